' Keeps six master lists (品位, 品種 and 自由項目１ to ４), each shown in its own spread sheet and mirrored
' by an array, MenuData1 to MenuData6, whose last index is held in intCount and intCount2 to
' intCount6. The spSmeisai routines drop the active row from one sheet and shrink its array and
' count together, so sheet row n and array element n keep describing the same record. updSpread is
' the save path. It validates the grids, copies each grid into its array with updMaster1 to
' updMaster6, and runs the duplicate check. It then deletes every row of the six tables and
' re-inserts them from the arrays through mCn1. The scratch arrays MenuData11 and MenuData12, the
' error switch errSw, the intRsw flags and the counts are form-level state shared by these
' routines.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Public Class frmS0011
    Inherits System.Windows.Forms.Form

#Region "Windows フォーム デザイナーで生成されたコード "

#End Region

    '************************************************************************************************
    '*  処理概要/* 　品位マスタデータ削除関数                                                        */
    '*  戻  り値/* 　なし                                                                            */
    '*  備    考/*                                                                                    */
    '************************************************************************************************
    Private Sub spSmeisai1()

        Dim i As Integer
        Dim i1 As Integer
        Dim i2 As Integer

        Dim w_strLNO As String
        Dim w_strCODE As String
        Dim w_strNAME As String
        Dim w_strTANI As String
        Dim w_blnsiyou As Boolean

        ' Removes the active row of the 品位 sheet from both the sheet and MenuData1. Every later
        ' row moves up one place, then the array loses one element and the sheet loses one row,
        ' which discards the last row that the shift has duplicated.
        With vaSpread1_0_Sheet1

        ' The shift starts just below the row being deleted. Example: four rows (0 to 3, intCount
        ' = 3) with row 1 active; the loop copies row 2 into row 1 and row 3 into row 2, and row 3
        ' is dropped further down.
        i = .ActiveRowIndex + 1

        ' Rows are walked top-down, so each source row is read before a later pass overwrites it.
        ' When the active row is the last one the loop does not run, and only the trimming below
        ' takes effect.
        For i1 = i To .RowCount - 1

            i2 = i1 - 1

            ' The flag is read from the cell's text and turned into a Boolean by the implicit
            ' conversion that Option Strict Off permits; it is written back one row up as the
            ' cell's Value.
            w_strCODE = .Cells(i1, 0).Text
            w_strNAME = .Cells(i1, 1).Text
            w_blnsiyou = .Cells(i1, 2).Text

            ' The array moves in the same step as the sheet, so element n still matches sheet row
            ' n after the shift.
            MenuData1(i2).lngCode = MenuData1(i1).lngCode
            MenuData1(i2).strMeisyou = MenuData1(i1).strMeisyou
            MenuData1(i2).blnsiyou = MenuData1(i1).blnsiyou

            .Cells(i2, 0).Text = w_strCODE
            .Cells(i2, 1).Text = w_strNAME
            .Cells(i2, 2).Value = w_blnsiyou

        Next i1

            'レコードが存在するならレコード数を１減らす
            If intCount <> 0 Then
                ' intCount is the last valid index, not a count, so zero means only one record
                ' remains. Lowering it and sizing MenuData11 with it gives a scratch array one
                ' element shorter than MenuData1; in the example intCount becomes 2 and MenuData11
                ' holds elements 0 to 2.
                intCount = intCount - 1
            MenuData11 = New typMenuData11(intCount) {}

            Else
                'レコードが無くなるのでバッファの中を空にする
                MenuData1 = New typMenuData(0) {}
                ' When the last record goes, the array is reset to one default element, intCount
                ' stays 0 and the sheet is emptied. updMaster1 and insMaster1 skip a sheet whose
                ' RowCount is 0, so that leftover element is never saved.
                .RowCount = 0
                Exit Sub
            End If

        'データを１つずらす
        For i = 0 To intCount
            ' Copies elements 0 to intCount into the scratch array and leaves out the final,
            ' duplicated element. Together with the copy back below, this truncates MenuData1
            ' while keeping its leading contents.
            MenuData11(i).lngCode = MenuData1(i).lngCode
            MenuData11(i).strMeisyou = MenuData1(i).strMeisyou
            MenuData11(i).blnsiyou = MenuData1(i).blnsiyou
        Next i
            ' MenuData1 is recreated at the new size, so until the next loop restores them its old
            ' contents exist only in MenuData11.
            MenuData1 = New typMenuData(intCount) {}
        For i = 0 To intCount
            MenuData1(i).lngCode = MenuData11(i).lngCode
            MenuData1(i).strMeisyou = MenuData11(i).strMeisyou
            MenuData1(i).blnsiyou = MenuData11(i).blnsiyou
        Next i
        ' The sheet is trimmed after the array, so both end with intCount + 1 entries; in the
        ' example RowCount goes from 4 to 3.
        .RowCount = .RowCount - 1

    End With

    End Sub
    '************************************************************************************************
    '*  処理概要/* 　品種マスタデータ削除関数                                                        */
    '*  戻  り値/* 　なし                                                                            */
    '*  備    考/*                                                                                    */
    '************************************************************************************************
    Private Sub spSmeisai2()

        Dim i As Integer
        Dim i1 As Integer
        Dim i2 As Integer

        Dim w_strLNO As String
        Dim w_strCODE As String
        Dim w_strNAME As String
        Dim w_strTANI As String
        Dim w_blnsiyou As Boolean

        ' Same removal as spSmeisai1, here for the 品種 sheet, MenuData2 and intCount2. It reuses
        ' the MenuData11 scratch array, whose contents are replaced on every call.
        With vaSpread1_1_Sheet1

        i = .ActiveRowIndex + 1

        ' Runs from the row below the active one to the last row. Each pass copies one row up in
        ' both the sheet and MenuData2 before the array is trimmed.
        For i1 = i To .RowCount - 1

            i2 = i1 - 1

            w_strCODE = .Cells(i1, 0).Text
            w_strNAME = .Cells(i1, 1).Text
            w_blnsiyou = .Cells(i1, 2).Text

            MenuData2(i2).lngCode = MenuData2(i1).lngCode
            MenuData2(i2).strMeisyou = MenuData2(i1).strMeisyou
            MenuData2(i2).blnsiyou = MenuData2(i1).blnsiyou

            .Cells(i2, 0).Text = w_strCODE
            .Cells(i2, 1).Text = w_strNAME
            .Cells(i2, 2).Value = w_blnsiyou

        Next i1

             'レコードが存在するならレコード数を１減らす
            If intCount2 <> 0 Then
                ' A zero intCount2 here means one record is left. The scratch array gets intCount2
                ' + 1 elements because VB array bounds are inclusive.
                intCount2 = intCount2 - 1
            MenuData11 = New typMenuData11(intCount2) {}

            Else
                'レコードが無くなるのでバッファの中を空にする
                MenuData2 = New typMenuData2(0) {}
                .RowCount = 0
                Exit Sub
            End If

            'データを１つずらす
            For i = 0 To intCount2
            MenuData11(i).lngCode = MenuData2(i).lngCode
            MenuData11(i).strMeisyou = MenuData2(i).strMeisyou
            MenuData11(i).blnsiyou = MenuData2(i).blnsiyou
        Next i
            ' Recreating MenuData2 at the smaller bound and copying back shortens it by exactly
            ' one element, in line with the RowCount drop below.
            MenuData2 = New typMenuData2(intCount2) {}
            For i = 0 To intCount2
            MenuData2(i).lngCode = MenuData11(i).lngCode
            MenuData2(i).strMeisyou = MenuData11(i).strMeisyou
            MenuData2(i).blnsiyou = MenuData11(i).blnsiyou
        Next i
            .RowCount = .RowCount - 1

    End With

    End Sub
    '************************************************************************************************
    '*  処理概要/* 　自由項目１マスタデータ削除関数                                                  */
    '*  戻  り値/* 　なし                                                                            */
    '*  備    考/*                                                                                    */
    '************************************************************************************************
    Private Sub spSmeisai3()

        Dim i As Integer
        Dim i1 As Integer
        Dim i2 As Integer

        Dim w_strLNO As String
        Dim w_strCODE As String
        Dim w_strNAME As String
        Dim w_strTANI As String
        Dim w_blnsiyou As Boolean

        ' Same removal for the 自由項目１ sheet, MenuData3 and intCount3, again through the shared
        ' MenuData11 buffer.
        With vaSpread1_2_Sheet1

        i = .ActiveRowIndex + 1

        For i1 = i To .RowCount - 1

            i2 = i1 - 1

            w_strCODE = .Cells(i1, 0).Text
            w_strNAME = .Cells(i1, 1).Text
            w_blnsiyou = .Cells(i1, 2).Text

            MenuData3(i2).lngCode = MenuData3(i1).lngCode
            MenuData3(i2).strMeisyou = MenuData3(i1).strMeisyou
            MenuData3(i2).blnsiyou = MenuData3(i1).blnsiyou

            .Cells(i2, 0).Text = w_strCODE
            .Cells(i2, 1).Text = w_strNAME
            .Cells(i2, 2).Value = w_blnsiyou

        Next i1

            'レコードが存在するならレコード数を１減らす
            If intCount3 <> 0 Then
                ' Example: three rows with intCount3 = 2 and row 0 active. Rows 1 and 2 move up,
                ' intCount3 becomes 1, and MenuData11 is sized 0 to 1.
                intCount3 = intCount3 - 1
            MenuData11 = New typMenuData11(intCount3) {}

            Else
                'レコードが無くなるのでバッファの中を空にする
                MenuData3 = New typMenuData3(0) {}
                .RowCount = 0
                Exit Sub
            End If

            'データを１つずらす
            For i = 0 To intCount3
            MenuData11(i).lngCode = MenuData3(i).lngCode
            MenuData11(i).strMeisyou = MenuData3(i).strMeisyou
            MenuData11(i).blnsiyou = MenuData3(i).blnsiyou
        Next i
            ' After this copy back, MenuData3 holds elements 0 to intCount3, and the sheet is cut
            ' to the same number of rows.
            MenuData3 = New typMenuData3(intCount3) {}
            For i = 0 To intCount3
            MenuData3(i).lngCode = MenuData11(i).lngCode
            MenuData3(i).strMeisyou = MenuData11(i).strMeisyou
            MenuData3(i).blnsiyou = MenuData11(i).blnsiyou
        Next i
            .RowCount = .RowCount - 1

    End With

    End Sub
    '************************************************************************************************
    '*  処理概要/* 　自由項目２マスタデータ削除関数                                                  */
    '*  戻  り値/* 　なし                                                                            */
    '*  備    考/*                                                                                    */
    '************************************************************************************************
    Private Sub spSmeisai4()

        Dim i As Integer
        Dim i1 As Integer
        Dim i2 As Integer

        Dim w_strLNO As String
        Dim w_strCODE As String
        Dim w_strNAME As String
        Dim w_strTANI As String
        Dim w_blnsiyou As Boolean

        ' Same removal for the 自由項目２ sheet, MenuData4 and intCount4, using the shared MenuData11
        ' buffer.
        With vaSpread1_3_Sheet1

        i = .ActiveRowIndex + 1

        For i1 = i To .RowCount - 1

            i2 = i1 - 1

            w_strCODE = .Cells(i1, 0).Text
            w_strNAME = .Cells(i1, 1).Text
            w_blnsiyou = .Cells(i1, 2).Text

            MenuData4(i2).lngCode = MenuData4(i1).lngCode
            MenuData4(i2).strMeisyou = MenuData4(i1).strMeisyou
            MenuData4(i2).blnsiyou = MenuData4(i1).blnsiyou

            .Cells(i2, 0).Text = w_strCODE
            .Cells(i2, 1).Text = w_strNAME
            .Cells(i2, 2).Value = w_blnsiyou

        Next i1

             'レコードが存在するならレコード数を１減らす
            If intCount4 <> 0 Then
                ' Count and array size are lowered before the copy, so the copy loops below run
                ' over the new, shorter range only.
                intCount4 = intCount4 - 1
            MenuData11 = New typMenuData11(intCount4) {}

            Else
                'レコードが無くなるのでバッファの中を空にする
                MenuData4 = New typMenuData4(0) {}
                .RowCount = 0
                Exit Sub
            End If

            'データを１つずらす
            For i = 0 To intCount4
            MenuData11(i).lngCode = MenuData4(i).lngCode
            MenuData11(i).strMeisyou = MenuData4(i).strMeisyou
            MenuData11(i).blnsiyou = MenuData4(i).blnsiyou
        Next i
            ' MenuData4 is rebuilt from the scratch copy, so its last element, left duplicated by
            ' the shift, is gone.
            MenuData4 = New typMenuData4(intCount4) {}
            For i = 0 To intCount4
            MenuData4(i).lngCode = MenuData11(i).lngCode
            MenuData4(i).strMeisyou = MenuData11(i).strMeisyou
            MenuData4(i).blnsiyou = MenuData11(i).blnsiyou
        Next i
            .RowCount = .RowCount - 1

    End With

    End Sub
    '************************************************************************************************
    '*  処理概要/* 　自由項目３マスタデータ削除関数                                                  */
    '*  戻  り値/* 　なし                                                                            */
    '*  備    考/*                                                                                    */
    '************************************************************************************************
    Private Sub spSmeisai5()

        Dim i As Integer
        Dim i1 As Integer
        Dim i2 As Integer

        Dim w_strLNO As String
        Dim w_strCODE As String
        Dim w_strNAME As String
        Dim w_strTANI As String
        Dim w_blnsiyou As Boolean

        ' Same removal for the 自由項目３ sheet, MenuData5 and intCount5, using the shared MenuData11
        ' buffer.
        With vaSpread1_4_Sheet1

            i = .ActiveRowIndex + 1

            For i1 = i To .RowCount - 1

                i2 = i1 - 1

                w_strCODE = .Cells(i1, 0).Text
                w_strNAME = .Cells(i1, 1).Text
                w_blnsiyou = .Cells(i1, 2).Text

                MenuData5(i2).lngCode = MenuData5(i1).lngCode
                MenuData5(i2).strMeisyou = MenuData5(i1).strMeisyou
                MenuData5(i2).blnsiyou = MenuData5(i1).blnsiyou

                .Cells(i2, 0).Text = w_strCODE
                .Cells(i2, 1).Text = w_strNAME
                .Cells(i2, 2).Value = w_blnsiyou

            Next i1

            'レコードが存在するならレコード数を１減らす
            If intCount5 <> 0 Then
                ' One record left means intCount5 is already 0, so the Else branch handles it
                ' instead of reaching this line.
                intCount5 = intCount5 - 1
                MenuData11 = New typMenuData11(intCount5) {}

            Else
                'レコードが無くなるのでバッファの中を空にする
                MenuData5 = New typMenuData5(0) {}
                .RowCount = 0
                Exit Sub
            End If

            'データを１つずらす
            For i = 0 To intCount5
                MenuData11(i).lngCode = MenuData5(i).lngCode
                MenuData11(i).strMeisyou = MenuData5(i).strMeisyou
                MenuData11(i).blnsiyou = MenuData5(i).blnsiyou
            Next i
                ' MenuData5 is reallocated with intCount5 as its upper bound, then refilled from
                ' MenuData11 so the surviving records keep their order.
                MenuData5 = New typMenuData5(intCount5) {}
            For i = 0 To intCount5
                MenuData5(i).lngCode = MenuData11(i).lngCode
                MenuData5(i).strMeisyou = MenuData11(i).strMeisyou
                MenuData5(i).blnsiyou = MenuData11(i).blnsiyou
            Next i
            .RowCount = .RowCount - 1

        End With

    End Sub
    '************************************************************************************************
    '*  処理概要/* 　自由項目４マスタデータ削除関数                                                  */
    '*  戻  り値/* 　なし                                                                            */
    '*  備    考/*                                                                                    */
    '************************************************************************************************
    Private Sub spSmeisai6()

        Dim i As Integer
        Dim i1 As Integer
        Dim i2 As Integer

        Dim w_strLNO As String
        Dim w_strCODE As String
        Dim w_strNAME As String
        Dim w_strTANI As String
        Dim w_blnsiyou As Boolean

        ' Same removal for the 自由項目４ sheet, MenuData6 and intCount6. This one copies through
        ' MenuData12 instead of MenuData11.
        With vaSpread1_5_Sheet1

        i = .ActiveRowIndex + 1

        For i1 = i To .RowCount - 1

            i2 = i1 - 1

            w_strCODE = .Cells(i1, 0).Text
            w_strNAME = .Cells(i1, 1).Text
            w_blnsiyou = .Cells(i1, 2).Text

            MenuData6(i2).lngCode = MenuData6(i1).lngCode
            MenuData6(i2).strMeisyou = MenuData6(i1).strMeisyou
            MenuData6(i2).blnsiyou = MenuData6(i1).blnsiyou

            .Cells(i2, 0).Text = w_strCODE
            .Cells(i2, 1).Text = w_strNAME
            .Cells(i2, 2).Value = w_blnsiyou

        Next i1

             'レコードが存在するならレコード数を１減らす
            If intCount6 <> 0 Then
                intCount6 = intCount6 - 1
            ' MenuData12 is sized from the lowered intCount6, giving one element fewer than
            ' MenuData6 holds before the copy.
            MenuData12 = New typMenuData12(intCount6) {}

            Else
                'レコードが無くなるのでバッファの中を空にする
                MenuData6 = New typMenuData6(0) {}
                .RowCount = 0
                Exit Sub
            End If

            'データを１つずらす
            For i = 0 To intCount6
            MenuData12(i).lngCode = MenuData6(i).lngCode
            MenuData12(i).strMeisyou = MenuData6(i).strMeisyou
            MenuData12(i).blnsiyou = MenuData6(i).blnsiyou
        Next i
            ' As in the other routines, the array is shortened first and the sheet's RowCount is
            ' lowered last, keeping both at intCount6 + 1 entries.
            MenuData6 = New typMenuData6(intCount6) {}
            For i = 0 To intCount6
            MenuData6(i).lngCode = MenuData12(i).lngCode
            MenuData6(i).strMeisyou = MenuData12(i).strMeisyou
            MenuData6(i).blnsiyou = MenuData12(i).blnsiyou
        Next i
            .RowCount = .RowCount - 1

    End With

    End Sub

    '************************************************************************************************
    '*  処理概要/* マスタ更新処理                                                                   */
    '*  戻  り値/* 1 : 共通関数は正常終了                                                            */
    '************************************************************************************************
    Private Function updSpread() As Integer
        ' Returns 1 when any check stops the save: blank rows, a failed numeric check, a
        ' txtRS232CS value outside 1 to 999, or duplicate codes. It returns the default 0 when it
        ' runs through to the inserts. The database is only written after every check, including
        ' chkMaster, has passed.
        Dim ans As String

        'クリック㎝カウンタの初期化
        If intCount7 > 0 Then
            ' intCount7 is lowered by one each time a save starts, but never below zero.
            intCount7 -= 1
        End If

        '空白行チェック
        chkSpace()
        ' chkSpace reports through the form-level errSw, and any nonzero value ends the save
        ' before anything is written. The form is disabled while the message shows and enabled
        ' again afterwards.
        If errSw <> 0 Then
            Me.Enabled = False
            ans = "マスタに空白行が存在します。" & vbCrLf & "必ずコードと名称を入力して下さい。"
            Call setMessage(1, ans)
            Me.Enabled = True
            GoTo Exit_Renamed
        End If

        '数値チェック
        If fncNumberCheck() = False Then
            ' A False result from fncNumberCheck stops the save; no message is raised at this
            ' point.
            GoTo Exit_Renamed
        End If

        '数値以外の入力制限チェック
        If IsNumeric(Me.txtRS232CS.Text()) = True Then
            ' Applies only when the text is numeric; Option Strict Off makes these comparisons
            ' numeric. For example, 0 or 1000 is rejected and 1 or 999 passes. Text that is not
            ' numeric is not range-checked here.
            If Me.txtRS232CS.Text() < 1 Or Me.txtRS232CS.Text() > 999 Then
                ans = "入力値が誤っています。"
                Call setMessage(1, ans)
                Me.Enabled = True
                GoTo Exit_Renamed
            End If
        End If

        'データ更新
        updMaster1()
        ' updMaster1 to updMaster6 each refresh one array from its sheet. They have to run before
        ' the inserts, which read only from the arrays and never from the sheets.
        updMaster2()
        updMaster3()
        updMaster4()
        updMaster5()
        updMaster6()

        'データチェック
        chkMaster()

        ' chkMaster also reports through errSw, and it runs only after every array has been
        ' refreshed. Stopping here leaves the tables untouched, since the delete and insert steps
        ' come later.
        If errSw <> 0 Then
            Me.Enabled = False
            ans = "マスタに同じコードが存在します。" & vbCrLf & "コードを変更して下さい。"
            Call setMessage(1, ans)
            Me.Enabled = True
            GoTo Exit_Renamed
        End If

        '既存データ削除
        delMaster()
        'データ追加
        insMaster1()
        ' Each table is refilled from its array only after delMaster has emptied all six, so a
        ' save replaces the stored masters entirely. A table whose sheet has no rows is left
        ' empty.
        insMaster2()
        insMaster3()
        insMaster4()
        insMaster5()
        insMaster6()
        ' Leaving here skips the Exit_Renamed label, so the function returns its default 0 after a
        ' full save.
        Exit Function

