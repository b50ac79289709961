' Copies the current row of an ADO recordset into a string-keyed dictionary of display-ready text,
' so other code can read results by column name. The single function clears the dictionary, then
' reads db1 column by column. Each raw value goes through a small helper and a Format pattern
' chosen by the kind of value: dates as yyyy/MM/dd, ratios with one decimal, counts with thousands
' grouping, and flags as True/False text. One value, 心白率, is computed from two raw counts rather
' than read. The caller must position db1 on the wanted row before the call and should check the
' Boolean result.
Option Strict Off
Option Explicit On

Imports ADODB
Imports System.Math

Partial Public Class frmMainSokutei
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Keys are the column names, so a caller looks a value up by the name it has in the recordset;
    ''' 心白率 is the only key with no column of its own. Every value is stored as a string, so numeric
    ''' consumers must parse it back and will see exactly the formatting chosen here. dic is filled
    ''' in place, and the return value only reports whether every step finished.
    ''' </summary>
    Public Function getValue_MeisaiJ( _
        ByRef db1 As Recordset, _
        ByRef db2 As Recordset, _
        ByRef dic As Class_Dictionary _
        ) As Boolean

        Try
            ' Clearing first leaves the dictionary holding only this row's entries. If a later
            ' step throws, the entries added before it stay in dic, so after a False result its
            ' contents are partial.
            dic.Clear()

            ' The table-qualified names select the TDJ_Main column. These values go through CStr
            ' with no null handling, so a Null in either field makes CStr throw and the method
            ' returns False.
            dic.Add("ソフトNo", CStr(db1.Fields("TDJ_Main.ソフトNo").Value))
            dic.Add("サンプルNo", CStr(db1.Fields("TDJ_Main.サンプルNo").Value))

            ' Text columns are passed to fncNullString with "" as the second argument, the same
            ' empty text that 自由日付 gets below when it is Null.
            dic.Add("受付番号", fncNullString(db1.Fields("受付番号").Value, ""))
            dic.Add("受付コード", fncNullString(db1.Fields("受付コード").Value, ""))

            ' Dates are given the fixed pattern yyyy/MM/dd and "" as the second argument, unlike
            ' 自由日付 below.
            dic.Add("測定日付", fncNullDateS(db1.Fields("測定日付").Value, "yyyy/MM/dd", ""))
            dic.Add("受付日付", fncNullDateS(db1.Fields("受付日付").Value, "yyyy/MM/dd", ""))

            dic.Add("年産", fncNullString(db1.Fields("年産").Value, ""))
            dic.Add("ロットNo", fncNullString(db1.Fields("ロットNo").Value, ""))
            ' Like the first two keys, these codes use CStr directly, so a Null here also ends the
            ' call with False.
            dic.Add("品位コード", CStr(db1.Fields("品位コード").Value))
            dic.Add("品種コード", CStr(db1.Fields("品種コード").Value))

            ' A DBNull value gives ""; anything else is turned to text by CStr. This date is
            ' therefore not forced into yyyy/MM/dd like the other dates, and its text follows
            ' CStr's default conversion of the stored value.
            dic.Add("自由日付", CStr(IIf(IsDBNull(db1.Fields("自由日付").Value) = True, "", db1.Fields("自由日付").Value)))
            ' The two free decimal fields get two decimal places, unlike the single place used for
            ' ratios further down; for example, 3.456 becomes "3.46" and 5 becomes "5.00".
            dic.Add("自由項目小数点１", Format(fncNullDataD(db1.Fields("自由項目小数点１").Value, "0.0"), "0.00"))
            dic.Add("自由項目小数点２", Format(fncNullDataD(db1.Fields("自由項目小数点２").Value, "0.0"), "0.00"))
            dic.Add("自由項目１コード", fncNullString(db1.Fields("自由項目１コード").Value, ""))
            dic.Add("自由項目２コード", fncNullString(db1.Fields("自由項目２コード").Value, ""))
            dic.Add("自由項目３コード", fncNullString(db1.Fields("自由項目３コード").Value, ""))
            dic.Add("自由項目４コード", fncNullString(db1.Fields("自由項目４コード").Value, ""))

            dic.Add("メモ", fncNullString(db1.Fields("メモ").Value, ""))
            dic.Add("メーカー", fncNullString(db1.Fields("メーカー").Value, ""))
            dic.Add("型式", fncNullString(db1.Fields("型式").Value, ""))

            ' Integer settings go through fncNullDataL and then plain CStr, with no grouping. A
            ' value of 12000 stays "12000" here, while the grain counts below would show "12,000".
            dic.Add("画像圧縮フラグ", CStr(fncNullDataL(db1.Fields("画像圧縮フラグ").Value, "0")))
            dic.Add("検査機フラグ", CStr(fncNullDataL(db1.Fields("検査機フラグ").Value, "0")))
            dic.Add("検量線番号", CStr(fncNullDataL(db1.Fields("検量線番号").Value, "0")))
            dic.Add("総平均回数", CStr(fncNullDataL(db1.Fields("総平均回数").Value, "0")))
            dic.Add("現平均回数", CStr(fncNullDataL(db1.Fields("現平均回数").Value, "0")))

            ' Option Strict Off lets the Object field value be compared with 0 at run time. Any
            ' nonzero value, such as -1 or 1, becomes the text "True" and zero becomes "False", so
            ' consumers must compare against these strings, not a Boolean.
            dic.Add("受信項目表反射", CStr(IIf(db1.Fields("受信項目表反射").Value <> 0, "True", "False")))
            dic.Add("受信項目表透過", CStr(IIf(db1.Fields("受信項目表透過").Value <> 0, "True", "False")))
            dic.Add("受信項目表胴割", CStr(IIf(db1.Fields("受信項目表胴割").Value <> 0, "True", "False")))
            dic.Add("受信項目厚み", CStr(IIf(db1.Fields("受信項目厚み").Value <> 0, "True", "False")))
            dic.Add("受信項目裏", CStr(IIf(db1.Fields("受信項目裏").Value <> 0, "True", "False")))

            dic.Add("使用ユニット種別", CStr(fncNullDataL(db1.Fields("使用ユニット種別").Value, "0")))

            ' MDBから読み込んだ場合のみ計算式を反映する
            If db1 IsNot Nothing Then
                ' Ratio columns use #0.0: one decimal place and at least one digit before the
                ' point, so 12.34 becomes "12.3", 7 becomes "7.0" and 0.4 becomes "0.4".
                dic.Add("大整粒重比", Format(fncNullDataD(db1.Fields("大整粒重比").Value, "0.0"), "#0.0"))
                dic.Add("大胴割粒重比", Format(fncNullDataD(db1.Fields("大胴割粒重比").Value, "0.0"), "#0.0"))
                dic.Add("大その他重比", Format(fncNullDataD(db1.Fields("大その他重比").Value, "0.0"), "#0.0"))

                ' The 粒比 columns are read exactly like the 重比 columns above. They are independent
                ' columns, and nothing here checks that they agree with each other or with the
                ' counts.
                dic.Add("大整粒粒比", Format(fncNullDataD(db1.Fields("大整粒粒比").Value, "0.0"), "#0.0"))
                dic.Add("大胴割粒粒比", Format(fncNullDataD(db1.Fields("大胴割粒粒比").Value, "0.0"), "#0.0"))
                dic.Add("大その他粒比", Format(fncNullDataD(db1.Fields("大その他粒比").Value, "0.0"), "#0.0"))

                ' Counts use #,##0, which shows no decimals and inserts the current culture's
                ' group separator, so 1234 becomes "1,234" and 0 stays "0".
                dic.Add("大整粒", Format(fncNullDataL(db1.Fields("大整粒").Value, "0"), "#,##0"))
                dic.Add("大胴割粒", Format(fncNullDataL(db1.Fields("大胴割粒").Value, "0"), "#,##0"))
                dic.Add("大その他", Format(fncNullDataL(db1.Fields("大その他").Value, "0"), "#,##0"))

                ' The 中 group repeats the same three-part layout with six classes. The same six
                ' suffixes reappear later under each 個別 prefix.
                dic.Add("中整粒重比", Format(fncNullDataD(db1.Fields("中整粒重比").Value, "0.0"), "#0.0"))
                dic.Add("中未熟粒重比", Format(fncNullDataD(db1.Fields("中未熟粒重比").Value, "0.0"), "#0.0"))
                dic.Add("中被害粒重比", Format(fncNullDataD(db1.Fields("中被害粒重比").Value, "0.0"), "#0.0"))
                dic.Add("中死米重比", Format(fncNullDataD(db1.Fields("中死米重比").Value, "0.0"), "#0.0"))
                dic.Add("中着色粒重比", Format(fncNullDataD(db1.Fields("中着色粒重比").Value, "0.0"), "#0.0"))
                dic.Add("中胴割粒重比", Format(fncNullDataD(db1.Fields("中胴割粒重比").Value, "0.0"), "#0.0"))

                dic.Add("中整粒粒比", Format(fncNullDataD(db1.Fields("中整粒粒比").Value, "0.0"), "#0.0"))
                dic.Add("中未熟粒粒比", Format(fncNullDataD(db1.Fields("中未熟粒粒比").Value, "0.0"), "#0.0"))
                dic.Add("中被害粒粒比", Format(fncNullDataD(db1.Fields("中被害粒粒比").Value, "0.0"), "#0.0"))
                dic.Add("中死米粒比", Format(fncNullDataD(db1.Fields("中死米粒比").Value, "0.0"), "#0.0"))
                dic.Add("中着色粒粒比", Format(fncNullDataD(db1.Fields("中着色粒粒比").Value, "0.0"), "#0.0"))
                dic.Add("中胴割粒粒比", Format(fncNullDataD(db1.Fields("中胴割粒粒比").Value, "0.0"), "#0.0"))
                dic.Add("中整粒", Format(fncNullDataL(db1.Fields("中整粒").Value, "0"), "#,##0"))
                dic.Add("中未熟粒", Format(fncNullDataL(db1.Fields("中未熟粒").Value, "0"), "#,##0"))
                dic.Add("中被害粒", Format(fncNullDataL(db1.Fields("中被害粒").Value, "0"), "#,##0"))
                dic.Add("中死米", Format(fncNullDataL(db1.Fields("中死米").Value, "0"), "#,##0"))
                dic.Add("中着色粒", Format(fncNullDataL(db1.Fields("中着色粒").Value, "0"), "#,##0"))
                dic.Add("中胴割粒", Format(fncNullDataL(db1.Fields("中胴割粒").Value, "0"), "#,##0"))

                ' The 心白 group follows the same pattern with twelve classes. Its 心白整粒 count is
                ' read again below as the numerator of 心白率.
                dic.Add("心白整粒重比", Format(fncNullDataD(db1.Fields("心白整粒重比").Value, "0.0"), "#0.0"))
                dic.Add("無心白整粒重比", Format(fncNullDataD(db1.Fields("無心白整粒重比").Value, "0.0"), "#0.0"))
                dic.Add("心白その他未熟粒重比", Format(fncNullDataD(db1.Fields("心白その他未熟粒重比").Value, "0.0"), "#0.0"))
                dic.Add("青未熟粒重比", Format(fncNullDataD(db1.Fields("青未熟粒重比").Value, "0.0"), "#0.0"))
                dic.Add("無心白その他未熟粒重比", Format(fncNullDataD(db1.Fields("無心白その他未熟粒重比").Value, "0.0"), "#0.0"))
                dic.Add("砕粒重比", Format(fncNullDataD(db1.Fields("砕粒重比").Value, "0.0"), "#0.0"))
                dic.Add("その他被害粒重比", Format(fncNullDataD(db1.Fields("その他被害粒重比").Value, "0.0"), "#0.0"))
                dic.Add("青死米重比", Format(fncNullDataD(db1.Fields("青死米重比").Value, "0.0"), "#0.0"))
                dic.Add("白死米重比", Format(fncNullDataD(db1.Fields("白死米重比").Value, "0.0"), "#0.0"))
                dic.Add("全面着色粒重比", Format(fncNullDataD(db1.Fields("全面着色粒重比").Value, "0.0"), "#0.0"))
                dic.Add("部分着色粒重比", Format(fncNullDataD(db1.Fields("部分着色粒重比").Value, "0.0"), "#0.0"))
                dic.Add("胴割粒重比", Format(fncNullDataD(db1.Fields("胴割粒重比").Value, "0.0"), "#0.0"))
                dic.Add("心白整粒粒比", Format(fncNullDataD(db1.Fields("心白整粒粒比").Value, "0.0"), "#0.0"))
                dic.Add("無心白整粒粒比", Format(fncNullDataD(db1.Fields("無心白整粒粒比").Value, "0.0"), "#0.0"))
                dic.Add("心白その他未熟粒粒比", Format(fncNullDataD(db1.Fields("心白その他未熟粒粒比").Value, "0.0"), "#0.0"))
                dic.Add("青未熟粒粒比", Format(fncNullDataD(db1.Fields("青未熟粒粒比").Value, "0.0"), "#0.0"))
                dic.Add("無心白その他未熟粒粒比", Format(fncNullDataD(db1.Fields("無心白その他未熟粒粒比").Value, "0.0"), "#0.0"))
                dic.Add("砕粒粒比", Format(fncNullDataD(db1.Fields("砕粒粒比").Value, "0.0"), "#0.0"))
                dic.Add("その他被害粒粒比", Format(fncNullDataD(db1.Fields("その他被害粒粒比").Value, "0.0"), "#0.0"))
                dic.Add("青死米粒比", Format(fncNullDataD(db1.Fields("青死米粒比").Value, "0.0"), "#0.0"))
                dic.Add("白死米粒比", Format(fncNullDataD(db1.Fields("白死米粒比").Value, "0.0"), "#0.0"))
                dic.Add("全面着色粒粒比", Format(fncNullDataD(db1.Fields("全面着色粒粒比").Value, "0.0"), "#0.0"))
                dic.Add("部分着色粒粒比", Format(fncNullDataD(db1.Fields("部分着色粒粒比").Value, "0.0"), "#0.0"))
                dic.Add("胴割粒粒比", Format(fncNullDataD(db1.Fields("胴割粒粒比").Value, "0.0"), "#0.0"))
                dic.Add("心白整粒", Format(fncNullDataL(db1.Fields("心白整粒").Value, "0"), "#,##0"))
                dic.Add("無心白整粒", Format(fncNullDataL(db1.Fields("無心白整粒").Value, "0"), "#,##0"))
                dic.Add("心白その他未熟粒", Format(fncNullDataL(db1.Fields("心白その他未熟粒").Value, "0"), "#,##0"))
                dic.Add("青未熟粒", Format(fncNullDataL(db1.Fields("青未熟粒").Value, "0"), "#,##0"))
                dic.Add("無心白その他未熟粒", Format(fncNullDataL(db1.Fields("無心白その他未熟粒").Value, "0"), "#,##0"))
                dic.Add("砕粒", Format(fncNullDataL(db1.Fields("砕粒").Value, "0"), "#,##0"))
                dic.Add("その他被害粒", Format(fncNullDataL(db1.Fields("その他被害粒").Value, "0"), "#,##0"))
                dic.Add("青死米", Format(fncNullDataL(db1.Fields("青死米").Value, "0"), "#,##0"))
                dic.Add("白死米", Format(fncNullDataL(db1.Fields("白死米").Value, "0"), "#,##0"))
                dic.Add("全面着色粒", Format(fncNullDataL(db1.Fields("全面着色粒").Value, "0"), "#,##0"))
                dic.Add("部分着色粒", Format(fncNullDataL(db1.Fields("部分着色粒").Value, "0"), "#,##0"))
                dic.Add("胴割粒", Format(fncNullDataL(db1.Fields("胴割粒").Value, "0"), "#,##0"))


                ' 心白率
                If fncNullDataD(db1.Fields("大整粒").Value, "0.0") > 0 Then
                    ' 心白率 is 心白整粒 as a percentage of 大整粒, computed from the raw field values
                    ' rather than the formatted strings already stored. For example, 37 and 250
                    ' give 37 / 250 * 100 = 14.8, stored as "14.8"; 1 and 3 give 33.33…, rounded
                    ' to 33.3. Math.Round to one place sends an exact midpoint to the even digit.
                    ' The surrounding test lets only a positive 大整粒 reach this division.
                    dic.Add("心白率", Format(Round((fncNullDataD(db1.Fields("心白整粒").Value, "0.0") / fncNullDataD(db1.Fields("大整粒").Value, "0.0")) * 100, 1), "#0.0"))
                Else
                    ' When 大整粒 is zero or negative, the key is still added with empty text. The
                    ' key therefore exists after every successful call, and consumers must handle
                    ' a blank value.
                    dic.Add("心白率", "")
                End If
                dic.Add("測定粒数", Format(fncNullDataL(db1.Fields("測定粒数").Value, "0"), "#,##0"))

                ' 個別計測 2016/01/04
                dic.Add("個別1_測定粒数", Format(fncNullDataL(db1.Fields("個別1_測定粒数").Value, "0"), "#,##0"))
                dic.Add("個別2_測定粒数", Format(fncNullDataL(db1.Fields("個別2_測定粒数").Value, "0"), "#,##0"))
                dic.Add("個別3_測定粒数", Format(fncNullDataL(db1.Fields("個別3_測定粒数").Value, "0"), "#,##0"))

                ' 個別1
                dic.Add("個別1_中整粒重比", Format(fncNullDataD(db1.Fields("個別1_中整粒重比").Value, "0.0"), "#0.0"))
                ' The three 個別 blocks share identical suffixes and formats, so each prefix from
                ' 個別1_ to 個別3_ yields the same set of keys. A change to one block's format needs
                ' the same change in the other two to keep them consistent.
                dic.Add("個別1_中未熟粒重比", Format(fncNullDataD(db1.Fields("個別1_中未熟粒重比").Value, "0.0"), "#0.0"))
                dic.Add("個別1_中被害粒重比", Format(fncNullDataD(db1.Fields("個別1_中被害粒重比").Value, "0.0"), "#0.0"))
                dic.Add("個別1_中死米重比", Format(fncNullDataD(db1.Fields("個別1_中死米重比").Value, "0.0"), "#0.0"))
                dic.Add("個別1_中着色粒重比", Format(fncNullDataD(db1.Fields("個別1_中着色粒重比").Value, "0.0"), "#0.0"))
                dic.Add("個別1_中胴割粒重比", Format(fncNullDataD(db1.Fields("個別1_中胴割粒重比").Value, "0.0"), "#0.0"))

                dic.Add("個別1_中整粒粒比", Format(fncNullDataD(db1.Fields("個別1_中整粒粒比").Value, "0.0"), "#0.0"))
                dic.Add("個別1_中未熟粒粒比", Format(fncNullDataD(db1.Fields("個別1_中未熟粒粒比").Value, "0.0"), "#0.0"))
                dic.Add("個別1_中被害粒粒比", Format(fncNullDataD(db1.Fields("個別1_中被害粒粒比").Value, "0.0"), "#0.0"))
                dic.Add("個別1_中死米粒比", Format(fncNullDataD(db1.Fields("個別1_中死米粒比").Value, "0.0"), "#0.0"))
                dic.Add("個別1_中着色粒粒比", Format(fncNullDataD(db1.Fields("個別1_中着色粒粒比").Value, "0.0"), "#0.0"))
                dic.Add("個別1_中胴割粒粒比", Format(fncNullDataD(db1.Fields("個別1_中胴割粒粒比").Value, "0.0"), "#0.0"))
                dic.Add("個別1_中整粒", Format(fncNullDataL(db1.Fields("個別1_中整粒").Value, "0"), "#,##0"))
                dic.Add("個別1_中未熟粒", Format(fncNullDataL(db1.Fields("個別1_中未熟粒").Value, "0"), "#,##0"))
                dic.Add("個別1_中被害粒", Format(fncNullDataL(db1.Fields("個別1_中被害粒").Value, "0"), "#,##0"))
                dic.Add("個別1_中死米", Format(fncNullDataL(db1.Fields("個別1_中死米").Value, "0"), "#,##0"))
                dic.Add("個別1_中着色粒", Format(fncNullDataL(db1.Fields("個別1_中着色粒").Value, "0"), "#,##0"))
                dic.Add("個別1_中胴割粒", Format(fncNullDataL(db1.Fields("個別1_中胴割粒").Value, "0"), "#,##0"))

                ' 個別2
                dic.Add("個別2_中整粒重比", Format(fncNullDataD(db1.Fields("個別2_中整粒重比").Value, "0.0"), "#0.0"))
                dic.Add("個別2_中未熟粒重比", Format(fncNullDataD(db1.Fields("個別2_中未熟粒重比").Value, "0.0"), "#0.0"))
                dic.Add("個別2_中被害粒重比", Format(fncNullDataD(db1.Fields("個別2_中被害粒重比").Value, "0.0"), "#0.0"))
                dic.Add("個別2_中死米重比", Format(fncNullDataD(db1.Fields("個別2_中死米重比").Value, "0.0"), "#0.0"))
                dic.Add("個別2_中着色粒重比", Format(fncNullDataD(db1.Fields("個別2_中着色粒重比").Value, "0.0"), "#0.0"))
                dic.Add("個別2_中胴割粒重比", Format(fncNullDataD(db1.Fields("個別2_中胴割粒重比").Value, "0.0"), "#0.0"))

                dic.Add("個別2_中整粒粒比", Format(fncNullDataD(db1.Fields("個別2_中整粒粒比").Value, "0.0"), "#0.0"))
                dic.Add("個別2_中未熟粒粒比", Format(fncNullDataD(db1.Fields("個別2_中未熟粒粒比").Value, "0.0"), "#0.0"))
                dic.Add("個別2_中被害粒粒比", Format(fncNullDataD(db1.Fields("個別2_中被害粒粒比").Value, "0.0"), "#0.0"))
                dic.Add("個別2_中死米粒比", Format(fncNullDataD(db1.Fields("個別2_中死米粒比").Value, "0.0"), "#0.0"))
                dic.Add("個別2_中着色粒粒比", Format(fncNullDataD(db1.Fields("個別2_中着色粒粒比").Value, "0.0"), "#0.0"))
                dic.Add("個別2_中胴割粒粒比", Format(fncNullDataD(db1.Fields("個別2_中胴割粒粒比").Value, "0.0"), "#0.0"))
                dic.Add("個別2_中整粒", Format(fncNullDataL(db1.Fields("個別2_中整粒").Value, "0"), "#,##0"))
                dic.Add("個別2_中未熟粒", Format(fncNullDataL(db1.Fields("個別2_中未熟粒").Value, "0"), "#,##0"))
                dic.Add("個別2_中被害粒", Format(fncNullDataL(db1.Fields("個別2_中被害粒").Value, "0"), "#,##0"))
                dic.Add("個別2_中死米", Format(fncNullDataL(db1.Fields("個別2_中死米").Value, "0"), "#,##0"))
                dic.Add("個別2_中着色粒", Format(fncNullDataL(db1.Fields("個別2_中着色粒").Value, "0"), "#,##0"))
                dic.Add("個別2_中胴割粒", Format(fncNullDataL(db1.Fields("個別2_中胴割粒").Value, "0"), "#,##0"))

                ' 個別3
                dic.Add("個別3_中整粒重比", Format(fncNullDataD(db1.Fields("個別3_中整粒重比").Value, "0.0"), "#0.0"))
                dic.Add("個別3_中未熟粒重比", Format(fncNullDataD(db1.Fields("個別3_中未熟粒重比").Value, "0.0"), "#0.0"))
                dic.Add("個別3_中被害粒重比", Format(fncNullDataD(db1.Fields("個別3_中被害粒重比").Value, "0.0"), "#0.0"))
                dic.Add("個別3_中死米重比", Format(fncNullDataD(db1.Fields("個別3_中死米重比").Value, "0.0"), "#0.0"))
                dic.Add("個別3_中着色粒重比", Format(fncNullDataD(db1.Fields("個別3_中着色粒重比").Value, "0.0"), "#0.0"))
                dic.Add("個別3_中胴割粒重比", Format(fncNullDataD(db1.Fields("個別3_中胴割粒重比").Value, "0.0"), "#0.0"))

                dic.Add("個別3_中整粒粒比", Format(fncNullDataD(db1.Fields("個別3_中整粒粒比").Value, "0.0"), "#0.0"))
                dic.Add("個別3_中未熟粒粒比", Format(fncNullDataD(db1.Fields("個別3_中未熟粒粒比").Value, "0.0"), "#0.0"))
                dic.Add("個別3_中被害粒粒比", Format(fncNullDataD(db1.Fields("個別3_中被害粒粒比").Value, "0.0"), "#0.0"))
                dic.Add("個別3_中死米粒比", Format(fncNullDataD(db1.Fields("個別3_中死米粒比").Value, "0.0"), "#0.0"))
                dic.Add("個別3_中着色粒粒比", Format(fncNullDataD(db1.Fields("個別3_中着色粒粒比").Value, "0.0"), "#0.0"))
                dic.Add("個別3_中胴割粒粒比", Format(fncNullDataD(db1.Fields("個別3_中胴割粒粒比").Value, "0.0"), "#0.0"))
                dic.Add("個別3_中整粒", Format(fncNullDataL(db1.Fields("個別3_中整粒").Value, "0"), "#,##0"))
                dic.Add("個別3_中未熟粒", Format(fncNullDataL(db1.Fields("個別3_中未熟粒").Value, "0"), "#,##0"))
                dic.Add("個別3_中被害粒", Format(fncNullDataL(db1.Fields("個別3_中被害粒").Value, "0"), "#,##0"))
                dic.Add("個別3_中死米", Format(fncNullDataL(db1.Fields("個別3_中死米").Value, "0"), "#,##0"))
                dic.Add("個別3_中着色粒", Format(fncNullDataL(db1.Fields("個別3_中着色粒").Value, "0"), "#,##0"))
                dic.Add("個別3_中胴割粒", Format(fncNullDataL(db1.Fields("個別3_中胴割粒").Value, "0"), "#,##0"))


                ' The closing fields use the same helpers. 食味値 is passed through as text rather
                ' than formatted as a number, so whatever the column holds reaches the dictionary
                ' unchanged apart from the helper.
                dic.Add("食味測定受付番号", fncNullString(db1.Fields("食味測定受付番号").Value, ""))
                dic.Add("食味値測定日", fncNullDateS(db1.Fields("食味値測定日").Value, "yyyy/MM/dd", ""))
                dic.Add("食味値", fncNullString(db1.Fields("食味値").Value, ""))
                ' These four values use the pattern 0.0, which shows one decimal with a leading
                ' digit; for example, 15 becomes "15.0" and 6.84 becomes "6.8".
                dic.Add("アミロース", Format(fncNullDataD(db1.Fields("アミロース").Value, "0.0"), "0.0"))
                dic.Add("タンパク質", Format(fncNullDataD(db1.Fields("タンパク質").Value, "0.0"), "0.0"))
                dic.Add("脂肪酸度", Format(fncNullDataD(db1.Fields("脂肪酸度").Value, "0.0"), "0.0"))
                dic.Add("水分", Format(fncNullDataD(db1.Fields("水分").Value, "0.0"), "0.0"))
                dic.Add("DWA区分", fncNullString(db1.Fields("DWA区分").Value, ""))
            End If

            ' This is reached only when every field above was read and converted, which is the
            ' only way the caller gets True.
            Return True

        Catch ex As System.Exception
            ' The failure is reported only through the stack trace on the console and the False
            ' result. The exception message itself is not written, and dic keeps whatever was
            ' added before the failing step.
            Console.WriteLine(ex.StackTrace)
            Return False

        End Try

    End Function


End Class
