' Reloads one stored measurement record and shows its header fields, lookup names and calculated
' items for one of four record kinds: TDW, TDB, TDJ and TDO. Each dspSel_ method first calls its
' getSel_ function, which opens form-level recordsets keyed by a pair of svKey values and returns
' 0 only when rows exist. On success, dspMeisai fills the header text boxes and mode pictures,
' dspMaster turns the stored codes into names, and a frmMainSokutei getValue_Meisai routine fills
' the calculated items before the frames are refreshed and the recordsets closed. The dspMeisai
' W/B/J/O methods reuse recordsets that the caller has already opened.
Option Strict Off
Option Explicit On

Imports GrapeCity.Win.PlusPak

Imports FarPoint.Win
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

Imports ADODB

Partial Public Class frmMainIchiran
	Inherits System.Windows.Forms.Form

	'データ作成・変更もとはfrmMainSokutei参照
	'１総合  ２太さ  ３等級

	'２００５／０４／１２（計算式用）

	'//***************************
	'//  再表示
	'//***************************
	Sub dspMeisai(ByRef sName As String, ByRef Rs As ADODB.Recordset)

		'   2004/10/23
		'   ソフトNo
		lblSoftNo.Text = Rs.Fields(sName & "_Main.ソフトNo").Value
		'   サンプルNo
		txtSampleno.Text = Rs.Fields(sName & "_Main.サンプルNo").Value
		'   受付コード
		txtUketukecd.Text = fncNullString(Rs.Fields("受付コード").Value, "")
		' A value that reads back as a bare "0:00:00" time with no date part counts as no date.
		' Any other non-date text is also shown blank.
		If fncNullString(Rs.Fields("受付日付").Value, "") = "0:00:00" Then
			txtUketukedate.Text = ""
		ElseIf IsDate(fncNullString(Rs.Fields("受付日付").Value, "")) = True Then    '検査日修正　2010/09/08
			' Only the date part is shown, for example 2010/09/08.
			txtUketukedate.Text = fncNullDateS(Rs.Fields("受付日付").Value, "yyyy/MM/dd", "")
		Else
			txtUketukedate.Text = ""
		End If

		'　年産
		If fncNullDataL(Rs.Fields("年産").Value, "0") = 0 Then
			' A year of 0, or a null year read as "0", is shown as an empty box rather than as 0.
			txtNensan.Text = ""
		Else
			txtNensan.Text = fncNullString(Rs.Fields("年産").Value, "")
		End If
		'   ロットNo
		txtLotNo.Text = fncNullString(Rs.Fields("ロットNo").Value, "")
		'   品位コード
		lngHini2 = Rs.Fields("品位コード").Value
		'   品種コード
		lngHinsyu2 = Rs.Fields("品種コード").Value
		'   自由項目１コード
		lngJiyuucode21 = Rs.Fields("自由項目１コード").Value
		'   自由項目２コード
		lngJiyuucode22 = Rs.Fields("自由項目２コード").Value
		'   自由項目３コード
		lngJiyuucode23 = Rs.Fields("自由項目３コード").Value
		'   自由項目４コード
		strJiyuucode24 = fncNullString(Rs.Fields("自由項目４コード").Value, "")
		'   自由項目日付
		If IsDate(fncNullDateS(Rs.Fields(strJiyuDate).Value, "yyyy/MM/dd", "")) Then
			' The column name comes from strJiyuDate. An empty or null value formats to "", which
			' fails IsDate, so the box is cleared.
			txtFreeDate.Text = fncNullDateS(Rs.Fields(strJiyuDate).Value, "yyyy/MM/dd", "")
		Else
			txtFreeDate.Text = ""
		End If
		'   小数点１
		txtFSyousuu1.Text = Format(fncNullDataD(Rs.Fields(strJiyuSuu1).Value, "0.0"), "###0.00")
		'   小数点２
		txtFSyousuu2.Text = Format(fncNullDataD(Rs.Fields(strJiyuSuu2).Value, "0.0"), "###0.00")
		'   メモ
		txtMemo.Text = fncNullString(Rs.Fields("メモ").Value, "")

		' All five indicators are made visible first. Each one then takes its "_0" image from
		' frmMainSokutei when its received-item flag is true, and its "_1" image when the flag is
		' false.
		picMode_3.Visible = True
		picMode_2.Visible = True
		picMode_0.Visible = True
		picMode_1.Visible = True
		picMode_4.Visible = True

		' The flags are read as Booleans, so any non-zero field value selects the "_0" picture.
		If CBool(Rs.Fields("受信項目厚み").Value) Then
			picMode_3.Image = frmMainSokutei.picAtumi_0.Image
		Else
			picMode_3.Image = frmMainSokutei.picAtumi_1.Image
		End If
		If CBool(Rs.Fields("受信項目表胴割").Value) Then
			picMode_2.Image = frmMainSokutei.picDoukatu_0.Image
		Else
			picMode_2.Image = frmMainSokutei.picDoukatu_1.Image
		End If
		If CBool(Rs.Fields("受信項目表反射").Value) Then
			picMode_0.Image = frmMainSokutei.picOmote_0.Image
		Else
			picMode_0.Image = frmMainSokutei.picOmote_1.Image
		End If
		If CBool(Rs.Fields("受信項目表透過").Value) Then
			picMode_1.Image = frmMainSokutei.picOmote2_0.Image
		Else
			picMode_1.Image = frmMainSokutei.picOmote2_1.Image
		End If
		If CBool(Rs.Fields("受信項目裏").Value) Then
			picMode_4.Image = frmMainSokutei.picUra_0.Image
		Else
			picMode_4.Image = frmMainSokutei.picUra_1.Image
		End If

	End Sub


	'//************************************************************************
	' *　精米関連データの再表示 
	' *　2004/07/06 
	'//************************************************************************
	Public Sub dspSel_W()

		'   選択が白米Ｗだったら処理する

		If getSel_W() <> 0 Then Exit Sub
		'明細表示（白米Ｗ）
		dspMeisai("TDW", mRs6)
		'フレームのマスター値表示
		dspMaster()

		' The frames are redrawn only when the calculation routine reports True. mRs6 and mRs10
		' must still be open here because getSel_W returned 0.
		If frmMainSokutei.getValue_MeisaiW(mRs6, mRs10, dic) = True Then    '計算項目表示
			Frame_精米米鑑定.Refresh()
			Frame_精米小分類.Refresh()
			Frame_精米中分類.Refresh()
			Panel_精米小分類.Refresh()
		End If

		' Both recordsets are closed even when the calculation fails, so the next getSel_W can
		' call Open on them again. ADO raises an error when Open is called on a recordset that is
		' already open.
		mRs6.Close()
		mRs10.Close()

	End Sub


	'//************************************************************************
	'' *　精米明細のデータの再表示 
	''   2004/07/06 
	'//************************************************************************
	Public Sub dspMeisaiW()

		''' 計算項目表示
		If frmMainSokutei.getValue_MeisaiW(mRs2, mRs3, dic) Then
			' This method neither opens nor closes mRs2 and mRs3. The caller must have them open
			' and positioned before calling it.
			Frame_精米米鑑定.Refresh()
			Frame_精米小分類.Refresh()
			Frame_精米中分類.Refresh()
			Panel_精米小分類.Refresh()
		End If

	End Sub

	'//************************************************************************
	'// *　玄米関連データの再表示 
	'// *　2004/07/06 
	'//************************************************************************
	Public Sub dspSel_B()

		'   選択が玄米Ｂ
		If getSel_B() <> 0 Then
			' A non-zero result means no row was found or the query failed. In those cases
			' getSel_B has already closed whatever it opened.
			Exit Sub
		End If
		'明細表示（玄米Ｂ）
		dspMeisai("TDB", mRs7)
		'フレームのマスター値表示
		dspMaster()
		''計算項目の表示
		If frmMainSokutei.getValue_MeisaiB(mRs7, mRs11, dic) = True Then    '計算項目表示
			' Same refresh pattern as the white-rice path, plus the 主要項目 frame.
			Frame_玄米米鑑定.Refresh()
			Frame_玄米主要項目.Refresh()
			Frame_玄米小分類.Refresh()
			Frame_玄米中分類.Refresh()
			Panel_玄米小分類.Refresh()
		End If

		' Closing both recordsets lets the next getSel_B reopen them.
		mRs7.Close()
		mRs11.Close()

	End Sub


	'//************************************************************************
	'' * 玄米明細の再表示 
	'' * 2004/07/12
	'//************************************************************************
	Public Sub dspMeisaiB()

		''計算項目の表示
		If frmMainSokutei.getValue_MeisaiB(mRs4, mRs5, dic) Then
			' mRs4 and mRs5 are supplied already open by the caller.
			Frame_玄米米鑑定.Refresh()
			Frame_玄米主要項目.Refresh()
			Frame_玄米小分類.Refresh()
			Frame_玄米中分類.Refresh()
			Panel_玄米小分類.Refresh()
		End If

	End Sub


	'//************************************************************************
	' *　醸造関連データの再表示 
	' *　2004/07/06 
	'//************************************************************************
	Public Sub dspSel_J()

		'   選択が醸造だったら処理する
		If getSel_J() <> 0 Then
			' getSel_J returns 3 when no row matches and 1 on an exception.
			Exit Sub
		End If

		'明細表示（醸造）
		dspMeisai("TDJ", mRsJ21)

		'フレームのマスター値表示
		dspMaster()

		'   計算項目の再表示

		If frmMainSokutei.getValue_MeisaiJ(mRsJ21, mRsJ23, dic) = True Then
			' mRsJ23 is passed to the calculation, but this method does not open or close it.
			Frame_醸造小分類.Refresh()
			Frame_醸造中分類.Refresh()
			Frame_醸造大分類.Refresh()
			Panel_醸造小分類.Refresh()
		End If

		' Only mRsJ21 is closed here, because it is the only recordset getSel_J opens.
		mRsJ21.Close()

	End Sub

	'//************************************************************************
	'' *　醸造明細表示 
	'' *　2004/07/13
	'//************************************************************************
	Public Sub dspMeisaiJ()

		'   計算項目の再表示
		If frmMainSokutei.getValue_MeisaiJ(mRsJ11, mRsJ12, dic) Then
			Frame_醸造小分類.Refresh()
			Frame_醸造中分類.Refresh()
			Frame_醸造大分類.Refresh()
			Panel_醸造小分類.Refresh()
		End If

	End Sub


	'//************************************************************************
	' *　その他関連データの再表示 
	' *　2004/07/06 
	'//************************************************************************
	Public Sub dspSel_O()

		'   選択がその他だったら処理する
		If getSel_O() <> 0 Then
			' A result of 3 means no matching row and 1 means an error. Either way nothing is
			' displayed.
			Exit Sub
		End If

		'明細表示（その他）
		dspMeisai("TDO", mRs207)

		'フレームのマスター値表示
		dspMaster()

		'   計算項目の再表示

		If frmMainSokutei.getValue_MeisaiO(mRs207, dic) Then
			' The calculation for this kind takes a single recordset and redraws only one frame.
			Frame_その他.Refresh()
		End If

		' Closing the recordset allows getSel_O to reopen it later.
		mRs207.Close()

	End Sub

	'//************************************************************************
	'' *　その他明細表示 
	'' *　2004/07/13
	'//************************************************************************
	Public Sub dspMeisaiO()

		'   計算項目の再表示
		If frmMainSokutei.getValue_MeisaiO(mRs204, dic) Then
			' mRs204 must already be open. It is left open afterwards.
			Frame_その他.Refresh()
		End If

	End Sub


	'//************************************************************************
	''   フレームの上に表示するマスター値表示
	''   2004/07/06 
	'//************************************************************************
	Private Sub dspMaster()
		' Each lookup below has its own counter, but the six blocks share no state apart from the
		' fields they read.
		Dim ii As Long
		Dim ii2 As Long
		Dim ii3 As Long
		Dim ii4 As Long
		Dim ii5 As Long
		Dim ii6 As Long


		'   品位
		txtHini.Text = ""
		' The lookup runs only when its switch is 0. It picks the first MenuData1 entry whose code
		' matches and whose blnsiyou flag is True, so inactive entries are skipped. For example,
		' with lngHini2 = 5 and entries coded 3 and 5 where the 5 entry is active, the box shows
		' the name of entry index 1. If nothing matches, the box stays empty.
		If intRsw = 0 Then
			For ii = 0 To UBound(MenuData1)
				If MenuData1(ii).lngCode = lngHini2 And MenuData1(ii).blnsiyou = True Then
					txtHini.Text = MenuData1(ii).strMeisyou
					Exit For
				End If
			Next
		End If

		'   品種
		txtHinsyu.Text = ""
		' Same rule as the first lookup, applied to MenuData2 and lngHinsyu2.
		If intRsw2 = 0 Then
			For ii2 = 0 To UBound(MenuData2)
				If MenuData2(ii2).lngCode = lngHinsyu2 And MenuData2(ii2).blnsiyou = True Then
					txtHinsyu.Text = MenuData2(ii2).strMeisyou
					Exit For
				End If
			Next
		End If

		'   項目１
		txtKoumoku1.Text = ""
		' Same rule as the first lookup, applied to MenuData3 and lngJiyuucode21.
		If intRsw3 = 0 Then
			For ii3 = 0 To UBound(MenuData3)
				If MenuData3(ii3).lngCode = lngJiyuucode21 And MenuData3(ii3).blnsiyou = True Then
					txtKoumoku1.Text = MenuData3(ii3).strMeisyou
					Exit For
				End If
			Next
		End If

		'   項目２
		txtKoumoku2.Text = ""
		' Same rule as the first lookup, applied to MenuData4 and lngJiyuucode22.
		If intRsw4 = 0 Then
			For ii4 = 0 To UBound(MenuData4)
				If MenuData4(ii4).lngCode = lngJiyuucode22 And MenuData4(ii4).blnsiyou = True Then
					txtKoumoku2.Text = MenuData4(ii4).strMeisyou
					Exit For
				End If
			Next
		End If

		'   項目３
		txtKoumoku3.Text = ""
		' Same rule as the first lookup, applied to MenuData5 and lngJiyuucode23.
		If intRsw5 = 0 Then
			For ii5 = 0 To UBound(MenuData5)
				If MenuData5(ii5).lngCode = lngJiyuucode23 And MenuData5(ii5).blnsiyou = True Then
					txtKoumoku3.Text = MenuData5(ii5).strMeisyou
					Exit For
				End If
			Next
		End If

		'   項目４
		txtKoumoku4.Text = ""
		If intRsw6 = 0 Then
			For ii6 = 0 To UBound(MenuData6)
				' Here lngCode is compared with the string strJiyuucode24. With Option Strict Off,
				' Visual Basic converts the types implicitly to make the comparison.
				If MenuData6(ii6).lngCode = strJiyuucode24 And MenuData6(ii6).blnsiyou = True Then
					txtKoumoku4.Text = MenuData6(ii6).strMeisyou
					Exit For
				End If
			Next
		End If

	End Sub

	'//************************************************************************
	''   関連データのオープン
	''   2004/07/06 
	'//************************************************************************
	Public Function getSel_W() As Integer

		' Returns 0 only when both mRs6 and mRs10 are left open with at least one row. Otherwise
		' it returns 1, having closed what it opened.
		Dim strSQL As String

		Try

			'   明細の読み込み
			strSQL = "SELECT * "
			' This is an implicit join of five tables. Each adjacent pair is chained on both ソフトNo
			' and サンプルNo, and the chain closes back onto TDW_Main.
			strSQL = strSQL & " FROM TDW_Main , TDW_重比測定値 , TDW_粒比測定値 , TDW_粒測定値, TDW_食味判定"

			strSQL = strSQL & " WHERE TDW_Main.ソフトNo = TDW_重比測定値.ソフトNo "
			strSQL = strSQL & " AND   TDW_重比測定値.ソフトNo = TDW_粒比測定値.ソフトNo "
			strSQL = strSQL & " AND   TDW_粒比測定値.ソフトNo = TDW_粒測定値.ソフトNo "
			strSQL = strSQL & " AND   TDW_粒測定値.ソフトNo = TDW_食味判定.ソフトNo "
			strSQL = strSQL & " AND   TDW_食味判定.ソフトNo = TDW_Main.ソフトNo "

			strSQL = strSQL & " AND   TDW_Main.サンプルNo = TDW_重比測定値.サンプルNo "
			strSQL = strSQL & " AND   TDW_重比測定値.サンプルNo = TDW_粒比測定値.サンプルNo "
			strSQL = strSQL & " AND   TDW_粒比測定値.サンプルNo = TDW_粒測定値.サンプルNo "
			strSQL = strSQL & " AND   TDW_粒測定値.サンプルNo = TDW_食味判定.サンプルNo "
			strSQL = strSQL & " AND   TDW_食味判定.サンプルNo = TDW_Main.サンプルNo "

			' svKey1 and svKey2 are appended to the SQL exactly as they are, so they must already
			' be valid SQL values for these columns.
			strSQL = strSQL & " AND   TDW_Main.ソフトNo = " & svKey1
			strSQL = strSQL & " AND   TDW_Main.サンプルNo = " & svKey2

			' A static cursor is used so that RecordCount gives the real row count. A forward-only
			' cursor would report -1.
			mRs6.Open(strSQL, mCn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)

			'   登録ＮＯを持つレコードが存在しない場合
			If mRs6.RecordCount = 0 Then
				' The recordset is closed before returning, so later Open calls do not fail on an
				' already-open object.
				mRs6.Close()
				Return 1
			End If


			'   明細の読み込み
			strSQL = "SELECT * "
			' The second query reads the 米鑑定 rows for the same key pair.
			strSQL = strSQL & " FROM TDW_Main , TDW_米鑑定"
			strSQL = strSQL & " WHERE TDW_Main.ソフトNo         = TDW_米鑑定.ソフトNo"
			strSQL = strSQL & " AND   TDW_米鑑定.サンプルNo     = TDW_Main.サンプルNo"
			strSQL = strSQL & " AND   TDW_Main.ソフトNo = " & svKey1
			strSQL = strSQL & " AND   TDW_Main.サンプルNo = " & svKey2

			mRs10.Open(strSQL, mCn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)


			'   登録ＮＯを持つレコードが存在しない場合
			If mRs10.RecordCount = 0 Then
				' Both recordsets are closed, because dspSel_W closes nothing when the result is
				' non-zero.
				mRs6.Close()
				mRs10.Close()
				getSel_W = 1
				Exit Function
			End If

		Catch ee As Exception

			' On failure the error is only written to the console, and the caller just sees 1.
			Console.WriteLine(ee.Message)
			Console.WriteLine(ee.StackTrace)

			' State is non-zero only while the recordset is open. Calling Close on a closed
			' recordset would raise a new error inside the handler.
			If mRs6.State Then
				mRs6.Close()
			End If
			If mRs10.State Then
				mRs10.Close()
			End If


			getSel_W = 1

			Exit Function

		End Try

		' Reached only when both queries returned rows.
		getSel_W = 0

	End Function


	'//************************************************************************
	' *　関連データのオープン
	' *　2004/07/06 
	'//************************************************************************
	Function getSel_B() As Integer
		' Mirrors getSel_W but uses svKey3, svKey4 and mCn4, filling mRs7 and mRs11. Its failure
		' path writes no log.
		Dim strSQL As String


		Try

			'   明細の読み込み
			strSQL = ""
			strSQL = "SELECT * "
			strSQL = strSQL & " FROM TDB_Main , TDB_重比測定値 , TDB_粒比測定値 , TDB_粒測定値, TDB_食味判定 "
			strSQL = strSQL & " WHERE TDB_Main.ソフトNo = TDB_重比測定値.ソフトNo "
			strSQL = strSQL & " AND   TDB_重比測定値.ソフトNo = TDB_粒比測定値.ソフトNo "
			strSQL = strSQL & " AND   TDB_粒比測定値.ソフトNo = TDB_粒測定値.ソフトNo "
			strSQL = strSQL & " AND   TDB_粒測定値.ソフトNo = TDB_食味判定.ソフトNo "
			strSQL = strSQL & " AND   TDB_食味判定.ソフトNo = TDB_Main.ソフトNo "
			strSQL = strSQL & " AND   TDB_Main.サンプルNo = TDB_重比測定値.サンプルNo "
			strSQL = strSQL & " AND   TDB_重比測定値.サンプルNo = TDB_粒比測定値.サンプルNo "
			strSQL = strSQL & " AND   TDB_粒比測定値.サンプルNo = TDB_粒測定値.サンプルNo "
			strSQL = strSQL & " AND   TDB_粒測定値.サンプルNo = TDB_食味判定.サンプルNo "
			strSQL = strSQL & " AND   TDB_食味判定.サンプルNo = TDB_Main.サンプルNo "
			strSQL = strSQL & " AND   TDB_Main.ソフトNo = " & svKey3 & " "
			strSQL = strSQL & " AND   TDB_Main.サンプルNo = " & svKey4 & " "


			' A static cursor is again used so that the RecordCount check below is meaningful.
			mRs7.Open(strSQL, mCn4, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)

			'   登録ＮＯを持つレコードが存在しない場合
			If mRs7.RecordCount = 0 Then
				mRs7.Close()
				Return 1
			End If

			'   明細の読み込み
			strSQL = ""
			strSQL &= "SELECT * "
			strSQL &= " FROM TDB_Main , TDB_米鑑定"
			strSQL &= " WHERE TDB_Main.ソフトNo         = TDB_米鑑定.ソフトNo"
			strSQL &= " AND   TDB_米鑑定.サンプルNo     = TDB_Main.サンプルNo"
			strSQL &= " AND   TDB_Main.ソフトNo = " & svKey3
			strSQL &= " AND   TDB_Main.サンプルNo = " & svKey4

			mRs11.Open(strSQL, mCn4, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)

			'   登録ＮＯを持つレコードが存在しない場合
			If mRs11.RecordCount = 0 Then
				' Both recordsets are closed so that the caller can treat any non-zero result as
				' "nothing open".
				mRs7.Close()
				mRs11.Close()
				getSel_B = 1
				Exit Function
			End If

		Catch ee As Exception

			If mRs7.State Then
				mRs7.Close()
			End If
			If mRs11.State Then
				mRs11.Close()
			End If

			getSel_B = 1

			Exit Function

		End Try

		getSel_B = 0

	End Function

	''' <summary>
	''' Opens only mRsJ21, using svKey5, svKey6 and mCn6. It returns 3 when no row matches and 1 on
	''' an exception.
	''' </summary>
	Public Function getSel_J() As Integer
		Dim strSQL As String

		Try

			'SQLの作成
			strSQL = "SELECT * "
			strSQL &= " FROM TDJ_Main , TDJ_重比測定値 , TDJ_粒比測定値 , TDJ_粒測定値, TDJ_食味判定"
			strSQL &= " WHERE TDJ_Main.ソフトNo = TDJ_重比測定値.ソフトNo"
			strSQL &= " AND   TDJ_重比測定値.ソフトNo = TDJ_粒比測定値.ソフトNo"
			strSQL &= " AND   TDJ_粒比測定値.ソフトNo = TDJ_粒測定値.ソフトNo"
			strSQL &= " AND   TDJ_粒測定値.ソフトNo = TDJ_食味判定.ソフトNo"
			strSQL &= " AND   TDJ_食味判定.ソフトNo = TDJ_Main.ソフトNo"
			strSQL &= " AND   TDJ_Main.サンプルNo = TDJ_重比測定値.サンプルNo"
			strSQL &= " AND   TDJ_重比測定値.サンプルNo = TDJ_粒比測定値.サンプルNo"
			strSQL &= " AND   TDJ_粒比測定値.サンプルNo = TDJ_粒測定値.サンプルNo"
			strSQL &= " AND   TDJ_粒測定値.サンプルNo = TDJ_食味判定.サンプルNo"
			strSQL &= " AND   TDJ_食味判定.サンプルNo = TDJ_Main.サンプルNo"
			strSQL &= " AND   TDJ_Main.ソフトNo = " & svKey5
			strSQL &= " AND   TDJ_Main.サンプルNo = " & svKey6


			'レコードセットのオープン（１件のみ読み込み）
			mRsJ21.Open(strSQL, mCn6, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)

			If mRsJ21.RecordCount = 0 Then
				'   該当データ無し
				mRsJ21.Close()
				Return 3
			End If

		Catch ee As Exception

			Console.WriteLine(ee.Message)
			Console.WriteLine(ee.StackTrace)

			Return 1

		End Try

		' The function leaves without assigning a result, so it returns the default 0. dspSel_J
		' treats that as success.
		Exit Function

	End Function
	''' <summary>
	''' Joins TDO_Main with its 食味判定 rows for svKey7 and svKey8 over mCn8. It returns 0 when rows
	''' are found, 3 when none are, and 1 on error.
	''' </summary>
	Public Function getSel_O() As Integer
		Dim strSQL As String

		Try

			'SQLの作成
			strSQL = "SELECT *"
			strSQL = strSQL & " FROM TDO_Main, TDO_食味判定"
			strSQL = strSQL & " WHERE TDO_Main.ソフトNo   = TDO_食味判定.ソフトNo"
			strSQL = strSQL & " AND   TDO_Main.サンプルNo = TDO_食味判定.サンプルNo"
			strSQL = strSQL & " AND   TDO_Main.ソフトNo = " & svKey7
			strSQL = strSQL & " AND   TDO_Main.サンプルNo = " & svKey8

			mRs207.Open(strSQL, mCn8, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)

			If mRs207.RecordCount = 0 Then
				mRs207.Close()
				getSel_O = 3
				Exit Function
			End If

		Catch ee As Exception

			' Unlike the other loaders, this one shows the error to the user in a message box.
			MsgBox(ee.Message)

			getSel_O = 1

			Exit Function

		End Try

		getSel_O = 0

	End Function


	''' <summary>
	''' cmdsw1 values 0 to 3 choose the table prefix, connection and recordset passed to getKensaku.
	''' Any other value does nothing.
	''' </summary>
	Private Sub dspSkensaku()


		'	検査データ検索に飛ぶ
		Select Case cmdsw1

			Case 0   '   白米検索

				' The grid is redrawn only when getKensaku returns 0.
				If getKensaku("TDW", mCn2, mRs6) = 0 Then
					dspSpread_1()   'スプレッドへの表示
				End If
			Case 1   '   玄米検索
				If getKensaku("TDB", mCn4, mRs7) = 0 Then
					dspSpread_1()   'スプレッドへの表示
				End If
			Case 2   '   醸造検索
				If getKensaku("TDJ", mCn6, mRsJ21) = 0 Then
					dspSpread_1()   'スプレッドへの表示
				End If
			Case 3   '   その他検索
				If getKensaku("TDO", mCn8, mRs207) = 0 Then
					dspSpread_1()   'スプレッドへの表示
				End If

		End Select

	End Sub


End Class
