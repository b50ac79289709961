' Handles the ribbon buttons that edit six parallel master lists, where each list is a spread
' sheet (vaSpread1_0_Sheet1 to vaSpread1_5_Sheet1) mirrored by an array (MenuData1 to MenuData6)
' and an index counter (intCount to intCount6). spIndex chooses which list a click acts on, and
' SSRibbon6_Click sends the click to the add, delete, clear, check-all or uncheck-all logic for
' that list. Add and delete keep one rule: each counter holds the index of the last sheet row, and
' its array's upper bound equals that counter, so array entry n belongs to sheet row n. Column 2
' of every sheet holds the check value that the check-all and uncheck-all buttons set.
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread
Imports FarPoint.Win
Imports System.Drawing.Color

Partial Public Class frmMainSettei
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' One handler for all six ribbon buttons; the button's Name chooses the action, and spIndex
    ''' then chooses the list, so any spIndex outside 0 to 5 does nothing.
    ''' </summary>
    Private Sub SSRibbon6_Click(sender As Object, e As EventArgs) Handles SSRibbon6_0.Click, SSRibbon6_1.Click, SSRibbon6_2.Click, SSRibbon6_3.Click, SSRibbon6_4.Click, SSRibbon6_5.Click
        ' Runs before the button is looked at, so every action, including select and clear, first
        ' passes through this check.
        Call Check_USBKEY()

        Dim i As Integer
        ' The cast needs every sender to be a GcShapeButton, which holds for the six controls in
        ' the Handles clause.
        With DirectCast(sender, GrapeCity.Win.Buttons.GcShapeButton)
            Me.Cursor = Cursors.WaitCursor
            'クリックされたボタンで処理分け
            Select Case .Name
                Case "SSRibbon6_0"      '行追加
                    ' Each row-add routine appends one sheet row and grows its array by one
                    ' element.
                    Select Case spIndex
                        Case 0
                            Call spTmeisai1()
                        Case 1
                            Call spTmeisai2()
                        Case 2
                            Call spTmeisai3()
                        Case 3
                            Call spTmeisai4()
                        Case 4
                            Call spTmeisai5()
                        Case 5
                            Call spTmeisai6()
                    End Select
                Case "SSRibbon6_1"      '行削除
                    ' Deletes the active row of the chosen list from both the sheet and its array.
                    Select Case spIndex
                        Case 0
                            Call spSmeisai1()
                        Case 1
                            Call spSmeisai2()
                        Case 2
                            Call spSmeisai3()
                        Case 3
                            Call spSmeisai4()
                        Case 4
                            Call spSmeisai5()
                        Case 5
                            Call spSmeisai6()
                    End Select
                Case "SSRibbon6_2"      'データ登録用CSVファイル作成
                    ' blnGetCSV is True only while the dialog is open, so the dialog can tell this
                    ' caller apart from others; it is cleared as soon as ShowDialog returns.
                    blnGetCSV = True
                    frmS0036.ShowDialog(Me)
                    blnGetCSV = False
                    ' The dialog signals success through blnGetCSVOK; only then is the master data
                    ' refetched and the display rebuilt.
                    If blnGetCSVOK = True Then

                        '更新用SQL文作成
                        Call getMaster()

                        '再表示
                        Call dspHyouji3()

                    End If
                    ' Reset after every use, so a success from this click cannot trigger a refetch
                    ' on a later click.
                    blnGetCSVOK = False
                Case "SSRibbon6_3"      'クリア
                    ' Clear leaves the array with one element (index 0) while the sheet has zero
                    ' rows; the next row add then sets the counter to 0 and keeps that one
                    ' element, which restores the row-to-element match.
                    Select Case spIndex
                        Case 0
                            ReDim MenuData1(0)
                            intCount = 0
                            Me.vaSpread1_0_Sheet1.RowCount = 0
                        Case 1
                            ReDim MenuData2(0)
                            intCount2 = 0
                            Me.vaSpread1_1_Sheet1.RowCount = 0
                        Case 2
                            ReDim MenuData3(0)
                            intCount3 = 0
                            Me.vaSpread1_2_Sheet1.RowCount = 0
                        Case 3
                            ReDim MenuData4(0)
                            intCount4 = 0
                            Me.vaSpread1_3_Sheet1.RowCount = 0
                        Case 4
                            ReDim MenuData5(0)
                            intCount5 = 0
                            Me.vaSpread1_4_Sheet1.RowCount = 0
                        Case 5
                            ReDim MenuData6(0)
                            intCount6 = 0
                            Me.vaSpread1_5_Sheet1.RowCount = 0
                    End Select
                Case "SSRibbon6_4"      '全選択
                    ' Column 2 is the check column. The loop runs 1 to RowCount and writes row i -
                    ' 1, so it covers rows 0 to RowCount - 1, and an empty sheet runs no
                    ' iterations.
                    Select Case spIndex
                        Case 0
                            With Me.vaSpread1_0_Sheet1
                                For i = 1 To .RowCount
                                    .Cells(i - 1, 2).Value = 1
                                Next i
                            End With
                        Case 1
                            With Me.vaSpread1_1_Sheet1
                                For i = 1 To .RowCount
                                    .Cells(i - 1, 2).Value = 1
                                Next i
                            End With
                        Case 2
                            With Me.vaSpread1_2_Sheet1
                                For i = 1 To .RowCount
                                    .Cells(i - 1, 2).Value = 1
                                Next i
                            End With
                        Case 3
                            With Me.vaSpread1_3_Sheet1
                                For i = 1 To .RowCount
                                    .Cells(i - 1, 2).Value = 1
                                Next i
                            End With
                        Case 4
                            With Me.vaSpread1_4_Sheet1
                                For i = 1 To .RowCount
                                    .Cells(i - 1, 2).Value = 1
                                Next i
                            End With
                        Case 5
                            With Me.vaSpread1_5_Sheet1
                                For i = 1 To .RowCount
                                    .Cells(i - 1, 2).Value = 1
                                Next i
                            End With
                    End Select
                Case "SSRibbon6_5"      '全解除
                    ' Same walk as check-all, writing 0, which is also the value a newly added row
                    ' starts with.
                    Select Case spIndex
                        Case 0
                            With Me.vaSpread1_0_Sheet1
                                For i = 1 To .RowCount
                                    .Cells(i - 1, 2).Value = 0
                                Next i
                            End With
                        Case 1
                            With Me.vaSpread1_1_Sheet1
                                For i = 1 To .RowCount
                                    .Cells(i - 1, 2).Value = 0
                                Next i
                            End With
                        Case 2
                            With Me.vaSpread1_2_Sheet1
                                For i = 1 To .RowCount
                                    .Cells(i - 1, 2).Value = 0
                                Next i
                            End With
                        Case 3
                            With Me.vaSpread1_3_Sheet1
                                For i = 1 To .RowCount
                                    .Cells(i - 1, 2).Value = 0
                                Next i
                            End With
                        Case 4
                            With Me.vaSpread1_4_Sheet1
                                For i = 1 To .RowCount
                                    .Cells(i - 1, 2).Value = 0
                                Next i
                            End With
                        Case 5
                            With Me.vaSpread1_5_Sheet1
                                For i = 1 To .RowCount
                                    .Cells(i - 1, 2).Value = 0
                                Next i
                            End With
                    End Select
            End Select
            ' Reached after every branch, including when the button name or spIndex matched
            ' nothing.
            Me.Cursor = Cursors.Default
        End With
    End Sub

