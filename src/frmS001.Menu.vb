' Handles the two sets of ribbon buttons on this measurement form. One handler validates the
' current input and then runs one command: 新規作成 (new record), 受入 (intake), 画像 (image), 製粉
' (milling), 入力待ち (wait for input) or 戻る (back). The other handler steps through the records and
' redraws them. Both handlers branch on cmdsw1, which selects one of four parallel families: W
' with mRs2 and svKey1/svKey2, B with mRs4 and svKey3/svKey4, J with mRs104 and svKey5/svKey6, and
' O with mRs204 and svKey7/svKey8. The svKey pairs hold the ソフトNo and サンプルNo last read or
' displayed; the image command and the new-record search read them. Each path sets the wait cursor
' first, and every early Exit Sub must set the cursor back itself.
Imports System.Windows.Forms
Imports GrapeCity.Win.Editors

Partial Public Class frmS001
    Inherits System.Windows.Forms.Form


#Region "イベント"

    '-----------------------------------------------------------------------------------
    'メニュー＋ボタンのClick
    '-----------------------------------------------------------------------------------
    Private Sub SSRibbon_Menu_Click(sender As Object, e As EventArgs) _
                                    Handles SSRibbon1_0.Click, SSRibbon1_2.Click, SSRibbon1_7.Click, SSRibbon1_6.Click, SSRibbon1_4.Click, SSRibbon1_3.Click
        ' Runs for each menu button listed in Handles and tells them apart only by their Name
        ' string, so a renamed control falls into Case Else below. isReadOnly is not assigned
        ' again in this handler; it is only passed to chkDNANyuryokuChk and the updData routines.
        Dim isReadOnly As Boolean = False
        Dim obj As GrapeCity.Win.Buttons.GcShapeButton
        Dim i As Long
        ' curSoftNo and curSampNo are Long and are filled with CLng. They hold the key pair being
        ' compared while the new-record branch walks the record set.
        Dim curSoftNo As Long, curSampNo As Long

        ' The cast raises InvalidCastException if a control that is not a GcShapeButton is ever
        ' wired to this handler.
        obj = CType(sender, GrapeCity.Win.Buttons.GcShapeButton)
        '書込時、USBの認証チェックを行う
        Check_USBKEY()
        ' The wait cursor stays on until an exit path sets Cursors.Default again. The 戻る path
        ' closes and disposes the form instead.
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        '検索項目初期化
        Select Case cmdsw1  'Form_Sub001.vbのイベントにACTIVATEも走っているため
            ' Before any command runs, the active mode's data goes through updSyoki and its
            ' updData routine with False as the second argument. The new-record branch later
            ' repeats this with True. Mode 3 (updDataO) takes no second argument.
            Case 0
                updSyoki()
                updDataW(isReadOnly, False)
            Case 1
                updSyoki()
                updDataB(isReadOnly, False)
            Case 2
                updSyoki()
                updDataJ(isReadOnly, False)
            Case 3
                updSyoki()
                updDataO(isReadOnly)
        End Select

        ' Decides whether the command may go ahead at all. SSRibbon1_0 has no check here, so a new
        ' record can be made even when CheckRecordNull reports that there are no records.
        Select Case obj.Name
            Case "SSRibbon1_0"   '新規作成後
            ' For 戻る, validation runs only when the mode's count (lngWcount here) is above zero,
            ' so leaving an empty set skips every check. Any failed check keeps the form open and
            ' leaves its record set as it was.
            Case "SSRibbon1_7"   '戻る
                Select Case cmdsw1
                    Case 0
                        If lngWcount > 0 Then
                            If chkNyuryoku1() <> 0 Then
                                Me.Cursor = System.Windows.Forms.Cursors.Default
                                Exit Sub
                            End If
                            '入力チェック
                            If chkNyuryoku2() <> 0 Then
                                Me.Cursor = System.Windows.Forms.Cursors.Default
                                Exit Sub
                            End If


                            ' chkDNANyuryokuChk signals failure by returning False. The two
                            ' chkNyuryoku checks signal failure with any nonzero result.
                            If chkDNANyuryokuChk(isReadOnly) = False Then
                                Me.Cursor = System.Windows.Forms.Cursors.Default
                                Exit Sub
                            End If

                            ' After all three checks pass, the update pair runs again with the
                            ' same False setting as the opening call.
                            updSyoki()
                            updDataW(isReadOnly, False)
                        End If
                        ' An ADO State of 0 means closed, so Close is called only on an open
                        ' record set; closing one that is already closed raises an error.
                        If mRs2.State <> 0 Then
                            mRs2.Close()
                        End If

                    ' Mode 1 follows the same steps, checked against lngBcount and closing mRs4.
                    Case 1
                        If lngBcount > 0 Then
                            If chkNyuryoku1() <> 0 Then
                                Me.Cursor = System.Windows.Forms.Cursors.Default
                                Exit Sub
                            End If

                            '入力チェック
                            If chkNyuryoku2() <> 0 Then
                                Me.Cursor = System.Windows.Forms.Cursors.Default
                                Exit Sub
                            End If

                            If chkDNANyuryokuChk(isReadOnly) = False Then
                                Me.Cursor = System.Windows.Forms.Cursors.Default
                                Exit Sub
                            End If

                            updSyoki()
                            updDataB(isReadOnly, False)
                        End If
                        If mRs4.State <> 0 Then
                            mRs4.Close()
                        End If

                    ' Mode 2 follows the same steps, checked against lngJcount and closing mRs104.
                    Case 2
                        If lngJcount > 0 Then
                            If chkNyuryoku1() <> 0 Then
                                Me.Cursor = System.Windows.Forms.Cursors.Default
                                Exit Sub
                            End If

                            '入力チェック
                            If chkNyuryoku2() <> 0 Then
                                Me.Cursor = System.Windows.Forms.Cursors.Default
                                Exit Sub
                            End If


                            If chkDNANyuryokuChk(isReadOnly) = False Then
                                Me.Cursor = System.Windows.Forms.Cursors.Default
                                Exit Sub
                            End If

                            updSyoki()
                            updDataJ(isReadOnly, False)
                        End If
                        If mRs104.State <> 0 Then
                            mRs104.Close()
                        End If
                    ' Mode 3 follows the same steps with lngOcount and mRs204. updDataO takes only
                    ' isReadOnly.
                    Case 3
                        If lngOcount > 0 Then
                            If chkNyuryoku1() <> 0 Then
                                Me.Cursor = System.Windows.Forms.Cursors.Default
                                Exit Sub
                            End If

                            '入力チェック
                            If chkNyuryoku2() <> 0 Then
                                Me.Cursor = System.Windows.Forms.Cursors.Default
                                Exit Sub
                            End If

                            If chkDNANyuryokuChk(isReadOnly) = False Then
                                Me.Cursor = System.Windows.Forms.Cursors.Default
                                Exit Sub
                            End If

                            updSyoki()
                            updDataO(isReadOnly)
                        End If
                        If mRs204.State <> 0 Then
                            mRs204.Close()
                        End If
                End Select

                'メニューフォームをすぐに開く
                Form_Main.Enabled = True
                ' Form_Main is shown, and Update paints it at once, so the menu appears while this
                ' form is still being torn down.
                Form_Main.Show()
                Form_Main.Update()

                ' Setting the three sub-form references to Nothing drops them. The forms
                ' themselves are not closed here.
                If mFormSokutei IsNot Nothing Then
                    mFormSokutei = Nothing
                End If
                If mFormIkkatu IsNot Nothing Then
                    mFormIkkatu = Nothing
                End If
                If mFormSyokumi IsNot Nothing Then
                    mFormSyokumi = Nothing
                End If

                '入力待ちフォームを閉じる
                frmS0014.Close()
                ' frmS0014 is closed and disposed together with this form, because 入力待ち only hides
                ' this form while frmS0014 stays shown.
                frmS0014.Dispose()

                'このフォームを閉じる
                Me.Close()
                Me.Dispose()
                GC.Collect()
                ' The handler must return right after Dispose, because the code below works with
                ' this form's controls and record sets.
                Exit Sub

            Case "SSRibbon1_2"
                ' 受入 needs at least one record. When CheckRecordNull returns True, the user is
                ' told to create a measurement record first and nothing else runs.
                If CheckRecordNull() Then
                    Me.Cursor = System.Windows.Forms.Cursors.Default
                    setMessage(2, "レコードがありません。測定レコード作成を行ってください。")
                    Exit Sub
                End If

            Case Else
                ' The image, milling and wait-for-input buttons also need a record, but they stop
                ' without a message.
                If CheckRecordNull() Then
                    Me.Cursor = System.Windows.Forms.Cursors.Default
                    Exit Sub
                End If
        End Select

        '入力チェック
        If chkNyuryoku1() <> 0 Then
            Me.Cursor = System.Windows.Forms.Cursors.Default
            Exit Sub
        End If

        ' chkNyuryoku2 is skipped only for the new-record button. chkNyuryoku1 and
        ' chkDNANyuryokuChk apply to every command that reaches this point.
        If CType(sender, GrapeCity.Win.Buttons.GcShapeButton).Name <> "SSRibbon1_0" Then
            '入力チェック
            If chkNyuryoku2() <> 0 Then
                Me.Cursor = System.Windows.Forms.Cursors.Default
                Exit Sub
            End If
        End If

        If chkDNANyuryokuChk(isReadOnly) = False Then
            Me.Cursor = System.Windows.Forms.Cursors.Default
            Exit Sub
        End If


        '初期値取得
        getSyokiti()

        ' getSyokiti has just loaded the initial values. The four txtKoumoku boxes are then
        ' blanked for every remaining command, including image and milling.
        Me.txtKoumoku1_0.Text = ""
        Me.txtKoumoku2_0.Text = ""
        Me.txtKoumoku3_0.Text = ""
        Me.txtKoumoku4_0.Text = ""


        Select Case CType(sender, GrapeCity.Win.Buttons.GcShapeButton).Name
            ' For a new record, the update pair runs with True as the second argument instead of
            ' the False used everywhere else. getSyokiti then reloads before the receipt date is
            ' added.
            Case "SSRibbon1_0"      '新規作成 **
                Select Case cmdsw1
                    Case 0
                        updSyoki()
                        updDataW(isReadOnly, True)
                    Case 1
                        updSyoki()
                        updDataB(isReadOnly, True)
                    Case 2
                        updSyoki()
                        updDataJ(isReadOnly, True)
                    Case 3
                        updSyoki()
                        updDataO(isReadOnly)
                End Select

                '初期値取得
                getSyokiti()

                ' 受付日付 is stored as today's local date in yyyy/MM/dd form: four-digit year,
                ' two-digit month and day, separated by slashes.
                Me.dic分類.Add("受付日付", DateTime.Now.ToString("yyyy/MM/dd"))
                Select Case cmdsw1
                    Case 0
                        ' insDataW runs first. mRs2 is then closed if open before getMeisaiW is
                        ' called, and the search below reads mRs2 only when getMeisaiW returns 0.
                        insDataW()
                        If mRs2.State <> 0 Then
                            mRs2.Close()
                        End If
                        '最後のレコードへ
                        curSoftNo = SOFTNO : curSampNo = lngReccntW
                        Select Case getMeisaiW()
                            Case 0
                                ' Makes at most lngWcount passes; each miss calls MoveNext and
                                ' reads that row's keys for the next pass. Example: svKey1=3,
                                ' svKey2=7, start pair (3,5), following rows (3,6) and (3,7). Pass
                                ' 1 misses and reads (3,6), pass 2 misses and reads (3,7), pass 3
                                ' matches and calls dspMeisaiW. With no match, nothing is
                                ' displayed.
                                For i = 1 To lngWcount
                                    If curSoftNo = svKey1 And curSampNo = svKey2 Then
                                        dspMeisaiW(False)
                                        Exit For
                                    Else
                                        mRs2.MoveNext()
                                        curSoftNo = CLng(mRs2.Fields("TDW_Main.ソフトNo").Value)
                                        curSampNo = CLng(mRs2.Fields("TDW_Main.サンプルNo").Value)
                                    End If
                                Next
                        End Select
                        ' svKey1/svKey2 take whatever pair the search ended on, matched or not.
                        ' getGraphW fills RsG1 and RsG2, and the graph is drawn only on a 0
                        ' result.
                        svKey1 = curSoftNo : svKey2 = curSampNo
                        Select Case getGraphW(RsG1, RsG2)
                            Case 0
                                dspGraphW(RsG1, RsG2)
                        End Select
                    Case 1
                        ' Mode 1 repeats the insert, close, search and graph steps using mRs4,
                        ' lngReccntB, lngBcount and svKey3/svKey4.
                        insDataB()
                        If mRs4.State <> 0 Then
                            mRs4.Close()
                        End If
                        '最後のレコードへ
                        curSoftNo = SOFTNO : curSampNo = lngReccntB
                        Select Case getMeisaiB()
                            Case 0
                                For i = 1 To lngBcount
                                    If curSoftNo = svKey3 And curSampNo = svKey4 Then
                                        dspMeisaiB(False)
                                        Exit For
                                    Else
                                        mRs4.MoveNext()
                                        curSoftNo = CLng(mRs4.Fields("TDB_Main.ソフトNo").Value)
                                        curSampNo = CLng(mRs4.Fields("TDB_Main.サンプルNo").Value)
                                    End If
                                Next
                        End Select
                        svKey3 = curSoftNo : svKey4 = curSampNo
                        Select Case getGraphB(RsG1, RsG2)
                            Case 0
                                dspGraphB(RsG1, RsG2)
                        End Select
                    Case 2
                        ' Mode 2 repeats the same steps using mRs104, lngReccntJ, lngJcount and
                        ' svKey5/svKey6.
                        insDataJ()
                        If mRs104.State <> 0 Then
                            mRs104.Close()
                        End If
                        '最後のレコードへ
                        curSoftNo = SOFTNO : curSampNo = lngReccntJ
                        Select Case getMeisaiJ()
                            Case 0
                                For i = 1 To lngJcount
                                    If curSoftNo = svKey5 And curSampNo = svKey6 Then
                                        dspMeisaiJ(False)
                                        Exit For
                                    Else
                                        mRs104.MoveNext()
                                        curSoftNo = CLng(mRs104.Fields("TDJ_Main.ソフトNo").Value)
                                        curSampNo = CLng(mRs104.Fields("TDJ_Main.サンプルNo").Value)
                                    End If
                                Next
                        End Select
                        svKey5 = curSoftNo : svKey6 = curSampNo
                        Select Case getGraphJ(RsG1, RsG2)
                            Case 0
                                dspGraphJ(RsG1, RsG2)
                        End Select
                    Case 3
                        ' Mode 3 runs the same insert and search over mRs204 with svKey7/svKey8.
                        ' It has no graph step, and dspMeisaiO takes no argument.
                        insDataO()
                        If mRs204.State <> 0 Then
                            mRs204.Close()
                        End If
                        '最後のレコードへ
                        curSoftNo = SOFTNO : curSampNo = lngReccntO
                        Select Case getMeisaiO()
                            Case 0
                                For i = 1 To lngOcount
                                    If curSoftNo = svKey7 And curSampNo = svKey8 Then
                                        dspMeisaiO()
                                        Exit For
                                    Else
                                        mRs204.MoveNext()
                                        curSoftNo = CLng(mRs204.Fields("TDO_Main.ソフトNo").Value)
                                        curSampNo = CLng(mRs204.Fields("TDO_Main.サンプルNo").Value)
                                    End If
                                Next
                        End Select
                        svKey7 = curSoftNo : svKey8 = curSampNo
                End Select

                ' Repaints the whole form once the new record and its graph are in place.
                Me.Refresh()

            Case "SSRibbon1_2" '受入

                ' Intake first checks the LAN link through Class_LAN. Without a link, the user is
                ' told the grain discriminator cannot be reached and no dialog opens.
                If Class_LAN.Communication_CheckExistLAN() = False Then
                    Me.Cursor = System.Windows.Forms.Cursors.Default
                    setMessage(2, "穀粒判別器との接続が確認できません。")
                    Exit Sub
                End If

                ' A new Form_Discharge is created on each click, shown modally over this form,
                ' then closed and disposed.
                Dim dischargeFm = New Form_Discharge
                dischargeFm.ShowDialog(Me)
                dischargeFm.Close()
                dischargeFm.Dispose()

            Case "SSRibbon1_3"      '画像
                ' Form_Gazou is the default form instance, so the values set here stay on it until
                ' it is disposed. The record keys come from the mode's svKey pair and the three
                ' grain counts from dic分類; CInt raises an error for a value that is not numeric.
                ' nRiceMode is 1 for mode 0, 0 for mode 1 and 2 for mode 2.
                With Form_Gazou
                    Select Case cmdsw1
                        Case 0
                            .nSoftNo = svKey1
                            .nSampleNo = svKey2
                            .nTubu1 = CInt(dic分類.Item("個別1_測定粒数"))
                            .nTubu2 = CInt(dic分類.Item("個別2_測定粒数"))
                            .nTubu3 = CInt(dic分類.Item("個別3_測定粒数"))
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
                            .nRiceMode = 2
                        Case 3

                    End Select


                    ' AndAlso keeps fnc_GazouChk from being called in mode 3, where no properties
                    ' were set. The dialog opens only when fnc_GazouChk returns True. Disposing
                    ' the default instance makes the next use of Form_Gazou create a new one.
                    If cmdsw1 <> 3 AndAlso .fnc_GazouChk Then
                        .ShowDialog(Me)
                        .Close()
                        .Dispose()
                        GC.Collect()
                    End If

                End With
            Case "SSRibbon1_4"      '製粉
                ' frmS002 is shown modally and then disposed, so the next click gets a new default
                ' instance.
                frmS002.ShowDialog(Me)
                frmS002.Dispose()
                GC.Collect()
            Case "SSRibbon1_6"      '入力待ち
                ' 入力待ち only hides this form, which stays alive with its open record sets; 戻る later
                ' closes frmS0014 as well. The handler still goes on to dspMaster below.
                frmS0014.Show()
                Me.Hide()
            Case "SSRibbon1_7"      '戻る **
                '初期値取得
                getSyokiti()
                Select Case cmdsw1
                    Case 0
                        updSyoki()
                        updDataW(isReadOnly, False)
                    Case 1
                        updSyoki()
                        updDataB(isReadOnly, False)
                    Case 2
                        updSyoki()
                        updDataJ(isReadOnly, False)
                    Case 3
                        updSyoki()
                        updDataO(isReadOnly)
                End Select

                Select Case cmdsw1
                    Case 0
                        If mRs2.State <> 0 Then
                            mRs2.Close()
                        End If
                    Case 1
                        If mRs4.State <> 0 Then
                            mRs4.Close()
                        End If
                    Case 2
                        If mRs104.State <> 0 Then
                            mRs104.Close()
                        End If

                    Case 3
                        If mRs204.State <> 0 Then
                            mRs204.Close()
                        End If
                End Select

                'メニューフォームをすぐに開く
                Form_Main.Enabled = True
                Form_Main.Show()

                'このフォームを閉じる
                Me.Close()
                Me.Dispose()
                GC.Collect()
                Exit Sub

        End Select

        'コントロールのマスター値を読み込み
        dspMaster()

        ' Every command that neither exits early nor closes the form ends here, reloading master
        ' values into the controls with dspMaster and restoring the cursor.
        Me.Cursor = System.Windows.Forms.Cursors.Default
        GC.Collect()

    End Sub

    '-----------------------------------------------------------------------------------
    'レコード移動ボタンのClick
    '-----------------------------------------------------------------------------------
    Private Sub SSRibbon4_Click(sender As Object, e As EventArgs) _
                                Handles SSRibbon4_0.Click, SSRibbon4_3.Click, SSRibbon4_2.Click, SSRibbon4_1.Click
        ' Moves through the active mode's record set: SSRibbon4_0 goes to the last row, 4_1 to the
        ' next, 4_2 to the previous and 4_3 to the first. The same three input checks and
        ' CheckRecordNull run first, so no move happens while the current input fails a check.
        Dim isReadOnly As Boolean
        Dim obj As GrapeCity.Win.Buttons.GcShapeButton

        obj = CType(sender, GrapeCity.Win.Buttons.GcShapeButton)
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        '入力チェック
        If chkNyuryoku1() <> 0 Then
            Me.Cursor = System.Windows.Forms.Cursors.Default
            Exit Sub
        End If

        '入力チェック
        If chkNyuryoku2() <> 0 Then
            Me.Cursor = System.Windows.Forms.Cursors.Default
            Exit Sub
        End If

        ' isReadOnly is set to False on every click before it is passed on.
        isReadOnly = False
        If chkDNANyuryokuChk(isReadOnly) = False Then
            Me.Cursor = System.Windows.Forms.Cursors.Default
            Exit Sub
        End If

        If CheckRecordNull() Then
            Me.Cursor = System.Windows.Forms.Cursors.Default
            Exit Sub
        End If

        '個数取得
        updSyoki()

        ' updSyoki runs once, then the mode's updData routine runs before the record set moves, so
        ' the record being left is processed first.
        Select Case cmdsw1
            Case 0
                updDataW(isReadOnly, False)
                ' A move happens only when the mode's count is nonzero. With zero records no keys
                ' are read, and only dspMaster runs after the Select.
                If lngWcount <> 0 Then

                    Select Case obj.Name
                        Case "SSRibbon4_0"
                            mRs2.MoveLast()
                        Case "SSRibbon4_1"
                            ' Next and previous stop at the ends. Stepping past the last row sets
                            ' EOF; MoveLast puts the record set back, and the handler returns
                            ' without redisplaying or calling dspMaster. Example: on row 10 of 10,
                            ' Next sets EOF, MoveLast returns to row 10, and the screen does not
                            ' change.
                            mRs2.MoveNext()
                            If mRs2.EOF Then
                                mRs2.MoveLast()
                                Me.Cursor = System.Windows.Forms.Cursors.Default
                                Exit Sub
                            End If
                        Case "SSRibbon4_2"
                            ' The start of the set is handled the same way, using BOF and
                            ' MoveFirst.
                            mRs2.MovePrevious()
                            If mRs2.BOF Then
                                mRs2.MoveFirst()
                                Me.Cursor = System.Windows.Forms.Cursors.Default
                                Exit Sub
                            End If
                        Case "SSRibbon4_3"
                            mRs2.MoveFirst()
                    End Select

                    ' The new current row's keys are stored in svKey1/svKey2, converted with CInt
                    ' here, while the new-record search uses CLng.
                    svKey1 = CInt(mRs2.Fields("TDW_Main.ソフトNo").Value)
                    svKey2 = CInt(mRs2.Fields("TDW_Main.サンプルNo").Value)

                    ' The detail is redrawn with False, and the graph is drawn only when getGraphW
                    ' returns 0.
                    dspMeisaiW(False)

                    Select Case getGraphW(RsG1, RsG2)
                        Case 0
                            dspGraphW(RsG1, RsG2)
                    End Select

                End If

            Case 1
                ' Mode 1 makes the same moves on mRs4 and stores the keys in svKey3/svKey4.
                updDataB(isReadOnly, False)
                If lngBcount <> 0 Then

                    Select Case obj.Name
                        Case "SSRibbon4_0"
                            mRs4.MoveLast()
                        Case "SSRibbon4_1"
                            mRs4.MoveNext()
                            If mRs4.EOF Then
                                mRs4.MoveLast()
                                Me.Cursor = System.Windows.Forms.Cursors.Default
                                Exit Sub
                            End If
                        Case "SSRibbon4_2"
                            mRs4.MovePrevious()
                            If mRs4.BOF Then
                                mRs4.MoveFirst()
                                Me.Cursor = System.Windows.Forms.Cursors.Default
                                Exit Sub
                            End If
                        Case "SSRibbon4_3"
                            mRs4.MoveFirst()
                    End Select

                    svKey3 = CInt(mRs4.Fields("TDB_Main.ソフトNo").Value)
                    svKey4 = CInt(mRs4.Fields("TDB_Main.サンプルNo").Value)

                    dspMeisaiB(False)


                    Select Case getGraphB(RsG1, RsG2)
                        Case 0
                            dspGraphB(RsG1, RsG2)
                    End Select

                End If

            Case 2
                ' Mode 2 makes the same moves on mRs104 and stores the keys in svKey5/svKey6.
                updDataJ(isReadOnly, False)
                If lngJcount <> 0 Then

                    Select Case obj.Name
                        Case "SSRibbon4_0"
                            mRs104.MoveLast()
                        Case "SSRibbon4_1"
                            mRs104.MoveNext()
                            If mRs104.EOF Then
                                mRs104.MoveLast()
                                Me.Cursor = System.Windows.Forms.Cursors.Default
                                Exit Sub
                            End If
                        Case "SSRibbon4_2"
                            mRs104.MovePrevious()
                            If mRs104.BOF Then
                                mRs104.MoveFirst()
                                Me.Cursor = System.Windows.Forms.Cursors.Default
                                Exit Sub
                            End If
                        Case "SSRibbon4_3"
                            mRs104.MoveFirst()
                    End Select

                    svKey5 = CInt(mRs104.Fields("TDJ_Main.ソフトNo").Value)
                    svKey6 = CInt(mRs104.Fields("TDJ_Main.サンプルNo").Value)

                    dspMeisaiJ(False)


                    Select Case getGraphJ(RsG1, RsG2)
                        Case 0
                            dspGraphJ(RsG1, RsG2)
                    End Select

                End If


            Case 3
                ' Mode 3 moves mRs204 and stores svKey7/svKey8, but has no graph step.
                updDataO(isReadOnly)
                If lngOcount <> 0 Then

                    Select Case obj.Name
                        Case "SSRibbon4_0"
                            mRs204.MoveLast()
                        Case "SSRibbon4_1"
                            mRs204.MoveNext()
                            If mRs204.EOF Then
                                mRs204.MoveLast()
                                Me.Cursor = System.Windows.Forms.Cursors.Default
                                Exit Sub
                            End If
                        Case "SSRibbon4_2"
                            mRs204.MovePrevious()
                            If mRs204.BOF Then
                                mRs204.MoveFirst()
                                Me.Cursor = System.Windows.Forms.Cursors.Default
                                Exit Sub
                            End If
                        Case "SSRibbon4_3"
                            mRs204.MoveFirst()
                    End Select

                    svKey7 = CInt(mRs204.Fields("TDO_Main.ソフトNo").Value)
                    svKey8 = CInt(mRs204.Fields("TDO_Main.サンプルNo").Value)

                    dspMeisaiO()

                End If

        End Select

        'コントロールのマスター値を読み込み
        dspMaster()

        ' Ends the same way as the menu handler: default cursor, then GC.Collect.
        Me.Cursor = System.Windows.Forms.Cursors.Default
        GC.Collect()
    End Sub

#End Region

End Class
