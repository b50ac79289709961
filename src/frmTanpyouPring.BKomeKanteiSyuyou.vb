' Draws two result blocks of a grain appraisal certificate onto a print page: one for rice
' (B_KomeKantei) and one for mochi brown rice (B_Syuyou). Both methods take the page Graphics from
' the PrintPageEventArgs and read every printed value from the Class_Dictionary by key. Both
' decode the "検査機フラグ" bit mask into ● or 〇 markers, and both use the "検量線番号" value to decide
' whether "農検モード" is shown. Each method lays its rows out by starting several rectangles at fixed
' coordinates and moving them down one row height after each row, so the order of the Y advances
' decides where every item lands.
Imports GrapeCity.Win.Editors
Imports GrapeCity.Win.PlusPak
Imports ADODB
Imports FarPoint.Win.Spread
Imports S001.modPublic
Imports S001.modS001
Partial Public Class frmTanpyouPring
    Inherits System.Windows.Forms.Form

#Region "印刷関連"
#Region "米鑑定証明書関連の印刷処理"
    ''' <summary>
    ''' Prints the rice appraisal block. It has a label column, a boxed value column and a unit
    ''' column for seven measured items, then a second group for foreign grain, foreign matter and
    ''' optionally sound grain and other. Below these come a divider, an averaging note and a legend
    ''' for the markers.
    ''' </summary>
    Public Sub B_KomeKantei(ByRef e As System.Drawing.Printing.PrintPageEventArgs, ByRef dic As Class_Dictionary)
        ' g_5 and g_7 are identical 12 pt bold fonts, and g_6 is 13 pt and is used for the numeric
        ' values. Or-ing Bold with itself still gives plain Bold.
        Dim g_5 As New System.Drawing.Font("ＭＳ ゴシック", 12, (System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Bold), System.Drawing.GraphicsUnit.Point)
        Dim g_6 As New System.Drawing.Font("ＭＳ ゴシック", 13, (System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Bold), System.Drawing.GraphicsUnit.Point)
        Dim g_7 As New System.Drawing.Font("ＭＳ ゴシック", 12, (System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Bold), System.Drawing.GraphicsUnit.Point)
        ' sf10 left-aligns labels and units, sf11 right-aligns numbers, and sf12 centres text. All
        ' three centre vertically within the row rectangle.
        Dim sf10 As New System.Drawing.StringFormat()
        '§5§"印刷範囲"を生成するのに使用
        Dim sf11 As New System.Drawing.StringFormat()
        '§6§"印刷範囲"を生成するのに使用
        Dim sf12 As New System.Drawing.StringFormat()
        '§7§"印刷範囲"を生成するのに使用
        Dim g As System.Drawing.Graphics = e.Graphics
        '描画するためのGraphicsオブジェクトを作成
        '罫線
        Dim p_8 As New System.Drawing.Pen(System.Drawing.Color.Black)
        '§8§罫線を黒色で作成
        p_8.Width = 0.1F
        '§8§罫線の太さを設定

        Dim Youseki_Hindo As Single
        '（米）鑑定用　値の表示
        Dim Youseki_Youseki As Single
        ' Holds the "検量線番号" value. Together with L_Sort, it decides whether "農検モード" is printed.
        Dim Youseki_Bangou As Integer
        ' Each rectangle is one column cursor: rec1 is the labels at x 85, rec2 the values at x
        ' 110, rec3 the units at x 130, rec4 the right-hand labels at x 140, rec5 the right-hand
        ' values at x 165 and rec6 the right-hand units at x 190.
        Dim rec1_23 As System.Drawing.Rectangle
        '§23§"鑑定用""容積重"用"印刷範囲"を生成
        Dim rec2_24 As System.Drawing.Rectangle
        '§24§"鑑定用""値"用"印刷範囲"を生成
        Dim rec3_25 As System.Drawing.Rectangle
        '§25§"鑑定用""単位"用"印刷範囲"を生成
        Dim rec4_26 As System.Drawing.Rectangle
        '§26§"鑑定用""整粒"用"印刷範囲"を生成
        Dim rec5_261 As System.Drawing.Rectangle
        '§26§"鑑定用""整粒"用"印刷範囲"を生成
        Dim rec6_262 As System.Drawing.Rectangle
        '§262§"鑑定用""単位"用"印刷範囲"を生成
        Dim hyoji As String()
        ' Holds the "検査機フラグ" bit mask that selects the ● or 〇 marker for each grain item.
        Dim L_Sort As Long
        Dim ii As Integer

        ' Row origin at Y 33 with a pitch of 9, so the seven left rows start at 33, 42, 51, 60,
        ' 69, 78 and 87. These Single values are converted to Integer when the rectangles are
        ' built.
        Youseki_Hindo = 33
        Youseki_Youseki = 9

        '§1-69§"印刷範囲"を生成
        rec1_23 = New System.Drawing.Rectangle(85, Youseki_Hindo, 25, Youseki_Youseki)
        '§2-69§"印刷範囲"を生成
        rec2_24 = New System.Drawing.Rectangle(110, Youseki_Hindo, 20, Youseki_Youseki)
        '§3-69§"印刷範囲"を生成
        rec3_25 = New System.Drawing.Rectangle(130, Youseki_Hindo, 8, Youseki_Youseki)
        '§4-69§"印刷範囲"を生成
        rec4_26 = New System.Drawing.Rectangle(140, Youseki_Hindo, 25, Youseki_Youseki)
        '§4-69§"印刷範囲"を生成
        rec5_261 = New System.Drawing.Rectangle(165, Youseki_Hindo, 25, Youseki_Youseki)
        '§5-69§"印刷範囲"を生成
        rec6_262 = New System.Drawing.Rectangle(190, Youseki_Hindo, 5, Youseki_Youseki)


        sf10.Alignment = Drawing.StringAlignment.Near
        sf10.LineAlignment = System.Drawing.StringAlignment.Center
        '§5§高さをセンタリング
        sf11.Alignment = System.Drawing.StringAlignment.Far
        '§6§右寄せ(StringAlignment.Far)
        sf11.LineAlignment = System.Drawing.StringAlignment.Center
        '§6§高さをセンタリング
        sf12.Alignment = System.Drawing.StringAlignment.Center
        sf12.LineAlignment = System.Drawing.StringAlignment.Center
        '§7§高さをセンタリング

        If Long.TryParse(dic("検査機フラグ"), L_Sort) = False Then L_Sort = 0
        ' A flag or number that is not numeric falls back to 0. A 0 flag means no markers, and a 0
        ' number still counts as "<= 1" in the 農検モード test.
        If Integer.TryParse(dic("検量線番号"), Youseki_Bangou) = False Then Youseki_Bangou = 0

        ' hyoji(0) and hyoji(1) are driven only by the "True" strings for volume weight and
        ' moisture. Any other value gives a full-width blank, so the label keeps the same indent.
        ReDim hyoji(10)
        hyoji(0) = IIf(CType(dic("米鑑定_農検容積"), String) = "True", "●", "　")
        hyoji(1) = IIf(CType(dic("米鑑定_農検水分"), String) = "True", "●", "　")

        ' Bit mapping: 2 is 着色粒, 4 死米, 8 胴割粒, 16 砕粒, 32 白未熟粒, and 1 is 整粒 (hyoji(9)). For example,
        ' L_Sort = 5 sets bits 1 and 4, so 死米 and 整粒 get ●, the other flagged items get 〇, and
        ' indexes 7, 8 and 10 stay blank.
        If L_Sort > 0 Then
            hyoji(2) = IIf((L_Sort And 2) <> 0, "●", "〇")
            hyoji(3) = IIf((L_Sort And 4) <> 0, "●", "〇")
            hyoji(4) = IIf((L_Sort And 8) <> 0, "●", "〇")
            hyoji(5) = IIf((L_Sort And 16) <> 0, "●", "〇")
            hyoji(6) = IIf((L_Sort And 32) <> 0, "●", "〇")
            hyoji(7) = "　"
            hyoji(8) = "　"
            hyoji(9) = IIf((L_Sort And 1) <> 0, "●", "〇")
            hyoji(10) = "　"

        Else
            ' With no flag, every item from index 2 onward gets a blank instead of a marker.
            For ii = 2 To 10
                hyoji(ii) = "　"
            Next
        End If

        '容積重
        g.DrawString(hyoji(0) & "容積重", g_5, System.Drawing.Brushes.Black, rec1_23, sf10)
        ' Each label row moves the cursor down by one pitch. The CInt is needed because the pitch
        ' is a Single and Rectangle.Y is an Integer.
        rec1_23.Y = CInt(rec1_23.Y + Youseki_Youseki)
        '水分
        g.DrawString(hyoji(1) & "水分", g_5, System.Drawing.Brushes.Black, rec1_23, sf10)
        rec1_23.Y = CInt(rec1_23.Y + Youseki_Youseki)
        '着色粒
        g.DrawString(hyoji(2) & "着色粒", g_5, System.Drawing.Brushes.Black, rec1_23, sf10)
        rec1_23.Y = CInt(rec1_23.Y + Youseki_Youseki)
        ' Iro records the Y of the 死米 row (33 + 3 × 9 = 60). The right-hand 整粒 and その他 rows are
        ' later moved back to this row.
        Dim Iro As Integer = rec1_23.Y
        '死米
        g.DrawString(hyoji(3) & "死米", g_5, System.Drawing.Brushes.Black, rec1_23, sf10)
        rec1_23.Y = CInt(rec1_23.Y + Youseki_Youseki)
        '胴割粒
        g.DrawString(hyoji(4) & "胴割粒", g_5, System.Drawing.Brushes.Black, rec1_23, sf10)
        rec1_23.Y = CInt(rec1_23.Y + Youseki_Youseki)
        '砕粒
        g.DrawString(hyoji(5) & "砕粒", g_5, System.Drawing.Brushes.Black, rec1_23, sf10)
        rec1_23.Y = CInt(rec1_23.Y + Youseki_Youseki)
        '白未熟粒
        g.DrawString(hyoji(6) & "白未熟粒", g_5, System.Drawing.Brushes.Black, rec1_23, sf10)
        rec1_23.Y = CInt(rec1_23.Y + Youseki_Youseki)


        '-----------------------------------------------
        '2-69

        g.DrawString(dic("米鑑定_容積重"), g_6, System.Drawing.Brushes.Black, rec2_24, sf11)
        ' Each value cell gets a thin border after its text, which is right-aligned against the
        ' cell's right edge at x 130.
        g.DrawRectangle(p_8, rec2_24)
        rec2_24.Y = CInt(rec2_24.Y + Youseki_Youseki)
        g.DrawString(dic("米鑑定_水分"), g_6, System.Drawing.Brushes.Black, rec2_24, sf11)
        g.DrawRectangle(p_8, rec2_24)
        rec2_24.Y = CInt(rec2_24.Y + Youseki_Youseki)
        g.DrawString(dic("米鑑定_着色粒"), g_6, System.Drawing.Brushes.Black, rec2_24, sf11)
        g.DrawRectangle(p_8, rec2_24)
        rec2_24.Y = CInt(rec2_24.Y + Youseki_Youseki)

        ' Only when the form flag is set and "総平均回数" is exactly the string "3" are ●-marked items
        ' printed as whole numbers. `And` evaluates both sides before combining them.
        If blnKokuryuHyoujiKikaiHantei And dic("総平均回数") = "3" Then
            If ((Not hyoji(3) = "●")) Then
                g.DrawString(dic("米鑑定_死米"), g_6, System.Drawing.Brushes.Black, rec2_24, sf11)
                g.DrawRectangle(p_8, rec2_24)
            Else
                ' The value is converted to Double and formatted "F0", so 1.6 prints as 2. A
                ' non-numeric value makes the CType conversion throw.
                g.DrawString(CType(dic("米鑑定_死米"), Double).ToString("F0"), g_6, System.Drawing.Brushes.Black, rec2_24, sf11)
                g.DrawRectangle(p_8, rec2_24)
            End If
            rec2_24.Y = CInt(rec2_24.Y + Youseki_Youseki)

            If Not hyoji(4) = "●" Then
                g.DrawString(dic("米鑑定_胴割粒"), g_6, System.Drawing.Brushes.Black, rec2_24, sf11)
                g.DrawRectangle(p_8, rec2_24)
                rec2_24.Y = CInt(rec2_24.Y + Youseki_Youseki)
            Else
                g.DrawString(CType(dic("米鑑定_胴割粒"), Double).ToString("F0"), g_6, System.Drawing.Brushes.Black, rec2_24, sf11)
                g.DrawRectangle(p_8, rec2_24)
                rec2_24.Y = CInt(rec2_24.Y + Youseki_Youseki)
            End If

            If Not hyoji(5) = "●" Then
                g.DrawString(dic("米鑑定_砕粒"), g_6, System.Drawing.Brushes.Black, rec2_24, sf11)
                g.DrawRectangle(p_8, rec2_24)
                rec2_24.Y = CInt(rec2_24.Y + Youseki_Youseki)
            Else
                g.DrawString(CType(dic("米鑑定_砕粒"), Double).ToString("F0"), g_6, System.Drawing.Brushes.Black, rec2_24, sf11)
                g.DrawRectangle(p_8, rec2_24)
                rec2_24.Y = CInt(rec2_24.Y + Youseki_Youseki)
            End If

            If Not hyoji(6) = "●" Then
                g.DrawString(dic("米鑑定_白未熟粒"), g_6, System.Drawing.Brushes.Black, rec2_24, sf11)
                g.DrawRectangle(p_8, rec2_24)
                rec2_24.Y = CInt(rec2_24.Y + Youseki_Youseki)
            Else
                g.DrawString(CType(dic("米鑑定_白未熟粒"), Double).ToString("F0"), g_6, System.Drawing.Brushes.Black, rec2_24, sf11)
                g.DrawRectangle(p_8, rec2_24)
                rec2_24.Y = CInt(rec2_24.Y + Youseki_Youseki)
            End If


        Else
            ' Without the condition, the four values print exactly as stored. Both branches still
            ' advance the cursor four times, so the unit column stays aligned.
            g.DrawString(dic("米鑑定_死米"), g_6, System.Drawing.Brushes.Black, rec2_24, sf11)
            g.DrawRectangle(p_8, rec2_24)
            rec2_24.Y = CInt(rec2_24.Y + Youseki_Youseki)

            g.DrawString(dic("米鑑定_胴割粒"), g_6, System.Drawing.Brushes.Black, rec2_24, sf11)
            g.DrawRectangle(p_8, rec2_24)
            rec2_24.Y = CInt(rec2_24.Y + Youseki_Youseki)

            g.DrawString(dic("米鑑定_砕粒"), g_6, System.Drawing.Brushes.Black, rec2_24, sf11)
            g.DrawRectangle(p_8, rec2_24)
            rec2_24.Y = CInt(rec2_24.Y + Youseki_Youseki)

            g.DrawString(dic("米鑑定_白未熟粒"), g_6, System.Drawing.Brushes.Black, rec2_24, sf11)
            g.DrawRectangle(p_8, rec2_24)
            rec2_24.Y = CInt(rec2_24.Y + Youseki_Youseki)

        End If

        ' The unit column follows the same seven-row pitch: g/L for volume weight, then ％ for the
        ' six other items.
        g.DrawString("g/L", g_7, System.Drawing.Brushes.Black, rec3_25, sf10)
        rec3_25.Y = CInt(rec3_25.Y + Youseki_Youseki)
        g.DrawString("％", g_7, System.Drawing.Brushes.Black, rec3_25, sf10)
        rec3_25.Y = CInt(rec3_25.Y + Youseki_Youseki)
        g.DrawString("％", g_7, System.Drawing.Brushes.Black, rec3_25, sf10)
        rec3_25.Y = CInt(rec3_25.Y + Youseki_Youseki)
        g.DrawString("％", g_7, System.Drawing.Brushes.Black, rec3_25, sf10)
        rec3_25.Y = CInt(rec3_25.Y + Youseki_Youseki)
        g.DrawString("％", g_7, System.Drawing.Brushes.Black, rec3_25, sf10)
        rec3_25.Y = CInt(rec3_25.Y + Youseki_Youseki)
        g.DrawString("％", g_7, System.Drawing.Brushes.Black, rec3_25, sf10)
        rec3_25.Y = CInt(rec3_25.Y + Youseki_Youseki)
        g.DrawString("％", g_7, System.Drawing.Brushes.Black, rec3_25, sf10)
        rec3_25.Y = CInt(rec3_25.Y + Youseki_Youseki)

        '異種穀粒
        g.DrawString(hyoji(7) & "異種穀粒", g_5, System.Drawing.Brushes.Black, rec4_26, sf10)
        ' The empty box is drawn first, so the cell is outlined even when the value is neither "1"
        ' nor "2". "1" prints 基準値以下 and "2" prints 基準値超過.
        g.DrawRectangle(p_8, rec5_261)
        If dic("米鑑定_異種穀粒") = "1" Then
            g.DrawString("基準値以下", g_7, System.Drawing.Brushes.Black, rec5_261, sf12)
            g.DrawRectangle(p_8, rec5_261)
        ElseIf dic("米鑑定_異種穀粒") = "2" Then
            g.DrawString("基準値超過", g_7, System.Drawing.Brushes.Black, rec5_261, sf12)
            g.DrawRectangle(p_8, rec5_261)
        End If
        rec4_26.Y = CInt(rec4_26.Y + Youseki_Youseki)
        rec5_261.Y = CInt(rec5_261.Y + Youseki_Youseki)
        rec6_262.Y = CInt(rec6_262.Y + Youseki_Youseki)
        '異物
        g.DrawString(hyoji(8) & "異物", g_5, System.Drawing.Brushes.Black, rec4_26, sf10)
        g.DrawRectangle(p_8, rec5_261)
        If dic("米鑑定_異物") = "1" Then
            g.DrawString("基準値以下", g_7, System.Drawing.Brushes.Black, rec5_261, sf12)
            g.DrawRectangle(p_8, rec5_261)
        ElseIf dic("米鑑定_異物") = "2" Then
            g.DrawString("基準値超過", g_7, System.Drawing.Brushes.Black, rec5_261, sf12)
            g.DrawRectangle(p_8, rec5_261)
        End If
        ' All three right-hand cursors jump back to Iro, Y 60, so 整粒 and その他 sit beside the 死米 and
        ' 胴割粒 rows below 異種穀粒 and 異物.
        rec4_26.Y = Iro
        rec5_261.Y = Iro
        ' The value cell narrows to x 165–185, and the unit cell moves to x 186, so the ％ fits
        ' inside the 190 line.
        rec5_261.Width = rec5_261.Width - 5
        rec6_262.Y = Iro
        rec6_262.X = rec6_262.X - 4

        ' 整粒 and その他 are printed only when the form flag is set, each with a box, a right-aligned
        ' value and a ％ unit. Without the flag, that area stays empty.
        If blnKokuryuHyoujiSeiryu Then
            '整粒
            g.DrawRectangle(p_8, rec5_261)
            g.DrawString(hyoji(9) & "整粒", g_6, System.Drawing.Brushes.Black, rec4_26, sf10)

            rec4_26.Y = CInt(rec4_26.Y + Youseki_Youseki)
            g.DrawString(dic("米鑑定_整粒"), g_6, System.Drawing.Brushes.Black, rec5_261, sf11)
            rec5_261.Y = CInt(rec5_261.Y + Youseki_Youseki)
            g.DrawString("％", g_7, System.Drawing.Brushes.Black, rec6_262, sf11)
            rec6_262.Y = CInt(rec6_262.Y + Youseki_Youseki)


            'その他
            g.DrawRectangle(p_8, rec5_261)

            g.DrawString(hyoji(10) & "その他", g_6, System.Drawing.Brushes.Black, rec4_26, sf10)
            rec4_26.Y = CInt(rec4_26.Y + Youseki_Youseki)
            g.DrawString(dic("米鑑定_その他"), g_6, System.Drawing.Brushes.Black, rec5_261, sf11)
            rec5_261.Y = CInt(rec5_261.Y + Youseki_Youseki)
            g.DrawString("％", g_7, System.Drawing.Brushes.Black, rec6_262, sf11)
            rec6_262.Y = CInt(rec6_262.Y + Youseki_Youseki)
        End If

        ' Shown when the flag mask is non-zero and the calibration number is 1 or less, which
        ' includes the 0 used for an unparseable number. The box at Y 87 shares the 白未熟粒 row.
        If Youseki_Bangou <= 1 And L_Sort > 0 Then
            '"農検モード"と表示
            Dim rec30_77 As New System.Drawing.Rectangle(160, 87, 30, Youseki_Youseki)
            g.DrawString("農検モード", g_5, System.Drawing.Brushes.Black, rec30_77, sf12)
            g.DrawRectangle(p_8, rec30_77)
        End If

        '§26§直線を描画
        g.DrawLine(p_8, 85, (96 + (Youseki_Youseki * 0.25F)), 190, (96 + (Youseki_Youseki * 0.25F)))

        ' The averaging note appears only for more than one run. CInt throws if "現平均回数" is not
        ' numeric. The divider above sits at 96 + 9 × 0.25 = 98.25, just below the last row, which
        ' ends at 96.
        If CInt(dic("現平均回数")) > 1 Then
            g.DrawString(dic("現平均回数") & "回平均", g_5, System.Drawing.Brushes.Black, New System.Drawing.Rectangle(90, 101, 30, Youseki_Youseki), sf10)
        End If

        ' Legend explaining the two markers, placed to the right of the averaging note.
        g.DrawString("●：農林水産省仕様確認項目", g_5, System.Drawing.Brushes.Black, New System.Drawing.Rectangle(130, 100, 60, 6), sf10)
        g.DrawString("〇：サタケ独自項目", g_5, System.Drawing.Brushes.Black, New System.Drawing.Rectangle(130, 106, 60, 6), sf10)

        '解放
        g_5.Dispose() : g_6.Dispose() : g_7.Dispose()
        ' Fonts, string formats and the pen are created per call, so they are disposed here.
        sf10.Dispose() : sf11.Dispose() : sf12.Dispose()
        p_8.Dispose()
        ' The Graphics comes from the PrintPageEventArgs, so only the local reference is cleared
        ' and the object itself is not disposed.
        g = Nothing
    End Sub
