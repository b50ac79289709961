<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class Form_DatabaseUpdate
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Starts empty and is read only by RestoreSrcTable in this class, so with no entries its
    ''' directory loop moves nothing.
    ''' </summary>
    Private mDicPath As New Dictionary(Of String, String)

    'プログレスバー用カウンタ
    Private Shared nProgress As Integer = 0

    ''' <summary>
    ''' InitializeComponent must run before any handler below, since every handler reads or sets the
    ''' panels, buttons and timer it creates.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes sure the base form is disposed even if disposing the component
        ' container throws.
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form_DatabaseUpdate))
        Me.btnCancel = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.btnStart = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.PanelStart = New System.Windows.Forms.Panel()
        Me.PanelProgress = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.PanelSuccess = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.PanelFailed = New System.Windows.Forms.Panel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.btnClose = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.PanelStart.SuspendLayout()
        Me.PanelProgress.SuspendLayout()
        Me.PanelSuccess.SuspendLayout()
        Me.PanelFailed.SuspendLayout()
        Me.SuspendLayout()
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
        'btnStart
        '
        Me.btnStart.ActiveImage = My.Resources.Resources.ボタン小
        Me.btnStart.DefaultImage = My.Resources.Resources.ボタン小
        Me.btnStart.DisableImage = My.Resources.Resources.ボタン小
        Me.btnStart.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.btnStart, "btnStart")
        Me.btnStart.ForeColor = System.Drawing.Color.White
        Me.btnStart.HoverImage = My.Resources.Resources.ボタン小
        Me.btnStart.Image = My.Resources.Resources.ボタン小
        Me.btnStart.Name = "btnStart"
        Me.btnStart.NormalImage = My.Resources.Resources.ボタン小
        Me.btnStart.PressedImage = My.Resources.Resources.ボタン小_赤_
        Me.btnStart.TabStop = False
        Me.btnStart.UseVisualStyleBackColor = True
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'ProgressBar1
        '
        resources.ApplyResources(Me.ProgressBar1, "ProgressBar1")
        Me.ProgressBar1.Name = "ProgressBar1"
        '
        'PanelStart
        '
        Me.PanelStart.Controls.Add(Me.Label1)
        Me.PanelStart.Controls.Add(Me.Label2)
        resources.ApplyResources(Me.PanelStart, "PanelStart")
        Me.PanelStart.Name = "PanelStart"
        '
        'PanelProgress
        '
        Me.PanelProgress.Controls.Add(Me.Label3)
        Me.PanelProgress.Controls.Add(Me.Label4)
        Me.PanelProgress.Controls.Add(Me.ProgressBar1)
        resources.ApplyResources(Me.PanelProgress, "PanelProgress")
        Me.PanelProgress.Name = "PanelProgress"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'PanelSuccess
        '
        Me.PanelSuccess.Controls.Add(Me.Label5)
        Me.PanelSuccess.Controls.Add(Me.Label6)
        resources.ApplyResources(Me.PanelSuccess, "PanelSuccess")
        Me.PanelSuccess.Name = "PanelSuccess"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'PanelFailed
        '
        Me.PanelFailed.Controls.Add(Me.Label9)
        Me.PanelFailed.Controls.Add(Me.Label7)
        Me.PanelFailed.Controls.Add(Me.Label8)
        resources.ApplyResources(Me.PanelFailed, "PanelFailed")
        Me.PanelFailed.Name = "PanelFailed"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'btnClose
        '
        Me.btnClose.ActiveImage = My.Resources.Resources.ボタン小
        Me.btnClose.DefaultImage = My.Resources.Resources.ボタン小
        Me.btnClose.DisableImage = My.Resources.Resources.ボタン小
        Me.btnClose.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.btnClose, "btnClose")
        Me.btnClose.ForeColor = System.Drawing.Color.White
        Me.btnClose.HoverImage = My.Resources.Resources.ボタン小
        Me.btnClose.Image = My.Resources.Resources.ボタン小
        Me.btnClose.Name = "btnClose"
        Me.btnClose.NormalImage = My.Resources.Resources.ボタン小
        Me.btnClose.PressedImage = My.Resources.Resources.ボタン小_赤_
        Me.btnClose.TabStop = False
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'Form_DatabaseUpdate
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        resources.ApplyResources(Me, "$this")
        Me.ControlBox = False
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnStart)
        Me.Controls.Add(Me.PanelStart)
        Me.Controls.Add(Me.PanelFailed)
        Me.Controls.Add(Me.PanelSuccess)
        Me.Controls.Add(Me.PanelProgress)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "Form_DatabaseUpdate"
        Me.PanelStart.ResumeLayout(False)
        Me.PanelStart.PerformLayout()
        Me.PanelProgress.ResumeLayout(False)
        Me.PanelProgress.PerformLayout()
        Me.PanelSuccess.ResumeLayout(False)
        Me.PanelSuccess.PerformLayout()
        Me.PanelFailed.ResumeLayout(False)
        Me.PanelFailed.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnCancel As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents btnStart As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents ProgressBar1 As ProgressBar
    Friend WithEvents PanelStart As Panel
    Friend WithEvents PanelProgress As Panel
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents PanelSuccess As Panel
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents PanelFailed As Panel
    Friend WithEvents Label7 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Timer1 As Timer
    Friend WithEvents btnClose As GrapeCity.Win.Buttons.GcShapeButton

    Private Sub Form_DatabaseUpdate_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Async Sub btnStart_Click(sender As Object, e As EventArgs) Handles btnStart.Click
        ' Runs only from the start panel; once it is hidden, further clicks do nothing.
        If PanelStart.Visible = True Then
            ' Both buttons are disabled so the update cannot be started twice or cancelled
            ' halfway; with ControlBox off, the form offers no other way to close while the task
            ' runs.
            btnStart.Enabled = False
            btnCancel.Enabled = False

            'プログレス表示開始
            Timer1.Enabled = True
            PanelStart.Visible = False
            PanelProgress.Visible = True

            ' Task.Run keeps PrgRegisterDB off the UI thread so Timer1 can still tick; the bar
            ' shows whatever nProgress holds at each tick.
            Dim regTask = Task.Run(Function() PrgRegisterDB())
            ' Await resumes here only after PrgRegisterDB ends; if it throws, the exception
            ' is raised here instead of giving a False result.
            Await regTask

            ' Both branches hide the start and cancel buttons and show btnClose, and differ only
            ' in which result panel becomes visible. btnClose_Click reads that panel to choose OK
            ' or Cancel.
            If regTask.Result = True Then
                PanelProgress.Visible = False
                PanelSuccess.Visible = True
                btnCancel.Visible = False
                btnStart.Visible = False
                btnClose.Visible = True

            Else
                PanelProgress.Visible = False
                PanelFailed.Visible = True

                btnCancel.Visible = False
                btnStart.Visible = False
                btnClose.Visible = True

            End If
        End If
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        ' OK only after success, Cancel after failure. In any other state the click does nothing.
        If PanelSuccess.Visible = True Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        ElseIf PanelFailed.Visible = True Then
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' btnCancel is disabled when the update starts and hidden when it ends, so this path only runs
    ''' before any database work begins.
    ''' </summary>
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' ProgressBar.Value throws if nProgress falls outside the bar's Minimum to Maximum range.
    ''' Because nProgress is Shared, its value carries over to later instances of this form.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ProgressBar1.Value = nProgress
    End Sub


    ''' <summary>
    ''' Backs up the five database files by appending "_" to each path, so "a.db" becomes "a.db_".
    ''' RestoreSrcTable and DeleteSrcTable build the same names, so the suffix must match in all
    ''' three methods.
    ''' </summary>
    Private Function CopySrcTable() As Boolean
        Try
            ' File.Copy here does not overwrite, so a leftover "_" file throws. Copies made before
            ' the failure stay in place.
            System.IO.File.Copy(filePathMaster, filePathMaster + "_")
            System.IO.File.Copy(filePathW, filePathW + "_")
            System.IO.File.Copy(filePathB, filePathB + "_")
            System.IO.File.Copy(filePathJ, filePathJ + "_")
            System.IO.File.Copy(filePathO, filePathO + "_")
        Catch ex As Exception
            Return False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Deletes the originals first because File.Move throws if the target exists. Any failure stops
    ''' the remaining steps and returns False.
    ''' </summary>
    Private Function RestoreSrcTable() As Boolean
        Try
            System.IO.File.Delete(filePathMaster)
            System.IO.File.Delete(filePathW)
            System.IO.File.Delete(filePathB)
            System.IO.File.Delete(filePathJ)
            System.IO.File.Delete(filePathO)

            ' The "_" copies made by CopySrcTable become the originals again, so afterwards there
            ' are no backups left for DeleteSrcTable to remove.
            System.IO.File.Move(filePathMaster + "_", filePathMaster)
            System.IO.File.Move(filePathW + "_", filePathW)
            System.IO.File.Move(filePathB + "_", filePathB)
            System.IO.File.Move(filePathJ + "_", filePathJ)
            System.IO.File.Move(filePathO + "_", filePathO)

            ' Key is the original directory and Value its moved location. Each is moved back only
            ' if Value exists, and Directory.Move throws if Key already exists.
            For Each dic In mDicPath
                If System.IO.Directory.Exists(dic.Value) Then
                    System.IO.Directory.Move(dic.Value, dic.Key)
                End If
            Next

        Catch ex As Exception
            Return False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Discards the backups once they are no longer needed and leaves the originals alone. It
    ''' returns False at the first file that cannot be deleted, and any backups after that one stay
    ''' on disk.
    ''' </summary>
    Private Function DeleteSrcTable() As Boolean
        Try
            ' File.Delete does not throw for a missing file, so absent backups still return True.
            System.IO.File.Delete(filePathMaster + "_")
            System.IO.File.Delete(filePathW + "_")
            System.IO.File.Delete(filePathB + "_")
            System.IO.File.Delete(filePathJ + "_")
            System.IO.File.Delete(filePathO + "_")
        Catch ex As Exception
            Return False
        End Try

        Return True
    End Function

End Class
