''' <summary>
''' On load, sets the window icon and title from shared module values.
''' </summary>
Public Class Form_RS232C
    Private Sub Form_RS232C_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Icon = New Icon(modSatakefix.GetIcon())
        Text = modSatakefix.GetFrmtitle()
    End Sub
End Class
