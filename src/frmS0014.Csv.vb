' Lets the user reorder search items, export checked rows to CSV and delete checked rows. A row
' counts as checked when its column 0 value is 1. The form-level mode cmdsw1 (0 to 3) picks the
' table prefix TDW, TDB, TDJ or TDO and the matching connection mCn2, mCn4, mCn6 or mCn8. The
' up/down handler swaps a row of vaSpread2_1_Sheet1 together with its KensakuDatar entry, then
' saves through updKensaku and redraws through fnc_SpreadChg. outputCsv writes one summary CSV
' from vaSpread1_Sheet1 plus database values, outputCsv2 copies a detail .mdb table into one CSV
' per checked row, and spSmeisai deletes checked rows and reloads the list through frmS0015.
Imports GrapeCity.Win.Editors


Partial Public Class frmS0014
    Inherits System.Windows.Forms.Form

    '**********************************************************
    '　処理概要：検索項目上下
    '　　　　　：(名称はcontrol配列を示し、対象は現在の項目)
    '　戻り値　：なし
    '　引数　　：なし
    '**********************************************************
    Private Sub SSCommand2_0_Click(sender As System.Object, e As System.EventArgs) Handles SSCommand2_1.Click, SSCommand2_0.Click
        ' One handler serves both buttons: the button name SSCommand2_0 selects a move up, and any
        ' other sender moves the active row down.
        Dim btn As GrapeCity.Win.Buttons.GcShapeButton = CType(sender, GrapeCity.Win.Buttons.GcShapeButton)

        ' A negative ActiveRowIndex means no row is selected, so there is nothing to move.
        If vaSpread2_1_Sheet1.ActiveRowIndex < 0 Then
            Exit Sub

        End If
