' Prints the rows of a brown-rice grading detail list onto a print page, reading two ADODB
' recordsets, RS3 and RS4, that the form holds. Each row is laid out left to right by advancing a
' running x position, and the middle block of columns depends on nType. After each row, the shared
' counter SqlLoop is advanced and NextRecord(True) is called while keys remain. The caller must
' therefore position the recordsets on the page's first record and set Count2, intGyousuu and
' lngKeycnt before the print event runs.
Option Strict Off
Option Explicit On

Imports ADODB
Imports System.Drawing.Printing
Imports System.Data.OleDb
Imports FarPoint.Win.Spread

Partial Public Class frmS0034
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Draws Count2 rows per call. Every row has the same outer columns, and only the seven middle
	''' columns change with nType; a value outside 0–2 draws none of them, so the later columns move
	''' left by 84 units.
	''' </summary>
	Private Sub 一覧_玄米米鑑定分類詳細(ByVal nType As Integer, ByRef e As PrintPageEventArgs) '0:粒重比 1:粒比 2:粒数
        ' This 7pt font serves the first three cells of the first row only; later rows start with
        ' the 7pt font created for the taste columns of the row before.
        Dim Font9 As New Font("ＭＳ ゴシック", 7, FontStyle.Bold, GraphicsUnit.Point)
        Dim intY As Integer        'カレント行位置
        Dim PEN As Pen
        Dim sf1 As New StringFormat
        Dim sf2 As New StringFormat
        Dim sf3 As New StringFormat
        Dim i As Long, n As Integer
        Dim f As Long
        Dim lngPos As Long
        Dim objGrph As Graphics

        ' Limits the page to intGyousuu rows. Count2 is form-level state, so the clamped value
        ' stays in place after this call.
        If Count2 > intGyousuu Then Count2 = intGyousuu


        For i = 0 To Count2 - 1
            objGrph = e.Graphics
            PEN = New Pen(Color.Black)    '罫線色
            PEN.Width = 0.1 '罫線幅

            ' Rows are stacked 10 units apart to match the row height n: row 0 starts at y=50 and
            ' row 3 at y=80.
            intY = 50 + 10 * i
            n = 10 '行の高さ
            ' sf1 right-aligns numeric cells and sf3 centres most date cells; every format centres
            ' its text vertically in the 10-unit-high cell.
            sf1.Alignment = StringAlignment.Far
            sf1.LineAlignment = StringAlignment.Center
            sf2.Alignment = StringAlignment.Near
            sf2.LineAlignment = StringAlignment.Center
            sf3.Alignment = StringAlignment.Center
            sf3.LineAlignment = StringAlignment.Center

            ' Resets x for each row. Each cell rectangle is one unit narrower than its advance (13
            ' wide, advance 14), which leaves a small gap between columns.
            lngPos = 5

            'サンプルNo
            Call objGrph.DrawString(Format(RS3.Fields("TDB_Main.サンプルNo").Value, "#########0"), Font9, Brushes.Black, New Rectangle(lngPos, intY, 13, n), sf1)
            lngPos = lngPos + 14

            '米鑑定受付番号
            If fncNullDataL(RS4.Fields("TDB_米鑑定.受付番号").Value, -1) <> -1 Then
                Call objGrph.DrawString(Format(RS4.Fields("TDB_米鑑定.受付番号").Value, "######0"), Font9, Brushes.Black, New Rectangle(lngPos, intY, 9, n), sf1)
            End If
            lngPos = lngPos + 10

            '米鑑定測定日
            Call objGrph.DrawString(fncNullDateS(RS4.Fields("TDB_米鑑定.測定日付").Value, "yyyy/MM/dd", ""), Font9, Brushes.Black, New Rectangle(lngPos, intY, 17, n), sf3)
            lngPos = lngPos + 17

            ' Switches to 6pt for the denser measurement columns. The previous font is disposed
            ' first so its handle is released before the variable is reassigned.
            Font9.Dispose()
            Font9 = New Font("ＭＳ ゴシック", 6, FontStyle.Bold, GraphicsUnit.Point)
            '容積重
            Call objGrph.DrawString(Format(fncNullDataD(RS4.Fields("容積重").Value, "0.0"), "###0"), Font9, Brushes.Black, New Rectangle(lngPos, intY, 11, n), sf1)
            lngPos = lngPos + 12

            '水分
            Call objGrph.DrawString(Format(fncNullDataD(RS4.Fields("水分").Value, "0.0"), "###0.0"), Font9, Brushes.Black, New Rectangle(lngPos, intY, 11, n), sf1)
            lngPos = lngPos + 12

            '共シ受付番号
            If fncNullDataL(RS3.Fields("受付番号").Value, -1) <> -1 Then
                Call objGrph.DrawString(Format(RS3.Fields("受付番号").Value, "######0"), Font9, Brushes.Black, New Rectangle(lngPos, intY, 9, n), sf1)
            End If
            lngPos = lngPos + 10

            '測定日付
            Call objGrph.DrawString(fncNullDateS(RS3.Fields("測定日付").Value, "yyyy/MM/dd", ""), Font9, Brushes.Black, New Rectangle(lngPos, intY, 17, n), sf3)
            lngPos = lngPos + 17

            Font9.Dispose()
            Font9 = New Font("ＭＳ ゴシック", 6, FontStyle.Bold, GraphicsUnit.Point)
            ' The weight-ratio, grain-ratio and count blocks exclude one another. Each draws seven
            ' cells at 12 units apart (84 units), so the taste columns start at the same x for
            ' every nType.
            If nType = 0 Then
                '主整粒率/重比
                Call objGrph.DrawString(Format(fncNullDataD(RS3.Fields("主整粒重比").Value, "0.0"), "###0.0"), Font9, Brushes.Black, New Rectangle(lngPos, intY, 11, n), sf1)
                lngPos = lngPos + 12

                '主着色粒率/重比
                Call objGrph.DrawString(Format(fncNullDataD(RS3.Fields("主着色粒重比").Value, "0.0"), "###0.0"), Font9, Brushes.Black, New Rectangle(lngPos, intY, 11, n), sf1)
                lngPos = lngPos + 12

                ' VB's And does not short-circuit, so the 総平均回数 field is read even when the
                ' display flag is off. The string default "0" is converted implicitly because
                ' Option Strict is Off.
                If blnKokuryuHyoujiKikaiHantei And fncNullDataL(RS3.Fields("総平均回数").Value, "0") = 3 Then
                    f = fncNullDataL(RS3.Fields("検査機フラグ").Value, "0")
                    ' Tests bit value 4 of the inspection-machine flag. For example, f=5 gives 4
                    ' (true), so the four ratios print as whole numbers; f=3 gives 0, so they keep
                    ' one decimal like the other branches.
                    If (f And 4) Then
                        '主死米重比
                        Call objGrph.DrawString(Format(fncNullDataD(RS3.Fields("主死米重比").Value, "0.0"), "###0"), Font9, Brushes.Black, New Rectangle(lngPos, intY, 11, n), sf1)
                        lngPos = lngPos + 12

                        '主胴割粒率/重比
                        Call objGrph.DrawString(Format(fncNullDataD(RS3.Fields("主胴割粒重比").Value, "0.0"), "###0"), Font9, Brushes.Black, New Rectangle(lngPos, intY, 11, n), sf1)
                        lngPos = lngPos + 12

                        '主砕粒率/重比
                        Call objGrph.DrawString(Format(fncNullDataD(RS3.Fields("主砕粒重比").Value, "0.0"), "###0"), Font9, Brushes.Black, New Rectangle(lngPos, intY, 11, n), sf1)
                        lngPos = lngPos + 12

                        '主白未熟粒率/重比
                        Call objGrph.DrawString(Format(fncNullDataD(RS3.Fields("主白未熟重比").Value, "0.0"), "###0"), Font9, Brushes.Black, New Rectangle(lngPos, intY, 11, n), sf1)
                        lngPos = lngPos + 12
                    Else
                        '主死米重比
                        Call objGrph.DrawString(Format(fncNullDataD(RS3.Fields("主死米重比").Value, "0.0"), "###0.0"), Font9, Brushes.Black, New Rectangle(lngPos, intY, 11, n), sf1)
                        lngPos = lngPos + 12
                        '主胴割粒率/重比
                        Call objGrph.DrawString(Format(fncNullDataD(RS3.Fields("主胴割粒重比").Value, "0.0"), "###0.0"), Font9, Brushes.Black, New Rectangle(lngPos, intY, 11, n), sf1)
                        lngPos = lngPos + 12

                        '主砕粒率/重比
                        Call objGrph.DrawString(Format(fncNullDataD(RS3.Fields("主砕粒重比").Value, "0.0"), "###0.0"), Font9, Brushes.Black, New Rectangle(lngPos, intY, 11, n), sf1)
                        lngPos = lngPos + 12

                        '主白未熟粒率/重比
                        Call objGrph.DrawString(Format(fncNullDataD(RS3.Fields("主白未熟重比").Value, "0.0"), "###0.0"), Font9, Brushes.Black, New Rectangle(lngPos, intY, 11, n), sf1)
                        lngPos = lngPos + 12
                    End If
                Else
                    '主死米重比
                    Call objGrph.DrawString(Format(fncNullDataD(RS3.Fields("主死米重比").Value, "0.0"), "###0.0"), Font9, Brushes.Black, New Rectangle(lngPos, intY, 11, n), sf1)
                    lngPos = lngPos + 12

                    '主胴割粒率/重比
                    Call objGrph.DrawString(Format(fncNullDataD(RS3.Fields("主胴割粒重比").Value, "0.0"), "###0.0"), Font9, Brushes.Black, New Rectangle(lngPos, intY, 11, n), sf1)
                    lngPos = lngPos + 12

                    '主砕粒率/重比
                    Call objGrph.DrawString(Format(fncNullDataD(RS3.Fields("主砕粒重比").Value, "0.0"), "###0.0"), Font9, Brushes.Black, New Rectangle(lngPos, intY, 11, n), sf1)
                    lngPos = lngPos + 12

                    '主白未熟粒率/重比
                    Call objGrph.DrawString(Format(fncNullDataD(RS3.Fields("主白未熟重比").Value, "0.0"), "###0.0"), Font9, Brushes.Black, New Rectangle(lngPos, intY, 11, n), sf1)
                    lngPos = lngPos + 12
                End If

                '主その他重比
                Call objGrph.DrawString(Format(fncNullDataD(RS3.Fields("主その他重比").Value, "0.0"), "###0.0"), Font9, Brushes.Black, New Rectangle(lngPos, intY, 11, n), sf1)
                ' At this point lngPos has gone 5→19→29→46→58→70→80→97 through the fixed columns,
                ' and then 97→181 through the seven ratio cells.
                lngPos = lngPos + 12

            End If

            If nType = 1 Then
                '主整粒粒比
                Call objGrph.DrawString(Format(fncNullDataD(RS3.Fields("主整粒粒比").Value, "0.0"), "###0.0"), Font9, Brushes.Black, New Rectangle(lngPos, intY, 11, n), sf1)
                lngPos = lngPos + 12

                '主着色粒粒比
                Call objGrph.DrawString(Format(fncNullDataD(RS3.Fields("主着色粒粒比").Value, "0.0"), "###0.0"), Font9, Brushes.Black, New Rectangle(lngPos, intY, 11, n), sf1)
                lngPos = lngPos + 12

                '主死米粒比
                Call objGrph.DrawString(Format(fncNullDataD(RS3.Fields("主死米粒比").Value, "0.0"), "###0.0"), Font9, Brushes.Black, New Rectangle(lngPos, intY, 11, n), sf1)
                lngPos = lngPos + 12

                '主胴割粒粒比
                Call objGrph.DrawString(Format(fncNullDataD(RS3.Fields("主胴割粒粒比").Value, "0.0"), "###0.0"), Font9, Brushes.Black, New Rectangle(lngPos, intY, 11, n), sf1)
                lngPos = lngPos + 12

                '主砕粒粒比
                Call objGrph.DrawString(Format(fncNullDataD(RS3.Fields("主砕粒粒比").Value, "0.0"), "###0.0"), Font9, Brushes.Black, New Rectangle(lngPos, intY, 11, n), sf1)
                lngPos = lngPos + 12

                '主白未熟粒比
                Call objGrph.DrawString(Format(fncNullDataD(RS3.Fields("主白未熟粒比").Value, "0.0"), "###0.0"), Font9, Brushes.Black, New Rectangle(lngPos, intY, 11, n), sf1)
                lngPos = lngPos + 12

                '主その他粒比
                Call objGrph.DrawString(Format(fncNullDataD(RS3.Fields("主その他粒比").Value, "0.0"), "###0.0"), Font9, Brushes.Black, New Rectangle(lngPos, intY, 11, n), sf1)
                lngPos = lngPos + 12
            End If

            If nType = 2 Then
                '主整粒数
                Call objGrph.DrawString(Format(fncNullDataD(RS3.Fields("主整粒").Value, "0.0"), "###0"), Font9, Brushes.Black, New Rectangle(lngPos, intY, 11, n), sf1)
                lngPos = lngPos + 12

                '主着色粒
                Call objGrph.DrawString(Format(fncNullDataD(RS3.Fields("主着色粒").Value, "0.0"), "###0"), Font9, Brushes.Black, New Rectangle(lngPos, intY, 11, n), sf1)
                lngPos = lngPos + 12

                '主死米
                Call objGrph.DrawString(Format(fncNullDataD(RS3.Fields("主死米").Value, "0.0"), "###0"), Font9, Brushes.Black, New Rectangle(lngPos, intY, 11, n), sf1)
                lngPos = lngPos + 12

                '主胴割粒
                Call objGrph.DrawString(Format(fncNullDataD(RS3.Fields("主胴割粒").Value, "0.0"), "###0"), Font9, Brushes.Black, New Rectangle(lngPos, intY, 11, n), sf1)
                lngPos = lngPos + 12

                '主砕粒
                Call objGrph.DrawString(Format(fncNullDataD(RS3.Fields("主砕粒").Value, "0.0"), "###0"), Font9, Brushes.Black, New Rectangle(lngPos, intY, 11, n), sf1)
                lngPos = lngPos + 12

                '主白未熟粒
                Call objGrph.DrawString(Format(fncNullDataD(RS3.Fields("主白未熟").Value, "0.0"), "###0"), Font9, Brushes.Black, New Rectangle(lngPos, intY, 11, n), sf1)
                lngPos = lngPos + 12

                '主その他
                Call objGrph.DrawString(Format(fncNullDataD(RS3.Fields("主その他").Value, "0.0"), "###0"), Font9, Brushes.Black, New Rectangle(lngPos, intY, 11, n), sf1)
                lngPos = lngPos + 12
            End If

            '食味測定受付番号
            Font9.Dispose()
            ' Returns to 7pt for the taste-measurement columns; this font carries over to the
            ' start of the next row.
            Font9 = New Font("ＭＳ ゴシック", 7, FontStyle.Bold, GraphicsUnit.Point)
            ' The same -1 sentinel as the other receipt numbers decides whether this cell is
            ' drawn.
            If fncNullDataL(RS3.Fields("食味測定受付番号").Value, -1) <> -1 Then
                Call objGrph.DrawString(Format(fncNullDataL(RS3.Fields("食味測定受付番号").Value, "0"), "######0"), Font9, Brushes.Black, New Rectangle(lngPos, intY, 9, n), sf1)
            End If
            lngPos = lngPos + 10

            '食味値測定日
            Call objGrph.DrawString(fncNullDateS(RS3.Fields("食味値測定日").Value, "yyyy/MM/dd", ""), Font9, Brushes.Black, New Rectangle(lngPos, intY, 16, n), sf1)
            lngPos = lngPos + 17

            '食味値
            Call objGrph.DrawString(Format(fncNullDataL(RS3.Fields("食味値").Value, "0"), "##0"), Font9, Brushes.Black, New Rectangle(lngPos, intY, 11, n), sf1)
            lngPos = lngPos + 12

            'アミロース(%)
            Call objGrph.DrawString(Format(fncNullDataD(RS3.Fields("アミロース").Value, "0.0"), "##0.0"), Font9, Brushes.Black, New Rectangle(lngPos, intY, 11, n), sf1)
            lngPos = lngPos + 12

            'タンパク(%)
            Call objGrph.DrawString(Format(fncNullDataD(RS3.Fields("タンパク質").Value, "0.0"), "##0.0") + vbNewLine + fncNullString(RS3.Fields("DWA区分").Value, ""), Font9, Brushes.Black, New Rectangle(lngPos, intY, 11, n), sf1)
            lngPos = lngPos + 12


            '脂肪酸度
            Call objGrph.DrawString(Format(fncNullDataD(RS3.Fields("脂肪酸度").Value, "0.0"), "##0.0"), Font9, Brushes.Black, New Rectangle(lngPos, intY, 11, n), sf1)

            ' Only drops the local reference. The Graphics object belongs to the print event and
            ' is fetched again at the top of the next row.
            objGrph = Nothing
            ' Each row creates a new Pen, so disposing it here keeps pens from building up over
            ' the loop.
            PEN.Dispose()

            ' SqlLoop counts printed rows across pages. If it starts at 1 and lngKeycnt is 3, rows
            ' one and two fetch the next record and row three does not, because SqlLoop becomes 4.
            SqlLoop = SqlLoop + 1
            If SqlLoop <= lngKeycnt Then

                Call NextRecord(True)

            End If

        Next
        ' Disposes the last 7pt font. Every earlier font was already disposed before being
        ' replaced inside the loop.
        Font9.Dispose()

    End Sub

End Class
