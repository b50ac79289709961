''' <summary>
''' 食味計の測定画面。m_objSyokumi で測定して食味判定を保存し、呼び出し元を解除する。
''' </summary>
Public Class Form_SokuteiS

    ''' <summary>
    ''' Must be assigned by the caller before the first tick, because this form never creates it.
    ''' </summary>
    Public m_objSyokumi As Class_Syokumi

    Public Sub SyokumiSokutei_Cancel()
        Label1.Text = "キャンセル中!!"
        ' The flag is set before the device cancel, so Syokumi_Proc skips Data_Save even when
        ' Get_Result has already succeeded.
        m_bCancelS = True
        m_objSyokumi.Cancel()
    End Sub

    Private Sub Form_SokuteiS_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Icon = New System.Drawing.Icon(GetIcon())
        Me.Text = GetFrmtitle()
        ' Clears any cancel left over from an earlier run.
        m_bCancelS = False
        flgSyokumiOpen = True
        Timer1.Enabled = True
    End Sub

    Private Sub Form_SokuteiS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F5 Then SyokumiSokutei_Cancel()
    End Sub

    Private Sub SSRibbon_Cancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SSRibbon_Cancel.Click
        SyokumiSokutei_Cancel()
    End Sub

    ''' <summary>
    ''' 一度だけ測定を行い、画面を閉じて呼び出し元を解除する。保存しなかった時は m_bCancelS を立てて再表示させない。
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Timer1.Enabled = False
        Dim bOK As Boolean = False
        Try
            bOK = Syokumi_Proc()
        Catch ex As Exception
            Console.WriteLine(ex.Message)
            Console.WriteLine(ex.StackTrace)
            setMessage(1, "食味計にエラーが発生しました。")
        End Try
        ' An exception leaves bOK False, so the flag also ends up True in that case.
        m_bCancelS = Not bOK
        flgSyokumiOpen = False
        Me.Close()
        frmMainSokutei.UnLock_Syokumi_Proc()
    End Sub

    Private Function Syokumi_Proc() As Boolean
        ' Returns before the Try, so Communication_End is not called when the start fails.
        If Not m_objSyokumi.Communication_Start() Then Return False
        ' From here on, Finally ends communication on every path, including the successful return.
        Try
            If Not m_objSyokumi.Sokutei_Start() Then
                setMessage(1, "食味計にエラーが発生しました。")
            ElseIf Not m_objSyokumi.Get_Result() Then
                setMessage(1, "食味計から応答がありません。")
            ElseIf Not m_bCancelS Then
                m_objSyokumi.Data_Save()
                Return True
            End If
        Finally
            m_objSyokumi.Communication_End()
        End Try
        Return False
    End Function

End Class
