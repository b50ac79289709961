' Stand-in for the InputMan side buttons (SideButtonBase, DropDownButton) that editors list; they are kept, not drawn.
Namespace GrapeCity.Win.Editors

    Public Enum ButtonVisibility
        ShowAlways
        NotShown
    End Enum

    Public Class SideButtonBase
        Public Property Name As String
        Public Property Visible As ButtonVisibility
    End Class

    Public Class DropDownButton
        Inherits SideButtonBase
    End Class

End Namespace
