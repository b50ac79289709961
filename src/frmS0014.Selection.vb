' Handles the button bar, the grid clicks and the search-field setup of the frmS0014 list form.
' The grid vaSpread1 lines up row for row with DataKeysv. Clicking a row stores that row's key
' pair in the svKey pair chosen by cmdsw1 and redraws the detail. A tick in column 0 marks rows
' that sentakuData later copies into DataKey and counts in lngKeycnt. Five of the buttons need
' rows and a nonzero lngKeycnt before they open another form, and the refresh button reloads the
' records, finds the saved key pair again, draws it on frmS001 and closes this form and frmS0015.
Imports ADODB

Partial Public Class frmS0014
    Inherits System.Windows.Forms.Form

    '2011/04/21 Ribon対応
    Private Sub SSRibbon1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SSRibbon1_0.Click, _
            SSRibbon1_1.Click, SSRibbon1_2.Click, SSRibbon1_3.Click, SSRibbon1_4.Click, SSRibbon1_5.Click, _
            SSRibbon1_6.Click, SSRibbon1_7.Click, SSRibbon1_8.Click

        ' 起動時チェック
        Module_USBKey.Check_USBKEY()

        ' One handler serves all nine buttons: the sender is taken as a GcShapeButton and its Name
        ' picks the branch, so a button whose Name matches no Case only gets the cursor and label
        ' updates at the end.
        Dim Ssr As GrapeCity.Win.Buttons.GcShapeButton
        ' These keep the key pair that was current before the refresh reloads records, so the
        ' loops can find the same record again; in VB.NET all eight are Long.
        Dim wkxx1, wkxx2, wkxx3, wkxx4, wkxx5, wkxx6, wkxx7, wkxx8 As Long
        ' The wait cursor is reset near the end of the handler, except in the refresh branch,
        ' which returns early after disposing the form.
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        Ssr = sender
        Select Case Ssr.Name
            Case "SSRibbon1_0"
                '検索　2010/02/15
                Call clSpread() '2010/08/09
                ' Zeroing both counts after clearing the grid makes sentakuData return at once
                ' with lngKeycnt still 0, so the selection-based buttons report no selection until
                ' spMeisaicnt is set again.
                spMeisaicnt = 0
                lngKeycnt = 0 '2010/05/07
                frmS0015.ShowDialog(Me)
            Case "SSRibbon1_1"
                '削除　2010/02/17
                If vaSpread1_Sheet1.RowCount <= 0 Then
                    Call setMessage(1, "データがありません。")
                Else
                    ' sentakuData rebuilds DataKey from the rows ticked in column 0 and sets
                    ' lngKeycnt to their count, which is what is tested next.
                    sentakuData()
                    If lngKeycnt = 0 Then
                        setMessage(1, "データを選択してください。")
                    Else
                        Call delData()
                    End If
                End If
            Case "SSRibbon1_2"
                '画像表示　2010/02/17
                If vaSpread1_Sheet1.RowCount <= 0 Then
                    Call setMessage(1, "データがありません。")
                Else
                    With Form_Gazou
                        '2010/07/28
                        'ソフト2のイメージ表示
                        Select Case cmdsw1
                            ' Each mode copies its own svKey pair and the three per-sample counts
                            ' from dic into Form_Gazou; nRiceMode is 1, 0 and 2 for cmdsw1 values
                            ' 0, 1 and 2.
                            Case 0 '粉
                                .nSoftNo = svKey1 'v26
                                .nSampleNo = svKey2
                                .nTubu1 = CInt(dic("個別1_測定粒数")) 'v21 CL
                                .nTubu2 = CInt(dic("個別2_測定粒数")) 'v21 CL
                                .nTubu3 = CInt(dic("個別3_測定粒数")) 'v21 CL
                                .nRiceMode = 1
                            Case 1 '粒
                                .nSoftNo = svKey3 'v26
                                .nSampleNo = svKey4
                                .nTubu1 = CInt(dic("個別1_測定粒数")) 'v21 CL
                                .nTubu2 = CInt(dic("個別2_測定粒数")) 'v21 CL
                                .nTubu3 = CInt(dic("個別3_測定粒数")) 'v21 CL
                                .nRiceMode = 0
                            Case 2 '常温玄米 v2.0.0.1 add 20130801
                                .nSoftNo = svKey5 'v26
                                .nSampleNo = svKey6
                                .nTubu1 = CInt(dic("個別1_測定粒数")) 'v21 CL
                                .nTubu2 = CInt(dic("個別2_測定粒数")) 'v21 CL
                                .nTubu3 = CInt(dic("個別3_測定粒数")) 'v21 CL
                                .nRiceMode = 2
                            ' For cmdsw1 = 3 nothing is set, and the test below skips the dialog.
                            Case 3 '穀類データの場合はイメージ無し
                        End Select
                        If cmdsw1 <> 3 Then
                            ' And evaluates both sides, so fnc_GazouChk always runs before bGazou
                            ' is read; the dialog is shown only when both are True, and it is then
                            ' closed and disposed.
                            If .fnc_GazouChk() = True And .bGazou = True Then
                                .ShowDialog(Me)
                                .Close()
                                .Dispose()
                                GC.Collect()
                            End If
                        End If
                    End With
                End If
            Case "SSRibbon1_3"
                'フォルダリスト
                '2010/02/25
                frmS0034.ShowDialog(Me)
                ' Disposing the default instance makes the next reference to frmS0034 create a new
                ' form, so each opening starts fresh; the other dialogs here follow the same show,
                ' dispose, collect order.
                frmS0034.Dispose()
                GC.Collect()
            Case "SSRibbon1_4"
                '統計処理　2010/02/23
                If vaSpread1_Sheet1.RowCount <= 0 Then
                    Call setMessage(1, "データがありません。")
                Else
                    sentakuData()
                    If lngKeycnt = 0 Then
                        setMessage(1, "データを選択してください。")
                    Else
                        frmS0012.ShowDialog(Me)
                        frmS0012.Dispose()
                        GC.Collect()
                    End If
                End If
            Case "SSRibbon1_5"
                ' 印刷　2010/02/15
                If vaSpread1_Sheet1.RowCount <= 0 Then
                    Call setMessage(1, "データがありません。")
                Else
                    sentakuData()
                    If lngKeycnt = 0 Then
                        setMessage(1, "データが選択されていません。")
                    Else
                        ' Print shows frmS003 without waiting and hides this form instead of
                        ' closing it, so this form and its selection stay in memory behind it.
                        frmS003.Show()
                        Me.Hide()
                    End If
                End If
            Case "SSRibbon1_6"
                '粒選　2010/02/15
                If vaSpread1_Sheet1.RowCount <= 0 Then
                    Call setMessage(1, "データがありません。")
                Else
                    sentakuData()
                    If lngKeycnt = 0 Then
                        setMessage(1, "データを選択してください。")
                    Else
                        With Form_Ryusen
                            .ShowDialog(Me)
                            .Dispose()
                            GC.Collect()
                        End With
                    End If
                End If
            Case "SSRibbon1_7"
                ' 更新　2010/02/18
                Select Case cmdsw1
                    Case 0 '粉
                        ' Only an open recordset is closed, because calling Close on a closed ADO
                        ' recordset raises an error; the current pair is saved next because the
                        ' loop overwrites svKey1 and svKey2.
                        If mRs2.State <> ObjectStateEnum.adStateClosed Then mRs2.Close()
                        wkxx1 = svKey1 'v26
                        wkxx2 = svKey2
                        ' On a 0 return, up to lngWcount rows are walked in search of the saved
                        ' pair. Example: with lngWcount = 3 and the pair on row 2, i = 1 reads row
                        ' 1, finds no match and moves on; i = 2 matches, so row 2 is shown. Exit
                        ' Select leaves only the cmdsw1 Select, so dspMaster and the closing steps
                        ' still run.
                        If getMeisaiW() = 0 Then
                            ' With a single row the loop is skipped, and the first row, which is
                            ' that row, is used below.
                            If lngWcount > 1 Then
                                For i As Long = 1 To lngWcount
                                    svKey1 = mRs2.Fields("TDW_Main.ソフトNo").Value 'v26
                                    svKey2 = mRs2.Fields("TDW_Main.サンプルNo").Value
                                    If wkxx1 = svKey1 And wkxx2 = svKey2 Then
                                        frmS001.dspMeisaiW(False)
                                        ' When getGraphW returns nonzero the graph is skipped, but
                                        ' frmS001 is still shown.
                                        If getGraphW(RsG1, RsG2) <> 0 Then Exit Select
                                        frmS001.dspGraphW(RsG1, RsG2)
                                        Exit Select
                                    End If
                                    mRs2.MoveNext()
                                Next i
                            End If
                            ' Reached when no row matched or when there is only one row; after a
                            ' full walk with no match the cursor sits past the last row, so
                            ' MoveFirst is needed before any field is read.
                            mRs2.MoveFirst()
                            svKey1 = mRs2.Fields("TDW_Main.ソフトNo").Value 'v26
                            svKey2 = mRs2.Fields("TDW_Main.サンプルNo").Value
                            frmS001.dspMeisaiW(False)
                            If getGraphW(RsG1, RsG2) <> 0 Then Exit Select
                            frmS001.dspGraphW(RsG1, RsG2)
                        Else
                            ' When loading returns nonzero, the bar chart and dic分類 are cleared
                            ' before the detail is redrawn, so they do not keep the earlier
                            ' record's contents.
                            clearDrawBarChart2()
                            frmS001.dic分類.Clear()
                            frmS001.dspMeisaiW(False)
                        End If
                    Case 1 '粒
                        ' Same search and fallback as for cmdsw1 = 0, using mRs4, lngBcount and
                        ' svKey3/svKey4.
                        If mRs4.State <> ObjectStateEnum.adStateClosed Then mRs4.Close()
                        wkxx3 = svKey3 'v26
                        wkxx4 = svKey4
                        If getMeisaiB() = 0 Then
                            If lngBcount > 1 Then
                                For i As Long = 1 To lngBcount
                                    svKey3 = mRs4.Fields("TDB_Main.ソフトNo").Value 'v26
                                    svKey4 = mRs4.Fields("TDB_Main.サンプルNo").Value
                                    If wkxx3 = svKey3 And wkxx4 = svKey4 Then
                                        frmS001.dspMeisaiB(False)
                                        If getGraphB(RsG1, RsG2) <> 0 Then Exit Select
                                        frmS001.dspGraphB(RsG1, RsG2)
                                        Exit Select
                                    End If
                                    mRs4.MoveNext()
                                Next i
                            End If
                            mRs4.MoveFirst()
                            svKey3 = mRs4.Fields("TDB_Main.ソフトNo").Value 'v26
                            svKey4 = mRs4.Fields("TDB_Main.サンプルNo").Value
                            frmS001.dspMeisaiB(False)
                            If getGraphB(RsG1, RsG2) <> 0 Then Exit Select
                            frmS001.dspGraphB(RsG1, RsG2)
                        Else
                            clearDrawBarChart2()
                            frmS001.dic分類.Clear()
                            frmS001.dspMeisaiB(False)
                        End If
                    Case 2 '常温玄米 v2.0.0.1 add 20130801
                        ' Same search and fallback again, using mRs104, lngJcount and
                        ' svKey5/svKey6.
                        If mRs104.State <> ObjectStateEnum.adStateClosed Then mRs104.Close()
                        wkxx5 = svKey5 'v26
                        wkxx6 = svKey6
                        If getMeisaiJ() = 0 Then
                            If lngJcount > 1 Then
                                For i As Long = 1 To lngJcount
                                    svKey5 = mRs104.Fields("TDJ_Main.ソフトNo").Value 'v26
                                    svKey6 = mRs104.Fields("TDJ_Main.サンプルNo").Value
                                    If wkxx5 = svKey5 And wkxx6 = svKey6 Then
                                        frmS001.dspMeisaiJ(False)
                                        If getGraphJ(RsG1, RsG2) <> 0 Then Exit Select
                                        frmS001.dspGraphJ(RsG1, RsG2)
                                        Exit Select
                                    End If
                                    mRs104.MoveNext()
                                Next i
                            End If
                            mRs104.MoveFirst()
                            svKey5 = mRs104.Fields("TDJ_Main.ソフトNo").Value 'v26
                            svKey6 = mRs104.Fields("TDJ_Main.サンプルNo").Value
                            frmS001.dspMeisaiJ(False)
                            If getGraphJ(RsG1, RsG2) <> 0 Then Exit Select
                            frmS001.dspGraphJ(RsG1, RsG2)
                        Else
                            clearDrawBarChart2()
                            frmS001.dic分類.Clear()
                            frmS001.dspMeisaiJ(False)
                        End If
                    Case 3 '穀類データの場合
                        ' Same search, but with no graph: every path here calls only dspMeisaiO.
                        If mRs204.State <> ObjectStateEnum.adStateClosed Then mRs204.Close()
                        wkxx7 = svKey7 'v26
                        wkxx8 = svKey8
                        If getMeisaiO() = 0 Then
                            If lngOcount > 1 Then
                                For i As Long = 1 To lngOcount
                                    svKey7 = mRs204.Fields("TDO_Main.ソフトNo").Value 'v26
                                    svKey8 = mRs204.Fields("TDO_Main.サンプルNo").Value
                                    If wkxx7 = svKey7 And wkxx8 = svKey8 Then
                                        frmS001.dspMeisaiO()
                                        Exit Select
                                    End If
                                    mRs204.MoveNext()
                                Next i
                            End If
                            mRs204.MoveFirst()
                            svKey7 = mRs204.Fields("TDO_Main.ソフトNo").Value 'v26
                            svKey8 = mRs204.Fields("TDO_Main.サンプルNo").Value
                            frmS001.dspMeisaiO()
                        Else
                            clearDrawBarChart2()
                            frmS001.dic分類.Clear()
                            frmS001.dspMeisaiO()
                        End If
                End Select
                ' Every refresh path ends here: frmS001 is redrawn and shown, then frmS0015 and
                ' this form are closed and disposed, and Exit Sub skips the cursor and label
                ' updates that would reach the disposed form.
                frmS001.dspMaster()
                frmS001.Show()
                frmS001.Update()
                frmS0015.Close()
                frmS0015.Dispose()
                Me.Close()
                Me.Dispose()
                GC.Collect()
                Exit Sub
            Case "SSRibbon1_8"
                '外部output 2011/07/07
                If vaSpread1_Sheet1.RowCount <= 0 Then
                    Call setMessage(1, "データがありません。")
                Else
                    sentakuData()
                    If lngKeycnt = 0 Then
                        setMessage(1, "データを選択してください。")
                    Else
                        frmS0036.ShowDialog(Me)
                        frmS0036.Dispose()
                        GC.Collect()
                        ' On any value other than "Cancel", the grid is rebuilt, the saved
                        ' selection is cut back to one empty slot, and the menu is cleared if no
                        ' rows remain; DataFolder is reset in both branches.
                        If DataFolder <> "Cancel" Then
                            Call reSpread() '2011/09/06
                            '一覧データ選択退避消去 2011/09/01
                            ReDim DataKey(0)
                            If vaSpread1_Sheet1.RowCount <= 0 Then
                                Call clMenu()
                            End If
                            DataFolder = ""
                        Else
                            DataFolder = ""
                        End If
                    End If
                End If

        End Select

        Me.Cursor = System.Windows.Forms.Cursors.Default

        ' Shows the record count of the active mode together with lngSamplesu; the Long values
        ' become text on assignment.
        Select Case cmdsw1
            Case 0 '粉
                lblSamplesu_0.Text = lngWcount
            Case 1 '粒
                lblSamplesu_0.Text = lngBcount
            Case 2 '常温玄米 v2.0.0.1 add 20130801
                lblSamplesu_0.Text = lngJcount
            Case 3
                lblSamplesu_0.Text = lngOcount
        End Select
        lblSamplesu_1.Text = lngSamplesu

    End Sub

    '検索間口　2011/03/09
    Private Sub SSRibbon4_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SSRibbon4_0.Click, _
                 SSRibbon4_1.Click
        ' The two buttons switch between SSPanel4_0 and SSPanel4_1, and only showing SSPanel4_1
        ' also calls dspSkensaku.
        Dim Ssr As GrapeCity.Win.Buttons.GcShapeButton
        Ssr = sender
        Select Case Ssr.Name
            Case "SSRibbon4_0"
                SSPanel4_0.Visible = True
                SSPanel4_1.Visible = False
            Case "SSRibbon4_1"
                SSPanel4_0.Visible = False
                SSPanel4_1.Visible = True
                Call dspSkensaku()
        End Select
    End Sub
    '検索間口の設定 2011/02/18
    Private Function getKensakuInitial(ByRef sName As String, ByRef Cn As Connection, ByRef Rs As Recordset) _
                                                    As Integer
        Dim koumoku As String
        Dim i As Long
        Dim sqlstr As String
        Dim Rx As Integer
        Dim tblName As String
        Try
            ' Removing every ] from sName keeps it from closing the bracketed table name early;
            ' the settings row read is the one with ID = 1.
            tblName = Replace(sName, "]", "") & "_検索"
            sqlstr = "SELECT * FROM [" & tblName & "] WHERE [" & tblName & "].ID=1"
            ' A static cursor makes RecordCount give the real count, whereas a forward-only cursor
            ' returns -1, which the test below would take as no row.
            Rs.Open(sqlstr, Cn, CursorTypeEnum.adOpenStatic)
            If Rs.RecordCount <= 0 Then
                ' Return codes are 3 when no ID = 1 row exists, leaving KensakusData untouched, 1
                ' on any exception, and otherwise the Integer default 0.
                getKensakuInitial = 3
                GoTo Functionexit
            End If
            ' KensakusData is recreated with 151 empty entries and filled from index 1; entries
            ' past the last item read stay empty.
            ReDim KensakusData(150)
            Rx = 1
            ' Columns 項目1 to 項目50 are read with their matching 幅 widths until the first blank 項目.
            ' Example: 項目1 = A, 項目2 = B and a blank 項目3 fill entries 1 and 2 and leave Rx at 3.
            For i = 1 To 50
                With KensakusData(Rx)
                    koumoku = "項目" & i
                    If fncNullString(Rs.Fields(koumoku).Value, "") = "" Then
                        ' A GoTo out of the Try still runs Finally, so the recordset is closed on
                        ' every exit path.
                        GoTo Functionexit
                    End If
                    .Koumoku = fncNullString(Rs.Fields(koumoku).Value, "")
                    koumoku = "幅" & i
                    .Haba = Rs.Fields(koumoku).Value
                    Rx = Rx + 1
                    Console.WriteLine(.Koumoku)
                End With
            Next
        Catch ex As Exception
            getKensakuInitial = 1
        Finally
            ' Rs comes from the caller and is handed back closed.
            If Rs.State = ObjectStateEnum.adStateOpen Then
                Rs.Close()
            End If
        End Try

