' Builds the set of labelled text values for one measurement record's QR output. It reads a main
' measurement row (db1) and, when supplied, a rice-appraisal row (db2) into the caller's
' Class_Dictionary. Each value is converted to a display string: the Null helpers are given a
' fallback argument, and Format fixes the decimals or adds thousands separators. Appraisal keys
' carry a 米鑑定_ prefix so they stay apart from main-table keys that share a column name, such as
' 水分, 整粒 and その他. The filled dictionary then goes to modS0011.GetQRKoumokuFromDB, and the method
' returns True only if every step ran without an exception. Option Strict Off is what lets the
' late-bound comparisons on ADO field values, such as Value <> 0 and Value = True, compile.
Option Strict Off
Option Explicit On

Imports adodb
Imports System.Windows.Forms
Imports System
Imports FarPoint.Win.Spread


Partial Public Class frmMainSokutei
	Inherits System.Windows.Forms.Form


	''' <summary>
	''' 測定データの送信項目を取得する(MEISAI_B)
	''' </summary>
	''' <param name="DB1">測定機の主テーブル</param>
	''' <param name="DB2">米鑑定データのテーブル</param>
	''' <param name="dic">QR情報を格納するディクショナリ</param>
	''' <returns>True:成功、False:失敗</returns>
	Public Function getValue_MeisaiB(ByRef db1 As Recordset,
							  ByRef db2 As Recordset,
							  ByRef dic As Class_Dictionary) As Boolean

		' Everything runs inside one Try, so a misspelled field name, a failed conversion or a
		' failing Add ends the whole call with False rather than an exception to the caller.
		Try
			'出力用コレクションクリア
			dic.Clear()

			'TDB_Main.ソフトNo/ TDB_Main.サンプルNo
			dic.Add("ソフトNo", db1.Fields("TDB_Main.ソフトNo").Value)
			' ソフトNo and サンプルNo are stored as the raw field Value without a Null helper, so the
			' dictionary receives whatever the field holds. Both are addressed by their
			' table-qualified names as the recordset exposes them.
			dic.Add("サンプルNo", db1.Fields("TDB_Main.サンプルNo").Value)

			'TDB_Main.受付番号 /  TDB_Main.受付コード /  TDB_Main.測定日付
			dic.Add("受付番号", fncNullString(db1.Fields("受付番号").Value, ""))
			' String columns go through fncNullString with "" as the fallback argument, so each
			' key is added whether or not the column has data.
			dic.Add("受付コード", fncNullString(db1.Fields("受付コード").Value, ""))
			' Only the date part is kept here (yyyy/MM/dd). The same column supplies the full
			' yyyyMMddHHmmss timestamp for 穀粒判別器UUID further down.
			dic.Add("測定日付", fncNullDateS(db1.Fields("測定日付").Value, "yyyy/MM/dd", ""))
			'TDB_Main.受付日付 /  TDB_Main.年産 /  TDB_Main.ロットNo
			dic.Add("受付日付", fncNullDateS(db1.Fields("受付日付").Value, "yyyy/MM/dd", ""))
			' 年産 is treated as text, not formatted as a number.
			dic.Add("年産", fncNullString(db1.Fields("年産").Value, ""))
			dic.Add("ロットNo", fncNullString(db1.Fields("ロットNo").Value, ""))


			'TDB_Main.品位コード /  TDB_Main.品種コード
			dic.Add("品位コード", db1.Fields("品位コード").Value)
			' Like ソフトNo, the two code fields are added as raw values with no Null helper or
			' formatting.
			dic.Add("品種コード", db1.Fields("品種コード").Value)
			'TDB_Main.自由日付
			dic.Add("自由日付", IIf(IsDBNull(db1.Fields("自由日付").Value), "", db1.Fields("自由日付").Value))

			'TDB_Main.自由項目小数点１,TDB_Main.自由項目小数点２,
			dic.Add("自由項目小数点１", Format(fncNullDataD(db1.Fields("自由項目小数点１").Value, "0.0"), "0.00"))
			' The "0.00" pattern gives exactly two decimals, for example 1.5 becomes "1.50" and 3
			' becomes "3.00". The grain ratios below use only one decimal.
			dic.Add("自由項目小数点２", Format(fncNullDataD(db1.Fields("自由項目小数点２").Value, "0.0"), "0.00"))

			'TDB_Main.自由項目１コード,TDB_Main.自由項目２コード,TDB_Main.自由項目３コード/TDB_Main.自由項目４コード
			dic.Add("自由項目１コード", fncNullString(db1.Fields("自由項目１コード").Value, ""))
			' The four free-item codes follow the same string pattern with an empty fallback.
			dic.Add("自由項目２コード", fncNullString(db1.Fields("自由項目２コード").Value, ""))
			dic.Add("自由項目３コード", fncNullString(db1.Fields("自由項目３コード").Value, ""))
			dic.Add("自由項目４コード", fncNullString(db1.Fields("自由項目４コード").Value, ""))

			'メモ
			dic.Add("メモ", fncNullString(db1.Fields("メモ").Value, ""))

			'TDB_Main.メーカー /  TDB_Main.型式 /  TDB_Main.機体番号
			dic.Add("メーカー", fncNullString(db1.Fields("メーカー").Value, ""))
			' 型式 and 機体番号 are copied as text. 機体番号 is read again below to build the UUID.
			dic.Add("型式", fncNullString(db1.Fields("型式").Value, ""))
			' The UUID is built from this column, so changing how it is stored changes the UUID as
			' well.
			dic.Add("機体番号", fncNullString(db1.Fields("機体番号").Value, ""))

			'TDB_Main.精度確認日
			dic.Add("精度確認日", fncNullDateS(db1.Fields("精度確認日").Value, "yyyy/MM/dd", ""))

			'TDB_Main.穀粒判別器UUID
			'UUIDは機体番号を9桁に0サプレスして、それに測定日時（YYYYMMDDHHMMSS形式）を付け加える
			dic.Add("穀粒判別器UUID", "000000000" + Strings.Right("000000000" + fncNullString(db1.Fields("機体番号").Value, ""), 9) + Strings.Right("00000000000000" & fncNullDateS(db1.Fields("測定日付").Value, "yyyyMMddHHmmss", ""), 14))

			'TDB_Main.画像圧縮フラグ
			dic.Add("画像圧縮フラグ", fncNullDataL(db1.Fields("画像圧縮フラグ").Value, "0"))

			'TDB_Main.検査機フラグ
			dic.Add("検査機フラグ", fncNullDataL(db1.Fields("検査機フラグ").Value, "0"))

			'TDB_Main.検量線番号
			dic.Add("検量線番号", fncNullDataL(db1.Fields("検量線番号").Value, "0"))

			'TDB_Main.総平均回数 / TDB_Main.現平均回数
			dic.Add("総平均回数", fncNullDataL(db1.Fields("総平均回数").Value, "0"))
			' Both averaging counts go through fncNullDataL with "0" as the fallback and are not
			' passed to Format. Unlike the result counts later, they get no thousands separators.
			dic.Add("現平均回数", fncNullDataL(db1.Fields("現平均回数").Value, "0"))

			'	    [ TDB_Main.受信項目表反射 (0:非選択/5:選択) ]
			'	    [ TDB_Main.受信項目表透過 (0:非選択/5:選択) ]
			'	    [ TDB_Main.受信項目表胴割 (0:非選択/5:選択) ]
			'	    [ TDB_Main.受信項目厚み   (0:非選択/5:選択) ]
			'	    [ TDB_Main.受信項目裏     (0:非選択/5:選択) ]
			dic.Add("受信項目表反射", IIf(db1.Fields("受信項目表反射").Value <> 0, "True", "False"))
			' Any nonzero value gives the string "True", so a stored 5 becomes "True" and 0
			' becomes "False". The flags are stored as text, not Booleans.
			dic.Add("受信項目表透過", IIf(db1.Fields("受信項目表透過").Value <> 0, "True", "False"))
			' Same nonzero test as the previous line.
			dic.Add("受信項目表胴割", IIf(db1.Fields("受信項目表胴割").Value <> 0, "True", "False"))
			' Same nonzero test as the previous lines.
			dic.Add("受信項目厚み", IIf(db1.Fields("受信項目厚み").Value <> 0, "True", "False"))
			' Same nonzero test as the previous lines.
			dic.Add("受信項目裏", IIf(db1.Fields("受信項目裏").Value <> 0, "True", "False"))

			'TDB_Main.使用ユニット種別
			dic.Add("使用ユニット種別", fncNullDataL(db1.Fields("使用ユニット種別").Value, "0"))

			'動作OKなリザルト切り分け
			If db1 IsNot Nothing Then
				' Weight ratios use "#0.0", which always shows one decimal and at least one
				' integer digit. For example, 12.34 becomes "12.3" and 7 becomes "7.0".
				dic.Add("主整粒重比", Format(fncNullDataD(db1.Fields("主整粒重比").Value, "0.0"), "#0.0"))
				dic.Add("主着色粒重比", Format(fncNullDataD(db1.Fields("主着色粒重比").Value, "0.0"), "#0.0"))
				dic.Add("主死米重比", Format(fncNullDataD(db1.Fields("主死米重比").Value, "0.0"), "#0.0"))
				dic.Add("主胴割粒重比", Format(fncNullDataD(db1.Fields("主胴割粒重比").Value, "0.0"), "#0.0"))
				dic.Add("主砕粒重比", Format(fncNullDataD(db1.Fields("主砕粒重比").Value, "0.0"), "#0.0"))
				dic.Add("主白未熟重比", Format(fncNullDataD(db1.Fields("主白未熟重比").Value, "0.0"), "#0.0"))
				dic.Add("主その他重比", Format(fncNullDataD(db1.Fields("主その他重比").Value, "0.0"), "#0.0"))

				' The grain-count ratios of the 主 group repeat the seven categories of the weight
				' ratios, with the same one-decimal format.
				dic.Add("主整粒粒比", Format(fncNullDataD(db1.Fields("主整粒粒比").Value, "0.0"), "#0.0"))
				dic.Add("主着色粒粒比", Format(fncNullDataD(db1.Fields("主着色粒粒比").Value, "0.0"), "#0.0"))
				dic.Add("主死米粒比", Format(fncNullDataD(db1.Fields("主死米粒比").Value, "0.0"), "#0.0"))
				dic.Add("主胴割粒粒比", Format(fncNullDataD(db1.Fields("主胴割粒粒比").Value, "0.0"), "#0.0"))
				dic.Add("主砕粒粒比", Format(fncNullDataD(db1.Fields("主砕粒粒比").Value, "0.0"), "#0.0"))
				dic.Add("主白未熟粒比", Format(fncNullDataD(db1.Fields("主白未熟粒比").Value, "0.0"), "#0.0"))
				dic.Add("主その他粒比", Format(fncNullDataD(db1.Fields("主その他粒比").Value, "0.0"), "#0.0"))

				' Counts use "#,##0", which adds thousands separators and no decimals. For
				' example, 1234 becomes "1,234" and 0 becomes "0".
				dic.Add("主整粒", Format(fncNullDataL(db1.Fields("主整粒").Value, "0"), "#,##0"))
				dic.Add("主着色粒", Format(fncNullDataL(db1.Fields("主着色粒").Value, "0"), "#,##0"))
				dic.Add("主死米", Format(fncNullDataL(db1.Fields("主死米").Value, "0"), "#,##0"))
				dic.Add("主胴割粒", Format(fncNullDataL(db1.Fields("主胴割粒").Value, "0"), "#,##0"))
				dic.Add("主砕粒", Format(fncNullDataL(db1.Fields("主砕粒").Value, "0"), "#,##0"))
				dic.Add("主白未熟", Format(fncNullDataL(db1.Fields("主白未熟").Value, "0"), "#,##0"))
				dic.Add("主その他", Format(fncNullDataL(db1.Fields("主その他").Value, "0"), "#,##0"))

				' The 中 group has its own six categories, a different set from the seven in the 主
				' group. Its keys are the bare column names, like the 主 keys.
				dic.Add("中整粒重比", Format(fncNullDataD(db1.Fields("中整粒重比").Value, "0.0"), "#0.0"))
				dic.Add("中未熟粒重比", Format(fncNullDataD(db1.Fields("中未熟粒重比").Value, "0.0"), "#0.0"))
				dic.Add("中被害粒重比", Format(fncNullDataD(db1.Fields("中被害粒重比").Value, "0.0"), "#0.0"))
				dic.Add("中死米重比", Format(fncNullDataD(db1.Fields("中死米重比").Value, "0.0"), "#0.0"))
				dic.Add("中着色粒重比", Format(fncNullDataD(db1.Fields("中着色粒重比").Value, "0.0"), "#0.0"))
				dic.Add("中胴割粒重比", Format(fncNullDataD(db1.Fields("中胴割粒重比").Value, "0.0"), "#0.0"))

				' These are the six 中 grain-count ratios, with the same one-decimal format as the
				' weight ratios.
				dic.Add("中整粒粒比", Format(fncNullDataD(db1.Fields("中整粒粒比").Value, "0.0"), "#0.0"))
				dic.Add("中未熟粒粒比", Format(fncNullDataD(db1.Fields("中未熟粒粒比").Value, "0.0"), "#0.0"))
				dic.Add("中被害粒粒比", Format(fncNullDataD(db1.Fields("中被害粒粒比").Value, "0.0"), "#0.0"))
				dic.Add("中死米粒比", Format(fncNullDataD(db1.Fields("中死米粒比").Value, "0.0"), "#0.0"))
				dic.Add("中着色粒粒比", Format(fncNullDataD(db1.Fields("中着色粒粒比").Value, "0.0"), "#0.0"))
				dic.Add("中胴割粒粒比", Format(fncNullDataD(db1.Fields("中胴割粒粒比").Value, "0.0"), "#0.0"))

				' These are the six 中 counts, with thousands separators.
				dic.Add("中整粒", Format(fncNullDataL(db1.Fields("中整粒").Value, "0"), "#,##0"))
				dic.Add("中未熟粒", Format(fncNullDataL(db1.Fields("中未熟粒").Value, "0"), "#,##0"))
				dic.Add("中被害粒", Format(fncNullDataL(db1.Fields("中被害粒").Value, "0"), "#,##0"))
				dic.Add("中死米", Format(fncNullDataL(db1.Fields("中死米").Value, "0"), "#,##0"))
				dic.Add("中着色粒", Format(fncNullDataL(db1.Fields("中着色粒").Value, "0"), "#,##0"))
				dic.Add("中胴割粒", Format(fncNullDataL(db1.Fields("中胴割粒").Value, "0"), "#,##0"))

				' This detailed group has thirteen categories. Each appears three times, as a
				' weight ratio, a grain ratio and a count, and the three lists are in the same
				' order.
				dic.Add("整粒重比", Format(fncNullDataD(db1.Fields("整粒重比").Value, "0.0"), "#0.0"))
				dic.Add("乳白粒重比", Format(fncNullDataD(db1.Fields("乳白粒重比").Value, "0.0"), "#0.0"))
				dic.Add("基部未熟粒重比", Format(fncNullDataD(db1.Fields("基部未熟粒重比").Value, "0.0"), "#0.0"))
				dic.Add("背腹白粒重比", Format(fncNullDataD(db1.Fields("背腹白粒重比").Value, "0.0"), "#0.0"))
				dic.Add("青未熟粒重比", Format(fncNullDataD(db1.Fields("青未熟粒重比").Value, "0.0"), "#0.0"))
				dic.Add("その他未熟粒重比", Format(fncNullDataD(db1.Fields("その他未熟粒重比").Value, "0.0"), "#0.0"))
				dic.Add("砕粒重比", Format(fncNullDataD(db1.Fields("砕粒重比").Value, "0.0"), "#0.0"))
				dic.Add("その他被害粒重比", Format(fncNullDataD(db1.Fields("その他被害粒重比").Value, "0.0"), "#0.0"))
				dic.Add("青死米重比", Format(fncNullDataD(db1.Fields("青死米重比").Value, "0.0"), "#0.0"))
				dic.Add("白死米重比", Format(fncNullDataD(db1.Fields("白死米重比").Value, "0.0"), "#0.0"))
				dic.Add("全面着色粒重比", Format(fncNullDataD(db1.Fields("全面着色粒重比").Value, "0.0"), "#0.0"))
				dic.Add("部分着色粒重比", Format(fncNullDataD(db1.Fields("部分着色粒重比").Value, "0.0"), "#0.0"))
				dic.Add("胴割粒重比", Format(fncNullDataD(db1.Fields("胴割粒重比").Value, "0.0"), "#0.0"))

				' These are the grain ratios for the same thirteen categories, in the same order
				' as the weight ratios above.
				dic.Add("整粒粒比", Format(fncNullDataD(db1.Fields("整粒粒比").Value, "0.0"), "#0.0"))
				dic.Add("乳白粒粒比", Format(fncNullDataD(db1.Fields("乳白粒粒比").Value, "0.0"), "#0.0"))
				dic.Add("基部未熟粒粒比", Format(fncNullDataD(db1.Fields("基部未熟粒粒比").Value, "0.0"), "#0.0"))
				dic.Add("背腹白粒粒比", Format(fncNullDataD(db1.Fields("背腹白粒粒比").Value, "0.0"), "#0.0"))
				dic.Add("青未熟粒粒比", Format(fncNullDataD(db1.Fields("青未熟粒粒比").Value, "0.0"), "#0.0"))
				dic.Add("その他未熟粒粒比", Format(fncNullDataD(db1.Fields("その他未熟粒粒比").Value, "0.0"), "#0.0"))
				dic.Add("砕粒粒比", Format(fncNullDataD(db1.Fields("砕粒粒比").Value, "0.0"), "#0.0"))
				dic.Add("その他被害粒粒比", Format(fncNullDataD(db1.Fields("その他被害粒粒比").Value, "0.0"), "#0.0"))
				dic.Add("青死米粒比", Format(fncNullDataD(db1.Fields("青死米粒比").Value, "0.0"), "#0.0"))
				dic.Add("白死米粒比", Format(fncNullDataD(db1.Fields("白死米粒比").Value, "0.0"), "#0.0"))
				dic.Add("全面着色粒粒比", Format(fncNullDataD(db1.Fields("全面着色粒粒比").Value, "0.0"), "#0.0"))
				dic.Add("部分着色粒粒比", Format(fncNullDataD(db1.Fields("部分着色粒粒比").Value, "0.0"), "#0.0"))
				dic.Add("胴割粒粒比", Format(fncNullDataD(db1.Fields("胴割粒粒比").Value, "0.0"), "#0.0"))

				' These are the counts for the same thirteen categories. A value of 12345 becomes
				' "12,345".
				dic.Add("整粒", Format(fncNullDataL(db1.Fields("整粒").Value, "0"), "#,##0"))
				dic.Add("乳白粒", Format(fncNullDataL(db1.Fields("乳白粒").Value, "0"), "#,##0"))
				dic.Add("基部未熟粒", Format(fncNullDataL(db1.Fields("基部未熟粒").Value, "0"), "#,##0"))
				dic.Add("背腹白粒", Format(fncNullDataL(db1.Fields("背腹白粒").Value, "0"), "#,##0"))
				dic.Add("青未熟粒", Format(fncNullDataL(db1.Fields("青未熟粒").Value, "0"), "#,##0"))
				dic.Add("その他未熟粒", Format(fncNullDataL(db1.Fields("その他未熟粒").Value, "0"), "#,##0"))
				dic.Add("砕粒", Format(fncNullDataL(db1.Fields("砕粒").Value, "0"), "#,##0"))
				dic.Add("その他被害粒", Format(fncNullDataL(db1.Fields("その他被害粒").Value, "0"), "#,##0"))
				dic.Add("青死米", Format(fncNullDataL(db1.Fields("青死米").Value, "0"), "#,##0"))
				dic.Add("白死米", Format(fncNullDataL(db1.Fields("白死米").Value, "0"), "#,##0"))
				dic.Add("全面着色粒", Format(fncNullDataL(db1.Fields("全面着色粒").Value, "0"), "#,##0"))
				dic.Add("部分着色粒", Format(fncNullDataL(db1.Fields("部分着色粒").Value, "0"), "#,##0"))
				dic.Add("胴割粒", Format(fncNullDataL(db1.Fields("胴割粒").Value, "0"), "#,##0"))

				' This is the total grain count, followed by the per-sample counts for samples 1
				' to 3 that match the 個別n_ blocks below.
				dic.Add("測定粒数", Format(fncNullDataL(db1.Fields("測定粒数").Value, "0"), "#,##0"))
				dic.Add("個別1_測定粒数", Format(fncNullDataL(db1.Fields("個別1_測定粒数").Value, "0"), "#,##0"))
				dic.Add("個別2_測定粒数", Format(fncNullDataL(db1.Fields("個別2_測定粒数").Value, "0"), "#,##0"))
				dic.Add("個別3_測定粒数", Format(fncNullDataL(db1.Fields("個別3_測定粒数").Value, "0"), "#,##0"))

				' Sample 1 repeats the full 主 layout: seven weight ratios, seven grain ratios and
				' seven counts, each key prefixed with 個別1_.
				dic.Add("個別1_主整粒重比", Format(fncNullDataD(db1.Fields("個別1_主整粒重比").Value, "0.0"), "#0.0"))
				dic.Add("個別1_主着色粒重比", Format(fncNullDataD(db1.Fields("個別1_主着色粒重比").Value, "0.0"), "#0.0"))
				dic.Add("個別1_主死米重比", Format(fncNullDataD(db1.Fields("個別1_主死米重比").Value, "0.0"), "#0.0"))
				dic.Add("個別1_主胴割粒重比", Format(fncNullDataD(db1.Fields("個別1_主胴割粒重比").Value, "0.0"), "#0.0"))
				dic.Add("個別1_主砕粒重比", Format(fncNullDataD(db1.Fields("個別1_主砕粒重比").Value, "0.0"), "#0.0"))
				dic.Add("個別1_主白未熟重比", Format(fncNullDataD(db1.Fields("個別1_主白未熟重比").Value, "0.0"), "#0.0"))
				dic.Add("個別1_主その他重比", Format(fncNullDataD(db1.Fields("個別1_主その他重比").Value, "0.0"), "#0.0"))
				dic.Add("個別1_主整粒粒比", Format(fncNullDataD(db1.Fields("個別1_主整粒粒比").Value, "0.0"), "#0.0"))
				dic.Add("個別1_主着色粒粒比", Format(fncNullDataD(db1.Fields("個別1_主着色粒粒比").Value, "0.0"), "#0.0"))
				dic.Add("個別1_主死米粒比", Format(fncNullDataD(db1.Fields("個別1_主死米粒比").Value, "0.0"), "#0.0"))
				dic.Add("個別1_主胴割粒粒比", Format(fncNullDataD(db1.Fields("個別1_主胴割粒粒比").Value, "0.0"), "#0.0"))
				dic.Add("個別1_主砕粒粒比", Format(fncNullDataD(db1.Fields("個別1_主砕粒粒比").Value, "0.0"), "#0.0"))
				dic.Add("個別1_主白未熟粒比", Format(fncNullDataD(db1.Fields("個別1_主白未熟粒比").Value, "0.0"), "#0.0"))
				dic.Add("個別1_主その他粒比", Format(fncNullDataD(db1.Fields("個別1_主その他粒比").Value, "0.0"), "#0.0"))
				dic.Add("個別1_主整粒", Format(fncNullDataL(db1.Fields("個別1_主整粒").Value, "0"), "#,##0"))
				dic.Add("個別1_主着色粒", Format(fncNullDataL(db1.Fields("個別1_主着色粒").Value, "0"), "#,##0"))
				dic.Add("個別1_主死米", Format(fncNullDataL(db1.Fields("個別1_主死米").Value, "0"), "#,##0"))
				dic.Add("個別1_主胴割粒", Format(fncNullDataL(db1.Fields("個別1_主胴割粒").Value, "0"), "#,##0"))
				dic.Add("個別1_主砕粒", Format(fncNullDataL(db1.Fields("個別1_主砕粒").Value, "0"), "#,##0"))
				dic.Add("個別1_主白未熟", Format(fncNullDataL(db1.Fields("個別1_主白未熟").Value, "0"), "#,##0"))
				dic.Add("個別1_主その他", Format(fncNullDataL(db1.Fields("個別1_主その他").Value, "0"), "#,##0"))

				' Sample 2 uses the same 21-key layout with the 個別2_ prefix.
				dic.Add("個別2_主整粒重比", Format(fncNullDataD(db1.Fields("個別2_主整粒重比").Value, "0.0"), "#0.0"))
				dic.Add("個別2_主着色粒重比", Format(fncNullDataD(db1.Fields("個別2_主着色粒重比").Value, "0.0"), "#0.0"))
				dic.Add("個別2_主死米重比", Format(fncNullDataD(db1.Fields("個別2_主死米重比").Value, "0.0"), "#0.0"))
				dic.Add("個別2_主胴割粒重比", Format(fncNullDataD(db1.Fields("個別2_主胴割粒重比").Value, "0.0"), "#0.0"))
				dic.Add("個別2_主砕粒重比", Format(fncNullDataD(db1.Fields("個別2_主砕粒重比").Value, "0.0"), "#0.0"))
				dic.Add("個別2_主白未熟重比", Format(fncNullDataD(db1.Fields("個別2_主白未熟重比").Value, "0.0"), "#0.0"))
				dic.Add("個別2_主その他重比", Format(fncNullDataD(db1.Fields("個別2_主その他重比").Value, "0.0"), "#0.0"))
				dic.Add("個別2_主整粒粒比", Format(fncNullDataD(db1.Fields("個別2_主整粒粒比").Value, "0.0"), "#0.0"))
				dic.Add("個別2_主着色粒粒比", Format(fncNullDataD(db1.Fields("個別2_主着色粒粒比").Value, "0.0"), "#0.0"))
				dic.Add("個別2_主死米粒比", Format(fncNullDataD(db1.Fields("個別2_主死米粒比").Value, "0.0"), "#0.0"))
				dic.Add("個別2_主胴割粒粒比", Format(fncNullDataD(db1.Fields("個別2_主胴割粒粒比").Value, "0.0"), "#0.0"))
				dic.Add("個別2_主砕粒粒比", Format(fncNullDataD(db1.Fields("個別2_主砕粒粒比").Value, "0.0"), "#0.0"))
				dic.Add("個別2_主白未熟粒比", Format(fncNullDataD(db1.Fields("個別2_主白未熟粒比").Value, "0.0"), "#0.0"))
				dic.Add("個別2_主その他粒比", Format(fncNullDataD(db1.Fields("個別2_主その他粒比").Value, "0.0"), "#0.0"))
				dic.Add("個別2_主整粒", Format(fncNullDataL(db1.Fields("個別2_主整粒").Value, "0"), "#,##0"))
				dic.Add("個別2_主着色粒", Format(fncNullDataL(db1.Fields("個別2_主着色粒").Value, "0"), "#,##0"))
				dic.Add("個別2_主死米", Format(fncNullDataL(db1.Fields("個別2_主死米").Value, "0"), "#,##0"))
				dic.Add("個別2_主胴割粒", Format(fncNullDataL(db1.Fields("個別2_主胴割粒").Value, "0"), "#,##0"))
				dic.Add("個別2_主砕粒", Format(fncNullDataL(db1.Fields("個別2_主砕粒").Value, "0"), "#,##0"))
				dic.Add("個別2_主白未熟", Format(fncNullDataL(db1.Fields("個別2_主白未熟").Value, "0"), "#,##0"))
				dic.Add("個別2_主その他", Format(fncNullDataL(db1.Fields("個別2_主その他").Value, "0"), "#,##0"))

				' Sample 3 uses the same 21-key layout with the 個別3_ prefix.
				dic.Add("個別3_主整粒重比", Format(fncNullDataD(db1.Fields("個別3_主整粒重比").Value, "0.0"), "#0.0"))
				dic.Add("個別3_主着色粒重比", Format(fncNullDataD(db1.Fields("個別3_主着色粒重比").Value, "0.0"), "#0.0"))
				dic.Add("個別3_主死米重比", Format(fncNullDataD(db1.Fields("個別3_主死米重比").Value, "0.0"), "#0.0"))
				dic.Add("個別3_主胴割粒重比", Format(fncNullDataD(db1.Fields("個別3_主胴割粒重比").Value, "0.0"), "#0.0"))
				dic.Add("個別3_主砕粒重比", Format(fncNullDataD(db1.Fields("個別3_主砕粒重比").Value, "0.0"), "#0.0"))
				dic.Add("個別3_主白未熟重比", Format(fncNullDataD(db1.Fields("個別3_主白未熟重比").Value, "0.0"), "#0.0"))
				dic.Add("個別3_主その他重比", Format(fncNullDataD(db1.Fields("個別3_主その他重比").Value, "0.0"), "#0.0"))
				dic.Add("個別3_主整粒粒比", Format(fncNullDataD(db1.Fields("個別3_主整粒粒比").Value, "0.0"), "#0.0"))
				dic.Add("個別3_主着色粒粒比", Format(fncNullDataD(db1.Fields("個別3_主着色粒粒比").Value, "0.0"), "#0.0"))
				dic.Add("個別3_主死米粒比", Format(fncNullDataD(db1.Fields("個別3_主死米粒比").Value, "0.0"), "#0.0"))
				dic.Add("個別3_主胴割粒粒比", Format(fncNullDataD(db1.Fields("個別3_主胴割粒粒比").Value, "0.0"), "#0.0"))
				dic.Add("個別3_主砕粒粒比", Format(fncNullDataD(db1.Fields("個別3_主砕粒粒比").Value, "0.0"), "#0.0"))
				dic.Add("個別3_主白未熟粒比", Format(fncNullDataD(db1.Fields("個別3_主白未熟粒比").Value, "0.0"), "#0.0"))
				dic.Add("個別3_主その他粒比", Format(fncNullDataD(db1.Fields("個別3_主その他粒比").Value, "0.0"), "#0.0"))
				dic.Add("個別3_主整粒", Format(fncNullDataL(db1.Fields("個別3_主整粒").Value, "0"), "#,##0"))
				dic.Add("個別3_主着色粒", Format(fncNullDataL(db1.Fields("個別3_主着色粒").Value, "0"), "#,##0"))
				dic.Add("個別3_主死米", Format(fncNullDataL(db1.Fields("個別3_主死米").Value, "0"), "#,##0"))
				dic.Add("個別3_主胴割粒", Format(fncNullDataL(db1.Fields("個別3_主胴割粒").Value, "0"), "#,##0"))
				dic.Add("個別3_主砕粒", Format(fncNullDataL(db1.Fields("個別3_主砕粒").Value, "0"), "#,##0"))
				dic.Add("個別3_主白未熟", Format(fncNullDataL(db1.Fields("個別3_主白未熟").Value, "0"), "#,##0"))
				dic.Add("個別3_主その他", Format(fncNullDataL(db1.Fields("個別3_主その他").Value, "0"), "#,##0"))

				'食味データ
				dic.Add("食味測定受付番号", fncNullString(db1.Fields("食味測定受付番号").Value, ""))
				' The eating-quality date is kept as a date only, and 食味値 is passed as a string
				' with no numeric formatting.
				dic.Add("食味値測定日", fncNullDateS(db1.Fields("食味値測定日").Value, "yyyy/MM/dd", ""))
				dic.Add("食味値", fncNullString(db1.Fields("食味値").Value, ""))
				' The "0.0" pattern gives the same output as "#0.0" used above, one decimal with
				' at least one integer digit. For example, 6.83 becomes "6.8".
				dic.Add("アミロース", Format(fncNullDataD(db1.Fields("アミロース").Value, "0.0"), "0.0"))
				dic.Add("タンパク質", Format(fncNullDataD(db1.Fields("タンパク質").Value, "0.0"), "0.0"))
				dic.Add("脂肪酸度", Format(fncNullDataD(db1.Fields("脂肪酸度").Value, "0.0"), "0.0"))
				dic.Add("水分", Format(fncNullDataD(db1.Fields("水分").Value, "0.0"), "0.0"))
				' DWA区分 is stored as text with an empty fallback.
				dic.Add("DWA区分", fncNullString(db1.Fields("DWA区分").Value, ""))
			End If

			'------------------------ [米鑑定データ（TDB_米鑑定）のQR情報格納] ここから ------------------------
			If db2 IsNot Nothing Then
				' The appraisal block runs only when db2 is given. Without it, none of the 米鑑定_
				' keys exist in the dictionary at all, which is different from keys holding empty
				' strings.
				dic.Add("米鑑定_受付番号", fncNullString(db2.Fields("TDB_米鑑定.受付番号").Value, ""))
				' Unlike the other dates, this one keeps the time down to the second.
				dic.Add("米鑑定_測定日付", fncNullDateS(db2.Fields("TDB_米鑑定.測定日付").Value, "yyyy/MM/dd HH:mm:ss", ""))
				dic.Add("米鑑定_機体番号", fncNullString(db2.Fields("TDB_米鑑定.機体番号").Value, ""))
				dic.Add("米鑑定_精度確認日", fncNullDateS(db2.Fields("TDB_米鑑定.精度確認日").Value, "yyyy/MM/dd", ""))
				' This UUID is read as stored from the appraisal table, while 穀粒判別器UUID above is
				' built from 機体番号 and 測定日付.
				dic.Add("米鑑定_UUID", fncNullString(db2.Fields("UUID").Value, ""))
				dic.Add("米鑑定_型式", fncNullString(db2.Fields("TDB_米鑑定.型式").Value, ""))
				' The "#0" pattern drops all decimals by rounding, so 812.6 becomes "813".
				dic.Add("米鑑定_容積重", Format(fncNullDataD(db2.Fields("容積重").Value, "0.0"), "#0"))
				dic.Add("米鑑定_水分", Format(fncNullDataD(db2.Fields("水分").Value, "0.0"), "#0.0"))
				dic.Add("米鑑定_着色粒", Format(fncNullDataD(db2.Fields("着色粒").Value, "0.0"), "#0.0"))
				dic.Add("米鑑定_死米", Format(fncNullDataD(db2.Fields("死米").Value, "0.0"), "#0.0"))
				dic.Add("米鑑定_胴割粒", Format(fncNullDataD(db2.Fields("胴割粒").Value, "0.0"), "#0.0"))
				dic.Add("米鑑定_砕粒", Format(fncNullDataD(db2.Fields("砕粒").Value, "0.0"), "#0.0"))
				dic.Add("米鑑定_白未熟粒", Format(fncNullDataD(db2.Fields("白未熟粒").Value, "0.0"), "#0.0"))
				' 異種穀粒 and 異物 are stored as strings, while the neighbouring results are formatted
				' to one decimal.
				dic.Add("米鑑定_異種穀粒", fncNullString(db2.Fields("異種穀粒").Value, ""))
				dic.Add("米鑑定_異物", fncNullString(db2.Fields("異物").Value, ""))
				dic.Add("米鑑定_整粒", Format(fncNullDataD(db2.Fields("整粒").Value, "0.0"), "#0.0"))
				dic.Add("米鑑定_その他", Format(fncNullDataD(db2.Fields("その他").Value, "0.0"), "#0.0"))
				' Sample 1 repeats the thirteen appraisal items with the prefix 米鑑定_個別1_, and 容積重
				' again has no decimals.
				dic.Add("米鑑定_個別1_容積重", Format(fncNullDataD(db2.Fields("個別1_容積重").Value, "0.0"), "#0"))
				dic.Add("米鑑定_個別1_水分", Format(fncNullDataD(db2.Fields("個別1_水分").Value, "0.0"), "#0.0"))
				dic.Add("米鑑定_個別1_着色粒", Format(fncNullDataD(db2.Fields("個別1_着色粒").Value, "0.0"), "#0.0"))
				dic.Add("米鑑定_個別1_死米", Format(fncNullDataD(db2.Fields("個別1_死米").Value, "0.0"), "#0.0"))
				dic.Add("米鑑定_個別1_胴割粒", Format(fncNullDataD(db2.Fields("個別1_胴割粒").Value, "0.0"), "#0.0"))
				dic.Add("米鑑定_個別1_砕粒", Format(fncNullDataD(db2.Fields("個別1_砕粒").Value, "0.0"), "#0.0"))
				dic.Add("米鑑定_個別1_白未熟粒", Format(fncNullDataD(db2.Fields("個別1_白未熟粒").Value, "0.0"), "#0.0"))
				dic.Add("米鑑定_個別1_異種穀粒", fncNullString(db2.Fields("個別1_異種穀粒").Value, ""))
				dic.Add("米鑑定_個別1_異物", fncNullString(db2.Fields("個別1_異物").Value, ""))
				dic.Add("米鑑定_個別1_整粒", Format(fncNullDataD(db2.Fields("個別1_整粒").Value, "0.0"), "#0.0"))
				dic.Add("米鑑定_個別1_その他", Format(fncNullDataD(db2.Fields("個別1_その他").Value, "0.0"), "#0.0"))
				' Sample 2 uses the same thirteen-item layout with its own prefix.
				dic.Add("米鑑定_個別2_容積重", Format(fncNullDataD(db2.Fields("個別2_容積重").Value, "0.0"), "#0"))
				dic.Add("米鑑定_個別2_水分", Format(fncNullDataD(db2.Fields("個別2_水分").Value, "0.0"), "#0.0"))
				dic.Add("米鑑定_個別2_着色粒", Format(fncNullDataD(db2.Fields("個別2_着色粒").Value, "0.0"), "#0.0"))
				dic.Add("米鑑定_個別2_死米", Format(fncNullDataD(db2.Fields("個別2_死米").Value, "0.0"), "#0.0"))
				dic.Add("米鑑定_個別2_胴割粒", Format(fncNullDataD(db2.Fields("個別2_胴割粒").Value, "0.0"), "#0.0"))
				dic.Add("米鑑定_個別2_砕粒", Format(fncNullDataD(db2.Fields("個別2_砕粒").Value, "0.0"), "#0.0"))
				dic.Add("米鑑定_個別2_白未熟粒", Format(fncNullDataD(db2.Fields("個別2_白未熟粒").Value, "0.0"), "#0.0"))
				dic.Add("米鑑定_個別2_異種穀粒", fncNullString(db2.Fields("個別2_異種穀粒").Value, ""))
				dic.Add("米鑑定_個別2_異物", fncNullString(db2.Fields("個別2_異物").Value, ""))
				dic.Add("米鑑定_個別2_整粒", Format(fncNullDataD(db2.Fields("個別2_整粒").Value, "0.0"), "#0.0"))
				dic.Add("米鑑定_個別2_その他", Format(fncNullDataD(db2.Fields("個別2_その他").Value, "0.0"), "#0.0"))
				' Sample 3 uses the same thirteen-item layout with its own prefix.
				dic.Add("米鑑定_個別3_容積重", Format(fncNullDataD(db2.Fields("個別3_容積重").Value, "0.0"), "#0"))
				dic.Add("米鑑定_個別3_水分", Format(fncNullDataD(db2.Fields("個別3_水分").Value, "0.0"), "#0.0"))
				dic.Add("米鑑定_個別3_着色粒", Format(fncNullDataD(db2.Fields("個別3_着色粒").Value, "0.0"), "#0.0"))
				dic.Add("米鑑定_個別3_死米", Format(fncNullDataD(db2.Fields("個別3_死米").Value, "0.0"), "#0.0"))
				dic.Add("米鑑定_個別3_胴割粒", Format(fncNullDataD(db2.Fields("個別3_胴割粒").Value, "0.0"), "#0.0"))
				dic.Add("米鑑定_個別3_砕粒", Format(fncNullDataD(db2.Fields("個別3_砕粒").Value, "0.0"), "#0.0"))
				dic.Add("米鑑定_個別3_白未熟粒", Format(fncNullDataD(db2.Fields("個別3_白未熟粒").Value, "0.0"), "#0.0"))
				dic.Add("米鑑定_個別3_異種穀粒", fncNullString(db2.Fields("個別3_異種穀粒").Value, ""))
				dic.Add("米鑑定_個別3_異物", fncNullString(db2.Fields("個別3_異物").Value, ""))
				dic.Add("米鑑定_個別3_整粒", Format(fncNullDataD(db2.Fields("個別3_整粒").Value, "0.0"), "#0.0"))
				dic.Add("米鑑定_個別3_その他", Format(fncNullDataD(db2.Fields("個別3_その他").Value, "0.0"), "#0.0"))
				' The late-bound test = True gives "True" only when the field compares equal to
				' True. Every other value gives "False".
				dic.Add("米鑑定_農検容積", IIf(db2.Fields("農検容積").Value = True, "True", "False"))
				dic.Add("米鑑定_農検水分", IIf(db2.Fields("農検水分").Value = True, "True", "False"))
			End If
			'------------------------ [米鑑定データ（TDB_米鑑定）のQR情報格納] ここまで ------------------------

			'QRコード内容取得
			modS0011.GetQRKoumokuFromDB(1, dic)

			' True is returned only after GetQRKoumokuFromDB has also returned without an
			' exception. GetQRKoumokuFromDB is handed the dictionary only after every key has been
			' added.
			Return True

		Catch ex As Exception
			' The failure is only written to the console, and the exception is not rethrown.
			Console.WriteLine(ex.Message)
			Console.WriteLine(ex.StackTrace)

		End Try
		' The method returns False after any exception. The dictionary is not cleared again, so it
		' keeps every item added before the failing step.
		Return False
	End Function


End Class
