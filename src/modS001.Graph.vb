' Loads data through ADO for measurement graphs and for the menu masters. getGraphB and getGraphJ
' each fill recordsets that the caller supplies, joining pairs of distribution tables for one
' ソフトNo and サンプルNo pair. getGraphB uses mCn4 with svKey3 and svKey4, and getGraphJ uses mCn6 with
' svKey5 and svKey6; both pick the 整粒 tables when frmMainSokutei.optSeiryu is checked. Each query
' is opened static to count its rows, closed, then reopened dynamic with optimistic locking for
' the caller; an empty result closes what is open and returns 3. getMaster reads six master tables
' one after another through the shared mRs1 into MenuData1 to MenuData6, sets their counts and
' empty flags, and then sets the MenuData8_Defalut values.
Option Strict Off
Option Explicit On

Imports ADODB

Partial Module modS001
    '20160814↓
    '20160814↑
    '20160817↓
    '20160817↑
    '20160728↓
    '20160728↑
    '*******************************************************************************
    '　機能：測定データのグラフを描画するための情報を取得する
    '　引数：（Output) RS1     ：Recordset オブジェクト(長さ/幅)
    '　　　：（Output) RS2     ：Recordset オブジェクト(厚み/白色度)
    '　　　：（Output) RS3     ：Recordset オブジェクト(水分)
    '　戻値：0 - 成功, 1 - 失敗, 3 - データなし
    '*******************************************************************************
    Function getGraphB(ByRef RS1 As ADODB.Recordset, ByRef RS2 As Recordset, ByRef RS3 As Recordset) As Short
        Dim SQL As String
        ' Any exception goes to the Catch, which shows the message, closes whichever recordsets
        ' are still open and returns 1. Reaching the end without an early exit leaves the Short
        ' return at its default 0, with RS1, RS2 and RS3 all open for the caller.
        Try
            'レコードセットを閉じる
            If RS1.State <> ADODB.ObjectStateEnum.adStateClosed Then
                ' Closing first lets the caller pass the same Recordset objects on every call,
                ' since ADO raises an error when Open is called on a recordset that is already
                ' open.
                RS1.Close()
            End If
            If RS2.State <> ADODB.ObjectStateEnum.adStateClosed Then
                RS2.Close()
            End If
            '20160728↓
            If RS3.State <> ADODB.ObjectStateEnum.adStateClosed Then
                RS3.Close()
            End If
            '20160728↑


            'SQL文
            If frmMainSokutei.optSeiryu.Checked Then
                ' Both branches join a length table aliased n with a width table aliased h, so the
                ' WHERE clause below works unchanged for either choice.
                SQL = "SELECT * FROM TDB_整粒長さ分布 n, TDB_整粒幅分布 h"
            Else
                SQL = "SELECT * FROM TDB_長さ分布 n, TDB_幅分布 h"
            End If
            ' The keys are concatenated without quotes, so they go into the SQL as bare literals.
            ' For example, svKey3 = 12 and svKey4 = 3 give "n.ソフトNo = 12 AND h.ソフトNo = 12 AND
            ' n.サンプルNo = 3 AND h.サンプルNo = 3". There is no other join condition, so 2 matching n
            ' rows and 3 matching h rows return 6 combined rows.
            SQL = SQL & " WHERE n.ソフトNo = " & (svKey3) & " "
            SQL = SQL & " AND   h.ソフトNo = " & (svKey3) & " "
            SQL = SQL & " AND   n.サンプルNo = " & (svKey4) & " "
            SQL = SQL & " AND   h.サンプルNo = " & (svKey4) & " "
            'SQLを実行する
            RS1.Open(SQL, mCn4, ADODB.CursorTypeEnum.adOpenStatic)
            '測定値データの件数が『0件』の場合、RS1を閉じる
            If RS1.RecordCount = 0 Then
                RS1.Close()
                ' Nothing is open at this point, so the caller gets 3 with all recordsets closed.
                getGraphB = 3
                Exit Function
            Else
                ' The static open only checks the row count, because a static cursor reports a
                ' real RecordCount. The recordset is then reopened below as the one the caller
                ' reads.
                RS1.Close()

                'SQLを実行する
                If frmMainSokutei.optSeiryu.Checked Then
                    SQL = "SELECT * FROM TDB_整粒長さ分布 n, TDB_整粒幅分布 h"
                Else
                    SQL = "SELECT * FROM TDB_長さ分布 n, TDB_幅分布 h"
                End If
                SQL = SQL & " WHERE n.ソフトNo = " & (svKey3) & " "
                SQL = SQL & " AND   h.ソフトNo = " & (svKey3) & " "
                SQL = SQL & " AND   n.サンプルNo = " & (svKey4) & " "
                SQL = SQL & " AND   h.サンプルNo = " & (svKey4) & " "

                ' This dynamic cursor with optimistic locking is what the caller receives, and it
                ' is checked for zero rows again on this open.
                RS1.Open(SQL, mCn4, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
                '測定値データの件数が『0件』の場合、RS1を閉じる
                If RS1.RecordCount = 0 Then
                    RS1.Close()
                    getGraphB = 3
                    Exit Function
                End If
            End If

            'SQL文
            If frmMainSokutei.optSeiryu.Checked Then
                ' The thickness and whiteness pair is aliased a and w, with the same key filter as
                ' RS1.
                SQL = "SELECT * FROM TDB_整粒厚み分布 a, TDB_整粒白度分布 w"
            Else
                SQL = "SELECT * FROM TDB_厚み分布 a, TDB_白度分布 w"
            End If
            SQL = SQL & " WHERE a.ソフトNo = " & (svKey3) & " "
            SQL = SQL & " AND   w.ソフトNo = " & (svKey3) & " "
            SQL = SQL & " AND   a.サンプルNo = " & (svKey4) & " "
            SQL = SQL & " AND   w.サンプルNo = " & (svKey4) & " "
            'SQLを実行する
            RS2.Open(SQL, mCn4, ADODB.CursorTypeEnum.adOpenStatic)
            '測定値データの件数が『0件』の場合、RS1＆RS2を閉じる
            If RS2.RecordCount = 0 Then
                ' RS1 is already open here, so it is closed together with RS2; a return of 3
                ' therefore never hands the caller half of the data.
                RS1.Close()
                RS2.Close()
                getGraphB = 3
                Exit Function
            Else
                RS2.Close()

                'SQL文
                If frmMainSokutei.optSeiryu.Checked Then
                    SQL = "SELECT * FROM TDB_整粒厚み分布 a, TDB_整粒白度分布 w"
                Else
                    SQL = "SELECT * FROM TDB_厚み分布 a, TDB_白度分布 w"
                End If
                SQL = SQL & " WHERE a.ソフトNo = " & (svKey3) & " "
                SQL = SQL & " AND   w.ソフトNo = " & (svKey3) & " "
                SQL = SQL & " AND   a.サンプルNo = " & (svKey4) & " "
                SQL = SQL & " AND   w.サンプルNo = " & (svKey4) & " "

                'SQLを実行する
                RS2.Open(SQL, mCn4, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
                '測定値データの件数が『0件』の場合、RS1＆RS2を閉じる
                If RS2.RecordCount = 0 Then
                    RS1.Close()
                    RS2.Close()
                    getGraphB = 3
                    Exit Function
                End If
            End If

            '20160728↓
            'SQL文
            SQL = "SELECT * FROM TDB_水分分布 w"
            ' The moisture table has no 整粒 variant, so optSeiryu does not affect RS3.
            SQL = SQL & " WHERE w.ソフトNo = " & (svKey3) & " "
            SQL = SQL & " AND   w.サンプルNo = " & (svKey4) & " "
            'SQLを実行する
            RS3.Open(SQL, mCn4, ADODB.CursorTypeEnum.adOpenStatic)
            If RS3.RecordCount = 0 Then
                ' All three recordsets are open or partly open by now, so each is closed before
                ' returning 3.
                RS1.Close()
                RS2.Close()
                RS3.Close()
                getGraphB = 3
                Exit Function
            Else
                RS3.Close()
                'SQL文
                SQL = "SELECT * FROM TDB_水分分布 w"
                SQL = SQL & " WHERE w.ソフトNo = " & (svKey3) & " "
                SQL = SQL & " AND   w.サンプルNo = " & (svKey4) & " "
                ' This follows the same count-then-reopen pattern as RS1 and RS2, leaving RS3
                ' dynamic with optimistic locking.
                RS3.Open(SQL, mCn4, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
                If RS3.RecordCount = 0 Then
                    RS1.Close()
                    RS2.Close()
                    RS3.Close()
                    getGraphB = 3
                    Exit Function
                End If
            End If
            '20160728↑

        Catch ex As Exception
            ' The failure can come before or after any of the three opens, so each recordset is
            ' closed only if its State shows it open.
            System.Console.WriteLine(ex.StackTrace)
            MsgBox(ex.Message)
            '閉じる
            If RS1.State <> ADODB.ObjectStateEnum.adStateClosed Then
                RS1.Close()
            End If
            If RS2.State <> ADODB.ObjectStateEnum.adStateClosed Then
                RS2.Close()
            End If
            '20160728↓
            If RS3.State <> ADODB.ObjectStateEnum.adStateClosed Then
                RS3.Close()
            End If
            '20160728↑

            getGraphB = 1
        End Try
    End Function

    '*******************************************************************************
    '　機能：規格データのグラフを描画するための情報を取得する
    '　引数：（Output) RS1     ：Recordset オブジェクト(長さ/幅)
    '　　　：（Output) RS2     ：Recordset オブジェクト(厚み/白色度)
    '　戻値：0 - 成功, 1 - 失敗, 3 - データなし
    '*******************************************************************************
    Function getGraphJ(ByRef RS1 As ADODB.Recordset, ByRef RS2 As Recordset) As Short
        Dim SQL As String
        ' Follows the same pattern as getGraphB, but reads the TDJ_ tables on mCn6, filters by
        ' svKey5 and svKey6, and fills only RS1 and RS2. The return is 0 by default when both are
        ' left open, 3 for no rows and 1 after an exception.
        Try
            'レコードセットを閉じる
            If RS1.State <> ADODB.ObjectStateEnum.adStateClosed Then
                RS1.Close()
            End If
            If RS2.State <> ADODB.ObjectStateEnum.adStateClosed Then
                RS2.Close()
            End If
            '20160728↓
            If Rs3.State <> ADODB.ObjectStateEnum.adStateClosed Then
                ' Rs3 is not a parameter of this function, so the name resolves to a declaration
                ' outside it; it is closed only when open.
                Rs3.Close()
            End If
            '20160728↑

            'SQL文
            '2014/09/26 標準機能追加 ADD サンプルNo条件を追加 -------------------- START
            '2014/10/10 標準機能追加 ADD RESPECT モード追加 ---------------------------------------------->>>>
            If frmMainSokutei.optSeiryu.Checked Then
                SQL = "SELECT * FROM TDJ_整粒長さ分布 n, TDJ_整粒幅分布 h"
            Else
                SQL = "SELECT * FROM TDJ_長さ分布 n, TDJ_幅分布 h"
            End If
            ' The keys go in as bare literals, as in getGraphB, and the n and h rows for the key
            ' pair are cross combined.
            SQL = SQL & " WHERE n.ソフトNo = " & (svKey5) & " "
            SQL = SQL & " AND   h.ソフトNo = " & (svKey5) & " "
            SQL = SQL & " AND   n.サンプルNo = " & (svKey6) & " "
            SQL = SQL & " AND   h.サンプルNo = " & (svKey6) & " "
            '2014/09/26 標準機能追加 ADD ------------------------------------------ END

            'SQLを実行する
            RS1.Open(SQL, mCn6, ADODB.CursorTypeEnum.adOpenStatic)
            '規格データの件数が『0件』の場合、RS1を閉じる
            If RS1.RecordCount = 0 Then
                RS1.Close()
                getGraphJ = 3
                Exit Function
            Else
                ' The first static open is closed after counting, and the recordset is reopened
                ' below for the caller.
                RS1.Close()

                'SQLを実行する
                SQL = "SELECT * "
                '2014/10/10 標準機能追加 ADD RESPECT モード追加 ---------------------------------------------->>>>
                If frmMainSokutei.optSeiryu.Checked Then
                    SQL = "SELECT * FROM TDJ_整粒長さ分布 n, TDJ_整粒幅分布 h"
                Else
                    SQL = "SELECT * FROM TDJ_長さ分布 n, TDJ_幅分布 h"
                End If
                '<<<<---------------------------------------------------------------------------------------------------
                SQL = SQL & " WHERE n.ソフトNo = " & (svKey5) & " "
                SQL = SQL & " AND   h.ソフトNo = " & (svKey5) & " "
                '2014/09/26 標準機能追加 ADD サンプルNo条件を追加 -------------------- START
                SQL = SQL & " AND   n.サンプルNo = " & (svKey6) & " "
                SQL = SQL & " AND   h.サンプルNo = " & (svKey6) & " "
                '2014/09/26 標準機能追加 ADD ------------------------------------------ END
                RS1.Open(SQL, mCn6, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
                '規格データの件数が『0件』の場合、RS1を閉じる
                If RS1.RecordCount = 0 Then
                    RS1.Close()
                    getGraphJ = 3
                    Exit Function
                End If
            End If

            'SQL文
            '2014/10/10 標準機能追加 ADD RESPECT モード追加 ---------------------------------------------->>>>
            If frmMainSokutei.optSeiryu.Checked Then
                SQL = "SELECT * FROM TDJ_整粒厚み分布 a, TDJ_整粒白度分布 w"
            Else
                SQL = "SELECT * FROM TDJ_厚み分布 a, TDJ_白度分布 w"
            End If
            '<<<<---------------------------------------------------------------------------------------------------
            SQL = SQL & " WHERE a.ソフトNo = " & (svKey5) & " "
            SQL = SQL & " AND   w.ソフトNo = " & (svKey5) & " "
            '2014/09/26 標準機能追加 ADD サンプルNo条件を追加 -------------------- START
            SQL = SQL & " AND   a.サンプルNo = " & (svKey6) & " "
            SQL = SQL & " AND   w.サンプルNo = " & (svKey6) & " "
            '2014/09/26 標準機能追加 ADD ------------------------------------------ END

            'SQLを実行する
            RS2.Open(SQL, mCn6, ADODB.CursorTypeEnum.adOpenStatic)
            '規格データの件数が『0件』の場合、RS1＆RS2を閉じる
            If RS2.RecordCount = 0 Then
                ' RS1 is already open here, so both are closed before returning 3.
                RS1.Close()
                RS2.Close()
                getGraphJ = 3
                Exit Function
            Else
                RS2.Close()

                'SQLを実行する
                SQL = "SELECT * "
                '2014/10/10 標準機能追加 ADD RESPECT モード追加 ---------------------------------------------->>>>
                If frmMainSokutei.optSeiryu.Checked Then
                    SQL = "SELECT * FROM TDJ_整粒厚み分布 a, TDJ_整粒白度分布 w"
                Else
                    SQL = "SELECT * FROM TDJ_厚み分布 a, TDJ_白度分布 w"
                End If
                '<<<<---------------------------------------------------------------------------------------------------
                SQL = SQL & " WHERE a.ソフトNo = " & (svKey5) & " "
                SQL = SQL & " AND   w.ソフトNo = " & (svKey5) & " "
                '2014/09/26 標準機能追加 ADD サンプルNo条件を追加 -------------------- START
                SQL = SQL & " AND   a.サンプルNo = " & (svKey6) & " "
                SQL = SQL & " AND   w.サンプルNo = " & (svKey6) & " "
                '2014/09/26 標準機能追加 ADD ------------------------------------------ END

                RS2.Open(SQL, mCn6, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
                '規格データの件数が『0件』の場合、RS1＆RS2を閉じる
                If RS2.RecordCount = 0 Then
                    ' Zero rows on the reopened RS2 also close RS1, so a 3 always leaves both
                    ' closed.
                    RS1.Close()
                    RS2.Close()
                    getGraphJ = 3
                    Exit Function
                End If
            End If

        Catch ex As Exception
            ' Only RS1 and RS2 are checked and closed here before the function returns 1.
            System.Console.WriteLine(ex.StackTrace)
            MsgBox(ex.Message)
            '閉じる
            If RS1.State <> ADODB.ObjectStateEnum.adStateClosed Then
                RS1.Close()
            End If
            If RS2.State <> ADODB.ObjectStateEnum.adStateClosed Then
                RS2.Close()
            End If
            getGraphJ = 1
        End Try
    End Function

    '20160814↓
    '品目、品種、自由項目１、２、３、４のDBから各データを取得する
    '戻り値:0: データあり 1:DBアクセスエラー（各DBのデータなし）
    Public Function getMaster() As Short
        Dim i As Short
        Dim InSQL As String
        Dim sData() As Double
        Dim sMoji() As String
        Dim sShiyou() As Boolean

        ' The six master reads share mRs1 and run in a fixed order, each closing mRs1 before the
        ' next Open.
        Try
            ' mRs1 may still be open from earlier use, and opening it again without closing would
            ' raise an error.
            If mRs1.State = ObjectStateEnum.adStateOpen Then
                mRs1.Close()
            End If

            ' Each flag is reset to 0 and set to 1 only when its table has no rows. The function
            ' still returns 0 in that case, so the caller learns which tables were empty from
            ' these flags, not from the return value.
            intRsw = 0 'データあり
            intRsw2 = 0
            intRsw3 = 0
            intRsw4 = 0
            intRsw5 = 0
            intRsw6 = 0

            InSQL = ""
            InSQL = "SELECT "
            InSQL = InSQL & "   TM_品位.コード"
            InSQL = InSQL & "  , TM_品位.名称"
            InSQL = InSQL & "  , TM_品位.使用フラグ"
            InSQL = InSQL & " FROM TM_品位 "

            ' 3 is adOpenStatic and -1 is adLockUnspecified; the static cursor makes RecordCount
            ' an actual row count.
            mRs1.Open(InSQL, mCn1, 3, -1)
            If mRs1.RecordCount <> 0 Then
                ' The count is stored as the upper bound: 5 rows give intCount = 4, so ReDim
                ' MenuData1(4) has 5 elements, filled from index 0 to 4.
                intCount = mRs1.RecordCount - 1
                ReDim MenuData1(intCount)

                With mRs1
                    For i = 0 To intCount
                        ' Null codes and names pass through fncNullDataL and fncNullString with
                        ' the defaults shown, while 使用フラグ is assigned directly from the field.
                        MenuData1(i).lngCode = fncNullDataL(.Fields("コード").Value, "0")
                        MenuData1(i).strMeisyou = fncNullString(.Fields("名称").Value, "")
                        MenuData1(i).blnsiyou = .Fields("使用フラグ").Value
                        .MoveNext()
                    Next
                End With

            Else
                ' With no rows, MenuData1 and intCount are not touched by ReDim, so they keep
                ' whatever they held before this call.
                intRsw = 1
            End If
            ' Each table closes mRs1 before the next Open, because the same object is reused for
            ' all six.
            mRs1.Close()

            InSQL = ""
            InSQL = "SELECT "
            InSQL = InSQL & "   TM_品種.コード"
            InSQL = InSQL & "  , TM_品種.名称"
            InSQL = InSQL & "  , TM_品種.使用フラグ"
            InSQL = InSQL & " FROM TM_品種 "

            mRs1.Open(InSQL, mCn1, 3, -1)
            If mRs1.RecordCount <> 0 Then
                intCount2 = mRs1.RecordCount - 1
                ReDim MenuData2(intCount2)

                With mRs1
                    For i = 0 To intCount2
                        MenuData2(i).lngCode = fncNullDataL(.Fields("コード").Value, "0")
                        MenuData2(i).strMeisyou = fncNullString(.Fields("名称").Value, "")
                        MenuData2(i).blnsiyou = .Fields("使用フラグ").Value
                        .MoveNext()
                    Next
                End With

            Else
                intRsw2 = 1
            End If
            mRs1.Close()

            InSQL = ""
            InSQL = "SELECT * "
            ' SELECT * is read by the column names コード, 名称 and 使用フラグ, so each free item table must
            ' have those columns.
            InSQL = InSQL & " FROM TM_自由項目１ "

            mRs1.Open(InSQL, mCn1, 3, -1)
            If mRs1.RecordCount <> 0 Then
                intCount3 = mRs1.RecordCount - 1
                ReDim MenuData3(intCount3)

                With mRs1
                    For i = 0 To intCount3
                        MenuData3(i).lngCode = fncNullDataL(.Fields("コード").Value, "0")
                        MenuData3(i).strMeisyou = fncNullString(.Fields("名称").Value, "")
                        MenuData3(i).blnsiyou = .Fields("使用フラグ").Value
                        .MoveNext()
                    Next
                End With

            Else
                intRsw3 = 1
            End If
            mRs1.Close()

            InSQL = ""
            InSQL = "SELECT * "
            InSQL = InSQL & " FROM TM_自由項目２ "

            mRs1.Open(InSQL, mCn1, 3, -1)
            If mRs1.RecordCount <> 0 Then
                intCount4 = mRs1.RecordCount - 1
                ReDim MenuData4(intCount4)

                With mRs1
                    For i = 0 To intCount4
                        MenuData4(i).lngCode = fncNullDataL(.Fields("コード").Value, "0")
                        MenuData4(i).strMeisyou = fncNullString(.Fields("名称").Value, "")
                        MenuData4(i).blnsiyou = .Fields("使用フラグ").Value
                        .MoveNext()
                    Next
                End With

            Else
                intRsw4 = 1
            End If
            mRs1.Close()

            InSQL = ""
            InSQL = "SELECT * "
            InSQL = InSQL & " FROM TM_自由項目３ "

            mRs1.Open(InSQL, mCn1, 3, -1)
            If mRs1.RecordCount <> 0 Then
                intCount5 = mRs1.RecordCount - 1
                ReDim MenuData5(intCount5)

                With mRs1
                    For i = 0 To intCount5
                        MenuData5(i).lngCode = fncNullDataL(.Fields("コード").Value, "0")
                        MenuData5(i).strMeisyou = fncNullString(.Fields("名称").Value, "")
                        MenuData5(i).blnsiyou = .Fields("使用フラグ").Value
                        .MoveNext()
                    Next
                End With

            Else
                intRsw5 = 1
            End If
            mRs1.Close()

            InSQL = ""
            InSQL = "SELECT * "
            InSQL = InSQL & " FROM TM_自由項目４ "
            InSQL = InSQL & " ORDER BY コード "

            mRs1.Open(InSQL, mCn1, 3, -1)
            If mRs1.RecordCount <> 0 Then
                intCount6 = mRs1.RecordCount - 1
                ReDim MenuData6(intCount6)
                ' sData, sMoji and sShiyou have the same bounds as MenuData6, so index i refers to
                ' the same row in all four arrays.
                ReDim sData(intCount6)
                ReDim sMoji(intCount6)
                ReDim sShiyou(intCount6)

                With mRs1
                    For i = 0 To intCount6
                        ' The code is read here as a string through fncNullString and then parsed
                        ' to a Double for ordering.
                        MenuData6(i).lngCode = fncNullString(.Fields("コード").Value, "")
                        MenuData6(i).strMeisyou = fncNullString(.Fields("名称").Value, "")
                        MenuData6(i).blnsiyou = .Fields("使用フラグ").Value
                        ' A code that Double.Parse cannot read throws, which sends control to the
                        ' Catch. The function then returns 1 and skips the rest of the loop and
                        ' the default settings below.
                        sData(i) = Double.Parse(MenuData6(i).lngCode)
                        sMoji(i) = MenuData6(i).strMeisyou
                        sShiyou(i) = MenuData6(i).blnsiyou
                        .MoveNext()
                    Next

                    'データの並べ替え
                    Call_QuicksSort(sData, sMoji, sShiyou, 0, intCount6)
                    ' MenuData6 is rebuilt from the parallel arrays in the order that
                    ' Call_QuicksSort leaves them. The code comes back from the Double, so "007"
                    ' is stored as "7".
                    For i = 0 To intCount6
                        MenuData6(i).lngCode = sData(i).ToString
                        MenuData6(i).strMeisyou = sMoji(i)
                        MenuData6(i).blnsiyou = sShiyou(i)
                    Next
                End With

            Else
                intRsw6 = 1
            End If
            ' The defaults below are assigned only when all six table reads finished without an
            ' exception.
            mRs1.Close()

            'システムメンテナンス－基本設定
            '初期設定　正量完全数設定
            MenuData8_Defalut.sngKanzen1 = 96
            MenuData8_Defalut.sngKanzen2 = 95.9D
            MenuData8_Defalut.sngKanzen3 = 93
            MenuData8_Defalut.sngKanzen4 = 92.9D

            '初期設定　たんぱく質値設定
            MenuData8_Defalut.sngTanpaku1 = 6.6D
            MenuData8_Defalut.sngTanpaku2 = 6.5D
            MenuData8_Defalut.sngTanpaku3 = 6.1D
            MenuData8_Defalut.sngTanpaku4 = 6


            '初期品種設定
            MenuData8_Defalut.intHinsyu1 = 90
            MenuData8_Defalut.intHinsyu2 = 89
            MenuData8_Defalut.intHinsyu3 = 85
            MenuData8_Defalut.intHinsyu4 = 84

            ' The return stays at the Short default 0 even when some intRsw flags are 1, and the
            ' Finally still runs.
            Exit Function

        Catch exp As Exception
            MsgBox(exp.Message)
            ' 1 is returned only for an exception, such as a failed Open or a failed Double.Parse,
            ' never just for an empty table.
            getMaster = 1
            Exit Function
        Finally
            ' This catches the case where an exception left mRs1 open partway through a table
            ' loop, so the next call starts with a closed recordset.
            If mRs1.State = ObjectStateEnum.adStateOpen Then
                mRs1.Close()
            End If
        End Try

    End Function
    '20160814↑
End Module
