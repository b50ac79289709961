' Draws a block of table rows onto a print page, each row combining fields from the recordsets RS3
' and RS4. nType chooses which of three sets of six breakdown columns fills the middle of each
' row: ratio fields with one decimal, or whole-number counts. Rows are stacked 10 units apart from
' y = 50. Within a row, cells are placed left to right by a running x offset. After each row, the
' shared counter SqlLoop is advanced and NextRecord is called before the next row is drawn.
Option Strict Off
Option Explicit On

Imports System.Drawing.Printing


Partial Public Class frmS0034
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' nType 0 prints the 重比 fields and 1 prints the 粒比 fields, both with one decimal, while 2
    ''' prints the plain count fields as whole numbers. Any other value draws none of the six middle
    ''' cells, so the later cells start at x = 97 instead of 175.
    ''' </summary>
    Private Sub 一覧_精米米鑑定分類詳細(ByVal nType As Integer, ByRef e As PrintPageEventArgs)
        Dim g12 As New Font("ＭＳ ゴシック", 7, FontStyle.Bold, GraphicsUnit.Point)
        Dim lngTop As Integer
        Dim lngHeight As Integer
        Dim p1 As Pen
        Dim sf As New StringFormat()
        Dim sfc As New StringFormat()
        Dim sfr As New StringFormat()
        Dim i As Long
        Dim Kurai As Long
        Dim g As System.Drawing.Graphics
        Dim rctAng As Rectangle
        '枚数指定
        If Count2 > intGyousuu Then
            Count2 = intGyousuu
        End If
        For i = 0 To Count2 - 1

            '1行単位に印刷
            g = e.Graphics

            p1 = New Pen(Color.Black)
            p1.Width = 0.1

            ' Each row is 10 units tall below a 50-unit top margin; for example, row i = 2 spans y
            ' 70 to 80.
            lngTop = 50 + (10 * i)
            lngHeight = 10

            ' 右揃えの文字配置を指定
            sfc.Alignment = StringAlignment.Far
            ' sfc is right-aligned and vertically centred, and most numeric cells use it so their
            ' digits line up on the right edge.
            sfc.LineAlignment = StringAlignment.Center

            ' 左寄せ中央揃えの文字配置を指定
            sfr.Alignment = StringAlignment.Near
            sfr.LineAlignment = StringAlignment.Center

            ' 中央揃えの文字配置を指定
            sf.Alignment = StringAlignment.Center
            sf.LineAlignment = StringAlignment.Center

            ' Kurai is the left edge of the next cell, and each step adds the cell width plus a
            ' 1-unit gap. For example, 5 + 14 = 19 for the RS4 reception number, then 29 for its
            ' date and 46 for the volume weight.
            Kurai = 5
            g.DrawString(Format(RS3.Fields("TDW_Main.サンプルNo").Value, "#########0"), g12, Brushes.Black, New Rectangle(Kurai, lngTop, 13, lngHeight), sfc)

            Kurai = Kurai + 14
            ' The number is drawn only when the helper does not return the -1 default passed to
            ' it, so an empty field leaves a blank cell instead of printing -1.
            If fncNullDataL(RS4.Fields("TDW_米鑑定.受付番号").Value, -1) <> -1 Then
                g.DrawString(Format(RS4.Fields("TDW_米鑑定.受付番号").Value, "######0"), g12, Brushes.Black, New Rectangle(Kurai, lngTop, 9, lngHeight), sfc)
            End If

            Kurai = Kurai + 10

            g.DrawString(fncNullDateS(RS4.Fields("TDW_米鑑定.測定日付").Value, "yyyy/MM/dd", ""), g12, Brushes.Black, New Rectangle(Kurai, lngTop, 17, lngHeight), sf)

            Kurai = Kurai + 17

            ' The measurement cells use a 6-point font, and the previous font is disposed before
            ' its replacement is assigned.
            g12.Dispose()
            g12 = New Font("ＭＳ ゴシック", 6, FontStyle.Bold, GraphicsUnit.Point)
            g.DrawString(Format(fncNullDataD(RS4.Fields("容積重").Value, "0.0"), "###0"), g12, Brushes.Black, New Rectangle(Kurai, lngTop, 11, lngHeight), sfc)

            Kurai = Kurai + 12

            g.DrawString(Format(fncNullDataD(RS4.Fields("水分").Value, "0.0"), "###0.0"), g12, Brushes.Black, New Rectangle(Kurai, lngTop, 11, lngHeight), sfc)

            Kurai = Kurai + 12

            ' A second reception number and date, this time from RS3, follow at x = 70 and x = 80.
            If fncNullDataL(RS3.Fields("受付番号").Value, -1) <> -1 Then
                g.DrawString(Format(RS3.Fields("受付番号").Value, "######0"), g12, Brushes.Black, New Rectangle(Kurai, lngTop, 9, lngHeight), sfc)

            End If

            Kurai = Kurai + 10

            g.DrawString(fncNullDateS(RS3.Fields("測定日付").Value, "yyyy/MM/dd", ""), g12, Brushes.Black, New Rectangle(Kurai, lngTop, 17, lngHeight), sf)

            Kurai = Kurai + 17

            g12.Dispose()
            g12 = New Font("ＭＳ ゴシック", 6, FontStyle.Bold, GraphicsUnit.Point)

            ' Kurai is 97 here, so the six cells of whichever branch runs sit at 97, 109, 121,
            ' 133, 145 and 160. The last two gaps are 15 instead of 12, which leaves Kurai at 175.
            If nType = 0 Then

                g.DrawString(Format(fncNullDataD(RS3.Fields("中完全粒重比").Value, "0.0"), "###0.0"), g12, Brushes.Black, New Rectangle(Kurai, lngTop, 11, lngHeight), sfc)
                Kurai = Kurai + 12

                g.DrawString(Format(fncNullDataD(RS3.Fields("中着色粒重比").Value, "0.0"), "###0.0"), g12, Brushes.Black, New Rectangle(Kurai, lngTop, 11, lngHeight), sfc)
                Kurai = Kurai + 12

                g.DrawString(Format(fncNullDataD(RS3.Fields("中被害粒重比").Value, "0.0"), "###0.0"), g12, Brushes.Black, New Rectangle(Kurai, lngTop, 11, lngHeight), sfc)
                Kurai = Kurai + 12

                g.DrawString(Format(fncNullDataD(RS3.Fields("中砕粒重比").Value, "0.0"), "###0.0"), g12, Brushes.Black, New Rectangle(Kurai, lngTop, 11, lngHeight), sfc)
                Kurai = Kurai + 12

                g.DrawString(Format(fncNullDataD(RS3.Fields("中粉状質粒重比").Value, "0.0"), "###0.0"), g12, Brushes.Black, New Rectangle(Kurai, lngTop, 11, lngHeight), sfc)
                Kurai = Kurai + 15

                g.DrawString(Format(fncNullDataD(RS3.Fields("中異種異物重比").Value, "0.0"), "###0.0"), g12, Brushes.Black, New Rectangle(Kurai, lngTop, 11, lngHeight), sfc)
                Kurai = Kurai + 15

            End If

            If nType = 1 Then
                g.DrawString(Format(fncNullDataD(RS3.Fields("中完全粒粒比").Value, "0.0"), "###0.0"), g12, Brushes.Black, New Rectangle(Kurai, lngTop, 11, lngHeight), sfc)
                Kurai = Kurai + 12

                g.DrawString(Format(fncNullDataD(RS3.Fields("中着色粒粒比").Value, "0.0"), "###0.0"), g12, Brushes.Black, New Rectangle(Kurai, lngTop, 11, lngHeight), sfc)
                Kurai = Kurai + 12

                g.DrawString(Format(fncNullDataD(RS3.Fields("中被害粒粒比").Value, "0.0"), "###0.0"), g12, Brushes.Black, New Rectangle(Kurai, lngTop, 11, lngHeight), sfc)
                Kurai = Kurai + 12

                g.DrawString(Format(fncNullDataD(RS3.Fields("中砕粒粒比").Value, "0.0"), "###0.0"), g12, Brushes.Black, New Rectangle(Kurai, lngTop, 11, lngHeight), sfc)
                Kurai = Kurai + 12

                g.DrawString(Format(fncNullDataD(RS3.Fields("中粉状質粒粒比").Value, "0.0"), "###0.0"), g12, Brushes.Black, New Rectangle(Kurai, lngTop, 11, lngHeight), sfc)

                Kurai = Kurai + 15

                g.DrawString(Format(fncNullDataD(RS3.Fields("中異種異物粒比").Value, "0.0"), "###0.0"), g12, Brushes.Black, New Rectangle(Kurai, lngTop, 11, lngHeight), sfc)

                Kurai = Kurai + 15

            End If

            If nType = 2 Then
                g.DrawString(Format(fncNullDataD(RS3.Fields("中完全粒").Value, "0.0"), "###0"), g12, Brushes.Black, New Rectangle(Kurai, lngTop, 11, lngHeight), sfc)
                Kurai = Kurai + 12

                g.DrawString(Format(fncNullDataD(RS3.Fields("中着色粒").Value, "0.0"), "###0"), g12, Brushes.Black, New Rectangle(Kurai, lngTop, 11, lngHeight), sfc)
                Kurai = Kurai + 12

                g.DrawString(Format(fncNullDataD(RS3.Fields("中被害粒").Value, "0.0"), "###0"), g12, Brushes.Black, New Rectangle(Kurai, lngTop, 11, lngHeight), sfc)
                Kurai = Kurai + 12

                g.DrawString(Format(fncNullDataD(RS3.Fields("中砕粒").Value, "0.0"), "###0"), g12, Brushes.Black, New Rectangle(Kurai, lngTop, 11, lngHeight), sfc)
                Kurai = Kurai + 12

                g.DrawString(Format(fncNullDataD(RS3.Fields("中粉状質粒").Value, "0.0"), "###0"), g12, Brushes.Black, New Rectangle(Kurai, lngTop, 11, lngHeight), sfc)
                Kurai = Kurai + 15

                g.DrawString(Format(fncNullDataD(RS3.Fields("中異種異物").Value, "0.0"), "###0"), g12, Brushes.Black, New Rectangle(Kurai, lngTop, 11, lngHeight), sfc)
                Kurai = Kurai + 15

            End If
            ' The switch back to 7 points means the next row starts with the same font as the
            ' first row.
            g12.Dispose()
            g12 = New Font("ＭＳ ゴシック", 7, FontStyle.Bold, GraphicsUnit.Point)

            ' The taste reception number uses the same -1 default check, so an empty value leaves
            ' its cell blank.
            If fncNullDataL(RS3.Fields("食味測定受付番号").Value, -1) <> -1 Then
                g.DrawString(Format(fncNullDataL(RS3.Fields("食味測定受付番号").Value, "0"), "######0"), g12, Brushes.Black, New Rectangle(Kurai, lngTop, 9, lngHeight), sfc)
            End If

            Kurai = Kurai + 10

            ' Unlike the two earlier centred dates, this date sits in a 16-wide cell and is
            ' right-aligned, but Kurai still advances by 17.
            g.DrawString(fncNullDateS(RS3.Fields("食味値測定日").Value, "yyyy/MM/dd", ""), g12, Brushes.Black, New Rectangle(Kurai, lngTop, 16, lngHeight), sfc)

            Kurai = Kurai + 17

            g.DrawString(Format(fncNullDataL(RS3.Fields("食味値").Value, "0"), "##0"), g12, Brushes.Black, New Rectangle(Kurai, lngTop, 11, lngHeight), sfc)
            Kurai = Kurai + 12

            g.DrawString(Format(fncNullDataD(RS3.Fields("アミロース").Value, "0.0"), "##0.0"), g12, Brushes.Black, New Rectangle(Kurai, lngTop, 11, lngHeight), sfc)
            Kurai = Kurai + 12

            ' Protein and the DWA division are joined by a line break and drawn as two lines in
            ' the same 10-unit-tall cell, centred vertically by sfc.
            g.DrawString(Format(fncNullDataD(RS3.Fields("タンパク質").Value, "0.0"), "##0.0") + vbNewLine + _
                         fncNullString(RS3.Fields("DWA区分").Value, ""), g12, Brushes.Black, New Rectangle(Kurai, lngTop, 11, lngHeight), sfc)
            Kurai = Kurai + 12

            g = Nothing
            p1.Dispose()
            ' SqlLoop counts records used across calls. NextRecord(True) runs only while SqlLoop
            ' is at most lngKeycnt, so it is never called past the lngKeycnt count.
            SqlLoop = SqlLoop + 1
            If SqlLoop <= lngKeycnt Then
                NextRecord(True)
            End If

        Next
        ' Fonts are replaced within each row, so only the 7-point font created for the final row
        ' remains to dispose here.
        g12.Dispose()
    End Sub

End Class
