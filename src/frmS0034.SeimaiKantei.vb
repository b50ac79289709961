' Prints one page of the polished-rice inspection list. The title and the page counter go at the
' top right. A header grid follows, with three column groups laid out left to right from a running
' x position, then 16 horizontal row lines. The checked radio option picks the text in the second
' group's caption and which detail routine (0, 1 or 2) draws on the same page. The fonts, pen and
' format are disposed before the routine returns.
Imports System.Drawing.Printing
Imports GrapeCity.Win.Editors
Imports GrapeCity.Win.Buttons
Partial Public Class frmS0034
    '  印刷処理
    Private Sub 一覧_精米米鑑定(ByRef e As PrintPageEventArgs)
        Dim fnt As Font = New Font("ＭＳ ゴシック", 12, FontStyle.Bold, GraphicsUnit.Point)
        Dim i As Integer
        Dim pen As Pen
        Dim strBun As String 'ラジオボタン用文字列
        Dim str_tab11 As String '受付番号のスペース用文字列
        Dim str_tab13 As String '米アミロース用文字列
        Dim x As Integer
        Dim strFormat = New StringFormat '文字配置設定用
        Dim sw As Integer
        Dim sw1 As Integer
        Dim g As Graphics
        g = e.Graphics
        pen = New Pen(Color.Black)
        pen.Width = 0.2
        fnt.Dispose()
        fnt = New Font("ＭＳ ゴシック", 12, FontStyle.Bold, GraphicsUnit.Point)
        ' Far alignment makes 267 the right edge of the text, so the title and the page counter
        ' line up on the right.
        strFormat.Alignment = StringAlignment.Far
        strFormat.LineAlignment = StringAlignment.Near
        g.DrawString(strTyouhyou2, fnt, Brushes.Black, 267, 202, strFormat)

        fnt.Dispose()
        fnt = New Font("ＭＳ ゴシック", 10, FontStyle.Bold, GraphicsUnit.Point)
        ' The counter reads, for example, "2/5ページ", built from intPageCount and PrPage.
        g.DrawString(intPageCount & "/" & PrPage & "ページ", fnt, Brushes.Black, 267, 20, strFormat)

        ' If no option is checked, strBun stays empty, the group caption shows "(中分類-)" and no
        ' detail routine is called.
        strBun = ""
        If Option3_0.Checked = True Then strBun = Option3_0.Text
        If Option3_1.Checked = True Then strBun = Option3_1.Text
        If Option3_2.Checked = True Then strBun = Option3_2.Text

        strFormat.Alignment = StringAlignment.Center
        strFormat.LineAlignment = StringAlignment.Center
        fnt.Dispose()
        fnt = New Font("ＭＳ ゴシック", 8, FontStyle.Bold, GraphicsUnit.Point)

        ' x is the left edge of the current column. Each column draws its heading box and its left
        ' border at x, then adds the column width to x.
        x = 5
        g.DrawString("サンプルNo", fnt, Brushes.Black, New Rectangle(x, 30, 14, 20), strFormat)
        ' Borders that start at y 30 separate the groups and cross the caption band. Column
        ' borders start at 35, below it.
        g.DrawLine(pen, x, 30, x, 200)
        x = x + 14
        ' sw holds the current group's start for its caption. sw1 keeps the first group's start
        ' (19) for the line at y 35.
        sw = x
        sw1 = x
        ' Mid splits the label into its first two characters and the rest, so it prints on two
        ' lines.
        str_tab11 = Mid("受付番号", 1, 2) & vbCrLf & Mid("受付番号", 3)
        g.DrawString(str_tab11, fnt, Brushes.Black, New Rectangle(x, 35, 10, 15), strFormat)
        g.DrawLine(pen, x, 30, x, 200)
        x = x + 10
        g.DrawString("測定日付", fnt, Brushes.Black, New Rectangle(x, 35, 17, 15), strFormat)
        g.DrawLine(pen, x, 35, x, 200)
        x = x + 17

        g.DrawString("容積重", fnt, Brushes.Black, New Rectangle(x, 35, 12, 15), strFormat)
        g.DrawLine(pen, x, 35, x, 200)
        x = x + 12

        g.DrawString("水分", fnt, Brushes.Black, New Rectangle(x, 35, 12, 15), strFormat)
        g.DrawLine(pen, x, 35, x, 200)
        x = x + 12

        ' The caption spans from sw to x. Here sw=19 and x=19+10+17+12+12=70, so it is 51 wide and
        ' 5 high at y 30.
        g.DrawString("米鑑定ユニット", fnt, Brushes.Black, New Rectangle(sw, 30, x - sw, 5), strFormat)

        sw = x
        str_tab11 = Mid("受付番号", 1, 2) & vbCrLf & Mid("受付番号", 3)
        g.DrawString(str_tab11, fnt, Brushes.Black, New Rectangle(x, 35, 10, 15), strFormat)
        g.DrawLine(pen, x, 30, x, 200)
        x = x + 10
        g.DrawString("測定日付", fnt, Brushes.Black, New Rectangle(x, 35, 17, 15), strFormat)
        g.DrawLine(pen, x, 35, x, 200)
        x = x + 17
        g.DrawString("完全粒", fnt, Brushes.Black, New Rectangle(x, 35, 12, 15), strFormat)
        g.DrawLine(pen, x, 35, x, 200)
        x = x + 12
        g.DrawString("着色粒", fnt, Brushes.Black, New Rectangle(x, 35, 12, 15), strFormat)
        g.DrawLine(pen, x, 35, x, 200)
        x = x + 12
        g.DrawString("被害粒", fnt, Brushes.Black, New Rectangle(x, 35, 12, 15), strFormat)
        g.DrawLine(pen, x, 35, x, 200)
        x = x + 12
        g.DrawString("砕粒", fnt, Brushes.Black, New Rectangle(x, 35, 12, 15), strFormat)
        g.DrawLine(pen, x, 35, x, 200)
        x = x + 12
        g.DrawString("粉状質粒", fnt, Brushes.Black, New Rectangle(x, 35, 15, 15), strFormat)
        g.DrawLine(pen, x, 35, x, 200)
        x = x + 15
        g.DrawString("異種異物", fnt, Brushes.Black, New Rectangle(x, 35, 15, 15), strFormat)
        g.DrawLine(pen, x, 35, x, 200)
        x = x + 15
        ' The widths 10+17+12*4+15+15 add up to 105, so this group ends at x=175.
        g.DrawString("穀粒判別器(中分類-" & strBun & ")", fnt, Brushes.Black, New Rectangle(sw, 30, x - sw, 5), strFormat)


        sw = x
        str_tab11 = Mid("受付番号", 1, 2) & vbCrLf & Mid("受付番号", 3)
        str_tab13 = Mid("アミロース", 1, 2) & vbCrLf & Mid("アミロース", 3)

        g.DrawString(str_tab11, fnt, Brushes.Black, New Rectangle(x, 35, 10, 15), strFormat)
        g.DrawLine(pen, x, 30, x, 200)
        x = x + 10
        g.DrawString("測定日付", fnt, Brushes.Black, New Rectangle(x, 35, 17, 15), strFormat)
        g.DrawLine(pen, x, 35, x, 200)
        x = x + 17
        g.DrawString("食味値", fnt, Brushes.Black, New Rectangle(x, 35, 12, 15), strFormat)
        g.DrawLine(pen, x, 35, x, 200)
        x = x + 12

        g.DrawString(str_tab13, fnt, Brushes.Black, New Rectangle(x, 35, 12, 15), strFormat)
        g.DrawLine(pen, x, 35, x, 200)
        x = x + 12
        g.DrawString("タンパク質", fnt, Brushes.Black, New Rectangle(x, 35, 12, 15), strFormat)
        g.DrawLine(pen, x, 35, x, 200)
        x = x + 12
        g.DrawString("食味計", fnt, Brushes.Black, New Rectangle(sw, 30, x - sw, 5), strFormat)
        g.DrawLine(pen, x, 35, x, 200)
        ' The final x is 175+10+17+12*3=238, so the frame runs from 5 to 238 and from y 25 down to
        ' 200.
        g.DrawRectangle(pen, 5, 25, x - 5, 175)

        g.DrawLine(pen, 5, 30, x, 30)
        g.DrawLine(pen, sw1, 35, x, 35)

        ' The lines fall at y 50, 60, … 200. The last one lies on the frame's bottom edge, which
        ' leaves 15 rows of 10.
        For i = 0 To 15
            g.DrawLine(pen, 5, 50 + (i * 10), x, 50 + (i * 10))
        Next
        ' The same e is passed on, so the detail rows are drawn into this page's Graphics.
        If Option3_0.Checked = True Then Call 一覧_精米米鑑定分類詳細(0, e)
        If Option3_1.Checked = True Then Call 一覧_精米米鑑定分類詳細(1, e)
        If Option3_2.Checked = True Then Call 一覧_精米米鑑定分類詳細(2, e)
        fnt.Dispose()
        pen.Dispose()
        strFormat.Dispose()
        g = Nothing

    End Sub


End Class
