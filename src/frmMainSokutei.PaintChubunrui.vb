Option Strict Off
Option Explicit On

Partial Public Class frmMainSokutei
    Inherits System.Windows.Forms.Form

#Region "精米小分類"
    ''' <summary>
    ''' Dates go at x 200 and x 470 on the y 16 line. This handler passes False to 食味判定値_Paint,
    ''' while the brown-rice small-category frame passes True.
    ''' </summary>
    Private Sub Frame_精米小分類_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles Frame_精米小分類.Paint
        Call 穀粒判別器_日付_Paint(dic分類, e.Graphics, 200, 16)
        Call 食味計_日付_Paint(dic分類, e.Graphics, 470, 16)
        Call 食味判定値_Paint(dic分類, False, e.Graphics, 20)
    End Sub

    Private Sub Panel_精米小分類_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles Panel_精米小分類.Paint
        ' The scroll value is read when each paint happens, so a repaint after scrolling uses the
        ' panel's current offset.
        Call Draw_精米小分類(dic分類, e.Graphics, Panel_精米小分類.VerticalScroll.Value)
    End Sub
#End Region

#Region "中分類"
    '精米中分類（nKaisu 0:平均 1～3:個別）
    Public Sub Draw_精米中分類(ByRef dic As Class_Dictionary, ByRef g As Graphics, ByVal nKaisu As Integer)
        ' The order of these six names sets the row order, and each name also builds its
        ' dictionary keys, for example "中完全粒重比".
        Draw_中分類(dic, g, Frame_精米中分類, New String() {"完全粒", "粉状質粒", "被害粒", "着色粒", "砕粒", "異種異物"}, nKaisu)
    End Sub

    '醸造用玄米中分類（nKaisu 0:平均 1～3:個別）
    Public Sub Draw_醸造中分類(ByRef dic As Class_Dictionary, ByRef g As Graphics, ByVal nKaisu As Integer)
        Draw_中分類(dic, g, Frame_醸造中分類, New String() {"整粒", "未熟粒", "被害粒", "死米", "着色粒", "胴割粒"}, nKaisu)
    End Sub

    '****************************************************************
    '   [機能]  中分類6項目の重量比・粒数比・粒数と測定粒数を描画する
    '           キーは "中"+項目+"重比"/"粒比"/""、個別は "個別n_" を前に付ける
    '****************************************************************
    Private Sub Draw_中分類(ByRef dic As Class_Dictionary, ByRef g As Graphics, ByVal frm As Control, ByVal strKoumoku() As String, ByVal nKaisu As Integer)
        ' For the average, nKaisu 0 gives an empty prefix. For a single round, nKaisu 2 gives
        ' "個別2_", so the weight ratio of 被害粒 in that round is read from "個別2_中被害粒重比".
        Dim p As String = IIf(nKaisu = 0, "", "個別" & nKaisu & "_")
        Dim fnt As New Font("MS UI Gothic", 16, FontStyle.Bold, GraphicsUnit.Pixel)
        Dim fnt2 As New Font("MS UI Gothic", 18, FontStyle.Bold, GraphicsUnit.Pixel)
        Dim sf As New StringFormat
        sf.Alignment = StringAlignment.Center
        sf.LineAlignment = StringAlignment.Far
        Dim sf_right As New StringFormat(StringFormatFlags.NoClip)
        sf_right.Alignment = StringAlignment.Far
        sf_right.LineAlignment = StringAlignment.Center
        Dim sf_left As New StringFormat(StringFormatFlags.NoClip)
        sf_left.LineAlignment = StringAlignment.Center
        Const w As Integer = 30
        Dim i, x, y As Integer

        With g
            ' The whole control is cleared to white first, so nothing from an earlier paint shows
            ' through.
            .FillRectangle(Brushes.White, 0, 0, frm.Width, frm.Height)
            .DrawString("重量比", fnt, Brushes.Black, New Rectangle(80, 64, 80, 18), sf)
            .DrawString("粒数比", fnt, Brushes.Black, New Rectangle(160, 64, 80, 18), sf)
            .DrawString("粒　数", fnt, Brushes.Black, New Rectangle(240, 64, 80, 18), sf)

            ' There are six rows, 30 px apart, from y 80. The last row ends at y 260, just above
            ' the divider at y 268.
            For i = 0 To 5
                y = 80 + i * w
                .DrawString(strKoumoku(i), fnt, Brushes.Black, New Rectangle(8, y, 72, w), sf_left)
                ' Three 80 px cells start at x 80, 160 and 240, so the grid ends at x 320.
                For x = 80 To 240 Step 80
                    .DrawRectangle(Pens.Black, New Rectangle(x, y, 80, w))
                Next
                .DrawString(dic(p & "中" & strKoumoku(i) & "重比"), fnt, Brushes.Black, New Rectangle(80, y, 80, w), sf_right)
                .DrawString(dic(p & "中" & strKoumoku(i) & "粒比"), fnt, Brushes.Black, New Rectangle(160, y, 80, w), sf_right)
                .DrawString(dic(p & "中" & strKoumoku(i)), fnt, Brushes.Black, New Rectangle(240, y, 80, w), sf_right)
            Next

            '測定粒数
            .DrawLine(Pens.Black, New Point(8, 268), New Point(330, 268))
            .DrawString("測定粒数", fnt, Brushes.Black, New Rectangle(160, 275, 80, w), sf_left)
            .DrawRectangle(Pens.Black, New Rectangle(240, 276, 80, w))
            ' The measured count takes the same prefix as the rows, so a single-round view shows
            ' that round's count, in the larger 18 px font.
            .DrawString(dic(p & "測定粒数"), fnt2, Brushes.Black, New Rectangle(240, 276, 80, w), sf_right)
            ' This key has no prefix, so even a single-round view shows the overall count, for
            ' example "3 回平均".
            If Val(dic("現平均回数")) >= 2 Then
                .DrawString(dic("現平均回数") & " 回平均", fnt, Brushes.Black, New Rectangle(10, 275, 80, w), sf_right)
            End If
            fnt.Dispose() : fnt2.Dispose()
            sf.Dispose() : sf_right.Dispose() : sf_left.Dispose()
        End With
    End Sub
