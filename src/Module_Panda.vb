' Helpers for grain-inspection data: they turn numeric detail codes into Japanese category labels,
' build per-sample folder and JPEG paths, and unpack big-endian integers stored as characters in a
' string. They also append raw bytes to a log file, filter keystrokes for numeric input boxes, and
' test the database layout. The two image-path builders both start from GetDatailPath, which
' prefixes the folder held in filePath5. db_ver_proc needs mCn4 to be an open ADO connection
' before it is called. The module keeps no state of its own.
Imports ADODB
Imports System.Runtime.InteropServices
Module Module_Panda
    ''' <summary>
    ''' Each rice mode (0, 1 or 2) has its own numbering of detail codes, so the same number can
    ''' mean different labels in different modes. An unknown mode or an unlisted code yields an
    ''' empty string. For example, mode 0 with code 2 returns the same label as codes 0, 1 and 3,
    ''' while mode 1 with code 2 returns a different label.
    ''' </summary>
    Public Function GetDatailName(nRiceMode As Short, nDetailNo As Short) As String

        GetDatailName = String.Empty

        If nRiceMode = 0 Then

            Select Case nDetailNo

                ' Several codes fold into one label here, so the mapping cannot be reversed from
                ' label to code.
                Case 0, 1, 2, 3
                    GetDatailName = "整粒"
                Case 10
                    GetDatailName = "胴割粒"
                Case 4, 23
                    GetDatailName = "乳白粒"
                Case 5, 24
                    GetDatailName = "基部未熟粒"
                Case 6, 25
                    GetDatailName = "腹白未熟粒"
                Case 7
                    GetDatailName = "青未熟粒"
                Case 8
                    GetDatailName = "その他未熟粒"
                Case 9
                    GetDatailName = "砕粒"
                Case 11, 12, 13, 14, 15, 16, 17, 18
                    GetDatailName = "その他被害粒"
                Case 19
                    GetDatailName = "青死米"
                Case 20
                    GetDatailName = "白死米"
                Case 21
                    GetDatailName = "全面着色粒"
                Case 22
                    GetDatailName = "部分着色粒"
                Case Else
                    GetDatailName = ""
            End Select

        ElseIf nRiceMode = 1 Then

            Select Case nDetailNo

                Case 0, 1
                    GetDatailName = "完全粒"
                Case 2
                    GetDatailName = "胴割粒"
                Case 11
                    GetDatailName = "砕粒"
                Case 3
                    GetDatailName = "全粉状質粒"
                Case 4
                    GetDatailName = "半粉状質粒"
                Case 5
                    GetDatailName = "背腹白粒"
                Case 6
                    GetDatailName = "損傷粒"
                Case 7
                    GetDatailName = "その他被害粒"
                ' Codes 8 and 9 both give the partly-coloured label, so a caller cannot tell them
                ' apart by name.
                Case 8
                    GetDatailName = "部分着色粒"
                Case 9
                    GetDatailName = "部分着色粒"
                Case 10
                    GetDatailName = "全面着色粒"
                Case 12
                    GetDatailName = "異種"
                Case 13
                    GetDatailName = "異物"
                Case Else
                    GetDatailName = ""
            End Select

        ElseIf nRiceMode = 2 Then

            Select Case nDetailNo

                ' Code 5 is grouped with 0, not with its neighbours 1 to 4.
                Case 0, 5
                    GetDatailName = "心白整粒"
                Case 1, 2, 3, 4
                    GetDatailName = "無心白整粒"
                Case 8
                    GetDatailName = "青未熟粒"
                Case 6, 7, 9
                    GetDatailName = "心白その他未熟"
                Case 10
                    GetDatailName = "無心白その他未熟"
                Case 11
                    GetDatailName = "砕粒"
                Case 12
                    GetDatailName = "胴割粒"
                Case 13, 14, 15, 16, 17, 18, 19, 20
                    GetDatailName = "その他被害粒"
                Case 21
                    GetDatailName = "青死米"
                Case 22
                    GetDatailName = "白死米"
                Case 23
                    GetDatailName = "全面着色粒"
                Case 24
                    GetDatailName = "部分着色粒"
                Case 25
                    GetDatailName = "赤　米"
                Case Else
                    GetDatailName = ""
            End Select
        End If
    End Function

    ''' <summary>
    ''' Pads each number to at least eight digits; larger numbers are not cut. For example, soft
    ''' number 12 and sample 3 give filePath5 &amp; "00000012_00000003".
    ''' </summary>
    Public Function GetDatailPath(nSoftNo As Integer, nSampleNo As Integer) As String

        GetDatailPath = filePath5 & Format(nSoftNo, "00000000")
        GetDatailPath = GetDatailPath & "_" & Format(nSampleNo, "00000000")

    End Function

    ''' <summary>
    ''' Adds a mode letter folder and then the count and kind, so mode 0, count 2 and kind 5 give
    ''' ...\B_2_5.jpg.
    ''' </summary>
    Public Function GetGazouPath(nSoftNo As Integer, nSampleNo As Integer, nKaisu As Integer, nRiceMode As Integer, nSyurui As Integer) As String

        GetGazouPath = GetDatailPath(nSoftNo, nSampleNo)
        Select Case nRiceMode
            Case 0
                GetGazouPath = GetGazouPath & "\B"
            Case 1
                GetGazouPath = GetGazouPath & "\W"
            Case 2
                GetGazouPath = GetGazouPath & "\J"
            Case Else
                ' An unknown mode returns an empty string rather than a partial path.
                GetGazouPath = ""
                Exit Function
        End Select
        GetGazouPath = String.Format("{0}_{1}_{2}.jpg", GetGazouPath, nKaisu, nSyurui)

    End Function

    ''' <summary>
    ''' Uses the same folder letters as GetGazouPath but has no count part: type "TDW" with kind 5
    ''' gives ...\W_5.jpg. An unknown type returns Nothing, not an empty string.
    ''' </summary>
    Public Function GetGazouPathTypeName(nSoftNo As Integer, nSampleNo As Integer, sTypeName As String, nSyurui As Short) As String

        Const cExt As String = ".jpg"
        GetGazouPathTypeName = GetDatailPath(nSoftNo, nSampleNo)
        Select Case sTypeName
            Case "TDB"
                GetGazouPathTypeName = GetGazouPathTypeName & "\B_"

            Case "TDW"
                GetGazouPathTypeName = GetGazouPathTypeName & "\W_"

            Case "TDJ"
                GetGazouPathTypeName = GetGazouPathTypeName & "\J_"

            Case Else
                Return Nothing
        End Select

        GetGazouPathTypeName = GetGazouPathTypeName & CStr(nSyurui) & cExt

    End Function

    Public Function mm(nNum As Double) As String
        ' Number-to-string conversion follows the current culture, so the decimal separator can
        ' differ between machines.
        Return nNum & "mm"
    End Function

    Public Function Proc_Round(dNum As Decimal, nKeta As Short) As Decimal
        ' Decimal.Round with no mode rounds halves to even: 2.5 to 0 places gives 2, and 3.5 gives
        ' 4. nKeta outside 0 to 28 throws.
        Proc_Round = Decimal.Round(dNum, nKeta)
    End Function

    ''' <summary>
    ''' Returns True only when TDB_Main can be queried for a Sort column. Every failure returns
    ''' False, because the result is set to False first.
    ''' </summary>
    Public Function db_ver_proc() As Boolean

        Dim rs As Recordset
        db_ver_proc = False
        'エラー時の飛び先設定
        On Error GoTo L0

        rs = mCn4.Execute("select Sort from TDB_Main")
        rs.Close()
        On Error GoTo 0

        '正常にオープン
        db_ver_proc = True
        Exit Function

