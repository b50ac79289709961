' Prints the detail rows of the 玄米主要分類 list onto one print page, drawing one row per record taken
' from RS3. Each row is laid out left to right as fixed-width cells by advancing p_X: sample
' number, reception number and measuring date, then seven classification columns chosen by nType,
' then the taste-measurement fields, moisture, fatty acid and memo. After each row the shared
' counter SqlLoop is advanced and NextRecord(True) is called while keys remain. RS3 must therefore
' already sit on the first record of the page when the method is entered.
Option Strict Off
Option Explicit On
Imports ADODB
Imports System.Data.OleDb
Partial Public Class frmS0034
    Inherits System.Windows.Forms.Form

    '******************************************************************************
    '　機能：玄米主要分類詳細
    '　引数：
    '　戻値：なし
    '******************************************************************************
    Private Sub 一覧_玄米主要分類詳細(ByVal nType As Integer, ByRef e As System.Drawing.Printing.PrintPageEventArgs)

        ' The 7-point font is used for the fixed columns; it is swapped for a 6-point font only
        ' around the classification block and restored afterwards, so every row starts with 7
        ' points again.
        Dim fontPrint As New Font("ＭＳ ゴシック", 7, FontStyle.Bold, GraphicsUnit.Point)

        Dim i As Long
        Dim Y As Integer
        Dim H As Integer
        Dim pen As Pen
        ' SF right-aligns numbers, SF2 left-aligns the memo and SF3 centres the measuring date;
        ' all three centre text vertically in the 10-high cell.
        Dim SF As New StringFormat
        Dim SF2 As New StringFormat
        Dim SF3 As New StringFormat

        ' Running left edge of the next cell; each step adds the cell width plus a gap of 1 (the
        ' second date cell adds no gap).
        Dim p_X As Long

        ' Caps the shared Count2 at intGyousuu so a page never gets more rows than it can hold;
        ' the cap stays in Count2 after the method returns. If Count2 is 0 or less, the loop below
        ' draws nothing.
        If Count2 > intGyousuu Then
            Count2 = intGyousuu
        End If

        '明細行数分ループ
        For i = 0 To Count2 - 1

            With e.Graphics

                pen = New Pen(Color.Black)
                pen.Width = 0.1     '線の太さを指定する

                'ヘッダー部の印字範囲
                Y = 50 + 10 * i
                ' Rows are stacked downward from 50 in steps of 10, so row i=3 starts at Y=80 and
                ' fills 80 to 90.
                H = 10

                SF.Alignment = StringAlignment.Far
                SF.LineAlignment = StringAlignment.Center

                SF2.Alignment = StringAlignment.Near
                SF2.LineAlignment = StringAlignment.Center

                SF3.Alignment = StringAlignment.Center
                SF3.LineAlignment = StringAlignment.Center

                ' Column layout with the widths below: 5, 19, 29, 46, then seven classification
                ' cells from 46 to 130, then 140, 157, 169, 181, 193, 205, 217, with the memo
                ' spanning 217 to 272.
                p_X = 5

                'サンプルNo
                .DrawString(Format(RS3.Fields("TDB_Main.サンプルNo").Value, "#########0"), fontPrint, Brushes.Black, New Rectangle(p_X, Y, 13, H), SF)
                p_X += 14

                '受付番号
                If fncNullDataL(RS3.Fields("受付番号").Value, -1) <> -1 Then
                    ' The reception number is drawn only when the helper does not return the -1
                    ' passed as its fallback; the cell space is reserved either way.
                    .DrawString(Format(RS3.Fields("受付番号").Value, "######0"), fontPrint, Brushes.Black, New Rectangle(p_X, Y, 9, H), SF)
                End If
                p_X += 10

                '測定日付
                .DrawString(fncNullDateS(RS3.Fields("測定日付").Value, "yyyy/MM/dd", ""), fontPrint, Brushes.Black, New Rectangle(p_X, Y, 17, H), SF3)
                p_X += 17

                ' The classification figures use a smaller 6-point font so values such as "100.0"
                ' fit the 11-wide cells.
                fontPrint.Dispose()
                fontPrint = New Font("ＭＳ ゴシック", 6, FontStyle.Bold, GraphicsUnit.Point)

                '主要分類 主整粒重比
                If nType = 0 Then
                    ' nType 0 prints the seven weight ratios with one decimal. Values go through
                    ' fncNullDataD with "0.0" as the fallback before the "###0.0" format. Any
                    ' nType other than 0, 1 or 2 draws none of the seven cells, and the later
                    ' columns then start at 46 instead of 130.
                    .DrawString(Format(fncNullDataD(RS3.Fields("主整粒重比").Value, "0.0"), "###0.0"), fontPrint, Brushes.Black, New Rectangle(p_X, Y, 11, H), SF)
                    p_X += 12

                    '主要分類 主着色粒重比
                    .DrawString(Format(fncNullDataD(RS3.Fields("主着色粒重比").Value, "0.0"), "###0.0"), fontPrint, Brushes.Black, New Rectangle(p_X, Y, 11, H), SF)
                    p_X += 12

                    '主要分類 主死米重比
                    .DrawString(Format(fncNullDataD(RS3.Fields("主死米重比").Value, "0.0"), "###0.0"), fontPrint, Brushes.Black, New Rectangle(p_X, Y, 11, H), SF)
                    p_X += 12

                    '主要分類 主胴割粒重比
                    .DrawString(Format(fncNullDataD(RS3.Fields("主胴割粒重比").Value, "0.0"), "###0.0"), fontPrint, Brushes.Black, New Rectangle(p_X, Y, 11, H), SF)
                    p_X += 12

                    '主要分類 主砕粒重比
                    .DrawString(Format(fncNullDataD(RS3.Fields("主砕粒重比").Value, "0.0"), "###0.0"), fontPrint, Brushes.Black, New Rectangle(p_X, Y, 11, H), SF)
                    p_X += 12

                    '主要分類 主白未熟重比
                    .DrawString(Format(fncNullDataD(RS3.Fields("主白未熟重比").Value, "0.0"), "###0.0"), fontPrint, Brushes.Black, New Rectangle(p_X, Y, 11, H), SF)
                    p_X += 12

                    '主要分類 主その他重比
                    .DrawString(Format(fncNullDataD(RS3.Fields("主その他重比").Value, "0.0"), "###0.0"), fontPrint, Brushes.Black, New Rectangle(p_X, Y, 11, H), SF)
                    p_X += 12

                End If

                '主要分類粒比
                If nType = 1 Then
                    '主要分類 主整粒粒比
                    .DrawString(Format(fncNullDataD(RS3.Fields("主整粒粒比").Value, "0.0"), "###0.0"), fontPrint, Brushes.Black, New Rectangle(p_X, Y, 11, H), SF)
                    p_X += 12

                    '主要分類 主着色粒粒比
                    .DrawString(Format(fncNullDataD(RS3.Fields("主着色粒粒比").Value, "0.0"), "###0.0"), fontPrint, Brushes.Black, New Rectangle(p_X, Y, 11, H), SF)
                    p_X += 12

                    '主要分類 主死米粒比
                    .DrawString(Format(fncNullDataD(RS3.Fields("主死米粒比").Value, "0.0"), "###0.0"), fontPrint, Brushes.Black, New Rectangle(p_X, Y, 11, H), SF)
                    p_X += 12

                    '主要分類 主胴割粒粒比
                    .DrawString(Format(fncNullDataD(RS3.Fields("主胴割粒粒比").Value, "0.0"), "###0.0"), fontPrint, Brushes.Black, New Rectangle(p_X, Y, 11, H), SF)
                    p_X += 12

                    '主要分類 主砕粒粒比
                    .DrawString(Format(fncNullDataD(RS3.Fields("主砕粒粒比").Value, "0.0"), "###0.0"), fontPrint, Brushes.Black, New Rectangle(p_X, Y, 11, H), SF)
                    p_X += 12

                    '主要分類 主白未熟粒比
                    .DrawString(Format(fncNullDataD(RS3.Fields("主白未熟粒比").Value, "0.0"), "###0.0"), fontPrint, Brushes.Black, New Rectangle(p_X, Y, 11, H), SF)
                    p_X += 12

                    '主要分類 主その他粒比
                    .DrawString(Format(fncNullDataD(RS3.Fields("主その他粒比").Value, "0.0"), "###0.0"), fontPrint, Brushes.Black, New Rectangle(p_X, Y, 11, H), SF)
                    p_X += 12
                End If

                '主要分類粒
                If nType = 2 Then
                    '主要分類 主整粒
                    .DrawString(Format(fncNullDataD(RS3.Fields("主整粒").Value, "0.0"), "###0"), fontPrint, Brushes.Black, New Rectangle(p_X, Y, 11, H), SF)
                    p_X += 12

                    '主要分類 主着色粒
                    .DrawString(Format(fncNullDataD(RS3.Fields("主着色粒").Value, "0.0"), "###0"), fontPrint, Brushes.Black, New Rectangle(p_X, Y, 11, H), SF)
                    p_X += 12

                    '主要分類 主死米
                    .DrawString(Format(fncNullDataD(RS3.Fields("主死米").Value, "0.0"), "###0"), fontPrint, Brushes.Black, New Rectangle(p_X, Y, 11, H), SF)
                    p_X += 12

                    '主要分類 主胴割粒
                    .DrawString(Format(fncNullDataD(RS3.Fields("主胴割粒").Value, "0.0"), "###0"), fontPrint, Brushes.Black, New Rectangle(p_X, Y, 11, H), SF)
                    p_X += 12

                    '主要分類 主砕粒
                    .DrawString(Format(fncNullDataD(RS3.Fields("主砕粒").Value, "0.0"), "###0"), fontPrint, Brushes.Black, New Rectangle(p_X, Y, 11, H), SF)
                    p_X += 12

                    '主要分類 主白未熟
                    .DrawString(Format(fncNullDataD(RS3.Fields("主白未熟").Value, "0.0"), "###0"), fontPrint, Brushes.Black, New Rectangle(p_X, Y, 11, H), SF)
                    p_X += 12

                    '主要分類 主その他
                    .DrawString(Format(fncNullDataD(RS3.Fields("主その他").Value, "0.0"), "###0"), fontPrint, Brushes.Black, New Rectangle(p_X, Y, 11, H), SF)
                    p_X += 12
                End If

                ' Restores the 7-point font for the remaining columns of this row; the new font is
                ' also the one the next row starts with.
                fontPrint.Dispose()
                fontPrint = New Font("ＭＳ ゴシック", 7, FontStyle.Bold, GraphicsUnit.Point)

                '食味測定受付番号 
                If fncNullDataL(RS3.Fields("食味測定受付番号").Value, -1) <> -1 Then
                    ' As with the reception number, the cell is left blank when the helper returns
                    ' its -1 fallback, but p_X still advances by 10.
                    .DrawString(Format(fncNullDataL(RS3.Fields("食味測定受付番号").Value, "0"), "######0"), fontPrint, Brushes.Black, New Rectangle(p_X, Y, 9, H), SF)
                End If
                p_X += 10

                '食味値測定年月日
                .DrawString(fncNullDateS(RS3.Fields("食味値測定日").Value, "yyyy/MM/dd", ""), fontPrint, Brushes.Black, New Rectangle(p_X, Y, 16, H), SF)
                ' The taste measuring date is right-aligned with SF, unlike the centred measuring
                ' date earlier in the row.
                p_X += 17

                '食味値
                .DrawString(Format(fncNullDataL(RS3.Fields("食味値").Value, "0"), "##0"), fontPrint, Brushes.Black, New Rectangle(p_X, Y, 11, H), SF)
                p_X += 12

                'アミロース
                .DrawString(Format(fncNullDataD(RS3.Fields("アミロース").Value, "0.0"), "##0.0"), fontPrint, Brushes.Black, New Rectangle(p_X, Y, 11, H), SF)
                p_X += 12

                'タンパク質
                .DrawString(Format(fncNullDataD(RS3.Fields("タンパク質").Value, "0.0"), "##0.0") + vbNewLine + fncNullString(RS3.Fields("DWA区分").Value, ""), fontPrint, Brushes.Black, New Rectangle(p_X, Y, 11, H), SF)
                ' The protein cell holds two lines, the value followed by DWA区分. Both lines share
                ' the one 10-high cell, which SF centres vertically.
                p_X += 12

                '水分
                .DrawString(Format(fncNullDataD(RS3.Fields("水分").Value, "0.0"), "##0.0"), fontPrint, Brushes.Black, New Rectangle(p_X, Y, 11, H), SF)
                p_X += 12

                '脂肪酸度
                .DrawString(Format(fncNullDataD(RS3.Fields("脂肪酸度").Value, "0.0"), "##0.0"), fontPrint, Brushes.Black, New Rectangle(p_X, Y, 11, H), SF)
                p_X += 12

                'メモ
                .DrawString(Format(fncNullString(RS3.Fields("メモ").Value, ""), ""), fontPrint, Brushes.Black, New Rectangle(p_X, Y, 55, H), SF2)

                pen.Dispose()

            End With

            'レコードポインタ移動
            SqlLoop = SqlLoop + 1
            ' RS3 is moved on only while SqlLoop is within lngKeycnt; past that point NextRecord
            ' is not called, and any remaining rows are drawn from the record RS3 currently holds.
            If SqlLoop <= lngKeycnt Then
                NextRecord(True)
            End If

        Next

        ' Releases the font left over from the last row, or the original font when the loop never
        ' ran.
        fontPrint.Dispose()

    End Sub

End Class
