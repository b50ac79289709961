' Prints a one-sample sheet for the measurement category and tab currently shown on the main
' screen. On load it writes the category and tab into the labels and fills the recordsets
' RsG1–RsG3 through getGraphW, getGraphB or getGraphJ, closing at once when those report no
' records. The print button sets GraphGazo to 0 and calls Mode1, which copies the printer's device
' settings into pdc1 and then shows either a print dialog or the frmS0021 preview form, depending
' on Check1. Either route raises pdc1_PrintPage, which draws the graph from the recordsets and the
' header blocks from the main screen's current values.
Imports GrapeCity.Win.Editors
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmTanpyouPring
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes sure the base form is disposed even if disposing the component
        ' container throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    ''' <summary>
    ''' Print button; SSRibbon1_1 is the close button, and both are routed through SSRibbon1_0_Click
    ''' by their Name.
    ''' </summary>
    Friend WithEvents SSRibbon1_0 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents SSRibbon1_1 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label2_1 As System.Windows.Forms.Label
    Friend WithEvents Label2_0 As System.Windows.Forms.Label
    ''' <summary>
    ''' Starts checked, which sends Mode1 down the preview path; unchecked, it shows the print
    ''' dialog instead.
    ''' </summary>
    Friend WithEvents Check1 As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    ''' <summary>
    ''' Its PrintPage handler, pdc1_PrintPage, draws the whole sheet each time the document is
    ''' printed or previewed.
    ''' </summary>
    Friend WithEvents pdc1 As System.Drawing.Printing.PrintDocument

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTanpyouPring))
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Check1 = New GrapeCity.Win.Buttons.GcCheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2_1 = New System.Windows.Forms.Label()
        Me.Label2_0 = New System.Windows.Forms.Label()
        Me.pdc1 = New System.Drawing.Printing.PrintDocument()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.SSRibbon1_1 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.SSRibbon1_0 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.Check1)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.Label2_1)
        Me.Panel2.Controls.Add(Me.Label2_0)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'Check1
        '
        Me.Check1.Checked = True
        Me.Check1.CheckState = System.Windows.Forms.CheckState.Checked
        resources.ApplyResources(Me.Check1, "Check1")
        Me.Check1.Name = "Check1"
        Me.Check1.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Label2_1
        '
        Me.Label2_1.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Label2_1, "Label2_1")
        Me.Label2_1.Name = "Label2_1"
        '
        'Label2_0
        '
        Me.Label2_0.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Label2_0, "Label2_0")
        Me.Label2_0.Name = "Label2_0"
        '
        'pdc1
        '
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Controls.Add(Me.SSRibbon1_1)
        Me.Panel1.Controls.Add(Me.SSRibbon1_0)
        Me.Panel1.Name = "Panel1"
        '
        'SSRibbon1_1
        '
        Me.SSRibbon1_1.ActiveImage = CType(resources.GetObject("SSRibbon1_1.ActiveImage"), System.Drawing.Image)
        Me.SSRibbon1_1.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.SSRibbon1_1, "SSRibbon1_1")
        Me.SSRibbon1_1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SSRibbon1_1.DefaultImage = CType(resources.GetObject("SSRibbon1_1.DefaultImage"), System.Drawing.Image)
        Me.SSRibbon1_1.FlatAppearance.BorderSize = 0
        Me.SSRibbon1_1.ForeColor = System.Drawing.Color.Transparent
        Me.SSRibbon1_1.HoverImage = CType(resources.GetObject("SSRibbon1_1.HoverImage"), System.Drawing.Image)
        Me.SSRibbon1_1.Name = "SSRibbon1_1"
        Me.SSRibbon1_1.NormalImage = CType(resources.GetObject("SSRibbon1_1.NormalImage"), System.Drawing.Image)
        Me.SSRibbon1_1.PressedImage = CType(resources.GetObject("SSRibbon1_1.PressedImage"), System.Drawing.Image)
        Me.SSRibbon1_1.TabStop = False
        Me.SSRibbon1_1.UseVisualStyleBackColor = True
        '
        'SSRibbon1_0
        '
        Me.SSRibbon1_0.ActiveImage = CType(resources.GetObject("SSRibbon1_0.ActiveImage"), System.Drawing.Image)
        Me.SSRibbon1_0.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.SSRibbon1_0, "SSRibbon1_0")
        Me.SSRibbon1_0.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SSRibbon1_0.DefaultImage = CType(resources.GetObject("SSRibbon1_0.DefaultImage"), System.Drawing.Image)
        Me.SSRibbon1_0.FlatAppearance.BorderSize = 0
        Me.SSRibbon1_0.ForeColor = System.Drawing.Color.Transparent
        Me.SSRibbon1_0.HoverImage = CType(resources.GetObject("SSRibbon1_0.HoverImage"), System.Drawing.Image)
        Me.SSRibbon1_0.Name = "SSRibbon1_0"
        Me.SSRibbon1_0.NormalImage = CType(resources.GetObject("SSRibbon1_0.NormalImage"), System.Drawing.Image)
        Me.SSRibbon1_0.PressedImage = CType(resources.GetObject("SSRibbon1_0.PressedImage"), System.Drawing.Image)
        Me.SSRibbon1_0.TabStop = False
        Me.SSRibbon1_0.UseVisualStyleBackColor = True
        '
        'frmS002
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        resources.ApplyResources(Me, "$this")
        Me.BackColor = System.Drawing.Color.White
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmS002"
        Me.Panel2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub


    Dim fontSet As Font
    Dim PenStyle As Pen = New Pen(Color.Black)
    Dim Align As StringFormat = New StringFormat()
    Dim Count1, Count2 As Integer

    Private Nintei As Boolean

    Dim Rs4 As ADODB.Recordset

    Dim DV As DataView
    Dim iP As Integer '印字中
    Dim iG As Integer '中間・産地内訳数
    Dim DM As DateTime

    Dim i As Integer
    Dim i2 As Integer
    Dim i3 As Integer
    Dim L As Long
    Dim s As String
    Dim sH As String
    Dim sM As String
    Dim SJ As System.Text.Encoding

    Private Sub frmS002_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Me.Icon = New Drawing.Icon(GetIcon())
        Me.Text = GetFrmtitle()
        
        ' cmdsw1 picks the category (0 to 3), and the selected tab index of that category's tab
        ' control picks the second label; any index past the listed ones falls through to 小分類.
        Select Case cmdsw1
            Case 0 'うるち精米

                Label2_0.Text = "うるち精米の"
                With frmMainSokutei.SSActiveTabs2_Seimai
                    If .SelectedIndex = 0 Then
                        Label2_1.Text = "米鑑定"
                    ElseIf .SelectedIndex = 1 Then
                        Label2_1.Text = "中分類"
                    Else
                        Label2_1.Text = "小分類"
                    End If
                End With

                ' A True result is treated as "no records": the message is shown and the form
                ' closes before it is displayed.
                If getGraphW(RsG1, RsG2, RsG3) Then setMessage(1, "レコードがありません。") : Me.Close() : Exit Sub

            Case 1 'うるち玄米

                Label2_0.Text = "うるち玄米の"
                With frmMainSokutei.SSActiveTabs2_Genmai
                    If .SelectedIndex = 0 Then
                        Label2_1.Text = "米鑑定"
                    ElseIf .SelectedIndex = 1 Then
                        Label2_1.Text = "主要項目"
                    ElseIf .SelectedIndex = 2 Then
                        Label2_1.Text = "中分類"
                    Else
                        Label2_1.Text = "小分類"
                    End If
                End With

                ' The brown-rice tabs have four entries, so indexes 3 and above read 小分類.
                If getGraphB(RsG1, RsG2, RsG3) Then setMessage(1, "レコードがありません。") : Me.Close() : Exit Sub


            Case 2 '醸造用玄米

                Label2_0.Text = "醸造用玄米の"
                With frmMainSokutei.SSActiveTabs2_Jyouzou
                    If .SelectedIndex = 0 Then
                        Label2_1.Text = "大分類"
                    ElseIf .SelectedIndex = 1 Then
                        Label2_1.Text = "中分類"
                    Else
                        Label2_1.Text = "小分類"
                    End If
                End With

                ' Only RsG1 and RsG2 are filled for this category.
                If getGraphJ(RsG1, RsG2) Then setMessage(1, "レコードがありません。") : Me.Close() : Exit Sub

            Case 3  'その他測定 

                ' No recordsets are loaded here, and pdc1_PrintPage skips its record check for
                ' category 3.
                Label2_0.Text = "その他測定の"
                Label2_1.Text = String.Empty

        End Select

    End Sub

    Private Sub frmS002_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        ' Any exception ends the Try, so the Close calls after the one that failed are skipped and
        ' the error is ignored.
        Try
            RsG1.Close()
            RsG2.Close()
            RsG3.Close()

        Catch ex As Exception

        End Try

    End Sub

    Private Sub SSRibbon1_0_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SSRibbon1_0.Click, SSRibbon1_1.Click
        ' Runs on every click, before either the print or the close action.
        Check_USBKEY()

        Dim V As GrapeCity.Win.Buttons.GcShapeButton = sender

        Me.Cursor = Cursors.WaitCursor

        Select Case V.Name.ToString
            Case "SSRibbon1_0"

                ' GraphGazo is read again in pdc1_PrintPage: 0 draws the graph page.
                GraphGazo = 0
                Me.Cursor = Cursors.WaitCursor
                Mode1()
            Case "SSRibbon1_1"

                ' Exits without restoring the cursor because the form is closing.
                Me.Close()
                Exit Sub

        End Select

        ' Restored only after Mode1 returns, so the wait cursor stays up while the dialog or
        ' preview is open.
        Me.Cursor = Cursors.Default


    End Sub
    Public Sub Mode1()
        Dim bool As Boolean
        bool = True
        Dim frm As New frmS0021

        ' Only 0 and 1 set a name; any other value keeps the previous DocumentName.
        If GraphGazo = 0 Then
            pdc1.DocumentName = "単票印刷(グラフ)印刷"

        ElseIf GraphGazo = 1 Then

            pdc1.DocumentName = "単票印刷(判定)印刷"

        End If

        ' When the printer check fails, nothing is set up or shown.
        If fnc_PrinterChk() = False Then Exit Sub


        Dim ptrSetUp1 As IntPtr = ptrSetUp1.Zero
        Dim ptrSetUp2 As IntPtr = ptrSetUp2.Zero
        Try
            ' GetHdevmode and GetHdevnames return global-memory copies of the printer's DEVMODE
            ' and DEVNAMES; feeding them back into both DefaultPageSettings and PrinterSettings
            ' keeps page and printer settings in step, and the Set calls copy the data, so the
            ' Finally frees both handles with GlobalFree.
            ptrSetUp1 = pdc1.PrinterSettings.GetHdevmode()
            ptrSetUp2 = pdc1.PrinterSettings.GetHdevnames()
            pdc1.DefaultPageSettings.SetHdevmode(ptrSetUp1)
            pdc1.DefaultPageSettings.PrinterSettings.SetHdevnames(ptrSetUp2)
            pdc1.PrinterSettings.SetHdevmode(ptrSetUp1) '<----Modified
            pdc1.PrinterSettings.SetHdevnames(ptrSetUp2) '<----Modified
        Finally
            If ptrSetUp1 <> IntPtr.Zero Then

                GlobalFree(ptrSetUp1)
            End If
            If ptrSetUp2 <> IntPtr.Zero Then
                GlobalFree(ptrSetUp2)
            End If
        End Try


        If Check1.Checked = False Then

            ' Replaces the settings with a fresh PrinterSettings that targets the default printer,
            ' before the dialog is offered.
            pdc1.PrinterSettings = New Printing.PrinterSettings

            pdc1.DefaultPageSettings.Landscape = True

            ' The sheet is a single page, so the dialog's page range is pinned to 1–1 and only
            ' page selection is offered.
            frm.ptg1.Document = pdc1

            frm.ptg1.AllowSelection = False '選択範囲の指定ラジオボタン表示
            frm.ptg1.AllowCurrentPage = False '現在のページ の表示
            frm.ptg1.AllowSomePages = True '印刷ページ範囲　ページ指定
            frm.ptg1.PrinterSettings.Copies = 1
            frm.ptg1.ShowHelp = True
            frm.ptg1.PrinterSettings.MinimumPage = 1
            frm.ptg1.PrinterSettings.MaximumPage = 1
            frm.ptg1.PrinterSettings.FromPage = 1
            frm.ptg1.PrinterSettings.ToPage = 1

            ' An empty name means no default printer is set; the message is shown and the dialog
            ' never opens.
            If pdc1.PrinterSettings.PrinterName = "" Then Call setMessage(1, "通常使うプリンタが選択されていません。") : Exit Sub
            ' Print is only started on OK, and it raises pdc1_PrintPage.
            If frm.ptg1.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then frm.ptg1.Document.Print()

            frm.ptg1.Document = Nothing

            frm = Nothing

        ElseIf Check1.Checked = bool Then

            ' Preview path: the dialog inside frmS0021 is pointed at the same printer pdc1 uses.
            frm.ptg1.PrinterSettings.PrinterName = pdc1.PrinterSettings.PrinterName

            pdc1.DefaultPageSettings.Landscape = True

            If frm.ptg1.PrinterSettings.PrinterName = "" Then Call setMessage(1, "通常使うプリンタが選択されていません。") : Exit Sub

            ' The navigator shows "1 of 1" and all of its move buttons and the position box are
            ' disabled, because there is only one page.
            frm.BindingNavigatorCountItem.Text = "/ 1" '"残り件数事の表記"
            frm.BindingNavigatorPositionItem.Text = 1

            frm.BindingNavigatorMoveLastItem.Enabled = False '件数スライダー　最後のへ　を無効に
            frm.BindingNavigatorMoveFirstItem.Enabled = False '件数スライダー 最初のへ　を無効に
            frm.BindingNavigatorMoveNextItem.Enabled = False '件数スライダー　次の件数へを無効に
            frm.BindingNavigatorMovePreviousItem.Enabled = False '件数スライダー 前の件数へ　無効に

            frm.BindingNavigatorPositionItem.ReadOnly = True '件数手入力　無効に

            frm.ppc1.AutoZoom = True

            ' The preview control and the dialog share pdc1, so the preview renders through the
            ' same PrintPage handler as a real print.
            frm.ptg1.Document = pdc1

            frm.ppc1.Document = pdc1

            ' Modal, so the form is disposed only after the user closes the preview.
            frm.ShowDialog(Me)

            frm.Dispose()

            frm.ptg1.Document = Nothing
            frm.ppc1.Document = Nothing

            frm = Nothing

        End If

        System.GC.Collect()


    End Sub

    Private Sub pdc1_PrintPage(sender As Object, e As Drawing.Printing.PrintPageEventArgs) Handles pdc1.PrintPage

        Select Case cmdsw1
            Case 0, 1, 2

                ' For categories 0–2, an RsG1 with no fields shows the message and draws nothing
                ' on the page.
                If RsG1.Fields.Count = 0 Then
                    setMessage(1, "レコードがありません。") : Exit Sub
                End If

        End Select

        ' The shift is given in world units, which the millimetre page unit set next then scales,
        ' so everything drawn moves up by 5 mm.
        e.Graphics.TranslateTransform(0, -5)

        e.Graphics.PageUnit = Drawing.GraphicsUnit.Millimeter

        If GraphGazo = 0 Then
            ' Only the last argument differs: False when optZenryu is checked, True otherwise.
            If frmMainSokutei.optZenryu.Checked = True Then

                InsatuGraph(e, RsG1, RsG2, RsG3, False)
            Else
                InsatuGraph(e, RsG1, RsG2, RsG3, True)

            End If
        End If

        ' The sample details are copied from the main screen on every page, so the header shows
        ' what is on screen at print time. Combo items are stored as the selected master's code,
        ' which is "-1" when nothing is selected.
        frmMainSokutei.dic分類("サンプルNo") = frmMainSokutei.txtSampleno.Text()
        frmMainSokutei.dic分類("受付コード") = frmMainSokutei.txtUketukecd.Text()
        frmMainSokutei.dic分類("受付日付") = frmMainSokutei.txtUketukedate.Text()
        frmMainSokutei.dic分類("年産") = frmMainSokutei.txtNensan_0.Text()
        frmMainSokutei.dic分類("ロットNo") = frmMainSokutei.txtLotNo_0.Text()
        frmMainSokutei.dic分類("品位コード") = frmMainSokutei.fncMenuCode(MenuData1, frmMainSokutei.cmbHini.SelectedIndex)
        frmMainSokutei.dic分類("品種コード") = frmMainSokutei.fncMenuCode(MenuData2, frmMainSokutei.cmbHinsyu_0.SelectedIndex)
        frmMainSokutei.dic分類("自由日付") = frmMainSokutei.txtFreeDate_0.Text()
        frmMainSokutei.dic分類("自由項目小数点１") = frmMainSokutei.txtFSyousuu1_0.Text()
        frmMainSokutei.dic分類("自由項目小数点２") = frmMainSokutei.txtFSyousuu2_0.Text()
        frmMainSokutei.dic分類("自由項目１コード") = frmMainSokutei.fncMenuCode(MenuData3, frmMainSokutei.cmbKoumoku1_0.SelectedIndex)
        frmMainSokutei.dic分類("自由項目２コード") = frmMainSokutei.fncMenuCode(MenuData4, frmMainSokutei.cmbKoumoku2_0.SelectedIndex)
        frmMainSokutei.dic分類("自由項目３コード") = frmMainSokutei.fncMenuCode(MenuData5, frmMainSokutei.cmbKoumoku3_0.SelectedIndex)
        frmMainSokutei.dic分類("自由項目４コード") = frmMainSokutei.fncMenuCode(MenuData6, frmMainSokutei.cmbKoumoku4_0.SelectedIndex)
        frmMainSokutei.dic分類("メモ") = frmMainSokutei.txtMemo.Text()


        ' The first visible tab control among the four decides the category code passed to Hidari
        ' and Migiue; if none is visible, no header blocks are drawn.
        If frmMainSokutei.SSActiveTabs2_Seimai.Visible = True Then

            Hidari(e, frmMainSokutei.dic分類, 0, frmMainSokutei.SSActiveTabs2_Seimai.SelectedIndex)
            Migiue(e, frmMainSokutei.dic分類, 0, frmMainSokutei.SSActiveTabs2_Seimai.SelectedIndex)

        ElseIf frmMainSokutei.SSActiveTabs2_Genmai.Visible = True Then

            Hidari(e, frmMainSokutei.dic分類, 1, frmMainSokutei.SSActiveTabs2_Genmai.SelectedIndex)
            Migiue(e, frmMainSokutei.dic分類, 1, frmMainSokutei.SSActiveTabs2_Genmai.SelectedIndex)

        ElseIf frmMainSokutei.SSActiveTabs2_Jyouzou.Visible = True Then

            ' The brewing-rice index is shifted by one, so its first tab is passed as 1, not 0.
            Hidari(e, frmMainSokutei.dic分類, 2, frmMainSokutei.SSActiveTabs2_Jyouzou.SelectedIndex + 1)
            Migiue(e, frmMainSokutei.dic分類, 2, frmMainSokutei.SSActiveTabs2_Jyouzou.SelectedIndex + 1)

        ElseIf frmMainSokutei.SSActiveTabs2_Sonohoka.Visible = True Then

            ' This category has no tab choice and always passes 0.
            Hidari(e, frmMainSokutei.dic分類, 3, 0)
            Migiue(e, frmMainSokutei.dic分類, 3, 0)

        End If


    End Sub

End Class
