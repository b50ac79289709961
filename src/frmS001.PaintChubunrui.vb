' Draws fixed-layout result tables with GDI+ onto a Graphics supplied by the caller, each with six
' category rows and three value columns (重量比, 粒数比, 粒数), a separator line, a boxed 測定粒数 total and
' an optional averaging note. Values are fetched by string key from a Class_Dictionary and drawn
' as-is, so any number formatting comes from the dictionary. Draw_精米中分類 picks its key set from
' nKaisu, while Draw_玄米中分類 always uses the unprefixed keys and is driven from the Paint event of
' Frame_玄米中分類. Each drawer begins by filling its frame white, so anything painted earlier on the
' same Graphics is erased. Every font and StringFormat is created and disposed inside a single
' call, so no drawing state is kept between paints.
Partial Public Class frmS001
    Inherits System.Windows.Forms.Form

    ''' <summary>個別データの判別結果表示</summary>
    Public Sub Draw_精米中分類(ByRef dic As Class_Dictionary, ByRef g As Graphics, nKaisu As Integer)

        ' Clears the frame, draws the header row, the six row labels and a 3-by-6 grid with row
        ' height w = 30, then fills the cells from dic using the keys chosen by nKaisu, and
        ' finishes with the total box and averaging note. The cleared area is Frame_精米中分類's size,
        ' whatever surface g actually draws on.
        With g
            '画面クリア
            .FillRectangle(Brushes.White, 0, 0, Frame_精米中分類.Width, Frame_精米中分類.Height)

            'Fontの作成
            Dim fnt As New Font("MS UI Gothic", 16, FontStyle.Bold, GraphicsUnit.Pixel)

            'StringFormatの作成
            Dim x As Integer = 8
            Dim y As Integer = 48
            Dim sf As New StringFormat
            ' Centered horizontally and bottom-aligned, so header text in a box from y = 64 to 82
            ' sits just above the grid's top edge at y = 80.
            sf.Alignment = StringAlignment.Center
            sf.LineAlignment = StringAlignment.Far

            Dim sf_right As New StringFormat(StringFormatFlags.NoClip) ' 枠を超えて表示する
            ' Right alignment with vertical centering puts each value flush against the right edge
            ' of its 80-pixel cell, midway down the row.
            sf_right.Alignment = StringAlignment.Far
            sf_right.LineAlignment = StringAlignment.Center

            Dim sf_left As New StringFormat(StringFormatFlags.NoClip) ' 枠を超えて表示する
            ' sf_left serves both the category labels in the left column and the 測定粒数 caption
            ' below the table.
            sf_left.Alignment = StringAlignment.Near
            sf_left.LineAlignment = StringAlignment.Center

            'Stringの描画
            .DrawString("重量比", fnt, Brushes.Black, New Rectangle(80, 64, 80, 18), sf)
            ' Header boxes sit at X 80, 160 and 240, matching the three 80-pixel grid columns
            ' drawn below.
            .DrawString("粒数比", fnt, Brushes.Black, New Rectangle(160, 64, 80, 18), sf)
            .DrawString("粒　数", fnt, Brushes.Black, New Rectangle(240, 64, 80, 18), sf)

            'Fontの作成
            Dim fnt_item As New Font("MS UI Gothic", 16, FontStyle.Bold, GraphicsUnit.Pixel)

            ' From here x holds the top edge of the current label row and advances by w after each
            ' label, so the six labels occupy y = 80 to 260 beside the grid rows.
            x = 80
            Dim w As Integer = 30

            .DrawString("完全粒", fnt_item, Brushes.Black, New Rectangle(8, x, 72, w), sf_left) : x += w
            .DrawString("粉状質粒", fnt_item, Brushes.Black, New Rectangle(8, x, 72, w), sf_left) : x += w
            .DrawString("被害粒", fnt_item, Brushes.Black, New Rectangle(8, x, 72, w), sf_left) : x += w
            .DrawString("着色粒", fnt_item, Brushes.Black, New Rectangle(8, x, 72, w), sf_left) : x += w
            .DrawString("砕粒", fnt_item, Brushes.Black, New Rectangle(8, x, 72, w), sf_left) : x += w
            .DrawString("異種異物", fnt_item, Brushes.Black, New Rectangle(8, x, 72, w), sf_left) : x += w


            ' Each pass outlines three cells at X 80, 160 and 240, then returns X to 80 and steps
            ' down one row, giving a grid spanning x 80 to 320 and y 80 to 260.
            Dim rect As New Rectangle(80, 80, 80, w)

            For i As Integer = 0 To 5
                .DrawRectangle(Pens.Black, rect)
                rect.X += 80
                .DrawRectangle(Pens.Black, rect)

                rect.X += 80
                .DrawRectangle(Pens.Black, rect)

                rect.X = 80
                rect.Y += w
            Next i

            Dim fnt2 As New Font("MS UI Gothic", 18, FontStyle.Bold, GraphicsUnit.Pixel)

            ' Each of these rectangles walks down one column as values are drawn, and their final
            ' Y positions after the Select decide where the separator, caption and total box go.
            Dim rect_w As New Rectangle(80, 80, 80, w)   '重量比
            Dim rect_rate As New Rectangle(160, 80, 80, w)   '粒数比
            Dim rect_pcs As New Rectangle(240, 80, 80, w)   '粒数

            ' nKaisu 0 reads the unprefixed keys and 1 to 3 read keys prefixed 個別1_ to 個別3_; every
            ' case draws six rows per column in the order of the labels at the left, so both must
            ' stay in step. With any other nKaisu no values are drawn and the three rectangles
            ' stay at Y = 80, so the separator and total box land over the top of the grid.
            Select Case nKaisu
                Case 0
                    .DrawString(dic("中完全粒重比"), fnt, Brushes.Black, rect_w, sf_right) : rect_w.Y += w
                    .DrawString(dic("中粉状質粒重比"), fnt, Brushes.Black, rect_w, sf_right) : rect_w.Y += w
                    .DrawString(dic("中被害粒重比"), fnt, Brushes.Black, rect_w, sf_right) : rect_w.Y += w
                    .DrawString(dic("中着色粒重比"), fnt, Brushes.Black, rect_w, sf_right) : rect_w.Y += w
                    .DrawString(dic("中砕粒重比"), fnt, Brushes.Black, rect_w, sf_right) : rect_w.Y += w
                    .DrawString(dic("中異種異物重比"), fnt, Brushes.Black, rect_w, sf_right) : rect_w.Y += w

                    .DrawString(dic("中完全粒粒比"), fnt, Brushes.Black, rect_rate, sf_right) : rect_rate.Y += w
                    .DrawString(dic("中粉状質粒粒比"), fnt, Brushes.Black, rect_rate, sf_right) : rect_rate.Y += w
                    .DrawString(dic("中被害粒粒比"), fnt, Brushes.Black, rect_rate, sf_right) : rect_rate.Y += w
                    .DrawString(dic("中着色粒粒比"), fnt, Brushes.Black, rect_rate, sf_right) : rect_rate.Y += w
                    .DrawString(dic("中砕粒粒比"), fnt, Brushes.Black, rect_rate, sf_right) : rect_rate.Y += w
                    ' The last ratio step is 1.5 rows instead of one, moving rect_rate to the
                    ' caption row below the table: 80 + 5 × 30 + 45 = 275.
                    .DrawString(dic("中異種異物粒比"), fnt, Brushes.Black, rect_rate, sf_right) : rect_rate.Y += w * 1.5

                    .DrawString(dic("中完全粒"), fnt, Brushes.Black, rect_pcs, sf_right) : rect_pcs.Y += w
                    .DrawString(dic("中粉状質粒"), fnt, Brushes.Black, rect_pcs, sf_right) : rect_pcs.Y += w
                    .DrawString(dic("中被害粒"), fnt, Brushes.Black, rect_pcs, sf_right) : rect_pcs.Y += w
                    .DrawString(dic("中着色粒"), fnt, Brushes.Black, rect_pcs, sf_right) : rect_pcs.Y += w
                    .DrawString(dic("中砕粒"), fnt, Brushes.Black, rect_pcs, sf_right) : rect_pcs.Y += w
                    ' The last count step is 1.25 rows: 230 + 37.5 gives 267.5, which the implicit
                    ' Integer conversion rounds to even, 268, where the separator is then drawn.
                    .DrawString(dic("中異種異物"), fnt, Brushes.Black, rect_pcs, sf_right) : rect_pcs.Y += w * 1.25
                Case 1
                    .DrawString(dic("個別1_中完全粒重比"), fnt, Brushes.Black, rect_w, sf_right) : rect_w.Y += w
                    .DrawString(dic("個別1_中粉状質粒重比"), fnt, Brushes.Black, rect_w, sf_right) : rect_w.Y += w
                    .DrawString(dic("個別1_中被害粒重比"), fnt, Brushes.Black, rect_w, sf_right) : rect_w.Y += w
                    .DrawString(dic("個別1_中着色粒重比"), fnt, Brushes.Black, rect_w, sf_right) : rect_w.Y += w
                    .DrawString(dic("個別1_中砕粒重比"), fnt, Brushes.Black, rect_w, sf_right) : rect_w.Y += w
                    .DrawString(dic("個別1_中異種異物重比"), fnt, Brushes.Black, rect_w, sf_right) : rect_w.Y += w

                    .DrawString(dic("個別1_中完全粒粒比"), fnt, Brushes.Black, rect_rate, sf_right) : rect_rate.Y += w
                    .DrawString(dic("個別1_中粉状質粒粒比"), fnt, Brushes.Black, rect_rate, sf_right) : rect_rate.Y += w
                    .DrawString(dic("個別1_中被害粒粒比"), fnt, Brushes.Black, rect_rate, sf_right) : rect_rate.Y += w
                    .DrawString(dic("個別1_中着色粒粒比"), fnt, Brushes.Black, rect_rate, sf_right) : rect_rate.Y += w
                    .DrawString(dic("個別1_中砕粒粒比"), fnt, Brushes.Black, rect_rate, sf_right) : rect_rate.Y += w
                    .DrawString(dic("個別1_中異種異物粒比"), fnt, Brushes.Black, rect_rate, sf_right) : rect_rate.Y += w * 1.5

                    .DrawString(dic("個別1_中完全粒"), fnt, Brushes.Black, rect_pcs, sf_right) : rect_pcs.Y += w
                    .DrawString(dic("個別1_中粉状質粒"), fnt, Brushes.Black, rect_pcs, sf_right) : rect_pcs.Y += w
                    .DrawString(dic("個別1_中被害粒"), fnt, Brushes.Black, rect_pcs, sf_right) : rect_pcs.Y += w
                    .DrawString(dic("個別1_中着色粒"), fnt, Brushes.Black, rect_pcs, sf_right) : rect_pcs.Y += w
                    .DrawString(dic("個別1_中砕粒"), fnt, Brushes.Black, rect_pcs, sf_right) : rect_pcs.Y += w
                    .DrawString(dic("個別1_中異種異物"), fnt, Brushes.Black, rect_pcs, sf_right) : rect_pcs.Y += w * 1.25
                Case 2
                    .DrawString(dic("個別2_中完全粒重比"), fnt, Brushes.Black, rect_w, sf_right) : rect_w.Y += w
                    .DrawString(dic("個別2_中粉状質粒重比"), fnt, Brushes.Black, rect_w, sf_right) : rect_w.Y += w
                    .DrawString(dic("個別2_中被害粒重比"), fnt, Brushes.Black, rect_w, sf_right) : rect_w.Y += w
                    .DrawString(dic("個別2_中着色粒重比"), fnt, Brushes.Black, rect_w, sf_right) : rect_w.Y += w
                    .DrawString(dic("個別2_中砕粒重比"), fnt, Brushes.Black, rect_w, sf_right) : rect_w.Y += w
                    .DrawString(dic("個別2_中異種異物重比"), fnt, Brushes.Black, rect_w, sf_right) : rect_w.Y += w

                    .DrawString(dic("個別2_中完全粒粒比"), fnt, Brushes.Black, rect_rate, sf_right) : rect_rate.Y += w
                    .DrawString(dic("個別2_中粉状質粒粒比"), fnt, Brushes.Black, rect_rate, sf_right) : rect_rate.Y += w
                    .DrawString(dic("個別2_中被害粒粒比"), fnt, Brushes.Black, rect_rate, sf_right) : rect_rate.Y += w
                    .DrawString(dic("個別2_中着色粒粒比"), fnt, Brushes.Black, rect_rate, sf_right) : rect_rate.Y += w
                    .DrawString(dic("個別2_中砕粒粒比"), fnt, Brushes.Black, rect_rate, sf_right) : rect_rate.Y += w
                    .DrawString(dic("個別2_中異種異物粒比"), fnt, Brushes.Black, rect_rate, sf_right) : rect_rate.Y += w * 1.5

                    .DrawString(dic("個別2_中完全粒"), fnt, Brushes.Black, rect_pcs, sf_right) : rect_pcs.Y += w
                    .DrawString(dic("個別2_中粉状質粒"), fnt, Brushes.Black, rect_pcs, sf_right) : rect_pcs.Y += w
                    .DrawString(dic("個別2_中被害粒"), fnt, Brushes.Black, rect_pcs, sf_right) : rect_pcs.Y += w
                    .DrawString(dic("個別2_中着色粒"), fnt, Brushes.Black, rect_pcs, sf_right) : rect_pcs.Y += w
                    .DrawString(dic("個別2_中砕粒"), fnt, Brushes.Black, rect_pcs, sf_right) : rect_pcs.Y += w
                    .DrawString(dic("個別2_中異種異物"), fnt, Brushes.Black, rect_pcs, sf_right) : rect_pcs.Y += w * 1.25
                Case 3
                    .DrawString(dic("個別3_中完全粒重比"), fnt, Brushes.Black, rect_w, sf_right) : rect_w.Y += w
                    .DrawString(dic("個別3_中粉状質粒重比"), fnt, Brushes.Black, rect_w, sf_right) : rect_w.Y += w
                    .DrawString(dic("個別3_中被害粒重比"), fnt, Brushes.Black, rect_w, sf_right) : rect_w.Y += w
                    .DrawString(dic("個別3_中着色粒重比"), fnt, Brushes.Black, rect_w, sf_right) : rect_w.Y += w
                    .DrawString(dic("個別3_中砕粒重比"), fnt, Brushes.Black, rect_w, sf_right) : rect_w.Y += w
                    .DrawString(dic("個別3_中異種異物重比"), fnt, Brushes.Black, rect_w, sf_right) : rect_w.Y += w

                    .DrawString(dic("個別3_中完全粒粒比"), fnt, Brushes.Black, rect_rate, sf_right) : rect_rate.Y += w
                    .DrawString(dic("個別3_中粉状質粒粒比"), fnt, Brushes.Black, rect_rate, sf_right) : rect_rate.Y += w
                    .DrawString(dic("個別3_中被害粒粒比"), fnt, Brushes.Black, rect_rate, sf_right) : rect_rate.Y += w
                    .DrawString(dic("個別3_中着色粒粒比"), fnt, Brushes.Black, rect_rate, sf_right) : rect_rate.Y += w
                    .DrawString(dic("個別3_中砕粒粒比"), fnt, Brushes.Black, rect_rate, sf_right) : rect_rate.Y += w
                    .DrawString(dic("個別3_中異種異物粒比"), fnt, Brushes.Black, rect_rate, sf_right) : rect_rate.Y += w * 1.5

                    .DrawString(dic("個別3_中完全粒"), fnt, Brushes.Black, rect_pcs, sf_right) : rect_pcs.Y += w
                    .DrawString(dic("個別3_中粉状質粒"), fnt, Brushes.Black, rect_pcs, sf_right) : rect_pcs.Y += w
                    .DrawString(dic("個別3_中被害粒"), fnt, Brushes.Black, rect_pcs, sf_right) : rect_pcs.Y += w
                    .DrawString(dic("個別3_中着色粒"), fnt, Brushes.Black, rect_pcs, sf_right) : rect_pcs.Y += w
                    .DrawString(dic("個別3_中砕粒"), fnt, Brushes.Black, rect_pcs, sf_right) : rect_pcs.Y += w
                    .DrawString(dic("個別3_中異種異物"), fnt, Brushes.Black, rect_pcs, sf_right) : rect_pcs.Y += w * 1.25
            End Select

            ' The separator spans x 8 to 330, across the label column and all three data columns.
            .DrawLine(Pens.Black, New Point(8, rect_pcs.Y), New Point(330, rect_pcs.Y))
            ' A further quarter row down: 268 + 7.5 = 275.5 rounds to 276, so for nKaisu 0 to 3
            ' the total box is (240, 276, 80, 30).
            rect_pcs.Y += w * 0.25

            ' rect_rate still has X = 160 here, so the caption is left-aligned in the middle
            ' column, directly left of the total box.
            .DrawString("測定粒数", fnt, Brushes.Black, rect_rate, sf_left)
            .DrawRectangle(Pens.Black, rect_pcs)

            'データの表示
            Select Case nKaisu
                ' Same key prefix rule as the table above, drawn in the larger 18-pixel font.
                Case 0
                    .DrawString(dic("測定粒数"), fnt2, Brushes.Black, rect_pcs, sf_right)
                Case 1
                    .DrawString(dic("個別1_測定粒数"), fnt2, Brushes.Black, rect_pcs, sf_right)
                Case 2
                    .DrawString(dic("個別2_測定粒数"), fnt2, Brushes.Black, rect_pcs, sf_right)
                Case 3
                    .DrawString(dic("個別3_測定粒数"), fnt2, Brushes.Black, rect_pcs, sf_right)
            End Select

            '平均値の出力
            rect_rate.X = 10
            ' With X moved to 10 the note is right-aligned in x 10 to 90, left of the caption. Val
            ' reads the leading number of the stored text and gives 0 when there is none, so the
            ' note appears only for a count of 2 or more; stored text "3" draws "3 回平均".
            If Val(dic("現平均回数")) >= 2 Then
                .DrawString(dic("現平均回数") + " 回平均", fnt, Brushes.Black, rect_rate, sf_right)
            End If

            ' The fonts and StringFormats made in this call are released here; the stock
            ' Brushes.Black and Pens.Black and the caller's Graphics are not disposed.
            fnt.Dispose() : fnt_item.Dispose() : fnt2.Dispose()
            sf.Dispose() : sf_right.Dispose() : sf_left.Dispose()

        End With
    End Sub

    ''' <summary>玄米中分類データ描画</summary>
    Private Sub Frame_玄米中分類_Paint(sender As Object, e As PaintEventArgs) Handles Frame_玄米中分類.Paint

        ' Draw_玄米中分類 fills the whole frame white first, so it must run before the date and
        ' judgment painters or it would wipe out what they draw.
        Draw_玄米中分類(dic分類, e.Graphics)

        '穀粒判別事用の日付け表示
        穀粒判別器_日付_Paint(dic分類, e.Graphics, 200, 16)

        食味計_日付_Paint(dic分類, e.Graphics, 470, 16)
        食味判定値_Paint(dic分類, True, e.Graphics, 20)
    End Sub

    ''' <summary>玄米中分類データの描画</summary>
    ''' <param name="dic">描画に使用するデータ</param>
    ''' <param name="g">描画</param>
    Public Sub Draw_玄米中分類(ByRef dic As Class_Dictionary, ByRef g As Graphics)

        ' Same layout as Draw_精米中分類 but with row height w = 32, its own six category labels and no
        ' nKaisu choice: values always come from the unprefixed keys, and every value, not only
        ' the total, uses the 18-pixel font.
        With g
            '画面クリア
            .FillRectangle(Brushes.White, 0, 0, Frame_玄米中分類.Width, Frame_玄米中分類.Height)

            'Fontの作成
            Dim fnt As New Font("MS UI Gothic", 16, FontStyle.Bold, GraphicsUnit.Pixel)

            'StringFormatの作成
            Dim x As Integer = 8
            Dim y As Integer = 48
            Dim sf As New StringFormat
            sf.Alignment = StringAlignment.Center
            sf.LineAlignment = StringAlignment.Far

            Dim sf_right As New StringFormat(StringFormatFlags.NoClip) ' 枠を超えて表示する
            sf_right.Alignment = StringAlignment.Far
            sf_right.LineAlignment = StringAlignment.Center

            Dim sf_left As New StringFormat(StringFormatFlags.NoClip) ' 枠を超えて表示する
            sf_left.Alignment = StringAlignment.Near
            sf_left.LineAlignment = StringAlignment.Center

            'Stringの描画
            .DrawString("重量比", fnt, Brushes.Black, New Rectangle(80, 64, 80, 18), sf)
            .DrawString("粒数比", fnt, Brushes.Black, New Rectangle(160, 64, 80, 18), sf)
            .DrawString("粒数", fnt, Brushes.Black, New Rectangle(240, 64, 80, 18), sf)

            'Fontの作成
            Dim fnt_item As New Font("MS UI Gothic", 16, FontStyle.Bold, GraphicsUnit.Pixel)

            x = 80
            ' With w = 32 the grid spans y 80 to 272, two pixels taller per row than the other
            ' table.
            Dim w As Integer = 32

            .DrawString("整粒", fnt_item, Brushes.Black, New Rectangle(8, x, 72, w), sf_left) : x += w
            .DrawString("未熟粒", fnt_item, Brushes.Black, New Rectangle(8, x, 72, w), sf_left) : x += w
            .DrawString("被害粒", fnt_item, Brushes.Black, New Rectangle(8, x, 72, w), sf_left) : x += w
            .DrawString("死米", fnt_item, Brushes.Black, New Rectangle(8, x, 72, w), sf_left) : x += w
            .DrawString("着色粒", fnt_item, Brushes.Black, New Rectangle(8, x, 72, w), sf_left) : x += w
            ' No advance after the last label, since x is not read again.
            .DrawString("胴割粒", fnt_item, Brushes.Black, New Rectangle(8, x, 72, w), sf_left)


            ' Same three-column grid loop as the other table, here with 32-pixel rows.
            Dim rect As New Rectangle(80, 80, 80, w)

            For i As Integer = 0 To 5
                .DrawRectangle(Pens.Black, rect)
                rect.X += 80
                .DrawRectangle(Pens.Black, rect)

                rect.X += 80
                .DrawRectangle(Pens.Black, rect)

                rect.X = 80
                rect.Y += w
            Next i

            Dim fnt2 As New Font("MS UI Gothic", 18, FontStyle.Bold, GraphicsUnit.Pixel)

            ' Value boxes start at Y = 82, two pixels below the grid lines, so each value is
            ' centered in a box spanning 82 to 114 while its cell spans 80 to 112.
            Dim rect_w As New Rectangle(80, 82, 80, w)   '重量比
            Dim rect_rate As New Rectangle(160, 82, 80, w)   '粒数比
            Dim rect_pcs As New Rectangle(240, 82, 80, w)   '粒数

            'データの表示
            .DrawString(dic("中整粒重比"), fnt2, Brushes.Black, rect_w, sf_right) : rect_w.Y += w
            .DrawString(dic("中未熟粒重比"), fnt2, Brushes.Black, rect_w, sf_right) : rect_w.Y += w
            .DrawString(dic("中被害粒重比"), fnt2, Brushes.Black, rect_w, sf_right) : rect_w.Y += w
            .DrawString(dic("中死米重比"), fnt2, Brushes.Black, rect_w, sf_right) : rect_w.Y += w
            .DrawString(dic("中着色粒重比"), fnt2, Brushes.Black, rect_w, sf_right) : rect_w.Y += w
            .DrawString(dic("中胴割粒重比"), fnt2, Brushes.Black, rect_w, sf_right) : rect_w.Y += w

            .DrawString(dic("中整粒粒比"), fnt2, Brushes.Black, rect_rate, sf_right) : rect_rate.Y += w
            .DrawString(dic("中未熟粒粒比"), fnt2, Brushes.Black, rect_rate, sf_right) : rect_rate.Y += w
            .DrawString(dic("中被害粒粒比"), fnt2, Brushes.Black, rect_rate, sf_right) : rect_rate.Y += w
            .DrawString(dic("中死米粒比"), fnt2, Brushes.Black, rect_rate, sf_right) : rect_rate.Y += w
            .DrawString(dic("中着色粒粒比"), fnt2, Brushes.Black, rect_rate, sf_right) : rect_rate.Y += w
            ' The 1.5-row step puts rect_rate on the caption row: 82 + 5 × 32 + 48 = 290.
            .DrawString(dic("中胴割粒粒比"), fnt2, Brushes.Black, rect_rate, sf_right) : rect_rate.Y += w * 1.5

            .DrawString(dic("中整粒"), fnt2, Brushes.Black, rect_pcs, sf_right) : rect_pcs.Y += w
            .DrawString(dic("中未熟粒"), fnt2, Brushes.Black, rect_pcs, sf_right) : rect_pcs.Y += w
            .DrawString(dic("中被害粒"), fnt2, Brushes.Black, rect_pcs, sf_right) : rect_pcs.Y += w
            .DrawString(dic("中死米"), fnt2, Brushes.Black, rect_pcs, sf_right) : rect_pcs.Y += w
            .DrawString(dic("中着色粒"), fnt2, Brushes.Black, rect_pcs, sf_right) : rect_pcs.Y += w
            ' The 1.25-row step gives 242 + 40 = 282, the y of the separator line.
            .DrawString(dic("中胴割粒"), fnt2, Brushes.Black, rect_pcs, sf_right) : rect_pcs.Y += w * 1.25

            .DrawLine(Pens.Black, New Point(8, rect_pcs.Y), New Point(330, rect_pcs.Y))
            ' 282 + 8 = 290, so here the total box (240, 290, 80, 32) and the caption row share
            ' the same Y, with no rounding involved.
            rect_pcs.Y += w * 0.25

            .DrawString("測定粒数", fnt, Brushes.Black, rect_rate, sf_left)
            .DrawRectangle(Pens.Black, rect_pcs)


            ' Always the unprefixed 測定粒数 key, matching the table values above.
            .DrawString(dic("測定粒数"), fnt2, Brushes.Black, rect_pcs, sf_right)

            '平均値の出力
            rect_rate.X = 10
            ' Same rule as the other drawer: shown only when Val of the stored count is 2 or more,
            ' right-aligned in x 10 to 90.
            If Val(dic("現平均回数")) >= 2 Then
                .DrawString(dic("現平均回数") + " 回平均", fnt, Brushes.Black, rect_rate, sf_right)
            End If

            ' Releases the fonts and StringFormats created in this call; the caller keeps
            ' ownership of g.
            fnt.Dispose() : fnt_item.Dispose() : fnt2.Dispose()
            sf.Dispose() : sf_right.Dispose() : sf_left.Dispose()

        End With
    End Sub


End Class
