' Declares the designer-managed part of a Windows Forms form: its controls are held as WithEvents
' fields, and a Dispose override frees the designer's component container before the base form
' cleans up.
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports GrapeCity.Win.Editors
Imports GrapeCity.Win.Buttons
Imports GrapeCity.Win.Containers
Imports ADODB
Imports System.Drawing.Color

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMainIchiran
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure the base Dispose still runs if disposing the component container
        ' throws.
        Try
            ' Managed components are released only on an explicit Dispose call (disposing True);
            ' when called from finalization, or when no container was created, this step is
            ' skipped.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers bind with Handles clauses, and assigning a new control to a field
    ''' moves those handlers onto it.
    ''' </summary>
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Image_SonohokaS As System.Windows.Forms.PictureBox
    Friend WithEvents Image_JyouzouS As System.Windows.Forms.PictureBox
    Friend WithEvents picMode_4 As System.Windows.Forms.PictureBox
    Friend WithEvents lb玄米農検_2 As System.Windows.Forms.Label
    ''' <summary>
    ''' A Windows Forms Timer raises Tick on the UI thread, so its handlers can update these
    ''' controls directly.
    ''' </summary>
    Friend WithEvents TimerAutoExit As System.Windows.Forms.Timer
    Friend WithEvents TabPage_玄米米鑑定 As GrapeCity.Win.Containers.GcTabPage
    Friend WithEvents lb米鑑定玄米農検 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents gccbKanteiUnitIbutsu As GrapeCity.Win.Editors.GcComboBox
    Friend WithEvents DropDownButton5 As GrapeCity.Win.Editors.DropDownButton
    Friend WithEvents gccbKanteiUnitIshuKokuryu As GrapeCity.Win.Editors.GcComboBox
    Friend WithEvents DropDownButton4 As GrapeCity.Win.Editors.DropDownButton
    Friend WithEvents Frame_玄米米鑑定 As System.Windows.Forms.PictureBox
    Friend WithEvents TabPage_精米米鑑定 As GrapeCity.Win.Containers.GcTabPage
    Friend WithEvents lb精米JAS_1 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents Frame_精米米鑑定 As System.Windows.Forms.PictureBox
    Friend WithEvents lb精米JAS_2 As System.Windows.Forms.Label

End Class
