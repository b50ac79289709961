Imports System.Data.OleDb
Imports System.Runtime.InteropServices

Partial Public Class frmTanpyouPring2
    Inherits System.Windows.Forms.Form

#Region "グラフ関数"
    '* ***************************************************************
    '* 機能   :棒グラフを作成する
    '* 引数   :e     印刷イベント
    '*       :intX  X軸位置
    '*       :intY  Y軸位置
    '*       :cd 表示データ(2次元)
    '*       :max_fixed グラフの最大値(0の場合はデータの最大値)
    '* 戻り値 :なし
    '* ***************************************************************
    Private Sub DrawBarChart2(ByRef e As System.Drawing.Printing.PrintPageEventArgs, _
                                   ByVal intX As Single, _
                                   ByVal intY As Single, _
                                    ByVal cd(,) As Double, Optional ByVal max_fixed As Double = 0)
        Dim k As Double
        Dim sf As New StringFormat()
        Dim gr As System.Drawing.Graphics = e.Graphics
        ' All chart coordinates below are in points, with (intX, intY) as the origin where the
        ' axes cross, so heights are drawn upward as negative Y offsets.
        gr.PageUnit = GraphicsUnit.Point
        sf.LineAlignment = StringAlignment.Near
        sf.Alignment = StringAlignment.Center
        Dim f_size As Single = 7
        ''GDIの文字セット　レベル
        Dim nGdiCharset As Integer = frmMainSokutei.Font.GdiCharSet
        ''descriptionフォントの準備
        Dim p_Font As New Font("ＭＳ Ｐゴシック", f_size, FontStyle.Regular, GraphicsUnit.Point, CType(nGdiCharset, Byte), False)
        Dim s_Font As New Font("ＭＳ Ｐゴシック", f_size, FontStyle.Bold, GraphicsUnit.Point, CType(nGdiCharset, Byte), False)
        Dim max As Double = 0

        ' Row 0 of cd holds bar values, row 1 the labels under the bars and cd(2, 0) picks the
        ' label format; the last column of cd is not plotted.
        Dim row_max As Integer = UBound(cd, 2) - 1
        ' When no fixed maximum is given, the largest value in row 0 is used, starting from 0, so
        ' all-negative data gives a maximum of 0.
        If max_fixed = 0 Then
            For k = 0 To row_max
                If max < cd(0, k) Then max = cd(0, k)
            Next
        Else
            max = max_fixed
        End If


        '補助線用のペンを生成
        Dim pn As New Pen(Color.Black)
        pn.Width = 0.1
        pn.DashStyle = Drawing2D.DashStyle.Dash

        Dim max2 As Double

        ' Tick spacing grows with the maximum; for example a maximum of 45 gives a step of 10 and
        ' ticks at 0, 10, 20, 30 and 40.
        max2 = 1
        If max > 10 Then max2 = 2
        If max > 30 Then max2 = 10
        If max > 60 Then max2 = 20
        If max > 300 Then max2 = 100
        If max > 600 Then max2 = 200
        If max > 3000 Then max2 = 2000
        If max > 30000 Then max2 = 20000

        Dim r_rate As Single
        If max = 0 Then
            r_rate = 0
        Else
            ' The maximum always maps to 85 points of height.
            r_rate = 85 / max
        End If

        ''数値表示
        For k = 0 To max Step max2
            ' Each label is roughly right-aligned by treating every character as half the font
            ' size wide, so "20" starts 10 points left of the axis.
            Dim x As Single = -3 - f_size / 2 * (CStr(k)).Length
            Dim y As Single = -(r_rate * k + f_size / 2)
            gr.DrawString(CStr(k), p_Font, Brushes.Black, intX + x, intY + y) ''文字列と座標を指定して描画
            ' The label is shifted down by half the font size to centre it on its tick, but the
            ' gridline uses the exact tick height.
            If k <> 0 Then y = -(r_rate * k)
            '' Y軸補助線
            If k > 0 And k < max Then
                gr.DrawLine(pn, intX + 0, intY + y, intX + 255, intY + y) ''補助線
            End If

        Next k

        pn.Width = 1
        pn.DashStyle = Drawing2D.DashStyle.Solid

        ''棒グラフ部分
        Dim s As String
        For k = 0 To row_max
            ' A zero in cd(2, 0) shows labels with one decimal place; any other value shows
            ' two-digit integers.
            If cd(2, 0) = 0 Then
                s = Format$(cd(1, k), "0.0")
            Else
                s = Format$(cd(1, k), "00")
            End If

            Dim x As Single = 4 + 245 / (row_max + 1) * k
            ' Each column gets an equal share of 245 points, and the bar ends 83 / row_max points
            ' before the next slot to leave a gap.
            Dim r_x As Single = 4 + 245 / (row_max + 1) * (k + 1) - 83 / row_max
            Dim y As Single

            ' Zero values draw no bar, only their label.
            If cd(0, k) <> 0 Then
                Dim r_y As Single
                If max = 0 Then
                    r_y = 0
                Else
                    r_y = cd(0, k) / max
                End If
                Dim h1 As Single = 85 * r_y
                Dim h2 As Single = 1000 * r_y
                Dim w As Single = r_x - x
                gr.FillRectangle(Brushes.Red, intX + x, intY + -h1, w, h1)
                gr.DrawRectangle(pn, intX + x, intY + -h1, w, h1)
            End If

            ' Labels alternate between two rows, black at 1 point and blue at 7 points below the
            ' axis with a tick line, so neighbouring labels do not overlap.
            If k Mod 2 = 0 Then
                x = x + (r_x - x) / 2 + 0.2
                y = 1
                gr.DrawString(s, s_Font, Brushes.Black, intX + x, intY + y, sf)
            Else
                x = x + (r_x - x) / 2 + 0.2
                y = 7
                gr.DrawString(s, s_Font, Brushes.Blue, intX + x, intY + y, sf)
                gr.DrawLine(pn, intX + x, intY + 0, intX + x, intY + y)
            End If
        Next k

        pn.Width = 1
        ' The axes are drawn last so they lie over the bars.
        gr.DrawLine(pn, intX + 0, intY + 0, intX + 255, intY + 0) ''X軸
        pn.Width = 2
        gr.DrawLine(pn, intX + 0, intY + 0, intX + 0, intY + -87) ''Y軸

        pn.Dispose()

        p_Font.Dispose()
        s_Font.Dispose()
        ' The page unit is set back to millimetres so drawing after this call is in millimetres
        ' again.
        gr.PageUnit = GraphicsUnit.Millimeter
        gr = Nothing

    End Sub
#End Region
End Class
