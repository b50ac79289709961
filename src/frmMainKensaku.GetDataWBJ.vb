' Loads the display data for three kinds of measurement record: getData_W for the TDW tables,
' getData_B for TDB and getData_J for TDJ, each following the same sequence. Each function builds
' a Hashtable of numbered item lists, resets the shared sample count and its own pair of key
' fields, and passes the list to getDataSQL with four empty strings for it to fill with SQL. The
' first query is only counted into a per-kind total and closed, and later queries are opened into
' form-level ADO recordsets that stay open after a return of 0. An empty checked result gives 3
' and an exception gives 1; in both cases the function closes its open recordsets. All three write
' lngSamplesu, so whichever ran last decides its value.
Option Strict Off
Option Explicit On

Imports ADODB

Partial Public Class frmMainKensaku
	Inherits System.Windows.Forms.Form
	'===============================================================================
	'   Description :  表示データの取得（Private Sub CmdPrev_Click())
	'
	'   Return      :  終了コード
	'===============================================================================
	Public Function getData_W() As Integer

        ' The four strings start empty and are used after getDataSQL, in argument order, as the
        ' count query, the detail query and the two further queries opened below.
        Dim strMainDspHenkan As String = ""
        Dim strMainDspRenzouchiHenkan As String = ""
        Dim strKomekanteiDspHenkan As String = ""
        Dim strKomekanteiDspRenzokuchiHenkan As String = ""


        '------------------------------------------------------------------------------------------------------------
        ' 表示項目テーブルにテーブル別表示項目を登録
        '------------------------------------------------------------------------------------------------------------
        Dim arrFixItems As New Hashtable
        ' The Adds run before the Try, so a duplicate key added while editing these lists makes
        ' Hashtable.Add throw ArgumentException outside this function's Catch. This method never
        ' reads the table back; the keys and the letter prefixes on the names take their meaning
        ' only from getDataSQL.
        arrFixItems.Add(5000, New String() {"Main", "重比測定値", "粒比測定値", "粒測定値", "長さ分布", "幅分布", "厚み分布", "白度分布", "整粒長さ分布", "整粒幅分布", "整粒厚み分布", "整粒白度分布", "食味判定", "米鑑定", "水分分布"})
        arrFixItems.Add(5001, New String() {"Main.*", "重比測定値.*", "粒比測定値.*", "粒測定値.*", "食味判定.*"})
        arrFixItems.Add(5002, New String() {"長さ分布.長さ平均値", "長さ分布.長さ標準偏差", "幅分布.幅平均値", "幅分布.幅標準偏差", "厚み分布.厚み平均値", "厚み分布.厚み標準偏差",
                                            "白度分布.白度平均値", "白度分布.白度標準偏差", "整粒長さ分布.長さ平均値", "整粒長さ分布.長さ標準偏差", "整粒幅分布.幅平均値",
                                            "整粒幅分布.幅標準偏差", "整粒厚み分布.厚み平均値", "整粒厚み分布.厚み標準偏差", "整粒白度分布.白度平均値", "整粒白度分布.白度標準偏差",
                                            "水分分布.水分平均値", "水分分布.水分標準偏差"})
        arrFixItems.Add(5003, New String() {"Main.*", "米鑑定.*"})
        ' Key 5004 maps to an empty array rather than being left out, so the key is present with
        ' no items.
        arrFixItems.Add(5004, New String() {})
        arrFixItems.Add(0, New String() {"aMain.サンプルNo", "aMain.受付番号", "a食味判定.食味測定受付番号", "cMain.受付コード", "bMain.測定日付", "b食味判定.食味値測定日", "*", "bMain.受付日付",
                                         "aMain.年産", "dMain.品位コード", "eMain.品種コード", "aMain.ロットNo", "bMain.自由日付", "vMain.自由項目小数点１", "vMain.自由項目小数点２", "fMain.自由項目１コード", "gMain.自由項目２コード", "hMain.自由項目３コード", "iMain.自由項目４コード", "aMain.測定粒数", "A米鑑定.受付番号", "B米鑑定.測定日付"})
        arrFixItems.Add(1000, New String() {"k中完全粒", "k中粉状質粒", "k中被害粒", "k中着色粒", "k中砕粒", "k中異種異物"})
        arrFixItems.Add(1020, New String() {"v食味判定.食味値", "v食味判定.タンパク質", "v食味判定.水分", "v食味判定.アミロース"})
        arrFixItems.Add(1040, New String() {"k完全粒", "k胴割粒", "k全粉状質粒", "k半粉状質粒", "k背腹白粒", "k損傷粒", "kその他被害粒", "k部分着色粒", "k全面着色粒", "k砕粒", "k異種", "k異物"})
        arrFixItems.Add(1080, New String() {"v長さ分布.長さ平均値", "v幅分布.幅平均値", "v厚み分布.厚み平均値", "v白度分布.白度平均値"})
        arrFixItems.Add(1100, New String() {"v整粒長さ分布.長さ平均値", "v整粒幅分布.幅平均値", "v整粒厚み分布.厚み平均値", "v整粒白度分布.白度平均値"})
        arrFixItems.Add(1120, New String() {"*", "jMain.特徴量有無", "aMain.検量線番号", "aMain.機体番号", "aMain.ソフトNo", "vMain.総平均回数", "vMain.現平均回数"})
        arrFixItems.Add(1140, New String() {"V米鑑定.容積重", "V米鑑定.水分"})

        ' From here on, any failure is turned into return code 1 by the Catch below.
        Try
            '変数の初期化
            modS001.svKey1 = 0                  ' ソフトＮｏ
            modS001.svKey2 = 0                  ' サンプル番号
            ' lngSamplesu is shared with getData_B and getData_J; resetting it here means an empty
            ' detail query leaves it at 0 rather than a count from an earlier call.
            modS001.lngSamplesu = 0

            '２）データ詳細の取得準備
            getDataSQL("TDW", arrFixItems, strMainDspHenkan, strMainDspRenzouchiHenkan, strKomekanteiDspHenkan, strKomekanteiDspRenzokuchiHenkan)


            ' A static cursor is used because RecordCount then gives the real row count, where a
            ' forward-only cursor would report -1. The last argument, -1, is adLockUnspecified.
            mRs6.Open(strMainDspHenkan, mCn2, CursorTypeEnum.adOpenStatic, -1)       ' 到着データ処理

            ' lngWcount is assigned only after Open succeeds, so if this query throws, the count
            ' keeps its previous value.
            lngWcount = mRs6.RecordCount
            ' The close is needed before mRs6 is reopened, since ADO raises an error when Open is
            ' called on a recordset that is already open.
            mRs6.Close()


            mRs6.Open(strMainDspRenzouchiHenkan, mCn2, CursorTypeEnum.adOpenStatic, -1)       ' 到着データ処理

            If (mRs6.RecordCount <> 0) Then
                lngSamplesu = mRs6.RecordCount
                ' A static cursor on a non-empty result starts on its first record, so both keys
                ' come from the first row.
                svKey1 = mRs6.Fields("TDW_Main.ソフトNo").Value        '   ソフトＮｏ
                svKey2 = mRs6.Fields("TDW_Main.サンプルNo").Value      '   サンプル番号
            Else
                ' Setting 3 does not stop the function: the remaining queries still run and the
                ' Finally block closes whatever is open. For example, 0 detail rows but 5 rows in
                ' each of the other two queries still returns 3.
                getData_W = 3
            End If

            ' Together with mRs6, mRs10 is left open when the function ends with 0.
            mRs10.Open(strKomekanteiDspHenkan, mCn2, CursorTypeEnum.adOpenStatic, -1)       ' 到着データ処理

            If mRs10.RecordCount = 0 Then
                getData_W = 3
            End If

            ' A 0 here also gives 3 even if both earlier queries returned rows.
            mRs14.Open(strKomekanteiDspRenzokuchiHenkan, mCn2, CursorTypeEnum.adOpenStatic, -1)       ' 到着データ処理

            If mRs14.RecordCount = 0 Then
                getData_W = 3
            End If

        Catch ex As Exception
            '   エラー表示

            MsgBox(ex.Message)
            ' State 1 is adStateOpen; the check avoids an error from closing a recordset that
            ' never opened because the exception came earlier.
            If mRs6.State = 1 Then mRs6.Close()
            If mRs10.State = 1 Then mRs10.Close()
            If mRs14.State = 1 Then mRs14.Close()
            ' 1 overwrites an earlier 3, so an error after an empty result is reported as an
            ' error.
            getData_W = 1
        Finally
            ' Only a 3 needs cleanup here: for 1 the Catch has already closed everything, and for
            ' 0 the three result recordsets must stay open.
            If getData_W = 3 Then
                If mRs6.State = 1 Then mRs6.Close()
                If mRs10.State = 1 Then mRs10.Close()
                If mRs14.State = 1 Then mRs14.Close()
            End If
        End Try

    End Function
    ''' <summary>
    ''' Same sequence as getData_W, run against the TDB tables on mCn4, with results in mRs7, mRs11
    ''' and mRs15, keys in svKey3 and svKey4 and the count in lngBcount.
    ''' </summary>
    Public Function getData_B() As Integer

        Dim strMainDspHenkan As String = ""
        Dim strMainDspRenzouchiHenkan As String = ""
        Dim strKomekanteiDspHenkan As String = ""
        Dim strKomekanteiDspRenzokuchiHenkan As String = ""


        '------------------------------------------------------------------------------------------------------------
        ' 表示項目テーブルにテーブル別表示項目を登録
        '------------------------------------------------------------------------------------------------------------
        Dim arrFixItems As New Hashtable
        arrFixItems.Add(5000, New String() {"Main", "重比測定値", "粒比測定値", "粒測定値", "長さ分布", "幅分布", "厚み分布", "白度分布", "整粒長さ分布", "整粒幅分布", "整粒厚み分布", "整粒白度分布", "食味判定", "米鑑定", "水分分布"})
        arrFixItems.Add(5001, New String() {"Main.*", "重比測定値.*", "粒比測定値.*", "粒測定値.*", "食味判定.*"})
        arrFixItems.Add(5002, New String() {"長さ分布.長さ平均値", "長さ分布.長さ標準偏差", "幅分布.幅平均値", "幅分布.幅標準偏差", "厚み分布.厚み平均値", "厚み分布.厚み標準偏差",
                                            "白度分布.白度平均値", "白度分布.白度標準偏差", "整粒長さ分布.長さ平均値", "整粒長さ分布.長さ標準偏差", "整粒幅分布.幅平均値",
                                            "整粒幅分布.幅標準偏差", "整粒厚み分布.厚み平均値", "整粒厚み分布.厚み標準偏差", "整粒白度分布.白度平均値", "整粒白度分布.白度標準偏差",
                                            "水分分布.水分平均値", "水分分布.水分標準偏差"})
        arrFixItems.Add(5003, New String() {"Main.*", "米鑑定.*"})
        arrFixItems.Add(5004, New String() {})
        arrFixItems.Add(0, New String() {"aMain.サンプルNo", "aMain.受付番号", "a食味判定.食味測定受付番号", "cMain.受付コード", "bMain.測定日付", "b食味判定.食味値測定日", "*", "bMain.受付日付",
                                         "aMain.年産", "dMain.品位コード", "eMain.品種コード", "aMain.ロットNo", "bMain.自由日付", "vMain.自由項目小数点１", "vMain.自由項目小数点２", "fMain.自由項目１コード", "gMain.自由項目２コード", "hMain.自由項目３コード", "iMain.自由項目４コード", "aMain.測定粒数", "A米鑑定.受付番号", "B米鑑定.測定日付"})
        ' Compared with getData_W, this table adds key 500, and the names under 1000, 1020, 1040
        ' and 1120 differ; getDataSQL receives exactly what is set here.
        arrFixItems.Add(500, New String() {"k主整粒", "k主着色粒", "k主死米", "k主胴割粒", "k主砕粒", "k主白未熟", "k主その他"})
        arrFixItems.Add(1000, New String() {"k中整粒", "k中未熟粒", "k中被害粒", "k中死米", "k中着色粒", "k中胴割粒"})
        arrFixItems.Add(1020, New String() {"v食味判定.食味値", "v食味判定.タンパク質", "v食味判定.水分", "v食味判定.アミロース", "v食味判定.脂肪酸度"})
        arrFixItems.Add(1040, New String() {"k整粒", "k乳白粒", "k基部未熟粒", "k背腹白粒", "k青未熟粒", "kその他未熟粒", "k砕粒", "kその他被害粒", "k青死米", "k白死米", "k全面着色粒", "k部分着色粒", "k胴割粒"})
        arrFixItems.Add(1080, New String() {"v長さ分布.長さ平均値", "v幅分布.幅平均値", "v厚み分布.厚み平均値", "v白度分布.白度平均値"})
        arrFixItems.Add(1100, New String() {"v整粒長さ分布.長さ平均値", "v整粒幅分布.幅平均値", "v整粒厚み分布.厚み平均値", "v整粒白度分布.白度平均値"})
        arrFixItems.Add(1120, New String() {"jMain.胴割測定有無", "jMain.特徴量有無", "aMain.検量線番号", "aMain.機体番号", "aMain.ソフトNo", "vMain.総平均回数", "vMain.現平均回数"})
        arrFixItems.Add(1140, New String() {"V米鑑定.容積重", "V米鑑定.水分"})

        Try
            '変数の初期化
            modS001.svKey3 = 0                  ' ソフトＮｏ
            modS001.svKey4 = 0                  ' サンプル番号
            modS001.lngSamplesu = 0

            '２）データ詳細の取得準備
            getDataSQL("TDB", arrFixItems, strMainDspHenkan, strMainDspRenzouchiHenkan, strKomekanteiDspHenkan, strKomekanteiDspRenzokuchiHenkan)

            ' A static cursor keeps RecordCount usable for the count below.
            mRs7.Open(strMainDspHenkan, mCn4, CursorTypeEnum.adOpenStatic, -1)       ' 到着データ処理

            lngBcount = mRs7.RecordCount
            mRs7.Close()


            ' mRs7 was closed just above, which allows this reopen on the same object.
            mRs7.Open(strMainDspRenzouchiHenkan, mCn4, CursorTypeEnum.adOpenStatic, -1)       ' 到着データ処理

            If (mRs7.RecordCount <> 0) Then
                lngSamplesu = mRs7.RecordCount
                ' The field names carry the TDB_ prefix and must match the result's column names,
                ' or Fields raises an error that ends in return 1.
                svKey3 = mRs7.Fields("TDB_Main.ソフトNo").Value       '   ソフトＮｏ
                svKey4 = mRs7.Fields("TDB_Main.サンプルNo").Value     '   サンプル番号
            Else
                ' As in getData_W, 3 lets the remaining queries run and leaves closing to the
                ' Finally block.
                getData_B = 3
            End If

            mRs11.Open(strKomekanteiDspHenkan, mCn4, CursorTypeEnum.adOpenStatic, -1)       ' 到着データ処理

            If mRs11.RecordCount = 0 Then
                getData_B = 3
            End If

            ' An empty result here also returns 3 while the other recordsets stay open until the
            ' Finally block.
            mRs15.Open(strKomekanteiDspRenzokuchiHenkan, mCn4, CursorTypeEnum.adOpenStatic, -1)       ' 到着データ処理

            If mRs15.RecordCount = 0 Then
                getData_B = 3
            End If

        Catch ex As Exception
            '   エラー表示
            MsgBox(ex.Message)
            If mRs7.State = 1 Then mRs7.Close()
            If mRs11.State = 1 Then mRs11.Close()
            If mRs15.State = 1 Then mRs15.Close()
            getData_B = 1
        Finally
            ' A return of 0 skips this block, so mRs7, mRs11 and mRs15 remain open.
            If getData_B = 3 Then
                If mRs7.State = 1 Then mRs7.Close()
                If mRs11.State = 1 Then mRs11.Close()
                If mRs15.State = 1 Then mRs15.Close()
            End If
        End Try

    End Function
    ''' <summary>
    ''' Same sequence against the TDJ tables on mCn6, with keys in svKey5 and svKey6 and the count
    ''' in lngJcount, but after the count only two queries are opened and checked, into mRsJ21 and
    ''' mRsJ22.
    ''' </summary>
    Public Function getData_J() As Integer

        Dim strMainDspHenkan As String = ""
        Dim strMainDspRenzouchiHenkan As String = ""
        Dim strKomekanteiDspHenkan As String = ""
        Dim strKomekanteiDspRenzokuchiHenkan As String = ""


        '------------------------------------------------------------------------------------------------------------
        ' 表示項目テーブルにテーブル別表示項目を登録
        '------------------------------------------------------------------------------------------------------------
        Dim arrFixItems As New Hashtable
        ' The TDJ table leaves 米鑑定 and 水分分布 out of key 5000, has only Main.* under 5003 and has no
        ' 1140 key.
        arrFixItems.Add(5000, New String() {"Main", "重比測定値", "粒比測定値", "粒測定値", "長さ分布", "幅分布", "厚み分布", "白度分布", "整粒長さ分布", "整粒幅分布", "整粒厚み分布", "整粒白度分布", "食味判定"})
        arrFixItems.Add(5001, New String() {"Main.*", "重比測定値.*", "粒比測定値.*", "粒測定値.*", "食味判定.*"})
        arrFixItems.Add(5002, New String() {"長さ分布.長さ平均値", "長さ分布.長さ標準偏差", "幅分布.幅平均値", "幅分布.幅標準偏差", "厚み分布.厚み平均値", "厚み分布.厚み標準偏差",
                                            "白度分布.白度平均値", "白度分布.白度標準偏差", "整粒長さ分布.長さ平均値", "整粒長さ分布.長さ標準偏差", "整粒幅分布.幅平均値",
                                            "整粒幅分布.幅標準偏差", "整粒厚み分布.厚み平均値", "整粒厚み分布.厚み標準偏差", "整粒白度分布.白度平均値", "整粒白度分布.白度標準偏差"})
        arrFixItems.Add(5003, New String() {"Main.*"})
        arrFixItems.Add(5004, New String() {})
        arrFixItems.Add(0, New String() {"aMain.サンプルNo", "aMain.受付番号", "a食味判定.食味測定受付番号", "cMain.受付コード", "bMain.測定日付", "b食味判定.食味値測定日", "*", "bMain.受付日付",
                                         "aMain.年産", "dMain.品位コード", "eMain.品種コード", "aMain.ロットNo", "bMain.自由日付", "vMain.自由項目小数点１", "vMain.自由項目小数点２", "fMain.自由項目１コード", "gMain.自由項目２コード", "hMain.自由項目３コード", "iMain.自由項目４コード", "aMain.測定粒数"})
        arrFixItems.Add(1000, New String() {"k中整粒", "k中未熟粒", "k中被害粒", "k中死米", "k中着色粒", "k中胴割粒"})
        arrFixItems.Add(1020, New String() {"v食味判定.食味値", "v食味判定.タンパク質", "v食味判定.水分", "v食味判定.アミロース", "v食味判定.脂肪酸度"})
        arrFixItems.Add(1040, New String() {"k心白整粒", "k無心白整粒", "k心白その他未熟粒", "k青未熟粒", "k無心白その他未熟粒", "k砕粒", "kその他被害粒", "k青死米", "k白死米", "k全面着色粒", "k部分着色粒", "k胴割粒"})
        arrFixItems.Add(1080, New String() {"v長さ分布.長さ平均値", "v幅分布.幅平均値", "v厚み分布.厚み平均値", "v白度分布.白度平均値"})
        arrFixItems.Add(1100, New String() {"v整粒長さ分布.長さ平均値", "v整粒幅分布.幅平均値", "v整粒厚み分布.厚み平均値", "v整粒白度分布.白度平均値"})
        arrFixItems.Add(1120, New String() {"jMain.胴割測定有無", "jMain.特徴量有無", "aMain.検量線番号", "aMain.機体番号", "aMain.ソフトNo", "vMain.総平均回数", "vMain.現平均回数"})

        Try
            '変数の初期化
            modS001.svKey5 = 0                  ' ソフトＮｏ
            modS001.svKey6 = 0                  ' サンプル番号
            modS001.lngSamplesu = 0

            '２）データ詳細の取得準備
            getDataSQL("TDJ", arrFixItems, strMainDspHenkan, strMainDspRenzouchiHenkan, strKomekanteiDspHenkan, strKomekanteiDspRenzokuchiHenkan)

            mRsJ21.Open(strMainDspHenkan, mCn6, CursorTypeEnum.adOpenStatic, -1)       ' 到着データ処理

            ' lngJcount is set only if this Open succeeds.
            lngJcount = mRsJ21.RecordCount
            mRsJ21.Close()


            ' Reopening is possible only because mRsJ21 was closed on the previous line.
            mRsJ21.Open(strMainDspRenzouchiHenkan, mCn6, CursorTypeEnum.adOpenStatic, -1)       ' 到着データ処理

            If (mRsJ21.RecordCount <> 0) Then
                lngSamplesu = mRsJ21.RecordCount
                ' The TDJ_ prefix on these names must match the result's columns for Fields to
                ' find them.
                svKey5 = mRsJ21.Fields("TDJ_Main.ソフトNo").Value       '   ソフトＮｏ
                svKey6 = mRsJ21.Fields("TDJ_Main.サンプルNo").Value     '   サンプル番号
            Else
                getData_J = 3
            End If

            ' On a return of 0, mRsJ22 and mRsJ21 are the recordsets left open.
            mRsJ22.Open(strKomekanteiDspHenkan, mCn6, CursorTypeEnum.adOpenStatic, -1)       ' 到着データ処理

            If mRsJ22.RecordCount = 0 Then
                getData_J = 3
            End If

        Catch ex As Exception
            '   エラー表示

            MsgBox(ex.Message)
            If mRsJ21.State = 1 Then mRsJ21.Close()
            If mRsJ22.State = 1 Then mRsJ22.Close()
            If mRsJ23.State = 1 Then mRsJ23.Close()
            getData_J = 1
        Finally
            ' For 3, the State checks close only what is open, whichever of the two queries came
            ' back empty.
            If getData_J = 3 Then
                If mRsJ21.State = 1 Then mRsJ21.Close()
                If mRsJ22.State = 1 Then mRsJ22.Close()
                If mRsJ23.State = 1 Then mRsJ23.Close()
            End If
        End Try

    End Function


End Class
