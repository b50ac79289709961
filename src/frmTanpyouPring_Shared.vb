' Draws a vertical bar chart onto a print page with its origin at (intX, intY), working in points
' and drawing upward by negating Y offsets, since page Y grows downward. The scale maximum comes
' from the data or from max_fixed. Gridline spacing is picked from that maximum, full scale maps
' to 85 points, and the plot area is 255 points wide. Bar labels alternate between two rows. On
' exit the page unit is set to millimetres, so later drawing on the same Graphics uses that unit.
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Partial Public Class frmTanpyouPring
    Inherits Form

    '*************************************************
    '     ※棒グラフ表示プロシージャ
    '         intX    描画起点（Ｘ軸）
    '         intY    描画起点（Ｙ軸)
    '         cd( , ) 表示データの配列
    '                 cd( 0 ,n) グラフ表示データ
    '                 cd( 1 ,n) 表示項目ラベル
    '                 cd( 2 ,0) 小数1桁表示=0 ,2桁表示=0以外
    '         max_fixed  グラフ最大値（0=自動、0以外=固定）
    '*************************************************
    Sub DrawBarChart(ByRef e As PrintPageEventArgs,
                      intX As Single, ByVal intY As Single,
                       ByVal cd As Double(,),
                        Optional ByVal max_fixed As Double = 0)

        Dim g As Graphics = e.Graphics
        Dim sft As New StringFormat()
        Dim x As Single, y As Single
        Dim val1 As Double
        Dim step1 As Double
        Dim str1 As String
        Dim X1 As Single, y1 As Single, X2 As Single, Y2 As Single, w As Single, h As Single
        Dim bx1 As Single, bx2 As Single
        Dim i As Double
        Dim fnt As Font
        Dim fnt_b As Font
        Dim pen1 As Pen

        g.PageUnit = GraphicsUnit.Point

        '------文字列の書式設定------- 
        sft.LineAlignment = StringAlignment.Near
        sft.Alignment = StringAlignment.Center

        '------文字のフォント設定------- 
        Dim fs As Single = 7
        Dim gcs As Integer = frmMainSokutei.Font.GdiCharSet

        fnt = New Font("ＭＳ Ｐゴシック", fs, FontStyle.Regular, GraphicsUnit.Point, CType(gcs, Byte), False)
        fnt_b = New Font("ＭＳ Ｐゴシック", fs, FontStyle.Bold, GraphicsUnit.Point, CType(gcs, Byte), False)

        '------グラフデータの最大値を求める------- 
        Dim en As Integer
        ' The last column is not plotted: if the second dimension's upper bound is 5, bars are
        ' drawn for columns 0 to 4.
        en = UBound(cd, 2) - 1          ' データポイント数

        If max_fixed = 0 Then
            For i = 0 To en
                ' val1 starts at 0, so data that is all zero or negative leaves the maximum at 0.
                If val1 < cd(0, i) Then val1 = cd(0, i)
            Next i
        Else
            val1 = max_fixed
        End If
        pen1 = New Pen(Color.Black)
        pen1.Width = 0.1             ' 罫線幅を決定
        pen1.DashStyle = Drawing2D.DashStyle.Dash
        '------主目盛りの間隔を決定------- 
        step1 = 1               ' デフォルトの単位を決定
        ' The thresholds are checked in ascending order, so the last one exceeded wins; for
        ' example, val1 = 45 gives step1 = 10, with gridlines at 10, 20, 30 and 40.
        If val1 > 10 Then step1 = 2
        If val1 > 30 Then step1 = 10
        If val1 > 60 Then step1 = 20
        If val1 > 300 Then step1 = 100
        If val1 > 600 Then step1 = 200
        If val1 > 3000 Then step1 = 2000
        If val1 > 30000 Then step1 = 20000
        ' Points per data unit, so that val1 maps to 85 points; val1 = 50 gives x = 1.7.
        If val1 = 0 Then x = 0 Else x = 85 / val1       ' 1単位を換算する倍数を求める

        For i = 0 To val1 Step step1
            ' 数値を出力
            X1 = -3 - fs / 2 * CStr(i).Length
            ' The label's top is raised by half the font size, which roughly centres it on its
            ' gridline.
            y1 = -(x * i + fs / 2)
            g.DrawString(CStr(i), fnt, Brushes.Black, intX + X1, intY + y1)
            '数値の出ているレベルに罫線を引く （ただし、原点 0 は除く）
            If i <> 0 Then y1 = -(x * i)
            ' No gridline is drawn at the origin or at the maximum itself.
            If i > 0 And i < val1 Then
                g.DrawLine(pen1, intX + 0, intY + y1, intX + 255, intY + y1)
            End If
        Next i

        pen1.Width = 1              ' 罫線幅を決定
        pen1.DashStyle = Drawing2D.DashStyle.Solid

        ' ============== 縦棒グラフ =================
        For i = 0 To en
            ' The flag in cd(2,0) chooses the label format for every bar, and the label text comes
            ' from row 1, not from the plotted value.
            If cd(2, 0) = 0 Then
                str1 = Format(cd(1, i), "0.0")
            Else
                str1 = Format(cd(1, i), "00")
            End If
            '----------１本の棒の座標を決定---
            bx1 = 4 + 245 / (en + 1) * i
            bx2 = 4 + 245 / (en + 1) * (i + 1) - 83 / Math.Max(en, 1)

            If cd(0, i) <> 0 Then
                ' Fraction of full scale; a bar at the maximum is 85 points tall.
                If val1 = 0 Then y = 0 Else y = cd(0, i) / val1                 ' 単位当たり高さを決定
                '----------長方形を描画（但し、０の場合は描画せず）----------
                X1 = bx1
                y1 = 0
                X2 = bx2
                Y2 = 1000 * y
                w = bx2 - bx1
                h = 85 * y
                ' The rectangle starts at -h so that it rises upward from the axis line.
                g.FillRectangle(Brushes.Red, intX + X1, intY + -h, w, h)        ' 塗りつぶし部分
                g.DrawRectangle(pen1, intX + X1, intY + -h, w, h)        ' 外枠

            End If
            ' グラフタイトル出力（偶数が上段／奇数が下段）
            If i Mod 2 = 0 Then
                ' 偶数＝上段
                X1 = bx1 + ((bx2 - bx1) / 2) + 0.2
                y1 = 1
                g.DrawString(str1, fnt_b, Brushes.Black, intX + X1, intY + y1, sft)
            Else
                ' 奇数＝下段
                X1 = bx1 + ((bx2 - bx1) / 2) + 0.2
                y1 = 7
                g.DrawString(str1, fnt_b, Brushes.Blue, intX + X1, intY + y1, sft)
                ' A leader line joins each lower-row label back up to the axis.
                g.DrawLine(pen1, intX + X1, intY + 0, intX + X1, intY + y1)
            End If
        Next i

        pen1.Width = 1                              ' 罫線幅を決定
        g.DrawLine(pen1, intX + 0, intY + 0, intX + 255, intY + 0)
        pen1.Width = 2
        ' The vertical axis is 87 points tall, slightly above the 85-point full scale.
        g.DrawLine(pen1, intX + 0, intY + 0, intX + 0, intY + -87)


        pen1.Dispose()
        fnt.Dispose()
        fnt_b.Dispose()

        g.PageUnit = GraphicsUnit.Millimeter
        g = Nothing
    End Sub

End Class
