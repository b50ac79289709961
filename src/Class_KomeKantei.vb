' Controls a rice-appraisal unit (米鑑定ユニット) over a line-based TCP command channel, fetches its
' result files over HTTP, turns a binary result record into named string values, and stores them
' in the sample's database records. Communication_Start must succeed first, because it creates
' mClient and mStream, which every command, poll and file-fetch method uses. Each command
' (Sokutei_Start, Discharge, Discharge_Stop, Cancel) writes one ASCII line and judges the first
' byte of the immediate reply. SokuteiWait, Discharge_StopWait and CancelWait are meant to be
' polled: they read only once bytes have arrived, and until then they return RUNNING (or False for
' CancelWait). Analyze_Result decodes a result buffer at fixed offsets into a Class_Dictionary and
' sets mKomeKanteiCount, which controls how many per-run moisture blocks it reads. Data_Save reads
' those same keys, so it must follow a successful Analyze_Result on the same dictionary.
Option Explicit On

Imports System.Net.Sockets
Imports System.IO
Imports System.Runtime.InteropServices


''' <summary>
''' 米鑑定ユニットクラス
''' </summary>
''' <remarks></remarks>
Public Class Class_KomeKantei
    Inherits Class_kokuryu


#Region "プロパティ"

#Region "[_sURI_Database]"
    ''' <summary>
    ''' 米鑑定ユニットの記録ファイルが格納されているURI
    ''' </summary>
    Private Shared ReadOnly sURI_FileList As String = "http://" & Class_LAN.GetDeviceAddress("KomeKantei", "192.168.5.1") & ":11080/results/records"

    ''' <summary>
    ''' 米鑑定ユニットの記録ファイルの格納されているフォルダパス
    ''' </summary>
    Private Shared ReadOnly sURI_FilePath As String = "http://" & Class_LAN.GetDeviceAddress("KomeKantei", "192.168.5.1") & ":11080/results/"

    ''' <summary>
    ''' 米鑑定ユニットの収穫テーブル格納URI
    ''' </summary>
    Private Shared ReadOnly sURI_Database As String = "http://" & Class_LAN.GetDeviceAddress("KomeKantei", "192.168.5.1") & ":11180/alvotec/database"

    ''' <summary>
    ''' 米鑑定機の起動を示すファイル
    ''' </summary>
    Private Shared ReadOnly sURI_LanExist As String = "http://" & Class_LAN.GetDeviceAddress("KomeKantei", "192.168.5.1") & ":11180/alvotec/database/logindex.idx"

    ''' <summary>
    ''' 米鑑定機が動いているときに最後に書き込んだ収穫テーブルファイルの名前を書き込んでいる
    ''' </summary>
    Private Shared ReadOnly sURI_AscEnding As String = "http://" & Class_LAN.GetDeviceAddress("KomeKantei", "192.168.5.1") & ":11180/alvotec/database/ascending.bin"

#End Region

#Region "[Field]"

    ''' <summary>
    ''' TCP client for the unit's command port. Communication_Start replaces it, and it is set to
    ''' Nothing after a failed connect or after Communication_End. The Wait methods and the
    ''' file-fetch methods dereference it directly, so they need a prior successful
    ''' Communication_Start.
    ''' </summary>
    Private mClient As TcpClient

    ''' <summary>
    ''' Stream taken from mClient once the connection is up, with 500 ms read and write timeouts.
    ''' Every string and byte exchange with the unit goes through it, so it is only usable after
    ''' Communication_Start returned True.
    ''' </summary>
    Private mStream As NetworkStream

    ''' <summary>
    ''' 米鑑定回数
    ''' </summary>
    Private mKomeKanteiCount As Integer
#End Region


#End Region

#Region "Enum"

    ''' <summary>
    ''' Result of one SokuteiWait poll. RUNNING means no reply bytes have arrived yet, SUCCESS means
    ''' the completion byte was read, and FAILED means any other byte or an empty read; in those
    ''' cases a message has already been raised.
    ''' </summary>
    Public Enum SOKUTEI_STATUS
        RUNNING
        SUCCESS
        FAILED
    End Enum

    ''' <summary>
    ''' Result of one Discharge_StopWait poll. The meanings match SOKUTEI_STATUS, but a different
    ''' completion byte marks success.
    ''' </summary>
    Public Enum DISCHARGE_STATUS
        RUNNING
        SUCCESS
        FAILED
    End Enum

#End Region

#Region "コンストラクタ"
    ''' <summary>
    ''' nBeishu goes to the base constructor; Sokutei_Start later branches on the inherited
    ''' m_nBeishu and accepts only 1 or 2. The per-record run count starts at zero until
    ''' Analyze_Result sets it from a buffer.
    ''' </summary>
    Public Sub New(ByVal nBeishu As Integer)
        MyBase.New(nBeishu)
        mKomeKanteiCount = 0
        ' BaseURI is a shared member of Class_LAN, so constructing this class changes it for every
        ' other user of Class_LAN in the process, not just for this instance.
        Class_LAN.BaseURI = sURI_Database
    End Sub

#End Region

#Region "通信制御"

    ''' <summary>
    ''' Opens the command connection with a bounded wait. On success it prepares mStream and returns
    ''' True. On failure, or if the connect takes longer than three seconds, it discards the client,
    ''' raises the connection error message and returns False. Every other method in this class that
    ''' talks to the unit assumes this call has succeeded.
    ''' </summary>
    Public Overrides Function Communication_Start() As Boolean

        Dim is_connect As Boolean = False
        Try
            If mClient IsNot Nothing Then
                mClient = Nothing
            End If
            ' A new TcpClient is created on every call, so calling this again after a drop starts
            ' from a fresh socket rather than reusing the old one.
            mClient = New TcpClient()

            ' Connect runs on a separate task so the caller can cap the wait. Any exception from
            ' Connect is swallowed inside the task, which simply leaves is_connect False, and the
            ' code after the wait treats that as failure.
            Dim t As New Task(
                             Sub()
                                 Try
                                     mClient.Connect(Class_LAN.GetDeviceAddress("KomeKantei", "192.168.5.1"), 10450)
                                     is_connect = True
                                 Catch ex As Exception
                                 End Try

                             End Sub)
            t.Start()
            ' New TimeSpan(0, 0, 3) is 3 seconds, which is 3000 ms. Wait returns as soon as the
            ' task finishes or when that time runs out. If Connect completes only after the
            ' timeout, is_connect is still False at this point and the attempt counts as failed.
            t.Wait(CInt(New TimeSpan(0, 0, 3).TotalMilliseconds))


            If is_connect Then
                mStream = mClient.GetStream
                ' With these 500 ms timeouts a Read that gets no data raises an exception instead
                ' of blocking. ReadString and ReadBytes catch it and return an empty string or 0,
                ' and the command methods report that as 'no response'.
                mStream.ReadTimeout = 500
                mStream.WriteTimeout = 500
            Else
                ' On a failed or timed-out connect the client is closed and cleared, so later
                ' calls see Nothing rather than a half-open socket.
                mClient.Close()
                mClient = Nothing
            End If

        Catch ex As Exception
            ' Any exception while creating or configuring the client also leaves mClient as
            ' Nothing; is_connect may still be False here, so the message below is raised.
            mClient = Nothing
        End Try

        ' The user-facing message is raised only here, once, whatever the cause of the failure.
        ' setMessage is called with the same first argument, 1, as every other error in this
        ' class.
        If is_connect = False Then
            setMessage(1, "米鑑定ユニットとの接続できませんでした。" & vbCrLf & "米鑑定ユニットの状態を確認してください。")
        End If

        Return is_connect

    End Function

    ''' <summary>
    ''' Sends one command line. The text is ASCII-encoded and a single LF byte (10) is appended as
    ''' the terminator the unit expects. It returns True once Write completes and False on any
    ''' exception, such as a write timeout or mStream being Nothing before a connect. The failure is
    ''' only logged to the console, so the calling command method raises no message for it.
    ''' </summary>
    Public Overrides Function Communication_WriteString(ByVal strCommand As String) As Boolean
        Try
            ' Example: ">STOPRTQI" is 9 characters, so with the appended LF this writes 10 bytes.
            ' Characters outside ASCII are replaced by '?' by the ASCII encoder.
            Dim cmd() As Byte = System.Text.Encoding.ASCII.GetBytes(strCommand & Chr(10))
            mStream.Write(cmd, 0, cmd.Length)
            Console.WriteLine("[KomeKantei][S] " & strCommand)
            Return True
        Catch ex As Exception
            Console.WriteLine(ex.StackTrace & ex.Message)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Reads one LF-terminated reply as text. Chunks are appended to a MemoryStream until no more
    ''' data is waiting and the last byte read is LF. Trailing LFs are stripped before returning. If
    ''' a read times out or fails, the exception is logged and an empty string is returned.
    ''' </summary>
    Public Overrides Function Communication_ReadString() As String
        Dim ms As New MemoryStream()
        Dim strRead As String = ""
        Try
            ' A VB array declared with upper bound 16384 has 16385 elements, so one Read can take
            ' up to 16385 bytes.
            Dim buf(16384) As Byte
            Dim i = 0

            Do
                ' The loop repeats while more data is already waiting or the chunk just read did
                ' not end in LF. Example: the unit sends "OK" plus LF in one segment, so i = 3 and
                ' buf(2) = 10; with nothing further waiting, the loop stops after one pass.
                i = mStream.Read(buf, 0, buf.Length)
                If i > 0 Then
                    ms.Write(buf, 0, i)
                End If
            Loop While mStream.DataAvailable OrElse Not buf(i - 1) = 10

            ' GetBuffer can return an array larger than the data written, so only ms.Length bytes
            ' are decoded. TrimEnd removes every trailing LF but leaves any CR in place.
            strRead = System.Text.Encoding.ASCII.GetString(ms.GetBuffer, 0, CInt(ms.Length)).TrimEnd(CChar(Chr(10)))
            Console.WriteLine("[KomeKantei][R] " & strRead)

        Catch ex As Exception
            Console.WriteLine(ex.StackTrace & ex.Message)
        Finally
            ms.Close()
        End Try

        Return strRead

    End Function

    ''' <summary>
    ''' Performs a single Read of up to buffer.Length bytes and returns the count, or 0 when the
    ''' read timed out or failed. The command and wait methods look only at buffer(0), so one call
    ''' consumes the whole reply segment and any bytes after the first are ignored.
    ''' </summary>
    Public Overrides Function Communication_ReadBytes(ByRef buffer() As Byte) As Integer
        Dim iReadLen As Integer = 0
        Try
            iReadLen = mStream.Read(buffer, 0, buffer.Length)
            Console.WriteLine("[KomeKantei][R] {0}bytes", iReadLen)
        Catch ex As Exception
            Console.WriteLine(ex.StackTrace & ex.Message)
        End Try

        Return iReadLen
    End Function

    ''' <summary>
    ''' Closes the command connection and clears mClient. Any exception, including the
    ''' NullReferenceException when there is no client, is logged to the console and not rethrown.
    ''' </summary>
    Public Overrides Sub Communication_End()
        Try
            mClient.Close()
            mClient = Nothing
        Catch ex As Exception
            Console.WriteLine(ex.Message)
            Console.WriteLine(ex.StackTrace)
        End Try

    End Sub

#End Region


#Region "放出制御"

    ''' <summary>
    ''' 放出を開始する。
    ''' </summary>
    ''' <returns>放出が始まればTrue</returns>
    ''' <remarks>書き込みは成功したけどレスポンスがない場合でも失敗と判定する。</remarks>
    Public Overrides Function Discharge() As Boolean
        Dim buf(256) As Byte

        ' The unit's immediate acknowledgement is one byte: 0x00 means accepted, 0xFF means the
        ' command was refused, and anything else counts as an invalid reply. If the write itself
        ' fails, no message is raised here, because WriteString only logs it.
        If Communication_WriteString(">DISCRTQI /1") Then
            If Communication_ReadBytes(buf) >= 1 Then
                ' With Select Case True each Case is evaluated as a Boolean in order and the first
                ' True one runs. Only buf(0) is examined.
                Select Case True
                    Case buf(0) = &H0
                        Return True
                    Case buf(0) = &HFF
                        ' ToString("X2") gives two uppercase hex digits, so a reply of 0xFF shows
                        ' as "EFF", and a stray 0x3A would show as "E3A" in the invalid-reply
                        ' message below.
                        setMessage(1, String.Format("E{0}:コマンド受付不可エラー" & vbCrLf & "米鑑定ユニットの状態を確認してください。", buf(0).ToString("X2")))
                    Case Else
                        setMessage(1, String.Format("E{0}:コマンド不正応答エラー" & vbCrLf & "米鑑定ユニットの状態を確認してください。", buf(0).ToString("X2")))
                End Select
            Else
                setMessage(1, "米鑑定ユニットから応答がありません。" & vbCrLf & "米鑑定ユニットの状態を確認してください。")
            End If
        End If

        ' This point is reached for a refused command, an invalid reply, an empty read or a failed
        ' write. Only True means the unit accepted the start.
        Return False
    End Function

    ''' <summary>
    ''' 放出を停止する
    ''' </summary>
    ''' <returns>コマンドの読み込みに成功すれば True</returns>
    ''' <remarks></remarks>
    Public Overrides Function Discharge_Stop() As Boolean
        ' Same request as Discharge, but with the /0 argument. The acknowledgement rules are the
        ' same: only a first reply byte of 0x00 yields True.
        Dim buf(256) As Byte

        ' The 0x00 acknowledgement only confirms that the command was received. Discharge_StopWait
        ' is then polled for the separate completion byte.
        If Communication_WriteString(">DISCRTQI /0") Then
            If Communication_ReadBytes(buf) >= 1 Then
                Select Case True
                    Case buf(0) = &H0
                        Return True
                    Case buf(0) = &HFF
                        setMessage(1, String.Format("E{0}:コマンド受付不可エラー" & vbCrLf & "米鑑定ユニットの状態を確認してください。", buf(0).ToString("X2")))
                    Case Else
                        setMessage(1, String.Format("E{0}:コマンド不正応答エラー" & vbCrLf & "米鑑定ユニットの状態を確認してください。", buf(0).ToString("X2")))
                End Select
            Else
                setMessage(1, "米鑑定ユニットから応答がありません。" & vbCrLf & "米鑑定ユニットの状態を確認してください。")
            End If
        End If

        Return False
    End Function

    ''' <summary>
    ''' 放出を停止して応答を待つ
    ''' </summary>
    ''' <returns></returns>
    Function Discharge_StopWait() As DISCHARGE_STATUS
        ' Polled after a discharge command. If no bytes are waiting it returns RUNNING at once
        ' without touching the stream. Once bytes arrive it reads them, and a first byte of 0x90
        ' means SUCCESS. Any other byte, or an empty read, raises a message and returns FAILED.
        ' The caller keeps polling while the result is RUNNING.
        Dim buf(256) As Byte

        ' Available is the number of bytes already received on the socket. Checking it first keeps
        ' this poll from blocking on the 500 ms read timeout when the unit has not replied yet.
        If mClient.Available > 0 Then
            If Communication_ReadBytes(buf) >= 1 Then
                Select Case True
                    Case buf(0) = &H90
                        Return DISCHARGE_STATUS.SUCCESS
                    Case Else
                        setMessage(1, String.Format("E{0}:コマンド不正応答エラー" & vbCrLf & "米鑑定ユニットの状態を確認してください。", buf(0).ToString("X2")))
                End Select
            Else
                setMessage(1, "米鑑定ユニットから応答がありません。" & vbCrLf & "米鑑定ユニットの状態を確認してください。")
            End If
        Else
            Return DISCHARGE_STATUS.RUNNING
        End If

        Return DISCHARGE_STATUS.FAILED
    End Function

#End Region

#Region "測定制御"

    ''' <summary>
    ''' Asks the unit to stop the current measurement. The acknowledgement rules are the same as for
    ''' Discharge: 0x00 gives True, while 0xFF (refused), any other byte or no reply raise a message
    ''' and give False.
    ''' </summary>
    Public Overrides Function Cancel() As Boolean
        Dim buf(256) As Byte

        If Communication_WriteString(">STOPRTQI") Then
            If Communication_ReadBytes(buf) >= 1 Then
                Select Case True
                    Case buf(0) = &H0
                        Return True
                    Case buf(0) = &HFF
                        setMessage(1, String.Format("E{0}:コマンド受付不可エラー" & vbCrLf & "米鑑定ユニットの状態を確認してください。", buf(0).ToString("X2")))
                    Case Else
                        setMessage(1, String.Format("E{0}:コマンド不正応答エラー" & vbCrLf & "米鑑定ユニットの状態を確認してください。", buf(0).ToString("X2")))
                End Select
            Else
                setMessage(1, "米鑑定ユニットから応答がありません。" & vbCrLf & "米鑑定ユニットの状態を確認してください。")
            End If
        End If

        Return False

    End Function

    ''' <summary>
    ''' Polled after Cancel. Returns True only when the first waiting byte is 0x80. Other bytes and
    ''' empty reads raise a message.
    ''' </summary>
    Public Function CancelWait() As Boolean
        Dim buf(256) As Byte

        If mClient.Available > 0 Then
            If Communication_ReadBytes(buf) >= 1 Then
                Select Case True
                    Case buf(0) = &H80
                        Return True
                    Case Else
                        setMessage(1, String.Format("E{0}:コマンド不正応答エラー" & vbCrLf & "米鑑定ユニットの状態を確認してください。", buf(0).ToString("X2")))
                End Select
            Else
                setMessage(1, "米鑑定ユニットから応答がありません。" & vbCrLf & "米鑑定ユニットの状態を確認してください。")
            End If
        End If

        ' For a Boolean function, Return Nothing yields False. A caller therefore gets False both
        ' while nothing has arrived yet and after an error, and only the raised message tells the
        ' two apart.
        Return Nothing
    End Function

