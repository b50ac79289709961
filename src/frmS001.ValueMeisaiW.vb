' Copies the current row of an ADO recordset into a Class_Dictionary, keyed by the same names as
' the recordset columns, so that later code can read the values as ready-to-show text. Each column
' goes through one of the fncNull helpers and usually through Format as well. Decimal ratio
' columns become one-decimal text, count columns become whole numbers with digit grouping, dates
' use the yyyy/MM/dd pattern, and receive flags become the strings "True" or "False". The method
' reads only the current row and never moves the recordset, so the caller must position it first.
Imports GrapeCity.Win.Editors
Imports GrapeCity.Win.Editors.Events
Imports GrapeCity.Win.PlusPak.Definitions
Imports GrapeCity.Win.PlusPak.Inputman
Imports GrapeCity.Win.PlusPak.SideSlider


Partial Public Class frmS001
    Inherits System.Windows.Forms.Form

#Region "スキャン結果格納 情報取得"
    ''' <summary>
    ''' スキャン結果格納 情報取得
    ''' </summary>
    ''' <param name="db"></param>
    ''' <returns></returns>
    Public Function getValue_MeisaiW(ByRef db As ADODB.Recordset, ByRef dic As Class_Dictionary) As Boolean
        ' Returns True only after every key has been added. Any exception, such as a column name
        ' the recordset does not contain, goes to the Catch block, and the method then returns
        ' False.
        Try
            ' Cleared first so that a dictionary reused across rows holds no entries left over
            ' from the previous record.
            dic.Clear()
            ' Table-qualified names pick the TDW_Main column, so the recordset must expose these
            ' two columns under the qualified names. Their raw Value is stored with no null
            ' handling or formatting.
            dic.Add("ソフトNo", db.Fields("TDW_Main.ソフトNo").Value)
            dic.Add("サンプルNo", db.Fields("TDW_Main.サンプルNo").Value)                              'サンプルNo

            ' Text columns go to fncNullString with "" as the second argument, and its result is
            ' stored unchanged.
            dic.Add("受付番号", fncNullString(db!受付番号, ""))                            '受付番号
            dic.Add("受付コード", fncNullString(db!受付コード, ""))                          '受付コード
            ' Both date keys pass the same yyyy/MM/dd pattern and "" to fncNullDateS, so they
            ' share one text layout.
            dic.Add("測定日付", fncNullDateS(db!測定日付, "yyyy/MM/dd", ""))                '測定日付
            dic.Add("受付日付", fncNullDateS(db!受付日付, "yyyy/MM/dd", ""))                  '受付日
            dic.Add("年産", fncNullString(db!年産, ""))                               '年産
            dic.Add("ロットNo", fncNullString(db!ロットNo, ""))                           'ロットNo
            ' Unlike the entries around them, these two codes are stored as the raw field value,
            ' so they can hold DBNull rather than text.
            dic.Add("品位コード", db!品位コード)                              '品位コード
            dic.Add("品種コード", db!品種コード)                             '品種コード
            ' IIf evaluates both branches before choosing. DBNull becomes "", and any other value
            ' is stored as the raw field object without a date pattern, unlike 測定日付.
            dic.Add("自由日付", IIf(IsDBNull(db!自由日付), "", db!自由日付))                               '自由日付
            ' "0.00" always gives two decimals, so a value of 1.5 is stored as "1.50". The helper
            ' gets "0.0" as its second argument.
            dic.Add("自由項目小数点１", Format(fncNullDataD(db!自由項目小数点１, "0.0"), "0.00"))                  '自由項目小数点１
            dic.Add("自由項目小数点２", Format(fncNullDataD(db!自由項目小数点２, "0.0"), "0.00"))                  '自由項目小数点２
            dic.Add("自由項目１コード", fncNullString(db!自由項目１コード, ""))                '自由項目１コード
            dic.Add("自由項目２コード", fncNullString(db!自由項目２コード, ""))                '自由項目２コード
            dic.Add("自由項目３コード", fncNullString(db!自由項目３コード, ""))                '自由項目３コード
            dic.Add("自由項目４コード", fncNullString(db!自由項目４コード, ""))                '自由項目４コード
            dic.Add("メモ", fncNullString(db!メモ, ""))                     'メモ
            ' These numeric settings go to fncNullDataL with "0" and are stored as returned,
            ' without Format, unlike the count columns further down.
            dic.Add("画像圧縮フラグ", fncNullDataL(db!画像圧縮フラグ, "0"))                    '画像圧縮フラグ
            dic.Add("検査機フラグ", fncNullDataL(db!検査機フラグ, "0"))                      '検査機フラグ
            dic.Add("検量線番号", fncNullDataL(db!検量線番号, "0"))                  '検量線番号
            dic.Add("総平均回数", fncNullDataL(db!総平均回数, "0"))                 '総平均回数
            dic.Add("現平均回数", fncNullDataL(db!現平均回数, "0"))                 '現平均回数
            ' Any nonzero value gives the string "True" and zero gives "False". For example, -1
            ' gives "True". Readers get text, not a Boolean.
            dic.Add("受信項目表反射", IIf(db!受信項目表反射 <> 0, "True", "False"))
            dic.Add("受信項目表透過", IIf(db!受信項目表透過 <> 0, "True", "False"))
            dic.Add("受信項目表胴割", IIf(db!受信項目表胴割 <> 0, "True", "False"))
            dic.Add("受信項目厚み", IIf(db!受信項目厚み <> 0, "True", "False"))
            dic.Add("受信項目裏", IIf(db!受信項目裏 <> 0, "True", "False"))

            ' The six 中 categories each get a 重比, a 粒比 and a count, always in the same category
            ' order. "#0.0" keeps at least one integer digit and one decimal, so 12.34 is stored
            ' as "12.3" and 0.5 as "0.5".
            dic.Add("中完全粒重比", Format(fncNullDataD(db!中完全粒重比, "0.0"), "#0.0"))
            dic.Add("中粉状質粒重比", Format(fncNullDataD(db!中粉状質粒重比, "0.0"), "#0.0"))
            dic.Add("中被害粒重比", Format(fncNullDataD(db!中被害粒重比, "0.0"), "#0.0"))
            dic.Add("中着色粒重比", Format(fncNullDataD(db!中着色粒重比, "0.0"), "#0.0"))
            dic.Add("中砕粒重比", Format(fncNullDataD(db!中砕粒重比, "0.0"), "#0.0"))
            dic.Add("中異種異物重比", Format(fncNullDataD(db!中異種異物重比, "0.0"), "#0.0"))
            dic.Add("中完全粒粒比", Format(fncNullDataD(db!中完全粒粒比, "0.0"), "#0.0"))
            dic.Add("中粉状質粒粒比", Format(fncNullDataD(db!中粉状質粒粒比, "0.0"), "#0.0"))
            dic.Add("中被害粒粒比", Format(fncNullDataD(db!中被害粒粒比, "0.0"), "#0.0"))
            dic.Add("中着色粒粒比", Format(fncNullDataD(db!中着色粒粒比, "0.0"), "#0.0"))
            dic.Add("中砕粒粒比", Format(fncNullDataD(db!中砕粒粒比, "0.0"), "#0.0"))
            dic.Add("中異種異物粒比", Format(fncNullDataD(db!中異種異物粒比, "0.0"), "#0.0"))
            ' "#,##0" drops decimals and adds group separators from the current culture. With
            ' comma grouping, 12345 is stored as "12,345".
            dic.Add("中完全粒", Format(fncNullDataL(db!中完全粒, "0"), "#,##0"))
            dic.Add("中粉状質粒", Format(fncNullDataL(db!中粉状質粒, "0"), "#,##0"))
            dic.Add("中被害粒", Format(fncNullDataL(db!中被害粒, "0"), "#,##0"))
            dic.Add("中着色粒", Format(fncNullDataL(db!中着色粒, "0"), "#,##0"))
            dic.Add("中砕粒", Format(fncNullDataL(db!中砕粒, "0"), "#,##0"))
            dic.Add("中異種異物", Format(fncNullDataL(db!中異種異物, "0"), "#,##0"))
            ' The twelve detailed categories follow the same pattern as the 中 block: ratios as
            ' "#0.0" and counts as "#,##0", each group in one fixed category order.
            dic.Add("完全粒重比", Format(fncNullDataD(db!完全粒重比, "0.0"), "#0.0"))
            dic.Add("胴割粒重比", Format(fncNullDataD(db!胴割粒重比, "0.0"), "#0.0"))
            dic.Add("全粉状質粒重比", Format(fncNullDataD(db!全粉状質粒重比, "0.0"), "#0.0"))
            dic.Add("半粉状質粒重比", Format(fncNullDataD(db!半粉状質粒重比, "0.0"), "#0.0"))
            dic.Add("背腹白粒重比", Format(fncNullDataD(db!背腹白粒重比, "0.0"), "#0.0"))
            dic.Add("損傷粒重比", Format(fncNullDataD(db!損傷粒重比, "0.0"), "#0.0"))
            dic.Add("その他被害粒重比", Format(fncNullDataD(db!その他被害粒重比, "0.0"), "#0.0"))
            dic.Add("部分着色粒重比", Format(fncNullDataD(db!部分着色粒重比, "0.0"), "#0.0"))
            dic.Add("全面着色粒重比", Format(fncNullDataD(db!全面着色粒重比, "0.0"), "#0.0"))
            dic.Add("砕粒重比", Format(fncNullDataD(db!砕粒重比, "0.0"), "#0.0"))
            dic.Add("異種重比", Format(fncNullDataD(db!異種重比, "0.0"), "#0.0"))
            dic.Add("異物重比", Format(fncNullDataD(db!異物重比, "0.0"), "#0.0"))
            dic.Add("完全粒粒比", Format(fncNullDataD(db!完全粒粒比, "0.0"), "#0.0"))
            dic.Add("胴割粒粒比", Format(fncNullDataD(db!胴割粒粒比, "0.0"), "#0.0"))
            dic.Add("全粉状質粒粒比", Format(fncNullDataD(db!全粉状質粒粒比, "0.0"), "#0.0"))
            dic.Add("半粉状質粒粒比", Format(fncNullDataD(db!半粉状質粒粒比, "0.0"), "#0.0"))
            dic.Add("背腹白粒粒比", Format(fncNullDataD(db!背腹白粒粒比, "0.0"), "#0.0"))
            dic.Add("損傷粒粒比", Format(fncNullDataD(db!損傷粒粒比, "0.0"), "#0.0"))
            dic.Add("その他被害粒粒比", Format(fncNullDataD(db!その他被害粒粒比, "0.0"), "#0.0"))
            dic.Add("部分着色粒粒比", Format(fncNullDataD(db!部分着色粒粒比, "0.0"), "#0.0"))
            dic.Add("全面着色粒粒比", Format(fncNullDataD(db!全面着色粒粒比, "0.0"), "#0.0"))
            dic.Add("砕粒粒比", Format(fncNullDataD(db!砕粒粒比, "0.0"), "#0.0"))
            dic.Add("異種粒比", Format(fncNullDataD(db!異種粒比, "0.0"), "#0.0"))
            dic.Add("異物粒比", Format(fncNullDataD(db!異物粒比, "0.0"), "#0.0"))
            dic.Add("完全粒", Format(fncNullDataL(db!完全粒, "0"), "#,##0"))
            dic.Add("胴割粒", Format(fncNullDataL(db!胴割粒, "0"), "#,##0"))
            dic.Add("全粉状質粒", Format(fncNullDataL(db!全粉状質粒, "0"), "#,##0"))
            dic.Add("半粉状質粒", Format(fncNullDataL(db!半粉状質粒, "0"), "#,##0"))
            dic.Add("背腹白粒", Format(fncNullDataL(db!背腹白粒, "0"), "#,##0"))
            dic.Add("損傷粒", Format(fncNullDataL(db!損傷粒, "0"), "#,##0"))
            dic.Add("その他被害粒", Format(fncNullDataL(db!その他被害粒, "0"), "#,##0"))
            dic.Add("部分着色粒", Format(fncNullDataL(db!部分着色粒, "0"), "#,##0"))
            dic.Add("全面着色粒", Format(fncNullDataL(db!全面着色粒, "0"), "#,##0"))
            dic.Add("砕粒", Format(fncNullDataL(db!砕粒, "0"), "#,##0"))
            dic.Add("異種", Format(fncNullDataL(db!異種, "0"), "#,##0"))
            dic.Add("異物", Format(fncNullDataL(db!異物, "0"), "#,##0"))
            ' There is one overall grain count plus one count for each of 個別1 to 個別3. All four use
            ' the same grouped integer format.
            dic.Add("測定粒数", Format(fncNullDataL(db!測定粒数, "0"), "#,##0"))
            dic.Add("個別1_測定粒数", Format(fncNullDataL(db!個別1_測定粒数, "0"), "#,##0"))
            dic.Add("個別2_測定粒数", Format(fncNullDataL(db!個別2_測定粒数, "0"), "#,##0"))
            dic.Add("個別3_測定粒数", Format(fncNullDataL(db!個別3_測定粒数, "0"), "#,##0"))
            ' Each 個別n block repeats the six 中 categories in the same order and with the same
            ' formats. The 個別n_ prefix keeps each block's keys distinct from the unprefixed 中 keys
            ' and from the other blocks.
            dic.Add("個別1_中完全粒重比", Format(fncNullDataD(db!個別1_中完全粒重比, "0.0"), "#0.0"))
            dic.Add("個別1_中粉状質粒重比", Format(fncNullDataD(db!個別1_中粉状質粒重比, "0.0"), "#0.0"))
            dic.Add("個別1_中被害粒重比", Format(fncNullDataD(db!個別1_中被害粒重比, "0.0"), "#0.0"))
            dic.Add("個別1_中着色粒重比", Format(fncNullDataD(db!個別1_中着色粒重比, "0.0"), "#0.0"))
            dic.Add("個別1_中砕粒重比", Format(fncNullDataD(db!個別1_中砕粒重比, "0.0"), "#0.0"))
            dic.Add("個別1_中異種異物重比", Format(fncNullDataD(db!個別1_中異種異物重比, "0.0"), "#0.0"))
            dic.Add("個別1_中完全粒粒比", Format(fncNullDataD(db!個別1_中完全粒粒比, "0.0"), "#0.0"))
            dic.Add("個別1_中粉状質粒粒比", Format(fncNullDataD(db!個別1_中粉状質粒粒比, "0.0"), "#0.0"))
            dic.Add("個別1_中被害粒粒比", Format(fncNullDataD(db!個別1_中被害粒粒比, "0.0"), "#0.0"))
            dic.Add("個別1_中着色粒粒比", Format(fncNullDataD(db!個別1_中着色粒粒比, "0.0"), "#0.0"))
            dic.Add("個別1_中砕粒粒比", Format(fncNullDataD(db!個別1_中砕粒粒比, "0.0"), "#0.0"))
            dic.Add("個別1_中異種異物粒比", Format(fncNullDataD(db!個別1_中異種異物粒比, "0.0"), "#0.0"))
            dic.Add("個別1_中完全粒", Format(fncNullDataL(db!個別1_中完全粒, "0"), "#,##0"))
            dic.Add("個別1_中粉状質粒", Format(fncNullDataL(db!個別1_中粉状質粒, "0"), "#,##0"))
            dic.Add("個別1_中被害粒", Format(fncNullDataL(db!個別1_中被害粒, "0"), "#,##0"))
            dic.Add("個別1_中着色粒", Format(fncNullDataL(db!個別1_中着色粒, "0"), "#,##0"))
            dic.Add("個別1_中砕粒", Format(fncNullDataL(db!個別1_中砕粒, "0"), "#,##0"))
            dic.Add("個別1_中異種異物", Format(fncNullDataL(db!個別1_中異種異物, "0"), "#,##0"))
            ' 個別2 block, with the same layout as 個別1.
            dic.Add("個別2_中完全粒重比", Format(fncNullDataD(db!個別2_中完全粒重比, "0.0"), "#0.0"))
            dic.Add("個別2_中粉状質粒重比", Format(fncNullDataD(db!個別2_中粉状質粒重比, "0.0"), "#0.0"))
            dic.Add("個別2_中被害粒重比", Format(fncNullDataD(db!個別2_中被害粒重比, "0.0"), "#0.0"))
            dic.Add("個別2_中着色粒重比", Format(fncNullDataD(db!個別2_中着色粒重比, "0.0"), "#0.0"))
            dic.Add("個別2_中砕粒重比", Format(fncNullDataD(db!個別2_中砕粒重比, "0.0"), "#0.0"))
            dic.Add("個別2_中異種異物重比", Format(fncNullDataD(db!個別2_中異種異物重比, "0.0"), "#0.0"))
            dic.Add("個別2_中完全粒粒比", Format(fncNullDataD(db!個別2_中完全粒粒比, "0.0"), "#0.0"))
            dic.Add("個別2_中粉状質粒粒比", Format(fncNullDataD(db!個別2_中粉状質粒粒比, "0.0"), "#0.0"))
            dic.Add("個別2_中被害粒粒比", Format(fncNullDataD(db!個別2_中被害粒粒比, "0.0"), "#0.0"))
            dic.Add("個別2_中着色粒粒比", Format(fncNullDataD(db!個別2_中着色粒粒比, "0.0"), "#0.0"))
            dic.Add("個別2_中砕粒粒比", Format(fncNullDataD(db!個別2_中砕粒粒比, "0.0"), "#0.0"))
            dic.Add("個別2_中異種異物粒比", Format(fncNullDataD(db!個別2_中異種異物粒比, "0.0"), "#0.0"))
            dic.Add("個別2_中完全粒", Format(fncNullDataL(db!個別2_中完全粒, "0"), "#,##0"))
            dic.Add("個別2_中粉状質粒", Format(fncNullDataL(db!個別2_中粉状質粒, "0"), "#,##0"))
            dic.Add("個別2_中被害粒", Format(fncNullDataL(db!個別2_中被害粒, "0"), "#,##0"))
            dic.Add("個別2_中着色粒", Format(fncNullDataL(db!個別2_中着色粒, "0"), "#,##0"))
            dic.Add("個別2_中砕粒", Format(fncNullDataL(db!個別2_中砕粒, "0"), "#,##0"))
            dic.Add("個別2_中異種異物", Format(fncNullDataL(db!個別2_中異種異物, "0"), "#,##0"))
            ' 個別3 block, with the same layout as 個別1.
            dic.Add("個別3_中完全粒重比", Format(fncNullDataD(db!個別3_中完全粒重比, "0.0"), "#0.0"))
            dic.Add("個別3_中粉状質粒重比", Format(fncNullDataD(db!個別3_中粉状質粒重比, "0.0"), "#0.0"))
            dic.Add("個別3_中被害粒重比", Format(fncNullDataD(db!個別3_中被害粒重比, "0.0"), "#0.0"))
            dic.Add("個別3_中着色粒重比", Format(fncNullDataD(db!個別3_中着色粒重比, "0.0"), "#0.0"))
            dic.Add("個別3_中砕粒重比", Format(fncNullDataD(db!個別3_中砕粒重比, "0.0"), "#0.0"))
            dic.Add("個別3_中異種異物重比", Format(fncNullDataD(db!個別3_中異種異物重比, "0.0"), "#0.0"))
            dic.Add("個別3_中完全粒粒比", Format(fncNullDataD(db!個別3_中完全粒粒比, "0.0"), "#0.0"))
            dic.Add("個別3_中粉状質粒粒比", Format(fncNullDataD(db!個別3_中粉状質粒粒比, "0.0"), "#0.0"))
            dic.Add("個別3_中被害粒粒比", Format(fncNullDataD(db!個別3_中被害粒粒比, "0.0"), "#0.0"))
            dic.Add("個別3_中着色粒粒比", Format(fncNullDataD(db!個別3_中着色粒粒比, "0.0"), "#0.0"))
            dic.Add("個別3_中砕粒粒比", Format(fncNullDataD(db!個別3_中砕粒粒比, "0.0"), "#0.0"))
            dic.Add("個別3_中異種異物粒比", Format(fncNullDataD(db!個別3_中異種異物粒比, "0.0"), "#0.0"))
            dic.Add("個別3_中完全粒", Format(fncNullDataL(db!個別3_中完全粒, "0"), "#,##0"))
            dic.Add("個別3_中粉状質粒", Format(fncNullDataL(db!個別3_中粉状質粒, "0"), "#,##0"))
            dic.Add("個別3_中被害粒", Format(fncNullDataL(db!個別3_中被害粒, "0"), "#,##0"))
            dic.Add("個別3_中着色粒", Format(fncNullDataL(db!個別3_中着色粒, "0"), "#,##0"))
            dic.Add("個別3_中砕粒", Format(fncNullDataL(db!個別3_中砕粒, "0"), "#,##0"))
            dic.Add("個別3_中異種異物", Format(fncNullDataL(db!個別3_中異種異物, "0"), "#,##0"))
            ' This section reads its own reception number and date, separate from 受付番号 and 測定日付
            ' above.
            dic.Add("食味測定受付番号", fncNullString(db!食味測定受付番号, ""))
            ' Uses the same yyyy/MM/dd pattern as the other date keys.
            dic.Add("食味値測定日", fncNullDateS(db!食味値測定日, "yyyy/MM/dd", ""))
            ' 食味値 goes through fncNullString and is not number-formatted, so its text is whatever
            ' that helper returns. The three components below it are formatted as numbers.
            dic.Add("食味値", fncNullString(db!食味値, ""))
            ' "0.0" always prints a leading digit and one decimal, so 7.25 is stored as "7.3"
            ' under Format's rounding.
            dic.Add("アミロース", Format(fncNullDataD(db!アミロース, "0.0"), "0.0"))
            dic.Add("タンパク質", Format(fncNullDataD(db!タンパク質, "0.0"), "0.0"))
            dic.Add("水分", Format(fncNullDataD(db!水分, "0.0"), "0.0"))
            ' DWA区分 is stored as text through fncNullString with "" as the second argument.
            dic.Add("DWA区分", fncNullString(db!DWA区分, ""))
            ' Stored as the constant text "0.0" for every record, without reading any column.
            dic.Add("脂肪酸度", "0.0")
            ' Reached only when every Add above has succeeded.
            Return True
        Catch ex As Exception
            ' Only the stack trace is written to the console, and the caller sees only False.
            ' Because Clear has already run, the dictionary may keep the entries added before the
            ' failure.
            Console.WriteLine(ex.StackTrace)
        End Try
        ' Reached only through the Catch block.
        Return False
    End Function

#End Region



End Class
