' Nested ColumnItem stores a column key and matches lookup keys against it with the 個別3_ text
' removed.
Partial Public Class frmS0014
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' 個別列を定義するクラス
    ''' </summary>
    ''' <remarks></remarks>
    Partial Friend Class ColumnItem
        Public Key As String

        Public Function IsMatch(sKey As String) As Boolean
            ' Replace strips every 個別3_ occurrence, so Key "個別3_A" matches "A"; a Nothing Key
            ' throws.
            Return sKey = Key.Replace("個別3_", "")
        End Function
    End Class
End Class
