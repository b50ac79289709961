' Builds the query layout for four measurement data sets and opens their result recordsets.
' getData_W, getData_B, getData_J and getData_O each fill a Hashtable of table and column lists,
' keyed by integer group codes. Each passes that table with a table prefix to getDataSQL and opens
' the three SQL strings it produces on that data set's own connection. The first query is only
' counted, the second supplies lngSamplesu and the first row's software and sample numbers, and
' the third is left open beside it for the caller to read. Every function returns 0 when both
' result sets have rows, 3 when either is empty, and 1 after any error, which has already been
' shown in a message box.
Option Strict Off
Option Explicit On

Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

Partial Public Class frmS0015
    Inherits System.Windows.Forms.Form

    '********************************************************************************
    '機能      :重測定値、粒測定値、粒比測定値を取得する
    '
    'パラメータ:なし
    '
    '戻り値    :0  - 正常
    '           1  - 異常
    '           3  - 該当データなし
    '********************************************************************************
    Function getData_W() As Integer

        ' The three statements come from getDataSQL: strSQL1 is opened only to count rows into
        ' lngWcount, strSQL2 gives the sample rows kept open in mRs6, and strSQL3 gives the rows
        ' kept open in mRs10.
        Dim strSQL1 As String
        Dim strSQL2 As String
        Dim strSQL3 As String
        ' Each group code maps to a String array, and Hashtable.Add throws on a repeated key, so
        ' every code must be added exactly once below.
        Dim hstFORMAT As New Hashtable

        ' VB array bounds are upper indexes, so stTbl(12) holds 13 names and stFld3(19) holds 20;
        ' each bound must match the last index assigned below, or the array passes Nothing entries
        ' to the query builder.
        Dim stTbl(12) As String
        Dim stFld(4) As String
        Dim stFld2(15) As String
        Dim stFld3(19) As String
        Dim stFld4(5) As String
        Dim stFld5(3) As String
        Dim stFld6(11) As String
        Dim stFld7(3) As String
        Dim stFld8(3) As String
        Dim stFld9(6) As String

        'テーブル項目
        stTbl(0) = "Main"
        stTbl(1) = "重比測定値"
        stTbl(2) = "粒比測定値"
        stTbl(3) = "粒測定値"
        stTbl(4) = "長さ分布"
        stTbl(5) = "幅分布"
        stTbl(6) = "厚み分布"
        stTbl(7) = "白度分布"
        stTbl(8) = "整粒長さ分布"
        stTbl(9) = "整粒幅分布"
        stTbl(10) = "整粒厚み分布"
        stTbl(11) = "整粒白度分布"
        stTbl(12) = "食味判定"
        ' Code 5000 lists the unprefixed table names, while the fields read later carry the TDW_
        ' prefix, as in TDW_Main.ソフトNo, so the builder's naming and those two field names must
        ' stay in step.
        hstFORMAT.Add(CType(5000, Object), stTbl)

        '測定値
        stFld(0) = "Main.*"
        stFld(1) = "重比測定値.*"
        stFld(2) = "粒比測定値.*"
        stFld(3) = "粒測定値.*"
        stFld(4) = "食味判定.*"
        hstFORMAT.Add(CType(5001, Object), stFld)

        ' Code 5002 names only the mean and standard deviation columns of the eight distribution
        ' tables, in pairs, 16 entries, whereas code 5001 above takes every column of its five
        ' tables.
        stFld2(0) = "長さ分布.長さ平均値"
        stFld2(1) = "長さ分布.長さ標準偏差"
        stFld2(2) = "幅分布.幅平均値"
        stFld2(3) = "幅分布.幅標準偏差"
        stFld2(4) = "厚み分布.厚み平均値"
        stFld2(5) = "厚み分布.厚み標準偏差"
        stFld2(6) = "白度分布.白度平均値"
        stFld2(7) = "白度分布.白度標準偏差"
        stFld2(8) = "整粒長さ分布.長さ平均値"
        stFld2(9) = "整粒長さ分布.長さ標準偏差"
        stFld2(10) = "整粒幅分布.幅平均値"
        stFld2(11) = "整粒幅分布.幅標準偏差"
        stFld2(12) = "整粒厚み分布.厚み平均値"
        stFld2(13) = "整粒厚み分布.厚み標準偏差"
        stFld2(14) = "整粒白度分布.白度平均値"
        stFld2(15) = "整粒白度分布.白度標準偏差"
        hstFORMAT.Add(CType(5002, Object), stFld2)

        '条件項目
        stFld3(0) = "aMain.サンプルNo"
        stFld3(1) = "aMain.受付番号"
        stFld3(2) = "a食味判定.食味測定受付番号"
        stFld3(3) = "cMain.受付コード"
        stFld3(4) = "bMain.測定日付"
        stFld3(5) = "b食味判定.食味値測定日"
        stFld3(6) = "*"
        stFld3(7) = "bMain.受付日付"
        stFld3(8) = "aMain.年産"
        stFld3(9) = "dMain.品位コード"
        stFld3(10) = "eMain.品種コード"
        stFld3(11) = "aMain.ロットNo"
        stFld3(12) = "bMain.自由日付"
        stFld3(13) = "vMain.自由項目小数点１"
        stFld3(14) = "vMain.自由項目小数点２"
        stFld3(15) = "fMain.自由項目１コード"
        stFld3(16) = "gMain.自由項目２コード"
        stFld3(17) = "hMain.自由項目３コード"
        stFld3(18) = "iMain.自由項目４コード"
        stFld3(19) = "aMain.測定粒数"
        hstFORMAT.Add(CType(0, Object), stFld3)

        '粒測定値(重量)
        stFld4(0) = "k中完全粒"
        stFld4(1) = "k中粉状質粒"
        stFld4(2) = "k中被害粒"
        stFld4(3) = "k中着色粒"
        stFld4(4) = "k中砕粒"
        stFld4(5) = "k中異種・異物"
        hstFORMAT.Add(CType(1000, Object), stFld4)

        '食味判定(検体中)
        stFld5(0) = "v食味判定.食味値"
        stFld5(1) = "v食味判定.タンパク質"
        stFld5(2) = "v食味判定.水分"
        stFld5(3) = "v食味判定.アミロース"
        hstFORMAT.Add(CType(1020, Object), stFld5)

        '粒測定値(個数)
        stFld6(0) = "k完全粒"
        stFld6(1) = "k胴割粒"
        stFld6(2) = "k全粉状質粒"
        stFld6(3) = "k半粉状質粒"
        stFld6(4) = "k背腹白粒"
        stFld6(5) = "k損傷粒"
        stFld6(6) = "kその他被害粒"
        stFld6(7) = "k部分着色粒"
        stFld6(8) = "k全面着色粒"
        stFld6(9) = "k砕粒"
        stFld6(10) = "k異種"
        stFld6(11) = "k異物"
        hstFORMAT.Add(CType(1040, Object), stFld6)

        '長さ幅厚み白度
        stFld7(0) = "v長さ分布.長さ平均値"
        stFld7(1) = "v幅分布.幅平均値"
        stFld7(2) = "v厚み分布.厚み平均値"
        stFld7(3) = "v白度分布.白度平均値"
        hstFORMAT.Add(CType(1080, Object), stFld7)

        '整粒長さ幅厚み白度
        stFld8(0) = "v整粒長さ分布.長さ平均値"
        stFld8(1) = "v整粒幅分布.幅平均値"
        stFld8(2) = "v整粒厚み分布.厚み平均値"
        stFld8(3) = "v整粒白度分布.白度平均値"
        hstFORMAT.Add(CType(1100, Object), stFld8)

        'その他
        stFld9(0) = "*"
        stFld9(1) = "jMain.特徴量有無"
        stFld9(2) = "aMain.検量線番号"
        stFld9(3) = "aMain.機体番号"
        stFld9(4) = "aMain.ソフトNo"
        stFld9(5) = "vMain.総平均回数"
        stFld9(6) = "vMain.現平均回数"
        hstFORMAT.Add(CType(1120, Object), stFld9)


        ' The module's keys and sample count are zeroed before any query runs, so when strSQL2
        ' returns no rows they stay at 0 instead of keeping values from an earlier call.
        Try
            'キーパラメータ
            modS001.svKey1 = 0
            modS001.svKey2 = 0

            'データセット件数
            modS001.lngSamplesu = 0

            ' Cleared so the strings hold only what getDataSQL writes into them on this call.
            strSQL1 = ""
            strSQL2 = ""
            strSQL3 = ""
            getDataSQL("TDW", hstFORMAT, strSQL1, strSQL2, strSQL3)
            ' A keyset cursor reports RecordCount as the real row count, where a forward-only
            ' cursor would give -1; the recordset is closed right after counting because ADO must
            ' close it before it can be opened again with strSQL2.
            mRs6.Open(strSQL1, mCn2, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            lngWcount = mRs6.RecordCount
            mRs6.Close()
            mRs6.Open(strSQL2, mCn2, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

            ' With, say, 25 rows, lngSamplesu becomes 25, and the two keys come from the row the
            ' cursor sits on after Open, which is the first row of the result.
            If mRs6.RecordCount <> 0 Then
                lngSamplesu = mRs6.RecordCount

                svKey1 = mRs6.Fields("TDW_Main.ソフトNo").Value
                svKey2 = mRs6.Fields("TDW_Main.サンプルNo").Value
            Else
                ' Setting 3 does not leave the Try, so strSQL3 is still opened; an unassigned
                ' Integer function result is 0, so a run that sets neither 3 nor 1 returns 0.
                getData_W = 3
            End If

            ' Opened even when strSQL2 was empty; on success mRs6 and mRs10 both stay open for the
            ' caller, who must close them before this function runs again, otherwise Open raises
            ' an error and the result is 1.
            mRs10.Open(strSQL3, mCn2, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

            If mRs10.RecordCount = 0 Then
                getData_W = 3
            End If

        Catch ex As Exception
            ' Failures from the SQL builder, either Open or a missing field all land here; the
            ' message box is the only report, and open recordsets are closed so a later call can
            ' reopen them.
            MsgBox(ex.Message)

            'レコードセットを閉じる
            If mRs6.State = ADODB.ObjectStateEnum.adStateOpen Then
                mRs6.Close()
            End If

            If mRs10.State = ADODB.ObjectStateEnum.adStateOpen Then
                mRs10.Close()
            End If

            ' 1 replaces a 3 set before the error, so callers see failure rather than no data.
            getData_W = 1
        Finally

        End Try

    End Function
    '********************************************************************************
    '機能      :重測定値、粒測定値、粒比測定値を取得する
    '
    'パラメータ:なし
    '
    '戻り値    :0  - 正常
    '           1  - 異常
    '           3  - 該当データなし
    '********************************************************************************
    Function getData_B() As Integer

        ' Same sequence as getData_W but with prefix TDB, connection mCn4, recordsets mRs7 and
        ' mRs11, keys svKey3 and svKey4, and count lngBcount; only the item groups differ.
        Dim strSQL1 As String
        Dim strSQL2 As String
        Dim strSQL3 As String
        Dim hstFORMAT As New Hashtable

        Dim stTbl(12) As String
        Dim stFld(4) As String
        Dim stFld2(15) As String
        Dim stFld3(19) As String
        Dim stFld4(6) As String
        Dim stFld5(5) As String
        Dim stFld6(4) As String
        Dim stFld7(12) As String
        Dim stFld8(3) As String
        Dim stFld9(3) As String
        Dim stFld10(6) As String

        'テーブル項目
        stTbl(0) = "Main"
        stTbl(1) = "重比測定値"
        stTbl(2) = "粒比測定値"
        stTbl(3) = "粒測定値"
        stTbl(4) = "長さ分布"
        stTbl(5) = "幅分布"
        stTbl(6) = "厚み分布"
        stTbl(7) = "白度分布"
        stTbl(8) = "整粒長さ分布"
        stTbl(9) = "整粒幅分布"
        stTbl(10) = "整粒厚み分布"
        stTbl(11) = "整粒白度分布"
        stTbl(12) = "食味判定"
        hstFORMAT.Add(CType(5000, Object), stTbl)

        '測定値
        stFld(0) = "Main.*"
        stFld(1) = "重比測定値.*"
        stFld(2) = "粒比測定値.*"
        stFld(3) = "粒測定値.*"
        stFld(4) = "食味判定.*"
        hstFORMAT.Add(CType(5001, Object), stFld)

        stFld2(0) = "長さ分布.長さ平均値"
        stFld2(1) = "長さ分布.長さ標準偏差"
        stFld2(2) = "幅分布.幅平均値"
        stFld2(3) = "幅分布.幅標準偏差"
        stFld2(4) = "厚み分布.厚み平均値"
        stFld2(5) = "厚み分布.厚み標準偏差"
        stFld2(6) = "白度分布.白度平均値"
        stFld2(7) = "白度分布.白度標準偏差"
        stFld2(8) = "整粒長さ分布.長さ平均値"
        stFld2(9) = "整粒長さ分布.長さ標準偏差"
        stFld2(10) = "整粒幅分布.幅平均値"
        stFld2(11) = "整粒幅分布.幅標準偏差"
        stFld2(12) = "整粒厚み分布.厚み平均値"
        stFld2(13) = "整粒厚み分布.厚み標準偏差"
        stFld2(14) = "整粒白度分布.白度平均値"
        stFld2(15) = "整粒白度分布.白度標準偏差"
        hstFORMAT.Add(CType(5002, Object), stFld2)

        '条件項目
        stFld3(0) = "aMain.サンプルNo"
        stFld3(1) = "aMain.受付番号"
        stFld3(2) = "a食味判定.食味測定受付番号"
        stFld3(3) = "cMain.受付コード"
        stFld3(4) = "bMain.測定日付"
        stFld3(5) = "b食味判定.食味値測定日"
        stFld3(6) = "*"
        stFld3(7) = "bMain.受付日付"
        stFld3(8) = "aMain.年産"
        stFld3(9) = "dMain.品位コード"
        stFld3(10) = "eMain.品種コード"
        stFld3(11) = "aMain.ロットNo"
        stFld3(12) = "bMain.自由日付"
        stFld3(13) = "vMain.自由項目小数点１"
        stFld3(14) = "vMain.自由項目小数点２"
        stFld3(15) = "fMain.自由項目１コード"
        stFld3(16) = "gMain.自由項目２コード"
        stFld3(17) = "hMain.自由項目３コード"
        stFld3(18) = "iMain.自由項目４コード"
        stFld3(19) = "aMain.測定粒数"
        hstFORMAT.Add(CType(0, Object), stFld3)

        '粒測定値(主)
        stFld4(0) = "k主整粒"
        stFld4(1) = "k主着色粒"
        stFld4(2) = "k主死米"
        stFld4(3) = "k主胴割粒"
        stFld4(4) = "k主砕粒"
        stFld4(5) = "k主白未熟"
        stFld4(6) = "k主その他"
        hstFORMAT.Add(CType(500, Object), stFld4)

        '粒測定値(重量)
        stFld5(0) = "k中整粒"
        stFld5(1) = "k中未熟粒"
        stFld5(2) = "k中被害粒"
        stFld5(3) = "k中死米"
        stFld5(4) = "k中着色粒"
        stFld5(5) = "k中胴割粒"
        hstFORMAT.Add(CType(1000, Object), stFld5)

        '食味判定(検体中)
        stFld6(0) = "v食味判定.食味値"
        stFld6(1) = "v食味判定.タンパク質"
        stFld6(2) = "v食味判定.水分"
        stFld6(3) = "v食味判定.アミロース"
        stFld6(4) = "v食味判定.脂肪酸度"
        hstFORMAT.Add(CType(1020, Object), stFld6)

        '粒測定値(個数)
        stFld7(0) = "k整粒"
        stFld7(1) = "k乳白粒"
        stFld7(2) = "k基部未熟粒"
        stFld7(3) = "k背腹白粒"
        stFld7(4) = "k青未熟粒"
        stFld7(5) = "kその他未熟粒"
        stFld7(6) = "k砕粒"
        stFld7(7) = "kその他被害粒"
        stFld7(8) = "k青死米"
        stFld7(9) = "k白死米"
        stFld7(10) = "k全面着色粒"
        stFld7(11) = "k部分着色粒"
        stFld7(12) = "k胴割粒"
        hstFORMAT.Add(CType(1040, Object), stFld7)

        '長さ幅厚み白度
        stFld8(0) = "v長さ分布.長さ平均値"
        stFld8(1) = "v幅分布.幅平均値"
        stFld8(2) = "v厚み分布.厚み平均値"
        stFld8(3) = "v白度分布.白度平均値"
        hstFORMAT.Add(CType(1080, Object), stFld8)

        '整粒長さ幅厚み白度
        stFld9(0) = "v整粒長さ分布.長さ平均値"
        stFld9(1) = "v整粒幅分布.幅平均値"
        stFld9(2) = "v整粒厚み分布.厚み平均値"
        stFld9(3) = "v整粒白度分布.白度平均値"
        hstFORMAT.Add(CType(1100, Object), stFld9)

        'その他
        stFld10(0) = "jMain.胴割測定有無"
        stFld10(1) = "jMain.特徴量有無"
        stFld10(2) = "aMain.検量線番号"
        stFld10(3) = "aMain.機体番号"
        stFld10(4) = "aMain.ソフトNo"
        stFld10(5) = "vMain.総平均回数"
        stFld10(6) = "vMain.現平均回数"
        hstFORMAT.Add(CType(1120, Object), stFld10)

        Try
            'キーパラメータ
            modS001.svKey3 = 0
            modS001.svKey4 = 0

            'データセット件数
            modS001.lngSamplesu = 0

            strSQL1 = ""
            strSQL2 = ""
            strSQL3 = ""
            getDataSQL("TDB", hstFORMAT, strSQL1, strSQL2, strSQL3)
            mRs7.Open(strSQL1, mCn4, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            lngBcount = mRs7.RecordCount
            mRs7.Close()
            mRs7.Open(strSQL2, mCn4, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

            If mRs7.RecordCount <> 0 Then
                lngSamplesu = mRs7.RecordCount

                ' The TDB_ prefix in these field names matches the "TDB" passed to getDataSQL;
                ' changing one without the other makes the field lookup fail and the function
                ' return 1.
                svKey3 = mRs7.Fields("TDB_Main.ソフトNo").Value
                svKey4 = mRs7.Fields("TDB_Main.サンプルNo").Value
            Else
                getData_B = 3
            End If

            mRs11.Open(strSQL3, mCn4, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

            If mRs11.RecordCount = 0 Then
                getData_B = 3
            End If

        Catch ex As Exception
            MsgBox(ex.Message)

            'レコードセットを閉じる
            If mRs7.State = ADODB.ObjectStateEnum.adStateOpen Then
                mRs7.Close()
            End If

            If mRs11.State = ADODB.ObjectStateEnum.adStateOpen Then
                mRs11.Close()
            End If

            getData_B = 1
        Finally

        End Try

    End Function
    '********************************************************************************
    '機能      :重測定値、粒測定値、粒比測定値を取得する
    '
    'パラメータ:なし
    '
    '戻り値    :0  - 正常
    '           1  - 異常
    '           3  - 該当データなし
    '********************************************************************************
    Function getData_J() As Integer

        ' Same sequence as getData_W with prefix TDJ, connection mCn6, recordsets mRs107 and
        ' mRs111, keys svKey5 and svKey6, and count lngJcount.
        Dim strSQL1 As String
        Dim strSQL2 As String
        Dim strSQL3 As String
        Dim hstFORMAT As New Hashtable

        Dim stTbl(12) As String
        Dim stFld(4) As String
        Dim stFld2(15) As String
        Dim stFld3(19) As String
        Dim stFld4(5) As String
        Dim stFld5(4) As String
        Dim stFld6(11) As String
        Dim stFld7(3) As String
        Dim stFld8(3) As String
        Dim stFld9(6) As String

        'テーブル項目
        stTbl(0) = "Main"
        stTbl(1) = "重比測定値"
        stTbl(2) = "粒比測定値"
        stTbl(3) = "粒測定値"
        stTbl(4) = "長さ分布"
        stTbl(5) = "幅分布"
        stTbl(6) = "厚み分布"
        stTbl(7) = "白度分布"
        stTbl(8) = "整粒長さ分布"
        stTbl(9) = "整粒幅分布"
        stTbl(10) = "整粒厚み分布"
        stTbl(11) = "整粒白度分布"
        stTbl(12) = "食味判定"
        hstFORMAT.Add(CType(5000, Object), stTbl)

        '測定値
        stFld(0) = "Main.*"
        stFld(1) = "重比測定値.*"
        stFld(2) = "粒比測定値.*"
        stFld(3) = "粒測定値.*"
        stFld(4) = "食味判定.*"
        hstFORMAT.Add(CType(5001, Object), stFld)

        stFld2(0) = "長さ分布.長さ平均値"
        stFld2(1) = "長さ分布.長さ標準偏差"
        stFld2(2) = "幅分布.幅平均値"
        stFld2(3) = "幅分布.幅標準偏差"
        stFld2(4) = "厚み分布.厚み平均値"
        stFld2(5) = "厚み分布.厚み標準偏差"
        stFld2(6) = "白度分布.白度平均値"
        stFld2(7) = "白度分布.白度標準偏差"
        stFld2(8) = "整粒長さ分布.長さ平均値"
        stFld2(9) = "整粒長さ分布.長さ標準偏差"
        stFld2(10) = "整粒幅分布.幅平均値"
        stFld2(11) = "整粒幅分布.幅標準偏差"
        stFld2(12) = "整粒厚み分布.厚み平均値"
        stFld2(13) = "整粒厚み分布.厚み標準偏差"
        stFld2(14) = "整粒白度分布.白度平均値"
        stFld2(15) = "整粒白度分布.白度標準偏差"
        hstFORMAT.Add(CType(5002, Object), stFld2)

        '条件項目
        stFld3(0) = "aMain.サンプルNo"
        stFld3(1) = "aMain.受付番号"
        stFld3(2) = "a食味判定.食味測定受付番号"
        stFld3(3) = "cMain.受付コード"
        stFld3(4) = "bMain.測定日付"
        stFld3(5) = "b食味判定.食味値測定日"
        stFld3(6) = "*"
        stFld3(7) = "bMain.受付日付"
        stFld3(8) = "aMain.年産"
        stFld3(9) = "dMain.品位コード"
        stFld3(10) = "eMain.品種コード"
        stFld3(11) = "aMain.ロットNo"
        stFld3(12) = "bMain.自由日付"
        stFld3(13) = "vMain.自由項目小数点１"
        stFld3(14) = "vMain.自由項目小数点２"
        stFld3(15) = "fMain.自由項目１コード"
        stFld3(16) = "gMain.自由項目２コード"
        stFld3(17) = "hMain.自由項目３コード"
        stFld3(18) = "iMain.自由項目４コード"
        stFld3(19) = "aMain.測定粒数"
        hstFORMAT.Add(CType(0, Object), stFld3)

        '粒測定値(重量)
        stFld4(0) = "k中整粒"
        stFld4(1) = "k中未熟粒"
        stFld4(2) = "k中被害粒"
        stFld4(3) = "k中死米"
        stFld4(4) = "k中着色粒"
        stFld4(5) = "k中胴割粒"
        hstFORMAT.Add(CType(1000, Object), stFld4)

        '食味判定(検体中)
        stFld5(0) = "v食味判定.食味値"
        stFld5(1) = "v食味判定.タンパク質"
        stFld5(2) = "v食味判定.水分"
        stFld5(3) = "v食味判定.アミロース"
        stFld5(4) = "v食味判定.脂肪酸度"
        hstFORMAT.Add(CType(1020, Object), stFld5)

        '粒測定値(個数)
        stFld6(0) = "k心白整粒"
        stFld6(1) = "k無心白整粒"
        stFld6(2) = "k心白その他未熟粒"
        stFld6(3) = "k青未熟粒"
        stFld6(4) = "k無心白その他未熟粒"
        stFld6(5) = "k砕粒"
        stFld6(6) = "kその他被害粒"
        stFld6(7) = "k青死米"
        stFld6(8) = "k白死米"
        stFld6(9) = "k全面着色粒"
        stFld6(10) = "k部分着色粒"
        stFld6(11) = "k胴割粒"
        hstFORMAT.Add(CType(1040, Object), stFld6)

        '長さ幅厚み白度
        stFld7(0) = "v長さ分布.長さ平均値"
        stFld7(1) = "v幅分布.幅平均値"
        stFld7(2) = "v厚み分布.厚み平均値"
        stFld7(3) = "v白度分布.白度平均値"
        hstFORMAT.Add(CType(1080, Object), stFld7)

        '整粒長さ幅厚み白度
        stFld8(0) = "v整粒長さ分布.長さ平均値"
        stFld8(1) = "v整粒幅分布.幅平均値"
        stFld8(2) = "v整粒厚み分布.厚み平均値"
        stFld8(3) = "v整粒白度分布.白度平均値"
        hstFORMAT.Add(CType(1100, Object), stFld8)

        'その他
        stFld9(0) = "jMain.胴割測定有無"
        stFld9(1) = "jMain.特徴量有無"
        stFld9(2) = "aMain.検量線番号"
        stFld9(3) = "aMain.機体番号"
        stFld9(4) = "aMain.ソフトNo"
        stFld9(5) = "vMain.総平均回数"
        stFld9(6) = "vMain.現平均回数"
        hstFORMAT.Add(CType(1120, Object), stFld9)

        Try
            'キーパラメータ
            modS001.svKey5 = 0
            modS001.svKey6 = 0

            'データセット件数
            modS001.lngSamplesu = 0

            strSQL1 = ""
            strSQL2 = ""
            strSQL3 = ""
            getDataSQL("TDJ", hstFORMAT, strSQL1, strSQL2, strSQL3)
            mRs107.Open(strSQL1, mCn6, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            lngJcount = mRs107.RecordCount
            mRs107.Close()
            mRs107.Open(strSQL2, mCn6, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

            If mRs107.RecordCount <> 0 Then
                lngSamplesu = mRs107.RecordCount

                svKey5 = mRs107.Fields("TDJ_Main.ソフトNo").Value
                svKey6 = mRs107.Fields("TDJ_Main.サンプルNo").Value
            Else
                getData_J = 3
            End If

            mRs111.Open(strSQL3, mCn6, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

            If mRs111.RecordCount = 0 Then
                getData_J = 3
            End If

        Catch ex As Exception
            MsgBox(ex.Message)

            'レコードセットを閉じる
            If mRs107.State = ADODB.ObjectStateEnum.adStateOpen Then
                mRs107.Close()
            End If

            If mRs111.State = ADODB.ObjectStateEnum.adStateOpen Then
                mRs111.Close()
            End If

            getData_J = 1
        Finally

        End Try

    End Function
    '********************************************************************************
    '機能      :重測定値、粒測定値、粒比測定値を取得する
    '
    'パラメータ:なし
    '
    '戻り値    :0  - 正常
    '           1  - 異常
    '           3  - 該当データなし
    '********************************************************************************
    Function getData_O() As Integer

        ' Same sequence with prefix TDO, connection mCn8, recordsets mRs207 and mRs211, keys
        ' svKey7 and svKey8, and count lngOcount, but only the Main and 食味判定 tables are listed.
        Dim strSQL1 As String
        Dim strSQL2 As String
        Dim strSQL3 As String
        Dim hstFORMAT As New Hashtable

        Dim stTbl(1) As String
        Dim stFld(1) As String
        ' A bound of -1 declares a zero-length array, not Nothing, so codes 5002, 1000, 1040, 1080
        ' and 1100 are still present in the Hashtable but carry no fields.
        Dim stFld2(-1) As String
        Dim stFld3(19) As String
        Dim stFld4(-1) As String
        Dim stFld5(4) As String
        Dim stFld6(-1) As String
        Dim stFld7(-1) As String
        Dim stFld8(-1) As String
        Dim stFld9(4) As String

        'テーブル項目
        stTbl(0) = "Main"
        stTbl(1) = "食味判定"
        hstFORMAT.Add(CType(5000, Object), stTbl)

        '測定値
        stFld(0) = "Main.*"
        stFld(1) = "食味判定.*"
        hstFORMAT.Add(CType(5001, Object), stFld)

        ' Added empty so this Hashtable holds the same ten codes as getData_W's.
        hstFORMAT.Add(CType(5002, Object), stFld2)

        '条件項目
        stFld3(0) = "aMain.サンプルNo"
        stFld3(1) = "aMain.受付番号"
        stFld3(2) = "a食味判定.食味測定受付番号"
        stFld3(3) = "cMain.受付コード"
        stFld3(4) = "bMain.測定日付"
        stFld3(5) = "b食味判定.食味値測定日"
        stFld3(6) = "*"
        stFld3(7) = "bMain.受付日付"
        stFld3(8) = "aMain.年産"
        stFld3(9) = "dMain.品位コード"
        stFld3(10) = "eMain.品種コード"
        stFld3(11) = "aMain.ロットNo"
        stFld3(12) = "bMain.自由日付"
        stFld3(13) = "vMain.自由項目小数点１"
        stFld3(14) = "vMain.自由項目小数点２"
        stFld3(15) = "fMain.自由項目１コード"
        stFld3(16) = "gMain.自由項目２コード"
        stFld3(17) = "hMain.自由項目３コード"
        stFld3(18) = "iMain.自由項目４コード"
        stFld3(19) = "aMain.測定粒数"
        hstFORMAT.Add(CType(0, Object), stFld3)
        '粒測定値(重量)
        hstFORMAT.Add(CType(1000, Object), stFld4)

        '食味判定(検体中)
        stFld5(0) = "v食味判定.食味値"
        stFld5(1) = "v食味判定.タンパク質"
        stFld5(2) = "v食味判定.水分"
        stFld5(3) = "v食味判定.アミロース"
        stFld5(4) = "v食味判定.脂肪酸度"
        hstFORMAT.Add(CType(1020, Object), stFld5)

        hstFORMAT.Add(CType(1040, Object), stFld6)
        hstFORMAT.Add(CType(1080, Object), stFld7)
        hstFORMAT.Add(CType(1100, Object), stFld8)

        'その他
        stFld9(0) = "*"
        stFld9(1) = "*"
        stFld9(2) = "aMain.検量線番号"
        stFld9(3) = "aMain.機体番号"
        stFld9(4) = "aMain.ソフトNo"
        hstFORMAT.Add(CType(1120, Object), stFld9)

        Try
            'キーパラメータ
            modS001.svKey7 = 0
            modS001.svKey8 = 0

            'データセット件数
            modS001.lngSamplesu = 0

            strSQL1 = ""
            strSQL2 = ""
            strSQL3 = ""
            getDataSQL("TDO", hstFORMAT, strSQL1, strSQL2, strSQL3)
            mRs207.Open(strSQL1, mCn8, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            lngOcount = mRs207.RecordCount
            mRs207.Close()
            mRs207.Open(strSQL2, mCn8, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

            If mRs207.RecordCount <> 0 Then
                lngSamplesu = mRs207.RecordCount

                svKey7 = mRs207.Fields("TDO_Main.ソフトNo").Value
                svKey8 = mRs207.Fields("TDO_Main.サンプルNo").Value
            Else
                getData_O = 3
            End If

            ' Unlike the other three functions, strSQL3 is opened only when getDataSQL left it
            ' non-empty, so mRs211 may stay closed here, and an empty third statement does not
            ' count as no data.
            If strSQL3 <> "" Then
                mRs211.Open(strSQL3, mCn8, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

                If mRs211.RecordCount = 0 Then
                    getData_O = 3
                End If
            End If

        Catch ex As Exception
            ' This handler closes a recordset in any state other than closed rather than only
            ' adStateOpen, so one left in another ADO state is closed as well.
            MsgBox(ex.Message)

            'レコードセットを閉じる
            If mRs207.State <> ADODB.ObjectStateEnum.adStateClosed Then
                mRs207.Close()
            End If

            If mRs211.State <> ADODB.ObjectStateEnum.adStateClosed Then
                mRs211.Close()
            End If

            ' As in the other variants, an error yields 1 even if 3 was already set.
            getData_O = 1
        Finally

        End Try

    End Function


End Class
