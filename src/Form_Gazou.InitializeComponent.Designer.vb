Partial Class Form_Gazou
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form_Gazou))
        Dim ListItem34 As GrapeCity.Win.Editors.ListItem = New GrapeCity.Win.Editors.ListItem()
        Dim SubItem67 As GrapeCity.Win.Editors.SubItem = New GrapeCity.Win.Editors.SubItem()
        Dim ListItem35 As GrapeCity.Win.Editors.ListItem = New GrapeCity.Win.Editors.ListItem()
        Dim SubItem68 As GrapeCity.Win.Editors.SubItem = New GrapeCity.Win.Editors.SubItem()
        Dim ListItem36 As GrapeCity.Win.Editors.ListItem = New GrapeCity.Win.Editors.ListItem()
        Dim SubItem69 As GrapeCity.Win.Editors.SubItem = New GrapeCity.Win.Editors.SubItem()
        Dim ListItem37 As GrapeCity.Win.Editors.ListItem = New GrapeCity.Win.Editors.ListItem()
        Dim SubItem70 As GrapeCity.Win.Editors.SubItem = New GrapeCity.Win.Editors.SubItem()
        Dim ListItem38 As GrapeCity.Win.Editors.ListItem = New GrapeCity.Win.Editors.ListItem()
        Dim SubItem71 As GrapeCity.Win.Editors.SubItem = New GrapeCity.Win.Editors.SubItem()
        Dim ListItem39 As GrapeCity.Win.Editors.ListItem = New GrapeCity.Win.Editors.ListItem()
        Dim SubItem72 As GrapeCity.Win.Editors.SubItem = New GrapeCity.Win.Editors.SubItem()
        Dim ListItem40 As GrapeCity.Win.Editors.ListItem = New GrapeCity.Win.Editors.ListItem()
        Dim SubItem73 As GrapeCity.Win.Editors.SubItem = New GrapeCity.Win.Editors.SubItem()
        Dim ListItem41 As GrapeCity.Win.Editors.ListItem = New GrapeCity.Win.Editors.ListItem()
        Dim SubItem74 As GrapeCity.Win.Editors.SubItem = New GrapeCity.Win.Editors.SubItem()
        Me.VScroll1 = New System.Windows.Forms.VScrollBar()
        Me.Label1_0 = New System.Windows.Forms.Label()
        Me.Label1_1 = New System.Windows.Forms.Label()
        Me.Label1_2 = New System.Windows.Forms.Label()
        Me.Label1_3 = New System.Windows.Forms.Label()
        Me.Label1_4 = New System.Windows.Forms.Label()
        Me.Label1_5 = New System.Windows.Forms.Label()
        Me.Label1_6 = New System.Windows.Forms.Label()
        Me.Label1_7 = New System.Windows.Forms.Label()
        Me.Label1_8 = New System.Windows.Forms.Label()
        Me.Label1_9 = New System.Windows.Forms.Label()
        Me.Label1_19 = New System.Windows.Forms.Label()
        Me.Label1_18 = New System.Windows.Forms.Label()
        Me.Label1_17 = New System.Windows.Forms.Label()
        Me.Label1_16 = New System.Windows.Forms.Label()
        Me.Label1_15 = New System.Windows.Forms.Label()
        Me.Label1_14 = New System.Windows.Forms.Label()
        Me.Label1_13 = New System.Windows.Forms.Label()
        Me.Label1_12 = New System.Windows.Forms.Label()
        Me.Label1_11 = New System.Windows.Forms.Label()
        Me.Label1_10 = New System.Windows.Forms.Label()
        Me.Label1_29 = New System.Windows.Forms.Label()
        Me.Label1_28 = New System.Windows.Forms.Label()
        Me.Label1_27 = New System.Windows.Forms.Label()
        Me.Label1_26 = New System.Windows.Forms.Label()
        Me.Label1_25 = New System.Windows.Forms.Label()
        Me.Label1_24 = New System.Windows.Forms.Label()
        Me.Label1_23 = New System.Windows.Forms.Label()
        Me.Label1_22 = New System.Windows.Forms.Label()
        Me.Label1_21 = New System.Windows.Forms.Label()
        Me.Label1_20 = New System.Windows.Forms.Label()
        Me.Label1_39 = New System.Windows.Forms.Label()
        Me.Label1_38 = New System.Windows.Forms.Label()
        Me.Label1_37 = New System.Windows.Forms.Label()
        Me.Label1_36 = New System.Windows.Forms.Label()
        Me.Label1_35 = New System.Windows.Forms.Label()
        Me.Label1_34 = New System.Windows.Forms.Label()
        Me.Label1_33 = New System.Windows.Forms.Label()
        Me.Label1_32 = New System.Windows.Forms.Label()
        Me.Label1_31 = New System.Windows.Forms.Label()
        Me.Label1_30 = New System.Windows.Forms.Label()
        Me.Label1_49 = New System.Windows.Forms.Label()
        Me.Label1_48 = New System.Windows.Forms.Label()
        Me.Label1_47 = New System.Windows.Forms.Label()
        Me.Label1_46 = New System.Windows.Forms.Label()
        Me.Label1_45 = New System.Windows.Forms.Label()
        Me.Label1_44 = New System.Windows.Forms.Label()
        Me.Label1_43 = New System.Windows.Forms.Label()
        Me.Label1_42 = New System.Windows.Forms.Label()
        Me.Label1_41 = New System.Windows.Forms.Label()
        Me.Label1_40 = New System.Windows.Forms.Label()
        Me.Label1_59 = New System.Windows.Forms.Label()
        Me.Label1_58 = New System.Windows.Forms.Label()
        Me.Label1_57 = New System.Windows.Forms.Label()
        Me.Label1_56 = New System.Windows.Forms.Label()
        Me.Label1_55 = New System.Windows.Forms.Label()
        Me.Label1_54 = New System.Windows.Forms.Label()
        Me.Label1_53 = New System.Windows.Forms.Label()
        Me.Label1_52 = New System.Windows.Forms.Label()
        Me.Label1_51 = New System.Windows.Forms.Label()
        Me.Label1_50 = New System.Windows.Forms.Label()
        Me.Label1_69 = New System.Windows.Forms.Label()
        Me.Label1_68 = New System.Windows.Forms.Label()
        Me.Label1_67 = New System.Windows.Forms.Label()
        Me.Label1_66 = New System.Windows.Forms.Label()
        Me.Label1_65 = New System.Windows.Forms.Label()
        Me.Label1_64 = New System.Windows.Forms.Label()
        Me.Label1_63 = New System.Windows.Forms.Label()
        Me.Label1_62 = New System.Windows.Forms.Label()
        Me.Label1_61 = New System.Windows.Forms.Label()
        Me.Label1_60 = New System.Windows.Forms.Label()
        Me.Label1_79 = New System.Windows.Forms.Label()
        Me.Label1_78 = New System.Windows.Forms.Label()
        Me.Label1_77 = New System.Windows.Forms.Label()
        Me.Label1_76 = New System.Windows.Forms.Label()
        Me.Label1_75 = New System.Windows.Forms.Label()
        Me.Label1_74 = New System.Windows.Forms.Label()
        Me.Label1_73 = New System.Windows.Forms.Label()
        Me.Label1_72 = New System.Windows.Forms.Label()
        Me.Label1_71 = New System.Windows.Forms.Label()
        Me.Label1_70 = New System.Windows.Forms.Label()
        Me.Label1_89 = New System.Windows.Forms.Label()
        Me.Label1_88 = New System.Windows.Forms.Label()
        Me.Label1_87 = New System.Windows.Forms.Label()
        Me.Label1_86 = New System.Windows.Forms.Label()
        Me.Label1_85 = New System.Windows.Forms.Label()
        Me.Label1_84 = New System.Windows.Forms.Label()
        Me.Label1_83 = New System.Windows.Forms.Label()
        Me.Label1_82 = New System.Windows.Forms.Label()
        Me.Label1_81 = New System.Windows.Forms.Label()
        Me.Label1_80 = New System.Windows.Forms.Label()
        Me.Label1_99 = New System.Windows.Forms.Label()
        Me.Label1_98 = New System.Windows.Forms.Label()
        Me.Label1_97 = New System.Windows.Forms.Label()
        Me.Label1_96 = New System.Windows.Forms.Label()
        Me.Label1_95 = New System.Windows.Forms.Label()
        Me.Label1_94 = New System.Windows.Forms.Label()
        Me.Label1_93 = New System.Windows.Forms.Label()
        Me.Label1_92 = New System.Windows.Forms.Label()
        Me.Label1_91 = New System.Windows.Forms.Label()
        Me.Label1_90 = New System.Windows.Forms.Label()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.pdc1 = New System.Drawing.Printing.PrintDocument()
        Me.PictureA_99 = New System.Windows.Forms.PictureBox()
        Me.PictureA_98 = New System.Windows.Forms.PictureBox()
        Me.PictureA_97 = New System.Windows.Forms.PictureBox()
        Me.PictureA_96 = New System.Windows.Forms.PictureBox()
        Me.PictureA_95 = New System.Windows.Forms.PictureBox()
        Me.PictureA_94 = New System.Windows.Forms.PictureBox()
        Me.PictureA_93 = New System.Windows.Forms.PictureBox()
        Me.PictureA_92 = New System.Windows.Forms.PictureBox()
        Me.PictureA_91 = New System.Windows.Forms.PictureBox()
        Me.PictureA_90 = New System.Windows.Forms.PictureBox()
        Me.PictureA_89 = New System.Windows.Forms.PictureBox()
        Me.PictureA_88 = New System.Windows.Forms.PictureBox()
        Me.PictureA_87 = New System.Windows.Forms.PictureBox()
        Me.PictureA_86 = New System.Windows.Forms.PictureBox()
        Me.PictureA_85 = New System.Windows.Forms.PictureBox()
        Me.PictureA_84 = New System.Windows.Forms.PictureBox()
        Me.PictureA_83 = New System.Windows.Forms.PictureBox()
        Me.PictureA_82 = New System.Windows.Forms.PictureBox()
        Me.PictureA_81 = New System.Windows.Forms.PictureBox()
        Me.PictureA_80 = New System.Windows.Forms.PictureBox()
        Me.PictureA_79 = New System.Windows.Forms.PictureBox()
        Me.PictureA_78 = New System.Windows.Forms.PictureBox()
        Me.PictureA_77 = New System.Windows.Forms.PictureBox()
        Me.PictureA_76 = New System.Windows.Forms.PictureBox()
        Me.PictureA_75 = New System.Windows.Forms.PictureBox()
        Me.PictureA_74 = New System.Windows.Forms.PictureBox()
        Me.PictureA_73 = New System.Windows.Forms.PictureBox()
        Me.PictureA_72 = New System.Windows.Forms.PictureBox()
        Me.PictureA_71 = New System.Windows.Forms.PictureBox()
        Me.PictureA_70 = New System.Windows.Forms.PictureBox()
        Me.PictureA_59 = New System.Windows.Forms.PictureBox()
        Me.PictureA_58 = New System.Windows.Forms.PictureBox()
        Me.PictureA_57 = New System.Windows.Forms.PictureBox()
        Me.PictureA_56 = New System.Windows.Forms.PictureBox()
        Me.PictureA_55 = New System.Windows.Forms.PictureBox()
        Me.PictureA_54 = New System.Windows.Forms.PictureBox()
        Me.PictureA_53 = New System.Windows.Forms.PictureBox()
        Me.PictureA_52 = New System.Windows.Forms.PictureBox()
        Me.PictureA_51 = New System.Windows.Forms.PictureBox()
        Me.PictureA_50 = New System.Windows.Forms.PictureBox()
        Me.PictureA_49 = New System.Windows.Forms.PictureBox()
        Me.PictureA_48 = New System.Windows.Forms.PictureBox()
        Me.PictureA_47 = New System.Windows.Forms.PictureBox()
        Me.PictureA_46 = New System.Windows.Forms.PictureBox()
        Me.PictureA_45 = New System.Windows.Forms.PictureBox()
        Me.PictureA_44 = New System.Windows.Forms.PictureBox()
        Me.PictureA_43 = New System.Windows.Forms.PictureBox()
        Me.PictureA_42 = New System.Windows.Forms.PictureBox()
        Me.PictureA_41 = New System.Windows.Forms.PictureBox()
        Me.PictureA_40 = New System.Windows.Forms.PictureBox()
        Me.PictureA_69 = New System.Windows.Forms.PictureBox()
        Me.PictureA_68 = New System.Windows.Forms.PictureBox()
        Me.PictureA_67 = New System.Windows.Forms.PictureBox()
        Me.PictureA_66 = New System.Windows.Forms.PictureBox()
        Me.PictureA_65 = New System.Windows.Forms.PictureBox()
        Me.PictureA_64 = New System.Windows.Forms.PictureBox()
        Me.PictureA_63 = New System.Windows.Forms.PictureBox()
        Me.PictureA_62 = New System.Windows.Forms.PictureBox()
        Me.PictureA_61 = New System.Windows.Forms.PictureBox()
        Me.PictureA_60 = New System.Windows.Forms.PictureBox()
        Me.PictureA_39 = New System.Windows.Forms.PictureBox()
        Me.PictureA_38 = New System.Windows.Forms.PictureBox()
        Me.PictureA_37 = New System.Windows.Forms.PictureBox()
        Me.PictureA_36 = New System.Windows.Forms.PictureBox()
        Me.PictureA_35 = New System.Windows.Forms.PictureBox()
        Me.PictureA_34 = New System.Windows.Forms.PictureBox()
        Me.PictureA_33 = New System.Windows.Forms.PictureBox()
        Me.PictureA_32 = New System.Windows.Forms.PictureBox()
        Me.PictureA_31 = New System.Windows.Forms.PictureBox()
        Me.PictureA_30 = New System.Windows.Forms.PictureBox()
        Me.PictureA_29 = New System.Windows.Forms.PictureBox()
        Me.PictureA_28 = New System.Windows.Forms.PictureBox()
        Me.PictureA_27 = New System.Windows.Forms.PictureBox()
        Me.PictureA_26 = New System.Windows.Forms.PictureBox()
        Me.PictureA_25 = New System.Windows.Forms.PictureBox()
        Me.PictureA_24 = New System.Windows.Forms.PictureBox()
        Me.PictureA_23 = New System.Windows.Forms.PictureBox()
        Me.PictureA_22 = New System.Windows.Forms.PictureBox()
        Me.PictureA_21 = New System.Windows.Forms.PictureBox()
        Me.PictureA_20 = New System.Windows.Forms.PictureBox()
        Me.PictureA_19 = New System.Windows.Forms.PictureBox()
        Me.PictureA_18 = New System.Windows.Forms.PictureBox()
        Me.PictureA_17 = New System.Windows.Forms.PictureBox()
        Me.PictureA_16 = New System.Windows.Forms.PictureBox()
        Me.PictureA_15 = New System.Windows.Forms.PictureBox()
        Me.PictureA_14 = New System.Windows.Forms.PictureBox()
        Me.PictureA_13 = New System.Windows.Forms.PictureBox()
        Me.PictureA_12 = New System.Windows.Forms.PictureBox()
        Me.PictureA_11 = New System.Windows.Forms.PictureBox()
        Me.PictureA_10 = New System.Windows.Forms.PictureBox()
        Me.PictureA_9 = New System.Windows.Forms.PictureBox()
        Me.PictureA_8 = New System.Windows.Forms.PictureBox()
        Me.PictureA_7 = New System.Windows.Forms.PictureBox()
        Me.PictureA_6 = New System.Windows.Forms.PictureBox()
        Me.PictureA_5 = New System.Windows.Forms.PictureBox()
        Me.PictureA_4 = New System.Windows.Forms.PictureBox()
        Me.PictureA_3 = New System.Windows.Forms.PictureBox()
        Me.PictureA_2 = New System.Windows.Forms.PictureBox()
        Me.PictureA_1 = New System.Windows.Forms.PictureBox()
        Me.PictureA_0 = New System.Windows.Forms.PictureBox()
        Me.SSPanel1 = New System.Windows.Forms.Panel()
        Me.GcTabControl1 = New GrapeCity.Win.Containers.GcTabControl()
        Me.GcTabPage1 = New GrapeCity.Win.Containers.GcTabPage()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.cmbHeikinNormal = New GrapeCity.Win.Editors.GcComboBox(Me.components)
        Me.DropDownButton1 = New GrapeCity.Win.Editors.DropDownButton()
        Me.ListHanbetu = New System.Windows.Forms.ListBox()
        Me.Frame5_0 = New System.Windows.Forms.Panel()
        Me.Option_Gazou_4 = New System.Windows.Forms.RadioButton()
        Me.Option_Gazou_3 = New System.Windows.Forms.RadioButton()
        Me.Option_Gazou_2 = New System.Windows.Forms.RadioButton()
        Me.Option_Gazou_1 = New System.Windows.Forms.RadioButton()
        Me.Option_Gazou_0 = New System.Windows.Forms.RadioButton()
        Me.Frame1 = New System.Windows.Forms.Panel()
        Me.Option_Zoom_3 = New System.Windows.Forms.RadioButton()
        Me.Option_Zoom_2 = New System.Windows.Forms.RadioButton()
        Me.Option_Zoom_1 = New System.Windows.Forms.RadioButton()
        Me.Option_Zoom_0 = New System.Windows.Forms.RadioButton()
        Me.GcTabPage2 = New GrapeCity.Win.Containers.GcTabPage()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.cmbHeikinCarton = New GrapeCity.Win.Editors.GcComboBox(Me.components)
        Me.DropDownButton2 = New GrapeCity.Win.Editors.DropDownButton()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.rbCartonBlue = New System.Windows.Forms.RadioButton()
        Me.rbCartonWhite = New System.Windows.Forms.RadioButton()
        Me.rbCartonBlack = New System.Windows.Forms.RadioButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Option_Gazou_Carton_Rear = New System.Windows.Forms.RadioButton()
        Me.Option_Gazou_Carton_Trans = New System.Windows.Forms.RadioButton()
        Me.Option_Gazou_Carton_Crack = New System.Windows.Forms.RadioButton()
        Me.Option_Gazou_Carton_Reflect = New System.Windows.Forms.RadioButton()
        Me.SSRibbon_Right_1 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.SSRibbon1 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.SSRibbon_Right_0 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.panel通常画像 = New System.Windows.Forms.Panel()
        Me.panelカルトン画像 = New System.Windows.Forms.Panel()
        Me.Picture_Carton = New System.Windows.Forms.PictureBox()
        CType(Me.PictureA_99, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureA_98, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureA_97, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureA_96, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureA_95, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureA_94, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureA_93, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureA_92, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureA_91, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureA_90, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureA_89, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureA_88, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureA_87, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureA_86, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureA_85, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureA_84, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureA_83, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureA_82, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureA_81, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureA_80, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureA_79, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureA_78, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureA_77, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureA_76, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureA_75, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureA_74, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureA_73, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureA_72, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureA_71, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureA_70, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureA_59, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureA_58, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureA_57, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureA_56, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureA_55, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureA_54, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureA_53, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureA_52, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureA_51, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureA_50, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureA_49, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureA_48, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureA_47, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureA_46, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureA_45, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureA_44, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureA_43, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureA_42, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureA_41, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureA_40, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureA_69, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureA_68, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureA_67, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureA_66, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureA_65, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureA_64, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureA_63, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureA_62, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureA_61, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureA_60, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureA_39, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureA_38, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureA_37, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureA_36, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureA_35, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureA_34, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureA_33, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureA_32, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureA_31, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureA_30, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureA_29, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureA_28, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureA_27, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureA_26, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureA_25, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureA_24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureA_23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureA_22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureA_21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureA_20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureA_19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureA_18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureA_17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureA_16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureA_15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureA_14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureA_13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureA_12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureA_11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureA_10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureA_9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureA_8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureA_7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureA_6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureA_5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureA_4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureA_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureA_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureA_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureA_0, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SSPanel1.SuspendLayout()
        CType(Me.GcTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GcTabControl1.SuspendLayout()
        Me.GcTabPage1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.cmbHeikinNormal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frame5_0.SuspendLayout()
        Me.Frame1.SuspendLayout()
        Me.GcTabPage2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.cmbHeikinCarton, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.panel通常画像.SuspendLayout()
        Me.panelカルトン画像.SuspendLayout()
        CType(Me.Picture_Carton, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'VScroll1
        '
        resources.ApplyResources(Me.VScroll1, "VScroll1")
        Me.VScroll1.CausesValidation = False
        Me.VScroll1.LargeChange = 1
        Me.VScroll1.Maximum = 1
        Me.VScroll1.Name = "VScroll1"
        '
        'Label1_0
        '
        Me.Label1_0.BackColor = System.Drawing.Color.White
        Me.Label1_0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label1_0, "Label1_0")
        Me.Label1_0.Name = "Label1_0"
        '
        'Label1_1
        '
        Me.Label1_1.BackColor = System.Drawing.Color.White
        Me.Label1_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label1_1, "Label1_1")
        Me.Label1_1.Name = "Label1_1"
        '
        'Label1_2
        '
        Me.Label1_2.BackColor = System.Drawing.Color.White
        Me.Label1_2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label1_2, "Label1_2")
        Me.Label1_2.Name = "Label1_2"
        '
        'Label1_3
        '
        Me.Label1_3.BackColor = System.Drawing.Color.White
        Me.Label1_3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label1_3, "Label1_3")
        Me.Label1_3.Name = "Label1_3"
        '
        'Label1_4
        '
        Me.Label1_4.BackColor = System.Drawing.Color.White
        Me.Label1_4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label1_4, "Label1_4")
        Me.Label1_4.Name = "Label1_4"
        '
        'Label1_5
        '
        Me.Label1_5.BackColor = System.Drawing.Color.White
        Me.Label1_5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label1_5, "Label1_5")
        Me.Label1_5.Name = "Label1_5"
        '
        'Label1_6
        '
        Me.Label1_6.BackColor = System.Drawing.Color.White
        Me.Label1_6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label1_6, "Label1_6")
        Me.Label1_6.Name = "Label1_6"
        '
        'Label1_7
        '
        Me.Label1_7.BackColor = System.Drawing.Color.White
        Me.Label1_7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label1_7, "Label1_7")
        Me.Label1_7.Name = "Label1_7"
        '
        'Label1_8
        '
        Me.Label1_8.BackColor = System.Drawing.Color.White
        Me.Label1_8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label1_8, "Label1_8")
        Me.Label1_8.Name = "Label1_8"
        '
        'Label1_9
        '
        Me.Label1_9.BackColor = System.Drawing.Color.White
        Me.Label1_9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label1_9, "Label1_9")
        Me.Label1_9.Name = "Label1_9"
        '
        'Label1_19
        '
        Me.Label1_19.BackColor = System.Drawing.Color.White
        Me.Label1_19.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label1_19, "Label1_19")
        Me.Label1_19.Name = "Label1_19"
        '
        'Label1_18
        '
        Me.Label1_18.BackColor = System.Drawing.Color.White
        Me.Label1_18.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label1_18, "Label1_18")
        Me.Label1_18.Name = "Label1_18"
        '
        'Label1_17
        '
        Me.Label1_17.BackColor = System.Drawing.Color.White
        Me.Label1_17.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label1_17, "Label1_17")
        Me.Label1_17.Name = "Label1_17"
        '
        'Label1_16
        '
        Me.Label1_16.BackColor = System.Drawing.Color.White
        Me.Label1_16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label1_16, "Label1_16")
        Me.Label1_16.Name = "Label1_16"
        '
        'Label1_15
        '
        Me.Label1_15.BackColor = System.Drawing.Color.White
        Me.Label1_15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label1_15, "Label1_15")
        Me.Label1_15.Name = "Label1_15"
        '
        'Label1_14
        '
        Me.Label1_14.BackColor = System.Drawing.Color.White
        Me.Label1_14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label1_14, "Label1_14")
        Me.Label1_14.Name = "Label1_14"
        '
        'Label1_13
        '
        Me.Label1_13.BackColor = System.Drawing.Color.White
        Me.Label1_13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label1_13, "Label1_13")
        Me.Label1_13.Name = "Label1_13"
        '
        'Label1_12
        '
        Me.Label1_12.BackColor = System.Drawing.Color.White
        Me.Label1_12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label1_12, "Label1_12")
        Me.Label1_12.Name = "Label1_12"
        '
        'Label1_11
        '
        Me.Label1_11.BackColor = System.Drawing.Color.White
        Me.Label1_11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label1_11, "Label1_11")
        Me.Label1_11.Name = "Label1_11"
        '
        'Label1_10
        '
        Me.Label1_10.BackColor = System.Drawing.Color.White
        Me.Label1_10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label1_10, "Label1_10")
        Me.Label1_10.Name = "Label1_10"
        '
        'Label1_29
        '
        Me.Label1_29.BackColor = System.Drawing.Color.White
        Me.Label1_29.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label1_29, "Label1_29")
        Me.Label1_29.Name = "Label1_29"
        '
        'Label1_28
        '
        Me.Label1_28.BackColor = System.Drawing.Color.White
        Me.Label1_28.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label1_28, "Label1_28")
        Me.Label1_28.Name = "Label1_28"
        '
        'Label1_27
        '
        Me.Label1_27.BackColor = System.Drawing.Color.White
        Me.Label1_27.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label1_27, "Label1_27")
        Me.Label1_27.Name = "Label1_27"
        '
        'Label1_26
        '
        Me.Label1_26.BackColor = System.Drawing.Color.White
        Me.Label1_26.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label1_26, "Label1_26")
        Me.Label1_26.Name = "Label1_26"
        '
        'Label1_25
        '
        Me.Label1_25.BackColor = System.Drawing.Color.White
        Me.Label1_25.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label1_25, "Label1_25")
        Me.Label1_25.Name = "Label1_25"
        '
        'Label1_24
        '
        Me.Label1_24.BackColor = System.Drawing.Color.White
        Me.Label1_24.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label1_24, "Label1_24")
        Me.Label1_24.Name = "Label1_24"
        '
        'Label1_23
        '
        Me.Label1_23.BackColor = System.Drawing.Color.White
        Me.Label1_23.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label1_23, "Label1_23")
        Me.Label1_23.Name = "Label1_23"
        '
        'Label1_22
        '
        Me.Label1_22.BackColor = System.Drawing.Color.White
        Me.Label1_22.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label1_22, "Label1_22")
        Me.Label1_22.Name = "Label1_22"
        '
        'Label1_21
        '
        Me.Label1_21.BackColor = System.Drawing.Color.White
        Me.Label1_21.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label1_21, "Label1_21")
        Me.Label1_21.Name = "Label1_21"
        '
        'Label1_20
        '
        Me.Label1_20.BackColor = System.Drawing.Color.White
        Me.Label1_20.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label1_20, "Label1_20")
        Me.Label1_20.Name = "Label1_20"
        '
        'Label1_39
        '
        Me.Label1_39.BackColor = System.Drawing.Color.White
        Me.Label1_39.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label1_39, "Label1_39")
        Me.Label1_39.Name = "Label1_39"
        '
        'Label1_38
        '
        Me.Label1_38.BackColor = System.Drawing.Color.White
        Me.Label1_38.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label1_38, "Label1_38")
        Me.Label1_38.Name = "Label1_38"
        '
        'Label1_37
        '
        Me.Label1_37.BackColor = System.Drawing.Color.White
        Me.Label1_37.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label1_37, "Label1_37")
        Me.Label1_37.Name = "Label1_37"
        '
        'Label1_36
        '
        Me.Label1_36.BackColor = System.Drawing.Color.White
        Me.Label1_36.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label1_36, "Label1_36")
        Me.Label1_36.Name = "Label1_36"
        '
        'Label1_35
        '
        Me.Label1_35.BackColor = System.Drawing.Color.White
        Me.Label1_35.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label1_35, "Label1_35")
        Me.Label1_35.Name = "Label1_35"
        '
        'Label1_34
        '
        Me.Label1_34.BackColor = System.Drawing.Color.White
        Me.Label1_34.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label1_34, "Label1_34")
        Me.Label1_34.Name = "Label1_34"
        '
        'Label1_33
        '
        Me.Label1_33.BackColor = System.Drawing.Color.White
        Me.Label1_33.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label1_33, "Label1_33")
        Me.Label1_33.Name = "Label1_33"
        '
        'Label1_32
        '
        Me.Label1_32.BackColor = System.Drawing.Color.White
        Me.Label1_32.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label1_32, "Label1_32")
        Me.Label1_32.Name = "Label1_32"
        '
        'Label1_31
        '
        Me.Label1_31.BackColor = System.Drawing.Color.White
        Me.Label1_31.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label1_31, "Label1_31")
        Me.Label1_31.Name = "Label1_31"
        '
        'Label1_30
        '
        Me.Label1_30.BackColor = System.Drawing.Color.White
        Me.Label1_30.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label1_30, "Label1_30")
        Me.Label1_30.Name = "Label1_30"
        '
        'Label1_49
        '
        Me.Label1_49.BackColor = System.Drawing.Color.White
        Me.Label1_49.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label1_49, "Label1_49")
        Me.Label1_49.Name = "Label1_49"
        '
        'Label1_48
        '
        Me.Label1_48.BackColor = System.Drawing.Color.White
        Me.Label1_48.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label1_48, "Label1_48")
        Me.Label1_48.Name = "Label1_48"
        '
        'Label1_47
        '
        Me.Label1_47.BackColor = System.Drawing.Color.White
        Me.Label1_47.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label1_47, "Label1_47")
        Me.Label1_47.Name = "Label1_47"
        '
        'Label1_46
        '
        Me.Label1_46.BackColor = System.Drawing.Color.White
        Me.Label1_46.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label1_46, "Label1_46")
        Me.Label1_46.Name = "Label1_46"
        '
        'Label1_45
        '
        Me.Label1_45.BackColor = System.Drawing.Color.White
        Me.Label1_45.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label1_45, "Label1_45")
        Me.Label1_45.Name = "Label1_45"
        '
        'Label1_44
        '
        Me.Label1_44.BackColor = System.Drawing.Color.White
        Me.Label1_44.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label1_44, "Label1_44")
        Me.Label1_44.Name = "Label1_44"
        '
        'Label1_43
        '
        Me.Label1_43.BackColor = System.Drawing.Color.White
        Me.Label1_43.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label1_43, "Label1_43")
        Me.Label1_43.Name = "Label1_43"
        '
        'Label1_42
        '
        Me.Label1_42.BackColor = System.Drawing.Color.White
        Me.Label1_42.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label1_42, "Label1_42")
        Me.Label1_42.Name = "Label1_42"
        '
        'Label1_41
        '
        Me.Label1_41.BackColor = System.Drawing.Color.White
        Me.Label1_41.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label1_41, "Label1_41")
        Me.Label1_41.Name = "Label1_41"
        '
        'Label1_40
        '
        Me.Label1_40.BackColor = System.Drawing.Color.White
        Me.Label1_40.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label1_40, "Label1_40")
        Me.Label1_40.Name = "Label1_40"
        '
        'Label1_59
        '
        Me.Label1_59.BackColor = System.Drawing.Color.White
        Me.Label1_59.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label1_59, "Label1_59")
        Me.Label1_59.Name = "Label1_59"
        '
        'Label1_58
        '
        Me.Label1_58.BackColor = System.Drawing.Color.White
        Me.Label1_58.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label1_58, "Label1_58")
        Me.Label1_58.Name = "Label1_58"
        '
        'Label1_57
        '
        Me.Label1_57.BackColor = System.Drawing.Color.White
        Me.Label1_57.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label1_57, "Label1_57")
        Me.Label1_57.Name = "Label1_57"
        '
        'Label1_56
        '
        Me.Label1_56.BackColor = System.Drawing.Color.White
        Me.Label1_56.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label1_56, "Label1_56")
        Me.Label1_56.Name = "Label1_56"
        '
        'Label1_55
        '
        Me.Label1_55.BackColor = System.Drawing.Color.White
        Me.Label1_55.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label1_55, "Label1_55")
        Me.Label1_55.Name = "Label1_55"
        '
        'Label1_54
        '
        Me.Label1_54.BackColor = System.Drawing.Color.White
        Me.Label1_54.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label1_54, "Label1_54")
        Me.Label1_54.Name = "Label1_54"
        '
        'Label1_53
        '
        Me.Label1_53.BackColor = System.Drawing.Color.White
        Me.Label1_53.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label1_53, "Label1_53")
        Me.Label1_53.Name = "Label1_53"
        '
        'Label1_52
        '
        Me.Label1_52.BackColor = System.Drawing.Color.White
        Me.Label1_52.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label1_52, "Label1_52")
        Me.Label1_52.Name = "Label1_52"
        '
        'Label1_51
        '
        Me.Label1_51.BackColor = System.Drawing.Color.White
        Me.Label1_51.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label1_51, "Label1_51")
        Me.Label1_51.Name = "Label1_51"
        '
        'Label1_50
        '
        Me.Label1_50.BackColor = System.Drawing.Color.White
        Me.Label1_50.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label1_50, "Label1_50")
        Me.Label1_50.Name = "Label1_50"
        '
        'Label1_69
        '
        Me.Label1_69.BackColor = System.Drawing.Color.White
        Me.Label1_69.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label1_69, "Label1_69")
        Me.Label1_69.Name = "Label1_69"
        '
        'Label1_68
        '
        Me.Label1_68.BackColor = System.Drawing.Color.White
        Me.Label1_68.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label1_68, "Label1_68")
        Me.Label1_68.Name = "Label1_68"
        '
        'Label1_67
        '
        Me.Label1_67.BackColor = System.Drawing.Color.White
        Me.Label1_67.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label1_67, "Label1_67")
        Me.Label1_67.Name = "Label1_67"
        '
        'Label1_66
        '
        Me.Label1_66.BackColor = System.Drawing.Color.White
        Me.Label1_66.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label1_66, "Label1_66")
        Me.Label1_66.Name = "Label1_66"
        '
        'Label1_65
        '
        Me.Label1_65.BackColor = System.Drawing.Color.White
        Me.Label1_65.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label1_65, "Label1_65")
        Me.Label1_65.Name = "Label1_65"
        '
        'Label1_64
        '
        Me.Label1_64.BackColor = System.Drawing.Color.White
        Me.Label1_64.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label1_64, "Label1_64")
        Me.Label1_64.Name = "Label1_64"
        '
        'Label1_63
        '
        Me.Label1_63.BackColor = System.Drawing.Color.White
        Me.Label1_63.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label1_63, "Label1_63")
        Me.Label1_63.Name = "Label1_63"
        '
        'Label1_62
        '
        Me.Label1_62.BackColor = System.Drawing.Color.White
        Me.Label1_62.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label1_62, "Label1_62")
        Me.Label1_62.Name = "Label1_62"
        '
        'Label1_61
        '
        Me.Label1_61.BackColor = System.Drawing.Color.White
        Me.Label1_61.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label1_61, "Label1_61")
        Me.Label1_61.Name = "Label1_61"
        '
        'Label1_60
        '
        Me.Label1_60.BackColor = System.Drawing.Color.White
        Me.Label1_60.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label1_60, "Label1_60")
        Me.Label1_60.Name = "Label1_60"
        '
        'Label1_79
        '
        Me.Label1_79.BackColor = System.Drawing.Color.White
        Me.Label1_79.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label1_79, "Label1_79")
        Me.Label1_79.Name = "Label1_79"
        '
        'Label1_78
        '
        Me.Label1_78.BackColor = System.Drawing.Color.White
        Me.Label1_78.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label1_78, "Label1_78")
        Me.Label1_78.Name = "Label1_78"
        '
        'Label1_77
        '
        Me.Label1_77.BackColor = System.Drawing.Color.White
        Me.Label1_77.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label1_77, "Label1_77")
        Me.Label1_77.Name = "Label1_77"
        '
        'Label1_76
        '
        Me.Label1_76.BackColor = System.Drawing.Color.White
        Me.Label1_76.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label1_76, "Label1_76")
        Me.Label1_76.Name = "Label1_76"
        '
        'Label1_75
        '
        Me.Label1_75.BackColor = System.Drawing.Color.White
        Me.Label1_75.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label1_75, "Label1_75")
        Me.Label1_75.Name = "Label1_75"
        '
        'Label1_74
        '
        Me.Label1_74.BackColor = System.Drawing.Color.White
        Me.Label1_74.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label1_74, "Label1_74")
        Me.Label1_74.Name = "Label1_74"
        '
        'Label1_73
        '
        Me.Label1_73.BackColor = System.Drawing.Color.White
        Me.Label1_73.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label1_73, "Label1_73")
        Me.Label1_73.Name = "Label1_73"
        '
        'Label1_72
        '
        Me.Label1_72.BackColor = System.Drawing.Color.White
        Me.Label1_72.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label1_72, "Label1_72")
        Me.Label1_72.Name = "Label1_72"
        '
        'Label1_71
        '
        Me.Label1_71.BackColor = System.Drawing.Color.White
        Me.Label1_71.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label1_71, "Label1_71")
        Me.Label1_71.Name = "Label1_71"
        '
        'Label1_70
        '
        Me.Label1_70.BackColor = System.Drawing.Color.White
        Me.Label1_70.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label1_70, "Label1_70")
        Me.Label1_70.Name = "Label1_70"
        '
        'Label1_89
        '
        Me.Label1_89.BackColor = System.Drawing.Color.White
        Me.Label1_89.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label1_89, "Label1_89")
        Me.Label1_89.Name = "Label1_89"
        '
        'Label1_88
        '
        Me.Label1_88.BackColor = System.Drawing.Color.White
        Me.Label1_88.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label1_88, "Label1_88")
        Me.Label1_88.Name = "Label1_88"
        '
        'Label1_87
        '
        Me.Label1_87.BackColor = System.Drawing.Color.White
        Me.Label1_87.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label1_87, "Label1_87")
        Me.Label1_87.Name = "Label1_87"
        '
        'Label1_86
        '
        Me.Label1_86.BackColor = System.Drawing.Color.White
        Me.Label1_86.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label1_86, "Label1_86")
        Me.Label1_86.Name = "Label1_86"
        '
        'Label1_85
        '
        Me.Label1_85.BackColor = System.Drawing.Color.White
        Me.Label1_85.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label1_85, "Label1_85")
        Me.Label1_85.Name = "Label1_85"
        '
        'Label1_84
        '
        Me.Label1_84.BackColor = System.Drawing.Color.White
        Me.Label1_84.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label1_84, "Label1_84")
        Me.Label1_84.Name = "Label1_84"
        '
        'Label1_83
        '
        Me.Label1_83.BackColor = System.Drawing.Color.White
        Me.Label1_83.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label1_83, "Label1_83")
        Me.Label1_83.Name = "Label1_83"
        '
        'Label1_82
        '
        Me.Label1_82.BackColor = System.Drawing.Color.White
        Me.Label1_82.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label1_82, "Label1_82")
        Me.Label1_82.Name = "Label1_82"
        '
        'Label1_81
        '
        Me.Label1_81.BackColor = System.Drawing.Color.White
        Me.Label1_81.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label1_81, "Label1_81")
        Me.Label1_81.Name = "Label1_81"
        '
        'Label1_80
        '
        Me.Label1_80.BackColor = System.Drawing.Color.White
        Me.Label1_80.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label1_80, "Label1_80")
        Me.Label1_80.Name = "Label1_80"
        '
        'Label1_99
        '
        Me.Label1_99.BackColor = System.Drawing.Color.White
        Me.Label1_99.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label1_99, "Label1_99")
        Me.Label1_99.Name = "Label1_99"
        '
        'Label1_98
        '
        Me.Label1_98.BackColor = System.Drawing.Color.White
        Me.Label1_98.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label1_98, "Label1_98")
        Me.Label1_98.Name = "Label1_98"
        '
        'Label1_97
        '
        Me.Label1_97.BackColor = System.Drawing.Color.White
        Me.Label1_97.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label1_97, "Label1_97")
        Me.Label1_97.Name = "Label1_97"
        '
        'Label1_96
        '
        Me.Label1_96.BackColor = System.Drawing.Color.White
        Me.Label1_96.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label1_96, "Label1_96")
        Me.Label1_96.Name = "Label1_96"
        '
        'Label1_95
        '
        Me.Label1_95.BackColor = System.Drawing.Color.White
        Me.Label1_95.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label1_95, "Label1_95")
        Me.Label1_95.Name = "Label1_95"
        '
        'Label1_94
        '
        Me.Label1_94.BackColor = System.Drawing.Color.White
        Me.Label1_94.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label1_94, "Label1_94")
        Me.Label1_94.Name = "Label1_94"
        '
        'Label1_93
        '
        Me.Label1_93.BackColor = System.Drawing.Color.White
        Me.Label1_93.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label1_93, "Label1_93")
        Me.Label1_93.Name = "Label1_93"
        '
        'Label1_92
        '
        Me.Label1_92.BackColor = System.Drawing.Color.White
        Me.Label1_92.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label1_92, "Label1_92")
        Me.Label1_92.Name = "Label1_92"
        '
        'Label1_91
        '
        Me.Label1_91.BackColor = System.Drawing.Color.White
        Me.Label1_91.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label1_91, "Label1_91")
        Me.Label1_91.Name = "Label1_91"
        '
        'Label1_90
        '
        Me.Label1_90.BackColor = System.Drawing.Color.White
        Me.Label1_90.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label1_90, "Label1_90")
        Me.Label1_90.Name = "Label1_90"
        '
        'pdc1
        '
        Me.pdc1.DocumentName = ""
        '
        'PictureA_99
        '
        Me.PictureA_99.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PictureA_99, "PictureA_99")
        Me.PictureA_99.Name = "PictureA_99"
        Me.PictureA_99.TabStop = False
        '
        'PictureA_98
        '
        Me.PictureA_98.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PictureA_98, "PictureA_98")
        Me.PictureA_98.Name = "PictureA_98"
        Me.PictureA_98.TabStop = False
        '
        'PictureA_97
        '
        Me.PictureA_97.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PictureA_97, "PictureA_97")
        Me.PictureA_97.Name = "PictureA_97"
        Me.PictureA_97.TabStop = False
        '
        'PictureA_96
        '
        Me.PictureA_96.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PictureA_96, "PictureA_96")
        Me.PictureA_96.Name = "PictureA_96"
        Me.PictureA_96.TabStop = False
        '
        'PictureA_95
        '
        Me.PictureA_95.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PictureA_95, "PictureA_95")
        Me.PictureA_95.Name = "PictureA_95"
        Me.PictureA_95.TabStop = False
        '
        'PictureA_94
        '
        Me.PictureA_94.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PictureA_94, "PictureA_94")
        Me.PictureA_94.Name = "PictureA_94"
        Me.PictureA_94.TabStop = False
        '
        'PictureA_93
        '
        Me.PictureA_93.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PictureA_93, "PictureA_93")
        Me.PictureA_93.Name = "PictureA_93"
        Me.PictureA_93.TabStop = False
        '
        'PictureA_92
        '
        Me.PictureA_92.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PictureA_92, "PictureA_92")
        Me.PictureA_92.Name = "PictureA_92"
        Me.PictureA_92.TabStop = False
        '
        'PictureA_91
        '
        Me.PictureA_91.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PictureA_91, "PictureA_91")
        Me.PictureA_91.Name = "PictureA_91"
        Me.PictureA_91.TabStop = False
        '
        'PictureA_90
        '
        Me.PictureA_90.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PictureA_90, "PictureA_90")
        Me.PictureA_90.Name = "PictureA_90"
        Me.PictureA_90.TabStop = False
        '
        'PictureA_89
        '
        Me.PictureA_89.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PictureA_89, "PictureA_89")
        Me.PictureA_89.Name = "PictureA_89"
        Me.PictureA_89.TabStop = False
        '
        'PictureA_88
        '
        Me.PictureA_88.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PictureA_88, "PictureA_88")
        Me.PictureA_88.Name = "PictureA_88"
        Me.PictureA_88.TabStop = False
        '
        'PictureA_87
        '
        Me.PictureA_87.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PictureA_87, "PictureA_87")
        Me.PictureA_87.Name = "PictureA_87"
        Me.PictureA_87.TabStop = False
        '
        'PictureA_86
        '
        Me.PictureA_86.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PictureA_86, "PictureA_86")
        Me.PictureA_86.Name = "PictureA_86"
        Me.PictureA_86.TabStop = False
        '
        'PictureA_85
        '
        Me.PictureA_85.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PictureA_85, "PictureA_85")
        Me.PictureA_85.Name = "PictureA_85"
        Me.PictureA_85.TabStop = False
        '
        'PictureA_84
        '
        Me.PictureA_84.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PictureA_84, "PictureA_84")
        Me.PictureA_84.Name = "PictureA_84"
        Me.PictureA_84.TabStop = False
        '
        'PictureA_83
        '
        Me.PictureA_83.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PictureA_83, "PictureA_83")
        Me.PictureA_83.Name = "PictureA_83"
        Me.PictureA_83.TabStop = False
        '
        'PictureA_82
        '
        Me.PictureA_82.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PictureA_82, "PictureA_82")
        Me.PictureA_82.Name = "PictureA_82"
        Me.PictureA_82.TabStop = False
        '
        'PictureA_81
        '
        Me.PictureA_81.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PictureA_81, "PictureA_81")
        Me.PictureA_81.Name = "PictureA_81"
        Me.PictureA_81.TabStop = False
        '
        'PictureA_80
        '
        Me.PictureA_80.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PictureA_80, "PictureA_80")
        Me.PictureA_80.Name = "PictureA_80"
        Me.PictureA_80.TabStop = False
        '
        'PictureA_79
        '
        Me.PictureA_79.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PictureA_79, "PictureA_79")
        Me.PictureA_79.Name = "PictureA_79"
        Me.PictureA_79.TabStop = False
        '
        'PictureA_78
        '
        Me.PictureA_78.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PictureA_78, "PictureA_78")
        Me.PictureA_78.Name = "PictureA_78"
        Me.PictureA_78.TabStop = False
        '
        'PictureA_77
        '
        Me.PictureA_77.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PictureA_77, "PictureA_77")
        Me.PictureA_77.Name = "PictureA_77"
        Me.PictureA_77.TabStop = False
        '
        'PictureA_76
        '
        Me.PictureA_76.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PictureA_76, "PictureA_76")
        Me.PictureA_76.Name = "PictureA_76"
        Me.PictureA_76.TabStop = False
        '
        'PictureA_75
        '
        Me.PictureA_75.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PictureA_75, "PictureA_75")
        Me.PictureA_75.Name = "PictureA_75"
        Me.PictureA_75.TabStop = False
        '
        'PictureA_74
        '
        Me.PictureA_74.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PictureA_74, "PictureA_74")
        Me.PictureA_74.Name = "PictureA_74"
        Me.PictureA_74.TabStop = False
        '
        'PictureA_73
        '
        Me.PictureA_73.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PictureA_73, "PictureA_73")
        Me.PictureA_73.Name = "PictureA_73"
        Me.PictureA_73.TabStop = False
        '
        'PictureA_72
        '
        Me.PictureA_72.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PictureA_72, "PictureA_72")
        Me.PictureA_72.Name = "PictureA_72"
        Me.PictureA_72.TabStop = False
        '
        'PictureA_71
        '
        Me.PictureA_71.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PictureA_71, "PictureA_71")
        Me.PictureA_71.Name = "PictureA_71"
        Me.PictureA_71.TabStop = False
        '
        'PictureA_70
        '
        Me.PictureA_70.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PictureA_70, "PictureA_70")
        Me.PictureA_70.Name = "PictureA_70"
        Me.PictureA_70.TabStop = False
        '
        'PictureA_59
        '
        Me.PictureA_59.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PictureA_59, "PictureA_59")
        Me.PictureA_59.Name = "PictureA_59"
        Me.PictureA_59.TabStop = False
        '
        'PictureA_58
        '
        Me.PictureA_58.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PictureA_58, "PictureA_58")
        Me.PictureA_58.Name = "PictureA_58"
        Me.PictureA_58.TabStop = False
        '
        'PictureA_57
        '
        Me.PictureA_57.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PictureA_57, "PictureA_57")
        Me.PictureA_57.Name = "PictureA_57"
        Me.PictureA_57.TabStop = False
        '
        'PictureA_56
        '
        Me.PictureA_56.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PictureA_56, "PictureA_56")
        Me.PictureA_56.Name = "PictureA_56"
        Me.PictureA_56.TabStop = False
        '
        'PictureA_55
        '
        Me.PictureA_55.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PictureA_55, "PictureA_55")
        Me.PictureA_55.Name = "PictureA_55"
        Me.PictureA_55.TabStop = False
        '
        'PictureA_54
        '
        Me.PictureA_54.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PictureA_54, "PictureA_54")
        Me.PictureA_54.Name = "PictureA_54"
        Me.PictureA_54.TabStop = False
        '
        'PictureA_53
        '
        Me.PictureA_53.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PictureA_53, "PictureA_53")
        Me.PictureA_53.Name = "PictureA_53"
        Me.PictureA_53.TabStop = False
        '
        'PictureA_52
        '
        Me.PictureA_52.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PictureA_52, "PictureA_52")
        Me.PictureA_52.Name = "PictureA_52"
        Me.PictureA_52.TabStop = False
        '
        'PictureA_51
        '
        Me.PictureA_51.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PictureA_51, "PictureA_51")
        Me.PictureA_51.Name = "PictureA_51"
        Me.PictureA_51.TabStop = False
        '
        'PictureA_50
        '
        Me.PictureA_50.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PictureA_50, "PictureA_50")
        Me.PictureA_50.Name = "PictureA_50"
        Me.PictureA_50.TabStop = False
        '
        'PictureA_49
        '
        Me.PictureA_49.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PictureA_49, "PictureA_49")
        Me.PictureA_49.Name = "PictureA_49"
        Me.PictureA_49.TabStop = False
        '
        'PictureA_48
        '
        Me.PictureA_48.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PictureA_48, "PictureA_48")
        Me.PictureA_48.Name = "PictureA_48"
        Me.PictureA_48.TabStop = False
        '
        'PictureA_47
        '
        Me.PictureA_47.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PictureA_47, "PictureA_47")
        Me.PictureA_47.Name = "PictureA_47"
        Me.PictureA_47.TabStop = False
        '
        'PictureA_46
        '
        Me.PictureA_46.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PictureA_46, "PictureA_46")
        Me.PictureA_46.Name = "PictureA_46"
        Me.PictureA_46.TabStop = False
        '
        'PictureA_45
        '
        Me.PictureA_45.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PictureA_45, "PictureA_45")
        Me.PictureA_45.Name = "PictureA_45"
        Me.PictureA_45.TabStop = False
        '
        'PictureA_44
        '
        Me.PictureA_44.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PictureA_44, "PictureA_44")
        Me.PictureA_44.Name = "PictureA_44"
        Me.PictureA_44.TabStop = False
        '
        'PictureA_43
        '
        Me.PictureA_43.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PictureA_43, "PictureA_43")
        Me.PictureA_43.Name = "PictureA_43"
        Me.PictureA_43.TabStop = False
        '
        'PictureA_42
        '
        Me.PictureA_42.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PictureA_42, "PictureA_42")
        Me.PictureA_42.Name = "PictureA_42"
        Me.PictureA_42.TabStop = False
        '
        'PictureA_41
        '
        Me.PictureA_41.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PictureA_41, "PictureA_41")
        Me.PictureA_41.Name = "PictureA_41"
        Me.PictureA_41.TabStop = False
        '
        'PictureA_40
        '
        Me.PictureA_40.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PictureA_40, "PictureA_40")
        Me.PictureA_40.Name = "PictureA_40"
        Me.PictureA_40.TabStop = False
        '
        'PictureA_69
        '
        Me.PictureA_69.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PictureA_69, "PictureA_69")
        Me.PictureA_69.Name = "PictureA_69"
        Me.PictureA_69.TabStop = False
        '
        'PictureA_68
        '
        Me.PictureA_68.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PictureA_68, "PictureA_68")
        Me.PictureA_68.Name = "PictureA_68"
        Me.PictureA_68.TabStop = False
        '
        'PictureA_67
        '
        Me.PictureA_67.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PictureA_67, "PictureA_67")
        Me.PictureA_67.Name = "PictureA_67"
        Me.PictureA_67.TabStop = False
        '
        'PictureA_66
        '
        Me.PictureA_66.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PictureA_66, "PictureA_66")
        Me.PictureA_66.Name = "PictureA_66"
        Me.PictureA_66.TabStop = False
        '
        'PictureA_65
        '
        Me.PictureA_65.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PictureA_65, "PictureA_65")
        Me.PictureA_65.Name = "PictureA_65"
        Me.PictureA_65.TabStop = False
        '
        'PictureA_64
        '
        Me.PictureA_64.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PictureA_64, "PictureA_64")
        Me.PictureA_64.Name = "PictureA_64"
        Me.PictureA_64.TabStop = False
        '
        'PictureA_63
        '
        Me.PictureA_63.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PictureA_63, "PictureA_63")
        Me.PictureA_63.Name = "PictureA_63"
        Me.PictureA_63.TabStop = False
        '
        'PictureA_62
        '
        Me.PictureA_62.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PictureA_62, "PictureA_62")
        Me.PictureA_62.Name = "PictureA_62"
        Me.PictureA_62.TabStop = False
        '
        'PictureA_61
        '
        Me.PictureA_61.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PictureA_61, "PictureA_61")
        Me.PictureA_61.Name = "PictureA_61"
        Me.PictureA_61.TabStop = False
        '
        'PictureA_60
        '
        Me.PictureA_60.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PictureA_60, "PictureA_60")
        Me.PictureA_60.Name = "PictureA_60"
        Me.PictureA_60.TabStop = False
        '
        'PictureA_39
        '
        Me.PictureA_39.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PictureA_39, "PictureA_39")
        Me.PictureA_39.Name = "PictureA_39"
        Me.PictureA_39.TabStop = False
        '
        'PictureA_38
        '
        Me.PictureA_38.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PictureA_38, "PictureA_38")
        Me.PictureA_38.Name = "PictureA_38"
        Me.PictureA_38.TabStop = False
        '
        'PictureA_37
        '
        Me.PictureA_37.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PictureA_37, "PictureA_37")
        Me.PictureA_37.Name = "PictureA_37"
        Me.PictureA_37.TabStop = False
        '
        'PictureA_36
        '
        Me.PictureA_36.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PictureA_36, "PictureA_36")
        Me.PictureA_36.Name = "PictureA_36"
        Me.PictureA_36.TabStop = False
        '
        'PictureA_35
        '
        Me.PictureA_35.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PictureA_35, "PictureA_35")
        Me.PictureA_35.Name = "PictureA_35"
        Me.PictureA_35.TabStop = False
        '
        'PictureA_34
        '
        Me.PictureA_34.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PictureA_34, "PictureA_34")
        Me.PictureA_34.Name = "PictureA_34"
        Me.PictureA_34.TabStop = False
        '
        'PictureA_33
        '
        Me.PictureA_33.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PictureA_33, "PictureA_33")
        Me.PictureA_33.Name = "PictureA_33"
        Me.PictureA_33.TabStop = False
        '
        'PictureA_32
        '
        Me.PictureA_32.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PictureA_32, "PictureA_32")
        Me.PictureA_32.Name = "PictureA_32"
        Me.PictureA_32.TabStop = False
        '
        'PictureA_31
        '
        Me.PictureA_31.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PictureA_31, "PictureA_31")
        Me.PictureA_31.Name = "PictureA_31"
        Me.PictureA_31.TabStop = False
        '
        'PictureA_30
        '
        Me.PictureA_30.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PictureA_30, "PictureA_30")
        Me.PictureA_30.Name = "PictureA_30"
        Me.PictureA_30.TabStop = False
        '
        'PictureA_29
        '
        Me.PictureA_29.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PictureA_29, "PictureA_29")
        Me.PictureA_29.Name = "PictureA_29"
        Me.PictureA_29.TabStop = False
        '
        'PictureA_28
        '
        Me.PictureA_28.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PictureA_28, "PictureA_28")
        Me.PictureA_28.Name = "PictureA_28"
        Me.PictureA_28.TabStop = False
        '
        'PictureA_27
        '
        Me.PictureA_27.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PictureA_27, "PictureA_27")
        Me.PictureA_27.Name = "PictureA_27"
        Me.PictureA_27.TabStop = False
        '
        'PictureA_26
        '
        Me.PictureA_26.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PictureA_26, "PictureA_26")
        Me.PictureA_26.Name = "PictureA_26"
        Me.PictureA_26.TabStop = False
        '
        'PictureA_25
        '
        Me.PictureA_25.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PictureA_25, "PictureA_25")
        Me.PictureA_25.Name = "PictureA_25"
        Me.PictureA_25.TabStop = False
        '
        'PictureA_24
        '
        Me.PictureA_24.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PictureA_24, "PictureA_24")
        Me.PictureA_24.Name = "PictureA_24"
        Me.PictureA_24.TabStop = False
        '
        'PictureA_23
        '
        Me.PictureA_23.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PictureA_23, "PictureA_23")
        Me.PictureA_23.Name = "PictureA_23"
        Me.PictureA_23.TabStop = False
        '
        'PictureA_22
        '
        Me.PictureA_22.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PictureA_22, "PictureA_22")
        Me.PictureA_22.Name = "PictureA_22"
        Me.PictureA_22.TabStop = False
        '
        'PictureA_21
        '
        Me.PictureA_21.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PictureA_21, "PictureA_21")
        Me.PictureA_21.Name = "PictureA_21"
        Me.PictureA_21.TabStop = False
        '
        'PictureA_20
        '
        Me.PictureA_20.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PictureA_20, "PictureA_20")
        Me.PictureA_20.Name = "PictureA_20"
        Me.PictureA_20.TabStop = False
        '
        'PictureA_19
        '
        Me.PictureA_19.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PictureA_19, "PictureA_19")
        Me.PictureA_19.Name = "PictureA_19"
        Me.PictureA_19.TabStop = False
        '
        'PictureA_18
        '
        Me.PictureA_18.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PictureA_18, "PictureA_18")
        Me.PictureA_18.Name = "PictureA_18"
        Me.PictureA_18.TabStop = False
        '
        'PictureA_17
        '
        Me.PictureA_17.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PictureA_17, "PictureA_17")
        Me.PictureA_17.Name = "PictureA_17"
        Me.PictureA_17.TabStop = False
        '
        'PictureA_16
        '
        Me.PictureA_16.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PictureA_16, "PictureA_16")
        Me.PictureA_16.Name = "PictureA_16"
        Me.PictureA_16.TabStop = False
        '
        'PictureA_15
        '
        Me.PictureA_15.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PictureA_15, "PictureA_15")
        Me.PictureA_15.Name = "PictureA_15"
        Me.PictureA_15.TabStop = False
        '
        'PictureA_14
        '
        Me.PictureA_14.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PictureA_14, "PictureA_14")
        Me.PictureA_14.Name = "PictureA_14"
        Me.PictureA_14.TabStop = False
        '
        'PictureA_13
        '
        Me.PictureA_13.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PictureA_13, "PictureA_13")
        Me.PictureA_13.Name = "PictureA_13"
        Me.PictureA_13.TabStop = False
        '
        'PictureA_12
        '
        Me.PictureA_12.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PictureA_12, "PictureA_12")
        Me.PictureA_12.Name = "PictureA_12"
        Me.PictureA_12.TabStop = False
        '
        'PictureA_11
        '
        Me.PictureA_11.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PictureA_11, "PictureA_11")
        Me.PictureA_11.Name = "PictureA_11"
        Me.PictureA_11.TabStop = False
        '
        'PictureA_10
        '
        Me.PictureA_10.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PictureA_10, "PictureA_10")
        Me.PictureA_10.Name = "PictureA_10"
        Me.PictureA_10.TabStop = False
        '
        'PictureA_9
        '
        Me.PictureA_9.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PictureA_9, "PictureA_9")
        Me.PictureA_9.Name = "PictureA_9"
        Me.PictureA_9.TabStop = False
        '
        'PictureA_8
        '
        Me.PictureA_8.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PictureA_8, "PictureA_8")
        Me.PictureA_8.Name = "PictureA_8"
        Me.PictureA_8.TabStop = False
        '
        'PictureA_7
        '
        Me.PictureA_7.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PictureA_7, "PictureA_7")
        Me.PictureA_7.Name = "PictureA_7"
        Me.PictureA_7.TabStop = False
        '
        'PictureA_6
        '
        Me.PictureA_6.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PictureA_6, "PictureA_6")
        Me.PictureA_6.Name = "PictureA_6"
        Me.PictureA_6.TabStop = False
        '
        'PictureA_5
        '
        Me.PictureA_5.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PictureA_5, "PictureA_5")
        Me.PictureA_5.Name = "PictureA_5"
        Me.PictureA_5.TabStop = False
        '
        'PictureA_4
        '
        Me.PictureA_4.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PictureA_4, "PictureA_4")
        Me.PictureA_4.Name = "PictureA_4"
        Me.PictureA_4.TabStop = False
        '
        'PictureA_3
        '
        Me.PictureA_3.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PictureA_3, "PictureA_3")
        Me.PictureA_3.Name = "PictureA_3"
        Me.PictureA_3.TabStop = False
        '
        'PictureA_2
        '
        Me.PictureA_2.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PictureA_2, "PictureA_2")
        Me.PictureA_2.Name = "PictureA_2"
        Me.PictureA_2.TabStop = False
        '
        'PictureA_1
        '
        Me.PictureA_1.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PictureA_1, "PictureA_1")
        Me.PictureA_1.Name = "PictureA_1"
        Me.PictureA_1.TabStop = False
        '
        'PictureA_0
        '
        Me.PictureA_0.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PictureA_0, "PictureA_0")
        Me.PictureA_0.Name = "PictureA_0"
        Me.PictureA_0.TabStop = False
        '
        'SSPanel1
        '
        resources.ApplyResources(Me.SSPanel1, "SSPanel1")
        Me.SSPanel1.BackColor = System.Drawing.SystemColors.Control
        Me.SSPanel1.Controls.Add(Me.GcTabControl1)
        Me.SSPanel1.Controls.Add(Me.SSRibbon_Right_1)
        Me.SSPanel1.Controls.Add(Me.SSRibbon1)
        Me.SSPanel1.Controls.Add(Me.SSRibbon_Right_0)
        Me.SSPanel1.Name = "SSPanel1"
        '
        'GcTabControl1
        '
        resources.ApplyResources(Me.GcTabControl1, "GcTabControl1")
        Me.GcTabControl1.Name = "GcTabControl1"
        Me.GcTabControl1.OutLineColor = System.Drawing.Color.Transparent
        Me.GcTabControl1.TabPages.Add(Me.GcTabPage1)
        Me.GcTabControl1.TabPages.Add(Me.GcTabPage2)
        '
        'GcTabPage1
        '
        Me.GcTabPage1.Controls.Add(Me.Panel2)
        Me.GcTabPage1.Controls.Add(Me.ListHanbetu)
        Me.GcTabPage1.Controls.Add(Me.Frame5_0)
        Me.GcTabPage1.Controls.Add(Me.Frame1)
        resources.ApplyResources(Me.GcTabPage1, "GcTabPage1")
        Me.GcTabPage1.Name = "GcTabPage1"
        Me.GcTabPage1.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.cmbHeikinNormal)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'cmbHeikinNormal
        '
        Me.cmbHeikinNormal.DropDown.AllowResize = False
        Me.cmbHeikinNormal.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbHeikinNormal, "cmbHeikinNormal")
        SubItem67.Value = "平均なし"
        ListItem34.SubItems.AddRange(New GrapeCity.Win.Editors.SubItem() {SubItem67})
        SubItem68.Value = "平均１回"
        ListItem35.SubItems.AddRange(New GrapeCity.Win.Editors.SubItem() {SubItem68})
        SubItem69.Value = "平均２回"
        ListItem36.SubItems.AddRange(New GrapeCity.Win.Editors.SubItem() {SubItem69})
        SubItem70.Value = "平均３回"
        ListItem37.SubItems.AddRange(New GrapeCity.Win.Editors.SubItem() {SubItem70})
        Me.cmbHeikinNormal.Items.AddRange(New GrapeCity.Win.Editors.ListItem() {ListItem34, ListItem35, ListItem36, ListItem37})
        Me.cmbHeikinNormal.ListHeaderPane.Visible = False
        Me.cmbHeikinNormal.Name = "cmbHeikinNormal"
        Me.cmbHeikinNormal.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.cmbHeikinNormal.SideButtons.AddRange(New GrapeCity.Win.Editors.SideButtonBase() {Me.DropDownButton1})
        Me.DropDownButton1.Name = "DropDownButton1"
        '
        'ListHanbetu
        '
        resources.ApplyResources(Me.ListHanbetu, "ListHanbetu")
        Me.ListHanbetu.FormattingEnabled = True
        Me.ListHanbetu.Name = "ListHanbetu"
        Me.ListHanbetu.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        '
        'Frame5_0
        '
        Me.Frame5_0.BackColor = System.Drawing.Color.White
        Me.Frame5_0.Controls.Add(Me.Option_Gazou_4)
        Me.Frame5_0.Controls.Add(Me.Option_Gazou_3)
        Me.Frame5_0.Controls.Add(Me.Option_Gazou_2)
        Me.Frame5_0.Controls.Add(Me.Option_Gazou_1)
        Me.Frame5_0.Controls.Add(Me.Option_Gazou_0)
        resources.ApplyResources(Me.Frame5_0, "Frame5_0")
        Me.Frame5_0.Name = "Frame5_0"
        '
        'Option_Gazou_4
        '
        Me.Option_Gazou_4.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Option_Gazou_4, "Option_Gazou_4")
        Me.Option_Gazou_4.Name = "Option_Gazou_4"
        Me.Option_Gazou_4.UseVisualStyleBackColor = False
        '
        'Option_Gazou_3
        '
        Me.Option_Gazou_3.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Option_Gazou_3, "Option_Gazou_3")
        Me.Option_Gazou_3.Name = "Option_Gazou_3"
        Me.Option_Gazou_3.UseVisualStyleBackColor = False
        '
        'Option_Gazou_2
        '
        Me.Option_Gazou_2.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Option_Gazou_2, "Option_Gazou_2")
        Me.Option_Gazou_2.Name = "Option_Gazou_2"
        Me.Option_Gazou_2.UseVisualStyleBackColor = False
        '
        'Option_Gazou_1
        '
        Me.Option_Gazou_1.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Option_Gazou_1, "Option_Gazou_1")
        Me.Option_Gazou_1.Name = "Option_Gazou_1"
        Me.Option_Gazou_1.UseVisualStyleBackColor = False
        '
        'Option_Gazou_0
        '
        Me.Option_Gazou_0.BackColor = System.Drawing.Color.Transparent
        Me.Option_Gazou_0.Checked = True
        resources.ApplyResources(Me.Option_Gazou_0, "Option_Gazou_0")
        Me.Option_Gazou_0.Name = "Option_Gazou_0"
        Me.Option_Gazou_0.TabStop = True
        Me.Option_Gazou_0.UseVisualStyleBackColor = False
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.Color.White
        Me.Frame1.Controls.Add(Me.Option_Zoom_3)
        Me.Frame1.Controls.Add(Me.Option_Zoom_2)
        Me.Frame1.Controls.Add(Me.Option_Zoom_1)
        Me.Frame1.Controls.Add(Me.Option_Zoom_0)
        resources.ApplyResources(Me.Frame1, "Frame1")
        Me.Frame1.Name = "Frame1"
        '
        'Option_Zoom_3
        '
        Me.Option_Zoom_3.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Option_Zoom_3, "Option_Zoom_3")
        Me.Option_Zoom_3.Name = "Option_Zoom_3"
        Me.Option_Zoom_3.UseVisualStyleBackColor = False
        '
        'Option_Zoom_2
        '
        Me.Option_Zoom_2.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Option_Zoom_2, "Option_Zoom_2")
        Me.Option_Zoom_2.Name = "Option_Zoom_2"
        Me.Option_Zoom_2.UseVisualStyleBackColor = False
        '
        'Option_Zoom_1
        '
        Me.Option_Zoom_1.BackColor = System.Drawing.Color.Transparent
        Me.Option_Zoom_1.Checked = True
        resources.ApplyResources(Me.Option_Zoom_1, "Option_Zoom_1")
        Me.Option_Zoom_1.Name = "Option_Zoom_1"
        Me.Option_Zoom_1.TabStop = True
        Me.Option_Zoom_1.UseVisualStyleBackColor = False
        '
        'Option_Zoom_0
        '
        Me.Option_Zoom_0.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Option_Zoom_0, "Option_Zoom_0")
        Me.Option_Zoom_0.Name = "Option_Zoom_0"
        Me.Option_Zoom_0.UseVisualStyleBackColor = False
        '
        'GcTabPage2
        '
        Me.GcTabPage2.Controls.Add(Me.Panel3)
        Me.GcTabPage2.Controls.Add(Me.Panel4)
        Me.GcTabPage2.Controls.Add(Me.Panel1)
        resources.ApplyResources(Me.GcTabPage2, "GcTabPage2")
        Me.GcTabPage2.Name = "GcTabPage2"
        Me.GcTabPage2.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.cmbHeikinCarton)
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.Name = "Panel3"
        '
        'cmbHeikinCarton
        '
        Me.cmbHeikinCarton.DropDown.AllowResize = False
        Me.cmbHeikinCarton.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbHeikinCarton, "cmbHeikinCarton")
        SubItem71.Value = "平均なし"
        ListItem38.SubItems.AddRange(New GrapeCity.Win.Editors.SubItem() {SubItem71})
        SubItem72.Value = "平均１回"
        ListItem39.SubItems.AddRange(New GrapeCity.Win.Editors.SubItem() {SubItem72})
        SubItem73.Value = "平均２回"
        ListItem40.SubItems.AddRange(New GrapeCity.Win.Editors.SubItem() {SubItem73})
        SubItem74.Value = "平均３回"
        ListItem41.SubItems.AddRange(New GrapeCity.Win.Editors.SubItem() {SubItem74})
        Me.cmbHeikinCarton.Items.AddRange(New GrapeCity.Win.Editors.ListItem() {ListItem38, ListItem39, ListItem40, ListItem41})
        Me.cmbHeikinCarton.ListHeaderPane.Visible = False
        Me.cmbHeikinCarton.Name = "cmbHeikinCarton"
        Me.cmbHeikinCarton.SideButtons.AddRange(New GrapeCity.Win.Editors.SideButtonBase() {Me.DropDownButton2})
        Me.DropDownButton2.Name = "DropDownButton2"
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.White
        Me.Panel4.Controls.Add(Me.rbCartonBlue)
        Me.Panel4.Controls.Add(Me.rbCartonWhite)
        Me.Panel4.Controls.Add(Me.rbCartonBlack)
        resources.ApplyResources(Me.Panel4, "Panel4")
        Me.Panel4.Name = "Panel4"
        '
        'rbCartonBlue
        '
        Me.rbCartonBlue.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.rbCartonBlue, "rbCartonBlue")
        Me.rbCartonBlue.Name = "rbCartonBlue"
        Me.rbCartonBlue.UseVisualStyleBackColor = False
        '
        'rbCartonWhite
        '
        Me.rbCartonWhite.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.rbCartonWhite, "rbCartonWhite")
        Me.rbCartonWhite.Name = "rbCartonWhite"
        Me.rbCartonWhite.UseVisualStyleBackColor = False
        '
        'rbCartonBlack
        '
        Me.rbCartonBlack.BackColor = System.Drawing.Color.Transparent
        Me.rbCartonBlack.Checked = True
        resources.ApplyResources(Me.rbCartonBlack, "rbCartonBlack")
        Me.rbCartonBlack.Name = "rbCartonBlack"
        Me.rbCartonBlack.TabStop = True
        Me.rbCartonBlack.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.Option_Gazou_Carton_Rear)
        Me.Panel1.Controls.Add(Me.Option_Gazou_Carton_Trans)
        Me.Panel1.Controls.Add(Me.Option_Gazou_Carton_Crack)
        Me.Panel1.Controls.Add(Me.Option_Gazou_Carton_Reflect)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'Option_Gazou_Carton_Rear
        '
        Me.Option_Gazou_Carton_Rear.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Option_Gazou_Carton_Rear, "Option_Gazou_Carton_Rear")
        Me.Option_Gazou_Carton_Rear.Name = "Option_Gazou_Carton_Rear"
        Me.Option_Gazou_Carton_Rear.UseVisualStyleBackColor = False
        '
        'Option_Gazou_Carton_Trans
        '
        Me.Option_Gazou_Carton_Trans.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Option_Gazou_Carton_Trans, "Option_Gazou_Carton_Trans")
        Me.Option_Gazou_Carton_Trans.Name = "Option_Gazou_Carton_Trans"
        Me.Option_Gazou_Carton_Trans.UseVisualStyleBackColor = False
        '
        'Option_Gazou_Carton_Crack
        '
        Me.Option_Gazou_Carton_Crack.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Option_Gazou_Carton_Crack, "Option_Gazou_Carton_Crack")
        Me.Option_Gazou_Carton_Crack.Name = "Option_Gazou_Carton_Crack"
        Me.Option_Gazou_Carton_Crack.UseVisualStyleBackColor = False
        '
        'Option_Gazou_Carton_Reflect
        '
        Me.Option_Gazou_Carton_Reflect.BackColor = System.Drawing.Color.Transparent
        Me.Option_Gazou_Carton_Reflect.Checked = True
        resources.ApplyResources(Me.Option_Gazou_Carton_Reflect, "Option_Gazou_Carton_Reflect")
        Me.Option_Gazou_Carton_Reflect.Name = "Option_Gazou_Carton_Reflect"
        Me.Option_Gazou_Carton_Reflect.TabStop = True
        Me.Option_Gazou_Carton_Reflect.UseVisualStyleBackColor = False
        '
        'SSRibbon_Right_1
        '
        Me.SSRibbon_Right_1.ActiveImage = CType(resources.GetObject("SSRibbon_Right_1.ActiveImage"), System.Drawing.Image)
        Me.SSRibbon_Right_1.BackColor = System.Drawing.Color.White
        Me.SSRibbon_Right_1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SSRibbon_Right_1.DefaultImage = CType(resources.GetObject("SSRibbon_Right_1.DefaultImage"), System.Drawing.Image)
        Me.SSRibbon_Right_1.DisableImage = CType(resources.GetObject("SSRibbon_Right_1.DisableImage"), System.Drawing.Image)
        resources.ApplyResources(Me.SSRibbon_Right_1, "SSRibbon_Right_1")
        Me.SSRibbon_Right_1.HoverImage = CType(resources.GetObject("SSRibbon_Right_1.HoverImage"), System.Drawing.Image)
        Me.SSRibbon_Right_1.Name = "SSRibbon_Right_1"
        Me.SSRibbon_Right_1.NormalImage = CType(resources.GetObject("SSRibbon_Right_1.NormalImage"), System.Drawing.Image)
        Me.SSRibbon_Right_1.PressedImage = CType(resources.GetObject("SSRibbon_Right_1.PressedImage"), System.Drawing.Image)
        Me.SSRibbon_Right_1.TabStop = False
        Me.SSRibbon_Right_1.UseVisualStyleBackColor = False
        '
        'SSRibbon1
        '
        Me.SSRibbon1.ActiveImage = CType(resources.GetObject("SSRibbon1.ActiveImage"), System.Drawing.Image)
        Me.SSRibbon1.BackColor = System.Drawing.Color.White
        Me.SSRibbon1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SSRibbon1.DefaultImage = CType(resources.GetObject("SSRibbon1.DefaultImage"), System.Drawing.Image)
        Me.SSRibbon1.DisableImage = CType(resources.GetObject("SSRibbon1.DisableImage"), System.Drawing.Image)
        resources.ApplyResources(Me.SSRibbon1, "SSRibbon1")
        Me.SSRibbon1.HoverImage = CType(resources.GetObject("SSRibbon1.HoverImage"), System.Drawing.Image)
        Me.SSRibbon1.Name = "SSRibbon1"
        Me.SSRibbon1.NormalImage = CType(resources.GetObject("SSRibbon1.NormalImage"), System.Drawing.Image)
        Me.SSRibbon1.PressedImage = CType(resources.GetObject("SSRibbon1.PressedImage"), System.Drawing.Image)
        Me.SSRibbon1.TabStop = False
        Me.SSRibbon1.UseVisualStyleBackColor = False
        '
        'SSRibbon_Right_0
        '
        Me.SSRibbon_Right_0.ActiveImage = CType(resources.GetObject("SSRibbon_Right_0.ActiveImage"), System.Drawing.Image)
        Me.SSRibbon_Right_0.BackColor = System.Drawing.Color.White
        Me.SSRibbon_Right_0.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SSRibbon_Right_0.DefaultImage = CType(resources.GetObject("SSRibbon_Right_0.DefaultImage"), System.Drawing.Image)
        Me.SSRibbon_Right_0.DisableImage = CType(resources.GetObject("SSRibbon_Right_0.DisableImage"), System.Drawing.Image)
        resources.ApplyResources(Me.SSRibbon_Right_0, "SSRibbon_Right_0")
        Me.SSRibbon_Right_0.HoverImage = CType(resources.GetObject("SSRibbon_Right_0.HoverImage"), System.Drawing.Image)
        Me.SSRibbon_Right_0.Name = "SSRibbon_Right_0"
        Me.SSRibbon_Right_0.NormalImage = CType(resources.GetObject("SSRibbon_Right_0.NormalImage"), System.Drawing.Image)
        Me.SSRibbon_Right_0.PressedImage = CType(resources.GetObject("SSRibbon_Right_0.PressedImage"), System.Drawing.Image)
        Me.SSRibbon_Right_0.TabStop = False
        Me.SSRibbon_Right_0.UseVisualStyleBackColor = False
        '
        'panel通常画像
        '
        resources.ApplyResources(Me.panel通常画像, "panel通常画像")
        Me.panel通常画像.Controls.Add(Me.PictureA_0)
        Me.panel通常画像.Controls.Add(Me.Label1_99)
        Me.panel通常画像.Controls.Add(Me.PictureA_1)
        Me.panel通常画像.Controls.Add(Me.Label1_98)
        Me.panel通常画像.Controls.Add(Me.PictureA_2)
        Me.panel通常画像.Controls.Add(Me.Label1_97)
        Me.panel通常画像.Controls.Add(Me.PictureA_3)
        Me.panel通常画像.Controls.Add(Me.Label1_96)
        Me.panel通常画像.Controls.Add(Me.PictureA_4)
        Me.panel通常画像.Controls.Add(Me.Label1_95)
        Me.panel通常画像.Controls.Add(Me.PictureA_5)
        Me.panel通常画像.Controls.Add(Me.Label1_94)
        Me.panel通常画像.Controls.Add(Me.PictureA_6)
        Me.panel通常画像.Controls.Add(Me.Label1_93)
        Me.panel通常画像.Controls.Add(Me.PictureA_7)
        Me.panel通常画像.Controls.Add(Me.Label1_92)
        Me.panel通常画像.Controls.Add(Me.PictureA_8)
        Me.panel通常画像.Controls.Add(Me.Label1_91)
        Me.panel通常画像.Controls.Add(Me.PictureA_9)
        Me.panel通常画像.Controls.Add(Me.Label1_90)
        Me.panel通常画像.Controls.Add(Me.PictureA_10)
        Me.panel通常画像.Controls.Add(Me.Label1_89)
        Me.panel通常画像.Controls.Add(Me.PictureA_11)
        Me.panel通常画像.Controls.Add(Me.Label1_88)
        Me.panel通常画像.Controls.Add(Me.PictureA_12)
        Me.panel通常画像.Controls.Add(Me.Label1_87)
        Me.panel通常画像.Controls.Add(Me.PictureA_13)
        Me.panel通常画像.Controls.Add(Me.Label1_86)
        Me.panel通常画像.Controls.Add(Me.PictureA_14)
        Me.panel通常画像.Controls.Add(Me.Label1_85)
        Me.panel通常画像.Controls.Add(Me.PictureA_15)
        Me.panel通常画像.Controls.Add(Me.Label1_84)
        Me.panel通常画像.Controls.Add(Me.PictureA_16)
        Me.panel通常画像.Controls.Add(Me.Label1_83)
        Me.panel通常画像.Controls.Add(Me.PictureA_17)
        Me.panel通常画像.Controls.Add(Me.Label1_82)
        Me.panel通常画像.Controls.Add(Me.PictureA_18)
        Me.panel通常画像.Controls.Add(Me.Label1_81)
        Me.panel通常画像.Controls.Add(Me.PictureA_19)
        Me.panel通常画像.Controls.Add(Me.Label1_80)
        Me.panel通常画像.Controls.Add(Me.PictureA_20)
        Me.panel通常画像.Controls.Add(Me.Label1_79)
        Me.panel通常画像.Controls.Add(Me.PictureA_21)
        Me.panel通常画像.Controls.Add(Me.Label1_78)
        Me.panel通常画像.Controls.Add(Me.PictureA_22)
        Me.panel通常画像.Controls.Add(Me.Label1_77)
        Me.panel通常画像.Controls.Add(Me.PictureA_23)
        Me.panel通常画像.Controls.Add(Me.Label1_76)
        Me.panel通常画像.Controls.Add(Me.PictureA_24)
        Me.panel通常画像.Controls.Add(Me.Label1_75)
        Me.panel通常画像.Controls.Add(Me.PictureA_25)
        Me.panel通常画像.Controls.Add(Me.Label1_74)
        Me.panel通常画像.Controls.Add(Me.PictureA_26)
        Me.panel通常画像.Controls.Add(Me.Label1_73)
        Me.panel通常画像.Controls.Add(Me.PictureA_27)
        Me.panel通常画像.Controls.Add(Me.Label1_72)
        Me.panel通常画像.Controls.Add(Me.PictureA_28)
        Me.panel通常画像.Controls.Add(Me.Label1_71)
        Me.panel通常画像.Controls.Add(Me.PictureA_29)
        Me.panel通常画像.Controls.Add(Me.Label1_70)
        Me.panel通常画像.Controls.Add(Me.PictureA_30)
        Me.panel通常画像.Controls.Add(Me.Label1_69)
        Me.panel通常画像.Controls.Add(Me.PictureA_31)
        Me.panel通常画像.Controls.Add(Me.Label1_68)
        Me.panel通常画像.Controls.Add(Me.PictureA_32)
        Me.panel通常画像.Controls.Add(Me.Label1_67)
        Me.panel通常画像.Controls.Add(Me.PictureA_33)
        Me.panel通常画像.Controls.Add(Me.Label1_66)
        Me.panel通常画像.Controls.Add(Me.PictureA_34)
        Me.panel通常画像.Controls.Add(Me.Label1_65)
        Me.panel通常画像.Controls.Add(Me.PictureA_35)
        Me.panel通常画像.Controls.Add(Me.Label1_64)
        Me.panel通常画像.Controls.Add(Me.PictureA_36)
        Me.panel通常画像.Controls.Add(Me.Label1_63)
        Me.panel通常画像.Controls.Add(Me.PictureA_37)
        Me.panel通常画像.Controls.Add(Me.Label1_62)
        Me.panel通常画像.Controls.Add(Me.PictureA_38)
        Me.panel通常画像.Controls.Add(Me.Label1_61)
        Me.panel通常画像.Controls.Add(Me.PictureA_39)
        Me.panel通常画像.Controls.Add(Me.Label1_60)
        Me.panel通常画像.Controls.Add(Me.PictureA_60)
        Me.panel通常画像.Controls.Add(Me.Label1_59)
        Me.panel通常画像.Controls.Add(Me.PictureA_61)
        Me.panel通常画像.Controls.Add(Me.Label1_58)
        Me.panel通常画像.Controls.Add(Me.PictureA_62)
        Me.panel通常画像.Controls.Add(Me.Label1_57)
        Me.panel通常画像.Controls.Add(Me.PictureA_63)
        Me.panel通常画像.Controls.Add(Me.Label1_56)
        Me.panel通常画像.Controls.Add(Me.PictureA_64)
        Me.panel通常画像.Controls.Add(Me.Label1_55)
        Me.panel通常画像.Controls.Add(Me.PictureA_65)
        Me.panel通常画像.Controls.Add(Me.Label1_54)
        Me.panel通常画像.Controls.Add(Me.PictureA_66)
        Me.panel通常画像.Controls.Add(Me.Label1_53)
        Me.panel通常画像.Controls.Add(Me.PictureA_67)
        Me.panel通常画像.Controls.Add(Me.Label1_52)
        Me.panel通常画像.Controls.Add(Me.PictureA_68)
        Me.panel通常画像.Controls.Add(Me.Label1_51)
        Me.panel通常画像.Controls.Add(Me.PictureA_69)
        Me.panel通常画像.Controls.Add(Me.Label1_50)
        Me.panel通常画像.Controls.Add(Me.PictureA_40)
        Me.panel通常画像.Controls.Add(Me.Label1_49)
        Me.panel通常画像.Controls.Add(Me.PictureA_41)
        Me.panel通常画像.Controls.Add(Me.Label1_48)
        Me.panel通常画像.Controls.Add(Me.PictureA_42)
        Me.panel通常画像.Controls.Add(Me.Label1_47)
        Me.panel通常画像.Controls.Add(Me.PictureA_43)
        Me.panel通常画像.Controls.Add(Me.Label1_46)
        Me.panel通常画像.Controls.Add(Me.PictureA_44)
        Me.panel通常画像.Controls.Add(Me.Label1_45)
        Me.panel通常画像.Controls.Add(Me.PictureA_45)
        Me.panel通常画像.Controls.Add(Me.Label1_44)
        Me.panel通常画像.Controls.Add(Me.PictureA_46)
        Me.panel通常画像.Controls.Add(Me.Label1_43)
        Me.panel通常画像.Controls.Add(Me.PictureA_47)
        Me.panel通常画像.Controls.Add(Me.Label1_42)
        Me.panel通常画像.Controls.Add(Me.PictureA_48)
        Me.panel通常画像.Controls.Add(Me.Label1_41)
        Me.panel通常画像.Controls.Add(Me.PictureA_49)
        Me.panel通常画像.Controls.Add(Me.Label1_40)
        Me.panel通常画像.Controls.Add(Me.PictureA_50)
        Me.panel通常画像.Controls.Add(Me.Label1_39)
        Me.panel通常画像.Controls.Add(Me.PictureA_51)
        Me.panel通常画像.Controls.Add(Me.Label1_38)
        Me.panel通常画像.Controls.Add(Me.PictureA_52)
        Me.panel通常画像.Controls.Add(Me.Label1_37)
        Me.panel通常画像.Controls.Add(Me.PictureA_53)
        Me.panel通常画像.Controls.Add(Me.Label1_36)
        Me.panel通常画像.Controls.Add(Me.PictureA_54)
        Me.panel通常画像.Controls.Add(Me.Label1_35)
        Me.panel通常画像.Controls.Add(Me.PictureA_55)
        Me.panel通常画像.Controls.Add(Me.Label1_34)
        Me.panel通常画像.Controls.Add(Me.PictureA_56)
        Me.panel通常画像.Controls.Add(Me.Label1_33)
        Me.panel通常画像.Controls.Add(Me.PictureA_57)
        Me.panel通常画像.Controls.Add(Me.Label1_32)
        Me.panel通常画像.Controls.Add(Me.PictureA_58)
        Me.panel通常画像.Controls.Add(Me.Label1_31)
        Me.panel通常画像.Controls.Add(Me.PictureA_59)
        Me.panel通常画像.Controls.Add(Me.Label1_30)
        Me.panel通常画像.Controls.Add(Me.PictureA_70)
        Me.panel通常画像.Controls.Add(Me.Label1_29)
        Me.panel通常画像.Controls.Add(Me.PictureA_71)
        Me.panel通常画像.Controls.Add(Me.Label1_28)
        Me.panel通常画像.Controls.Add(Me.PictureA_72)
        Me.panel通常画像.Controls.Add(Me.Label1_27)
        Me.panel通常画像.Controls.Add(Me.PictureA_73)
        Me.panel通常画像.Controls.Add(Me.Label1_26)
        Me.panel通常画像.Controls.Add(Me.PictureA_74)
        Me.panel通常画像.Controls.Add(Me.Label1_25)
        Me.panel通常画像.Controls.Add(Me.PictureA_75)
        Me.panel通常画像.Controls.Add(Me.Label1_24)
        Me.panel通常画像.Controls.Add(Me.PictureA_76)
        Me.panel通常画像.Controls.Add(Me.Label1_23)
        Me.panel通常画像.Controls.Add(Me.PictureA_77)
        Me.panel通常画像.Controls.Add(Me.Label1_22)
        Me.panel通常画像.Controls.Add(Me.PictureA_78)
        Me.panel通常画像.Controls.Add(Me.Label1_21)
        Me.panel通常画像.Controls.Add(Me.PictureA_79)
        Me.panel通常画像.Controls.Add(Me.Label1_20)
        Me.panel通常画像.Controls.Add(Me.PictureA_80)
        Me.panel通常画像.Controls.Add(Me.Label1_19)
        Me.panel通常画像.Controls.Add(Me.PictureA_81)
        Me.panel通常画像.Controls.Add(Me.Label1_18)
        Me.panel通常画像.Controls.Add(Me.PictureA_82)
        Me.panel通常画像.Controls.Add(Me.Label1_17)
        Me.panel通常画像.Controls.Add(Me.PictureA_83)
        Me.panel通常画像.Controls.Add(Me.Label1_16)
        Me.panel通常画像.Controls.Add(Me.PictureA_84)
        Me.panel通常画像.Controls.Add(Me.Label1_15)
        Me.panel通常画像.Controls.Add(Me.PictureA_85)
        Me.panel通常画像.Controls.Add(Me.Label1_14)
        Me.panel通常画像.Controls.Add(Me.PictureA_86)
        Me.panel通常画像.Controls.Add(Me.Label1_13)
        Me.panel通常画像.Controls.Add(Me.PictureA_87)
        Me.panel通常画像.Controls.Add(Me.Label1_12)
        Me.panel通常画像.Controls.Add(Me.PictureA_88)
        Me.panel通常画像.Controls.Add(Me.Label1_11)
        Me.panel通常画像.Controls.Add(Me.PictureA_89)
        Me.panel通常画像.Controls.Add(Me.Label1_10)
        Me.panel通常画像.Controls.Add(Me.PictureA_90)
        Me.panel通常画像.Controls.Add(Me.Label1_9)
        Me.panel通常画像.Controls.Add(Me.PictureA_91)
        Me.panel通常画像.Controls.Add(Me.Label1_8)
        Me.panel通常画像.Controls.Add(Me.PictureA_92)
        Me.panel通常画像.Controls.Add(Me.Label1_7)
        Me.panel通常画像.Controls.Add(Me.PictureA_93)
        Me.panel通常画像.Controls.Add(Me.Label1_6)
        Me.panel通常画像.Controls.Add(Me.PictureA_94)
        Me.panel通常画像.Controls.Add(Me.Label1_5)
        Me.panel通常画像.Controls.Add(Me.PictureA_95)
        Me.panel通常画像.Controls.Add(Me.Label1_4)
        Me.panel通常画像.Controls.Add(Me.PictureA_96)
        Me.panel通常画像.Controls.Add(Me.Label1_3)
        Me.panel通常画像.Controls.Add(Me.PictureA_97)
        Me.panel通常画像.Controls.Add(Me.Label1_2)
        Me.panel通常画像.Controls.Add(Me.PictureA_98)
        Me.panel通常画像.Controls.Add(Me.Label1_1)
        Me.panel通常画像.Controls.Add(Me.PictureA_99)
        Me.panel通常画像.Controls.Add(Me.Label1_0)
        Me.panel通常画像.Name = "panel通常画像"
        '
        'panelカルトン画像
        '
        resources.ApplyResources(Me.panelカルトン画像, "panelカルトン画像")
        Me.panelカルトン画像.Controls.Add(Me.Picture_Carton)
        Me.panelカルトン画像.Name = "panelカルトン画像"
        '
        'Picture_Carton
        '
        resources.ApplyResources(Me.Picture_Carton, "Picture_Carton")
        Me.Picture_Carton.BackColor = System.Drawing.Color.Black
        Me.Picture_Carton.Name = "Picture_Carton"
        Me.Picture_Carton.TabStop = False
        '
        'Form_Gazou
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.VScroll1)
        Me.Controls.Add(Me.SSPanel1)
        Me.Controls.Add(Me.panel通常画像)
        Me.Controls.Add(Me.panelカルトン画像)
        Me.DoubleBuffered = True
        Me.KeyPreview = True
        Me.Name = "Form_Gazou"
        Me.ShowIcon = False
        CType(Me.PictureA_99, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureA_98, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureA_97, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureA_96, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureA_95, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureA_94, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureA_93, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureA_92, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureA_91, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureA_90, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureA_89, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureA_88, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureA_87, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureA_86, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureA_85, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureA_84, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureA_83, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureA_82, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureA_81, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureA_80, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureA_79, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureA_78, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureA_77, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureA_76, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureA_75, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureA_74, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureA_73, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureA_72, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureA_71, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureA_70, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureA_59, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureA_58, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureA_57, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureA_56, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureA_55, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureA_54, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureA_53, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureA_52, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureA_51, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureA_50, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureA_49, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureA_48, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureA_47, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureA_46, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureA_45, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureA_44, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureA_43, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureA_42, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureA_41, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureA_40, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureA_69, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureA_68, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureA_67, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureA_66, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureA_65, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureA_64, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureA_63, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureA_62, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureA_61, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureA_60, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureA_39, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureA_38, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureA_37, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureA_36, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureA_35, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureA_34, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureA_33, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureA_32, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureA_31, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureA_30, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureA_29, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureA_28, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureA_27, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureA_26, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureA_25, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureA_24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureA_23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureA_22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureA_21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureA_20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureA_19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureA_18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureA_17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureA_16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureA_15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureA_14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureA_13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureA_12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureA_11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureA_10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureA_9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureA_8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureA_7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureA_6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureA_5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureA_4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureA_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureA_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureA_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureA_0, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SSPanel1.ResumeLayout(False)
        CType(Me.GcTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GcTabControl1.ResumeLayout(False)
        Me.GcTabPage1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        CType(Me.cmbHeikinNormal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frame5_0.ResumeLayout(False)
        Me.Frame1.ResumeLayout(False)
        Me.GcTabPage2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        CType(Me.cmbHeikinCarton, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.panel通常画像.ResumeLayout(False)
        Me.panelカルトン画像.ResumeLayout(False)
        CType(Me.Picture_Carton, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
