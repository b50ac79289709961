' Event handlers and the measurement workflow for a form whose behaviour branches on the mode in
' cmdsw1 (0 to 3), with each mode having its own recordset, saved key pair and get/dsp routine.
' KokuryuStart and SyokumiStart share one sequence: disable controls, set a busy flag, validate,
' write data, then open a modeless measurement window. UnLock_Kokuryu_Proc and UnLock_Syokumi_Proc
' are the matching completion routines. Each one re-reads the mode's detail rows, moves back to
' the record that was showing, clears its flag and asks fncLockUnlock to re-enable controls.
' fncLockUnlock refuses to re-enable while either busy flag is still set, so the controls come
' back only after both kinds of measurement have ended.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Partial Public Class frmS001
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Pads the receipt number to 12 characters by putting twelve zeros in front of the trimmed
    ''' text and keeping the rightmost 12. For example, "345" becomes "000000000345". Input longer
    ''' than 12 characters keeps only its last 12.
    ''' </summary>
    Private Sub txtUketukecd_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUketukecd.Validated

        '****************************************
        '** txtUketukecd_Validated
        '**  処理概要：サンプルNoの0パディング
        '**　引数：なし
        '**　戻り値：なし
        '****************************************

        '変数宣言
        Dim ReceiptNo As String

        ReceiptNo = New String(Chr(48), 12) '0

        ' A blank field is left as it is, so it does not turn into twelve zeros.
        If Trim(txtUketukecd.Text) = "" Then
            Exit Sub
        End If

        '厳密でないzero padding
        ReceiptNo = VB.Right(ReceiptNo & Trim(txtUketukecd.Text), 12)

        '再代入
        txtUketukecd.Text = ReceiptNo

    End Sub

    ''' <summary>
    ''' Both radio buttons share this handler. It updates the distribution titles first, then
    ''' re-fetches the graph data for the current mode. The graph is redrawn only when the get
    ''' routine returns 0. Mode 3 redraws nothing.
    ''' </summary>
    Private Sub optSeiryu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optSeiryu.Click, optZenryu.Click

        Dim rdo As GrapeCity.Win.Buttons.GcRadioButton = sender

        Call fnc_GTitleUpdate()

        Select Case cmdsw1
            Case 0
                If getGraphW(RsG1, RsG2) = 0 Then
                    dspGraphW(RsG1, RsG2)
                End If
            Case 1
                If getGraphB(RsG1, RsG2) = 0 Then
                    dspGraphB(RsG1, RsG2)
                End If
            Case 2
                If getGraphJ(RsG1, RsG2) = 0 Then
                    dspGraphJ(RsG1, RsG2)
                End If
            Case 3
                'do nothing
        End Select
    End Sub

    ''' <summary>
    ''' Copies the selected menu entry's name and code into the combo, the code text box and
    ''' strJiyuucode24. A SelectedIndex of -1, or one past UBound(MenuData6), skips the copy.
    ''' </summary>
    Private Sub cmbKoumoku4_0_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKoumoku4_0.SelectedIndexChanged

        Dim i As Integer
        Dim w_Str As String

        i = cmbKoumoku4_0.SelectedIndex

        If i <= UBound(MenuData6) And i >= 0 Then
            cmbKoumoku4_0.Text = MenuData6(i).strMeisyou

            'コード出力
            txtKoumoku4_0.Text = MenuData6(i).lngCode
            strJiyuucode24 = MenuData6(i).lngCode
        End If

        'コンボボックスの文字が10文字を超えていたの場合隠しコンボボックスに残りを転記
        w_Str = cmbKoumoku4_0.Text
        ' The length split runs whether or not an entry was copied. For example, a 13-character
        ' name leaves characters 1 to 10 here and 11 to 13 in cmbKoumoku4_2_0. The overflow combo
        ' is shown only when blnhkoumoku4 is set, but it is always hidden and cleared when the
        ' text fits.
        If cmbKoumoku4_0.Text.Length > 10 Then
            cmbKoumoku4_0.Text = VB.Mid(w_Str, 1, 10)
            cmbKoumoku4_2_0.Text = VB.Mid(w_Str, 11)
            If blnhkoumoku4 Then
                cmbKoumoku4_2_0.Visible = True
            End If
        Else
            cmbKoumoku4_2_0.Text = ""
            cmbKoumoku4_2_0.Visible = False
        End If

    End Sub

    Private Sub SSActiveTabs3_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SSActiveTabs3.SelectedIndexChanged
        Dim tab As GrapeCity.Win.Containers.GcTabControl = sender
        Dim b_Visible As Boolean

        ' b_Visible is always True, so every tab change leaves both radio buttons visible
        ' whichever tab is selected.
        b_Visible = True

        optSeiryu.Visible = b_Visible
        optZenryu.Visible = b_Visible

    End Sub

    ''' <summary>
    ''' Builds the shared prefix for the four distribution labels from the checked radio button and
    ''' the mode. optSeiryu gives "完全粒" in mode 0 and "整粒" in modes 1 to 3. optZenryu gives "全粒".
    ''' Any other combination leaves the prefix empty, so the labels then start with a space.
    ''' </summary>
    Private Sub fnc_GTitleUpdate()

        Dim strCapTitle As String
        Const DISPSET = True

        strCapTitle = ""
        ' Comparing with the constant True is just a test that the button is checked. optSeiryu is
        ' tested first, so it wins if both report checked.
        If DISPSET = optSeiryu.Checked Then
            Select Case cmdsw1
                Case 0
                    strCapTitle = "完全粒"
                Case 1, 2, 3
                    strCapTitle = "整粒"
                Case Else
            End Select
        ElseIf DISPSET = optZenryu.Checked Then
            strCapTitle = "全粒"
        End If

        lblNagasabunpu.Text = strCapTitle & " 長さ分布"
        lblHababunpu.Text = strCapTitle & " 幅分布"
        lblAtumibunpu.Text = strCapTitle & " 厚み分布"
        lblHakudobunpu.Text = strCapTitle & " 白度分布"


    End Sub

    ''' <summary>
    ''' Works as a one-shot action rather than a persistent option: after the work it switches the
    ''' selection back to optSokutei1. Nothing is opened until the LAN check succeeds.
    ''' </summary>
    Private Sub optSokutei2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optSokutei2.Click

        '------------------------------------------------------------------

        If Not Class_LAN.Communication_CheckExistLAN() Then
            setMessage(2, "穀粒判別器との接続が確認できません。")
            Exit Sub
        End If

        '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++

        '一括測定画面
        Select Case cmdsw1
            Case 0  '一括測定
                ' The Form_Ikkatu argument is not cmdsw1 itself. Mode 0 passes 2, mode 1 passes 1
                ' and mode 2 passes 3, the same mapping KokuryuStart uses for Form_Sokutei.
                ' ShowDialog blocks until that dialog closes, so the reload below sees whatever it
                ' wrote.
                mFormIkkatu = New Form_Ikkatu(2)
                mFormIkkatu.ShowDialog(Me)
                GC.Collect()
                ' A State of 0 means the ADO recordset is already closed. It is closed only when
                ' open, so that getMeisaiW can open it again.
                If mRs2.State <> 0 Then
                    mRs2.Close()
                End If
                If getMeisaiW() = 0 Then
                    dspMeisaiW(False)
                End If
                If getGraphW(RsG1, RsG2) = 0 Then
                    dspGraphW(RsG1, RsG2)
                End If
                mFormIkkatu = Nothing
            Case 1
                mFormIkkatu = New Form_Ikkatu(1)
                mFormIkkatu.ShowDialog(Me)
                GC.Collect()
                If mRs4.State <> 0 Then
                    mRs4.Close()
                End If
                If getMeisaiB() = 0 Then
                    dspMeisaiB(False)
                End If
                If getGraphB(RsG1, RsG2) = 0 Then
                    dspGraphB(RsG1, RsG2)
                End If
                mFormIkkatu = Nothing
            Case 2
                mFormIkkatu = New Form_Ikkatu(3)
                mFormIkkatu.ShowDialog(Me)
                GC.Collect()
                If mRs104.State <> 0 Then
                    mRs104.Close()
                End If
                If getMeisaiJ() = 0 Then
                    dspMeisaiJ(False)
                End If
                If getGraphJ(RsG1, RsG2) = 0 Then
                    dspGraphJ(RsG1, RsG2)
                End If
                mFormIkkatu = Nothing
            ' Mode 3 opens no dialog and only reloads its details.
            Case 3
                If mRs204.State <> 0 Then
                    mRs204.Close()
                End If
                If getMeisaiO() = 0 Then
                    dspMeisaiO()
                End If
        End Select

        ' Runs for every mode after the reload, so the master display is refreshed even when a get
        ' routine returned non-zero.
        dspMaster()
        optSokutei1.Checked = True

        '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++

    End Sub

    ''' <summary>
    ''' The button only delegates; SyokumiStart is Public, so the same sequence can also be started
    ''' without the button.
    ''' </summary>
    Private Sub Ssokuteibutton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Ssokuteibutton.Click

        Call SyokumiStart()

    End Sub

    ''' <summary>
    ''' Syokumiボタン処理
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SyokumiStart()

        ' Runs the checks and data writes in the same order as KokuryuStart, then hands a prepared
        ' Class_Syokumi to Form_SokuteiS. Form_SokuteiS is shown modeless, so this method returns
        ' while blnSyokumiSokutei stays True and the controls stay disabled. UnLock_Syokumi_Proc
        ' clears that state when the measurement finishes.
        Dim strCaption As String
        Dim objSyokumi As Class_Syokumi = New Class_Syokumi

        Try

            '二重起動抑止の制御
            fncLockUnlock(False, 2)

            ' The flag is set after the disabling call. Every early exit below clears it before
            ' calling fncLockUnlock(True, ...), because that call does nothing while either flag
            ' is set and the controls would otherwise stay locked.
            blnSyokumiSokutei = True

            'USB供給開始
            Call Module_USBKey.Check_USBKEY()

            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

            '計測毎 計測レコード作成中生成
            If CheckRecordNull() = True Then
                Me.Cursor = System.Windows.Forms.Cursors.Default
                ' Unlike KokuryuStart, no LAN check comes before this record check.
                setMessage(3, "レコードがありません。測定レコード作成を行ってください。")
                blnSyokumiSokutei = False
                fncLockUnlock(True, 1)
                Exit Sub
            End If

            '---入力チェック（１）
            If chkNyuryoku1() <> 0 Then
                Me.Cursor = System.Windows.Forms.Cursors.Default
                blnSyokumiSokutei = False
                fncLockUnlock(True, 1)
                Exit Sub
            End If

            '---入力チェック（２）
            If chkNyuryoku2() <> 0 Then
                Me.Cursor = System.Windows.Forms.Cursors.Default
                blnSyokumiSokutei = False
                fncLockUnlock(True, 1)
                Exit Sub
            End If

            '入力チェック処理
            Dim istrDNANyuryokuChk As Boolean = False
            ' Any failed check returns with the cursor, the flag and the controls restored. The
            ' Boolean passed in here is then handed to the updData call for the mode.
            If chkDNANyuryokuChk(istrDNANyuryokuChk) = False Then
                Me.Cursor = System.Windows.Forms.Cursors.Default
                blnSyokumiSokutei = False
                fncLockUnlock(True, 1)
                Exit Sub
            End If

            ' updSyoki runs before the mode-specific write. The second argument False here is
            ' where this path differs from KokuryuStart, which passes True. Mode 3's updDataO
            ' takes only the flag.
            Call updSyoki()

            Select Case cmdsw1
                Case 0
                    Call updDataW(istrDNANyuryokuChk, False)
                Case 1
                    Call updDataB(istrDNANyuryokuChk, False)
                Case 2
                    Call updDataJ(istrDNANyuryokuChk, False)
                Case 3
                    Call updDataO(istrDNANyuryokuChk)
            End Select

            '★★値を再取得表示する
            getSyokiti()

            '//手入力を再表示
            txtKoumoku1_0.Text = ""
            ' The manual entry fields are cleared after getSyokiti has re-read the stored values.
            txtKoumoku2_0.Text = ""
            txtKoumoku3_0.Text = ""
            txtKoumoku4_0.Text = ""

            objSyokumi.m_nSoftNo = SOFTNO
            ' CInt raises on an empty or non-numeric sample number. The Catch below then clears
            ' the flag, unlocks and shows the error message.
            objSyokumi.m_nSampleNo = CInt(txtSampleno.Text)

            ' txtS測定No is compared as text. Any value other than empty or "0" counts as an
            ' existing result, and declining the overwrite prompt aborts with the same clean-up as
            ' a failed check.
            If txtS測定No <> "" And txtS測定No <> "0" Then
                strCaption = "測定結果が存在します。" & vbCrLf & "上書きしますか？"
                If setMessage(2, strCaption) = False Then
                    Me.Cursor = System.Windows.Forms.Cursors.Default

                    '穀粒判別器 処理中状態を解除
                    blnSyokumiSokutei = False
                    fncLockUnlock(True, 1)
                    Exit Sub
                End If
            End If

            ' The object must be assigned before Show, because the measurement window reads the
            ' software and sample numbers from it.
            Form_SokuteiS.m_objSyokumi = objSyokumi

            '食味計測定画面
            Form_SokuteiS.Show(Me)

        Catch ex As Exception
            '*** 例外が発生した時の処理 ***

            Me.Cursor = System.Windows.Forms.Cursors.Default
            ' Any exception in the sequence, including the sample number conversion, restores the
            ' cursor, clears the flag and re-enables controls. The object is then not passed on.
            setErrMessage(1, ex.Message)

            '穀粒判別器 処理中状態を解除
            blnSyokumiSokutei = False
            fncLockUnlock(True, 1)
            Exit Sub
        End Try
    End Sub

    Private Sub Shaishutubutton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Shaishutubutton.Click
        Call SyokumiHaishutu()
    End Sub

    ''' <summary>
    ''' Uses its own Class_Syokumi instance and calls Discharge then Discharge_Stop in sequence. If
    ''' Discharge throws, the Catch shows the message and Discharge_Stop is not reached. This path
    ''' never touches the busy flags or the control lock.
    ''' </summary>
    Private Sub SyokumiHaishutu()

        Dim cSyokumi As Class_Syokumi
        Try
            cSyokumi = New Class_Syokumi
            setMessage(3, "粒食味計の排出を行います。")
            cSyokumi.Discharge()

            cSyokumi.Discharge_Stop()
            cSyokumi = Nothing
        Catch ex As Exception
            setErrMessage(1, ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' The completion routine for SyokumiStart. Unless m_bCancelS is set, it reloads the current
    ''' mode's detail rows and re-displays the record that was current before. In every case it then
    ''' clears blnSyokumiSokutei and asks for the controls back.
    ''' </summary>
    Public Sub UnLock_Syokumi_Proc()

        '*********************************************************************************
        '関 数 名 : UnLock_Syokumi_Proc()
        '機能説明  : 食味測定処理後の処理
        '*********************************************************************************

        Dim i As Integer
        Dim t_Key1 As Integer
        Dim t_Key2 As Integer

        If m_bCancelS = False Then

            Select Case cmdsw1
                Case 0
                    ' The recordset is closed here without the State check used in
                    ' optSokutei2_Click.
                    mRs2.Close()
                    t_Key1 = svKey1
                    t_Key2 = svKey2
                    ' Relocates the previously shown record. The saved pair is compared with
                    ' svKey1/svKey2, and each non-matching pass moves mRs2 one row and reloads the
                    ' pair from that row. For example, with a saved pair (3,12) and a current pair
                    ' (3,10), the first pass steps to a row holding (3,12) and the second pass
                    ' displays it. If no match appears within lngWcount passes, no detail is
                    ' displayed.
                    If getMeisaiW() = 0 Then
                        For i = 1 To lngWcount
                            If t_Key1 = svKey1 And t_Key2 = svKey2 Then
                                dspMeisaiW(False)
                                Exit For
                            End If
                            Call mRs2.MoveNext()
                            svKey1 = mRs2.Fields("TDW_Main.ソフトNo").Value
                            svKey2 = mRs2.Fields("TDW_Main.サンプルNo").Value
                        Next
                    End If
                    ' The saved keys are written back whether or not a match was found, so the
                    ' loop's row walk does not change which record the form considers current.
                    svKey1 = t_Key1
                    svKey2 = t_Key2
                Case 1
                    mRs4.Close()
                    t_Key1 = svKey3
                    t_Key2 = svKey4
                    If getMeisaiB() = 0 Then
                        For i = 1 To lngBcount
                            If t_Key1 = svKey3 And t_Key2 = svKey4 Then
                                dspMeisaiB(False)
                                Exit For
                            End If
                            Call mRs4.MoveNext()
                            svKey3 = mRs4.Fields("TDB_Main.ソフトNo").Value
                            svKey4 = mRs4.Fields("TDB_Main.サンプルNo").Value
                        Next
                    End If
                    svKey3 = t_Key1
                    svKey4 = t_Key2
                Case 2
                    mRs104.Close()
                    t_Key1 = svKey5
                    t_Key2 = svKey6
                    If getMeisaiJ() = 0 Then
                        For i = 1 To lngJcount
                            If t_Key1 = svKey5 And t_Key2 = svKey6 Then
                                dspMeisaiJ(False)
                                Exit For
                            End If
                            Call mRs104.MoveNext()
                            svKey5 = mRs104.Fields("TDJ_Main.ソフトNo").Value
                            svKey6 = mRs104.Fields("TDJ_Main.サンプルNo").Value
                        Next
                    End If
                    svKey5 = t_Key1
                    svKey6 = t_Key2
                Case 3
                    mRs204.Close()
                    t_Key1 = svKey7
                    t_Key2 = svKey8

                    If getMeisaiO() = 0 Then
                        For i = 1 To lngOcount
                            If t_Key1 = svKey7 And t_Key2 = svKey8 Then
                                dspMeisaiO()
                                Exit For
                            End If
                            Call mRs204.MoveNext()
                            svKey7 = mRs204.Fields("TDO_Main.ソフトNo").Value
                            svKey8 = mRs204.Fields("TDO_Main.サンプルNo").Value
                        Next
                    End If
                    svKey7 = t_Key1
                    svKey8 = t_Key2

            End Select
        Else
            ' A cancelled measurement only writes this console line and skips the reload. The flag
            ' and lock are still released below.
            System.Console.WriteLine("Here3")
        End If

        blnSyokumiSokutei = False
        ' If blnKokuryuSokutei is still True, fncLockUnlock returns early and the controls stay
        ' disabled until that measurement ends as well.
        fncLockUnlock(True, 2)
        Me.Cursor = System.Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' The ribbon button only delegates to KokuryuStart, which is Public.
    ''' </summary>
    Private Sub SSRibbon1_1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SSRibbon1_1.Click
        Call KokuryuStart()

    End Sub

    ''' <summary>
    ''' 穀粒測定開始処理
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub KokuryuStart()

        ' Checks the LAN connection, the record and the input, writes the data, and then works out
        ' the averaging counts for the mode. It opens Form_Sokutei modeless, so blnKokuryuSokutei
        ' stays True until UnLock_Kokuryu_Proc runs. The three mode branches differ only in the
        ' Form_Sokutei argument, the "米の種類" value and the svKey pair used.
        Dim bDecrementAvg As Boolean = False
        Dim iTotalRepeat As Integer
        Dim iCurrentRepeat As Integer
        Dim nKokuCount As Integer
        Dim nSokuteiSelect As Integer
        Dim nTUBUSList As Integer

        Try
            '二重起動抑止の制御
            fncLockUnlock(False, 1)

            ' Set after the controls are disabled. Each failure path below clears it before
            ' re-enabling, as in SyokumiStart.
            blnKokuryuSokutei = True

            'USB供給開始
            Call Module_USBKey.Check_USBKEY()

            'step1「穀粒判別器」の稼働状態をLANで確認
            If Not Class_LAN.Communication_CheckExistLAN() Then
                Me.Cursor = System.Windows.Forms.Cursors.Default
                setMessage(2, "穀粒判別器との接続が確認できません。")
                blnKokuryuSokutei = False
                fncLockUnlock(True, 1)
                Exit Sub
            End If

            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

            '計測毎 計測レコード作成中生成
            If CheckRecordNull() = True Then
                Me.Cursor = System.Windows.Forms.Cursors.Default
                setMessage(2, "レコードがありません。測定レコード作成を行ってください。")
                blnKokuryuSokutei = False
                fncLockUnlock(True, 1)
                Exit Sub
            End If

            '---入力チェック（１）
            If chkNyuryoku1() <> 0 Then
                Me.Cursor = System.Windows.Forms.Cursors.Default

                '穀粒判別器 処理中状態を解除
                blnKokuryuSokutei = False
                fncLockUnlock(True, 1)
                Exit Sub
            End If

            '---入力チェック（２）
            If chkNyuryoku2() <> 0 Then
                Me.Cursor = System.Windows.Forms.Cursors.Default
                blnKokuryuSokutei = False
                fncLockUnlock(True, 1)
                Exit Sub
            End If

            '入力チェック処理
            Dim blnDNANyuryokuChk As Boolean = False
            If chkDNANyuryokuChk(blnDNANyuryokuChk) = False Then
                Me.Cursor = System.Windows.Forms.Cursors.Default
                blnKokuryuSokutei = False
                fncLockUnlock(True, 1)
                Exit Sub
            End If

            Call updSyoki()

            Select Case cmdsw1
                Case 0
                    Call updDataW(blnDNANyuryokuChk, True)
                Case 1
                    Call updDataB(blnDNANyuryokuChk, True)
                Case 2
                    Call updDataJ(blnDNANyuryokuChk, True)
                Case 3
                    Call updDataO(blnDNANyuryokuChk)
            End Select

            '★★値を再取得表示する
            getSyokiti()

            '//手入力を再表示
            txtKoumoku1_0.Text = ""
            txtKoumoku2_0.Text = ""
            txtKoumoku3_0.Text = ""
            txtKoumoku4_0.Text = ""

            Select Case cmdsw1
                Case 0
                    ' A 総平均回数 above 0 means averaged measurement, and the next run is current plus
                    ' 1. For example, with a total of 3 and a current of 1, the run becomes 2 and
                    ' proceeds. With a current of 3 it becomes 4, which exceeds 3, so the user
                    ' must agree to delete and remeasure.
                    iTotalRepeat = dic分類.Item("総平均回数")
                    iCurrentRepeat = dic分類.Item("現平均回数")
                    nKokuCount = CLng(txtK受付番号)

                    If iTotalRepeat > 0 Then
                        iCurrentRepeat += 1
                        If iTotalRepeat < iCurrentRepeat Then
                            If setMessage(4, "平均回数が上限です。データを削除して上書き測定しますか？") = False Then
                                Me.Cursor = System.Windows.Forms.Cursors.Default

                                blnKokuryuSokutei = False
                                fncLockUnlock(True, 1)
                                Exit Sub
                            Else
                                ' Accepting the prompt records the rice type for this mode, clears
                                ' the stored measurement values through CleanMeasValueForDic, and
                                ' restarts the count at 1 with bDecrementAvg set for Form_Sokutei.
                                dic分類.Add("米の種類", "2")
                                Class_kokuryu.CleanMeasValueForDic(dic分類)
                                bDecrementAvg = True
                                iCurrentRepeat = 1
                            End If
                        End If
                    Else
                        '単一測定
                        If Val(dic分類.Item("測定粒数")) <> 0 Then
                            If setMessage(2, "測定結果が存在します。" & vbCrLf & "上書きしますか？") = False Then
                                Me.Cursor = System.Windows.Forms.Cursors.Default

                                blnKokuryuSokutei = False
                                fncLockUnlock(True, 1)
                                Exit Sub
                            End If
                        End If
                    End If

                    ' Mode 1 uses the value from txtSokuteitm and mode 2 the value from txtTubust.
                    ' Mode 3 leaves nTUBUSList at the 0 that VB gives a new local Integer.
                    If optSmode_0.Checked Then
                        nSokuteiSelect = 1
                        nTUBUSList = Convert.ToInt32(txtSokuteitm.Value)
                    ElseIf optSmode_1.Checked Then
                        nSokuteiSelect = 2
                        nTUBUSList = Convert.ToInt32(txtTubust.Value)
                    Else
                        nSokuteiSelect = 3
                    End If

                    ' The first argument follows the same mapping as in optSokutei2_Click (mode 0
                    ' passes 2). The software and sample numbers come from this mode's pair,
                    ' svKey1/svKey2, and the image options are set before Show.
                    mFormSokutei = New Form_Sokutei(2, nSokuteiSelect, nTUBUSList, iTotalRepeat, iCurrentRepeat, nKokuCount, bDecrementAvg)
                    mFormSokutei.SetSoftNo(svKey1)
                    mFormSokutei.SetSampleNo(svKey2)

                    mFormSokutei.SetGazouMode(chkOmote.Checked, chkOmote2.Checked, chkDoukatu.Checked, _
                                              chkAtumi.Checked, chkUra.Checked, chkCompress.Checked)

                    '穀粒測定画面
                    mFormSokutei.Show(Me)
                Case 1
                    iTotalRepeat = dic分類.Item("総平均回数")
                    iCurrentRepeat = dic分類.Item("現平均回数")
                    nKokuCount = CLng(txtK受付番号)

                    If iTotalRepeat > 0 Then
                        iCurrentRepeat += 1
                        If iTotalRepeat < iCurrentRepeat Then
                            If setMessage(4, "平均回数が上限です。データを削除して上書き測定しますか？") = False Then
                                Me.Cursor = System.Windows.Forms.Cursors.Default

                                blnKokuryuSokutei = False
                                fncLockUnlock(True, 1)
                                Exit Sub
                            Else
                                ' Mode 1 stores "1", where mode 0 stores "2".
                                dic分類.Add("米の種類", "1")
                                Class_kokuryu.CleanMeasValueForDic(dic分類)
                                bDecrementAvg = True
                                iCurrentRepeat = 1
                            End If
                        End If
                    Else
                        '単一測定
                        If Val(dic分類.Item("測定粒数")) <> 0 Then
                            If setMessage(2, "測定結果が存在します。" & vbCrLf & "上書きしますか？") = False Then
                                Me.Cursor = System.Windows.Forms.Cursors.Default
                                blnKokuryuSokutei = False
                                fncLockUnlock(True, 1)
                                Exit Sub
                            End If
                        End If
                    End If

                    If optSmode_0.Checked Then
                        nSokuteiSelect = 1
                        nTUBUSList = Convert.ToInt32(txtSokuteitm.Value)
                    ElseIf optSmode_1.Checked Then
                        nSokuteiSelect = 2
                        nTUBUSList = Convert.ToInt32(txtTubust.Value)
                    Else
                        nSokuteiSelect = 3
                    End If


                    mFormSokutei = New Form_Sokutei(1, nSokuteiSelect, nTUBUSList, iTotalRepeat, iCurrentRepeat, nKokuCount, bDecrementAvg)
                    ' Mode 1 uses the svKey3/svKey4 pair.
                    mFormSokutei.SetSoftNo(svKey3)
                    mFormSokutei.SetSampleNo(svKey4)

                    mFormSokutei.SetGazouMode(chkOmote.Checked, chkOmote2.Checked, chkDoukatu.Checked, _
                                              chkAtumi.Checked, chkUra.Checked, chkCompress.Checked)

                    '穀粒測定画面
                    mFormSokutei.Show(Me)
                Case 2
                    iTotalRepeat = dic分類.Item("総平均回数")
                    iCurrentRepeat = dic分類.Item("現平均回数")
                    nKokuCount = CLng(txtK受付番号)

                    If iTotalRepeat > 0 Then
                        iCurrentRepeat += 1
                        If iTotalRepeat < iCurrentRepeat Then
                            If setMessage(4, "平均回数が上限です。データを削除して上書き測定しますか？") = False Then
                                Me.Cursor = System.Windows.Forms.Cursors.Default

                                blnKokuryuSokutei = False
                                fncLockUnlock(True, 1)
                                Exit Sub
                            Else
                                ' Mode 2 stores "3".
                                dic分類.Add("米の種類", "3")
                                Class_kokuryu.CleanMeasValueForDic(dic分類)
                                bDecrementAvg = True
                                iCurrentRepeat = 1
                            End If
                        End If
                    Else
                        '単一測定
                        If Val(dic分類.Item("測定粒数")) <> 0 Then
                            If setMessage(2, "測定結果が存在します。" & vbCrLf & "上書きしますか？") = False Then
                                Me.Cursor = System.Windows.Forms.Cursors.Default
                                blnKokuryuSokutei = False
                                fncLockUnlock(True, 1)
                                Exit Sub
                            End If
                        End If
                    End If

                    If optSmode_0.Checked Then
                        nSokuteiSelect = 1
                        nTUBUSList = Convert.ToInt32(txtSokuteitm.Value)
                    ElseIf optSmode_1.Checked Then
                        nSokuteiSelect = 2
                        nTUBUSList = Convert.ToInt32(txtTubust.Value)
                    Else
                        nSokuteiSelect = 3
                    End If


                    mFormSokutei = New Form_Sokutei(3, nSokuteiSelect, nTUBUSList, iTotalRepeat, iCurrentRepeat, nKokuCount, bDecrementAvg)
                    ' Mode 2 uses the svKey5/svKey6 pair.
                    mFormSokutei.SetSoftNo(svKey5)
                    mFormSokutei.SetSampleNo(svKey6)

                    mFormSokutei.SetGazouMode(chkOmote.Checked, chkOmote2.Checked, chkDoukatu.Checked, _
                                              chkAtumi.Checked, chkUra.Checked, chkCompress.Checked)


                    '穀粒測定画面
                    mFormSokutei.Show(Me)
                ' Mode 3 opens no measurement window here.
                Case 3
            End Select

            ' When a SyokumiStart measurement is also running, both windows are placed at fixed
            ' offsets from this form. They sit 300 pixels right, with the taste-measurement window
            ' at 150 and the grain-measurement window at 400 pixels down, so they do not overlap.
            If blnSyokumiSokutei Then
                If mFormSokutei IsNot Nothing Then
                    mFormSokutei.Location = New System.Drawing.Point(Me.Location.X + 300, Me.Location.Y + 400)
                End If
                If mFormSyokumi IsNot Nothing Then
                    mFormSyokumi.Location = New System.Drawing.Point(Me.Location.X + 300, Me.Location.Y + 150)

                End If
            End If
        Catch ex As Exception
            '*** 例外が発生した時の処理 ***

            Me.Cursor = System.Windows.Forms.Cursors.Default
            ' Any exception in the sequence restores the cursor, clears blnKokuryuSokutei and
            ' requests the controls back.
            setErrMessage(1, ex.Message)

            '穀粒判別器 処理中状態を解除
            blnKokuryuSokutei = False
            fncLockUnlock(True, 1)

            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' 穀粒測定キャンセル処理
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub KokuryuCancel()
        ' Forwards the cancel request to the open measurement window. It does nothing once
        ' UnLock_Kokuryu_Proc has cleared mFormSokutei or before any window exists.
        If Me.mFormSokutei IsNot Nothing Then
            Me.mFormSokutei.KokuryuSokutei_Cancel()
        End If
    End Sub

    ''' <summary>
    ''' 穀粒測定終了処理
    ''' </summary>
    ''' <param name="bCancel">キャンセル</param>
    ''' <remarks></remarks>
    Public Sub UnLock_Kokuryu_Proc(ByVal bCancel As Boolean)

        ' The completion routine for KokuryuStart. Unlike the Syokumi version, it always reloads,
        ' passes bCancel on to the dsp routine, and also redraws the mode's graph. Mode 3 reloads
        ' nothing.
        Dim i As Integer
        Dim t_Key1 As Integer
        Dim t_Key2 As Integer

        Select Case cmdsw1
            Case 0
                Call mRs2.Close()
                t_Key1 = svKey1
                t_Key2 = svKey2
                If getMeisaiW() = 0 Then
                    For i = 1 To lngWcount
                        ' Uses the same key-matching walk as UnLock_Syokumi_Proc: step and reload
                        ' svKey1/svKey2 until they equal the saved pair, for at most lngWcount
                        ' passes.
                        If t_Key1 = svKey1 And t_Key2 = svKey2 Then
                            dspMeisaiW(bCancel)
                            Exit For
                        End If
                        Call mRs2.MoveNext()
                        svKey1 = mRs2.Fields("TDW_Main.ソフトNo").Value
                        svKey2 = mRs2.Fields("TDW_Main.サンプルNo").Value
                    Next
                End If
                svKey1 = t_Key1
                svKey2 = t_Key2
                ' The graph is refreshed after the saved keys are restored, so it reflects the
                ' record that was current before.
                If getGraphW(RsG1, RsG2) = 0 Then
                    dspGraphW(RsG1, RsG2)
                End If
            Case 1
                Call mRs4.Close()
                t_Key1 = svKey3
                t_Key2 = svKey4
                If getMeisaiB() = 0 Then
                    For i = 1 To lngBcount
                        If t_Key1 = svKey3 And t_Key2 = svKey4 Then
                            dspMeisaiB(bCancel)
                            Exit For
                        End If
                        Call mRs4.MoveNext()
                        svKey3 = mRs4.Fields("TDB_Main.ソフトNo").Value
                        svKey4 = mRs4.Fields("TDB_Main.サンプルNo").Value
                    Next
                End If
                svKey3 = t_Key1
                svKey4 = t_Key2
                If getGraphB(RsG1, RsG2) = 0 Then
                    dspGraphB(RsG1, RsG2)
                End If
            Case 2
                Call mRs104.Close()
                t_Key1 = svKey5
                t_Key2 = svKey6
                If getMeisaiJ() = 0 Then
                    For i = 1 To lngJcount
                        If t_Key1 = svKey5 And t_Key2 = svKey6 Then
                            dspMeisaiJ(bCancel)
                            Exit For
                        End If
                        Call mRs104.MoveNext()
                        svKey5 = mRs104.Fields("TDJ_Main.ソフトNo").Value
                        svKey6 = mRs104.Fields("TDJ_Main.サンプルNo").Value
                    Next
                End If
                svKey5 = t_Key1
                svKey6 = t_Key2
                If getGraphJ(RsG1, RsG2) = 0 Then
                    dspGraphJ(RsG1, RsG2)
                End If
            Case 3

        End Select

        ' Dropping the reference makes any later KokuryuCancel a no-op.
        mFormSokutei = Nothing

        blnKokuryuSokutei = False

        ' Controls come back only if no SyokumiStart measurement is still running, because
        ' fncLockUnlock checks both flags.
        fncLockUnlock(True, 1)
        Me.Cursor = System.Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' UI部品操作制御
    ''' </summary>
    ''' <param name="blnLock">"True「操作許可」、False「操作制限」の場合</param>
    ''' <param name="intSyori">Int 「0」すべて「1」食味計だけ「2」穀粒判別器だけ</param>
    ''' <remarks></remarks>
    Private Sub fncLockUnlock(ByVal blnLock As Boolean, Optional ByVal intSyori As Short = 0)

        ' Disabling always takes effect. Enabling is skipped while either measurement flag is
        ' True. For example, when a grain measurement finishes during a taste measurement, this
        ' returns at once and the controls stay off.
        If blnLock = True Then
            If blnKokuryuSokutei = True Or blnSyokumiSokutei = True Then
                Exit Sub
            End If
        End If
        '/// コントロール一括操作
        ' 全体の制御をしてしまうと、測定中間処理も制御できてしまう。
        ' 穀粒を測定したのが食味計とは言い切れないから。
        SSActiveTabs1.Enabled = blnLock
        SSActiveTabs2_Seimai.Enabled = blnLock
        SSActiveTabs2_Genmai.Enabled = blnLock
        SSActiveTabs3.Enabled = blnLock

        SSRibbon1_0.Enabled = blnLock
        SSRibbon1_1.Enabled = blnLock
        SSRibbon1_2.Enabled = blnLock
        SSRibbon1_3.Enabled = blnLock
        SSRibbon1_4.Enabled = blnLock
        SSRibbon1_6.Enabled = blnLock
        SSRibbon1_7.Enabled = blnLock

        Ssokuteibutton.Enabled = blnLock
        Shaishutubutton.Enabled = blnLock
        optSeiryu.Enabled = blnLock
        optZenryu.Enabled = blnLock

    End Sub

    ''' <summary>
    ''' Replaces every typed character with the null character. These combos can therefore only
    ''' change through list selection, which keeps their text consistent with the codes set by the
    ''' SelectedIndexChanged handlers.
    ''' </summary>
    Private Sub ComboBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbKoumoku4_0.KeyPress, cmbHini.KeyPress, cmbKoumoku1_0.KeyPress, cmbHinsyu_0.KeyPress, cmbKoumoku2_0.KeyPress, cmbKoumoku3_0.KeyPress

        '******************************************************************************
        '** KeyPressイベント
        '**　機能：入力キーは全て無効
        '******************************************************************************

        If e.KeyChar <> "" Then
            e.KeyChar = Chr(0)
        End If

    End Sub

    Private Sub frmS001_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

        ' The main form is hidden once this form appears.
        Form_Main.Hide()

        ' While blnJiyuuRendou is set, manual entry and search for items 2 to 4 are disabled; item
        ' 1 is left as it is.
        txtKoumoku2_0.Enabled = Not blnJiyuuRendou
        txtKoumoku3_0.Enabled = Not blnJiyuuRendou
        txtKoumoku4_0.Enabled = Not blnJiyuuRendou

        cmdKensaku1_1.Enabled = Not blnJiyuuRendou
        cmdKensaku1_2.Enabled = Not blnJiyuuRendou
        cmdKensaku1_3.Enabled = Not blnJiyuuRendou

    End Sub

End Class
