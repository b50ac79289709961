' Saves six code/name/use-flag master lists edited in six spreadsheet sheets back to the database,
' and removes a row from the sixth list. updSpread drives the save in a fixed order: the
' blank-field and number checks run first, then each sheet is copied into its MenuData array,
' duplicate codes are checked, and only then are all six tables emptied and refilled from the
' arrays. The sheets, the MenuData arrays and the intCount counters are shared state, with row
' index i in a sheet matching element i of its array up to the counter. Checks report failure
' through the shared errSw flag rather than a return value, and each table has an intRsw flag that
' the delete step sets to 1 and its insert loop clears.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports ADODB
Partial Public Class frmMainSettei
    Inherits System.Windows.Forms.Form

    '======================================================================================
    'バンドル取消し処理
    '======================================================================================
    Private Sub spSmeisai6()
        ' Removes the active row from sheet 6 and MenuData6 by shifting every later row up one
        ' place, then shrinks the array and the grid by one row.
        Dim i As Integer
        Dim x As Integer

        With vaSpread1_5_Sheet1
            ' The shift starts at the row after the active one; e.g. with rows 0..3 and row 1
            ' active, rows 2 and 3 move to 1 and 2.
            i = .ActiveRowIndex + 1
            For x = i To .RowCount - 1
                ' Cell text is read into temporaries before row x-1 is overwritten; under Option
                ' Strict Off the flag text is converted to Boolean implicitly.
                Dim tmpcode As String = .Cells(x, 0).Text
                Dim tmpmeisyou As String = .Cells(x, 1).Text
                Dim tmpsiyou As Boolean = .Cells(x, 2).Text
                With MenuData6(x - 1)
                    .lngCode = MenuData6(x).lngCode                 'F001（コード）
                    .strMeisyou = MenuData6(x).strMeisyou           'F002（名称)
                    .blnsiyou = MenuData6(x).blnsiyou              'F003（使用フラグ）
                End With
                .Cells(x - 1, 0).Text = tmpcode         'F001（コード）
                .Cells(x - 1, 1).Text = tmpmeisyou     'F002（名称)
                .Cells(x - 1, 2).Value = tmpsiyou      'F003（使用フラグ）
            Next

            ' If the counter is already 0 this was the last row, so the array is reset to one
            ' empty element, the grid is emptied, and the copy-back below is skipped.
            If intCount6 <> 0 Then
                intCount6 = intCount6 - 1
                ' MenuData12 is resized without Preserve and used as a scratch buffer, so whatever
                ' it held before is lost here.
                ReDim MenuData12(intCount6)
            Else
                ReDim MenuData6(0)
                .RowCount = 0
                Exit Sub
            End If

            ' The first intCount6+1 entries, already shifted, are copied out, because the ReDim
            ' below clears MenuData6; e.g. after deleting from four rows, elements 0..2 survive.
            For i = 0 To intCount6
                With MenuData12(i)
                    .lngCode = MenuData6(i).lngCode            'F001（コード）
                    .strMeisyou = MenuData6(i).strMeisyou      'F002（名称)
                    .blnsiyou = MenuData6(i).blnsiyou         'F003（使用フラグ）
                End With
            Next i

            ReDim MenuData6(intCount6)

            For i = 0 To intCount6
                With MenuData6(i)
                    .lngCode = MenuData12(i).lngCode           'F001（コード）
                    .strMeisyou = MenuData12(i).strMeisyou     'F002（名称)
                    .blnsiyou = MenuData12(i).blnsiyou        'F003（使用フラグ）
                End With
            Next i

            ' The grid loses its last row, which now repeats the row above it after the shift.
            .RowCount = .RowCount - 1
        End With
    End Sub

    ''' <summary>
    ''' Returns 1 when any check blocks the save and leaves the default 0 after the six tables have
    ''' been rewritten.
    ''' </summary>
    Private Function updSpread() As Integer

        Dim strMsg As String
        ' The counter's value on entry is kept so the Finally block can put it back.
        Dim intSave7 As Integer = intCount7

        ' intCount7 is lowered by one for the duration of this call, never below zero, and is
        ' restored on every exit, including when a check below ends the save.
        If intCount7 > 0 Then
            intCount7 = intCount7 - 1
        End If
        ' Every Exit Function inside this Try still runs the Finally block, so the counter is
        ' restored on each failure path as well as on success.
        Try


        ' The blank check must run before the sheets are read, because the copy steps convert the
        ' code cell with CLng and skip empty rows.
        Call chkSpace()      '空白行チェック
        If errSw <> 0 Then
            Me.Enabled = False
            strMsg = "マスタに空白行が存在します。" & vbCrLf & _
                    "必ずコードと名称を入力して下さい。"
            Call setMessage(1, strMsg)
            Me.Enabled = True
            updSpread = 1
            Exit Function
        End If

        '数値チェック
        If fncNumberCheck() = False Then
            updSpread = 1
            Exit Function
        End If

        ' Only numeric input gets this range check, and non-numeric text passes by it; e.g. 0 or
        ' 1000 is refused, while 1 and 999 are accepted.
        If IsNumeric(txtRS232CS.Text) = True Then
            '数値と判断される
            If CDbl(txtRS232CS.Text) < 1 Or CDbl(txtRS232CS.Text) > 999 Then
                strMsg = "入力値が誤っています。"
                Call setMessage(1, strMsg)
                Me.Enabled = True
                updSpread = 1
                Exit Function
            End If
        End If

        ' The six copy steps fill the MenuData arrays from the sheets; the duplicate check and the
        ' inserts read only those arrays, so the copying must come first.
        Call updMaster1()       '品位読込み

        Call updMaster2()       '品種読込み

        Call updMaster3()       '自由項目１読込み

        Call updMaster4()       '自由項目２読込み

        Call updMaster5()       '自由項目３読込み

        Call updMaster6()       '自由項目４読込み

        Call setQR項目(False)

        ' Duplicates are looked for after the arrays are filled, so nothing has been deleted yet
        ' when this check fails.
        Call chkMaster()
        If errSw <> 0 Then
            Me.Enabled = False
            strMsg = "マスタに同じコードが存在します。" & vbCrLf & _
                     "コードを変更して下さい。"
            Call setMessage(1, strMsg)
            Me.Enabled = True
            updSpread = 1
            Exit Function
        End If

        ' DELETE
        Call delMaster()

        Call insMaster1()   '品位

        Call insMaster2()   '品種

        Call insMaster3()   '自由項目１

        Call insMaster4()   '自由項目２

        Call insMaster5()   '自由項目３

        Call insMaster6()   '自由項目４

        Finally
            intCount7 = intSave7
        End Try
    End Function

    ''' <summary>
    ''' Copies rows 0 to intCount of sheet 0 into MenuData1 at the same index; a row whose code cell
    ''' is empty is skipped, so that element keeps its earlier values.
    ''' </summary>
    Private Sub updMaster1()

        Dim i As Integer
        Dim x As Integer

        ' An empty sheet leaves MenuData1 unchanged; the loop would otherwise read past the grid.
        If vaSpread1_0_Sheet1.RowCount = 0 Then Exit Sub
        With vaSpread1_0_Sheet1

            For i = 0 To intCount
                x = i

                If CStr(.Cells(x, 0).Text) <> "" Then
                    ' The code text must convert to a Long here, or CLng throws and the save stops
                    ' before any table is touched.
                    MenuData1(i).lngCode = CLng(.Cells(x, 0).Text)              'F001（コード）
                    MenuData1(i).strMeisyou = .Cells(x, 1).Text                'F002（名称)
                    MenuData1(i).blnsiyou = CBool(.Cells(x, 2).Value)          'F003（使用フラグ）
                End If

            Next i

        End With
    End Sub

    ''' <summary>
    ''' Same row-to-element copy as updMaster1, for sheet 1 into MenuData2 bounded by intCount2.
    ''' </summary>
    Private Sub updMaster2()
        Dim i As Integer
        Dim x As Integer

        If vaSpread1_1_Sheet1.RowCount = 0 Then Exit Sub
        With vaSpread1_1_Sheet1

            For i = 0 To intCount2
                x = i

                If CStr(.Cells(x, 0).Text) <> "" Then
                    MenuData2(i).lngCode = CLng(.Cells(x, 0).Text)              'F001（コード）
                    MenuData2(i).strMeisyou = .Cells(x, 1).Text                'F002（名称)
                    MenuData2(i).blnsiyou = CBool(.Cells(x, 2).Value)          'F003（使用フラグ）
                End If

            Next i

        End With
    End Sub

    ''' <summary>
    ''' Same row-to-element copy for sheet 2 into MenuData3 bounded by intCount3.
    ''' </summary>
    Private Sub updMaster3()
        Dim i As Integer
        Dim x As Integer

        If vaSpread1_2_Sheet1.RowCount = 0 Then Exit Sub
        With vaSpread1_2_Sheet1

            For i = 0 To intCount3
                x = i

                If CStr(.Cells(x, 0).Text) <> "" Then
                    MenuData3(i).lngCode = CLng(.Cells(x, 0).Text)              'F001（コード）
                    MenuData3(i).strMeisyou = .Cells(x, 1).Text                'F002（名称)
                    MenuData3(i).blnsiyou = CBool(.Cells(x, 2).Value)          'F003（使用フラグ）
                End If

            Next i

        End With
    End Sub

    ''' <summary>
    ''' Same copy for sheet 3 into MenuData4, but the flag is taken from the cell text, so CBool
    ''' parses strings such as "True" or "False".
    ''' </summary>
    Private Sub updMaster4()
        Dim i As Integer
        Dim x As Integer

        If vaSpread1_3_Sheet1.RowCount = 0 Then Exit Sub
        With vaSpread1_3_Sheet1

            For i = 0 To intCount4
                x = i

                If CStr(.Cells(x, 0).Text) <> "" Then
                    MenuData4(i).lngCode = CLng(.Cells(x, 0).Text)              'F001（コード）
                    MenuData4(i).strMeisyou = .Cells(x, 1).Text                'F002（名称)
                    MenuData4(i).blnsiyou = CBool(.Cells(x, 2).Text)          'F003（使用フラグ）
                End If

            Next i

        End With
    End Sub

    ''' <summary>
    ''' Same copy for sheet 4 into MenuData5, with the flag also parsed from the cell text.
    ''' </summary>
    Private Sub updMaster5()
        Dim i As Integer
        Dim x As Integer

        If vaSpread1_4_Sheet1.RowCount = 0 Then Exit Sub
        With vaSpread1_4_Sheet1

            For i = 0 To intCount5
                x = i

                If CStr(.Cells(x, 0).Text) <> "" Then
                    MenuData5(i).lngCode = CLng(.Cells(x, 0).Text)              'F001（コード）
                    MenuData5(i).strMeisyou = .Cells(x, 1).Text                'F002（名称)
                    MenuData5(i).blnsiyou = CBool(.Cells(x, 2).Text)          'F003（使用フラグ）
                End If

            Next i

        End With
    End Sub

    ''' <summary>
    ''' Same copy for sheet 5 into MenuData6; the code text goes into lngCode by implicit conversion
    ''' under Option Strict Off instead of CLng.
    ''' </summary>
    Private Sub updMaster6()
        Dim i As Integer
        Dim x As Integer


        If vaSpread1_5_Sheet1.RowCount = 0 Then Exit Sub
        With vaSpread1_5_Sheet1

            For i = 0 To intCount6
                x = i

                If CStr(.Cells(x, 0).Text) <> "" Then
                    MenuData6(i).lngCode = .Cells(x, 0).Text              'F001（コード）
                    MenuData6(i).strMeisyou = .Cells(x, 1).Text                'F002（名称)
                    MenuData6(i).blnsiyou = CBool(.Cells(x, 2).Text)          'F003（使用フラグ）
                End If

            Next i

        End With
    End Sub

    ''' <summary>
    ''' Empties the six master tables on the shared connection, one statement each, and sets each
    ''' table's intRsw flag to 1.
    ''' </summary>
    Private Sub delMaster()

        Dim strSql As String

        strSql = ""
        strSql = strSql & "DELETE "
        strSql = strSql & " FROM TM_品位 "
        mCn1.Execute(strSql, , CommandTypeEnum.adCmdText)
        ' This flag stays 1 unless insMaster1 inserts at least one row, since only its loop clears
        ' it.
        intRsw = 1

        strSql = ""
        strSql = strSql & "DELETE "
        strSql = strSql & " FROM TM_品種 "
        mCn1.Execute(strSql, , CommandTypeEnum.adCmdText)
        intRsw2 = 1

        strSql = ""
        strSql = strSql & "DELETE "
        strSql = strSql & " FROM TM_自由項目１ "
        mCn1.Execute(strSql, , CommandTypeEnum.adCmdText)
        intRsw3 = 1

        strSql = ""
        strSql = strSql & "DELETE "
        strSql = strSql & " FROM TM_自由項目２ "
        mCn1.Execute(strSql, , CommandTypeEnum.adCmdText)
        intRsw4 = 1

        strSql = ""
        strSql = strSql & "DELETE "
        strSql = strSql & " FROM TM_自由項目３ "
        mCn1.Execute(strSql, , CommandTypeEnum.adCmdText)
        intRsw5 = 1

        strSql = ""
        strSql = strSql & "DELETE "
        strSql = strSql & " FROM TM_自由項目４ "
        mCn1.Execute(strSql, , CommandTypeEnum.adCmdText)
        intRsw6 = 1

    End Sub


    ''' <summary>
    ''' Inserts one TM_品位 row per MenuData1 element from 0 to intCount, building each statement as
    ''' text.
    ''' </summary>
    Private Sub insMaster1()
        ' With an empty sheet nothing is inserted, so the table stays empty after delMaster and
        ' intRsw stays 1.
        If vaSpread1_0_Sheet1.RowCount = 0 Then Exit Sub

        Dim strSql As String

        Dim i As Integer

        For i = 0 To intCount
            strSql = ""
            strSql = strSql & "INSERT INTO TM_品位"
            strSql = strSql & "( "
            strSql = strSql & "コード "
            strSql = strSql & ",名称 "
            strSql = strSql & ",使用フラグ "
            strSql = strSql & ") VALUES ("
            ' The code is written unquoted as a number, while the name has each single quote
            ' doubled so it stays inside its SQL string literal.
            strSql = strSql & MenuData1(i).lngCode & ","               'コード
            strSql = strSql & "'" & Replace(MenuData1(i).strMeisyou, "'", "''") & "',"    '名称
            ' The Boolean is joined into the text by VB string conversion, giving True or False in
            ' the statement.
            strSql = strSql & MenuData1(i).blnsiyou & " )"             '使用フラグ

            mCn1.Execute(strSql, , CommandTypeEnum.adCmdText)
            intRsw = 0
        Next i

    End Sub

    ''' <summary>
    ''' Same insert loop for TM_品種 from MenuData2, bounded by intCount2 and clearing intRsw2.
    ''' </summary>
    Private Sub insMaster2()
        If vaSpread1_1_Sheet1.RowCount = 0 Then Exit Sub

        Dim strSql As String

        Dim i As Integer

        For i = 0 To intCount2
            strSql = ""
            strSql = strSql & "INSERT INTO TM_品種"
            strSql = strSql & "( "
            strSql = strSql & "コード "
            strSql = strSql & ",名称 "
            strSql = strSql & ",使用フラグ "
            strSql = strSql & ") VALUES ("
            strSql = strSql & MenuData2(i).lngCode & ","               'コード
            strSql = strSql & "'" & Replace(MenuData2(i).strMeisyou, "'", "''") & "',"    '名称
            strSql = strSql & MenuData2(i).blnsiyou & " )"             '使用フラグ

            mCn1.Execute(strSql, , CommandTypeEnum.adCmdText)
            intRsw2 = 0
        Next i

    End Sub

    ''' <summary>
    ''' Same insert loop for TM_自由項目１ from MenuData3, bounded by intCount3 and clearing intRsw3.
    ''' </summary>
    Private Sub insMaster3()
        If vaSpread1_2_Sheet1.RowCount = 0 Then Exit Sub

        Dim strSql As String

        Dim i As Integer

        For i = 0 To intCount3
            strSql = ""
            strSql = strSql & "INSERT INTO TM_自由項目１"
            strSql = strSql & "( "
            strSql = strSql & "コード "
            strSql = strSql & ",名称 "
            strSql = strSql & ",使用フラグ "
            strSql = strSql & ") VALUES ("
            strSql = strSql & MenuData3(i).lngCode & ","               'コード
            strSql = strSql & "'" & Replace(MenuData3(i).strMeisyou, "'", "''") & "',"    '名称
            strSql = strSql & MenuData3(i).blnsiyou & " )"             '使用フラグ

            mCn1.Execute(strSql, , CommandTypeEnum.adCmdText)
            intRsw3 = 0
        Next i

    End Sub

    ''' <summary>
    ''' Same insert loop for TM_自由項目２ from MenuData4, bounded by intCount4 and clearing intRsw4.
    ''' </summary>
    Private Sub insMaster4()
        If vaSpread1_3_Sheet1.RowCount = 0 Then Exit Sub

        Dim strSql As String

        Dim i As Integer

        For i = 0 To intCount4
            strSql = ""
            strSql = strSql & "INSERT INTO TM_自由項目２"
            strSql = strSql & "( "
            strSql = strSql & "コード "
            strSql = strSql & ",名称 "
            strSql = strSql & ",使用フラグ "
            strSql = strSql & ") VALUES ("
            strSql = strSql & MenuData4(i).lngCode & ","               'コード
            strSql = strSql & "'" & Replace(MenuData4(i).strMeisyou, "'", "''") & "',"    '名称
            strSql = strSql & MenuData4(i).blnsiyou & " )"             '使用フラグ

            mCn1.Execute(strSql, , CommandTypeEnum.adCmdText)
            intRsw4 = 0
        Next i

    End Sub

    ''' <summary>
    ''' Same insert loop for TM_自由項目３ from MenuData5, bounded by intCount5 and clearing intRsw5.
    ''' </summary>
    Private Sub insMaster5()
        If vaSpread1_4_Sheet1.RowCount = 0 Then Exit Sub

        Dim strSql As String

        Dim i As Integer

        For i = 0 To intCount5
            strSql = ""
            strSql = strSql & "INSERT INTO TM_自由項目３"
            strSql = strSql & "( "
            strSql = strSql & "コード "
            strSql = strSql & ",名称 "
            strSql = strSql & ",使用フラグ "
            strSql = strSql & ") VALUES ("
            strSql = strSql & MenuData5(i).lngCode & ","               'コード
            strSql = strSql & "'" & Replace(MenuData5(i).strMeisyou, "'", "''") & "',"    '名称
            strSql = strSql & MenuData5(i).blnsiyou & " )"             '使用フラグ

            mCn1.Execute(strSql, , CommandTypeEnum.adCmdText)
            intRsw5 = 0
        Next i

    End Sub

    ''' <summary>
    ''' Same insert loop for TM_自由項目４ from MenuData6, bounded by intCount6 and clearing intRsw6.
    ''' </summary>
    Private Sub insMaster6()
        If vaSpread1_5_Sheet1.RowCount = 0 Then Exit Sub

        Dim strSql As String

        Dim i As Integer

        For i = 0 To intCount6
            strSql = ""
            strSql = strSql & "INSERT INTO TM_自由項目４"
            strSql = strSql & "( "
            strSql = strSql & "コード "
            strSql = strSql & ",名称 "
            strSql = strSql & ",使用フラグ "
            strSql = strSql & ") VALUES ("
            ' Unlike the other five tables, the code is quoted as a string literal, with the Long
            ' converted to text for Replace.
            strSql = strSql & "'" & Replace(MenuData6(i).lngCode, "'", "''") & "'," 'コード
            strSql = strSql & "'" & Replace(MenuData6(i).strMeisyou, "'", "''") & "'," '名称
            strSql = strSql & MenuData6(i).blnsiyou & " )" '使用フラグ

            mCn1.Execute(strSql, , CommandTypeEnum.adCmdText)
            intRsw6 = 0
        Next i

    End Sub

    ''' <summary>
    ''' Sets errSw to 1 at the first code repeated within one MenuData array; e.g. codes 5, 7, 5
    ''' match at i=0, x=2. Codes are not compared across tables, and the return value is never
    ''' assigned.
    ''' </summary>
    Private Function chkMaster() As Integer

        Dim i As Integer
        Dim x As Integer

        errSw = 0

        'テーブル１
        With vaSpread1_0

            For i = 0 To intCount
                ' Each pair is compared once, by starting the inner loop after i; a one-element
                ' array does no comparisons.
                For x = i + 1 To intCount
                    If MenuData1(i).lngCode = MenuData1(x).lngCode Then
                        errSw = 1
                        Exit Function
                    End If
                Next x
            Next i

        End With

        'テーブル２
        With vaSpread1_1

            For i = 0 To intCount2
                For x = i + 1 To intCount2
                    If MenuData2(i).lngCode = MenuData2(x).lngCode Then
                        errSw = 1
                        Exit Function
                    End If
                Next x
            Next i

        End With

        'テーブル３
        With vaSpread1_2

            For i = 0 To intCount3
                For x = i + 1 To intCount3
                    If MenuData3(i).lngCode = MenuData3(x).lngCode Then
                        errSw = 1
                        Exit Function
                    End If
                Next x
            Next i

        End With

        'テーブル４
        With vaSpread1_3

            For i = 0 To intCount4
                For x = i + 1 To intCount4
                    If MenuData4(i).lngCode = MenuData4(x).lngCode Then
                        errSw = 1
                        Exit Function
                    End If
                Next x
            Next i

        End With

        'テーブル5
        With vaSpread1_4

            For i = 0 To intCount5
                For x = i + 1 To intCount5
                    If MenuData5(i).lngCode = MenuData5(x).lngCode Then
                        errSw = 1
                        Exit Function
                    End If
                Next x
            Next i

        End With

        'テーブル6
        With vaSpread1_5

            For i = 0 To intCount6
                For x = i + 1 To intCount6
                    If MenuData6(i).lngCode = MenuData6(x).lngCode Then
                        errSw = 1
                        Exit Function
                    End If
                Next x
            Next i

        End With

    End Function

    '==================================================================================
    '　関数名：chkSpace
    '
    '　機能　：スプレッド入力に空白が無いことチェック処理
    '==================================================================================
    Private Function chkSpace() As Integer

        ' Sets errSw to 1 at the first empty required field, checking the code and name columns of
        ' every non-empty sheet and then the form's text boxes; the flag column is not checked.
        Dim i As Integer
        Dim x As Integer

        errSw = 0

        'テーブル１
        If vaSpread1_0_Sheet1.RowCount <> 0 Then
            With vaSpread1_0_Sheet1

                For i = 0 To intCount
                    ' Columns 0 and 1 hold the code and name; rows run from 0 to the sheet's
                    ' counter, not to RowCount.
                    For x = 0 To 1
                        If .Cells(i, x).Text = "" Then GoTo chkError
                    Next x
                Next i

            End With
        End If

        'テーブル２
        If vaSpread1_1_Sheet1.RowCount <> 0 Then
            With vaSpread1_1_Sheet1

                For i = 0 To intCount2
                    For x = 0 To 1
                        If .Cells(i, x).Text = "" Then GoTo chkError
                    Next x
                Next i

            End With
        End If

        'テーブル３
        If vaSpread1_2_Sheet1.RowCount <> 0 Then
            With vaSpread1_2_Sheet1

                For i = 0 To intCount3
                    For x = 0 To 1
                        If .Cells(i, x).Text = "" Then GoTo chkError
                    Next x
                Next i

            End With
        End If

        'テーブル４
        If vaSpread1_3_Sheet1.RowCount <> 0 Then
            With vaSpread1_3_Sheet1

                For i = 0 To intCount4
                    For x = 0 To 1
                        If .Cells(i, x).Text = "" Then GoTo chkError
                    Next x
                Next i

            End With
        End If

        'テーブル５
        If vaSpread1_4_Sheet1.RowCount <> 0 Then
            With vaSpread1_4_Sheet1

                For i = 0 To intCount5
                    For x = 0 To 1
                        If .Cells(i, x).Text = "" Then GoTo chkError
                    Next x
                Next i

            End With
        End If

        'テーブル6
        If vaSpread1_5_Sheet1.RowCount <> 0 Then
            With vaSpread1_5_Sheet1

                For i = 0 To intCount6
                    For x = 0 To 1
                        If .Cells(i, x).Text = "" Then GoTo chkError
                    Next x
                Next i

            End With
        End If


        ' These two boxes are trimmed first, so input made only of spaces counts as empty; the
        ' boxes below are compared untrimmed.
        If Me.txtRS232C.Text.Trim().Length = 0 Then GoTo chkError
        If Me.txtRS232CS.Text.Trim().Length = 0 Then GoTo chkError

        If txtJkoumoku_0.Text = "" Then GoTo chkError
        If txtJkoumoku_1.Text = "" Then GoTo chkError
        If txtJkoumoku_2.Text = "" Then GoTo chkError
        If txtJkoumoku_3.Text = "" Then GoTo chkError
        If txtJkoumoku_4.Text = "" Then GoTo chkError
        If txtJkoumoku_5.Text = "" Then GoTo chkError
        If txtJkoumoku_6.Text = "" Then GoTo chkError


        If txtTitle_0.Text = "" Then GoTo chkError
        If txtTitle_1.Text = "" Then GoTo chkError
        If txtTitle_2.Text = "" Then GoTo chkError
        If txtTitle_3.Text = "" Then GoTo chkError

        Exit Function

' All failures jump here, so errSw tells a caller only that some field was empty, not which one.
chkError:
        errSw = 1
        Exit Function


    End Function

    ''' <summary>
    ''' Both RS232C boxes share this handler, which replaces each typed character with whatever
    ''' Proc_Input_Number_Only returns for it.
    ''' </summary>
    Private Sub txtRS232C_KeyPress(eventSender As Object, eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtRS232C.KeyPress, txtRS232CS.KeyPress
        eventArgs.KeyChar = Proc_Input_Number_Only(eventArgs.KeyChar)
    End Sub
End Class
