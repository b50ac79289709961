' Copies the current row of one or two ADODB recordsets into a caller-supplied dictionary as text,
' then passes the filled dictionary to GetQRKoumokuFromDB to set up the QR items. db1 supplies the
' header fields, the overall and per-unit grain ratios and counts, and the taste and component
' values. db2 is optional and adds appraisal values under keys prefixed 米鑑定_, so they cannot clash
' with same-named db1 keys such as 水分 or 完全粒. The function never moves either recordset, so the
' caller must position both on the wanted row first. Option Strict Off allows the late-bound
' comparisons on field values below.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

Partial Public Class frmMainSokutei
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' QR用データセット
    ''' </summary>
    Public Function getValue_MeisaiW(ByRef db1 As ADODB.Recordset, ByRef db2 As ADODB.Recordset, ByRef dic As Class_Dictionary) As Boolean
        ' Everything, including the final QR call, runs inside this Try. A missing field name, an
        ' unconvertible value or a failure in GetQRKoumokuFromDB all end in the Catch and a False
        ' result.
        Try
            '辞書のクリア
            dic.Clear()

            'TDW_Main ヘッダー部
            dic.Add("ソフトNo", CStr(db1.Fields("TDW_Main.ソフトNo").Value))
            ' Like ソフトNo above, this uses a bare CStr with no null fallback. A DBNull value
            ' therefore makes CStr throw, and the whole call returns False, so these columns must
            ' be non-null in db1.
            dic.Add("サンプルNo", CStr(db1.Fields("TDW_Main.サンプルNo").Value))
            ' Text columns go through fncNullString with "" as the fallback argument, so the key
            ' is added even when the column is empty.
            dic.Add("受付番号", fncNullString(db1.Fields("受付番号").Value, ""))
            dic.Add("受付コード", fncNullString(db1.Fields("受付コード").Value, ""))
            ' Date columns are formatted with the fixed pattern yyyy/MM/dd and given "" as the
            ' fallback argument, so every date key follows the same layout regardless of the time
            ' part stored.
            dic.Add("測定日付", fncNullDateS(db1.Fields("測定日付").Value, "yyyy/MM/dd", ""))
            dic.Add("受付日付", fncNullDateS(db1.Fields("受付日付").Value, "yyyy/MM/dd", ""))
            dic.Add("年産", fncNullString(db1.Fields("年産").Value, ""))
            dic.Add("ロットNo", fncNullString(db1.Fields("ロットNo").Value, ""))
            ' As with the numbers above, there is no null fallback here: a null 品位コード or 品種コード
            ' raises in CStr and the function returns False.
            dic.Add("品位コード", CStr(db1.Fields("品位コード").Value))
            dic.Add("品種コード", CStr(db1.Fields("品種コード").Value))
            ' This date is handled unlike the other dates. A null becomes "", but any other value
            ' is turned into text by CStr, so its form depends on the stored type and the current
            ' culture rather than the yyyy/MM/dd pattern.
            dic.Add("自由日付", CStr(IIf(IsDBNull(db1.Fields("自由日付").Value), "", db1.Fields("自由日付").Value)))
            ' The two free decimal fields keep two decimal places with "0.00": a stored 1.5
            ' becomes "1.50", and a null falls back to 0.0, which becomes "0.00".
            dic.Add("自由項目小数点１", Format(fncNullDataD(db1.Fields("自由項目小数点１").Value, "0.0"), "0.00"))
            dic.Add("自由項目小数点２", Format(fncNullDataD(db1.Fields("自由項目小数点２").Value, "0.0"), "0.00"))
            dic.Add("自由項目１コード", fncNullString(db1.Fields("自由項目１コード").Value, ""))
            dic.Add("自由項目２コード", fncNullString(db1.Fields("自由項目２コード").Value, ""))
            dic.Add("自由項目３コード", fncNullString(db1.Fields("自由項目３コード").Value, ""))
            dic.Add("自由項目４コード", fncNullString(db1.Fields("自由項目４コード").Value, ""))
            dic.Add("メモ", fncNullString(db1.Fields("メモ").Value, ""))
            dic.Add("メーカー", fncNullString(db1.Fields("メーカー").Value, ""))
            dic.Add("型式", fncNullString(db1.Fields("型式").Value, ""))
            dic.Add("機体番号", fncNullString(db1.Fields("機体番号").Value, ""))
            dic.Add("精度確認日", fncNullDateS(db1.Fields("精度確認日").Value, "yyyy/MM/dd", ""))
            ' Builds a 32-character identifier from three parts. First come nine literal zeros.
            ' Next is the machine number, left-padded with zeros and cut to its last 9 characters.
            ' Last is the measurement date as yyyyMMddHHmmss, padded and cut to 14 characters. For
            ' machine number "12345" the middle part is "000012345"; a longer number keeps only
            ' its last nine characters, and an empty date gives fourteen zeros.
            dic.Add("穀粒判別器UUID", _
                    "000000000" & _
                    Strings.Right("000000000" & _
                    fncNullString(db1.Fields("機体番号").Value, ""), 9) & _
                    Strings.Right("00000000000000" & _
                    fncNullDateS(db1.Fields("測定日付").Value, "yyyyMMddHHmmss", ""), 14))
            ' Integer-style flags and counters use fncNullDataL with "0" as the fallback and are
            ' then turned into plain text with no digit grouping, unlike the grain counts further
            ' down.
            dic.Add("画像圧縮フラグ", CStr(fncNullDataL(db1.Fields("画像圧縮フラグ").Value, "0")))
            dic.Add("検査機フラグ", CStr(fncNullDataL(db1.Fields("検査機フラグ").Value, "0")))
            dic.Add("検量線番号", CStr(fncNullDataL(db1.Fields("検量線番号").Value, "0")))
            dic.Add("総平均回数", CStr(fncNullDataL(db1.Fields("総平均回数").Value, "0")))
            dic.Add("現平均回数", CStr(fncNullDataL(db1.Fields("現平均回数").Value, "0")))
            ' The received-item switches become the literal text "True" or "False". Any non-zero
            ' stored value counts as True and zero counts as False. The comparison is late-bound
            ' on the Object value.
            dic.Add("受信項目表反射", CStr(IIf(db1.Fields("受信項目表反射").Value <> 0, "True", "False")))
            dic.Add("受信項目表透過", CStr(IIf(db1.Fields("受信項目表透過").Value <> 0, "True", "False")))
            dic.Add("受信項目表胴割", CStr(IIf(db1.Fields("受信項目表胴割").Value <> 0, "True", "False")))
            dic.Add("受信項目厚み", CStr(IIf(db1.Fields("受信項目厚み").Value <> 0, "True", "False")))
            dic.Add("受信項目裏", CStr(IIf(db1.Fields("受信項目裏").Value <> 0, "True", "False")))
            dic.Add("使用ユニット種別", CStr(fncNullDataL(db1.Fields("使用ユニット種別").Value, "0")))

            If Not db1 Is Nothing Then
                'TDW_MeisaiW
                dic.Add("中完全粒重比", Format(fncNullDataD(db1.Fields("中完全粒重比").Value, "0.0"), "#0.0"))
                dic.Add("中粉状質粒重比", Format(fncNullDataD(db1.Fields("中粉状質粒重比").Value, "0.0"), "#0.0"))
                dic.Add("中被害粒重比", Format(fncNullDataD(db1.Fields("中被害粒重比").Value, "0.0"), "#0.0"))
                dic.Add("中着色粒重比", Format(fncNullDataD(db1.Fields("中着色粒重比").Value, "0.0"), "#0.0"))
                dic.Add("中砕粒重比", Format(fncNullDataD(db1.Fields("中砕粒重比").Value, "0.0"), "#0.0"))
                dic.Add("中異種異物重比", Format(fncNullDataD(db1.Fields("中異種異物重比").Value, "0.0"), "#0.0"))
                dic.Add("中完全粒粒比", Format(fncNullDataD(db1.Fields("中完全粒粒比").Value, "0.0"), "#0.0"))
                dic.Add("中粉状質粒粒比", Format(fncNullDataD(db1.Fields("中粉状質粒粒比").Value, "0.0"), "#0.0"))
                dic.Add("中被害粒粒比", Format(fncNullDataD(db1.Fields("中被害粒粒比").Value, "0.0"), "#0.0"))
                dic.Add("中着色粒粒比", Format(fncNullDataD(db1.Fields("中着色粒粒比").Value, "0.0"), "#0.0"))
                dic.Add("中砕粒粒比", Format(fncNullDataD(db1.Fields("中砕粒粒比").Value, "0.0"), "#0.0"))
                dic.Add("中異種異物粒比", Format(fncNullDataD(db1.Fields("中異種異物粒比").Value, "0.0"), "#0.0"))
                ' Grain counts use "#,##0", which groups thousands with the current culture's
                ' separator and drops decimals: 12345 becomes "12,345" in a culture that uses
                ' commas.
                dic.Add("中完全粒", Format(fncNullDataL(db1.Fields("中完全粒").Value, "0"), "#,##0"))
                dic.Add("中粉状質粒", Format(fncNullDataL(db1.Fields("中粉状質粒").Value, "0"), "#,##0"))
                dic.Add("中被害粒", Format(fncNullDataL(db1.Fields("中被害粒").Value, "0"), "#,##0"))
                dic.Add("中着色粒", Format(fncNullDataL(db1.Fields("中着色粒").Value, "0"), "#,##0"))
                dic.Add("中砕粒", Format(fncNullDataL(db1.Fields("中砕粒").Value, "0"), "#,##0"))
                dic.Add("中異種異物", Format(fncNullDataL(db1.Fields("中異種異物").Value, "0"), "#,##0"))
                ' These keys carry the finer grain categories without the 中 prefix. They use the
                ' same one-decimal ratio format and grouped count format as the 中 block.
                dic.Add("完全粒重比", Format(fncNullDataD(db1.Fields("完全粒重比").Value, "0.0"), "#0.0"))
                dic.Add("胴割粒重比", Format(fncNullDataD(db1.Fields("胴割粒重比").Value, "0.0"), "#0.0"))
                dic.Add("全粉状質粒重比", Format(fncNullDataD(db1.Fields("全粉状質粒重比").Value, "0.0"), "#0.0"))
                dic.Add("半粉状質粒重比", Format(fncNullDataD(db1.Fields("半粉状質粒重比").Value, "0.0"), "#0.0"))
                dic.Add("背腹白粒重比", Format(fncNullDataD(db1.Fields("背腹白粒重比").Value, "0.0"), "#0.0"))
                dic.Add("損傷粒重比", Format(fncNullDataD(db1.Fields("損傷粒重比").Value, "0.0"), "#0.0"))
                dic.Add("その他被害粒重比", Format(fncNullDataD(db1.Fields("その他被害粒重比").Value, "0.0"), "#0.0"))
                dic.Add("部分着色粒重比", Format(fncNullDataD(db1.Fields("部分着色粒重比").Value, "0.0"), "#0.0"))
                dic.Add("全面着色粒重比", Format(fncNullDataD(db1.Fields("全面着色粒重比").Value, "0.0"), "#0.0"))
                dic.Add("砕粒重比", Format(fncNullDataD(db1.Fields("砕粒重比").Value, "0.0"), "#0.0"))
                dic.Add("異種重比", Format(fncNullDataD(db1.Fields("異種重比").Value, "0.0"), "#0.0"))
                dic.Add("異物重比", Format(fncNullDataD(db1.Fields("異物重比").Value, "0.0"), "#0.0"))
                dic.Add("完全粒粒比", Format(fncNullDataD(db1.Fields("完全粒粒比").Value, "0.0"), "#0.0"))
                dic.Add("胴割粒粒比", Format(fncNullDataD(db1.Fields("胴割粒粒比").Value, "0.0"), "#0.0"))
                dic.Add("全粉状質粒粒比", Format(fncNullDataD(db1.Fields("全粉状質粒粒比").Value, "0.0"), "#0.0"))
                dic.Add("半粉状質粒粒比", Format(fncNullDataD(db1.Fields("半粉状質粒粒比").Value, "0.0"), "#0.0"))
                dic.Add("背腹白粒粒比", Format(fncNullDataD(db1.Fields("背腹白粒粒比").Value, "0.0"), "#0.0"))
                dic.Add("損傷粒粒比", Format(fncNullDataD(db1.Fields("損傷粒粒比").Value, "0.0"), "#0.0"))
                dic.Add("その他被害粒粒比", Format(fncNullDataD(db1.Fields("その他被害粒粒比").Value, "0.0"), "#0.0"))
                dic.Add("部分着色粒粒比", Format(fncNullDataD(db1.Fields("部分着色粒粒比").Value, "0.0"), "#0.0"))
                dic.Add("全面着色粒粒比", Format(fncNullDataD(db1.Fields("全面着色粒粒比").Value, "0.0"), "#0.0"))
                dic.Add("砕粒粒比", Format(fncNullDataD(db1.Fields("砕粒粒比").Value, "0.0"), "#0.0"))
                dic.Add("異種粒比", Format(fncNullDataD(db1.Fields("異種粒比").Value, "0.0"), "#0.0"))
                dic.Add("異物粒比", Format(fncNullDataD(db1.Fields("異物粒比").Value, "0.0"), "#0.0"))
                dic.Add("完全粒", Format(fncNullDataL(db1.Fields("完全粒").Value, "0"), "#,##0"))
                dic.Add("胴割粒", Format(fncNullDataL(db1.Fields("胴割粒").Value, "0"), "#,##0"))
                dic.Add("全粉状質粒", Format(fncNullDataL(db1.Fields("全粉状質粒").Value, "0"), "#,##0"))
                dic.Add("半粉状質粒", Format(fncNullDataL(db1.Fields("半粉状質粒").Value, "0"), "#,##0"))
                dic.Add("背腹白粒", Format(fncNullDataL(db1.Fields("背腹白粒").Value, "0"), "#,##0"))
                dic.Add("損傷粒", Format(fncNullDataL(db1.Fields("損傷粒").Value, "0"), "#,##0"))
                dic.Add("その他被害粒", Format(fncNullDataL(db1.Fields("その他被害粒").Value, "0"), "#,##0"))
                dic.Add("部分着色粒", Format(fncNullDataL(db1.Fields("部分着色粒").Value, "0"), "#,##0"))
                dic.Add("全面着色粒", Format(fncNullDataL(db1.Fields("全面着色粒").Value, "0"), "#,##0"))
                dic.Add("砕粒", Format(fncNullDataL(db1.Fields("砕粒").Value, "0"), "#,##0"))
                dic.Add("異種", Format(fncNullDataL(db1.Fields("異種").Value, "0"), "#,##0"))
                dic.Add("異物", Format(fncNullDataL(db1.Fields("異物").Value, "0"), "#,##0"))
                ' 測定粒数 is the overall grain count. The three 個別 counts that follow hold the same
                ' figure for each of the three individual blocks below.
                dic.Add("測定粒数", Format(fncNullDataL(db1.Fields("測定粒数").Value, "0"), "#,##0"))
                dic.Add("個別1_測定粒数", Format(fncNullDataL(db1.Fields("個別1_測定粒数").Value, "0"), "#,##0"))
                dic.Add("個別2_測定粒数", Format(fncNullDataL(db1.Fields("個別2_測定粒数").Value, "0"), "#,##0"))
                dic.Add("個別3_測定粒数", Format(fncNullDataL(db1.Fields("個別3_測定粒数").Value, "0"), "#,##0"))
                ' Each of the three 個別 blocks repeats the 中 ratio and count keys with a 個別n_
                ' prefix, read from columns with the same prefix. A column missing from db1 for
                ' any block ends the call with False.
                dic.Add("個別1_中完全粒重比", Format(fncNullDataD(db1.Fields("個別1_中完全粒重比").Value, "0.0"), "#0.0"))
                dic.Add("個別1_中粉状質粒重比", Format(fncNullDataD(db1.Fields("個別1_中粉状質粒重比").Value, "0.0"), "#0.0"))
                dic.Add("個別1_中被害粒重比", Format(fncNullDataD(db1.Fields("個別1_中被害粒重比").Value, "0.0"), "#0.0"))
                dic.Add("個別1_中着色粒重比", Format(fncNullDataD(db1.Fields("個別1_中着色粒重比").Value, "0.0"), "#0.0"))
                dic.Add("個別1_中砕粒重比", Format(fncNullDataD(db1.Fields("個別1_中砕粒重比").Value, "0.0"), "#0.0"))
                dic.Add("個別1_中異種異物重比", Format(fncNullDataD(db1.Fields("個別1_中異種異物重比").Value, "0.0"), "#0.0"))
                dic.Add("個別1_中完全粒粒比", Format(fncNullDataD(db1.Fields("個別1_中完全粒粒比").Value, "0.0"), "#0.0"))
                dic.Add("個別1_中粉状質粒粒比", Format(fncNullDataD(db1.Fields("個別1_中粉状質粒粒比").Value, "0.0"), "#0.0"))
                dic.Add("個別1_中被害粒粒比", Format(fncNullDataD(db1.Fields("個別1_中被害粒粒比").Value, "0.0"), "#0.0"))
                dic.Add("個別1_中着色粒粒比", Format(fncNullDataD(db1.Fields("個別1_中着色粒粒比").Value, "0.0"), "#0.0"))
                dic.Add("個別1_中砕粒粒比", Format(fncNullDataD(db1.Fields("個別1_中砕粒粒比").Value, "0.0"), "#0.0"))
                dic.Add("個別1_中異種異物粒比", Format(fncNullDataD(db1.Fields("個別1_中異種異物粒比").Value, "0.0"), "#0.0"))
                dic.Add("個別1_中完全粒", Format(fncNullDataL(db1.Fields("個別1_中完全粒").Value, "0"), "#,##0"))
                dic.Add("個別1_中粉状質粒", Format(fncNullDataL(db1.Fields("個別1_中粉状質粒").Value, "0"), "#,##0"))
                dic.Add("個別1_中被害粒", Format(fncNullDataL(db1.Fields("個別1_中被害粒").Value, "0"), "#,##0"))
                dic.Add("個別1_中着色粒", Format(fncNullDataL(db1.Fields("個別1_中着色粒").Value, "0"), "#,##0"))
                dic.Add("個別1_中砕粒", Format(fncNullDataL(db1.Fields("個別1_中砕粒").Value, "0"), "#,##0"))
                dic.Add("個別1_中異種異物", Format(fncNullDataL(db1.Fields("個別1_中異種異物").Value, "0"), "#,##0"))
                dic.Add("個別2_中完全粒重比", Format(fncNullDataD(db1.Fields("個別2_中完全粒重比").Value, "0.0"), "#0.0"))
                dic.Add("個別2_中粉状質粒重比", Format(fncNullDataD(db1.Fields("個別2_中粉状質粒重比").Value, "0.0"), "#0.0"))
                dic.Add("個別2_中被害粒重比", Format(fncNullDataD(db1.Fields("個別2_中被害粒重比").Value, "0.0"), "#0.0"))
                dic.Add("個別2_中着色粒重比", Format(fncNullDataD(db1.Fields("個別2_中着色粒重比").Value, "0.0"), "#0.0"))
                dic.Add("個別2_中砕粒重比", Format(fncNullDataD(db1.Fields("個別2_中砕粒重比").Value, "0.0"), "#0.0"))
                dic.Add("個別2_中異種異物重比", Format(fncNullDataD(db1.Fields("個別2_中異種異物重比").Value, "0.0"), "#0.0"))
                dic.Add("個別2_中完全粒粒比", Format(fncNullDataD(db1.Fields("個別2_中完全粒粒比").Value, "0.0"), "#0.0"))
                dic.Add("個別2_中粉状質粒粒比", Format(fncNullDataD(db1.Fields("個別2_中粉状質粒粒比").Value, "0.0"), "#0.0"))
                dic.Add("個別2_中被害粒粒比", Format(fncNullDataD(db1.Fields("個別2_中被害粒粒比").Value, "0.0"), "#0.0"))
                dic.Add("個別2_中着色粒粒比", Format(fncNullDataD(db1.Fields("個別2_中着色粒粒比").Value, "0.0"), "#0.0"))
                dic.Add("個別2_中砕粒粒比", Format(fncNullDataD(db1.Fields("個別2_中砕粒粒比").Value, "0.0"), "#0.0"))
                dic.Add("個別2_中異種異物粒比", Format(fncNullDataD(db1.Fields("個別2_中異種異物粒比").Value, "0.0"), "#0.0"))
                dic.Add("個別2_中完全粒", Format(fncNullDataL(db1.Fields("個別2_中完全粒").Value, "0"), "#,##0"))
                dic.Add("個別2_中粉状質粒", Format(fncNullDataL(db1.Fields("個別2_中粉状質粒").Value, "0"), "#,##0"))
                dic.Add("個別2_中被害粒", Format(fncNullDataL(db1.Fields("個別2_中被害粒").Value, "0"), "#,##0"))
                dic.Add("個別2_中着色粒", Format(fncNullDataL(db1.Fields("個別2_中着色粒").Value, "0"), "#,##0"))
                dic.Add("個別2_中砕粒", Format(fncNullDataL(db1.Fields("個別2_中砕粒").Value, "0"), "#,##0"))
                dic.Add("個別2_中異種異物", Format(fncNullDataL(db1.Fields("個別2_中異種異物").Value, "0"), "#,##0"))
                dic.Add("個別3_中完全粒重比", Format(fncNullDataD(db1.Fields("個別3_中完全粒重比").Value, "0.0"), "#0.0"))
                dic.Add("個別3_中粉状質粒重比", Format(fncNullDataD(db1.Fields("個別3_中粉状質粒重比").Value, "0.0"), "#0.0"))
                dic.Add("個別3_中被害粒重比", Format(fncNullDataD(db1.Fields("個別3_中被害粒重比").Value, "0.0"), "#0.0"))
                dic.Add("個別3_中着色粒重比", Format(fncNullDataD(db1.Fields("個別3_中着色粒重比").Value, "0.0"), "#0.0"))
                dic.Add("個別3_中砕粒重比", Format(fncNullDataD(db1.Fields("個別3_中砕粒重比").Value, "0.0"), "#0.0"))
                dic.Add("個別3_中異種異物重比", Format(fncNullDataD(db1.Fields("個別3_中異種異物重比").Value, "0.0"), "#0.0"))
                dic.Add("個別3_中完全粒粒比", Format(fncNullDataD(db1.Fields("個別3_中完全粒粒比").Value, "0.0"), "#0.0"))
                dic.Add("個別3_中粉状質粒粒比", Format(fncNullDataD(db1.Fields("個別3_中粉状質粒粒比").Value, "0.0"), "#0.0"))
                dic.Add("個別3_中被害粒粒比", Format(fncNullDataD(db1.Fields("個別3_中被害粒粒比").Value, "0.0"), "#0.0"))
                dic.Add("個別3_中着色粒粒比", Format(fncNullDataD(db1.Fields("個別3_中着色粒粒比").Value, "0.0"), "#0.0"))
                dic.Add("個別3_中砕粒粒比", Format(fncNullDataD(db1.Fields("個別3_中砕粒粒比").Value, "0.0"), "#0.0"))
                dic.Add("個別3_中異種異物粒比", Format(fncNullDataD(db1.Fields("個別3_中異種異物粒比").Value, "0.0"), "#0.0"))
                dic.Add("個別3_中完全粒", Format(fncNullDataL(db1.Fields("個別3_中完全粒").Value, "0"), "#,##0"))
                dic.Add("個別3_中粉状質粒", Format(fncNullDataL(db1.Fields("個別3_中粉状質粒").Value, "0"), "#,##0"))
                dic.Add("個別3_中被害粒", Format(fncNullDataL(db1.Fields("個別3_中被害粒").Value, "0"), "#,##0"))
                dic.Add("個別3_中着色粒", Format(fncNullDataL(db1.Fields("個別3_中着色粒").Value, "0"), "#,##0"))
                dic.Add("個別3_中砕粒", Format(fncNullDataL(db1.Fields("個別3_中砕粒").Value, "0"), "#,##0"))
                dic.Add("個別3_中異種異物", Format(fncNullDataL(db1.Fields("個別3_中異種異物").Value, "0"), "#,##0"))
                ' Taste-measurement fields follow the individual blocks. 食味値 is kept as plain text
                ' through fncNullString rather than formatted as a number.
                dic.Add("食味測定受付番号", fncNullString(db1.Fields("食味測定受付番号").Value, ""))
                dic.Add("食味値測定日", fncNullDateS(db1.Fields("食味値測定日").Value, "yyyy/MM/dd", ""))
                dic.Add("食味値", fncNullString(db1.Fields("食味値").Value, ""))
                ' Component values use the "0.0" format, one decimal with a leading zero, so 6.75
                ' is shown to one decimal and a null becomes "0.0".
                dic.Add("アミロース", Format(fncNullDataD(db1.Fields("アミロース").Value, "0.0"), "0.0"))
                dic.Add("タンパク質", Format(fncNullDataD(db1.Fields("タンパク質").Value, "0.0"), "0.0"))
                dic.Add("水分", Format(fncNullDataD(db1.Fields("水分").Value, "0.0"), "0.0"))
                dic.Add("DWA区分", fncNullString(db1.Fields("DWA区分").Value, ""))
                ' 脂肪酸度 is not read from the recordset. It is always added as the fixed text "0.0".
                dic.Add("脂肪酸度", "0.0")
            End If

            'TDW_米鑑定
            If Not db2 Is Nothing Then
                ' Columns that also exist under TDW_Main are read by their table-qualified names
                ' here, so db2 must expose those names. UUID, 容積重 and the ratio columns are read
                ' unqualified.
                dic.Add("米鑑定_受付番号", fncNullString(db2.Fields("TDW_米鑑定.受付番号").Value, ""))
                dic.Add("米鑑定_測定日付", fncNullDateS(db2.Fields("TDW_米鑑定.測定日付").Value, "yyyy/MM/dd", ""))
                dic.Add("米鑑定_機体番号", fncNullString(db2.Fields("TDW_米鑑定.機体番号").Value, ""))
                dic.Add("米鑑定_精度確認日", fncNullDateS(db2.Fields("TDW_米鑑定.精度確認日").Value, "yyyy/MM/dd", ""))
                ' Unlike the header's 穀粒判別器UUID, which is built from the machine number and date,
                ' this UUID is copied as stored, with "" as the fallback.
                dic.Add("米鑑定_UUID", fncNullString(db2.Fields("UUID").Value, ""))
                dic.Add("米鑑定_型式", fncNullString(db2.Fields("TDW_米鑑定.型式").Value, ""))
                ' Volume weight uses "#0", which shows no decimals: 812.4 becomes "812". The other
                ' appraisal values keep one decimal with "#0.0".
                dic.Add("米鑑定_容積重", Format(fncNullDataD(db2.Fields("容積重").Value, "0.0"), "#0"))
                dic.Add("米鑑定_水分", Format(fncNullDataD(db2.Fields("水分").Value, "0.0"), "#0.0"))
                dic.Add("米鑑定_着色粒", Format(fncNullDataD(db2.Fields("着色粒").Value, "0.0"), "#0.0"))
                dic.Add("米鑑定_砕粒", Format(fncNullDataD(db2.Fields("砕粒").Value, "0.0"), "#0.0"))
                dic.Add("米鑑定_完全粒", Format(fncNullDataD(db2.Fields("完全粒").Value, "0.0"), "#0.0"))
                dic.Add("米鑑定_被害粒", Format(fncNullDataD(db2.Fields("被害粒").Value, "0.0"), "#0.0"))
                dic.Add("米鑑定_粉状質粒", Format(fncNullDataD(db2.Fields("粉状質粒").Value, "0.0"), "#0.0"))
                dic.Add("米鑑定_異種異物", Format(fncNullDataD(db2.Fields("異種異物").Value, "0.0"), "#0.0"))

                ' The three individual appraisal blocks mirror the overall appraisal keys with an
                ' added 個別n_ part in the key, and use the same formats: no decimals for volume
                ' weight, one for the rest.
                dic.Add("米鑑定_個別1_容積重", Format(fncNullDataD(db2.Fields("個別1_容積重").Value, "0.0"), "#0"))
                dic.Add("米鑑定_個別1_水分", Format(fncNullDataD(db2.Fields("個別1_水分").Value, "0.0"), "#0.0"))
                dic.Add("米鑑定_個別1_着色粒", Format(fncNullDataD(db2.Fields("個別1_着色粒").Value, "0.0"), "#0.0"))
                dic.Add("米鑑定_個別1_砕粒", Format(fncNullDataD(db2.Fields("個別1_砕粒").Value, "0.0"), "#0.0"))
                dic.Add("米鑑定_個別1_完全粒", Format(fncNullDataD(db2.Fields("個別1_完全粒").Value, "0.0"), "#0.0"))
                dic.Add("米鑑定_個別1_被害粒", Format(fncNullDataD(db2.Fields("個別1_被害粒").Value, "0.0"), "#0.0"))
                dic.Add("米鑑定_個別1_粉状質粒", Format(fncNullDataD(db2.Fields("個別1_粉状質粒").Value, "0.0"), "#0.0"))
                dic.Add("米鑑定_個別1_異種異物", Format(fncNullDataD(db2.Fields("個別1_異種異物").Value, "0.0"), "#0.0"))

                dic.Add("米鑑定_個別2_容積重", Format(fncNullDataD(db2.Fields("個別2_容積重").Value, "0.0"), "#0"))
                dic.Add("米鑑定_個別2_水分", Format(fncNullDataD(db2.Fields("個別2_水分").Value, "0.0"), "#0.0"))
                dic.Add("米鑑定_個別2_着色粒", Format(fncNullDataD(db2.Fields("個別2_着色粒").Value, "0.0"), "#0.0"))
                dic.Add("米鑑定_個別2_砕粒", Format(fncNullDataD(db2.Fields("個別2_砕粒").Value, "0.0"), "#0.0"))
                dic.Add("米鑑定_個別2_完全粒", Format(fncNullDataD(db2.Fields("個別2_完全粒").Value, "0.0"), "#0.0"))
                dic.Add("米鑑定_個別2_被害粒", Format(fncNullDataD(db2.Fields("個別2_被害粒").Value, "0.0"), "#0.0"))
                dic.Add("米鑑定_個別2_粉状質粒", Format(fncNullDataD(db2.Fields("個別2_粉状質粒").Value, "0.0"), "#0.0"))
                dic.Add("米鑑定_個別2_異種異物", Format(fncNullDataD(db2.Fields("個別2_異種異物").Value, "0.0"), "#0.0"))

                dic.Add("米鑑定_個別3_容積重", Format(fncNullDataD(db2.Fields("個別3_容積重").Value, "0.0"), "#0"))
                dic.Add("米鑑定_個別3_水分", Format(fncNullDataD(db2.Fields("個別3_水分").Value, "0.0"), "#0.0"))
                dic.Add("米鑑定_個別3_着色粒", Format(fncNullDataD(db2.Fields("個別3_着色粒").Value, "0.0"), "#0.0"))
                dic.Add("米鑑定_個別3_砕粒", Format(fncNullDataD(db2.Fields("個別3_砕粒").Value, "0.0"), "#0.0"))
                dic.Add("米鑑定_個別3_完全粒", Format(fncNullDataD(db2.Fields("個別3_完全粒").Value, "0.0"), "#0.0"))
                dic.Add("米鑑定_個別3_被害粒", Format(fncNullDataD(db2.Fields("個別3_被害粒").Value, "0.0"), "#0.0"))
                dic.Add("米鑑定_個別3_粉状質粒", Format(fncNullDataD(db2.Fields("個別3_粉状質粒").Value, "0.0"), "#0.0"))
                dic.Add("米鑑定_個別3_異種異物", Format(fncNullDataD(db2.Fields("個別3_異種異物").Value, "0.0"), "#0.0"))

                ' These two flags are compared with = True and written as the text "True" or
                ' "False". Only a value that equals True after late-bound conversion produces
                ' "True".
                dic.Add("米鑑定_農検容積", CStr(IIf(db2.Fields("農検容積").Value = True, "True", "False")))
                dic.Add("米鑑定_農検水分", CStr(IIf(db2.Fields("農検水分").Value = True, "True", "False")))

            End If

            'QR項目設定
            Dim qrnum As Integer
            ' The QR item counter is reset to zero just before the call that receives it together
            ' with the filled dictionary. It must come last so that every key above is already
            ' present.
            qrnum = 0
            GetQRKoumokuFromDB(qrnum, dic)
        Catch ex As Exception
            ' Failures are only written to the console. Because the dictionary was cleared at the
            ' start, a False result can leave it holding only the keys added before the failing
            ' line.
            System.Console.WriteLine(ex.Message)
            System.Console.WriteLine(ex.StackTrace)
            Return False
        End Try
        ' True is returned only after every Add and the QR item call have finished without an
        ' exception.
        Return True
    End Function

End Class
