' Temporary declaration skeleton of the ADODB stand-in; the database stand-in replaces it.
Namespace ADODB
    Public Class Connection : End Class
    Public Class Recordset : End Class
End Namespace
