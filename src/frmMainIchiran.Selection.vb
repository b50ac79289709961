' Handles the result list's ribbon buttons, grid clicks and checked-row collection. The button
' handler dispatches on the button's control name. cmdsw1 picks which of four data kinds is
' active, and with it which key pair is used: svKey1/2, svKey3/4, svKey5/6 or svKey7/8.
' sentakuData turns the rows checked in column 0 of the grid into DataKey and lngKeycnt. The
' delete, export and other selection-based actions call it first and stop when lngKeycnt is 0. The
' grid events copy the clicked row's key from DataKeysv into the active key pair and refresh the
' detail display.
Option Strict Off
Option Explicit On

Partial Public Class frmMainIchiran
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' One handler serves nine buttons and branches on the sender's Name. The USB key check runs on
    ''' every click. Each Exit Select in the guards below still reaches the cursor reset and the
    ''' sample-count labels at the end. Only SSRibbon1_7 leaves through Exit Sub and skips them.
    ''' </summary>
    Private Sub SSRibbon1_Click(sender As Object, e As EventArgs) Handles SSRibbon1_5.Click, SSRibbon1_4.Click, SSRibbon1_3.Click, SSRibbon1_2.Click, SSRibbon1_1.Click, SSRibbon1_6.Click, SSRibbon1_8.Click, SSRibbon1_7.Click, SSRibbon1_0.Click
        ' With Option Strict Off the sender is converted implicitly. A sender that is not a
        ' GcShapeButton throws an invalid cast here.
        Dim temp_obj As GrapeCity.Win.Buttons.GcShapeButton = sender

        'ユーエスビーキー確認
        Call Check_USBKEY()

        Me.Cursor = Cursors.WaitCursor

        temp_obj = sender

        Dim i As Long
        Dim kVal As Long
        Dim kVal2 As Long
        Dim temp As String = temp_obj.Name
        Select Case temp

            Case "SSRibbon1_0"

                ' The grid and both counters are cleared before the search dialog opens. With
                ' spMeisaicnt at 0, sentakuData returns at once until a new search refills the
                ' grid.
                Call clSpread()

                spMeisaicnt = 0
                lngKeycnt = 0

                frmMainKensaku.ShowDialog(Me)

            Case "SSRibbon1_1"

                ' An empty grid shows a no-data message, and Exit Select skips the rest of this
                ' case.
                If vaSpread1_Sheet1.RowCount <= 0 Then
                    setMessage(1, "データがありません。")
                    Exit Select
                End If

                ' DataKey is rebuilt from the checked rows, and lngKeycnt holds how many there
                ' were. Zero means nothing is checked, so delData is never reached without a
                ' selection.
                Call sentakuData()

                If lngKeycnt = 0 Then
                    Call setMessage(1, "データを選択してください。")
                    Exit Select
                End If

                '削除処理呼出！
                Call delData()

            Case "SSRibbon1_2"

                If vaSpread1_Sheet1.RowCount <= 0 Then
                    setMessage(1, "データがありません。")
                    Exit Select
                End If

                With Form_Gazou

                    ' The current key pair of the active mode is passed to the image form. The
                    ' rice mode maps cmdsw1 0→1, 1→0 and 2→2. Mode 3 sets nothing, and its dialog
                    ' is skipped at the check below.
                    Select Case cmdsw1
                        Case 0
                            .nSoftNo = svKey1
                            .nSampleNo = svKey2
                            .nTubu1 = dic("個別1_測定粒数")
                            .nTubu2 = dic("個別2_測定粒数")
                            .nTubu3 = dic("個別3_測定粒数")
                            .nRiceMode = 1
                        Case 1
                            .nSoftNo = svKey3
                            .nSampleNo = svKey4
                            .nTubu1 = dic("個別1_測定粒数")
                            .nTubu2 = dic("個別2_測定粒数")
                            .nTubu3 = dic("個別3_測定粒数")
                            .nRiceMode = 0
                        Case 2
                            .nSoftNo = svKey5
                            .nSampleNo = svKey6
                            .nTubu1 = dic("個別1_測定粒数")
                            .nTubu2 = dic("個別2_測定粒数")
                            .nTubu3 = dic("個別3_測定粒数")
                            .nRiceMode = 2
                        Case 3

                    End Select

                    If cmdsw1 <> 3 Then
                        ' "And" does not short-circuit, so fnc_GazouChk is always called before
                        ' bGazou is read. The dialog opens only when both are True.
                        If .fnc_GazouChk() = True And .bGazou = True Then
                            .ShowDialog(Me)
                            .Close()
                            .Dispose()
                            GC.Collect()
                        End If
                    End If

                End With

            Case "SSRibbon1_3"

                ' This dialog opens without the empty-grid or selection checks the other actions
                ' use.
                frmS0034.ShowDialog(Me)
                frmS0034.Dispose()
                GC.Collect()

            Case "SSRibbon1_4"

                If vaSpread1_Sheet1.RowCount <= 0 Then
                    setMessage(1, "データがありません。")
                    Exit Select
                End If

                Call sentakuData()

                If lngKeycnt = 0 Then
                    Call setMessage(1, "データを選択してください。")
                    Exit Select
                End If

                ' CSVOutputFlag is True only while frmS0012 is open as a modal dialog. It is set
                ' back to False right after the dialog closes.
                CSVOutputFlag = True

                frmS0012.ShowDialog(Me)
                frmS0012.Dispose()

                CSVOutputFlag = False

                GC.Collect()

            Case "SSRibbon1_5"

                If vaSpread1_Sheet1.RowCount <= 0 Then
                    setMessage(1, "データがありません。")
                    Exit Select
                End If

                Call sentakuData()

                If lngKeycnt = 0 Then
                    Call setMessage(1, "データが選択されていません。")
                    Exit Select
                End If

                ' frmS003 is shown modelessly and this form is only hidden, not closed, so its
                ' grid and keys remain in memory.
                frmS003.Show()
                Me.Hide()

            Case "SSRibbon1_6"

                If vaSpread1_Sheet1.RowCount <= 0 Then
                    setMessage(1, "データがありません。")
                    Exit Select
                End If

                Call sentakuData()

                If lngKeycnt = 0 Then
                    Call setMessage(1, "データを選択してください。")
                    Exit Select
                End If

                With Form_Ryusen
                    .ShowDialog(Me)
                    .Dispose()
                    GC.Collect()
                End With

            Case "SSRibbon1_7"

                ' Returns to the measurement screen positioned on the record currently selected
                ' here. The active mode's recordsets are closed and the current key pair is saved
                ' in kVal/kVal2. getMeisaiW/B/J/O then reloads the data, and the loop walks
                ' forward to the record with the same key. Example: with lngWcount 3 and the saved
                ' key on the second record, pass 1 mismatches and advances, and pass 2 matches and
                ' displays it.
                Select Case cmdsw1
                    Case 0
                        If mRs2.State <> 0 Then mRs2.Close()
                        If mRs3.State <> 0 Then mRs3.Close()
                        kVal = svKey1
                        kVal2 = svKey2
                        ' A non-zero result clears the bar chart and the classification
                        ' dictionary, then shows the detail view without data.
                        If getMeisaiW() = 0 Then
                            ' With a single record the search loop is skipped. The code rewinds
                            ' and displays that first record, which is the same result.
                            If lngWcount > 1 Then
                                For i = 1 To lngWcount
                                    svKey1 = mRs2("TDW_Main.ソフトNo").Value
                                    svKey2 = mRs2("TDW_Main.サンプルNo").Value
                                    ' mRs2 and mRs3 advance together so the second recordset stays
                                    ' row-aligned with the first.
                                    If kVal = svKey1 And kVal2 = svKey2 Then
                                        Call frmMainSokutei.dspMeisaiW(False)
                                        If getGraphW(RsG1, RsG2, RsG3) = 0 Then frmMainSokutei.dspGraphW(RsG1, RsG2, RsG3)
                                        ' Exit Select leaves the innermost Select Case cmdsw1, not
                                        ' the outer button Select. Execution continues at
                                        ' dspMaster, and the rewind-to-first fallback below is
                                        ' skipped.
                                        Exit Select
                                    Else
                                        mRs2.MoveNext()
                                        mRs3.MoveNext()
                                    End If
                                Next
                            End If
                            ' Reached when no record matched the saved key: the first record
                            ' becomes current and is shown instead.
                            mRs2.MoveFirst()
                            mRs3.MoveFirst()
                            svKey1 = mRs2("TDW_Main.ソフトNo").Value
                            svKey2 = mRs2("TDW_Main.サンプルNo").Value
                            Call frmMainSokutei.dspMeisaiW(False)
                            If getGraphW(RsG1, RsG2, RsG3) = 0 Then frmMainSokutei.dspGraphW(RsG1, RsG2, RsG3)
                        Else
                            Call clearDrawBarChart2()
                            frmMainSokutei.dic分類.Clear()
                            Call frmMainSokutei.dspMeisaiW(False)
                        End If
                    Case 1
                        If mRs4.State <> 0 Then mRs4.Close()
                        If mRs5.State <> 0 Then mRs5.Close()
                        kVal = svKey3
                        kVal2 = svKey4
                        If getMeisaiB() = 0 Then
                            If lngBcount > 1 Then
                                For i = 1 To lngBcount
                                    svKey3 = mRs4("TDB_Main.ソフトNo").Value
                                    svKey4 = mRs4("TDB_Main.サンプルNo").Value
                                    ' Same search as mode 0, over mRs4/mRs5 and svKey3/svKey4.
                                    If kVal = svKey3 And kVal2 = svKey4 Then
                                        Call frmMainSokutei.dspMeisaiB(False)
                                        If getGraphB(RsG1, RsG2, RsG3) = 0 Then frmMainSokutei.dspGraphB(RsG1, RsG2, RsG3)
                                        Exit Select
                                    Else
                                        mRs4.MoveNext()
                                        mRs5.MoveNext()
                                    End If
                                Next
                            End If
                            mRs4.MoveFirst()
                            mRs5.MoveFirst()
                            svKey3 = mRs4("TDB_Main.ソフトNo").Value
                            svKey4 = mRs4("TDB_Main.サンプルNo").Value
                            Call frmMainSokutei.dspMeisaiB(False)
                            If getGraphB(RsG1, RsG2, RsG3) = 0 Then frmMainSokutei.dspGraphB(RsG1, RsG2, RsG3)
                        Else
                            Call clearDrawBarChart2()
                            frmMainSokutei.dic分類.Clear()
                            Call frmMainSokutei.dspMeisaiB(False)
                        End If
                    Case 2
                        If mRsJ11.State <> 0 Then mRsJ11.Close()
                        If mRsJ12.State <> 0 Then mRsJ12.Close()
                        kVal = svKey5
                        kVal2 = svKey6
                        If getMeisaiJ() = 0 Then
                            If lngJcount > 1 Then
                                For i = 1 To lngJcount
                                    ' For this mode only mRsJ11 is stepped, and the graph call
                                    ' takes two recordsets instead of three.
                                    svKey5 = mRsJ11("TDJ_Main.ソフトNo").Value
                                    svKey6 = mRsJ11("TDJ_Main.サンプルNo").Value
                                    If kVal = svKey5 And kVal2 = svKey6 Then
                                        Call frmMainSokutei.dspMeisaiJ(False)
                                        If getGraphJ(RsG1, RsG2) = 0 Then frmMainSokutei.dspGraphJ(RsG1, RsG2)
                                        Exit Select
                                    Else
                                        mRsJ11.MoveNext()
                                    End If
                                Next
                            End If
                            mRsJ11.MoveFirst()
                            svKey5 = mRsJ11("TDJ_Main.ソフトNo").Value
                            svKey6 = mRsJ11("TDJ_Main.サンプルNo").Value
                            Call frmMainSokutei.dspMeisaiJ(False)
                            If getGraphJ(RsG1, RsG2) = 0 Then frmMainSokutei.dspGraphJ(RsG1, RsG2)
                        Else
                            Call clearDrawBarChart2()
                            frmMainSokutei.dic分類.Clear()
                            Call frmMainSokutei.dspMeisaiJ(False)
                        End If
                    Case 3
                        If mRs204.State <> 0 Then mRs204.Close()
                        kVal = svKey7
                        kVal2 = svKey8
                        If getMeisaiO() = 0 Then
                            If lngOcount > 1 Then
                                For i = 1 To lngOcount
                                    ' This mode uses a single recordset and shows no graph, only
                                    ' the detail view.
                                    svKey7 = mRs204("TDO_Main.ソフトNo").Value
                                    svKey8 = mRs204("TDO_Main.サンプルNo").Value
                                    If kVal = svKey7 And kVal2 = svKey8 Then
                                        Call frmMainSokutei.dspMeisaiO()
                                        Exit Select
                                    Else
                                        mRs204.MoveNext()
                                    End If
                                Next
                            End If
                            mRs204.MoveFirst()
                            svKey7 = mRs204("TDO_Main.ソフトNo").Value
                            svKey8 = mRs204("TDO_Main.サンプルNo").Value
                            Call frmMainSokutei.dspMeisaiO()
                        Else
                            Call clearDrawBarChart2()
                            frmMainSokutei.dic分類.Clear()
                            Call frmMainSokutei.dspMeisaiO()
                        End If
                End Select

                ' Every mode ends here. The measurement form shows its master data and is
                ' repainted. The search form and this form are then closed and disposed, which is
                ' why Exit Sub skips the label updates below.
                Call frmMainSokutei.dspMaster()
                frmMainSokutei.Show()
                frmMainSokutei.Update()
                frmMainKensaku.Close()
                frmMainKensaku.Dispose()
                Me.Close()
                Me.Dispose()
                System.GC.Collect()
                Exit Sub

            Case "SSRibbon1_8"

                If vaSpread1_Sheet1.RowCount <= 0 Then
                    setMessage(1, "データがありません。")
                    Exit Select
                End If

                Call sentakuData()

                If lngKeycnt = 0 Then
                    Call setMessage(1, "データを選択してください。")
                    Exit Select
                End If

                frmS0036.ShowDialog(Me)
                frmS0036.Dispose()
                GC.Collect()

                ' frmS0036 leaves "Cancel" in DataFolder when nothing was done. Otherwise the grid
                ' is reloaded and the selection keys are dropped. When no rows remain, the menu is
                ' reset. DataFolder is emptied in both branches so a later dialog starts clean.
                If DataFolder <> "Cancel" Then

                    Call reSpread()
                    ReDim DataKey(0)

                    If vaSpread1_Sheet1.RowCount <= 0 Then Call clMenu()

                    DataFolder = ""
                Else
                    DataFolder = ""
                End If

        End Select

        Me.Cursor = Cursors.Default

        ' The first label shows the record count of the active mode, and the second shows
        ' lngSamplesu.
        Select Case cmdsw1
            Case 0
                lblSamplesu_0.Text = lngWcount
            Case 1
                lblSamplesu_0.Text = lngBcount
            Case 2
                lblSamplesu_0.Text = lngJcount
            Case 3
                lblSamplesu_0.Text = lngOcount
        End Select
        lblSamplesu_1.Text = lngSamplesu

    End Sub

    ''' <summary>
    ''' Two buttons switch between two panels, so exactly one is visible afterwards. Only the second
    ''' one fills its panel through dspSkensaku.
    ''' </summary>
    Private Sub SSRibbon4_0_Click(sender As Object, e As EventArgs) Handles SSRibbon4_0.Click, SSRibbon4_1.Click

        Dim temp_obj As GrapeCity.Win.Buttons.GcShapeButton = sender
        Dim temp As String = temp_obj.Name

        Select Case temp

            Case "SSRibbon4_0"

                SSPanel4_0.Visible = True
                SSPanel4_1.Visible = False


            Case "SSRibbon4_1"

                SSPanel4_0.Visible = False
                SSPanel4_1.Visible = True

                Call dspSkensaku()

        End Select

    End Sub

    ''' <summary>
    ''' Reads the row with ID 1 from the table named sName followed by "_検索", and loads column names
    ''' and widths into KensakusData. The result is 3 when that row is missing and 1 on any
    ''' exception. Otherwise the function returns its default of 0. The Finally block closes Rs1 on
    ''' every path, including the early Exit Function.
    ''' </summary>
    Private Function getKensakuInitial(ByRef sName As String, ByRef Cn As ADODB.Connection, ByRef Rs1 As ADODB.Recordset) As Integer

        Dim ItemCode As String
        Dim ItemCnt As Long
        Dim Sql As String
        Dim i As Integer


        Try

            Sql = "SELECT * FROM " & sName & "_検索 WHERE " & sName & "_検索.ID=1"
            ' A static cursor is used so that RecordCount is available right after the open.
            Rs1.Open(Sql, Cn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)
            If Rs1.RecordCount > 0 Then
            Else
                getKensakuInitial = 3
                Exit Function
            End If

            ' Indices 0 to 150 exist, but only 1 to 60 can be filled, and index 0 stays unused.
            ReDim KensakusData(150)
            i = 1
            For ItemCnt = 1 To 60

                ItemCode = "項目" & ItemCnt
                ' Loading stops at the first empty item name. Example: with 項目1 to 項目5 filled and
                ' 項目6 empty, entries 1 to 5 are set and the loop ends at pass 6.
                If fncNullString(Rs1(ItemCode).Value, "") = "" Then Exit For
                KensakusData(i).Koumoku = fncNullString(Rs1(ItemCode).Value, "")
                ItemCode = "幅" & ItemCnt
                ' The width is taken as the raw field value, without the null conversion used for
                ' the name.
                KensakusData(i).Haba = Rs1(ItemCode).Value
                i = i + 1

            Next ItemCnt

        Catch ex As Exception
            'エラー時の処理
            getKensakuInitial = 1

        Finally
            'オープンされていればクローズする
            If Rs1.State = ADODB.ObjectStateEnum.adStateOpen Then Rs1.Close()
        End Try

    End Function

    ''' <summary>
    ''' A click in column 0 toggles the row's check mark: 0 becomes 1 and anything else becomes 0.
    ''' Any click on a data row then makes that row the current record.
    ''' </summary>
    Private Sub vaSpread1_CellClick(sender As Object, e As FarPoint.Win.Spread.CellClickEventArgs) Handles vaSpread1.CellClick

        With vaSpread1_Sheet1
            Dim vRow As Long

            If .RowCount = 0 Then Exit Sub
            ' Clicks on column headers change neither the check marks nor the current record.
            If e.ColumnHeader = True Then Exit Sub
            If e.Column = 0 Then
                .Cells(e.Row, 0).Value = IIf(.Cells(e.Row, 0).Value = 0, 1, 0)
                vRow = e.Row

            Else
                vRow = e.Row
            End If

            ' The grid row index is used directly into DataKeysv, so DataKeysv must stay in the
            ' same order as the grid rows.
            Select Case cmdsw1
                Case 0
                    svKey1 = DataKeysv(vRow).SOFTNO
                    svKey2 = DataKeysv(vRow).SAMPLENO
                    Call dspSel_W()
                Case 1
                    svKey3 = DataKeysv(vRow).SOFTNO
                    svKey4 = DataKeysv(vRow).SAMPLENO
                    Call dspSel_B()
                Case 2
                    svKey5 = DataKeysv(vRow).SOFTNO
                    svKey6 = DataKeysv(vRow).SAMPLENO
                    Call dspSel_J()
                Case 3
                    svKey7 = DataKeysv(vRow).SOFTNO
                    svKey8 = DataKeysv(vRow).SAMPLENO
                    Call dspSel_O()
            End Select

        End With

    End Sub

    ''' <summary>
    ''' Keyboard or mouse selection changes move the current record the same way as a click, but
    ''' never touch the check marks.
    ''' </summary>
    Private Sub vaSpread1_SelectionChanged(sender As Object, e As FarPoint.Win.Spread.SelectionChangedEventArgs) Handles vaSpread1.SelectionChanged

        With vaSpread1_Sheet1
            Dim vRow As Long

            If .RowCount = 0 Then Exit Sub
            ' Only the first row of the selected range decides which record becomes current.
            vRow = e.Range.Row

            Select Case cmdsw1
                Case 0
                    svKey1 = DataKeysv(vRow).SOFTNO
                    svKey2 = DataKeysv(vRow).SAMPLENO
                    Call dspSel_W()
                Case 1
                    svKey3 = DataKeysv(vRow).SOFTNO
                    svKey4 = DataKeysv(vRow).SAMPLENO
                    Call dspSel_B()
                Case 2
                    svKey5 = DataKeysv(vRow).SOFTNO
                    svKey6 = DataKeysv(vRow).SAMPLENO
                    Call dspSel_J()
                Case 3
                    svKey7 = DataKeysv(vRow).SOFTNO
                    svKey8 = DataKeysv(vRow).SAMPLENO
                    Call dspSel_O()
            End Select

        End With

    End Sub

    ''' <summary>
    ''' Collects the keys of rows whose column-0 value is 1 into DataKey, starting at index 1.
    ''' lngKeycnt is set to their count. Example: with rows 1 and 3 checked out of 5, DataKey(1)
    ''' gets row 1's key, DataKey(2) gets row 3's key, and lngKeycnt is 2.
    ''' </summary>
    Public Sub sentakuData()

        Dim i As Long
        Dim kensu As Long = 1
        Dim MAXrow As Long

        ' With no detail rows, DataKey and lngKeycnt are left as they were. The search button
        ' resets both counters together for this reason.
        If spMeisaicnt = 0 Then Exit Sub

        '現在のデータから選択されているデータを抽出！ ※キーと明細表示行Ｎｏ
        With vaSpread1_Sheet1
            MAXrow = spMeisaicnt - 1
            For i = 0 To MAXrow
                If .Cells(i, 0).Value = 1 Then
                    ' The first hit discards the previous DataKey contents. Each later hit grows
                    ' the array by one and keeps what is already there.
                    If kensu = 1 Then
                        ReDim DataKey(kensu)
                    Else
                        ReDim Preserve DataKey(kensu)
                    End If
                    DataKey(kensu).SAMPLENO = DataKeysv(i).SAMPLENO
                    DataKey(kensu).SOFTNO = DataKeysv(i).SOFTNO
                    lngKeycnt = kensu
                    kensu = kensu + 1
                End If
            Next
            ' When nothing is checked, DataKey shrinks to the single unused slot and lngKeycnt
            ' drops to 0, which the callers treat as no selection.
            If kensu = 1 Then
                ReDim DataKey(0)
                lngKeycnt = 0
            End If
        End With

    End Sub


End Class
