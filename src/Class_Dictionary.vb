Option Strict Off
Option Explicit On

'Class_Dictionary は、VBの Dictionary クラスと目的は同一。APIハンドリング用に作成。
'同じキーの Add は値を置き換え、無いキーは "" を返す。
Public Class Class_Dictionary

    Private m_Items As New Dictionary(Of String, String)

    Public Sub Add(ByVal key As String, ByVal value As String)
        ' Turning Nothing into "" means a stored value is never Nothing, and assigning an existing
        ' key overwrites it rather than raising as Dictionary.Add would.
        m_Items(key) = If(value, "")
    End Sub

    Public Sub Remove(ByVal key As String)
        ' An absent key is ignored without error.
        m_Items.Remove(key)
    End Sub

    Public Sub Clear()
        m_Items.Clear()
    End Sub

    Default Public Property Item(ByVal key As String) As String
        Get
            Dim value As String = ""
            m_Items.TryGetValue(key, value)
            Return value
        End Get
        Set(ByVal value As String)
            Add(key, value)
        End Set
    End Property

End Class
