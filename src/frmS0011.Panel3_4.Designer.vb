Partial Class frmS0011
    Inherits System.Windows.Forms.Form

    Friend WithEvents SSPanel3_4 As System.Windows.Forms.Panel
End Class
