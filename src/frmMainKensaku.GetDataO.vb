' Builds a table of field lists keyed by numeric codes, passes it to getDataSQL to get the SQL
' strings for TDO, then runs them on mCn8. The main query only gives the total in lngOcount. The
' count query fills mRs207 and sets lngSamplesu, svKey7 and svKey8 from its current row. An
' optional calibration query fills mRs211. The result is 3 when no rows are found, 1 on an
' exception and 0 otherwise; with 0 the recordsets stay open for later reads.
Option Strict Off
Option Explicit On

Imports ADODB
Imports GrapeCity.Win.Editors
Partial Public Class frmMainKensaku
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' レコードセット０７(TDO)に対する取得処理を行う
    ''' </summary>
    Public Function getData_O() As Integer

        ' Code-to-field-list table, read by getDataSQL; an empty array gives that code no fields.
        Dim vntZokusei As Collections.Hashtable     'フィールドテーブル
        Dim strSQL_TDO As String = ""               'TDO用ｓｑｌ
        Dim strSQL_countTDO As String = ""          '件数取得用sql
        Dim strSQL_TDO_TT2 As String = ""           'TT2用ｓｑｌ
        Dim strSQL_TDO_kv2 As String = ""           '検量線用ｓｑｌ

        vntZokusei = New Collections.Hashtable

        '******************************************************************
        '　定数に対応する取得項目の取得設定
        '******************************************************************
        vntZokusei.Add(5000, New String() {"Main", "食味判定"})     '固定
        ' Entries with "*" in this table are passed through as they stand.
        vntZokusei.Add(5001, New String() {"Main.*", "食味判定.*"}) '全項目取得時
        vntZokusei.Add(5002, New String() {}) 'その他
        vntZokusei.Add(5003, New String() {}) 'その他変更
        vntZokusei.Add(5004, New String() {}) 'その他選択
        '***************主情報*********************
        vntZokusei.Add(0, New String() {"aMain.サンプルNo", "aMain.受付番号" _
                       , "a食味判定.食味測定受付番号" _
                       , "cMain.受付コード", "bMain.測定日付" _
                       , "b食味判定.食味値測定日", "*", "bMain.受付日付", "aMain.年産" _
                       , "dMain.品位コード", "eMain.品種コード" _
                       , "aMain.ロットNo", "bMain.自由日付" _
                       , "vMain.自由項目小数点１" _
                       , "vMain.自由項目小数点２" _
                       , "fMain.自由項目１コード" _
                       , "gMain.自由項目２コード" _
                       , "hMain.自由項目３コード" _
                       , "iMain.自由項目４コード" _
                       , "aMain.測定粒数" _
                       })
        vntZokusei.Add(1000, New String() {}) '加工
        vntZokusei.Add(1020, New String() {"v食味判定.食味値", "v食味判定.タンパク質", "v食味判定.水分" _
                     , "v食味判定.アミロース", "v食味判定.脂肪酸度"}) '測定１
        vntZokusei.Add(1040, New String() {}) '測定２
        vntZokusei.Add(1080, New String() {}) '測定機
        vntZokusei.Add(1100, New String() {}) 'ｶｾｯﾄ 
        vntZokusei.Add(1120, New String() {"*" _
                     , "*" _
                     , "aMain.検量線番号" _
                     , "aMain.機体番号" _
                     , "aMain.ソフトNo"}) 'その他１

        Try

            ' Cleared first so values from an earlier call don't remain after an empty result or
            ' an error.
            svKey7 = 0
            svKey8 = 0
            lngSamplesu = 0

            '食味値作成　2007/06/18
            getDataSQL("TDO", vntZokusei, strSQL_TDO, strSQL_countTDO, strSQL_TDO_kv2, strSQL_TDO_TT2)

            '件数
            mRs207.Open(strSQL_TDO, mCn8, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
            ' A static cursor is used so that ADO returns a real RecordCount instead of -1.
            lngOcount = mRs207.RecordCount
            mRs207.Close()

            mRs207.Open(strSQL_countTDO, mCn8, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)

            ' With no rows the result is set to 3, but the calibration step still runs; the
            ' Finally block then closes both recordsets.
            If mRs207.RecordCount <> 0 Then
                lngSamplesu = mRs207.RecordCount
                svKey7 = CInt(mRs207.Fields("TDO_Main.ソフトNo").Value)
                svKey8 = CInt(mRs207.Fields("TDO_Main.サンプルNo").Value)
            Else
                getData_O = 3
            End If

            '検量線呼び出し　------------------------------------------------------------
            If strSQL_TDO_kv2 <> "" Then
                ' Runs only when getDataSQL filled in the calibration SQL; an empty result ends
                ' with 3.
                mRs211.Open(strSQL_TDO_kv2, mCn8, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
                If mRs211.RecordCount = 0 Then
                    Return 3
                End If
            End If

        Catch e As Exception

            MsgBox(e.Message)

            ' State 0 means closed, so each recordset is closed only if it is open.
            If mRs207.State <> 0 Then mRs207.Close()
            If mRs211.State <> 0 Then mRs211.Close()

            Return 1


        Finally

            If getData_O = 3 Then
                If mRs207.State <> 0 Then mRs207.Close()
                If mRs211.State <> 0 Then mRs211.Close()
            End If

        End Try

    End Function

End Class
