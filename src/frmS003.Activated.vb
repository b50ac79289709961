' Disposes the form on activation when Tojiru is 1, and stores string triples whose Rs4 field
' equals -1.
Imports ADODB
Imports System.Math
Imports System.Drawing.Printing

Partial Public Class frmS003
    Inherits System.Windows.Forms.Form

    Private Sub frmS003_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        If Tojiru = 1 Then Me.Dispose()
    End Sub

    Private Sub SetSibori(ByRef s1 As String, ByRef s2 As String, ByRef s3 As String, ByRef index As Integer)
        If Rs4.Fields(s1).Value = -1 Then
            Sibori1(index) = s1
            Sibori2(index) = s2
            Sibori3(index) = s3
            ' Because index is ByRef, successive calls fill consecutive slots and leave index at
            ' the next free one.
            index = index + 1
        End If
    End Sub

End Class
