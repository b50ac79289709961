' Copies the current row of an ADO recordset into a string-keyed dictionary for a detail view on
' frmS001, turning each column into display text. The single method clears the dictionary, then
' adds 181 entries in a fixed order, and reports success or failure as a Boolean. Some columns go
' through a helper with a fallback argument before formatting, and others are converted directly.
' Option Strict Off matters here: Field.Value is an Object, and the direct CStr conversions and
' the "<> 0" comparisons below rely on late-bound conversion.
Option Strict Off
Option Explicit On

Imports ADODB

Partial Public Class frmS001
	Inherits System.Windows.Forms.Form
	
    ''' <summary>
    ''' The recordset must already be on a valid record, because every value comes from db.Fields of
    ''' the current row and the cursor is never moved. Reading a field at BOF or EOF raises an ADO
    ''' error, which the Catch turns into a False result. On success dic holds one entry per Add
    ''' below. The keys repeat the column names, except that the two TDB_Main columns lose their
    ''' table prefix.
    ''' </summary>
    Public Function getValue_MeisaiB(ByRef db As ADODB.Recordset, ByRef dic As Class_Dictionary) As Boolean
        ' One Try covers every Add, so the first column that is missing or cannot be converted
        ' stops the whole fill.
        Try
            ' Clear runs before any Add, so the dictionary is rebuilt from this row alone. If a
            ' later field fails, the entries added before it stay in dic while the method returns
            ' False, so callers should check the result before reading the dictionary.
            dic.Clear()

            ' These two columns are read by their table-qualified names, and CStr is applied to
            ' Value with no null fallback. A DBNull here cannot be converted to String, so it ends
            ' in the Catch and not in an empty entry.
            dic.Add("ソフトNo", CStr(db.Fields("TDB_Main.ソフトNo").Value))                                    '固定
            dic.Add("サンプルNo", CStr(db.Fields("TDB_Main.サンプルNo").Value))                                'サンプルNo
            ' For these text columns the helper gets "" as its second argument. The resulting text
            ' is stored without any further formatting.
            dic.Add("受付番号", fncNullString(db.Fields("受付番号").Value, ""))                                '受付番号
            dic.Add("受付コード", fncNullString(db.Fields("受付コード").Value, ""))                    　　'受付コード
            ' Date columns go through the date helper with the pattern "yyyy/MM/dd" and "" as the
            ' fallback. A stored date of 5 March therefore becomes text such as "2024/03/05", with
            ' zero padding and no time part.
            dic.Add("測定日付", fncNullDateS(db.Fields("測定日付").Value, "yyyy/MM/dd", ""))                   '測定日付
            dic.Add("受付日付", fncNullDateS(db.Fields("受付日付").Value, "yyyy/MM/dd", ""))                   '受付日付
            dic.Add("年産", fncNullString(db.Fields("年産").Value, ""))                                        '年産
            dic.Add("ロットNo", fncNullString(db.Fields("ロットNo").Value, ""))                                'ロットNo
            ' Like the two TDB_Main columns, the grade and variety codes use CStr directly with no
            ' null helper. A null in either one fails the whole call rather than giving an empty
            ' entry.
            dic.Add("品位コード", CStr(db.Fields("品位コード").Value))    　　'品位コード
            dic.Add("品種コード", CStr(db.Fields("品種コード").Value))    　　'品種コード
            ' IIf evaluates both branches before choosing, but the DBNull test keeps CStr from
            ' ever seeing a null; the key gets "" instead. A non-null value goes through VB's
            ' general CStr conversion, not the "yyyy/MM/dd" pattern used for 測定日付. Its text
            ' therefore follows the default conversion for the value's type and the current
            ' culture.
            dic.Add("自由日付", CStr(IIf(IsDBNull(db.Fields("自由日付").Value) = True, "", db.Fields("自由日付").Value))) ' 自由日付
            ' These two free decimal fields are the only ratios given two decimal places. For
            ' example, a stored 3.456 gives "3.46" and an empty value gives "0.00", whereas the
            ' "#0.0" fields below keep one decimal place.
            dic.Add("自由項目小数点１", Format(fncNullDataD(db.Fields("自由項目小数点１").Value, "0.0"), "0.00"))      '自由項目小数点１
            dic.Add("自由項目小数点２", Format(fncNullDataD(db.Fields("自由項目小数点２").Value, "0.0"), "0.00"))      '自由項目小数点２
            dic.Add("自由項目１コード", fncNullString(db.Fields("自由項目１コード").Value, ""))        '自由項目１コード
            dic.Add("自由項目２コード", fncNullString(db.Fields("自由項目２コード").Value, ""))        '自由項目２コード
            dic.Add("自由項目３コード", fncNullString(db.Fields("自由項目３コード").Value, ""))        '自由項目３コード
            dic.Add("自由項目４コード", fncNullString(db.Fields("自由項目４コード").Value, ""))        '自由項目４コード
            dic.Add("メモ", fncNullString(db.Fields("メモ").Value, ""))                          　　　'メモ
            ' These flags and counters are converted with plain CStr after the long helper, so no
            ' thousands separator is added. A value of 1500 gives "1500" here, but the "#,##0"
            ' counts below would show "1,500". The fallback argument passed for a missing value is
            ' "0".
            dic.Add("画像圧縮フラグ", CStr(fncNullDataL(db.Fields("画像圧縮フラグ").Value, "0")))      '画像圧縮フラグ
            dic.Add("検査機フラグ", CStr(fncNullDataL(db.Fields("検査機フラグ").Value, "0")))            '検査機フラグ
            dic.Add("検量線番号", CStr(fncNullDataL(db.Fields("検量線番号").Value, "0")))                '検量線番号
            dic.Add("総平均回数", CStr(fncNullDataL(db.Fields("総平均回数").Value, "0")))                '総平均回数
            dic.Add("現平均回数", CStr(fncNullDataL(db.Fields("現平均回数").Value, "0")))                '現平均回数
            ' Any nonzero stored value, such as -1 or 1, becomes the literal text "True", and 0
            ' becomes "False". These five fields are compared directly, without a null helper, so
            ' a null is not defaulted as it is in the lines above.
            dic.Add("受信項目表反射", CStr(IIf(db.Fields("受信項目表反射").Value <> 0, "True", "False")))
            dic.Add("受信項目表透過", CStr(IIf(db.Fields("受信項目表透過").Value <> 0, "True", "False")))
            dic.Add("受信項目表胴割", CStr(IIf(db.Fields("受信項目表胴割").Value <> 0, "True", "False")))
            dic.Add("受信項目厚み", CStr(IIf(db.Fields("受信項目厚み").Value <> 0, "True", "False")))
            dic.Add("受信項目裏", CStr(IIf(db.Fields("受信項目裏").Value <> 0, "True", "False")))
            ' The 主 block repeats a pattern that recurs throughout the method: for each category
            ' there is a weight ratio (重比), a count ratio (粒比) and a raw count. Ratios use "#0.0",
            ' so 12.34 becomes "12.3" and 0.04 becomes "0.0", always with at least one digit
            ' before the point.
            dic.Add("主整粒重比", Format(fncNullDataD(db.Fields("主整粒重比").Value, "0.0"), "#0.0"))                '主整粒重比
            dic.Add("主着色粒重比", Format(fncNullDataD(db.Fields("主着色粒重比").Value, "0.0"), "#0.0"))            '主着色粒重比
            dic.Add("主死米重比", Format(fncNullDataD(db.Fields("主死米重比").Value, "0.0"), "#0.0"))                '主死米重比
            dic.Add("主胴割粒重比", Format(fncNullDataD(db.Fields("主胴割粒重比").Value, "0.0"), "#0.0"))            '主胴割粒重比
            dic.Add("主砕粒重比", Format(fncNullDataD(db.Fields("主砕粒重比").Value, "0.0"), "#0.0"))                '主砕粒重比
            dic.Add("主白未熟重比", Format(fncNullDataD(db.Fields("主白未熟重比").Value, "0.0"), "#0.0"))            '主白未熟重比
            dic.Add("主その他重比", Format(fncNullDataD(db.Fields("主その他重比").Value, "0.0"), "#0.0"))            '主その他重比
            ' These are the count-based ratios for the same seven categories, in the same order as
            ' the weight ratios above. They use the same helper, fallback and one-decimal format.
            dic.Add("主整粒粒比", Format(fncNullDataD(db.Fields("主整粒粒比").Value, "0.0"), "#0.0"))                '主整粒粒比
            dic.Add("主着色粒粒比", Format(fncNullDataD(db.Fields("主着色粒粒比").Value, "0.0"), "#0.0"))            '主着色粒粒比
            dic.Add("主死米粒比", Format(fncNullDataD(db.Fields("主死米粒比").Value, "0.0"), "#0.0"))                '主死米粒比
            dic.Add("主胴割粒粒比", Format(fncNullDataD(db.Fields("主胴割粒粒比").Value, "0.0"), "#0.0"))            '主胴割粒粒比
            dic.Add("主砕粒粒比", Format(fncNullDataD(db.Fields("主砕粒粒比").Value, "0.0"), "#0.0"))                '主砕粒粒比
            dic.Add("主白未熟粒比", Format(fncNullDataD(db.Fields("主白未熟粒比").Value, "0.0"), "#0.0"))            '主白未熟粒比
            dic.Add("主その他粒比", Format(fncNullDataD(db.Fields("主その他粒比").Value, "0.0"), "#0.0"))            '主その他粒比
            ' Raw counts use the long helper and "#,##0", which groups thousands and drops
            ' decimals. For example, 12345 becomes "12,345" and a missing value falls back to "0".
            dic.Add("主整粒", Format(fncNullDataL(db.Fields("主整粒").Value, "0"), "#,##0"))    '主整粒
            dic.Add("主着色粒", Format(fncNullDataL(db.Fields("主着色粒").Value, "0"), "#,##0"))    '主着色粒
            dic.Add("主死米", Format(fncNullDataL(db.Fields("主死米").Value, "0"), "#,##0"))    '主死米
            dic.Add("主胴割粒", Format(fncNullDataL(db.Fields("主胴割粒").Value, "0"), "#,##0"))    '主胴割粒
            dic.Add("主砕粒", Format(fncNullDataL(db.Fields("主砕粒").Value, "0"), "#,##0"))    '主砕粒
            dic.Add("主白未熟", Format(fncNullDataL(db.Fields("主白未熟").Value, "0"), "#,##0"))    '主白未熟
            dic.Add("主その他", Format(fncNullDataL(db.Fields("主その他").Value, "0"), "#,##0"))    '主その他
            ' The 中 block follows the same three-part pattern for six categories. Its category set
            ' differs from the 主 block, with 未熟粒 and 被害粒 in place of 砕粒, 白未熟 and その他.
            dic.Add("中整粒重比", Format(fncNullDataD(db.Fields("中整粒重比").Value, "0.0"), "#0.0"))                '中整粒重比
            dic.Add("中未熟粒重比", Format(fncNullDataD(db.Fields("中未熟粒重比").Value, "0.0"), "#0.0"))            '中未熟粒重比
            dic.Add("中被害粒重比", Format(fncNullDataD(db.Fields("中被害粒重比").Value, "0.0"), "#0.0"))            '中被害粒重比
            dic.Add("中死米重比", Format(fncNullDataD(db.Fields("中死米重比").Value, "0.0"), "#0.0"))                '中死米重比
            dic.Add("中着色粒重比", Format(fncNullDataD(db.Fields("中着色粒重比").Value, "0.0"), "#0.0"))            '中着色粒重比
            dic.Add("中胴割粒重比", Format(fncNullDataD(db.Fields("中胴割粒重比").Value, "0.0"), "#0.0"))            '中胴割粒重比
            dic.Add("中整粒粒比", Format(fncNullDataD(db.Fields("中整粒粒比").Value, "0.0"), "#0.0"))                '中整粒粒比
            dic.Add("中未熟粒粒比", Format(fncNullDataD(db.Fields("中未熟粒粒比").Value, "0.0"), "#0.0"))            '中未熟粒粒比
            dic.Add("中被害粒粒比", Format(fncNullDataD(db.Fields("中被害粒粒比").Value, "0.0"), "#0.0"))            '中被害粒粒比
            dic.Add("中死米粒比", Format(fncNullDataD(db.Fields("中死米粒比").Value, "0.0"), "#0.0"))                '中死米粒比
            dic.Add("中着色粒粒比", Format(fncNullDataD(db.Fields("中着色粒粒比").Value, "0.0"), "#0.0"))            '中着色粒粒比
            dic.Add("中胴割粒粒比", Format(fncNullDataD(db.Fields("中胴割粒粒比").Value, "0.0"), "#0.0"))            '中胴割粒粒比
            dic.Add("中整粒", Format(fncNullDataL(db.Fields("中整粒").Value, "0"), "#,##0"))    '中整粒
            dic.Add("中未熟粒", Format(fncNullDataL(db.Fields("中未熟粒").Value, "0"), "#,##0"))    '中未熟粒
            dic.Add("中被害粒", Format(fncNullDataL(db.Fields("中被害粒").Value, "0"), "#,##0"))    '中被害粒
            dic.Add("中死米", Format(fncNullDataL(db.Fields("中死米").Value, "0"), "#,##0"))    '中死米
            dic.Add("中着色粒", Format(fncNullDataL(db.Fields("中着色粒").Value, "0"), "#,##0"))    '中着色粒
            dic.Add("中胴割粒", Format(fncNullDataL(db.Fields("中胴割粒").Value, "0"), "#,##0"))    '中胴割粒
            ' This block has no prefix and covers thirteen finer categories, again as weight
            ' ratios, then count ratios, then counts. Each key must appear in every group to match
            ' its column, so adding a category means adding three lines.
            dic.Add("整粒重比", Format(fncNullDataD(db.Fields("整粒重比").Value, "0.0"), "#0.0"))    '整粒重比
            dic.Add("乳白粒重比", Format(fncNullDataD(db.Fields("乳白粒重比").Value, "0.0"), "#0.0"))    '乳白粒重比
            dic.Add("基部未熟粒重比", Format(fncNullDataD(db.Fields("基部未熟粒重比").Value, "0.0"), "#0.0"))    '基部未熟粒重比
            dic.Add("背腹白粒重比", Format(fncNullDataD(db.Fields("背腹白粒重比").Value, "0.0"), "#0.0"))    '背腹白粒重比
            dic.Add("青未熟粒重比", Format(fncNullDataD(db.Fields("青未熟粒重比").Value, "0.0"), "#0.0"))    '青未熟粒重比
            dic.Add("その他未熟粒重比", Format(fncNullDataD(db.Fields("その他未熟粒重比").Value, "0.0"), "#0.0"))    'その他未熟粒重比
            dic.Add("砕粒重比", Format(fncNullDataD(db.Fields("砕粒重比").Value, "0.0"), "#0.0"))    '砕粒重比
            dic.Add("その他被害粒重比", Format(fncNullDataD(db.Fields("その他被害粒重比").Value, "0.0"), "#0.0"))    'その他被害粒重比
            dic.Add("青死米重比", Format(fncNullDataD(db.Fields("青死米重比").Value, "0.0"), "#0.0"))    '青死米重比
            dic.Add("白死米重比", Format(fncNullDataD(db.Fields("白死米重比").Value, "0.0"), "#0.0"))    '白死米重比
            dic.Add("全面着色粒重比", Format(fncNullDataD(db.Fields("全面着色粒重比").Value, "0.0"), "#0.0"))    '全面着色粒重比
            dic.Add("部分着色粒重比", Format(fncNullDataD(db.Fields("部分着色粒重比").Value, "0.0"), "#0.0"))    '部分着色粒重比
            dic.Add("胴割粒重比", Format(fncNullDataD(db.Fields("胴割粒重比").Value, "0.0"), "#0.0"))    '胴割粒重比
            dic.Add("整粒粒比", Format(fncNullDataD(db.Fields("整粒粒比").Value, "0.0"), "#0.0"))    '整粒粒比
            dic.Add("乳白粒粒比", Format(fncNullDataD(db.Fields("乳白粒粒比").Value, "0.0"), "#0.0"))    '乳白粒粒比
            dic.Add("基部未熟粒粒比", Format(fncNullDataD(db.Fields("基部未熟粒粒比").Value, "0.0"), "#0.0"))    '基部未熟粒粒比
            dic.Add("背腹白粒粒比", Format(fncNullDataD(db.Fields("背腹白粒粒比").Value, "0.0"), "#0.0"))    '背腹白粒粒比
            dic.Add("青未熟粒粒比", Format(fncNullDataD(db.Fields("青未熟粒粒比").Value, "0.0"), "#0.0"))    '青未熟粒粒比
            dic.Add("その他未熟粒粒比", Format(fncNullDataD(db.Fields("その他未熟粒粒比").Value, "0.0"), "#0.0"))    'その他未熟粒粒比
            dic.Add("砕粒粒比", Format(fncNullDataD(db.Fields("砕粒粒比").Value, "0.0"), "#0.0"))    '砕粒粒比
            dic.Add("その他被害粒粒比", Format(fncNullDataD(db.Fields("その他被害粒粒比").Value, "0.0"), "#0.0"))    'その他被害粒粒比
            dic.Add("青死米粒比", Format(fncNullDataD(db.Fields("青死米粒比").Value, "0.0"), "#0.0"))    '青死米粒比
            dic.Add("白死米粒比", Format(fncNullDataD(db.Fields("白死米粒比").Value, "0.0"), "#0.0"))    '白死米粒比
            dic.Add("全面着色粒粒比", Format(fncNullDataD(db.Fields("全面着色粒粒比").Value, "0.0"), "#0.0"))    '全面着色粒粒比
            dic.Add("部分着色粒粒比", Format(fncNullDataD(db.Fields("部分着色粒粒比").Value, "0.0"), "#0.0"))    '部分着色粒粒比
            dic.Add("胴割粒粒比", Format(fncNullDataD(db.Fields("胴割粒粒比").Value, "0.0"), "#0.0"))    '胴割粒粒比
            dic.Add("整粒", Format(fncNullDataL(db.Fields("整粒").Value, "0"), "#,##0"))    '整粒
            dic.Add("乳白粒", Format(fncNullDataL(db.Fields("乳白粒").Value, "0"), "#,##0"))    '乳白粒
            dic.Add("基部未熟粒", Format(fncNullDataL(db.Fields("基部未熟粒").Value, "0"), "#,##0"))    '基部未熟粒
            dic.Add("背腹白粒", Format(fncNullDataL(db.Fields("背腹白粒").Value, "0"), "#,##0"))    '背腹白粒
            dic.Add("青未熟粒", Format(fncNullDataL(db.Fields("青未熟粒").Value, "0"), "#,##0"))    '青未熟粒
            dic.Add("その他未熟粒", Format(fncNullDataL(db.Fields("その他未熟粒").Value, "0"), "#,##0"))    'その他未熟粒
            dic.Add("砕粒", Format(fncNullDataL(db.Fields("砕粒").Value, "0"), "#,##0"))    '砕粒
            dic.Add("その他被害粒", Format(fncNullDataL(db.Fields("その他被害粒").Value, "0"), "#,##0"))    'その他被害粒
            dic.Add("青死米", Format(fncNullDataL(db.Fields("青死米").Value, "0"), "#,##0"))    '青死米
            dic.Add("白死米", Format(fncNullDataL(db.Fields("白死米").Value, "0"), "#,##0"))    '白死米
            dic.Add("全面着色粒", Format(fncNullDataL(db.Fields("全面着色粒").Value, "0"), "#,##0"))    '全面着色粒
            dic.Add("部分着色粒", Format(fncNullDataL(db.Fields("部分着色粒").Value, "0"), "#,##0"))    '部分着色粒
            dic.Add("胴割粒", Format(fncNullDataL(db.Fields("胴割粒").Value, "0"), "#,##0"))    '胴割粒
            ' The total measured count and the three per-unit totals below use the same "#,##0"
            ' count format as the category counts.
            dic.Add("測定粒数", Format(fncNullDataL(db.Fields("測定粒数").Value, "0"), "#,##0"))    '測定粒数
            ' The 個別1 to 個別3 totals are added here, ahead of their per-unit blocks, so all four
            ' totals sit together in insertion order.
            dic.Add("個別1_測定粒数", Format(fncNullDataL(db.Fields("個別1_測定粒数").Value, "0"), "#,##0"))   '個別1_測定粒数
            dic.Add("個別2_測定粒数", Format(fncNullDataL(db.Fields("個別2_測定粒数").Value, "0"), "#,##0"))   '個別2_測定粒数
            dic.Add("個別3_測定粒数", Format(fncNullDataL(db.Fields("個別3_測定粒数").Value, "0"), "#,##0"))   '個別3_測定粒数
            ' Each 個別n block copies the 主 block exactly: seven weight ratios, seven count ratios,
            ' then seven counts, with the same helpers and formats. Only the prefix on the key and
            ' column changes. Any change to the 主 layout needs the same change in all three 個別
            ' blocks to keep them aligned.
            dic.Add("個別1_主整粒重比", Format(fncNullDataD(db.Fields("個別1_主整粒重比").Value, "0.0"), "#0.0"))   '個別1_主整粒重比
            dic.Add("個別1_主着色粒重比", Format(fncNullDataD(db.Fields("個別1_主着色粒重比").Value, "0.0"), "#0.0"))   '個別1_主着色粒重比
            dic.Add("個別1_主死米重比", Format(fncNullDataD(db.Fields("個別1_主死米重比").Value, "0.0"), "#0.0"))   '個別1_主死米重比
            dic.Add("個別1_主胴割粒重比", Format(fncNullDataD(db.Fields("個別1_主胴割粒重比").Value, "0.0"), "#0.0"))   '個別1_主胴割粒重比
            dic.Add("個別1_主砕粒重比", Format(fncNullDataD(db.Fields("個別1_主砕粒重比").Value, "0.0"), "#0.0"))   '個別1_主砕粒重比
            dic.Add("個別1_主白未熟重比", Format(fncNullDataD(db.Fields("個別1_主白未熟重比").Value, "0.0"), "#0.0"))   '個別1_主白未熟重比
            dic.Add("個別1_主その他重比", Format(fncNullDataD(db.Fields("個別1_主その他重比").Value, "0.0"), "#0.0"))   '個別1_主その他重比
            dic.Add("個別1_主整粒粒比", Format(fncNullDataD(db.Fields("個別1_主整粒粒比").Value, "0.0"), "#0.0"))   '個別1_主整粒粒比
            dic.Add("個別1_主着色粒粒比", Format(fncNullDataD(db.Fields("個別1_主着色粒粒比").Value, "0.0"), "#0.0"))   '個別1_主着色粒粒比
            dic.Add("個別1_主死米粒比", Format(fncNullDataD(db.Fields("個別1_主死米粒比").Value, "0.0"), "#0.0"))   '個別1_主死米粒比
            dic.Add("個別1_主胴割粒粒比", Format(fncNullDataD(db.Fields("個別1_主胴割粒粒比").Value, "0.0"), "#0.0"))   '個別1_主胴割粒粒比
            dic.Add("個別1_主砕粒粒比", Format(fncNullDataD(db.Fields("個別1_主砕粒粒比").Value, "0.0"), "#0.0"))   '個別1_主砕粒粒比
            dic.Add("個別1_主白未熟粒比", Format(fncNullDataD(db.Fields("個別1_主白未熟粒比").Value, "0.0"), "#0.0"))   '個別1_主白未熟粒比
            dic.Add("個別1_主その他粒比", Format(fncNullDataD(db.Fields("個別1_主その他粒比").Value, "0.0"), "#0.0"))   '個別1_主その他粒比
            dic.Add("個別1_主整粒", Format(fncNullDataL(db.Fields("個別1_主整粒").Value, "0"), "#,##0"))   '個別1_主整粒
            dic.Add("個別1_主着色粒", Format(fncNullDataL(db.Fields("個別1_主着色粒").Value, "0"), "#,##0"))   '個別1_主着色粒
            dic.Add("個別1_主死米", Format(fncNullDataL(db.Fields("個別1_主死米").Value, "0"), "#,##0"))   '個別1_主死米
            dic.Add("個別1_主胴割粒", Format(fncNullDataL(db.Fields("個別1_主胴割粒").Value, "0"), "#,##0"))   '個別1_主胴割粒
            dic.Add("個別1_主砕粒", Format(fncNullDataL(db.Fields("個別1_主砕粒").Value, "0"), "#,##0"))   '個別1_主砕粒
            dic.Add("個別1_主白未熟", Format(fncNullDataL(db.Fields("個別1_主白未熟").Value, "0"), "#,##0"))   '個別1_主白未熟
            dic.Add("個別1_主その他", Format(fncNullDataL(db.Fields("個別1_主その他").Value, "0"), "#,##0"))   '個別1_主その他
            dic.Add("個別2_主整粒重比", Format(fncNullDataD(db.Fields("個別2_主整粒重比").Value, "0.0"), "#0.0"))   '個別2_主整粒重比
            dic.Add("個別2_主着色粒重比", Format(fncNullDataD(db.Fields("個別2_主着色粒重比").Value, "0.0"), "#0.0"))   '個別2_主着色粒重比
            dic.Add("個別2_主死米重比", Format(fncNullDataD(db.Fields("個別2_主死米重比").Value, "0.0"), "#0.0"))   '個別2_主死米重比
            dic.Add("個別2_主胴割粒重比", Format(fncNullDataD(db.Fields("個別2_主胴割粒重比").Value, "0.0"), "#0.0"))   '個別2_主胴割粒重比
            dic.Add("個別2_主砕粒重比", Format(fncNullDataD(db.Fields("個別2_主砕粒重比").Value, "0.0"), "#0.0"))   '個別2_主砕粒重比
            dic.Add("個別2_主白未熟重比", Format(fncNullDataD(db.Fields("個別2_主白未熟重比").Value, "0.0"), "#0.0"))   '個別2_主白未熟重比
            dic.Add("個別2_主その他重比", Format(fncNullDataD(db.Fields("個別2_主その他重比").Value, "0.0"), "#0.0"))   '個別2_主その他重比
            dic.Add("個別2_主整粒粒比", Format(fncNullDataD(db.Fields("個別2_主整粒粒比").Value, "0.0"), "#0.0"))   '個別2_主整粒粒比
            dic.Add("個別2_主着色粒粒比", Format(fncNullDataD(db.Fields("個別2_主着色粒粒比").Value, "0.0"), "#0.0"))   '個別2_主着色粒粒比
            dic.Add("個別2_主死米粒比", Format(fncNullDataD(db.Fields("個別2_主死米粒比").Value, "0.0"), "#0.0"))   '個別2_主死米粒比
            dic.Add("個別2_主胴割粒粒比", Format(fncNullDataD(db.Fields("個別2_主胴割粒粒比").Value, "0.0"), "#0.0"))   '個別2_主胴割粒粒比
            dic.Add("個別2_主砕粒粒比", Format(fncNullDataD(db.Fields("個別2_主砕粒粒比").Value, "0.0"), "#0.0"))   '個別2_主砕粒粒比
            dic.Add("個別2_主白未熟粒比", Format(fncNullDataD(db.Fields("個別2_主白未熟粒比").Value, "0.0"), "#0.0"))   '個別2_主白未熟粒比
            dic.Add("個別2_主その他粒比", Format(fncNullDataD(db.Fields("個別2_主その他粒比").Value, "0.0"), "#0.0"))   '個別2_主その他粒比
            dic.Add("個別2_主整粒", Format(fncNullDataL(db.Fields("個別2_主整粒").Value, "0"), "#,##0"))   '個別2_主整粒
            dic.Add("個別2_主着色粒", Format(fncNullDataL(db.Fields("個別2_主着色粒").Value, "0"), "#,##0"))   '個別2_主着色粒
            dic.Add("個別2_主死米", Format(fncNullDataL(db.Fields("個別2_主死米").Value, "0"), "#,##0"))   '個別2_主死米
            dic.Add("個別2_主胴割粒", Format(fncNullDataL(db.Fields("個別2_主胴割粒").Value, "0"), "#,##0"))   '個別2_主胴割粒
            dic.Add("個別2_主砕粒", Format(fncNullDataL(db.Fields("個別2_主砕粒").Value, "0"), "#,##0"))   '個別2_主砕粒
            dic.Add("個別2_主白未熟", Format(fncNullDataL(db.Fields("個別2_主白未熟").Value, "0"), "#,##0"))   '個別2_主白未熟
            dic.Add("個別2_主その他", Format(fncNullDataL(db.Fields("個別2_主その他").Value, "0"), "#,##0"))   '個別2_主その他
            dic.Add("個別3_主整粒重比", Format(fncNullDataD(db.Fields("個別3_主整粒重比").Value, "0.0"), "#0.0"))   '個別3_主整粒重比
            dic.Add("個別3_主着色粒重比", Format(fncNullDataD(db.Fields("個別3_主着色粒重比").Value, "0.0"), "#0.0"))   '個別3_主着色粒重比
            dic.Add("個別3_主死米重比", Format(fncNullDataD(db.Fields("個別3_主死米重比").Value, "0.0"), "#0.0"))   '個別3_主死米重比
            dic.Add("個別3_主胴割粒重比", Format(fncNullDataD(db.Fields("個別3_主胴割粒重比").Value, "0.0"), "#0.0"))   '個別3_主胴割粒重比
            dic.Add("個別3_主砕粒重比", Format(fncNullDataD(db.Fields("個別3_主砕粒重比").Value, "0.0"), "#0.0"))   '個別3_主砕粒重比
            dic.Add("個別3_主白未熟重比", Format(fncNullDataD(db.Fields("個別3_主白未熟重比").Value, "0.0"), "#0.0"))   '個別3_主白未熟重比
            dic.Add("個別3_主その他重比", Format(fncNullDataD(db.Fields("個別3_主その他重比").Value, "0.0"), "#0.0"))   '個別3_主その他重比
            dic.Add("個別3_主整粒粒比", Format(fncNullDataD(db.Fields("個別3_主整粒粒比").Value, "0.0"), "#0.0"))   '個別3_主整粒粒比
            dic.Add("個別3_主着色粒粒比", Format(fncNullDataD(db.Fields("個別3_主着色粒粒比").Value, "0.0"), "#0.0"))   '個別3_主着色粒粒比
            dic.Add("個別3_主死米粒比", Format(fncNullDataD(db.Fields("個別3_主死米粒比").Value, "0.0"), "#0.0"))   '個別3_主死米粒比
            dic.Add("個別3_主胴割粒粒比", Format(fncNullDataD(db.Fields("個別3_主胴割粒粒比").Value, "0.0"), "#0.0"))   '個別3_主胴割粒粒比
            dic.Add("個別3_主砕粒粒比", Format(fncNullDataD(db.Fields("個別3_主砕粒粒比").Value, "0.0"), "#0.0"))   '個別3_主砕粒粒比
            dic.Add("個別3_主白未熟粒比", Format(fncNullDataD(db.Fields("個別3_主白未熟粒比").Value, "0.0"), "#0.0"))   '個別3_主白未熟粒比
            dic.Add("個別3_主その他粒比", Format(fncNullDataD(db.Fields("個別3_主その他粒比").Value, "0.0"), "#0.0"))   '個別3_主その他粒比
            dic.Add("個別3_主整粒", Format(fncNullDataL(db.Fields("個別3_主整粒").Value, "0"), "#,##0"))   '個別3_主整粒
            dic.Add("個別3_主着色粒", Format(fncNullDataL(db.Fields("個別3_主着色粒").Value, "0"), "#,##0"))   '個別3_主着色粒
            dic.Add("個別3_主死米", Format(fncNullDataL(db.Fields("個別3_主死米").Value, "0"), "#,##0"))   '個別3_主死米
            dic.Add("個別3_主胴割粒", Format(fncNullDataL(db.Fields("個別3_主胴割粒").Value, "0"), "#,##0"))   '個別3_主胴割粒
            dic.Add("個別3_主砕粒", Format(fncNullDataL(db.Fields("個別3_主砕粒").Value, "0"), "#,##0"))   '個別3_主砕粒
            dic.Add("個別3_主白未熟", Format(fncNullDataL(db.Fields("個別3_主白未熟").Value, "0"), "#,##0"))   '個別3_主白未熟
            dic.Add("個別3_主その他", Format(fncNullDataL(db.Fields("個別3_主その他").Value, "0"), "#,##0"))   '個別3_主その他
            ' The taste-related entries close the dictionary. The reception number and measurement
            ' date follow the same text and "yyyy/MM/dd" date rules used at the top.
            dic.Add("食味測定受付番号", fncNullString(db.Fields("食味測定受付番号").Value, ""))      '食味測定受付番号
            dic.Add("食味値測定日", fncNullDateS(db.Fields("食味値測定日").Value, "yyyy/MM/dd", ""))    '食味値測定日
            ' 食味値 is kept as text from the string helper rather than being formatted as a number.
            ' Whatever the column holds is stored as is, and an empty value gives "".
            dic.Add("食味値", fncNullString(db.Fields("食味値").Value, ""))    '食味値
            ' These four composition values use "0.0". For non-negative values this gives the same
            ' text as the "#0.0" ratios, for example 6.55 shown to one decimal place.
            dic.Add("アミロース", Format(fncNullDataD(db.Fields("アミロース").Value, "0.0"), "0.0"))    'アミロース
            dic.Add("タンパク質", Format(fncNullDataD(db.Fields("タンパク質").Value, "0.0"), "0.0"))    'タンパク質
            dic.Add("脂肪酸度", Format(fncNullDataD(db.Fields("脂肪酸度").Value, "0.0"), "0.0"))    '脂肪酸度
            dic.Add("水分", Format(fncNullDataD(db.Fields("水分").Value, "0.0"), "0.0"))    '水分
            ' This is the last entry, a text category with an empty fallback. Nothing after it
            ' depends on the order of insertion.
            dic.Add("DWA区分", fncNullString(db.Fields("DWA区分").Value, ""))    'DWA区分
            ' True is returned only once all 181 entries have been added without an exception.
            Return True
        Catch ex As Exception
            ' Only the stack trace is written to the console. The exception is not rethrown, so
            ' the caller sees nothing but the False result and a possibly partial dictionary.
            Console.WriteLine(ex.StackTrace)
        End Try
        ' This line is reached only through the Catch, since the success path has already returned
        ' inside the Try.
        Return False
    End Function

End Class
