' Moves search-item entries between two FarPoint Spread sheets on the form and stores both lists
' in a database table. The click handler is shared by two buttons. It removes the active row from
' one sheet and shifts the rows below it and the matching 1-based array up by one: KensakuDatal
' pairs with vaSpread2_0_Sheet1 and KensakuDatar with vaSpread2_1_Sheet1. It then appends the
' entry to the other sheet, or inserts it by its Ichi value, and adjusts the counts lngKencnt and
' lngKencnt2. Finally cmdsw1 picks a table prefix and connection for updKensaku, which rewrites
' the records with ID 2 and 3 in one transaction; getKensaku reads them back into the same arrays
' and counts.
Option Strict Off
Option Explicit On

Imports FarPoint.Win.Spread

Partial Public Class frmS0014
	Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' The sender's Name picks the direction: SSCommand1_0 moves the active left-sheet entry to the
    ''' right sheet, and SSCommand1_1 moves the active right-sheet entry back. Throughout, sheet row
    ''' r pairs with array element r + 1, and element 0 is never used. Each early Exit Sub restores
    ''' the default cursor and returns before updKensaku runs, so nothing is saved on those paths.
    ''' </summary>
    Private Sub SSCommand1_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SSCommand1_0.Click, SSCommand1_1.Click

        Dim bVisible As Boolean
        Dim cmdButton As GrapeCity.Win.Buttons.GcShapeButton = CType(sender, GrapeCity.Win.Buttons.GcShapeButton)

        'UPGRADE_WARNING: SSCommand1.MousePointer10 風の設定は Control によってサポートされない可能性があります: 'MousePointer'
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        ' lngcnt is reused: first as a loop counter, then as the array index of the active row,
        ' and in the second case as the insertion row on the left sheet.
        Dim lngcnt, lngcntp, lngcntn As Integer
        Dim lngcntlp, lngcntl, lngcntl2 As Long
        Dim sk, sk2, sCode As String

        Dim f3 As SheetView

        Select Case cmdButton.Name
            Case "SSCommand1_0"
                f3 = vaSpread2_0_Sheet1
                If vaSpread2_0_Sheet1.RowCount = 0 Then
                    'UPGRADE_WARNING: SSCommand1.MousePointer 風の設定は Control によってサポートされない可能性があります: 'MousePointer'
                    Me.Cursor = System.Windows.Forms.Cursors.Default
                    Exit Sub
                End If

                ' 表示行が１行以上あるかチェック
                bVisible = False
                ' Rows can be hidden; if every row is hidden the handler moves nothing, even
                ' though ActiveRowIndex may still point at a row.
                For lngcnt = 0 To f3.RowCount - 1
                    If f3.Rows(lngcnt).Visible Then
                        bVisible = True
                        Exit For
                    End If
                Next lngcnt
                If bVisible = False Then
                    'UPGRADE_WARNING: SSCommand1.MousePointer 風の設定は Control によってサポートされない可能性があります: 'MousePointer'
                    Me.Cursor = System.Windows.Forms.Cursors.Default
                    Exit Sub
                End If

                ' ActiveRowIndex is 0-based while the arrays are 1-based, so active row 0 reads
                ' KensakuDatal(1); the moved entry's code, Haba and Ichi are kept here before the
                ' shift overwrites them.
                lngcnt = vaSpread2_0_Sheet1.ActiveRowIndex + 1
                sCode = KensakuDatal(lngcnt).Koumoku
                lngcntl = KensakuDatal(lngcnt).Haba
                lngcntl2 = KensakuDatal(lngcnt).Ichi

                ' Worked example: with 3 rows and row 0 active, lngcnt is 1 and the loop runs for
                ' 1 and 2, copying sheet rows 1 and 2 up to rows 0 and 1 and array elements 2 and
                ' 3 down to 1 and 2.
                For lngcntn = lngcnt To f3.RowCount - 1
                    lngcntp = lngcntn + 1
                    ' 変数にコピー
                    sk = f3.Cells(lngcntn, 0).Text
                    sk2 = f3.Cells(lngcntn, 1).Text

                    ' Reading element lngcntn + 1 up to RowCount needs KensakuDatal to reach index
                    ' RowCount, which the row-to-element pairing provides.
                    KensakuDatal(lngcntn).Koumoku = KensakuDatal(lngcntp).Koumoku
                    KensakuDatal(lngcntn).Haba = KensakuDatal(lngcntp).Haba
                    KensakuDatal(lngcntn).Ichi = KensakuDatal(lngcntp).Ichi
                    ' The first pass overwrites the active row itself; after the loop the last
                    ' sheet row duplicates the one above it and is removed by the RowCount
                    ' decrement below.
                    f3.Cells(lngcntn - 1, 0).Font = New Font("UI Gothic", 9)
                    f3.Cells(lngcntn - 1, 1).Font = New Font("UI Gothic", 9)
                    f3.Cells(lngcntn - 1, 0).Text = sk
                    f3.Cells(lngcntn - 1, 1).Text = sk2

                Next lngcntn

                ' When the left count is nonzero it drops by one and the array is cut to that
                ' size. When it is already zero, the list and sheet are cleared and the handler
                ' returns without adding anything to the right sheet.
                If lngKencnt <> 0 Then
                    lngKencnt = lngKencnt - 1
                    ReDim KensakuDatasv(lngKencnt)
                Else
                    ReDim KensakuDatal(0)
                    f3.RowCount = 0
                    'UPGRADE_WARNING: SSCommand1.MousePointer 風の設定は Control によってサポートされない可能性があります: 'MousePointer'
                    Me.Cursor = System.Windows.Forms.Cursors.Default

                    Exit Sub
                End If
                ' KensakuDatal is copied out to KensakuDatasv because the ReDim below has no
                ' Preserve and would otherwise lose every entry.
                For lngcnt = 1 To lngKencnt
                    KensakuDatasv(lngcnt).Koumoku = KensakuDatal(lngcnt).Koumoku
                    KensakuDatasv(lngcnt).Haba = KensakuDatal(lngcnt).Haba
                    KensakuDatasv(lngcnt).Ichi = KensakuDatal(lngcnt).Ichi
                Next lngcnt
                ' Re-creating KensakuDatal at the new size drops the slot past the count, which
                ' after the shift held a leftover duplicate, and the loop copies the kept entries
                ' back.
                ReDim KensakuDatal(lngKencnt)
                For lngcnt = 1 To lngKencnt
                    KensakuDatal(lngcnt).Koumoku = KensakuDatasv(lngcnt).Koumoku
                    KensakuDatal(lngcnt).Haba = KensakuDatasv(lngcnt).Haba
                    KensakuDatal(lngcnt).Ichi = KensakuDatasv(lngcnt).Ichi
                Next lngcnt


                ' Removes the duplicated last row left by the shift, so the left sheet again has
                ' one row per entry.
                f3.RowCount = f3.RowCount - 1

                f3 = Nothing

                ' Appends a row to the right sheet. lngcntn becomes the new RowCount, so the entry
                ' goes into sheet row lngcntn - 1 and array element lngcntn; for example, a sheet
                ' with 4 rows gets row 4 and KensakuDatar(5).
                f3 = vaSpread2_1_Sheet1
                f3.RowCount = f3.RowCount + 1
                lngKencnt2 = lngKencnt2 + 1
                lngcntn = f3.RowCount
                f3.Cells(lngcntn - 1, 0).Font = New Font("UI Gothic", 9)

                ' ---   ﾌﾟﾚｯｸｽの場合をここに入れる  ---- 

                Select Case sCode
                    ' The cell shows a display label while KensakuDatar keeps the raw sCode, so
                    ' the saved value is the code, not the label. Cases are tested in order, so
                    ' the fixed strings win over the strJiyuKoumoku variables if they happen to
                    ' match. The five measurement names use the MasName_ labels only when cmdsw1
                    ' is 3.
                    Case "自由項目 日付"
                        f3.Cells(lngcntn - 1, 0).Text = strJFreeDateN
                    Case "自由項目 小数点１"
                        f3.Cells(lngcntn - 1, 0).Text = strJSyousuu1N
                    Case "自由項目 小数点２"
                        f3.Cells(lngcntn - 1, 0).Text = strJSyousuu2N
                    Case strJiyuKoumoku1
                        f3.Cells(lngcntn - 1, 0).Text = strJkoumoku1
                    Case strJiyuKoumoku2
                        f3.Cells(lngcntn - 1, 0).Text = strJkoumoku2
                    Case strJiyuKoumoku3
                        f3.Cells(lngcntn - 1, 0).Text = strJkoumoku3
                    Case strJiyuKoumoku4
                        f3.Cells(lngcntn - 1, 0).Text = strJkoumoku4
                    Case "食味値"
                        f3.Cells(lngcntn - 1, 0).Text = IIf(cmdsw1 = 3, MasName_Syokumi, sCode)
                    Case "アミロース"
                        f3.Cells(lngcntn - 1, 0).Text = IIf(cmdsw1 = 3, MasName_Amylose, sCode)
                    Case "タンパク質"
                        f3.Cells(lngcntn - 1, 0).Text = IIf(cmdsw1 = 3, MasName_Tanpaku, sCode)
                    Case "水分"
                        f3.Cells(lngcntn - 1, 0).Text = IIf(cmdsw1 = 3, MasName_Suibun, sCode)
                    Case "脂肪酸度"
                        f3.Cells(lngcntn - 1, 0).Text = IIf(cmdsw1 = 3, MasName_Shibousando, sCode)
                    Case Else
                        f3.Cells(lngcntn - 1, 0).Text = sCode
                End Select
                ' ---   ﾌﾟﾚｯｸｽの場合をここに入れる  ----
                f3.Cells(lngcntn - 1, 1).Font = New Font("UI Gothic", 9)
                ' Column 1 shows Ichi; the reverse move parses this text to find where an entry
                ' belongs on the left sheet.
                f3.Cells(lngcntn - 1, 1).Text = CStr(lngcntl2)
                ' ReDim Preserve grows KensakuDatar to the new row count and keeps the earlier
                ' entries.
                ReDim Preserve KensakuDatar(lngcntn)
                KensakuDatar(lngcntn).Koumoku = sCode
                KensakuDatar(lngcntn).Haba = CInt(lngcntl)
                KensakuDatar(lngcntn).Ichi = CInt(lngcntl2)

                f3 = Nothing

                ' Called once both sheets and arrays reflect the move.
                UpdateSpread2Visible()
            Case "SSCommand1_1"
                f3 = vaSpread2_1_Sheet1
                If f3.RowCount = 0 Then
                    'UPGRADE_WARNING: SSCommand1.MousePointer 風の設定は Control によってサポートされない可能性があります: 'MousePointer'
                    Me.Cursor = System.Windows.Forms.Cursors.Default
                    Exit Sub
                End If

                ' 表示行が１行以上あるかチェック
                bVisible = False
                For lngcnt = 0 To f3.RowCount - 1
                    If f3.Rows(lngcnt).Visible Then
                        bVisible = True
                        Exit For
                    End If
                Next lngcnt
                If bVisible = False Then
                    'UPGRADE_WARNING: SSCommand1.MousePointer 風の設定は Control によってサポートされない可能性があります: 'MousePointer'
                    Me.Cursor = System.Windows.Forms.Cursors.Default
                    Exit Sub
                End If

                ' Same 0-based row to 1-based element mapping as in the left-to-right case.
                lngcnt = f3.ActiveRowIndex + 1
                sCode = KensakuDatar(lngcnt).Koumoku
                lngcntl = KensakuDatar(lngcnt).Haba
                lngcntl2 = KensakuDatar(lngcnt).Ichi
                For lngcntn = lngcnt To f3.RowCount - 1
                    lngcntp = lngcntn + 1
                    ' 変数にコピー
                    sk = f3.Cells(lngcntn, 0).Text
                    sk2 = f3.Cells(lngcntn, 1).Text

                    ' The slot after the last entry may hold a Nothing Koumoku, for example one
                    ' created by a ReDim. In that case the shifted-in element becomes a blank code
                    ' with zero Haba and Ichi instead.
                    If Not IsNothing(KensakuDatar(lngcntp).Koumoku) Then
                        KensakuDatar(lngcntn).Koumoku = KensakuDatar(lngcntp).Koumoku
                        KensakuDatar(lngcntn).Haba = KensakuDatar(lngcntp).Haba
                        KensakuDatar(lngcntn).Ichi = KensakuDatar(lngcntp).Ichi
                    Else
                        KensakuDatar(lngcntn).Koumoku = ""
                        KensakuDatar(lngcntn).Haba = 0
                        KensakuDatar(lngcntn).Ichi = 0
                    End If
                    f3.Cells(lngcntn - 1, 0).Font = New Font("UI Gothic", 9)
                    f3.Cells(lngcntn - 1, 1).Font = New Font("UI Gothic", 9)
                    f3.Cells(lngcntn - 1, 0).Text = sk
                    f3.Cells(lngcntn - 1, 1).Text = sk2
                Next lngcntn

                ' lngKencnt2 is still the count from before the removal here; it is decremented
                ' only after the insert. So the save and copy-back keep that many slots, with the
                ' last one holding the shifted-in or blank value. When the count is zero, the list
                ' is cleared and the handler returns.
                If lngKencnt2 <> 0 Then
                    ReDim KensakuDatasv(lngKencnt2)
                Else
                    ReDim KensakuDatar(0)
                    f3.RowCount = 0
                    'UPGRADE_WARNING: SSCommand1.MousePointer 風の設定は Control によってサポートされない可能性があります: 'MousePointer'
                    Me.Cursor = System.Windows.Forms.Cursors.Default

                    Exit Sub
                End If
                ' 値をコピー

                For lngcnt = 1 To lngKencnt2
                    KensakuDatasv(lngcnt).Koumoku = KensakuDatar(lngcnt).Koumoku
                    KensakuDatasv(lngcnt).Haba = KensakuDatar(lngcnt).Haba
                    KensakuDatasv(lngcnt).Ichi = KensakuDatar(lngcnt).Ichi
                Next lngcnt
                ReDim KensakuDatar(lngKencnt2)
                For lngcnt = 1 To lngKencnt2
                    KensakuDatar(lngcnt).Koumoku = KensakuDatasv(lngcnt).Koumoku
                    KensakuDatar(lngcnt).Haba = KensakuDatasv(lngcnt).Haba
                    KensakuDatar(lngcnt).Ichi = KensakuDatasv(lngcnt).Ichi
                Next lngcnt

                f3.RowCount = f3.RowCount - 1

                f3 = Nothing
                ' 挿入位置の検索

                Dim vaSpread2_2_Sheet1 As SheetView
                ' A local alias for the left sheet, used for the ordered insert.
                vaSpread2_2_Sheet1 = vaSpread2_0_Sheet1
                ' Finds the first left row whose column-1 Ichi is greater than the moved entry's
                ' Ichi. If none is, the For loop ends with lngcnt equal to RowCount and the entry
                ' is appended. Example: positions 10, 20, 30 with 25 gives lngcnt 2, and 40 gives
                ' 3. An equal position goes after the existing rows because the test is strict.
                For lngcnt = 0 To vaSpread2_2_Sheet1.RowCount - 1
                    lngcntlp = CLng(vaSpread2_2_Sheet1.Cells(lngcnt, 1).Text)
                    If lngcntl2 < lngcntlp Then Exit For
                Next lngcnt

                ' The new upper bound is old RowCount + 1, which after the next line is the array
                ' index of the new last row; Preserve keeps the existing entries.
                ReDim Preserve KensakuDatal(vaSpread2_2_Sheet1.RowCount + 1)

                vaSpread2_2_Sheet1.RowCount = vaSpread2_2_Sheet1.RowCount + 1

                ' Walks backward from the old last row down to the insertion row, so each row is
                ' copied one slot down before it is overwritten. Continuing the example with 3
                ' rows and lngcnt 2: row 2 moves to row 3 and KensakuDatal(3) to KensakuDatal(4).
                ' When appending, the loop does not run.
                For lngcntn = vaSpread2_2_Sheet1.RowCount - 2 To lngcnt Step -1
                    lngcntp = lngcntn + 1
                    sk = vaSpread2_2_Sheet1.Cells(lngcntn, 0).Text
                    sk2 = vaSpread2_2_Sheet1.Cells(lngcntn, 1).Text

                    KensakuDatal(lngcntp + 1).Koumoku = KensakuDatal(lngcntp).Koumoku
                    KensakuDatal(lngcntp + 1).Haba = KensakuDatal(lngcntp).Haba
                    KensakuDatal(lngcntp + 1).Ichi = KensakuDatal(lngcntp).Ichi

                    vaSpread2_2_Sheet1.Cells(lngcntp, 0).Font = New Font("UI Gothic", 9)
                    vaSpread2_2_Sheet1.Cells(lngcntp, 1).Font = New Font("UI Gothic", 9)
                    vaSpread2_2_Sheet1.Cells(lngcntp, 0).Text = sk
                    vaSpread2_2_Sheet1.Cells(lngcntp, 1).Text = sk2
                Next lngcntn

                ' The inserted entry takes array element lngcnt + 1, pairing with sheet row
                ' lngcnt.
                KensakuDatal(lngcnt + 1).Koumoku = sCode
                KensakuDatal(lngcnt + 1).Haba = CInt(lngcntl)
                KensakuDatal(lngcnt + 1).Ichi = CInt(lngcntl2)

                vaSpread2_2_Sheet1.Cells(lngcnt, 0).Font = New Font("UI Gothic", 9)

                ' ---   ﾌﾟﾚｯｸｽの場合をここに入れる  ----
                Select Case sCode
                    ' Same label mapping as the left-to-right case; only the cell text changes,
                    ' and KensakuDatal keeps sCode.
                    Case "自由項目 日付"
                        vaSpread2_2_Sheet1.Cells(lngcnt, 0).Text = strJFreeDateN
                    Case "自由項目 小数点１"
                        vaSpread2_2_Sheet1.Cells(lngcnt, 0).Text = strJSyousuu1N
                    Case "自由項目 小数点２"
                        vaSpread2_2_Sheet1.Cells(lngcnt, 0).Text = strJSyousuu2N
                    Case strJiyuKoumoku1
                        vaSpread2_2_Sheet1.Cells(lngcnt, 0).Text = strJkoumoku1
                    Case strJiyuKoumoku2
                        vaSpread2_2_Sheet1.Cells(lngcnt, 0).Text = strJkoumoku2
                    Case strJiyuKoumoku3
                        vaSpread2_2_Sheet1.Cells(lngcnt, 0).Text = strJkoumoku3
                    Case strJiyuKoumoku4
                        vaSpread2_2_Sheet1.Cells(lngcnt, 0).Text = strJkoumoku4
                    Case "食味値"
                        vaSpread2_2_Sheet1.Cells(lngcnt, 0).Text = IIf(cmdsw1 = 3, MasName_Syokumi, sCode)
                    Case "アミロース"
                        vaSpread2_2_Sheet1.Cells(lngcnt, 0).Text = IIf(cmdsw1 = 3, MasName_Amylose, sCode)
                    Case "タンパク質"
                        vaSpread2_2_Sheet1.Cells(lngcnt, 0).Text = IIf(cmdsw1 = 3, MasName_Tanpaku, sCode)
                    Case "水分"
                        vaSpread2_2_Sheet1.Cells(lngcnt, 0).Text = IIf(cmdsw1 = 3, MasName_Suibun, sCode)
                    Case "脂肪酸度"
                        vaSpread2_2_Sheet1.Cells(lngcnt, 0).Text = IIf(cmdsw1 = 3, MasName_Shibousando, sCode)
                    Case Else
                        vaSpread2_2_Sheet1.Cells(lngcnt, 0).Text = sCode
                End Select
                ' ---   ﾌﾟﾚｯｸｽの場合をここに入れる  ----
                vaSpread2_2_Sheet1.Cells(lngcnt, 1).Font = New Font("UI Gothic", 9)
                vaSpread2_2_Sheet1.Cells(lngcnt, 1).Text = CStr(lngcntl2)

                ' Both counts change only now, which is why the earlier truncation of KensakuDatar
                ' used the pre-removal lngKencnt2.
                lngKencnt = lngKencnt + 1
                lngKencnt2 = lngKencnt2 - 1
                vaSpread2_2_Sheet1 = Nothing
                UpdateSpread2Visible()
        End Select


        'UPGRADE_ISSUE: オブジェクト ADODB.connection のデフォルト プロパティを解決できませんでした。 
        Select Case cmdsw1
            ' cmdsw1 chooses which table prefix and connection receive the saved lists; for any
            ' other value nothing is written.
            Case 0
                Call updKensaku("TDW", mCn2)
            Case 1
                Call updKensaku("TDB", mCn4)
            Case 2
                Call updKensaku("TDJ", mCn6)
            Case 3
                Call updKensaku("TDO", mCn8)
        End Select

        ' Runs after the save step whichever cmdsw1 branch was taken.
        fnc_SpreadChg()

        'UPGRADE_WARNING: SSCommand1.MousePointer 風の設定は Control によってサポートされない可能性があります: 'MousePointer'
        Me.Cursor = System.Windows.Forms.Cursors.Default

    End Sub


    ''' <summary>
    ''' Stores the left list as the record with ID 2 and the right list as the record with ID 3 in
    ''' the table named sName followed by _検索. Returns the Integer default 0 on success and 1 after
    ''' a rollback.
    ''' </summary>
    Private Function updKensaku(ByRef sName As String, ByRef Cn As ADODB.Connection) As Integer

        Dim lngCnt As Long
        Dim strSQL As String

        Try
            ' Both arrays are set to upper bound 50 with their contents kept, so reading indexes
            ' up to a count of at most 50 stays in range.
            ReDim Preserve KensakuDatal(50)
            ReDim Preserve KensakuDatar(50)

            ' The delete and both inserts run in one transaction, so a failure part way leaves the
            ' stored lists unchanged.
            Cn.BeginTrans()

            ' Both records are deleted before re-inserting, so each ID ends up with exactly one
            ' fresh record.
            strSQL = "DELETE FROM " & sName & "_検索 WHERE ID IN (2,3)"
            Cn.Execute(strSQL, , ADODB.CommandTypeEnum.adCmdText)


            ' An empty list is stored as a record with only its ID set; the other columns get
            ' whatever the table supplies.
            If lngKencnt = 0 Then
                strSQL = "INSERT INTO " & sName & "_検索 (ID) VALUES (2)"

            Else
                ' A positional insert: the ID, then 50 triples of Koumoku, Haba and Ichi, 151
                ' values in all. Single quotes in a code are doubled so they stay inside the SQL
                ' literal.
                strSQL = "INSERT INTO " & sName & "_検索 VALUES (2, "
                For lngCnt = 1 To lngKencnt
                    strSQL = strSQL & "'" & Replace(KensakuDatal(lngCnt).Koumoku, "'", "''") & "',"
                    strSQL = strSQL & CStr(KensakuDatal(lngCnt).Haba) & ","
                    strSQL = strSQL & CStr(KensakuDatal(lngCnt).Ichi) & ","
                    ' No line break follows the 50th triple, so the statement always ends in a
                    ' comma before it is trimmed.
                    If lngCnt < 50 Then strSQL = strSQL & vbCrLf
                Next lngCnt
                ' Pads the unused triples with an empty code and zeros; for example, 2 entries are
                ' followed by 48 padding triples.
                For lngCnt = lngKencnt + 1 To 50
                    strSQL = strSQL & "'',0,0,"
                    If lngCnt < 50 Then strSQL = strSQL & vbCrLf
                Next lngCnt
                ' Mid drops the final comma and closes the list, turning an ending of '',0,0, into
                ' '',0,0).
                strSQL = Mid(strSQL, 1, strSQL.Length - 1) & ")"
            End If

            Cn.Execute(strSQL, , ADODB.CommandTypeEnum.adCmdText)

            ' Same build as above for the right list, stored under ID 3.
            If lngKencnt2 = 0 Then
                strSQL = "INSERT INTO " & sName & "_検索 (ID) VALUES (3)"
            Else
                strSQL = "INSERT INTO " & sName & "_検索 VALUES (3, "
                For lngCnt = 1 To lngKencnt2
                    strSQL = strSQL & "'" & Replace(KensakuDatar(lngCnt).Koumoku, "'", "''") & "',"
                    strSQL = strSQL & CStr(KensakuDatar(lngCnt).Haba) & ","
                    strSQL = strSQL & CStr(KensakuDatar(lngCnt).Ichi) & ","
                    If lngCnt < 50 Then strSQL = strSQL & vbCrLf
                Next lngCnt
                For lngCnt = lngKencnt2 + 1 To 50
                    strSQL = strSQL & "'',0,0,"
                    If lngCnt < 50 Then strSQL = strSQL & vbCrLf
                Next lngCnt
                strSQL = Mid(strSQL, 1, strSQL.Length - 1) & ")"
            End If

            Cn.Execute(strSQL, , ADODB.CommandTypeEnum.adCmdText)

            Cn.CommitTrans()

        Catch ex As Exception
            ' Shows the error, undoes the partial delete or insert, and signals failure with 1.
            MsgBox(ex.Message)

            Cn.RollbackTrans()

            updKensaku = 1
        End Try

    End Function

    ''' <summary>
    ''' Returns 0 on success, 3 when the table has no record other than ID 1, and 1 on error. It
    ''' fills KensakuDatal and lngKencnt from the first record, and KensakuDatar and lngKencnt2 from
    ''' the second.
    ''' </summary>
    Private Function getKensaku(ByRef sName As String, ByRef Cn As ADODB.Connection, ByRef Rs As ADODB.Recordset) As Integer

        Try
            Dim lngCnt As Long
            Dim strField, strSQL As String

            ' ID 1 is left out, and ordering by ID makes the first remaining record the left list
            ' and the next one the right list.
            strSQL = "SELECT * FROM " & sName & "_検索 WHERE " & sName & "_検索.ID <> 1 ORDER BY " & sName & "_検索.ID"
            'UPGRADE_WARNING: ADODB の既定プロパティの変更には、新しいプロパティが必要です。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"' をクリックしてください。
            Rs.Open(strSQL, Cn, ADODB.CursorTypeEnum.adOpenStatic)


            ' A static cursor gives RecordCount a real count. Exit Function still runs the Finally
            ' block, which closes Rs.
            If Rs.RecordCount = 0 Then
                getKensaku = 3
                Exit Function
            Else
                ' Both arrays are recreated with slots 0 to 50, discarding previous entries.
                ReDim KensakuDatar(50)
                ReDim KensakuDatal(50)
            End If

            If Rs.RecordCount > 0 Then
                ' The count is taken as 50 until the first null or empty item field. Then it
                ' becomes n - 1 and that slot's Haba and Ichi are not read. Example: items 1 to 3
                ' set and item 4 empty gives lngKencnt 3.
                lngKencnt = 50
                For lngCnt = 1 To 50
                    With KensakuDatal(lngCnt)
                        'UPGRADE_WARNING: ADODB の既定プロパティの変更には、新しいプロパティが必要です。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"' をクリックしてください。
                        strField = "項目" & lngCnt
                        If IsDBNull(Rs.Fields(strField).Value) Then
                            lngKencnt = lngCnt - 1
                            Exit For
                        ElseIf Rs.Fields(strField).Value = "" Then
                            lngKencnt = lngCnt - 1
                            Exit For
                        Else
                            'UPGRADE_WARNING: ADODB の既定プロパティの変更には、新しいプロパティが必要です。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"' をクリックしてください。
                            .Koumoku = IIf(IsDBNull(Rs.Fields(strField).Value), "", Rs.Fields(strField).Value)
                        End If
                        'UPGRADE_WARNING: ADODB の既定プロパティの変更には、新しいプロパティが必要です。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"' をクリックしてください。
                        strField = "幅" & lngCnt
                        'UPGRADE_WARNING: ADODB の既定プロパティの変更には、新しいプロパティが必要です。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"' をクリックしてください。
                        .Haba = Rs.Fields(strField).Value
                        'UPGRADE_WARNING: ADODB の既定プロパティの変更には、新しいプロパティが必要です。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"' をクリックしてください。
                        strField = "位置" & lngCnt
                        'UPGRADE_WARNING: ADODB の既定プロパティの変更には、新しいプロパティが必要です。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"' をクリックしてください。
                        .Ichi = Rs.Fields(strField).Value
                    End With
                Next lngCnt

                ' Moves to the next record in ID order, which supplies the right list.
                Rs.MoveNext()
            End If

            ' The right list is read only when a second record exists.
            If Rs.RecordCount > 1 Then
                lngKencnt2 = 50
                For lngCnt = 1 To 50
                    With KensakuDatar(lngCnt)
                        'UPGRADE_WARNING: ADODB の既定プロパティの変更には、新しいプロパティが必要です。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"' をクリックしてください。
                        strField = "項目" & lngCnt
                        If IsDBNull(Rs.Fields(strField).Value) Then
                            lngKencnt2 = lngCnt - 1
                            Exit For
                        ElseIf Rs.Fields(strField).Value = "" Then
                            lngKencnt2 = lngCnt - 1
                            Exit For
                        Else
                            'UPGRADE_WARNING: ADODB の既定プロパティの変更には、新しいプロパティが必要です。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"' をクリックしてください。
                            .Koumoku = IIf(IsDBNull(Rs.Fields(strField).Value), "", Rs.Fields(strField).Value)
                        End If
                        'UPGRADE_WARNING: ADODB の既定プロパティの変更には、新しいプロパティが必要です。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"' をクリックしてください。
                        strField = "幅" & lngCnt
                        'UPGRADE_WARNING: ADODB の既定プロパティの変更には、新しいプロパティが必要です。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"' をクリックしてください。
                        .Haba = Rs.Fields(strField).Value
                        'UPGRADE_WARNING: ADODB の既定プロパティの変更には、新しいプロパティが必要です。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"' をクリックしてください。
                        strField = "位置" & lngCnt
                        'UPGRADE_WARNING: ADODB の既定プロパティの変更には、新しいプロパティが必要です。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"' をクリックしてください。
                        .Ichi = Rs.Fields(strField).Value
                    End With
                Next lngCnt
            End If

        Catch ex As Exception
            ' Shows the error and returns 1; the Finally block still runs.
            MsgBox(ex.Message)

            getKensaku = 1

        Finally
            ' Closes the recordset only if Open succeeded, so an error raised by Open itself does
            ' not cause a second failure here.
            If Rs.State = ADODB.ObjectStateEnum.adStateOpen Then
                Rs.Close()
            End If
        End Try

    End Function


End Class
