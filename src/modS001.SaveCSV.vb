' Exports one measured sample to a two-line Shift_JIS CSV file (header, then data) in
' MeasureDateCSVSaveFolder, creating that folder first when it is missing. SaveCSVCurrentSokutei
' branches on nKomeType. Types 1 and 2 read seven ADO recordsets and fill a numbered string array.
' They then let createCSVRow_genmai or createCSVRow_hakumai turn a title row, read from a separate
' Access database, into header and data text. Types 3 and 4 query fewer tables and build a fixed
' header and data row inline. Every branch closes its recordsets before opening the file; on any
' exception, CloseRecordsetIfOpen and a guarded writer close release what may still be open, and
' the function returns False.
Imports ADODB
Imports System.Data.OleDb
Imports System.IO
Imports FarPoint.Win.Spread
Imports System.Linq

Partial Module modS001

    '----------------------------------------------------------------------
    '　機能：測定結果をCSVファイルへ出力する
    '　引数：ByVal nKomeType As Integer　 ：米種別
    '　　　　ByVal nSoftNo As Integer　 ：ソフトNo
    '　　　　ByVal nSampleNo As Integer　 ：サンプルNo
    '　　　　ByVal dtMeasure As Date　 ：測定日付
    '　返値：True - 正常,False - 異常
    '----------------------------------------------------------------------
    Public Function SaveCSVCurrentSokutei(ByVal nKomeType As Integer, ByVal nSoftNo As Integer, ByVal nSampleNo As Integer, ByVal dtMeasure As Date) As Boolean

        ' Has 61 slots (0 to 60) after the ReDim below. In types 1 and 2 each slot carries one or
        ' more formatted values, each ending in a comma, except slots 48 and 49 of type 1.
        Dim strFNBuf() As String     '標準stringデータ格納用（作成しないといけない）
        ' cr1 to cr7 hold, in order: Main, the joined ratio/count tables, 食味判定, 米鑑定, the all-grain
        ' distributions, the 整粒 distributions and 水分分布. Types 3 and 4 open only a subset of them.
        Dim cr1 As ADODB.Recordset
        Dim Cr2 As ADODB.Recordset
        Dim cr3 As ADODB.Recordset
        Dim cr4 As ADODB.Recordset
        Dim cr5 As ADODB.Recordset
        Dim cr6 As ADODB.Recordset
        Dim cr7 As ADODB.Recordset

        ' These become the two CSV lines. Types 1 and 2 grow them piece by piece in the title
        ' loop; types 3 and 4 assign them directly.
        Dim strHeders As String
        Dim strData As String

        ' Receives the title table (BR_ItemTitle or WR_ItemTitle) loaded by Read_DSTable, and
        ' lives only for this call.
        Dim dst As DataSet
        ' Reused as a "title row usable" flag. It starts True and is set False only when the ID 3
        ' title row is missing or its first column is null.
        Dim bResult As Boolean

        Dim sql As String            'SQL文
        Dim i As Integer             'ループカウンタ

        ' Column count of the loaded title table, which bounds the header/data loop.
        Dim nColerCount As Integer

        Dim strDB As String
        ' Bit flags from 検査機フラグ that choose whole-number or one-decimal formatting for four type 1
        ' weight ratios.
        Dim lngSUM As Long
        ' The writer currently open, so it can be closed if an error ends the export.
        Dim objOpenWriter As StreamWriter = Nothing

        ' Every exception raised by the database reads, formatting or file writing below lands in
        ' the Catch, which releases recordsets and the writer and returns False.
        Try
            strHeders = String.Empty
            strData = String.Empty

            ' All seven objects are created even for types that open fewer, so each variable
            ' refers to an object before any branch runs. Unopened ones keep a closed State, which
            ' CloseRecordsetIfOpen skips.
            cr1 = New Recordset
            Cr2 = New Recordset
            cr3 = New Recordset
            cr4 = New Recordset
            cr5 = New Recordset
            cr6 = New Recordset
            cr7 = New Recordset

            ' Index 60 is the highest slot type 1 fills; type 2 uses 0 to 53 and leaves the rest
            ' Nothing. A fresh array on each call means no slot keeps text from an earlier export.
            ReDim strFNBuf(60)
            dst = New DataSet

            ' Assumed True until the title check for type 1 or type 2 says otherwise.
            bResult = True

            '---- 2007.06.20追加
            'フォルダ確認作成
            ' ディレクトリーがあるか確認
            If System.IO.Directory.Exists(MeasureDateCSVSaveFolder) = False Then
                ' 存在しないフォルダーを作成する
                System.IO.Directory.CreateDirectory(MeasureDateCSVSaveFolder)
            End If

            ' The four type checks are separate If blocks, so a call runs at most one of them. A
            ' value outside 1 to 4 writes nothing and still reaches Return True.
            If nKomeType = 1 Then

                ' Prefix shared by every table name in this branch; all type 1 queries go through
                ' mCn4.
                strDB = "TDB_"


                ' Soft and sample numbers are formatted straight into the SQL text as integers.
                ' Only the current (first) record of each recordset is read below. If a query
                ' returns no row, reading a field raises an ADO error, and the Catch returns
                ' False.
                sql = String.Format("SELECT * FROM {0}Main WHERE ソフトNo={1} AND サンプルNo={2};", strDB, nSoftNo, nSampleNo)
                ' Opened with a dynamic cursor and pessimistic locking, although this function
                ' only reads from it.
                cr1.Open(sql, mCn4, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockPessimistic, CommandTypeEnum.adCmdText)

                ' The three measurement tables are listed in FROM with no join condition beyond
                ' each being filtered to the same soft and sample numbers. A single matching row
                ' in each table therefore yields one combined row holding every column Cr2 reads
                ' below.
                sql = String.Format("SELECT * FROM {0}重比測定値, {0}粒比測定値, {0}粒測定値 WHERE {0}重比測定値.ソフトNo={1} AND {0}重比測定値.サンプルNo={2} AND {0}粒比測定値.ソフトNo={1} AND {0}粒比測定値.サンプルNo={2} AND {0}粒測定値.ソフトNo={1} " &
                                  "  AND {0}粒測定値.サンプルNo={2} ;   ", strDB, nSoftNo, nSampleNo)
                Cr2.Open(sql, mCn4, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockPessimistic, CommandTypeEnum.adCmdText)

                ' 食味判定 supplies the taste-meter values in slots 50 to 57.
                sql = String.Format("SELECT * FROM {0}食味判定 WHERE ソフトNo={1} AND サンプルNo={2};", strDB, nSoftNo, nSampleNo)
                cr3.Open(sql, mCn4, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockPessimistic, CommandTypeEnum.adCmdText)

                ' 米鑑定 supplies slots 14 to 16 and 19 to 22, plus the 異種穀粒 and 異物 codes decoded
                ' into slots 48 and 49.
                sql = String.Format("SELECT * FROM {0}米鑑定 WHERE ソフトNo={1} AND サンプルNo={2};", strDB, nSoftNo, nSampleNo)
                cr4.Open(sql, mCn4, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockPessimistic, CommandTypeEnum.adCmdText)

                ' The selected column names are unqualified, so each must occur in only one of the
                ' four distribution tables for the query to resolve. With one matching row per
                ' table, the result is one row of means and standard deviations for thickness,
                ' length, whiteness and width.
                sql = String.Format("SELECT 厚み平均値, 厚み標準偏差, 長さ平均値, 長さ標準偏差, 白度平均値, 白度標準偏差, 幅平均値, 幅標準偏差 FROM {0}厚み分布, {0}長さ分布, {0}白度分布, {0}幅分布 WHERE {0}厚み分布.ソフトNo={1} AND {0}厚み分布.サンプルNo={2} " &
                                    "AND {0}長さ分布.ソフトNo={1} AND {0}長さ分布.サンプルNo={2} AND {0}白度分布.ソフトNo={1} AND {0}白度分布.サンプルNo={2} AND {0}幅分布.ソフトNo={1}   AND {0}幅分布.サンプルNo={2} ;   ", strDB, nSoftNo, nSampleNo)
                cr5.Open(sql, mCn4, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockPessimistic, CommandTypeEnum.adCmdText)

                ' Same shape as the previous query but over the 整粒 distribution tables; it feeds
                ' slots 36 and 37.
                sql = String.Format("SELECT 厚み平均値, 厚み標準偏差, 長さ平均値, 長さ標準偏差, 白度平均値, 白度標準偏差, 幅平均値, 幅標準偏差 FROM {0}整粒厚み分布, {0}整粒長さ分布, {0}整粒白度分布, {0}整粒幅分布 WHERE {0}整粒厚み分布.ソフトNo={1} " &
                                    "AND {0}整粒厚み分布.サンプルNo={2} AND {0}整粒長さ分布.ソフトNo={1} AND {0}整粒長さ分布.サンプルNo={2} AND {0}整粒白度分布.ソフトNo={1} AND {0}整粒白度分布.サンプルNo={2} AND {0}整粒幅分布.ソフトNo={1} " &
                                    "AND {0}整粒幅分布.サンプルNo={2} ;   ", strDB, nSoftNo, nSampleNo)
                cr6.Open(sql, mCn4, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockPessimistic, CommandTypeEnum.adCmdText)

                ' The table name is bracketed. This recordset feeds only the moisture mean and
                ' deviation in slots 17 and 18.
                sql = String.Format("SELECT 水分平均値, 水分標準偏差 FROM [{0}水分分布] WHERE ソフトNo={1} AND サンプルNo={2};", strDB, nSoftNo, nSampleNo)
                cr7.Open(sql, mCn4, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockPessimistic, CommandTypeEnum.adCmdText)

                ' A separate OleDb connection reads the title table from BData.mdb under
                ' filePath5. It is only configured here and is handed to Read_DSTable without
                ' being opened in this function.
                Dim Cn As New OleDbConnection
                Cn.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0; Data source=" & filePath5 & "BData.mdb;"

                ' Row ID 3 of TDB_検索 is read first as the title row. Row ID 1 is used only when
                ' row 3 is absent or its first column is null.
                sql = "SELECT [項目1], [項目2], [項目3], [項目4], [項目5], [項目6], [項目7], [項目8], [項目9], [項目10]," &
                      "[項目11],[項目12],[項目13],[項目14],[項目15],[項目16],[項目17],[項目18],[項目19],[項目20]," &
                      "[項目21],[項目22],[項目23],[項目24],[項目25],[項目26],[項目27],[項目28],[項目29],[項目30]," &
                      "[項目31],[項目32],[項目33],[項目34],[項目35],[項目36],[項目37],[項目38],[項目39],[項目40]," &
                      "[項目41],[項目42],[項目43],[項目44],[項目45],[項目46],[項目47],[項目48],[項目49],[項目50]," &
                      "[項目51],[項目52],[項目53],[項目54],[項目55],[項目56],[項目57],[項目58],[項目59],[項目60] " &
                       " FROM TDB_検索 WHERE (((TDB_検索.[ID])=3));"
                ' Read_DSTable loads the result into dst under the name BR_ItemTitle. A False
                ' result ends the export before any file is created.
                If Read_DSTable("BR_ItemTitle", dst, Cn, sql) = False Then Return False

                'タイトル行がデータなしの場合、[ID]=1のレコードを取得しTABLEにセットする
                If dst.Tables("BR_ItemTitle").Rows.Count = 0 Then
                    bResult = False
                Else
                    ' Only 項目1 is tested, so a row with later titles but a null first one is still
                    ' replaced by row ID 1.
                    If dst.Tables("BR_ItemTitle").Rows(0).Item(0) Is DBNull.Value Then
                        bResult = False
                    End If
                End If

                If bResult = False Then
                    'タイトル行データが存在しない場合
                    dst.Tables("BR_ItemTitle").Clear()

                    sql = "SELECT [項目1], [項目2], [項目3], [項目4], [項目5], [項目6], [項目7], [項目8], [項目9], [項目10]," &
                          "[項目11],[項目12],[項目13],[項目14],[項目15],[項目16],[項目17],[項目18],[項目19],[項目20]," &
                          "[項目21],[項目22],[項目23],[項目24],[項目25],[項目26],[項目27],[項目28],[項目29],[項目30]," &
                          "[項目31],[項目32],[項目33],[項目34],[項目35],[項目36],[項目37],[項目38],[項目39],[項目40]," &
                          "[項目41],[項目42],[項目43],[項目44],[項目45],[項目46],[項目47],[項目48],[項目49],[項目50]," &
                          "[項目51],[項目52],[項目53],[項目54],[項目55],[項目56],[項目57],[項目58],[項目59],[項目60] " &
                           " FROM TDB_検索 WHERE (((TDB_検索.[ID])=1));"

                    ' The cleared table is refilled from row ID 1. If this read also yields no
                    ' row, reading Rows(0) in the title loop raises an error that the Catch turns
                    ' into False.
                    If Read_DSTable("BR_ItemTitle", dst, Cn, sql) = False Then Return False
                End If

                ' Each column of row 0 is one title, and the column count is the loop bound.
                nColerCount = dst.Tables("BR_ItemTitle").Columns.Count

                '-----------------------------------------------
                ' DBからのSELECTで結果をstringに整形
                '-----------------------------------------------
                strFNBuf(0) = String.Format("{0},", nSampleNo)
                ' Each value gets its trailing comma here, because the title loop appends data
                ' pieces without adding a separator of its own.
                strFNBuf(1) = String.Format("{0},", fncNullString(cr1.Fields("受付コード").Value, ""))
                ' IIf evaluates both branches, so fncNullDateS runs even when its result is
                ' discarded. The date is blanked when the field reads back as the text 0:00:00.
                strFNBuf(2) = String.Format("{0},", IIf(fncNullString(cr1.Fields("受付日付").Value, "") = "0:00:00", "", fncNullDateS(cr1.Fields("受付日付").Value, "yyyy/MM/dd", "")))
                strFNBuf(3) = String.Format("{0},", fncNullDataL(cr1.Fields("年産").Value, "0"))
                strFNBuf(4) = String.Format("{0},", fncNullDataL(cr1.Fields("ロットNo").Value, "0"))

                Dim objType1 As typMenuData

                ' The first menu entry with a matching code wins. If no entry matches, slot 5
                ' holds only its comma; the same holds for the other menu lookups below.
                For Each objType1 In MenuData1
                    ' The field is converted again for every entry compared, up to the first
                    ' match.
                    If objType1.lngCode = fncNullDataL(cr1.Fields("品位コード").Value, "0") Then
                        strFNBuf(5) = objType1.strMeisyou
                        Exit For
                    End If
                Next
                strFNBuf(5) += ","

                Dim objType2 As typMenuData2

                For Each objType2 In MenuData2
                    If objType2.lngCode = fncNullDataL(cr1.Fields("品種コード").Value, "0") Then
                        strFNBuf(6) = objType2.strMeisyou
                        Exit For
                    End If
                Next
                strFNBuf(6) += ","

                ' The array was just reallocated, so this slot is Nothing and += yields the
                ' formatted text alone. This gives the same result as the plain assignment used
                ' for type 2.
                strFNBuf(7) += String.Format("{0},", fncNullDateS(cr1.Fields("自由日付").Value, "yyyy/MM/dd", ""))
                ' The free decimal fields use {0}, so they print whatever digits the value has
                ' rather than a fixed number of decimals.
                strFNBuf(8) += String.Format("{0},", fncNullDataD(cr1.Fields("自由項目小数点１").Value, "0.0"))
                strFNBuf(9) += String.Format("{0},", fncNullDataD(cr1.Fields("自由項目小数点２").Value, "0.0"))

                Dim objType3 As typMenuData3

                For Each objType3 In MenuData3
                    If objType3.lngCode = fncNullDataL(cr1.Fields("自由項目１コード").Value, "0") Then
                        strFNBuf(10) = objType3.strMeisyou
                        Exit For
                    End If
                Next
                strFNBuf(10) += ","

                Dim objType4 As typMenuData4

                For Each objType4 In MenuData4
                    If objType4.lngCode = fncNullDataL(cr1.Fields("自由項目２コード").Value, "0") Then
                        strFNBuf(11) = objType4.strMeisyou
                        Exit For
                    End If
                Next
                strFNBuf(11) += ","

                Dim objType5 As typMenuData5

                For Each objType5 In MenuData5
                    If objType5.lngCode = fncNullDataL(cr1.Fields("自由項目３コード").Value, "0") Then
                        strFNBuf(12) = objType5.strMeisyou
                        Exit For
                    End If
                Next
                strFNBuf(12) += ","

                Dim objType6 As typMenuData6

                For Each objType6 In MenuData6
                    If objType6.lngCode = fncNullDataL(cr1.Fields("自由項目４コード").Value, "0") Then
                        strFNBuf(13) = objType6.strMeisyou
                        Exit For
                    End If
                Next
                strFNBuf(13) += ","

                ' Slots 14 to 22 come from 米鑑定 and 水分分布. Slots 23 and 24 below take the similarly
                ' named 受付番号 and 測定日付 from Main instead.
                strFNBuf(14) = String.Format("{0},", fncNullDataL(cr4.Fields("受付番号").Value, "0"))
                strFNBuf(15) = String.Format("{0},", fncNullDateS(cr4.Fields("測定日付").Value, "yyyy/MM/dd", ""))
                ' F1 rounds to one decimal and F2 to two: a 容積重 of 812.34 prints as 812.3, and a
                ' moisture mean of 14.563 as 14.56.
                strFNBuf(16) = String.Format("{0:F1},", fncNullDataD(cr4.Fields("容積重").Value, "0.0"))
                strFNBuf(17) = String.Format("{0:F2},", fncNullDataD(cr7.Fields("水分平均値").Value, "0.0"))
                strFNBuf(18) = String.Format("{0:F2},", fncNullDataD(cr7.Fields("水分標準偏差").Value, "0.0"))
                strFNBuf(19) = String.Format("{0},", fncNullString(cr4.Fields("型式").Value, ""))
                strFNBuf(20) = String.Format("{0},", fncNullString(cr4.Fields("機体番号").Value, ""))
                strFNBuf(21) = String.Format("{0},", fncNullDateS(cr4.Fields("精度確認日").Value, "yyyy/MM/dd", ""))
                strFNBuf(22) = String.Format("{0},", fncNullString(cr4.Fields("UUID").Value, "").Replace("-", ""))

                strFNBuf(23) = String.Format("{0},", fncNullString(cr1.Fields("受付番号").Value, ""))
                strFNBuf(24) = String.Format("{0},", fncNullDateS(cr1.Fields("測定日付").Value, "yyyy/MM/dd", ""))

                ' Slot 25 collects seven weight ratios in a fixed order: 整粒 and 着色粒, then four
                ' that depend on the flags below, then その他.
                strFNBuf(25) = String.Format("{0:F1},{1:F1},", fncNullDataD(Cr2.Fields("主整粒重比").Value, "0.0"), fncNullDataD(Cr2.Fields("主着色粒重比").Value, "0.0"))

                ' Per-ratio formatting applies only when the global blnKokuryuHyoujiKikaiHantei is
                ' set and 総平均回数 equals 3; otherwise all four ratios use one decimal. VB's And
                ' evaluates both sides, so the count is converted even when the flag is False.
                If blnKokuryuHyoujiKikaiHantei = True And fncNullDataL(cr1.Fields("総平均回数").Value, "0") = 3 Then
                    ' Example: 検査機フラグ = 12 sets bits 4 and 8, so 死米 and 胴割粒 print with no decimals
                    ' (2.6 becomes 3), while 砕粒 and 白未熟 keep one decimal.
                    lngSUM = fncNullDataL(cr1.Fields("検査機フラグ").Value, "0")

                    If (lngSUM And 4) <> 0 Then
                        strFNBuf(25) += String.Format("{0:F0},", fncNullDataD(Cr2.Fields("主死米重比").Value, "0.0"))
                    Else
                        strFNBuf(25) += String.Format("{0:F1},", fncNullDataD(Cr2.Fields("主死米重比").Value, "0.0"))
                    End If

                    If (lngSUM And 8) <> 0 Then
                        strFNBuf(25) += String.Format("{0:F0},", fncNullDataD(Cr2.Fields("主胴割粒重比").Value, "0.0"))
                    Else
                        strFNBuf(25) += String.Format("{0:F1},", fncNullDataD(Cr2.Fields("主胴割粒重比").Value, "0.0"))
                    End If

                    If (lngSUM And 16) <> 0 Then
                        strFNBuf(25) += String.Format("{0:F0},", fncNullDataD(Cr2.Fields("主砕粒重比").Value, "0.0"))
                    Else
                        strFNBuf(25) += String.Format("{0:F1},", fncNullDataD(Cr2.Fields("主砕粒重比").Value, "0.0"))
                    End If

                    If (lngSUM And 32) <> 0 Then
                        strFNBuf(25) += String.Format("{0:F0},", fncNullDataD(Cr2.Fields("主白未熟重比").Value, "0.0"))
                    Else
                        strFNBuf(25) += String.Format("{0:F1},", fncNullDataD(Cr2.Fields("主白未熟重比").Value, "0.0"))
                    End If
                Else
                    ' The four ratios at one decimal, in the same order as the flagged path, so
                    ' the slot's column order does not change.
                    strFNBuf(25) += String.Format("{0:F1},{1:F1},{2:F1},{3:F1},", fncNullDataD(Cr2.Fields("主死米重比").Value, "0.0"), fncNullDataD(Cr2.Fields("主胴割粒重比").Value, "0.0"), fncNullDataD(Cr2.Fields("主砕粒重比").Value, "0.0"), fncNullDataD(Cr2.Fields("主白未熟重比").Value, "0.0"))
                End If


                ' Appended after either path, which keeps slot 25 at seven comma-terminated
                ' values.
                strFNBuf(25) += String.Format("{0:F1},", fncNullDataD(Cr2.Fields("主その他重比").Value, "0.0"))

                ' Slots 26 and 27 repeat the seven 主 categories as particle ratios and as raw
                ' values, all at one decimal.
                strFNBuf(26) = String.Format("{0:F1},{1:F1},{2:F1},{3:F1},{4:F1},{5:F1},{6:F1},", fncNullDataD(Cr2.Fields("主整粒粒比").Value, "0.0"), fncNullDataD(Cr2.Fields("主着色粒粒比").Value, "0.0"), fncNullDataD(Cr2.Fields("主死米粒比").Value, "0.0"), fncNullDataD(Cr2.Fields("主胴割粒粒比").Value, "0.0"), fncNullDataD(Cr2.Fields("主砕粒粒比").Value, "0.0"), fncNullDataD(Cr2.Fields("主白未熟粒比").Value, "0.0"), fncNullDataD(Cr2.Fields("主その他粒比").Value, "0.0"))
                strFNBuf(27) = String.Format("{0:F1},{1:F1},{2:F1},{3:F1},{4:F1},{5:F1},{6:F1},", fncNullDataD(Cr2.Fields("主整粒").Value, "0.0"), fncNullDataD(Cr2.Fields("主着色粒").Value, "0.0"), fncNullDataD(Cr2.Fields("主死米").Value, "0.0"), fncNullDataD(Cr2.Fields("主胴割粒").Value, "0.0"), fncNullDataD(Cr2.Fields("主砕粒").Value, "0.0"), fncNullDataD(Cr2.Fields("主白未熟").Value, "0.0"), fncNullDataD(Cr2.Fields("主その他").Value, "0.0"))
                ' Slots 28 to 30 hold the six 中 categories as weight ratio, particle ratio and raw
                ' value.
                strFNBuf(28) = String.Format("{0:F1},{1:F1},{2:F1},{3:F1},{4:F1},{5:F1},", fncNullDataD(Cr2.Fields("中整粒重比").Value, "0.0"), fncNullDataD(Cr2.Fields("中未熟粒重比").Value, "0.0"), fncNullDataD(Cr2.Fields("中被害粒重比").Value, "0.0"), fncNullDataD(Cr2.Fields("中死米重比").Value, "0.0"), fncNullDataD(Cr2.Fields("中着色粒重比").Value, "0.0"), fncNullDataD(Cr2.Fields("中胴割粒重比").Value, "0.0"))
                strFNBuf(29) = String.Format("{0:F1},{1:F1},{2:F1},{3:F1},{4:F1},{5:F1},", fncNullDataD(Cr2.Fields("中整粒粒比").Value, "0.0"), fncNullDataD(Cr2.Fields("中未熟粒粒比").Value, "0.0"), fncNullDataD(Cr2.Fields("中被害粒粒比").Value, "0.0"), fncNullDataD(Cr2.Fields("中死米粒比").Value, "0.0"), fncNullDataD(Cr2.Fields("中着色粒粒比").Value, "0.0"), fncNullDataD(Cr2.Fields("中胴割粒粒比").Value, "0.0"))
                strFNBuf(30) = String.Format("{0:F1},{1:F1},{2:F1},{3:F1},{4:F1},{5:F1},", fncNullDataD(Cr2.Fields("中整粒").Value, "0.0"), fncNullDataD(Cr2.Fields("中未熟粒").Value, "0.0"), fncNullDataD(Cr2.Fields("中被害粒").Value, "0.0"), fncNullDataD(Cr2.Fields("中死米").Value, "0.0"), fncNullDataD(Cr2.Fields("中着色粒").Value, "0.0"), fncNullDataD(Cr2.Fields("中胴割粒").Value, "0.0"))
                ' Slots 31 to 33 hold thirteen detailed categories, in the same order in each
                ' slot, as weight ratio, particle ratio and raw value.
                strFNBuf(31) = String.Format("{0:F1},{1:F1},{2:F1},{3:F1},{4:F1},{5:F1},{6:F1},{7:F1},{8:F1},{9:F1},{10:F1},{11:F1},{12:F1},", fncNullDataD(Cr2.Fields("整粒重比").Value, "0.0"), fncNullDataD(Cr2.Fields("乳白粒重比").Value, "0.0"), fncNullDataD(Cr2.Fields("基部未熟粒重比").Value, "0.0"), fncNullDataD(Cr2.Fields("背腹白粒重比").Value, "0.0"), fncNullDataD(Cr2.Fields("青未熟粒重比").Value, "0.0"), fncNullDataD(Cr2.Fields("その他未熟粒重比").Value, "0.0"), fncNullDataD(Cr2.Fields("砕粒重比").Value, "0.0"), fncNullDataD(Cr2.Fields("その他被害粒重比").Value, "0.0"), fncNullDataD(Cr2.Fields("青死米重比").Value, "0.0"), fncNullDataD(Cr2.Fields("白死米重比").Value, "0.0"), fncNullDataD(Cr2.Fields("全面着色粒重比").Value, "0.0"), fncNullDataD(Cr2.Fields("部分着色粒重比").Value, "0.0"), fncNullDataD(Cr2.Fields("胴割粒重比").Value, "0.0"))
                strFNBuf(32) = String.Format("{0:F1},{1:F1},{2:F1},{3:F1},{4:F1},{5:F1},{6:F1},{7:F1},{8:F1},{9:F1},{10:F1},{11:F1},{12:F1},", fncNullDataD(Cr2.Fields("整粒粒比").Value, "0.0"), fncNullDataD(Cr2.Fields("乳白粒粒比").Value, "0.0"), fncNullDataD(Cr2.Fields("基部未熟粒粒比").Value, "0.0"), fncNullDataD(Cr2.Fields("背腹白粒粒比").Value, "0.0"), fncNullDataD(Cr2.Fields("青未熟粒粒比").Value, "0.0"), fncNullDataD(Cr2.Fields("その他未熟粒粒比").Value, "0.0"), fncNullDataD(Cr2.Fields("砕粒粒比").Value, "0.0"), fncNullDataD(Cr2.Fields("その他被害粒粒比").Value, "0.0"), fncNullDataD(Cr2.Fields("青死米粒比").Value, "0.0"), fncNullDataD(Cr2.Fields("白死米粒比").Value, "0.0"), fncNullDataD(Cr2.Fields("全面着色粒粒比").Value, "0.0"), fncNullDataD(Cr2.Fields("部分着色粒粒比").Value, "0.0"), fncNullDataD(Cr2.Fields("胴割粒粒比").Value, "0.0"))
                strFNBuf(33) = String.Format("{0:F1},{1:F1},{2:F1},{3:F1},{4:F1},{5:F1},{6:F1},{7:F1},{8:F1},{9:F1},{10:F1},{11:F1},{12:F1},", fncNullDataD(Cr2.Fields("整粒").Value, "0.0"), fncNullDataD(Cr2.Fields("乳白粒").Value, "0.0"), fncNullDataD(Cr2.Fields("基部未熟粒").Value, "0.0"), fncNullDataD(Cr2.Fields("背腹白粒").Value, "0.0"), fncNullDataD(Cr2.Fields("青未熟粒").Value, "0.0"), fncNullDataD(Cr2.Fields("その他未熟粒").Value, "0.0"), fncNullDataD(Cr2.Fields("砕粒").Value, "0.0"), fncNullDataD(Cr2.Fields("その他被害粒").Value, "0.0"), fncNullDataD(Cr2.Fields("青死米").Value, "0.0"), fncNullDataD(Cr2.Fields("白死米").Value, "0.0"), fncNullDataD(Cr2.Fields("全面着色粒").Value, "0.0"), fncNullDataD(Cr2.Fields("部分着色粒").Value, "0.0"), fncNullDataD(Cr2.Fields("胴割粒").Value, "0.0"))

                ' Slots 34 to 37 use the order length, width, thickness, whiteness, which differs
                ' from the SELECT's column order. Fields are fetched by name, so the query order
                ' does not matter.
                strFNBuf(34) = String.Format("{0:F2},{1:F2},{2:F2},{3:F2},", fncNullDataD(Cr5.Fields("長さ平均値").Value, "0.0"), fncNullDataD(Cr5.Fields("幅平均値").Value, "0.0"), fncNullDataD(Cr5.Fields("厚み平均値").Value, "0.0"), fncNullDataD(Cr5.Fields("白度平均値").Value, "0.0"))
                strFNBuf(35) = String.Format("{0:F2},{1:F2},{2:F2},{3:F2},", fncNullDataD(Cr5.Fields("長さ標準偏差").Value, "0.0"), fncNullDataD(Cr5.Fields("幅標準偏差").Value, "0.0"), fncNullDataD(Cr5.Fields("厚み標準偏差").Value, "0.0"), fncNullDataD(Cr5.Fields("白度標準偏差").Value, "0.0"))
                ' cr6 supplies the same four statistics, restricted to the 整粒 tables.
                strFNBuf(36) = String.Format("{0:F2},{1:F2},{2:F2},{3:F2},", fncNullDataD(cr6.Fields("長さ平均値").Value, "0.0"), fncNullDataD(cr6.Fields("幅平均値").Value, "0.0"), fncNullDataD(cr6.Fields("厚み平均値").Value, "0.0"), fncNullDataD(cr6.Fields("白度平均値").Value, "0.0"))
                strFNBuf(37) = String.Format("{0:F2},{1:F2},{2:F2},{3:F2},", fncNullDataD(cr6.Fields("長さ標準偏差").Value, "0.0"), fncNullDataD(cr6.Fields("幅標準偏差").Value, "0.0"), fncNullDataD(cr6.Fields("厚み標準偏差").Value, "0.0"), fncNullDataD(cr6.Fields("白度標準偏差").Value, "0.0"))
                strFNBuf(38) = String.Format("{0},", fncNullDataL(cr1.Fields("測定粒数").Value, "0"))
                ' Flag fields become 有 when the field equals True and 無 otherwise.
                strFNBuf(39) = String.Format("{0},", IIf(cr1.Fields("胴割測定有無").Value = True, "有", "無"))
                strFNBuf(40) = String.Format("{0},", IIf(cr1.Fields("特徴量有無").Value = True, "有", "無"))
                strFNBuf(41) = String.Format("{0},", fncNullDataL(cr1.Fields("検量線番号").Value, "0"))
                strFNBuf(42) = String.Format("{0},", fncNullString(cr1.Fields("型式").Value, ""))
                strFNBuf(43) = String.Format("{0},", fncNullDataL(cr1.Fields("機体番号").Value, "0"))
                strFNBuf(44) = String.Format("{0},", fncNullDateS(cr1.Fields("精度確認日").Value, "yyyy/MM/dd", ""))

                '***********************************'
                '機体番号の下９桁をとって機番とする
                '***********************************'
                Dim lngKItaiNo As Long
                ' Read as a Long so that ToString yields plain digits for the zero padding below.
                lngKItaiNo = fncNullDataL(cr1.Fields("機体番号").Value, "0")
                ' The ID is 32 characters: nine literal zeros, then the last nine digits of 機体番号
                ' padded with zeros, then the measurement date as yyMMddHHmmss (12 characters)
                ' left-padded with zeros to 14. A machine number of 1234567890 contributes
                ' "234567890", and 4521 contributes "000004521". An empty date string yields
                ' fourteen zeros.
                strFNBuf(45) = "000000000" & Microsoft.VisualBasic.Right("000000000" & lngKItaiNo.ToString, 9) & Microsoft.VisualBasic.Right("00000000000000" & fncNullDateS(cr1.Fields("測定日付").Value, "yyMMddHHmmss", ""), 14) & ","
                ' Slots 46 and 47 hold the total and current averaging counts. The same 総平均回数 also
                ' gates the flag-based formatting of slot 25.
                strFNBuf(46) = String.Format("{0},", fncNullDataL(cr1.Fields("総平均回数").Value, "0"))
                strFNBuf(47) = String.Format("{0},", fncNullDataL(cr1.Fields("現平均回数").Value, "0"))

                ' Codes 1 and 2 map to fixed judgement texts; 0 and any other code give an empty
                ' slot. Slots 48 and 49 get no trailing comma here, unlike the others.
                Select Case fncNullDataL(cr4.Fields("異種穀粒").Value, "0")
                    Case 0
                        strFNBuf(48) = String.Empty
                    Case 1
                        strFNBuf(48) = "基準値以下"
                    Case 2
                        strFNBuf(48) = "基準値超過"
                    Case Else
                        strFNBuf(48) = String.Empty
                End Select

                ' Same mapping as for 異種穀粒, applied to the 異物 code for slot 49.
                Select Case fncNullDataL(cr4.Fields("異物").Value, "0")
                    Case 0
                        strFNBuf(49) = String.Empty
                    Case 1
                        strFNBuf(49) = "基準値以下"
                    Case 2
                        strFNBuf(49) = "基準値超過"
                    Case Else
                        strFNBuf(49) = String.Empty
                End Select

                ' Slots 50 to 57 come from 食味判定. 食味値 and the other taste values use {0}, so their
                ' number of decimals is not fixed.
                strFNBuf(50) = String.Format("{0},", fncNullDataL(cr3.Fields("食味測定受付番号").Value, "0"))
                strFNBuf(51) = String.Format("{0},", fncNullDateS(cr3.Fields("食味値測定日").Value, "yyyy/MM/dd", ""))
                strFNBuf(52) = String.Format("{0},", fncNullDataD(cr3.Fields("食味値").Value, "0.0"))
                strFNBuf(53) = String.Format("{0},", fncNullDataD(cr3.Fields("タンパク質").Value, "0.0"))
                strFNBuf(54) = String.Format("{0},", fncNullDataD(cr3.Fields("水分").Value, "0.0"))
                strFNBuf(55) = String.Format("{0},", fncNullDataD(cr3.Fields("アミロース").Value, "0.0"))
                strFNBuf(56) = String.Format("{0},", fncNullDataD(cr3.Fields("脂肪酸度").Value, "0.0"))
                strFNBuf(57) = String.Format("{0},", fncNullString(cr3.Fields("DWA区分").Value, ""))
                ' Slots 58 to 60 close the array with memo, soft number and maker. Slot 59 is the
                ' soft number as stored in Main, not the nSoftNo argument.
                strFNBuf(58) = String.Format("{0},", fncNullString(cr1.Fields("メモ").Value, ""))
                strFNBuf(59) = String.Format("{0},", fncNullString(cr1.Fields("ソフトNo").Value, ""))
                strFNBuf(60) = String.Format("{0},", fncNullString(cr1.Fields("メーカー").Value, ""))

                '----------------------------------------------
                'タイトル行
                '----------------------------------------------
                For i = 0 To nColerCount - 1
                    ' Titles are consumed left to right, and the first empty title ends the loop,
                    ' so any titles after a gap are not exported.
                    If dst.Tables("BR_ItemTitle").Rows(0).Item(i) = String.Empty Then Exit For
                    ' createCSVRow_genmai is called once with 1 for header text and once with 2
                    ' for data text, each time with the whole slot array. The header side gets a
                    ' comma appended here, so the finished header line ends with a comma.
                    strHeders += createCSVRow_genmai(CStr(dst.Tables("BR_ItemTitle").Rows(0).Item(i)), 1, strFNBuf) & ","
                    ' No separator is added on the data side; the slot texts built above already
                    ' end in commas where needed.
                    strData += createCSVRow_genmai(CStr(dst.Tables("BR_ItemTitle").Rows(0).Item(i)), 2, strFNBuf)
                Next

                ' Recordsets are closed before the file is opened, so a file error after this
                ' point leaves only the writer to release.
                cr1.Close()
                Cr2.Close()
                cr3.Close()
                cr4.Close()
                cr5.Close()
                cr6.Close()
                cr7.Close()

                Dim objWriter As StreamWriter

                '----------------------------------------------
                'fileオープン（Write専用)
                '----------------------------------------------
                objWriter = New StreamWriter(String.Format("{0}\B{1:000000}_{2}.CSV", MeasureDateCSVSaveFolder, nSampleNo, dtMeasure.ToString("yyyyMMdd")), False, System.Text.Encoding.GetEncoding("shift_jis"))
                ' Remembered so the Catch can close the file if writing fails.
                objOpenWriter = objWriter

                ' The file holds exactly two lines: the header, then the single data row.
                objWriter.WriteLine(strHeders)
                objWriter.WriteLine(strData)
                ' Closing flushes both lines to disk. objOpenWriter still points at this writer,
                ' and a second Close on it in the Catch has no further effect.
                objWriter.Close()

            End If

            ' Type 2 mirrors type 1 with the TDW_ tables, the mCn2 connection, WData.mdb for
            ' titles and createCSVRow_hakumai, but uses a 54-slot layout with different fields.
            If nKomeType = 2 Then
                '----2008.06.09追加

                strDB = "TDW_"

                sql = String.Format("SELECT * FROM {0}Main WHERE ソフトNo={1} AND サンプルNo={2};", strDB, nSoftNo, nSampleNo)
                ' The seven recordsets are opened in the same roles as in type 1, and the
                ' 重比/粒比/粒測定値 join again yields one combined row.
                cr1.Open(sql, mCn2, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockPessimistic, CommandTypeEnum.adCmdText)

                sql = String.Format("SELECT * FROM {0}重比測定値, {0}粒比測定値, {0}粒測定値 WHERE {0}重比測定値.ソフトNo={1} AND {0}重比測定値.サンプルNo={2} AND {0}粒比測定値.ソフトNo={1} AND {0}粒比測定値.サンプルNo={2} AND {0}粒測定値.ソフトNo={1} " &
                                  "  AND {0}粒測定値.サンプルNo={2} ;   ", strDB, nSoftNo, nSampleNo)
                Cr2.Open(sql, mCn2, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockPessimistic, CommandTypeEnum.adCmdText)

                sql = String.Format("SELECT * FROM {0}食味判定 WHERE ソフトNo={1} AND サンプルNo={2};", strDB, nSoftNo, nSampleNo)
                cr3.Open(sql, mCn2, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockPessimistic, CommandTypeEnum.adCmdText)

                sql = String.Format("SELECT * FROM {0}米鑑定 WHERE ソフトNo={1} AND サンプルNo={2};", strDB, nSoftNo, nSampleNo)
                cr4.Open(sql, mCn2, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockPessimistic, CommandTypeEnum.adCmdText)

                sql = String.Format("SELECT 厚み平均値, 厚み標準偏差, 長さ平均値, 長さ標準偏差, 白度平均値, 白度標準偏差, 幅平均値, 幅標準偏差 FROM {0}厚み分布, {0}長さ分布, {0}白度分布, {0}幅分布 WHERE {0}厚み分布.ソフトNo={1} AND {0}厚み分布.サンプルNo={2} " &
                                    "AND {0}長さ分布.ソフトNo={1} AND {0}長さ分布.サンプルNo={2} AND {0}白度分布.ソフトNo={1} AND {0}白度分布.サンプルNo={2} AND {0}幅分布.ソフトNo={1}   AND {0}幅分布.サンプルNo={2} ;   ", strDB, nSoftNo, nSampleNo)
                cr5.Open(sql, mCn2, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockPessimistic, CommandTypeEnum.adCmdText)

                sql = String.Format("SELECT 厚み平均値, 厚み標準偏差, 長さ平均値, 長さ標準偏差, 白度平均値, 白度標準偏差, 幅平均値, 幅標準偏差 FROM {0}整粒厚み分布, {0}整粒長さ分布, {0}整粒白度分布, {0}整粒幅分布 WHERE {0}整粒厚み分布.ソフトNo={1} " &
                                    "AND {0}整粒厚み分布.サンプルNo={2} AND {0}整粒長さ分布.ソフトNo={1} AND {0}整粒長さ分布.サンプルNo={2} AND {0}整粒白度分布.ソフトNo={1} AND {0}整粒白度分布.サンプルNo={2} AND {0}整粒幅分布.ソフトNo={1} " &
                                    "AND {0}整粒幅分布.サンプルNo={2} ;   ", strDB, nSoftNo, nSampleNo)
                cr6.Open(sql, mCn2, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockPessimistic, CommandTypeEnum.adCmdText)

                sql = String.Format("SELECT 水分平均値, 水分標準偏差 FROM [{0}水分分布] WHERE ソフトNo={1} AND サンプルNo={2};", strDB, nSoftNo, nSampleNo)
                cr7.Open(sql, mCn2, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockPessimistic, CommandTypeEnum.adCmdText)

                Dim Cn As New OleDbConnection
                ' Titles come from WData.mdb in the same filePath5 folder, through a connection
                ' local to this branch.
                Cn.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0; Data source=" & filePath5 & "WData.mdb;"

                ' Only 項目1 to 項目54 are selected, the same count as slots 0 to 53 filled below.
                sql = "SELECT [項目1], [項目2], [項目3], [項目4], [項目5], [項目6], [項目7], [項目8], [項目9], [項目10]," &
                      "[項目11],[項目12],[項目13],[項目14],[項目15],[項目16],[項目17],[項目18],[項目19],[項目20]," &
                      "[項目21],[項目22],[項目23],[項目24],[項目25],[項目26],[項目27],[項目28],[項目29],[項目30]," &
                      "[項目31],[項目32],[項目33],[項目34],[項目35],[項目36],[項目37],[項目38],[項目39],[項目40]," &
                      "[項目41],[項目42],[項目43],[項目44],[項目45],[項目46],[項目47],[項目48],[項目49],[項目50]," &
                      "[項目51],[項目52],[項目53],[項目54] " &
                      " FROM TDW_検索 WHERE (((TDW_検索.[ID])=3));"
                ' Stored as WR_ItemTitle in the same DataSet; the same early False return applies.
                If Read_DSTable("WR_ItemTitle", dst, Cn, sql) = False Then Return False

                'タイトル行がデータなしの場合、[ID]=1のレコードを取得しTABLEにセットする
                If dst.Tables("WR_ItemTitle").Rows.Count = 0 Then
                    bResult = False
                Else
                    If dst.Tables("WR_ItemTitle").Rows(0).Item(0) Is DBNull.Value Then
                        bResult = False
                    End If
                End If

                If bResult = False Then
                    'タイトル行データが存在しない場合
                    dst.Tables("WR_ItemTitle").Clear()

                    sql = "SELECT [項目1], [項目2], [項目3], [項目4], [項目5], [項目6], [項目7], [項目8], [項目9], [項目10]," &
                          "[項目11],[項目12],[項目13],[項目14],[項目15],[項目16],[項目17],[項目18],[項目19],[項目20]," &
                          "[項目21],[項目22],[項目23],[項目24],[項目25],[項目26],[項目27],[項目28],[項目29],[項目30]," &
                          "[項目31],[項目32],[項目33],[項目34],[項目35],[項目36],[項目37],[項目38],[項目39],[項目40]," &
                          "[項目41],[項目42],[項目43],[項目44],[項目45],[項目46],[項目47],[項目48],[項目49],[項目50]," &
                          "[項目51],[項目52],[項目53],[項目54] " &
                           " FROM TDW_検索 WHERE (((TDW_検索.[ID])=1));"

                    ' Same fallback to row ID 1 as in type 1.
                    If Read_DSTable("WR_ItemTitle", dst, Cn, sql) = False Then Return False
                End If

                ' Loop bound for the type 2 title columns.
                nColerCount = dst.Tables("WR_ItemTitle").Columns.Count

                '-----------------------------------------------
                ' DBからのSELECTで結果をstringに整形
                '-----------------------------------------------

                strFNBuf(0) = String.Format("{0},", nSampleNo)
                strFNBuf(1) = String.Format("{0},", fncNullString(cr1.Fields("受付コード").Value, ""))
                strFNBuf(2) = String.Format("{0},", IIf(fncNullString(cr1.Fields("受付日付").Value, "") = "0:00:00", "", fncNullDateS(cr1.Fields("受付日付").Value, "yyyy/MM/dd", "")))
                strFNBuf(3) = String.Format("{0},", fncNullDataL(cr1.Fields("年産").Value, "0"))
                strFNBuf(4) = String.Format("{0},", fncNullDataL(cr1.Fields("ロットNo").Value, "0"))

                Dim objType1 As typMenuData

                For Each objType1 In MenuData1
                    If objType1.lngCode = fncNullDataL(cr1.Fields("品位コード").Value, "0") Then
                        strFNBuf(5) = objType1.strMeisyou
                        Exit For
                    End If
                Next
                strFNBuf(5) += ","

                Dim objType2 As typMenuData2

                For Each objType2 In MenuData2
                    If objType2.lngCode = fncNullDataL(cr1.Fields("品種コード").Value, "0") Then
                        strFNBuf(6) = objType2.strMeisyou
                        Exit For
                    End If
                Next
                strFNBuf(6) += ","

                ' Unlike type 1, slots 7 to 9 are assigned directly. The result is the same
                ' because the array is fresh.
                strFNBuf(7) = String.Format("{0},", fncNullDateS(cr1.Fields("自由日付").Value, "yyyy/MM/dd", ""))
                strFNBuf(8) = String.Format("{0},", fncNullDataD(cr1.Fields("自由項目小数点１").Value, "0.0"))
                strFNBuf(9) = String.Format("{0},", fncNullDataD(cr1.Fields("自由項目小数点２").Value, "0.0"))

                Dim objType3 As typMenuData3

                For Each objType3 In MenuData3
                    If objType3.lngCode = fncNullDataL(cr1.Fields("自由項目１コード").Value, "0") Then
                        strFNBuf(10) = objType3.strMeisyou
                        Exit For
                    End If
                Next
                strFNBuf(10) += ","

                Dim objType4 As typMenuData4

                For Each objType4 In MenuData4
                    If objType4.lngCode = fncNullDataL(cr1.Fields("自由項目２コード").Value, "0") Then
                        strFNBuf(11) = objType4.strMeisyou
                        Exit For
                    End If
                Next
                strFNBuf(11) += ","

                Dim objType5 As typMenuData5

                For Each objType5 In MenuData5
                    If objType5.lngCode = fncNullDataL(cr1.Fields("自由項目３コード").Value, "0") Then
                        strFNBuf(12) = objType5.strMeisyou
                        Exit For
                    End If
                Next
                strFNBuf(12) += ","

                Dim objType6 As typMenuData6

                For Each objType6 In MenuData6
                    If objType6.lngCode = fncNullDataL(cr1.Fields("自由項目４コード").Value, "0") Then
                        strFNBuf(13) = objType6.strMeisyou
                        Exit For
                    End If
                Next
                strFNBuf(13) += ","

                ' Slots 14 to 24 match type 1 in content and order.
                strFNBuf(14) = String.Format("{0},", fncNullDataL(cr4.Fields("受付番号").Value, "0"))
                strFNBuf(15) = String.Format("{0},", fncNullDateS(cr4.Fields("測定日付").Value, "yyyy/MM/dd", ""))
                strFNBuf(16) = String.Format("{0:F1},", fncNullDataD(cr4.Fields("容積重").Value, "0.0"))
                strFNBuf(17) = String.Format("{0:F2},", fncNullDataD(cr7.Fields("水分平均値").Value, "0.0"))
                strFNBuf(18) = String.Format("{0:F2},", fncNullDataD(cr7.Fields("水分標準偏差").Value, "0.0"))
                strFNBuf(19) = String.Format("{0},", fncNullString(cr4.Fields("型式").Value, ""))
                strFNBuf(20) = String.Format("{0},", fncNullString(cr4.Fields("機体番号").Value, ""))
                strFNBuf(21) = String.Format("{0},", fncNullDateS(cr4.Fields("精度確認日").Value, "yyyy/MM/dd", ""))
                strFNBuf(22) = String.Format("{0},", fncNullString(cr4.Fields("UUID").Value, "").Replace("-", ""))

                strFNBuf(23) = String.Format("{0},", fncNullString(cr1.Fields("受付番号").Value, ""))
                strFNBuf(24) = String.Format("{0},", fncNullDateS(cr1.Fields("測定日付").Value, "yyyy/MM/dd", ""))
                ' Slots 25 to 27 hold six 中 categories, 完全粒 through 異種異物, as weight ratio,
                ' particle ratio and raw value. This type has no flag-based formatting.
                strFNBuf(25) = String.Format("{0:F1},{1:F1},{2:F1},{3:F1},{4:F1},{5:F1},", fncNullDataD(Cr2.Fields("中完全粒重比").Value, "0.0"), fncNullDataD(Cr2.Fields("中着色粒重比").Value, "0.0"), fncNullDataD(Cr2.Fields("中被害粒重比").Value, "0.0"), fncNullDataD(Cr2.Fields("中砕粒重比").Value, "0.0"), fncNullDataD(Cr2.Fields("中粉状質粒重比").Value, "0.0"), fncNullDataD(Cr2.Fields("中異種異物重比").Value, "0.0"))
                strFNBuf(26) = String.Format("{0:F1},{1:F1},{2:F1},{3:F1},{4:F1},{5:F1},", fncNullDataD(Cr2.Fields("中完全粒粒比").Value, "0.0"), fncNullDataD(Cr2.Fields("中着色粒粒比").Value, "0.0"), fncNullDataD(Cr2.Fields("中被害粒粒比").Value, "0.0"), fncNullDataD(Cr2.Fields("中砕粒粒比").Value, "0.0"), fncNullDataD(Cr2.Fields("中粉状質粒粒比").Value, "0.0"), fncNullDataD(Cr2.Fields("中異種異物粒比").Value, "0.0"))
                strFNBuf(27) = String.Format("{0:F1},{1:F1},{2:F1},{3:F1},{4:F1},{5:F1},", fncNullDataD(Cr2.Fields("中完全粒").Value, "0.0"), fncNullDataD(Cr2.Fields("中着色粒").Value, "0.0"), fncNullDataD(Cr2.Fields("中被害粒").Value, "0.0"), fncNullDataD(Cr2.Fields("中砕粒").Value, "0.0"), fncNullDataD(Cr2.Fields("中粉状質粒").Value, "0.0"), fncNullDataD(Cr2.Fields("中異種異物").Value, "0.0"))
                ' Slots 28 to 30 hold twelve detailed categories, in identical order across the
                ' three slots.
                strFNBuf(28) = String.Format("{0:F1},{1:F1},{2:F1},{3:F1},{4:F1},{5:F1},{6:F1},{7:F1},{8:F1},{9:F1},{10:F1},{11:F1},", fncNullDataD(Cr2.Fields("完全粒重比").Value, "0.0"), fncNullDataD(Cr2.Fields("胴割粒重比").Value, "0.0"), fncNullDataD(Cr2.Fields("全面着色粒重比").Value, "0.0"), fncNullDataD(Cr2.Fields("部分着色粒重比").Value, "0.0"), fncNullDataD(Cr2.Fields("損傷粒重比").Value, "0.0"), fncNullDataD(Cr2.Fields("その他被害粒重比").Value, "0.0"), fncNullDataD(Cr2.Fields("砕粒重比").Value, "0.0"), fncNullDataD(Cr2.Fields("全粉状質粒重比").Value, "0.0"), fncNullDataD(Cr2.Fields("半粉状質粒重比").Value, "0.0"), fncNullDataD(Cr2.Fields("背腹白粒重比").Value, "0.0"), fncNullDataD(Cr2.Fields("異種重比").Value, "0.0"), fncNullDataD(Cr2.Fields("異物重比").Value, "0.0"))
                strFNBuf(29) = String.Format("{0:F1},{1:F1},{2:F1},{3:F1},{4:F1},{5:F1},{6:F1},{7:F1},{8:F1},{9:F1},{10:F1},{11:F1},", fncNullDataD(Cr2.Fields("完全粒粒比").Value, "0.0"), fncNullDataD(Cr2.Fields("胴割粒粒比").Value, "0.0"), fncNullDataD(Cr2.Fields("全面着色粒粒比").Value, "0.0"), fncNullDataD(Cr2.Fields("部分着色粒粒比").Value, "0.0"), fncNullDataD(Cr2.Fields("損傷粒粒比").Value, "0.0"), fncNullDataD(Cr2.Fields("その他被害粒粒比").Value, "0.0"), fncNullDataD(Cr2.Fields("砕粒粒比").Value, "0.0"), fncNullDataD(Cr2.Fields("全粉状質粒粒比").Value, "0.0"), fncNullDataD(Cr2.Fields("半粉状質粒粒比").Value, "0.0"), fncNullDataD(Cr2.Fields("背腹白粒粒比").Value, "0.0"), fncNullDataD(Cr2.Fields("異種粒比").Value, "0.0"), fncNullDataD(Cr2.Fields("異物粒比").Value, "0.0"))
                strFNBuf(30) = String.Format("{0:F1},{1:F1},{2:F1},{3:F1},{4:F1},{5:F1},{6:F1},{7:F1},{8:F1},{9:F1},{10:F1},{11:F1},", fncNullDataD(Cr2.Fields("完全粒").Value, "0.0"), fncNullDataD(Cr2.Fields("胴割粒").Value, "0.0"), fncNullDataD(Cr2.Fields("全面着色粒").Value, "0.0"), fncNullDataD(Cr2.Fields("部分着色粒").Value, "0.0"), fncNullDataD(Cr2.Fields("損傷粒").Value, "0.0"), fncNullDataD(Cr2.Fields("その他被害粒").Value, "0.0"), fncNullDataD(Cr2.Fields("砕粒").Value, "0.0"), fncNullDataD(Cr2.Fields("全粉状質粒").Value, "0.0"), fncNullDataD(Cr2.Fields("半粉状質粒").Value, "0.0"), fncNullDataD(Cr2.Fields("背腹白粒").Value, "0.0"), fncNullDataD(Cr2.Fields("異種").Value, "0.0"), fncNullDataD(Cr2.Fields("異物").Value, "0.0"))
                ' Slots 31 to 34 carry the shape statistics, which sit in slots 34 to 37 for type
                ' 1.
                strFNBuf(31) = String.Format("{0:F2},{1:F2},{2:F2},{3:F2},", fncNullDataD(Cr5.Fields("長さ平均値").Value, "0.0"), fncNullDataD(Cr5.Fields("幅平均値").Value, "0.0"), fncNullDataD(Cr5.Fields("厚み平均値").Value, "0.0"), fncNullDataD(Cr5.Fields("白度平均値").Value, "0.0"))
                strFNBuf(32) = String.Format("{0:F2},{1:F2},{2:F2},{3:F2},", fncNullDataD(Cr5.Fields("長さ標準偏差").Value, "0.0"), fncNullDataD(Cr5.Fields("幅標準偏差").Value, "0.0"), fncNullDataD(Cr5.Fields("厚み標準偏差").Value, "0.0"), fncNullDataD(Cr5.Fields("白度標準偏差").Value, "0.0"))
                strFNBuf(33) = String.Format("{0:F2},{1:F2},{2:F2},{3:F2},", fncNullDataD(cr6.Fields("長さ平均値").Value, "0.0"), fncNullDataD(cr6.Fields("幅平均値").Value, "0.0"), fncNullDataD(cr6.Fields("厚み平均値").Value, "0.0"), fncNullDataD(cr6.Fields("白度平均値").Value, "0.0"))
                strFNBuf(34) = String.Format("{0:F2},{1:F2},{2:F2},{3:F2},", fncNullDataD(cr6.Fields("長さ標準偏差").Value, "0.0"), fncNullDataD(cr6.Fields("幅標準偏差").Value, "0.0"), fncNullDataD(cr6.Fields("厚み標準偏差").Value, "0.0"), fncNullDataD(cr6.Fields("白度標準偏差").Value, "0.0"))
                ' Type 2 has no 胴割測定有無 slot, so 特徴量有無 follows 測定粒数 directly.
                strFNBuf(35) = String.Format("{0},", fncNullDataL(cr1.Fields("測定粒数").Value, "0"))
                strFNBuf(36) = String.Format("{0},", IIf(cr1.Fields("特徴量有無").Value = True, "有", "無"))
                strFNBuf(37) = String.Format("{0},", fncNullDataL(cr1.Fields("検量線番号").Value, "0"))
                strFNBuf(38) = String.Format("{0},", fncNullString(cr1.Fields("型式").Value, ""))
                strFNBuf(39) = String.Format("{0},", fncNullDataL(cr1.Fields("機体番号").Value, "0"))
                strFNBuf(40) = String.Format("{0},", fncNullDateS(cr1.Fields("精度確認日").Value, "yyyy/MM/dd", ""))

                '***********************************'
                '機体番号の下９桁をとって機番とする
                '***********************************'
                Dim lngKItaiNo As Long
                lngKItaiNo = fncNullDataL(cr1.Fields("機体番号").Value, "0")

                ' Same 32-character ID as type 1's slot 45, here in slot 41.
                strFNBuf(41) = "000000000" & Microsoft.VisualBasic.Right("000000000" & lngKItaiNo.ToString, 9) & Microsoft.VisualBasic.Right("00000000000000" & fncNullDateS(cr1.Fields("測定日付").Value, "yyMMddHHmmss", ""), 14) & ","

                strFNBuf(42) = String.Format("{0},", fncNullDataL(cr1.Fields("総平均回数").Value, "0"))
                strFNBuf(43) = String.Format("{0},", fncNullDataL(cr1.Fields("現平均回数").Value, "0"))
                ' Slots 44 to 50 come from 食味判定. This layout has no 脂肪酸度 slot and no 異種穀粒 or 異物
                ' slots.
                strFNBuf(44) = String.Format("{0},", fncNullDataL(cr3.Fields("食味測定受付番号").Value, "0"))
                strFNBuf(45) = String.Format("{0},", fncNullDateS(cr3.Fields("食味値測定日").Value, "yyyy/MM/dd", ""))
                strFNBuf(46) = String.Format("{0},", fncNullDataD(cr3.Fields("食味値").Value, "0.0"))
                strFNBuf(47) = String.Format("{0},", fncNullDataD(cr3.Fields("タンパク質").Value, "0.0"))
                strFNBuf(48) = String.Format("{0},", fncNullDataD(cr3.Fields("水分").Value, "0.0"))
                strFNBuf(49) = String.Format("{0},", fncNullDataD(cr3.Fields("アミロース").Value, "0.0"))
                strFNBuf(50) = String.Format("{0},", fncNullString(cr3.Fields("DWA区分").Value, ""))
                strFNBuf(51) = String.Format("{0},", fncNullString(cr1.Fields("メモ").Value, ""))
                strFNBuf(52) = String.Format("{0},", fncNullString(cr1.Fields("ソフトNo").Value, ""))
                strFNBuf(53) = String.Format("{0},", fncNullString(cr1.Fields("メーカー").Value, ""))

                '----------------------------------------------
                'タイトル行
                '----------------------------------------------
                For i = 0 To nColerCount - 1
                    ' Same loop as type 1, run against WR_ItemTitle and stopping at the first
                    ' empty title.
                    If dst.Tables("WR_ItemTitle").Rows(0).Item(i) = String.Empty Then Exit For
                    ' createCSVRow_hakumai takes the same arguments as the type 1 builder: a
                    ' title, 1 or 2, and the slot array.
                    strHeders += createCSVRow_hakumai(CStr(dst.Tables("WR_ItemTitle").Rows(0).Item(i)), 1, strFNBuf) & ","
                    strData += createCSVRow_hakumai(CStr(dst.Tables("WR_ItemTitle").Rows(0).Item(i)), 2, strFNBuf)
                Next

                ' All seven recordsets were opened in this branch, so all seven are closed.
                cr1.Close()
                Cr2.Close()
                cr3.Close()
                cr4.Close()
                cr5.Close()
                cr6.Close()
                cr7.Close()

                ' Same naming and overwrite rule as type 1 with the prefix W; sample 42 gives
                ' W000042_ plus the date digits.
                Dim objWriter As StreamWriter

                '----------------------------------------------
                'fileオープン（Write専用)
                '----------------------------------------------
                objWriter = New StreamWriter(String.Format("{0}\W{1:000000}_{2}.CSV", MeasureDateCSVSaveFolder, nSampleNo, dtMeasure.ToString("yyyyMMdd")), False, System.Text.Encoding.GetEncoding("shift_jis"))
                objOpenWriter = objWriter

                objWriter.WriteLine(strHeders)
                objWriter.WriteLine(strData)
                objWriter.Close()

            End If

            ' Type 3 reads five recordsets through mCn6 and writes a fixed header and data row
            ' directly, so no title database or slot array is involved. cr4 and cr7 stay unopened.
            If nKomeType = 3 Then

                strDB = "TDJ_"

                sql = String.Format("SELECT * FROM {0}Main WHERE ソフトNo={1} AND サンプルNo={2};", strDB, nSoftNo, nSampleNo)
                cr1.Open(sql, mCn6, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockPessimistic, CommandTypeEnum.adCmdText)

                sql = String.Format("SELECT * FROM {0}重比測定値, {0}粒比測定値, {0}粒測定値 WHERE {0}重比測定値.ソフトNo={1} AND {0}重比測定値.サンプルNo={2} AND {0}粒比測定値.ソフトNo={1} AND {0}粒比測定値.サンプルNo={2} AND {0}粒測定値.ソフトNo={1} " &
                                  "  AND {0}粒測定値.サンプルNo={2} ;   ", strDB, nSoftNo, nSampleNo)
                Cr2.Open(sql, mCn6, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockPessimistic, CommandTypeEnum.adCmdText)

                sql = String.Format("SELECT * FROM {0}食味判定 WHERE ソフトNo={1} AND サンプルNo={2};", strDB, nSoftNo, nSampleNo)
                cr3.Open(sql, mCn6, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockPessimistic, CommandTypeEnum.adCmdText)

                ' The distribution queries are the same as in types 1 and 2, over the TDJ_ tables.
                sql = String.Format("SELECT 厚み平均値, 厚み標準偏差, 長さ平均値, 長さ標準偏差, 白度平均値, 白度標準偏差, 幅平均値, 幅標準偏差 FROM {0}厚み分布, {0}長さ分布, {0}白度分布, {0}幅分布 WHERE {0}厚み分布.ソフトNo={1} AND {0}厚み分布.サンプルNo={2} " &
                                    "AND {0}長さ分布.ソフトNo={1} AND {0}長さ分布.サンプルNo={2} AND {0}白度分布.ソフトNo={1} AND {0}白度分布.サンプルNo={2} AND {0}幅分布.ソフトNo={1}   AND {0}幅分布.サンプルNo={2} ;   ", strDB, nSoftNo, nSampleNo)
                cr5.Open(sql, mCn6, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockPessimistic, CommandTypeEnum.adCmdText)

                sql = String.Format("SELECT 厚み平均値, 厚み標準偏差, 長さ平均値, 長さ標準偏差, 白度平均値, 白度標準偏差, 幅平均値, 幅標準偏差 FROM {0}整粒厚み分布, {0}整粒長さ分布, {0}整粒白度分布, {0}整粒幅分布 WHERE {0}整粒厚み分布.ソフトNo={1} " &
                                    "AND {0}整粒厚み分布.サンプルNo={2} AND {0}整粒長さ分布.ソフトNo={1} AND {0}整粒長さ分布.サンプルNo={2} AND {0}整粒白度分布.ソフトNo={1} AND {0}整粒白度分布.サンプルNo={2} AND {0}整粒幅分布.ソフトNo={1} " &
                                    "AND {0}整粒幅分布.サンプルNo={2} ;   ", strDB, nSoftNo, nSampleNo)
                cr6.Open(sql, mCn6, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockPessimistic, CommandTypeEnum.adCmdText)

                'タイトル行
                strHeders = "サンプルNo,"
                ' The header names 117 columns and ends without a comma. The data row below is
                ' built in the same order and must stay in step with it when columns are added or
                ' moved.
                strHeders += "受付コード,"
                strHeders += "受付日付,"
                strHeders += "年産,"
                strHeders += "ロットNo,"
                strHeders += "品位,"
                strHeders += "品種,"
                strHeders += "自由項目日付,"
                strHeders += "自由小数点１,"
                strHeders += "自由小数点２,"
                strHeders += "自由項目１,"
                strHeders += "自由項目２,"
                strHeders += "自由項目３,"
                strHeders += "自由項目４,"
                strHeders += "穀粒判別器受付番号,"
                strHeders += "穀粒判別器測定日付,"
                ' 心白率 is not read from the database; the data row computes it from 心白整粒 and 大整粒.
                strHeders += "大整粒重比,大胴割粒重比,大その他重比,心白率,"
                strHeders += "大整粒粒比,大胴割粒粒比,大その他粒比,"
                strHeders += "大整粒,大胴割粒,大その他,"

                strHeders += "中整粒重比,中未熟粒重比,中被害粒重比,中死米重比,中着色粒重比,中胴割粒重比,"
                strHeders += "中整粒粒比,中未熟粒粒比,中被害粒粒比,中死米粒比,中着色粒粒比,中胴割粒粒比,"
                strHeders += "中整粒,中未熟粒,中被害粒,中死米,中着色粒,中胴割粒,"

                ' Twelve detailed categories, repeated in the same order for weight ratio,
                ' particle ratio and raw value.
                strHeders += "心白整粒重比,無心白整粒重比,心白その他未熟粒重比,青未熟粒重比,無心白その他未熟粒重比,砕粒重比,その他被害粒重比,青死米重比,白死米重比,全面着色粒重比,部分着色粒重比,胴割粒重比,"
                strHeders += "心白整粒粒比,無心白整粒粒比,心白その他未熟粒粒比,青未熟粒粒比,無心白その他未熟粒粒比,砕粒粒比,その他被害粒粒比,青死米粒比,白死米粒比,全面着色粒粒比,部分着色粒粒比,胴割粒粒比,"
                strHeders += "心白整粒,無心白整粒,心白その他未熟粒,青未熟粒,無心白その他未熟粒,砕粒,その他被害粒,青死米,白死米,全面着色粒,部分着色粒,胴割粒,"
                strHeders += "全粒長さ平均,全粒幅平均,全粒厚み平均,全粒白度平均,"
                strHeders += "全粒長さ標準偏差,全粒幅標準偏差,全粒厚み標準偏差,全粒白度標準偏差,"

                strHeders += "完全粒長さ平均,完全粒幅平均,完全粒厚み平均,完全粒白度平均,"
                strHeders += "完全粒長さ標準偏差,完全粒幅標準偏差,完全粒厚み標準偏差,完全粒白度標準偏差,"
                strHeders += "測定粒数,"
                strHeders += "胴割測定有無,"
                strHeders += "特徴量有無,"
                strHeders += "検量線番号,"
                strHeders += "穀粒判別器型式,"
                strHeders += "穀粒判別器機体番号,"
                strHeders += "穀粒判別器精度確認日,"
                ' The data value under this name is the ID built from 機体番号 and 測定日付.
                strHeders += "穀粒判別器UUID,"
                strHeders += "総平均回数,"
                strHeders += "現平均回数,"
                strHeders += "食味計受付番号,"
                strHeders += "食味計測定日付,"
                strHeders += "食味値,タンパク質,水分,アミロース,脂肪酸度,D/W/A,"
                strHeders += "メモ,"
                strHeders += "ソフトNo,"
                ' Last header name, with no trailing comma.
                strHeders += "メーカー"

                '-----------------------------------------------
                ' DBからのSELECTで結果をstringに整形
                '-----------------------------------------------

                'データ行
                strData = String.Format("{0},", nSampleNo)
                ' Data values are appended with their commas directly onto strData, in header
                ' order.
                strData += String.Format("{0},", fncNullString(cr1.Fields("受付コード").Value, ""))
                ' Same 0:00:00 blanking as in the other types.
                strData += String.Format("{0},", IIf(fncNullString(cr1.Fields("受付日付").Value, "") = "0:00:00", "", fncNullDateS(cr1.Fields("受付日付").Value, "yyyy/MM/dd", "")))
                strData += String.Format("{0},", fncNullDataL(cr1.Fields("年産").Value, "0"))
                strData += String.Format("{0},", fncNullDataL(cr1.Fields("ロットNo").Value, "0"))

                Dim objType1 As typMenuData

                For Each objType1 In MenuData1
                    If objType1.lngCode = fncNullDataL(cr1.Fields("品位コード").Value, "0") Then
                        ' A matched name is appended directly. With no match, only the comma after
                        ' the loop is added, which leaves an empty field.
                        strData += objType1.strMeisyou
                        Exit For
                    End If
                Next

                strData += ","

                Dim objType2 As typMenuData2

                For Each objType2 In MenuData2
                    If objType2.lngCode = fncNullDataL(cr1.Fields("品種コード").Value, "0") Then
                        strData += objType2.strMeisyou
                        Exit For
                    End If
                Next

                strData += ","

                strData += String.Format("{0},", fncNullDateS(cr1.Fields("自由日付").Value, "yyyy/MM/dd", ""))
                strData += String.Format("{0},", fncNullDataD(cr1.Fields("自由項目小数点１").Value, "0.0"))
                strData += String.Format("{0},", fncNullDataD(cr1.Fields("自由項目小数点２").Value, "0.0"))

                Dim objType3 As typMenuData3

                For Each objType3 In MenuData3
                    If objType3.lngCode = fncNullDataL(cr1.Fields("自由項目１コード").Value, "0") Then
                        strData += objType3.strMeisyou
                        Exit For
                    End If
                Next

                strData += ","

                Dim objType4 As typMenuData4

                For Each objType4 In MenuData4
                    If objType4.lngCode = fncNullDataL(cr1.Fields("自由項目２コード").Value, "0") Then
                        strData += objType4.strMeisyou
                        Exit For
                    End If
                Next

                strData += ","

                Dim objType5 As typMenuData5

                For Each objType5 In MenuData5
                    If objType5.lngCode = fncNullDataL(cr1.Fields("自由項目３コード").Value, "0") Then
                        strData += objType5.strMeisyou
                        Exit For
                    End If
                Next

                strData += ","

                Dim objType6 As typMenuData6

                For Each objType6 In MenuData6
                    If objType6.lngCode = fncNullDataL(cr1.Fields("自由項目４コード").Value, "0") Then
                        strData += objType6.strMeisyou
                        Exit For
                    End If
                Next

                strData += ","

                ' 受付番号 and 測定日付 come from Main here, under headers that name the grain
                ' discriminator.
                strData += String.Format("{0},", fncNullDataL(cr1.Fields("受付番号").Value, "0"))
                strData += String.Format("{0},", fncNullDateS(cr1.Fields("測定日付").Value, "yyyy/MM/dd", ""))
                ' Columns 17 to 19 are the three 大 weight ratios. The computed 心白率 follows as
                ' column 20, matching the header order.
                strData += String.Format("{0:F1},{1:F1},{2:F1},", fncNullDataD(Cr2.Fields("大整粒重比").Value, "0.0"), fncNullDataD(Cr2.Fields("大胴割粒重比").Value, "0.0"), fncNullDataD(Cr2.Fields("大その他重比").Value, "0.0"))
                ' The positive check on 大整粒 prevents division by zero. Zero or a negative value
                ' gives the literal 0 with no decimal.
                If fncNullDataD(Cr2.Fields("大整粒").Value, "0.0") > 0 Then
                    ' 心白率 is 心白整粒 as a percentage of 大整粒, rounded to one decimal: 30 and 120 give
                    ' 25.0, and 1 and 3 give 33.3.
                    strData += String.Format("{0:F1},", decimal.Round(fncNullDataD(Cr2.Fields("心白整粒").Value, "0.0") / fncNullDataD(Cr2.Fields("大整粒").Value, "0.0") * 100, 1))
                Else
                    strData += "0,"
                End If
                strData += String.Format("{0:F1},{1:F1},{2:F1},", fncNullDataD(Cr2.Fields("大整粒粒比").Value, "0.0"), fncNullDataD(Cr2.Fields("大胴割粒粒比").Value, "0.0"), fncNullDataD(Cr2.Fields("大その他粒比").Value, "0.0"))
                ' The raw 大 values fill columns 24 to 26, after the particle ratios in 21 to 23.
                strData += String.Format("{0:F1},{1:F1},{2:F1},", fncNullDataD(Cr2.Fields("大整粒").Value, "0.0"), fncNullDataD(Cr2.Fields("大胴割粒").Value, "0.0"), fncNullDataD(Cr2.Fields("大その他").Value, "0.0"))


                strData += String.Format("{0:F1},{1:F1},{2:F1},{3:F1},{4:F1},{5:F1},", fncNullDataD(Cr2.Fields("中整粒重比").Value, "0.0"), fncNullDataD(Cr2.Fields("中未熟粒重比").Value, "0.0"), fncNullDataD(Cr2.Fields("中被害粒重比").Value, "0.0"), fncNullDataD(Cr2.Fields("中死米重比").Value, "0.0"), fncNullDataD(Cr2.Fields("中着色粒重比").Value, "0.0"), fncNullDataD(Cr2.Fields("中胴割粒重比").Value, "0.0"))
                strData += String.Format("{0:F1},{1:F1},{2:F1},{3:F1},{4:F1},{5:F1},", fncNullDataD(Cr2.Fields("中整粒粒比").Value, "0.0"), fncNullDataD(Cr2.Fields("中未熟粒粒比").Value, "0.0"), fncNullDataD(Cr2.Fields("中被害粒粒比").Value, "0.0"), fncNullDataD(Cr2.Fields("中死米粒比").Value, "0.0"), fncNullDataD(Cr2.Fields("中着色粒粒比").Value, "0.0"), fncNullDataD(Cr2.Fields("中胴割粒粒比").Value, "0.0"))
                strData += String.Format("{0:F1},{1:F1},{2:F1},{3:F1},{4:F1},{5:F1},", fncNullDataD(Cr2.Fields("中整粒").Value, "0.0"), fncNullDataD(Cr2.Fields("中未熟粒").Value, "0.0"), fncNullDataD(Cr2.Fields("中被害粒").Value, "0.0"), fncNullDataD(Cr2.Fields("中死米").Value, "0.0"), fncNullDataD(Cr2.Fields("中着色粒").Value, "0.0"), fncNullDataD(Cr2.Fields("中胴割粒").Value, "0.0"))

                ' Columns 45 to 80 hold the twelve detailed categories as weight ratio, particle
                ' ratio and raw value.
                strData += String.Format("{0:F1},{1:F1},{2:F1},{3:F1},{4:F1},{5:F1},{6:F1},{7:F1},{8:F1},{9:F1},{10:F1},{11:F1},", fncNullDataD(Cr2.Fields("心白整粒重比").Value, "0.0"), fncNullDataD(Cr2.Fields("無心白整粒重比").Value, "0.0"), fncNullDataD(Cr2.Fields("心白その他未熟粒重比").Value, "0.0"), fncNullDataD(Cr2.Fields("青未熟粒重比").Value, "0.0"), fncNullDataD(Cr2.Fields("無心白その他未熟粒重比").Value, "0.0"), fncNullDataD(Cr2.Fields("砕粒重比").Value, "0.0"), fncNullDataD(Cr2.Fields("その他被害粒重比").Value, "0.0"), fncNullDataD(Cr2.Fields("青死米重比").Value, "0.0"), fncNullDataD(Cr2.Fields("白死米重比").Value, "0.0"), fncNullDataD(Cr2.Fields("全面着色粒重比").Value, "0.0"), fncNullDataD(Cr2.Fields("部分着色粒重比").Value, "0.0"), fncNullDataD(Cr2.Fields("胴割粒重比").Value, "0.0"))
                strData += String.Format("{0:F1},{1:F1},{2:F1},{3:F1},{4:F1},{5:F1},{6:F1},{7:F1},{8:F1},{9:F1},{10:F1},{11:F1},", fncNullDataD(Cr2.Fields("心白整粒粒比").Value, "0.0"), fncNullDataD(Cr2.Fields("無心白整粒粒比").Value, "0.0"), fncNullDataD(Cr2.Fields("心白その他未熟粒粒比").Value, "0.0"), fncNullDataD(Cr2.Fields("青未熟粒粒比").Value, "0.0"), fncNullDataD(Cr2.Fields("無心白その他未熟粒粒比").Value, "0.0"), fncNullDataD(Cr2.Fields("砕粒粒比").Value, "0.0"), fncNullDataD(Cr2.Fields("その他被害粒粒比").Value, "0.0"), fncNullDataD(Cr2.Fields("青死米粒比").Value, "0.0"), fncNullDataD(Cr2.Fields("白死米粒比").Value, "0.0"), fncNullDataD(Cr2.Fields("全面着色粒粒比").Value, "0.0"), fncNullDataD(Cr2.Fields("部分着色粒粒比").Value, "0.0"), fncNullDataD(Cr2.Fields("胴割粒粒比").Value, "0.0"))
                strData += String.Format("{0:F1},{1:F1},{2:F1},{3:F1},{4:F1},{5:F1},{6:F1},{7:F1},{8:F1},{9:F1},{10:F1},{11:F1},", fncNullDataD(Cr2.Fields("心白整粒").Value, "0.0"), fncNullDataD(Cr2.Fields("無心白整粒").Value, "0.0"), fncNullDataD(Cr2.Fields("心白その他未熟粒").Value, "0.0"), fncNullDataD(Cr2.Fields("青未熟粒").Value, "0.0"), fncNullDataD(Cr2.Fields("無心白その他未熟粒").Value, "0.0"), fncNullDataD(Cr2.Fields("砕粒").Value, "0.0"), fncNullDataD(Cr2.Fields("その他被害粒").Value, "0.0"), fncNullDataD(Cr2.Fields("青死米").Value, "0.0"), fncNullDataD(Cr2.Fields("白死米").Value, "0.0"), fncNullDataD(Cr2.Fields("全面着色粒").Value, "0.0"), fncNullDataD(Cr2.Fields("部分着色粒").Value, "0.0"), fncNullDataD(Cr2.Fields("胴割粒").Value, "0.0"))

                ' Columns 81 to 96 are the all-grain and 完全粒 statistics, four means then four
                ' deviations each, at two decimals.
                strData += String.Format("{0:F2},{1:F2},{2:F2},{3:F2},", fncNullDataD(Cr5.Fields("長さ平均値").Value, "0.0"), fncNullDataD(Cr5.Fields("幅平均値").Value, "0.0"), fncNullDataD(Cr5.Fields("厚み平均値").Value, "0.0"), fncNullDataD(Cr5.Fields("白度平均値").Value, "0.0"))
                strData += String.Format("{0:F2},{1:F2},{2:F2},{3:F2},", fncNullDataD(Cr5.Fields("長さ標準偏差").Value, "0.0"), fncNullDataD(Cr5.Fields("幅標準偏差").Value, "0.0"), fncNullDataD(Cr5.Fields("厚み標準偏差").Value, "0.0"), fncNullDataD(Cr5.Fields("白度標準偏差").Value, "0.0"))
                strData += String.Format("{0:F2},{1:F2},{2:F2},{3:F2},", fncNullDataD(cr6.Fields("長さ平均値").Value, "0.0"), fncNullDataD(cr6.Fields("幅平均値").Value, "0.0"), fncNullDataD(cr6.Fields("厚み平均値").Value, "0.0"), fncNullDataD(cr6.Fields("白度平均値").Value, "0.0"))
                strData += String.Format("{0:F2},{1:F2},{2:F2},{3:F2},", fncNullDataD(cr6.Fields("長さ標準偏差").Value, "0.0"), fncNullDataD(cr6.Fields("幅標準偏差").Value, "0.0"), fncNullDataD(cr6.Fields("厚み標準偏差").Value, "0.0"), fncNullDataD(cr6.Fields("白度標準偏差").Value, "0.0"))
                strData += String.Format("{0},", fncNullDataL(cr1.Fields("測定粒数").Value, "0"))
                ' Unlike type 2, this layout keeps the 胴割測定有無 column.
                strData += String.Format("{0},", IIf(cr1.Fields("胴割測定有無").Value = True, "有", "無"))
                strData += String.Format("{0},", IIf(cr1.Fields("特徴量有無").Value = True, "有", "無"))
                strData += String.Format("{0},", fncNullDataL(cr1.Fields("検量線番号").Value, "0"))
                strData += String.Format("{0},", fncNullString(cr1.Fields("型式").Value, ""))
                strData += String.Format("{0},", fncNullDataL(cr1.Fields("機体番号").Value, "0"))
                strData += String.Format("{0},", fncNullDateS(cr1.Fields("精度確認日").Value, "yyyy/MM/dd", ""))
                ' Same ID as in types 1 and 2, built inline from the machine number and
                ' measurement date. It lands in the column titled 穀粒判別器UUID.
                strData += "000000000" & Microsoft.VisualBasic.Right("000000000" & fncNullDataL(cr1.Fields("機体番号").Value, "0").ToString, 9) & Microsoft.VisualBasic.Right("00000000000000" & fncNullDateS(cr1.Fields("測定日付").Value, "yyMMddHHmmss", ""), 14) & ","
                strData += String.Format("{0},", fncNullDataL(cr1.Fields("総平均回数").Value, "0"))
                strData += String.Format("{0},", fncNullDataL(cr1.Fields("現平均回数").Value, "0"))
                strData += String.Format("{0},", fncNullDataL(cr3.Fields("食味測定受付番号").Value, "0"))
                strData += String.Format("{0},", fncNullDateS(cr3.Fields("食味値測定日").Value, "yyyy/MM/dd", ""))
                ' Six taste values in one format call. The numbers use {0} with no fixed decimals,
                ' and the D/W/A text comes last.
                strData += String.Format("{0},{1},{2},{3},{4},{5},", fncNullDataD(cr3.Fields("食味値").Value, "0.0"), fncNullDataD(cr3.Fields("タンパク質").Value, "0.0"), fncNullDataD(cr3.Fields("水分").Value, "0.0"), fncNullDataD(cr3.Fields("アミロース").Value, "0.0"), fncNullDataD(cr3.Fields("脂肪酸度").Value, "0.0"), fncNullString(cr3.Fields("DWA区分").Value, ""))
                strData += String.Format("{0},", fncNullString(cr1.Fields("メモ").Value, ""))
                strData += String.Format("{0},", fncNullString(cr1.Fields("ソフトNo").Value, ""))
                ' The final value has no trailing comma, matching the header's last name.
                strData += String.Format("{0}", fncNullString(cr1.Fields("メーカー").Value, ""))

                ' Only the five recordsets opened in this branch are closed; cr4 and cr7 were
                ' never opened for type 3.
                cr1.Close()
                Cr2.Close()
                cr3.Close()
                cr5.Close()
                cr6.Close()

                ' J prefix, same naming and overwrite rule; sample 42 gives J000042_ plus the date
                ' digits.
                Dim objWriter As StreamWriter

                '----------------------------------------------
                'fileオープン（Write専用)
                '----------------------------------------------
                objWriter = New StreamWriter(String.Format("{0}\J{1:000000}_{2}.CSV", MeasureDateCSVSaveFolder, nSampleNo, dtMeasure.ToString("yyyyMMdd")), False, System.Text.Encoding.GetEncoding("shift_jis"))
                objOpenWriter = objWriter

                objWriter.WriteLine(strHeders)
                objWriter.WriteLine(strData)
                objWriter.Close()

            End If

            ' The taste-only type reads only TDO_Main and TDO_食味判定, through the mCn8 connection.
            If nKomeType = 4 Then
                strDB = "TDO_"

                sql = String.Format("SELECT * FROM {0}Main WHERE ソフトNo={1} AND サンプルNo={2};", strDB, nSoftNo, nSampleNo)
                cr1.Open(sql, mCn8, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockPessimistic, CommandTypeEnum.adCmdText)

                sql = String.Format("SELECT * FROM {0}食味判定 WHERE ソフトNo={1} AND サンプルNo={2};", strDB, nSoftNo, nSampleNo)
                cr3.Open(sql, mCn8, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockPessimistic, CommandTypeEnum.adCmdText)

                'タイトル行
                strHeders = "サンプルNo,"
                ' The header has 25 names: the fourteen Main fields, two taste-meter identifiers,
                ' six taste values, then memo, soft number and maker.
                strHeders += "受付コード,"
                strHeders += "受付日付,"
                strHeders += "年産,"
                strHeders += "ロットNo,"
                strHeders += "品位,"
                strHeders += "品種,"
                strHeders += "自由項目日付,"
                strHeders += "自由小数点１,"
                strHeders += "自由小数点２,"
                strHeders += "自由項目１,"
                strHeders += "自由項目２,"
                strHeders += "自由項目３,"
                strHeders += "自由項目４,"
                strHeders += "食味計受付番号,"
                strHeders += "食味計測定日付,"
                strHeders += "食味値,タンパク質,水分,アミロース,脂肪酸度,D/W/A,"
                strHeders += "メモ,"
                strHeders += "ソフトNo,"
                strHeders += "メーカー"

                'データ行
                strData = String.Format("{0},", nSampleNo)
                ' The data row repeats the Main part of type 3, then goes straight to the taste
                ' values, in the header's 25-column order.
                strData += String.Format("{0},", fncNullString(cr1.Fields("受付コード").Value, ""))
                strData += String.Format("{0},", IIf(fncNullString(cr1.Fields("受付日付").Value, "") = "0:00:00", "", fncNullDateS(cr1.Fields("受付日付").Value, "yyyy/MM/dd", "")))
                strData += String.Format("{0},", fncNullDataL(cr1.Fields("年産").Value, "0"))
                strData += String.Format("{0},", fncNullDataL(cr1.Fields("ロットNo").Value, "0"))

                Dim objType1 As typMenuData

                For Each objType1 In MenuData1
                    If objType1.lngCode = fncNullDataL(cr1.Fields("品位コード").Value, "0") Then
                        strData += objType1.strMeisyou
                        Exit For
                    End If
                Next

                strData += ","

                Dim objType2 As typMenuData2

                For Each objType2 In MenuData2
                    If objType2.lngCode = fncNullDataL(cr1.Fields("品種コード").Value, "0") Then
                        strData += objType2.strMeisyou
                        Exit For
                    End If
                Next

                strData += ","

                strData += String.Format("{0},", fncNullDateS(cr1.Fields("自由日付").Value, "yyyy/MM/dd", ""))
                strData += String.Format("{0},", fncNullDataD(cr1.Fields("自由項目小数点１").Value, "0.0"))
                strData += String.Format("{0},", fncNullDataD(cr1.Fields("自由項目小数点２").Value, "0.0"))

                Dim objType3 As typMenuData3

                For Each objType3 In MenuData3
                    If objType3.lngCode = fncNullDataL(cr1.Fields("自由項目１コード").Value, "0") Then
                        strData += objType3.strMeisyou
                        Exit For
                    End If
                Next

                strData += ","

                Dim objType4 As typMenuData4

                For Each objType4 In MenuData4
                    If objType4.lngCode = fncNullDataL(cr1.Fields("自由項目２コード").Value, "0") Then
                        strData += objType4.strMeisyou
                        Exit For
                    End If
                Next

                strData += ","

                Dim objType5 As typMenuData5

                For Each objType5 In MenuData5
                    If objType5.lngCode = fncNullDataL(cr1.Fields("自由項目３コード").Value, "0") Then
                        strData += objType5.strMeisyou
                        Exit For
                    End If
                Next

                strData += ","

                Dim objType6 As typMenuData6

                For Each objType6 In MenuData6
                    If objType6.lngCode = fncNullDataL(cr1.Fields("自由項目４コード").Value, "0") Then
                        strData += objType6.strMeisyou
                        Exit For
                    End If
                Next

                strData += ","

                ' The reception number and date here come from 食味判定, not from Main.
                strData += String.Format("{0},", fncNullDataL(cr3.Fields("食味測定受付番号").Value, "0"))
                strData += String.Format("{0},", fncNullDateS(cr3.Fields("食味値測定日").Value, "yyyy/MM/dd", ""))
                strData += String.Format("{0},{1},{2},{3},{4},{5},", fncNullDataD(cr3.Fields("食味値").Value, "0.0"), fncNullDataD(cr3.Fields("タンパク質").Value, "0.0"), fncNullDataD(cr3.Fields("水分").Value, "0.0"), fncNullDataD(cr3.Fields("アミロース").Value, "0.0"), fncNullDataD(cr3.Fields("脂肪酸度").Value, "0.0"), fncNullString(cr3.Fields("DWA区分").Value, ""))
                strData += String.Format("{0},", fncNullString(cr1.Fields("メモ").Value, ""))
                strData += String.Format("{0},", fncNullString(cr1.Fields("ソフトNo").Value, ""))
                ' No trailing comma after the last value, matching the header.
                strData += String.Format("{0}", fncNullString(cr1.Fields("メーカー").Value, ""))

                ' Closes the two recordsets this type opened.
                cr1.Close()
                cr3.Close()

                ' O prefix, same naming and overwrite rule; sample 42 gives O000042_ plus the date
                ' digits.
                Dim objWriter As StreamWriter

                '----------------------------------------------
                'fileオープン（Write専用)
                '----------------------------------------------
                objWriter = New StreamWriter(String.Format("{0}\O{1:000000}_{2}.CSV", MeasureDateCSVSaveFolder, nSampleNo, dtMeasure.ToString("yyyyMMdd")), False, System.Text.Encoding.GetEncoding("shift_jis"))
                objOpenWriter = objWriter

                ' Two lines again: the header, then the data row.
                objWriter.WriteLine(strHeders)
                objWriter.WriteLine(strData)
                objWriter.Close()
            End If

            ' Reached after whichever branch ran, and also when nKomeType matched none of them.
            Return True


        Catch ex As Exception
            ' Each close is attempted separately, so one failing recordset does not stop the
            ' others; unopened ones are skipped inside the helper.
            CloseRecordsetIfOpen(cr1)
            CloseRecordsetIfOpen(Cr2)
            CloseRecordsetIfOpen(cr3)
            CloseRecordsetIfOpen(cr4)
            CloseRecordsetIfOpen(cr5)
            CloseRecordsetIfOpen(cr6)
            CloseRecordsetIfOpen(cr7)
            ' Nothing unless a writer was created. Any error from closing it is swallowed, so
            ' cleanup cannot raise a second exception.
            If objOpenWriter IsNot Nothing Then
                Try
                    objOpenWriter.Close()
                Catch
                End Try
            End If
            ' The caller sees only False; the exception itself is not passed on or recorded here.
            Return False
        End Try


    End Function

    ''' <summary>
    ''' Closes a recordset only when its State has the open bit set. State can combine adStateOpen
    ''' with other bits, so it is masked rather than compared for equality. Nothing is accepted and
    ''' ignored, and any error from Close is swallowed so cleanup never throws.
    ''' </summary>
    Private Sub CloseRecordsetIfOpen(ByVal rs As ADODB.Recordset)
        Try
            If rs IsNot Nothing AndAlso (rs.State And ObjectStateEnum.adStateOpen) <> 0 Then rs.Close()
        Catch
        End Try
    End Sub

End Module
