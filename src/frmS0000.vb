''' <summary>
''' Closes the form on either of two buttons through one shared click handler, setting
''' Form_Main.FormOpenFlg to True for SSRibbon1_0 and False for cmdCancel; on load it sets the
''' window icon and title.
''' </summary>
Public Class frmS0000
    Private Sub SSRibbon1_0_Click(sender As Object, e As EventArgs) Handles SSRibbon1_0.Click, cmdCancel.Click
        ' DirectCast throws if the sender is not a GcShapeButton, so both handled controls must
        ' stay that type.
        Dim sbtn As GrapeCity.Win.Buttons.GcShapeButton = DirectCast(sender, GrapeCity.Win.Buttons.GcShapeButton)
        Dim btnName As String = sbtn.Name

        If btnName = SSRibbon1_0.Name Then
            Form_Main.FormOpenFlg = True
        ElseIf btnName = cmdCancel.Name Then
            Form_Main.FormOpenFlg = False
        End If

        Me.Cursor = Cursors.WaitCursor
        Me.Close()
    End Sub

    Private Sub frmS0000_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' icon設定
        Me.Icon = New Icon(GetIcon())
        Me.Text = GetFrmtitle()

    End Sub
End Class
