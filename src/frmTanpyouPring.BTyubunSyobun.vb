' Draws two sections of a printed single-sheet report onto the Graphics from a PrintPageEventArgs,
' fetching every displayed value by key from a Class_Dictionary. B_Tyubun builds a six-row table
' of labels, weight ratios, count ratios and counts by moving Integer rectangles down one row at a
' time. It then adds a measured-count line and, when the averaged count exceeds 1, an average
' note. B_Syobun draws a ten-row table and a three-row table shifted by a fixed X/Y offset,
' drawing labels, grid boxes and right-aligned values in separate passes that must keep the same
' row order. Neither method sets the page unit, and each disposes the fonts, pen and formats it
' creates.
Imports System.Drawing.Printing

Partial Public Class frmTanpyouPring
    Inherits System.Windows.Forms.Form

#Region "フォーム初期設定"

    ''' <summary>
    ''' 単票を印字する（白米中:整粒未熟粒被害粒部分の印字）
    ''' </summary>
    ''' <param name="e"></param>
    ''' <param name="dic"></param>
    ''' <remarks></remarks>
    '---------------------------------------------------------------------------------------
    '   機能：単票を印字する（白米中:整粒未熟粒被害粒部分の印字）
    '   引数：e     : 
    '   　　：dic   : 
    '---------------------------------------------------------------------------------------
    Public Sub B_Tyubun(ByRef e As PrintPageEventArgs, ByRef dic As Class_Dictionary)

        Dim g As System.Drawing.Graphics                        ' 領域
        Dim p As Pen                                            ' ペン
        Dim sf As New StringFormat()                            ' 描画 
        Dim B_sf_VH As StringFormat                             ' 描画形式（倍幅高さ） 
        Dim B_sf_TG As StringFormat                             ' 描画形式（倍幅高さ） 
        ' Used for the labels, headers and every dictionary value; FontVal_S is used only for the
        ' 測定粒数 label.
        Dim FontItem_J As New Font("ＭＳ ゴシック", 15, FontStyle.Bold, GraphicsUnit.Point)   ' 項目の文字（日本語用） 
        Dim FontVal_S As New Font("ＭＳ ゴシック", 14, FontStyle.Bold, GraphicsUnit.Point)    ' 値の文字（数字用） 
        ' Both the row height and the step between rows; because the rectangles hold Integers,
        ' each 7.5 step is rounded when stored.
        Dim MojiY As Single                                     ' キャレットＹの高さ
        Dim Kankaku_Ci As Single                                ' CI値の行間隔
        Dim B_rect_Tyubun1 As Rectangle                         ' 出力領域 
        Dim B_rect_Tyubun2 As Rectangle                         ' 出力領域 
        Dim B_rect_Tyubun3 As Rectangle                         ' 出力領域 
        Dim B_rect_Tyubun4 As Rectangle                         ' 出力領域 

        g = e.Graphics

        '-------------------------------------
        ' 変数を初期化 
        '-------------------------------------
        p = New Pen(Color.Black)                                ' ペン生成 
        ' The width is in the Graphics' current page units, which this method leaves as the caller
        ' set them.
        p.Width = 0.1                                           ' ペンの太さ 

        ' Top of the header row; the label column starts one row lower, at 35 + 7.5.
        Kankaku_Ci = 35                                         ' Ｙ軸の行間隔 
        MojiY = 7.5                                             ' フォントの高さ 

        ' Used for the label column and the 測定粒数 label.
        sf.Alignment = StringAlignment.Near                     ' 描画情報（左寄せ／中央）
        sf.LineAlignment = StringAlignment.Center

        ' Values are right-aligned inside each cell, so numbers end at the cell's right edge.
        B_sf_VH = New StringFormat()                            ' 描画情報（右寄せ／中央）
        B_sf_VH.Alignment = StringAlignment.Far                 ' 右寄せ
        B_sf_VH.LineAlignment = StringAlignment.Center         ' 中央

        ' Used only for the three column headers.
        B_sf_TG = New StringFormat()                            ' 書式設定（中央）
        B_sf_TG.Alignment = StringAlignment.Center              ' 中央
        B_sf_TG.LineAlignment = StringAlignment.Center         ' 中央

        ' Rectangle stores Integers, so the Singles are rounded to nearest with ties to even: 35 +
        ' 7.5 = 42.5 is stored as Y 42 and height 7.5 as 8. This puts the first label on the same
        ' row as the first value under the headers.
        B_rect_Tyubun1 = New Rectangle(86, Kankaku_Ci + MojiY, 25, MojiY)
        ' Columns 2 to 4 start on the header row at Y 35 and sit 25 apart, each cell 25 wide, to
        ' the right of the label column at X 86.
        B_rect_Tyubun2 = New Rectangle(111, Kankaku_Ci, 25, MojiY)
        B_rect_Tyubun3 = New Rectangle(136, Kankaku_Ci, 25, MojiY)
        B_rect_Tyubun4 = New Rectangle(161, Kankaku_Ci, 25, MojiY)
        '-------------------------------------
        ' 文章の表示（表の作成）
        '-------------------------------------
        '項目行
        g.DrawString("整粒", FontItem_J, Brushes.Black, B_rect_Tyubun1, sf)
        ' Each step adds 7.5 and rounds back to Integer; starting from the even 42, every tie
        ' rounds up, giving rows 50, 58, 66, 74 and 82, one per label.
        B_rect_Tyubun1.Y = B_rect_Tyubun1.Y + MojiY
        g.DrawString("未熟粒", FontItem_J, Brushes.Black, B_rect_Tyubun1, sf)
        B_rect_Tyubun1.Y = B_rect_Tyubun1.Y + MojiY
        g.DrawString("被害粒", FontItem_J, Brushes.Black, B_rect_Tyubun1, sf)
        B_rect_Tyubun1.Y = B_rect_Tyubun1.Y + MojiY
        g.DrawString("死米", FontItem_J, Brushes.Black, B_rect_Tyubun1, sf)
        B_rect_Tyubun1.Y = B_rect_Tyubun1.Y + MojiY
        g.DrawString("着色粒", FontItem_J, Brushes.Black, B_rect_Tyubun1, sf)
        B_rect_Tyubun1.Y = B_rect_Tyubun1.Y + MojiY
        g.DrawString("胴割粒", FontItem_J, Brushes.Black, B_rect_Tyubun1, sf)
        B_rect_Tyubun1.Y = B_rect_Tyubun1.Y + MojiY

        '測定回数１行
        ' 1行目

        g.DrawString("重量比率", FontItem_J, Brushes.Black, B_rect_Tyubun2, B_sf_TG)

        ' 35 + 7.5 rounds to 42, so the first value row matches the first label row.
        B_rect_Tyubun2.Y = B_rect_Tyubun2.Y + MojiY
        ' The six keys follow the label order above. A new category needs a label line plus one
        ' entry in each of the three value columns.
        g.DrawString(dic("中整粒重比"), FontItem_J, Brushes.Black, B_rect_Tyubun2, B_sf_VH)
        ' Only value cells are framed; the header row is drawn without a box.
        g.DrawRectangle(p, B_rect_Tyubun2)

        B_rect_Tyubun2.Y = B_rect_Tyubun2.Y + MojiY
        g.DrawString(dic("中未熟粒重比"), FontItem_J, Brushes.Black, B_rect_Tyubun2, B_sf_VH)
        g.DrawRectangle(p, B_rect_Tyubun2)
        B_rect_Tyubun2.Y = B_rect_Tyubun2.Y + MojiY
        g.DrawString(dic("中被害粒重比"), FontItem_J, Brushes.Black, B_rect_Tyubun2, B_sf_VH)
        g.DrawRectangle(p, B_rect_Tyubun2)
        B_rect_Tyubun2.Y = B_rect_Tyubun2.Y + MojiY
        g.DrawString(dic("中死米重比"), FontItem_J, Brushes.Black, B_rect_Tyubun2, B_sf_VH)
        g.DrawRectangle(p, B_rect_Tyubun2)
        B_rect_Tyubun2.Y = B_rect_Tyubun2.Y + MojiY
        g.DrawString(dic("中着色粒重比"), FontItem_J, Brushes.Black, B_rect_Tyubun2, B_sf_VH)
        g.DrawRectangle(p, B_rect_Tyubun2)
        B_rect_Tyubun2.Y = B_rect_Tyubun2.Y + MojiY
        g.DrawString(dic("中胴割粒重比"), FontItem_J, Brushes.Black, B_rect_Tyubun2, B_sf_VH)
        g.DrawRectangle(p, B_rect_Tyubun2)
        B_rect_Tyubun2.Y = B_rect_Tyubun2.Y + MojiY

        ' Column 3 repeats the same pattern with the count-ratio keys, on rows 42 to 82.
        g.DrawString("粒数比率", FontItem_J, Brushes.Black, B_rect_Tyubun3, B_sf_TG)

        B_rect_Tyubun3.Y = B_rect_Tyubun3.Y + MojiY
        g.DrawString(dic("中整粒粒比"), FontItem_J, Brushes.Black, B_rect_Tyubun3, B_sf_VH)
        g.DrawRectangle(p, B_rect_Tyubun3)
        B_rect_Tyubun3.Y = B_rect_Tyubun3.Y + MojiY
        g.DrawString(dic("中未熟粒粒比"), FontItem_J, Brushes.Black, B_rect_Tyubun3, B_sf_VH)
        g.DrawRectangle(p, B_rect_Tyubun3)
        B_rect_Tyubun3.Y = B_rect_Tyubun3.Y + MojiY
        g.DrawString(dic("中被害粒粒比"), FontItem_J, Brushes.Black, B_rect_Tyubun3, B_sf_VH)
        g.DrawRectangle(p, B_rect_Tyubun3)
        B_rect_Tyubun3.Y = B_rect_Tyubun3.Y + MojiY
        g.DrawString(dic("中死米粒比"), FontItem_J, Brushes.Black, B_rect_Tyubun3, B_sf_VH)
        g.DrawRectangle(p, B_rect_Tyubun3)
        B_rect_Tyubun3.Y = B_rect_Tyubun3.Y + MojiY
        g.DrawString(dic("中着色粒粒比"), FontItem_J, Brushes.Black, B_rect_Tyubun3, B_sf_VH)
        g.DrawRectangle(p, B_rect_Tyubun3)
        B_rect_Tyubun3.Y = B_rect_Tyubun3.Y + MojiY
        g.DrawString(dic("中胴割粒粒比"), FontItem_J, Brushes.Black, B_rect_Tyubun3, B_sf_VH)
        g.DrawRectangle(p, B_rect_Tyubun3)

        ' From the last row at 82, adding 11.25 gives 93.25, stored as 93; this rectangle is then
        ' reused only for the 測定粒数 label.
        B_rect_Tyubun3.Y = B_rect_Tyubun3.Y + MojiY * 1.5
        ' Column 4 holds the raw counts, again on rows 42 to 82.
        g.DrawString("粒　数", FontItem_J, Brushes.Black, B_rect_Tyubun4, B_sf_TG)
        B_rect_Tyubun4.Y = B_rect_Tyubun4.Y + MojiY
        g.DrawString(dic("中整粒"), FontItem_J, Brushes.Black, B_rect_Tyubun4, B_sf_VH)
        g.DrawRectangle(p, B_rect_Tyubun4)
        B_rect_Tyubun4.Y = B_rect_Tyubun4.Y + MojiY
        g.DrawString(dic("中未熟粒"), FontItem_J, Brushes.Black, B_rect_Tyubun4, B_sf_VH)
        g.DrawRectangle(p, B_rect_Tyubun4)
        B_rect_Tyubun4.Y = B_rect_Tyubun4.Y + MojiY
        g.DrawString(dic("中被害粒"), FontItem_J, Brushes.Black, B_rect_Tyubun4, B_sf_VH)
        g.DrawRectangle(p, B_rect_Tyubun4)
        B_rect_Tyubun4.Y = B_rect_Tyubun4.Y + MojiY
        g.DrawString(dic("中死米"), FontItem_J, Brushes.Black, B_rect_Tyubun4, B_sf_VH)
        g.DrawRectangle(p, B_rect_Tyubun4)
        B_rect_Tyubun4.Y = B_rect_Tyubun4.Y + MojiY
        g.DrawString(dic("中着色粒"), FontItem_J, Brushes.Black, B_rect_Tyubun4, B_sf_VH)
        g.DrawRectangle(p, B_rect_Tyubun4)
        B_rect_Tyubun4.Y = B_rect_Tyubun4.Y + MojiY
        g.DrawString(dic("中胴割粒"), FontItem_J, Brushes.Black, B_rect_Tyubun4, B_sf_VH)
        g.DrawRectangle(p, B_rect_Tyubun4)

        ' 82 + 9.375 = 91.375 is stored as 91, and a rule is drawn across the table there from X
        ' 85 to 190.
        B_rect_Tyubun4.Y = B_rect_Tyubun4.Y + MojiY * 1.25
        g.DrawLine(p, 85, B_rect_Tyubun4.Y, 190, B_rect_Tyubun4.Y)
        ' 91 + 1.875 = 92.875 rounds to 93, the same Y as column 3, so the label and its boxed
        ' total share one row.
        B_rect_Tyubun4.Y = B_rect_Tyubun4.Y + MojiY * 0.25
        ' The label uses the smaller font, left-aligned in column 3.
        g.DrawString("測定粒数", FontVal_S, Brushes.Black, B_rect_Tyubun3, sf)
        g.DrawRectangle(p, B_rect_Tyubun4)
        g.DrawString(dic("測定粒数"), FontItem_J, Brushes.Black, B_rect_Tyubun4, B_sf_VH)

        '２回以上
        If CInt(dic("現平均回数")) > 1 Then
            ' Reached only when the averaged count is above 1; CInt throws if that entry is not
            ' numeric. The rectangle moves to the label column but keeps Y 93, so the note is
            ' right-aligned beside the total.
            B_rect_Tyubun4.X = 86
            g.DrawString(dic("現平均回数") + " 回平均", FontItem_J, Brushes.Black, B_rect_Tyubun4, B_sf_VH)
        End If

        ' Only clears the local reference; the Graphics stays with e, while the fonts, pen and
        ' formats created here are released.
        g = Nothing
        FontItem_J.Dispose()
        FontVal_S.Dispose()
        p.Dispose()
        sf.Dispose()
        B_sf_VH.Dispose()
        B_sf_TG.Dispose()

    End Sub


    ''' <summary>
    ''' 単票を印字する（白米(小)1 部分の印字）
    ''' </summary>
    ''' <param name="e"></param>
    ''' <param name="dic"></param>
    ''' <remarks></remarks>
    '---------------------------------------------------------------------------------------
    '   機能：単票を印字する（白米(小)1）
    '   引数：e     : 
    '   　　：dic   : 
    '---------------------------------------------------------------------------------------
    Public Sub B_Syobun(ByRef e As PrintPageEventArgs, ByRef dic As Class_Dictionary)

        Dim g As System.Drawing.Graphics                        ' 領域
        Dim Font_sy As New Font("ＭＳ ゴシック", 18, FontStyle.Bold, GraphicsUnit.Point)  ' フォント 
        Dim p As Pen                                            ' ペン
        Dim sf As New StringFormat()                            ' 描画形式
        ' Running top Y of the current text row, reset to the first row before each column pass.
        Dim baseY2 As Single                                        ' 基点
        Dim Ystart As Single, Xwidth As Single, Ykan As Single      ' 開始ポイント、幅、間隔
        Dim baseX As Single, baseY As Single                        '

        g = e.Graphics

        '-------------------------------------
        ' 単票を作成(0.1mm単位)
        '-------------------------------------
        ' 図形用設定
        p = New Pen(Color.Black)                                    ' 図形描画用 

        p.Width = 0.1                                               '

        ' 表の描画 

        Font_sy.Dispose()
        ' Every label, header and value below is drawn with this 12-point regular font.
        Font_sy = New Font("ＭＳ ゴシック", 12, FontStyle.Regular, GraphicsUnit.Point)

        ' Shifts the second, three-row table 100 right and 48 down from the first table's
        ' positions.
        baseX = 100     'left
        baseY = 48      'top
        ' Row text starts at Ystart - 0.5 = 38 while grid boxes start at Ystart - 2 = 36.5, so
        ' each text sits 1.5 below its box top.
        Ystart = 38.5   ' 項目の最初の行開始Y軸  
        ' Four times this, 20, is the width of each value box.
        Xwidth = 5      ' 罫線の幅（縦）  
        ' Labels, grid boxes and values all step by this pitch, so changing it moves all three
        ' together.
        Ykan = 7        ' 罫線の幅（横）  

        '項目名
        g.DrawString("重量比率", Font_sy, Brushes.Black, 118, 31.5)
        ' Headers sit at Y 31.5, above the first box top at 36.5; the right-table headers use the
        ' same Y shifted by baseY, giving 79.5.
        g.DrawString("粒数比率", Font_sy, Brushes.Black, 138, 31.5)
        g.DrawString("粒　数", Font_sy, Brushes.Black, 160, 31.5)
        g.DrawString("重量比率", Font_sy, Brushes.Black, baseX + 113, baseY + 31.5)
        g.DrawString("粒数比率", Font_sy, Brushes.Black, baseX + 133, baseY + 31.5)
        g.DrawString("粒　数", Font_sy, Brushes.Black, baseX + 154, baseY + 31.5)

        ' First row top: 38.
        baseY2 = Ystart - 0.5

        ' 行名
        g.DrawString("整粒", Font_sy, Brushes.Black, 88, baseY2)
        baseY2 += Ykan
        g.DrawString("乳白粒", Font_sy, Brushes.Black, 88, baseY2)
        baseY2 += Ykan
        g.DrawString("基部未熟粒", Font_sy, Brushes.Black, 88, baseY2)
        baseY2 += Ykan
        g.DrawString("背腹白粒", Font_sy, Brushes.Black, 88, baseY2)
        baseY2 += Ykan
        g.DrawString("青未熟粒", Font_sy, Brushes.Black, 88, baseY2)
        baseY2 += Ykan
        g.DrawString("その他未熟粒", Font_sy, Brushes.Black, 88, baseY2)
        baseY2 += Ykan
        g.DrawString("砕粒", Font_sy, Brushes.Black, 88, baseY2)
        baseY2 += Ykan
        g.DrawString("その他被害粒", Font_sy, Brushes.Black, 88, baseY2)
        baseY2 += Ykan
        g.DrawString("青死米", Font_sy, Brushes.Black, 88, baseY2)
        baseY2 += Ykan
        g.DrawString("白死米", Font_sy, Brushes.Black, 88, baseY2)
        baseY2 += Ykan
        ' Restarts at the second table's first row, 48 + 38.5 - 0.5 = 86, with its labels at X
        ' 188.
        baseY2 = baseY + Ystart - 0.5

        '行名
        g.DrawString("全面着色粒", Font_sy, Brushes.Black, baseX + 88, baseY2)
        baseY2 += Ykan
        g.DrawString("部分着色粒", Font_sy, Brushes.Black, baseX + 88, baseY2)
        baseY2 += Ykan
        g.DrawString("胴割粒", Font_sy, Brushes.Black, baseX + 88, baseY2)
        baseY2 += Ykan

        'グリッド
        Dim yr As Integer
        ' Ten rows of boxes, one per left-table label, at X 117, 137 and 157, each 20 wide and 7
        ' high; the loop bound must match the label count.
        For yr = 0 To 9 Step 1
            g.DrawRectangle(p, 117, Ystart - 2 + Ykan * yr, Xwidth * 4, Ykan)
            g.DrawRectangle(p, 137, Ystart - 2 + Ykan * yr, Xwidth * 4, Ykan)
            g.DrawRectangle(p, 157, Ystart - 2 + Ykan * yr, Xwidth * 4, Ykan)
        Next

        '-------------
        'グリッド
        Dim yr2 As Integer
        ' Three rows for the right table at X 212, 232 and 252, from Y 84.5.
        For yr2 = 0 To 2 Step 1
            g.DrawRectangle(p, baseX + 112, baseY + Ystart - 2 + Ykan * yr2, Xwidth * 4, Ykan)
            g.DrawRectangle(p, baseX + 132, baseY + Ystart - 2 + Ykan * yr2, Xwidth * 4, Ykan)
            g.DrawRectangle(p, baseX + 152, baseY + Ystart - 2 + Ykan * yr2, Xwidth * 4, Ykan)
        Next

        '-------------------------------------
        '値の設定
        '-------------------------------------
        ' 1行目

        sf.Alignment = StringAlignment.Far                          ' 書式設定（右寄せ／上）
        ' With a point origin, Far makes x the right end of the text and Near makes y its top,
        ' matching the label rows.
        sf.LineAlignment = StringAlignment.Near                 ' 上

        baseY2 = Ystart - 0.5

        ' x 135 ends each weight ratio 2 units inside its box, whose right edge is 117 + 20 = 137;
        ' the keys follow the label order.
        g.DrawString(dic("整粒重比"), Font_sy, Brushes.Black, 135, baseY2, sf)
        baseY2 += Ykan
        g.DrawString(dic("乳白粒重比"), Font_sy, Brushes.Black, 135, baseY2, sf)
        baseY2 += Ykan
        g.DrawString(dic("基部未熟粒重比"), Font_sy, Brushes.Black, 135, baseY2, sf)
        baseY2 += Ykan
        g.DrawString(dic("背腹白粒重比"), Font_sy, Brushes.Black, 135, baseY2, sf)
        baseY2 += Ykan
        g.DrawString(dic("青未熟粒重比"), Font_sy, Brushes.Black, 135, baseY2, sf)
        baseY2 += Ykan
        g.DrawString(dic("その他未熟粒重比"), Font_sy, Brushes.Black, 135, baseY2, sf)
        baseY2 += Ykan
        g.DrawString(dic("砕粒重比"), Font_sy, Brushes.Black, 135, baseY2, sf)
        baseY2 += Ykan
        g.DrawString(dic("その他被害粒重比"), Font_sy, Brushes.Black, 135, baseY2, sf)
        baseY2 += Ykan
        g.DrawString(dic("青死米重比"), Font_sy, Brushes.Black, 135, baseY2, sf)
        baseY2 += Ykan
        g.DrawString(dic("白死米重比"), Font_sy, Brushes.Black, 135, baseY2, sf)
        baseY2 += Ykan

        baseY2 = Ystart + baseY - 0.5

        ' baseX + 130 = 230, again 2 units inside the box edge at 232.
        g.DrawString(dic("全面着色粒重比"), Font_sy, Brushes.Black, baseX + 130, baseY2, sf)
        baseY2 += Ykan
        g.DrawString(dic("部分着色粒重比"), Font_sy, Brushes.Black, baseX + 130, baseY2, sf)
        baseY2 += Ykan
        g.DrawString(dic("胴割粒重比"), Font_sy, Brushes.Black, baseX + 130, baseY2, sf)

        '　粒数比率
        baseY2 = Ystart - 0.5

        ' Count ratios end at 155, inside the box ending at 157.
        g.DrawString(dic("整粒粒比"), Font_sy, Brushes.Black, 155, baseY2, sf)
        baseY2 += Ykan
        g.DrawString(dic("乳白粒粒比"), Font_sy, Brushes.Black, 155, baseY2, sf)
        baseY2 += Ykan
        g.DrawString(dic("基部未熟粒粒比"), Font_sy, Brushes.Black, 155, baseY2, sf)
        baseY2 += Ykan
        g.DrawString(dic("背腹白粒粒比"), Font_sy, Brushes.Black, 155, baseY2, sf)
        baseY2 += Ykan
        g.DrawString(dic("青未熟粒粒比"), Font_sy, Brushes.Black, 155, baseY2, sf)
        baseY2 += Ykan
        g.DrawString(dic("その他未熟粒粒比"), Font_sy, Brushes.Black, 155, baseY2, sf)
        baseY2 += Ykan
        g.DrawString(dic("砕粒粒比"), Font_sy, Brushes.Black, 155, baseY2, sf)
        baseY2 += Ykan
        g.DrawString(dic("その他被害粒粒比"), Font_sy, Brushes.Black, 155, baseY2, sf)
        baseY2 += Ykan
        g.DrawString(dic("青死米粒比"), Font_sy, Brushes.Black, 155, baseY2, sf)
        baseY2 += Ykan
        g.DrawString(dic("白死米粒比"), Font_sy, Brushes.Black, 155, baseY2, sf)
        baseY2 += Ykan

        baseY2 = Ystart + baseY - 0.5

        g.DrawString(dic("全面着色粒粒比"), Font_sy, Brushes.Black, baseX + 150, baseY2, sf)
        baseY2 += Ykan
        g.DrawString(dic("部分着色粒粒比"), Font_sy, Brushes.Black, baseX + 150, baseY2, sf)
        baseY2 += Ykan
        g.DrawString(dic("胴割粒粒比"), Font_sy, Brushes.Black, baseX + 150, baseY2, sf)

        baseY2 = Ystart - 0.5

        ' Raw counts end at 175, inside the box ending at 177.
        g.DrawString(dic("整粒"), Font_sy, Brushes.Black, 175, baseY2, sf)
        baseY2 += Ykan
        g.DrawString(dic("乳白粒"), Font_sy, Brushes.Black, 175, baseY2, sf)
        baseY2 += Ykan
        g.DrawString(dic("基部未熟粒"), Font_sy, Brushes.Black, 175, baseY2, sf)
        baseY2 += Ykan
        g.DrawString(dic("背腹白粒"), Font_sy, Brushes.Black, 175, baseY2, sf)
        baseY2 += Ykan
        g.DrawString(dic("青未熟粒"), Font_sy, Brushes.Black, 175, baseY2, sf)
        baseY2 += Ykan
        g.DrawString(dic("その他未熟粒"), Font_sy, Brushes.Black, 175, baseY2, sf)
        baseY2 += Ykan
        g.DrawString(dic("砕粒"), Font_sy, Brushes.Black, 175, baseY2, sf)
        baseY2 += Ykan
        g.DrawString(dic("その他被害粒"), Font_sy, Brushes.Black, 175, baseY2, sf)
        baseY2 += Ykan
        g.DrawString(dic("青死米"), Font_sy, Brushes.Black, 175, baseY2, sf)
        baseY2 += Ykan
        g.DrawString(dic("白死米"), Font_sy, Brushes.Black, 175, baseY2, sf)

        baseY2 = Ystart + baseY - 0.5

        ' baseX + 170 = 270, inside the box edge at 272.
        g.DrawString(dic("全面着色粒"), Font_sy, Brushes.Black, baseX + 170, baseY2, sf)
        baseY2 += Ykan
        g.DrawString(dic("部分着色粒"), Font_sy, Brushes.Black, baseX + 170, baseY2, sf)
        baseY2 += Ykan
        g.DrawString(dic("胴割粒"), Font_sy, Brushes.Black, baseX + 170, baseY2, sf)

        ' Releases the font, pen and format built here; e's Graphics is only dereferenced.
        g = Nothing
        Font_sy.Dispose()
        p.Dispose()
        sf.Dispose()

    End Sub

#End Region

End Class
