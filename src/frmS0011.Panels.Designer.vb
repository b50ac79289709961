Partial Class frmS0011
    Inherits System.Windows.Forms.Form

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
	Friend WithEvents SSPanel3_2 As System.Windows.Forms.Panel
	Friend WithEvents SSPanel3_0 As System.Windows.Forms.Panel
	Friend WithEvents SSFrame1_1 As System.Windows.Forms.GroupBox
	Friend WithEvents SSPanel3_1 As System.Windows.Forms.Panel
End Class
