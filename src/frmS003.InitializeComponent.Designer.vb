Partial Class frmS003
	Inherits System.Windows.Forms.Form

#Region "Windows フォーム デザイナーで生成されたコード "

	'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
	'Windows フォーム デザイナーを使用して変更できます。  
	'コード エディターなどを使用して変更しないでください。
	<System.Diagnostics.DebuggerStepThrough()>
	Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmS003))
        Dim NoPrinterPrintInfo1 As FarPoint.Win.Spread.NoPrinterPrintInfo = New FarPoint.Win.Spread.NoPrinterPrintInfo()
        Me.VSDraw1 = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.vaSpread1 = New FarPoint.Win.Spread.FpSpread()
        Me.vaSpread1_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.SSActiveTabs1_1 = New GrapeCity.Win.Containers.GcTabControl()
        Me.GcTabPage2 = New GrapeCity.Win.Containers.GcTabPage()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.SSOption2_11 = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.SSOption2_10 = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.SSOption2_9 = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.SSOption2_8 = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.SSOption2_7 = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.SSOption4_7 = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.SSOption4_6 = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.SSOption2_6 = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.GcTabPage3 = New GrapeCity.Win.Containers.GcTabPage()
        Me.SSOption3_7 = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.SSOption3_5 = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.SSOption3_6 = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.SSOption3_4 = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.GcTabPage1 = New GrapeCity.Win.Containers.GcTabPage()
        Me.SSOption5_10 = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.SSOption5_9 = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.SSOption5_8 = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.SSOption5_7 = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.SSOption5_6 = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.SSActiveTabs1_0 = New GrapeCity.Win.Containers.GcTabControl()
        Me.GcTabPage5 = New GrapeCity.Win.Containers.GcTabPage()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.SSOption2_5 = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.SSOption2_4 = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.SSOption2_3 = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.SSOption2_2 = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.SSOption2_1 = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.SSOption2_0 = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.SSOption4_3 = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.SSOption4_2 = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.GcTabPage6 = New GrapeCity.Win.Containers.GcTabPage()
        Me.SSOption3_3 = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.SSOption3_1 = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.SSOption3_2 = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.SSOption3_0 = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.GcTabPage4 = New GrapeCity.Win.Containers.GcTabPage()
        Me.SSOption5_3 = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.SSOption5_2 = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.SSOption5_1 = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.SSOption5_0 = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label2_4 = New System.Windows.Forms.Label()
        Me.Label2_3 = New System.Windows.Forms.Label()
        Me.Label2_2 = New System.Windows.Forms.Label()
        Me.Label2_1 = New System.Windows.Forms.Label()
        Me.Text1_4 = New GrapeCity.Win.Editors.GcTextBox(Me.components)
        Me.Text1_3 = New GrapeCity.Win.Editors.GcTextBox(Me.components)
        Me.Text1_2 = New GrapeCity.Win.Editors.GcTextBox(Me.components)
        Me.Text1_1 = New GrapeCity.Win.Editors.GcTextBox(Me.components)
        Me.Text1_0 = New GrapeCity.Win.Editors.GcTextBox(Me.components)
        Me.Label2_0 = New System.Windows.Forms.Label()
        Me.GcShortcut1 = New GrapeCity.Win.Editors.GcShortcut(Me.components)
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Image_GenmaiS = New System.Windows.Forms.Panel()
        Me.SSRibbon1_2 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.SSRibbon1_4 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.SSRibbon1_5 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.Image_SeimaiS = New System.Windows.Forms.Panel()
        Me.Label3_2 = New System.Windows.Forms.Label()
        Me.Label3_1 = New System.Windows.Forms.Label()
        Me.Label3_0 = New System.Windows.Forms.Label()
        Me.pdc1 = New System.Drawing.Printing.PrintDocument()
        CType(Me.VSDraw1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.vaSpread1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.vaSpread1_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SSActiveTabs1_1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SSActiveTabs1_1.SuspendLayout()
        Me.GcTabPage2.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.GcTabPage3.SuspendLayout()
        Me.GcTabPage1.SuspendLayout()
        CType(Me.SSActiveTabs1_0, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SSActiveTabs1_0.SuspendLayout()
        Me.GcTabPage5.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.GcTabPage6.SuspendLayout()
        Me.GcTabPage4.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.Text1_4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text1_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text1_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text1_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text1_0, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'VSDraw1
        '
        Me.VSDraw1.BackColor = System.Drawing.SystemColors.ButtonHighlight
        resources.ApplyResources(Me.VSDraw1, "VSDraw1")
        Me.VSDraw1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.VSDraw1.Name = "VSDraw1"
        Me.VSDraw1.TabStop = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'vaSpread1
        '
        resources.ApplyResources(Me.vaSpread1, "vaSpread1")
        Me.vaSpread1.BackColor = System.Drawing.SystemColors.Control
        Me.vaSpread1.Name = "vaSpread1"
        Me.vaSpread1.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.vaSpread1_Sheet1})
        '
        'vaSpread1_Sheet1
        '
        Me.vaSpread1_Sheet1.Reset()
        Me.vaSpread1_Sheet1.SheetName = "Sheet1"
        '  Formulas and custom names must be loaded with R1C1 reference style
        Me.vaSpread1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.vaSpread1_Sheet1.ColumnCount = 4
        Me.vaSpread1_Sheet1.RowCount = 10
        Me.vaSpread1_Sheet1.ActiveSkin = New FarPoint.Win.Spread.SheetSkin("Bunpuyou", System.Drawing.SystemColors.Control, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Color.LightGray, FarPoint.Win.Spread.GridLines.Both, System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(210, Byte), Integer)), System.Drawing.Color.Empty, System.Drawing.Color.White, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Color.Empty, False, False, False, False, False, True, False, True, "HeaderDefault", "HeaderDefault", "HeaderDefault", "DataAreaDefault", "HeaderDefault")
        Me.vaSpread1_Sheet1.ColumnFooter.Columns.Get(-1).VisualStyles = FarPoint.Win.VisualStyles.Auto
        Me.vaSpread1_Sheet1.ColumnFooter.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.vaSpread1_Sheet1.ColumnFooter.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.vaSpread1_Sheet1.ColumnFooter.DefaultStyle.Parent = "HeaderDefault"
        Me.vaSpread1_Sheet1.ColumnFooter.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.vaSpread1_Sheet1.ColumnFooter.DefaultStyle.VisualStyles = FarPoint.Win.VisualStyles.Auto
        Me.vaSpread1_Sheet1.ColumnFooter.Rows.Get(-1).VisualStyles = FarPoint.Win.VisualStyles.Auto
        Me.vaSpread1_Sheet1.ColumnFooterSheetCornerStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.vaSpread1_Sheet1.ColumnFooterSheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.vaSpread1_Sheet1.ColumnFooterSheetCornerStyle.Parent = "HeaderDefault"
        Me.vaSpread1_Sheet1.ColumnFooterSheetCornerStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.vaSpread1_Sheet1.ColumnFooterSheetCornerStyle.VisualStyles = FarPoint.Win.VisualStyles.Auto
        Me.vaSpread1_Sheet1.ColumnHeader.Columns.Get(-1).VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.vaSpread1_Sheet1.ColumnHeader.DefaultStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.vaSpread1_Sheet1.ColumnHeader.DefaultStyle.ForeColor = System.Drawing.Color.White
        Me.vaSpread1_Sheet1.ColumnHeader.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.vaSpread1_Sheet1.ColumnHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.vaSpread1_Sheet1.ColumnHeader.DefaultStyle.Parent = "HeaderDefault"
        Me.vaSpread1_Sheet1.ColumnHeader.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.vaSpread1_Sheet1.ColumnHeader.DefaultStyle.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.vaSpread1_Sheet1.ColumnHeader.Rows.Get(-1).VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.vaSpread1_Sheet1.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.vaSpread1_Sheet1.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.vaSpread1_Sheet1.DefaultStyle.Parent = "DataAreaDefault"
        Me.vaSpread1_Sheet1.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.vaSpread1_Sheet1.FilterBar.DefaultStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.vaSpread1_Sheet1.FilterBar.DefaultStyle.ForeColor = System.Drawing.Color.White
        Me.vaSpread1_Sheet1.FilterBar.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.vaSpread1_Sheet1.FilterBar.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.vaSpread1_Sheet1.FilterBar.DefaultStyle.Parent = "FilterBarDefault"
        Me.vaSpread1_Sheet1.FilterBar.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.vaSpread1_Sheet1.FilterBar.DefaultStyle.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.vaSpread1_Sheet1.FilterBarHeaderStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.vaSpread1_Sheet1.FilterBarHeaderStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.vaSpread1_Sheet1.FilterBarHeaderStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.vaSpread1_Sheet1.FilterBarHeaderStyle.Parent = "RowHeaderDefault"
        Me.vaSpread1_Sheet1.FilterBarHeaderStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.vaSpread1_Sheet1.FilterBarHeaderStyle.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.vaSpread1_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.SingleSelect
        NoPrinterPrintInfo1.Bounds = New System.Drawing.Rectangle(0, 0, 816, 11)
        NoPrinterPrintInfo1.HardMarginX = 0!
        NoPrinterPrintInfo1.HardMarginY = 0!
        NoPrinterPrintInfo1.SupportColor = True
        Me.vaSpread1_Sheet1.PrintInfo.NoPrinterSetting = NoPrinterPrintInfo1
        Me.vaSpread1_Sheet1.PrintInfo.ZoomFactor = 1.0!
        Me.vaSpread1_Sheet1.RowHeader.Columns.Get(-1).Resizable = False
        Me.vaSpread1_Sheet1.RowHeader.Columns.Get(-1).VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.vaSpread1_Sheet1.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.vaSpread1_Sheet1.RowHeader.DefaultStyle.ForeColor = System.Drawing.Color.White
        Me.vaSpread1_Sheet1.RowHeader.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.vaSpread1_Sheet1.RowHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.vaSpread1_Sheet1.RowHeader.DefaultStyle.Parent = "RowHeaderDefault"
        Me.vaSpread1_Sheet1.RowHeader.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.vaSpread1_Sheet1.RowHeader.DefaultStyle.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.vaSpread1_Sheet1.RowHeader.Rows.Get(-1).VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.vaSpread1_Sheet1.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.[Single]
        Me.vaSpread1_Sheet1.SelectionUnit = FarPoint.Win.Spread.Model.SelectionUnit.Row
        Me.vaSpread1_Sheet1.SheetCornerStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.vaSpread1_Sheet1.SheetCornerStyle.ForeColor = System.Drawing.Color.White
        Me.vaSpread1_Sheet1.SheetCornerStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.vaSpread1_Sheet1.SheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.vaSpread1_Sheet1.SheetCornerStyle.Parent = "CornerDefault"
        Me.vaSpread1_Sheet1.SheetCornerStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.vaSpread1_Sheet1.SheetCornerStyle.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.vaSpread1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'SSActiveTabs1_1
        '
        resources.ApplyResources(Me.SSActiveTabs1_1, "SSActiveTabs1_1")
        Me.SSActiveTabs1_1.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.SSActiveTabs1_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.SSActiveTabs1_1.Flat = True
        Me.SSActiveTabs1_1.Name = "SSActiveTabs1_1"
        Me.SSActiveTabs1_1.NavigatorStyle = New GrapeCity.Win.Containers.NavigatorStyle(System.Drawing.Color.Empty, System.Drawing.Color.Empty, GrapeCity.Win.Containers.VisualStyle.Office2010, CType((GrapeCity.Win.Containers.TabNavigatorType.CloseButton Or GrapeCity.Win.Containers.TabNavigatorType.NextButton), GrapeCity.Win.Containers.TabNavigatorType), New System.Drawing.Size(6, 0), "", "", "", "")
        Me.SSActiveTabs1_1.TabPages.Add(Me.GcTabPage2)
        Me.SSActiveTabs1_1.TabPages.Add(Me.GcTabPage3)
        Me.SSActiveTabs1_1.TabPages.Add(Me.GcTabPage1)
        Me.SSActiveTabs1_1.TransparentBackground = True
        '
        'GcTabPage2
        '
        Me.GcTabPage2.BackColor = System.Drawing.Color.White
        Me.GcTabPage2.Controls.Add(Me.Label3)
        Me.GcTabPage2.Controls.Add(Me.SSOption2_11)
        Me.GcTabPage2.Controls.Add(Me.SSOption2_10)
        Me.GcTabPage2.Controls.Add(Me.SSOption2_9)
        Me.GcTabPage2.Controls.Add(Me.SSOption2_8)
        Me.GcTabPage2.Controls.Add(Me.SSOption2_7)
        Me.GcTabPage2.Controls.Add(Me.Panel4)
        Me.GcTabPage2.Controls.Add(Me.SSOption2_6)
        resources.ApplyResources(Me.GcTabPage2, "GcTabPage2")
        Me.GcTabPage2.Name = "GcTabPage2"
        Me.GcTabPage2.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'SSOption2_11
        '
        resources.ApplyResources(Me.SSOption2_11, "SSOption2_11")
        Me.SSOption2_11.Name = "SSOption2_11"
        Me.SSOption2_11.TabStop = True
        Me.SSOption2_11.UseVisualStyleBackColor = True
        '
        'SSOption2_10
        '
        resources.ApplyResources(Me.SSOption2_10, "SSOption2_10")
        Me.SSOption2_10.Name = "SSOption2_10"
        Me.SSOption2_10.TabStop = True
        Me.SSOption2_10.UseVisualStyleBackColor = True
        '
        'SSOption2_9
        '
        resources.ApplyResources(Me.SSOption2_9, "SSOption2_9")
        Me.SSOption2_9.Name = "SSOption2_9"
        Me.SSOption2_9.TabStop = True
        Me.SSOption2_9.UseVisualStyleBackColor = True
        '
        'SSOption2_8
        '
        resources.ApplyResources(Me.SSOption2_8, "SSOption2_8")
        Me.SSOption2_8.Name = "SSOption2_8"
        Me.SSOption2_8.TabStop = True
        Me.SSOption2_8.UseVisualStyleBackColor = True
        '
        'SSOption2_7
        '
        resources.ApplyResources(Me.SSOption2_7, "SSOption2_7")
        Me.SSOption2_7.Name = "SSOption2_7"
        Me.SSOption2_7.TabStop = True
        Me.SSOption2_7.UseVisualStyleBackColor = True
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.Transparent
        Me.Panel4.Controls.Add(Me.SSOption4_7)
        Me.Panel4.Controls.Add(Me.SSOption4_6)
        resources.ApplyResources(Me.Panel4, "Panel4")
        Me.Panel4.Name = "Panel4"
        '
        'SSOption4_7
        '
        resources.ApplyResources(Me.SSOption4_7, "SSOption4_7")
        Me.SSOption4_7.Name = "SSOption4_7"
        Me.SSOption4_7.TabStop = True
        Me.SSOption4_7.UseVisualStyleBackColor = True
        '
        'SSOption4_6
        '
        Me.SSOption4_6.Checked = True
        resources.ApplyResources(Me.SSOption4_6, "SSOption4_6")
        Me.SSOption4_6.Name = "SSOption4_6"
        Me.SSOption4_6.TabStop = True
        Me.SSOption4_6.UseVisualStyleBackColor = True
        '
        'SSOption2_6
        '
        Me.SSOption2_6.Checked = True
        resources.ApplyResources(Me.SSOption2_6, "SSOption2_6")
        Me.SSOption2_6.Name = "SSOption2_6"
        Me.SSOption2_6.TabStop = True
        Me.SSOption2_6.UseVisualStyleBackColor = True
        '
        'GcTabPage3
        '
        Me.GcTabPage3.BackColor = System.Drawing.Color.White
        Me.GcTabPage3.Controls.Add(Me.SSOption3_7)
        Me.GcTabPage3.Controls.Add(Me.SSOption3_5)
        Me.GcTabPage3.Controls.Add(Me.SSOption3_6)
        Me.GcTabPage3.Controls.Add(Me.SSOption3_4)
        resources.ApplyResources(Me.GcTabPage3, "GcTabPage3")
        Me.GcTabPage3.Name = "GcTabPage3"
        Me.GcTabPage3.UseVisualStyleBackColor = True
        '
        'SSOption3_7
        '
        resources.ApplyResources(Me.SSOption3_7, "SSOption3_7")
        Me.SSOption3_7.Name = "SSOption3_7"
        Me.SSOption3_7.TabStop = True
        Me.SSOption3_7.UseVisualStyleBackColor = True
        '
        'SSOption3_5
        '
        resources.ApplyResources(Me.SSOption3_5, "SSOption3_5")
        Me.SSOption3_5.Name = "SSOption3_5"
        Me.SSOption3_5.TabStop = True
        Me.SSOption3_5.UseVisualStyleBackColor = True
        '
        'SSOption3_6
        '
        resources.ApplyResources(Me.SSOption3_6, "SSOption3_6")
        Me.SSOption3_6.Name = "SSOption3_6"
        Me.SSOption3_6.TabStop = True
        Me.SSOption3_6.UseVisualStyleBackColor = True
        '
        'SSOption3_4
        '
        Me.SSOption3_4.Checked = True
        resources.ApplyResources(Me.SSOption3_4, "SSOption3_4")
        Me.SSOption3_4.Name = "SSOption3_4"
        Me.SSOption3_4.TabStop = True
        Me.SSOption3_4.UseVisualStyleBackColor = True
        '
        'GcTabPage1
        '
        Me.GcTabPage1.BackColor = System.Drawing.Color.White
        Me.GcTabPage1.Controls.Add(Me.SSOption5_10)
        Me.GcTabPage1.Controls.Add(Me.SSOption5_9)
        Me.GcTabPage1.Controls.Add(Me.SSOption5_8)
        Me.GcTabPage1.Controls.Add(Me.SSOption5_7)
        Me.GcTabPage1.Controls.Add(Me.SSOption5_6)
        resources.ApplyResources(Me.GcTabPage1, "GcTabPage1")
        Me.GcTabPage1.Name = "GcTabPage1"
        Me.GcTabPage1.UseVisualStyleBackColor = True
        '
        'SSOption5_10
        '
        resources.ApplyResources(Me.SSOption5_10, "SSOption5_10")
        Me.SSOption5_10.Name = "SSOption5_10"
        Me.SSOption5_10.TabStop = True
        Me.SSOption5_10.UseVisualStyleBackColor = True
        '
        'SSOption5_9
        '
        resources.ApplyResources(Me.SSOption5_9, "SSOption5_9")
        Me.SSOption5_9.Name = "SSOption5_9"
        Me.SSOption5_9.TabStop = True
        Me.SSOption5_9.UseVisualStyleBackColor = True
        '
        'SSOption5_8
        '
        resources.ApplyResources(Me.SSOption5_8, "SSOption5_8")
        Me.SSOption5_8.Name = "SSOption5_8"
        Me.SSOption5_8.TabStop = True
        Me.SSOption5_8.UseVisualStyleBackColor = True
        '
        'SSOption5_7
        '
        resources.ApplyResources(Me.SSOption5_7, "SSOption5_7")
        Me.SSOption5_7.Name = "SSOption5_7"
        Me.SSOption5_7.TabStop = True
        Me.SSOption5_7.UseVisualStyleBackColor = True
        '
        'SSOption5_6
        '
        Me.SSOption5_6.Checked = True
        resources.ApplyResources(Me.SSOption5_6, "SSOption5_6")
        Me.SSOption5_6.Name = "SSOption5_6"
        Me.SSOption5_6.TabStop = True
        Me.SSOption5_6.UseVisualStyleBackColor = True
        '
        'SSActiveTabs1_0
        '
        resources.ApplyResources(Me.SSActiveTabs1_0, "SSActiveTabs1_0")
        Me.SSActiveTabs1_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.SSActiveTabs1_0.Flat = True
        Me.SSActiveTabs1_0.Name = "SSActiveTabs1_0"
        Me.SSActiveTabs1_0.NavigatorStyle = New GrapeCity.Win.Containers.NavigatorStyle(System.Drawing.Color.Empty, System.Drawing.Color.Empty, GrapeCity.Win.Containers.VisualStyle.Office2010, CType((GrapeCity.Win.Containers.TabNavigatorType.CloseButton Or GrapeCity.Win.Containers.TabNavigatorType.NextButton), GrapeCity.Win.Containers.TabNavigatorType), New System.Drawing.Size(6, 0), "", "", "", "")
        Me.SSActiveTabs1_0.TabPages.Add(Me.GcTabPage5)
        Me.SSActiveTabs1_0.TabPages.Add(Me.GcTabPage6)
        Me.SSActiveTabs1_0.TabPages.Add(Me.GcTabPage4)
        Me.SSActiveTabs1_0.TransparentBackground = True
        '
        'GcTabPage5
        '
        Me.GcTabPage5.BackColor = System.Drawing.Color.White
        Me.GcTabPage5.Controls.Add(Me.Label5)
        Me.GcTabPage5.Controls.Add(Me.SSOption2_5)
        Me.GcTabPage5.Controls.Add(Me.SSOption2_4)
        Me.GcTabPage5.Controls.Add(Me.SSOption2_3)
        Me.GcTabPage5.Controls.Add(Me.SSOption2_2)
        Me.GcTabPage5.Controls.Add(Me.SSOption2_1)
        Me.GcTabPage5.Controls.Add(Me.SSOption2_0)
        Me.GcTabPage5.Controls.Add(Me.Panel6)
        resources.ApplyResources(Me.GcTabPage5, "GcTabPage5")
        Me.GcTabPage5.Name = "GcTabPage5"
        Me.GcTabPage5.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'SSOption2_5
        '
        resources.ApplyResources(Me.SSOption2_5, "SSOption2_5")
        Me.SSOption2_5.Name = "SSOption2_5"
        Me.SSOption2_5.UseVisualStyleBackColor = True
        '
        'SSOption2_4
        '
        resources.ApplyResources(Me.SSOption2_4, "SSOption2_4")
        Me.SSOption2_4.Name = "SSOption2_4"
        Me.SSOption2_4.UseVisualStyleBackColor = True
        '
        'SSOption2_3
        '
        resources.ApplyResources(Me.SSOption2_3, "SSOption2_3")
        Me.SSOption2_3.Name = "SSOption2_3"
        Me.SSOption2_3.UseVisualStyleBackColor = True
        '
        'SSOption2_2
        '
        resources.ApplyResources(Me.SSOption2_2, "SSOption2_2")
        Me.SSOption2_2.Name = "SSOption2_2"
        Me.SSOption2_2.UseVisualStyleBackColor = True
        '
        'SSOption2_1
        '
        resources.ApplyResources(Me.SSOption2_1, "SSOption2_1")
        Me.SSOption2_1.Name = "SSOption2_1"
        Me.SSOption2_1.UseVisualStyleBackColor = True
        '
        'SSOption2_0
        '
        Me.SSOption2_0.Checked = True
        resources.ApplyResources(Me.SSOption2_0, "SSOption2_0")
        Me.SSOption2_0.Name = "SSOption2_0"
        Me.SSOption2_0.TabStop = True
        Me.SSOption2_0.UseVisualStyleBackColor = True
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.SSOption4_3)
        Me.Panel6.Controls.Add(Me.SSOption4_2)
        resources.ApplyResources(Me.Panel6, "Panel6")
        Me.Panel6.Name = "Panel6"
        '
        'SSOption4_3
        '
        resources.ApplyResources(Me.SSOption4_3, "SSOption4_3")
        Me.SSOption4_3.Name = "SSOption4_3"
        Me.SSOption4_3.UseVisualStyleBackColor = True
        '
        'SSOption4_2
        '
        Me.SSOption4_2.Checked = True
        resources.ApplyResources(Me.SSOption4_2, "SSOption4_2")
        Me.SSOption4_2.Name = "SSOption4_2"
        Me.SSOption4_2.TabStop = True
        Me.SSOption4_2.UseVisualStyleBackColor = True
        '
        'GcTabPage6
        '
        Me.GcTabPage6.BackColor = System.Drawing.Color.White
        Me.GcTabPage6.Controls.Add(Me.SSOption3_3)
        Me.GcTabPage6.Controls.Add(Me.SSOption3_1)
        Me.GcTabPage6.Controls.Add(Me.SSOption3_2)
        Me.GcTabPage6.Controls.Add(Me.SSOption3_0)
        resources.ApplyResources(Me.GcTabPage6, "GcTabPage6")
        Me.GcTabPage6.Name = "GcTabPage6"
        Me.GcTabPage6.UseVisualStyleBackColor = True
        '
        'SSOption3_3
        '
        resources.ApplyResources(Me.SSOption3_3, "SSOption3_3")
        Me.SSOption3_3.Name = "SSOption3_3"
        Me.SSOption3_3.UseVisualStyleBackColor = True
        '
        'SSOption3_1
        '
        resources.ApplyResources(Me.SSOption3_1, "SSOption3_1")
        Me.SSOption3_1.Name = "SSOption3_1"
        Me.SSOption3_1.UseVisualStyleBackColor = True
        '
        'SSOption3_2
        '
        resources.ApplyResources(Me.SSOption3_2, "SSOption3_2")
        Me.SSOption3_2.Name = "SSOption3_2"
        Me.SSOption3_2.UseVisualStyleBackColor = True
        '
        'SSOption3_0
        '
        Me.SSOption3_0.Checked = True
        resources.ApplyResources(Me.SSOption3_0, "SSOption3_0")
        Me.SSOption3_0.Name = "SSOption3_0"
        Me.SSOption3_0.TabStop = True
        Me.SSOption3_0.UseVisualStyleBackColor = True
        '
        'GcTabPage4
        '
        Me.GcTabPage4.BackColor = System.Drawing.Color.White
        Me.GcTabPage4.Controls.Add(Me.SSOption5_3)
        Me.GcTabPage4.Controls.Add(Me.SSOption5_2)
        Me.GcTabPage4.Controls.Add(Me.SSOption5_1)
        Me.GcTabPage4.Controls.Add(Me.SSOption5_0)
        resources.ApplyResources(Me.GcTabPage4, "GcTabPage4")
        Me.GcTabPage4.Name = "GcTabPage4"
        Me.GcTabPage4.UseVisualStyleBackColor = True
        '
        'SSOption5_3
        '
        resources.ApplyResources(Me.SSOption5_3, "SSOption5_3")
        Me.SSOption5_3.Name = "SSOption5_3"
        Me.SSOption5_3.TabStop = True
        Me.SSOption5_3.UseVisualStyleBackColor = True
        '
        'SSOption5_2
        '
        resources.ApplyResources(Me.SSOption5_2, "SSOption5_2")
        Me.SSOption5_2.Name = "SSOption5_2"
        Me.SSOption5_2.TabStop = True
        Me.SSOption5_2.UseVisualStyleBackColor = True
        '
        'SSOption5_1
        '
        resources.ApplyResources(Me.SSOption5_1, "SSOption5_1")
        Me.SSOption5_1.Name = "SSOption5_1"
        Me.SSOption5_1.TabStop = True
        Me.SSOption5_1.UseVisualStyleBackColor = True
        '
        'SSOption5_0
        '
        Me.SSOption5_0.Checked = True
        resources.ApplyResources(Me.SSOption5_0, "SSOption5_0")
        Me.SSOption5_0.Name = "SSOption5_0"
        Me.SSOption5_0.TabStop = True
        Me.SSOption5_0.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.Label2_4)
        Me.Panel1.Controls.Add(Me.Label2_3)
        Me.Panel1.Controls.Add(Me.Label2_2)
        Me.Panel1.Controls.Add(Me.Label2_1)
        Me.Panel1.Controls.Add(Me.Text1_4)
        Me.Panel1.Controls.Add(Me.Text1_3)
        Me.Panel1.Controls.Add(Me.Text1_2)
        Me.Panel1.Controls.Add(Me.Text1_1)
        Me.Panel1.Controls.Add(Me.Text1_0)
        Me.Panel1.Controls.Add(Me.Label2_0)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'Label2_4
        '
        resources.ApplyResources(Me.Label2_4, "Label2_4")
        Me.Label2_4.Name = "Label2_4"
        '
        'Label2_3
        '
        resources.ApplyResources(Me.Label2_3, "Label2_3")
        Me.Label2_3.Name = "Label2_3"
        '
        'Label2_2
        '
        resources.ApplyResources(Me.Label2_2, "Label2_2")
        Me.Label2_2.Name = "Label2_2"
        '
        'Label2_1
        '
        resources.ApplyResources(Me.Label2_1, "Label2_1")
        Me.Label2_1.Name = "Label2_1"
        '
        'Text1_4
        '
        Me.Text1_4.ContentAlignment = System.Drawing.ContentAlignment.MiddleRight
        resources.ApplyResources(Me.Text1_4, "Text1_4")
        Me.Text1_4.Name = "Text1_4"
        Me.Text1_4.ReadOnly = True
        Me.GcShortcut1.SetShortcuts(Me.Text1_4, New GrapeCity.Win.Editors.ShortcutCollection(New System.Windows.Forms.Keys() {System.Windows.Forms.Keys.F2}, New Object() {Me.Text1_4}, New String() {"ShortcutClear"}))
        '
        'Text1_3
        '
        Me.Text1_3.ContentAlignment = System.Drawing.ContentAlignment.MiddleRight
        resources.ApplyResources(Me.Text1_3, "Text1_3")
        Me.Text1_3.Name = "Text1_3"
        Me.Text1_3.ReadOnly = True
        Me.GcShortcut1.SetShortcuts(Me.Text1_3, New GrapeCity.Win.Editors.ShortcutCollection(New System.Windows.Forms.Keys() {System.Windows.Forms.Keys.F2}, New Object() {Me.Text1_3}, New String() {"ShortcutClear"}))
        '
        'Text1_2
        '
        Me.Text1_2.ContentAlignment = System.Drawing.ContentAlignment.MiddleRight
        resources.ApplyResources(Me.Text1_2, "Text1_2")
        Me.Text1_2.Name = "Text1_2"
        Me.Text1_2.ReadOnly = True
        Me.GcShortcut1.SetShortcuts(Me.Text1_2, New GrapeCity.Win.Editors.ShortcutCollection(New System.Windows.Forms.Keys() {System.Windows.Forms.Keys.F2}, New Object() {Me.Text1_2}, New String() {"ShortcutClear"}))
        '
        'Text1_1
        '
        Me.Text1_1.ContentAlignment = System.Drawing.ContentAlignment.MiddleRight
        resources.ApplyResources(Me.Text1_1, "Text1_1")
        Me.Text1_1.Name = "Text1_1"
        Me.Text1_1.ReadOnly = True
        Me.GcShortcut1.SetShortcuts(Me.Text1_1, New GrapeCity.Win.Editors.ShortcutCollection(New System.Windows.Forms.Keys() {System.Windows.Forms.Keys.F2}, New Object() {Me.Text1_1}, New String() {"ShortcutClear"}))
        '
        'Text1_0
        '
        Me.Text1_0.ContentAlignment = System.Drawing.ContentAlignment.MiddleRight
        resources.ApplyResources(Me.Text1_0, "Text1_0")
        Me.Text1_0.Name = "Text1_0"
        Me.Text1_0.ReadOnly = True
        Me.GcShortcut1.SetShortcuts(Me.Text1_0, New GrapeCity.Win.Editors.ShortcutCollection(New System.Windows.Forms.Keys() {System.Windows.Forms.Keys.F2}, New Object() {Me.Text1_0}, New String() {"ShortcutClear"}))
        '
        'Label2_0
        '
        resources.ApplyResources(Me.Label2_0, "Label2_0")
        Me.Label2_0.Name = "Label2_0"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Controls.Add(Me.Image_GenmaiS)
        Me.Panel2.Controls.Add(Me.SSRibbon1_2)
        Me.Panel2.Controls.Add(Me.SSRibbon1_4)
        Me.Panel2.Controls.Add(Me.SSRibbon1_5)
        Me.Panel2.Controls.Add(Me.Image_SeimaiS)
        Me.Panel2.Name = "Panel2"
        '
        'Image_GenmaiS
        '
        resources.ApplyResources(Me.Image_GenmaiS, "Image_GenmaiS")
        Me.Image_GenmaiS.Name = "Image_GenmaiS"
        '
        'SSRibbon1_2
        '
        Me.SSRibbon1_2.ActiveImage = CType(resources.GetObject("SSRibbon1_2.ActiveImage"), System.Drawing.Image)
        Me.SSRibbon1_2.BackColor = System.Drawing.Color.White
        Me.SSRibbon1_2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SSRibbon1_2.DefaultImage = CType(resources.GetObject("SSRibbon1_2.DefaultImage"), System.Drawing.Image)
        Me.SSRibbon1_2.DisableImage = CType(resources.GetObject("SSRibbon1_2.DisableImage"), System.Drawing.Image)
        Me.SSRibbon1_2.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.SSRibbon1_2, "SSRibbon1_2")
        Me.SSRibbon1_2.HoverImage = CType(resources.GetObject("SSRibbon1_2.HoverImage"), System.Drawing.Image)
        Me.SSRibbon1_2.Name = "SSRibbon1_2"
        Me.SSRibbon1_2.NormalImage = CType(resources.GetObject("SSRibbon1_2.NormalImage"), System.Drawing.Image)
        Me.SSRibbon1_2.PressedImage = CType(resources.GetObject("SSRibbon1_2.PressedImage"), System.Drawing.Image)
        Me.SSRibbon1_2.TabStop = False
        Me.SSRibbon1_2.UseVisualStyleBackColor = True
        '
        'SSRibbon1_4
        '
        Me.SSRibbon1_4.ActiveImage = CType(resources.GetObject("SSRibbon1_4.ActiveImage"), System.Drawing.Image)
        Me.SSRibbon1_4.BackColor = System.Drawing.Color.White
        Me.SSRibbon1_4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SSRibbon1_4.DefaultImage = CType(resources.GetObject("SSRibbon1_4.DefaultImage"), System.Drawing.Image)
        Me.SSRibbon1_4.DisableImage = CType(resources.GetObject("SSRibbon1_4.DisableImage"), System.Drawing.Image)
        Me.SSRibbon1_4.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.SSRibbon1_4, "SSRibbon1_4")
        Me.SSRibbon1_4.HoverImage = CType(resources.GetObject("SSRibbon1_4.HoverImage"), System.Drawing.Image)
        Me.SSRibbon1_4.Name = "SSRibbon1_4"
        Me.SSRibbon1_4.NormalImage = CType(resources.GetObject("SSRibbon1_4.NormalImage"), System.Drawing.Image)
        Me.SSRibbon1_4.PressedImage = CType(resources.GetObject("SSRibbon1_4.PressedImage"), System.Drawing.Image)
        Me.SSRibbon1_4.TabStop = False
        Me.SSRibbon1_4.UseVisualStyleBackColor = False
        '
        'SSRibbon1_5
        '
        Me.SSRibbon1_5.ActiveImage = CType(resources.GetObject("SSRibbon1_5.ActiveImage"), System.Drawing.Image)
        Me.SSRibbon1_5.BackColor = System.Drawing.Color.White
        Me.SSRibbon1_5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SSRibbon1_5.DefaultImage = CType(resources.GetObject("SSRibbon1_5.DefaultImage"), System.Drawing.Image)
        Me.SSRibbon1_5.DisableImage = CType(resources.GetObject("SSRibbon1_5.DisableImage"), System.Drawing.Image)
        Me.SSRibbon1_5.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.SSRibbon1_5, "SSRibbon1_5")
        Me.SSRibbon1_5.HoverImage = CType(resources.GetObject("SSRibbon1_5.HoverImage"), System.Drawing.Image)
        Me.SSRibbon1_5.Name = "SSRibbon1_5"
        Me.SSRibbon1_5.NormalImage = CType(resources.GetObject("SSRibbon1_5.NormalImage"), System.Drawing.Image)
        Me.SSRibbon1_5.PressedImage = CType(resources.GetObject("SSRibbon1_5.PressedImage"), System.Drawing.Image)
        Me.SSRibbon1_5.TabStop = False
        Me.SSRibbon1_5.UseVisualStyleBackColor = False
        '
        'Image_SeimaiS
        '
        resources.ApplyResources(Me.Image_SeimaiS, "Image_SeimaiS")
        Me.Image_SeimaiS.Name = "Image_SeimaiS"
        '
        'Label3_2
        '
        Me.Label3_2.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Label3_2, "Label3_2")
        Me.Label3_2.Name = "Label3_2"
        '
        'Label3_1
        '
        Me.Label3_1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.Label3_1, "Label3_1")
        Me.Label3_1.Name = "Label3_1"
        '
        'Label3_0
        '
        Me.Label3_0.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.Label3_0, "Label3_0")
        Me.Label3_0.Name = "Label3_0"
        '
        'frmS003
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        resources.ApplyResources(Me, "$this")
        Me.BackColor = System.Drawing.Color.White
        Me.ControlBox = False
        Me.Controls.Add(Me.Label3_0)
        Me.Controls.Add(Me.Label3_1)
        Me.Controls.Add(Me.Label3_2)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.vaSpread1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.VSDraw1)
        Me.Controls.Add(Me.SSActiveTabs1_1)
        Me.Controls.Add(Me.SSActiveTabs1_0)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmS003"
        CType(Me.VSDraw1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.vaSpread1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.vaSpread1_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SSActiveTabs1_1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SSActiveTabs1_1.ResumeLayout(False)
        Me.GcTabPage2.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.GcTabPage3.ResumeLayout(False)
        Me.GcTabPage1.ResumeLayout(False)
        CType(Me.SSActiveTabs1_0, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SSActiveTabs1_0.ResumeLayout(False)
        Me.GcTabPage5.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.GcTabPage6.ResumeLayout(False)
        Me.GcTabPage4.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        CType(Me.Text1_4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text1_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text1_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text1_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text1_0, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
