Imports Xunit
Public Class ProbeTests
    <Fact>
    Public Sub MsgBoxIsAnswered()
        MessageBoxes.Watch(System.Windows.Forms.DialogResult.Yes)
        Dim r = MsgBox("テスト", MsgBoxStyle.YesNo, "t")
        Assert.Equal(MsgBoxResult.Yes, r)
        Assert.Contains("テスト", MessageBoxes.Shown)
    End Sub
End Class
