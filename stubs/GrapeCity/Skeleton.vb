' Temporary declaration skeleton of the InputMan stand-in; the GrapeCity stand-in replaces it.
Namespace GrapeCity.Win.Buttons
    Public Class GcShapeButton : Inherits System.Windows.Forms.Button : End Class
    Public Class GcButton : Inherits System.Windows.Forms.Button : End Class
    Public Class GcCheckBox : Inherits System.Windows.Forms.CheckBox : End Class
    Public Class GcRadioButton : Inherits System.Windows.Forms.RadioButton : End Class
End Namespace
Namespace GrapeCity.Win.Containers
    Public Class GcTabControl : Inherits System.Windows.Forms.TabControl
        Public Event Selecting(sender As Object, e As TabControlCancelEventArgs)
    End Class
    Public Class GcTabPage : Inherits System.Windows.Forms.TabPage : End Class
    Public Class TabControlCancelEventArgs : Inherits System.ComponentModel.CancelEventArgs : End Class
End Namespace
Namespace GrapeCity.Win.Editors
    Public Class GcTextBox : Inherits System.Windows.Forms.TextBox : End Class
    Public Class GcNumber : Inherits System.Windows.Forms.TextBox : End Class
    Public Class GcDateTime : Inherits System.Windows.Forms.TextBox : End Class
    Public Class GcComboBox : Inherits System.Windows.Forms.ComboBox : End Class
    Public Class GcListBox : Inherits System.Windows.Forms.ListBox : End Class
    Public Class GcShortcut : Inherits System.ComponentModel.Component : End Class
    Public Class GcTimeValidator : Inherits System.ComponentModel.Component : End Class
    Public Class DropDownButton : End Class
End Namespace