Exit_Renamed:
        ' Reached only through the GoTo branches above, so a result of 1 marks a save that a check
        ' stopped.
        updSpread = 1

    End Function

    '************************************************************************************************
    '*  処理概要/* 品位マスタデータ更新処理                                                        */
    '*  戻  り値/* なし                                                                            */
    '************************************************************************************************
    Private Sub updMaster1()

        Dim i, i1 As Integer

        ' Copies sheet rows 0 to intCount into MenuData1 by matching index. This relies on the
        ' sheet having at least intCount + 1 rows, which spSmeisai1 preserves by dropping a row
        ' and lowering the count together.
        With vaSpread1_0_Sheet1
            'レコードが一件も存在しない場合はExit
            If .RowCount = 0 Then
                Exit Sub
            End If
            For i = 0 To intCount
                i1 = i
                'キー項目に値があるなら更新処理を行なう
                If .Cells(i1, 0).Text <> "" Then
                    ' A row with an empty code keeps whatever the array already held. CLng turns
                    ' the code text into a number and throws on text it cannot convert; the flag
                    ' is taken from the cell's Value.
                    MenuData1(i).lngCode = CLng(.Cells(i1, 0).Text)
                    MenuData1(i).strMeisyou = .Cells(i1, 1).Text
                    MenuData1(i).blnsiyou = .Cells(i1, 2).Value
                End If
            Next i
        End With
    End Sub
    '************************************************************************************************
    '*  処理概要/* 品種マスタデータ更新処理                                                        */
    '*  戻  り値/* なし                                                                            */
    '************************************************************************************************
    Private Sub updMaster2()

        Dim i, i1 As Integer

        ' Same grid-to-array copy for the 品種 sheet into MenuData2, bounded by intCount2, with the
        ' same empty-code skip and CLng conversion.
        With vaSpread1_1_Sheet1
            'レコードが一件も存在しない場合はExit
            If .RowCount = 0 Then
                Exit Sub
            End If
            For i = 0 To intCount2
                i1 = i
                'キー項目に値があるなら更新処理を行なう
                If .Cells(i1, 0).Text <> "" Then
                    MenuData2(i).lngCode = CLng(.Cells(i1, 0).Text)
                    MenuData2(i).strMeisyou = .Cells(i1, 1).Text
                    MenuData2(i).blnsiyou = .Cells(i1, 2).Value
                End If
            Next i
        End With
    End Sub
    '************************************************************************************************
    '*  処理概要/* 自由項目１マスタデータ更新処理                                                  */
    '*  戻  り値/* なし                                                                            */
    '************************************************************************************************
    Private Sub updMaster3()

        Dim i, i1 As Integer

        ' Same copy for the 自由項目１ sheet into MenuData3, bounded by intCount3.
        With vaSpread1_2_Sheet1
            'レコードが一件も存在しない場合はExit
            If .RowCount = 0 Then
                Exit Sub
            End If
            For i = 0 To intCount3
                i1 = i
                'キー項目に値があるなら更新処理を行なう
                If .Cells(i1, 0).Text <> "" Then
                    MenuData3(i).lngCode = CLng(.Cells(i1, 0).Text)
                    MenuData3(i).strMeisyou = .Cells(i1, 1).Text
                    MenuData3(i).blnsiyou = .Cells(i1, 2).Value
                End If
            Next i
        End With
    End Sub
    '************************************************************************************************
    '*  処理概要/* 自由項目２マスタデータ更新処理                                                  */
    '*  戻  り値/* なし                                                                            */
    '************************************************************************************************
    Private Sub updMaster4()

        Dim i, i1 As Integer

        ' Same copy for the 自由項目２ sheet into MenuData4, bounded by intCount4.
        With vaSpread1_3_Sheet1
            'レコードが一件も存在しない場合はExit
            If .RowCount = 0 Then
                Exit Sub
            End If
            For i = 0 To intCount4
                i1 = i
                'キー項目に値があるなら更新処理を行なう
                If .Cells(i1, 0).Text <> "" Then
                    MenuData4(i).lngCode = CLng(.Cells(i1, 0).Text)
                    MenuData4(i).strMeisyou = .Cells(i1, 1).Text
                    ' The flag comes from the cell's Text and is converted implicitly, whereas
                    ' updMaster1 to updMaster3 take the cell's Value.
                    MenuData4(i).blnsiyou = .Cells(i1, 2).Text
                End If
            Next i
        End With
    End Sub
    '************************************************************************************************
    '*  処理概要/* 自由項目３マスタデータ更新処理                                                  */
    '*  戻  り値/* なし                                                                            */
    '************************************************************************************************
    Private Sub updMaster5()

        Dim i, i1 As Integer

        ' Same copy for the 自由項目３ sheet into MenuData5, bounded by intCount5; the flag is again
        ' read as text.
        With vaSpread1_4_Sheet1
            'レコードが一件も存在しない場合はExit
            If .RowCount = 0 Then
                Exit Sub
            End If
            For i = 0 To intCount5
                i1 = i
                'キー項目に値があるなら更新処理を行なう
                If .Cells(i1, 0).Text <> "" Then
                    MenuData5(i).lngCode = CLng(.Cells(i1, 0).Text)
                    MenuData5(i).strMeisyou = .Cells(i1, 1).Text
                    MenuData5(i).blnsiyou = .Cells(i1, 2).Text
                End If
            Next i
        End With
    End Sub
    '************************************************************************************************
    '*  処理概要/* 自由項目４マスタデータ更新処理                                                  */
    '*  戻  り値/* なし　                                                                           */
    '************************************************************************************************
    Private Sub updMaster6()

        Dim i, i1 As Integer

        ' Same copy for the 自由項目４ sheet into MenuData6, bounded by intCount6.
        With vaSpread1_5_Sheet1
            'レコードが一件も存在しない場合はExit
            If .RowCount = 0 Then
                Exit Sub
            End If
            For i = 0 To intCount6
                i1 = i
                'キー項目に値があるなら更新処理を行なう
                If .Cells(i1, 0).Text <> "" Then
                    ' The code text is assigned without CLng, so only the implicit conversion into
                    ' the field's type applies.
                    MenuData6(i).lngCode = .Cells(i1, 0).Text
                    MenuData6(i).strMeisyou = .Cells(i1, 1).Text
                    MenuData6(i).blnsiyou = .Cells(i1, 2).Text
                End If
            Next i
        End With
    End Sub
    '************************************************************************************************
    '*  処理概要/* マスタデータ削除処理                                                            */
    '*  戻  り値/* なし                                                                            */
    '************************************************************************************************
    Private Sub delMaster()
        ' Empties all six master tables with unconditional DELETE statements on mCn1, in the same
        ' order as the inserts that follow. After each delete its intRsw flag is set to 1, and the
        ' matching insMaster sets it back to 0 once it writes a row, so a flag still at 1 marks a
        ' table left empty.
        Dim w_sqlstring As String

        w_sqlstring = ""
        w_sqlstring = w_sqlstring & "DELETE "
        w_sqlstring = w_sqlstring & " FROM TM_品位 "
        mCn1.Execute(w_sqlstring, , ADODB.CommandTypeEnum.adCmdText)

        intRsw = 1

        w_sqlstring = ""
        w_sqlstring = w_sqlstring & "DELETE "
        w_sqlstring = w_sqlstring & " FROM TM_品種 "
        mCn1.Execute(w_sqlstring, , ADODB.CommandTypeEnum.adCmdText)

        intRsw2 = 1

        w_sqlstring = ""
        w_sqlstring = w_sqlstring & "DELETE "
        w_sqlstring = w_sqlstring & " FROM TM_自由項目１ "
        mCn1.Execute(w_sqlstring, , ADODB.CommandTypeEnum.adCmdText)

        intRsw3 = 1

        w_sqlstring = ""
        w_sqlstring = w_sqlstring & "DELETE "
        w_sqlstring = w_sqlstring & " FROM TM_自由項目２ "
        mCn1.Execute(w_sqlstring, , ADODB.CommandTypeEnum.adCmdText)

        intRsw4 = 1

        w_sqlstring = ""
        w_sqlstring = w_sqlstring & "DELETE "
        w_sqlstring = w_sqlstring & " FROM TM_自由項目３ "
        mCn1.Execute(w_sqlstring, , ADODB.CommandTypeEnum.adCmdText)

        intRsw5 = 1

        w_sqlstring = ""
        w_sqlstring = w_sqlstring & "DELETE "
        w_sqlstring = w_sqlstring & " FROM TM_自由項目４ "
        mCn1.Execute(w_sqlstring, , ADODB.CommandTypeEnum.adCmdText)

        intRsw6 = 1

    End Sub
    '************************************************************************************************
    '*  処理概要/* 品位マスタデータ挿入処理                                                        */
    '*  戻  り値/* なし                                                                            */
    '************************************************************************************************
    Private Sub insMaster1()

        Dim i As Integer

        Dim w_sqlstring As String

        ' Writes one INSERT for each element 0 to intCount of MenuData1, building the SQL as text.
        ' Nothing is written when the sheet has no rows, even though the array always keeps at
        ' least one element.
        With vaSpread1_0_Sheet1
            'レコードが一件も存在しない場合はExit
            If .RowCount = 0 Then
                Exit Sub
            End If
            For i = 0 To intCount
                w_sqlstring = ""
                w_sqlstring = w_sqlstring & "INSERT INTO TM_品位"
                w_sqlstring = w_sqlstring & "( "
                w_sqlstring = w_sqlstring & "コード "
                w_sqlstring = w_sqlstring & ",名称 "
                w_sqlstring = w_sqlstring & ",使用フラグ "
                w_sqlstring = w_sqlstring & ") VALUES ("
                ' The code goes in unquoted as a number, the name goes in quoted with embedded
                ' single quotes doubled, and the flag is appended in its string form. Example:
                ' code 5 and name A'B give VALUES (5,'A''B', followed by the flag.
                w_sqlstring = w_sqlstring & MenuData1(i).lngCode & ","                  'コード
                w_sqlstring = w_sqlstring & "'" & Replace(MenuData1(i).strMeisyou, "'", "''") & "',"        '名称
                w_sqlstring = w_sqlstring & MenuData1(i).blnsiyou & " )"                '使用フラグ
                ' Each row is a separate Execute call, so an error partway leaves this table's
                ' earlier rows inserted.
                mCn1.Execute(w_sqlstring, , ADODB.CommandTypeEnum.adCmdText)

                ' Resetting intRsw on each pass means it ends at 0 as soon as at least one row has
                ' been written.
                intRsw = 0
            Next i
        End With
    End Sub
    '************************************************************************************************
    '*  処理概要/* 品種マスタデータ挿入処理                                                        */
    '*  戻  り値/* なし                                                                            */
    '************************************************************************************************
    Private Sub insMaster2()

        Dim i As Integer

        Dim w_sqlstring As String

        ' Same per-element insert into TM_品種 from MenuData2, running 0 to intCount2; it skips the
        ' sheet when it has no rows and clears intRsw2.
        With vaSpread1_1_Sheet1
            'レコードが一件も存在しない場合はExit
            If .RowCount = 0 Then
                Exit Sub
            End If
            For i = 0 To intCount2
                w_sqlstring = ""
                w_sqlstring = w_sqlstring & "INSERT INTO TM_品種"
                w_sqlstring = w_sqlstring & "( "
                w_sqlstring = w_sqlstring & "コード "
                w_sqlstring = w_sqlstring & ",名称 "
                w_sqlstring = w_sqlstring & ",使用フラグ "
                w_sqlstring = w_sqlstring & ") VALUES ("
                w_sqlstring = w_sqlstring & MenuData2(i).lngCode & ","                  'コード
                w_sqlstring = w_sqlstring & "'" & Replace(MenuData2(i).strMeisyou, "'", "''") & "',"        '名称
                w_sqlstring = w_sqlstring & MenuData2(i).blnsiyou & " )"                '使用フラグ
                mCn1.Execute(w_sqlstring, , ADODB.CommandTypeEnum.adCmdText)

                intRsw2 = 0
            Next i
        End With
    End Sub
    '************************************************************************************************
    '*  処理概要/* 自由項目１マスタデータ挿入処理                                                  */
    '*  戻  り値/* なし                                                                            */
    '************************************************************************************************
    Private Sub insMaster3()

        Dim i As Integer

        Dim w_sqlstring As String

        ' Same per-element insert into TM_自由項目１ from MenuData3, running 0 to intCount3; it clears
        ' intRsw3.
        With vaSpread1_2_Sheet1
            'レコードが一件も存在しない場合はExit
            If .RowCount = 0 Then
                Exit Sub
            End If
            For i = 0 To intCount3
                w_sqlstring = ""
                w_sqlstring = w_sqlstring & "INSERT INTO TM_自由項目１"
                w_sqlstring = w_sqlstring & "( "
                w_sqlstring = w_sqlstring & "コード "
                w_sqlstring = w_sqlstring & ",名称 "
                w_sqlstring = w_sqlstring & ",使用フラグ "
                w_sqlstring = w_sqlstring & ") VALUES ("
                w_sqlstring = w_sqlstring & MenuData3(i).lngCode & ","                  'コード
                w_sqlstring = w_sqlstring & "'" & Replace(MenuData3(i).strMeisyou, "'", "''") & "',"        '名称
                w_sqlstring = w_sqlstring & MenuData3(i).blnsiyou & " )"                '使用フラグ
                mCn1.Execute(w_sqlstring, , ADODB.CommandTypeEnum.adCmdText)

                intRsw3 = 0
            Next i
        End With
    End Sub
    '************************************************************************************************
    '*  処理概要/* 自由項目２マスタデータ挿入処理                                                  */
    '*  戻  り値/* なし                                                                            */
    '************************************************************************************************
    Private Sub insMaster4()

        Dim i As Integer

        Dim w_sqlstring As String

        ' Same per-element insert into TM_自由項目２ from MenuData4, running 0 to intCount4; it clears
        ' intRsw4.
        With vaSpread1_3_Sheet1
            'レコードが一件も存在しない場合はExit
            If .RowCount = 0 Then
                Exit Sub
            End If
            For i = 0 To intCount4
                w_sqlstring = ""
                w_sqlstring = w_sqlstring & "INSERT INTO TM_自由項目２"
                w_sqlstring = w_sqlstring & "( "
                w_sqlstring = w_sqlstring & "コード "
                w_sqlstring = w_sqlstring & ",名称 "
                w_sqlstring = w_sqlstring & ",使用フラグ "
                w_sqlstring = w_sqlstring & ") VALUES ("
                w_sqlstring = w_sqlstring & MenuData4(i).lngCode & ","                  'コード
                w_sqlstring = w_sqlstring & "'" & Replace(MenuData4(i).strMeisyou, "'", "''") & "',"        '名称
                w_sqlstring = w_sqlstring & MenuData4(i).blnsiyou & " )"                '使用フラグ
                mCn1.Execute(w_sqlstring, , ADODB.CommandTypeEnum.adCmdText)

                intRsw4 = 0
            Next i
        End With
    End Sub
    '************************************************************************************************
    '*  処理概要/* 自由項目３マスタデータ挿入処理                                                  */
    '*  戻  り値/* なし                                                                            */
    '************************************************************************************************
    Private Sub insMaster5()

        Dim i As Integer

        Dim w_sqlstring As String

        ' Same per-element insert into TM_自由項目３ from MenuData5, running 0 to intCount5; it clears
        ' intRsw5.
        With vaSpread1_4_Sheet1
            'レコードが一件も存在しない場合はExit
            If .RowCount = 0 Then
                Exit Sub
            End If
            For i = 0 To intCount5
                w_sqlstring = ""
                w_sqlstring = w_sqlstring & "INSERT INTO TM_自由項目３"
                w_sqlstring = w_sqlstring & "( "
                w_sqlstring = w_sqlstring & "コード "
                w_sqlstring = w_sqlstring & ",名称 "
                w_sqlstring = w_sqlstring & ",使用フラグ "
                w_sqlstring = w_sqlstring & ") VALUES ("
                w_sqlstring = w_sqlstring & MenuData5(i).lngCode & ","                  'コード
                w_sqlstring = w_sqlstring & "'" & Replace(MenuData5(i).strMeisyou, "'", "''") & "',"        '名称
                w_sqlstring = w_sqlstring & MenuData5(i).blnsiyou & " )"                '使用フラグ
                mCn1.Execute(w_sqlstring, , ADODB.CommandTypeEnum.adCmdText)

                intRsw5 = 0
            Next i
        End With
    End Sub
    '************************************************************************************************
    '*  処理概要/* 自由項目４マスタデータ挿入処理                                                  */
    '*  戻  り値/* なし                                                                            */
    '************************************************************************************************
    Private Sub insMaster6()

        Dim i As Integer

        Dim w_sqlstring As String

        ' Same per-element insert into TM_自由項目４ from MenuData6, running 0 to intCount6; it clears
        ' intRsw6.
        With vaSpread1_5_Sheet1
            'レコードが一件も存在しない場合はExit
            If .RowCount = 0 Then
                Exit Sub
            End If
            For i = 0 To intCount6
                w_sqlstring = ""
                w_sqlstring = w_sqlstring & "INSERT INTO TM_自由項目４"
                w_sqlstring = w_sqlstring & "( "
                w_sqlstring = w_sqlstring & "コード "
                w_sqlstring = w_sqlstring & ",名称 "
                w_sqlstring = w_sqlstring & ",使用フラグ "
                w_sqlstring = w_sqlstring & ") VALUES ("
                ' Unlike the other five inserts, the code goes in as a quoted string with single
                ' quotes doubled. For example, code 12 is written as '12'.
                w_sqlstring = w_sqlstring & "'" & Replace(MenuData6(i).lngCode, "'", "''") & "',"           'コード
                w_sqlstring = w_sqlstring & "'" & Replace(MenuData6(i).strMeisyou, "'", "''") & "',"        '名称
                w_sqlstring = w_sqlstring & MenuData6(i).blnsiyou & " )"                '使用フラグ
                mCn1.Execute(w_sqlstring, , ADODB.CommandTypeEnum.adCmdText)

                intRsw6 = 0
            Next i
        End With

    End Sub

End Class