#Region "行追加"
    '単位区分 行追加処理
    Private Sub spTmeisai1()
        ' Example: a sheet with 3 rows (intCount 2) gets row index 3, intCount becomes 3, and the
        ' array is grown to bounds 0 to 3 with entries 0 to 2 kept.
        With Me.vaSpread1_0_Sheet1
            'スプレッドに行追加
            .AddRows(.RowCount, 1)
            .Rows(.RowCount - 1).Height = 32.0F
            ' Holds the last row index, not the row count; the ReDim Preserve below uses it as the
            ' new upper bound.
            intCount = .RowCount - 1
            .Cells(.RowCount - 1, 0).Text = ""
            .Cells(.RowCount - 1, 1).Text = ""
            ' The integer 0 is stored as text, so the new row starts unchecked, the same state
            ' uncheck-all produces.
            .Cells(.RowCount - 1, 2).Text = 0

            ' Moves the cursor to the new row's first column and opens it for editing, so the user
            ' can type there at once.
            .SetActiveCell(.RowCount - 1, 0)
            '内部Ｎｏ入力処理呼出し
            Me.vaSpread1_0.EditMode = True
        End With
        'データセット変数を１つ拡張する
        ReDim Preserve MenuData1(intCount)
    End Sub

    '単位 行追加処理
    Private Sub spTmeisai2()
        ' Same steps as spTmeisai1, applied to vaSpread1_1_Sheet1, intCount2 and MenuData2.
        With Me.vaSpread1_1_Sheet1
            'スプレッドに行追加
            .AddRows(.RowCount, 1)
            .Rows(.RowCount - 1).Height = 32.0F
            intCount2 = .RowCount - 1
            .Cells(.RowCount - 1, 0).Text = ""
            .Cells(.RowCount - 1, 1).Text = ""
            .Cells(.RowCount - 1, 2).Text = 0

            .SetActiveCell(.RowCount - 1, 0)
            '内部Ｎｏ入力処理呼出し
            Me.vaSpread1_1.EditMode = True
        End With
        'データセット変数を１つ拡張する
        ReDim Preserve MenuData2(intCount2)
    End Sub

    '確認区分 行追加処理
    Private Sub spTmeisai3()
        ' Same steps as spTmeisai1, applied to vaSpread1_2_Sheet1, intCount3 and MenuData3.
        With Me.vaSpread1_2_Sheet1
            'スプレッドに行追加
            .AddRows(.RowCount, 1)
            .Rows(.RowCount - 1).Height = 32.0F
            intCount3 = .RowCount - 1
            .Cells(.RowCount - 1, 0).Text = ""
            .Cells(.RowCount - 1, 1).Text = ""
            .Cells(.RowCount - 1, 2).Text = 0

            .SetActiveCell(.RowCount - 1, 0)
            '内部Ｎｏ入力処理呼出し
            Me.vaSpread1_2.EditMode = True
        End With
        'データセット変数を１つ拡張する
        ReDim Preserve MenuData3(intCount3)
    End Sub

    '見込区分 行追加処理
    Private Sub spTmeisai4()
        ' Same steps as spTmeisai1, applied to vaSpread1_3_Sheet1, intCount4 and MenuData4.
        With Me.vaSpread1_3_Sheet1
            'スプレッドに行追加
            .AddRows(.RowCount, 1)
            .Rows(.RowCount - 1).Height = 32.0F
            intCount4 = .RowCount - 1
            .Cells(.RowCount - 1, 0).Text = ""
            .Cells(.RowCount - 1, 1).Text = ""
            .Cells(.RowCount - 1, 2).Text = 0

            .SetActiveCell(.RowCount - 1, 0)
            '内部Ｎｏ入力処理呼出し
            Me.vaSpread1_3.EditMode = True
        End With
        'データセット変数を１つ拡張する
        ReDim Preserve MenuData4(intCount4)
    End Sub

    '扱区分 行追加処理
    Private Sub spTmeisai5()
        ' Same steps as spTmeisai1, applied to vaSpread1_4_Sheet1, intCount5 and MenuData5.
        With Me.vaSpread1_4_Sheet1
            'スプレッドに行追加
            .AddRows(.RowCount, 1)
            .Rows(.RowCount - 1).Height = 32.0F
            intCount5 = .RowCount - 1
            .Cells(.RowCount - 1, 0).Text = ""
            .Cells(.RowCount - 1, 1).Text = ""
            .Cells(.RowCount - 1, 2).Text = 0

            .SetActiveCell(.RowCount - 1, 0)
            '内部Ｎｏ入力処理呼出し
            Me.vaSpread1_4.EditMode = True
        End With
        'データセット変数を１つ拡張する
        ReDim Preserve MenuData5(intCount5)
    End Sub

    '商品区分 行追加処理
    Private Sub spTmeisai6()
        ' Same steps as spTmeisai1, applied to vaSpread1_5_Sheet1, intCount6 and MenuData6.
        With Me.vaSpread1_5_Sheet1
            'スプレッドに行追加
            .AddRows(.RowCount, 1)
            .Rows(.RowCount - 1).Height = 32.0F
            intCount6 = .RowCount - 1
            .Cells(.RowCount - 1, 0).Text = ""
            .Cells(.RowCount - 1, 1).Text = ""
            .Cells(.RowCount - 1, 2).Text = 0

            .SetActiveCell(.RowCount - 1, 0)
            '内部Ｎｏ入力処理呼出し
            Me.vaSpread1_5.EditMode = True
        End With
        'データセット変数を１つ拡張する
        ReDim Preserve MenuData6(intCount6)
    End Sub
