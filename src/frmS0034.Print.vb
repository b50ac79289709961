' Prints and previews measurement records, one record per key in DataKey. fncInsatuSyori copies
' printer settings into pdc1, then either opens a preview form or a print dialog. Either way pdc1
' raises BeginPrint, PrintPage and EndPrint. BeginPrint resets the page counters and, when
' blnBtnInsatu is set, calls NextRecord for the first key. PrintPage hands each page to one of
' three routines chosen by intInsatuSyori, and EndPrint updates the preview navigator, closes the
' recordsets and disposes pdc1. blnOpenSql is shared between NextRecord and EndPrint and tells
' them whether the recordsets may need closing.
Option Strict Off
Option Explicit On

Imports ADODB
Imports GrapeCity.Win.Editors
Imports System.Drawing.Printing
Imports System.Data.Common

Partial Public Class frmS0034
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds SELECT statements for the key at DataKey(SqlLoop) and opens them into RS2A, RS2B,
    ''' RS2C, RS3 and RS4. When Q2Only is True, the distribution queries RS2A, RS2B and RS2C are
    ''' skipped. SOFTNO and SAMPLENO are concatenated into the SQL unquoted.
    ''' </summary>
    Private Sub NextRecord(ByRef Q2Only As Boolean)
        '項目名設定
        Dim paramTable As String
        Dim KeyName As String
        Dim SelectStr1 As String = ""
        Dim SelectStr2 As String = ""
        Dim SelectStr3 As String = ""
        Dim SelectStr4 As String = ""
        Dim SelectStr5 As String = ""

        ' An ADODB recordset that is already open (State 1) must be closed before Open is called
        ' again. BeginPrint clears blnOpenSql before the first call, so nothing is closed on the
        ' first pass.
        If blnOpenSql = True Then
            If RS2A.State = 1 Then RS2A.Close()
            If RS2B.State = 1 Then RS2B.Close()
            If RS2C.State = 1 Then RS2C.Close()
            If RS3.State = 1 Then RS3.Close()
            If RS4.State = 1 Then RS4.Close()
        End If

        '以下はコマンドボタングループでどれがクリックされたかによってSQL文の内容を変える
        Select Case cmdsw1
            Case 0
                paramTable = "TDW_"
            Case 1
                paramTable = "TDB_"
            Case 2
                paramTable = "TDJ_"
            Case 3
                paramTable = "TDO_"
            Case Else
                ' An unknown cmdsw1 leaves with every recordset closed.
                Exit Sub
        End Select
        ' KeyName keeps the bare prefix, while paramTable may gain the 整粒 suffix. For example,
        ' cmdsw1 = 1 with Option4_0 checked gives TDB_整粒長さ分布 for the distributions but TDB_水分分布
        ' and TDB_Main for the rest.
        KeyName = paramTable
        If Option4_0.Checked = True Then paramTable = paramTable & "整粒"
        ' Prefix TDO_ (cmdsw1 = 3) only builds SelectStr4, which joins Main with 食味判定.
        If cmdsw1 <> 3 Then
            SelectStr1 = "SELECT * "
            SelectStr1 = SelectStr1 & " FROM  " & paramTable & "長さ分布, " & paramTable & "幅分布"
            SelectStr1 = SelectStr1 & " WHERE " & paramTable & "長さ分布.ソフトNo = " & DataKey(SqlLoop).SOFTNO
            SelectStr1 = SelectStr1 & " AND   " & paramTable & "幅分布.ソフトNo = " & DataKey(SqlLoop).SOFTNO
            SelectStr1 = SelectStr1 & " AND   " & paramTable & "長さ分布.サンプルNo = " & DataKey(SqlLoop).SAMPLENO
            SelectStr1 = SelectStr1 & " AND   " & paramTable & "幅分布.サンプルNo = " & DataKey(SqlLoop).SAMPLENO

            SelectStr2 = "SELECT * "
            SelectStr2 = SelectStr2 & " FROM  " & paramTable & "厚み分布, " & paramTable & "白度分布"
            SelectStr2 = SelectStr2 & " WHERE " & paramTable & "厚み分布.ソフトNo = " & DataKey(SqlLoop).SOFTNO
            SelectStr2 = SelectStr2 & " AND   " & paramTable & "白度分布.ソフトNo = " & DataKey(SqlLoop).SOFTNO
            SelectStr2 = SelectStr2 & " AND   " & paramTable & "厚み分布.サンプルNo = " & DataKey(SqlLoop).SAMPLENO
            SelectStr2 = SelectStr2 & " AND   " & paramTable & "白度分布.サンプルNo = " & DataKey(SqlLoop).SAMPLENO

            ' The moisture query is built only for TDW_ and TDB_. For TDJ_ it stays empty and is
            ' never opened.
            If cmdsw1 < 2 Then
                SelectStr3 = "SELECT * "
                SelectStr3 = SelectStr3 & " FROM  " & KeyName & "水分分布 "
                SelectStr3 = SelectStr3 & " WHERE " & KeyName & "水分分布.ソフトNo = " & DataKey(SqlLoop).SOFTNO
                SelectStr3 = SelectStr3 & " AND   " & KeyName & "水分分布.サンプルNo = " & DataKey(SqlLoop).SAMPLENO
            End If

            ' SelectStr4 joins five tables to Main on both ソフトNo and サンプルNo, then restricts Main
            ' to the current key, so it yields the rows for one sample.
            SelectStr4 = "SELECT * "
            SelectStr4 = SelectStr4 & " FROM  " & KeyName & "Main , " & KeyName & "重比測定値, " & KeyName & "粒比測定値, "
            SelectStr4 = SelectStr4 & KeyName & "粒測定値, " & KeyName & "食味判定"
            SelectStr4 = SelectStr4 & " WHERE " & KeyName & "重比測定値.ソフトNo = " & KeyName & "Main.ソフトNo"
            SelectStr4 = SelectStr4 & " AND   " & KeyName & "粒比測定値.ソフトNo = " & KeyName & "Main.ソフトNo"
            SelectStr4 = SelectStr4 & " AND   " & KeyName & "粒測定値.ソフトNo = " & KeyName & "Main.ソフトNo"
            SelectStr4 = SelectStr4 & " AND   " & KeyName & "食味判定.ソフトNo = " & KeyName & "Main.ソフトNo"

            SelectStr4 = SelectStr4 & " AND   " & KeyName & "重比測定値.サンプルNo =" & KeyName & "Main.サンプルNo"
            SelectStr4 = SelectStr4 & " AND   " & KeyName & "粒比測定値.サンプルNo =" & KeyName & "Main.サンプルNo"
            SelectStr4 = SelectStr4 & " AND   " & KeyName & "粒測定値.サンプルNo = " & KeyName & "Main.サンプルNo"
            SelectStr4 = SelectStr4 & " AND   " & KeyName & "食味判定.サンプルNo = " & KeyName & "Main.サンプルNo"
            SelectStr4 = SelectStr4 & " AND   " & KeyName & "Main.ソフトNo = " & DataKey(SqlLoop).SOFTNO
            SelectStr4 = SelectStr4 & " AND   " & KeyName & "Main.サンプルNo = " & DataKey(SqlLoop).SAMPLENO

            SelectStr5 = "SELECT * "
            SelectStr5 = SelectStr5 & " FROM  " & KeyName & "Main , " & KeyName & "米鑑定"
            SelectStr5 = SelectStr5 & " WHERE " & KeyName & "Main.ソフトNo = " & DataKey(SqlLoop).SOFTNO
            SelectStr5 = SelectStr5 & " AND   " & KeyName & "Main.サンプルNo = " & DataKey(SqlLoop).SAMPLENO
            SelectStr5 = SelectStr5 & " AND   " & KeyName & "米鑑定.ソフトNo = " & DataKey(SqlLoop).SOFTNO
            SelectStr5 = SelectStr5 & " AND   " & KeyName & "米鑑定.サンプルNo = " & DataKey(SqlLoop).SAMPLENO
        Else '2015/01/29 追加
            SelectStr4 = "SELECT * "
            SelectStr4 = SelectStr4 & " FROM  " & KeyName & "Main , " & KeyName & "食味判定"
            SelectStr4 = SelectStr4 & " WHERE " & KeyName & "食味判定.ソフトNo = " & KeyName & "Main.ソフトNo"
            SelectStr4 = SelectStr4 & " AND   " & KeyName & "食味判定.サンプルNo = " & KeyName & "Main.サンプルNo"
            SelectStr4 = SelectStr4 & " AND   " & KeyName & "Main.ソフトNo = " & DataKey(SqlLoop).SOFTNO
            SelectStr4 = SelectStr4 & " AND   " & KeyName & "Main.サンプルNo = " & DataKey(SqlLoop).SAMPLENO
        End If
        ' Each prefix has its own connection: 0 uses mCn2, 1 uses mCn4, 2 uses mCn6 and 3 uses
        ' mCn8. All recordsets use a static cursor.
        Select Case cmdsw1
            Case 0
                If Q2Only = False Then
                    RS2A.Open(SelectStr1, mCn2, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified, -1)
                    RS2B.Open(SelectStr2, mCn2, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified, -1)
                    RS2C.Open(SelectStr3, mCn2, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified, -1)
                End If
                RS3.Open(SelectStr4, mCn2, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified, -1)
                RS4.Open(SelectStr5, mCn2, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified, -1)
            Case 1
                If Q2Only = False Then
                    RS2A.Open(SelectStr1, mCn4, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified, -1)
                    RS2B.Open(SelectStr2, mCn4, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified, -1)
                    RS2C.Open(SelectStr3, mCn4, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified, -1)
                End If
                RS3.Open(SelectStr4, mCn4, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified, -1)
                RS4.Open(SelectStr5, mCn4, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified, -1)
            ' For TDJ_, RS2C and RS4 are not opened even though SelectStr5 was built.
            Case 2
                If Q2Only = False Then
                    RS2A.Open(SelectStr1, mCn6, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified, -1)
                    RS2B.Open(SelectStr2, mCn6, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified, -1)
                End If
                RS3.Open(SelectStr4, mCn6, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified, -1)
            ' TDO_ opens only RS3, whatever Q2Only says.
            Case 3
                RS3.Open(SelectStr4, mCn8, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified, -1)
            Case Else
        End Select
    End Sub

    ''' <summary>
    ''' Runs once at the start of every print or preview render. It resets the counters so that a
    ''' second render starts again from the first key.
    ''' </summary>
    Private Sub pdc1_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles pdc1.BeginPrint
        intPageCount = 1    '総ページ数初期化
        intNoPrintCount = 0
        'SQL用レコードカウント初期化
        SqlLoop = 1
        Count1 = lngKeycnt
        Count2 = Count1
        ' PrPage is the number of pages needed for all keys at intGyousuu rows each. For example,
        ' 25 keys at 10 rows give Ceiling(2.5) = 3.
        PrPage = Math.Ceiling(Count1 / intGyousuu)
        ' Cleared first so NextRecord does not close recordsets from a previous run, then set once
        ' this run has opened them.
        blnOpenSql = False
        If blnBtnInsatu = True Then
            Call NextRecord(False)
            blnOpenSql = True
        End If
    End Sub
    Private Sub pdc1_EndPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles pdc1.EndPrint
        ' Check1 means preview mode. The navigator shows intPageCount as the total left by the
        ' page routines.
        If Check1.Checked = True Then
            'スクロールバーの処理
            PreviewForm.BindingNavigatorCountItem.Text = "/ " & intPageCount
            PreviewForm.BindingNavigatorPositionItem.Text = 1
            ' Next and Last are enabled only when there are at least two pages. For a single page
            ' they keep whatever state they already had.
            If intPageCount >= 2 Then
                PreviewForm.BindingNavigatorMoveNextItem.Enabled = True
                PreviewForm.BindingNavigatorMoveLastItem.Enabled = True
            End If
        End If
        ' Closes the recordsets here so that they are not left open between print runs.
        If blnOpenSql = True Then
            If RS2A.State = 1 Then RS2A.Close()
            If RS2B.State = 1 Then RS2B.Close()
            If RS2C.State = 1 Then RS2C.Close()
            If RS3.State = 1 Then RS3.Close()
            If RS4.State = 1 Then RS4.Close()
        End If
        pdc1.Dispose()  '開放し忘れるとPreviewcontrolでエラーになる
    End Sub

    ''' <summary>
    ''' Each page is drawn by the routine chosen by intInsatuSyori, which also receives e. Any other
    ''' value returns without drawing anything.
    ''' </summary>
    Private Sub pdc1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles pdc1.PrintPage
        Select Case intInsatuSyori
            Case 1
                Call Mode1(e)
            Case 2
                Call Mode2(e)
            Case 3
                Call SiborikomiInsatu(e)
        End Select
    End Sub

    ''' <summary>
    ''' Sets up pdc1 and shows either a preview dialog or a print dialog. It creates a fresh
    ''' frmS0021 each time and returns early when fnc_PrinterChk fails.
    ''' </summary>
    Private Sub fncInsatuSyori()
        PreviewForm = New frmS0021
        If fnc_PrinterChk() = False Then
            Exit Sub
        End If
        '----- Add Start 2005/02/09 -----
        Dim hDevMode As IntPtr
        Dim hDevNames As IntPtr

        hDevMode = IntPtr.Zero
        hDevNames = IntPtr.Zero
        ' GetHdevmode and GetHdevnames return global memory handles that must be released with
        ' GlobalFree. The Finally block frees them even if a Set call throws.
        Try
            ' プリンタの設定を取得
            hDevMode = pdc1.PrinterSettings.GetHdevmode()
            hDevNames = pdc1.PrinterSettings.GetHdevnames()

            ' プリンタの設定を PrintDocument に設定
            pdc1.DefaultPageSettings.SetHdevmode(hDevMode)
            pdc1.DefaultPageSettings.PrinterSettings.SetHdevnames(hDevNames)
            pdc1.PrinterSettings.SetHdevmode(hDevMode)
            pdc1.PrinterSettings.SetHdevnames(hDevNames)
        Finally
            If hDevMode <> IntPtr.Zero Then
                Call GlobalFree(hDevMode) ' hDevMode で指定されたグローバルメモリーを解放
            End If
            If hDevNames <> IntPtr.Zero Then
                Call GlobalFree(hDevNames) ' hDevNames で指定されたグローバルメモリーを解放
            End If
        End Try
        '----- Add End 2005/02/09 -----

        If Check1.Checked = True Then
            ' Preview path: landscape, auto-zoomed, with the same pdc1 bound to both the preview
            ' control and the print dialog on the form.
            PreviewForm.ptg1.PrinterSettings.PrinterName = PaperKind.A4Rotated.ToString
            pdc1.DefaultPageSettings.Landscape = True
            PreviewForm.ppc1.AutoZoom = True
            PreviewForm.ptg1.Document = pdc1
            PreviewForm.ppc1.Document = pdc1

            ' ShowDialog blocks while the preview control renders pdc1, which runs the BeginPrint,
            ' PrintPage and EndPrint sequence.
            PreviewForm.ShowDialog(Me)
            PreviewForm.Dispose()
            ' The Document references are cleared after Dispose so the preview form no longer
            ' points at pdc1.
            PreviewForm.ptg1.Document = Nothing
            PreviewForm.ppc1.Document = Nothing
            PreviewForm = Nothing
        Else
            ' Print-dialog path: pdc1 gets a new PrinterSettings object in place of the one just
            ' configured from the handles.
            pdc1.PrinterSettings = New Printing.PrinterSettings
            pdc1.DefaultPageSettings.Landscape = True
            PreviewForm.ptg1.Document = pdc1
            PreviewForm.ptg1.AllowSelection = False
            PreviewForm.ptg1.AllowCurrentPage = False
            PreviewForm.ptg1.AllowSomePages = True
            PreviewForm.ptg1.PrinterSettings.Copies = 1
            PreviewForm.ptg1.ShowHelp = True
            PreviewForm.ptg1.PrinterSettings.MinimumPage = 1
            ' intPageCount here is the value left by the last render, because it is reset only in
            ' BeginPrint, which has not yet run for this print.
            PreviewForm.ptg1.PrinterSettings.MaximumPage = intPageCount
            PreviewForm.ptg1.PrinterSettings.FromPage = 1
            PreviewForm.ptg1.PrinterSettings.ToPage = intPageCount
            If PreviewForm.ptg1.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                ' Print raises BeginPrint, then PrintPage for each page, then EndPrint, all on
                ' pdc1.
                PreviewForm.ptg1.Document.Print()
            End If
            PreviewForm.ptg1.Document = Nothing
            PreviewForm = Nothing
        End If
        ' Forces a collection after the dialog form and document references have been dropped.
        GC.Collect()
    End Sub
    ''' <summary>
    ''' Adds one filter entry when the RS5 field named s1 in the current row equals -1. The pair s1
    ''' and s2 is stored at index, and index is advanced for the caller because it is passed ByRef.
    ''' For example, starting at index 0 with a matching field, the pair is stored at 0 and index
    ''' becomes 1. A non-matching field leaves index unchanged, so the stored entries stay
    ''' contiguous.
    ''' </summary>
    Private Sub SetSibori(ByRef s1 As String, ByRef s2 As String, ByRef index As Integer)
        If RS5.Fields(s1).Value = -1 Then
            Sibori1(index) = s1
            Sibori2(index) = s2
            index = index + 1
        End If
    End Sub

End Class
