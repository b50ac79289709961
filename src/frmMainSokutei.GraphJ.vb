' Builds four bar charts from two recordsets of binned counts and fills text boxes with their mean
' and standard deviation values. It also refills six selection combo boxes from menu arrays. For
' each chart, dspGraphJ lines the stored bins up with a fixed display start value, reads counts
' from fields named by a prefix plus a bin number, and passes the array to DrawBarChart. dspGraphJ
' closes both recordsets, so each call needs freshly opened ones. dspMaster depends on
' module-level switches, menu arrays and stored codes already being loaded.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model

Partial Public Class frmMainSokutei
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Row 0 of Dt holds the bar counts and row 1 each bar's x value. Dt(2, 0) is a flag passed to
	''' DrawBarChart: 0 for the first chart, 1 for the fourth, and the ReDim default of 0 for the
	''' other two.
	''' </summary>
	Sub dspGraphJ(ByRef RS1 As ADODB.Recordset, ByRef RS2 As ADODB.Recordset)
		Dim Dt(,) As Double
		Dim X1 As Decimal
		Dim DtCount As Integer
		Dim p As Integer
		Dim sindex As Decimal
		Dim strDt1 As String
		Dim x As Short
		x = 0
		' Each chart's axis begins at a fixed value, not at the stored start point, so the stored
		' bins are shifted to match it.
		sindex = 4.3
		' A zero width or zero count falls back to a default, which also keeps the later division
		' from dividing by zero.
		If RS1.Fields("長さ幅").Value = 0 Then
			X1 = 0.1
		Else
			X1 = RS1.Fields("長さ幅").Value
		End If

		If RS1.Fields("長さ個数").Value = 0 Then
			DtCount = 31
		Else
			DtCount = RS1.Fields("長さ個数").Value
		End If

		ReDim Dt(2, DtCount)
		Dt(2, 0) = 0
		' x is the stored bin index that lands at sindex, rounded because it is assigned to a
		' Short. For example, a start of 4.0 with width 0.1 gives x = 3, so the first bar reads
		' 長さ4 at 4.3. A start of 4.5 gives x = -2, so the first two bars are zero.
		x = (sindex - RS1.Fields("長さ開始点").Value) / X1

		For p = 0 To DtCount - 1
			' Bars that fall before the first stored bin or after the last one are drawn as zero
			' instead of reading a field name outside the stored range.
			If x < 0 Then
				Dt(0, p) = 0
			ElseIf 0 <= x And x <= DtCount - 1 Then
				strDt1 = "長さ" & CStr(x + 1)
				Dt(0, p) = RS1.Fields(strDt1).Value
			ElseIf DtCount - 1 < x Then
				Dt(0, p) = 0
			End If
			Dt(1, p) = sindex + p * X1
			x = x + 1
		Next
		DrawBarChart(VSDraw1, Dt, 0)

		sindex = 2.5
		If RS1.Fields("幅幅").Value = 0 Then
			X1 = 0.1
		Else
			X1 = RS1.Fields("幅幅").Value
		End If

		If RS1.Fields("幅個数").Value = 0 Then
			DtCount = 21
		Else
			DtCount = RS1.Fields("幅個数").Value
		End If

		' ReDim without Preserve zeroes the whole array again, including the Dt(2, 0) flag.
		ReDim Dt(2, DtCount)

		x = (sindex - RS1.Fields("幅開始点").Value) / X1

		For p = 0 To DtCount - 1
			If x < 0 Then
				Dt(0, p) = 0
			ElseIf 0 <= x And x <= DtCount - 1 Then
				strDt1 = "幅" & CStr(x + 1)
				Dt(0, p) = RS1.Fields(strDt1).Value
			ElseIf DtCount - 1 < x Then
				Dt(0, p) = 0
			End If
			Dt(1, p) = sindex + p * X1
			x = x + 1
		Next p
		DrawBarChart(VSDraw2, Dt, 0)

		sindex = 1.5
		If RS2.Fields("厚み幅").Value = 0 Then
			X1 = 0.1
		Else
			X1 = RS2.Fields("厚み幅").Value
		End If

		If RS2.Fields("厚み個数").Value = 0 Then
			DtCount = 13
		Else
			DtCount = RS2.Fields("厚み個数").Value
		End If

		ReDim Dt(2, DtCount)

		x = (sindex - RS2.Fields("厚み開始点").Value) / X1

		For p = 0 To DtCount - 1
			If x < 0 Then
				Dt(0, p) = 0
			ElseIf 0 <= x And x <= DtCount - 1 Then
				strDt1 = "厚み" & CStr(x + 1)
				Dt(0, p) = RS2.Fields(strDt1).Value
			ElseIf DtCount - 1 < x Then
				Dt(0, p) = 0
			End If
			Dt(1, p) = sindex + p * X1
			x = x + 1
		Next
		DrawBarChart(VSDraw3, Dt, 0)

		' This chart steps in whole units, with a default width of 1 and 54 bars starting at 10.
		sindex = 10
		If RS2.Fields("白度幅").Value = 0 Then
			X1 = 1
		Else
			X1 = RS2.Fields("白度幅").Value
		End If
		If RS2.Fields("白度個数").Value = 0 Then
			DtCount = 54
		Else
			DtCount = RS2.Fields("白度個数").Value
		End If

		ReDim Dt(2, DtCount)
		Dt(2, 0) = 1
		x = (sindex - RS2.Fields("白度開始点").Value) / X1

		For p = 0 To DtCount - 1
			If x < 0 Then
				Dt(0, p) = 0
			ElseIf 0 <= x And x <= DtCount - 1 Then
				strDt1 = "白度" & CStr(x + 1)
				Dt(0, p) = RS2.Fields(strDt1).Value
			ElseIf DtCount - 1 < x Then
				Dt(0, p) = 0
			End If
			Dt(1, p) = sindex + p * X1
			x = x + 1
		Next
		DrawBarChart(VSDraw4, Dt, 0)

		' Means are shown with thousands separators and two decimals, except 白度平均値, which has one
		' decimal. Standard deviations always have two decimals.
		txtN1_1.Text = Format(RS1.Fields("長さ平均値").Value, "#,##0.00")
		txtN1_2.Text = Format(RS1.Fields("長さ標準偏差").Value, "#0.00")
		txtH1_1.Text = Format(RS1.Fields("幅平均値").Value, "#,##0.00")
		txtH1_2.Text = Format(RS1.Fields("幅標準偏差").Value, "#0.00")
		txtA1_1.Text = Format(RS2.Fields("厚み平均値").Value, "#,##0.00")
		txtA1_2.Text = Format(RS2.Fields("厚み標準偏差").Value, "#0.00")
		txtW1_1.Text = Format(RS2.Fields("白度平均値").Value, "#,##0.0")
		txtW1_2.Text = Format(RS2.Fields("白度標準偏差").Value, "#0.00")

		' After this point the caller cannot read either recordset again.
		RS1.Close()
		RS2.Close()

	End Sub

	Sub dspMaster()
		Dim i As Long

		'部品の準備
		cmbHini.Items.Clear()
		cmbHini.Text = ""
		' If the switch is nonzero, the combo is left empty and unselected.
		If intRsw = 0 Then
			For i = 0 To UBound(MenuData1)
				' Only entries flagged as in use are added, so combo positions differ from array
				' positions. That is why the selection uses Items.Count - 1 right after the add.
				' If several entries match the stored code, the last one stays selected; if none
				' match, nothing is selected.
				If MenuData1(i).blnsiyou = True Then
					cmbHini.Items.Add(MenuData1(i).strMeisyou)
					If MenuData1(i).lngCode = lngHini2 Then
						cmbHini.SelectedIndex = cmbHini.Items.Count - 1
					End If
				End If
			Next
		End If

		cmbHinsyu_0.Items.Clear()
		cmbHinsyu_0.Text = ""
		If intRsw2 = 0 Then
			For i = 0 To UBound(MenuData2)
				If MenuData2(i).blnsiyou = True Then
					cmbHinsyu_0.Items.Add(MenuData2(i).strMeisyou)
					If MenuData2(i).lngCode = lngHinsyu2 Then
						cmbHinsyu_0.SelectedIndex = cmbHinsyu_0.Items.Count - 1
					End If
				End If
			Next i
		End If

		cmbKoumoku1_0.Items.Clear()
		cmbKoumoku1_0.Text = ""
		If intRsw3 = 0 Then
			For i = 0 To UBound(MenuData3)
				If MenuData3(i).blnsiyou = True Then
					cmbKoumoku1_0.Items.Add(MenuData3(i).strMeisyou)
					If MenuData3(i).lngCode = lngJiyuucode21 Then
						cmbKoumoku1_0.SelectedIndex = cmbKoumoku1_0.Items.Count - 1
					End If
				End If
			Next i
		End If

		cmbKoumoku2_0.Items.Clear()
		cmbKoumoku2_0.Text = ""
		If intRsw4 = 0 Then
			For i = 0 To UBound(MenuData4)
				If MenuData4(i).blnsiyou = True Then
					cmbKoumoku2_0.Items.Add(MenuData4(i).strMeisyou)
					If MenuData4(i).lngCode = lngJiyuucode22 Then
						cmbKoumoku2_0.SelectedIndex = cmbKoumoku2_0.Items.Count - 1
					End If
				End If
			Next i
		End If

		cmbKoumoku3_0.Items.Clear()
		cmbKoumoku3_0.Text = ""
		If intRsw5 = 0 Then
			For i = 0 To UBound(MenuData5)
				If MenuData5(i).blnsiyou = True Then
					cmbKoumoku3_0.Items.Add(MenuData5(i).strMeisyou)
					If MenuData5(i).lngCode = lngJiyuucode23 Then
						cmbKoumoku3_0.SelectedIndex = cmbKoumoku3_0.Items.Count - 1
					End If
				End If
			Next i
		End If

		cmbKoumoku4_0.Items.Clear()
		cmbKoumoku4_0.Text = ""
		' The secondary combo is cleared and hidden on every call, whatever intRsw6 holds.
		cmbKoumoku4_2_0.Text = ""
		cmbKoumoku4_2_0.Visible = False
		If intRsw6 = 0 Then
			For i = 0 To UBound(MenuData6)
				If MenuData6(i).blnsiyou = True Then
					cmbKoumoku4_0.Items.Add(MenuData6(i).strMeisyou)
					' The numeric code is compared with strJiyuucode24 through implicit
					' conversion, which Option Strict Off permits.
					If MenuData6(i).lngCode = strJiyuucode24 Then
						cmbKoumoku4_0.SelectedIndex = cmbKoumoku4_0.Items.Count - 1
					End If
				End If
			Next i
		End If
	End Sub

End Class
