Partial Class frmS0034
    Inherits System.Windows.Forms.Form

    Friend WithEvents Option3_0 As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents Option3_1 As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents Option3_2 As GrapeCity.Win.Buttons.GcRadioButton

End Class
