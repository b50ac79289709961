' Sets up and clears the entry fields of this form and the result display on frmS001, lays out the
' columns of vaSpread1_Sheet1 from stored search settings, and passes the Paint events of the
' classification frames and panels on to drawing routines on frmS001. The cmdsw1 value links these
' parts: it picks the frames that clMenu refreshes and the table and connection that fnc_SpreadChg
' reads. The clearing routines empty the shared dic before any refresh, so the Paint handlers that
' receive dic then draw with no measurement data. fnc_SpreadChg reads the setting rows and sends
' each stored item name to dspSpreadChange, passing a running column index by reference so that
' the matched columns end up next to each other in the order the rows list them.
Imports GrapeCity.Win.Editors
Imports GrapeCity.Win.ButtonEdits
Imports System.Runtime.InteropServices
Imports System.Runtime.InteropServices.Marshal
Imports System.Management
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model

Partial Public Class frmS0014
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each label and its text box share one visibility flag, so an item is always shown or hidden
    ''' as a pair.
    ''' </summary>
    Private Sub dspSyokiti()
        '受付番号関連
        Me.lblUketukecd.Visible = blnhukecd
        Me.txtUketukecd.Visible = blnhukecd

        '受付日付関連
        Me.lblUketukedate.Visible = blnhukedate
        Me.txtUketukedate.Visible = blnhukedate

        '年産関連
        Me.lblNensan.Visible = blnhnensan
        Me.txtNensan.Visible = blnhnensan

        'ロットNO.関連
        Me.lblLotNo.Visible = blnhlotNo
        Me.txtLotNo.Visible = blnhlotNo

        '品位関連
        Me.lblHini.Visible = blnhhini
        Me.txtHini.Visible = blnhhini

        '品種関連
        Me.lblHinsyu.Visible = blnhhinsyu
        Me.txtHinsyu.Visible = blnhhinsyu

        '自由項目 日付関連
        Me.lblFreeDate.Text = strJFreeDateN
        Me.lblFreeDate.Visible = blnhFreeDate
        Me.txtFreeDate.Visible = blnhFreeDate

        '自由項目 小数点１関連
        Me.lblFSyousuu1.Text = strJSyousuu1N
        Me.lblFSyousuu1.Visible = blnhSyousuu1
        Me.txtFSyousuu1.Visible = blnhSyousuu1

        '自由項目 小数点２
        Me.lblFSyousuu2.Text = strJSyousuu2N
        Me.lblFSyousuu2.Visible = blnhSyousuu2
        Me.txtFSyousuu2.Visible = blnhSyousuu2

        '項目１関連
        Me.lblKoumoku1.Text = strJkoumoku1
        Me.lblKoumoku1.Visible = blnhkoumoku1
        Me.txtKoumoku1.Visible = blnhkoumoku1

        '項目２関連
        Me.lblKoumoku2.Text = strJkoumoku2
        Me.lblKoumoku2.Visible = blnhkoumoku2
        Me.txtKoumoku2.Visible = blnhkoumoku2

        '項目３関連
        Me.lblKoumoku3.Text = strJkoumoku3
        Me.lblKoumoku3.Visible = blnhkoumoku3
        Me.txtKoumoku3.Visible = blnhkoumoku3

        '項目4関連
        Me.lblKoumoku4.Text = strJkoumoku4
        Me.lblKoumoku4.Visible = blnhkoumoku4
        Me.txtKoumoku4.Visible = blnhkoumoku4

        'メモ関連
        Me.lblMemo.Visible = blnhmemo
        Me.txtMemo.Visible = blnhmemo

    End Sub
    ''' <summary>
    ''' Clears this form's entry boxes and the result fields on frmS001, then repaints only the
    ''' frames of the category chosen by cmdsw1; any value outside 0 to 3 clears everything but
    ''' refreshes no frame.
    ''' </summary>
    Public Sub clMenu()

        Me.lblSoftNo.Text = ""
        Me.txtSampleno.Text = ""
        Me.txtUketukecd.Text = ""
        Me.txtUketukedate.Text = ""
        Me.txtNensan.Text = ""
        Me.txtLotNo.Text = ""
        Me.txtHini.Text = ""
        Me.txtHinsyu.Text = ""
        Me.txtFreeDate.Text = ""
        Me.txtFSyousuu1.Text = ""
        Me.txtFSyousuu2.Text = ""
        Me.txtKoumoku1.Text = ""
        Me.txtKoumoku2.Text = ""
        Me.txtKoumoku3.Text = ""
        Me.txtKoumoku4.Text = ""
        Me.txtMemo.Text = ""
        With frmS001
            .txtK受付番号 = ""
            .txtK測定日付 = ""
            .txtS測定No = ""
            .txtS測定日付 = ""
            .txtSyokumiti = ""
            .txtAmirosu = ""
            .txtTanpaku = ""
            .txtSuibun = ""
            .txtSibousando = ""
            .txtDWA = ""
            ' dic is emptied before the Refresh calls below, because the Paint handlers read dic,
            ' and so the refreshed frames redraw with nothing in them.
            dic.Clear()
            Select Case cmdsw1

                ' Case 0 refreshes only the middle and small frames, while cases 1 and 2 also
                ' refresh their large frame.
                Case 0
                    Frame_精米中分類.Refresh()
                    Frame_精米小分類.Refresh()

                Case 1
                    Frame_玄米大分類.Refresh()
                    Frame_玄米中分類.Refresh()
                    Frame_玄米小分類.Refresh()


                Case 2
                    Frame_醸造大分類.Refresh()
                    Frame_醸造中分類.Refresh()
                    Frame_醸造小分類.Refresh()

                Case 3
                    Frame_その他.Refresh()


            End Select
        End With
    End Sub
    ''' <summary>
    ''' Resets frmS001's display for a new sample: its text fields, combo boxes, mode pictures and
    ''' the four VSDraw images, along with the shared dic.
    ''' </summary>
    Public Sub clearDrawBarChart2()
        With frmS001
            .lblSoftNo.Text = ""
            .txtSampleno.Text = ""
            fnc_UketukeTextSet("")
            .txtUketukecd.Text = ""
            fnc_SokuteiDateTextSet("")
            .txtUketukedate.Text = ""
            .txtNensan_0.Text = ""
            .txtMemo.Text = ""
            .txtLotNo_0.Text = ""
            .txtFreeDate_0.Clear()
            .txtFSyousuu1_0.Text = ""
            .txtFSyousuu2_0.Text = ""
            .picMode_0.BackgroundImage = Nothing
            .picMode_1.BackgroundImage = Nothing
            .picMode_2.BackgroundImage = Nothing
            .picMode_3.BackgroundImage = Nothing
            .picMode_4.BackgroundImage = Nothing
            dic.Clear()
            .txtSyokumiti = ""
            .txtAmirosu = ""
            .txtTanpaku = ""
            .txtDWA = ""
            .txtSuibun = ""
            .txtSibousando = ""
            .cmbHini.SelectedIndex = -1
            ' The kind combo goes back to its first entry, not to -1 like the other combos, so
            ' after a clear one kind is still selected.
            .cmbHinsyu_0.SelectedIndex = 0
            .txtKoumoku1_0.Text = ""
            .txtKoumoku2_0.Text = ""
            .txtKoumoku3_0.Text = ""
            .txtKoumoku4_0.Text = ""

            ' Errors while resetting the item combos are ignored, so a failure on one combo does
            ' not stop the resets after it; On Error GoTo 0 turns normal error handling back on
            ' for the remaining lines.
            On Error Resume Next
            .cmbKoumoku1_0.SelectedIndex = -1
            .cmbKoumoku2_0.SelectedIndex = -1
            .cmbKoumoku3_0.SelectedIndex = -1
            .cmbKoumoku4_0.Text = ""
            .cmbKoumoku4_2_0.Text = ""
            On Error GoTo 0

            .txtK受付番号 = ""
            .txtK測定日付 = ""
            .txtS測定No = ""
            .txtS測定日付 = ""

            .VSDraw1.Image = Nothing
            .VSDraw2.Image = Nothing
            .VSDraw3.Image = Nothing
            .VSDraw4.Image = Nothing

            '2015/01/09 急遽追加S0014
            .txtN1_1.Text = ""
            .txtN1_2.Text = ""
            .txtH1_1.Text = ""
            .txtH1_2.Text = ""
            .txtA1_1.Text = ""
            .txtA1_2.Text = ""
            .txtW1_1.Text = ""
            .txtW1_2.Text = ""
        End With
    End Sub
    ''' <summary>
    ''' Returns -1 after the columns have been placed, and 0 for an unknown cmdsw1, when no setting
    ''' rows are found, when dspSpreadChange reports an error, or when an exception is caught.
    ''' </summary>
    Public Function fnc_SpreadChg() As Integer
        Dim tmpRs As ADODB.Recordset
        Dim w As Integer
        Dim c As Integer
        Dim cnTmp As ADODB.Connection
        Dim TBLName As String
        Dim MoveFlag As Boolean

        Dim strSQL As String

        Dim IndexCt As Integer
        Dim ppp As Integer
        Dim ObjectFlag As Boolean

        Dim mode As Integer

        Try

            tmpRs = New ADODB.Recordset
            MoveFlag = False
            ' Each category has its own table prefix and connection: 0 uses TDW and mCn2, 1 uses
            ' TDB and mCn4, 2 uses TDJ and mCn6, and 3 uses TDO and mCn8.
            Select Case cmdsw1

                Case 0

                    TBLName = "TDW"
                    cnTmp = mCn2

                Case 1

                    TBLName = "TDB"
                    cnTmp = mCn4

                Case 2

                    TBLName = "TDJ"
                    cnTmp = mCn6

                Case 3
                    TBLName = "TDO"
                    cnTmp = mCn8

                Case Else
                    Return 0
            End Select


            ' The first query only reads the ID 3 row to decide whether it has usable items;
            ' MoveFlag starts True and stays True when the row is missing or when no item clears
            ' it.
            strSQL = "SELECT * FROM " & TBLName & "_検索 WHERE " & TBLName & "_検索.ID = 3 ORDER BY ID DESC"

            tmpRs.Open(strSQL, cnTmp, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)
            MoveFlag = True
            If tmpRs.RecordCount > 0 Then
                For ppp = 1 To 50
                    If fncNullString(tmpRs.Fields("項目" & ppp).Value, "") <> "" Then
                        ' For categories 0 to 2, any non-empty item clears MoveFlag. For category
                        ' 3, an item clears it only when its MasFlags_O bit is set (1 食味値, 2 タンパク質
                        ' and D/W/A, 4 水分, 8 アミロース, 16 脂肪酸度) or when its name is not one of those.
                        ' For example, with MasFlags_O = 5 and an ID 3 row that lists only アミロース,
                        ' bit 8 is clear and MoveFlag stays True.
                        If cmdsw1 = 3 Then
                            Select Case tmpRs.Fields("項目" & ppp).Value
                                Case "食味値"
                                    If (MasFlags_O And 1) Then
                                        MoveFlag = False
                                    End If
                                Case "アミロース"
                                    If (MasFlags_O And 8) Then
                                        MoveFlag = False
                                    End If
                                Case "タンパク質", "D/W/A"
                                    If (MasFlags_O And 2) Then
                                        MoveFlag = False
                                    End If
                                Case "水分"
                                    If (MasFlags_O And 4) Then
                                        MoveFlag = False
                                    End If

                                Case "脂肪酸度"
                                    If (MasFlags_O And 16) Then
                                        MoveFlag = False
                                    End If
                                Case Else
                                    MoveFlag = False

                            End Select
                        Else
                            MoveFlag = False
                        End If
                    End If
                    If MoveFlag = False Then
                        Exit For
                    End If
                Next
            End If
            tmpRs.Close()

            ' The ID 1 row is loaded when vaSpread2_1_Sheet1 has no rows or when the ID 3 row had
            ' nothing usable. Otherwise IDs 2 and 3 are loaded, and the descending order puts row
            ' 3 before row 2.
            If (vaSpread2_1_Sheet1.RowCount = 0) Or (MoveFlag) Then
                strSQL = "SELECT * FROM " & TBLName & "_検索 WHERE " & TBLName & "_検索.ID = 1" & _
                         "      ORDER BY " & TBLName & "_検索.ID DESC"
            Else
                strSQL = "SELECT * FROM " & TBLName & "_検索 WHERE " & TBLName & "_検索.ID in (2,3)" & _
                         " ORDER BY " & TBLName & "_検索.ID DESC"
            End If

            tmpRs.Open(strSQL, cnTmp, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)
            If tmpRs.RecordCount = 0 Then
                tmpRs.Close()
                GoTo NoData
            End If
            ' mode is the next target column and starts at 1. dspSpreadChange takes it ByRef and
            ' raises it by one for each column it places, so every column from every row is placed
            ' after the ones before it.
            mode = 1
            MoveFlag = False
            With vaSpread1_Sheet1
                For w = 1 To tmpRs.RecordCount
                    For c = 1 To .Columns.Count - 1
                        IndexCt = 0
                        ObjectFlag = True
                        ' Items from an ID 2 row are placed hidden once an earlier ID 3 or ID 1
                        ' item has set MoveFlag. ID 2 items stay visible only when nothing before
                        ' them set the flag.
                        If tmpRs.Fields("ID").Value = 2 Then
                            If MoveFlag Then
                                ObjectFlag = False
                            End If
                        Else

                            ObjectFlag = True
                            ' For category 3, an item in an ID 1 or ID 3 row is placed hidden when
                            ' its MasFlags_O bit is clear, which is the reverse of the bit test in
                            ' the first pass.
                            If cmdsw1 = 3 Then

                                Select Case fncNullString(tmpRs.Fields("項目" & c).Value, "")
                                    Case "食味値"
                                        If (MasFlags_O And 1) = 0 Then
                                            ObjectFlag = False
                                        End If
                                    Case "アミロース"
                                        If (MasFlags_O And 8) = 0 Then
                                            ObjectFlag = False
                                        End If
                                    Case "タンパク質", "D/W/A"
                                        If (MasFlags_O And 2) = 0 Then
                                            ObjectFlag = False
                                        End If
                                    Case "水分"
                                        If (MasFlags_O And 4) = 0 Then
                                            ObjectFlag = False
                                        End If
                                    Case "脂肪酸度"
                                        If (MasFlags_O And 16) = 0 Then
                                            ObjectFlag = False
                                        End If

                                End Select
                            End If
                        End If
                        IndexCt = dspSpreadChange(fncNullString(tmpRs.Fields("項目" & c).Value, ""), mode, ObjectFlag)
                        ' A result of 0 comes back whether or not a column matched, so any
                        ' non-empty item in an ID 3 or ID 1 row sets MoveFlag. A result of 1 means
                        ' the item name is empty and ends this row's columns. A result of 2 means
                        ' dspSpreadChange failed and aborts the whole method.
                        Select Case IndexCt
                            Case 0
                                If tmpRs.Fields("ID").Value = 3 Or tmpRs.Fields("ID").Value = 1 Then
                                    MoveFlag = True
                                End If
                            Case 1
                                Exit For
                            Case 2

                                tmpRs.Close()
                                Return 0
                        End Select

                    Next
                    tmpRs.MoveNext()
                Next
            End With

            tmpRs.Close()
            Return -1


        Catch ex As Exception
            ' The recordset may be closed or never opened when an exception happens, so it is only
            ' closed when its state shows it is open.
            If tmpRs IsNot Nothing AndAlso (tmpRs.State And ADODB.ObjectStateEnum.adStateOpen) <> 0 Then
                tmpRs.Close()
            End If
            MsgBox(ex.Message)
            Return 0
        End Try
        Exit Function

NoData:
        Return 0

    End Function
    ''' <summary>
    ''' Maps one item name to the list of column names it stands for, then finds each of them among
    ''' columns 1 onward. A found column gets ViewMode as its visibility and is moved to StartIndex,
    ''' which then goes up by one; a name with no match leaves StartIndex unchanged. Returns 1 for
    ''' an empty name, 2 on an exception, and 0 otherwise.
    ''' </summary>
    Private Function dspSpreadChange(ByVal KoumokuMei As String, ByRef StartIndex As Integer, ByVal ViewMode As Boolean) As Integer
        Dim mike As String
        Dim JituMike() As String

        Dim Loopmax As Integer
        Dim ii As Integer
        Dim j As Integer
        Try
            mike = KoumokuMei

            Select Case mike
                Case "自由項目 日付"
                    ReDim JituMike(0)
                    JituMike(0) = strJiyuDate

                Case "自由項目 小数点１"
                    ReDim JituMike(0)
                    JituMike(0) = strJiyuSuu1

                Case "自由項目 小数点２"
                    ReDim JituMike(0)
                    JituMike(0) = strJiyuSuu2

                Case strJiyuKoumoku1
                    ReDim JituMike(0)
                    JituMike(0) = strJiyuKoumoku1

                Case strJiyuKoumoku2
                    ReDim JituMike(0)
                    JituMike(0) = strJiyuKoumoku2

                Case strJiyuKoumoku3
                    ReDim JituMike(0)
                    JituMike(0) = strJiyuKoumoku3

                Case strJiyuKoumoku4
                    ReDim JituMike(0)
                    JituMike(0) = strJiyuKoumoku4

                Case "" '空
                    Return 1
                Case Else
                    ' A HashSpread entry can list several column names, so one item can place
                    ' several adjacent columns. For example, a two-name entry with StartIndex = 4
                    ' fills columns 4 and 5 and leaves StartIndex at 6.
                    If HashSpread.ContainsKey(KoumokuMei) Then
                        ReDim JituMike(0)
                        JituMike = HashSpread.Item(KoumokuMei).Clone

                    Else

                        ReDim JituMike(0)
                        JituMike(0) = KoumokuMei
                    End If



            End Select
            With vaSpread1_Sheet1
                Loopmax = UBound(JituMike, 1)
                For ii = 0 To Loopmax
                    For j = 1 To .Columns.Count - 1
                        ' The header cell's Tag is checked before the column Label, and Exit For
                        ' stops at the first match, so each name moves at most one column.
                        If JituMike(ii) = .ColumnHeader.Cells(0, j).Tag Then
                            .Columns(j).Visible = ViewMode
                            ' Column 0 is never searched or used as a target. For example, with
                            ' StartIndex = 1 and a match at column 5, column 5 moves to position 1
                            ' and StartIndex becomes 2. A column already at StartIndex is left
                            ' where it is but still counted.
                            If j <> StartIndex Then
                                .MoveColumn(j, StartIndex, True)
                            End If
                            StartIndex = StartIndex + 1
                            Exit For
                        ElseIf JituMike(ii) = .Columns(j).Label Then
                            .Columns(j).Visible = ViewMode
                            If j <> StartIndex Then
                                .MoveColumn(j, StartIndex, True)
                            End If
                            StartIndex = StartIndex + 1
                            Exit For
                        End If
                    Next
                Next
            End With
            Return 0
        Catch ex As Exception
            Return 2

        End Try
    End Function

    ''' <summary>
    ''' Draws the header dates at x 200 and x 470 (y 16) and the judgment values from dic. The 精米
    ''' frames pass False to 食味判定値_Paint, while the other frames pass True.
    ''' </summary>
    Private Sub Frame_精米小分類_Paint(sender As Object, e As PaintEventArgs) Handles Frame_精米小分類.Paint
        With frmS001
            .穀粒判別器_日付_Paint(dic, e.Graphics, 200, 16)
            .食味計_日付_Paint(dic, e.Graphics, 470, 16)
            .食味判定値_Paint(dic, False, e.Graphics, 20)
        End With
    End Sub

    ''' <summary>
    ''' Passes the panel's current vertical scroll value to the drawing routine, so each repaint
    ''' receives the scroll position that is in effect at that moment.
    ''' </summary>
    Private Sub Panel_精米小分類_Paint(sender As Object, e As PaintEventArgs) Handles Panel_精米小分類.Paint
        With frmS001
            .Draw_精米小分類(dic, e.Graphics, Panel_精米小分類.VerticalScroll.Value)
        End With
    End Sub

    Private Sub Frame_玄米小分類_Paint(sender As Object, e As PaintEventArgs) Handles Frame_玄米小分類.Paint
        With frmS001
            .穀粒判別器_日付_Paint(dic, e.Graphics, 200, 16)
            .食味計_日付_Paint(dic, e.Graphics, 470, 16)
            .食味判定値_Paint(dic, True, e.Graphics, 20)
        End With
    End Sub

    Private Sub Panel_玄米小分類_Paint(sender As Object, e As PaintEventArgs) Handles Panel_玄米小分類.Paint
        With frmS001
            .Draw_玄米小分類(dic, e.Graphics, Panel_玄米小分類.VerticalScroll.Value)
        End With
    End Sub

    Private Sub Frame_醸造小分類_Paint(sender As Object, e As PaintEventArgs) Handles Frame_醸造小分類.Paint
        With frmS001
            .穀粒判別器_日付_Paint(dic, e.Graphics, 200, 16)
            .食味計_日付_Paint(dic, e.Graphics, 470, 16)
            .食味判定値_Paint(dic, True, e.Graphics, 20)
        End With
    End Sub

    Private Sub Panel_醸造小分類_Paint(sender As Object, e As PaintEventArgs) Handles Panel_醸造小分類.Paint
        With frmS001
            .Draw_醸造小分類(dic, e.Graphics, Panel_醸造小分類.VerticalScroll.Value)
        End With
    End Sub


    ''' <summary>
    ''' The category content is drawn first and the header dates and judgment values after it, so
    ''' anything drawn later covers it where the two overlap.
    ''' </summary>
    Private Sub Frame_精米中分類_Paint(sender As Object, e As PaintEventArgs) Handles Frame_精米中分類.Paint
        With frmS001
            .Draw_精米中分類(dic, e.Graphics, 0)
            .穀粒判別器_日付_Paint(dic, e.Graphics, 200, 16)
            .食味計_日付_Paint(dic, e.Graphics, 470, 16)
            .食味判定値_Paint(dic, False, e.Graphics, 20)
        End With
    End Sub


    Private Sub Frame_玄米中分類_Paint(sender As Object, e As PaintEventArgs) Handles Frame_玄米中分類.Paint
        With frmS001
            .Draw_玄米中分類(dic, e.Graphics)
            .穀粒判別器_日付_Paint(dic, e.Graphics, 200, 16)
            .食味計_日付_Paint(dic, e.Graphics, 470, 16)
            .食味判定値_Paint(dic, True, e.Graphics, 20)
        End With
    End Sub


    Private Sub Frame_醸造中分類_Paint(sender As Object, e As PaintEventArgs) Handles Frame_醸造中分類.Paint
        With frmS001
            .Draw_醸造中分類(dic, e.Graphics, 0)
            .穀粒判別器_日付_Paint(dic, e.Graphics, 200, 16)
            .食味計_日付_Paint(dic, e.Graphics, 470, 16)
            .食味判定値_Paint(dic, True, e.Graphics, 20)
        End With
    End Sub

    Private Sub Frame_玄米主要分類_Paint(sender As Object, e As PaintEventArgs) Handles Frame_玄米大分類.Paint
        With frmS001
            .Draw_玄米主要項目(dic, e.Graphics, 0)
            .穀粒判別器_日付_Paint(dic, e.Graphics, 200, 16)
            .食味計_日付_Paint(dic, e.Graphics, 470, 16)
            .食味判定値_Paint(dic, True, e.Graphics, 20)
        End With
    End Sub

    Private Sub Frame_醸造大分類_Paint(sender As Object, e As PaintEventArgs) Handles Frame_醸造大分類.Paint
        With frmS001
            .Draw_醸造大分類(dic, e.Graphics)
            .穀粒判別器_日付_Paint(dic, e.Graphics, 200, 16)
            .食味計_日付_Paint(dic, e.Graphics, 470, 16)
            .食味判定値_Paint(dic, True, e.Graphics, 20)
        End With
    End Sub

    ''' <summary>
    ''' This frame draws only the 食味計 date and the judgment values, and leaves out the 穀粒判別器 date
    ''' that the other frames draw at x 200.
    ''' </summary>
    Private Sub Frame_その他_Paint(sender As Object, e As PaintEventArgs) Handles Frame_その他.Paint
        With frmS001
            .食味計_日付_Paint(dic, e.Graphics, 470, 16)
            .食味判定値_Paint(dic, True, e.Graphics, 20)
        End With
    End Sub

    ''' <summary>
    ''' Centers MasName_Sokutei in the control in 20-pixel bold text; the font and format are
    ''' created on every paint and disposed at the end of it.
    ''' </summary>
    Private Sub Image_SonohokaS_Paint(sender As Object, e As PaintEventArgs) Handles Image_SonohokaS.Paint
        Dim fnt As Font
        Dim sf As New StringFormat()
        sf.Alignment = StringAlignment.Center
        sf.LineAlignment = StringAlignment.Center
        fnt = New Font("MS UI Gothic", 20, FontStyle.Bold, GraphicsUnit.Pixel)
        e.Graphics.DrawString(MasName_Sokutei, fnt, Brushes.Black, New Rectangle(0, 0, Image_SonohokaS.Width, Image_SonohokaS.Height), sf)
        fnt.Dispose()
        sf.Dispose()
    End Sub

    ''' <summary>
    ''' Clicks SSRibbon1_7 in code, as if the user had pressed it, then stops the timer so the
    ''' automatic action is not repeated on later ticks.
    ''' </summary>
    Private Sub TimerAutoExit_Tick(sender As Object, e As EventArgs) Handles TimerAutoExit.Tick
        SSRibbon1_7.PerformClick()
        TimerAutoExit.Enabled = False
    End Sub

End Class
