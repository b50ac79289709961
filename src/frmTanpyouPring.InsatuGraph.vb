' Draws the distribution-graph block of a single-sheet print onto the page being printed. For
' cmdsw1 values below 3 it turns the numbered histogram columns of three ADODB recordsets into one
' array per measured quantity. Length and width come from RS1, thickness and whiteness from RS2,
' and moisture from RS3. It then picks four of these arrays according to mUsbMode and the
' KomeKantei flags and hands each to DrawBarChart at a fixed position, writing titles, averages
' and standard deviations in boxed cells beside them. It uses the form's shared cmdsw1, PenStyle
' and Align and frmMainSokutei.dic分類, and it draws the outer frame for every mode.
Option Strict Off
Option Explicit On

Imports ADODB
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports System.Drawing.Printing

Imports GrapeCity.Win.Editors
Imports System.Runtime.InteropServices

Partial Public Class frmTanpyouPring
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' 単票印刷（分布図（全部が作成））
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub InsatuGraph(ByRef e As Drawing.Printing.PrintPageEventArgs, ByRef RS1 As ADODB.Recordset, _
                            ByRef RS2 As ADODB.Recordset, ByRef RS3 As ADODB.Recordset, ByVal bSeiryu As Boolean)

        Dim nCnt As Integer

        ' Each histogram array is sized (2, bin count). Row 0 holds the value read for each bin,
        ' row 1 holds that bin's axis value, and only cell (2, 0) of row 2 is set, to 0 for
        ' length, width and thickness and to 1 for whiteness and moisture.
        Dim dblNn(,) As Double
        Dim dblSh(,) As Double
        Dim dblAt(,) As Double
        Dim dblPt(,) As Double
        Dim dblMt(,) As Double

        Dim Graphic As System.Drawing.Graphics = e.Graphics

        Dim fTitle2 As Font

        Dim ptTotal As Pen

        ' Index of the stored column feeding the current bin; because it is Short, the Decimal
        ' offset assigned to it is rounded to a whole number, with ties going to the even value.
        Dim MeyoriCnt As Short

        Dim StartX As Decimal 'メヨリの開始点
        Dim PlusX As Decimal 'メヨリプラス値
        Dim MeyoriKO As Integer 'メヨリ個数

        ' Column name for one bin: the quantity prefix followed by a 1-based index.
        Dim sKoName As String

        'Peに出力する時用 Peは0.1mm単位での管理になるた
        PenStyle.Width = 0.1

        ' Values of 3 and above skip every graph and get only the outer frame at the end.
        If cmdsw1 < 3 Then

            '長さデータの取得
            '長さを設定
            '1穀調査、荷姿調査、その他
            If cmdsw1 = 0 Then

                ' Default length axis starts at 3.5 for mode 0 and 4.3 otherwise; with the default
                ' step 0.1 and 31 bins, the last label is 3.5 + 30 × 0.1 = 6.5, or 7.3.
                StartX = 3.5

            ElseIf cmdsw1 = 1 Then

                StartX = 4.3
            Else

                StartX = 4.3

            End If

            ' A stored step or bin count of zero falls back to the fixed defaults; any nonzero
            ' stored value replaces them.
            If RS1.Fields("長さ幅").Value = 0 Then

                PlusX = 0.1

            Else
                PlusX = RS1.Fields("長さ幅").Value
            End If


            ' The bin count also bounds which stored columns are read, up to 長さ followed by that
            ' count.
            If RS1.Fields("長さ個数").Value = 0 Then

                MeyoriKO = 31

            Else
                MeyoriKO = RS1.Fields("長さ個数").Value
            End If

            ' Columns run from 0 to MeyoriKO, one more than the loop fills, so the final column
            ' keeps its default zeros.
            ReDim dblNn(2, MeyoriKO)

            '原点を設定
            dblNn(2, 0) = 0
            ' The distance from the stored start to the printed start, in steps, picks the stored
            ' column under the first printed bin. With StartX 3.5, stored start 3.0 and step 0.1,
            ' the result is 5, so bin 0 reads 長さ6. A stored start of 4.0 gives -5, so bins 0–4
            ' stay zero and bin 5 reads 長さ1.
            MeyoriCnt = (StartX - RS1.Fields("長さ開始点").Value) / PlusX


            '横軸を作成
            For nCnt = 0 To MeyoriKO - 1
                ' Bins falling before the first stored column or past the last are charted as zero
                ' rather than reading a column outside 1..MeyoriKO.
                If MeyoriCnt < 0 Then

                    dblNn(0, nCnt) = 0

                ElseIf MeyoriCnt >= 0 And MeyoriCnt <= MeyoriKO - 1 Then

                    ' Because + binds tighter than &, the index is added before joining; MeyoriCnt
                    ' 5 gives 長さ6.
                    sKoName = "長さ" & MeyoriCnt + 1
                    dblNn(0, nCnt) = RS1.Fields(sKoName).Value

                ElseIf MeyoriCnt > MeyoriKO - 1 Then

                    dblNn(0, nCnt) = 0

                End If

                ' The axis value comes from the printed start, not from the data, so the labels
                ' stay fixed while the stored data shifts under them.
                dblNn(1, nCnt) = StartX + (nCnt * PlusX)

                MeyoriCnt = MeyoriCnt + 1

            Next

            '-----------------------------
            '-----幅
            '-----------------------------
            '幅を設定
            '1穀調査、荷姿調査、その他
            If cmdsw1 = 0 Then

                ' Width uses the same mapping from RS1, with default start 2.2 or 2.5, step 0.1
                ' and 21 bins.
                StartX = 2.2

            ElseIf cmdsw1 = 1 Then

                StartX = 2.5
            Else

                StartX = 2.5

            End If

            If RS1.Fields("幅幅").Value = 0 Then

                PlusX = 0.1

            Else
                PlusX = RS1.Fields("幅幅").Value
            End If


            If RS1.Fields("幅個数").Value = 0 Then

                MeyoriKO = 21

            Else
                MeyoriKO = RS1.Fields("幅個数").Value
            End If

            ReDim dblSh(2, MeyoriKO)

            '原点を設定
            dblSh(2, 0) = 0
            ' With StartX 2.5, stored start 2.2 and step 0.1, this gives 3, so bin 0 reads 幅4.
            MeyoriCnt = (StartX - RS1.Fields("幅開始点").Value) / PlusX


            '横軸を作成
            For nCnt = 0 To MeyoriKO - 1
                If MeyoriCnt < 0 Then

                    dblSh(0, nCnt) = 0

                ElseIf MeyoriCnt >= 0 And MeyoriCnt <= MeyoriKO - 1 Then

                    sKoName = "幅" & MeyoriCnt + 1
                    dblSh(0, nCnt) = RS1.Fields(sKoName).Value

                ElseIf MeyoriCnt > MeyoriKO - 1 Then

                    dblSh(0, nCnt) = 0

                End If

                dblSh(1, nCnt) = StartX + (nCnt * PlusX)

                MeyoriCnt = MeyoriCnt + 1

            Next


            '-----------------------------
            '-----厚み
            '-----------------------------
            '厚みを設定
            '1穀調査、荷姿調査、その他
            If cmdsw1 = 0 Then

                ' Thickness comes from RS2, with default start 1.4 or 1.5, step 0.1 and 13 bins.
                StartX = 1.4

            ElseIf cmdsw1 = 1 Then

                StartX = 1.5
            Else

                StartX = 1.5

            End If

            If RS2.Fields("厚み幅").Value = 0 Then

                PlusX = 0.1

            Else
                PlusX = RS2.Fields("厚み幅").Value
            End If


            If RS2.Fields("厚み個数").Value = 0 Then

                MeyoriKO = 13

            Else
                MeyoriKO = RS2.Fields("厚み個数").Value
            End If

            ReDim dblAt(2, MeyoriKO)

            '原点を設定
            dblAt(2, 0) = 0
            ' With StartX 1.4, stored start 1.0 and step 0.1, this gives 4, so bin 0 reads 厚み5.
            MeyoriCnt = (StartX - RS2.Fields("厚み開始点").Value) / PlusX


            '横軸を作成
            For nCnt = 0 To MeyoriKO - 1
                If MeyoriCnt < 0 Then

                    dblAt(0, nCnt) = 0

                ElseIf MeyoriCnt >= 0 And MeyoriCnt <= MeyoriKO - 1 Then

                    sKoName = "厚み" & MeyoriCnt + 1
                    dblAt(0, nCnt) = RS2.Fields(sKoName).Value

                ElseIf MeyoriCnt > MeyoriKO - 1 Then

                    dblAt(0, nCnt) = 0

                End If

                dblAt(1, nCnt) = StartX + (nCnt * PlusX)

                MeyoriCnt = MeyoriCnt + 1

            Next

            '-----------------------------
            '-----白度
            '-----------------------------
            '白度を設定
            '1穀調査、荷姿調査、その他
            If cmdsw1 = 0 Then

                ' Whiteness uses whole-number steps, default start 20 or 10, and 54 bins, so mode
                ' 0 labels run from 20 to 73 by default.
                StartX = 20

            ElseIf cmdsw1 = 1 Then

                StartX = 10
            Else

                StartX = 10

            End If

            If RS2.Fields("白度幅").Value = 0 Then

                PlusX = 1

            Else
                PlusX = RS2.Fields("白度幅").Value
            End If


            If RS2.Fields("白度個数").Value = 0 Then

                MeyoriKO = 54

            Else
                MeyoriKO = RS2.Fields("白度個数").Value
            End If

            ' After the resize, cell (2, 0) is set to 1, whereas length, width and thickness set
            ' it to 0, so DrawBarChart receives a different value here.
            ReDim dblPt(2, MeyoriKO)

            '原点を設定
            dblPt(2, 0) = 1
            ' With StartX 20, stored start 0 and step 1, this gives 20, so bin 0 reads 白度21.
            MeyoriCnt = (StartX - RS2.Fields("白度開始点").Value) / PlusX


            '横軸を作成
            For nCnt = 0 To MeyoriKO - 1
                If MeyoriCnt < 0 Then

                    dblPt(0, nCnt) = 0

                ElseIf MeyoriCnt >= 0 And MeyoriCnt <= MeyoriKO - 1 Then
                    sKoName = "白度" & MeyoriCnt + 1
                    dblPt(0, nCnt) = RS2.Fields(sKoName).Value

                ElseIf MeyoriCnt > MeyoriKO - 1 Then

                    dblPt(0, nCnt) = 0

                End If

                dblPt(1, nCnt) = StartX + (nCnt * PlusX)

                MeyoriCnt = MeyoriCnt + 1

            Next


            ' Moisture bins are built only for unit type "1" in modes 0 and 1, always starting at
            ' 10 whatever the mode.
            If frmMainSokutei.dic分類("使用ユニット種別") = "1" And cmdsw1 < 2 Then

                '-----------------------------
                '-----水分
                '-----------------------------
                '水分を設定
                StartX = 10

                If RS3.Fields("水分幅").Value = 0 Then

                    PlusX = 1

                Else
                    PlusX = RS3.Fields("水分幅").Value
                End If


                If RS3.Fields("水分個数").Value = 0 Then

                    MeyoriKO = 54

                Else
                    MeyoriKO = RS3.Fields("水分個数").Value
                End If

                ReDim dblMt(2, MeyoriKO)

                '原点を設定
                dblMt(2, 0) = 1
                ' With stored start 0 and step 1, this gives 10, so bin 0 reads 水分11.
                MeyoriCnt = (StartX - RS3.Fields("水分開始点").Value) / PlusX


                '横軸を作成
                For nCnt = 0 To MeyoriKO - 1
                    If MeyoriCnt < 0 Then

                        dblMt(0, nCnt) = 0

                    ElseIf MeyoriCnt >= 0 And MeyoriCnt <= MeyoriKO - 1 Then
                        sKoName = "水分" & MeyoriCnt + 1
                        dblMt(0, nCnt) = RS3.Fields(sKoName).Value

                    ElseIf MeyoriCnt > MeyoriKO - 1 Then

                        dblMt(0, nCnt) = 0

                    End If

                    dblMt(1, nCnt) = StartX + (nCnt * PlusX)

                    MeyoriCnt = MeyoriCnt + 1

                Next
            Else
                ' Otherwise a single zero column is allocated, so the moisture branches below
                ' still pass DrawBarChart an allocated array.
                ReDim dblMt(2, 0)
            End If


            '外枠の四角(長さ)
            ptTotal = New Drawing.Pen(Color.Black)

            ' Box borders are 0.2 wide, twice the width PenStyle gets for the outer frame.
            ptTotal.Width = 0.2
            '指定された座標の位置にLineによる四角を上下左右なしで書く
            Graphic.DrawRectangle(ptTotal, 131, 114.8F, 15, 3.5F)
            Graphic.DrawRectangle(ptTotal, 163, 114.8F, 15, 3.5F)
            Graphic.DrawRectangle(ptTotal, 131, 155.8F, 15, 3.5F)
            Graphic.DrawRectangle(ptTotal, 163, 155.8F, 15, 3.5F)

            Graphic.DrawRectangle(ptTotal, 227, 114.8F, 15, 3.5F)
            Graphic.DrawRectangle(ptTotal, 259, 114.8F, 15, 3.5F)
            Graphic.DrawRectangle(ptTotal, 227, 155.8F, 15, 3.5F)
            Graphic.DrawRectangle(ptTotal, 259, 155.8F, 15, 3.5F)
            ptTotal.Dispose()



            '荷姿等が 整粒なの？ 全粒なの？
            '※ 稲計測すべて整粒なら [ 整粒 分布] になり
            '          全粒なら単に [ 分布 ] となる
            Dim sSeiryu As String = ""
            ' Prefix for every chart title except moisture, which always uses 全粒.
            If bSeiryu = True Then '-------全てのデータが 整粒 
                If cmdsw1 = 0 Then
                    sSeiryu = "完全粒"  '----- 1.6mm以上を 「完全粒」と呼ぶ(統一コード「稲仕様」定義書より)                    
                Else
                    '１穀調査、荷姿調査、その他 は「整粒」
                    sSeiryu = "整粒"
                End If
            Else
                sSeiryu = "全粒"
            End If

            ' AvrStr and StdDevStr slots run down each column: 0 top-left, 1 bottom-left, 2
            ' top-right, 3 bottom-right. CatStr and the chart calls run across rows: 0 top-left, 1
            ' top-right, 2 bottom-left, 3 bottom-right. So one quantity takes index 1 in one set
            ' and index 2 in the other.
            Dim AvrStr(3) As String
            ' Averages print with two decimals, except whiteness and moisture averages, which
            ' print with one; every deviation prints with two, and a leading zero is always kept.
            Dim StdDevStr(3) As String

            Dim CatStr(3) As String

            ' Outside the appraisal unit, or inside it with the moisture display flag off, the
            ' charts are length, width, thickness and whiteness. Otherwise, the first
            ' KomeKanteiPrint flag found False, checked as length, width, thickness, whiteness,
            ' drops that item and moisture takes the last slot. If every flag is True, the strings
            ' stay Nothing and no chart is drawn.
            If mUsbMode <> USB_MODE.KANTEI_UNIT Then
                '平均値
                AvrStr(0) = Format(RS1.Fields("長さ平均値").Value, "#,##0.00")
                '標準偏差
                StdDevStr(0) = Format(RS1.Fields("長さ標準偏差").Value, "#0.00")

                '平均値
                AvrStr(2) = Format(RS1.Fields("幅平均値").Value, "#,##0.00")
                '標準偏差
                StdDevStr(2) = Format(RS1.Fields("幅標準偏差").Value, "#0.00")

                '平均値
                AvrStr(1) = Format(RS2.Fields("厚み平均値").Value, "#,##0.00")
                '標準偏差
                StdDevStr(1) = Format(RS2.Fields("厚み標準偏差").Value, "#0.00")
                '平均値
                AvrStr(3) = Format(RS2.Fields("白度平均値").Value, "#,##0.0")
                '標準偏差
                StdDevStr(3) = Format(RS2.Fields("白度標準偏差").Value, "#0.00")

                CatStr(0) = sSeiryu & " 長さ分布"
                CatStr(1) = sSeiryu & " 幅分布"
                CatStr(2) = sSeiryu & " 厚み分布"
                CatStr(3) = sSeiryu & " 白度分布"

                ' Chart origins follow the title order: (247, 415) top-left, (522, 415) top-right,
                ' (247, 530) bottom-left, (522, 530) bottom-right.
                Call DrawBarChart(e, 247, 415, dblNn, 0) '----- 横軸 長さ
                Call DrawBarChart(e, 522, 415, dblSh, 0) '----- 横軸 幅
                Call DrawBarChart(e, 247, 530, dblAt, 0) '----- 縦座標 厚み
                Call DrawBarChart(e, 522, 530, dblPt, 0) '----- 縦座標 白度

            ElseIf KomeKanteiHyouji_Suibun = False Then

                '平均値
                AvrStr(0) = Format(RS1.Fields("長さ平均値").Value, "#,##0.00")
                '標準偏差
                StdDevStr(0) = Format(RS1.Fields("長さ標準偏差").Value, "#0.00")

                '平均値
                AvrStr(2) = Format(RS1.Fields("幅平均値").Value, "#,##0.00")
                '標準偏差
                StdDevStr(2) = Format(RS1.Fields("幅標準偏差").Value, "#0.00")

                '平均値
                AvrStr(1) = Format(RS2.Fields("厚み平均値").Value, "#,##0.00")
                '標準偏差
                StdDevStr(1) = Format(RS2.Fields("厚み標準偏差").Value, "#0.00")
                '平均値
                AvrStr(3) = Format(RS2.Fields("白度平均値").Value, "#,##0.0")
                '標準偏差
                StdDevStr(3) = Format(RS2.Fields("白度標準偏差").Value, "#0.00")

                CatStr(0) = sSeiryu & " 長さ分布"
                CatStr(1) = sSeiryu & " 幅分布"
                CatStr(2) = sSeiryu & " 厚み分布"
                CatStr(3) = sSeiryu & " 白度分布"

                Call DrawBarChart(e, 247, 415, dblNn, 0) '----- 横軸 長さ
                Call DrawBarChart(e, 522, 415, dblSh, 0) '----- 横軸 幅
                Call DrawBarChart(e, 247, 530, dblAt, 0) '----- 縦座標 厚み
                Call DrawBarChart(e, 522, 530, dblPt, 0) '----- 縦座標 白度

            ElseIf KomeKanteiPrint_Nagasa = False Then
                '平均値
                AvrStr(0) = Format(RS1.Fields("幅平均値").Value, "#,##0.00")
                '標準偏差
                StdDevStr(0) = Format(RS1.Fields("幅標準偏差").Value, "#0.00")

                '平均値
                AvrStr(2) = Format(RS2.Fields("厚み平均値").Value, "#,##0.00")
                '標準偏差
                StdDevStr(2) = Format(RS2.Fields("厚み標準偏差").Value, "#0.00")

                '平均値
                AvrStr(1) = Format(RS2.Fields("白度平均値").Value, "#,##0.0")
                '標準偏差
                StdDevStr(1) = Format(RS2.Fields("白度標準偏差").Value, "#0.00")
                '平均値
                AvrStr(3) = Format(RS3.Fields("水分平均値").Value, "#,##0.0")
                '標準偏差
                StdDevStr(3) = Format(RS3.Fields("水分標準偏差").Value, "#0.00")

                ' Length is left out here: width, thickness and whiteness each move up one slot,
                ' and moisture from RS3 fills the bottom-right.
                CatStr(0) = sSeiryu & " 幅分布"
                CatStr(1) = sSeiryu & " 厚み分布"
                CatStr(2) = sSeiryu & " 白度分布"
                ' The moisture title keeps the fixed 全粒 prefix rather than sSeiryu.
                CatStr(3) = "全粒 水分分布"

                Call DrawBarChart(e, 247, 415, dblSh, 0) '----- 横軸 幅
                Call DrawBarChart(e, 522, 415, dblAt, 0) '----- 横軸 厚み
                Call DrawBarChart(e, 247, 530, dblPt, 0) '----- 縦座標 白度
                Call DrawBarChart(e, 522, 530, dblMt, 0) '----- 縦座標 水分

            ElseIf KomeKanteiPrint_Haba = False Then

                '平均値
                AvrStr(0) = Format(RS1.Fields("長さ平均値").Value, "#,##0.00")
                '標準偏差
                StdDevStr(0) = Format(RS1.Fields("長さ標準偏差").Value, "#0.00")

                '平均値
                AvrStr(2) = Format(RS2.Fields("厚み平均値").Value, "#,##0.00")
                '標準偏差
                StdDevStr(2) = Format(RS2.Fields("厚み標準偏差").Value, "#0.00")

                '平均値
                AvrStr(1) = Format(RS2.Fields("白度平均値").Value, "#,##0.0")
                '標準偏差
                StdDevStr(1) = Format(RS2.Fields("白度標準偏差").Value, "#0.00")
                '平均値
                AvrStr(3) = Format(RS3.Fields("水分平均値").Value, "#,##0.0")
                '標準偏差
                StdDevStr(3) = Format(RS3.Fields("水分標準偏差").Value, "#0.00")

                ' Width is left out here: thickness and whiteness shift up, and moisture fills the
                ' last slot.
                CatStr(0) = sSeiryu & " 長さ分布"
                CatStr(1) = sSeiryu & " 厚み分布"
                CatStr(2) = sSeiryu & " 白度分布"
                CatStr(3) = "全粒 水分分布"

                Call DrawBarChart(e, 247, 415, dblNn, 0) '----- 横軸 長さ
                Call DrawBarChart(e, 522, 415, dblAt, 0) '----- 横軸 厚み
                Call DrawBarChart(e, 247, 530, dblPt, 0) '----- 縦座標 白度
                Call DrawBarChart(e, 522, 530, dblMt, 0) '----- 縦座標 水分
            ElseIf KomeKanteiPrint_Atsumi = False Then

                '平均値
                AvrStr(0) = Format(RS1.Fields("長さ平均値").Value, "#,##0.00")
                '標準偏差
                StdDevStr(0) = Format(RS1.Fields("長さ標準偏差").Value, "#0.00")

                '平均値
                AvrStr(2) = Format(RS1.Fields("幅平均値").Value, "#,##0.00")
                '標準偏差
                StdDevStr(2) = Format(RS1.Fields("幅標準偏差").Value, "#0.00")

                '平均値
                AvrStr(1) = Format(RS2.Fields("白度平均値").Value, "#,##0.0")
                '標準偏差
                StdDevStr(1) = Format(RS2.Fields("白度標準偏差").Value, "#0.00")
                '平均値
                AvrStr(3) = Format(RS3.Fields("水分平均値").Value, "#,##0.0")
                '標準偏差
                StdDevStr(3) = Format(RS3.Fields("水分標準偏差").Value, "#0.00")

                ' Thickness is left out here: whiteness moves into the bottom-left, and moisture
                ' fills the bottom-right.
                CatStr(0) = sSeiryu & " 長さ分布"
                CatStr(1) = sSeiryu & " 幅分布"
                CatStr(2) = sSeiryu & " 白度分布"
                CatStr(3) = "全粒 水分分布"

                Call DrawBarChart(e, 247, 415, dblNn, 0) '----- 横軸 長さ
                Call DrawBarChart(e, 522, 415, dblSh, 0) '----- 横軸 幅
                Call DrawBarChart(e, 247, 530, dblPt, 0) '----- 縦座標 白度
                Call DrawBarChart(e, 522, 530, dblMt, 0) '----- 縦座標 水分

            ElseIf KomeKanteiPrint_Hakudo = False Then

                '平均値
                AvrStr(0) = Format(RS1.Fields("長さ平均値").Value, "#,##0.00")
                '標準偏差
                StdDevStr(0) = Format(RS1.Fields("長さ標準偏差").Value, "#0.00")

                '平均値
                AvrStr(2) = Format(RS1.Fields("幅平均値").Value, "#,##0.00")
                '標準偏差
                StdDevStr(2) = Format(RS1.Fields("幅標準偏差").Value, "#0.00")

                '平均値
                AvrStr(1) = Format(RS2.Fields("厚み平均値").Value, "#,##0.00")
                '標準偏差
                StdDevStr(1) = Format(RS2.Fields("厚み標準偏差").Value, "#0.00")
                '平均値
                AvrStr(3) = Format(RS3.Fields("水分平均値").Value, "#,##0.0")
                '標準偏差
                StdDevStr(3) = Format(RS3.Fields("水分標準偏差").Value, "#0.00")

                ' Whiteness is left out here; the bottom-right slot shows moisture, with its
                ' average read from RS3.
                CatStr(0) = sSeiryu & " 長さ分布"
                CatStr(1) = sSeiryu & " 幅分布"
                CatStr(2) = sSeiryu & " 厚み分布"
                CatStr(3) = "全粒 水分分布"

                Call DrawBarChart(e, 247, 415, dblNn, 0) '----- 横軸 長さ
                Call DrawBarChart(e, 522, 415, dblSh, 0) '----- 横軸 幅
                Call DrawBarChart(e, 247, 530, dblAt, 0) '----- 縦座標 厚み
                Call DrawBarChart(e, 522, 530, dblMt, 0) '----- 縦座標 水分

            ElseIf KomeKanteiPrint_Suibun = False Then

                '平均値
                AvrStr(0) = Format(RS1.Fields("長さ平均値").Value, "#,##0.00")
                '標準偏差
                StdDevStr(0) = Format(RS1.Fields("長さ標準偏差").Value, "#0.00")

                '平均値
                AvrStr(2) = Format(RS1.Fields("幅平均値").Value, "#,##0.00")
                '標準偏差
                StdDevStr(2) = Format(RS1.Fields("幅標準偏差").Value, "#0.00")

                '平均値
                AvrStr(1) = Format(RS2.Fields("厚み平均値").Value, "#,##0.00")
                '標準偏差
                StdDevStr(1) = Format(RS2.Fields("厚み標準偏差").Value, "#0.00")

                '平均値
                AvrStr(3) = Format(RS2.Fields("白度平均値").Value, "#,##0.0")
                '標準偏差
                StdDevStr(3) = Format(RS2.Fields("白度標準偏差").Value, "#0.00")

                ' With only the moisture print flag off, the page keeps the default four charts
                ' and sSeiryu prefixes all four titles.
                CatStr(0) = sSeiryu & " 長さ分布"
                CatStr(1) = sSeiryu & " 幅分布"
                CatStr(2) = sSeiryu & " 厚み分布"
                CatStr(3) = sSeiryu & " 白度分布"

                Call DrawBarChart(e, 247, 415, dblNn, 0) '----- 横軸 長さ
                Call DrawBarChart(e, 522, 415, dblSh, 0) '----- 横軸 幅
                Call DrawBarChart(e, 247, 530, dblAt, 0) '----- 縦座標 厚み
                Call DrawBarChart(e, 522, 530, dblPt, 0) '----- 縦座標 白度

            End If


            '内容
            fTitle2 = New Font("MS ゴシック", 10, FontStyle.Regular, GraphicsUnit.Point)
            ' Align is the form's shared StringFormat: labels are drawn left-anchored, then values
            ' right-anchored, and it is still Far when the method returns.
            Align.Alignment = StringAlignment.Near

            ' Titles sit at x 85 and 182, on the upper row at 114.5 and the lower row at 155, in
            ' CatStr order across each row.
            Graphic.DrawString(CatStr(0), fTitle2, Brushes.Black, 85, 114.5, Align)
            Graphic.DrawString(CatStr(1), fTitle2, Brushes.Black, 182, 114.5, Align)

            Graphic.DrawString(CatStr(2), fTitle2, Brushes.Black, 85, 155, Align)
            Graphic.DrawString(CatStr(3), fTitle2, Brushes.Black, 182, 155, Align)

            '平均値・標準偏差
            fTitle2.Dispose()
            ' The 10-point title font is released before the 8-point font for labels and values
            ' replaces it.
            fTitle2 = New Font("MS ゴシック", 8, FontStyle.Regular, GraphicsUnit.Point)

            ' Each label pair sits left of its boxes: 平均値 at x 120 or 216, and 標準偏差 at x 149.5 or
            ' 245.
            Graphic.DrawString("平均値", fTitle2, Brushes.Black, 120, 115, Align)
            Graphic.DrawString("標準偏差", fTitle2, Brushes.Black, 149.5, 115, Align)


            Graphic.DrawString("平均値", fTitle2, Brushes.Black, 120, 156, Align)
            Graphic.DrawString("標準偏差", fTitle2, Brushes.Black, 149.5, 156, Align)


            Graphic.DrawString("平均値", fTitle2, Brushes.Black, 216, 115, Align)
            Graphic.DrawString("標準偏差", fTitle2, Brushes.Black, 245, 115, Align)

            Graphic.DrawString("平均値", fTitle2, Brushes.Black, 216, 156, Align)
            Graphic.DrawString("標準偏差", fTitle2, Brushes.Black, 245, 156, Align)

            Align.Alignment = StringAlignment.Far

            ' With far alignment each value ends at the given x, just inside its box, so numbers
            ' of differing width stay boxed.
            Graphic.DrawString(AvrStr(0), fTitle2, Brushes.Black, 145, 114.8, Align)
            Graphic.DrawString(StdDevStr(0), fTitle2, Brushes.Black, 177, 114.8, Align)

            Graphic.DrawString(AvrStr(1), fTitle2, Brushes.Black, 145, 156, Align)
            Graphic.DrawString(StdDevStr(1), fTitle2, Brushes.Black, 177, 156, Align)


            Graphic.DrawString(AvrStr(2), fTitle2, Brushes.Black, 240.5, 114.8, Align)
            Graphic.DrawString(StdDevStr(2), fTitle2, Brushes.Black, 273, 114.8, Align)

            Graphic.DrawString(AvrStr(3), fTitle2, Brushes.Black, 240.5, 156, Align)
            Graphic.DrawString(StdDevStr(3), fTitle2, Brushes.Black, 273, 156, Align)
            fTitle2.Dispose()


        End If


        '◆外枠の四角
        Graphic.DrawRectangle(PenStyle, 82, 114, 194.5F, 82)

        ' Only the local reference is cleared; the Graphics belongs to the print event and is not
        ' disposed here.
        Graphic = Nothing

    End Sub

End Class
