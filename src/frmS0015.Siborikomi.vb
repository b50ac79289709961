' Writes the form's filter settings to a filter table, opens them back for the current data set,
' and runs the search that hands results to frmS0014. updSiborikomi turns each filter row on the
' panels into SET clauses of one UPDATE on the table's ID=1 row, and getSiborikomi opens that row
' into a shared recordset chosen by cmdsw1. The ribbon click handler validates input, calls the
' getData routine for the current mode, fills the grid through routines such as dspMeisai_W, and
' saves the filter. It then swaps this form for frmS0014, closing the shared recordsets opened for
' the search either after the grid step or on any error.
Imports System.Math
Imports ADODB
Imports System.Runtime.InteropServices
Partial Public Class frmS0015
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Hash maps a starting control index to a list of record strings. Each string's first letter
    ''' picks how that row's values are formatted, and the rest is the column name. Keys below 1000
    ''' read controls from SSPanel1_0 and the others from SSPanel1_2. Every index used needs
    ''' SSCheck1_n, imText1_Fn and imText1_Tn on that panel, or the cast or property access fails.
    ''' Always returns 0; conversion and database errors propagate to the caller.
    ''' </summary>
    Public Function updSiborikomi(ByRef sTableName As String, ByRef Hash As Hashtable, ByRef Cn As ADODB.Connection) As Integer
        Dim record, buf As String
        Dim k, CKeyCD, VKeyCD As Long
        Dim pnl As Panel
        Dim Ckbox As GrapeCity.Win.Buttons.GcCheckBox
        Dim Cmb1, Cmb2 As GrapeCity.Win.Editors.GcComboBox
        Dim cTxtBox1, cTxtBox2 As String
        Dim dTxtBox1, dTxtBox2 As Decimal
        ' 更新日付 is always set first, as yyyy/MM/dd, so every later clause can simply begin with a
        ' comma.
        Dim sql As String = "UPDATE " & sTableName & " SET 更新日付='" & Format(Now, "yyyy/MM/dd") & "' "
        ' Hashtable key order is not defined, but each clause targets its own columns, so the
        ' order only changes the SQL text.
        For Each a As Integer In Hash.Keys
            pnl = IIf(a < 1000, SSPanel1_0, SSPanel1_2)
            ' Records in one list map to consecutive control indices. For example, Hash(5) =
            ' {"aX", "*", "bY"} reads controls 5 for X, skips 6, and reads 7 for Y.
            For Each record In Hash(a)
                ' A "*" entry writes nothing but still consumes an index through the a += 1 below.
                If record <> "*" Then
                    Ckbox = pnl.Controls("SSCheck1_" & a)
                    ' For a record "aX", a checked row writes X = -1, 前X = the From value and 後X =
                    ' the To value. An unchecked row writes only X = 0 and leaves 前X and 後X as
                    ' stored. An unknown prefix writes nothing.
                    Select Case Mid(record, 1, 1)
                        Case "a"
                            If Ckbox.Checked = True Then
                                cTxtBox1 = pnl.Controls("imText1_F" & a).Text
                                cTxtBox2 = pnl.Controls("imText1_T" & a).Text
                                sql = sql & ", " & Mid(record, 2) & "= -1"
                                ' CLng throws on empty or non-numeric text and rounds any
                                ' fraction; the numbers go into the SQL unquoted.
                                sql = sql & ", 前" & Mid(record, 2) & "=" & CLng(cTxtBox1)
                                sql = sql & ", 後" & Mid(record, 2) & "=" & CLng(cTxtBox2)
                            Else
                                sql = sql & ", " & Mid(record, 2) & "= 0"
                            End If
                        Case "b"
                            If Ckbox.Checked = True Then
                                cTxtBox1 = pnl.Controls("imText1_F" & a).Text
                                cTxtBox2 = pnl.Controls("imText1_T" & a).Text
                                sql = sql & ", " & Mid(record, 2) & "= -1"
                                ' An untouched date mask "____/__/__" is stored as '0'. Doubling
                                ' single quotes keeps a quote typed in the box from ending the SQL
                                ' literal.
                                sql += ", 前" & Mid(record, 2) & "= '" & IIf(cTxtBox1 = "____/__/__", "0", Replace(cTxtBox1, "'", "''")) & "'"
                                sql += ", 後" & Mid(record, 2) & "= '" & IIf(cTxtBox2 = "____/__/__", "0", Replace(cTxtBox2, "'", "''")) & "'"
                            Else
                                sql = sql & ", " & Mid(record, 2) & "= 0"
                            End If
                        Case "c"
                            If Ckbox.Checked = True Then
                                cTxtBox1 = pnl.Controls("imText1_F" & a).Text
                                cTxtBox2 = pnl.Controls("imText1_T" & a).Text
                                sql = sql & ", " & Mid(record, 2) & "= -1"
                                ' Free text is quoted the same way, with no mask check.
                                sql += ", 前" & Mid(record, 2) & "= '" & Replace(cTxtBox1, "'", "''") & "'"
                                sql += ", 後" & Mid(record, 2) & "= '" & Replace(cTxtBox2, "'", "''") & "'"
                            Else
                                sql = sql & ", " & Mid(record, 2) & "= 0"
                            End If
                        Case "d", "e", "f", "g", "h"
                            If Ckbox.Checked = True Then
                                cTxtBox1 = pnl.Controls("imText1_F" & a).Text
                                cTxtBox2 = pnl.Controls("imText1_T" & a).Text
                                buf = Mid(record, 1, 1)
                                Select Case buf
                                    Case "d"
                                        ' The whole list is scanned without stopping, so if a name
                                        ' appears twice the last match's code wins. The same holds
                                        ' for the other lists below.
                                        For k = 0 To UBound(MenuData1)
                                            If cTxtBox1 = MenuData1(k).strMeisyou Then
                                                CKeyCD = MenuData1(k).lngCode
                                            End If
                                            If cTxtBox2 = MenuData1(k).strMeisyou Then
                                                VKeyCD = MenuData1(k).lngCode
                                            End If
                                        Next
                                    Case "e"
                                        For k = 0 To UBound(MenuData2)
                                            If cTxtBox1 = MenuData2(k).strMeisyou Then
                                                CKeyCD = MenuData2(k).lngCode
                                            End If
                                            If cTxtBox2 = MenuData2(k).strMeisyou Then
                                                VKeyCD = MenuData2(k).lngCode
                                            End If
                                        Next
                                    Case "f"
                                        For k = 0 To UBound(MenuData3)
                                            If cTxtBox1 = MenuData3(k).strMeisyou Then
                                                CKeyCD = MenuData3(k).lngCode
                                            End If
                                            If cTxtBox2 = MenuData3(k).strMeisyou Then
                                                VKeyCD = MenuData3(k).lngCode
                                            End If
                                        Next
                                    Case "g"
                                        For k = 0 To UBound(MenuData4)
                                            If cTxtBox1 = MenuData4(k).strMeisyou Then
                                                CKeyCD = MenuData4(k).lngCode
                                            End If
                                            If cTxtBox2 = MenuData4(k).strMeisyou Then
                                                VKeyCD = MenuData4(k).lngCode
                                            End If
                                        Next
                                    Case "h"
                                        For k = 0 To UBound(MenuData5)
                                            If cTxtBox1 = MenuData5(k).strMeisyou Then
                                                CKeyCD = MenuData5(k).lngCode
                                            End If
                                            If cTxtBox2 = MenuData5(k).strMeisyou Then
                                                VKeyCD = MenuData5(k).lngCode
                                            End If
                                        Next
                                    Case "i"
                                        For k = 0 To UBound(MenuData6)
                                            If cTxtBox1 = MenuData6(k).strMeisyou Then
                                                CKeyCD = MenuData6(k).lngCode
                                            End If
                                            If cTxtBox2 = MenuData6(k).strMeisyou Then
                                                VKeyCD = MenuData6(k).lngCode
                                            End If
                                        Next
                                End Select
                                ' Codes for the d–h types are written as unquoted numbers.
                                sql = sql & ", " & Mid(record, 2) & "= -1"
                                sql = sql & ", 前" & Mid(record, 2) & "= " & CKeyCD
                                sql = sql & ", 後" & Mid(record, 2) & "= " & VKeyCD
                            Else
                                sql = sql & ", " & Mid(record, 2) & "= 0"
                            End If
                        Case "i"
                            If Ckbox.Checked = True Then
                                cTxtBox1 = pnl.Controls("imText1_F" & a).Text
                                cTxtBox2 = pnl.Controls("imText1_T" & a).Text
                                ' Type i looks names up in MenuData6 and, unlike d–h, writes the
                                ' codes as quoted literals.
                                For k = 0 To UBound(MenuData6)
                                    If cTxtBox1 = MenuData6(k).strMeisyou Then
                                        CKeyCD = MenuData6(k).lngCode
                                    End If
                                    If cTxtBox2 = MenuData6(k).strMeisyou Then
                                        VKeyCD = MenuData6(k).lngCode
                                    End If
                                Next
                                sql = sql & ", " & Mid(record, 2) & "= -1"
                                sql += ", 前" & Mid(record, 2) & "= '" & CKeyCD & "'"
                                sql += ", 後" & Mid(record, 2) & "= '" & VKeyCD & "'"
                            Else
                                sql = sql & ", " & Mid(record, 2) & "= 0"
                            End If
                        Case "j"
                            If Ckbox.Checked = True Then
                                ' For this type the From and To controls are combo boxes, not text
                                ' boxes.
                                Cmb1 = pnl.Controls("imText1_F" & a)
                                Cmb2 = pnl.Controls("imText1_T" & a)
                                sql = sql & ", " & Mid(record, 2) & "= -1"
                                ' Only the 前 column is written, holding the From combo's
                                ' zero-based SelectedIndex.
                                sql += ", 前" & Mid(record, 2) & "= " & Cmb1.SelectedIndex
                            Else
                                sql = sql & ", " & Mid(record, 2) & "= 0"
                            End If
                        Case "v"
                            If Ckbox.Checked = True Then
                                ' CDec throws on blank or non-numeric text; the decimal is
                                ' appended to the SQL as text.
                                dTxtBox1 = CDec(pnl.Controls("imText1_F" & a).Text)
                                dTxtBox2 = CDec(pnl.Controls("imText1_T" & a).Text)
                                sql = sql & ", " & Mid(record, 2) & "= -1"
                                sql = sql & ", 前" & Mid(record, 2) & "= " & dTxtBox1
                                sql = sql & ", 後" & Mid(record, 2) & "= " & dTxtBox2
                            Else
                                sql = sql & ", " & Mid(record, 2) & "= 0"
                            End If
                    End Select
                End If
                ' The index advances once per record, whatever the record type, which gives the
                ' consecutive mapping described above.
                a += 1
            Next
        Next
        sql += " WHERE ID=1"
        ' Option 1 is adCmdText, so the built string is executed as literal SQL.
        Cn.Execute(sql, , 1)
        Return 0
    End Function
    ''' <summary>
    ''' Opens the ID=1 filter row for the current mode into that mode's shared recordset, which
    ''' stays open after return. Returns 1 for an unknown mode or any exception, 3 when the row is
    ''' missing, and 0 otherwise.
    ''' </summary>
    Private Function getSiborikomi() As Integer
        Dim cn As ADODB.Connection
        Dim rs As ADODB.Recordset
        Dim sql As String

        Try
            '3) Recordsetの定義&オープン
            Select Case cmdsw1
                Case 0
                    rs = mRs8
                    cn = mCn2
                    sql = "SELECT * FROM TDW_絞り込み WHERE ID=1"
                Case 1
                    rs = mRs9
                    cn = mCn4
                    sql = "SELECT * FROM TDB_絞り込み WHERE ID=1"
                Case 2
                    rs = mRs109
                    cn = mCn6
                    sql = "SELECT * FROM TDJ_絞り込み WHERE ID=1"
                Case 3
                    rs = mRs209
                    cn = mCn8
                    sql = "SELECT * FROM TDO_絞り込み WHERE ID=1"
                Case Else
                    Return 1
            End Select

            ' A dynamic cursor with optimistic locking lets the caller edit the row through the
            ' shared recordset.
            rs.Open(sql, cn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
            If rs.RecordCount = 0 Then Return 3
        Catch ex As Exception
            Return 1
        End Try

        ' Return Nothing from an Integer function yields 0, the success code.
        Return Nothing
    End Function
    ''' <summary>
    ''' Both ribbon buttons share this handler; sender's Name decides whether a search runs.
    ''' </summary>
    Private Sub SSRibbon1_Click(sender As Object, e As System.EventArgs) Handles SSRibbon1_0.Click, SSRibbon1_1.Click
        Dim msg As String = ""
        Dim ss = CType(sender, GrapeCity.Win.Buttons.GcShapeButton)
        Try
            ' Check_USBKEY runs before validation or any database work.
            Check_USBKEY()
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

            ' The codes handled are 3 (a checked item is blank), 5 (too many digits), 7 (invalid
            ' value) and 9 (40 or more checks). Any other code lets the search proceed.
            Select Case chkNyuryoku()
                Case 3
                    msg = "検索条件が空白の項目があります。" & vbCrLf & _
                            "チェックをつけた項目は必ず入力してください。"
                Case 5
                    msg = "桁数オーバーです。"
                Case 7
                    msg = "正しくない値を入力しています。"
                Case 9
                    msg = "検索項目の指定が多すぎます。" & vbCrLf & _
                           "※チェックは40個未満にしてください。"
            End Select
            If msg.Length > 0 Then
                setMessage(1, msg)
                ' Exit Sub inside Try still runs Finally, so the wait cursor is always reset.
                Exit Sub
            End If
            ' Only SSRibbon1_0 runs a search; SSRibbon1_1 skips straight to showing frmS0014 with
            ' its existing contents.
            If ss.Name = "SSRibbon1_0" Then

                Select Case cmdsw1
                    Case 0
                        ' When getData_W returns True the chart is cleared instead of filling the
                        ' grid. Both branches save the filter afterward.
                        If getData_W() Then
                            frmS0014.clearDrawBarChart2()
                            updSiborikomi_W()
                        Else
                            dspMeisai_W()

                            frmS0014.fnc_SpreadChg()
                            updSiborikomi_W()
                        End If
                        ' Only this mode's two recordsets are closed here; the Catch block closes
                        ' all of them.
                        If mRs6.State Then mRs6.Close()
                        If mRs10.State Then mRs10.Close()
                    Case 1
                        If getData_B() Then
                            frmS0014.clearDrawBarChart2()
                            updSiborikomi_B()
                        Else
                            dspMeisai_B()
                            frmS0014.fnc_SpreadChg()
                            updSiborikomi_B()
                        End If
                        If mRs7.State Then mRs7.Close()
                        If mRs11.State Then mRs11.Close()
                    Case 2
                        If getData_J() Then
                            frmS0014.clearDrawBarChart2()
                            updSiborikomi_J()
                        Else
                            dspMeisai_J()
                            frmS0014.fnc_SpreadChg()
                            updSiborikomi_J()
                        End If
                        If mRs107.State Then mRs107.Close()
                        If mRs111.State Then mRs111.Close()
                    Case 3
                        If getData_O() Then
                            frmS0014.clearDrawBarChart2()
                            updSiborikomi_O()
                        Else
                            dspMeisai_O()
                            frmS0014.fnc_SpreadChg()
                            updSiborikomi_O()
                        End If
                        If mRs207.State Then mRs207.Close()
                        If mRs211.State Then mRs211.Close()
                End Select
            End If
            ' DataKey is cut back to one element and its counter reset before frmS0014 is shown.
            ReDim DataKey(0)
            lngKeycnt = 0

            ' TopMost is set before Show and cleared after this form hides, bringing frmS0014 to
            ' the front without leaving it pinned above other windows.
            frmS0014.TopMost = True
            frmS0014.Show()
            Select Case cmdsw1
                Case 0
                    ' The first label takes the count for the current data set and the second the
                    ' overall sample count, lngSamplesu.
                    frmS0014.lblSamplesu_0.Text = lngWcount
                Case 1
                    frmS0014.lblSamplesu_0.Text = lngBcount
                Case 2
                    frmS0014.lblSamplesu_0.Text = lngJcount
                Case 3
                    frmS0014.lblSamplesu_0.Text = lngOcount
            End Select

            frmS0014.lblSamplesu_1.Text = lngSamplesu
            Me.Hide()
            frmS0014.TopMost = False

        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.StackTrace)

            ' All eight recordsets are checked because the failing step is unknown. A nonzero
            ' State counts as True, meaning the recordset is open.
            If mRs7.State Then mRs7.Close()
            If mRs11.State Then mRs11.Close()
            If mRs6.State Then mRs6.Close()
            If mRs10.State Then mRs10.Close()
            If mRs107.State Then mRs107.Close()
            If mRs111.State Then mRs111.Close()
            If mRs207.State Then mRs207.Close()
            If mRs211.State Then mRs211.Close()
        Finally
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Fills frmS0014's grid from mRs6 and mRs10, one grid row per mRs6 record, and records each
    ''' row's sample and soft numbers in DataKeysv. Nothing happens when lngSamplesu is 0 or
    ''' KensakusData is empty.
    ''' </summary>
    Public Sub dspMeisai_W()
        Dim DataCode, i, k As Long
        Dim Spread As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType

        If lngSamplesu = 0 Then Exit Sub
        If KensakusData.Length = 0 Then Exit Sub
        frmS0014.dspMeisaiW()
        ' DataKeysv gets RecordCount + 2 slots, of which only 0 to RecordCount - 1 are filled
        ' below.
        ReDim DataKeysv(mRs6.RecordCount + 1)
        spMeisaicnt = mRs6.RecordCount
        ' mRs6 and mRs10 are advanced together, so record i of each must describe the same sample.
        For i = 0 To mRs6.RecordCount - 1
            With frmS0014.vaSpread1_Sheet1
                k = 1
                .RowCount = mRs6.RecordCount
                ' KensakusData must reach index 109; index 0 is not read here. k restarts at 1 for
                ' every grid row.
                For DataCode = 1 To 109
                    dspMeisai("TDW", KensakusData(DataCode).Koumoku, i, k, mRs6, mRs10, Hash_W)
                Next DataCode
                ' Both numbers are read through fncNullDataL with "0" as the default argument.
                DataKeysv(i).SAMPLENO = fncNullDataL(mRs6.Fields("TDW_Main.サンプルNo").Value, "0")
                DataKeysv(i).SOFTNO = fncNullDataL(mRs6.Fields("TDW_Main.ソフトNo").Value, "0")
                mRs6.MoveNext()
                mRs10.MoveNext()
            End With
        Next i
    End Sub
End Class
