<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_QRChoose
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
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

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form_QRChoose))
        Me.btnCancel = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.rbQRCode1 = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.rbQRCode2 = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.rbQRCode3 = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.picQRCode = New System.Windows.Forms.PictureBox()
        Me.Label_SelectQR = New System.Windows.Forms.Label()
        Me.GcRadioButton_QRSave = New GrapeCity.Win.Buttons.GcRadioButton()
        CType(Me.picQRCode, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.ActiveImage = Global.S001.My.Resources.Resources.ボタン小
        Me.btnCancel.DefaultImage = Global.S001.My.Resources.Resources.ボタン小
        Me.btnCancel.DisableImage = Global.S001.My.Resources.Resources.ボタン小
        Me.btnCancel.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.ForeColor = System.Drawing.Color.White
        Me.btnCancel.HoverImage = Global.S001.My.Resources.Resources.ボタン小
        Me.btnCancel.Image = Global.S001.My.Resources.Resources.ボタン小
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.NormalImage = Global.S001.My.Resources.Resources.ボタン小
        Me.btnCancel.PressedImage = Global.S001.My.Resources.Resources.ボタン小_赤_
        Me.btnCancel.TabStop = False
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'rbQRCode1
        '
        resources.ApplyResources(Me.rbQRCode1, "rbQRCode1")
        Me.rbQRCode1.BackColor = System.Drawing.Color.White
        Me.rbQRCode1.Name = "rbQRCode1"
        Me.rbQRCode1.UseVisualStyleBackColor = False
        '
        'rbQRCode2
        '
        resources.ApplyResources(Me.rbQRCode2, "rbQRCode2")
        Me.rbQRCode2.BackColor = System.Drawing.Color.White
        Me.rbQRCode2.Name = "rbQRCode2"
        Me.rbQRCode2.UseVisualStyleBackColor = False
        '
        'rbQRCode3
        '
        resources.ApplyResources(Me.rbQRCode3, "rbQRCode3")
        Me.rbQRCode3.BackColor = System.Drawing.Color.White
        Me.rbQRCode3.Name = "rbQRCode3"
        Me.rbQRCode3.UseVisualStyleBackColor = False
        '
        'picQRCode
        '
        Me.picQRCode.BackColor = System.Drawing.Color.White
        Me.picQRCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.picQRCode, "picQRCode")
        Me.picQRCode.Name = "picQRCode"
        Me.picQRCode.TabStop = False
        '
        'Label_SelectQR
        '
        resources.ApplyResources(Me.Label_SelectQR, "Label_SelectQR")
        Me.Label_SelectQR.Name = "Label_SelectQR"
        '
        'GcRadioButton_QRSave
        '
        resources.ApplyResources(Me.GcRadioButton_QRSave, "GcRadioButton_QRSave")
        Me.GcRadioButton_QRSave.BackColor = System.Drawing.Color.White
        Me.GcRadioButton_QRSave.Name = "GcRadioButton_QRSave"
        Me.GcRadioButton_QRSave.UseVisualStyleBackColor = False
        '
        'Form_QRChoose
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ControlBox = False
        Me.Controls.Add(Me.GcRadioButton_QRSave)
        Me.Controls.Add(Me.Label_SelectQR)
        Me.Controls.Add(Me.picQRCode)
        Me.Controls.Add(Me.rbQRCode3)
        Me.Controls.Add(Me.rbQRCode2)
        Me.Controls.Add(Me.rbQRCode1)
        Me.Controls.Add(Me.btnCancel)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "Form_QRChoose"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        CType(Me.picQRCode, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnCancel As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents rbQRCode1 As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents rbQRCode2 As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents rbQRCode3 As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents picQRCode As System.Windows.Forms.PictureBox
    Friend WithEvents Label_SelectQR As System.Windows.Forms.Label
    Friend WithEvents GcRadioButton_QRSave As GrapeCity.Win.Buttons.GcRadioButton
End Class
