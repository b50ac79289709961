' Moves a search-field entry between two lists, each shown in a sheet and backed by a 1-based
' array. The left list uses vaSpread2_0_Sheet1 and KensakuDatal, with its count in lngKencnt; the
' right list uses vaSpread2_1_Sheet1 and KensakuDatar, with its count in lngKencnt2. The click
' handler removes the active row from the source sheet and array and adds it to the other side. It
' then calls updKensaku to rewrite both lists as rows 2 and 3 of a table chosen by cmdsw1, and
' finally calls fnc_SpreadChg. The shifting loops treat sheet row r as array index r+1 and expect
' each count to match its sheet's row count.
Imports S001.modS001

Partial Public Class frmMainIchiran
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared by both buttons: SSCommand1_0 moves the active left row to the end of the right list,
    ''' and SSCommand1_1 moves the active right row back into the left list at the position its Ichi
    ''' value sorts to. An empty sheet, or one with no visible row, jumps to SSCommand1_End0, which
    ''' skips the database write and fnc_SpreadChg.
    ''' </summary>
    Private Sub SSCommand1_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SSCommand1_1.Click, SSCommand1_0.Click
        Dim vnt As GrapeCity.Win.Buttons.GcShapeButton
        Dim objVASpread As FarPoint.Win.Spread.SheetView
        Dim i As Integer, j As Integer, k As Integer
        Dim vnFlag As Boolean
        Dim vsKoumoku0 As String
        Dim vsName As String
        Dim vnHaba As Long
        Dim vnIchi1 As Long
        Dim vsKoumoku1 As String
        Dim objVASpread2 As FarPoint.Win.Spread.SheetView
        Dim lngIchi1 As Long

        ' The button's Name, not the sender object itself, selects the direction below.
        vnt = sender
        Cursor = Cursors.WaitCursor

        Select Case vnt.Name
            Case "SSCommand1_0"
                objVASpread = vaSpread2_0_Sheet1
                If vaSpread2_0_Sheet1.RowCount = 0 Then GoTo SSCommand1_End0

                vnFlag = False
                For i = 0 To objVASpread.RowCount - 1
                    If objVASpread.Rows(i).Visible = True Then vnFlag = True : Exit For
                Next

                If vnFlag = False Then GoTo SSCommand1_End0

                ' ActiveRowIndex is 0-based while KensakuDatal is 1-based, so i is the array index
                ' of the selected row; its values are saved before the shift overwrites them.
                i = vaSpread2_0_Sheet1.ActiveRowIndex + 1
                vsKoumoku1 = KensakuDatal(i).Koumoku
                vnHaba = KensakuDatal(i).Haba
                vnIchi1 = KensakuDatal(i).Ichi

                ' フィールドを一つ前に▲
                For j = i To objVASpread.RowCount - 1
                    ' Each pass copies sheet row j up into row j-1 and array entry j+1 down into
                    ' j, closing the gap. Example: with 4 rows and active row 1, i = 2; j = 2
                    ' moves row 2 to row 1 and data(3) to data(2), then j = 3 moves row 3 to row 2
                    ' and data(4) to data(3). If the last row is active the loop does not run and
                    ' the RowCount decrement below drops it.
                    k = j + 1
                    vsKoumoku0 = objVASpread.Cells(j, 0).Text
                    vsName = objVASpread.Cells(j, 1).Text

                    KensakuDatal(j).Koumoku = KensakuDatal(k).Koumoku
                    KensakuDatal(j).Haba = KensakuDatal(k).Haba
                    KensakuDatal(j).Ichi = KensakuDatal(k).Ichi

                    objVASpread.Cells(j - 1, 0).Font = New System.Drawing.Font("UI Gothic", 9)
                    objVASpread.Cells(j - 1, 1).Font = New System.Drawing.Font("UI Gothic", 9)
                    objVASpread.Cells(j - 1, 0).Text = vsKoumoku0
                    objVASpread.Cells(j - 1, 1).Text = vsName
                Next
                ' When lngKencnt is already 0, the left list is emptied and the handler returns at
                ' once, so nothing is added to the right sheet and nothing is saved.
                If lngKencnt <> 0 Then
                    lngKencnt = lngKencnt - 1
                    ' KensakuDatasv is scratch space: the first lngKencnt entries are copied out,
                    ' KensakuDatal is re-created at the new size (ReDim without Preserve clears
                    ' it), and the entries are copied back, trimming the array to the new count.
                    ReDim KensakuDatasv(lngKencnt)
                Else
                    ReDim KensakuDatal(0)
                    objVASpread.RowCount = 0
                    Cursor = Cursors.Default
                    Exit Sub
                End If

                For i = 1 To lngKencnt
                    KensakuDatasv(i).Koumoku = KensakuDatal(i).Koumoku
                    KensakuDatasv(i).Haba = KensakuDatal(i).Haba
                    KensakuDatasv(i).Ichi = KensakuDatal(i).Ichi
                Next i

                ReDim KensakuDatal(lngKencnt)

                For i = 1 To lngKencnt
                    KensakuDatal(i).Koumoku = KensakuDatasv(i).Koumoku
                    KensakuDatal(i).Haba = KensakuDatasv(i).Haba
                    KensakuDatal(i).Ichi = KensakuDatasv(i).Ichi
                Next

                ' Dropping the last sheet row removes the duplicate left behind by the shift.
                objVASpread.RowCount = objVASpread.RowCount - 1
                objVASpread = Nothing

                ' 対象相手を見つける
                objVASpread2 = vaSpread2_1_Sheet1
                ' The moved item is appended: j becomes the new row count, so sheet row j-1 and
                ' KensakuDatar(j) receive it, and lngKencnt2 grows to match.
                objVASpread2.RowCount = objVASpread2.RowCount + 1
                lngKencnt2 = lngKencnt2 + 1
                j = objVASpread2.RowCount

                objVASpread2.Cells(j - 1, 0).Font = New System.Drawing.Font("UI Gothic", 9)

                ' Column 0 shows a display name. The fixed free-field items and the four
                ' strJiyuKoumoku names map to their configured captions. The five measurement
                ' items use the MasName_ captions only when cmdsw1 is 3. Anything else shows the
                ' stored name, which the array keeps as vsKoumoku1.
                Select Case vsKoumoku1
                    Case "自由項目日付"
                        objVASpread2.Cells(j - 1, 0).Text = strJFreeDateN
                    Case "自由小数点１"
                        objVASpread2.Cells(j - 1, 0).Text = strJSyousuu1N
                    Case "自由小数点２"
                        objVASpread2.Cells(j - 1, 0).Text = strJSyousuu2N
                    Case strJiyuKoumoku1
                        objVASpread2.Cells(j - 1, 0).Text = strJkoumoku1
                    Case strJiyuKoumoku2
                        objVASpread2.Cells(j - 1, 0).Text = strJkoumoku2
                    Case strJiyuKoumoku3
                        objVASpread2.Cells(j - 1, 0).Text = strJkoumoku3
                    Case strJiyuKoumoku4
                        objVASpread2.Cells(j - 1, 0).Text = strJkoumoku4
                    Case "食味値"
                        objVASpread2.Cells(j - 1, 0).Text = If(cmdsw1 = 3, MasName_Syokumi, vsKoumoku1)
                    Case "アミロース"
                        objVASpread2.Cells(j - 1, 0).Text = If(cmdsw1 = 3, MasName_Amylose, vsKoumoku1)
                    Case "タンパク質"
                        objVASpread2.Cells(j - 1, 0).Text = If(cmdsw1 = 3, MasName_Tanpaku, vsKoumoku1)
                    Case "水分"
                        objVASpread2.Cells(j - 1, 0).Text = If(cmdsw1 = 3, MasName_Suibun, vsKoumoku1)
                    Case "脂肪酸度"
                        objVASpread2.Cells(j - 1, 0).Text = If(cmdsw1 = 3, MasName_Shibousando, vsKoumoku1)
                    Case Else
                        objVASpread2.Cells(j - 1, 0).Text = vsKoumoku1
                End Select

                objVASpread2.Cells(j - 1, 1).Font = New System.Drawing.Font("UI Gothic", 9)
                ' Column 1 shows the Ichi value; the reverse move reads it back to choose the
                ' insert position.
                objVASpread2.Cells(j - 1, 1).Text = vnIchi1

                ' ReDim Preserve grows the array to index j while keeping existing entries.
                ReDim Preserve KensakuDatar(j)
                KensakuDatar(j).Koumoku = vsKoumoku1
                KensakuDatar(j).Haba = vnHaba
                KensakuDatar(j).Ichi = vnIchi1

                objVASpread2 = Nothing
                UpdateSpread2Visible()
            Case "SSCommand1_1"
                objVASpread = vaSpread2_1_Sheet1
                If objVASpread.RowCount = 0 Then GoTo SSCommand1_End0

                vnFlag = False
                For i = 0 To objVASpread.RowCount - 1
                    If objVASpread.Rows(i).Visible = True Then vnFlag = True : Exit For
                Next

                If vnFlag = False Then GoTo SSCommand1_End0

                ' Same removal as the left branch, applied to the right list.
                i = vaSpread2_1_Sheet1.ActiveRowIndex + 1
                vsKoumoku1 = KensakuDatar(i).Koumoku
                vnHaba = KensakuDatar(i).Haba
                vnIchi1 = KensakuDatar(i).Ichi

                ' フィールドを一つ前に▲
                For j = i To objVASpread.RowCount - 1
                    k = j + 1
                    vsKoumoku0 = objVASpread.Cells(j, 0).Text
                    vsName = objVASpread.Cells(j, 1).Text

                    ' Entries that were never assigned can hold Nothing; such an entry is copied
                    ' down as an empty name with zero Haba and Ichi.
                    If IsNothing(KensakuDatar(k).Koumoku) = False Then
                        KensakuDatar(j).Koumoku = KensakuDatar(k).Koumoku
                        KensakuDatar(j).Haba = KensakuDatar(k).Haba
                        KensakuDatar(j).Ichi = KensakuDatar(k).Ichi
                    Else
                        KensakuDatar(j).Koumoku = ""
                        KensakuDatar(j).Haba = 0
                        KensakuDatar(j).Ichi = 0
                    End If

                    objVASpread.Cells(j - 1, 0).Font = New System.Drawing.Font("UI Gothic", 9)
                    objVASpread.Cells(j - 1, 1).Font = New System.Drawing.Font("UI Gothic", 9)
                    objVASpread.Cells(j - 1, 0).Text = vsKoumoku0
                    objVASpread.Cells(j - 1, 1).Text = vsName
                Next
                ' lngKencnt2 is not decremented here but after the insert below, so this trim
                ' keeps the old count. When it is 0, the right list is cleared and the handler
                ' returns without inserting on the left or saving.
                If lngKencnt2 <> 0 Then
                    ReDim KensakuDatasv(lngKencnt2)
                Else
                    ReDim KensakuDatar(0)
                    objVASpread.RowCount = 0
                    Cursor = Cursors.Default
                    Exit Sub
                End If

                For i = 1 To lngKencnt2
                    KensakuDatasv(i).Koumoku = KensakuDatar(i).Koumoku
                    KensakuDatasv(i).Haba = KensakuDatar(i).Haba
                    KensakuDatasv(i).Ichi = KensakuDatar(i).Ichi
                Next i

                ReDim KensakuDatar(lngKencnt2)

                For i = 1 To lngKencnt2
                    KensakuDatar(i).Koumoku = KensakuDatasv(i).Koumoku
                    KensakuDatar(i).Haba = KensakuDatasv(i).Haba
                    KensakuDatar(i).Ichi = KensakuDatasv(i).Ichi
                Next

                objVASpread.RowCount = objVASpread.RowCount - 1
                objVASpread = Nothing
                ' 対象相手の上に挿入する

                objVASpread2 = vaSpread2_0_Sheet1
                ' Finds the first left row whose column-1 Ichi exceeds the moved item's. If none
                ' does, the loop ends with i equal to RowCount, so the item goes last. Example:
                ' left values 1, 5, 9 and a moved Ichi of 6 stop at i = 2.
                For i = 0 To objVASpread2.RowCount - 1
                    lngIchi1 = objVASpread2.Cells(i, 1).Text
                    If vnIchi1 < lngIchi1 Then Exit For
                Next

                ' The array is grown to the new row count first, so KensakuDatal(k + 1) exists for
                ' the last shifted entry.
                ReDim Preserve KensakuDatal(objVASpread2.RowCount + 1)
                objVASpread2.RowCount = objVASpread2.RowCount + 1
                ' Walks from the old last row down to i, moving each sheet row one down and its
                ' array entry at index row+1 one up. Continuing the example: RowCount becomes 4,
                ' and j = 2 moves row 2 to row 3 and KensakuDatal(3) to KensakuDatal(4), leaving
                ' row 2 and KensakuDatal(3) free.
                For j = objVASpread2.RowCount - 2 To i Step -1
                    k = j + 1
                    vsKoumoku0 = objVASpread2.Cells(j, 0).Text
                    vsName = objVASpread2.Cells(j, 1).Text

                    KensakuDatal(k + 1).Koumoku = KensakuDatal(k).Koumoku
                    KensakuDatal(k + 1).Haba = KensakuDatal(k).Haba
                    KensakuDatal(k + 1).Ichi = KensakuDatal(k).Ichi

                    objVASpread2.Cells(k, 0).Font = New System.Drawing.Font("UI Gothic", 9)
                    objVASpread2.Cells(k, 1).Font = New System.Drawing.Font("UI Gothic", 9)
                    objVASpread2.Cells(k, 0).Text = vsKoumoku0
                    objVASpread2.Cells(k, 1).Text = vsName
                Next

                ' Sheet row i pairs with array index i + 1, so the freed slot receives the moved
                ' item.
                KensakuDatal(i + 1).Koumoku = vsKoumoku1
                KensakuDatal(i + 1).Haba = vnHaba
                KensakuDatal(i + 1).Ichi = vnIchi1

                objVASpread2.Cells(i, 0).Font = New System.Drawing.Font("UI Gothic", 9)

                Select Case vsKoumoku1
                    Case "自由項目日付"
                        objVASpread2.Cells(i, 0).Text = strJFreeDateN
                    Case "自由小数点１"
                        objVASpread2.Cells(i, 0).Text = strJSyousuu1N
                    Case "自由小数点２"
                        objVASpread2.Cells(i, 0).Text = strJSyousuu2N
                    Case strJiyuKoumoku1
                        objVASpread2.Cells(i, 0).Text = strJkoumoku1
                    Case strJiyuKoumoku2
                        objVASpread2.Cells(i, 0).Text = strJkoumoku2
                    Case strJiyuKoumoku3
                        objVASpread2.Cells(i, 0).Text = strJkoumoku3
                    Case strJiyuKoumoku4
                        objVASpread2.Cells(i, 0).Text = strJkoumoku4
                    Case "食味値"
                        objVASpread2.Cells(i, 0).Text = If(cmdsw1 = 3, MasName_Syokumi, vsKoumoku1)
                    Case "アミロース"
                        objVASpread2.Cells(i, 0).Text = If(cmdsw1 = 3, MasName_Amylose, vsKoumoku1)
                    Case "タンパク質"
                        objVASpread2.Cells(i, 0).Text = If(cmdsw1 = 3, MasName_Tanpaku, vsKoumoku1)
                    Case "水分"
                        objVASpread2.Cells(i, 0).Text = If(cmdsw1 = 3, MasName_Suibun, vsKoumoku1)
                    Case "脂肪酸度"
                        objVASpread2.Cells(i, 0).Text = If(cmdsw1 = 3, MasName_Shibousando, vsKoumoku1)
                    Case Else
                        objVASpread2.Cells(i, 0).Text = vsKoumoku1
                End Select
                objVASpread2.Cells(i, 1).Font = New System.Drawing.Font("UI Gothic", 9)
                objVASpread2.Cells(i, 1).Text = vnIchi1

                ' Counts change only here for this direction; updKensaku then writes the first
                ' lngKencnt2 entries using the reduced count.
                lngKencnt = lngKencnt + 1
                lngKencnt2 = lngKencnt2 - 1

                objVASpread2 = Nothing
                UpdateSpread2Visible()
        End Select

        ' cmdsw1 picks the table prefix and connection for saving; any other value skips the save,
        ' though fnc_SpreadChg still runs.
        Select Case cmdsw1
            Case 0
                Call updKensaku("TDW", mCn2)
            Case 1
                Call updKensaku("TDB", mCn4)
            Case 2
                Call updKensaku("TDJ", mCn6)
            Case 3
                Call updKensaku("TDO", mCn8)
        End Select

        Call fnc_SpreadChg()
