' Stand-in for the InputMan GcShortcut component (the keys set on a control run their actions on the targets)
' and the GcTimeValidator component.
Imports System.ComponentModel
Imports System.Windows.Forms

Namespace GrapeCity.Win.Editors

    Public Class GcShortcut
        Inherits Component

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        Public Sub SetShortcuts(control As Control, shortcuts As ShortcutCollection)
            AddHandler control.KeyDown, AddressOf shortcuts.Run
        End Sub
    End Class

    Public Class ShortcutCollection
        Private ReadOnly keys As Keys(), targets As Object(), actions As String()

        Public Sub New(keys As Keys(), targets As Object(), actions As String())
            Me.keys = keys
            Me.targets = targets
            Me.actions = actions
        End Sub

        ' ShortcutClear empties the box, SetNow puts today in a date box, SetZero 0 in a number box;
        ' a read-only box is left alone.
        Friend Sub Run(sender As Object, e As KeyEventArgs)
            For i As Integer = 0 To keys.Length - 1
                Dim t As Control = targets(i)
                If e.KeyData <> keys(i) OrElse (TypeOf t Is TextBoxBase AndAlso DirectCast(t, TextBoxBase).ReadOnly) OrElse (TypeOf t Is GcComboBox AndAlso DirectCast(t, GcComboBox).ReadOnly) Then Continue For
                Select Case actions(i)
                    Case "ShortcutClear"
                        If TypeOf t Is ComboBox Then DirectCast(t, ComboBox).SelectedIndex = -1
                        t.Text = ""
                    Case "SetNow"
                        DirectCast(t, GcDateTime).Value = Now
                    Case "SetZero"
                        DirectCast(t, GcNumber).Value = 0
                    Case Else
                        Continue For
                End Select
                e.Handled = True
            Next
        End Sub
    End Class

    ' The settings screen creates it with no rules.
    Public Class GcTimeValidator
        Inherits Component
    End Class

End Namespace
