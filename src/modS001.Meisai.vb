' Loads the joined measurement rows for the TDW, TDB, TDJ and TDO table groups into module-level
' ADO recordsets, and the distribution rows of one TDW sample into recordsets passed in by the
' caller. Each function first opens a query with a keyset cursor only to check or compare row
' counts, closes it, then reopens the same query with a dynamic, optimistically locked cursor that
' is left open. The getMeisai functions store a row count in a shared count variable and the keys
' of the first row, the one with the highest Sort, in a shared svKey pair. getGraphW builds its
' filters from svKey1 and svKey2, so getMeisaiW must succeed before it is called. Every function
' returns 0 when its recordsets are left open, 3 when a query yields no rows and 1 when an
' exception is caught.
Option Strict Off
Option Explicit On
Imports ADODB
Partial Module modS001

	''' <summary>
	''' Returns 3 when the five-table join is empty or when the TDW_米鑑定 join has a different row
	''' count, which keeps the two result sets the same length; on success mRs2 and mRs3 stay open
	''' on their first rows.
	''' </summary>
	Public Function getMeisaiW() As Short
		Dim stSQL As String
		
		' Keys are cleared first, so every return of 3 leaves svKey1 and svKey2 at 0 rather than
		' at values from an earlier call.
		svKey1 = 0
		svKey2 = 0
		
		Try
			' State 0 is adStateClosed; an already open recordset is closed first because ADO
			' raises an error when Open is called on an open object.
			If mRs2.State <> 0 Then
				mRs2.Close()
			End If
			If mRs3.State <> 0 Then
				mRs3.Close()
			End If
			
			' The five measurement tables are joined on both ソフトNo and サンプルNo, so a sample appears
			' only if it has a row in every table; Sort DESC puts the highest Sort value first.
			stSQL = "SELECT * "
			stSQL = stSQL & " FROM TDW_Main , TDW_重比測定値 , TDW_粒比測定値 , TDW_粒測定値, TDW_食味判定"
			stSQL = stSQL & " WHERE TDW_Main.ソフトNo = TDW_重比測定値.ソフトNo "
			stSQL = stSQL & " AND   TDW_重比測定値.ソフトNo = TDW_粒比測定値.ソフトNo "
			stSQL = stSQL & " AND   TDW_粒比測定値.ソフトNo = TDW_粒測定値.ソフトNo "
			stSQL = stSQL & " AND   TDW_粒測定値.ソフトNo = TDW_Main.ソフトNo "
			stSQL = stSQL & " AND   TDW_食味判定.ソフトNo = TDW_Main.ソフトNo "
			stSQL = stSQL & " AND   TDW_Main.サンプルNo = TDW_重比測定値.サンプルNo "
			stSQL = stSQL & " AND   TDW_重比測定値.サンプルNo = TDW_粒比測定値.サンプルNo "
			stSQL = stSQL & " AND   TDW_粒比測定値.サンプルNo = TDW_粒測定値.サンプルNo "
			stSQL = stSQL & " AND   TDW_粒測定値.サンプルNo = TDW_Main.サンプルNo "
			stSQL = stSQL & " AND   TDW_食味判定.サンプルNo = TDW_Main.サンプルNo "
			stSQL = stSQL & " ORDER BY TDW_Main.Sort DESC "
			
			' The -1 arguments are the unspecified lock type and command options; in ADO a keyset
			' cursor reports the actual RecordCount, while a dynamic cursor may report -1
			' depending on the provider.
			mRs2.Open(stSQL, mCn2, CursorTypeEnum.adOpenKeyset, -1, -1)
			Dim lngRecCnt As Long
			lngRecCnt = mRs2.RecordCount
			If mRs2.RecordCount = 0 Then
				lngWcount = 0
				mRs2.Close()
				getMeisaiW = 3 'レコード無し
				Exit Function
			Else
				mRs2.Close()
				
				stSQL = "SELECT * "
				stSQL = stSQL & " FROM TDW_Main , TDW_米鑑定"
				stSQL = stSQL & " WHERE TDW_Main.ソフトNo         = TDW_米鑑定.ソフトNo "
				stSQL = stSQL & " AND   TDW_米鑑定.サンプルNo     = TDW_Main.サンプルNo "
				stSQL = stSQL & " ORDER BY TDW_Main.Sort DESC "
				
				mRs3.Open(stSQL, mCn2, CursorTypeEnum.adOpenKeyset, -1, -1)
				lngWcount = mRs3.RecordCount
				' Example: 5 rows from the first join and 4 from TDW_米鑑定 fail this check, so
				' lngWcount goes back to 0 and 3 is returned; 5 and 5 set lngWcount to 5.
				If mRs3.RecordCount = 0 Or lngRecCnt <> mRs3.RecordCount Then
					lngWcount = 0
					mRs3.Close()
					getMeisaiW = 3 'レコード無し
					Exit Function
				Else
					lngWcount = lngRecCnt
					
					mRs3.Close()
					
					stSQL = "SELECT * "
					stSQL = stSQL & " FROM TDW_Main , TDW_重比測定値 , TDW_粒比測定値 , TDW_粒測定値, TDW_食味判定"
					stSQL = stSQL & " WHERE TDW_Main.ソフトNo = TDW_重比測定値.ソフトNo "
					stSQL = stSQL & " AND   TDW_重比測定値.ソフトNo = TDW_粒比測定値.ソフトNo "
					stSQL = stSQL & " AND   TDW_粒比測定値.ソフトNo = TDW_粒測定値.ソフトNo "
					stSQL = stSQL & " AND   TDW_粒測定値.ソフトNo = TDW_Main.ソフトNo "
					stSQL = stSQL & " AND   TDW_食味判定.ソフトNo = TDW_Main.ソフトNo "
					stSQL = stSQL & " AND   TDW_Main.サンプルNo = TDW_重比測定値.サンプルNo "
					stSQL = stSQL & " AND   TDW_重比測定値.サンプルNo = TDW_粒比測定値.サンプルNo "
					stSQL = stSQL & " AND   TDW_粒比測定値.サンプルNo = TDW_粒測定値.サンプルNo "
					stSQL = stSQL & " AND   TDW_粒測定値.サンプルNo = TDW_Main.サンプルNo "
					stSQL = stSQL & " AND   TDW_食味判定.サンプルNo = TDW_Main.サンプルNo "
					stSQL = stSQL & " ORDER BY TDW_Main.Sort DESC "
					
					' The same query is reopened with a dynamic cursor and optimistic locking, and
					' this recordset stays open after the function returns.
					mRs2.Open(stSQL, mCn2, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, -1)
					If mRs2.RecordCount = 0 Then
						mRs2.Close()
						getMeisaiW = 3 'レコード無し
						Exit Function
					End If
					
					stSQL = "SELECT * "
					stSQL = stSQL & " FROM TDW_Main , TDW_米鑑定"
					stSQL = stSQL & " WHERE TDW_Main.ソフトNo         = TDW_米鑑定.ソフトNo "
					stSQL = stSQL & " AND   TDW_米鑑定.サンプルNo     = TDW_Main.サンプルNo "
					stSQL = stSQL & " ORDER BY TDW_Main.Sort DESC "
					
					mRs3.Open(stSQL, mCn2, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, -1)
					' mRs2 is already open at this point, so both recordsets are closed before
					' returning 3.
					If mRs3.RecordCount = 0 Then
						mRs2.Close()
						mRs3.Close()
						getMeisaiW = 3 'レコード無し
						Exit Function
					End If

					' The first row's keys, from the highest Sort, become the filter values that
					' getGraphW uses.
					svKey1 = mRs2.Fields("TDW_Main.ソフトNo").Value
					svKey2 = mRs2.Fields("TDW_Main.サンプルNo").Value
				End If
			End If

		Catch ex As Exception
			' Any exception closes whichever of the two recordsets is open and returns 1, so the
			' caller never gets a half-opened pair.
			If mRs2.State <> 0 Then
				mRs2.Close()
			End If
			If mRs3.State <> 0 Then
				mRs3.Close()
			End If

			getMeisaiW = 1
		End Try

	End Function
	''' <summary>
	''' Same steps as getMeisaiW over the TDB tables on mCn4, filling mRs4, mRs5, lngBcount, svKey3
	''' and svKey4; returns 3 on an empty join or when the TDB_米鑑定 row count differs from the
	''' measurement join.
	''' </summary>
	Public Function getMeisaiB() As Short
		
		Dim stSQL As String
		
		svKey3 = 0
		svKey4 = 0

		Try
			If mRs4.State <> 0 Then
				mRs4.Close()
			End If
			If mRs5.State <> 0 Then
				mRs5.Close()
			End If
			
			stSQL = "SELECT * "
			stSQL = stSQL & " FROM TDB_Main , TDB_重比測定値 , TDB_粒比測定値 , TDB_粒測定値, TDB_食味判定"
			stSQL = stSQL & " WHERE TDB_Main.ソフトNo         = TDB_重比測定値.ソフトNo "
			stSQL = stSQL & " AND   TDB_重比測定値.ソフトNo   = TDB_粒比測定値.ソフトNo "
			stSQL = stSQL & " AND   TDB_粒比測定値.ソフトNo   = TDB_粒測定値.ソフトNo "
			' Here TDB_粒測定値 is matched to TDB_食味判定 and TDB_食味判定 back to TDB_Main, which requires
			' the same matching rows as the TDW version.
			stSQL = stSQL & " AND   TDB_粒測定値.ソフトNo     = TDB_食味判定.ソフトNo "
			stSQL = stSQL & " AND   TDB_食味判定.ソフトNo     = TDB_Main.ソフトNo "
			stSQL = stSQL & " AND   TDB_Main.サンプルNo       = TDB_重比測定値.サンプルNo "
			stSQL = stSQL & " AND   TDB_重比測定値.サンプルNo = TDB_粒比測定値.サンプルNo "
			stSQL = stSQL & " AND   TDB_粒比測定値.サンプルNo = TDB_粒測定値.サンプルNo "
			stSQL = stSQL & " AND   TDB_粒測定値.サンプルNo   = TDB_食味判定.サンプルNo "
			stSQL = stSQL & " AND   TDB_食味判定.サンプルNo   = TDB_Main.サンプルNo "
			stSQL = stSQL & " ORDER BY TDB_Main.Sort DESC "
			
			mRs4.Open(stSQL, mCn4, CursorTypeEnum.adOpenKeyset, -1, -1)
			Dim lngRecCnt As Long
			lngRecCnt = mRs4.RecordCount
			If mRs4.RecordCount = 0 Then
				lngBcount = 0
				mRs4.Close()
				getMeisaiB = 3 'レコード無し
				Exit Function
			Else
				mRs4.Close()
				
				stSQL = "SELECT * "
				stSQL = stSQL & " FROM TDB_Main , TDB_米鑑定"
				stSQL = stSQL & " WHERE TDB_Main.ソフトNo         = TDB_米鑑定.ソフトNo "
				stSQL = stSQL & " AND   TDB_米鑑定.サンプルNo     = TDB_Main.サンプルNo "
				stSQL = stSQL & " ORDER BY TDB_Main.Sort DESC "
				
				mRs5.Open(stSQL, mCn4, CursorTypeEnum.adOpenKeyset, -1, -1)
				' A mismatch clears lngBcount; only matching counts set it to the measurement
				' join's count.
				If mRs5.RecordCount = 0 Or lngRecCnt <> mRs5.RecordCount Then
					lngBcount = 0
					mRs5.Close()
					getMeisaiB = 3 'レコード無し
					Exit Function
				Else
					lngBcount = lngRecCnt
					
					mRs5.Close()
					
					stSQL = "SELECT * "
					stSQL = stSQL & " FROM TDB_Main , TDB_重比測定値 , TDB_粒比測定値 , TDB_粒測定値, TDB_食味判定"
					stSQL = stSQL & " WHERE TDB_Main.ソフトNo         = TDB_重比測定値.ソフトNo "
					stSQL = stSQL & " AND   TDB_重比測定値.ソフトNo   = TDB_粒比測定値.ソフトNo "
					stSQL = stSQL & " AND   TDB_粒比測定値.ソフトNo   = TDB_粒測定値.ソフトNo "
					stSQL = stSQL & " AND   TDB_粒測定値.ソフトNo     = TDB_食味判定.ソフトNo "
					stSQL = stSQL & " AND   TDB_食味判定.ソフトNo     = TDB_Main.ソフトNo "
					stSQL = stSQL & " AND   TDB_Main.サンプルNo       = TDB_重比測定値.サンプルNo "
					stSQL = stSQL & " AND   TDB_重比測定値.サンプルNo = TDB_粒比測定値.サンプルNo "
					stSQL = stSQL & " AND   TDB_粒比測定値.サンプルNo = TDB_粒測定値.サンプルNo "
					stSQL = stSQL & " AND   TDB_粒測定値.サンプルNo   = TDB_食味判定.サンプルNo "
					stSQL = stSQL & " AND   TDB_食味判定.サンプルNo   = TDB_Main.サンプルNo "
					stSQL = stSQL & " ORDER BY TDB_Main.Sort DESC "
					
					mRs4.Open(stSQL, mCn4, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, -1)
					If mRs4.RecordCount = 0 Then
						mRs4.Close()
						getMeisaiB = 3 'レコード無し
						Exit Function
					End If
					
					stSQL = "SELECT * "
					stSQL = stSQL & " FROM TDB_Main , TDB_米鑑定"
					stSQL = stSQL & " WHERE TDB_Main.ソフトNo         = TDB_米鑑定.ソフトNo "
					stSQL = stSQL & " AND   TDB_米鑑定.サンプルNo     = TDB_Main.サンプルNo "
					stSQL = stSQL & " ORDER BY TDB_Main.Sort DESC "
					
					mRs5.Open(stSQL, mCn4, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, -1)
					' mRs4 was opened just above, so both are closed before returning 3.
					If mRs5.RecordCount = 0 Then
						mRs5.Close()
						mRs4.Close()
						getMeisaiB = 3 'レコード無し
						Exit Function
					End If
					' svKey3 and svKey4 hold the keys of the first row of the dynamic mRs4.
					svKey3 = mRs4.Fields("TDB_Main.ソフトNo").Value
					svKey4 = mRs4.Fields("TDB_Main.サンプルNo").Value
				End If
			End If

		Catch ex As Exception
			If mRs4.State <> 0 Then
				mRs4.Close()
			End If
			If mRs5.State <> 0 Then
				mRs5.Close()
			End If

			getMeisaiB = 1
		End Try

	End Function
	''' <summary>
	''' Handles the TDJ tables on mCn6 with the single recordset mRsJ11; mRsJ12 is only closed,
	''' never opened here, and no second query has to match its count.
	''' </summary>
	Public Function getMeisaiJ() As Short

		Dim stSQL As String

		svKey5 = 0
		svKey6 = 0

		Try
			If mRsJ11.State <> 0 Then
				mRsJ11.Close()
			End If
			If mRsJ12.State <> 0 Then
				mRsJ12.Close()
			End If

			' Each table is linked only to the next one in the chain, so a row needs matching
			' ソフトNo and サンプルNo along the whole chain.
			stSQL = "SELECT * "
			stSQL = stSQL & " FROM TDJ_Main , TDJ_重比測定値 , TDJ_粒比測定値 , TDJ_粒測定値, TDJ_食味判定"
			stSQL = stSQL & " WHERE TDJ_Main.ソフトNo = TDJ_重比測定値.ソフトNo "
			stSQL = stSQL & " AND   TDJ_重比測定値.ソフトNo = TDJ_粒比測定値.ソフトNo "
			stSQL = stSQL & " AND   TDJ_粒比測定値.ソフトNo = TDJ_粒測定値.ソフトNo "
			stSQL = stSQL & " AND   TDJ_粒測定値.ソフトNo = TDJ_食味判定.ソフトNo "
			stSQL = stSQL & " AND   TDJ_Main.サンプルNo = TDJ_重比測定値.サンプルNo "
			stSQL = stSQL & " AND   TDJ_重比測定値.サンプルNo = TDJ_粒比測定値.サンプルNo "
			stSQL = stSQL & " AND   TDJ_粒比測定値.サンプルNo = TDJ_粒測定値.サンプルNo "
			stSQL = stSQL & " AND   TDJ_粒測定値.サンプルNo = TDJ_食味判定.サンプルNo "
			stSQL = stSQL & " ORDER BY TDJ_Main.Sort DESC "

			mRsJ11.Open(stSQL, mCn6, CursorTypeEnum.adOpenKeyset, -1, -1)
			' lngJcount is set before the empty check, so an empty join leaves it at 0.
			lngJcount = mRsJ11.RecordCount
			If mRsJ11.RecordCount = 0 Then
				mRsJ11.Close()
				getMeisaiJ = 3 'レコードなし
				Exit Function
			End If

			mRsJ11.Close()
			' The unchanged stSQL is reused for the dynamic reopen.
			mRsJ11.Open(stSQL, mCn6, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, -1)
			If mRsJ11.RecordCount = 0 Then
				mRsJ11.Close()
				getMeisaiJ = 3 'レコードなし
				Exit Function
			End If

			svKey5 = mRsJ11.Fields("TDJ_Main.ソフトNo").Value
			svKey6 = mRsJ11.Fields("TDJ_Main.サンプルNo").Value

		Catch ex As Exception
			If mRsJ11.State <> 0 Then
				mRsJ11.Close()
			End If
			If mRsJ12.State <> 0 Then
				mRsJ12.Close()
			End If

			getMeisaiJ = 1
		End Try

	End Function
	''' <summary>
	''' Handles the TDO tables on mCn8 with one recordset, mRs204, joining TDO_Main only to
	''' TDO_食味判定, and fills lngOcount, svKey7 and svKey8 in the same keyset-then-dynamic order.
	''' </summary>
	Public Function getMeisaiO() As Short

		Dim stSQL As String

		svKey7 = 0
		svKey8 = 0

		Try
			If mRs204.State <> 0 Then
				mRs204.Close()
			End If

			stSQL = "SELECT * "
			stSQL = stSQL & " FROM TDO_Main, TDO_食味判定"
			stSQL = stSQL & " WHERE TDO_Main.ソフトNo   = TDO_食味判定.ソフトNo "
			stSQL = stSQL & " AND   TDO_Main.サンプルNo = TDO_食味判定.サンプルNo "
			stSQL = stSQL & " ORDER BY TDO_Main.Sort DESC "

			mRs204.Open(stSQL, mCn8, CursorTypeEnum.adOpenKeyset, -1, -1)
			' Example: 12 matching rows set lngOcount to 12; 0 rows set it to 0 and return 3.
			lngOcount = mRs204.RecordCount
			If mRs204.RecordCount = 0 Then
				mRs204.Close()
				getMeisaiO = 3 'レコードなし
				Exit Function
			End If

			mRs204.Close()

			stSQL = "SELECT * "
			stSQL = stSQL & " FROM TDO_Main, TDO_食味判定"
			stSQL = stSQL & " WHERE TDO_Main.ソフトNo   = TDO_食味判定.ソフトNo "
			stSQL = stSQL & " AND   TDO_Main.サンプルNo = TDO_食味判定.サンプルNo "
			stSQL = stSQL & " ORDER BY TDO_Main.Sort DESC "

			mRs204.Open(stSQL, mCn8, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, -1)
			If mRs204.RecordCount = 0 Then
				mRs204.Close()
				getMeisaiO = 3 'レコードなし
				Exit Function
			End If

			svKey7 = mRs204.Fields("TDO_Main.ソフトNo").Value
			svKey8 = mRs204.Fields("TDO_Main.サンプルNo").Value

		Catch ex As Exception
			If mRs204.State <> 0 Then
				mRs204.Close()
			End If

			getMeisaiO = 1
		End Try

	End Function
	''' <summary>
	''' Fills the three recordsets passed by reference with distribution rows for the TDW sample
	''' chosen by svKey1 and svKey2: RS1 length and width, RS2 thickness and whiteness, RS3
	''' moisture. At the first query with no rows it closes every recordset it opened and returns 3;
	''' on success all three stay open with dynamic, optimistically locked cursors.
	''' </summary>
	Public Function getGraphW(ByRef RS1 As Recordset, ByRef RS2 As Recordset, ByRef RS3 As Recordset) As Short
		Dim stSQL As String
		
		Try
			If RS1.State <> 0 Then
				RS1.Close()
			End If
			If RS2.State <> 0 Then
				RS2.Close()
			End If
			If RS3.State <> 0 Then
				RS3.Close()
			End If
			
			' The checked state of frmMainSokutei.optSeiryu picks between the 整粒 tables and the
			' plain tables, and it is read again before each query.
			If frmMainSokutei.optSeiryu.Checked = True Then
				stSQL = "SELECT * FROM TDW_整粒長さ分布 n, TDW_整粒幅分布 h"
			Else
				stSQL = "SELECT * FROM TDW_長さ分布 n, TDW_幅分布 h"
			End If
			' svKey1 and svKey2 go into the SQL as unquoted literals, and both are 0 after
			' getMeisaiW returns 3. The two tables are cross joined, so 3 length rows and 4 width
			' rows for the key give 12 rows.
			stSQL = stSQL & " WHERE n.ソフトNo = " & svKey1 & " "
			stSQL = stSQL & " AND   h.ソフトNo = " & svKey1 & " "
			stSQL = stSQL & " AND   n.サンプルNo = " & svKey2 & " "
			stSQL = stSQL & " AND   h.サンプルNo = " & svKey2 & " "
			
			RS1.Open(stSQL, mCn2, CursorTypeEnum.adOpenKeyset, -1, -1)
			
			If RS1.RecordCount = 0 Then
				RS1.Close()
				getGraphW = 3 'レコードなし
				Exit Function
			Else
				
				RS1.Close()
				
				If frmMainSokutei.optSeiryu.Checked = True Then
					stSQL = "SELECT * FROM TDW_整粒長さ分布 n, TDW_整粒幅分布 h"
				Else
					stSQL = "SELECT * FROM TDW_長さ分布 n, TDW_幅分布 h"
				End If
				stSQL = stSQL & " WHERE n.ソフトNo = " & svKey1 & " "
				stSQL = stSQL & " AND   h.ソフトNo = " & svKey1 & " "
				stSQL = stSQL & " AND   n.サンプルNo = " & svKey2 & " "
				stSQL = stSQL & " AND   h.サンプルNo = " & svKey2 & " "
				
				RS1.Open(stSQL, mCn2, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, -1)
				
				If RS1.RecordCount = 0 Then
					RS1.Close()
					getGraphW = 3 'レコードなし
					Exit Function
				End If
				
				If frmMainSokutei.optSeiryu.Checked = True Then
					stSQL = "SELECT * FROM TDW_整粒厚み分布 a, TDW_整粒白度分布 w"
				Else
					stSQL = "SELECT * FROM TDW_厚み分布 a, TDW_白度分布 w"
				End If
				stSQL = stSQL & " WHERE a.ソフトNo = " & svKey1 & " "
				stSQL = stSQL & " AND   w.ソフトNo = " & svKey1 & " "
				stSQL = stSQL & " AND   a.サンプルNo = " & svKey2 & " "
				stSQL = stSQL & " AND   w.サンプルNo = " & svKey2 & " "
				
				RS2.Open(stSQL, mCn2, CursorTypeEnum.adOpenKeyset, -1, -1)
				
				' RS1 is already open with its dynamic cursor, so it is closed together with RS2.
				If RS2.RecordCount = 0 Then
					RS1.Close()
					RS2.Close()
					getGraphW = 3 'レコードなし
					Exit Function
				Else
					
					RS2.Close()
					
					If frmMainSokutei.optSeiryu.Checked = True Then
						stSQL = "SELECT * FROM TDW_整粒厚み分布 a, TDW_整粒白度分布 w"
					Else
						stSQL = "SELECT * FROM TDW_厚み分布 a, TDW_白度分布 w"
					End If
					stSQL = stSQL & " WHERE a.ソフトNo = " & svKey1 & " "
					stSQL = stSQL & " AND   w.ソフトNo = " & svKey1 & " "
					stSQL = stSQL & " AND   a.サンプルNo = " & svKey2 & " "
					stSQL = stSQL & " AND   w.サンプルNo = " & svKey2 & " "
					
					RS2.Open(stSQL, mCn2, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, -1)
					
					If RS2.RecordCount = 0 Then
						RS1.Close()
						RS2.Close()
						getGraphW = 3 'レコードなし
						Exit Function
					End If
					
					' Moisture comes from a single table, so RS3 has one row per TDW_水分分布 row for
					' the key.
					stSQL = "SELECT * FROM TDW_水分分布 w"
					stSQL = stSQL & " WHERE w.ソフトNo = " & svKey1 & " "
					stSQL = stSQL & " AND   w.サンプルNo = " & svKey2 & " "
					
					RS3.Open(stSQL, mCn2, CursorTypeEnum.adOpenKeyset, -1, -1)
					
					If RS3.RecordCount = 0 Then
						RS1.Close()
						RS2.Close()
						RS3.Close()
						getGraphW = 3 'レコードなし
						Exit Function
					Else
						
						RS3.Close()
						
						stSQL = "SELECT * FROM TDW_水分分布 w"
						stSQL = stSQL & " WHERE w.ソフトNo = " & svKey1 & " "
						stSQL = stSQL & " AND   w.サンプルNo = " & svKey2 & " "
						
						RS3.Open(stSQL, mCn2, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, -1)
						
						If RS3.RecordCount = 0 Then
							RS1.Close()
							RS2.Close()
							RS3.Close()
							getGraphW = 3 'レコードなし
							Exit Function
						End If
					End If
				End If
			End If
			
		Catch ex As Exception
			' Unlike the getMeisai functions, this one prints the stack trace to the console and
			' shows the message in a box before closing the recordsets and returning 1.
			System.Console.WriteLine(ex.StackTrace)
			MsgBox(ex.Message)

			If RS1.State <> 0 Then
				RS1.Close()
			End If
			If RS2.State <> 0 Then
				RS2.Close()
			End If
			If RS3.State <> 0 Then
				RS3.Close()
			End If
			getGraphW = 1
		End Try
	End Function
	
End Module
