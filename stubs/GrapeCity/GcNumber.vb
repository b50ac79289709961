' Stand-in for the InputMan GcNumber control (a numeric box), on the WinForms TextBox.
Imports System.ComponentModel
Imports System.Windows.Forms

Namespace GrapeCity.Win.Editors

    Public Class GcNumber
        Inherits EditBase

        Public Event ValueChanged As EventHandler
        ''' <summary>
        ''' These field settings are only stored; they neither format the text nor limit digits or
        ''' sign as InputMan does.
        ''' </summary>
        Public ReadOnly Property Fields As New NumberFields

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        ' The value is the number shown; an empty box is Nothing.
        Public Property Value As Decimal?
            Get
                Dim d As Decimal
                If Decimal.TryParse(Text, d) Then Return d
                Return Nothing
            End Get
            Set(v As Decimal?)
                Text = If(v.HasValue, v.Value.ToString(), "")
            End Set
        End Property

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            RaiseEvent ValueChanged(Me, e)
        End Sub

        Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
            If Not Char.IsControl(e.KeyChar) AndAlso Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "."c AndAlso e.KeyChar <> "-"c Then e.Handled = True
            MyBase.OnKeyPress(e)
        End Sub
    End Class

    Public Class NumberFields
        Public ReadOnly Property IntegerPart As New NumberIntegerPartField
        Public ReadOnly Property DecimalPart As New NumberDecimalPartField
        Public ReadOnly Property SignPrefix As New NumberSignPrefixField
    End Class

    Public Class NumberIntegerPartField
        Public Property MaxDigits As Integer
        Public Property GroupSeparator As Char
        Public Property GroupSizes As Integer()
    End Class

    Public Class NumberDecimalPartField
        Public Property MaxDigits As Integer
    End Class

    Public Class NumberSignPrefixField
        Public Property NegativePattern As String
    End Class

End Namespace
