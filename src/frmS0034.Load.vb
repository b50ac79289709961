' Sets up a report-options form and prints its pages. On load, cmdsw1 and mUsbMode decide which
' Option2 report choices are shown and which one starts checked. The click handlers keep each
' option group to a single checked button, and for the Option1 choice they enable the matching
' frame and move the Option2 selection off buttons that become disabled. Mode1 prints one record
' per page, and Mode2 prints intGyousuu rows per page out of the Count1 rows remaining. Both page
' handlers advance the shared cursor SqlLoop through NextRecord, count pages against lngKeycnt in
' intPageCount and intNoPrintCount, and set HasMorePages to request the next page.
Imports ADODB
Imports GrapeCity.Win.Buttons
Imports GrapeCity.Win.Editors

Partial Public Class frmS0034
    Inherits System.Windows.Forms.Form

    '2017/03/10 印刷の際の表示が１件ごとの表示の時は印刷中画面を表示する（帳票は一括）----------------------------
    '----------------------------------------------------------------------------------------------------------------------------
    '2017/10/30 msgBox変更 ---------------------------------------------------------------------------------------------START
    '--------------------------------------------------------------------------------------------------------------------END

    Private Sub frmS0034_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'タイトルバーにアイコンを表示
        Icon = New System.Drawing.Icon(GetIcon())

        'タイトルの設定
        Text = GetFrmtitle()

        ' cmdsw1 chooses the option layout. For 0 and 1, KANTEI_UNIT mode shows and preselects
        ' Option2_0. Otherwise Option2_0 is hidden, so a different visible button must start
        ' checked.
        Select Case cmdsw1
            Case 0  '精米
                Option4_0.Text = "完全粒"

                ' Outside KANTEI_UNIT mode, both Option2_0 and Option2_1 are hidden for 精米, which
                ' leaves Option2_2 as the default.
                If mUsbMode = USB_MODE.KANTEI_UNIT Then
                    Option2_0.Text = "米鑑定"
                    Option2_0.Visible = True
                    Option2_1.Visible = False
                    Option2_0.Checked = True
                Else
                    Option2_0.Text = "米鑑定"
                    Option2_0.Visible = False
                    Option2_1.Visible = False
                    Option2_2.Checked = True
                End If

            Case 1  '玄米
                Option4_0.Text = "整粒"

                ' For 玄米, Option2_1 stays visible in both modes, while Option2_0 appears only in
                ' KANTEI_UNIT mode.
                If mUsbMode = USB_MODE.KANTEI_UNIT Then
                    Option2_0.Text = "米鑑定"
                    Option2_1.Text = "主要項目"
                    Option2_0.Visible = True
                    Option2_1.Visible = True
                    Option2_0.Checked = True
                Else
                    Option2_0.Text = "米鑑定"
                    Option2_1.Text = "主要項目"
                    Option2_0.Visible = False
                    Option2_1.Visible = True
                    Option2_1.Checked = True
                End If

            ' This case ignores mUsbMode: Option2_0 is always hidden, and the relabelled Option2_1
            ' is preselected.
            Case 2   '醸造用玄米
                Option4_0.Text = "整粒"
                Option2_1.Text = "大分類"
                Option2_0.Visible = False
                Option2_1.Visible = True
                Option2_1.Checked = True

            ' Hiding the three frames removes every option choice. Mode2 prints the 一覧_その他測定 list
            ' for this case whatever Option2 holds.
            Case 3
                SSFrame2.Visible = False
                SSFrame3.Visible = False
                SSFrame4.Visible = False
        End Select

    End Sub

