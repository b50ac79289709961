' Stand-in for the InputMan GcButton, GcCheckBox and GcRadioButton controls, on their WinForms counterparts.
Namespace GrapeCity.Win.Buttons

    Public Class GcButton
        Inherits System.Windows.Forms.Button
    End Class

    Public Class GcCheckBox
        Inherits System.Windows.Forms.CheckBox
    End Class

    Public Class GcRadioButton
        Inherits System.Windows.Forms.RadioButton
    End Class

End Namespace
