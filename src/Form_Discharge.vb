''' <summary>
''' Runs a discharge on a Class_kokuryu device. The constructor creates the device object, and the
''' load event starts Timer1, whose single tick disables itself, calls Discharge once and shows the
''' stop button. Clicking that button or pressing F3 calls Discharge_Stop only if Discharge reported
''' success, then closes the form. Closing calls Communication_End and clears the reference, and
''' Timer2 cycles four images for an animation.
''' </summary>
Public Class Form_Discharge

    Private Sokutei As Class_kokuryu
    ''' <summary>
    ''' Set only by Timer1's single tick and False until then, so a stop before that tick skips
    ''' Discharge_Stop.
    ''' </summary>
    Private bCommandOK As Boolean = False
    Private count As Short = 0


    Private Sub Form_Discharge_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Me.Icon = New System.Drawing.Icon(GetIcon())
        Me.Text = GetFrmtitle()

        Timer1.Enabled = True
    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        'Form_Discharge_Displayこのタイマイベント処理に移行、2011.09.08
        '       コードを、計量の final へ移行 2011.09.07
        Timer1.Enabled = False
        ' Timer1 was disabled just above and is never re-enabled, so Discharge runs only once per
        ' form.
        bCommandOK = Sokutei.Discharge()
        SSRibbon_Stop.Visible = True


    End Sub

    Private Sub SSRibbon_Stop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SSRibbon_Stop.Click

        If (bCommandOK) Then
            Sokutei.Discharge_Stop()
        End If

        Me.Close()

    End Sub
    Private Sub Form_Discharge_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F3   '強制終了

                If (bCommandOK) Then
                    Sokutei.Discharge_Stop()
                End If

                Me.Close()

        End Select
    End Sub

    Private Sub Timer2_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Timer2.Tick
        Select Case count
            Case 0
                PictureBox1.Image = My.Resources.kokuryu1
            Case 1
                PictureBox1.Image = My.Resources.kokuryu2
            Case 2
                PictureBox1.Image = My.Resources.kokuryu3
            Case 3
                PictureBox1.Image = My.Resources.kokuryu4
        End Select

        ' count runs 0, 1, 2, 3 and then wraps to 0, so each tick shows the next of the four
        ' images.
        count += 1
        If (count > 3) Then count = 0
    End Sub
    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        Sokutei = New Class_kokuryu(0)
    End Sub

    Private Sub Form_Discharge_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If (Not (Sokutei Is Nothing)) Then
            Sokutei.Communication_End()
            Sokutei = Nothing
        End If

    End Sub


End Class
