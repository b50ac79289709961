' Starts and finishes the measurement runs launched from this main form. SyokumiStart and
' KokuryuStart/KomeKanteiStart share one check sequence: lock the form, raise a busy flag, check
' the USB key, reject an empty record set or bad input, save pending edits with updSyoki plus the
' table update chosen by cmdsw1 (0 to 3), reload with getSyokiti, then open a modeless child form.
' Because the child is modeless, each start method returns with the lock and flag still set.
' UnLock_Syokumi_Proc later reloads the list, re-selects the measured row through the svKey pair
' for that table, and releases the lock.
Option Strict Off
Option Explicit On

Partial Public Class frmMainSokutei
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Start of a Syokumi measurement. On any early exit it puts back the default cursor, clears
    ''' blnSyokumiSokutei and unlocks with mode 1. On success it leaves the form locked and the flag
    ''' set, and UnLock_Syokumi_Proc clears them.
    ''' </summary>
    Public Sub SyokumiStart()
        Dim mgsstr As String
        ' Created before the Try so the same instance can be filled below and handed to
        ' Form_SokuteiS. Form_SokuteiS keeps its reference after this method returns.
        Dim objSyokumi As New Class_Syokumi
        Try
            ' Locks with mode 2, which matches the mode-2 unlock in UnLock_Syokumi_Proc. The
            ' early-exit paths here unlock with mode 1 instead.
            Call fncLockUnlock(False, 2)
            ' Set before any check. KokuryuStart and KomeKanteiStart read this flag to decide
            ' whether to place their windows next to the Syokumi form.
            blnSyokumiSokutei = True

            Call Check_USBKEY()

            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

            'レコードが存在するか 
            If CheckRecordNull() = True Then
                Me.Cursor = System.Windows.Forms.Cursors.Default
                ' An empty record set aborts with a message. The same cursor, flag and unlock
                ' restore repeats on every exit below.
                Call setMessage(3, "レコードがありません。測定レコード作成を行ってください。")
                blnSyokumiSokutei = False
                Call fncLockUnlock(True, 1)
                Exit Sub
            End If

            ' A nonzero result from either input check aborts. No message is shown here.
            If chkNyuryoku1() <> 0 Then
                Me.Cursor = System.Windows.Forms.Cursors.Default
                blnSyokumiSokutei = False
                Call fncLockUnlock(True, 1)
                Exit Sub
            End If

            If chkNyuryoku2() <> 0 Then
                Me.Cursor = System.Windows.Forms.Cursors.Default
                blnSyokumiSokutei = False
                Call fncLockUnlock(True, 1)
                Exit Sub
            End If

            ' Order matters: updSyoki first, then the per-table save, then getSyokiti reloads.
            ' This path passes False to updDataW/B/J, while both grain start methods pass True. A
            ' cmdsw1 outside 0 to 3 skips the per-table save.
            Call updSyoki()

            Select Case cmdsw1

                Case 0
                    updDataW(False)

                Case 1
                    updDataB(False)

                Case 2
                    updDataJ(False)

                Case 3
                    Call updDataO()
            End Select

            Call getSyokiti()

            ' The four item boxes are cleared after the reload, so values from the previous sample
            ' do not stay on screen during the new run.
            txtKoumoku1_0.Text = ""
            txtKoumoku2_0.Text = ""
            txtKoumoku3_0.Text = ""
            txtKoumoku4_0.Text = ""

            '参照渡し(ByRef)のクラスに代入しておく
            objSyokumi.m_nSoftNo = SOFTNO
            ' The class is filled here because the comment above says it is passed by reference.
            ' Whatever Form_SokuteiS writes into it is seen through this same instance.
            objSyokumi.m_nSampleNo = txtSampleno.Text

            '測定No!=""であること 2013.02.21
            '測定No!="0"であること 2013.02.21
            If txtS測定No <> "" And txtS測定No <> "0" Then

                '測定結果が既に存在する場合、上書きを確認する
                mgsstr = "測定結果が存在します。" & vbCrLf & "上書きしますか？"
                ' The overwrite prompt appears only when txtS測定No is neither empty nor "0". For
                ' example, "0" skips the prompt and "15" asks first. Declining restores the form
                ' and aborts.
                If setMessage(2, mgsstr) = False Then
                    Me.Cursor = System.Windows.Forms.Cursors.Default
                    blnSyokumiSokutei = False
                    Call fncLockUnlock(True, 1)
                    Exit Sub
                End If

            End If

            'ModelessなForm Sokutei を開く
            'ShowやShowDialogで起動した親FormをloadイベントやActivateイベントから
            '閉じると問題がおきることがあるので避ける(不具合No.0287)
            Form_SokuteiS.m_objSyokumi = objSyokumi
            ' mFormSyokumi keeps the form so the grain start methods can move it later. Show(Me)
            ' is modeless and returns at once, so the lock and flag set above stay in place after
            ' this Sub ends.
            mFormSyokumi = Form_SokuteiS
            Form_SokuteiS.Show(Me) 'コマンドスイッチをパラメータで渡すためModellessに。
        Catch ex As Exception
            ' Any failure here shows the error text, and the cursor, the flag and the lock are
            ' restored.
            Me.Cursor = System.Windows.Forms.Cursors.Default
            ' Any exception, including a failure inside Check_USBKEY or a child form constructor,
            ' ends up here.
            Call setErrMessage(1, ex.Message)
            blnSyokumiSokutei = False
            Call fncLockUnlock(True, 1)
            Exit Sub

        End Try

    End Sub

    ''' <summary>
    ''' The ribbon discharge button only forwards to SyokumiHaishutu.
    ''' </summary>
    Private Sub Shaishutubutton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Shaishutubutton.Click
        SyokumiHaishutu()
    End Sub

    ''' <summary>
    ''' Uses a fresh Class_Syokumi unrelated to the measurement instance. It calls Discharge then
    ''' Discharge_Stop back to back, without taking the form lock or changing blnSyokumiSokutei.
    ''' Errors are only reported.
    ''' </summary>
    Private Sub SyokumiHaishutu()
        Try
            Dim objSyokumi As New Class_Syokumi
            Call setMessage(3, "粒食味計の排出を行います。")
            objSyokumi.Discharge()
            objSyokumi.Discharge_Stop()
            objSyokumi = Nothing

        Catch ex As Exception
            Call setErrMessage(1, ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Finishes a Syokumi run started by SyokumiStart. If m_bCancelS is False, it closes the
    ''' recordsets for the table selected by cmdsw1, reloads them through getMeisaiW/B/J/O, and
    ''' walks forward until the row matching the saved keys is found and shown. Both paths then
    ''' clear blnSyokumiSokutei and unlock with mode 2.
    ''' </summary>
    Public Sub UnLock_Syokumi_Proc()
        Dim i As Integer
        Dim mkey1 As Integer
        Dim mkey2 As Integer

        If m_bCancelS = False Then
            Select Case cmdsw1

                Case 0
                    ' The recordsets are closed before getMeisaiW reopens them. The current keys
                    ' are kept in mkey1/mkey2 because the search loop overwrites svKey1/svKey2.
                    mRs2.Close()
                    mRs3.Close()
                    mkey1 = svKey1
                    mkey2 = svKey2
                    ' The search assumes getMeisaiW leaves svKey1/svKey2 on the first row.
                    ' Example: saved keys (5,12), rows (5,10),(5,11),(5,12). At i=1 the keys
                    ' differ, so it moves to (5,11). At i=2 it moves to (5,12). At i=3 they match,
                    ' the row is displayed and the loop exits.
                    If getMeisaiW() = 0 Then
                        For i = 1 To lngWcount
                            If mkey1 = svKey1 And mkey2 = svKey2 Then
                                Call dspMeisaiW(False)
                                If MeasureDataCSVSaveMode = True Then
                                    'CSVファイル出力処理
                                    While (SaveCSVCurrentSokutei(2, svKey1, svKey2, Date.Now) = False)
                                        If setMessage(2, "ファイルに保存できません。再試行しますか？") = False Then Exit While
                                    End While

                                End If
                                If MeasureDataQRimageSaveMode = True Then
                                    'QRコードイメージ出力処理
                                    QRimageAutuSave()
                                End If
                                Exit For
                            Else
                                mRs2.MoveNext()
                                mRs3.MoveNext()
                                ' Both recordsets advance together, but the keys come from mRs2
                                ' alone.
                                svKey1 = mRs2.Fields("TDW_Main.ソフトNo").Value
                                svKey2 = mRs2.Fields("TDW_Main.サンプルNo").Value
                            End If
                        Next
                    End If
                    ' The saved keys are put back whether or not a match was found, so
                    ' svKey1/svKey2 still name the measured record afterwards.
                    svKey1 = mkey1
                    svKey2 = mkey2

                ' Same search as case 0 over mRs4/mRs5 and svKey3/svKey4, with table code 1 for
                ' the CSV save.
                Case 1
                    mRs4.Close()
                    mRs5.Close()
                    mkey1 = svKey3
                    mkey2 = svKey4
                    If getMeisaiB() = 0 Then
                        For i = 1 To lngBcount
                            If mkey1 = svKey3 And mkey2 = svKey4 Then
                                Call dspMeisaiB(False)
                                If MeasureDataCSVSaveMode Then
                                    'CSVファイル出力処理
                                    While SaveCSVCurrentSokutei(1, svKey3, svKey4, Date.Now) = False
                                        If setMessage(2, "ファイルに保存できません。再試行しますか？") = False Then Exit While
                                    End While
                                End If
                                If MeasureDataQRimageSaveMode Then
                                    'QRコードイメージ出力処理
                                    QRimageAutuSave()
                                End If
                                Exit For
                            Else
                                mRs4.MoveNext()
                                mRs5.MoveNext()
                                svKey3 = mRs4.Fields("TDB_Main.ソフトNo").Value
                                svKey4 = mRs4.Fields("TDB_Main.サンプルNo").Value
                            End If
                        Next
                    End If
                    svKey3 = mkey1
                    svKey4 = mkey2

                ' The J and O tables use a single recordset each and skip the CSV and QR image
                ' saves.
                Case 2
                    mRsJ11.Close()
                    mkey1 = svKey5
                    mkey2 = svKey6
                    If getMeisaiJ() = 0 Then
                        For i = 1 To lngJcount
                            If mkey1 = svKey5 And mkey2 = svKey6 Then
                                Call dspMeisaiJ(False)
                                Exit For
                            Else
                                mRsJ11.MoveNext()
                                svKey5 = mRsJ11.Fields("TDJ_Main.ソフトNo").Value
                                svKey6 = mRsJ11.Fields("TDJ_Main.サンプルNo").Value

                            End If
                        Next
                    End If
                    svKey5 = mkey1
                    svKey6 = mkey2

                Case 3
                    mRs204.Close()

                    mkey1 = svKey7
                    mkey2 = svKey8
                    If getMeisaiO() = 0 Then
                        For i = 1 To lngOcount
                            If mkey1 = svKey7 And mkey2 = svKey8 Then
                                Call dspMeisaiO()
                                Exit For
                            Else
                                mRs204.MoveNext()
                                svKey7 = mRs204.Fields("TDO_Main.ソフトNo").Value
                                svKey8 = mRs204.Fields("TDO_Main.サンプルNo").Value
                            End If
                        Next
                    End If
                    svKey7 = mkey1
                    svKey8 = mkey2

            End Select

        Else
            ' A cancelled run skips the reload and keeps the current list as it is.
            Console.WriteLine("Here3")

        End If


        ' Reached on both the normal and the cancel path, so the lock from SyokumiStart is always
        ' released here.
        blnSyokumiSokutei = False
        Call fncLockUnlock(True, 2)
        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub
    Private Sub SSRibbon1_1_Click(sender As Object, e As EventArgs) Handles SSRibbon1_1.Click
        ' KokuryuStart runs in NORMAL USB mode, on a KANTEI_UNIT when Unit_KokuryuOrKomeKantei is
        ' 0, or whenever cmdsw1 >= 2. Otherwise KomeKanteiStart runs. Example: KANTEI_UNIT with
        ' unit 1 and cmdsw1=1 goes to KomeKanteiStart; the same unit with cmdsw1=2 goes to
        ' KokuryuStart.
        If (mUsbMode = USB_MODE.KANTEI_UNIT And Unit_KokuryuOrKomeKantei = 0) Or mUsbMode = USB_MODE.NORMAL Or cmdsw1 >= 2 Then
            '穀粒
            KokuryuStart()
        Else
            KomeKanteiStart()
        End If
    End Sub
    ''' <summary>
    ''' Same check-and-save sequence as SyokumiStart, but it locks with mode 1, sets
    ''' blnKokuryuSokutei, and first requires a LAN connection. After the checks it applies the
    ''' averaging-count rule and opens Form_Sokutei for tables 0 to 2.
    ''' </summary>
    Public Sub KokuryuStart()
        Dim max_count As Integer
        Dim now_count As Integer
        Dim TimeOrTubusu As Integer
        Dim TimeScale As Integer
        Dim flgChangeKind As Boolean
        Dim K_NO As Integer

        flgChangeKind = False

        Try
            Call fncLockUnlock(False, 1)
            blnKokuryuSokutei = True

            Call Check_USBKEY()

            '通信できない時は開始しない
            If Class_LAN.Communication_CheckExistLAN() = False Then
                ' The LAN check runs before the wait cursor is set, so resetting the cursor here
                ' is a no-op kept for symmetry with the other exits.
                Me.Cursor = System.Windows.Forms.Cursors.Default
                Call setMessage(2, "穀粒判別器との接続が確認できません。")
                blnKokuryuSokutei = False
                Call fncLockUnlock(True, 1)
                Exit Sub
            End If

            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

            'レコードが存在するか 
            If CheckRecordNull() = True Then
                Me.Cursor = System.Windows.Forms.Cursors.Default
                Call setMessage(2, "レコードがありません。測定レコード作成を行ってください。")
                blnKokuryuSokutei = False
                Call fncLockUnlock(True, 1)
                Exit Sub
            End If

            If chkNyuryoku1() <> 0 Then
                Me.Cursor = System.Windows.Forms.Cursors.Default
                blnKokuryuSokutei = False
                Call fncLockUnlock(True, 1)
                Exit Sub
            End If

            If chkNyuryoku2() <> 0 Then
                Me.Cursor = System.Windows.Forms.Cursors.Default
                blnKokuryuSokutei = False
                Call fncLockUnlock(True, 1)
                Exit Sub
            End If

            Call updSyoki()

            '― 2004/06/04 追加 ――――――――――――――――――――――――――――――――――――――――――
            '   機能: 穀粒データの変更時のデータ未確定更新処理追加
            '   説明: 測定開始の前にデータの未確定更新処理を行う
            '― 2004/06/04 追加 ――――――――――――――――――――――――――――――――――――――――――
            Select Case cmdsw1

                Case 0
                    Call updDataW(True)

                Case 1
                    Call updDataB(True)

                Case 2
                    Call updDataJ(True)

                Case 3
                    Call updDataO()
            End Select

            Call getSyokiti()

            txtKoumoku1_0.Text = ""
            txtKoumoku2_0.Text = ""
            txtKoumoku3_0.Text = ""
            txtKoumoku4_0.Text = ""

            '米の種類によっては計測を合算するため、それの対応のために
            '現在の計測回数、９回目まではモードは増加していく 2011.04.26
            Select Case cmdsw1

                ' Averaging rule. "総平均回数" is the target run count and "現平均回数" the runs done so
                ' far. Example: target 3, done 1 gives now_count 2, with no prompt. Target 3, done
                ' 3 gives 4 > 3, so the user is asked to delete and restart. Accepting sets the
                ' kind code, clears measured values through CleanMeasValueForDic, and restarts at
                ' now_count 1 with flgChangeKind True.
                Case 0
                    '平均回数の取得
                    max_count = dic分類("総平均回数")
                    now_count = dic分類("現平均回数")
                    K_NO = CLng(txtK受付番号)

                    '該当レコードに平均回数設定があるか
                    If max_count > 0 Then
                        now_count = now_count + 1
                        If max_count < now_count Then
                            '平均回数上限に達した場合は上書きにするか確認を出す
                            If setMessage(4, "平均回数が上限です。データを削除して上書き測定しますか？") = False Then
                                Me.Cursor = System.Windows.Forms.Cursors.Default
                                blnKokuryuSokutei = False
                                Call fncLockUnlock(True, 1)
                                Exit Sub
                            End If
                            dic分類.Add("米の種類", "2")    '粒状
                            Call Class_kokuryu.CleanMeasValueForDic(dic分類)
                            flgChangeKind = True
                            now_count = 1
                        End If
                    Else
                        '平均回数の設定が無ければ測定結果のみ確認を出す
                        If Val(dic分類("測定粒数")) <> 0 Then
                            If setMessage(2, "測定結果が存在します。" & vbCrLf & "上書きしますか？") = False Then
                                Me.Cursor = System.Windows.Forms.Cursors.Default
                                blnKokuryuSokutei = False
                                Call fncLockUnlock(True, 1)
                                Exit Sub
                            End If
                        End If
                    End If

                    '時間スケールか粒数かの取得
                    If optSmode_0.Checked = True Then
                        ' The mode code is 1 for timed runs (TimeScale from txtSokuteiTime) and 2
                        ' for count-limited runs (TimeScale from txtTubuCount). Otherwise it is 3
                        ' and TimeScale stays 0.
                        TimeOrTubusu = 1
                        TimeScale = CInt(txtSokuteiTime.Value)
                    ElseIf optSmode_1.Checked = True Then
                        TimeOrTubusu = 2
                        TimeScale = CInt(txtTubuCount.Value)
                    Else
                        TimeOrTubusu = 3
                    End If

                    ' The first constructor argument matches the kind code written above: 2 here,
                    ' 1 for cmdsw1=1, 3 for cmdsw1=2. The key pair follows the table: svKey1/2,
                    ' svKey3/4, svKey5/6.
                    mFormSokutei = New Form_Sokutei(2, TimeOrTubusu, TimeScale, max_count, now_count, K_NO, flgChangeKind)
                    mFormSokutei.SetSoftNo(svKey1)
                    mFormSokutei.SetSampleNo(svKey2)
                    mFormSokutei.SetGazouMode(chkOmote.Checked, chkOmote2.Checked, chkDoukatu.Checked, chkAtumi.Checked, chkUra.Checked, chkCompress.Checked)
                    ' Modeless show. KokuryuStart returns with blnKokuryuSokutei True and the form
                    ' still locked while Form_Sokutei runs.
                    mFormSokutei.Show(Me)

                ' Same as case 0 with kind code "1" and the svKey3/svKey4 pair.
                Case 1
                    '平均回数の取得
                    max_count = dic分類("総平均回数")
                    now_count = dic分類("現平均回数")
                    K_NO = CLng(txtK受付番号)

                    '該当レコードに平均回数設定があるか
                    If max_count > 0 Then
                        now_count = now_count + 1
                        '平均回数上限に達した場合は上書きにするか確認を出す
                        If max_count < now_count Then
                            If setMessage(4, "平均回数が上限です。データを削除して上書き測定しますか？") = False Then
                                Me.Cursor = System.Windows.Forms.Cursors.Default
                                blnKokuryuSokutei = False
                                Call fncLockUnlock(True, 1)
                                Exit Sub
                            End If
                            dic分類.Add("米の種類", "1")       'うるち
                            Call Class_kokuryu.CleanMeasValueForDic(dic分類)
                            flgChangeKind = True
                            now_count = 1
                        End If
                    Else
                        '平均回数の設定が無ければ測定結果のみ確認を出す
                        'UPGRADE_WARNING: Val に新しい既定のプロパティを適用し、新しい動作をするかどうか調べてください。 その他のクリックしてください。
                        If Val(dic分類("測定粒数")) <> 0 Then
                            If setMessage(2, "測定結果が存在します。" & vbCrLf & "上書きしますか？") = False Then
                                Me.Cursor = System.Windows.Forms.Cursors.Default
                                blnKokuryuSokutei = False
                                Call fncLockUnlock(True, 1)
                                Exit Sub
                            End If
                        End If
                    End If

                    '時間スケールか粒数かの取得
                    If optSmode_0.Checked = True Then
                        TimeOrTubusu = 1
                        TimeScale = CInt(txtSokuteiTime.Value)
                    ElseIf optSmode_1.Checked = True Then
                        TimeOrTubusu = 2
                        TimeScale = CInt(txtTubuCount.Value)
                    Else
                        TimeOrTubusu = 3
                    End If

                    mFormSokutei = New Form_Sokutei(1, TimeOrTubusu, TimeScale, max_count, now_count, K_NO, flgChangeKind)
                    mFormSokutei.SetSoftNo(svKey3)
                    mFormSokutei.SetSampleNo(svKey4)
                    mFormSokutei.SetGazouMode(chkOmote.Checked, chkOmote2.Checked, chkDoukatu.Checked, chkAtumi.Checked, chkUra.Checked, chkCompress.Checked)
                    mFormSokutei.Show(Me)

                ' Same as case 0 with kind code "3" and the svKey5/svKey6 pair. The comment below
                ' says the kind is kept as a standard type.
                Case 2
                    '平均回数の取得
                    max_count = dic分類("総平均回数")
                    now_count = dic分類("現平均回数")
                    K_NO = CLng(txtK受付番号)

                    '該当レコードに平均回数設定があるか
                    If max_count > 0 Then
                        now_count = now_count + 1
                        '平均回数上限に達した場合は上書きにするか確認を出す
                        If max_count < now_count Then
                            If setMessage(4, "平均回数が上限です。データを削除して上書き測定しますか？") = False Then
                                Me.Cursor = System.Windows.Forms.Cursors.Default
                                blnKokuryuSokutei = False
                                Call fncLockUnlock(True, 1)
                                Exit Sub
                            End If
                            '縁起用であるあこがれもち標準用の種類として残しておく
                            dic分類.Add("米の種類", "3")    '縁起用
                            Call Class_kokuryu.CleanMeasValueForDic(dic分類)
                            flgChangeKind = True
                            now_count = 1
                        End If
                    Else
                        '平均回数の設定が無ければ測定結果のみ確認を出す
                        'UPGRADE_WARNING: Val に新しい既定のプロパティを適用し、新しい動作をするかどうか調べてください。 その他のクリックしてください。
                        If Val(dic分類("測定粒数")) <> 0 Then
                            If setMessage(2, "測定結果が存在します。" & vbCrLf & "上書きしますか？") = False Then
                                Me.Cursor = System.Windows.Forms.Cursors.Default
                                blnKokuryuSokutei = False
                                Call fncLockUnlock(True, 1)
                                Exit Sub
                            End If
                        End If
                    End If

                    '時間スケールか粒数かの取得
                    If optSmode_0.Checked = True Then
                        TimeOrTubusu = 1
                        TimeScale = CInt(txtSokuteiTime.Value)
                    ElseIf optSmode_1.Checked = True Then
                        TimeOrTubusu = 2
                        TimeScale = CInt(txtTubuCount.Value)
                    Else
                        TimeOrTubusu = 3
                    End If
                    mFormSokutei = New Form_Sokutei(3, TimeOrTubusu, TimeScale, max_count, now_count, K_NO, flgChangeKind)
                    mFormSokutei.SetSoftNo(svKey5)
                    mFormSokutei.SetSampleNo(svKey6)
                    mFormSokutei.SetGazouMode(chkOmote.Checked, chkOmote2.Checked, chkDoukatu.Checked, chkAtumi.Checked, chkUra.Checked, chkCompress.Checked)
                    mFormSokutei.Show(Me)

                ' Table 3 never starts a measurement. updDataO has already run above, and this
                ' only restores the cursor, flag and lock.
                Case 3

                    '改版時：大粒はカット
                    Me.Cursor = System.Windows.Forms.Cursors.Default
                    blnKokuryuSokutei = False
                    Call fncLockUnlock(True, 1)
                    Exit Sub

            End Select

            ' While a Syokumi run is active, the two child windows are stacked below the main
            ' form's corner so both stay visible. Example: main form at (100,50) puts this form at
            ' (400,450) and the Syokumi form at (400,200).
            If blnSyokumiSokutei = True Then
                If (Not (mFormSokutei Is Nothing)) Then
                    mFormSokutei.Location = New System.Drawing.Point(Me.Location.X + 300, Me.Location.Y + 400)
                End If
                If (Not (mFormSyokumi Is Nothing)) Then
                    mFormSyokumi.Location = New System.Drawing.Point(Me.Location.X + 300, Me.Location.Y + 150)
                End If
            End If


        Catch ex As Exception
            ' As in SyokumiStart, an exception shows the error text, and the cursor, the flag and
            ' the lock are restored.
            Me.Cursor = System.Windows.Forms.Cursors.Default
            Call setErrMessage(1, ex.Message)
            blnKokuryuSokutei = False
            Call fncLockUnlock(True, 1)
            Exit Sub

        End Try


    End Sub

    ''' <summary>
    ''' Mirrors KokuryuStart without the LAN check and opens Form_SokuteiKomeKantei. Only tables 0
    ''' and 1 are handled. The ribbon handler already sends cmdsw1 &gt;= 2 to KokuryuStart.
    ''' </summary>
    Public Sub KomeKanteiStart()
        Dim max_count As Integer
        Dim now_count As Integer
        Dim flgChangeKind As Boolean
        Dim K_NO As Integer

        flgChangeKind = False

        Try
            Call fncLockUnlock(False, 1)
            blnKokuryuSokutei = True

            Call Check_USBKEY()

            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

            'レコードが存在するか 
            If CheckRecordNull() = True Then
                Me.Cursor = System.Windows.Forms.Cursors.Default
                Call setMessage(2, "レコードがありません。測定レコード作成を行ってください。")
                blnKokuryuSokutei = False
                Call fncLockUnlock(True, 1)
                Exit Sub
            End If

            If chkNyuryoku1() <> 0 Then
                Me.Cursor = System.Windows.Forms.Cursors.Default
                blnKokuryuSokutei = False
                Call fncLockUnlock(True, 1)
                Exit Sub
            End If

            If chkNyuryoku2() <> 0 Then
                Me.Cursor = System.Windows.Forms.Cursors.Default
                blnKokuryuSokutei = False
                Call fncLockUnlock(True, 1)
                Exit Sub
            End If

            Call updSyoki()

            '― 2004/06/04 追加 ――――――――――――――――――――――――――――――――――――――
            '   機能: 穀粒データの変更時のデータ未確定更新処理追加
            '   説明: 測定開始の前にデータの未確定更新処理を行う
            '― 2004/06/04 追加 ――――――――――――――――――――――――――――――――――――――
            Select Case cmdsw1

                Case 0
                    Call updDataW(True)

                Case 1
                    Call updDataB(True)

                Case 2
                    Call updDataJ(True)

                Case 3
                    Call updDataO()
            End Select

            Call getSyokiti()

            txtKoumoku1_0.Text = ""
            txtKoumoku2_0.Text = ""
            txtKoumoku3_0.Text = ""
            txtKoumoku4_0.Text = ""

            Select Case cmdsw1

                Case 0
                    '平均回数の取得
                    max_count = dic分類("総平均回数")
                    now_count = dic分類("現平均回数")
                    K_NO = CLng(txtK受付番号)

                    '該当レコードに平均回数設定があるか
                    If max_count > 0 Then
                        ' Same averaging-count rule and kind codes as KokuryuStart cases 0 and 1.
                        now_count = now_count + 1
                        '平均回数上限に達した場合は上書きにするか確認を出す
                        If max_count < now_count Then
                            If setMessage(4, "平均回数が上限です。データを削除して上書き測定しますか？") = False Then
                                Me.Cursor = System.Windows.Forms.Cursors.Default
                                blnKokuryuSokutei = False
                                Call fncLockUnlock(True, 1)
                                Exit Sub
                            End If
                            dic分類.Add("米の種類", "2")    '粒状
                            Call Class_kokuryu.CleanMeasValueForDic(dic分類)
                            flgChangeKind = True
                            now_count = 1
                        End If
                    Else
                        '平均回数の設定が無ければ測定結果のみ確認を出す
                        If Val(dic分類("測定粒数")) <> 0 Then
                            If setMessage(2, "測定結果が存在します。" & vbCrLf & "上書きしますか？") = False Then
                                Me.Cursor = System.Windows.Forms.Cursors.Default
                                blnKokuryuSokutei = False
                                Call fncLockUnlock(True, 1)
                                Exit Sub
                            End If
                        End If
                    End If

                    ' Constructor order is kind code, unit selector, target count, mode (1 time, 2
                    ' count, 3 other), time, grain count, flgChangeKind. The value that does not
                    ' apply is passed as 0. Unlike KokuryuStart, having no option checked aborts
                    ' instead of falling back to mode 3.
                    If optSmode_0.Checked = True Then
                        mFormSokuteiKomeKantei = New Form_SokuteiKomeKantei(2, Unit_KokuryuOrKomeKantei, max_count, 1, _
                                                                CInt(txtSokuteiTime.Value), 0, flgChangeKind)

                    ElseIf optSmode_1.Checked = True Then
                        mFormSokuteiKomeKantei = New Form_SokuteiKomeKantei(2, Unit_KokuryuOrKomeKantei, max_count, 2, _
                                                                0, CInt(txtTubuCount.Value), flgChangeKind)

                    ElseIf optSmode_2.Checked = True Then
                        mFormSokuteiKomeKantei = New Form_SokuteiKomeKantei(2, Unit_KokuryuOrKomeKantei, max_count, 3, _
                                                                0, 0, flgChangeKind)
                    Else
                        'どれもチェックされていないならば何もしない
                        Me.Cursor = System.Windows.Forms.Cursors.Default
                        blnKokuryuSokutei = False
                        Call fncLockUnlock(True, 1)
                        Exit Sub
                    End If

                    mFormSokuteiKomeKantei.SetSoftNo(svKey1)
                    mFormSokuteiKomeKantei.SetSampleNo(svKey2)
                    mFormSokuteiKomeKantei.SetGazouMode(chkOmote.Checked, chkOmote2.Checked, chkDoukatu.Checked, chkAtumi.Checked, chkUra.Checked, chkCompress.Checked)
                    mFormSokuteiKomeKantei.Show(Me)

                Case 1
                    '平均回数の取得
                    max_count = dic分類("総平均回数")
                    now_count = dic分類("現平均回数")
                    K_NO = CLng(txtK受付番号)

                    '該当レコードに平均回数設定があるか
                    If max_count > 0 Then
                        now_count = now_count + 1
                        '平均回数上限に達した場合は上書きにするか確認を出す
                        If max_count < now_count Then
                            If setMessage(4, "平均回数が上限です。データを削除して上書き測定しますか？") = False Then
                                Me.Cursor = System.Windows.Forms.Cursors.Default
                                blnKokuryuSokutei = False
                                Call fncLockUnlock(True, 1)
                                Exit Sub
                            End If
                            dic分類.Add("米の種類", "1")       'うるち
                            Call Class_kokuryu.CleanMeasValueForDic(dic分類)
                            flgChangeKind = True
                            now_count = 1
                        End If
                    Else
                        '平均回数の設定が無ければ測定結果のみ確認を出す
                        'UPGRADE_WARNING: Val に新しい既定のプロパティを適用し、新しい動作をするかどうか調べてください。 その他のクリックしてください。
                        If Val(dic分類("測定粒数")) <> 0 Then
                            If setMessage(2, "測定結果が存在します。" & vbCrLf & "上書きしますか？") = False Then
                                Me.Cursor = System.Windows.Forms.Cursors.Default
                                blnKokuryuSokutei = False
                                Call fncLockUnlock(True, 1)
                                Exit Sub
                            End If
                        End If
                    End If

                    ' Same mode choice as case 0, with kind code 1 and the svKey3/svKey4 pair.
                    If optSmode_0.Checked = True Then
                        mFormSokuteiKomeKantei = New Form_SokuteiKomeKantei(1, Unit_KokuryuOrKomeKantei, max_count, 1, CInt(txtSokuteiTime.Value), 0, flgChangeKind)
                    ElseIf optSmode_1.Checked = True Then
                        mFormSokuteiKomeKantei = New Form_SokuteiKomeKantei(1, Unit_KokuryuOrKomeKantei, max_count, 2, 0, CInt(txtTubuCount.Value), flgChangeKind)
                    ElseIf optSmode_2.Checked = True Then
                        mFormSokuteiKomeKantei = New Form_SokuteiKomeKantei(1, Unit_KokuryuOrKomeKantei, max_count, 3, 0, 0, flgChangeKind)
                    Else
                        Me.Cursor = System.Windows.Forms.Cursors.Default
                        blnKokuryuSokutei = False
                        Call fncLockUnlock(True, 1)
                        Exit Sub
                    End If

                    mFormSokuteiKomeKantei.SetSoftNo(svKey3)
                    mFormSokuteiKomeKantei.SetSampleNo(svKey4)
                    mFormSokuteiKomeKantei.SetGazouMode(chkOmote.Checked, chkOmote2.Checked, chkDoukatu.Checked, chkAtumi.Checked, chkUra.Checked, chkCompress.Checked)
                    mFormSokuteiKomeKantei.Show(Me)

                Case Else
                    Exit Sub

            End Select

            ' Same window stacking as in KokuryuStart, applied to the Kantei form.
            If blnSyokumiSokutei = True Then
                If (Not (mFormSokuteiKomeKantei Is Nothing)) Then
                    mFormSokuteiKomeKantei.Location = New System.Drawing.Point(Me.Location.X + 300, Me.Location.Y + 400)
                End If
                If (Not (mFormSyokumi Is Nothing)) Then
                    mFormSyokumi.Location = New System.Drawing.Point(Me.Location.X + 300, Me.Location.Y + 150)
                End If
            End If


        Catch ex As Exception
            Me.Cursor = System.Windows.Forms.Cursors.Default
            Call setErrMessage(1, ex.Message)
            blnKokuryuSokutei = False
            Call fncLockUnlock(True, 1)
            Exit Sub

        End Try


    End Sub

    ''' <summary>
    ''' Forwards cancel only when a grain form was ever created. The reference is not cleared here,
    ''' so a later call reaches the same form again.
    ''' </summary>
    Public Sub KokuryuCancel()
        If (Not (mFormSokutei Is Nothing)) Then
            mFormSokutei.KokuryuSokutei_Cancel()
        End If
    End Sub

    ''' <summary>
    ''' Same forwarding for the Kantei measurement form.
    ''' </summary>
    Public Sub KomeKanteiCancel()
        If (Not (mFormSokuteiKomeKantei Is Nothing)) Then
            mFormSokuteiKomeKantei.Cancel()
        End If
    End Sub

End Class