#End Region

#Region "測定制御"


    ''' <summary>
    ''' 測定開始
    ''' </summary>
    ''' <param name="nMode">測定モード 1:測定のみ / 2:測定に続いて計量</param>
    ''' <param name="nMeasCount">平均化回数 保存1単位 0～10</param>
    ''' <param name="nModeKoku">穀粒判別器の動作モード　0:なし、1:時間、2:粒数</param>
    ''' <param name="nTimeKoku">穀粒判別器測定時間(秒)</param>
    ''' <param name="nTubuKoku">穀粒判別器測定粒数</param>
    ''' <returns>成功した場合 True</returns>
    ''' <remarks></remarks>
    Public Function Sokutei_Start(ByVal nMode As Integer,
                                  ByVal nMeasCount As Integer,
                                  ByVal nModeKoku As Integer,
                                  ByVal nTimeKoku As Integer,
                                  ByVal nTubuKoku As Integer) As Boolean

        ' Builds the start command from the parameters and the inherited image flags, sends it,
        ' and returns True only on a 0x00 acknowledgement. Example: m_nBeishu = 1, nMode = 2,
        ' nMeasCount = 3, nModeKoku = 1, nTimeKoku = 30, with m_bGazou1 and m_bGazou3 set and
        ' compression on, gives ">STARTRTQI /#2 /A1 /B3 /D1 /E30 /G3 /H1 " before WriteString
        ' appends LF.
        Try
            Dim strCommand As String
            ' Only m_nBeishu values 1 and 2 are sent, as /A1 or /A2. Any other value returns False
            ' before anything is written and without a message.
            Select Case m_nBeishu
                Case 1 : strCommand = ">STARTRTQI /#" & nMode & " /A1 "
                Case 2 : strCommand = ">STARTRTQI /#" & nMode & " /A2 "
                Case Else : Return False
            End Select
            strCommand &= $"/B{nMeasCount} "
            strCommand &= $"/D{nModeKoku} "
            ' /E carries the time only for nModeKoku = 1, and /F carries the grain count only for
            ' nModeKoku = 2. Mode 0, or any other value, sends /D on its own, and the unused
            ' argument is ignored.
            If nModeKoku = 1 Then
                strCommand &= $"/E{nTimeKoku} "
            End If
            If nModeKoku = 2 Then
                strCommand &= $"/F{nTubuKoku} "
            End If
            ' The /G value is a bit mask in which the flags do not map to bits in their numeric
            ' order: flag 1 is bit 1, flag 2 is 4, flag 3 is 2, flag 4 is 16, flag 5 is 8 and flag
            ' 6 is 32. All six set gives 63 and none gives 0.
            Dim nGazou As Integer = 0
            If m_bGazou1 Then
                nGazou += 1
            End If
            If m_bGazou2 Then
                nGazou += 4
            End If
            If m_bGazou3 Then
                nGazou += 2
            End If
            If m_bGazou4 Then
                nGazou += 16
            End If
            If m_bGazou5 Then
                nGazou += 8
            End If
            If m_bGazou6 Then
                nGazou += 32
            End If
            strCommand &= "/G" & nGazou & " "
            ' /H1 or /H0 follows the compression flag. Every switch ends with a space, so the line
            ' always ends in a trailing space before the LF.
            strCommand += IIf(m_bGazouComp, "/H1 ", "/H0 ")

            Dim buf(256) As Byte

            ' The acknowledgement handling is the same as in Discharge. Measurement progress is
            ' then followed by polling SokuteiWait.
            If Communication_WriteString(strCommand) Then
                If Communication_ReadBytes(buf) >= 1 Then
                    Select Case True
                        Case buf(0) = &H0
                            Return True
                        Case buf(0) = &HFF
                            setMessage(1, String.Format("E{0}:コマンド受付不可エラー" & vbCrLf & "米鑑定ユニットの状態を確認してください。", buf(0).ToString("X2")))
                        Case Else
                            setMessage(1, String.Format("E{0}:コマンド不正応答エラー" & vbCrLf & "米鑑定ユニットの状態を確認してください。", buf(0).ToString("X2")))
                    End Select
                Else
                    setMessage(1, "米鑑定ユニットから応答がありません。" & vbCrLf & "米鑑定ユニットの状態を確認してください。")
                End If

            End If
        Catch ex As Exception

            ' Exceptions while building or sending the command are logged only. The method then
            ' falls through and returns False without raising a user message.
            Console.WriteLine(ex.Message)
            Console.WriteLine(ex.StackTrace)

        End Try

        Return False
    End Function

    ''' <summary>
    ''' 測定の完了を待つ
    ''' </summary>
    ''' <returns>測定中はRUNNING、完了すればSUCCESS、異常があればFAILED</returns>
    ''' <remarks></remarks>
    Public Function SokuteiWait() As SOKUTEI_STATUS

        ' Polled while a measurement runs. It returns RUNNING at once if no bytes are waiting.
        ' Otherwise it reads and judges the first byte: 0x70 is SUCCESS, each listed error byte
        ' raises its own message, and all other bytes raise the generic invalid-reply message.
        ' Every non-0x70 outcome, including an empty read, returns FAILED.
        Dim buf(256) As Byte

        If mClient.Available > 0 Then

            If Communication_ReadBytes(buf) >= 1 Then

                ' The case labels are hex and each message code is the byte's own hex digits, for
                ' example &H10 raises "E10" and &H54 raises "E54". The fallback message follows
                ' the same rule through ToString("X2").
                Select Case buf(0)
                    Case &H70
                        Return SOKUTEI_STATUS.SUCCESS
                    Case &H1
                        setMessage(1, "E01:サンプル不足異常" & vbCrLf & "米鑑定ユニットの状態を確認してください。")
                    Case &H2
                        setMessage(1, "E02:容積重計排出異常" & vbCrLf & "米鑑定ユニットの状態を確認してください。")
                    Case &H3
                        setMessage(1, "E03:容積重計測定エラー" & vbCrLf & "米鑑定ユニットの状態を確認してください。")
                    Case &H4
                        setMessage(1, "E04:容積重計ゼロ点異常" & vbCrLf & "米鑑定ユニットの状態を確認してください。")
                    Case &H8
                        setMessage(1, "E08:容積重計サンプル不足" & vbCrLf & "米鑑定ユニットの状態を確認してください。")
                    Case &H9
                        setMessage(1, "E09:容積重計擦切り異常" & vbCrLf & "米鑑定ユニットの状態を確認してください。")
                    Case &H10
                        setMessage(1, "E10:容積重計カバーエラー" & vbCrLf & "米鑑定ユニットの状態を確認してください。")
                    Case &H11
                        setMessage(1, "E11:システムエラー１" & vbCrLf & "米鑑定ユニットの状態を確認してください。")
                    Case &H14
                        setMessage(1, "E14:システムエラー２" & vbCrLf & "米鑑定ユニットの状態を確認してください。")
                    Case &H15
                        setMessage(1, "E15:システムエラー３" & vbCrLf & "米鑑定ユニットの状態を確認してください。")
                    Case &H30
                        setMessage(1, "E30:ヒューズ切れ" & vbCrLf & "米鑑定ユニットの状態を確認してください。")
                    Case &H54
                        setMessage(1, "E54:水分計過負荷異常" & vbCrLf & "米鑑定ユニットの状態を確認してください。")
                    Case &H71
                        setMessage(1, "E71:穀粒判別器通信異常" & vbCrLf & "米鑑定ユニットの状態を確認してください。")
                    Case &H72
                        setMessage(1, "E72:穀粒判別器測定異常" & vbCrLf & "米鑑定ユニットの状態を確認してください。")
                    Case &H13
                        setMessage(1, "E13:電池切れ" & vbCrLf & "米鑑定ユニットの状態を確認してください。")
                    Case &H22
                        setMessage(1, "E22:水分計 点検エラー" & vbCrLf & "米鑑定ユニットの状態を確認してください。")
                    Case &H23
                        setMessage(1, "E23:容積重計 点検エラー" & vbCrLf & "米鑑定ユニットの状態を確認してください。")
                    Case Else
                        setMessage(1, String.Format("E{0}:コマンド不正応答エラー" & vbCrLf & "米鑑定ユニットの状態を確認してください。", buf(0).ToString("X2")))

                End Select

            Else
                setMessage(1, "米鑑定ユニットから応答がありません。" & vbCrLf & "米鑑定ユニットの状態を確認してください。")
            End If

            ' Every path through the read branch except 0x70 ends here, so any error byte ends the
            ' polling with FAILED.
            Return SOKUTEI_STATUS.FAILED

        Else
            Return SOKUTEI_STATUS.RUNNING
        End If


    End Function


#End Region

#Region "収穫テーブル関連"

    ''' <summary>
    ''' Fetches the list of result record names. Only while the command socket reports Connected, it
    ''' downloads the list through Class_LAN, decodes it as ASCII and splits it on LF. It returns an
    ''' empty list when not connected or when nothing was downloaded. mClient must not be Nothing
    ''' here.
    ''' </summary>
    Function GetFileList() As List(Of String)

        Dim file_list As New List(Of String)
        If mClient.Connected Then
            Dim buf() As Byte = Class_LAN.Communication_GetDataFile(sURI_FileList)
            If buf IsNot Nothing Then
                file_list.AddRange(System.Text.Encoding.ASCII.GetString(buf).Split(CChar(Chr(10))))
            End If
        End If

        ' A list ending in LF splits into a final empty string, which is dropped. Example:
        ' "a.bin\nb.bin\n" gives three parts and returns two names. Only that last entry is
        ' checked; empty names elsewhere in the list stay in.
        If file_list.Count > 0 AndAlso String.IsNullOrEmpty(file_list(file_list.Count - 1)) Then
            file_list.RemoveAt(file_list.Count - 1)
        End If

        Return file_list

    End Function


    ''' <summary>
    ''' Downloads one result file. sURI_FilePath already ends in "/", so sFileName is a bare name
    ''' relative to the results folder. Returns Nothing when the command socket is not connected.
    ''' </summary>
    Function GetFileDataForKomeKantei(sFileName As String) As Byte()

        If mClient.Connected Then
            Return Class_LAN.Communication_GetDataFile(sURI_FilePath & sFileName)
        End If

        Return Nothing
    End Function

    ''' <summary>
    ''' sFileName is appended straight after the database URI with no separator added, so the caller
    ''' supplies any leading "/" or subfolder path itself. Returns Nothing when not connected.
    ''' </summary>
    Function GetFileDataForKokuryu(sFileName As String) As Byte()

        If mClient.Connected Then
            Return Class_LAN.Communication_GetDataFile(sURI_Database & sFileName)
        End If

        Return Nothing
    End Function


#End Region


#Region "Function"

    ''' <summary>
    ''' Converts seconds since the Unix epoch by adding them to 1970-01-01 09:00, so the result is
    ''' the epoch time shifted by nine hours while its Kind stays Utc. Example: 0 gives 1970-01-01
    ''' 09:00 and 86400 gives 1970-01-02 09:00.
    ''' </summary>
    Function GetUnixEpochToJST(epochTimeSec As Long) As Date

        ' Assigning the function name has no effect on the result, because the Return below always
        ' supplies the value.
        GetUnixEpochToJST = Nothing

        Dim jst As New Date(1970, 1, 1, 9, 0, 0, DateTimeKind.Utc)
        jst = jst.AddSeconds(epochTimeSec)

        Return jst

    End Function

    ''' <summary>
    ''' Turns a day number into a Date by subtracting 1721425.5 and multiplying by TicksPerDay.
    ''' 864000000000 is 24 × 60 × 60 seconds times 10,000,000 ticks per second. Example: 1721426
    ''' gives 0.5 day, which is 432000000000 ticks, or noon on the first day Date can hold. The
    ''' result has Kind Unspecified.
    ''' </summary>
    Function GetJulianDayToJST(julianDay As Long) As Date

        Dim TicksPerDay As Long = 864000000000

        Dim baseJulianDay As Double = 1721425.5
        Dim base1970 As Double = 2400000.5

        ' The day difference is a Double, so fractional days become ticks and CLng rounds the
        ' product to a whole tick count. A day number below the base value gives negative ticks,
        ' and the Date constructor rejects those.
        Return New Date(CLng((julianDay - baseJulianDay) * TicksPerDay))

    End Function

    ''' <summary>
    ''' 結果ファイルの解析を行います。
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function Analyze_Result(ByRef buf() As Byte, ByRef dic As Class_Dictionary, ByVal sUUID As String) As Boolean

        ' A single Try covers the whole decode. Any exception is logged and the method returns
        ' False, leaving whatever keys were already added in dic. The buffer must reach past
        ' offset 0x1240, and about 0x1248 bytes when the date fields there are set, or the index
        ' reads fail into this catch.
        Try

            ' Index 2507 is decimal (0x9CB). A value of 7 sets both averaging counts to 1, and any
            ' other value sets both to the byte mod 10. Example: 0x23 (35) gives 5 for both.
            If buf(2507) = CByte(&H7UL) Then
                m_nCurMeasAvg = 1
                m_nCurMeasAll = 1
            Else
                m_nCurMeasAvg = CInt(buf(2507)) Mod 10
                m_nCurMeasAll = CInt(buf(2507)) Mod 10
            End If

            ' The low two bits of byte 0x0D give 0 to 3 runs. Example: 0x0E gives 2. The moisture
            ' section below reads one per-run block for each counted run.
            mKomeKanteiCount = buf(&HD) And &H3

            dic.Add("総平均回数", m_nCurMeasAll.ToString)
            dic.Add("現平均回数", m_nCurMeasAvg.ToString)

            ' The ByteToInt* helpers are called with False, the non-swapped path (see ByteToInt64
            ' below). Format "00000000" pads to eight digits, so 1234 becomes "00001234".
            dic.Add("機体番号", Format(ByteToInt32(buf, &H9B0, False), "00000000"))
            dic.Add("受付番号", Format(ByteToInt32(buf, &H9AC, False), "00000000"))
            ' The receipt code is read only when the measuring form's checkbox is ticked, so this
            ' decode depends on that form's current state.
            If frmMainSokutei.chkCode.Checked Then
                dic.Add("受付コード", ByteToInt64(buf, &H9B8, False).ToString)
            End If
            ' Written only when the first byte of the year field is non-zero. The year is an Int16
            ' at 0x9C0, followed by single bytes for month, day, hour, minute and second. None of
            ' them is zero-padded, so a minute of 5 prints as "5".
            If buf(&H9C0) <> CByte(&H0UL) Then
                dic.Add("測定日付", String.Format("{0}/{1}/{2} {3}:{4}:{5}",
                                      ByteToInt16(buf, &H9C0, False),
                                      buf(&H9C2),
                                      buf(&H9C3),
                                      buf(&H9C4),
                                      buf(&H9C5),
                                      buf(&H9C6)))
            End If

            ' Int16 values are taken from offsets in the 0x9xx range, while the 米鑑定_ fields
            ' further down come from the block at the start of the buffer.
            dic.Add("測定粒数", ByteToInt16(buf, &H9CC, False).ToString)
            ' The rice type is the low two bits of byte 0x10, giving "0" to "3". Only "1" and "2"
            ' get classification keys below, and Data_Save writes only those two types. The
            ' 米鑑定_機体番号 key reads the same Int32 at 0x10 shifted right by 2. Example: raw 25 gives
            ' type 1 and number 6.
            dic.Add("米の種類", (buf(&H10) And CByte(&H3UL)).ToString)
            dic.Add("検量線番号", buf(&H9C8).ToString)
            dic.Add("検査機フラグ", buf(&H9CA).ToString)
            dic.Add("農検モード", buf(&H9C9).ToString)
            dic.Add("表示項目", buf(&H9CA).ToString)
            ' The flag becomes the text "True" for any non-zero byte at 0x9AB, not only for 1.
            dic.Add("画像圧縮フラグ", CStr(IIf(buf(&H9AB) = 0, "False", "True")))

            ' This key is always "True"; no buffer byte is read for it.
            dic.Add("胴割測定有無", "True")

            If buf(&H0) <> CByte(&H0UL) Then
                ' The 8-byte value is divided by 1000 with "/", which yields a Double, and CType
                ' to Long rounds to the nearest even number rather than truncating. Example: 1500
                ' gives 1.5, which becomes 2 seconds.
                dic.Add("米鑑定_測定日付", GetUnixEpochToJST(CType(ByteToInt64(buf, &H0, False) / 1000, Long)).ToString("yyyy/MM/dd HH:mm:ss"))
            End If

            ' The receipt number is an unsigned 16-bit value padded to five digits, so 42 becomes
            ' "00042". Data_Save parses it back with CLng.
            dic.Add("米鑑定_受付番号", Format(ByteToUInt16(buf, &H8, False), "00000"))
            dic.Add("米鑑定_機体番号", (ByteToInt32(buf, &H10, False) >> 2).ToString)

            If buf(&H1238) <> CByte(&H0UL) Then
                ' Both check dates at 0x1238 and 0x1240 are 8-byte day numbers converted by
                ' GetJulianDayToJST, and each is skipped when its first byte is zero. This one
                ' uses the default ToString, while the one below is formatted as yyyy/MM/dd.
                dic.Add("米鑑定_精度確認日", GetJulianDayToJST(ByteToInt64(buf, &H1238, False)).ToString)
            End If
            dic.Add("米鑑定_UUID", sUUID)
            ' Fixed value that Data_Save copies into the main table's 使用ユニット種別 column.
            dic.Add("使用ユニット種別", "1")

            If buf(&H1240) <> CByte(&H0UL) Then
                dic.Add("精度確認日", GetJulianDayToJST(ByteToInt64(buf, &H1240, False)).ToString("yyyy/MM/dd"))
            End If

            dic.Add("米鑑定回数", mKomeKanteiCount.ToString)
            dic.Add("メーカー", "サタケ")
            dic.Add("米鑑定_型式", "RTQI1000A")
            dic.Add("型式", "RGQI100B")

            ' The type "1" classification blocks are contiguous 16-bit arrays. Weight ratios are
            ' at 0x9CE (7), 0x9F8 (6) and 0xA1C (13), grain ratios at 0x9DC (7), 0xA04 (6) and
            ' 0xA36 (13), and counts at 0x9EA (7), 0xA10 (6) and 0xA50 (13). The last block ends
            ' at 0xA6A, where the per-run data starts.
            Dim startPos As Integer
            If dic("米の種類") = "1" Then

                ' 加重平均
                startPos = &H9CE
                ' Ratios are stored times 100 and shown with one decimal place. Example: raw 8523
                ' becomes 85.23 and is formatted "85.2". A negative Int16 would show as a negative
                ' ratio.
                dic.Add("主整粒重比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                startPos += 2
                dic.Add("主着色粒重比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                startPos += 2
                dic.Add("主死米重比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                startPos += 2
                dic.Add("主胴割粒重比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                startPos += 2
                dic.Add("主砕粒重比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                startPos += 2
                dic.Add("主白未熟重比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                startPos += 2
                dic.Add("主その他重比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))

                ' 測定平均
                startPos = &H9CE
                ' startPos was reset to 0x9CE, so the seven 米鑑定_ values are the same numbers as
                ' the 主...重比 keys above, stored again under the names Data_Save reads.
                dic.Add("米鑑定_整粒", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                startPos += 2
                dic.Add("米鑑定_着色粒", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                startPos += 2
                dic.Add("米鑑定_死米", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                startPos += 2
                dic.Add("米鑑定_胴割粒", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                startPos += 2
                dic.Add("米鑑定_砕粒", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                startPos += 2
                dic.Add("米鑑定_白未熟粒", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                startPos += 2
                dic.Add("米鑑定_その他", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))

                ' 選別
                dic.Add("米鑑定_異種穀粒", frmMainSokutei.gccbKanteiUnitIshuKokuryu.SelectedIndex.ToString)
                ' These two selection values come from the form's combo boxes, not from the
                ' buffer. Data_Save converts them back with CInt, so they must hold an index.
                dic.Add("米鑑定_異物", frmMainSokutei.gccbKanteiUnitIbutsu.SelectedIndex.ToString)

                ' 加重平均
                startPos = &H9F8
                ' The six middle-class weight ratios start right after the three seven-value
                ' blocks (0x9CE + 3 × 14 = 0x9F8).
                dic.Add("中整粒重比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                startPos += 2
                dic.Add("中未熟粒重比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                startPos += 2
                dic.Add("中被害粒重比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                startPos += 2
                dic.Add("中死米重比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                startPos += 2
                dic.Add("中着色粒重比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                startPos += 2
                dic.Add("中胴割粒重比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))

                startPos = &HA1C
                ' The thirteen fine-class weight ratios follow the two six-value middle blocks
                ' (0x9F8 + 2 × 12 = 0xA1C).
                dic.Add("整粒重比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                startPos += 2
                dic.Add("乳白粒重比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                startPos += 2
                dic.Add("基部未熟粒重比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                startPos += 2
                dic.Add("背腹白粒重比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                startPos += 2
                dic.Add("青未熟粒重比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                startPos += 2
                dic.Add("その他未熟粒重比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                startPos += 2
                dic.Add("砕粒重比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                startPos += 2
                dic.Add("その他被害粒重比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                startPos += 2
                dic.Add("青死米重比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                startPos += 2
                dic.Add("白死米重比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                startPos += 2
                dic.Add("全面着色粒重比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                startPos += 2
                dic.Add("部分着色粒重比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                startPos += 2
                dic.Add("胴割粒重比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))

                ' 加重平均
                startPos = &H9DC
                ' The grain-count ratios at 0x9DC sit directly after the seven weight ratios and
                ' use the same /100 scaling.
                dic.Add("主整粒粒比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                startPos += 2
                dic.Add("主着色粒粒比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                startPos += 2
                dic.Add("主死米粒比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                startPos += 2
                dic.Add("主胴割粒粒比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                startPos += 2
                dic.Add("主砕粒粒比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                startPos += 2
                dic.Add("主白未熟粒比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                startPos += 2
                dic.Add("主その他粒比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))

                ' 中分類
                startPos = &HA04
                ' The middle-class grain ratios use the second six-value block (0xA04) for the
                ' same six categories as 0x9F8.
                dic.Add("中整粒粒比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                startPos += 2
                dic.Add("中未熟粒粒比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                startPos += 2
                dic.Add("中被害粒粒比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                startPos += 2
                dic.Add("中死米粒比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                startPos += 2
                dic.Add("中着色粒粒比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                startPos += 2
                dic.Add("中胴割粒粒比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))

                ' 細分類
                startPos = &HA36
                ' The fine grain ratios at 0xA36 lie 26 bytes after 0xA1C, one 13-value block.
                dic.Add("整粒粒比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                startPos += 2
                dic.Add("乳白粒粒比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                startPos += 2
                dic.Add("基部未熟粒粒比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                startPos += 2
                dic.Add("背腹白粒粒比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                startPos += 2
                dic.Add("青未熟粒粒比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                startPos += 2
                dic.Add("その他未熟粒粒比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                startPos += 2
                dic.Add("砕粒粒比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                startPos += 2
                dic.Add("その他被害粒粒比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                startPos += 2
                dic.Add("青死米粒比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                startPos += 2
                dic.Add("白死米粒比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                startPos += 2
                dic.Add("全面着色粒粒比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                startPos += 2
                dic.Add("部分着色粒粒比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                startPos += 2
                dic.Add("胴割粒粒比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))

                ' 加重平均
                startPos = &H9EA
                ' Counts are raw Int16 values written without scaling or a decimal place.
                dic.Add("主整粒", ByteToInt16(buf, startPos, False).ToString)
                startPos += 2
                dic.Add("主着色粒", ByteToInt16(buf, startPos, False).ToString)
                startPos += 2
                dic.Add("主死米", ByteToInt16(buf, startPos, False).ToString)
                startPos += 2
                dic.Add("主胴割粒", ByteToInt16(buf, startPos, False).ToString)
                startPos += 2
                dic.Add("主砕粒", ByteToInt16(buf, startPos, False).ToString)
                startPos += 2
                dic.Add("主白未熟", ByteToInt16(buf, startPos, False).ToString)
                startPos += 2
                dic.Add("主その他", ByteToInt16(buf, startPos, False).ToString)

                ' 中分類
                startPos = &HA10
                dic.Add("中整粒", ByteToInt16(buf, startPos, False).ToString)
                startPos += 2
                dic.Add("中未熟粒", ByteToInt16(buf, startPos, False).ToString)
                startPos += 2
                dic.Add("中被害粒", ByteToInt16(buf, startPos, False).ToString)
                startPos += 2
                dic.Add("中死米", ByteToInt16(buf, startPos, False).ToString)
                startPos += 2
                dic.Add("中着色粒", ByteToInt16(buf, startPos, False).ToString)
                startPos += 2
                dic.Add("中胴割粒", ByteToInt16(buf, startPos, False).ToString)

                ' 細分類
                startPos = &HA50
                ' The last fine-class count block ends at 0xA6A, which is where the per-run loop
                ' below begins reading.
                dic.Add("整粒", ByteToInt16(buf, startPos, False).ToString)
                startPos += 2
                dic.Add("乳白粒", ByteToInt16(buf, startPos, False).ToString)
                startPos += 2
                dic.Add("基部未熟粒", ByteToInt16(buf, startPos, False).ToString)
                startPos += 2
                dic.Add("背腹白粒", ByteToInt16(buf, startPos, False).ToString)
                startPos += 2
                dic.Add("青未熟粒", ByteToInt16(buf, startPos, False).ToString)
                startPos += 2
                dic.Add("その他未熟粒", ByteToInt16(buf, startPos, False).ToString)
                startPos += 2
                dic.Add("砕粒", ByteToInt16(buf, startPos, False).ToString)
                startPos += 2
                dic.Add("その他被害粒", ByteToInt16(buf, startPos, False).ToString)
                startPos += 2
                dic.Add("青死米", ByteToInt16(buf, startPos, False).ToString)
                startPos += 2
                dic.Add("白死米", ByteToInt16(buf, startPos, False).ToString)
                startPos += 2
                dic.Add("全面着色粒", ByteToInt16(buf, startPos, False).ToString)
                startPos += 2
                dic.Add("部分着色粒", ByteToInt16(buf, startPos, False).ToString)
                startPos += 2
                dic.Add("胴割粒", ByteToInt16(buf, startPos, False).ToString)

            End If

            ' Type "2" reuses the same offsets with different category names. There are six
            ' middle-class values per block and twelve fine-class values starting at the 13-slot
            ' positions, so each fine block's last slot is not read. No 異種穀粒 or 異物 selection keys
            ' are added, which matches the type "2" branch of Data_Save.
            If dic("米の種類") = "2" Then

                ' 中分類
                startPos = &H9F8
                dic.Add("中完全粒重比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                startPos += 2
                dic.Add("中粉状質粒重比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                startPos += 2
                dic.Add("中被害粒重比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                startPos += 2
                dic.Add("中着色粒重比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                startPos += 2
                dic.Add("中砕粒重比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                startPos += 2
                dic.Add("中異種異物重比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))

                ' 測定平均
                startPos = &H9F8
                ' This is the same 0x9F8 block again, stored under the 米鑑定_ names that Data_Save
                ' writes for type "2".
                dic.Add("米鑑定_完全粒", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                startPos += 2
                dic.Add("米鑑定_粉状質粒", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                startPos += 2
                dic.Add("米鑑定_被害粒", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                startPos += 2
                dic.Add("米鑑定_着色粒", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                startPos += 2
                dic.Add("米鑑定_砕粒", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                startPos += 2
                dic.Add("米鑑定_異種異物", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))

                ' 加重平均
                startPos = &HA1C
                ' The twelve fine-class weight ratios read from 0xA1C include 異種 and 異物 as
                ' separate entries, unlike the combined middle-class 異種異物 value.
                dic.Add("完全粒重比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                startPos += 2
                dic.Add("胴割粒重比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                startPos += 2
                dic.Add("全粉状質粒重比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                startPos += 2
                dic.Add("半粉状質粒重比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                startPos += 2
                dic.Add("背腹白粒重比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                startPos += 2
                dic.Add("損傷粒重比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                startPos += 2
                dic.Add("その他被害粒重比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                startPos += 2
                dic.Add("部分着色粒重比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                startPos += 2
                dic.Add("全面着色粒重比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                startPos += 2
                dic.Add("砕粒重比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                startPos += 2
                dic.Add("異種重比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                startPos += 2
                dic.Add("異物重比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))

                ' 中分類
                startPos = &HA04
                ' Middle grain ratios for type "2" come from 0xA04, the same block position as for
                ' type "1".
                dic.Add("中完全粒粒比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                startPos += 2
                dic.Add("中粉状質粒粒比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                startPos += 2
                dic.Add("中被害粒粒比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                startPos += 2
                dic.Add("中着色粒粒比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                startPos += 2
                dic.Add("中砕粒粒比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                startPos += 2
                dic.Add("中異種異物粒比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))

                ' 細分類
                startPos = &HA36
                dic.Add("完全粒粒比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                startPos += 2
                dic.Add("胴割粒粒比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                startPos += 2
                dic.Add("全粉状質粒粒比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                startPos += 2
                dic.Add("半粉状質粒粒比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                startPos += 2
                dic.Add("背腹白粒粒比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                startPos += 2
                dic.Add("損傷粒粒比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                startPos += 2
                dic.Add("その他被害粒粒比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                startPos += 2
                dic.Add("部分着色粒粒比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                startPos += 2
                dic.Add("全面着色粒粒比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                startPos += 2
                dic.Add("砕粒粒比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                startPos += 2
                dic.Add("異種粒比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                startPos += 2
                dic.Add("異物粒比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))

                ' 中分類
                startPos = &HA10
                ' Counts are again unscaled Int16 values taken from the 0xA10 and 0xA50 blocks.
                dic.Add("中完全粒", ByteToInt16(buf, startPos, False).ToString)
                startPos += 2
                dic.Add("中粉状質粒", ByteToInt16(buf, startPos, False).ToString)
                startPos += 2
                dic.Add("中被害粒", ByteToInt16(buf, startPos, False).ToString)
                startPos += 2
                dic.Add("中着色粒", ByteToInt16(buf, startPos, False).ToString)
                startPos += 2
                dic.Add("中砕粒", ByteToInt16(buf, startPos, False).ToString)
                startPos += 2
                dic.Add("中異種異物", ByteToInt16(buf, startPos, False).ToString)

                ' 細分類
                startPos = &HA50
                dic.Add("完全粒", ByteToInt16(buf, startPos, False).ToString)
                startPos += 2
                dic.Add("胴割粒", ByteToInt16(buf, startPos, False).ToString)
                startPos += 2
                dic.Add("全粉状質粒", ByteToInt16(buf, startPos, False).ToString)
                startPos += 2
                dic.Add("半粉状質粒", ByteToInt16(buf, startPos, False).ToString)
                startPos += 2
                dic.Add("背腹白粒", ByteToInt16(buf, startPos, False).ToString)
                startPos += 2
                dic.Add("損傷粒", ByteToInt16(buf, startPos, False).ToString)
                startPos += 2
                dic.Add("その他被害粒", ByteToInt16(buf, startPos, False).ToString)
                startPos += 2
                dic.Add("部分着色粒", ByteToInt16(buf, startPos, False).ToString)
                startPos += 2
                dic.Add("全面着色粒", ByteToInt16(buf, startPos, False).ToString)
                startPos += 2
                dic.Add("砕粒", ByteToInt16(buf, startPos, False).ToString)
                startPos += 2
                dic.Add("異種", ByteToInt16(buf, startPos, False).ToString)
                startPos += 2
                dic.Add("異物", ByteToInt16(buf, startPos, False).ToString)

            End If

            ' 白度情報
            startPos = &HAEE
            ' Each distribution block is 88 bytes: average (Int16), standard deviation (Int16),
            ' start (byte), width (byte), count (byte), one skipped byte, then 40 Int16 bins.
            ' Blocks follow every 0x58 bytes from 0xAEE. Whiteness divides its average by 10, so
            ' raw 412 becomes "41.20", while the other averages divide by 100.
            dic.Add("白度平均値", Format(ByteToInt16(buf, startPos, False) / 10, "#0.00"))
            startPos += 2
            dic.Add("白度標準偏差", Format(ByteToInt16(buf, startPos, False) / 100, "#0.00"))
            startPos += 2
            ' Start and width are single bytes scaled by 1/10. Example: 25 becomes "2.5".
            dic.Add("白度開始点", Format(buf(startPos) / 10, "#0.0"))
            startPos += 1
            dic.Add("白度幅", Format(buf(startPos) / 10, "#0.0"))
            startPos += 1
            dic.Add("白度個数", buf(startPos).ToString)
            Dim siratsuKosu As Integer = buf(startPos)
            ' This skips the count byte and one further byte, so the 40 bins start 8 bytes into
            ' the block.
            startPos += 1 + 1
            For i As Integer = 1 To 40
                ' Bin values are written as whole numbers with ".0" appended, unscaled. Example:
                ' raw 17 becomes "17.0".
                dic.Add("白度" & i, Format(CDbl(ByteToInt16(buf, startPos + (i - 1) * 2, False)), "#0.0"))
            Next

            ' 長さ情報
            startPos = &HB46
            ' The length block starts 0x58 after whiteness (0xAEE + 0x58 = 0xB46), and its average
            ' is scaled by 1/100.
            dic.Add("長さ平均値", Format(ByteToInt16(buf, startPos, False) / 100, "#0.00"))
            startPos += 2
            dic.Add("長さ標準偏差", Format(ByteToInt16(buf, startPos, False) / 100, "#0.00"))
            startPos += 2
            dic.Add("長さ開始点", Format(buf(startPos) / 10, "#0.0"))
            startPos += 1
            dic.Add("長さ幅", Format(buf(startPos) / 10, "#0.0"))
            startPos += 1
            dic.Add("長さ個数", buf(startPos).ToString)
            Dim naganoKosu As Integer = buf(startPos)
            startPos += 1 + 1
            For i As Integer = 1 To 40
                dic.Add("長さ" & i, Format(CDbl(ByteToInt16(buf, startPos + (i - 1) * 2, False)), "#0.0"))
            Next

            ' 幅
            startPos = &HB9E
            ' The width block is the next 88-byte block, at 0xB46 + 0x58 = 0xB9E, with the same
            ' layout.
            dic.Add("幅平均値", Format(ByteToInt16(buf, startPos, False) / 100, "#0.00"))
            startPos += 2
            dic.Add("幅標準偏差", Format(ByteToInt16(buf, startPos, False) / 100, "#0.00"))
            startPos += 2
            dic.Add("幅開始点", Format(buf(startPos) / 10, "#0.0"))
            startPos += 1
            dic.Add("幅幅", Format(buf(startPos) / 10, "#0.0"))
            startPos += 1
            dic.Add("幅個数", buf(startPos).ToString)
            Dim habaKosu As Integer = buf(startPos)
            startPos += 1 + 1
            For i As Integer = 1 To 40
                dic.Add("幅" & i, Format(CDbl(ByteToInt16(buf, startPos + (i - 1) * 2, False)), "#0.0"))
            Next

            ' 厚み
            startPos = &HBF6
            ' The thickness block is at 0xB9E + 0x58 = 0xBF6. The four blocks after it hold
            ' surface area, side area, volume and aspect ratio; only their first two values are
            ' read further down.
            dic.Add("厚み平均値", Format(ByteToInt16(buf, startPos, False) / 100, "#0.00"))
            startPos += 2
            dic.Add("厚み標準偏差", Format(ByteToInt16(buf, startPos, False) / 100, "#0.00"))
            startPos += 2
            dic.Add("厚み開始点", Format(buf(startPos) / 10, "#0.0"))
            startPos += 1
            dic.Add("厚み幅", Format(buf(startPos) / 10, "#0.0"))
            startPos += 1
            dic.Add("厚み個数", buf(startPos).ToString)
            Dim atsumiKosu As Integer = buf(startPos)
            startPos += 1 + 1
            For i As Integer = 1 To 40
                dic.Add("厚み" & i, Format(CDbl(ByteToInt16(buf, startPos + (i - 1) * 2, False)), "#0.0"))
            Next

            ' 整粒白度
            startPos = &HDAE
            ' The whole-grain (整粒) distributions repeat the same 88-byte layout from 0xDAE, again
            ' with whiteness scaled by 1/10 and the others by 1/100.
            dic.Add("整粒_白度平均値", Format(ByteToInt16(buf, startPos, False) / 10, "#0.00"))
            startPos += 2
            dic.Add("整粒_白度標準偏差", Format(ByteToInt16(buf, startPos, False) / 100, "#0.00").ToString)
            startPos += 2
            dic.Add("整粒_白度開始点", Format(buf(startPos) / 10, "#0.0").ToString)
            startPos += 1
            dic.Add("整粒_白度幅", Format(buf(startPos) / 10, "#0.0").ToString)
            startPos += 1
            dic.Add("整粒_白度個数", buf(startPos).ToString)
            Dim siratsuSeiryuKosu As Integer = buf(startPos)
            startPos += 1 + 1
            For i As Integer = 1 To 40
                dic.Add("整粒_白度" & i, Format(CDbl(ByteToInt16(buf, startPos + (i - 1) * 2, False)), "#0.0"))
            Next

            ' 整粒長さ
            startPos = &HE06
            dic.Add("整粒_長さ平均値", Format(ByteToInt16(buf, startPos, False) / 100, "#0.00").ToString)
            startPos += 2
            dic.Add("整粒_長さ標準偏差", Format(ByteToInt16(buf, startPos, False) / 100, "#0.00").ToString)
            startPos += 2
            dic.Add("整粒_長さ開始点", Format(buf(startPos) / 10, "#0.0").ToString)
            startPos += 1
            dic.Add("整粒_長さ幅", Format(buf(startPos) / 10, "#0.0").ToString)
            startPos += 1
            dic.Add("整粒_長さ個数", buf(startPos).ToString)
            Dim naganoSeiryuKosu As Integer = buf(startPos)
            startPos += 1 + 1
            For i As Integer = 1 To 40
                dic.Add("整粒_長さ" & i, Format(CDbl(ByteToInt16(buf, startPos + (i - 1) * 2, False)), "#0.0").ToString)
            Next

            ' 整粒幅
            startPos = &HE5E
            dic.Add("整粒_幅平均値", Format(ByteToInt16(buf, startPos, False) / 100, "#0.00").ToString)
            startPos += 2
            dic.Add("整粒_幅標準偏差", Format(ByteToInt16(buf, startPos, False) / 100, "#0.00").ToString)
            startPos += 2
            dic.Add("整粒_幅開始点", Format(buf(startPos) / 10, "#0.0").ToString)
            startPos += 1
            dic.Add("整粒_幅幅", Format(buf(startPos) / 10, "#0.0").ToString)
            startPos += 1
            dic.Add("整粒_幅個数", buf(startPos).ToString)
            Dim habaSeiryuKosu As Integer = buf(startPos)
            startPos += 1 + 1
            For i As Integer = 1 To 40
                dic.Add("整粒_幅" & i, Format(CDbl(ByteToInt16(buf, startPos + (i - 1) * 2, False)), "#0.0").ToString)
            Next

            ' 整粒厚
            startPos = &HEB6
            dic.Add("整粒_厚み平均値", Format(ByteToInt16(buf, startPos, False) / 100, "#0.00").ToString)
            startPos += 2
            dic.Add("整粒_厚み標準偏差", Format(ByteToInt16(buf, startPos, False) / 100, "#0.00").ToString)
            startPos += 2
            dic.Add("整粒_厚み開始点", Format(buf(startPos) / 10, "#0.0").ToString)
            startPos += 1
            dic.Add("整粒_厚み幅", Format(buf(startPos) / 10, "#0.0").ToString)
            startPos += 1
            dic.Add("整粒_厚み個数", buf(startPos).ToString)
            Dim atsumiSeiryuKosu As Integer = buf(startPos)
            startPos += 1 + 1
            For i As Integer = 1 To 40
                dic.Add("整粒_厚み" & i, Format(CDbl(ByteToInt16(buf, startPos + (i - 1) * 2, False)), "#0.0").ToString)
            Next
            ' Thickness keys 41 to 60 are always set to "0.0" without reading the buffer, so 60
            ' 整粒_厚み keys exist where the other distributions have 40.
            For i As Integer = 41 To 60
                dic.Add("整粒_厚み" & i, "0.0")
            Next

            ' 個別情報
            startPos = &HA6A
            ' The per-run blocks start at 0xA6A and are 44 bytes each, for three runs at 0xA6A,
            ' 0xA96 and 0xAC2. The last one ends at 0xAEE, where the whiteness block begins. All
            ' three runs are decoded whatever mKomeKanteiCount says.
            For kobetsuIdx As Integer = 1 To 3
                Dim kobetsu As String = String.Format("個別{0}_", kobetsuIdx)

                dic.Add(kobetsu & "測定粒数", ByteToInt16(buf, startPos, False).ToString)
                startPos += 2
                ' Type "1", type "2" and the fallthrough each advance startPos by the same 42
                ' bytes after the 2-byte grain count. Any edit to one branch's reads must keep
                ' that total, or later runs are read from the wrong offsets.
                If dic("米の種類") = "1" Then

                    ' 加重平均
                    dic.Add(kobetsu & "主整粒重比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                    startPos += 2
                    dic.Add(kobetsu & "主着色粒重比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                    startPos += 2
                    dic.Add(kobetsu & "主死米重比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                    startPos += 2
                    dic.Add(kobetsu & "主胴割粒重比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                    startPos += 2
                    dic.Add(kobetsu & "主砕粒重比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                    startPos += 2
                    dic.Add(kobetsu & "主白未熟重比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                    startPos += 2
                    dic.Add(kobetsu & "主その他重比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                    startPos += 2

                    ' 測定平均
                    startPos -= 14
                    ' Stepping back 14 bytes re-reads the seven weight ratios under the 米鑑定_
                    ' per-run keys. The net effect is one 14-byte group read twice.
                    dic.Add("米鑑定_" & kobetsu & "整粒", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                    startPos += 2
                    dic.Add("米鑑定_" & kobetsu & "着色粒", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                    startPos += 2
                    dic.Add("米鑑定_" & kobetsu & "死米", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                    startPos += 2
                    dic.Add("米鑑定_" & kobetsu & "胴割粒", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                    startPos += 2
                    dic.Add("米鑑定_" & kobetsu & "砕粒", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                    startPos += 2
                    dic.Add("米鑑定_" & kobetsu & "白未熟粒", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                    startPos += 2
                    dic.Add("米鑑定_" & kobetsu & "その他", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                    startPos += 2

                    ' 加重平均
                    dic.Add(kobetsu & "主整粒粒比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                    startPos += 2
                    dic.Add(kobetsu & "主着色粒粒比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                    startPos += 2
                    dic.Add(kobetsu & "主死米粒比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                    startPos += 2
                    dic.Add(kobetsu & "主胴割粒粒比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                    startPos += 2
                    dic.Add(kobetsu & "主砕粒粒比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                    startPos += 2
                    dic.Add(kobetsu & "主白未熟粒比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                    startPos += 2
                    dic.Add(kobetsu & "主その他粒比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                    startPos += 2

                    ' 中分類
                    dic.Add(kobetsu & "主整粒", ByteToInt16(buf, startPos, False).ToString)
                    startPos += 2
                    dic.Add(kobetsu & "主着色粒", ByteToInt16(buf, startPos, False).ToString)
                    startPos += 2
                    dic.Add(kobetsu & "主死米", ByteToInt16(buf, startPos, False).ToString)
                    startPos += 2
                    dic.Add(kobetsu & "主胴割粒", ByteToInt16(buf, startPos, False).ToString)
                    startPos += 2
                    dic.Add(kobetsu & "主砕粒", ByteToInt16(buf, startPos, False).ToString)
                    startPos += 2
                    dic.Add(kobetsu & "主白未熟", ByteToInt16(buf, startPos, False).ToString)
                    startPos += 2
                    dic.Add(kobetsu & "主その他", ByteToInt16(buf, startPos, False).ToString)
                    startPos += 2

                    ' 選別
                    dic.Add("米鑑定_" & kobetsu & "異種穀粒", frmMainSokutei.gccbKanteiUnitIshuKokuryu.SelectedIndex.ToString)
                    ' The per-run selection keys copy the same form values as the overall ones, so
                    ' all three runs get identical 異種穀粒 and 異物 indexes.
                    dic.Add("米鑑定_" & kobetsu & "異物", frmMainSokutei.gccbKanteiUnitIbutsu.SelectedIndex.ToString)

                ElseIf dic("米の種類") = "2" Then

                    ' 加重平均
                    dic.Add(kobetsu & "中完全粒重比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                    startPos += 2
                    dic.Add(kobetsu & "中粉状質粒重比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                    startPos += 2
                    dic.Add(kobetsu & "中被害粒重比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                    startPos += 2
                    dic.Add(kobetsu & "中着色粒重比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                    startPos += 2
                    dic.Add(kobetsu & "中砕粒重比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                    startPos += 2
                    dic.Add(kobetsu & "中異種異物重比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                    startPos += 2

                    ' 測定平均
                    startPos += 2
                    ' Together with the extra 2 bytes just skipped, subtracting 14 puts startPos
                    ' back on the first of the six weight ratios. For type "2" each group has
                    ' seven 2-byte slots, of which only the first six are read.
                    startPos -= 14
                    dic.Add("米鑑定_" & kobetsu & "完全粒", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                    startPos += 2
                    dic.Add("米鑑定_" & kobetsu & "粉状質粒", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                    startPos += 2
                    dic.Add("米鑑定_" & kobetsu & "被害粒", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                    startPos += 2
                    dic.Add("米鑑定_" & kobetsu & "着色粒", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                    startPos += 2
                    dic.Add("米鑑定_" & kobetsu & "砕粒", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                    startPos += 2
                    dic.Add("米鑑定_" & kobetsu & "異種異物", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                    startPos += 2

                    ' 加重平均
                    startPos += 2
                    ' The extra 2 bytes skip the unread seventh slot of the previous group, so
                    ' this starts on the grain-ratio group.
                    dic.Add(kobetsu & "中完全粒粒比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                    startPos += 2
                    dic.Add(kobetsu & "中粉状質粒粒比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                    startPos += 2
                    dic.Add(kobetsu & "中被害粒粒比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                    startPos += 2
                    dic.Add(kobetsu & "中着色粒粒比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                    startPos += 2
                    dic.Add(kobetsu & "中砕粒粒比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                    startPos += 2
                    dic.Add(kobetsu & "中異種異物粒比", Format(ByteToInt16(buf, startPos, False) / 100, "#0.0"))
                    startPos += 2

                    ' 中分類
                    startPos += 2
                    dic.Add(kobetsu & "中完全粒", ByteToInt16(buf, startPos, False).ToString)
                    startPos += 2
                    dic.Add(kobetsu & "中粉状質粒", ByteToInt16(buf, startPos, False).ToString)
                    startPos += 2
                    dic.Add(kobetsu & "中被害粒", ByteToInt16(buf, startPos, False).ToString)
                    startPos += 2
                    dic.Add(kobetsu & "中着色粒", ByteToInt16(buf, startPos, False).ToString)
                    startPos += 2
                    dic.Add(kobetsu & "中砕粒", ByteToInt16(buf, startPos, False).ToString)
                    startPos += 2
                    dic.Add(kobetsu & "中異種異物", ByteToInt16(buf, startPos, False).ToString)
                    startPos += 2
                    ' The final extra 2 bytes skip the seventh count slot, completing 44 bytes for
                    ' this run.
                    startPos += 2
                Else
                    ' &HE0E - &HDE4 is 0x2A, which is 42 bytes. Added to the 2-byte count already
                    ' consumed, this matches the 44-byte stride of the other branches, so for a
                    ' rice type other than 1 or 2 each run only gets its 測定粒数 key.
                    startPos += (&HE0E - &HDE4)
                    Continue For
                End If

            Next

            ' 測定完了
            startPos = &H1200
            ' Each byte from 0x1200 to 0x1212 holds four flags in bits 0 to 3 for the base file
            ' name and its 1, 2 and 3 variants. Example: a byte of 0x05 gives True, False, True
            ' and False.
            dic.Add("result.bin", CStr(IIf((buf(startPos) And &H1) <> 0, "True", "False")))
            dic.Add("result1.bin", CStr(IIf((buf(startPos) And &H2) <> 0, "True", "False")))
            dic.Add("result2.bin", CStr(IIf((buf(startPos) And &H4) <> 0, "True", "False")))
            dic.Add("result3.bin", CStr(IIf((buf(startPos) And &H8) <> 0, "True", "False")))
            startPos += 1 ' 0x1201

            ' 分光スペクトルデータ
            dic.Add("image.bin", CStr(IIf((buf(startPos) And &H1) <> 0, "True", "False")))
            dic.Add("image1.bin", CStr(IIf((buf(startPos) And &H2) <> 0, "True", "False")))
            dic.Add("image2.bin", CStr(IIf((buf(startPos) And &H4) <> 0, "True", "False")))
            dic.Add("image3.bin", CStr(IIf((buf(startPos) And &H8) <> 0, "True", "False")))
            startPos += 1 ' 0x1202

            ' 均平面画像
            dic.Add("front_reflect.jpg", CStr(IIf((buf(startPos) And &H1) <> 0, "True", "False")))
            dic.Add("front_reflect1.jpg", CStr(IIf((buf(startPos) And &H2) <> 0, "True", "False")))
            dic.Add("front_reflect2.jpg", CStr(IIf((buf(startPos) And &H4) <> 0, "True", "False")))
            dic.Add("front_reflect3.jpg", CStr(IIf((buf(startPos) And &H8) <> 0, "True", "False")))
            startPos += 1 ' 0x1203

            ' 均割れ画像
            dic.Add("front_crack.jpg", CStr(IIf((buf(startPos) And &H1) <> 0, "True", "False")))
            dic.Add("front_crack1.jpg", CStr(IIf((buf(startPos) And &H2) <> 0, "True", "False")))
            dic.Add("front_crack2.jpg", CStr(IIf((buf(startPos) And &H4) <> 0, "True", "False")))
            dic.Add("front_crack3.jpg", CStr(IIf((buf(startPos) And &H8) <> 0, "True", "False")))
            startPos += 1 ' 0x1204

            ' 透過画像
            dic.Add("front_trans.jpg", CStr(IIf((buf(startPos) And &H1) <> 0, "True", "False")))
            dic.Add("front_trans1.jpg", CStr(IIf((buf(startPos) And &H2) <> 0, "True", "False")))
            dic.Add("front_trans2.jpg", CStr(IIf((buf(startPos) And &H4) <> 0, "True", "False")))
            dic.Add("front_trans3.jpg", CStr(IIf((buf(startPos) And &H8) <> 0, "True", "False")))
            startPos += 1 ' 0x1205

            ' 背面画像
            dic.Add("rear.jpg", CStr(IIf((buf(startPos) And &H1) <> 0, "True", "False")))
            dic.Add("rear1.jpg", CStr(IIf((buf(startPos) And &H2) <> 0, "True", "False")))
            dic.Add("rear2.jpg", CStr(IIf((buf(startPos) And &H4) <> 0, "True", "False")))
            dic.Add("rear3.jpg", CStr(IIf((buf(startPos) And &H8) <> 0, "True", "False")))
            startPos += 1 ' 0x1206

            ' 側面画像
            dic.Add("side.jpg", CStr(IIf((buf(startPos) And &H1) <> 0, "True", "False")))
            dic.Add("side1.jpg", CStr(IIf((buf(startPos) And &H2) <> 0, "True", "False")))
            dic.Add("side2.jpg", CStr(IIf((buf(startPos) And &H4) <> 0, "True", "False")))
            dic.Add("side3.jpg", CStr(IIf((buf(startPos) And &H8) <> 0, "True", "False")))
            startPos += 1 ' 0x1207

            ' ランダム展開
            dic.Add("cartonReflectImageBlack.jpg", CStr(IIf((buf(startPos) And &H1) <> 0, "True", "False")))
            ' The remaining bytes up to 0x1212 follow the same bit pattern, one byte per file
            ' family.
            dic.Add("cartonReflectImageBlack1.jpg", CStr(IIf((buf(startPos) And &H2) <> 0, "True", "False")))
            dic.Add("cartonReflectImageBlack2.jpg", CStr(IIf((buf(startPos) And &H4) <> 0, "True", "False")))
            dic.Add("cartonReflectImageBlack3.jpg", CStr(IIf((buf(startPos) And &H8) <> 0, "True", "False")))
            startPos += 1 ' 0x1208

            dic.Add("cartonReflectImageBlue.jpg", CStr(IIf((buf(startPos) And &H1) <> 0, "True", "False")))
            dic.Add("cartonReflectImageBlue1.jpg", CStr(IIf((buf(startPos) And &H2) <> 0, "True", "False")))
            dic.Add("cartonReflectImageBlue2.jpg", CStr(IIf((buf(startPos) And &H4) <> 0, "True", "False")))
            dic.Add("cartonReflectImageBlue3.jpg", CStr(IIf((buf(startPos) And &H8) <> 0, "True", "False")))
            startPos += 1 ' 0x1209

            dic.Add("cartonReflectImageWhite.jpg", CStr(IIf((buf(startPos) And &H1) <> 0, "True", "False")))
            dic.Add("cartonReflectImageWhite1.jpg", CStr(IIf((buf(startPos) And &H2) <> 0, "True", "False")))
            dic.Add("cartonReflectImageWhite2.jpg", CStr(IIf((buf(startPos) And &H4) <> 0, "True", "False")))
            dic.Add("cartonReflectImageWhite3.jpg", CStr(IIf((buf(startPos) And &H8) <> 0, "True", "False")))
            startPos += 1 ' 0x120A

            dic.Add("cartonCrackImageBlack.jpg", CStr(IIf((buf(startPos) And &H1) <> 0, "True", "False")))
            dic.Add("cartonCrackImageBlack1.jpg", CStr(IIf((buf(startPos) And &H2) <> 0, "True", "False")))
            dic.Add("cartonCrackImageBlack2.jpg", CStr(IIf((buf(startPos) And &H4) <> 0, "True", "False")))
            dic.Add("cartonCrackImageBlack3.jpg", CStr(IIf((buf(startPos) And &H8) <> 0, "True", "False")))
            startPos += 1 ' 0x120B

            dic.Add("cartonCrackImageBlue.jpg", CStr(IIf((buf(startPos) And &H1) <> 0, "True", "False")))
            dic.Add("cartonCrackImageBlue1.jpg", CStr(IIf((buf(startPos) And &H2) <> 0, "True", "False")))
            dic.Add("cartonCrackImageBlue2.jpg", CStr(IIf((buf(startPos) And &H4) <> 0, "True", "False")))
            dic.Add("cartonCrackImageBlue3.jpg", CStr(IIf((buf(startPos) And &H8) <> 0, "True", "False")))
            startPos += 1 ' 0x120C

            dic.Add("cartonCrackImageWhite.jpg", CStr(IIf((buf(startPos) And &H1) <> 0, "True", "False")))
            dic.Add("cartonCrackImageWhite1.jpg", CStr(IIf((buf(startPos) And &H2) <> 0, "True", "False")))
            dic.Add("cartonCrackImageWhite2.jpg", CStr(IIf((buf(startPos) And &H4) <> 0, "True", "False")))
            dic.Add("cartonCrackImageWhite3.jpg", CStr(IIf((buf(startPos) And &H8) <> 0, "True", "False")))
            startPos += 1 ' 0x120D

            dic.Add("cartonTransImageBlack.jpg", CStr(IIf((buf(startPos) And &H1) <> 0, "True", "False")))
            dic.Add("cartonTransImageBlack1.jpg", CStr(IIf((buf(startPos) And &H2) <> 0, "True", "False")))
            dic.Add("cartonTransImageBlack2.jpg", CStr(IIf((buf(startPos) And &H4) <> 0, "True", "False")))
            dic.Add("cartonTransImageBlack3.jpg", CStr(IIf((buf(startPos) And &H8) <> 0, "True", "False")))
            startPos += 1 ' 0x120E

            dic.Add("cartonTransImageBlue.jpg", CStr(IIf((buf(startPos) And &H1) <> 0, "True", "False")))
            dic.Add("cartonTransImageBlue1.jpg", CStr(IIf((buf(startPos) And &H2) <> 0, "True", "False")))
            dic.Add("cartonTransImageBlue2.jpg", CStr(IIf((buf(startPos) And &H4) <> 0, "True", "False")))
            dic.Add("cartonTransImageBlue3.jpg", CStr(IIf((buf(startPos) And &H8) <> 0, "True", "False")))
            startPos += 1 ' 0x120F

            dic.Add("cartonTransImageWhite.jpg", CStr(IIf((buf(startPos) And &H1) <> 0, "True", "False")))
            dic.Add("cartonTransImageWhite1.jpg", CStr(IIf((buf(startPos) And &H2) <> 0, "True", "False")))
            dic.Add("cartonTransImageWhite2.jpg", CStr(IIf((buf(startPos) And &H4) <> 0, "True", "False")))
            dic.Add("cartonTransImageWhite3.jpg", CStr(IIf((buf(startPos) And &H8) <> 0, "True", "False")))
            startPos += 1 ' 0x1210

            dic.Add("cartonRearImageBlack.jpg", CStr(IIf((buf(startPos) And &H1) <> 0, "True", "False")))
            dic.Add("cartonRearImageBlack1.jpg", CStr(IIf((buf(startPos) And &H2) <> 0, "True", "False")))
            dic.Add("cartonRearImageBlack2.jpg", CStr(IIf((buf(startPos) And &H4) <> 0, "True", "False")))
            dic.Add("cartonRearImageBlack3.jpg", CStr(IIf((buf(startPos) And &H8) <> 0, "True", "False")))
            startPos += 1 ' 0x1211

            dic.Add("cartonRearImageBlue.jpg", CStr(IIf((buf(startPos) And &H1) <> 0, "True", "False")))
            dic.Add("cartonRearImageBlue1.jpg", CStr(IIf((buf(startPos) And &H2) <> 0, "True", "False")))
            dic.Add("cartonRearImageBlue2.jpg", CStr(IIf((buf(startPos) And &H4) <> 0, "True", "False")))
            dic.Add("cartonRearImageBlue3.jpg", CStr(IIf((buf(startPos) And &H8) <> 0, "True", "False")))
            startPos += 1 ' 0x1212

            dic.Add("cartonRearImageWhite.jpg", CStr(IIf((buf(startPos) And &H1) <> 0, "True", "False")))
            dic.Add("cartonRearImageWhite1.jpg", CStr(IIf((buf(startPos) And &H2) <> 0, "True", "False")))
            dic.Add("cartonRearImageWhite2.jpg", CStr(IIf((buf(startPos) And &H4) <> 0, "True", "False")))
            dic.Add("cartonRearImageWhite3.jpg", CStr(IIf((buf(startPos) And &H8) <> 0, "True", "False")))
            startPos += 1 ' 0x1213

            ' 水分
            Dim lMoiLow(100) As Double
            ' Bins 0 to 51 are used: bin 0 for values below 10.0, bin 51 for values above 20.0,
            ' and 0.2-wide bins in between. The arrays hold 101 entries, so later bins stay zero.
            Dim lMoiNor(100) As Double
            Dim lMoiTotal As Integer = 0
            ' Each counted run has a moisture block: the run value at 0x284, 0x4E4 or 0x744 (608
            ' bytes apart), followed 6 bytes later by 100 Int16 readings in tenths. The run value
            ' keeps only the low 10 bits. Example: raw 0x04D2 masks to 210, which becomes "21.00".
            If mKomeKanteiCount >= 1 Then
                startPos = &H284
                ' 個別1
                dic.Add("米鑑定_個別1_水分", Format((ByteToInt16(buf, startPos, False) And &H3FF) / 10, "#0.00"))
                startPos = &H28A
                For i As Integer = 0 To 99
                    Dim moi As Double = ByteToInt16(buf, startPos, False) / 10
                    ' Zero readings are treated as empty slots: they go into no bin and do not
                    ' count toward lMoiTotal.
                    If moi = 0 Then
                    ElseIf moi < 10.0 Then
                        lMoiLow(0) += 1
                        lMoiTotal += 1
                    ElseIf moi > 20.0 Then
                        lMoiLow(51) += 1
                        lMoiTotal += 1
                    Else
                        ' The bin is (moisture − 10) / 0.2 rounded by CInt. Example: raw 150 is
                        ' 15.0, and 5.0 / 0.2 gives bin 25. Exactly 20.0 gives bin 50, and exactly
                        ' 10.0 gives bin 0.
                        lMoiLow(CInt((moi - 10) / 0.2F)) += 1
                        lMoiTotal += 1
                    End If
                    startPos += 2
                Next
            End If

            If mKomeKanteiCount >= 2 Then
                startPos = &H4E4
                ' 個別2
                dic.Add("米鑑定_個別2_水分", Format((ByteToInt16(buf, startPos, False) And &H3FF) / 10, "#0.00"))
                startPos = &H4EA
                For i As Integer = 0 To 99
                    Dim moi As Double = ByteToInt16(buf, startPos, False) / 10
                    If moi = 0 Then
                    ElseIf moi < 10.0 Then
                        lMoiLow(0) += 1
                        lMoiTotal += 1
                    ElseIf moi > 20.0 Then
                        lMoiLow(51) += 1
                        lMoiTotal += 1
                    Else
                        lMoiLow(CInt((moi - 10) / 0.2F)) += 1
                        lMoiTotal += 1
                    End If
                    startPos += 2
                Next
            End If

            If mKomeKanteiCount >= 3 Then
                startPos = &H744
                ' 個別3
                dic.Add("米鑑定_個別3_水分", Format((ByteToInt16(buf, startPos, False) And &H3FF) / 10, "#0.00"))
                startPos = &H74A
                For i As Integer = 0 To 99
                    Dim moi As Double = ByteToInt16(buf, startPos, False) / 10
                    If moi = 0 Then
                    ElseIf moi < 10.0 Then
                        lMoiLow(0) += 1
                        lMoiTotal += 1
                    ElseIf moi > 20.0 Then
                        lMoiLow(51) += 1
                        lMoiTotal += 1
                    Else
                        lMoiLow(CInt((moi - 10) / 0.2F)) += 1
                        lMoiTotal += 1
                    End If
                    startPos += 2
                Next
            End If

            ' Failures in the moisture summary are logged only, so decoding continues with the
            ' volume-weight fields instead of making the whole method return False.
            Try

                ' 水分情報
                If lMoiTotal > 0 Then
                    ' Counts become percentages of all non-zero readings. Example: 30 of 300
                    ' readings in bin 25 gives 10.0. With no readings every entry stays 0.
                    For i As Integer = 0 To UBound(lMoiLow)
                        lMoiNor(i) = lMoiLow(i) / lMoiTotal * 100.0
                    Next
                End If

                startPos = &H24
                dic.Add("水分平均値", Format((ByteToInt16(buf, startPos, False) And &H3FF) / 10, "#0.00"))
                startPos += 2
                ' The standard deviation is the Int16 shifted right by 4, then divided by 100.
                ' Example: raw 800 shifts to 50 and becomes "0.50".
                dic.Add("水分標準偏差", Format(CShort(ByteToInt16(buf, startPos, False) >> 4) / 100, "#0.00"))
                startPos += 2
                ' The start and width strings match the binning constants above (10.0 start, 0.2
                ' step), so stored distribution data lines up with how it was built.
                dic.Add("水分開始点", "10.0")
                dic.Add("水分幅", "0.2")
                dic.Add("水分個数", "52") ' これはダミーデータ

                ' Writes 水分1 to 水分100 from bins 0 to 99. Only the first 52 can be non-zero;
                ' Data_Save stores 水分1 to 水分99.
                For i As Integer = 0 To 99
                    dic.Add("水分" & (i + 1), Format(lMoiNor(i), "#0.0"))
                Next

            Catch ex As Exception
                Console.WriteLine(ex.Message)
                Console.WriteLine(ex.StackTrace)
            End Try

            ' 容積重
            startPos = &H14
            ' Four Int32 values sit back to back at 0x14, 0x18, 0x1C and 0x20 (overall, then runs
            ' 1 to 3), each stored times 100 and rounded to a whole number. Example: 81234 becomes
            ' "812".
            dic.Add("米鑑定_容積重", Format(ByteToInt32(buf, startPos, False) / 100, "#0"))
            startPos += 4
            dic.Add("米鑑定_個別1_容積重", Format(ByteToInt32(buf, startPos, False) / 100, "#0"))
            startPos += 4
            dic.Add("米鑑定_個別2_容積重", Format(ByteToInt32(buf, startPos, False) / 100, "#0"))
            startPos += 4
            dic.Add("米鑑定_個別3_容積重", Format(ByteToInt32(buf, startPos, False) / 100, "#0"))

            startPos = &H24
            ' This is the same masked value at 0x24 as 水分平均値, stored under the key Data_Save uses
            ' for the 水分 column.
            dic.Add("米鑑定_水分", Format((ByteToInt16(buf, startPos, False) And &H3FF) / 10, "#0.00"))

            '表面積
            startPos = &HC4E
            ' The area, side-area, volume and aspect-ratio blocks sit at the 88-byte stride after
            ' thickness (0xC4E, 0xCA6, 0xCFE, 0xD56). Only their average and standard deviation,
            ' scaled by 1/100, are taken.
            dic.Add("表面積平均値", Format(ByteToInt16(buf, startPos, False) / 100, "#0.00"))
            startPos = startPos + 2
            dic.Add("表面積標準偏差", Format(ByteToInt16(buf, startPos, False) / 100, "#0.00"))

            '横面積
            startPos = &HCA6
            dic.Add("横面積平均値", Format(ByteToInt16(buf, startPos, False) / 100, "#0.00"))
            startPos = startPos + 2
            dic.Add("横面積標準偏差", Format(ByteToInt16(buf, startPos, False) / 100, "#0.00"))

            '推定体積
            startPos = &HCFE
            dic.Add("推定体積平均値", Format(ByteToInt16(buf, startPos, False) / 100, "#0.00"))
            startPos = startPos + 2
            dic.Add("推定体積標準偏差", Format(ByteToInt16(buf, startPos, False) / 100, "#0.00"))

            '縦横比
            startPos = &HD56
            dic.Add("縦横比平均値", Format(ByteToInt16(buf, startPos, False) / 100, "#0.00"))
            startPos = startPos + 2
            dic.Add("縦横比標準偏差", Format(ByteToInt16(buf, startPos, False) / 100, "#0.00"))

            '整粒表面積
            startPos = &HF0E
            ' The whole-grain versions follow the whole-grain thickness block at the same stride
            ' (0xF0E, 0xF66, 0xFBE, 0x1016).
            dic.Add("整粒_表面積平均値", Format(ByteToInt16(buf, startPos, False) / 100, "#0.00"))
            startPos = startPos + 2
            dic.Add("整粒_表面積標準偏差", Format(ByteToInt16(buf, startPos, False) / 100, "#0.00"))

            '整粒横面積
            startPos = &HF66
            dic.Add("整粒_横面積平均値", Format(ByteToInt16(buf, startPos, False) / 100, "#0.00"))
            startPos = startPos + 2
            dic.Add("整粒_横面積標準偏差", Format(ByteToInt16(buf, startPos, False) / 100, "#0.00"))

            '整粒推定体積
            startPos = &HFBE
            dic.Add("整粒_推定体積平均値", Format(ByteToInt16(buf, startPos, False) / 100, "#0.00"))
            startPos = startPos + 2
            dic.Add("整粒_推定体積標準偏差", Format(ByteToInt16(buf, startPos, False) / 100, "#0.00"))

            '整粒縦横比
            startPos = &H1016
            dic.Add("整粒_縦横比平均値", Format(ByteToInt16(buf, startPos, False) / 100, "#0.00"))
            startPos = startPos + 2
            dic.Add("整粒_縦横比標準偏差", Format(ByteToInt16(buf, startPos, False) / 100, "#0.00"))

            ' The flag is "True" only when bit 0 of byte 0x0C is set and the Int16 at 0x114C is
            ' zero. VB's And evaluates both sides here.
            If ((buf(&HC) And &H1) > 0) And ByteToInt16(buf, &H114C, False) = CByte(&H0UL) Then
                dic.Add("米鑑定_農検容積", "True")
            Else
                dic.Add("米鑑定_農検容積", "False")
            End If

            ' Same rule using bit 1 of byte 0x0C and the Int16 at 0x1160.
            If ((buf(&HC) And &H2) > 0) And ByteToInt16(buf, &H1160, False) = CByte(&H0UL) Then
                dic.Add("米鑑定_農検水分", "True")
            Else
                dic.Add("米鑑定_農検水分", "False")
            End If

        Catch ex As Exception
            Console.WriteLine(ex.Message)
            Console.WriteLine(ex.StackTrace)
            Return False
        End Try

        Return True

    End Function

    ''' <summary>
    ''' Writes the decoded values for the current sample. For nMode 1, 3 or 6 the base class save
    ''' runs first and a False from it stops here. The target tables depend on 米の種類: type "1" uses
    ''' the TDB_ tables on mCn4, type "2" uses the TDW_ tables on mCn2, and other types write
    ''' nothing further. Rows are selected by m_nSoftNo and m_nSampleNo.
    ''' </summary>
    Public Overloads Function Data_Save(ByRef dic As Class_Dictionary, ByVal nKaisu As Integer, ByVal nMode As Integer) As Boolean
        '測定データを保存するSQL文を発行する。
        ' *** 規程のデータを検体ごとのaccessファイルに保存するSQL文の発行
        Dim sSQL As String
        Dim rs As ADODB.Recordset = Nothing


        Try
            ' The base save receives -1 as its second argument. In other modes this method only
            ' updates the existing unit-specific rows.
            If nMode = 1 Or nMode = 3 Or nMode = 6 Then
                If Not MyBase.Data_Save(dic, -1) Then
                    Return False
                End If
            End If

            rs = New ADODB.Recordset

            If dic("米の種類") = "1" Then

                sSQL = String.Format("SELECT * FROM TDB_Main WHERE ソフトNo={0} AND サンプルNo={1};", m_nSoftNo, m_nSampleNo)
                ' The recordset is opened with a dynamic cursor and pessimistic locking, and the
                ' fields of its current record are then assigned. A row for this ソフトNo and サンプルNo
                ' must therefore already exist, or the field writes fail into the catch.
                rs.Open(sSQL, modS001.mCn4, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockPessimistic, ADODB.CommandTypeEnum.adCmdText)
                rs.Fields("使用ユニット種別").Value = dic("使用ユニット種別")
                ' The date columns are assigned only when the string is non-empty, so an unset
                ' date leaves the stored value unchanged.
                If dic("精度確認日") <> "" Then rs.Fields("精度確認日").Value = dic("精度確認日")
                rs.Fields("メーカー").Value = dic("メーカー")
                rs.Fields("型式").Value = dic("型式")
                rs.Update()
                rs.Close()

                '******
                '米鑑定
                '******
                sSQL = String.Format("SELECT * FROM TDB_米鑑定 WHERE ソフトNo={0} AND サンプルNo={1};", m_nSoftNo, m_nSampleNo)
                rs.Open(sSQL, modS001.mCn4, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockPessimistic, ADODB.CommandTypeEnum.adCmdText)

                '受付情報
                rs.Fields("受付番号").Value = CLng(dic("米鑑定_受付番号"))
                ' CLng on the line above turns the zero-padded receipt string back into a number.
                ' The measurement date is the formatted text from Analyze_Result, left to the
                ' database to convert.
                If dic("米鑑定_測定日付") <> "" Then rs.Fields("測定日付").Value = dic("米鑑定_測定日付")
                rs.Fields("機体番号").Value = dic("米鑑定_機体番号")
                If dic("米鑑定_精度確認日") <> "" Then rs.Fields("精度確認日").Value = dic("米鑑定_精度確認日")
                rs.Fields("UUID").Value = dic("米鑑定_UUID")
                rs.Fields("型式").Value = dic("米鑑定_型式")

                '容量,中,重複,異種
                rs.Fields("容積重").Value = StrToDbl(dic("米鑑定_容積重"))
                rs.Fields("水分").Value = StrToDbl(dic("米鑑定_水分"))
                rs.Fields("着色粒").Value = StrToDbl(dic("米鑑定_着色粒"))
                rs.Fields("死米").Value = StrToDbl(dic("米鑑定_死米"))
                rs.Fields("胴割粒").Value = StrToDbl(dic("米鑑定_胴割粒"))
                rs.Fields("砕粒").Value = StrToDbl(dic("米鑑定_砕粒"))
                rs.Fields("白未熟粒").Value = StrToDbl(dic("米鑑定_白未熟粒"))
                rs.Fields("整粒").Value = StrToDbl(dic("米鑑定_整粒"))
                rs.Fields("その他").Value = StrToDbl(dic("米鑑定_その他"))
                ' The selection values are the combo-box indexes Analyze_Result stored as text,
                ' converted back to integers here.
                rs.Fields("異種穀粒").Value = CInt(dic("米鑑定_異種穀粒"))
                rs.Fields("異物").Value = CInt(dic("米鑑定_異物"))

                '個別1
                rs.Fields("個別1_容積重").Value = StrToDbl(dic("米鑑定_個別1_容積重"))
                rs.Fields("個別1_水分").Value = StrToDbl(dic("米鑑定_個別1_水分"))
                rs.Fields("個別1_着色粒").Value = StrToDbl(dic("米鑑定_個別1_着色粒"))
                rs.Fields("個別1_死米").Value = StrToDbl(dic("米鑑定_個別1_死米"))
                rs.Fields("個別1_胴割粒").Value = StrToDbl(dic("米鑑定_個別1_胴割粒"))
                rs.Fields("個別1_砕粒").Value = StrToDbl(dic("米鑑定_個別1_砕粒"))
                rs.Fields("個別1_白未熟粒").Value = StrToDbl(dic("米鑑定_個別1_白未熟粒"))
                rs.Fields("個別1_整粒").Value = StrToDbl(dic("米鑑定_個別1_整粒"))
                rs.Fields("個別1_その他").Value = StrToDbl(dic("米鑑定_個別1_その他"))
                rs.Fields("個別1_異種穀粒").Value = CInt(dic("米鑑定_個別1_異種穀粒"))
                rs.Fields("個別1_異物").Value = CInt(dic("米鑑定_個別1_異物"))

                '個別2
                rs.Fields("個別2_容積重").Value = StrToDbl(dic("米鑑定_個別2_容積重"))
                rs.Fields("個別2_水分").Value = StrToDbl(dic("米鑑定_個別2_水分"))
                rs.Fields("個別2_着色粒").Value = StrToDbl(dic("米鑑定_個別2_着色粒"))
                rs.Fields("個別2_死米").Value = StrToDbl(dic("米鑑定_個別2_死米"))
                rs.Fields("個別2_胴割粒").Value = StrToDbl(dic("米鑑定_個別2_胴割粒"))
                rs.Fields("個別2_砕粒").Value = StrToDbl(dic("米鑑定_個別2_砕粒"))
                rs.Fields("個別2_白未熟粒").Value = StrToDbl(dic("米鑑定_個別2_白未熟粒"))
                rs.Fields("個別2_整粒").Value = StrToDbl(dic("米鑑定_個別2_整粒"))
                rs.Fields("個別2_その他").Value = StrToDbl(dic("米鑑定_個別2_その他"))
                rs.Fields("個別2_異種穀粒").Value = CInt(dic("米鑑定_個別2_異種穀粒"))
                rs.Fields("個別2_異物").Value = CInt(dic("米鑑定_個別2_異物"))

                '個別3
                rs.Fields("個別3_容積重").Value = StrToDbl(dic("米鑑定_個別3_容積重"))
                rs.Fields("個別3_水分").Value = StrToDbl(dic("米鑑定_個別3_水分"))
                rs.Fields("個別3_着色粒").Value = StrToDbl(dic("米鑑定_個別3_着色粒"))
                rs.Fields("個別3_死米").Value = StrToDbl(dic("米鑑定_個別3_死米"))
                rs.Fields("個別3_胴割粒").Value = StrToDbl(dic("米鑑定_個別3_胴割粒"))
                rs.Fields("個別3_砕粒").Value = StrToDbl(dic("米鑑定_個別3_砕粒"))
                rs.Fields("個別3_白未熟粒").Value = StrToDbl(dic("米鑑定_個別3_白未熟粒"))
                rs.Fields("個別3_整粒").Value = StrToDbl(dic("米鑑定_個別3_整粒"))
                rs.Fields("個別3_その他").Value = StrToDbl(dic("米鑑定_個別3_その他"))
                rs.Fields("個別3_異種穀粒").Value = CInt(dic("米鑑定_個別3_異種穀粒"))
                rs.Fields("個別3_異物").Value = CInt(dic("米鑑定_個別3_異物"))

                '総合結果
                rs.Fields("表面積平均値").Value = StrToDbl(dic("表面積平均値"))
                rs.Fields("横面積平均値").Value = StrToDbl(dic("横面積平均値"))
                rs.Fields("推定体積平均値").Value = StrToDbl(dic("推定体積平均値"))
                rs.Fields("縦横比平均値").Value = StrToDbl(dic("縦横比平均値"))
                rs.Fields("表面積標準偏差").Value = StrToDbl(dic("表面積標準偏差"))
                rs.Fields("横面積標準偏差").Value = StrToDbl(dic("横面積標準偏差"))
                rs.Fields("推定体積標準偏差").Value = StrToDbl(dic("推定体積標準偏差"))
                rs.Fields("縦横比標準偏差").Value = StrToDbl(dic("縦横比標準偏差"))

                ' 整粒 
                rs.Fields("整粒表面積平均値").Value = StrToDbl(dic("整粒_表面積平均値"))
                rs.Fields("整粒横面積平均値").Value = StrToDbl(dic("整粒_横面積平均値"))
                rs.Fields("整粒推定体積平均値").Value = StrToDbl(dic("整粒_推定体積平均値"))
                rs.Fields("整粒縦横比平均値").Value = StrToDbl(dic("整粒_縦横比平均値"))
                rs.Fields("整粒表面積標準偏差").Value = StrToDbl(dic("整粒_表面積標準偏差"))
                rs.Fields("整粒横面積標準偏差").Value = StrToDbl(dic("整粒_横面積標準偏差"))
                rs.Fields("整粒推定体積標準偏差").Value = StrToDbl(dic("整粒_推定体積標準偏差"))
                rs.Fields("整粒縦横比標準偏差").Value = StrToDbl(dic("整粒_縦横比標準偏差"))

                ' The text flags from Analyze_Result are turned back into Booleans. Any value
                ' other than "True" is stored as False.
                rs.Fields("農検容積").Value = IIf(dic("米鑑定_農検容積") = "True", True, False)
                rs.Fields("農検水分").Value = IIf(dic("米鑑定_農検水分") = "True", True, False)
                rs.Update()
                rs.Close()

                '*********
                '水分分布
                '*********
                sSQL = String.Format("SELECT * FROM TDB_水分分布 WHERE ソフトNo={0} AND サンプルNo={1};", m_nSoftNo, m_nSampleNo)
                rs.Open(sSQL, modS001.mCn4, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockPessimistic, ADODB.CommandTypeEnum.adCmdText)
                rs.Fields("水分開始点").Value = StrToDbl(dic("水分開始点"))
                rs.Fields("水分幅").Value = StrToDbl(dic("水分幅"))
                rs.Fields("水分個数").Value = StrToDbl(dic("水分個数"))
                rs.Fields("水分平均値").Value = StrToDbl(dic("水分平均値"))
                rs.Fields("水分標準偏差").Value = StrToDbl(dic("水分標準偏差"))

                ' Only 水分1 to 水分99 are written; the 水分100 key built by Analyze_Result is not
                ' stored.
                For i As Integer = 1 To 99
                    rs.Fields("水分" & CStr(i)).Value = StrToDbl(dic("水分" & CStr(i)))
                Next i
                rs.Update()
                rs.Close()
            End If

            If dic("米の種類") = "2" Then

                ' Type "2" repeats the same three-table sequence on mCn2 with the TDW_ tables. It
                ' uses the type-2 categories and has no 異種穀粒 or 異物 index columns.
                sSQL = String.Format("SELECT * FROM TDW_Main WHERE ソフトNo={0} AND サンプルNo={1};", m_nSoftNo, m_nSampleNo)
                rs.Open(sSQL, modS001.mCn2, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockPessimistic, ADODB.CommandTypeEnum.adCmdText)
                rs.Fields("使用ユニット種別").Value = dic("使用ユニット種別")
                If dic("精度確認日") <> "" Then rs.Fields("精度確認日").Value = dic("精度確認日")
                rs.Fields("メーカー").Value = dic("メーカー")
                rs.Fields("型式").Value = dic("型式")
                rs.Update()
                rs.Close()

                '******
                '米鑑定
                '******
                sSQL = String.Format("SELECT * FROM TDW_米鑑定 WHERE ソフトNo={0} AND サンプルNo={1};", m_nSoftNo, m_nSampleNo)
                rs.Open(sSQL, modS001.mCn2, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockPessimistic, ADODB.CommandTypeEnum.adCmdText)

                '受付情報
                rs.Fields("受付番号").Value = CLng(dic("米鑑定_受付番号"))
                If dic("米鑑定_測定日付") <> "" Then rs.Fields("測定日付").Value = dic("米鑑定_測定日付")
                rs.Fields("機体番号").Value = dic("米鑑定_機体番号")
                If dic("米鑑定_精度確認日") <> "" Then rs.Fields("精度確認日").Value = dic("米鑑定_精度確認日")
                rs.Fields("UUID").Value = dic("米鑑定_UUID")
                rs.Fields("型式").Value = dic("米鑑定_型式")

                '容量,中,重複,異種
                rs.Fields("容積重").Value = StrToDbl(dic("米鑑定_容積重"))
                rs.Fields("水分").Value = StrToDbl(dic("米鑑定_水分"))
                rs.Fields("着色粒").Value = StrToDbl(dic("米鑑定_着色粒"))
                rs.Fields("被害粒").Value = StrToDbl(dic("米鑑定_被害粒"))
                rs.Fields("砕粒").Value = StrToDbl(dic("米鑑定_砕粒"))
                rs.Fields("粉状質粒").Value = StrToDbl(dic("米鑑定_粉状質粒"))
                rs.Fields("完全粒").Value = StrToDbl(dic("米鑑定_完全粒"))
                rs.Fields("異種異物").Value = StrToDbl(dic("米鑑定_異種異物"))

                '個別1
                rs.Fields("個別1_容積重").Value = StrToDbl(dic("米鑑定_個別1_容積重"))
                rs.Fields("個別1_水分").Value = StrToDbl(dic("米鑑定_個別1_水分"))
                rs.Fields("個別1_着色粒").Value = StrToDbl(dic("米鑑定_個別1_着色粒"))
                rs.Fields("個別1_被害粒").Value = StrToDbl(dic("米鑑定_個別1_被害粒"))
                rs.Fields("個別1_砕粒").Value = StrToDbl(dic("米鑑定_個別1_砕粒"))
                rs.Fields("個別1_粉状質粒").Value = StrToDbl(dic("米鑑定_個別1_粉状質粒"))
                rs.Fields("個別1_完全粒").Value = StrToDbl(dic("米鑑定_個別1_完全粒"))
                rs.Fields("個別1_異種異物").Value = StrToDbl(dic("米鑑定_個別1_異種異物"))

                '個別2
                rs.Fields("個別2_容積重").Value = StrToDbl(dic("米鑑定_個別2_容積重"))
                rs.Fields("個別2_水分").Value = StrToDbl(dic("米鑑定_個別2_水分"))
                rs.Fields("個別2_着色粒").Value = StrToDbl(dic("米鑑定_個別2_着色粒"))
                rs.Fields("個別2_被害粒").Value = StrToDbl(dic("米鑑定_個別2_被害粒"))
                rs.Fields("個別2_砕粒").Value = StrToDbl(dic("米鑑定_個別2_砕粒"))
                rs.Fields("個別2_粉状質粒").Value = StrToDbl(dic("米鑑定_個別2_粉状質粒"))
                rs.Fields("個別2_完全粒").Value = StrToDbl(dic("米鑑定_個別2_完全粒"))
                rs.Fields("個別2_異種異物").Value = StrToDbl(dic("米鑑定_個別2_異種異物"))

                '個別3
                rs.Fields("個別3_容積重").Value = StrToDbl(dic("米鑑定_個別3_容積重"))
                rs.Fields("個別3_水分").Value = StrToDbl(dic("米鑑定_個別3_水分"))
                rs.Fields("個別3_着色粒").Value = StrToDbl(dic("米鑑定_個別3_着色粒"))
                rs.Fields("個別3_被害粒").Value = StrToDbl(dic("米鑑定_個別3_被害粒"))
                rs.Fields("個別3_砕粒").Value = StrToDbl(dic("米鑑定_個別3_砕粒"))
                rs.Fields("個別3_粉状質粒").Value = StrToDbl(dic("米鑑定_個別3_粉状質粒"))
                rs.Fields("個別3_完全粒").Value = StrToDbl(dic("米鑑定_個別3_完全粒"))
                rs.Fields("個別3_異種異物").Value = StrToDbl(dic("米鑑定_個別3_異種異物"))

                ' 総合結果
                rs.Fields("表面積平均値").Value = StrToDbl(dic("表面積平均値"))
                rs.Fields("横面積平均値").Value = StrToDbl(dic("横面積平均値"))
                rs.Fields("推定体積平均値").Value = StrToDbl(dic("推定体積平均値"))
                rs.Fields("縦横比平均値").Value = StrToDbl(dic("縦横比平均値"))
                rs.Fields("表面積標準偏差").Value = StrToDbl(dic("表面積標準偏差"))
                rs.Fields("横面積標準偏差").Value = StrToDbl(dic("横面積標準偏差"))
                rs.Fields("推定体積標準偏差").Value = StrToDbl(dic("推定体積標準偏差"))
                rs.Fields("縦横比標準偏差").Value = StrToDbl(dic("縦横比標準偏差"))

                ' 整粒
                rs.Fields("整粒表面積平均値").Value = StrToDbl(dic("整粒_表面積平均値"))
                rs.Fields("整粒横面積平均値").Value = StrToDbl(dic("整粒_横面積平均値"))
                rs.Fields("整粒推定体積平均値").Value = StrToDbl(dic("整粒_推定体積平均値"))
                rs.Fields("整粒縦横比平均値").Value = StrToDbl(dic("整粒_縦横比平均値"))
                rs.Fields("整粒表面積標準偏差").Value = StrToDbl(dic("整粒_表面積標準偏差"))
                rs.Fields("整粒横面積標準偏差").Value = StrToDbl(dic("整粒_横面積標準偏差"))
                rs.Fields("整粒推定体積標準偏差").Value = StrToDbl(dic("整粒_推定体積標準偏差"))
                rs.Fields("整粒縦横比標準偏差").Value = StrToDbl(dic("整粒_縦横比標準偏差"))

                rs.Fields("農検容積").Value = IIf(dic("米鑑定_農検容積") = "True", True, False)
                rs.Fields("農検水分").Value = IIf(dic("米鑑定_農検水分") = "True", True, False)
                rs.Update()
                rs.Close()

                '*********
                '水分分布
                '*********
                sSQL = String.Format("SELECT * FROM TDW_水分分布 WHERE ソフトNo={0} AND サンプルNo={1};", m_nSoftNo, m_nSampleNo)
                rs.Open(sSQL, modS001.mCn2, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockPessimistic, ADODB.CommandTypeEnum.adCmdText)
                rs.Fields("水分開始点").Value = StrToDbl(dic("水分開始点"))
                rs.Fields("水分幅").Value = StrToDbl(dic("水分幅"))
                rs.Fields("水分個数").Value = StrToDbl(dic("水分個数"))
                rs.Fields("水分平均値").Value = StrToDbl(dic("水分平均値"))
                rs.Fields("水分標準偏差").Value = StrToDbl(dic("水分標準偏差"))
                For i As Integer = 1 To 99
                    rs.Fields("水分" & CStr(i)).Value = StrToDbl(dic("水分" & CStr(i)))
                Next i
                rs.Update()
                rs.Close()

            End If

        Catch ex As Exception
            Console.WriteLine(ex.Message)
            Console.WriteLine(ex.StackTrace)
            ' On any failure an open recordset with a pending edit is cancelled and closed before
            ' returning False. Tables updated earlier in this call, and the base class save, stay
            ' as written.
            If rs IsNot Nothing AndAlso (rs.State And ADODB.ObjectStateEnum.adStateOpen) <> 0 Then
                If rs.EditMode <> ADODB.EditModeEnum.adEditNone Then rs.CancelUpdate()
                rs.Close()
            End If
            Return False
        End Try

        Return True

    End Function

    ''' <summary>
    ''' Builds the folder URI for the record's table number: the Int16 at 0x1214, padded to five
    ''' digits. Example: 42 gives the database URI plus "/00042/". An exception, such as a buffer
    ''' too short, is swallowed and "" is returned.
    ''' </summary>
    Function GetRecipeURI(buf() As Byte) As String

        Dim folder As String = ""

        Try
            folder = (sURI_Database & "/" & ByteToInt16(buf, &H1214, False).ToString("00000") & "/")
        Catch ex As Exception
        End Try

        Return folder

    End Function

    ''' <summary>
    ''' 最後の収穫テーブルのURIを返します。
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function GetLastReceipURI() As String

        ' Downloads the ascending index and treats it as a list of 2-byte little-endian folder
        ' numbers ending with a 0x0000 pair. The entry just before that pair is the last one
        ' written. Any exception during the download or the scan is swallowed, and the folder
        ' value reached so far is returned.
        Dim folder As String = ""

        Try
            Using web As New OkomeWeb()
                Dim lastBytes() As Byte = web.DownloadData(sURI_AscEnding)
                If lastBytes IsNot Nothing Then
                    ' Entries are scanned two bytes at a time. Example: bytes 01 00 02 00 00 00
                    ' hit the zero pair at i = 4, and the entry at 2 and 3 gives 2, so the folder
                    ' is ".../00002/".
                    For i As Integer = 0 To lastBytes.Length Step 2
                        If i < 20000 Then
                            If lastBytes(i) = CByte(&H0UL) And
                                lastBytes(i + 1) = CByte(&H0UL) Then
                                ' A zero pair at the very start means no table has been written,
                                ' so the result is "".
                                If i >= 2 Then
                                    Dim num As Integer =
                                           CInt(lastBytes(i - 2) +
                                           lastBytes(i - 1) * &H100)
                                    folder = (sURI_Database & "/" & num.ToString("00000") & "/")
                                Else
                                    folder = ""
                                End If
                                Exit For
                            End If
                        Else
                            ' 20000 is 0x4E20. If no terminator is found in the first 20000 bytes,
                            ' the entry at 0x4E1E and 0x4E1F, the last one before that point, is
                            ' used as the latest folder number.
                            Dim num As Integer =
                                   CInt(lastBytes(&H4E1E) +
                                   lastBytes(&H4E1F) * &H100)
                            folder = (sURI_Database & "/" & num.ToString("00000") & "/")
                            Exit For
                        End If
                    Next
                End If
            End Using

        Catch ex As Exception

        End Try

        Return folder
    End Function

    ''' <summary>
    ''' Reads 8 bytes at nStartPos as a Long. With bBigEndian False the bytes are handed to
    ''' BitConverter unchanged, so they are read in the machine's byte order. With True they are
    ''' reversed into buf2 first. Analyze_Result always passes False.
    ''' </summary>
    Function ByteToInt64(ByRef buf() As Byte, ByVal nStartPos As Integer, Optional ByVal bBigEndian As Boolean = False) As Long

        ' buf2 has nine elements, but only indexes 0 to 7 are filled and read.
        Dim buf2(8) As Byte

        If bBigEndian Then
            buf2(0) = buf(nStartPos + 7)
            buf2(1) = buf(nStartPos + 6)
            buf2(2) = buf(nStartPos + 5)
            buf2(3) = buf(nStartPos + 4)
            buf2(4) = buf(nStartPos + 3)
            buf2(5) = buf(nStartPos + 2)
            buf2(6) = buf(nStartPos + 1)
            buf2(7) = buf(nStartPos + 0)
            Return BitConverter.ToInt64(buf2, 0)
        Else
            Return BitConverter.ToInt64(buf, nStartPos)
        End If

    End Function

#End Region


End Class
