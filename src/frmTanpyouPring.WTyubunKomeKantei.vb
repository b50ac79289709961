' Draws rice inspection results onto a printed page from a print-page event. W_Tyubun lays out a
' detailed table of six grain items with weight ratio, count ratio and grain count, followed by
' the measured grain count. W_KomeKantei lays out the basic result sheet: volume weight and
' moisture, grain-quality percentages with units, an optional right-hand block and a marker
' legend. Both methods read values by key from dic and build the same marker array from the
' inspection flag bits and the calibration number. They do not depend on each other, and each
' creates and disposes its own fonts, formats and pen.
Imports System.Drawing.Printing

Partial Public Class frmTanpyouPring
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' 粒度・流動性値印字処理
    ''' </summary>
    ''' <param name="e">イベント</param>
    ''' <param name="dic">今回データ</param>
    Public Sub W_Tyubun(ByRef e As PrintPageEventArgs, ByRef dic As Class_Dictionary)
        ' Lays out four columns: labels at x 86, then weight ratio, count ratio and grain count at
        ' x 111, 136 and 161, each 25 wide. The three value columns take their six keys in the
        ' same item order as the label column.
        Dim hFont As New System.Drawing.Font("ＭＳ ゴシック", 12, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        Dim hFontsml As New System.Drawing.Font("ＭＳ ゴシック", 10, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Dim sfr As New System.Drawing.StringFormat
        Dim sfC As New System.Drawing.StringFormat
        Dim sfl As New System.Drawing.StringFormat
        Dim b As System.Drawing.Brush = System.Drawing.Brushes.Black
        Dim g As System.Drawing.Graphics = e.Graphics
        Dim p As New System.Drawing.Pen(Color.Black)
        Dim DataY As Single
        Dim w_blnJAS As Boolean
        Dim pitch As Single
        Dim KentiKi As Integer
        Dim Sisho As Long
        ' A thin pen is used for every cell border and for the separator line.
        p.Width = 0.1

        ' Rectangle holds Integer coordinates, so these Singles are converted with banker's
        ' rounding. A pitch of 7.5 gives a height of 8, and each Y += 7.5 from an even Y lands on
        ' the next even value (42 → 49.5 → 50), so rows actually advance by 8.
        DataY = 35
        pitch = 7.5

        sfl.Alignment = StringAlignment.Near
        sfl.LineAlignment = StringAlignment.Center

        sfr.Alignment = StringAlignment.Far
        sfr.LineAlignment = StringAlignment.Center

        sfC.Alignment = StringAlignment.Center
        sfC.LineAlignment = StringAlignment.Center

        ' The label column starts one pitch lower (42.5 → 42) than the value columns (35). Those
        ' columns print their header in the first row, so their data rows begin at 42, level with
        ' the labels.
        Dim rectHyouziTitle1 As New Rectangle(86, DataY + pitch, 25, pitch)
        Dim rectHyouziTitle2 As New Rectangle(111, DataY, 25, pitch)
        Dim rectHyouziTitle3 As New Rectangle(136, DataY, 25, pitch)
        Dim rectHyouziTitle4 As New Rectangle(161, DataY, 25, pitch)

        ' A non-numeric flag or calibration number falls back to 0, which suppresses both the item
        ' markers and the JAS stamp below.
        If Not Long.TryParse(dic("検査機フラグ"), Sisho) Then
            Sisho = 0
        End If

        If Not Integer.TryParse(dic("検量線番号"), KentiKi) Then
            KentiKi = 0
        End If

        ' All slots are pre-filled with a full-width space so that unmarked labels keep the same
        ' indent. Slots 0 and 1 belong to volume weight and moisture, and slots 2–7 hold one
        ' marker per grain item.
        Dim Syoriname(8) As String
        Dim i As Integer
        For i = 0 To UBound(Syoriname)
            Syoriname(i) = "　"
        Next

        w_blnJAS = False

        If KentiKi <= 1 And Sisho > 0 Then
            w_blnJAS = True
        End If

        ' A marker is set only when the stored value equals "True"; any other string leaves the
        ' space.
        Syoriname(0) = IIf(dic("米鑑定_農検容積") = "True", "〇", "　")
        Syoriname(1) = IIf(dic("米鑑定_農検水分") = "True", "●", "　")

        ' Each of the six low bits chooses ◆ over 〇 for one item: 0x1 完全粒, 0x2 着色粒, 0x4 被害粒, 0x8
        ' 砕粒, 0x10 粉状質粒, 0x20 異種異物. For example, flag 5 (binary 101) gives ◆ to 完全粒 and 被害粒 and 〇
        ' to the rest. Flags 0 and 62 skip this block entirely.
        If Not Sisho = 0 And Not Sisho = 62 Then
            Syoriname(2) = IIf((Sisho And &H1) <> 0, "◆", "〇")
            Syoriname(3) = IIf((Sisho And &H2) <> 0, "◆", "〇")
            Syoriname(4) = IIf((Sisho And &H4) <> 0, "◆", "〇")
            Syoriname(5) = IIf((Sisho And &H8) <> 0, "◆", "〇")
            Syoriname(6) = IIf((Sisho And &H10) <> 0, "◆", "〇")
            Syoriname(7) = IIf((Sisho And &H20) <> 0, "◆", "〇")

        End If

        '粒度 ---------------------------------------------------------
        g.DrawString(Syoriname(2) & "完全粒", hFont, b, rectHyouziTitle1, sfl)
        rectHyouziTitle1.Y += pitch
        g.DrawString(Syoriname(3) & "着色粒", hFont, b, rectHyouziTitle1, sfl)
        rectHyouziTitle1.Y += pitch
        g.DrawString(Syoriname(4) & "被害粒", hFont, b, rectHyouziTitle1, sfl)
        ' This note shares the 被害粒 row and is shifted down half a pitch to sit under the label,
        ' and Y is not advanced for it.
        g.DrawString("　(着色粒含)", hFontsml, b, New Rectangle(rectHyouziTitle1.Left, rectHyouziTitle1.Top + pitch * 0.5, rectHyouziTitle1.Width, rectHyouziTitle1.Height), sfl)
        rectHyouziTitle1.Y += pitch

        g.DrawString(Syoriname(5) & "砕粒", hFont, b, rectHyouziTitle1, sfl)
        rectHyouziTitle1.Y += pitch
        g.DrawString(Syoriname(6) & "粉状質粒", hFont, b, rectHyouziTitle1, sfl)
        rectHyouziTitle1.Y += pitch
        g.DrawString(Syoriname(7) & "異種異物", hFont, b, rectHyouziTitle1, sfl)    ' 2021/11/10
        rectHyouziTitle1.Y += pitch

        ' The header text is centered and not boxed. Each value after it is right-aligned in its
        ' own boxed row.
        g.DrawString("重量比率", hFont, b, rectHyouziTitle2, sfC)
        rectHyouziTitle2.Y += pitch
        g.DrawString(dic("中完全粒重比"), hFont, b, rectHyouziTitle2, sfr)
        g.DrawRectangle(p, rectHyouziTitle2)
        rectHyouziTitle2.Y += pitch

        g.DrawString(dic("中着色粒重比"), hFont, b, rectHyouziTitle2, sfr)
        g.DrawRectangle(p, rectHyouziTitle2)
        rectHyouziTitle2.Y += pitch

        g.DrawString(dic("中被害粒重比"), hFont, b, rectHyouziTitle2, sfr)
        g.DrawRectangle(p, rectHyouziTitle2)
        rectHyouziTitle2.Y += pitch

        g.DrawString(dic("中砕粒重比"), hFont, b, rectHyouziTitle2, sfr)
        g.DrawRectangle(p, rectHyouziTitle2)
        rectHyouziTitle2.Y += pitch

        g.DrawString(dic("中粉状質粒重比"), hFont, b, rectHyouziTitle2, sfr)
        g.DrawRectangle(p, rectHyouziTitle2)
        rectHyouziTitle2.Y += pitch

        g.DrawString(dic("中異種異物重比"), hFont, b, rectHyouziTitle2, sfr) ' 2021/10/26
        g.DrawRectangle(p, rectHyouziTitle2)
        rectHyouziTitle2.Y += pitch

        g.DrawString("粒数比率", hFont, b, rectHyouziTitle3, sfC)
        rectHyouziTitle3.Y += pitch

        g.DrawString(dic("中完全粒粒比"), hFont, b, rectHyouziTitle3, sfr)
        g.DrawRectangle(p, rectHyouziTitle3)
        rectHyouziTitle3.Y += pitch

        g.DrawString(dic("中着色粒粒比"), hFont, b, rectHyouziTitle3, sfr)
        g.DrawRectangle(p, rectHyouziTitle3)
        rectHyouziTitle3.Y += pitch

        g.DrawString(dic("中被害粒粒比"), hFont, b, rectHyouziTitle3, sfr)
        g.DrawRectangle(p, rectHyouziTitle3)
        rectHyouziTitle3.Y += pitch

        g.DrawString(dic("中砕粒粒比"), hFont, b, rectHyouziTitle3, sfr)
        g.DrawRectangle(p, rectHyouziTitle3)
        rectHyouziTitle3.Y += pitch

        g.DrawString(dic("中粉状質粒粒比"), hFont, b, rectHyouziTitle3, sfr)
        g.DrawRectangle(p, rectHyouziTitle3)
        rectHyouziTitle3.Y += pitch

        g.DrawString(dic("中異種異物粒比"), hFont, b, rectHyouziTitle3, sfr) ' 2021/10/26
        g.DrawRectangle(p, rectHyouziTitle3)
        ' The extra half row takes Y from 82 to 93.25, which is stored as 93. This rectangle is
        ' then reused for the 測定粒数 label on the same row as the count box.
        rectHyouziTitle3.Y += pitch * 1.5


        g.DrawString("粒　数", hFont, b, rectHyouziTitle4, sfC)
        rectHyouziTitle4.Y += pitch

        g.DrawString(dic("中完全粒"), hFont, b, rectHyouziTitle4, sfr)
        g.DrawRectangle(p, rectHyouziTitle4)
        rectHyouziTitle4.Y += pitch

        g.DrawString(dic("中着色粒"), hFont, b, rectHyouziTitle4, sfr)
        g.DrawRectangle(p, rectHyouziTitle4)
        rectHyouziTitle4.Y += pitch

        g.DrawString(dic("中被害粒"), hFont, b, rectHyouziTitle4, sfr)
        g.DrawRectangle(p, rectHyouziTitle4)
        rectHyouziTitle4.Y += pitch

        g.DrawString(dic("中砕粒"), hFont, b, rectHyouziTitle4, sfr)
        g.DrawRectangle(p, rectHyouziTitle4)
        rectHyouziTitle4.Y += pitch

        g.DrawString(dic("中粉状質粒"), hFont, b, rectHyouziTitle4, sfr)
        g.DrawRectangle(p, rectHyouziTitle4)
        rectHyouziTitle4.Y += pitch

        g.DrawString(dic("中異種異物"), hFont, b, rectHyouziTitle4, sfr) ' 2021/10/26
        g.DrawRectangle(p, rectHyouziTitle4)

        ' After the last row at 82, adding 9.375 gives 91, where the separator is drawn across x
        ' 85–190. Adding 1.875 then brings Y to 93, level with column 3.
        rectHyouziTitle4.Y += pitch * 1.25

        g.DrawLine(p, 85, rectHyouziTitle4.Y, 190, rectHyouziTitle4.Y)

        rectHyouziTitle4.Y += pitch * 0.25

        ' The label is left-aligned in column 3, and the value is boxed and right-aligned in
        ' column 4.
        g.DrawString("測定粒数", hFont, b, rectHyouziTitle3, sfl)
        g.DrawRectangle(p, rectHyouziTitle4)
        g.DrawString(dic("測定粒数"), hFont, b, rectHyouziTitle4, sfr)
        ' CInt requires 現平均回数 to be numeric. When it is above 1, the rectangle moves to x 86 so
        ' the averaging note is right-aligned in the label column on the measured-count row.
        If CInt(dic("現平均回数")) > 1 Then
            rectHyouziTitle4.X = 86
            g.DrawString(dic("現平均回数") & " 回平均", hFont, b, rectHyouziTitle4, sfr)
        End If
        ' The stamp needs calibration number 1 and a flag from 1 to 61. Flag 62 is excluded, as it
        ' is for the markers, and so are flags above 62, even though those still get markers. The
        ' stamp sits 8 below the measured-count row (93 → 101).
        If KentiKi = 1 And (0 < Sisho And Sisho < 62) Then
            Dim rectHyouziTitle6 As New Rectangle(86, rectHyouziTitle4.Y + 8, 30, pitch)
            g.DrawString("精米JAS", hFont, b, rectHyouziTitle6, sfC)
            g.DrawRectangle(p, rectHyouziTitle6)
        End If

        ' Only the reference is cleared, because the Graphics belongs to the print event; the
        ' objects created in this method are disposed.
        g = Nothing
        hFont.Dispose()
        hFontsml.Dispose()
        sfr.Dispose()
        sfC.Dispose()
        sfl.Dispose()
        p.Dispose()

    End Sub

    ''' <summary>
    ''' 基本印字処理
    ''' </summary>
    ''' <param name="e">イベント</param>
    ''' <param name="dic">今回データ</param>
    Public Sub W_KomeKantei(ByRef e As PrintPageEventArgs, ByRef dic As Class_Dictionary)
        ' hFont draws labels, hFont2 (one point larger) draws values, hFont3 draws units and
        ' hFont4Sml draws the small note.
        Dim hFont As New System.Drawing.Font("ＭＳ ゴシック", 12, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        Dim hFont2 As New System.Drawing.Font("ＭＳ ゴシック", 13, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        Dim hFont3 As New System.Drawing.Font("ＭＳ ゴシック", 12, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        Dim hFont4Sml As New System.Drawing.Font("ＭＳ ゴシック", 10, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Dim sfr As New System.Drawing.StringFormat
        Dim sf As New System.Drawing.StringFormat
        Dim sfc As New System.Drawing.StringFormat
        Dim b As System.Drawing.Brush = System.Drawing.Brushes.Black
        Dim g As System.Drawing.Graphics = e.Graphics
        Dim p As New System.Drawing.Pen(Color.Black)
        Dim RecY As Single
        Dim pitch As Single
        Dim KentiKi As Integer
        Dim Sisho As Long
        p.Width = 0.1

        ' With an integer pitch of 9, rows advance exactly; CInt(RecY + 0.35) below still rounds
        ' to 33.
        RecY = 33
        pitch = 9


        sf.Alignment = StringAlignment.Near
        sf.LineAlignment = StringAlignment.Center

        sfr.Alignment = StringAlignment.Far
        sfr.LineAlignment = StringAlignment.Center

        sfc.Alignment = StringAlignment.Center
        sfc.LineAlignment = StringAlignment.Center

        ' Boxes are framed with rectangle 2 (x 110, width 20), while values are drawn in rectangle
        ' 3 at the same x but 18 wide, so right-aligned text ends 2 inside the frame. Units go at
        ' x 130, and the optional right block uses labels at 140, values at 165 and units at 184.
        Dim rectHyouziTitle1 As New Rectangle(85, CInt(RecY), 25, CInt(pitch))
        Dim rectHyouziTitle2 As New Rectangle(110, CInt(RecY), 20, CInt(pitch))
        Dim rectHyouziTitle3 As New Rectangle(110, CInt(RecY + 0.35), 18, CInt(pitch))
        Dim rectHyouziTitle4 As New Rectangle(130, CInt(RecY), 8, CInt(pitch))
        Dim rectHyouziTitle5 As New Rectangle(140, CInt(RecY), 25, CInt(pitch))
        Dim rectHyouziTitle6 As New Rectangle(165, CInt(RecY + 0.35), 18, CInt(pitch))
        Dim rectHyouziTitle7 As New Rectangle(184, CInt(RecY), 5, CInt(pitch))

        If Not Long.TryParse(dic("検査機フラグ"), Sisho) Then
            Sisho = 0
        End If

        If Not Integer.TryParse(dic("検量線番号"), KentiKi) Then
            KentiKi = 0
        End If

        Dim Syoriname(8) As String
        Dim i As Integer
        For i = 0 To UBound(Syoriname)
            Syoriname(i) = "　"
        Next

        Syoriname(0) = IIf(dic("米鑑定_農検容積") = "True", "〇", "　")
        Syoriname(1) = IIf(dic("米鑑定_農検水分") = "True", "●", "　")

        If Not Sisho = 0 And Not Sisho = 62 Then
            Syoriname(2) = IIf((Sisho And &H1) <> 0, "◆", "〇")
            Syoriname(3) = IIf((Sisho And &H2) <> 0, "◆", "〇")
            Syoriname(4) = IIf((Sisho And &H4) <> 0, "◆", "〇")
            Syoriname(5) = IIf((Sisho And &H8) <> 0, "◆", "〇")
            Syoriname(6) = IIf((Sisho And &H10) <> 0, "◆", "〇")
            Syoriname(7) = IIf((Sisho And &H20) <> 0, "◆", "〇")
        End If
        '粒度 ---------------------------------------------------------
        g.DrawString(Syoriname(0) & "容積重", hFont, b, rectHyouziTitle1, sf)
        rectHyouziTitle1.Y += pitch
        g.DrawString(Syoriname(1) & "水分", hFont, b, rectHyouziTitle1, sf)
        ' The 1.6-pitch gap takes Y from 42 + 14.4 to 56. This leaves room for the line at 53.5
        ' between the moisture row (42–51) and the 着色粒 row. Rectangle 5 copies this Y so that the
        ' right block starts on the 着色粒 row.
        rectHyouziTitle1.Y += pitch * 1.6
        rectHyouziTitle5.Y = rectHyouziTitle1.Y
        g.DrawString(Syoriname(3) & "着色粒", hFont, b, rectHyouziTitle1, sf)
        rectHyouziTitle1.Y += pitch
        g.DrawString(Syoriname(4) & "被害粒", hFont, b, rectHyouziTitle1, sf)
        g.DrawString("(着色粒含)", hFont4Sml, b, New Rectangle(rectHyouziTitle1.Left + 4, CInt(rectHyouziTitle1.Top + pitch * 0.4), rectHyouziTitle1.Width, rectHyouziTitle1.Height), sf)
        rectHyouziTitle1.Y += pitch
        g.DrawString(Syoriname(5) & "砕粒", hFont, b, rectHyouziTitle1, sf)
        rectHyouziTitle1.Y += pitch
        g.DrawString(Syoriname(6) & "粉状質粒", hFont, b, rectHyouziTitle1, sf)
        rectHyouziTitle1.Y += pitch

        ' 2021/11/10 単位追加 Start
        g.DrawString(dic("米鑑定_容積重"), hFont2, b, rectHyouziTitle3, sfr)
        g.DrawRectangle(p, rectHyouziTitle2)
        rectHyouziTitle2.Y += pitch
        rectHyouziTitle3.Y += pitch
        g.DrawString(dic("米鑑定_水分"), hFont2, b, rectHyouziTitle3, sfr)
        g.DrawRectangle(p, rectHyouziTitle2)
        rectHyouziTitle2.Y += pitch * 1.6
        rectHyouziTitle3.Y += pitch * 1.6
        ' The right-hand value column starts at 56, level with 着色粒.
        rectHyouziTitle6.Y = rectHyouziTitle2.Y
        g.DrawString(dic("米鑑定_着色粒"), hFont2, b, rectHyouziTitle3, sfr)
        g.DrawRectangle(p, rectHyouziTitle2)
        rectHyouziTitle2.Y += pitch
        rectHyouziTitle3.Y += pitch
        g.DrawString(dic("米鑑定_被害粒"), hFont2, b, rectHyouziTitle3, sfr)
        g.DrawRectangle(p, rectHyouziTitle2)
        rectHyouziTitle2.Y += pitch
        rectHyouziTitle3.Y += pitch
        g.DrawString(dic("米鑑定_砕粒"), hFont2, b, rectHyouziTitle3, sfr)
        g.DrawRectangle(p, rectHyouziTitle2)
        rectHyouziTitle2.Y += pitch
        rectHyouziTitle3.Y += pitch
        g.DrawString(dic("米鑑定_粉状質粒"), hFont2, b, rectHyouziTitle3, sfr)
        g.DrawRectangle(p, rectHyouziTitle2)
        rectHyouziTitle2.Y += pitch
        rectHyouziTitle3.Y += pitch
        ' The unit column repeats the same step pattern (1, then 1.6, then 1 per row), giving g/L
        ' beside volume weight and ％ beside each other row.
        g.DrawString("g/L", hFont3, b, rectHyouziTitle4, sf)
        rectHyouziTitle4.Y += pitch
        g.DrawString("％", hFont3, b, rectHyouziTitle4, sf)
        rectHyouziTitle4.Y += pitch * 1.6
        rectHyouziTitle7.Y = rectHyouziTitle4.Y
        g.DrawString("％", hFont3, b, rectHyouziTitle4, sf)
        rectHyouziTitle4.Y += pitch
        g.DrawString("％", hFont3, b, rectHyouziTitle4, sf)
        rectHyouziTitle4.Y += pitch
        g.DrawString("％", hFont3, b, rectHyouziTitle4, sf)
        rectHyouziTitle4.Y += pitch
        g.DrawString("％", hFont3, b, rectHyouziTitle4, sf)
        rectHyouziTitle4.Y += pitch
        g.DrawLine(p, 85, 53.5F, 190, 53.5F)
        ' 2021/11/10 単位追加 End

        If blnKokuryuHyoujiKanzenRyu Then
            g.DrawString(Syoriname(2) & "完全粒", hFont, b, rectHyouziTitle5, sf)
            rectHyouziTitle5.Y += pitch
            g.DrawString(Syoriname(7) & "異種異物", hFont, b, rectHyouziTitle5, sf)
            rectHyouziTitle5.Y += pitch
            g.DrawRectangle(p, rectHyouziTitle6)
            g.DrawString(dic("米鑑定_完全粒"), hFont2, b, rectHyouziTitle6, sfr)
            rectHyouziTitle6.Y += pitch
            g.DrawRectangle(p, rectHyouziTitle6)
            g.DrawString(dic("米鑑定_異種異物"), hFont2, b, rectHyouziTitle6, sfr)
            rectHyouziTitle6.Y += pitch
            g.DrawString("％", hFont3, b, rectHyouziTitle7, sfr)
            rectHyouziTitle7.Y += pitch
            g.DrawString("％", hFont3, b, rectHyouziTitle7, sfr)
            rectHyouziTitle7.Y += pitch
        End If
        ' This uses the same JAS condition as W_Tyubun. The stamp is fixed at (160, 83), below the
        ' optional rows, and its bottom at 92 stays above the line at 94.
        If KentiKi = 1 And (0 < Sisho And Sisho < 62) Then
            Dim rectHyouziTitle8 As New Rectangle(160, 83, 30, CInt(pitch))
            g.DrawString("精米JAS", hFont, b, rectHyouziTitle8, sfc)
            g.DrawRectangle(p, rectHyouziTitle8)
        End If

        g.DrawLine(p, 85, 94, 190, 94) ' 2021/11/10 Mod
        ' Unlike W_Tyubun, the averaging count is always printed here, even when it is 1, and
        ' without numeric conversion.
        g.DrawString(dic("現平均回数") & "回平均", hFont, b, New Rectangle(90, 99, 30, CInt(pitch)), sf) ' 2021/11/10 Mod
        ' The legend explains the three markers, in rows 5 apart at fixed y positions 96, 101 and
        ' 106.
        g.DrawString("◆：精米JAS認定項目", hFont, b, New Rectangle(130, 96, 60, 6), sf)
        g.DrawString("●：農林水産省仕様確認項目", hFont, b, New Rectangle(130, 101, 60, 6), sf)  ' 2021/11/10 Mod
        g.DrawString("〇：サタケ独自項目", hFont, b, New Rectangle(130, 106, 60, 6), sf)  ' 2021/11/10 Mod

        ' As in W_Tyubun, the event's Graphics is left undisposed and only the objects created
        ' here are released.
        g = Nothing
        hFont.Dispose()
        hFont2.Dispose()
        hFont3.Dispose()
        hFont4Sml.Dispose()
        sfr.Dispose()
        sf.Dispose()
        sfc.Dispose()
        p.Dispose()
    End Sub

End Class
