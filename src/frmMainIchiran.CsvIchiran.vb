' Reads the left and right search-list layouts from a "<prefix>_検索" table into the shared
' KensakuDatal and KensakuDatar arrays and sets their counts lngKencnt and lngKencnt2. It also
' lets the user move entries of the right list up or down with two buttons, and writes the checked
' rows of the vaSpread1 grid to a Shift-JIS CSV file. cmdsw1 picks the data set throughout: 0, 1,
' 2 and 3 map to the TDW, TDB, TDJ and TDO table prefixes and to the mCn2, mCn4, mCn6 and mCn8
' connections. Reordering swaps grid rows and array entries together, saves through updKensaku and
' then calls fnc_SpreadChg. The export runs one database query per checked grid row and can add up
' to three individual-value lines under each grid line.
Option Strict Off
Option Explicit On

Imports S001.modS001
Imports System.Text
Imports ADODB

Partial Public Class frmMainIchiran
	Inherits System.Windows.Forms.Form

	'検索定義取得
	'(ISAMの任意項目対応)
	Private Function getKensaku(ByRef sName As String, ByRef Cn As ADODB.Connection, ByRef Rs As ADODB.Recordset) As Integer
		Dim wKmk As String
		Dim i As Long
		Dim sSQL As String
		
		' The function returns 0 when the records are read without error, because the result is
		' never assigned on that path. It returns 3 when the query gives no rows, and 1 after an
		' exception whose message has been shown. The Finally block closes Rs on every path, so
		' the caller's recordset always comes back closed. The first record (lowest ID other than
		' 1) fills the left list and the second record fills the right list.
		Try
			' sName is used directly as the table prefix. For example, "TDW" gives "SELECT * FROM
			' TDW_検索 WHERE TDW_検索.ID <> 1 ORDER BY TDW_検索.ID".
			sSQL = "SELECT * FROM " & sName & "_検索 WHERE " & sName & "_検索.ID <> 1 ORDER BY " & sName & "_検索.ID"
			Rs.Open(sSQL, Cn, ADODB.CursorTypeEnum.adOpenDynamic)
            'ISAM任意項目の対応
            If Rs.RecordCount <> 0 Then
                ' Both arrays are re-created only when rows exist. With an empty table, the
                ' function exits before the counts are reset, so the earlier arrays and counts
                ' stay as they were. ReDim gives indices 0 through MAX_KOUMOKU_NUMBER, and the
                ' loops below fill only 1 through MAX_KOUMOKU_NUMBER.
                ReDim KensakuDatar(MAX_KOUMOKU_NUMBER)
                ReDim KensakuDatal(MAX_KOUMOKU_NUMBER)
            Else
                getKensaku = 3
                Exit Try
            End If

            '左側のリスト
            lngKencnt = 0
			If Rs.RecordCount > 0 Then
				' Slot i reads the columns 項目i, 幅i and 位置i of the current record, and the first
				' NULL or empty 項目i ends the list with a count of i-1. For example, if 項目1 to 項目7
				' are filled and 項目8 is empty, lngKencnt = 7. If every slot is filled, the loop
				' leaves i at MAX_KOUMOKU_NUMBER + 1 with the count still 0, and the following
				' check sets it to the maximum. An empty 項目1 leaves i at 1, so the count stays 0.
				For i = 1 To MAX_KOUMOKU_NUMBER
					With KensakuDatal(i)
                        wKmk = "項目" & CStr(i)
                        If IsDBNull(Rs.Fields(wKmk).Value) Then
                            lngKencnt = i - 1
                            Exit For
                        ElseIf Rs.Fields(wKmk).Value = "" Then 'NULL値が得られた場合、左側リスト表示末端と判定する
                            lngKencnt = i - 1
                            Exit For
                        Else
                            .Koumoku = CStr(IIf(IsDBNull(Rs.Fields(wKmk).Value), "", Rs.Fields(wKmk).Value))
                            wKmk = "幅" & CStr(i)
                            ' 幅i and 位置i go through CInt, so a NULL or non-numeric width or
                            ' position in a filled slot raises an exception and the function
                            ' returns 1.
                            .Haba = CInt(Rs.Fields(wKmk).Value)
                            wKmk = "位置" & CStr(i)
                            .Ichi = CInt(Rs.Fields(wKmk).Value)
                        End If
					End With
				Next 
                '60項目まで調べても末尾が見つからない場合、左側リスト項目数を60とする
                If i > MAX_KOUMOKU_NUMBER And lngKencnt = 0 Then lngKencnt = MAX_KOUMOKU_NUMBER
                ' Moves to the second record. The right-hand block reads it only when RecordCount
                ' is above 1.
                Rs.MoveNext()
			End If

            '右側のリスト
            lngKencnt2 = 0
			' Same slot rules as the left block, writing into KensakuDatar and lngKencnt2. With a
			' single record, lngKencnt2 stays 0 and KensakuDatar keeps its freshly re-created
			' contents.
			If Rs.RecordCount > 1 Then
				For i = 1 To MAX_KOUMOKU_NUMBER
					With KensakuDatar(i)
                        wKmk = "項目" & CStr(i)
                        If IsDBNull(Rs.Fields(wKmk).Value) Then
                            lngKencnt2 = i - 1
                            Exit For
                        ElseIf Rs.Fields(wKmk).Value = "" Then 'NULL値が得られた場合、右側リスト表示末端と判定する
                            lngKencnt2 = i - 1
                            Exit For
                        Else
                            .Koumoku = CStr(IIf(IsDBNull(Rs.Fields(wKmk).Value), "", Rs.Fields(wKmk).Value))
                            wKmk = "幅" & CStr(i)
                            .Haba = CInt(Rs.Fields(wKmk).Value)
                            wKmk = "位置" & CStr(i)
                            .Ichi = CInt(Rs.Fields(wKmk).Value)
                        End If
					End With
				Next 
                '60項目まで調べても末尾が見つからない場合、右側リスト項目数を60とする
                If i > MAX_KOUMOKU_NUMBER And lngKencnt2 = 0 Then lngKencnt2 = MAX_KOUMOKU_NUMBER
            End If
		Catch excep As Exception
			' Any failure, including a 項目, 幅 or 位置 column that is absent from the table, is shown
			' in a message box before the function returns 1.
			MsgBox(excep.Message)
			getKensaku = 1
		Finally
			' This close runs on success, on the empty-table exit and after an error alike.
			If Rs.State = ADODB.ObjectStateEnum.adStateOpen Then
				Rs.Close()
			End If
		End Try
	End Function
	
	''' <summary>
	''' Both buttons share this handler and are told apart by control name: SSCommand2_0 moves the
	''' active row of vaSpread2_1_Sheet1 up and SSCommand2_1 moves it down. On the sheet only the
	''' column 0 text is swapped, while the matching KensakuDatar entries are swapped in step, so
	''' the right-list definition follows the visible order.
	''' </summary>
	Private Sub SSCommand2_0_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SSCommand2_1.Click, SSCommand2_0.Click
		Dim btn As GrapeCity.Win.Buttons.GcShapeButton = CType(eventSender, GrapeCity.Win.Buttons.GcShapeButton)
        Dim pSheet As FarPoint.Win.Spread.SheetView
		Dim Row As Long
        Dim DstRow As Long
        Dim save1 As String
        Dim save2 As String

		'データ行無し（ヘッダー行のため）
		If vaSpread2_1_Sheet1.ActiveRowIndex < 0 Then Exit Sub
		
		If btn.Name = "SSCommand2_0" Then
				'行うえ
                pSheet = vaSpread2_1_Sheet1
				' Row 0 has nothing above it, so nothing changes.
				If pSheet.ActiveRowIndex <= 0 Then Exit Sub
                Row = pSheet.ActiveRowIndex
                DstRow = Row - 1
                'UBound は上端の添え字を返す関数
                ReDim KensakuDatasv(lngKencnt2)
                '順番入れ替え
                save1 = pSheet.Cells(CInt(Row), 0).Text
                save2 = pSheet.Cells(CInt(DstRow), 0).Text
                pSheet.Cells(CInt(Row), 0).Text = save2
                pSheet.Cells(CInt(DstRow), 0).Text = save1
                'データ入れ替え
                Row = Row + 1
                ' Row has just been shifted by one because sheet rows start at 0 while
                ' KensakuDatar slots start at 1. For example, active row 2 swaps sheet rows 2 and
                ' 1, then array slots 3 and 2.
                DstRow = Row - 1
                '左側は変わらない
                KensakuDatasv(Row).Koumoku = KensakuDatar(Row).Koumoku
                ' KensakuDatasv is re-created with upper bound lngKencnt2 on each click and only
                ' holds slot Row while its three fields are swapped.
                KensakuDatasv(Row).Haba = KensakuDatar(Row).Haba
                KensakuDatasv(Row).Ichi = KensakuDatar(Row).Ichi
                '右側入れ換え
                KensakuDatar(Row).Koumoku = KensakuDatar(DstRow).Koumoku
                KensakuDatar(Row).Haba = KensakuDatar(DstRow).Haba
                KensakuDatar(Row).Ichi = KensakuDatar(DstRow).Ichi
                KensakuDatar(DstRow).Koumoku = KensakuDatasv(Row).Koumoku
                KensakuDatar(DstRow).Haba = KensakuDatasv(Row).Haba
                KensakuDatar(DstRow).Ichi = KensakuDatasv(Row).Ichi
                ' The selection follows the moved entry, so repeated clicks keep moving the same
                ' item.
                pSheet.ActiveRowIndex = pSheet.ActiveRowIndex - 1
                pSheet = Nothing
		Else
				'行した 
                pSheet = vaSpread2_1_Sheet1
                ' The last row has nothing below it, so nothing changes.
                If pSheet.ActiveRowIndex >= pSheet.RowCount - 1 Then Exit Sub
                Row = pSheet.ActiveRowIndex
                DstRow = Row + 1
                'UBound は上端の添え字を返す関数
                ReDim KensakuDatasv(lngKencnt2)
                '順番入れ替え
                save1 = pSheet.Cells(CInt(Row), 0).Text
                save2 = pSheet.Cells(CInt(DstRow), 0).Text
                pSheet.Cells(CInt(Row), 0).Text = save2
                pSheet.Cells(CInt(DstRow), 0).Text = save1
                'データ入れ替え
                Row = Row + 1
                ' Same one-step shift as the upward case. For example, active row 0 swaps sheet
                ' rows 0 and 1, then array slots 1 and 2.
                DstRow = Row + 1
                '左側は変わらない
                KensakuDatasv(Row).Koumoku = KensakuDatar(Row).Koumoku
                KensakuDatasv(Row).Haba = KensakuDatar(Row).Haba
                KensakuDatasv(Row).Ichi = KensakuDatar(Row).Ichi
                '右側入れ換え
                KensakuDatar(Row).Koumoku = KensakuDatar(DstRow).Koumoku
                KensakuDatar(Row).Haba = KensakuDatar(DstRow).Haba
                KensakuDatar(Row).Ichi = KensakuDatar(DstRow).Ichi
                KensakuDatar(DstRow).Koumoku = KensakuDatasv(Row).Koumoku
                KensakuDatar(DstRow).Haba = KensakuDatasv(Row).Haba
                KensakuDatar(DstRow).Ichi = KensakuDatasv(Row).Ichi
                pSheet.ActiveRowIndex = pSheet.ActiveRowIndex + 1
                pSheet = Nothing
		End If

        ' The new order is written back for the data set chosen by cmdsw1. Any other cmdsw1 value
        ' saves nothing, but fnc_SpreadChg below still runs.
        Select Case cmdsw1
            Case 0
                Call updKensaku("TDW", mCn2)
            Case 1
                Call updKensaku("TDB", mCn4)
            Case 2
                Call updKensaku("TDJ", mCn6)
            Case 3
                Call updKensaku("TDO", mCn8)
        End Select

        Call fnc_SpreadChg()
	End Sub
	
	'CSV出力
	Public Sub outputCsvIchiranData()
		Dim cn As ADODB.Connection
		Dim rs As ADODB.Recordset
		Dim strSQL As String
        Dim stWriter As System.IO.StreamWriter
        Dim colHeaderList As List(Of String)
        Dim fname As String
        Dim aVal As String
        Dim colIdx As Integer
        Dim rowIdx As Integer
        Dim row As Long
        Dim col As Long
        Dim fld As ADODB.Field
        Dim MeisaiData(,) As String
        Dim colList As List(Of String)
        Dim tabelname As String
        Dim bunji As Integer
        Dim lastrow As Integer
        Dim lastbunji As Integer

        Try
            'カーソルをビジー状態にする
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

            rs = New ADODB.Recordset

            ' Picks one of three query templates. Data sets 0 and 1 join six tables, including
            ' 米鑑定, whose 水分 is returned as 米判定_水分. Data set 2 joins five tables, and any other
            ' value reads only {0}_Main. For each exported row, String.Format fills {0} with the
            ' table prefix, {1} with ソフトNo and {2} with サンプルNo.
            If cmdsw1 < 2 Then
                'SQL文生成
                strSQL = "SELECT {0}_Main.*, {0}_重比測定値.*, {0}_粒比測定値.*, {0}_粒測定値.*, {0}_食味判定.*,"
                strSQL = strSQL & " {0}_米鑑定.容積重, {0}_米鑑定.個別1_容積重, {0}_米鑑定.個別2_容積重, {0}_米鑑定.個別3_容積重,"
                strSQL = strSQL & " {0}_米鑑定.水分 AS 米判定_水分,   {0}_米鑑定.個別1_水分,   {0}_米鑑定.個別2_水分,   {0}_米鑑定.個別3_水分"
                strSQL = strSQL & " FROM {0}_Main, {0}_重比測定値, {0}_粒比測定値, {0}_粒測定値, {0}_食味判定, {0}_米鑑定"
                strSQL = strSQL & " WHERE {0}_Main.ソフトNo={1}"
                strSQL = strSQL & " AND   {0}_重比測定値.ソフトNo={1}"
                strSQL = strSQL & " AND   {0}_粒比測定値.ソフトNo={1}"
                strSQL = strSQL & " AND   {0}_粒測定値.ソフトNo={1}"
                strSQL = strSQL & " AND   {0}_食味判定.ソフトNo={1}"
                strSQL = strSQL & " AND   {0}_米鑑定.ソフトNo={1}"
                strSQL = strSQL & " AND   {0}_Main.サンプルNo={2}"
                strSQL = strSQL & " AND   {0}_重比測定値.サンプルNo={2}"
                strSQL = strSQL & " AND   {0}_粒比測定値.サンプルNo={2}"
                strSQL = strSQL & " AND   {0}_粒測定値.サンプルNo={2}"
                strSQL = strSQL & " AND   {0}_食味判定.サンプルNo={2}"
                strSQL = strSQL & " AND   {0}_米鑑定.サンプルNo={2};"
            Else
                If cmdsw1 = 2 Then
                    'SQL文生成
                    strSQL = "SELECT {0}_Main.*, {0}_重比測定値.*, {0}_粒比測定値.*, {0}_粒測定値.*, {0}_食味判定.*"
                    strSQL = strSQL & " FROM {0}_Main, {0}_重比測定値, {0}_粒比測定値, {0}_粒測定値, {0}_食味判定"
                    strSQL = strSQL & " WHERE {0}_Main.ソフトNo={1}"
                    strSQL = strSQL & " AND   {0}_重比測定値.ソフトNo={1}"
                    strSQL = strSQL & " AND   {0}_粒比測定値.ソフトNo={1}"
                    strSQL = strSQL & " AND   {0}_粒測定値.ソフトNo={1}"
                    strSQL = strSQL & " AND   {0}_食味判定.ソフトNo={1}"
                    strSQL = strSQL & " AND   {0}_Main.サンプルNo={2}"
                    strSQL = strSQL & " AND   {0}_重比測定値.サンプルNo={2}"
                    strSQL = strSQL & " AND   {0}_粒比測定値.サンプルNo={2}"
                    strSQL = strSQL & " AND   {0}_粒測定値.サンプルNo={2}"
                    strSQL = strSQL & " AND   {0}_食味判定.サンプルNo={2};"
                Else
                    'SQL文生成
                    strSQL = "SELECT * FROM {0}_Main"
                    strSQL = strSQL & " WHERE {0}_Main.ソフトNo={1}"
                    strSQL = strSQL & " AND   {0}_Main.サンプルNo={2};"
                End If
            End If

            Select Case cmdsw1
                Case 0
                    fname = "WDetail.csv"
                    tabelname = "TDW"
                    cn = mCn2
                Case 1
                    fname = "BDetail.csv"
                    tabelname = "TDB"
                    cn = mCn4
                Case 2
                    fname = "JDetail.csv"
                    tabelname = "TDJ"
                    cn = mCn6
                Case 3
                    fname = "ODetail.csv"
                    tabelname = "TDO"
                    cn = mCn8
                Case Else
                    ' An unknown cmdsw1 leaves without creating a file. The outer Finally still
                    ' restores the cursor.
                    Exit Sub
            End Select

            ' filePath5 is put in front of the name without adding a separator, whereas strDirname
            ' gets a backslash appended before the file name.
            fname = IIf(strDirname = "", filePath5, strDirname & "\") & fname
            ' An existing file is overwritten rather than appended to, and text is encoded as
            ' Shift-JIS.
            stWriter = New System.IO.StreamWriter(fname, False, Encoding.GetEncoding("shift-jis"))
            Try
                'Headerのみ出力
                colHeaderList = New List(Of String)
                With vaSpread1_Sheet1
                    ' The header line uses visible columns from index 1 onward, skipping column 0
                    ' and any header containing 個別. Its order defines the slot order of every data
                    ' line.
                    For colIdx = 1 To .ColumnCount - 1
                        If .Columns(colIdx).Visible = True Then
                            If .ColumnHeader.Cells(0, colIdx).Text.IndexOf("個別") < 0 Then
                                colHeaderList.Add(.ColumnHeader.Cells(0, colIdx).Text)
                            End If
                        End If
                    Next
                    aVal = ""
                    ' fname is reused here as the loop variable. The writer was already opened
                    ' with the full path, so the output file is unaffected.
                    For Each fname In colHeaderList
                        aVal = aVal & """" & fname & ""","
                    Next
                    ' The trailing comma is removed. If no column qualifies, the header line is
                    ' just CRLF.
                    stWriter.Write(aVal.TrimEnd(","c) & vbCrLf)
                End With
                colList = New List(Of String)
                'データのある行を探す。(ヘッダー行を考慮しない行番号)
                For row = 0 To spMeisaicnt - 1
                    ReDim MeisaiData(colHeaderList.Count - 1, 3)
                    With vaSpread1_Sheet1
                        'データPUT確認
                        If .Cells(row, 0).Value <> 1 Then
                            Continue For
                        End If
                        '主キー２つ捜査
                        Dim nosNo As Long = Long.MinValue
                        ' MinValue marks a key that the header scan did not find, and such rows
                        ' are skipped. 総平均回数 is required except for data set 3, whose query reads
                        ' only the Main table. Text that CLng or CInt cannot convert throws, which
                        ' ends the whole export through the outer Catch.
                        Dim sampleNo As Long = Long.MinValue
                        Dim soukaisuu As Integer = Integer.MinValue
                        For col = 1 To .ColumnCount - 1
                            Select Case .ColumnHeader.Cells(0, col).Text
                                Case "ソフトNo"
                                    nosNo = CLng(.Cells(row, col).Text)
                                Case "サンプルNo"
                                    sampleNo = CLng(.Cells(row, col).Text)
                                Case "総平均回数"
                                    soukaisuu = CInt(.Cells(row, col).Text)
                            End Select
                        Next
                        If nosNo = Long.MinValue Then
                            Continue For
                        End If
                        If sampleNo = Long.MinValue Then
                            Continue For
                        End If
                        If cmdsw1 <> 3 AndAlso soukaisuu = Integer.MinValue Then
                            Continue For
                        End If
                        'SELECT　FROM
                        rs.Open(String.Format(strSQL, tabelname, nosNo, sampleNo), cn, ADODB.CursorTypeEnum.adOpenDynamic)
                        ' rs is closed at the end of this block so that it can be opened again for
                        ' the next row. A query that returns no record writes nothing for that
                        ' grid row.
                        With rs
                            If .RecordCount > 0 Then
                                'Field名を捜査してヘッダに使用
                                If colList.Count <= 0 Then
                                    ' colList keeps the field names of the first recordset that
                                    ' returns data. Later rows use it only to test whether an
                                    ' individual column exists.
                                    For Each fld In rs.Fields
                                        colList.Add(fld.Name)
                                    Next
                                End If
                                'データ行なので、DB情報をCSV行にセットする。
                                For col = 1 To vaSpread1_Sheet1.ColumnCount - 1
                                    With vaSpread1_Sheet1
                                        If .Columns(col).Visible = True Then
                                            'メインレイアウトのデータが取得できる
                                            Dim itm As New frmMainIchiran.StrBufClass
                                            ' itm carries the column header text for the
                                            ' StrBufClass matcher methods passed to FindIndex
                                            ' below.
                                            itm.itemname = .ColumnHeader.Cells(0, col).Text
                                            If itm.itemname.IndexOf("個別") < 0 Then
                                                'この項目は個別鑑定値として重複項目が存在しない
                                                colIdx = colHeaderList.FindIndex(AddressOf itm.selFunc0)
                                                If colIdx >= 0 Then MeisaiData(colIdx, 0) = .Cells(row, col).Text
                                            End If
                                            Select Case cmdsw1
                                                Case 3

                                                Case Else

                                                    '測定値(重比測定値)
                                                    If itm.itemname = "容積重" And (cmdsw1 = 1 Or cmdsw1 = 0) Then
                                                        '容積重(重比、粒比は2項目を含む)
                                                        If colList.FindIndex(AddressOf fld1_1) >= 0 Then
                                                            colIdx = colHeaderList.FindIndex(AddressOf itm.selFunc1)
                                                            If colIdx >= 0 Then MeisaiData(colIdx, 1) = CType(rs.Fields("個別1_容積重").Value, Object).ToString()
                                                        End If
                                                        If colList.FindIndex(AddressOf fld1_2) >= 0 Then
                                                            colIdx = colHeaderList.FindIndex(AddressOf itm.selFunc2)
                                                            If colIdx >= 0 Then MeisaiData(colIdx, 2) = CType(rs.Fields("個別2_容積重").Value, Object).ToString()
                                                        End If
                                                        If colList.FindIndex(AddressOf fld1_3) >= 0 Then
                                                            colIdx = colHeaderList.FindIndex(AddressOf itm.selFunc3)
                                                            If colIdx >= 0 Then MeisaiData(colIdx, 3) = CType(rs.Fields("個別3_容積重").Value, Object).ToString()
                                                        End If
                                                    ElseIf itm.itemname = "水分(米鑑定)" And (cmdsw1 = 1 Or cmdsw1 = 0) Then
                                                        '水分(米鑑定)
                                                        If colList.FindIndex(AddressOf flJ1_1) >= 0 Then
                                                            ' 水分(米鑑定) follows the same pattern with the 個別n_水分
                                                            ' columns and the slots from selFunc01, selFunc11
                                                            ' and selFunc21.
                                                            colIdx = colHeaderList.FindIndex(AddressOf itm.selFunc01)
                                                            If colIdx >= 0 Then MeisaiData(colIdx, 1) = CType(rs.Fields("個別1_水分").Value, Object).ToString()
                                                        End If
                                                        If colList.FindIndex(AddressOf flJ2_2) >= 0 Then
                                                            colIdx = colHeaderList.FindIndex(AddressOf itm.selFunc11)
                                                            If colIdx >= 0 Then MeisaiData(colIdx, 2) = CType(rs.Fields("個別2_水分").Value, Object).ToString()
                                                        End If
                                                        If colList.FindIndex(AddressOf flJ3_3) >= 0 Then
                                                            colIdx = colHeaderList.FindIndex(AddressOf itm.selFunc21)
                                                            If colIdx >= 0 Then MeisaiData(colIdx, 3) = CType(rs.Fields("個別3_水分").Value, Object).ToString()
                                                        End If
                                                    ElseIf itm.itemname = "水分" Then
                                                        '水分
                                                    ElseIf (itm.itemname = "中整粒重比" Or _
                                                            itm.itemname = "中未熟粒重比" Or _
                                                            itm.itemname = "中被害粒重比" Or _
                                                            itm.itemname = "中死米重比" Or _
                                                            itm.itemname = "中着色粒重比" Or _
                                                            itm.itemname = "中胴割粒重比") And (cmdsw1 = 1) Then
                                                        '粒測定値
                                                        '中分類は除外
                                                    Else
                                                        '測定12項目
                                                        If colList.FindIndex(AddressOf itm.selMeisaiItem_C) >= 0 Then
                                                            colIdx = colHeaderList.FindIndex(AddressOf itm.selFunc4)
                                                            If colIdx >= 0 Then MeisaiData(colIdx, 1) = CType(rs.Fields("個別1_" & itm.itemname).Value, Object).ToString()
                                                        End If
                                                        If colList.FindIndex(AddressOf itm.selMeisaiItem_C1) >= 0 Then
                                                            colIdx = colHeaderList.FindIndex(AddressOf itm.selFunc5)
                                                            If colIdx >= 0 Then MeisaiData(colIdx, 2) = CType(rs.Fields("個別2_" & itm.itemname).Value, Object).ToString()
                                                        End If
                                                        If colList.FindIndex(AddressOf itm.selMeisaiItem_C2) >= 0 Then
                                                            colIdx = colHeaderList.FindIndex(AddressOf itm.selFunc6)
                                                            If colIdx >= 0 Then MeisaiData(colIdx, 3) = CType(rs.Fields("個別3_" & itm.itemname).Value, Object).ToString()
                                                        End If
                                                    End If
                                            End Select
                                        Else
                                            '非表示の項目は無視
                                        End If
                                    End With
                                Next
                                'データCSV出力
                                'データ形式：非表示データをスキップするため、出力条件が異なる
                                aVal = ""
                                lastrow = MeisaiData.GetLength(0) - 1
                                lastbunji = IIf(soukaisuu > 1, soukaisuu, 0)
                                '反復行数
                                For bunji = 0 To lastbunji
                                    For rowIdx = 0 To lastrow
                                        '項目内容
                                        aVal = aVal & """" & _
                                               IIf(MeisaiData(rowIdx, bunji) Is Nothing = False, MeisaiData(rowIdx, bunji), "") & _
                                               """"
                                        ' Each value is wrapped in double quotes and an unset slot
                                        ' is written as "". The last slot of a line ends with CRLF
                                        ' instead of a comma, and all lines for the grid row are
                                        ' written at once.
                                        aVal = aVal & IIf(rowIdx <> lastrow, ",", vbCrLf)
                                    Next
                                Next
                                'line追記行
                                stWriter.Write(aVal)
                            End If
                            ' Closed on every opened row, whether or not it returned data.
                            .Close()
                        End With
                    End With
                Next
            Finally
                ' Disposing the writer flushes and closes the file even when a row fails, so lines
                ' already written stay in it.
                If Not stWriter Is Nothing Then
                    stWriter.Dispose()
                End If
            End Try
        Catch e As Exception
            ' Errors are reported through setMessage with code 1, and the stack trace goes to the
            ' console instead of being passed to the caller.
            setMessage(1, e.Message)
            Console.WriteLine(e.StackTrace)
        Finally
            ' The default cursor is restored on every path, including the early exit for an
            ' unknown data set.
            Me.Cursor = Cursors.Default
        End Try
    End Sub

End Class
