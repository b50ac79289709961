' Draws one page's rows of the detail list onto a print page, reading each row from the RS3
' recordset and placing every value in a fixed-width cell at hard-coded coordinates. The nType
' argument picks which of three six-column groups fills the middle of the row; the leading and
' trailing columns are the same for every type. The routine relies on form-level state: Count2 and
' intGyousuu bound the row count, and SqlLoop against lngKeycnt decides whether NextRecord moves
' RS3 on after each row. So RS3 must already sit on the page's first record when this is called.
Option Explicit On

Imports System.Drawing.Printing

Partial Public Class frmS0034
    Inherits System.Windows.Forms.Form

    ' ///// グラフＦＲＭ上書き用 /////
    'add start 20171221
    'manual  start 20180124
    'manual end 20180124

    'add end   20171221

    ''' <summary>
    ''' 一覧データのプリントエリアを生成します(精米中分類詳細)
    ''' </summary>
    ''' <param name="nType">
    '''   精米中分類詳細内容区分 0：重比分布、1：粒比分布、2：粒数
    ''' </param>
    ''' <param name="e">印刷データ</param>
    ''' <remarks></remarks>
    Private Sub 一覧_精米中分類詳細(ByVal nType As Integer, ByRef e As System.Drawing.Printing.PrintPageEventArgs)

        ' The 7-point font is for the leading and trailing columns. It is swapped for a 6-point
        ' font around the middle group on every row.
        Dim pfont As Font = New Font("ＭＳ ゴシック", 7, FontStyle.Bold, GraphicsUnit.Point)
        Dim i As Long
        Dim j As Integer
        Dim strText As String
        Dim yPos As Integer
        Dim intH As Integer
        Dim objP As Pen
        'add start 20171221
        Dim sft As New StringFormat
        Dim sf As New StringFormat
        Dim sfc As New StringFormat

        'モデル用
        Dim xMdl As Long
        Dim yMdl As Integer
        Dim Gx2 As Graphics
        Dim rect As Rectangle
        Dim blnFlg As Boolean
        'add end   20171221

        '集計数とページ当たりの行数で小さい数を計算(行数を少なくするポイントのときにあわせて付加)
        If Count2 > intGyousuu Then
            ' The clamp writes back to Count2 itself, so the caller sees the reduced count. For
            ' example, Count2 = 120 with intGyousuu = 100 draws 100 rows. A Count2 of zero or less
            ' draws nothing.
            Count2 = intGyousuu
        End If
        ' Each row is 10 units tall, starting at y = 50. Row i = 3 therefore has yMdl = 50 + 30 =
        ' 80.
        For i = 0 To Count2 - 1
            With e
                Gx2 = .Graphics
                objP = New Pen(Color.Black)
                objP.Width = 0.1F
                'y座標を設定
                yMdl = 50 + (10 * i)
                '１行の高さ
                intH = 10
                ' Three string formats are used: right-aligned for numbers, left-aligned for the
                ' memo, and centred for the first date. All of them centre the text vertically in
                ' its cell.
                sft.Alignment = StringAlignment.Far
                sft.LineAlignment = StringAlignment.Center
                sf.Alignment = StringAlignment.Near
                sf.LineAlignment = StringAlignment.Center
                sfc.Alignment = StringAlignment.Center
                sfc.LineAlignment = StringAlignment.Center

                ' Each column advances xMdl by its cell width plus a one-unit gap. The x positions
                ' are 5, 19 and 29; then 46 to 106 in steps of 12 for the middle group; then 118,
                ' 128, 145, 157, 169 and 181; and finally 193 for the memo.
                xMdl = 5
                Gx2.DrawString(Format(RS3.Fields("TDW_Main.サンプルNo").Value, "#########0"), pfont, Brushes.Black, New Rectangle(xMdl, yMdl, 13, intH), sft)
                xMdl = xMdl + 14

                ' -1 is passed as the fallback, so when the helper returns -1 the receipt cell
                ' stays blank. Its x step is still taken, which keeps the later columns aligned.
                If fncNullDataL(RS3.Fields("受付番号").Value, -1) <> -1 Then
                    Gx2.DrawString(Format(RS3.Fields("受付番号").Value, "######0"), pfont, Brushes.Black, New Rectangle(xMdl, yMdl, 9, intH), sft)
                End If
                xMdl = xMdl + 10

                Gx2.DrawString(fncNullDateS(RS3.Fields("測定日付").Value, "yyyy/MM/dd"), pfont, Brushes.Black, New Rectangle(xMdl, yMdl, 17, intH), sfc)
                xMdl = xMdl + 17

                ' The old font is disposed before it is replaced, so only one font object is alive
                ' at a time.
                pfont.Dispose()
                pfont = New Font("ＭＳ ゴシック", 6, FontStyle.Bold, GraphicsUnit.Point)
                ' Type 0 prints weight ratios with one decimal place.
                If nType = 0 Then
                    Gx2.DrawString(Format(fncNullDataD(RS3.Fields("中完全粒重比").Value, "0.0"), "###0.0"), pfont, Brushes.Black, New Rectangle(xMdl, yMdl, 11, intH), sft)
                    xMdl = xMdl + 12

                    Gx2.DrawString(Format(fncNullDataD(RS3.Fields("中着色粒重比").Value, "0.0"), "###0.0"), pfont, Brushes.Black, New Rectangle(xMdl, yMdl, 11, intH), sft)
                    xMdl = xMdl + 12

                    Gx2.DrawString(Format(fncNullDataD(RS3.Fields("中被害粒重比").Value, "0.0"), "###0.0"), pfont, Brushes.Black, New Rectangle(xMdl, yMdl, 11, intH), sft)
                    xMdl = xMdl + 12

                    Gx2.DrawString(Format(fncNullDataD(RS3.Fields("中砕粒重比").Value, "0.0"), "###0.0"), pfont, Brushes.Black, New Rectangle(xMdl, yMdl, 11, intH), sft)
                    xMdl = xMdl + 12

                    Gx2.DrawString(Format(fncNullDataD(RS3.Fields("中粉状質粒重比").Value, "0.0"), "###0.0"), pfont, Brushes.Black, New Rectangle(xMdl, yMdl, 11, intH), sft)
                    xMdl = xMdl + 12

                    Gx2.DrawString(Format(fncNullDataD(RS3.Fields("中異種異物重比").Value, "0.0"), "###0.0"), pfont, Brushes.Black, New Rectangle(xMdl, yMdl, 11, intH), sft)
                    xMdl = xMdl + 12
                End If

                ' Type 1 prints the grain-ratio versions of the same six categories, also with one
                ' decimal place.
                If nType = 1 Then
                    Gx2.DrawString(Format(fncNullDataD(RS3.Fields("中完全粒粒比").Value, "0.0"), "###0.0"), pfont, Brushes.Black, New Rectangle(xMdl, yMdl, 11, intH), sft)
                    xMdl = xMdl + 12

                    Gx2.DrawString(Format(fncNullDataD(RS3.Fields("中着色粒粒比").Value, "0.0"), "###0.0"), pfont, Brushes.Black, New Rectangle(xMdl, yMdl, 11, intH), sft)
                    xMdl = xMdl + 12

                    Gx2.DrawString(Format(fncNullDataD(RS3.Fields("中被害粒粒比").Value, "0.0"), "###0.0"), pfont, Brushes.Black, New Rectangle(xMdl, yMdl, 11, intH), sft)
                    xMdl = xMdl + 12

                    Gx2.DrawString(Format(fncNullDataD(RS3.Fields("中砕粒粒比").Value, "0.0"), "###0.0"), pfont, Brushes.Black, New Rectangle(xMdl, yMdl, 11, intH), sft)
                    xMdl = xMdl + 12

                    Gx2.DrawString(Format(fncNullDataD(RS3.Fields("中粉状質粒粒比").Value, "0.0"), "###0.0"), pfont, Brushes.Black, New Rectangle(xMdl, yMdl, 11, intH), sft)
                    xMdl = xMdl + 12

                    Gx2.DrawString(Format(fncNullDataD(RS3.Fields("中異種異物粒比").Value, "0.0"), "###0.0"), pfont, Brushes.Black, New Rectangle(xMdl, yMdl, 11, intH), sft)
                    xMdl = xMdl + 12
                End If

                ' Type 2 prints counts. The "###0" format drops the decimal part, so a value of
                ' 12.0 prints as 12.
                If nType = 2 Then
                    Gx2.DrawString(Format(fncNullDataD(RS3.Fields("中完全粒").Value, "0.0"), "###0"), pfont, Brushes.Black, New Rectangle(xMdl, yMdl, 11, intH), sft)
                    xMdl = xMdl + 12

                    Gx2.DrawString(Format(fncNullDataD(RS3.Fields("中着色粒").Value, "0.0"), "###0"), pfont, Brushes.Black, New Rectangle(xMdl, yMdl, 11, intH), sft)
                    xMdl = xMdl + 12

                    Gx2.DrawString(Format(fncNullDataD(RS3.Fields("中被害粒").Value, "0.0"), "###0"), pfont, Brushes.Black, New Rectangle(xMdl, yMdl, 11, intH), sft)
                    xMdl = xMdl + 12

                    Gx2.DrawString(Format(fncNullDataD(RS3.Fields("中砕粒").Value, "0.0"), "###0"), pfont, Brushes.Black, New Rectangle(xMdl, yMdl, 11, intH), sft)
                    xMdl = xMdl + 12

                    Gx2.DrawString(Format(fncNullDataD(RS3.Fields("中粉状質粒").Value, "0.0"), "###0"), pfont, Brushes.Black, New Rectangle(xMdl, yMdl, 11, intH), sft)
                    xMdl = xMdl + 12

                    Gx2.DrawString(Format(fncNullDataD(RS3.Fields("中異種異物").Value, "0.0"), "###0"), pfont, Brushes.Black, New Rectangle(xMdl, yMdl, 11, intH), sft)
                    xMdl = xMdl + 12
                End If

                ' The 7-point font is restored for the trailing columns, and that same font object
                ' is disposed first on the next row.
                pfont.Dispose()
                pfont = New Font("ＭＳ ゴシック", 7, FontStyle.Bold, GraphicsUnit.Point)
                ' This uses the same -1 fallback test as the first receipt number: the cell stays
                ' blank, but the x step of 10 is still taken.
                If fncNullDataL(RS3.Fields("食味測定受付番号").Value, -1) <> -1 Then
                    Gx2.DrawString(Format(fncNullDataL(RS3.Fields("食味測定受付番号").Value, "0"), "######0"), pfont, Brushes.Black, New Rectangle(xMdl, yMdl, 9, intH), sft)
                End If
                xMdl = xMdl + 10

                Gx2.DrawString(fncNullDateS(RS3.Fields("食味値測定日").Value, "yyyy/MM/dd"), pfont, Brushes.Black, New Rectangle(xMdl, yMdl, 16, intH), sft)
                xMdl = xMdl + 17

                Gx2.DrawString(Format(fncNullDataL(RS3.Fields("食味値").Value, "0"), "##0"), pfont, Brushes.Black, New Rectangle(xMdl, yMdl, 11, intH), sft)
                xMdl = xMdl + 12

                Gx2.DrawString(Format(fncNullDataD(RS3.Fields("アミロース").Value, "0.0"), "##0.0"), pfont, Brushes.Black, New Rectangle(xMdl, yMdl, 11, intH), sft)
                xMdl = xMdl + 12

                ' The DWA区分 text goes on a second line under the protein value, inside the same
                ' 10-unit-high cell.
                Gx2.DrawString(Format(fncNullDataD(RS3.Fields("タンパク質").Value, "0.0"), "##0.0") & vbCrLf & fncNullString(RS3.Fields("DWA区分").Value, ""), pfont, Brushes.Black, New Rectangle(xMdl, yMdl, 11, intH), sft)
                xMdl = xMdl + 12

                Gx2.DrawString(Format(fncNullDataD(RS3.Fields("水分").Value, "0.0"), "##0.0"), pfont, Brushes.Black, New Rectangle(xMdl, yMdl, 11, intH), sft)
                xMdl = xMdl + 12

                ' The memo is the last and widest cell, 70 units starting at x = 193, so its right
                ' edge is at 263.
                Gx2.DrawString(Format(fncNullString(RS3.Fields("メモ").Value, ""), ""), pfont, Brushes.Black, New Rectangle(xMdl, yMdl, 70, intH), sf)
                ' This only drops the local reference. The Graphics object belongs to the print
                ' event and is not disposed here.
                Gx2 = Nothing
                objP.Dispose()
            End With

            ' SqlLoop counts rows across calls, not per page.
            SqlLoop = SqlLoop + 1
            '件数とSQLのループチェック(デフォルトは100件)
            If SqlLoop <= lngKeycnt Then
                ' RS3 is moved on only while SqlLoop ≤ lngKeycnt, so once the last keyed record
                ' has been drawn the recordset stays where it is.
                Call NextRecord(True)
            End If
        Next i
        ' This disposes whichever 7-point font the last row left alive.
        pfont.Dispose()
    End Sub

End Class
