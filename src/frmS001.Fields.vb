' Declares the controls of frmS001 as fields: GrapeCity shape buttons, tab controls and tab pages,
' radio buttons, check boxes, drop-down buttons, a shortcut component and text boxes. Every field
' is WithEvents, so methods in any part of this partial class can bind to its events with Handles
' clauses. Each field holds Nothing until an instance is assigned, and its handlers fire only
' after that. Option Strict Off allows late binding and implicit narrowing conversions everywhere
' in this part of the class.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports GrapeCity.Win.Editors
Imports GrapeCity.Win.Buttons
Imports GrapeCity.Win.Containers
Imports GrapeCity.Win.PlusPak
Imports System.Windows.Forms

Partial Public Class frmS001
    Inherits System.Windows.Forms.Form
#Region "フォームデザイナで追加したコントロール定義"
    Private WithEvents SSRibbon1_3 As GcShapeButton
    ''' <summary>
    ''' Public WithEvents fields can be read or replaced from outside the form, and assigning a new
    ''' instance moves every Handles binding to that instance and off the old one.
    ''' </summary>
    Public WithEvents SSActiveTabs2_Genmai As GcTabControl
    Private WithEvents SSActiveTabPanel_GenmaiShuyou As GcTabPage
    Public WithEvents SSActiveTabPanel_GenmaiChu As GcTabPage
    Private WithEvents SSActiveTabPanel_GenmaiShou As GcTabPage
    Public WithEvents optSeiryu As GcRadioButton
    Public WithEvents optZenryu As GcRadioButton
    Private WithEvents SSActiveTabs3 As GcTabControl
    Private WithEvents SSActiveTabPanel7 As GcTabPage
    Private WithEvents SSActiveTabPanel8 As GcTabPage
    Private WithEvents SSActiveTabPanel9 As GcTabPage
    Private WithEvents SSActiveTabPanel10 As GcTabPage
    Private WithEvents SSActiveTabPanel2_0 As GcTabPage
    Private WithEvents Shaishutubutton As GcShapeButton
    Private WithEvents Ssokuteibutton As GcShapeButton
    ''' <summary>
    ''' Qualifying the type with its namespace makes the name bind to the editors type, whatever the
    ''' other imported namespaces contain.
    ''' </summary>
    Private WithEvents DropDownButton2 As GrapeCity.Win.Editors.DropDownButton
    Private WithEvents GcShortcut1 As GcShortcut
    Private WithEvents DropDownButton3 As GrapeCity.Win.Editors.DropDownButton
    Public WithEvents chkCode As GcCheckBox
    Private WithEvents DropDownButton9 As GrapeCity.Win.Editors.DropDownButton
    Private WithEvents DropDownButton11 As GrapeCity.Win.Editors.DropDownButton
    Private WithEvents DropDownButton10 As GrapeCity.Win.Editors.DropDownButton
    Private WithEvents DropDownButton12 As GrapeCity.Win.Editors.DropDownButton
    Private WithEvents DropDownButton13 As GrapeCity.Win.Editors.DropDownButton
    Private WithEvents DropDownButton26 As GrapeCity.Win.Editors.DropDownButton
    Public WithEvents SSActiveTabs2_Jyouzou As GcTabControl
    Private WithEvents SSActiveTabPanel_JyouzouDai As GcTabPage
    Private WithEvents SSActiveTabPanel_JyouzouChu As GcTabPage
    Private WithEvents SSActiveTabPanel_JyouzouShou As GcTabPage
    Public WithEvents SSActiveTabs2_Sonohoka As GcTabControl
    Private WithEvents SSActiveTabPanel_Sonohoka As GcTabPage
    Private WithEvents GcTextBox1 As GcTextBox
    Private WithEvents chkUra As GcCheckBox
    Private WithEvents DropDownButton1 As GrapeCity.Win.Editors.DropDownButton
    Private WithEvents chkCompress As GcCheckBox
    Public WithEvents txtSampleno As GcTextBox
    Public WithEvents txtUketukecd As GcTextBox
    Public WithEvents txtNensan_0 As GcTextBox
    Public WithEvents txtKoumoku1_0 As GcTextBox
    Public WithEvents txtKoumoku2_0 As GcTextBox
    Public WithEvents txtKoumoku3_0 As GcTextBox
    Public WithEvents txtKoumoku4_0 As GcTextBox
    Public WithEvents txtMemo As GcTextBox
    ''' <summary>
    ''' Names ending in _1 and _2 are separate scalar fields, not array elements, so code must use
    ''' each one by name and cannot loop over them by index.
    ''' </summary>
    Public WithEvents txtN1_2 As GcTextBox
    Public WithEvents txtN1_1 As GcTextBox
    Public WithEvents txtH1_2 As GcTextBox
    Public WithEvents txtH1_1 As GcTextBox
    Public WithEvents txtA1_2 As GcTextBox
    Public WithEvents txtA1_1 As GcTextBox
    Public WithEvents txtW1_2 As GcTextBox
    Public WithEvents txtW1_1 As GcTextBox
    Public WithEvents txtLotNo_0 As GcTextBox
#End Region

End Class
