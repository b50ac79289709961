' Copies the current row of an ADO Recordset into a Class_Dictionary keyed by column name, turning
' each value into display text. The caller positions the Recordset and passes in the dictionary;
' the method clears it, adds every entry in a fixed order, then returns True. Most values go
' through a helper given the raw field value and fallback text, and then through Format with a
' pattern chosen by kind: "#0.0" for ratios, "#,##0" for counts, "yyyy/MM/dd" for dates, and
' "True"/"False" for flags. If any step throws, the stack trace goes to the console and False is
' returned, leaving the dictionary partly filled. Option Strict Off lets the late-bound
' comparisons on Object field values and the implicit conversions between helper results compile.
Option Strict Off
Option Explicit On

Imports ADODB
Imports GrapeCity.Win.Editors
Imports GrapeCity.Win.Input
Imports GrapeCity.Win.Editors.Fields
Imports GrapeCity.Win.PlusPak

Partial Public Class frmS001
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' (TDJ_main)に移動項目を設定
    ''' </summary>
    ''' <param name="db">          【 I/ 】Recordset（Nothing回避）</param>
    ''' <param name="dic">         【 I/ 】出力結果</param>
    ''' <returns>  True:正常終了/False:異常終了</returns>
    Public Function getValue_MeisaiJ(ByRef db As Recordset, ByRef dic As Class_Dictionary) As Boolean
        ' One Try covers every read, so a single bad column makes the whole call fail and stops
        ' filling at that entry.
        Try

            ' Clearing first means each call starts from an empty dictionary and keys from an
            ' earlier row are not carried over. Every key added below is distinct within one call.
            dic.Clear()

            ' The table-qualified names "TDJ_Main.ソフトNo" and "TDJ_Main.サンプルNo" pick one column by
            ' table prefix, which the Recordset needs when it carries more than one column of that
            ' name. Both entries store the raw Value with no helper, so a null is passed on
            ' unchanged.
            dic.Add("ソフトNo", db.Fields("TDJ_Main.ソフトNo").Value)                                'ソフトNo
            dic.Add("サンプルNo", db.Fields("TDJ_Main.サンプルNo").Value)                            'サンプルNo
            ' Text columns go through fncNullString with an empty fallback, so the caller gets
            ' text rather than a raw field Value.
            dic.Add("受付番号", fncNullString(db.Fields("受付番号").Value, ""))                'Accept Num.
            dic.Add("受付コード", fncNullString(db.Fields("受付コード").Value, ""))          'Accept Order name Code
            ' Dates are formatted as yyyy/MM/dd with an empty fallback. The same pattern is used
            ' again for 食味値測定日 further down.
            dic.Add("測定日付", fncNullDateS(db.Fields("測定日付").Value, "yyyy/MM/dd", ""))           'MeaserDate
            dic.Add("受付日付", fncNullDateS(db.Fields("受付日付").Value, "yyyy/MM/dd", ""))           ' AcceptDate
            dic.Add("年産", fncNullString(db.Fields("年産").Value, ""))                            ' ageCode
            dic.Add("ロットNo", fncNullString(db.Fields("ロットNo").Value, ""))                       ' Lot Num. 2
            ' 品位コード and 品種コード are stored as the raw field Value, without conversion or formatting,
            ' unlike the code columns around them.
            dic.Add("品位コード", db.Fields("品位コード").Value)                   'Class Code Level
            dic.Add("品種コード", db.Fields("品種コード").Value)                   'Brand Code
            ' IIf evaluates both branches before choosing, so the field is read twice. A DBNull
            ' becomes an empty string; any other value is stored as is, not formatted as
            ' yyyy/MM/dd like the other dates.
            dic.Add("自由日付", IIf(IsDBNull(db.Fields("自由日付").Value), "", db.Fields("自由日付").Value))
            ' These two free decimals use "0.00", two places, unlike every other ratio. For
            ' example, 3 becomes "3.00" and 1.234 becomes "1.23".
            dic.Add("自由項目小数点１", Format(fncNullDataD(db.Fields("自由項目小数点１").Value, "0.0"), "0.00"))   'FIL 1 -- 3.0
            dic.Add("自由項目小数点２", Format(fncNullDataD(db.Fields("自由項目小数点２").Value, "0.0"), "0.00"))   'FIL 2
            dic.Add("自由項目１コード", fncNullString(db.Fields("自由項目１コード").Value, ""))
            dic.Add("自由項目２コード", fncNullString(db.Fields("自由項目２コード").Value, ""))
            dic.Add("自由項目３コード", fncNullString(db.Fields("自由項目３コード").Value, ""))
            dic.Add("自由項目４コード", fncNullString(db.Fields("自由項目４コード").Value, ""))
            dic.Add("メモ", fncNullString(db.Fields("メモ").Value, ""))                       'Memo
            ' Numeric setting columns go through fncNullDataL with a "0" fallback and are stored
            ' as returned, without Format.
            dic.Add("画像圧縮フラグ", fncNullDataL(db.Fields("画像圧縮フラグ").Value, "0"))
            dic.Add("検査機フラグ", fncNullDataL(db.Fields("検査機フラグ").Value, "0"))
            dic.Add("検量線番号", fncNullDataL(db.Fields("検量線番号").Value, "0"))
            dic.Add("総平均回数", fncNullDataL(db.Fields("総平均回数").Value, "0"))
            dic.Add("現平均回数", fncNullDataL(db.Fields("現平均回数").Value, "0"))
            ' Each 受信項目 flag becomes the string "True" when the value is nonzero and "False" when
            ' it is zero. A stored -1 or 1 both give "True". The comparison is late-bound because
            ' Option Strict is Off.
            dic.Add("受信項目表反射", IIf(db.Fields("受信項目表反射").Value <> 0, "True", "False"))
            dic.Add("受信項目表透過", IIf(db.Fields("受信項目表透過").Value <> 0, "True", "False"))
            dic.Add("受信項目表胴割", IIf(db.Fields("受信項目表胴割").Value <> 0, "True", "False"))
            dic.Add("受信項目厚み", IIf(db.Fields("受信項目厚み").Value <> 0, "True", "False"))
            dic.Add("受信項目裏", IIf(db.Fields("受信項目裏").Value <> 0, "True", "False"))

            ' The first block of the large group holds weight ratios, formatted "#0.0": 7.26
            ' becomes "7.3" and 0.04 becomes "0.0", so there is always one digit before and one
            ' after the point.
            dic.Add("大整粒重比", Format(fncNullDataD(db.Fields("大整粒重比").Value, "0.0"), "#0.0")) 'Large Wgt
            dic.Add("大胴割粒重比", Format(fncNullDataD(db.Fields("大胴割粒重比").Value, "0.0"), "#0.0")) 'Large Wgt
            dic.Add("大その他重比", Format(fncNullDataD(db.Fields("大その他重比").Value, "0.0"), "#0.0")) 'Large Wgt
            ' The grain-count ratios follow the same "#0.0" rule as the weight ratios above, in
            ' the same category order.
            dic.Add("大整粒粒比", Format(fncNullDataD(db.Fields("大整粒粒比").Value, "0.0"), "#0.0")) 'Large Gra
            dic.Add("大胴割粒粒比", Format(fncNullDataD(db.Fields("大胴割粒粒比").Value, "0.0"), "#0.0")) 'Large Cra
            dic.Add("大その他粒比", Format(fncNullDataD(db.Fields("大その他粒比").Value, "0.0"), "#0.0")) 'Large Sep
            ' Counts use fncNullDataL with a "0" fallback and the "#,##0" pattern, so 12345
            ' becomes "12,345" and 0 becomes "0".
            dic.Add("大整粒", Format(fncNullDataL(db.Fields("大整粒").Value, "0"), "#,##0")) 'Large Whol.
            dic.Add("大胴割粒", Format(fncNullDataL(db.Fields("大胴割粒").Value, "0"), "#,##0")) 'Large Cra
            dic.Add("大その他", Format(fncNullDataL(db.Fields("大その他").Value, "0"), "#,##0")) 'Large Sep

            'Middle Group
            dic.Add("中整粒重比", Format(fncNullDataD(db.Fields("中整粒重比").Value, "0.0"), "#0.0")) 'Middle Whol
            ' The middle group repeats the pattern in the order weight ratio, grain ratio, count,
            ' across the same six categories each time. The 個別 blocks below reuse exactly this
            ' layout.
            dic.Add("中未熟粒重比", Format(fncNullDataD(db.Fields("中未熟粒重比").Value, "0.0"), "#0.0")) 'Middle Imma
            dic.Add("中被害粒重比", Format(fncNullDataD(db.Fields("中被害粒重比").Value, "0.0"), "#0.0")) 'Middle Dama
            dic.Add("中死米重比", Format(fncNullDataD(db.Fields("中死米重比").Value, "0.0"), "#0.0")) 'Middle Chal
            dic.Add("中着色粒重比", Format(fncNullDataD(db.Fields("中着色粒重比").Value, "0.0"), "#0.0")) 'Middle Uncl
            dic.Add("中胴割粒重比", Format(fncNullDataD(db.Fields("中胴割粒重比").Value, "0.0"), "#0.0")) 'Middle Cra
            dic.Add("中整粒粒比", Format(fncNullDataD(db.Fields("中整粒粒比").Value, "0.0"), "#0.0")) 'Middle Grain Propotion  Whole
            dic.Add("中未熟粒粒比", Format(fncNullDataD(db.Fields("中未熟粒粒比").Value, "0.0"), "#0.0")) 'Middle Grain ..P Imma.
            dic.Add("中被害粒粒比", Format(fncNullDataD(db.Fields("中被害粒粒比").Value, "0.0"), "#0.0")) 'Middle Grain..P Dam.
            dic.Add("中死米粒比", Format(fncNullDataD(db.Fields("中死米粒比").Value, "0.0"), "#0.0")) 'Middle Grain ...P Chal
            dic.Add("中着色粒粒比", Format(fncNullDataD(db.Fields("中着色粒粒比").Value, "0.0"), "#0.0")) 'Middle Grain ...P Unclear
            dic.Add("中胴割粒粒比", Format(fncNullDataD(db.Fields("中胴割粒粒比").Value, "0.0"), "#0.0")) 'Middle Grain ...P Cra
            dic.Add("中整粒", Format(fncNullDataL(db.Fields("中整粒").Value, "0"), "#,##0")) 'Middle Whol.
            dic.Add("中未熟粒", Format(fncNullDataL(db.Fields("中未熟粒").Value, "0"), "#,##0")) 'Middle Imma
            dic.Add("中被害粒", Format(fncNullDataL(db.Fields("中被害粒").Value, "0"), "#,##0")) 'Middle Dama
            dic.Add("中死米", Format(fncNullDataL(db.Fields("中死米").Value, "0"), "#,##0")) 'Middle Chal
            dic.Add("中着色粒", Format(fncNullDataL(db.Fields("中着色粒").Value, "0"), "#,##0")) 'Middle Uncl
            dic.Add("中胴割粒", Format(fncNullDataL(db.Fields("中胴割粒").Value, "0"), "#,##0")) 'Middle Cra

            'Small Group
            dic.Add("心白整粒重比", Format(fncNullDataD(db.Fields("心白整粒重比").Value, "0.0"), "#0.0")) 'Small Whol
            dic.Add("無心白整粒重比", Format(fncNullDataD(db.Fields("無心白整粒重比").Value, "0.0"), "#0.0")) 'Small Whol
            dic.Add("心白その他未熟粒重比", Format(fncNullDataD(db.Fields("心白その他未熟粒重比").Value, "0.0"), "#0.0")) 'Small Imma
            dic.Add("青未熟粒重比", Format(fncNullDataD(db.Fields("青未熟粒重比").Value, "0.0"), "#0.0")) 'Small Imma
            dic.Add("無心白その他未熟粒重比", Format(fncNullDataD(db.Fields("無心白その他未熟粒重比").Value, "0.0"), "#0.0")) 'Small Imma
            dic.Add("砕粒重比", Format(fncNullDataD(db.Fields("砕粒重比").Value, "0.0"), "#0.0")) 'Small Dama
            dic.Add("その他被害粒重比", Format(fncNullDataD(db.Fields("その他被害粒重比").Value, "0.0"), "#0.0")) 'Small Dama
            dic.Add("青死米重比", Format(fncNullDataD(db.Fields("青死米重比").Value, "0.0"), "#0.0")) 'Small Chal
            dic.Add("白死米重比", Format(fncNullDataD(db.Fields("白死米重比").Value, "0.0"), "#0.0")) 'Small Chal
            dic.Add("全面着色粒重比", Format(fncNullDataD(db.Fields("全面着色粒重比").Value, "0.0"), "#0.0")) 'Small Uncl
            dic.Add("部分着色粒重比", Format(fncNullDataD(db.Fields("部分着色粒重比").Value, "0.0"), "#0.0")) 'Small Uncl
            dic.Add("胴割粒重比", Format(fncNullDataD(db.Fields("胴割粒重比").Value, "0.0"), "#0.0")) 'Small Cra.

            ' These are the grain ratios for the twelve small-group categories, in the same order
            ' as the weight ratios.
            dic.Add("心白整粒粒比", Format(fncNullDataD(db.Fields("心白整粒粒比").Value, "0.0"), "#0.0")) 'Small Whol
            dic.Add("無心白整粒粒比", Format(fncNullDataD(db.Fields("無心白整粒粒比").Value, "0.0"), "#0.0")) 'Small Whol
            dic.Add("心白その他未熟粒粒比", Format(fncNullDataD(db.Fields("心白その他未熟粒粒比").Value, "0.0"), "#0.0")) 'Small Imma
            dic.Add("青未熟粒粒比", Format(fncNullDataD(db.Fields("青未熟粒粒比").Value, "0.0"), "#0.0")) 'Small Imma
            dic.Add("無心白その他未熟粒粒比", Format(fncNullDataD(db.Fields("無心白その他未熟粒粒比").Value, "0.0"), "#0.0")) 'Small Imma
            dic.Add("砕粒粒比", Format(fncNullDataD(db.Fields("砕粒粒比").Value, "0.0"), "#0.0")) 'Small Dama
            dic.Add("その他被害粒粒比", Format(fncNullDataD(db.Fields("その他被害粒粒比").Value, "0.0"), "#0.0")) 'Small Dama
            dic.Add("青死米粒比", Format(fncNullDataD(db.Fields("青死米粒比").Value, "0.0"), "#0.0")) 'Small Chal
            dic.Add("白死米粒比", Format(fncNullDataD(db.Fields("白死米粒比").Value, "0.0"), "#0.0")) 'Small Chal
            dic.Add("全面着色粒粒比", Format(fncNullDataD(db.Fields("全面着色粒粒比").Value, "0.0"), "#0.0")) 'Small Uncl
            dic.Add("部分着色粒粒比", Format(fncNullDataD(db.Fields("部分着色粒粒比").Value, "0.0"), "#0.0")) 'Small Uncl
            dic.Add("胴割粒粒比", Format(fncNullDataD(db.Fields("胴割粒粒比").Value, "0.0"), "#0.0")) 'Small Cra.

            ' These are the counts for the same twelve categories, read as whole numbers and
            ' formatted "#,##0".
            dic.Add("心白整粒", Format(fncNullDataL(db.Fields("心白整粒").Value, "0"), "#,##0")) 'Small Whol
            dic.Add("無心白整粒", Format(fncNullDataL(db.Fields("無心白整粒").Value, "0"), "#,##0")) 'Small Whol
            dic.Add("心白その他未熟粒", Format(fncNullDataL(db.Fields("心白その他未熟粒").Value, "0"), "#,##0")) 'Small Imma
            dic.Add("青未熟粒", Format(fncNullDataL(db.Fields("青未熟粒").Value, "0"), "#,##0")) 'Small Imma
            dic.Add("無心白その他未熟粒", Format(fncNullDataL(db.Fields("無心白その他未熟粒").Value, "0"), "#,##0")) 'Small Imma
            dic.Add("砕粒", Format(fncNullDataL(db.Fields("砕粒").Value, "0"), "#,##0")) 'Small Dama
            dic.Add("その他被害粒", Format(fncNullDataL(db.Fields("その他被害粒").Value, "0"), "#,##0")) 'Small Dama
            dic.Add("青死米", Format(fncNullDataL(db.Fields("青死米").Value, "0"), "#,##0")) 'Small Chal
            dic.Add("白死米", Format(fncNullDataL(db.Fields("白死米").Value, "0"), "#,##0")) 'Small Chal
            dic.Add("全面着色粒", Format(fncNullDataL(db.Fields("全面着色粒").Value, "0"), "#,##0")) 'Small Uncl
            dic.Add("部分着色粒", Format(fncNullDataL(db.Fields("部分着色粒").Value, "0"), "#,##0")) 'Small Uncl
            dic.Add("胴割粒", Format(fncNullDataL(db.Fields("胴割粒").Value, "0"), "#,##0")) 'Small Cra.

            '*** Heart White Rate
            If fncNullDataD(db.Fields("大整粒").Value, "0.0") > 0 Then
                ' The rate is 心白整粒 / 大整粒 * 100, rounded to one decimal by Decimal.Round and then
                ' formatted "#0.0". For example, 37 and 250 give 14.8, so "14.8" is stored.
                ' Decimal.Round rounds a midpoint half to even, which can differ from the rounding
                ' Format applies to the plain ratios.
                dic.Add("心白率",
                        Format(
                        Decimal.Round(
                        fncNullDataD(db.Fields("心白整粒").Value, "0.0") / fncNullDataD(db.Fields("大整粒").Value, "0.0") * 100,
                        1), "#0.0"))
            Else
                ' When 大整粒 is zero or less, the key is still added with an empty string. Callers
                ' can rely on 心白率 being present either way.
                dic.Add("心白率",
                          "")
            End If

            ' These are the overall grain count and the counts for the three 個別 measurements, each
            ' formatted "#,##0".
            dic.Add("測定粒数",
                    Format(fncNullDataL(db.Fields("測定粒数").Value, "0"), "#,##0"))           ' measerunit
            ' The per-measurement grain counts for 個別1 to 3 are added in numeric order.
            dic.Add("個別1_測定粒数",
                    Format(fncNullDataL(db.Fields("個別1_測定粒数").Value, "0"), "#,##0"))  'indi.mea1.
            dic.Add("個別2_測定粒数",
                    Format(fncNullDataL(db.Fields("個別2_測定粒数").Value, "0"), "#,##0"))  'indi.mea2.
            dic.Add("個別3_測定粒数",
                    Format(fncNullDataL(db.Fields("個別3_測定粒数").Value, "0"), "#,##0"))  'indi.mea3.

            ' Each 個別1 to 3 block repeats the middle-group layout: six weight ratios, six grain
            ' ratios, then six counts, all under prefixed keys.
            dic.Add("個別1_中整粒重比",
                    Format(fncNullDataD(db.Fields("個別1_中整粒重比").Value, "0.0"), "#0.0"))  'indi.mea.1 Middle Wholee
            dic.Add("個別1_中未熟粒重比",
                    Format(fncNullDataD(db.Fields("個別1_中未熟粒重比").Value, "0.0"), "#0.0"))  'indi.mea.1 Middle Imma
            dic.Add("個別1_中被害粒重比",
                    Format(fncNullDataD(db.Fields("個別1_中被害粒重比").Value, "0.0"), "#0.0"))  'indi.mea.1 Middle Dama
            dic.Add("個別1_中死米重比",
                    Format(fncNullDataD(db.Fields("個別1_中死米重比").Value, "0.0"), "#0.0"))  'indi.mea.1 Middle Chal
            dic.Add("個別1_中着色粒重比",
                    Format(fncNullDataD(db.Fields("個別1_中着色粒重比").Value, "0.0"), "#0.0"))  'indi.mea.1 Middle Uncl
            dic.Add("個別1_中胴割粒重比",
                    Format(fncNullDataD(db.Fields("個別1_中胴割粒重比").Value, "0.0"), "#0.0"))  'indi.mea.1 Middle Cra.

            ' The grain ratios for 個別1 use "#0.0", like the main middle group.
            dic.Add("個別1_中整粒粒比",
                    Format(fncNullDataD(db.Fields("個別1_中整粒粒比").Value, "0.0"), "#0.0"))  'indi.mea.1 GRAIN POPOR.... Whole
            dic.Add("個別1_中未熟粒粒比",
                    Format(fncNullDataD(db.Fields("個別1_中未熟粒粒比").Value, "0.0"), "#0.0"))  'indi.mea.1 Grain ...P Imma.
            dic.Add("個別1_中被害粒粒比",
                    Format(fncNullDataD(db.Fields("個別1_中被害粒粒比").Value, "0.0"), "#0.0"))  'indi.mea.1 Grain ..... Dama
            dic.Add("個別1_中死米粒比",
                    Format(fncNullDataD(db.Fields("個別1_中死米粒比").Value, "0.0"), "#0.0"))  'indi.mea.1 Grain ..... Chal
            dic.Add("個別1_中着色粒粒比",
                    Format(fncNullDataD(db.Fields("個別1_中着色粒粒比").Value, "0.0"), "#0.0"))  'indi.mea.1 Grain ..... UNcl
            dic.Add("個別1_中胴割粒粒比",
                    Format(fncNullDataD(db.Fields("個別1_中胴割粒粒比").Value, "0.0"), "#0.0"))  'indi.mea.1 Grain ..... Cra.

            ' The counts for 個別1 go through fncNullDataL and "#,##0".
            dic.Add("個別1_中整粒",
              Format(fncNullDataL(db.Fields("個別1_中整粒").Value, "0"), "#,##0"))  ' indi.mea.1 Middle Whole ......
            dic.Add("個別1_中未熟粒",
              Format(fncNullDataL(db.Fields("個別1_中未熟粒").Value, "0"), "#,##0"))  'indi.mea.1 Middle Imma
            dic.Add("個別1_中被害粒",
              Format(fncNullDataL(db.Fields("個別1_中被害粒").Value, "0"), "#,##0"))  'indi.mea.1 Middle Dama
            dic.Add("個別1_中死米",
              Format(fncNullDataL(db.Fields("個別1_中死米").Value, "0"), "#,##0"))  'indi.mea.1 Middle Chal
            dic.Add("個別1_中着色粒",
              Format(fncNullDataL(db.Fields("個別1_中着色粒").Value, "0"), "#,##0"))  'indi.mea.1 Middle Uncl
            dic.Add("個別1_中胴割粒",
              Format(fncNullDataL(db.Fields("個別1_中胴割粒").Value, "0"), "#,##0"))  'indi.mea.1 Middle Cra.
            '部分集計

            dic.Add("個別2_中整粒重比",
              Format(fncNullDataD(db.Fields("個別2_中整粒重比").Value, "0.0"), "#0.0"))  'indi.mea.2 Middle Whole
            ' 個別2 has the same six weight ratios as 個別1; only the prefix of the column and key
            ' changes.
            dic.Add("個別2_中未熟粒重比",
              Format(fncNullDataD(db.Fields("個別2_中未熟粒重比").Value, "0.0"), "#0.0"))  'indi.mea.2 Middle Imma
            dic.Add("個別2_中被害粒重比",
              Format(fncNullDataD(db.Fields("個別2_中被害粒重比").Value, "0.0"), "#0.0"))  'indi.mea.2 Middle Dama
            dic.Add("個別2_中死米重比",
              Format(fncNullDataD(db.Fields("個別2_中死米重比").Value, "0.0"), "#0.0"))  'indi.mea.2 Middle Chal
            dic.Add("個別2_中着色粒重比",
              Format(fncNullDataD(db.Fields("個別2_中着色粒重比").Value, "0.0"), "#0.0"))  'indi.mea.2 Middle Uncl
            dic.Add("個別2_中胴割粒重比",
              Format(fncNullDataD(db.Fields("個別2_中胴割粒重比").Value, "0.0"), "#0.0"))  'indi.mea.2 Middle Cra.

            ' The grain ratios for 個別2 follow the same category order.
            dic.Add("個別2_中整粒粒比",
              Format(fncNullDataD(db.Fields("個別2_中整粒粒比").Value, "0.0"), "#0.0"))  'indi.mea.2 grain ... whole
            dic.Add("個別2_中未熟粒粒比",
              Format(fncNullDataD(db.Fields("個別2_中未熟粒粒比").Value, "0.0"), "#0.0"))  'indi.mea.2 grain...p imma.
            dic.Add("個別2_中被害粒粒比",
              Format(fncNullDataD(db.Fields("個別2_中被害粒粒比").Value, "0.0"), "#0.0"))  'indi.mea.2 grain ... dam.
            dic.Add("個別2_中死米粒比",
              Format(fncNullDataD(db.Fields("個別2_中死米粒比").Value, "0.0"), "#0.0"))  'indi.mea.2 grain ... chal
            dic.Add("個別2_中着色粒粒比",
              Format(fncNullDataD(db.Fields("個別2_中着色粒粒比").Value, "0.0"), "#0.0"))  'indi.mea.2 grain ... uncl
            dic.Add("個別2_中胴割粒粒比",
              Format(fncNullDataD(db.Fields("個別2_中胴割粒粒比").Value, "0.0"), "#0.0"))  'indi.mea.2 grain ... cra.

            ' These are the counts for 個別2.
            dic.Add("個別2_中整粒",
              Format(fncNullDataL(db.Fields("個別2_中整粒").Value, "0"), "#,##0"))  'indi.mea.2 middle whole
            dic.Add("個別2_中未熟粒",
              Format(fncNullDataL(db.Fields("個別2_中未熟粒").Value, "0"), "#,##0"))  'indi.mea.2 middle imma
            dic.Add("個別2_中被害粒",
              Format(fncNullDataL(db.Fields("個別2_中被害粒").Value, "0"), "#,##0"))  'indi.mea.2 middle dama
            dic.Add("個別2_中死米",
              Format(fncNullDataL(db.Fields("個別2_中死米").Value, "0"), "#,##0"))  'indi.mea.2 middle chal
            dic.Add("個別2_中着色粒",
              Format(fncNullDataL(db.Fields("個別2_中着色粒").Value, "0"), "#,##0"))  'indi.mea.2 middle uncl
            dic.Add("個別2_中胴割粒",
              Format(fncNullDataL(db.Fields("個別2_中胴割粒").Value, "0"), "#,##0"))  'indi.mea.2 middle cra.
            '部分集計
            dic.Add("個別3_中整粒重比",
              Format(fncNullDataD(db.Fields("個別3_中整粒重比").Value, "0.0"), "#0.0"))  'indi.mea.3 middle whole
            ' 個別3 completes the third copy of the layout, starting with its weight ratios.
            dic.Add("個別3_中未熟粒重比",
              Format(fncNullDataD(db.Fields("個別3_中未熟粒重比").Value, "0.0"), "#0.0"))  'indi.mea.3 middle imma
            dic.Add("個別3_中被害粒重比",
              Format(fncNullDataD(db.Fields("個別3_中被害粒重比").Value, "0.0"), "#0.0"))  'indi.mea.3 middle dama
            dic.Add("個別3_中死米重比",
              Format(fncNullDataD(db.Fields("個別3_中死米重比").Value, "0.0"), "#0.0"))  'indi.mea.3 middle chal
            dic.Add("個別3_中着色粒重比",
              Format(fncNullDataD(db.Fields("個別3_中着色粒重比").Value, "0.0"), "#0.0"))  'indi.mea.3 middle uncl
            dic.Add("個別3_中胴割粒重比",
              Format(fncNullDataD(db.Fields("個別3_中胴割粒重比").Value, "0.0"), "#0.0"))  'indi.mea.3 middle cra.

            ' The grain ratios for 個別3 follow the same category order.
            dic.Add("個別3_中整粒粒比",
              Format(fncNullDataD(db.Fields("個別3_中整粒粒比").Value, "0.0"), "#0.0"))  'indi.mea.3 grain ... whole
            dic.Add("個別3_中未熟粒粒比",
              Format(fncNullDataD(db.Fields("個別3_中未熟粒粒比").Value, "0.0"), "#0.0"))  'indi.mea.3 grain...p imma.
            dic.Add("個別3_中被害粒粒比",
              Format(fncNullDataD(db.Fields("個別3_中被害粒粒比").Value, "0.0"), "#0.0"))  'indi.mea.3 grain ... dam.
            dic.Add("個別3_中死米粒比",
              Format(fncNullDataD(db.Fields("個別3_中死米粒比").Value, "0.0"), "#0.0"))  'indi.mea.3 grain ... chal
            dic.Add("個別3_中着色粒粒比",
              Format(fncNullDataD(db.Fields("個別3_中着色粒粒比").Value, "0.0"), "#0.0"))  'indi.mea.3 grain ... uncl
            dic.Add("個別3_中胴割粒粒比",
              Format(fncNullDataD(db.Fields("個別3_中胴割粒粒比").Value, "0.0"), "#0.0"))  'indi.mea.3 grain ... cra.

            ' These are the counts for 個別3, the last grain-related entries.
            dic.Add("個別3_中整粒",
              Format(fncNullDataL(db.Fields("個別3_中整粒").Value, "0"), "#,##0"))  'indi.mea.3 middle whole
            dic.Add("個別3_中未熟粒",
              Format(fncNullDataL(db.Fields("個別3_中未熟粒").Value, "0"), "#,##0"))  'indi.mea.3 middle imma
            dic.Add("個別3_中被害粒",
              Format(fncNullDataL(db.Fields("個別3_中被害粒").Value, "0"), "#,##0"))  'indi.mea.3 middle dama
            dic.Add("個別3_中死米",
              Format(fncNullDataL(db.Fields("個別3_中死米").Value, "0"), "#,##0"))  'indi.mea.3 middle chal
            dic.Add("個別3_中着色粒",
              Format(fncNullDataL(db.Fields("個別3_中着色粒").Value, "0"), "#,##0"))  'indi.mea.3 middle uncl
            dic.Add("個別3_中胴割粒",
              Format(fncNullDataL(db.Fields("個別3_中胴割粒").Value, "0"), "#,##0"))  'indi.mea.3 middle cra.

            ' The taste-measurement entries follow. The reference number uses fncNullString like
            ' the main 受付番号.
            dic.Add("食味測定受付番号",
                        fncNullString(db.Fields("食味測定受付番号").Value, ""))                 'Accept Num.
            ' The taste measurement date is formatted yyyy/MM/dd with an empty fallback, the same
            ' as 測定日付.
            dic.Add("食味値測定日",
                        fncNullDateS(db.Fields("食味値測定日").Value, "yyyy/MM/dd", ""))         'MeaserDate
            ' 食味値 is stored as text from fncNullString and is not formatted as a number like the
            ' analyte values below.
            dic.Add("食味値",
                        fncNullString(db.Fields("食味値").Value, ""))                                ' TASTE VALUE Text 4
            ' Each analyte value is formatted "0.0", one decimal place. For example, 6.84 becomes
            ' "6.8" and 0.47 becomes "0.5".
            dic.Add("アミロース",
                        Format(fncNullDataD(db.Fields("アミロース").Value, "0.0"), "0.0"))
            dic.Add("タンパク質",
                        Format(fncNullDataD(db.Fields("タンパク質").Value, "0.0"), "0.0"))
            dic.Add("脂肪酸度",
                        Format(fncNullDataD(db.Fields("脂肪酸度").Value, "0.0"), "0.0"))
            dic.Add("水分",
                        Format(fncNullDataD(db.Fields("水分").Value, "0.0"), "0.0"))
            ' DWA区分 is the final entry and is stored as text with an empty fallback.
            dic.Add("DWA区分",
                        fncNullString(db.Fields("DWA区分").Value, ""))

            ' True is returned only after every entry above has been added without an exception.
            Return True

        Catch ex As Exception
            ' An exception, such as a column name the Recordset lacks, is not rethrown. Only its
            ' stack trace is printed, and any entries added before the failure stay in the
            ' dictionary.
            Console.WriteLine(ex.StackTrace)
        End Try
        ' Reached only from the Catch block. Callers should check this result rather than the
        ' dictionary's contents.
        Return False
    End Function


End Class