#End Region
#Region "モチ玄米鑑定証明書関連の印刷処理"
    ''' <summary>
    ''' Prints the mochi brown rice block as a table. One label column is followed by three boxed
    ''' columns, giving weight ratio, grain-count ratio and grain count for seven items. The
    ''' measured grain count and optional notes follow below.
    ''' </summary>
    Public Sub B_Syuyou(ByRef e As System.Drawing.Printing.PrintPageEventArgs, ByRef dic As Class_Dictionary)
        ' g_1, at 15 pt, is used for labels and values, and g_2, at 14 pt, is used for the column
        ' headers.
        Dim g_1 As New Font("ＭＳ ゴシック", 15, FontStyle.Bold, GraphicsUnit.Point)
        Dim g_2 As New Font("ＭＳ ゴシック", 14, FontStyle.Bold, GraphicsUnit.Point)
        Dim sf1 As New StringFormat()
        Dim sf2 As New StringFormat()
        Dim sf3 As New StringFormat()

        Dim g As Graphics = e.Graphics
        Dim p As New Pen(Color.Black)
        p.Width = 0.1F

        Dim Youseki_Hindo As Single
        '（モチ）鑑定用　値の表示
        '鑑定用結果は"結果"起点に実行した値
        Dim Youseki_Youseki As Single
        Dim Youseki_Bangou As Integer
        Dim Rec001_14 As Rectangle
        Dim Rec011_15 As Rectangle
        Dim Rec021_16 As Rectangle
        Dim Rec031_17 As Rectangle
        Dim L_Sort As Long
        Dim sR As String()


        ' With a pitch of 7.5, each sum lands on .5 and is rounded to even by the Integer
        ' conversion. Y steps 30, 38, 46, …, 86, so the effective pitch is 8 and the rectangle
        ' height 7.5 becomes 8.
        Youseki_Hindo = 30
        Youseki_Youseki = 7.5

        sf1.Alignment = Drawing.StringAlignment.Near
        sf1.LineAlignment = System.Drawing.StringAlignment.Center
        '§3§高さをセンタリング
        sf2.Alignment = System.Drawing.StringAlignment.Far
        '§4,5§右寄せ(StringAlignment.Far)
        sf2.LineAlignment = System.Drawing.StringAlignment.Center
        '§4,5§高さをセンタリング
        sf3.Alignment = System.Drawing.StringAlignment.Center
        sf3.LineAlignment = System.Drawing.StringAlignment.Center
        '§4,5§高さをセンタリング

        Rec001_14 = New System.Drawing.Rectangle(86, (Youseki_Hindo + Youseki_Youseki), 25, Youseki_Youseki)
        ' The three data columns start at Y 30 for their headers. The label column starts at 37.5,
        ' which becomes 38, so each label lines up with its first value row.
        Rec011_15 = New System.Drawing.Rectangle(111, Youseki_Hindo, 25, Youseki_Youseki)
        Rec021_16 = New System.Drawing.Rectangle(136, Youseki_Hindo, 25, Youseki_Youseki)
        Rec031_17 = New System.Drawing.Rectangle(161, Youseki_Hindo, 25, Youseki_Youseki)


        ' Parsed exactly as in the rice block, and non-numeric input becomes 0.
        If Long.TryParse(dic("検査機フラグ"), L_Sort) = False Then L_Sort = 0
        If Integer.TryParse(dic("検量線番号"), Youseki_Bangou) = False Then Youseki_Bangou = 0

        ' This uses the same bit meanings as the rice block, with bit 1 for 整粒 and 32 for 白未熟.
        ' When the flag is 0 the entries stay Nothing, and concatenating Nothing prints just the
        ' label with no indent.
        ReDim sR(8)
        If L_Sort > 0 Then
            sR(0) = IIf((L_Sort And 1) <> 0, "●", "〇")
            sR(1) = IIf((L_Sort And 2) <> 0, "●", "〇")
            sR(2) = IIf((L_Sort And 4) <> 0, "●", "〇")
            sR(3) = IIf((L_Sort And 8) <> 0, "●", "〇")
            sR(4) = IIf((L_Sort And 16) <> 0, "●", "〇")
            sR(5) = IIf((L_Sort And 32) <> 0, "●", "〇")
            sR(6) = "　"
        End If

        '整粒
        g.DrawString(sR(0) & "整粒", g_1, System.Drawing.Brushes.Black, Rec001_14, sf1)
        ' Label rows land at 38, 46, 54, 62, 70, 78 and 86.
        Rec001_14.Y = CInt(Rec001_14.Y + Youseki_Youseki)
        '着色粒
        g.DrawString(sR(1) & "着色粒", g_1, System.Drawing.Brushes.Black, Rec001_14, sf1)
        Rec001_14.Y = CInt(Rec001_14.Y + Youseki_Youseki)
        '死米
        g.DrawString(sR(2) & "死米", g_1, System.Drawing.Brushes.Black, Rec001_14, sf1)
        Rec001_14.Y = CInt(Rec001_14.Y + Youseki_Youseki)
        '胴割粒
        g.DrawString(sR(3) & "胴割粒", g_1, System.Drawing.Brushes.Black, Rec001_14, sf1)
        Rec001_14.Y = CInt(Rec001_14.Y + Youseki_Youseki)
        '砕粒
        g.DrawString(sR(4) & "砕粒", g_1, System.Drawing.Brushes.Black, Rec001_14, sf1)
        Rec001_14.Y = CInt(Rec001_14.Y + Youseki_Youseki)
        '白未熟粒
        g.DrawString(sR(5) & "白未熟", g_1, System.Drawing.Brushes.Black, Rec001_14, sf1)
        Rec001_14.Y = CInt(Rec001_14.Y + Youseki_Youseki)
        'その他
        g.DrawString(sR(6) & "その他", g_1, System.Drawing.Brushes.Black, Rec001_14, sf1)
        Rec001_14.Y = CInt(Rec001_14.Y + Youseki_Youseki)

        '-----------------------------------------------
        '重量比率の表示
        g.DrawString("重量比率", g_2, System.Drawing.Brushes.Black, Rec011_15, sf3)
        ' The header takes the first row, and each value row is boxed after its text is drawn.
        Rec011_15.Y = CInt(Rec011_15.Y + Youseki_Youseki)
        g.DrawString(dic("主整粒重比"), g_1, System.Drawing.Brushes.Black, Rec011_15, sf2)
        g.DrawRectangle(p, Rec011_15)

        Rec011_15.Y = CInt(Rec011_15.Y + Youseki_Youseki)
        g.DrawString(dic("主着色粒重比"), g_1, System.Drawing.Brushes.Black, Rec011_15, sf2)
        g.DrawRectangle(p, Rec011_15)

        Rec011_15.Y = CInt(Rec011_15.Y + Youseki_Youseki)
        g.DrawString(dic("主死米重比"), g_1, System.Drawing.Brushes.Black, Rec011_15, sf2)
        g.DrawRectangle(p, Rec011_15)

        Rec011_15.Y = CInt(Rec011_15.Y + Youseki_Youseki)
        g.DrawString(dic("主胴割粒重比"), g_1, System.Drawing.Brushes.Black, Rec011_15, sf2)
        g.DrawRectangle(p, Rec011_15)

        Rec011_15.Y = CInt(Rec011_15.Y + Youseki_Youseki)
        g.DrawString(dic("主砕粒重比"), g_1, System.Drawing.Brushes.Black, Rec011_15, sf2)
        g.DrawRectangle(p, Rec011_15)

        Rec011_15.Y = CInt(Rec011_15.Y + Youseki_Youseki)
        g.DrawString(dic("主白未熟重比"), g_1, System.Drawing.Brushes.Black, Rec011_15, sf2)
        g.DrawRectangle(p, Rec011_15)

        Rec011_15.Y = CInt(Rec011_15.Y + Youseki_Youseki)
        g.DrawString(dic("主その他重比"), g_1, System.Drawing.Brushes.Black, Rec011_15, sf2)
        g.DrawRectangle(p, Rec011_15)
        ' This last advance leaves the weight-ratio cursor at 94. Nothing else is drawn in this
        ' column afterwards.
        Rec011_15.Y = CInt(Rec011_15.Y + Youseki_Youseki)

        '-----------------------------------------------
        '粒数比率の表示
        g.DrawString("粒数比率", g_2, System.Drawing.Brushes.Black, Rec021_16, sf3)
        Rec021_16.Y = CInt(Rec021_16.Y + Youseki_Youseki)
        g.DrawString(dic("主整粒粒比"), g_1, System.Drawing.Brushes.Black, Rec021_16, sf2)
        g.DrawRectangle(p, Rec021_16)

        Rec021_16.Y = CInt(Rec021_16.Y + Youseki_Youseki)
        g.DrawString(dic("主着色粒粒比"), g_1, System.Drawing.Brushes.Black, Rec021_16, sf2)
        g.DrawRectangle(p, Rec021_16)

        Rec021_16.Y = CInt(Rec021_16.Y + Youseki_Youseki)
        g.DrawString(dic("主死米粒比"), g_1, System.Drawing.Brushes.Black, Rec021_16, sf2)
        g.DrawRectangle(p, Rec021_16)

        Rec021_16.Y = CInt(Rec021_16.Y + Youseki_Youseki)
        g.DrawString(dic("主胴割粒粒比"), g_1, System.Drawing.Brushes.Black, Rec021_16, sf2)
        g.DrawRectangle(p, Rec021_16)

        Rec021_16.Y = CInt(Rec021_16.Y + Youseki_Youseki)
        g.DrawString(dic("主砕粒粒比"), g_1, System.Drawing.Brushes.Black, Rec021_16, sf2)
        g.DrawRectangle(p, Rec021_16)

        Rec021_16.Y = CInt(Rec021_16.Y + Youseki_Youseki)
        g.DrawString(dic("主白未熟粒比"), g_1, System.Drawing.Brushes.Black, Rec021_16, sf2)
        g.DrawRectangle(p, Rec021_16)

        Rec021_16.Y = CInt(Rec021_16.Y + Youseki_Youseki)
        g.DrawString(dic("主その他粒比"), g_1, System.Drawing.Brushes.Black, Rec021_16, sf2)
        g.DrawRectangle(p, Rec021_16)
        ' This extra gap puts the cursor at 86 + 11.25 = 97.25, which becomes 97. That is the row
        ' where the "測定粒数" label is drawn, to the left of the count cell.
        Rec021_16.Y = CInt(Rec021_16.Y + (Youseki_Youseki * 1.5F))

        '-----------------------------------------------
        '粒数の表示
        g.DrawString("粒　数", g_2, System.Drawing.Brushes.Black, Rec031_17, sf3)
        Rec031_17.Y = CInt(Rec031_17.Y + Youseki_Youseki)

        g.DrawString(dic("主整粒"), g_1, System.Drawing.Brushes.Black, Rec031_17, sf2)
        g.DrawRectangle(p, Rec031_17)

        Rec031_17.Y = CInt(Rec031_17.Y + Youseki_Youseki)
        g.DrawString(dic("主着色粒"), g_1, System.Drawing.Brushes.Black, Rec031_17, sf2)
        g.DrawRectangle(p, Rec031_17)

        Rec031_17.Y = CInt(Rec031_17.Y + Youseki_Youseki)
        g.DrawString(dic("主死米"), g_1, System.Drawing.Brushes.Black, Rec031_17, sf2)
        g.DrawRectangle(p, Rec031_17)

        Rec031_17.Y = CInt(Rec031_17.Y + Youseki_Youseki)
        g.DrawString(dic("主胴割粒"), g_1, System.Drawing.Brushes.Black, Rec031_17, sf2)
        g.DrawRectangle(p, Rec031_17)

        Rec031_17.Y = CInt(Rec031_17.Y + Youseki_Youseki)
        g.DrawString(dic("主砕粒"), g_1, System.Drawing.Brushes.Black, Rec031_17, sf2)
        g.DrawRectangle(p, Rec031_17)

        Rec031_17.Y = CInt(Rec031_17.Y + Youseki_Youseki)
        g.DrawString(dic("主白未熟"), g_1, System.Drawing.Brushes.Black, Rec031_17, sf2)
        g.DrawRectangle(p, Rec031_17)

        Rec031_17.Y = CInt(Rec031_17.Y + Youseki_Youseki)
        g.DrawString(dic("主その他"), g_1, System.Drawing.Brushes.Black, Rec031_17, sf2)
        g.DrawRectangle(p, Rec031_17)

        ' The count cursor goes from 86 + 9.375 to 95, where the divider is drawn across x 85–190.
        ' Then it adds 1.875 to reach 97, the same row as the "測定粒数" label.
        Rec031_17.Y = CInt(Rec031_17.Y + (Youseki_Youseki * 1.25F))
        g.DrawLine(p, 85, Rec031_17.Y, 190, Rec031_17.Y)
        Rec031_17.Y = CInt(Rec031_17.Y + (Youseki_Youseki * 0.25F))

        '-------------------------------------------------------------
        '§4-19§測定粒数の表示
        g.DrawString("測定粒数", g_2, System.Drawing.Brushes.Black, Rec021_16, sf1)
        ' The box is drawn before the value here, the reverse of the rows above. The outline is
        ' the same either way.
        g.DrawRectangle(p, Rec031_17)
        g.DrawString(dic("測定粒数"), g_1, System.Drawing.Brushes.Black, Rec031_17, sf2)

        ' The note reuses the count cursor at Y 97 but moves it to x 86, right-aligned in x
        ' 86–111. The Y stays the same.
        If CInt(dic("現平均回数")) > 1 Then
            Rec031_17.X = 86
            g.DrawString(dic("現平均回数") & " 回平均", g_1, System.Drawing.Brushes.Black, Rec031_17, sf2)

        End If
        ' The note goes one row below, at Y 105, widened to 35. Its X depends on the branch above:
        ' it is 86 when the averaging note was printed and 161 otherwise.
        If Youseki_Bangou <= 1 And L_Sort > 0 Then
            '"農検モード"と表示
            Rec031_17.Y = Rec031_17.Y + 8
            Rec031_17.Width = Rec031_17.Width + 10
            g.DrawString("農検モード", g_1, System.Drawing.Brushes.Black, Rec031_17, sf1)
        End If

        '解放
        g_1.Dispose() : g_2.Dispose()
        sf1.Dispose() : sf2.Dispose() : sf3.Dispose()
        p.Dispose()
        ' As in the rice block, only the locally created fonts, formats and pen are disposed, and
        ' the Graphics reference is just cleared.
        g = Nothing
    End Sub
#End Region
#End Region
End Class
