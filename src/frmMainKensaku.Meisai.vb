' Writes one item of a list-sheet row on the default instance of frmMainIchiran, taking values
' from the passed recordsets according to the item name in sKoumoku. Group items loop over a name
' list stored in Hash and fill one cell per name. Every other item fills one cell, or a fixed run
' of two or four cells. iCol is passed ByRef and is left pointing past whatever was written, so
' the caller can issue the next item's call at the returned column. The code also reads form-level
' state: mUsbMode, cmdsw1, mRs6, blnKokuryuHyoujiKikaiHantei, the intRsw flags and the MenuData
' lookup arrays.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports System.Math
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

Partial Public Class frmMainKensaku
	Inherits System.Windows.Forms.Form

#Region "一覧にミニデータを表示処理"
	''' <summary>
	''' iRow and iCol give the target cell, and iCol is updated in place. Rs1 supplies most fields,
	''' Rs3 the fields qualified with the _米鑑定 suffix, and Rs2 only the moisture standard deviation.
	''' Hash must hold, under keys 0, 1000 and 1040, the name lists that the group items enumerate.
	''' A Hashtable returns Nothing for a missing key, and For Each over Nothing raises an
	''' exception, so the key a group item uses must be present before the call.
	''' </summary>
	Public Sub dspMeisai(ByRef sTableName As String, ByRef sKoumoku As String, ByRef iRow As Long, ByRef iCol As Long, ByRef Rs1 As ADODB.Recordset, ByRef Rs2 As ADODB.Recordset, ByRef Rs3 As ADODB.Recordset, ByRef Hash As Hashtable)
		'********************************************************************************
		'*  機能:一覧にミニデータを表示
		'*  戻値:なし
		'********************************************************************************
		
		Dim i As Long
		Dim sWork As String
		Dim h As Long
		Dim u As Long
		
		Dim iKeyRow As Long
		
        Dim cckf As CheckBoxCellType
		Dim cbtf As ButtonCellType
		' Each call creates one new plain text cell type, and every cell this call restyles shares
		' it. Cells that are not restyled keep whatever cell type the sheet already gives them.
		Dim comboStyle As TextCellType = New TextCellType()
		Dim mTable As String
		'-------------------------------------------
		'選別日付
		'-------------------------------------------
		Dim cSenbetubi As TextCellType
		Dim cKeisu As TextCellType
		
		' All writes go to Sheet1 of the list form's spread control, not to this form.
		With My.Forms.frmMainIchiran.vaSpread1_Sheet1

            '重量
            Select Case sKoumoku
                Case "主要分類重量比"
                    ' The per-item decimal choice applies only when the display flag is on and
                    ' 総平均回数 is exactly 3. Otherwise every ratio is shown with one decimal by the
                    ' loop in the Else branch.
                    If blnKokuryuHyoujiKikaiHantei = True And fncNullDataL(Rs1("総平均回数").Value, "0") = 3 Then
                        ' Bits of 検査機フラグ select zero decimals for particular items. Bit 4 selects
                        ' 主死米, 8 selects 主胴割粒, 16 selects 主砕粒 and 32 selects 主白未熟. For example, a
                        ' flag of 12 shows 主死米 and 主胴割粒 with no decimals and leaves the other two
                        ' with one.
                        Dim lBiko As Long = fncNullDataL(Rs1("検査機フラグ").Value, "0")
                        ' Each name in the list under key 0 is joined with 重比 to form the field
                        ' name. The name fills the next column in list order.
                        For Each sKomoku As String In Hash.Item(0)
                            If sKomoku = "主死米" Then
                                ' With the bit set, a value of 2.46 is shown as "2". Without it,
                                ' F1 gives "2.5".
                                If ((lBiko And 4) > 0) Then
                                    .Cells(iRow, iCol).Text = String.Format("{0:F0}", fncNullDataD(Rs1("主死米重比").Value, "0.0"))
                                Else
                                    .Cells(iRow, iCol).Text = String.Format("{0:F1}", fncNullDataD(Rs1("主死米重比").Value, "0.0"))
                                End If
                            ElseIf sKomoku = "主胴割粒" Then
                                If ((lBiko And 8) > 0) Then
                                    .Cells(iRow, iCol).Text = String.Format("{0:F0}", fncNullDataD(Rs1("主胴割粒重比").Value, "0.0"))
                                Else
                                    .Cells(iRow, iCol).Text = String.Format("{0:F1}", fncNullDataD(Rs1("主胴割粒重比").Value, "0.0"))
                                End If
                            ElseIf sKomoku = "主砕粒" Then
                                If ((lBiko And 16) > 0) Then
                                    .Cells(iRow, iCol).Text = String.Format("{0:F0}", fncNullDataD(Rs1("主砕粒重比").Value, "0.0"))
                                Else
                                    .Cells(iRow, iCol).Text = String.Format("{0:F1}", fncNullDataD(Rs1("主砕粒重比").Value, "0.0"))
                                End If
                            ElseIf sKomoku = "主白未熟" Then
                                If ((lBiko And 32) > 0) Then
                                    .Cells(iRow, iCol).Text = String.Format("{0:F0}", fncNullDataD(Rs1("主白未熟重比").Value, "0.0"))
                                Else
                                    .Cells(iRow, iCol).Text = String.Format("{0:F1}", fncNullDataD(Rs1("主白未熟重比").Value, "0.0"))
                                End If
                            Else
                                ' Names without a flag bit use the "#0.0" pattern, so 0.04 becomes
                                ' "0.0" and a null field becomes "0.0".
                                .Cells(iRow, iCol).Text = Format(fncNullDataD(Rs1("" & sKomoku & "重比").Value, "0.0"), "#0.0")
                            End If
                            iCol = iCol + 1
                        Next
                    Else
                        ' Same column layout as above, but every item gets one decimal regardless
                        ' of 検査機フラグ.
                        For Each sKomoku As String In Hash.Item(0)
                            .Cells(iRow, iCol).Text = Format(fncNullDataD(Rs1("" & sKomoku & "重比").Value, "0.0"), "#0.0")
                            iCol = iCol + 1
                        Next
                    End If
                    ' Group cases return here, after iCol has already moved once per written cell.
                    ' This skips the shared increment at the end of the method, which would
                    ' otherwise leave one empty column after the group.
                    Exit Sub
                Case "主要分類粒数比"
                    ' Particle-count ratios use the same names with the 粒比 suffix in place of 重比.
                    For Each sKomoku As String In Hash.Item(0)
                        .Cells(iRow, iCol).Text = Format(fncNullDataD(Rs1("" & sKomoku & "粒比").Value, "0.0"), "#0.0")
                        iCol = iCol + 1
                    Next
                    Exit Sub
                Case "主要分類粒数"
                    For Each sKomoku As String In Hash.Item(0)
                        ' Counts are read from the field named exactly by the list entry and shown
                        ' with thousands separators. For example, 12345 is shown as "12,345" and
                        ' null as "0".
                        .Cells(iRow, iCol).Text = Format(fncNullDataL(Rs1("" & sKomoku & "").Value, "0"), "#,##0")
                        iCol = iCol + 1
                    Next
                    Exit Sub
                Case "大分類重量比"
                    For Each sKomoku As String In Hash.Item(0)
                        ' 心白率 has no field of its own. It is computed from two fields instead of
                        ' being read with the 重比 suffix.
                        If sKomoku = "心白率" Then
                            If fncNullDataD(Rs1("大整粒").Value, "0.0") > 0 Then
                                ' The rate is 心白整粒 divided by 大整粒, times 100, rounded to one
                                ' decimal. For example, 30 / 120 gives 25.0, shown as "25.0".
                                ' Math.Round with a digit count rounds midpoints to even.
                                .Cells(iRow, iCol).Text = Format(System.Math.Round(((fncNullDataD(Rs1("心白整粒").Value, "0.0") / fncNullDataD(Rs1("大整粒").Value, "0.0")) * 100), 1), "#0.0")
                            Else
                                ' A zero or negative 大整粒 would make the division meaningless. The
                                ' cell then shows "0" without a decimal, unlike the computed
                                ' values.
                                .Cells(iRow, iCol).Text = "0"
                            End If
                        Else
                            .Cells(iRow, iCol).Text = Format(fncNullDataD(Rs1("" & sKomoku & "重比").Value, "0.0"), "#0.0")
                        End If
                        iCol = iCol + 1
                    Next
                    Exit Sub
                Case "大分類粒数比"
                    For Each sKomoku As String In Hash.Item(0)
                        ' 心白率 is skipped without moving iCol in the two group cases that follow.
                        ' So when the list contains it, these groups occupy one column fewer than
                        ' the weight-ratio group.
                        If sKomoku <> "心白率" Then
                            .Cells(iRow, iCol).Text = Format(fncNullDataD(Rs1("" & sKomoku & "粒比").Value, "0.0"), "#0.0")
                            iCol = iCol + 1
                        End If
                    Next
                    Exit Sub
                Case "大分類粒数"
                    For Each sKomoku As String In Hash.Item(0)
                        If sKomoku <> "心白率" Then
                            .Cells(iRow, iCol).Text = Format(fncNullDataL(Rs1("" & sKomoku & "").Value, "0"), "#,##0")
                            iCol = iCol + 1
                        End If
                    Next
                    Exit Sub
                Case "中分類重量比"
                    ' The middle-level groups enumerate the list stored under key 1000. Otherwise
                    ' they follow the same suffix and format rules as the key 0 groups.
                    For Each sKomoku As String In Hash.Item(1000)
                        .Cells(iRow, iCol).Text = Format(fncNullDataD(Rs1("" & sKomoku & "重比").Value, "0.0"), "#0.0")
                        iCol = iCol + 1
                    Next
                    Exit Sub
                Case "中分類粒数比"
                    For Each sKomoku As String In Hash.Item(1000)
                        .Cells(iRow, iCol).Text = Format(fncNullDataD(Rs1("" & sKomoku & "粒比").Value, "0.0"), "#0.0")
                        iCol = iCol + 1
                    Next
                    Exit Sub
                Case "中分類粒数"
                    For Each sKomoku As String In Hash.Item(1000)
                        .Cells(iRow, iCol).Text = Format(fncNullDataL(Rs1("" & sKomoku & "").Value, "0"), "#,##0")
                        iCol = iCol + 1
                    Next
                    Exit Sub
                Case "小分類重量比"
                    ' The small-level groups enumerate the list stored under key 1040, with the
                    ' same suffix and format rules.
                    For Each sKomoku As String In Hash.Item(1040)
                        .Cells(iRow, iCol).Text = Format(fncNullDataD(Rs1("" & sKomoku & "重比").Value, "0.0"), "#0.0")
                        iCol = iCol + 1
                    Next
                    Exit Sub
                Case "小分類粒数比"
                    For Each sKomoku As String In Hash.Item(1040)
                        .Cells(iRow, iCol).Text = Format(fncNullDataD(Rs1("" & sKomoku & "粒比").Value, "0.0"), "#0.0")
                        iCol = iCol + 1
                    Next
                    Exit Sub
                Case "小分類粒数"
                    For Each sKomoku As String In Hash.Item(1040)
                        .Cells(iRow, iCol).Text = Format(fncNullDataL(Rs1("" & sKomoku & "").Value, "0"), "#,##0")
                        iCol = iCol + 1
                    Next
                    Exit Sub
                Case "サンプルNo"
                    ' The field is addressed by its table-qualified name, built from sTableName.
                    ' For example, a table name of T gives "T_Main.サンプルNo".
                    .Cells(iRow, iCol).Text = fncNullString(Rs1(sTableName & "_Main.サンプルNo").Value, "")
                Case "穀粒判別器受付番号"
                    .Cells(iRow, iCol).Text = fncNullString(Rs1("受付番号").Value, "")
                Case "食味計受付番号"
                    .Cells(iRow, iCol).Text = fncNullString(Rs1("食味測定受付番号").Value, "")
                Case "受付コード"
                    ' Text items that are restyled get the shared plain text type, left aligned
                    ' and vertically centred. Other single-value items only set Text.
                    .Cells(iRow, iCol).CellType = comboStyle
                    .Cells(iRow, iCol).HorizontalAlignment = CellHorizontalAlignment.Left
                    .Cells(iRow, iCol).VerticalAlignment = CellVerticalAlignment.Center
                    .Cells(iRow, iCol).Text = fncNullString(Rs1("受付コード").Value, "")
                Case "穀粒判別器測定日付"
                    ' Dates are formatted as yyyy/MM/dd, and a null date leaves the cell empty.
                    .Cells(iRow, iCol).Text = fncNullDateS(Rs1("測定日付").Value, "yyyy/MM/dd", "")
                Case "食味計測定日付"
                    .Cells(iRow, iCol).Text = fncNullDateS(Rs1("食味値測定日").Value, "yyyy/MM/dd", "")
                Case "受付日付"
                    ' A value whose string form is "0:00:00" is shown as empty. IIf evaluates both
                    ' branches, so the date formatting call runs even in that case.
                    .Cells(iRow, iCol).Text = IIf(fncNullString(Rs1("受付日付").Value, "") = "0:00:00", "", fncNullDateS(Rs1("受付日付").Value, "yyyy/MM/dd", ""))
                Case "年産"
                    .Cells(iRow, iCol).Text = fncNullString(Rs1("年産").Value, "")
                Case "ロットNo"
                    .Cells(iRow, iCol).CellType = comboStyle
                    .Cells(iRow, iCol).HorizontalAlignment = CellHorizontalAlignment.Left
                    .Cells(iRow, iCol).VerticalAlignment = CellVerticalAlignment.Center
                    .Cells(iRow, iCol).Text = fncNullString(Rs1("ロットNo").Value, "")
                Case "品位"
                    ' 2015/05/13 変更 ---------------->>>>>
                    If intRsw = 0 Then
                        ' Linear search of the lookup array, where the first entry whose code
                        ' equals 品位コード supplies the display name. A null code is compared as 0.
                        ' When nothing matches, or intRsw is not 0, the cell is left untouched,
                        ' but iCol still advances at the end.
                        For h = 0 To UBound(MenuData1)
                            If MenuData1(h).lngCode = fncNullDataL(Rs1("品位コード").Value, "0") Then
                                .Cells(iRow, iCol).CellType = comboStyle
                                .Cells(iRow, iCol).HorizontalAlignment = CellHorizontalAlignment.Left
                                .Cells(iRow, iCol).VerticalAlignment = CellVerticalAlignment.Center
                                .Cells(iRow, iCol).Text = MenuData1(h).strMeisyou
                                Exit For
                            End If
                        Next h
                    End If
                    '<<<<<----------------
                Case "品種"
                    ' 2015/05/13 変更 ---------------->>>>>
                    If intRsw2 = 0 Then
                        ' Same lookup pattern for 品種コード against MenuData2, gated by intRsw2.
                        For h = 0 To UBound(MenuData2)
                            If MenuData2(h).lngCode = fncNullDataL(Rs1("品種コード").Value, "0") Then
                                .Cells(iRow, iCol).CellType = comboStyle
                                .Cells(iRow, iCol).HorizontalAlignment = CellHorizontalAlignment.Left
                                .Cells(iRow, iCol).VerticalAlignment = CellVerticalAlignment.Center
                                .Cells(iRow, iCol).Text = MenuData2(h).strMeisyou
                                Exit For
                            End If
                        Next
                    End If
                    '<<<<<----------------
                Case "自由項目日付"
                    .Cells(iRow, iCol).Text = fncNullDateS(Rs1("自由日付").Value, "yyyy/MM/dd", "")
                Case "自由小数点１"
                    .Cells(iRow, iCol).Text = fncNullString(Rs1("自由項目小数点１").Value, "")

                Case "自由小数点２"
                    .Cells(iRow, iCol).Text = fncNullString(Rs1("自由項目小数点２").Value, "")
                Case "自由項目１"

                    ' 2015/05/13 変更 ---------------->>>>>
                    If intRsw3 = 0 Then
                        ' Same lookup pattern for the first free-item code against MenuData3,
                        ' gated by intRsw3. The second and third free items repeat it with
                        ' MenuData4 and MenuData5.
                        For h = 0 To UBound(MenuData3)
                            If MenuData3(h).lngCode = fncNullDataL(Rs1("自由項目１コード").Value, "0") Then
                                .Cells(iRow, iCol).CellType = comboStyle
                                .Cells(iRow, iCol).HorizontalAlignment = CellHorizontalAlignment.Left
                                .Cells(iRow, iCol).VerticalAlignment = CellVerticalAlignment.Center
                                .Cells(iRow, iCol).Text = MenuData3(h).strMeisyou
                                Exit For
                            End If
                        Next
                    End If
                    '<<<<<----------------
                Case "自由項目２"

                    ' 2015/05/13 変更 ---------------->>>>>
                    If intRsw4 = 0 Then
                        For h = 0 To UBound(MenuData4)
                            If MenuData4(h).lngCode = fncNullDataL(Rs1("自由項目２コード").Value, "0") Then
                                .Cells(iRow, iCol).CellType = comboStyle
                                .Cells(iRow, iCol).HorizontalAlignment = CellHorizontalAlignment.Left
                                .Cells(iRow, iCol).VerticalAlignment = CellVerticalAlignment.Center
                                .Cells(iRow, iCol).Text = MenuData4(h).strMeisyou
                                Exit For
                            End If
                        Next
                    End If
                    '<<<<<----------------
                Case "自由項目３"

                    ' 2015/05/13 変更 ---------------->>>>>
                    If intRsw5 = 0 Then
                        For h = 0 To UBound(MenuData5)
                            If MenuData5(h).lngCode = fncNullDataL(Rs1("自由項目３コード").Value, "0") Then
                                .Cells(iRow, iCol).CellType = comboStyle
                                .Cells(iRow, iCol).HorizontalAlignment = CellHorizontalAlignment.Left
                                .Cells(iRow, iCol).VerticalAlignment = CellVerticalAlignment.Center
                                .Cells(iRow, iCol).Text = MenuData5(h).strMeisyou
                                Exit For
                            End If
                        Next
                    End If
                    '<<<<<----------------
                Case "自由項目４"

                    ' 2015/05/13 変更 ---------------->>>>>
                    If intRsw6 = 0 Then
                        For h = 0 To UBound(MenuData6)
                            ' Unlike the other lookups, this code is read as a string, and null
                            ' becomes an empty string rather than 0. Under Option Strict Off the
                            ' comparison with lngCode is done with late-bound conversion.
                            If MenuData6(h).lngCode = fncNullString(Rs1("自由項目４コード").Value, "") Then
                                .Cells(iRow, iCol).CellType = comboStyle
                                .Cells(iRow, iCol).HorizontalAlignment = CellHorizontalAlignment.Left
                                .Cells(iRow, iCol).VerticalAlignment = CellVerticalAlignment.Center
                                .Cells(iRow, iCol).Text = MenuData6(h).strMeisyou
                                Exit For
                            End If
                        Next
                    End If
                    '<<<<<----------------
                Case "食味値"
                    .Cells(iRow, iCol).Text = fncNullString(Rs1("食味値").Value, "")
                Case "アミロース"
                    .Cells(iRow, iCol).Text = fncNullString(Rs1("アミロース").Value, "")
                Case "タンパク質"
                    .Cells(iRow, iCol).Text = fncNullString(Rs1("タンパク質").Value, "")
                Case "水分"
                    .Cells(iRow, iCol).Text = fncNullString(Rs1("水分").Value, "")
                Case "脂肪酸度"
                    .Cells(iRow, iCol).Text = fncNullString(Rs1("脂肪酸度").Value, "")
                Case "D/W/A"
                    .Cells(iRow, iCol).Text = fncNullString(Rs1("DWA区分").Value, "")
                Case "品種純度"
                    ' The purity code comes from the form-level recordset mRs6, not from Rs1.
                    ' Codes 1 to 3 pick a text built from the MenuData8 thresholds. Any other
                    ' value, including the -1 used for null, leaves the cell untouched.
                    Select Case fncNullDataL(mRs6("品種純度").Value, "-1")
                        Case 1
                            .Cells(iRow, iCol).Text = Format(MenuData8.intHinsyu1, "0") & "%以上"
                        Case 2
                            ' For example, intHinsyu3 = 90 and intHinsyu2 = 95 produce "90～95%".
                            .Cells(iRow, iCol).Text = Format(MenuData8.intHinsyu3, "0") & "～" & Format(MenuData8.intHinsyu2, "0") & "%"
                        Case 3
                            .Cells(iRow, iCol).Text = Format(MenuData8.intHinsyu4, "0") & "%以下"
                    End Select
                Case "全粒形状(平均)"
                    ' Four adjacent cells are written in this order: mean length, width, thickness
                    ' and whiteness, each from its own distribution table. The internal increments
                    ' move iCol three times, and the shared increment at the end moves it past the
                    ' fourth cell.
                    .Cells(iRow, iCol).Text = Format(fncNullDataD(Rs1("" & sTableName & "_長さ分布.長さ平均値").Value, "0.0"), "#0.00")
                    iCol = iCol + 1
                    .Cells(iRow, iCol).Text = Format(fncNullDataD(Rs1("" & sTableName & "_幅分布.幅平均値").Value, "0.0"), "#0.00")
                    iCol = iCol + 1
                    .Cells(iRow, iCol).Text = Format(fncNullDataD(Rs1("" & sTableName & "_厚み分布.厚み平均値").Value, "0.0"), "#0.00")
                    iCol = iCol + 1
                    ' Whiteness is the only value in this run shown with one decimal. The three
                    ' size values use "#0.00".
                    .Cells(iRow, iCol).Text = Format(fncNullDataD(Rs1("" & sTableName & "_白度分布.白度平均値").Value, "0.0"), "#0.0")

                Case "全粒形状(標準偏差)"
                    ' The standard-deviation run uses the same four-column layout, but all four
                    ' values are shown with two decimals.
                    .Cells(iRow, iCol).Text = Format(fncNullDataD(Rs1("" & sTableName & "_長さ分布.長さ標準偏差").Value, "0.0"), "#0.00")
                    iCol = iCol + 1
                    .Cells(iRow, iCol).Text = Format(fncNullDataD(Rs1("" & sTableName & "_幅分布.幅標準偏差").Value, "0.0"), "#0.00")
                    iCol = iCol + 1
                    .Cells(iRow, iCol).Text = Format(fncNullDataD(Rs1("" & sTableName & "_厚み分布.厚み標準偏差").Value, "0.0"), "#0.00")
                    iCol = iCol + 1
                    .Cells(iRow, iCol).Text = Format(fncNullDataD(Rs1("" & sTableName & "_白度分布.白度標準偏差").Value, "0.0"), "#0.00")

                ' The two item names share one four-column layout, read from the 整粒 distribution
                ' tables.
                Case "整粒形状(平均)", "完全粒形状(平均)"
                    .Cells(iRow, iCol).Text = Format(fncNullDataD(Rs1("" & sTableName & "_整粒長さ分布.長さ平均値").Value, "0.0"), "#0.00")
                    iCol = iCol + 1
                    .Cells(iRow, iCol).Text = Format(fncNullDataD(Rs1("" & sTableName & "_整粒幅分布.幅平均値").Value, "0.0"), "#0.00")
                    iCol = iCol + 1
                    .Cells(iRow, iCol).Text = Format(fncNullDataD(Rs1("" & sTableName & "_整粒厚み分布.厚み平均値").Value, "0.0"), "#0.00")
                    iCol = iCol + 1
                    .Cells(iRow, iCol).Text = Format(fncNullDataD(Rs1("" & sTableName & "_整粒白度分布.白度平均値").Value, "0.0"), "#0.0")
                ' Standard deviations from the same 整粒 tables, four columns, all with two
                ' decimals.
                Case "整粒形状(標準偏差)", "完全粒形状(標準偏差)"
                    .Cells(iRow, iCol).Text = Format(fncNullDataD(Rs1("" & sTableName & "_整粒長さ分布.長さ標準偏差").Value, "0.0"), "#0.00")
                    iCol = iCol + 1
                    .Cells(iRow, iCol).Text = Format(fncNullDataD(Rs1("" & sTableName & "_整粒幅分布.幅標準偏差").Value, "0.0"), "#0.00")
                    iCol = iCol + 1
                    .Cells(iRow, iCol).Text = Format(fncNullDataD(Rs1("" & sTableName & "_整粒厚み分布.厚み標準偏差").Value, "0.0"), "#0.00")
                    iCol = iCol + 1
                    .Cells(iRow, iCol).Text = Format(fncNullDataD(Rs1("" & sTableName & "_整粒白度分布.白度標準偏差").Value, "0.0"), "#0.00")
                Case "測定粒数"
                    ' The measured grain count gets thousands separators, and null shows as "0".
                    .Cells(iRow, iCol).Text = Format(fncNullDataL(Rs1("測定粒数").Value, "0"), "#,##0")
                Case "胴割測定有無"
                    .Cells(iRow, iCol).CellType = comboStyle
                    .Cells(iRow, iCol).HorizontalAlignment = CellHorizontalAlignment.Left
                    .Cells(iRow, iCol).VerticalAlignment = CellVerticalAlignment.Center
                    ' A value of True shows 有, and any other value shows 無.
                    .Cells(iRow, iCol).Text = IIf(Rs1("胴割測定有無").Value = True, "有", "無")
                Case "特徴量有無"
                    .Cells(iRow, iCol).CellType = comboStyle
                    .Cells(iRow, iCol).HorizontalAlignment = CellHorizontalAlignment.Left
                    .Cells(iRow, iCol).VerticalAlignment = CellVerticalAlignment.Center
                    .Cells(iRow, iCol).Text = IIf(Rs1("特徴量有無").Value = True, "有", "無")
                Case "検量線番号"
                    .Cells(iRow, iCol).Text = fncNullString(Rs1("検量線番号").Value, "")
                Case "機体番号"  '###Add 2009.05.13 穀粒判別器の機体番号
                    .Cells(iRow, iCol).CellType = comboStyle
                    .Cells(iRow, iCol).HorizontalAlignment = CellHorizontalAlignment.Left
                    .Cells(iRow, iCol).VerticalAlignment = CellVerticalAlignment.Center
                    .Cells(iRow, iCol).Text = fncNullString(Rs1("機体番号").Value, "")
                Case "メモ"
                    .Cells(iRow, iCol).CellType = comboStyle
                    .Cells(iRow, iCol).HorizontalAlignment = CellHorizontalAlignment.Left
                    .Cells(iRow, iCol).VerticalAlignment = CellVerticalAlignment.Center
                    .Cells(iRow, iCol).Text = fncNullString(Rs1("メモ").Value, "")
                Case "ソフトNo"
                    .Cells(iRow, iCol).CellType = comboStyle
                    .Cells(iRow, iCol).HorizontalAlignment = CellHorizontalAlignment.Left
                    .Cells(iRow, iCol).VerticalAlignment = CellVerticalAlignment.Center
                    ' The software number is read through its table-qualified name, like the
                    ' sample number.
                    .Cells(iRow, iCol).Text = fncNullString(Rs1(sTableName & "_Main.ソフトNo").Value, "")
                Case "総平均回数"
                    .Cells(iRow, iCol).CellType = comboStyle
                    .Cells(iRow, iCol).HorizontalAlignment = CellHorizontalAlignment.Left
                    .Cells(iRow, iCol).VerticalAlignment = CellVerticalAlignment.Center
                    ' The averaging count is converted to text implicitly under Option Strict Off.
                    ' A null count shows "0".
                    .Cells(iRow, iCol).Text = fncNullDataL(Rs1("総平均回数").Value, "0")
                Case "現平均回数"
                    .Cells(iRow, iCol).CellType = comboStyle
                    .Cells(iRow, iCol).HorizontalAlignment = CellHorizontalAlignment.Left
                    .Cells(iRow, iCol).VerticalAlignment = CellVerticalAlignment.Center
                    .Cells(iRow, iCol).Text = fncNullDataL(Rs1("現平均回数").Value, "0")
                Case "穀粒判別器機体番号" '###Add 2009.05.13 穀粒判別器の機体番号を追加
                    .Cells(iRow, iCol).CellType = comboStyle
                    .Cells(iRow, iCol).HorizontalAlignment = CellHorizontalAlignment.Left
                    .Cells(iRow, iCol).VerticalAlignment = CellVerticalAlignment.Center
                    ' This reads the same 機体番号 field as the item above, but calls ToString on the
                    ' raw value instead of going through fncNullString.
                    .Cells(iRow, iCol).Text = Rs1("機体番号").Value.ToString()
                Case "米鑑定ユニット受付番号"

                    ' Every rice-appraisal-unit item is shown only in KANTEI_UNIT mode. In any
                    ' other mode the method returns with iCol unchanged, so no column is consumed
                    ' for the item.
                    If mUsbMode <> USB_MODE.KANTEI_UNIT Then
                        Exit Sub
                    End If
                    .Cells(iRow, iCol).CellType = comboStyle
                    .Cells(iRow, iCol).HorizontalAlignment = CellHorizontalAlignment.Left
                    .Cells(iRow, iCol).VerticalAlignment = CellVerticalAlignment.Center
                    ' Unit fields come from Rs3 and are addressed with the _米鑑定 table suffix built
                    ' from sTableName.
                    .Cells(iRow, iCol).Text = fncNullString(Rs3.Fields(sTableName & "_米鑑定.受付番号").Value, "")
                Case "米鑑定ユニット測定日付"

                    If mUsbMode <> USB_MODE.KANTEI_UNIT Then
                        Exit Sub
                    End If
                    .Cells(iRow, iCol).Text = fncNullDateS(Rs3.Fields(sTableName & "_米鑑定.測定日付").Value, "yyyy/MM/dd", "")
                Case "容積重"
                    If mUsbMode <> USB_MODE.KANTEI_UNIT Then
                        Exit Sub
                    End If
                    ' 容積重 and the unit's moisture value are read from Rs3 by their bare field
                    ' names, without the table suffix.
                    .Cells(iRow, iCol).Text = Format(fncNullDataD(Rs3.Fields("容積重").Value, "0.0"), "#0.0")
                Case "水分(米鑑定)"

                    If mUsbMode <> USB_MODE.KANTEI_UNIT Then
                        Exit Sub
                    End If
                    .Cells(iRow, iCol).Text = Format(fncNullDataD(Rs3.Fields("水分").Value, "0.0"), "#0.0")
                Case "着色粒"

                    If mUsbMode <> USB_MODE.KANTEI_UNIT Then
                        Exit Sub
                    End If
                    ' Each rice-appraisal percentage from here down to 異種異物 follows the same
                    ' pattern. It is gated on the unit mode, read from Rs3 with the table suffix,
                    ' and shown with one decimal, where null gives "0.0".
                    .Cells(iRow, iCol).Text = Format(fncNullDataD(Rs3.Fields(sTableName & "_米鑑定.着色粒").Value, "0.0"), "#0.0")
                Case "死米"

                    If mUsbMode <> USB_MODE.KANTEI_UNIT Then
                        Exit Sub
                    End If
                    .Cells(iRow, iCol).Text = Format(fncNullDataD(Rs3.Fields(sTableName & "_米鑑定.死米").Value, "0.0"), "#0.0")
                Case "胴割粒"

                    If mUsbMode <> USB_MODE.KANTEI_UNIT Then
                        Exit Sub
                    End If
                    .Cells(iRow, iCol).Text = Format(fncNullDataD(Rs3.Fields(sTableName & "_米鑑定.胴割粒").Value, "0.0"), "#0.0")
                Case "砕粒"

                    If mUsbMode <> USB_MODE.KANTEI_UNIT Then
                        Exit Sub
                    End If
                    .Cells(iRow, iCol).Text = Format(fncNullDataD(Rs3.Fields(sTableName & "_米鑑定.砕粒").Value, "0.0"), "#0.0")
                Case "白未熟粒"

                    If mUsbMode <> USB_MODE.KANTEI_UNIT Then
                        Exit Sub
                    End If
                    .Cells(iRow, iCol).Text = Format(fncNullDataD(Rs3.Fields(sTableName & "_米鑑定.白未熟粒").Value, "0.0"), "#0.0")
                Case "完全粒"

                    If mUsbMode <> USB_MODE.KANTEI_UNIT Then
                        Exit Sub
                    End If
                    .Cells(iRow, iCol).Text = Format(fncNullDataD(Rs3.Fields(sTableName & "_米鑑定.完全粒").Value, "0.0"), "#0.0")
                Case "被害粒"

                    If mUsbMode <> USB_MODE.KANTEI_UNIT Then
                        Exit Sub
                    End If
                    .Cells(iRow, iCol).Text = Format(fncNullDataD(Rs3.Fields(sTableName & "_米鑑定.被害粒").Value, "0.0"), "#0.0")
                Case "粉状質粒"

                    If mUsbMode <> USB_MODE.KANTEI_UNIT Then
                        Exit Sub
                    End If
                    .Cells(iRow, iCol).Text = Format(fncNullDataD(Rs3.Fields(sTableName & "_米鑑定.粉状質粒").Value, "0.0"), "#0.0")
                Case "異種異物"

                    If mUsbMode <> USB_MODE.KANTEI_UNIT Then
                        Exit Sub
                    End If
                    .Cells(iRow, iCol).Text = Format(fncNullDataD(Rs3.Fields(sTableName & "_米鑑定.異種異物").Value, "0.0"), "#0.0")
                Case "水分標準偏差(米鑑定)"
                    If mUsbMode <> USB_MODE.KANTEI_UNIT Then
                        Exit Sub
                    End If
                    ' This item reads Rs2, not Rs3, and shows the moisture standard deviation with
                    ' two decimals.
                    .Cells(iRow, iCol).Text = Format(fncNullDataD(Rs2.Fields("水分標準偏差").Value, "0.0"), "#0.00")
                Case "米鑑定ユニット機体番号"
                    If mUsbMode <> USB_MODE.KANTEI_UNIT Then
                        Exit Sub
                    End If
                    .Cells(iRow, iCol).CellType = comboStyle
                    .Cells(iRow, iCol).HorizontalAlignment = CellHorizontalAlignment.Left
                    .Cells(iRow, iCol).VerticalAlignment = CellVerticalAlignment.Center
                    .Cells(iRow, iCol).Text = fncNullString(Rs3.Fields(sTableName & "_米鑑定.機体番号").Value, "")

                Case "米鑑定ユニット精度確認日"
                    If mUsbMode <> USB_MODE.KANTEI_UNIT Then
                        Exit Sub
                    End If

                    ' The accuracy-check date is formatted as yyyy/MM/dd, and null leaves the cell
                    ' empty.
                    .Cells(iRow, iCol).Text = fncNullDateS(Rs3.Fields(sTableName & "_米鑑定.精度確認日").Value, "yyyy/MM/dd", "")

                Case "米鑑定ユニットUUID"
                    If mUsbMode <> USB_MODE.KANTEI_UNIT Then
                        Exit Sub
                    End If
                    .Cells(iRow, iCol).CellType = comboStyle
                    .Cells(iRow, iCol).HorizontalAlignment = CellHorizontalAlignment.Left
                    .Cells(iRow, iCol).VerticalAlignment = CellVerticalAlignment.Center

                    ' Hyphens are stripped, so a 36-character hyphenated UUID is shown as 32
                    ' characters. This matches the length of the value built for the
                    ' grain-discriminator UUID.
                    .Cells(iRow, iCol).Text = fncNullString(Rs3.Fields("UUID").Value, "").Replace("-", "")

                Case "穀粒判別器精度確認日"
                    .Cells(iRow, iCol).Text = fncNullDateS(Rs1("精度確認日").Value, "yyyy/MM/dd", "")

                Case "メーカー"
                    ' This item has no mode gate. The cmdsw1 value alone decides the source: at 2
                    ' or more the maker is read from Rs1, and otherwise from Rs3.
                    If cmdsw1 >= 2 Then  '精度不良
                        .Cells(iRow, iCol).CellType = comboStyle
                        .Cells(iRow, iCol).HorizontalAlignment = CellHorizontalAlignment.Left
                        .Cells(iRow, iCol).VerticalAlignment = CellVerticalAlignment.Center
                        .Cells(iRow, iCol).Text = fncNullString(Rs1("メーカー").Value, "")
                    Else
                        .Cells(iRow, iCol).CellType = comboStyle
                        .Cells(iRow, iCol).HorizontalAlignment = CellHorizontalAlignment.Left
                        .Cells(iRow, iCol).VerticalAlignment = CellVerticalAlignment.Center
                        .Cells(iRow, iCol).Text = fncNullString(Rs3.Fields("メーカー").Value, "")
                    End If

                ' Gated on the unit mode like the other Rs3 items, and read with the table suffix.
                Case "米鑑定ユニット型式"
                    If mUsbMode <> USB_MODE.KANTEI_UNIT Then
                        Exit Sub
                    End If
                    .Cells(iRow, iCol).CellType = comboStyle
                    .Cells(iRow, iCol).HorizontalAlignment = CellHorizontalAlignment.Left
                    .Cells(iRow, iCol).VerticalAlignment = CellVerticalAlignment.Center
                    .Cells(iRow, iCol).Text = fncNullString(Rs3.Fields(sTableName & "_米鑑定.型式").Value, "")

                Case "穀粒判別器型式"
                    ' The model, accuracy-check date and UUID of the grain discriminator all come
                    ' from Rs1, so they are shown in every mode.
                    .Cells(iRow, iCol).Text = fncNullString(Rs1("型式").Value, "")

                Case "穀粒判別器UUID"
                    .Cells(iRow, iCol).CellType = comboStyle
                    .Cells(iRow, iCol).HorizontalAlignment = CellHorizontalAlignment.Left
                    .Cells(iRow, iCol).VerticalAlignment = CellVerticalAlignment.Center

                    ' The result is built from three parts. First come nine zeros. Next is the
                    ' machine number, left-padded with zeros to 9 digits. Last is the yyMMddHHmmss
                    ' measurement date, left-padded to 14 characters. The total is 32 characters,
                    ' the same length as a UUID with its hyphens removed. For example, machine 123
                    ' gives "000000000" + "000000123" + "00" followed by the 12 date digits. A
                    ' missing date gives 14 zeros.
                    .Cells(iRow, iCol).Text = "000000000" +
                    Strings.Right("000000000" + fncNullDataL(Rs1("機体番号").Value, "0").ToString, 9) +
                    Strings.Right("00000000000000" + fncNullDateS(Rs1("測定日付").Value, "yyMMddHHmmss", ""), 14)

                Case "目視判定"
                    If mUsbMode <> USB_MODE.KANTEI_UNIT Then
                        Exit Sub
                    End If

                    .Cells(iRow, iCol).CellType = comboStyle
                    .Cells(iRow, iCol).HorizontalAlignment = CellHorizontalAlignment.Left
                    .Cells(iRow, iCol).VerticalAlignment = CellVerticalAlignment.Center
                    ' Code "1" is shown as 基準値以下 and "2" as 基準値超過. Any other value, null included,
                    ' leaves the cell text unchanged.
                    Select Case Rs3.Fields("異種穀粒").Value
                        Case "1"
                            .Cells(iRow, iCol).Text = "基準値以下"
                        Case "2"
                            .Cells(iRow, iCol).Text = "基準値超過"
                    End Select
                    ' 目視判定 fills two adjacent cells: foreign grains first, then foreign matter.
                    ' After this increment the shared one at the end moves iCol past the second
                    ' cell.
                    iCol = iCol + 1

                    .Cells(iRow, iCol).CellType = comboStyle
                    .Cells(iRow, iCol).HorizontalAlignment = CellHorizontalAlignment.Left
                    .Cells(iRow, iCol).VerticalAlignment = CellVerticalAlignment.Center
                    ' The foreign-matter code uses the same "1"/"2" mapping as the cell before it.
                    Select Case Rs3.Fields("異物").Value
                        Case "1"
                            .Cells(iRow, iCol).Text = "基準値以下"
                        Case "2"
                            .Cells(iRow, iCol).Text = "基準値超過"
                    End Select
                ' An empty item name returns without writing anything or moving iCol.
                Case ""
                    Exit Sub
                Case Else
                    ' Unknown item names are only logged to the console. No cell is written and
                    ' iCol stays where it was.
                    Console.WriteLine(sKoumoku & " なし")
                    Exit Sub
            End Select
            ' Single-value and fixed-run cases arrive here and advance past their last written
            ' cell. Group cases and mode-gated exits return earlier and never reach this line.
            iCol = iCol + 1
		End With
	End Sub
#End Region
	
End Class
