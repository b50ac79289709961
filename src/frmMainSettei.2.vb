Partial Public Class frmMainSettei
    Inherits System.Windows.Forms.Form

End Class
