''' <summary>
''' Runs one 食味計 measurement over Class_RS232CS and stores its parsed result. The expected order is
''' Communication_Start, Sokutei_Start to send the measure command, Get_Result to gather replies
''' into strBuffer until the text ERROR appears or 300 seconds pass, then Data_Save to write the
''' m_Data values into the table chosen by cmdsw1. Analyze_Result and Set_Data walk strBuffer from
''' left to right, each search starting where the previous value ended, and add values to m_Data
''' under fixed keys. Discharge opens and closes its own connection; Cancel and Communication_End
''' close the current one.
''' </summary>
Public Class Class_Syokumi
    Public m_nSoftNo As Long
    Public m_nSampleNo As Long
    ''' <summary>
    ''' Collection.Add raises an error when the key is already present, so each key can be added
    ''' only once per instance.
    ''' </summary>
    Public m_Data As New Collection
    Dim strBuffer As String

    ''' <summary>
    ''' Late-bound; holds the Class_RS232CS created by Communication_Start, or Nothing after a start
    ''' that raised an error.
    ''' </summary>
    Dim m_objCommunication As Object
    Dim m_bSyori As Boolean
    Public Function Discharge() As Boolean
        '排出

        Dim bReturn As Boolean = True

        bReturn = Communication_Start()
        If bReturn = True Then
            bReturn = m_objCommunication.Communication_Write(">THROW " & vbCr)
        End If
        ' The port is closed whether or not the write succeeded.
        If m_objCommunication Is Nothing = False Then
            m_objCommunication.Communication_End()
        End If

        Discharge = bReturn

    End Function
    Function Discharge_Stop() As Boolean
        '排出停止

        Dim bReturn As Boolean = True

        If m_objCommunication Is Nothing = False Then
            m_objCommunication.Communication_End()
        End If

        Discharge_Stop = bReturn

    End Function
    Sub Cancel()
        'キャンセル

        m_bSyori = False
        ' Clearing m_bSyori ends the Get_Result loop on its next pass; the DoEvents in that loop
        ' is what lets this run while it waits.
        If m_objCommunication Is Nothing = False Then
            m_objCommunication.Communication_End()
        End If
    End Sub
    Function Sokutei_Start() As Boolean
        '測定

        Return m_objCommunication.Communication_Write(">MEASURE /R" & vbCr)
    End Function
    Public Const DEF_SYOKUMI_TIMEOUT As Integer = 300
    Function Get_Result() As Boolean
        '測定結果取得
        Dim strData As String
        Dim blnReturn As Boolean = True
        Dim datStart As Date
        datStart = Now
        frmMainSokutei.SSRibbon1_1.Enabled = True
        strBuffer = ""
        m_bSyori = True
        ' Each pass appends whatever the short read returned; the loop stops on ERROR in the text,
        ' on Cancel, on m_bCancelS or on timeout.
        While m_bSyori And m_bCancelS = False

            strData = m_objCommunication.Communication_Read()

            strBuffer = strBuffer & strData

            If InStr(1, strBuffer, "ERROR") > 0 Then
                Analyze_Result()
                m_bSyori = False
            End If

            ' DateDiff counts whole seconds, so the loop ends once more than 300 have passed; a
            ' cancel leaves blnReturn True.
            If DateDiff("s", datStart, Now) > DEF_SYOKUMI_TIMEOUT Then
                '300秒でタイムアウト
                blnReturn = False
                m_bSyori = False
            End If
            DoEvents()
        End While

        Get_Result = blnReturn

    End Function
    Private Sub Analyze_Result()

        Dim iStartChar As Integer

        ' Only whether L01(A) occurs is used, so taking the position before the (B) replacement
        ' does not change the choice.
        iStartChar = InStr(1, strBuffer, "L01(A)")
        strBuffer = Replace(strBuffer, "(B)", "")

        If iStartChar = 0 Then
            Analyze_Result_CTA()
        Else
            Analyze_Result_RCTA()
        End If

    End Sub
    Private Sub Analyze_Result_CTA()
        'CTAの結果の解析
        Dim iStartChar As Integer
        Dim iEndChar As Integer
        Dim iMatchChar As Integer
        Dim iCount As Integer
        Dim ii As Integer
        Dim jj As Integer
        Dim strHinnsyu As String

        iStartChar = 1

        iStartChar = Set_Data(iStartChar, "P", " ", "P")
        iStartChar = Set_Data(iStartChar, "-", vbCrLf, "UketukeNo")

        iStartChar = Set_Data(iStartChar, "C01", "%", "C01")

        iStartChar = Set_Data(iStartChar, "C02", "%", "C02")
        ' Set_Data for C02 returned the position of its %, so one step on is the character right
        ' after it: "C02 7.1%A" stores DW as "A".
        iStartChar = iStartChar + 1
        m_Data.Add(Mid(strBuffer, iStartChar, 1), "DW", Nothing, Nothing)
        iStartChar = Set_Data(iStartChar, "C03", "%", "C03")

        iStartChar = Set_Data(iStartChar, "C04", "%", "C04")
        ' STU is the integer between the text STU and the next lowercase p, trimmed: " STU 78p"
        ' gives 78.
        iStartChar = InStr(iStartChar, strBuffer, "STU")
        iStartChar = iStartChar + 3
        iEndChar = InStr(iStartChar, strBuffer, "p")
        m_Data.Add(CInt(Trim(Mid(strBuffer, iStartChar, iEndChar - iStartChar))), "STU", Nothing, Nothing)

    End Sub
    Private Sub Analyze_Result_RCTA()
        'RCTAの結果の解析
        Dim iStartChar As Integer
        Dim iEndChar As Integer
        Dim iMatchChar As Integer
        Dim iCount As Integer
        Dim ii As Integer
        Dim jj As Integer
        Dim strHinnsyu As String

        iStartChar = 1

        iStartChar = Set_Data(iStartChar, "P", " ", "P")
        iStartChar = Set_Data(iStartChar, "-", vbCrLf, "UketukeNo")

        iStartChar = Set_Data(iStartChar, "C01", "%", "C01")

        iStartChar = Set_Data(iStartChar, "C02", "%", "C02")
        iStartChar = iStartChar + 1
        m_Data.Add(Mid(strBuffer, iStartChar, 1), "DW", Nothing, Nothing)
        iStartChar = Set_Data(iStartChar, "C03", "%", "C03")

        iStartChar = Set_Data(iStartChar, "C04", "%", "C04")
        iStartChar = InStr(iStartChar, strBuffer, "STU")
        iStartChar = iStartChar + 3
        iEndChar = InStr(iStartChar, strBuffer, "p")
        m_Data.Add(CInt(Trim(Mid(strBuffer, iStartChar, iEndChar - iStartChar))), "STU", Nothing, Nothing)

    End Sub
    ''' <summary>
    ''' Finds strStart at or after nStart, parses the trimmed text up to the next strEnd as a Double
    ''' under key strName, and returns the position of strEnd for the next search. Example: in "P12
    ''' -345" followed by CR LF, the call (1, "P", " ", "P") finds P at 1 and the space at 4, stores
    ''' 12 and returns 4; the next call with "-" then stores 345.
    ''' </summary>
    Private Function Set_Data(ByVal nStart As Integer, ByVal strStart As String, ByVal strEnd As String, ByVal strName As String) As Integer
        Dim nStartTmp As Integer

        nStartTmp = nStart

        nStart = InStr(nStart, strBuffer, strStart)
        ' When a marker is missing, 0 is stored under the marker text itself rather than strName,
        ' and the returned position is the one passed in.
        If nStart = 0 Then
            m_Data.Add(0, strStart, Nothing, Nothing)
        Else

            nStart = nStart + Len(strStart)

            nStartTmp = InStr(nStart, strBuffer, strEnd)
            If nStartTmp = 0 Then
                m_Data.Add(0, strStart, Nothing, Nothing)
                ' Without an end marker the next search resumes just after strStart.
                nStartTmp = nStart
            Else
                m_Data.Add(CDbl(Trim(Mid(strBuffer, nStart, nStartTmp - nStart))), strName, Nothing, Nothing)
            End If

        End If

        Set_Data = nStartTmp

    End Function
    Sub Data_Save()
        Dim rs As ADODB.Recordset
        Dim strTable As String
        Dim strSql As String
        Dim bTrans As Boolean

        strTable = ""

        On Error GoTo Err_

        ' Values 0 to 3 of cmdsw1 pick both the table here and the matching connection below.
        Select Case cmdsw1
            Case 0
                strTable = "TDW_食味判定"
            Case 1
                strTable = "TDB_食味判定"
            Case 2
                strTable = "TDJ_食味判定"
            Case 3
                strTable = "TDO_食味判定"
        End Select

        strSql = "SELECT * FROM " & strTable & _
        " where ソフトNo = " & m_nSoftNo & _
        " and サンプルNo = " & m_nSampleNo

        rs = New ADODB.Recordset

        Select Case cmdsw1
            Case 0
                ' Cursor type 2, lock type 3 and option 1 are ADO's dynamic cursor, optimistic
                ' locking and text command; the fields below overwrite the current row matched by
                ' ソフトNo and サンプルNo, so that row must already exist.
                rs.Open(strSql, mCn2, 2, 3, 1)
                mCn2.BeginTrans()

            Case 1
                rs.Open(strSql, mCn4, 2, 3, 1)
                mCn4.BeginTrans()
            Case 2
                rs.Open(strSql, mCn6, 2, 3, 1)
                mCn6.BeginTrans()
            Case 3
                rs.Open(strSql, mCn8, 2, 3, 1)
                mCn8.BeginTrans()
        End Select
        ' Set only after BeginTrans so the handler rolls back just a transaction that was actually
        ' started.
        bTrans = True


        rs.Fields("食味測定受付番号").Value = CInt(m_Data("UketukeNo"))
        rs.Fields("食味値").Value = m_Data("STU")
        rs.Fields("アミロース").Value = Proc_Round(CDec(m_Data("C01")), 1)
        rs.Fields("タンパク質").Value = Proc_Round(CDec(m_Data("C02")), 1)
        rs.Fields("水分").Value = Proc_Round(CDec(m_Data("C03")), 1)
        Select Case cmdsw1
            Case 0
            ' 脂肪酸度 is written only when cmdsw1 is 1, 2 or 3.
            Case 1, 2, 3
                rs.Fields("脂肪酸度").Value = Proc_Round(CDec(m_Data("C04")), 1)
        End Select
        rs.Fields("DWA区分").Value = m_Data("DW")

        rs.Fields("食味値測定日").Value = Now()

        rs.Update()
        rs.Close()

        Select Case cmdsw1
            Case 0
                mCn2.CommitTrans()
            Case 1
                mCn4.CommitTrans()
            Case 2
                mCn6.CommitTrans()
            Case 3
                mCn8.CommitTrans()
        End Select

        Exit Sub

Err_:
        ' Any pending edit is cancelled before closing; the error is not raised again, so the
        ' caller cannot tell a failed save from a successful one.
        If rs Is Nothing = False AndAlso rs.State <> 0 Then
            If rs.EOF = False AndAlso rs.BOF = False AndAlso rs.EditMode <> 0 Then rs.CancelUpdate()
            rs.Close()
        End If
        If bTrans Then
        Select Case cmdsw1
            Case 0
                mCn2.RollbackTrans()
            Case 1
                mCn4.RollbackTrans()
            Case 2
                mCn6.RollbackTrans()
            Case 3
                mCn8.RollbackTrans()
        End Select
        End If

    End Sub
    Function Communication_Start() As Boolean
        'RS232C に接続
        Dim rsTmp As ADODB.Recordset

        On Error GoTo Err_

        Communication_Start = True

        ' A new port wrapper is created on every start, with its COM number taken from the COM食味計
        ' column.
        m_objCommunication = New Class_RS232CS()

        rsTmp = mCn1.Execute("SELECT COM食味計 from 初期値;")
        m_objCommunication.PortNumber = rsTmp.Fields("COM食味計").Value
        m_objCommunication.BaudRate = 9600
        Communication_Start = m_objCommunication.Communication_Start()
        ' When the port start returns False, m_objCommunication stays set and the cable or power
        ' message is shown.
        If Communication_Start = False Then
            setMessage(1, "RS232Cケーブルが接続されていません。" & vbCrLf & _
                          "または食味計の電源がオフになっています。")
        End If

        rsTmp.Close()

        Exit Function

Err_:
        ' After an error the wrapper is discarded, so later calls see Nothing.
        If rsTmp Is Nothing = False AndAlso rsTmp.State <> 0 Then rsTmp.Close()
        Communication_Start = False
        setMessage(1, "RS232Cケーブルが接続されていません。" & vbCrLf & _
                      "または食味計の電源がオフになっています。")
        m_objCommunication = Nothing
    End Function
    Sub Communication_End()
        '接続終了
        If m_objCommunication Is Nothing = False Then
            m_objCommunication.Communication_End()
        End If

    End Sub
End Class
