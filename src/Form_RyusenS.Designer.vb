<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_RyusenS
    Inherits System.Windows.Forms.Form

    'Form はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form_RyusenS))
        Me.SSPanel1 = New System.Windows.Forms.Panel()
        Me.SSRibbon_Right_3 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.SSPanel3 = New System.Windows.Forms.Panel()
        Me.SSOption_Dan_1 = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.SSOption_Dan_0 = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.Combo_Max = New System.Windows.Forms.ComboBox()
        Me.Combo_Min = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.SSCheck_Tubu_1 = New GrapeCity.Win.Buttons.GcCheckBox()
        Me.SSCheck_Tubu_0 = New GrapeCity.Win.Buttons.GcCheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.SSPanel1.SuspendLayout()
        Me.SSPanel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'SSPanel1
        '
        resources.ApplyResources(Me.SSPanel1, "SSPanel1")
        Me.SSPanel1.Controls.Add(Me.SSRibbon_Right_3)
        Me.SSPanel1.Name = "SSPanel1"
        '
        'SSRibbon_Right_3
        '
        Me.SSRibbon_Right_3.ActiveImage = CType(resources.GetObject("SSRibbon_Right_3.ActiveImage"), System.Drawing.Image)
        Me.SSRibbon_Right_3.BackColor = System.Drawing.Color.White
        Me.SSRibbon_Right_3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SSRibbon_Right_3.DefaultImage = CType(resources.GetObject("SSRibbon_Right_3.DefaultImage"), System.Drawing.Image)
        Me.SSRibbon_Right_3.DisableImage = CType(resources.GetObject("SSRibbon_Right_3.DisableImage"), System.Drawing.Image)
        Me.SSRibbon_Right_3.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.SSRibbon_Right_3, "SSRibbon_Right_3")
        Me.SSRibbon_Right_3.HoverImage = CType(resources.GetObject("SSRibbon_Right_3.HoverImage"), System.Drawing.Image)
        Me.SSRibbon_Right_3.Name = "SSRibbon_Right_3"
        Me.SSRibbon_Right_3.NormalImage = CType(resources.GetObject("SSRibbon_Right_3.NormalImage"), System.Drawing.Image)
        Me.SSRibbon_Right_3.PressedImage = CType(resources.GetObject("SSRibbon_Right_3.PressedImage"), System.Drawing.Image)
        Me.SSRibbon_Right_3.TabStop = False
        Me.SSRibbon_Right_3.UseVisualStyleBackColor = False
        '
        'SSPanel3
        '
        Me.SSPanel3.BackColor = System.Drawing.Color.White
        Me.SSPanel3.Controls.Add(Me.SSOption_Dan_1)
        Me.SSPanel3.Controls.Add(Me.SSOption_Dan_0)
        Me.SSPanel3.Controls.Add(Me.Combo_Max)
        Me.SSPanel3.Controls.Add(Me.Combo_Min)
        Me.SSPanel3.Controls.Add(Me.Label1)
        Me.SSPanel3.Controls.Add(Me.Label6)
        Me.SSPanel3.Controls.Add(Me.Label3)
        Me.SSPanel3.Controls.Add(Me.SSCheck_Tubu_1)
        Me.SSPanel3.Controls.Add(Me.SSCheck_Tubu_0)
        Me.SSPanel3.Controls.Add(Me.Label4)
        Me.SSPanel3.Controls.Add(Me.Label11)
        resources.ApplyResources(Me.SSPanel3, "SSPanel3")
        Me.SSPanel3.Name = "SSPanel3"
        '
        'SSOption_Dan_1
        '
        resources.ApplyResources(Me.SSOption_Dan_1, "SSOption_Dan_1")
        Me.SSOption_Dan_1.Name = "SSOption_Dan_1"
        Me.SSOption_Dan_1.TabStop = True
        Me.SSOption_Dan_1.UseVisualStyleBackColor = True
        '
        'SSOption_Dan_0
        '
        resources.ApplyResources(Me.SSOption_Dan_0, "SSOption_Dan_0")
        Me.SSOption_Dan_0.Name = "SSOption_Dan_0"
        Me.SSOption_Dan_0.TabStop = True
        Me.SSOption_Dan_0.UseVisualStyleBackColor = True
        '
        'Combo_Max
        '
        resources.ApplyResources(Me.Combo_Max, "Combo_Max")
        Me.Combo_Max.FormattingEnabled = True
        Me.Combo_Max.Name = "Combo_Max"
        '
        'Combo_Min
        '
        resources.ApplyResources(Me.Combo_Min, "Combo_Min")
        Me.Combo_Min.FormattingEnabled = True
        Me.Combo_Min.Name = "Combo_Min"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'SSCheck_Tubu_1
        '
        Me.SSCheck_Tubu_1.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.SSCheck_Tubu_1, "SSCheck_Tubu_1")
        Me.SSCheck_Tubu_1.Name = "SSCheck_Tubu_1"
        Me.SSCheck_Tubu_1.UseVisualStyleBackColor = False
        '
        'SSCheck_Tubu_0
        '
        Me.SSCheck_Tubu_0.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.SSCheck_Tubu_0, "SSCheck_Tubu_0")
        Me.SSCheck_Tubu_0.Name = "SSCheck_Tubu_0"
        Me.SSCheck_Tubu_0.UseVisualStyleBackColor = False
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'Form_RyusenS
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        resources.ApplyResources(Me, "$this")
        Me.BackColor = System.Drawing.Color.White
        Me.ControlBox = False
        Me.Controls.Add(Me.SSPanel3)
        Me.Controls.Add(Me.SSPanel1)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "Form_RyusenS"
        Me.SSPanel1.ResumeLayout(False)
        Me.SSPanel3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SSPanel1 As System.Windows.Forms.Panel
    Friend WithEvents SSPanel3 As System.Windows.Forms.Panel
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents SSCheck_Tubu_1 As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents SSCheck_Tubu_0 As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Combo_Min As System.Windows.Forms.ComboBox
    Friend WithEvents Combo_Max As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents SSOption_Dan_0 As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents SSOption_Dan_1 As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents SSRibbon_Right_3 As GrapeCity.Win.Buttons.GcShapeButton
End Class
