' Drives the keyboard shortcuts and the first load of a measurement screen whose layout and data
' depend on cmdsw1 (values 0 to 3). On load it clears working data, reads the screen defaults,
' shows the tab, picture and image set for the current mode, and loads detail rows and graphs,
' then the master data. KeyDown maps function keys to ribbon buttons or to opening and cancelling
' the measurement windows. For a ribbon button it runs the input checks in order, then does one of
' three things: saves a record and moves the detail recordset to it, opens a discharge dialog, or
' opens the image form. The svKey1 to svKey8 pairs are shared state, one soft/sample number pair
' per mode, read later by F4.
Imports ADODB
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType


Partial Public Class frmS001
    Inherits System.Windows.Forms.Form

    Public WithEvents cmbKoumoku4_2_0 As GrapeCity.Win.Editors.GcTextBox
    Public WithEvents cmbKoumoku4_0 As GrapeCity.Win.Editors.GcComboBox
    Public WithEvents txtFreeDate_0 As GrapeCity.Win.Editors.GcDateTime
    Public WithEvents cmbHini As GrapeCity.Win.Editors.GcComboBox
    Public WithEvents cmbKoumoku1_0 As GrapeCity.Win.Editors.GcComboBox
    Public WithEvents cmbHinsyu_0 As GrapeCity.Win.Editors.GcComboBox
    Public WithEvents cmbKoumoku2_0 As GrapeCity.Win.Editors.GcComboBox
    Public WithEvents cmbKoumoku3_0 As GrapeCity.Win.Editors.GcComboBox
    Public WithEvents txtUketukedate As GrapeCity.Win.Editors.GcDateTime
    Public WithEvents txtFSyousuu1_0 As GrapeCity.Win.Editors.GcNumber
    Public WithEvents txtFSyousuu2_0 As GrapeCity.Win.Editors.GcNumber
    Public WithEvents cmbHeikin As GrapeCity.Win.Editors.GcComboBox

    Dim blnKokuryuSokutei As Boolean = False '// 検査割当があるか？
    Dim blnSyokumiSokutei As Boolean = False
    Dim flgSeimaiWet As Boolean = False


    ''' <summary>
    ''' Read only in the F4 path, where the three "個別n_測定粒数" entries are converted with CInt into
    ''' the grain counts passed to Form_Gazou, so each entry must hold a numeric value.
    ''' </summary>
    Public dic分類 As New Class_Dictionary

#Region " Windows フォーム デザイナーは、このクラスの変更を利用します。 "

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナーで必要です。
        InitializeComponent()

        '初期化処理をInitializeComponent()変更した為に作成 2012/02/01
        Me.cmbHeikin.Items.Clear()
        Me.cmbHeikin.Items.Add(New GrapeCity.Win.Editors.ListItem("平均３回"))
        Me.cmbHeikin.Items.Add(New GrapeCity.Win.Editors.ListItem("平均２回"))
        Me.cmbHeikin.Items.Add(New GrapeCity.Win.Editors.ListItem("平均なし"))

    End Sub

