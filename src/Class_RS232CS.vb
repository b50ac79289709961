''' <summary>
''' Drives Form_RS232C.Port2 for a second serial device. The caller sets PortNumber, then
''' Communication_Start claims Port2 if it is closed, opens it at 9600 baud with a 10 ms read
''' timeout, and shows unexpected setup errors to the user. Communication_Write sends without
''' clearing buffers, so earlier replies stay queued for the reads. Communication_Read and
''' Communication_ReadB return what arrives within the timeout, or an empty result when nothing
''' does.
''' </summary>
Public Class Class_RS232CS
    Dim objPort As System.IO.Ports.SerialPort
    Public BaudRate As Integer
    Public PortNumber As Integer

    Function Communication_Start() As Boolean
        'RS232C に接続

        On Error GoTo ERR1
        Communication_Start = False

        If Form_RS232C.Port2.IsOpen = False Then
            objPort = Form_RS232C.Port2
        Else
            Communication_Start = False
            Exit Function
        End If

        Dim strMessage As String

        With objPort
            .WriteTimeout = 1000
            ' The 10 ms read timeout keeps each read short, so a caller polling in a loop stays
            ' responsive.
            .ReadTimeout = 10
            .Handshake = IO.Ports.Handshake.RequestToSend
            ' PortNumber is the only public field read here; the baud rate is fixed below and does
            ' not depend on the BaudRate field.
            .PortName = "COM" & PortNumber
            .BaudRate = 9600
            .Parity = System.IO.Ports.Parity.None
            .DataBits = 8
            .StopBits = System.IO.Ports.StopBits.One
        End With

        ' From here a failing Open no longer reaches ERR1 and is detected only by the IsOpen test.
        On Error Resume Next

        ' ポートを開く
        objPort.Open()
        If objPort.IsOpen = False Then
            Communication_Start = False
            Exit Function
        End If

        Communication_Start = True

        Exit Function
ERR1:
        objPort.Close()
        ' For this one error number the port is closed and False returned silently; any other
        ' error is shown with its number and description.
        If Err.Number = &H800400D0 Then
            Exit Function
        End If
        strMessage = "RS232C通信でエラーが発生しました。" & vbCrLf & _
                     Err.Number & ":" & Err.Description
        setMessage(1, strMessage)

    End Function
    Sub Communication_End()
        '接続終了
        If objPort IsNot Nothing AndAlso objPort.IsOpen Then objPort.Close()
    End Sub
    Function Communication_Write(ByVal strCommand As String) As Boolean
        'strCommand を送信
        Dim arrByte() As Byte

        Dim sjisEnc As System.Text.Encoding = System.Text.Encoding.GetEncoding("Shift_JIS")

        arrByte = sjisEnc.GetBytes(strCommand)

        Try
            ' Nothing is discarded before sending, unlike the Port1 wrapper, so replies to earlier
            ' commands can still be read.
            objPort.Write(strCommand)
        Catch
            Communication_Write = False
            setMessage(1, "USBケーブルまたはRS232Cケーブルが接続されていません。")
            Exit Function
        End Try

        Communication_Write = True

    End Function
    Function Communication_Read() As String
        'データを読込む
        'データが到着するまで待つ
        '最後まで読み込む

        Dim strReturn As String = ""
        Dim strData(4096) As Char
        Dim lngDataSize As Long
        Dim lngKakunin As Integer
        On Error GoTo ERR1

        ' Blocks for at most the 10 ms ReadTimeout; a timeout goes to ERR1 and yields an empty
        ' result.
        lngDataSize = objPort.Read(strData, 0, 4096)

        If lngDataSize > 0 Then
            For lngKakunin = 0 To lngDataSize - 1
                If strData(lngKakunin) <> ChrW(0) Then
                    strReturn = strReturn & strData(lngKakunin)
                End If
            Next

            Return strReturn
        Else
            Return ""
        End If

        Exit Function
ERR1:
        ' For error 5 Exit Function returns Nothing, for others ""; callers that concatenate the
        ' result see both as empty.
        If Err.Number = 5 Then
            Exit Function
        End If

        Return ""

    End Function
    Function Communication_ReadB() As String
        'バイナリー型で戻す

        Dim strReturn As String
        Dim arrBuffer() As Byte
        Dim strBuffer As String = ""
        Dim lngSize As Long
        Dim lngSizeT As Long

        Dim lngMoji As Long
        On Error GoTo ERR1

        lngSize = &H10000
        ReDim arrBuffer(lngSize)
        ' Reads up to 65536 bytes without checking BytesToRead, so an idle port costs one read
        ' timeout per call.
        lngSizeT = objPort.Read(arrBuffer, 0, &H10000)

        If lngSizeT > 0 Then
            For lngMoji = 0 To lngSizeT - 1
                strBuffer = strBuffer & ChrW(arrBuffer(lngMoji))
            Next

            Return strBuffer
        Else
            Return ""
        End If

        Exit Function
ERR1:
        If Err.Number = 5 Then
            Return strReturn
        End If
        Return ""

    End Function

End Class
