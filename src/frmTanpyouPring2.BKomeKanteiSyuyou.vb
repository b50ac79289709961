' Draws two sections of a printed rice inspection slip onto the Graphics of a PrintPageEventArgs.
' B_KomeKantei2 prints the appraisal grid: item labels, boxed values and units, two judgement
' boxes, optional whole-grain and other rows, a mode note, a divider and a legend. B_Syuyou2
' prints a summary table of weight ratios, count ratios and grain counts, with the measured grain
' count below it. Both read their item values by key from the Class_Dictionary passed in and
' decode the same inspector bit flags into ● or 〇 label prefixes. Each places rows by adding a
' fixed step to rectangle Y values, and disposes the fonts, formats and pen it created before
' returning. B_KomeKantei2 also reads two Boolean form fields, and neither method keeps state
' between calls.
Option Strict Off
Option Explicit On

Imports GrapeCity.Win.PlusPak
Imports System.Resources
Imports FarPoint.Win
Imports FarPoint.Win.Spread
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Windows.Forms

Partial Public Class frmTanpyouPring2
    Inherits System.Windows.Forms.Form

    '追加

    ''' <summary>
    ''' 米鑑定　描画処理
    ''' </summary>
    ''' <param name="e">印刷ドキュメントオブジェクト</param>
    ''' <param name="dic">項目データDictionary</param>
    ''' <remarks></remarks>
    Private Sub B_KomeKantei2(ByRef e As System.Drawing.Printing.PrintPageEventArgs, ByRef dic As Class_Dictionary)
        ' Three areas share a 9-unit row step starting at Y=33: labels at X=85, values at X=110
        ' with units at X=130, and a right block spanning X=140 to 190. Every row is placed by
        ' adding fPosY to a rectangle's Y rather than by absolute positions, so changing fPosY or
        ' the order of draws shifts all later rows.
        Dim g As System.Drawing.Graphics = e.Graphics       '描画オブジェクト
        Dim fonKome As New Font("ＭＳ ゴシック", 12, FontStyle.Bold, GraphicsUnit.Point)            '見出し項目用
        Dim fonKomeVal As New Font("ＭＳ ゴシック", 13, FontStyle.Bold, GraphicsUnit.Point)         '値用
        Dim fonKomeKg As New Font("ＭＳ ゴシック", 12, FontStyle.Bold, GraphicsUnit.Point)          '単位用
        Dim sfL As New StringFormat()                   '見出し項目用
        Dim sfR As New StringFormat()                   '値用
        Dim sfC As New StringFormat()
        Dim pn As New Pen(Color.Black)  '線オブジェクト
        Dim pnKomeY As Single           '米鑑定　クライアントエリア分割線　Y座標
        Dim intKantei As Integer        '検量線番号
        ' Holds the inspector bits parsed from the dictionary; each bit decides whether one grain
        ' item gets ● or 〇.
        Dim Kensa As Long

        Dim fPosY As Single             '開始位置Y(行間要素）

        '米鑑定　クライアントエリア分割処理
        pn.Width = 0.1  '線の太さ

        ' fPosY is both the row height and the step, so the rows fall at Y=33, 42, 51, 60 and so
        ' on.
        pnKomeY = 33
        fPosY = 9


        '文字配置
        sfL.Alignment = StringAlignment.Near        '左位置揃え
        sfL.LineAlignment = StringAlignment.Center  '上中央揃え
        sfR.Alignment = StringAlignment.Far         '右位置揃え
        sfR.LineAlignment = StringAlignment.Center  '中央上下
        sfC.Alignment = StringAlignment.Center      '中央左右
        sfC.LineAlignment = StringAlignment.Center  '中央上下


        '米鑑定　値出力
        Dim rctKomeL As New System.Drawing.Rectangle(5 + 80, pnKomeY, 25, fPosY)        '左側（見出し）項目用
        Dim rctKomeM1 As New System.Drawing.Rectangle(30 + 80, pnKomeY, 20, fPosY)      '中央左側（値）
        Dim rctKomeM As New System.Drawing.Rectangle(50 + 80, pnKomeY, 8, fPosY)        '中央（単位）
        Dim rctKomeM2 As New System.Drawing.Rectangle(60 + 80, pnKomeY, 25, fPosY)      '中央右側（見出し）
        Dim rctKomeM3 As New System.Drawing.Rectangle(85 + 80, pnKomeY, 25, fPosY)      '中央右側（値2）
        Dim rctKomeR As New System.Drawing.Rectangle(110 + 80, pnKomeY, 5, fPosY)       '右側（単位）

        ' Keeps the Y of the fourth left row so the right block can restart at that row.
        Dim rctKomeLPos As Integer                  '左側Y座標保存


        '米鑑定　仕様確認フラグ

        If Long.TryParse(dic.Item("検査機フラグ"), Kensa) = False Then
            Kensa = 0
        End If

        ' An unparsable value falls back to 0, which still passes the <= 1 test used for the mode
        ' note.
        If Integer.TryParse(dic.Item("検量線番号"), intKantei) = False Then
            intKantei = 0
        End If

        ' Indexes 0 to 10 give one slot per printed item. Each slot holds ●, 〇 or a full-width
        ' space, so every label keeps the same start column.
        Dim pcFlg(10) As String

        '新しい機械
        pcFlg(0) = IIf(dic.Item("米鑑定_農検容積") = "True", "●", "　")      'ユーザー固定    容積重
        ' Like the volume weight mark above, the moisture mark comes from a string flag equal to
        ' "True" and does not depend on the inspector bits.
        pcFlg(1) = IIf(dic.Item("米鑑定_農検水分") = "True", "●", "　")      'ユーザー固定    水分
        ' Bit mapping: &H1 整粒, &H2 着色粒, &H4 死米, &H8 胴割粒, &H10 砕粒, &H20 白未熟粒. For example, Kensa=6
        ' gives ● for 着色粒 and 死米 and 〇 for the other four items. Zero or negative values take the
        ' Else branch.
        If Kensa > 0 Then
            pcFlg(2) = IIf((Kensa And &H2) <> 0, "●", "〇")                     '検査機依存      着色粒
            pcFlg(3) = IIf((Kensa And &H4) <> 0, "●", "〇")                     '検査機依存      死米
            pcFlg(4) = IIf((Kensa And &H8) <> 0, "●", "〇")                     '検査機依存      胴割粒
            pcFlg(5) = IIf((Kensa And &H10) <> 0, "●", "〇")                    '検査機依存      砕粒
            pcFlg(6) = IIf((Kensa And &H20) <> 0, "●", "〇")                    '検査機依存      白未熟粒
            pcFlg(7) = "　"                                                     '意味なし        異種穀粒
            pcFlg(8) = "　"                                                     '廃止マークシート異物
            pcFlg(9) = IIf((Kensa And &H1) <> 0, "●", "〇")                     '検査機依存      整粒
            pcFlg(10) = "　"                                                    'その他

        Else
            ' Without a positive flag, every item from index 2 onward gets a blank prefix, so no
            ' marks print.
            For pcPos As Integer = 2 To 10
                pcFlg(pcPos) = "　"
            Next
        End If

        g.DrawString(pcFlg(0) & "容積重", fonKome, Brushes.Black, rctKomeL, sfL)
        rctKomeL.Y += fPosY               '開始位置を移動
        g.DrawString(pcFlg(1) & "水分", fonKome, Brushes.Black, rctKomeL, sfL)
        rctKomeL.Y += fPosY               '開始位置を移動
        g.DrawString(pcFlg(2) & "着色粒", fonKome, Brushes.Black, rctKomeL, sfL)
        rctKomeL.Y += fPosY               '開始位置を移動
        ' After three rows Y is 33+9*3=60. This 死米 row is where the right-hand 整粒 block is later
        ' re-anchored.
        rctKomeLPos = rctKomeL.Y

        g.DrawString(pcFlg(3) & "死米", fonKome, Brushes.Black, rctKomeL, sfL)
        rctKomeL.Y += fPosY              '開始位置を移動
        g.DrawString(pcFlg(4) & "胴割粒", fonKome, Brushes.Black, rctKomeL, sfL)
        rctKomeL.Y += fPosY              '開始位置を移動
        g.DrawString(pcFlg(5) & "砕粒", fonKome, Brushes.Black, rctKomeL, sfL)
        rctKomeL.Y += fPosY             '開始位置を移動
        g.DrawString(pcFlg(6) & "白未熟粒", fonKome, Brushes.Black, rctKomeL, sfL)
        rctKomeL.Y += fPosY             '開始位置を移動

        ' Each value row draws the right-aligned text, then the border, then steps down. These
        ' steps must stay in line with the label column.
        g.DrawString(dic.Item("米鑑定_容積重"), fonKomeVal, Brushes.Black, rctKomeM1, sfR)
        g.DrawRectangle(pn, rctKomeM1)
        rctKomeM1.Y += fPosY
        g.DrawString(dic.Item("米鑑定_水分"), fonKomeVal, Brushes.Black, rctKomeM1, sfR)
        g.DrawRectangle(pn, rctKomeM1)
        rctKomeM1.Y += fPosY
        g.DrawString(dic.Item("米鑑定_着色粒"), fonKomeVal, Brushes.Black, rctKomeM1, sfR)
        g.DrawRectangle(pn, rctKomeM1)
        rctKomeM1.Y += fPosY


        ' Rounding applies only when the form's machine flag is set and 総平均回数 is exactly "3".
        ' Otherwise all four values print as stored.
        If (blnKokuryuHyoujiKikaiHantei = True) And (dic.Item("総平均回数") = "3") Then
            ' A ● item prints as a whole number: CDbl parses the stored text with the current
            ' culture and F0 removes decimals by rounding, so "1.6" prints as "2". The entry must
            ' be numeric text for CDbl. 〇 items keep their stored text.
            If pcFlg(3) = "●" Then
                g.DrawString(CDbl(dic.Item("米鑑定_死米")).ToString("F0"), fonKomeVal, Brushes.Black, rctKomeM1, sfR)
                g.DrawRectangle(pn, rctKomeM1)
                rctKomeM1.Y += fPosY
            Else
                g.DrawString(dic.Item("米鑑定_死米"), fonKomeVal, Brushes.Black, rctKomeM1, sfR)
                g.DrawRectangle(pn, rctKomeM1)
                rctKomeM1.Y += fPosY
            End If
            If pcFlg(4) = "●" Then
                g.DrawString(CDbl(dic.Item("米鑑定_胴割粒")).ToString("F0"), fonKomeVal, Brushes.Black, rctKomeM1, sfR)
                g.DrawRectangle(pn, rctKomeM1)
                rctKomeM1.Y += fPosY
            Else
                g.DrawString(dic.Item("米鑑定_胴割粒"), fonKomeVal, Brushes.Black, rctKomeM1, sfR)
                g.DrawRectangle(pn, rctKomeM1)
                rctKomeM1.Y += fPosY
            End If
            If pcFlg(5) = "●" Then
                g.DrawString(CDbl(dic.Item("米鑑定_砕粒")).ToString("F0"), fonKomeVal, Brushes.Black, rctKomeM1, sfR)
                g.DrawRectangle(pn, rctKomeM1)
                rctKomeM1.Y += fPosY
            Else
                g.DrawString(dic.Item("米鑑定_砕粒"), fonKomeVal, Brushes.Black, rctKomeM1, sfR)
                g.DrawRectangle(pn, rctKomeM1)
                rctKomeM1.Y += fPosY
            End If
            If pcFlg(6) = "●" Then
                g.DrawString(CDbl(dic.Item("米鑑定_白未熟粒")).ToString("F0"), fonKomeVal, Brushes.Black, rctKomeM1, sfR)
                g.DrawRectangle(pn, rctKomeM1)
                rctKomeM1.Y += fPosY
            Else
                g.DrawString(dic.Item("米鑑定_白未熟粒"), fonKomeVal, Brushes.Black, rctKomeM1, sfR)
                g.DrawRectangle(pn, rctKomeM1)
                rctKomeM1.Y += fPosY
            End If
        Else
            ' Prints the same four rows unrounded. Each branch advances rctKomeM1 four times, so
            ' the later layout does not depend on which branch ran.
            g.DrawString(dic.Item("米鑑定_死米"), fonKomeVal, Brushes.Black, rctKomeM1, sfR)
            g.DrawRectangle(pn, rctKomeM1)
            rctKomeM1.Y += fPosY
            g.DrawString(dic.Item("米鑑定_胴割粒"), fonKomeVal, Brushes.Black, rctKomeM1, sfR)
            g.DrawRectangle(pn, rctKomeM1)
            rctKomeM1.Y += fPosY
            g.DrawString(dic.Item("米鑑定_砕粒"), fonKomeVal, Brushes.Black, rctKomeM1, sfR)
            g.DrawRectangle(pn, rctKomeM1)
            rctKomeM1.Y += fPosY
            g.DrawString(dic.Item("米鑑定_白未熟粒"), fonKomeVal, Brushes.Black, rctKomeM1, sfR)
            g.DrawRectangle(pn, rctKomeM1)
            rctKomeM1.Y += fPosY
        End If

        '単位
        g.DrawString("g/L", fonKomeKg, Brushes.Black, rctKomeM, sfL)
        rctKomeM.Y += fPosY
        g.DrawString("％", fonKomeKg, Brushes.Black, rctKomeM, sfL)
        rctKomeM.Y += fPosY
        g.DrawString("％", fonKomeKg, Brushes.Black, rctKomeM, sfL)
        rctKomeM.Y += fPosY '単位も開始位置を移動(着色粒)
        g.DrawString("％", fonKomeKg, Brushes.Black, rctKomeM, sfL)
        rctKomeM.Y += fPosY '単位も開始位置を移動(死米)
        g.DrawString("％", fonKomeKg, Brushes.Black, rctKomeM, sfL)
        rctKomeM.Y += fPosY '単位も開始位置を移動(胴割粒)
        g.DrawString("％", fonKomeKg, Brushes.Black, rctKomeM, sfL)
        rctKomeM.Y += fPosY '単位も開始位置を移動(砕粒)
        g.DrawString("％", fonKomeKg, Brushes.Black, rctKomeM, sfL)
        rctKomeM.Y += fPosY '単位も開始位置を移動(白未熟粒)

        '異種穀粒

        g.DrawString(pcFlg(7) & "異種穀粒", fonKome, Brushes.Black, rctKomeM2, sfL)
        ' The right block's first two rows, at Y=33 and 42, hold judgement boxes: a label at X=140
        ' and a centred result at X=165. Code "1" prints 基準値以下, "2" prints 基準値超過, and any other
        ' value leaves the box empty.
        g.DrawRectangle(pn, rctKomeM3)
        If dic.Item("米鑑定_異種穀粒") = "1" Then
            g.DrawString("基準値以下", fonKomeKg, Brushes.Black, rctKomeM3, sfC)
            g.DrawRectangle(pn, rctKomeM3)
        ElseIf dic.Item("米鑑定_異種穀粒") = "2" Then
            g.DrawString("基準値超過", fonKomeKg, Brushes.Black, rctKomeM3, sfC)
            g.DrawRectangle(pn, rctKomeM3)
        End If
        ' Steps all three right-hand rectangles down to the 異物 row at Y=42.
        rctKomeM2.Y += fPosY
        rctKomeM3.Y += fPosY
        rctKomeR.Y += fPosY

        '異物
        g.DrawString(pcFlg(8) & "異物", fonKome, Brushes.Black, rctKomeM2, sfL)
        ' Uses the same coding as above: "1" means below the standard, "2" means over it, and any
        ' other value leaves an empty box.
        g.DrawRectangle(pn, rctKomeM3)
        If dic.Item("米鑑定_異物") = "1" Then
            g.DrawString("基準値以下", fonKomeKg, Brushes.Black, rctKomeM3, sfC)
            g.DrawRectangle(pn, rctKomeM3)
        ElseIf dic.Item("米鑑定_異物") = "2" Then
            g.DrawString("基準値超過", fonKomeKg, Brushes.Black, rctKomeM3, sfC)
            g.DrawRectangle(pn, rctKomeM3)
        End If
        ' Moves the right block back to the saved Y=60, so 整粒 and その他 line up with the left 死米 and
        ' 胴割粒 rows. The value box narrows from 25 to 20 (X 165 to 185) and the unit cell moves
        ' from X=190 to 186, so the % sign sits just right of the box.
        rctKomeM2.Y = rctKomeLPos
        rctKomeM3.Y = rctKomeLPos
        rctKomeM3.Width = rctKomeM3.Width - 5
        rctKomeR.Y = rctKomeLPos
        rctKomeR.X = rctKomeR.X - 4

        '整粒
        ' その他
        If blnKokuryuHyoujiSeiryu = True Then
            g.DrawRectangle(pn, rctKomeM3)
            g.DrawString(pcFlg(9) & "整粒", fonKomeVal, Brushes.Black, rctKomeM2, sfL)
            rctKomeM2.Y += fPosY
            g.DrawString(dic.Item("米鑑定_整粒"), fonKomeVal, Brushes.Black, rctKomeM3, sfR)
            rctKomeM3.Y += fPosY
            g.DrawString("％", fonKomeKg, Brushes.Black, rctKomeR, sfR)
            rctKomeR.Y += fPosY
            g.DrawRectangle(pn, rctKomeM3)
            g.DrawString(pcFlg(10) & "その他", fonKomeVal, Brushes.Black, rctKomeM2, sfL)
            rctKomeM2.Y += fPosY
            g.DrawString(dic.Item("米鑑定_その他"), fonKomeVal, Brushes.Black, rctKomeM3, sfR)
            rctKomeM3.Y += fPosY
            g.DrawString("％", fonKomeKg, Brushes.Black, rctKomeR, sfR)
            rctKomeR.Y += fPosY
        End If


        ' 農検モードの場合

        If intKantei <= 1 And Kensa > 0 Then
            Dim rctKomeKensa As New System.Drawing.Rectangle(160, 87, 30, fPosY)
                g.DrawString("農検モード", fonKome, Brushes.Black, rctKomeKensa, sfC)
                g.DrawRectangle(pn, rctKomeKensa)
        End If


        '米鑑定
        ' 区分線
        g.DrawLine(pn, 5 + 80, 96 + fPosY * 0.25F, 110 + 80, 96 + fPosY * 0.25F)

        ' 階数表示
        If CInt(dic.Item("現平均回数")) > 1 Then
            g.DrawString(dic.Item("現平均回数") & "回平均", fonKome, Brushes.Black, New Rectangle(10 + 80, 101, 30, CInt(fPosY)), sfL)
        End If

        ' 仕様確認
        g.DrawString("●：農林水産省仕様確認項目", fonKome, Brushes.Black, New Rectangle(50 + 80, 100, 60, 6), sfL)
        g.DrawString("〇：サンプル社独自項目", fonKome, Brushes.Black, New Rectangle(50 + 80, 106, 60, 6), sfL)


        '破棄
        fonKome.Dispose()
        fonKomeVal.Dispose()
        fonKomeKg.Dispose()
        sfL.Dispose()
        sfR.Dispose()
        sfC.Dispose()
        pn.Dispose()
        g = Nothing

        Exit Sub

    End Sub

    ''' <summary>
    ''' 集計　作成処理
    ''' </summary>
    ''' <param name="e">印刷ドキュメントオブジェクト</param>
    ''' <param name="dic">項目データDictionary</param>
    ''' <remarks></remarks>
    Private Sub B_Syuyou2(ByRef e As System.Drawing.Printing.PrintPageEventArgs, ByRef dic As Class_Dictionary)
        ' Draws a four-column table: labels at X=86, then weight ratio, count ratio and grain
        ' count columns at X=111, 136 and 161, each 25 wide. The column headers sit on the first
        ' row at Y=30.
        Dim g As System.Drawing.Graphics = e.Graphics       '描画オブジェクト
        Dim fonSyu As New Font("ＭＳ ゴシック", 15, FontStyle.Bold, GraphicsUnit.Point)       '表示用 Integer      Item1003        現平均回数
        Dim fonSyu2 As New Font("ＭＳ ゴシック", 14, FontStyle.Bold, GraphicsUnit.Point)       '表示用 Integer      Item1003        現平均回数
        Dim sfL As New StringFormat()                   '見出し項目用
        Dim sfR As New StringFormat()                   '値用
        Dim sfCL As New StringFormat()                   '値用

        Dim pn As New Pen(Color.Black)  '線オブジェクト

        Dim intKantei As Integer        '検量線番号
        Dim Kensa As Long

        Dim fPosY As Single             '開始位置Y(行間要素）
        Dim pnSyuY As Single            '集計　開始位置Y

        '集計　クライアントエリア分割処理
        pn.Width = 0.1  '線の太さ

        pnSyuY = 30
        ' The 7.5 step is not a whole number, but Rectangle.Y is an Integer, so each += fPosY is
        ' rounded half-to-even. 30+7.5=37.5 becomes 38 and 38+7.5=45.5 becomes 46, so rows
        ' actually fall 8 apart (38, 46, … 86). Heights of 7.5 likewise become 8.
        fPosY = 7.5


        '文字配置
        sfL.Alignment = StringAlignment.Near        '左位置揃え
        sfL.LineAlignment = StringAlignment.Center  '上中央揃え
        sfR.Alignment = StringAlignment.Far         '右位置揃え
        sfR.LineAlignment = StringAlignment.Center  '中央上下
        sfCL.Alignment = StringAlignment.Center         '中央左右
        sfCL.LineAlignment = StringAlignment.Center         '中央上下


        '集計　値出力
        Dim rctSyuL As New System.Drawing.Rectangle(1 + 85, pnSyuY + fPosY, 25, fPosY)  '左側（見出し）項目用
        Dim rctSyuM1 As New System.Drawing.Rectangle(26 + 85, pnSyuY, 25, fPosY)        '中央左側（値）
        Dim rctSyuM2 As New System.Drawing.Rectangle(51 + 85, pnSyuY, 25, fPosY)        '中央右側（見出し）
        Dim rctSyuR As New System.Drawing.Rectangle(76 + 85, pnSyuY, 25, fPosY)         '右側（単位）

        '集計　仕様確認フラグ
        If Long.TryParse(dic.Item("検査機フラグ"), Kensa) = False Then
            Kensa = 0
        End If

        If Integer.TryParse(dic.Item("検量線番号"), intKantei) = False Then
            intKantei = 0
        End If

        ' Slots 0 to 6 follow the printed order 整粒 through その他, using the same bit meanings as the
        ' appraisal section: &H1 整粒 through &H20 白未熟.
        Dim pcFlg(8) As String


        ' With no positive flag the slots stay Nothing, and Nothing & "整粒" yields just "整粒", so
        ' the labels print without a prefix.
        If Kensa > 0 Then
            pcFlg(0) = IIf((Kensa And &H1) <> 0, "●", "〇")            '検査機依存
            pcFlg(1) = IIf((Kensa And &H2) <> 0, "●", "〇")            '検査機依存
            pcFlg(2) = IIf((Kensa And &H4) <> 0, "●", "〇")            '検査機依存
            pcFlg(3) = IIf((Kensa And &H8) <> 0, "●", "〇")            '検査機依存
            pcFlg(4) = IIf((Kensa And &H10) <> 0, "●", "〇")           '検査機依存
            pcFlg(5) = IIf((Kensa And &H20) <> 0, "●", "〇")           '検査機依存
            pcFlg(6) = "　"                                           '検査機依存
        End If

        g.DrawString(pcFlg(0) & "整粒", fonSyu, Brushes.Black, rctSyuL, sfL)
        rctSyuL.Y += fPosY               '開始位置を移動
        g.DrawString(pcFlg(1) & "着色粒", fonSyu, Brushes.Black, rctSyuL, sfL)
        rctSyuL.Y += fPosY               '開始位置を移動
        g.DrawString(pcFlg(2) & "死米", fonSyu, Brushes.Black, rctSyuL, sfL)
        rctSyuL.Y += fPosY              '開始位置を移動
        g.DrawString(pcFlg(3) & "胴割粒", fonSyu, Brushes.Black, rctSyuL, sfL)
        rctSyuL.Y += fPosY              '開始位置を移動
        g.DrawString(pcFlg(4) & "砕粒", fonSyu, Brushes.Black, rctSyuL, sfL)
        rctSyuL.Y += fPosY             '開始位置を移動
        g.DrawString(pcFlg(5) & "白未熟", fonSyu, Brushes.Black, rctSyuL, sfL)
        rctSyuL.Y += fPosY             '開始位置を移動
        g.DrawString(pcFlg(6) & "その他", fonSyu, Brushes.Black, rctSyuL, sfL)
        rctSyuL.Y += fPosY             '開始位置を移動

        ' The header takes the Y=30 row; the seven boxed values below follow the label order.
        g.DrawString("重量比率", fonSyu2, Brushes.Black, rctSyuM1, sfCL)
        rctSyuM1.Y += fPosY
        g.DrawString(dic.Item("主整粒重比"), fonSyu, Brushes.Black, rctSyuM1, sfR)
        g.DrawRectangle(pn, rctSyuM1)
        rctSyuM1.Y += fPosY '単位も開始位置を移動

        g.DrawString(dic.Item("主着色粒重比"), fonSyu, Brushes.Black, rctSyuM1, sfR)
        g.DrawRectangle(pn, rctSyuM1)
        rctSyuM1.Y += fPosY '単位も開始位置を移動
        g.DrawString(dic.Item("主死米重比"), fonSyu, Brushes.Black, rctSyuM1, sfR)
        g.DrawRectangle(pn, rctSyuM1)
        rctSyuM1.Y += fPosY '単位も開始位置を移動
        g.DrawString(dic.Item("主胴割粒重比"), fonSyu, Brushes.Black, rctSyuM1, sfR)
        g.DrawRectangle(pn, rctSyuM1)
        rctSyuM1.Y += fPosY '単位も開始位置を移動
        g.DrawString(dic.Item("主砕粒重比"), fonSyu, Brushes.Black, rctSyuM1, sfR)
        g.DrawRectangle(pn, rctSyuM1)
        rctSyuM1.Y += fPosY '単位も開始位置を移動
        g.DrawString(dic.Item("主白未熟重比"), fonSyu, Brushes.Black, rctSyuM1, sfR)
        g.DrawRectangle(pn, rctSyuM1)
        rctSyuM1.Y += fPosY '単位も開始位置を移動
        g.DrawString(dic.Item("主その他重比"), fonSyu, Brushes.Black, rctSyuM1, sfR)
        g.DrawRectangle(pn, rctSyuM1)
        rctSyuM1.Y += fPosY '単位も開始位置を移動



        g.DrawString("粒数比率", fonSyu2, Brushes.Black, rctSyuM2, sfCL)
        rctSyuM2.Y += fPosY
        g.DrawString(dic.Item("主整粒粒比"), fonSyu, Brushes.Black, rctSyuM2, sfR)
        g.DrawRectangle(pn, rctSyuM2)
        rctSyuM2.Y += fPosY '単位も開始位置を移動

        g.DrawString(dic.Item("主着色粒粒比"), fonSyu, Brushes.Black, rctSyuM2, sfR)
        g.DrawRectangle(pn, rctSyuM2)
        rctSyuM2.Y += fPosY '単位も開始位置を移動
        g.DrawString(dic.Item("主死米粒比"), fonSyu, Brushes.Black, rctSyuM2, sfR)
        g.DrawRectangle(pn, rctSyuM2)
        rctSyuM2.Y += fPosY '単位も開始位置を移動
        g.DrawString(dic.Item("主胴割粒粒比"), fonSyu, Brushes.Black, rctSyuM2, sfR)
        g.DrawRectangle(pn, rctSyuM2)
        rctSyuM2.Y += fPosY '単位も開始位置を移動
        g.DrawString(dic.Item("主砕粒粒比"), fonSyu, Brushes.Black, rctSyuM2, sfR)
        g.DrawRectangle(pn, rctSyuM2)
        rctSyuM2.Y += fPosY '単位も開始位置を移動
        g.DrawString(dic.Item("主白未熟粒比"), fonSyu, Brushes.Black, rctSyuM2, sfR)
        g.DrawRectangle(pn, rctSyuM2)
        rctSyuM2.Y += fPosY '単位も開始位置を移動
        g.DrawString(dic.Item("主その他粒比"), fonSyu, Brushes.Black, rctSyuM2, sfR)
        g.DrawRectangle(pn, rctSyuM2)
        ' An extra half step follows the last count-ratio row: 86+11.25=97.25 rounds to 97, where
        ' the 測定粒数 label is drawn.
        rctSyuM2.Y += fPosY * 1.5F '単位も開始位置を移動


        g.DrawString("粒　数", fonSyu2, Brushes.Black, rctSyuR, sfCL)
        rctSyuR.Y += fPosY
        g.DrawString(dic.Item("主整粒"), fonSyu, Brushes.Black, rctSyuR, sfR)
        g.DrawRectangle(pn, rctSyuR)
        rctSyuR.Y += fPosY '単位も開始位置を移動

        g.DrawString(dic.Item("主着色粒"), fonSyu, Brushes.Black, rctSyuR, sfR)
        g.DrawRectangle(pn, rctSyuR)
        rctSyuR.Y += fPosY '単位も開始位置を移動
        g.DrawString(dic.Item("主死米"), fonSyu, Brushes.Black, rctSyuR, sfR)
        g.DrawRectangle(pn, rctSyuR)
        rctSyuR.Y += fPosY '単位も開始位置を移動
        g.DrawString(dic.Item("主胴割粒"), fonSyu, Brushes.Black, rctSyuR, sfR)
        g.DrawRectangle(pn, rctSyuR)
        rctSyuR.Y += fPosY '単位も開始位置を移動
        g.DrawString(dic.Item("主砕粒"), fonSyu, Brushes.Black, rctSyuR, sfR)
        g.DrawRectangle(pn, rctSyuR)
        rctSyuR.Y += fPosY '単位も開始位置を移動
        g.DrawString(dic.Item("主白未熟"), fonSyu, Brushes.Black, rctSyuR, sfR)
        g.DrawRectangle(pn, rctSyuR)
        rctSyuR.Y += fPosY '単位も開始位置を移動
        g.DrawString(dic.Item("主その他"), fonSyu, Brushes.Black, rctSyuR, sfR)
        g.DrawRectangle(pn, rctSyuR)
        ' After the last count row, Y becomes 86+9.375=95.375, which rounds to 95; the separator
        ' line is drawn at that Y.
        rctSyuR.Y += fPosY * 1.25F '単位も開始位置を移動

        '測定粒数
        g.DrawLine(pn, 85, rctSyuR.Y, 190, rctSyuR.Y)
        ' 95+1.875=96.875 rounds to 97, the same Y as the label in rctSyuM2, so the measured-count
        ' box sits beside its label.
        rctSyuR.Y += fPosY * 0.25F


        g.DrawString("測定粒数", fonSyu2, Brushes.Black, rctSyuM2, sfL)
        g.DrawRectangle(pn, rctSyuR)
        g.DrawString(dic.Item("測定粒数"), fonSyu, Brushes.Black, rctSyuR, sfR)


        ' 階数表示
        If CInt(dic.Item("現平均回数")) > 1 Then
            ' Reuses rctSyuR on the Y=97 row but moved to X=86, so the average count prints
            ' right-aligned in the label column.
            rctSyuR.X = 85 + 1
            g.DrawString(dic.Item("現平均回数") & " 回平均", fonSyu, Brushes.Black, rctSyuR, sfR)
        End If

        '農検モード表示
        If intKantei <= 1 And Kensa > 0 Then
            ' Uses the same condition as the appraisal section. The note goes 8 units below the
            ' count row, at Y=105, in a cell widened to 35, and keeps whatever X the average-count
            ' step left.
            rctSyuR.Y = rctSyuR.Y + 8
            rctSyuR.Width = rctSyuR.Width + 10
            g.DrawString("農検モード", fonSyu, Brushes.Black, rctSyuR, sfL)
        End If

        '破棄
        fonSyu.Dispose()
        fonSyu2.Dispose()
        sfL.Dispose()
        sfR.Dispose()
        sfCL.Dispose()
        pn.Dispose()
        g = Nothing
        Exit Sub

    End Sub

End Class