#End Region

    ''' <summary>
    ''' F2 and F5 toggle a measurement window, and F6 runs SyokumiHaishutu directly; each of these
    ''' returns at once. F3, F4 and F11 pick a ribbon button and fall through to the shared checks
    ''' below, and every other key returns, so targetbutton is never Nothing after the Select.
    ''' </summary>
    Private Sub frmS001_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

        Dim targetbutton As GrapeCity.Win.Buttons.GcShapeButton = Nothing

        Select Case e.KeyCode
            Case Keys.F2
                '//2014/11/05---------------------------------------------
                If flgKokuryuOpen = False Then
                    If SSRibbon1_1.Enabled Then KokuryuStart()
                Else
                    If Not mFormSokutei Is Nothing Then mFormSokutei.KokuryuSokutei_Cancel()
                End If
                Exit Sub
            ' F3 and F4 act only while their button is enabled, but F11 picks SSRibbon1_0 with no
            ' Enabled check.
            Case Keys.F3
                If SSRibbon1_2.Enabled Then
                    targetbutton = SSRibbon1_2
                Else
                    Exit Sub
                End If
            Case Keys.F4
                If SSRibbon1_3.Enabled Then
                    targetbutton = SSRibbon1_3
                    ' Only F4 marks the key as handled; F3 and F11 leave it for other handlers.
                    e.Handled = True
                Else
                    Exit Sub
                End If
            Case Keys.F5
                '//2014/11/05-----------------------------------------------------------
                If flgSyokumiOpen = False Then
                    If Ssokuteibutton.Enabled Then SyokumiStart()
                Else
                    If Not mFormSyokumi Is Nothing Then mFormSyokumi.SyokumiSokutei_Cancel()
                End If
                Exit Sub
            Case Keys.F6
                If Shaishutubutton.Enabled Then SyokumiHaishutu()
                Exit Sub
            Case Keys.F11
                targetbutton = SSRibbon1_0
            Case Keys.F7
                Exit Sub
            Case Keys.F8
                Exit Sub
            Case Keys.F9
                Exit Sub
            Case Keys.F10
                Exit Sub
            Case Else
                Exit Sub
        End Select

        ' The USB key check runs before the cursor changes and before any validation, for every
        ' key that reaches this point.
        Module_USBKey.Check_USBKEY()

        Me.Cursor = Cursors.WaitCursor

        Dim cnt As Long
        Dim wkSoftNo As Long
        Dim wkSmpNo As Long
        Dim frmData As Form_Discharge

        ' The null-record check is skipped for SSRibbon1_0 (F11) and SSRibbon1_2 (F3), so of the
        ' keys reaching here only F4 needs an existing record.
        Select Case targetbutton.Name
            Case "SSRibbon1_0"
            Case "SSRibbon1_2"
            Case Else
                If CheckRecordNull() = True Then
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If
        End Select

        ' Any non-zero result from either input check restores the cursor and abandons the action.
        If chkNyuryoku1() <> 0 Then
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        If targetbutton.Name <> "" Then
            If chkNyuryoku2() <> 0 Then
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
        End If

        '//　DNA関連チェックここから
        Dim chk As Boolean
        ' chk starts False and is handed to the updData call below; a False return from the DNA
        ' check stops before any data changes.
        chk = False
        If chkDNANyuryokuChk(chk) = False Then
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        '//　DNA関連チェックここまで

        '   画面初期値の取得
        getSyokiti()

        '   諸設定項目のクリア
        txtKoumoku1_0.Text = ""
        txtKoumoku2_0.Text = ""
        txtKoumoku3_0.Text = ""
        txtKoumoku4_0.Text = ""

        Select Case targetbutton.Name
            Case "SSRibbon1_0"
                ' For F11 the record is first updated for the current mode and then inserted. Only
                ' updDataO is called without the second argument.
                Select Case cmdsw1
                    Case 0
                        updSyoki()
                        '//DNA
                        updDataW(chk, True)
                    Case 1
                        updSyoki()
                        '//DNA
                        updDataB(chk, True)
                    Case 2
                        updSyoki()
                        '//DNA
                        updDataJ(chk, True)
                    Case 3
                        updSyoki()
                        '//DNA
                        updDataO(chk)
                End Select
                Select Case cmdsw1
                    Case 0
                        insDataW()
                        ' The detail recordset is closed before getMeisaiW reopens it, so the walk
                        ' below starts from fresh rows.
                        If mRs2.State <> 0 Then mRs2.Close()

                        ' The new record's key is SOFTNO plus the mode's record count; it is kept
                        ' here because svKey1 and svKey2 are overwritten inside the loop.
                        wkSoftNo = SOFTNO
                        wkSmpNo = lngReccntW

                        If getMeisaiW() = 0 Then
                            ' Each pass compares the saved pair before moving, so the first pass
                            ' uses whatever svKey1/svKey2 held before and later passes use the row
                            ' just reached. For example, if the new key is (5,3) and rows
                            ' (5,1),(5,2),(5,3) follow, the match occurs once (5,3) is read, and
                            ' that row is shown. If there is no match within lngWcount passes,
                            ' nothing is displayed.
                            For cnt = 1 To lngWcount
                                If wkSoftNo = svKey1 And wkSmpNo = svKey2 Then
                                    dspMeisaiW(False)
                                    Exit For
                                End If
                                mRs2.MoveNext()

                                svKey1 = CInt(mRs2.Fields("TDW_Main.ソフトNo").Value)
                                svKey2 = CInt(mRs2.Fields("TDW_Main.サンプルNo").Value)
                            Next
                        End If

                        ' The pair is set to the new record whether or not the loop matched, so
                        ' the graph and a later F4 use it.
                        svKey1 = CInt(wkSoftNo)
                        svKey2 = CInt(wkSmpNo)

                        If getGraphW(RsG1, RsG2) = 0 Then
                            dspGraphW(RsG1, RsG2)
                        End If

                    ' Same insert, close, walk and reset sequence as mode 0, using mRs4 and
                    ' svKey3/svKey4.
                    Case 1
                        insDataB()
                        If mRs4.State <> 0 Then mRs4.Close()

                        wkSoftNo = SOFTNO
                        wkSmpNo = lngReccntB

                        If getMeisaiB() = 0 Then
                            For cnt = 1 To lngBcount
                                If wkSoftNo = svKey3 And wkSmpNo = svKey4 Then
                                    dspMeisaiB(False)
                                    Exit For
                                End If
                                mRs4.MoveNext()

                                svKey3 = CInt(mRs4.Fields("TDB_Main.ソフトNo").Value)
                                svKey4 = CInt(mRs4.Fields("TDB_Main.サンプルNo").Value)
                            Next
                        End If

                        svKey3 = CInt(wkSoftNo)
                        svKey4 = CInt(wkSmpNo)

                        If getGraphB(RsG1, RsG2) = 0 Then
                            dspGraphB(RsG1, RsG2)
                        End If

                    ' Same sequence, using mRs104 and svKey5/svKey6.
                    Case 2
                        insDataJ()
                        If mRs104.State <> 0 Then mRs104.Close()

                        wkSoftNo = SOFTNO
                        wkSmpNo = lngReccntJ

                        If getMeisaiJ() = 0 Then
                            For cnt = 1 To lngJcount
                                If wkSoftNo = svKey5 And wkSmpNo = svKey6 Then
                                    dspMeisaiJ(False)
                                    Exit For
                                End If
                                mRs104.MoveNext()

                                svKey5 = CInt(mRs104.Fields("TDJ_Main.ソフトNo").Value)
                                svKey6 = CInt(mRs104.Fields("TDJ_Main.サンプルNo").Value)
                            Next
                        End If

                        svKey5 = CInt(wkSoftNo)
                        svKey6 = CInt(wkSmpNo)

                        If getGraphJ(RsG1, RsG2) = 0 Then
                            dspGraphJ(RsG1, RsG2)
                        End If

                    ' Same sequence, using mRs204 and svKey7/svKey8, but with no graph step, and
                    ' dspMeisaiO takes no argument.
                    Case 3
                        insDataO()
                        If mRs204.State <> 0 Then mRs204.Close()

                        wkSoftNo = SOFTNO
                        wkSmpNo = lngReccntO

                        If getMeisaiO() = 0 Then
                            For cnt = 1 To lngOcount
                                If wkSoftNo = svKey7 And wkSmpNo = svKey8 Then
                                    dspMeisaiO()
                                    Exit For
                                End If
                                mRs204.MoveNext()

                                svKey7 = CInt(mRs204.Fields("TDO_Main.ソフトNo").Value)
                                svKey8 = CInt(mRs204.Fields("TDO_Main.サンプルNo").Value)
                            Next

                        End If

                        svKey7 = CInt(wkSoftNo)
                        svKey8 = CInt(wkSmpNo)

                End Select

            Case "SSRibbon1_2"
                ' The dialog is modal, so Close and Dispose run only after the user dismisses it.
                frmData = New Form_Discharge
                frmData.ShowDialog(Me)
                frmData.Close()
                frmData.Dispose()
            Case "SSRibbon1_3"
                ' Form_Gazou is used through its default instance. Its properties are set from the
                ' current mode's key pair before it is checked and shown.
                With Form_Gazou
                    Select Case cmdsw1
                        Case 0
                            .nSoftNo = svKey1
                            .nSampleNo = svKey2
                            .nTubu1 = CInt(dic分類.Item("個別1_測定粒数"))
                            .nTubu2 = CInt(dic分類.Item("個別2_測定粒数"))
                            .nTubu3 = CInt(dic分類.Item("個別3_測定粒数"))
                            ' nRiceMode is 1 only in mode 0; modes 1 and 2 pass 0.
                            .nRiceMode = 1
                        Case 1
                            .nSoftNo = svKey3
                            .nSampleNo = svKey4
                            .nTubu1 = CInt(dic分類.Item("個別1_測定粒数"))
                            .nTubu2 = CInt(dic分類.Item("個別2_測定粒数"))
                            .nTubu3 = CInt(dic分類.Item("個別3_測定粒数"))
                            .nRiceMode = 0
                        Case 2
                            .nSoftNo = svKey5
                            .nSampleNo = svKey6
                            .nTubu1 = CInt(dic分類.Item("個別1_測定粒数"))
                            .nTubu2 = CInt(dic分類.Item("個別2_測定粒数"))
                            .nTubu3 = CInt(dic分類.Item("個別3_測定粒数"))
                            .nRiceMode = 0
                        Case 3
                            ' Mode 3 never opens the image form; it only refreshes the master
                            ' display and returns.
                            dspMaster()
                            Me.Cursor = Cursors.Default
                            GC.Collect()
                            Exit Sub
                    End Select

                    ' And is not short-circuiting, so fnc_GazouChk always runs. The form is shown
                    ' only when its result and bGazou are both True.
                    If .fnc_GazouChk() = True And .bGazou = True Then
                        .ShowDialog(Me)
                        .Close()
                        .Dispose()
                        GC.Collect()
                    End If

                End With
        End Select

        ' Every path that gets this far, including F3 and a skipped image form, ends by refreshing
        ' the master display.
        dspMaster()
        Me.Cursor = Cursors.Default
        GC.Collect()

    End Sub

    Private Sub frmS001_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' intFlg stays 0 for the whole load and becomes 1 only after the master data and the
        ' guidance title have been handled.
        intFlg = 0

        Me.Cursor = Cursors.WaitCursor

        '各種変数、Wk無い項目の初期化
        Call fnc_ClerLoadData()

        '   画面初期値の取得・設定。画面上のデフォルト値からWkSyokitiに読込む
        If getSyokiti() = 0 Then dspSyokiti() ' データ形式は保留　20070112

        '2010/05/22
        Select Case cmdsw1

            Case 0      '精米
                optSeiryu.Visible = True
                optZenryu.Visible = True
                SSActiveTabs2_Seimai.Visible = True
                SSActiveTabs2_Genmai.Visible = False
                SSActiveTabs2_Jyouzou.Visible = False
                SSActiveTabs2_Sonohoka.Visible = False
                ' The getMeisaiW result is ignored; the details and the graph are both shown only
                ' when getGraphW returns 0.
                getMeisaiW()
                If getGraphW(RsG1, RsG2) = 0 Then
                    dspMeisaiW(False)
                    dspGraphW(RsG1, RsG2)
                End If

                picGenmai.Visible = False
                picSeimai.Visible = True
                picJyozoGenmai.Visible = False

                Image_GenmaiS.Visible = False
                Image_SeimaiS.Visible = True
                Image_JyouzouS.Visible = False
                Image_SonohokaS.Visible = False


            Case 1 '玄米
                optSeiryu.Visible = True
                optZenryu.Visible = True
                SSActiveTabs2_Seimai.Visible = False
                SSActiveTabs2_Genmai.Visible = True
                SSActiveTabs2_Jyouzou.Visible = False
                SSActiveTabs2_Sonohoka.Visible = False
                getMeisaiB()
                ' Unlike mode 0, the details are shown regardless of either fetch result, and only
                ' the graph depends on getGraphB.
                dspMeisaiB(False)
                If getGraphB(RsG1, RsG2) = 0 Then dspGraphB(RsG1, RsG2)

                picGenmai.Visible = True
                picSeimai.Visible = False
                picJyozoGenmai.Visible = False

                Image_GenmaiS.Visible = True
                Image_SeimaiS.Visible = False
                Image_JyouzouS.Visible = False
                Image_SonohokaS.Visible = False

                '2008/07/01
                lb玄米農検.Text = "農検モード"



            Case 2
                optSeiryu.Visible = True
                optZenryu.Visible = True
                SSActiveTabs2_Seimai.Visible = False
                SSActiveTabs2_Genmai.Visible = False
                SSActiveTabs2_Jyouzou.Visible = True
                SSActiveTabs2_Sonohoka.Visible = False
                getMeisaiJ()
                ' Both statements after the colon belong to the single-line If, so the details and
                ' the graph are shown only when getGraphJ returns 0.
                If getGraphJ(RsG1, RsG2) = 0 Then dspMeisaiJ(False) : dspGraphJ(RsG1, RsG2)

                picGenmai.Visible = False
                picSeimai.Visible = False
                picJyozoGenmai.Visible = True

                Image_GenmaiS.Visible = False
                Image_SeimaiS.Visible = False
                Image_JyouzouS.Visible = True
                Image_SonohokaS.Visible = False

            Case 3 '非醸造（その他）
                optSeiryu.Visible = False
                optZenryu.Visible = False
                SSActiveTabs2_Seimai.Visible = False
                SSActiveTabs2_Genmai.Visible = False
                SSActiveTabs2_Jyouzou.Visible = False
                SSActiveTabs2_Sonohoka.Visible = True
                ' Mode 3 also hides SSActiveTabs3, SSRibbon1_1 to SSRibbon1_3 and
                ' SSActiveTabPanel3_0, which the other modes leave as they are.
                SSActiveTabs3.Visible = False
                SSRibbon1_1.Visible = False
                SSRibbon1_2.Visible = False
                SSRibbon1_3.Visible = False

                ' The details are shown only when getMeisaiO returns 0, and there is no graph for
                ' this mode.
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

        End Select

        ' Master data is displayed after the mode-specific setup, and only when getMaster returns
        ' 0.
        If getMaster() = 0 Then dspMaster()

        intFlg = 1
        ' ガイダンスタイトル更新ファンクション 2018.02.13
        fnc_GTitleUpdate()


        Me.Cursor = Cursors.Default

        GC.Collect()

    End Sub

End Class
