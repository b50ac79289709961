' Prints a one-page landscape sheet of grain images with sample details, and reloads the image
' view when the user changes its options. The print button copies the current printer's settings
' into pdc1 and then resets pdc1 to the default printer. It then opens frmS0021, which is locked
' to one page and whose preview and print both raise pdc1_PrintPage. That handler switches to
' millimetres and calls Mode1, which reads the sample record into a dictionary, draws the images
' through InsatuSentubu, and hands the dictionary to frmTanpyouPring.Hidari. The tab, radio and
' combo handlers each show Form_Gazou_Msg, call Gazou_Load then Gazou_View, and close the message.
' Two flags make the handlers ignore events raised while the form is still being built.
Imports GrapeCity.Win.Editors
Imports ADODB
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices

Partial Public Class Form_Gazou
    Inherits System.Windows.Forms.Form

    '値の変更によりバックカラーを変更するための判断に使用
    Public bHeikinChange As Boolean = False

    Private htValidGazou As New Hashtable
    Private bInitialized1 As Boolean = False
    Private bInitialized2 As Boolean = False

    Private htAllGazou As New Hashtable
    ''' <summary>
    ''' Its values are image numbers; InsatuSentubu sorts them and prints them as tiles on the first
    ''' tab.
    ''' </summary>
    Private htSelectGazou As New Hashtable
    Private htHanbetsu As New Hashtable
    Private htHanbetsuCount As New Hashtable
    Private arHanbetsuList As New ArrayList

    Private dicGazouWH As New Dictionary(Of String, String)  '粒高さ画像用の粒幅と高さの入力辞書ファイル
    Private ReadOnly nMaxCount As Integer = 2000  '粒高さ画像用の最大表示件数

    Public Sub New()
        ' bInitialized1 stays False during InitializeComponent, so CheckedChanged events raised by
        ' designer values return early and nothing loads before the form exists.
        bInitialized1 = False
        bInitialized2 = False
        InitializeComponent()
        bInitialized1 = True
    End Sub

    Private Sub SSRibbon1_Click(sender As Object, e As EventArgs) Handles SSRibbon1.Click
        ' The USB key check runs first, then the printer check; either failing stops the print
        ' before any dialog opens.
        Module_USBKey.Check_USBKEY()
        Me.Cursor = Cursors.WaitCursor

        pdc1.DocumentName = "画像印刷"

        If Not (fnc_PrinterChk()) Then '//プリンタ無し or 使用不能
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        Dim IntPtr As IntPtr = IntPtr.Zero
        Dim IntPtrNames As IntPtr = IntPtr.Zero

        Try
            ' ページ設定ダイアログの設定値を初期値にすることで既定プリンタが即反映
            IntPtr = pdc1.PrinterSettings.GetHdevmode()
            IntPtrNames = pdc1.PrinterSettings.GetHdevnames

            pdc1.DefaultPageSettings.SetHdevmode(IntPtr)
            pdc1.DefaultPageSettings.PrinterSettings.SetHdevnames(IntPtrNames)
            pdc1.PrinterSettings.SetHdevmode(IntPtr)
            pdc1.PrinterSettings.SetHdevnames(IntPtrNames)

        Finally
            If (IntPtr <> IntPtr.Zero) Then
                GlobalFree(IntPtr)
            End If
            If (IntPtrNames <> IntPtr.Zero) Then
                GlobalFree(IntPtrNames)
            End If
        End Try

        Dim PageSetup As New frmS0021

        ' A new PrinterSettings object targets the system default printer, so an empty PrinterName
        ' below means no default printer is set.
        pdc1.PrinterSettings = New Drawing.Printing.PrinterSettings

        ' 印刷の向きを「横」に設定する
        pdc1.DefaultPageSettings.Landscape = True
        ' The dialog and the document share one PrinterSettings object, so choices made in the
        ' dialog apply directly to pdc1.
        PageSetup.ptg1.PrinterSettings = pdc1.PrinterSettings '//ページ設定,プリンタ設定参照同一化

        '//レポート,プリンタ設定参照設定(PreviewControlを使用)
        If PageSetup.ptg1.PrinterSettings.PrinterName = "" Then
            ' With no default printer, the dialog is never built into a preview; the wait cursor
            ' is restored before returning.
            setMessage(1, "通常使うプリンタが選択されていません。")
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        ' Both the print control and the preview control render pdc1, so either one draws through
        ' pdc1_PrintPage.
        PageSetup.ptg1.Document = pdc1
        PageSetup.ppc1.Document = pdc1

        '**** 1ページ印刷に対応する 2016.05.30
        PageSetup.BindingNavigatorMoveLastItem.Enabled = False
        ' The report is always exactly one page. Navigation is disabled and the page range is
        ' pinned to 1..1 so the dialog cannot request other pages.
        PageSetup.BindingNavigatorMoveFirstItem.Enabled = False
        PageSetup.BindingNavigatorMoveNextItem.Enabled = False
        PageSetup.BindingNavigatorMovePreviousItem.Enabled = False
        PageSetup.BindingNavigatorPositionItem.ReadOnly = True
        PageSetup.ptg1.PrinterSettings.MinimumPage = 1
        PageSetup.ptg1.PrinterSettings.MaximumPage = 1
        PageSetup.ptg1.PrinterSettings.FromPage = 1
        PageSetup.ptg1.PrinterSettings.ToPage = 1
        PageSetup.BindingNavigatorCountItem.Text = "/ " & CStr(1)
        PageSetup.BindingNavigatorPositionItem.Text = CStr(1)

        ' Printing and previewing both happen inside this modal dialog; control returns only after
        ' it closes.
        PageSetup.ShowDialog(Me)

        PageSetup.Dispose()
        ' The preview's document reference is cleared and a collection is forced, so image and
        ' graphics resources held by the dialog are released.
        PageSetup.ppc1.Document = Nothing
        PageSetup = Nothing
        GC.Collect()
        Me.Cursor = Cursors.Default

    End Sub

    Private Sub pdc1_PrintPage(sender As Object, e As PrintPageEventArgs) Handles pdc1.PrintPage
        GraphGazo = 2

        ' The shift is given before the unit change, but it is applied in page units. Every later
        ' coordinate is therefore in millimetres, moved 5 mm up and left. HasMorePages is never
        ' set, so output ends after this page.
        e.Graphics.TranslateTransform(-5.0F, -5.0F)
        e.Graphics.PageUnit = GraphicsUnit.Millimeter
        Call Mode1(e)

    End Sub

    Sub Mode1(ByRef e As PrintPageEventArgs)

        Dim mRs As New ADODB.Recordset
        Dim dicargs As New Class_Dictionary
        Dim msSQL As String

        ' These two keys are always present. If the query fails or finds no row, Hidari receives
        ' only them.
        dicargs.Add("ソフトNo", nSoftNo.ToString)
        dicargs.Add("サンプルNo", nSampleNo.ToString)


        ' Any error from the query or a field read is only written to the console. Printing then
        ' continues with whatever keys were added before the failure.
        Try
            ' nRiceMode selects the table set and connection: 0 uses TDB and mCn4, 1 uses TDW and
            ' mCn2, 2 uses TDJ and mCn6. Any other value leaves Mode1 before anything is drawn, so
            ' the page stays blank.
            Select Case nRiceMode
                Case 0
                    msSQL = "SELECT * "
                    msSQL = msSQL & " FROM TDB_Main , TDB_食味判定"
                    msSQL = msSQL & " WHERE TDB_Main.ソフトNo = {0}"
                    msSQL = msSQL & " AND   TDB_Main.サンプルNo = {1}"
                    msSQL = msSQL & " AND   TDB_食味判定.ソフトNo = {0}"
                    msSQL = msSQL & " AND   TDB_食味判定.サンプルNo = {1};"
                    msSQL = String.Format(msSQL, nSoftNo, nSampleNo)
                    mRs.Open(msSQL, mCn4, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)

                Case 1
                    msSQL = "SELECT * "
                    msSQL = msSQL & " FROM TDW_Main , TDW_食味判定"
                    msSQL = msSQL & " WHERE TDW_Main.ソフトNo = {0}"
                    msSQL = msSQL & " AND   TDW_Main.サンプルNo = {1}"
                    msSQL = msSQL & " AND   TDW_食味判定.ソフトNo = {0}"
                    msSQL = msSQL & " AND   TDW_食味判定.サンプルNo = {1};"
                    msSQL = String.Format(msSQL, nSoftNo, nSampleNo)
                    mRs.Open(msSQL, mCn2, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)

                Case 2
                    '食味分析計 2013.09.19
                    msSQL = "SELECT * "
                    msSQL = msSQL & " FROM TDJ_Main, TDJ_食味判定"
                    msSQL = msSQL & " WHERE TDJ_Main.ソフトNo			= {0}"
                    msSQL = msSQL & " AND   TDJ_Main.サンプルNo		= {1}"
                    msSQL = msSQL & " AND   TDJ_食味判定.ソフトNo     = {0}"
                    msSQL = msSQL & " AND   TDJ_食味判定.サンプルNo   = {1};"
                    msSQL = String.Format(msSQL, nSoftNo, nSampleNo)
                    mRs.Open(msSQL, mCn6, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)

                Case Else

                    Exit Sub

            End Select

            ' A State of 0 means the recordset never opened; it is closed here only after it has
            ' opened.
            If mRs.State <> 0 Then
                If mRs.EOF = False Then
                    dicargs.Add("受付番号", fncNullString(mRs.Fields.Item("受付番号").Value, ""))
                    dicargs.Add("受付コード", fncNullString(mRs.Fields.Item("受付コード").Value, ""))
                    dicargs.Add("測定日付", fncNullDateS(mRs.Fields.Item("測定日付").Value, "yyyy/MM/dd", ""))
                    dicargs.Add("受付日付", fncNullDateS(mRs.Fields.Item("受付日付").Value, "yyyy/MM/dd", ""))
                    dicargs.Add("年産", fncNullString(mRs.Fields.Item("年産").Value, ""))
                    dicargs.Add("ロットNo", fncNullString(mRs.Fields.Item("ロットNo").Value, ""))
                    dicargs.Add("品位コード", fncNullDataL(mRs.Fields.Item("品位コード").Value, "0").ToString)
                    dicargs.Add("品種コード", fncNullDataL(mRs.Fields.Item("品種コード").Value, "0").ToString)
                    ' Unlike the other dates, 自由日付 is passed unformatted; only DBNull becomes an
                    ' empty string.
                    dicargs.Add("自由日付", IIf(IsDBNull(mRs.Fields.Item("自由日付").Value), "", mRs.Fields.Item("自由日付").Value))
                    ' Null values become 0.0, and every value is shown with two decimals; for
                    ' example, 1.5 becomes "1.50".
                    dicargs.Add("自由項目小数点１", Format(fncNullDataD(mRs.Fields.Item("自由項目小数点１").Value, "0.0"), "0.00"))
                    dicargs.Add("自由項目小数点２", Format(fncNullDataD(mRs.Fields.Item("自由項目小数点２").Value, "0.0"), "0.00"))
                    dicargs.Add("自由項目１コード", fncNullDataL(mRs.Fields.Item("自由項目１コード").Value, "0").ToString)
                    dicargs.Add("自由項目２コード", fncNullDataL(mRs.Fields.Item("自由項目２コード").Value, "0").ToString)
                    dicargs.Add("自由項目３コード", fncNullDataL(mRs.Fields.Item("自由項目３コード").Value, "0").ToString)
                    dicargs.Add("自由項目４コード", fncNullDataL(mRs.Fields.Item("自由項目４コード").Value, "0").ToString)
                    dicargs.Add("メモ", fncNullString(mRs.Fields.Item("メモ").Value, ""))
                    dicargs.Add("食味測定受付番号", fncNullString(mRs.Fields.Item("食味測定受付番号").Value, ""))
                    dicargs.Add("食味値測定日", fncNullDateS(mRs.Fields.Item("食味値測定日").Value, "yyyy/MM/dd", ""))
                End If
                mRs.Close()
            End If

        Catch ex As Exception
            '処理なし
            Console.WriteLine(ex.Message)
            Console.WriteLine(ex.StackTrace)
        End Try


        '印刷処理
        InsatuSentubu(e)

        '印刷処理
        Call frmTanpyouPring.Hidari(e, dicargs, nRiceMode, 0, True)
    End Sub

    Private Sub InsatuSentubu(ByRef e As PrintPageEventArgs)

        ' Nothing is drawn while no images are loaded, but Mode1 still prints the text part.
        If Img2 IsNot Nothing Then

            ' Half pixel offset keeps the scaled tiles aligned with their source cells instead of
            ' shifting them by half a pixel.
            e.Graphics.PixelOffsetMode = Drawing2D.PixelOffsetMode.Half

            With e.Graphics

                If GcTabControl1.SelectedIndex = 0 Then

                    ' On the first tab, a black area 200 x 177 mm at (85, 20) forms the background
                    ' behind the tiles.
                    .FillRectangle(Brushes.Black, 85, 20, 200, 177)

                    Dim htHashtable As New ArrayList
                    Dim nGazouNo As Integer
                    For Each nGazouNo In htSelectGazou.Values
                        htHashtable.Add(nGazouNo)
                    Next
                    ' Hashtable order is arbitrary, so the numbers are sorted ascending to print
                    ' the tiles in image-number order.
                    htHashtable.Sort()

                    Dim fLocationX As Single = 85
                    Dim fLocationY As Single = 21

                    ' Each tile is 4.5 x 7.5 mm on a 5 x 8 mm pitch. X runs 85, 90 … 280, so 40
                    ' tiles fit per row. Y runs 21, 29 … 189, giving 22 rows. At most 880 images
                    ' print; the rest are dropped.
                    For Each nSetNo As Integer In htHashtable

                        Dim nGetImgIndex As Integer, nGetX As Integer, nGetY As Integer, nGetWidth As Integer, nGetHeight As Integer
                        ' The Boolean result is ignored; the outputs are used as they stand.
                        Call GetImgPosSize(nSetNo, nGetImgIndex, nGetX, nGetY, nGetWidth, nGetHeight)

                        .DrawImage(Img2(nGetImgIndex), New RectangleF(fLocationX, fLocationY, 4.5F, 7.5F), New RectangleF(nGetX, nGetY, nGetWidth, nGetHeight), GraphicsUnit.Pixel)
                        fLocationX += 5.0F
                        If fLocationX >= 280.5F Then
                            fLocationX = 85
                            fLocationY += 8.0F
                            If fLocationY >= 189.5F Then
                                Exit For
                            End If
                        End If
                    Next

                Else

                    ' On the other tab, the whole of the first image is scaled into a 177 mm
                    ' square at (100, 20).
                    .DrawImage(Img2(0), New RectangleF(100, 20, 177, 177), New RectangleF(0, 0, Img2(0).Width, Img2(0).Height), GraphicsUnit.Pixel)

                End If

            End With
        End If

    End Sub

    ''' <summary>
    ''' Each Img2 bitmap is a sheet of 500 cells, each 100 x 100 pixels, laid out 25 per row. The
    ''' function turns an image number into a sheet index and a source rectangle. It returns False
    ''' and leaves the outputs untouched when no sheets are loaded.
    ''' </summary>
    Private Function GetImgPosSize(ByVal SetIndex As Integer, ByRef GetImgIndex As Integer, ByRef GetX As Integer, ByRef GetY As Integer, ByRef GetWidth As Integer, ByRef GetHeight As Integer) As Boolean
        Dim mImgIndex As Integer
        Dim mImgNo As Integer
        Dim nLine As Integer, nColumn As Integer '現在の行数・列数


        If Img2 IsNot Nothing Then
            If Img2.Length > 0 Then
                ' For example, number 1337 gives sheet 2 and cell 337. That is column 12 and row
                ' 13, so X = 1200 and Y = 1300.
                mImgIndex = (SetIndex \ 500)
                mImgNo = SetIndex Mod 500
                GetImgIndex = mImgIndex

                nColumn = mImgNo Mod 25
                nLine = mImgNo \ 25
                GetX = nColumn * 100
                GetY = nLine * 100

                GetWidth = 100
                GetHeight = 100

                Return True

            End If
        End If

        Return False

    End Function

    Private Sub GcTabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles GcTabControl1.SelectedIndexChanged

        '----------------------------------------
        'タブ切替時
        '----------------------------------------
        If GcTabControl1.SelectedIndex = 0 Then
            '標準画像
            panel通常画像.Visible = True
            panelカルトン画像.Visible = False

            'メッセージ表示
            Form_Gazou_Msg.Show(Me)
            ' Update paints the message form at once, because Gazou_Load blocks the UI thread
            ' while it runs.
            Form_Gazou_Msg.Update()

            Call Gazou_Load()

            SetScrollBarMinMax(0)

            Call Gazou_View()

            'メッセージ消去
            Form_Gazou_Msg.Close()
        Else
            'カルトン画像
            panel通常画像.Visible = False
            panelカルトン画像.Visible = True

            'メッセージ表示
            Form_Gazou_Msg.Show(Me)
            Form_Gazou_Msg.Update()

            Call Gazou_Load()

            SetScrollBarMinMax(0)

            Call Gazou_View()

            'メッセージ消去
            Form_Gazou_Msg.Close()

        End If
    End Sub
    '----------------------------------------
    '画像切替ロード時・画像切替処理
    '----------------------------------------

    Private Sub Option_Gazou_CheckedChanged(sender As Object, e As EventArgs) Handles Option_Gazou_0.CheckedChanged, Option_Gazou_2.CheckedChanged, Option_Gazou_1.CheckedChanged, Option_Gazou_3.CheckedChanged, Option_Gazou_4.CheckedChanged

        If bInitialized1 = False Then
            Exit Sub
        End If

        ' CheckedChanged fires for both the button being cleared and the one being set. Acting
        ' only on the newly checked button makes each switch load once.
        If CType(sender, RadioButton).Checked = True Then
            'メッセージ表示
            Form_Gazou_Msg.Show(Me)
            Form_Gazou_Msg.Update()

            Call Gazou_Load()

            Call Gazou_View()

            'メッセージ消去
            Form_Gazou_Msg.Close()
        End If
    End Sub


    Private Sub Option_Gazou_Carton_CheckedChanged(sender As Object, e As EventArgs) Handles Option_Gazou_Carton_Rear.CheckedChanged, Option_Gazou_Carton_Trans.CheckedChanged, Option_Gazou_Carton_Crack.CheckedChanged, Option_Gazou_Carton_Reflect.CheckedChanged

        If bInitialized1 = False Then
            Exit Sub
        End If

        If CType(sender, RadioButton).Checked = True Then
            ' The carton colour selection runs before Gazou_Load.
            Call SelectCartonGazouColor()
            'メッセージ表示
            Form_Gazou_Msg.Show(Me)
            Form_Gazou_Msg.Update()

            Call Gazou_Load()

            Call Gazou_View()

            'メッセージ消去
            Form_Gazou_Msg.Close()
        End If
    End Sub

    Private Sub cmbHeikin_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbHeikinNormal.SelectedIndexChanged, cmbHeikinCarton.SelectedIndexChanged

        ' bHeikinChange is True for the whole handler, including while Gazou_Load and Gazou_View
        ' run, and returns to False at the end.
        bHeikinChange = True

        ' Both flags are required. bInitialized2 becomes True only in Form_Gazou_Shown, after the
        ' combos get their first index, so those initial selections skip loading.
        If bInitialized1 = True And bInitialized2 = True Then
            Dim gcCombo As GcComboBox = CType(sender, GcComboBox)

            ' The handler branches on the control's name. Only the normal-image combo resets the
            ' scroll range and nStartNo to 0; the carton combo keeps the current position.
            Select Case gcCombo.Name

                Case "cmbHeikinNormal"

                    Call SelectNormalGazouSyubetu()

                    'メッセージ表示
                    Form_Gazou_Msg.Show(Me)
                    Form_Gazou_Msg.Update()

                    Call Gazou_Load()


                    '通常画像の時は０から、カルトンは１１～１４から、カルトンフリー画像も０から
                    Call SetScrollBarMinMax(0)
                    ' nStartNo is reset so Gazou_View starts from the first image of the newly
                    ' chosen type.
                    nStartNo = 0
                    Call Gazou_View()

                    'メッセージ消去
                    Form_Gazou_Msg.Close()
                Case "cmbHeikinCarton"
                    Call SelectCartonGazouSyubetu()
                    Call SelectCartonGazouColor()
                    'メッセージ表示
                    Form_Gazou_Msg.Show(Me)
                    Form_Gazou_Msg.Update()

                    Call Gazou_Load()

                    Call Gazou_View()

                    'メッセージ消去
                    Form_Gazou_Msg.Close()
                Case Else
                    Exit Select

            End Select


        End If

        bHeikinChange = False

    End Sub

    Private Sub rbCarton_CheckedChanged(sender As Object, e As EventArgs) Handles rbCartonBlue.CheckedChanged, rbCartonWhite.CheckedChanged, rbCartonBlack.CheckedChanged
        If bInitialized1 = False Then
            Exit Sub
        End If

        ' As with the other radio groups, only the newly checked colour triggers a reload.
        If CType(sender, RadioButton).Checked = True Then
            'メッセージ表示
            Form_Gazou_Msg.Show(Me)
            Form_Gazou_Msg.Update()

            Call Gazou_Load()

            Call Gazou_View()

            'メッセージ消去
            Form_Gazou_Msg.Close()
        End If
    End Sub

    ''' <summary>
    ''' フォーム表示時
    ''' </summary>
    Private Sub Form_Gazou_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' The combos are filled and set to their first items while bInitialized2 is still False,
        ' so those changes do not reload images. The three selection routines then run once
        ' directly.
        Call CreateHeikinItem()
        If cmbHeikinNormal.Items.Count > 0 Then
            cmbHeikinNormal.SelectedIndex = 0
        End If
        If cmbHeikinCarton.Items.Count > 0 Then
            cmbHeikinCarton.SelectedIndex = 0
        End If
        bInitialized2 = True
        Call SelectNormalGazouSyubetu()
        Call SelectCartonGazouSyubetu()
        Call SelectCartonGazouColor()
    End Sub

    '-- インデックス付き2バイトバイナリ(01AB)をSHORT型(HEX)へ変換
    Public Function ByteToInt16(ByRef buf() As Byte, ByVal nStartPos As Integer, Optional ByVal bBigEndian As Boolean = False) As Int16

        ' On the big-endian path, the two bytes are swapped into a temporary array before
        ' conversion; only its first two elements are used. For bytes 01 AB, this path gives
        ' &H01AB = 427. The default path reads them in machine order, which on a little-endian
        ' machine gives &HAB01 = -21759.
        If bBigEndian Then

            Dim aData(2) As Byte
            aData(0) = buf(nStartPos + 1)
            aData(1) = buf(nStartPos + 0)
            Return BitConverter.ToInt16(aData, 0)
        Else
            Return BitConverter.ToInt16(buf, nStartPos)

        End If
    End Function


End Class
