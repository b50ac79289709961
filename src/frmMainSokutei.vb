' Partial form class marked as designer-generated that declares, as WithEvents fields, the
' controls for several GrapeCity tab pages and a measurement-mode panel, along with private state
' for flags and references to other forms. It also exposes public string fields that any code
' holding this form can read or write. Because this declaration is Partial, it merges with any
' other partial declarations of frmMainSokutei into a single class.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMainSokutei
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Friend WithEvents means any code in the assembly can reach these controls. Assigning a new
    ''' control to one of these fields detaches Handles-clause handlers from the old instance and
    ''' attaches them to the new one.
    ''' </summary>
    Friend WithEvents SSActiveTabPanel_GenmaiKanteiUnit As GrapeCity.Win.Containers.GcTabPage
    Friend WithEvents lb米鑑定玄米農検モード As System.Windows.Forms.Label
    ''' <summary>
    ''' Four GcRadioButton fields sit together on this tab page. SSActiveTabPanel_SeimaiKomeKantei
    ''' repeats the same four-button arrangement.
    ''' </summary>
    Friend WithEvents btn玄米米鑑定3回目 As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents btn玄米米鑑定2回目 As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents btn玄米米鑑定1回目 As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents btn玄米米鑑定平均 As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents Label34_米鑑定ユニット As System.Windows.Forms.Label
    Friend WithEvents Label35_食味計 As System.Windows.Forms.Label
    Friend WithEvents Label42_黒縦線 As System.Windows.Forms.Label
    Friend WithEvents Frame_玄米米鑑定 As System.Windows.Forms.PictureBox
    Friend WithEvents SSActiveTabPanel_BunpuSuibun As GrapeCity.Win.Containers.GcTabPage
    Friend WithEvents lblSuibunbunpu As System.Windows.Forms.Label
    Friend WithEvents Label45_標準偏差 As System.Windows.Forms.Label
    Friend WithEvents Label46平均値 As System.Windows.Forms.Label
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents gccbKanteiUnitIshuKokuryu As GrapeCity.Win.Editors.GcComboBox
    Friend WithEvents DropDownButton4 As GrapeCity.Win.Editors.DropDownButton
    Friend WithEvents gccbKanteiUnitIbutsu As GrapeCity.Win.Editors.GcComboBox
    Friend WithEvents DropDownButton5 As GrapeCity.Win.Editors.DropDownButton
    Friend WithEvents VSDraw5 As System.Windows.Forms.PictureBox
    Friend WithEvents SSActiveTabPanel_SeimaiKomeKantei As GrapeCity.Win.Containers.GcTabPage
    Friend WithEvents Frame_精米米鑑定 As System.Windows.Forms.PictureBox
    Friend WithEvents lb精米鑑定精米JAS_1 As System.Windows.Forms.Label
    Friend WithEvents btn精米米鑑定3回目 As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents btn精米米鑑定2回目 As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents btn精米米鑑定1回目 As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents btn精米米鑑定平均 As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents Label43_米鑑定ユニット As System.Windows.Forms.Label
    Friend WithEvents Label44_食味計 As System.Windows.Forms.Label
    Friend WithEvents Label47_黒縦線 As System.Windows.Forms.Label
    Friend WithEvents btnQRCode As GrapeCity.Win.Buttons.GcButton
    Friend WithEvents btnKobetsuDataSave As GrapeCity.Win.Buttons.GcButton
    Friend WithEvents Panel_Komekantei_MeasSetting As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label3全粒測定 As System.Windows.Forms.Label
    Friend WithEvents Label2穀粒判別器 As System.Windows.Forms.Label
    ''' <summary>
    ''' This is a standard WinForms ComboBox, unlike the GrapeCity GcComboBox fields above. Its
    ''' SelectedIndex is -1 while no item is selected, so code that reads it must allow for that
    ''' value.
    ''' </summary>
    Friend WithEvents ComboBox_KomeKanteiMeasMode As System.Windows.Forms.ComboBox
    Friend WithEvents Label1米鑑定ユニット As System.Windows.Forms.Label

#Region "変数の宣言"
    'RQCD100仕様変更
    Dim intFlg As Integer
    '2023/04/21 新規改造作業領域　↓↓↓
    Dim GraphHyoji As Integer
    '2023/04/21 新規改造作業領域　↑↑↑
    ''' <summary>
    ''' Dim fields in a class are Private. These form references start as Nothing, and any member
    ''' access before assignment throws NullReferenceException.
    ''' </summary>
    Dim mFormSokutei As Form_Sokutei
    ''' <summary>
    ''' Each of these form fields has its own type, so the field chosen determines which form class
    ''' its members come from.
    ''' </summary>
    Dim mFormSokuteiKomeKantei As Form_SokuteiKomeKantei
    Dim mFormIkkatu As Form_Ikkatu
    Dim mFormIkkatuKomeKantei As Form_IkkatuKomeKantei
    Dim mFormSyokumi As Form_SokuteiS
    '2023/11/20 新規改造作業領域　↓↓↓
    Public txtSyokumiti As String
    ''' <summary>
    ''' These are plain String fields, not controls. Until they are assigned they hold Nothing
    ''' rather than an empty string. The &amp; operator treats Nothing as empty, but calling a
    ''' member such as Length on Nothing throws.
    ''' </summary>
    Public txtAmirosu As String
    Public txtTanpaku As String
    Public txtDWA As String
    Public txtSuibun As String
    Public txtSibousando As String
    Public txtK受付番号 As String
    Public txtK測定日付 As String
    Public txtS測定No As String
    Public txtS測定日付 As String
    '2023/11/20 新規改造作業領域　↑↑↑

    'ID:I0000377の表示順押し間違い防止機能に関する対応
    'S001_各米鑑定・醸造用玄米毎の各ページ戻り位置記憶用変数
    '玄米米鑑定ページ記憶用
    '玄米主要項目用変数
    '精米米鑑定ページ記憶用
    '精米中分類ページ記憶用
    '醸造用玄米ページ記憶用
#End Region

End Class
