' Draws the rice-appraisal part of a printed slip onto one print page, in two layouts:
' W_KomeKantei prints volume weight, moisture and grain-class readings with units, plus optional
' whole-grain and foreign-matter rows, and W_Tyubun2 prints a table of weight ratio, count ratio
' and grain count per grain class. Both take every printed value from the passed Class_Dictionary.
' Both derive the mark in front of each label from the 検査機フラグ bitmask and the two 農検 flags. Each
' call creates its own fonts, formats and pen, draws on the Graphics of the PrintPageEventArgs,
' and disposes its own objects at the end. Positions are absolute page coordinates, and rows move
' down by adding a row height to Integer rectangle fields, so fractional steps are rounded.
Partial Public Class frmTanpyouPring2
    Inherits Form

#Region "米鑑定項目描画"
    ''' <summary>
    ''' Three columns share fixed row steps: labels at x 85, value boxes at 110 and units at 130.
    ''' Each DrawString is followed by moving its rectangle down, so reordering the draw calls
    ''' changes which row a text lands on.
    ''' </summary>
    Private Sub W_KomeKantei(ByRef e As System.Drawing.Printing.PrintPageEventArgs, ByRef dic As Class_Dictionary)
        Dim fnt10 As New System.Drawing.Font("ＭＳ ゴシック", 12, FontStyle.Bold, GraphicsUnit.Point)
        Dim fnt11 As New System.Drawing.Font("ＭＳ ゴシック", 13, FontStyle.Bold, GraphicsUnit.Point)
        Dim fnt12 As New System.Drawing.Font("ＭＳ ゴシック", 12, FontStyle.Bold, GraphicsUnit.Point)
        Dim fnt10B As New System.Drawing.Font("ＭＳ ゴシック", 10, FontStyle.Regular, GraphicsUnit.Point)

        Dim sf As New StringFormat
        Dim sfL As New StringFormat
        Dim sfR As New StringFormat
        ' 文字の配置を指定する
        sfL.Alignment = StringAlignment.Near
        sfL.LineAlignment = StringAlignment.Center
        sfR.Alignment = StringAlignment.Far
        sfR.LineAlignment = StringAlignment.Center
        sf.Alignment = StringAlignment.Center
        sf.LineAlignment = StringAlignment.Center
        Dim g As System.Drawing.Graphics = e.Graphics
        Dim p As Pen = New Pen(Color.Black)
        p.Width = 0.1
        ' Rectangle takes Integer coordinates, so sy + 0.35 rounds back to 33 and khinmw2 has the
        ' same Y as khinmw. It is 2 narrower, which keeps right-aligned values clear of the right
        ' border of the box.
        Dim sy As Single = 33
        Dim Hgt As Single = 9
        Dim khinmh As Rectangle = New Rectangle(85, sy, 25, Hgt)
        Dim khinmw As Rectangle = New Rectangle(110, sy, 20, Hgt)
        Dim khinmw2 As Rectangle = New Rectangle(110, sy + 0.35, 18, Hgt)
        Dim khinmjas As Rectangle = New Rectangle(130, sy, 8, Hgt)
        Dim kmgNm As Rectangle = New Rectangle(140, sy, 25, Hgt)
        Dim kmgNm2 As Rectangle = New Rectangle(165, sy + 0.35, 18, Hgt)
        Dim kmgjas As Rectangle = New Rectangle(184, sy, 5, Hgt)
        Dim ChkKsk As Long, ChkRyu As Integer
        ' Text that does not parse falls back to 0. For the flag, 0 leaves all six grain marks
        ' blank and hides the 精米JAS box.
        If Not Long.TryParse(dic("検査機フラグ"), ChkKsk) Then ChkKsk = 0
        If Not Integer.TryParse(dic("検量線番号"), ChkRyu) Then ChkRyu = 0
        ' Slots 0 and 1 hold the volume and moisture marks. Slots 2 to 7 hold one mark each for
        ' bits 1, 2, 4, 8, 16 and 32 of ChkKsk. Every slot starts as a full-width space, so an
        ' unmarked label keeps the same indentation as a marked one.
        Dim MojiKomeKantei(8) As String
        ' ２用
        Dim i As Integer
        For i = 0 To UBound(MojiKomeKantei)
            MojiKomeKantei(i) = "　"
        Next

        ' Only the exact text "True" sets the mark; any other text, including "true", leaves the
        ' blank.
        MojiKomeKantei(0) = IIf(dic("米鑑定_農検容積") = "True", "〇", "　")
        MojiKomeKantei(1) = IIf(dic("米鑑定_農検水分") = "True", "●", "　")

        ' When ChkKsk is 0 or exactly 62, the grain marks stay blank. Otherwise IIf treats a
        ' nonzero masked bit as true, giving ◆ for a set bit and 〇 for a clear one. For example,
        ' ChkKsk = 5 sets bits 1 and 4, so 完全粒 and 被害粒 get ◆ and the other four get 〇.
        If (ChkKsk <> 0) And (ChkKsk <> 62) Then
            MojiKomeKantei(2) = IIf(ChkKsk And 1, "◆", "〇")
            MojiKomeKantei(3) = IIf(ChkKsk And 2, "◆", "〇")
            MojiKomeKantei(4) = IIf(ChkKsk And 4, "◆", "〇")
            MojiKomeKantei(5) = IIf(ChkKsk And 8, "◆", "〇")
            MojiKomeKantei(6) = IIf(ChkKsk And 16, "◆", "〇")
            MojiKomeKantei(7) = IIf(ChkKsk And 32, "◆", "〇")
        End If
        g.DrawString(MojiKomeKantei(0) + "容積重", fnt10, Brushes.Black, khinmh, sfL)
        khinmh.Y = khinmh.Y + Hgt
        g.DrawString(MojiKomeKantei(1) + "水分", fnt10, Brushes.Black, khinmh, sfL)
        ' The 1.6 gap is 14.4, added to an Integer Y: 42 + 14.4 rounds to 56. This leaves room for
        ' the rule drawn at y 53.5 between the moisture row and the grain rows. kmgNm copies this
        ' Y so the optional second block starts level with 着色粒.
        khinmh.Y = khinmh.Y + Hgt * 1.6
        kmgNm.Y = khinmh.Y
        g.DrawString(MojiKomeKantei(3) + "着色粒", fnt10, Brushes.Black, khinmh, sfL)
        khinmh.Y = khinmh.Y + Hgt
        g.DrawString(MojiKomeKantei(4) + "被害粒", fnt10, Brushes.Black, khinmh, sfL)
        ' The note uses the smaller regular font, shifted 4 right and 0.4 × Hgt down, so it prints
        ' under the 被害粒 label within the same row.
        g.DrawString("(着色粒含)", fnt10B, Brushes.Black, New Rectangle(khinmh.Left + 4, khinmh.Top + Hgt * 0.4, khinmh.Width, khinmh.Height), sfL)

        khinmh.Y = khinmh.Y + Hgt
        g.DrawString(MojiKomeKantei(5) + "砕粒", fnt10, Brushes.Black, khinmh, sfL)
        khinmh.Y = khinmh.Y + Hgt
        g.DrawString(MojiKomeKantei(6) + "粉状質粒", fnt10, Brushes.Black, khinmh, sfL)
        khinmh.Y = khinmh.Y + Hgt



        ' Values are right-aligned in the narrower khinmw2, while the border is drawn around
        ' khinmw. Both must move by the same step so that text and box stay on one row.
        g.DrawString(dic("米鑑定_容積重"), fnt11, Brushes.Black, khinmw2, sfR)
        g.DrawRectangle(p, khinmw)
        khinmw.Y = khinmw.Y + Hgt
        khinmw2.Y = khinmw2.Y + Hgt
        g.DrawString(dic("米鑑定_水分"), fnt11, Brushes.Black, khinmw2, sfR)
        g.DrawRectangle(p, khinmw)
        khinmw.Y = khinmw.Y + Hgt * 1.6
        khinmw2.Y = khinmw2.Y + Hgt * 1.6
        ' kmgNm2 takes the Y of the first grain row, so the optional value boxes line up with the
        ' kmgNm labels.
        kmgNm2.Y = khinmw.Y
        g.DrawString(dic("米鑑定_着色粒"), fnt11, Brushes.Black, khinmw2, sfR)
        g.DrawRectangle(p, khinmw)
        khinmw.Y = khinmw.Y + Hgt
        khinmw2.Y = khinmw2.Y + Hgt
        g.DrawString(dic("米鑑定_被害粒"), fnt11, Brushes.Black, khinmw2, sfR)
        g.DrawRectangle(p, khinmw)
        khinmw.Y = khinmw.Y + Hgt
        khinmw2.Y = khinmw2.Y + Hgt
        g.DrawString(dic("米鑑定_砕粒"), fnt11, Brushes.Black, khinmw2, sfR)
        g.DrawRectangle(p, khinmw)
        khinmw.Y = khinmw.Y + Hgt
        khinmw2.Y = khinmw2.Y + Hgt
        g.DrawString(dic("米鑑定_粉状質粒"), fnt11, Brushes.Black, khinmw2, sfR)
        g.DrawRectangle(p, khinmw)
        khinmw.Y = khinmw.Y + Hgt
        khinmw2.Y = khinmw2.Y + Hgt

        ' The unit column repeats the label column's steps, with g/L for volume weight and % for
        ' the others. kmgjas takes the Y of the first grain row for the optional block.
        g.DrawString(("g/L"), fnt12, Brushes.Black, khinmjas, sfL)
        khinmjas.Y = khinmjas.Y + Hgt
        g.DrawString(("％"), fnt12, Brushes.Black, khinmjas, sfL)
        khinmjas.Y = khinmjas.Y + Hgt * 1.6
        kmgjas.Y = khinmjas.Y
        g.DrawString(("％"), fnt12, Brushes.Black, khinmjas, sfL)
        khinmjas.Y = khinmjas.Y + Hgt
        g.DrawString(("％"), fnt12, Brushes.Black, khinmjas, sfL)
        khinmjas.Y = khinmjas.Y + Hgt
        g.DrawString(("％"), fnt12, Brushes.Black, khinmjas, sfL)
        khinmjas.Y = khinmjas.Y + Hgt
        g.DrawString(("％"), fnt12, Brushes.Black, khinmjas, sfL)
        khinmjas.Y = khinmjas.Y + Hgt

        'ｘ=カラム　Ｙ=列
        g.DrawLine(p, 85.0F, 53.5F, 190.0F, 53.5F)

        ' 精米JAS用の完全粒とか表示されている
        If blnKokuryuHyoujiKanzenRyu Then
            ' When blnKokuryuHyoujiKanzenRyu is set, 完全粒 and 異種異物 rows are added to the right,
            ' between x 140 and 189. Here the border is drawn around the same rectangle that holds
            ' the value.
            g.DrawString(MojiKomeKantei(2) + "完全粒", fnt10, Brushes.Black, kmgNm, sfL)
            kmgNm.Y = kmgNm.Y + Hgt
            g.DrawString(MojiKomeKantei(7) + "異種異物", fnt10, Brushes.Black, kmgNm, sfL)
            kmgNm.Y = kmgNm.Y + Hgt

            g.DrawRectangle(p, kmgNm2)
            g.DrawString(dic("米鑑定_完全粒"), fnt11, Brushes.Black, kmgNm2, sfR)
            kmgNm2.Y = kmgNm2.Y + Hgt
            g.DrawRectangle(p, kmgNm2)
            g.DrawString(dic("米鑑定_異種異物"), fnt11, Brushes.Black, kmgNm2, sfR)
            kmgNm2.Y = kmgNm2.Y + Hgt
            g.DrawString(("％"), fnt12, Brushes.Black, kmgjas, sfR)
            kmgjas.Y = kmgjas.Y + Hgt
            g.DrawString(("％"), fnt12, Brushes.Black, kmgjas, sfR)
            kmgjas.Y = kmgjas.Y + Hgt
        End If
        ' The 精米JAS box appears only for calibration number 1 with ChkKsk from 1 to 61. A ChkKsk
        ' of 0, or of 62 or more, hides it.
        If ChkRyu = 1 And ChkKsk > 0 And ChkKsk < 62 Then
            Dim Lku As New Rectangle(160, 83, 30, Hgt)
            g.DrawString("精米JAS", fnt10, Brushes.Black, Lku, sf)
            g.DrawRectangle(p, Lku)
        End If
        ' The rule at y 94 separates the readings from the averaging count and the legend for the
        ' three marks. Here the count is printed whatever its value, unlike W_Tyubun2, which
        ' prints it only above 1.
        g.DrawLine(p, 85, 94, 190, 94)
        g.DrawString(dic("現平均回数") + "回平均", fnt10, Brushes.Black, New Rectangle(90, 99, 30, Hgt), sfL)
        g.DrawString(("◆：精米JAS認定項目"), fnt10, Brushes.Black, New Rectangle(130, 96, 60, 6), sfL)
        g.DrawString(("●：農林水産省仕様確認項目"), fnt10, Brushes.Black, New Rectangle(130, 101, 60, 6), sfL)
        g.DrawString(("〇：サタケ独自項目"), fnt10, Brushes.Black, New Rectangle(130, 106, 60, 6), sfL)

        ' This clears only the local reference; the Graphics comes from the print event and is not
        ' disposed here, while the fonts, formats and pen created above are.
        g = Nothing
        fnt10.Dispose()
        fnt11.Dispose()
        fnt12.Dispose()
        fnt10B.Dispose()
        sf.Dispose()
        sfL.Dispose()
        sfR.Dispose()
        p.Dispose()
    End Sub
#End Region
#Region "中部項目描画(中部2）"
    ''' <summary>
    ''' Lays out a four-column table: labels at x 86 starting one row below the headers, then weight
    ''' ratio, count ratio and grain count columns at 111, 136 and 161, each 25 wide.
    ''' </summary>
    Private Sub W_Tyubun2(ByRef e As System.Drawing.Printing.PrintPageEventArgs, ByRef dic As Class_Dictionary)
        Dim fnt10 As New System.Drawing.Font("ＭＳ ゴシック", 12, FontStyle.Bold, GraphicsUnit.Point)
        Dim fnt10B As New System.Drawing.Font("ＭＳ ゴシック", 10, FontStyle.Regular, GraphicsUnit.Point)

        Dim sf As New StringFormat
        Dim sfL As New StringFormat
        Dim sfR As New StringFormat
        ' 文字の配置を指定する
        sfL.Alignment = StringAlignment.Near
        sfL.LineAlignment = StringAlignment.Center
        sfR.Alignment = StringAlignment.Far
        sfR.LineAlignment = StringAlignment.Center
        sf.Alignment = StringAlignment.Center
        sf.LineAlignment = StringAlignment.Center
        Dim g As System.Drawing.Graphics = e.Graphics
        Dim p As Pen = New Pen(Color.Black)
        p.Width = 0.1

        Dim sy As Single = 35
        ' With Hgt = 7.5, each Integer Y step rounds half to even. From 35 the rows fall at 42,
        ' 50, 58, 66, 74 and 82, so they are 7 or 8 apart rather than a uniform 7.5. The label
        ' rectangle starts at 42.5, which also rounds to 42, so labels line up with the first data
        ' row.
        Dim Hgt As Single = 7.5
        Dim khinm As Rectangle = New Rectangle(86, sy + Hgt, 25, Hgt)
        Dim ryu As Rectangle = New Rectangle(111, sy, 25, Hgt)
        Dim kaz As Rectangle = New Rectangle(136, sy, 25, Hgt)
        Dim zyu As Rectangle = New Rectangle(161, sy, 25, Hgt)

        Dim ChkKsk As Long, ChkRyu As Integer
        If Not Long.TryParse(dic("検査機フラグ"), ChkKsk) Then ChkKsk = 0
        If Not Integer.TryParse(dic("検量線番号"), ChkRyu) Then ChkRyu = 0
        Dim MojiKomeKantei(8) As String
        ' ２用
        Dim i As Integer
        For i = 0 To UBound(MojiKomeKantei)
            MojiKomeKantei(i) = "　"
        Next
        ' 粒数を表示する２の時　１なら？？？
        Dim Rdsp As Boolean = False
        If (ChkRyu <= 1) And (ChkKsk > 0) Then Rdsp = True
        MojiKomeKantei(0) = IIf(dic("米鑑定_農検容積") = "True", "〇", "　")
        MojiKomeKantei(1) = IIf(dic("米鑑定_農検水分") = "True", "●", "　")

        ' Same bit-to-slot mapping as in W_KomeKantei, except that here slots 2 and 7 are always
        ' printed.
        If (ChkKsk <> 0) And (ChkKsk <> 62) Then
            MojiKomeKantei(2) = IIf(ChkKsk And 1, "◆", "〇")
            MojiKomeKantei(3) = IIf(ChkKsk And 2, "◆", "〇")
            MojiKomeKantei(4) = IIf(ChkKsk And 4, "◆", "〇")
            MojiKomeKantei(5) = IIf(ChkKsk And 8, "◆", "〇")
            MojiKomeKantei(6) = IIf(ChkKsk And 16, "◆", "〇")
            MojiKomeKantei(7) = IIf(ChkKsk And 32, "◆", "〇")
        End If

        g.DrawString(MojiKomeKantei(2) + "完全粒", fnt10, Brushes.Black, khinm, sfL)
        khinm.Y = khinm.Y + Hgt
        g.DrawString(MojiKomeKantei(3) + "着色粒", fnt10, Brushes.Black, khinm, sfL)
        khinm.Y = khinm.Y + Hgt
        g.DrawString(MojiKomeKantei(4) + "被害粒", fnt10, Brushes.Black, khinm, sfL)
        ' Here the note is indented by a leading full-width space instead of an X offset, and it
        ' is pushed down half a row.
        g.DrawString(("　(着色粒含)"), fnt10B, Brushes.Black, New Rectangle(khinm.Left, khinm.Top + Hgt * 0.5, khinm.Width, khinm.Height), sfL)
        khinm.Y = khinm.Y + Hgt
        g.DrawString(MojiKomeKantei(5) + "砕粒", fnt10, Brushes.Black, khinm, sfL)
        khinm.Y = khinm.Y + Hgt
        g.DrawString(MojiKomeKantei(6) + "粉状質粒", fnt10, Brushes.Black, khinm, sfL)
        khinm.Y = khinm.Y + Hgt
        g.DrawString(MojiKomeKantei(7) + "異種異物", fnt10, Brushes.Black, khinm, sfL)
        khinm.Y = khinm.Y + Hgt

        g.DrawString(("重量比率"), fnt10, Brushes.Black, ryu, sf)
        ryu.Y = ryu.Y + Hgt
        g.DrawString(dic("中完全粒重比"), fnt10, Brushes.Black, ryu, sfR)
        g.DrawRectangle(p, ryu)
        ryu.Y = ryu.Y + Hgt
        g.DrawString(dic("中着色粒重比"), fnt10, Brushes.Black, ryu, sfR)
        g.DrawRectangle(p, ryu)
        ryu.Y = ryu.Y + Hgt
        g.DrawString(dic("中被害粒重比"), fnt10, Brushes.Black, ryu, sfR)
        g.DrawRectangle(p, ryu)
        ryu.Y = ryu.Y + Hgt
        g.DrawString(dic("中砕粒重比"), fnt10, Brushes.Black, ryu, sfR)
        g.DrawRectangle(p, ryu)
        ryu.Y = ryu.Y + Hgt
        g.DrawString(dic("中粉状質粒重比"), fnt10, Brushes.Black, ryu, sfR)
        g.DrawRectangle(p, ryu)
        ryu.Y = ryu.Y + Hgt
        g.DrawString(dic("中異種異物重比"), fnt10, Brushes.Black, ryu, sfR)
        g.DrawRectangle(p, ryu)
        ryu.Y = ryu.Y + Hgt

        g.DrawString(("粒数比率"), fnt10, Brushes.Black, kaz, sf)
        kaz.Y = kaz.Y + Hgt
        g.DrawString(dic("中完全粒粒比"), fnt10, Brushes.Black, kaz, sfR)
        g.DrawRectangle(p, kaz)
        kaz.Y = kaz.Y + Hgt
        g.DrawString(dic("中着色粒粒比"), fnt10, Brushes.Black, kaz, sfR)
        g.DrawRectangle(p, kaz)
        kaz.Y = kaz.Y + Hgt
        g.DrawString(dic("中被害粒粒比"), fnt10, Brushes.Black, kaz, sfR)
        g.DrawRectangle(p, kaz)
        kaz.Y = kaz.Y + Hgt
        g.DrawString(dic("中砕粒粒比"), fnt10, Brushes.Black, kaz, sfR)
        g.DrawRectangle(p, kaz)
        kaz.Y = kaz.Y + Hgt
        g.DrawString(dic("中粉状質粒粒比"), fnt10, Brushes.Black, kaz, sfR)
        g.DrawRectangle(p, kaz)
        kaz.Y = kaz.Y + Hgt
        g.DrawString(dic("中異種異物粒比"), fnt10, Brushes.Black, kaz, sfR)
        g.DrawRectangle(p, kaz)
        ' The count-ratio rectangle moves 1.5 rows past its last cell so that it can carry the
        ' 測定粒数 label: 82 + 11.25 rounds to 93.
        kaz.Y = kaz.Y + Hgt * 1.5F

        g.DrawString(("粒　数"), fnt10, Brushes.Black, zyu, sf)
        zyu.Y = zyu.Y + Hgt
        g.DrawString(dic("中完全粒"), fnt10, Brushes.Black, zyu, sfR)
        g.DrawRectangle(p, zyu)
        zyu.Y = zyu.Y + Hgt
        g.DrawString(dic("中着色粒"), fnt10, Brushes.Black, zyu, sfR)
        g.DrawRectangle(p, zyu)
        zyu.Y = zyu.Y + Hgt
        g.DrawString(dic("中被害粒"), fnt10, Brushes.Black, zyu, sfR)
        g.DrawRectangle(p, zyu)
        zyu.Y = zyu.Y + Hgt
        g.DrawString(dic("中砕粒"), fnt10, Brushes.Black, zyu, sfR)
        g.DrawRectangle(p, zyu)
        zyu.Y = zyu.Y + Hgt
        g.DrawString(dic("中粉状質粒"), fnt10, Brushes.Black, zyu, sfR)
        g.DrawRectangle(p, zyu)
        zyu.Y = zyu.Y + Hgt
        g.DrawString(dic("中異種異物"), fnt10, Brushes.Black, zyu, sfR)
        g.DrawRectangle(p, zyu)
        ' The count column moves 1.25 rows for the rule, then a further 0.25 row: 82 + 9.375 gives
        ' 91 for the line, and 91 + 1.875 gives 93. That is the same Y as kaz, so the label and
        ' its value box share the row below the rule.
        zyu.Y = zyu.Y + Hgt * 1.25F

        g.DrawLine(p, 85, zyu.Y, 190, zyu.Y)
        zyu.Y = zyu.Y + Hgt * 0.25F
        g.DrawString(("測定粒数"), fnt10, Brushes.Black, kaz, sfL)
        g.DrawRectangle(p, zyu)
        g.DrawString((dic("測定粒数")), fnt10, Brushes.Black, zyu, sfR)
        ' CInt throws on text that is not numeric, so 現平均回数 must hold a number here; a count of 1
        ' or less prints nothing. Moving zyu to x 86 right-aligns the text in the label column on
        ' the same row.
        If CInt(dic("現平均回数")) > 1 Then
            zyu.X = 86
            g.DrawString((dic("現平均回数") + " 回平均"), fnt10, Brushes.Black, zyu, sfR)
        End If
        If ChkRyu = 1 And (ChkKsk > 0) And (ChkKsk < 62) Then
            ' The box sits 8 below the measured-count row, at y 101 given the trace above, and
            ' uses its own rectangle, so the earlier X change to zyu does not affect it.
            Dim Lku As New Rectangle(86, zyu.Y + 8, 30, Hgt)
            g.DrawString(("精米JAS"), fnt10, Brushes.Black, Lku, sf)
            g.DrawRectangle(p, Lku)
        End If
        g = Nothing
        fnt10.Dispose()
        fnt10B.Dispose()
        sf.Dispose()
        sfL.Dispose()
        sfR.Dispose()
        p.Dispose()
    End Sub
#End Region
End Class
