' Prints one page of a brown-rice measurement list by drawing the title, page counter, column
' headers and an empty grid onto the page's Graphics, then passing the row filling to 一覧_玄米主要分類詳細.
' Header cells are placed left to right by advancing a running x coordinate: a sample column, a
' grain-discriminator group, a taste-meter group and a remarks column. strTyouhyou2, intPageCount
' and PrPage must already hold the title and page numbers, and one Option3 button picks both the
' group caption and the detail index.
Partial Public Class frmS0034
    Inherits System.Windows.Forms.Form

    '================================================================================
    '印刷区域
    '================================================================================
    Private Sub 一覧_玄米主要分類(ByRef e As System.Drawing.Printing.PrintPageEventArgs)

        Dim jj As Integer

        Dim fnt As New Font("ＭＳ ゴシック", 12, FontStyle.Bold, GraphicsUnit.Point)
        Dim myPen As Pen
        Dim strYoubi As String
        Dim strKey1, strKey2 As String
        Dim StrBiko As String
        Dim sFormat As New StringFormat()
        Dim y1, x1, x2 As Integer

        Dim g As Graphics = e.Graphics

        myPen = New Pen(Drawing.Color.Black)
        myPen.Width = 0.2

        'ヘッダ
        'タイトル
        fnt.Dispose()
        fnt = New Font("ＭＳ ゴシック", 12, FontStyle.Bold, GraphicsUnit.Point)
        ' With Far alignment the given x is the right edge, so the title and page counter both end
        ' at x 267.
        sFormat.Alignment = StringAlignment.Far
        sFormat.LineAlignment = StringAlignment.Near
        g.DrawString(strTyouhyou2, fnt, System.Drawing.Brushes.Black, 267, 202, sFormat) '

        'ページ数
        fnt.Dispose()
        fnt = New Font("ＭＳ ゴシック", 10, FontStyle.Bold, GraphicsUnit.Point)
        g.DrawString(intPageCount & "/" & PrPage & "ページ", fnt, System.Drawing.Brushes.Black, 267, 20, sFormat) '

        '項目
        strKey1 = ""
        ' Checks run in order and a later checked button overwrites an earlier one; with none
        ' checked strKey1 stays empty and the caption reads "(主要項目-)".
        If Option3_0.Checked = True Then
            strKey1 = Option3_0.Text
        End If
        If Option3_1.Checked = True Then
            strKey1 = Option3_1.Text
        End If
        If Option3_2.Checked = True Then
            strKey1 = Option3_2.Text
        End If

        sFormat.Alignment = StringAlignment.Center
        sFormat.LineAlignment = StringAlignment.Center
        fnt.Dispose()
        fnt = New Font("ＭＳ ゴシック", 8, FontStyle.Bold, GraphicsUnit.Point)
        x1 = 5
        g.DrawString("サンプルNo", fnt, System.Drawing.Brushes.Black, New Rectangle(x1, 30, 14, 20), sFormat)
        g.DrawLine(myPen, x1, 30, x1, 200)

        '開始位置
        x1 += 14
        ' Both hold 19 (5 + 14). x2 marks where the spanning group caption starts, and y1, despite
        ' its name, is the x where the lower header line at y 35 begins.
        x2 = x1
        y1 = x1

        ' Mid cuts the four-character label after two characters, so it prints on two lines inside
        ' the 15-high cell.
        strYoubi = Mid("受付番号", 1, 2) & vbCrLf & Mid("受付番号", 3)
        g.DrawString(strYoubi, fnt, System.Drawing.Brushes.Black, New Rectangle(x1, 35, 10, 15), sFormat)
        g.DrawLine(myPen, x1, 30, x1, 200)
        x1 += 10
        g.DrawString("測定日付", fnt, System.Drawing.Brushes.Black, New Rectangle(x1, 35, 17, 15), sFormat)
        g.DrawLine(myPen, x1, 35, x1, 200)

        x1 += 17
        g.DrawString("整粒", fnt, System.Drawing.Brushes.Black, New Rectangle(x1, 35, 12, 15), sFormat)
        g.DrawLine(myPen, x1, 35, x1, 200)

        x1 += 12
        g.DrawString("着色粒", fnt, System.Drawing.Brushes.Black, New Rectangle(x1, 35, 12, 15), sFormat)
        g.DrawLine(myPen, x1, 35, x1, 200)

        x1 += 12
        g.DrawString("死米", fnt, System.Drawing.Brushes.Black, New Rectangle(x1, 35, 12, 15), sFormat)
        g.DrawLine(myPen, x1, 35, x1, 200)

        x1 += 12
        g.DrawString("胴割粒", fnt, System.Drawing.Brushes.Black, New Rectangle(x1, 35, 12, 15), sFormat)
        g.DrawLine(myPen, x1, 35, x1, 200)

        x1 += 12
        g.DrawString("砕粒", fnt, System.Drawing.Brushes.Black, New Rectangle(x1, 35, 12, 15), sFormat)
        g.DrawLine(myPen, x1, 35, x1, 200)

        x1 += 12
        g.DrawString("白未熟", fnt, System.Drawing.Brushes.Black, New Rectangle(x1, 35, 12, 15), sFormat)
        g.DrawLine(myPen, x1, 35, x1, 200)


        x1 += 12
        g.DrawString("その他", fnt, System.Drawing.Brushes.Black, New Rectangle(x1, 35, 12, 15), sFormat)
        g.DrawLine(myPen, x1, 35, x1, 200)

        x1 += 12
        ' Traced widths give x1 = 19 + 10 + 17 + 7 × 12 = 130, so this caption spans x 19 to 130
        ' in the 5-high band between y 30 and 35.
        g.DrawString("穀粒判別器(主要項目-" & strKey1 & ")", fnt, System.Drawing.Brushes.Black, New Rectangle(x2, 30, x1 - x2, 5), sFormat)
        ' From here x2 = 130 is the left edge of the taste-meter group.
        x2 = x1

        strYoubi = Mid("受付番号", 1, 2) & vbCrLf & Mid("受付番号", 3)
        strKey2 = Mid("アミロース", 1, 2) & vbCrLf & Mid("アミロース", 3)

        g.DrawString(strYoubi, fnt, System.Drawing.Brushes.Black, New Rectangle(x1, 35, 10, 15), sFormat)
        g.DrawLine(myPen, x1, 30, x1, 200)
        x1 += 10
        StrBiko = "脂肪" & vbCrLf & "酸度"
        g.DrawString("測定日付", fnt, System.Drawing.Brushes.Black, New Rectangle(x1, 35, 17, 15), sFormat)
        g.DrawLine(myPen, x1, 35, x1, 200)

        x1 += 17
        g.DrawString("食味値", fnt, System.Drawing.Brushes.Black, New Rectangle(x1, 35, 12, 15), sFormat)
        g.DrawLine(myPen, x1, 35, x1, 200)

        x1 += 12
        g.DrawString(strKey2, fnt, System.Drawing.Brushes.Black, New Rectangle(x1, 35, 12, 15), sFormat)
        g.DrawLine(myPen, x1, 35, x1, 200)

        x1 += 12
        g.DrawString("タンパク質", fnt, System.Drawing.Brushes.Black, New Rectangle(x1, 35, 12, 15), sFormat)
        g.DrawLine(myPen, x1, 35, x1, 200)


        x1 += 12
        g.DrawString("水分", fnt, System.Drawing.Brushes.Black, New Rectangle(x1, 35, 12, 15), sFormat)
        g.DrawLine(myPen, x1, 35, x1, 200)

        x1 += 12
        g.DrawString(StrBiko, fnt, System.Drawing.Brushes.Black, New Rectangle(x1, 35, 12, 15), sFormat)
        g.DrawLine(myPen, x1, 35, x1, 200)

        x1 += 12
        ' Here x1 = 130 + 10 + 17 + 5 × 12 = 217, so the 食味計 caption covers x 130 to 217.
        g.DrawString("食味計", fnt, System.Drawing.Brushes.Black, New Rectangle(x2, 30, x1 - x2, 5), sFormat)
        g.DrawLine(myPen, x1, 35, x1, 200)

        g.DrawString("備　　　考", fnt, System.Drawing.Brushes.Black, New Rectangle(x1, 30, 60, 5), sFormat)
        g.DrawLine(myPen, x1, 30, x1, 200)

        ' The remarks column is 60 wide, so the table's right edge becomes 277.
        x1 += 60

        ' The outer frame runs from (5, 25) with width 272 and height 175, so its bottom edge is
        ' at y 200, where every column line ends.
        g.DrawRectangle(myPen, 5, 25, x1 - 5, 175)

        g.DrawLine(myPen, 5, 30, x1, 30)
        g.DrawLine(myPen, y1, 35, x1, 35)


        '横線引く
        For jj = 0 To 15
            g.DrawLine(myPen, 5, 50 + jj * 10, x1, 50 + jj * 10)
        Next

        ' The detail routine gets 0, 1 or 2 to match the checked option and fills the rows on the
        ' same page. With no option checked, the grid stays empty.
        If Option3_0.Checked = True Then
            一覧_玄米主要分類詳細(0, e)
        End If
        If Option3_1.Checked = True Then
            一覧_玄米主要分類詳細(1, e)
        End If
        If Option3_2.Checked = True Then
            一覧_玄米主要分類詳細(2, e)
        End If

        ' The font, pen and format were created here and are released once all drawing, including
        ' the detail call, is done.
        fnt.Dispose()
        myPen.Dispose()
        sFormat.Dispose()

        g = Nothing
    End Sub

End Class
