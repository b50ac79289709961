' Stand-in for the InputMan GcTabControl and GcTabPage containers, on the WinForms TabControl and TabPage.
Imports System.ComponentModel
Imports System.Drawing

Namespace GrapeCity.Win.Containers

    Public Enum VisualStyle
        Office2010 = 1
    End Enum

    <Flags>
    Public Enum TabNavigatorType
        NextButton = 1
        CloseButton = 2
    End Enum

    ' Style objects: their settings are kept as given.
    Public Class TabStyle
        Public ReadOnly Settings As Object()
        Public Sub New(ParamArray settings As Object())
            Me.Settings = settings
        End Sub
    End Class

    Public Class NavigatorStyle
        Public ReadOnly Settings As Object()
        Public Sub New(ParamArray settings As Object())
            Me.Settings = settings
        End Sub
    End Class

    Public Class TabControlCancelEventArgs
        Inherits CancelEventArgs
        Public ReadOnly Property TabPageIndex As Integer
        Public Sub New(tabPageIndex As Integer)
            Me.TabPageIndex = tabPageIndex
        End Sub
    End Class

    Public Class GcTabControl
        Inherits System.Windows.Forms.TabControl
        Implements ISupportInitialize

        ''' <summary>
        ''' These appearance settings are only stored; the tabs are drawn as plain TabControl draws
        ''' them.
        ''' </summary>
        Public Property Flat As Boolean
        Public Property TransparentBackground As Boolean
        Public Property OutLineColor As Color
        Public Property NavigatorStyle As NavigatorStyle
        Public Property TabStyle As TabStyle

        ' Raised before a page is selected; Cancel keeps the current page.
        Public Shadows Event Selecting(sender As Object, e As TabControlCancelEventArgs)

        Protected Overrides Sub OnSelecting(e As System.Windows.Forms.TabControlCancelEventArgs)
            Dim a As New TabControlCancelEventArgs(e.TabPageIndex)
            RaiseEvent Selecting(Me, a)
            e.Cancel = a.Cancel
            MyBase.OnSelecting(e)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class GcTabPage
        Inherits System.Windows.Forms.TabPage
    End Class

End Namespace
