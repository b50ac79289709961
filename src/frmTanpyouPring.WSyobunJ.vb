' Draws four single-sheet print layouts onto the Graphics of a PrintPageEventArgs, one Sub per
' layout, each called with the page event and a Class_Dictionary of measured values. Each Sub
' paints fixed captions, outlines table cells with thin pens, then looks values up by Japanese key
' and draws them right-aligned inside those cells. None of the Subs reads or writes form state.
' Every position is a hard-coded number in whatever page unit the caller set on the Graphics, so a
' row's label, boxes and values line up only because they share the same y arithmetic. Option
' Strict Off lets whatever dic(...) returns go straight into DrawString, CInt and & without
' explicit casts.
Option Strict Off
Option Explicit On

Imports FarPoint.Win
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports System.Drawing.Printing
Imports System.Drawing
Imports System.Drawing.Drawing2D

Partial Public Class frmTanpyouPring
    Inherits System.Windows.Forms.Form

    '単票印刷 小分 
    Public Sub W_Syobun(ByRef e As PrintPageEventArgs, ByRef dic As Class_Dictionary)

        ' Lays out two grids side by side: a ten-row left grid and a two-row right grid. Both have
        ' weight-ratio, particle-ratio and count columns. The right grid reuses the left grid's
        ' geometry shifted by x and y.
        Dim objWordFont As New Font("ＭＳ ゴシック", 18, FontStyle.Bold, GraphicsUnit.Point)
        Dim objPen As Pen
        Dim objStringFormat As New StringFormat

        Dim x As Single
        Dim y As Single
        Dim w1 As Single
        Dim w2 As Single
        Dim h1 As Single
        Dim h2 As Single
        Dim row As Integer
        Dim col As Integer

        With e.Graphics

            objPen = New Pen(Color.Black)
            objPen.Width = 0.1

            ' The 18-point bold font made at declaration is released here and replaced, so every
            ' string in this Sub uses the 12-point regular font, which is released at the end.
            objWordFont.Dispose()
            objWordFont = New Font("ＭＳ ゴシック", 12, FontStyle.Regular, GraphicsUnit.Point)

            ' x and y offset the right grid from the left one; h1 is the reference top of the
            ' first row and h2 the row pitch. With y = 56 the right grid's headers land at 31.5 +
            ' 56 = 87.5.
            x = 100
            y = 56
            h1 = 38.5
            w1 = 5
            h2 = 7

            ' Headers sit above the left grid's columns, which start at 117, 137 and 157.
            .DrawString("重量比率", objWordFont, Brushes.Black, 118, 31.5)
            .DrawString("粒数比率", objWordFont, Brushes.Black, 138, 31.5)
            .DrawString("粒　数", objWordFont, Brushes.Black, 160, 31.5)

            ' The right grid's columns start at x + 112 = 212, so its headers use offsets
            ' 113/133/154 instead of adding x to 118/138/160.
            .DrawString("重量比率", objWordFont, Brushes.Black, x + 113, y + 31.5)
            .DrawString("粒数比率", objWordFont, Brushes.Black, x + 133, y + 31.5)
            .DrawString("粒　数", objWordFont, Brushes.Black, x + 154, y + 31.5)


            ' Labels start 0.5 above h1, at 38, and step down by h2. This order must match the ten
            ' value sequences and the ten boxes drawn below, because nothing links them but the
            ' shared start and pitch.
            w2 = h1 - 0.5
            .DrawString("完全粒", objWordFont, Brushes.Black, 88, w2)
            w2 = w2 + h2
            .DrawString("胴割粒", objWordFont, Brushes.Black, 88, w2)
            w2 = w2 + h2
            .DrawString("全面着色粒", objWordFont, Brushes.Black, 88, w2)
            w2 = w2 + h2
            .DrawString("部分着色粒", objWordFont, Brushes.Black, 88, w2)
            w2 = w2 + h2
            .DrawString("損傷粒", objWordFont, Brushes.Black, 88, w2)
            w2 = w2 + h2
            .DrawString("その他被害粒", objWordFont, Brushes.Black, 88, w2)
            w2 = w2 + h2
            .DrawString("砕粒", objWordFont, Brushes.Black, 88, w2)
            w2 = w2 + h2
            .DrawString("全粉状質粒", objWordFont, Brushes.Black, 88, w2)
            w2 = w2 + h2
            .DrawString("半粉状質粒", objWordFont, Brushes.Black, 88, w2)
            w2 = w2 + h2
            .DrawString("背腹白粒", objWordFont, Brushes.Black, 88, w2)
            w2 = w2 + h2

            ' Right-grid labels start at y + h1 - 0.5 = 94, at x = 200.
            w2 = y + h1 - 0.5
            .DrawString("異種", objWordFont, Brushes.Black, x + 100, w2)
            w2 = w2 + h2
            .DrawString("異物", objWordFont, Brushes.Black, x + 100, w2)
            w2 = w2 + h2

            ' Each box starts 2 above h1, at 36.5 + 7 × row, so text drawn at 38 + 7 × row sits
            ' 1.5 inside the top edge. For example, row 3 spans 57.5 to 64.5 and its text is at
            ' 59. Columns are 20 wide and abut at 117, 137, 157 and 177.
            For row = 0 To 9
                '重量比率
                .DrawRectangle(objPen, 117, h1 - 2 + h2 * row, 20, h2)
                '粒数比率
                .DrawRectangle(objPen, 137, h1 - 2 + h2 * row, 20, h2)
                '粒　数
                .DrawRectangle(objPen, 157, h1 - 2 + h2 * row, 20, h2)
            Next

            ' This loop builds the two right-grid rows at y + h1 - 2 = 92.5 and 99.5, with columns
            ' starting at 212, 232 and 252.
            For col = 0 To 1
                '重量比率
                .DrawRectangle(objPen, x + 112, y + h1 - 2 + h2 * col, 20, h2)
                '粒数比率
                .DrawRectangle(objPen, x + 132, y + h1 - 2 + h2 * col, 20, h2)
                '粒　数
                .DrawRectangle(objPen, x + 152, y + h1 - 2 + h2 * col, 20, h2)
            Next

            ' Far alignment makes the x given to DrawString the right edge of the text, so numbers
            ' sit flush right. Near keeps y as the text top, matching the label rows.
            objStringFormat.Alignment = StringAlignment.Far
            objStringFormat.LineAlignment = StringAlignment.Near

            ' Weight ratios end at 135, 2 inside the right edge of the 117–137 column. Each key's
            ' row comes only from its place in this sequence.
            w2 = h1 - 0.5
            .DrawString(dic("完全粒重比"), objWordFont, Brushes.Black, 135, w2, objStringFormat)
            w2 = w2 + h2
            .DrawString(dic("胴割粒重比"), objWordFont, Brushes.Black, 135, w2, objStringFormat)
            w2 = w2 + h2
            .DrawString(dic("全面着色粒重比"), objWordFont, Brushes.Black, 135, w2, objStringFormat)
            w2 = w2 + h2
            .DrawString(dic("部分着色粒重比"), objWordFont, Brushes.Black, 135, w2, objStringFormat)
            w2 = w2 + h2
            .DrawString(dic("損傷粒重比"), objWordFont, Brushes.Black, 135, w2, objStringFormat)
            w2 = w2 + h2
            .DrawString(dic("その他被害粒重比"), objWordFont, Brushes.Black, 135, w2, objStringFormat)
            w2 = w2 + h2
            .DrawString(dic("砕粒重比"), objWordFont, Brushes.Black, 135, w2, objStringFormat)
            w2 = w2 + h2
            .DrawString(dic("全粉状質粒重比"), objWordFont, Brushes.Black, 135, w2, objStringFormat)
            w2 = w2 + h2
            .DrawString(dic("半粉状質粒重比"), objWordFont, Brushes.Black, 135, w2, objStringFormat)
            w2 = w2 + h2
            .DrawString(dic("背腹白粒重比"), objWordFont, Brushes.Black, 135, w2, objStringFormat)
            w2 = w2 + h2

            ' Right-grid weight ratios end at x + 130 = 230, 2 inside the column edge at 232.
            w2 = h1 + y - 0.5
            .DrawString(dic("異種重比"), objWordFont, Brushes.Black, x + 130, w2, objStringFormat)
            w2 = w2 + h2
            .DrawString(dic("異物重比"), objWordFont, Brushes.Black, x + 130, w2, objStringFormat)
            w2 = w2 + h2

            ' Particle ratios restart at the first row and end at 155, 2 inside the 137–157
            ' column.
            w2 = h1 - 0.5
            .DrawString(dic("完全粒粒比"), objWordFont, Brushes.Black, 155, w2, objStringFormat)
            w2 = w2 + h2
            .DrawString(dic("胴割粒粒比"), objWordFont, Brushes.Black, 155, w2, objStringFormat)
            w2 = w2 + h2
            .DrawString(dic("全面着色粒粒比"), objWordFont, Brushes.Black, 155, w2, objStringFormat)
            w2 = w2 + h2
            .DrawString(dic("部分着色粒粒比"), objWordFont, Brushes.Black, 155, w2, objStringFormat)
            w2 = w2 + h2
            .DrawString(dic("損傷粒粒比"), objWordFont, Brushes.Black, 155, w2, objStringFormat)
            w2 = w2 + h2
            .DrawString(dic("その他被害粒粒比"), objWordFont, Brushes.Black, 155, w2, objStringFormat)
            w2 = w2 + h2
            .DrawString(dic("砕粒粒比"), objWordFont, Brushes.Black, 155, w2, objStringFormat)
            w2 = w2 + h2
            .DrawString(dic("全粉状質粒粒比"), objWordFont, Brushes.Black, 155, w2, objStringFormat)
            w2 = w2 + h2
            .DrawString(dic("半粉状質粒粒比"), objWordFont, Brushes.Black, 155, w2, objStringFormat)
            w2 = w2 + h2
            .DrawString(dic("背腹白粒粒比"), objWordFont, Brushes.Black, 155, w2, objStringFormat)
            w2 = w2 + h2

            w2 = h1 + y - 0.5
            .DrawString(dic("異種粒比"), objWordFont, Brushes.Black, x + 150, w2, objStringFormat)
            w2 = w2 + h2
            .DrawString(dic("異物粒比"), objWordFont, Brushes.Black, x + 150, w2, objStringFormat)
            w2 = w2 + h2

            w2 = h1 - 0.5
            .DrawString(dic("完全粒"), objWordFont, Brushes.Black, 175, w2, objStringFormat)
            w2 = w2 + h2
            .DrawString(dic("胴割粒"), objWordFont, Brushes.Black, 175, w2, objStringFormat)
            w2 = w2 + h2
            .DrawString(dic("全面着色粒"), objWordFont, Brushes.Black, 175, w2, objStringFormat)
            w2 = w2 + h2
            .DrawString(dic("部分着色粒"), objWordFont, Brushes.Black, 175, w2, objStringFormat)
            w2 = w2 + h2
            .DrawString(dic("損傷粒"), objWordFont, Brushes.Black, 175, w2, objStringFormat)
            w2 = w2 + h2
            .DrawString(dic("その他被害粒"), objWordFont, Brushes.Black, 175, w2, objStringFormat)
            w2 = w2 + h2
            .DrawString(dic("砕粒"), objWordFont, Brushes.Black, 175, w2, objStringFormat)
            w2 = w2 + h2
            .DrawString(dic("全粉状質粒"), objWordFont, Brushes.Black, 175, w2, objStringFormat)
            w2 = w2 + h2
            .DrawString(dic("半粉状質粒"), objWordFont, Brushes.Black, 175, w2, objStringFormat)
            w2 = w2 + h2
            .DrawString(dic("背腹白粒"), objWordFont, Brushes.Black, 175, w2, objStringFormat)
            w2 = w2 + h2

            w2 = h1 + y - 0.5
            ' Right-grid counts end at x + 170 = 270, inside the 252–272 boxes.
            .DrawString(dic("異種"), objWordFont, Brushes.Black, x + 170, w2, objStringFormat)
            w2 = w2 + h2
            .DrawString(dic("異物"), objWordFont, Brushes.Black, x + 170, w2, objStringFormat)
            w2 = w2 + h2

        End With

        ' The font released here is the 12-point replacement; the 18-point one was already
        ' released before drawing.
        objWordFont.Dispose()
        objPen.Dispose()

    End Sub
    '単票印刷 大分
    Public Sub J_Daibun(ByRef e As PrintPageEventArgs, ByRef dic As Class_Dictionary)

        ' Draws one three-column table: a 整粒 block with its 心白 and 無心白 breakdown and 心白率, then
        ' rows for 胴割粒 and その他, then a separate 測定粒数 cell. Totals use a 20-point font and
        ' breakdown rows a 12-point font.
        Dim objStringFormat As New StringFormat
        Dim y As Single

        Dim objPen As Pen
        Dim objDotPen As Pen
        Dim objWordFont As Font
        Dim objNumFont As Font
        Dim objLargeNumFont As Font

        With e.Graphics

            objPen = New Pen(Color.Black)
            objPen.Width = 0.1

            ' The dashed pen draws only the divider inside the 整粒 box, separating the total from
            ' its breakdown.
            objDotPen = New Pen(Color.Black)
            objDotPen.Width = 0.1
            objDotPen.DashStyle = Drawing2D.DashStyle.Dash

            objStringFormat.Alignment = StringAlignment.Far
            objStringFormat.LineAlignment = StringAlignment.Near

            objWordFont = New Font("ＭＳ ゴシック", 16, FontStyle.Bold, GraphicsUnit.Point)
            objNumFont = New Font("ＭＳ ゴシック", 12, FontStyle.Bold, GraphicsUnit.Point)

            ' Labels run at y 42, 51, 56, 62, 72 and 82. The three breakdown labels are
            ' right-aligned so they end at 105.5 or 110, just left of the first column at 112,
            ' while the main labels start at 86.
            y = 32
            .DrawString("重量比率", objWordFont, Brushes.Black, 112, y)
            .DrawString("粒数比率", objWordFont, Brushes.Black, 137, y)
            .DrawString("粒　数", objWordFont, Brushes.Black, 165, y)

            y = y + 10
            .DrawString("整粒", objWordFont, Brushes.Black, 86, y)
            y = y + 9
            .DrawString("心白", objNumFont, Brushes.Black, 105.5, y, objStringFormat)
            y = y + 5
            .DrawString("無心白", objNumFont, Brushes.Black, 110, y, objStringFormat)
            y = y + 6
            .DrawString("☆心白率", objNumFont, Brushes.Black, 110, y, objStringFormat)
            y = y + 10
            .DrawString("胴割粒", objWordFont, Brushes.Black, 86, y)
            y = y + 10
            .DrawString("その他", objWordFont, Brushes.Black, 86, y)
            ' One 21-high box per column (40 to 61) encloses the 整粒 total and its 心白 and 無心白 rows.
            ' ☆心白率 at 62 falls below 61, so that row has no box.
            y = 40
            .DrawRectangle(objPen, 112, y, 25, 21)
            .DrawRectangle(objPen, 137, y, 25, 21)
            .DrawRectangle(objPen, 162, y, 25, 21)

            y = y + 10
            .DrawLine(objDotPen, 112, y, 187, y)

            ' At y = 70 two rows of 10-high boxes follow (70–80 and 80–90), for 胴割粒 and その他.
            y = y + 20
            .DrawRectangle(objPen, 112, y, 25, 10)
            .DrawRectangle(objPen, 137, y, 25, 10)
            .DrawRectangle(objPen, 162, y, 25, 10)
            y = y + 10
            .DrawRectangle(objPen, 112, y, 25, 10)
            .DrawRectangle(objPen, 137, y, 25, 10)
            .DrawRectangle(objPen, 162, y, 25, 10)

            ' At y = 90 a solid rule at 92.5 runs from 85 to 190. Below it, only the count column
            ' gets a cell (95–105), and its 測定粒数 caption is right-aligned to end at 160, just left
            ' of that cell.
            y = y + 10
            .DrawLine(objPen, 85, y + 2.5F, 190, y + 2.5F)
            .DrawRectangle(objPen, 162, y + 5, 25, 10)
            .DrawString("測定粒数", objWordFont, Brushes.Black, 160, y + 7.5, objStringFormat)

            objLargeNumFont = New Font("ＭＳ ゴシック", 20, FontStyle.Bold, GraphicsUnit.Point)

            ' Values run at 41.5, 51.5, 56.5, 62, 72, 82 and 97, each within 0.5 of its label. The
            ' x positions 136, 161 and 186 are 1 inside the column edges 137, 162 and 187.
            y = 41.5
            .DrawString(dic("大整粒重比"), objLargeNumFont, Brushes.Black, 136, y, objStringFormat)
            .DrawString(dic("大整粒粒比"), objLargeNumFont, Brushes.Black, 161, y, objStringFormat)
            .DrawString(dic("大整粒"), objLargeNumFont, Brushes.Black, 186, y, objStringFormat)

            y = y + 10
            .DrawString(dic("心白整粒重比"), objNumFont, Brushes.Black, 136, y, objStringFormat)
            .DrawString(dic("心白整粒粒比"), objNumFont, Brushes.Black, 161, y, objStringFormat)
            .DrawString(dic("心白整粒"), objNumFont, Brushes.Black, 186, y, objStringFormat)

            y = y + 5
            .DrawString(dic("無心白整粒重比"), objNumFont, Brushes.Black, 136, y, objStringFormat)
            .DrawString(dic("無心白整粒粒比"), objNumFont, Brushes.Black, 161, y, objStringFormat)
            .DrawString(dic("無心白整粒"), objNumFont, Brushes.Black, 186, y, objStringFormat)
            y = y + 5.5
            ' 心白率 has only a weight-column value. The empty strings draw nothing, leaving the
            ' other two positions of that row blank.
            .DrawString(dic("心白率"), objNumFont, Brushes.Black, 136, y, objStringFormat)
            .DrawString("", objNumFont, Brushes.Black, 161, y, objStringFormat)
            .DrawString("", objNumFont, Brushes.Black, 186, y, objStringFormat)

            y = y + 10
            .DrawString(dic("大胴割粒重比"), objLargeNumFont, Brushes.Black, 136, y, objStringFormat)
            .DrawString(dic("大胴割粒粒比"), objLargeNumFont, Brushes.Black, 161, y, objStringFormat)
            .DrawString(dic("大胴割粒"), objLargeNumFont, Brushes.Black, 186, y, objStringFormat)

            y = y + 10
            .DrawString(dic("大その他重比"), objLargeNumFont, Brushes.Black, 136, y, objStringFormat)
            .DrawString(dic("大その他粒比"), objLargeNumFont, Brushes.Black, 161, y, objStringFormat)
            .DrawString(dic("大その他"), objLargeNumFont, Brushes.Black, 186, y, objStringFormat)
            ' 97 puts the 測定粒数 value 2 below the top of its cell at 95.
            y = y + 15
            .DrawString(dic("測定粒数"), objLargeNumFont, Brushes.Black, 186, y, objStringFormat)

        End With
    End Sub

    '単票印刷 中分（2回平均できる）
    Public Sub J_Tyubun(ByRef e As PrintPageEventArgs, ByRef dic As Class_Dictionary)

        ' Draws the same three-column shape as J_Daibun with 14- and 10-point fonts. After the 整粒
        ' block come five boxed rows: 未熟粒, 被害粒, 死米, 着色粒 and 胴割粒. It adds an averaging caption when
        ' more than one pass was averaged.
        Dim objStringFormat As New StringFormat
        Dim objStringFormatCen As New StringFormat
        Dim y As Single

        Dim objPen As Pen
        Dim objDotPen As Pen
        Dim objWordFont As Font
        Dim objNumFont As Font

        With e.Graphics

            objPen = New Pen(Color.Black)
            objPen.Width = 0.1

            objDotPen = New Pen(Color.Black)
            objDotPen.Width = 0.1
            objDotPen.DashStyle = Drawing2D.DashStyle.Dash

            objStringFormat.Alignment = StringAlignment.Far
            objStringFormat.LineAlignment = StringAlignment.Near

            ' This second format is left-aligned (Near), so the averaging caption starts at the x
            ' it is given.
            objStringFormatCen.Alignment = StringAlignment.Near
            objStringFormatCen.LineAlignment = StringAlignment.Near


            objWordFont = New Font("ＭＳ ゴシック", 14, FontStyle.Bold, GraphicsUnit.Point)
            objNumFont = New Font("ＭＳ ゴシック", 10, FontStyle.Bold, GraphicsUnit.Point)

            ' Labels run at 38, 45, 49, 54, then every 8 from 60 to 92. Unlike J_Daibun, the
            ' breakdown labels are left-aligned from 97.5 and 94.
            y = 30
            .DrawString("重量比率", objWordFont, Brushes.Black, 113, y)
            .DrawString("粒数比率", objWordFont, Brushes.Black, 138, y)
            .DrawString("粒　数", objWordFont, Brushes.Black, 166, y)

            y = y + 8
            .DrawString("整粒", objWordFont, Brushes.Black, 90, y)
            y = y + 7
            .DrawString("心白", objNumFont, Brushes.Black, 97.5, y)
            y = y + 4
            .DrawString("無心白", objNumFont, Brushes.Black, 97.5, y)
            y = y + 5
            .DrawString("☆心白率", objNumFont, Brushes.Black, 94, y)
            y = y + 6
            .DrawString("未熟粒", objWordFont, Brushes.Black, 90, y)
            y = y + 8
            .DrawString("被害粒", objWordFont, Brushes.Black, 90, y)
            y = y + 8
            .DrawString("死米", objWordFont, Brushes.Black, 90, y)

            y = y + 8
            .DrawString("着色粒", objWordFont, Brushes.Black, 90, y)

            y = y + 8
            .DrawString("胴割粒", objWordFont, Brushes.Black, 90, y)

            y = y + 8

            ' Box drawing restarts at 36, independent of where the label sequence ended.
            y = 36

            ' One 17-high box per column (36 to 53) holds 整粒 and its breakdown. The dashed line at
            ' 44 falls between the total at 38 and 心白 at 45. 心白率 at 54 sits in the gap before the
            ' next boxes at 58.
            .DrawRectangle(objPen, 112, y, 25, 17)
            .DrawRectangle(objPen, 137, y, 25, 17)
            .DrawRectangle(objPen, 162, y, 25, 17)

            y = y + 8
            .DrawLine(objDotPen, 112, y, 187, y)

            ' At 58 begin five 8-high rows (58, 66, 74, 82, 90), each 2 above its label at 60 to
            ' 92.
            y = y + 14
            .DrawRectangle(objPen, 112, y, 25, 8)
            .DrawRectangle(objPen, 137, y, 25, 8)
            .DrawRectangle(objPen, 162, y, 25, 8)

            y = y + 8
            .DrawRectangle(objPen, 112, y, 25, 8)
            .DrawRectangle(objPen, 137, y, 25, 8)
            .DrawRectangle(objPen, 162, y, 25, 8)

            y = y + 8
            .DrawRectangle(objPen, 112, y, 25, 8)
            .DrawRectangle(objPen, 137, y, 25, 8)
            .DrawRectangle(objPen, 162, y, 25, 8)
            y = y + 8

            .DrawRectangle(objPen, 112, y, 25, 8)
            .DrawRectangle(objPen, 137, y, 25, 8)
            .DrawRectangle(objPen, 162, y, 25, 8)

            y = y + 8
            .DrawRectangle(objPen, 112, y, 25, 8)
            .DrawRectangle(objPen, 137, y, 25, 8)
            .DrawRectangle(objPen, 162, y, 25, 8)


            ' y becomes 98 + 12 = 110. A rule at 108 separates the table from the 110–118 count
            ' cell, and the caption is drawn at 112.
            y = y + 12
            .DrawLine(objPen, 85, y - 2, 190, y - 2)
            .DrawRectangle(objPen, 162, y, 25, 8)

            .DrawString("測定粒数", objWordFont, Brushes.Black, 160, y + 2, objStringFormat)
            ' The caption appears only when 現平均回数 converts by CInt to more than 1. For example, 3
            ' prints "3 回平均" left-aligned at x 90 on the 測定粒数 line, while 1 prints nothing.
            If CInt(dic("現平均回数")) > 1 Then
                .DrawString(dic("現平均回数") & " 回平均", objWordFont, Brushes.Black, 90, y + 2, objStringFormatCen)
            End If

            ' Values use the same y sequence as the labels (38, 45, 49, 54, 60 … 92),
            ' right-aligned at 136, 161 and 186, 1 inside each column's right edge.
            y = 38
            .DrawString(dic("中整粒重比"), objWordFont, Brushes.Black, 136, y, objStringFormat)
            .DrawString(dic("中整粒粒比"), objWordFont, Brushes.Black, 161, y, objStringFormat)
            .DrawString(dic("中整粒"), objWordFont, Brushes.Black, 186, y, objStringFormat)
            y = y + 7
            .DrawString(dic("心白整粒重比"), objNumFont, Brushes.Black, 136, y, objStringFormat)
            .DrawString(dic("心白整粒粒比"), objNumFont, Brushes.Black, 161, y, objStringFormat)
            .DrawString(dic("心白整粒"), objNumFont, Brushes.Black, 186, y, objStringFormat)
            y = y + 4
            .DrawString(dic("無心白整粒重比"), objNumFont, Brushes.Black, 136, y, objStringFormat)
            .DrawString(dic("無心白整粒粒比"), objNumFont, Brushes.Black, 161, y, objStringFormat)
            .DrawString(dic("無心白整粒"), objNumFont, Brushes.Black, 186, y, objStringFormat)

            y = y + 5
            ' As in J_Daibun, 心白率 fills only the weight column; the two empty strings leave the
            ' rest of the row blank.
            .DrawString(dic("心白率"), objNumFont, Brushes.Black, 136, y, objStringFormat)
            .DrawString("", objNumFont, Brushes.Black, 161, y, objStringFormat)
            .DrawString("", objNumFont, Brushes.Black, 186, y, objStringFormat)
            y = y + 6
            .DrawString(dic("中未熟粒重比"), objWordFont, Brushes.Black, 136, y, objStringFormat)
            .DrawString(dic("中未熟粒粒比"), objWordFont, Brushes.Black, 161, y, objStringFormat)
            .DrawString(dic("中未熟粒"), objWordFont, Brushes.Black, 186, y, objStringFormat)

            y = y + 8
            .DrawString(dic("中被害粒重比"), objWordFont, Brushes.Black, 136, y, objStringFormat)
            .DrawString(dic("中被害粒粒比"), objWordFont, Brushes.Black, 161, y, objStringFormat)
            .DrawString(dic("中被害粒"), objWordFont, Brushes.Black, 186, y, objStringFormat)

            y = y + 8
            .DrawString(dic("中死米重比"), objWordFont, Brushes.Black, 136, y, objStringFormat)
            .DrawString(dic("中死米粒比"), objWordFont, Brushes.Black, 161, y, objStringFormat)
            .DrawString(dic("中死米"), objWordFont, Brushes.Black, 186, y, objStringFormat)

            y = y + 8
            .DrawString(dic("中着色粒重比"), objWordFont, Brushes.Black, 136, y, objStringFormat)
            .DrawString(dic("中着色粒粒比"), objWordFont, Brushes.Black, 161, y, objStringFormat)
            .DrawString(dic("中着色粒"), objWordFont, Brushes.Black, 186, y, objStringFormat)

            y = y + 8
            .DrawString(dic("中胴割粒重比"), objWordFont, Brushes.Black, 136, y, objStringFormat)
            .DrawString(dic("中胴割粒粒比"), objWordFont, Brushes.Black, 161, y, objStringFormat)
            .DrawString(dic("中胴割粒"), objWordFont, Brushes.Black, 186, y, objStringFormat)

            ' The 測定粒数 value is drawn at 92 + 12 = 104.
            y = y + 12
            .DrawString(dic("測定粒数"), objWordFont, Brushes.Black, 186, y, objStringFormat)

        End With

        ' Both fonts and both pens are released once all drawing is done.
        objWordFont.Dispose()
        objNumFont.Dispose()
        objPen.Dispose()
        objDotPen.Dispose()

    End Sub

    '単票印刷 小分 
    Public Sub J_Syobun(ByRef e As PrintPageEventArgs, ByRef dic As Class_Dictionary)

        ' Uses W_Syobun's two-grid geometry with the right grid raised (y = 48) and three rows
        ' long. The left grid's third row, ☆心白率, gets a weight value but no boxes and nothing in
        ' the other two columns.
        Dim objWordFont As New Font("ＭＳ ゴシック", 18, FontStyle.Bold, GraphicsUnit.Point)
        Dim objPen As Pen
        Dim objStringFormat As New StringFormat

        Dim x As Single
        Dim y As Single
        Dim w1 As Single
        Dim w2 As Single
        Dim h1 As Single
        Dim h2 As Single
        Dim row As Integer
        Dim col As Integer

        With e.Graphics

            objPen = New Pen(Color.Black)
            objPen.Width = 0.1

            ' As in W_Syobun, the 18-point font is swapped for a 12-point regular font before any
            ' text is drawn.
            objWordFont.Dispose()
            objWordFont = New Font("ＭＳ ゴシック", 12, FontStyle.Regular, GraphicsUnit.Point)

            ' y = 48 puts the right headers at 79.5 and its first row at 86. Right labels start at
            ' x + 88 = 188.
            x = 100
            y = 48
            h1 = 38.5
            w1 = 5
            h2 = 7

            .DrawString("重量比率", objWordFont, Brushes.Black, 118, 31.5)
            .DrawString("粒数比率", objWordFont, Brushes.Black, 138, 31.5)
            .DrawString("粒　数", objWordFont, Brushes.Black, 160, 31.5)

            .DrawString("重量比率", objWordFont, Brushes.Black, x + 113, y + 31.5)
            .DrawString("粒数比率", objWordFont, Brushes.Black, x + 133, y + 31.5)
            .DrawString("粒　数", objWordFont, Brushes.Black, x + 154, y + 31.5)


            ' Ten labels at 38 + 7n; row 2 (y 52) is ☆心白率, which the box loop and two value
            ' columns treat specially.
            w2 = h1 - 0.5
            .DrawString("心白整粒", objWordFont, Brushes.Black, 88, w2)
            w2 = w2 + h2
            .DrawString("無心白整粒", objWordFont, Brushes.Black, 88, w2)
            w2 = w2 + h2
            .DrawString("☆心白率", objWordFont, Brushes.Black, 88, w2)
            w2 = w2 + h2
            .DrawString("心白他未", objWordFont, Brushes.Black, 88, w2)
            w2 = w2 + h2
            .DrawString("青未熟粒", objWordFont, Brushes.Black, 88, w2)
            w2 = w2 + h2
            .DrawString("無心白他未", objWordFont, Brushes.Black, 88, w2)
            w2 = w2 + h2
            .DrawString("砕粒", objWordFont, Brushes.Black, 88, w2)
            w2 = w2 + h2
            .DrawString("その他被害粒", objWordFont, Brushes.Black, 88, w2)
            w2 = w2 + h2
            .DrawString("青死米", objWordFont, Brushes.Black, 88, w2)
            w2 = w2 + h2
            .DrawString("白死米", objWordFont, Brushes.Black, 88, w2)
            w2 = w2 + h2

            ' Three right labels at 86, 93 and 100.
            w2 = y + h1 - 0.5
            .DrawString("全面着色粒", objWordFont, Brushes.Black, x + 88, w2)
            w2 = w2 + h2
            .DrawString("部分着色粒", objWordFont, Brushes.Black, x + 88, w2)
            w2 = w2 + h2
            .DrawString("胴割粒", objWordFont, Brushes.Black, x + 88, w2)
            w2 = w2 + h2

            ' Row 2 is skipped, so the ☆心白率 row stays unboxed; its boxes would have spanned 50.5
            ' to 57.5. Rows 0–1 and 3–9 are boxed as usual; for example, row 3 starts at 36.5 + 21
            ' = 57.5.
            For row = 0 To 9
                If row = 2 Then
                    Continue For
                End If
                '重量比率
                .DrawRectangle(objPen, 117, h1 - 2 + h2 * row, 20, h2)
                '粒数比率
                .DrawRectangle(objPen, 137, h1 - 2 + h2 * row, 20, h2)
                '粒　数
                .DrawRectangle(objPen, 157, h1 - 2 + h2 * row, 20, h2)
            Next

            ' Three right rows at 84.5, 91.5 and 98.5, with columns at 212, 232 and 252.
            For col = 0 To 2
                '重量比率
                .DrawRectangle(objPen, x + 112, y + h1 - 2 + h2 * col, 20, h2)
                '粒数比率
                .DrawRectangle(objPen, x + 132, y + h1 - 2 + h2 * col, 20, h2)
                '粒　数
                .DrawRectangle(objPen, x + 152, y + h1 - 2 + h2 * col, 20, h2)
            Next

            objStringFormat.Alignment = StringAlignment.Far
            objStringFormat.LineAlignment = StringAlignment.Near

            ' The weight column fills all ten rows in order, including 心白率 at row 2, which
            ' therefore stands without a box.
            w2 = h1 - 0.5
            .DrawString(dic("心白整粒重比"), objWordFont, Brushes.Black, 135, w2, objStringFormat)
            w2 = w2 + h2
            .DrawString(dic("無心白整粒重比"), objWordFont, Brushes.Black, 135, w2, objStringFormat)
            w2 = w2 + h2
            .DrawString(dic("心白率"), objWordFont, Brushes.Black, 135, w2, objStringFormat)
            w2 = w2 + h2
            .DrawString(dic("心白その他未熟粒重比"), objWordFont, Brushes.Black, 135, w2, objStringFormat)
            w2 = w2 + h2
            .DrawString(dic("青未熟粒重比"), objWordFont, Brushes.Black, 135, w2, objStringFormat)
            w2 = w2 + h2
            .DrawString(dic("無心白その他未熟粒重比"), objWordFont, Brushes.Black, 135, w2, objStringFormat)
            w2 = w2 + h2
            .DrawString(dic("砕粒重比"), objWordFont, Brushes.Black, 135, w2, objStringFormat)
            w2 = w2 + h2
            .DrawString(dic("その他被害粒重比"), objWordFont, Brushes.Black, 135, w2, objStringFormat)
            w2 = w2 + h2
            .DrawString(dic("青死米重比"), objWordFont, Brushes.Black, 135, w2, objStringFormat)
            w2 = w2 + h2
            .DrawString(dic("白死米重比"), objWordFont, Brushes.Black, 135, w2, objStringFormat)
            w2 = w2 + h2

            w2 = h1 + y - 0.5
            .DrawString(dic("全面着色粒重比"), objWordFont, Brushes.Black, x + 130, w2, objStringFormat)
            w2 = w2 + h2
            .DrawString(dic("部分着色粒重比"), objWordFont, Brushes.Black, x + 130, w2, objStringFormat)
            w2 = w2 + h2
            .DrawString(dic("胴割粒重比"), objWordFont, Brushes.Black, x + 130, w2, objStringFormat)

            ' This column has no 心白率 value, so w2 advances twice after 無心白整粒 to leave row 2 empty.
            ' Dropping either step would pull every later value up one row, out of line with its
            ' label.
            w2 = h1 - 0.5
            .DrawString(dic("心白整粒粒比"), objWordFont, Brushes.Black, 155, w2, objStringFormat)
            w2 = w2 + h2
            .DrawString(dic("無心白整粒粒比"), objWordFont, Brushes.Black, 155, w2, objStringFormat)
            w2 = w2 + h2
            w2 = w2 + h2
            .DrawString(dic("心白その他未熟粒粒比"), objWordFont, Brushes.Black, 155, w2, objStringFormat)
            w2 = w2 + h2
            .DrawString(dic("青未熟粒粒比"), objWordFont, Brushes.Black, 155, w2, objStringFormat)
            w2 = w2 + h2
            .DrawString(dic("無心白その他未熟粒粒比"), objWordFont, Brushes.Black, 155, w2, objStringFormat)
            w2 = w2 + h2
            .DrawString(dic("砕粒粒比"), objWordFont, Brushes.Black, 155, w2, objStringFormat)
            w2 = w2 + h2
            .DrawString(dic("その他被害粒粒比"), objWordFont, Brushes.Black, 155, w2, objStringFormat)
            w2 = w2 + h2
            .DrawString(dic("青死米粒比"), objWordFont, Brushes.Black, 155, w2, objStringFormat)
            w2 = w2 + h2
            .DrawString(dic("白死米粒比"), objWordFont, Brushes.Black, 155, w2, objStringFormat)
            w2 = w2 + h2

            w2 = h1 + y - 0.5
            .DrawString(dic("全面着色粒粒比"), objWordFont, Brushes.Black, x + 150, w2, objStringFormat)
            w2 = w2 + h2
            .DrawString(dic("部分着色粒粒比"), objWordFont, Brushes.Black, x + 150, w2, objStringFormat)
            w2 = w2 + h2
            .DrawString(dic("胴割粒粒比"), objWordFont, Brushes.Black, x + 150, w2, objStringFormat)

            ' The same double step skips row 2 in the count column, keeping 心白その他未熟粒 on row 3 at
            ' 59.
            w2 = h1 - 0.5
            .DrawString(dic("心白整粒"), objWordFont, Brushes.Black, 175, w2, objStringFormat)
            w2 = w2 + h2
            .DrawString(dic("無心白整粒"), objWordFont, Brushes.Black, 175, w2, objStringFormat)
            w2 = w2 + h2
            w2 = w2 + h2
            .DrawString(dic("心白その他未熟粒"), objWordFont, Brushes.Black, 175, w2, objStringFormat)
            w2 = w2 + h2
            .DrawString(dic("青未熟粒"), objWordFont, Brushes.Black, 175, w2, objStringFormat)
            w2 = w2 + h2
            .DrawString(dic("無心白その他未熟粒"), objWordFont, Brushes.Black, 175, w2, objStringFormat)
            w2 = w2 + h2
            .DrawString(dic("砕粒"), objWordFont, Brushes.Black, 175, w2, objStringFormat)
            w2 = w2 + h2
            .DrawString(dic("その他被害粒"), objWordFont, Brushes.Black, 175, w2, objStringFormat)
            w2 = w2 + h2
            .DrawString(dic("青死米"), objWordFont, Brushes.Black, 175, w2, objStringFormat)
            w2 = w2 + h2
            .DrawString(dic("白死米"), objWordFont, Brushes.Black, 175, w2, objStringFormat)

            ' Right-grid counts end at x + 170 = 270, inside the 252–272 boxes.
            w2 = h1 + y - 0.5
            .DrawString(dic("全面着色粒"), objWordFont, Brushes.Black, x + 170, w2, objStringFormat)
            w2 = w2 + h2
            .DrawString(dic("部分着色粒"), objWordFont, Brushes.Black, x + 170, w2, objStringFormat)
            w2 = w2 + h2
            .DrawString(dic("胴割粒"), objWordFont, Brushes.Black, x + 170, w2, objStringFormat)

        End With

        ' Releases the 12-point font and the pen; the 18-point font was released before drawing.
        objWordFont.Dispose()
        objPen.Dispose()

    End Sub

End Class
