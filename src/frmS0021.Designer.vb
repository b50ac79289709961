<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmS0021
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmS0021))
        Me.ppc1 = New System.Windows.Forms.PrintPreviewControl()
        Me.ptg1 = New System.Windows.Forms.PrintDialog()
        Me.BindingNavigator1 = New System.Windows.Forms.BindingNavigator(Me.components)
        Me.btnPrint_lbl = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnClose_Lbl = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripButton5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel()
        Me.BindingNavigatorSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.BindingNavigatorPositionItem = New System.Windows.Forms.ToolStripTextBox()
        Me.BindingNavigatorCountItem = New System.Windows.Forms.ToolStripLabel()
        Me.BindingNavigatorSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel3 = New System.Windows.Forms.ToolStripLabel()
        Me.BindingNavigatorSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnPrint = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.btnClose = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.btnZoomUp = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.btnZoomDown = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.BindingNavigatorMoveFirstItem = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.BindingNavigatorMovePreviousItem = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.BindingNavigatorMoveNextItem = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.BindingNavigatorMoveLastItem = New GrapeCity.Win.Buttons.GcShapeButton()
        CType(Me.BindingNavigator1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.BindingNavigator1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ppc1
        '
        Me.ppc1.AutoZoom = False
        resources.ApplyResources(Me.ppc1, "ppc1")
        Me.ppc1.Name = "ppc1"
        Me.ppc1.Zoom = 0.6R
        '
        'ptg1
        '
        Me.ptg1.AllowCurrentPage = True
        Me.ptg1.AllowSelection = True
        Me.ptg1.AllowSomePages = True
        Me.ptg1.UseEXDialog = True
        '
        'BindingNavigator1
        '
        Me.BindingNavigator1.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.BindingNavigator1.AddNewItem = Nothing
        resources.ApplyResources(Me.BindingNavigator1, "BindingNavigator1")
        Me.BindingNavigator1.CanOverflow = False
        Me.BindingNavigator1.CountItem = Nothing
        Me.BindingNavigator1.DeleteItem = Nothing
        Me.BindingNavigator1.GripMargin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.BindingNavigator1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnPrint_lbl, Me.ToolStripSeparator2, Me.btnClose_Lbl, Me.ToolStripSeparator1, Me.ToolStripLabel1, Me.ToolStripButton5, Me.ToolStripLabel2, Me.BindingNavigatorSeparator, Me.BindingNavigatorPositionItem, Me.BindingNavigatorCountItem, Me.BindingNavigatorSeparator1, Me.ToolStripLabel3, Me.BindingNavigatorSeparator2})
        Me.BindingNavigator1.MoveFirstItem = Nothing
        Me.BindingNavigator1.MoveLastItem = Nothing
        Me.BindingNavigator1.MoveNextItem = Nothing
        Me.BindingNavigator1.MovePreviousItem = Nothing
        Me.BindingNavigator1.Name = "BindingNavigator1"
        Me.BindingNavigator1.PositionItem = Nothing
        Me.BindingNavigator1.ShowItemToolTips = False
        '
        'btnPrint_lbl
        '
        resources.ApplyResources(Me.btnPrint_lbl, "btnPrint_lbl")
        Me.btnPrint_lbl.Name = "btnPrint_lbl"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        resources.ApplyResources(Me.ToolStripSeparator2, "ToolStripSeparator2")
        '
        'btnClose_Lbl
        '
        resources.ApplyResources(Me.btnClose_Lbl, "btnClose_Lbl")
        Me.btnClose_Lbl.Name = "btnClose_Lbl"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        '
        'ToolStripLabel1
        '
        resources.ApplyResources(Me.ToolStripLabel1, "ToolStripLabel1")
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        '
        'ToolStripButton5
        '
        Me.ToolStripButton5.Name = "ToolStripButton5"
        resources.ApplyResources(Me.ToolStripButton5, "ToolStripButton5")
        '
        'ToolStripLabel2
        '
        resources.ApplyResources(Me.ToolStripLabel2, "ToolStripLabel2")
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        '
        'BindingNavigatorSeparator
        '
        Me.BindingNavigatorSeparator.Name = "BindingNavigatorSeparator"
        resources.ApplyResources(Me.BindingNavigatorSeparator, "BindingNavigatorSeparator")
        '
        'BindingNavigatorPositionItem
        '
        resources.ApplyResources(Me.BindingNavigatorPositionItem, "BindingNavigatorPositionItem")
        Me.BindingNavigatorPositionItem.BackColor = System.Drawing.Color.White
        Me.BindingNavigatorPositionItem.Name = "BindingNavigatorPositionItem"
        Me.BindingNavigatorPositionItem.ReadOnly = True
        '
        'BindingNavigatorCountItem
        '
        Me.BindingNavigatorCountItem.Name = "BindingNavigatorCountItem"
        resources.ApplyResources(Me.BindingNavigatorCountItem, "BindingNavigatorCountItem")
        '
        'BindingNavigatorSeparator1
        '
        Me.BindingNavigatorSeparator1.Name = "BindingNavigatorSeparator1"
        resources.ApplyResources(Me.BindingNavigatorSeparator1, "BindingNavigatorSeparator1")
        '
        'ToolStripLabel3
        '
        resources.ApplyResources(Me.ToolStripLabel3, "ToolStripLabel3")
        Me.ToolStripLabel3.Name = "ToolStripLabel3"
        '
        'BindingNavigatorSeparator2
        '
        Me.BindingNavigatorSeparator2.Name = "BindingNavigatorSeparator2"
        resources.ApplyResources(Me.BindingNavigatorSeparator2, "BindingNavigatorSeparator2")
        '
        'btnPrint
        '
        Me.btnPrint.ActiveImage = CType(resources.GetObject("btnPrint.ActiveImage"), System.Drawing.Image)
        Me.btnPrint.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPrint.DefaultImage = CType(resources.GetObject("btnPrint.DefaultImage"), System.Drawing.Image)
        Me.btnPrint.DisableImage = CType(resources.GetObject("btnPrint.DisableImage"), System.Drawing.Image)
        Me.btnPrint.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.btnPrint, "btnPrint")
        Me.btnPrint.HoverImage = CType(resources.GetObject("btnPrint.HoverImage"), System.Drawing.Image)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.NormalImage = CType(resources.GetObject("btnPrint.NormalImage"), System.Drawing.Image)
        Me.btnPrint.PressedImage = CType(resources.GetObject("btnPrint.PressedImage"), System.Drawing.Image)
        Me.btnPrint.TabStop = False
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.ActiveImage = CType(resources.GetObject("btnClose.ActiveImage"), System.Drawing.Image)
        Me.btnClose.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnClose.DefaultImage = CType(resources.GetObject("btnClose.DefaultImage"), System.Drawing.Image)
        Me.btnClose.DisableImage = CType(resources.GetObject("btnClose.DisableImage"), System.Drawing.Image)
        Me.btnClose.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.btnClose, "btnClose")
        Me.btnClose.HoverImage = CType(resources.GetObject("btnClose.HoverImage"), System.Drawing.Image)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.NormalImage = CType(resources.GetObject("btnClose.NormalImage"), System.Drawing.Image)
        Me.btnClose.PressedImage = CType(resources.GetObject("btnClose.PressedImage"), System.Drawing.Image)
        Me.btnClose.TabStop = False
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnZoomUp
        '
        Me.btnZoomUp.ActiveImage = CType(resources.GetObject("btnZoomUp.ActiveImage"), System.Drawing.Image)
        Me.btnZoomUp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnZoomUp.DefaultImage = CType(resources.GetObject("btnZoomUp.DefaultImage"), System.Drawing.Image)
        Me.btnZoomUp.DisableImage = CType(resources.GetObject("btnZoomUp.DisableImage"), System.Drawing.Image)
        Me.btnZoomUp.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.btnZoomUp, "btnZoomUp")
        Me.btnZoomUp.HoverImage = CType(resources.GetObject("btnZoomUp.HoverImage"), System.Drawing.Image)
        Me.btnZoomUp.Name = "btnZoomUp"
        Me.btnZoomUp.NormalImage = CType(resources.GetObject("btnZoomUp.NormalImage"), System.Drawing.Image)
        Me.btnZoomUp.PressedImage = CType(resources.GetObject("btnZoomUp.PressedImage"), System.Drawing.Image)
        Me.btnZoomUp.TabStop = False
        Me.btnZoomUp.Tag = "0.1"
        Me.btnZoomUp.UseVisualStyleBackColor = True
        '
        'btnZoomDown
        '
        Me.btnZoomDown.ActiveImage = CType(resources.GetObject("btnZoomDown.ActiveImage"), System.Drawing.Image)
        Me.btnZoomDown.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnZoomDown.DefaultImage = CType(resources.GetObject("btnZoomDown.DefaultImage"), System.Drawing.Image)
        Me.btnZoomDown.DisableImage = CType(resources.GetObject("btnZoomDown.DisableImage"), System.Drawing.Image)
        Me.btnZoomDown.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.btnZoomDown, "btnZoomDown")
        Me.btnZoomDown.HoverImage = CType(resources.GetObject("btnZoomDown.HoverImage"), System.Drawing.Image)
        Me.btnZoomDown.Name = "btnZoomDown"
        Me.btnZoomDown.NormalImage = CType(resources.GetObject("btnZoomDown.NormalImage"), System.Drawing.Image)
        Me.btnZoomDown.PressedImage = CType(resources.GetObject("btnZoomDown.PressedImage"), System.Drawing.Image)
        Me.btnZoomDown.TabStop = False
        Me.btnZoomDown.Tag = "-0.1"
        Me.btnZoomDown.UseVisualStyleBackColor = True
        '
        'BindingNavigatorMoveFirstItem
        '
        Me.BindingNavigatorMoveFirstItem.ActiveImage = CType(resources.GetObject("BindingNavigatorMoveFirstItem.ActiveImage"), System.Drawing.Image)
        Me.BindingNavigatorMoveFirstItem.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BindingNavigatorMoveFirstItem.DefaultImage = CType(resources.GetObject("BindingNavigatorMoveFirstItem.DefaultImage"), System.Drawing.Image)
        Me.BindingNavigatorMoveFirstItem.DisableImage = CType(resources.GetObject("BindingNavigatorMoveFirstItem.DisableImage"), System.Drawing.Image)
        Me.BindingNavigatorMoveFirstItem.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.BindingNavigatorMoveFirstItem, "BindingNavigatorMoveFirstItem")
        Me.BindingNavigatorMoveFirstItem.HoverImage = CType(resources.GetObject("BindingNavigatorMoveFirstItem.HoverImage"), System.Drawing.Image)
        Me.BindingNavigatorMoveFirstItem.Name = "BindingNavigatorMoveFirstItem"
        Me.BindingNavigatorMoveFirstItem.NormalImage = CType(resources.GetObject("BindingNavigatorMoveFirstItem.NormalImage"), System.Drawing.Image)
        Me.BindingNavigatorMoveFirstItem.PressedImage = CType(resources.GetObject("BindingNavigatorMoveFirstItem.PressedImage"), System.Drawing.Image)
        Me.BindingNavigatorMoveFirstItem.TabStop = False
        Me.BindingNavigatorMoveFirstItem.UseVisualStyleBackColor = True
        '
        'BindingNavigatorMovePreviousItem
        '
        Me.BindingNavigatorMovePreviousItem.ActiveImage = CType(resources.GetObject("BindingNavigatorMovePreviousItem.ActiveImage"), System.Drawing.Image)
        Me.BindingNavigatorMovePreviousItem.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BindingNavigatorMovePreviousItem.DefaultImage = CType(resources.GetObject("BindingNavigatorMovePreviousItem.DefaultImage"), System.Drawing.Image)
        Me.BindingNavigatorMovePreviousItem.DisableImage = CType(resources.GetObject("BindingNavigatorMovePreviousItem.DisableImage"), System.Drawing.Image)
        Me.BindingNavigatorMovePreviousItem.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.BindingNavigatorMovePreviousItem, "BindingNavigatorMovePreviousItem")
        Me.BindingNavigatorMovePreviousItem.HoverImage = CType(resources.GetObject("BindingNavigatorMovePreviousItem.HoverImage"), System.Drawing.Image)
        Me.BindingNavigatorMovePreviousItem.Name = "BindingNavigatorMovePreviousItem"
        Me.BindingNavigatorMovePreviousItem.NormalImage = CType(resources.GetObject("BindingNavigatorMovePreviousItem.NormalImage"), System.Drawing.Image)
        Me.BindingNavigatorMovePreviousItem.PressedImage = CType(resources.GetObject("BindingNavigatorMovePreviousItem.PressedImage"), System.Drawing.Image)
        Me.BindingNavigatorMovePreviousItem.TabStop = False
        Me.BindingNavigatorMovePreviousItem.UseVisualStyleBackColor = True
        '
        'BindingNavigatorMoveNextItem
        '
        Me.BindingNavigatorMoveNextItem.ActiveImage = CType(resources.GetObject("BindingNavigatorMoveNextItem.ActiveImage"), System.Drawing.Image)
        Me.BindingNavigatorMoveNextItem.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BindingNavigatorMoveNextItem.DefaultImage = CType(resources.GetObject("BindingNavigatorMoveNextItem.DefaultImage"), System.Drawing.Image)
        Me.BindingNavigatorMoveNextItem.DisableImage = CType(resources.GetObject("BindingNavigatorMoveNextItem.DisableImage"), System.Drawing.Image)
        Me.BindingNavigatorMoveNextItem.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.BindingNavigatorMoveNextItem, "BindingNavigatorMoveNextItem")
        Me.BindingNavigatorMoveNextItem.HoverImage = CType(resources.GetObject("BindingNavigatorMoveNextItem.HoverImage"), System.Drawing.Image)
        Me.BindingNavigatorMoveNextItem.Name = "BindingNavigatorMoveNextItem"
        Me.BindingNavigatorMoveNextItem.NormalImage = CType(resources.GetObject("BindingNavigatorMoveNextItem.NormalImage"), System.Drawing.Image)
        Me.BindingNavigatorMoveNextItem.PressedImage = CType(resources.GetObject("BindingNavigatorMoveNextItem.PressedImage"), System.Drawing.Image)
        Me.BindingNavigatorMoveNextItem.TabStop = False
        Me.BindingNavigatorMoveNextItem.UseVisualStyleBackColor = True
        '
        'BindingNavigatorMoveLastItem
        '
        Me.BindingNavigatorMoveLastItem.ActiveImage = CType(resources.GetObject("BindingNavigatorMoveLastItem.ActiveImage"), System.Drawing.Image)
        Me.BindingNavigatorMoveLastItem.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BindingNavigatorMoveLastItem.DefaultImage = CType(resources.GetObject("BindingNavigatorMoveLastItem.DefaultImage"), System.Drawing.Image)
        Me.BindingNavigatorMoveLastItem.DisableImage = CType(resources.GetObject("BindingNavigatorMoveLastItem.DisableImage"), System.Drawing.Image)
        Me.BindingNavigatorMoveLastItem.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.BindingNavigatorMoveLastItem, "BindingNavigatorMoveLastItem")
        Me.BindingNavigatorMoveLastItem.HoverImage = CType(resources.GetObject("BindingNavigatorMoveLastItem.HoverImage"), System.Drawing.Image)
        Me.BindingNavigatorMoveLastItem.Name = "BindingNavigatorMoveLastItem"
        Me.BindingNavigatorMoveLastItem.NormalImage = CType(resources.GetObject("BindingNavigatorMoveLastItem.NormalImage"), System.Drawing.Image)
        Me.BindingNavigatorMoveLastItem.PressedImage = CType(resources.GetObject("BindingNavigatorMoveLastItem.PressedImage"), System.Drawing.Image)
        Me.BindingNavigatorMoveLastItem.TabStop = False
        Me.BindingNavigatorMoveLastItem.UseVisualStyleBackColor = True
        '
        'frmS0021
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.BindingNavigatorMoveLastItem)
        Me.Controls.Add(Me.BindingNavigatorMoveNextItem)
        Me.Controls.Add(Me.BindingNavigatorMovePreviousItem)
        Me.Controls.Add(Me.BindingNavigatorMoveFirstItem)
        Me.Controls.Add(Me.btnZoomDown)
        Me.Controls.Add(Me.btnZoomUp)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.BindingNavigator1)
        Me.Controls.Add(Me.ppc1)
        Me.DoubleBuffered = True
        Me.KeyPreview = True
        Me.Name = "frmS0021"
        Me.ShowIcon = False
        CType(Me.BindingNavigator1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.BindingNavigator1.ResumeLayout(False)
        Me.BindingNavigator1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ppc1 As PrintPreviewControl
    Friend WithEvents ptg1 As PrintDialog
    Friend WithEvents BindingNavigator1 As System.Windows.Forms.BindingNavigator
    Friend WithEvents BindingNavigatorSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BindingNavigatorSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BindingNavigatorSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BindingNavigatorPositionItem As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents BindingNavigatorCountItem As System.Windows.Forms.ToolStripLabel
    Friend WithEvents btnPrint_lbl As System.Windows.Forms.ToolStripLabel
    Friend WithEvents btnClose_Lbl As System.Windows.Forms.ToolStripLabel
    Friend WithEvents btnPrint As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents btnClose As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents btnZoomUp As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents btnZoomDown As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents BindingNavigatorMoveFirstItem As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents BindingNavigatorMovePreviousItem As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents BindingNavigatorMoveNextItem As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents BindingNavigatorMoveLastItem As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripLabel2 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripLabel3 As System.Windows.Forms.ToolStripLabel
End Class
