Option Strict Off
Option Explicit On

Imports FarPoint.Win.Spread

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMainSettei
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーで必要です。

    Friend WithEvents Label19 As System.Windows.Forms.Label
    ''' <summary>
    ''' Friend lets any code in the same assembly read or replace these control fields, not just
    ''' this form, so changing a field's name or type can break code outside this class.
    ''' </summary>
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    ''' <summary>
    ''' Each of these fields holds Nothing until an instance is assigned to it, and reading a member
    ''' such as Text before then throws a NullReferenceException.
    ''' </summary>
    Friend WithEvents SSTextBox1304 As System.Windows.Forms.TextBox
    Friend WithEvents SSTextBox1303 As System.Windows.Forms.TextBox
    Friend WithEvents SSTextBox1302 As System.Windows.Forms.TextBox
    Friend WithEvents SSTextBox1301 As System.Windows.Forms.TextBox
    Friend WithEvents SSTextBox1300 As System.Windows.Forms.TextBox
    Friend WithEvents SSTextBox1305 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' A Panel is a container, so hiding or disabling it also hides or disables every control
    ''' placed inside it, whatever each child's own settings are.
    ''' </summary>
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    ''' <summary>
    ''' The order of these declarations has no effect on layout or tab order, which come from each
    ''' control's own properties and its place in its parent's Controls collection.
    ''' </summary>
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    ''' <summary>
    ''' WithEvents lets a Handles clause in any partial file of this class bind to this button's
    ''' events, and assigning a different instance to the field moves those handlers from the old
    ''' button to the new one.
    ''' </summary>
    Friend WithEvents SSRibbon6_3 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents SSRibbon6_4 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents SSRibbon6_5 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents SSFrame3_1 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Check boxes keep their states independently, so unlike the radio button groups declared
    ''' further down, any combination of these boxes can be checked at the same time.
    ''' </summary>
    Friend WithEvents chkJiyuuKensaku_0 As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents chkHyouji_20 As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents chkHyouji_19 As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents chkDispQRCode As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents chkKomeKanteiDispSuibun As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents chkKomeKanteiPrintSuibun As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents chkKomeKanteiPrintHakudo As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents chkKomeKanteiPrintAtumi As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents chkKomeKanteiPrintHaba As GrapeCity.Win.Buttons.GcCheckBox
    ''' <summary>
    ''' A lookup by string through a Controls collection matches each control's Name property, not
    ''' this field, so renaming only the field leaves such lookups as they were.
    ''' </summary>
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents chkKomeKanteiPrintNagasa As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents gclbQRListSrc As GrapeCity.Win.Editors.GcListBox
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    ''' <summary>
    ''' Radio buttons exclude each other only among siblings in the same parent container, so moving
    ''' either QR mode button to another parent lets both be checked at once.
    ''' </summary>
    Friend WithEvents rbQRModeSeimai As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents rbQRModeGenmai As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents GcTimeValidator1 As GrapeCity.Win.Editors.GcTimeValidator
    Friend WithEvents gcbtnQRDown As GrapeCity.Win.Buttons.GcButton
    Friend WithEvents gcbtnQRUp As GrapeCity.Win.Buttons.GcButton
    Friend WithEvents gclbQRListDst As GrapeCity.Win.Editors.GcListBox
    Friend WithEvents gcbtnQRDelete As GrapeCity.Win.Buttons.GcButton
    ''' <summary>
    ''' Assigning Nothing to this field detaches every handler bound with Handles, while a button
    ''' already placed on the form can stay there, so its clicks would then run none of the form's
    ''' code.
    ''' </summary>
    Friend WithEvents gcbtnQRAdd As GrapeCity.Win.Buttons.GcButton
    Friend WithEvents gcbtnQRSettei As GrapeCity.Win.Buttons.GcButton
    Friend WithEvents lbKokuryuKanteiKirikae As System.Windows.Forms.Label
    ''' <summary>
    ''' The two switch buttons rely on sharing one parent container to stay mutually exclusive, the
    ''' same as the QR mode pair.
    ''' </summary>
    Friend WithEvents gcrbKirikae_KomeKantei As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents gcrbKirikae_Kokuryu As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents gcchkCSVAutoSaveSokutei As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents cmdFolderSelectForCSV As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents txtCSVAutoSaveSokutei As GrapeCity.Win.Editors.GcTextBox
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents chkKokuryuHyoujiKikaiHantei As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents chkKokuryuHyoujiKanzenRyu As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents chkKokuryuHyoujiSeiryu As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    ''' <summary>
    ''' gcrbQRCode1 to gcrbQRCode3 give a single choice only while all three keep the same parent
    ''' container. Moving one out lets it be checked together with another.
    ''' </summary>
    Friend WithEvents gcrbQRCode3 As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents gcrbQRCode2 As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents gcrbQRCode1 As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents GroupBox_FolderSelectForQRImage As System.Windows.Forms.GroupBox
    Friend WithEvents cmdFolderSelectForQRImage As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents txtQRimageSaveFolder As GrapeCity.Win.Editors.GcTextBox
    Friend WithEvents gcchkQRimageAutoSaveSokutei As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents gcchkCSVSaveBtnDisplay As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cmdFolderSelectForNewDB As GrapeCity.Win.Buttons.GcShapeButton
    ''' <summary>
    ''' If the declared type of any of these fields is changed, every Handles clause naming an event
    ''' the new type lacks fails at compile time, so the types must stay in step with their
    ''' handlers.
    ''' </summary>
    Friend WithEvents txtNewDBFolder As GrapeCity.Win.Editors.GcTextBox

#Region "---変数定義"

    '*********************************************************************************
    '   変数定義
    '*********************************************************************************
    Dim spIndex As Integer '値指摘フレームID用インデックスカウンタ
    ''' <summary>
    ''' A class-level Dim is Private, so errSw is visible only inside frmMainSettei, in every
    ''' partial file of the class. As an Integer it starts at 0 until code assigns it.
    ''' </summary>
    Dim errSw As Integer

#End Region

End Class