L0:
        '新バージョンのＤＢと仮定
        If Err.Number = -2147217904 Then
            Exit Function
        End If

        ' Any other error still returns False, after showing its number and description.
        MsgBox(Err.Number & Err.Description) '====debug
    End Function

    Public Function get_Int(buf As String) As Integer
        ' Reads the first two characters as a big-endian pair: codes 1 and 2 give 1*256+2 = 258. A
        ' string shorter than two characters makes AscW receive an empty string, which throws.
        get_Int = AscW(Mid(buf, 1, 1)) * 256 + AscW(Mid(buf, 2, 1))
    End Function

    Public Function get_Dbl(buf As String) As Double
        ' Uses the same two-character formula as get_Int; only the result type is widened to
        ' Double.
        get_Dbl = AscW(Mid(buf, 1, 1)) * 256 + AscW(Mid(buf, 2, 1))
    End Function

    Public Function get_Long(ByVal buf As String) As Decimal
        ' Big-endian over four characters with weights 2^24, 2^16, 2^8 and 1. Decimal is used
        ' because a first code of 255 gives 4278190080, which is too large for Integer.
        get_Long = CDec(AscW(Mid(buf, 1, 1))) * 16777216 + CDec(AscW(Mid(buf, 2, 1))) * 65536 + CDec(AscW(Mid(buf, 3, 1))) * 256 + CDec(AscW(Mid(buf, 4, 1)))
    End Function

    ''' <summary>
    ''' Appends the first nReadBytes bytes of strMessage to log.dat in the current directory.
    ''' FileLen throws if the file does not exist yet.
    ''' </summary>
    Public Sub LogFile(strMessage() As Byte, nReadBytes As Integer)
        Dim sFile As Short
        Dim nBytes As Integer
        Dim i As Integer

        sFile = FreeFile()

        'ファイル
        Const sLogFile As String = "log.dat"

        'サイズ取得
        nBytes = FileLen(sLogFile)

        'ファイルオープン(I / O用記録サイズ設定)
        FileOpen(sFile, sLogFile, OpenMode.Binary)
        For i = 0 To nReadBytes - 1
            ' In Binary mode the position is 1-based, so for a 10-byte file the first new byte
            ' lands at position 11, right after the end.
            FilePut(sFile, strMessage(i), nBytes + i + 1)
        Next
        'ファイルを閉じる
        FileClose(sFile)
    End Sub

    ''' <summary>
    ''' Key filter that returns the key code to keep a keystroke and 0 to drop it. Digits, minus,
    ''' period, Ctrl-V (22) and Backspace pass.
    ''' </summary>
    Function Proc_Input_Number(ByVal KeyAscii As Short) As Object
        Dim chk As String

        chk = Chr(KeyAscii)

        ' And binds tighter than Or, so this reads as a digit range, or "-", or ".".
        If chk >= "0" And chk <= "9" Or chk = "-" Or chk = "." Then
            'すべてＯＫ
            Return KeyAscii
        ElseIf KeyAscii = 22 Then
            'Ctrl-V　＝　この場合ちゃんとチェックするかどうか迷ったがいいでしょう
            Return KeyAscii
        ElseIf chk = Chr(8) Then
            'ＢＡＣＫＳＰＡＣＥ
            Return KeyAscii
        Else
            '全てクリア
            Return 0
        End If
    End Function

    ''' <summary>
    ''' Char-based variant that keeps digits, Ctrl-V, Backspace and Enter, and turns every other
    ''' character into ChrW(0). Minus and period are not allowed here.
    ''' </summary>
    Public Function Proc_Input_Number_Only(KeyAscii As Char) As Char

        Dim TEST As Integer

        TEST = Val(KeyAscii)
        If IsNumeric(KeyAscii) Then
            TEST = Val(KeyAscii)
            If TEST >= 0 And TEST <= 9 Then
                Proc_Input_Number_Only = KeyAscii
            End If
        ElseIf KeyAscii = ChrW(22) Then
            Proc_Input_Number_Only = KeyAscii
        ElseIf KeyAscii = ChrW(8) Then  'Backspace
            Proc_Input_Number_Only = KeyAscii
        ElseIf KeyAscii = ChrW(13) Then  'ENTERキー
            Proc_Input_Number_Only = KeyAscii
        Else
            Proc_Input_Number_Only = ChrW(0)
        End If
    End Function
End Module
