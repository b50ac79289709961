' Draws one page's rows of the other-measurement detail list onto the print graphics, one record
' per row, reading each row from the shared RS3 recordset. The row count is capped at intGyousuu,
' and Count2 itself is overwritten with that cap. After each row the code increments the shared
' SqlLoop counter and moves RS3 on with NextRecord while SqlLoop has not passed lngKeycnt. The
' next page's call therefore resumes at the record where this one stopped.
Option Strict Off
Option Explicit On

Imports GrapeCity.Win.Editors

Partial Public Class frmS0034
    Inherits System.Windows.Forms.Form

    '********************************************************************************
    '　機能：一覧表（その他測定詳細）
    '　引数：ByRef e  -  PrintPageイベントの情報
    '
    '　備考：
    '********************************************************************************
    Private Sub 一覧_その他測定詳細(ByRef e As System.Drawing.Printing.PrintPageEventArgs)
        Dim GothicFont27B As New Font("ＭＳ ゴシック", 7, FontStyle.Bold, GraphicsUnit.Point)
        Dim i As Long, j As Long

        Dim intCol As Integer
        Dim intRow As Integer
        Dim myPen As Pen
        Dim ps As StringFormat = New StringFormat()
        Dim ps2 As StringFormat = New StringFormat()
        Dim ps3 As StringFormat = New StringFormat()

        '印刷ページに表示する行数を取得
        If Count2 > intGyousuu Then
            ' Capping Count2 keeps the loop within the page's row limit. Because Count2 stays
            ' changed after this method returns, a larger value is not restored for later pages.
            Count2 = intGyousuu
        End If

        For j = 0 To Count2 - 1

            Dim gr As System.Drawing.Graphics = e.Graphics
            myPen = New Pen(System.Drawing.Color.Black)
            myPen.Width = 0.1F
            myPen.Dispose()

            ' Each row sits 10 units below the previous one, starting at 50, so j = 2 gives a row
            ' top of 70 and a height of intRow (10).
            intCol = 50 + (10 * j)
            intRow = 10

            'DrawStringの引数で文字列の配置を指定
            ps.Alignment = StringAlignment.Far
            ps.LineAlignment = StringAlignment.Center
            ps2.Alignment = StringAlignment.Near
            ps2.LineAlignment = StringAlignment.Center
            ps3.Alignment = StringAlignment.Center
            ps3.LineAlignment = StringAlignment.Center
            Dim Cnt As Long
            ' Cnt is the left edge of the current cell, and each cell advances it by its width
            ' plus 1. The resulting edges are 5, 19, 29, 46, 58, 70, 82, 94 and 106 for the memo.
            Cnt = 5
            'サンプルNo
            gr.DrawString(Format(RS3.Fields("TDO_Main.サンプルNo").Value, "#########0"), GothicFont27B, Brushes.Black,
                            New Rectangle(Cnt, intCol, 13, intRow), ps)

            Cnt = Cnt + 14
            GothicFont27B.Dispose()
            GothicFont27B = New Font("ＭＳ ゴシック", 7, FontStyle.Bold, GraphicsUnit.Point)
            '受付番号
            If (modFnc.fncNullDataL(RS3.Fields("食味測定受付番号").Value, -1)) <> -1 Then
                ' The receipt cell stays blank when fncNullDataL with default -1 returns -1.
                gr.DrawString(Format(modFnc.fncNullDataL(RS3.Fields("食味測定受付番号").Value, "0"), "######0"), GothicFont27B, Brushes.Black,
                                New Rectangle(Cnt, intCol, 9, intRow), ps)
            End If
            Cnt = Cnt + 10
            '測定日
            gr.DrawString(modFnc.fncNullDateS(RS3.Fields("食味値測定日").Value, "yyyy/MM/dd", ""), GothicFont27B, Brushes.Black, New Rectangle(Cnt, intCol, 16, intRow), ps)
            Cnt = Cnt + 17
            '食味値
            gr.DrawString(Format(modFnc.fncNullDataL(RS3.Fields("食味値").Value, "0"), "##0"), GothicFont27B, Brushes.Black,
                         New Rectangle(Cnt, intCol, 11, intRow), ps)
            Cnt = Cnt + 12
            'アミロース
            gr.DrawString(Format(modFnc.fncNullDataD(RS3.Fields("アミロース").Value, "0.0"), "##0.0"), GothicFont27B, Brushes.Black,
                         New Rectangle(Cnt, intCol, 11, intRow), ps)
            Cnt = Cnt + 12
            'タンパク質
            gr.DrawString(Format(modFnc.fncNullDataD(RS3.Fields("タンパク質").Value, "0.0"), "##0.0") & vbNewLine & modFnc.fncNullString(RS3.Fields("DWA区分").Value, ""), GothicFont27B, Brushes.Black,
                         New Rectangle(Cnt, intCol, 11, intRow), ps)
            ' The protein cell holds the value and, on a second line, the DWA区分 text, both inside
            ' the same 11-wide rectangle.
            Cnt = Cnt + 12

            '水分
            gr.DrawString(Format(modFnc.fncNullDataD(RS3.Fields("水分").Value, "0.0"), "##0.0"), GothicFont27B, Brushes.Black,
                         New Rectangle(Cnt, intCol, 11, intRow), ps)
            Cnt = Cnt + 12

            '脂肪酸度
            gr.DrawString(Format(modFnc.fncNullDataD(RS3.Fields("脂肪酸度").Value, "0.0"), "##0.0"), GothicFont27B, Brushes.Black,
                         New Rectangle(Cnt, intCol, 11, intRow), ps)
            Cnt = Cnt + 12

            'メモ
            gr.DrawString(Format(modFnc.fncNullString(RS3.Fields("メモ").Value, ""), ""), GothicFont27B, Brushes.Black,
                         New Rectangle(Cnt, intCol, 200, intRow), ps2)

            gr = Nothing

            'SQL行数分
            SqlLoop = SqlLoop + 1
            '全レコード分ループ
            If SqlLoop <= lngKeycnt Then
                ' NextRecord is called only while SqlLoop has not passed lngKeycnt, so a page with
                ' more rows than records draws the last record again.
                Call NextRecord(True)
            End If
        Next
        ' This releases the font created on the final row.
        GothicFont27B.Dispose()

    End Sub

End Class