SSCommand1_End0:
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Rewrites both lists in table sName_検索 within one transaction: rows with ID 2 and 3 are
    ''' deleted, then row 2 is inserted from KensakuDatal and row 3 from KensakuDatar. If any step
    ''' throws, it shows the error, rolls back and returns 1; otherwise it returns 0.
    ''' </summary>
    Private Function updKensaku(ByRef sName As String, ByRef Cn As ADODB.Connection) As Integer
        Dim SqlStr As String
        Dim i As Long

        Try
            ' Both arrays are extended to MAX_KOUMOKU_NUMBER so later shift loops can read index
            ' j+1 beyond the current counts.
            ReDim Preserve KensakuDatal(MAX_KOUMOKU_NUMBER)
            ReDim Preserve KensakuDatar(MAX_KOUMOKU_NUMBER)
            Cn.BeginTrans()
            SqlStr = "DELETE FROM " & sName & "_検索 WHERE ID IN (2,3)"
            Cn.Execute(SqlStr, , ADODB.CommandTypeEnum.adCmdText)
            ' An empty list still gets a row holding only its ID.
            If lngKencnt = 0 Then
                SqlStr = "INSERT INTO " & sName & "_検索 (ID) VALUES (2)"
            Else
                ' Each item adds a quoted name (apostrophes doubled), Haba and Ichi. Unused slots
                ' up to 60 are padded with '',0,0, so the statement supplies the ID plus 180
                ' values with no column list. Example: two items give VALUES (2, 'A',10,3,
                ' 'B',8,5, followed by 58 padding triples.
                SqlStr = "INSERT INTO " & sName & "_検索 VALUES (2, "
                For i = 1 To lngKencnt
                    SqlStr = SqlStr & "'" & Replace(KensakuDatal(i).Koumoku, "'", "''") & "',"
                    SqlStr = SqlStr & KensakuDatal(i).Haba & ","
                    SqlStr = SqlStr & KensakuDatal(i).Ichi & ","
                    ' A line break follows every triple except the 60th, so the final character is
                    ' the comma that Mid strips before the closing parenthesis is added.
                    If i < 60 Then SqlStr = SqlStr & vbCrLf
                Next
                For i = lngKencnt + 1 To 60
                    SqlStr = SqlStr & "'',0,0,"
                    If i < 60 Then SqlStr = SqlStr & vbCrLf
                Next
                SqlStr = Mid(SqlStr, 1, SqlStr.Length - 1) & ")"
            End If

            Cn.Execute(SqlStr, , ADODB.CommandTypeEnum.adCmdText)
            ' Row 3 is built the same way from the right list and lngKencnt2.
            If lngKencnt2 = 0 Then
                SqlStr = "INSERT INTO " & sName & "_検索 (ID) VALUES (3)"
            Else
                SqlStr = "INSERT INTO " & sName & "_検索 VALUES (3, "
                For i = 1 To lngKencnt2
                    SqlStr = SqlStr & "'" & Replace(KensakuDatar(i).Koumoku, "'", "''") & "',"
                    SqlStr = SqlStr & KensakuDatar(i).Haba & ","
                    SqlStr = SqlStr & KensakuDatar(i).Ichi & ","
                    If i < 60 Then SqlStr = SqlStr & vbCrLf
                Next
                For i = lngKencnt2 + 1 To 60
                    SqlStr = SqlStr & "'',0,0,"
                    If i < 60 Then SqlStr = SqlStr & vbCrLf
                Next
                SqlStr = Mid(SqlStr, 1, SqlStr.Length - 1) & ")"
            End If
            Cn.Execute(SqlStr, , ADODB.CommandTypeEnum.adCmdText)

            Cn.CommitTrans()
        Catch ex As Exception
            ' The error is shown before the rollback, and the function's result is 1 only on this
            ' path.
            MsgBox(ex.Message)
            Cn.RollbackTrans()
            updKensaku = 1
        End Try
    End Function
End Class
