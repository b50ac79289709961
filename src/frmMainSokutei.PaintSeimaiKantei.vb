' Renders the milled-rice grading results panel onto a supplied Graphics. It draws a fixed column
' of item labels with marker symbols, boxed value cells and unit labels, then the values of the
' selected run read from the dictionary, and finally a legend. The dictionary supplies the
' dic("検査機フラグ") bitmask that picks each item's marker, and the per-run value strings. That flag
' together with dic("検量線番号") also toggles a label on this form and on frmMainIchiran. The label,
' frame, unit and value passes each repeat the same vertical sequence (28-pixel rows, with a
' 1.6-row gap after the second row), so all four must change together to stay aligned.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Public Class frmMainSokutei
    Inherits System.Windows.Forms.Form

    '辞書オブジェクト

    '精米中分類

#Region "精米米鑑定項目 測定結果描画"
    ''' <summary>
    ''' nKaisu picks the key set: 0 reads 米鑑定_&lt;item&gt;, and 1 to 3 read 米鑑定_個別N_&lt;item&gt;.
    ''' Any other value still draws the labels, frames and units but no values. The background fill
    ''' uses Frame_玄米主要項目's size, so the target surface is expected to match that frame.
    ''' </summary>
    Public Sub Draw_精米米鑑定(ByRef dic As Class_Dictionary, ByRef g As Graphics, ByVal nKaisu As Integer)
        With g
            'オフスクリーン
            .FillRectangle(Brushes.White, 0, 0, Frame_玄米主要項目.Width, Frame_玄米主要項目.Height)
            '***** フォント *****
            Dim sf As New System.Drawing.StringFormat()
            sf.Alignment = StringAlignment.Center
            sf.LineAlignment = StringAlignment.Center
            Dim sfRight As New System.Drawing.StringFormat()
            sfRight.Alignment = StringAlignment.Far
            sfRight.LineAlignment = StringAlignment.Center
            Dim sfLeft As New System.Drawing.StringFormat(StringFormatFlags.NoClip)
            sfLeft.Alignment = StringAlignment.Near
            sfLeft.LineAlignment = StringAlignment.Center
            Dim fontKomoku14Normal As New Font("MS UI Gothic", 14, FontStyle.Regular, GraphicsUnit.Pixel)
            Dim fontKomoku14Bold As New Font("MS UI Gothic", 14, FontStyle.Bold, GraphicsUnit.Pixel)
            Dim fontKomoku10Normal As New Font("MS UI Gothic", 10, FontStyle.Regular, GraphicsUnit.Pixel)
            '値の設定
            Dim nIchijikanMokuhyou As Integer
            Dim lCheck As Long
            ' A missing or non-numeric flag becomes 0. That leaves markers 2 to 7 blank and hides
            ' the label further down.
            If Not Long.TryParse(dic("検査機フラグ"), lCheck) Then lCheck = 0
            If Not Integer.TryParse(dic("検量線番号"), nIchijikanMokuhyou) Then nIchijikanMokuhyou = 0

            ' Nine slots (0 to 8) preset to a full-width space so an unmarked item keeps the same
            ' width as a marked one. Slot 8 is filled but never drawn.
            Dim Sentaku(8) As String
            For i = 0 To UBound(Sentaku)
                Sentaku(i) = "　"
            Next
            Dim bln_精米JAS_1 As Boolean = False
            ' True only when dic("検量線番号") is 1 and the flag lies between 1 and 0x3D. For example,
            ' 1 with flag 0x06 gives True, while 1 with flag 0x3E or 0 gives False.
            If nIchijikanMokuhyou = 1 And (0 < lCheck And lCheck < &H3E) Then bln_精米JAS_1 = True
            ' Compared against the literal string "True". Any other text, including "true", leaves
            ' a blank.
            Sentaku(0) = IIf(dic("米鑑定_農検容積") = "True", "〇", "　")
            Sentaku(1) = IIf(dic("米鑑定_農検水分") = "True", "●", "　")
            ' Flag 0 and flag exactly 0x3E (bits 0x02 through 0x20 together) both leave slots 2 to
            ' 7 blank. Otherwise bits 0x01 to 0x20 map in order to slots 2 to 7: a set bit gives ◆
            ' and a clear bit gives 〇. For example, flag 0x05 gives ◆ in slots 2 and 4 and 〇 in
            ' the rest.
            If lCheck <> 0 And lCheck <> &H3E Then
                Sentaku(2) = IIf((lCheck And &H1) <> 0, "◆", "〇")
                Sentaku(3) = IIf((lCheck And &H2) <> 0, "◆", "〇")
                Sentaku(4) = IIf((lCheck And &H4) <> 0, "◆", "〇")
                Sentaku(5) = IIf((lCheck And &H8) <> 0, "◆", "〇")
                Sentaku(6) = IIf((lCheck And &H10) <> 0, "◆", "〇")
                Sentaku(7) = IIf((lCheck And &H20) <> 0, "◆", "〇")
            End If
            ' The label on this form and the one on frmMainIchiran are always switched together,
            ' so both screens agree.
            If bln_精米JAS_1 Then
                lb精米鑑定精米JAS_1.Visible = True
                frmMainIchiran.lb精米JAS_1.Visible = True
            Else
                lb精米鑑定精米JAS_1.Visible = False
                frmMainIchiran.lb精米JAS_1.Visible = False
            End If

            '項目と設置間隔
            Dim nTop As Integer = 80
            ' Rows start at y 80 and step by 28. The 1.6 step adds 44.8, which Option Strict Off
            ' rounds back into the Integer. The six left rows therefore land at 80, 108, 153, 181,
            ' 209 and 237.
            Dim nInterval As Integer = 28     '項目間隔
            '*** 描画 ***
            .DrawString(Sentaku(0), fontKomoku14Bold, Brushes.Black, New Rectangle(8, nTop, 80, 30), sfLeft)
            .DrawString("容積重", fontKomoku14Bold, Brushes.Black, New Rectangle(25, nTop, 80, 30), sfLeft)
            nTop += nInterval
            .DrawString(Sentaku(1), fontKomoku14Bold, Brushes.Black, New Rectangle(8, nTop, 80, 30), sfLeft)
            .DrawString("水分", fontKomoku14Bold, Brushes.Black, New Rectangle(25, nTop, 80, 30), sfLeft)
            nTop += nInterval * 1.6
            .DrawString(Sentaku(3), fontKomoku14Bold, Brushes.Black, New Rectangle(8, nTop, 80, 30), sfLeft)
            .DrawString("着色粒", fontKomoku14Bold, Brushes.Black, New Rectangle(25, nTop, 80, 30), sfLeft)
            ' The blnKokuryuHyoujiKanzenRyu field gates the whole right-hand column (x 180 for the
            ' marker, x 197 for the label). The same flag later gates the matching values and
            ' units.
            If blnKokuryuHyoujiKanzenRyu Then
                .DrawString(Sentaku(2), fontKomoku14Bold, Brushes.Black, New Rectangle(180, nTop, 80, 30), sfLeft)
                .DrawString("完全粒", fontKomoku14Bold, Brushes.Black, New Rectangle(197, nTop, 80, 30), sfLeft)
            End If
            nTop += nInterval
            .DrawString(Sentaku(4), fontKomoku14Bold, Brushes.Black, New Rectangle(8, nTop, 80, 30), sfLeft)
            .DrawString("被害粒", fontKomoku14Bold, Brushes.Black, New Rectangle(25, nTop, 80, 30), sfLeft)
            ' Small subtitle placed half a row (14 px) below the 被害粒 label, inside the gap before
            ' the next row.
            .DrawString("(着色粒含)", fontKomoku10Normal, Brushes.Black, New Rectangle(25, nTop + nInterval / 2, 80, 30), sfLeft)
            If blnKokuryuHyoujiKanzenRyu Then
                .DrawString(Sentaku(7), fontKomoku14Bold, Brushes.Black, New Rectangle(180, nTop, 80, 30), sfLeft)
                .DrawString("異種異物", fontKomoku14Bold, Brushes.Black, New Rectangle(197, nTop, 80, 30), sfLeft)
            End If
            nTop += nInterval
            .DrawString(Sentaku(5), fontKomoku14Bold, Brushes.Black, New Rectangle(8, nTop, 80, 30), sfLeft)
            .DrawString("砕粒", fontKomoku14Bold, Brushes.Black, New Rectangle(25, nTop, 80, 30), sfLeft)
            nTop += nInterval
            .DrawString(Sentaku(6), fontKomoku14Bold, Brushes.Black, New Rectangle(8, nTop, 80, 30), sfLeft)
            .DrawString("粉状質粒", fontKomoku14Bold, Brushes.Black, New Rectangle(25, nTop, 80, 30), sfLeft)

            'データ描画位置
            Dim rectangle1 As New Rectangle(8 + 80 + 2, 80, 60, nInterval)            '左側項目　データ用1行目
            Dim rectangle2 As New Rectangle(250, 80, 90, nInterval)       '左側　基準値用1行目
            '枠描画
            For i As Integer = 0 To 5
                .DrawRectangle(Pens.Black, rectangle1)
                If i = 1 Then
                    ' The start and end points are built from Integer coordinates, so the
                    ' fractional y is rounded here.
                    .DrawLine(Pens.Black, New Point(11, rectangle1.Y + nInterval * 1.3), New Point(8 + 154 + 80 + 100 + 4, rectangle1.Y + nInterval * 1.3))
                    rectangle1.Y += nInterval * 1.6
                    rectangle2.Y += nInterval * 1.6
                Else
                    rectangle1.Y += nInterval
                    rectangle2.Y += nInterval
                End If
            Next
            '内容描画
            Dim fontシンボル As New Font("MS UI Gothic", 18, FontStyle.Bold, GraphicsUnit.Pixel)
            ' Unit column at x 150. It starts 2 px below the label rows and follows the same 1 /
            ' 1.6 / 1 step pattern, so each unit sits beside its box.
            Dim rectangle追項目 As New Rectangle(150, 82, 80, nInterval)
            .DrawString("g/L", fontKomoku14Bold, Brushes.Black, rectangle追項目, sfLeft)
            rectangle追項目.Y += nInterval
            .DrawString("％", fontKomoku14Bold, Brushes.Black, rectangle追項目, sfLeft)
            rectangle追項目.Y += nInterval * 1.6
            .DrawString("％", fontKomoku14Bold, Brushes.Black, rectangle追項目, sfLeft)
            rectangle追項目.Y += nInterval
            .DrawString("％", fontKomoku14Bold, Brushes.Black, rectangle追項目, sfLeft)
            rectangle追項目.Y += nInterval
            .DrawString("％", fontKomoku14Bold, Brushes.Black, rectangle追項目, sfLeft)
            rectangle追項目.Y += nInterval
            .DrawString("％", fontKomoku14Bold, Brushes.Black, rectangle追項目, sfLeft)
            rectangle追項目.Y += nInterval

            ' The value rectangle spans x 70 to 150, so the right-aligned text ends at the box's
            ' right edge (150). It is 30 tall, slightly more than a row.
            rectangle2 = New Rectangle(70, 82, 80, 30)       '着色粒基準値　用1行目
            ' Right-hand value cell at x 260 to 320, with its unit cell (rectangle4) immediately
            ' to the right at 320.
            Dim rectangle完全粒基準値 As New Rectangle(260, 82, 60, 30)       '完全粒 異種異物基準値　用
            Dim rectangle4 As New Rectangle(320, 82, 30, 30)
            ' Each case draws the same six left values in label order. The only differences
            ' between cases are the dictionary key prefix and, in case 3, the boxes around the
            ' right-hand values.
            Select Case nKaisu
                Case 0 '米鑑定
                    .DrawString(dic("米鑑定_容積重"), fontシンボル, Brushes.Black, rectangle2, sfRight) : rectangle2.Y += nInterval
                    .DrawString(dic("米鑑定_水分"), fontシンボル, Brushes.Black, rectangle2, sfRight) : rectangle2.Y += nInterval * 1.6
                    ' The right column is pinned to the third row after the 1.6 gap. This puts 完全粒
                    ' level with 着色粒 and 異種異物 level with 被害粒, as the labels are.
                    rectangle完全粒基準値.Y = rectangle2.Y
                    rectangle4.Y = rectangle2.Y
                    .DrawString(dic("米鑑定_着色粒"), fontシンボル, Brushes.Black, rectangle2, sfRight) : rectangle2.Y += nInterval
                    .DrawString(dic("米鑑定_被害粒"), fontシンボル, Brushes.Black, rectangle2, sfRight) : rectangle2.Y += nInterval
                    .DrawString(dic("米鑑定_砕粒"), fontシンボル, Brushes.Black, rectangle2, sfRight) : rectangle2.Y += nInterval
                    .DrawString(dic("米鑑定_粉状質粒"), fontシンボル, Brushes.Black, rectangle2, sfRight) : rectangle2.Y += nInterval
                    If blnKokuryuHyoujiKanzenRyu Then
                        .DrawString(dic("米鑑定_完全粒"), fontシンボル, Brushes.Black, rectangle完全粒基準値, sfRight) : rectangle完全粒基準値.Y += nInterval
                        .DrawString(dic("米鑑定_異種異物"), fontシンボル, Brushes.Black, rectangle完全粒基準値, sfRight) : rectangle完全粒基準値.Y += nInterval
                        .DrawString("％", fontKomoku14Bold, Brushes.Black, rectangle4, sfLeft) : rectangle4.Y += nInterval
                        .DrawString("％", fontKomoku14Bold, Brushes.Black, rectangle4, sfLeft) : rectangle4.Y += nInterval
                    End If
                Case 1 '米鑑定　1回目
                    .DrawString(dic("米鑑定_個別1_容積重"), fontシンボル, Brushes.Black, rectangle2, sfRight) : rectangle2.Y += nInterval
                    .DrawString(dic("米鑑定_個別1_水分"), fontシンボル, Brushes.Black, rectangle2, sfRight) : rectangle2.Y += nInterval * 1.6
                    rectangle完全粒基準値.Y = rectangle2.Y
                    rectangle4.Y = rectangle2.Y
                    .DrawString(dic("米鑑定_個別1_着色粒"), fontシンボル, Brushes.Black, rectangle2, sfRight) : rectangle2.Y += nInterval
                    .DrawString(dic("米鑑定_個別1_被害粒"), fontシンボル, Brushes.Black, rectangle2, sfRight) : rectangle2.Y += nInterval
                    .DrawString(dic("米鑑定_個別1_砕粒"), fontシンボル, Brushes.Black, rectangle2, sfRight) : rectangle2.Y += nInterval
                    .DrawString(dic("米鑑定_個別1_粉状質粒"), fontシンボル, Brushes.Black, rectangle2, sfRight) : rectangle2.Y += nInterval
                    If blnKokuryuHyoujiKanzenRyu Then
                        .DrawString(dic("米鑑定_個別1_完全粒"), fontシンボル, Brushes.Black, rectangle完全粒基準値, sfRight) : rectangle完全粒基準値.Y += nInterval
                        .DrawString(dic("米鑑定_個別1_異種異物"), fontシンボル, Brushes.Black, rectangle完全粒基準値, sfRight) : rectangle完全粒基準値.Y += nInterval
                        .DrawString("％", fontKomoku14Bold, Brushes.Black, rectangle4, sfLeft) : rectangle4.Y += nInterval
                        .DrawString("％", fontKomoku14Bold, Brushes.Black, rectangle4, sfLeft) : rectangle4.Y += nInterval
                    End If
                Case 2 '米鑑定　2回目
                    .DrawString(dic("米鑑定_個別2_容積重"), fontシンボル, Brushes.Black, rectangle2, sfRight) : rectangle2.Y += nInterval
                    .DrawString(dic("米鑑定_個別2_水分"), fontシンボル, Brushes.Black, rectangle2, sfRight) : rectangle2.Y += nInterval * 1.6
                    rectangle完全粒基準値.Y = rectangle2.Y
                    rectangle4.Y = rectangle2.Y
                    .DrawString(dic("米鑑定_個別2_着色粒"), fontシンボル, Brushes.Black, rectangle2, sfRight) : rectangle2.Y += nInterval
                    .DrawString(dic("米鑑定_個別2_被害粒"), fontシンボル, Brushes.Black, rectangle2, sfRight) : rectangle2.Y += nInterval
                    .DrawString(dic("米鑑定_個別2_砕粒"), fontシンボル, Brushes.Black, rectangle2, sfRight) : rectangle2.Y += nInterval
                    .DrawString(dic("米鑑定_個別2_粉状質粒"), fontシンボル, Brushes.Black, rectangle2, sfRight) : rectangle2.Y += nInterval
                    If blnKokuryuHyoujiKanzenRyu Then
                        .DrawString(dic("米鑑定_個別2_完全粒"), fontシンボル, Brushes.Black, rectangle完全粒基準値, sfRight) : rectangle完全粒基準値.Y += nInterval
                        .DrawString(dic("米鑑定_個別2_異種異物"), fontシンボル, Brushes.Black, rectangle完全粒基準値, sfRight) : rectangle完全粒基準値.Y += nInterval
                        .DrawString("％", fontKomoku14Bold, Brushes.Black, rectangle4, sfLeft) : rectangle4.Y += nInterval
                        .DrawString("％", fontKomoku14Bold, Brushes.Black, rectangle4, sfLeft) : rectangle4.Y += nInterval
                    End If
                Case 3 '米鑑定　3回目
                    .DrawString(dic("米鑑定_個別3_容積重"), fontシンボル, Brushes.Black, rectangle2, sfRight) : rectangle2.Y += nInterval
                    .DrawString(dic("米鑑定_個別3_水分"), fontシンボル, Brushes.Black, rectangle2, sfRight) : rectangle2.Y += nInterval * 1.6
                    rectangle完全粒基準値.Y = rectangle2.Y
                    rectangle4.Y = rectangle2.Y
                    .DrawString(dic("米鑑定_個別3_着色粒"), fontシンボル, Brushes.Black, rectangle2, sfRight) : rectangle2.Y += nInterval
                    .DrawString(dic("米鑑定_個別3_被害粒"), fontシンボル, Brushes.Black, rectangle2, sfRight) : rectangle2.Y += nInterval
                    .DrawString(dic("米鑑定_個別3_砕粒"), fontシンボル, Brushes.Black, rectangle2, sfRight) : rectangle2.Y += nInterval
                    .DrawString(dic("米鑑定_個別3_粉状質粒"), fontシンボル, Brushes.Black, rectangle2, sfRight) : rectangle2.Y += nInterval
                    If blnKokuryuHyoujiKanzenRyu Then
                        ' Only run 3 draws frames around the two right-hand values, each drawn
                        ' before its text at the same position.
                        .DrawRectangle(Pens.Black, rectangle完全粒基準値)
                        .DrawString(dic("米鑑定_個別3_完全粒"), fontシンボル, Brushes.Black, rectangle完全粒基準値, sfRight) : rectangle完全粒基準値.Y += nInterval
                        .DrawRectangle(Pens.Black, rectangle完全粒基準値)
                        .DrawString(dic("米鑑定_個別3_異種異物"), fontシンボル, Brushes.Black, rectangle完全粒基準値, sfRight) : rectangle完全粒基準値.Y += nInterval
                        .DrawString("％", fontKomoku14Bold, Brushes.Black, rectangle4, sfLeft) : rectangle4.Y += nInterval
                        .DrawString("％", fontKomoku14Bold, Brushes.Black, rectangle4, sfLeft) : rectangle4.Y += nInterval
                    End If
            End Select

            ' Bottom separator at y 273, below the last row (237 + 28 = 265), spanning the same x
            ' range as the middle separator.
            .DrawLine(Pens.Black, New Point(11, 273), New Point(8 + 154 + 80 + 100 + 4, 273))
            ' The legend explains the ◆, 〇 and ● markers used in the first pass. It uses two
            ' 21-pixel lines at y 280 and 300.
            .DrawString("◆：精米JAS認定項目             〇：サタケ独自項目", fontKomoku14Normal, Brushes.Black, New Rectangle(13, 280, 333, 21), sfLeft)
            .DrawString("●：農林水産省仕様確認項目", fontKomoku14Normal, Brushes.Black, New Rectangle(13, 300, 333, 21), sfLeft)
            ' Every StringFormat and Font created above is released before returning. The Graphics
            ' passed in is left to the caller.
            sf.Dispose() : sfRight.Dispose() : sfLeft.Dispose()
            fontKomoku14Normal.Dispose() : fontKomoku14Bold.Dispose() : fontKomoku10Normal.Dispose() : fontシンボル.Dispose()

        End With
    End Sub


    ''' <summary>
    ''' Paint handler for Frame_精米中分類. It passes the event's Graphics along with the form-level
    ''' dic分類 and n精米中分類Page to the drawing routines. The calls run in order on the same surface, so
    ''' each later one draws over what the earlier ones left. The two date-drawing calls are placed
    ''' at x 200 and 470, y 16.
    ''' </summary>
    Private Sub Frame_精米中分類_Paint(sender As Object, e As PaintEventArgs) Handles Frame_精米中分類.Paint
        Draw_精米中分類(dic分類, e.Graphics, n精米中分類Page)
        穀粒判別器_日付_Paint(dic分類, e.Graphics, 200, 16)
        食味計_日付_Paint(dic分類, e.Graphics, 470, 16)

        食味判定値_Paint(dic分類, False, e.Graphics, 20)
    End Sub
#End Region
End Class
