' Fills a settings form from values that modS001 loads, then lets the user switch between option
' panels and grids with ribbon buttons. Load calls getSyokiti and then getMaster, and only when
' both return 0 does it run dspHyouji1 to dspHyouji6 to copy the shared module values into the
' controls. It then sets the first panel and first grid as the starting view, with spIndex at 0.
' SSRibbon4 buttons pick one SSPanel3 panel and SSRibbon5 buttons pick one vaSpread1 grid,
' recording its position in spIndex. SSRibbon5_OPTION redraws the button images so the chosen
' button stands out.
Option Strict Off
Option Explicit On
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports Microsoft.Win32
Imports VB = Microsoft.VisualBasic

Partial Public Class frmS0011
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The wait cursor is set before loading and reset at the end whether or not loading worked. If
    ''' either loader returns nonzero, the controls keep their designer values and no panel
    ''' switching happens.
    ''' </summary>
    Private Sub frmS0011_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        ' getMaster is only tried after getSyokiti returns 0, so the initial values are in place
        ' before the master data is read.
        If modS001.getSyokiti() = 0 Then
            If modS001.getMaster() = 0 Then
                '表示項目に表示値を設定
                dspHyouji1()
                '表題に表示値を設定
                dspHyouji2()
                'プルダウン表示値を設定
                dspHyouji3()
                '通信速度に表示値を設定
                dspHyouji4()
                '外部記録フォルダに表示値を設定
                dspHyouji5()
                '個別CSVに表示値を設定
                dspHyouji6()

                ' The starting panel layout is the same as the one SSRibbon4_0 produces: only the
                ' specimen panel is visible.
                SSPanel3_0.Visible = True '検体
                SSPanel3_1.Visible = False '項目名称変更
                SSPanel3_2.Visible = False '表題設定
                SSPanel3_3.Visible = False '通信設定
                SSPanel3_4.Visible = False 'フォルダ設定
                SSPanel3_6.Visible = False '個別CSV設定

                ' The starting grid layout matches the SSRibbon5_0 case, and spIndex 0 records
                ' that the first grid is the active one.
                vaSpread1_0.Visible = True '検体
                vaSpread1_1.Visible = False '項目名称変更
                vaSpread1_2.Visible = False '表題設定
                vaSpread1_3.Visible = False '通信設定
                vaSpread1_4.Visible = False 'フォルダ設定
                vaSpread1_5.Visible = False '個別CSV設定
                vaSpread1_6.Visible = False '測定者設定
                spIndex = 0
                SSFrame2_3.Visible = True
                ' These lines run after dspHyouji4, so they override its choice. Only the first
                ' speed option stays visible, it is relabelled 115.2k and checked, and the other
                ' four are hidden whatever lngSokudo holds.
                optTsokudo_0.Text = "115.2k"
                optTsokudo_0.Checked = True
                optTsokudo_1.Visible = False
                optTsokudo_2.Visible = False
                optTsokudo_3.Visible = False
                optTsokudo_4.Visible = False

                ' Marks SSRibbon5_0 as the selected grid button in the images, matching the grid
                ' shown above.
                Call SSRibbon5_OPTION(SSRibbon5_0)

            End If

        End If

        Me.Cursor = System.Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' Copies the display flags held in the shared module fields into the item checkboxes, and
    ''' copies the free item captions into the text boxes. Nothing is written back here.
    ''' </summary>
    Private Sub dspHyouji1()

        '表示項目に表示値を設定
        chkHyouji_0.Checked = blnhukeno
        chkHyouji_1.Checked = blnhukeno_S
        chkHyouji_2.Checked = blnhukecd
        chkHyouji_3.Checked = blnhsokudate
        chkHyouji_4.Checked = blnhsokudate_S
        chkHyouji_6.Checked = blnhukedate
        chkHyouji_7.Checked = blnhnensan
        chkHyouji_8.Checked = blnhlotNo
        chkHyouji_9.Checked = blnhhini
        chkHyouji_10.Checked = blnhhinsyu
        chkHyouji_11.Checked = blnhFreeDate
        chkHyouji_12.Checked = blnhSyousuu1
        chkHyouji_13.Checked = blnhSyousuu2
        chkHyouji_14.Checked = blnhkoumoku1
        chkHyouji_15.Checked = blnhkoumoku2
        chkHyouji_16.Checked = blnhkoumoku3
        chkHyouji_17.Checked = blnhkoumoku4
        chkHyouji_18.Checked = blnhmemo
        chkJiyuuKensaku_0.Checked = blnJiyuuRendou
        txtJkoumoku_0.Text = strJFreeDateN
        txtJkoumoku_1.Text = strJSyousuu1N
        txtJkoumoku_2.Text = strJSyousuu2N
        txtJkoumoku_3.Text = strJkoumoku1
        txtJkoumoku_4.Text = strJkoumoku2
        txtJkoumoku_5.Text = strJkoumoku3
        txtJkoumoku_6.Text = strJkoumoku4
    End Sub
    ''' <summary>
    ''' Puts the four stored report and ledger titles into their text boxes.
    ''' </summary>
    Private Sub dspHyouji2()
        '表題に表示値を設定
        txtTitle_0.Text = strTanpyou1
        txtTitle_1.Text = strTanpyou2
        txtTitle_2.Text = strTyouhyou1
        txtTitle_3.Text = strTyouhyou2
    End Sub
    ''' <summary>
    ''' Fills each dropdown list through its own Set routine, in a fixed order.
    ''' </summary>
    Private Sub dspHyouji3()
        'プルダウン表示値を設定
        Call SetHini()
        Call SetHinsyu()
        Call SetJiyuu1()
        Call SetJiyuu2()
        Call SetJiyuu3()
        Call SetJiyuu4()
    End Sub
    ''' <summary>
    ''' Clears all five speed options first so that at most one is checked. It then checks the
    ''' option matching lngSokudo. For example, 57600 checks optTsokudo_3. Any value other than the
    ''' five listed leaves none checked.
    ''' </summary>
    Private Sub dspHyouji4()
        '通信速度に表示値を設定
        optTsokudo_0.Checked = False
        optTsokudo_1.Checked = False
        optTsokudo_2.Checked = False
        optTsokudo_3.Checked = False
        optTsokudo_4.Checked = False

        Select Case lngSokudo
            Case 9600
                optTsokudo_0.Checked = True
            Case 38400
                optTsokudo_1.Checked = True
            Case 56000
                optTsokudo_2.Checked = True
            Case 57600
                optTsokudo_3.Checked = True
            Case 115200
                optTsokudo_4.Checked = True
        End Select

        ' The two port settings are numbers and are shown as text with CStr.
        txtRS232C.Text = CStr(intRs)
        txtRS232CS.Text = CStr(intRss)

    End Sub
    Private Sub dspHyouji5()

        '外部記録フォルダに表示値を設定
        txtDirname.Text = filePath4

    End Sub

    ''' <summary>
    ''' Each checkbox shows one bit of a flag word, checked when that bit is set. For example,
    ''' MasFlags_B = &amp;H5 (binary 101) checks SSCheck1000 and SSCheck1002 and leaves SSCheck1001,
    ''' SSCheck1003 and SSCheck1004 unchecked. Bits &amp;H1 to &amp;H10 are read from MasFlags_B,
    ''' MasFlags_J and MasFlags_O, and only &amp;H1 to &amp;H8 from MasFlags_W.
    ''' </summary>
    Private Sub dspHyouji6()
        'SSCheck1
        SSCheck1000.Checked = VB.IIf((MasFlags_B And &H1) = 0, False, True)
        SSCheck1001.Checked = VB.IIf((MasFlags_B And &H2) = 0, False, True)
        SSCheck1002.Checked = VB.IIf((MasFlags_B And &H4) = 0, False, True)
        SSCheck1003.Checked = VB.IIf((MasFlags_B And &H8) = 0, False, True)
        SSCheck1004.Checked = VB.IIf((MasFlags_B And &H10) = 0, False, True)

        SSCheck1100.Checked = VB.IIf((MasFlags_W And &H1) = 0, False, True)
        SSCheck1101.Checked = VB.IIf((MasFlags_W And &H2) = 0, False, True)
        SSCheck1102.Checked = VB.IIf((MasFlags_W And &H4) = 0, False, True)
        SSCheck1103.Checked = VB.IIf((MasFlags_W And &H8) = 0, False, True)

        SSCheck1200.Checked = VB.IIf((MasFlags_J And &H1) = 0, False, True)
        SSCheck1201.Checked = VB.IIf((MasFlags_J And &H2) = 0, False, True)
        SSCheck1202.Checked = VB.IIf((MasFlags_J And &H4) = 0, False, True)
        SSCheck1203.Checked = VB.IIf((MasFlags_J And &H8) = 0, False, True)
        SSCheck1204.Checked = VB.IIf((MasFlags_J And &H10) = 0, False, True)

        SSCheck1300.Checked = VB.IIf((MasFlags_O And &H1) = 0, False, True)
        SSCheck1301.Checked = VB.IIf((MasFlags_O And &H2) = 0, False, True)
        SSCheck1302.Checked = VB.IIf((MasFlags_O And &H4) = 0, False, True)
        SSCheck1303.Checked = VB.IIf((MasFlags_O And &H8) = 0, False, True)
        SSCheck1304.Checked = VB.IIf((MasFlags_O And &H10) = 0, False, True)

        ' The six measurement item names are shown as stored, next to the MasFlags_O checkboxes.
        SSTextBox1300.Text = MasName_Syokumi
        SSTextBox1301.Text = MasName_Tanpaku
        SSTextBox1302.Text = MasName_Suibun
        SSTextBox1303.Text = MasName_Amylose
        SSTextBox1304.Text = MasName_Shibousando
        SSTextBox1305.Text = MasName_Sokutei

    End Sub


    ''' <summary>
    ''' Five buttons share this handler and all act the same. The USB key is checked first.
    ''' updSpread then redraws, and updData updates all data only when updSpread returns 0.
    ''' </summary>
    Private Sub SSCommand1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SSCommand1_2.Click, SSCommand1_0.Click, SSCommand1_1.Click, SSCommand1_3.Click, SSCommand1_6.Click
        Dim btn As GrapeCity.Win.Buttons.GcShapeButton = CType(eventSender, GrapeCity.Win.Buttons.GcShapeButton)

        Call Module_USBKey.Check_USBKEY() 'USBキー取り外し検出関数(フォーカス移動はモジュール内で行っています。)
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        '再表示
        If updSpread() = 0 Then
            '全データの更新
            updData()
        End If
        Me.Cursor = System.Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' The clicked button's name chooses which panel to show. Each case sets the chosen panel
    ''' visible and the other five hidden, so one SSPanel3 panel is shown at a time.
    ''' </summary>
    Private Sub SSRibbon_Menu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SSRibbon4_0.Click, SSRibbon4_5.Click, SSRibbon4_4.Click, SSRibbon4_3.Click, SSRibbon4_2.Click, SSRibbon4_1.Click, SSRibbon4_6.Click

        Dim btn As GrapeCity.Win.Buttons.GcShapeButton = CType(eventSender, GrapeCity.Win.Buttons.GcShapeButton)

        Call Module_USBKey.Check_USBKEY() 'USBキー取り外し検出関数(フォーカス移動はモジュール内で行っています。)
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        Dim strDirName As String = btn.Name

        Select Case strDirName
            Case "SSRibbon4_0"
                SSPanel3_0.Visible = True '検体
                SSPanel3_1.Visible = False '項目名称変更
                SSPanel3_2.Visible = False '表題設定
                SSPanel3_3.Visible = False '通信設定
                SSPanel3_4.Visible = False 'フォルダ設定
                SSPanel3_6.Visible = False '個別CSV設定
            Case "SSRibbon4_1"
                SSPanel3_1.Visible = True '項目名称変更
                SSPanel3_0.Visible = False '検体
                SSPanel3_2.Visible = False '表題設定
                SSPanel3_3.Visible = False '通信設定
                SSPanel3_4.Visible = False 'フォルダ設定
                SSPanel3_6.Visible = False '個別CSV設定
            ' Besides switching the panel, this case resets the grids to the first one, sets
            ' spIndex to 0 and re-marks SSRibbon5_0, just as Load does.
            Case "SSRibbon4_2"
                SSPanel3_2.Visible = True '表題設定
                SSPanel3_0.Visible = False '検体
                SSPanel3_1.Visible = False  '項目名称変更
                SSPanel3_3.Visible = False '通信設定
                SSPanel3_4.Visible = False 'フォルダ設定
                SSPanel3_6.Visible = False '個別CSV設定
                vaSpread1_0.Visible = True '検体
                vaSpread1_1.Visible = False '項目名称変更
                vaSpread1_2.Visible = False '表題設定
                vaSpread1_3.Visible = False '通信設定
                vaSpread1_4.Visible = False 'フォルダ設定
                vaSpread1_5.Visible = False '個別CSV設定
                spIndex = 0
                Call SSRibbon5_OPTION(SSRibbon5_0)

            Case "SSRibbon4_3"
                SSPanel3_3.Visible = True '通信設定
                SSPanel3_0.Visible = False '検体
                SSPanel3_1.Visible = False '項目名称変更
                SSPanel3_2.Visible = False '表題設定
                SSPanel3_4.Visible = False 'フォルダ設定
                SSPanel3_6.Visible = False '個別CSV設定
            Case "SSRibbon4_4"
                SSPanel3_4.Visible = True 'フォルダ設定
                SSPanel3_0.Visible = False '検体
                SSPanel3_1.Visible = False '項目名称変更
                SSPanel3_2.Visible = False '表題設定
                SSPanel3_3.Visible = False '通信設定
                SSPanel3_6.Visible = False '個別CSV設定
            Case "SSRibbon4_5"
                ' The main form is re-enabled and shown before this form closes and disposes
                ' itself. Exit Sub then skips the cursor reset below, because the form is gone.
                My.Forms.Form_Main.Enabled = True
                My.Forms.Form_Main.Show()
                Call Me.Close()
                Call Me.Dispose()
                System.GC.Collect()
                Exit Sub
            Case "SSRibbon4_6"
                SSPanel3_6.Visible = True '個別CSV設定
                SSPanel3_0.Visible = False '検体
                SSPanel3_1.Visible = False '項目名称変更
                SSPanel3_2.Visible = False '表題設定
                SSPanel3_3.Visible = False '通信設定
                SSPanel3_4.Visible = False 'フォルダ設定
        End Select

        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub
    ''' <summary>
    ''' Keeps the six SSRibbon5 buttons acting like a radio group in their images. A button whose
    ''' Tag equals 1 causes an early exit and no images change. Otherwise Index gets a 1 only at the
    ''' slot matching the button's name, and each button is passed its own slot. For example,
    ''' SSRibbon5_3 sends 1 to SSRibbon5_3 and 0 to the other five. A name not listed sends 0 to all
    ''' six.
    ''' </summary>
    Private Sub SSRibbon5_OPTION(ByVal OptionCtl As GrapeCity.Win.Buttons.GcShapeButton)

        If OptionCtl.Tag = 1 Then Exit Sub
        Dim Index(7) As Short
        Index(0) = 0
        Index(1) = 0
        Index(2) = 0
        Index(3) = 0
        Index(4) = 0
        Index(5) = 0
        Index(6) = 0
        Index(7) = 0

        Dim strName As String = OptionCtl.Name
        Select Case strName
            Case "SSRibbon5_0"
                Index(0) = 1
            Case "SSRibbon5_1"
                Index(1) = 1
            Case "SSRibbon5_2"
                Index(2) = 1
            Case "SSRibbon5_3"
                Index(3) = 1
            Case "SSRibbon5_4"
                Index(4) = 1
            Case "SSRibbon5_5"
                Index(5) = 1
        End Select

        Call SSR_ImageChg(SSRibbon5_0, Index(0))
        Call SSR_ImageChg(SSRibbon5_1, Index(1))
        Call SSR_ImageChg(SSRibbon5_2, Index(2))
        Call SSR_ImageChg(SSRibbon5_3, Index(3))
        Call SSR_ImageChg(SSRibbon5_4, Index(4))
        Call SSR_ImageChg(SSRibbon5_5, Index(5))


    End Sub


    ''' <summary>
    ''' Updates the button images first, then shows the grid matching the pressed button and hides
    ''' the rest. In every case the print, redisplay and update buttons are made visible again.
    ''' spIndex is set to the button's number (0 to 5), and other code can use it to tell which grid
    ''' is active. vaSpread1_6 is hidden in every case.
    ''' </summary>
    Private Sub SSRibbon5_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles SSRibbon5_5.MouseDown, SSRibbon5_4.MouseDown, SSRibbon5_3.MouseDown, SSRibbon5_2.MouseDown, SSRibbon5_1.MouseDown, SSRibbon5_0.MouseDown

        Dim btn As GrapeCity.Win.Buttons.GcShapeButton = CType(eventSender, GrapeCity.Win.Buttons.GcShapeButton)
        Call SSRibbon5_OPTION(btn)
        Dim strName As String = btn.Name

        Select Case strName
            Case "SSRibbon5_0"
                vaSpread1_0.Visible = True '検体
                SSRibbon6_0.Visible = True '印刷ボタン
                SSRibbon6_1.Visible = True '再表示ボタン
                SSRibbon6_2.Visible = True '全データの更新ボタン
                SSCommand1_2.Visible = True '再表示ボタン(IO)
                vaSpread1_1.Visible = False '項目名称変更
                vaSpread1_2.Visible = False '表題設定
                vaSpread1_3.Visible = False '通信設定
                vaSpread1_4.Visible = False 'フォルダ設定
                vaSpread1_5.Visible = False '個別CSV設定
                vaSpread1_6.Visible = False '測定者
                spIndex = 0
            Case "SSRibbon5_1"
                vaSpread1_1.Visible = True '項目名称変更
                SSRibbon6_0.Visible = True '印刷ボタン
                SSRibbon6_1.Visible = True '再表示ボタン
                SSRibbon6_2.Visible = True '全データの更新ボタン
                SSCommand1_2.Visible = True '再表示ボタン(IO)
                vaSpread1_0.Visible = False  '検体
                vaSpread1_2.Visible = False '表題設定
                vaSpread1_3.Visible = False '通信設定
                vaSpread1_4.Visible = False 'フォルダ設定
                vaSpread1_5.Visible = False '個別CSV設定
                vaSpread1_6.Visible = False '測定者
                spIndex = 1
            Case "SSRibbon5_2"
                vaSpread1_2.Visible = True '表題設定
                SSRibbon6_0.Visible = True '印刷ボタン
                SSRibbon6_1.Visible = True '再表示ボタン
                SSRibbon6_2.Visible = True '全データの更新ボタン
                SSCommand1_2.Visible = True '再表示ボタン(IO)
                vaSpread1_0.Visible = False '検体
                vaSpread1_1.Visible = False '項目名称変更
                vaSpread1_3.Visible = False '通信設定
                vaSpread1_4.Visible = False 'フォルダ設定
                vaSpread1_5.Visible = False '個別CSV設定
                vaSpread1_6.Visible = False '測定者
                spIndex = 2
            Case "SSRibbon5_3"
                vaSpread1_3.Visible = True '通信設定
                SSRibbon6_0.Visible = True '印刷ボタン
                SSRibbon6_1.Visible = True '再表示ボタン
                SSRibbon6_2.Visible = True '全データの更新ボタン
                SSCommand1_2.Visible = True '再表示ボタン(IO)
                vaSpread1_0.Visible = False '検体
                vaSpread1_1.Visible = False '項目名称変更
                vaSpread1_2.Visible = False '表題設定
                vaSpread1_4.Visible = False 'フォルダ設定
                vaSpread1_5.Visible = False '個別CSV設定
                vaSpread1_6.Visible = False '測定者
                spIndex = 3
            Case "SSRibbon5_4"
                vaSpread1_4.Visible = True 'フォルダ設定
                SSRibbon6_0.Visible = True '印刷ボタン
                SSRibbon6_1.Visible = True '再表示ボタン
                SSRibbon6_2.Visible = True '全データの更新ボタン
                SSCommand1_2.Visible = True '再表示ボタン(IO)
                vaSpread1_0.Visible = False '検体
                vaSpread1_1.Visible = False '項目名称変更
                vaSpread1_2.Visible = False '表題設定
                vaSpread1_3.Visible = False '通信設定
                vaSpread1_5.Visible = False '個別CSV設定
                vaSpread1_6.Visible = False '測定者
                spIndex = 4
            Case "SSRibbon5_5"
                vaSpread1_5.Visible = True '個別CSV設定
                SSRibbon6_0.Visible = True '印刷ボタン
                SSRibbon6_1.Visible = True '再表示ボタン
                SSRibbon6_2.Visible = True '全データの更新ボタン
                SSCommand1_2.Visible = True '再表示ボタン(IO)
                vaSpread1_0.Visible = False '検体
                vaSpread1_1.Visible = False '項目名称変更
                vaSpread1_2.Visible = False '表題設定
                vaSpread1_3.Visible = False '通信設定
                vaSpread1_4.Visible = False 'フォルダ設定
                vaSpread1_6.Visible = False '測定者
                spIndex = 5
        End Select

    End Sub

    ''' <summary>
    ''' The form is disabled while the folder dialog is open so it cannot be used in the meantime,
    ''' then enabled again. iResult goes in as 1 and is read back to learn which dialog button was
    ''' pressed.
    ''' </summary>
    Private Sub cmdFsentaku_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFsentaku.Click
        Dim iResult As Integer
        Me.Enabled = False 'フォームをアクティブに無効に
        iResult = 1
        strDirname = modFnc.ShowFolderDialog(System.Environment.SpecialFolder.Desktop.ToString, iResult, "フォルダ選択") 'フォルダ選択
        Me.Enabled = True

        ' The text box changes only when a non-empty path comes back and the result is vbOK. On
        ' cancel the old text stays, although strDirname has already been overwritten by the call
        ' above.
        If Not strDirname = "" And iResult = vbOK Then 'OKボタンがクリックされたとき
            txtDirname.Text = strDirname
        Else
            Exit Sub
        End If

    End Sub

End Class
