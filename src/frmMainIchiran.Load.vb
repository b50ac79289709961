' Loads the list form: it sets the icon and title, then by the mode in cmdsw1 loads the search
' settings, builds the spreadsheet columns and shows only that mode's image, tab set and ribbon
' buttons. A nonzero return from getKensakuInitial jumps straight to PensFin, so nothing after it
' runs except the cursor reset. Otherwise the counters are reset, frmMainKensaku is shown modally,
' and fnc_SpreadChg runs once that dialog closes. dspSpread turns each KensakusData entry into one
' or more header columns. The two select buttons keep the flags in column 0 and lngKeycnt in step.
Imports FarPoint.Win.Spread
Imports S001.Module_USBKey
Partial Public Class frmMainIchiran
  Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' The Tag keeps one of these fixed values while the header Text shows a configurable name
  ''' (strJFreeDateN, strJkoumoku1 and so on). Note that the date and decimal cases match on
  ''' different strings than these Tag values.
  ''' </summary>
  Private Const strJiyuDate As String = "自由日付"
  Private Const strJiyuSuu1 As String = "自由項目小数点１"
  Private Const strJiyuSuu2 As String = "自由項目小数点２"
  Private Const strJiyuKoumoku1 As String = "自由項目１"
  Private Const strJiyuKoumoku2 As String = "自由項目２"
  Private Const strJiyuKoumoku3 As String = "自由項目３"
  Private Const strJiyuKoumoku4 As String = "自由項目４"


  '********************************************************************************
  '処理概要：フォームロード時
  '条          件：
  '戻    り    値：
  '********************************************************************************
  Private Sub frmS0014_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load


    ' アイコン設定
    Me.Icon = New System.Drawing.Icon(GetIcon())
    Me.Text = GetFrmtitle()

    ' 実行中カーソル
    Cursor = Cursors.WaitCursor
    dspSyokiti()

    'スプレッドの桁数の制限がオーバーするようなら、別の画面にする？
    Select Case cmdsw1

      ' A cmdsw1 value outside 0 to 3 matches no case. No settings are loaded and no columns are
      ' built, yet the panel, counter reset, search dialog and fnc_SpreadChg below still run.
      Case 0
        If getKensakuInitial("TDW", mCn2, mRs6) <> 0 Then
          GoTo PensFin
        End If
        ' dspSpread runs only after getKensakuInitial returns zero, so the columns are never built
        ' after a failed load.
        dspSpread()
        '今選択している米の銘柄の測定データをスプレッドに表示する

        '画像表示制御
        Image_GenmaiS.Visible = False
        Image_SeimaiS.Visible = True
        Image_JyouzouS.Visible = False
        Image_SonohokaS.Visible = False

        'ActiveTab非表示制御
        SSActiveTabs2_Seimai.Visible = True
        SSActiveTabs2_Genmai.Visible = False
        SSActiveTabs2_Jyouzou.Visible = False
        SSActiveTabs2_Sonohoka.Visible = False
        '玄米米鑑定、精米米鑑定の画面で、ライセンスが無かったらタブが表示されない
        If mUsbMode = USB_MODE.NORMAL Then
          TabPage_精米米鑑定.Visible = False
        End If


      Case 1
        If getKensakuInitial("TDB", mCn4, mRs7) <> 0 Then
          GoTo PensFin
        End If
        dspSpread()

        '画像表示制御
        Image_GenmaiS.Visible = True
        Image_SeimaiS.Visible = False
        Image_JyouzouS.Visible = False
        Image_SonohokaS.Visible = False

        'ActiveTab非表示制御
        SSActiveTabs2_Seimai.Visible = False
        SSActiveTabs2_Genmai.Visible = True
        SSActiveTabs2_Jyouzou.Visible = False
        SSActiveTabs2_Sonohoka.Visible = False
        '玄米米鑑定、精米米鑑定の画面で、ライセンスが無かったらタブが表示されない
        If mUsbMode = USB_MODE.NORMAL Then
          TabPage_玄米米鑑定.Visible = False
        End If

      Case 2
        If getKensakuInitial("TDJ", mCn6, mRsJ21) <> 0 Then
          GoTo PensFin
        End If

        dspSpread()

        '画像表示制御
        Image_GenmaiS.Visible = False
        Image_SeimaiS.Visible = False
        Image_JyouzouS.Visible = True
        Image_SonohokaS.Visible = False

        'ActiveTab非表示制御
        SSActiveTabs2_Seimai.Visible = False
        SSActiveTabs2_Genmai.Visible = False
        SSActiveTabs2_Jyouzou.Visible = True
        SSActiveTabs2_Sonohoka.Visible = False

      Case 3

        '検索条件設定画面
        If getKensakuInitial("TDO", mCn8, mRs207) <> 0 Then
          GoTo PensFin
        End If
        dspSpread()

        '画像表示制御
        Image_GenmaiS.Visible = False
        Image_SeimaiS.Visible = False
        Image_JyouzouS.Visible = False
        Image_SonohokaS.Visible = True

        'ActiveTab非表示制御
        SSActiveTabs2_Seimai.Visible = False
        SSActiveTabs2_Genmai.Visible = False
        SSActiveTabs2_Jyouzou.Visible = False
        SSActiveTabs2_Sonohoka.Visible = True

        ' Mode 3 is the only mode that hides these three ribbon buttons. The other modes leave
        ' them as they are.
        SSRibbon1_2.Visible = False
        SSRibbon1_5.Visible = False
        SSRibbon1_6.Visible = False
    End Select

    SSPanel4_0.Visible = True
    SSPanel4_1.Visible = False

    ' Both counters start at zero before the search dialog opens. This matches the empty sheet
    ' that dspSpread leaves with RowCount = 0.
    spMeisaicnt = 0
    lngKeycnt = 0

    ' ShowDialog blocks until the search form closes, so fnc_SpreadChg sees whatever state that
    ' form left behind.
    frmMainKensaku.ShowDialog(Me)
    fnc_SpreadChg()

' The normal path and every failed getKensakuInitial both end here, so the wait cursor is reset
' either way.
PensFin:
    ' ｶｰｿﾙを砂時計からデフォルトに戻す
    Cursor = Cursors.Default

  End Sub

  ''' <summary>
  ''' F4 is routed to the same handler as the SSRibbon1_2 click, passing that button as sender.
  ''' Marking the key handled stops further processing of it.
  ''' </summary>
  Private Sub frmS0014_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
    Select Case e.KeyCode
      Case Keys.F4

        '「コメント付与/一括選択」ボタンクリック
        SSRibbon1_Click(SSRibbon1_2, e)
        e.SuppressKeyPress = False
        e.Handled = True
        Return
    End Select
  End Sub

  '********************************************************************************
  '処理概要：スプレッドに項目を表示する
  '引          数： なし
  '戻    り    値： なし
  '********************************************************************************
  Private Sub dspSpread()
    ' Column 0 is frozen and holds each row's selection flag, which SSCommand3_0_Click sets to 1
    ' or 0.
    With vaSpread1_Sheet1
      .RowHeader.Columns.Default.Resizable = True
      .RowHeader.Columns.Default.Width = 60.0!
      .FrozenColumnCount = 1

      '' 見出し
      .ColumnHeader.Cells(0, 0).Text = " "


      Dim setcol = 1

      Dim Haba As Single
      ' The count starts at 150 and grows inside the loop whenever setcol reaches it. It is
      ' trimmed to the columns actually used after the loop.
      .ColumnCount = 150
      ' The column count starts at 150 and is raised in the loop whenever an index would pass it;
      ' it is trimmed to the columns actually used after the loop.
      For i As Long = 1 To 150

        Haba = KensakusData(i).Haba
        ' This check is repeated inside the HashSpread loops because one entry can add several
        ' columns.
        If setcol >= .ColumnCount Then .ColumnCount = setcol + 1
        Console.WriteLine("{2},{0},{1}", i, KensakusData(i).Koumoku, Haba)
        Select Case KensakusData(i).Koumoku

          Case "自由項目日付"
            .ColumnHeader.Cells(0, setcol).Text = strJFreeDateN
            .ColumnHeader.Cells(0, setcol).Tag = strJiyuDate
            .Columns(setcol).Width = Haba

          Case "自由小数点１"
            .ColumnHeader.Cells(0, setcol).Text = strJSyousuu1N

            .ColumnHeader.Cells(0, setcol).Tag = strJiyuSuu1
            .Columns(setcol).Width = Haba

          Case "自由小数点２"
            .ColumnHeader.Cells(0, setcol).Text = strJSyousuu2N
            .ColumnHeader.Cells(0, setcol).Tag = strJiyuSuu2
            .Columns(setcol).Width = Haba

          Case strJiyuKoumoku1
            .ColumnHeader.Cells(0, setcol).Text = strJkoumoku1
            .ColumnHeader.Cells(0, setcol).Tag = strJiyuKoumoku1
            .Columns(setcol).Width = Haba

          Case strJiyuKoumoku2
            .ColumnHeader.Cells(0, setcol).Text = strJkoumoku2
            .ColumnHeader.Cells(0, setcol).Tag = strJiyuKoumoku2
            .Columns(setcol).Width = Haba

          Case strJiyuKoumoku3
            .ColumnHeader.Cells(0, setcol).Text = strJkoumoku3
            .ColumnHeader.Cells(0, setcol).Tag = strJiyuKoumoku3
            .Columns(setcol).Width = Haba

          Case strJiyuKoumoku4
            .ColumnHeader.Cells(0, setcol).Text = strJkoumoku4
            .ColumnHeader.Cells(0, setcol).Tag = strJiyuKoumoku4
            .Columns(setcol).Width = Haba

          ' The first entry with an empty Koumoku ends the loop, so any entries after it are
          ' ignored.
          Case ""
            Exit For

          ' In mode 3 the header shows the name from the MasName_ value and the Tag keeps the
          ' original item name. In other modes the Text is the item name and no Tag is set.
          Case "食味値"

            If cmdsw1 = 3 Then
              .ColumnHeader.Cells(0, setcol).Text = MasName_Syokumi
              .ColumnHeader.Cells(0, setcol).Tag = KensakusData(i).Koumoku
            Else
              .ColumnHeader.Cells(0, setcol).Text = KensakusData(i).Koumoku
            End If

            .Columns(setcol).Width = Haba

          Case "アミロース"
            If cmdsw1 = 3 Then
              .ColumnHeader.Cells(0, setcol).Text = MasName_Amylose
              .ColumnHeader.Cells(0, setcol).Tag = KensakusData(i).Koumoku
            Else
              .ColumnHeader.Cells(0, setcol).Text = KensakusData(i).Koumoku
            End If

            .Columns(setcol).Width = Haba

          Case "タンパク質"
            If cmdsw1 = 3 Then
              .ColumnHeader.Cells(0, setcol).Text = MasName_Tanpaku
              .ColumnHeader.Cells(0, setcol).Tag = KensakusData(i).Koumoku
            Else
              .ColumnHeader.Cells(0, setcol).Text = KensakusData(i).Koumoku
            End If

            .Columns(setcol).Width = Haba

          Case "水分"
            If cmdsw1 = 3 Then
              .ColumnHeader.Cells(0, setcol).Text = MasName_Suibun
              .ColumnHeader.Cells(0, setcol).Tag = KensakusData(i).Koumoku
            Else
              .ColumnHeader.Cells(0, setcol).Text = KensakusData(i).Koumoku
            End If

            .Columns(setcol).Width = Haba

          Case "脂肪酸度"
            If cmdsw1 = 3 Then
              .ColumnHeader.Cells(0, setcol).Text = MasName_Shibousando
              .ColumnHeader.Cells(0, setcol).Tag = KensakusData(i).Koumoku
            Else
              .ColumnHeader.Cells(0, setcol).Text = KensakusData(i).Koumoku
            End If

            .Columns(setcol).Width = Haba

          Case "D/W/A"
            .ColumnHeader.Cells(0, setcol).Text = KensakusData(i).Koumoku
            .Columns(setcol).Width = Haba

          ' These unit items get a column only in KANTEI_UNIT mode. Otherwise Continue For skips
          ' the setcol increment at the end, so no blank column is left.
          Case "米鑑定ユニット受付番号", "米鑑定ユニット測定日付",
               "容積重", "水分(米鑑定)", "水分標準偏差(米鑑定)", "米鑑定ユニット機体番号",
               "米鑑定ユニット精度確認日", "米鑑定ユニットUUID",
               "米鑑定ユニット型式"

            If mUsbMode = USB_MODE.KANTEI_UNIT Then
              .ColumnHeader.Cells(0, setcol).Text = KensakusData(i).Koumoku
              .Columns(setcol).Width = Haba
            Else
              Continue For
            End If

          ' This case always ends in Continue For. The item gets columns only in KANTEI_UNIT mode
          ' and only when HashSpread has an entry for it, one column per part; otherwise it gets
          ' none.
          Case "目視判定"

            If mUsbMode = USB_MODE.KANTEI_UNIT Then
              If HashSpread.ContainsKey(KensakusData(i).Koumoku) = True Then
                For Each strKoumokuPart As String In HashSpread.Item(KensakusData(i).Koumoku)
                  If setcol >= .ColumnCount Then .ColumnCount = setcol + 1

                  '上下左右から成っていれば、分割コードを代入する
                  .ColumnHeader.Cells(0, setcol).Text = strKoumokuPart
                  .Columns(setcol).Width = Haba
                  setcol = setcol + 1
                Next
              End If

            End If
            Continue For


          Case Else

            ' An item listed in HashSpread is split into one column per part, all with the same
            ' width. setcol has already been advanced per part, so Continue For skips the shared
            ' increment. Example: four parts starting at column 5 fill columns 5 to 8, and the
            ' next item starts at 9.
            If HashSpread.ContainsKey(KensakusData(i).Koumoku) = True Then
              For Each strKoumokuPart As String In HashSpread.Item(KensakusData(i).Koumoku)
                If setcol >= .ColumnCount Then .ColumnCount = setcol + 1

                '上下左右から成っていれば、分割コードを代入する
                .ColumnHeader.Cells(0, setcol).Text = strKoumokuPart
                .Columns(setcol).Width = Haba
                setcol = setcol + 1
              Next
              Continue For
            Else
              .ColumnHeader.Cells(0, setcol).Text = KensakusData(i).Koumoku
              .Columns(setcol).Width = Haba
            End If


        End Select
        ' Each single-column case moves on one column here.
        setcol = setcol + 1
      Next

      ' setcol is one past the last column written. For example, the flag column plus 20 item
      ' columns gives setcol 21 and a ColumnCount of 21.
      .ColumnCount = setcol
      .RowCount = 0
    End With
  End Sub

  '********************************************************************************
  '処理概要：クリックイベント
  '引          数： なし
  '戻    り    値： なし
  '********************************************************************************
  Private Sub SSCommand3_0_Click(sender As Object, e As EventArgs) Handles SSCommand3_0.Click, SSCommand3_1.Click
    ' Both buttons share this handler, and the cast requires the sender to be a GcShapeButton.
    Dim btn As GrapeCity.Win.Buttons.GcShapeButton = DirectCast(sender, GrapeCity.Win.Buttons.GcShapeButton)

    With vaSpread1_Sheet1
      Dim ii As Long

      ' With no rows there is nothing to flag, and lngKeycnt is left unchanged.
      If .RowCount = 0 Then Exit Sub

      Select Case btn.Name
        ' SSCommand3_0 flags every row with 1 and sets lngKeycnt to the row count. Any other
        ' sender clears every flag to 0 and sets the count to 0.
        Case "SSCommand3_0"
          For ii = 0 To .RowCount - 1
            .Cells(ii, 0).Value = 1
          Next
          lngKeycnt = .RowCount
        Case Else
          For ii = 0 To .RowCount - 1
            .Cells(ii, 0).Value = 0
          Next
          lngKeycnt = 0
      End Select
    End With

  End Sub


End Class
