' Stand-in for the InputMan text editors' base (EditBase) and the GcTextBox control, on the WinForms TextBox.
Imports System.ComponentModel
Imports System.Windows.Forms

Namespace GrapeCity.Win.Editors

    Public Enum AllowSpace
        None
        Narrow
        Wide
        Both
    End Enum

    Public Enum LengthUnit
        [Byte]
        [Char]
    End Enum

    Public Class EditBase
        Inherits TextBox
        Implements ISupportInitialize

        Public Property DisabledBackColor As Drawing.Color

        Public Property ContentAlignment As Drawing.ContentAlignment
            Get
                Return If(TextAlign = HorizontalAlignment.Right, Drawing.ContentAlignment.MiddleRight, If(TextAlign = HorizontalAlignment.Center, Drawing.ContentAlignment.MiddleCenter, Drawing.ContentAlignment.MiddleLeft))
            End Get
            Set(value As Drawing.ContentAlignment)
                Dim s As String = value.ToString()
                TextAlign = If(s.EndsWith("Right"), HorizontalAlignment.Right, If(s.EndsWith("Center"), HorizontalAlignment.Center, HorizontalAlignment.Left))
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class GcTextBox
        Inherits EditBase

        ' "9" takes digits only.
        Public Property Format As String = ""
        Public Property AllowSpace As AllowSpace = AllowSpace.Both
        ''' <summary>
        ''' A Byte unit changes nothing here, so MaxLength still counts characters, whereas InputMan
        ''' then counts bytes.
        ''' </summary>
        Public Property MaxLengthUnit As LengthUnit = LengthUnit.Char

        Public Sub New()
        End Sub

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
            Dim c As Char = e.KeyChar
            ' Only the Format "9" is checked, and any other Format lets every character through.
            If Not Char.IsControl(c) AndAlso ((Format = "9" AndAlso Not Char.IsDigit(c)) OrElse (AllowSpace = AllowSpace.None AndAlso Char.IsWhiteSpace(c))) Then e.Handled = True
            MyBase.OnKeyPress(e)
        End Sub
    End Class

End Namespace
