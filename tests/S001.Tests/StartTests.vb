Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Windows.Forms
Imports S001
Imports Xunit

' The program's start up to the licence refusal, and the LAN check.
Public Class StartTests

    ' Form_Main's Load copies the DATA_ORG templates into a fresh data folder, asks WMI for
    ' the USB key and refuses with the program's own message, then opens the databases, whose probe
    ' succeeds (no update screen), and reaches the disk check.
    <Fact>
    Public Sub StartCopiesTheTemplatesAndRefusesWithoutTheUsbKey()
        Dim ini = Path.Combine(Application.StartupPath, "alvotec.ini")
        Dim data = Path.Combine(Application.StartupPath, "DATA")
        Dim kept = File.ReadAllBytes(ini)
        If Directory.Exists(data) Then Directory.Delete(data, True)
        MessageBoxes.Watch()
        Try
            Dim f As New Form_Main
            f.Show()
            For Each name In {"Master", "WData", "BData", "JData", "OData"}
                Assert.True(File.Exists(Path.Combine(data, name & ".mdb")), name)
            Next
            Assert.StartsWith("USBキーが外れています", MessageBoxes.Shown(0))
            Assert.Empty(Application.OpenForms.OfType(Of Form_DatabaseUpdate))
            Assert.Equal(ADODB.ObjectStateEnum.adStateOpen, mCn1.State)
            f.Dispose()
        Finally
            closeConect()
            File.WriteAllBytes(ini, kept)
            Directory.Delete(data, True)
        End Try
    End Sub

    ' The ping through %ComSpec% finds the device only while something answers on its address.
    <Fact>
    Public Sub LanCheckFindsTheDeviceOnlyWhileItListens()
        Dim device As New TcpListener(IPAddress.Loopback, 80)
        device.Start()
        Try
            Assert.True(Class_LAN.Communication_CheckExistLAN())
        Finally
            device.Stop()
        End Try
        Assert.False(Class_LAN.Communication_CheckExistLAN())
    End Sub

End Class
