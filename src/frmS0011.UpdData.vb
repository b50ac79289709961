' Saves the settings screen's choices to the single 初期値 row and manages six code lists shown in
' spread grids. updData turns the baud radio buttons, display check boxes, free-item names, report
' titles, per-type flag boxes and measurement names into one UPDATE statement run on mCn1.
' SetHini, SetHinsyu and SetJiyuu1 to SetJiyuu4 copy the MenuData1 to MenuData6 arrays into grids
' vaSpread1_0 to vaSpread1_5. Each uses intCount to intCount6 as the last index and intRsw to
' intRsw6 as an empty switch. SSRibbon6_Click sends each ribbon button to the grid picked by
' spIndex, and the spTmeisai routines grow each MenuData array so it keeps one slot per grid row.
Imports ADODB

Partial Public Class frmS0011
    Inherits System.Windows.Forms.Form


    '********************************************
    '　[Ver1.0.5.2]
    '　機能：　初期値マスタデータの更新
    '　戻値：　0:正常終了
    '********************************************
    Public Function updData() As Integer

        Dim intGendo As Integer
        Dim rad As GrapeCity.Win.Buttons.GcRadioButton
        Dim lngSql As String

        '   初期値の整形
        intGendo = 0
        ' Scans optTsokudo_0 to optTsokudo_4 in order and stops at the first checked one, mapping
        ' its index to a baud rate; for example, a checked optTsokudo_3 gives 57600. If none is
        ' checked, lngSokudo keeps whatever value it held before the call, and that value is
        ' written.
        Do
            rad = CType(SSFrame2_4.Controls("optTsokudo_" & intGendo), GrapeCity.Win.Buttons.GcRadioButton)
            If rad.Checked = True Then
                Select Case intGendo
                    Case 0
                        lngSokudo = 9600
                    Case 1
                        lngSokudo = 38400
                    Case 2
                        lngSokudo = 56000
                    Case 3
                        lngSokudo = 57600
                    Case 4
                        lngSokudo = 115200
                End Select
                Exit Do
            End If
            intGendo = intGendo + 1
        Loop While intGendo <= 4

        ' The text box contents are assigned straight to intRs and intRss, so any conversion
        ' depends on those fields' declared type; the values also stay in the fields after the
        ' call.
        intRs = txtRS232C.Text
        intRss = txtRS232CS.Text

        lngSql = ""
        ' Every column is qualified with the table name and each later assignment starts with a
        ' comma, so lines can be reordered freely as long as the first one keeps no leading comma.
        lngSql = "UPDATE 初期値 SET "
        lngSql = lngSql & "      初期値.通信速度 = " & lngSokudo
        ' Concatenating a Boolean renders it as the text True or False, so the check box columns
        ' receive those literals rather than 1 or 0.
        lngSql = lngSql & "    , 初期値.表示受付番号 = " & chkHyouji_0.Checked
        lngSql = lngSql & "    , 初期値.表示食味計測定No = " & chkHyouji_1.Checked
        lngSql = lngSql & "    , 初期値.COM穀粒判別器 = " & intRs
        lngSql = lngSql & "    , 初期値.COM食味計 = " & intRss
        lngSql = lngSql & "    , 初期値.表示受付コード = " & chkHyouji_2.Checked
        lngSql = lngSql & "    , 初期値.表示測定日付 = " & chkHyouji_3.Checked
        lngSql = lngSql & "    , 初期値.表示食味計測定日付 = " & chkHyouji_4.Checked
        lngSql = lngSql & "    , 初期値.表示受付日付 = " & chkHyouji_6.Checked
        lngSql = lngSql & "    , 初期値.表示年産 = " & chkHyouji_7.Checked
        lngSql = lngSql & "    , 初期値.表示ロットNo = " & chkHyouji_8.Checked
        lngSql = lngSql & "    , 初期値.表示品位 = " & chkHyouji_9.Checked
        lngSql = lngSql & "    , 初期値.表示品種名 = " & chkHyouji_10.Checked
        lngSql = lngSql & "    , 初期値.表示自由項目日付 = " & chkHyouji_11.Checked
        lngSql = lngSql & "    , 初期値.表示自由項目小数点１ = " & chkHyouji_12.Checked
        lngSql = lngSql & "    , 初期値.表示自由項目小数点２ = " & chkHyouji_13.Checked
        lngSql = lngSql & "    , 初期値.表示自由項目１ = " & chkHyouji_14.Checked
        lngSql = lngSql & "    , 初期値.表示自由項目２ = " & chkHyouji_15.Checked
        lngSql = lngSql & "    , 初期値.表示自由項目３ = " & chkHyouji_16.Checked
        lngSql = lngSql & "    , 初期値.表示自由項目４ = " & chkHyouji_17.Checked
        lngSql = lngSql & "    , 初期値.表示メモ = " & chkHyouji_18.Checked
        lngSql = lngSql & "    , 初期値.検索自由項目連動 = " & chkJiyuuKensaku_0.Checked
        ' Each single quote in the text is doubled so the value stays inside its quoted literal;
        ' for example, the input a'b is written as 'a''b'.
        lngSql = lngSql & "    , 初期値.自由項目日付名称 = '" & Replace(txtJkoumoku_0.Text, "'", "''") & "'"
        lngSql = lngSql & "    , 初期値.自由項目小数点名称１ = '" & Replace(txtJkoumoku_1.Text, "'", "''") & "'"
        lngSql = lngSql & "    , 初期値.自由項目小数点名称２ = '" & Replace(txtJkoumoku_2.Text, "'", "''") & "'"
        lngSql = lngSql & "    , 初期値.自由項目名称１ = '" & Replace(txtJkoumoku_3.Text, "'", "''") & "'"
        lngSql = lngSql & "    , 初期値.自由項目名称２ = '" & Replace(txtJkoumoku_4.Text, "'", "''") & "'"
        lngSql = lngSql & "    , 初期値.自由項目名称３ = '" & Replace(txtJkoumoku_5.Text, "'", "''") & "'"
        lngSql = lngSql & "    , 初期値.自由項目名称４ = '" & Replace(txtJkoumoku_6.Text, "'", "''") & "'"
        lngSql = lngSql & "    , 初期値.単票ヘッダー = '" & Replace(txtTitle_0.Text, "'", "''") & "'"
        lngSql = lngSql & "    , 初期値.単票フッター = '" & Replace(txtTitle_1.Text, "'", "''") & "'"
        lngSql = lngSql & "    , 初期値.帳票ヘッダー = '" & Replace(txtTitle_2.Text, "'", "''") & "'"
        lngSql = lngSql & "    , 初期値.帳票フッター = '" & Replace(txtTitle_3.Text, "'", "''") & "'"

        ' Each box adds a distinct power of two to a total that was reset to 0 just before, so the
        ' addition acts as a bitwise OR. Checking SSCheck1000 and SSCheck1002 gives 1 + 4 = 5, and
        ' all five boxes give &H1F = 31.
        MasFlags_B = 0
        If SSCheck1000.Checked = True Then MasFlags_B += &H1        '   ［Ver1.0.5.2］
        If SSCheck1001.Checked = True Then MasFlags_B += &H2        '   ［Ver1.0.5.2］
        If SSCheck1002.Checked = True Then MasFlags_B += &H4        '   ［Ver1.0.5.2］
        If SSCheck1003.Checked = True Then MasFlags_B += &H8        '   ［Ver1.0.5.2］
        If SSCheck1004.Checked = True Then MasFlags_B += &H10       '   ［Ver1.0.5.2］
        lngSql = lngSql & " , 初期値.FLAGS_うるち玄米 = " & MasFlags_B

        ' This total has only four boxes, so its largest value is &HF = 15.
        MasFlags_W = 0
        If SSCheck1100.Checked = True Then MasFlags_W += &H1        '   ［Ver1.0.5.2］
        If SSCheck1101.Checked = True Then MasFlags_W += &H2        '   ［Ver1.0.5.2］
        If SSCheck1102.Checked = True Then MasFlags_W += &H4        '   ［Ver1.0.5.2］
        If SSCheck1103.Checked = True Then MasFlags_W += &H8        '   ［Ver1.0.5.2］
        lngSql = lngSql & " , 初期値.FLAGS_うるち精米 = " & MasFlags_W

        MasFlags_J = 0
        If SSCheck1200.Checked = True Then MasFlags_J += &H1        '   ［Ver1.0.5.2］
        If SSCheck1201.Checked = True Then MasFlags_J += &H2        '   ［Ver1.0.5.2］
        If SSCheck1202.Checked = True Then MasFlags_J += &H4        '   ［Ver1.0.5.2］
        If SSCheck1203.Checked = True Then MasFlags_J += &H8        '   ［Ver1.0.5.2］
        If SSCheck1204.Checked = True Then MasFlags_J += &H10       '   ［Ver1.0.5.2］
        lngSql = lngSql & " , 初期値.FLAGS_醸造用玄米 = " & MasFlags_J

        ' Same scheme as above: MasFlags_J and MasFlags_O each take five boxes with a range of 0
        ' to 31, and all four totals remain in their shared fields after the call.
        MasFlags_O = 0
        If SSCheck1300.Checked = True Then MasFlags_O += &H1        '   ［Ver1.0.5.2］
        If SSCheck1301.Checked = True Then MasFlags_O += &H2        '   ［Ver1.0.5.2］
        If SSCheck1302.Checked = True Then MasFlags_O += &H4        '   ［Ver1.0.5.2］
        If SSCheck1303.Checked = True Then MasFlags_O += &H8        '   ［Ver1.0.5.2］
        If SSCheck1304.Checked = True Then MasFlags_O += &H10       '   ［Ver1.0.5.2］
        lngSql = lngSql & " , 初期値.FLAGS_その他 = " & MasFlags_O

        ' The measurement names are copied into the shared MasName fields before the SQL is built,
        ' so the fields hold the new names even if Execute then fails.
        MasName_Syokumi = SSTextBox1300.Text
        MasName_Tanpaku = SSTextBox1301.Text
        MasName_Suibun = SSTextBox1302.Text
        MasName_Amylose = SSTextBox1303.Text
        MasName_Shibousando = SSTextBox1304.Text
        MasName_Sokutei = SSTextBox1305.Text

        lngSql = lngSql & " , 初期値.名称食味値 = '" & Replace(MasName_Syokumi, "'", "''") & "'"
        lngSql = lngSql & " , 初期値.名称タンパク質 = '" & Replace(MasName_Tanpaku, "'", "''") & "'"
        lngSql = lngSql & " , 初期値.名称水分 = '" & Replace(MasName_Suibun, "'", "''") & "'"
        lngSql = lngSql & " , 初期値.名称アミロース = '" & Replace(MasName_Amylose, "'", "''") & "'"
        lngSql = lngSql & " , 初期値.名称脂肪酸度 = '" & Replace(MasName_Shibousando, "'", "''") & "'"
        lngSql = lngSql & " , 初期値.名称測定名称 = '" & Replace(MasName_Sokutei, "'", "''") & "'"

        ' Only the row with ID 1 is updated; if no such row exists, the statement changes nothing
        ' and the function still returns 0.
        lngSql = lngSql & " WHERE 初期値.ID = 1"
        mCn1.Execute(lngSql, , CommandTypeEnum.adCmdText)

        Return 0
    End Function


    ''' <summary>
    ''' Fills vaSpread1_0 from MenuData1. When intRsw is 1 the grid is emptied; otherwise intCount
    ''' is taken as the last index, so intCount = 2 gives three rows showing code, name, and 1 or 0
    ''' for blnsiyou. MenuData1 needs at least intCount + 1 elements for the loop to stay inside it.
    ''' </summary>
    Private Sub SetHini()

        Dim lngRow As Integer

        With vaSpread1_0_Sheet1
            If intRsw = 1 Then
                .RowCount = 0
                Exit Sub
            End If
            .RowCount = intCount + 1
            For lngRow = 0 To intCount
                .Cells(lngRow, 0).Text = MenuData1(lngRow).lngCode
                .Cells(lngRow, 1).Text = MenuData1(lngRow).strMeisyou
                If MenuData1(lngRow).blnsiyou Then
                    .Cells(lngRow, 2).Text = 1
                Else
                    .Cells(lngRow, 2).Text = 0
                End If
            Next
            ' RowCount is intCount + 1 here, so the range 0 to RowCount - 1 covers every filled
            ' row.
            .Rows(0, .RowCount - 1).Height = 32.0#                  '   ［Ver1.0.5.2］
        End With
    End Sub


    '   品種情報のセット
    Private Sub SetHinsyu()

        Dim lngRow As Integer

        ' Same pattern as SetHini, applied to vaSpread1_1 with MenuData2, intRsw2 as the empty
        ' switch and intCount2 as the last index.
        With vaSpread1_1_Sheet1
            If intRsw2 = 1 Then
                .RowCount = 0
                Exit Sub
            End If
            .RowCount = intCount2 + 1
            For lngRow = 0 To intCount2
                .Cells(lngRow, 0).Text = MenuData2(lngRow).lngCode
                .Cells(lngRow, 1).Text = MenuData2(lngRow).strMeisyou
                If MenuData2(lngRow).blnsiyou Then
                    .Cells(lngRow, 2).Text = 1
                Else
                    .Cells(lngRow, 2).Text = 0
                End If
            Next
            .Rows(0, .RowCount - 1).Height = 32.0#                  '   ［Ver1.0.5.2］
        End With

    End Sub


    '   自由項目①のセット
    Private Sub SetJiyuu1()
        Dim lngRow As Integer

        ' Mirrors SetHinsyu for vaSpread1_2 with MenuData3, intRsw3 and intCount3, except that the
        ' use flag goes into the cell Value rather than its Text.
        With vaSpread1_2_Sheet1
            If intRsw3 = 1 Then
                .RowCount = 0
                Exit Sub
            End If
            .RowCount = intCount3 + 1
            For lngRow = 0 To intCount3
                .Cells(lngRow, 0).Text = MenuData3(lngRow).lngCode
                .Cells(lngRow, 1).Text = MenuData3(lngRow).strMeisyou
                If MenuData3(lngRow).blnsiyou Then
                    .Cells(lngRow, 2).Value = 1
                Else
                    .Cells(lngRow, 2).Value = 0
                End If
            Next
            .Rows(0, .RowCount - 1).Height = 32.0#                  '   ［Ver1.0.5.2］
        End With

    End Sub


    '   自由項目②のセット
    Private Sub SetJiyuu2()
        Dim lngRow As Integer

        ' Same as SetJiyuu1 for vaSpread1_3, MenuData4, intRsw4 and intCount4.
        With vaSpread1_3_Sheet1
            If intRsw4 = 1 Then
                .RowCount = 0
                Exit Sub
            End If
            .RowCount = intCount4 + 1
            For lngRow = 0 To intCount4
                .Cells(lngRow, 0).Text = MenuData4(lngRow).lngCode
                .Cells(lngRow, 1).Text = MenuData4(lngRow).strMeisyou
                If MenuData4(lngRow).blnsiyou Then
                    .Cells(lngRow, 2).Value = 1
                Else
                    .Cells(lngRow, 2).Value = 0
                End If
            Next
            .Rows(0, .RowCount - 1).Height = 32.0#                  '   ［Ver1.0.5.2］
        End With

    End Sub

    '   自由項目③のセット
    Private Sub SetJiyuu3()
        Dim lngRow As Integer

        ' Same as SetJiyuu1 for vaSpread1_4, MenuData5, intRsw5 and intCount5.
        With vaSpread1_4_Sheet1
            If intRsw5 = 1 Then
                .RowCount = 0
                Exit Sub
            End If
            .RowCount = intCount5 + 1
            For lngRow = 0 To intCount5
                .Cells(lngRow, 0).Text = MenuData5(lngRow).lngCode
                .Cells(lngRow, 1).Text = MenuData5(lngRow).strMeisyou
                If MenuData5(lngRow).blnsiyou Then
                    .Cells(lngRow, 2).Value = 1
                Else
                    .Cells(lngRow, 2).Value = 0
                End If
            Next
            .Rows(0, .RowCount - 1).Height = 32.0#                  '   ［Ver1.0.5.2］
        End With

    End Sub

    '   自由項目④のセット
    Private Sub SetJiyuu4()
        Dim lngRow As Integer

        ' Same as SetJiyuu1 for vaSpread1_5, MenuData6, intRsw6 and intCount6.
        With vaSpread1_5_Sheet1
            If intRsw6 = 1 Then
                .RowCount = 0
                Exit Sub
            End If
            .RowCount = intCount6 + 1
            For lngRow = 0 To intCount6
                .Cells(lngRow, 0).Text = MenuData6(lngRow).lngCode
                .Cells(lngRow, 1).Text = MenuData6(lngRow).strMeisyou
                If MenuData6(lngRow).blnsiyou Then
                    .Cells(lngRow, 2).Value = 1
                Else
                    .Cells(lngRow, 2).Value = 0
                End If
            Next
            .Rows(0, .RowCount - 1).Height = 32.0#                  '   ［Ver1.0.5.2］
        End With

    End Sub


    ''' <summary>
    ''' Shared handler for six buttons. The button's Name picks the action, and spIndex, from 0 to
    ''' 5, picks which list it acts on: grid vaSpread1_n together with MenuData(n+1) and its count
    ''' field. An spIndex outside 0 to 5 makes the list actions do nothing.
    ''' </summary>
    Private Sub SSRibbon6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SSRibbon6_1.Click, SSRibbon6_0.Click, SSRibbon6_2.Click, SSRibbon6_3.Click, SSRibbon6_4.Click, SSRibbon6_5.Click

        Dim lngRow As Integer
        Dim btn As GrapeCity.Win.Buttons.GcShapeButton
        Dim strName As String

        '   ソフトキーチェック
        Call Check_USBKEY()       'S001 V100.19

        ' Check_USBKEY runs before this on every click, ahead of any grid or dialog work.
        btn = CType(sender, GrapeCity.Win.Buttons.GcShapeButton)                '   [Ver1.0.5.2]

        ' The wait cursor set here is put back to the default only at the end of the handler,
        ' after the selected action finishes.
        Cursor = Cursors.WaitCursor
        strName = btn.Name
        Select Case strName
            ' Adds a blank row to the selected list through the spTmeisai routine of the matching
            ' number.
            Case "SSRibbon6_0"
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
            ' Routes to the spSmeisai routine of the matching number, chosen by spIndex in the
            ' same way.
            Case "SSRibbon6_1"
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
            Case "SSRibbon6_2"
                ' blnGetCSV is True only while frmS0036 is shown modally. blnGetCSVOK is read and
                ' then reset to False, so one import's result never carries into the next click.
                ' Only a True result reloads through getMaster and redraws with dspHyouji3.
                blnGetCSV = True
                frmS0036.ShowDialog(Me)
                blnGetCSV = False
                If blnGetCSVOK = True Then
                    Call getMaster()
                    Call dspHyouji3()
                End If
                blnGetCSVOK = False


            Case "SSRibbon6_3"
                Select Case spIndex
                    Case 0
                        ' Clearing leaves the array with one element at index 0 and the count at 0
                        ' while the grid has no rows. The count alone therefore does not tell an
                        ' empty list from a one-row list.
                        ReDim MenuData1(0)      '   項目メニュー[Ver1.0.5.2]
                        intCount = 0            '   ［Ver1.0.5.2］
                        vaSpread1_0_Sheet1.RowCount = 0
                    Case 1
                        ReDim MenuData2(0)      '   項目メニュー[Ver1.0.5.2]
                        intCount2 = 0           '   ［Ver1.0.5.2］
                        vaSpread1_1_Sheet1.RowCount = 0
                    Case 2
                        ReDim MenuData3(0)      '   項目メニュー[Ver1.0.5.2]
                        intCount3 = 0           '   ［Ver1.0.5.2］
                        vaSpread1_2_Sheet1.RowCount = 0
                    Case 3
                        ReDim MenuData4(0)      '   項目メニュー[Ver1.0.5.2]
                        intCount4 = 0           '   ［Ver1.0.5.2］
                        vaSpread1_3_Sheet1.RowCount = 0
                    Case 4
                        ReDim MenuData5(0)      '   項目メニュー[Ver1.0.5.2]
                        intCount5 = 0           '   ［Ver1.0.5.2］
                        vaSpread1_4_Sheet1.RowCount = 0
                    Case 5
                        ReDim MenuData6(0)      '   項目メニュー[Ver1.0.5.2]
                        intCount6 = 0           '   ［Ver1.0.5.2］
                        vaSpread1_5_Sheet1.RowCount = 0
                End Select
            Case "SSRibbon6_4"
                Select Case spIndex
                    Case 0
                        With vaSpread1_0_Sheet1
                            ' The loop runs from 1 to RowCount and writes to row lngRow - 1, so
                            ' every row's column 2 becomes 1; with zero rows it does nothing.
                            For lngRow = 1 To .RowCount
                                .Cells(lngRow - 1, 2).Value = 1
                            Next
                        End With
                    Case 1
                        With vaSpread1_1_Sheet1
                            For lngRow = 1 To .RowCount
                                .Cells(lngRow - 1, 2).Value = 1
                            Next
                        End With
                    Case 2
                        With vaSpread1_2_Sheet1
                            For lngRow = 1 To .RowCount
                                .Cells(lngRow - 1, 2).Value = 1
                            Next
                        End With
                    Case 3
                        With vaSpread1_3_Sheet1
                            For lngRow = 1 To .RowCount
                                .Cells(lngRow - 1, 2).Value = 1
                            Next
                        End With
                    Case 4
                        With vaSpread1_4_Sheet1
                            For lngRow = 1 To .RowCount
                                .Cells(lngRow - 1, 2).Value = 1
                            Next
                        End With
                    Case 5
                        With vaSpread1_5_Sheet1
                            For lngRow = 1 To .RowCount
                                .Cells(lngRow - 1, 2).Value = 1
                            Next
                        End With
                End Select
            Case "SSRibbon6_5"
                Select Case spIndex
                    Case 0
                        With vaSpread1_0_Sheet1
                            ' Same walk as the previous branch, but it sets column 2 to 0 on every
                            ' row of the selected grid.
                            For lngRow = 1 To .RowCount
                                .Cells(lngRow - 1, 2).Value = 0
                            Next
                        End With
                    Case 1
                        With vaSpread1_1_Sheet1
                            For lngRow = 1 To .RowCount
                                .Cells(lngRow - 1, 2).Value = 0
                            Next
                        End With
                    Case 2
                        With vaSpread1_2_Sheet1
                            For lngRow = 1 To .RowCount
                                .Cells(lngRow - 1, 2).Value = 0
                            Next
                        End With
                    Case 3
                        With vaSpread1_3_Sheet1
                            For lngRow = 1 To .RowCount
                                .Cells(lngRow - 1, 2).Value = 0
                            Next
                        End With
                    Case 4
                        With vaSpread1_4_Sheet1
                            For lngRow = 1 To .RowCount
                                .Cells(lngRow - 1, 2).Value = 0
                            Next
                        End With
                    Case 5
                        With vaSpread1_5_Sheet1
                            For lngRow = 1 To .RowCount
                                .Cells(lngRow - 1, 2).Value = 0
                            Next
                        End With
                End Select
        End Select
        Cursor = Cursors.Default
    End Sub


    ''' <summary>
    ''' Appends one blank row to vaSpread1_0, sets intCount to its index and grows MenuData1 to
    ''' match. For example, 3 existing rows become 4, intCount becomes 3, and MenuData1 is resized
    ''' to indices 0 to 3 with existing elements kept by Preserve.
    ''' </summary>
    Private Sub spTmeisai1()
        With vaSpread1_0_Sheet1
            .AddRows(.RowCount, 1)
            .Rows(.RowCount - 1).Height = 32.0#                         '   [Ver1.0.5.2]
            ' intCount must be read after AddRows so that it names the new last row, which is the
            ' index that SetHini and the ReDim below rely on.
            intCount = .RowCount - 1
            .Cells(.RowCount - 1, 0).Text = ""
            .Cells(.RowCount - 1, 1).Text = ""
            .Cells(.RowCount - 1, 2).Text = 0
            ' The active cell moves to the new row's code column and edit mode is switched on, so
            ' typing goes straight into that cell.
            .SetActiveCell(.RowCount - 1, 0)
        End With
        vaSpread1_0.EditMode = True

        ' The new array element keeps default values; nothing from the blank row is copied into it
        ' here.
        ReDim Preserve MenuData1(intCount)                              '   [Ver1.0.5.2]
    End Sub


    ''' <summary>
    ''' Same as spTmeisai1, applied to vaSpread1_1, intCount2 and MenuData2.
    ''' </summary>
    Private Sub spTmeisai2()
        With vaSpread1_1_Sheet1
            .AddRows(.RowCount, 1)
            .Rows(.RowCount - 1).Height = 32.0#                         '   [Ver1.0.5.2]
            intCount2 = .RowCount - 1
            .Cells(.RowCount - 1, 0).Text = ""
            .Cells(.RowCount - 1, 1).Text = ""
            .Cells(.RowCount - 1, 2).Text = 0
            .SetActiveCell(.RowCount - 1, 0)
        End With
        vaSpread1_1.EditMode = True

        ReDim Preserve MenuData2(intCount2)                              '   [Ver1.0.5.2]
    End Sub


    ''' <summary>
    ''' Same as spTmeisai1, applied to vaSpread1_2, intCount3 and MenuData3.
    ''' </summary>
    Private Sub spTmeisai3()
        With vaSpread1_2_Sheet1
            .AddRows(.RowCount, 1)
            .Rows(.RowCount - 1).Height = 32.0#                         '   [Ver1.0.5.2]
            intCount3 = .RowCount - 1
            .Cells(.RowCount - 1, 0).Text = ""
            .Cells(.RowCount - 1, 1).Text = ""
            .Cells(.RowCount - 1, 2).Text = 0
            .SetActiveCell(.RowCount - 1, 0)
        End With
        vaSpread1_2.EditMode = True

        ReDim Preserve MenuData3(intCount3)                              '   [Ver1.0.5.2]
    End Sub


    ''' <summary>
    ''' Same as spTmeisai1, applied to vaSpread1_3, intCount4 and MenuData4.
    ''' </summary>
    Private Sub spTmeisai4()
        With vaSpread1_3_Sheet1
            .AddRows(.RowCount, 1)
            .Rows(.RowCount - 1).Height = 32.0#                         '   [Ver1.0.5.2]
            intCount4 = .RowCount - 1
            .Cells(.RowCount - 1, 0).Text = ""
            .Cells(.RowCount - 1, 1).Text = ""
            .Cells(.RowCount - 1, 2).Text = 0
            .SetActiveCell(.RowCount - 1, 0)
        End With
        vaSpread1_3.EditMode = True

        ReDim Preserve MenuData4(intCount4)                              '   [Ver1.0.5.2]
    End Sub


    ''' <summary>
    ''' Same as spTmeisai1, applied to vaSpread1_4, intCount5 and MenuData5.
    ''' </summary>
    Private Sub spTmeisai5()
        With vaSpread1_4_Sheet1
            .AddRows(.RowCount, 1)
            .Rows(.RowCount - 1).Height = 32.0#                         '   [Ver1.0.5.2]
            intCount5 = .RowCount - 1
            .Cells(.RowCount - 1, 0).Text = ""
            .Cells(.RowCount - 1, 1).Text = ""
            .Cells(.RowCount - 1, 2).Text = 0
            .SetActiveCell(.RowCount - 1, 0)
        End With
        vaSpread1_4.EditMode = True

        ReDim Preserve MenuData5(intCount5)                              '   [Ver1.0.5.2]
    End Sub


    ''' <summary>
    ''' Same as spTmeisai1, applied to vaSpread1_5, intCount6 and MenuData6.
    ''' </summary>
    Private Sub spTmeisai6()
        With vaSpread1_5_Sheet1
            .AddRows(.RowCount, 1)
            .Rows(.RowCount - 1).Height = 32.0#                         '   [Ver1.0.5.2]
            intCount6 = .RowCount - 1
            .Cells(.RowCount - 1, 0).Text = ""
            .Cells(.RowCount - 1, 1).Text = ""
            .Cells(.RowCount - 1, 2).Text = 0
            .SetActiveCell(.RowCount - 1, 0)
        End With
        vaSpread1_5.EditMode = True

        ReDim Preserve MenuData6(intCount6)
    End Sub


End Class
