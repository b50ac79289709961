Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Windows.Forms
Imports S001
Imports Xunit

' Discharge, as the measuring screen's F3 (after the licence check) and F6 run it: the
' grain discriminator and the taste analyzer on COM7 (TCP 20007, the test's own listener), the
' appraisal unit against the device stand-in.
Public Class DischargeTests
    Inherits DataTest
    Implements IClassFixture(Of SokuteiFormsTests.DevicesStandIn)

    Public Sub New(d As SokuteiFormsTests.DevicesStandIn)
    End Sub

    ''' <summary>Shows f as the measuring screen does and runs eachTurn until f closes.</summary>
    Private Shared Sub ShowUntilClosed(f As Form, Optional eachTurn As Action = Nothing)
        f.Show(Screens.frmMainSokutei)
        PumpUntil(Function() f.IsDisposed, 30, eachTurn)
        Assert.True(f.IsDisposed)
    End Sub

    ''' <summary>What the connections waiting on l sent, in order (the program has closed them).</summary>
    Private Shared Function Received(l As TcpListener) As String
        Dim s = ""
        Do While l.Pending()
            Using c = l.AcceptTcpClient(), r As New StreamReader(c.GetStream(), Text.Encoding.ASCII)
                s &= r.ReadToEnd()
            End Using
        Loop
        Return s
    End Function

    <Fact>
    Public Sub GrainAndTasteDischargeSendTheirCommands()
        mCn1.Execute("UPDATE 初期値 SET COM穀粒判別器 = 7, COM食味計 = 7")
        Dim l As New TcpListener(IPAddress.Loopback, 20007)
        l.Start()
        Try
            Dim f As New Form_Discharge
            ' Stop once the discharge command has come.
            ShowUntilClosed(f, Sub() If l.Pending() Then f.SSRibbon_Stop.PerformClick())
            Assert.Equal(">DISCHARGE /1 " & ChrW(26) & ">DISCHARGE /0 " & ChrW(26), Received(l))

            Run(Screens.frmMainSokutei, "SyokumiHaishutu")
            Assert.Equal(">THROW " & vbCr, Received(l))
        Finally
            l.Stop()
        End Try
        Assert.Equal("粒食味計の排出を行います。", Assert.Single(MessageBoxes.Shown))
    End Sub

    <Fact>
    Public Sub AppraisalUnitDischargeCompletesOrEndsInTheProgramsMessage()
        ShowUntilClosed(New Form_DischargeKomeKantei)
        Assert.Empty(MessageBoxes.Shown)

        ' Nothing listens at 127.0.0.2.
        Dim ini = Path.Combine(Application.StartupPath, "alvotec.ini")
        modS0012.WritePrivateProfileString("LAN", "KomeKantei", "127.0.0.2", ini)
        Try
            ShowUntilClosed(New Form_DischargeKomeKantei)
        Finally
            modS0012.WritePrivateProfileString("LAN", "KomeKantei", "127.0.0.1", ini)
        End Try
        Assert.Equal("米鑑定ユニットとの接続できませんでした。" & vbCrLf & "米鑑定ユニットの状態を確認してください。", Assert.Single(MessageBoxes.Shown))
    End Sub

End Class
