' Writes one item of a summary row into the sheet vaSpread1_Sheet1 on S001.frmS0014, choosing what
' to write by the item name sKoumoku and reading values from the current record of Rs1. Category
' cases take a list of names from Hash under key 0, 1000 or 1040. They write one cell per name,
' advance iCol themselves and return early. Single-value and shape cases fall through to one
' shared increment at the end. Because iCol is ByRef, a caller that calls this once per item in
' order lays the items out left to right with no gaps it must track itself. Code columns are
' turned into display names by scanning the MenuData1 to MenuData6 arrays, but only when the
' matching intRsw flag is 0.
Option Strict Off
Option Explicit On

Imports FarPoint.Win.Spread

Partial Public Class frmS0015
	Inherits System.Windows.Forms.Form

	'簡易集計表を表示する
	Public Sub dspMeisai(ByRef sTableName As String, ByRef sKoumoku As String, ByRef iRow As Long, ByRef iCol As Long, ByRef Rs1 As ADODB.Recordset, ByRef Rs2 As ADODB.Recordset, ByRef Hash As System.Collections.Hashtable)
		
		' One text cell type instance is shared by every case that forces a cell to show its value
		' as left-aligned text.
		Dim ctTxt As New FarPoint.Win.Spread.CellType.TextCellType	'文字列型
		
		' Each of these strings serves only as the loop variable of one category case below.
		Dim s092 As String		'主要分類重量
		Dim s096 As String		'主要分類粒数
		Dim s102 As String		'主要分類粒数
		Dim s108 As String		'大分類重量
        Dim s124 As String		'大分類粒数
        Dim s114 As String		'大分類粒数
		Dim s103 As String		'中分類重量
        Dim s093 As String		'中分類粒数
        Dim s126 As String		'中分類粒数
		Dim s115 As String		'小分類重量
        Dim s117 As String		'小分類粒数
        Dim s118 As String		'小分類粒数
		' Index into the MenuData arrays in the lookup cases.
		Dim lngCode As Long		'
		
		' Every write goes to the sheet of S001.frmS0014, not to a sheet on this form.
		With S001.frmS0014.vaSpread1_Sheet1
			' Names not listed here, including the empty string, leave the cell untouched and
			' return without advancing iCol.
			Select Case sKoumoku
				Case "主要分類重量比"	'主要分類重量比
					' Each name in the list under key 0 plus the suffix 重比 forms a field name, so
					' a name X reads field X重比. The value is shown with one decimal by "#0.0".
					For	Each s092 In Hash.Item(0)
						.Cells(iRow, iCol).Text = Format(fncNullDataD(Rs1.Fields(s092 & "重比").Value, "0.0"), "#0.0")
						iCol = iCol + 1
					Next s092
					' The shared increment at the end is skipped here because the loop has already
					' advanced iCol once per name. Falling through would leave a one-column gap.
					Exit Sub
					
				Case "主要分類粒数比"	'主要分類粒数比
					For	Each s096 In Hash.Item(0)
						.Cells(iRow, iCol).Text = Format(fncNullDataD(Rs1.Fields(s096 & "粒比").Value, "0.0"), "#0.0")
						iCol = iCol + 1
					Next s096
					Exit Sub
					
				Case "主要分類粒数"		'主要分類粒数
					'UPGRADE_WARNING: オブジェクト Hash.Item() の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm' をクリックしてください。
					For	Each s102 In Hash.Item(0)
						
						' Count fields use the bare name as the field name and a thousands
						' separator, so 12345 shows as "12,345".
						.Cells(iRow, iCol).Text = Format(fncNullDataL(Rs1.Fields(s102).Value, "0"), "#,##0")
						iCol = iCol + 1
					Next s102
					Exit Sub
					
				Case "大分類重量比"		'大分類重量比
					For	Each s108 In Hash.Item(0)
						' 心白率 is not read from a field. It is computed as 心白整粒 divided by 大整粒,
						' times 100, rounded to one decimal. For example, 30 and 120 give 25.0.
						If s108 = "心白率" Then
							' When 大整粒 is 0 or less, the cell gets "0" instead, which avoids the
							' division.
							If fncNullDataD(Rs1.Fields("大整粒").Value, "0.0") > 0 Then
                                .Cells(iRow, iCol).Text = Format((Math.Round((fncNullDataD(Rs1.Fields("心白整粒").Value, "0.0") / fncNullDataD(Rs1.Fields("大整粒").Value, "0.0")) * 100, 1)), "#0.0")
							Else
								.Cells(iRow, iCol).Text = "0"
							End If
						Else
							.Cells(iRow, iCol).Text = Format(fncNullDataD(Rs1.Fields(s108 & "重比").Value, "0.0"), "#0.0")
						End If
						iCol = iCol + 1
					Next s108
					Exit Sub
					
				Case "大分類粒数比"		'大分類粒数比
					For	Each s124 In Hash.Item(0)
						' In the count ratio and count cases, 心白率 is skipped without advancing
						' iCol. These rows therefore take one column fewer than the weight ratio
						' row whenever the list holds 心白率.
						If s124 <> "心白率" Then
							.Cells(iRow, iCol).Text = Format(fncNullDataD(Rs1.Fields(s124 & "粒比").Value, "0.0"), "#0.0")
							iCol = iCol + 1
						End If
					Next s124
					Exit Sub
					
				Case "大分類粒数"		'大分類粒数
					For	Each s114 In Hash.Item(0)
						If s114 <> "心白率" Then
							.Cells(iRow, iCol).Text = Format(fncNullDataL(Rs1.Fields(s114).Value, "0"), "#,##0")
							iCol = iCol + 1
						End If
					Next s114
					Exit Sub
					
				Case "中分類重量比"		'中分類重量比
                    ' The middle categories use the name list stored under key 1000, with the same
                    ' 重比, 粒比 and bare-name field patterns as the cases above.
                    For Each s103 In Hash.Item(1000)
						
						.Cells(iRow, iCol).Text = Format(fncNullDataD(Rs1.Fields(s103 & "重比").Value, "0.0"), "#0.0")
						iCol = iCol + 1
					Next s103
					Exit Sub
									
				Case "中分類粒数比"		'中分類粒数比
                    For Each s093 In Hash.Item(1000)
						
						.Cells(iRow, iCol).Text = Format(fncNullDataD(Rs1.Fields(s093 & "粒比").Value, "0.0"), "#0.0")
						iCol = iCol + 1
					Next s093
					Exit Sub
					
				Case "中分類粒数"		'中分類粒数
                    For Each s126 In Hash.Item(1000)
						
						.Cells(iRow, iCol).Text = Format(fncNullDataL(Rs1.Fields(s126).Value, "0"), "#,##0")
						iCol = iCol + 1
					Next s126
					Exit Sub
					
				Case "小分類重量比"		'小分類重量比
                    ' The small categories use the name list under key 1040.
                    For Each s115 In Hash.Item(1040)
						
						.Cells(iRow, iCol).Text = Format(fncNullDataD(Rs1.Fields(s115 & "重比").Value, "0.0"), "#0.0")
						iCol = iCol + 1
					Next s115
					Exit Sub
					
				Case "小分類粒数比"		'小分類粒数比
                    For Each s117 In Hash.Item(1040)
						
						.Cells(iRow, iCol).Text = Format(fncNullDataD(Rs1.Fields(s117 & "粒比").Value, "0.0"), "#0.0")
						iCol = iCol + 1
					Next s117
					Exit Sub
					
				Case "小分類粒数"		'小分類粒数
                    For Each s118 In Hash.Item(1040)
						
						.Cells(iRow, iCol).Text = Format(fncNullDataL(Rs1.Fields(s118).Value, "0"), "#,##0")
						iCol = iCol + 1
					Next s118
					Exit Sub
					
				Case "サンプルNo"
					' The column name is qualified with the table prefix, so sTableName "A" reads
					' field "A_Main.サンプルNo".
					.Cells(iRow, iCol).Text = fncNullString(Rs1.Fields(sTableName & "_Main.サンプルNo").Value, "")
					
				Case "穀粒判別器受付番号"
					.Cells(iRow, iCol).Text = fncNullString(Rs1.Fields("受付番号").Value, "")
					
				Case "食味計測定No"
					.Cells(iRow, iCol).Text = fncNullString(Rs1.Fields("食味測定受付番号").Value, "")
					
				Case "受付コード"
					' Switched to a text cell so the code is shown left-aligned as text.
					.Cells(iRow, iCol).CellType = ctTxt
					.Cells(iRow, iCol).HorizontalAlignment = CellHorizontalAlignment.Left
					.Cells(iRow, iCol).VerticalAlignment = CellVerticalAlignment.Center
					.Cells(iRow, iCol).Text = fncNullString(Rs1.Fields("受付コード").Value, "")
					
				Case "穀粒判別器測定日付"
					' Dates are shown as yyyy/MM/dd.
					.Cells(iRow, iCol).Text = fncNullDateS(Rs1.Fields("測定日付").Value, "yyyy/MM/dd", "")
					
				Case "食味計測定日付"
					.Cells(iRow, iCol).Text = fncNullDateS(Rs1.Fields("食味値測定日").Value, "yyyy/MM/dd", "")
					
				Case "受付日付"
					'UPGRADE_WARNING: オブジェクト IIf() の新しい動作が適用されました。 詳細は、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm' をクリックしてください。
					.Cells(iRow, iCol).Text = IIf(fncNullString(Rs1.Fields("受付日付").Value, "") = "0:00:00", "", fncNullDateS(Rs1.Fields("受付日付").Value, "yyyy/MM/dd", ""))
					
				Case "年産"
					.Cells(iRow, iCol).Text = fncNullString(Rs1.Fields("年産").Value, "")
					
				Case "ロットNo"
					.Cells(iRow, iCol).CellType = ctTxt
					.Cells(iRow, iCol).HorizontalAlignment = CellHorizontalAlignment.Left
					.Cells(iRow, iCol).VerticalAlignment = CellVerticalAlignment.Center
					.Cells(iRow, iCol).Text = fncNullString(Rs1.Fields("ロットNo").Value, "")
					
				Case "品位"
					' The lookup runs only when intRsw is 0. It scans MenuData1 from the start and
					' writes the name of the first entry whose lngCode equals 品位コード. If no entry
					' matches, the cell is left as it was, but iCol still advances at the end.
					If intRsw = 0 Then
						For lngCode = 0 To UBound(MenuData1)
							If MenuData1(lngCode).lngCode = fncNullDataL(Rs1.Fields("品位コード").Value, "0") Then
								.Cells(iRow, iCol).CellType = ctTxt
								.Cells(iRow, iCol).HorizontalAlignment = CellHorizontalAlignment.Left
								.Cells(iRow, iCol).VerticalAlignment = CellVerticalAlignment.Center
								.Cells(iRow, iCol).Text = MenuData1(lngCode).strMeisyou
								Exit For
							End If
						Next lngCode
					End If
				Case "品種名"
					' Same lookup as the case above, against MenuData2, guarded by intRsw2 and
					' keyed on 品種コード.
					If intRsw2 = 0 Then
						For lngCode = 0 To UBound(MenuData2)
							If MenuData2(lngCode).lngCode = fncNullDataL(Rs1.Fields("品種コード").Value, "0") Then
								.Cells(iRow, iCol).CellType = ctTxt
								.Cells(iRow, iCol).HorizontalAlignment = CellHorizontalAlignment.Left
								.Cells(iRow, iCol).VerticalAlignment = CellVerticalAlignment.Center
								.Cells(iRow, iCol).Text = MenuData2(lngCode).strMeisyou
								Exit For
							End If
						Next lngCode
					End If
				Case "自由項目 日付"
					.Cells(iRow, iCol).Text = fncNullDateS(Rs1.Fields("自由日付").Value, "yyyy/MM/dd", "")
					
				Case "自由項目 小数点１"
					.Cells(iRow, iCol).Text = fncNullString(Rs1.Fields("自由項目小数点１").Value, "")
					
				Case "自由項目 小数点２"
					.Cells(iRow, iCol).Text = fncNullString(Rs1.Fields("自由項目小数点２").Value, "")
					
				Case "自由項目１"
					' Free items 1 to 3 repeat the lookup against MenuData3 to MenuData5, each
					' with its own intRsw flag and code field.
					If intRsw3 = 0 Then
						For lngCode = 0 To UBound(MenuData3)
							If MenuData3(lngCode).lngCode = fncNullDataL(Rs1.Fields("自由項目１コード").Value, "0") Then
								.Cells(iRow, iCol).CellType = ctTxt
								.Cells(iRow, iCol).HorizontalAlignment = CellHorizontalAlignment.Left
								.Cells(iRow, iCol).VerticalAlignment = CellVerticalAlignment.Center
								.Cells(iRow, iCol).Text = MenuData3(lngCode).strMeisyou
								Exit For
							End If
						Next lngCode
					End If
				Case "自由項目２"
					If intRsw4 = 0 Then
						For lngCode = 0 To UBound(MenuData4)
							If MenuData4(lngCode).lngCode = fncNullDataL(Rs1.Fields("自由項目２コード").Value, "0") Then
								.Cells(iRow, iCol).CellType = ctTxt
								.Cells(iRow, iCol).HorizontalAlignment = CellHorizontalAlignment.Left
								.Cells(iRow, iCol).VerticalAlignment = CellVerticalAlignment.Center
								.Cells(iRow, iCol).Text = MenuData4(lngCode).strMeisyou
								Exit For
							End If
						Next lngCode
					End If
				Case "自由項目３"
					If intRsw5 = 0 Then
						For lngCode = 0 To UBound(MenuData5)
							If MenuData5(lngCode).lngCode = fncNullDataL(Rs1.Fields("自由項目３コード").Value, "0") Then
								.Cells(iRow, iCol).CellType = ctTxt
								.Cells(iRow, iCol).HorizontalAlignment = CellHorizontalAlignment.Left
								.Cells(iRow, iCol).VerticalAlignment = CellVerticalAlignment.Center
								.Cells(iRow, iCol).Text = MenuData5(lngCode).strMeisyou
								Exit For
							End If
						Next lngCode
					End If
				Case "自由項目４"
					If intRsw6 = 0 Then
						For lngCode = 0 To UBound(MenuData6)
							' Unlike the other lookups, this one compares the entry's lngCode with
							' the code read as a string by fncNullString.
							If MenuData6(lngCode).lngCode = fncNullString(Rs1.Fields("自由項目４コード").Value, "") Then
								.Cells(iRow, iCol).CellType = ctTxt
								.Cells(iRow, iCol).HorizontalAlignment = CellHorizontalAlignment.Left
								.Cells(iRow, iCol).VerticalAlignment = CellVerticalAlignment.Center
								.Cells(iRow, iCol).Text = MenuData6(lngCode).strMeisyou
								Exit For
							End If
						Next lngCode
					End If
				Case "食味値"
					.Cells(iRow, iCol).Text = fncNullString(Rs1.Fields("食味値").Value, "")
					
				Case "アミロース"
					.Cells(iRow, iCol).Text = fncNullString(Rs1.Fields("アミロース").Value, "")
					
				Case "タンパク質"
					.Cells(iRow, iCol).Text = fncNullString(Rs1.Fields("タンパク質").Value, "")
					
				Case "水分"
					.Cells(iRow, iCol).Text = fncNullString(Rs1.Fields("水分").Value, "")
					
				Case "脂肪酸度"
					.Cells(iRow, iCol).Text = fncNullString(Rs1.Fields("脂肪酸度").Value, "")
					
				Case "D/W/A"
					.Cells(iRow, iCol).Text = fncNullString(Rs1.Fields("DWA区分").Value, "")
					
				Case "品種純度"
					' This case reads 品種純度 from mRs6, not Rs1. Values 1, 2 and 3 pick a text built
					' from MenuData8 thresholds; for example, 2 with intHinsyu3 90 and intHinsyu2
					' 95 gives "90～95%". Any other value writes nothing, but iCol still advances.
					Select Case fncNullDataL(mRs6.Fields("品種純度").Value, "-1")	'品種純度
						Case 1
							.Cells(iRow, iCol).Text = Format(MenuData8.intHinsyu1, "0") & "%以上"
						Case 2
							.Cells(iRow, iCol).Text = Format(MenuData8.intHinsyu3, "0") & "～" & Format(MenuData8.intHinsyu2, "0") & "%"
						Case 3
							.Cells(iRow, iCol).Text = Format(MenuData8.intHinsyu4, "0") & "%以下"
					End Select
					
					'            '全粒形状（平均）
					
				Case "全粒 形状（平均）"
					' Shape cases fill four cells: length, width, thickness and whiteness. Three
					' increments happen here and the fourth is the shared one at the end. Length,
					' width and thickness use two decimals; whiteness average uses one.
					.Cells(iRow, iCol).Text = Format(fncNullDataD(Rs1.Fields(sTableName & "_長さ分布.長さ平均値").Value, "0.0"), "#0.00")
					iCol = iCol + 1
					.Cells(iRow, iCol).Text = Format(fncNullDataD(Rs1.Fields(sTableName & "_幅分布.幅平均値").Value, "0.0"), "#0.00")
					iCol = iCol + 1
					.Cells(iRow, iCol).Text = Format(fncNullDataD(Rs1.Fields(sTableName & "_厚み分布.厚み平均値").Value, "0.0"), "#0.00")
					iCol = iCol + 1
					.Cells(iRow, iCol).Text = Format(fncNullDataD(Rs1.Fields(sTableName & "_白度分布.白度平均値").Value, "0.0"), "#0.0")
					
				Case "全粒 形状（標準偏差）"
					' The standard deviation row reads the same four distribution tables but shows
					' all four values, whiteness included, with two decimals.
					.Cells(iRow, iCol).Text = Format(fncNullDataD(Rs1.Fields(sTableName & "_長さ分布.長さ標準偏差").Value, "0.0"), "#0.00")
					iCol = iCol + 1
					.Cells(iRow, iCol).Text = Format(fncNullDataD(Rs1.Fields(sTableName & "_幅分布.幅標準偏差").Value, "0.0"), "#0.00")
					iCol = iCol + 1
					.Cells(iRow, iCol).Text = Format(fncNullDataD(Rs1.Fields(sTableName & "_厚み分布.厚み標準偏差").Value, "0.0"), "#0.00")
					iCol = iCol + 1
					.Cells(iRow, iCol).Text = Format(fncNullDataD(Rs1.Fields(sTableName & "_白度分布.白度標準偏差").Value, "0.0"), "#0.00")
					
				' 整粒 and 完全粒 items both read the _整粒 distribution tables, so they produce
				' identical cells.
				Case "整粒 形状（平均）", "完全粒 形状（平均）"
					.Cells(iRow, iCol).Text = Format(fncNullDataD(Rs1.Fields(sTableName & "_整粒長さ分布.長さ平均値").Value, "0.0"), "#0.00")
					iCol = iCol + 1
					.Cells(iRow, iCol).Text = Format(fncNullDataD(Rs1.Fields(sTableName & "_整粒幅分布.幅平均値").Value, "0.0"), "#0.00")
					iCol = iCol + 1
					.Cells(iRow, iCol).Text = Format(fncNullDataD(Rs1.Fields(sTableName & "_整粒厚み分布.厚み平均値").Value, "0.0"), "#0.00")
					iCol = iCol + 1
					.Cells(iRow, iCol).Text = Format(fncNullDataD(Rs1.Fields(sTableName & "_整粒白度分布.白度平均値").Value, "0.0"), "#0.0")
					
				Case "整粒 形状（標準偏差）", "完全粒 形状（標準偏差）"
					.Cells(iRow, iCol).Text = Format(fncNullDataD(Rs1.Fields(sTableName & "_整粒長さ分布.長さ標準偏差").Value, "0.0"), "#0.00")
                    iCol = iCol + 1
                    .Cells(iRow, iCol).Text = Format(fncNullDataD(Rs1.Fields(sTableName & "_整粒幅分布.幅標準偏差").Value, "0.0"), "#0.00")
                    iCol = iCol + 1
					.Cells(iRow, iCol).Text = Format(fncNullDataD(Rs1.Fields(sTableName & "_整粒厚み分布.厚み標準偏差").Value, "0.0"), "#0.00")
					iCol = iCol + 1
					.Cells(iRow, iCol).Text = Format(fncNullDataD(Rs1.Fields(sTableName & "_整粒白度分布.白度標準偏差").Value, "0.0"), "#0.00")
					
				Case "測定粒数"
					' The measured grain count is shown with a thousands separator.
					.Cells(iRow, iCol).Text = Format(fncNullDataL(Rs1.Fields("測定粒数").Value, "0"), "#,##0")
					
				Case "胴割測定有無"
					.Cells(iRow, iCol).CellType = ctTxt
					.Cells(iRow, iCol).HorizontalAlignment = CellHorizontalAlignment.Left
					.Cells(iRow, iCol).VerticalAlignment = CellVerticalAlignment.Center
					'UPGRADE_WARNING: オブジェクト IIf() の新しい動作が適用されました。 詳細は、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm' をクリックしてください。
					.Cells(iRow, iCol).Text = IIf(Rs1.Fields("胴割測定有無").Value = True, "有", "無")
					
				Case "特徴量有無"
					.Cells(iRow, iCol).CellType = ctTxt
					.Cells(iRow, iCol).HorizontalAlignment = CellHorizontalAlignment.Left
					.Cells(iRow, iCol).VerticalAlignment = CellVerticalAlignment.Center
					'UPGRADE_WARNING: オブジェクト IIf() の新しい動作が適用されました。 詳細は、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm' をクリックしてください。
					.Cells(iRow, iCol).Text = IIf(Rs1.Fields("特徴量有無").Value = True, "有", "無")
					
				Case "検量線番号"
					.Cells(iRow, iCol).Text = fncNullString(Rs1.Fields("検量線番号").Value, "")
					
				Case "機体番号"
					.Cells(iRow, iCol).CellType = ctTxt
					.Cells(iRow, iCol).HorizontalAlignment = CellHorizontalAlignment.Left
					.Cells(iRow, iCol).VerticalAlignment = CellVerticalAlignment.Center
					.Cells(iRow, iCol).Text = fncNullString(Rs1.Fields("機体番号").Value, "")
					
				Case "メモ"
					.Cells(iRow, iCol).CellType = ctTxt
					.Cells(iRow, iCol).HorizontalAlignment = CellHorizontalAlignment.Left
					.Cells(iRow, iCol).VerticalAlignment = CellVerticalAlignment.Center
					.Cells(iRow, iCol).Text = fncNullString(Rs1.Fields("メモ").Value, "")
					
				Case "ソフトNo"
					.Cells(iRow, iCol).CellType = ctTxt
					.Cells(iRow, iCol).HorizontalAlignment = CellHorizontalAlignment.Left
					.Cells(iRow, iCol).VerticalAlignment = CellVerticalAlignment.Center
					.Cells(iRow, iCol).Text = fncNullString(Rs1.Fields(sTableName & "_Main.ソフトNo").Value, "")
					
				Case "総平均回数"
					.Cells(iRow, iCol).CellType = ctTxt
					.Cells(iRow, iCol).HorizontalAlignment = CellHorizontalAlignment.Left
					.Cells(iRow, iCol).VerticalAlignment = CellVerticalAlignment.Center
					' The Long returned by fncNullDataL is assigned to Text directly and converted
					' implicitly, since Option Strict is Off.
					.Cells(iRow, iCol).Text = fncNullDataL(Rs1.Fields("総平均回数").Value, "0")
					
				Case "現平均回数"
					.Cells(iRow, iCol).CellType = ctTxt
					.Cells(iRow, iCol).HorizontalAlignment = CellHorizontalAlignment.Left
					.Cells(iRow, iCol).VerticalAlignment = CellVerticalAlignment.Center
					.Cells(iRow, iCol).Text = fncNullDataL(Rs1.Fields("現平均回数").Value, "0")
					
				Case ""
					Exit Sub
				Case Else
					Exit Sub
			End Select
			
			' This single shared increment advances past the cell just written. It also gives the
			' fourth column of the shape cases and moves past lookup cells even when nothing
			' matched.
			iCol = iCol + 1
		End With
	End Sub
End Class
