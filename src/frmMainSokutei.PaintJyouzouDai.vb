' Draws two fixed-pixel result tables onto a supplied Graphics. One lists polished-rice
' sub-classes and the other the brewing-rice large classes. Each table shows a weight ratio, a
' count ratio and a count per row, and every value is read from a Class_Dictionary by a Japanese
' item-name key. The two frame Paint handlers share the form-level dic分類 and draw their table
' first. They then overlay the two date stamps and the taste judgement value at the same
' coordinates. Row positions are built by adding fixed heights to a running Y, so labels and
' values line up only while each column steps in the same order.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports ADODB
Imports System.Math
Imports System.Drawing.Drawing2D
Partial Public Class frmMainSokutei
    Inherits System.Windows.Forms.Form

    Public Sub Draw_精米小分類(ByRef dic As Class_Dictionary, ByRef g As Graphics, ByRef vPos As Single)
        ' Shifting the origin up by vPos scrolls the table. With vPos 50, row 2 (y 50) lands at
        ' the top. The translation stays on g after return, so later drawing with the same
        ' Graphics is shifted too.
        g.TranslateTransform(0, -vPos)

        Dim fnt As Font = New Font("MS UI Gothic", 14, FontStyle.Bold, GraphicsUnit.Pixel)
        Dim ofs, ofsVal As Integer
        ofs = 0
        ofsVal = 0
        Dim strFmt, strFmtV, strFmtN As StringFormat
        strFmt = New System.Drawing.StringFormat()
        strFmt.Alignment = StringAlignment.Center
        strFmt.LineAlignment = StringAlignment.Center
        strFmtV = New System.Drawing.StringFormat()
        strFmtV.Alignment = StringAlignment.Far
        strFmtV.LineAlignment = StringAlignment.Center
        strFmtN = New System.Drawing.StringFormat()
        strFmtN.Alignment = StringAlignment.Near
        strFmtN.LineAlignment = StringAlignment.Center
        Dim rc, rcV As RectangleF
        rc = New RectangleF(0, 0, 73, 25)
        rcV = New RectangleF(0, 0, 88, 24)
        Dim rcOfs As RectangleF = rcV
        rcOfs.X += ofs + 2
        rcOfs.Y += ofsVal + 2

        Dim yPos As Integer = 0
        Dim hI As Integer = 25
        Dim wI As Integer = 90

        ' Left label column, 90 wide, with each row 25 tall. Row n sits at y = 25n, so the 12
        ' labels span y 0 to 300. The value columns below must keep this same row order.
        g.DrawString("完全粒", fnt, Brushes.Black, New Rectangle(0, yPos, wI, hI), strFmtN)
        yPos += hI
        g.DrawString("胴割粒", fnt, Brushes.Black, New Rectangle(0, yPos, wI, hI), strFmtN)
        yPos += hI
        g.DrawString("全面着色粒", fnt, Brushes.Black, New Rectangle(0, yPos, wI, hI), strFmtN)
        yPos += hI
        g.DrawString("部分着色粒", fnt, Brushes.Black, New Rectangle(0, yPos, wI, hI), strFmtN)
        yPos += hI
        g.DrawString("損傷粒", fnt, Brushes.Black, New Rectangle(0, yPos, wI, hI), strFmtN)
        yPos += hI
        g.DrawString("その他被害粒", fnt, Brushes.Black, New Rectangle(0, yPos, wI, hI), strFmtN)
        yPos += hI
        g.DrawString("砕粒", fnt, Brushes.Black, New Rectangle(0, yPos, wI, hI), strFmtN)
        yPos += hI
        g.DrawString("全粉状質粒", fnt, Brushes.Black, New Rectangle(0, yPos, wI, hI), strFmtN)
        yPos += hI
        g.DrawString("半粉状質粒", fnt, Brushes.Black, New Rectangle(0, yPos, wI, hI), strFmtN)
        yPos += hI
        g.DrawString("背腹白粒", fnt, Brushes.Black, New Rectangle(0, yPos, wI, hI), strFmtN)
        yPos += hI
        g.DrawString("異種", fnt, Brushes.Black, New Rectangle(0, yPos, wI, hI), strFmtN)
        yPos += hI
        g.DrawString("異物", fnt, Brushes.Black, New Rectangle(0, yPos, wI, hI), strFmtN)
        yPos += hI

        Dim wJ As Integer = 75
        Dim rcR As New Rectangle(wI, 0, wJ, hI)
        ' Each pass draws one row of three cells at x 90, 165 and 240. It then steps X back by 150
        ' and down by 25, so 12 passes fill a 3×12 grid ending at y 300.
        For i As Integer = 0 To 11
            g.DrawRectangle(Pens.Black, rcR)
            rcR.X += wJ
            g.DrawRectangle(Pens.Black, rcR)
            rcR.X += wJ
            g.DrawRectangle(Pens.Black, rcR)
            rcR.X -= wJ * 2
            rcR.Y += hI
        Next
        ' The three value rectangles start on the three grid columns. Each one walks down by hI
        ' independently, so a value lands in the row of its label only by keeping the same key
        ' order.
        Dim rcT As New Rectangle(wI, 0, wJ, hI)
        Dim rcMid, rcE As New Rectangle
        rcMid = New Rectangle(wI + wJ * 1, 0, wJ, hI)
        rcE = New Rectangle(wI + wJ * 2, 0, wJ, hI)

        ' Weight-ratio column, using keys formed from the label plus 重比. The text is right-aligned
        ' inside the 75-wide cell.
        g.DrawString(dic("完全粒重比"), fnt, Brushes.Black, rcT, strFmtV)
        rcT.Y += hI
        g.DrawString(dic("胴割粒重比"), fnt, Brushes.Black, rcT, strFmtV)
        rcT.Y += hI
        g.DrawString(dic("全面着色粒重比"), fnt, Brushes.Black, rcT, strFmtV)
        rcT.Y += hI
        g.DrawString(dic("部分着色粒重比"), fnt, Brushes.Black, rcT, strFmtV)
        rcT.Y += hI
        g.DrawString(dic("損傷粒重比"), fnt, Brushes.Black, rcT, strFmtV)
        rcT.Y += hI
        g.DrawString(dic("その他被害粒重比"), fnt, Brushes.Black, rcT, strFmtV)
        rcT.Y += hI
        g.DrawString(dic("砕粒重比"), fnt, Brushes.Black, rcT, strFmtV)
        rcT.Y += hI
        g.DrawString(dic("全粉状質粒重比"), fnt, Brushes.Black, rcT, strFmtV)
        rcT.Y += hI
        g.DrawString(dic("半粉状質粒重比"), fnt, Brushes.Black, rcT, strFmtV)
        rcT.Y += hI
        g.DrawString(dic("背腹白粒重比"), fnt, Brushes.Black, rcT, strFmtV)
        rcT.Y += hI
        g.DrawString(dic("異種重比"), fnt, Brushes.Black, rcT, strFmtV)
        rcT.Y += hI
        g.DrawString(dic("異物重比"), fnt, Brushes.Black, rcT, strFmtV)
        rcT.Y += hI

        ' Count-ratio column, using keys formed from the label plus 粒比.
        g.DrawString(dic("完全粒粒比"), fnt, Brushes.Black, rcMid, strFmtV)
        rcMid.Y += hI
        g.DrawString(dic("胴割粒粒比"), fnt, Brushes.Black, rcMid, strFmtV)
        rcMid.Y += hI
        g.DrawString(dic("全面着色粒粒比"), fnt, Brushes.Black, rcMid, strFmtV)
        rcMid.Y += hI
        g.DrawString(dic("部分着色粒粒比"), fnt, Brushes.Black, rcMid, strFmtV)
        rcMid.Y += hI
        g.DrawString(dic("損傷粒粒比"), fnt, Brushes.Black, rcMid, strFmtV)
        rcMid.Y += hI
        g.DrawString(dic("その他被害粒粒比"), fnt, Brushes.Black, rcMid, strFmtV)
        rcMid.Y += hI
        g.DrawString(dic("砕粒粒比"), fnt, Brushes.Black, rcMid, strFmtV)
        rcMid.Y += hI
        g.DrawString(dic("全粉状質粒粒比"), fnt, Brushes.Black, rcMid, strFmtV)
        rcMid.Y += hI
        g.DrawString(dic("半粉状質粒粒比"), fnt, Brushes.Black, rcMid, strFmtV)
        rcMid.Y += hI
        g.DrawString(dic("背腹白粒粒比"), fnt, Brushes.Black, rcMid, strFmtV)
        rcMid.Y += hI
        g.DrawString(dic("異種粒比"), fnt, Brushes.Black, rcMid, strFmtV)
        rcMid.Y += hI
        g.DrawString(dic("異物粒比"), fnt, Brushes.Black, rcMid, strFmtV)
        rcMid.Y += hI

        ' Count column, keyed by the bare label strings drawn in the left column.
        g.DrawString(dic("完全粒"), fnt, Brushes.Black, rcE, strFmtV)
        rcE.Y += hI
        g.DrawString(dic("胴割粒"), fnt, Brushes.Black, rcE, strFmtV)
        rcE.Y += hI
        g.DrawString(dic("全面着色粒"), fnt, Brushes.Black, rcE, strFmtV)
        rcE.Y += hI
        g.DrawString(dic("部分着色粒"), fnt, Brushes.Black, rcE, strFmtV)
        rcE.Y += hI
        g.DrawString(dic("損傷粒"), fnt, Brushes.Black, rcE, strFmtV)
        rcE.Y += hI
        g.DrawString(dic("その他被害粒"), fnt, Brushes.Black, rcE, strFmtV)
        rcE.Y += hI
        g.DrawString(dic("砕粒"), fnt, Brushes.Black, rcE, strFmtV)
        rcE.Y += hI
        g.DrawString(dic("全粉状質粒"), fnt, Brushes.Black, rcE, strFmtV)
        rcE.Y += hI
        g.DrawString(dic("半粉状質粒"), fnt, Brushes.Black, rcE, strFmtV)
        rcE.Y += hI
        g.DrawString(dic("背腹白粒"), fnt, Brushes.Black, rcE, strFmtV)
        rcE.Y += hI
        g.DrawString(dic("異種"), fnt, Brushes.Black, rcE, strFmtV)
        rcE.Y += hI
        g.DrawString(dic("異物"), fnt, Brushes.Black, rcE, strFmtV)
        rcE.Y += hI
        ' These GDI objects are created on each call, so they are released here to avoid leaking
        ' handles on every repaint.
        fnt.Dispose()
        strFmt.Dispose()
        strFmtV.Dispose()
        strFmtN.Dispose()
    End Sub


    ''' <summary>
    ''' The table must be drawn before the overlays because Draw_醸造大分類 starts by filling the whole
    ''' frame white. Drawing the dates first would let that fill erase them.
    ''' </summary>
    Private Sub Frame_醸造大分類_Paint(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.PaintEventArgs) Handles Frame_醸造大分類.Paint
        Draw_醸造大分類(dic分類, eventArgs.Graphics)
        穀粒判別器_日付_Paint(dic分類, eventArgs.Graphics, 200, 16)
        食味計_日付_Paint(dic分類, eventArgs.Graphics, 470, 16)
        食味判定値_Paint(dic分類, True, eventArgs.Graphics, 20)
    End Sub

    ''' <summary>
    ''' Same overlays at the same coordinates as the large-class frame. The n醸造用玄米Page field is
    ''' passed through to the middle-class table.
    ''' </summary>
    Private Sub Frame_醸造中分類_Paint(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.PaintEventArgs) Handles Frame_醸造中分類.Paint
        Draw_醸造中分類(dic分類, eventArgs.Graphics, n醸造用玄米Page)
        穀粒判別器_日付_Paint(dic分類, eventArgs.Graphics, 200, 16)
        食味計_日付_Paint(dic分類, eventArgs.Graphics, 470, 16)
        食味判定値_Paint(dic分類, True, eventArgs.Graphics, 20)
    End Sub

    Public Sub Draw_醸造大分類(ByRef dic As Class_Dictionary, ByRef g As Graphics)
        ' The white fill over the frame's full size clears whatever the previous paint left before
        ' anything else is drawn.
        g.FillRectangle(Brushes.White, 0, 0, Frame_醸造大分類.Width, Frame_醸造大分類.Height)

        Dim fnt, fntS, fntM, fntL As Font
        fnt = New Font("MS UI Gothic", 16, FontStyle.Bold, GraphicsUnit.Pixel)

        Dim strFmt, strFmtV, strFmtN As StringFormat
        strFmt = New System.Drawing.StringFormat()
        strFmt.Alignment = StringAlignment.Center
        strFmt.LineAlignment = StringAlignment.Far
        strFmtV = New System.Drawing.StringFormat(StringFormatFlags.NoClip)
        strFmtV.Alignment = StringAlignment.Far
        strFmtV.LineAlignment = StringAlignment.Center
        strFmtN = New System.Drawing.StringFormat(StringFormatFlags.NoClip)
        strFmtN.Alignment = StringAlignment.Near
        strFmtN.LineAlignment = StringAlignment.Center

        ' Every row and box below is an offset from this base Y of 70, so changing it moves the
        ' whole table.
        Dim yPos As Integer = 70
        g.DrawString("重量比", fnt, Brushes.Black, New Rectangle(73, yPos, 80, 18), strFmt)
        g.DrawString("粒数比", fnt, Brushes.Black, New Rectangle(155, yPos, 80, 18), strFmt)
        g.DrawString("粒数", fnt, Brushes.Black, New Rectangle(239, yPos, 80, 18), strFmt)

        fntS = New Font("MS UI Gothic", 12, FontStyle.Bold, GraphicsUnit.Pixel)
        ' Row bands: 整粒 is 37 tall at y 90, and the sub-rows 心白, 無心白 and 心白率 are 19 tall at 127,
        ' 146 and 165. Below them, 胴割粒 sits at 184 and その他 at 221.
        g.DrawString("整粒", fnt, Brushes.Black, New Rectangle(8, yPos + 20, 60, 37), strFmtN)
        g.DrawString("心白", fntS, Brushes.Black, New Rectangle(28, yPos + 57, 60, 19), strFmtN)
        g.DrawString("無心白", fntS, Brushes.Black, New Rectangle(28, yPos + 76, 60, 19), strFmtN)
        g.DrawString("☆心白率", fntS, Brushes.Black, New Rectangle(16, yPos + 95, 60, 19), strFmtN)

        g.DrawString("胴割粒", fnt, Brushes.Black, New Rectangle(8, yPos + 114, 60, 37), strFmtN)

        g.DrawString("その他", fnt, Brushes.Black, New Rectangle(8, yPos + 151, 60, 37), strFmtN)

        ' A bracket at x 14 from y 135 to 155, with short ticks to x 24, groups the 心白 and 無心白
        ' sub-rows.
        g.DrawLine(Pens.Black, 14, yPos + 65, 14, yPos + 85)
        g.DrawLine(Pens.Black, 14, yPos + 65, 24, yPos + 65)
        g.DrawLine(Pens.Black, 14, yPos + 85, 24, yPos + 85)


        Dim rc As Rectangle
        ' The first box row is 74 tall, roughly 37+19+19, so it encloses 整粒 and its two sub-rows.
        ' The +92 jump that follows leaves the 心白率 band outside any box.
        rc = New Rectangle(72, yPos + 20, 82, 74)
        g.DrawRectangle(Pens.Black, rc)
        rc.X += 82
        g.DrawRectangle(Pens.Black, rc)
        rc.X += 82
        g.DrawRectangle(Pens.Black, rc)

        rc.X = 72
        rc.Y += 92
        rc.Height = 37
        g.DrawRectangle(Pens.Black, rc)
        rc.X += 82
        g.DrawRectangle(Pens.Black, rc)
        rc.X += 82
        g.DrawRectangle(Pens.Black, rc)

        rc.X = 72
        rc.Y += 37
        g.DrawRectangle(Pens.Black, rc)
        rc.X += 82
        g.DrawRectangle(Pens.Black, rc)
        rc.X += 82
        g.DrawRectangle(Pens.Black, rc)

        rc.X = 72
        rc.Y += 57
        '--- 点線 ---
        Dim myPen As Pen
        myPen = New System.Drawing.Pen(System.Drawing.Color.Black, 1)
        myPen.DashStyle = Drawing2D.DashStyle.Dash
        ' A dashed line at y 127 across all three columns divides the 整粒 total from its sub-rows
        ' inside the same box.
        g.DrawLine(myPen, New System.Drawing.Point(72, yPos + 57), New System.Drawing.Point(72 + 82 + 82 + 82, yPos + 57))

        fntL = New Font("MS UI Gothic", 28, FontStyle.Bold, GraphicsUnit.Pixel)
        fntM = New Font("MS UI Gothic", 16, FontStyle.Bold, GraphicsUnit.Pixel)

        ' These are the left, middle and right value rectangles (weight ratio, count ratio,
        ' count). They start at x 72, 154 and 236, matching the box columns.
        Dim rct, rcm, rcb As New Rectangle(72, yPos + 20, 82, 37)
        rcm = New Rectangle(72 + 82, yPos + 20, 82, 37)
        rcb = New Rectangle(72 + 82 * 2, yPos + 20, 82, 37)
        g.DrawString(dic("大整粒重比"), fntL, Brushes.Black, rct, strFmtV)

        rct.Y += 37
        rct.Height = 19
        g.DrawString(dic("心白整粒重比"), fntM, Brushes.Black, rct, strFmtV)
        rct.Y += 19
        g.DrawString(dic("無心白整粒重比"), fntM, Brushes.Black, rct, strFmtV)
        rct.Y += 19
        ' 心白率 appears only in the weight-ratio column. The other two columns step over this band
        ' without drawing.
        g.DrawString(dic("心白率"), fntM, Brushes.Black, rct, strFmtV)
        rct.Y += 19

        rct.Height = 37
        g.DrawString(dic("大胴割粒重比"), fntL, Brushes.Black, rct, strFmtV)
        rct.Y += 37
        g.DrawString(dic("大その他重比"), fntL, Brushes.Black, rct, strFmtV)
        rct.Y += 37

        g.DrawString(dic("大整粒粒比"), fntL, Brushes.Black, rcm, strFmtV)
        rcm.Y += 37
        rcm.Height = 19
        g.DrawString(dic("心白整粒粒比"), fntM, Brushes.Black, rcm, strFmtV)
        rcm.Y += 19
        g.DrawString(dic("無心白整粒粒比"), fntM, Brushes.Black, rcm, strFmtV)
        rcm.Y += 19
        ' This second step skips the 心白率 band, so the 胴割 value lands at y 184 like the left
        ' column's.
        rcm.Y += 19

        rcm.Height = 37
        g.DrawString(dic("大胴割粒粒比"), fntL, Brushes.Black, rcm, strFmtV)
        rcm.Y += 37
        g.DrawString(dic("大その他粒比"), fntL, Brushes.Black, rcm, strFmtV)
        ' Rectangle.Y is an Integer, and with Option Strict Off the sum 221 + 55.5 = 276.5 is
        ' converted by round-half-to-even to 276.
        rcm.Y += 55.5

        g.DrawString(dic("大整粒"), fntL, Brushes.Black, rcb, strFmtV)
        rcb.Y += 37
        rcb.Height = 19
        g.DrawString(dic("心白整粒"), fntM, Brushes.Black, rcb, strFmtV)
        rcb.Y += 19
        g.DrawString(dic("無心白整粒"), fntM, Brushes.Black, rcb, strFmtV)
        rcb.Y += 19
        rcb.Y += 19

        rcb.Height = 37
        g.DrawString(dic("大胴割粒"), fntL, Brushes.Black, rcb, strFmtV)
        rcb.Y += 37
        g.DrawString(dic("大その他"), fntL, Brushes.Black, rcb, strFmtV)
        ' 221 + 46.25 = 267.25 converts to 267, which is where the separator line below is drawn.
        rcb.Y += 46.25

        g.DrawLine(Pens.Black, New Point(8, rcb.Y), New Point(330, rcb.Y))

        ' 267 + 9.25 converts to 276, the same Y as rcm. This places the 測定粒数 label in the middle
        ' column on the same row as its boxed value in the right column.
        rcb.Y += 9.25
        g.DrawString("測定粒数", fnt, Brushes.Black, rcm, strFmtV)
        g.DrawRectangle(Pens.Black, rcb)
        g.DrawString(dic("測定粒数"), fntL, Brushes.Black, rcb, strFmtV)
        ' These fonts, formats and the dashed pen are all created on each repaint, so each one is
        ' disposed here.
        fnt.Dispose()
        fntS.Dispose()
        fntM.Dispose()
        fntL.Dispose()
        strFmt.Dispose()
        strFmtV.Dispose()
        strFmtN.Dispose()
        myPen.Dispose()
    End Sub
End Class
