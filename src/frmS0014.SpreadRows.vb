' Fills two Spread sheets, vaSpread2_0_Sheet1 and vaSpread2_1_Sheet1, from the 1-based item arrays
' KensakuDatal and KensakuDatar, sized by lngKencnt and lngKencnt2. dspSpread_1 writes a label in
' column 0 and the Ichi value in column 1, and hides quality rows when cmdsw1 is 3 and the
' matching bit of MasFlags_O is clear. dspSpread_1 only ever hides rows. UpdateSpread2Visible
' applies the same bit rules without touching text, setting every row visible or hidden, then
' moves the active row to the nearest visible one. Both methods read shared form state: cmdsw1,
' MasFlags_O, the item arrays and counts, and the label strings. UpdateSpread2Visible indexes
' Rows(i) up to each count, so the sheets must already have that many rows, as dspSpread_1 sets
' up.
Imports GrapeCity.Win.Editors
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

Partial Public Class frmS0014
    Inherits System.Windows.Forms.Form

    '## 2021.01.18 RQ92 『自由項目の項目名』 Start ###########################
    '## 2021.01.18 RQ92 『自由項目の項目名』 End   ###########################

    Private Sub dspSpread_1()

        Dim i As Long

        ' 2020.12.24 RQ92 『再抽出の実装（自由項目の追加対応）』 Start
        '表示用１
        With vaSpread2_0_Sheet1
            ' RowCount is set before the loop so that Cells(i, 0) and Rows(i) exist for every
            ' index written below.
            .RowCount = lngKencnt
            For i = 0 To lngKencnt - 1

                .Cells(i, 0).Font = New Font("UI Gothic", 9)
                ' Row i reads array element i + 1 because the item arrays are 1-based; with
                ' lngKencnt = 3, rows 0 to 2 show elements 1 to 3.
                Select Case KensakuDatal(i + 1).Koumoku
                    ' 2021.01.09 RQ92 『再抽出』 Start ##############################
                    Case "自由項目 日付" : .Cells(i, 0).Text = strJFreeDateN
                        ' 2021.01.09 RQ92 『再抽出』 End ####################################
                        ' 2021.05.21 RQ121 『引数分析』 Start ###############################
                    Case "自由項目 小数点１" : .Cells(i, 0).Text = strJSyousuu1N
                    Case "自由項目 小数点２" : .Cells(i, 0).Text = strJSyousuu2N
                        ' 2021.05.21 RQ121 『引数分析』 End #################################
                        '## 2021.01.18 RQ92 『自由項目名の自由項目マスタ初期化』 Start ###############
                    Case strJiyuKoumoku1 : .Cells(i, 0).Text = strJkoumoku1
                    ' Case clauses are tried top to bottom and the first match wins. A runtime
                    ' name in strJiyuKoumoku1 to 4 that equals one of the fixed literals above is
                    ' therefore handled by the literal, and one that equals a quality name below
                    ' is handled here instead of by the quality branch.
                    Case strJiyuKoumoku2 : .Cells(i, 0).Text = strJkoumoku2
                    Case strJiyuKoumoku3 : .Cells(i, 0).Text = strJkoumoku3
                    Case strJiyuKoumoku4 : .Cells(i, 0).Text = strJkoumoku4
                        '## 2021.01.18 RQ92 『自由項目名の自由項目マスタ初期化』 End   ###############
                    Case "食味値" : If cmdsw1 = 3 Then
                            ' In mode cmdsw1 = 3 the label comes from the master name. In every
                            ' other mode the raw Koumoku text is shown and no row is hidden.
                            .Cells(i, 0).Text = MasName_Syokumi
                            ' Each quality item owns one bit of MasFlags_O: 1 食味値, 2 タンパク質, 4 水分,
                            ' 8 アミロース, 16 脂肪酸度. With MasFlags_O = 5 (binary 101), 5 And 1 = 1
                            ' keeps this row, while 5 And 2 = 0 and 5 And 8 = 0 hide タンパク質 and
                            ' アミロース.
                            If (MasFlags_O And 1) = 0 Then
                                .Rows(i).Visible = False
                            End If
                        Else
                            .Cells(i, 0).Text = KensakuDatal(i + 1).Koumoku
                        End If
                    Case "アミロース" : If cmdsw1 = 3 Then
                            .Cells(i, 0).Text = MasName_Amylose
                            If (MasFlags_O And 8) = 0 Then
                                .Rows(i).Visible = False
                            End If
                        Else
                            .Cells(i, 0).Text = KensakuDatal(i + 1).Koumoku
                        End If
                    Case "タンパク質" : If cmdsw1 = 3 Then
                            .Cells(i, 0).Text = MasName_Tanpaku
                            If (MasFlags_O And 2) = 0 Then
                                .Rows(i).Visible = False
                            End If
                        Else
                            .Cells(i, 0).Text = KensakuDatal(i + 1).Koumoku
                        End If
                    Case "水分" : If cmdsw1 = 3 Then
                            .Cells(i, 0).Text = MasName_Suibun
                            If (MasFlags_O And 4) = 0 Then
                                .Rows(i).Visible = False
                            End If
                        Else
                            .Cells(i, 0).Text = KensakuDatal(i + 1).Koumoku
                        End If

                    Case "脂肪酸度" : If cmdsw1 = 3 Then
                            .Cells(i, 0).Text = MasName_Shibousando
                            If (MasFlags_O And 16) = 0 Then
                                .Rows(i).Visible = False
                            End If
                        Else
                            .Cells(i, 0).Text = KensakuDatal(i + 1).Koumoku
                        End If
                    ' D/W/A keeps its raw label in every mode and shares bit 2 with タンパク質, so both
                    ' rows hide or show together.
                    Case "D/W/A"
                        .Cells(i, 0).Text = KensakuDatal(i + 1).Koumoku
                        If cmdsw1 = 3 And
                            (MasFlags_O And 2) = 0 Then
                            .Rows(i).Visible = False
                        End If
                    Case Else
                        .Cells(i, 0).Text = KensakuDatal(i + 1).Koumoku
                End Select

                ' Column 1 is written for every row, hidden ones included, so a row made visible
                ' later already shows its Ichi value.
                .Cells(i, 1).Text = KensakuDatal(i + 1).Ichi
            Next i
            ' Sets the same count as before the loop, so the row total stays at lngKencnt.
            .RowCount = lngKencnt
            ' 2020.12.24 RQ92 『再抽出の実装（自由項目の追加対応）』 End
        End With

        ' 2020.12.24 RQ92 『再抽出の実装（自由項目の追加対応）』 Start
        '表示用２
        With vaSpread2_1_Sheet1
            ' The second sheet follows the same rules, using lngKencnt2 and KensakuDatar. Here the
            ' hide step comes before the label write, which gives the same result because the two
            ' steps are independent.
            .RowCount = lngKencnt2
            For i = 0 To lngKencnt2 - 1
                .Cells(i, 0).Font = New Font("UI Gothic", 9)
                Select Case KensakuDatar(i + 1).Koumoku
                    ' 2021.01.09 RQ92 『再抽出』 Start ##############################
                    Case "自由項目 日付" : .Cells(i, 0).Text = strJFreeDateN
                        ' 2021.01.09 RQ92 『再抽出』 End ####################################
                        ' 2021.05.21 RQ121 『引数分析』 Start ###############################
                    Case "自由項目 小数点１" : .Cells(i, 0).Text = strJSyousuu1N
                    Case "自由項目 小数点２" : .Cells(i, 0).Text = strJSyousuu2N
                        ' 2021.05.21 RQ121 『引数分析』 End #################################
                        '## 2021.01.18 RQ92 『自由項目名の自由項目マスタ初期化』 Start ###############
                    Case strJiyuKoumoku1 : .Cells(i, 0).Text = strJkoumoku1
                    Case strJiyuKoumoku2 : .Cells(i, 0).Text = strJkoumoku2
                    Case strJiyuKoumoku3 : .Cells(i, 0).Text = strJkoumoku3
                    Case strJiyuKoumoku4 : .Cells(i, 0).Text = strJkoumoku4
                        '## 2021.01.18 RQ92 『自由項目名の自由項目マスタ初期化』 End   ###############
                    Case "食味値" : If cmdsw1 = 3 Then
                            If (MasFlags_O And 1) = 0 Then
                                .Rows(i).Visible = False
                            End If
                            .Cells(i, 0).Text = MasName_Syokumi
                        Else
                            .Cells(i, 0).Text = KensakuDatar(i + 1).Koumoku
                        End If
                    Case "アミロース" : If cmdsw1 = 3 Then
                            If (MasFlags_O And 8) = 0 Then
                                .Rows(i).Visible = False
                            End If
                            .Cells(i, 0).Text = MasName_Amylose
                        Else
                            .Cells(i, 0).Text = KensakuDatar(i + 1).Koumoku
                        End If
                    Case "タンパク質" : If cmdsw1 = 3 Then
                            If (MasFlags_O And 2) = 0 Then
                                .Rows(i).Visible = False
                            End If
                            .Cells(i, 0).Text = MasName_Tanpaku
                        Else
                            .Cells(i, 0).Text = KensakuDatar(i + 1).Koumoku
                        End If
                    Case "水分" : If cmdsw1 = 3 Then
                            If (MasFlags_O And 4) = 0 Then
                                .Rows(i).Visible = False
                            End If
                            .Cells(i, 0).Text = MasName_Suibun
                        Else
                            .Cells(i, 0).Text = KensakuDatar(i + 1).Koumoku
                        End If
                    Case "脂肪酸度" : If cmdsw1 = 3 Then
                            If (MasFlags_O And 16) = 0 Then
                                .Rows(i).Visible = False
                            End If
                            .Cells(i, 0).Text = MasName_Shibousando
                        Else
                            .Cells(i, 0).Text = KensakuDatar(i + 1).Koumoku
                        End If
                    Case "D/W/A"
                        ' Both conditions must hold: outside mode 3, D/W/A is always left visible,
                        ' whatever MasFlags_O holds.
                        If cmdsw1 = 3 And (MasFlags_O And 2) = 0 Then
                            .Rows(i).Visible = False
                        End If
                        .Cells(i, 0).Text = KensakuDatar(i + 1).Koumoku
                    Case Else
                        .Cells(i, 0).Text = KensakuDatar(i + 1).Koumoku
                End Select
                ' As on the first sheet, Ichi is filled even when the row has just been hidden.
                .Cells(i, 1).Text = KensakuDatar(i + 1).Ichi
            Next
            ' Keeps the row total at lngKencnt2 after the loop.
            .RowCount = lngKencnt2
            ' 2020.12.24 RQ92 『再抽出の実装（自由項目の追加対応）』 End
        End With
    End Sub
    ''' <summary>
    '''スプレッドの可視設定
    ''' </summary>
    ''' <remarks>2023/10追加対応　品質項目（アクティブ行を保持できるように変更）</remarks>
    Private Sub UpdateSpread2Visible()
        Dim stdvalue As String
        Dim i As Integer
        Dim Retring As Boolean
        With vaSpread2_0_Sheet1
            ' Unlike dspSpread_1, each branch also sets Visible = True when its rule passes, so
            ' rows hidden by an earlier mode or flag value are shown again.
            For i = 0 To lngKencnt - 1
                stdvalue = KensakuDatal(i + 1).Koumoku
                If stdvalue = "食味値" Then
                    ' A row is hidden only when cmdsw1 is 3 and its bit is clear. With cmdsw1 = 2
                    ' every row becomes visible, whatever MasFlags_O holds.
                    If cmdsw1 = 3 And (MasFlags_O And 1) = 0 Then
                        .Rows(i).Visible = False
                    Else
                        .Rows(i).Visible = True
                    End If
                ElseIf stdvalue = "アミロース" Then
                    If cmdsw1 = 3 And (MasFlags_O And 8) = 0 Then
                        .Rows(i).Visible = False
                    Else
                        .Rows(i).Visible = True
                    End If
                ElseIf stdvalue = "タンパク質" Then
                    If cmdsw1 = 3 And (MasFlags_O And 2) = 0 Then
                        .Rows(i).Visible = False
                    Else
                        .Rows(i).Visible = True
                    End If
                ElseIf stdvalue = "水分" Then
                    If cmdsw1 = 3 And (MasFlags_O And 4) = 0 Then
                        .Rows(i).Visible = False
                    Else
                        .Rows(i).Visible = True
                    End If
                ElseIf stdvalue = "脂肪酸度" Then
                    If cmdsw1 = 3 And (MasFlags_O And 16) = 0 Then
                        .Rows(i).Visible = False
                    Else
                        .Rows(i).Visible = True
                    End If
                ElseIf stdvalue = "D/W/A" Then
                    ' D/W/A is tested against bit 2, the same bit as タンパク質.
                    If cmdsw1 = 3 And (MasFlags_O And 2) = 0 Then
                        .Rows(i).Visible = False
                    Else
                        .Rows(i).Visible = True
                    End If
                Else
                    ' Rows whose item is not one of the six quality names are always made visible.
                    .Rows(i).Visible = True
                End If
            Next i
            ' An ActiveRowIndex below zero means there is no active row, so the repositioning is
            ' skipped.
            If .ActiveRowIndex >= 0 Then
                Retring = False
                ' Searches forward from the current active row, which stays put if it is still
                ' visible. Example: with rows 0 to 5, active row 3, and rows 3 and 4 hidden, the
                ' active row moves to 5. The search runs to RowCount - 1, not lngKencnt - 1, so
                ' rows beyond the item count keep their earlier visibility but can still be
                ' chosen.
                For i = .ActiveRowIndex To .RowCount - 1
                    If .Rows(i).Visible Then
                        .ActiveRowIndex = i
                        Retring = True
                        Exit For
                    End If
                Next i
                ' Retring records whether the forward search found a visible row. If it did not,
                ' the search runs backward instead, so with rows 3 to 5 hidden and active row 3
                ' the active row becomes 2.
                If Not Retring Then
                    ' If no row from the active index down to 0 is visible, neither loop assigns,
                    ' and ActiveRowIndex is left where it was.
                    For i = .ActiveRowIndex To 0 Step -1
                        If .Rows(i).Visible Then
                            .ActiveRowIndex = i
                            Exit For
                        End If
                    Next i
                End If
            End If
        End With
        ' Same visibility rules and active-row repositioning for the second sheet, driven by
        ' lngKencnt2 and KensakuDatar.
        With vaSpread2_1_Sheet1
            For i = 0 To lngKencnt2 - 1
                stdvalue = KensakuDatar(i + 1).Koumoku
                If stdvalue = "食味値" Then
                    If cmdsw1 = 3 And (MasFlags_O And 1) = 0 Then
                        .Rows(i).Visible = False
                    Else
                        .Rows(i).Visible = True
                    End If
                ElseIf stdvalue = "アミロース" Then
                    If cmdsw1 = 3 And (MasFlags_O And 8) = 0 Then
                        .Rows(i).Visible = False
                    Else
                        .Rows(i).Visible = True
                    End If
                ElseIf stdvalue = "タンパク質" Then
                    If cmdsw1 = 3 And (MasFlags_O And 2) = 0 Then
                        .Rows(i).Visible = False
                    Else
                        .Rows(i).Visible = True
                    End If
                ElseIf stdvalue = "水分" Then
                    If cmdsw1 = 3 And (MasFlags_O And 4) = 0 Then
                        .Rows(i).Visible = False
                    Else
                        .Rows(i).Visible = True
                    End If
                ElseIf stdvalue = "脂肪酸度" Then
                    If cmdsw1 = 3 And (MasFlags_O And 16) = 0 Then
                        .Rows(i).Visible = False
                    Else
                        .Rows(i).Visible = True
                    End If
                ElseIf stdvalue = "D/W/A" Then
                    If cmdsw1 = 3 And (MasFlags_O And 2) = 0 Then
                        .Rows(i).Visible = False
                    Else
                        .Rows(i).Visible = True
                    End If
                Else
                    .Rows(i).Visible = True
                End If
            Next i
            If .ActiveRowIndex >= 0 Then
                Retring = False
                ' As on the first sheet, the forward search starts at the current active row and
                ' stops at the first visible row it finds.
                For i = .ActiveRowIndex To .RowCount - 1
                    If .Rows(i).Visible Then
                        .ActiveRowIndex = i
                        Retring = True
                        Exit For
                    End If
                Next i
                If Not Retring Then
                    ' Backward fallback for the second sheet. With no visible row at or above
                    ' index 0, the active row is left unchanged.
                    For i = .ActiveRowIndex To 0 Step -1
                        If .Rows(i).Visible Then
                            .ActiveRowIndex = i
                            Exit For
                        End If
                    Next i
                End If
            End If
        End With
    End Sub

End Class
