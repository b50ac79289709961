Imports GrapeCity.Win.Input
Imports GrapeCity.Win.Editors
Imports FarPoint.Win.Spread
Imports ADODB
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmS0034
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Runs only on an explicit Dispose call. From the finalizer, disposing is False and the
        ' managed components must not be touched. The components field stays Nothing when the
        ' designer added no non-visual components.
        If disposing AndAlso components IsNot Nothing Then
            ' Disposing the container also disposes every component that was added to it.
            components.Dispose()
        End If
        ' This runs on both paths so the base form still releases its window handle.
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmS0034))
        Me.SSFrame1 = New System.Windows.Forms.GroupBox()
        Me.Option1_1 = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.Option1_0 = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.SSFrame2 = New System.Windows.Forms.GroupBox()
        Me.Option2_0 = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.Option2_3 = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.Option2_2 = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.Option2_1 = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.SSFrame3 = New System.Windows.Forms.GroupBox()
        Me.Option3_2 = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.Option3_1 = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.Option3_0 = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.Check1 = New GrapeCity.Win.Buttons.GcCheckBox()
        Me.label1 = New System.Windows.Forms.Label()
        Me.SSPanel1 = New System.Windows.Forms.Panel()
        Me.SSRibbon1_4 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.SSRibbon1_1 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.SSRibbon1_3 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.pdc1 = New System.Drawing.Printing.PrintDocument()
        Me.SSFrame4 = New System.Windows.Forms.GroupBox()
        Me.Option4_1 = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.Option4_0 = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.SSFrame1.SuspendLayout()
        Me.SSFrame2.SuspendLayout()
        Me.SSFrame3.SuspendLayout()
        Me.SSPanel1.SuspendLayout()
        Me.SSFrame4.SuspendLayout()
        Me.SuspendLayout()
        '
        'SSFrame1
        '
        Me.SSFrame1.BackColor = System.Drawing.Color.Transparent
        Me.SSFrame1.Controls.Add(Me.Option1_1)
        Me.SSFrame1.Controls.Add(Me.Option1_0)
        resources.ApplyResources(Me.SSFrame1, "SSFrame1")
        Me.SSFrame1.Name = "SSFrame1"
        Me.SSFrame1.TabStop = False
        '
        'Option1_1
        '
        resources.ApplyResources(Me.Option1_1, "Option1_1")
        Me.Option1_1.Name = "Option1_1"
        Me.Option1_1.TabStop = True
        Me.Option1_1.UseVisualStyleBackColor = True
        '
        'Option1_0
        '
        resources.ApplyResources(Me.Option1_0, "Option1_0")
        Me.Option1_0.Name = "Option1_0"
        Me.Option1_0.TabStop = True
        Me.Option1_0.UseVisualStyleBackColor = True
        '
        'SSFrame2
        '
        Me.SSFrame2.BackColor = System.Drawing.Color.Transparent
        Me.SSFrame2.Controls.Add(Me.Option2_0)
        Me.SSFrame2.Controls.Add(Me.Option2_3)
        Me.SSFrame2.Controls.Add(Me.Option2_2)
        Me.SSFrame2.Controls.Add(Me.Option2_1)
        resources.ApplyResources(Me.SSFrame2, "SSFrame2")
        Me.SSFrame2.Name = "SSFrame2"
        Me.SSFrame2.TabStop = False
        '
        'Option2_0
        '
        resources.ApplyResources(Me.Option2_0, "Option2_0")
        Me.Option2_0.Checked = True
        Me.Option2_0.Name = "Option2_0"
        Me.Option2_0.TabStop = True
        Me.Option2_0.UseVisualStyleBackColor = True
        '
        'Option2_3
        '
        resources.ApplyResources(Me.Option2_3, "Option2_3")
        Me.Option2_3.Name = "Option2_3"
        Me.Option2_3.UseVisualStyleBackColor = True
        '
        'Option2_2
        '
        resources.ApplyResources(Me.Option2_2, "Option2_2")
        Me.Option2_2.Name = "Option2_2"
        Me.Option2_2.UseVisualStyleBackColor = True
        '
        'Option2_1
        '
        Me.Option2_1.Checked = False
        resources.ApplyResources(Me.Option2_1, "Option2_1")
        Me.Option2_1.Name = "Option2_1"
        Me.Option2_1.TabStop = True
        Me.Option2_1.UseVisualStyleBackColor = True
        '
        'SSFrame3
        '
        Me.SSFrame3.BackColor = System.Drawing.Color.Transparent
        Me.SSFrame3.Controls.Add(Me.Option3_2)
        Me.SSFrame3.Controls.Add(Me.Option3_1)
        Me.SSFrame3.Controls.Add(Me.Option3_0)
        resources.ApplyResources(Me.SSFrame3, "SSFrame3")
        Me.SSFrame3.Name = "SSFrame3"
        Me.SSFrame3.TabStop = False
        '
        'Option3_2
        '
        resources.ApplyResources(Me.Option3_2, "Option3_2")
        Me.Option3_2.Name = "Option3_2"
        Me.Option3_2.UseVisualStyleBackColor = True
        '
        'Option3_1
        '
        resources.ApplyResources(Me.Option3_1, "Option3_1")
        Me.Option3_1.Name = "Option3_1"
        Me.Option3_1.UseVisualStyleBackColor = True
        '
        'Option3_0
        '
        Me.Option3_0.Checked = True
        resources.ApplyResources(Me.Option3_0, "Option3_0")
        Me.Option3_0.Name = "Option3_0"
        Me.Option3_0.TabStop = True
        Me.Option3_0.UseVisualStyleBackColor = True
        '
        'Check1
        '
        Me.Check1.BackColor = System.Drawing.Color.Transparent
        Me.Check1.Checked = True
        Me.Check1.CheckState = System.Windows.Forms.CheckState.Checked
        resources.ApplyResources(Me.Check1, "Check1")
        Me.Check1.Name = "Check1"
        Me.Check1.UseVisualStyleBackColor = False
        '
        'label1
        '
        Me.label1.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.label1, "label1")
        Me.label1.Name = "label1"
        '
        'SSPanel1
        '
        resources.ApplyResources(Me.SSPanel1, "SSPanel1")
        Me.SSPanel1.Controls.Add(Me.SSRibbon1_4)
        Me.SSPanel1.Controls.Add(Me.SSRibbon1_1)
        Me.SSPanel1.Controls.Add(Me.SSRibbon1_3)
        Me.SSPanel1.Name = "SSPanel1"
        '
        'SSRibbon1_4
        '
        Me.SSRibbon1_4.ActiveImage = CType(resources.GetObject("SSRibbon1_4.ActiveImage"), System.Drawing.Image)
        Me.SSRibbon1_4.BackColor = System.Drawing.Color.White
        Me.SSRibbon1_4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SSRibbon1_4.DefaultImage = CType(resources.GetObject("SSRibbon1_4.DefaultImage"), System.Drawing.Image)
        Me.SSRibbon1_4.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.SSRibbon1_4, "SSRibbon1_4")
        Me.SSRibbon1_4.HoverImage = CType(resources.GetObject("SSRibbon1_4.HoverImage"), System.Drawing.Image)
        Me.SSRibbon1_4.Name = "SSRibbon1_4"
        Me.SSRibbon1_4.NormalImage = CType(resources.GetObject("SSRibbon1_4.NormalImage"), System.Drawing.Image)
        Me.SSRibbon1_4.PressedImage = CType(resources.GetObject("SSRibbon1_4.PressedImage"), System.Drawing.Image)
        Me.SSRibbon1_4.TabStop = False
        Me.SSRibbon1_4.UseVisualStyleBackColor = False
        '
        'SSRibbon1_1
        '
        Me.SSRibbon1_1.ActiveImage = CType(resources.GetObject("SSRibbon1_1.ActiveImage"), System.Drawing.Image)
        Me.SSRibbon1_1.BackColor = System.Drawing.Color.White
        Me.SSRibbon1_1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SSRibbon1_1.DefaultImage = CType(resources.GetObject("SSRibbon1_1.DefaultImage"), System.Drawing.Image)
        Me.SSRibbon1_1.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.SSRibbon1_1, "SSRibbon1_1")
        Me.SSRibbon1_1.HoverImage = CType(resources.GetObject("SSRibbon1_1.HoverImage"), System.Drawing.Image)
        Me.SSRibbon1_1.Name = "SSRibbon1_1"
        Me.SSRibbon1_1.NormalImage = CType(resources.GetObject("SSRibbon1_1.NormalImage"), System.Drawing.Image)
        Me.SSRibbon1_1.PressedImage = CType(resources.GetObject("SSRibbon1_1.PressedImage"), System.Drawing.Image)
        Me.SSRibbon1_1.TabStop = False
        Me.SSRibbon1_1.UseVisualStyleBackColor = False
        '
        'SSRibbon1_3
        '
        Me.SSRibbon1_3.ActiveImage = CType(resources.GetObject("SSRibbon1_3.ActiveImage"), System.Drawing.Image)
        Me.SSRibbon1_3.BackColor = System.Drawing.Color.White
        Me.SSRibbon1_3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SSRibbon1_3.DefaultImage = CType(resources.GetObject("SSRibbon1_3.DefaultImage"), System.Drawing.Image)
        Me.SSRibbon1_3.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.SSRibbon1_3, "SSRibbon1_3")
        Me.SSRibbon1_3.HoverImage = CType(resources.GetObject("SSRibbon1_3.HoverImage"), System.Drawing.Image)
        Me.SSRibbon1_3.Name = "SSRibbon1_3"
        Me.SSRibbon1_3.NormalImage = CType(resources.GetObject("SSRibbon1_3.NormalImage"), System.Drawing.Image)
        Me.SSRibbon1_3.PressedImage = CType(resources.GetObject("SSRibbon1_3.PressedImage"), System.Drawing.Image)
        Me.SSRibbon1_3.TabStop = False
        Me.SSRibbon1_3.UseVisualStyleBackColor = False
        '
        'pdc1
        '
        Me.pdc1.DocumentName = "測定結果印刷"
        '
        'SSFrame4
        '
        Me.SSFrame4.BackColor = System.Drawing.Color.Transparent
        Me.SSFrame4.Controls.Add(Me.Option4_1)
        Me.SSFrame4.Controls.Add(Me.Option4_0)
        resources.ApplyResources(Me.SSFrame4, "SSFrame4")
        Me.SSFrame4.Name = "SSFrame4"
        Me.SSFrame4.TabStop = False
        '
        'Option4_1
        '
        Me.Option4_1.Checked = True
        resources.ApplyResources(Me.Option4_1, "Option4_1")
        Me.Option4_1.Name = "Option4_1"
        Me.Option4_1.TabStop = True
        Me.Option4_1.UseVisualStyleBackColor = True
        '
        'Option4_0
        '
        resources.ApplyResources(Me.Option4_0, "Option4_0")
        Me.Option4_0.Name = "Option4_0"
        Me.Option4_0.UseVisualStyleBackColor = True
        '
        'frmS0034
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        resources.ApplyResources(Me, "$this")
        Me.BackColor = System.Drawing.Color.White
        Me.ControlBox = False
        Me.Controls.Add(Me.SSFrame4)
        Me.Controls.Add(Me.SSPanel1)
        Me.Controls.Add(Me.label1)
        Me.Controls.Add(Me.Check1)
        Me.Controls.Add(Me.SSFrame3)
        Me.Controls.Add(Me.SSFrame2)
        Me.Controls.Add(Me.SSFrame1)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmS0034"
        Me.SSFrame1.ResumeLayout(False)
        Me.SSFrame2.ResumeLayout(False)
        Me.SSFrame3.ResumeLayout(False)
        Me.SSPanel1.ResumeLayout(False)
        Me.SSFrame4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these buttons. Assigning a new instance to the field
    ''' moves the handlers with it.
    ''' </summary>
    Friend WithEvents SSRibbon1_3 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents SSRibbon1_1 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents SSRibbon1_4 As GrapeCity.Win.Buttons.GcShapeButton
    ''' <summary>
    ''' Holds the three shape buttons. They take their images from the form's resources and have
    ''' TabStop off, so the Tab key never lands on them.
    ''' </summary>
    Friend WithEvents SSPanel1 As System.Windows.Forms.Panel
    Friend WithEvents label1 As System.Windows.Forms.Label
    ''' <summary>
    ''' InitializeComponent sets both Checked and CheckState, so the box opens ticked.
    ''' </summary>
    Friend WithEvents Check1 As GrapeCity.Win.Buttons.GcCheckBox
    ''' <summary>
    ''' Holds Option3_0 to Option3_2, and InitializeComponent checks Option3_0 among them.
    ''' </summary>
    Friend WithEvents SSFrame3 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' These share SSFrame2 with Option2_0. InitializeComponent checks Option2_0 and explicitly
    ''' sets Option2_1 to unchecked.
    ''' </summary>
    Friend WithEvents Option2_1 As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents Option2_2 As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents Option2_3 As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents SSFrame2 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' InitializeComponent sets Checked on neither option of SSFrame1.
    ''' </summary>
    Friend WithEvents Option1_0 As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents Option1_1 As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents SSFrame1 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' The same WithEvents rule applies to the print document, so its handlers follow whatever
    ''' instance the field holds.
    ''' </summary>
    Friend WithEvents pdc1 As System.Drawing.Printing.PrintDocument
    ''' <summary>
    ''' Of the two options in this group box, InitializeComponent checks Option4_1.
    ''' </summary>
    Friend WithEvents SSFrame4 As System.Windows.Forms.GroupBox
    Friend WithEvents Option4_1 As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents Option4_0 As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents Option2_0 As GrapeCity.Win.Buttons.GcRadioButton

    ''' <summary>
    ''' Dim at class level declares Private fields, so only this form's code reaches them. Long is a
    ''' 64-bit integer in VB.NET, and these counters start at 0 until assigned.
    ''' </summary>
    Dim Count1 As Long
    Dim Count2 As Long
    Dim Nintei As Boolean
    ''' <summary>
    ''' Being an Integer, this flag reads 0 until code sets it.
    ''' </summary>
    Dim GraphGazo As Integer   'グラフデータが入っているかのフラグ
    Dim SqlLoop As Long      'SELECT文実行回数
    Dim intInsatuSyori As Integer  'F9,F10ボタン処理判定
    Dim PrPage As Long        'プリンタ制御
    ''' <summary>
    ''' Starts False, like every Boolean field here, including blnOpenSql and flgGraph.
    ''' </summary>
    Dim blnBtnInsatu As Boolean    '印刷ボタン制御
    '*********************************************************************'
    'ページ中綴じ印刷
    Dim intNoPrintCount As Integer '1ページ印刷用
    '*********************************************************************'
    Dim intSiboriCount As Integer  '中綴じ２ページ印刷用
    '*********************************************************************'
    'ページをまとめて処理
    Dim Sibori1() As String '1ページ目を上にしたもの
    ''' <summary>
    ''' Both arrays are Nothing until ReDim sizes them, so indexing either one before that throws.
    ''' </summary>
    Dim Sibori2() As String '1ページ目を下にしたもの
    '*********************************************************************'
    'DB接続フラグ管理目的
    Dim blnOpenSql As Boolean
    '*********************************************************************'
    '*********************************************************************'
    '　共通プリンタ制御
    '　フォント
    Dim fontSet As Font
    'ペン
    '文字列の配置指定
    '*********************************************************************'
    '試験条件選択時グラフ描画のフラグ
    Dim flgGraph As Boolean
End Class
