''' <summary>
''' Builds a per-lot summary of the sample data selected in DataKey, shows it in the spread and
''' prints it as a paged list of up to 50 rows per page. On load, fncGetLotData rebuilds the work
''' table TDW_ロット集計 with a protein value adjusted by DWA区分. fncGetLotShukei then groups that table
''' by lot into the spread's four columns. The print button reads the header and footer text,
''' derives intMaxPage, and calls fncInsatuSyori, which shows either the preview form or a print
''' dialog. The pdc1 handlers share the cursors intRowCount, Count1, Count2 and intPageCount:
''' BeginPrint resets them, PrintPage skips to the start page and draws one page, and EndPrint fills
''' the preview's page navigator.
''' </summary>
Public Class frmS004
    ''' <summary>
    ''' Recreated on each run of fncInsatuSyori and set to Nothing afterwards; the print event
    ''' handlers read its navigator items only while the preview dialog is open.
    ''' </summary>
    Dim PreviewForm As New frmS0021

    ''' <summary>
    ''' Recreated at three sizes inside pdc1_PrintPage and disposed after each use, so no font
    ''' outlives a page.
    ''' </summary>
    Dim fontSet As Font
    Dim PenStyle As New Pen(Color.Black)
    ''' <summary>
    ''' Shared by every DrawString call; its alignments are reassigned before each group of text.
    ''' </summary>
    Dim Align As New StringFormat

    Dim strHeader, strFooter As String

    Dim intRowCount As Integer              ' 出力する行
    Dim intMaxPage As Integer               ' 最終ページ
    Dim intMaxGyou As Integer               ' 明細最大行番号
    ''' <summary>
    ''' Also fixes the page layout: pdc1_PrintPage draws exactly 50 ruled 5 mm rows.
    ''' </summary>
    Const intItiranMaxCount As Integer = 50 ' 明細可能行数
    Dim Count1 As Integer                   ' 明細残印字行数
    Dim Count2 As Integer                   ' 明細印字行数


    ' メモリー解放 API

    Private Sub frmS004_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '初期処理
        Me.Icon = New System.Drawing.Icon(GetIcon())                 'アイコンセット
        Me.Text = GetFrmtitle()                                     '画面Titleセット

        ' Clears the sheet so that the rows added by fncGetLotShukei start at index 0, which its
        ' cell indexing relies on.
        FpSpread1_Sheet1.RowCount = 0

        ' When the work table cannot be rebuilt, the summary is not run and the grid stays empty;
        ' the failure message was already shown inside fncGetLotData.
        If Not fncGetLotData() Then            ' ロットNoデータ作成
        Else
            If Not fncGetLotShukei() Then      ' ロットNo表示
                Exit Sub
            End If
        End If

    End Sub

    Private Sub GcShapeButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GcShapeButton1.Click
        Module_USBKey.Check_USBKEY()
        '印刷
        pdc1.PrinterSettings = New System.Drawing.Printing.PrinterSettings
        ' A freshly created PrinterSettings targets the default printer, so an empty name means no
        ' default printer is set.
        If pdc1.PrinterSettings.PrinterName = "" Then
            setMessage(1, "通常使うプリンタが選択されていません。") ' 通常使うプリンタが設定されているかのチェック
            Exit Sub
        End If

        ' 印刷時に行の選択をチェック
        If FpSpread1_Sheet1.ActiveRowIndex < 0 Then
            setMessage(1, "データが選択されていません。")
            Exit Sub
        End If

        ' 印刷情報取得
        Call fncGetHeader()

        ' 初期化
        intMaxGyou = FpSpread1_Sheet1.RowCount                              ' 元表の全行数取得
        ' Ceiling keeps the last partial page, e.g. 120 rows / 50 = 2.4 gives 3 pages, while
        ' exactly 100 rows gives 2.
        intMaxPage = CInt(Math.Ceiling(intMaxGyou / intItiranMaxCount))     ' 最終ページをセット     
        Call fncInsatuSyori()

    End Sub

    Private Sub GcShapeButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GcShapeButton2.Click
        frmS0042.Show(Me)
    End Sub

    Private Sub GcShapeButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GcShapeButton3.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Returns False after showing a message if any query fails; the work table may then hold only
    ''' the keys processed so far.
    ''' </summary>
    Private Function fncGetLotData() As Boolean
        Dim strSQL As String = ""
        Dim RecK As New ADODB.Recordset
        Dim IntCnt As Integer
        Dim DWA区分 As String
        Dim taya As Double

        fncGetLotData = False

        Try
            ' Empties the work table first so it only ever holds rows for the current DataKey set.
            strSQL = "DELETE FROM TDW_ロット集計"

            mCn2.Execute(strSQL, , 1)

            ' Starts at index 1, so element 0 of DataKey is never read; keys whose joined query
            ' returns no row are skipped, and only the first returned row of each key is used.
            For IntCnt = 1 To UBound(DataKey)
                strSQL = ""
                strSQL &= "SELECT ロットNo, 大完全粒重比, タンパク質, 水分, DWA区分 "
                strSQL &= " FROM TDW_Main, TDW_重比測定値, TDW_食味判定 "
                strSQL &= " WHERE TDW_Main.ソフトNo = TDW_重比測定値.ソフトNo "
                strSQL &= " AND TDW_Main.ソフトNo = TDW_食味判定.ソフトNo "
                strSQL &= " AND TDW_Main.サンプルNo = TDW_重比測定値.サンプルNo "
                strSQL &= " AND TDW_Main.サンプルNo = TDW_食味判定.サンプルNo "
                strSQL &= " AND TDW_Main.ソフトNo = " & DataKey(IntCnt).SOFTNO
                strSQL &= " AND TDW_Main.サンプルNo = " & DataKey(IntCnt).SAMPLENO

                RecK.Open(strSQL, mCn2, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)
                If RecK.RecordCount = 0 Then
                    RecK.Close()
                    Continue For
                End If

                ' DWA区分 D keeps protein as is, W divides it by 0.85, and A corrects for moisture
                ' as protein*100/(100-moisture). For example, protein 10.2 with moisture 15 gives
                ' 1020/85 = 12.0. Any other value leaves 0, which is still inserted.
                taya = 0
                DWA区分 = fncNullString(RecK.Fields("DWA区分").Value, "")
                If DWA区分 = "D" Then
                    taya = Proc_Round(CDec(RecK.Fields("タンパク質").Value), 1)
                ElseIf DWA区分 = "W" Then
                    taya = Proc_Round(CDec(RecK.Fields("タンパク質").Value / 0.85), 1)
                ElseIf DWA区分 = "A" Then
                    taya = Proc_Round(CDec((RecK.Fields("タンパク質").Value * 100) / (100 - RecK.Fields("水分").Value)), 1)
                End If

                strSQL = ""
                strSQL &= "INSERT INTO TDW_ロット集計 "
                strSQL &= "(ソフトNo,サンプルNo,ロットNo,完全粒重比,タンパク質) "
                strSQL &= " VALUES "
                strSQL &= " (" & DataKey(IntCnt).SOFTNO
                strSQL &= "," & DataKey(IntCnt).SAMPLENO
                ' Doubling single quotes keeps a lot number containing an apostrophe a valid SQL
                ' literal.
                strSQL &= ",'" & Replace(RecK.Fields("ロットNo").Value & "", "'", "''") & "'"
                ' A missing ratio is written as SQL NULL, so the later AVG ignores it instead of
                ' counting it as zero.
                strSQL &= "," & fncNullString(RecK.Fields("大完全粒重比").Value, "NULL")
                strSQL &= "," & taya
                strSQL &= ")"

                mCn2.Execute(strSQL, , -1)

                RecK.Close()

            Next

        Catch ex As Exception
            setMessage(1, "ロットNoワークテーブル作成中にエラーが発生しました。")
            Return False

        End Try

        Return True

    End Function

    ''' <summary>
    ''' Shows a message and returns False on an empty result or an error. Otherwise it adds one
    ''' spread row per lot, with columns for lot, sample count, protein average and ratio average.
    ''' </summary>
    Private Function fncGetLotShukei() As Boolean

        Dim strSQL As String = ""
        Dim RecK As New ADODB.Recordset
        Dim intCnt As Integer

        fncGetLotShukei = False

        Try
            strSQL = ""
            strSQL &= "SELECT ロットNo,AVG(完全粒重比) AS 完全粒平均 "
            strSQL &= ",AVG(タンパク質) AS タンパク質平均 ,COUNT(ロットNo) AS COUNT1 "
            strSQL &= " FROM TDW_ロット集計 "
            strSQL &= " WHERE ロットNo IS NOT NULL "
            strSQL &= " GROUP BY ロットNo "

            RecK.Open(strSQL, mCn2, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)
            ' The static cursor makes RecordCount reliable here and in the loop below.
            If RecK.RecordCount = 0 Then

                setMessage(1, "ロットNoの集計データが0件です。")
                fncGetLotShukei = False
                RecK.Close()
                Exit Function
            End If

            With FpSpread1_Sheet1
                For intCnt = 0 To RecK.RecordCount - 1
                    ' Rows are appended at the end, and because the sheet was cleared on load, the
                    ' new row index equals intCnt.
                    .AddRows(.RowCount, 1)
                    .Cells(intCnt, 0).Text = fncNullString(RecK.Fields("ロットNo").Value, "")
                    .Cells(intCnt, 1).Text = fncNullString(RecK.Fields("COUNT1").Value, "")
                    ' Rounds to one decimal away from zero, e.g. 12.25 becomes 12.3; a null
                    ' average falls back to the "0.0" default given to fncNullDataD.
                    .Cells(intCnt, 2).Text = Math.Round(fncNullDataD(RecK.Fields("タンパク質平均").Value, "0.0"), 1, MidpointRounding.AwayFromZero)
                    .Cells(intCnt, 3).Text = Math.Round(fncNullDataD(RecK.Fields("完全粒平均").Value, "0.0"), 1, MidpointRounding.AwayFromZero)

                    RecK.MoveNext()
                Next
            End With

            RecK.Close()

        Catch ex As Exception
            ' Closes only a still-open recordset, so the handler itself does not throw on an
            ' already closed one.
            If RecK.State <> ADODB.ObjectStateEnum.adStateClosed Then RecK.Close()
            setMessage(1, "ロットNo集計中にエラーが発生しました。")
            Return False

        End Try

        Return True

    End Function

    ' ヘッダー情報
    Private Sub fncGetHeader()
        ' Reads the header and footer text through mCn1, not the work-table connection mCn2; only
        ' the first row of 初期値 is used.
        Dim rdcTmp As New ADODB.Recordset   ' レコードセットを生成
        Dim sStrSelect As String = ""     ' SELECT文字列


        ' コラム情報取得情報
        sStrSelect = "SELECT "
        sStrSelect &= " ロット一覧ヘッダー ,ロット一覧フッター "
        sStrSelect &= " FROM 初期値 "

        rdcTmp.Open(sStrSelect, mCn1, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)       ' レコードセットオープン

        ' ヘッダー格納
        strHeader = fncNullString(rdcTmp.Fields("ロット一覧ヘッダー").Value, "")
        ' フッター格納
        strFooter = fncNullString(rdcTmp.Fields("ロット一覧フッター").Value, "")

        rdcTmp.Close()

    End Sub

    ''' <summary>
    ''' Does nothing further if fnc_PrinterChk fails; otherwise the printing itself happens in the
    ''' pdc1 event handlers raised by the preview or by Print.
    ''' </summary>
    Private Sub fncInsatuSyori()

        PreviewForm = New frmS0021
        If Not fnc_PrinterChk() Then
            Exit Sub
        End If

        'プリンター設定の初期化
        Dim ptrDevMode, ptrDevNames As IntPtr

        ptrDevMode = IntPtr.Zero  '初期化
        ptrDevNames = IntPtr.Zero
        Try
            ' GetHdevmode and GetHdevnames allocate global memory copies that the caller must
            ' free; the Set calls copy from them, so Finally releases both handles even if a copy
            ' throws.
            ptrDevMode = pdc1.PrinterSettings.GetHdevmode()  ' プリンター設定取得
            ptrDevNames = pdc1.PrinterSettings.GetHdevnames()
            'DefaultPageSettingsの設定を転送する
            pdc1.DefaultPageSettings.SetHdevmode(ptrDevMode)
            pdc1.DefaultPageSettings.PrinterSettings.SetHdevnames(ptrDevNames)
            pdc1.PrinterSettings.SetHdevmode(ptrDevMode)
            pdc1.PrinterSettings.SetHdevnames(ptrDevNames)
        Finally
            '確保したメモリ領域を解放する
            If ptrDevMode <> IntPtr.Zero Then
                GlobalFree(ptrDevMode)
            End If
            If ptrDevNames <> IntPtr.Zero Then
                GlobalFree(ptrDevNames)
            End If
        End Try

        ' Check1 selects on-screen preview; unchecked goes straight to the print dialog.
        If Check1.Checked Then
            '印刷プレビュー表示
            PreviewForm.ptg1.PrinterSettings.PrinterName = Drawing.Printing.PaperKind.A4Rotated.ToString
            pdc1.DefaultPageSettings.Landscape = False      ' 縦印刷
            PreviewForm.ppc1.AutoZoom = True
            PreviewForm.ptg1.Document = pdc1
            PreviewForm.ppc1.Document = pdc1
            ' While this modal dialog is open, the preview control renders the document, raising
            ' BeginPrint, PrintPage and EndPrint; the form is disposed and the document links
            ' cleared afterwards.
            PreviewForm.ShowDialog(Me)
            PreviewForm.Dispose()
            PreviewForm.ptg1.Document = Nothing
            PreviewForm.ppc1.Document = Nothing
            PreviewForm = Nothing

        Else
            '印刷範囲の設定
            pdc1.PrinterSettings = New System.Drawing.Printing.PrinterSettings
            pdc1.DefaultPageSettings.Landscape = False      ' 縦印刷
            PreviewForm.ptg1.Document = pdc1
            PreviewForm.ptg1.AllowSelection = False
            PreviewForm.ptg1.AllowCurrentPage = False
            ' Only all pages or a page range can be chosen, so PrintPage sees AllPages or
            ' SomePages here; the range is offered as 1 to intMaxPage.
            PreviewForm.ptg1.AllowSomePages = True
            PreviewForm.ptg1.PrinterSettings.Copies = 1
            PreviewForm.ptg1.ShowHelp = True
            PreviewForm.ptg1.PrinterSettings.MinimumPage = 1
            PreviewForm.ptg1.PrinterSettings.MaximumPage = intMaxPage
            PreviewForm.ptg1.PrinterSettings.FromPage = 1
            PreviewForm.ptg1.PrinterSettings.ToPage = intMaxPage
            If PreviewForm.ptg1.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                ' Print raises the same BeginPrint, PrintPage and EndPrint sequence that the
                ' preview uses.
                PreviewForm.ptg1.Document.Print()
            End If
            PreviewForm.ptg1.Document = Nothing
            PreviewForm = Nothing
        End If
        System.GC.Collect()
    End Sub

    Private Sub pdc1_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles pdc1.BeginPrint
        ' Resets the shared cursors before every rendering pass, so a preview and a later print
        ' both start from spread row 0 with all rows still counted as remaining.
        intRowCount = 0                     ' [初期化]出力対象行
        Count1 = intMaxGyou

        intPageCount = 1                    '初期化　ページカウント

    End Sub

    '----------------------------------------------------------------------------------------------------------
    ' 処理概要  ：総Pages取得
    ' 備考      ：
    '----------------------------------------------------------------------------------------------------------
    Private Sub pdc1_EndPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles pdc1.EndPrint
        ' Page情報取得
        If Check1.Checked Then
            ' In AllPages mode intPageCount ends equal to the last page drawn, e.g. 120 rows give
            ' "/ 3"; next and last are enabled only when there are at least two pages.
            PreviewForm.BindingNavigatorCountItem.Text = "/ " & intPageCount
            PreviewForm.BindingNavigatorPositionItem.Text = 1
            If intPageCount >= 2 Then
                PreviewForm.BindingNavigatorMoveNextItem.Enabled = True
                PreviewForm.BindingNavigatorMoveLastItem.Enabled = True
            End If
        End If

    End Sub

    Private Sub pdc1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles pdc1.PrintPage
        Dim i, myPages As Integer

        ' Skips pages before the start page by advancing the cursors 50 rows per page without
        ' drawing. With FromPage 3, the cursors reach page 3, row 100 and 100 fewer remaining
        ' rows. Because intPageCount persists between calls, the skip only happens on the first
        ' call.
        myPages = e.PageSettings.PrinterSettings.PrintRange
        Select Case myPages
            Case System.Drawing.Printing.PrintRange.AllPages
                ' すべてのページを指定する場合
            Case System.Drawing.Printing.PrintRange.Selection
                ' 選択した部分を指定する場合
                For i = intPageCount To intMaxPage
                    If intPageCount < PreviewForm.BindingNavigatorPositionItem.Text Then
                        intPageCount += 1
                        Count1 = Count1 - intItiranMaxCount
                        intRowCount += intItiranMaxCount
                    Else
                        Exit For
                    End If
                Next
            Case System.Drawing.Printing.PrintRange.SomePages
                ' ページの指定をする場合
                ' e.PageSettings.PrinterSettings.FromPageでスタートページの取得ができます。
                ' e.PageSettings.PrinterSettings.ToPageでエンドページの取得ができます。
                For i = intPageCount To intMaxPage
                    If intPageCount < e.PageSettings.PrinterSettings.FromPage Then
                        intPageCount += 1
                        Count1 = Count1 - intItiranMaxCount
                        intRowCount += intItiranMaxCount
                    Else
                        Exit For
                    End If
                Next
        End Select

        ' 印刷項目
        Dim g As Graphics = e.Graphics

        ' Rows for this page are the smaller of 50 and the rows remaining, e.g. 20 on page 3 of
        ' 120 rows.
        If Count1 > intItiranMaxCount Then
            Count2 = intItiranMaxCount
        Else
            Count2 = Count1
        End If

        'A4用紙:縦方向の場合,X軸:210㎜　Y軸:297㎜
        'A4用紙で出力 (半角不可) 
        PenStyle.Width = 0.1

        '座標系をミリで設定します。
        g.PageUnit = GraphicsUnit.Millimeter

        ' All coordinates below are in millimetres and land 5 mm further left and up than written.
        g.TranslateTransform(-5, -5)

        ' 外枠の描画
        g.DrawRectangle(PenStyle, 15, 18, 180, 257)

        ' 明細欄
        For i = 0 To 49
            '枠線描画
            g.DrawLine(PenStyle, 15, 25 + 5 * i, 195, 25 + 5 * i)
        Next

        g.DrawLine(PenStyle, 15.0F, 24.5F, 195.0F, 24.5F)

        ' Splits the 180 mm frame into four 45 mm columns that match spread columns 0 to 3.
        g.DrawLine(PenStyle, 60, 18, 60, 275)
        g.DrawLine(PenStyle, 105, 18, 105, 275)
        g.DrawLine(PenStyle, 150, 18, 150, 275)

        ' 20ポイントのＭＳ ゴシックフォントを作成します。
        fontSet = New Font("ＭＳ ゴシック", 20, FontStyle.Bold, GraphicsUnit.Point)
        '左寄せ、下寄せ 
        Align.Alignment = StringAlignment.Near
        ' Near and far alignment anchor the header's bottom-left at the point, so it sits above
        ' the frame's top edge.
        Align.LineAlignment = StringAlignment.Far

        '印刷
        g.DrawString(strHeader, fontSet, Brushes.Black, 13, 18, Align)

        ' 12ポイントのＭＳ ゴシックフォントを作成します。
        fontSet.Dispose()
        fontSet = New Font("ＭＳ ゴシック", 12, FontStyle.Bold, GraphicsUnit.Point)
        '右寄せ、上寄せ 
        Align.Alignment = StringAlignment.Far
        Align.LineAlignment = StringAlignment.Near

        '印刷
        g.DrawString(strFooter, fontSet, Brushes.Black, 195, 276, Align)

        '印刷
        Align.Alignment = StringAlignment.Far
        Align.LineAlignment = StringAlignment.Far
        ' Right- and bottom-aligned at the frame's top-right corner, opposite the header.
        g.DrawString(intPageCount & "/" & intMaxPage & "ページ", fontSet, Brushes.Black, 195, 18, Align)


        ' 14ポイントのＭＳ ゴシックフォントを作成します。
        fontSet.Dispose()
        fontSet = New Font("ＭＳ ゴシック", 14, FontStyle.Bold, GraphicsUnit.Point)
        '中央寄せ
        Align.Alignment = StringAlignment.Center
        Align.LineAlignment = StringAlignment.Center

        '印刷
        g.DrawString("ロットNo", fontSet, Brushes.Black, New Rectangle(15, 18, 45, 7), Align)
        g.DrawString("サンプル数", fontSet, Brushes.Black, New Rectangle(60, 18, 45, 7), Align)
        g.DrawString("タンパク質Ave", fontSet, Brushes.Black, New Rectangle(105, 18, 45, 7), Align)
        g.DrawString("完全粒Ave", fontSet, Brushes.Black, New Rectangle(150, 18, 45, 7), Align)

        ' Each row is centred in its 5 mm cell and read from spread row intRowCount. Each drawn
        ' row also lowers Count1, which decides whether another page follows.
        For i = 0 To Count2 - 1

            g.DrawString(FpSpread1_Sheet1.Cells(intRowCount, 0).Text, fontSet, Brushes.Black, New RectangleF(15, 25.5 + 5 * i, 45, 5), Align)
            g.DrawString(FpSpread1_Sheet1.Cells(intRowCount, 1).Text, fontSet, Brushes.Black, New RectangleF(60, 25.5 + 5 * i, 45, 5), Align)
            g.DrawString(FpSpread1_Sheet1.Cells(intRowCount, 2).Text, fontSet, Brushes.Black, New RectangleF(105, 25.5 + 5 * i, 45, 5), Align)
            g.DrawString(FpSpread1_Sheet1.Cells(intRowCount, 3).Text, fontSet, Brushes.Black, New RectangleF(150, 25.5 + 5 * i, 45, 5), Align)

            intRowCount += 1
            Count1 -= 1

        Next

        fontSet.Dispose()
        g = Nothing

        myPages = e.PageSettings.PrinterSettings.PrintRange

        ' AllPages continues while rows remain. SomePages advances the page and continues only
        ' while the new page is within FromPage to ToPage, e.g. From 2, To 3 stops after page 3.
        ' Selection never sets HasMorePages, so it prints one page.
        Select Case myPages
            Case System.Drawing.Printing.PrintRange.AllPages
                ' すべてのページを指定する場合
                If Count1 > 0 Then
                    e.HasMorePages = True
                    intPageCount += 1
                End If

            Case System.Drawing.Printing.PrintRange.Selection
                ' 選択した部分を指定する場合

            Case System.Drawing.Printing.PrintRange.SomePages
                ' ページの指定をする場合
                intPageCount += 1
                If e.PageSettings.PrinterSettings.FromPage <= intPageCount And intPageCount <= e.PageSettings.PrinterSettings.ToPage Then
                    ' 指定した範囲のページに含まれる場合
                    e.HasMorePages = True   '次のページがある
                Else
                    If intPageCount > e.PageSettings.PrinterSettings.ToPage Then
                        ' 指定範囲を越えたらループから抜ける
                        Exit Sub
                    End If
                End If
        End Select

    End Sub

    Private Sub FpSpread1_CellClick(ByVal sender As System.Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) Handles FpSpread1.CellClick

    End Sub

End Class
