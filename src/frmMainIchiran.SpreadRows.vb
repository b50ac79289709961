' Fills and refreshes two spread sheets that list search items: the first from KensakuDatal
' (lngKencnt entries) and the second from KensakuDatar (lngKencnt2 entries). Both arrays are read
' from index 1, so sheet row i shows array entry i + 1. dspSpread_1 writes each item's display
' label to column 0 and its Ichi value to column 1, and hides some rows based on cmdsw1, the bits
' of MasFlags_O and mUsbMode. UpdateSpread2Visible applies the same hiding rules to rows already
' written, without touching their text. It then moves each sheet's active row onto a visible row.
Imports System.Math
Imports FarPoint.Win.Spread
Partial Public Class frmMainIchiran
	Inherits System.Windows.Forms.Form

#Region "定数"
    ''' <summary>
    ''' Number of rows allocated on each sheet before writing. The item counts lngKencnt and
    ''' lngKencnt2 are expected to stay within this, because rows are written by index before the
    ''' row count is trimmed.
    ''' </summary>
    Private Const MAX_KOUMOKU_NUMBER As Integer = 60
#End Region

#Region "サブルーチン"

    ''' <summary>
    ''' Builds both sheets from scratch. For each item it chooses a label, possibly hides the row,
    ''' and copies Ichi. The two sheet blocks differ only in their source array and count. Rows are
    ''' only ever hidden here, never set visible, so later visibility changes go through
    ''' UpdateSpread2Visible.
    ''' </summary>
    Private Sub dspSpread_1()
        Dim intKnum As Long
        Dim str As String


        '1シート目表示
        With vaSpread2_0_Sheet1
            .RowCount = MAX_KOUMOKU_NUMBER
            ' The index is zero-based for the sheet and one-based for KensakuDatal. For example,
            ' sheet row 0 reads KensakuDatal(1).
            For intKnum = 0 To lngKencnt - 1
                ' A new Font object is created for each label cell on every rebuild.
                .Cells(intKnum, 0).Font = New System.Drawing.Font("UI Gothic", 9)
                str = KensakuDatal(intKnum + 1).Koumoku
                ' The ElseIf chain stops at the first match. The fixed texts are compared before
                ' the configurable keys strJiyuKoumoku1 to 4, so a key equal to one of those fixed
                ' texts never reaches its own branch.
                If str = "自由項目日付" Then
                    .Cells(intKnum, 0).Text = strJFreeDateN
                ElseIf str = "自由小数点１" Then
                    .Cells(intKnum, 0).Text = strJSyousuu1N
                ElseIf str = "自由小数点２" Then
                    .Cells(intKnum, 0).Text = strJSyousuu2N
                ElseIf str = strJiyuKoumoku1 Then	'自由項目１
                    .Cells(intKnum, 0).Text = strJkoumoku1
                ElseIf str = strJiyuKoumoku2 Then	'自由項目２
                    .Cells(intKnum, 0).Text = strJkoumoku2
                ElseIf str = strJiyuKoumoku3 Then	'自由項目３
                    .Cells(intKnum, 0).Text = strJkoumoku3
                ElseIf str = strJiyuKoumoku4 Then	'自由項目４
                    .Cells(intKnum, 0).Text = strJkoumoku4
                ElseIf str = "食味値" Then				'モード=3の場合、可変とする
                    ' When cmdsw1 is 3, the five measurement items take their labels from the
                    ' MasName_ values, and each row is hidden if its bit in MasFlags_O is clear.
                    If cmdsw1 = 3 Then
                        .Cells(intKnum, 0).Text = MasName_Syokumi
                        ' The bits used are &H1 for taste value, &H2 for protein (also used for
                        ' D/W/A), &H4 for moisture, &H8 for amylose and &H10 for fatty acidity.
                        ' For example, with MasFlags_O = &H5 only the taste value and moisture
                        ' rows stay visible; the other four are hidden.
                        If (MasFlags_O And &H1) = 0 Then
                            .Rows(intKnum).Visible = False
                        End If
                    Else
                        ' In any other mode the item's own name is shown and visibility is left
                        ' unchanged.
                        .Cells(intKnum, 0).Text = KensakuDatal(intKnum + 1).Koumoku

                    End If

                ElseIf str = "アミロース" Then
                    If cmdsw1 = 3 Then
                        .Cells(intKnum, 0).Text = MasName_Amylose
                        If (MasFlags_O And &H8) = 0 Then
                            .Rows(intKnum).Visible = False
                        End If
                    Else
                        .Cells(intKnum, 0).Text = KensakuDatal(intKnum + 1).Koumoku
                    End If
                ElseIf str = "タンパク質" Then
                    If cmdsw1 = 3 Then
                        .Cells(intKnum, 0).Text = MasName_Tanpaku
                        If (MasFlags_O And &H2) = 0 Then
                            .Rows(intKnum).Visible = False
                        End If
                    Else
                        .Cells(intKnum, 0).Text = KensakuDatal(intKnum + 1).Koumoku
                    End If
                ElseIf str = "水分" Then
                    If cmdsw1 = 3 Then
                        .Cells(intKnum, 0).Text = MasName_Suibun
                        If (MasFlags_O And &H4) = 0 Then
                            .Rows(intKnum).Visible = False
                        End If
                    Else
                        .Cells(intKnum, 0).Text = KensakuDatal(intKnum + 1).Koumoku
                    End If
                ElseIf str = "脂肪酸度" Then
                    If cmdsw1 = 3 Then
                        .Cells(intKnum, 0).Text = MasName_Shibousando
                        If (MasFlags_O And &H10) = 0 Then
                            .Rows(intKnum).Visible = False
                        End If
                    Else
                        .Cells(intKnum, 0).Text = KensakuDatal(intKnum + 1).Koumoku
                    End If
                ElseIf str = "D/W/A" Then
                    .Cells(intKnum, 0).Text = KensakuDatal(intKnum + 1).Koumoku		'add 20140626 障害№817
                    ' D/W/A always keeps its own name as its label, but it is hidden when the
                    ' protein bit &H2 is clear and cmdsw1 is 3. And evaluates both sides here,
                    ' which has no effect because neither side has side effects.
                    If cmdsw1 = 3 And ((MasFlags_O And &H2) = 0) Then				'20190524 KencntのMasterFlagsがタンパクNGの場合（20190705修正）
                        ' かつ カスタマイズSWがオフの場合（20190705修正）
                        .Rows(intKnum).Visible = False
                    End If
                ElseIf IsKomeKanteiKoumoku(str) Then

                    .Cells(intKnum, 0).Text = KensakuDatal(intKnum + 1).Koumoku		'add 20190326 米鑑定ユニット連動対応
                    ' Rice grading-unit items show their own name and are hidden unless mUsbMode
                    ' is KANTEI_UNIT. This test runs after the measurement branches, so plain "水分"
                    ' goes to the moisture branch while "水分(米鑑定)" arrives here.
                    If mUsbMode <> USB_MODE.KANTEI_UNIT Then	'add 20190403
                        .Rows(intKnum).Visible = False										'add 20190326
                    End If
                    'add end 20190326

                Else

                    .Cells(intKnum, 0).Text = KensakuDatal(intKnum + 1).Koumoku
                End If

                ' Column 1 receives Ichi for every item, whichever branch chose the label,
                ' including rows that are hidden.
                .Cells(intKnum, 1).Text = KensakuDatal(intKnum + 1).Ichi
            Next intKnum
            ' Trims the sheet to the actual item count. When lngKencnt is 0 the loop body never
            ' runs and the sheet ends with no rows.
            .RowCount = lngKencnt
        End With

        '2シート目表示
        With vaSpread2_1_Sheet1
            ' The second sheet keeps its own count, lngKencnt2, independent of the first sheet.
            .RowCount = MAX_KOUMOKU_NUMBER
            For intKnum = 0 To lngKencnt2 - 1

                .Cells(intKnum, 0).Font = New System.Drawing.Font("UI Gothic", 9)
                ' Labels come from KensakuDatar, again one-based relative to the sheet row.
                str = KensakuDatar(intKnum + 1).Koumoku

                If str = "自由項目日付" Then
                    .Cells(intKnum, 0).Text = strJFreeDateN

                ElseIf str = "自由小数点１" Then
                    .Cells(intKnum, 0).Text = strJSyousuu1N

                ElseIf str = "自由小数点２" Then
                    .Cells(intKnum, 0).Text = strJSyousuu2N

                ElseIf str = strJiyuKoumoku1 Then	'自由項目１
                    .Cells(intKnum, 0).Text = strJkoumoku1

                ElseIf str = strJiyuKoumoku2 Then	'自由項目２
                    .Cells(intKnum, 0).Text = strJkoumoku2

                ElseIf str = strJiyuKoumoku3 Then	'自由項目３
                    .Cells(intKnum, 0).Text = strJkoumoku3

                ElseIf str = strJiyuKoumoku4 Then	'自由項目４
                    .Cells(intKnum, 0).Text = strJkoumoku4

                ElseIf str = "食味値" Then				'食味値

                    If cmdsw1 = 3 Then
                        ' In this sheet the row is hidden before its label is set. Both steps act
                        ' on the same row, so the result matches the first sheet's order.
                        If (MasFlags_O And &H1) = 0 Then
                            .Rows(intKnum).Visible = False
                        End If
                        .Cells(intKnum, 0).Text = MasName_Syokumi
                    Else
                        .Cells(intKnum, 0).Text = KensakuDatar(intKnum + 1).Koumoku

                    End If
                ElseIf str = "アミロース" Then             'アミロース

                    If cmdsw1 = 3 Then
                        If (MasFlags_O And &H8) = 0 Then
                            .Rows(intKnum).Visible = False
                        End If
                        .Cells(intKnum, 0).Text = MasName_Amylose
                    Else
                        .Cells(intKnum, 0).Text = KensakuDatar(intKnum + 1).Koumoku

                    End If

                ElseIf str = "タンパク質" Then
                    If cmdsw1 = 3 Then
                        If (MasFlags_O And &H2) = 0 Then
                            .Rows(intKnum).Visible = False
                        End If
                        .Cells(intKnum, 0).Text = MasName_Tanpaku

                    Else
                        .Cells(intKnum, 0).Text = KensakuDatar(intKnum + 1).Koumoku

                    End If

                ElseIf str = "水分" Then					'水分
                    If cmdsw1 = 3 Then
                        If (MasFlags_O And &H4) = 0 Then
                            .Rows(intKnum).Visible = False
                        End If
                        .Cells(intKnum, 0).Text = MasName_Suibun


                    Else
                        .Cells(intKnum, 0).Text = KensakuDatar(intKnum + 1).Koumoku

                    End If

                ElseIf str = "脂肪酸度" Then				'脂肪酸度
                    If cmdsw1 = 3 Then
                        If (MasFlags_O And &H10) = 0 Then
                            .Rows(intKnum).Visible = False
                        End If
                        .Cells(intKnum, 0).Text = MasName_Shibousando


                    Else
                        .Cells(intKnum, 0).Text = KensakuDatar(intKnum + 1).Koumoku

                    End If
                ElseIf str = "D/W/A" Then				'D/W/A'add 20140626 障害№817
                    ' Uses the same protein bit &H2 condition as the first sheet.
                    If cmdsw1 = 3 And ((MasFlags_O And &H2) = 0) Then				'20190524 KencntのMasterFlagsがタンパクNGの場合（20190705修正）
                        ' かつ カスタマイズSWがオフの場合（20190705修正）
                        .Rows(intKnum).Visible = False
                    End If
                    .Cells(intKnum, 0).Text = KensakuDatar(intKnum + 1).Koumoku		'add 20140626 障害№817

                ElseIf IsKomeKanteiKoumoku(str) Then

                    .Cells(intKnum, 0).Text = KensakuDatar(intKnum + 1).Koumoku		'add 20190326 米鑑定ユニット連動対応
                    If mUsbMode <> USB_MODE.KANTEI_UNIT Then	'add 20190403
                        .Rows(intKnum).Visible = False										'add 20190326
                    End If
                    'add end 20190326

                Else
                    .Cells(intKnum, 0).Text = KensakuDatar(intKnum + 1).Koumoku

                End If
                .Cells(intKnum, 1).Text = KensakuDatar(intKnum + 1).Ichi
            Next intKnum

            ' Drops the unused rows out of the 60 allocated, as on the first sheet.
            .RowCount = lngKencnt2
        End With

    End Sub

    'add 2019/08/21 他申請機能追加
    Private Sub UpdateSpread2Visible()
        Dim i As Integer
        Dim bVisible As Boolean
        Dim strWk As String

        '1シート目
        With vaSpread2_0_Sheet1

            ' Recomputes visibility for each written row from the current cmdsw1, MasFlags_O and
            ' mUsbMode. Column text is not touched, so the labels written by dspSpread_1 stay as
            ' they were.
            For i = 0 To lngKencnt - 1

                strWk = KensakuDatal(i + 1).Koumoku
                If strWk = "食味値" Then
                    ' Each rule here sets the row explicitly to either hidden or visible, so rows
                    ' hidden by an earlier setting come back once their condition no longer holds.
                    If cmdsw1 = 3 And ((MasFlags_O And &H1) = 0) Then		'20190524 カスタマイズSWとMasterflagsで判断するように変更
                        .Rows(i).Visible = False
                    Else
                        .Rows(i).Visible = True			'add 20190604
                    End If
                ElseIf strWk = "アミロース" Then
                    If cmdsw1 = 3 And ((MasFlags_O And &H8) = 0) Then		'20190524 カスタマイズSWとMasterflagsで判断する
                        .Rows(i).Visible = False
                    Else
                        .Rows(i).Visible = True			'add 20190604
                    End If

                ElseIf strWk = "タンパク質" Then
                    If cmdsw1 = 3 And ((MasFlags_O And &H2) = 0) Then  '20190524 カスタマイズSWとMasterflagsで判断する
                        .Rows(i).Visible = False
                    Else
                        .Rows(i).Visible = True			'add 20190604
                    End If

                ElseIf strWk = "水分" Then
                    If cmdsw1 = 3 And ((MasFlags_O And &H4) = 0) Then  '20190524 カスタマイズSWとMasterflagsで判断する
                        .Rows(i).Visible = False
                    Else
                        .Rows(i).Visible = True			'add 20190604
                    End If
                ElseIf strWk = "脂肪酸度" Then
                    If cmdsw1 = 3 And ((MasFlags_O And &H10) = 0) Then  '20190524 カスタマイズSWとMasterflagsで判断する
                        .Rows(i).Visible = False
                    Else
                        .Rows(i).Visible = True			'add 20190604
                    End If
                ElseIf strWk = "D/W/A" Then
                    ' D/W/A follows the protein bit &H2, the same as the protein row.
                    If cmdsw1 = 3 And ((MasFlags_O And &H2) = 0) Then  '20190524 カスタマイズSWとMasterflagsで判断する
                        .Rows(i).Visible = False
                    Else
                        .Rows(i).Visible = True			'add 20190604
                    End If
                ElseIf IsKomeKanteiKoumoku(strWk) AndAlso mUsbMode <> USB_MODE.KANTEI_UNIT Then
                    ' A grading-unit item is hidden only outside KANTEI_UNIT mode. In that mode it
                    ' falls through to the branch below and is shown.
                    .Rows(i).Visible = False
                Else
                    ' Every other item is set visible. This does not depend on cmdsw1 or
                    ' MasFlags_O.
                    .Rows(i).Visible = True				'add 20190604
                End If
            Next i
            '上へ移動
            If .ActiveRowIndex >= 0 Then
                ' This block runs only when there is an active row; an index of -1 skips it. It
                ' first searches forward from the current row for the next visible row.
                bVisible = False
                ' The search includes the current row itself, so an active row that is still
                ' visible stays where it is.
                For i = .ActiveRowIndex To .RowCount - 1
                    If .Rows(i).Visible = True Then
                        .ActiveRowIndex = i
                        bVisible = True
                        Exit For
                    End If
                Next
                '下へ移動
                If bVisible = False Then
                    ' If nothing from the active row to the end is visible, it searches backward.
                    ' For example, with rows 0 to 4, active row 3, and rows 3 and 4 hidden, the
                    ' forward pass finds nothing and the backward pass selects row 2. If no row is
                    ' visible at all, the active row stays unchanged.
                    For i = .ActiveRowIndex To 0 Step -1
                        If .Rows(i).Visible = True Then
                            .ActiveRowIndex = i
                            Exit For
                        End If
                    Next
                End If
            End If
        End With

        '2シート目
        With vaSpread2_1_Sheet1

            ' The second sheet follows exactly the same rules, driven by lngKencnt2 and
            ' KensakuDatar.
            For i = 0 To lngKencnt2 - 1

                strWk = KensakuDatar(i + 1).Koumoku
                If strWk = "食味値" Then
                    If cmdsw1 = 3 And ((MasFlags_O And &H1) = 0) Then		'20190524 カスタマイズSWとMasterflagsで判断する
                        .Rows(i).Visible = False
                    Else
                        .Rows(i).Visible = True			'add 20190604
                    End If
                ElseIf strWk = "アミロース" Then
                    If cmdsw1 = 3 And ((MasFlags_O And &H8) = 0) Then		'20190524 カスタマイズSWとMasterflagsで判断する
                        .Rows(i).Visible = False
                    Else
                        .Rows(i).Visible = True			'add 20190604
                    End If

                ElseIf strWk = "タンパク質" Then
                    If cmdsw1 = 3 And ((MasFlags_O And &H2) = 0) Then	   '20190524 カスタマイズSWとMasterflagsで判断する
                        .Rows(i).Visible = False
                    Else
                        .Rows(i).Visible = True			'add 20190604
                    End If

                ElseIf strWk = "水分" Then
                    If cmdsw1 = 3 And ((MasFlags_O And &H4) = 0) Then	   '20190524 カスタマイズSWとMasterflagsで判断する
                        .Rows(i).Visible = False
                    Else
                        .Rows(i).Visible = True			'add 20190604
                    End If
                ElseIf strWk = "脂肪酸度" Then
                    If cmdsw1 = 3 And ((MasFlags_O And &H10) = 0) Then		'20190524 カスタマイズSWとMasterflagsで判断する
                        .Rows(i).Visible = False
                    Else
                        .Rows(i).Visible = True			'add 20190604
                    End If
                ElseIf strWk = "D/W/A" Then
                    ' D/W/A is again tied to the protein bit &H2.
                    If cmdsw1 = 3 And ((MasFlags_O And &H2) = 0) Then		'20190524 カスタマイズSWとMasterflagsで判断する
                        .Rows(i).Visible = False
                    Else
                        .Rows(i).Visible = True			'add 20190604
                    End If

                ElseIf IsKomeKanteiKoumoku(strWk) AndAlso mUsbMode <> USB_MODE.KANTEI_UNIT Then
                    ' Grading-unit rows are hidden only when the USB mode is not KANTEI_UNIT.
                    .Rows(i).Visible = False
                Else
                    ' Grading-unit items in KANTEI_UNIT mode also reach this branch and become
                    ' visible.
                    .Rows(i).Visible = True				'add 20190604
                End If
            Next i
            '上へ移動
            If .ActiveRowIndex >= 0 Then
                ' Repositions the second sheet's active row with the same forward search followed
                ' by the backward fallback.
                bVisible = False
                For i = .ActiveRowIndex To .RowCount - 1
                    If .Rows(i).Visible = True Then
                        .ActiveRowIndex = i
                        bVisible = True
                        Exit For
                    End If
                Next
                '下へ移動
                If bVisible = False Then
                    ' The backward pass starts from the unchanged active index, because the
                    ' forward pass found no visible row to move to.
                    For i = .ActiveRowIndex To 0 Step -1
                        If .Rows(i).Visible = True Then
                            .ActiveRowIndex = i
                            Exit For
                        End If
                    Next
                End If
            End If
        End With
    End Sub

#End Region

    ' The grading-unit items, which show only while the USB mode is KANTEI_UNIT.
    Private Function IsKomeKanteiKoumoku(ByVal str As String) As Boolean
        ' Checks the text by exact equality against ten fixed names, and OrElse stops at the first
        ' match. Because matching is exact, "水分(米鑑定)" and "水分標準偏差(米鑑定)" are separate from the
        ' plain moisture item handled earlier in the callers.
        Return str = "米鑑定ユニット受付番号" OrElse str = "米鑑定ユニット測定日付" OrElse str = "容積重" _
            OrElse str = "水分(米鑑定)" OrElse str = "水分標準偏差(米鑑定)" OrElse str = "米鑑定ユニット機体番号" OrElse str = "米鑑定ユニット精度確認日" _
            OrElse str = "米鑑定ユニットUUID" OrElse str = "目視判定" OrElse str = "米鑑定ユニット型式"
    End Function

End Class
