' Drives a measuring device by sending text commands that end in Ctrl-Z (ChrW(26)) through the
' Communication_* helpers and reading byte replies. Discharge and Discharge_Stop each open the
' channel, send one command and close it again. Sokutei_Start builds a START100 command from the
' magnification, mode, image flags and repeat/average settings, then polls until a one-byte status
' arrives or Cancel sets m_bCancel. Get_Result sends a RESULT100 query and collects reply chunks
' until enough bytes arrive for Analyze_Result. Neither of these two calls Communication_Start, so
' the channel must already be open.
Imports S001.modS001
Imports S001.modFnc


Partial Public Class Class_kokuryu
    ''' <summary>
    ''' The six image flags become the /G bitmask in Sokutei_Start, with weights out of order:
    ''' image1=1, image2=4, image3=2, image4=16, image5=8, image6=32.
    ''' </summary>
    Public m_bGazou1 As Boolean                             '// 画像1フラグ
    Public m_bGazou2 As Boolean                             '// 画像2フラグ
    Public m_bGazou3 As Boolean                             '// 画像3フラグ
    Public m_bGazou4 As Boolean                             '// 画像4フラグ
    Public m_bGazou5 As Boolean                             '// 画像5フラグ
    Public m_bGazou6 As Boolean                             '// 画像6フラグ
    ''' <summary>
    ''' Chooses "/H1 " when set and "/H0 " otherwise.
    ''' </summary>
    Public m_bGazouComp As Boolean                          '// 画像圧縮フラグ
    ''' <summary>
    ''' Values 1 to 3 map to /A1 to /A3; any other value makes Sokutei_Start return &amp;H21 without
    ''' sending anything.
    ''' </summary>
    Protected m_nBeishu As Integer                          '// 倍率 (1倍, 2倍: 固定)
    Protected m_nSoftNo As Int64                            '// ソフトNO
    Protected m_nSampleNo As Int64                          '// サンプルNO
    Private m_COM As New System.IO.Ports.SerialPort()       '// シリアルポートオブジェクト
    ''' <summary>
    ''' This field and m_nCurMeasAvg are assigned only after the device answers with a zero byte, so
    ''' they hold the settings of the last accepted start.
    ''' </summary>
    Protected m_nCurMeasAll As Integer                      '// 現在の測定時測定回数
    Protected m_nCurMeasAvg As Integer                      '// 現在の測定時平均回数

    ''' <summary>
    ''' Shared, so the URI is built once for all instances.
    ''' </summary>
    Private Shared ReadOnly sURI_Database As String = "http://" & Class_LAN.GetDeviceAddress("Kokuryu", "192.168.7.2") & "/vendor/database"
    Private Const IKKATSU_ONE_DATA_SIZE As Integer = 865

    '### コンストラクタ処理
    Public Sub New(ByVal nBeishu As Integer)
        Me.m_nBeishu = nBeishu
        ' Every new instance overwrites the shared Class_LAN.BaseURI.
        Class_LAN.BaseURI = sURI_Database
    End Sub

    '### ソフトNO格納
    Public Sub SetSoftNo(ByVal SoftNo As Int64)
        Me.m_nSoftNo = SoftNo
    End Sub

    '### サンプルNO格納
    Public Sub SetSampleNo(ByVal SampleNo As Int64)
        Me.m_nSampleNo = SampleNo
    End Sub

    '### 排出開始コマンド発行
    Public Overridable Function Discharge() As Boolean
        ' Communication_End runs on every path, even when Communication_Start fails.
        If Communication_Start() Then
            ' >DISCHARGE /1 (Ctrl-Z) 排出開始
            If Communication_WriteString(">DISCHARGE /1 " & ChrW(26)) Then
                Communication_End()
                Return True
            End If
        End If
        Communication_End()
        Return False
    End Function

    '### 排出停止コマンド発行
    Public Overridable Function Discharge_Stop() As Boolean
        If Communication_Start() Then
            ' >DISCHARGE /0 (Ctrl-Z) 排出停止
            If Communication_WriteString(">DISCHARGE /0 " & ChrW(26)) Then
                Communication_End()
                Return True
            End If
        End If
        Communication_End()
        Return False
    End Function

    '### 操作中止
    Public Overridable Function Cancel() As Boolean
        ' The flag stops the polling loops in Sokutei_Start and Get_Result on their next pass, and
        ' closing the channel ends any further reads.
        m_bCancel = True
        Communication_End()
        Return True
    End Function

    ''' <summary>
    ''' Return codes: 0 when the device acknowledges, &amp;H21 for an unsupported magnification or
    ''' averaging count, &amp;H1 when the write fails or an exception occurs, &amp;HFF on cancel,
    ''' and otherwise the device's first reply byte.
    ''' </summary>
    Public Function Sokutei_Start(ByVal nMode As Integer, ByVal nParam As Integer,
                                  ByVal nMeasAll As Integer, ByVal nMeasAvg As Integer, ByVal nMeasAcp As Integer
                                 ) As Long
        Dim lcall As Long
        Dim data() As Byte
        Dim nN As Integer
        Dim sCmd As String

        Try
            m_bCancel = False

            Select Case Me.m_nBeishu
                Case 1
                    sCmd = ">START100 /#" & nMode & " /A1 "
                Case 2
                    sCmd = ">START100 /#" & nMode & " /A2 "
                Case 3
                    sCmd = ">START100 /#" & nMode & " /A3 "
                Case Else
                    lcall = &H21 : GoTo SOKUTEI_EXIT '// 未定義(33)
            End Select
            ' Modes other than 1 and 2 add neither /C nor /D.
            If nMode = 1 Then
                sCmd = sCmd & "/C" & nParam & " "
            End If
            If nMode = 2 Then
                sCmd = sCmd & "/D" & nParam & " "
            End If

            ' /Gコマンドのビットは残っているが、7bitは撮影する, 6bitの反射画像は要らん, 最後を一枚だけにしてみよう, コマンドを殺すことはしない
            '  1  <- bit0
            '  4  <- bit2
            '  2  <- bit1
            ' 16  <- bit4
            '  8  <- bit3
            ' 32  <- bit 5
            ' --------------
            ' 31  合計 -> 反射画像(32)は要らん
            nN = 0
            ' Example: with images 1, 3 and 6 set, nN = 1 + 2 + 32 = 35, which gives "/G35 ".
            If Me.m_bGazou1 Then         ' 1枚目
                nN = nN + 1
            End If
            If Me.m_bGazou2 Then         ' 2枚目
                nN = nN + 4
            End If
            If Me.m_bGazou3 Then         ' 3枚目
                nN = nN + 2
            End If
            If Me.m_bGazou4 Then         ' 4枚目
                nN = nN + 16
            End If
            If Me.m_bGazou5 Then         ' 5枚目
                nN = nN + 8
            End If
            If Me.m_bGazou6 Then         ' 6枚目
                nN = nN + 32
            End If
            sCmd = sCmd & "/G" & nN & " "

            sCmd = sCmd + IIf(Me.m_bGazouComp, "/H1 ", "/H0 ")


            ' ５枚未満だと最後の画像がnothingに成る
            Select Case nMeasAll
                ' When nMeasAll is 0 or greater than 3, no /E is added. For example, nMeasAll=3,
                ' nMeasAvg=2 and nMeasAcp=150 give "/E32 /F00150 ".
                Case 0
                    'コマンドなし
                Case 1
                    '1回測定
                    sCmd = sCmd & "/E0 "
                Case 2
                    '2回連続測定
                    Select Case nMeasAvg
                        Case 1
                            sCmd = sCmd & "/E21 "
                        Case 2
                            sCmd = sCmd & "/E22 " & "/F" & Format(nMeasAcp, "00000") & " "
                        Case Else
                            lcall = &H21 : GoTo SOKUTEI_EXIT '// 未定義(33)
                    End Select
                Case 3
                    '3回連続測定
                    Select Case nMeasAvg
                        Case 1
                            sCmd = sCmd & "/E31 "
                        Case 2
                            sCmd = sCmd & "/E32 " & "/F" & Format(nMeasAcp, "00000") & " "
                        Case 3
                            sCmd = sCmd & "/E33 " & "/F" & Format(nMeasAcp, "00000") & " "
                        Case Else
                            lcall = &H21 : GoTo SOKUTEI_EXIT '// 未定義(33)
                    End Select
            End Select

            '// 計測開始コマンド
            '// >START100 /#1 /A1 /C000 /Gnn (Ctrl-Z) 排出可能量計測
            '// >START100 /#2 /A1 /D00 /Gnn (Ctrl-Z) 完成度計測
            sCmd = sCmd & ChrW(26)
            Console.WriteLine("[CMD]{0}", sCmd)
            If Communication_WriteString(sCmd) = False Then lcall = &H1 : GoTo SOKUTEI_EXIT '// 未定義(1)
            ' ReDim with an upper bound of 1024 gives a buffer of 1025 bytes.
            ReDim data(1024)
            ' The loop ends on cancel or on the first non-empty read, and only the first byte of
            ' that read is checked.
            Do Until m_bCancel
                If Communication_ReadBytes(data) > 0 Then
                    If data(0) = 0 Then  '// (ACK)
                        m_nCurMeasAll = nMeasAll
                        m_nCurMeasAvg = nMeasAvg
                        lcall = &H0 : GoTo SOKUTEI_EXIT    '// コマンドに問題なし
                    Else
                        lcall = data(0) : GoTo SOKUTEI_EXIT
                    End If
                End If
                ' DoEvents lets the UI keep processing messages so that Cancel can run while this
                ' loop waits.
                DoEvents()
            Loop
            lcall = &HFF : GoTo SOKUTEI_EXIT '// 操作中止

        Catch ex As Exception
            Console.WriteLine(ex.Message)
            Console.WriteLine(ex.StackTrace)
            ' An exception returns the same code as a failed write.
            lcall = &H1 : GoTo SOKUTEI_EXIT '// 計測開始コマンドのは失敗です ここでREADYから変換が無いのに一気にERRORに飛んでいる
        End Try

SOKUTEI_EXIT:
        Return lcall
    End Function

    '### 結果コマンド
    '$RESULT100 /V /#<sampleNo> (Cr) (Ctrl-Z)
    Public Function Get_Result(ByRef dic As Class_Dictionary, ByVal nKaisu As Integer) As Boolean
        Try
            If Me.Communication_WriteString("?RESULT100 /V " & ChrW(26)) = False Then
                Return False
            End If

            Dim sw As New Stopwatch
            sw.Restart()

            Dim ttlData(16384) As Byte
            Dim data(16384) As Byte
            Dim ttlCnt As Integer = 0
            '755~(ACK,sampleNoまで752)
            Dim cnt As Integer = 0
            Do Until m_bCancel
                ' The channel is read at most once every 50 ms, and the stopwatch restarts after
                ' each attempt.
                If sw.ElapsedMilliseconds > 50 Then
                    cnt = Me.Communication_ReadBytes(data)

                    If cnt > 0 Then
                        ' Each chunk is appended at ttlCnt, so the pieces build up in arrival
                        ' order.
                        Array.Copy(data, 0, ttlData, ttlCnt, cnt)
                        ttlCnt += cnt
                        If ttlCnt > ttlData.Length Then
                            Return False
                        End If
                    End If

                    ' Parsing starts once at least 755 bytes (752 + 1 + 2) have arrived. The whole
                    ' buffer is passed, not just the first ttlCnt bytes.
                    If ttlCnt >= (752 + 1 + 2) Then
                        Return Analyze_Result(ttlData, dic, nKaisu, False)
                    End If

                    sw.Restart()
                End If
                DoEvents()
            Loop
        Catch ex As Exception
            Console.WriteLine(ex.Message)
            Console.WriteLine(ex.StackTrace)
        End Try
        ' This line is reached after a cancel or an exception.
        Return False
    End Function


End Class