Public Sub InitCheckState()
End Sub

    ''' <summary>
    ''' This handler is wired to Option1_0 and Option1_1 and branches on the control's Name, so
    ''' renaming a control in the designer makes its branch stop running.
    ''' </summary>
    Private Sub Option1_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                Handles Option1_0.Click, Option1_1.Click

        Select Case DirectCast(sender, GcRadioButton).Name
            Case "Option1_0"
                Option2_0.Enabled = True
                Option2_1.Enabled = True
                Option2_2.Enabled = True
                Option2_3.Enabled = True
                SSFrame3.Enabled = False
                SSFrame4.Enabled = True
            ' Option2_2 and Option2_3 are disabled here, but a disabled button can still be
            ' checked. The code below therefore moves the check to a button that fits cmdsw1.
            Case "Option1_1"
                Option2_0.Enabled = True
                Option2_1.Enabled = True
                Option2_2.Enabled = False
                Option2_3.Enabled = False
                SSFrame3.Enabled = True
                SSFrame4.Enabled = False
                ' In KANTEI_UNIT mode, a check on Option2_2 or Option2_3 moves to Option2_0 for
                ' cmdsw1 0 and 1. For 2 it moves to Option2_1, since Option2_0 is hidden for 2 at
                ' load. Case 3 leaves the check where it is.
                If mUsbMode = USB_MODE.KANTEI_UNIT Then
                    If Option2_2.Checked Or Option2_3.Checked Then
                        Select Case cmdsw1
                            Case 0
                                Option2_0.Checked = True
                            Case 1
                                Option2_0.Checked = True
                            Case 2
                                Option2_1.Checked = True
                            Case 3
                        End Select
                    End If
                Else
                    ' Outside KANTEI_UNIT mode, the fallback depends on cmdsw1: case 0 falls back
                    ' to Option2_2, and cases 1 and 2 fall back to Option2_1.
                    Select Case cmdsw1
                        Case 0
                            If Option2_0.Checked Or Option2_1.Checked Then
                                Option2_2.Checked = True
                            End If
                        Case 1
                            If Option2_0.Checked Or Option2_2.Checked Or Option2_3.Checked Then
                                Option2_1.Checked = True
                            End If
                        Case 2
                            If Option2_0.Checked Or Option2_2.Checked Or Option2_3.Checked Then
                                Option2_1.Checked = True
                            End If
                        Case 3
                    End Select
                End If

            Case "Option1_2"
                Option2_0.Enabled = False
                Option2_1.Enabled = True
                Option2_2.Enabled = True
                Option2_3.Enabled = True
                SSFrame3.Enabled = False
                SSFrame4.Enabled = False
        End Select
    End Sub

    ''' <summary>
    ''' Clearing the other three buttons by hand means exactly one Option2 button is checked after
    ''' any click. Mode2 relies on this when its If/ElseIf chain picks the list to print.
    ''' </summary>
    Private Sub Option2_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                Handles Option2_0.Click, Option2_1.Click, Option2_2.Click, Option2_3.Click

        Select Case DirectCast(sender, GcRadioButton).Name
            Case "Option2_0"
                Option2_0.Checked = True
                Option2_1.Checked = False
                Option2_2.Checked = False
                Option2_3.Checked = False
            Case "Option2_1"
                Option2_0.Checked = False
                Option2_1.Checked = True
                Option2_2.Checked = False
                Option2_3.Checked = False
            Case "Option2_2"
                Option2_0.Checked = False
                Option2_1.Checked = False
                Option2_2.Checked = True
                Option2_3.Checked = False
            Case "Option2_3"
                Option2_0.Checked = False
                Option2_1.Checked = False
                Option2_2.Checked = False
                Option2_3.Checked = True
        End Select
    End Sub

    ''' <summary>
    ''' Same manual exclusivity for the three Option3 buttons; Mode2 reads the text of the one that
    ''' is checked.
    ''' </summary>
    Private Sub Option3_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles Option3_0.Click, Option3_1.Click, Option3_2.Click

        Select Case DirectCast(sender, GcRadioButton).Name
            Case "Option3_0"
                Option3_0.Checked = True
                Option3_1.Checked = False
                Option3_2.Checked = False
            Case "Option3_1"
                Option3_0.Checked = False
                Option3_1.Checked = True
                Option3_2.Checked = False
            Case "Option3_2"
                Option3_0.Checked = False
                Option3_1.Checked = False
                Option3_2.Checked = True
        End Select
    End Sub

    ''' <summary>
    ''' Prints one record per page. It first passes by records that precede the requested range,
    ''' then skips records that fail the printable check. It draws the current record, then looks
    ''' ahead for the next printable record to decide HasMorePages.
    ''' </summary>
    Public Sub Mode1(ByRef e As System.Drawing.Printing.PrintPageEventArgs)

        Dim Loop1 As Integer
        Dim Syashin As String
        Dim Syashin_Sub As String

        Syashin = ""
        Syashin_Sub = ""
        '検索結果すべてをプリントアウトする場合 （"すべて"または"ページ範囲"を押された場合）2017.06.12
        Select Case e.PageSettings.PrinterSettings.PrintRange
            ' AllPages does no pre-skipping. Selection skips up to the preview navigator's current
            ' position, and SomePages skips up to FromPage.
            Case Drawing.Printing.PrintRange.AllPages
                'すべて ------------------------------------------------------------------START
            Case Drawing.Printing.PrintRange.Selection
                ' The For bounds are evaluated once, so incrementing SqlLoop inside the loop does
                ' not shorten it. A record that fails the printable check raises intNoPrintCount
                ' instead of intPageCount, so it uses no page number.
                For Loop1 = SqlLoop To lngKeycnt
                    If intPageCount < PreviewForm.BindingNavigatorPositionItem.Text Then
                        If Len(Dir(Syashin_Sub, FileAttribute.Normal)) > 0 Or GraphGazo = 0 Then
                            intPageCount += 1
                        Else
                            '2017/10/30 msgBox変更 ---------------------------------------------------------------------------------------------START
                            intNoPrintCount = intNoPrintCount + 1
                            '--------------------------------------------------------------------------------------------------------------------END
                        End If

                        'SQL文実行
                        SqlLoop += 1
                        Call NextRecord(False)
                    Else
                        Exit For
                    End If
                Next
            Case Drawing.Printing.PrintRange.SomePages
                'ページ指定　メモ：datadyname.asc ファイルの抽出に使用
                For Loop1 = SqlLoop To lngKeycnt
                    ' For example, with FromPage 3, intPageCount 0 on entry and every record
                    ' printable, the loop advances three records and stops when intPageCount
                    ' reaches 3.
                    If intPageCount < e.PageSettings.PrinterSettings.FromPage Then
                        If Len(Dir(Syashin_Sub, FileAttribute.Normal)) > 0 Or GraphGazo = 0 Then
                            intPageCount += 1
                        Else
                            intNoPrintCount = intNoPrintCount + 1
                        End If

                        'SQL文実行
                        SqlLoop += 1
                        Call NextRecord(False)
                    Else
                        Exit For
                    End If
                Next

        End Select
        '--------------------------------------------------------------------------------------------------------------------------------------'

        'ヘッダーを描画２
        Dim g As Graphics = e.Graphics

        ' From here on, drawing through e.Graphics uses millimetres, shifted up by 5 mm.
        g.PageUnit = System.Drawing.GraphicsUnit.Millimeter
        g.TranslateTransform(0, -5)

        g.Clear(System.Drawing.Color.White)

        '2017/10/30 msgBox変更 ---------------------------------------------------------------------------------------------START
        '保存データすべてを出力した場合、データが無い番号は表示しない（呼び出しようのファイルが無いため）
        For Loop1 = SqlLoop To lngKeycnt
            ' This loop stops at the first record that passes the printable check. Each record
            ' that fails is skipped and counted in intNoPrintCount.
            If Len(Dir(Syashin_Sub, FileAttribute.Normal)) > 0 Or GraphGazo = 0 Then
                Exit For
            End If
            ' On the last key there is no next record, so the cursor stays where it is.
            If Loop1 <> lngKeycnt Then
                'SQL文実行
                SqlLoop += 1
                Call NextRecord(False)
            End If
            '保存データを最後まで行っても無反応だったら終了
            intNoPrintCount = intNoPrintCount + 1
            ' When every key has been counted as unprintable, the page is cancelled and the
            ' preview form is closed, disposed and released. For example, with lngKeycnt 4 this
            ' happens on the fourth failure.
            If intNoPrintCount = lngKeycnt Then
                e.Cancel = True
                PreviewForm.Close()
                PreviewForm.Dispose()
                PreviewForm = Nothing
                Exit Sub
            End If
        Next
        '--------------------------------------------------------------------------------------------------------------------END

        If flgGraph = True Then
            ' The Boolean passed to InsatuGraph follows Option4_0. That button is labelled 完全粒 for
            ' cmdsw1 0 and 整粒 for 1 and 2.
            If Option4_0.Checked = True Then '完全粒レポート
                frmTanpyouPring.InsatuGraph(e, RS2A, RS2B, RS2C, True)
            Else
                frmTanpyouPring.InsatuGraph(e, RS2A, RS2B, RS2C, False)
            End If
        End If

        Call Migiue(e)

        ' Once printed and skipped records together reach lngKeycnt, the method returns with
        ' HasMorePages left unset, which ends the print job. Otherwise it moves to the next record
        ' before the lookahead.
        If intPageCount + intNoPrintCount < lngKeycnt Then
            'SQL文実行
            SqlLoop += 1
            Call NextRecord(False)
        Else
            Exit Sub
        End If

        g = Nothing

        '２ページ目以降は、左上へ
        Select Case e.PageSettings.PrinterSettings.PrintRange
            ' AllPages sets HasMorePages, and counts the page, only when a printable record is
            ' found. If the loop runs out of keys first, printing ends after this page.
            Case Drawing.Printing.PrintRange.AllPages
                'すべて -----------------------------------------------------------------START
                For Loop1 = SqlLoop To lngKeycnt
                    '-----------------------------------------------------------------START
                    '保存データすべてを出力する場合
                    If Len(Dir(Syashin_Sub, FileAttribute.Normal)) > 0 Or GraphGazo = 0 Then
                        e.HasMorePages = True
                        intPageCount += 1
                        Exit For
                    Else
                        intNoPrintCount = intNoPrintCount + 1
                    End If
                    '保存データに抽出されていないコードも出力する場合
                    If Loop1 < lngKeycnt Then
                        'SQL文実行
                        SqlLoop += 1
                        Call NextRecord(False)
                    Else
                        Exit For
                    End If
                    '-----------------------------------------------------------------END
                Next
            Case Drawing.Printing.PrintRange.SomePages
                'ページ指定 ------------------------------------------------------------START

                '2017/10/30 msgBox変更 ---------------------------------------------------------------------------------------------START
                For Loop1 = SqlLoop To lngKeycnt
                    '-----------------------------------------------------------------START
                    '保存データすべてを出力する場合
                    If Len(Dir(Syashin_Sub, FileAttribute.Normal)) > 0 Or GraphGazo = 0 Then
                        intPageCount += 1
                        ' A further page is requested only if its new number lies within FromPage
                        ' to ToPage. For example, with ToPage 3, when intPageCount becomes 4
                        ' HasMorePages stays false and printing stops.
                        If e.PageSettings.PrinterSettings.FromPage <= intPageCount And intPageCount <= e.PageSettings.PrinterSettings.ToPage Then
                            e.HasMorePages = True
                        End If
                        Exit For
                    Else
                        intNoPrintCount = intNoPrintCount + 1
                    End If
                    '保存データに抽出されていないコードも出力する場合
                    If Loop1 < lngKeycnt Then
                        'SQL文実行
                        SqlLoop += 1
                        Call NextRecord(False)
                    Else
                        Exit For
                    End If
                    '-----------------------------------------------------------------END
                Next
                '--------------------------------------------------------------------------------------------------------------------END
        End Select
    End Sub

    ''' <summary>
    ''' Prints one list page of intGyousuu rows. Count1 holds the rows still to print, and Count2
    ''' mirrors it after each change. When skipping pages, SqlLoop moves a whole page of rows at
    ''' once and NextRecord is called with True.
    ''' </summary>
    Private Sub Mode2(ByRef e As System.Drawing.Printing.PrintPageEventArgs)

        Dim Loop1 As Long

        '最後にrecordcountだけだと３件目が2重印刷
        '------------------------------------------------
        '検索結果すべてをプリントアウトする場合 （"すべて"または"ページ範囲"を押された場合）2017.06.12
        Select Case e.PageSettings.PrinterSettings.PrintRange
            Case Drawing.Printing.PrintRange.AllPages
                ' "すべて"
                '----------------------------------------------------------------'

            Case Drawing.Printing.PrintRange.Selection
                ' Each skipped page advances SqlLoop by intGyousuu and subtracts intGyousuu from
                ' Count1. For example, with intGyousuu 10 and Count1 25, skipping two pages leaves
                ' Count1 at 5.
                For Loop1 = SqlLoop To lngKeycnt
                    If intPageCount < PreviewForm.BindingNavigatorPositionItem.Text Then
                        'レコード位置移動　メモ：行数の移動
                        SqlLoop = SqlLoop + intGyousuu
                        intPageCount += 1
                        Count1 = Count1 - intGyousuu
                        Count2 = Count1
                        Call NextRecord(True)
                    Else
                        Exit For
                    End If
                Next

                'ページ指定 メモ：datadyname.asc ファイルの抽出に使用
            Case Drawing.Printing.PrintRange.SomePages
                For Loop1 = SqlLoop To lngKeycnt
                    If intPageCount < e.PageSettings.PrinterSettings.FromPage Then
                        'レコード位置移動　メモ：行数の移動
                        SqlLoop = SqlLoop + intGyousuu
                        intPageCount += 1
                        Count1 = Count1 - intGyousuu
                        Count2 = Count1
                        Call NextRecord(True)
                    Else
                        Exit For
                    End If
                Next
        End Select
        '-----------------------------------------------------------------'

        If Count1 <= 0 Then
            ' If skipping used up every row, the page shows a message instead of a list and
            ' HasMorePages stays false.
            Me.Cursor = Cursors.Default
            Call setMessage(1, "レコードがありません。")

        Else

            'ヘッダーを描画
            Dim g As Graphics = e.Graphics
            Dim fntPrint As New Font("ＭＳ ゴシック", 18, FontStyle.Bold, GraphicsUnit.Point)

            Dim fmtPrint As New StringFormat    ' 書式設定を行う
            Dim tstrString As String = ""

            g.PageUnit = System.Drawing.GraphicsUnit.Millimeter ' 単位を "mm" に変更
            ' Only cmdsw1 0 and 1 shift the drawing origin, by 2 mm and 7 mm to the right. Both
            ' cases move it 10 mm up, and other values keep the origin.
            If cmdsw1 = 0 Then
                g.TranslateTransform(2, -10)
            ElseIf cmdsw1 = 1 Then
                g.TranslateTransform(7, -10)
            End If

            Dim myPen As Pen = New Pen(Drawing.Color.Black)    ' 枠線の色
            myPen.Width = 0.1                                  '枠線の幅
            'LETF TOP に設定
            fmtPrint.Alignment = StringAlignment.Near
            fmtPrint.LineAlignment = StringAlignment.Near

            '大見出し
            fntPrint.Dispose()
            ' The 18-point font created above is disposed unused before the 20-point title font
            ' replaces it.
            fntPrint = New Font("ＭＳ ゴシック", 20, FontStyle.Bold, GraphicsUnit.Point)   'フォント指定

            If Option3_0.Checked = True Then
                tstrString = Option3_0.Text
            ElseIf Option3_1.Checked = True Then
                tstrString = Option3_1.Text
            ElseIf Option3_2.Checked = True Then
                tstrString = Option3_2.Text
            End If

            ' The title is drawn at 10 mm, 16 mm in 20-point bold, and the 10-point subtitle sits
            ' below it at 5 mm, 25.8 mm.
            g.DrawString(strTyouhyou1, fntPrint, System.Drawing.Brushes.Black, 10, 16, fmtPrint)

            '書式設定
            fntPrint.Dispose()
            fntPrint = New Font("ＭＳ ゴシック", 10, FontStyle.Bold, GraphicsUnit.Point)    'フォント指定

            g.DrawString("測定結果一覧表", fntPrint, System.Drawing.Brushes.Black, 5, 25.8, fmtPrint)
            fntPrint.Dispose()
            myPen.Dispose()

            ' The list routine is chosen by cmdsw1 and the checked Option2 button. A combination
            ' with no matching branch, such as cmdsw1 0 with Option2_1, prints only the header.
            Select Case cmdsw1
                Case 0  '精米
                    If Option2_0.Checked = True Then
                        一覧_精米米鑑定(e)
                    ElseIf Option2_2.Checked = True Then
                        一覧_精米中分類(e)
                    End If
                Case 1  '玄米
                    If Option2_0.Checked = True Then
                        一覧_玄米米鑑定(e)
                    ElseIf Option2_1.Checked = True Then
                        一覧_玄米主要分類(e)
                    End If
                Case 2  '醸造用玄米      2017/02/24（ロジック確認次第）
                    If Option2_1.Checked = True Then
                        一覧_醸造用玄米中分類(e)
                    End If
                Case 3  'その他測定項目
                    一覧_その他測定(e)
            End Select

            '------------------------------------------------
            '検索結果すべてをプリントアウトする場合 （"すべて"または"ページ指定"を押された場合）　2017.06.20
            Select Case e.PageSettings.PrinterSettings.PrintRange
                ' For AllPages, each page subtracts intGyousuu from Count1. For example, with
                ' Count1 25 and intGyousuu 10 it becomes 15, then 5, then -5, so three pages print
                ' and the third does not request another.
                Case Drawing.Printing.PrintRange.AllPages
                    ' "すべて"
                    'データがなくなるまでページを印刷する
                    Count1 = Count1 - intGyousuu
                    Count2 = Count1
                    If Count1 > 0 Then
                        e.HasMorePages = True
                        intPageCount += 1
                    End If

                    'ページ指定
                Case Drawing.Printing.PrintRange.SomePages
                    ' For SomePages, the page number always advances, but rows are used up and
                    ' another page requested only while intPageCount stays within FromPage to
                    ' ToPage. Past ToPage the method returns with HasMorePages still false.
                    intPageCount += 1
                    If e.PageSettings.PrinterSettings.FromPage <= intPageCount And intPageCount <= e.PageSettings.PrinterSettings.ToPage Then
                        Count1 = Count1 - intGyousuu
                        Count2 = Count1
                        If Count1 > 0 Then e.HasMorePages = True
                    Else
                        If intPageCount > e.PageSettings.PrinterSettings.ToPage Then
                            Exit Sub
                        End If
                    End If

            End Select

            '-----------------------------------------------------------------'

            g = Nothing
        End If
    End Sub

End Class
