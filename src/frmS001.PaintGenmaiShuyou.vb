' Paints two panels of the form from the shared dictionary dic分類: the brown-rice main-items panel
' and the brewing classification panel. Each Paint handler draws its panel body first and then
' calls the same three overlay painters: the grain discriminator date, the taste meter date and
' the taste judgement value. Draw_玄米主要項目 clears its frame and lays out a fixed grid of seven grain
' categories by three columns (weight ratio, count ratio, count). It fills the grid with either
' the averaged values or the values of measurement 1, 2 or 3, as chosen by nKaisu, then adds the
' measured grain count and the averaging count underneath. It also reads the inspection flag and
' the calibration line number to set per-category markers and to show or hide lb玄米農検 on this form
' and on frmS0014.
Partial Public Class frmS001
    Inherits System.Windows.Forms.Form

    Private Sub Frame_玄米主要項目_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles Frame_玄米主要項目.Paint
        ' Draw_玄米主要項目 fills the whole frame white before drawing. If more than one of these four
        ' buttons is checked, only the last one drawn, the highest measurement index, stays
        ' visible. If none is checked, no grid is drawn and only the date and judgement overlays
        ' appear.
        If btn玄米平均.Checked Then Call Draw_玄米主要項目(dic分類, e.Graphics, 0)
        If btn玄米1回目.Checked Then Call Draw_玄米主要項目(dic分類, e.Graphics, 1)
        If btn玄米2回目.Checked Then Call Draw_玄米主要項目(dic分類, e.Graphics, 2)
        If btn玄米3回目.Checked Then Call Draw_玄米主要項目(dic分類, e.Graphics, 3)
        ' The date and judgement painters run after the body so that the white fill in Draw_玄米主要項目
        ' cannot paint over them. Calling them before the body would erase them.
        Call 穀粒判別器_日付_Paint(dic分類, e.Graphics, 200, 16)
        Call 食味計_日付_Paint(dic分類, e.Graphics, 470, 16)
        Call 食味判定値_Paint(dic分類, True, e.Graphics, 20)
    End Sub

    ''' <summary>
    ''' 玄米主要項目の表示
    ''' </summary>
    ''' <param name="dic">1分類のデータ</param>
    ''' <param name="g">玄米主要項目のグラフィックス情報を取得するGraphics</param>
    ''' <param name="nKaisu">表示する回数（0:平均1:1回目、2:2回目、3:3回目）</param>
    Public Sub Draw_玄米主要項目(ByRef dic As Class_Dictionary, ByRef g As Graphics, ByVal nKaisu As Integer)
        ' Everything is drawn with fixed pixel coordinates relative to Frame_玄米主要項目. Values are
        ' shown exactly as the dictionary stores them, with no formatting or arithmetic.
        With g
            ' Clearing first is what lets the paint handler call this method more than once
            ' without leftover text from a previous measurement showing through.
            .FillRectangle(Brushes.White, 0, 0, Frame_玄米主要項目.Width, Frame_玄米主要項目.Height) '白く塗り直し
            ' Heading font at 16 px, used for the column titles, the measured-count label and the
            ' averaging text.
            Dim fnt10 As New Font("MS UI Gothic", 16, FontStyle.Bold, GraphicsUnit.Pixel)
            Dim sf_cc As StringFormat '項目の表示は横・縦中央
            sf_cc = New StringFormat
            sf_cc.Alignment = StringAlignment.Center
            sf_cc.LineAlignment = StringAlignment.Center
            Dim sf_rc As StringFormat '項目の表示は右寄せ
            sf_rc = New StringFormat
            sf_rc.Alignment = StringAlignment.Far
            sf_rc.LineAlignment = StringAlignment.Center
            Dim sf_lc As StringFormat '測定粒数なので左寄せ
            ' NoClip lets a category label with its marker run past the 72 px label cell instead
            ' of being cut off.
            sf_lc = New StringFormat(StringFormatFlags.NoClip)
            sf_lc.Alignment = StringAlignment.Near
            sf_lc.LineAlignment = StringAlignment.Center
            ' The header row sits at y 64, just above the grid, whose three columns start at x 80,
            ' 160 and 240 and are each 80 px wide.
            .DrawString("重量比", fnt10, Brushes.Black, New Rectangle(80, 64, 80, 18), sf_cc)
            .DrawString("粒数比", fnt10, Brushes.Black, New Rectangle(160, 64, 80, 18), sf_cc)
            .DrawString("粒数", fnt10, Brushes.Black, New Rectangle(240, 64, 80, 18), sf_cc)

            Dim fnt20 As New Font("MS UI Gothic", 16, FontStyle.Bold, GraphicsUnit.Pixel) 'Pixel指定で表示範囲からはみ出た文字が見切れる対策
            Dim KenNoukFlg As Int64
            ' Nine slots are allocated, but only 0 to 6 are used. Unset slots stay Nothing, which
            ' VB string concatenation treats as empty, so labels are drawn without markers when
            ' the flag branch is skipped.
            Dim detaStr() As String = New String(8) {}
            Dim KensaSen As Integer
            ' An unparsable flag or calibration number falls back to 0, and under the test below
            ' that hides the markers.
            If Not Int64.TryParse(dic.Item("検査機フラグ"), KenNoukFlg) Then KenNoukFlg = 0 '農検フラグ
            If Not Integer.TryParse(dic.Item("検量線番号"), KensaSen) Then KensaSen = 0    '検量線番号
            ' Markers appear only when the flag is positive and the calibration number is exactly
            ' 0. For example, flag 5 (bits 1 and 4) with number 0 gives ● before 整粒 and 死米 and 〇
            ' before the other four. Any nonzero calibration number, or a flag of 0 or below,
            ' hides all markers.
            If KenNoukFlg > 0 And KensaSen = 0 Then
                detaStr(0) = CStr(IIf((KenNoukFlg And 1) <> 0, "●", "〇"))
                detaStr(1) = CStr(IIf((KenNoukFlg And 2) <> 0, "●", "〇"))
                detaStr(2) = CStr(IIf((KenNoukFlg And 4) <> 0, "●", "〇"))
                detaStr(3) = CStr(IIf((KenNoukFlg And 8) <> 0, "●", "〇"))
                detaStr(4) = CStr(IIf((KenNoukFlg And 16) <> 0, "●", "〇"))
                detaStr(5) = CStr(IIf((KenNoukFlg And 32) <> 0, "●", "〇"))
                ' その他 has no flag bit. It gets a half-width plus a full-width space in place of a
                ' marker.
                detaStr(6) = " " + ChrW(&H3000)
                ' The label's visibility is set on both forms together, so they always match the
                ' marker decision made here.
                Me.lb玄米農検.Visible = True
                frmS0014.lb玄米農検.Visible = True
            Else
                Me.lb玄米農検.Visible = False
                frmS0014.lb玄米農検.Visible = False
            End If

            ' The labels step down by h, so the seven rows start at y 80, 108, 136, 164, 192, 220
            ' and 248.
            Dim y As Integer = 80 '　y座標は整粒検量線(80～)
            Dim h As Integer = 28 '　項目枠の高さは28 ※6検量線は各28、3検量線は各40
            .DrawString(detaStr(0) + "整粒", fnt20, Brushes.Black, New Rectangle(8, y, 72, 30), sf_lc)
            y += h
            .DrawString(detaStr(1) + "着色粒", fnt20, Brushes.Black, New Rectangle(8, y, 72, 30), sf_lc)
            y += h
            .DrawString(detaStr(2) + "死米", fnt20, Brushes.Black, New Rectangle(8, y, 72, 30), sf_lc)
            y += h
            .DrawString(detaStr(3) + "胴割粒", fnt20, Brushes.Black, New Rectangle(8, y, 72, 30), sf_lc)
            y += h
            .DrawString(detaStr(4) + "砕粒", fnt20, Brushes.Black, New Rectangle(8, y, 72, 30), sf_lc)
            y += h
            .DrawString(detaStr(5) + "白未熟", fnt20, Brushes.Black, New Rectangle(8, y, 72, 30), sf_lc)
            y += h
            .DrawString(detaStr(6) + "その他", fnt20, Brushes.Black, New Rectangle(8, y, 72, 30), sf_lc)
            ' Draws seven rows of three 80×28 boxes. X steps 80 → 160 → 240 within a row and is
            ' reset to 80 for the next row, while Y advances by h.
            Dim rc As New Rectangle(80, 80, 80, h) '　項目を表示する枠（粒数、重量・粒比、項目で3枚）を表示
            For i As Integer = 0 To 6
                .DrawRectangle(Pens.Black, rc)
                rc.X += 80
                .DrawRectangle(Pens.Black, rc)
                rc.X += 80
                .DrawRectangle(Pens.Black, rc)
                rc.X = 80
                rc.Y += h
            Next

            Dim fnt30 As New Font("MS UI Gothic", 18, FontStyle.Bold, GraphicsUnit.Pixel) 'Pixel指定で表示範囲からはみ出た文字が見切れる対策
            ' Value boxes start 2 px lower and are 30 px tall against the 28 px grid, so each
            ' value sits slightly below its grid cell's top edge.
            Dim rct_1 As New Rectangle(80, 82, 80, 30) '　重量比用の表示枠（※94～のsizeがCDbaseの値と異なるのは、ImageFrameの枠取り用　他も同じ）
            Dim rct_2 As New Rectangle(160, 82, 80, 30) '　粒数比用の表示枠
            Dim rct_3 As New Rectangle(240, 82, 80, 30) '　粒数用の表示枠
            ' nKaisu 0 reads the 主… keys and 1 to 3 read the matching 個別N_主… keys. Any other value
            ' draws no values and leaves rct_2 and rct_3 at y 82, so the separator, the
            ' measured-count label and its box then land near the top of the frame.
            Select Case nKaisu
                Case 0
                    .DrawString(dic.Item("主整粒重比"), fnt30, Brushes.Black, rct_1, sf_rc)
                    rct_1.Y += h
                    .DrawString(dic.Item("主着色粒重比"), fnt30, Brushes.Black, rct_1, sf_rc)
                    rct_1.Y += h
                    .DrawString(dic.Item("主死米重比"), fnt30, Brushes.Black, rct_1, sf_rc)
                    rct_1.Y += h
                    .DrawString(dic.Item("主胴割粒重比"), fnt30, Brushes.Black, rct_1, sf_rc)
                    rct_1.Y += h
                    .DrawString(dic.Item("主砕粒重比"), fnt30, Brushes.Black, rct_1, sf_rc)
                    rct_1.Y += h
                    .DrawString(dic.Item("主白未熟重比"), fnt30, Brushes.Black, rct_1, sf_rc)
                    rct_1.Y += h
                    .DrawString(dic.Item("主その他重比"), fnt30, Brushes.Black, rct_1, sf_rc)
                    rct_1.Y += h
                    .DrawString(dic.Item("主整粒粒比"), fnt30, Brushes.Black, rct_2, sf_rc)
                    rct_2.Y += h
                    .DrawString(dic.Item("主着色粒粒比"), fnt30, Brushes.Black, rct_2, sf_rc)
                    rct_2.Y += h
                    .DrawString(dic.Item("主死米粒比"), fnt30, Brushes.Black, rct_2, sf_rc)
                    rct_2.Y += h
                    .DrawString(dic.Item("主胴割粒粒比"), fnt30, Brushes.Black, rct_2, sf_rc)
                    rct_2.Y += h
                    .DrawString(dic.Item("主砕粒粒比"), fnt30, Brushes.Black, rct_2, sf_rc)
                    rct_2.Y += h
                    .DrawString(dic.Item("主白未熟粒比"), fnt30, Brushes.Black, rct_2, sf_rc)
                    rct_2.Y += h
                    .DrawString(dic.Item("主その他粒比"), fnt30, Brushes.Black, rct_2, sf_rc)
                    ' After six steps, rct_2.Y is 82 + 6 × 28 = 250. Adding 42 gives 292, which is
                    ' the row used for the measured-count label.
                    rct_2.Y = CInt(rct_2.Y + h * 1.5)
                    .DrawString(dic.Item("主整粒"), fnt30, Brushes.Black, rct_3, sf_rc)
                    rct_3.Y += h
                    .DrawString(dic.Item("主着色粒"), fnt30, Brushes.Black, rct_3, sf_rc)
                    rct_3.Y += h
                    .DrawString(dic.Item("主死米"), fnt30, Brushes.Black, rct_3, sf_rc)
                    rct_3.Y += h
                    .DrawString(dic.Item("主胴割粒"), fnt30, Brushes.Black, rct_3, sf_rc)
                    rct_3.Y += h
                    .DrawString(dic.Item("主砕粒"), fnt30, Brushes.Black, rct_3, sf_rc)
                    rct_3.Y += h
                    .DrawString(dic.Item("主白未熟"), fnt30, Brushes.Black, rct_3, sf_rc)
                    rct_3.Y += h
                    .DrawString(dic.Item("主その他"), fnt30, Brushes.Black, rct_3, sf_rc)
                    ' rct_3.Y goes from 250 to 250 + 35 = 285, which is where the separator line
                    ' is drawn.
                    rct_3.Y = CInt(rct_3.Y + h * 1.25)
                Case 1
                    .DrawString(dic.Item("個別1_主整粒重比"), fnt30, Brushes.Black, rct_1, sf_rc)
                    rct_1.Y += h
                    .DrawString(dic.Item("個別1_主着色粒重比"), fnt30, Brushes.Black, rct_1, sf_rc)
                    rct_1.Y += h
                    .DrawString(dic.Item("個別1_主死米重比"), fnt30, Brushes.Black, rct_1, sf_rc)
                    rct_1.Y += h
                    .DrawString(dic.Item("個別1_主胴割粒重比"), fnt30, Brushes.Black, rct_1, sf_rc)
                    rct_1.Y += h
                    .DrawString(dic.Item("個別1_主砕粒重比"), fnt30, Brushes.Black, rct_1, sf_rc)
                    rct_1.Y += h
                    .DrawString(dic.Item("個別1_主白未熟重比"), fnt30, Brushes.Black, rct_1, sf_rc)
                    rct_1.Y += h
                    .DrawString(dic.Item("個別1_主その他重比"), fnt30, Brushes.Black, rct_1, sf_rc)
                    rct_1.Y += h

                    .DrawString(dic.Item("個別1_主整粒粒比"), fnt30, Brushes.Black, rct_2, sf_rc)
                    rct_2.Y += h
                    .DrawString(dic.Item("個別1_主着色粒粒比"), fnt30, Brushes.Black, rct_2, sf_rc)
                    rct_2.Y += h
                    .DrawString(dic.Item("個別1_主死米粒比"), fnt30, Brushes.Black, rct_2, sf_rc)
                    rct_2.Y += h
                    .DrawString(dic.Item("個別1_主胴割粒粒比"), fnt30, Brushes.Black, rct_2, sf_rc)
                    rct_2.Y += h
                    .DrawString(dic.Item("個別1_主砕粒粒比"), fnt30, Brushes.Black, rct_2, sf_rc)
                    rct_2.Y += h
                    .DrawString(dic.Item("個別1_主白未熟粒比"), fnt30, Brushes.Black, rct_2, sf_rc)
                    rct_2.Y += h
                    .DrawString(dic.Item("個別1_主その他粒比"), fnt30, Brushes.Black, rct_2, sf_rc)
                    ' Same 42 px step as the average case, so every branch leaves rct_2 at y 292.
                    rct_2.Y = CInt(rct_2.Y + h * 1.5)

                    .DrawString(dic.Item("個別1_主整粒"), fnt30, Brushes.Black, rct_3, sf_rc)
                    rct_3.Y += h
                    .DrawString(dic.Item("個別1_主着色粒"), fnt30, Brushes.Black, rct_3, sf_rc)
                    rct_3.Y += h
                    .DrawString(dic.Item("個別1_主死米"), fnt30, Brushes.Black, rct_3, sf_rc)
                    rct_3.Y += h
                    .DrawString(dic.Item("個別1_主胴割粒"), fnt30, Brushes.Black, rct_3, sf_rc)
                    rct_3.Y += h
                    .DrawString(dic.Item("個別1_主砕粒"), fnt30, Brushes.Black, rct_3, sf_rc)
                    rct_3.Y += h
                    .DrawString(dic.Item("個別1_主白未熟"), fnt30, Brushes.Black, rct_3, sf_rc)
                    rct_3.Y += h
                    .DrawString(dic.Item("個別1_主その他"), fnt30, Brushes.Black, rct_3, sf_rc)
                    ' Same 35 px step as the average case, so every branch leaves the separator at
                    ' y 285.
                    rct_3.Y = CInt(rct_3.Y + h * 1.25)
                Case 2
                    .DrawString(dic.Item("個別2_主整粒重比"), fnt30, Brushes.Black, rct_1, sf_rc)
                    rct_1.Y += h
                    .DrawString(dic.Item("個別2_主着色粒重比"), fnt30, Brushes.Black, rct_1, sf_rc)
                    rct_1.Y += h
                    .DrawString(dic.Item("個別2_主死米重比"), fnt30, Brushes.Black, rct_1, sf_rc)
                    rct_1.Y += h
                    .DrawString(dic.Item("個別2_主胴割粒重比"), fnt30, Brushes.Black, rct_1, sf_rc)
                    rct_1.Y += h
                    .DrawString(dic.Item("個別2_主砕粒重比"), fnt30, Brushes.Black, rct_1, sf_rc)
                    rct_1.Y += h
                    .DrawString(dic.Item("個別2_主白未熟重比"), fnt30, Brushes.Black, rct_1, sf_rc)
                    rct_1.Y += h
                    .DrawString(dic.Item("個別2_主その他重比"), fnt30, Brushes.Black, rct_1, sf_rc)
                    rct_1.Y += h

                    .DrawString(dic.Item("個別2_主整粒粒比"), fnt30, Brushes.Black, rct_2, sf_rc)
                    rct_2.Y += h
                    .DrawString(dic.Item("個別2_主着色粒粒比"), fnt30, Brushes.Black, rct_2, sf_rc)
                    rct_2.Y += h
                    .DrawString(dic.Item("個別2_主死米粒比"), fnt30, Brushes.Black, rct_2, sf_rc)
                    rct_2.Y += h
                    .DrawString(dic.Item("個別2_主胴割粒粒比"), fnt30, Brushes.Black, rct_2, sf_rc)
                    rct_2.Y += h
                    .DrawString(dic.Item("個別2_主砕粒粒比"), fnt30, Brushes.Black, rct_2, sf_rc)
                    rct_2.Y += h
                    .DrawString(dic.Item("個別2_主白未熟粒比"), fnt30, Brushes.Black, rct_2, sf_rc)
                    rct_2.Y += h
                    .DrawString(dic.Item("個別2_主その他粒比"), fnt30, Brushes.Black, rct_2, sf_rc)
                    rct_2.Y = CInt(rct_2.Y + h * 1.5)

                    .DrawString(dic.Item("個別2_主整粒"), fnt30, Brushes.Black, rct_3, sf_rc)
                    rct_3.Y += h
                    .DrawString(dic.Item("個別2_主着色粒"), fnt30, Brushes.Black, rct_3, sf_rc)
                    rct_3.Y += h
                    .DrawString(dic.Item("個別2_主死米"), fnt30, Brushes.Black, rct_3, sf_rc)
                    rct_3.Y += h
                    .DrawString(dic.Item("個別2_主胴割粒"), fnt30, Brushes.Black, rct_3, sf_rc)
                    rct_3.Y += h
                    .DrawString(dic.Item("個別2_主砕粒"), fnt30, Brushes.Black, rct_3, sf_rc)
                    rct_3.Y += h
                    .DrawString(dic.Item("個別2_主白未熟"), fnt30, Brushes.Black, rct_3, sf_rc)
                    rct_3.Y += h
                    .DrawString(dic.Item("個別2_主その他"), fnt30, Brushes.Black, rct_3, sf_rc)
                    ' Each branch must end with rct_2 and rct_3 at the same positions, because the
                    ' code after the Select relies on them.
                    rct_3.Y = CInt(rct_3.Y + h * 1.25)
                Case 3
                    .DrawString(dic.Item("個別3_主整粒重比"), fnt30, Brushes.Black, rct_1, sf_rc)
                    rct_1.Y += h
                    .DrawString(dic.Item("個別3_主着色粒重比"), fnt30, Brushes.Black, rct_1, sf_rc)
                    rct_1.Y += h
                    .DrawString(dic.Item("個別3_主死米重比"), fnt30, Brushes.Black, rct_1, sf_rc)
                    rct_1.Y += h
                    .DrawString(dic.Item("個別3_主胴割粒重比"), fnt30, Brushes.Black, rct_1, sf_rc)
                    rct_1.Y += h
                    .DrawString(dic.Item("個別3_主砕粒重比"), fnt30, Brushes.Black, rct_1, sf_rc)
                    rct_1.Y += h
                    .DrawString(dic.Item("個別3_主白未熟重比"), fnt30, Brushes.Black, rct_1, sf_rc)
                    rct_1.Y += h
                    .DrawString(dic.Item("個別3_主その他重比"), fnt30, Brushes.Black, rct_1, sf_rc)
                    rct_1.Y += h

                    .DrawString(dic.Item("個別3_主整粒粒比"), fnt30, Brushes.Black, rct_2, sf_rc)
                    rct_2.Y += h
                    .DrawString(dic.Item("個別3_主着色粒粒比"), fnt30, Brushes.Black, rct_2, sf_rc)
                    rct_2.Y += h
                    .DrawString(dic.Item("個別3_主死米粒比"), fnt30, Brushes.Black, rct_2, sf_rc)
                    rct_2.Y += h
                    .DrawString(dic.Item("個別3_主胴割粒粒比"), fnt30, Brushes.Black, rct_2, sf_rc)
                    rct_2.Y += h
                    .DrawString(dic.Item("個別3_主砕粒粒比"), fnt30, Brushes.Black, rct_2, sf_rc)
                    rct_2.Y += h
                    .DrawString(dic.Item("個別3_主白未熟粒比"), fnt30, Brushes.Black, rct_2, sf_rc)
                    rct_2.Y += h
                    .DrawString(dic.Item("個別3_主その他粒比"), fnt30, Brushes.Black, rct_2, sf_rc)
                    rct_2.Y = CInt(rct_2.Y + h * 1.5)

                    .DrawString(dic.Item("個別3_主整粒"), fnt30, Brushes.Black, rct_3, sf_rc)
                    rct_3.Y += h
                    .DrawString(dic.Item("個別3_主着色粒"), fnt30, Brushes.Black, rct_3, sf_rc)
                    rct_3.Y += h
                    .DrawString(dic.Item("個別3_主死米"), fnt30, Brushes.Black, rct_3, sf_rc)
                    rct_3.Y += h
                    .DrawString(dic.Item("個別3_主胴割粒"), fnt30, Brushes.Black, rct_3, sf_rc)
                    rct_3.Y += h
                    .DrawString(dic.Item("個別3_主砕粒"), fnt30, Brushes.Black, rct_3, sf_rc)
                    rct_3.Y += h
                    .DrawString(dic.Item("個別3_主白未熟"), fnt30, Brushes.Black, rct_3, sf_rc)
                    rct_3.Y += h
                    .DrawString(dic.Item("個別3_主その他"), fnt30, Brushes.Black, rct_3, sf_rc)
                    rct_3.Y = CInt(rct_3.Y + h * 1.25)
            End Select

            '　区切線
            .DrawLine(Pens.Black, New Point(8, rct_3.Y), New Point(330, rct_3.Y))
            ' 285 + 7 = 292, so the count box lines up with the label row in rct_2.
            rct_3.Y = CInt(rct_3.Y + h * 0.25)

            ' The label is drawn left-aligned in the x 160 box, next to the value box at x 240.
            .DrawString("測定粒数", fnt10, Brushes.Black, rct_2, sf_lc)
            .DrawRectangle(Pens.Black, rct_3) '　表示枠

            ' Uses the same key scheme as the grid: no prefix for the average, and 個別N_ for
            ' measurement N.
            Select Case nKaisu
                Case 0
                    .DrawString(dic.Item("測定粒数"), fnt30, Brushes.Black, rct_3, sf_rc)
                Case 1
                    .DrawString(dic.Item("個別1_測定粒数"), fnt30, Brushes.Black, rct_3, sf_rc)
                Case 2
                    .DrawString(dic.Item("個別2_測定粒数"), fnt30, Brushes.Black, rct_3, sf_rc)
                Case 3
                    .DrawString(dic.Item("個別3_測定粒数"), fnt30, Brushes.Black, rct_3, sf_rc)
            End Select

            ' Reuses rct_2 at the same y 292 but moves it to x 10. Because the text is
            ' right-aligned, it ends at x 90, left of the measured-count label.
            rct_2.X = 10 '平均回数(複数)の表示
            ' Val returns 0 for non-numeric text, so the averaging note appears only when the
            ' stored count reads as 2 or more. A single measurement shows nothing.
            If Val(dic.Item("現平均回数")) >= 2 Then
                .DrawString(dic.Item("現平均回数") + " 回平均", fnt10, Brushes.Black, rct_2, sf_rc)
            End If
            ' The fonts and string formats are created on every paint, so they are released here
            ' before the method returns.
            fnt10.Dispose()
            fnt20.Dispose()
            fnt30.Dispose()
            sf_cc.Dispose()
            sf_rc.Dispose()
            sf_lc.Dispose()
        End With
    End Sub

    ''' <summary>
    ''' Follows the same order as the brown-rice handler: the body first, then the two date overlays
    ''' and the judgement value, at the same positions and arguments.
    ''' </summary>
    Private Sub Frame_醸造大分類_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles Frame_醸造大分類.Paint
        Call Draw_醸造大分類(dic分類, e.Graphics)
        Call 穀粒判別器_日付_Paint(dic分類, e.Graphics, 200, 16)
        Call 食味計_日付_Paint(dic分類, e.Graphics, 470, 16)
        Call 食味判定値_Paint(dic分類, True, e.Graphics, 20)
    End Sub

End Class
