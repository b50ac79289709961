' Draws the brown-rice classification tables with GDI+. One table has six rows and a compact
' layout; the other has thirteen rows and scrolls. Each row shows a weight ratio, a count ratio
' and a count, read by key from a Class_Dictionary. The paint handlers pass the form's dic分類 and
' the event's Graphics into these methods and into the date and judgment-value helpers, so every
' repaint shows whatever dic分類 holds at that moment. Each drawing method creates its own fonts and
' string formats and disposes of them before it returns.
Imports System.Math
Imports Microsoft
Imports Microsoft.VisualBasic

Partial Public Class frmMainSokutei
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lays out a fixed grid of three value columns at X 80, 160 and 240, each 80 wide, under a
    ''' header row. Six category rows start at Y 80 and are 32 pixels tall. A measured-count row and
    ''' an optional averaging note sit below the grid.
    ''' </summary>
    Public Sub Draw_玄米中分類(ByRef dic As Class_Dictionary, ByRef g As Graphics)
        With g

            ' The background is cleared using the size of Frame_玄米中分類, not the size of g's target.
            .FillRectangle(Brushes.White, 0, 0, Frame_玄米中分類.Width, Frame_玄米中分類.Height)

            Dim fnt As New Font("MS UI Gothic", 16, FontStyle.Bold, GraphicsUnit.Pixel)
            ' Left margin for the row labels.
            Const x As Integer = 8
            Dim y As Integer = 48
            ' Centred horizontally and bottom-aligned, so each header label sits on the lower edge
            ' of its 18-pixel box at Y 64–82, just above the grid.
            Dim sf As New StringFormat
            sf.Alignment = StringAlignment.Center
            sf.LineAlignment = StringAlignment.Far

            ' NoClip lets values wider than their 80-pixel cell spill past the edge instead of
            ' being cut off. The right alignment keeps the digits flush with the cell's right
            ' border.
            Dim sf2 As New StringFormat(StringFormatFlags.NoClip)
            sf2.Alignment = StringAlignment.Far
            sf2.LineAlignment = StringAlignment.Center

            Dim sf3 As New StringFormat(StringFormatFlags.NoClip)
            sf3.Alignment = StringAlignment.Near
            sf3.LineAlignment = StringAlignment.Center


            '上1行
            .DrawString("重量比", fnt, Brushes.Black, New Rectangle(80, 64, 80, 18), sf)
            .DrawString("粒数比", fnt, Brushes.Black, New Rectangle(160, 64, 80, 18), sf)
            .DrawString("粒数", fnt, Brushes.Black, New Rectangle(240, 64, 80, 18), sf)

            Dim fntA As New Font("MS UI Gothic", 16, FontStyle.Bold, GraphicsUnit.Pixel)
            ' ww holds the Y of each label row. It starts at 80 and steps by hh, so the labels sit
            ' at 80, 112, …, 240 and line up with the grid rows drawn below.
            Dim hh As Integer = 32, ww As Integer = 80
            .DrawString("整粒", fntA, Brushes.Black, New Rectangle(x, ww, 72, hh), sf3)
            ww += hh
            .DrawString("未熟粒", fntA, Brushes.Black, New Rectangle(x, ww, 72, hh), sf3)
            ww += hh
            .DrawString("被害粒", fntA, Brushes.Black, New Rectangle(x, ww, 72, hh), sf3)
            ww += hh
            .DrawString("死米", fntA, Brushes.Black, New Rectangle(x, ww, 72, hh), sf3)
            ww += hh
            .DrawString("着色粒", fntA, Brushes.Black, New Rectangle(x, ww, 72, hh), sf3)
            ww += hh
            .DrawString("胴割粒", fntA, Brushes.Black, New Rectangle(x, ww, 72, hh), sf3)

            ' Each pass draws the three cells of one row and then returns X to 80. Six passes give
            ' rows at Y 80 to 240, so the grid's bottom edge is at Y 272.
            Dim rc1 As Rectangle = New Rectangle(80, 80, 80, hh)
            Dim n As Integer = 0
            Do
                .DrawRectangle(Pens.Black, rc1) : rc1.X += 80
                .DrawRectangle(Pens.Black, rc1) : rc1.X += 80
                .DrawRectangle(Pens.Black, rc1)
                rc1.X = 80
                rc1.Y += hh
                n += 1
            Loop Until n >= 6


            '----上段----
            Dim fntB As New Font("MS UI Gothic", 18, FontStyle.Bold, GraphicsUnit.Pixel)
            ' Value boxes start 2 pixels below the grid top, which nudges the text down inside
            ' each cell. There is one box per column, and each box moves down by hh after every
            ' value.
            Dim rc As Rectangle = New Rectangle(80, 82, 80, hh)
            Dim rc2 As Rectangle = New Rectangle(160, 82, 80, hh)
            Dim rc3 As Rectangle = New Rectangle(240, 82, 80, hh)
            ' Weight-ratio column; the strings are drawn exactly as stored under each key.
            .DrawString(dic("中整粒重比"), fntB, Brushes.Black, rc, sf2) : rc.Y += hh
            .DrawString(dic("中未熟粒重比"), fntB, Brushes.Black, rc, sf2) : rc.Y += hh
            .DrawString(dic("中被害粒重比"), fntB, Brushes.Black, rc, sf2) : rc.Y += hh
            .DrawString(dic("中死米重比"), fntB, Brushes.Black, rc, sf2) : rc.Y += hh
            .DrawString(dic("中着色粒重比"), fntB, Brushes.Black, rc, sf2) : rc.Y += hh
            .DrawString(dic("中胴割粒重比"), fntB, Brushes.Black, rc, sf2) : rc.Y += hh
            .DrawString(dic("中整粒粒比"), fntB, Brushes.Black, rc2, sf2) : rc2.Y += hh
            .DrawString(dic("中未熟粒粒比"), fntB, Brushes.Black, rc2, sf2) : rc2.Y += hh
            .DrawString(dic("中被害粒粒比"), fntB, Brushes.Black, rc2, sf2) : rc2.Y += hh
            .DrawString(dic("中死米粒比"), fntB, Brushes.Black, rc2, sf2) : rc2.Y += hh
            .DrawString(dic("中着色粒粒比"), fntB, Brushes.Black, rc2, sf2) : rc2.Y += hh
            ' After the sixth count ratio, drawn at Y 242, rc2 jumps 48 pixels to Y 290. It then
            ' serves as the label box for the measured-count row.
            .DrawString(dic("中胴割粒粒比"), fntB, Brushes.Black, rc2, sf2) : rc2.Y += hh * 1.5
            .DrawString(dic("中整粒"), fntB, Brushes.Black, rc3, sf2) : rc3.Y += hh
            .DrawString(dic("中未熟粒"), fntB, Brushes.Black, rc3, sf2) : rc3.Y += hh
            .DrawString(dic("中被害粒"), fntB, Brushes.Black, rc3, sf2) : rc3.Y += hh
            .DrawString(dic("中死米"), fntB, Brushes.Black, rc3, sf2) : rc3.Y += hh
            .DrawString(dic("中着色粒"), fntB, Brushes.Black, rc3, sf2) : rc3.Y += hh
            ' After the sixth count, at Y 242, rc3 moves 40 pixels to Y 282. A separator is drawn
            ' there, and the following 8-pixel step brings rc3 to 290, level with rc2.
            .DrawString(dic("中胴割粒"), fntB, Brushes.Black, rc3, sf2) : rc3.Y += hh * 1.25
            .DrawLine(Pens.Black, New Point(8, rc3.Y), New Point(330, rc3.Y)) : rc3.Y += hh * 0.25
            ' The label is left-aligned in the middle column. The boxed total then goes in the
            ' right column on the same row.
            .DrawString("測定粒数", fnt, Brushes.Black, rc2, sf3)
            .DrawRectangle(Pens.Black, rc3)
            .DrawString(dic("測定粒数"), fntB, Brushes.Black, rc3, sf2)
            ' Moving rc2 to X 10 reuses it for a right-aligned note spanning X 10–90 on the
            ' measured-count row.
            rc2.X = 10
            ' Val returns 0 for empty or non-numeric text, so the note appears only for a count of
            ' 2 or more. For example, "3" draws "3 回平均".
            If Val(dic("現平均回数")) >= 2 Then .DrawString(dic("現平均回数") & " 回平均", fnt, Brushes.Black, rc2, sf2)
            fnt.Dispose() : fntA.Dispose() : fntB.Dispose()
            sf.Dispose() : sf2.Dispose() : sf3.Dispose()

        End With
    End Sub

    ''' <summary>
    ''' Draws the date headers at X 200 and X 470 on Y 16, then the judgment value, directly on the
    ''' frame's surface.
    ''' </summary>
    Private Sub Frame_玄米小分類_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles Frame_玄米小分類.Paint
        Call 穀粒判別器_日付_Paint(dic分類, e.Graphics, 200, 16)
        Call 食味計_日付_Paint(dic分類, e.Graphics, 470, 16)
        Call 食味判定値_Paint(dic分類, True, e.Graphics, 20)
    End Sub

    ''' <summary>
    ''' Passes the panel's current scroll offset, so the drawn content moves with the scrollbar.
    ''' </summary>
    Private Sub Panel_玄米小分類_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles Panel_玄米小分類.Paint
        Call Draw_玄米小分類(dic分類, e.Graphics, Panel_玄米小分類.VerticalScroll.Value)
    End Sub

    ''' <summary>
    ''' Draws a thirteen-row version of the table with 25-pixel rows. The labels are 88 pixels wide,
    ''' and three 73-pixel value columns start at X 88. vPos shifts the whole drawing up by the
    ''' scroll amount.
    ''' </summary>
    Public Sub Draw_玄米小分類(ByRef dic As Class_Dictionary, ByRef g As Graphics, ByRef vPos As Single)
        With g

            ' The fill happens before the translation, so it covers the visible area starting at
            ' the device top-left, whatever the scroll position.
            .FillRectangle(Brushes.White, 0, 0, Frame_玄米小分類.Width, Frame_玄米小分類.Height)
            ' Every later coordinate is drawn vPos pixels higher. For example, with vPos 50 the
            ' row at Y 100 appears at Y 50, and the first two rows scroll out of view.
            .TranslateTransform(0, -vPos)

            Dim fnt As New Font("MS UI Gothic", 14, FontStyle.Bold, GraphicsUnit.Pixel)
            Dim x As Integer = 0
            Dim y As Integer = 0
            Dim sf As New StringFormat
            sf.Alignment = StringAlignment.Center
            sf.LineAlignment = StringAlignment.Center
            Dim sf2 As New StringFormat
            sf2.Alignment = StringAlignment.Far
            sf2.LineAlignment = StringAlignment.Center
            Dim sf3 As New StringFormat
            sf3.Alignment = StringAlignment.Near
            sf3.LineAlignment = StringAlignment.Center

            ' This box supplies the cell width (73) and row height (25) used for every step below.
            ' rctModel_Top supplies the 88-pixel label column width.
            Dim rct項目名_Model As New RectangleF(0, 0, 73, 25)
            Dim rctModel_Top As New RectangleF(0, 0, 88, 24)
            Dim rct項目 As RectangleF = Nothing
            ' Labels start 2 pixels in from the top-left and step down 25 pixels each, so the
            ' thirteen labels end at Y 302.
            rct項目 = rctModel_Top
            rct項目.X += x + 2
            rct項目.Y += y + 2
            .DrawString("整粒", fnt, Brushes.Black, rct項目, sf3)
            rct項目.Y += rct項目名_Model.Height
            .DrawString("乳白粒", fnt, Brushes.Black, rct項目, sf3)
            rct項目.Y += rct項目名_Model.Height
            .DrawString("基部未熟粒", fnt, Brushes.Black, rct項目, sf3)
            rct項目.Y += rct項目名_Model.Height
            .DrawString("背腹白粒", fnt, Brushes.Black, rct項目, sf3)
            rct項目.Y += rct項目名_Model.Height
            .DrawString("青未熟粒", fnt, Brushes.Black, rct項目, sf3)
            rct項目.Y += rct項目名_Model.Height
            .DrawString("その他未熟粒", fnt, Brushes.Black, rct項目, sf3)
            rct項目.Y += rct項目名_Model.Height
            .DrawString("砕粒", fnt, Brushes.Black, rct項目, sf3)
            rct項目.Y += rct項目名_Model.Height
            .DrawString("その他被害粒", fnt, Brushes.Black, rct項目, sf3)
            rct項目.Y += rct項目名_Model.Height
            .DrawString("青死米", fnt, Brushes.Black, rct項目, sf3)
            rct項目.Y += rct項目名_Model.Height
            .DrawString("白死米", fnt, Brushes.Black, rct項目, sf3)
            rct項目.Y += rct項目名_Model.Height
            .DrawString("全面着色粒", fnt, Brushes.Black, rct項目, sf3)
            rct項目.Y += rct項目名_Model.Height
            .DrawString("部分着色粒", fnt, Brushes.Black, rct項目, sf3)
            rct項目.Y += rct項目名_Model.Height
            .DrawString("胴割粒", fnt, Brushes.Black, rct項目, sf3)
            rct項目.Y += rct項目名_Model.Height

            ' The grid starts where the label column ends, at X 88, with columns at 88, 161 and
            ' 234.
            Dim rc1 As Rectangle = New Rectangle(
                x + rctModel_Top.Width, y,
                rct項目名_Model.Width, rct項目名_Model.Height)
            Dim n As Integer = 0
            Do
                .DrawRectangle(Pens.Black, rc1) : rc1.X += rct項目名_Model.Width
                .DrawRectangle(Pens.Black, rc1) : rc1.X += rct項目名_Model.Width
                .DrawRectangle(Pens.Black, rc1)
                ' Subtracting two widths returns X to the first column before the next row.
                rc1.X -= rct項目名_Model.Width * 2 : rc1.Y += rct項目名_Model.Height
                n += 1
            Loop Until n > 12

            ' Value boxes sit 2 pixels below each grid row. Each column's box moves down 25 pixels
            ' after each of its thirteen values.
            Dim rc重量比 As New Rectangle(
                 x + rctModel_Top.Width, y + 2, rct項目名_Model.Width, rct項目名_Model.Height)
            Dim rc粒数比 As New Rectangle(
                 x + rctModel_Top.Width + rct項目名_Model.Width * 1, y + 2, rct項目名_Model.Width, rct項目名_Model.Height)
            Dim rc粒数 As New Rectangle(
                 x + rctModel_Top.Width + rct項目名_Model.Width * 2, y + 2, rct項目名_Model.Width, rct項目名_Model.Height)
            .DrawString(dic("整粒重比"), fnt, Brushes.Black, rc重量比, sf2) : rc重量比.Y += rct項目名_Model.Height
            .DrawString(dic("乳白粒重比"), fnt, Brushes.Black, rc重量比, sf2) : rc重量比.Y += rct項目名_Model.Height
            .DrawString(dic("基部未熟粒重比"), fnt, Brushes.Black, rc重量比, sf2) : rc重量比.Y += rct項目名_Model.Height
            .DrawString(dic("背腹白粒重比"), fnt, Brushes.Black, rc重量比, sf2) : rc重量比.Y += rct項目名_Model.Height
            .DrawString(dic("青未熟粒重比"), fnt, Brushes.Black, rc重量比, sf2) : rc重量比.Y += rct項目名_Model.Height
            .DrawString(dic("その他未熟粒重比"), fnt, Brushes.Black, rc重量比, sf2) : rc重量比.Y += rct項目名_Model.Height
            .DrawString(dic("砕粒重比"), fnt, Brushes.Black, rc重量比, sf2) : rc重量比.Y += rct項目名_Model.Height
            .DrawString(dic("その他被害粒重比"), fnt, Brushes.Black, rc重量比, sf2) : rc重量比.Y += rct項目名_Model.Height
            .DrawString(dic("青死米重比"), fnt, Brushes.Black, rc重量比, sf2) : rc重量比.Y += rct項目名_Model.Height
            .DrawString(dic("白死米重比"), fnt, Brushes.Black, rc重量比, sf2) : rc重量比.Y += rct項目名_Model.Height
            .DrawString(dic("全面着色粒重比"), fnt, Brushes.Black, rc重量比, sf2) : rc重量比.Y += rct項目名_Model.Height
            .DrawString(dic("部分着色粒重比"), fnt, Brushes.Black, rc重量比, sf2) : rc重量比.Y += rct項目名_Model.Height
            .DrawString(dic("胴割粒重比"), fnt, Brushes.Black, rc重量比, sf2) : rc重量比.Y += rct項目名_Model.Height
            .DrawString(dic("整粒粒比"), fnt, Brushes.Black, rc粒数比, sf2) : rc粒数比.Y += rct項目名_Model.Height
            .DrawString(dic("乳白粒粒比"), fnt, Brushes.Black, rc粒数比, sf2) : rc粒数比.Y += rct項目名_Model.Height
            .DrawString(dic("基部未熟粒粒比"), fnt, Brushes.Black, rc粒数比, sf2) : rc粒数比.Y += rct項目名_Model.Height
            .DrawString(dic("背腹白粒粒比"), fnt, Brushes.Black, rc粒数比, sf2) : rc粒数比.Y += rct項目名_Model.Height
            .DrawString(dic("青未熟粒粒比"), fnt, Brushes.Black, rc粒数比, sf2) : rc粒数比.Y += rct項目名_Model.Height
            .DrawString(dic("その他未熟粒粒比"), fnt, Brushes.Black, rc粒数比, sf2) : rc粒数比.Y += rct項目名_Model.Height
            .DrawString(dic("砕粒粒比"), fnt, Brushes.Black, rc粒数比, sf2) : rc粒数比.Y += rct項目名_Model.Height
            .DrawString(dic("その他被害粒粒比"), fnt, Brushes.Black, rc粒数比, sf2) : rc粒数比.Y += rct項目名_Model.Height
            .DrawString(dic("青死米粒比"), fnt, Brushes.Black, rc粒数比, sf2) : rc粒数比.Y += rct項目名_Model.Height
            .DrawString(dic("白死米粒比"), fnt, Brushes.Black, rc粒数比, sf2) : rc粒数比.Y += rct項目名_Model.Height
            .DrawString(dic("全面着色粒粒比"), fnt, Brushes.Black, rc粒数比, sf2) : rc粒数比.Y += rct項目名_Model.Height
            .DrawString(dic("部分着色粒粒比"), fnt, Brushes.Black, rc粒数比, sf2) : rc粒数比.Y += rct項目名_Model.Height
            .DrawString(dic("胴割粒粒比"), fnt, Brushes.Black, rc粒数比, sf2) : rc粒数比.Y += rct項目名_Model.Height
            .DrawString(dic("整粒"), fnt, Brushes.Black, rc粒数, sf2) : rc粒数.Y += rct項目名_Model.Height
            .DrawString(dic("乳白粒"), fnt, Brushes.Black, rc粒数, sf2) : rc粒数.Y += rct項目名_Model.Height
            .DrawString(dic("基部未熟粒"), fnt, Brushes.Black, rc粒数, sf2) : rc粒数.Y += rct項目名_Model.Height
            .DrawString(dic("背腹白粒"), fnt, Brushes.Black, rc粒数, sf2) : rc粒数.Y += rct項目名_Model.Height
            .DrawString(dic("青未熟粒"), fnt, Brushes.Black, rc粒数, sf2) : rc粒数.Y += rct項目名_Model.Height
            .DrawString(dic("その他未熟粒"), fnt, Brushes.Black, rc粒数, sf2) : rc粒数.Y += rct項目名_Model.Height
            .DrawString(dic("砕粒"), fnt, Brushes.Black, rc粒数, sf2) : rc粒数.Y += rct項目名_Model.Height
            .DrawString(dic("その他被害粒"), fnt, Brushes.Black, rc粒数, sf2) : rc粒数.Y += rct項目名_Model.Height
            .DrawString(dic("青死米"), fnt, Brushes.Black, rc粒数, sf2) : rc粒数.Y += rct項目名_Model.Height
            .DrawString(dic("白死米"), fnt, Brushes.Black, rc粒数, sf2) : rc粒数.Y += rct項目名_Model.Height
            .DrawString(dic("全面着色粒"), fnt, Brushes.Black, rc粒数, sf2) : rc粒数.Y += rct項目名_Model.Height
            .DrawString(dic("部分着色粒"), fnt, Brushes.Black, rc粒数, sf2) : rc粒数.Y += rct項目名_Model.Height
            .DrawString(dic("胴割粒"), fnt, Brushes.Black, rc粒数, sf2) : rc粒数.Y += rct項目名_Model.Height
            fnt.Dispose()
            sf.Dispose() : sf2.Dispose() : sf3.Dispose()

        End With
    End Sub


    ''' <summary>
    ''' Draws the page chosen by n精米米鑑定Page first. The date headers and judgment value follow, so
    ''' they are painted over whatever that call draws in the same area.
    ''' </summary>
    Private Sub Frame_精米米鑑定_Paint(sender As Object, e As PaintEventArgs) Handles Frame_精米米鑑定.Paint
        Call Draw_精米米鑑定(dic分類, e.Graphics, n精米米鑑定Page)
        Call 米鑑定_日付_Paint(dic分類, e.Graphics, 200, 16)
        Call 食味計_日付_Paint(dic分類, e.Graphics, 470, 16)
        Call 食味判定値_Paint(dic分類, True, e.Graphics, 20)
    End Sub

End Class
