<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_QRSettei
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form_QRSettei))
        Me.GcTabControl1 = New GrapeCity.Win.Containers.GcTabControl()
        Me.tabPage_QRGenmai = New GrapeCity.Win.Containers.GcTabPage()
        Me.tabPage_QRSeimai = New GrapeCity.Win.Containers.GcTabPage()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.rbQRCodeShiftJIS = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.rbQRCodeUTF8 = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.Label33_0 = New System.Windows.Forms.Label()
        Me.btnCancel = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.btnOK = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Btn_SetFreeItemTitle = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        CType(Me.GcTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GcTabControl1.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.SuspendLayout()
        '
        'GcTabControl1
        '
        resources.ApplyResources(Me.GcTabControl1, "GcTabControl1")
        Me.GcTabControl1.Name = "GcTabControl1"
        Me.GcTabControl1.TabPages.Add(Me.tabPage_QRGenmai)
        Me.GcTabControl1.TabPages.Add(Me.tabPage_QRSeimai)
        '
        'tabPage_QRGenmai
        '
        resources.ApplyResources(Me.tabPage_QRGenmai, "tabPage_QRGenmai")
        Me.tabPage_QRGenmai.Name = "tabPage_QRGenmai"
        Me.tabPage_QRGenmai.UseVisualStyleBackColor = True
        '
        'tabPage_QRSeimai
        '
        resources.ApplyResources(Me.tabPage_QRSeimai, "tabPage_QRSeimai")
        Me.tabPage_QRSeimai.CausesValidation = False
        Me.tabPage_QRSeimai.Name = "tabPage_QRSeimai"
        Me.tabPage_QRSeimai.UseVisualStyleBackColor = True
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.rbQRCodeShiftJIS)
        Me.Panel6.Controls.Add(Me.rbQRCodeUTF8)
        resources.ApplyResources(Me.Panel6, "Panel6")
        Me.Panel6.Name = "Panel6"
        '
        'rbQRCodeShiftJIS
        '
        resources.ApplyResources(Me.rbQRCodeShiftJIS, "rbQRCodeShiftJIS")
        Me.rbQRCodeShiftJIS.Name = "rbQRCodeShiftJIS"
        Me.rbQRCodeShiftJIS.UseVisualStyleBackColor = True
        '
        'rbQRCodeUTF8
        '
        resources.ApplyResources(Me.rbQRCodeUTF8, "rbQRCodeUTF8")
        Me.rbQRCodeUTF8.Checked = True
        Me.rbQRCodeUTF8.Name = "rbQRCodeUTF8"
        Me.rbQRCodeUTF8.TabStop = True
        Me.rbQRCodeUTF8.UseVisualStyleBackColor = True
        '
        'Label33_0
        '
        resources.ApplyResources(Me.Label33_0, "Label33_0")
        Me.Label33_0.Name = "Label33_0"
        '
        'btnCancel
        '
        Me.btnCancel.ActiveImage = My.Resources.Resources.ボタン小
        Me.btnCancel.DefaultImage = My.Resources.Resources.ボタン小
        Me.btnCancel.DisableImage = My.Resources.Resources.ボタン小
        Me.btnCancel.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.ForeColor = System.Drawing.Color.White
        Me.btnCancel.HoverImage = My.Resources.Resources.ボタン小
        Me.btnCancel.Image = My.Resources.Resources.ボタン小
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.NormalImage = My.Resources.Resources.ボタン小
        Me.btnCancel.PressedImage = My.Resources.Resources.ボタン小_赤_
        Me.btnCancel.TabStop = False
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.ActiveImage = My.Resources.Resources.ボタン小
        Me.btnOK.DefaultImage = My.Resources.Resources.ボタン小
        Me.btnOK.DisableImage = My.Resources.Resources.ボタン小
        Me.btnOK.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.ForeColor = System.Drawing.Color.White
        Me.btnOK.HoverImage = My.Resources.Resources.ボタン小
        Me.btnOK.Image = My.Resources.Resources.ボタン小
        Me.btnOK.Name = "btnOK"
        Me.btnOK.NormalImage = My.Resources.Resources.ボタン小
        Me.btnOK.PressedImage = My.Resources.Resources.ボタン小_赤_
        Me.btnOK.TabStop = False
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'TextBox2
        '
        Me.TextBox2.BackColor = System.Drawing.SystemColors.Control
        Me.TextBox2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox2.ForeColor = System.Drawing.Color.Red
        resources.ApplyResources(Me.TextBox2, "TextBox2")
        Me.TextBox2.Name = "TextBox2"
        '
        'Btn_SetFreeItemTitle
        '
        resources.ApplyResources(Me.Btn_SetFreeItemTitle, "Btn_SetFreeItemTitle")
        Me.Btn_SetFreeItemTitle.Name = "Btn_SetFreeItemTitle"
        Me.Btn_SetFreeItemTitle.UseVisualStyleBackColor = True
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Form_QRSettei
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        resources.ApplyResources(Me, "$this")
        Me.ControlBox = False
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Btn_SetFreeItemTitle)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.Label33_0)
        Me.Controls.Add(Me.Panel6)
        Me.Controls.Add(Me.GcTabControl1)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "Form_QRSettei"
        CType(Me.GcTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GcTabControl1.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GcTabControl1 As GrapeCity.Win.Containers.GcTabControl
    Friend WithEvents tabPage_QRSeimai As GrapeCity.Win.Containers.GcTabPage
    Friend WithEvents tabPage_QRGenmai As GrapeCity.Win.Containers.GcTabPage
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents rbQRCodeShiftJIS As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents rbQRCodeUTF8 As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents Label33_0 As System.Windows.Forms.Label
    Friend WithEvents btnOK As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents btnCancel As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Btn_SetFreeItemTitle As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
