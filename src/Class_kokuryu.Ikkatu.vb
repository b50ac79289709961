Option Strict Off
Option Explicit On

Imports ADODB
Imports System.Threading
Partial Public Class Class_kokuryu
    '一括取り込み用の１データサイズ

    '一括取得コマンドを使用したデータ取得
    Public Function Ikkatu_Start(ByRef dd As Dictionary(Of String, Class_Dictionary)) As Boolean
        Try
            Dim buf() As Byte
            ' buf collects the whole reply. It starts at 32769 bytes and is resized once the
            ' record count is known. buf_one takes each serial read and later holds one record for
            ' parsing.
            ReDim buf(32768)

            Dim buf_one() As Byte
            ReDim buf_one(16384)

            '全てのロードデータを無視（古いデータが残っていた場合、全部読み込まれる可能性があるため）
            Dim ReadCount As Integer = 0
            ' Whatever the port still holds is read and thrown away, pausing 50 ms between reads,
            ' until a read returns 0 bytes.
            Do
                ReadCount = Communication_ReadBytes(buf)
                Thread.Sleep(50)
                DoEvents()
            Loop While (ReadCount <> 0)

            'コマンド送信
            If Communication_WriteString("?MEASURELOG100 /W /Z" & Chr(&H1A)) = False Then
                setMessage(1, "[Test]コマンド送信に失敗しました")
                Return False
            End If

            Dim sw As New System.Diagnostics.Stopwatch()
            sw.Restart()

            Dim totalReceiveSize As Long = 0
            Dim ReceiveSize As Long = 0
            ' Long.MinValue marks that the two-byte record count at the head of the reply has not
            ' arrived yet.
            Dim dataCount As Long = Long.MinValue

            ' timeoutCount counts polls in a row that returned no bytes. Any data resets it, so
            ' the limit applies to silence, not to total time.
            Const TIMEOUT_COUNT As Integer = 60
            Dim timeoutCount As Integer = 0

            While modS001.m_bCancel = False

                ' The port is polled about every 50 ms. DoEvents between polls keeps the UI
                ' responsive and lets m_bCancel change.
                If sw.ElapsedMilliseconds > 50 Then
                    ReceiveSize = Communication_ReadBytes(buf_one)
                    If ReceiveSize > 0 Then
                        ' Bytes past the expected total of dataCount × IKKATSU_ONE_DATA_SIZE + 2
                        ' are dropped, so the copy stays inside the resized buf. Example: if the
                        ' total is one byte short, only 1 byte of the next read is kept.
                        If dataCount <> Long.MinValue AndAlso totalReceiveSize + ReceiveSize > dataCount * IKKATSU_ONE_DATA_SIZE + 2 Then
                            ReceiveSize = dataCount * IKKATSU_ONE_DATA_SIZE + 2 - totalReceiveSize
                        End If
                        Array.Copy(buf_one, 0, buf, totalReceiveSize, ReceiveSize)
                        totalReceiveSize += ReceiveSize
                        'ここでデータ件数を読む
                        If dataCount = Long.MinValue And totalReceiveSize >= 2 Then
                            ' The count is big-endian at offset 0, so bytes 00 05 give 5 records.
                            ' ReDim Preserve keeps the bytes already copied.
                            dataCount = ByteToInt16(buf, 0, True)
                            Console.WriteLine(dataCount)
                            ReDim Preserve buf(dataCount * IKKATSU_ONE_DATA_SIZE + 2)
                        End If
                        timeoutCount = 0
                    Else
                        timeoutCount += 1
                    End If
                    If timeoutCount > TIMEOUT_COUNT Then
                        setMessage(1, String.Format("[Test]受信データが不足しています。必要数={0} 受信数={1}", If(dataCount = Long.MinValue, "-", CStr(2 + IKKATSU_ONE_DATA_SIZE * dataCount)), totalReceiveSize))
                        Return False
                    End If

                    ' The loop ends once the full reply is in. Cancelling also ends it, and then
                    ' the method clears dd and returns False.
                    If dataCount <> Long.MinValue AndAlso totalReceiveSize >= dataCount * IKKATSU_ONE_DATA_SIZE + 2 Then
                        Exit While
                    End If
                    sw.Restart()
                End If
                DoEvents()
            End While

            'ストレージに溜まっているすべての測定データを読み出す（指定数だけで無く）
            If modS001.m_bCancel = False Then
                ' Records start at offset 2, so record i begins at i × IKKATSU_ONE_DATA_SIZE + 2.
                ' buf_one is reused, and only its first IKKATSU_ONE_DATA_SIZE bytes are replaced.
                For i As Integer = 0 To dataCount - 1
                    Dim db As New Class_Dictionary
                    Array.Copy(buf, i * IKKATSU_ONE_DATA_SIZE + 2, buf_one, 0, IKKATSU_ONE_DATA_SIZE)
                    If Analyze_Result(buf_one, db, -1, True) Then
                        ' The key joins rice type, reception number and measurement date. A
                        ' duplicate key makes Add throw, so that record is skipped and the earlier
                        ' one stays.
                        Try
                            '同時刻に複数の測定ＫＹが発生した時はエラーになる（同データの解析はせず）
                            dd.Add(String.Format("{0},{1},{2}", db("米の種類"), db("受付番号"), db("測定日付")), db)
                        Catch ex1 As Exception
                            '値が不正でもUSBからのテータは読みとる
                        End Try
                    Else
                        ' If one record fails to parse, every record already added is discarded.
                        dd.Clear()
                        setMessage(1, "[Test]データ解析に失敗しました。")
                        Return False
                    End If
                    DoEvents()
                Next
                Return True
            End If

        Catch ex As Exception
            Console.WriteLine(ex.Message)
            Console.WriteLine(ex.StackTrace)
            setMessage(1, "[Test]例外が発生しました。" & ex.Message & ex.StackTrace)
        End Try
        ' This is reached on an exception or on cancellation, and in both cases dd is left empty.
        dd.Clear()
        Return False
    End Function

    ''' <summary>
    ''' nKaisu chooses the image files to fetch: 1 gives image1, 2 gives image1–image2, 3 gives
    ''' image1–image3, and -1 gives image with no number, then image1–image4. Any other value
    ''' returns False.
    ''' </summary>
    Public Function Get_GazouSize(ByVal sURI As String, ByVal nKaisu As Integer, ByRef dic As Class_Dictionary) As Boolean
        Dim i As Integer
        Dim nStart As Integer
        Dim nEnd As Integer
        Try
            i = 1
            Select Case nKaisu
                Case 1 '赤外
                    nStart = 1
                    nEnd = 1
                Case 2 '透過
                    nStart = 1
                    nEnd = 2
                Case 3 '反射
                    nStart = 1
                    nEnd = 3
                Case -1 '拡散
                    nStart = 0
                    nEnd = 4
                Case Else
                    Get_GazouSize = False
                    Exit Function
            End Select
            For nKaisu = nStart To nEnd
                '１回伝文で全画像取得
                Dim sImageNum As String
                sImageNum = If(nKaisu < 1, "", nKaisu.ToString())
                Dim b() As Byte = Class_LAN.Communication_GetDataFile(String.Format("{0}image{1}.bin", sURI, sImageNum))
                If b IsNot Nothing Then
                    ' Each file holds a little-endian width at bytes 2–3, then one little-endian
                    ' height per 2 bytes from offset 4. Every height is paired with that same
                    ' width, so a 10-byte file yields three entries.
                    Dim nWidth As Integer = ByteToInt16(b, 2, False)
                    For j As Integer = 4 To b.Length - 1 Step 2
                        dic.Add("GazouHeight" & i, CStr(ByteToInt16(b, j, False)))
                        dic.Add("GazouWidth" & i, CStr(nWidth))
                        ' i keeps counting across files, so keys are numbered 1, 2, 3… over all
                        ' fetched files, not per file. A file that comes back as Nothing adds
                        ' nothing.
                        i += 1
                    Next
                End If
            Next
        Catch ex As Exception
            ' Any exception, including one from dic.Add, returns False. Entries already added stay
            ' in dic.
            Get_GazouSize = False
            Exit Function
        End Try
        Get_GazouSize = True
    End Function
    Public Overridable Function Communication_Start() As Boolean
        Try
            Dim Rs As ADODB.Recordset
            ' The port number comes from the first row of the 初期値 table, read through mCn1, which
            ' must already be open.
            Rs = mCn1.Execute("SELECT * FROM 初期値")

            With m_COM
                ' The port is closed first because SerialPort rejects a PortName change while it
                ' is open.
                m_COM.Close()
                .PortName = "COM" & Rs("COM穀粒判別器").Value
                .BaudRate = 115200
                .Parity = IO.Ports.Parity.None
                .DataBits = 8
                .StopBits = IO.Ports.StopBits.One
                .Handshake = IO.Ports.Handshake.RequestToSend
                .WriteTimeout = 1000 '[ms]
                .ReadTimeout = 200 '[ms]
                ' Both buffers are sized for 1024 records of IKKATSU_ONE_DATA_SIZE bytes.
                .ReadBufferSize = 1024 * IKKATSU_ONE_DATA_SIZE
                .WriteBufferSize = 1024 * IKKATSU_ONE_DATA_SIZE
            End With
            Rs.Close()
            m_COM.Open()

            ' Open throws when the port cannot open, so such failures reach the Catch below, which
            ' also shows the exception text.
            If m_COM.IsOpen = False Then
                setMessage(1, "USBケーブルが接続されていません。" & vbCrLf & _
                         "または穀粒判別器の電源がオフになっています。")
                Return False
            End If

            Return True
        Catch ex As Exception
            MsgBox(ex.Message)
            setMessage(1, "USBケーブルが接続されていません。" & vbCrLf & _
                         "または穀粒判別器の電源がオフになっています。")
        End Try
        Return False
    End Function
    Public Overridable Function Communication_WriteString(ByVal strCommand As String) As Boolean
        Try
            ' A write that exceeds the 1000 ms WriteTimeout throws, and this returns False.
            m_COM.Write(strCommand)
            Return True
        Catch ex As Exception
        End Try
        Return False
    End Function
    Public Overridable Function Communication_ReadString() As String
        Try
            ' A single read of up to 1025 bytes is decoded as ASCII. No data, or the 200 ms read
            ' timeout, gives "".
            Dim buffer(1024) As Byte
            Dim dataSize As Integer = m_COM.Read(buffer, 0, buffer.Length)
            If dataSize > 0 Then
                Return System.Text.Encoding.ASCII.GetString(buffer, 0, dataSize)
            End If
        Catch ex As Exception
        End Try
        Return ""
    End Function
    Public Overridable Function Communication_ReadBytes(ByRef buffer() As Byte) As Integer
        Try
            ' A read timeout throws and yields 0, which Ikkatu_Start treats as no data for that
            ' poll. Each read fills from index 0 and overwrites earlier content.
            Return m_COM.Read(buffer, 0, buffer.Length)
        Catch ex As Exception
            Return 0
        End Try
    End Function
    Public Overridable Sub Communication_End()
        Try
            ' Close errors are only logged, so callers cannot tell whether the port closed.
            m_COM.Close()
        Catch ex As Exception
            Console.WriteLine(ex.Message)
            Console.WriteLine(ex.StackTrace)
        End Try
    End Sub
End Class
