' Draws the fixed frame of one printed page for a list: two right-aligned header strings, a
' grouped row of column headings, vertical column rules, an outer border and horizontal row lines.
' The row data is then left to 一覧_醸造用玄米中分類詳細, called with 0, 1 or 2 according to which Option3
' button is checked. The same PrintPageEventArgs is passed on so both routines draw on the same
' Graphics.
Imports Microsoft.Win32
Imports FarPoint.Win.Spread
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Security.AccessControl
Partial Public Class frmS0034
    Inherits System.Windows.Forms.Form

    Private Sub 一覧_醸造用玄米中分類(ByRef e As System.Drawing.Printing.PrintPageEventArgs)
        Dim PrintFont As New System.Drawing.Font("ＭＳ ゴシック", 12, FontStyle.Bold, GraphicsUnit.Point)

        Dim g As Graphics = e.Graphics
        Dim myPen As Pen
        myPen = New Pen(Color.Black)
        myPen.Width = 0.2

        ' Each font change disposes the previous Font before making the next one, so only one font
        ' is held at a time.
        PrintFont.Dispose()
        PrintFont = New Font("ＭＳ ゴシック", 12, FontStyle.Bold, GraphicsUnit.Point)
        Dim sf As New System.Drawing.StringFormat()
        ' With Far alignment and a point origin, the text ends at x 267. This right-aligns
        ' strTyouhyou2 near the bottom at y 202 and the page counter at the top at y 20.
        sf.Alignment = StringAlignment.Far
        sf.LineAlignment = StringAlignment.Near
        g.DrawString(strTyouhyou2, PrintFont, System.Drawing.Brushes.Black, 267, 202, sf)
        PrintFont.Dispose()
        PrintFont = New Font("ＭＳ ゴシック", 10, FontStyle.Bold, GraphicsUnit.Point)
        g.DrawString(intPageCount & "/" & PrPage & "ページ", PrintFont, System.Drawing.Brushes.Black, 267, 20, sf)
        Dim BunkatuN As String = ""

        If Option3_0.Checked = True Then
            BunkatuN = Option3_0.Text
        End If
        If Option3_1.Checked = True Then
            BunkatuN = Option3_1.Text
        End If
        If Option3_2.Checked = True Then
            BunkatuN = Option3_2.Text

        End If

        sf.Alignment = StringAlignment.Center
        sf.LineAlignment = StringAlignment.Center
        PrintFont.Dispose()
        PrintFont = New Font("ＭＳ ゴシック", 8, FontStyle.Bold, GraphicsUnit.Point)
        Dim w As Integer
        Dim j As Integer
        ' j is the x cursor. Each column draws its heading in a rectangle of its own width, draws
        ' a rule at its left edge, then advances j by that width.
        j = 5

        g.DrawString("サンプルNo", PrintFont, System.Drawing.Brushes.Black, New Rectangle(j, 30, 14, 20), sf)
        ' Rules at group boundaries start at y 30, above the group title band. Inner column rules
        ' start at y 35, below it.
        g.DrawLine(myPen, j, 30, j, 200)
        j = j + 14
        Dim stx As Integer
        Dim stx1 As Integer
        Dim jyuban1 As String
        Dim s1 As String
        Dim s2 As String
        ' stx marks where the current heading group starts, for its spanning title. stx1 keeps the
        ' first group's start for the rule at y 35.
        stx = j
        stx1 = j
        ' Mid splits the word into a two-character first line and the rest on a second line.
        jyuban1 = Mid("受付番号", 1, 2) & vbCrLf & Mid("受付番号", 3)
        g.DrawString(jyuban1, PrintFont, System.Drawing.Brushes.Black, New Rectangle(j, 35, 10, 15), sf)
        g.DrawLine(myPen, j, 30, j, 200)
        j = j + 10

        g.DrawString("測定日付", PrintFont, System.Drawing.Brushes.Black, New Rectangle(j, 35, 17, 15), sf)
        g.DrawLine(myPen, j, 35, j, 200)
        j = j + 17
        g.DrawString("整粒", PrintFont, System.Drawing.Brushes.Black, New Rectangle(j, 35, 12, 15), sf)
        g.DrawLine(myPen, j, 35, j, 200)
        j = j + 12
        g.DrawString("未熟粒", PrintFont, System.Drawing.Brushes.Black, New Rectangle(j, 35, 12, 15), sf)
        g.DrawLine(myPen, j, 35, j, 200)
        j = j + 12
        g.DrawString("被害粒", PrintFont, System.Drawing.Brushes.Black, New Rectangle(j, 35, 12, 15), sf)
        g.DrawLine(myPen, j, 35, j, 200)
        j = j + 12
        g.DrawString("死米", PrintFont, System.Drawing.Brushes.Black, New Rectangle(j, 35, 12, 15), sf)
        g.DrawLine(myPen, j, 35, j, 200)
        j = j + 12
        g.DrawString("着色粒", PrintFont, System.Drawing.Brushes.Black, New Rectangle(j, 35, 12, 15), sf)
        g.DrawLine(myPen, j, 35, j, 200)
        j = j + 12
        g.DrawString("胴割粒", PrintFont, System.Drawing.Brushes.Black, New Rectangle(j, 35, 12, 15), sf)
        g.DrawLine(myPen, j, 35, j, 200)
        j = j + 12
        ' Here stx is 19 and j is 19 + 10 + 17 + 6×12 = 118, so the title spans x 19 to 118.
        g.DrawString("穀粒判別器(中分類-" & BunkatuN & ")", PrintFont, System.Drawing.Brushes.Black, New Rectangle(stx, 30, j - stx, 5), sf)
        stx = j
        jyuban1 = Mid("受付番号", 1, 2) & vbCrLf & Mid("受付番号", 3)
        s1 = Mid("アミロース", 1, 2) & vbCrLf & Mid("アミロース", 3)
        s2 = "脂肪" & vbCrLf & "酸度"
        g.DrawString(jyuban1, PrintFont, System.Drawing.Brushes.Black, New Rectangle(j, 35, 10, 15), sf)
        g.DrawLine(myPen, j, 30, j, 200)
        j = j + 10
        g.DrawString("測定日付", PrintFont, System.Drawing.Brushes.Black, New Rectangle(j, 35, 17, 15), sf)
        g.DrawLine(myPen, j, 35, j, 200)
        j = j + 17
        g.DrawString("食味値", PrintFont, System.Drawing.Brushes.Black, New Rectangle(j, 35, 12, 15), sf)
        g.DrawLine(myPen, j, 35, j, 200)
        j = j + 12
        g.DrawString(s1, PrintFont, System.Drawing.Brushes.Black, New Rectangle(j, 35, 12, 15), sf)
        g.DrawLine(myPen, j, 35, j, 200)
        j = j + 12
        g.DrawString("タンパク質", PrintFont, System.Drawing.Brushes.Black, New Rectangle(j, 35, 12, 15), sf)
        g.DrawLine(myPen, j, 35, j, 200)
        j = j + 12
        g.DrawString("水分", PrintFont, System.Drawing.Brushes.Black, New Rectangle(j, 35, 12, 15), sf)
        g.DrawLine(myPen, j, 35, j, 200)
        j = j + 12
        g.DrawString(s2, PrintFont, System.Drawing.Brushes.Black, New Rectangle(j, 35, 12, 15), sf)
        g.DrawLine(myPen, j, 35, j, 200)
        j = j + 12
        ' The second group runs from 118 to 118 + 10 + 17 + 5×12 = 205.
        g.DrawString("食味計", PrintFont, System.Drawing.Brushes.Black, New Rectangle(stx, 30, j - stx, 5), sf)
        g.DrawLine(myPen, j, 35, j, 200)
        g.DrawString("備　　　考", PrintFont, System.Drawing.Brushes.Black, New Rectangle(j, 30, 60, 5), sf)
        g.DrawLine(myPen, j, 30, j, 200)

        ' Adding the 60-wide remarks column plus 12 gives 277. The border then runs from x 5 with
        ' width 272, and from y 25 to 200.
        j = j + 72
        g.DrawRectangle(myPen, 5, 25, j - 5, 175)

        g.DrawLine(myPen, 5, 30, j, 30)
        g.DrawLine(myPen, stx1, 35, j, 35)

        ' This draws 16 lines at y 50, 60 … 200, giving 15 row bands. The last line lies on the
        ' border's bottom edge.
        For w = 0 To 15
            g.DrawLine(myPen, 5, 50 + w * 10, j, 50 + w * 10)
        Next

        ' These are separate Ifs, so each checked option would trigger its own detail call.
        If Option3_0.Checked = True Then
            一覧_醸造用玄米中分類詳細(0, e)
        End If
        If Option3_1.Checked = True Then
            一覧_醸造用玄米中分類詳細(1, e)
        End If
        If Option3_2.Checked = True Then
            一覧_醸造用玄米中分類詳細(2, e)
        End If
        PrintFont.Dispose()
        myPen.Dispose()
        sf.Dispose()

        ' g is only released, not disposed, because the Graphics belongs to the print event.
        g = Nothing
    End Sub

End Class