Functionexit:
    End Function

    '値のある行以外の行をクリックすると最終行のデータを表示してしまう為、暫定処置
    '2009/10/29
    Private Sub vaSpread1_CellClick(ByVal sender As System.Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) Handles vaSpread1.CellClick
        Dim intRow As Long

        With vaSpread1_Sheet1
            ' An empty sheet or a header click does nothing; a click in column 0 toggles that
            ' row's tick between 0 and 1, and a click in any column still makes the row current.
            If .RowCount = 0 Then Exit Sub
            If e.ColumnHeader = True Then Exit Sub 'ヘッダークリック
            '選択処理 2009/08/06
            If e.Column = 0 Then .Cells(e.Row, 0).Value = IIf(.Cells(e.Row, 0).Value = 0, 1, 0)
            intRow = e.Row
        End With

        ' DataKeysv is indexed by the sheet's 0-based row, so it must stay in the grid's order;
        ' the row's pair goes into the svKey pair for cmdsw1 before the matching dspSel routine
        ' runs.
        Select Case cmdsw1
            Case 0 '穀類粉
                svKey1 = DataKeysv(intRow).SOFTNO
                svKey2 = DataKeysv(intRow).SAMPLENO
                Call dspSel_W()
            Case 1 '穀類粒
                svKey3 = DataKeysv(intRow).SOFTNO
                svKey4 = DataKeysv(intRow).SAMPLENO
                Call dspSel_B()
            Case 2 '常温玄米 v2.0.0.1 add 20130801
                svKey5 = DataKeysv(intRow).SOFTNO
                svKey6 = DataKeysv(intRow).SAMPLENO
                Call dspSel_J()
            Case 3 '穀類データの場合
                svKey7 = DataKeysv(intRow).SOFTNO
                svKey8 = DataKeysv(intRow).SAMPLENO
                Call dspSel_O()
        End Select
    End Sub

    Private Sub vaSpread1_SelectionChanged(ByVal sender As System.Object, ByVal e As FarPoint.Win.Spread.SelectionChangedEventArgs) Handles vaSpread1.SelectionChanged
        '選択解除によるデータクリア
        Dim intRow As Long
        With vaSpread1_Sheet1
            If .RowCount = 0 Then Exit Sub
            ' Takes the first row of the new range and then maps it to its keys the same way as
            ' CellClick.
            intRow = e.Range.Row
        End With

        Select Case cmdsw1
            Case 0
                svKey1 = DataKeysv(intRow).SOFTNO
                svKey2 = DataKeysv(intRow).SAMPLENO
                Call dspSel_W()
            Case 1
                svKey3 = DataKeysv(intRow).SOFTNO
                svKey4 = DataKeysv(intRow).SAMPLENO
                Call dspSel_B()
            Case 2 '常温玄米 v2.0.0.1 add 20130801
                svKey5 = DataKeysv(intRow).SOFTNO
                svKey6 = DataKeysv(intRow).SAMPLENO
                Call dspSel_J()
            Case 3 '穀類データの場合
                svKey7 = DataKeysv(intRow).SOFTNO
                svKey8 = DataKeysv(intRow).SAMPLENO
                Call dspSel_O()
        End Select
    End Sub

    ''' <summary>
    ''' Collects the rows ticked in column 0, among the first spMeisaicnt rows, into DataKey from
    ''' index 1, leaving index 0 unused, and sets lngKeycnt to the count. Example: with rows 0 and 2
    ''' ticked, DataKey(1) comes from row 0, DataKey(2) from row 2, and lngKeycnt = 2.
    ''' </summary>
    Sub sentakuData()
        Dim wkxx As Long
        Dim sw1 As Long

        ' With spMeisaicnt = 0 it returns before touching DataKey or lngKeycnt, so both keep their
        ' earlier values.
        If spMeisaicnt = 0 Then Exit Sub
        sw1 = 1
        For wkxx = 0 To spMeisaicnt - 1

            With vaSpread1_Sheet1
                If .Cells(wkxx, 0).Value = 1 Then
                    If sw1 = 1 Then
                        ' The first hit uses ReDim without Preserve, which discards the previous
                        ' list; each later hit grows the list by one slot with Preserve.
                        ReDim DataKey(sw1)
                    Else
                        ReDim Preserve DataKey(sw1)
                    End If
                    DataKey(sw1).SAMPLENO = DataKeysv(wkxx).SAMPLENO
                    DataKey(sw1).SOFTNO = DataKeysv(wkxx).SOFTNO
                    lngKeycnt = sw1
                    sw1 = sw1 + 1
                End If
            End With
        Next wkxx
        ' When no tick is found, DataKey is cut to one empty slot and lngKeycnt is set to 0, which
        ' the buttons read as no selection.
        If sw1 = 1 Then
            ReDim DataKey(0)
            lngKeycnt = 0
        End If

    End Sub

End Class
