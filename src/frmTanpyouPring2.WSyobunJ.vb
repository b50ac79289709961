' Prints hand-entered grain-inspection tables onto a printed page. Each of the four methods takes
' the page's PrintPageEventArgs and a Class_Dictionary of values. It draws fixed headers, row
' labels and box grids at hard-coded coordinates on e.Graphics, then writes the dictionary values
' right-aligned into the boxes. The methods do not call each other and share no fields, since all
' state is local. On the normal path, each pen, font and StringFormat a method creates is disposed
' before it returns. Several keys, such as the 心白整粒 family and 心白率, are read by more than one
' method, so the caller must fill them for whichever layout it prints.
Partial Class frmTanpyouPring2
    Inherits System.Windows.Forms.Form


    '***********************************************
    '手入力部

    '処分
    Private Sub W_Syobun(ByRef e As System.Drawing.Printing.PrintPageEventArgs, ByRef dic As Class_Dictionary)

        ' Two tables are drawn. The first has ten rows starting near x 88. The second has two rows
        ' and is shifted right by fir_x and down by kei_y. Each table has weight-ratio,
        ' count-ratio and count columns.
        Dim fontf As New Drawing.Font("ＭＳ ゴシック", 18, FontStyle.Bold, GraphicsUnit.Point)
        Dim pen1 As System.Drawing.Pen
        Dim graphs As Graphics
        Dim sf As New StringFormat()

        '計測部のY
        Dim fir_x As Single
        ' kei_y is the vertical offset of the second table from the first. With fir_x = 100 it
        ' places that table 100 units right and 56 units down.
        Dim kei_y As Single
        Dim mozi_y As Single
        Dim mozi_x As Single
        ' kan_yyy is the row pitch shared by the label text, the box rows and the value text.
        ' Changing it moves all three together, so they stay aligned.
        Dim kan_yyy As Single
        Dim now_y As Single
        Dim cnt_i As Integer
        Dim cnt_j As Integer

        '描画場所を指定
        graphs = e.Graphics

        '図形
        pen1 = New Pen(Color.Black)
        ' A width of 0.1 is in the Graphics' current page unit, which gives thin box borders. The
        ' page unit itself is not set in this method.
        pen1.Width = 0.1

        '文字（12）を用意
        fontf.Dispose()
        ' The first font is disposed before the variable is reassigned, so its handle is released.
        ' Every string below uses this 12-point regular font.
        fontf = New Drawing.Font("ＭＳ ゴシック", 12, FontStyle.Regular, GraphicsUnit.Point)

        '行間
        fir_x = 100
        kei_y = 56
        mozi_y = 38.5
        mozi_x = 5
        kan_yyy = 7

        '内の計測表の頭
        graphs.DrawString("重量比率", fontf, Brushes.Black, 118, 31.5)
        graphs.DrawString("粒数比率", fontf, Brushes.Black, 138, 31.5)
        graphs.DrawString("粒　数", fontf, Brushes.Black, 160, 31.5)
        ' These are the same headers moved by fir_x and kei_y for the second table. For example,
        ' 重量比率 lands at x 213, y 87.5, just above that table's first box row at y 92.5.
        graphs.DrawString("重量比率", fontf, Brushes.Black, fir_x + 113, kei_y + 31.5)
        graphs.DrawString("粒数比率", fontf, Brushes.Black, fir_x + 133, kei_y + 31.5)
        graphs.DrawString("粒　数", fontf, Brushes.Black, fir_x + 154, kei_y + 31.5)

        '内の計測表の横
        now_y = mozi_y - 0.5
        graphs.DrawString("完全粒", fontf, Brushes.Black, 88, now_y)
        now_y = now_y + kan_yyy
        graphs.DrawString("胴割粒", fontf, Brushes.Black, 88, now_y)
        now_y = now_y + kan_yyy
        graphs.DrawString("全面着色粒", fontf, Brushes.Black, 88, now_y)
        now_y = now_y + kan_yyy
        graphs.DrawString("部分着色粒", fontf, Brushes.Black, 88, now_y)
        now_y = now_y + kan_yyy
        graphs.DrawString("損傷粒", fontf, Brushes.Black, 88, now_y)
        now_y = now_y + kan_yyy
        graphs.DrawString("その他被害粒", fontf, Brushes.Black, 88, now_y)
        now_y = now_y + kan_yyy
        graphs.DrawString("砕粒", fontf, Brushes.Black, 88, now_y)
        now_y = now_y + kan_yyy
        graphs.DrawString("全粉状質粒", fontf, Brushes.Black, 88, now_y)
        now_y = now_y + kan_yyy
        graphs.DrawString("半粉状質粒", fontf, Brushes.Black, 88, now_y)
        now_y = now_y + kan_yyy
        graphs.DrawString("背腹白粒", fontf, Brushes.Black, 88, now_y)
        now_y = now_y + kan_yyy
        ' The Y value restarts for the second table at 56 + 38.5 - 0.5 = 94. That puts 異種 at y 94
        ' and 異物 at y 101, at x 200, left of that table's boxes, which begin at x 212.
        now_y = kei_y + mozi_y - 0.5
        graphs.DrawString("異種", fontf, Brushes.Black, fir_x + 100, now_y)
        now_y = now_y + kan_yyy
        graphs.DrawString("異物", fontf, Brushes.Black, fir_x + 100, now_y)
        now_y = now_y + kan_yyy

        '内の計測表(２)
        cnt_i = 0
        ' This draws ten rows of three 20-wide boxes at x 117, 137 and 157. Row i's top is 38.5 -
        ' 2 + 7i, so row 9 spans 99.5 to 106.5 and the grid ends at 106.5.
        For cnt_i = 0 To 9
            graphs.DrawRectangle(pen1, 117, mozi_y - 2 + kan_yyy * cnt_i, 20, kan_yyy)
            graphs.DrawRectangle(pen1, 137, mozi_y - 2 + kan_yyy * cnt_i, 20, kan_yyy)
            graphs.DrawRectangle(pen1, 157, mozi_y - 2 + kan_yyy * cnt_i, 20, kan_yyy)
        Next

        '内の計測表(３)
        cnt_j = 0
        ' The second grid has two rows at x 212, 232 and 252, with tops at 92.5 and 99.5, to match
        ' the two labels at 94 and 101.
        For cnt_j = 0 To 1
            graphs.DrawRectangle(pen1, fir_x + 112, kei_y + mozi_y - 2 + kan_yyy * cnt_j, 20, kan_yyy)
            graphs.DrawRectangle(pen1, fir_x + 132, kei_y + mozi_y - 2 + kan_yyy * cnt_j, 20, kan_yyy)
            graphs.DrawRectangle(pen1, fir_x + 152, kei_y + mozi_y - 2 + kan_yyy * cnt_j, 20, kan_yyy)
        Next

        '内の計測表の値（横の頭が右のときこの値が左）
        sf.Alignment = System.Drawing.StringAlignment.Far
        sf.LineAlignment = System.Drawing.StringAlignment.Near

        ' This is the weight-ratio column. Each key is the row label plus 重比, read in the same
        ' order as the labels, so the value for row i lands at y 38 + 7i beside label i.
        now_y = mozi_y - 0.5
        graphs.DrawString(dic("完全粒重比"), fontf, Brushes.Black, 135, now_y, sf)
        now_y = now_y + kan_yyy
        graphs.DrawString(dic("胴割粒重比"), fontf, Brushes.Black, 135, now_y, sf)
        now_y = now_y + kan_yyy
        graphs.DrawString(dic("全面着色粒重比"), fontf, Brushes.Black, 135, now_y, sf)
        now_y = now_y + kan_yyy
        graphs.DrawString(dic("部分着色粒重比"), fontf, Brushes.Black, 135, now_y, sf)
        now_y = now_y + kan_yyy
        graphs.DrawString(dic("損傷粒重比"), fontf, Brushes.Black, 135, now_y, sf)
        now_y = now_y + kan_yyy
        graphs.DrawString(dic("その他被害粒重比"), fontf, Brushes.Black, 135, now_y, sf)
        now_y = now_y + kan_yyy
        graphs.DrawString(dic("砕粒重比"), fontf, Brushes.Black, 135, now_y, sf)
        now_y = now_y + kan_yyy
        graphs.DrawString(dic("全粉状質粒重比"), fontf, Brushes.Black, 135, now_y, sf)
        now_y = now_y + kan_yyy
        graphs.DrawString(dic("半粉状質粒重比"), fontf, Brushes.Black, 135, now_y, sf)
        now_y = now_y + kan_yyy
        graphs.DrawString(dic("背腹白粒重比"), fontf, Brushes.Black, 135, now_y, sf)
        now_y = now_y + kan_yyy
        ' In the second table the weight ratio ends at fir_x + 130 = 230, which is 2 units inside
        ' that box's right edge at 232.
        now_y = mozi_y + kei_y - 0.5
        graphs.DrawString(dic("異種重比"), fontf, Brushes.Black, fir_x + 130, now_y, sf)
        now_y = now_y + kan_yyy
        graphs.DrawString(dic("異物重比"), fontf, Brushes.Black, fir_x + 130, now_y, sf)
        now_y = now_y + kan_yyy

        ' This is the count-ratio column. Its keys end in 粒比, and the same Y sequence restarts
        ' from 38, so these values align with the weight-ratio values in the same row.
        now_y = mozi_y - 0.5
        graphs.DrawString(dic("完全粒粒比"), fontf, Brushes.Black, 155, now_y, sf)
        now_y = now_y + kan_yyy
        graphs.DrawString(dic("胴割粒粒比"), fontf, Brushes.Black, 155, now_y, sf)
        now_y = now_y + kan_yyy
        graphs.DrawString(dic("全面着色粒粒比"), fontf, Brushes.Black, 155, now_y, sf)
        now_y = now_y + kan_yyy
        graphs.DrawString(dic("部分着色粒粒比"), fontf, Brushes.Black, 155, now_y, sf)
        now_y = now_y + kan_yyy
        graphs.DrawString(dic("損傷粒粒比"), fontf, Brushes.Black, 155, now_y, sf)
        now_y = now_y + kan_yyy
        graphs.DrawString(dic("その他被害粒粒比"), fontf, Brushes.Black, 155, now_y, sf)
        now_y = now_y + kan_yyy
        graphs.DrawString(dic("砕粒粒比"), fontf, Brushes.Black, 155, now_y, sf)
        now_y = now_y + kan_yyy
        graphs.DrawString(dic("全粉状質粒粒比"), fontf, Brushes.Black, 155, now_y, sf)
        now_y = now_y + kan_yyy
        graphs.DrawString(dic("半粉状質粒粒比"), fontf, Brushes.Black, 155, now_y, sf)
        now_y = now_y + kan_yyy
        graphs.DrawString(dic("背腹白粒粒比"), fontf, Brushes.Black, 155, now_y, sf)
        now_y = now_y + kan_yyy
        now_y = mozi_y + kei_y - 0.5
        graphs.DrawString(dic("異種粒比"), fontf, Brushes.Black, fir_x + 150, now_y, sf)
        now_y = now_y + kan_yyy
        graphs.DrawString(dic("異物粒比"), fontf, Brushes.Black, fir_x + 150, now_y, sf)
        now_y = now_y + kan_yyy

        ' This is the count column, keyed by the bare row label. The right edges are at 175 in the
        ' first table and fir_x + 170 = 270 in the second.
        now_y = mozi_y - 0.5
        graphs.DrawString(dic("完全粒"), fontf, Brushes.Black, 175, now_y, sf)
        now_y = now_y + kan_yyy
        graphs.DrawString(dic("胴割粒"), fontf, Brushes.Black, 175, now_y, sf)
        now_y = now_y + kan_yyy
        graphs.DrawString(dic("全面着色粒"), fontf, Brushes.Black, 175, now_y, sf)
        now_y = now_y + kan_yyy
        graphs.DrawString(dic("部分着色粒"), fontf, Brushes.Black, 175, now_y, sf)
        now_y = now_y + kan_yyy
        graphs.DrawString(dic("損傷粒"), fontf, Brushes.Black, 175, now_y, sf)
        now_y = now_y + kan_yyy
        graphs.DrawString(dic("その他被害粒"), fontf, Brushes.Black, 175, now_y, sf)
        now_y = now_y + kan_yyy
        graphs.DrawString(dic("砕粒"), fontf, Brushes.Black, 175, now_y, sf)
        now_y = now_y + kan_yyy
        graphs.DrawString(dic("全粉状質粒"), fontf, Brushes.Black, 175, now_y, sf)
        now_y = now_y + kan_yyy
        graphs.DrawString(dic("半粉状質粒"), fontf, Brushes.Black, 175, now_y, sf)
        now_y = now_y + kan_yyy
        graphs.DrawString(dic("背腹白粒"), fontf, Brushes.Black, 175, now_y, sf)
        now_y = now_y + kan_yyy
        now_y = mozi_y + kei_y - 0.5
        graphs.DrawString(dic("異種"), fontf, Brushes.Black, fir_x + 170, now_y, sf)
        now_y = now_y + kan_yyy
        graphs.DrawString(dic("異物"), fontf, Brushes.Black, fir_x + 170, now_y, sf)
        now_y = now_y + kan_yyy

        ' Only the objects created in this method are disposed. The Graphics comes from the print
        ' event, so the local reference to it is cleared rather than disposed.
        fontf.Dispose()
        pen1.Dispose()
        sf.Dispose()

        graphs = Nothing

    End Sub

    '大分
    Private Sub J_Daibun(ByRef e As System.Drawing.Printing.PrintPageEventArgs, ByRef dic As Class_Dictionary)

        ' The right-aligning format is used for the sub-row labels, the measured-count label and
        ' every value. The main headers and labels use default left alignment.
        Dim sf As New StringFormat()
        Dim graphs As Graphics
        Dim pen1 As Pen
        Dim pen2 As Pen
        Dim fontf As Drawing.Font
        Dim fontf2 As Drawing.Font
        Dim fontf3 As Drawing.Font
        ' kan_y is mostly set to an absolute value before each row, rather than accumulated, so a
        ' single row can be moved without shifting the rows after it.
        Dim kan_y As Single

        '描画場所を指定
        graphs = e.Graphics

        '図形
        pen1 = New Pen(Color.Black)
        pen1.Width = 0.1
        pen2 = New Pen(Color.Black)
        pen2.Width = 0.1
        ' The dashed pen separates the 整粒 row from its 心白 breakdown inside one shared box.
        pen2.DashStyle = Drawing2D.DashStyle.Dash

        '文字
        sf.Alignment = StringAlignment.Far
        sf.LineAlignment = StringAlignment.Near
        fontf = New Drawing.Font("ＭＳ ゴシック", 16, FontStyle.Bold, GraphicsUnit.Point)
        fontf2 = New Drawing.Font("ＭＳ ゴシック", 12, FontStyle.Bold, GraphicsUnit.Point)

        '内の計測表の縦見だし
        kan_y = 32
        graphs.DrawString("重量比率", fontf, Brushes.Black, 112, kan_y)
        graphs.DrawString("粒数比率", fontf, Brushes.Black, 137, kan_y)
        graphs.DrawString("粒　数", fontf, Brushes.Black, 165, kan_y)
        kan_y = 42
        graphs.DrawString("整粒", fontf, Brushes.Black, 86, kan_y)
        ' The sub-row labels use the 12-point font with Far alignment. Their right edges stop at x
        ' 105.5 and 110, so they read as indented beneath 整粒.
        kan_y = 51
        graphs.DrawString("心白", fontf2, Brushes.Black, 105.5, kan_y, sf)
        kan_y = 56
        graphs.DrawString("無心白", fontf2, Brushes.Black, 110, kan_y, sf)
        kan_y = 62
        graphs.DrawString("☆心白率", fontf2, Brushes.Black, 110, kan_y, sf)
        kan_y = 72
        graphs.DrawString("胴割粒", fontf, Brushes.Black, 86, kan_y)
        kan_y = 82
        graphs.DrawString("その他", fontf, Brushes.Black, 86, kan_y)

        '内の計測表
        kan_y = 40
        graphs.DrawRectangle(pen1, 112, kan_y, 25, 21)
        graphs.DrawRectangle(pen1, 137, kan_y, 25, 21)
        graphs.DrawRectangle(pen1, 162, kan_y, 25, 21)
        kan_y = 50
        graphs.DrawLine(pen2, 112, kan_y, 187, kan_y)
        ' From 50, adding 20 gives 70. The 胴割粒 row then spans 70–80 and the その他 row spans 80–90,
        ' matching their labels at y 72 and 82.
        kan_y = kan_y + 20
        graphs.DrawRectangle(pen1, 112, kan_y, 25, 10)
        graphs.DrawRectangle(pen1, 137, kan_y, 25, 10)
        graphs.DrawRectangle(pen1, 162, kan_y, 25, 10)
        kan_y = kan_y + 10
        graphs.DrawRectangle(pen1, 112, kan_y, 25, 10)
        graphs.DrawRectangle(pen1, 137, kan_y, 25, 10)
        graphs.DrawRectangle(pen1, 162, kan_y, 25, 10)
        kan_y = kan_y + 10
        ' kan_y is 90 here. A solid rule at 92.5 runs across x 85–190. Below it, the
        ' measured-count box spans y 95–105 in the count column only, and its label ends at x 160
        ' at y 97.5.
        graphs.DrawLine(pen1, 85, kan_y + 2.5F, 190, kan_y + 2.5F)
        graphs.DrawRectangle(pen1, 162, kan_y + 5, 25, 10)
        graphs.DrawString("測定粒数", fontf, Brushes.Black, 160, kan_y + 7.5, sf)

        '値
        fontf3 = New Drawing.Font("ＭＳ ゴシック", 20, FontStyle.Bold, GraphicsUnit.Point)

        '内の計測表における値
        kan_y = 41.5
        graphs.DrawString(dic("大整粒重比"), fontf3, Brushes.Black, 136, kan_y, sf)
        graphs.DrawString(dic("大整粒粒比"), fontf3, Brushes.Black, 161, kan_y, sf)
        graphs.DrawString(dic("大整粒"), fontf3, Brushes.Black, 186, kan_y, sf)
        kan_y = kan_y + 10
        ' The breakdown keys have no 大 prefix. J_Tyubun2 and J_Syobun read the same keys, so
        ' whatever fills them serves all three layouts.
        graphs.DrawString(dic("心白整粒重比"), fontf2, Brushes.Black, 136, kan_y, sf)
        graphs.DrawString(dic("心白整粒粒比"), fontf2, Brushes.Black, 161, kan_y, sf)
        graphs.DrawString(dic("心白整粒"), fontf2, Brushes.Black, 186, kan_y, sf)
        kan_y = kan_y + 5
        graphs.DrawString(dic("無心白整粒重比"), fontf2, Brushes.Black, 136, kan_y, sf)
        graphs.DrawString(dic("無心白整粒粒比"), fontf2, Brushes.Black, 161, kan_y, sf)
        graphs.DrawString(dic("無心白整粒"), fontf2, Brushes.Black, 186, kan_y, sf)
        kan_y = kan_y + 5.5
        ' 心白率 has a value only in the weight-ratio column. The other two cells on this row stay
        ' blank.
        graphs.DrawString(dic("心白率"), fontf2, Brushes.Black, 136, kan_y, sf)
        graphs.DrawString("", fontf2, Brushes.Black, 161, kan_y, sf)
        graphs.DrawString("", fontf2, Brushes.Black, 186, kan_y, sf)
        kan_y = kan_y + 10
        graphs.DrawString(dic("大胴割粒重比"), fontf3, Brushes.Black, 136, kan_y, sf)
        graphs.DrawString(dic("大胴割粒粒比"), fontf3, Brushes.Black, 161, kan_y, sf)
        graphs.DrawString(dic("大胴割粒"), fontf3, Brushes.Black, 186, kan_y, sf)
        kan_y = kan_y + 10
        graphs.DrawString(dic("大その他重比"), fontf3, Brushes.Black, 136, kan_y, sf)
        graphs.DrawString(dic("大その他粒比"), fontf3, Brushes.Black, 161, kan_y, sf)
        graphs.DrawString(dic("大その他"), fontf3, Brushes.Black, 186, kan_y, sf)
        kan_y = kan_y + 15
        graphs.DrawString(dic("測定粒数"), fontf3, Brushes.Black, 186, kan_y, sf)

        ' The three fonts, two pens and the format are created here, so they are disposed here.
        ' The Graphics is left to the print event.
        fontf.Dispose()
        fontf2.Dispose()
        fontf3.Dispose()
        pen1.Dispose()
        pen2.Dispose()
        sf.Dispose()

        graphs = Nothing

    End Sub

    '中分
    Private Sub J_Tyubun2(ByRef e As System.Drawing.Printing.PrintPageEventArgs, ByRef dic As Class_Dictionary)

        Dim sf As New StringFormat()
        ' sf2 is left-aligned. It is used only for the averaging note, so that note grows
        ' rightward from x 90 instead of ending there.
        Dim sf2 As New StringFormat()
        Dim graphs As Graphics
        Dim pen1 As Pen
        Dim pen2 As Pen
        Dim fontf14 As Drawing.Font
        Dim fontf10 As Drawing.Font
        Dim kan_y As Single

        '描画場所を指定
        graphs = e.Graphics

        '図形
        pen1 = New Pen(Color.Black)
        pen1.Width = 0.1
        pen2 = New Pen(Color.Black)
        pen2.Width = 0.1
        pen2.DashStyle = Drawing2D.DashStyle.Dash

        '文字
        sf.Alignment = StringAlignment.Far
        sf.LineAlignment = StringAlignment.Near
        sf2.Alignment = StringAlignment.Near
        sf2.LineAlignment = StringAlignment.Near

        ' This layout is a compressed version of J_Daibun's. It uses 14-point headers and main
        ' rows and 10-point breakdown rows. The breakdown labels are drawn without a format, so x
        ' 97.5 and 94 are their left edges.
        fontf14 = New Font("ＭＳ ゴシック", 14, FontStyle.Bold, GraphicsUnit.Point)
        fontf10 = New System.Drawing.Font("ＭＳ ゴシック", 10, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)

        '内の計測表の縦見だし
        kan_y = 30
        graphs.DrawString("重量比率", fontf14, System.Drawing.Brushes.Black, 113, kan_y)
        graphs.DrawString("粒数比率", fontf14, System.Drawing.Brushes.Black, 138, kan_y)
        graphs.DrawString("粒　数", fontf14, System.Drawing.Brushes.Black, 166, kan_y)
        kan_y = 38
        graphs.DrawString("整粒", fontf14, System.Drawing.Brushes.Black, 90, kan_y)
        kan_y = 45
        graphs.DrawString("心白", fontf10, System.Drawing.Brushes.Black, 97.5, kan_y)
        kan_y = 49
        graphs.DrawString("無心白", fontf10, System.Drawing.Brushes.Black, 97.5, kan_y)
        kan_y = 54
        graphs.DrawString("☆心白率", fontf10, System.Drawing.Brushes.Black, 94, kan_y)

        ' The five main rows are spaced 8 units apart, from y 60 to 92, matching the box rows
        ' drawn below.
        kan_y = 60
        graphs.DrawString("未熟粒", fontf14, System.Drawing.Brushes.Black, 90, kan_y)
        kan_y = 68
        graphs.DrawString("被害粒", fontf14, System.Drawing.Brushes.Black, 90, kan_y)
        kan_y = 76
        graphs.DrawString("死米", fontf14, System.Drawing.Brushes.Black, 90, kan_y)
        kan_y = 84
        graphs.DrawString("着色粒", fontf14, System.Drawing.Brushes.Black, 90, kan_y)
        kan_y = 92
        graphs.DrawString("胴割粒", fontf14, System.Drawing.Brushes.Black, 90, kan_y)
        kan_y = 100

        '内の計測表
        kan_y = 36
        graphs.DrawRectangle(pen1, 112, kan_y, 25, 17)
        graphs.DrawRectangle(pen1, 137, kan_y, 25, 17)
        graphs.DrawRectangle(pen1, 162, kan_y, 25, 17)
        kan_y = 44
        graphs.DrawLine(pen2, 112, kan_y, 187, kan_y)
        kan_y = kan_y + 14
        graphs.DrawRectangle(pen1, 112, kan_y, 25, 8)
        graphs.DrawRectangle(pen1, 137, kan_y, 25, 8)
        graphs.DrawRectangle(pen1, 162, kan_y, 25, 8)
        kan_y = kan_y + 8
        graphs.DrawRectangle(pen1, 112, kan_y, 25, 8)
        graphs.DrawRectangle(pen1, 137, kan_y, 25, 8)
        graphs.DrawRectangle(pen1, 162, kan_y, 25, 8)
        kan_y = kan_y + 8
        graphs.DrawRectangle(pen1, 112, kan_y, 25, 8)
        graphs.DrawRectangle(pen1, 137, kan_y, 25, 8)
        graphs.DrawRectangle(pen1, 162, kan_y, 25, 8)
        kan_y = kan_y + 8
        graphs.DrawRectangle(pen1, 112, kan_y, 25, 8)
        graphs.DrawRectangle(pen1, 137, kan_y, 25, 8)
        graphs.DrawRectangle(pen1, 162, kan_y, 25, 8)
        kan_y = kan_y + 8
        graphs.DrawRectangle(pen1, 112, kan_y, 25, 8)
        graphs.DrawRectangle(pen1, 137, kan_y, 25, 8)
        graphs.DrawRectangle(pen1, 162, kan_y, 25, 8)
        ' 98 + 12 = 110. This places a rule at y 108, the count box at 110–118, and the 測定粒数 label
        ' ending at x 160 at y 112.
        kan_y = kan_y + 12
        graphs.DrawLine(pen1, 85, kan_y - 2, 190, kan_y - 2)
        graphs.DrawRectangle(pen1, 162, kan_y, 25, 8)
        graphs.DrawString("測定粒数", fontf14, System.Drawing.Brushes.Black, 160, kan_y + 2, sf)

        '矯正回数が2回以上（現平均回数２以上）の場合の表示
        If CInt(dic("現平均回数")) > 1 Then
            graphs.DrawString(dic("現平均回数") + " 回平均", fontf14, System.Drawing.Brushes.Black, 90, kan_y + 2, sf2)
        End If

        '内の計測表
        kan_y = 38
        graphs.DrawString(dic("中整粒重比"), fontf14, System.Drawing.Brushes.Black, 136, kan_y, sf)
        graphs.DrawString(dic("中整粒粒比"), fontf14, System.Drawing.Brushes.Black, 161, kan_y, sf)
        graphs.DrawString(dic("中整粒"), fontf14, System.Drawing.Brushes.Black, 186, kan_y, sf)
        kan_y = kan_y + 7
        ' These breakdown rows read the same 心白整粒 keys as J_Daibun, but use the 10-point font to
        ' fit the 4–5 unit spacing.
        graphs.DrawString(dic("心白整粒重比"), fontf10, System.Drawing.Brushes.Black, 136, kan_y, sf)
        graphs.DrawString(dic("心白整粒粒比"), fontf10, System.Drawing.Brushes.Black, 161, kan_y, sf)
        graphs.DrawString(dic("心白整粒"), fontf10, System.Drawing.Brushes.Black, 186, kan_y, sf)
        kan_y = kan_y + 4
        graphs.DrawString(dic("無心白整粒重比"), fontf10, System.Drawing.Brushes.Black, 136, kan_y, sf)
        graphs.DrawString(dic("無心白整粒粒比"), fontf10, System.Drawing.Brushes.Black, 161, kan_y, sf)
        graphs.DrawString(dic("無心白整粒"), fontf10, System.Drawing.Brushes.Black, 186, kan_y, sf)
        kan_y = kan_y + 5
        graphs.DrawString(dic("心白率"), fontf10, System.Drawing.Brushes.Black, 136, kan_y, sf)
        graphs.DrawString("", fontf10, System.Drawing.Brushes.Black, 161, kan_y, sf)
        graphs.DrawString("", fontf10, System.Drawing.Brushes.Black, 186, kan_y, sf)
        kan_y = kan_y + 6
        graphs.DrawString(dic("中未熟粒重比"), fontf14, System.Drawing.Brushes.Black, 136, kan_y, sf)
        graphs.DrawString(dic("中未熟粒粒比"), fontf14, System.Drawing.Brushes.Black, 161, kan_y, sf)
        graphs.DrawString(dic("中未熟粒"), fontf14, System.Drawing.Brushes.Black, 186, kan_y, sf)
        kan_y = kan_y + 8
        graphs.DrawString(dic("中被害粒重比"), fontf14, System.Drawing.Brushes.Black, 136, kan_y, sf)
        graphs.DrawString(dic("中被害粒粒比"), fontf14, System.Drawing.Brushes.Black, 161, kan_y, sf)
        graphs.DrawString(dic("中被害粒"), fontf14, System.Drawing.Brushes.Black, 186, kan_y, sf)
        kan_y = kan_y + 8
        graphs.DrawString(dic("中死米重比"), fontf14, System.Drawing.Brushes.Black, 136, kan_y, sf)
        graphs.DrawString(dic("中死米粒比"), fontf14, System.Drawing.Brushes.Black, 161, kan_y, sf)
        graphs.DrawString(dic("中死米"), fontf14, System.Drawing.Brushes.Black, 186, kan_y, sf)
        kan_y = kan_y + 8
        graphs.DrawString(dic("中着色粒重比"), fontf14, System.Drawing.Brushes.Black, 136, kan_y, sf)
        graphs.DrawString(dic("中着色粒粒比"), fontf14, System.Drawing.Brushes.Black, 161, kan_y, sf)
        graphs.DrawString(dic("中着色粒"), fontf14, System.Drawing.Brushes.Black, 186, kan_y, sf)
        kan_y = kan_y + 8
        graphs.DrawString(dic("中胴割粒重比"), fontf14, System.Drawing.Brushes.Black, 136, kan_y, sf)
        graphs.DrawString(dic("中胴割粒粒比"), fontf14, System.Drawing.Brushes.Black, 161, kan_y, sf)
        graphs.DrawString(dic("中胴割粒"), fontf14, System.Drawing.Brushes.Black, 186, kan_y, sf)
        kan_y = kan_y + 12
        graphs.DrawString(dic("測定粒数"), fontf14, System.Drawing.Brushes.Black, 186, kan_y, sf)

        ' Every font, pen and format created in this method is disposed before return.
        fontf14.Dispose()
        fontf10.Dispose()
        pen1.Dispose()
        pen2.Dispose()
        sf.Dispose()
        sf2.Dispose()

        graphs = Nothing

    End Sub

    '処分
    Private Sub J_Syobun(ByRef e As System.Drawing.Printing.PrintPageEventArgs, ByRef dic As Class_Dictionary)

        Dim fontf As New Drawing.Font("ＭＳ ゴシック", 18, FontStyle.Bold, GraphicsUnit.Point)
        Dim pen1 As System.Drawing.Pen
        Dim graphs As Graphics
        Dim sf As New StringFormat()

        '計測部のY
        Dim fir_x As Single
        Dim kei_y As Single
        Dim mozi_y As Single
        Dim mozi_x As Single
        Dim kan_yyy As Single
        Dim now_y As Single
        Dim cnt_i As Integer
        Dim cnt_j As Integer

        '描画場所を指定
        graphs = e.Graphics

        '図形
        pen1 = New Pen(Color.Black)
        pen1.Width = 0.1

        '文字（12）を用意
        fontf.Dispose()
        fontf = New Drawing.Font("ＭＳ ゴシック", 12, FontStyle.Regular, GraphicsUnit.Point)

        '行間
        fir_x = 100
        ' kei_y is 48 here instead of W_Syobun's 56, so the second table sits 8 units higher. Its
        ' headers are at y 79.5 and its box rows start at 84.5, 91.5 and 98.5.
        kei_y = 48
        mozi_y = 38.5
        mozi_x = 5
        kan_yyy = 7

        '内の計測表の頭
        graphs.DrawString("重量比率", fontf, Brushes.Black, 118, 31.5)
        graphs.DrawString("粒数比率", fontf, Brushes.Black, 138, 31.5)
        graphs.DrawString("粒　数", fontf, Brushes.Black, 160, 31.5)
        graphs.DrawString("重量比率", fontf, Brushes.Black, fir_x + 113, kei_y + 31.5)
        graphs.DrawString("粒数比率", fontf, Brushes.Black, fir_x + 133, kei_y + 31.5)
        graphs.DrawString("粒　数", fontf, Brushes.Black, fir_x + 154, kei_y + 31.5)

        '内の計測表の横
        now_y = mozi_y - 0.5
        graphs.DrawString("心白整粒", fontf, Brushes.Black, 88, now_y)
        now_y = now_y + kan_yyy
        graphs.DrawString("無心白整粒", fontf, Brushes.Black, 88, now_y)
        now_y = now_y + kan_yyy
        graphs.DrawString("☆心白率", fontf, Brushes.Black, 88, now_y)
        now_y = now_y + kan_yyy
        graphs.DrawString("心白他未", fontf, Brushes.Black, 88, now_y)
        now_y = now_y + kan_yyy
        graphs.DrawString("青未熟粒", fontf, Brushes.Black, 88, now_y)
        now_y = now_y + kan_yyy
        graphs.DrawString("無心白他未", fontf, Brushes.Black, 88, now_y)
        now_y = now_y + kan_yyy
        graphs.DrawString("砕粒", fontf, Brushes.Black, 88, now_y)
        now_y = now_y + kan_yyy
        graphs.DrawString("その他被害粒", fontf, Brushes.Black, 88, now_y)
        now_y = now_y + kan_yyy
        graphs.DrawString("青死米", fontf, Brushes.Black, 88, now_y)
        now_y = now_y + kan_yyy
        graphs.DrawString("白死米", fontf, Brushes.Black, 88, now_y)
        now_y = now_y + kan_yyy
        ' The three second-table labels start at x fir_x + 88 = 188, at y 86, 93 and 100, with
        ' their boxes starting at x 212.
        now_y = kei_y + mozi_y - 0.5
        graphs.DrawString("全面着色粒", fontf, Brushes.Black, fir_x + 88, now_y)
        now_y = now_y + kan_yyy
        graphs.DrawString("部分着色粒", fontf, Brushes.Black, fir_x + 88, now_y)
        now_y = now_y + kan_yyy
        graphs.DrawString("胴割粒", fontf, Brushes.Black, fir_x + 88, now_y)
        now_y = now_y + kan_yyy

        '内の計測表(２)
        cnt_i = 0
        ' Row 2, which would span y 50.5–57.5, is skipped, leaving the ☆心白率 row without borders.
        ' Rows 0, 1 and 3–9 keep the same positions as in W_Syobun.
        For cnt_i = 0 To 9
            If cnt_i = 2 Then
            Else
                graphs.DrawRectangle(pen1, 117, mozi_y - 2 + kan_yyy * cnt_i, 20, kan_yyy)
                graphs.DrawRectangle(pen1, 137, mozi_y - 2 + kan_yyy * cnt_i, 20, kan_yyy)
                graphs.DrawRectangle(pen1, 157, mozi_y - 2 + kan_yyy * cnt_i, 20, kan_yyy)
            End If
        Next

        '内の計測表(３)
        cnt_j = 0
        ' This loop draws three rows, whereas W_Syobun draws two, to match the three second-table
        ' labels.
        For cnt_j = 0 To 2
            graphs.DrawRectangle(pen1, fir_x + 112, kei_y + mozi_y - 2 + kan_yyy * cnt_j, 20, kan_yyy)
            graphs.DrawRectangle(pen1, fir_x + 132, kei_y + mozi_y - 2 + kan_yyy * cnt_j, 20, kan_yyy)
            graphs.DrawRectangle(pen1, fir_x + 152, kei_y + mozi_y - 2 + kan_yyy * cnt_j, 20, kan_yyy)
        Next

        '内の計測表の値（横の頭が右のときこの値が左）
        sf.Alignment = System.Drawing.StringAlignment.Far
        sf.LineAlignment = System.Drawing.StringAlignment.Near

        now_y = mozi_y - 0.5
        graphs.DrawString(dic("心白整粒重比"), fontf, Brushes.Black, 135, now_y, sf)
        now_y = now_y + kan_yyy
        graphs.DrawString(dic("無心白整粒重比"), fontf, Brushes.Black, 135, now_y, sf)
        now_y = now_y + kan_yyy
        ' 心白率 is printed in the weight-ratio column at row 2's Y of 52. This column is the only
        ' one that fills row 2.
        graphs.DrawString(dic("心白率"), fontf, Brushes.Black, 135, now_y, sf)
        now_y = now_y + kan_yyy
        graphs.DrawString(dic("心白その他未熟粒重比"), fontf, Brushes.Black, 135, now_y, sf)
        now_y = now_y + kan_yyy
        graphs.DrawString(dic("青未熟粒重比"), fontf, Brushes.Black, 135, now_y, sf)
        now_y = now_y + kan_yyy
        graphs.DrawString(dic("無心白その他未熟粒重比"), fontf, Brushes.Black, 135, now_y, sf)
        now_y = now_y + kan_yyy
        graphs.DrawString(dic("砕粒重比"), fontf, Brushes.Black, 135, now_y, sf)
        now_y = now_y + kan_yyy
        graphs.DrawString(dic("その他被害粒重比"), fontf, Brushes.Black, 135, now_y, sf)
        now_y = now_y + kan_yyy
        graphs.DrawString(dic("青死米重比"), fontf, Brushes.Black, 135, now_y, sf)
        now_y = now_y + kan_yyy
        graphs.DrawString(dic("白死米重比"), fontf, Brushes.Black, 135, now_y, sf)
        now_y = now_y + kan_yyy
        now_y = mozi_y + kei_y - 0.5
        graphs.DrawString(dic("全面着色粒重比"), fontf, Brushes.Black, fir_x + 130, now_y, sf)
        now_y = now_y + kan_yyy
        graphs.DrawString(dic("部分着色粒重比"), fontf, Brushes.Black, fir_x + 130, now_y, sf)
        now_y = now_y + kan_yyy
        graphs.DrawString(dic("胴割粒重比"), fontf, Brushes.Black, fir_x + 130, now_y, sf)

        now_y = mozi_y - 0.5
        graphs.DrawString(dic("心白整粒粒比"), fontf, Brushes.Black, 155, now_y, sf)
        now_y = now_y + kan_yyy
        graphs.DrawString(dic("無心白整粒粒比"), fontf, Brushes.Black, 155, now_y, sf)
        ' The doubled increment skips row 2 in the count-ratio column. After 無心白整粒粒比 at y 45, Y
        ' goes to 52 and then 59, so 心白その他未熟粒粒比 lands on row 3 beside its label.
        now_y = now_y + kan_yyy
        now_y = now_y + kan_yyy
        graphs.DrawString(dic("心白その他未熟粒粒比"), fontf, Brushes.Black, 155, now_y, sf)
        now_y = now_y + kan_yyy
        graphs.DrawString(dic("青未熟粒粒比"), fontf, Brushes.Black, 155, now_y, sf)
        now_y = now_y + kan_yyy
        graphs.DrawString(dic("無心白その他未熟粒粒比"), fontf, Brushes.Black, 155, now_y, sf)
        now_y = now_y + kan_yyy
        graphs.DrawString(dic("砕粒粒比"), fontf, Brushes.Black, 155, now_y, sf)
        now_y = now_y + kan_yyy
        graphs.DrawString(dic("その他被害粒粒比"), fontf, Brushes.Black, 155, now_y, sf)
        now_y = now_y + kan_yyy
        graphs.DrawString(dic("青死米粒比"), fontf, Brushes.Black, 155, now_y, sf)
        now_y = now_y + kan_yyy
        graphs.DrawString(dic("白死米粒比"), fontf, Brushes.Black, 155, now_y, sf)
        now_y = now_y + kan_yyy
        now_y = mozi_y + kei_y - 0.5
        graphs.DrawString(dic("全面着色粒粒比"), fontf, Brushes.Black, fir_x + 150, now_y, sf)
        now_y = now_y + kan_yyy
        graphs.DrawString(dic("部分着色粒粒比"), fontf, Brushes.Black, fir_x + 150, now_y, sf)
        now_y = now_y + kan_yyy
        graphs.DrawString(dic("胴割粒粒比"), fontf, Brushes.Black, fir_x + 150, now_y, sf)

        now_y = mozi_y - 0.5
        graphs.DrawString(dic("心白整粒"), fontf, Brushes.Black, 175, now_y, sf)
        now_y = now_y + kan_yyy
        graphs.DrawString(dic("無心白整粒"), fontf, Brushes.Black, 175, now_y, sf)
        now_y = now_y + kan_yyy
        ' The same two-step skip of row 2 keeps the count column aligned, so 心白その他未熟粒 lands on row
        ' 3 at y 59.
        now_y = now_y + kan_yyy
        graphs.DrawString(dic("心白その他未熟粒"), fontf, Brushes.Black, 175, now_y, sf)
        now_y = now_y + kan_yyy
        graphs.DrawString(dic("青未熟粒"), fontf, Brushes.Black, 175, now_y, sf)
        now_y = now_y + kan_yyy
        graphs.DrawString(dic("無心白その他未熟粒"), fontf, Brushes.Black, 175, now_y, sf)
        now_y = now_y + kan_yyy
        graphs.DrawString(dic("砕粒"), fontf, Brushes.Black, 175, now_y, sf)
        now_y = now_y + kan_yyy
        graphs.DrawString(dic("その他被害粒"), fontf, Brushes.Black, 175, now_y, sf)
        now_y = now_y + kan_yyy
        graphs.DrawString(dic("青死米"), fontf, Brushes.Black, 175, now_y, sf)
        now_y = now_y + kan_yyy
        graphs.DrawString(dic("白死米"), fontf, Brushes.Black, 175, now_y, sf)
        ' The Y resets to 48 + 38.5 - 0.5 = 86 for the second table. The counts end at x 270, two
        ' units inside the box edge at 272.
        now_y = mozi_y + kei_y - 0.5
        graphs.DrawString(dic("全面着色粒"), fontf, Brushes.Black, fir_x + 170, now_y, sf)
        now_y = now_y + kan_yyy
        graphs.DrawString(dic("部分着色粒"), fontf, Brushes.Black, fir_x + 170, now_y, sf)
        now_y = now_y + kan_yyy
        graphs.DrawString(dic("胴割粒"), fontf, Brushes.Black, fir_x + 170, now_y, sf)

        ' Every font, pen and format created in this method is disposed before return. The
        ' Graphics is left to the print event.
        fontf.Dispose()
        pen1.Dispose()
        sf.Dispose()

        graphs = Nothing

    End Sub

End Class
