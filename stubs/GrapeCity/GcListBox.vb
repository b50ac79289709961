' Stand-in for the InputMan GcListBox control (a list of ListItems), on the WinForms ListBox.
Imports System.ComponentModel
Imports System.Windows.Forms

Namespace GrapeCity.Win.Editors

    Public Enum ScrollBarMode
        Fixed
        Automatic
    End Enum

    Public Class GcListBox
        Inherits ListBox
        Implements ISupportInitialize

        Private ReadOnly mItems As ListItemCollection
        ''' <summary>
        ''' These three are only stored; no header pane is drawn, and the scroll bars stay as
        ''' ListBox sets them.
        ''' </summary>
        Public ReadOnly Property ListHeaderPane As New ListHeaderPane
        Public Property ScrollBarMode As ScrollBarMode
        Public Property ScrollBars As ScrollBars

        Public Sub New()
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

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
