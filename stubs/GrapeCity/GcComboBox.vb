' Stand-in for the InputMan GcComboBox control (a list of ListItems), on the WinForms ComboBox.
Imports System.ComponentModel
Imports System.Windows.Forms

Namespace GrapeCity.Win.Editors

    Public Class GcComboBox
        Inherits ComboBox
        Implements ISupportInitialize

        Private ReadOnly mItems As ListItemCollection
        ''' <summary>
        ''' In this stub the side buttons, list header pane and drop-down settings are only stored
        ''' and change nothing on screen, unlike InputMan, which shows them.
        ''' </summary>
        Public ReadOnly Property SideButtons As New List(Of SideButtonBase)
        Public ReadOnly Property ListHeaderPane As New ListHeaderPane
        Public Shadows ReadOnly Property DropDown As New DropDown
        Public Property ContentAlignment As Drawing.ContentAlignment
        Public Property ScrollBars As ScrollBars
        Public Property ShowContextMenu As Boolean = True
        ' A read-only box keeps the selection the code gives it.
        Public Property [ReadOnly] As Boolean

        Public Sub New(container As IContainer)
            container.Add(Me)
            mItems = New ListItemCollection(MyBase.Items)
        End Sub

        Public Shadows ReadOnly Property Items As ListItemCollection
            Get
                Return mItems
            End Get
        End Property

        Public Shadows ReadOnly Property SelectedItem As ListItem
            Get
                Return MyBase.SelectedItem
            End Get
        End Property

        Public Property DropDownMaxHeight As Integer
            Get
                Return DropDownHeight
            End Get
            Set(value As Integer)
                DropDownHeight = value
            End Set
        End Property

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            If [ReadOnly] Then e.Handled = True Else MyBase.OnKeyDown(e)
        End Sub

        ' Read-only: the list does not open to a click and the wheel does not turn it.
        Protected Overrides Sub WndProc(ByRef m As Message)
            If [ReadOnly] AndAlso (m.Msg = &H201 OrElse m.Msg = &H203 OrElse m.Msg = &H20A) Then
                Focus()
                Return
            End If
            MyBase.WndProc(m)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class ListHeaderPane
        Public Property Height As Integer
        Public Property Visible As Boolean = True
    End Class

    Public Class DropDown
        Public Property AllowResize As Boolean = True
        Public Property Height As Integer
        Public Property Width As Integer
    End Class

End Namespace
