' Writes the edited header fields of the current sample back to one of three main tables through
' ADODB, one method per table. Each method first resolves combo selections against the MenuData
' arrays, mapping an item name to a code or a stored code to a combo index. It then builds one
' UPDATE whose SET list holds the lot number plus only those columns whose blnh flag is True. The
' methods differ only in table prefix, key pair and connection. They read and set shared form
' fields, so lookup results such as lngHini2 and strFreeDate persist after the call.
Partial Public Class frmS001
    Inherits System.Windows.Forms.Form

#Region "デ－タ更新"
	''' <summary>
	''' Returns 0 when the UPDATE runs and -1 when any step throws, including CDec or Integer.Parse
	''' on bad text. In that case no statement is executed, but combo indexes and fields set earlier
	''' in the call stay changed. b現平均回数Clear matters only while cmbHeikin is enabled.
	''' </summary>
	Public Function updDataW(ByVal blnDNAUpFlg As Boolean, ByVal b現平均回数Clear As Boolean) As Integer

		'データベースを更新する
		Dim strSQL As String

		Dim lngCount As Integer

		Dim strET As String
		Dim strAT As String

		Try

			'測定日付(ET)
			If IsDate(fnc_GetSokuteiDate_K()) = False Then
				strET = ""
			Else
				strET = fncNullDateS(fnc_GetSokuteiDate_K(), "yyyy/MM/dd", "")
			End If

			'受付日付(AT)
			If IsDate(txtUketukedate.Text) = False Then
				strAT = ""
			Else
				' strAT is empty when the reception text is not a date, and that empty value later
				' selects NULL for 受付日付.
				strAT = fncNullDateS(txtUketukedate.Text, "yyyy/MM/dd", "")
			End If

			'品位コード
			If intRsw = 0 Then
				' A linear scan of MenuData1 finds the first entry whose name equals the combo
				' text, and its code goes to lngHini2. With no match, lngHini2 keeps its previous
				' value, and that value is written when blnhhini is set.
				For lngCount = 0 To UBound(MenuData1, 1)
					If cmbHini.Text = MenuData1(lngCount).strMeisyou Then
						lngHini2 = MenuData1(lngCount).lngCode
						Exit For
					End If
				Next
			End If

			'品種コード
			If intRsw2 = 0 Then
				' This is the same name-to-code scan for the second combo, leaving lngHinsyu2
				' unchanged when no name matches.
				For lngCount = 0 To UBound(MenuData2, 1)
					If cmbHinsyu_0.Text = MenuData2(lngCount).strMeisyou Then
						lngHinsyu2 = MenuData2(lngCount).lngCode
						Exit For
					End If
				Next
			End If

			If intRsw3 = 0 Then
				' For these four combos the direction reverses, and the stored code picks the
				' combo index. An entry must match the code and have blnsiyou True. With no such
				' entry the combo's current selection is left as is. Because the array index is
				' used as SelectedIndex, each combo's items line up with its MenuData array.
				For lngCount = 0 To UBound(MenuData3, 1)
					If lngJiyuucode21 = MenuData3(lngCount).lngCode And MenuData3(lngCount).blnsiyou = True Then
						cmbKoumoku1_0.SelectedIndex = lngCount
						Exit For
					End If
				Next
			End If
			If intRsw4 = 0 Then
				For lngCount = 0 To UBound(MenuData4, 1)
					If lngJiyuucode22 = MenuData4(lngCount).lngCode And MenuData4(lngCount).blnsiyou = True Then
						cmbKoumoku2_0.SelectedIndex = lngCount
						Exit For
					End If
				Next
			End If
			If intRsw5 = 0 Then
				For lngCount = 0 To UBound(MenuData5, 1)
					If lngJiyuucode23 = MenuData5(lngCount).lngCode And MenuData5(lngCount).blnsiyou = True Then
						cmbKoumoku3_0.SelectedIndex = lngCount
						Exit For
					End If
				Next
			End If
			If intRsw6 = 0 Then
				For lngCount = 0 To UBound(MenuData6, 1)
					' strJiyuucode24 is text, and the empty check guards Integer.Parse. Text that
					' is not an integer makes Parse throw, so the method returns -1 before any SQL
					' runs.
					If strJiyuucode24 <> "" Then
						If Integer.Parse(strJiyuucode24) = MenuData6(lngCount).lngCode And MenuData6(lngCount).blnsiyou = True Then
							cmbKoumoku4_0.SelectedIndex = lngCount
							Exit For
						End If
					End If
				Next
			End If


			' SET clauses are appended in a fixed order, each ending with a comma that is trimmed
			' once the list is complete, e.g. "...メモ = 'x'," becomes "...メモ = 'x'".
			strSQL = "UPDATE TDW_Main SET "

			If blnhukecd = True Then
				' Doubling single quotes keeps the text inside its literal, e.g. ab'c is written
				' as 'ab''c'.
				strSQL = strSQL & "TDW_Main.受付コード = '" & Replace(txtUketukecd.Text, "'", "''") & "',"
			End If

			' The lot number is written regardless of any flag, so the SET list is never empty and
			' the trimmed statement stays well formed. Blank text stores NULL, and non-numeric
			' text makes CDec throw.
			If txtLotNo_0.Text.Trim.Length = 0 Then
				strSQL = strSQL & "TDW_Main.ロットNo = NULL,"
			Else
				strSQL = strSQL & "TDW_Main.ロットNo = " & CDec(txtLotNo_0.Text.Trim) & ","
			End If

			If blnhukedate = True Then		'20061113追加
				If strAT = "" Then
					strSQL = strSQL & "TDW_Main.受付日付 = NULL,"
				Else
					strSQL = strSQL & "TDW_Main.受付日付 = '" & strAT & "',"
				End If
			End If

			If blnhnensan = True Then
				' Unlike the other optional fields, an empty year is stored as 0 rather than NULL.
				' This test does not trim, so only an exactly empty string takes this branch.
				If txtNensan_0.Text = "" Then
					strSQL = strSQL & "TDW_Main.年産 = 0,"
				Else
					strSQL = strSQL & "TDW_Main.年産 = " & CDec(txtNensan_0.Text) & ","
				End If
			End If

			If blnhhini = True Then
				strSQL = strSQL & "TDW_Main.品位コード = " & lngHini2 & ","
			End If

			If blnhhinsyu = True Then
				strSQL = strSQL & "TDW_Main.品種コード = " & lngHinsyu2 & ","
			End If


			If blnhFreeDate = True Then
				' Validity is judged from the control's Text, but the stored value comes from its
				' Value formatted as yyyy/MM/dd. strFreeDate is a form field, so it keeps this
				' string, or empty, after the call.
				If IsDate(txtFreeDate_0.Text) = False Then
					strFreeDate = ""
					strSQL = strSQL & "TDW_Main.自由日付 = NULL,"
				Else
					strFreeDate = Format(txtFreeDate_0.Value, "yyyy/MM/dd")
					strSQL = strSQL & "TDW_Main.自由日付 = '" & strFreeDate & "',"
				End If
			End If

			If blnhSyousuu1 = True Then
				' Blank or non-numeric text stores NULL. Otherwise the parsed decimal also stays
				' in the form field DecJiyuuSyousuu1, e.g. text 1.5 yields 自由項目小数点１ = 1.5.
				If IsNumeric(txtFSyousuu1_0.Text) = False Or txtFSyousuu1_0.Text.Trim.Length = 0 Then
					strSQL = strSQL & "TDW_Main.自由項目小数点１ = NULL,"
				Else
					DecJiyuuSyousuu1 = CDec(txtFSyousuu1_0.Text)
					strSQL = strSQL & "TDW_Main.自由項目小数点１ = " & DecJiyuuSyousuu1 & ","
				End If
			End If

			If blnhSyousuu2 = True Then
				If IsNumeric(txtFSyousuu2_0.Text) = False Or txtFSyousuu2_0.Text.Trim.Length = 0 Then
					strSQL = strSQL & "TDW_Main.自由項目小数点２ = NULL,"
				Else
					DecJiyuuSyousuu2 = CDec(txtFSyousuu2_0.Text)
					strSQL = strSQL & "TDW_Main.自由項目小数点２ = " & DecJiyuuSyousuu2 & ","
				End If
			End If

			' Codes 1 to 3 are written as numbers from fields set elsewhere. The combo scans above
			' only move selections and never change these codes.
			If blnhkoumoku1 = True Then
				strSQL = strSQL & "TDW_Main.自由項目１コード = " & lngJiyuucode21 & ","
			End If
			If blnhkoumoku2 = True Then
				strSQL = strSQL & "TDW_Main.自由項目２コード = " & lngJiyuucode22 & ","
			End If
			If blnhkoumoku3 = True Then
				strSQL = strSQL & "TDW_Main.自由項目３コード = " & lngJiyuucode23 & ","
			End If
			' Code 4 is written as a quoted string. When strJiyuucode24 is empty the clause is
			' skipped, so the column keeps its old value instead of being cleared.
			If blnhkoumoku4 = True And strJiyuucode24 <> "" Then
				strSQL = strSQL & "TDW_Main.自由項目４コード = '" & Replace(strJiyuucode24, "'", "''") & "',"
			End If

			If blnhmemo = True Then
				strSQL = strSQL & "TDW_Main.メモ = '" & Replace(txtMemo.Text, "'", "''") & "',"
			End If


			' Index 0, 1 and 2 map to 総平均回数 3, 2 and 1. Any other index, such as -1 with nothing
			' selected, writes no count.
			If cmbHeikin.Enabled Then
				Select Case cmbHeikin.SelectedIndex
					Case 2
						strSQL = strSQL & "TDW_Main.総平均回数=1,"
					Case 1
						strSQL = strSQL & "TDW_Main.総平均回数=2,"
					Case 0
						strSQL = strSQL & "TDW_Main.総平均回数=3,"
				End Select
				If b現平均回数Clear Then
					strSQL = strSQL & "TDW_Main.現平均回数=0,"
				End If
			End If

			'SQL文のコンマを削除
			strSQL = strSQL.TrimEnd(",")

			' One row is targeted by ソフトNo and サンプルNo taken from svKey1 and svKey2, which are
			' concatenated without quotes.
			strSQL = strSQL & " WHERE TDW_Main.ソフトNo = " & svKey1

			strSQL = strSQL & " AND TDW_Main.サンプルNo = " & svKey2

			strSQL = strSQL & ";"

			' adCmdText runs the string as a SQL command on mCn2, and the method does not check
			' how many rows changed.
			mCn2.Execute(strSQL, , ADODB.CommandTypeEnum.adCmdText)

		Catch ex As Exception
			' Any exception is shown to the user and reported to the caller as -1.
			MsgBox(ex.Message)
			Console.WriteLine(ex.StackTrace)
			Return -1
		End Try

		' Nothing converts to 0 for Integer, so a completed update returns 0.
		Return Nothing
	End Function

	''' <summary>
	''' The same steps as updDataW are applied to TDB_Main through mCn4 with the svKey3/svKey4 pair.
	''' The shared combos and form fields are read and set identically, so calling several of these
	''' methods in turn repeats the same lookups.
	''' </summary>
	Public Function updDataB(ByVal blnDNAUpFlg As Boolean, ByVal b現平均回数Clear As Boolean) As Integer

		'データベースを更新する
		Dim strSQL As String

		Dim lngCount As Integer

		Dim strET As String
		Dim strAT As String

		Try

			'測定日付(ET)
			If IsDate(fnc_GetSokuteiDate_K()) = False Then
				strET = ""
			Else
				strET = fncNullDateS(fnc_GetSokuteiDate_K(), "yyyy/MM/dd", "")
			End If

			'受付日付(AT)
			If IsDate(txtUketukedate.Text) = False Then
				strAT = ""
			Else
				strAT = fncNullDateS(txtUketukedate.Text, "yyyy/MM/dd", "")
			End If

			'品位コード
			If intRsw = 0 Then
				For lngCount = 0 To UBound(MenuData1, 1)
					If cmbHini.Text = MenuData1(lngCount).strMeisyou Then
						lngHini2 = MenuData1(lngCount).lngCode
						Exit For
					End If
				Next
			End If

			'品種コード
			If intRsw2 = 0 Then
				For lngCount = 0 To UBound(MenuData2, 1)
					If cmbHinsyu_0.Text = MenuData2(lngCount).strMeisyou Then
						lngHinsyu2 = MenuData2(lngCount).lngCode
						Exit For
					End If
				Next
			End If

			If intRsw3 = 0 Then
				' As in updDataW, an unmatched or unused code leaves the combo selection
				' untouched.
				For lngCount = 0 To UBound(MenuData3, 1)
					If lngJiyuucode21 = MenuData3(lngCount).lngCode And MenuData3(lngCount).blnsiyou = True Then
						cmbKoumoku1_0.SelectedIndex = lngCount
						Exit For
					End If
				Next
			End If
			If intRsw4 = 0 Then
				For lngCount = 0 To UBound(MenuData4, 1)
					If lngJiyuucode22 = MenuData4(lngCount).lngCode And MenuData4(lngCount).blnsiyou = True Then
						cmbKoumoku2_0.SelectedIndex = lngCount
						Exit For
					End If
				Next
			End If
			If intRsw5 = 0 Then
				For lngCount = 0 To UBound(MenuData5, 1)
					If lngJiyuucode23 = MenuData5(lngCount).lngCode And MenuData5(lngCount).blnsiyou = True Then
						cmbKoumoku3_0.SelectedIndex = lngCount
						Exit For
					End If
				Next
			End If
			If intRsw6 = 0 Then
				For lngCount = 0 To UBound(MenuData6, 1)
					If strJiyuucode24 <> "" Then
						If Integer.Parse(strJiyuucode24) = MenuData6(lngCount).lngCode And MenuData6(lngCount).blnsiyou = True Then
							cmbKoumoku4_0.SelectedIndex = lngCount
							Exit For
						End If
					End If
				Next
			End If


			' Every column name carries the TDB_Main prefix. A column added in one method is
			' written to the other tables only if it is added to their methods too.
			strSQL = "UPDATE TDB_Main SET "

			If blnhukecd = True Then
				strSQL = strSQL & "TDB_Main.受付コード = '" & Replace(txtUketukecd.Text, "'", "''") & "',"
			End If

			If txtLotNo_0.Text.Trim.Length = 0 Then
				strSQL = strSQL & "TDB_Main.ロットNo = NULL,"
			Else
				' CDec of non-numeric lot text throws here, so the catch returns -1 and nothing is
				' written to TDB_Main.
				strSQL = strSQL & "TDB_Main.ロットNo = " & CDec(txtLotNo_0.Text.Trim) & ","
			End If

			If blnhukedate = True Then		'20061113追加
				If strAT = "" Then
					strSQL = strSQL & "TDB_Main.受付日付 = NULL,"
				Else
					strSQL = strSQL & "TDB_Main.受付日付 = '" & strAT & "',"
				End If
			End If

			If blnhnensan = True Then
				If txtNensan_0.Text = "" Then
					strSQL = strSQL & "TDB_Main.年産 = 0,"
				Else
					strSQL = strSQL & "TDB_Main.年産 = " & CDec(txtNensan_0.Text) & ","
				End If
			End If

			If blnhhini = True Then
				strSQL = strSQL & "TDB_Main.品位コード = " & lngHini2 & ","
			End If

			If blnhhinsyu = True Then
				strSQL = strSQL & "TDB_Main.品種コード = " & lngHinsyu2 & ","
			End If


			If blnhFreeDate = True Then
				If IsDate(txtFreeDate_0.Text) = False Then
					strFreeDate = ""
					strSQL = strSQL & "TDB_Main.自由日付 = NULL,"
				Else
					strFreeDate = Format(txtFreeDate_0.Value, "yyyy/MM/dd")
					strSQL = strSQL & "TDB_Main.自由日付 = '" & strFreeDate & "',"
				End If
			End If

			If blnhSyousuu1 = True Then
				If IsNumeric(txtFSyousuu1_0.Text) = False Or txtFSyousuu1_0.Text.Trim.Length = 0 Then
					strSQL = strSQL & "TDB_Main.自由項目小数点１ = NULL,"
				Else
					DecJiyuuSyousuu1 = CDec(txtFSyousuu1_0.Text)
					strSQL = strSQL & "TDB_Main.自由項目小数点１ = " & DecJiyuuSyousuu1 & ","
				End If
			End If

			If blnhSyousuu2 = True Then
				If IsNumeric(txtFSyousuu2_0.Text) = False Or txtFSyousuu2_0.Text.Trim.Length = 0 Then
					strSQL = strSQL & "TDB_Main.自由項目小数点２ = NULL,"
				Else
					DecJiyuuSyousuu2 = CDec(txtFSyousuu2_0.Text)
					strSQL = strSQL & "TDB_Main.自由項目小数点２ = " & DecJiyuuSyousuu2 & ","
				End If
			End If

			If blnhkoumoku1 = True Then
				strSQL = strSQL & "TDB_Main.自由項目１コード = " & lngJiyuucode21 & ","
			End If
			If blnhkoumoku2 = True Then
				strSQL = strSQL & "TDB_Main.自由項目２コード = " & lngJiyuucode22 & ","
			End If
			If blnhkoumoku3 = True Then
				strSQL = strSQL & "TDB_Main.自由項目３コード = " & lngJiyuucode23 & ","
			End If
			' Code 4 is again skipped rather than cleared when strJiyuucode24 is empty.
			If blnhkoumoku4 = True And strJiyuucode24 <> "" Then
				strSQL = strSQL & "TDB_Main.自由項目４コード = '" & Replace(strJiyuucode24, "'", "''") & "',"
			End If

			If blnhmemo = True Then
				strSQL = strSQL & "TDB_Main.メモ = '" & Replace(txtMemo.Text, "'", "''") & "',"
			End If


			If cmbHeikin.Enabled Then
				Select Case cmbHeikin.SelectedIndex
					Case 2
						strSQL = strSQL & "TDB_Main.総平均回数=1,"
					Case 1
						strSQL = strSQL & "TDB_Main.総平均回数=2,"
					Case 0
						strSQL = strSQL & "TDB_Main.総平均回数=3,"
				End Select
				If b現平均回数Clear Then
					strSQL = strSQL & "TDB_Main.現平均回数=0,"
				End If
			End If

			'SQL文のコンマを削除
			strSQL = strSQL.TrimEnd(",")

			' Row selection uses svKey3 and svKey4, not the pair used by updDataW.
			strSQL = strSQL & " WHERE TDB_Main.ソフトNo = " & svKey3

			strSQL = strSQL & " AND TDB_Main.サンプルNo = " & svKey4

			strSQL = strSQL & ";"

			' A database error raised by Execute on mCn4 is caught below and returned as -1.
			mCn4.Execute(strSQL, , ADODB.CommandTypeEnum.adCmdText)

		Catch ex As Exception
			' The message is shown and the stack trace written to the console before -1 is
			' returned.
			MsgBox(ex.Message)
			Console.WriteLine(ex.StackTrace)
			Return -1
		End Try

		' A completed update returns 0, as in updDataW.
		Return Nothing
	End Function

	''' <summary>
	''' This is the third copy of the update, for TDJ_Main via mCn6 keyed by svKey5 and svKey6.
	''' Inputs, flags and return values follow updDataW.
	''' </summary>
	Public Function updDataJ(ByVal blnDNAUpFlg As Boolean, ByVal b現平均回数Clear As Boolean) As Integer

		'データベースを更新する
		Dim strSQL As String

		Dim lngCount As Integer

		Dim strET As String
		Dim strAT As String

		Try

			'測定日付(ET)
			If IsDate(fnc_GetSokuteiDate_K()) = False Then
				strET = ""
			Else
				strET = fncNullDateS(fnc_GetSokuteiDate_K(), "yyyy/MM/dd", "")
			End If

			'受付日付(AT)
			If IsDate(txtUketukedate.Text) = False Then
				strAT = ""
			Else
				strAT = fncNullDateS(txtUketukedate.Text, "yyyy/MM/dd", "")
			End If

			'品位コード
			If intRsw = 0 Then
				For lngCount = 0 To UBound(MenuData1, 1)
					If cmbHini.Text = MenuData1(lngCount).strMeisyou Then
						lngHini2 = MenuData1(lngCount).lngCode
						Exit For
					End If
				Next
			End If

			'品種コード
			If intRsw2 = 0 Then
				For lngCount = 0 To UBound(MenuData2, 1)
					If cmbHinsyu_0.Text = MenuData2(lngCount).strMeisyou Then
						lngHinsyu2 = MenuData2(lngCount).lngCode
						Exit For
					End If
				Next
			End If

			If intRsw3 = 0 Then
				For lngCount = 0 To UBound(MenuData3, 1)
					If lngJiyuucode21 = MenuData3(lngCount).lngCode And MenuData3(lngCount).blnsiyou = True Then
						cmbKoumoku1_0.SelectedIndex = lngCount
						Exit For
					End If
				Next
			End If
			If intRsw4 = 0 Then
				For lngCount = 0 To UBound(MenuData4, 1)
					If lngJiyuucode22 = MenuData4(lngCount).lngCode And MenuData4(lngCount).blnsiyou = True Then
						cmbKoumoku2_0.SelectedIndex = lngCount
						Exit For
					End If
				Next
			End If
			If intRsw5 = 0 Then
				For lngCount = 0 To UBound(MenuData5, 1)
					If lngJiyuucode23 = MenuData5(lngCount).lngCode And MenuData5(lngCount).blnsiyou = True Then
						cmbKoumoku3_0.SelectedIndex = lngCount
						Exit For
					End If
				Next
			End If
			If intRsw6 = 0 Then
				' The empty test sits inside the loop, so an empty strJiyuucode24 runs the scan
				' without selecting anything.
				For lngCount = 0 To UBound(MenuData6, 1)
					If strJiyuucode24 <> "" Then
						If Integer.Parse(strJiyuucode24) = MenuData6(lngCount).lngCode And MenuData6(lngCount).blnsiyou = True Then
							cmbKoumoku4_0.SelectedIndex = lngCount
							Exit For
						End If
					End If
				Next
			End If


			' Only the TDJ_Main prefix, the key pair and the connection distinguish the statement
			' built from here on.
			strSQL = "UPDATE TDJ_Main SET "

			If blnhukecd = True Then
				strSQL = strSQL & "TDJ_Main.受付コード = '" & Replace(txtUketukecd.Text, "'", "''") & "',"
			End If

			If txtLotNo_0.Text.Trim.Length = 0 Then
				strSQL = strSQL & "TDJ_Main.ロットNo = NULL,"
			Else
				strSQL = strSQL & "TDJ_Main.ロットNo = " & CDec(txtLotNo_0.Text.Trim) & ","
			End If

			If blnhukedate = True Then		'20061113追加
				If strAT = "" Then
					strSQL = strSQL & "TDJ_Main.受付日付 = NULL,"
				Else
					strSQL = strSQL & "TDJ_Main.受付日付 = '" & strAT & "',"
				End If
			End If

			If blnhnensan = True Then
				If txtNensan_0.Text = "" Then
					' An empty year text is stored as 0 here as well.
					strSQL = strSQL & "TDJ_Main.年産 = 0,"
				Else
					strSQL = strSQL & "TDJ_Main.年産 = " & CDec(txtNensan_0.Text) & ","
				End If
			End If

			If blnhhini = True Then
				strSQL = strSQL & "TDJ_Main.品位コード = " & lngHini2 & ","
			End If

			If blnhhinsyu = True Then
				strSQL = strSQL & "TDJ_Main.品種コード = " & lngHinsyu2 & ","
			End If


			If blnhFreeDate = True Then
				If IsDate(txtFreeDate_0.Text) = False Then
					strFreeDate = ""
					strSQL = strSQL & "TDJ_Main.自由日付 = NULL,"
				Else
					strFreeDate = Format(txtFreeDate_0.Value, "yyyy/MM/dd")
					strSQL = strSQL & "TDJ_Main.自由日付 = '" & strFreeDate & "',"
				End If
			End If

			If blnhSyousuu1 = True Then
				If IsNumeric(txtFSyousuu1_0.Text) = False Or txtFSyousuu1_0.Text.Trim.Length = 0 Then
					strSQL = strSQL & "TDJ_Main.自由項目小数点１ = NULL,"
				Else
					DecJiyuuSyousuu1 = CDec(txtFSyousuu1_0.Text)
					strSQL = strSQL & "TDJ_Main.自由項目小数点１ = " & DecJiyuuSyousuu1 & ","
				End If
			End If

			If blnhSyousuu2 = True Then
				If IsNumeric(txtFSyousuu2_0.Text) = False Or txtFSyousuu2_0.Text.Trim.Length = 0 Then
					strSQL = strSQL & "TDJ_Main.自由項目小数点２ = NULL,"
				Else
					DecJiyuuSyousuu2 = CDec(txtFSyousuu2_0.Text)
					strSQL = strSQL & "TDJ_Main.自由項目小数点２ = " & DecJiyuuSyousuu2 & ","
				End If
			End If

			If blnhkoumoku1 = True Then
				strSQL = strSQL & "TDJ_Main.自由項目１コード = " & lngJiyuucode21 & ","
			End If
			If blnhkoumoku2 = True Then
				strSQL = strSQL & "TDJ_Main.自由項目２コード = " & lngJiyuucode22 & ","
			End If
			If blnhkoumoku3 = True Then
				strSQL = strSQL & "TDJ_Main.自由項目３コード = " & lngJiyuucode23 & ","
			End If
			If blnhkoumoku4 = True And strJiyuucode24 <> "" Then
				strSQL = strSQL & "TDJ_Main.自由項目４コード = '" & Replace(strJiyuucode24, "'", "''") & "',"
			End If

			If blnhmemo = True Then
				strSQL = strSQL & "TDJ_Main.メモ = '" & Replace(txtMemo.Text, "'", "''") & "',"
			End If


			If cmbHeikin.Enabled Then
				' The same index mapping applies: 0, 1 and 2 become 3, 2 and 1.
				Select Case cmbHeikin.SelectedIndex
					Case 2
						strSQL = strSQL & "TDJ_Main.総平均回数=1,"
					Case 1
						strSQL = strSQL & "TDJ_Main.総平均回数=2,"
					Case 0
						strSQL = strSQL & "TDJ_Main.総平均回数=3,"
				End Select
				If b現平均回数Clear Then
					strSQL = strSQL & "TDJ_Main.現平均回数=0,"
				End If
			End If

			'SQL文のコンマを削除
			strSQL = strSQL.TrimEnd(",")

			' svKey5 and svKey6 select the row to update.
			strSQL = strSQL & " WHERE TDJ_Main.ソフトNo = " & svKey5

			strSQL = strSQL & " AND TDJ_Main.サンプルNo = " & svKey6

			strSQL = strSQL & ";"

			' mCn6 receives the statement only if every earlier step succeeded, since any
			' exception skips this call.
			mCn6.Execute(strSQL, , ADODB.CommandTypeEnum.adCmdText)

		Catch ex As Exception
			MsgBox(ex.Message)
			Console.WriteLine(ex.StackTrace)
			Return -1
		End Try

		' A completed update returns 0.
		Return Nothing
	End Function


#End Region


End Class
