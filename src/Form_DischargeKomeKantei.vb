''' <summary>
''' Drives a discharge on a Class_KomeKantei device as a state machine stepped by Timer1. Each tick
''' disables the timer, runs one step for mState and re-enables it, so steps never overlap. START
''' opens communication and begins discharge, while DISCHARGE and WAIT poll Discharge_StopWait until
''' it reports SUCCESS or FAILED. Both end states close communication, set IDLE and close the form.
''' The stop button, F3, and closing while in WAIT call Discharge_Stop and set WAIT or FAILED, and
''' Timer2 animates four images.
''' </summary>
Public Class Form_DischargeKomeKantei

    Private m_Sokutei As Class_KomeKantei
    Private count As Short = 0

    ''' <summary>
    ''' Starts at START, so the first tick opens communication and begins the discharge.
    ''' </summary>
    Private mState As Form_DischargeKomeKantei.STATE = STATE.START

    Private Sub Form_Discharge_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Me.Icon = New System.Drawing.Icon(GetIcon())
        Me.Text = GetFrmtitle()

        Timer1.Enabled = True
    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Discharge_Proc()
    End Sub
    Private Sub Discharge_Proc()
        'Form_Discharge_Displayこのタイマイベント処理に移行、2011.09.08
        '       コードを、計量の final へ移行 2011.09.07
        Timer1.Enabled = False

        Try
            Select Case mState
                ' IDLE does nothing, so after an exception the timer keeps ticking with no action.
                Case STATE.IDLE

                Case STATE.START
                    ' If communication cannot start, FAILED is set and the next tick runs
                    ' Communication_End and closes the form.
                    If (Not m_Sokutei.Communication_Start()) Then
                        mState = STATE.FAILED
                        Exit Select
                    End If

                    If (Not m_Sokutei.Discharge()) Then
                        'Discharge_Procにコードをもっていくため、7/23日Discharge()の戻り値を見るプログラム追加
                        mState = STATE.FAILED
                    Else
                        SSRibbon_Stop.Visible = True
                        mState = STATE.DISCHARGE
                    End If

                Case STATE.DISCHARGE
                    ' The stop button is shown in START but enabled only here, and the F3 handler
                    ' checks Enabled, so F3 does nothing before this state is reached.
                    SSRibbon_Stop.Enabled = True

                    ' Any status other than SUCCESS or FAILED leaves mState unchanged, so the next
                    ' tick polls again.
                    Select Case m_Sokutei.Discharge_StopWait()
                        Case Class_KomeKantei.DISCHARGE_STATUS.SUCCESS
                            mState = STATE.SUCCESS
                        Case Class_KomeKantei.DISCHARGE_STATUS.FAILED
                            mState = STATE.FAILED
                    End Select
                Case STATE.WAIT


                    Select Case m_Sokutei.Discharge_StopWait()
                        Case Class_KomeKantei.DISCHARGE_STATUS.SUCCESS
                            mState = STATE.SUCCESS
                        Case Class_KomeKantei.DISCHARGE_STATUS.FAILED
                            mState = STATE.FAILED
                    End Select

                Case STATE.SUCCESS
                    m_Sokutei.Communication_End()

                    mState = STATE.IDLE
                    ' Close raises FormClosing, which acts only in WAIT, so with mState already
                    ' IDLE it sends nothing more.
                    Me.Close()

                Case STATE.FAILED
                    m_Sokutei.Communication_End()

                    mState = STATE.IDLE
                    Me.Close()
            End Select

        Catch ex As Exception
            Console.WriteLine(ex.Message)
            Console.WriteLine(ex.StackTrace)
            ' An exception in any step shows a message, ends communication and parks the machine
            ' in IDLE without closing the form, and the timer is still restarted below.
            setMessage(1, "判別器にエラーが発生しました。")
            m_Sokutei.Communication_End()
            mState = STATE.IDLE
        End Try
        Timer1.Enabled = True
    End Sub

    Private Sub SSRibbon_Stop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SSRibbon_Stop.Click
        ' An accepted stop request moves to WAIT so the next tick polls for completion, and a
        ' refused one goes to FAILED so the form closes on the next tick.
        If (m_Sokutei.Discharge_Stop()) Then
            mState = STATE.WAIT
        Else
            mState = STATE.FAILED
        End If
    End Sub
    Private Sub Form_Discharge_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If SSRibbon_Stop.Enabled Then

            Select Case e.KeyCode
                Case Keys.F3   '強制終了
                    If (m_Sokutei.Discharge_Stop()) Then
                        mState = STATE.WAIT
                    Else
                        mState = STATE.FAILED
                    End If
            End Select
        End If
    End Sub

    Private Sub Timer2_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Timer2.Tick
        Select Case count
            Case 0
                PictureBox1.Image = My.Resources.komekantei1
            Case 1
                PictureBox1.Image = My.Resources.komekantei2
            Case 2
                PictureBox1.Image = My.Resources.komekantei3
            Case 3
                PictureBox1.Image = My.Resources.komekantei4
        End Select

        count += 1
        If (count > 3) Then count = 0
    End Sub
    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        m_Sokutei = New Class_KomeKantei(0)
    End Sub

    Private Sub Form_Discharge_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Only in WAIT is Discharge_Stop sent again, and the form closes either way because
        ' e.Cancel is never set.
        If (mState = STATE.WAIT) Then
            If (m_Sokutei.Discharge_Stop()) Then
                mState = STATE.WAIT
            Else
                mState = STATE.FAILED
            End If
        End If
    End Sub

    Private Enum STATE
        IDLE
        START
        DISCHARGE
        WAIT
        SUCCESS
        FAILED
        CANCEL
        CANCEL_WAIT
    End Enum
End Class
