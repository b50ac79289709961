' Prints grain-analysis result tables onto a print page, taking every figure from a
' Class_Dictionary looked up by Japanese category keys. B_Tyubun2 draws a six-row table with a
' label column and three boxed value columns (weight ratio, count ratio, count), then a separator
' line, the measured-count row and, when several runs were averaged, an averaging note. B_Syobun2
' draws a more detailed table in two blocks: ten rows at the upper left and three rows shifted
' right by w0 and down by y0. Each method builds its own fonts, pen and string formats from the
' page's Graphics and disposes them before returning, so neither depends on the other or on call
' order. All coordinates are plain numbers in whatever page unit the print Graphics is using.
Option Explicit On
Imports System.Drawing.Printing
Imports GrapeCity.Win.Editors
Imports zxing

Partial Public Class frmTanpyouPring2
    Inherits System.Windows.Forms.Form

    '分析表の印刷　中分析（Mode1,2)
    Private Sub B_Tyubun2(ByRef e As System.Drawing.Printing.PrintPageEventArgs, ByRef dic As Class_Dictionary)

        'objGraphicsの作成

        '2段表（上段)
        Dim SR_k As New Font("ＭＳ ゴシック", 15, FontStyle.Bold, GraphicsUnit.Point)
        ' The 14pt bold font is used only for the 測定粒数 label, one point smaller than the other
        ' text.
        Dim SR_k3 As New Font("ＭＳ ゴシック", 14, FontStyle.Bold, GraphicsUnit.Point)

        'オブジェクト
        Dim objLeft As StringFormat
        ' All three formats are configured below before any text is drawn.
        Dim objRight As StringFormat = New StringFormat
        Dim objCenter As StringFormat

        objLeft = New StringFormat()
        objCenter = New StringFormat()

        '２段目、３段目の座標と幅、高さ
        Dim y0, h0 As Single

        ' The Graphics belongs to the print event; at the end only the local reference is cleared,
        ' and the Graphics itself is not disposed here.
        Dim objGraphics As Graphics = e.Graphics
        Dim objPenB As Pen
        objPenB = New System.Drawing.Pen(Color.Black)
        ' A 0.1 width in page units gives hairline cell borders.
        objPenB.Width = 0.1

        ' y0 is the header row top and h0 the row pitch; the first data row lies one pitch lower.
        y0 = 35
        h0 = 7.5

        '#3746  dicはclass_dictionaryになりました1:(mode_bunseki* class --> mode_bunseki*1 dic転記をやりく集約

        '2段表（上段)
        objLeft.Alignment = StringAlignment.Near
        objLeft.LineAlignment = StringAlignment.Center
        objRight.Alignment = StringAlignment.Far
        objRight.LineAlignment = StringAlignment.Center
        objCenter.Alignment = StringAlignment.Center
        objCenter.LineAlignment = StringAlignment.Center

        'オブジェクト
        Dim Rec1 As Rectangle
        Dim rec2 As Rectangle
        Dim rec3 As Rectangle
        Dim rec4 As Rectangle


        ' Rectangle takes Integers, so the Single arguments are rounded half-to-even: y0 + h0 =
        ' 42.5 becomes 42 and h0 = 7.5 becomes height 8. Rec1 skips the header row because the
        ' label column has no header.
        Rec1 = New System.Drawing.Rectangle(86, y0 + h0, 25, h0)
        rec2 = New System.Drawing.Rectangle(111, y0, 25, h0)
        rec3 = New System.Drawing.Rectangle(136, y0, 25, h0)
        rec4 = New System.Drawing.Rectangle(161, y0, 25, h0)

        ' 表の描画
        '１列目

        objGraphics.DrawString("整粒", SR_k, Brushes.Black, Rec1, objLeft)
        Rec1.Y = Rec1.Y + h0
        objGraphics.DrawString("未熟粒", SR_k, Brushes.Black, Rec1, objLeft)
        Rec1.Y = Rec1.Y + h0
        objGraphics.DrawString("被害粒", SR_k, Brushes.Black, Rec1, objLeft)
        Rec1.Y = Rec1.Y + h0
        objGraphics.DrawString("死米", SR_k, Brushes.Black, Rec1, objLeft)
        Rec1.Y = Rec1.Y + h0
        objGraphics.DrawString("着色粒", SR_k, Brushes.Black, Rec1, objLeft)
        Rec1.Y = Rec1.Y + h0
        objGraphics.DrawString("胴割粒", SR_k, Brushes.Black, Rec1, objLeft)
        Rec1.Y = Rec1.Y + h0

        objGraphics.DrawString("重量比率", SR_k, Brushes.Black, rec2, objCenter)
        rec2.Y = rec2.Y + h0
        ' Values are drawn exactly as the dictionary returns them, right-aligned, with no number
        ' formatting here. The text is drawn first, then the box over the same rectangle, then the
        ' rectangle moves down one row.
        objGraphics.DrawString(dic("中整粒重比"), SR_k, Brushes.Black, rec2, objRight) '2015/10/08追加
        objGraphics.DrawRectangle(objPenB, rec2)
        ' rec2 starts at the header (35), so its first step is 35+7.5=42.5→42. The data cells line
        ' up with Rec1 at 42, 50, …, 82.
        rec2.Y = rec2.Y + h0
        objGraphics.DrawString(dic("中未熟粒重比"), SR_k, Brushes.Black, rec2, objRight)
        objGraphics.DrawRectangle(objPenB, rec2)
        rec2.Y = rec2.Y + h0
        objGraphics.DrawString(dic("中被害粒重比"), SR_k, Brushes.Black, rec2, objRight)
        objGraphics.DrawRectangle(objPenB, rec2)
        rec2.Y = rec2.Y + h0
        objGraphics.DrawString(dic("中死米重比"), SR_k, Brushes.Black, rec2, objRight)
        objGraphics.DrawRectangle(objPenB, rec2)
        rec2.Y = rec2.Y + h0
        objGraphics.DrawString(dic("中着色粒重比"), SR_k, Brushes.Black, rec2, objRight)
        objGraphics.DrawRectangle(objPenB, rec2)
        rec2.Y = rec2.Y + h0
        objGraphics.DrawString(dic("中胴割粒重比"), SR_k, Brushes.Black, rec2, objRight)
        objGraphics.DrawRectangle(objPenB, rec2)
        rec2.Y = rec2.Y + h0

        objGraphics.DrawString("粒数比率", SR_k, Brushes.Black, rec3, objCenter)
        rec3.Y = rec3.Y + h0
        objGraphics.DrawString(dic("中整粒粒比"), SR_k, Brushes.Black, rec3, objRight)
        objGraphics.DrawRectangle(objPenB, rec3)
        rec3.Y = rec3.Y + h0
        objGraphics.DrawString(dic("中未熟粒粒比"), SR_k, Brushes.Black, rec3, objRight)
        objGraphics.DrawRectangle(objPenB, rec3)
        rec3.Y = rec3.Y + h0
        objGraphics.DrawString(dic("中被害粒粒比"), SR_k, Brushes.Black, rec3, objRight)
        objGraphics.DrawRectangle(objPenB, rec3)
        rec3.Y = rec3.Y + h0
        objGraphics.DrawString(dic("中死米粒比"), SR_k, Brushes.Black, rec3, objRight)
        objGraphics.DrawRectangle(objPenB, rec3)
        rec3.Y = rec3.Y + h0
        objGraphics.DrawString(dic("中着色粒粒比"), SR_k, Brushes.Black, rec3, objRight)
        objGraphics.DrawRectangle(objPenB, rec3)
        rec3.Y = rec3.Y + h0
        objGraphics.DrawString(dic("中胴割粒粒比"), SR_k, Brushes.Black, rec3, objRight)
        objGraphics.DrawRectangle(objPenB, rec3)
        ' Step 1.5 rows past the last cell (82+11.25→93), because rec3 is reused below as the
        ' rectangle for the 測定粒数 label.
        rec3.Y = rec3.Y + h0 * 1.5

        objGraphics.DrawString("粒　数", SR_k, Brushes.Black, rec4, objCenter)
        rec4.Y = rec4.Y + h0
        objGraphics.DrawString(dic("中整粒"), SR_k, Brushes.Black, rec4, objRight)
        objGraphics.DrawRectangle(objPenB, rec4)
        rec4.Y = rec4.Y + h0
        objGraphics.DrawString(dic("中未熟粒"), SR_k, Brushes.Black, rec4, objRight)
        objGraphics.DrawRectangle(objPenB, rec4)
        rec4.Y = rec4.Y + h0
        objGraphics.DrawString(dic("中被害粒"), SR_k, Brushes.Black, rec4, objRight)
        objGraphics.DrawRectangle(objPenB, rec4)
        rec4.Y = rec4.Y + h0
        objGraphics.DrawString(dic("中死米"), SR_k, Brushes.Black, rec4, objRight)
        objGraphics.DrawRectangle(objPenB, rec4)
        rec4.Y = rec4.Y + h0
        objGraphics.DrawString(dic("中着色粒"), SR_k, Brushes.Black, rec4, objRight)
        objGraphics.DrawRectangle(objPenB, rec4)
        rec4.Y = rec4.Y + h0
        objGraphics.DrawString(dic("中胴割粒"), SR_k, Brushes.Black, rec4, objRight)
        objGraphics.DrawRectangle(objPenB, rec4)

        ''測定粒数
        rec4.Y = rec4.Y + h0 * 1.25
        ' The separator spans x 85 to 190, across all four columns.
        objGraphics.DrawLine(objPenB, 85, rec4.Y, 190, rec4.Y)

        rec4.Y = rec4.Y + h0 * 0.25

        ' The label is drawn in rec3 (x 136), left-aligned, so it sits just left of the boxed
        ' count in rec4.
        objGraphics.DrawString("測定粒数", SR_k3, Brushes.Black, rec3, objLeft)
        objGraphics.DrawRectangle(objPenB, rec4)

        ' This value goes in the boxed rec4 cell (x 161); unlike the table rows, the box was drawn
        ' before the text.
        objGraphics.DrawString(dic("測定粒数"), SR_k, Brushes.Black, rec4, objRight)


        ' CInt raises an exception if the stored text is not numeric. The note appears only when
        ' more than one run was averaged.
        If CInt(dic("現平均回数")) > 1 Then
            ' Moving rec4 to the label column's x keeps its Y. Right alignment makes the note end
            ' at x 111, e.g. "3 回平均".
            rec4.X = 86
            objGraphics.DrawString(dic("現平均回数") & " 回平均", SR_k, Brushes.Black, rec4, objRight)

        End If

        objGraphics = Nothing
        ' Everything created in this method is released here; the Graphics is left to the print
        ' event.
        SR_k.Dispose()
        SR_k3.Dispose()
        objLeft.Dispose()
        objRight.Dispose()
        objCenter.Dispose()
        objPenB.Dispose()

    End Sub

    '分析表の印刷　詳細分析（Mode1,2)
    Private Sub B_Syobun2(ByRef e As System.Drawing.Printing.PrintPageEventArgs, ByRef dic As Class_Dictionary)

        'objGraphicsの作成
        Dim sr_k As New Font("ＭＳ ゴシック", 18, FontStyle.Bold, GraphicsUnit.Point)

        'オブジェクト
        Dim objGraphics As Graphics = e.Graphics

        Dim objPenB As Pen
        objPenB = New System.Drawing.Pen(Color.Black)
        objPenB.Width = 0.1

        'objGraphicsの作成
        sr_k.Dispose()
        sr_k = New Font("ＭＳ ゴシック", 12, FontStyle.Regular, GraphicsUnit.Point)
        ' Labels and headers use the point overload with no format, so their point is the text's
        ' top-left corner; only the values use this format.
        Dim objRight As StringFormat = New StringFormat

        Dim w0, y0, y1, h, h1_2 As Single

        Dim x, y As Integer

        Dim Wy As Single

        '詳細1
        y0 = 48
        ' w0 and y0 shift the second block right by 100 and down by 48 relative to the first; h is
        ' the Y base for the first data row and h1_2 the row pitch.
        w0 = 100
        h = 38.5
        y1 = 5
        h1_2 = 7

        objGraphics.DrawString("重量比率", sr_k, Brushes.Black, 118, 31.5)
        objGraphics.DrawString("粒数比率", sr_k, Brushes.Black, 138, 31.5)
        objGraphics.DrawString("粒　数", sr_k, Brushes.Black, 160, 31.5)

        ' The second block's headers are placed relative to the first, for example x 100+113=213,
        ' y 48+31.5=79.5.
        objGraphics.DrawString("重量比率", sr_k, Brushes.Black, w0 + 113, y0 + 31.5)
        objGraphics.DrawString("粒数比率", sr_k, Brushes.Black, w0 + 133, y0 + 31.5)
        objGraphics.DrawString("粒　数", sr_k, Brushes.Black, w0 + 154, y0 + 31.5)

        ' Label text tops run 38, 45, …, 101 for the ten rows of the first block.
        Wy = h - 0.5
        objGraphics.DrawString("整粒", sr_k, Brushes.Black, 88, Wy)
        Wy = Wy + h1_2
        objGraphics.DrawString("乳白粒", sr_k, Brushes.Black, 88, Wy)
        Wy = Wy + h1_2
        objGraphics.DrawString("基部未熟粒", sr_k, Brushes.Black, 88, Wy)
        Wy = Wy + h1_2
        objGraphics.DrawString("背腹白粒", sr_k, Brushes.Black, 88, Wy)
        Wy = Wy + h1_2
        objGraphics.DrawString("青未熟粒", sr_k, Brushes.Black, 88, Wy)
        Wy = Wy + h1_2
        objGraphics.DrawString("その他未熟粒", sr_k, Brushes.Black, 88, Wy)
        Wy = Wy + h1_2
        objGraphics.DrawString("砕粒", sr_k, Brushes.Black, 88, Wy)
        Wy = Wy + h1_2
        objGraphics.DrawString("その他被害粒", sr_k, Brushes.Black, 88, Wy)
        Wy = Wy + h1_2
        objGraphics.DrawString("青死米", sr_k, Brushes.Black, 88, Wy)
        Wy = Wy + h1_2
        objGraphics.DrawString("白死米", sr_k, Brushes.Black, 88, Wy)
        Wy = Wy + h1_2
        '
        Wy = y0 + h - 0.5
        objGraphics.DrawString("全面着色粒", sr_k, Brushes.Black, w0 + 88, Wy)
        Wy = Wy + h1_2
        objGraphics.DrawString("部分着色粒", sr_k, Brushes.Black, w0 + 88, Wy)
        Wy = Wy + h1_2
        objGraphics.DrawString("胴割粒", sr_k, Brushes.Black, w0 + 88, Wy)
        Wy = Wy + h1_2

        '---------------------------------------------------------------
        For x = 0 To 9
            ' Box tops are h-2+7·x = 36.5, 43.5, …, 99.5, so each box starts 1.5 above its text
            ' top. The three columns start at x 117, 137 and 157, each 20 wide.
            objGraphics.DrawRectangle(objPenB, 117, h - 2 + h1_2 * x, 20, h1_2)
            objGraphics.DrawRectangle(objPenB, 137, h - 2 + h1_2 * x, 20, h1_2)
            objGraphics.DrawRectangle(objPenB, 157, h - 2 + h1_2 * x, 20, h1_2)
        Next

        For y = 0 To 2
            ' Second block boxes are at x 212, 232 and 252, with tops from 84.5 in steps of 7.
            objGraphics.DrawRectangle(objPenB, w0 + 112, y0 + h - 2 + h1_2 * y, 20, h1_2)
            objGraphics.DrawRectangle(objPenB, w0 + 132, y0 + h - 2 + h1_2 * y, 20, h1_2)
            objGraphics.DrawRectangle(objPenB, w0 + 152, y0 + h - 2 + h1_2 * y, 20, h1_2)
        Next

        '---------------------------------------------------------------


        '詳細2
        objRight.Alignment = StringAlignment.Far
        ' With the point overload, Far makes the given x the text's right edge and Near makes the
        ' given Y its top. This is how the values are right-aligned inside the boxes.
        objRight.LineAlignment = StringAlignment.Near

        Wy = h - 0.5
        ' Weight-ratio values end at x 135, 2 units inside the box edge at 137; likewise 155 and
        ' 175 for the next columns.
        objGraphics.DrawString(dic("整粒重比"), sr_k, Brushes.Black, 135, Wy, objRight)
        Wy = Wy + h1_2
        objGraphics.DrawString(dic("乳白粒重比"), sr_k, Brushes.Black, 135, Wy, objRight)
        Wy = Wy + h1_2
        objGraphics.DrawString(dic("基部未熟粒重比"), sr_k, Brushes.Black, 135, Wy, objRight)
        Wy = Wy + h1_2
        objGraphics.DrawString(dic("背腹白粒重比"), sr_k, Brushes.Black, 135, Wy, objRight)
        Wy = Wy + h1_2
        objGraphics.DrawString(dic("青未熟粒重比"), sr_k, Brushes.Black, 135, Wy, objRight)
        Wy = Wy + h1_2
        objGraphics.DrawString(dic("その他未熟粒重比"), sr_k, Brushes.Black, 135, Wy, objRight)
        Wy = Wy + h1_2
        objGraphics.DrawString(dic("砕粒重比"), sr_k, Brushes.Black, 135, Wy, objRight)
        Wy = Wy + h1_2
        objGraphics.DrawString(dic("その他被害粒重比"), sr_k, Brushes.Black, 135, Wy, objRight)
        Wy = Wy + h1_2
        objGraphics.DrawString(dic("青死米重比"), sr_k, Brushes.Black, 135, Wy, objRight)
        Wy = Wy + h1_2
        objGraphics.DrawString(dic("白死米重比"), sr_k, Brushes.Black, 135, Wy, objRight)
        Wy = Wy + h1_2
        '
        Wy = h + y0 - 0.5
        ' Second block values end at x 230, 250 and 270, each 2 units inside box edges at 232, 252
        ' and 272.
        objGraphics.DrawString(dic("全面着色粒重比"), sr_k, Brushes.Black, w0 + 130, Wy, objRight)
        Wy = Wy + h1_2
        objGraphics.DrawString(dic("部分着色粒重比"), sr_k, Brushes.Black, w0 + 130, Wy, objRight)
        Wy = Wy + h1_2
        objGraphics.DrawString(dic("胴割粒重比"), sr_k, Brushes.Black, w0 + 130, Wy, objRight)

        ' Wy is reset for each column, so each column walks the same ten row positions as the
        ' labels.
        Wy = h - 0.5
        objGraphics.DrawString(dic("整粒粒比"), sr_k, Brushes.Black, 155, Wy, objRight)
        Wy = Wy + h1_2
        objGraphics.DrawString(dic("乳白粒粒比"), sr_k, Brushes.Black, 155, Wy, objRight)
        Wy = Wy + h1_2
        objGraphics.DrawString(dic("基部未熟粒粒比"), sr_k, Brushes.Black, 155, Wy, objRight)
        Wy = Wy + h1_2
        objGraphics.DrawString(dic("背腹白粒粒比"), sr_k, Brushes.Black, 155, Wy, objRight)
        Wy = Wy + h1_2
        objGraphics.DrawString(dic("青未熟粒粒比"), sr_k, Brushes.Black, 155, Wy, objRight)
        Wy = Wy + h1_2
        objGraphics.DrawString(dic("その他未熟粒粒比"), sr_k, Brushes.Black, 155, Wy, objRight)
        Wy = Wy + h1_2
        objGraphics.DrawString(dic("砕粒粒比"), sr_k, Brushes.Black, 155, Wy, objRight)
        Wy = Wy + h1_2
        objGraphics.DrawString(dic("その他被害粒粒比"), sr_k, Brushes.Black, 155, Wy, objRight)
        Wy = Wy + h1_2
        objGraphics.DrawString(dic("青死米粒比"), sr_k, Brushes.Black, 155, Wy, objRight)
        Wy = Wy + h1_2
        objGraphics.DrawString(dic("白死米粒比"), sr_k, Brushes.Black, 155, Wy, objRight)
        Wy = Wy + h1_2
        '
        Wy = h + y0 - 0.5
        objGraphics.DrawString(dic("全面着色粒粒比"), sr_k, Brushes.Black, w0 + 150, Wy, objRight)
        Wy = Wy + h1_2
        objGraphics.DrawString(dic("部分着色粒粒比"), sr_k, Brushes.Black, w0 + 150, Wy, objRight)
        Wy = Wy + h1_2
        objGraphics.DrawString(dic("胴割粒粒比"), sr_k, Brushes.Black, w0 + 150, Wy, objRight)

        ' The count column uses the plain category keys, without the 重比 or 粒比 suffix.
        Wy = h - 0.5
        objGraphics.DrawString(dic("整粒"), sr_k, Brushes.Black, 175, Wy, objRight)
        Wy = Wy + h1_2
        objGraphics.DrawString(dic("乳白粒"), sr_k, Brushes.Black, 175, Wy, objRight)
        Wy = Wy + h1_2
        objGraphics.DrawString(dic("基部未熟粒"), sr_k, Brushes.Black, 175, Wy, objRight)
        Wy = Wy + h1_2
        objGraphics.DrawString(dic("背腹白粒"), sr_k, Brushes.Black, 175, Wy, objRight)
        Wy = Wy + h1_2
        objGraphics.DrawString(dic("青未熟粒"), sr_k, Brushes.Black, 175, Wy, objRight)
        Wy = Wy + h1_2
        objGraphics.DrawString(dic("その他未熟粒"), sr_k, Brushes.Black, 175, Wy, objRight)
        Wy = Wy + h1_2
        objGraphics.DrawString(dic("砕粒"), sr_k, Brushes.Black, 175, Wy, objRight)
        Wy = Wy + h1_2
        objGraphics.DrawString(dic("その他被害粒"), sr_k, Brushes.Black, 175, Wy, objRight)
        Wy = Wy + h1_2
        objGraphics.DrawString(dic("青死米"), sr_k, Brushes.Black, 175, Wy, objRight)
        Wy = Wy + h1_2
        objGraphics.DrawString(dic("白死米"), sr_k, Brushes.Black, 175, Wy, objRight)
        '
        Wy = h + y0 - 0.5
        objGraphics.DrawString(dic("全面着色粒"), sr_k, Brushes.Black, w0 + 170, Wy, objRight)
        Wy = Wy + h1_2
        objGraphics.DrawString(dic("部分着色粒"), sr_k, Brushes.Black, w0 + 170, Wy, objRight)
        Wy = Wy + h1_2
        objGraphics.DrawString(dic("胴割粒"), sr_k, Brushes.Black, w0 + 170, Wy, objRight)

        ' The font, format and pen created in this method are released; the Graphics reference is
        ' only cleared.
        objGraphics = Nothing
        sr_k.Dispose()
        objRight.Dispose()
        objPenB.Dispose()

    End Sub

End Class
