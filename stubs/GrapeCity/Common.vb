' Stand-in for the InputMan common style types (GrapeCity.Win.Common) that the tab styles take; kept as given.
Namespace GrapeCity.Win.Common

    Public Enum TextEffect
        None
    End Enum

    Public Enum TextHAlign
        [Default]
    End Enum

    Public Enum TextVAlign
        [Default]
    End Enum

    Public Enum ImageAlign
        [Default]
    End Enum

    Public Enum TextWrapMode
        [Default]
    End Enum

    Public Enum EllipsisMode
        [Default]
    End Enum

    Public Class Margins
        Public ReadOnly Left, Top, Right, Bottom As Integer
        Public Sub New(left As Integer, top As Integer, right As Integer, bottom As Integer)
            Me.Left = left
            Me.Top = top
            Me.Right = right
            Me.Bottom = bottom
        End Sub
    End Class

End Namespace
