' Draws printed list pages onto the graphics of a PrintPageEventArgs. 一覧_醸造用玄米中分類詳細 draws up to
' intGyousuu data rows from the shared recordset RS3, one every 10 units down from y 50, using
' nType to pick one of three six-column blocks and moving through the records with SqlLoop and
' NextRecord. 一覧_その他測定 hands off to 一覧_その他測定_食味計, which draws the title, page counter, a two-tier
' column header and the ruled grid, then calls 一覧_その他測定詳細 for the rows. The row routine reads
' fields before its first NextRecord call, so RS3 must already sit on the page's first record.
Imports FarPoint.Win.Spread
Imports System.Drawing.Printing

Partial Public Class frmS0034
       Inherits System.Windows.Forms.Form

       ''' <summary>
       ''' Draws one page of detail rows from RS3. nType 0 prints the six 重比 fields, 1 the six 粒比
       ''' fields, and 2 the six plain count fields as whole numbers; any other nType leaves that
       ''' block empty while X3 does not advance.
       ''' </summary>
       Private Sub 一覧_醸造用玄米中分類詳細(ByVal nType As Integer, ByRef e As System.Drawing.Printing.PrintPageEventArgs)
           ' This font is swapped to 6pt for the six-column block and back to 7pt after it, so
           ' every row starts in 7pt.
           Dim g As New System.Drawing.Font("ＭＳ ゴシック", 7, FontStyle.Bold, GraphicsUnit.Point)
           Dim i As Long
           Dim t As Integer
           Dim s As Integer
           Dim myPen As System.Drawing.Pen

           Dim sf As New StringFormat
           Dim sf2 As New StringFormat
           Dim sf3 As New StringFormat

           Dim lngX As Long

           Dim X3 As Long

           Dim objGraphics As Graphics

           Dim flgPrint As Boolean


           ' The clamp writes back into Count2, so the capped row count stays in that shared field
           ' after the call.
           If Count2 > intGyousuu Then
               Count2 = intGyousuu
           End If


           For i = 0 To Count2 - 1
               objGraphics = e.Graphics

               myPen = New System.Drawing.Pen(System.Drawing.Color.Black)
               myPen.Width = 0.1

               ' Row i has its top at 50 + 10 * i and is s = 10 high; for i = 3 the row spans y 80
               ' to 90.
               t = 50 + 10 * i
               s = 10

               sf.Alignment = StringAlignment.Far
               sf.LineAlignment = StringAlignment.Center

               sf2.Alignment = StringAlignment.Near
               sf2.LineAlignment = StringAlignment.Center

               sf3.Alignment = StringAlignment.Center
               sf3.LineAlignment = StringAlignment.Center

               ' Cells are laid out left to right from x 5, with each width one less than the step
               ' to the next cell. Traced: sample no 5–18, 受付番号 19–28, date 29–46, the six block
               ' cells at 46, 58 … 106, then X3 reaches 118.
               lngX = 5

               X3 = lngX
               objGraphics.DrawString(Format(RS3.Fields("TDJ_Main.サンプルNo").Value, "#########0"), g, Brushes.Black, New Rectangle(X3, t, 13, s), sf)
               X3 = X3 + 14

               ' -1 is passed to fncNullDataL as the fallback and then read as "no value", so the
               ' cell stays blank instead of printing -1.
               flgPrint = fncNullDataL(RS3.Fields("受付番号").Value, -1) <> -1
               If flgPrint Then
                   objGraphics.DrawString(Format(RS3.Fields("受付番号").Value, "######0"), g, Brushes.Black, New Rectangle(X3, t, 9, s), sf)
               End If
               X3 = X3 + 10
               ' A missing date falls back to "" and leaves the centred date cell empty.
               objGraphics.DrawString(fncNullDateS(RS3.Fields("測定日付").Value, "yyyy/MM/dd", ""), g, Brushes.Black, New Rectangle(X3, t, 17, s), sf3)
               X3 = X3 + 17

               g.Dispose()
               g = New System.Drawing.Font("ＭＳ ゴシック", 6, FontStyle.Bold, GraphicsUnit.Point)

               If nType = 0 Then
                   ' A missing ratio falls back to "0.0" before formatting; a value such as 12.34
                   ' prints as "12.3", right-aligned.
                   objGraphics.DrawString(Format(fncNullDataD(RS3.Fields("中整粒重比").Value, "0.0"), "###0.0"), g, Brushes.Black, New Rectangle(X3, t, 11, s), sf)
                   X3 = X3 + 12
                   objGraphics.DrawString(Format(fncNullDataD(RS3.Fields("中未熟粒重比").Value, "0.0"), "###0.0"), g, Brushes.Black, New Rectangle(X3, t, 11, s), sf)
                   X3 = X3 + 12
                   objGraphics.DrawString(Format(fncNullDataD(RS3.Fields("中被害粒重比").Value, "0.0"), "###0.0"), g, Brushes.Black, New Rectangle(X3, t, 11, s), sf)
                   X3 = X3 + 12
                   objGraphics.DrawString(Format(fncNullDataD(RS3.Fields("中死米重比").Value, "0.0"), "###0.0"), g, Brushes.Black, New Rectangle(X3, t, 11, s), sf)
                   X3 = X3 + 12
                   objGraphics.DrawString(Format(fncNullDataD(RS3.Fields("中着色粒重比").Value, "0.0"), "###0.0"), g, Brushes.Black, New Rectangle(X3, t, 11, s), sf)
                   X3 = X3 + 12
                   objGraphics.DrawString(Format(fncNullDataD(RS3.Fields("中胴割粒重比").Value, "0.0"), "###0.0"), g, Brushes.Black, New Rectangle(X3, t, 11, s), sf)
                   X3 = X3 + 12
               End If

               If nType = 1 Then
                   objGraphics.DrawString(Format(fncNullDataD(RS3.Fields("中整粒粒比").Value, "0.0"), "###0.0"), g, Brushes.Black, New Rectangle(X3, t, 11, s), sf)
                   X3 = X3 + 12
                   objGraphics.DrawString(Format(fncNullDataD(RS3.Fields("中未熟粒粒比").Value, "0.0"), "###0.0"), g, Brushes.Black, New Rectangle(X3, t, 11, s), sf)
                   X3 = X3 + 12
                   objGraphics.DrawString(Format(fncNullDataD(RS3.Fields("中被害粒粒比").Value, "0.0"), "###0.0"), g, Brushes.Black, New Rectangle(X3, t, 11, s), sf)
                   X3 = X3 + 12
                   objGraphics.DrawString(Format(fncNullDataD(RS3.Fields("中死米粒比").Value, "0.0"), "###0.0"), g, Brushes.Black, New Rectangle(X3, t, 11, s), sf)
                   X3 = X3 + 12
                   objGraphics.DrawString(Format(fncNullDataD(RS3.Fields("中着色粒粒比").Value, "0.0"), "###0.0"), g, Brushes.Black, New Rectangle(X3, t, 11, s), sf)
                   X3 = X3 + 12
                   objGraphics.DrawString(Format(fncNullDataD(RS3.Fields("中胴割粒粒比").Value, "0.0"), "###0.0"), g, Brushes.Black, New Rectangle(X3, t, 11, s), sf)
                   X3 = X3 + 12
               End If

               If nType = 2 Then
                   ' The "###0" format drops the decimals, so a count of 57 prints as "57".
                   objGraphics.DrawString(Format(fncNullDataD(RS3.Fields("中整粒").Value, "0.0"), "###0"), g, Brushes.Black, New Rectangle(X3, t, 11, s), sf)
                   X3 = X3 + 12
                   objGraphics.DrawString(Format(fncNullDataD(RS3.Fields("中未熟粒").Value, "0.0"), "###0"), g, Brushes.Black, New Rectangle(X3, t, 11, s), sf)
                   X3 = X3 + 12
                   objGraphics.DrawString(Format(fncNullDataD(RS3.Fields("中被害粒").Value, "0.0"), "###0"), g, Brushes.Black, New Rectangle(X3, t, 11, s), sf)
                   X3 = X3 + 12
                   objGraphics.DrawString(Format(fncNullDataD(RS3.Fields("中死米").Value, "0.0"), "###0"), g, Brushes.Black, New Rectangle(X3, t, 11, s), sf)
                   X3 = X3 + 12
                   objGraphics.DrawString(Format(fncNullDataD(RS3.Fields("中着色粒").Value, "0.0"), "###0"), g, Brushes.Black, New Rectangle(X3, t, 11, s), sf)
                   X3 = X3 + 12
                   objGraphics.DrawString(Format(fncNullDataD(RS3.Fields("中胴割粒").Value, "0.0"), "###0"), g, Brushes.Black, New Rectangle(X3, t, 11, s), sf)
                   X3 = X3 + 12
               End If

               g.Dispose()
               g = New System.Drawing.Font("ＭＳ ゴシック", 7, FontStyle.Bold, GraphicsUnit.Point)

               ' The same -1 sentinel as for 受付番号 blanks this receipt number when it has no value.
               flgPrint = fncNullDataL(RS3.Fields("食味測定受付番号").Value, -1) <> -1
               If flgPrint Then
                   objGraphics.DrawString(Format(fncNullDataL(RS3.Fields("食味測定受付番号").Value, "0"), "######0"), g, Brushes.Black, New Rectangle(X3, t, 9, s), sf)
               End If

               X3 = X3 + 10
               ' From X3 = 128 in the trace, this date cell is 16 wide. 食味値 follows at 145, then
               ' アミロース, タンパク質, 水分 and 脂肪酸度 at 12-unit steps, so the memo starts at 205.
               objGraphics.DrawString(fncNullDateS(RS3.Fields("食味値測定日").Value, "yyyy/MM/dd", ""), g, Brushes.Black, New Rectangle(X3, t, 16, s), sf)
               X3 = X3 + 17
               objGraphics.DrawString(Format(fncNullDataL(RS3.Fields("食味値").Value, "0"), "##0"), g, Brushes.Black, New Rectangle(X3, t, 11, s), sf)
               X3 = X3 + 12
               objGraphics.DrawString(Format(fncNullDataD(RS3.Fields("アミロース").Value, "0.0"), "##0.0"), g, Brushes.Black, New Rectangle(X3, t, 11, s), sf)
               X3 = X3 + 12
               ' タンパク質 and the DWA区分 text share one 11-by-10 cell as two lines, right-aligned and
               ' centred vertically.
               objGraphics.DrawString(Format(fncNullDataD(RS3.Fields("タンパク質").Value, "0.0"), "##0.0") & vbNewLine & fncNullString(RS3.Fields("DWA区分").Value, ""), g, Brushes.Black, New Rectangle(X3, t, 11, s), sf)
               X3 = X3 + 12
               objGraphics.DrawString(Format(fncNullDataD(RS3.Fields("水分").Value, "0.0"), "##0.0"), g, Brushes.Black, New Rectangle(X3, t, 11, s), sf)
               X3 = X3 + 12
               objGraphics.DrawString(Format(fncNullDataD(RS3.Fields("脂肪酸度").Value, "0.0"), "##0.0"), g, Brushes.Black, New Rectangle(X3, t, 11, s), sf)
               X3 = X3 + 12
               ' The memo is the only left-aligned cell (sf2) and has the widest box, 65 units.
               objGraphics.DrawString(Format(fncNullString(RS3.Fields("メモ").Value, ""), ""), g, Brushes.Black, New Rectangle(X3, t, 65, s), sf2)

               objGraphics = Nothing
               myPen.Dispose()

               ' SqlLoop counts the records consumed across calls. The cursor is advanced only
               ' while the count has not passed lngKeycnt, so no NextRecord call is made beyond
               ' that key count.
               SqlLoop = SqlLoop + 1
               If SqlLoop <= lngKeycnt Then
                   NextRecord(True)
               End If
           Next i
           g.Dispose()
       End Sub

       ''' <summary>
       ''' Entry point for the other-measurements page; the header, grid and rows all come from
       ''' 一覧_その他測定_食味計.
       ''' </summary>
       Private Sub 一覧_その他測定(ByRef e As System.Drawing.Printing.PrintPageEventArgs)
           Dim g As New System.Drawing.Font("ＭＳ ゴシック", 12, FontStyle.Bold, GraphicsUnit.Point)
           Dim sf As New StringFormat

           Dim txtName As String
           txtName = ""
           With e.Graphics
               '一覧表
               一覧_その他測定_食味計(e)
               g.Dispose()
               sf.Dispose()


           End With
       End Sub

       ''' <summary>
       ''' Draws the page frame for the taste-meter list, then hands the same PrintPageEventArgs to
       ''' 一覧_その他測定詳細 for the rows. Its pen, font and StringFormat are disposed only after that call
       ''' returns.
       ''' </summary>
       Private Sub 一覧_その他測定_食味計(ByRef e As System.Drawing.Printing.PrintPageEventArgs)
           Dim g As New System.Drawing.Font("ＭＳ ゴシック", 12, FontStyle.Bold, GraphicsUnit.Point)
           Dim sf As New StringFormat
           Dim myPen As System.Drawing.Pen

           Dim s1 As String
           Dim s2 As String
           Dim s3 As String

           Dim X1 As Integer
           Dim X2 As Integer
           Dim X3 As Integer

           With e.Graphics
               myPen = New System.Drawing.Pen(System.Drawing.Color.Black)
               myPen.Width = 0.2

               g.Dispose()
               g = New System.Drawing.Font("ＭＳ ゴシック", 12, FontStyle.Bold, GraphicsUnit.Point)

               sf.Alignment = StringAlignment.Far
               sf.LineAlignment = StringAlignment.Near

               ' With Far alignment, 267 is the right edge of the text. The title sits just below
               ' the box, whose bottom is at y 200.
               .DrawString(strTyouhyou2, g, Brushes.Black, 267, 202, sf)
               g.Dispose()
               g = New System.Drawing.Font("ＭＳ ゴシック", 10, FontStyle.Bold, GraphicsUnit.Point)

               ' Prints the current page and total page count, for example "2/5ページ", right-aligned
               ' at the top.
               .DrawString(intPageCount & "/" & PrPage & "ページ", g, Brushes.Black, 267, 20, sf)

               Dim strName As String

               strName = ""
               If Option3_0.Checked = True Then
                   strName = Option3_0.Text
               End If
               If Option3_1.Checked = True Then
                   strName = Option3_1.Text
               End If
               If Option3_2.Checked = True Then
                   strName = Option3_2.Text
               End If

               sf.Alignment = StringAlignment.Center
               sf.LineAlignment = StringAlignment.Center

               g.Dispose()
               g = New System.Drawing.Font("ＭＳ ゴシック", 8, FontStyle.Bold, GraphicsUnit.Point)

               X1 = 5

               ' The sample-number, 受付番号 and remarks dividers start at y 30, while the other
               ' dividers start at y 35. This leaves the 食味計 group label free to span its columns
               ' in the 30–35 band.
               .DrawString("サンプルNo", g, Brushes.Black, New Rectangle(X1, 30, 14, 20), sf)
               .DrawLine(myPen, X1, 30, X1, 200)

               X1 = X1 + 14


               ' X3 keeps x 19, the left edge of the 食味計 group, for the underline drawn below the
               ' group label.
               X3 = X1
               X2 = X1
               X3 = X1


               ' Mid splits each heading after two characters so it fits a narrow cell, for
               ' example "受付" over "番号" and "アミ" over "ロース".
               s1 = Mid("受付番号", 1, 2) & vbNewLine & Mid("受付番号", 3)
               s2 = Mid("アミロース", 1, 2) & vbNewLine & Mid("アミロース", 3)
               s3 = "脂肪" & vbNewLine & "酸度"


               .DrawString(s1, g, Brushes.Black, New Rectangle(X1, 35, 10, 15), sf)
               .DrawLine(myPen, X1, 30, X1, 200)
               X1 = X1 + 10

               .DrawString("測定日付", g, Brushes.Black, New Rectangle(X1, 35, 17, 15), sf)
               .DrawLine(myPen, X1, 35, X1, 200)
               X1 = X1 + 17

               .DrawString("食味値", g, Brushes.Black, New Rectangle(X1, 35, 12, 15), sf)
               .DrawLine(myPen, X1, 35, X1, 200)
               X1 = X1 + 12
               .DrawString(s2, g, Brushes.Black, New Rectangle(X1, 35, 12, 15), sf)
               .DrawLine(myPen, X1, 35, X1, 200)
               X1 = X1 + 12
               .DrawString("タンパク質", g, Brushes.Black, New Rectangle(X1, 35, 12, 15), sf)
               .DrawLine(myPen, X1, 35, X1, 200)
               X1 = X1 + 12
               .DrawString("水分", g, Brushes.Black, New Rectangle(X1, 35, 12, 15), sf)
               .DrawLine(myPen, X1, 35, X1, 200)
               X1 = X1 + 12
               .DrawString(s3, g, Brushes.Black, New Rectangle(X1, 35, 12, 15), sf)
               .DrawLine(myPen, X1, 35, X1, 200)
               X1 = X1 + 12

               ' The group label spans from X2 = 19 to X1 = 106, covering 受付番号 through 脂肪酸度.
               .DrawString("食味計", g, Brushes.Black, New Rectangle(X2, 30, X1 - X2, 5), sf)
               .DrawLine(myPen, X1, 35, X1, 200)

               .DrawString("備　　　考", g, Brushes.Black, New Rectangle(X1 + 55, 30, 60, 5), sf)
               .DrawLine(myPen, X1, 30, X1, 200)

               ' The table's right edge becomes 106 + 171 = 277. The frame is then 272 wide and
               ' runs from y 25 to y 200.
               X1 = X1 + 171

               .DrawRectangle(myPen, 5, 25, X1 - 5, 175)
               .DrawLine(myPen, 5, 30, X1, 30)
               .DrawLine(myPen, X3, 35, X1, 35)

               ' Sixteen rules at y 50, 60 … 200 mark fifteen 10-high rows, and the last rule lies
               ' on the frame's bottom edge.
               For i = 0 To 15
                   .DrawLine(myPen, 5, 50 + i * 10, X1, 50 + i * 10)
               Next

               一覧_その他測定詳細(e)
               g.Dispose()
               myPen.Dispose()
               sf.Dispose()
           End With

       End Sub

   End Class
