' Temporary declaration skeleton: each class here is replaced by its real file.

Public Class Form_Sokutei : Inherits Form : End Class
Public Class Form_SokuteiS : Inherits Form : End Class
Public Class Form_SokuteiKomeKantei : Inherits Form : End Class
Public Class Form_Ikkatu : Inherits Form : End Class
