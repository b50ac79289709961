Option Strict Off
Option Explicit On

Imports ADODB
Imports System.Drawing.Printing

Partial Public Class frmTanpyouPring2
    Inherits System.Windows.Forms.Form
    '新しいグラフ
    Private Sub InsatuGraph2(ByRef e As System.Drawing.Printing.PrintPageEventArgs, ByRef RS1 As Recordset, ByRef RS2 As Recordset, ByRef RS3 As Recordset, ByVal bSeiryu As Boolean)

        ' These five arrays are built the same way below, one per chart, and each is passed whole
        ' to DrawBarChart2: grfs for length, then width, thickness, whiteness and moisture.
        Dim grfs(,) As Double
        Dim grfsHaba(,) As Double
        Dim grfsAtsumi(,) As Double
        Dim grfsHakudo(,) As Double
        Dim grfsSuibun(,) As Double
        Dim fontGraphNormal As Font
        ' stepV and Base are Decimal, so Base + intI * stepV adds exact tenths. For example 3.5 +
        ' 30 * 0.1 is exactly 6.5, and only the stored result becomes a Double.
        Dim stepV As Decimal '目盛ステップ区分
        Dim intI As Integer
        Dim Base As Decimal '目盛基準値
        ' tCount sets both the array width and the loop length for the chart being built. It is
        ' set again for each chart in turn.
        Dim tCount As Integer 'ステップの表記個数
        Dim strTmp As String
        ' Seg starts at each chart's offset and goes up by one per bar, so it names the stored
        ' field that feeds the current bar.
        Dim Seg As Short = 0 'グラフセグメント番号
        Dim Pen As System.Drawing.Pen
        Dim strNagasa() As String
        Dim strHaba() As String
        Dim strSuibun() As String
        ' KeikoName is the prefix placed before most chart titles.
        Dim KeikoName As String
        Dim g As Graphics

        ' Everything drawn here goes to the page being printed. Coordinates use e.Graphics's
        ' current page unit.
        g = e.Graphics

        ' PenStyle is used only for the outer frame at the end.
        PenStyle.Width = 0.1

        '長さ粒数分布グラフデータの作成
        If cmdsw1 < 3 Then

            ' cmdsw1 values 1 and 2 use the same base in every chart, so only 0 gives a different
            ' scale. The whole block runs only when cmdsw1 is below 3.
            If cmdsw1 = 0 Then
                Base = 3.5
            ElseIf cmdsw1 = 1 Then
                Base = 4.3
            Else
                Base = 4.3
            End If

            ' A zero bin width falls back to 0.1. This also keeps the Seg division below from
            ' dividing by zero.
            If RS1.Fields("長さ幅").Value = 0 Then
                stepV = 0.1
            Else
                stepV = RS1.Fields("長さ幅").Value
            End If

            ' A zero stored count falls back to the default bar count for this chart.
            If RS1.Fields("長さ個数").Value = 0 Then
                tCount = 31
            Else
                tCount = RS1.Fields("長さ個数").Value
            End If

            ' ReDim takes upper bounds, so each row has tCount + 1 columns and the loop leaves the
            ' last one at 0.
            ReDim grfs(2, tCount)

            ' Only column 0 of row 2 is set. It is 0 for length, width and thickness and 1 for
            ' whiteness and moisture, and the whole array goes to DrawBarChart2.
            grfs(2, 0) = 0
            ' Seg is the offset, in steps, from the recordset's first stored bin to this chart's
            ' fixed base, and CShort rounds it to the nearest whole step. Example: base 3.5, start
            ' 3.0, step 0.1 gives Seg 5, so the first bar reads field 長さ6. A start of 4.0 gives
            ' Seg -5, so the first five bars are zero.
            Seg = CShort((Base - RS1.Fields("長さ開始点").Value) / stepV)
            ' Each pass takes one of three cases from Seg: before the stored range, inside it, or
            ' past its end.
            For intI = 0 To tCount - 1
                ' A negative Seg means this bar lies below the recordset's first stored bin, so it
                ' has no data and shows 0.
                If Seg < 0 Then
                    grfs(0, intI) = 0
                ElseIf (0 <= Seg) And (Seg <= tCount - 1) Then
                    ' Field names are 1-based. Seg is checked against the displayed count tCount,
                    ' so the recordset must hold fields up to 長さ{tCount}.
                    strTmp = "長さ" & CStr(Seg + 1)
                    grfs(0, intI) = RS1.Fields(strTmp).Value
                ElseIf (tCount - 1) < Seg Then
                    ' Past the end, for example Seg 31 with tCount 31, no field exists for the
                    ' bar, so it also shows 0.
                    grfs(0, intI) = 0
                End If
                ' Row 1 holds the axis value of each bar. With the defaults it runs 3.5, 3.6 ...
                ' 6.5 over 31 bars.
                grfs(1, intI) = Base + (intI * stepV)
                ' Seg moves in step with intI, so the field number is intI plus the starting
                ' offset plus one.
                Seg = Seg + 1
            Next intI

            '幅データグラフデータの作成
            If cmdsw1 = 0 Then
                ' Width, thickness, whiteness and moisture repeat the length steps, each with its
                ' own base, fallback step and fallback count. Only the field prefix and the
                ' recordset change.
                Base = 2.2
            ElseIf cmdsw1 = 1 Then
                Base = 2.5
            Else
                Base = 2.5
            End If

            ' Width fields come from RS1, like length. Thickness and whiteness read RS2, and
            ' moisture reads RS3.
            If RS1.Fields("幅幅").Value = 0 Then
                stepV = 0.1
            Else
                stepV = RS1.Fields("幅幅").Value
            End If

            If RS1.Fields("幅個数").Value = 0 Then
                ' With the default 21 bars and step 0.1, the width axis runs 2.2 to 4.2 when
                ' cmdsw1 is 0, and 2.5 to 4.5 otherwise.
                tCount = 21
            Else
                tCount = RS1.Fields("幅個数").Value
            End If

            ReDim grfsHaba(2, tCount)

            grfsHaba(2, 0) = 0
            Seg = CShort((Base - RS1.Fields("幅開始点").Value) / stepV)
            For intI = 0 To tCount - 1
                If Seg < 0 Then
                    grfsHaba(0, intI) = 0
                ElseIf (0 <= Seg) And (Seg <= tCount - 1) Then
                    strTmp = "幅" & CStr(Seg + 1)
                    grfsHaba(0, intI) = RS1.Fields(strTmp).Value
                ElseIf (tCount - 1) < Seg Then
                    grfsHaba(0, intI) = 0
                End If
                grfsHaba(1, intI) = Base + (intI * stepV)
                Seg = Seg + 1
            Next intI

            '厚みデータグラフデータの作成
            If cmdsw1 = 0 Then
                ' Thickness bases: with the default 13 bars and step 0.1, the axis runs 1.4 to 2.6
                ' when cmdsw1 is 0, and 1.5 to 2.7 otherwise.
                Base = 1.4
            ElseIf cmdsw1 = 1 Then
                Base = 1.5
            Else
                Base = 1.5
            End If

            If RS2.Fields("厚み幅").Value = 0 Then
                stepV = 0.1
            Else
                stepV = RS2.Fields("厚み幅").Value
            End If

            If RS2.Fields("厚み個数").Value = 0 Then
                tCount = 13
            Else
                tCount = RS2.Fields("厚み個数").Value
            End If

            ReDim grfsAtsumi(2, tCount)

            grfsAtsumi(2, 0) = 0
            Seg = CShort((Base - RS2.Fields("厚み開始点").Value) / stepV)
            For intI = 0 To tCount - 1
                If Seg < 0 Then
                    grfsAtsumi(0, intI) = 0
                ElseIf (0 <= Seg) And (Seg <= tCount - 1) Then
                    strTmp = "厚み" & CStr(Seg + 1)
                    grfsAtsumi(0, intI) = RS2.Fields(strTmp).Value
                ElseIf (tCount - 1) < Seg Then
                    grfsAtsumi(0, intI) = 0
                End If
                grfsAtsumi(1, intI) = Base + (intI * stepV)
                Seg = Seg + 1
            Next intI

            '白度データグラフデータの作成
            If cmdsw1 = 0 Then
                ' Whiteness falls back to a step of 1, not 0.1. Its base is 20 when cmdsw1 is 0
                ' and 10 otherwise.
                Base = 20
            ElseIf cmdsw1 = 1 Then
                Base = 10
            Else
                Base = 10
            End If

            If RS2.Fields("白度幅").Value = 0 Then
                stepV = 1
            Else
                stepV = RS2.Fields("白度幅").Value
            End If

            If RS2.Fields("白度個数").Value = 0 Then
                tCount = 54
            Else
                tCount = RS2.Fields("白度個数").Value
            End If

            ReDim grfsHakudo(2, tCount)

            grfsHakudo(2, 0) = 1
            ' Example: base 10, start 0 and step 1 give Seg 10, so the first bar reads field 白度11.
            Seg = CShort((Base - RS2.Fields("白度開始点").Value) / stepV)
            For intI = 0 To tCount - 1
                If Seg < 0 Then
                    grfsHakudo(0, intI) = 0
                ElseIf (0 <= Seg) And (Seg <= tCount - 1) Then
                    strTmp = "白度" & CStr(Seg + 1)
                    grfsHakudo(0, intI) = RS2.Fields(strTmp).Value
                ElseIf (tCount - 1) < Seg Then
                    grfsHakudo(0, intI) = 0
                End If
                ' With the defaults, whiteness bars run 20, 21 ... 73 over 54 bars.
                grfsHakudo(1, intI) = Base + (intI * stepV)
                Seg = Seg + 1
            Next intI

            '水分データグラフデータの作成

            If frmMainSokutei.dic分類("使用ユニット種別") = "1" _
                And (cmdsw1 < 2) Then
                ' The moisture chart is built only when the main form's 使用ユニット種別 is "1" and cmdsw1
                ' is below 2. Its base is 10 for both cmdsw1 values.
                Base = 10
                If RS3.Fields("水分幅").Value = 0 Then
                    stepV = 1
                Else
                    stepV = RS3.Fields("水分幅").Value
                End If

                If RS3.Fields("水分個数").Value = 0 Then
                    tCount = 54
                Else
                    tCount = RS3.Fields("水分個数").Value
                End If

                ReDim grfsSuibun(2, tCount)

                grfsSuibun(2, 0) = 1
                Seg = CShort((Base - RS3.Fields("水分開始点").Value) / stepV)
                For intI = 0 To tCount - 1
                    If Seg < 0 Then
                        grfsSuibun(0, intI) = 0
                    ElseIf (0 <= Seg) And (Seg <= tCount - 1) Then
                        strTmp = "水分" & CStr(Seg + 1)
                        grfsSuibun(0, intI) = RS3.Fields(strTmp).Value
                    ElseIf (tCount - 1) < Seg Then
                        grfsSuibun(0, intI) = 0
                    End If
                    grfsSuibun(1, intI) = Base + (intI * stepV)
                    Seg = Seg + 1
                Next intI
            Else
                ' Here the ReDim leaves all three elements at 0, so element (2, 0) is 0, not the 1
                ' set when the moisture data is built.
                ReDim grfsSuibun(2, 0)
            End If

            ' The value boxes use their own 0.2 pen, which is disposed once they are drawn.
            ' PenStyle keeps the 0.1 width for the outer frame.
            Pen = New System.Drawing.Pen(System.Drawing.Color.Black)
            Pen.Width = 0.2
            ' The boxes at x 131 and 163 frame the left mean and deviation values, and those at
            ' 227 and 259 frame the right ones. Their positions must stay in step with the
            ' DrawString coordinates below.
            g.DrawRectangle(Pen, 131, 114.8F, 15, 3.5F) '4-1 平均値
            ' Each box is 15 wide and 3.5 tall, so the top row spans y 114.8 to 118.3 and the
            ' bottom row spans 155.8 to 159.3.
            g.DrawRectangle(Pen, 163, 114.8F, 15, 3.5F)
            g.DrawRectangle(Pen, 131, 155.8F, 15, 3.5F) '4-2
            g.DrawRectangle(Pen, 163, 155.8F, 15, 3.5F)
            g.DrawRectangle(Pen, 227, 114.8F, 15, 3.5F) '4-3 平均値
            g.DrawRectangle(Pen, 259, 114.8F, 15, 3.5F)
            g.DrawRectangle(Pen, 227, 155.8F, 15, 3.5F) '4-4
            g.DrawRectangle(Pen, 259, 155.8F, 15, 3.5F)
            Pen.Dispose()

            KeikoName = ""
            ' 完全粒 appears only with bSeiryu and cmdsw1 = 0. Without bSeiryu the label is 全粒.
            If bSeiryu Then
                If cmdsw1 = 0 Then
                    KeikoName = "完全粒"
                Else
                    KeikoName = "整粒"
                End If
            Else
                KeikoName = "全粒"
            End If

            '4-1～4-2
            ReDim strNagasa(3) '平均値
            ReDim strHaba(3) '標準偏差
            ReDim strSuibun(3) 'グラフ名

            ' Any mode other than KANTEI_UNIT prints length, width, thickness and whiteness.
            ' Moisture can appear only in KANTEI_UNIT mode with KomeKanteiHyouji_Suibun on.
            If mUsbMode <> USB_MODE.KANTEI_UNIT Then
                ' Example formats: a mean of 1234.5 prints as 1,234.50, and a deviation of 0.456
                ' prints as 0.46.
                strNagasa(0) = Format(RS1.Fields("長さ平均値").Value, "#,##0.00")
                strHaba(0) = Format(RS1.Fields("長さ標準偏差").Value, "#0.00")

                strNagasa(2) = Format(RS1.Fields("幅平均値").Value, "#,##0.00")
                strHaba(2) = Format(RS1.Fields("幅標準偏差").Value, "#0.00")

                strNagasa(1) = Format(RS2.Fields("厚み平均値").Value, "#,##0.00")
                strHaba(1) = Format(RS2.Fields("厚み標準偏差").Value, "#0.00")

                ' Whiteness and moisture means show one decimal, the other means two. Standard
                ' deviations always show two.
                strNagasa(3) = Format(RS2.Fields("白度平均値").Value, "#,##0.0")
                strHaba(3) = Format(RS2.Fields("白度標準偏差").Value, "#0.00")

                strSuibun(0) = KeikoName & " 長さ分布"
                strSuibun(1) = KeikoName & " 幅分布"
                strSuibun(2) = KeikoName & " 厚み分布"
                strSuibun(3) = KeikoName & " 白度分布"

                ' The four calls follow the title order: top-left, top-right, bottom-left,
                ' bottom-right. The last argument is 0 in every call here.
                DrawBarChart2(e, 247, 415, grfs, 0)
                DrawBarChart2(e, 522, 415, grfsHaba, 0)
                DrawBarChart2(e, 247, 530, grfsAtsumi, 0)
                DrawBarChart2(e, 522, 530, grfsHakudo, 0)
            Else
                ' With the moisture display off, this branch prints exactly what the non-unit
                ' branch prints.
                If Not KomeKanteiHyouji_Suibun Then
                    strNagasa(0) = Format(RS1.Fields("長さ平均値").Value, "#,##0.00")
                    strHaba(0) = Format(RS1.Fields("長さ標準偏差").Value, "#0.00")

                    strNagasa(2) = Format(RS1.Fields("幅平均値").Value, "#,##0.00")
                    strHaba(2) = Format(RS1.Fields("幅標準偏差").Value, "#0.00")

                    strNagasa(1) = Format(RS2.Fields("厚み平均値").Value, "#,##0.00")
                    strHaba(1) = Format(RS2.Fields("厚み標準偏差").Value, "#0.00")

                    strNagasa(3) = Format(RS2.Fields("白度平均値").Value, "#,##0.0")
                    strHaba(3) = Format(RS2.Fields("白度標準偏差").Value, "#0.00")

                    strSuibun(0) = KeikoName & " 長さ分布"
                    strSuibun(1) = KeikoName & " 幅分布"
                    strSuibun(2) = KeikoName & " 厚み分布"
                    strSuibun(3) = KeikoName & " 白度分布"

                    DrawBarChart2(e, 247, 415, grfs, 0)
                    DrawBarChart2(e, 522, 415, grfsHaba, 0)
                    DrawBarChart2(e, 247, 530, grfsAtsumi, 0)
                    DrawBarChart2(e, 522, 530, grfsHakudo, 0)
                Else
                    ' When moisture is shown, the first chart whose print flag is off, checked in
                    ' the order length, width, thickness, whiteness, drops out. The rest move
                    ' forward and moisture takes the bottom-right slot. If every flag is on, no
                    ' branch runs, no chart is drawn and every label slot stays Nothing.
                    If Not KomeKanteiPrint_Nagasa Then

                        ' With length dropped, width takes the top-left slot, thickness the
                        ' top-right, whiteness the bottom-left and moisture the bottom-right. Each
                        ' value index follows the slot order of the means.
                        strNagasa(0) = Format(RS1.Fields("幅平均値").Value, "#,##0.00")
                        strHaba(0) = Format(RS1.Fields("幅標準偏差").Value, "#0.00")

                        strNagasa(2) = Format(RS2.Fields("厚み平均値").Value, "#,##0.00")
                        strHaba(2) = Format(RS2.Fields("厚み標準偏差").Value, "#0.00")

                        strNagasa(1) = Format(RS2.Fields("白度平均値").Value, "#,##0.0")
                        strHaba(1) = Format(RS2.Fields("白度標準偏差").Value, "#0.00")

                        ' The moisture mean comes from RS3 and, like whiteness, shows one decimal.
                        strNagasa(3) = Format(RS3.Fields("水分平均値").Value, "#,##0.0")
                        strHaba(3) = Format(RS3.Fields("水分標準偏差").Value, "#0.00")

                        strSuibun(0) = KeikoName & " 幅分布"
                        strSuibun(1) = KeikoName & " 厚み分布"
                        strSuibun(2) = KeikoName & " 白度分布"
                        ' The moisture title is always 全粒, whatever bSeiryu says.
                        strSuibun(3) = "全粒 水分分布"

                        ' This chart order matches the titles just set, so each chart's title and
                        ' values share its place.
                        DrawBarChart2(e, 247, 415, grfsHaba, 0)
                        DrawBarChart2(e, 522, 415, grfsAtsumi, 0)
                        DrawBarChart2(e, 247, 530, grfsHakudo, 0)
                        DrawBarChart2(e, 522, 530, grfsSuibun, 0)
                    ElseIf Not KomeKanteiPrint_Haba Then

                        ' With width dropped, length stays top-left, thickness moves to top-right
                        ' and whiteness to bottom-left.
                        strNagasa(0) = Format(RS1.Fields("長さ平均値").Value, "#,##0.00")
                        strHaba(0) = Format(RS1.Fields("長さ標準偏差").Value, "#0.00")

                        strNagasa(2) = Format(RS2.Fields("厚み平均値").Value, "#,##0.00")
                        strHaba(2) = Format(RS2.Fields("厚み標準偏差").Value, "#0.00")

                        strNagasa(1) = Format(RS2.Fields("白度平均値").Value, "#,##0.0")
                        strHaba(1) = Format(RS2.Fields("白度標準偏差").Value, "#0.00")

                        strNagasa(3) = Format(RS3.Fields("水分平均値").Value, "#,##0.0")
                        strHaba(3) = Format(RS3.Fields("水分標準偏差").Value, "#0.00")

                        strSuibun(0) = KeikoName & " 長さ分布"
                        strSuibun(1) = KeikoName & " 厚み分布"
                        strSuibun(2) = KeikoName & " 白度分布"
                        strSuibun(3) = "全粒 水分分布"

                        DrawBarChart2(e, 247, 415, grfs, 0)
                        DrawBarChart2(e, 522, 415, grfsAtsumi, 0)
                        DrawBarChart2(e, 247, 530, grfsHakudo, 0)
                        DrawBarChart2(e, 522, 530, grfsSuibun, 0)
                    ElseIf Not KomeKanteiPrint_Atsumi Then
                        ' With thickness dropped, length and width keep their places, whiteness
                        ' moves to bottom-left and moisture fills bottom-right.
                        strNagasa(0) = Format(RS1.Fields("長さ平均値").Value, "#,##0.00")
                        strHaba(0) = Format(RS1.Fields("長さ標準偏差").Value, "#0.00")

                        strNagasa(2) = Format(RS1.Fields("幅平均値").Value, "#,##0.00")
                        strHaba(2) = Format(RS1.Fields("幅標準偏差").Value, "#0.00")

                        strNagasa(1) = Format(RS2.Fields("白度平均値").Value, "#,##0.0")
                        strHaba(1) = Format(RS2.Fields("白度標準偏差").Value, "#0.00")

                        strNagasa(3) = Format(RS3.Fields("水分平均値").Value, "#,##0.0")
                        strHaba(3) = Format(RS3.Fields("水分標準偏差").Value, "#0.00")

                        strSuibun(0) = KeikoName & " 長さ分布"
                        strSuibun(1) = KeikoName & " 幅分布"
                        strSuibun(2) = KeikoName & " 白度分布"
                        strSuibun(3) = "全粒 水分分布"

                        DrawBarChart2(e, 247, 415, grfs, 0)
                        DrawBarChart2(e, 522, 415, grfsHaba, 0)
                        DrawBarChart2(e, 247, 530, grfsHakudo, 0)
                        DrawBarChart2(e, 522, 530, grfsSuibun, 0)

                    ElseIf Not KomeKanteiPrint_Hakudo Then

                        ' With whiteness dropped, the first three charts keep their default places
                        ' and moisture replaces whiteness at bottom-right.
                        strNagasa(0) = Format(RS1.Fields("長さ平均値").Value, "#,##0.00")
                        strHaba(0) = Format(RS1.Fields("長さ標準偏差").Value, "#0.00")

                        strNagasa(2) = Format(RS1.Fields("幅平均値").Value, "#,##0.00")
                        strHaba(2) = Format(RS1.Fields("幅標準偏差").Value, "#0.00")

                        strNagasa(1) = Format(RS2.Fields("厚み平均値").Value, "#,##0.00")
                        strHaba(1) = Format(RS2.Fields("厚み標準偏差").Value, "#0.00")

                        strNagasa(3) = Format(RS3.Fields("水分平均値").Value, "#,##0.0")
                        strHaba(3) = Format(RS3.Fields("水分標準偏差").Value, "#0.00")

                        strSuibun(0) = KeikoName & " 長さ分布"
                        strSuibun(1) = KeikoName & " 幅分布"
                        strSuibun(2) = KeikoName & " 厚み分布"
                        strSuibun(3) = "全粒 水分分布"

                        DrawBarChart2(e, 247, 415, grfs, 0)
                        DrawBarChart2(e, 522, 415, grfsHaba, 0)
                        DrawBarChart2(e, 247, 530, grfsAtsumi, 0)
                        DrawBarChart2(e, 522, 530, grfsSuibun, 0)
                    ElseIf Not KomeKanteiPrint_Suibun Then
                        ' With the moisture print flag off, the default four-chart layout prints
                        ' even though moisture display is on. grfsSuibun is not used here.
                        strNagasa(0) = Format(RS1.Fields("長さ平均値").Value, "#,##0.00")
                        strHaba(0) = Format(RS1.Fields("長さ標準偏差").Value, "#0.00")

                        strNagasa(2) = Format(RS1.Fields("幅平均値").Value, "#,##0.00")
                        strHaba(2) = Format(RS1.Fields("幅標準偏差").Value, "#0.00")

                        strNagasa(1) = Format(RS2.Fields("厚み平均値").Value, "#,##0.00")
                        strHaba(1) = Format(RS2.Fields("厚み標準偏差").Value, "#0.00")

                        strNagasa(3) = Format(RS2.Fields("白度平均値").Value, "#,##0.0")
                        strHaba(3) = Format(RS2.Fields("白度標準偏差").Value, "#0.00")

                        strSuibun(0) = KeikoName & " 長さ分布"
                        strSuibun(1) = KeikoName & " 幅分布"
                        strSuibun(2) = KeikoName & " 厚み分布"
                        strSuibun(3) = KeikoName & " 白度分布"

                        DrawBarChart2(e, 247, 415, grfs, 0)
                        DrawBarChart2(e, 522, 415, grfsHaba, 0)
                        DrawBarChart2(e, 247, 530, grfsAtsumi, 0)
                        DrawBarChart2(e, 522, 530, grfsHakudo, 0)
                    End If
                End If
            End If

            'グラフ注意書き
            fontGraphNormal = New Font("MS ゴシック", 10, FontStyle.Regular, GraphicsUnit.Point)
            ' Align is shared with the form. After this method it is left set to Far, and Hidari2
            ' sets it back to Near before it draws.
            Align.Alignment = StringAlignment.Near
            g.DrawString(strSuibun(0), fontGraphNormal, Brushes.Black, 85, 114.5, Align)
            g.DrawString(strSuibun(1), fontGraphNormal, Brushes.Black, 182, 114.5, Align)
            g.DrawString(strSuibun(2), fontGraphNormal, Brushes.Black, 85, 155, Align)
            g.DrawString(strSuibun(3), fontGraphNormal, Brushes.Black, 182, 155, Align)
            fontGraphNormal.Dispose()
            ' The 8-point font serves both the column labels and the values below, and it is
            ' disposed after the last value.
            fontGraphNormal = New Font("MS ゴシック", 8, FontStyle.Regular, GraphicsUnit.Point)
            g.DrawString("平均値", fontGraphNormal, Brushes.Black, 120, 115, Align)
            ' 148 + 1.5 = 149.5 places the deviation label between the left boxes, which end at
            ' 146 and start again at 163.
            g.DrawString("標準偏差", fontGraphNormal, Brushes.Black, 148 + 1.5, 115, Align)
            g.DrawString("平均値", fontGraphNormal, Brushes.Black, 120, 156, Align)
            g.DrawString("標準偏差", fontGraphNormal, Brushes.Black, 148 + 1.5, 156, Align)
            g.DrawString("平均値", fontGraphNormal, Brushes.Black, 216, 115, Align)
            ' On the right, 244 + 1 = 245 falls between the boxes that end at 242 and start at
            ' 259.
            g.DrawString("標準偏差", fontGraphNormal, Brushes.Black, 244 + 1, 115, Align)
            g.DrawString("平均値", fontGraphNormal, Brushes.Black, 216, 156, Align)
            g.DrawString("標準偏差", fontGraphNormal, Brushes.Black, 244 + 1, 156, Align)
            ' Values are right-aligned, so their x is the right edge of the text.
            Align.Alignment = StringAlignment.Far
            ' Right-aligned at 130 + 15 = 145, the text ends 1 unit inside the box that spans 131
            ' to 146.
            g.DrawString(strNagasa(0), fontGraphNormal, Brushes.Black, 130 + 15, 114.8, Align)
            ' 162 + 15 = 177 right-aligns the deviation 1 unit inside the box that spans 163 to
            ' 178.
            g.DrawString(strHaba(0), fontGraphNormal, Brushes.Black, 162 + 15, 114.8, Align)
            ' Bottom-row values sit at y 156, slightly below the box top at 155.8, while top-row
            ' values start level with their box top at 114.8.
            g.DrawString(strNagasa(1), fontGraphNormal, Brushes.Black, 130 + 15, 156, Align)
            g.DrawString(strHaba(1), fontGraphNormal, Brushes.Black, 162 + 15, 156, Align)

            ' 225 + 15.5 = 240.5 ends 1.5 units inside the box that spans 227 to 242.
            g.DrawString(strNagasa(2), fontGraphNormal, Brushes.Black, 225 + 15.5, 114.8, Align)
            ' 258 + 15 = 273 ends 1 unit inside the box that spans 259 to 274.
            g.DrawString(strHaba(2), fontGraphNormal, Brushes.Black, 258 + 15, 114.8, Align)
            g.DrawString(strNagasa(3), fontGraphNormal, Brushes.Black, 225 + 15.5, 156, Align)
            g.DrawString(strHaba(3), fontGraphNormal, Brushes.Black, 258 + 15, 156, Align)
            fontGraphNormal.Dispose()
        End If

        ' The outer frame uses PenStyle at the 0.1 width set above, and it is drawn even when the
        ' charts are skipped.
        g.DrawRectangle(PenStyle, 82, 114, 194.5F, 82)

        ' This clears only the local reference. The Graphics object belongs to the print event.
        g = Nothing
    End Sub
End Class