#End Region

#Region "玄米米鑑定"
    '****************************************************************
    '   [機能]  玄米の米鑑定ユニットの結果を描画する（nKaisu 0:平均 1～3:個別）
    '           異種穀粒・異物はコンボで表示する（bIchiran=True は一覧画面のコンボ）
    '   [備考]  ●:農林水産省仕様確認項目（検査機フラグ 1:整粒 2:着色粒 4:死米 8:胴割粒 16:砕粒 32:白未熟粒）
    '****************************************************************
    Public Sub Draw_玄米米鑑定(ByRef dic As Class_Dictionary, ByRef g As Graphics, ByVal nKaisu As Integer, ByVal bIchiran As Boolean)
        ' nKaisu 0 reads keys under "米鑑定_", and nKaisu 1 reads them under "米鑑定_個別1_".
        Dim p As String = IIf(nKaisu = 0, "米鑑定_", "米鑑定_個別" & nKaisu & "_")
        Dim strKoumoku() As String = {"容積重", "水分", "着色粒", "死米", "胴割粒", "砕粒", "白未熟粒", "整粒", "その他"}
        ' Each entry matches strKoumoku by index. A 0 means the item has no inspection-flag bit,
        ' so its mark comes from elsewhere.
        Dim nBit() As Integer = {0, 0, 2, 4, 8, 16, 32, 1, 0}
        Dim fnt14 As New Font("MS UI Gothic", 14, FontStyle.Bold, GraphicsUnit.Pixel)
        Dim fnt18 As New Font("MS UI Gothic", 18, FontStyle.Bold, GraphicsUnit.Pixel)
        Dim sfLeft As New StringFormat(StringFormatFlags.NoClip)
        sfLeft.LineAlignment = StringAlignment.Center
        Dim sfRight As New StringFormat
        sfRight.Alignment = StringAlignment.Far
        sfRight.LineAlignment = StringAlignment.Center
        Dim lCheck As Long
        Dim nKenryou As Integer
        Dim i, x, y As Integer
        Dim strMark, strValue As String

        ' A missing or non-numeric flag becomes 0, which turns off the bit marks and the 農検 mode
        ' label.
        If Not Long.TryParse(dic("検査機フラグ"), lCheck) Then lCheck = 0
        If Not Integer.TryParse(dic("検量線番号"), nKenryou) Then nKenryou = 0

        g.FillRectangle(Brushes.White, 0, 0, Frame_玄米米鑑定.Width, Frame_玄米米鑑定.Height)

        For i = 0 To 8
            '整粒・その他は右列、整粒表示の設定が無ければ描画しない
            If i >= 7 And Not blnKokuryuHyoujiSeiryu Then Exit For
            If i < 7 Then
                x = 8 : y = 80 + i * 28
            Else
                ' The right column starts at x 180. i 7 sits at y 164 and i 8 at y 192, beside the
                ' two combo labels above them.
                x = 180 : y = 80 + (i - 4) * 28
            End If

            strMark = "　"
            If i = 0 And dic("米鑑定_農検容積") = "True" Then strMark = "●"
            If i = 1 And dic("米鑑定_農検水分") = "True" Then strMark = "●"
            ' With lCheck 6 (2 + 4), 着色粒 and 死米 get ● and 胴割粒 gets 〇. Items 0 and 1 have no bit,
            ' so their marks from the lines above stay as they are.
            If nBit(i) <> 0 And lCheck > 0 Then strMark = IIf((lCheck And nBit(i)) <> 0, "●", "〇")

            '機械判定表示：3回平均の●の項目は整数で表示
            strValue = dic(p & strKoumoku(i))
            ' i 3 to 6 covers 死米 through 白未熟粒 and leaves out 着色粒. For example, "12.6" is shown as
            ' "13".
            If blnKokuryuHyoujiKikaiHantei And dic("総平均回数") = "3" And strMark = "●" And i >= 3 And i <= 6 Then
                strValue = Val(strValue).ToString("F0")
            End If

            g.DrawString(strMark, fnt14, Brushes.Black, New Rectangle(x, y, 20, 28), sfLeft)
            g.DrawString(strKoumoku(i), fnt14, Brushes.Black, New Rectangle(x + 17, y, 80, 28), sfLeft)
            g.DrawRectangle(Pens.Black, New Rectangle(x + 82, y, 60, 28))
            ' The text box runs from x+62 and is 80 px wide, so right-aligned text ends at x+142,
            ' the right edge of the drawn box at x+82 (60 px wide).
            g.DrawString(strValue, fnt18, Brushes.Black, New Rectangle(x + 62, y + 2, 80, 28), sfRight)
            ' 容積重 at i 0 is shown in g/L, and every other item in ％.
            g.DrawString(IIf(i = 0, "g/L", "％"), fnt14, Brushes.Black, New Rectangle(x + 144, y, 30, 28), sfLeft)
        Next

        '異種穀粒・異物（判定はコンボの選択位置）
        g.DrawString("異種穀粒", fnt14, Brushes.Black, New Rectangle(197, 80, 80, 28), sfLeft)
        g.DrawString("異物", fnt14, Brushes.Black, New Rectangle(197, 108, 80, 28), sfLeft)
        ' When bIchiran is True, the combos on frmMainIchiran are set instead of this form's.
        Dim cmb1 As GrapeCity.Win.Editors.GcComboBox = If(bIchiran, frmMainIchiran.gccbKanteiUnitIshuKokuryu, gccbKanteiUnitIshuKokuryu)
        Dim cmb2 As GrapeCity.Win.Editors.GcComboBox = If(bIchiran, frmMainIchiran.gccbKanteiUnitIbutsu, gccbKanteiUnitIbutsu)
        ' The stored value is used as the item index, and Val turns empty text into index 0.
        cmb1.SelectedIndex = Val(dic(p & "異種穀粒"))
        cmb2.SelectedIndex = Val(dic(p & "異物"))

        '農検モード（検量線番号1以下で検査機フラグあり）
        If Not bIchiran Then lb米鑑定玄米農検モード.Visible = (nKenryou <= 1 And lCheck > 0)

        g.DrawLine(Pens.Black, New Point(8, 280), New Point(346, 280))
        If Val(dic("現平均回数")) >= 2 Then
            g.DrawString(dic("現平均回数") & " 回平均", fnt14, Brushes.Black, New Rectangle(10, 288, 80, 21), sfLeft)
        End If
        g.DrawString("●：農林水産省仕様確認項目", fnt14, Brushes.Black, New Rectangle(120, 288, 230, 21), sfLeft)
        fnt14.Dispose() : fnt18.Dispose()
        sfLeft.Dispose() : sfRight.Dispose()
    End Sub
#End Region

End Class
