' Reorders the main list grid's columns and shows or hides them according to search-word records
' kept in a per-category table, and routes frame and panel painting to frmMainSokutei.
' fnc_SpreadChg picks the table and connection from cmdsw1. It reads record ID 3 to decide whether
' only record ID 1 applies, then feeds each item name of the chosen records to dspSpreadChange.
' dspSpreadChange moves matching columns to a running position that it advances through its ByRef
' argument, so columns end up in record order. The paint handlers all share the form's dic with
' frmMainSokutei's drawing routines, and the auto-exit timer clicks a ribbon button.
Partial Public Class frmMainIchiran
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns -1 after the layout has been applied. It returns 0 when no search record is found,
    ''' when an exception is caught, or when cmdsw1 is outside 0 to 3 (Exit Function leaves the
    ''' Integer default of 0).
    ''' </summary>
    Public Function fnc_SpreadChg() As Integer
        Dim rs As New ADODB.Recordset
        Try

            Dim cn As ADODB.Connection
            Dim iIdx As Integer
            Dim sTable As String
            Dim sSql As String
            Dim blnSpreadChg As Boolean
            Dim bolSonohokaChk As Boolean

            ' This flag ends up True only when the ID 3 record is missing, or when cmdsw1 is 3 and
            ' every non-empty ID 3 item is one of the five quality items with its MasFlags_O bit
            ' clear. Any other item, or any other category, clears it.
            bolSonohokaChk = False

            ' Each category has its own table prefix and its own connection; both are used for
            ' every query below.
            Select Case cmdsw1
                Case 0                          '精米           
                    sTable = "TDW"
                    cn = mCn2
                Case 1                          '玄米         
                    sTable = "TDB"
                    cn = mCn4
                Case 2                          '醸造          
                    sTable = "TDJ"
                    cn = mCn6
                Case 3                          'その他          
                    sTable = "TDO"
                    cn = mCn8
                Case Else
                    Exit Function
            End Select
            sSql = "SELECT * FROM " + sTable + "_検索 WHERE " + sTable + "_検索.ID = 3 ORDER BY ID DESC"
            rs.Open(sSql, cn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)
            ' Starts as True so that an empty ID 3 result also falls back to record ID 1.
            bolSonohokaChk = True

            If rs.RecordCount > 0 Then
                iIdx = 1
                ' Empty item fields are skipped, so gaps between items do not clear the flag.
                While iIdx <= MAX_KOUMOKU_NUMBER
                    If Not fncNullString(rs.Fields("項目" & iIdx).Value, "") = "" Then
                        ' Example: with cmdsw1 = 3 and MasFlags_O = 8, an アミロース item clears the
                        ' flag, while 食味値 alone leaves it True.
                        If cmdsw1 = 3 Then
                            Select Case rs.Fields("項目" & iIdx).Value
                                Case "食味値"
                                    If ((MasFlags_O And 1) <> 0) Then bolSonohokaChk = False
                                Case "アミロース"
                                    If ((MasFlags_O And 8) <> 0) Then bolSonohokaChk = False
                                Case "タンパク質", "D/W/A"
                                    If ((MasFlags_O And 2) <> 0) Then bolSonohokaChk = False
                                Case "水分"
                                    If ((MasFlags_O And 4) <> 0) Then bolSonohokaChk = False
                                Case "脂肪酸度"
                                    If ((MasFlags_O And 16) <> 0) Then bolSonohokaChk = False
                                Case Else
                                    bolSonohokaChk = False
                            End Select
                        Else
                            bolSonohokaChk = False
                        End If

                        ' Once the flag is False, no later item can restore it, so the scan stops.
                        If Not bolSonohokaChk Then Exit While
                    End If
                    iIdx = iIdx + 1
                End While
            End If
            rs.Close()

            '検索ワード結果が、0件の場合は、小項目「全て」を選択する。SQL_検索（ID:1)

            If vaSpread2_1_Sheet1.RowCount = 0 Or bolSonohokaChk Then
                ' Record ID 1 alone is used when the second grid has no rows or when the ID 3
                ' check above stayed True.
                sSql = "SELECT * FROM " + sTable + "_検索 " _
                        & "WHERE " + sTable + "_検索.ID = 1 " _
                        & "     ORDER BY " + sTable + "_検索.ID DESC"
            Else
                ' Descending order processes ID 3 before ID 2, so ID 2 columns are placed after
                ' the ID 3 columns.
                sSql = "SELECT * FROM " + sTable + "_検索 " _
                        & "WHERE " + sTable + "_検索.ID in (2,3) " _
                        & "ORDER BY " + sTable + "_検索.ID DESC"
            End If
            rs.Open(sSql, cn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)

            ' Nothing in the grid is changed when no record matches.
            If rs.RecordCount = 0 Then
                rs.Close()
                Return 0
            End If

            'シート情報切り替え
            Dim iSwichCol As Integer
            ' Next target column index, shared across all records; column 0 is never moved.
            iSwichCol = 1
            ' Becomes True once an ID 1 or ID 3 item has been placed. After that, columns named by
            ' an ID 2 record are still moved but hidden.
            blnSpreadChg = False

            With vaSpread1_Sheet1
                For iRec As Integer = 1 To rs.RecordCount

                    ' iCol serves both as the grid column bound and as the item field number, so
                    ' no more items are read than the grid has columns minus one.
                    For iCol As Integer = 1 To .Columns.Count - 1

                        Dim intReturn As Integer = 0

                        'フラグチェック（初期値は全てTrue)
                        Dim bolSonohokaChk2 As Boolean = True

                        'SQL_検索（ID:2)はさくらみらいのフラグをチェックしない
                        If rs.Fields("ID").Value = 2 Then
                            If blnSpreadChg = True Then
                                bolSonohokaChk2 = False
                            End If
                        Else
                            ' Note the inverted sense compared with the first pass: here an item
                            ' is hidden when its MasFlags_O bit is clear. Example: MasFlags_O = 1
                            ' shows 食味値 but hides 水分.
                            bolSonohokaChk2 = True

                            If cmdsw1 = 3 Then
                                Select Case fncNullString(rs.Fields("項目" & iCol).Value, "")
                                    Case "食味値"
                                        If ((MasFlags_O And 1) = 0) Then bolSonohokaChk2 = False
                                    Case "アミロース"
                                        If ((MasFlags_O And 8) = 0) Then bolSonohokaChk2 = False
                                    Case "タンパク質", "D/W/A"
                                        If ((MasFlags_O And 2) = 0) Then bolSonohokaChk2 = False
                                    Case "水分"
                                        If ((MasFlags_O And 4) = 0) Then bolSonohokaChk2 = False
                                    Case "脂肪酸度"
                                        If ((MasFlags_O And 16) = 0) Then bolSonohokaChk2 = False
                                End Select
                            End If
                        End If

                        'スプレッドのカラム数より、検索ワードの設定が少ない場合
                        If ((rs.Fields.Count - 1) / 3) >= iCol Then
                            ' The field count minus one, divided by three, is taken as the number
                            ' of item fields. Example: 31 fields gives 10, so iCol 11 returns 1
                            ' and ends this record.
                            intReturn = dspSpreadChange(fncNullString(rs.Fields("項目" & iCol).Value, ""),
                                                        iSwichCol, bolSonohokaChk2)

                        Else
                            intReturn = 1
                        End If

                        ' 0 means the item was processed and 1 means an empty or out-of-range
                        ' item. 2 is the error result from dspSpreadChange, which falls through
                        ' and continues with the next column.
                        Select Case intReturn

                            Case 0

                                'IDが1,3の場合、それ以降の表示は不要です。
                                If rs.Fields("ID").Value = 3 Or rs.Fields("ID").Value = 1 Then
                                    blnSpreadChg = True
                                End If

                            Case 1
                                ' Leaves only the column loop; the outer loop still moves on to
                                ' the next record.
                                Exit For

                        End Select

                    Next
                    rs.MoveNext()

                Next
                rs.Close()
            End With

            Return -1

        Catch ex As Exception
            ' Closes the recordset only when it is open, since the exception may come before or
            ' after Open.
            If (rs.State And ADODB.ObjectStateEnum.adStateOpen) <> 0 Then rs.Close()
            MsgBox(ex.Message & ex.StackTrace)
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Resolves an item name to one or more column identifiers. It then moves each matching column
    ''' to StartIndex and sets its visibility to ViewMode. Returns 0 when done, 1 for an empty name
    ''' and 2 on an exception.
    ''' </summary>
    Private Function dspSpreadChange(ByVal KoumokuMei As String, ByRef StartIndex As Integer,
                                     ByVal ViewMode As Boolean) As Integer
        Try
            Dim sKoumoku() As String
            ' The fixed free-item names map to configured display names. Case strJiyuKoumoku1 to 4
            ' compare against the current values of those variables, so the earlier cases win when
            ' values coincide.
            Select Case KoumokuMei
                Case "自由項目日付"
                    ReDim sKoumoku(0)
                    sKoumoku(0) = strJiyuDate
                Case "自由小数点１"
                    ReDim sKoumoku(0)
                    sKoumoku(0) = strJiyuSuu1
                Case "自由小数点２"
                    ReDim sKoumoku(0)
                    sKoumoku(0) = strJiyuSuu2
                Case strJiyuKoumoku1
                    ReDim sKoumoku(0)
                    sKoumoku(0) = strJiyuKoumoku1
                Case strJiyuKoumoku2
                    ReDim sKoumoku(0)
                    sKoumoku(0) = strJiyuKoumoku2
                Case strJiyuKoumoku3
                    ReDim sKoumoku(0)
                    sKoumoku(0) = strJiyuKoumoku3
                Case strJiyuKoumoku4
                    ReDim sKoumoku(0)
                    sKoumoku(0) = strJiyuKoumoku4
                Case ""
                    Return 1
                Case Else
                    ' A HashSpread entry can expand one name into several columns. The array is
                    ' cloned so the stored entry is not shared with this local.
                    If HashSpread.ContainsKey(KoumokuMei) Then
                        ReDim sKoumoku(0)
                        sKoumoku = HashSpread(KoumokuMei).Clone()
                    Else
                        ReDim sKoumoku(0)
                        sKoumoku(0) = KoumokuMei
                    End If
            End Select

            With vaSpread1_Sheet1

                For iLoop As Integer = 0 To UBound(sKoumoku)
                    ' The scan restarts at column 1 for each identifier, because earlier moves
                    ' shift column positions.
                    For iCol As Integer = 1 To .Columns.Count - 1

                        ' The header Tag is checked before the column Label, and only the first
                        ' matching column is moved.
                        If sKoumoku(iLoop) = .ColumnHeader.Cells(0, iCol).Tag Then
                            .Columns(iCol).Visible = ViewMode
                            If Not iCol = StartIndex Then
                                If .RowCount > 0 Then
                                    .MoveColumn(iCol, StartIndex, True)
                                Else
                                    .MoveColumn(iCol, StartIndex, False)
                                End If
                            End If
                            ' Advances even when the column was already in place. Example:
                            ' StartIndex 1 with a match at column 4 moves it to 1, and the next
                            ' match goes to 2.
                            StartIndex = StartIndex + 1
                            Exit For
                        ElseIf sKoumoku(iLoop) = .Columns(iCol).Label Then
                            .Columns(iCol).Visible = ViewMode
                            If Not iCol = StartIndex Then
                                If .RowCount > 0 Then
                                    .MoveColumn(iCol, StartIndex, True)
                                Else
                                    .MoveColumn(iCol, StartIndex, False)
                                End If
                            End If
                            StartIndex = StartIndex + 1
                            Exit For
                        End If
                    Next
                Next
            End With
            ' Identifiers that match no column are skipped without advancing StartIndex.
            Return 0
        Catch ex As Exception
            ' The error is only written to the console; the caller keeps going after receiving 2.
            Console.WriteLine(ex.Message)
            Console.WriteLine(ex.StackTrace)
            Return 2
        End Try
    End Function


    ''' <summary>
    ''' The date routines draw at x offsets 200 and 470 with 16 as the last argument. The False
    ''' passed to 食味判定値_Paint is used by the 精米 frames only; the other categories pass True.
    ''' </summary>
    Private Sub Frame_精米米鑑定_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles Frame_精米米鑑定.Paint
        With frmMainSokutei
            .Draw_精米米鑑定(dic, e.Graphics, 0)
            .穀粒判別器_日付_Paint(dic, e.Graphics, 200, 16)
            .食味計_日付_Paint(dic, e.Graphics, 470, 16)
            .食味判定値_Paint(dic, False, e.Graphics, 20)
        End With
    End Sub

    Private Sub Frame_精米小分類_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles Frame_精米小分類.Paint
        With frmMainSokutei
            .穀粒判別器_日付_Paint(dic, e.Graphics, 200, 16)
            .食味計_日付_Paint(dic, e.Graphics, 470, 16)
            .食味判定値_Paint(dic, False, e.Graphics, 20)
        End With
    End Sub

    Private Sub Panel_精米小分類_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles Panel_精米小分類.Paint
        ' Passing the panel's vertical scroll value lets the drawing follow the scrolled position.
        frmMainSokutei.Draw_精米小分類(dic, e.Graphics, Panel_精米小分類.VerticalScroll.Value)
    End Sub

    Private Sub Frame_玄米小分類_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles Frame_玄米小分類.Paint
        With frmMainSokutei
            .穀粒判別器_日付_Paint(dic, e.Graphics, 200, 16)
            .食味計_日付_Paint(dic, e.Graphics, 470, 16)
            .食味判定値_Paint(dic, True, e.Graphics, 20)
        End With
    End Sub

    Private Sub Panel_玄米小分類_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles Panel_玄米小分類.Paint
        frmMainSokutei.Draw_玄米小分類(dic, e.Graphics, Panel_玄米小分類.VerticalScroll.Value)
    End Sub

    Private Sub Frame_醸造小分類_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles Frame_醸造小分類.Paint
        With frmMainSokutei
            .穀粒判別器_日付_Paint(dic, e.Graphics, 200, 16)
            .食味計_日付_Paint(dic, e.Graphics, 470, 16)
            .食味判定値_Paint(dic, True, e.Graphics, 20)
        End With
    End Sub

    Private Sub Panel_醸造小分類_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles Panel_醸造小分類.Paint
        frmMainSokutei.Draw_醸造小分類(dic, e.Graphics, Panel_醸造小分類.VerticalScroll.Value)
    End Sub

    Private Sub Frame_精米中分類_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles Frame_精米中分類.Paint
        With frmMainSokutei
            .Draw_精米中分類(dic, e.Graphics, 0)
            .穀粒判別器_日付_Paint(dic, e.Graphics, 200, 16)
            .食味計_日付_Paint(dic, e.Graphics, 470, 16)
            .食味判定値_Paint(dic, False, e.Graphics, 20)
        End With
    End Sub

    Private Sub Frame_玄米中分類_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles Frame_玄米中分類.Paint
        With frmMainSokutei
            .Draw_玄米中分類(dic, e.Graphics)
            .穀粒判別器_日付_Paint(dic, e.Graphics, 200, 16)
            .食味計_日付_Paint(dic, e.Graphics, 470, 16)
            .食味判定値_Paint(dic, True, e.Graphics, 20)
        End With
    End Sub

    Private Sub Frame_醸造中分類_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles Frame_醸造中分類.Paint
        With frmMainSokutei
            .Draw_醸造中分類(dic, e.Graphics, 0)
            .穀粒判別器_日付_Paint(dic, e.Graphics, 200, 16)
            .食味計_日付_Paint(dic, e.Graphics, 470, 16)
            .食味判定値_Paint(dic, True, e.Graphics, 20)
        End With
    End Sub

    Private Sub Frame_玄米米鑑定_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles Frame_玄米米鑑定.Paint
        With frmMainSokutei
            .Draw_玄米米鑑定(dic, e.Graphics, 0, True)
            .穀粒判別器_日付_Paint(dic, e.Graphics, 200, 16)
            .食味計_日付_Paint(dic, e.Graphics, 470, 16)
            .食味判定値_Paint(dic, True, e.Graphics, 20)
        End With
    End Sub

    Private Sub Frame_玄米主要項目_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles Frame_玄米主要項目.Paint
        With frmMainSokutei
            .Draw_玄米主要項目(dic, e.Graphics, 0)
            .穀粒判別器_日付_Paint(dic, e.Graphics, 200, 16)
            .食味計_日付_Paint(dic, e.Graphics, 470, 16)
            .食味判定値_Paint(dic, True, e.Graphics, 20)
        End With
    End Sub

    Private Sub Frame_醸造大分類_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles Frame_醸造大分類.Paint
        With frmMainSokutei
            .Draw_醸造大分類(dic, e.Graphics)
            .穀粒判別器_日付_Paint(dic, e.Graphics, 200, 16)
            .食味計_日付_Paint(dic, e.Graphics, 470, 16)
            .食味判定値_Paint(dic, True, e.Graphics, 20)
        End With
    End Sub

    ''' <summary>
    ''' Unlike the other frames, this one omits the 穀粒判別器 date and any category drawing.
    ''' </summary>
    Private Sub Frame_その他_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles Frame_その他.Paint
        With frmMainSokutei
            .食味計_日付_Paint(dic, e.Graphics, 470, 16)
            .食味判定値_Paint(dic, True, e.Graphics, 20)
        End With
    End Sub

    Private Sub Image_SonohokaS_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles Image_SonohokaS.Paint

        ' Centers MasName_Sokutei both ways inside the control's full client rectangle.
        Dim sf As New StringFormat()
        sf.Alignment = StringAlignment.Center
        sf.LineAlignment = StringAlignment.Center

        Dim fnt As Font = New Font("MS UI Gothic", 20, FontStyle.Bold, GraphicsUnit.Pixel)
        e.Graphics.DrawString(MasName_Sokutei, fnt, Brushes.Black, New Rectangle(0, 0, Image_SonohokaS.Width, Image_SonohokaS.Height), sf)
        ' The font and format are created on every paint, so they are disposed here to release GDI
        ' resources.
        fnt.Dispose()
        sf.Dispose()

    End Sub

    Private Sub TimerAutoExit_Tick(sender As Object, e As System.EventArgs) Handles TimerAutoExit.Tick

        SSRibbon1_7.PerformClick()
        ' Disabled after the click so the action does not repeat on later ticks, provided
        ' PerformClick returns.
        TimerAutoExit.Enabled = False

    End Sub

End Class
