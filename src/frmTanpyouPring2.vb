' Shows a small print dialog for one measurement sheet and draws that sheet through the pdc2 print
' document. On load it sets labels from the shared category switch cmdsw1 and the selected tab of
' the main measurement form. For categories 0 to 2 it also loads the shared graph recordsets RsG1
' to RsG3. The print button runs Mode2, which copies the current printer's settings into pdc2.
' Mode2 then opens either the standard print dialog or a one-page preview form, depending on
' Check1. Either path raises pdc2_PrintPage, which draws the graph and then the input-data blocks
' from the main form's current values.
Imports ADODB

Imports System.Drawing.Printing
Imports System.Text
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmTanpyouPring2
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally ensures the base form is always disposed, even if disposing the designer
        ' components throws.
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

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTanpyouPring2))
        Me.SSRibbon1_0 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.SSRibbon1_1 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Check1 = New GrapeCity.Win.Buttons.GcCheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2_1 = New System.Windows.Forms.Label()
        Me.Label2_0 = New System.Windows.Forms.Label()
        Me.pdc2 = New System.Drawing.Printing.PrintDocument()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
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
        'frmTanpyouPring2
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmTanpyouPring2"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    ''' <summary>
    ''' SSRibbon1_0 is the print button and SSRibbon1_1 the close button, as dispatched by name in
    ''' SSRibbon1_0_Click.
    ''' </summary>
    Friend WithEvents SSRibbon1_0 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents SSRibbon1_1 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    ''' <summary>
    ''' Check1 starts checked, so by default Mode2 takes the preview-form path rather than the plain
    ''' print dialog.
    ''' </summary>
    Friend WithEvents Check1 As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2_1 As System.Windows.Forms.Label
    Friend WithEvents Label2_0 As System.Windows.Forms.Label
    Friend WithEvents pdc2 As System.Drawing.Printing.PrintDocument


    'クラス
    Private fontSet As Font     'フォントクラス
    Private PenStyle As Pen     '描画オブジェクト
    Private Align As StringFormat   '文字の配置等を行う際に用いる文字レイアウト情報
    Private Count1 As Integer '共通項目
    Private Count2 As Integer '個別項目
    'フラグ
    Private Nintei As Boolean   '認定日グラフ

    'レコードセット
    Private Rs4 As ADODB.Recordset
    Private DV As System.Data.DataView
    'RECTのカウンター
    Private iP As Integer
    Private iG As Integer 'グラフのカウンター
    Private DM As Date '測定日のセット用
    'ポイントをつけて移動
    Private i As Integer '円のループ用
    Private i2 As Integer '上のループの裏
    Private i3 As Integer '棒グラフ用
    Private L As Long
    Private s As String
    Private sH As String
    Private sM As String
    Private SJ As Encoding
#Region "印刷の設定及び実行"
    ''' <summary>
    ''' Releases the global memory blocks returned by GetHdevmode and GetHdevnames, which the caller
    ''' must free.
    ''' </summary>
    Private Declare Function GlobalFree Lib "kernel32.dll" (ByVal hMem As IntPtr) As IntPtr

    ''' <summary>
    ''' For cmdsw1 0 to 2, the graph loader fills the shared recordsets. A nonzero return is treated
    ''' as no records, so the form reports it and closes at once. Category 3 loads nothing.
    ''' </summary>
    Private Sub frmTanpyouPring2_Load(sender As Object, e As EventArgs)
        Me.Icon = New Icon(GetIcon())
        Me.Text = GetFrmtitle()


        Select Case cmdsw1
            Case 0
                Label2_0.Text = "うるち精米の"

                Select Case frmMainSokutei.SSActiveTabs2_Seimai.SelectedIndex
                    Case 0 : Label2_1.Text = "米鑑定"
                    Case 1 : Label2_1.Text = "中分類"
                    Case Else : Label2_1.Text = "小分類"
                End Select
                If getGraphW(RsG1, RsG2, RsG3) <> 0 Then
                    setMessage(1, "レコードがありません。")
                    Me.Close()

                End If

            Case 1
                Label2_0.Text = "うるち玄米の"
                Select Case frmMainSokutei.SSActiveTabs2_Genmai.SelectedIndex
                    Case 0 : Label2_1.Text = "米鑑定"
                    Case 1 : Label2_1.Text = "主要項目"
                    Case 2 : Label2_1.Text = "中分類"
                    Case Else : Label2_1.Text = "小分類"
                End Select

                If getGraphB(RsG1, RsG2, RsG3) <> 0 Then
                    setMessage(1, "レコードがありません。")
                    Me.Close()

                End If

            Case 2
                Label2_0.Text = "醸造用玄米の"

                Select Case frmMainSokutei.SSActiveTabs2_Jyouzou.SelectedIndex
                    Case 0 : Label2_1.Text = "大分類"
                    Case 1 : Label2_1.Text = "中分類"
                    Case Else : Label2_1.Text = "小分類"
                End Select

                ' This loader receives only RsG1 and RsG2, so RsG3 keeps whatever it held before.
                If getGraphJ(RsG1, RsG2) <> 0 Then
                    setMessage(1, "レコードがありません。")
                    Me.Close()

                End If


            Case 3
                Label2_0.Text = "その他測定の"
                Label2_1.Text = String.Empty

        End Select


    End Sub

    ''' <summary>
    ''' All three closes share one Try, so an exception on RsG1 skips closing RsG2 and RsG3. The
    ''' empty Catch keeps a failed close, such as on an already-closed recordset, from stopping the
    ''' form from closing.
    ''' </summary>
    Private Sub frmTanpyouPring2_FormClosing(sender As Object, e As FormClosingEventArgs)
        Try
            RsG1.Close()
            RsG2.Close()
            RsG3.Close()
        Catch ex As Exception
        End Try


    End Sub

    Private Sub SSRibbon1_0_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles SSRibbon1_1.Click, _
            SSRibbon1_0.Click
        ' Called before any branch, so even the close button passes through this check first.
        Call Check_USBKEY()

        Dim sName As String
        Dim btn As GrapeCity.Win.Buttons.GcShapeButton = CType(sender, GrapeCity.Win.Buttons.GcShapeButton)
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        sName = btn.Name.ToString
        Select Case sName
            Case "SSRibbon1_0"
                '印刷
                GraphGazo = 0
                Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
                Call Mode2()
            Case "SSRibbon1_2"
                '画像化
                GraphGazo = 1
                Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
                Call Mode2()
            Case "SSRibbon1_1"
                '閉じる
                Me.Close()
                ' Exit Sub skips the cursor reset, since the form is closing.
                Exit Sub
        End Select
        Me.Cursor = System.Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' Copies the current printer's paper and device settings into pdc2 before showing either
    ''' dialog. Each early Exit Sub leaves the dialog form undisplayed.
    ''' </summary>
    Private Sub Mode2()

        Dim bResult As Boolean = True
        Dim hDevmode As IntPtr
        Dim hDevnames As IntPtr
        Dim PageSetting As New frmS0021

        If GraphGazo = 0 Then
            pdc2.DocumentName = "単票印刷(グラフ)印刷"
        ElseIf GraphGazo = 1 Then
            'レシートの単票時
            pdc2.DocumentName = "単票印刷(判定)印刷"
        End If


        '印刷時のPC確認
        If fnc_PrinterChk() = False Then Exit Sub

        hDevmode = IntPtr.Zero
        hDevnames = IntPtr.Zero
        Try

            ' Each Get call allocates a new global handle. Applying them to both
            ' DefaultPageSettings and PrinterSettings keeps the page size and target printer in
            ' step. The Finally frees both handles even if a Set call throws, and the zero checks
            ' skip any handle that was never obtained.
            hDevmode = pdc2.PrinterSettings.GetHdevmode()
            hDevnames = pdc2.PrinterSettings.GetHdevnames()
            '紙の設定
            pdc2.DefaultPageSettings.SetHdevmode(hDevmode)
            pdc2.DefaultPageSettings.PrinterSettings.SetHdevnames(hDevnames)
            '通常使うプリンタの設定
            pdc2.PrinterSettings.SetHdevmode(hDevmode)
            pdc2.PrinterSettings.SetHdevnames(hDevnames)
        Finally
            If hDevmode <> IntPtr.Zero Then
                GlobalFree(hDevmode)
            End If
            If hDevnames <> IntPtr.Zero Then
                GlobalFree(hDevnames)
            End If

        End Try

        ' The unchecked path replaces the copied settings with fresh default-printer settings,
        ' then limits the dialog to exactly page 1 of 1.
        If Check1.Checked = False Then
            '単票印刷
            pdc2.PrinterSettings = New System.Drawing.Printing.PrinterSettings

            pdc2.DefaultPageSettings.Landscape = True
            '通常印刷
            PageSetting.ptg1.Document = pdc2
            PageSetting.ptg1.AllowSelection = False
            PageSetting.ptg1.AllowCurrentPage = False
            PageSetting.ptg1.AllowSomePages = True
            PageSetting.ptg1.PrinterSettings.Copies = 1

            PageSetting.ptg1.ShowHelp = True
            PageSetting.ptg1.PrinterSettings.MinimumPage = 1
            PageSetting.ptg1.PrinterSettings.MaximumPage = 1

            PageSetting.ptg1.PrinterSettings.FromPage = 1
            PageSetting.ptg1.PrinterSettings.ToPage = 1
            ' An empty name here means there is no default printer, so the message is shown and
            ' nothing is printed.
            If pdc2.PrinterSettings.PrinterName = String.Empty Then
                setMessage(1, "通常使うプリンタが選択されていません。")
                Exit Sub

            End If
            ' Printing starts only when the dialog returns OK. Cancel just detaches the document.
            If PageSetting.ptg1.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                PageSetting.ptg1.Document.Print()
            End If
            PageSetting.ptg1.Document = Nothing
            PageSetting = Nothing

        Else
            ' bResult is always True, so this is simply the checked case. The preview form gets
            ' the same printer name and landscape page.
            If Check1.Checked = bResult Then


                PageSetting.ptg1.PrinterSettings.PrinterName = pdc2.PrinterSettings.PrinterName

                pdc2.DefaultPageSettings.Landscape = True

                If PageSetting.ptg1.PrinterSettings.PrinterName = "" Then
                    setMessage(1, "通常使うプリンタが選択されていません。")
                    Exit Sub

                End If
                ' The navigator is fixed at "1 / 1" with all move buttons disabled, because pdc2
                ' always produces a single page.
                PageSetting.BindingNavigatorCountItem.Text = "/ " & 1
                PageSetting.BindingNavigatorPositionItem.Text = 1

                PageSetting.BindingNavigatorMoveLastItem.Enabled = False
                PageSetting.BindingNavigatorMoveFirstItem.Enabled = False
                PageSetting.BindingNavigatorMoveNextItem.Enabled = False
                PageSetting.BindingNavigatorMovePreviousItem.Enabled = False
                PageSetting.BindingNavigatorPositionItem.ReadOnly = True
                PageSetting.ppc1.AutoZoom = True
                PageSetting.ptg1.Document = Me.pdc2
                ' Both the preview control and the form's print dialog point at pdc2, so
                ' previewing and printing both raise pdc2_PrintPage.
                PageSetting.ppc1.Document = Me.pdc2

                PageSetting.ShowDialog(Me)


                PageSetting.Dispose()
                PageSetting.ptg1.Document = Nothing
                PageSetting.ppc1.Document = Nothing
                PageSetting = Nothing

            End If
        End If
        ' Forces a collection after either path. It is reached only when no early Exit Sub
        ' occurred.
        System.GC.Collect()

    End Sub
    ''' <summary>
    ''' Draws the single page. HasMorePages is never set, so each run produces exactly one page. For
    ''' categories 0 to 2, a RsG1 with no fields stops drawing after a message, which leaves a blank
    ''' page.
    ''' </summary>
    Private Sub pdc2_PrintPage(sender As Object, e As PrintPageEventArgs) Handles pdc2.PrintPage

        Select Case cmdsw1
            Case 0, 1, 2
                If RsG1.Fields.Count = 0 Then
                    setMessage(1, "レコードがありません。")
                    Exit Sub
                End If
            Case 3
        End Select

        ' The world transform is applied before page-unit scaling, so once PageUnit is set below,
        ' this shift moves everything up 5 mm.
        e.Graphics.TranslateTransform(0, -5)
        ' All coordinates used by InsatuGraph2, Hidari2 and Migiue2 are in
        ' millimetres.
        e.Graphics.PageUnit = GraphicsUnit.Millimeter

        If GraphGazo = 0 Then


            ' When optZenryu is checked, the graph routine gets False as its last argument.
            ' Otherwise it gets True.
            If frmMainSokutei.optZenryu.Checked = True Then
                InsatuGraph2(e, RsG1, RsG2, RsG3, False)
            Else
                InsatuGraph2(e, RsG1, RsG2, RsG3, True)
            End If

        End If


        '入力情報の１コマ目・２コマ目入力
        '1コマ目基本情報
        frmMainSokutei.dic分類("サンプルNo") = frmMainSokutei.txtSampleno.Text
        ' Refreshes the main form's shared dic分類 dictionary from its current inputs on every page.
        ' Combo boxes supply SelectedIndex as text, so a combo with no selection stores "-1".
        frmMainSokutei.dic分類("受付コード") = frmMainSokutei.txtUketukecd.Text
        frmMainSokutei.dic分類("受付日付") = frmMainSokutei.txtUketukedate.Text
        frmMainSokutei.dic分類("年産") = frmMainSokutei.txtNensan_0.Text
        frmMainSokutei.dic分類("ロットNo") = frmMainSokutei.txtLotNo_0.Text
        frmMainSokutei.dic分類("品位コード") = frmMainSokutei.cmbHini.SelectedIndex.ToString()
        frmMainSokutei.dic分類("品種コード") = frmMainSokutei.cmbHinsyu_0.Text
        frmMainSokutei.dic分類("自由日付") = frmMainSokutei.txtFreeDate_0.Text
        frmMainSokutei.dic分類("自由項目小数点１") = frmMainSokutei.txtFSyousuu1_0.Text
        frmMainSokutei.dic分類("自由項目小数点２") = frmMainSokutei.txtFSyousuu2_0.Text
        frmMainSokutei.dic分類("自由項目１コード") = frmMainSokutei.cmbKoumoku1_0.SelectedIndex.ToString()
        frmMainSokutei.dic分類("自由項目２コード") = frmMainSokutei.cmbKoumoku2_0.SelectedIndex.ToString()
        frmMainSokutei.dic分類("自由項目３コード") = frmMainSokutei.cmbKoumoku3_0.SelectedIndex.ToString()
        frmMainSokutei.dic分類("自由項目４コード") = frmMainSokutei.cmbKoumoku4_0.SelectedIndex.ToString()
        frmMainSokutei.dic分類("メモ") = frmMainSokutei.txtMemo.Text

        ' The first visible tab set picks category index 0 to 3 for both the left block and the
        ' upper-right block. If none is visible, only the graph, if any, is drawn.
        If frmMainSokutei.SSActiveTabs2_Seimai.Visible = True Then
            Call Hidari2(e, frmMainSokutei.dic分類, 0, frmMainSokutei.SSActiveTabs2_Seimai.SelectedIndex, False)
            Call Migiue2(e, frmMainSokutei.dic分類, 0, frmMainSokutei.SSActiveTabs2_Seimai.SelectedIndex)
        ElseIf frmMainSokutei.SSActiveTabs2_Genmai.Visible = True Then
            Call Hidari2(e, frmMainSokutei.dic分類, 1, frmMainSokutei.SSActiveTabs2_Genmai.SelectedIndex, False)
            Call Migiue2(e, frmMainSokutei.dic分類, 1, frmMainSokutei.SSActiveTabs2_Genmai.SelectedIndex)
        ElseIf frmMainSokutei.SSActiveTabs2_Jyouzou.Visible = True Then
            ' The Jyouzou tab index is shifted by one, so selecting its first tab (大分類, index 0)
            ' passes 1.
            Call Hidari2(e, frmMainSokutei.dic分類, 2, frmMainSokutei.SSActiveTabs2_Jyouzou.SelectedIndex + 1, False)
            Call Migiue2(e, frmMainSokutei.dic分類, 2, frmMainSokutei.SSActiveTabs2_Jyouzou.SelectedIndex + 1)
        ElseIf frmMainSokutei.SSActiveTabs2_Sonohoka.Visible = True Then
            ' The Sonohoka category always passes sub-index 0, whatever its tab.
            Call Hidari2(e, frmMainSokutei.dic分類, 3, 0, False)
            Call Migiue2(e, frmMainSokutei.dic分類, 3, 0)
        End If
    End Sub


#End Region

End Class
