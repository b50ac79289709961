Option Strict Off
Option Explicit On

Partial Public Class frmS001
    Inherits System.Windows.Forms.Form
#Region "Windows フォーム デザイナで生成されたコード "

#End Region
End Class
