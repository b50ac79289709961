''' <summary>
''' Message window shown while images load; when it loads, it takes its icon from GetIcon and its
''' title from GetFrmtitle.
''' </summary>
Public Class Form_Gazou_Msg

    Private Sub Form_Gazou_Msg_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        '********************************************************
        '       アイコンの変更処理
        '********************************************************
        Icon = New System.Drawing.Icon(GetIcon)

        Dim strText As String = GetFrmtitle()
        Me.Text = strText

    End Sub
End Class
