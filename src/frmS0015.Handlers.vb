' Discards typing in the listed input fields and switches from this form to frmS0014 when the
' ribbon button is clicked.
Partial Public Class frmS0015
    Inherits Form

    Private Sub ComboBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles imText1_F1120.KeyPress, imText1_T9.KeyPress, imText1_F9.KeyPress, imText1_F1121.KeyPress, imText1_T10.KeyPress, imText1_F10.KeyPress, imText1_F16.KeyPress, imText1_F15.KeyPress, imText1_T15.KeyPress, imText1_F18.KeyPress, imText1_T16.KeyPress, imText1_F17.KeyPress, imText1_T17.KeyPress, imText1_T18.KeyPress
        ' A Char always converts to a one-character string, so this test always passes and every
        ' keystroke is discarded.
        If CStr(e.KeyChar) <> "" Then
            e.KeyChar = Chr(0)
        End If
    End Sub

    Private Sub SSRibbon1_7_Click(sender As Object, e As EventArgs) Handles SSRibbon1_7.Click
        ' TopMost is set only while showing, so frmS0014 comes to the front as this form hides,
        ' then stacks normally again.
        frmS0014.TopMost = True
        frmS0014.Show()
        Me.Hide()
        frmS0014.TopMost = False
        frmS0014.TimerAutoExit.Enabled = True
    End Sub
End Class
