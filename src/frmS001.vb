' Declares the fields of a Windows Forms form built in the designer: panels, labels, picture
' boxes, group boxes, numeric spinners and radio buttons, which other parts of this partial class
' lay out and handle. Beside the controls it keeps two integer flags, three references to other
' forms, and public string fields that hold result values and the number-and-date pairs that go
' with them. Each control field is Friend WithEvents, so event handlers can be attached to a
' control by a Handles clause. Other code in the same assembly can also read or replace the
' control through the field.
Imports GrapeCity.Win.Editors
Imports GrapeCity.Win.Buttons

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmS001
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' With WithEvents, assigning a new control to one of these fields moves every Handles-based
    ''' handler from the old instance to the new one, so replacing a control at run time keeps its
    ''' events wired.
    ''' </summary>
    Friend WithEvents SSPanel1 As System.Windows.Forms.Panel
    Friend WithEvents Label32_0 As System.Windows.Forms.Label
    Friend WithEvents lblUketukecd As System.Windows.Forms.Label
    Friend WithEvents lblUketukedate_0 As System.Windows.Forms.Label
    Friend WithEvents lblNensan_0 As System.Windows.Forms.Label
    Friend WithEvents lblHini As System.Windows.Forms.Label
    Friend WithEvents lblHinsyu_0 As System.Windows.Forms.Label
    ''' <summary>
    ''' Line5_0 to Line5_4, and Line23 below, are declared as Label and not as a drawing shape, so
    ''' any code that uses them works through the Label API.
    ''' </summary>
    Friend WithEvents Line5_0 As System.Windows.Forms.Label
    Friend WithEvents lblKoumoku1_0 As System.Windows.Forms.Label
    Friend WithEvents lblKoumoku2_0 As System.Windows.Forms.Label
    Friend WithEvents Line5_1 As System.Windows.Forms.Label
    Friend WithEvents lblKoumoku3_0 As System.Windows.Forms.Label
    Friend WithEvents Line5_2 As System.Windows.Forms.Label
    Friend WithEvents lblMemo_1 As System.Windows.Forms.Label
    Friend WithEvents lblMemo_0 As System.Windows.Forms.Label
    Friend WithEvents Line5_4 As System.Windows.Forms.Label
    Friend WithEvents lblKoumoku4_0 As System.Windows.Forms.Label
    Friend WithEvents Line5_3 As System.Windows.Forms.Label
    Friend WithEvents Label12_0 As System.Windows.Forms.Label
    Friend WithEvents Label46_0 As System.Windows.Forms.Label
    Friend WithEvents Label45_0 As System.Windows.Forms.Label
    Friend WithEvents Label44_0 As System.Windows.Forms.Label
    Friend WithEvents Frame4 As System.Windows.Forms.GroupBox
    Friend WithEvents Picture11_0 As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' A NumericUpDown keeps its Value as a Decimal between Minimum and Maximum, and setting Value
    ''' outside that range throws ArgumentOutOfRangeException, so code that loads stored values into
    ''' txtSokuteitm or txtTubust must keep them in range.
    ''' </summary>
    Friend WithEvents txtSokuteitm As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtTubust As System.Windows.Forms.NumericUpDown
    Friend WithEvents Frame5 As System.Windows.Forms.GroupBox
    Friend WithEvents Picture12_0 As System.Windows.Forms.PictureBox
    Friend WithEvents Frame2 As System.Windows.Forms.GroupBox
    Friend WithEvents Picture12_2 As System.Windows.Forms.PictureBox
    Friend WithEvents Image_GenmaiS As System.Windows.Forms.PictureBox
    Friend WithEvents SSPanel3 As System.Windows.Forms.Panel
    ''' <summary>
    ''' The lblSokutei_h_ labels are separate fields, not a control array, so the number after the
    ''' name cannot be used as an index; code that loops over them must name each one, and the order
    ''' of declaration here means nothing.
    ''' </summary>
    Friend WithEvents lblSokutei_h_0 As System.Windows.Forms.Label
    Friend WithEvents lblSokutei_h_9 As System.Windows.Forms.Label
    Friend WithEvents lblSokutei_h_3 As System.Windows.Forms.Label
    Friend WithEvents lblSokutei_h_1 As System.Windows.Forms.Label
    Friend WithEvents lblSokutei_h_7 As System.Windows.Forms.Label
    Friend WithEvents lblSokutei_h_6 As System.Windows.Forms.Label
    Friend WithEvents lblSokutei_h_5 As System.Windows.Forms.Label
    Friend WithEvents lblSokutei_h_4 As System.Windows.Forms.Label
    Friend WithEvents lblSokutei_h_2 As System.Windows.Forms.Label
    Friend WithEvents lblSokutei_h_11 As System.Windows.Forms.Label
    ''' <summary>
    ''' picMode_0 to picMode_3, with picMode_4 declared further down, are ordinary Panels that also
    ''' stand alone, so any code that switches between them has to refer to each field by name.
    ''' </summary>
    Friend WithEvents picMode_0 As System.Windows.Forms.Panel
    Friend WithEvents picMode_1 As System.Windows.Forms.Panel
    Friend WithEvents picMode_2 As System.Windows.Forms.Panel
    Friend WithEvents picMode_3 As System.Windows.Forms.Panel
    Friend WithEvents Label34_0 As System.Windows.Forms.Label
    Friend WithEvents Label33_0 As System.Windows.Forms.Label
    Friend WithEvents VSDraw1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label11_0 As System.Windows.Forms.Label
    Friend WithEvents Label10_0 As System.Windows.Forms.Label
    Friend WithEvents VSDraw2 As System.Windows.Forms.PictureBox
    Friend WithEvents Label40_0 As System.Windows.Forms.Label
    Friend WithEvents Label39_0 As System.Windows.Forms.Label
    Friend WithEvents VSDraw3 As System.Windows.Forms.PictureBox
    Friend WithEvents Label42_0 As System.Windows.Forms.Label
    Friend WithEvents Label41_0 As System.Windows.Forms.Label
    Friend WithEvents VSDraw4 As System.Windows.Forms.PictureBox
    Friend WithEvents picSeimai As System.Windows.Forms.PictureBox
    Friend WithEvents picGenmai As System.Windows.Forms.PictureBox
    Friend WithEvents picSpace As System.Windows.Forms.PictureBox
    Friend WithEvents picOmote2_1 As System.Windows.Forms.PictureBox
    Friend WithEvents picOmote2_0 As System.Windows.Forms.PictureBox
    Friend WithEvents picOmote_1 As System.Windows.Forms.PictureBox
    Friend WithEvents picOmote_0 As System.Windows.Forms.PictureBox
    Friend WithEvents picDoukatu_1 As System.Windows.Forms.PictureBox
    Friend WithEvents picDoukatu_0 As System.Windows.Forms.PictureBox
    Friend WithEvents Line23 As System.Windows.Forms.Label
    Friend WithEvents picAtumi_1 As System.Windows.Forms.PictureBox
    Friend WithEvents picAtumi_0 As System.Windows.Forms.PictureBox
    Friend WithEvents lblLotNo_0 As System.Windows.Forms.Label
    Friend WithEvents lblFSyousuu2_0 As System.Windows.Forms.Label
    Friend WithEvents lblFSyousuu1_0 As System.Windows.Forms.Label
    Friend WithEvents lblFreeDate_0 As System.Windows.Forms.Label
    Friend WithEvents lblNagasabunpu As System.Windows.Forms.Label
    Friend WithEvents lblHababunpu As System.Windows.Forms.Label
    Friend WithEvents lblAtumibunpu As System.Windows.Forms.Label
    Friend WithEvents lblHakudobunpu As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents lblSoftNo As System.Windows.Forms.Label
    Friend WithEvents pic_Toku As System.Windows.Forms.Label
    Friend WithEvents Image_SeimaiS As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' Standard RadioButtons in the same parent container clear each other when one is checked, so
    ''' optSokutei1 and optSokutei2 act as a pair only while they share a container.
    ''' </summary>
    Friend WithEvents optSokutei2 As System.Windows.Forms.RadioButton
    Friend WithEvents optSokutei1 As System.Windows.Forms.RadioButton
    Friend WithEvents lblKakusiWet As System.Windows.Forms.Label
    Friend WithEvents Panel_精米小分類 As System.Windows.Forms.Panel
    Friend WithEvents Panel_玄米小分類 As System.Windows.Forms.Panel
    Friend WithEvents Panel_醸造小分類 As System.Windows.Forms.Panel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblSokutei_h_8 As System.Windows.Forms.Label
    Friend WithEvents picMode_4 As System.Windows.Forms.Panel
    Friend WithEvents picUra_1 As System.Windows.Forms.PictureBox
    Friend WithEvents picUra_0 As System.Windows.Forms.PictureBox
    Friend WithEvents Label_NewMachine As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lb精米農検 As System.Windows.Forms.Label
    ''' <summary>
    ''' The GrapeCity radio buttons form three sets of four, one for each of the 精米, 玄米 and 醸造用玄米
    ''' prefixes, and each set has its own lb…農検 label; the 平均, 1回目, 2回目 and 3回目 buttons in a set
    ''' are meant to be read together.
    ''' </summary>
    Friend WithEvents btn精米3回目 As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents btn精米2回目 As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents btn精米1回目 As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents btn精米平均 As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents lb玄米農検 As System.Windows.Forms.Label
    Friend WithEvents btn玄米3回目 As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents btn玄米2回目 As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents btn玄米1回目 As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents btn玄米平均 As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents lb醸造用玄米農検 As System.Windows.Forms.Label
    Friend WithEvents btn醸造用玄米3回目 As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents btn醸造用玄米2回目 As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents btn醸造用玄米1回目 As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents btn醸造用玄米平均 As GrapeCity.Win.Buttons.GcRadioButton

    ''' <summary>
    ''' A field declared with Dim at class level is Private and starts at 0, so intFlg and
    ''' GraphHyoji read 0 until some code assigns them.
    ''' </summary>
    Dim intFlg As Integer
    Dim GraphHyoji As Integer
    'ボタンを押した場合に国糧検査かを記憶する(国糧検査⇒True,色彩選別機estimate(最初のタブで表示されているもの)⇒false)
    'ボタンを押された場合に色彩選別機estimateを挟まず、直にパネルを分割するため。

    '精麦の場合にWetであるかを確認

    '精米、玄米、原料小分類、醸造の測定時、一括測定時に表示するフォーム
    Private mFormSokutei As Form_Sokutei
    ''' <summary>
    ''' These form references start as Nothing, so code must create or check a form before it uses
    ''' one; a form that has been closed and disposed cannot be shown again through the same
    ''' reference.
    ''' </summary>
    Private mFormIkkatu As Form_Ikkatu
    Private mFormSyokumi As Form_SokuteiS
    '色彩結果送信用
    Public txtSyokumiti As String
    ''' <summary>
    ''' Public String fields start as Nothing, not as an empty string, and any code holding a
    ''' reference to the form can overwrite them, so a reader should check for Nothing before it
    ''' parses or sends a value.
    ''' </summary>
    Public txtAmirosu As String
    Public txtTanpaku As String
    Public txtDWA As String
    Public txtSuibun As String
    Public txtSibousando As String
    ''' <summary>
    ''' The receipt number and date, and the measurement number and date, are stored as plain
    ''' strings, so nothing here checks their format; whatever builds or reads these values has to
    ''' parse and validate them.
    ''' </summary>
    Public txtK受付番号 As String
    Public txtK測定日付 As String
    Public txtS測定No As String
    Public txtS測定日付 As String

    '表示用分類の名称、コードを取得

End Class
