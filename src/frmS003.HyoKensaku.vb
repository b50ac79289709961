' Builds a frequency table and an average for one measured item over the sample keys held in
' DataKey, then hands the table to HyoKensaku3 with VSDraw1. HyoKensaku picks the table family
' from cmdsw1 and the item from the checked option controls, passing captions and column details
' to HyoKensakuSub. It then runs one query per key through the shared recordset Rs2, adding the
' range filters named in Sibori1/Sibori2 with bounds read from the current Rs4 row. Matching
' values are counted in tenths, regrouped into bins of width txt2 between txt3 and txt4, and
' written to Text1_0 and Text1_1. QuoteSqlText escapes the text bounds placed in those queries.
Option Strict Off
Option Explicit On

Imports ADODB
Partial Public Class frmS003
	Inherits System.Windows.Forms.Form


	''' <summary>
	''' Expects lngKeycnt, DataKey, x1, Sibori1, Sibori2, the current Rs4 row and txt2 to txt4 to be
	''' set before it runs. On no keys it sets Tojiru to 1; on no matching data it clears the
	''' display and sets InsatuFlg to 1.
	''' </summary>
	Private Sub HyoKensaku()

		' Number of values stored so far, and also the next free slot in Ayarray; being Decimal,
		' it is converted when used as an index.
		Dim i As Decimal
		Dim k As Long
		Dim j As Long
		' Count of keys that did not return exactly one row; together with i it locates the
		' current DataKey entry.
		Dim s As Long
		Dim Seki As Decimal
		Dim sum As Decimal
		Dim m As Decimal
		Dim Ruiseki As Decimal
		' Histogram indexed by value times ten, so slot 123 counts every value 12.3.
		Dim Zarray() As Decimal
		' First holds each found value times ten, then is reused for the binned counts passed to
		' HyoKensaku3.
		Dim Ayarray() As Decimal
		Dim ak As String = ""

		' Every Select variable is cleared so nothing carries over from an earlier search.
		Select1 = ""
		Select2 = ""
		Select3 = ""
		Select4 = ""
		Select5 = ""
		Select6 = ""

		' cmdsw1 picks the table prefix and key columns; case 0 reads SSActiveTabs1_0 and its own
		' option controls, while cases 1 to 3 share SSActiveTabs1_1 and the controls numbered from
		' 6 upward.
		Select Case cmdsw1
			Case 0
				Select5 = "TDW_Main.ソフトNo"
				Select6 = "TDW_Main.サンプルNo"
				If SSActiveTabs1_0.SelectedIndex = 0 Then
					' SSOption4_2 chooses between the 重比測定値 and 粒比測定値 tables, and the column name
					' passed differs to match.
					If SSOption4_2.Checked = True Then
						Select1 = "TDW_重比測定値"
						If SSOption2_0.Checked = True Then
							Call HyoKensakuSub(vbNullString, "中完全粒重比", "完全粒", "サンプル数", "完全粒重量比（％）", "精米　中分類　完全粒")
						End If
						If SSOption2_1.Checked = True Then
							Call HyoKensakuSub(vbNullString, "中粉状質粒重比", "粉状質粒", "サンプル数", "粉状質粒重量比（％）", "精米　中分類　粉状質粒")
						End If
						If SSOption2_2.Checked = True Then
							Call HyoKensakuSub(vbNullString, "中被害粒重比", "被害粒", "サンプル数", "被害粒重量比（％）", "精米　中分類　被害粒")
						End If
						If SSOption2_3.Checked = True Then
							Call HyoKensakuSub(vbNullString, "中着色粒重比", "着色粒", "サンプル数", "着色粒重量比（％）", "精米　中分類　着色粒")
						End If
						If SSOption2_4.Checked = True Then
							Call HyoKensakuSub(vbNullString, "中砕粒重比", "砕　粒", "サンプル数", "砕粒重量比（％）", "精米　中分類　砕粒")
						End If
						If SSOption2_5.Checked = True Then
							Call HyoKensakuSub(vbNullString, "中異種異物重比", "異種・異物", "サンプル数", "異種異物重量比（％）", "精米　中分類　異種異物粒")
						End If
					Else
						Select1 = "TDW_粒比測定値"
						If SSOption2_0.Checked = True Then
							Call HyoKensakuSub(vbNullString, "中完全粒粒比", "完全粒", "サンプル数", "完全粒粒数比（％）", "精米　中分類　完全粒")
						End If
						If SSOption2_1.Checked = True Then
							Call HyoKensakuSub(vbNullString, "中粉状質粒粒比", "粉状質粒", "サンプル数", "粉状質粒粒数比（％）", "精米　中分類　粉状質粒")
						End If
						If SSOption2_2.Checked = True Then
							Call HyoKensakuSub(vbNullString, "中被害粒粒比", "被害粒", "サンプル数", "被害粒粒数比（％）", "精米　中分類　被害粒")
						End If
						If SSOption2_3.Checked = True Then
							Call HyoKensakuSub(vbNullString, "中着色粒粒比", "着色粒", "サンプル数", "着色粒粒数比（％）", "精米　中分類　着色粒")
						End If
						If SSOption2_4.Checked = True Then
							Call HyoKensakuSub(vbNullString, "中砕粒粒比", "砕　粒", "サンプル数", "砕粒粒数比（％）", "精米　中分類　砕粒")
						End If
						If SSOption2_5.Checked = True Then
							Call HyoKensakuSub(vbNullString, "中異種異物粒比", "異種・異物", "サンプル数", "異種異物粒数比（％）", "精米　中分類　異種異物粒")
						End If
					End If
				ElseIf SSActiveTabs1_0.SelectedIndex = 1 Then
					' Select1 is not assigned on this tab; the distribution table name is given to
					' HyoKensakuSub as its first argument instead of vbNullString.
					If SSOption3_0.Checked = True Then
						Call HyoKensakuSub("TDW_長さ分布", "長さ平均値", "長さ分布", "サンプル数", "長さ（ｍｍ）", "精米　長さ")
					End If
					If SSOption3_1.Checked = True Then
						Call HyoKensakuSub("TDW_幅分布", "幅平均値", "幅分布", "サンプル数", "幅（ｍｍ）", "精米　幅")
					End If
					If SSOption3_2.Checked = True Then
						Call HyoKensakuSub("TDW_厚み分布", "厚み平均値", "厚み分布", "サンプル数", "厚み（ｍｍ）", "精米　厚み")
					End If
					If SSOption3_3.Checked = True Then
						Call HyoKensakuSub("TDW_白度分布", "白度平均値", "白度分布", "サンプル数", "白度　", "精米　白度")
					End If
				ElseIf SSActiveTabs1_0.SelectedIndex = 2 Then
					Select1 = "TDW_食味判定"
					If SSOption5_0.Checked = True Then
						Call HyoKensakuSub(vbNullString, "食味値", "食味値分布", "サンプル数", "point", "玄米　食味値")
					End If
					If SSOption5_1.Checked = True Then
						Call HyoKensakuSub(vbNullString, "アミロース", "アミロース分布", "サンプル数", "%", "玄米　アミロース")
					End If
					If SSOption5_2.Checked = True Then
						Call HyoKensakuSub(vbNullString, "タンパク質", "タンパク質分布", "サンプル数", "%", "玄米　タンパク質")
					End If
					If SSOption5_3.Checked = True Then
						Call HyoKensakuSub(vbNullString, "水分", "水分分布", "サンプル数", "%", "玄米　水分")
					End If
				End If
			Case 1
				Select5 = "TDB_Main.ソフトNo"
				Select6 = "TDB_Main.サンプルNo"
				If SSActiveTabs1_1.SelectedIndex = 0 Then
					If SSOption4_6.Checked = True Then
						Select1 = "TDB_重比測定値"
						If SSOption2_6.Checked = True Then
							Call HyoKensakuSub(vbNullString, "中整粒重比", "整　粒", "サンプル数", "整粒重量比（％）", "玄米　中分類　整粒")
						End If
						If SSOption2_7.Checked = True Then
							Call HyoKensakuSub(vbNullString, "中未熟粒重比", "未熟粒", "サンプル数", "未熟粒重量比（％）", "玄米　中分類　未熟粒")
						End If
						If SSOption2_8.Checked = True Then
							Call HyoKensakuSub(vbNullString, "中被害粒重比", "被害粒", "サンプル数", "被害粒重量比（％）", "玄米　中分類　被害粒")
						End If

						If SSOption2_9.Checked = True Then
							Call HyoKensakuSub(vbNullString, "中死米重比", "死　米", "サンプル数", "死米重量比（％）", "玄米　中分類　死米")
						End If

						If SSOption2_10.Checked = True Then
							Call HyoKensakuSub(vbNullString, "中着色粒重比", "着色粒", "サンプル数", "着色粒重量比（％）", "玄米　中分類　着色粒")
						End If

						If SSOption2_11.Checked = True Then
							Call HyoKensakuSub(vbNullString, "中胴割粒重比", "胴割粒", "サンプル数", "胴割粒重量比（％）", "玄米　中分類　胴割粒")
						End If

					Else
						Select1 = "TDB_粒比測定値"
						If SSOption2_6.Checked = True Then
							Call HyoKensakuSub(vbNullString, "中整粒粒比", "整　粒", "サンプル数", "整粒粒数比（％）", "玄米　中分類　整粒")
						End If
						If SSOption2_7.Checked = True Then
							Call HyoKensakuSub(vbNullString, "中未熟粒粒比", "未熟粒", "サンプル数", "未熟粒粒数比（％）", "玄米　中分類　未熟粒")
						End If
						If SSOption2_8.Checked = True Then
							Call HyoKensakuSub(vbNullString, "中被害粒粒比", "被害粒", "サンプル数", "被害粒粒数比（％）", "玄米　中分類　被害粒")
						End If

						If SSOption2_9.Checked = True Then
							Call HyoKensakuSub(vbNullString, "中死米粒比", "死　米", "サンプル数", "死米粒数比（％）", "玄米　中分類　死米")
						End If

						If SSOption2_10.Checked = True Then
							Call HyoKensakuSub(vbNullString, "中着色粒粒比", "着色粒", "サンプル数", "着色粒粒数比（％）", "玄米　中分類　着色粒")
						End If

						If SSOption2_11.Checked = True Then
							Call HyoKensakuSub(vbNullString, "中胴割粒粒比", "胴割粒", "サンプル数", "胴割粒粒数比（％）", "玄米　中分類　胴割粒")
						End If
					End If
				ElseIf SSActiveTabs1_1.SelectedIndex = 1 Then
					If SSOption3_4.Checked = True Then
						Call HyoKensakuSub("TDB_長さ分布", "長さ平均値", "長さ分布", "サンプル数", "長さ（ｍｍ）", "玄米　長さ")
					End If
					If SSOption3_5.Checked = True Then
						Call HyoKensakuSub("TDB_幅分布", "幅平均値", "幅分布", "サンプル数", "幅（ｍｍ）", "玄米　幅")
					End If
					If SSOption3_6.Checked = True Then
						Call HyoKensakuSub("TDB_厚み分布", "厚み平均値", "厚み分布", "サンプル数", "厚み（ｍｍ）", "玄米　厚み")
					End If
					If SSOption3_7.Checked = True Then
						Call HyoKensakuSub("TDB_白度分布", "白度平均値", "白度分布", "サンプル数", "白度　", "玄米　白度")
					End If
				ElseIf SSActiveTabs1_1.SelectedIndex = 2 Then
					Select1 = "TDB_食味判定"
					If SSOption5_6.Checked = True Then
						Call HyoKensakuSub(vbNullString, "食味値", "食味値分布", "サンプル数", "point", "玄米　食味値")
					End If
					If SSOption5_7.Checked = True Then
						Call HyoKensakuSub(vbNullString, "アミロース", "アミロース分布", "サンプル数", "%", "玄米　アミロース")
					End If
					If SSOption5_8.Checked = True Then
						Call HyoKensakuSub(vbNullString, "タンパク質", "タンパク質分布", "サンプル数", "%", "玄米　タンパク質")
					End If
					If SSOption5_9.Checked = True Then
						Call HyoKensakuSub(vbNullString, "水分", "水分分布", "サンプル数", "%", "玄米　水分")
					End If
					If SSOption5_10.Checked = True Then
						Call HyoKensakuSub(vbNullString, "脂肪酸度", "脂肪酸度分布", "サンプル数", "mg/100g", "玄米　脂肪酸度")
					End If
				End If
			Case 2
				Select5 = "TDJ_Main.ソフトNo"
				Select6 = "TDJ_Main.サンプルNo"
				If SSActiveTabs1_1.SelectedIndex = 0 Then
					If SSOption4_6.Checked = True Then
						Select1 = "TDJ_重比測定値"
						If SSOption2_6.Checked = True Then
							Call HyoKensakuSub(vbNullString, "中整粒重比", "整　粒", "サンプル数", "整粒重量比（％）", "玄米　中分類　整粒")
						End If
						If SSOption2_7.Checked = True Then
							Call HyoKensakuSub(vbNullString, "中未熟粒重比", "未熟粒", "サンプル数", "未熟粒重量比（％）", "玄米　中分類　未熟粒")
						End If
						If SSOption2_8.Checked = True Then
							Call HyoKensakuSub(vbNullString, "中被害粒重比", "被害粒", "サンプル数", "被害粒重量比（％）", "玄米　中分類　被害粒")
						End If

						If SSOption2_9.Checked = True Then
							Call HyoKensakuSub(vbNullString, "中死米重比", "死　米", "サンプル数", "死米重量比（％）", "玄米　中分類　死米")
						End If

						If SSOption2_10.Checked = True Then
							Call HyoKensakuSub(vbNullString, "中着色粒重比", "着色粒", "サンプル数", "着色粒重量比（％）", "玄米　中分類　着色粒")
						End If

						If SSOption2_11.Checked = True Then
							Call HyoKensakuSub(vbNullString, "中胴割粒重比", "胴割粒", "サンプル数", "胴割粒重量比（％）", "玄米　中分類　胴割粒")
						End If
					Else
						Select1 = "TDJ_粒比測定値"
						If SSOption2_6.Checked = True Then
							Call HyoKensakuSub(vbNullString, "中整粒粒比", "整　粒", "サンプル数", "整粒粒数比（％）", "玄米　中分類　整粒")
						End If
						If SSOption2_7.Checked = True Then
							Call HyoKensakuSub(vbNullString, "中未熟粒粒比", "未熟粒", "サンプル数", "未熟粒粒数比（％）", "玄米　中分類　未熟粒")
						End If
						If SSOption2_8.Checked = True Then
							Call HyoKensakuSub(vbNullString, "中被害粒粒比", "被害粒", "サンプル数", "被害粒粒数比（％）", "玄米　中分類　被害粒")
						End If

						If SSOption2_9.Checked = True Then
							Call HyoKensakuSub(vbNullString, "中死米粒比", "死　米", "サンプル数", "死米粒数比（％）", "玄米　中分類　死米")
						End If

						If SSOption2_10.Checked = True Then
							Call HyoKensakuSub(vbNullString, "中着色粒粒比", "着色粒", "サンプル数", "着色粒粒数比（％）", "玄米　中分類　着色粒")
						End If

						If SSOption2_11.Checked = True Then
							Call HyoKensakuSub(vbNullString, "中胴割粒粒比", "胴割粒", "サンプル数", "胴割粒粒数比（％）", "玄米　中分類　胴割粒")
						End If
					End If
				ElseIf SSActiveTabs1_1.SelectedIndex = 1 Then
					If SSOption3_4.Checked = True Then
						Call HyoKensakuSub("TDJ_長さ分布", "長さ平均値", "長さ分布", "サンプル数", "長さ（ｍｍ）", "玄米　長さ")
					End If
					If SSOption3_5.Checked = True Then
						Call HyoKensakuSub("TDJ_幅分布", "幅平均値", "幅分布", "サンプル数", "幅（ｍｍ）", "玄米　幅")
					End If
					If SSOption3_6.Checked = True Then
						Call HyoKensakuSub("TDJ_厚み分布", "厚み平均値", "厚み分布", "サンプル数", "厚み（ｍｍ）", "玄米　厚み")
					End If
					If SSOption3_7.Checked = True Then
						Call HyoKensakuSub("TDJ_白度分布", "白度平均値", "白度分布", "サンプル数", "白度　", "玄米　白度")
					End If
				ElseIf SSActiveTabs1_1.SelectedIndex = 2 Then
					Select1 = "TDJ_食味判定"
					If SSOption5_6.Checked = True Then
						Call HyoKensakuSub(vbNullString, "食味値", "食味値分布", "サンプル数", "point", "玄米　食味値")
					End If
					If SSOption5_7.Checked = True Then
						Call HyoKensakuSub(vbNullString, "アミロース", "アミロース分布", "サンプル数", "%", "玄米　アミロース")
					End If
					If SSOption5_8.Checked = True Then
						Call HyoKensakuSub(vbNullString, "タンパク質", "タンパク質分布", "サンプル数", "%", "玄米　タンパク質")
					End If
					If SSOption5_9.Checked = True Then
						Call HyoKensakuSub(vbNullString, "水分", "水分分布", "サンプル数", "%", "玄米　水分")
					End If
					If SSOption5_10.Checked = True Then
						Call HyoKensakuSub(vbNullString, "脂肪酸度", "脂肪酸度分布", "サンプル数", "mg/100g", "玄米　脂肪酸度")
					End If
				End If
			Case 3
				Select5 = "TDO_Main.ソフトNo"
				Select6 = "TDO_Main.サンプルNo"
				' For cmdsw1 = 3 only tab index 0 is handled, and only 食味判定 items are offered.
				If SSActiveTabs1_1.SelectedIndex = 0 Then
					Select1 = "TDO_食味判定"
					If SSOption5_6.Checked = True Then
						Call HyoKensakuSub(vbNullString, "食味値", "食味値分布", "サンプル数", "point", "玄米　食味値")
					End If
					If SSOption5_7.Checked = True Then
						Call HyoKensakuSub(vbNullString, "アミロース", "アミロース分布", "サンプル数", "%", "玄米　アミロース")
					End If
					If SSOption5_8.Checked = True Then
						Call HyoKensakuSub(vbNullString, "タンパク質", "タンパク質分布", "サンプル数", "%", "玄米　タンパク質")
					End If
					If SSOption5_9.Checked = True Then
						Call HyoKensakuSub(vbNullString, "水分", "水分分布", "サンプル数", "%", "玄米　水分")
					End If
					If SSOption5_10.Checked = True Then
						Call HyoKensakuSub(vbNullString, "脂肪酸度", "脂肪酸度分布", "サンプル数", "mg/100g", "玄米　脂肪酸度")
					End If
				End If
		End Select

		' With no keys to search, Rs2 is closed and Tojiru is set to 1 before leaving.
		If lngKeycnt <= 0 Then
			Call setMessage(1, "レコードが選択されていません。")
			Rs2.Close()
			Tojiru = 1
			Exit Sub
		End If

		' i counts stored values, s counts misses plus one, and Ruiseki sums only the values
		' inside txt3 to txt4.
		i = 0
		intCount = 0
		Seki = 0
		s = 1
		Ruiseki = 0
		' Each pass advances exactly one of i or s, so i + s always equals j: after j = 1 hits (i
		' = 1, s = 1) and j = 2 misses (i = 1, s = 2), pass j = 3 reads DataKey(3).
		For j = 1 To lngKeycnt
			' Select3 is rebuilt from the x1 filters on each pass; its content comes from Rs4
			' alone, not from the key.
			Select3 = ""
			For k = 0 To x1 - 1
				If k = 0 Then
					' Filter names not in this list are treated as numeric and their bounds are
					' written into the SQL unquoted.
					If Sibori1(k) <> "胴割測定有無" And Sibori1(k) <> "特徴量有無" And Sibori1(k) <> "自由項目４コード" And Sibori1(k) <> "受付コード" And Sibori1(k) <> "受付日付" And Sibori1(k) <> "品種純度" And Sibori1(k) <> "検査機関" And Sibori1(k) <> "穀粒判別器測定日" And Sibori1(k) <> "食味計測定日" And Sibori1(k) <> "DNA判定測定日" And Sibori1(k) <> "自由項目日付" And Sibori1(k) <> "総合判定" Then
						Select3 = " WHERE " & Sibori2(k) & " BETWEEN " & Rs4.Fields("前" & Sibori1(k)).Value & " AND " & Rs4.Fields("後" & Sibori1(k)).Value
					ElseIf Sibori1(k) = "受付コード" Or Sibori1(k) = "自由項目４コード" Then
						' Code-type filters are compared as text, so both bounds are quoted and
						' their apostrophes doubled.
						Select3 = " WHERE " & Sibori2(k) & " BETWEEN '" & QuoteSqlText(Rs4.Fields("前" & Sibori1(k)).Value) & "' AND '" & QuoteSqlText(Rs4.Fields("後" & Sibori1(k)).Value) & "'"
					ElseIf Sibori1(k) = "穀粒判別器測定日" Or Sibori1(k) = "食味計測定日" Or Sibori1(k) = "DNA判定測定日" Or Sibori1(k) = "自由項目日付" Then
						' Measurement dates are widened to whole days: the lower bound starts at
						' 00:00:00 and the upper bound ends at 23:59:59, so records from the last
						' day are kept.
						Select3 = " WHERE " & Sibori2(k) & " BETWEEN #" & Format(Rs4.Fields("前" & Sibori1(k)).Value, "yyyy/MM/dd 00:00:00") & "# AND #" & Format(Rs4.Fields("後" & Sibori1(k)).Value, "yyyy/MM/dd 23:59:59") & "#"
					ElseIf Sibori1(k) = "受付日付" Then
						' 受付日付 bounds go between # marks exactly as stored, with no time added.
						Select3 = " WHERE " & Sibori2(k) & " BETWEEN #" & Rs4.Fields("前" & Sibori1(k)).Value & "# AND " & "#" & Rs4.Fields("後" & Sibori1(k)).Value & "#"
					Else
						' The remaining names are flag filters: a stored 1 selects FALSE, any
						' other value selects TRUE.
						If Rs4.Fields("前" & Sibori1(k)).Value = 1 Then
							Select3 = " WHERE " & Sibori2(k) & " = FALSE"
						Else
							Select3 = " WHERE " & Sibori2(k) & " = TRUE"
						End If
					End If
				Else
					' Filters after the first are joined with AND onto the WHERE clause begun at k
					' = 0.
					If Sibori1(k) <> "胴割測定有無" And Sibori1(k) <> "特徴量有無" And Sibori1(k) <> "自由項目４コード" And Sibori1(k) <> "受付コード" And Sibori1(k) <> "受付日付" And Sibori1(k) <> "品種純度" And Sibori1(k) <> "検査機関" And Sibori1(k) <> "穀粒判別器測定日" And Sibori1(k) <> "食味計測定日" And Sibori1(k) <> "DNA判定測定日" And Sibori1(k) <> "自由項目日付" And Sibori1(k) <> "総合判定" Then
						Select3 = Select3 & " AND " & Sibori2(k) & " BETWEEN " & Rs4.Fields("前" & Sibori1(k)).Value & " AND " & Rs4.Fields("後" & Sibori1(k)).Value
					ElseIf Sibori1(k) = "受付コード" Or Sibori1(k) = "自由項目４コード" Then
						Select3 = Select3 & " AND " & Sibori2(k) & " BETWEEN '" & QuoteSqlText(Rs4.Fields("前" & Sibori1(k)).Value) & "' AND '" & QuoteSqlText(Rs4.Fields("後" & Sibori1(k)).Value) & "'"
					ElseIf Sibori1(k) = "穀粒判別器測定日" Or Sibori1(k) = "食味計測定日" Or Sibori1(k) = "DNA判定測定日" Or Sibori1(k) = "自由項目日付" Then
						Select3 = Select3 & " AND " & Sibori2(k) & " BETWEEN #" & Format(Rs4.Fields("前" & Sibori1(k)).Value, "yyyy/MM/dd 00:00:00") & "# AND #" & Format(Rs4.Fields("後" & Sibori1(k)).Value, "yyyy/MM/dd 23:59:59") & "#"
					ElseIf Sibori1(k) = "受付日付" Then
						Select3 = Select3 & " AND " & Sibori2(k) & " BETWEEN #" & Rs4.Fields("前" & Sibori1(k)).Value & "# AND " & "#" & Rs4.Fields("後" & Sibori1(k)).Value & "#"
					Else
						If Rs4.Fields("前" & Sibori1(k)).Value = 1 Then
							Select3 = Select3 & " AND " & Sibori2(k) & " = FALSE"
						Else
							Select3 = Select3 & " AND " & Sibori2(k) & " = TRUE"
						End If
					End If
				End If
			Next
			' Table prefix for the same cmdsw1 value used above; every table and column in the
			' query is built from it.
			Dim mstrAdd As String
			Select Case cmdsw1
				Case 0
					mstrAdd = "TDW_"
				Case 1
					mstrAdd = "TDB_"
				Case 2
					mstrAdd = "TDJ_"
				Case 3
					mstrAdd = "TDO_"
				Case Else
					' Any other cmdsw1 value leaves without running a query.
					Exit Sub
			End Select
			Select4 = ""
			Select Case cmdsw1
				Case 0, 1, 2
					' With no filters Select3 is empty, so the join conditions must open the WHERE
					' clause themselves.
					If x1 = 0 Then
						' The listed tables are tied together by both ソフトNo and サンプルＮo, so each
						' joined row belongs to a single sample.
						Select4 = Select4 & " WHERE " & mstrAdd & "Main.ソフトNo = " & mstrAdd & "重比測定値.ソフトNo"
					Else
						Select4 = Select4 & " AND " & mstrAdd & "Main.ソフトNo = " & mstrAdd & "重比測定値.ソフトNo"
					End If
					Select4 = Select4 & " AND " & mstrAdd & "重比測定値.ソフトNo = " & mstrAdd & "粒比測定値.ソフトNo"
					Select4 = Select4 & " AND " & mstrAdd & "粒比測定値.ソフトNo = " & mstrAdd & "粒測定値.ソフトNo"
					Select4 = Select4 & " AND " & mstrAdd & "粒測定値.ソフトNo = " & mstrAdd & "長さ分布.ソフトNo"
					Select4 = Select4 & " AND " & mstrAdd & "長さ分布.ソフトNo = " & mstrAdd & "幅分布.ソフトNo"
					Select4 = Select4 & " AND " & mstrAdd & "幅分布.ソフトNo = " & mstrAdd & "厚み分布.ソフトNo"
					Select4 = Select4 & " AND " & mstrAdd & "厚み分布.ソフトNo = " & mstrAdd & "白度分布.ソフトNo"

					Select4 = Select4 & " AND " & mstrAdd & "粒測定値.ソフトNo = " & mstrAdd & "整粒長さ分布.ソフトNo"
					Select4 = Select4 & " AND " & mstrAdd & "長さ分布.ソフトNo = " & mstrAdd & "整粒幅分布.ソフトNo"
					Select4 = Select4 & " AND " & mstrAdd & "幅分布.ソフトNo = " & mstrAdd & "整粒厚み分布.ソフトNo"
					Select4 = Select4 & " AND " & mstrAdd & "厚み分布.ソフトNo = " & mstrAdd & "整粒白度分布.ソフトNo"
					Select4 = Select4 & " AND " & mstrAdd & "白度分布.ソフトNo = " & mstrAdd & "Main.ソフトNo"
					Select4 = Select4 & " AND " & mstrAdd & "Main.ソフトNo = " & mstrAdd & "食味判定.ソフトNo"

					Select4 = Select4 & " AND " & mstrAdd & "Main.サンプルNo = " & mstrAdd & "重比測定値.サンプルNo"
					Select4 = Select4 & " AND " & mstrAdd & "重比測定値.サンプルNo = " & mstrAdd & "粒比測定値.サンプルNo"
					Select4 = Select4 & " AND " & mstrAdd & "粒比測定値.サンプルNo = " & mstrAdd & "粒測定値.サンプルNo"
					Select4 = Select4 & " AND " & mstrAdd & "粒測定値.サンプルNo = " & mstrAdd & "長さ分布.サンプルNo"
					Select4 = Select4 & " AND " & mstrAdd & "長さ分布.サンプルNo = " & mstrAdd & "幅分布.サンプルNo"
					Select4 = Select4 & " AND " & mstrAdd & "幅分布.サンプルNo = " & mstrAdd & "厚み分布.サンプルNo"
					Select4 = Select4 & " AND " & mstrAdd & "厚み分布.サンプルNo = " & mstrAdd & "白度分布.サンプルNo"

					Select4 = Select4 & " AND " & mstrAdd & "粒測定値.サンプルNo = " & mstrAdd & "整粒長さ分布.サンプルNo"
					Select4 = Select4 & " AND " & mstrAdd & "長さ分布.サンプルNo = " & mstrAdd & "整粒幅分布.サンプルNo"
					Select4 = Select4 & " AND " & mstrAdd & "幅分布.サンプルNo = " & mstrAdd & "整粒厚み分布.サンプルNo"
					Select4 = Select4 & " AND " & mstrAdd & "厚み分布.サンプルNo = " & mstrAdd & "整粒白度分布.サンプルNo"
					Select4 = Select4 & " AND " & mstrAdd & "白度分布.サンプルNo = " & mstrAdd & "Main.サンプルNo"
					Select4 = Select4 & " AND " & mstrAdd & "Main.サンプルNo = " & mstrAdd & "食味判定.サンプルNo"
					' Restricts the query to the one sample named by DataKey(i + s), so a hit
					' returns at most the matching row.
					Select4 = Select4 & " AND " & mstrAdd & "Main.ソフトNo = " & DataKey(CInt(i + s)).SOFTNO
					Select4 = Select4 & " AND " & mstrAdd & "Main.サンプルNo = " & DataKey(CInt(i + s)).SAMPLENO
					ak = "SELECT " & Select5 & ", " & Select6 & ", " & Select1 & "." & Select2
					ak = ak & " FROM " & mstrAdd & "Main, " & mstrAdd & "重比測定値, " & mstrAdd & "粒比測定値, " & mstrAdd & "粒測定値, " & mstrAdd & "食味判定, "
					ak = ak & mstrAdd & "長さ分布, " & mstrAdd & "幅分布, " & mstrAdd & "厚み分布, " & mstrAdd & "白度分布, "
					ak = ak & mstrAdd & "整粒長さ分布, " & mstrAdd & "整粒幅分布, " & mstrAdd & "整粒厚み分布, " & mstrAdd & "整粒白度分布 "
					ak = ak & Select3 & Select4
					' Samples with no measured grains are left out.
					ak = ak & " AND " & mstrAdd & "Main.測定粒数 > 0 "
					' For brown-rice families on tabs 0 and 1, when SSOption2_7 is checked, only
					' samples whose 胴割測定有無 is -1 (true in the database) are kept.
					If cmdsw1 <> 0 And (SSActiveTabs1_1.SelectedIndex = 0 Or SSActiveTabs1_1.SelectedIndex = 1) And SSOption2_7.Checked = True Then
						ak = ak & "AND " & mstrAdd & "Main.胴割測定有無 = -1"
					End If
					ak = ak & " ORDER BY " & mstrAdd & "Main.Sort ASC;"
				Case 3
					' Other samples are taste only: Main and 食味判定 alone, tied on both keys, with no
					' grain count to require.
					If x1 = 0 Then
						Select4 = Select4 & " WHERE " & mstrAdd & "Main.ソフトNo = " & mstrAdd & "食味判定.ソフトNo"
					Else
						Select4 = Select4 & " AND " & mstrAdd & "Main.ソフトNo = " & mstrAdd & "食味判定.ソフトNo"
					End If
					Select4 = Select4 & " AND " & mstrAdd & "Main.サンプルNo = " & mstrAdd & "食味判定.サンプルNo"
					Select4 = Select4 & " AND " & mstrAdd & "Main.ソフトNo = " & DataKey(CInt(i + s)).SOFTNO
					Select4 = Select4 & " AND " & mstrAdd & "Main.サンプルNo = " & DataKey(CInt(i + s)).SAMPLENO
					ak = "SELECT " & Select5 & ", " & Select6 & ", " & Select1 & "." & Select2
					ak = ak & " FROM " & mstrAdd & "Main, " & mstrAdd & "食味判定 "
					ak = ak & Select3 & Select4
					ak = ak & " ORDER BY " & mstrAdd & "Main.Sort ASC;"
			End Select

			Select Case cmdsw1
				Case 0
					' Each family has its own connection; a static cursor is used so RecordCount
					' gives the real row count.
					Rs2.Open(ak, mCn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
				Case 1
					Rs2.Open(ak, mCn4, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
				Case 2
					Rs2.Open(ak, mCn6, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
				Case 3
					Rs2.Open(ak, mCn8, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
			End Select

			' Grows the array to i + 1 slots, keeping earlier values; on a miss the same slot is
			' reused on the next pass.
			ReDim Preserve Ayarray(i)
			' Only an exact single-row result counts as found; zero rows, or several, count as a
			' miss.
			If Rs2.RecordCount = 1 Then
				' The value is stored times ten so one decimal place becomes a whole Zarray index,
				' e.g. 12.3 becomes 123.
				Ayarray(i) = fncNullDataL(Rs2.Fields(Select2).Value, "0") * 10
				i = i + 1
				' Values outside txt3 to txt4 are still stored in Ayarray but are left out of the
				' count and the sum.
				If fncNullDataL(Rs2.Fields(Select2).Value, "0") >= txt3 And fncNullDataL(Rs2.Fields(Select2).Value, "0") <= txt4 Then
					intCount = intCount + 1
					Ruiseki = Ruiseki + fncNullDataL(Rs2.Fields(Select2).Value, "0")
				End If
			Else
				' A miss advances s so the next pass still reads the next DataKey entry.
				s = s + 1
			End If
			' Rs2 must be closed before the next pass can reopen it.
			Rs2.Close()
		Next
		''データなあったら
		i = i - 1
		' After the decrement i is the last used slot; below zero means no key returned a row.
		If i < 0 Then
			VSDraw1.Image = Nothing
			Label3_0.Text = ""
			Label3_1.Text = ""
			Label3_2.Text = ""
			Text1_0.Text = ""
			Text1_1.Text = ""
			Call setMessage(1, "条件に合うレコードが存在しません。")
			InsatuFlg = 1
		Else
			' Slots 0 to 1000 cover values 0.0 to 100.0 in steps of 0.1.
			ReDim Zarray(1000)
			For m = 0 To i
				Zarray(Ayarray(m)) = Zarray(Ayarray(m)) + 1
			Next
			'最大と最小の範囲を数えます
			Seki = txt4 - txt3
			' sum starts one bin width below zero so the first pass through the loop moves it to
			' 0.
			sum = -(txt2 * 10)
			' Slots are bin start offsets in tenths; with txt3 = 10, txt4 = 12, txt2 = 0.5, m runs
			' 100 to 120, slot 0 gets 10.0 to 10.4, slot 5 gets 10.5 to 10.9, and slot 20 gets
			' only 12.0, while slots between stay zero.
			ReDim Ayarray(Seki * 10)
			For m = txt3 * 10 To txt4 * 10
				If (m - (txt3 * 10)) Mod (txt2 * 10) = 0 Then
					sum = sum + (txt2 * 10)
				End If
				Ayarray(sum) = Ayarray(sum) + Zarray(m)
			Next
			'範囲内のサンプル総数
			Text1_0.Text = CStr(intCount)
			' With an empty range or no in-range values the average is shown as 0.00 to avoid
			' dividing by zero; Seki is then reused to hold the average.
			If Seki = 0 Or intCount = 0 Then
				Text1_1.Text = Format(0, "#0.00")
			Else
				'平均値
				Seki = Ruiseki / intCount
				Text1_1.Text = Format(Seki, "#0.00")
			End If
			' HyoKensaku3 receives VSDraw1 and the binned array.
			HyoKensaku3(VSDraw1, Ayarray)
		End If
	End Sub

	''' <summary>
	''' Makes the value text by concatenating it onto an empty string, then doubles each apostrophe
	''' so the value cannot end the quoted SQL literal early.
	''' </summary>
	Private Function QuoteSqlText(ByVal value As Object) As String
		Dim text As String = "" & value
		Return text.Replace("'", "''")
	End Function
End Class