#Disable Warning IDE0059 ' 値の代入が必要ありません
        Dim i, k As Long
        Dim s_key As String
        Dim s_work As String
        Dim SheetView As FarPoint.Win.Spread.SheetView
        ' Both branches swap two neighbouring rows, so the sheet text and the KensakuDatar array
        ' stay in the same order.
        Select Case btn.Name    ' sender は呼び出し元　その名前
            Case "SSCommand2_0"
                SheetView = vaSpread2_1_Sheet1
                ' Row 0 has no row above it, so moving up from the top does nothing.
                If SheetView.ActiveRowIndex <= 0 Then
                    Exit Sub
                End If

                ' i is the active row and k is the row above it; only column 0 text is exchanged
                ' on the sheet.
                i = SheetView.ActiveRowIndex
                k = i - 1
                ' KensakuDatasv is reallocated to lngKencnt2 + 1 entries on every click and serves
                ' only as a temporary holder for one entry during the swap.
                ReDim KensakuDatasv(lngKencnt2)  '領域確保
                s_key = SheetView.Cells(i, 0).Text
                s_work = SheetView.Cells(k, 0).Text
                SheetView.Cells(i, 0).Text = s_work
                SheetView.Cells(k, 0).Text = s_key

                ' KensakuDatar is indexed one higher than the sheet row, so sheet rows r and r-1
                ' map to array entries r+1 and r. Example: with active row 2, cells of rows 2 and
                ' 1 are swapped, then entries 3 and 2 are swapped.
                i = i + 1
                k = i - 1

                ' A classic three-step swap of Koumoku, Haba and Ichi: entry i is saved,
                ' overwritten by entry k, then k receives the saved copy.
                KensakuDatasv(i).Koumoku = KensakuDatar(i).Koumoku
                KensakuDatasv(i).Haba = KensakuDatar(i).Haba
                KensakuDatasv(i).Ichi = KensakuDatar(i).Ichi

                KensakuDatar(i).Koumoku = KensakuDatar(k).Koumoku
                KensakuDatar(i).Haba = KensakuDatar(k).Haba
                KensakuDatar(i).Ichi = KensakuDatar(k).Ichi

                KensakuDatar(k).Koumoku = KensakuDatasv(i).Koumoku
                KensakuDatar(k).Haba = KensakuDatasv(i).Haba
                KensakuDatar(k).Ichi = KensakuDatasv(i).Ichi

                ' The selection follows the moved item, so repeated clicks keep moving the same
                ' item.
                SheetView.ActiveRowIndex = SheetView.ActiveRowIndex - 1
                SheetView = Nothing
            Case Else
                SheetView = vaSpread2_1_Sheet1
                ' The last row has no row below it, so moving down from the bottom does nothing.
                If SheetView.ActiveRowIndex >= SheetView.RowCount - 1 Then
                    Exit Sub
                End If

                ' Here k is the row below. After the +1 shift, array entries r+1 and r+2 are
                ' swapped. Example: with active row 2, sheet rows 2 and 3 become entries 3 and 4.
                i = SheetView.ActiveRowIndex
                k = i + 1
                ReDim KensakuDatasv(lngKencnt2)  '領域確保
                s_key = SheetView.Cells(i, 0).Text
                s_work = SheetView.Cells(k, 0).Text
                SheetView.Cells(i, 0).Text = s_work
                SheetView.Cells(k, 0).Text = s_key

                i = i + 1
                k = i + 1

                KensakuDatasv(i).Koumoku = KensakuDatar(i).Koumoku
                KensakuDatasv(i).Haba = KensakuDatar(i).Haba
                KensakuDatasv(i).Ichi = KensakuDatar(i).Ichi

                KensakuDatar(i).Koumoku = KensakuDatar(k).Koumoku
                KensakuDatar(i).Haba = KensakuDatar(k).Haba
                KensakuDatar(i).Ichi = KensakuDatar(k).Ichi

                KensakuDatar(k).Koumoku = KensakuDatasv(i).Koumoku
                KensakuDatar(k).Haba = KensakuDatasv(i).Haba
                KensakuDatar(k).Ichi = KensakuDatasv(i).Ichi

                SheetView.ActiveRowIndex = SheetView.ActiveRowIndex + 1
                SheetView = Nothing
        End Select

        ' 検索項目リストを更新
        Select Case cmdsw1
            ' The reordered list is written back with the prefix and connection of the current
            ' mode. Any other cmdsw1 value skips the save but still refreshes the display.
            Case 0
                updKensaku("TDW", mCn2)
            Case 1
                updKensaku("TDB", mCn4)
            Case 2
                updKensaku("TDJ", mCn6)
            Case 3
                updKensaku("TDO", mCn8)
        End Select

        ' Runs after both the swap and the save, so the display is rebuilt from the reordered
        ' data.
        fnc_SpreadChg()

#Enable Warning IDE0059 ' 値の代入が必要ありません
    End Sub

    ''' <summary>
    ''' Builds a single Shift-JIS CSV. The header lists each visible column of vaSpread1_Sheet1 from
    ''' column 1 on, skipping headers that contain 個別. Each checked row with readable keys then adds
    ''' one averages line. When 総平均回数 is above 1, the row also adds lines of individual values read
    ''' from the database. Any exception stops the whole export and is shown through setMessage.
    ''' </summary>
    Public Sub outputCsv()

