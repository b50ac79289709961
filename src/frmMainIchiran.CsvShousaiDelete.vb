' Exports per-sample detail tables to CSV and deletes the selected samples' records for the rows
' ticked in the first column of vaSpread1_Sheet1, with cmdsw1 (0 to 3) choosing the W, B, J or O
' data set throughout. outputCsvShousaiData opens each sample's own detail database through ACE
' OLEDB and writes its rows to a CSV file. delData asks for confirmation and then calls spSmeisai,
' which runs delRecord and delDetail for each ticked row and then refreshes the list. The export
' reads its keys from DataKey by a 1-based count of ticked rows, while deletion reads DataKeysv by
' the row index itself.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb

Imports ADODB 'ClassicADO'
Imports ADOX


Partial Public Class frmMainIchiran
    Inherits System.Windows.Forms.Form

    '-------------------------------------------------------------------------------
    ' 　サブルーチン名　：　outputCsvShousaiData
    ' 　機能　          ：　教師データ詳細出力
    ' 　備考　          ：
    Public Sub outputCsvShousaiData()

        Dim Cn2 As ADODB.Connection
        Dim rr As ADODB.Recordset

        Dim I As Long
        Dim k As Long
        Dim SOFTNO As Long
        Dim SAMPLENO As Long
        Dim gu8FileNum As Integer

        Dim strDetailName As String
        Dim strJudgeDtlFile As String = ""
        Dim strCsvPath As String
        Dim strImgName As String
        Dim strRegName As String = ""
        Dim strImgNon As String

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor


        ' One file number is taken once and reused for every sample; this works because the
        ' Finally block closes it before the next FileOpen.
        gu8FileNum = FreeFile()



        ' With no chosen directory, filePath5 is used as is, so it must already end in a
        ' separator, since file names are appended straight onto it.
        If strDirname = "" Then
            strCsvPath = filePath5
        Else
            strCsvPath = strDirname & "\"
        End If


        ' k counts only ticked rows, so DataKey(1) belongs to the first ticked row, DataKey(2) to
        ' the second, and so on. Example: if rows 0 and 3 are ticked, row 3 uses DataKey(2).
        k = 1
        For I = 0 To (spMeisaicnt - 1)
            With vaSpread1_Sheet1
                If .Cells(I, 0).Value = 1 Then
                    SOFTNO = DataKey(k).SOFTNO      '２．01．15
                    SAMPLENO = DataKey(k).SAMPLENO  '２．01．15
                    ' Each case builds three names that must agree. For example, cmdsw1 = 1 with
                    ' SOFTNO 12 and SAMPLENO 3 gives the CSV strCsvPath & "BDetail_12_3.csv", the
                    ' database GetDatailPath(12, 3) & "\BDetail.mdb", and the table "BDetail"
                    ' inside it.
                    Select Case cmdsw1
                        Case 0
                            '１．２ｖ    12/29
                            strJudgeDtlFile = strCsvPath & "WDetail_" & SOFTNO & "_" & SAMPLENO & ".csv"
                            strDetailName = GetDatailPath(SOFTNO, SAMPLENO)
                            strDetailName = strDetailName & "\WDetail.mdb"
                            strRegName = "WDetail"

                        Case 1
                            '１．２ｖ    12/29
                            strJudgeDtlFile = strCsvPath & "BDetail_" & SOFTNO & "_" & SAMPLENO & ".csv"
                            strDetailName = GetDatailPath(SOFTNO, SAMPLENO)
                            strDetailName = strDetailName & "\BDetail.mdb"
                            strRegName = "BDetail"

                        Case 2
                            '１．２ｖ    12/29
                            strJudgeDtlFile = strCsvPath & "JDetail_" & SOFTNO & "_" & SAMPLENO & ".csv"
                            strDetailName = GetDatailPath(SOFTNO, SAMPLENO)
                            strDetailName = strDetailName & "\JDetail.mdb"
                            strRegName = "JDetail"

                        Case 3
                            '１．２ｖ    12/29
                            strJudgeDtlFile = strCsvPath & "ODetail_" & SOFTNO & "_" & SAMPLENO & ".csv"
                            strDetailName = GetDatailPath(SOFTNO, SAMPLENO)
                            strDetailName = strDetailName & "\ODetail.mdb"
                            strRegName = "ODetail"
                        ' Any other mode value leaves the whole export at once, before later rows
                        ' are processed.
                        Case Else
                            Exit Sub
                    End Select

                    'OPEN CSV
                    strImgNon = Dir(strDetailName, FileAttribute.Normal)
                    ' Dir returns an empty string when the detail database does not exist, so that
                    ' sample gets no CSV at all, not even an empty one; k still advances below so
                    ' later rows keep their DataKey entries.
                    If Len(strImgNon) > 0 Then
                        ' OpenMode.Output creates the CSV or overwrites an existing file of the
                        ' same name.
                        FileOpen(gu8FileNum, strJudgeDtlFile, OpenMode.Output)
                        Try

                        ' WriteLine separates items with commas and puts quotes around strings, so
                        ' the header row comes out quoted and matches the ten fields written per
                        ' record below.
                        WriteLine(gu8FileNum, "ID", "AreaU", "AreaS", "Length", "Width", "Thick", "Hakudo", "Volume", "Aspect", "Hanbetsu")

                        strImgName = "provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & strDetailName & ";"
                        Cn2 = New ADODB.Connection
                        Cn2.Open(strImgName)

                        rr = New ADODB.Recordset
                        ' The detail table has the same name as its database file (WDetail,
                        ' BDetail, JDetail or ODetail) and is opened whole as a table, not through
                        ' a query.
                        rr.Open(strRegName, Cn2, ADODB.CursorTypeEnum.adOpenStatic, _
                                   ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTable)

                        ' Records are written in the order the static cursor returns them; an
                        ' empty table leaves a CSV holding only the header.
                        Do Until rr.EOF
                            '-- CSVデータ出力
                            WriteLine(gu8FileNum, rr.Fields("ID").Value, _
                                      rr.Fields("AreaU").Value, _
                                      rr.Fields("AreaS").Value, _
                                      rr.Fields("Length").Value, _
                                      rr.Fields("Width").Value, _
                                      rr.Fields("Thick").Value, _
                                      rr.Fields("Hakudo").Value, _
                                      rr.Fields("Volume").Value, _
                                      rr.Fields("Aspect").Value, _
                                      rr.Fields("hanbetsu").Value)

                            rr.MoveNext()
                        Loop
                        rr.Close()
                        Catch
                            ' The cursor is restored before the exception is rethrown, because the
                            ' normal reset at the end of the method is skipped on failure.
                            Me.Cursor = System.Windows.Forms.Cursors.Default
                            Throw
                        Finally
                            FileClose(gu8FileNum)
                            ' The state checks let cleanup run whether the failure happened before
                            ' or after the recordset and connection were opened or closed.
                            If rr IsNot Nothing AndAlso rr.State <> ADODB.ObjectStateEnum.adStateClosed Then rr.Close()
                            If Cn2 IsNot Nothing AndAlso Cn2.State <> ADODB.ObjectStateEnum.adStateClosed Then Cn2.Close()
                        End Try
                    End If

                    k += 1
                End If
            End With
        Next

        Me.Cursor = System.Windows.Forms.Cursors.Default

    End Sub

    '-------------------------------------------------------------------------------
    ' 　サブルーチン名　：　spSmeisai
    ' 　機能　          ：　
    ' 　備考　          ：
    Private Sub spSmeisai()
        ' i is both the grid row and the DataKeysv index here, unlike the export, which counts
        ' ticked rows separately.
        Dim i As Long

        For i = 0 To spMeisaicnt - 1
            With vaSpread1_Sheet1
                If .Cells(i, 0).Value = 1 Then
                    ' The keys go into mode-specific fields svKey1 to svKey8, and each mode
                    ' deletes from its own table prefix (TDW, TDB, TDJ, TDO) through its own
                    ' connection (mCn2, mCn4, mCn6, mCn8).
                    Select Case cmdsw1
                        Case 0
                            svKey1 = DataKeysv(i).SOFTNO
                            svKey2 = DataKeysv(i).SAMPLENO
                            '２．０６－２ｖ

                            Call delRecord("TDW", svKey1, svKey2, mCn2)


                        Case 1
                            svKey3 = DataKeysv(i).SOFTNO
                            svKey4 = DataKeysv(i).SAMPLENO
                            '２．０６－２ｖ

                            Call delRecord("TDB", svKey3, svKey4, mCn4)


                        Case 2
                            svKey5 = DataKeysv(i).SOFTNO
                            svKey6 = DataKeysv(i).SAMPLENO
                            '２．０６－２ｖ

                            Call delRecord("TDJ", svKey5, svKey6, mCn6)


                        Case 3
                            svKey7 = DataKeysv(i).SOFTNO
                            svKey8 = DataKeysv(i).SAMPLENO
                            '２．０６－２ｖ
                            Call delRecord("TDO", svKey7, svKey8, mCn8)

                    End Select

                    ' delDetail runs for every ticked row in every mode, including a mode value
                    ' outside 0 to 3, for which no delRecord call is made.
                    Call delDetail()


                End If
            End With
        Next

        ' Once all deletions are done, the grid is cleared and then refilled from the search form,
        ' or the menu is cleared.
        Call clSpread()

        '2.00.02:計算式作成不具合No071:876 条件確定ビュー基本表示不正 add start-----
        Select Case cmdsw1
            Case 0
                ' A nonzero result from the mode's getData_ call leads to clMenu; zero redisplays
                ' the detail list through the matching dspMeisai_ routine. The mode's two shared
                ' recordsets are then closed if still open.
                If frmMainKensaku.getData_W <> 0 Then
                    Call clMenu()
                Else
                    Call frmMainKensaku.dspMeisai_W()
                End If
                If mRs6.State <> ADODB.ObjectStateEnum.adStateClosed Then
                    mRs6.Close()
                End If

                If mRs10.State <> ADODB.ObjectStateEnum.adStateClosed Then
                    mRs10.Close()
                End If

            Case 1
                If frmMainKensaku.getData_B <> 0 Then
                    Call clMenu()
                Else
                    Call frmMainKensaku.dspMeisai_B()
                End If

                If mRs7.State <> ADODB.ObjectStateEnum.adStateClosed Then
                    mRs7.Close()
                End If

                If mRs11.State <> ADODB.ObjectStateEnum.adStateClosed Then
                    mRs11.Close()
                End If

            Case 2
                If frmMainKensaku.getData_J <> 0 Then
                    Call clMenu()
                Else
                    Call frmMainKensaku.dspMeisai_J()
                End If

                If mRsJ21.State <> ADODB.ObjectStateEnum.adStateClosed Then
                    mRsJ21.Close()
                End If

                If mRsJ22.State <> ADODB.ObjectStateEnum.adStateClosed Then
                    mRsJ22.Close()
                End If

            Case 3
                If frmMainKensaku.getData_O <> 0 Then
                    Call clMenu()
                Else
                    Call frmMainKensaku.dspMeisai_O()
                End If

                If mRs207.State <> ADODB.ObjectStateEnum.adStateClosed Then
                    mRs207.Close()
                End If

                ' Unlike the other cases, this close happens only when the recordset is in the
                ' open state, not whenever it is in any state other than closed.
                If mRs211.State = ADODB.ObjectStateEnum.adStateOpen Then
                    mRs211.Close()
                End If
        End Select
        '2.00.02:計算式作成不具合No071:876 条件確定ビュー基本表示追加機能追加 add start-----
        '２．０６－２ｖ
        ReDim DataKey(0)

        lngKeycnt = 0

    End Sub


    '-------------------------------------------------------------------------------
    ' 　サブルーチン名　：　delRecord　（レコードの削除用）
    ' 　機能　          ：　ソフト名を受け取り、指定されたソフトの削除を行う
    '　 整形日　        ：　H13.２.22
    '　 備考　          ：
    Public Function delRecord(ByRef sName As String, ByRef sKey1 As String, ByRef sKey2 As String, ByRef Cn As ADODB.Connection) As Integer

        Dim sCondition As String
        Dim lngCheck As Long

        Try
            ' Both keys must parse as whole numbers before they are joined into the SQL text;
            ' otherwise nothing is deleted and 1 is returned. lngCheck is only a scratch target
            ' for the parse.
            If Not Long.TryParse(sKey1, lngCheck) OrElse Not Long.TryParse(sKey2, lngCheck) Then
                delRecord = 1
                Exit Function
            End If

            '２．０６－２ｖ

            sCondition = "DELETE FROM " & sName & "_Main WHERE " & sName & "_Main.ソフトNo = " & sKey1 _
                        & " AND " & sName & "_Main.サンプルNo = " & sKey2

            Cn.Execute(sCondition, , ADODB.CommandTypeEnum.adCmdText)

            ' The O set (TDO) keeps only its main and 食味判定 tables here, so all the measurement and
            ' distribution tables below are skipped for it.
            If sName <> "TDO" Then

                sCondition = "DELETE FROM " & sName & "_重比測定値 WHERE " & sName & "_重比測定値.ソフトNo = " & sKey1 _
                & " AND " & sName & "_重比測定値.サンプルNo = " & sKey2

                Cn.Execute(sCondition, , ADODB.CommandTypeEnum.adCmdText)


                sCondition = "DELETE FROM " & sName & "_粒比測定値 WHERE " & sName & "_粒比測定値.ソフトNo = " & sKey1 _
                & " AND " & sName & "_粒比測定値.サンプルNo = " & sKey2

                Cn.Execute(sCondition, , ADODB.CommandTypeEnum.adCmdText)


                sCondition = "DELETE FROM " & sName & "_粒測定値 WHERE " & sName & "_粒測定値.ソフトNo = " & sKey1 _
                & " AND " & sName & "_粒測定値.サンプルNo = " & sKey2

                Cn.Execute(sCondition, , ADODB.CommandTypeEnum.adCmdText)

                sCondition = "DELETE FROM " & sName & "_長さ分布 WHERE " & sName & "_長さ分布.ソフトNo = " & sKey1 _
                & " AND " & sName & "_長さ分布.サンプルNo = " & sKey2

                Cn.Execute(sCondition, , ADODB.CommandTypeEnum.adCmdText)

                sCondition = "DELETE FROM " & sName & "_幅分布 WHERE " & sName & "_幅分布.ソフトNo = " & sKey1 _
                & " AND " & sName & "_幅分布.サンプルNo = " & sKey2

                Cn.Execute(sCondition, , ADODB.CommandTypeEnum.adCmdText)

                sCondition = "DELETE FROM " & sName & "_厚み分布 WHERE " & sName & "_厚み分布.ソフトNo = " & sKey1 _
                & " AND " & sName & "_厚み分布.サンプルNo = " & sKey2

                Cn.Execute(sCondition, , ADODB.CommandTypeEnum.adCmdText)

                '２．０６－２ｖ

                sCondition = "DELETE FROM " & sName & "_白度分布 WHERE " & sName & "_白度分布.ソフトNo = " & sKey1 _
                & " AND " & sName & "_白度分布.サンプルNo = " & sKey2

                Cn.Execute(sCondition, , ADODB.CommandTypeEnum.adCmdText)

                sCondition = "DELETE FROM " & sName & "_整粒長さ分布 WHERE " & sName & "_整粒長さ分布.ソフトNo = " & sKey1 _
                & " AND " & sName & "_整粒長さ分布.サンプルNo = " & sKey2

                Cn.Execute(sCondition, , ADODB.CommandTypeEnum.adCmdText)

                sCondition = "DELETE FROM " & sName & "_整粒幅分布 WHERE " & sName & "_整粒幅分布.ソフトNo = " & sKey1 _
                & " AND " & sName & "_整粒幅分布.サンプルNo = " & sKey2

                Cn.Execute(sCondition, , ADODB.CommandTypeEnum.adCmdText)

                sCondition = "DELETE FROM " & sName & "_整粒厚み分布 WHERE " & sName & "_整粒厚み分布.ソフトNo = " & sKey1 _
                & " AND " & sName & "_整粒厚み分布.サンプルNo = " & sKey2

                Cn.Execute(sCondition, , ADODB.CommandTypeEnum.adCmdText)

                sCondition = "DELETE FROM " & sName & "_整粒白度分布 WHERE " & sName & "_整粒白度分布.ソフトNo = " & sKey1 _
                & " AND " & sName & "_整粒白度分布.サンプルNo = " & sKey2

                Cn.Execute(sCondition, , ADODB.CommandTypeEnum.adCmdText)

                ' Only TDW and TDB also have 米鑑定 and 水分分布 rows removed.
                If (sName <> "TDJ") And (sName <> "TDO") Then
                    sCondition = "DELETE FROM " & sName & "_米鑑定 WHERE " & sName & "_米鑑定.ソフトNo = " & sKey1 _
                                & " AND " & sName & "_米鑑定.サンプルNo = " & sKey2

                    Cn.Execute(sCondition, , ADODB.CommandTypeEnum.adCmdText)

                    sCondition = "DELETE FROM " & sName & "_水分分布 WHERE " & sName & "_水分分布.ソフトNo = " & sKey1 _
                                & " AND " & sName & "_水分分布.サンプルNo = " & sKey2

                    Cn.Execute(sCondition, , ADODB.CommandTypeEnum.adCmdText)
                End If

            End If

            ' The 食味判定 rows are deleted for every prefix, including TDO.
            sCondition = "DELETE FROM " & sName & "_食味判定 WHERE " & sName & "_食味判定.ソフトNo = " & sKey1 _
                    & " AND " & sName & "_食味判定.サンプルNo = " & sKey2

            Cn.Execute(sCondition, , ADODB.CommandTypeEnum.adCmdText)

        Catch ex As Exception
            ' Any failure in an Execute call ends the deletions there and returns 1; on success
            ' the function result keeps its default of 0. spSmeisai does not check this value.
            delRecord = 1
        End Try
    End Function
    '---------------------------------------------------------------------
    ' 　サブルーチン名　：　delData
    ' 　機能　          ：　レコードの削除
    '　 整形日　        ：　10.14.98
    '　 備考　          ：
    Private Sub delData()

        Dim strMsg As String

        ' The form is disabled while the confirmation is shown so the grid selection cannot change
        ' under it, and it is re-enabled in both branches.
        Me.Enabled = False
        strMsg = "選択したデータを削除してもいいですか？"
        ' setMessage with type 4 asks the user to confirm deleting the selected data; only a True
        ' result goes on to spSmeisai.
        If setMessage(4, strMsg) Then
            Me.Enabled = True
        Else
            Me.Enabled = True
            Exit Sub
        End If


        Call spSmeisai()

    End Sub
End Class
