<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_IkkatuKomeKantei
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form_IkkatuKomeKantei))
        Me.SSPanel2 = New System.Windows.Forms.Panel()
        Me.SSRibbon_Cancel = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.SSRibbon_Close = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.SSRibbon_Start = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.SSPanel2.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SSPanel2
        '
        Me.SSPanel2.BackColor = System.Drawing.Color.Transparent
        Me.SSPanel2.Controls.Add(Me.SSRibbon_Cancel)
        Me.SSPanel2.Controls.Add(Me.SSRibbon_Close)
        Me.SSPanel2.Controls.Add(Me.SSRibbon_Start)
        resources.ApplyResources(Me.SSPanel2, "SSPanel2")
        Me.SSPanel2.Name = "SSPanel2"
        '
        'SSRibbon_Cancel
        '
        Me.SSRibbon_Cancel.ActiveImage = CType(resources.GetObject("SSRibbon_Cancel.ActiveImage"), System.Drawing.Image)
        Me.SSRibbon_Cancel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SSRibbon_Cancel.DefaultImage = CType(resources.GetObject("SSRibbon_Cancel.DefaultImage"), System.Drawing.Image)
        Me.SSRibbon_Cancel.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.SSRibbon_Cancel, "SSRibbon_Cancel")
        Me.SSRibbon_Cancel.HoverImage = CType(resources.GetObject("SSRibbon_Cancel.HoverImage"), System.Drawing.Image)
        Me.SSRibbon_Cancel.Name = "SSRibbon_Cancel"
        Me.SSRibbon_Cancel.NormalImage = CType(resources.GetObject("SSRibbon_Cancel.NormalImage"), System.Drawing.Image)
        Me.SSRibbon_Cancel.PressedImage = CType(resources.GetObject("SSRibbon_Cancel.PressedImage"), System.Drawing.Image)
        Me.SSRibbon_Cancel.TabStop = False
        Me.SSRibbon_Cancel.UseVisualStyleBackColor = True
        '
        'SSRibbon_Close
        '
        Me.SSRibbon_Close.ActiveImage = CType(resources.GetObject("SSRibbon_Close.ActiveImage"), System.Drawing.Image)
        Me.SSRibbon_Close.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SSRibbon_Close.DefaultImage = CType(resources.GetObject("SSRibbon_Close.DefaultImage"), System.Drawing.Image)
        Me.SSRibbon_Close.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.SSRibbon_Close, "SSRibbon_Close")
        Me.SSRibbon_Close.HoverImage = CType(resources.GetObject("SSRibbon_Close.HoverImage"), System.Drawing.Image)
        Me.SSRibbon_Close.Name = "SSRibbon_Close"
        Me.SSRibbon_Close.NormalImage = CType(resources.GetObject("SSRibbon_Close.NormalImage"), System.Drawing.Image)
        Me.SSRibbon_Close.PressedImage = CType(resources.GetObject("SSRibbon_Close.PressedImage"), System.Drawing.Image)
        Me.SSRibbon_Close.UseVisualStyleBackColor = True
        '
        'SSRibbon_Start
        '
        Me.SSRibbon_Start.ActiveImage = CType(resources.GetObject("SSRibbon_Start.ActiveImage"), System.Drawing.Image)
        Me.SSRibbon_Start.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SSRibbon_Start.DefaultImage = CType(resources.GetObject("SSRibbon_Start.DefaultImage"), System.Drawing.Image)
        Me.SSRibbon_Start.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.SSRibbon_Start, "SSRibbon_Start")
        Me.SSRibbon_Start.HoverImage = CType(resources.GetObject("SSRibbon_Start.HoverImage"), System.Drawing.Image)
        Me.SSRibbon_Start.Name = "SSRibbon_Start"
        Me.SSRibbon_Start.NormalImage = CType(resources.GetObject("SSRibbon_Start.NormalImage"), System.Drawing.Image)
        Me.SSRibbon_Start.PressedImage = CType(resources.GetObject("SSRibbon_Start.PressedImage"), System.Drawing.Image)
        Me.SSRibbon_Start.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Name = "Label1"
        '
        'Timer2
        '
        Me.Timer2.Interval = 60
        '
        'Timer1
        '
        Me.Timer1.Interval = 1
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox1.Image = My.Resources.Resources.komekantei1
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.InitialImage = My.Resources.Resources.komekantei1
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'Form_IkkatuKomeKantei
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me, "$this")
        Me.ControlBox = False
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.SSPanel2)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "Form_IkkatuKomeKantei"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.SSPanel2.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents SSPanel2 As System.Windows.Forms.Panel
    Friend WithEvents SSRibbon_Close As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents SSRibbon_Start As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents SSRibbon_Cancel As GrapeCity.Win.Buttons.GcShapeButton
End Class
