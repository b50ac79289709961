' Fills the form's four distribution bar charts and its mean and standard-deviation boxes from two
' open ADODB recordsets, and refills six selection combo boxes from the MenuData arrays. Each
' chart section reads a bin width, a bin count and a start point from a recordset. It then builds
' a three-row Double array, with bar values in row 0 and x positions in row 1, and passes it to
' DrawBarChart with one VSDraw control. 長さ and 幅 come from RS1, 厚み and 白度 from RS2, and both
' recordsets are closed at the end. dspGraphJ repeats dspGraphB step for step.
Imports VB = Microsoft.VisualBasic

Imports GrapeCity.Win.Editors.Fields
Imports GrapeCity.Win.Editors

Partial Public Class frmS001
    Inherits System.Windows.Forms.Form

#Region "データグラフ表示(バー・荷姿)"
    ''' <summary>
    ''' RS1 must expose the 長さ and 幅 columns and RS2 the 厚み and 白度 columns, each positioned on the
    ''' row to chart, because every value is read from the current record.
    ''' </summary>
    Public Sub dspGraphB(ByRef RS1 As ADODB.Recordset, ByRef RS2 As ADODB.Recordset)

        ''//■データグラフ表示(バーチャート)

        Dim GrX(,) As Double = Nothing
        ' SetX is the fixed x value of the first bar; each chart sets its own value (4.3, 2.5, 1.5
        ' and 10).
        Dim SetX As Decimal
        Dim GrY As Integer
        ' cnt is the zero-based recordset bin shown at bar i; being Short, the Decimal quotient
        ' assigned to it is rounded to a whole number.
        Dim cnt As Short = 0
        Dim a$
        Dim StepX As Decimal

        '//■表示準備

        '//■ VSChart1 長さ
        SetX = 4.3

        ' A stored width of 0 falls back to a step of 0.1, and a stored count of 0 falls back to
        ' 31 bars.
        If RS1.Fields("長さ幅").Value = 0 Then
            StepX = 0.1
        Else
            StepX = RS1.Fields("長さ幅").Value
        End If

        If RS1.Fields("長さ個数").Value = 0 Then
            GrY = 31
        Else
            GrY = RS1.Fields("長さ個数").Value
        End If
        ' Array bounds are inclusive, so GrX has 3 rows and GrY+1 columns; the loop fills columns
        ' 0 to GrY-1 and the last column stays 0.
        ReDim GrX(2, GrY)
        ' Row 2, column 0 is a per-chart setting passed to DrawBarChart. It is 0 here and, through
        ' the fresh ReDim, also 0 for 幅 and 厚み, but 1 for 白度.
        GrX(2, 0) = 0

        ReDim GrX(2, GrY)
        GrX(2, 0) = 0

        ''//■データグラフ表示
        cnt = (SetX - RS1.Fields("長さ開始点").Value) / StepX

        ' cnt aligns the fixed axis with the stored bins. With 長さ開始点 4.0 and width 0.1, cnt starts
        ' at (4.3-4.0)/0.1 = 3, so bar 0 shows field 長さ4. With a start of 4.5, cnt starts at -2
        ' and the first two bars are 0.
        For i As Integer = 0 To GrY - 1
            ' Bars whose cnt falls before the first stored bin or after bin GrY get 0 and read no
            ' field.
            If cnt < 0 Then
                GrX(0, i) = 0

            ElseIf 0 <= cnt And cnt <= GrY - 1 Then
                ' Field names are the prefix plus a 1-based number, so cnt 0 reads 長さ1 and cnt
                ' GrY-1 reads the last bin.
                a = "長さ" & cnt + 1
                GrX(0, i) = RS1.Fields(a).Value

            ElseIf GrY - 1 < cnt Then
                GrX(0, i) = 0
            End If
            ' Row 1 holds the x position of bar i, independent of where the stored bins start;
            ' with step 0.1, bar 10 sits at 4.3+1.0 = 5.3.
            GrX(1, i) = SetX + i * StepX
            ' cnt advances together with i, so consecutive bars read consecutive fields.
            cnt += 1
        Next

        ''//■グラフ表示
        DrawBarChart(VSDraw1, GrX)

        '//■ VSChart2 幅
        SetX = 2.5

        ' Width follows the same scheme with its own fallbacks: step 0.1 and 21 bars from 2.5.
        If RS1.Fields("幅幅").Value = 0 Then
            StepX = 0.1
        Else
            StepX = RS1.Fields("幅幅").Value
        End If

        If RS1.Fields("幅個数").Value = 0 Then
            GrY = 21
        Else
            GrY = RS1.Fields("幅個数").Value
        End If
        ReDim GrX(2, GrY)

        ''//■データグラフ表示
        cnt = (SetX - RS1.Fields("幅開始点").Value) / StepX

        ' The bar count GrY is used both as the loop length and as the upper limit for field
        ' numbers, so bars and stored bins share one count.
        For i As Integer = 0 To GrY - 1
            If cnt < 0 Then
                GrX(0, i) = 0

            ElseIf 0 <= cnt And cnt <= GrY - 1 Then
                a = "幅" & cnt + 1
                GrX(0, i) = RS1.Fields(a).Value

            ElseIf GrY - 1 < cnt Then
                GrX(0, i) = 0
            End If
            GrX(1, i) = SetX + i * StepX
            cnt += 1
        Next

        ''//■グラフ表示
        DrawBarChart(VSDraw2, GrX)

        '//■ VSChart3 厚み
        SetX = 1.5

        ' Thickness reads RS2 instead of RS1 and falls back to step 0.1 and 13 bars from 1.5.
        If RS2.Fields("厚み幅").Value = 0 Then
            StepX = 0.1
        Else
            StepX = RS2.Fields("厚み幅").Value
        End If

        If RS2.Fields("厚み個数").Value = 0 Then
            GrY = 13
        Else
            GrY = RS2.Fields("厚み個数").Value
        End If
        ReDim GrX(2, GrY)

        ''//■データグラフ表示
        cnt = (SetX - RS2.Fields("厚み開始点").Value) / StepX

        For i As Integer = 0 To GrY - 1
            If cnt < 0 Then
                GrX(0, i) = 0

            ElseIf 0 <= cnt And cnt <= GrY - 1 Then
                a = "厚み" & cnt + 1
                GrX(0, i) = RS2.Fields(a).Value

            ElseIf GrY - 1 < cnt Then
                GrX(0, i) = 0
            End If
            GrX(1, i) = SetX + i * StepX
            cnt += 1
        Next

        ''//■グラフ表示
        DrawBarChart(VSDraw3, GrX)

        ''//■ VSChart4 白度
        SetX = 10

        ' Whiteness uses a coarser fallback step of 1 and 54 bars from 10, so the default bars sit
        ' at 10, 11, up to 63.
        If RS2.Fields("白度幅").Value = 0 Then
            StepX = 1
        Else
            StepX = RS2.Fields("白度幅").Value
        End If

        If RS2.Fields("白度個数").Value = 0 Then
            GrY = 54
        Else
            GrY = RS2.Fields("白度個数").Value
        End If
        ReDim GrX(2, GrY)
        GrX(2, 0) = 1

        ''//■データグラフ表示
        cnt = (SetX - RS2.Fields("白度開始点").Value) / StepX

        For i As Integer = 0 To GrY - 1
            If cnt < 0 Then
                GrX(0, i) = 0

            ElseIf 0 <= cnt And cnt <= GrY - 1 Then
                a = "白度" & cnt + 1
                GrX(0, i) = RS2.Fields(a).Value

            ElseIf GrY - 1 < cnt Then
                GrX(0, i) = 0
            End If
            GrX(1, i) = SetX + i * StepX
            cnt += 1
        Next

        ''//■グラフ表示
        DrawBarChart(VSDraw4, GrX)

        '//■基本統計量表示(長さ幅厚み白度)
        txtN1_1.Text = Format(RS1.Fields("長さ平均値").Value, "#,##0.00")
        ' Each mean uses a grouping pattern with two decimals and each deviation uses #0.00, so a
        ' deviation of 0.456 shows as 0.46; the 白度 mean keeps only one decimal.
        txtN1_2.Text = Format(RS1.Fields("長さ標準偏差").Value, "#0.00")
        txtH1_1.Text = Format(RS1.Fields("幅平均値").Value, "#,##0.00")
        txtH1_2.Text = Format(RS1.Fields("幅標準偏差").Value, "#0.00")
        txtA1_1.Text = Format(RS2.Fields("厚み平均値").Value, "#,##0.00")
        txtA1_2.Text = Format(RS2.Fields("厚み標準偏差").Value, "#0.00")
        txtW1_1.Text = Format(RS2.Fields("白度平均値").Value, "#,##0.0")
        txtW1_2.Text = Format(RS2.Fields("白度標準偏差").Value, "#0.00")

        ' Both recordsets are closed here, after every field has been read, so the caller cannot
        ' read them again after drawing.
        RS1.Close()
        RS2.Close()

    End Sub

    ''' <summary>
    ''' データグラフ表示（日次）
    ''' </summary>
    Public Sub dspGraphJ(ByRef RS1 As ADODB.Recordset, ByRef RS2 As ADODB.Recordset)

        ''//■データグラフ表示(バーチャート)

        Dim GrX(,) As Double = Nothing
        Dim SetX As Decimal
        Dim GrY As Integer
        Dim cnt As Short = 0
        Dim a$
        Dim StepX As Decimal

        '//■表示準備

        '//■ VSChart1 長さ
        SetX = 4.3

        ' Uses the same defaults, field names and x origins as dspGraphB, so a change to one
        ' chart's range has to be made in both methods to keep the displays alike.
        If RS1.Fields("長さ幅").Value = 0 Then
            StepX = 0.1
        Else
            StepX = RS1.Fields("長さ幅").Value
        End If

        If RS1.Fields("長さ個数").Value = 0 Then
            GrY = 31
        Else
            GrY = RS1.Fields("長さ個数").Value
        End If
        ReDim GrX(2, GrY)
        GrX(2, 0) = 0

        ''//■データグラフ表示
        cnt = (SetX - RS1.Fields("長さ開始点").Value) / StepX

        For i As Integer = 0 To GrY - 1
            If cnt < 0 Then
                GrX(0, i) = 0

            ElseIf 0 <= cnt And cnt <= GrY - 1 Then
                a = "長さ" & cnt + 1
                GrX(0, i) = RS1.Fields(a).Value

            ElseIf GrY - 1 < cnt Then
                GrX(0, i) = 0
            End If
            GrX(1, i) = SetX + i * StepX
            cnt += 1
        Next

        ''//■グラフ表示
        DrawBarChart(VSDraw1, GrX)

        '//■ VSChart2 幅
        SetX = 2.5

        If RS1.Fields("幅幅").Value = 0 Then
            StepX = 0.1
        Else
            StepX = RS1.Fields("幅幅").Value
        End If

        If RS1.Fields("幅個数").Value = 0 Then
            GrY = 21
        Else
            GrY = RS1.Fields("幅個数").Value
        End If
        ReDim GrX(2, GrY)

        ''//■データグラフ表示
        cnt = (SetX - RS1.Fields("幅開始点").Value) / StepX

        For i As Integer = 0 To GrY - 1
            If cnt < 0 Then
                GrX(0, i) = 0

            ElseIf 0 <= cnt And cnt <= GrY - 1 Then
                a = "幅" & cnt + 1
                GrX(0, i) = RS1.Fields(a).Value

            ElseIf GrY - 1 < cnt Then
                GrX(0, i) = 0
            End If
            GrX(1, i) = SetX + i * StepX
            cnt += 1
        Next

        ''//■グラフ表示
        DrawBarChart(VSDraw2, GrX)

        '//■ VSChart3 厚み
        SetX = 1.5

        If RS2.Fields("厚み幅").Value = 0 Then
            StepX = 0.1
        Else
            StepX = RS2.Fields("厚み幅").Value
        End If

        If RS2.Fields("厚み個数").Value = 0 Then
            GrY = 13
        Else
            GrY = RS2.Fields("厚み個数").Value
        End If
        ReDim GrX(2, GrY)

        ''//■データグラフ表示
        cnt = (SetX - RS2.Fields("厚み開始点").Value) / StepX

        For i As Integer = 0 To GrY - 1
            If cnt < 0 Then
                GrX(0, i) = 0

            ElseIf 0 <= cnt And cnt <= GrY - 1 Then
                a = "厚み" & cnt + 1
                GrX(0, i) = RS2.Fields(a).Value

            ElseIf GrY - 1 < cnt Then
                GrX(0, i) = 0
            End If
            GrX(1, i) = SetX + i * StepX
            cnt += 1
        Next

        ''//■グラフ表示
        DrawBarChart(VSDraw3, GrX)

        ''//■ VSChart4 白度
        SetX = 10

        If RS2.Fields("白度幅").Value = 0 Then
            StepX = 1
        Else
            StepX = RS2.Fields("白度幅").Value
        End If

        If RS2.Fields("白度個数").Value = 0 Then
            GrY = 54
        Else
            GrY = RS2.Fields("白度個数").Value
        End If
        ReDim GrX(2, GrY)
        ' As in dspGraphB, only the 白度 chart sets the row-2 value to 1.
        GrX(2, 0) = 1

        ''//■データグラフ表示
        cnt = (SetX - RS2.Fields("白度開始点").Value) / StepX

        For i As Integer = 0 To GrY - 1
            If cnt < 0 Then
                GrX(0, i) = 0

            ElseIf 0 <= cnt And cnt <= GrY - 1 Then
                a = "白度" & cnt + 1
                GrX(0, i) = RS2.Fields(a).Value

            ElseIf GrY - 1 < cnt Then
                GrX(0, i) = 0
            End If
            GrX(1, i) = SetX + i * StepX
            cnt += 1
        Next

        ''//■グラフ表示
        DrawBarChart(VSDraw4, GrX)

        '//■基本統計量表示(長さ幅厚み白度)
        txtN1_1.Text = Format(RS1.Fields("長さ平均値").Value, "#,##0.00")
        txtN1_2.Text = Format(RS1.Fields("長さ標準偏差").Value, "#0.00")
        txtH1_1.Text = Format(RS1.Fields("幅平均値").Value, "#,##0.00")
        txtH1_2.Text = Format(RS1.Fields("幅標準偏差").Value, "#0.00")
        txtA1_1.Text = Format(RS2.Fields("厚み平均値").Value, "#,##0.00")
        txtA1_2.Text = Format(RS2.Fields("厚み標準偏差").Value, "#0.00")
        txtW1_1.Text = Format(RS2.Fields("白度平均値").Value, "#,##0.0")
        txtW1_2.Text = Format(RS2.Fields("白度標準偏差").Value, "#0.00")

        ' The recordsets are closed here too, so this method also consumes what it is given.
        RS1.Close()
        RS2.Close()

    End Sub
#End Region

#Region "マスターデータ表示"
    ''' <summary>
    ''' Rebuilds six combo boxes from MenuData1 through MenuData6, each only when its own intRsw
    ''' switch is 0; for any other value the box is left cleared and empty. Clearing first keeps
    ''' repeated calls from duplicating items.
    ''' </summary>
    Public Sub dspMaster()

        Dim intCnt As Long
        Dim intCntMAX As Long

        ''//品位
        cmbHini.Items.Clear()
        cmbHini.Text = ""
        If intRsw = 0 Then
            ' UBound returns the last index, so the loop covers the whole array from index 0.
            intCntMAX = UBound(MenuData1)
            For intCnt = 0 To intCntMAX
                ' Only entries with blnsiyou set are listed, so a list position can differ from
                ' the array index; the selection is therefore taken from Items.Count - 1 just
                ' after the matching entry is added.
                If MenuData1(intCnt).blnsiyou Then
                    cmbHini.Items.Add(MenuData1(intCnt).strMeisyou)
                    ' If several listed entries share the stored code, the last one stays
                    ' selected; if none matches, nothing is selected and the box keeps the empty
                    ' text set above.
                    If MenuData1(intCnt).lngCode = lngHini2 Then
                        cmbHini.SelectedIndex = cmbHini.Items.Count - 1
                    End If
                End If
            Next
        End If

        ''//品名
        cmbHinsyu_0.Items.Clear()
        cmbHinsyu_0.Text = ""
        ' Each later block follows the same pattern with its own switch, array and stored code,
        ' such as lngHinsyu2 here.
        If intRsw2 = 0 Then
            intCntMAX = UBound(MenuData2)
            For intCnt = 0 To intCntMAX
                If MenuData2(intCnt).blnsiyou Then
                    cmbHinsyu_0.Items.Add(MenuData2(intCnt).strMeisyou)
                    If MenuData2(intCnt).lngCode = lngHinsyu2 Then
                        cmbHinsyu_0.SelectedIndex = cmbHinsyu_0.Items.Count - 1
                    End If
                End If
            Next
        End If

        ''//水分区分
        cmbKoumoku1_0.Items.Clear()
        cmbKoumoku1_0.Text = ""
        If intRsw3 = 0 Then
            intCntMAX = UBound(MenuData3)
            For intCnt = 0 To intCntMAX
                If MenuData3(intCnt).blnsiyou Then
                    cmbKoumoku1_0.Items.Add(MenuData3(intCnt).strMeisyou)
                    If MenuData3(intCnt).lngCode = lngJiyuucode21 Then
                        cmbKoumoku1_0.SelectedIndex = cmbKoumoku1_0.Items.Count - 1
                    End If
                End If
            Next
        End If

        ''//品種状態
        cmbKoumoku2_0.Items.Clear()
        cmbKoumoku2_0.Text = ""
        If intRsw4 = 0 Then
            intCntMAX = UBound(MenuData4)
            For intCnt = 0 To intCntMAX
                If MenuData4(intCnt).blnsiyou Then
                    cmbKoumoku2_0.Items.Add(MenuData4(intCnt).strMeisyou)
                    If MenuData4(intCnt).lngCode = lngJiyuucode22 Then
                        cmbKoumoku2_0.SelectedIndex = cmbKoumoku2_0.Items.Count - 1
                    End If
                End If
            Next
        End If

        ''//目付
        cmbKoumoku3_0.Items.Clear()
        cmbKoumoku3_0.Text = ""
        If intRsw5 = 0 Then
            intCntMAX = UBound(MenuData5)
            For intCnt = 0 To intCntMAX
                If MenuData5(intCnt).blnsiyou Then
                    cmbKoumoku3_0.Items.Add(MenuData5(intCnt).strMeisyou)
                    If MenuData5(intCnt).lngCode = lngJiyuucode23 Then
                        cmbKoumoku3_0.SelectedIndex = cmbKoumoku3_0.Items.Count - 1
                    End If
                End If
            Next
        End If

        ''//紐ひも区分
        cmbKoumoku4_0.Items.Clear()
        cmbKoumoku4_0.Text = ""
        ' The secondary box is cleared and hidden on every call, before the main list is rebuilt.
        cmbKoumoku4_2_0.Text = ""
        cmbKoumoku4_2_0.Visible = False
        If intRsw6 = 0 Then
            intCntMAX = UBound(MenuData6)
            For intCnt = 0 To intCntMAX
                If MenuData6(intCnt).blnsiyou Then
                    cmbKoumoku4_0.Items.Add(MenuData6(intCnt).strMeisyou)
                    If MenuData6(intCnt).lngCode = strJiyuucode24 Then
                        cmbKoumoku4_0.SelectedIndex = cmbKoumoku4_0.Items.Count - 1
                    End If
                End If
            Next
        End If

    End Sub
#End Region

End Class
