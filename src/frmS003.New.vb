' Filters keystrokes in the form's five GcTextBox fields: Text1_3 and Text1_4 take only digits,
' Text1_2 takes digits and a decimal point, and Text1_0 and Text1_1 are not restricted. A rejected
' key is marked handled, so it never reaches the box, and the form beeps.
Partial Public Class frmS003
    Inherits System.Windows.Forms.Form

    Private Rs2 As New ADODB.Recordset
    Private Rs4 As New ADODB.Recordset
    Private Rs5 As New ADODB.Recordset
    Private PenStyle As New Pen(Color.Black)
    Private Align As New StringFormat

    Private Sub Text1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Text1_0.KeyPress, Text1_1.KeyPress, Text1_2.KeyPress, Text1_3.KeyPress, Text1_4.KeyPress '輸入驗證
        Dim e_KeyChar As String
        Dim TextBox As GrapeCity.Win.Editors.GcTextBox
        TextBox = DirectCast(sender, GrapeCity.Win.Editors.GcTextBox)
        e_KeyChar = e.KeyChar
        If TextBox.Name = "Text1_3" Or TextBox.Name = "Text1_4" Then  '數字
            ' Backspace (code 8) leaves first, because it lies outside the digit range and would
            ' otherwise be blocked.
            If Asc(e_KeyChar) = 8 Then Exit Sub    'Asc(8)是Bcakspace
            If Chr(Asc(e_KeyChar)) < "0" Or Chr(Asc(e_KeyChar)) > "9" Then '0->48 , 9->57 
                e.Handled = True
                Beep()
            End If
        End If
        If TextBox.Name = "Text1_2" Then  '數字與小數點
            If Asc(e_KeyChar) = 8 Then Exit Sub    'Asc(8)是Bcakspace
            ' The range "." to "9" holds ".", "/" and the digits, so "/" is excluded separately to
            ' leave only digits and the point.
            If Chr(Asc(e_KeyChar)) < "." Or Chr(Asc(e_KeyChar)) > "9" Or Chr(Asc(e_KeyChar)) = "/" Then '.->46 , 9->57 
                e.Handled = True
                Beep()
            End If
        End If

    End Sub

    Public Sub New()
        InitializeComponent()
    End Sub
End Class
