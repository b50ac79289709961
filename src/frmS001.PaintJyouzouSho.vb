' Paints a fixed table of rice-grain categories onto a Graphics surface and handles the paint
' event of one frame. Draw_醸造小分類 lays out thirteen labelled rows, a three-column box grid and
' right-aligned values looked up by key in a Class_Dictionary, all on a 25-pixel row pitch. The
' frame's Paint handler passes the shared dic分類 dictionary and the event's Graphics to drawing
' methods, choosing among them by which toggle buttons are checked.
Imports GrapeCity.Win.Editors
Imports FarPoint.Win
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

Partial Public Class frmS001
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws the table at the origin of g, shifted up by vPos, and reads every key listed below
    ''' from dic, so the dictionary must hold all of them.
    ''' </summary>
    Public Sub Draw_醸造小分類(ByRef dic As Class_Dictionary, ByRef g As Graphics, ByRef vPos As Single)
        ' Moves everything drawn afterwards up by vPos pixels so the table can be scrolled; the
        ' transform is not reset before returning, so it remains on g.
        g.TranslateTransform(0, -vPos)

        ' The size is given in pixels rather than points, so the 14 matches the pixel-based box
        ' sizes below.
        Dim f As New Font("MS UI Gothic", 14, FontStyle.Bold, GraphicsUnit.Pixel)
        Dim x As Integer = 0, y As Integer = 0
        Dim sf心白中 As New StringFormat
        sf心白中.Alignment = StringAlignment.Center
        sf心白中.LineAlignment = StringAlignment.Center
        Dim sf右 As New StringFormat
        sf右.Alignment = StringAlignment.Far
        sf右.LineAlignment = StringAlignment.Center
        Dim sf左 As New StringFormat
        sf左.Alignment = StringAlignment.Near
        sf左.LineAlignment = StringAlignment.Center
        ' Each of the 13 rows is 25 pixels tall and each value column 73 wide; the 88-pixel label
        ' width fixes where the grid begins.
        Dim Box項目小 As New RectangleF(0, 0, 73, 25)
        Dim Box項目大 As New RectangleF(0, 0, 88, 24)

        Dim rectf As RectangleF = New RectangleF
        ' RectangleF is a structure, so this copies Box項目大 and the moves below leave the original
        ' box unchanged.
        rectf = Box項目大
        ' x and y are both 0, so labels start 2 pixels in from the table's left and top edges.
        rectf.X += x + 2
        rectf.Y += y + 2
        g.DrawString("心白整粒", f, Brushes.Black, rectf, sf左)

        ' Labels step by the 25-pixel row height rather than their own 24-pixel height so they
        ' stay aligned with the grid; for example, 胴割粒 on row 12 lands at Y = 2 + 12 × 25 = 302.
        rectf.Y += Box項目小.Height
        g.DrawString("無心白整粒", f, Brushes.Black, rectf, sf左)

        rectf.Y += Box項目小.Height
        g.DrawString("　☆心白率", f, Brushes.Black, rectf, sf左)

        rectf.Y += Box項目小.Height
        g.DrawString("心白他未", f, Brushes.Black, rectf, sf左)

        rectf.Y += Box項目小.Height
        g.DrawString("青未熟粒", f, Brushes.Black, rectf, sf左)

        rectf.Y += Box項目小.Height
        g.DrawString("無心白他未", f, Brushes.Black, rectf, sf左)

        rectf.Y += Box項目小.Height
        g.DrawString("砕粒", f, Brushes.Black, rectf, sf左)

        rectf.Y += Box項目小.Height
        g.DrawString("その他被害粒", f, Brushes.Black, rectf, sf左)

        rectf.Y += Box項目小.Height
        g.DrawString("青死米", f, Brushes.Black, rectf, sf左)

        rectf.Y += Box項目小.Height
        g.DrawString("白死米", f, Brushes.Black, rectf, sf左)

        rectf.Y += Box項目小.Height
        g.DrawString("全面着色粒", f, Brushes.Black, rectf, sf左)

        rectf.Y += Box項目小.Height
        g.DrawString("部分着色粒", f, Brushes.Black, rectf, sf左)

        rectf.Y += Box項目小.Height
        g.DrawString("胴割粒", f, Brushes.Black, rectf, sf左)

        rectf.Y += Box項目小.Height

        ' The grid starts just right of the label column, at X = 88.
        Dim rect As Rectangle = New Rectangle(x + Box項目大.Width, y, Box項目小.Width, Box項目小.Height)
        ' Rows 0 to 12 match the 13 labels; row 2 (心白率) gets no boxes, but Y still advances so the
        ' later rows stay aligned.
        For column = 0 To 12
            If column <> 2 Then
                g.DrawRectangle(Pens.Black, rect)
                rect.X += Box項目小.Width
                g.DrawRectangle(Pens.Black, rect)
                rect.X += Box項目小.Width
                g.DrawRectangle(Pens.Black, rect)
                ' Moves X back from 234 to 88 so the next row's three boxes start at the same
                ' column.
                rect.X -= Box項目小.Width * 2
            End If
            rect.Y += Box項目小.Height
        Next column

        ' The value cells sit 2 pixels below the top of each grid cell, matching the labels, at X
        ' = 88, 161 and 234.
        Dim rect1st As Rectangle = New Rectangle(x + Box項目大.Width, y + 2, Box項目小.Width, Box項目小.Height)
        Dim rect2nd As Rectangle = New Rectangle(x + Box項目大.Width + Box項目小.Width * 1, y + 2, Box項目小.Width, Box項目小.Height)
        Dim rect3rd As Rectangle = New Rectangle(x + Box項目大.Width + Box項目小.Width * 2, y + 2, Box項目小.Width, Box項目小.Height)

        ' The first column reads the keys ending in 重比 and fills all 13 rows, including the 心白率
        ' value on row 2, which has no box around it.
        g.DrawString(dic("心白整粒重比"), f, Brushes.Black, rect1st, sf右)
        rect1st.Y += Box項目小.Height
        g.DrawString(dic("無心白整粒重比"), f, Brushes.Black, rect1st, sf右)
        rect1st.Y += Box項目小.Height
        g.DrawString(dic("心白率"), f, Brushes.Black, rect1st, sf右)
        rect1st.Y += Box項目小.Height
        g.DrawString(dic("心白その他未熟粒重比"), f, Brushes.Black, rect1st, sf右)
        rect1st.Y += Box項目小.Height
        g.DrawString(dic("青未熟粒重比"), f, Brushes.Black, rect1st, sf右)
        rect1st.Y += Box項目小.Height
        g.DrawString(dic("無心白その他未熟粒重比"), f, Brushes.Black, rect1st, sf右)
        rect1st.Y += Box項目小.Height
        g.DrawString(dic("砕粒重比"), f, Brushes.Black, rect1st, sf右)
        rect1st.Y += Box項目小.Height
        g.DrawString(dic("その他被害粒重比"), f, Brushes.Black, rect1st, sf右)
        rect1st.Y += Box項目小.Height
        g.DrawString(dic("青死米重比"), f, Brushes.Black, rect1st, sf右)
        rect1st.Y += Box項目小.Height
        g.DrawString(dic("白死米重比"), f, Brushes.Black, rect1st, sf右)
        rect1st.Y += Box項目小.Height
        g.DrawString(dic("全面着色粒重比"), f, Brushes.Black, rect1st, sf右)
        rect1st.Y += Box項目小.Height
        g.DrawString(dic("部分着色粒重比"), f, Brushes.Black, rect1st, sf右)
        rect1st.Y += Box項目小.Height
        g.DrawString(dic("胴割粒重比"), f, Brushes.Black, rect1st, sf右)
        rect1st.Y += Box項目小.Height


        ' The second column reads the keys ending in 粒比 and leaves row 2 empty.
        g.DrawString(dic("心白整粒粒比"), f, Brushes.Black, rect2nd, sf右)
        rect2nd.Y += Box項目小.Height
        g.DrawString(dic("無心白整粒粒比"), f, Brushes.Black, rect2nd, sf右)
        rect2nd.Y += Box項目小.Height
        ' The second step skips row 2, so 心白その他未熟粒粒比 lands on row 3 beside its label.
        rect2nd.Y += Box項目小.Height
        g.DrawString(dic("心白その他未熟粒粒比"), f, Brushes.Black, rect2nd, sf右)
        rect2nd.Y += Box項目小.Height
        g.DrawString(dic("青未熟粒粒比"), f, Brushes.Black, rect2nd, sf右)
        rect2nd.Y += Box項目小.Height
        g.DrawString(dic("無心白その他未熟粒粒比"), f, Brushes.Black, rect2nd, sf右)
        rect2nd.Y += Box項目小.Height
        g.DrawString(dic("砕粒粒比"), f, Brushes.Black, rect2nd, sf右)
        rect2nd.Y += Box項目小.Height
        g.DrawString(dic("その他被害粒粒比"), f, Brushes.Black, rect2nd, sf右)
        rect2nd.Y += Box項目小.Height
        g.DrawString(dic("青死米粒比"), f, Brushes.Black, rect2nd, sf右)
        rect2nd.Y += Box項目小.Height
        g.DrawString(dic("白死米粒比"), f, Brushes.Black, rect2nd, sf右)
        rect2nd.Y += Box項目小.Height
        g.DrawString(dic("全面着色粒粒比"), f, Brushes.Black, rect2nd, sf右)
        rect2nd.Y += Box項目小.Height
        g.DrawString(dic("部分着色粒粒比"), f, Brushes.Black, rect2nd, sf右)
        rect2nd.Y += Box項目小.Height
        g.DrawString(dic("胴割粒粒比"), f, Brushes.Black, rect2nd, sf右)
        rect2nd.Y += Box項目小.Height

        ' The third column reads the bare category keys and also skips row 2.
        g.DrawString(dic("心白整粒"), f, Brushes.Black, rect3rd, sf右)
        rect3rd.Y += Box項目小.Height
        g.DrawString(dic("無心白整粒"), f, Brushes.Black, rect3rd, sf右)
        rect3rd.Y += Box項目小.Height
        ' Skips row 2, as the second column does.
        rect3rd.Y += Box項目小.Height
        g.DrawString(dic("心白その他未熟粒"), f, Brushes.Black, rect3rd, sf右)
        rect3rd.Y += Box項目小.Height
        g.DrawString(dic("青未熟粒"), f, Brushes.Black, rect3rd, sf右)
        rect3rd.Y += Box項目小.Height
        g.DrawString(dic("無心白その他未熟粒"), f, Brushes.Black, rect3rd, sf右)
        rect3rd.Y += Box項目小.Height
        g.DrawString(dic("砕粒"), f, Brushes.Black, rect3rd, sf右)
        rect3rd.Y += Box項目小.Height
        g.DrawString(dic("その他被害粒"), f, Brushes.Black, rect3rd, sf右)
        rect3rd.Y += Box項目小.Height
        g.DrawString(dic("青死米"), f, Brushes.Black, rect3rd, sf右)
        rect3rd.Y += Box項目小.Height
        g.DrawString(dic("白死米"), f, Brushes.Black, rect3rd, sf右)
        rect3rd.Y += Box項目小.Height
        g.DrawString(dic("全面着色粒"), f, Brushes.Black, rect3rd, sf右)
        rect3rd.Y += Box項目小.Height
        g.DrawString(dic("部分着色粒"), f, Brushes.Black, rect3rd, sf右)
        rect3rd.Y += Box項目小.Height
        g.DrawString(dic("胴割粒"), f, Brushes.Black, rect3rd, sf右)
        rect3rd.Y += Box項目小.Height

        ' Only objects created here are disposed; Brushes.Black and Pens.Black are shared system
        ' objects and are left alone.
        f.Dispose()
        sf心白中.Dispose()
        sf右.Dispose()
        sf左.Dispose()
    End Sub

    ''' <summary>
    ''' Each button is tested on its own, passing 0 for the average and 1 to 3 for each round; if
    ''' several are checked, each one draws in turn onto the same Graphics.
    ''' </summary>
    Private Sub Frame_精米中分類_Paint(sender As Object, e As PaintEventArgs) Handles Frame_精米中分類.Paint
        If btn精米平均.Checked = True Then
            Draw_精米中分類(dic分類, e.Graphics, 0)
        End If

        If btn精米1回目.Checked = True Then
            Draw_精米中分類(dic分類, e.Graphics, 1)
        End If

        If btn精米2回目.Checked = True Then
            Draw_精米中分類(dic分類, e.Graphics, 2)
        End If

        If btn精米3回目.Checked = True Then
            Draw_精米中分類(dic分類, e.Graphics, 3)
        End If

        穀粒判別器_日付_Paint(dic分類, e.Graphics, 200, 16)
        食味計_日付_Paint(dic分類, e.Graphics, 470, 16)
        食味判定値_Paint(dic分類, False, e.Graphics, 20)
    End Sub
End Class
