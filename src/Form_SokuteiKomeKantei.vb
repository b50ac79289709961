Imports S001.Class_LAN

''' <summary>
''' 米鑑定ユニットの測定画面。Class_KomeKantei で測定し、記録ファイルを受信して保存し呼び出し元を解除する。
''' </summary>
Public Class Form_SokuteiKomeKantei

    Private m_Sokutei As Class_KomeKantei
    ''' <summary>
    ''' Passed to Sokutei_Start as the first argument.
    ''' </summary>
    Private m_nUnit As Integer          '測定モード
    Private m_nTotal As Integer         '総平均回数
    Private m_nMode As Integer          '1:時間 2:粒数 3:なし
    Private m_nTime As Integer
    Private m_nTubu As Integer

    ''' <summary>
    ''' Timer1_Tick steps through these states. START moves to WAIT, and WAIT finishes on success or
    ''' failure. Cancel moves WAIT to CANCEL, which moves to CANCEL_WAIT, which finishes.
    ''' </summary>
    Private Enum STATE
        START
        WAIT
        CANCEL
        CANCEL_WAIT
    End Enum
    Private mState As STATE = STATE.START

    Public Sub New(ByVal nBeishu As Integer, ByVal nUnit As Integer, ByVal nTotal As Integer, ByVal nMode As Integer, _
                   ByVal nTime As Integer, ByVal nTubu As Integer, ByVal bReset As Boolean)
        InitializeComponent()
        m_Sokutei = New Class_KomeKantei(nBeishu)
        m_nUnit = nUnit
        m_nTotal = nTotal
        m_nMode = nMode
        m_nTime = nTime
        m_nTubu = nTubu
    End Sub

    Public Sub SetSoftNo(ByVal SoftNo As Long)
        m_Sokutei.SetSoftNo(SoftNo)
    End Sub

    Public Sub SetSampleNo(ByVal SampleNo As Long)
        m_Sokutei.SetSampleNo(SampleNo)
    End Sub

    Public Sub SetGazouMode(ByVal b1 As Boolean, ByVal b2 As Boolean, ByVal b3 As Boolean, ByVal b4 As Boolean, ByVal b5 As Boolean, ByVal bComp As Boolean)
        With m_Sokutei
            .m_bGazou1 = b1
            .m_bGazou2 = b2
            .m_bGazou3 = b3
            .m_bGazou4 = b4
            .m_bGazou5 = b5
            .m_bGazouComp = bComp
        End With
    End Sub

    ''' <summary>
    ''' Only a measurement that is already waiting can be cancelled. A press during START, or a
    ''' second press during cancelling, does nothing.
    ''' </summary>
    Public Sub Cancel()
        If mState = STATE.WAIT Then mState = STATE.CANCEL
    End Sub

    Private Sub Form_SokuteiKomeKantei_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Icon = New System.Drawing.Icon(GetIcon())
        Me.Text = GetFrmtitle()
        ' Cleared again in Finish.
        flgKokuryuOrKomeKanteiOpen = True
        Timer1.Enabled = True
    End Sub

    Private Sub Form_SokuteiKomeKantei_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F2 Then Cancel()
    End Sub

    Private Sub SSRibbon_Cancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SSRibbon_Cancel.Click
        Cancel()
    End Sub

    ''' <summary>
    ''' 測定の開始、完了待ち、中止を進める。終われば画面を閉じて呼び出し元を解除する。
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' The timer is off during the tick and only switched back on at the end when no Finish
        ' happened, so ticks never overlap and polling stops once the form closes.
        Timer1.Enabled = False
        Try
            Select Case mState
                Case STATE.START
                    '穀粒判別器の動作モードは 0:なし 1:時間 2:粒数
                    If Not (m_Sokutei.Communication_Start() AndAlso m_Sokutei.Sokutei_Start(m_nUnit, m_nTotal, m_nMode Mod 3, m_nTime, m_nTubu)) Then
                        Finish(False)
                        Exit Sub
                    End If
                    mState = STATE.WAIT
                Case STATE.WAIT
                    ' Any other status leaves the state at WAIT, and the next tick polls again.
                    Select Case m_Sokutei.SokuteiWait()
                        Case Class_KomeKantei.SOKUTEI_STATUS.SUCCESS
                            Label1.Text = "測定データの受信中"
                            Finish(Receive_Proc())
                            Exit Sub
                        Case Class_KomeKantei.SOKUTEI_STATUS.FAILED
                            Finish(False)
                            Exit Sub
                    End Select
                Case STATE.CANCEL
                    Label1.Text = "キャンセル中!!"
                    ' If the cancel request itself fails, the form finishes straight away as a
                    ' failure.
                    If Not m_Sokutei.Cancel() Then
                        Finish(False)
                        Exit Sub
                    End If
                    mState = STATE.CANCEL_WAIT
                Case STATE.CANCEL_WAIT
                    ' False keeps the state and polls again on the next tick.
                    If m_Sokutei.CancelWait() Then
                        Finish(False)
                        Exit Sub
                    End If
            End Select
        Catch ex As Exception
            Console.WriteLine(ex.Message)
            Console.WriteLine(ex.StackTrace)
            setMessage(1, "判別器にエラーが発生しました。")
            Finish(False)
            Exit Sub
        End Try
        Timer1.Enabled = True
    End Sub

    ''' <summary>
    ''' Communication ends first, then the flag is cleared, the form is closed, and the caller is
    ''' unlocked with True meaning failure. The QR image is made only on success.
    ''' </summary>
    Private Sub Finish(ByVal bOK As Boolean)
        m_Sokutei.Communication_End()
        flgKokuryuOrKomeKanteiOpen = False
        Me.Close()
        frmMainSokutei.UnLock_Kokuryu_Proc(Not bOK)
        If bOK And MeasureDataQRimageSaveMode Then QRimageAutuSave()
    End Sub

    ''' <summary>
    ''' 最後の記録ファイルを受信して保存し、特徴量と画像を取り込む。
    ''' </summary>
    Private Function Receive_Proc() As Boolean
        Dim dic As New Class_Dictionary
        ' Only the last name in the list is received.
        Dim lst As List(Of String) = m_Sokutei.GetFileList()
        Dim sName As String = ""
        Dim buf() As Byte = Nothing
        If lst.Count > 0 Then
            sName = lst(lst.Count - 1)
            buf = m_Sokutei.GetFileDataForKomeKantei(sName)
        End If
        ' An empty list leaves buf as Nothing, so both cases, and any buffer shorter than 4680
        ' bytes, count as no response.
        If buf Is Nothing OrElse buf.Length < 4680 Then
            setMessage(1, "米鑑定ユニットから応答がありません。" & vbCrLf & "米鑑定ユニットの状態を確認してください。")
            Return False
        End If
        ' The text between the braces of the file name is passed on; for example, "a{123}b" gives
        ' "123". A name without "{" throws, which Timer1_Tick catches as a failure. AndAlso means
        ' Data_Save only runs after a successful analysis, using the 総平均回数 that the analysis put
        ' into dic.
        If Not (m_Sokutei.Analyze_Result(buf, dic, sName.Split("{"c, "}"c)(1)) AndAlso m_Sokutei.Data_Save(dic, CInt(dic("総平均回数")), m_nUnit)) Then
            setMessage(1, "データ追加時にエラーが発生しました。")
            Return False
        End If
        ' Declining stops the retries but still goes on to the image step.
        While Not m_Sokutei.SaveCSV(Now)
            If setMessage(2, "ファイルに保存できません。再試行しますか？") = False Then Exit While
        End While

        Label1.Text = "画像データの受信中"
        ' The same URI is used for both the feature download and the image download below.
        Dim sURI As String = m_Sokutei.GetRecipeURI(buf)
        m_Sokutei.Delete_DetailFile()
        If Not (m_Sokutei.Get_Detail(sURI, dic) AndAlso m_Sokutei.Save_Detail(dic)) Then
            setMessage(1, "特徴量データを受信できませんでした。")
            ' The data is already saved, so this is still reported as success.
            Return True
        End If
        m_Sokutei.GetGraphData()
        m_Sokutei.Gazou_DB_Save(dic)
        Dim nGazou() As Integer = {1, 2, 3, 4, 5, 11, 12, 13, 21, 22, 23, 31, 32, 33, 51, 52, 53}
        For Each k As Integer In nGazou
            ' Sets 1 to 3 of every listed view are deleted before the download. Set 0 is not
            ' deleted here, although the download below can write it.
            For i As Integer = 1 To 3
                m_Sokutei.Del_GazouFile(i, k)
            Next
        Next
        For Each k As Integer In nGazou
            For i As Integer = 0 To 3
                ' A file is fetched only when dic holds "True" under its file name.
                If dic(Communication_GetGazouFileName(i, k)) = "True" Then
                    Communication_GetGazouFile(i, k, sURI, m_Sokutei.Get_Gazou_Path(i, k), 10)
                End If
            Next
        Next
        Return True
    End Function

End Class
