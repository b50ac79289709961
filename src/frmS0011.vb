' Declares the members of a designer-generated partial form class: its controls, held as public
' WithEvents fields, two private integer fields for a sheet index and an error flag, and a Dispose
' override. Because the fields are WithEvents, a method in the class that names one of them in a
' Handles clause is attached when a control is assigned to that field, and detached when the field
' is reassigned. Being Public, every control can also be read or changed from outside the form.
' Dispose releases the components container first and then hands off to the base form's disposal.
Option Explicit On
Option Strict On

Imports FarPoint.Win.Spread

''' <summary>
''' 環境設定フォーム
''' </summary>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmS0011
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Shape buttons are grouped by the number after SSRibbon (4, 5 or 6), with an index after the
    ''' underscore. Declaration order does not follow index order, and more members of groups 4 and
    ''' 6 are declared further down, so search the whole list when looking for one index.
    ''' </summary>
    Public WithEvents SSRibbon4_0 As GrapeCity.Win.Buttons.GcShapeButton
    Public WithEvents SSRibbon4_5 As GrapeCity.Win.Buttons.GcShapeButton
    Public WithEvents SSRibbon4_4 As GrapeCity.Win.Buttons.GcShapeButton
    Public WithEvents SSRibbon4_3 As GrapeCity.Win.Buttons.GcShapeButton
    Public WithEvents SSRibbon4_2 As GrapeCity.Win.Buttons.GcShapeButton
    Public WithEvents SSRibbon4_1 As GrapeCity.Win.Buttons.GcShapeButton
    Public WithEvents SSRibbon5_5 As GrapeCity.Win.Buttons.GcShapeButton
    Public WithEvents SSRibbon5_4 As GrapeCity.Win.Buttons.GcShapeButton
    Public WithEvents SSRibbon6_1 As GrapeCity.Win.Buttons.GcShapeButton
    Public WithEvents SSRibbon6_0 As GrapeCity.Win.Buttons.GcShapeButton
    Public WithEvents SSRibbon5_3 As GrapeCity.Win.Buttons.GcShapeButton
    Public WithEvents SSRibbon5_2 As GrapeCity.Win.Buttons.GcShapeButton
    Public WithEvents SSRibbon5_1 As GrapeCity.Win.Buttons.GcShapeButton
    Public WithEvents SSRibbon5_0 As GrapeCity.Win.Buttons.GcShapeButton
    ''' <summary>
    ''' Each FpSpread grid in these blocks is followed by a SheetView field with the grid's name
    ''' plus _Sheet1. Keep each pair together when renaming or removing a grid, since cell reads and
    ''' writes go through a SheetView.
    ''' </summary>
    Public WithEvents vaSpread1_0 As FarPoint.Win.Spread.FpSpread
    Public WithEvents vaSpread1_0_Sheet1 As FarPoint.Win.Spread.SheetView
    Public WithEvents SSCommand1_2 As GrapeCity.Win.Buttons.GcShapeButton
    Public WithEvents SSPanel3_3 As System.Windows.Forms.Panel
    Public WithEvents SSFrame2_3 As System.Windows.Forms.GroupBox
    Public WithEvents SSPanel1_3 As System.Windows.Forms.Label
    ''' <summary>
    ''' This text box and txtRS232CS further down are two separate fields, so a value written to one
    ''' is not seen in the other.
    ''' </summary>
    Public WithEvents txtRS232C As GrapeCity.Win.Editors.GcTextBox
    Public WithEvents SSPanel1_1 As System.Windows.Forms.Label
    Public WithEvents SSFrame2_4 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Five radio buttons, suffixed 0 to 4 and declared from highest to lowest. They are separate
    ''' fields rather than an array, so code that turns the chosen option into a value has to test
    ''' each one by name.
    ''' </summary>
    Public WithEvents optTsokudo_4 As GrapeCity.Win.Buttons.GcRadioButton
    Public WithEvents optTsokudo_3 As GrapeCity.Win.Buttons.GcRadioButton
    Public WithEvents optTsokudo_2 As GrapeCity.Win.Buttons.GcRadioButton
    Public WithEvents optTsokudo_1 As GrapeCity.Win.Buttons.GcRadioButton
    Public WithEvents optTsokudo_0 As GrapeCity.Win.Buttons.GcRadioButton
    Public WithEvents SSCommand1_0 As GrapeCity.Win.Buttons.GcShapeButton
    Public WithEvents SSFrame2_1 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' The txtJkoumoku text boxes are split: suffixes 3 to 6 are declared in this block and 0 to 2
    ''' further down. Each one sits next to a Label field.
    ''' </summary>
    Public WithEvents txtJkoumoku_3 As GrapeCity.Win.Editors.GcTextBox
    Public WithEvents SSPanel6_0 As System.Windows.Forms.Label
    ''' <summary>
    ''' The chkHyouji check boxes carry suffixes between 0 and 18 and are declared in three separate
    ''' blocks, here and twice further down. Any loop over them must list every field by name,
    ''' because there is no array to index.
    ''' </summary>
    Public WithEvents chkHyouji_0 As GrapeCity.Win.Buttons.GcCheckBox
    Public WithEvents chkHyouji_6 As GrapeCity.Win.Buttons.GcCheckBox
    Public WithEvents chkHyouji_3 As GrapeCity.Win.Buttons.GcCheckBox
    Public WithEvents chkHyouji_2 As GrapeCity.Win.Buttons.GcCheckBox
    Public WithEvents chkHyouji_18 As GrapeCity.Win.Buttons.GcCheckBox
    Public WithEvents chkHyouji_17 As GrapeCity.Win.Buttons.GcCheckBox
    Public WithEvents chkHyouji_16 As GrapeCity.Win.Buttons.GcCheckBox
    Public WithEvents chkHyouji_15 As GrapeCity.Win.Buttons.GcCheckBox
    Public WithEvents chkHyouji_14 As GrapeCity.Win.Buttons.GcCheckBox
    Public WithEvents chkHyouji_10 As GrapeCity.Win.Buttons.GcCheckBox
    Public WithEvents chkHyouji_9 As GrapeCity.Win.Buttons.GcCheckBox
    Public WithEvents chkHyouji_7 As GrapeCity.Win.Buttons.GcCheckBox
    Public WithEvents txtJkoumoku_6 As GrapeCity.Win.Editors.GcTextBox
    Public WithEvents SSPanel6_3 As System.Windows.Forms.Label
    Public WithEvents txtJkoumoku_5 As GrapeCity.Win.Editors.GcTextBox
    Public WithEvents SSPanel6_2 As System.Windows.Forms.Label
    Public WithEvents txtJkoumoku_4 As GrapeCity.Win.Editors.GcTextBox
    Public WithEvents SSPanel6_1 As System.Windows.Forms.Label
    Public WithEvents SSFrame2_0 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' txtTitle_0 is declared here, while txtTitle_1 to txtTitle_3 sit in the next group box block.
    ''' Each is paired with an SSPanel5 label of the same suffix.
    ''' </summary>
    Public WithEvents txtTitle_0 As GrapeCity.Win.Editors.GcTextBox
    Public WithEvents SSPanel5_0 As System.Windows.Forms.Label
    Public WithEvents SSCommand1_1 As GrapeCity.Win.Buttons.GcShapeButton
    Public WithEvents SSFrame2_2 As System.Windows.Forms.GroupBox
    Public WithEvents txtTitle_3 As GrapeCity.Win.Editors.GcTextBox
    Public WithEvents SSPanel5_3 As System.Windows.Forms.Label
    Public WithEvents txtTitle_2 As GrapeCity.Win.Editors.GcTextBox
    Public WithEvents SSPanel5_2 As System.Windows.Forms.Label
    Public WithEvents txtTitle_1 As GrapeCity.Win.Editors.GcTextBox
    Public WithEvents SSPanel5_1 As System.Windows.Forms.Label
    Public WithEvents SSCommand1_3 As GrapeCity.Win.Buttons.GcShapeButton
    Public WithEvents vaSpread1_1 As FarPoint.Win.Spread.FpSpread
    Public WithEvents vaSpread1_1_Sheet1 As FarPoint.Win.Spread.SheetView
    Public WithEvents vaSpread1_2 As FarPoint.Win.Spread.FpSpread
    Public WithEvents vaSpread1_2_Sheet1 As FarPoint.Win.Spread.SheetView
    Public WithEvents vaSpread1_5 As FarPoint.Win.Spread.FpSpread
    Public WithEvents vaSpread1_5_Sheet1 As FarPoint.Win.Spread.SheetView
    Public WithEvents vaSpread1_4 As FarPoint.Win.Spread.FpSpread
    Public WithEvents vaSpread1_4_Sheet1 As FarPoint.Win.Spread.SheetView
    Public WithEvents vaSpread1_3 As FarPoint.Win.Spread.FpSpread
    Public WithEvents vaSpread1_3_Sheet1 As FarPoint.Win.Spread.SheetView
    ''' <summary>
    ''' GcShortcut is a non-visual component rather than a control placed on the form. It is still
    ''' declared WithEvents, so its events can be handled in this class like those of any control.
    ''' </summary>
    Public WithEvents GcShortcut1 As GrapeCity.Win.Editors.GcShortcut
    ''' <summary>
    ''' This grid has no companion _Sheet1 field, unlike the other vaSpread1 grids, so its sheet is
    ''' reached through the grid's own Sheets collection.
    ''' </summary>
    Public WithEvents vaSpread1_6 As FarPoint.Win.Spread.FpSpread
    Public WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents txtRS232CS As GrapeCity.Win.Editors.GcTextBox
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents chkHyouji_13 As GrapeCity.Win.Buttons.GcCheckBox
    Public WithEvents chkHyouji_12 As GrapeCity.Win.Buttons.GcCheckBox
    Public WithEvents chkHyouji_11 As GrapeCity.Win.Buttons.GcCheckBox
    Public WithEvents txtJkoumoku_2 As GrapeCity.Win.Editors.GcTextBox
    Public WithEvents Label9 As System.Windows.Forms.Label
    Public WithEvents txtJkoumoku_1 As GrapeCity.Win.Editors.GcTextBox
    Public WithEvents Label12 As System.Windows.Forms.Label
    Public WithEvents txtJkoumoku_0 As GrapeCity.Win.Editors.GcTextBox
    Public WithEvents Label16 As System.Windows.Forms.Label
    Public WithEvents chkHyouji_1 As GrapeCity.Win.Buttons.GcCheckBox
    Public WithEvents chkHyouji_4 As GrapeCity.Win.Buttons.GcCheckBox
    Public WithEvents chkHyouji_8 As GrapeCity.Win.Buttons.GcCheckBox
    Public WithEvents SSRibbon6_2 As GrapeCity.Win.Buttons.GcShapeButton
    Public WithEvents SSRibbon4_6 As GrapeCity.Win.Buttons.GcShapeButton
    Public WithEvents SSPanel3_6 As System.Windows.Forms.Panel
    Public WithEvents SSCommand1_6 As GrapeCity.Win.Buttons.GcShapeButton
    Public WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Public WithEvents SSFrame2_5 As System.Windows.Forms.GroupBox
    Public WithEvents SSCommand1_5 As GrapeCity.Win.Buttons.GcShapeButton
    Public WithEvents cmdFsentaku As GrapeCity.Win.Buttons.GcShapeButton
    Public WithEvents SSPanel4_0 As System.Windows.Forms.Label
    Public WithEvents txtDirname As GrapeCity.Win.Editors.GcTextBox
    Public WithEvents SSPanel1_2 As System.Windows.Forms.Label
    ''' <summary>
    ''' Plain WinForms check boxes, numbered in four groups: 1000 to 1004, 1100 to 1103, 1200 to
    ''' 1204 and 1300 to 1304. That makes nineteen boxes, with the 11xx group one box shorter than
    ''' the others.
    ''' </summary>
    Public WithEvents SSCheck1304 As System.Windows.Forms.CheckBox
    Public WithEvents SSCheck1303 As System.Windows.Forms.CheckBox
    Public WithEvents SSCheck1302 As System.Windows.Forms.CheckBox
    Public WithEvents SSCheck1301 As System.Windows.Forms.CheckBox
    Public WithEvents SSCheck1300 As System.Windows.Forms.CheckBox
    Public WithEvents SSCheck1204 As System.Windows.Forms.CheckBox
    Public WithEvents SSCheck1203 As System.Windows.Forms.CheckBox
    Public WithEvents SSCheck1202 As System.Windows.Forms.CheckBox
    Public WithEvents SSCheck1201 As System.Windows.Forms.CheckBox
    Public WithEvents SSCheck1200 As System.Windows.Forms.CheckBox
    Public WithEvents SSCheck1103 As System.Windows.Forms.CheckBox
    Public WithEvents SSCheck1102 As System.Windows.Forms.CheckBox
    Public WithEvents SSCheck1101 As System.Windows.Forms.CheckBox
    Public WithEvents SSCheck1100 As System.Windows.Forms.CheckBox
    Public WithEvents SSCheck1004 As System.Windows.Forms.CheckBox
    Public WithEvents SSCheck1003 As System.Windows.Forms.CheckBox
    Public WithEvents SSCheck1002 As System.Windows.Forms.CheckBox
    Public WithEvents SSCheck1001 As System.Windows.Forms.CheckBox
    Public WithEvents SSCheck1000 As System.Windows.Forms.CheckBox
    Public WithEvents Label21 As System.Windows.Forms.Label
    Public WithEvents Label19 As System.Windows.Forms.Label
    Public WithEvents Label18 As System.Windows.Forms.Label
    Public WithEvents Label17 As System.Windows.Forms.Label
    ''' <summary>
    ''' Six plain text boxes run from 1300 to 1305, one more than the 130x check boxes (1300 to
    ''' 1304). A loop shared between the two sets by index therefore cannot reach SSTextBox1305.
    ''' </summary>
    Public WithEvents SSTextBox1304 As System.Windows.Forms.TextBox
    Public WithEvents SSTextBox1303 As System.Windows.Forms.TextBox
    Public WithEvents SSTextBox1302 As System.Windows.Forms.TextBox
    Public WithEvents SSTextBox1301 As System.Windows.Forms.TextBox
    Public WithEvents SSTextBox1300 As System.Windows.Forms.TextBox
    Public WithEvents SSTextBox1305 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Plain panels and labels with generic numbered names. Their names do not follow the SS
    ''' numbering used elsewhere, so find them by name rather than by pattern.
    ''' </summary>
    Public WithEvents Panel5 As System.Windows.Forms.Panel
    Public WithEvents Panel4 As System.Windows.Forms.Panel
    Public WithEvents Panel3 As System.Windows.Forms.Panel
    Public WithEvents Panel2 As System.Windows.Forms.Panel
    Public WithEvents Label29 As System.Windows.Forms.Label
    Public WithEvents Label28 As System.Windows.Forms.Label
    Public WithEvents Label27 As System.Windows.Forms.Label
    Public WithEvents Label26 As System.Windows.Forms.Label
    Public WithEvents Label25 As System.Windows.Forms.Label
    Public WithEvents Label23 As System.Windows.Forms.Label
    Public WithEvents SSRibbon6_3 As GrapeCity.Win.Buttons.GcShapeButton
    Public WithEvents SSRibbon6_4 As GrapeCity.Win.Buttons.GcShapeButton
    Public WithEvents SSRibbon6_5 As GrapeCity.Win.Buttons.GcShapeButton
    Public WithEvents SSFrame3_1 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Only suffix 0 of chkJiyuuKensaku is declared. Code indexing other suffixes has no field to
    ''' use.
    ''' </summary>
    Public WithEvents chkJiyuuKensaku_0 As GrapeCity.Win.Buttons.GcCheckBox

    'スプレットシートインデックス
    Private spIndex As Integer

    'エラーが発生したかを保持する
    Private errSw As Integer

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is True only when called through Dispose() rather than the finalizer, so
        ' managed objects are touched only then. components stays Nothing if no component was ever
        ' added to the container, hence the check.
        If disposing AndAlso components IsNot Nothing Then
            ' Disposing the container disposes every component registered in it. This runs before
            ' the base call, so those components are released while the form still exists.
            components.Dispose()
        End If
        ' The base call runs in both the disposing and finalizer paths. It releases the form's
        ' window handle and disposes the child controls in its Controls collection, so it must not
        ' be skipped even when components is Nothing.
        MyBase.Dispose(disposing)
    End Sub

End Class
