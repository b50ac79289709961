' Draws and handles part of the measurement main form. Three paint helpers draw a two-row
' number/date block at a given origin, with values taken from a dictionary, and a Paint handler
' centres a name in a picture control. Radio-button handlers set per-section page variables (0 for
' the average, 1 to 3 for the individual runs) and repaint the matching frame. Combo handlers
' write selections into the shared dic分類 dictionary or the 初期値 table, and optSeiryu decides
' whether tab 4 of SSActiveTabs3 can be reached. The QR button fills dic分類 from the form inputs
' before opening the QR dialog, and the save button updates tables and retries a CSV save for the
' mode held in cmdsw1.
Partial Public Class frmMainSokutei
    Inherits System.Windows.Forms.Form

#Region "Windows フォーム デザイナーで生成されたコード "

#End Region

    '//Ver1.4.4.0　醸造用玄米用のページ数取得用変数を追加　S
    '//Ver1.4.4.0　E

    '----------------------------------------------------------------------------------------------
    '　処理概要   :   個別データのQRコードの編集フォームの「測定日付」のフレームのうちの穀粒判別器についてのものの描画
    '　パラメータ : 　ByRef dic As Class_Dictionary - -個別データのQRコードの編集フォームの「測定日付」のフレーム用のクラス
    '　　　　　  : 　ByRef e As Graphics            - -描画物
    '　　　　　  : 　x As Integer                    - -x座標
    '　　　　　  : 　y As Integer                    - -y座標
    '
    '----------------------------------------------------------------------------------------------
    Public Sub 穀粒判別器_日付_Paint(ByRef dic As Class_Dictionary, ByRef e As Graphics, ByVal x As Integer, ByVal y As Integer)

        ' The caller's Graphics is drawn on directly. Each helper lays out a block 140 pixels wide
        ' and 40 high: headings go in 60-pixel cells at the left, and values go in bordered
        ' 80-pixel boxes that start at x + 60. For example, with x = 10 and y = 5, the value boxes
        ' sit at (70,5) and (70,25), each 80 by 20.
        Dim g As Graphics = e
        Dim sf As New StringFormat
        sf.Alignment = StringAlignment.Center
        sf.LineAlignment = StringAlignment.Far

        Dim sf2 As New StringFormat      '右下詰表示用
        sf2.Alignment = StringAlignment.Far
        sf2.LineAlignment = StringAlignment.Far

        ' NoClip lets a heading or value longer than its cell run past the rectangle instead of
        ' being cut off. Text is left-aligned and vertically centred in each 20-pixel row.
        Dim midasi As New StringFormat(StringFormatFlags.NoClip)
        midasi.Alignment = StringAlignment.Near
        midasi.LineAlignment = StringAlignment.Center
        '//文字列の描画に使うフォントとブラシを作成する
        Dim fnt As New Font("MS UI Gothic", 12, FontStyle.Bold, GraphicsUnit.Pixel)

        '見出し
        g.DrawString("受付番号", fnt, Brushes.Black, New Rectangle(x, y, 60, 20), midasi)
        ' The second row always starts 20 pixels below y, which matches the row height used for
        ' every rectangle here.
        g.DrawString("測定日付", fnt, Brushes.Black, New Rectangle(x, y + 20, 60, 20), midasi)
        '内容
        g.DrawRectangle(Pens.Black, New Rectangle(x + 60, y, 80, 20))           '//受付番号の右の枠
        ' Boxes are outlined before the values are written, so the text is drawn on top of the
        ' border lines inside each box.
        g.DrawRectangle(Pens.Black, New Rectangle(x + 60, y + 20, 80, 20))           '//測定日付の右の枠
        ' The values come straight from the dictionary keys 受付番号 and 測定日付 and are drawn as stored,
        ' without any date reformatting, unlike the 米鑑定 version.
        g.DrawString(dic("受付番号"), fnt, Brushes.Black, New Rectangle(x + 60, y, 80, 20), midasi)                 '//受付番号の表示
        g.DrawString(dic("測定日付"), fnt, Brushes.Black, New Rectangle(x + 60, y + 20, 80, 20), midasi)          '//測定日付の表示

        ' The font and the string formats are created anew on every call, so they are disposed
        ' here before returning. The Brushes.Black and Pens.Black objects are shared system
        ' objects and are not disposed.
        fnt.Dispose()
        midasi.Dispose()
        sf2.Dispose()
        sf.Dispose()

        g = Nothing
    End Sub

    '----------------------------------------------------------------------------------------------
    '　処理概要   :   個別データのQRコードの編集フォームの「測定日付」のフレームのうちの米鑑定解析についてのものの描画
    '　パラメータ : 　ByRef dic As Class_Dictionary - -個別データのQRコードの編集フォームの「測定日付」のフレーム用のクラス
    '　　　　　  : 　ByRef e As Graphics            - -描画物
    '　　　　　  : 　x As Integer                    - -x座標
    '　　　　　  : 　y As Integer                    - -y座標
    '
    '----------------------------------------------------------------------------------------------
    Public Sub 米鑑定_日付_Paint(ByRef dic As Class_Dictionary, ByRef e As Graphics, ByVal x As Integer, ByVal y As Integer)

        ' Same 140 by 40 layout as the 穀粒判別器 helper, but it reads the 米鑑定_ prefixed keys and
        ' normalises the date before drawing it.
        Dim g As Graphics = e
        Dim sf As New StringFormat
        sf.Alignment = StringAlignment.Center
        sf.LineAlignment = StringAlignment.Far

        Dim sf2 As New StringFormat      '右下詰表示用
        sf2.Alignment = StringAlignment.Far
        sf2.LineAlignment = StringAlignment.Far

        Dim midasi As New StringFormat(StringFormatFlags.NoClip)
        midasi.Alignment = StringAlignment.Near
        midasi.LineAlignment = StringAlignment.Center
        '//文字列の描画に使うフォントとブラシを作成する
        Dim fnt As New Font("MS UI Gothic", 12, FontStyle.Bold, GraphicsUnit.Pixel)

        '見出し
        g.DrawString("受付番号", fnt, Brushes.Black, New Rectangle(x, y, 60, 20), midasi)
        g.DrawString("測定日付", fnt, Brushes.Black, New Rectangle(x, y + 20, 60, 20), midasi)
        '内容
        g.DrawRectangle(Pens.Black, New Rectangle(x + 60, y, 80, 20))           '//受付番号の右の枠
        g.DrawRectangle(Pens.Black, New Rectangle(x + 60, y + 20, 80, 20))           '//測定日付の右の枠

        ' The number is drawn as stored under 米鑑定_受付番号. Only the date row below is parsed.
        g.DrawString(dic("米鑑定_受付番号"), fnt, Brushes.Black, New Rectangle(x + 60, y, 80, 20), midasi)                 '//受付番号の表示

        '2015/11/17 Ver1.7.0.1    S
        '--------------------------------------------------------------------------------------
        '　2015/11/17   :   測定した日付情報がおかしな状態になっていた現象の暫定対応
        '
        '--------------------------------------------------------------------------------------
        Dim dtB As DateTime
        ' The stored text is parsed with the current culture. If it parses, only its year, month
        ' and day are shown in yyyy/MM/dd form, so a value that carries a time of day loses the
        ' time part. If it does not parse, the date box is left empty rather than showing the raw
        ' text.
        If DateTime.TryParse(dic("米鑑定_測定日付"), dtB) Then
            g.DrawString(dtB.ToString("yyyy/MM/dd"), fnt, Brushes.Black, New Rectangle(x + 60, y + 20, 80, 20), midasi)          '//測定日付の表示
        End If
        '2015/11/17 Ver1.7.0.1    E

        fnt.Dispose()
        midasi.Dispose()
        sf2.Dispose()
        sf.Dispose()

        ' Only the local reference is cleared here. The Graphics belongs to the caller, so it is
        ' not disposed.
        g = Nothing
    End Sub

    '----------------------------------------------------------------------------------------------
    '　処理概要   :   個別データのQRコードの編集フォームの「測定日付」のフレームのうち味度計についてのものの描画
    '　パラメータ : 　ByRef dic As Class_Dictionary - -個別データのQRコードの編集フォームの「測定日付」のフレーム用のクラス
    '　　　　　  : 　ByRef e As Graphics            - -描画物
    '　　　　　  : 　x As Integer                    - -x座標
    '　　　　　  : 　y As Integer                    - -y座標
    '
    '----------------------------------------------------------------------------------------------
    Public Sub 食味計_日付_Paint(ByRef dic As Class_Dictionary, ByRef e As Graphics, ByVal x As Integer, ByVal y As Integer)

        ' Same layout again for the taste meter. The first heading reads 測定No instead of 受付番号, and
        ' the values come from the keys 食味測定受付番号 and 食味値測定日.
        Dim g As Graphics = e
        Dim sf As New StringFormat
        sf.Alignment = StringAlignment.Center
        sf.LineAlignment = StringAlignment.Far

        Dim sf2 As New StringFormat        '右下詰表示用
        sf2.Alignment = StringAlignment.Far
        sf2.LineAlignment = StringAlignment.Far

        Dim midasi As New StringFormat(StringFormatFlags.NoClip)
        midasi.Alignment = StringAlignment.Near
        midasi.LineAlignment = StringAlignment.Center
        '//文字列の描画に使うフォントとブラシを作成する
        Dim fnt As New Font("MS UI Gothic", 12, FontStyle.Bold, GraphicsUnit.Pixel)

        '見出し
        g.DrawString("測定No", fnt, Brushes.Black, New Rectangle(x, y, 60, 20), midasi)
        g.DrawString("測定日付", fnt, Brushes.Black, New Rectangle(x, y + 20, 60, 20), midasi)
        '内容
        g.DrawRectangle(Pens.Black, New Rectangle(x + 60, y, 80, 20))           '//測定No.の右の枠
        g.DrawRectangle(Pens.Black, New Rectangle(x + 60, y + 20, 80, 20))           '//測定日付の右の枠
        g.DrawString(dic("食味測定受付番号"), fnt, Brushes.Black, New Rectangle(x + 60, y, 80, 20), midasi)
        ' The date is drawn as stored, with no parsing, so whatever format the dictionary holds
        ' appears unchanged.
        g.DrawString(dic("食味値測定日"), fnt, Brushes.Black, New Rectangle(x + 60, y + 20, 80, 20), midasi)

        fnt.Dispose()
        midasi.Dispose()
        sf2.Dispose()
        sf.Dispose()

        g = Nothing
    End Sub


    '----------------------------------------------------------------------------------------------
    '　処理概要   :   サンプル管理表示テキストの描画
    '　パラメータ : 　sender As Object
    '　　　　　  : 　e As System.Windows.Forms.PaintEventArgs
    '
    '----------------------------------------------------------------------------------------------
    Private Sub Image_SonohokaS_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Image_SonohokaS.Paint

        '文字列を描画する位置を決定するためのStringFormatオブジェクトを作成
        Dim sf As New StringFormat                                  '中央表示用
        ' Centring on both axes, together with a rectangle covering the whole control, places
        ' MasName_Sokutei in the middle of Image_SonohokaS at any control size.
        sf.Alignment = StringAlignment.Center
        sf.LineAlignment = StringAlignment.Center

        '文字列の描画に使うフォントを作成する
        Dim fnt As New Font("MS UI Gothic", 20, FontStyle.Bold, GraphicsUnit.Pixel)

        '文字列を描画する
        e.Graphics.DrawString(MasName_Sokutei, fnt, Brushes.Black, New Rectangle(0, 0, Image_SonohokaS.Width, Image_SonohokaS.Height), sf)

        ' The font and format are created on every paint, so they are released here at the end of
        ' each paint.
        fnt.Dispose()
        sf.Dispose()

    End Sub

    '----------------------------------------------------------------------------------------------
    '　処理概要   :   該当レコードの存在チェック　
    '　パラメータ : 
    '　　　　　  : 
    '
    '----------------------------------------------------------------------------------------------
    Private Function CheckRecordNull() As Boolean

        ' The Select Case maps each mode in cmdsw1 to its own count. Mode 0 uses lngWcount, 1 uses
        ' lngBcount, 2 uses lngJcount and 3 uses lngOcount. The function returns True only when
        ' that count is zero. For example, with cmdsw1 = 2 and lngJcount = 0 it returns True. An
        ' unknown mode, or a non-zero count, gives False.
        Dim intIdx As Short     '//カウンタ用

        Select Case cmdsw1
            Case 0
                If lngWcount = 0 Then Return True
            Case 1
                If lngBcount = 0 Then Return True
            Case 2
                If lngJcount = 0 Then Return True
            Case 3
                If lngOcount = 0 Then Return True
            Case Else
                Return False
        End Select

        Return False
    End Function

    '//Ver1.4.4.0　以下に醸造用玄米のラジオボタンに関する処理を追加
    '//Ver1.4.4.0　ラジオボタン選択時の処理を追加　S
    Private Sub btn醸造用玄米_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles btn醸造用玄米平均.CheckedChanged
        ' CheckedChanged fires both for the button being unchecked and for the one being checked.
        ' The Checked test lets only the newly selected button set the page. Page 0 selects the
        ' average, and pages 1 to 3 select the individual runs.
        Dim rbo As GrapeCity.Win.Buttons.GcRadioButton = DirectCast(sender, GrapeCity.Win.Buttons.GcRadioButton)
        If rbo.Checked = True Then
            n醸造用玄米Page = 0
            ' Refresh repaints the frame right after the page variable changes, so any drawing
            ' that reads n醸造用玄米Page sees the new value.
            Frame_醸造中分類.Refresh()
        End If
    End Sub

    Private Sub btn醸造用玄米1回目_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles btn醸造用玄米1回目.CheckedChanged
        Dim rbo As GrapeCity.Win.Buttons.GcRadioButton = DirectCast(sender, GrapeCity.Win.Buttons.GcRadioButton)
        If rbo.Checked = True Then
            ' Same pattern for the first run. The page index matches the run number, and the
            ' average keeps 0.
            n醸造用玄米Page = 1
            Frame_醸造中分類.Refresh()
        End If
    End Sub

    Private Sub btn醸造用玄米2回目_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles btn醸造用玄米2回目.CheckedChanged
        Dim rbo As GrapeCity.Win.Buttons.GcRadioButton = DirectCast(sender, GrapeCity.Win.Buttons.GcRadioButton)
        If rbo.Checked = True Then
            n醸造用玄米Page = 2
            Frame_醸造中分類.Refresh()
        End If
    End Sub

    Private Sub btn醸造用玄米3回目_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles btn醸造用玄米3回目.CheckedChanged
        Dim rbo As GrapeCity.Win.Buttons.GcRadioButton = DirectCast(sender, GrapeCity.Win.Buttons.GcRadioButton)
        If rbo.Checked = True Then
            n醸造用玄米Page = 3
            Frame_醸造中分類.Refresh()
        End If
    End Sub
    '//Ver1.4.4.0　E


    Private Sub btn玄米_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles btn玄米平均.CheckedChanged
        ' The 玄米主要項目 buttons follow the same scheme. Average sets 0 and runs 1 to 3 set their run
        ' number, each followed by a repaint of Frame_玄米主要項目.
        Dim rbo As GrapeCity.Win.Buttons.GcRadioButton = DirectCast(sender, GrapeCity.Win.Buttons.GcRadioButton)
        If rbo.Checked = True Then
            n玄米主要項目Page = 0   '//選択されたページ番号を取得する
            Frame_玄米主要項目.Refresh()
        End If
    End Sub

    Private Sub btn玄米1回目_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles btn玄米1回目.CheckedChanged
        Dim rbo As GrapeCity.Win.Buttons.GcRadioButton = DirectCast(sender, GrapeCity.Win.Buttons.GcRadioButton)
        If rbo.Checked = True Then
            n玄米主要項目Page = 1   '//選択されたページ番号を取得する
            Frame_玄米主要項目.Refresh()
        End If
    End Sub

    Private Sub btn玄米2回目_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles btn玄米2回目.CheckedChanged
        Dim rbo As GrapeCity.Win.Buttons.GcRadioButton = DirectCast(sender, GrapeCity.Win.Buttons.GcRadioButton)
        If rbo.Checked = True Then
            n玄米主要項目Page = 2  '//選択されたページ番号を取得する
            Frame_玄米主要項目.Refresh()
        End If
    End Sub

    Private Sub btn玄米3回目_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles btn玄米3回目.CheckedChanged
        Dim rbo As GrapeCity.Win.Buttons.GcRadioButton = DirectCast(sender, GrapeCity.Win.Buttons.GcRadioButton)
        If rbo.Checked = True Then
            n玄米主要項目Page = 3  '//選択されたページ番号を取得する
            Frame_玄米主要項目.Refresh()
        End If
    End Sub

    Private Sub btn玄米米鑑定平均_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles btn玄米米鑑定平均.CheckedChanged
        ' The 玄米米鑑定 page set here also decides, through the same buttons' Checked state, which
        ' dictionary keys the two 米鑑定 unit combos below write to.
        Dim rbo As GrapeCity.Win.Buttons.GcRadioButton = DirectCast(sender, GrapeCity.Win.Buttons.GcRadioButton)
        If rbo.Checked = True Then
            n玄米米鑑定Page = 0   '//選択されたページ番号を取得する
            Frame_玄米米鑑定.Refresh()
        End If
    End Sub

    Private Sub btn玄米米鑑定1回目_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles btn玄米米鑑定1回目.CheckedChanged
        Dim rbo As GrapeCity.Win.Buttons.GcRadioButton = DirectCast(sender, GrapeCity.Win.Buttons.GcRadioButton)
        If rbo.Checked = True Then
            n玄米米鑑定Page = 1  '//選択されたページ番号を取得する
            Frame_玄米米鑑定.Refresh()
        End If
    End Sub

    Private Sub btn玄米米鑑定2回目_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles btn玄米米鑑定2回目.CheckedChanged
        Dim rbo As GrapeCity.Win.Buttons.GcRadioButton = DirectCast(sender, GrapeCity.Win.Buttons.GcRadioButton)
        If rbo.Checked = True Then
            n玄米米鑑定Page = 2  '//選択されたページ番号を取得する
            Frame_玄米米鑑定.Refresh()
        End If
    End Sub

    Private Sub btn玄米米鑑定3回目_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles btn玄米米鑑定3回目.CheckedChanged
        Dim rbo As GrapeCity.Win.Buttons.GcRadioButton = DirectCast(sender, GrapeCity.Win.Buttons.GcRadioButton)
        If rbo.Checked = True Then
            n玄米米鑑定Page = 3  '//選択されたページ番号を取得する
            Frame_玄米米鑑定.Refresh()
        End If
    End Sub

    '//Ver1.7.0.0　精米米鑑定用のラジオボタン処理
    Private Sub btn精米米鑑定平均_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles btn精米米鑑定平均.CheckedChanged
        ' The 精米米鑑定 buttons keep their own page variable, so switching them does not move the
        ' 玄米米鑑定 page, and the reverse holds too.
        Dim rbo As GrapeCity.Win.Buttons.GcRadioButton = DirectCast(sender, GrapeCity.Win.Buttons.GcRadioButton)
        If rbo.Checked = True Then
            n精米米鑑定Page = 0   '//選択されたページ番号を取得する
            Frame_精米米鑑定.Refresh()
        End If
    End Sub

    Private Sub btn精米米鑑定1回目_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles btn精米米鑑定1回目.CheckedChanged
        Dim rbo As GrapeCity.Win.Buttons.GcRadioButton = DirectCast(sender, GrapeCity.Win.Buttons.GcRadioButton)
        If rbo.Checked = True Then
            n精米米鑑定Page = 1  '//選択されたページ番号を取得する
            Frame_精米米鑑定.Refresh()
        End If
    End Sub

    Private Sub btn精米米鑑定2回目_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles btn精米米鑑定2回目.CheckedChanged
        Dim rbo As GrapeCity.Win.Buttons.GcRadioButton = DirectCast(sender, GrapeCity.Win.Buttons.GcRadioButton)
        If rbo.Checked = True Then
            n精米米鑑定Page = 2  '//選択されたページ番号を取得する
            Frame_精米米鑑定.Refresh()
        End If
    End Sub

    Private Sub btn精米米鑑定3回目_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles btn精米米鑑定3回目.CheckedChanged
        Dim rbo As GrapeCity.Win.Buttons.GcRadioButton = DirectCast(sender, GrapeCity.Win.Buttons.GcRadioButton)
        If rbo.Checked = True Then
            n精米米鑑定Page = 3  '//選択されたページ番号を取得する
            Frame_精米米鑑定.Refresh()
        End If
    End Sub

    Private Sub btn精米_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles btn精米平均.CheckedChanged
        ' The 精米中分類 buttons set n精米中分類Page with the same 0 to 3 scheme and repaint only
        ' Frame_精米中分類.
        Dim rbo As GrapeCity.Win.Buttons.GcRadioButton = DirectCast(sender, GrapeCity.Win.Buttons.GcRadioButton)
        If rbo.Checked = True Then
            n精米中分類Page = 0   '//選択されたページ番号を取得する
            Frame_精米中分類.Refresh()
        End If
    End Sub


    Private Sub btn精米1回目_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles btn精米1回目.CheckedChanged
        Dim rbo As GrapeCity.Win.Buttons.GcRadioButton = DirectCast(sender, GrapeCity.Win.Buttons.GcRadioButton)
        If rbo.Checked = True Then
            n精米中分類Page = 1    '//選択されたページ番号を取得する
            Frame_精米中分類.Refresh()
        End If
    End Sub


    Private Sub btn精米2回目_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles btn精米2回目.CheckedChanged
        Dim rbo As GrapeCity.Win.Buttons.GcRadioButton = DirectCast(sender, GrapeCity.Win.Buttons.GcRadioButton)
        If rbo.Checked = True Then
            n精米中分類Page = 2   '//選択されたページ番号を取得する
            Frame_精米中分類.Refresh()
        End If
    End Sub

    Private Sub btn精米3回目_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles btn精米3回目.CheckedChanged
        Dim rbo As GrapeCity.Win.Buttons.GcRadioButton = DirectCast(sender, GrapeCity.Win.Buttons.GcRadioButton)
        If rbo.Checked = True Then
            n精米中分類Page = 3    '//選択されたページ番号を取得する
            Frame_精米中分類.Refresh()
        End If
    End Sub


    '----------------------------------------------------------------------------------------------
    '　処理概要   :   総平均回数を保持
    '　パラメータ : 　Byval sender As System.Object, _
    '　　　　　  : 　ByVal e As System.EventArgs
    '
    '----------------------------------------------------------------------------------------------
    Private Sub cmbHeikin_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbHeikin.SelectedIndexChanged
        ' The combo order is the reverse of the stored count. Index 2 stores "1", index 1 stores
        ' "2" and index 0 stores "3". Any other index, including -1 when nothing is selected, adds
        ' no entry.
        Dim cmb As GrapeCity.Win.Editors.GcComboBox = DirectCast(sender, GrapeCity.Win.Editors.GcComboBox)
        '//選択されている項目のインデックス番号
        Select Case cmb.SelectedIndex                 '//コンボボックスのインデックス番号を保存（０～）
            Case 2
                ' Add is used here, whereas most other handlers in this class assign through the
                ' indexer.
                dic分類.Add("総平均回数", "1")
            Case 1
                dic分類.Add("総平均回数", "2")
            Case 0
                dic分類.Add("総平均回数", "3")
        End Select
    End Sub


    Private Sub gccbKanteiUnitIshuKokuryu_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles gccbKanteiUnitIshuKokuryu.SelectedIndexChanged

        ' The key is chosen by whichever 玄米米鑑定 radio button is checked. The average writes the
        ' plain key, and runs 1 to 3 write their 個別n keys. For example, with 2回目 checked and index
        ' 1, the key 米鑑定_個別2_異種穀粒 gets "1". If no button is checked, nothing is stored.
        If btn玄米米鑑定平均.Checked = True Then
            ' The selected index is stored as text rather than the item text, so -1 is stored as
            ' "-1" when the combo has no selection.
            dic分類("米鑑定_異種穀粒") = CStr(gccbKanteiUnitIshuKokuryu.SelectedIndex)
        ElseIf btn玄米米鑑定1回目.Checked = True Then
            dic分類("米鑑定_個別1_異種穀粒") = CStr(gccbKanteiUnitIshuKokuryu.SelectedIndex)
        ElseIf btn玄米米鑑定2回目.Checked = True Then
            dic分類("米鑑定_個別2_異種穀粒") = CStr(gccbKanteiUnitIshuKokuryu.SelectedIndex)
        ElseIf btn玄米米鑑定3回目.Checked = True Then
            dic分類("米鑑定_個別3_異種穀粒") = CStr(gccbKanteiUnitIshuKokuryu.SelectedIndex)
        End If

    End Sub

    Private Sub gccbKanteiUnitIbutsu_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles gccbKanteiUnitIbutsu.SelectedIndexChanged

        ' Uses the same key selection as the 異種穀粒 combo, with keys ending in 異物. Only the 玄米米鑑定
        ' buttons are consulted, never the 精米米鑑定 ones.
        If btn玄米米鑑定平均.Checked = True Then
            dic分類("米鑑定_異物") = CStr(gccbKanteiUnitIbutsu.SelectedIndex)
        ElseIf btn玄米米鑑定1回目.Checked = True Then
            dic分類("米鑑定_個別1_異物") = CStr(gccbKanteiUnitIbutsu.SelectedIndex)
        ElseIf btn玄米米鑑定2回目.Checked = True Then
            dic分類("米鑑定_個別2_異物") = CStr(gccbKanteiUnitIbutsu.SelectedIndex)
        ElseIf btn玄米米鑑定3回目.Checked = True Then
            dic分類("米鑑定_個別3_異物") = CStr(gccbKanteiUnitIbutsu.SelectedIndex)
        End If

    End Sub

    Private Sub optSeiryu_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles optSeiryu.CheckedChanged
        If optSeiryu.Checked = True Then

            ' If tab 4 is the current tab, the selection moves to tab 3 first, so the panel being
            ' disabled next is not the one left showing.
            If SSActiveTabs3.SelectedIndex = 4 Then
                SSActiveTabs3.SelectedIndex = 3
            End If

            ' This pairs with SSActiveTabs3_Selecting. The panel is disabled here, and that
            ' handler also cancels any later attempt to select tab 4 while optSeiryu is checked.
            ' Unchecking optSeiryu re-enables the panel and lifts the block.
            SSActiveTabPanel_BunpuSuibun.Enabled = False
        Else
            SSActiveTabPanel_BunpuSuibun.Enabled = True
        End If

    End Sub

    '－－ 2013.08.02 --------------------------------------------------------------------------------------------
    '　理由       : 請求単位が製粒の場合は、分析図や分析値を表示しないようにする
    '　修正日付   : 13/08/02
    '----------------------------------------------------------------------------------------------------------
    '----------------------------------------------------------------------------------------------
    '　処理概要   :   タブ切り替え時の動作
    '　パラメータ : 　sender As Object
    '　　　　　  : 　e As TabControlCancelEventArgs
    '
    '----------------------------------------------------------------------------------------------
    Private Sub SSActiveTabs3_Selecting(sender As Object, e As GrapeCity.Win.Containers.TabControlCancelEventArgs) Handles SSActiveTabs3.Selecting

        ' Only a move to index 4 is checked, and it is cancelled only while optSeiryu is checked.
        ' Every other tab switch goes ahead unchanged.
        If e.TabPageIndex = 4 Then
            If optSeiryu.Checked = True Then
                e.Cancel = True
            End If
        End If

    End Sub

    Private Sub btnQRCode_Click(sender As System.Object, e As System.EventArgs) Handles btnQRCode.Click

        ' The current form inputs are copied into dic分類 before the dialog opens, so the dialog
        ' works with what is on screen now rather than with earlier values. Text boxes are copied
        ' as entered.
        dic分類("サンプルNo") = txtSampleno.Text                       '//サンプルNo.を保存
        dic分類("受付コード") = txtUketukecd.Text                        '//受付コードを保存
        dic分類("受付日付") = txtUketukedate.Text
        dic分類("年産") = txtNensan_0.Text                                   '//年産を保存 
        dic分類("ロットNo") = txtLotNo_0.Text                 '//ロットNo.を保存

        '//Ver1.5.0.0　品位表示に対応
        'Ver1.4.0.0 対応 2012/11/22 add -----------------------------------------------
        dic分類("品位コード") = fncMenuCode(MenuData1, cmbHini.SelectedIndex)
        '-----------------------------------------------------------------------------------------------

        dic分類("品種コード") = fncMenuCode(MenuData2, cmbHinsyu_0.SelectedIndex)     '//品種コードを保存
        dic分類("自由日付") = txtFreeDate_0.Text                         '//自由日付を保存
        dic分類("自由項目小数点１") = txtFSyousuu1_0.Text                       '//自由項目小数点１ を保存
        dic分類("自由項目小数点２") = txtFSyousuu2_0.Text                       '//自由項目小数点２ を保存
        dic分類("自由項目１コード") = fncMenuCode(MenuData3, cmbKoumoku1_0.SelectedIndex)
        dic分類("自由項目２コード") = fncMenuCode(MenuData4, cmbKoumoku2_0.SelectedIndex)
        dic分類("自由項目３コード") = fncMenuCode(MenuData5, cmbKoumoku3_0.SelectedIndex)
        dic分類("自由項目４コード") = fncMenuCode(MenuData6, cmbKoumoku4_0.SelectedIndex)
        dic分類("メモ") = txtMemo.Text                                   '//メモを保存

        ' ShowDialog blocks until the dialog closes. The form is then disposed here, because a
        ' form shown modally is not disposed when it closes.
        Dim f As New Form_QRChoose
        f.ShowDialog(Me)
        f.Dispose()

    End Sub

    Private Sub btnKobetsuDataSave_Click(sender As System.Object, e As System.EventArgs) Handles btnKobetsuDataSave.Click
        Try

            ' Only modes 0 and 1 save anything. Each mode first runs updSyoki, then its own update
            ' routine (updDataW or updDataB), and then writes the CSV. Mode 0 passes type 2 with
            ' svKey1 and svKey2, and mode 1 passes type 1 with svKey3 and svKey4.
            Select Case cmdsw1
                Case 0              '//精米モード時の処理

                    updSyoki()      '//Ver1.4.3.0　初期値テーブルの更新処理追加
                    Call updDataW(False)        '--------------- 2013.07.18
                    '//------------------------------------------------------------
                    '　2020.07.19　個別データの保存を呼び出しに
                    Do While Not SaveCSVCurrentSokutei(2, svKey1, svKey2, DateTime.Now)
                        If Not setMessage(2, "ファイルに保存できません。再試行しますか？") Then
                            MessageBox.Show("保存を中止しました")
                            Exit Sub
                        End If
                    Loop
                    '//------------------------------------------------------------

                Case 1          '//玄米モード時の処理
                    updSyoki()      '//Ver1.4.3.0　初期値テーブルの更新処理追加
                    Call updDataB(False)         '--------------- 2013.07.18
                    '//------------------------------------------------------------
                    '　2020.07.19　個別データの保存を呼び出しに
                    Do While Not SaveCSVCurrentSokutei(1, svKey3, svKey4, DateTime.Now)
                        ' Same retry-or-abort loop as in mode 0. A declined retry leaves the table
                        ' updates above already applied, because they ran before the CSV save.
                        If Not setMessage(2, "ファイルに保存できません。再試行しますか？") Then
                            MessageBox.Show("保存を中止しました")
                            Exit Sub
                        End If
                    Loop
                    '//------------------------------------------------------------

                Case Else

            End Select


            MessageBox.Show("保存しました")

        Catch ex As Exception
            ' Any exception from the updates or the save is passed to setErrMessage with its
            ' message, and the success message is skipped.
            Call setErrMessage(1, ex.Message)
        End Try   '-------------------------------- 2013.06.18

    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox_KomeKanteiMeasMode.SelectedIndexChanged

        ' While intFlg is 0, a change of selection is ignored, and neither the variable nor the
        ' table is updated.
        If intFlg = 0 Then
        Else
            ' The stored unit value is the selected index plus one, so index 0 gives 1 and index 1
            ' gives 2.
            Unit_KokuryuOrKomeKantei = ComboBox_KomeKanteiMeasMode.SelectedIndex + 1
            Dim sqlStr As String = "UPDATE 初期値 SET 初期値.[穀粒米鑑定ユニット切り替え] = '" + CStr(Unit_KokuryuOrKomeKantei) + "' " _
                              & " WHERE 初期値.[ID] = 1;"
            ' The value is written to the 穀粒米鑑定ユニット切り替え column of row ID 1 of 初期値 through mCn1 as
            ' a plain text command, so the choice persists in the table as well as in
            ' Unit_KokuryuOrKomeKantei.
            mCn1.Execute(sqlStr, , ADODB.CommandTypeEnum.adCmdText)
        End If

    End Sub

End Class
