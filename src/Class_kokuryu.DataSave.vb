Option Strict Off
Option Explicit On

Imports System
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread.Model

Imports GrapeCity.Win.Editors
Imports ADODB

Partial Public Class Class_kokuryu
    '---------------------------------------------------------------------------
    ' 保存
    '---------------------------------------------------------------------------
    Public Overridable Function Data_Save(ByRef dic As Class_Dictionary, nKaisu As Integer) As Boolean
        ' Writes one sample's results, held in dic, into the tables of the rice kind named by
        ' dic("米の種類"), for the row keyed by m_nSoftNo and m_nSampleNo. nKaisu is -1 for the
        ' averaged result, or 1 to 3 for a single measurement run. Each table gets its own Update,
        ' one after another. If a later table fails, the earlier ones stay written and the method
        ' still returns False.
        ' One Recordset serves every table in turn. Opening a table only after the previous
        ' one is closed is what lets this single object be reused.
        Dim rs As New Recordset
        ' Every Open, conversion, field assignment and Update below runs inside this Try. A
        ' failure at any point skips all later tables and goes to the Catch, which returns False.
        Try

            ' The query text is rebuilt for each table, and only the table name changes. The WHERE
            ' clause always pairs ソフトNo with m_nSoftNo and サンプルNo with m_nSampleNo, and their
            ' string forms are concatenated straight into it.
            Dim ssql As String
            ' Each of these twelve counters drives exactly one 60-bin loop: B for kind 1, W for
            ' kind 2, J for kind 3. After its loop ends it holds 61 and is not read again.
            Dim iLengthB As Integer
            Dim iWidthB As Integer
            Dim iWhiteB As Integer
            Dim iThickB As Integer
            Dim iLengthW As Integer
            Dim iWidthW As Integer
            Dim iWhiteW As Integer
            Dim iThickW As Integer
            Dim iLengthJ As Integer
            Dim iWidthJ As Integer
            Dim iWhiteJ As Integer
            Dim iThickJ As Integer

            ' 米の種類 selects both the table set and the connection. "1" writes the TDB tables
            ' through mCn4, "2" the TDW tables through mCn2, and "3" the TDJ tables through mCn6.
            ' The three checks are separate Ifs, but one value can match only one of them.
            If dic("米の種類") = "1" Then
                ' For m_nSoftNo 5 and m_nSampleNo 12 this reads SELECT * FROM TDB_Main WHERE
                ' ソフトNo=5 AND サンプルNo=12;. If several rows match, only the first one, where the
                ' recordset stands after Open, is edited.
                ssql = "SELECT * FROM TDB_Main WHERE ソフトNo=" & m_nSoftNo & " AND サンプルNo=" & m_nSampleNo & ";"
                ' The row for this ソフトNo and サンプルNo must already exist. The recordset edits the
                ' current row in place and never calls AddNew. With no matching row the first
                ' field assignment fails, the Catch returns False, and nothing of this kind is
                ' saved. The same precondition holds for every table opened below.
                Call rs.Open(ssql, mCn4, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockPessimistic, CommandTypeEnum.adCmdText)

                ' The three text fields 型式, メーカー and 受付コード are copied as given, with no conversion
                ' or trimming.
                rs.Fields("型式").Value = dic("型式")
                ' CLng raises on an empty or non-numeric string, so 機体番号 and 受付番号 must both be
                ' numeric text. A value outside the Long range raises an overflow, and the save
                ' returns False.
                rs.Fields("機体番号").Value = CLng(dic("機体番号"))
                rs.Fields("メーカー").Value = dic("メーカー")
                ' 受付番号 follows the same CLng rule as 機体番号. For example "0042" stores 42, and
                ' "42.6" rounds to 43.
                rs.Fields("受付番号").Value = CLng(dic("受付番号"))
                rs.Fields("受付コード").Value = dic("受付コード")

                ' The date is assigned only when one is given. Because an existing row is edited,
                ' an empty date leaves the date the row already holds in place.
                If dic("測定日付") <> "" Then
                    ' The text is handed to ADO, which converts it to the column's type. Text it
                    ' cannot convert raises, and the save ends with False before this header row
                    ' is updated.
                    rs.Fields("測定日付").Value = dic("測定日付")
                End If
                ' StrToInt turns an empty, missing or fractional value into 0 instead of raising.
                ' So 測定粒数 "1000" stores 1000, but "1000.0" stores 0.
                rs.Fields("測定粒数").Value = StrToInt(dic("測定粒数"))
                rs.Fields("検量線番号").Value = StrToInt(dic("検量線番号"))
                ' 検査機フラグ is stored as a number, not through the "True" test used for the two flags
                ' below. "1" stores 1, and "True" stores 0.
                rs.Fields("検査機フラグ").Value = StrToInt(dic("検査機フラグ"))

                ' Only the exact string "True" stores 1. Any other text, including an empty string
                ' or "1", stores 0. The same rule applies to 胴割測定有無 below.
                rs.Fields("画像圧縮フラグ").Value = IIf(dic("画像圧縮フラグ") = "True", 1, 0)
                ' 胴割測定有無 is written even when false, so a call with "False" replaces a 1 the row
                ' held before.
                rs.Fields("胴割測定有無").Value = IIf(dic("胴割測定有無") = "True", 1, 0)

                ' -1 means the averaged result, and both counts come from the dictionary. Any
                ' other nKaisu is treated as a single run, and the counts come from this object's
                ' current measurement fields instead.
                If nKaisu = -1 Then '平均時
                    ' For example, dictionary values "3" and "2" store 総平均回数 3 and 現平均回数 2.
                    ' Missing keys store 0 rather than keeping the old values.
                    rs.Fields("総平均回数").Value = StrToInt(dic("総平均回数"))
                    rs.Fields("現平均回数").Value = StrToInt(dic("現平均回数"))
                Else '詳細時
                    ' In single-run mode m_nCurMeasAll and m_nCurMeasAvg must already hold the
                    ' counts for this run, because the dictionary values are ignored here.
                    rs.Fields("総平均回数").Value = m_nCurMeasAll
                    ' nKaisu 0 or 4 also takes this branch. Such a call writes these counts, but
                    ' the Select below then writes no 個別 count.
                    rs.Fields("現平均回数").Value = m_nCurMeasAvg
                End If

                ' The five received-item flags come from this object's state, not from the
                ' dictionary, and are stored as 1 or 0.
                rs.Fields("受信項目表反射").Value = IIf(m_bGazou1 = True, 1, 0)
                ' The five flags are read at save time and must be set before the call. The same
                ' five fields feed the header of all three kinds.
                rs.Fields("受信項目表透過").Value = IIf(m_bGazou2 = True, 1, 0)
                rs.Fields("受信項目表胴割").Value = IIf(m_bGazou3 = True, 1, 0)
                rs.Fields("受信項目厚み").Value = IIf(m_bGazou4 = True, 1, 0)
                rs.Fields("受信項目裏").Value = IIf(m_bGazou5 = True, 1, 0)

                ' In a single run only that run's 個別 count is written, and the other two runs keep
                ' the values already stored in the row. Three successive calls with 1, 2 and 3
                ' therefore fill one row run by run. An average (-1) writes all three at once. Any
                ' other nKaisu matches no Case and writes no 個別 count.
                Select Case nKaisu
                    ' Case 1 reads 個別1_測定粒数 from the dictionary, so the caller must fill that key
                    ' even for a single run, while the two counts above came from the object.
                    Case 1
                        '個別測定1回目
                        rs.Fields("個別1_測定粒数").Value = StrToInt(dic("個別1_測定粒数"))
                    Case 2
                        '個別測定2回目
                        rs.Fields("個別2_測定粒数").Value = StrToInt(dic("個別2_測定粒数"))
                    Case 3
                        '個別測定3回目
                        rs.Fields("個別3_測定粒数").Value = StrToInt(dic("個別3_測定粒数"))
                    ' For nKaisu -1, three StrToInt calls overwrite all three run counts, so a run
                    ' key missing from the dictionary resets its column to 0.
                    Case -1
                        '平均の場合、個別もすべて保存する
                        rs.Fields("個別1_測定粒数").Value = StrToInt(dic("個別1_測定粒数"))
                        rs.Fields("個別2_測定粒数").Value = StrToInt(dic("個別2_測定粒数"))
                        rs.Fields("個別3_測定粒数").Value = StrToInt(dic("個別3_測定粒数"))
                End Select

                ' Update writes the edited row, and Close ends the pessimistic lock on it. The one
                ' Recordset object is reused for every table, and ADO refuses Open on a recordset
                ' that is still open. So each Close must come before the next Open, and a new
                ' table step must keep the Open, Update, Close order.
                rs.Update()
                ' Once this Close has run, the recordset holds no row, so if the next Open fails
                ' the Catch finds it closed and skips its cleanup.
                rs.Close()
                '-----------------------------------------
                '重比測定値
                '-----------------------------------------
                ssql = "SELECT * FROM TDB_重比測定値 WHERE ソフトNo=" & m_nSoftNo & " AND サンプルNo=" & m_nSampleNo & ";"
                ' Same connection and key as the header. This table must also already hold the
                ' row, or the first field assignment fails.
                Call rs.Open(ssql, mCn4, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockPessimistic, CommandTypeEnum.adCmdText)

                ' Unlike the header's CLng fields, a ratio that fails to parse never stops the
                ' save. "12.5" stores 12.5, and "abc" stores 0.
                rs.Fields("主整粒重比").Value = StrToDbl(dic("主整粒重比"))
                rs.Fields("主着色粒重比").Value = StrToDbl(dic("主着色粒重比"))
                rs.Fields("主死米重比").Value = StrToDbl(dic("主死米重比"))
                rs.Fields("主胴割粒重比").Value = StrToDbl(dic("主胴割粒重比"))
                rs.Fields("主砕粒重比").Value = StrToDbl(dic("主砕粒重比"))
                rs.Fields("主白未熟重比").Value = StrToDbl(dic("主白未熟重比"))
                rs.Fields("主その他重比").Value = StrToDbl(dic("主その他重比"))

                ' The six 中 classes sit beside the seven 主 classes in the same row. Each column
                ' name is used verbatim as its dictionary key, so the spelling must match in both
                ' places.
                rs.Fields("中整粒重比").Value = StrToDbl(dic("中整粒重比"))
                rs.Fields("中未熟粒重比").Value = StrToDbl(dic("中未熟粒重比"))
                rs.Fields("中被害粒重比").Value = StrToDbl(dic("中被害粒重比"))
                rs.Fields("中死米重比").Value = StrToDbl(dic("中死米重比"))
                rs.Fields("中着色粒重比").Value = StrToDbl(dic("中着色粒重比"))
                rs.Fields("中胴割粒重比").Value = StrToDbl(dic("中胴割粒重比"))

                ' The detailed classes from here on have no per-run copy. A single run overwrites
                ' them with that run's values.
                rs.Fields("整粒重比").Value = StrToDbl(dic("整粒重比"))
                ' The twelve detailed classes begin with 整粒重比 above and are written on every call,
                ' whatever nKaisu is.
                rs.Fields("乳白粒重比").Value = StrToDbl(dic("乳白粒重比"))
                rs.Fields("基部未熟粒重比").Value = StrToDbl(dic("基部未熟粒重比"))
                rs.Fields("背腹白粒重比").Value = StrToDbl(dic("背腹白粒重比"))
                rs.Fields("青未熟粒重比").Value = StrToDbl(dic("青未熟粒重比"))
                rs.Fields("その他未熟粒重比").Value = StrToDbl(dic("その他未熟粒重比"))
                rs.Fields("砕粒重比").Value = StrToDbl(dic("砕粒重比"))
                rs.Fields("その他被害粒重比").Value = StrToDbl(dic("その他被害粒重比"))
                rs.Fields("青死米重比").Value = StrToDbl(dic("青死米重比"))
                rs.Fields("白死米重比").Value = StrToDbl(dic("白死米重比"))
                rs.Fields("全面着色粒重比").Value = StrToDbl(dic("全面着色粒重比"))
                rs.Fields("部分着色粒重比").Value = StrToDbl(dic("部分着色粒重比"))

                ' 胴割粒重比 is a separate key from 主胴割粒重比 and 中胴割粒重比, so filling one does not fill the
                ' others, and an absent key stores 0.
                rs.Fields("胴割粒重比").Value = StrToDbl(dic("胴割粒重比"))

                ' A run number passes only its own condition, while -1 passes all three and writes
                ' every per-run block. The same pattern repeats in each ratio and count table of
                ' all three kinds, so the other runs' columns are left as stored.
                If nKaisu = 1 Or nKaisu = -1 Then
                    ' Per-run columns exist only for the seven 主 classes. The 中 classes, the
                    ' detailed classes and 胴割粒 above are stored for the current result only.
                    rs.Fields("個別1_主整粒重比").Value = StrToDbl(dic("個別1_主整粒重比"))
                    ' For this table the 個別1_ keys are read only in this block, so the dictionary
                    ' needs them only for run 1 or the average.
                    rs.Fields("個別1_主着色粒重比").Value = StrToDbl(dic("個別1_主着色粒重比"))
                    rs.Fields("個別1_主死米重比").Value = StrToDbl(dic("個別1_主死米重比"))
                    rs.Fields("個別1_主胴割粒重比").Value = StrToDbl(dic("個別1_主胴割粒重比"))
                    rs.Fields("個別1_主砕粒重比").Value = StrToDbl(dic("個別1_主砕粒重比"))
                    rs.Fields("個別1_主白未熟重比").Value = StrToDbl(dic("個別1_主白未熟重比"))
                    rs.Fields("個別1_主その他重比").Value = StrToDbl(dic("個別1_主その他重比"))
                End If

                ' Trace nKaisu 2: the run-1 and run-3 conditions fail and only this block runs, so
                ' the 個別1_ and 個別3_ columns keep what earlier calls stored. With nKaisu 0 none of
                ' the three blocks runs.
                If nKaisu = 2 Or nKaisu = -1 Then
                    rs.Fields("個別2_主整粒重比").Value = StrToDbl(dic("個別2_主整粒重比"))
                    rs.Fields("個別2_主着色粒重比").Value = StrToDbl(dic("個別2_主着色粒重比"))
                    rs.Fields("個別2_主死米重比").Value = StrToDbl(dic("個別2_主死米重比"))
                    rs.Fields("個別2_主胴割粒重比").Value = StrToDbl(dic("個別2_主胴割粒重比"))
                    rs.Fields("個別2_主砕粒重比").Value = StrToDbl(dic("個別2_主砕粒重比"))
                    rs.Fields("個別2_主白未熟重比").Value = StrToDbl(dic("個別2_主白未熟重比"))
                    rs.Fields("個別2_主その他重比").Value = StrToDbl(dic("個別2_主その他重比"))
                End If

                ' For nKaisu -1 this is the third block in a row to run, after the run-1 and run-2
                ' blocks, since the three are separate Ifs with no Else between them.
                If nKaisu = 3 Or nKaisu = -1 Then
                    rs.Fields("個別3_主整粒重比").Value = StrToDbl(dic("個別3_主整粒重比"))
                    rs.Fields("個別3_主着色粒重比").Value = StrToDbl(dic("個別3_主着色粒重比"))
                    rs.Fields("個別3_主死米重比").Value = StrToDbl(dic("個別3_主死米重比"))
                    rs.Fields("個別3_主胴割粒重比").Value = StrToDbl(dic("個別3_主胴割粒重比"))
                    rs.Fields("個別3_主砕粒重比").Value = StrToDbl(dic("個別3_主砕粒重比"))
                    rs.Fields("個別3_主白未熟重比").Value = StrToDbl(dic("個別3_主白未熟重比"))
                    rs.Fields("個別3_主その他重比").Value = StrToDbl(dic("個別3_主その他重比"))
                End If

                ' Update commits both the current-result columns and whichever per-run columns
                ' were set above in one write.
                rs.Update()
                rs.Close()
                '-----------------------------------------
                '粒比測定値
                '-----------------------------------------

                ssql = "SELECT * FROM TDB_粒比測定値 WHERE ソフトNo=" & m_nSoftNo & " AND サンプルNo=" & m_nSampleNo & ";"
                ' This table is laid out like TDB_重比測定値, with 粒比 in place of 重比 in every column
                ' and key name. The same conditional per-run blocks follow.
                Call rs.Open(ssql, mCn4, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockPessimistic, CommandTypeEnum.adCmdText)

                rs.Fields("主整粒粒比").Value = StrToDbl(dic("主整粒粒比"))
                rs.Fields("主着色粒粒比").Value = StrToDbl(dic("主着色粒粒比"))
                rs.Fields("主死米粒比").Value = StrToDbl(dic("主死米粒比"))
                rs.Fields("主胴割粒粒比").Value = StrToDbl(dic("主胴割粒粒比"))
                rs.Fields("主砕粒粒比").Value = StrToDbl(dic("主砕粒粒比"))
                rs.Fields("主白未熟粒比").Value = StrToDbl(dic("主白未熟粒比"))
                rs.Fields("主その他粒比").Value = StrToDbl(dic("主その他粒比"))

                rs.Fields("中整粒粒比").Value = StrToDbl(dic("中整粒粒比"))
                rs.Fields("中未熟粒粒比").Value = StrToDbl(dic("中未熟粒粒比"))
                rs.Fields("中被害粒粒比").Value = StrToDbl(dic("中被害粒粒比"))
                rs.Fields("中死米粒比").Value = StrToDbl(dic("中死米粒比"))
                rs.Fields("中着色粒粒比").Value = StrToDbl(dic("中着色粒粒比"))
                rs.Fields("中胴割粒粒比").Value = StrToDbl(dic("中胴割粒粒比"))

                ' 整粒粒比 heads the twelve detailed classes, which are overwritten on every call just
                ' as in the weight table.
                rs.Fields("整粒粒比").Value = StrToDbl(dic("整粒粒比"))
                rs.Fields("乳白粒粒比").Value = StrToDbl(dic("乳白粒粒比"))
                rs.Fields("基部未熟粒粒比").Value = StrToDbl(dic("基部未熟粒粒比"))
                rs.Fields("背腹白粒粒比").Value = StrToDbl(dic("背腹白粒粒比"))
                rs.Fields("青未熟粒粒比").Value = StrToDbl(dic("青未熟粒粒比"))
                rs.Fields("その他未熟粒粒比").Value = StrToDbl(dic("その他未熟粒粒比"))
                rs.Fields("砕粒粒比").Value = StrToDbl(dic("砕粒粒比"))
                rs.Fields("その他被害粒粒比").Value = StrToDbl(dic("その他被害粒粒比"))
                rs.Fields("青死米粒比").Value = StrToDbl(dic("青死米粒比"))
                rs.Fields("白死米粒比").Value = StrToDbl(dic("白死米粒比"))
                rs.Fields("全面着色粒粒比").Value = StrToDbl(dic("全面着色粒粒比"))
                rs.Fields("部分着色粒粒比").Value = StrToDbl(dic("部分着色粒粒比"))

                rs.Fields("胴割粒粒比").Value = StrToDbl(dic("胴割粒粒比"))

                ' Same three blocks as the weight table: nKaisu 1 writes only the 個別1_ columns,
                ' and -1 writes all three sets.
                If nKaisu = 1 Or nKaisu = -1 Then
                    rs.Fields("個別1_主整粒粒比").Value = StrToDbl(dic("個別1_主整粒粒比"))
                    rs.Fields("個別1_主着色粒粒比").Value = StrToDbl(dic("個別1_主着色粒粒比"))
                    rs.Fields("個別1_主死米粒比").Value = StrToDbl(dic("個別1_主死米粒比"))
                    rs.Fields("個別1_主胴割粒粒比").Value = StrToDbl(dic("個別1_主胴割粒粒比"))
                    rs.Fields("個別1_主砕粒粒比").Value = StrToDbl(dic("個別1_主砕粒粒比"))
                    rs.Fields("個別1_主白未熟粒比").Value = StrToDbl(dic("個別1_主白未熟粒比"))
                    rs.Fields("個別1_主その他粒比").Value = StrToDbl(dic("個別1_主その他粒比"))
                End If

                ' The run blocks are written out one by one rather than looped, so a change to the
                ' per-run column set must be repeated in each of the three.
                If nKaisu = 2 Or nKaisu = -1 Then
                    rs.Fields("個別2_主整粒粒比").Value = StrToDbl(dic("個別2_主整粒粒比"))
                    rs.Fields("個別2_主着色粒粒比").Value = StrToDbl(dic("個別2_主着色粒粒比"))
                    rs.Fields("個別2_主死米粒比").Value = StrToDbl(dic("個別2_主死米粒比"))
                    rs.Fields("個別2_主胴割粒粒比").Value = StrToDbl(dic("個別2_主胴割粒粒比"))
                    rs.Fields("個別2_主砕粒粒比").Value = StrToDbl(dic("個別2_主砕粒粒比"))
                    rs.Fields("個別2_主白未熟粒比").Value = StrToDbl(dic("個別2_主白未熟粒比"))
                    rs.Fields("個別2_主その他粒比").Value = StrToDbl(dic("個別2_主その他粒比"))
                End If

                If nKaisu = 3 Or nKaisu = -1 Then
                    rs.Fields("個別3_主整粒粒比").Value = StrToDbl(dic("個別3_主整粒粒比"))
                    rs.Fields("個別3_主着色粒粒比").Value = StrToDbl(dic("個別3_主着色粒粒比"))
                    rs.Fields("個別3_主死米粒比").Value = StrToDbl(dic("個別3_主死米粒比"))
                    rs.Fields("個別3_主胴割粒粒比").Value = StrToDbl(dic("個別3_主胴割粒粒比"))
                    rs.Fields("個別3_主砕粒粒比").Value = StrToDbl(dic("個別3_主砕粒粒比"))
                    rs.Fields("個別3_主白未熟粒比").Value = StrToDbl(dic("個別3_主白未熟粒比"))
                    rs.Fields("個別3_主その他粒比").Value = StrToDbl(dic("個別3_主その他粒比"))
                End If

                ' Commits the 粒比 row. If this raises, the Catch cancels the pending edit, and the
                ' 重比 row already updated stays in the table.
                rs.Update()
                rs.Close()

                '-----------------------------------------
                '粒測定値
                '-----------------------------------------
                ssql = "SELECT * FROM TDB_粒測定値 WHERE ソフトNo=" & m_nSoftNo & " AND サンプルNo=" & m_nSampleNo & ";"
                ' Count table, keyed like the others. Its columns use the bare class names, which
                ' is why the grading table further down needs prefixed keys.
                Call rs.Open(ssql, mCn4, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockPessimistic, CommandTypeEnum.adCmdText)

                ' Counts are converted with StrToDbl like the ratios, so these columns receive
                ' Double values even for whole-kernel counts.
                rs.Fields("主整粒").Value = StrToDbl(dic("主整粒"))
                rs.Fields("主着色粒").Value = StrToDbl(dic("主着色粒"))
                rs.Fields("主死米").Value = StrToDbl(dic("主死米"))
                rs.Fields("主胴割粒").Value = StrToDbl(dic("主胴割粒"))
                rs.Fields("主砕粒").Value = StrToDbl(dic("主砕粒"))
                rs.Fields("主白未熟").Value = StrToDbl(dic("主白未熟"))
                rs.Fields("主その他").Value = StrToDbl(dic("主その他"))

                rs.Fields("中整粒").Value = StrToDbl(dic("中整粒"))
                rs.Fields("中未熟粒").Value = StrToDbl(dic("中未熟粒"))
                rs.Fields("中被害粒").Value = StrToDbl(dic("中被害粒"))
                rs.Fields("中死米").Value = StrToDbl(dic("中死米"))
                rs.Fields("中着色粒").Value = StrToDbl(dic("中着色粒"))
                rs.Fields("中胴割粒").Value = StrToDbl(dic("中胴割粒"))

                ' Plain 整粒 here is the count value. The grading table reads 米鑑定_整粒 for its own 整粒
                ' column.
                rs.Fields("整粒").Value = StrToDbl(dic("整粒"))
                rs.Fields("乳白粒").Value = StrToDbl(dic("乳白粒"))
                rs.Fields("基部未熟粒").Value = StrToDbl(dic("基部未熟粒"))
                rs.Fields("背腹白粒").Value = StrToDbl(dic("背腹白粒"))
                rs.Fields("青未熟粒").Value = StrToDbl(dic("青未熟粒"))
                rs.Fields("その他未熟粒").Value = StrToDbl(dic("その他未熟粒"))
                rs.Fields("砕粒").Value = StrToDbl(dic("砕粒"))
                rs.Fields("その他被害粒").Value = StrToDbl(dic("その他被害粒"))
                rs.Fields("青死米").Value = StrToDbl(dic("青死米"))
                rs.Fields("白死米").Value = StrToDbl(dic("白死米"))
                rs.Fields("全面着色粒").Value = StrToDbl(dic("全面着色粒"))
                rs.Fields("部分着色粒").Value = StrToDbl(dic("部分着色粒"))

                ' 胴割粒 is the count key. The grading table stores its own 胴割粒 from 米鑑定_胴割粒.
                rs.Fields("胴割粒").Value = StrToDbl(dic("胴割粒"))

                ' The per-run count keys follow the same 個別N_主 naming as the ratio keys, minus the
                ' ratio suffix.
                If nKaisu = 1 Or nKaisu = -1 Then
                    rs.Fields("個別1_主整粒").Value = StrToDbl(dic("個別1_主整粒"))
                    rs.Fields("個別1_主着色粒").Value = StrToDbl(dic("個別1_主着色粒"))
                    rs.Fields("個別1_主死米").Value = StrToDbl(dic("個別1_主死米"))
                    rs.Fields("個別1_主胴割粒").Value = StrToDbl(dic("個別1_主胴割粒"))
                    rs.Fields("個別1_主砕粒").Value = StrToDbl(dic("個別1_主砕粒"))
                    rs.Fields("個別1_主白未熟").Value = StrToDbl(dic("個別1_主白未熟"))
                    rs.Fields("個別1_主その他").Value = StrToDbl(dic("個別1_主その他"))
                End If

                If nKaisu = 2 Or nKaisu = -1 Then
                    rs.Fields("個別2_主整粒").Value = StrToDbl(dic("個別2_主整粒"))
                    rs.Fields("個別2_主着色粒").Value = StrToDbl(dic("個別2_主着色粒"))
                    rs.Fields("個別2_主死米").Value = StrToDbl(dic("個別2_主死米"))
                    rs.Fields("個別2_主胴割粒").Value = StrToDbl(dic("個別2_主胴割粒"))
                    rs.Fields("個別2_主砕粒").Value = StrToDbl(dic("個別2_主砕粒"))
                    rs.Fields("個別2_主白未熟").Value = StrToDbl(dic("個別2_主白未熟"))
                    rs.Fields("個別2_主その他").Value = StrToDbl(dic("個別2_主その他"))
                End If

                If nKaisu = 3 Or nKaisu = -1 Then
                    rs.Fields("個別3_主整粒").Value = StrToDbl(dic("個別3_主整粒"))
                    rs.Fields("個別3_主着色粒").Value = StrToDbl(dic("個別3_主着色粒"))
                    rs.Fields("個別3_主死米").Value = StrToDbl(dic("個別3_主死米"))
                    rs.Fields("個別3_主胴割粒").Value = StrToDbl(dic("個別3_主胴割粒"))
                    rs.Fields("個別3_主砕粒").Value = StrToDbl(dic("個別3_主砕粒"))
                    rs.Fields("個別3_主白未熟").Value = StrToDbl(dic("個別3_主白未熟"))
                    rs.Fields("個別3_主その他").Value = StrToDbl(dic("個別3_主その他"))
                End If

                ' After this Close the row holds counts for the current result plus whichever runs
                ' nKaisu selected.
                rs.Update()
                rs.Close()

                '-----------------------------------------
                '長さ分布
                '-----------------------------------------

                ssql = "SELECT * FROM TDB_長さ分布 WHERE ソフトNo=" & m_nSoftNo & " AND サンプルNo=" & m_nSampleNo & ";"
                ' The four distribution tables carry no per-run columns, so every call, single run
                ' or average, overwrites them whole.
                Call rs.Open(ssql, mCn4, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockPessimistic, CommandTypeEnum.adCmdText)

                ' The distribution keys have no kind prefix. The same dictionary keys therefore
                ' feed the TDB, TDW and TDJ tables, and only one kind is saved per call.
                rs.Fields("長さ開始点").Value = StrToDbl(dic("長さ開始点"))
                ' The five summary values are stored as given. Nothing here checks them against
                ' the 60 bin values that follow.
                rs.Fields("長さ幅").Value = StrToDbl(dic("長さ幅"))
                rs.Fields("長さ個数").Value = StrToDbl(dic("長さ個数"))
                rs.Fields("長さ平均値").Value = StrToDbl(dic("長さ平均値"))
                rs.Fields("長さ標準偏差").Value = StrToDbl(dic("長さ標準偏差"))

                ' Each distribution has exactly 60 bins, stored in columns 長さ1 to 長さ60 and read
                ' from dictionary keys of the same names. The loop bound and the table columns
                ' must change together. The same holds for width, whiteness and thickness below,
                ' and for the other two kinds.
                For iLengthB = 1 To 60
                    ' Column and key names are built by plain concatenation. iLengthB 7 gives 長さ7
                    ' with no zero padding, so a key written as 長さ07 would not be found, and that
                    ' bin would store 0.
                    rs.Fields("長さ" & iLengthB).Value = StrToDbl(dic("長さ" & iLengthB))
                Next

                ' Update writes all 65 length values of the row at once: five summary fields and
                ' 60 bins.
                rs.Update()
                rs.Close()

                '-----------------------------------------
                '幅分布
                '-----------------------------------------
                ssql = "SELECT * FROM TDB_幅分布 WHERE ソフトNo=" & m_nSoftNo & " AND サンプルNo=" & m_nSampleNo & ";"
                ' Width table for kind 1, keyed by the same pair, with 幅 in place of the 長さ
                ' prefix.
                Call rs.Open(ssql, mCn4, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockPessimistic, CommandTypeEnum.adCmdText)

                ' 幅幅 is the 幅 prefix plus the same 幅 field that 長さ幅 uses, so the doubled name is
                ' the width table's counterpart of 長さ幅.
                rs.Fields("幅開始点").Value = StrToDbl(dic("幅開始点"))
                rs.Fields("幅幅").Value = StrToDbl(dic("幅幅"))
                rs.Fields("幅個数").Value = StrToDbl(dic("幅個数"))
                rs.Fields("幅平均値").Value = StrToDbl(dic("幅平均値"))
                rs.Fields("幅標準偏差").Value = StrToDbl(dic("幅標準偏差"))

                For iWidthB = 1 To 60
                    ' For iWidthB 60 the key and column are both 幅60. A bound past the table's
                    ' last bin column would raise in the Fields lookup and end the save with
                    ' False.
                    rs.Fields("幅" & iWidthB).Value = StrToDbl(dic("幅" & iWidthB))
                Next

                ' Commits the width row before the whiteness table is opened.
                rs.Update()
                rs.Close()
                '-----------------------------------------
                '白度分布
                '-----------------------------------------
                ssql = "SELECT * FROM TDB_白度分布 WHERE ソフトNo=" & m_nSoftNo & " AND サンプルNo=" & m_nSampleNo & ";"
                ' Whiteness table for kind 1, still on mCn4.
                Call rs.Open(ssql, mCn4, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockPessimistic, CommandTypeEnum.adCmdText)

                ' Whiteness uses the same five summary fields under the 白度 prefix, for example
                ' 白度平均値.
                rs.Fields("白度開始点").Value = StrToDbl(dic("白度開始点"))
                rs.Fields("白度幅").Value = StrToDbl(dic("白度幅"))
                rs.Fields("白度個数").Value = StrToDbl(dic("白度個数"))
                rs.Fields("白度平均値").Value = StrToDbl(dic("白度平均値"))
                rs.Fields("白度標準偏差").Value = StrToDbl(dic("白度標準偏差"))

                For iWhiteB = 1 To 60
                    ' Bins 白度1 to 白度60 follow the same naming as the length and width bins.
                    rs.Fields("白度" & iWhiteB).Value = StrToDbl(dic("白度" & iWhiteB))
                Next

                rs.Update()
                rs.Close()

                '-----------------------------------------
                '厚み分布
                '-----------------------------------------
                ssql = "SELECT * FROM TDB_厚み分布 WHERE ソフトNo=" & m_nSoftNo & " AND サンプルNo=" & m_nSampleNo & ";"
                ' Thickness is the last distribution for kind 1 and is opened once the whiteness
                ' table is closed.
                Call rs.Open(ssql, mCn4, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockPessimistic, CommandTypeEnum.adCmdText)

                rs.Fields("厚み開始点").Value = StrToDbl(dic("厚み開始点"))
                rs.Fields("厚み幅").Value = StrToDbl(dic("厚み幅"))
                rs.Fields("厚み個数").Value = StrToDbl(dic("厚み個数"))
                rs.Fields("厚み平均値").Value = StrToDbl(dic("厚み平均値"))
                rs.Fields("厚み標準偏差").Value = StrToDbl(dic("厚み標準偏差"))

                For iThickB = 1 To 60
                    ' The keys 厚み1 to 厚み60 share their prefix with 厚み幅 and 厚み個数 but do not collide
                    ' with them, since each bin key ends in its number.
                    rs.Fields("厚み" & iThickB).Value = StrToDbl(dic("厚み" & iThickB))
                Next

                rs.Update()
                rs.Close()
                '-----------------------------------------
                '米鑑定
                '-----------------------------------------
                ssql = "SELECT * FROM TDB_米鑑定 WHERE ソフトNo=" & m_nSoftNo & " AND サンプルNo=" & m_nSampleNo & ";"
                ' Grading table for kind 1, which again must already hold one row for this ソフトNo
                ' and サンプルNo.
                Call rs.Open(ssql, mCn4, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockPessimistic, CommandTypeEnum.adCmdText)

                ' These keys carry the 米鑑定_ prefix because the plain keys 着色粒, 死米, 胴割粒, 砕粒 and 整粒
                ' already hold the values written to TDB_粒測定値. Reading the plain key here would
                ' store that value in the grading table instead of the grading result.
                rs.Fields("着色粒").Value = StrToDbl(dic("米鑑定_着色粒"))
                rs.Fields("死米").Value = StrToDbl(dic("米鑑定_死米"))
                rs.Fields("胴割粒").Value = StrToDbl(dic("米鑑定_胴割粒"))
                rs.Fields("砕粒").Value = StrToDbl(dic("米鑑定_砕粒"))
                ' The grading column 白未熟粒 is read from 米鑑定_白未熟粒, in line with the prefix used for
                ' the whole group.
                rs.Fields("白未熟粒").Value = StrToDbl(dic("米鑑定_白未熟粒"))
                rs.Fields("整粒").Value = StrToDbl(dic("米鑑定_整粒"))
                rs.Fields("その他").Value = StrToDbl(dic("米鑑定_その他"))

                ' CInt raises on an empty or non-numeric string, ending the save with False after
                ' the earlier tables of this kind are already written. It also rounds half to even
                ' on a fractional string: "2.5" becomes 2 and "3.5" becomes 4.
                rs.Fields("異種穀粒").Value = CInt(dic("米鑑定_異種穀粒"))
                ' If this CInt raises after the other fields are set, the Catch finds a pending
                ' edit and cancels it, so none of this table's new values are written.
                rs.Fields("異物").Value = CInt(dic("米鑑定_異物"))

                ' Last Update for kind 1. The 米の種類 checks for "2" and "3" then fail, and the
                ' method returns True.
                rs.Update()
                rs.Close()
            End If


            ' Kind 2 uses its own class names (完全粒, 粉状質粒, 損傷粒, 異種, 異物), so its ratio and count
            ' tables share few keys with kind 1.
            If dic("米の種類") = "2" Then
                ' Kind 2 follows kind 1's steps on TDW tables. It differs in its class columns,
                ' its grading contents and the three CInt conversions in the header.
                ssql = "SELECT * FROM TDW_Main WHERE ソフトNo=" & m_nSoftNo & " AND サンプルNo=" & m_nSampleNo & ";"
                Call rs.Open(ssql, mCn2, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockPessimistic, CommandTypeEnum.adCmdText)

                ' The header text and number fields are handled as for kind 1, including CLng on
                ' 機体番号 and 受付番号.
                rs.Fields("型式").Value = dic("型式")
                rs.Fields("機体番号").Value = CLng(dic("機体番号"))
                rs.Fields("メーカー").Value = dic("メーカー")
                rs.Fields("受付番号").Value = CLng(dic("受付番号"))
                rs.Fields("受付コード").Value = dic("受付コード")

                ' An empty 測定日付 leaves the stored date in place, as in kind 1.
                If dic("測定日付") <> "" Then
                    rs.Fields("測定日付").Value = dic("測定日付")
                End If
                ' Kinds 2 and 3 convert these three values with CInt, where kind 1 uses StrToInt.
                ' Here an empty or non-numeric string raises, and the save stops with False before
                ' the header row is updated.
                rs.Fields("測定粒数").Value = CInt(dic("測定粒数"))
                ' CInt rounds to even: 検量線番号 "2.5" stores 2 and "3.5" stores 4, while kind 1's
                ' StrToInt would store 0 for both.
                rs.Fields("検量線番号").Value = CInt(dic("検量線番号"))
                ' Here CInt turns the text "True" into -1, whereas kind 1 would store 0 for that
                ' text.
                rs.Fields("検査機フラグ").Value = CInt(dic("検査機フラグ"))

                ' The two flags use the same exact-"True" test as kind 1.
                rs.Fields("画像圧縮フラグ").Value = IIf(dic("画像圧縮フラグ") = "True", 1, 0)
                rs.Fields("胴割測定有無").Value = IIf(dic("胴割測定有無") = "True", 1, 0)


                ' Same rule as kind 1: the dictionary supplies the counts only for the averaged
                ' result.
                If nKaisu = -1 Then '平均時
                    ' In averaged mode these two go through StrToInt, so they do not raise even
                    ' though the three CInt fields above can.
                    rs.Fields("総平均回数").Value = StrToInt(dic("総平均回数"))
                    rs.Fields("現平均回数").Value = StrToInt(dic("現平均回数"))
                Else '詳細時
                    ' Single-run mode copies the object's counts, as kinds 1 and 3 also do.
                    rs.Fields("総平均回数").Value = m_nCurMeasAll
                    rs.Fields("現平均回数").Value = m_nCurMeasAvg
                End If

                ' The same five received-item flags are written for this kind, read from the
                ' object at save time.
                rs.Fields("受信項目表反射").Value = IIf(m_bGazou1 = True, 1, 0)
                rs.Fields("受信項目表透過").Value = IIf(m_bGazou2 = True, 1, 0)
                rs.Fields("受信項目表胴割").Value = IIf(m_bGazou3 = True, 1, 0)
                rs.Fields("受信項目厚み").Value = IIf(m_bGazou4 = True, 1, 0)
                rs.Fields("受信項目裏").Value = IIf(m_bGazou5 = True, 1, 0)

                ' Same per-run rule as kind 1: a run number writes only its own count, and -1
                ' writes all three.
                Select Case nKaisu
                    Case 1
                        '個別測定1回目
                        rs.Fields("個別1_測定粒数").Value = StrToInt(dic("個別1_測定粒数"))
                    Case 2
                        '個別測定2回目
                        rs.Fields("個別2_測定粒数").Value = StrToInt(dic("個別2_測定粒数"))
                    Case 3
                        '個別測定3回目
                        rs.Fields("個別3_測定粒数").Value = StrToInt(dic("個別3_測定粒数"))
                    ' The average writes all three run counts, as in kind 1.
                    Case -1
                        '平均の場合、個別もすべて保存する
                        rs.Fields("個別1_測定粒数").Value = StrToInt(dic("個別1_測定粒数"))
                        rs.Fields("個別2_測定粒数").Value = StrToInt(dic("個別2_測定粒数"))
                        rs.Fields("個別3_測定粒数").Value = StrToInt(dic("個別3_測定粒数"))
                End Select

                ' Commits the TDW_Main row. The ratio tables are opened next on the same
                ' connection.
                rs.Update()
                rs.Close()
                '-----------------------------------------
                '重比測定値
                '-----------------------------------------
                ssql = "SELECT * FROM TDW_重比測定値 WHERE ソフトNo=" & m_nSoftNo & " AND サンプルNo=" & m_nSampleNo & ";"
                ' Weight-ratio table for kind 2, keyed by the same ソフトNo and サンプルNo pair.
                Call rs.Open(ssql, mCn2, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockPessimistic, CommandTypeEnum.adCmdText)

                ' Kind 2 has no 主 classes, so the six 中 classes, including the combined 中異種異物,
                ' lead its ratio row.
                rs.Fields("中完全粒重比").Value = StrToDbl(dic("中完全粒重比"))
                rs.Fields("中粉状質粒重比").Value = StrToDbl(dic("中粉状質粒重比"))
                rs.Fields("中被害粒重比").Value = StrToDbl(dic("中被害粒重比"))
                rs.Fields("中着色粒重比").Value = StrToDbl(dic("中着色粒重比"))
                rs.Fields("中砕粒重比").Value = StrToDbl(dic("中砕粒重比"))
                rs.Fields("中異種異物重比").Value = StrToDbl(dic("中異種異物重比"))

                ' 完全粒 takes the place of kind 1's 整粒 among the detailed classes.
                rs.Fields("完全粒重比").Value = StrToDbl(dic("完全粒重比"))
                rs.Fields("胴割粒重比").Value = StrToDbl(dic("胴割粒重比"))

                ' 全粉状質粒 and 半粉状質粒 are read from separate keys. Neither is derived here from the
                ' other or from 中粉状質粒.
                rs.Fields("全粉状質粒重比").Value = StrToDbl(dic("全粉状質粒重比"))
                rs.Fields("半粉状質粒重比").Value = StrToDbl(dic("半粉状質粒重比"))
                rs.Fields("背腹白粒重比").Value = StrToDbl(dic("背腹白粒重比"))
                rs.Fields("損傷粒重比").Value = StrToDbl(dic("損傷粒重比"))
                rs.Fields("その他被害粒重比").Value = StrToDbl(dic("その他被害粒重比"))
                rs.Fields("部分着色粒重比").Value = StrToDbl(dic("部分着色粒重比"))
                rs.Fields("全面着色粒重比").Value = StrToDbl(dic("全面着色粒重比"))
                rs.Fields("砕粒重比").Value = StrToDbl(dic("砕粒重比"))
                ' Separate 異種重比 and 異物重比 keys are read alongside 中異種異物重比, and the code does not
                ' relate the two to each other.
                rs.Fields("異種重比").Value = StrToDbl(dic("異種重比"))
                rs.Fields("異物重比").Value = StrToDbl(dic("異物重比"))

                ' For kind 2 the per-run columns cover the six 中 classes, including the combined
                ' 中異種異物. 異種 and 異物 are stored separately only for the current result.
                If nKaisu = 1 Or nKaisu = -1 Then
                    ' The 個別1_ block covers six columns, one fewer than kind 1's seven 主 classes.
                    rs.Fields("個別1_中完全粒重比").Value = StrToDbl(dic("個別1_中完全粒重比"))
                    rs.Fields("個別1_中粉状質粒重比").Value = StrToDbl(dic("個別1_中粉状質粒重比"))
                    rs.Fields("個別1_中被害粒重比").Value = StrToDbl(dic("個別1_中被害粒重比"))
                    rs.Fields("個別1_中着色粒重比").Value = StrToDbl(dic("個別1_中着色粒重比"))
                    rs.Fields("個別1_中砕粒重比").Value = StrToDbl(dic("個別1_中砕粒重比"))
                    rs.Fields("個別1_中異種異物重比").Value = StrToDbl(dic("個別1_中異種異物重比"))
                End If

                ' Runs for nKaisu 2 or -1 and leaves the other runs' columns as stored.
                If nKaisu = 2 Or nKaisu = -1 Then
                    rs.Fields("個別2_中完全粒重比").Value = StrToDbl(dic("個別2_中完全粒重比"))
                    rs.Fields("個別2_中粉状質粒重比").Value = StrToDbl(dic("個別2_中粉状質粒重比"))
                    rs.Fields("個別2_中被害粒重比").Value = StrToDbl(dic("個別2_中被害粒重比"))
                    rs.Fields("個別2_中着色粒重比").Value = StrToDbl(dic("個別2_中着色粒重比"))
                    rs.Fields("個別2_中砕粒重比").Value = StrToDbl(dic("個別2_中砕粒重比"))
                    rs.Fields("個別2_中異種異物重比").Value = StrToDbl(dic("個別2_中異種異物重比"))
                End If

                ' Runs for nKaisu 3 or -1. With nKaisu 0 none of these blocks runs.
                If nKaisu = 3 Or nKaisu = -1 Then
                    rs.Fields("個別3_中完全粒重比").Value = StrToDbl(dic("個別3_中完全粒重比"))
                    rs.Fields("個別3_中粉状質粒重比").Value = StrToDbl(dic("個別3_中粉状質粒重比"))
                    rs.Fields("個別3_中被害粒重比").Value = StrToDbl(dic("個別3_中被害粒重比"))
                    rs.Fields("個別3_中着色粒重比").Value = StrToDbl(dic("個別3_中着色粒重比"))
                    rs.Fields("個別3_中砕粒重比").Value = StrToDbl(dic("個別3_中砕粒重比"))
                    rs.Fields("個別3_中異種異物重比").Value = StrToDbl(dic("個別3_中異種異物重比"))
                End If

                ' Commits the kind-2 weight-ratio row.
                rs.Update()
                rs.Close()

                '-----------------------------------------
                '粒比測定値
                '-----------------------------------------
                ssql = "SELECT * FROM TDW_粒比測定値 WHERE ソフトNo=" & m_nSoftNo & " AND サンプルNo=" & m_nSampleNo & ";"
                ' 粒比 table for kind 2, with the same layout as its 重比 table and 粒比 in place of 重比.
                Call rs.Open(ssql, mCn2, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockPessimistic, CommandTypeEnum.adCmdText)

                rs.Fields("中完全粒粒比").Value = StrToDbl(dic("中完全粒粒比"))
                rs.Fields("中粉状質粒粒比").Value = StrToDbl(dic("中粉状質粒粒比"))
                rs.Fields("中被害粒粒比").Value = StrToDbl(dic("中被害粒粒比"))
                rs.Fields("中着色粒粒比").Value = StrToDbl(dic("中着色粒粒比"))
                rs.Fields("中砕粒粒比").Value = StrToDbl(dic("中砕粒粒比"))
                rs.Fields("中異種異物粒比").Value = StrToDbl(dic("中異種異物粒比"))

                rs.Fields("完全粒粒比").Value = StrToDbl(dic("完全粒粒比"))
                rs.Fields("胴割粒粒比").Value = StrToDbl(dic("胴割粒粒比"))

                rs.Fields("全粉状質粒粒比").Value = StrToDbl(dic("全粉状質粒粒比"))
                rs.Fields("半粉状質粒粒比").Value = StrToDbl(dic("半粉状質粒粒比"))
                rs.Fields("背腹白粒粒比").Value = StrToDbl(dic("背腹白粒粒比"))
                rs.Fields("損傷粒粒比").Value = StrToDbl(dic("損傷粒粒比"))
                rs.Fields("その他被害粒粒比").Value = StrToDbl(dic("その他被害粒粒比"))
                rs.Fields("部分着色粒粒比").Value = StrToDbl(dic("部分着色粒粒比"))
                rs.Fields("全面着色粒粒比").Value = StrToDbl(dic("全面着色粒粒比"))
                rs.Fields("砕粒粒比").Value = StrToDbl(dic("砕粒粒比"))
                ' 異種粒比 and 異物粒比 are single columns with no per-run copies.
                rs.Fields("異種粒比").Value = StrToDbl(dic("異種粒比"))
                rs.Fields("異物粒比").Value = StrToDbl(dic("異物粒比"))

                ' Per-run 粒比 blocks follow the same nKaisu conditions as the weight table.
                If nKaisu = 1 Or nKaisu = -1 Then
                    rs.Fields("個別1_中完全粒粒比").Value = StrToDbl(dic("個別1_中完全粒粒比"))
                    rs.Fields("個別1_中粉状質粒粒比").Value = StrToDbl(dic("個別1_中粉状質粒粒比"))
                    rs.Fields("個別1_中被害粒粒比").Value = StrToDbl(dic("個別1_中被害粒粒比"))
                    rs.Fields("個別1_中着色粒粒比").Value = StrToDbl(dic("個別1_中着色粒粒比"))
                    rs.Fields("個別1_中砕粒粒比").Value = StrToDbl(dic("個別1_中砕粒粒比"))
                    rs.Fields("個別1_中異種異物粒比").Value = StrToDbl(dic("個別1_中異種異物粒比"))
                End If

                If nKaisu = 2 Or nKaisu = -1 Then
                    rs.Fields("個別2_中完全粒粒比").Value = StrToDbl(dic("個別2_中完全粒粒比"))
                    rs.Fields("個別2_中粉状質粒粒比").Value = StrToDbl(dic("個別2_中粉状質粒粒比"))
                    rs.Fields("個別2_中被害粒粒比").Value = StrToDbl(dic("個別2_中被害粒粒比"))
                    rs.Fields("個別2_中着色粒粒比").Value = StrToDbl(dic("個別2_中着色粒粒比"))
                    rs.Fields("個別2_中砕粒粒比").Value = StrToDbl(dic("個別2_中砕粒粒比"))
                    rs.Fields("個別2_中異種異物粒比").Value = StrToDbl(dic("個別2_中異種異物粒比"))
                End If


                If nKaisu = 3 Or nKaisu = -1 Then
                    rs.Fields("個別3_中完全粒粒比").Value = StrToDbl(dic("個別3_中完全粒粒比"))
                    rs.Fields("個別3_中粉状質粒粒比").Value = StrToDbl(dic("個別3_中粉状質粒粒比"))
                    rs.Fields("個別3_中被害粒粒比").Value = StrToDbl(dic("個別3_中被害粒粒比"))
                    rs.Fields("個別3_中着色粒粒比").Value = StrToDbl(dic("個別3_中着色粒粒比"))
                    rs.Fields("個別3_中砕粒粒比").Value = StrToDbl(dic("個別3_中砕粒粒比"))
                    rs.Fields("個別3_中異種異物粒比").Value = StrToDbl(dic("個別3_中異種異物粒比"))
                End If

                ' Commits the kind-2 粒比 row before the count table is opened.
                rs.Update()
                rs.Close()

                '-----------------------------------------
                '粒測定値
                '-----------------------------------------
                ssql = "SELECT * FROM TDW_粒測定値 WHERE ソフトNo=" & m_nSoftNo & " AND サンプルNo=" & m_nSampleNo & ";"
                ' Count table for kind 2, keyed by bare class names such as 完全粒 and 異種.
                Call rs.Open(ssql, mCn2, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockPessimistic, CommandTypeEnum.adCmdText)

                rs.Fields("中完全粒").Value = StrToDbl(dic("中完全粒"))
                rs.Fields("中粉状質粒").Value = StrToDbl(dic("中粉状質粒"))
                rs.Fields("中被害粒").Value = StrToDbl(dic("中被害粒"))
                rs.Fields("中着色粒").Value = StrToDbl(dic("中着色粒"))
                rs.Fields("中砕粒").Value = StrToDbl(dic("中砕粒"))
                rs.Fields("中異種異物").Value = StrToDbl(dic("中異種異物"))

                ' 完全粒 here is the count. The grading table reads 米鑑定_完全粒 instead.
                rs.Fields("完全粒").Value = StrToDbl(dic("完全粒"))
                rs.Fields("胴割粒").Value = StrToDbl(dic("胴割粒"))

                rs.Fields("全粉状質粒").Value = StrToDbl(dic("全粉状質粒"))
                rs.Fields("半粉状質粒").Value = StrToDbl(dic("半粉状質粒"))
                rs.Fields("背腹白粒").Value = StrToDbl(dic("背腹白粒"))
                rs.Fields("損傷粒").Value = StrToDbl(dic("損傷粒"))
                rs.Fields("その他被害粒").Value = StrToDbl(dic("その他被害粒"))
                rs.Fields("部分着色粒").Value = StrToDbl(dic("部分着色粒"))
                rs.Fields("全面着色粒").Value = StrToDbl(dic("全面着色粒"))
                rs.Fields("砕粒").Value = StrToDbl(dic("砕粒"))
                ' The 異種 and 異物 counts also go through StrToDbl, so an empty key stores 0 rather
                ' than raising as kind 1's grading CInt does.
                rs.Fields("異種").Value = StrToDbl(dic("異種"))
                rs.Fields("異物").Value = StrToDbl(dic("異物"))

                If nKaisu = 1 Or nKaisu = -1 Then
                    rs.Fields("個別1_中完全粒").Value = StrToDbl(dic("個別1_中完全粒"))
                    rs.Fields("個別1_中粉状質粒").Value = StrToDbl(dic("個別1_中粉状質粒"))
                    rs.Fields("個別1_中被害粒").Value = StrToDbl(dic("個別1_中被害粒"))
                    rs.Fields("個別1_中着色粒").Value = StrToDbl(dic("個別1_中着色粒"))
                    rs.Fields("個別1_中砕粒").Value = StrToDbl(dic("個別1_中砕粒"))
                    rs.Fields("個別1_中異種異物").Value = StrToDbl(dic("個別1_中異種異物"))
                End If

                If nKaisu = 2 Or nKaisu = -1 Then
                    rs.Fields("個別2_中完全粒").Value = StrToDbl(dic("個別2_中完全粒"))
                    rs.Fields("個別2_中粉状質粒").Value = StrToDbl(dic("個別2_中粉状質粒"))
                    rs.Fields("個別2_中被害粒").Value = StrToDbl(dic("個別2_中被害粒"))
                    rs.Fields("個別2_中着色粒").Value = StrToDbl(dic("個別2_中着色粒"))
                    rs.Fields("個別2_中砕粒").Value = StrToDbl(dic("個別2_中砕粒"))
                    rs.Fields("個別2_中異種異物").Value = StrToDbl(dic("個別2_中異種異物"))
                End If

                If nKaisu = 3 Or nKaisu = -1 Then
                    rs.Fields("個別3_中完全粒").Value = StrToDbl(dic("個別3_中完全粒"))
                    rs.Fields("個別3_中粉状質粒").Value = StrToDbl(dic("個別3_中粉状質粒"))
                    rs.Fields("個別3_中被害粒").Value = StrToDbl(dic("個別3_中被害粒"))
                    rs.Fields("個別3_中着色粒").Value = StrToDbl(dic("個別3_中着色粒"))
                    rs.Fields("個別3_中砕粒").Value = StrToDbl(dic("個別3_中砕粒"))
                    rs.Fields("個別3_中異種異物").Value = StrToDbl(dic("個別3_中異種異物"))
                End If

                ' After this Close the kind-2 count row holds the current result plus the selected
                ' runs.
                rs.Update()
                rs.Close()

                '-----------------------------------------
                '長さ分布
                '-----------------------------------------

                ssql = "SELECT * FROM TDW_長さ分布 WHERE ソフトNo=" & m_nSoftNo & " AND サンプルNo=" & m_nSampleNo & ";"
                ' Kind 2's four distribution tables repeat kind 1's steps with TDW table names and
                ' mCn2. The dictionary keys are the same.
                Call rs.Open(ssql, mCn2, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockPessimistic, CommandTypeEnum.adCmdText)

                rs.Fields("長さ開始点").Value = StrToDbl(dic("長さ開始点"))
                rs.Fields("長さ幅").Value = StrToDbl(dic("長さ幅"))
                rs.Fields("長さ個数").Value = StrToDbl(dic("長さ個数"))
                rs.Fields("長さ平均値").Value = StrToDbl(dic("長さ平均値"))
                rs.Fields("長さ標準偏差").Value = StrToDbl(dic("長さ標準偏差"))

                For iLengthW = 1 To 60
                    ' Same concatenated key and column names as kind 1: iLengthW 60 gives 長さ60.
                    rs.Fields("長さ" & iLengthW).Value = StrToDbl(dic("長さ" & iLengthW))
                Next

                rs.Update()
                rs.Close()

                '-----------------------------------------
                '幅分布
                '-----------------------------------------
                ssql = "SELECT * FROM TDW_幅分布 WHERE ソフトNo=" & m_nSoftNo & " AND サンプルNo=" & m_nSampleNo & ";"
                Call rs.Open(ssql, mCn2, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockPessimistic, CommandTypeEnum.adCmdText)

                rs.Fields("幅開始点").Value = StrToDbl(dic("幅開始点"))
                rs.Fields("幅幅").Value = StrToDbl(dic("幅幅"))
                rs.Fields("幅個数").Value = StrToDbl(dic("幅個数"))
                rs.Fields("幅平均値").Value = StrToDbl(dic("幅平均値"))
                rs.Fields("幅標準偏差").Value = StrToDbl(dic("幅標準偏差"))

                For iWidthW = 1 To 60
                    rs.Fields("幅" & iWidthW).Value = StrToDbl(dic("幅" & iWidthW))
                Next

                rs.Update()
                rs.Close()

                '-----------------------------------------
                '白度分布
                '-----------------------------------------
                ssql = "SELECT * FROM TDW_白度分布 WHERE ソフトNo=" & m_nSoftNo & " AND サンプルNo=" & m_nSampleNo & ";"
                ' Whiteness table for kind 2, written exactly like kind 1's.
                Call rs.Open(ssql, mCn2, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockPessimistic, CommandTypeEnum.adCmdText)

                rs.Fields("白度開始点").Value = StrToDbl(dic("白度開始点"))
                rs.Fields("白度幅").Value = StrToDbl(dic("白度幅"))
                rs.Fields("白度個数").Value = StrToDbl(dic("白度個数"))
                rs.Fields("白度平均値").Value = StrToDbl(dic("白度平均値"))
                rs.Fields("白度標準偏差").Value = StrToDbl(dic("白度標準偏差"))

                For iWhiteW = 1 To 60
                    rs.Fields("白度" & iWhiteW).Value = StrToDbl(dic("白度" & iWhiteW))
                Next

                rs.Update()
                rs.Close()

                '-----------------------------------------
                '厚み分布
                '-----------------------------------------
                ssql = "SELECT * FROM TDW_厚み分布 WHERE ソフトNo=" & m_nSoftNo & " AND サンプルNo=" & m_nSampleNo & ";"
                Call rs.Open(ssql, mCn2, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockPessimistic, CommandTypeEnum.adCmdText)

                rs.Fields("厚み開始点").Value = StrToDbl(dic("厚み開始点"))
                rs.Fields("厚み幅").Value = StrToDbl(dic("厚み幅"))
                rs.Fields("厚み個数").Value = StrToDbl(dic("厚み個数"))
                rs.Fields("厚み平均値").Value = StrToDbl(dic("厚み平均値"))
                rs.Fields("厚み標準偏差").Value = StrToDbl(dic("厚み標準偏差"))

                For iThickW = 1 To 60
                    rs.Fields("厚み" & iThickW).Value = StrToDbl(dic("厚み" & iThickW))
                Next

                rs.Update()
                rs.Close()
                '-----------------------------------------
                '米鑑定
                '-----------------------------------------
                ssql = "SELECT * FROM TDW_米鑑定 WHERE ソフトNo=" & m_nSoftNo & " AND サンプルNo=" & m_nSampleNo & ";"
                ' Grading table for kind 2, the last table this kind writes.
                Call rs.Open(ssql, mCn2, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockPessimistic, CommandTypeEnum.adCmdText)

                ' The 米鑑定_ prefix keeps these keys apart from 着色粒, 砕粒 and 完全粒, which hold the
                ' values written to TDW_粒測定値.
                rs.Fields("着色粒").Value = StrToDbl(dic("米鑑定_着色粒"))
                ' Kind 2 grading stores 被害粒, 粉状質粒 and a combined 異種異物, all as doubles. Kind 1
                ' instead stores 異種穀粒 and 異物 separately as integers through CInt.
                rs.Fields("被害粒").Value = StrToDbl(dic("米鑑定_被害粒"))
                ' 砕粒 follows the same prefix rule: it reads 米鑑定_砕粒, not the 砕粒 count written to
                ' TDW_粒測定値.
                rs.Fields("砕粒").Value = StrToDbl(dic("米鑑定_砕粒"))
                rs.Fields("粉状質粒").Value = StrToDbl(dic("米鑑定_粉状質粒"))
                rs.Fields("完全粒").Value = StrToDbl(dic("米鑑定_完全粒"))
                ' A single combined 異種異物 value goes through StrToDbl, so an empty key stores 0
                ' instead of raising.
                rs.Fields("異種異物").Value = StrToDbl(dic("米鑑定_異種異物"))

                ' Last Update for kind 2. The kind-3 check then fails, and the method returns
                ' True.
                rs.Update()
                rs.Close()
            End If


            ' Kind 3 saves the header, ratio, count and four distribution tables, but it writes no
            ' grading table.
            If dic("米の種類") = "3" Then
                ' Kind 3 uses TDJ tables. Its header steps match kind 2, including CInt on the
                ' three counts.
                ssql = "SELECT * FROM TDJ_Main WHERE ソフトNo=" & m_nSoftNo & " AND サンプルNo=" & m_nSampleNo & ";"
                Call rs.Open(ssql, mCn6, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockPessimistic, CommandTypeEnum.adCmdText)

                rs.Fields("型式").Value = dic("型式")
                rs.Fields("機体番号").Value = CLng(dic("機体番号"))
                rs.Fields("メーカー").Value = dic("メーカー")
                rs.Fields("受付番号").Value = CLng(dic("受付番号"))
                rs.Fields("受付コード").Value = dic("受付コード")

                If dic("測定日付") <> "" Then
                    rs.Fields("測定日付").Value = dic("測定日付")
                End If
                ' An empty 測定粒数 raises here, so a kind-3 dictionary must carry numeric text for
                ' this key and the next two.
                rs.Fields("測定粒数").Value = CInt(dic("測定粒数"))
                rs.Fields("検量線番号").Value = CInt(dic("検量線番号"))
                rs.Fields("検査機フラグ").Value = CInt(dic("検査機フラグ"))

                rs.Fields("画像圧縮フラグ").Value = IIf(dic("画像圧縮フラグ") = "True", 1, 0)
                rs.Fields("胴割測定有無").Value = IIf(dic("胴割測定有無") = "True", 1, 0)

                ' Same rule as kind 1: the dictionary supplies the counts only for the averaged
                ' result.
                If nKaisu = -1 Then '平均時
                    rs.Fields("総平均回数").Value = StrToInt(dic("総平均回数"))
                    rs.Fields("現平均回数").Value = StrToInt(dic("現平均回数"))
                Else '詳細時
                    rs.Fields("総平均回数").Value = m_nCurMeasAll
                    rs.Fields("現平均回数").Value = m_nCurMeasAvg
                End If

                rs.Fields("受信項目表反射").Value = IIf(m_bGazou1 = True, 1, 0)
                rs.Fields("受信項目表透過").Value = IIf(m_bGazou2 = True, 1, 0)
                rs.Fields("受信項目表胴割").Value = IIf(m_bGazou3 = True, 1, 0)
                rs.Fields("受信項目厚み").Value = IIf(m_bGazou4 = True, 1, 0)
                rs.Fields("受信項目裏").Value = IIf(m_bGazou5 = True, 1, 0)

                ' Same per-run rule as kind 1: a run number writes only its own count, and -1
                ' writes all three.
                Select Case nKaisu
                    Case 1
                        '個別測定1回目
                        rs.Fields("個別1_測定粒数").Value = StrToInt(dic("個別1_測定粒数"))
                    Case 2
                        '個別測定2回目
                        rs.Fields("個別2_測定粒数").Value = StrToInt(dic("個別2_測定粒数"))
                    Case 3
                        '個別測定3回目
                        rs.Fields("個別3_測定粒数").Value = StrToInt(dic("個別3_測定粒数"))
                    Case -1
                        '平均の場合、個別もすべて保存する
                        rs.Fields("個別1_測定粒数").Value = StrToInt(dic("個別1_測定粒数"))
                        rs.Fields("個別2_測定粒数").Value = StrToInt(dic("個別2_測定粒数"))
                        rs.Fields("個別3_測定粒数").Value = StrToInt(dic("個別3_測定粒数"))
                End Select

                ' Commits the TDJ_Main row before the ratio tables.
                rs.Update()
                rs.Close()
                '-----------------------------------------
                '重比測定値
                '-----------------------------------------
                ssql = "SELECT * FROM TDJ_重比測定値 WHERE ソフトNo=" & m_nSoftNo & " AND サンプルNo=" & m_nSampleNo & ";"
                Call rs.Open(ssql, mCn6, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockPessimistic, CommandTypeEnum.adCmdText)

                ' The 大 classes appear only in kind 3. They go to the combined-result columns and
                ' have no per-run copies.
                rs.Fields("大整粒重比").Value = StrToDbl(dic("大整粒重比"))
                ' 大胴割粒 and 大その他 complete the three 大 classes, each read from a key of the same
                ' name.
                rs.Fields("大胴割粒重比").Value = StrToDbl(dic("大胴割粒重比"))
                rs.Fields("大その他重比").Value = StrToDbl(dic("大その他重比"))
                rs.Fields("中整粒重比").Value = StrToDbl(dic("中整粒重比"))
                rs.Fields("中未熟粒重比").Value = StrToDbl(dic("中未熟粒重比"))
                rs.Fields("中被害粒重比").Value = StrToDbl(dic("中被害粒重比"))
                rs.Fields("中死米重比").Value = StrToDbl(dic("中死米重比"))
                rs.Fields("中着色粒重比").Value = StrToDbl(dic("中着色粒重比"))
                rs.Fields("中胴割粒重比").Value = StrToDbl(dic("中胴割粒重比"))

                ' The 心白 and 無心白 classes replace kind 1's 乳白, 基部未熟 and 背腹白 classes in this kind's
                ' tables.
                rs.Fields("心白整粒重比").Value = StrToDbl(dic("心白整粒重比"))
                ' 無心白整粒 pairs with 心白整粒 above. The other pair, 心白その他未熟粒 and 無心白その他未熟粒, follows
                ' with 青未熟粒 between them.
                rs.Fields("無心白整粒重比").Value = StrToDbl(dic("無心白整粒重比"))
                rs.Fields("心白その他未熟粒重比").Value = StrToDbl(dic("心白その他未熟粒重比"))
                rs.Fields("青未熟粒重比").Value = StrToDbl(dic("青未熟粒重比"))
                rs.Fields("無心白その他未熟粒重比").Value = StrToDbl(dic("無心白その他未熟粒重比"))
                rs.Fields("砕粒重比").Value = StrToDbl(dic("砕粒重比"))
                rs.Fields("その他被害粒重比").Value = StrToDbl(dic("その他被害粒重比"))
                rs.Fields("青死米重比").Value = StrToDbl(dic("青死米重比"))
                rs.Fields("白死米重比").Value = StrToDbl(dic("白死米重比"))
                rs.Fields("全面着色粒重比").Value = StrToDbl(dic("全面着色粒重比"))
                rs.Fields("部分着色粒重比").Value = StrToDbl(dic("部分着色粒重比"))
                ' As in kind 1, this 胴割粒重比 is its own key, apart from 大胴割粒重比 and 中胴割粒重比.
                rs.Fields("胴割粒重比").Value = StrToDbl(dic("胴割粒重比"))

                ' For kind 3 the per-run columns cover the six 中 classes only. The 大 classes and
                ' the detailed classes are stored for the current result only.
                If nKaisu = 1 Or nKaisu = -1 Then
                    ' Kind 3's per-run ratios use the 個別N_中 prefix, following kind 2's scheme
                    ' rather than kind 1's 個別N_主.
                    rs.Fields("個別1_中整粒重比").Value = StrToDbl(dic("個別1_中整粒重比"))
                    rs.Fields("個別1_中未熟粒重比").Value = StrToDbl(dic("個別1_中未熟粒重比"))
                    rs.Fields("個別1_中被害粒重比").Value = StrToDbl(dic("個別1_中被害粒重比"))
                    rs.Fields("個別1_中死米重比").Value = StrToDbl(dic("個別1_中死米重比"))
                    rs.Fields("個別1_中着色粒重比").Value = StrToDbl(dic("個別1_中着色粒重比"))
                    rs.Fields("個別1_中胴割粒重比").Value = StrToDbl(dic("個別1_中胴割粒重比"))
                End If

                If nKaisu = 2 Or nKaisu = -1 Then
                    rs.Fields("個別2_中整粒重比").Value = StrToDbl(dic("個別2_中整粒重比"))
                    rs.Fields("個別2_中未熟粒重比").Value = StrToDbl(dic("個別2_中未熟粒重比"))
                    rs.Fields("個別2_中被害粒重比").Value = StrToDbl(dic("個別2_中被害粒重比"))
                    rs.Fields("個別2_中死米重比").Value = StrToDbl(dic("個別2_中死米重比"))
                    rs.Fields("個別2_中着色粒重比").Value = StrToDbl(dic("個別2_中着色粒重比"))
                    rs.Fields("個別2_中胴割粒重比").Value = StrToDbl(dic("個別2_中胴割粒重比"))
                End If

                If nKaisu = 3 Or nKaisu = -1 Then
                    rs.Fields("個別3_中整粒重比").Value = StrToDbl(dic("個別3_中整粒重比"))
                    rs.Fields("個別3_中未熟粒重比").Value = StrToDbl(dic("個別3_中未熟粒重比"))
                    rs.Fields("個別3_中被害粒重比").Value = StrToDbl(dic("個別3_中被害粒重比"))
                    rs.Fields("個別3_中死米重比").Value = StrToDbl(dic("個別3_中死米重比"))
                    rs.Fields("個別3_中着色粒重比").Value = StrToDbl(dic("個別3_中着色粒重比"))
                    rs.Fields("個別3_中胴割粒重比").Value = StrToDbl(dic("個別3_中胴割粒重比"))
                End If

                ' Commits the kind-3 weight-ratio row.
                rs.Update()
                rs.Close()
                '-----------------------------------------
                '粒比測定値
                '-----------------------------------------

                ssql = "SELECT * FROM TDJ_粒比測定値 WHERE ソフトNo=" & m_nSoftNo & " AND サンプルNo=" & m_nSampleNo & ";"
                ' The 粒比 table of kind 3 repeats its 重比 layout, with 粒比 names and the same per-run
                ' conditions.
                Call rs.Open(ssql, mCn6, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockPessimistic, CommandTypeEnum.adCmdText)

                rs.Fields("大整粒粒比").Value = StrToDbl(dic("大整粒粒比"))
                rs.Fields("大胴割粒粒比").Value = StrToDbl(dic("大胴割粒粒比"))
                rs.Fields("大その他粒比").Value = StrToDbl(dic("大その他粒比"))
                rs.Fields("中整粒粒比").Value = StrToDbl(dic("中整粒粒比"))
                rs.Fields("中未熟粒粒比").Value = StrToDbl(dic("中未熟粒粒比"))
                rs.Fields("中被害粒粒比").Value = StrToDbl(dic("中被害粒粒比"))
                rs.Fields("中死米粒比").Value = StrToDbl(dic("中死米粒比"))
                rs.Fields("中着色粒粒比").Value = StrToDbl(dic("中着色粒粒比"))
                rs.Fields("中胴割粒粒比").Value = StrToDbl(dic("中胴割粒粒比"))

                rs.Fields("心白整粒粒比").Value = StrToDbl(dic("心白整粒粒比"))
                rs.Fields("無心白整粒粒比").Value = StrToDbl(dic("無心白整粒粒比"))
                rs.Fields("心白その他未熟粒粒比").Value = StrToDbl(dic("心白その他未熟粒粒比"))
                rs.Fields("青未熟粒粒比").Value = StrToDbl(dic("青未熟粒粒比"))
                rs.Fields("無心白その他未熟粒粒比").Value = StrToDbl(dic("無心白その他未熟粒粒比"))
                rs.Fields("砕粒粒比").Value = StrToDbl(dic("砕粒粒比"))
                rs.Fields("その他被害粒粒比").Value = StrToDbl(dic("その他被害粒粒比"))
                rs.Fields("青死米粒比").Value = StrToDbl(dic("青死米粒比"))
                rs.Fields("白死米粒比").Value = StrToDbl(dic("白死米粒比"))
                rs.Fields("全面着色粒粒比").Value = StrToDbl(dic("全面着色粒粒比"))
                rs.Fields("部分着色粒粒比").Value = StrToDbl(dic("部分着色粒粒比"))
                rs.Fields("胴割粒粒比").Value = StrToDbl(dic("胴割粒粒比"))

                If nKaisu = 1 Or nKaisu = -1 Then
                    rs.Fields("個別1_中整粒粒比").Value = StrToDbl(dic("個別1_中整粒粒比"))
                    rs.Fields("個別1_中未熟粒粒比").Value = StrToDbl(dic("個別1_中未熟粒粒比"))
                    rs.Fields("個別1_中被害粒粒比").Value = StrToDbl(dic("個別1_中被害粒粒比"))
                    rs.Fields("個別1_中死米粒比").Value = StrToDbl(dic("個別1_中死米粒比"))
                    rs.Fields("個別1_中着色粒粒比").Value = StrToDbl(dic("個別1_中着色粒粒比"))
                    rs.Fields("個別1_中胴割粒粒比").Value = StrToDbl(dic("個別1_中胴割粒粒比"))
                End If

                If nKaisu = 2 Or nKaisu = -1 Then

                    rs.Fields("個別2_中整粒粒比").Value = StrToDbl(dic("個別2_中整粒粒比"))
                    rs.Fields("個別2_中未熟粒粒比").Value = StrToDbl(dic("個別2_中未熟粒粒比"))
                    rs.Fields("個別2_中被害粒粒比").Value = StrToDbl(dic("個別2_中被害粒粒比"))
                    rs.Fields("個別2_中死米粒比").Value = StrToDbl(dic("個別2_中死米粒比"))
                    rs.Fields("個別2_中着色粒粒比").Value = StrToDbl(dic("個別2_中着色粒粒比"))
                    rs.Fields("個別2_中胴割粒粒比").Value = StrToDbl(dic("個別2_中胴割粒粒比"))
                End If

                If nKaisu = 3 Or nKaisu = -1 Then
                    rs.Fields("個別3_中整粒粒比").Value = StrToDbl(dic("個別3_中整粒粒比"))
                    rs.Fields("個別3_中未熟粒粒比").Value = StrToDbl(dic("個別3_中未熟粒粒比"))
                    rs.Fields("個別3_中被害粒粒比").Value = StrToDbl(dic("個別3_中被害粒粒比"))
                    rs.Fields("個別3_中死米粒比").Value = StrToDbl(dic("個別3_中死米粒比"))
                    rs.Fields("個別3_中着色粒粒比").Value = StrToDbl(dic("個別3_中着色粒粒比"))
                    rs.Fields("個別3_中胴割粒粒比").Value = StrToDbl(dic("個別3_中胴割粒粒比"))
                End If

                rs.Update()
                rs.Close()
                '-----------------------------------------
                '粒測定値
                '-----------------------------------------
                ssql = "SELECT * FROM TDJ_粒測定値 WHERE ソフトNo=" & m_nSoftNo & " AND サンプルNo=" & m_nSampleNo & ";"
                ' Count table for kind 3, the last of this kind's class tables.
                Call rs.Open(ssql, mCn6, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockPessimistic, CommandTypeEnum.adCmdText)

                rs.Fields("大整粒").Value = StrToDbl(dic("大整粒"))
                rs.Fields("大胴割粒").Value = StrToDbl(dic("大胴割粒"))
                rs.Fields("大その他").Value = StrToDbl(dic("大その他"))
                rs.Fields("中整粒").Value = StrToDbl(dic("中整粒"))
                rs.Fields("中未熟粒").Value = StrToDbl(dic("中未熟粒"))
                rs.Fields("中被害粒").Value = StrToDbl(dic("中被害粒"))
                rs.Fields("中死米").Value = StrToDbl(dic("中死米"))
                rs.Fields("中着色粒").Value = StrToDbl(dic("中着色粒"))
                rs.Fields("中胴割粒").Value = StrToDbl(dic("中胴割粒"))

                rs.Fields("心白整粒").Value = StrToDbl(dic("心白整粒"))
                rs.Fields("無心白整粒").Value = StrToDbl(dic("無心白整粒"))
                rs.Fields("心白その他未熟粒").Value = StrToDbl(dic("心白その他未熟粒"))
                rs.Fields("青未熟粒").Value = StrToDbl(dic("青未熟粒"))
                rs.Fields("無心白その他未熟粒").Value = StrToDbl(dic("無心白その他未熟粒"))
                rs.Fields("砕粒").Value = StrToDbl(dic("砕粒"))
                rs.Fields("その他被害粒").Value = StrToDbl(dic("その他被害粒"))
                rs.Fields("青死米").Value = StrToDbl(dic("青死米"))
                rs.Fields("白死米").Value = StrToDbl(dic("白死米"))
                rs.Fields("全面着色粒").Value = StrToDbl(dic("全面着色粒"))
                rs.Fields("部分着色粒").Value = StrToDbl(dic("部分着色粒"))
                rs.Fields("胴割粒").Value = StrToDbl(dic("胴割粒"))

                If nKaisu = 1 Or nKaisu = -1 Then
                    rs.Fields("個別1_中整粒").Value = StrToDbl(dic("個別1_中整粒"))
                    rs.Fields("個別1_中未熟粒").Value = StrToDbl(dic("個別1_中未熟粒"))
                    rs.Fields("個別1_中被害粒").Value = StrToDbl(dic("個別1_中被害粒"))
                    rs.Fields("個別1_中死米").Value = StrToDbl(dic("個別1_中死米"))
                    rs.Fields("個別1_中着色粒").Value = StrToDbl(dic("個別1_中着色粒"))
                    rs.Fields("個別1_中胴割粒").Value = StrToDbl(dic("個別1_中胴割粒"))
                End If

                If nKaisu = 2 Or nKaisu = -1 Then
                    rs.Fields("個別2_中整粒").Value = StrToDbl(dic("個別2_中整粒"))
                    rs.Fields("個別2_中未熟粒").Value = StrToDbl(dic("個別2_中未熟粒"))
                    rs.Fields("個別2_中被害粒").Value = StrToDbl(dic("個別2_中被害粒"))
                    rs.Fields("個別2_中死米").Value = StrToDbl(dic("個別2_中死米"))
                    rs.Fields("個別2_中着色粒").Value = StrToDbl(dic("個別2_中着色粒"))
                    rs.Fields("個別2_中胴割粒").Value = StrToDbl(dic("個別2_中胴割粒"))
                End If

                If nKaisu = 3 Or nKaisu = -1 Then

                    rs.Fields("個別3_中整粒").Value = StrToDbl(dic("個別3_中整粒"))
                    rs.Fields("個別3_中未熟粒").Value = StrToDbl(dic("個別3_中未熟粒"))
                    rs.Fields("個別3_中被害粒").Value = StrToDbl(dic("個別3_中被害粒"))
                    rs.Fields("個別3_中死米").Value = StrToDbl(dic("個別3_中死米"))
                    rs.Fields("個別3_中着色粒").Value = StrToDbl(dic("個別3_中着色粒"))
                    rs.Fields("個別3_中胴割粒").Value = StrToDbl(dic("個別3_中胴割粒"))
                End If

                rs.Update()
                rs.Close()

                '-----------------------------------------
                '長さ分布
                '-----------------------------------------

                ssql = "SELECT * FROM TDJ_長さ分布 WHERE ソフトNo=" & m_nSoftNo & " AND サンプルNo=" & m_nSampleNo & ";"
                ' Kind 3's distributions reuse the same keys as kinds 1 and 2, written to TDJ
                ' tables.
                Call rs.Open(ssql, mCn6, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockPessimistic, CommandTypeEnum.adCmdText)

                rs.Fields("長さ開始点").Value = StrToDbl(dic("長さ開始点"))
                rs.Fields("長さ幅").Value = StrToDbl(dic("長さ幅"))
                rs.Fields("長さ個数").Value = StrToDbl(dic("長さ個数"))
                rs.Fields("長さ平均値").Value = StrToDbl(dic("長さ平均値"))
                rs.Fields("長さ標準偏差").Value = StrToDbl(dic("長さ標準偏差"))

                For iLengthJ = 1 To 60
                    ' iLengthJ runs 1 to 60, as for the other kinds.
                    rs.Fields("長さ" & iLengthJ).Value = StrToDbl(dic("長さ" & iLengthJ))
                Next
                rs.Update()
                rs.Close()

                '-----------------------------------------
                '幅分布
                '-----------------------------------------
                ssql = "SELECT * FROM TDJ_幅分布 WHERE ソフトNo=" & m_nSoftNo & " AND サンプルNo=" & m_nSampleNo & ";"
                Call rs.Open(ssql, mCn6, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockPessimistic, CommandTypeEnum.adCmdText)

                rs.Fields("幅開始点").Value = StrToDbl(dic("幅開始点"))
                rs.Fields("幅幅").Value = StrToDbl(dic("幅幅"))
                rs.Fields("幅個数").Value = StrToDbl(dic("幅個数"))
                rs.Fields("幅平均値").Value = StrToDbl(dic("幅平均値"))
                rs.Fields("幅標準偏差").Value = StrToDbl(dic("幅標準偏差"))

                For iWidthJ = 1 To 60
                    rs.Fields("幅" & iWidthJ).Value = StrToDbl(dic("幅" & iWidthJ))
                Next

                rs.Update()
                rs.Close()
                '-----------------------------------------
                '白度分布
                '-----------------------------------------
                ssql = "SELECT * FROM TDJ_白度分布 WHERE ソフトNo=" & m_nSoftNo & " AND サンプルNo=" & m_nSampleNo & ";"
                Call rs.Open(ssql, mCn6, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockPessimistic, CommandTypeEnum.adCmdText)

                rs.Fields("白度開始点").Value = StrToDbl(dic("白度開始点"))
                rs.Fields("白度幅").Value = StrToDbl(dic("白度幅"))
                rs.Fields("白度個数").Value = StrToDbl(dic("白度個数"))
                rs.Fields("白度平均値").Value = StrToDbl(dic("白度平均値"))
                rs.Fields("白度標準偏差").Value = StrToDbl(dic("白度標準偏差"))

                For iWhiteJ = 1 To 60
                    rs.Fields("白度" & iWhiteJ).Value = StrToDbl(dic("白度" & iWhiteJ))
                Next

                rs.Update()
                rs.Close()

                '-----------------------------------------
                '厚み分布
                '-----------------------------------------
                ssql = "SELECT * FROM TDJ_厚み分布 WHERE ソフトNo=" & m_nSoftNo & " AND サンプルNo=" & m_nSampleNo & ";"
                ' Thickness table for kind 3, written like the other kinds' thickness tables.
                Call rs.Open(ssql, mCn6, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockPessimistic, CommandTypeEnum.adCmdText)

                rs.Fields("厚み開始点").Value = StrToDbl(dic("厚み開始点"))
                rs.Fields("厚み幅").Value = StrToDbl(dic("厚み幅"))
                rs.Fields("厚み個数").Value = StrToDbl(dic("厚み個数"))
                rs.Fields("厚み平均値").Value = StrToDbl(dic("厚み平均値"))
                rs.Fields("厚み標準偏差").Value = StrToDbl(dic("厚み標準偏差"))

                ' This is the last table written for kind 3. Once it closes, the method returns
                ' True.
                For iThickJ = 1 To 60
                    rs.Fields("厚み" & iThickJ).Value = StrToDbl(dic("厚み" & iThickJ))
                Next

                rs.Update()
                rs.Close()

            End If
        Catch ex As Exception
            ' On any exception the message and stack trace go to the console only. The caller sees
            ' just False, with no detail on which table failed.
            Console.WriteLine(ex.Message)
            ' Only the message and trace are logged. The outer Try has no Finally, so the cleanup
            ' below runs only on failure.
            Console.WriteLine(ex.StackTrace)
            ' Cleanup runs in its own Try, so a failing CancelUpdate or Close cannot escape the
            ' method, and the caller still gets False.
            Try
                ' The recordset is already closed when the failure came from Open itself. Close on
                ' a closed recordset raises, hence this check.
                If rs.State <> ObjectStateEnum.adStateClosed Then
                    ' A pending edit means field assignments reached the row buffer before the
                    ' failure. ADO raises if Close is called with an edit in progress, so
                    ' CancelUpdate discards those values first, and none of them reach the table.
                    If rs.EditMode <> EditModeEnum.adEditNone Then
                        rs.CancelUpdate()
                    End If
                    ' Closing here lets a later save open the same row again.
                    rs.Close()
                End If
            Catch ex2 As Exception
                ' A cleanup error goes to the console only and does not change the False result.
                Console.WriteLine(ex2.Message)
            End Try
            ' False covers any failure, whichever table or kind it came from.
            Return False
        End Try
        ' Also reached when 米の種類 is none of "1", "2" or "3". In that case nothing is written and
        ' the result is still True.
        Return True
    End Function


End Class
