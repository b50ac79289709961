' Stand-in for the InputMan GcShapeButton control (a button drawn from state images), on the WinForms Button.
Imports System.Drawing
Imports System.Windows.Forms

Namespace GrapeCity.Win.Buttons

    Public Class GcShapeButton
        Inherits Button

        Public Property NormalImage As Image
        Public Property HoverImage As Image
        Public Property PressedImage As Image
        Public Property ActiveImage As Image
        Public Property DefaultImage As Image
        Public Property DisableImage As Image
        Private hot, down As Boolean

        Protected Overrides Sub OnMouseEnter(e As EventArgs)
            hot = True
            Invalidate()
            MyBase.OnMouseEnter(e)
        End Sub

        Protected Overrides Sub OnMouseLeave(e As EventArgs)
            hot = False
            Invalidate()
            MyBase.OnMouseLeave(e)
        End Sub

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            down = True
            Invalidate()
            MyBase.OnMouseDown(e)
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            down = False
            Invalidate()
            MyBase.OnMouseUp(e)
        End Sub

        ' The image of the state (disabled, pressed, hovered, focused, default, normal), the normal one
        ' where that state has none, and the text over it; with no image, a plain button. The images
        ' that carry a button's label are blank here, so a transparent ForeColor draws the text in the
        ' control text colour.
        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Dim img As Image = If(Not Enabled, DisableImage, If(down, PressedImage, If(hot, HoverImage, If(Focused, ActiveImage, If(IsDefault, DefaultImage, Nothing)))))
            If img Is Nothing Then img = If(NormalImage, DefaultImage)
            If img Is Nothing Then
                MyBase.OnPaint(e)
                If ForeColor.A > 0 Then Return
            Else
                OnPaintBackground(e)
                e.Graphics.DrawImage(img, ClientRectangle)
            End If
            TextRenderer.DrawText(e.Graphics, Text, Font, ClientRectangle, If(Not Enabled, SystemColors.GrayText, If(ForeColor.A = 0, SystemColors.ControlText, ForeColor)), TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.WordBreak)
        End Sub
    End Class

End Namespace
