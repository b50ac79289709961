Partial Class frmMainSokutei
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DateYearDisplayField12 As GrapeCity.Win.Editors.Fields.DateYearDisplayField = New GrapeCity.Win.Editors.Fields.DateYearDisplayField()
        Dim DateLiteralDisplayField17 As GrapeCity.Win.Editors.Fields.DateLiteralDisplayField = New GrapeCity.Win.Editors.Fields.DateLiteralDisplayField()
        Dim DateMonthDisplayField12 As GrapeCity.Win.Editors.Fields.DateMonthDisplayField = New GrapeCity.Win.Editors.Fields.DateMonthDisplayField()
        Dim DateLiteralDisplayField18 As GrapeCity.Win.Editors.Fields.DateLiteralDisplayField = New GrapeCity.Win.Editors.Fields.DateLiteralDisplayField()
        Dim DateDayDisplayField5 As GrapeCity.Win.Editors.Fields.DateDayDisplayField = New GrapeCity.Win.Editors.Fields.DateDayDisplayField()
        Dim DateYearField13 As GrapeCity.Win.Editors.Fields.DateYearField = New GrapeCity.Win.Editors.Fields.DateYearField()
        Dim DateLiteralField22 As GrapeCity.Win.Editors.Fields.DateLiteralField = New GrapeCity.Win.Editors.Fields.DateLiteralField()
        Dim DateMonthField13 As GrapeCity.Win.Editors.Fields.DateMonthField = New GrapeCity.Win.Editors.Fields.DateMonthField()
        Dim DateLiteralField23 As GrapeCity.Win.Editors.Fields.DateLiteralField = New GrapeCity.Win.Editors.Fields.DateLiteralField()
        Dim DateDayField5 As GrapeCity.Win.Editors.Fields.DateDayField = New GrapeCity.Win.Editors.Fields.DateDayField()
        Dim DateYearDisplayField13 As GrapeCity.Win.Editors.Fields.DateYearDisplayField = New GrapeCity.Win.Editors.Fields.DateYearDisplayField()
        Dim DateLiteralDisplayField19 As GrapeCity.Win.Editors.Fields.DateLiteralDisplayField = New GrapeCity.Win.Editors.Fields.DateLiteralDisplayField()
        Dim DateMonthDisplayField13 As GrapeCity.Win.Editors.Fields.DateMonthDisplayField = New GrapeCity.Win.Editors.Fields.DateMonthDisplayField()
        Dim DateLiteralDisplayField20 As GrapeCity.Win.Editors.Fields.DateLiteralDisplayField = New GrapeCity.Win.Editors.Fields.DateLiteralDisplayField()
        Dim DateDayDisplayField6 As GrapeCity.Win.Editors.Fields.DateDayDisplayField = New GrapeCity.Win.Editors.Fields.DateDayDisplayField()
        Dim DateYearField14 As GrapeCity.Win.Editors.Fields.DateYearField = New GrapeCity.Win.Editors.Fields.DateYearField()
        Dim DateLiteralField24 As GrapeCity.Win.Editors.Fields.DateLiteralField = New GrapeCity.Win.Editors.Fields.DateLiteralField()
        Dim DateMonthField14 As GrapeCity.Win.Editors.Fields.DateMonthField = New GrapeCity.Win.Editors.Fields.DateMonthField()
        Dim DateLiteralField25 As GrapeCity.Win.Editors.Fields.DateLiteralField = New GrapeCity.Win.Editors.Fields.DateLiteralField()
        Dim DateDayField6 As GrapeCity.Win.Editors.Fields.DateDayField = New GrapeCity.Win.Editors.Fields.DateDayField()
        Dim ListItem1 As GrapeCity.Win.Editors.ListItem = New GrapeCity.Win.Editors.ListItem()
        Dim SubItem1 As GrapeCity.Win.Editors.SubItem = New GrapeCity.Win.Editors.SubItem()
        Dim ListItem2 As GrapeCity.Win.Editors.ListItem = New GrapeCity.Win.Editors.ListItem()
        Dim SubItem2 As GrapeCity.Win.Editors.SubItem = New GrapeCity.Win.Editors.SubItem()
        Dim ListItem3 As GrapeCity.Win.Editors.ListItem = New GrapeCity.Win.Editors.ListItem()
        Dim SubItem3 As GrapeCity.Win.Editors.SubItem = New GrapeCity.Win.Editors.SubItem()
        Dim ListItem4 As GrapeCity.Win.Editors.ListItem = New GrapeCity.Win.Editors.ListItem()
        Dim ListItem5 As GrapeCity.Win.Editors.ListItem = New GrapeCity.Win.Editors.ListItem()
        Dim SubItem4 As GrapeCity.Win.Editors.SubItem = New GrapeCity.Win.Editors.SubItem()
        Dim ListItem6 As GrapeCity.Win.Editors.ListItem = New GrapeCity.Win.Editors.ListItem()
        Dim SubItem5 As GrapeCity.Win.Editors.SubItem = New GrapeCity.Win.Editors.SubItem()
        Dim ListItem7 As GrapeCity.Win.Editors.ListItem = New GrapeCity.Win.Editors.ListItem()
        Dim ListItem8 As GrapeCity.Win.Editors.ListItem = New GrapeCity.Win.Editors.ListItem()
        Dim SubItem6 As GrapeCity.Win.Editors.SubItem = New GrapeCity.Win.Editors.SubItem()
        Dim ListItem9 As GrapeCity.Win.Editors.ListItem = New GrapeCity.Win.Editors.ListItem()
        Dim SubItem7 As GrapeCity.Win.Editors.SubItem = New GrapeCity.Win.Editors.SubItem()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMainSokutei))
        Me.SSActiveTabs1 = New GrapeCity.Win.Containers.GcTabControl()
        Me.SSActiveTabPanel1_0 = New GrapeCity.Win.Containers.GcTabPage()
        Me.txtFSyousuu2_0 = New GrapeCity.Win.Editors.GcNumber(Me.components)
        Me.txtFSyousuu1_0 = New GrapeCity.Win.Editors.GcNumber(Me.components)
        Me.txtUketukedate = New GrapeCity.Win.Editors.GcDateTime(Me.components)
        Me.DropDownButton26 = New GrapeCity.Win.Editors.DropDownButton()
        Me.cmbKoumoku3_0 = New GrapeCity.Win.Editors.GcComboBox(Me.components)
        Me.DropDownButton13 = New GrapeCity.Win.Editors.DropDownButton()
        Me.cmbKoumoku2_0 = New GrapeCity.Win.Editors.GcComboBox(Me.components)
        Me.DropDownButton12 = New GrapeCity.Win.Editors.DropDownButton()
        Me.cmbKoumoku1_0 = New GrapeCity.Win.Editors.GcComboBox(Me.components)
        Me.DropDownButton11 = New GrapeCity.Win.Editors.DropDownButton()
        Me.cmbHinsyu_0 = New GrapeCity.Win.Editors.GcComboBox(Me.components)
        Me.DropDownButton10 = New GrapeCity.Win.Editors.DropDownButton()
        Me.cmbHini = New GrapeCity.Win.Editors.GcComboBox(Me.components)
        Me.DropDownButton9 = New GrapeCity.Win.Editors.DropDownButton()
        Me.txtFreeDate_0 = New GrapeCity.Win.Editors.GcDateTime(Me.components)
        Me.DropDownButton3 = New GrapeCity.Win.Editors.DropDownButton()
        Me.cmbKoumoku4_0 = New GrapeCity.Win.Editors.GcComboBox(Me.components)
        Me.DropDownButton2 = New GrapeCity.Win.Editors.DropDownButton()
        Me.cmbKoumoku4_2_0 = New GrapeCity.Win.Editors.GcTextBox(Me.components)
        Me.lblFSyousuu2_0 = New System.Windows.Forms.Label()
        Me.lblFSyousuu1_0 = New System.Windows.Forms.Label()
        Me.lblFreeDate_0 = New System.Windows.Forms.Label()
        Me.txtLotNo_0 = New GrapeCity.Win.Editors.GcTextBox(Me.components)
        Me.lblLotNo_0 = New System.Windows.Forms.Label()
        Me.Line5_4 = New System.Windows.Forms.Label()
        Me.Label46_0最後 = New System.Windows.Forms.Label()
        Me.Label45_0次 = New System.Windows.Forms.Label()
        Me.Label44_0前 = New System.Windows.Forms.Label()
        Me.Label12_0_先頭 = New System.Windows.Forms.Label()
        Me.txtMemo = New GrapeCity.Win.Editors.GcTextBox(Me.components)
        Me.lblMemo_1 = New System.Windows.Forms.Label()
        Me.lblMemo_0 = New System.Windows.Forms.Label()
        Me.txtKoumoku4_0 = New GrapeCity.Win.Editors.GcTextBox(Me.components)
        Me.lblKoumoku4_0 = New System.Windows.Forms.Label()
        Me.Line5_3 = New System.Windows.Forms.Label()
        Me.txtKoumoku3_0 = New GrapeCity.Win.Editors.GcTextBox(Me.components)
        Me.lblKoumoku3_0 = New System.Windows.Forms.Label()
        Me.Line5_2 = New System.Windows.Forms.Label()
        Me.txtKoumoku2_0 = New GrapeCity.Win.Editors.GcTextBox(Me.components)
        Me.lblKoumoku2_0 = New System.Windows.Forms.Label()
        Me.Line5_1 = New System.Windows.Forms.Label()
        Me.txtKoumoku1_0 = New GrapeCity.Win.Editors.GcTextBox(Me.components)
        Me.lblKoumoku1_0 = New System.Windows.Forms.Label()
        Me.Line5_0 = New System.Windows.Forms.Label()
        Me.lblHinsyu_0 = New System.Windows.Forms.Label()
        Me.lblHini = New System.Windows.Forms.Label()
        Me.txtNensan_0 = New GrapeCity.Win.Editors.GcTextBox(Me.components)
        Me.lblNensan_0 = New System.Windows.Forms.Label()
        Me.lblUketukedate_0 = New System.Windows.Forms.Label()
        Me.txtUketukecd = New GrapeCity.Win.Editors.GcTextBox(Me.components)
        Me.txtSampleno = New GrapeCity.Win.Editors.GcTextBox(Me.components)
        Me.lblUketukecd = New System.Windows.Forms.Label()
        Me.Label32_0サンプルNo = New System.Windows.Forms.Label()
        Me.SSRibbon4_3 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.SSRibbon4_2 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.SSRibbon4_1 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.SSRibbon4_0 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.cmdKensaku1_3 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.cmdKensaku1_2 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.cmdKensaku1_1 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.cmdKensaku1_0 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.SSActiveTabPanel2_0 = New GrapeCity.Win.Containers.GcTabPage()
        Me.picUra_1 = New System.Windows.Forms.PictureBox()
        Me.picUra_0 = New System.Windows.Forms.PictureBox()
        Me.pic_Toku = New System.Windows.Forms.Label()
        Me.picSpace = New System.Windows.Forms.PictureBox()
        Me.picOmote2_1 = New System.Windows.Forms.PictureBox()
        Me.picOmote2_0 = New System.Windows.Forms.PictureBox()
        Me.picOmote_1 = New System.Windows.Forms.PictureBox()
        Me.picOmote_0 = New System.Windows.Forms.PictureBox()
        Me.picDoukatu_1 = New System.Windows.Forms.PictureBox()
        Me.picDoukatu_0 = New System.Windows.Forms.PictureBox()
        Me.Line23 = New System.Windows.Forms.Label()
        Me.picAtumi_1 = New System.Windows.Forms.PictureBox()
        Me.picAtumi_0 = New System.Windows.Forms.PictureBox()
        Me.SSActiveTabPanel3_0 = New GrapeCity.Win.Containers.GcTabPage()
        Me.picJyozoGenmai = New System.Windows.Forms.PictureBox()
        Me.Frame4_測定モード = New System.Windows.Forms.GroupBox()
        Me.Panel_Komekantei_MeasSetting = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label3全粒測定 = New System.Windows.Forms.Label()
        Me.Label2穀粒判別器 = New System.Windows.Forms.Label()
        Me.ComboBox_KomeKanteiMeasMode = New System.Windows.Forms.ComboBox()
        Me.Label1米鑑定ユニット = New System.Windows.Forms.Label()
        Me.Label3_点線 = New System.Windows.Forms.Label()
        Me.Label2_平均処理 = New System.Windows.Forms.Label()
        Me.cmbHeikin = New GrapeCity.Win.Editors.GcComboBox(Me.components)
        Me.DropDownButton1 = New GrapeCity.Win.Editors.DropDownButton()
        Me.optSmode_2 = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.optSmode_1 = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.txtTubuCount = New System.Windows.Forms.NumericUpDown()
        Me.txtSokuteiTime = New System.Windows.Forms.NumericUpDown()
        Me.optSmode_0 = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.Picture11_0_測定モード = New System.Windows.Forms.PictureBox()
        Me.Frame5_受信項目 = New System.Windows.Forms.GroupBox()
        Me.chkCompress = New GrapeCity.Win.Buttons.GcCheckBox()
        Me.chkUra = New GrapeCity.Win.Buttons.GcCheckBox()
        Me.chkAtumi = New GrapeCity.Win.Buttons.GcCheckBox()
        Me.chkDoukatu = New GrapeCity.Win.Buttons.GcCheckBox()
        Me.chkOmote2 = New GrapeCity.Win.Buttons.GcCheckBox()
        Me.chkOmote = New GrapeCity.Win.Buttons.GcCheckBox()
        Me.Picture12_0_受信項目 = New System.Windows.Forms.PictureBox()
        Me.GroupBox1_通信設定 = New System.Windows.Forms.GroupBox()
        Me.chkCode = New GrapeCity.Win.Buttons.GcCheckBox()
        Me.PictureBox1_通信設定 = New System.Windows.Forms.PictureBox()
        Me.Frame2_受信設定 = New System.Windows.Forms.GroupBox()
        Me.optSokutei2 = New System.Windows.Forms.RadioButton()
        Me.optSokutei1 = New System.Windows.Forms.RadioButton()
        Me.Picture12_2_受信設定 = New System.Windows.Forms.PictureBox()
        Me.picGenmai = New System.Windows.Forms.PictureBox()
        Me.picSeimai = New System.Windows.Forms.PictureBox()
        Me.GcTabPage1 = New GrapeCity.Win.Containers.GcTabPage()
        Me.GcTabPage2 = New GrapeCity.Win.Containers.GcTabPage()
        Me.GcTabPage3 = New GrapeCity.Win.Containers.GcTabPage()
        Me.SSActiveTabs2_Seimai = New GrapeCity.Win.Containers.GcTabControl()
        Me.SSActiveTabPanel_SeimaiKomeKantei = New GrapeCity.Win.Containers.GcTabPage()
        Me.lb精米鑑定精米JAS_1 = New System.Windows.Forms.Label()
        Me.btn精米米鑑定3回目 = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.btn精米米鑑定2回目 = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.btn精米米鑑定1回目 = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.btn精米米鑑定平均 = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.Label43_米鑑定ユニット = New System.Windows.Forms.Label()
        Me.Label44_食味計 = New System.Windows.Forms.Label()
        Me.Label47_黒縦線 = New System.Windows.Forms.Label()
        Me.Frame_精米米鑑定 = New System.Windows.Forms.PictureBox()
        Me.SSActiveTabPanel_SeimaiChu = New GrapeCity.Win.Containers.GcTabPage()
        Me.lb精米鑑定精米JAS_2 = New System.Windows.Forms.Label()
        Me.btn精米3回目 = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.btn精米2回目 = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.btn精米1回目 = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.btn精米平均 = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.Label11_穀粒判別器 = New System.Windows.Forms.Label()
        Me.Label18_食味計 = New System.Windows.Forms.Label()
        Me.Label9_黒縦線 = New System.Windows.Forms.Label()
        Me.Frame_精米中分類 = New System.Windows.Forms.PictureBox()
        Me.SSActiveTabPanel_SeimaiShou = New GrapeCity.Win.Containers.GcTabPage()
        Me.Label19_穀粒判別器 = New System.Windows.Forms.Label()
        Me.Label20_食味計 = New System.Windows.Forms.Label()
        Me.Label7_粒数 = New System.Windows.Forms.Label()
        Me.Label13_黒縦線 = New System.Windows.Forms.Label()
        Me.Label10_粒数比 = New System.Windows.Forms.Label()
        Me.Label12_重量比 = New System.Windows.Forms.Label()
        Me.Panel_精米小分類 = New System.Windows.Forms.Panel()
        Me.Frame_精米小分類 = New System.Windows.Forms.PictureBox()
        Me.picMode_0 = New System.Windows.Forms.Panel()
        Me.picMode_1 = New System.Windows.Forms.Panel()
        Me.picMode_2 = New System.Windows.Forms.Panel()
        Me.picMode_3 = New System.Windows.Forms.Panel()
        Me.SSActiveTabs2_Genmai = New GrapeCity.Win.Containers.GcTabControl()
        Me.SSActiveTabPanel_GenmaiKanteiUnit = New GrapeCity.Win.Containers.GcTabPage()
        Me.gccbKanteiUnitIbutsu = New GrapeCity.Win.Editors.GcComboBox(Me.components)
        Me.DropDownButton5 = New GrapeCity.Win.Editors.DropDownButton()
        Me.gccbKanteiUnitIshuKokuryu = New GrapeCity.Win.Editors.GcComboBox(Me.components)
        Me.DropDownButton4 = New GrapeCity.Win.Editors.DropDownButton()
        Me.lb米鑑定玄米農検モード = New System.Windows.Forms.Label()
        Me.btn玄米米鑑定3回目 = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.btn玄米米鑑定2回目 = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.btn玄米米鑑定1回目 = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.btn玄米米鑑定平均 = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.Label34_米鑑定ユニット = New System.Windows.Forms.Label()
        Me.Label35_食味計 = New System.Windows.Forms.Label()
        Me.Label42_黒縦線 = New System.Windows.Forms.Label()
        Me.Frame_玄米米鑑定 = New System.Windows.Forms.PictureBox()
        Me.SSActiveTabPanel_GenmaiShuyou = New GrapeCity.Win.Containers.GcTabPage()
        Me.lb玄米農検 = New System.Windows.Forms.Label()
        Me.btn玄米3回目 = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.btn玄米2回目 = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.btn玄米1回目 = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.btn玄米平均 = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.Label21_穀粒判別器 = New System.Windows.Forms.Label()
        Me.Label22_食味計 = New System.Windows.Forms.Label()
        Me.Label_黒縦線_中分類 = New System.Windows.Forms.Label()
        Me.Frame_玄米主要項目 = New System.Windows.Forms.PictureBox()
        Me.SSActiveTabPanel_GenmaiChu = New GrapeCity.Win.Containers.GcTabPage()
        Me.Label24_穀粒判別器 = New System.Windows.Forms.Label()
        Me.Label25_食味計 = New System.Windows.Forms.Label()
        Me.Label8_黒縦線 = New System.Windows.Forms.Label()
        Me.Frame_玄米中分類 = New System.Windows.Forms.PictureBox()
        Me.SSActiveTabPanel_GenmaiShou = New GrapeCity.Win.Containers.GcTabPage()
        Me.Label14_穀粒判別器 = New System.Windows.Forms.Label()
        Me.Label26_食味計 = New System.Windows.Forms.Label()
        Me.Label15_粒数 = New System.Windows.Forms.Label()
        Me.Label27_黒縦線 = New System.Windows.Forms.Label()
        Me.Label16_粒数比 = New System.Windows.Forms.Label()
        Me.Label17_重量比 = New System.Windows.Forms.Label()
        Me.Panel_玄米小分類 = New System.Windows.Forms.Panel()
        Me.Frame_玄米小分類 = New System.Windows.Forms.PictureBox()
        Me.btnKobetsuDataSave = New GrapeCity.Win.Buttons.GcButton()
        Me.btnQRCode = New GrapeCity.Win.Buttons.GcButton()
        Me.optSeiryu = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.optZenryu = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.SSActiveTabs3 = New GrapeCity.Win.Containers.GcTabControl()
        Me.SSActiveTabPanel7 = New GrapeCity.Win.Containers.GcTabPage()
        Me.lblNagasabunpu = New System.Windows.Forms.Label()
        Me.txtN1_2 = New GrapeCity.Win.Editors.GcTextBox(Me.components)
        Me.Label34_0標準偏差 = New System.Windows.Forms.Label()
        Me.txtN1_1 = New GrapeCity.Win.Editors.GcTextBox(Me.components)
        Me.Label33_0平均値 = New System.Windows.Forms.Label()
        Me.VSDraw1 = New System.Windows.Forms.PictureBox()
        Me.SSActiveTabPanel8 = New GrapeCity.Win.Containers.GcTabPage()
        Me.lblHababunpu = New System.Windows.Forms.Label()
        Me.txtH1_2 = New GrapeCity.Win.Editors.GcTextBox(Me.components)
        Me.Label11_0_標準偏差 = New System.Windows.Forms.Label()
        Me.txtH1_1 = New GrapeCity.Win.Editors.GcTextBox(Me.components)
        Me.Label10_0_平均値 = New System.Windows.Forms.Label()
        Me.VSDraw2 = New System.Windows.Forms.PictureBox()
        Me.SSActiveTabPanel9 = New GrapeCity.Win.Containers.GcTabPage()
        Me.lblAtumibunpu = New System.Windows.Forms.Label()
        Me.txtA1_2 = New GrapeCity.Win.Editors.GcTextBox(Me.components)
        Me.Label40_0標準偏差 = New System.Windows.Forms.Label()
        Me.txtA1_1 = New GrapeCity.Win.Editors.GcTextBox(Me.components)
        Me.Label39_0平均値 = New System.Windows.Forms.Label()
        Me.VSDraw3 = New System.Windows.Forms.PictureBox()
        Me.SSActiveTabPanel10 = New GrapeCity.Win.Containers.GcTabPage()
        Me.lblHakudobunpu = New System.Windows.Forms.Label()
        Me.txtW1_2 = New GrapeCity.Win.Editors.GcTextBox(Me.components)
        Me.Label42_0標準偏差 = New System.Windows.Forms.Label()
        Me.txtW1_1 = New GrapeCity.Win.Editors.GcTextBox(Me.components)
        Me.Label41_0平均値 = New System.Windows.Forms.Label()
        Me.VSDraw4 = New System.Windows.Forms.PictureBox()
        Me.SSActiveTabPanel_BunpuSuibun = New GrapeCity.Win.Containers.GcTabPage()
        Me.VSDraw5 = New System.Windows.Forms.PictureBox()
        Me.lblSuibunbunpu = New System.Windows.Forms.Label()
        Me.txtD1_2 = New GrapeCity.Win.Editors.GcTextBox(Me.components)
        Me.Label45_標準偏差 = New System.Windows.Forms.Label()
        Me.txtD1_1 = New GrapeCity.Win.Editors.GcTextBox(Me.components)
        Me.Label46平均値 = New System.Windows.Forms.Label()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.GcShortcut1 = New GrapeCity.Win.Editors.GcShortcut(Me.components)
        Me.Label37_ソフトNo = New System.Windows.Forms.Label()
        Me.lblSoftNo = New System.Windows.Forms.Label()
        Me.SSPanel1 = New System.Windows.Forms.Panel()
        Me.Image_SonohokaS = New System.Windows.Forms.PictureBox()
        Me.Image_JyouzouS = New System.Windows.Forms.PictureBox()
        Me.Shaishutubutton = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.Ssokuteibutton = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.SSRibbon1_7 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.SSRibbon1_6 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.SSRibbon1_4 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.SSRibbon1_3 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.SSRibbon1_1 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.SSRibbon1_0 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.SSPanel3 = New System.Windows.Forms.Panel()
        Me.lblSokutei_h_8 = New System.Windows.Forms.Label()
        Me.lblKakusiWet = New System.Windows.Forms.Label()
        Me.lblSokutei_h_7 = New System.Windows.Forms.Label()
        Me.lblSokutei_h_6 = New System.Windows.Forms.Label()
        Me.lblSokutei_h_5 = New System.Windows.Forms.Label()
        Me.lblSokutei_h_4 = New System.Windows.Forms.Label()
        Me.lblSokutei_h_2 = New System.Windows.Forms.Label()
        Me.lblSokutei_h_11 = New System.Windows.Forms.Label()
        Me.lblSokutei_h_1 = New System.Windows.Forms.Label()
        Me.lblSokutei_h_9 = New System.Windows.Forms.Label()
        Me.lblSokutei_h_3 = New System.Windows.Forms.Label()
        Me.lblSokutei_h_0 = New System.Windows.Forms.Label()
        Me.SSRibbon1_2 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.Image_GenmaiS = New System.Windows.Forms.PictureBox()
        Me.Image_SeimaiS = New System.Windows.Forms.PictureBox()
        Me.SSActiveTabs2_Jyouzou = New GrapeCity.Win.Containers.GcTabControl()
        Me.SSActiveTabPanel_JyouzouDai = New GrapeCity.Win.Containers.GcTabPage()
        Me.Label40_穀粒判別器 = New System.Windows.Forms.Label()
        Me.Label41_食味計 = New System.Windows.Forms.Label()
        Me.Label30_黒縦線 = New System.Windows.Forms.Label()
        Me.Frame_醸造大分類 = New System.Windows.Forms.PictureBox()
        Me.SSActiveTabPanel_JyouzouChu = New GrapeCity.Win.Containers.GcTabPage()
        Me.lb醸造用玄米農検 = New System.Windows.Forms.Label()
        Me.btn醸造用玄米3回目 = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.btn醸造用玄米2回目 = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.btn醸造用玄米1回目 = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.btn醸造用玄米平均 = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.Label31_穀粒判別器 = New System.Windows.Forms.Label()
        Me.Label32_食味計 = New System.Windows.Forms.Label()
        Me.Label33_黒縦線 = New System.Windows.Forms.Label()
        Me.Frame_醸造中分類 = New System.Windows.Forms.PictureBox()
        Me.SSActiveTabPanel_JyouzouShou = New GrapeCity.Win.Containers.GcTabPage()
        Me.Label6_粒数 = New System.Windows.Forms.Label()
        Me.Label36_黒縦線 = New System.Windows.Forms.Label()
        Me.Label5_粒数比 = New System.Windows.Forms.Label()
        Me.Label4_重量比 = New System.Windows.Forms.Label()
        Me.Label38_穀粒判別器 = New System.Windows.Forms.Label()
        Me.Panel_醸造小分類 = New System.Windows.Forms.Panel()
        Me.Label39_食味計 = New System.Windows.Forms.Label()
        Me.Frame_醸造小分類 = New System.Windows.Forms.PictureBox()
        Me.SSActiveTabs2_Sonohoka = New GrapeCity.Win.Containers.GcTabControl()
        Me.SSActiveTabPanel_Sonohoka = New GrapeCity.Win.Containers.GcTabPage()
        Me.Label29_食味計 = New System.Windows.Forms.Label()
        Me.Label1_黒縦線 = New System.Windows.Forms.Label()
        Me.Frame_その他 = New System.Windows.Forms.PictureBox()
        Me.GcTextBox1 = New GrapeCity.Win.Editors.GcTextBox(Me.components)
        Me.picMode_4 = New System.Windows.Forms.Panel()
        Me.Label_NewMachine = New System.Windows.Forms.Label()
        CType(Me.SSActiveTabs1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SSActiveTabs1.SuspendLayout()
        Me.SSActiveTabPanel1_0.SuspendLayout()
        CType(Me.txtFSyousuu2_0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFSyousuu1_0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtUketukedate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbKoumoku3_0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbKoumoku2_0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbKoumoku1_0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbHinsyu_0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbHini, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFreeDate_0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbKoumoku4_0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbKoumoku4_2_0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLotNo_0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMemo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtKoumoku4_0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtKoumoku3_0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtKoumoku2_0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtKoumoku1_0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNensan_0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtUketukecd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSampleno, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SSActiveTabPanel2_0.SuspendLayout()
        CType(Me.picUra_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picUra_0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSpace, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picOmote2_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picOmote2_0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picOmote_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picOmote_0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picDoukatu_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picDoukatu_0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picAtumi_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picAtumi_0, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SSActiveTabPanel3_0.SuspendLayout()
        CType(Me.picJyozoGenmai, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frame4_測定モード.SuspendLayout()
        Me.Panel_Komekantei_MeasSetting.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.cmbHeikin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTubuCount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSokuteiTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Picture11_0_測定モード, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frame5_受信項目.SuspendLayout()
        CType(Me.Picture12_0_受信項目, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1_通信設定.SuspendLayout()
        CType(Me.PictureBox1_通信設定, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frame2_受信設定.SuspendLayout()
        CType(Me.Picture12_2_受信設定, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picGenmai, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSeimai, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SSActiveTabs2_Seimai, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SSActiveTabs2_Seimai.SuspendLayout()
        Me.SSActiveTabPanel_SeimaiKomeKantei.SuspendLayout()
        CType(Me.Frame_精米米鑑定, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SSActiveTabPanel_SeimaiChu.SuspendLayout()
        CType(Me.Frame_精米中分類, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SSActiveTabPanel_SeimaiShou.SuspendLayout()
        CType(Me.Frame_精米小分類, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SSActiveTabs2_Genmai, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SSActiveTabs2_Genmai.SuspendLayout()
        Me.SSActiveTabPanel_GenmaiKanteiUnit.SuspendLayout()
        CType(Me.gccbKanteiUnitIbutsu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gccbKanteiUnitIshuKokuryu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Frame_玄米米鑑定, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SSActiveTabPanel_GenmaiShuyou.SuspendLayout()
        CType(Me.Frame_玄米主要項目, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SSActiveTabPanel_GenmaiChu.SuspendLayout()
        CType(Me.Frame_玄米中分類, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SSActiveTabPanel_GenmaiShou.SuspendLayout()
        CType(Me.Frame_玄米小分類, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SSActiveTabs3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SSActiveTabs3.SuspendLayout()
        Me.SSActiveTabPanel7.SuspendLayout()
        CType(Me.txtN1_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtN1_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VSDraw1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SSActiveTabPanel8.SuspendLayout()
        CType(Me.txtH1_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtH1_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VSDraw2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SSActiveTabPanel9.SuspendLayout()
        CType(Me.txtA1_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtA1_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VSDraw3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SSActiveTabPanel10.SuspendLayout()
        CType(Me.txtW1_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtW1_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VSDraw4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SSActiveTabPanel_BunpuSuibun.SuspendLayout()
        CType(Me.VSDraw5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtD1_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtD1_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SSPanel1.SuspendLayout()
        CType(Me.Image_SonohokaS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image_JyouzouS, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SSPanel3.SuspendLayout()
        CType(Me.Image_GenmaiS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image_SeimaiS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SSActiveTabs2_Jyouzou, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SSActiveTabs2_Jyouzou.SuspendLayout()
        Me.SSActiveTabPanel_JyouzouDai.SuspendLayout()
        CType(Me.Frame_醸造大分類, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SSActiveTabPanel_JyouzouChu.SuspendLayout()
        CType(Me.Frame_醸造中分類, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SSActiveTabPanel_JyouzouShou.SuspendLayout()
        CType(Me.Frame_醸造小分類, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SSActiveTabs2_Sonohoka, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SSActiveTabs2_Sonohoka.SuspendLayout()
        Me.SSActiveTabPanel_Sonohoka.SuspendLayout()
        CType(Me.Frame_その他, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GcTextBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        'SSActiveTabs1
        resources.ApplyResources(Me.SSActiveTabs1, "SSActiveTabs1")
        Me.SSActiveTabs1.BackColor = System.Drawing.Color.White
        Me.SSActiveTabs1.Cursor = System.Windows.Forms.Cursors.Default
        Me.SSActiveTabs1.Flat = True
        Me.SSActiveTabs1.Name = "SSActiveTabs1"
        Me.SSActiveTabs1.TabPages.AddRange(New GrapeCity.Win.Containers.GcTabPage() {Me.SSActiveTabPanel1_0, Me.SSActiveTabPanel2_0, Me.SSActiveTabPanel3_0})
        Me.SSActiveTabs1.TransparentBackground = True
        'SSActiveTabPanel1_0
        Me.SSActiveTabPanel1_0.BackColor = System.Drawing.Color.White
        Me.SSActiveTabPanel1_0.Controls.Add(Me.txtFSyousuu2_0)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.txtFSyousuu1_0)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.txtUketukedate)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.cmbKoumoku3_0)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.cmbKoumoku2_0)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.cmbKoumoku1_0)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.cmbHinsyu_0)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.cmbHini)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.txtFreeDate_0)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.cmbKoumoku4_0)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.cmbKoumoku4_2_0)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.lblFSyousuu2_0)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.lblFSyousuu1_0)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.lblFreeDate_0)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.txtLotNo_0)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.lblLotNo_0)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.Line5_4)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.Label46_0最後)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.Label45_0次)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.Label44_0前)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.Label12_0_先頭)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.txtMemo)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.lblMemo_1)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.lblMemo_0)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.txtKoumoku4_0)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.lblKoumoku4_0)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.Line5_3)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.txtKoumoku3_0)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.lblKoumoku3_0)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.Line5_2)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.txtKoumoku2_0)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.lblKoumoku2_0)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.Line5_1)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.txtKoumoku1_0)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.lblKoumoku1_0)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.Line5_0)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.lblHinsyu_0)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.lblHini)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.txtNensan_0)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.lblNensan_0)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.lblUketukedate_0)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.txtUketukecd)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.txtSampleno)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.lblUketukecd)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.Label32_0サンプルNo)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.SSRibbon4_3)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.SSRibbon4_2)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.SSRibbon4_1)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.SSRibbon4_0)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.cmdKensaku1_3)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.cmdKensaku1_2)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.cmdKensaku1_1)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.cmdKensaku1_0)
        resources.ApplyResources(Me.SSActiveTabPanel1_0, "SSActiveTabPanel1_0")
        Me.SSActiveTabPanel1_0.Name = "SSActiveTabPanel1_0"
        'txtFSyousuu2_0
        Me.txtFSyousuu2_0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFSyousuu2_0.ContentAlignment = System.Drawing.ContentAlignment.MiddleRight
        Me.txtFSyousuu2_0.Fields.DecimalPart.MaxDigits = 2
        Me.txtFSyousuu2_0.Fields.IntegerPart.GroupSeparator = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtFSyousuu2_0.Fields.IntegerPart.GroupSizes = New Integer() {3, 3, 0}
        Me.txtFSyousuu2_0.Fields.IntegerPart.MaxDigits = 4
        Me.txtFSyousuu2_0.Fields.SignPrefix.NegativePattern = ""
        resources.ApplyResources(Me.txtFSyousuu2_0, "txtFSyousuu2_0")
        Me.txtFSyousuu2_0.Name = "txtFSyousuu2_0"
        Me.GcShortcut1.SetShortcuts(CType(Me.txtFSyousuu2_0, System.Windows.Forms.Control), New GrapeCity.Win.Editors.ShortcutCollection(New System.Windows.Forms.Keys() {System.Windows.Forms.Keys.F2}, New Object() {Me.txtFSyousuu2_0}, New String() {"SetZero"}))
        Me.txtFSyousuu2_0.Value = Nothing
        'txtFSyousuu1_0
        Me.txtFSyousuu1_0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFSyousuu1_0.ContentAlignment = System.Drawing.ContentAlignment.MiddleRight
        Me.txtFSyousuu1_0.Fields.DecimalPart.MaxDigits = 2
        Me.txtFSyousuu1_0.Fields.IntegerPart.GroupSeparator = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtFSyousuu1_0.Fields.IntegerPart.GroupSizes = New Integer() {3, 3, 0}
        Me.txtFSyousuu1_0.Fields.IntegerPart.MaxDigits = 4
        Me.txtFSyousuu1_0.Fields.SignPrefix.NegativePattern = ""
        resources.ApplyResources(Me.txtFSyousuu1_0, "txtFSyousuu1_0")
        Me.txtFSyousuu1_0.Name = "txtFSyousuu1_0"
        Me.GcShortcut1.SetShortcuts(CType(Me.txtFSyousuu1_0, System.Windows.Forms.Control), New GrapeCity.Win.Editors.ShortcutCollection(New System.Windows.Forms.Keys() {System.Windows.Forms.Keys.F2}, New Object() {Me.txtFSyousuu1_0}, New String() {"SetZero"}))
        Me.txtFSyousuu1_0.Value = Nothing
        'txtUketukedate
        Me.txtUketukedate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUketukedate.ContentAlignment = System.Drawing.ContentAlignment.MiddleLeft
        DateLiteralDisplayField17.Text = "/"
        DateLiteralDisplayField18.Text = "/"
        DateDayDisplayField5.ShowLeadingZero = True
        Me.txtUketukedate.DisplayFields.AddRange(New GrapeCity.Win.Editors.Fields.DateDisplayField() {DateYearDisplayField12, DateLiteralDisplayField17, DateMonthDisplayField12, DateLiteralDisplayField18, DateDayDisplayField5})
        Me.txtUketukedate.Fields.AddRange(New GrapeCity.Win.Editors.Fields.DateField() {DateYearField13, DateLiteralField22, DateMonthField13, DateLiteralField23, DateDayField5})
        resources.ApplyResources(Me.txtUketukedate, "txtUketukedate")
        Me.txtUketukedate.MaxDate = New Date(9999, 12, 31, 0, 0, 0, 0)
        Me.txtUketukedate.Name = "txtUketukedate"
        Me.GcShortcut1.SetShortcuts(CType(Me.txtUketukedate, System.Windows.Forms.Control), New GrapeCity.Win.Editors.ShortcutCollection(New System.Windows.Forms.Keys() {System.Windows.Forms.Keys.F2, System.Windows.Forms.Keys.F5, CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Return), System.Windows.Forms.Keys)}, New Object() {Me.txtUketukedate, Me.txtUketukedate, Me.txtUketukedate}, New String() {"ShortcutClear", "SetNow", "ApplyRecommendedValue"}))
        Me.txtUketukedate.SideButtons.AddRange(New GrapeCity.Win.Editors.SideButtonBase() {Me.DropDownButton26})
        Me.txtUketukedate.Value = New Date(2025, 12, 11, 0, 0, 0, 0)
        'DropDownButton26
        Me.DropDownButton26.Name = "DropDownButton26"
        Me.DropDownButton26.Visible = GrapeCity.Win.Editors.ButtonVisibility.NotShown
        'cmbKoumoku3_0
        Me.cmbKoumoku3_0.DropDown.AllowResize = False
        resources.ApplyResources(Me.cmbKoumoku3_0, "cmbKoumoku3_0")
        Me.cmbKoumoku3_0.ListHeaderPane.Visible = False
        Me.cmbKoumoku3_0.Name = "cmbKoumoku3_0"
        Me.GcShortcut1.SetShortcuts(CType(Me.cmbKoumoku3_0, System.Windows.Forms.Control), New GrapeCity.Win.Editors.ShortcutCollection(New System.Windows.Forms.Keys() {System.Windows.Forms.Keys.F2}, New Object() {Me.cmbKoumoku3_0}, New String() {"ShortcutClear"}))
        Me.cmbKoumoku3_0.SideButtons.AddRange(New GrapeCity.Win.Editors.SideButtonBase() {Me.DropDownButton13})
        'DropDownButton13
        Me.DropDownButton13.Name = "DropDownButton13"
        'cmbKoumoku2_0
        Me.cmbKoumoku2_0.DropDown.AllowResize = False
        resources.ApplyResources(Me.cmbKoumoku2_0, "cmbKoumoku2_0")
        Me.cmbKoumoku2_0.ListHeaderPane.Visible = False
        Me.cmbKoumoku2_0.Name = "cmbKoumoku2_0"
        Me.GcShortcut1.SetShortcuts(CType(Me.cmbKoumoku2_0, System.Windows.Forms.Control), New GrapeCity.Win.Editors.ShortcutCollection(New System.Windows.Forms.Keys() {System.Windows.Forms.Keys.F2}, New Object() {Me.cmbKoumoku2_0}, New String() {"ShortcutClear"}))
        Me.cmbKoumoku2_0.SideButtons.AddRange(New GrapeCity.Win.Editors.SideButtonBase() {Me.DropDownButton12})
        'DropDownButton12
        Me.DropDownButton12.Name = "DropDownButton12"
        'cmbKoumoku1_0
        Me.cmbKoumoku1_0.DropDown.AllowResize = False
        resources.ApplyResources(Me.cmbKoumoku1_0, "cmbKoumoku1_0")
        Me.cmbKoumoku1_0.ListHeaderPane.Visible = False
        Me.cmbKoumoku1_0.Name = "cmbKoumoku1_0"
        Me.GcShortcut1.SetShortcuts(CType(Me.cmbKoumoku1_0, System.Windows.Forms.Control), New GrapeCity.Win.Editors.ShortcutCollection(New System.Windows.Forms.Keys() {System.Windows.Forms.Keys.F2}, New Object() {Me.cmbKoumoku1_0}, New String() {"ShortcutClear"}))
        Me.cmbKoumoku1_0.SideButtons.AddRange(New GrapeCity.Win.Editors.SideButtonBase() {Me.DropDownButton11})
        'DropDownButton11
        Me.DropDownButton11.Name = "DropDownButton11"
        'cmbHinsyu_0
        Me.cmbHinsyu_0.DropDown.AllowResize = False
        resources.ApplyResources(Me.cmbHinsyu_0, "cmbHinsyu_0")
        Me.cmbHinsyu_0.ListHeaderPane.Visible = False
        Me.cmbHinsyu_0.Name = "cmbHinsyu_0"
        Me.GcShortcut1.SetShortcuts(CType(Me.cmbHinsyu_0, System.Windows.Forms.Control), New GrapeCity.Win.Editors.ShortcutCollection(New System.Windows.Forms.Keys() {System.Windows.Forms.Keys.F2}, New Object() {Me.cmbHinsyu_0}, New String() {"ShortcutClear"}))
        Me.cmbHinsyu_0.SideButtons.AddRange(New GrapeCity.Win.Editors.SideButtonBase() {Me.DropDownButton10})
        'DropDownButton10
        Me.DropDownButton10.Name = "DropDownButton10"
        'cmbHini
        Me.cmbHini.DropDown.AllowResize = False
        resources.ApplyResources(Me.cmbHini, "cmbHini")
        Me.cmbHini.ListHeaderPane.Visible = False
        Me.cmbHini.Name = "cmbHini"
        Me.GcShortcut1.SetShortcuts(CType(Me.cmbHini, System.Windows.Forms.Control), New GrapeCity.Win.Editors.ShortcutCollection(New System.Windows.Forms.Keys() {System.Windows.Forms.Keys.F2}, New Object() {Me.cmbHini}, New String() {"ShortcutClear"}))
        Me.cmbHini.SideButtons.AddRange(New GrapeCity.Win.Editors.SideButtonBase() {Me.DropDownButton9})
        'DropDownButton9
        Me.DropDownButton9.Name = "DropDownButton9"
        'txtFreeDate_0
        Me.txtFreeDate_0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFreeDate_0.ContentAlignment = System.Drawing.ContentAlignment.MiddleLeft
        DateYearDisplayField13.ShowLeadingZero = True
        DateLiteralDisplayField19.Text = "/"
        DateMonthDisplayField13.ShowLeadingZero = True
        DateLiteralDisplayField20.Text = "/"
        DateDayDisplayField6.ShowLeadingZero = True
        Me.txtFreeDate_0.DisplayFields.AddRange(New GrapeCity.Win.Editors.Fields.DateDisplayField() {DateYearDisplayField13, DateLiteralDisplayField19, DateMonthDisplayField13, DateLiteralDisplayField20, DateDayDisplayField6})
        DateLiteralField24.Text = " /"
        DateLiteralField25.Text = " /"
        Me.txtFreeDate_0.Fields.AddRange(New GrapeCity.Win.Editors.Fields.DateField() {DateYearField14, DateLiteralField24, DateMonthField14, DateLiteralField25, DateDayField6})
        resources.ApplyResources(Me.txtFreeDate_0, "txtFreeDate_0")
        Me.txtFreeDate_0.Name = "txtFreeDate_0"
        Me.GcShortcut1.SetShortcuts(CType(Me.txtFreeDate_0, System.Windows.Forms.Control), New GrapeCity.Win.Editors.ShortcutCollection(New System.Windows.Forms.Keys() {System.Windows.Forms.Keys.F2, System.Windows.Forms.Keys.F5, CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Return), System.Windows.Forms.Keys)}, New Object() {Me.txtFreeDate_0, Me.txtFreeDate_0, Me.txtFreeDate_0}, New String() {"ShortcutClear", "SetNow", "ApplyRecommendedValue"}))
        Me.txtFreeDate_0.SideButtons.AddRange(New GrapeCity.Win.Editors.SideButtonBase() {Me.DropDownButton3})
        Me.txtFreeDate_0.Value = Nothing
        'DropDownButton3
        Me.DropDownButton3.Name = "DropDownButton3"
        Me.DropDownButton3.Visible = GrapeCity.Win.Editors.ButtonVisibility.NotShown
        'cmbKoumoku4_0
        Me.cmbKoumoku4_0.ContentAlignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmbKoumoku4_0.DropDown.AllowResize = False
        Me.cmbKoumoku4_0.DropDown.Height = 150
        Me.cmbKoumoku4_0.DropDown.Width = 320
        Me.cmbKoumoku4_0.DropDownMaxHeight = 200
        resources.ApplyResources(Me.cmbKoumoku4_0, "cmbKoumoku4_0")
        Me.cmbKoumoku4_0.ListHeaderPane.Visible = False
        Me.cmbKoumoku4_0.Name = "cmbKoumoku4_0"
        Me.cmbKoumoku4_0.SideButtons.AddRange(New GrapeCity.Win.Editors.SideButtonBase() {Me.DropDownButton2})
        'DropDownButton2
        Me.DropDownButton2.Name = "DropDownButton2"
        'cmbKoumoku4_2_0
        Me.cmbKoumoku4_2_0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbKoumoku4_2_0.ContentAlignment = System.Drawing.ContentAlignment.MiddleLeft
        resources.ApplyResources(Me.cmbKoumoku4_2_0, "cmbKoumoku4_2_0")
        Me.cmbKoumoku4_2_0.Name = "cmbKoumoku4_2_0"
        Me.cmbKoumoku4_2_0.ReadOnly = True
        'lblFSyousuu2_0
        resources.ApplyResources(Me.lblFSyousuu2_0, "lblFSyousuu2_0")
        Me.lblFSyousuu2_0.Name = "lblFSyousuu2_0"
        'lblFSyousuu1_0
        resources.ApplyResources(Me.lblFSyousuu1_0, "lblFSyousuu1_0")
        Me.lblFSyousuu1_0.Name = "lblFSyousuu1_0"
        'lblFreeDate_0
        resources.ApplyResources(Me.lblFreeDate_0, "lblFreeDate_0")
        Me.lblFreeDate_0.Name = "lblFreeDate_0"
        'txtLotNo_0
        Me.txtLotNo_0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLotNo_0.ContentAlignment = System.Drawing.ContentAlignment.MiddleLeft
        resources.ApplyResources(Me.txtLotNo_0, "txtLotNo_0")
        Me.txtLotNo_0.Format = "9"
        Me.txtLotNo_0.MaxLength = 9
        Me.txtLotNo_0.Name = "txtLotNo_0"
        'lblLotNo_0
        resources.ApplyResources(Me.lblLotNo_0, "lblLotNo_0")
        Me.lblLotNo_0.Name = "lblLotNo_0"
        'Line5_4
        resources.ApplyResources(Me.Line5_4, "Line5_4")
        Me.Line5_4.Name = "Line5_4"
        'Label46_0最後
        resources.ApplyResources(Me.Label46_0最後, "Label46_0最後")
        Me.Label46_0最後.Name = "Label46_0最後"
        'Label45_0次
        resources.ApplyResources(Me.Label45_0次, "Label45_0次")
        Me.Label45_0次.Name = "Label45_0次"
        'Label44_0前
        resources.ApplyResources(Me.Label44_0前, "Label44_0前")
        Me.Label44_0前.Name = "Label44_0前"
        'Label12_0_先頭
        resources.ApplyResources(Me.Label12_0_先頭, "Label12_0_先頭")
        Me.Label12_0_先頭.Name = "Label12_0_先頭"
        'txtMemo
        Me.txtMemo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.txtMemo, "txtMemo")
        Me.txtMemo.MaxLength = 50
        Me.txtMemo.Multiline = True
        Me.txtMemo.Name = "txtMemo"
        'lblMemo_1
        resources.ApplyResources(Me.lblMemo_1, "lblMemo_1")
        Me.lblMemo_1.Name = "lblMemo_1"
        'lblMemo_0
        resources.ApplyResources(Me.lblMemo_0, "lblMemo_0")
        Me.lblMemo_0.Name = "lblMemo_0"
        'txtKoumoku4_0
        Me.txtKoumoku4_0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtKoumoku4_0.ContentAlignment = System.Drawing.ContentAlignment.MiddleLeft
        resources.ApplyResources(Me.txtKoumoku4_0, "txtKoumoku4_0")
        Me.txtKoumoku4_0.Format = "9"
        Me.txtKoumoku4_0.MaxLength = 20
        Me.txtKoumoku4_0.Name = "txtKoumoku4_0"
        'lblKoumoku4_0
        resources.ApplyResources(Me.lblKoumoku4_0, "lblKoumoku4_0")
        Me.lblKoumoku4_0.Name = "lblKoumoku4_0"
        'Line5_3
        resources.ApplyResources(Me.Line5_3, "Line5_3")
        Me.Line5_3.Name = "Line5_3"
        'txtKoumoku3_0
        Me.txtKoumoku3_0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtKoumoku3_0.ContentAlignment = System.Drawing.ContentAlignment.MiddleLeft
        resources.ApplyResources(Me.txtKoumoku3_0, "txtKoumoku3_0")
        Me.txtKoumoku3_0.Format = "9"
        Me.txtKoumoku3_0.MaxLength = 13
        Me.txtKoumoku3_0.Name = "txtKoumoku3_0"
        'lblKoumoku3_0
        resources.ApplyResources(Me.lblKoumoku3_0, "lblKoumoku3_0")
        Me.lblKoumoku3_0.Name = "lblKoumoku3_0"
        'Line5_2
        resources.ApplyResources(Me.Line5_2, "Line5_2")
        Me.Line5_2.Name = "Line5_2"
        'txtKoumoku2_0
        Me.txtKoumoku2_0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtKoumoku2_0.ContentAlignment = System.Drawing.ContentAlignment.MiddleLeft
        resources.ApplyResources(Me.txtKoumoku2_0, "txtKoumoku2_0")
        Me.txtKoumoku2_0.Format = "9"
        Me.txtKoumoku2_0.MaxLength = 13
        Me.txtKoumoku2_0.Name = "txtKoumoku2_0"
        'lblKoumoku2_0
        resources.ApplyResources(Me.lblKoumoku2_0, "lblKoumoku2_0")
        Me.lblKoumoku2_0.Name = "lblKoumoku2_0"
        'Line5_1
        resources.ApplyResources(Me.Line5_1, "Line5_1")
        Me.Line5_1.Name = "Line5_1"
        'txtKoumoku1_0
        Me.txtKoumoku1_0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtKoumoku1_0.ContentAlignment = System.Drawing.ContentAlignment.MiddleLeft
        resources.ApplyResources(Me.txtKoumoku1_0, "txtKoumoku1_0")
        Me.txtKoumoku1_0.Format = "9"
        Me.txtKoumoku1_0.MaxLength = 13
        Me.txtKoumoku1_0.Name = "txtKoumoku1_0"
        'lblKoumoku1_0
        resources.ApplyResources(Me.lblKoumoku1_0, "lblKoumoku1_0")
        Me.lblKoumoku1_0.Name = "lblKoumoku1_0"
        'Line5_0
        resources.ApplyResources(Me.Line5_0, "Line5_0")
        Me.Line5_0.Name = "Line5_0"
        'lblHinsyu_0
        resources.ApplyResources(Me.lblHinsyu_0, "lblHinsyu_0")
        Me.lblHinsyu_0.Name = "lblHinsyu_0"
        'lblHini
        resources.ApplyResources(Me.lblHini, "lblHini")
        Me.lblHini.Name = "lblHini"
        'txtNensan_0
        Me.txtNensan_0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNensan_0.ContentAlignment = System.Drawing.ContentAlignment.MiddleLeft
        resources.ApplyResources(Me.txtNensan_0, "txtNensan_0")
        Me.txtNensan_0.MaxLength = 4
        Me.txtNensan_0.Name = "txtNensan_0"
        'lblNensan_0
        resources.ApplyResources(Me.lblNensan_0, "lblNensan_0")
        Me.lblNensan_0.Name = "lblNensan_0"
        'lblUketukedate_0
        resources.ApplyResources(Me.lblUketukedate_0, "lblUketukedate_0")
        Me.lblUketukedate_0.Name = "lblUketukedate_0"
        'txtUketukecd
        Me.txtUketukecd.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUketukecd.ContentAlignment = System.Drawing.ContentAlignment.MiddleLeft
        resources.ApplyResources(Me.txtUketukecd, "txtUketukecd")
        Me.txtUketukecd.Format = "9"
        Me.txtUketukecd.MaxLength = 12
        Me.txtUketukecd.Name = "txtUketukecd"
        'txtSampleno
        Me.txtSampleno.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSampleno.ContentAlignment = System.Drawing.ContentAlignment.MiddleLeft
        resources.ApplyResources(Me.txtSampleno, "txtSampleno")
        Me.txtSampleno.Name = "txtSampleno"
        Me.txtSampleno.ReadOnly = True
        'lblUketukecd
        resources.ApplyResources(Me.lblUketukecd, "lblUketukecd")
        Me.lblUketukecd.Name = "lblUketukecd"
        'Label32_0サンプルNo
        resources.ApplyResources(Me.Label32_0サンプルNo, "Label32_0サンプルNo")
        Me.Label32_0サンプルNo.Name = "Label32_0サンプルNo"
        'SSRibbon4_3
        Me.SSRibbon4_3.ActiveImage = CType(resources.GetObject("SSRibbon4_3.ActiveImage"), System.Drawing.Image)
        Me.SSRibbon4_3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SSRibbon4_3.DefaultImage = CType(resources.GetObject("SSRibbon4_3.DefaultImage"), System.Drawing.Image)
        Me.SSRibbon4_3.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.SSRibbon4_3, "SSRibbon4_3")
        Me.SSRibbon4_3.HoverImage = CType(resources.GetObject("SSRibbon4_3.HoverImage"), System.Drawing.Image)
        Me.SSRibbon4_3.Name = "SSRibbon4_3"
        Me.SSRibbon4_3.NormalImage = CType(resources.GetObject("SSRibbon4_3.NormalImage"), System.Drawing.Image)
        Me.SSRibbon4_3.PressedImage = CType(resources.GetObject("SSRibbon4_3.PressedImage"), System.Drawing.Image)
        Me.SSRibbon4_3.TabStop = False
        Me.SSRibbon4_3.UseVisualStyleBackColor = True
        'SSRibbon4_2
        Me.SSRibbon4_2.ActiveImage = CType(resources.GetObject("SSRibbon4_2.ActiveImage"), System.Drawing.Image)
        Me.SSRibbon4_2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SSRibbon4_2.DefaultImage = CType(resources.GetObject("SSRibbon4_2.DefaultImage"), System.Drawing.Image)
        Me.SSRibbon4_2.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.SSRibbon4_2, "SSRibbon4_2")
        Me.SSRibbon4_2.HoverImage = CType(resources.GetObject("SSRibbon4_2.HoverImage"), System.Drawing.Image)
        Me.SSRibbon4_2.Name = "SSRibbon4_2"
        Me.SSRibbon4_2.NormalImage = CType(resources.GetObject("SSRibbon4_2.NormalImage"), System.Drawing.Image)
        Me.SSRibbon4_2.PressedImage = CType(resources.GetObject("SSRibbon4_2.PressedImage"), System.Drawing.Image)
        Me.SSRibbon4_2.TabStop = False
        Me.SSRibbon4_2.UseVisualStyleBackColor = True
        'SSRibbon4_1
        Me.SSRibbon4_1.ActiveImage = CType(resources.GetObject("SSRibbon4_1.ActiveImage"), System.Drawing.Image)
        Me.SSRibbon4_1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SSRibbon4_1.DefaultImage = CType(resources.GetObject("SSRibbon4_1.DefaultImage"), System.Drawing.Image)
        Me.SSRibbon4_1.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.SSRibbon4_1, "SSRibbon4_1")
        Me.SSRibbon4_1.HoverImage = CType(resources.GetObject("SSRibbon4_1.HoverImage"), System.Drawing.Image)
        Me.SSRibbon4_1.Name = "SSRibbon4_1"
        Me.SSRibbon4_1.NormalImage = CType(resources.GetObject("SSRibbon4_1.NormalImage"), System.Drawing.Image)
        Me.SSRibbon4_1.PressedImage = CType(resources.GetObject("SSRibbon4_1.PressedImage"), System.Drawing.Image)
        Me.SSRibbon4_1.TabStop = False
        Me.SSRibbon4_1.UseVisualStyleBackColor = True
        'SSRibbon4_0
        Me.SSRibbon4_0.ActiveImage = CType(resources.GetObject("SSRibbon4_0.ActiveImage"), System.Drawing.Image)
        Me.SSRibbon4_0.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SSRibbon4_0.DefaultImage = CType(resources.GetObject("SSRibbon4_0.DefaultImage"), System.Drawing.Image)
        Me.SSRibbon4_0.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.SSRibbon4_0, "SSRibbon4_0")
        Me.SSRibbon4_0.HoverImage = CType(resources.GetObject("SSRibbon4_0.HoverImage"), System.Drawing.Image)
        Me.SSRibbon4_0.Name = "SSRibbon4_0"
        Me.SSRibbon4_0.NormalImage = CType(resources.GetObject("SSRibbon4_0.NormalImage"), System.Drawing.Image)
        Me.SSRibbon4_0.PressedImage = CType(resources.GetObject("SSRibbon4_0.PressedImage"), System.Drawing.Image)
        Me.SSRibbon4_0.TabStop = False
        Me.SSRibbon4_0.UseVisualStyleBackColor = True
        'cmdKensaku1_3
        Me.cmdKensaku1_3.ActiveImage = CType(resources.GetObject("cmdKensaku1_3.ActiveImage"), System.Drawing.Image)
        Me.cmdKensaku1_3.DefaultImage = CType(resources.GetObject("cmdKensaku1_3.DefaultImage"), System.Drawing.Image)
        Me.cmdKensaku1_3.DisableImage = CType(resources.GetObject("cmdKensaku1_3.DisableImage"), System.Drawing.Image)
        Me.cmdKensaku1_3.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.cmdKensaku1_3, "cmdKensaku1_3")
        Me.cmdKensaku1_3.HoverImage = CType(resources.GetObject("cmdKensaku1_3.HoverImage"), System.Drawing.Image)
        Me.cmdKensaku1_3.Name = "cmdKensaku1_3"
        Me.cmdKensaku1_3.NormalImage = CType(resources.GetObject("cmdKensaku1_3.NormalImage"), System.Drawing.Image)
        Me.cmdKensaku1_3.PressedImage = CType(resources.GetObject("cmdKensaku1_3.PressedImage"), System.Drawing.Image)
        Me.cmdKensaku1_3.TabStop = False
        Me.cmdKensaku1_3.UseVisualStyleBackColor = True
        'cmdKensaku1_2
        Me.cmdKensaku1_2.ActiveImage = CType(resources.GetObject("cmdKensaku1_2.ActiveImage"), System.Drawing.Image)
        Me.cmdKensaku1_2.DefaultImage = CType(resources.GetObject("cmdKensaku1_2.DefaultImage"), System.Drawing.Image)
        Me.cmdKensaku1_2.DisableImage = CType(resources.GetObject("cmdKensaku1_2.DisableImage"), System.Drawing.Image)
        Me.cmdKensaku1_2.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.cmdKensaku1_2, "cmdKensaku1_2")
        Me.cmdKensaku1_2.Name = "cmdKensaku1_2"
        Me.cmdKensaku1_2.NormalImage = CType(resources.GetObject("cmdKensaku1_2.NormalImage"), System.Drawing.Image)
        Me.cmdKensaku1_2.PressedImage = CType(resources.GetObject("cmdKensaku1_2.PressedImage"), System.Drawing.Image)
        Me.cmdKensaku1_2.TabStop = False
        Me.cmdKensaku1_2.UseVisualStyleBackColor = True
        'cmdKensaku1_1
        Me.cmdKensaku1_1.ActiveImage = CType(resources.GetObject("cmdKensaku1_1.ActiveImage"), System.Drawing.Image)
        Me.cmdKensaku1_1.DefaultImage = CType(resources.GetObject("cmdKensaku1_1.DefaultImage"), System.Drawing.Image)
        Me.cmdKensaku1_1.DisableImage = CType(resources.GetObject("cmdKensaku1_1.DisableImage"), System.Drawing.Image)
        Me.cmdKensaku1_1.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.cmdKensaku1_1, "cmdKensaku1_1")
        Me.cmdKensaku1_1.HoverImage = CType(resources.GetObject("cmdKensaku1_1.HoverImage"), System.Drawing.Image)
        Me.cmdKensaku1_1.Name = "cmdKensaku1_1"
        Me.cmdKensaku1_1.NormalImage = CType(resources.GetObject("cmdKensaku1_1.NormalImage"), System.Drawing.Image)
        Me.cmdKensaku1_1.PressedImage = CType(resources.GetObject("cmdKensaku1_1.PressedImage"), System.Drawing.Image)
        Me.cmdKensaku1_1.TabStop = False
        Me.cmdKensaku1_1.UseVisualStyleBackColor = True
        'cmdKensaku1_0
        Me.cmdKensaku1_0.ActiveImage = CType(resources.GetObject("cmdKensaku1_0.ActiveImage"), System.Drawing.Image)
        Me.cmdKensaku1_0.DefaultImage = CType(resources.GetObject("cmdKensaku1_0.DefaultImage"), System.Drawing.Image)
        Me.cmdKensaku1_0.DisableImage = CType(resources.GetObject("cmdKensaku1_0.DisableImage"), System.Drawing.Image)
        Me.cmdKensaku1_0.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.cmdKensaku1_0, "cmdKensaku1_0")
        Me.cmdKensaku1_0.HoverImage = CType(resources.GetObject("cmdKensaku1_0.HoverImage"), System.Drawing.Image)
        Me.cmdKensaku1_0.Name = "cmdKensaku1_0"
        Me.cmdKensaku1_0.NormalImage = CType(resources.GetObject("cmdKensaku1_0.NormalImage"), System.Drawing.Image)
        Me.cmdKensaku1_0.PressedImage = CType(resources.GetObject("cmdKensaku1_0.PressedImage"), System.Drawing.Image)
        Me.cmdKensaku1_0.TabStop = False
        Me.cmdKensaku1_0.UseVisualStyleBackColor = True
        'SSActiveTabPanel2_0
        Me.SSActiveTabPanel2_0.Controls.Add(Me.picUra_1)
        Me.SSActiveTabPanel2_0.Controls.Add(Me.picUra_0)
        Me.SSActiveTabPanel2_0.Controls.Add(Me.pic_Toku)
        Me.SSActiveTabPanel2_0.Controls.Add(Me.picSpace)
        Me.SSActiveTabPanel2_0.Controls.Add(Me.picOmote2_1)
        Me.SSActiveTabPanel2_0.Controls.Add(Me.picOmote2_0)
        Me.SSActiveTabPanel2_0.Controls.Add(Me.picOmote_1)
        Me.SSActiveTabPanel2_0.Controls.Add(Me.picOmote_0)
        Me.SSActiveTabPanel2_0.Controls.Add(Me.picDoukatu_1)
        Me.SSActiveTabPanel2_0.Controls.Add(Me.picDoukatu_0)
        Me.SSActiveTabPanel2_0.Controls.Add(Me.Line23)
        Me.SSActiveTabPanel2_0.Controls.Add(Me.picAtumi_1)
        Me.SSActiveTabPanel2_0.Controls.Add(Me.picAtumi_0)
        resources.ApplyResources(Me.SSActiveTabPanel2_0, "SSActiveTabPanel2_0")
        Me.SSActiveTabPanel2_0.Name = "SSActiveTabPanel2_0"
        Me.SSActiveTabPanel2_0.UseVisualStyleBackColor = True
        'picUra_1
        resources.ApplyResources(Me.picUra_1, "picUra_1")
        Me.picUra_1.Name = "picUra_1"
        Me.picUra_1.TabStop = False
        'picUra_0
        resources.ApplyResources(Me.picUra_0, "picUra_0")
        Me.picUra_0.Name = "picUra_0"
        Me.picUra_0.TabStop = False
        'pic_Toku
        resources.ApplyResources(Me.pic_Toku, "pic_Toku")
        Me.pic_Toku.Name = "pic_Toku"
        'picSpace
        resources.ApplyResources(Me.picSpace, "picSpace")
        Me.picSpace.Name = "picSpace"
        Me.picSpace.TabStop = False
        'picOmote2_1
        resources.ApplyResources(Me.picOmote2_1, "picOmote2_1")
        Me.picOmote2_1.Name = "picOmote2_1"
        Me.picOmote2_1.TabStop = False
        'picOmote2_0
        resources.ApplyResources(Me.picOmote2_0, "picOmote2_0")
        Me.picOmote2_0.Name = "picOmote2_0"
        Me.picOmote2_0.TabStop = False
        'picOmote_1
        resources.ApplyResources(Me.picOmote_1, "picOmote_1")
        Me.picOmote_1.Name = "picOmote_1"
        Me.picOmote_1.TabStop = False
        'picOmote_0
        resources.ApplyResources(Me.picOmote_0, "picOmote_0")
        Me.picOmote_0.Name = "picOmote_0"
        Me.picOmote_0.TabStop = False
        'picDoukatu_1
        resources.ApplyResources(Me.picDoukatu_1, "picDoukatu_1")
        Me.picDoukatu_1.Name = "picDoukatu_1"
        Me.picDoukatu_1.TabStop = False
        'picDoukatu_0
        resources.ApplyResources(Me.picDoukatu_0, "picDoukatu_0")
        Me.picDoukatu_0.Name = "picDoukatu_0"
        Me.picDoukatu_0.TabStop = False
        'Line23
        resources.ApplyResources(Me.Line23, "Line23")
        Me.Line23.Name = "Line23"
        'picAtumi_1
        resources.ApplyResources(Me.picAtumi_1, "picAtumi_1")
        Me.picAtumi_1.Name = "picAtumi_1"
        Me.picAtumi_1.TabStop = False
        'picAtumi_0
        resources.ApplyResources(Me.picAtumi_0, "picAtumi_0")
        Me.picAtumi_0.Name = "picAtumi_0"
        Me.picAtumi_0.TabStop = False
        'SSActiveTabPanel3_0
        Me.SSActiveTabPanel3_0.BackColor = System.Drawing.Color.White
        Me.SSActiveTabPanel3_0.Controls.Add(Me.picJyozoGenmai)
        Me.SSActiveTabPanel3_0.Controls.Add(Me.Frame4_測定モード)
        Me.SSActiveTabPanel3_0.Controls.Add(Me.Frame5_受信項目)
        Me.SSActiveTabPanel3_0.Controls.Add(Me.GroupBox1_通信設定)
        Me.SSActiveTabPanel3_0.Controls.Add(Me.Frame2_受信設定)
        Me.SSActiveTabPanel3_0.Controls.Add(Me.picGenmai)
        Me.SSActiveTabPanel3_0.Controls.Add(Me.picSeimai)
        resources.ApplyResources(Me.SSActiveTabPanel3_0, "SSActiveTabPanel3_0")
        Me.SSActiveTabPanel3_0.Name = "SSActiveTabPanel3_0"
        'picJyozoGenmai
        resources.ApplyResources(Me.picJyozoGenmai, "picJyozoGenmai")
        Me.picJyozoGenmai.Name = "picJyozoGenmai"
        Me.picJyozoGenmai.TabStop = False
        'Frame4_測定モード
        Me.Frame4_測定モード.Controls.Add(Me.Panel_Komekantei_MeasSetting)
        Me.Frame4_測定モード.Controls.Add(Me.Label3_点線)
        Me.Frame4_測定モード.Controls.Add(Me.Label2_平均処理)
        Me.Frame4_測定モード.Controls.Add(Me.cmbHeikin)
        Me.Frame4_測定モード.Controls.Add(Me.optSmode_2)
        Me.Frame4_測定モード.Controls.Add(Me.optSmode_1)
        Me.Frame4_測定モード.Controls.Add(Me.txtTubuCount)
        Me.Frame4_測定モード.Controls.Add(Me.txtSokuteiTime)
        Me.Frame4_測定モード.Controls.Add(Me.optSmode_0)
        Me.Frame4_測定モード.Controls.Add(Me.Picture11_0_測定モード)
        resources.ApplyResources(Me.Frame4_測定モード, "Frame4_測定モード")
        Me.Frame4_測定モード.Name = "Frame4_測定モード"
        Me.Frame4_測定モード.TabStop = False
        'Panel_Komekantei_MeasSetting
        Me.Panel_Komekantei_MeasSetting.Controls.Add(Me.Panel2)
        Me.Panel_Komekantei_MeasSetting.Controls.Add(Me.Label2穀粒判別器)
        Me.Panel_Komekantei_MeasSetting.Controls.Add(Me.ComboBox_KomeKanteiMeasMode)
        Me.Panel_Komekantei_MeasSetting.Controls.Add(Me.Label1米鑑定ユニット)
        resources.ApplyResources(Me.Panel_Komekantei_MeasSetting, "Panel_Komekantei_MeasSetting")
        Me.Panel_Komekantei_MeasSetting.Name = "Panel_Komekantei_MeasSetting"
        'Panel2
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.Label3全粒測定)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        'Label3全粒測定
        resources.ApplyResources(Me.Label3全粒測定, "Label3全粒測定")
        Me.Label3全粒測定.Name = "Label3全粒測定"
        'Label2穀粒判別器
        resources.ApplyResources(Me.Label2穀粒判別器, "Label2穀粒判別器")
        Me.Label2穀粒判別器.Name = "Label2穀粒判別器"
        'ComboBox_KomeKanteiMeasMode
        Me.ComboBox_KomeKanteiMeasMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_KomeKanteiMeasMode.FormattingEnabled = True
        Me.ComboBox_KomeKanteiMeasMode.Items.AddRange(New Object() {resources.GetString("ComboBox_KomeKanteiMeasMode.Items"), resources.GetString("ComboBox_KomeKanteiMeasMode.Items1"), resources.GetString("ComboBox_KomeKanteiMeasMode.Items2"), resources.GetString("ComboBox_KomeKanteiMeasMode.Items3"), resources.GetString("ComboBox_KomeKanteiMeasMode.Items4"), resources.GetString("ComboBox_KomeKanteiMeasMode.Items5")})
        resources.ApplyResources(Me.ComboBox_KomeKanteiMeasMode, "ComboBox_KomeKanteiMeasMode")
        Me.ComboBox_KomeKanteiMeasMode.Name = "ComboBox_KomeKanteiMeasMode"
        'Label1米鑑定ユニット
        resources.ApplyResources(Me.Label1米鑑定ユニット, "Label1米鑑定ユニット")
        Me.Label1米鑑定ユニット.Name = "Label1米鑑定ユニット"
        'Label3_点線
        resources.ApplyResources(Me.Label3_点線, "Label3_点線")
        Me.Label3_点線.Name = "Label3_点線"
        'Label2_平均処理
        resources.ApplyResources(Me.Label2_平均処理, "Label2_平均処理")
        Me.Label2_平均処理.Name = "Label2_平均処理"
        'cmbHeikin
        Me.cmbHeikin.DropDown.AllowResize = False
        resources.ApplyResources(Me.cmbHeikin, "cmbHeikin")
        SubItem1.Value = "平均OFF"
        ListItem1.SubItems.AddRange(New GrapeCity.Win.Editors.SubItem() {SubItem1})
        SubItem2.Value = "平均２回"
        ListItem2.SubItems.AddRange(New GrapeCity.Win.Editors.SubItem() {SubItem2})
        SubItem3.Value = "平均３回"
        ListItem3.SubItems.AddRange(New GrapeCity.Win.Editors.SubItem() {SubItem3})
        Me.cmbHeikin.Items.AddRange(New GrapeCity.Win.Editors.ListItem() {ListItem1, ListItem2, ListItem3})
        Me.cmbHeikin.ListHeaderPane.Visible = False
        Me.cmbHeikin.Name = "cmbHeikin"
        Me.GcShortcut1.SetShortcuts(CType(Me.cmbHeikin, System.Windows.Forms.Control), New GrapeCity.Win.Editors.ShortcutCollection(New System.Windows.Forms.Keys() {System.Windows.Forms.Keys.F2}, New Object() {Me.cmbHeikin}, New String() {"ShortcutClear"}))
        Me.cmbHeikin.SideButtons.AddRange(New GrapeCity.Win.Editors.SideButtonBase() {Me.DropDownButton1})
        'DropDownButton1
        Me.DropDownButton1.Name = "DropDownButton1"
        'optSmode_2
        resources.ApplyResources(Me.optSmode_2, "optSmode_2")
        Me.optSmode_2.Name = "optSmode_2"
        Me.optSmode_2.TabStop = True
        Me.optSmode_2.UseVisualStyleBackColor = True
        'optSmode_1
        resources.ApplyResources(Me.optSmode_1, "optSmode_1")
        Me.optSmode_1.Name = "optSmode_1"
        Me.optSmode_1.TabStop = True
        Me.optSmode_1.UseVisualStyleBackColor = True
        'txtTubuCount
        resources.ApplyResources(Me.txtTubuCount, "txtTubuCount")
        Me.txtTubuCount.Maximum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.txtTubuCount.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtTubuCount.Name = "txtTubuCount"
        Me.txtTubuCount.Value = New Decimal(New Integer() {1, 0, 0, 0})
        'txtSokuteiTime
        resources.ApplyResources(Me.txtSokuteiTime, "txtSokuteiTime")
        Me.txtSokuteiTime.Maximum = New Decimal(New Integer() {120, 0, 0, 0})
        Me.txtSokuteiTime.Minimum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.txtSokuteiTime.Name = "txtSokuteiTime"
        Me.txtSokuteiTime.Value = New Decimal(New Integer() {30, 0, 0, 0})
        'optSmode_0
        resources.ApplyResources(Me.optSmode_0, "optSmode_0")
        Me.optSmode_0.Name = "optSmode_0"
        Me.optSmode_0.TabStop = True
        Me.optSmode_0.UseVisualStyleBackColor = True
        'Picture11_0_測定モード
        resources.ApplyResources(Me.Picture11_0_測定モード, "Picture11_0_測定モード")
        Me.Picture11_0_測定モード.Name = "Picture11_0_測定モード"
        Me.Picture11_0_測定モード.TabStop = False
        'Frame5_受信項目
        Me.Frame5_受信項目.Controls.Add(Me.chkCompress)
        Me.Frame5_受信項目.Controls.Add(Me.chkUra)
        Me.Frame5_受信項目.Controls.Add(Me.chkAtumi)
        Me.Frame5_受信項目.Controls.Add(Me.chkDoukatu)
        Me.Frame5_受信項目.Controls.Add(Me.chkOmote2)
        Me.Frame5_受信項目.Controls.Add(Me.chkOmote)
        Me.Frame5_受信項目.Controls.Add(Me.Picture12_0_受信項目)
        resources.ApplyResources(Me.Frame5_受信項目, "Frame5_受信項目")
        Me.Frame5_受信項目.Name = "Frame5_受信項目"
        Me.Frame5_受信項目.TabStop = False
        'chkCompress
        resources.ApplyResources(Me.chkCompress, "chkCompress")
        Me.chkCompress.Name = "chkCompress"
        Me.chkCompress.UseVisualStyleBackColor = True
        'chkUra
        resources.ApplyResources(Me.chkUra, "chkUra")
        Me.chkUra.Name = "chkUra"
        Me.chkUra.UseVisualStyleBackColor = True
        'chkAtumi
        resources.ApplyResources(Me.chkAtumi, "chkAtumi")
        Me.chkAtumi.Name = "chkAtumi"
        Me.chkAtumi.UseVisualStyleBackColor = True
        'chkDoukatu
        resources.ApplyResources(Me.chkDoukatu, "chkDoukatu")
        Me.chkDoukatu.Name = "chkDoukatu"
        Me.chkDoukatu.UseVisualStyleBackColor = True
        'chkOmote2
        resources.ApplyResources(Me.chkOmote2, "chkOmote2")
        Me.chkOmote2.Name = "chkOmote2"
        Me.chkOmote2.UseVisualStyleBackColor = True
        'chkOmote
        resources.ApplyResources(Me.chkOmote, "chkOmote")
        Me.chkOmote.Name = "chkOmote"
        Me.chkOmote.UseVisualStyleBackColor = True
        'Picture12_0_受信項目
        resources.ApplyResources(Me.Picture12_0_受信項目, "Picture12_0_受信項目")
        Me.Picture12_0_受信項目.Name = "Picture12_0_受信項目"
        Me.Picture12_0_受信項目.TabStop = False
        'GroupBox1_通信設定
        Me.GroupBox1_通信設定.Controls.Add(Me.chkCode)
        Me.GroupBox1_通信設定.Controls.Add(Me.PictureBox1_通信設定)
        resources.ApplyResources(Me.GroupBox1_通信設定, "GroupBox1_通信設定")
        Me.GroupBox1_通信設定.Name = "GroupBox1_通信設定"
        Me.GroupBox1_通信設定.TabStop = False
        'chkCode
        resources.ApplyResources(Me.chkCode, "chkCode")
        Me.chkCode.Name = "chkCode"
        Me.chkCode.UseVisualStyleBackColor = True
        'PictureBox1_通信設定
        resources.ApplyResources(Me.PictureBox1_通信設定, "PictureBox1_通信設定")
        Me.PictureBox1_通信設定.Name = "PictureBox1_通信設定"
        Me.PictureBox1_通信設定.TabStop = False
        'Frame2_受信設定
        Me.Frame2_受信設定.Controls.Add(Me.optSokutei2)
        Me.Frame2_受信設定.Controls.Add(Me.optSokutei1)
        Me.Frame2_受信設定.Controls.Add(Me.Picture12_2_受信設定)
        resources.ApplyResources(Me.Frame2_受信設定, "Frame2_受信設定")
        Me.Frame2_受信設定.Name = "Frame2_受信設定"
        Me.Frame2_受信設定.TabStop = False
        'optSokutei2
        resources.ApplyResources(Me.optSokutei2, "optSokutei2")
        Me.optSokutei2.Name = "optSokutei2"
        Me.optSokutei2.TabStop = True
        Me.optSokutei2.UseVisualStyleBackColor = True
        'optSokutei1
        Me.optSokutei1.Checked = True
        resources.ApplyResources(Me.optSokutei1, "optSokutei1")
        Me.optSokutei1.Name = "optSokutei1"
        Me.optSokutei1.TabStop = True
        Me.optSokutei1.UseVisualStyleBackColor = True
        'Picture12_2_受信設定
        resources.ApplyResources(Me.Picture12_2_受信設定, "Picture12_2_受信設定")
        Me.Picture12_2_受信設定.Name = "Picture12_2_受信設定"
        Me.Picture12_2_受信設定.TabStop = False
        'picGenmai
        resources.ApplyResources(Me.picGenmai, "picGenmai")
        Me.picGenmai.Name = "picGenmai"
        Me.picGenmai.TabStop = False
        'picSeimai
        resources.ApplyResources(Me.picSeimai, "picSeimai")
        Me.picSeimai.Name = "picSeimai"
        Me.picSeimai.TabStop = False
        'GcTabPage1
        resources.ApplyResources(Me.GcTabPage1, "GcTabPage1")
        Me.GcTabPage1.Name = "GcTabPage1"
        Me.GcTabPage1.UseVisualStyleBackColor = True
        'GcTabPage2
        resources.ApplyResources(Me.GcTabPage2, "GcTabPage2")
        Me.GcTabPage2.Name = "GcTabPage2"
        Me.GcTabPage2.UseVisualStyleBackColor = True
        'GcTabPage3
        resources.ApplyResources(Me.GcTabPage3, "GcTabPage3")
        Me.GcTabPage3.Name = "GcTabPage3"
        Me.GcTabPage3.UseVisualStyleBackColor = True
        'SSActiveTabs2_Seimai
        resources.ApplyResources(Me.SSActiveTabs2_Seimai, "SSActiveTabs2_Seimai")
        Me.SSActiveTabs2_Seimai.BackColor = System.Drawing.Color.White
        Me.SSActiveTabs2_Seimai.Cursor = System.Windows.Forms.Cursors.Default
        Me.SSActiveTabs2_Seimai.Flat = True
        Me.SSActiveTabs2_Seimai.Name = "SSActiveTabs2_Seimai"
        Me.SSActiveTabs2_Seimai.TabPages.AddRange(New GrapeCity.Win.Containers.GcTabPage() {Me.SSActiveTabPanel_SeimaiKomeKantei, Me.SSActiveTabPanel_SeimaiChu, Me.SSActiveTabPanel_SeimaiShou})
        Me.SSActiveTabs2_Seimai.TransparentBackground = True
        'SSActiveTabPanel_SeimaiKomeKantei
        Me.SSActiveTabPanel_SeimaiKomeKantei.Controls.Add(Me.lb精米鑑定精米JAS_1)
        Me.SSActiveTabPanel_SeimaiKomeKantei.Controls.Add(Me.btn精米米鑑定3回目)
        Me.SSActiveTabPanel_SeimaiKomeKantei.Controls.Add(Me.btn精米米鑑定2回目)
        Me.SSActiveTabPanel_SeimaiKomeKantei.Controls.Add(Me.btn精米米鑑定1回目)
        Me.SSActiveTabPanel_SeimaiKomeKantei.Controls.Add(Me.btn精米米鑑定平均)
        Me.SSActiveTabPanel_SeimaiKomeKantei.Controls.Add(Me.Label43_米鑑定ユニット)
        Me.SSActiveTabPanel_SeimaiKomeKantei.Controls.Add(Me.Label44_食味計)
        Me.SSActiveTabPanel_SeimaiKomeKantei.Controls.Add(Me.Label47_黒縦線)
        Me.SSActiveTabPanel_SeimaiKomeKantei.Controls.Add(Me.Frame_精米米鑑定)
        resources.ApplyResources(Me.SSActiveTabPanel_SeimaiKomeKantei, "SSActiveTabPanel_SeimaiKomeKantei")
        Me.SSActiveTabPanel_SeimaiKomeKantei.Name = "SSActiveTabPanel_SeimaiKomeKantei"
        Me.SSActiveTabPanel_SeimaiKomeKantei.UseVisualStyleBackColor = True
        'lb精米鑑定精米JAS_1
        Me.lb精米鑑定精米JAS_1.BackColor = System.Drawing.Color.RoyalBlue
        resources.ApplyResources(Me.lb精米鑑定精米JAS_1, "lb精米鑑定精米JAS_1")
        Me.lb精米鑑定精米JAS_1.ForeColor = System.Drawing.Color.White
        Me.lb精米鑑定精米JAS_1.Name = "lb精米鑑定精米JAS_1"
        'btn精米米鑑定3回目
        resources.ApplyResources(Me.btn精米米鑑定3回目, "btn精米米鑑定3回目")
        Me.btn精米米鑑定3回目.Name = "btn精米米鑑定3回目"
        Me.btn精米米鑑定3回目.TabStop = True
        Me.btn精米米鑑定3回目.UseVisualStyleBackColor = True
        'btn精米米鑑定2回目
        resources.ApplyResources(Me.btn精米米鑑定2回目, "btn精米米鑑定2回目")
        Me.btn精米米鑑定2回目.Name = "btn精米米鑑定2回目"
        Me.btn精米米鑑定2回目.TabStop = True
        Me.btn精米米鑑定2回目.UseVisualStyleBackColor = True
        'btn精米米鑑定1回目
        resources.ApplyResources(Me.btn精米米鑑定1回目, "btn精米米鑑定1回目")
        Me.btn精米米鑑定1回目.Name = "btn精米米鑑定1回目"
        Me.btn精米米鑑定1回目.TabStop = True
        Me.btn精米米鑑定1回目.UseVisualStyleBackColor = True
        'btn精米米鑑定平均
        resources.ApplyResources(Me.btn精米米鑑定平均, "btn精米米鑑定平均")
        Me.btn精米米鑑定平均.Checked = True
        Me.btn精米米鑑定平均.Name = "btn精米米鑑定平均"
        Me.btn精米米鑑定平均.TabStop = True
        Me.btn精米米鑑定平均.UseVisualStyleBackColor = True
        'Label43_米鑑定ユニット
        Me.Label43_米鑑定ユニット.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label43_米鑑定ユニット.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label43_米鑑定ユニット, "Label43_米鑑定ユニット")
        Me.Label43_米鑑定ユニット.Name = "Label43_米鑑定ユニット"
        'Label44_食味計
        Me.Label44_食味計.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label44_食味計.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label44_食味計, "Label44_食味計")
        Me.Label44_食味計.Name = "Label44_食味計"
        'Label47_黒縦線
        Me.Label47_黒縦線.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.Label47_黒縦線, "Label47_黒縦線")
        Me.Label47_黒縦線.Name = "Label47_黒縦線"
        'Frame_精米米鑑定
        resources.ApplyResources(Me.Frame_精米米鑑定, "Frame_精米米鑑定")
        Me.Frame_精米米鑑定.Name = "Frame_精米米鑑定"
        Me.Frame_精米米鑑定.TabStop = False
        'SSActiveTabPanel_SeimaiChu
        Me.SSActiveTabPanel_SeimaiChu.Controls.Add(Me.lb精米鑑定精米JAS_2)
        Me.SSActiveTabPanel_SeimaiChu.Controls.Add(Me.btn精米3回目)
        Me.SSActiveTabPanel_SeimaiChu.Controls.Add(Me.btn精米2回目)
        Me.SSActiveTabPanel_SeimaiChu.Controls.Add(Me.btn精米1回目)
        Me.SSActiveTabPanel_SeimaiChu.Controls.Add(Me.btn精米平均)
        Me.SSActiveTabPanel_SeimaiChu.Controls.Add(Me.Label11_穀粒判別器)
        Me.SSActiveTabPanel_SeimaiChu.Controls.Add(Me.Label18_食味計)
        Me.SSActiveTabPanel_SeimaiChu.Controls.Add(Me.Label9_黒縦線)
        Me.SSActiveTabPanel_SeimaiChu.Controls.Add(Me.Frame_精米中分類)
        resources.ApplyResources(Me.SSActiveTabPanel_SeimaiChu, "SSActiveTabPanel_SeimaiChu")
        Me.SSActiveTabPanel_SeimaiChu.Name = "SSActiveTabPanel_SeimaiChu"
        Me.SSActiveTabPanel_SeimaiChu.UseVisualStyleBackColor = True
        'lb精米鑑定精米JAS_2
        Me.lb精米鑑定精米JAS_2.BackColor = System.Drawing.Color.RoyalBlue
        resources.ApplyResources(Me.lb精米鑑定精米JAS_2, "lb精米鑑定精米JAS_2")
        Me.lb精米鑑定精米JAS_2.ForeColor = System.Drawing.Color.White
        Me.lb精米鑑定精米JAS_2.Name = "lb精米鑑定精米JAS_2"
        'btn精米3回目
        resources.ApplyResources(Me.btn精米3回目, "btn精米3回目")
        Me.btn精米3回目.Name = "btn精米3回目"
        Me.btn精米3回目.TabStop = True
        Me.btn精米3回目.UseVisualStyleBackColor = True
        'btn精米2回目
        resources.ApplyResources(Me.btn精米2回目, "btn精米2回目")
        Me.btn精米2回目.Name = "btn精米2回目"
        Me.btn精米2回目.TabStop = True
        Me.btn精米2回目.UseVisualStyleBackColor = True
        'btn精米1回目
        resources.ApplyResources(Me.btn精米1回目, "btn精米1回目")
        Me.btn精米1回目.Name = "btn精米1回目"
        Me.btn精米1回目.TabStop = True
        Me.btn精米1回目.UseVisualStyleBackColor = True
        'btn精米平均
        resources.ApplyResources(Me.btn精米平均, "btn精米平均")
        Me.btn精米平均.Checked = True
        Me.btn精米平均.Name = "btn精米平均"
        Me.btn精米平均.TabStop = True
        Me.btn精米平均.UseVisualStyleBackColor = True
        'Label11_穀粒判別器
        Me.Label11_穀粒判別器.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label11_穀粒判別器.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label11_穀粒判別器, "Label11_穀粒判別器")
        Me.Label11_穀粒判別器.Name = "Label11_穀粒判別器"
        'Label18_食味計
        Me.Label18_食味計.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label18_食味計.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label18_食味計, "Label18_食味計")
        Me.Label18_食味計.Name = "Label18_食味計"
        'Label9_黒縦線
        Me.Label9_黒縦線.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.Label9_黒縦線, "Label9_黒縦線")
        Me.Label9_黒縦線.Name = "Label9_黒縦線"
        'Frame_精米中分類
        resources.ApplyResources(Me.Frame_精米中分類, "Frame_精米中分類")
        Me.Frame_精米中分類.Name = "Frame_精米中分類"
        Me.Frame_精米中分類.TabStop = False
        'SSActiveTabPanel_SeimaiShou
        Me.SSActiveTabPanel_SeimaiShou.Controls.Add(Me.Label19_穀粒判別器)
        Me.SSActiveTabPanel_SeimaiShou.Controls.Add(Me.Label20_食味計)
        Me.SSActiveTabPanel_SeimaiShou.Controls.Add(Me.Label7_粒数)
        Me.SSActiveTabPanel_SeimaiShou.Controls.Add(Me.Label13_黒縦線)
        Me.SSActiveTabPanel_SeimaiShou.Controls.Add(Me.Label10_粒数比)
        Me.SSActiveTabPanel_SeimaiShou.Controls.Add(Me.Label12_重量比)
        Me.SSActiveTabPanel_SeimaiShou.Controls.Add(Me.Panel_精米小分類)
        Me.SSActiveTabPanel_SeimaiShou.Controls.Add(Me.Frame_精米小分類)
        resources.ApplyResources(Me.SSActiveTabPanel_SeimaiShou, "SSActiveTabPanel_SeimaiShou")
        Me.SSActiveTabPanel_SeimaiShou.Name = "SSActiveTabPanel_SeimaiShou"
        Me.SSActiveTabPanel_SeimaiShou.UseVisualStyleBackColor = True
        'Label19_穀粒判別器
        Me.Label19_穀粒判別器.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label19_穀粒判別器.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label19_穀粒判別器, "Label19_穀粒判別器")
        Me.Label19_穀粒判別器.Name = "Label19_穀粒判別器"
        'Label20_食味計
        Me.Label20_食味計.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label20_食味計.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label20_食味計, "Label20_食味計")
        Me.Label20_食味計.Name = "Label20_食味計"
        'Label7_粒数
        resources.ApplyResources(Me.Label7_粒数, "Label7_粒数")
        Me.Label7_粒数.Name = "Label7_粒数"
        'Label13_黒縦線
        Me.Label13_黒縦線.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.Label13_黒縦線, "Label13_黒縦線")
        Me.Label13_黒縦線.Name = "Label13_黒縦線"
        'Label10_粒数比
        resources.ApplyResources(Me.Label10_粒数比, "Label10_粒数比")
        Me.Label10_粒数比.Name = "Label10_粒数比"
        'Label12_重量比
        resources.ApplyResources(Me.Label12_重量比, "Label12_重量比")
        Me.Label12_重量比.Name = "Label12_重量比"
        'Panel_精米小分類
        resources.ApplyResources(Me.Panel_精米小分類, "Panel_精米小分類")
        Me.Panel_精米小分類.Name = "Panel_精米小分類"
        'Frame_精米小分類
        resources.ApplyResources(Me.Frame_精米小分類, "Frame_精米小分類")
        Me.Frame_精米小分類.Name = "Frame_精米小分類"
        Me.Frame_精米小分類.TabStop = False
        'picMode_0
        Me.picMode_0.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.picMode_0, "picMode_0")
        Me.picMode_0.Name = "picMode_0"
        'picMode_1
        Me.picMode_1.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.picMode_1, "picMode_1")
        Me.picMode_1.Name = "picMode_1"
        'picMode_2
        Me.picMode_2.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.picMode_2, "picMode_2")
        Me.picMode_2.Name = "picMode_2"
        'picMode_3
        Me.picMode_3.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.picMode_3, "picMode_3")
        Me.picMode_3.Name = "picMode_3"
        'SSActiveTabs2_Genmai
        resources.ApplyResources(Me.SSActiveTabs2_Genmai, "SSActiveTabs2_Genmai")
        Me.SSActiveTabs2_Genmai.BackColor = System.Drawing.Color.WhiteSmoke
        Me.SSActiveTabs2_Genmai.Cursor = System.Windows.Forms.Cursors.Default
        Me.SSActiveTabs2_Genmai.Flat = True
        Me.SSActiveTabs2_Genmai.Name = "SSActiveTabs2_Genmai"
        Me.SSActiveTabs2_Genmai.TabPages.AddRange(New GrapeCity.Win.Containers.GcTabPage() {Me.SSActiveTabPanel_GenmaiKanteiUnit, Me.SSActiveTabPanel_GenmaiShuyou, Me.SSActiveTabPanel_GenmaiChu, Me.SSActiveTabPanel_GenmaiShou})
        Me.SSActiveTabs2_Genmai.TransparentBackground = True
        'SSActiveTabPanel_GenmaiKanteiUnit
        Me.SSActiveTabPanel_GenmaiKanteiUnit.Controls.Add(Me.gccbKanteiUnitIbutsu)
        Me.SSActiveTabPanel_GenmaiKanteiUnit.Controls.Add(Me.gccbKanteiUnitIshuKokuryu)
        Me.SSActiveTabPanel_GenmaiKanteiUnit.Controls.Add(Me.lb米鑑定玄米農検モード)
        Me.SSActiveTabPanel_GenmaiKanteiUnit.Controls.Add(Me.btn玄米米鑑定3回目)
        Me.SSActiveTabPanel_GenmaiKanteiUnit.Controls.Add(Me.btn玄米米鑑定2回目)
        Me.SSActiveTabPanel_GenmaiKanteiUnit.Controls.Add(Me.btn玄米米鑑定1回目)
        Me.SSActiveTabPanel_GenmaiKanteiUnit.Controls.Add(Me.btn玄米米鑑定平均)
        Me.SSActiveTabPanel_GenmaiKanteiUnit.Controls.Add(Me.Label34_米鑑定ユニット)
        Me.SSActiveTabPanel_GenmaiKanteiUnit.Controls.Add(Me.Label35_食味計)
        Me.SSActiveTabPanel_GenmaiKanteiUnit.Controls.Add(Me.Label42_黒縦線)
        Me.SSActiveTabPanel_GenmaiKanteiUnit.Controls.Add(Me.Frame_玄米米鑑定)
        resources.ApplyResources(Me.SSActiveTabPanel_GenmaiKanteiUnit, "SSActiveTabPanel_GenmaiKanteiUnit")
        Me.SSActiveTabPanel_GenmaiKanteiUnit.Name = "SSActiveTabPanel_GenmaiKanteiUnit"
        Me.SSActiveTabPanel_GenmaiKanteiUnit.UseVisualStyleBackColor = True
        'gccbKanteiUnitIbutsu
        Me.gccbKanteiUnitIbutsu.ContentAlignment = System.Drawing.ContentAlignment.MiddleCenter
        Me.gccbKanteiUnitIbutsu.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        ListItem4.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        ListItem5.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        SubItem4.Value = "基準値以下"
        ListItem5.SubItems.AddRange(New GrapeCity.Win.Editors.SubItem() {SubItem4})
        ListItem6.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        SubItem5.Value = "基準値超過"
        ListItem6.SubItems.AddRange(New GrapeCity.Win.Editors.SubItem() {SubItem5})
        Me.gccbKanteiUnitIbutsu.Items.AddRange(New GrapeCity.Win.Editors.ListItem() {ListItem4, ListItem5, ListItem6})
        Me.gccbKanteiUnitIbutsu.ListHeaderPane.Height = 19
        Me.gccbKanteiUnitIbutsu.ListHeaderPane.Visible = False
        resources.ApplyResources(Me.gccbKanteiUnitIbutsu, "gccbKanteiUnitIbutsu")
        Me.gccbKanteiUnitIbutsu.Name = "gccbKanteiUnitIbutsu"
        Me.GcShortcut1.SetShortcuts(CType(Me.gccbKanteiUnitIbutsu, System.Windows.Forms.Control), New GrapeCity.Win.Editors.ShortcutCollection(New System.Windows.Forms.Keys() {System.Windows.Forms.Keys.F2, CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Return), System.Windows.Forms.Keys)}, New Object() {Me.gccbKanteiUnitIbutsu, Me.gccbKanteiUnitIbutsu}, New String() {"ShortcutClear", "ApplyRecommendedValue"}))
        Me.gccbKanteiUnitIbutsu.SideButtons.AddRange(New GrapeCity.Win.Editors.SideButtonBase() {Me.DropDownButton5})
        'DropDownButton5
        Me.DropDownButton5.Name = "DropDownButton5"
        'gccbKanteiUnitIshuKokuryu
        Me.gccbKanteiUnitIshuKokuryu.ContentAlignment = System.Drawing.ContentAlignment.MiddleCenter
        Me.gccbKanteiUnitIshuKokuryu.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        ListItem7.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        ListItem8.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        SubItem6.Value = "基準値以下"
        ListItem8.SubItems.AddRange(New GrapeCity.Win.Editors.SubItem() {SubItem6})
        ListItem9.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        SubItem7.Value = "基準値超過"
        ListItem9.SubItems.AddRange(New GrapeCity.Win.Editors.SubItem() {SubItem7})
        Me.gccbKanteiUnitIshuKokuryu.Items.AddRange(New GrapeCity.Win.Editors.ListItem() {ListItem7, ListItem8, ListItem9})
        Me.gccbKanteiUnitIshuKokuryu.ListHeaderPane.Height = 19
        Me.gccbKanteiUnitIshuKokuryu.ListHeaderPane.Visible = False
        resources.ApplyResources(Me.gccbKanteiUnitIshuKokuryu, "gccbKanteiUnitIshuKokuryu")
        Me.gccbKanteiUnitIshuKokuryu.Name = "gccbKanteiUnitIshuKokuryu"
        Me.GcShortcut1.SetShortcuts(CType(Me.gccbKanteiUnitIshuKokuryu, System.Windows.Forms.Control), New GrapeCity.Win.Editors.ShortcutCollection(New System.Windows.Forms.Keys() {System.Windows.Forms.Keys.F2, CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Return), System.Windows.Forms.Keys)}, New Object() {Me.gccbKanteiUnitIshuKokuryu, Me.gccbKanteiUnitIshuKokuryu}, New String() {"ShortcutClear", "ApplyRecommendedValue"}))
        Me.gccbKanteiUnitIshuKokuryu.SideButtons.AddRange(New GrapeCity.Win.Editors.SideButtonBase() {Me.DropDownButton4})
        'DropDownButton4
        Me.DropDownButton4.Name = "DropDownButton4"
        'lb米鑑定玄米農検モード
        Me.lb米鑑定玄米農検モード.BackColor = System.Drawing.Color.RoyalBlue
        resources.ApplyResources(Me.lb米鑑定玄米農検モード, "lb米鑑定玄米農検モード")
        Me.lb米鑑定玄米農検モード.ForeColor = System.Drawing.Color.White
        Me.lb米鑑定玄米農検モード.Name = "lb米鑑定玄米農検モード"
        'btn玄米米鑑定3回目
        resources.ApplyResources(Me.btn玄米米鑑定3回目, "btn玄米米鑑定3回目")
        Me.btn玄米米鑑定3回目.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btn玄米米鑑定3回目.Name = "btn玄米米鑑定3回目"
        Me.btn玄米米鑑定3回目.TabStop = True
        Me.btn玄米米鑑定3回目.UseVisualStyleBackColor = False
        'btn玄米米鑑定2回目
        resources.ApplyResources(Me.btn玄米米鑑定2回目, "btn玄米米鑑定2回目")
        Me.btn玄米米鑑定2回目.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btn玄米米鑑定2回目.Name = "btn玄米米鑑定2回目"
        Me.btn玄米米鑑定2回目.TabStop = True
        Me.btn玄米米鑑定2回目.UseVisualStyleBackColor = False
        'btn玄米米鑑定1回目
        resources.ApplyResources(Me.btn玄米米鑑定1回目, "btn玄米米鑑定1回目")
        Me.btn玄米米鑑定1回目.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btn玄米米鑑定1回目.Name = "btn玄米米鑑定1回目"
        Me.btn玄米米鑑定1回目.TabStop = True
        Me.btn玄米米鑑定1回目.UseVisualStyleBackColor = False
        'btn玄米米鑑定平均
        resources.ApplyResources(Me.btn玄米米鑑定平均, "btn玄米米鑑定平均")
        Me.btn玄米米鑑定平均.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btn玄米米鑑定平均.Checked = True
        Me.btn玄米米鑑定平均.Name = "btn玄米米鑑定平均"
        Me.btn玄米米鑑定平均.TabStop = True
        Me.btn玄米米鑑定平均.UseVisualStyleBackColor = False
        'Label34_米鑑定ユニット
        Me.Label34_米鑑定ユニット.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label34_米鑑定ユニット.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label34_米鑑定ユニット, "Label34_米鑑定ユニット")
        Me.Label34_米鑑定ユニット.Name = "Label34_米鑑定ユニット"
        'Label35_食味計
        Me.Label35_食味計.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label35_食味計.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label35_食味計, "Label35_食味計")
        Me.Label35_食味計.Name = "Label35_食味計"
        'Label42_黒縦線
        Me.Label42_黒縦線.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.Label42_黒縦線, "Label42_黒縦線")
        Me.Label42_黒縦線.Name = "Label42_黒縦線"
        'Frame_玄米米鑑定
        resources.ApplyResources(Me.Frame_玄米米鑑定, "Frame_玄米米鑑定")
        Me.Frame_玄米米鑑定.Name = "Frame_玄米米鑑定"
        Me.Frame_玄米米鑑定.TabStop = False
        'SSActiveTabPanel_GenmaiShuyou
        Me.SSActiveTabPanel_GenmaiShuyou.Controls.Add(Me.lb玄米農検)
        Me.SSActiveTabPanel_GenmaiShuyou.Controls.Add(Me.btn玄米3回目)
        Me.SSActiveTabPanel_GenmaiShuyou.Controls.Add(Me.btn玄米2回目)
        Me.SSActiveTabPanel_GenmaiShuyou.Controls.Add(Me.btn玄米1回目)
        Me.SSActiveTabPanel_GenmaiShuyou.Controls.Add(Me.btn玄米平均)
        Me.SSActiveTabPanel_GenmaiShuyou.Controls.Add(Me.Label21_穀粒判別器)
        Me.SSActiveTabPanel_GenmaiShuyou.Controls.Add(Me.Label22_食味計)
        Me.SSActiveTabPanel_GenmaiShuyou.Controls.Add(Me.Label_黒縦線_中分類)
        Me.SSActiveTabPanel_GenmaiShuyou.Controls.Add(Me.Frame_玄米主要項目)
        resources.ApplyResources(Me.SSActiveTabPanel_GenmaiShuyou, "SSActiveTabPanel_GenmaiShuyou")
        Me.SSActiveTabPanel_GenmaiShuyou.Name = "SSActiveTabPanel_GenmaiShuyou"
        Me.SSActiveTabPanel_GenmaiShuyou.UseVisualStyleBackColor = True
        'lb玄米農検
        Me.lb玄米農検.BackColor = System.Drawing.Color.RoyalBlue
        resources.ApplyResources(Me.lb玄米農検, "lb玄米農検")
        Me.lb玄米農検.ForeColor = System.Drawing.Color.White
        Me.lb玄米農検.Name = "lb玄米農検"
        'btn玄米3回目
        resources.ApplyResources(Me.btn玄米3回目, "btn玄米3回目")
        Me.btn玄米3回目.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btn玄米3回目.CausesValidation = False
        Me.btn玄米3回目.Name = "btn玄米3回目"
        Me.btn玄米3回目.TabStop = True
        Me.btn玄米3回目.UseVisualStyleBackColor = False
        'btn玄米2回目
        resources.ApplyResources(Me.btn玄米2回目, "btn玄米2回目")
        Me.btn玄米2回目.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btn玄米2回目.CausesValidation = False
        Me.btn玄米2回目.Name = "btn玄米2回目"
        Me.btn玄米2回目.TabStop = True
        Me.btn玄米2回目.UseVisualStyleBackColor = False
        'btn玄米1回目
        resources.ApplyResources(Me.btn玄米1回目, "btn玄米1回目")
        Me.btn玄米1回目.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btn玄米1回目.CausesValidation = False
        Me.btn玄米1回目.Name = "btn玄米1回目"
        Me.btn玄米1回目.TabStop = True
        Me.btn玄米1回目.UseVisualStyleBackColor = False
        'btn玄米平均
        resources.ApplyResources(Me.btn玄米平均, "btn玄米平均")
        Me.btn玄米平均.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btn玄米平均.CausesValidation = False
        Me.btn玄米平均.Checked = True
        Me.btn玄米平均.Name = "btn玄米平均"
        Me.btn玄米平均.TabStop = True
        Me.btn玄米平均.UseVisualStyleBackColor = False
        'Label21_穀粒判別器
        Me.Label21_穀粒判別器.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label21_穀粒判別器.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label21_穀粒判別器, "Label21_穀粒判別器")
        Me.Label21_穀粒判別器.Name = "Label21_穀粒判別器"
        'Label22_食味計
        Me.Label22_食味計.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label22_食味計.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label22_食味計, "Label22_食味計")
        Me.Label22_食味計.Name = "Label22_食味計"
        'Label_黒縦線_中分類
        Me.Label_黒縦線_中分類.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.Label_黒縦線_中分類, "Label_黒縦線_中分類")
        Me.Label_黒縦線_中分類.Name = "Label_黒縦線_中分類"
        'Frame_玄米主要項目
        resources.ApplyResources(Me.Frame_玄米主要項目, "Frame_玄米主要項目")
        Me.Frame_玄米主要項目.Name = "Frame_玄米主要項目"
        Me.Frame_玄米主要項目.TabStop = False
        'SSActiveTabPanel_GenmaiChu
        Me.SSActiveTabPanel_GenmaiChu.Controls.Add(Me.Label24_穀粒判別器)
        Me.SSActiveTabPanel_GenmaiChu.Controls.Add(Me.Label25_食味計)
        Me.SSActiveTabPanel_GenmaiChu.Controls.Add(Me.Label8_黒縦線)
        Me.SSActiveTabPanel_GenmaiChu.Controls.Add(Me.Frame_玄米中分類)
        resources.ApplyResources(Me.SSActiveTabPanel_GenmaiChu, "SSActiveTabPanel_GenmaiChu")
        Me.SSActiveTabPanel_GenmaiChu.Name = "SSActiveTabPanel_GenmaiChu"
        Me.SSActiveTabPanel_GenmaiChu.UseVisualStyleBackColor = True
        'Label24_穀粒判別器
        Me.Label24_穀粒判別器.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label24_穀粒判別器.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label24_穀粒判別器, "Label24_穀粒判別器")
        Me.Label24_穀粒判別器.Name = "Label24_穀粒判別器"
        'Label25_食味計
        Me.Label25_食味計.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label25_食味計.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label25_食味計, "Label25_食味計")
        Me.Label25_食味計.Name = "Label25_食味計"
        'Label8_黒縦線
        Me.Label8_黒縦線.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.Label8_黒縦線, "Label8_黒縦線")
        Me.Label8_黒縦線.Name = "Label8_黒縦線"
        'Frame_玄米中分類
        resources.ApplyResources(Me.Frame_玄米中分類, "Frame_玄米中分類")
        Me.Frame_玄米中分類.Name = "Frame_玄米中分類"
        Me.Frame_玄米中分類.TabStop = False
        'SSActiveTabPanel_GenmaiShou
        Me.SSActiveTabPanel_GenmaiShou.Controls.Add(Me.Label14_穀粒判別器)
        Me.SSActiveTabPanel_GenmaiShou.Controls.Add(Me.Label26_食味計)
        Me.SSActiveTabPanel_GenmaiShou.Controls.Add(Me.Label15_粒数)
        Me.SSActiveTabPanel_GenmaiShou.Controls.Add(Me.Label27_黒縦線)
        Me.SSActiveTabPanel_GenmaiShou.Controls.Add(Me.Label16_粒数比)
        Me.SSActiveTabPanel_GenmaiShou.Controls.Add(Me.Label17_重量比)
        Me.SSActiveTabPanel_GenmaiShou.Controls.Add(Me.Panel_玄米小分類)
        Me.SSActiveTabPanel_GenmaiShou.Controls.Add(Me.Frame_玄米小分類)
        resources.ApplyResources(Me.SSActiveTabPanel_GenmaiShou, "SSActiveTabPanel_GenmaiShou")
        Me.SSActiveTabPanel_GenmaiShou.Name = "SSActiveTabPanel_GenmaiShou"
        Me.SSActiveTabPanel_GenmaiShou.UseVisualStyleBackColor = True
        'Label14_穀粒判別器
        Me.Label14_穀粒判別器.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label14_穀粒判別器.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label14_穀粒判別器, "Label14_穀粒判別器")
        Me.Label14_穀粒判別器.Name = "Label14_穀粒判別器"
        'Label26_食味計
        Me.Label26_食味計.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label26_食味計.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label26_食味計, "Label26_食味計")
        Me.Label26_食味計.Name = "Label26_食味計"
        'Label15_粒数
        Me.Label15_粒数.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.Label15_粒数, "Label15_粒数")
        Me.Label15_粒数.Name = "Label15_粒数"
        'Label27_黒縦線
        Me.Label27_黒縦線.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.Label27_黒縦線, "Label27_黒縦線")
        Me.Label27_黒縦線.Name = "Label27_黒縦線"
        'Label16_粒数比
        Me.Label16_粒数比.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.Label16_粒数比, "Label16_粒数比")
        Me.Label16_粒数比.Name = "Label16_粒数比"
        'Label17_重量比
        Me.Label17_重量比.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.Label17_重量比, "Label17_重量比")
        Me.Label17_重量比.Name = "Label17_重量比"
        'Panel_玄米小分類
        resources.ApplyResources(Me.Panel_玄米小分類, "Panel_玄米小分類")
        Me.Panel_玄米小分類.Name = "Panel_玄米小分類"
        'Frame_玄米小分類
        Me.Frame_玄米小分類.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.Frame_玄米小分類, "Frame_玄米小分類")
        Me.Frame_玄米小分類.Name = "Frame_玄米小分類"
        Me.Frame_玄米小分類.TabStop = False
        'btnKobetsuDataSave
        Me.btnKobetsuDataSave.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.btnKobetsuDataSave, "btnKobetsuDataSave")
        Me.btnKobetsuDataSave.Name = "btnKobetsuDataSave"
        Me.btnKobetsuDataSave.UseVisualStyleBackColor = False
        'btnQRCode
        Me.btnQRCode.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.btnQRCode, "btnQRCode")
        Me.btnQRCode.Name = "btnQRCode"
        Me.btnQRCode.UseVisualStyleBackColor = False
        'optSeiryu
        Me.optSeiryu.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.optSeiryu, "optSeiryu")
        Me.optSeiryu.Name = "optSeiryu"
        Me.optSeiryu.UseVisualStyleBackColor = False
        'optZenryu
        Me.optZenryu.BackColor = System.Drawing.Color.Transparent
        Me.optZenryu.Checked = True
        resources.ApplyResources(Me.optZenryu, "optZenryu")
        Me.optZenryu.Name = "optZenryu"
        Me.optZenryu.TabStop = True
        Me.optZenryu.UseVisualStyleBackColor = False
        'SSActiveTabs3
        resources.ApplyResources(Me.SSActiveTabs3, "SSActiveTabs3")
        Me.SSActiveTabs3.BackColor = System.Drawing.Color.White
        Me.SSActiveTabs3.Cursor = System.Windows.Forms.Cursors.Default
        Me.SSActiveTabs3.Flat = True
        Me.SSActiveTabs3.Name = "SSActiveTabs3"
        Me.SSActiveTabs3.TabPages.AddRange(New GrapeCity.Win.Containers.GcTabPage() {Me.SSActiveTabPanel7, Me.SSActiveTabPanel8, Me.SSActiveTabPanel9, Me.SSActiveTabPanel10, Me.SSActiveTabPanel_BunpuSuibun})
        Me.SSActiveTabs3.TransparentBackground = True
        'SSActiveTabPanel7
        Me.SSActiveTabPanel7.BackColor = System.Drawing.Color.White
        Me.SSActiveTabPanel7.Controls.Add(Me.lblNagasabunpu)
        Me.SSActiveTabPanel7.Controls.Add(Me.txtN1_2)
        Me.SSActiveTabPanel7.Controls.Add(Me.Label34_0標準偏差)
        Me.SSActiveTabPanel7.Controls.Add(Me.txtN1_1)
        Me.SSActiveTabPanel7.Controls.Add(Me.Label33_0平均値)
        Me.SSActiveTabPanel7.Controls.Add(Me.VSDraw1)
        resources.ApplyResources(Me.SSActiveTabPanel7, "SSActiveTabPanel7")
        Me.SSActiveTabPanel7.Name = "SSActiveTabPanel7"
        Me.SSActiveTabPanel7.UseVisualStyleBackColor = True
        'lblNagasabunpu
        resources.ApplyResources(Me.lblNagasabunpu, "lblNagasabunpu")
        Me.lblNagasabunpu.Name = "lblNagasabunpu"
        'txtN1_2
        Me.txtN1_2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtN1_2.ContentAlignment = System.Drawing.ContentAlignment.MiddleRight
        resources.ApplyResources(Me.txtN1_2, "txtN1_2")
        Me.txtN1_2.Name = "txtN1_2"
        Me.txtN1_2.ReadOnly = True
        Me.txtN1_2.TabStop = False
        'Label34_0標準偏差
        resources.ApplyResources(Me.Label34_0標準偏差, "Label34_0標準偏差")
        Me.Label34_0標準偏差.Name = "Label34_0標準偏差"
        'txtN1_1
        Me.txtN1_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtN1_1.ContentAlignment = System.Drawing.ContentAlignment.MiddleRight
        resources.ApplyResources(Me.txtN1_1, "txtN1_1")
        Me.txtN1_1.Name = "txtN1_1"
        Me.txtN1_1.ReadOnly = True
        Me.txtN1_1.TabStop = False
        'Label33_0平均値
        resources.ApplyResources(Me.Label33_0平均値, "Label33_0平均値")
        Me.Label33_0平均値.Name = "Label33_0平均値"
        'VSDraw1
        resources.ApplyResources(Me.VSDraw1, "VSDraw1")
        Me.VSDraw1.Name = "VSDraw1"
        Me.VSDraw1.TabStop = False
        'SSActiveTabPanel8
        Me.SSActiveTabPanel8.BackColor = System.Drawing.Color.White
        Me.SSActiveTabPanel8.Controls.Add(Me.lblHababunpu)
        Me.SSActiveTabPanel8.Controls.Add(Me.txtH1_2)
        Me.SSActiveTabPanel8.Controls.Add(Me.Label11_0_標準偏差)
        Me.SSActiveTabPanel8.Controls.Add(Me.txtH1_1)
        Me.SSActiveTabPanel8.Controls.Add(Me.Label10_0_平均値)
        Me.SSActiveTabPanel8.Controls.Add(Me.VSDraw2)
        resources.ApplyResources(Me.SSActiveTabPanel8, "SSActiveTabPanel8")
        Me.SSActiveTabPanel8.Name = "SSActiveTabPanel8"
        Me.SSActiveTabPanel8.UseVisualStyleBackColor = True
        'lblHababunpu
        resources.ApplyResources(Me.lblHababunpu, "lblHababunpu")
        Me.lblHababunpu.Name = "lblHababunpu"
        'txtH1_2
        Me.txtH1_2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtH1_2.ContentAlignment = System.Drawing.ContentAlignment.MiddleRight
        resources.ApplyResources(Me.txtH1_2, "txtH1_2")
        Me.txtH1_2.Name = "txtH1_2"
        Me.txtH1_2.ReadOnly = True
        Me.txtH1_2.TabStop = False
        'Label11_0_標準偏差
        resources.ApplyResources(Me.Label11_0_標準偏差, "Label11_0_標準偏差")
        Me.Label11_0_標準偏差.Name = "Label11_0_標準偏差"
        'txtH1_1
        Me.txtH1_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtH1_1.ContentAlignment = System.Drawing.ContentAlignment.MiddleRight
        resources.ApplyResources(Me.txtH1_1, "txtH1_1")
        Me.txtH1_1.Name = "txtH1_1"
        Me.txtH1_1.ReadOnly = True
        Me.txtH1_1.TabStop = False
        'Label10_0_平均値
        resources.ApplyResources(Me.Label10_0_平均値, "Label10_0_平均値")
        Me.Label10_0_平均値.Name = "Label10_0_平均値"
        'VSDraw2
        resources.ApplyResources(Me.VSDraw2, "VSDraw2")
        Me.VSDraw2.Name = "VSDraw2"
        Me.VSDraw2.TabStop = False
        'SSActiveTabPanel9
        Me.SSActiveTabPanel9.BackColor = System.Drawing.Color.White
        Me.SSActiveTabPanel9.Controls.Add(Me.lblAtumibunpu)
        Me.SSActiveTabPanel9.Controls.Add(Me.txtA1_2)
        Me.SSActiveTabPanel9.Controls.Add(Me.Label40_0標準偏差)
        Me.SSActiveTabPanel9.Controls.Add(Me.txtA1_1)
        Me.SSActiveTabPanel9.Controls.Add(Me.Label39_0平均値)
        Me.SSActiveTabPanel9.Controls.Add(Me.VSDraw3)
        resources.ApplyResources(Me.SSActiveTabPanel9, "SSActiveTabPanel9")
        Me.SSActiveTabPanel9.Name = "SSActiveTabPanel9"
        Me.SSActiveTabPanel9.UseVisualStyleBackColor = True
        'lblAtumibunpu
        resources.ApplyResources(Me.lblAtumibunpu, "lblAtumibunpu")
        Me.lblAtumibunpu.Name = "lblAtumibunpu"
        'txtA1_2
        Me.txtA1_2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtA1_2.ContentAlignment = System.Drawing.ContentAlignment.MiddleRight
        resources.ApplyResources(Me.txtA1_2, "txtA1_2")
        Me.txtA1_2.Name = "txtA1_2"
        Me.txtA1_2.ReadOnly = True
        Me.txtA1_2.TabStop = False
        'Label40_0標準偏差
        resources.ApplyResources(Me.Label40_0標準偏差, "Label40_0標準偏差")
        Me.Label40_0標準偏差.Name = "Label40_0標準偏差"
        'txtA1_1
        Me.txtA1_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtA1_1.ContentAlignment = System.Drawing.ContentAlignment.MiddleRight
        resources.ApplyResources(Me.txtA1_1, "txtA1_1")
        Me.txtA1_1.Name = "txtA1_1"
        Me.txtA1_1.ReadOnly = True
        Me.txtA1_1.TabStop = False
        'Label39_0平均値
        resources.ApplyResources(Me.Label39_0平均値, "Label39_0平均値")
        Me.Label39_0平均値.Name = "Label39_0平均値"
        'VSDraw3
        resources.ApplyResources(Me.VSDraw3, "VSDraw3")
        Me.VSDraw3.Name = "VSDraw3"
        Me.VSDraw3.TabStop = False
        'SSActiveTabPanel10
        Me.SSActiveTabPanel10.BackColor = System.Drawing.Color.White
        Me.SSActiveTabPanel10.Controls.Add(Me.lblHakudobunpu)
        Me.SSActiveTabPanel10.Controls.Add(Me.txtW1_2)
        Me.SSActiveTabPanel10.Controls.Add(Me.Label42_0標準偏差)
        Me.SSActiveTabPanel10.Controls.Add(Me.txtW1_1)
        Me.SSActiveTabPanel10.Controls.Add(Me.Label41_0平均値)
        Me.SSActiveTabPanel10.Controls.Add(Me.VSDraw4)
        resources.ApplyResources(Me.SSActiveTabPanel10, "SSActiveTabPanel10")
        Me.SSActiveTabPanel10.Name = "SSActiveTabPanel10"
        Me.SSActiveTabPanel10.UseVisualStyleBackColor = True
        'lblHakudobunpu
        resources.ApplyResources(Me.lblHakudobunpu, "lblHakudobunpu")
        Me.lblHakudobunpu.Name = "lblHakudobunpu"
        'txtW1_2
        Me.txtW1_2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtW1_2.ContentAlignment = System.Drawing.ContentAlignment.MiddleRight
        resources.ApplyResources(Me.txtW1_2, "txtW1_2")
        Me.txtW1_2.Name = "txtW1_2"
        Me.txtW1_2.ReadOnly = True
        Me.txtW1_2.TabStop = False
        'Label42_0標準偏差
        resources.ApplyResources(Me.Label42_0標準偏差, "Label42_0標準偏差")
        Me.Label42_0標準偏差.Name = "Label42_0標準偏差"
        'txtW1_1
        Me.txtW1_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtW1_1.ContentAlignment = System.Drawing.ContentAlignment.MiddleRight
        resources.ApplyResources(Me.txtW1_1, "txtW1_1")
        Me.txtW1_1.Name = "txtW1_1"
        Me.txtW1_1.ReadOnly = True
        Me.txtW1_1.TabStop = False
        'Label41_0平均値
        resources.ApplyResources(Me.Label41_0平均値, "Label41_0平均値")
        Me.Label41_0平均値.Name = "Label41_0平均値"
        'VSDraw4
        resources.ApplyResources(Me.VSDraw4, "VSDraw4")
        Me.VSDraw4.Name = "VSDraw4"
        Me.VSDraw4.TabStop = False
        'SSActiveTabPanel_BunpuSuibun
        Me.SSActiveTabPanel_BunpuSuibun.Controls.Add(Me.VSDraw5)
        Me.SSActiveTabPanel_BunpuSuibun.Controls.Add(Me.lblSuibunbunpu)
        Me.SSActiveTabPanel_BunpuSuibun.Controls.Add(Me.txtD1_2)
        Me.SSActiveTabPanel_BunpuSuibun.Controls.Add(Me.Label45_標準偏差)
        Me.SSActiveTabPanel_BunpuSuibun.Controls.Add(Me.txtD1_1)
        Me.SSActiveTabPanel_BunpuSuibun.Controls.Add(Me.Label46平均値)
        Me.SSActiveTabPanel_BunpuSuibun.Controls.Add(Me.PictureBox3)
        resources.ApplyResources(Me.SSActiveTabPanel_BunpuSuibun, "SSActiveTabPanel_BunpuSuibun")
        Me.SSActiveTabPanel_BunpuSuibun.Name = "SSActiveTabPanel_BunpuSuibun"
        Me.SSActiveTabPanel_BunpuSuibun.UseVisualStyleBackColor = True
        'VSDraw5
        resources.ApplyResources(Me.VSDraw5, "VSDraw5")
        Me.VSDraw5.Name = "VSDraw5"
        Me.VSDraw5.TabStop = False
        'lblSuibunbunpu
        resources.ApplyResources(Me.lblSuibunbunpu, "lblSuibunbunpu")
        Me.lblSuibunbunpu.Name = "lblSuibunbunpu"
        'txtD1_2
        Me.txtD1_2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtD1_2.ContentAlignment = System.Drawing.ContentAlignment.MiddleRight
        resources.ApplyResources(Me.txtD1_2, "txtD1_2")
        Me.txtD1_2.Name = "txtD1_2"
        Me.txtD1_2.ReadOnly = True
        Me.txtD1_2.TabStop = False
        'Label45_標準偏差
        resources.ApplyResources(Me.Label45_標準偏差, "Label45_標準偏差")
        Me.Label45_標準偏差.Name = "Label45_標準偏差"
        'txtD1_1
        Me.txtD1_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtD1_1.ContentAlignment = System.Drawing.ContentAlignment.MiddleRight
        resources.ApplyResources(Me.txtD1_1, "txtD1_1")
        Me.txtD1_1.Name = "txtD1_1"
        Me.txtD1_1.ReadOnly = True
        Me.txtD1_1.TabStop = False
        'Label46平均値
        resources.ApplyResources(Me.Label46平均値, "Label46平均値")
        Me.Label46平均値.Name = "Label46平均値"
        'PictureBox3
        resources.ApplyResources(Me.PictureBox3, "PictureBox3")
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.TabStop = False
        'Label37_ソフトNo
        resources.ApplyResources(Me.Label37_ソフトNo, "Label37_ソフトNo")
        Me.Label37_ソフトNo.Name = "Label37_ソフトNo"
        'lblSoftNo
        resources.ApplyResources(Me.lblSoftNo, "lblSoftNo")
        Me.lblSoftNo.Name = "lblSoftNo"
        'SSPanel1
        resources.ApplyResources(Me.SSPanel1, "SSPanel1")
        Me.SSPanel1.Controls.Add(Me.Image_SonohokaS)
        Me.SSPanel1.Controls.Add(Me.Image_JyouzouS)
        Me.SSPanel1.Controls.Add(Me.Shaishutubutton)
        Me.SSPanel1.Controls.Add(Me.Ssokuteibutton)
        Me.SSPanel1.Controls.Add(Me.SSRibbon1_7)
        Me.SSPanel1.Controls.Add(Me.SSRibbon1_6)
        Me.SSPanel1.Controls.Add(Me.SSRibbon1_4)
        Me.SSPanel1.Controls.Add(Me.SSRibbon1_3)
        Me.SSPanel1.Controls.Add(Me.SSRibbon1_1)
        Me.SSPanel1.Controls.Add(Me.SSRibbon1_0)
        Me.SSPanel1.Controls.Add(Me.SSPanel3)
        Me.SSPanel1.Controls.Add(Me.SSRibbon1_2)
        Me.SSPanel1.Controls.Add(Me.Image_GenmaiS)
        Me.SSPanel1.Controls.Add(Me.Image_SeimaiS)
        Me.SSPanel1.Name = "SSPanel1"
        'Image_SonohokaS
        Me.Image_SonohokaS.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Image_SonohokaS, "Image_SonohokaS")
        Me.Image_SonohokaS.Name = "Image_SonohokaS"
        Me.Image_SonohokaS.TabStop = False
        'Image_JyouzouS
        Me.Image_JyouzouS.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Image_JyouzouS, "Image_JyouzouS")
        Me.Image_JyouzouS.Name = "Image_JyouzouS"
        Me.Image_JyouzouS.TabStop = False
        'Shaishutubutton
        Me.Shaishutubutton.ActiveImage = CType(resources.GetObject("Shaishutubutton.ActiveImage"), System.Drawing.Image)
        Me.Shaishutubutton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Shaishutubutton.DefaultImage = CType(resources.GetObject("Shaishutubutton.DefaultImage"), System.Drawing.Image)
        Me.Shaishutubutton.DisableImage = CType(resources.GetObject("Shaishutubutton.DisableImage"), System.Drawing.Image)
        Me.Shaishutubutton.HoverImage = CType(resources.GetObject("Shaishutubutton.HoverImage"), System.Drawing.Image)
        resources.ApplyResources(Me.Shaishutubutton, "Shaishutubutton")
        Me.Shaishutubutton.Name = "Shaishutubutton"
        Me.Shaishutubutton.NormalImage = CType(resources.GetObject("Shaishutubutton.NormalImage"), System.Drawing.Image)
        Me.Shaishutubutton.PressedImage = CType(resources.GetObject("Shaishutubutton.PressedImage"), System.Drawing.Image)
        Me.Shaishutubutton.TabStop = False
        Me.Shaishutubutton.UseVisualStyleBackColor = True
        'Ssokuteibutton
        Me.Ssokuteibutton.ActiveImage = CType(resources.GetObject("Ssokuteibutton.ActiveImage"), System.Drawing.Image)
        Me.Ssokuteibutton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Ssokuteibutton.DefaultImage = CType(resources.GetObject("Ssokuteibutton.DefaultImage"), System.Drawing.Image)
        Me.Ssokuteibutton.DisableImage = CType(resources.GetObject("Ssokuteibutton.DisableImage"), System.Drawing.Image)
        Me.Ssokuteibutton.HoverImage = CType(resources.GetObject("Ssokuteibutton.HoverImage"), System.Drawing.Image)
        resources.ApplyResources(Me.Ssokuteibutton, "Ssokuteibutton")
        Me.Ssokuteibutton.Name = "Ssokuteibutton"
        Me.Ssokuteibutton.NormalImage = CType(resources.GetObject("Ssokuteibutton.NormalImage"), System.Drawing.Image)
        Me.Ssokuteibutton.PressedImage = CType(resources.GetObject("Ssokuteibutton.PressedImage"), System.Drawing.Image)
        Me.Ssokuteibutton.TabStop = False
        Me.Ssokuteibutton.UseVisualStyleBackColor = True
        'SSRibbon1_7
        Me.SSRibbon1_7.ActiveImage = CType(resources.GetObject("SSRibbon1_7.ActiveImage"), System.Drawing.Image)
        Me.SSRibbon1_7.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SSRibbon1_7.DefaultImage = CType(resources.GetObject("SSRibbon1_7.DefaultImage"), System.Drawing.Image)
        Me.SSRibbon1_7.DisableImage = CType(resources.GetObject("SSRibbon1_7.DisableImage"), System.Drawing.Image)
        Me.SSRibbon1_7.HoverImage = CType(resources.GetObject("SSRibbon1_7.HoverImage"), System.Drawing.Image)
        resources.ApplyResources(Me.SSRibbon1_7, "SSRibbon1_7")
        Me.SSRibbon1_7.Name = "SSRibbon1_7"
        Me.SSRibbon1_7.NormalImage = CType(resources.GetObject("SSRibbon1_7.NormalImage"), System.Drawing.Image)
        Me.SSRibbon1_7.PressedImage = CType(resources.GetObject("SSRibbon1_7.PressedImage"), System.Drawing.Image)
        Me.SSRibbon1_7.TabStop = False
        Me.SSRibbon1_7.UseVisualStyleBackColor = True
        'SSRibbon1_6
        Me.SSRibbon1_6.ActiveImage = CType(resources.GetObject("SSRibbon1_6.ActiveImage"), System.Drawing.Image)
        Me.SSRibbon1_6.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SSRibbon1_6.DefaultImage = CType(resources.GetObject("SSRibbon1_6.DefaultImage"), System.Drawing.Image)
        Me.SSRibbon1_6.DisableImage = CType(resources.GetObject("SSRibbon1_6.DisableImage"), System.Drawing.Image)
        Me.SSRibbon1_6.HoverImage = CType(resources.GetObject("SSRibbon1_6.HoverImage"), System.Drawing.Image)
        resources.ApplyResources(Me.SSRibbon1_6, "SSRibbon1_6")
        Me.SSRibbon1_6.Name = "SSRibbon1_6"
        Me.SSRibbon1_6.NormalImage = CType(resources.GetObject("SSRibbon1_6.NormalImage"), System.Drawing.Image)
        Me.SSRibbon1_6.PressedImage = CType(resources.GetObject("SSRibbon1_6.PressedImage"), System.Drawing.Image)
        Me.SSRibbon1_6.TabStop = False
        Me.SSRibbon1_6.UseVisualStyleBackColor = True
        'SSRibbon1_4
        Me.SSRibbon1_4.ActiveImage = CType(resources.GetObject("SSRibbon1_4.ActiveImage"), System.Drawing.Image)
        Me.SSRibbon1_4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SSRibbon1_4.DefaultImage = CType(resources.GetObject("SSRibbon1_4.DefaultImage"), System.Drawing.Image)
        Me.SSRibbon1_4.DisableImage = CType(resources.GetObject("SSRibbon1_4.DisableImage"), System.Drawing.Image)
        Me.SSRibbon1_4.HoverImage = CType(resources.GetObject("SSRibbon1_4.HoverImage"), System.Drawing.Image)
        resources.ApplyResources(Me.SSRibbon1_4, "SSRibbon1_4")
        Me.SSRibbon1_4.Name = "SSRibbon1_4"
        Me.SSRibbon1_4.NormalImage = CType(resources.GetObject("SSRibbon1_4.NormalImage"), System.Drawing.Image)
        Me.SSRibbon1_4.PressedImage = CType(resources.GetObject("SSRibbon1_4.PressedImage"), System.Drawing.Image)
        Me.SSRibbon1_4.TabStop = False
        Me.SSRibbon1_4.UseVisualStyleBackColor = True
        'SSRibbon1_3
        Me.SSRibbon1_3.ActiveImage = CType(resources.GetObject("SSRibbon1_3.ActiveImage"), System.Drawing.Image)
        Me.SSRibbon1_3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SSRibbon1_3.DefaultImage = CType(resources.GetObject("SSRibbon1_3.DefaultImage"), System.Drawing.Image)
        Me.SSRibbon1_3.DisableImage = CType(resources.GetObject("SSRibbon1_3.DisableImage"), System.Drawing.Image)
        Me.SSRibbon1_3.HoverImage = CType(resources.GetObject("SSRibbon1_3.HoverImage"), System.Drawing.Image)
        resources.ApplyResources(Me.SSRibbon1_3, "SSRibbon1_3")
        Me.SSRibbon1_3.Name = "SSRibbon1_3"
        Me.SSRibbon1_3.NormalImage = CType(resources.GetObject("SSRibbon1_3.NormalImage"), System.Drawing.Image)
        Me.SSRibbon1_3.PressedImage = CType(resources.GetObject("SSRibbon1_3.PressedImage"), System.Drawing.Image)
        Me.SSRibbon1_3.TabStop = False
        Me.SSRibbon1_3.UseVisualStyleBackColor = True
        'SSRibbon1_1
        Me.SSRibbon1_1.ActiveImage = My.Resources.Resources.btnKokuryuSokuteiNormal
        Me.SSRibbon1_1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SSRibbon1_1.DefaultImage = My.Resources.Resources.btnKokuryuSokuteiNormal
        Me.SSRibbon1_1.DisableImage = My.Resources.Resources.btnKokuryuSokuteiNormal
        Me.SSRibbon1_1.HoverImage = My.Resources.Resources.btnKokuryuSokuteiNormal
        Me.SSRibbon1_1.Image = My.Resources.Resources.btnKokuryuSokuteiNormal
        resources.ApplyResources(Me.SSRibbon1_1, "SSRibbon1_1")
        Me.SSRibbon1_1.Name = "SSRibbon1_1"
        Me.SSRibbon1_1.NormalImage = My.Resources.Resources.btnKokuryuSokuteiNormal
        Me.SSRibbon1_1.PressedImage = My.Resources.Resources.btnKokuryuSokuteiPress
        Me.SSRibbon1_1.TabStop = False
        Me.SSRibbon1_1.UseVisualStyleBackColor = True
        'SSRibbon1_0
        Me.SSRibbon1_0.ActiveImage = CType(resources.GetObject("SSRibbon1_0.ActiveImage"), System.Drawing.Image)
        resources.ApplyResources(Me.SSRibbon1_0, "SSRibbon1_0")
        Me.SSRibbon1_0.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SSRibbon1_0.DefaultImage = CType(resources.GetObject("SSRibbon1_0.DefaultImage"), System.Drawing.Image)
        Me.SSRibbon1_0.DisableImage = CType(resources.GetObject("SSRibbon1_0.DisableImage"), System.Drawing.Image)
        Me.SSRibbon1_0.HoverImage = CType(resources.GetObject("SSRibbon1_0.HoverImage"), System.Drawing.Image)
        Me.SSRibbon1_0.Name = "SSRibbon1_0"
        Me.SSRibbon1_0.NormalImage = CType(resources.GetObject("SSRibbon1_0.NormalImage"), System.Drawing.Image)
        Me.SSRibbon1_0.PressedImage = CType(resources.GetObject("SSRibbon1_0.PressedImage"), System.Drawing.Image)
        Me.SSRibbon1_0.TabStop = False
        Me.SSRibbon1_0.UseVisualStyleBackColor = True
        'SSPanel3
        Me.SSPanel3.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.SSPanel3, "SSPanel3")
        Me.SSPanel3.Controls.Add(Me.lblSokutei_h_8)
        Me.SSPanel3.Controls.Add(Me.lblKakusiWet)
        Me.SSPanel3.Controls.Add(Me.lblSokutei_h_7)
        Me.SSPanel3.Controls.Add(Me.lblSokutei_h_6)
        Me.SSPanel3.Controls.Add(Me.lblSokutei_h_5)
        Me.SSPanel3.Controls.Add(Me.lblSokutei_h_4)
        Me.SSPanel3.Controls.Add(Me.lblSokutei_h_2)
        Me.SSPanel3.Controls.Add(Me.lblSokutei_h_11)
        Me.SSPanel3.Controls.Add(Me.lblSokutei_h_1)
        Me.SSPanel3.Controls.Add(Me.lblSokutei_h_9)
        Me.SSPanel3.Controls.Add(Me.lblSokutei_h_3)
        Me.SSPanel3.Controls.Add(Me.lblSokutei_h_0)
        Me.SSPanel3.Name = "SSPanel3"
        'lblSokutei_h_8
        Me.lblSokutei_h_8.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblSokutei_h_8, "lblSokutei_h_8")
        Me.lblSokutei_h_8.ForeColor = System.Drawing.Color.Black
        Me.lblSokutei_h_8.Name = "lblSokutei_h_8"
        'lblKakusiWet
        resources.ApplyResources(Me.lblKakusiWet, "lblKakusiWet")
        Me.lblKakusiWet.Name = "lblKakusiWet"
        'lblSokutei_h_7
        Me.lblSokutei_h_7.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblSokutei_h_7, "lblSokutei_h_7")
        Me.lblSokutei_h_7.ForeColor = System.Drawing.Color.Black
        Me.lblSokutei_h_7.Name = "lblSokutei_h_7"
        'lblSokutei_h_6
        Me.lblSokutei_h_6.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblSokutei_h_6, "lblSokutei_h_6")
        Me.lblSokutei_h_6.ForeColor = System.Drawing.Color.Black
        Me.lblSokutei_h_6.Name = "lblSokutei_h_6"
        'lblSokutei_h_5
        Me.lblSokutei_h_5.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblSokutei_h_5, "lblSokutei_h_5")
        Me.lblSokutei_h_5.ForeColor = System.Drawing.Color.Black
        Me.lblSokutei_h_5.Name = "lblSokutei_h_5"
        'lblSokutei_h_4
        Me.lblSokutei_h_4.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblSokutei_h_4, "lblSokutei_h_4")
        Me.lblSokutei_h_4.ForeColor = System.Drawing.Color.Black
        Me.lblSokutei_h_4.Name = "lblSokutei_h_4"
        'lblSokutei_h_2
        Me.lblSokutei_h_2.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblSokutei_h_2, "lblSokutei_h_2")
        Me.lblSokutei_h_2.ForeColor = System.Drawing.Color.Black
        Me.lblSokutei_h_2.Name = "lblSokutei_h_2"
        'lblSokutei_h_11
        Me.lblSokutei_h_11.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblSokutei_h_11, "lblSokutei_h_11")
        Me.lblSokutei_h_11.ForeColor = System.Drawing.Color.Black
        Me.lblSokutei_h_11.Name = "lblSokutei_h_11"
        'lblSokutei_h_1
        Me.lblSokutei_h_1.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblSokutei_h_1, "lblSokutei_h_1")
        Me.lblSokutei_h_1.ForeColor = System.Drawing.Color.Black
        Me.lblSokutei_h_1.Name = "lblSokutei_h_1"
        'lblSokutei_h_9
        Me.lblSokutei_h_9.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblSokutei_h_9, "lblSokutei_h_9")
        Me.lblSokutei_h_9.ForeColor = System.Drawing.Color.Red
        Me.lblSokutei_h_9.Name = "lblSokutei_h_9"
        'lblSokutei_h_3
        Me.lblSokutei_h_3.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblSokutei_h_3, "lblSokutei_h_3")
        Me.lblSokutei_h_3.ForeColor = System.Drawing.Color.Red
        Me.lblSokutei_h_3.Name = "lblSokutei_h_3"
        'lblSokutei_h_0
        Me.lblSokutei_h_0.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblSokutei_h_0, "lblSokutei_h_0")
        Me.lblSokutei_h_0.ForeColor = System.Drawing.Color.Red
        Me.lblSokutei_h_0.Name = "lblSokutei_h_0"
        'SSRibbon1_2
        Me.SSRibbon1_2.ActiveImage = CType(resources.GetObject("SSRibbon1_2.ActiveImage"), System.Drawing.Image)
        Me.SSRibbon1_2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SSRibbon1_2.DefaultImage = CType(resources.GetObject("SSRibbon1_2.DefaultImage"), System.Drawing.Image)
        Me.SSRibbon1_2.DisableImage = CType(resources.GetObject("SSRibbon1_2.DisableImage"), System.Drawing.Image)
        Me.SSRibbon1_2.HoverImage = CType(resources.GetObject("SSRibbon1_2.HoverImage"), System.Drawing.Image)
        resources.ApplyResources(Me.SSRibbon1_2, "SSRibbon1_2")
        Me.SSRibbon1_2.Name = "SSRibbon1_2"
        Me.SSRibbon1_2.NormalImage = CType(resources.GetObject("SSRibbon1_2.NormalImage"), System.Drawing.Image)
        Me.SSRibbon1_2.PressedImage = CType(resources.GetObject("SSRibbon1_2.PressedImage"), System.Drawing.Image)
        Me.SSRibbon1_2.TabStop = False
        Me.SSRibbon1_2.UseVisualStyleBackColor = True
        'Image_GenmaiS
        Me.Image_GenmaiS.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Image_GenmaiS, "Image_GenmaiS")
        Me.Image_GenmaiS.Name = "Image_GenmaiS"
        Me.Image_GenmaiS.TabStop = False
        'Image_SeimaiS
        Me.Image_SeimaiS.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Image_SeimaiS, "Image_SeimaiS")
        Me.Image_SeimaiS.Name = "Image_SeimaiS"
        Me.Image_SeimaiS.TabStop = False
        'SSActiveTabs2_Jyouzou
        resources.ApplyResources(Me.SSActiveTabs2_Jyouzou, "SSActiveTabs2_Jyouzou")
        Me.SSActiveTabs2_Jyouzou.BackColor = System.Drawing.Color.White
        Me.SSActiveTabs2_Jyouzou.Cursor = System.Windows.Forms.Cursors.Default
        Me.SSActiveTabs2_Jyouzou.Flat = True
        Me.SSActiveTabs2_Jyouzou.Name = "SSActiveTabs2_Jyouzou"
        Me.SSActiveTabs2_Jyouzou.TabPages.AddRange(New GrapeCity.Win.Containers.GcTabPage() {Me.SSActiveTabPanel_JyouzouDai, Me.SSActiveTabPanel_JyouzouChu, Me.SSActiveTabPanel_JyouzouShou})
        Me.SSActiveTabs2_Jyouzou.TabStyle = New GrapeCity.Win.Containers.TabStyle(System.Drawing.Color.White, System.Drawing.Color.Black, System.Drawing.Color.Silver, Nothing, CType(0, GrapeCity.Win.Common.TextEffect), CType(0, GrapeCity.Win.Common.TextHAlign), CType(0, GrapeCity.Win.Common.TextVAlign), CType(0, GrapeCity.Win.Common.ImageAlign), CType(0, GrapeCity.Win.Common.TextWrapMode), CType(0, GrapeCity.Win.Common.EllipsisMode), Nothing, Nothing, New GrapeCity.Win.Common.Margins(0, 0, 0, 0), New System.Drawing.Size(0, 0))
        'SSActiveTabPanel_JyouzouDai
        Me.SSActiveTabPanel_JyouzouDai.Controls.Add(Me.Label40_穀粒判別器)
        Me.SSActiveTabPanel_JyouzouDai.Controls.Add(Me.Label41_食味計)
        Me.SSActiveTabPanel_JyouzouDai.Controls.Add(Me.Label30_黒縦線)
        Me.SSActiveTabPanel_JyouzouDai.Controls.Add(Me.Frame_醸造大分類)
        resources.ApplyResources(Me.SSActiveTabPanel_JyouzouDai, "SSActiveTabPanel_JyouzouDai")
        Me.SSActiveTabPanel_JyouzouDai.Name = "SSActiveTabPanel_JyouzouDai"
        Me.SSActiveTabPanel_JyouzouDai.UseVisualStyleBackColor = True
        'Label40_穀粒判別器
        Me.Label40_穀粒判別器.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label40_穀粒判別器.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label40_穀粒判別器, "Label40_穀粒判別器")
        Me.Label40_穀粒判別器.Name = "Label40_穀粒判別器"
        'Label41_食味計
        Me.Label41_食味計.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label41_食味計.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label41_食味計, "Label41_食味計")
        Me.Label41_食味計.Name = "Label41_食味計"
        'Label30_黒縦線
        Me.Label30_黒縦線.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.Label30_黒縦線, "Label30_黒縦線")
        Me.Label30_黒縦線.Name = "Label30_黒縦線"
        'Frame_醸造大分類
        resources.ApplyResources(Me.Frame_醸造大分類, "Frame_醸造大分類")
        Me.Frame_醸造大分類.Name = "Frame_醸造大分類"
        Me.Frame_醸造大分類.TabStop = False
        'SSActiveTabPanel_JyouzouChu
        Me.SSActiveTabPanel_JyouzouChu.Controls.Add(Me.lb醸造用玄米農検)
        Me.SSActiveTabPanel_JyouzouChu.Controls.Add(Me.btn醸造用玄米3回目)
        Me.SSActiveTabPanel_JyouzouChu.Controls.Add(Me.btn醸造用玄米2回目)
        Me.SSActiveTabPanel_JyouzouChu.Controls.Add(Me.btn醸造用玄米1回目)
        Me.SSActiveTabPanel_JyouzouChu.Controls.Add(Me.btn醸造用玄米平均)
        Me.SSActiveTabPanel_JyouzouChu.Controls.Add(Me.Label31_穀粒判別器)
        Me.SSActiveTabPanel_JyouzouChu.Controls.Add(Me.Label32_食味計)
        Me.SSActiveTabPanel_JyouzouChu.Controls.Add(Me.Label33_黒縦線)
        Me.SSActiveTabPanel_JyouzouChu.Controls.Add(Me.Frame_醸造中分類)
        resources.ApplyResources(Me.SSActiveTabPanel_JyouzouChu, "SSActiveTabPanel_JyouzouChu")
        Me.SSActiveTabPanel_JyouzouChu.Name = "SSActiveTabPanel_JyouzouChu"
        Me.SSActiveTabPanel_JyouzouChu.UseVisualStyleBackColor = True
        'lb醸造用玄米農検
        Me.lb醸造用玄米農検.BackColor = System.Drawing.Color.RoyalBlue
        resources.ApplyResources(Me.lb醸造用玄米農検, "lb醸造用玄米農検")
        Me.lb醸造用玄米農検.ForeColor = System.Drawing.Color.White
        Me.lb醸造用玄米農検.Name = "lb醸造用玄米農検"
        'btn醸造用玄米3回目
        resources.ApplyResources(Me.btn醸造用玄米3回目, "btn醸造用玄米3回目")
        Me.btn醸造用玄米3回目.Name = "btn醸造用玄米3回目"
        Me.btn醸造用玄米3回目.TabStop = True
        Me.btn醸造用玄米3回目.UseVisualStyleBackColor = True
        'btn醸造用玄米2回目
        resources.ApplyResources(Me.btn醸造用玄米2回目, "btn醸造用玄米2回目")
        Me.btn醸造用玄米2回目.Name = "btn醸造用玄米2回目"
        Me.btn醸造用玄米2回目.TabStop = True
        Me.btn醸造用玄米2回目.UseVisualStyleBackColor = True
        'btn醸造用玄米1回目
        resources.ApplyResources(Me.btn醸造用玄米1回目, "btn醸造用玄米1回目")
        Me.btn醸造用玄米1回目.Name = "btn醸造用玄米1回目"
        Me.btn醸造用玄米1回目.TabStop = True
        Me.btn醸造用玄米1回目.UseVisualStyleBackColor = True
        'btn醸造用玄米平均
        resources.ApplyResources(Me.btn醸造用玄米平均, "btn醸造用玄米平均")
        Me.btn醸造用玄米平均.Checked = True
        Me.btn醸造用玄米平均.Name = "btn醸造用玄米平均"
        Me.btn醸造用玄米平均.TabStop = True
        Me.btn醸造用玄米平均.UseVisualStyleBackColor = True
        'Label31_穀粒判別器
        Me.Label31_穀粒判別器.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label31_穀粒判別器.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label31_穀粒判別器, "Label31_穀粒判別器")
        Me.Label31_穀粒判別器.Name = "Label31_穀粒判別器"
        'Label32_食味計
        Me.Label32_食味計.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label32_食味計.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label32_食味計, "Label32_食味計")
        Me.Label32_食味計.Name = "Label32_食味計"
        'Label33_黒縦線
        Me.Label33_黒縦線.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.Label33_黒縦線, "Label33_黒縦線")
        Me.Label33_黒縦線.Name = "Label33_黒縦線"
        'Frame_醸造中分類
        resources.ApplyResources(Me.Frame_醸造中分類, "Frame_醸造中分類")
        Me.Frame_醸造中分類.Name = "Frame_醸造中分類"
        Me.Frame_醸造中分類.TabStop = False
        'SSActiveTabPanel_JyouzouShou
        Me.SSActiveTabPanel_JyouzouShou.Controls.Add(Me.Label6_粒数)
        Me.SSActiveTabPanel_JyouzouShou.Controls.Add(Me.Label36_黒縦線)
        Me.SSActiveTabPanel_JyouzouShou.Controls.Add(Me.Label5_粒数比)
        Me.SSActiveTabPanel_JyouzouShou.Controls.Add(Me.Label4_重量比)
        Me.SSActiveTabPanel_JyouzouShou.Controls.Add(Me.Label38_穀粒判別器)
        Me.SSActiveTabPanel_JyouzouShou.Controls.Add(Me.Panel_醸造小分類)
        Me.SSActiveTabPanel_JyouzouShou.Controls.Add(Me.Label39_食味計)
        Me.SSActiveTabPanel_JyouzouShou.Controls.Add(Me.Frame_醸造小分類)
        resources.ApplyResources(Me.SSActiveTabPanel_JyouzouShou, "SSActiveTabPanel_JyouzouShou")
        Me.SSActiveTabPanel_JyouzouShou.Name = "SSActiveTabPanel_JyouzouShou"
        Me.SSActiveTabPanel_JyouzouShou.UseVisualStyleBackColor = True
        'Label6_粒数
        resources.ApplyResources(Me.Label6_粒数, "Label6_粒数")
        Me.Label6_粒数.Name = "Label6_粒数"
        'Label36_黒縦線
        Me.Label36_黒縦線.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.Label36_黒縦線, "Label36_黒縦線")
        Me.Label36_黒縦線.Name = "Label36_黒縦線"
        'Label5_粒数比
        resources.ApplyResources(Me.Label5_粒数比, "Label5_粒数比")
        Me.Label5_粒数比.Name = "Label5_粒数比"
        'Label4_重量比
        resources.ApplyResources(Me.Label4_重量比, "Label4_重量比")
        Me.Label4_重量比.Name = "Label4_重量比"
        'Label38_穀粒判別器
        Me.Label38_穀粒判別器.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label38_穀粒判別器.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label38_穀粒判別器, "Label38_穀粒判別器")
        Me.Label38_穀粒判別器.Name = "Label38_穀粒判別器"
        'Panel_醸造小分類
        resources.ApplyResources(Me.Panel_醸造小分類, "Panel_醸造小分類")
        Me.Panel_醸造小分類.Name = "Panel_醸造小分類"
        'Label39_食味計
        Me.Label39_食味計.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label39_食味計.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label39_食味計, "Label39_食味計")
        Me.Label39_食味計.Name = "Label39_食味計"
        'Frame_醸造小分類
        resources.ApplyResources(Me.Frame_醸造小分類, "Frame_醸造小分類")
        Me.Frame_醸造小分類.Name = "Frame_醸造小分類"
        Me.Frame_醸造小分類.TabStop = False
        'SSActiveTabs2_Sonohoka
        resources.ApplyResources(Me.SSActiveTabs2_Sonohoka, "SSActiveTabs2_Sonohoka")
        Me.SSActiveTabs2_Sonohoka.Flat = True
        Me.SSActiveTabs2_Sonohoka.Name = "SSActiveTabs2_Sonohoka"
        Me.SSActiveTabs2_Sonohoka.TabPages.AddRange(New GrapeCity.Win.Containers.GcTabPage() {Me.SSActiveTabPanel_Sonohoka})
        'SSActiveTabPanel_Sonohoka
        Me.SSActiveTabPanel_Sonohoka.Controls.Add(Me.Label29_食味計)
        Me.SSActiveTabPanel_Sonohoka.Controls.Add(Me.Label1_黒縦線)
        Me.SSActiveTabPanel_Sonohoka.Controls.Add(Me.Frame_その他)
        resources.ApplyResources(Me.SSActiveTabPanel_Sonohoka, "SSActiveTabPanel_Sonohoka")
        Me.SSActiveTabPanel_Sonohoka.Name = "SSActiveTabPanel_Sonohoka"
        Me.SSActiveTabPanel_Sonohoka.UseVisualStyleBackColor = True
        'Label29_食味計
        Me.Label29_食味計.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label29_食味計.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label29_食味計, "Label29_食味計")
        Me.Label29_食味計.Name = "Label29_食味計"
        'Label1_黒縦線
        Me.Label1_黒縦線.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.Label1_黒縦線, "Label1_黒縦線")
        Me.Label1_黒縦線.Name = "Label1_黒縦線"
        'Frame_その他
        resources.ApplyResources(Me.Frame_その他, "Frame_その他")
        Me.Frame_その他.Name = "Frame_その他"
        Me.Frame_その他.TabStop = False
        'GcTextBox1
        Me.GcTextBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.GcTextBox1.ContentAlignment = System.Drawing.ContentAlignment.MiddleRight
        resources.ApplyResources(Me.GcTextBox1, "GcTextBox1")
        Me.GcTextBox1.Name = "GcTextBox1"
        Me.GcTextBox1.ReadOnly = True
        Me.GcTextBox1.TabStop = False
        'picMode_4
        Me.picMode_4.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.picMode_4, "picMode_4")
        Me.picMode_4.Name = "picMode_4"
        'Label_NewMachine
        resources.ApplyResources(Me.Label_NewMachine, "Label_NewMachine")
        Me.Label_NewMachine.Name = "Label_NewMachine"
        'frmMainSokutei
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me, "$this")
        Me.ControlBox = False
        Me.Controls.Add(Me.btnQRCode)
        Me.Controls.Add(Me.btnKobetsuDataSave)
        Me.Controls.Add(Me.picMode_4)
        Me.Controls.Add(Me.picMode_3)
        Me.Controls.Add(Me.picMode_2)
        Me.Controls.Add(Me.picMode_1)
        Me.Controls.Add(Me.picMode_0)
        Me.Controls.Add(Me.Label_NewMachine)
        Me.Controls.Add(Me.lblSoftNo)
        Me.Controls.Add(Me.Label37_ソフトNo)
        Me.Controls.Add(Me.optZenryu)
        Me.Controls.Add(Me.optSeiryu)
        Me.Controls.Add(Me.SSPanel1)
        Me.Controls.Add(Me.SSActiveTabs1)
        Me.Controls.Add(Me.SSActiveTabs3)
        Me.Controls.Add(Me.SSActiveTabs2_Genmai)
        Me.Controls.Add(Me.SSActiveTabs2_Sonohoka)
        Me.Controls.Add(Me.SSActiveTabs2_Jyouzou)
        Me.Controls.Add(Me.SSActiveTabs2_Seimai)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmMainSokutei"
        CType(Me.SSActiveTabs1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SSActiveTabs1.ResumeLayout(False)
        Me.SSActiveTabPanel1_0.ResumeLayout(False)
        Me.SSActiveTabPanel1_0.PerformLayout()
        CType(Me.txtFSyousuu2_0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFSyousuu1_0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtUketukedate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbKoumoku3_0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbKoumoku2_0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbKoumoku1_0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbHinsyu_0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbHini, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFreeDate_0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbKoumoku4_0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbKoumoku4_2_0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLotNo_0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMemo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtKoumoku4_0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtKoumoku3_0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtKoumoku2_0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtKoumoku1_0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNensan_0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtUketukecd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSampleno, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SSActiveTabPanel2_0.ResumeLayout(False)
        CType(Me.picUra_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picUra_0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSpace, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picOmote2_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picOmote2_0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picOmote_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picOmote_0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picDoukatu_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picDoukatu_0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picAtumi_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picAtumi_0, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SSActiveTabPanel3_0.ResumeLayout(False)
        CType(Me.picJyozoGenmai, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frame4_測定モード.ResumeLayout(False)
        Me.Panel_Komekantei_MeasSetting.ResumeLayout(False)
        Me.Panel_Komekantei_MeasSetting.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.cmbHeikin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTubuCount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSokuteiTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Picture11_0_測定モード, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frame5_受信項目.ResumeLayout(False)
        CType(Me.Picture12_0_受信項目, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1_通信設定.ResumeLayout(False)
        CType(Me.PictureBox1_通信設定, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frame2_受信設定.ResumeLayout(False)
        CType(Me.Picture12_2_受信設定, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picGenmai, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSeimai, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SSActiveTabs2_Seimai, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SSActiveTabs2_Seimai.ResumeLayout(False)
        Me.SSActiveTabPanel_SeimaiKomeKantei.ResumeLayout(False)
        Me.SSActiveTabPanel_SeimaiKomeKantei.PerformLayout()
        CType(Me.Frame_精米米鑑定, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SSActiveTabPanel_SeimaiChu.ResumeLayout(False)
        Me.SSActiveTabPanel_SeimaiChu.PerformLayout()
        CType(Me.Frame_精米中分類, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SSActiveTabPanel_SeimaiShou.ResumeLayout(False)
        CType(Me.Frame_精米小分類, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SSActiveTabs2_Genmai, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SSActiveTabs2_Genmai.ResumeLayout(False)
        Me.SSActiveTabPanel_GenmaiKanteiUnit.ResumeLayout(False)
        Me.SSActiveTabPanel_GenmaiKanteiUnit.PerformLayout()
        CType(Me.gccbKanteiUnitIbutsu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gccbKanteiUnitIshuKokuryu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Frame_玄米米鑑定, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SSActiveTabPanel_GenmaiShuyou.ResumeLayout(False)
        Me.SSActiveTabPanel_GenmaiShuyou.PerformLayout()
        CType(Me.Frame_玄米主要項目, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SSActiveTabPanel_GenmaiChu.ResumeLayout(False)
        CType(Me.Frame_玄米中分類, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SSActiveTabPanel_GenmaiShou.ResumeLayout(False)
        CType(Me.Frame_玄米小分類, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SSActiveTabs3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SSActiveTabs3.ResumeLayout(False)
        Me.SSActiveTabPanel7.ResumeLayout(False)
        Me.SSActiveTabPanel7.PerformLayout()
        CType(Me.txtN1_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtN1_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VSDraw1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SSActiveTabPanel8.ResumeLayout(False)
        Me.SSActiveTabPanel8.PerformLayout()
        CType(Me.txtH1_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtH1_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VSDraw2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SSActiveTabPanel9.ResumeLayout(False)
        Me.SSActiveTabPanel9.PerformLayout()
        CType(Me.txtA1_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtA1_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VSDraw3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SSActiveTabPanel10.ResumeLayout(False)
        Me.SSActiveTabPanel10.PerformLayout()
        CType(Me.txtW1_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtW1_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VSDraw4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SSActiveTabPanel_BunpuSuibun.ResumeLayout(False)
        Me.SSActiveTabPanel_BunpuSuibun.PerformLayout()
        CType(Me.VSDraw5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtD1_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtD1_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SSPanel1.ResumeLayout(False)
        Me.SSPanel1.PerformLayout()
        CType(Me.Image_SonohokaS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image_JyouzouS, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SSPanel3.ResumeLayout(False)
        CType(Me.Image_GenmaiS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image_SeimaiS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SSActiveTabs2_Jyouzou, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SSActiveTabs2_Jyouzou.ResumeLayout(False)
        Me.SSActiveTabPanel_JyouzouDai.ResumeLayout(False)
        CType(Me.Frame_醸造大分類, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SSActiveTabPanel_JyouzouChu.ResumeLayout(False)
        Me.SSActiveTabPanel_JyouzouChu.PerformLayout()
        CType(Me.Frame_醸造中分類, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SSActiveTabPanel_JyouzouShou.ResumeLayout(False)
        CType(Me.Frame_醸造小分類, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SSActiveTabs2_Sonohoka, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SSActiveTabs2_Sonohoka.ResumeLayout(False)
        Me.SSActiveTabPanel_Sonohoka.ResumeLayout(False)
        CType(Me.Frame_その他, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GcTextBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
