' Draws the left-hand block of a printed slip onto the page Graphics of a PrintPageEventArgs,
' taking values from a Class_Dictionary and from the current selections in frmMainSokutei's combo
' boxes. Hidari2 prints the heading and unit titles, frames the area with a rectangle, then writes
' labelled rows from top to bottom. A running y position advances by 5 per row, so only rows whose
' bln flags are set take up space. The pen, alignment and font live in class-level fields shared
' with the rest of the form; fontSet is disposed and replaced at each size change, and the last
' font is left in the field for the next caller to dispose. The layout splits on the dictionary's
' unit-type entry: type "1" adds 米鑑定ユニット receipt-number and measurement-date rows, while other
' types omit them and print the memo in a smaller font slightly higher up.
Imports Microsoft.VisualBasic.ApplicationServices
Imports System.Drawing.Text
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Imports System.Windows.Forms.Application
Imports System.Drawing.Imaging
Imports System.Math
Imports ZXing

Partial Public Class frmTanpyouPring2
    Inherits System.Windows.Forms.Form

#Region "内部変数 "

    ''フォントのデータ
    ''描画線用のペン

    '開始位置
#End Region


    '---印刷結果　改良
    Private Sub Hidari2(ByRef e As System.Drawing.Printing.PrintPageEventArgs, ByRef dic As Class_Dictionary, _
                         ByVal iKomeType As Integer, ByVal iDataType As Integer, Optional ByVal bForGazou As Boolean = False)


        ' Local alias only; this Graphics belongs to the print event and is the target of every
        ' draw call below.
        Dim Graph As Graphics = e.Graphics

        'ペンの太さ設定
        PenStyle.Width = 0.1
        ' The shared pen is reset on every call to a thin, solid, black line, so settings left by
        ' other drawing code do not carry into this block's rectangles.
        PenStyle.DashStyle = Drawing2D.DashStyle.Solid

        PenStyle.Color = System.Drawing.Color.Black '色

        ' Near/Near alignment makes each point passed to DrawString the top-left corner of the
        ' text, which the fixed columns (14, 17, 18.5, 51) rely on.
        Align.Alignment = StringAlignment.Near '左寄せ
        Align.LineAlignment = StringAlignment.Near '上寄せ


        ' fontSet may still hold a font left by an earlier call, so it is disposed before being
        ' replaced; the Nothing check covers the case where no font has been created yet.
        If fontSet IsNot Nothing Then fontSet.Dispose()
        fontSet = New Font("ＭＳ ゴシック", 20, FontStyle.Bold, GraphicsUnit.Point)

        ' The heading text comes from strTanpyou1 and is printed at 20 point, above the frame that
        ' starts at y = 20.
        Dim strTitle As String = strTanpyou1
        Dim xTitle As Integer = 13
        Dim yTitle As Integer = 10
        Graph.DrawString(strTitle, fontSet, Brushes.Black, xTitle, yTitle, Align) '印刷文字列描画

        fontSet.Dispose()
        fontSet = New Font("ＭＳ ゴシック", 18, FontStyle.Bold, GraphicsUnit.Point)

        ' タイトル
        If Not bForGazou Then
            ' Unit titles are skipped entirely when bForGazou is True. For unit type "1", cmdsw1 =
            ' 3 prints only 食味計; otherwise iDataType 0 selects 米鑑定ユニット and any other value selects
            ' 穀粒判別器 at x = 120, with 食味計 beside it at x = 225.
            If dic("使用ユニット種別") = "1" Then
                If cmdsw1 = 3 Then
                    Graph.DrawString("食味計", fontSet, Brushes.Black, 224, 21, Align) '印刷文字列描画
                Else
                    If iDataType = 0 Then
                        Graph.DrawString("米鑑定ユニット", fontSet, Brushes.Black, 120, 21, Align)   '印刷文字列描画
                    Else
                        Graph.DrawString("穀粒判別器", fontSet, Brushes.Black, 120, 21, Align) '印刷文字列描画
                    End If
                    Graph.DrawString("食味計", fontSet, Brushes.Black, 225, 21, Align) '印刷文字列描画
                End If
            Else
                ' For other unit types the choice depends only on cmdsw1: 3 gives 食味計 alone, and
                ' anything else gives 穀粒判別器 plus 食味計, whatever iDataType is.
                If cmdsw1 = 3 Then
                    Graph.DrawString("食味計", fontSet, Brushes.Black, 224, 21, Align) '印刷文字列描画
                Else
                    Graph.DrawString("穀粒判別器", fontSet, Brushes.Black, 120, 21, Align) '印刷文字列描画
                    Graph.DrawString("食味計", fontSet, Brushes.Black, 225, 21, Align)   '印刷文字列描画
                End If
            End If

        End If
        ' The frame spans x 13 to 80 and y 20 to 196. Data rows start at y = 22 and the memo box
        ' ends at 195 (192 in the other branch), so everything below is laid out to fall inside
        ' it.
        Graph.DrawRectangle(PenStyle, 13, 20, 67, 176)  '　印刷範囲の四角

        ' All data rows use this 12 point font, and the row pitch of 5 is sized to it.
        fontSet.Dispose()
        fontSet = New Font("ＭＳ ゴシック", 12, FontStyle.Bold, GraphicsUnit.Point)
        Dim tmpY As Integer
        Dim tmpX As Integer

        ' Both branches draw the same rows in the same order, except that this one adds the
        ' 米鑑定ユニット sub-rows and keeps the 12 point font for the memo.
        If dic("使用ユニット種別") = "1" Then

            ' tmpY is the running row position and tmpX the value column; captions go at x = 14
            ' and sub-captions are indented to 17. Sample No lands at y 22 and Soft No at 27, so
            ' the first optional row starts at 32.
            tmpY = 22
            tmpX = 51

            Graph.DrawString("サンプルNo", fontSet, Brushes.Black, 14, tmpY, Align) '印刷文字列描画
            Graph.DrawString(dic("サンプルNo"), fontSet, Brushes.Black, tmpX, tmpY, Align) '印刷文字列描画
            tmpY += 5


            Graph.DrawString("ソフトNo", fontSet, Brushes.Black, 14, tmpY, Align) '印刷文字列描画
            Graph.DrawString(dic("ソフトNo"), fontSet, Brushes.Black, tmpX, tmpY, Align) '印刷文字列描画
            tmpY += 5


            ' The receipt-number caption takes its own row, and the numbers for each unit follow
            ' as indented sub-rows. With cmdsw1 = 3 the 穀粒判別器 sub-row is dropped.
            If blnhukeno = True Then
                Graph.DrawString("受付番号", fontSet, Brushes.Black, 14, tmpY, Align)  '印刷文字列描画
                tmpY = tmpY + 5
                If cmdsw1 <> 3 Then
                    ' The 米鑑定ユニット number appears only when its flag is set, iDataType is 0 and
                    ' cmdsw1 is not 3, and it is placed before the 穀粒判別器 row.
                    If blnKomeKanteiUkeNo = True And iDataType = 0 Then
                        Graph.DrawString("米鑑定ユニット", fontSet, Brushes.Black, 17, tmpY, Align)  '印刷文字列描画
                        Graph.DrawString(dic("米鑑定_受付番号"), fontSet, Brushes.Black, tmpX, tmpY, Align) '印刷文字列描画
                        tmpY += 5

                    End If
                    Graph.DrawString("穀粒判別器", fontSet, Brushes.Black, 17, tmpY, Align)  '印刷文字列描画
                    Graph.DrawString(dic("受付番号"), fontSet, Brushes.Black, tmpX, tmpY, Align) '印刷文字列描画
                    tmpY = tmpY + 5
                End If
                ' The 食味計 number depends only on blnhukeno_S, so it prints even when cmdsw1 is 3.
                If blnhukeno_S = True Then
                    Graph.DrawString("食味計", fontSet, Brushes.Black, 17, tmpY, Align)  '印刷文字列描画
                    Graph.DrawString(dic("食味測定受付番号"), fontSet, Brushes.Black, tmpX, tmpY, Align) '印刷文字列描画
                    tmpY = tmpY + 5
                End If
            End If
            ' The caption row is used whenever the flag is set, even if the code is blank or
            ' non-numeric and no value is written.
            If blnhukecd = True Then
                Graph.DrawString("受付コード", fontSet, Brushes.Black, 14, tmpY, Align)  '印刷文字列描画
                If IsNumeric(dic("受付コード")) Then
                    ' Numeric codes are zero-padded to 12 digits, so "123" prints as 000000000123.
                    Graph.DrawString(Format(CLng(dic("受付コード")), "000000000000"), fontSet, Brushes.Black, tmpX, tmpY, Align) '印刷文字列描画
                End If
                tmpY = tmpY + 5
            End If

            ' The shared 測定日付 caption is printed once if any of the three date flags is set; each
            ' unit's date then follows on its own sub-row, gated by its own conditions.
            If blnhsokudate = True Or blnhsokudate_S = True Or blnKomeKanteiSokuDate = True Then
                Graph.DrawString("測定日付", fontSet, Brushes.Black, 14, tmpY, Align)   '印刷文字列描画
                tmpY = tmpY + 5
            End If
            Dim dt As Date
            ' The 米鑑定ユニット date uses TryParse and formats yyyy/MM/dd directly. An unparsable value
            ' leaves the sub-row caption with an empty value column, but tmpY still advances.
            If blnKomeKanteiSokuDate = True And cmdsw1 <> 3 And iDataType = 0 Then
                Graph.DrawString("米鑑定ユニット", fontSet, Brushes.Black, 17, tmpY, Align)  '印刷文字列描画
                If DateTime.TryParse(dic("米鑑定_測定日付"), dt) Then
                    Graph.DrawString(dt.ToString("yyyy/MM/dd"), fontSet, Brushes.Black, tmpX, tmpY, Align) '印刷文字列描画
                End If
                tmpY += 5
            End If
            If blnhsokudate = True And cmdsw1 <> 3 Then

                Graph.DrawString("穀粒判別器", fontSet, Brushes.Black, 17, tmpY, Align)  '印刷文字列描画
                If IsDate(dic("測定日付")) Then
                    ' Mid keeps only the first ten characters of the stored value before they are
                    ' handed to fncNullDateS.
                    Graph.DrawString(fncNullDateS(Mid(dic("測定日付"), 1, 10), "yyyy/MM/dd", ""), fontSet, Brushes.Black, tmpX, tmpY, Align) '印刷文字列描画
                End If
                tmpY += 5

            End If
            If blnhsokudate_S = True Then
                Graph.DrawString("食味計", fontSet, Brushes.Black, 17, tmpY, Align)  '印刷文字列描画
                ' Same pattern as the 穀粒判別器 row, applied to 食味値測定日, but this row is printed even
                ' when cmdsw1 is 3.
                If IsDate(dic("食味値測定日")) Then
                    Graph.DrawString(fncNullDateS(Mid(dic("食味値測定日"), 1, 10), "yyyy/MM/dd", ""), fontSet, Brushes.Black, tmpX, tmpY, Align) '印刷文字列描画
                End If
                tmpY += 5
            End If

            If blnhukedate = True Then
                Graph.DrawString("受付日付", fontSet, Brushes.Black, 14, tmpY, Align)  '印刷文字列描画
                ' 受付日付 is passed whole to fncNullDateS, unlike the measurement dates, which are
                ' cut to ten characters first.
                If IsDate(dic("受付日付")) Then
                    Graph.DrawString(fncNullDateS(dic("受付日付"), "yyyy/MM/dd", ""), fontSet, Brushes.Black, tmpX, tmpY, Align) '印刷文字列描画
                End If
                tmpY += 5
            End If

            If blnhnensan = True Then
                Graph.DrawString("年　産", fontSet, Brushes.Black, 14, tmpY, Align)  '印刷文字列描画
                Graph.DrawString(dic("年産"), fontSet, Brushes.Black, tmpX, tmpY, Align) '印刷文字列描画
                tmpY = tmpY + 5
            End If
            If blnhlotNo = True Then
                Graph.DrawString("ロットNo", fontSet, Brushes.Black, 14, tmpY, Align) '印刷文字列描画
                Graph.DrawString(dic("ロットNo"), fontSet, Brushes.Black, tmpX, tmpY, Align) '印刷文字列描画
                tmpY = tmpY + 5
            End If
            ' The grade text is read from frmMainSokutei's combo box at print time rather than
            ' from dic, so it reflects the form's current selection.
            If blnhhini = True Then
                Graph.DrawString("品　位", fontSet, Brushes.Black, 14, tmpY, Align)  '印刷文字列描画
                Graph.DrawString(frmMainSokutei.cmbHini.Text, fontSet, Brushes.Black, tmpX, tmpY, Align) '印刷文字列描画
                tmpY = tmpY + 5
            End If
            If blnhhinsyu = True Then
                Graph.DrawString("品　種", fontSet, Brushes.Black, 14, tmpY, Align)  '印刷文字列描画
                s = frmMainSokutei.cmbHinsyu_0.Text
                ' Variety names longer than five characters are split into the first five and the
                ' rest, on two rows, each clipped to a 35 by 5 box. A seven-character name puts
                ' characters 1–5 at tmpY and 6–7 at tmpY + 5.
                If s.Length > 5 Then
                    Graph.DrawString(s.Substring(0, 5), fontSet, Brushes.Black, New RectangleF(tmpX, tmpY, 35, 5), Align) '印刷文字列描画
                    tmpY = tmpY + 5
                    Graph.DrawString(s.Substring(5), fontSet, Brushes.Black, New RectangleF(tmpX, tmpY, 35, 5), Align) '印刷文字列描画
                    tmpY = tmpY + 5
                Else
                    ' Short names still use two rows (tmpY advances by 10), so the rows below sit
                    ' at the same height whatever the name length.
                    Graph.DrawString(s, fontSet, Brushes.Black, New RectangleF(tmpX, tmpY, 35, 5), Align) '印刷文字列描画
                    tmpY = tmpY + 5
                    tmpY = tmpY + 5
                End If
            End If
            ' The captions for the free date and for the two decimal free items below come from
            ' strJFreeDateN and strJSyousuu1N/2N rather than fixed labels.
            If blnhFreeDate = True Then
                Graph.DrawString(strJFreeDateN, fontSet, Brushes.Black, 14, tmpY, Align) '印刷文字列描画
                If IsDate(dic("自由日付")) Then
                    Graph.DrawString(fncNullDateS(dic("自由日付"), "yyyy/MM/dd", ""), fontSet, Brushes.Black, tmpX, tmpY, Align) '印刷文字列描画
                End If
                tmpY = tmpY + 5
            End If
            If blnhSyousuu1 = True Then
                Graph.DrawString(strJSyousuu1N, fontSet, Brushes.Black, 14, tmpY, Align) '印刷文字列描画
                Graph.DrawString(dic("自由項目小数点１"), fontSet, Brushes.Black, tmpX, tmpY, Align) '印刷文字列描画
                tmpY = tmpY + 5
            End If
            If blnhSyousuu2 = True Then
                Graph.DrawString(strJSyousuu2N, fontSet, Brushes.Black, 14, tmpY, Align) '印刷文字列描画
                Graph.DrawString(dic("自由項目小数点２"), fontSet, Brushes.Black, tmpX, tmpY, Align) '印刷文字列描画
                tmpY = tmpY + 5
            End If
            ' Each of the four free items takes two rows: the caption at x = 14, then the combo
            ' box text on the next row, indented to 18.5.
            If blnhkoumoku1 = True Then
                Graph.DrawString(strJkoumoku1, fontSet, Brushes.Black, 14, tmpY, Align) '印刷文字列描画
                tmpY += 5
                Graph.DrawString(frmMainSokutei.cmbKoumoku1_0.Text, fontSet, Brushes.Black, 18.5, tmpY, Align) '印刷文字列描画
                tmpY += 5
            End If
            If blnhkoumoku2 = True Then
                Graph.DrawString(strJkoumoku2, fontSet, Brushes.Black, 14, tmpY, Align) '印刷文字列描画
                tmpY += 5
                Graph.DrawString(frmMainSokutei.cmbKoumoku2_0.Text, fontSet, Brushes.Black, 18.5, tmpY, Align) '印刷文字列描画
                tmpY += 5
            End If
            If blnhkoumoku3 = True Then
                Graph.DrawString(strJkoumoku3, fontSet, Brushes.Black, 14, tmpY, Align) '印刷文字列描画
                tmpY += 5
                Graph.DrawString(frmMainSokutei.cmbKoumoku3_0.Text, fontSet, Brushes.Black, 18.5, tmpY, Align) '印刷文字列描画
                tmpY += 5
            End If
            If blnhkoumoku4 = True Then
                Graph.DrawString(strJkoumoku4, fontSet, Brushes.Black, 14, tmpY, Align) '印刷文字列描画
                tmpY += 5
                s = frmMainSokutei.cmbKoumoku4_0.Text
                ' Item 4 splits at ten characters instead of five and uses a wider 50 by 10 box;
                ' like the variety row, it always advances tmpY by 10.
                If s.Length > 10 Then
                    Graph.DrawString(s.Substring(0, 10), fontSet, Brushes.Black, New RectangleF(18.5, tmpY, 50, 10), Align) '印刷文字列描画
                    tmpY += 5
                    Graph.DrawString(s.Substring(10), fontSet, Brushes.Black, New RectangleF(18.5, tmpY, 50, 10), Align) '印刷文字列描画
                    tmpY += 5
                Else
                    Graph.DrawString(s, fontSet, Brushes.Black, New RectangleF(18.5, tmpY, 50, 10), Align) '印刷文字列描画
                    tmpY += 5
                    tmpY += 5
                End If
            End If
            ' The memo is anchored at fixed coordinates near the bottom of the frame, independent
            ' of tmpY. The caption sits at 169, the box spans 173 to 195, and the text wraps
            ' inside a rectangle one unit lower and one unit shorter than the box.
            If blnhmemo = True Then
                Graph.DrawString("メ　モ :", fontSet, Brushes.Black, 17, 169, Align)   '印刷文字列描画
                Graph.DrawRectangle(PenStyle, 17.5F, 173, 58, 22)     '印刷範囲の四角
                Graph.DrawString(dic("メモ"), fontSet, Brushes.Black, New RectangleF(17.5, 174, 58, 21), Align)   '印刷文字列描画
            End If
        Else
            ' The other unit types restart at the same origin, so rows common to both branches
            ' land at the same positions whenever the first branch prints no 米鑑定 rows.
            tmpY = 22
            tmpX = 51

            Graph.DrawString("サンプルNo", fontSet, Brushes.Black, 14, tmpY, Align) '印刷文字列描画
            Graph.DrawString(dic("サンプルNo"), fontSet, Brushes.Black, tmpX, tmpY, Align) '印刷文字列描画
            tmpY += 5


            Graph.DrawString("ソフトNo", fontSet, Brushes.Black, 14, tmpY, Align) '印刷文字列描画
            Graph.DrawString(dic("ソフトNo"), fontSet, Brushes.Black, tmpX, tmpY, Align) '印刷文字列描画
            tmpY += 5


            ' Unlike the type "1" branch, there is no 米鑑定ユニット sub-row here; the sub-rows are 穀粒判別器
            ' (unless cmdsw1 is 3) and 食味計.
            If blnhukeno = True Then
                Graph.DrawString("受付番号", fontSet, Brushes.Black, 14, tmpY, Align)  '印刷文字列描画
                tmpY = tmpY + 5
                If cmdsw1 <> 3 Then

                    Graph.DrawString("穀粒判別器", fontSet, Brushes.Black, 17, tmpY, Align)  '印刷文字列描画
                    Graph.DrawString(dic("受付番号"), fontSet, Brushes.Black, tmpX, tmpY, Align) '印刷文字列描画
                    tmpY = tmpY + 5
                End If
                If blnhukeno_S = True Then
                    Graph.DrawString("食味計", fontSet, Brushes.Black, 17, tmpY, Align)  '印刷文字列描画
                    Graph.DrawString(dic("食味測定受付番号"), fontSet, Brushes.Black, tmpX, tmpY, Align) '印刷文字列描画
                    tmpY = tmpY + 5
                End If
            End If
            If blnhukecd = True Then
                Graph.DrawString("受付コード", fontSet, Brushes.Black, 14, tmpY, Align)  '印刷文字列描画
                If IsNumeric(dic("受付コード")) Then
                    Graph.DrawString(Format(CLng(dic("受付コード")), "000000000000"), fontSet, Brushes.Black, tmpX, tmpY, Align) '印刷文字列描画
                End If
                tmpY = tmpY + 5
            End If

            ' The caption condition leaves out blnKomeKanteiSokuDate, because this branch has no
            ' 米鑑定ユニット date row.
            If blnhsokudate = True Or blnhsokudate_S = True Then
                Graph.DrawString("測定日付", fontSet, Brushes.Black, 14, tmpY, Align)   '印刷文字列描画
                tmpY = tmpY + 5
            End If
            If blnhsokudate = True And cmdsw1 <> 3 Then

                Graph.DrawString("穀粒判別器", fontSet, Brushes.Black, 17, tmpY, Align)  '印刷文字列描画
                If IsDate(dic("測定日付")) Then
                    Graph.DrawString(fncNullDateS(Mid(dic("測定日付"), 1, 10), "yyyy/MM/dd", ""), fontSet, Brushes.Black, tmpX, tmpY, Align) '印刷文字列描画
                End If
                tmpY += 5

            End If
            If blnhsokudate_S = True Then
                Graph.DrawString("食味計", fontSet, Brushes.Black, 17, tmpY, Align)  '印刷文字列描画
                If IsDate(dic("食味値測定日")) Then
                    Graph.DrawString(fncNullDateS(Mid(dic("食味値測定日"), 1, 10), "yyyy/MM/dd", ""), fontSet, Brushes.Black, tmpX, tmpY, Align) '印刷文字列描画
                End If
                tmpY += 5
            End If

            If blnhukedate = True Then
                Graph.DrawString("受付日付", fontSet, Brushes.Black, 14, tmpY, Align)  '印刷文字列描画
                If IsDate(dic("受付日付")) Then
                    Graph.DrawString(fncNullDateS(dic("受付日付"), "yyyy/MM/dd", ""), fontSet, Brushes.Black, tmpX, tmpY, Align) '印刷文字列描画
                End If
                tmpY += 5
            End If

            If blnhnensan = True Then
                Graph.DrawString("年　産", fontSet, Brushes.Black, 14, tmpY, Align)  '印刷文字列描画
                Graph.DrawString(dic("年産"), fontSet, Brushes.Black, tmpX, tmpY, Align) '印刷文字列描画
                tmpY = tmpY + 5
            End If
            If blnhlotNo = True Then
                Graph.DrawString("ロットNo", fontSet, Brushes.Black, 14, tmpY, Align) '印刷文字列描画
                Graph.DrawString(dic("ロットNo"), fontSet, Brushes.Black, tmpX, tmpY, Align) '印刷文字列描画
                tmpY = tmpY + 5
            End If
            If blnhhini = True Then
                Graph.DrawString("品　位", fontSet, Brushes.Black, 14, tmpY, Align)  '印刷文字列描画
                Graph.DrawString(frmMainSokutei.cmbHini.Text, fontSet, Brushes.Black, tmpX, tmpY, Align) '印刷文字列描画
                tmpY = tmpY + 5
            End If
            If blnhhinsyu = True Then
                Graph.DrawString("品　種", fontSet, Brushes.Black, 14, tmpY, Align)  '印刷文字列描画
                s = frmMainSokutei.cmbHinsyu_0.Text
                ' The same five-character split and two-row reservation as the type "1" branch
                ' keep the variety rows aligned between layouts.
                If s.Length > 5 Then
                    Graph.DrawString(s.Substring(0, 5), fontSet, Brushes.Black, New RectangleF(tmpX, tmpY, 35, 5), Align) '印刷文字列描画
                    tmpY = tmpY + 5
                    Graph.DrawString(s.Substring(5), fontSet, Brushes.Black, New RectangleF(tmpX, tmpY, 35, 5), Align) '印刷文字列描画
                    tmpY = tmpY + 5
                Else
                    Graph.DrawString(s, fontSet, Brushes.Black, New RectangleF(tmpX, tmpY, 35, 5), Align) '印刷文字列描画
                    tmpY = tmpY + 5
                    tmpY = tmpY + 5
                End If
            End If
            If blnhFreeDate = True Then
                Graph.DrawString(strJFreeDateN, fontSet, Brushes.Black, 14, tmpY, Align) '印刷文字列描画
                If IsDate(dic("自由日付")) Then
                    Graph.DrawString(fncNullDateS(dic("自由日付"), "yyyy/MM/dd", ""), fontSet, Brushes.Black, tmpX, tmpY, Align) '印刷文字列描画
                End If
                tmpY = tmpY + 5
            End If
            If blnhSyousuu1 = True Then
                Graph.DrawString(strJSyousuu1N, fontSet, Brushes.Black, 14, tmpY, Align) '印刷文字列描画
                Graph.DrawString(dic("自由項目小数点１"), fontSet, Brushes.Black, tmpX, tmpY, Align) '印刷文字列描画
                tmpY = tmpY + 5
            End If
            If blnhSyousuu2 = True Then
                Graph.DrawString(strJSyousuu2N, fontSet, Brushes.Black, 14, tmpY, Align) '印刷文字列描画
                Graph.DrawString(dic("自由項目小数点２"), fontSet, Brushes.Black, tmpX, tmpY, Align) '印刷文字列描画
                tmpY = tmpY + 5
            End If
            If blnhkoumoku1 = True Then
                Graph.DrawString(strJkoumoku1, fontSet, Brushes.Black, 14, tmpY, Align) '印刷文字列描画
                tmpY += 5
                Graph.DrawString(frmMainSokutei.cmbKoumoku1_0.Text, fontSet, Brushes.Black, 18.5, tmpY, Align) '印刷文字列描画
                tmpY += 5
            End If
            If blnhkoumoku2 = True Then
                Graph.DrawString(strJkoumoku2, fontSet, Brushes.Black, 14, tmpY, Align) '印刷文字列描画
                tmpY += 5
                Graph.DrawString(frmMainSokutei.cmbKoumoku2_0.Text, fontSet, Brushes.Black, 18.5, tmpY, Align) '印刷文字列描画
                tmpY += 5
            End If
            If blnhkoumoku3 = True Then
                Graph.DrawString(strJkoumoku3, fontSet, Brushes.Black, 14, tmpY, Align) '印刷文字列描画
                tmpY += 5
                Graph.DrawString(frmMainSokutei.cmbKoumoku3_0.Text, fontSet, Brushes.Black, 18.5, tmpY, Align) '印刷文字列描画
                tmpY += 5
            End If
            If blnhkoumoku4 = True Then
                Graph.DrawString(strJkoumoku4, fontSet, Brushes.Black, 14, tmpY, Align) '印刷文字列描画
                tmpY += 5
                s = frmMainSokutei.cmbKoumoku4_0.Text
                If s.Length > 10 Then
                    Graph.DrawString(s.Substring(0, 10), fontSet, Brushes.Black, New RectangleF(18.5, tmpY, 50, 10), Align) '印刷文字列描画
                    tmpY += 5
                    Graph.DrawString(s.Substring(10), fontSet, Brushes.Black, New RectangleF(18.5, tmpY, 50, 10), Align) '印刷文字列描画
                    tmpY += 5
                Else
                    Graph.DrawString(s, fontSet, Brushes.Black, New RectangleF(18.5, tmpY, 50, 10), Align) '印刷文字列描画
                    tmpY += 5
                    tmpY += 5
                End If
            End If
            ' This branch switches to 11 point before the memo; the memo caption moves up to 165
            ' and the box to 170–192.
            fontSet.Dispose()
            fontSet = New Font("ＭＳ ゴシック", 11, FontStyle.Bold, GraphicsUnit.Point)
            If blnhmemo = True Then
                Graph.DrawString("メ　モ :", fontSet, Brushes.Black, 17, 165, Align)   '印刷文字列描画
                Graph.DrawRectangle(PenStyle, 17.5F, 170, 58, 22)     '印刷範囲の四角
                Graph.DrawString(dic("メモ"), fontSet, Brushes.Black, New RectangleF(17.5, 171, 58, 21), Align)   '印刷文字列描画
            End If
        End If

        ' Clears only the local reference; the Graphics is not disposed here, and fontSet keeps
        ' the last font created until the next call replaces it.
        Graph = Nothing
    End Sub

End Class
