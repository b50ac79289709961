' Shows and edits the program's user settings on one form. On Load it runs three loaders and stops
' at the first one that fails. If all succeed, six fill routines copy the shared setting values
' into the controls, the first panel and spread are shown, and the checkbox layout is set by USB
' key mode. Ribbon menu buttons switch which single SSPanel3 panel is visible, re-run the mode
' layout for some panels, and one of them returns to the main form. Save buttons write the spread
' first and then the other data.
Option Strict Off

Partial Public Class frmMainSettei
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' getSyokiti and getMaster report success with 0, and getQR項目 reports it with True. The first
    ''' failure jumps to L0, which skips every fill and panel step, so the controls keep the values
    ''' they had before Load.
    ''' </summary>
    Private Sub frmS0011_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ia As New System.Drawing.Icon(GetIcon())
        Me.Icon = ia
        Me.Text = GetFrmtitle()

        ' Every path through this handler, including the early jumps, ends at L0, which restores
        ' the default cursor.
        Me.Cursor = Cursors.WaitCursor
        If getSyokiti() <> 0 Then
            GoTo L0
        End If

        If getMaster() <> 0 Then
            GoTo L0
        End If
        If getQR項目() = False Then
            GoTo L0
        End If

        ' The fill routines only copy already-loaded module values into controls, so they run only
        ' after all three loaders have succeeded.
        dspHyouji1()
        dspHyouji2()
        dspHyouji3()
        dspHyouji4()
        dspHyouji5()
        dspHyouji6()

        ' Only panel 3_0 is shown at first, paired with DisplayFormatSettei1, which is the same
        ' pairing the SSRibbon4_0 menu case uses.
        SSPanel3_0.Visible = True
        SSPanel3_1.Visible = False
        SSPanel3_2.Visible = False
        SSPanel3_3.Visible = False
        SSPanel3_4.Visible = False
        SSPanel3_6.Visible = False

        DisplayFormatSettei1()

        ' Showing only vaSpread1_0, setting spIndex to 0 and selecting SSRibbon5_0 are kept
        ' together so the visible spread and the index match. The SSRibbon4_2 menu case repeats
        ' these steps.
        vaSpread1_0.Visible = True
        vaSpread1_1.Visible = False
        vaSpread1_2.Visible = False
        vaSpread1_3.Visible = False
        vaSpread1_4.Visible = False
        vaSpread1_5.Visible = False
        vaSpread1_6.Visible = False

        spIndex = 0
        SSFrame2_3.Visible = True
        SSRibbon5_OPTION(SSRibbon5_0)

L0:
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Copies the boolean display flags into the chkHyouji checkboxes and the free-item captions
    ''' into the txtJkoumoku boxes. No chkHyouji_5 is set.
    ''' </summary>
    Private Sub dspHyouji1()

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
        chkHyouji_19.Checked = blnKomeKanteiUkeNo
        chkHyouji_20.Checked = blnKomeKanteiSokuDate

        chkJiyuuKensaku_0.Checked = blnJiyuuRendou

        chkKokuryuHyoujiSeiryu.Checked = blnKokuryuHyoujiSeiryu
        chkKokuryuHyoujiKanzenRyu.Checked = blnKokuryuHyoujiKanzenRyu
        chkKokuryuHyoujiKikaiHantei.Checked = blnKokuryuHyoujiKikaiHantei

        txtJkoumoku_0.Text = strJFreeDateN
        txtJkoumoku_1.Text = strJSyousuu1N
        txtJkoumoku_2.Text = strJSyousuu2N
        txtJkoumoku_3.Text = strJkoumoku1
        txtJkoumoku_4.Text = strJkoumoku2
        txtJkoumoku_5.Text = strJkoumoku3
        txtJkoumoku_6.Text = strJkoumoku4

    End Sub

    Private Sub dspHyouji2()

        txtTitle_0.Text = strTanpyou1
        txtTitle_1.Text = strTanpyou2
        txtTitle_2.Text = strTyouhyou1
        txtTitle_3.Text = strTyouhyou2

    End Sub

    ''' <summary>
    ''' Each Set routine fills one group of controls, and they run in this order: Hini, Hinsyu, then
    ''' Jiyuu1 to Jiyuu4.
    ''' </summary>
    Private Sub dspHyouji3()
        SetHini()
        SetHinsyu()
        SetJiyuu1()
        SetJiyuu2()
        SetJiyuu3()
        SetJiyuu4()
    End Sub

    ''' <summary>
    ''' Option Strict Off lets the integer values go straight into Text. Only 0 selects the Kokuryu
    ''' radio button; any other value, such as 1 or -1, selects KomeKantei.
    ''' </summary>
    Private Sub dspHyouji4()
        txtRS232C.Text = intRs
        txtRS232CS.Text = intRss
        If Unit_KokuryuOrKomeKantei = 0 Then
            gcrbKirikae_Kokuryu.Checked = True
        Else
            gcrbKirikae_KomeKantei.Checked = True
        End If
    End Sub

    Private Sub dspHyouji5()

        ' Both folder boxes start from the same filePath4 value.
        txtDirname.Text = filePath4
        txtNewDBFolder.Text = filePath4

        txtCSVAutoSaveSokutei.Text = MeasureDateCSVSaveFolder
        ' A save mode of 0 leaves the box unchecked, and any nonzero mode, such as 2, checks it.
        ' IIf returns Object, so CBool turns the result back into Boolean.
        gcchkCSVAutoSaveSokutei.Checked = CBool(IIf(MeasureDataCSVSaveMode = 0, False, True))

        txtQRimageSaveFolder.Text = MeasureDataQRimageFolder
        gcchkQRimageAutoSaveSokutei.Checked = CBool(IIf(MeasureDataQRimageSaveMode = 0, False, True))

        gcchkCSVSaveBtnDisplay.Checked = SingleCSVOutputBtn_Visible

    End Sub

    ''' <summary>
    ''' Each checkbox mirrors one bit of a flags value: &amp;H1 maps to the x0 box, &amp;H2 to x1,
    ''' &amp;H4 to x2, &amp;H8 to x3 and &amp;H10 to x4. For example, MasFlags_B = 5 checks
    ''' SSCheck1000 and SSCheck1002 and clears the other three. Bits above &amp;H10 are ignored, and
    ''' MasFlags_W reads only four bits.
    ''' </summary>
    Private Sub dspHyouji6()
        SSCheck1000.Checked = CBool(IIf((MasFlags_B And &H1) = 0, False, True))
        SSCheck1001.Checked = CBool(IIf((MasFlags_B And &H2) = 0, False, True))
        SSCheck1002.Checked = CBool(IIf((MasFlags_B And &H4) = 0, False, True))
        SSCheck1003.Checked = CBool(IIf((MasFlags_B And &H8) = 0, False, True))
        SSCheck1004.Checked = CBool(IIf((MasFlags_B And &H10) = 0, False, True))

        SSCheck1100.Checked = CBool(IIf((MasFlags_W And &H1) = 0, False, True))
        SSCheck1101.Checked = CBool(IIf((MasFlags_W And &H2) = 0, False, True))
        SSCheck1102.Checked = CBool(IIf((MasFlags_W And &H4) = 0, False, True))
        SSCheck1103.Checked = CBool(IIf((MasFlags_W And &H8) = 0, False, True))

        SSCheck1200.Checked = CBool(IIf((MasFlags_J And &H1) = 0, False, True))
        SSCheck1201.Checked = CBool(IIf((MasFlags_J And &H2) = 0, False, True))
        SSCheck1202.Checked = CBool(IIf((MasFlags_J And &H4) = 0, False, True))
        SSCheck1203.Checked = CBool(IIf((MasFlags_J And &H8) = 0, False, True))
        SSCheck1204.Checked = CBool(IIf((MasFlags_J And &H10) = 0, False, True))

        SSCheck1300.Checked = CBool(IIf((MasFlags_O And &H1) = 0, False, True))
        SSCheck1301.Checked = CBool(IIf((MasFlags_O And &H2) = 0, False, True))
        SSCheck1302.Checked = CBool(IIf((MasFlags_O And &H4) = 0, False, True))
        SSCheck1303.Checked = CBool(IIf((MasFlags_O And &H8) = 0, False, True))
        SSCheck1304.Checked = CBool(IIf((MasFlags_O And &H10) = 0, False, True))

        SSTextBox1300.Text = MasName_Syokumi
        SSTextBox1301.Text = MasName_Tanpaku
        SSTextBox1302.Text = MasName_Suibun
        SSTextBox1303.Text = MasName_Amylose
        SSTextBox1304.Text = MasName_Shibousando
        SSTextBox1305.Text = MasName_Sokutei

        chkKomeKanteiDispSuibun.Checked = KomeKanteiHyouji_Suibun
        chkKomeKanteiPrintNagasa.Checked = KomeKanteiPrint_Nagasa
        chkKomeKanteiPrintHaba.Checked = KomeKanteiPrint_Haba
        chkKomeKanteiPrintAtumi.Checked = KomeKanteiPrint_Atsumi
        chkKomeKanteiPrintHakudo.Checked = KomeKanteiPrint_Hakudo
        chkKomeKanteiPrintSuibun.Checked = KomeKanteiPrint_Suibun

        chkDispQRCode.Checked = QRCode_Show

        ' This radio button is set on every load and is not read from any stored value.
        rbQRModeGenmai.Checked = True

    End Sub

    ''' <summary>
    ''' One save handler serves five buttons. updSpread returning 0 is the only way updData runs and
    ''' the confirmation message appears. Any other result skips both and shows nothing from here.
    ''' </summary>
    Private Sub SSCommand1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SSCommand1_0.Click, SSCommand1_1.Click, SSCommand1_2.Click, SSCommand1_3.Click, SSCommand1_6.Click
        Dim btn As GrapeCity.Win.Buttons.GcShapeButton = CType(sender, GrapeCity.Win.Buttons.GcShapeButton)

        Check_USBKEY()

        Me.Cursor = Cursors.WaitCursor
        If updSpread() = 0 Then
            updData()
            ' On success the cursor is reset before the modal message, so the message does not
            ' show under the wait cursor.
            Me.Cursor = Cursors.Default
            MessageBox.Show("設定を保存しました。")
        End If

        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Lays out the display checkboxes by USB key mode. In NORMAL mode, boxes 19 and 20 are hidden
    ''' and the rest stack from 32 in steps of 24. In any other mode, box 19 takes the top slot at
    ''' 32 and box 20 goes in at 128, which pushes each later box down one slot; for example,
    ''' chkHyouji_10 moves from 248 to 296. The caption of chkHyouji_1 and the visibility of
    ''' GroupBox8 also follow the mode.
    ''' </summary>
    Private Sub DisplayFormatSettei1()
        If Module_USBKey.mUsbMode = Module_USBKey.USB_MODE.NORMAL Then
            '  スタンドアロンモード
            chkHyouji_0.Top = 32 '食味計測定No
            chkHyouji_1.Top = 56 '食味計検査日
            chkHyouji_2.Top = 80 '食味測ロット
            chkHyouji_3.Top = 104 '測定時刻
            chkHyouji_4.Top = 128 '測定日付
            chkHyouji_6.Top = 152 '請求書コード
            chkHyouji_7.Top = 176 '請求書年産
            chkHyouji_8.Top = 200 '請求書ロット
            chkHyouji_9.Top = 224 '品位ランク
            chkHyouji_10.Top = 248 '品種コード
            ' In NORMAL mode boxes 19 and 20 still get positions even though they are hidden.
            chkHyouji_19.Top = 272 '食味計受付番号
            chkHyouji_20.Top = 296 '食味計受付計測日
            chkHyouji_19.Visible = False '食味計受付番号
            chkHyouji_20.Visible = False '食味計受付計測日
            Me.chkHyouji_1.Text = "食味計測定No"
            Me.GroupBox8.Visible = False
        Else
            chkHyouji_19.Top = 32 '食味計受付番号
            chkHyouji_0.Top = 56 '食味計測定No
            chkHyouji_1.Top = 80 '食味計検査日
            chkHyouji_2.Top = 104 '食味測ロット
            chkHyouji_20.Top = 128 '食味計受付計測日
            chkHyouji_3.Top = 152 '測定時刻
            chkHyouji_4.Top = 176 '測定日付
            chkHyouji_6.Top = 200 '請求書コード
            chkHyouji_7.Top = 224 '請求書年産
            chkHyouji_8.Top = 248 '請求書ロット
            chkHyouji_9.Top = 272 '品位ランク
            chkHyouji_10.Top = 296 '品種コード
            chkHyouji_19.Visible = True '食味計受付番号
            chkHyouji_20.Visible = True '食味計受付計測日
            Me.chkHyouji_1.Text = "食味計受付番号"
            Me.GroupBox8.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' GroupBox3 is visible only when the USB mode is not NORMAL.
    ''' </summary>
    Private Sub DisplayFormatSettei2()
        If Module_USBKey.mUsbMode = Module_USBKey.USB_MODE.NORMAL Then
            '  スタンドアロンモード
            Me.GroupBox3.Visible = False
        Else
            Me.GroupBox3.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' In NORMAL mode the KomeKantei radio button and its label are hidden. dspHyouji4 may still
    ''' have checked that button, so it can be selected while hidden.
    ''' </summary>
    Private Sub DisplayFormatSetteiTsushin()
        If Module_USBKey.mUsbMode = Module_USBKey.USB_MODE.NORMAL Then
            '  スタンドアロンモード
            Me.lbKokuryuKanteiKirikae.Visible = False
            Me.gcrbKirikae_KomeKantei.Visible = False
        Else
            Me.lbKokuryuKanteiKirikae.Visible = True
            Me.gcrbKirikae_KomeKantei.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' One handler serves seven menu buttons and chooses the case by the sender's Name, so renaming
    ''' a button leaves it with no matching case. Every case except SSRibbon4_5 shows one panel and
    ''' hides the other five. The mode layout routines run again each time their panel opens.
    ''' </summary>
    Private Sub SSRibbon_Menu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SSRibbon4_0.Click, SSRibbon4_1.Click, SSRibbon4_2.Click, SSRibbon4_3.Click, SSRibbon4_4.Click, SSRibbon4_5.Click, SSRibbon4_6.Click

        Check_USBKEY()

        Me.Cursor = Cursors.WaitCursor

        ' CType throws InvalidCastException if the sender is not a GcShapeButton.
        Select Case CType(sender, GrapeCity.Win.Buttons.GcShapeButton).Name
            Case "SSRibbon4_0"
                SSPanel3_0.Visible = True
                SSPanel3_1.Visible = False
                SSPanel3_2.Visible = False
                SSPanel3_3.Visible = False
                SSPanel3_4.Visible = False
                SSPanel3_6.Visible = False
                DisplayFormatSettei1()
            Case "SSRibbon4_1"
                SSPanel3_1.Visible = True
                SSPanel3_0.Visible = False
                SSPanel3_2.Visible = False
                SSPanel3_3.Visible = False
                SSPanel3_4.Visible = False
                SSPanel3_6.Visible = False
            Case "SSRibbon4_2"
                SSPanel3_2.Visible = True
                SSPanel3_0.Visible = False
                SSPanel3_1.Visible = False
                SSPanel3_3.Visible = False
                SSPanel3_4.Visible = False
                SSPanel3_6.Visible = False

                ' This resets the panel to the first spread each time it opens, with the same
                ' steps as in Load.
                vaSpread1_0.Visible = True
                vaSpread1_1.Visible = False
                vaSpread1_2.Visible = False
                vaSpread1_3.Visible = False
                vaSpread1_4.Visible = False
                vaSpread1_5.Visible = False
                spIndex = 0
                SSRibbon5_OPTION(SSRibbon5_0)
            Case "SSRibbon4_3"
                SSPanel3_3.Visible = True
                SSPanel3_0.Visible = False
                SSPanel3_1.Visible = False
                SSPanel3_2.Visible = False
                SSPanel3_4.Visible = False
                SSPanel3_6.Visible = False
                DisplayFormatSetteiTsushin()
            Case "SSRibbon4_4"
                SSPanel3_4.Visible = True
                SSPanel3_0.Visible = False
                SSPanel3_1.Visible = False
                SSPanel3_2.Visible = False
                SSPanel3_3.Visible = False
                SSPanel3_6.Visible = False
            Case "SSRibbon4_5"
                'ユーザー設定メニュー画面を閉じる処理
                My.Forms.Form_Main.Enabled = True
                My.Forms.Form_Main.Show()
                Me.Close()
                Me.Dispose()
                System.GC.Collect()
                Exit Sub
            Case "SSRibbon4_6"
                SSPanel3_6.Visible = True
                SSPanel3_0.Visible = False
                SSPanel3_1.Visible = False
                SSPanel3_2.Visible = False
                SSPanel3_3.Visible = False
                SSPanel3_4.Visible = False
                DisplayFormatSettei2()
        End Select

        ' This is reached by every menu case except SSRibbon4_5 and by a name that matches no
        ' case.
        Me.Cursor = Cursors.Default

    End Sub

End Class
