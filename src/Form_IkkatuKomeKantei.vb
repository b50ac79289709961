Imports S001.Class_KomeKantei
Imports S001.Class_LAN

Public Class Form_IkkatuKomeKantei

    ''' <summary>
    ''' Device and database helper built in the constructor from the rice-kind argument; every step
    ''' of Receive_Proc goes through it.
    ''' </summary>
    Private m_Sokutei As Class_KomeKantei

    ''' <summary>
    ''' Frame index for the Timer2 animation, kept in the range 0 to 3.
    ''' </summary>
    Private count As Short = 0

    Private Enum STATE
        IDLE = 0
        START = 1 'Connect
        RECEIVE = 2 'Get Rec
        RESULT = 3 'Get Result
        ANALYZE1 = 4 'Begin analyze 1
        ANALYZE2 = 5 'begin analyze 2
        SUCCESS = 6 'success
        FAILED = 7 'failed
        CANCEL = 8 'user cancel
        CANCEL_WAIT = 9
    End Enum
    ''' <summary>
    ''' Current step of Receive_Proc; any value other than IDLE stops the form from closing.
    ''' </summary>
    Private mState As STATE = STATE.IDLE

    Private mSW As New Stopwatch
    ''' <summary>
    ''' Raw bytes of the record being processed, set in RECEIVE and read again in ANALYZE1 and
    ''' ANALYZE2.
    ''' </summary>
    Private mResultKome As Byte()

    ''' <summary>
    ''' Set while Receive_Proc runs, so a tick that arrives before the previous call finishes
    ''' returns at once instead of running a second step on the same state.
    ''' </summary>
    Private mTimerLock As Boolean = False

    ''' <summary>
    ''' Handles interaction with the measuring device
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Receive_Proc()
        If mTimerLock Then Exit Sub
        mTimerLock = True

        Try
            ' Each call does only one state's work and stores the next state for the following
            ' tick, so the label text can refresh between steps.
            Select Case mState
                Case STATE.IDLE

                Case STATE.START
                    Label1.Text = "測定データの受信中"

                    'Connect to the device and get the file list
                    m_Sokutei.SetSoftNo(SOFTNO)
                    ' A failed connection or an empty file list ends the run through FAILED, which
                    ' closes the connection.
                    If Not m_Sokutei.Communication_Start() Then
                        mState = STATE.FAILED
                    Else
                        mRecordList = m_Sokutei.GetFileList
                        If mRecordList.Count <= 0 Then
                            mState = STATE.FAILED
                            Exit Select
                        End If

                        ' The starting total is kept because mRecordList shrinks as files are
                        ' taken; the progress label needs both numbers.
                        mRecordCount = mRecordList.Count
                        mState = STATE.RECEIVE


                    End If
                    'Get the record file to receive from list
                Case STATE.RECEIVE
                    'Check whether user clicked buton
                    If m_bCancel Then
                        mState = STATE.CANCEL
                        Exit Select
                    End If

                    ' Worked example: with 5 files in total and 3 still listed, the index is 5 - 3
                    ' + 1 = 3, giving "5件中3件目を処理", a line break, then the save message.
                    Label1.Text = String.Format("{0}{1}{2}{3}{4}{5}", mRecordCount, "件中", mRecordCount - mRecordList.Count + 1, "件目を処理", "" & vbCrLf, "測定データの保存")
                    ' An empty list means every file has been taken, so the run ends as SUCCESS.
                    If mRecordList.Count <= 0 Then
                        mState = STATE.SUCCESS
                        Exit Select
                    End If
                    'Process get data

                    Dim strKomeRecordFileName As String = mRecordList(mRecordList.Count - 1)
                    ' Files are taken from the end of the list and removed before download, so
                    ' they are processed last to first, and a file that fails later is not tried
                    ' again.
                    mRecordList.RemoveAt(mRecordList.Count - 1)

                    mResultKome = m_Sokutei.GetFileDataForKomeKantei(strKomeRecordFileName)

                    ' Missing data or fewer than 4680 bytes skips only this file; the state stays
                    ' RECEIVE, so the next tick takes the next file.
                    If mResultKome Is Nothing OrElse mResultKome.Length < 4680 Then
                        mState = STATE.RECEIVE
                        Exit Select
                    End If

                    ' The UUID is the text between the first "{" and the first "}" of the file
                    ' name; e.g. "a{12ab}.dat" gives nOpen 1, nClose 6 and Substring(2, 4) =
                    ' "12ab". A name without both braces makes Substring throw, and the outer
                    ' Catch then ends the session.
                    Dim nOpen As Integer = strKomeRecordFileName.IndexOf("{"c)
                    Dim nClose As Integer = strKomeRecordFileName.IndexOf("}"c)
                    mUUID = strKomeRecordFileName.Substring(nOpen + 1, nClose - nOpen - 1)

                    mState = STATE.ANALYZE1

                Case STATE.ANALYZE1
                    ' This first parse into a local dictionary only decides the target table and
                    ' feeds the duplicate check; the stored results come from a second parse into
                    ' mDic below.
                    Dim dicMain As New Class_Dictionary

                    ' A record the analyser rejects is skipped and the next file is tried.
                    If m_Sokutei.Analyze_Result(mResultKome, dicMain, mUUID) = False Then
                        mState = STATE.RECEIVE
                        Exit Select
                    End If

                    'Conducts DB storing functions
                    If cmdsw1 = 0 And dicMain("米の種類") = "2" Then
                        Try

                            ' Single quotes in the machine number are doubled and "#" is removed
                            ' from the date, so the values stay inside their SQL delimiters; CInt
                            ' throws on a non-numeric reception number, which the Catch turns into
                            ' FAILED.
                            Dim strSQL01 As String = String.Format("SELECT * FROM TDW_米鑑定 WHERE 機体番号='{0}' AND 受付番号={1} AND 測定日付=#{2}#", Replace(dicMain("米鑑定_機体番号"), "'", "''"), CInt(dicMain("米鑑定_受付番号")), Replace(dicMain("米鑑定_測定日付"), "#", ""))
                            Dim rs As ADODB.Recordset = mCn2.Execute(strSQL01)

                            ' A row with the same machine number, reception number and date means
                            ' the record is already stored, so it is skipped rather than inserted
                            ' twice.
                            If rs.EOF = False Then
                                rs.Close()
                                mState = STATE.RECEIVE
                                Exit Select
                            End If
                            rs.Close()

                            ' After the insert, the largest サンプルNo for SOFTNO is read back and
                            ' handed to m_Sokutei before Data_Save runs.
                            frmMainSokutei.insDataW()

                            Dim strSQL03 As String = String.Format("SELECT max(サンプルNo) FROM TDW_Main WHERE ソフトNo={0}", SOFTNO)

                            rs = mCn2.Execute(strSQL03)
                            m_Sokutei.SetSampleNo(rs.Fields(0).Value)
                            rs.Close()
                        Catch ex As Exception
                            ' A database error stops the whole batch, not just this file.
                            mState = STATE.FAILED
                            Exit Select
                        End Try
                    ElseIf cmdsw1 = 1 And dicMain("米の種類") = "1" Then
                        Try

                            ' Same duplicate check as the TDW branch, made against TDB_米鑑定 on
                            ' mCn4.
                            Dim strSQL01 As String = String.Format("SELECT * FROM TDB_米鑑定 WHERE 機体番号='{0}' AND 受付番号={1} AND 測定日付=#{2}#", Replace(dicMain("米鑑定_機体番号"), "'", "''"), CInt(dicMain("米鑑定_受付番号")), Replace(dicMain("米鑑定_測定日付"), "#", ""))
                            Dim rs As ADODB.Recordset = mCn4.Execute(strSQL01)

                            If rs.EOF = False Then
                                rs.Close()
                                mState = STATE.RECEIVE
                                Exit Select
                            End If
                            rs.Close()

                            frmMainSokutei.insDataB()

                            Dim strSQL03 As String = String.Format("SELECT max(サンプルNo) FROM TDB_Main WHERE ソフトNo={0}", SOFTNO)

                            rs = mCn4.Execute(strSQL03)
                            m_Sokutei.SetSampleNo(rs.Fields(0).Value)
                            rs.Close()
                        Catch ex As Exception
                            mState = STATE.FAILED
                            Exit Select
                        End Try
                    Else
                        mState = STATE.RECEIVE
                        Exit Select
                    End If

                    ' mDic is shared with ANALYZE2, so it is cleared and refilled for this record;
                    ' the return value of this second parse is not checked.
                    mDic.Clear()

                    m_Sokutei.Analyze_Result(mResultKome, mDic, mUUID)
                    ' The 総平均回数 value is passed to Data_Save; CInt throws if it is not numeric,
                    ' and the outer Catch then ends the session.
                    Dim nTotalTanIndex As Integer = CInt(mDic("総平均回数"))

                    If Not m_Sokutei.Data_Save(mDic, nTotalTanIndex, 1) Then
                        mState = STATE.RECEIVE
                        Exit Select
                    End If

                    m_Sokutei.Delete_DetailFile()

                    ' ANALYZE2 is set first and changed back to RECEIVE only if fetching or saving
                    ' the detail fails, so image download runs on the next tick only after both
                    ' succeed.
                    mState = STATE.ANALYZE2
                    If m_Sokutei.Get_Detail(m_Sokutei.GetRecipeURI(mResultKome), mDic) Then
                        Dim bRes As Boolean = m_Sokutei.Save_Detail(mDic)
                        If bRes Then
                            m_Sokutei.GetGraphData()
                        Else
                            mState = STATE.RECEIVE
                            Exit Select
                        End If
                    Else
                        mState = STATE.RECEIVE
                        Exit Select
                    End If

                Case STATE.ANALYZE2
                    'Save images and fetch image files from the device
                    Dim strRecipeURI As String = m_Sokutei.GetRecipeURI(mResultKome)
                    With m_Sokutei
                        .Gazou_DB_Save(mDic)

                        ' Image files for indices 1 to 3 are deleted for every image code that is
                        ' fetched below, before any new file is downloaded.
                        For i As Integer = 1 To 3
                            .Del_GazouFile(i, 1)
                            .Del_GazouFile(i, 2)
                            .Del_GazouFile(i, 3)
                            .Del_GazouFile(i, 4)
                            .Del_GazouFile(i, 5)
                            .Del_GazouFile(i, 11)
                            .Del_GazouFile(i, 12)
                            .Del_GazouFile(i, 13)
                            .Del_GazouFile(i, 21)
                            .Del_GazouFile(i, 22)
                            .Del_GazouFile(i, 23)
                            .Del_GazouFile(i, 31)
                            .Del_GazouFile(i, 32)
                            .Del_GazouFile(i, 33)
                            .Del_GazouFile(i, 51)
                            .Del_GazouFile(i, 52)
                            .Del_GazouFile(i, 53)
                        Next

                        ' For each index 0 to 3, an image is fetched only when its flag in mDic is
                        ' the text "True". A successful fetch of main image 1 sets m_bGazou1,
                        ' while codes 11 to 13 are fetched without using the result. The loops
                        ' below repeat this for groups 2, 3, 4 and 5, and group 4 has no
                        ' sub-images.
                        For i As Integer = 0 To 3
                            If mDic(Communication_GetGazouFileName(i, 1)) = "True" Then
                                If Communication_GetGazouFile(i, 1, strRecipeURI, .Get_Gazou_Path(i, 1), 10) Then
                                    .m_bGazou1 = True
                                End If
                            End If
                            If mDic(Communication_GetGazouFileName(i, 11)) = "True" Then
                                Communication_GetGazouFile(i, 11, strRecipeURI, .Get_Gazou_Path(i, 11), 10)
                            End If
                            If mDic(Communication_GetGazouFileName(i, 12)) = "True" Then
                                Communication_GetGazouFile(i, 12, strRecipeURI, .Get_Gazou_Path(i, 12), 10)
                            End If
                            If mDic(Communication_GetGazouFileName(i, 13)) = "True" Then
                                Communication_GetGazouFile(i, 13, strRecipeURI, .Get_Gazou_Path(i, 13), 10)
                            End If
                        Next

                        For i As Integer = 0 To 3
                            If mDic(Communication_GetGazouFileName(i, 2)) = "True" Then
                                If Communication_GetGazouFile(i, 2, strRecipeURI, .Get_Gazou_Path(i, 2), 10) Then
                                    .m_bGazou2 = True
                                End If
                            End If
                            If mDic(Communication_GetGazouFileName(i, 21)) = "True" Then
                                Communication_GetGazouFile(i, 21, strRecipeURI, .Get_Gazou_Path(i, 21), 10)
                            End If
                            If mDic(Communication_GetGazouFileName(i, 22)) = "True" Then
                                Communication_GetGazouFile(i, 22, strRecipeURI, .Get_Gazou_Path(i, 22), 10)
                            End If
                            If mDic(Communication_GetGazouFileName(i, 23)) = "True" Then
                                Communication_GetGazouFile(i, 23, strRecipeURI, .Get_Gazou_Path(i, 23), 10)
                            End If
                        Next

                        For i As Integer = 0 To 3
                            If mDic(Communication_GetGazouFileName(i, 3)) = "True" Then
                                If Communication_GetGazouFile(i, 3, strRecipeURI, .Get_Gazou_Path(i, 3), 10) Then
                                    .m_bGazou3 = True
                                End If
                            End If
                            If mDic(Communication_GetGazouFileName(i, 31)) = "True" Then
                                Communication_GetGazouFile(i, 31, strRecipeURI, .Get_Gazou_Path(i, 31), 10)
                            End If
                            If mDic(Communication_GetGazouFileName(i, 32)) = "True" Then
                                Communication_GetGazouFile(i, 32, strRecipeURI, .Get_Gazou_Path(i, 32), 10)
                            End If
                            If mDic(Communication_GetGazouFileName(i, 33)) = "True" Then
                                Communication_GetGazouFile(i, 33, strRecipeURI, .Get_Gazou_Path(i, 33), 10)
                            End If
                        Next

                        For i As Integer = 0 To 3
                            If mDic(Communication_GetGazouFileName(i, 4)) = "True" Then
                                If Communication_GetGazouFile(i, 4, strRecipeURI, .Get_Gazou_Path(i, 4), 10) Then
                                    .m_bGazou4 = True
                                End If
                            End If
                        Next

                        For i As Integer = 0 To 3
                            If mDic(Communication_GetGazouFileName(i, 5)) = "True" Then
                                If Communication_GetGazouFile(i, 5, strRecipeURI, .Get_Gazou_Path(i, 5), 10) Then
                                    .m_bGazou5 = True
                                End If
                            End If
                            If mDic(Communication_GetGazouFileName(i, 51)) = "True" Then
                                Communication_GetGazouFile(i, 51, strRecipeURI, .Get_Gazou_Path(i, 51), 10)
                            End If
                            If mDic(Communication_GetGazouFileName(i, 52)) = "True" Then
                                Communication_GetGazouFile(i, 52, strRecipeURI, .Get_Gazou_Path(i, 52), 10)
                            End If
                            If mDic(Communication_GetGazouFileName(i, 53)) = "True" Then
                                Communication_GetGazouFile(i, 53, strRecipeURI, .Get_Gazou_Path(i, 53), 10)
                            End If
                        Next
                    End With

                    ' Once the images are done, the next tick takes the next file from the list.
                    mState = STATE.RECEIVE
                ' RESULT and IDLE do no work; Timer1 stays enabled, so in IDLE each tick returns
                ' at once.
                Case STATE.RESULT

                ' The three end states each close the connection, return to IDLE so the form may
                ' close, and show only an enabled Close button.
                Case STATE.SUCCESS
                    Label1.Text = "一括受信完了しました。"
                    m_Sokutei.Communication_End()
                    mState = STATE.IDLE
                    SSRibbon_Start.Visible = False
                    SSRibbon_Cancel.Visible = False
                    SSRibbon_Close.Visible = True
                    SSRibbon_Close.Enabled = True
                Case STATE.FAILED
                    Label1.Text = "一括受信中にエラーが発生しました。" & vbCrLf & "途中まで受信したデータは残ります。"
                    m_Sokutei.Communication_End()
                    mState = STATE.IDLE
                    SSRibbon_Start.Visible = False
                    SSRibbon_Cancel.Visible = False
                    SSRibbon_Close.Visible = True
                    SSRibbon_Close.Enabled = True
                Case STATE.CANCEL
                    Label1.Text = "一括受信をキャンセルしました。" & vbCrLf & "途中まで受信したデータは残ります。"
                    m_Sokutei.Communication_End()
                    mState = STATE.IDLE
                    SSRibbon_Start.Visible = False
                    SSRibbon_Cancel.Visible = False
                    SSRibbon_Close.Visible = True
                    SSRibbon_Close.Enabled = True
                    ' Clears the request flag set by the Cancel button.
                    m_bCancel = False

            End Select
        Catch ex As Exception
            ' Any unexpected exception ends the session the same way as FAILED, after the message
            ' and stack trace are written to the console.
            Console.WriteLine(ex.Message)
            Console.WriteLine(ex.StackTrace)
            setMessage(1, "判別器にエラーが発生しました。")
            m_Sokutei.Communication_End()
            mState = STATE.IDLE
            SSRibbon_Start.Visible = False
            SSRibbon_Cancel.Visible = False
            SSRibbon_Close.Visible = True
            SSRibbon_Close.Enabled = True
        End Try
        ' Reached after every Exit Select and after the Catch, so the next tick can enter again.
        mTimerLock = False
    End Sub

    ''' <summary>
    ''' Starts the batch reception
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SSRibbon_Start_Click(sender As Object, e As System.EventArgs) Handles SSRibbon_Start.Click
        ' The Start button stays hidden after this, so a batch runs at most once per form.
        SSRibbon_Start.Visible = False
        SSRibbon_Cancel.Enabled = True
        SSRibbon_Cancel.Visible = True
        SSRibbon_Close.Visible = False

        ' Timer1 drives Receive_Proc and Timer2 drives the animation; setting START makes the next
        ' Timer1 tick connect to the device.
        Timer1.Enabled = True
        Timer2.Enabled = True
        mState = STATE.START
    End Sub

    ''' <summary>
    ''' Requests cancellation of the batch reception
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SSRibbon_Cancel_Click(sender As Object, e As System.EventArgs) Handles SSRibbon_Cancel.Click
        SSRibbon_Start.Visible = False
        SSRibbon_Cancel.Visible = False
        SSRibbon_Close.Visible = True
        ' Close stays disabled until the CANCEL state finishes and enables it again.
        SSRibbon_Close.Enabled = False

        Label1.Text = "キャンセル中!!"
        ' Only a flag is set here; the run stops the next time Receive_Proc is in RECEIVE, so a
        ' record already being analysed or having its images fetched is finished first.
        m_bCancel = True
    End Sub

    ''' <summary>
    ''' Closes this form
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SSRibbon_Close_Click(sender As Object, e As System.EventArgs) Handles SSRibbon_Close.Click
        Close()
    End Sub

    ''' <summary>
    ''' Runs receive proc
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick
        Receive_Proc()
    End Sub

    ''' <summary>
    ''' Draws loading behaviour
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Timer2_Tick(sender As System.Object, e As System.EventArgs) Handles Timer2.Tick
        ' Shows one of four frames on each tick.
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

        ' Masking with &H3 wraps the index; e.g. 3 + 1 = 4, and 4 And 3 = 0.
        count = (count + 1) And &H3
    End Sub

    Public Sub New(nBeishu As Integer)
        InitializeComponent()
        ' The rice-kind argument is passed straight to Class_KomeKantei.
        m_Sokutei = New Class_KomeKantei(nBeishu)
    End Sub

    Private Sub Form_Ikkatu_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Closing is refused while any batch step is pending, including the wait after Cancel.
        If mState <> STATE.IDLE Then e.Cancel = True
    End Sub

    Private Sub Form_IkkatuKomeKantei_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        Me.Icon = New Icon(GetIcon)
        Me.Text = GetFrmtitle()
    End Sub

    ''' <summary>
    ''' Parsed data of the current record, filled in ANALYZE1 and read in ANALYZE2.
    ''' </summary>
    Private mDic As New Class_Dictionary

    ''' <summary>
    ''' Device file names not yet processed, taken from the end one per RECEIVE step.
    ''' </summary>
    Private mRecordList As List(Of String)
    Private mRecordCount As Integer = 0

    ''' <summary>
    ''' Identifier cut from the file name in RECEIVE and passed to each Analyze_Result call.
    ''' </summary>
    Private mUUID As String

End Class
