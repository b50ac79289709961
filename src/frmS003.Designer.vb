<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmS003
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents VSDraw1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents vaSpread1 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents vaSpread1_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents SSActiveTabs1_1 As GrapeCity.Win.Containers.GcTabControl
    Friend WithEvents GcTabPage1 As GrapeCity.Win.Containers.GcTabPage
    Friend WithEvents GcTabPage2 As GrapeCity.Win.Containers.GcTabPage
    Friend WithEvents GcTabPage3 As GrapeCity.Win.Containers.GcTabPage
    Friend WithEvents SSOption2_11 As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents SSOption2_10 As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents SSOption2_9 As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents SSOption2_8 As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents SSOption2_7 As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents SSOption2_6 As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents SSOption3_4 As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents SSOption3_7 As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents SSOption3_5 As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents SSOption3_6 As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents SSActiveTabs1_0 As GrapeCity.Win.Containers.GcTabControl
    Friend WithEvents GcTabPage4 As GrapeCity.Win.Containers.GcTabPage
    Friend WithEvents GcTabPage5 As GrapeCity.Win.Containers.GcTabPage
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents SSOption4_3 As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents SSOption4_2 As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents SSOption2_5 As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents SSOption2_4 As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents SSOption2_3 As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents SSOption2_2 As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents SSOption2_1 As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents SSOption2_0 As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents GcTabPage6 As GrapeCity.Win.Containers.GcTabPage
    Friend WithEvents SSOption3_3 As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents SSOption3_1 As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents SSOption3_2 As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents SSOption3_0 As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label2_0 As System.Windows.Forms.Label
    Friend WithEvents Label2_4 As System.Windows.Forms.Label
    Friend WithEvents Label2_3 As System.Windows.Forms.Label
    Friend WithEvents Label2_2 As System.Windows.Forms.Label
    Friend WithEvents Label2_1 As System.Windows.Forms.Label
    Friend WithEvents Text1_4 As GrapeCity.Win.Editors.GcTextBox
    Friend WithEvents GcShortcut1 As GrapeCity.Win.Editors.GcShortcut
    Friend WithEvents Text1_3 As GrapeCity.Win.Editors.GcTextBox
    Friend WithEvents Text1_2 As GrapeCity.Win.Editors.GcTextBox
    Friend WithEvents Text1_1 As GrapeCity.Win.Editors.GcTextBox
    Friend WithEvents Text1_0 As GrapeCity.Win.Editors.GcTextBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents SSRibbon1_2 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents SSRibbon1_4 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents SSRibbon1_5 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents Image_SeimaiS As System.Windows.Forms.Panel
    Friend WithEvents Image_GenmaiS As System.Windows.Forms.Panel
    Friend WithEvents Label3_2 As System.Windows.Forms.Label
    Friend WithEvents Label3_1 As System.Windows.Forms.Label
    Friend WithEvents Label3_0 As System.Windows.Forms.Label
    Friend WithEvents pdc1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents SSOption4_7 As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents SSOption4_6 As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents SSOption5_10 As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents SSOption5_9 As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents SSOption5_8 As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents SSOption5_7 As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents SSOption5_6 As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents SSOption5_3 As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents SSOption5_2 As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents SSOption5_1 As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents SSOption5_0 As GrapeCity.Win.Buttons.GcRadioButton
End Class
