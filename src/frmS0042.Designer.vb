<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmS0042
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナに必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナに必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmS0042))
		Dim DateYearDisplayField2 As GrapeCity.Win.Editors.Fields.DateYearDisplayField = New GrapeCity.Win.Editors.Fields.DateYearDisplayField
		Dim DateLiteralDisplayField4 As GrapeCity.Win.Editors.Fields.DateLiteralDisplayField = New GrapeCity.Win.Editors.Fields.DateLiteralDisplayField
		Dim DateMonthDisplayField3 As GrapeCity.Win.Editors.Fields.DateMonthDisplayField = New GrapeCity.Win.Editors.Fields.DateMonthDisplayField
		Dim DateLiteralDisplayField3 As GrapeCity.Win.Editors.Fields.DateLiteralDisplayField = New GrapeCity.Win.Editors.Fields.DateLiteralDisplayField
		Dim DateDayDisplayField2 As GrapeCity.Win.Editors.Fields.DateDayDisplayField = New GrapeCity.Win.Editors.Fields.DateDayDisplayField
		Dim DateYearField2 As GrapeCity.Win.Editors.Fields.DateYearField = New GrapeCity.Win.Editors.Fields.DateYearField
		Dim DateLiteralField3 As GrapeCity.Win.Editors.Fields.DateLiteralField = New GrapeCity.Win.Editors.Fields.DateLiteralField
		Dim DateMonthField2 As GrapeCity.Win.Editors.Fields.DateMonthField = New GrapeCity.Win.Editors.Fields.DateMonthField
		Dim DateLiteralField4 As GrapeCity.Win.Editors.Fields.DateLiteralField = New GrapeCity.Win.Editors.Fields.DateLiteralField
		Dim DateDayField2 As GrapeCity.Win.Editors.Fields.DateDayField = New GrapeCity.Win.Editors.Fields.DateDayField
		Me.Label1 = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.Label3 = New System.Windows.Forms.Label
		Me.Label4 = New System.Windows.Forms.Label
		Me.GcShortcut1 = New GrapeCity.Win.Editors.GcShortcut(Me.components)
		Me.dateKakou = New GrapeCity.Win.Editors.GcDateTime(Me.components)
		Me.DropDownButton1 = New GrapeCity.Win.Editors.DropDownButton
		Me.cmbHinsyuJundo = New GrapeCity.Win.Editors.GcComboBox(Me.components)
		Me.DropDownButton2 = New GrapeCity.Win.Editors.DropDownButton
		Me.cmbHini = New GrapeCity.Win.Editors.GcComboBox(Me.components)
		Me.DropDownButton3 = New GrapeCity.Win.Editors.DropDownButton
		Me.btnKakutei = New GrapeCity.Win.Buttons.GcShapeButton
		Me.btnBack = New GrapeCity.Win.Buttons.GcShapeButton
		Me.Check1 = New System.Windows.Forms.CheckBox
		Me.pdc1 = New System.Drawing.Printing.PrintDocument
		Me.SSPanel1 = New System.Windows.Forms.Panel
		CType(Me.dateKakou, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.cmbHinsyuJundo, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.cmbHini, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SSPanel1.SuspendLayout()
		Me.SuspendLayout()
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.Color.Transparent
		resources.ApplyResources(Me.Label1, "Label1")
		Me.Label1.Name = "Label1"
		'
		'Label2
		'
		Me.Label2.BackColor = System.Drawing.Color.Transparent
		resources.ApplyResources(Me.Label2, "Label2")
		Me.Label2.Name = "Label2"
		'
		'Label3
		'
		Me.Label3.BackColor = System.Drawing.Color.Transparent
		resources.ApplyResources(Me.Label3, "Label3")
		Me.Label3.Name = "Label3"
		'
		'Label4
		'
		Me.Label4.BackColor = System.Drawing.Color.Transparent
		resources.ApplyResources(Me.Label4, "Label4")
		Me.Label4.Name = "Label4"
		'
		'dateKakou
		'
		Me.dateKakou.ContentAlignment = System.Drawing.ContentAlignment.MiddleLeft
		DateYearDisplayField2.ShowLeadingZero = True
		DateLiteralDisplayField4.Text = "/"
		DateMonthDisplayField3.ShowLeadingZero = True
		DateLiteralDisplayField3.Text = "/"
		DateDayDisplayField2.ShowLeadingZero = True
		Me.dateKakou.DisplayFields.AddRange(New GrapeCity.Win.Editors.Fields.DateDisplayField() {DateYearDisplayField2, DateLiteralDisplayField4, DateMonthDisplayField3, DateLiteralDisplayField3, DateDayDisplayField2})
		DateLiteralField3.Text = "/"
		DateLiteralField4.Text = "/"
		Me.dateKakou.Fields.AddRange(New GrapeCity.Win.Editors.Fields.DateField() {DateYearField2, DateLiteralField3, DateMonthField2, DateLiteralField4, DateDayField2})
		resources.ApplyResources(Me.dateKakou, "dateKakou")
		Me.dateKakou.Name = "dateKakou"
		Me.GcShortcut1.SetShortcuts(Me.dateKakou, New GrapeCity.Win.Editors.ShortcutCollection(New System.Windows.Forms.Keys() {System.Windows.Forms.Keys.F2, System.Windows.Forms.Keys.F5, CType(System.Windows.Forms.Keys.LButton Or System.Windows.Forms.Keys.MButton Or System.Windows.Forms.Keys.Back Or System.Windows.Forms.Keys.Control, System.Windows.Forms.Keys)}, New Object() {Me.dateKakou, Me.dateKakou, Me.dateKakou}, New String() {"ShortcutClear", "SetNow", "ApplyRecommendedValue"}))
		Me.dateKakou.SideButtons.AddRange(New GrapeCity.Win.Editors.SideButtonBase() {Me.DropDownButton1})
		Me.dateKakou.Value = Nothing
		'
		'DropDownButton1
		'
		Me.DropDownButton1.Name = "DropDownButton1"
		'
		'cmbHinsyuJundo
		'
		Me.cmbHinsyuJundo.ContentAlignment = System.Drawing.ContentAlignment.MiddleLeft
		Me.cmbHinsyuJundo.ListHeaderPane.Height = 23
		Me.cmbHinsyuJundo.ListHeaderPane.Visible = False
		resources.ApplyResources(Me.cmbHinsyuJundo, "cmbHinsyuJundo")
		Me.cmbHinsyuJundo.Name = "cmbHinsyuJundo"
		Me.GcShortcut1.SetShortcuts(Me.cmbHinsyuJundo, New GrapeCity.Win.Editors.ShortcutCollection(New System.Windows.Forms.Keys() {System.Windows.Forms.Keys.F2}, New Object() {Me.cmbHinsyuJundo}, New String() {"ShortcutClear"}))
		Me.cmbHinsyuJundo.ShowContextMenu = False
		Me.cmbHinsyuJundo.SideButtons.AddRange(New GrapeCity.Win.Editors.SideButtonBase() {Me.DropDownButton2})
		'
		'DropDownButton2
		'
		Me.DropDownButton2.Name = "DropDownButton2"
		'
		'cmbHini
		'
		Me.cmbHini.ContentAlignment = System.Drawing.ContentAlignment.MiddleLeft
		Me.cmbHini.ListHeaderPane.Height = 23
		Me.cmbHini.ListHeaderPane.Visible = False
		resources.ApplyResources(Me.cmbHini, "cmbHini")
		Me.cmbHini.Name = "cmbHini"
		Me.GcShortcut1.SetShortcuts(Me.cmbHini, New GrapeCity.Win.Editors.ShortcutCollection(New System.Windows.Forms.Keys() {System.Windows.Forms.Keys.F2}, New Object() {Me.cmbHini}, New String() {"ShortcutClear"}))
		Me.cmbHini.ShowContextMenu = False
		Me.cmbHini.SideButtons.AddRange(New GrapeCity.Win.Editors.SideButtonBase() {Me.DropDownButton3})
		'
		'DropDownButton3
		'
		Me.DropDownButton3.Name = "DropDownButton3"
		'
		'btnKakutei
		'
		Me.btnKakutei.ActiveImage = CType(resources.GetObject("btnKakutei.ActiveImage"), System.Drawing.Image)
		Me.btnKakutei.Cursor = System.Windows.Forms.Cursors.Hand
		Me.btnKakutei.DefaultImage = CType(resources.GetObject("btnKakutei.DefaultImage"), System.Drawing.Image)
		Me.btnKakutei.DisableImage = CType(resources.GetObject("btnKakutei.DisableImage"), System.Drawing.Image)
		Me.btnKakutei.HoverImage = CType(resources.GetObject("btnKakutei.HoverImage"), System.Drawing.Image)
		resources.ApplyResources(Me.btnKakutei, "btnKakutei")
		Me.btnKakutei.Name = "btnKakutei"
		Me.btnKakutei.NormalImage = CType(resources.GetObject("btnKakutei.NormalImage"), System.Drawing.Image)
		Me.btnKakutei.PressedImage = CType(resources.GetObject("btnKakutei.PressedImage"), System.Drawing.Image)
		Me.btnKakutei.TabStop = False
		Me.btnKakutei.UseVisualStyleBackColor = True
		'
		'btnBack
		'
		Me.btnBack.ActiveImage = CType(resources.GetObject("btnBack.ActiveImage"), System.Drawing.Image)
		Me.btnBack.Cursor = System.Windows.Forms.Cursors.Hand
		Me.btnBack.DefaultImage = CType(resources.GetObject("btnBack.DefaultImage"), System.Drawing.Image)
		Me.btnBack.DisableImage = CType(resources.GetObject("btnBack.DisableImage"), System.Drawing.Image)
		Me.btnBack.HoverImage = CType(resources.GetObject("btnBack.HoverImage"), System.Drawing.Image)
		resources.ApplyResources(Me.btnBack, "btnBack")
		Me.btnBack.Name = "btnBack"
		Me.btnBack.NormalImage = CType(resources.GetObject("btnBack.NormalImage"), System.Drawing.Image)
		Me.btnBack.PressedImage = CType(resources.GetObject("btnBack.PressedImage"), System.Drawing.Image)
		Me.btnBack.TabStop = False
		Me.btnBack.UseVisualStyleBackColor = True
		'
		'Check1
		'
		Me.Check1.Checked = True
		Me.Check1.CheckState = System.Windows.Forms.CheckState.Checked
		resources.ApplyResources(Me.Check1, "Check1")
		Me.Check1.Name = "Check1"
		Me.Check1.UseVisualStyleBackColor = True
		'
		'pdc1
		'
		Me.pdc1.DocumentName = "シール印刷"
		'
		'SSPanel1
		'
		resources.ApplyResources(Me.SSPanel1, "SSPanel1")
		Me.SSPanel1.Controls.Add(Me.btnKakutei)
		Me.SSPanel1.Controls.Add(Me.btnBack)
		Me.SSPanel1.Name = "SSPanel1"
		'
		'frmS0042
		'
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
		resources.ApplyResources(Me, "$this")
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ControlBox = False
		Me.Controls.Add(Me.cmbHini)
		Me.Controls.Add(Me.SSPanel1)
		Me.Controls.Add(Me.Check1)
		Me.Controls.Add(Me.cmbHinsyuJundo)
		Me.Controls.Add(Me.dateKakou)
		Me.Controls.Add(Me.Label4)
		Me.Controls.Add(Me.Label3)
		Me.Controls.Add(Me.Label2)
		Me.Controls.Add(Me.Label1)
		Me.DoubleBuffered = True
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.KeyPreview = True
		Me.MaximizeBox = False
		Me.Name = "frmS0042"
		CType(Me.dateKakou, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.cmbHinsyuJundo, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.cmbHini, System.ComponentModel.ISupportInitialize).EndInit()
		Me.SSPanel1.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents Label4 As System.Windows.Forms.Label
	Friend WithEvents GcShortcut1 As GrapeCity.Win.Editors.GcShortcut
	Friend WithEvents dateKakou As GrapeCity.Win.Editors.GcDateTime
	Friend WithEvents DropDownButton1 As GrapeCity.Win.Editors.DropDownButton
	Friend WithEvents cmbHinsyuJundo As GrapeCity.Win.Editors.GcComboBox
	Friend WithEvents DropDownButton2 As GrapeCity.Win.Editors.DropDownButton
	Friend WithEvents btnKakutei As GrapeCity.Win.Buttons.GcShapeButton
	Friend WithEvents btnBack As GrapeCity.Win.Buttons.GcShapeButton
	Friend WithEvents Check1 As System.Windows.Forms.CheckBox
	Friend WithEvents pdc1 As System.Drawing.Printing.PrintDocument
	Friend WithEvents SSPanel1 As System.Windows.Forms.Panel
	Friend WithEvents cmbHini As GrapeCity.Win.Editors.GcComboBox
	Friend WithEvents DropDownButton3 As GrapeCity.Win.Editors.DropDownButton
End Class
