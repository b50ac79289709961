' Stand-in for the InputMan list items (ListItem with SubItems) of GcComboBox and GcListBox.
Namespace GrapeCity.Win.Editors

    Public Class SubItem
        Public Property Value As Object
    End Class

    Public Class ListItem
        Public ReadOnly Property SubItems As New List(Of SubItem)
        Public Property Font As Drawing.Font
        Friend Owner As IList

        Public Sub New()
        End Sub

        Public Sub New(text As String)
            SubItems.Add(New SubItem With {.Value = text})
        End Sub

        ' The text is the first column; a change shows at once in the list that holds the item.
        Public Property Text As String
            Get
                Return If(SubItems.Count = 0, "", CStr(SubItems(0).Value))
            End Get
            Set(value As String)
                If SubItems.Count = 0 Then SubItems.Add(New SubItem)
                SubItems(0).Value = value
                If Owner IsNot Nothing AndAlso Owner.Contains(Me) Then Owner(Owner.IndexOf(Me)) = Me
            End Set
        End Property

        Public Overrides Function ToString() As String
            Return Text
        End Function
    End Class

    ' The Items of GcComboBox and GcListBox over the control's own item list; text is added as a ListItem.
    Public Class ListItemCollection
        Private ReadOnly list As IList

        Friend Sub New(list As IList)
            Me.list = list
        End Sub

        Default Public ReadOnly Property Item(index As Integer) As ListItem
            Get
                Return list(index)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return list.Count
            End Get
        End Property

        Public Sub Add(item As Object)
            Dim li As ListItem = If(TryCast(item, ListItem), New ListItem(CStr(item)))
            li.Owner = list
            list.Add(li)
        End Sub

        Public Sub AddRange(items As ListItem())
            For Each li As ListItem In items
                Add(li)
            Next
        End Sub

        Public Sub Clear()
            list.Clear()
        End Sub
    End Class

End Namespace
