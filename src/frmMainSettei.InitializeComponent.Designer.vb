Partial Class frmMainSettei
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMainSettei))
        Dim NumberCellType6 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim TextCellType5 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim CheckBoxCellType3 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType()
        Dim NoPrinterPrintInfo4 As FarPoint.Win.Spread.NoPrinterPrintInfo = New FarPoint.Win.Spread.NoPrinterPrintInfo()
        Dim TextCellType6 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType7 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim CheckBoxCellType4 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType()
        Dim NoPrinterPrintInfo5 As FarPoint.Win.Spread.NoPrinterPrintInfo = New FarPoint.Win.Spread.NoPrinterPrintInfo()
        Dim NumberCellType7 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim TextCellType8 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim CheckBoxCellType5 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType()
        Dim NoPrinterPrintInfo6 As FarPoint.Win.Spread.NoPrinterPrintInfo = New FarPoint.Win.Spread.NoPrinterPrintInfo()
        Dim NumberCellType8 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim TextCellType9 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim CheckBoxCellType6 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType()
        Dim NoPrinterPrintInfo7 As FarPoint.Win.Spread.NoPrinterPrintInfo = New FarPoint.Win.Spread.NoPrinterPrintInfo()
        Dim NumberCellType9 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim TextCellType1 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim CheckBoxCellType2 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType()
        Dim NoPrinterPrintInfo1 As FarPoint.Win.Spread.NoPrinterPrintInfo = New FarPoint.Win.Spread.NoPrinterPrintInfo()
        Dim NumberCellType1 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim TextCellType2 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim CheckBoxCellType1 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType()
        Dim NoPrinterPrintInfo2 As FarPoint.Win.Spread.NoPrinterPrintInfo = New FarPoint.Win.Spread.NoPrinterPrintInfo()
        Me.SSCommand1_3 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.SSRibbon4_6 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.SSRibbon4_5 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.SSRibbon4_4 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.SSRibbon4_3 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.SSRibbon4_2 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.SSRibbon4_1 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.SSRibbon4_0 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.SSPanel3_2 = New System.Windows.Forms.Panel()
        Me.SSRibbon6_5 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.SSRibbon6_4 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.SSRibbon6_3 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.SSRibbon5_5 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.SSRibbon5_4 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.SSRibbon6_1 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.SSRibbon6_0 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.SSRibbon5_3 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.SSRibbon5_2 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.SSRibbon5_1 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.SSRibbon5_0 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.SSCommand1_2 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.SSRibbon6_2 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.vaSpread1_0 = New FarPoint.Win.Spread.FpSpread()
        Me.vaSpread1_0_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.vaSpread1_5 = New FarPoint.Win.Spread.FpSpread()
        Me.vaSpread1_5_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.vaSpread1_4 = New FarPoint.Win.Spread.FpSpread()
        Me.vaSpread1_4_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.vaSpread1_3 = New FarPoint.Win.Spread.FpSpread()
        Me.vaSpread1_3_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.vaSpread1_2 = New FarPoint.Win.Spread.FpSpread()
        Me.vaSpread1_2_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.vaSpread1_6 = New FarPoint.Win.Spread.FpSpread()
        Me.vaSpread1_1 = New FarPoint.Win.Spread.FpSpread()
        Me.vaSpread1_1_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.SSPanel3_3 = New System.Windows.Forms.Panel()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.gcrbKirikae_KomeKantei = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.gcrbKirikae_Kokuryu = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.SSFrame2_3 = New System.Windows.Forms.GroupBox()
        Me.SSPanel1_3 = New System.Windows.Forms.Label()
        Me.txtRS232C = New GrapeCity.Win.Editors.GcTextBox(Me.components)
        Me.SSPanel1_1 = New System.Windows.Forms.Label()
        Me.lbKokuryuKanteiKirikae = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtRS232CS = New GrapeCity.Win.Editors.GcTextBox(Me.components)
        Me.Label6 = New System.Windows.Forms.Label()
        Me.SSPanel3_6 = New System.Windows.Forms.Panel()
        Me.SSCommand1_6 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.rbQRModeSeimai = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.rbQRModeGenmai = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.gcbtnQRDown = New GrapeCity.Win.Buttons.GcButton()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.gcrbQRCode3 = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.gcrbQRCode2 = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.gcrbQRCode1 = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.gcbtnQRUp = New GrapeCity.Win.Buttons.GcButton()
        Me.gclbQRListSrc = New GrapeCity.Win.Editors.GcListBox()
        Me.gclbQRListDst = New GrapeCity.Win.Editors.GcListBox()
        Me.gcbtnQRAdd = New GrapeCity.Win.Buttons.GcButton()
        Me.gcbtnQRDelete = New GrapeCity.Win.Buttons.GcButton()
        Me.chkDispQRCode = New GrapeCity.Win.Buttons.GcCheckBox()
        Me.gcbtnQRSettei = New GrapeCity.Win.Buttons.GcButton()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.chkKomeKanteiPrintSuibun = New GrapeCity.Win.Buttons.GcCheckBox()
        Me.chkKomeKanteiPrintHakudo = New GrapeCity.Win.Buttons.GcCheckBox()
        Me.chkKomeKanteiPrintAtumi = New GrapeCity.Win.Buttons.GcCheckBox()
        Me.chkKomeKanteiPrintHaba = New GrapeCity.Win.Buttons.GcCheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.chkKomeKanteiPrintNagasa = New GrapeCity.Win.Buttons.GcCheckBox()
        Me.chkKomeKanteiDispSuibun = New GrapeCity.Win.Buttons.GcCheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.SSCheck1300 = New System.Windows.Forms.CheckBox()
        Me.SSCheck1301 = New System.Windows.Forms.CheckBox()
        Me.SSCheck1302 = New System.Windows.Forms.CheckBox()
        Me.SSTextBox1304 = New System.Windows.Forms.TextBox()
        Me.SSCheck1303 = New System.Windows.Forms.CheckBox()
        Me.SSTextBox1303 = New System.Windows.Forms.TextBox()
        Me.SSCheck1304 = New System.Windows.Forms.CheckBox()
        Me.SSTextBox1302 = New System.Windows.Forms.TextBox()
        Me.SSTextBox1305 = New System.Windows.Forms.TextBox()
        Me.SSTextBox1301 = New System.Windows.Forms.TextBox()
        Me.SSTextBox1300 = New System.Windows.Forms.TextBox()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.SSCheck1200 = New System.Windows.Forms.CheckBox()
        Me.SSCheck1201 = New System.Windows.Forms.CheckBox()
        Me.SSCheck1202 = New System.Windows.Forms.CheckBox()
        Me.SSCheck1203 = New System.Windows.Forms.CheckBox()
        Me.SSCheck1204 = New System.Windows.Forms.CheckBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.SSCheck1100 = New System.Windows.Forms.CheckBox()
        Me.SSCheck1101 = New System.Windows.Forms.CheckBox()
        Me.SSCheck1102 = New System.Windows.Forms.CheckBox()
        Me.SSCheck1103 = New System.Windows.Forms.CheckBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.SSCheck1000 = New System.Windows.Forms.CheckBox()
        Me.SSCheck1001 = New System.Windows.Forms.CheckBox()
        Me.SSCheck1002 = New System.Windows.Forms.CheckBox()
        Me.SSCheck1003 = New System.Windows.Forms.CheckBox()
        Me.SSCheck1004 = New System.Windows.Forms.CheckBox()
        Me.SSPanel3_0 = New System.Windows.Forms.Panel()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.chkKokuryuHyoujiKikaiHantei = New GrapeCity.Win.Buttons.GcCheckBox()
        Me.chkKokuryuHyoujiKanzenRyu = New GrapeCity.Win.Buttons.GcCheckBox()
        Me.chkKokuryuHyoujiSeiryu = New GrapeCity.Win.Buttons.GcCheckBox()
        Me.SSFrame3_1 = New System.Windows.Forms.GroupBox()
        Me.chkJiyuuKensaku_0 = New GrapeCity.Win.Buttons.GcCheckBox()
        Me.SSFrame2_1 = New System.Windows.Forms.GroupBox()
        Me.txtJkoumoku_2 = New GrapeCity.Win.Editors.GcTextBox(Me.components)
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtJkoumoku_1 = New GrapeCity.Win.Editors.GcTextBox(Me.components)
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtJkoumoku_0 = New GrapeCity.Win.Editors.GcTextBox(Me.components)
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtJkoumoku_6 = New GrapeCity.Win.Editors.GcTextBox(Me.components)
        Me.SSPanel6_3 = New System.Windows.Forms.Label()
        Me.txtJkoumoku_5 = New GrapeCity.Win.Editors.GcTextBox(Me.components)
        Me.SSPanel6_2 = New System.Windows.Forms.Label()
        Me.txtJkoumoku_4 = New GrapeCity.Win.Editors.GcTextBox(Me.components)
        Me.SSPanel6_1 = New System.Windows.Forms.Label()
        Me.txtJkoumoku_3 = New GrapeCity.Win.Editors.GcTextBox(Me.components)
        Me.SSPanel6_0 = New System.Windows.Forms.Label()
        Me.SSCommand1_0 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.SSFrame1_1 = New System.Windows.Forms.GroupBox()
        Me.chkHyouji_20 = New GrapeCity.Win.Buttons.GcCheckBox()
        Me.chkHyouji_19 = New GrapeCity.Win.Buttons.GcCheckBox()
        Me.chkHyouji_8 = New GrapeCity.Win.Buttons.GcCheckBox()
        Me.chkHyouji_4 = New GrapeCity.Win.Buttons.GcCheckBox()
        Me.chkHyouji_1 = New GrapeCity.Win.Buttons.GcCheckBox()
        Me.chkHyouji_13 = New GrapeCity.Win.Buttons.GcCheckBox()
        Me.chkHyouji_12 = New GrapeCity.Win.Buttons.GcCheckBox()
        Me.chkHyouji_11 = New GrapeCity.Win.Buttons.GcCheckBox()
        Me.chkHyouji_18 = New GrapeCity.Win.Buttons.GcCheckBox()
        Me.chkHyouji_17 = New GrapeCity.Win.Buttons.GcCheckBox()
        Me.chkHyouji_16 = New GrapeCity.Win.Buttons.GcCheckBox()
        Me.chkHyouji_15 = New GrapeCity.Win.Buttons.GcCheckBox()
        Me.chkHyouji_14 = New GrapeCity.Win.Buttons.GcCheckBox()
        Me.chkHyouji_10 = New GrapeCity.Win.Buttons.GcCheckBox()
        Me.chkHyouji_9 = New GrapeCity.Win.Buttons.GcCheckBox()
        Me.chkHyouji_7 = New GrapeCity.Win.Buttons.GcCheckBox()
        Me.chkHyouji_6 = New GrapeCity.Win.Buttons.GcCheckBox()
        Me.chkHyouji_3 = New GrapeCity.Win.Buttons.GcCheckBox()
        Me.chkHyouji_2 = New GrapeCity.Win.Buttons.GcCheckBox()
        Me.chkHyouji_0 = New GrapeCity.Win.Buttons.GcCheckBox()
        Me.SSPanel3_1 = New System.Windows.Forms.Panel()
        Me.SSFrame2_2 = New System.Windows.Forms.GroupBox()
        Me.txtTitle_3 = New GrapeCity.Win.Editors.GcTextBox(Me.components)
        Me.SSPanel5_3 = New System.Windows.Forms.Label()
        Me.txtTitle_2 = New GrapeCity.Win.Editors.GcTextBox(Me.components)
        Me.SSPanel5_2 = New System.Windows.Forms.Label()
        Me.SSFrame2_0 = New System.Windows.Forms.GroupBox()
        Me.txtTitle_1 = New GrapeCity.Win.Editors.GcTextBox(Me.components)
        Me.SSPanel5_1 = New System.Windows.Forms.Label()
        Me.txtTitle_0 = New GrapeCity.Win.Editors.GcTextBox(Me.components)
        Me.SSPanel5_0 = New System.Windows.Forms.Label()
        Me.SSCommand1_1 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.GcShortcut1 = New GrapeCity.Win.Editors.GcShortcut(Me.components)
        Me.SSPanel3_4 = New System.Windows.Forms.Panel()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cmdFolderSelectForNewDB = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.txtNewDBFolder = New GrapeCity.Win.Editors.GcTextBox(Me.components)
        Me.GroupBox_FolderSelectForQRImage = New System.Windows.Forms.GroupBox()
        Me.gcchkQRimageAutoSaveSokutei = New GrapeCity.Win.Buttons.GcCheckBox()
        Me.cmdFolderSelectForQRImage = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.txtQRimageSaveFolder = New GrapeCity.Win.Editors.GcTextBox(Me.components)
        Me.SSCommand1_5 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.SSFrame2_5 = New System.Windows.Forms.GroupBox()
        Me.cmdFsentaku = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.SSPanel4_0 = New System.Windows.Forms.Label()
        Me.txtDirname = New GrapeCity.Win.Editors.GcTextBox(Me.components)
        Me.SSPanel1_2 = New System.Windows.Forms.Label()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.gcchkCSVSaveBtnDisplay = New GrapeCity.Win.Buttons.GcCheckBox()
        Me.gcchkCSVAutoSaveSokutei = New GrapeCity.Win.Buttons.GcCheckBox()
        Me.cmdFolderSelectForCSV = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.txtCSVAutoSaveSokutei = New GrapeCity.Win.Editors.GcTextBox(Me.components)
        Me.GcTimeValidator1 = New GrapeCity.Win.Editors.GcTimeValidator()
        Me.Panel1.SuspendLayout()
        Me.SSPanel3_2.SuspendLayout()
        CType(Me.vaSpread1_0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.vaSpread1_0_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.vaSpread1_5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.vaSpread1_5_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.vaSpread1_4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.vaSpread1_4_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.vaSpread1_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.vaSpread1_3_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.vaSpread1_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.vaSpread1_2_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.vaSpread1_6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.vaSpread1_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.vaSpread1_1_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SSPanel3_3.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.SSFrame2_3.SuspendLayout()
        CType(Me.txtRS232C, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.txtRS232CS, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SSPanel3_6.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel8.SuspendLayout()
        CType(Me.gclbQRListSrc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gclbQRListDst, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SSPanel3_0.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.SSFrame3_1.SuspendLayout()
        Me.SSFrame2_1.SuspendLayout()
        CType(Me.txtJkoumoku_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtJkoumoku_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtJkoumoku_0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtJkoumoku_6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtJkoumoku_5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtJkoumoku_4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtJkoumoku_3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SSFrame1_1.SuspendLayout()
        Me.SSPanel3_1.SuspendLayout()
        Me.SSFrame2_2.SuspendLayout()
        CType(Me.txtTitle_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTitle_2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SSFrame2_0.SuspendLayout()
        CType(Me.txtTitle_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTitle_0, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SSPanel3_4.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        CType(Me.txtNewDBFolder, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox_FolderSelectForQRImage.SuspendLayout()
        CType(Me.txtQRimageSaveFolder, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SSFrame2_5.SuspendLayout()
        CType(Me.txtDirname, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox6.SuspendLayout()
        CType(Me.txtCSVAutoSaveSokutei, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SSCommand1_3
        '
        Me.SSCommand1_3.ActiveImage = CType(resources.GetObject("SSCommand1_3.ActiveImage"), System.Drawing.Image)
        Me.SSCommand1_3.DefaultImage = CType(resources.GetObject("SSCommand1_3.DefaultImage"), System.Drawing.Image)
        Me.SSCommand1_3.DisableImage = CType(resources.GetObject("SSCommand1_3.DisableImage"), System.Drawing.Image)
        Me.SSCommand1_3.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.SSCommand1_3, "SSCommand1_3")
        Me.SSCommand1_3.HoverImage = CType(resources.GetObject("SSCommand1_3.HoverImage"), System.Drawing.Image)
        Me.SSCommand1_3.Name = "SSCommand1_3"
        Me.SSCommand1_3.NormalImage = CType(resources.GetObject("SSCommand1_3.NormalImage"), System.Drawing.Image)
        Me.SSCommand1_3.PressedImage = CType(resources.GetObject("SSCommand1_3.PressedImage"), System.Drawing.Image)
        Me.SSCommand1_3.TabStop = False
        Me.SSCommand1_3.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Controls.Add(Me.SSRibbon4_6)
        Me.Panel1.Controls.Add(Me.SSRibbon4_5)
        Me.Panel1.Controls.Add(Me.SSRibbon4_4)
        Me.Panel1.Controls.Add(Me.SSRibbon4_3)
        Me.Panel1.Controls.Add(Me.SSRibbon4_2)
        Me.Panel1.Controls.Add(Me.SSRibbon4_1)
        Me.Panel1.Controls.Add(Me.SSRibbon4_0)
        Me.Panel1.Name = "Panel1"
        '
        'SSRibbon4_6
        '
        resources.ApplyResources(Me.SSRibbon4_6, "SSRibbon4_6")
        Me.SSRibbon4_6.BackColor = System.Drawing.Color.Transparent
        Me.SSRibbon4_6.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SSRibbon4_6.DefaultImage = CType(resources.GetObject("SSRibbon4_6.DefaultImage"), System.Drawing.Image)
        Me.SSRibbon4_6.FlatAppearance.BorderSize = 0
        Me.SSRibbon4_6.Name = "SSRibbon4_6"
        Me.SSRibbon4_6.TabStop = False
        Me.SSRibbon4_6.UseVisualStyleBackColor = False
        '
        'SSRibbon4_5
        '
        Me.SSRibbon4_5.ActiveImage = CType(resources.GetObject("SSRibbon4_5.ActiveImage"), System.Drawing.Image)
        Me.SSRibbon4_5.BackColor = System.Drawing.Color.White
        Me.SSRibbon4_5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SSRibbon4_5.DefaultImage = CType(resources.GetObject("SSRibbon4_5.DefaultImage"), System.Drawing.Image)
        Me.SSRibbon4_5.DisableImage = CType(resources.GetObject("SSRibbon4_5.DisableImage"), System.Drawing.Image)
        Me.SSRibbon4_5.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.SSRibbon4_5, "SSRibbon4_5")
        Me.SSRibbon4_5.HoverImage = CType(resources.GetObject("SSRibbon4_5.HoverImage"), System.Drawing.Image)
        Me.SSRibbon4_5.Name = "SSRibbon4_5"
        Me.SSRibbon4_5.NormalImage = CType(resources.GetObject("SSRibbon4_5.NormalImage"), System.Drawing.Image)
        Me.SSRibbon4_5.PressedImage = CType(resources.GetObject("SSRibbon4_5.PressedImage"), System.Drawing.Image)
        Me.SSRibbon4_5.TabStop = False
        Me.SSRibbon4_5.UseVisualStyleBackColor = True
        '
        'SSRibbon4_4
        '
        Me.SSRibbon4_4.ActiveImage = CType(resources.GetObject("SSRibbon4_4.ActiveImage"), System.Drawing.Image)
        Me.SSRibbon4_4.BackColor = System.Drawing.Color.White
        Me.SSRibbon4_4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SSRibbon4_4.DefaultImage = CType(resources.GetObject("SSRibbon4_4.DefaultImage"), System.Drawing.Image)
        Me.SSRibbon4_4.DisableImage = CType(resources.GetObject("SSRibbon4_4.DisableImage"), System.Drawing.Image)
        Me.SSRibbon4_4.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.SSRibbon4_4, "SSRibbon4_4")
        Me.SSRibbon4_4.HoverImage = CType(resources.GetObject("SSRibbon4_4.HoverImage"), System.Drawing.Image)
        Me.SSRibbon4_4.Name = "SSRibbon4_4"
        Me.SSRibbon4_4.NormalImage = CType(resources.GetObject("SSRibbon4_4.NormalImage"), System.Drawing.Image)
        Me.SSRibbon4_4.PressedImage = CType(resources.GetObject("SSRibbon4_4.PressedImage"), System.Drawing.Image)
        Me.SSRibbon4_4.TabStop = False
        Me.SSRibbon4_4.UseVisualStyleBackColor = True
        '
        'SSRibbon4_3
        '
        Me.SSRibbon4_3.ActiveImage = CType(resources.GetObject("SSRibbon4_3.ActiveImage"), System.Drawing.Image)
        Me.SSRibbon4_3.BackColor = System.Drawing.Color.White
        Me.SSRibbon4_3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SSRibbon4_3.DefaultImage = CType(resources.GetObject("SSRibbon4_3.DefaultImage"), System.Drawing.Image)
        Me.SSRibbon4_3.DisableImage = CType(resources.GetObject("SSRibbon4_3.DisableImage"), System.Drawing.Image)
        Me.SSRibbon4_3.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.SSRibbon4_3, "SSRibbon4_3")
        Me.SSRibbon4_3.HoverImage = CType(resources.GetObject("SSRibbon4_3.HoverImage"), System.Drawing.Image)
        Me.SSRibbon4_3.Name = "SSRibbon4_3"
        Me.SSRibbon4_3.NormalImage = CType(resources.GetObject("SSRibbon4_3.NormalImage"), System.Drawing.Image)
        Me.SSRibbon4_3.PressedImage = CType(resources.GetObject("SSRibbon4_3.PressedImage"), System.Drawing.Image)
        Me.SSRibbon4_3.TabStop = False
        Me.SSRibbon4_3.UseVisualStyleBackColor = True
        '
        'SSRibbon4_2
        '
        Me.SSRibbon4_2.ActiveImage = CType(resources.GetObject("SSRibbon4_2.ActiveImage"), System.Drawing.Image)
        Me.SSRibbon4_2.BackColor = System.Drawing.Color.White
        Me.SSRibbon4_2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SSRibbon4_2.DefaultImage = CType(resources.GetObject("SSRibbon4_2.DefaultImage"), System.Drawing.Image)
        Me.SSRibbon4_2.DisableImage = CType(resources.GetObject("SSRibbon4_2.DisableImage"), System.Drawing.Image)
        Me.SSRibbon4_2.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.SSRibbon4_2, "SSRibbon4_2")
        Me.SSRibbon4_2.HoverImage = CType(resources.GetObject("SSRibbon4_2.HoverImage"), System.Drawing.Image)
        Me.SSRibbon4_2.Name = "SSRibbon4_2"
        Me.SSRibbon4_2.NormalImage = CType(resources.GetObject("SSRibbon4_2.NormalImage"), System.Drawing.Image)
        Me.SSRibbon4_2.PressedImage = CType(resources.GetObject("SSRibbon4_2.PressedImage"), System.Drawing.Image)
        Me.SSRibbon4_2.TabStop = False
        Me.SSRibbon4_2.UseVisualStyleBackColor = True
        '
        'SSRibbon4_1
        '
        Me.SSRibbon4_1.ActiveImage = CType(resources.GetObject("SSRibbon4_1.ActiveImage"), System.Drawing.Image)
        Me.SSRibbon4_1.BackColor = System.Drawing.Color.White
        Me.SSRibbon4_1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SSRibbon4_1.DefaultImage = CType(resources.GetObject("SSRibbon4_1.DefaultImage"), System.Drawing.Image)
        Me.SSRibbon4_1.DisableImage = CType(resources.GetObject("SSRibbon4_1.DisableImage"), System.Drawing.Image)
        Me.SSRibbon4_1.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.SSRibbon4_1, "SSRibbon4_1")
        Me.SSRibbon4_1.HoverImage = CType(resources.GetObject("SSRibbon4_1.HoverImage"), System.Drawing.Image)
        Me.SSRibbon4_1.Name = "SSRibbon4_1"
        Me.SSRibbon4_1.NormalImage = CType(resources.GetObject("SSRibbon4_1.NormalImage"), System.Drawing.Image)
        Me.SSRibbon4_1.PressedImage = CType(resources.GetObject("SSRibbon4_1.PressedImage"), System.Drawing.Image)
        Me.SSRibbon4_1.TabStop = False
        Me.SSRibbon4_1.UseVisualStyleBackColor = False
        '
        'SSRibbon4_0
        '
        resources.ApplyResources(Me.SSRibbon4_0, "SSRibbon4_0")
        Me.SSRibbon4_0.BackColor = System.Drawing.Color.Transparent
        Me.SSRibbon4_0.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SSRibbon4_0.DefaultImage = CType(resources.GetObject("SSRibbon4_0.DefaultImage"), System.Drawing.Image)
        Me.SSRibbon4_0.FlatAppearance.BorderSize = 0
        Me.SSRibbon4_0.Name = "SSRibbon4_0"
        Me.SSRibbon4_0.TabStop = False
        Me.SSRibbon4_0.UseVisualStyleBackColor = False
        '
        'SSPanel3_2
        '
        Me.SSPanel3_2.BackColor = System.Drawing.Color.White
        Me.SSPanel3_2.Controls.Add(Me.SSRibbon6_5)
        Me.SSPanel3_2.Controls.Add(Me.SSRibbon6_4)
        Me.SSPanel3_2.Controls.Add(Me.SSRibbon6_3)
        Me.SSPanel3_2.Controls.Add(Me.SSRibbon5_5)
        Me.SSPanel3_2.Controls.Add(Me.SSRibbon5_4)
        Me.SSPanel3_2.Controls.Add(Me.SSRibbon6_1)
        Me.SSPanel3_2.Controls.Add(Me.SSRibbon6_0)
        Me.SSPanel3_2.Controls.Add(Me.SSRibbon5_3)
        Me.SSPanel3_2.Controls.Add(Me.SSRibbon5_2)
        Me.SSPanel3_2.Controls.Add(Me.SSRibbon5_1)
        Me.SSPanel3_2.Controls.Add(Me.SSRibbon5_0)
        Me.SSPanel3_2.Controls.Add(Me.SSCommand1_2)
        Me.SSPanel3_2.Controls.Add(Me.SSRibbon6_2)
        Me.SSPanel3_2.Controls.Add(Me.vaSpread1_0)
        Me.SSPanel3_2.Controls.Add(Me.vaSpread1_5)
        Me.SSPanel3_2.Controls.Add(Me.vaSpread1_4)
        Me.SSPanel3_2.Controls.Add(Me.vaSpread1_3)
        Me.SSPanel3_2.Controls.Add(Me.vaSpread1_2)
        Me.SSPanel3_2.Controls.Add(Me.vaSpread1_6)
        Me.SSPanel3_2.Controls.Add(Me.vaSpread1_1)
        resources.ApplyResources(Me.SSPanel3_2, "SSPanel3_2")
        Me.SSPanel3_2.Name = "SSPanel3_2"
        '
        'SSRibbon6_5
        '
        Me.SSRibbon6_5.ActiveImage = CType(resources.GetObject("SSRibbon6_5.ActiveImage"), System.Drawing.Image)
        Me.SSRibbon6_5.DefaultImage = CType(resources.GetObject("SSRibbon6_5.DefaultImage"), System.Drawing.Image)
        Me.SSRibbon6_5.DisableImage = CType(resources.GetObject("SSRibbon6_5.DisableImage"), System.Drawing.Image)
        Me.SSRibbon6_5.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.SSRibbon6_5, "SSRibbon6_5")
        Me.SSRibbon6_5.HoverImage = CType(resources.GetObject("SSRibbon6_5.HoverImage"), System.Drawing.Image)
        Me.SSRibbon6_5.Name = "SSRibbon6_5"
        Me.SSRibbon6_5.NormalImage = CType(resources.GetObject("SSRibbon6_5.NormalImage"), System.Drawing.Image)
        Me.SSRibbon6_5.PressedImage = CType(resources.GetObject("SSRibbon6_5.PressedImage"), System.Drawing.Image)
        Me.SSRibbon6_5.TabStop = False
        Me.SSRibbon6_5.UseVisualStyleBackColor = True
        '
        'SSRibbon6_4
        '
        Me.SSRibbon6_4.ActiveImage = CType(resources.GetObject("SSRibbon6_4.ActiveImage"), System.Drawing.Image)
        Me.SSRibbon6_4.DefaultImage = CType(resources.GetObject("SSRibbon6_4.DefaultImage"), System.Drawing.Image)
        Me.SSRibbon6_4.DisableImage = CType(resources.GetObject("SSRibbon6_4.DisableImage"), System.Drawing.Image)
        Me.SSRibbon6_4.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.SSRibbon6_4, "SSRibbon6_4")
        Me.SSRibbon6_4.HoverImage = CType(resources.GetObject("SSRibbon6_4.HoverImage"), System.Drawing.Image)
        Me.SSRibbon6_4.Name = "SSRibbon6_4"
        Me.SSRibbon6_4.NormalImage = CType(resources.GetObject("SSRibbon6_4.NormalImage"), System.Drawing.Image)
        Me.SSRibbon6_4.PressedImage = CType(resources.GetObject("SSRibbon6_4.PressedImage"), System.Drawing.Image)
        Me.SSRibbon6_4.TabStop = False
        Me.SSRibbon6_4.UseVisualStyleBackColor = True
        '
        'SSRibbon6_3
        '
        Me.SSRibbon6_3.ActiveImage = CType(resources.GetObject("SSRibbon6_3.ActiveImage"), System.Drawing.Image)
        Me.SSRibbon6_3.DefaultImage = CType(resources.GetObject("SSRibbon6_3.DefaultImage"), System.Drawing.Image)
        Me.SSRibbon6_3.DisableImage = CType(resources.GetObject("SSRibbon6_3.DisableImage"), System.Drawing.Image)
        Me.SSRibbon6_3.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.SSRibbon6_3, "SSRibbon6_3")
        Me.SSRibbon6_3.HoverImage = CType(resources.GetObject("SSRibbon6_3.HoverImage"), System.Drawing.Image)
        Me.SSRibbon6_3.Name = "SSRibbon6_3"
        Me.SSRibbon6_3.NormalImage = CType(resources.GetObject("SSRibbon6_3.NormalImage"), System.Drawing.Image)
        Me.SSRibbon6_3.PressedImage = CType(resources.GetObject("SSRibbon6_3.PressedImage"), System.Drawing.Image)
        Me.SSRibbon6_3.TabStop = False
        Me.SSRibbon6_3.UseVisualStyleBackColor = True
        '
        'SSRibbon5_5
        '
        Me.SSRibbon5_5.DefaultImage = CType(resources.GetObject("SSRibbon5_5.DefaultImage"), System.Drawing.Image)
        Me.SSRibbon5_5.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.SSRibbon5_5, "SSRibbon5_5")
        Me.SSRibbon5_5.HoverImage = CType(resources.GetObject("SSRibbon5_5.HoverImage"), System.Drawing.Image)
        Me.SSRibbon5_5.Name = "SSRibbon5_5"
        Me.SSRibbon5_5.NormalImage = CType(resources.GetObject("SSRibbon5_5.NormalImage"), System.Drawing.Image)
        Me.SSRibbon5_5.PressedImage = CType(resources.GetObject("SSRibbon5_5.PressedImage"), System.Drawing.Image)
        Me.SSRibbon5_5.TabStop = False
        Me.SSRibbon5_5.UseVisualStyleBackColor = True
        '
        'SSRibbon5_4
        '
        Me.SSRibbon5_4.DefaultImage = CType(resources.GetObject("SSRibbon5_4.DefaultImage"), System.Drawing.Image)
        Me.SSRibbon5_4.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.SSRibbon5_4, "SSRibbon5_4")
        Me.SSRibbon5_4.HoverImage = CType(resources.GetObject("SSRibbon5_4.HoverImage"), System.Drawing.Image)
        Me.SSRibbon5_4.Name = "SSRibbon5_4"
        Me.SSRibbon5_4.NormalImage = CType(resources.GetObject("SSRibbon5_4.NormalImage"), System.Drawing.Image)
        Me.SSRibbon5_4.PressedImage = CType(resources.GetObject("SSRibbon5_4.PressedImage"), System.Drawing.Image)
        Me.SSRibbon5_4.TabStop = False
        Me.SSRibbon5_4.UseVisualStyleBackColor = True
        '
        'SSRibbon6_1
        '
        Me.SSRibbon6_1.ActiveImage = CType(resources.GetObject("SSRibbon6_1.ActiveImage"), System.Drawing.Image)
        Me.SSRibbon6_1.DefaultImage = CType(resources.GetObject("SSRibbon6_1.DefaultImage"), System.Drawing.Image)
        Me.SSRibbon6_1.DisableImage = CType(resources.GetObject("SSRibbon6_1.DisableImage"), System.Drawing.Image)
        Me.SSRibbon6_1.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.SSRibbon6_1, "SSRibbon6_1")
        Me.SSRibbon6_1.HoverImage = CType(resources.GetObject("SSRibbon6_1.HoverImage"), System.Drawing.Image)
        Me.SSRibbon6_1.Name = "SSRibbon6_1"
        Me.SSRibbon6_1.NormalImage = CType(resources.GetObject("SSRibbon6_1.NormalImage"), System.Drawing.Image)
        Me.SSRibbon6_1.PressedImage = CType(resources.GetObject("SSRibbon6_1.PressedImage"), System.Drawing.Image)
        Me.SSRibbon6_1.TabStop = False
        Me.SSRibbon6_1.UseVisualStyleBackColor = True
        '
        'SSRibbon6_0
        '
        Me.SSRibbon6_0.ActiveImage = CType(resources.GetObject("SSRibbon6_0.ActiveImage"), System.Drawing.Image)
        Me.SSRibbon6_0.DefaultImage = CType(resources.GetObject("SSRibbon6_0.DefaultImage"), System.Drawing.Image)
        Me.SSRibbon6_0.DisableImage = CType(resources.GetObject("SSRibbon6_0.DisableImage"), System.Drawing.Image)
        Me.SSRibbon6_0.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.SSRibbon6_0, "SSRibbon6_0")
        Me.SSRibbon6_0.HoverImage = CType(resources.GetObject("SSRibbon6_0.HoverImage"), System.Drawing.Image)
        Me.SSRibbon6_0.Name = "SSRibbon6_0"
        Me.SSRibbon6_0.NormalImage = CType(resources.GetObject("SSRibbon6_0.NormalImage"), System.Drawing.Image)
        Me.SSRibbon6_0.PressedImage = CType(resources.GetObject("SSRibbon6_0.PressedImage"), System.Drawing.Image)
        Me.SSRibbon6_0.TabStop = False
        Me.SSRibbon6_0.UseVisualStyleBackColor = True
        '
        'SSRibbon5_3
        '
        Me.SSRibbon5_3.DefaultImage = CType(resources.GetObject("SSRibbon5_3.DefaultImage"), System.Drawing.Image)
        Me.SSRibbon5_3.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.SSRibbon5_3, "SSRibbon5_3")
        Me.SSRibbon5_3.HoverImage = CType(resources.GetObject("SSRibbon5_3.HoverImage"), System.Drawing.Image)
        Me.SSRibbon5_3.Name = "SSRibbon5_3"
        Me.SSRibbon5_3.NormalImage = CType(resources.GetObject("SSRibbon5_3.NormalImage"), System.Drawing.Image)
        Me.SSRibbon5_3.PressedImage = CType(resources.GetObject("SSRibbon5_3.PressedImage"), System.Drawing.Image)
        Me.SSRibbon5_3.TabStop = False
        Me.SSRibbon5_3.UseVisualStyleBackColor = True
        '
        'SSRibbon5_2
        '
        Me.SSRibbon5_2.DefaultImage = CType(resources.GetObject("SSRibbon5_2.DefaultImage"), System.Drawing.Image)
        Me.SSRibbon5_2.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.SSRibbon5_2, "SSRibbon5_2")
        Me.SSRibbon5_2.HoverImage = CType(resources.GetObject("SSRibbon5_2.HoverImage"), System.Drawing.Image)
        Me.SSRibbon5_2.Name = "SSRibbon5_2"
        Me.SSRibbon5_2.NormalImage = CType(resources.GetObject("SSRibbon5_2.NormalImage"), System.Drawing.Image)
        Me.SSRibbon5_2.PressedImage = CType(resources.GetObject("SSRibbon5_2.PressedImage"), System.Drawing.Image)
        Me.SSRibbon5_2.TabStop = False
        Me.SSRibbon5_2.UseVisualStyleBackColor = True
        '
        'SSRibbon5_1
        '
        Me.SSRibbon5_1.DefaultImage = CType(resources.GetObject("SSRibbon5_1.DefaultImage"), System.Drawing.Image)
        Me.SSRibbon5_1.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.SSRibbon5_1, "SSRibbon5_1")
        Me.SSRibbon5_1.HoverImage = CType(resources.GetObject("SSRibbon5_1.HoverImage"), System.Drawing.Image)
        Me.SSRibbon5_1.Name = "SSRibbon5_1"
        Me.SSRibbon5_1.NormalImage = CType(resources.GetObject("SSRibbon5_1.NormalImage"), System.Drawing.Image)
        Me.SSRibbon5_1.PressedImage = CType(resources.GetObject("SSRibbon5_1.PressedImage"), System.Drawing.Image)
        Me.SSRibbon5_1.TabStop = False
        Me.SSRibbon5_1.UseVisualStyleBackColor = True
        '
        'SSRibbon5_0
        '
        Me.SSRibbon5_0.DefaultImage = CType(resources.GetObject("SSRibbon5_0.DefaultImage"), System.Drawing.Image)
        Me.SSRibbon5_0.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.SSRibbon5_0, "SSRibbon5_0")
        Me.SSRibbon5_0.HoverImage = CType(resources.GetObject("SSRibbon5_0.HoverImage"), System.Drawing.Image)
        Me.SSRibbon5_0.Name = "SSRibbon5_0"
        Me.SSRibbon5_0.NormalImage = CType(resources.GetObject("SSRibbon5_0.NormalImage"), System.Drawing.Image)
        Me.SSRibbon5_0.PressedImage = CType(resources.GetObject("SSRibbon5_0.PressedImage"), System.Drawing.Image)
        Me.SSRibbon5_0.TabStop = False
        Me.SSRibbon5_0.UseVisualStyleBackColor = True
        '
        'SSCommand1_2
        '
        Me.SSCommand1_2.ActiveImage = CType(resources.GetObject("SSCommand1_2.ActiveImage"), System.Drawing.Image)
        Me.SSCommand1_2.DefaultImage = CType(resources.GetObject("SSCommand1_2.DefaultImage"), System.Drawing.Image)
        Me.SSCommand1_2.DisableImage = CType(resources.GetObject("SSCommand1_2.DisableImage"), System.Drawing.Image)
        Me.SSCommand1_2.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.SSCommand1_2, "SSCommand1_2")
        Me.SSCommand1_2.HoverImage = CType(resources.GetObject("SSCommand1_2.HoverImage"), System.Drawing.Image)
        Me.SSCommand1_2.Name = "SSCommand1_2"
        Me.SSCommand1_2.NormalImage = CType(resources.GetObject("SSCommand1_2.NormalImage"), System.Drawing.Image)
        Me.SSCommand1_2.PressedImage = CType(resources.GetObject("SSCommand1_2.PressedImage"), System.Drawing.Image)
        Me.SSCommand1_2.TabStop = False
        Me.SSCommand1_2.UseVisualStyleBackColor = True
        '
        'SSRibbon6_2
        '
        Me.SSRibbon6_2.ActiveImage = CType(resources.GetObject("SSRibbon6_2.ActiveImage"), System.Drawing.Image)
        Me.SSRibbon6_2.DefaultImage = CType(resources.GetObject("SSRibbon6_2.DefaultImage"), System.Drawing.Image)
        Me.SSRibbon6_2.DisableImage = CType(resources.GetObject("SSRibbon6_2.DisableImage"), System.Drawing.Image)
        Me.SSRibbon6_2.FlatAppearance.BorderSize = 0
        Me.SSRibbon6_2.HoverImage = CType(resources.GetObject("SSRibbon6_2.HoverImage"), System.Drawing.Image)
        resources.ApplyResources(Me.SSRibbon6_2, "SSRibbon6_2")
        Me.SSRibbon6_2.Name = "SSRibbon6_2"
        Me.SSRibbon6_2.NormalImage = CType(resources.GetObject("SSRibbon6_2.NormalImage"), System.Drawing.Image)
        Me.SSRibbon6_2.PressedImage = CType(resources.GetObject("SSRibbon6_2.PressedImage"), System.Drawing.Image)
        Me.SSRibbon6_2.TabStop = False
        Me.SSRibbon6_2.UseVisualStyleBackColor = True
        '
        'vaSpread1_0
        '
        resources.ApplyResources(Me.vaSpread1_0, "vaSpread1_0")
        Me.vaSpread1_0.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.vaSpread1_0.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Always
        Me.vaSpread1_0.Name = "vaSpread1_0"
        Me.vaSpread1_0.SelectionBlockOptions = FarPoint.Win.Spread.SelectionBlockOptions.Cells
        Me.vaSpread1_0.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.vaSpread1_0_Sheet1})
        Me.vaSpread1_0.SetViewportLeftColumn(0, 0, 3)
        Me.vaSpread1_0.SetActiveViewport(0, 0, -1)
        '
        'vaSpread1_0_Sheet1
        '
        Me.vaSpread1_0_Sheet1.Reset()
        Me.vaSpread1_0_Sheet1.SheetName = "Sheet1"
        Me.vaSpread1_0_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        '
        'vaSpread1_0_Sheet1
        '
        Me.vaSpread1_0_Sheet1.ColumnCount = 3
        Me.vaSpread1_0_Sheet1.RowCount = 6
        Me.vaSpread1_0_Sheet1.Cells.Get(0, 2).Value = False
        Me.vaSpread1_0_Sheet1.ColumnHeader.Cells.Get(0, 0).Value = "コード"
        Me.vaSpread1_0_Sheet1.ColumnHeader.Cells.Get(0, 1).Value = "名称"
        Me.vaSpread1_0_Sheet1.ColumnHeader.Cells.Get(0, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.vaSpread1_0_Sheet1.ColumnHeader.Cells.Get(0, 2).Value = "使用マスタ"
        Me.vaSpread1_0_Sheet1.ColumnHeader.Cells.Get(0, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.vaSpread1_0_Sheet1.ColumnHeader.Cells.Get(0, 2).VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.vaSpread1_0_Sheet1.ColumnHeader.Rows.Get(0).Height = 30.0!
        NumberCellType6.DecimalPlaces = 0
        NumberCellType6.MaximumValue = 9999.0R
        NumberCellType6.MinimumValue = 0.0R
        Me.vaSpread1_0_Sheet1.Columns.Get(0).CellType = NumberCellType6
        Me.vaSpread1_0_Sheet1.Columns.Get(0).Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.vaSpread1_0_Sheet1.Columns.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.vaSpread1_0_Sheet1.Columns.Get(0).Label = "コード"
        Me.vaSpread1_0_Sheet1.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.vaSpread1_0_Sheet1.Columns.Get(0).VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.vaSpread1_0_Sheet1.Columns.Get(0).Width = 186.0!
        TextCellType5.MaxLength = 5
        Me.vaSpread1_0_Sheet1.Columns.Get(1).CellType = TextCellType5
        Me.vaSpread1_0_Sheet1.Columns.Get(1).Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.vaSpread1_0_Sheet1.Columns.Get(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.vaSpread1_0_Sheet1.Columns.Get(1).Label = "名称"
        Me.vaSpread1_0_Sheet1.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.vaSpread1_0_Sheet1.Columns.Get(1).Width = 186.0!
        CheckBoxCellType3.BackgroundImage = New FarPoint.Win.Picture(Nothing, FarPoint.Win.RenderStyle.Normal, System.Drawing.Color.Empty, 0, FarPoint.Win.HorizontalAlignment.Center, FarPoint.Win.VerticalAlignment.Center)
        Me.vaSpread1_0_Sheet1.Columns.Get(2).CellType = CheckBoxCellType3
        Me.vaSpread1_0_Sheet1.Columns.Get(2).Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold)
        Me.vaSpread1_0_Sheet1.Columns.Get(2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.vaSpread1_0_Sheet1.Columns.Get(2).Label = "使用マスタ"
        Me.vaSpread1_0_Sheet1.Columns.Get(2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.vaSpread1_0_Sheet1.Columns.Get(2).Width = 186.0!
        Me.vaSpread1_0_Sheet1.DefaultStyle.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.vaSpread1_0_Sheet1.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.vaSpread1_0_Sheet1.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.vaSpread1_0_Sheet1.DefaultStyle.Parent = "DataAreaDefault"
        Me.vaSpread1_0_Sheet1.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.vaSpread1_0_Sheet1.FrozenColumnCount = 3
        Me.vaSpread1_0_Sheet1.GrayAreaBackColor = System.Drawing.Color.White
        NoPrinterPrintInfo4.Bounds = New System.Drawing.Rectangle(0, 0, 816, 11)
        NoPrinterPrintInfo4.HardMarginX = 0.0!
        NoPrinterPrintInfo4.HardMarginY = 0.0!
        NoPrinterPrintInfo4.SupportColor = True
        Me.vaSpread1_0_Sheet1.PrintInfo.NoPrinterSetting = NoPrinterPrintInfo4
        Me.vaSpread1_0_Sheet1.PrintInfo.ZoomFactor = 1.0!
        Me.vaSpread1_0_Sheet1.RowHeader.Columns.Default.Resizable = True
        Me.vaSpread1_0_Sheet1.RowHeader.Visible = False
        Me.vaSpread1_0_Sheet1.Rows.Get(0).Height = 32.0!
        Me.vaSpread1_0_Sheet1.Rows.Get(1).Height = 32.0!
        Me.vaSpread1_0_Sheet1.Rows.Get(2).Height = 32.0!
        Me.vaSpread1_0_Sheet1.Rows.Get(3).Height = 32.0!
        Me.vaSpread1_0_Sheet1.Rows.Get(4).Height = 32.0!
        Me.vaSpread1_0_Sheet1.Rows.Get(5).Height = 32.0!
        '
        'vaSpread1_5
        '
        resources.ApplyResources(Me.vaSpread1_5, "vaSpread1_5")
        Me.vaSpread1_5.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.vaSpread1_5.CellNoteIndicatorVisible = False
        Me.vaSpread1_5.EditModeReplace = True
        Me.vaSpread1_5.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Always
        Me.vaSpread1_5.Name = "vaSpread1_5"
        Me.vaSpread1_5.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Vertical
        Me.vaSpread1_5.SelectionBlockOptions = FarPoint.Win.Spread.SelectionBlockOptions.Cells
        Me.vaSpread1_5.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.vaSpread1_5_Sheet1})
        Me.vaSpread1_5.SetViewportLeftColumn(0, 0, 3)
        Me.vaSpread1_5.SetActiveViewport(0, 0, -1)
        '
        'vaSpread1_5_Sheet1
        '
        Me.vaSpread1_5_Sheet1.Reset()
        Me.vaSpread1_5_Sheet1.SheetName = "Sheet1"
        Me.vaSpread1_5_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        '
        'vaSpread1_5_Sheet1
        '
        Me.vaSpread1_5_Sheet1.ColumnCount = 3
        Me.vaSpread1_5_Sheet1.RowCount = 6
        Me.vaSpread1_5_Sheet1.Cells.Get(0, 2).Value = False
        Me.vaSpread1_5_Sheet1.ColumnHeader.Cells.Get(0, 0).Value = "コード"
        Me.vaSpread1_5_Sheet1.ColumnHeader.Cells.Get(0, 1).Value = "名称"
        Me.vaSpread1_5_Sheet1.ColumnHeader.Cells.Get(0, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.vaSpread1_5_Sheet1.ColumnHeader.Cells.Get(0, 2).Value = "使用マスタ"
        Me.vaSpread1_5_Sheet1.ColumnHeader.Cells.Get(0, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.vaSpread1_5_Sheet1.ColumnHeader.Cells.Get(0, 2).VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.vaSpread1_5_Sheet1.ColumnHeader.Rows.Get(0).Height = 30.0!
        TextCellType6.CharacterSet = FarPoint.Win.Spread.CellType.CharacterSet.AllIME
        TextCellType6.MaxLength = 14
        Me.vaSpread1_5_Sheet1.Columns.Get(0).CellType = TextCellType6
        Me.vaSpread1_5_Sheet1.Columns.Get(0).Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold)
        Me.vaSpread1_5_Sheet1.Columns.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.vaSpread1_5_Sheet1.Columns.Get(0).Label = "コード"
        Me.vaSpread1_5_Sheet1.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.vaSpread1_5_Sheet1.Columns.Get(0).Width = 186.0!
        TextCellType7.MaxLength = 20
        Me.vaSpread1_5_Sheet1.Columns.Get(1).CellType = TextCellType7
        Me.vaSpread1_5_Sheet1.Columns.Get(1).Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold)
        Me.vaSpread1_5_Sheet1.Columns.Get(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.vaSpread1_5_Sheet1.Columns.Get(1).Label = "名称"
        Me.vaSpread1_5_Sheet1.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.vaSpread1_5_Sheet1.Columns.Get(1).Width = 186.0!
        CheckBoxCellType4.BackgroundImage = New FarPoint.Win.Picture(Nothing, FarPoint.Win.RenderStyle.Normal, System.Drawing.Color.Empty, 0, FarPoint.Win.HorizontalAlignment.Center, FarPoint.Win.VerticalAlignment.Center)
        Me.vaSpread1_5_Sheet1.Columns.Get(2).CellType = CheckBoxCellType4
        Me.vaSpread1_5_Sheet1.Columns.Get(2).Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold)
        Me.vaSpread1_5_Sheet1.Columns.Get(2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.vaSpread1_5_Sheet1.Columns.Get(2).Label = "使用マスタ"
        Me.vaSpread1_5_Sheet1.Columns.Get(2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.vaSpread1_5_Sheet1.Columns.Get(2).Width = 186.0!
        Me.vaSpread1_5_Sheet1.FrozenColumnCount = 3
        Me.vaSpread1_5_Sheet1.GrayAreaBackColor = System.Drawing.Color.White
        Me.vaSpread1_5_Sheet1.GroupBarBackColor = System.Drawing.Color.White
        Me.vaSpread1_5_Sheet1.GroupBarInfo.BackColor = System.Drawing.Color.White
        NoPrinterPrintInfo5.Bounds = New System.Drawing.Rectangle(0, 0, 816, 11)
        NoPrinterPrintInfo5.HardMarginX = 0.0!
        NoPrinterPrintInfo5.HardMarginY = 0.0!
        NoPrinterPrintInfo5.SupportColor = True
        Me.vaSpread1_5_Sheet1.PrintInfo.NoPrinterSetting = NoPrinterPrintInfo5
        Me.vaSpread1_5_Sheet1.PrintInfo.ZoomFactor = 1.0!
        Me.vaSpread1_5_Sheet1.RowHeader.Columns.Default.Resizable = True
        Me.vaSpread1_5_Sheet1.RowHeader.Visible = False
        Me.vaSpread1_5_Sheet1.Rows.Get(0).Height = 32.0!
        Me.vaSpread1_5_Sheet1.Rows.Get(1).Height = 32.0!
        Me.vaSpread1_5_Sheet1.Rows.Get(2).Height = 32.0!
        Me.vaSpread1_5_Sheet1.Rows.Get(3).Height = 32.0!
        Me.vaSpread1_5_Sheet1.Rows.Get(4).Height = 32.0!
        Me.vaSpread1_5_Sheet1.Rows.Get(5).Height = 32.0!
        '
        'vaSpread1_4
        '
        resources.ApplyResources(Me.vaSpread1_4, "vaSpread1_4")
        Me.vaSpread1_4.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.vaSpread1_4.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Always
        Me.vaSpread1_4.Name = "vaSpread1_4"
        Me.vaSpread1_4.SelectionBlockOptions = FarPoint.Win.Spread.SelectionBlockOptions.Cells
        Me.vaSpread1_4.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.vaSpread1_4_Sheet1})
        Me.vaSpread1_4.SetViewportLeftColumn(0, 0, 3)
        Me.vaSpread1_4.SetActiveViewport(0, 0, -1)
        '
        'vaSpread1_4_Sheet1
        '
        Me.vaSpread1_4_Sheet1.Reset()
        Me.vaSpread1_4_Sheet1.SheetName = "Sheet1"
        Me.vaSpread1_4_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        '
        'vaSpread1_4_Sheet1
        '
        Me.vaSpread1_4_Sheet1.ColumnCount = 3
        Me.vaSpread1_4_Sheet1.RowCount = 6
        Me.vaSpread1_4_Sheet1.Cells.Get(0, 2).Value = False
        Me.vaSpread1_4_Sheet1.ColumnHeader.Cells.Get(0, 0).Value = "コード"
        Me.vaSpread1_4_Sheet1.ColumnHeader.Cells.Get(0, 1).Value = "名称"
        Me.vaSpread1_4_Sheet1.ColumnHeader.Cells.Get(0, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.vaSpread1_4_Sheet1.ColumnHeader.Cells.Get(0, 2).Value = "使用マスタ"
        Me.vaSpread1_4_Sheet1.ColumnHeader.Cells.Get(0, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.vaSpread1_4_Sheet1.ColumnHeader.Cells.Get(0, 2).VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.vaSpread1_4_Sheet1.ColumnHeader.Rows.Get(0).Height = 30.0!
        NumberCellType7.DecimalPlaces = 0
        NumberCellType7.MaximumValue = 999999999.0R
        NumberCellType7.MinimumValue = 0.0R
        Me.vaSpread1_4_Sheet1.Columns.Get(0).CellType = NumberCellType7
        Me.vaSpread1_4_Sheet1.Columns.Get(0).Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold)
        Me.vaSpread1_4_Sheet1.Columns.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.vaSpread1_4_Sheet1.Columns.Get(0).Label = "コード"
        Me.vaSpread1_4_Sheet1.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.vaSpread1_4_Sheet1.Columns.Get(0).Width = 186.0!
        TextCellType8.MaxLength = 13
        Me.vaSpread1_4_Sheet1.Columns.Get(1).CellType = TextCellType8
        Me.vaSpread1_4_Sheet1.Columns.Get(1).Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold)
        Me.vaSpread1_4_Sheet1.Columns.Get(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.vaSpread1_4_Sheet1.Columns.Get(1).Label = "名称"
        Me.vaSpread1_4_Sheet1.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.vaSpread1_4_Sheet1.Columns.Get(1).Width = 186.0!
        CheckBoxCellType5.BackgroundImage = New FarPoint.Win.Picture(Nothing, FarPoint.Win.RenderStyle.Normal, System.Drawing.Color.Empty, 0, FarPoint.Win.HorizontalAlignment.Center, FarPoint.Win.VerticalAlignment.Center)
        Me.vaSpread1_4_Sheet1.Columns.Get(2).CellType = CheckBoxCellType5
        Me.vaSpread1_4_Sheet1.Columns.Get(2).Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold)
        Me.vaSpread1_4_Sheet1.Columns.Get(2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.vaSpread1_4_Sheet1.Columns.Get(2).Label = "使用マスタ"
        Me.vaSpread1_4_Sheet1.Columns.Get(2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.vaSpread1_4_Sheet1.Columns.Get(2).Width = 186.0!
        Me.vaSpread1_4_Sheet1.FrozenColumnCount = 3
        Me.vaSpread1_4_Sheet1.GrayAreaBackColor = System.Drawing.Color.White
        NoPrinterPrintInfo6.Bounds = New System.Drawing.Rectangle(0, 0, 816, 11)
        NoPrinterPrintInfo6.HardMarginX = 0.0!
        NoPrinterPrintInfo6.HardMarginY = 0.0!
        NoPrinterPrintInfo6.SupportColor = True
        Me.vaSpread1_4_Sheet1.PrintInfo.NoPrinterSetting = NoPrinterPrintInfo6
        Me.vaSpread1_4_Sheet1.PrintInfo.ZoomFactor = 1.0!
        Me.vaSpread1_4_Sheet1.RowHeader.Columns.Default.Resizable = True
        Me.vaSpread1_4_Sheet1.RowHeader.Visible = False
        Me.vaSpread1_4_Sheet1.Rows.Get(0).Height = 32.0!
        Me.vaSpread1_4_Sheet1.Rows.Get(1).Height = 32.0!
        Me.vaSpread1_4_Sheet1.Rows.Get(2).Height = 32.0!
        Me.vaSpread1_4_Sheet1.Rows.Get(3).Height = 32.0!
        Me.vaSpread1_4_Sheet1.Rows.Get(4).Height = 32.0!
        Me.vaSpread1_4_Sheet1.Rows.Get(5).Height = 32.0!
        '
        'vaSpread1_3
        '
        resources.ApplyResources(Me.vaSpread1_3, "vaSpread1_3")
        Me.vaSpread1_3.AllowUserZoom = False
        Me.vaSpread1_3.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.vaSpread1_3.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Always
        Me.vaSpread1_3.Name = "vaSpread1_3"
        Me.vaSpread1_3.SelectionBlockOptions = FarPoint.Win.Spread.SelectionBlockOptions.Cells
        Me.vaSpread1_3.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.vaSpread1_3_Sheet1})
        Me.vaSpread1_3.SetViewportLeftColumn(0, 0, 3)
        Me.vaSpread1_3.SetActiveViewport(0, 0, -1)
        '
        'vaSpread1_3_Sheet1
        '
        Me.vaSpread1_3_Sheet1.Reset()
        Me.vaSpread1_3_Sheet1.SheetName = "Sheet1"
        Me.vaSpread1_3_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        '
        'vaSpread1_3_Sheet1
        '
        Me.vaSpread1_3_Sheet1.ColumnCount = 3
        Me.vaSpread1_3_Sheet1.RowCount = 6
        Me.vaSpread1_3_Sheet1.Cells.Get(0, 2).Value = False
        Me.vaSpread1_3_Sheet1.ColumnHeader.Cells.Get(0, 0).Value = "コード"
        Me.vaSpread1_3_Sheet1.ColumnHeader.Cells.Get(0, 1).Value = "名称"
        Me.vaSpread1_3_Sheet1.ColumnHeader.Cells.Get(0, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.vaSpread1_3_Sheet1.ColumnHeader.Cells.Get(0, 2).Value = "使用マスタ"
        Me.vaSpread1_3_Sheet1.ColumnHeader.Cells.Get(0, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.vaSpread1_3_Sheet1.ColumnHeader.Cells.Get(0, 2).VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.vaSpread1_3_Sheet1.ColumnHeader.Rows.Get(0).Height = 30.0!
        NumberCellType8.DecimalPlaces = 0
        NumberCellType8.MaximumValue = 999999999.0R
        NumberCellType8.MinimumValue = 0.0R
        Me.vaSpread1_3_Sheet1.Columns.Get(0).CellType = NumberCellType8
        Me.vaSpread1_3_Sheet1.Columns.Get(0).Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold)
        Me.vaSpread1_3_Sheet1.Columns.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.vaSpread1_3_Sheet1.Columns.Get(0).Label = "コード"
        Me.vaSpread1_3_Sheet1.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.vaSpread1_3_Sheet1.Columns.Get(0).VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.vaSpread1_3_Sheet1.Columns.Get(0).Width = 186.0!
        TextCellType9.MaxLength = 13
        Me.vaSpread1_3_Sheet1.Columns.Get(1).CellType = TextCellType9
        Me.vaSpread1_3_Sheet1.Columns.Get(1).Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold)
        Me.vaSpread1_3_Sheet1.Columns.Get(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.vaSpread1_3_Sheet1.Columns.Get(1).Label = "名称"
        Me.vaSpread1_3_Sheet1.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.vaSpread1_3_Sheet1.Columns.Get(1).Width = 186.0!
        CheckBoxCellType6.BackgroundImage = New FarPoint.Win.Picture(Nothing, FarPoint.Win.RenderStyle.Normal, System.Drawing.Color.Empty, 0, FarPoint.Win.HorizontalAlignment.Center, FarPoint.Win.VerticalAlignment.Center)
        Me.vaSpread1_3_Sheet1.Columns.Get(2).CellType = CheckBoxCellType6
        Me.vaSpread1_3_Sheet1.Columns.Get(2).Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold)
        Me.vaSpread1_3_Sheet1.Columns.Get(2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.vaSpread1_3_Sheet1.Columns.Get(2).Label = "使用マスタ"
        Me.vaSpread1_3_Sheet1.Columns.Get(2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.vaSpread1_3_Sheet1.Columns.Get(2).Width = 186.0!
        Me.vaSpread1_3_Sheet1.FrozenColumnCount = 3
        Me.vaSpread1_3_Sheet1.GrayAreaBackColor = System.Drawing.Color.White
        NoPrinterPrintInfo7.Bounds = New System.Drawing.Rectangle(0, 0, 816, 11)
        NoPrinterPrintInfo7.HardMarginX = 0.0!
        NoPrinterPrintInfo7.HardMarginY = 0.0!
        NoPrinterPrintInfo7.SupportColor = True
        Me.vaSpread1_3_Sheet1.PrintInfo.NoPrinterSetting = NoPrinterPrintInfo7
        Me.vaSpread1_3_Sheet1.PrintInfo.ZoomFactor = 1.0!
        Me.vaSpread1_3_Sheet1.RowHeader.Columns.Default.Resizable = True
        Me.vaSpread1_3_Sheet1.RowHeader.Visible = False
        Me.vaSpread1_3_Sheet1.Rows.Get(0).Height = 32.0!
        Me.vaSpread1_3_Sheet1.Rows.Get(1).Height = 32.0!
        Me.vaSpread1_3_Sheet1.Rows.Get(2).Height = 32.0!
        Me.vaSpread1_3_Sheet1.Rows.Get(3).Height = 32.0!
        Me.vaSpread1_3_Sheet1.Rows.Get(4).Height = 32.0!
        Me.vaSpread1_3_Sheet1.Rows.Get(5).Height = 32.0!
        '
        'vaSpread1_2
        '
        resources.ApplyResources(Me.vaSpread1_2, "vaSpread1_2")
        Me.vaSpread1_2.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.vaSpread1_2.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Always
        Me.vaSpread1_2.Name = "vaSpread1_2"
        Me.vaSpread1_2.SelectionBlockOptions = FarPoint.Win.Spread.SelectionBlockOptions.Cells
        Me.vaSpread1_2.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.vaSpread1_2_Sheet1})
        Me.vaSpread1_2.SetViewportLeftColumn(0, 0, 3)
        Me.vaSpread1_2.SetActiveViewport(0, 0, -1)
        '
        'vaSpread1_2_Sheet1
        '
        Me.vaSpread1_2_Sheet1.Reset()
        Me.vaSpread1_2_Sheet1.SheetName = "Sheet1"
        Me.vaSpread1_2_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        '
        'vaSpread1_2_Sheet1
        '
        Me.vaSpread1_2_Sheet1.ColumnCount = 3
        Me.vaSpread1_2_Sheet1.RowCount = 6
        Me.vaSpread1_2_Sheet1.Cells.Get(0, 2).Value = False
        Me.vaSpread1_2_Sheet1.ColumnHeader.Cells.Get(0, 0).Value = "コード"
        Me.vaSpread1_2_Sheet1.ColumnHeader.Cells.Get(0, 1).Value = "名称"
        Me.vaSpread1_2_Sheet1.ColumnHeader.Cells.Get(0, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.vaSpread1_2_Sheet1.ColumnHeader.Cells.Get(0, 2).Value = "使用マスタ"
        Me.vaSpread1_2_Sheet1.ColumnHeader.Cells.Get(0, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.vaSpread1_2_Sheet1.ColumnHeader.Cells.Get(0, 2).VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.vaSpread1_2_Sheet1.ColumnHeader.Rows.Get(0).Height = 30.0!
        NumberCellType9.DecimalPlaces = 0
        NumberCellType9.MaximumValue = 999999999.0R
        NumberCellType9.MinimumValue = 0.0R
        Me.vaSpread1_2_Sheet1.Columns.Get(0).CellType = NumberCellType9
        Me.vaSpread1_2_Sheet1.Columns.Get(0).Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold)
        Me.vaSpread1_2_Sheet1.Columns.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.vaSpread1_2_Sheet1.Columns.Get(0).Label = "コード"
        Me.vaSpread1_2_Sheet1.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.vaSpread1_2_Sheet1.Columns.Get(0).Width = 186.0!
        TextCellType1.MaxLength = 13
        Me.vaSpread1_2_Sheet1.Columns.Get(1).CellType = TextCellType1
        Me.vaSpread1_2_Sheet1.Columns.Get(1).Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold)
        Me.vaSpread1_2_Sheet1.Columns.Get(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.vaSpread1_2_Sheet1.Columns.Get(1).Label = "名称"
        Me.vaSpread1_2_Sheet1.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.vaSpread1_2_Sheet1.Columns.Get(1).Width = 186.0!
        CheckBoxCellType2.BackgroundImage = New FarPoint.Win.Picture(Nothing, FarPoint.Win.RenderStyle.Normal, System.Drawing.Color.Empty, 0, FarPoint.Win.HorizontalAlignment.Center, FarPoint.Win.VerticalAlignment.Center)
        Me.vaSpread1_2_Sheet1.Columns.Get(2).CellType = CheckBoxCellType2
        Me.vaSpread1_2_Sheet1.Columns.Get(2).Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold)
        Me.vaSpread1_2_Sheet1.Columns.Get(2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.vaSpread1_2_Sheet1.Columns.Get(2).Label = "使用マスタ"
        Me.vaSpread1_2_Sheet1.Columns.Get(2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.vaSpread1_2_Sheet1.Columns.Get(2).Width = 186.0!
        Me.vaSpread1_2_Sheet1.FrozenColumnCount = 3
        Me.vaSpread1_2_Sheet1.GrayAreaBackColor = System.Drawing.Color.White
        NoPrinterPrintInfo1.Bounds = New System.Drawing.Rectangle(0, 0, 816, 11)
        NoPrinterPrintInfo1.HardMarginX = 0.0!
        NoPrinterPrintInfo1.HardMarginY = 0.0!
        NoPrinterPrintInfo1.SupportColor = True
        Me.vaSpread1_2_Sheet1.PrintInfo.NoPrinterSetting = NoPrinterPrintInfo1
        Me.vaSpread1_2_Sheet1.PrintInfo.ZoomFactor = 1.0!
        Me.vaSpread1_2_Sheet1.RowHeader.Columns.Default.Resizable = True
        Me.vaSpread1_2_Sheet1.RowHeader.Visible = False
        Me.vaSpread1_2_Sheet1.Rows.Get(0).Height = 32.0!
        Me.vaSpread1_2_Sheet1.Rows.Get(1).Height = 32.0!
        Me.vaSpread1_2_Sheet1.Rows.Get(2).Height = 32.0!
        Me.vaSpread1_2_Sheet1.Rows.Get(3).Height = 32.0!
        Me.vaSpread1_2_Sheet1.Rows.Get(4).Height = 32.0!
        Me.vaSpread1_2_Sheet1.Rows.Get(5).Height = 32.0!
        '
        'vaSpread1_6
        '
        resources.ApplyResources(Me.vaSpread1_6, "vaSpread1_6")
        Me.vaSpread1_6.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.vaSpread1_6.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Always
        Me.vaSpread1_6.Name = "vaSpread1_6"
        Me.vaSpread1_6.SelectionBlockOptions = FarPoint.Win.Spread.SelectionBlockOptions.Cells
        '
        'vaSpread1_1
        '
        resources.ApplyResources(Me.vaSpread1_1, "vaSpread1_1")
        Me.vaSpread1_1.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.vaSpread1_1.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Always
        Me.vaSpread1_1.Name = "vaSpread1_1"
        Me.vaSpread1_1.SelectionBlockOptions = FarPoint.Win.Spread.SelectionBlockOptions.Cells
        Me.vaSpread1_1.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.vaSpread1_1_Sheet1})
        Me.vaSpread1_1.SetViewportLeftColumn(0, 0, 3)
        Me.vaSpread1_1.SetActiveViewport(0, 0, -1)
        '
        'vaSpread1_1_Sheet1
        '
        Me.vaSpread1_1_Sheet1.Reset()
        Me.vaSpread1_1_Sheet1.SheetName = "Sheet1"
        Me.vaSpread1_1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        '
        'vaSpread1_1_Sheet1
        '
        Me.vaSpread1_1_Sheet1.ColumnCount = 3
        Me.vaSpread1_1_Sheet1.RowCount = 6
        Me.vaSpread1_1_Sheet1.Cells.Get(0, 2).Value = False
        Me.vaSpread1_1_Sheet1.ColumnHeader.Cells.Get(0, 0).Value = "コード"
        Me.vaSpread1_1_Sheet1.ColumnHeader.Cells.Get(0, 1).Value = "名称"
        Me.vaSpread1_1_Sheet1.ColumnHeader.Cells.Get(0, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.vaSpread1_1_Sheet1.ColumnHeader.Cells.Get(0, 2).Value = "使用マスタ"
        Me.vaSpread1_1_Sheet1.ColumnHeader.Cells.Get(0, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.vaSpread1_1_Sheet1.ColumnHeader.Cells.Get(0, 2).VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.vaSpread1_1_Sheet1.ColumnHeader.Rows.Get(0).Height = 30.0!
        NumberCellType1.DecimalPlaces = 0
        NumberCellType1.MaximumValue = 9999.0R
        NumberCellType1.MinimumValue = 0.0R
        Me.vaSpread1_1_Sheet1.Columns.Get(0).CellType = NumberCellType1
        Me.vaSpread1_1_Sheet1.Columns.Get(0).Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.vaSpread1_1_Sheet1.Columns.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.vaSpread1_1_Sheet1.Columns.Get(0).Label = "コード"
        Me.vaSpread1_1_Sheet1.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.vaSpread1_1_Sheet1.Columns.Get(0).Width = 186.0!
        TextCellType2.MaxLength = 10
        Me.vaSpread1_1_Sheet1.Columns.Get(1).CellType = TextCellType2
        Me.vaSpread1_1_Sheet1.Columns.Get(1).Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.vaSpread1_1_Sheet1.Columns.Get(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.vaSpread1_1_Sheet1.Columns.Get(1).Label = "名称"
        Me.vaSpread1_1_Sheet1.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.vaSpread1_1_Sheet1.Columns.Get(1).Width = 186.0!
        CheckBoxCellType1.BackgroundImage = New FarPoint.Win.Picture(Nothing, FarPoint.Win.RenderStyle.Normal, System.Drawing.Color.Empty, 0, FarPoint.Win.HorizontalAlignment.Center, FarPoint.Win.VerticalAlignment.Center)
        Me.vaSpread1_1_Sheet1.Columns.Get(2).CellType = CheckBoxCellType1
        Me.vaSpread1_1_Sheet1.Columns.Get(2).Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.vaSpread1_1_Sheet1.Columns.Get(2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.vaSpread1_1_Sheet1.Columns.Get(2).Label = "使用マスタ"
        Me.vaSpread1_1_Sheet1.Columns.Get(2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.vaSpread1_1_Sheet1.Columns.Get(2).Width = 186.0!
        Me.vaSpread1_1_Sheet1.FrozenColumnCount = 3
        Me.vaSpread1_1_Sheet1.GrayAreaBackColor = System.Drawing.Color.White
        NoPrinterPrintInfo2.Bounds = New System.Drawing.Rectangle(0, 0, 816, 11)
        NoPrinterPrintInfo2.HardMarginX = 0.0!
        NoPrinterPrintInfo2.HardMarginY = 0.0!
        NoPrinterPrintInfo2.SupportColor = True
        Me.vaSpread1_1_Sheet1.PrintInfo.NoPrinterSetting = NoPrinterPrintInfo2
        Me.vaSpread1_1_Sheet1.PrintInfo.ZoomFactor = 1.0!
        Me.vaSpread1_1_Sheet1.RowHeader.Columns.Default.Resizable = True
        Me.vaSpread1_1_Sheet1.RowHeader.Visible = False
        Me.vaSpread1_1_Sheet1.Rows.Get(0).Height = 32.0!
        Me.vaSpread1_1_Sheet1.Rows.Get(1).Height = 32.0!
        Me.vaSpread1_1_Sheet1.Rows.Get(2).Height = 32.0!
        Me.vaSpread1_1_Sheet1.Rows.Get(3).Height = 32.0!
        Me.vaSpread1_1_Sheet1.Rows.Get(4).Height = 32.0!
        Me.vaSpread1_1_Sheet1.Rows.Get(5).Height = 32.0!
        '
        'SSPanel3_3
        '
        Me.SSPanel3_3.BackColor = System.Drawing.Color.White
        Me.SSPanel3_3.Controls.Add(Me.Panel7)
        Me.SSPanel3_3.Controls.Add(Me.lbKokuryuKanteiKirikae)
        Me.SSPanel3_3.Controls.Add(Me.GroupBox1)
        Me.SSPanel3_3.Controls.Add(Me.SSCommand1_3)
        resources.ApplyResources(Me.SSPanel3_3, "SSPanel3_3")
        Me.SSPanel3_3.Name = "SSPanel3_3"
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.gcrbKirikae_KomeKantei)
        Me.Panel7.Controls.Add(Me.gcrbKirikae_Kokuryu)
        Me.Panel7.Controls.Add(Me.SSFrame2_3)
        resources.ApplyResources(Me.Panel7, "Panel7")
        Me.Panel7.Name = "Panel7"
        '
        'gcrbKirikae_KomeKantei
        '
        resources.ApplyResources(Me.gcrbKirikae_KomeKantei, "gcrbKirikae_KomeKantei")
        Me.gcrbKirikae_KomeKantei.Name = "gcrbKirikae_KomeKantei"
        Me.gcrbKirikae_KomeKantei.UseVisualStyleBackColor = True
        '
        'gcrbKirikae_Kokuryu
        '
        resources.ApplyResources(Me.gcrbKirikae_Kokuryu, "gcrbKirikae_Kokuryu")
        Me.gcrbKirikae_Kokuryu.Checked = True
        Me.gcrbKirikae_Kokuryu.Name = "gcrbKirikae_Kokuryu"
        Me.gcrbKirikae_Kokuryu.TabStop = True
        Me.gcrbKirikae_Kokuryu.UseVisualStyleBackColor = True
        '
        'SSFrame2_3
        '
        Me.SSFrame2_3.BackColor = System.Drawing.Color.White
        Me.SSFrame2_3.Controls.Add(Me.SSPanel1_3)
        Me.SSFrame2_3.Controls.Add(Me.txtRS232C)
        Me.SSFrame2_3.Controls.Add(Me.SSPanel1_1)
        resources.ApplyResources(Me.SSFrame2_3, "SSFrame2_3")
        Me.SSFrame2_3.Name = "SSFrame2_3"
        Me.SSFrame2_3.TabStop = False
        '
        'SSPanel1_3
        '
        resources.ApplyResources(Me.SSPanel1_3, "SSPanel1_3")
        Me.SSPanel1_3.Name = "SSPanel1_3"
        '
        'txtRS232C
        '
        Me.txtRS232C.BackColor = System.Drawing.Color.White
        Me.txtRS232C.ContentAlignment = System.Drawing.ContentAlignment.MiddleLeft
        resources.ApplyResources(Me.txtRS232C, "txtRS232C")
        Me.txtRS232C.MaxLength = 3
        Me.txtRS232C.Name = "txtRS232C"
        '
        'SSPanel1_1
        '
        resources.ApplyResources(Me.SSPanel1_1, "SSPanel1_1")
        Me.SSPanel1_1.Name = "SSPanel1_1"
        '
        'lbKokuryuKanteiKirikae
        '
        resources.ApplyResources(Me.lbKokuryuKanteiKirikae, "lbKokuryuKanteiKirikae")
        Me.lbKokuryuKanteiKirikae.Name = "lbKokuryuKanteiKirikae"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.White
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txtRS232CS)
        Me.GroupBox1.Controls.Add(Me.Label6)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'txtRS232CS
        '
        Me.txtRS232CS.BackColor = System.Drawing.Color.White
        Me.txtRS232CS.ContentAlignment = System.Drawing.ContentAlignment.MiddleLeft
        resources.ApplyResources(Me.txtRS232CS, "txtRS232CS")
        Me.txtRS232CS.MaxLength = 3
        Me.txtRS232CS.Name = "txtRS232CS"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'SSPanel3_6
        '
        Me.SSPanel3_6.BackColor = System.Drawing.Color.White
        Me.SSPanel3_6.Controls.Add(Me.SSCommand1_6)
        Me.SSPanel3_6.Controls.Add(Me.GroupBox4)
        Me.SSPanel3_6.Controls.Add(Me.GroupBox3)
        Me.SSPanel3_6.Controls.Add(Me.GroupBox2)
        resources.ApplyResources(Me.SSPanel3_6, "SSPanel3_6")
        Me.SSPanel3_6.Name = "SSPanel3_6"
        '
        'SSCommand1_6
        '
        Me.SSCommand1_6.ActiveImage = CType(resources.GetObject("SSCommand1_6.ActiveImage"), System.Drawing.Image)
        Me.SSCommand1_6.DefaultImage = CType(resources.GetObject("SSCommand1_6.DefaultImage"), System.Drawing.Image)
        Me.SSCommand1_6.DisableImage = CType(resources.GetObject("SSCommand1_6.DisableImage"), System.Drawing.Image)
        Me.SSCommand1_6.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.SSCommand1_6, "SSCommand1_6")
        Me.SSCommand1_6.HoverImage = CType(resources.GetObject("SSCommand1_6.HoverImage"), System.Drawing.Image)
        Me.SSCommand1_6.Name = "SSCommand1_6"
        Me.SSCommand1_6.NormalImage = CType(resources.GetObject("SSCommand1_6.NormalImage"), System.Drawing.Image)
        Me.SSCommand1_6.PressedImage = CType(resources.GetObject("SSCommand1_6.PressedImage"), System.Drawing.Image)
        Me.SSCommand1_6.TabStop = False
        Me.SSCommand1_6.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Panel9)
        Me.GroupBox4.Controls.Add(Me.chkDispQRCode)
        Me.GroupBox4.Controls.Add(Me.gcbtnQRSettei)
        resources.ApplyResources(Me.GroupBox4, "GroupBox4")
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.TabStop = False
        '
        'Panel9
        '
        Me.Panel9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel9.Controls.Add(Me.Label7)
        Me.Panel9.Controls.Add(Me.Panel6)
        Me.Panel9.Controls.Add(Me.gcbtnQRDown)
        Me.Panel9.Controls.Add(Me.Panel8)
        Me.Panel9.Controls.Add(Me.gcbtnQRUp)
        Me.Panel9.Controls.Add(Me.gclbQRListSrc)
        Me.Panel9.Controls.Add(Me.gclbQRListDst)
        Me.Panel9.Controls.Add(Me.gcbtnQRAdd)
        Me.Panel9.Controls.Add(Me.gcbtnQRDelete)
        resources.ApplyResources(Me.Panel9, "Panel9")
        Me.Panel9.Name = "Panel9"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.rbQRModeSeimai)
        Me.Panel6.Controls.Add(Me.rbQRModeGenmai)
        resources.ApplyResources(Me.Panel6, "Panel6")
        Me.Panel6.Name = "Panel6"
        '
        'rbQRModeSeimai
        '
        resources.ApplyResources(Me.rbQRModeSeimai, "rbQRModeSeimai")
        Me.rbQRModeSeimai.Name = "rbQRModeSeimai"
        Me.rbQRModeSeimai.UseVisualStyleBackColor = True
        '
        'rbQRModeGenmai
        '
        resources.ApplyResources(Me.rbQRModeGenmai, "rbQRModeGenmai")
        Me.rbQRModeGenmai.Name = "rbQRModeGenmai"
        Me.rbQRModeGenmai.UseVisualStyleBackColor = True
        '
        'gcbtnQRDown
        '
        resources.ApplyResources(Me.gcbtnQRDown, "gcbtnQRDown")
        Me.gcbtnQRDown.Name = "gcbtnQRDown"
        Me.gcbtnQRDown.UseVisualStyleBackColor = True
        '
        'Panel8
        '
        Me.Panel8.Controls.Add(Me.gcrbQRCode3)
        Me.Panel8.Controls.Add(Me.gcrbQRCode2)
        Me.Panel8.Controls.Add(Me.gcrbQRCode1)
        resources.ApplyResources(Me.Panel8, "Panel8")
        Me.Panel8.Name = "Panel8"
        '
        'gcrbQRCode3
        '
        resources.ApplyResources(Me.gcrbQRCode3, "gcrbQRCode3")
        Me.gcrbQRCode3.Name = "gcrbQRCode3"
        Me.gcrbQRCode3.UseVisualStyleBackColor = True
        '
        'gcrbQRCode2
        '
        resources.ApplyResources(Me.gcrbQRCode2, "gcrbQRCode2")
        Me.gcrbQRCode2.Name = "gcrbQRCode2"
        Me.gcrbQRCode2.UseVisualStyleBackColor = True
        '
        'gcrbQRCode1
        '
        resources.ApplyResources(Me.gcrbQRCode1, "gcrbQRCode1")
        Me.gcrbQRCode1.BackColor = System.Drawing.Color.Transparent
        Me.gcrbQRCode1.Checked = True
        Me.gcrbQRCode1.Name = "gcrbQRCode1"
        Me.gcrbQRCode1.TabStop = True
        Me.gcrbQRCode1.UseVisualStyleBackColor = False
        '
        'gcbtnQRUp
        '
        resources.ApplyResources(Me.gcbtnQRUp, "gcbtnQRUp")
        Me.gcbtnQRUp.Name = "gcbtnQRUp"
        Me.gcbtnQRUp.UseVisualStyleBackColor = True
        '
        'gclbQRListSrc
        '
        resources.ApplyResources(Me.gclbQRListSrc, "gclbQRListSrc")
        Me.gclbQRListSrc.ListHeaderPane.Visible = False
        Me.gclbQRListSrc.Name = "gclbQRListSrc"
        Me.gclbQRListSrc.ScrollBarMode = GrapeCity.Win.Editors.ScrollBarMode.Automatic
        Me.gclbQRListSrc.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        '
        'gclbQRListDst
        '
        resources.ApplyResources(Me.gclbQRListDst, "gclbQRListDst")
        Me.gclbQRListDst.ListHeaderPane.Visible = False
        Me.gclbQRListDst.Name = "gclbQRListDst"
        Me.gclbQRListDst.ScrollBarMode = GrapeCity.Win.Editors.ScrollBarMode.Automatic
        Me.gclbQRListDst.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        '
        'gcbtnQRAdd
        '
        resources.ApplyResources(Me.gcbtnQRAdd, "gcbtnQRAdd")
        Me.gcbtnQRAdd.Name = "gcbtnQRAdd"
        Me.gcbtnQRAdd.UseVisualStyleBackColor = True
        '
        'gcbtnQRDelete
        '
        resources.ApplyResources(Me.gcbtnQRDelete, "gcbtnQRDelete")
        Me.gcbtnQRDelete.Name = "gcbtnQRDelete"
        Me.gcbtnQRDelete.UseVisualStyleBackColor = True
        '
        'chkDispQRCode
        '
        resources.ApplyResources(Me.chkDispQRCode, "chkDispQRCode")
        Me.chkDispQRCode.Name = "chkDispQRCode"
        Me.chkDispQRCode.UseVisualStyleBackColor = True
        '
        'gcbtnQRSettei
        '
        resources.ApplyResources(Me.gcbtnQRSettei, "gcbtnQRSettei")
        Me.gcbtnQRSettei.Name = "gcbtnQRSettei"
        Me.gcbtnQRSettei.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.GroupBox5)
        Me.GroupBox3.Controls.Add(Me.chkKomeKanteiDispSuibun)
        resources.ApplyResources(Me.GroupBox3, "GroupBox3")
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabStop = False
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.chkKomeKanteiPrintSuibun)
        Me.GroupBox5.Controls.Add(Me.chkKomeKanteiPrintHakudo)
        Me.GroupBox5.Controls.Add(Me.chkKomeKanteiPrintAtumi)
        Me.GroupBox5.Controls.Add(Me.chkKomeKanteiPrintHaba)
        Me.GroupBox5.Controls.Add(Me.Label3)
        Me.GroupBox5.Controls.Add(Me.Label5)
        Me.GroupBox5.Controls.Add(Me.chkKomeKanteiPrintNagasa)
        resources.ApplyResources(Me.GroupBox5, "GroupBox5")
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.TabStop = False
        '
        'chkKomeKanteiPrintSuibun
        '
        resources.ApplyResources(Me.chkKomeKanteiPrintSuibun, "chkKomeKanteiPrintSuibun")
        Me.chkKomeKanteiPrintSuibun.Name = "chkKomeKanteiPrintSuibun"
        Me.chkKomeKanteiPrintSuibun.UseVisualStyleBackColor = True
        '
        'chkKomeKanteiPrintHakudo
        '
        resources.ApplyResources(Me.chkKomeKanteiPrintHakudo, "chkKomeKanteiPrintHakudo")
        Me.chkKomeKanteiPrintHakudo.Name = "chkKomeKanteiPrintHakudo"
        Me.chkKomeKanteiPrintHakudo.UseVisualStyleBackColor = True
        '
        'chkKomeKanteiPrintAtumi
        '
        resources.ApplyResources(Me.chkKomeKanteiPrintAtumi, "chkKomeKanteiPrintAtumi")
        Me.chkKomeKanteiPrintAtumi.Name = "chkKomeKanteiPrintAtumi"
        Me.chkKomeKanteiPrintAtumi.UseVisualStyleBackColor = True
        '
        'chkKomeKanteiPrintHaba
        '
        resources.ApplyResources(Me.chkKomeKanteiPrintHaba, "chkKomeKanteiPrintHaba")
        Me.chkKomeKanteiPrintHaba.Name = "chkKomeKanteiPrintHaba"
        Me.chkKomeKanteiPrintHaba.UseVisualStyleBackColor = True
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'chkKomeKanteiPrintNagasa
        '
        resources.ApplyResources(Me.chkKomeKanteiPrintNagasa, "chkKomeKanteiPrintNagasa")
        Me.chkKomeKanteiPrintNagasa.Name = "chkKomeKanteiPrintNagasa"
        Me.chkKomeKanteiPrintNagasa.UseVisualStyleBackColor = True
        '
        'chkKomeKanteiDispSuibun
        '
        resources.ApplyResources(Me.chkKomeKanteiDispSuibun, "chkKomeKanteiDispSuibun")
        Me.chkKomeKanteiDispSuibun.Name = "chkKomeKanteiDispSuibun"
        Me.chkKomeKanteiDispSuibun.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.White
        Me.GroupBox2.Controls.Add(Me.Panel5)
        Me.GroupBox2.Controls.Add(Me.Panel4)
        Me.GroupBox2.Controls.Add(Me.Panel3)
        Me.GroupBox2.Controls.Add(Me.Panel2)
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'Panel5
        '
        Me.Panel5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel5.Controls.Add(Me.Label29)
        Me.Panel5.Controls.Add(Me.Label28)
        Me.Panel5.Controls.Add(Me.Label27)
        Me.Panel5.Controls.Add(Me.Label26)
        Me.Panel5.Controls.Add(Me.Label25)
        Me.Panel5.Controls.Add(Me.Label23)
        Me.Panel5.Controls.Add(Me.Label21)
        Me.Panel5.Controls.Add(Me.SSCheck1300)
        Me.Panel5.Controls.Add(Me.SSCheck1301)
        Me.Panel5.Controls.Add(Me.SSCheck1302)
        Me.Panel5.Controls.Add(Me.SSTextBox1304)
        Me.Panel5.Controls.Add(Me.SSCheck1303)
        Me.Panel5.Controls.Add(Me.SSTextBox1303)
        Me.Panel5.Controls.Add(Me.SSCheck1304)
        Me.Panel5.Controls.Add(Me.SSTextBox1302)
        Me.Panel5.Controls.Add(Me.SSTextBox1305)
        Me.Panel5.Controls.Add(Me.SSTextBox1301)
        Me.Panel5.Controls.Add(Me.SSTextBox1300)
        resources.ApplyResources(Me.Panel5, "Panel5")
        Me.Panel5.Name = "Panel5"
        '
        'Label29
        '
        resources.ApplyResources(Me.Label29, "Label29")
        Me.Label29.Name = "Label29"
        '
        'Label28
        '
        resources.ApplyResources(Me.Label28, "Label28")
        Me.Label28.Name = "Label28"
        '
        'Label27
        '
        resources.ApplyResources(Me.Label27, "Label27")
        Me.Label27.Name = "Label27"
        '
        'Label26
        '
        resources.ApplyResources(Me.Label26, "Label26")
        Me.Label26.Name = "Label26"
        '
        'Label25
        '
        resources.ApplyResources(Me.Label25, "Label25")
        Me.Label25.Name = "Label25"
        '
        'Label23
        '
        resources.ApplyResources(Me.Label23, "Label23")
        Me.Label23.Name = "Label23"
        '
        'Label21
        '
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.Name = "Label21"
        '
        'SSCheck1300
        '
        resources.ApplyResources(Me.SSCheck1300, "SSCheck1300")
        Me.SSCheck1300.Name = "SSCheck1300"
        Me.SSCheck1300.UseVisualStyleBackColor = True
        '
        'SSCheck1301
        '
        resources.ApplyResources(Me.SSCheck1301, "SSCheck1301")
        Me.SSCheck1301.Name = "SSCheck1301"
        Me.SSCheck1301.UseVisualStyleBackColor = True
        '
        'SSCheck1302
        '
        resources.ApplyResources(Me.SSCheck1302, "SSCheck1302")
        Me.SSCheck1302.Name = "SSCheck1302"
        Me.SSCheck1302.UseVisualStyleBackColor = True
        '
        'SSTextBox1304
        '
        resources.ApplyResources(Me.SSTextBox1304, "SSTextBox1304")
        Me.SSTextBox1304.Name = "SSTextBox1304"
        '
        'SSCheck1303
        '
        resources.ApplyResources(Me.SSCheck1303, "SSCheck1303")
        Me.SSCheck1303.Name = "SSCheck1303"
        Me.SSCheck1303.UseVisualStyleBackColor = True
        '
        'SSTextBox1303
        '
        resources.ApplyResources(Me.SSTextBox1303, "SSTextBox1303")
        Me.SSTextBox1303.Name = "SSTextBox1303"
        '
        'SSCheck1304
        '
        resources.ApplyResources(Me.SSCheck1304, "SSCheck1304")
        Me.SSCheck1304.Name = "SSCheck1304"
        Me.SSCheck1304.UseVisualStyleBackColor = True
        '
        'SSTextBox1302
        '
        resources.ApplyResources(Me.SSTextBox1302, "SSTextBox1302")
        Me.SSTextBox1302.Name = "SSTextBox1302"
        '
        'SSTextBox1305
        '
        resources.ApplyResources(Me.SSTextBox1305, "SSTextBox1305")
        Me.SSTextBox1305.Name = "SSTextBox1305"
        '
        'SSTextBox1301
        '
        resources.ApplyResources(Me.SSTextBox1301, "SSTextBox1301")
        Me.SSTextBox1301.Name = "SSTextBox1301"
        '
        'SSTextBox1300
        '
        resources.ApplyResources(Me.SSTextBox1300, "SSTextBox1300")
        Me.SSTextBox1300.Name = "SSTextBox1300"
        '
        'Panel4
        '
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel4.Controls.Add(Me.Label19)
        Me.Panel4.Controls.Add(Me.SSCheck1200)
        Me.Panel4.Controls.Add(Me.SSCheck1201)
        Me.Panel4.Controls.Add(Me.SSCheck1202)
        Me.Panel4.Controls.Add(Me.SSCheck1203)
        Me.Panel4.Controls.Add(Me.SSCheck1204)
        resources.ApplyResources(Me.Panel4, "Panel4")
        Me.Panel4.Name = "Panel4"
        '
        'Label19
        '
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.Name = "Label19"
        '
        'SSCheck1200
        '
        resources.ApplyResources(Me.SSCheck1200, "SSCheck1200")
        Me.SSCheck1200.Name = "SSCheck1200"
        Me.SSCheck1200.UseVisualStyleBackColor = True
        '
        'SSCheck1201
        '
        resources.ApplyResources(Me.SSCheck1201, "SSCheck1201")
        Me.SSCheck1201.Name = "SSCheck1201"
        Me.SSCheck1201.UseVisualStyleBackColor = True
        '
        'SSCheck1202
        '
        resources.ApplyResources(Me.SSCheck1202, "SSCheck1202")
        Me.SSCheck1202.Name = "SSCheck1202"
        Me.SSCheck1202.UseVisualStyleBackColor = True
        '
        'SSCheck1203
        '
        resources.ApplyResources(Me.SSCheck1203, "SSCheck1203")
        Me.SSCheck1203.Name = "SSCheck1203"
        Me.SSCheck1203.UseVisualStyleBackColor = True
        '
        'SSCheck1204
        '
        resources.ApplyResources(Me.SSCheck1204, "SSCheck1204")
        Me.SSCheck1204.Name = "SSCheck1204"
        Me.SSCheck1204.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.Label18)
        Me.Panel3.Controls.Add(Me.SSCheck1100)
        Me.Panel3.Controls.Add(Me.SSCheck1101)
        Me.Panel3.Controls.Add(Me.SSCheck1102)
        Me.Panel3.Controls.Add(Me.SSCheck1103)
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.Name = "Panel3"
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.Name = "Label18"
        '
        'SSCheck1100
        '
        resources.ApplyResources(Me.SSCheck1100, "SSCheck1100")
        Me.SSCheck1100.Name = "SSCheck1100"
        Me.SSCheck1100.UseVisualStyleBackColor = True
        '
        'SSCheck1101
        '
        resources.ApplyResources(Me.SSCheck1101, "SSCheck1101")
        Me.SSCheck1101.Name = "SSCheck1101"
        Me.SSCheck1101.UseVisualStyleBackColor = True
        '
        'SSCheck1102
        '
        resources.ApplyResources(Me.SSCheck1102, "SSCheck1102")
        Me.SSCheck1102.Name = "SSCheck1102"
        Me.SSCheck1102.UseVisualStyleBackColor = True
        '
        'SSCheck1103
        '
        resources.ApplyResources(Me.SSCheck1103, "SSCheck1103")
        Me.SSCheck1103.Name = "SSCheck1103"
        Me.SSCheck1103.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.Label17)
        Me.Panel2.Controls.Add(Me.SSCheck1000)
        Me.Panel2.Controls.Add(Me.SSCheck1001)
        Me.Panel2.Controls.Add(Me.SSCheck1002)
        Me.Panel2.Controls.Add(Me.SSCheck1003)
        Me.Panel2.Controls.Add(Me.SSCheck1004)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.Name = "Label17"
        '
        'SSCheck1000
        '
        resources.ApplyResources(Me.SSCheck1000, "SSCheck1000")
        Me.SSCheck1000.Name = "SSCheck1000"
        Me.SSCheck1000.UseVisualStyleBackColor = True
        '
        'SSCheck1001
        '
        resources.ApplyResources(Me.SSCheck1001, "SSCheck1001")
        Me.SSCheck1001.Name = "SSCheck1001"
        Me.SSCheck1001.UseVisualStyleBackColor = True
        '
        'SSCheck1002
        '
        resources.ApplyResources(Me.SSCheck1002, "SSCheck1002")
        Me.SSCheck1002.Name = "SSCheck1002"
        Me.SSCheck1002.UseVisualStyleBackColor = True
        '
        'SSCheck1003
        '
        resources.ApplyResources(Me.SSCheck1003, "SSCheck1003")
        Me.SSCheck1003.Name = "SSCheck1003"
        Me.SSCheck1003.UseVisualStyleBackColor = True
        '
        'SSCheck1004
        '
        resources.ApplyResources(Me.SSCheck1004, "SSCheck1004")
        Me.SSCheck1004.Name = "SSCheck1004"
        Me.SSCheck1004.UseVisualStyleBackColor = True
        '
        'SSPanel3_0
        '
        Me.SSPanel3_0.BackColor = System.Drawing.Color.White
        Me.SSPanel3_0.Controls.Add(Me.GroupBox8)
        Me.SSPanel3_0.Controls.Add(Me.SSFrame3_1)
        Me.SSPanel3_0.Controls.Add(Me.SSFrame2_1)
        Me.SSPanel3_0.Controls.Add(Me.SSCommand1_0)
        Me.SSPanel3_0.Controls.Add(Me.SSFrame1_1)
        resources.ApplyResources(Me.SSPanel3_0, "SSPanel3_0")
        Me.SSPanel3_0.Name = "SSPanel3_0"
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.chkKokuryuHyoujiKikaiHantei)
        Me.GroupBox8.Controls.Add(Me.chkKokuryuHyoujiKanzenRyu)
        Me.GroupBox8.Controls.Add(Me.chkKokuryuHyoujiSeiryu)
        resources.ApplyResources(Me.GroupBox8, "GroupBox8")
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.TabStop = False
        '
        'chkKokuryuHyoujiKikaiHantei
        '
        resources.ApplyResources(Me.chkKokuryuHyoujiKikaiHantei, "chkKokuryuHyoujiKikaiHantei")
        Me.chkKokuryuHyoujiKikaiHantei.Name = "chkKokuryuHyoujiKikaiHantei"
        Me.chkKokuryuHyoujiKikaiHantei.UseVisualStyleBackColor = True
        '
        'chkKokuryuHyoujiKanzenRyu
        '
        resources.ApplyResources(Me.chkKokuryuHyoujiKanzenRyu, "chkKokuryuHyoujiKanzenRyu")
        Me.chkKokuryuHyoujiKanzenRyu.Name = "chkKokuryuHyoujiKanzenRyu"
        Me.chkKokuryuHyoujiKanzenRyu.UseVisualStyleBackColor = True
        '
        'chkKokuryuHyoujiSeiryu
        '
        resources.ApplyResources(Me.chkKokuryuHyoujiSeiryu, "chkKokuryuHyoujiSeiryu")
        Me.chkKokuryuHyoujiSeiryu.Name = "chkKokuryuHyoujiSeiryu"
        Me.chkKokuryuHyoujiSeiryu.UseVisualStyleBackColor = True
        '
        'SSFrame3_1
        '
        Me.SSFrame3_1.Controls.Add(Me.chkJiyuuKensaku_0)
        resources.ApplyResources(Me.SSFrame3_1, "SSFrame3_1")
        Me.SSFrame3_1.Name = "SSFrame3_1"
        Me.SSFrame3_1.TabStop = False
        '
        'chkJiyuuKensaku_0
        '
        resources.ApplyResources(Me.chkJiyuuKensaku_0, "chkJiyuuKensaku_0")
        Me.chkJiyuuKensaku_0.Name = "chkJiyuuKensaku_0"
        Me.chkJiyuuKensaku_0.UseVisualStyleBackColor = True
        '
        'SSFrame2_1
        '
        Me.SSFrame2_1.BackColor = System.Drawing.Color.White
        Me.SSFrame2_1.Controls.Add(Me.txtJkoumoku_2)
        Me.SSFrame2_1.Controls.Add(Me.Label9)
        Me.SSFrame2_1.Controls.Add(Me.txtJkoumoku_1)
        Me.SSFrame2_1.Controls.Add(Me.Label12)
        Me.SSFrame2_1.Controls.Add(Me.txtJkoumoku_0)
        Me.SSFrame2_1.Controls.Add(Me.Label16)
        Me.SSFrame2_1.Controls.Add(Me.txtJkoumoku_6)
        Me.SSFrame2_1.Controls.Add(Me.SSPanel6_3)
        Me.SSFrame2_1.Controls.Add(Me.txtJkoumoku_5)
        Me.SSFrame2_1.Controls.Add(Me.SSPanel6_2)
        Me.SSFrame2_1.Controls.Add(Me.txtJkoumoku_4)
        Me.SSFrame2_1.Controls.Add(Me.SSPanel6_1)
        Me.SSFrame2_1.Controls.Add(Me.txtJkoumoku_3)
        Me.SSFrame2_1.Controls.Add(Me.SSPanel6_0)
        resources.ApplyResources(Me.SSFrame2_1, "SSFrame2_1")
        Me.SSFrame2_1.Name = "SSFrame2_1"
        Me.SSFrame2_1.TabStop = False
        '
        'txtJkoumoku_2
        '
        Me.txtJkoumoku_2.ContentAlignment = System.Drawing.ContentAlignment.MiddleLeft
        resources.ApplyResources(Me.txtJkoumoku_2, "txtJkoumoku_2")
        Me.txtJkoumoku_2.MaxLength = 7
        Me.txtJkoumoku_2.Name = "txtJkoumoku_2"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'txtJkoumoku_1
        '
        Me.txtJkoumoku_1.ContentAlignment = System.Drawing.ContentAlignment.MiddleLeft
        resources.ApplyResources(Me.txtJkoumoku_1, "txtJkoumoku_1")
        Me.txtJkoumoku_1.MaxLength = 7
        Me.txtJkoumoku_1.Name = "txtJkoumoku_1"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        '
        'txtJkoumoku_0
        '
        Me.txtJkoumoku_0.ContentAlignment = System.Drawing.ContentAlignment.MiddleLeft
        resources.ApplyResources(Me.txtJkoumoku_0, "txtJkoumoku_0")
        Me.txtJkoumoku_0.MaxLength = 7
        Me.txtJkoumoku_0.Name = "txtJkoumoku_0"
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.Name = "Label16"
        '
        'txtJkoumoku_6
        '
        Me.txtJkoumoku_6.ContentAlignment = System.Drawing.ContentAlignment.MiddleLeft
        resources.ApplyResources(Me.txtJkoumoku_6, "txtJkoumoku_6")
        Me.txtJkoumoku_6.MaxLength = 7
        Me.txtJkoumoku_6.Name = "txtJkoumoku_6"
        '
        'SSPanel6_3
        '
        resources.ApplyResources(Me.SSPanel6_3, "SSPanel6_3")
        Me.SSPanel6_3.Name = "SSPanel6_3"
        '
        'txtJkoumoku_5
        '
        Me.txtJkoumoku_5.ContentAlignment = System.Drawing.ContentAlignment.MiddleLeft
        resources.ApplyResources(Me.txtJkoumoku_5, "txtJkoumoku_5")
        Me.txtJkoumoku_5.MaxLength = 7
        Me.txtJkoumoku_5.Name = "txtJkoumoku_5"
        '
        'SSPanel6_2
        '
        resources.ApplyResources(Me.SSPanel6_2, "SSPanel6_2")
        Me.SSPanel6_2.Name = "SSPanel6_2"
        '
        'txtJkoumoku_4
        '
        Me.txtJkoumoku_4.ContentAlignment = System.Drawing.ContentAlignment.MiddleLeft
        resources.ApplyResources(Me.txtJkoumoku_4, "txtJkoumoku_4")
        Me.txtJkoumoku_4.MaxLength = 7
        Me.txtJkoumoku_4.Name = "txtJkoumoku_4"
        '
        'SSPanel6_1
        '
        resources.ApplyResources(Me.SSPanel6_1, "SSPanel6_1")
        Me.SSPanel6_1.Name = "SSPanel6_1"
        '
        'txtJkoumoku_3
        '
        Me.txtJkoumoku_3.ContentAlignment = System.Drawing.ContentAlignment.MiddleLeft
        resources.ApplyResources(Me.txtJkoumoku_3, "txtJkoumoku_3")
        Me.txtJkoumoku_3.MaxLength = 7
        Me.txtJkoumoku_3.Name = "txtJkoumoku_3"
        '
        'SSPanel6_0
        '
        resources.ApplyResources(Me.SSPanel6_0, "SSPanel6_0")
        Me.SSPanel6_0.Name = "SSPanel6_0"
        '
        'SSCommand1_0
        '
        Me.SSCommand1_0.ActiveImage = CType(resources.GetObject("SSCommand1_0.ActiveImage"), System.Drawing.Image)
        Me.SSCommand1_0.DefaultImage = CType(resources.GetObject("SSCommand1_0.DefaultImage"), System.Drawing.Image)
        Me.SSCommand1_0.DisableImage = CType(resources.GetObject("SSCommand1_0.DisableImage"), System.Drawing.Image)
        Me.SSCommand1_0.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.SSCommand1_0, "SSCommand1_0")
        Me.SSCommand1_0.HoverImage = CType(resources.GetObject("SSCommand1_0.HoverImage"), System.Drawing.Image)
        Me.SSCommand1_0.Name = "SSCommand1_0"
        Me.SSCommand1_0.NormalImage = CType(resources.GetObject("SSCommand1_0.NormalImage"), System.Drawing.Image)
        Me.SSCommand1_0.PressedImage = CType(resources.GetObject("SSCommand1_0.PressedImage"), System.Drawing.Image)
        Me.SSCommand1_0.TabStop = False
        Me.SSCommand1_0.UseVisualStyleBackColor = True
        '
        'SSFrame1_1
        '
        Me.SSFrame1_1.BackColor = System.Drawing.Color.White
        Me.SSFrame1_1.Controls.Add(Me.chkHyouji_20)
        Me.SSFrame1_1.Controls.Add(Me.chkHyouji_19)
        Me.SSFrame1_1.Controls.Add(Me.chkHyouji_8)
        Me.SSFrame1_1.Controls.Add(Me.chkHyouji_4)
        Me.SSFrame1_1.Controls.Add(Me.chkHyouji_1)
        Me.SSFrame1_1.Controls.Add(Me.chkHyouji_13)
        Me.SSFrame1_1.Controls.Add(Me.chkHyouji_12)
        Me.SSFrame1_1.Controls.Add(Me.chkHyouji_11)
        Me.SSFrame1_1.Controls.Add(Me.chkHyouji_18)
        Me.SSFrame1_1.Controls.Add(Me.chkHyouji_17)
        Me.SSFrame1_1.Controls.Add(Me.chkHyouji_16)
        Me.SSFrame1_1.Controls.Add(Me.chkHyouji_15)
        Me.SSFrame1_1.Controls.Add(Me.chkHyouji_14)
        Me.SSFrame1_1.Controls.Add(Me.chkHyouji_10)
        Me.SSFrame1_1.Controls.Add(Me.chkHyouji_9)
        Me.SSFrame1_1.Controls.Add(Me.chkHyouji_7)
        Me.SSFrame1_1.Controls.Add(Me.chkHyouji_6)
        Me.SSFrame1_1.Controls.Add(Me.chkHyouji_3)
        Me.SSFrame1_1.Controls.Add(Me.chkHyouji_2)
        Me.SSFrame1_1.Controls.Add(Me.chkHyouji_0)
        resources.ApplyResources(Me.SSFrame1_1, "SSFrame1_1")
        Me.SSFrame1_1.Name = "SSFrame1_1"
        Me.SSFrame1_1.TabStop = False
        '
        'chkHyouji_20
        '
        resources.ApplyResources(Me.chkHyouji_20, "chkHyouji_20")
        Me.chkHyouji_20.Name = "chkHyouji_20"
        Me.chkHyouji_20.UseVisualStyleBackColor = True
        '
        'chkHyouji_19
        '
        resources.ApplyResources(Me.chkHyouji_19, "chkHyouji_19")
        Me.chkHyouji_19.Name = "chkHyouji_19"
        Me.chkHyouji_19.UseVisualStyleBackColor = True
        '
        'chkHyouji_8
        '
        resources.ApplyResources(Me.chkHyouji_8, "chkHyouji_8")
        Me.chkHyouji_8.Name = "chkHyouji_8"
        Me.chkHyouji_8.UseVisualStyleBackColor = True
        '
        'chkHyouji_4
        '
        resources.ApplyResources(Me.chkHyouji_4, "chkHyouji_4")
        Me.chkHyouji_4.Name = "chkHyouji_4"
        Me.chkHyouji_4.UseVisualStyleBackColor = True
        '
        'chkHyouji_1
        '
        resources.ApplyResources(Me.chkHyouji_1, "chkHyouji_1")
        Me.chkHyouji_1.Name = "chkHyouji_1"
        Me.chkHyouji_1.UseVisualStyleBackColor = True
        '
        'chkHyouji_13
        '
        resources.ApplyResources(Me.chkHyouji_13, "chkHyouji_13")
        Me.chkHyouji_13.Name = "chkHyouji_13"
        Me.chkHyouji_13.UseVisualStyleBackColor = True
        '
        'chkHyouji_12
        '
        resources.ApplyResources(Me.chkHyouji_12, "chkHyouji_12")
        Me.chkHyouji_12.Name = "chkHyouji_12"
        Me.chkHyouji_12.UseVisualStyleBackColor = True
        '
        'chkHyouji_11
        '
        resources.ApplyResources(Me.chkHyouji_11, "chkHyouji_11")
        Me.chkHyouji_11.Name = "chkHyouji_11"
        Me.chkHyouji_11.UseVisualStyleBackColor = True
        '
        'chkHyouji_18
        '
        resources.ApplyResources(Me.chkHyouji_18, "chkHyouji_18")
        Me.chkHyouji_18.Name = "chkHyouji_18"
        Me.chkHyouji_18.UseVisualStyleBackColor = True
        '
        'chkHyouji_17
        '
        resources.ApplyResources(Me.chkHyouji_17, "chkHyouji_17")
        Me.chkHyouji_17.Name = "chkHyouji_17"
        Me.chkHyouji_17.UseVisualStyleBackColor = True
        '
        'chkHyouji_16
        '
        resources.ApplyResources(Me.chkHyouji_16, "chkHyouji_16")
        Me.chkHyouji_16.Name = "chkHyouji_16"
        Me.chkHyouji_16.UseVisualStyleBackColor = True
        '
        'chkHyouji_15
        '
        resources.ApplyResources(Me.chkHyouji_15, "chkHyouji_15")
        Me.chkHyouji_15.Name = "chkHyouji_15"
        Me.chkHyouji_15.UseVisualStyleBackColor = True
        '
        'chkHyouji_14
        '
        resources.ApplyResources(Me.chkHyouji_14, "chkHyouji_14")
        Me.chkHyouji_14.Name = "chkHyouji_14"
        Me.chkHyouji_14.UseVisualStyleBackColor = True
        '
        'chkHyouji_10
        '
        resources.ApplyResources(Me.chkHyouji_10, "chkHyouji_10")
        Me.chkHyouji_10.Name = "chkHyouji_10"
        Me.chkHyouji_10.UseVisualStyleBackColor = True
        '
        'chkHyouji_9
        '
        resources.ApplyResources(Me.chkHyouji_9, "chkHyouji_9")
        Me.chkHyouji_9.Name = "chkHyouji_9"
        Me.chkHyouji_9.UseVisualStyleBackColor = True
        '
        'chkHyouji_7
        '
        resources.ApplyResources(Me.chkHyouji_7, "chkHyouji_7")
        Me.chkHyouji_7.Name = "chkHyouji_7"
        Me.chkHyouji_7.UseVisualStyleBackColor = True
        '
        'chkHyouji_6
        '
        resources.ApplyResources(Me.chkHyouji_6, "chkHyouji_6")
        Me.chkHyouji_6.Name = "chkHyouji_6"
        Me.chkHyouji_6.UseVisualStyleBackColor = True
        '
        'chkHyouji_3
        '
        resources.ApplyResources(Me.chkHyouji_3, "chkHyouji_3")
        Me.chkHyouji_3.Name = "chkHyouji_3"
        Me.chkHyouji_3.UseVisualStyleBackColor = True
        '
        'chkHyouji_2
        '
        resources.ApplyResources(Me.chkHyouji_2, "chkHyouji_2")
        Me.chkHyouji_2.Name = "chkHyouji_2"
        Me.chkHyouji_2.UseVisualStyleBackColor = True
        '
        'chkHyouji_0
        '
        resources.ApplyResources(Me.chkHyouji_0, "chkHyouji_0")
        Me.chkHyouji_0.Name = "chkHyouji_0"
        Me.chkHyouji_0.UseVisualStyleBackColor = True
        '
        'SSPanel3_1
        '
        Me.SSPanel3_1.BackColor = System.Drawing.Color.White
        Me.SSPanel3_1.Controls.Add(Me.SSFrame2_2)
        Me.SSPanel3_1.Controls.Add(Me.SSFrame2_0)
        Me.SSPanel3_1.Controls.Add(Me.SSCommand1_1)
        resources.ApplyResources(Me.SSPanel3_1, "SSPanel3_1")
        Me.SSPanel3_1.Name = "SSPanel3_1"
        '
        'SSFrame2_2
        '
        Me.SSFrame2_2.BackColor = System.Drawing.Color.White
        Me.SSFrame2_2.Controls.Add(Me.txtTitle_3)
        Me.SSFrame2_2.Controls.Add(Me.SSPanel5_3)
        Me.SSFrame2_2.Controls.Add(Me.txtTitle_2)
        Me.SSFrame2_2.Controls.Add(Me.SSPanel5_2)
        resources.ApplyResources(Me.SSFrame2_2, "SSFrame2_2")
        Me.SSFrame2_2.Name = "SSFrame2_2"
        Me.SSFrame2_2.TabStop = False
        '
        'txtTitle_3
        '
        Me.txtTitle_3.BackColor = System.Drawing.Color.White
        Me.txtTitle_3.ContentAlignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.txtTitle_3.DisabledBackColor = System.Drawing.SystemColors.ActiveCaptionText
        resources.ApplyResources(Me.txtTitle_3, "txtTitle_3")
        Me.txtTitle_3.MaxLength = 15
        Me.txtTitle_3.Name = "txtTitle_3"
        '
        'SSPanel5_3
        '
        resources.ApplyResources(Me.SSPanel5_3, "SSPanel5_3")
        Me.SSPanel5_3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.SSPanel5_3.Name = "SSPanel5_3"
        '
        'txtTitle_2
        '
        Me.txtTitle_2.BackColor = System.Drawing.Color.White
        Me.txtTitle_2.ContentAlignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.txtTitle_2.DisabledBackColor = System.Drawing.SystemColors.ActiveCaptionText
        resources.ApplyResources(Me.txtTitle_2, "txtTitle_2")
        Me.txtTitle_2.MaxLength = 15
        Me.txtTitle_2.Name = "txtTitle_2"
        '
        'SSPanel5_2
        '
        resources.ApplyResources(Me.SSPanel5_2, "SSPanel5_2")
        Me.SSPanel5_2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.SSPanel5_2.Name = "SSPanel5_2"
        '
        'SSFrame2_0
        '
        Me.SSFrame2_0.BackColor = System.Drawing.Color.White
        Me.SSFrame2_0.Controls.Add(Me.txtTitle_1)
        Me.SSFrame2_0.Controls.Add(Me.SSPanel5_1)
        Me.SSFrame2_0.Controls.Add(Me.txtTitle_0)
        Me.SSFrame2_0.Controls.Add(Me.SSPanel5_0)
        resources.ApplyResources(Me.SSFrame2_0, "SSFrame2_0")
        Me.SSFrame2_0.Name = "SSFrame2_0"
        Me.SSFrame2_0.TabStop = False
        '
        'txtTitle_1
        '
        Me.txtTitle_1.BackColor = System.Drawing.Color.White
        Me.txtTitle_1.ContentAlignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.txtTitle_1.DisabledBackColor = System.Drawing.SystemColors.ActiveCaptionText
        resources.ApplyResources(Me.txtTitle_1, "txtTitle_1")
        Me.txtTitle_1.MaxLength = 15
        Me.txtTitle_1.Name = "txtTitle_1"
        '
        'SSPanel5_1
        '
        resources.ApplyResources(Me.SSPanel5_1, "SSPanel5_1")
        Me.SSPanel5_1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.SSPanel5_1.Name = "SSPanel5_1"
        '
        'txtTitle_0
        '
        Me.txtTitle_0.BackColor = System.Drawing.Color.White
        Me.txtTitle_0.ContentAlignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.txtTitle_0.DisabledBackColor = System.Drawing.SystemColors.ActiveCaptionText
        resources.ApplyResources(Me.txtTitle_0, "txtTitle_0")
        Me.txtTitle_0.MaxLength = 15
        Me.txtTitle_0.Name = "txtTitle_0"
        '
        'SSPanel5_0
        '
        resources.ApplyResources(Me.SSPanel5_0, "SSPanel5_0")
        Me.SSPanel5_0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.SSPanel5_0.Name = "SSPanel5_0"
        '
        'SSCommand1_1
        '
        Me.SSCommand1_1.ActiveImage = CType(resources.GetObject("SSCommand1_1.ActiveImage"), System.Drawing.Image)
        Me.SSCommand1_1.DefaultImage = CType(resources.GetObject("SSCommand1_1.DefaultImage"), System.Drawing.Image)
        Me.SSCommand1_1.DisableImage = CType(resources.GetObject("SSCommand1_1.DisableImage"), System.Drawing.Image)
        resources.ApplyResources(Me.SSCommand1_1, "SSCommand1_1")
        Me.SSCommand1_1.HoverImage = CType(resources.GetObject("SSCommand1_1.HoverImage"), System.Drawing.Image)
        Me.SSCommand1_1.Name = "SSCommand1_1"
        Me.SSCommand1_1.NormalImage = CType(resources.GetObject("SSCommand1_1.NormalImage"), System.Drawing.Image)
        Me.SSCommand1_1.PressedImage = CType(resources.GetObject("SSCommand1_1.PressedImage"), System.Drawing.Image)
        Me.SSCommand1_1.TabStop = False
        Me.SSCommand1_1.UseVisualStyleBackColor = True
        '
        'SSPanel3_4
        '
        Me.SSPanel3_4.BackColor = System.Drawing.Color.White
        Me.SSPanel3_4.Controls.Add(Me.GroupBox7)
        Me.SSPanel3_4.Controls.Add(Me.GroupBox_FolderSelectForQRImage)
        Me.SSPanel3_4.Controls.Add(Me.SSCommand1_5)
        Me.SSPanel3_4.Controls.Add(Me.SSFrame2_5)
        Me.SSPanel3_4.Controls.Add(Me.GroupBox6)
        resources.ApplyResources(Me.SSPanel3_4, "SSPanel3_4")
        Me.SSPanel3_4.Name = "SSPanel3_4"
        '
        'GroupBox7
        '
        Me.GroupBox7.BackColor = System.Drawing.Color.White
        Me.GroupBox7.Controls.Add(Me.Label10)
        Me.GroupBox7.Controls.Add(Me.Label8)
        Me.GroupBox7.Controls.Add(Me.cmdFolderSelectForNewDB)
        Me.GroupBox7.Controls.Add(Me.txtNewDBFolder)
        resources.ApplyResources(Me.GroupBox7, "GroupBox7")
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.TabStop = False
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'cmdFolderSelectForNewDB
        '
        Me.cmdFolderSelectForNewDB.ActiveImage = CType(resources.GetObject("cmdFolderSelectForNewDB.ActiveImage"), System.Drawing.Image)
        Me.cmdFolderSelectForNewDB.DefaultImage = CType(resources.GetObject("cmdFolderSelectForNewDB.DefaultImage"), System.Drawing.Image)
        Me.cmdFolderSelectForNewDB.DisableImage = CType(resources.GetObject("cmdFolderSelectForNewDB.DisableImage"), System.Drawing.Image)
        Me.cmdFolderSelectForNewDB.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.cmdFolderSelectForNewDB, "cmdFolderSelectForNewDB")
        Me.cmdFolderSelectForNewDB.HoverImage = CType(resources.GetObject("cmdFolderSelectForNewDB.HoverImage"), System.Drawing.Image)
        Me.cmdFolderSelectForNewDB.Name = "cmdFolderSelectForNewDB"
        Me.cmdFolderSelectForNewDB.NormalImage = CType(resources.GetObject("cmdFolderSelectForNewDB.NormalImage"), System.Drawing.Image)
        Me.cmdFolderSelectForNewDB.PressedImage = CType(resources.GetObject("cmdFolderSelectForNewDB.PressedImage"), System.Drawing.Image)
        Me.cmdFolderSelectForNewDB.TabStop = False
        Me.cmdFolderSelectForNewDB.UseVisualStyleBackColor = True
        '
        'txtNewDBFolder
        '
        Me.txtNewDBFolder.BackColor = System.Drawing.Color.White
        Me.txtNewDBFolder.ContentAlignment = System.Drawing.ContentAlignment.MiddleLeft
        resources.ApplyResources(Me.txtNewDBFolder, "txtNewDBFolder")
        Me.txtNewDBFolder.Name = "txtNewDBFolder"
        '
        'GroupBox_FolderSelectForQRImage
        '
        Me.GroupBox_FolderSelectForQRImage.BackColor = System.Drawing.Color.White
        Me.GroupBox_FolderSelectForQRImage.Controls.Add(Me.gcchkQRimageAutoSaveSokutei)
        Me.GroupBox_FolderSelectForQRImage.Controls.Add(Me.cmdFolderSelectForQRImage)
        Me.GroupBox_FolderSelectForQRImage.Controls.Add(Me.txtQRimageSaveFolder)
        resources.ApplyResources(Me.GroupBox_FolderSelectForQRImage, "GroupBox_FolderSelectForQRImage")
        Me.GroupBox_FolderSelectForQRImage.Name = "GroupBox_FolderSelectForQRImage"
        Me.GroupBox_FolderSelectForQRImage.TabStop = False
        '
        'gcchkQRimageAutoSaveSokutei
        '
        resources.ApplyResources(Me.gcchkQRimageAutoSaveSokutei, "gcchkQRimageAutoSaveSokutei")
        Me.gcchkQRimageAutoSaveSokutei.Name = "gcchkQRimageAutoSaveSokutei"
        Me.gcchkQRimageAutoSaveSokutei.UseVisualStyleBackColor = True
        '
        'cmdFolderSelectForQRImage
        '
        Me.cmdFolderSelectForQRImage.ActiveImage = CType(resources.GetObject("cmdFolderSelectForQRImage.ActiveImage"), System.Drawing.Image)
        Me.cmdFolderSelectForQRImage.DefaultImage = CType(resources.GetObject("cmdFolderSelectForQRImage.DefaultImage"), System.Drawing.Image)
        Me.cmdFolderSelectForQRImage.DisableImage = CType(resources.GetObject("cmdFolderSelectForQRImage.DisableImage"), System.Drawing.Image)
        Me.cmdFolderSelectForQRImage.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.cmdFolderSelectForQRImage, "cmdFolderSelectForQRImage")
        Me.cmdFolderSelectForQRImage.HoverImage = CType(resources.GetObject("cmdFolderSelectForQRImage.HoverImage"), System.Drawing.Image)
        Me.cmdFolderSelectForQRImage.Name = "cmdFolderSelectForQRImage"
        Me.cmdFolderSelectForQRImage.NormalImage = CType(resources.GetObject("cmdFolderSelectForQRImage.NormalImage"), System.Drawing.Image)
        Me.cmdFolderSelectForQRImage.PressedImage = CType(resources.GetObject("cmdFolderSelectForQRImage.PressedImage"), System.Drawing.Image)
        Me.cmdFolderSelectForQRImage.TabStop = False
        Me.cmdFolderSelectForQRImage.UseVisualStyleBackColor = True
        '
        'txtQRimageSaveFolder
        '
        Me.txtQRimageSaveFolder.BackColor = System.Drawing.Color.White
        Me.txtQRimageSaveFolder.ContentAlignment = System.Drawing.ContentAlignment.MiddleLeft
        resources.ApplyResources(Me.txtQRimageSaveFolder, "txtQRimageSaveFolder")
        Me.txtQRimageSaveFolder.Name = "txtQRimageSaveFolder"
        '
        'SSCommand1_5
        '
        Me.SSCommand1_5.ActiveImage = CType(resources.GetObject("SSCommand1_5.ActiveImage"), System.Drawing.Image)
        Me.SSCommand1_5.DefaultImage = CType(resources.GetObject("SSCommand1_5.DefaultImage"), System.Drawing.Image)
        Me.SSCommand1_5.DisableImage = CType(resources.GetObject("SSCommand1_5.DisableImage"), System.Drawing.Image)
        Me.SSCommand1_5.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.SSCommand1_5, "SSCommand1_5")
        Me.SSCommand1_5.HoverImage = CType(resources.GetObject("SSCommand1_5.HoverImage"), System.Drawing.Image)
        Me.SSCommand1_5.Name = "SSCommand1_5"
        Me.SSCommand1_5.NormalImage = CType(resources.GetObject("SSCommand1_5.NormalImage"), System.Drawing.Image)
        Me.SSCommand1_5.PressedImage = CType(resources.GetObject("SSCommand1_5.PressedImage"), System.Drawing.Image)
        Me.SSCommand1_5.TabStop = False
        Me.SSCommand1_5.UseVisualStyleBackColor = True
        '
        'SSFrame2_5
        '
        Me.SSFrame2_5.BackColor = System.Drawing.Color.White
        Me.SSFrame2_5.Controls.Add(Me.cmdFsentaku)
        Me.SSFrame2_5.Controls.Add(Me.SSPanel4_0)
        Me.SSFrame2_5.Controls.Add(Me.txtDirname)
        Me.SSFrame2_5.Controls.Add(Me.SSPanel1_2)
        resources.ApplyResources(Me.SSFrame2_5, "SSFrame2_5")
        Me.SSFrame2_5.Name = "SSFrame2_5"
        Me.SSFrame2_5.TabStop = False
        '
        'cmdFsentaku
        '
        Me.cmdFsentaku.ActiveImage = CType(resources.GetObject("cmdFsentaku.ActiveImage"), System.Drawing.Image)
        Me.cmdFsentaku.DefaultImage = CType(resources.GetObject("cmdFsentaku.DefaultImage"), System.Drawing.Image)
        Me.cmdFsentaku.DisableImage = CType(resources.GetObject("cmdFsentaku.DisableImage"), System.Drawing.Image)
        Me.cmdFsentaku.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.cmdFsentaku, "cmdFsentaku")
        Me.cmdFsentaku.HoverImage = CType(resources.GetObject("cmdFsentaku.HoverImage"), System.Drawing.Image)
        Me.cmdFsentaku.Name = "cmdFsentaku"
        Me.cmdFsentaku.NormalImage = CType(resources.GetObject("cmdFsentaku.NormalImage"), System.Drawing.Image)
        Me.cmdFsentaku.PressedImage = CType(resources.GetObject("cmdFsentaku.PressedImage"), System.Drawing.Image)
        Me.cmdFsentaku.TabStop = False
        Me.cmdFsentaku.UseVisualStyleBackColor = True
        '
        'SSPanel4_0
        '
        resources.ApplyResources(Me.SSPanel4_0, "SSPanel4_0")
        Me.SSPanel4_0.Name = "SSPanel4_0"
        '
        'txtDirname
        '
        Me.txtDirname.BackColor = System.Drawing.Color.White
        Me.txtDirname.ContentAlignment = System.Drawing.ContentAlignment.MiddleLeft
        resources.ApplyResources(Me.txtDirname, "txtDirname")
        Me.txtDirname.Name = "txtDirname"
        '
        'SSPanel1_2
        '
        resources.ApplyResources(Me.SSPanel1_2, "SSPanel1_2")
        Me.SSPanel1_2.Name = "SSPanel1_2"
        '
        'GroupBox6
        '
        Me.GroupBox6.BackColor = System.Drawing.Color.White
        Me.GroupBox6.Controls.Add(Me.gcchkCSVSaveBtnDisplay)
        Me.GroupBox6.Controls.Add(Me.gcchkCSVAutoSaveSokutei)
        Me.GroupBox6.Controls.Add(Me.cmdFolderSelectForCSV)
        Me.GroupBox6.Controls.Add(Me.txtCSVAutoSaveSokutei)
        resources.ApplyResources(Me.GroupBox6, "GroupBox6")
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.TabStop = False
        '
        'gcchkCSVSaveBtnDisplay
        '
        resources.ApplyResources(Me.gcchkCSVSaveBtnDisplay, "gcchkCSVSaveBtnDisplay")
        Me.gcchkCSVSaveBtnDisplay.Name = "gcchkCSVSaveBtnDisplay"
        Me.gcchkCSVSaveBtnDisplay.UseVisualStyleBackColor = True
        '
        'gcchkCSVAutoSaveSokutei
        '
        resources.ApplyResources(Me.gcchkCSVAutoSaveSokutei, "gcchkCSVAutoSaveSokutei")
        Me.gcchkCSVAutoSaveSokutei.Name = "gcchkCSVAutoSaveSokutei"
        Me.gcchkCSVAutoSaveSokutei.UseVisualStyleBackColor = True
        '
        'cmdFolderSelectForCSV
        '
        Me.cmdFolderSelectForCSV.ActiveImage = CType(resources.GetObject("cmdFolderSelectForCSV.ActiveImage"), System.Drawing.Image)
        Me.cmdFolderSelectForCSV.DefaultImage = CType(resources.GetObject("cmdFolderSelectForCSV.DefaultImage"), System.Drawing.Image)
        Me.cmdFolderSelectForCSV.DisableImage = CType(resources.GetObject("cmdFolderSelectForCSV.DisableImage"), System.Drawing.Image)
        Me.cmdFolderSelectForCSV.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.cmdFolderSelectForCSV, "cmdFolderSelectForCSV")
        Me.cmdFolderSelectForCSV.HoverImage = CType(resources.GetObject("cmdFolderSelectForCSV.HoverImage"), System.Drawing.Image)
        Me.cmdFolderSelectForCSV.Name = "cmdFolderSelectForCSV"
        Me.cmdFolderSelectForCSV.NormalImage = CType(resources.GetObject("cmdFolderSelectForCSV.NormalImage"), System.Drawing.Image)
        Me.cmdFolderSelectForCSV.PressedImage = CType(resources.GetObject("cmdFolderSelectForCSV.PressedImage"), System.Drawing.Image)
        Me.cmdFolderSelectForCSV.TabStop = False
        Me.cmdFolderSelectForCSV.UseVisualStyleBackColor = True
        '
        'txtCSVAutoSaveSokutei
        '
        Me.txtCSVAutoSaveSokutei.BackColor = System.Drawing.Color.White
        Me.txtCSVAutoSaveSokutei.ContentAlignment = System.Drawing.ContentAlignment.MiddleLeft
        resources.ApplyResources(Me.txtCSVAutoSaveSokutei, "txtCSVAutoSaveSokutei")
        Me.txtCSVAutoSaveSokutei.Name = "txtCSVAutoSaveSokutei"
        '
        'frmMainSettei
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        resources.ApplyResources(Me, "$this")
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.SSPanel3_2)
        Me.Controls.Add(Me.SSPanel3_4)
        Me.Controls.Add(Me.SSPanel3_0)
        Me.Controls.Add(Me.SSPanel3_1)
        Me.Controls.Add(Me.SSPanel3_6)
        Me.Controls.Add(Me.SSPanel3_3)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmMainSettei"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.SSPanel3_2.ResumeLayout(False)
        CType(Me.vaSpread1_0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.vaSpread1_0_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.vaSpread1_5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.vaSpread1_5_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.vaSpread1_4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.vaSpread1_4_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.vaSpread1_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.vaSpread1_3_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.vaSpread1_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.vaSpread1_2_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.vaSpread1_6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.vaSpread1_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.vaSpread1_1_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SSPanel3_3.ResumeLayout(False)
        Me.SSPanel3_3.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.SSFrame2_3.ResumeLayout(False)
        Me.SSFrame2_3.PerformLayout()
        CType(Me.txtRS232C, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.txtRS232CS, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SSPanel3_6.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.Panel9.ResumeLayout(False)
        Me.Panel9.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.Panel8.ResumeLayout(False)
        CType(Me.gclbQRListSrc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gclbQRListDst, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.SSPanel3_0.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.SSFrame3_1.ResumeLayout(False)
        Me.SSFrame3_1.PerformLayout()
        Me.SSFrame2_1.ResumeLayout(False)
        CType(Me.txtJkoumoku_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtJkoumoku_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtJkoumoku_0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtJkoumoku_6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtJkoumoku_5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtJkoumoku_4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtJkoumoku_3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SSFrame1_1.ResumeLayout(False)
        Me.SSFrame1_1.PerformLayout()
        Me.SSPanel3_1.ResumeLayout(False)
        Me.SSFrame2_2.ResumeLayout(False)
        Me.SSFrame2_2.PerformLayout()
        CType(Me.txtTitle_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTitle_2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SSFrame2_0.ResumeLayout(False)
        Me.SSFrame2_0.PerformLayout()
        CType(Me.txtTitle_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTitle_0, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SSPanel3_4.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        CType(Me.txtNewDBFolder, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox_FolderSelectForQRImage.ResumeLayout(False)
        Me.GroupBox_FolderSelectForQRImage.PerformLayout()
        CType(Me.txtQRimageSaveFolder, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SSFrame2_5.ResumeLayout(False)
        Me.SSFrame2_5.PerformLayout()
        CType(Me.txtDirname, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        CType(Me.txtCSVAutoSaveSokutei, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