#Disable Warning IDE0059 ' 値の代入が必要ありません
        Dim i As Integer
        Dim j As Integer
        Dim vv_cnt As Integer
        Try

            Me.Cursor = Cursors.WaitCursor  'マウスカーソルを砂時計にする

            Dim cnObj As ADODB.Connection
            Dim rsObj As New ADODB.Recordset

            Dim rsSql As String

            '         変数 　　　:設定値　　　　:内容
            'cmdsw1     0        :WDetail.csv 　　'玄米粒データファイル出力
            '           1        :BDetail.csv       '胴割粒データファイル出力 
            '           2        :JDetail.csv       '粒厚分布データファイル出力 
            '           3        :ODetail.csv       '整粒データファイル出力　

            Dim csvf As String
            Dim pf As String
            ' Each mode fixes three values that must match: the output name, the table prefix and
            ' the connection. An unknown mode leaves without writing, and Finally still restores
            ' the cursor.
            Select Case cmdsw1
                Case 0
                    csvf = "WDetail.csv"
                    pf = "TDW"
                    cnObj = mCn2
                Case 1
                    csvf = "BDetail.csv"
                    pf = "TDB"
                    cnObj = mCn4
                Case 2
                    csvf = "JDetail.csv"
                    pf = "TDJ"
                    cnObj = mCn6
                Case 3
                    csvf = "ODetail.csv"
                    pf = "TDO"
                    cnObj = mCn8
                Case Else
                    Exit Sub
            End Select
            ' When strDirname is set, the file goes into that folder with a backslash added. When
            ' it is empty, filePath5 is prefixed directly, so that path must already end with its
            ' own separator.
            csvf = IIf(strDirname = "", filePath5, strDirname & "\") + csvf


            ' {0} is the table prefix, {1} the ソフトNo and {2} the サンプルNo, filled later by
            ' String.Format. The four tables are restricted to the same key pair.
            rsSql = "SELECT * FROM {0}_Main, {0}_重比測定値, {0}_粒比測定値, {0}_粒測定値"
            rsSql = rsSql + " WHERE {0}_Main.ソフトNo={1}"
            rsSql = rsSql + " AND   {0}_重比測定値.ソフトNo={1}"
            rsSql = rsSql + " AND   {0}_粒比測定値.ソフトNo={1}"
            rsSql = rsSql + " AND   {0}_粒測定値.ソフトNo={1}"
            rsSql = rsSql + " AND   {0}_Main.サンプルNo={2}"
            rsSql = rsSql + " AND   {0}_重比測定値.サンプルNo={2}"
            rsSql = rsSql + " AND   {0}_粒比測定値.サンプルNo={2}"
            rsSql = rsSql + " AND   {0}_粒測定値.サンプルNo={2};"

            '総平均がある場合には総平均回数までデータを採る
            Dim flg_hist As Boolean = True
            ' Mode 3 queries only the _Main table and sets flg_hist to False, so its rows do not
            ' need a 総平均回数 column.
            If cmdsw1 = 3 Then
                rsSql = "SELECT * FROM {0}_Main"
                rsSql = rsSql + " WHERE {0}_Main.ソフトNo={1}"
                rsSql = rsSql + " AND   {0}_Main.サンプルNo={2};"
                flg_hist = False  '砕粒では総平均回数の領域はない
            End If

            ' The file is opened with append set to False, so an existing file of the same name is
            ' overwritten. Using closes it even when an exception leaves the loop.
            Using sw As New IO.StreamWriter(csvf, False, System.Text.Encoding.GetEncoding("shift-jis"))

                '検索項目取得
                Dim KML As New List(Of String)

                ' KML fixes the CSV column order. Its indexes are later used as the first index of
                ' itms, so each value lands under its header.
                With vaSpread1_Sheet1
                    For i = 1 To .ColumnCount - 1
                        If .Columns(i).Visible _
                            AndAlso .ColumnHeader.Cells(0, i).Text.IndexOf("個別") < 0 _
                        Then
                            KML.Add(.ColumnHeader.Cells(0, i).Text)
                        End If

                    Next
                End With

                ' Each header is wrapped in double quotes and followed by a comma; TrimEnd then
                ' removes the trailing comma before the line break.
                Dim s As String = ""
                For Each vColumnName As String In KML
                    s = s & """" & vColumnName & ""","         '２項目目以降は","付き
                Next

                '検索項目のタイトル列設定
                sw.Write(s.TrimEnd(",") & vbCrLf)

                ' rs_fieldNM_L is filled once, from the first recordset that returns rows, and is
                ' reused for every later sample because each query has the same column layout.
                Dim rs_fieldNM_L As New List(Of String)
                Dim RsMFLD As ADODB.Field


                ' spMeisaicnt limits the scan to the rows loaded into the sheet.
                For i = 0 To spMeisaicnt - 1

                    ' itms has one row per KML column. Slot 0 holds the grid value and slots 1 to
                    ' 3 hold the 個別1_ to 個別3_ database values; slots left empty come out as "".
                    Dim itms(KML.Count - 1, 3) As String

                    With vaSpread1_Sheet1

                        If .Cells(i, 0).Value = 1 Then '対象をチェックONのみに
#Enable Warning IDE0059 ' 値の代入が必要ありません

                            ' MinValue marks a key that no column supplied, so a missing column
                            ' can be told apart from a real value.
                            Dim sftno As Long = Long.MinValue
                            Dim samno As Long = Long.MinValue
                            Dim soukhn As Integer = Integer.MinValue

                            ' Key columns are found by header text, not by position. The implicit
                            ' conversion from cell text throws on non-numeric text, and the outer
                            ' Catch then ends the whole export.
                            For j = 1 To .ColumnCount - 1

                                Select Case .ColumnHeader.Cells(0, j).Text
                                    Case "ソフトNo"
                                        sftno = .Cells(i, j).Text
                                    Case "サンプルNo"
                                        samno = .Cells(i, j).Text
                                    Case "総平均回数"
                                        soukhn = .Cells(i, j).Text
                                    Case Else

                                End Select
                            Next


                            ' A row without both keys cannot be queried, so it is skipped and
                            ' nothing is written for it.
                            If sftno = Long.MinValue OrElse samno = Long.MinValue Then
                                Continue For
                            End If
                            ' In modes 0 to 2 a row also needs 総平均回数, since that count decides how
                            ' many lines of individual values to write.
                            If flg_hist = True AndAlso soukhn = Integer.MinValue Then
                                Continue For
                            End If


#Disable Warning IDE0059 ' 値の代入が必要ありません
                            ' The numeric keys are formatted straight into the SQL. A static
                            ' cursor is used so that RecordCount returns a real count.
                            rsObj.Open(String.Format(rsSql, pf, sftno, samno), cnObj, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)
                            If rsObj.RecordCount > 0 Then
                                If rs_fieldNM_L.Count <= 0 Then

                                    'レコードセットのフィールド名で初期化
                                    For Each RsMFLD In rsObj.Fields
                                        rs_fieldNM_L.Add(RsMFLD.Name)
                                    Next RsMFLD
                                End If

                                ' Only visible columns are filled, matching the header filter
                                ' above. vww carries the current header name into the predicates
                                ' passed to FindIndex.
                                For j = 1 To .ColumnCount - 1

                                    If .Columns(j).Visible Then
                                        'Spreadの検索項目セット
                                        Dim vww As New ww1

                                        vww.fname = .ColumnHeader.Cells(0, j).Text

                                        ' Columns whose header has 個別 were left out of KML, so
                                        ' they get no averages slot.
                                        If vww.fname.IndexOf("個別") < 0 Then
                                            '平均があるもの
                                            vv_cnt = KML.FindIndex(New Predicate(Of String)(AddressOf vww.pdc_2c))
                                            If 0 <= vv_cnt Then
                                                itms(vv_cnt, 0) = .Cells(i, j).Text
                                            End If
                                        End If

                                        ' Mode 3 queries only _Main, so it fills just the averages
                                        ' slot 0 and never reads 個別 fields.
                                        If cmdsw1 <> 3 Then

                                            '個別１
                                            vv_cnt = 0
                                            '中整粒重比、中未熟粒重比、中被害粒重比、中死米重比、中着色粒重比、中胴割粒重比は胴割粒にはない
                                            If vww.fname = "中整粒重比" Or vww.fname = "中未熟粒重比" Or vww.fname = "中被害粒重比" _
                                                Or vww.fname = "中死米重比" Or vww.fname = "中着色粒重比" Or vww.fname = "中胴割粒重比" Then
                                                ' For the six 中…重比 columns in mode 1, Continue For
                                                ' moves on to the next column, so only the averages
                                                ' value already set above is kept.
                                                If cmdsw1 = 1 Then      '胴割粒
                                                    Continue For
                                                End If
                                            End If
                                            ' Each individual value is read only if a matching
                                            ' name exists in the recordset and a matching KML
                                            ' column exists. A column that lacks either is skipped
                                            ' without an error.
                                            vv_cnt = rs_fieldNM_L.FindIndex(0, New Predicate(Of String)(AddressOf vww.pdc1_11))
                                            If 0 <= vv_cnt Then
                                                vv_cnt = KML.FindIndex(New Predicate(Of String)(AddressOf vww.pdc_11))
                                                If 0 <= vv_cnt Then
                                                    itms(vv_cnt, 1) = rsObj.Fields("個別1_" & vww.fname).Value.ToString()
                                                End If
                                            End If


                                            '個別2
                                            vv_cnt = 0
                                            vv_cnt = rs_fieldNM_L.FindIndex(0, New Predicate(Of String)(AddressOf vww.pdc2_11))
                                            If 0 <= vv_cnt Then
                                                vv_cnt = KML.FindIndex(New Predicate(Of String)(AddressOf vww.pdc_12))
                                                If 0 <= vv_cnt Then
                                                    itms(vv_cnt, 2) = rsObj.Fields("個別2_" & vww.fname).Value.ToString()
                                                End If
                                            End If

                                            '個別3
                                            vv_cnt = 0
                                            vv_cnt = rs_fieldNM_L.FindIndex(0, New Predicate(Of String)(AddressOf vww.pdc3_11))
                                            If 0 <= vv_cnt Then
                                                vv_cnt = KML.FindIndex(New Predicate(Of String)(AddressOf vww.pdc_13))
                                                If 0 <= vv_cnt Then
                                                    itms(vv_cnt, 3) = rsObj.Fields("個別3_" & vww.fname).Value.ToString()
                                                End If
                                            End If

                                        End If

                                    End If

                                Next 'Spreadの検索数分


                                ' s is reused from the header and is reset so that each sample's
                                ' lines are written separately.
                                s = ""

                                ' Line k takes slot k of every column. With 総平均回数 = 3 this gives
                                ' four lines: the averages, then individual 1 to 3. With 0 or 1 it
                                ' gives only the averages line.
                                For k As Integer = 0 To If(soukhn > 1, soukhn, 0)

                                    For n As Integer = 0 To itms.GetLength(0) - 1
                                        s = s +
                                            "" &
                                                """" &
                                                    If(Not itms(n, k) Is Nothing, itms(n, k), "") &
                                                """"
                                        ' A comma separates fields, and a CRLF ends each line
                                        ' after the last column.
                                        s = s + If(n <> itms.GetLength(0) - 1, ",", vbCrLf)     '１項目目以降は","付き
                                    Next

                                Next

                                sw.Write(s)

                            End If

                            ' The recordset is closed whether or not it returned rows, so rsObj
                            ' can be opened again for the next checked row.
                            rsObj.Close()
                        End If
                    End With

                Next
            End Using


        Catch ex As Exception

            'エラーメッセージ表示
            setMessage(1, ex.Message)

        Finally

            Me.Cursor = Cursors.Default  'マウスカーソルを元に戻す
        End Try
    End Sub

    ''' <summary>
    ''' For each checked row, exports the detail table of that sample's .mdb into its own CSV named
    ''' &lt;table&gt;_&lt;ソフトNo&gt;_&lt;サンプルNo&gt;.csv, using legacy VB file I/O. Exceptions are not
    ''' caught here, so they propagate to the caller.
    ''' </summary>
    Public Sub outputCsv2()
        Dim i As Long

        Dim key1 As Long
        Dim key2 As Long
        Dim cnt As Long

        Dim MyDb As ADODB.Connection
        Dim RS As ADODB.Recordset
        Dim rsdb As String

        Dim tablename As String = ""

        Dim fs As Integer

        Dim csvfile As String = ""    '出力ファイル
        Dim database As String
        Dim tmp As String

        Dim sb As String

        Me.Cursor = Cursors.WaitCursor  'マウスカーソルを砂時計にする

        ' One file number is taken once and reused, because each file is closed in Finally before
        ' the next one is opened.
        fs = FreeFile()

        If strDirname = "" Then
            sb = filePath5
        Else
            sb = strDirname & "\"
        End If

        ' DataKey is read from index 1, and cnt advances only on checked rows. This assumes
        ' DataKey holds one entry per checked row, in sheet order.
        cnt = 1
        For i = 0 To spMeisaicnt - 1

            With vaSpread1_Sheet1

                If .Cells(i, 0).Value = 1 Then

                    ' Keys come from DataKey, not from the grid cells as in outputCsv.
                    key1 = DataKey(cnt).SOFTNO
                    key2 = DataKey(cnt).SAMPLENO

                    Select Case cmdsw1
                        Case 0
                            csvfile = sb & "WDetail_" & CStr(key1) & "_" & CStr(key2) & ".csv"
                            database = GetDatailPath(key1, key2)
                            database = database & "\WDetail.mdb"
                            tablename = "WDetail"
                        Case 1
                            csvfile = sb & "BDetail_" & CStr(key1) & "_" & CStr(key2) & ".csv"
                            database = GetDatailPath(key1, key2)
                            database = database & "\BDetail.mdb"
                            tablename = "BDetail"
                        Case 2
                            csvfile = sb & "JDetail_" & CStr(key1) & "_" & CStr(key2) & ".csv"
                            database = GetDatailPath(key1, key2)
                            database = database & "\JDetail.mdb"
                            tablename = "JDetail"
                        Case 3
                            csvfile = sb & "ODetail_" & CStr(key1) & "_" & CStr(key2) & ".csv"
                            database = GetDatailPath(key1, key2)
                            database = database & "\ODetail.mdb"
                            tablename = "ODetail"
                        Case Else
                            Exit Sub

                    End Select

                    ' Dir returns an empty string when the .mdb does not exist. The row is then
                    ' skipped without a file, but cnt still advances so later rows keep their
                    ' keys.
                    tmp = Dir(database)
                    If Len(tmp) > 0 Then

                        'CSV書き込み(FieldName)
                        FileOpen(fs, csvfile, OpenMode.Output)
                        ' MyDb is cleared before Try so that Finally can tell whether a connection
                        ' was actually created.
                        MyDb = Nothing
                        Try


                        ' WriteLine writes each string argument in double quotes, separated by
                        ' commas. This fixed header must match the ten fields written per record
                        ' below.
                        WriteLine(fs, "ID", "AreaU", "AreaS", "Length", "Width", "Thick", "Hakudo", "Volume", "Aspect", "Hanbetsu")

                        ' Each sample's .mdb gets a fresh connection through the ACE OLEDB 12.0
                        ' provider.
                        rsdb = "provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & database & ";"

                        MyDb = New ADODB.Connection
                        MyDb.Open(rsdb, "", "")
                        RS = New ADODB.Recordset


                        ' adCmdTable treats tablename as a table name rather than as SQL, so the
                        ' whole table is read in its stored order.
                        RS.Open(tablename, MyDb, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTable)
                        Do Until RS.EOF

                            WriteLine(fs, RS.Fields("ID").Value, RS.Fields("AreaU").Value, RS.Fields("AreaS").Value, RS.Fields("Length").Value, RS.Fields("Width").Value, RS.Fields("Thick").Value, RS.Fields("Hakudo").Value, RS.Fields("Volume").Value, RS.Fields("Aspect").Value, RS.Fields("hanbetsu").Value)

                            '移動
                            RS.MoveNext()
                        Loop
                        RS.Close()
                        Finally
                            ' The connection is closed only if it reached the open state, so a
                            ' failed Open does not raise a second error here. The file is always
                            ' closed.
                            If MyDb IsNot Nothing AndAlso MyDb.State = ADODB.ObjectStateEnum.adStateOpen Then
                                MyDb.Close()
                            End If
                            FileClose(fs)
                        End Try

                    End If

                    ' cnt advances once per checked row, whether or not that row's .mdb was found.
                    cnt = cnt + 1
                End If

            End With
        Next i

        Me.Cursor = Cursors.Default  'マウスカーソルを元に戻す

    End Sub
    '------------------------------------------------------------------------------
    '　処理概要：チェックｏｎの削除処理
    '　戻り値　：なし
    '　引数　　：なし
    '------------------------------------------------------------------------------
    Private Sub spSmeisai()

        Dim i As Long

        '---------------------------------------------------------------------------------
        ' spMeisaicntは、データが読み出されchildに表示された時、代入される。
        ' 処理途中で子を閉じてしまうと(spMeicnt = 0)となり次処理に進まないので、
        '---------------------------------------------------------------------------------

        For i = 0 To spMeisaicnt - 1
            ' Keys come from DataKeysv indexed by sheet row from 0, unlike the count-based DataKey
            ' in outputCsv2.
            With vaSpread1_Sheet1
                '処理対象の設定-------------------------------------------------------------------
                If .Cells(i, 0).Value = 1 Then
                    ' Each mode stores the keys in its own form-level svKey pair and deletes
                    ' through the matching prefix and connection. delDetail takes no arguments and
                    ' runs while that pair holds the current row's keys.
                    Select Case cmdsw1
                        Case 0

                            svKey1 = DataKeysv(i).SOFTNO
                            svKey2 = DataKeysv(i).SAMPLENO
                            '玄米粒の場合
                            delRecord("TDW", svKey1, svKey2, mCn2)
                        Case 1
                            svKey3 = DataKeysv(i).SOFTNO
                            svKey4 = DataKeysv(i).SAMPLENO
                            '胴割粒の場合
                            delRecord("TDB", svKey3, svKey4, mCn4)
                        Case 2
                            svKey5 = DataKeysv(i).SOFTNO
                            svKey6 = DataKeysv(i).SAMPLENO
                            '粒厚分布の場合(カラーで処理)
                            delRecord("TDJ", svKey5, svKey6, mCn6)
                        Case 3
                            svKey7 = DataKeysv(i).SOFTNO
                            svKey8 = DataKeysv(i).SAMPLENO
                            '整粒の場合
                            delRecord("TDO", svKey7, svKey8, mCn8)
                    End Select

                    '詳細データの削除
                    delDetail()

                End If
                '-----------------------------------------------------------------------------------

            End With

        Next

        '----------------------------------------------------------------------------------
        ' spMeisaicntは、データが読み出されchildに表示された時、代入される。
        ' 処理途中で子を閉じてしまうと(spMeicnt = 0)となり次処理に進まないので、
        '----------------------------------------------------------------------------------
        'チェック設定が無かったら通常処理
        clSpread()
        ' After the sheet is cleared, the list is reloaded through frmS0015. A nonzero result from
        ' getData_* calls clMenu; otherwise the rows are shown again with dspMeisai_*.
        Select Case cmdsw1
            Case 0
                If frmS0015.getData_W() <> 0 Then
                    clMenu()
                Else
                    frmS0015.dspMeisai_W()
                End If
                ' The recordsets of each mode are closed once the reload is done. Only mRs211 in
                ' mode 3 is checked for the open state first.
                mRs6.Close()
                mRs10.Close()
            Case 1
                If frmS0015.getData_B() <> 0 Then
                    clMenu()
                Else
                    frmS0015.dspMeisai_B()
                End If
                mRs7.Close()
                mRs11.Close()
            Case 2
                If frmS0015.getData_J() <> 0 Then
                    clMenu()
                Else
                    frmS0015.dspMeisai_J()
                End If
                mRs107.Close()
                mRs111.Close()

            Case 3
                If frmS0015.getData_O() <> 0 Then
                    clMenu()
                Else
                    frmS0015.dspMeisai_O()
                End If
                mRs207.Close()
                If mRs211.State = ADODB.ObjectStateEnum.adStateOpen Then
                    mRs211.Close()
                End If
        End Select

        ' DataKey is cut back to one element and lngKeycnt to 0, so keys left from before the
        ' deletion are not reused.
        ReDim DataKey(0)    '主キーに初期を代入
        lngKeycnt = 0       '主キーのカウンタ初期化

    End Sub


End Class
