' Declares the controls held by a designer-generated form, plus four Hashtable fields. The
' controls are check boxes, radio buttons, a shape button, a shortcut component, number, date and
' text editors, drop-down buttons and labels. Editor fields come in pairs whose names differ only
' by F or T, and each pair shares its numeric suffix with a check box or label.
Option Explicit On
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmMainKensaku
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーで必要です。

    Private SSPanel1_4 As Panel
    ''' <summary>
    ''' Friend fields without WithEvents cannot be named in Handles clauses, so any events on these
    ''' check boxes need AddHandler.
    ''' </summary>
    Friend SSCheck1_1049 As GrapeCity.Win.Buttons.GcCheckBox
    Friend SSCheck1_1050 As GrapeCity.Win.Buttons.GcCheckBox
    Friend SSCheck1_1051 As GrapeCity.Win.Buttons.GcCheckBox
    Friend SSCheck1_1048 As GrapeCity.Win.Buttons.GcCheckBox
    ''' <summary>
    ''' The radio buttons share one name prefix and differ only by their trailing index.
    ''' </summary>
    Friend optSyubetu_2 As GrapeCity.Win.Buttons.GcRadioButton
    Friend optSyubetu_3 As GrapeCity.Win.Buttons.GcRadioButton
    Friend SSCheck1_1046 As GrapeCity.Win.Buttons.GcCheckBox
    Friend SSCheck1_1047 As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents SSRibbon1_7 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents GcShortcut1 As GrapeCity.Win.Editors.GcShortcut
    ''' <summary>
    ''' WithEvents lets Handles clauses attach to each of these paired number editors.
    ''' </summary>
    Friend WithEvents imText1_T1125 As GrapeCity.Win.Editors.GcNumber
    Friend WithEvents imText1_F1125 As GrapeCity.Win.Editors.GcNumber
    Friend WithEvents imText1_T1126 As GrapeCity.Win.Editors.GcNumber
    Friend WithEvents imText1_F1126 As GrapeCity.Win.Editors.GcNumber
    Friend WithEvents Label1126 As Label
    Friend WithEvents Label1125 As Label
    Friend WithEvents Label13 As Label
    ''' <summary>
    ''' Each date editor is declared next to a drop-down button.
    ''' </summary>
    Friend WithEvents imText1_T21 As GrapeCity.Win.Editors.GcDateTime
    Friend WithEvents DropDownButton7 As GrapeCity.Win.Editors.DropDownButton
    Friend WithEvents imText1_F21 As GrapeCity.Win.Editors.GcDateTime
    Friend WithEvents DropDownButton8 As GrapeCity.Win.Editors.DropDownButton
    Friend WithEvents SSCheck1_21 As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents Label9 As Label
    Friend WithEvents imText1_T20 As GrapeCity.Win.Editors.GcTextBox
    Friend WithEvents imText1_F20 As GrapeCity.Win.Editors.GcTextBox
    Friend WithEvents SSCheck1_20 As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents imText1_T1141 As GrapeCity.Win.Editors.GcNumber
    Friend WithEvents imText1_F1141 As GrapeCity.Win.Editors.GcNumber
    Friend WithEvents imText1_T1140 As GrapeCity.Win.Editors.GcNumber
    Friend WithEvents imText1_F1140 As GrapeCity.Win.Editors.GcNumber
    Friend WithEvents Label14 As Label
    Friend WithEvents SSCheck1_1140 As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents SSCheck1_1141 As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents Label1140 As Label
    Friend WithEvents Label1141 As Label

    ''' <summary>
    ''' With no initializer, each Hashtable stays Nothing until it is assigned, and it stores
    ''' untyped keys and values.
    ''' </summary>
    Private Hash_W As Hashtable
    Private Hash_B As Hashtable
    Private Hash_J As Hashtable
    Private Hash_O As Hashtable

End Class