#End Region

#Region "行削除"
    '単位区分　行削除処理
    Private Sub spSmeisai1()
        Dim i As Integer
        Dim j As Integer
        Dim gyou As Integer
        Dim A As String
        Dim B As String
        Dim C As Boolean

        ' Deletes the active row by moving every later row up one place in both the sheet and
        ' MenuData1, then removing the now-duplicated last row and last array element.
        With Me.vaSpread1_0_Sheet1

            ' gyou is the first row that moves up; if the active row is the last row, the loop
            ' below does not run and only the truncation happens.
            gyou = .ActiveRowIndex + 1

            ' Example: with 4 rows (intCount 3) and row 1 active, i runs 2 to 3, so row 1 takes
            ' row 2's values and row 2 takes row 3's; rows 2 and 3 then both hold the old row 3
            ' until truncation removes index 3.
            For i = gyou To .RowCount - 1
                j = i - 1

                A = .Cells(i, 0).Text
                B = .Cells(i, 1).Text
                ' The check cell's text is converted to Boolean here and written back through
                ' Value, so the value moves between rows as a Boolean.
                C = .Cells(i, 2).Text

                MenuData1(j).lngCode = MenuData1(i).lngCode
                MenuData1(j).strMeisyou = MenuData1(i).strMeisyou
                MenuData1(j).blnsiyou = MenuData1(i).blnsiyou

                .Cells(j, 0).Text = A
                .Cells(j, 1).Text = B
                .Cells(j, 2).Value = C
            Next

            ' A counter of 0 means only one row is left, so that row is the one being deleted; the
            ' list is cleared outright, the same way the Clear button does it.
            If intCount <> 0 Then
                intCount = intCount - 1
                ' MenuData11 is one temporary array used by all the delete routines; each call
                ' resizes it and overwrites it, so nothing in it carries over between calls.
                ReDim MenuData11(intCount)

            Else
                ReDim MenuData1(0)
                .RowCount = 0
                Exit Sub
            End If

            '一時用配列にセット
            For i = 0 To intCount
                ' Copies the first intCount + 1 entries into the temporary array, which leaves out
                ' the duplicated last element.
                MenuData11(i).lngCode = MenuData1(i).lngCode
                MenuData11(i).strMeisyou = MenuData1(i).strMeisyou
                MenuData11(i).blnsiyou = MenuData1(i).blnsiyou
            Next i

            '元の配列を定義しなおす。
            ReDim MenuData1(intCount)

            ' After ReDim empties and shrinks MenuData1, the kept entries are copied back, so the
            ' array again ends at intCount.
            For i = 0 To intCount
                MenuData1(i).lngCode = MenuData11(i).lngCode
                MenuData1(i).strMeisyou = MenuData11(i).strMeisyou
                MenuData1(i).blnsiyou = MenuData11(i).blnsiyou
            Next i

            ' Removes the last sheet row, which after the shift is a copy of the row above it;
            ' RowCount - 1 now equals intCount again.
            .RowCount = .RowCount - 1
        End With
    End Sub

    '単位　行削除処理
    Private Sub spSmeisai2()
        Dim i As Integer
        Dim j As Integer
        Dim gyou As Integer
        Dim A As String
        Dim B As String
        Dim C As Boolean

        ' Same shift-and-truncate steps as spSmeisai1, applied to vaSpread1_1_Sheet1, MenuData2
        ' and intCount2.
        With Me.vaSpread1_1_Sheet1

            gyou = .ActiveRowIndex + 1

            For i = gyou To .RowCount - 1
                j = i - 1

                A = .Cells(i, 0).Text
                B = .Cells(i, 1).Text
                C = .Cells(i, 2).Text

                MenuData2(j).lngCode = MenuData2(i).lngCode
                MenuData2(j).strMeisyou = MenuData2(i).strMeisyou
                MenuData2(j).blnsiyou = MenuData2(i).blnsiyou

                .Cells(j, 0).Text = A
                .Cells(j, 1).Text = B
                .Cells(j, 2).Value = C
            Next

            ' When intCount2 is 0 the single remaining row is cleared and the routine returns
            ' before any copying.
            If intCount2 <> 0 Then
                intCount2 = intCount2 - 1
                ReDim MenuData11(intCount2)

            Else
                ReDim MenuData2(0)
                .RowCount = 0
                Exit Sub
            End If

            '一時用配列にセット
            For i = 0 To intCount2
                MenuData11(i).lngCode = MenuData2(i).lngCode
                MenuData11(i).strMeisyou = MenuData2(i).strMeisyou
                MenuData11(i).blnsiyou = MenuData2(i).blnsiyou
            Next i

            '元の配列を定義しなおす。
            ReDim MenuData2(intCount2)

            For i = 0 To intCount2
                MenuData2(i).lngCode = MenuData11(i).lngCode
                MenuData2(i).strMeisyou = MenuData11(i).strMeisyou
                MenuData2(i).blnsiyou = MenuData11(i).blnsiyou
            Next i

            .RowCount = .RowCount - 1
        End With
    End Sub

    '確認　行削除処理
    Private Sub spSmeisai3()
        Dim i As Integer
        Dim j As Integer
        Dim gyou As Integer
        Dim A As String
        Dim B As String
        Dim C As Boolean

        ' Same shift-and-truncate steps as spSmeisai1, applied to vaSpread1_2_Sheet1, MenuData3
        ' and intCount3.
        With Me.vaSpread1_2_Sheet1

            gyou = .ActiveRowIndex + 1

            For i = gyou To .RowCount - 1
                j = i - 1

                A = .Cells(i, 0).Text
                B = .Cells(i, 1).Text
                C = .Cells(i, 2).Text

                MenuData3(j).lngCode = MenuData3(i).lngCode
                MenuData3(j).strMeisyou = MenuData3(i).strMeisyou
                MenuData3(j).blnsiyou = MenuData3(i).blnsiyou

                .Cells(j, 0).Text = A
                .Cells(j, 1).Text = B
                .Cells(j, 2).Value = C
            Next

            If intCount3 <> 0 Then
                intCount3 = intCount3 - 1
                ReDim MenuData11(intCount3)

            Else
                ReDim MenuData3(0)
                .RowCount = 0
                Exit Sub
            End If

            '一時用配列にセット
            For i = 0 To intCount3
                MenuData11(i).lngCode = MenuData3(i).lngCode
                MenuData11(i).strMeisyou = MenuData3(i).strMeisyou
                MenuData11(i).blnsiyou = MenuData3(i).blnsiyou
            Next i

            ' Shrinks MenuData3 to the new counter before the kept entries are copied back from
            ' the temporary array.
            ReDim MenuData3(intCount3)

            For i = 0 To intCount3
                MenuData3(i).lngCode = MenuData11(i).lngCode
                MenuData3(i).strMeisyou = MenuData11(i).strMeisyou
                MenuData3(i).blnsiyou = MenuData11(i).blnsiyou
            Next i

            .RowCount = .RowCount - 1
        End With
    End Sub

    '見込　行削除処理
    Private Sub spSmeisai4()
        Dim i As Integer
        Dim j As Integer
        Dim gyou As Integer
        Dim A As String
        Dim B As String
        Dim C As Boolean

        ' Same shift-and-truncate steps as spSmeisai1, applied to vaSpread1_3_Sheet1, MenuData4
        ' and intCount4.
        With Me.vaSpread1_3_Sheet1

            gyou = .ActiveRowIndex + 1

            For i = gyou To .RowCount - 1
                j = i - 1

                A = .Cells(i, 0).Text
                B = .Cells(i, 1).Text
                C = .Cells(i, 2).Text

                MenuData4(j).lngCode = MenuData4(i).lngCode
                MenuData4(j).strMeisyou = MenuData4(i).strMeisyou
                MenuData4(j).blnsiyou = MenuData4(i).blnsiyou

                .Cells(j, 0).Text = A
                .Cells(j, 1).Text = B
                .Cells(j, 2).Value = C
            Next

            If intCount4 <> 0 Then
                intCount4 = intCount4 - 1
                ReDim MenuData11(intCount4)

            Else
                ReDim MenuData4(0)
                .RowCount = 0
                Exit Sub
            End If

            '一時用配列にセット
            For i = 0 To intCount4
                MenuData11(i).lngCode = MenuData4(i).lngCode
                MenuData11(i).strMeisyou = MenuData4(i).strMeisyou
                MenuData11(i).blnsiyou = MenuData4(i).blnsiyou
            Next i

            ' Shrinks MenuData4 to the new counter before the kept entries are copied back from
            ' the temporary array.
            ReDim MenuData4(intCount4)

            For i = 0 To intCount4
                MenuData4(i).lngCode = MenuData11(i).lngCode
                MenuData4(i).strMeisyou = MenuData11(i).strMeisyou
                MenuData4(i).blnsiyou = MenuData11(i).blnsiyou
            Next i

            .RowCount = .RowCount - 1
        End With
    End Sub

    '扱 行削除処理
    Private Sub spSmeisai5()
        Dim i As Integer
        Dim j As Integer
        Dim gyou As Integer
        Dim A As String
        Dim B As String
        Dim C As Boolean

        ' Same shift-and-truncate steps as spSmeisai1, applied to vaSpread1_4_Sheet1, MenuData5
        ' and intCount5.
        With Me.vaSpread1_4_Sheet1

            gyou = .ActiveRowIndex + 1

            For i = gyou To .RowCount - 1
                j = i - 1

                A = .Cells(i, 0).Text
                B = .Cells(i, 1).Text
                C = .Cells(i, 2).Text

                MenuData5(j).lngCode = MenuData5(i).lngCode
                MenuData5(j).strMeisyou = MenuData5(i).strMeisyou
                MenuData5(j).blnsiyou = MenuData5(i).blnsiyou

                .Cells(j, 0).Text = A
                .Cells(j, 1).Text = B
                .Cells(j, 2).Value = C
            Next

            ' When intCount5 is 0 the single remaining row is cleared and the routine returns
            ' before any copying.
            If intCount5 <> 0 Then
                intCount5 = intCount5 - 1
                ReDim MenuData11(intCount5)

            Else
                ReDim MenuData5(0)
                .RowCount = 0
                Exit Sub
            End If

            '一時用配列にセット
            For i = 0 To intCount5
                MenuData11(i).lngCode = MenuData5(i).lngCode
                MenuData11(i).strMeisyou = MenuData5(i).strMeisyou
                MenuData11(i).blnsiyou = MenuData5(i).blnsiyou
            Next i

            ReDim MenuData5(intCount5)

            For i = 0 To intCount5
                MenuData5(i).lngCode = MenuData11(i).lngCode
                MenuData5(i).strMeisyou = MenuData11(i).strMeisyou
                MenuData5(i).blnsiyou = MenuData11(i).blnsiyou
            Next i

            ' The sheet shrinks last, after MenuData5 has been cut to intCount5, so both end at
            ' the same last index.
            .RowCount = .RowCount - 1
        End With
    End Sub

#End Region


End Class
