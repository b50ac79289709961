' Handles the main measurement form's keyboard shortcuts and its initial loading. On load it reads
' the initial settings. It then uses cmdsw1 (0 to 3) and the USB key mode to decide which tab
' sets, images and buttons are visible, and fills the detail and graph views, finishing with the
' master list. Function keys either start or cancel a measurement, depending on the open flags.
' Others pass through a shared path that checks input and reloads initial settings, then saves
' data, opens a discharge dialog or opens the image viewer, and refreshes the master list. Both
' handlers show a wait cursor while working and set it back to the default before each exit that
' follows.
Imports System.Drawing.Printing
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports GrapeCity.Win.Buttons
Imports GrapeCity.Win.Editors

Partial Public Class frmMainSokutei
    Inherits System.Windows.Forms.Form

    '--------------------------------------------------
    '測定フォーム用
    '--------------------------------------------------
    '色見フォーム用
    '--------------------------------------------------

    '★分類振り分けコレクション用

#Region "Event"

    ''' <summary>
    ''' F2, F5 and F6 act directly and return. F3, F4 and F11 only select a button into btn and fall
    ''' through to the shared steps below. Any other key, or a disabled button, leaves without doing
    ''' anything. Every other path exits, so btn is always set when the code after the first Select
    ''' runs.
    ''' </summary>
    Private Sub frmS001_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        '良くないかも
        Dim btn As GcShapeButton = Nothing

        Select Case e.KeyCode
            Case Keys.F2 '玄米測定 開始
                ' And binds tighter than Or, so this reads as (key unit mode with
                ' Unit_KokuryuOrKomeKantei = 0) Or normal mode Or cmdsw1 of 2 or more. For
                ' example, key unit mode with a unit value of 1 and cmdsw1 of 0 fails all three
                ' parts and takes the Else branch to the kome-kantei flow.
                If Module_USBKey.mUsbMode = Module_USBKey.USB_MODE.KANTEI_UNIT And modS001.Unit_KokuryuOrKomeKantei = 0 _
                    Or Module_USBKey.mUsbMode = Module_USBKey.USB_MODE.NORMAL Or modS001.cmdsw1 >= 2 Then
                    '■
                    If modS001.flgKokuryuOrKomeKanteiOpen = False Then
                        If SSRibbon1_1.Enabled = True Then
                            KokuryuStart()
                        End If
                    Else
                        If Not mFormSokutei Is Nothing Then
                            mFormSokutei.KokuryuSokutei_Cancel()
                        End If
                    End If
                    '■
                Else
                    If modS001.flgKokuryuOrKomeKanteiOpen = False Then
                        If SSRibbon1_1.Enabled = True Then
                            KomeKanteiStart()
                        End If
                    Else
                        If Not mFormSokuteiKomeKantei Is Nothing Then
                            mFormSokuteiKomeKantei.Cancel()
                        End If
                    End If
                End If
                Exit Sub

            Case Keys.F3 '開始 排出
                If SSRibbon1_2.Enabled = True Then
                    btn = Me.SSRibbon1_2
                Else
                    Exit Sub
                End If

            Case Keys.F4 '終了
                If SSRibbon1_3.Enabled = True Then
                    btn = Me.SSRibbon1_3
                    ' F4 is the only shortcut here that marks the key event as handled.
                    e.Handled = True

                Else
                    Exit Sub
                End If

            Case Keys.F5 '色見測定 開始
                If modS001.flgSyokumiOpen = False Then
                    If Ssokuteibutton.Enabled = True Then
                        SyokumiStart()
                    End If
                Else
                    If Not mFormSyokumi Is Nothing Then
                        mFormSyokumi.SyokumiSokutei_Cancel()
                    End If
                End If
                Exit Sub

            Case Keys.F6 '色見測定 終了 排出
                If Shaishutubutton.Enabled = True Then
                    SyokumiHaishutu()
                End If
                Exit Sub

            Case Keys.F11 '測定データ保存
                btn = Me.SSRibbon1_0

            Case Else
                Exit Sub
        End Select

        ' The USB key check runs before any of the F3, F4 or F11 actions, and before the wait
        ' cursor is shown.
        Module_USBKey.Check_USBKEY()

        Me.Cursor = Cursors.WaitCursor

        '測定データ保存
        Select Case btn.Name
            ' The empty cases mean that only the F4 button (SSRibbon1_3) is subject to
            ' CheckRecordNull; save and discharge skip that test. A True result aborts the action.
            Case "SSRibbon1_0"
            Case "SSRibbon1_2"
            Case Else
                If CheckRecordNull() = True Then
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If
        End Select

        ' A nonzero result from chkNyuryoku1 or chkNyuryoku2 aborts the action and restores the
        ' cursor before anything is written.
        If chkNyuryoku1() <> 0 Then
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        If btn.Name <> "" Then
            If chkNyuryoku2() <> 0 Then
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
        End If

        getSyokiti()

        ' The four first-item text boxes are cleared for all three buttons, after the input checks
        ' pass and before any save or dialog.
        txtKoumoku1_0.Text = ""
        txtKoumoku2_0.Text = ""
        txtKoumoku3_0.Text = ""
        txtKoumoku4_0.Text = ""

        Select Case btn.Name
            Case "SSRibbon1_0"

                ' Save, step one: updSyoki, then the update for the current cmdsw1. The W, B and J
                ' variants receive True, while O takes no argument. A cmdsw1 outside 0 to 3
                ' updates nothing here and saves nothing below.
                Select Case cmdsw1
                    Case 0
                        updSyoki()
                        updDataW(True)
                    Case 1
                        updSyoki()
                        updDataB(True)
                    Case 2
                        updSyoki()
                        updDataJ(True)
                    Case 3
                        updSyoki()
                        updDataO()
                End Select

                ' Save, step two: insert the record, close the detail recordsets so that
                ' getMeisai* can reload them, then move the detail view to the record just saved.
                Select Case cmdsw1
                    Case 0
                        insDataW()
                        If mRs2.State <> 0 Then mRs2.Close()
                        If mRs3.State <> 0 Then mRs3.Close()
                        ' The SOFTNO and record-count pair is kept as the new record's key. svKey1
                        ' and svKey2 then serve as the scan position while searching the reloaded
                        ' rows.
                        Dim savSOFTNO As Long = modS001.SOFTNO
                        Dim savSAMPLENO As Long = modS001.lngReccntW
                        If getMeisaiW() = 0 Then
                            Dim i As Long
                            ' Each pass first compares the current svKey pair with the saved pair,
                            ' and only then advances mRs2 and mRs3 together and reads the next
                            ' keys from mRs2. If the match is the third row, it is found on pass 3
                            ' after two MoveNext calls. There are at most lngWcount passes.
                            For i = 1 To lngWcount
                                If savSOFTNO = modS001.svKey1 And savSAMPLENO = modS001.svKey2 Then
                                    dspMeisaiW(False)
                                    Exit For
                                End If
                                mRs2.MoveNext()
                                mRs3.MoveNext()
                                modS001.svKey1 = mRs2.Fields("TDW_Main.ソフトNo").Value
                                modS001.svKey2 = mRs2.Fields("TDW_Main.サンプルNo").Value
                            Next
                        End If
                        ' The keys are set back to the new record whether or not a match was
                        ' found, so later actions such as the F4 image view target that record.
                        modS001.svKey1 = savSOFTNO
                        modS001.svKey2 = savSAMPLENO
                        ' The graph refresh runs after the keys are restored and does not depend
                        ' on whether getMeisaiW succeeded.
                        If getGraphW(RsG1, RsG2, RsG3) = 0 Then
                            dspGraphW(RsG1, RsG2, RsG3)
                        End If
                    ' Same sequence for cmdsw1 1, using mRs4/mRs5, svKey3/svKey4 and lngBcount.
                    Case 1
                        insDataB()
                        If mRs4.State <> 0 Then mRs4.Close()
                        If mRs5.State <> 0 Then mRs5.Close()
                        Dim savSOFTNO As Long = modS001.SOFTNO
                        Dim savSAMPLENO As Long = modS001.lngReccntB
                        If getMeisaiB() = 0 Then
                            Dim i As Long
                            For i = 1 To lngBcount
                                If savSOFTNO = modS001.svKey3 And savSAMPLENO = modS001.svKey4 Then
                                    dspMeisaiB(False)
                                    Exit For
                                End If
                                mRs4.MoveNext()
                                mRs5.MoveNext()
                                modS001.svKey3 = mRs4.Fields("TDB_Main.ソフトNo").Value
                                modS001.svKey4 = mRs4.Fields("TDB_Main.サンプルNo").Value
                            Next
                        End If
                        modS001.svKey3 = savSOFTNO
                        modS001.svKey4 = savSAMPLENO
                        If getGraphB(RsG1, RsG2, RsG3) = 0 Then
                            dspGraphB(RsG1, RsG2, RsG3)
                        End If
                    ' For cmdsw1 2 the scan advances only mRsJ11, and the graph is built from two
                    ' recordsets instead of three.
                    Case 2
                        insDataJ()
                        If mRsJ11.State <> 0 Then mRsJ11.Close()
                        If mRsJ12.State <> 0 Then mRsJ12.Close()
                        Dim savSOFTNO As Long = modS001.SOFTNO
                        Dim savSAMPLENO As Long = modS001.lngReccntJ
                        If getMeisaiJ() = 0 Then
                            Dim i As Long
                            For i = 1 To lngJcount
                                If savSOFTNO = modS001.svKey5 And savSAMPLENO = modS001.svKey6 Then
                                    dspMeisaiJ(False)
                                    Exit For
                                End If
                                mRsJ11.MoveNext()
                                modS001.svKey5 = mRsJ11.Fields("TDJ_Main.ソフトNo").Value
                                modS001.svKey6 = mRsJ11.Fields("TDJ_Main.サンプルNo").Value
                            Next
                        End If
                        modS001.svKey5 = savSOFTNO
                        modS001.svKey6 = savSAMPLENO
                        If 0 = modS001.getGraphJ(RsG1, RsG2) Then
                            dspGraphJ(RsG1, RsG2)
                        End If
                    ' cmdsw1 3 repositions the detail view only; there is no graph step.
                    Case 3
                        insDataO()
                        If mRs204.State <> 0 Then mRs204.Close()
                        Dim savSOFTNO As Long = modS001.SOFTNO
                        Dim savSAMPLENO As Long = modS001.lngReccntO
                        If getMeisaiO() = 0 Then
                            Dim i As Long
                            For i = 1 To lngOcount
                                If savSOFTNO = modS001.svKey7 And savSAMPLENO = modS001.svKey8 Then
                                    dspMeisaiO()
                                    Exit For
                                End If
                                mRs204.MoveNext()
                                modS001.svKey7 = mRs204.Fields("TDO_Main.ソフトNo").Value
                                modS001.svKey8 = mRs204.Fields("TDO_Main.サンプルNo").Value
                            Next
                        End If
                        modS001.svKey7 = savSOFTNO
                        modS001.svKey8 = savSAMPLENO
                End Select

            ' The discharge dialog is chosen with the same mode test as F2, so discharge follows
            ' the same flow as start. Each dialog is shown modally, then closed and disposed.
            Case "SSRibbon1_2"
                If Module_USBKey.mUsbMode = Module_USBKey.USB_MODE.KANTEI_UNIT And modS001.Unit_KokuryuOrKomeKantei = 0 _
                    Or Module_USBKey.mUsbMode = Module_USBKey.USB_MODE.NORMAL Or modS001.cmdsw1 >= 2 Then
                    Dim fDischarge As New Form_Discharge
                    fDischarge.ShowDialog(Me)
                    fDischarge.Close()
                    fDischarge.Dispose()
                Else
                    Dim fDischarge As New Form_DischargeKomeKantei
                    fDischarge.ShowDialog(Me)
                    fDischarge.Close()
                    fDischarge.Dispose()
                End If

            Case "SSRibbon1_3"
                ' Form_Gazou is the My.Forms default instance. For cmdsw1 0 to 2 it receives the
                ' current record's keys, three per-item grain counts from dic分類, and nRiceMode (1
                ' for cmdsw1 0, 0 for 1, and 2 for 2).
                Dim gf As Form_Gazou = My.Forms.Form_Gazou
                Select Case cmdsw1
                    Case 0
                        gf.nSoftNo = modS001.svKey1
                        gf.nSampleNo = modS001.svKey2
                        gf.nTubu1 = dic分類("個別1_測定粒数")
                        gf.nTubu2 = dic分類("個別2_測定粒数")
                        gf.nTubu3 = dic分類("個別3_測定粒数")
                        gf.nRiceMode = 1

                    Case 1
                        gf.nSoftNo = modS001.svKey3
                        gf.nSampleNo = modS001.svKey4
                        gf.nTubu1 = dic分類("個別1_測定粒数")
                        gf.nTubu2 = dic分類("個別2_測定粒数")
                        gf.nTubu3 = dic分類("個別3_測定粒数")
                        gf.nRiceMode = 0

                    Case 2
                        gf.nSoftNo = modS001.svKey5
                        gf.nSampleNo = modS001.svKey6
                        gf.nTubu1 = dic分類("個別1_測定粒数")
                        gf.nTubu2 = dic分類("個別2_測定粒数")
                        gf.nTubu3 = dic分類("個別3_測定粒数")
                        gf.nRiceMode = 2
                    Case 3
                        ' cmdsw1 3 has no image view. It refreshes the master list and returns
                        ' early, repeating the cursor reset and collection done at the end of the
                        ' method.
                        dspMaster()
                        Me.Cursor = Cursors.Default
                        GC.Collect()
                        Exit Sub
                End Select

                ' And does not short-circuit and evaluates left to right, so fnc_GazouChk always
                ' runs and bGazou is read after it. The viewer opens only when both are True.
                If gf.fnc_GazouChk() = True And gf.bGazou = True Then
                    gf.ShowDialog(Me)
                    gf.Close()
                    gf.Dispose()
                    GC.Collect()
                End If
                ' Only the local reference is cleared; the default instance itself was closed and
                ' disposed inside the If.
                gf = Nothing

        End Select

        ' Every path that reaches this point refreshes the master list, after the save, discharge
        ' or image action.
        dspMaster()

        Me.Cursor = Cursors.Default
        GC.Collect()


    End Sub

    ''' <summary>
    ''' intFlg is 0 while the form is being set up and is set to 1 only after all views and the
    ''' master list are loaded.
    ''' </summary>
    Private Sub frmS001_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Me.Icon = New System.Drawing.Icon(GetIcon())
        Me.Text = GetFrmtitle()
        intFlg = 0
        Me.Cursor = Cursors.WaitCursor

        fnc_ClerLoadData()

        ' getSyokiti must return 0 for dspSyokiti to run. A nonzero result leaves the
        ' initial-setting controls unfilled, but loading continues.
        If getSyokiti() = 0 Then
            dspSyokiti()
        End If

        ' When a key unit is present with a nonzero unit value, measurement mode is forced to
        ' option 2, all three options are disabled and the settings tab is retitled.
        If Module_USBKey.mUsbMode = Module_USBKey.USB_MODE.KANTEI_UNIT And modS001.Unit_KokuryuOrKomeKantei > 0 Then
            Me.SSActiveTabPanel3_0.Text = "米鑑定ユニット設定"
            optSmode_2.Checked = True
            optSmode_2.Enabled = False
            optSmode_0.Enabled = False
            optSmode_1.Enabled = False
        End If

        ' cmdsw1 picks the category view: 0 shows the Seimai tabs, 1 Genmai, 2 Jyouzou and 3
        ' Sonohoka. Each case sets the visibility of all four tab sets and of the category
        ' pictures.
        Select Case cmdsw1
            Case 0
                ' Not binds tighter than And, so this means key unit mode with a nonzero unit
                ' value. Start and discharge then use the kome-kantei images for every state, with
                ' a distinct image only for the pressed state.
                If Module_USBKey.mUsbMode = Module_USBKey.USB_MODE.KANTEI_UNIT And Not modS001.Unit_KokuryuOrKomeKantei = 0 Then
                    With SSRibbon1_1
                        .ActiveImage = My.Resources.btnKomeKanteiSokuteiNormal
                        .DefaultImage = My.Resources.btnKomeKanteiSokuteiNormal
                        .DisableImage = My.Resources.btnKomeKanteiSokuteiNormal
                        .HoverImage = My.Resources.btnKomeKanteiSokuteiNormal
                        .Image = My.Resources.btnKomeKanteiSokuteiNormal
                        .NormalImage = My.Resources.btnKomeKanteiSokuteiNormal
                        .PressedImage = My.Resources.btnKomeKanteiSokuteiPress
                    End With
                    With SSRibbon1_2
                        .ActiveImage = My.Resources.btnKomeKanteiDischarge
                        .DefaultImage = My.Resources.btnKomeKanteiDischarge
                        .DisableImage = My.Resources.btnKomeKanteiDischarge
                        .HoverImage = My.Resources.btnKomeKanteiDischarge
                        .Image = My.Resources.btnKomeKanteiDischarge
                        .NormalImage = My.Resources.btnKomeKanteiDischarge
                        .PressedImage = My.Resources.btnKomeKanteiDischargePress
                    End With
                End If

                optSeiryu.Visible = True
                optZenryu.Visible = True
                '測定表示
                SSActiveTabs2_Seimai.Visible = True
                SSActiveTabs2_Genmai.Visible = False
                SSActiveTabs2_Jyouzou.Visible = False
                SSActiveTabs2_Sonohoka.Visible = False

                ' In normal mode the kome-kantei panel and tab page 4 are hidden. Otherwise the
                ' kome-kantei panel is shown and page 4 follows KomeKanteiHyouji_Suibun.
                If Module_USBKey.mUsbMode = Module_USBKey.USB_MODE.NORMAL Then
                    SSActiveTabPanel_SeimaiChu.Visible = True
                    SSActiveTabPanel_SeimaiShou.Visible = True
                    SSActiveTabPanel_SeimaiKomeKantei.Visible = False
                    SSActiveTabs3.TabPages(4).Visible = False ''☆2/18追加
                Else
                    SSActiveTabPanel_SeimaiChu.Visible = True
                    SSActiveTabPanel_SeimaiShou.Visible = True
                    SSActiveTabPanel_SeimaiKomeKantei.Visible = True
                    SSActiveTabs3.TabPages(4).Visible = modS001.KomeKanteiHyouji_Suibun  ''☆2/18追加
                    If modS001.Unit_KokuryuOrKomeKantei > 0 Then
                        Panel_Komekantei_MeasSetting.Visible = True
                        ' The combo index is the unit value minus one, so unit 1 selects the first
                        ' entry and unit 2 the second.
                        ComboBox_KomeKanteiMeasMode.SelectedIndex = modS001.Unit_KokuryuOrKomeKantei - 1
                    End If
                    ' With no kome-kantei unit value (0), the second tab of the Seimai set is
                    ' selected.
                    If modS001.Unit_KokuryuOrKomeKantei = 0 Then
                        Me.SSActiveTabs2_Seimai.SelectedIndex = 1
                    End If
                End If

                ' The graph is loaded only when the detail load returned 0.
                If getMeisaiW() = 0 Then
                    dspMeisaiW(False)
                    If getGraphW(RsG1, RsG2, RsG3) = 0 Then
                        dspGraphW(RsG1, RsG2, RsG3)
                    End If
                End If

                picGenmai.Visible = False
                picSeimai.Visible = True
                picJyozoGenmai.Visible = False
                Image_GenmaiS.Visible = False
                Image_SeimaiS.Visible = True
                Image_JyouzouS.Visible = False
                Image_SonohokaS.Visible = False

                btnQRCode.Visible = modS001.QRCode_Show
                btnKobetsuDataSave.Visible = modS001.SingleCSVOutputBtn_Visible

            ' Mirrors case 0 for Genmai, with the GenmaiKanteiUnit and BunpuSuibun panels in place
            ' of the Seimai ones, and also sets the 農検モード label.
            Case 1
                If Module_USBKey.mUsbMode = Module_USBKey.USB_MODE.KANTEI_UNIT And Not modS001.Unit_KokuryuOrKomeKantei = 0 Then
                    With SSRibbon1_1
                        .ActiveImage = My.Resources.btnKomeKanteiSokuteiNormal
                        .DefaultImage = My.Resources.btnKomeKanteiSokuteiNormal
                        .DisableImage = My.Resources.btnKomeKanteiSokuteiNormal
                        .HoverImage = My.Resources.btnKomeKanteiSokuteiNormal
                        .Image = My.Resources.btnKomeKanteiSokuteiNormal
                        .NormalImage = My.Resources.btnKomeKanteiSokuteiNormal
                        .PressedImage = My.Resources.btnKomeKanteiSokuteiPress
                    End With
                    With SSRibbon1_2
                        .ActiveImage = My.Resources.btnKomeKanteiDischarge
                        .DefaultImage = My.Resources.btnKomeKanteiDischarge
                        .DisableImage = My.Resources.btnKomeKanteiDischarge
                        .HoverImage = My.Resources.btnKomeKanteiDischarge
                        .Image = My.Resources.btnKomeKanteiDischarge
                        .NormalImage = My.Resources.btnKomeKanteiDischarge
                        .PressedImage = My.Resources.btnKomeKanteiDischargePress
                    End With
                End If

                optSeiryu.Visible = True
                optZenryu.Visible = True
                SSActiveTabs2_Seimai.Visible = False
                SSActiveTabs2_Genmai.Visible = True
                SSActiveTabs2_Jyouzou.Visible = False
                SSActiveTabs2_Sonohoka.Visible = False

                If Module_USBKey.mUsbMode = Module_USBKey.USB_MODE.NORMAL Then
                    SSActiveTabPanel_GenmaiKanteiUnit.Visible = False
                    SSActiveTabPanel_BunpuSuibun.Visible = False
                    SSActiveTabs3.TabPages(4).Visible = False   ''☆2/18追加
                Else
                    SSActiveTabPanel_GenmaiKanteiUnit.Visible = True
                    SSActiveTabPanel_BunpuSuibun.Visible = True
                    SSActiveTabs3.TabPages(4).Visible = modS001.KomeKanteiHyouji_Suibun  ''☆2/18追加
                    If modS001.Unit_KokuryuOrKomeKantei > 0 Then
                        Panel_Komekantei_MeasSetting.Visible = True
                        ComboBox_KomeKanteiMeasMode.SelectedIndex = modS001.Unit_KokuryuOrKomeKantei - 1
                    End If
                    If modS001.Unit_KokuryuOrKomeKantei = 0 Then
                        Me.SSActiveTabs2_Genmai.SelectedIndex = 1
                    End If
                End If

                If getMeisaiB() = 0 Then
                    dspMeisaiB(False)
                    If getGraphB(RsG1, RsG2, RsG3) = 0 Then
                        dspGraphB(RsG1, RsG2, RsG3)
                    End If
                End If
                picGenmai.Visible = True
                picSeimai.Visible = False
                picJyozoGenmai.Visible = False
                Image_GenmaiS.Visible = True
                Image_SeimaiS.Visible = False
                Image_JyouzouS.Visible = False
                Image_SonohokaS.Visible = False
                lb玄米農検.Text = "農検モード"
                btnQRCode.Visible = modS001.QRCode_Show
                btnKobetsuDataSave.Visible = modS001.SingleCSVOutputBtn_Visible

            ' Jyouzou never swaps button images or shows kome-kantei panels, and always hides tab
            ' page 4 and the QR and single-CSV buttons.
            Case 2
                'JYOUZOU
                optSeiryu.Visible = True
                optZenryu.Visible = True
                SSActiveTabs2_Seimai.Visible = False
                SSActiveTabs2_Genmai.Visible = False
                SSActiveTabs2_Jyouzou.Visible = True
                SSActiveTabs2_Sonohoka.Visible = False
                SSActiveTabs3.TabPages(4).Visible = False   ''☆2/18追加
                If getMeisaiJ() = 0 Then
                    dspMeisaiJ(False)
                    If 0 = getGraphJ(RsG1, RsG2) Then
                        dspGraphJ(RsG1, RsG2)
                    End If
                End If

                picGenmai.Visible = False
                picSeimai.Visible = False
                picJyozoGenmai.Visible = True
                Image_GenmaiS.Visible = False
                Image_SeimaiS.Visible = False
                Image_JyouzouS.Visible = True
                Image_SonohokaS.Visible = False
                btnQRCode.Visible = False
                btnKobetsuDataSave.Visible = False
            ' Sonohoka hides the whole SSActiveTabs3 set, the settings tab panel, and the start,
            ' discharge and end buttons. Only the detail view is loaded, with no graph.
            Case 3
                optSeiryu.Visible = False
                optZenryu.Visible = False
                SSActiveTabs2_Seimai.Visible = False
                SSActiveTabs2_Genmai.Visible = False
                SSActiveTabs2_Jyouzou.Visible = False
                SSActiveTabs2_Sonohoka.Visible = True
                SSActiveTabs3.Visible = False

                SSRibbon1_1.Visible = False '開始
                SSRibbon1_2.Visible = False '排出
                SSRibbon1_3.Visible = False '終了 

                If getMeisaiO() = 0 Then
                    dspMeisaiO()
                End If

                picGenmai.Visible = False
                picSeimai.Visible = False
                picJyozoGenmai.Visible = False
                Image_GenmaiS.Visible = False
                Image_SeimaiS.Visible = False
                Image_JyouzouS.Visible = False
                Image_SonohokaS.Visible = True
                SSActiveTabPanel3_0.Visible = False

                btnQRCode.Visible = False
                btnKobetsuDataSave.Visible = False

        End Select

        ' The master list is loaded after the category view, for every cmdsw1.
        If getMaster() = 0 Then
            dspMaster()
        End If

        ' getQR項目 runs for every cmdsw1, including the modes where the QR button is hidden.
        getQR項目() ''★2.23

        ' intFlg is set to 1 before fnc_GTitleUpdate, so the title update runs with loading
        ' already marked complete.
        intFlg = 1

        fnc_GTitleUpdate()

        Me.Cursor = Cursors.Default

        ' A collection is forced after loading, as at the end of the KeyDown action paths.
        GC.Collect()

    End Sub

#End Region

End Class
