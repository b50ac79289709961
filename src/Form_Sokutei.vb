''' <summary>
''' 穀粒判別器の測定画面。Class_kokuryu で測定し、結果・特徴量・画像を保存して呼び出し元を解除する。
''' </summary>
Public Class Form_Sokutei

    Private Sokutei As Class_kokuryu
    ''' <summary>
    ''' Passed through to Sokutei_Start together with m_nParam.
    ''' </summary>
    Private m_nMode As Integer          '1:時間 2:粒数 3:なし
    Private m_nParam As Integer         '時間または粒数
    ''' <summary>
    ''' A value of 0 means no averaging. It then fixes the result count at 1 and the image set at 0.
    ''' </summary>
    Private m_nTotal As Integer         '総平均回数
    Private m_nNow As Integer           '今回の平均回数
    Private m_nUketuke As Integer       '受付番号
    Private m_bReset As Boolean         '平均回数をやり直す

    Public Sub New(ByVal nBeishu As Integer, ByVal nMode As Integer, ByVal nParam As Integer, ByVal nTotal As Integer, _
                   ByVal nNow As Integer, ByVal nUketuke As Integer, ByVal bReset As Boolean)
        InitializeComponent()
        Sokutei = New Class_kokuryu(nBeishu)
        m_nMode = nMode
        m_nParam = nParam
        m_nTotal = nTotal
        m_nNow = nNow
        m_nUketuke = nUketuke
        m_bReset = bReset
    End Sub

    Public Sub SetSoftNo(ByVal SoftNo As Long)
        Sokutei.SetSoftNo(SoftNo)
    End Sub

    Public Sub SetSampleNo(ByVal SampleNo As Long)
        Sokutei.SetSampleNo(SampleNo)
    End Sub

    '表反射, 表透過, 胴割, 厚み, 裏 の受信と画像圧縮
    Public Sub SetGazouMode(ByVal b1 As Boolean, ByVal b2 As Boolean, ByVal b3 As Boolean, ByVal b4 As Boolean, ByVal b5 As Boolean, ByVal bComp As Boolean)
        With Sokutei
            .m_bGazou1 = b1
            .m_bGazou2 = b2
            .m_bGazou3 = b3
            .m_bGazou4 = b4
            .m_bGazou5 = b5
            .m_bGazouComp = bComp
        End With
    End Sub

    Public Sub KokuryuSokutei_Cancel()
        Label1.Text = "キャンセル中!!"
        Sokutei.Cancel()
    End Sub

    Private Sub Form_Sokutei_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Icon = New System.Drawing.Icon(GetIcon())
        Me.Text = GetFrmtitle()
        ' Set at load and cleared again in Timer1_Tick's Finally block whatever the outcome.
        flgKokuryuOrKomeKanteiOpen = True
        Timer1.Enabled = True
    End Sub

    Private Sub Form_Sokutei_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F2 Then KokuryuSokutei_Cancel()
    End Sub

    Private Sub SSRibbon_Cancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SSRibbon_Cancel.Click
        KokuryuSokutei_Cancel()
    End Sub

    ''' <summary>
    ''' 一度だけ測定を行い、成否にかかわらず画面を閉じて呼び出し元を解除する。
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' One-shot, so the measurement runs only once per form.
        Timer1.Enabled = False
        Dim bOK As Boolean = False
        Try
            bOK = Sokutei_Proc()
        Catch ex As Exception
            Console.WriteLine(ex.Message)
            Console.WriteLine(ex.StackTrace)
            setMessage(1, "判別器にエラーが発生しました。")
        Finally
            ' Ends communication on every exit from Sokutei_Proc, including the early returns and
            ' exceptions that come before its own Communication_End call.
            Sokutei.Communication_End()
            flgKokuryuOrKomeKanteiOpen = False
            Me.Close()
            ' The argument is True when the measurement failed.
            frmMainSokutei.UnLock_Kokuryu_Proc(Not bOK)
        End Try
        'QRコードは再表示した測定値から作る
        If bOK And MeasureDataQRimageSaveMode And cmdsw1 < 2 Then QRimageAutuSave()
    End Sub

    Private Function Sokutei_Proc() As Boolean
        Dim dic As New Class_Dictionary
        ' For example, m_nTotal 3 and m_nNow 2 give 2, and m_nTotal 0 gives 1.
        Dim nKaisu As Integer = IIf(m_nTotal > 0, m_nNow, 1)

        If Not Sokutei.Communication_Start() Then Return False
        ' 0 continues, &HFF is a cancel and returns without a message, and any other code is
        ' reported as a device error.
        Select Case Sokutei.Sokutei_Start(m_nMode, m_nParam, m_nTotal, m_nNow, m_nUketuke)
            Case 0
            Case &HFF   '中止
                Return False
            Case Else
                setMessage(1, "判別器にエラーが発生しました。")
                Return False
        End Select
        If Not Sokutei.Get_Result(dic, nKaisu) Then
            ' When the run was cancelled, the failure is silent.
            If Not m_bCancel Then setMessage(1, "判別器にエラーが発生しました。")
            Return False
        End If
        Sokutei.Communication_End()

        Label1.Text = "測定データの保存中"
        If Not Sokutei.Data_Save(dic, nKaisu) Then
            setMessage(1, "データ追加時にエラーが発生しました。")
            Return False
        End If
        ' Retries until the CSV is written or the user declines. Declining still continues,
        ' because the data is already saved to the database.
        While Not Sokutei.SaveCSV(Now)
            If setMessage(2, "ファイルに保存できません。再試行しますか？") = False Then Exit While
        End While

        '特徴量と画像はLANから受信する
        Label1.Text = "画像データの受信中"
        ' Clears old detail files before the new features are received.
        Sokutei.Delete_DetailFile()
        ' A failure here returns True because the result is already saved. The caller is therefore
        ' unlocked as successful and the QR step can still run.
        If Not (Sokutei.Get_Detail(Class_LAN.GetLastReceipURI(), dic) AndAlso Sokutei.Save_Detail(dic)) Then
            setMessage(1, "特徴量データを受信できませんでした。")
            Return True
        End If
        Sokutei.GetGraphData()
        Sokutei.Gazou_DB_Save(dic)
        ' Image set number. For example, the second pass of 3 gives set 2, and no averaging gives
        ' set 0.
        Dim nGazou As Integer = IIf(m_nTotal > 0, m_nNow, 0)
        ' Element 0 is a filler so that bGazou(k) lines up with views 1 to 5 in the loop.
        Dim bGazou() As Boolean = {False, Sokutei.m_bGazou1, Sokutei.m_bGazou2, Sokutei.m_bGazou3, Sokutei.m_bGazou4, Sokutei.m_bGazou5}
        For k As Integer = 1 To 5
            '平均回数をやり直す時は前回の2,3回目の画像も消す
            If m_bReset Then
                Sokutei.Del_GazouFile(2, k)
                Sokutei.Del_GazouFile(3, k)
            End If
            ' The current set's file is always deleted, so a view that is switched off leaves no
            ' old image behind.
            Sokutei.Del_GazouFile(nGazou, k)
            If bGazou(k) Then Sokutei.Gazou_Save_Jpeg_ByURI(nGazou, k)
        Next
        Return True
    End Function

End Class
