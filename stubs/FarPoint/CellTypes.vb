' Stands in for FarPoint Spread: the cell types (how a cell shows, edits and parses its value).
Namespace FarPoint.Win.Spread.CellType
    Public Enum CharacterSet : Ascii : AllIME : End Enum

    Public MustInherit Class BaseCellType
        ' The text that a cell of this type shows for a value.
        Public Overridable Function Format(v As Object) As String
            Return If(v Is Nothing OrElse IsDBNull(v), "", CStr(v))
        End Function
        ' The value that a cell of this type takes for a text.
        Public Overridable Function Parse(s As String) As Object
            Return s
        End Function
    End Class

    ' Edited in a text box unless ReadOnly or Static.
    Public Class EditBaseCellType : Inherits BaseCellType
        Public Property [ReadOnly] As Boolean
        Public Property [Static] As Boolean
        Public Property MaxLength As Integer
        Public Property CharacterSet As CharacterSet
    End Class

    Public Class TextCellType : Inherits EditBaseCellType
    End Class

    Public Class NumberCellType : Inherits EditBaseCellType
        Public Property DecimalPlaces As Integer = 2
        Public Property MaximumValue As Double = 99999999999999
        Public Property MinimumValue As Double = -99999999999999
        Public Overrides Function Format(v As Object) As String
            Return If(IsNumeric(v), CDbl(v).ToString("F" & DecimalPlaces), "")
        End Function
        Public Overrides Function Parse(s As String) As Object
            If Not IsNumeric(s) Then Return Nothing
            Return Math.Round(Math.Min(MaximumValue, Math.Max(MinimumValue, CDbl(s))), DecimalPlaces)
        End Function
    End Class

    ' A tick box: its value is 1 when ticked, 0 when not; a click toggles it.
    Public Class CheckBoxCellType : Inherits BaseCellType
        Public Property BackgroundImage As Picture
        Public Property TextAlign As ButtonTextAlign
        Public Shared Function Ticked(v As Object) As Boolean
            Try
                Return v IsNot Nothing AndAlso CBool(v)
            Catch
                Return False
            End Try
        End Function
        Public Overrides Function Format(v As Object) As String
            Return If(Ticked(v), "1", "0")
        End Function
        Public Overrides Function Parse(s As String) As Object
            Return If(Ticked(s), 1, 0)
        End Function
    End Class

    Public Class ButtonCellType : Inherits BaseCellType
    End Class
End Namespace
