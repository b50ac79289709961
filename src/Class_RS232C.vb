''' <summary>
''' Wraps Form_RS232C.Port1 for text and byte exchange over a serial line. Communication_Start must
''' succeed first: it takes Port1 only while that port is closed, sets it up from the COM number and
''' speed in the 初期値 table, opens it and drops any stale input. Both write methods clear the input
''' and output buffers before sending, so a reply not yet read is lost. Communication_Read returns
''' the text that arrives within the 200 ms read timeout, and Communication_ReadB returns bytes
''' already waiting. Communication_End closes the shared port.
''' </summary>
Public Class Class_RS232C
    Dim objPort As System.IO.Ports.SerialPort
    Function Communication_Start() As Boolean
        'RS232C に接続

        On Error GoTo COMERROR
        Communication_Start = False

        ' If Port1 is already open, objPort is left as it was and False is returned, so a second
        ' start without Communication_End fails.
        If Form_RS232C.Port1.IsOpen = False Then
            objPort = Form_RS232C.Port1
        Else
            Communication_Start = False
            Exit Function
        End If

        '画面設定値取得
        Dim rsTmp As ADODB.Recordset
        Dim strSQL As String
        Dim strPort As String
        strSQL = "select 通信速度,RS232C from 初期値"
        rsTmp = mCn1.Execute(strSQL)

        With objPort
            .WriteTimeout = 1000
            .ReadTimeout = 200
            .Handshake = IO.Ports.Handshake.RequestToSend
            ' The stored RS232C value holds only the number; for example 3 gives PortName "COM3".
            .PortName = "COM" & rsTmp.Fields("RS232C").Value
            .BaudRate = CInt(rsTmp.Fields("通信速度").Value)
            .Parity = System.IO.Ports.Parity.None
            .DataBits = 8
            .StopBits = System.IO.Ports.StopBits.One
            .ReadBufferSize = 131072
            .WriteBufferSize = 32768
        End With

        rsTmp.Close()

        ' From here errors no longer jump to COMERROR; a failing Open is caught only by the IsOpen
        ' test below.
        On Error Resume Next

        ' ポートを開く
        objPort.Open()
        If objPort.IsOpen = False Then
            Communication_Start = False
            Exit Function
        Else
            ' Drops bytes received before this session so the first read sees only new replies.
            objPort.DiscardInBuffer()
            Communication_Start = True
        End If

        Exit Function
COMERROR:
        objPort.Close()
        Communication_Start = False
        Return Communication_Start

    End Function
    Sub Communication_End()
        '接続終了
        If objPort IsNot Nothing AndAlso objPort.IsOpen Then objPort.Close()
    End Sub
    Function Communication_Write(ByVal strCommand As String) As Boolean
        'strCommand を送信
        Dim arrByte() As Byte
        Err.Number = 0

        Dim sjisEnc As System.Text.Encoding = System.Text.Encoding.GetEncoding("ASCII")

        arrByte = sjisEnc.GetBytes(strCommand)


        Try
            ' Clearing both buffers means any reply still unread is thrown away when the next
            ' command goes out.
            objPort.DiscardInBuffer()
            objPort.DiscardOutBuffer()
            objPort.Write(strCommand)
        Catch
            Communication_Write = False
            ' The message is suppressed while m_bCancel is set, so a cancelled operation fails
            ' without a prompt.
            If m_bCancel = False Then setMessage(1, "USBケーブルまたはRS232Cケーブルが接続されていません。")
            Exit Function
        End Try

        Communication_Write = True

    End Function
    Function Communication_Write_Port2(ByVal strCommand As String) As Boolean
        'strCommand を送信
        Dim arrByte() As Byte
        Err.Number = 0

        Dim sjisEnc As System.Text.Encoding = System.Text.Encoding.GetEncoding("ASCII")

        arrByte = sjisEnc.GetBytes(strCommand)

        Try
            ' Writes through the same objPort as Communication_Write, which is Port1 once
            ' Communication_Start has run.
            objPort.DiscardInBuffer()
            objPort.DiscardOutBuffer()
            objPort.Write(strCommand)
        Catch
            Communication_Write_Port2 = False
            If m_bCancel = False Then setMessage(1, "USBケーブルまたはRS232Cケーブルが接続されていません。")
            Exit Function
        End Try

        Communication_Write_Port2 = True

    End Function
    Function Communication_Read() As String
        'データを読込む
        'データが到着するまで待つ
        '最後まで読み込む

        Dim strReturn As String = String.Empty
        Dim strData(1024) As Char
        Dim lngDataSize As Long
        Dim strReadAll As String = ""
        Dim lngMoji As Integer

        On Error GoTo COMERROR

        ' Read returns once at least one character is available, up to 1024; if nothing arrives
        ' within ReadTimeout it raises an error and COMERROR returns Nothing, which VB string
        ' concatenation treats as empty.
        lngDataSize = objPort.Read(strData, 0, 1024)


        If lngDataSize > 0 Then
            For lngMoji = 0 To lngDataSize - 1
                ' NUL characters are dropped: a read of "AB", NUL, "C" yields "ABC".
                If strData(lngMoji) <> ChrW(0) Then
                    strReadAll = strReadAll & strData(lngMoji)
                End If
            Next
            Return strReadAll
        Else
            Return ""
        End If

        Exit Function
COMERROR:
        Exit Function

    End Function
    Function Communication_ReadB() As String
        'バイナリー型で戻す

        Dim strReturn As String
        Dim arrBuffer() As Byte
        Dim buffer As String = ""
        Dim strTmp(51) As String
        Dim lngSize As Integer
        Dim lngSizeT As Integer
        Dim lngMoji As Integer

        On Error GoTo RSError

        lngSize = 4960
        ReDim arrBuffer(lngSize)
        ' Reads only when bytes are already waiting, so this call does not wait out the read
        ' timeout.
        If objPort.BytesToRead > 0 Then
            lngSizeT = objPort.Read(arrBuffer, 0, lngSize)
            For lngMoji = 0 To lngSizeT - 1
                ' Each byte becomes the character with the same code (byte 200 becomes ChrW(200)),
                ' so binary data passes through without text decoding.
                buffer = buffer & ChrW(arrBuffer(lngMoji))
            Next

            Return buffer
        Else
            Return ""
        End If

        Exit Function
RSError:
        Return strReturn
    End Function
End Class
