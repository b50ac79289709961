' Test support: answers the program's message boxes and keeps their texts.
Imports System.Reflection
Imports System.Windows.Forms

Public Module MessageBoxes

    ''' <summary>
    ''' Tests read Shown on their own thread while Close adds to it on the message box's thread, so
    ''' every access takes a lock on the list.
    ''' </summary>
    Public ReadOnly Shown As New List(Of String)
    Public Answer As DialogResult = DialogResult.OK
    Private m_Timer As System.Threading.Timer

    Public Sub Watch(Optional answerWith As DialogResult = DialogResult.OK)
        Answer = answerWith
        SyncLock Shown
            Shown.Clear()
        End SyncLock
        ' Only the first Watch creates the timer, which fires every 100 ms on a thread-pool
        ' thread. Later calls only change the answer and clear the texts.
        If m_Timer Is Nothing Then m_Timer = New System.Threading.Timer(AddressOf Tick, Nothing, 100, 100)
    End Sub

    Private Sub Tick(state As Object)
        Dim boxes As New List(Of Form)
        Try
            For Each f As Form In Application.OpenForms
                If f.GetType().Name = "MessageBoxForm" Then boxes.Add(f)
            Next
        Catch ex As InvalidOperationException
            Return
        End Try
        For Each f In boxes
            ' BeginInvoke runs Close on the box's own thread.
            f.BeginInvoke(New MethodInvoker(Sub() Close(f)))
        Next
    End Sub

    Private Sub Close(f As Form)
        If f.IsDisposed OrElse Not f.Visible Then Return
        ' The text comes from the box's private msgbox_text field when the field exists, and from
        ' its caption otherwise.
        Dim text = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
        SyncLock Shown
            Shown.Add(If(text Is Nothing, f.Text, CStr(text.GetValue(f))))
        End SyncLock
        ' Setting DialogResult on the modal box ends it with the chosen answer.
        f.DialogResult = Answer
    End Sub

End Module
