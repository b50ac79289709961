<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_Ikkatu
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SSRibbon_Close = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(336, 60)
        Me.Label1.Text = "測定データの受信中"
        '
        'SSRibbon_Close
        '
        Me.SSRibbon_Close.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SSRibbon_Close.Location = New System.Drawing.Point(132, 84)
        Me.SSRibbon_Close.Name = "SSRibbon_Close"
        Me.SSRibbon_Close.Size = New System.Drawing.Size(96, 36)
        Me.SSRibbon_Close.TabStop = False
        Me.SSRibbon_Close.Text = "中止"
        '
        'Timer1
        '
        Me.Timer1.Interval = 100
        '
        'Form_Ikkatu
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(360, 132)
        Me.ControlBox = False
        Me.Controls.Add(Me.SSRibbon_Close)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.Name = "Form_Ikkatu"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents SSRibbon_Close As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
End Class
