' Draws one print-preview page of a rice grain measurement listing onto the page graphics: a
' right-aligned title and page counter, then a ruled table whose header has a sample-number column
' and three labelled column groups. A single running x value places each label together with its
' left border, so cells and rules always line up. Once the grid is drawn, the same
' PrintPageEventArgs goes to 一覧_玄米米鑑定分類詳細 with an index chosen by the checked Option3_ control.
' The pen, string format and font are created here and released only after that call returns.
Option Strict Off
Option Explicit On

Imports System.Drawing.Printing

Partial Public Class frmS0034
    Inherits System.Windows.Forms.Form

#Region "プリントプレビュー関連"

#Region "サルベージ"

    Private Sub 一覧_玄米米鑑定(ByRef e As System.Drawing.Printing.PrintPageEventArgs)

        Dim fontSize9 As System.Drawing.Font = New System.Drawing.Font("ＭＳ ゴシック", 12, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        Dim i As Integer
        Dim myPen As System.Drawing.Pen
        Dim titleBuf As String
        Dim titleBuf2 As String
        Dim titleBuf3 As String

        With e.Graphics

            'ペンの設定~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
            myPen = New System.Drawing.Pen(Color.Black)
            myPen.Width = 0.2

            'タイトルの設定
            fontSize9.Dispose()
            fontSize9 = New System.Drawing.Font("ＭＳ ゴシック", 12, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)

            Dim sf As New System.Drawing.StringFormat
            ' Far alignment makes x=267 the right edge of the text. Placing it at y=202 puts the
            ' title just below the table's bottom edge at 200.
            sf.Alignment = StringAlignment.Far
            sf.LineAlignment = StringAlignment.Near
            .DrawString(strTyouhyou2, fontSize9, Brushes.Black, 267, 202, sf) 'タイトル

            'ページ数
            fontSize9.Dispose()
            fontSize9 = New System.Drawing.Font("ＭＳ ゴシック", 10, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
            ' Reuses the right-aligned format, so the page counter ends at the same x as the
            ' title, at y=20, above the table top at 25.
            .DrawString(intPageCount & "/" & PrPage & "ページ", fontSize9, Brushes.Black, 267, 20, sf)

            Dim strHead As String
            ' If no option is checked, the text stays empty and the group heading reads
            ' "穀粒判別器(主要項目-)". If several are checked, the later check overwrites the earlier one.
            strHead = ""
            If Option3_0.Checked Then strHead = Option3_0.Text
            If Option3_1.Checked Then strHead = Option3_1.Text
            If Option3_2.Checked Then strHead = Option3_2.Text

            fontSize9.Dispose()
            fontSize9 = New System.Drawing.Font("ＭＳ ゴシック", 8, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
            sf.Alignment = StringAlignment.Center
            sf.LineAlignment = StringAlignment.Center

            Dim PrWidth1 As Integer
            Dim PrWidth2 As Integer
            Dim PrWidth3 As Integer

            ' The table's left edge is at x=5. The Sample No cell spans y 30 to 50, covering both
            ' the group-title band and the column-label band.
            PrWidth1 = 5
            .DrawString("サンプルNo", fontSize9, Brushes.Black, New Rectangle(PrWidth1, 30, 14, 20), sf)
            .DrawLine(myPen, PrWidth1, 30, PrWidth1, 200)
            ' PrWidth1 is now 19. PrWidth2 marks where the current group starts so its title can
            ' span it. PrWidth3 keeps 19 as the left end of the y=35 rule, so that rule does not
            ' cut through the Sample No cell.
            PrWidth1 += 14
            PrWidth2 = PrWidth1
            PrWidth3 = PrWidth1

            ' Mid splits the label into two two-character lines so it fits the 10-wide cell.
            titleBuf = Mid("受付番号", 1, 2) & vbCrLf & Mid("受付番号", 3)
            .DrawString(titleBuf, fontSize9, Brushes.Black, New Rectangle(PrWidth1, 35, 10, 15), sf)
            ' A group's first border starts at y=30 so it also separates the group-title band.
            ' Inner borders start at y=35.
            .DrawLine(myPen, PrWidth1, 30, PrWidth1, 200)
            PrWidth1 += 10
            .DrawString("測定日付", fontSize9, Brushes.Black, New Rectangle(PrWidth1, 35, 17, 15), sf)
            .DrawLine(myPen, PrWidth1, 35, PrWidth1, 200)
            PrWidth1 += 17
            .DrawString("容積重", fontSize9, Brushes.Black, New Rectangle(PrWidth1, 35, 12, 15), sf)
            .DrawLine(myPen, PrWidth1, 35, PrWidth1, 200)
            PrWidth1 += 12
            .DrawString("水分", fontSize9, Brushes.Black, New Rectangle(PrWidth1, 35, 12, 15), sf)
            .DrawLine(myPen, PrWidth1, 35, PrWidth1, 200)
            PrWidth1 += 12

            ' The first group runs from 19 to 70 (19+10+17+12+12), so its title fills a 51-wide,
            ' 5-high cell between y 30 and 35.
            .DrawString("米鑑定ユニット", fontSize9, Brushes.Black, New Rectangle(PrWidth2, 30, PrWidth1 - PrWidth2, 5), sf)
            PrWidth2 = PrWidth1
            titleBuf = Mid("受付番号", 1, 2) & vbCrLf & Mid("受付番号", 3)
            .DrawString(titleBuf, fontSize9, Brushes.Black, New Rectangle(PrWidth1, 35, 10, 15), sf)
            .DrawLine(myPen, PrWidth1, 30, PrWidth1, 200)
            PrWidth1 += 10
            .DrawString("測定日付", fontSize9, Brushes.Black, New Rectangle(PrWidth1, 35, 17, 15), sf)
            .DrawLine(myPen, PrWidth1, 35, PrWidth1, 200)
            PrWidth1 += 17
            .DrawString("整粒", fontSize9, Brushes.Black, New Rectangle(PrWidth1, 35, 12, 15), sf)
            .DrawLine(myPen, PrWidth1, 35, PrWidth1, 200)
            PrWidth1 += 12
            .DrawString("着色粒", fontSize9, Brushes.Black, New Rectangle(PrWidth1, 35, 12, 15), sf)
            .DrawLine(myPen, PrWidth1, 35, PrWidth1, 200)
            PrWidth1 += 12
            .DrawString("死米", fontSize9, Brushes.Black, New Rectangle(PrWidth1, 35, 12, 15), sf)
            .DrawLine(myPen, PrWidth1, 35, PrWidth1, 200)
            PrWidth1 += 12
            .DrawString("胴割粒", fontSize9, Brushes.Black, New Rectangle(PrWidth1, 35, 12, 15), sf)
            .DrawLine(myPen, PrWidth1, 35, PrWidth1, 200)
            PrWidth1 += 12
            .DrawString("砕粒", fontSize9, Brushes.Black, New Rectangle(PrWidth1, 35, 12, 15), sf)
            .DrawLine(myPen, PrWidth1, 35, PrWidth1, 200)
            PrWidth1 += 12
            .DrawString("白未熟", fontSize9, Brushes.Black, New Rectangle(PrWidth1, 35, 12, 15), sf)
            .DrawLine(myPen, PrWidth1, 35, PrWidth1, 200)
            PrWidth1 += 12
            .DrawString("その他", fontSize9, Brushes.Black, New Rectangle(PrWidth1, 35, 12, 15), sf)
            .DrawLine(myPen, PrWidth1, 35, PrWidth1, 200)
            PrWidth1 += 12
            ' The second group runs from 70 to 181: 10 and 17 for number and date, plus seven
            ' 12-wide columns.
            .DrawString("穀粒判別器(主要項目-" & strHead & ")", fontSize9, Brushes.Black, New Rectangle(PrWidth2, 30, PrWidth1 - PrWidth2, 5), sf)
            PrWidth2 = PrWidth1

            titleBuf = Mid("受付番号", 1, 2) & vbCrLf & Mid("受付番号", 3)
            titleBuf2 = Mid("アミロース", 1, 2) & vbCrLf & Mid("アミロース", 3)
            titleBuf3 = "脂肪" & vbCrLf & "酸度"
            .DrawString(titleBuf, fontSize9, Brushes.Black, New Rectangle(PrWidth1, 35, 10, 15), sf)
            .DrawLine(myPen, PrWidth1, 30, PrWidth1, 200)
            PrWidth1 += 10
            .DrawString("測定日付", fontSize9, Brushes.Black, New Rectangle(PrWidth1, 35, 17, 15), sf)
            .DrawLine(myPen, PrWidth1, 35, PrWidth1, 200)
            PrWidth1 += 17
            .DrawString("食味値", fontSize9, Brushes.Black, New Rectangle(PrWidth1, 35, 12, 15), sf)
            .DrawLine(myPen, PrWidth1, 35, PrWidth1, 200)
            PrWidth1 += 12
            .DrawString(titleBuf2, fontSize9, Brushes.Black, New Rectangle(PrWidth1, 35, 12, 15), sf)
            .DrawLine(myPen, PrWidth1, 35, PrWidth1, 200)
            PrWidth1 += 12
            .DrawString("タンパク質", fontSize9, Brushes.Black, New Rectangle(PrWidth1, 35, 12, 15), sf)
            .DrawLine(myPen, PrWidth1, 35, PrWidth1, 200)
            PrWidth1 += 12
            .DrawString(titleBuf3, fontSize9, Brushes.Black, New Rectangle(PrWidth1, 35, 12, 15), sf)
            .DrawLine(myPen, PrWidth1, 35, PrWidth1, 200)
            PrWidth1 += 12
            ' The third group runs from 181 to 256, and PrWidth1 ends at 256, the table's right
            ' edge.
            .DrawString("食味計", fontSize9, Brushes.Black, New Rectangle(PrWidth2, 30, PrWidth1 - PrWidth2, 5), sf)
            .DrawLine(myPen, PrWidth1, 35, PrWidth1, 200)

            ' The outline runs from x 5 to 256 and y 25 to 200, so the band from y 25 to 30 holds
            ' no text.
            .DrawRectangle(myPen, 5, 25, PrWidth1 - 5, 175)
            .DrawLine(myPen, 5, 30, PrWidth1, 30)
            .DrawLine(myPen, PrWidth3, 35, PrWidth1, 35)

            ' Draws 16 rules at y 50, 60, up to 200. The last one lies on the outline's bottom
            ' edge, leaving 15 body rows 10 high.
            For i = 0 To 15
                .DrawLine(myPen, 5, 50 + (i * 10), PrWidth1, 50 + (i * 10))
            Next i

            ' Each checked option triggers its own call with index 0, 1 or 2. The calls run before
            ' the pen, font and format are disposed below.
            If Option3_0.Checked Then Call 一覧_玄米米鑑定分類詳細(0, e)
            If Option3_1.Checked Then Call 一覧_玄米米鑑定分類詳細(1, e)
            If Option3_2.Checked Then Call 一覧_玄米米鑑定分類詳細(2, e)

            fontSize9.Dispose()
            myPen.Dispose()
            sf.Dispose()

        End With
    End Sub

#End Region

#End Region

End Class
