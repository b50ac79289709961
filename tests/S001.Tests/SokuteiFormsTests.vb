Imports System.IO
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Windows.Forms
Imports S001
Imports Xunit

' The measurement forms against the device stand-ins (stubs/Devices), opened as the
' measuring screen opens them once the licence check has passed, on a sample made here.
Public Class SokuteiFormsTests
    Inherits DataTest
    Implements IClassFixture(Of SokuteiFormsTests.DevicesStandIn)

    ' Starts stubs/Devices for the class unless one already listens.
    Public Class DevicesStandIn
        Implements IDisposable
        ''' <summary>
        ''' Started stays Nothing when something already listened on 20001, so Dispose only kills a
        ''' process this fixture launched.
        ''' </summary>
        Private ReadOnly Started As Process

        Public Sub New()
            If Listening(20001) Then Return
            ' The program is found five folders up from the test binaries and started under mono
            ' with its output redirected.
            Dim exe = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../../stubs/Devices/bin/Debug/net48/Devices.exe")
            Started = Process.Start(New ProcessStartInfo("mono", """" & exe & """") With {.UseShellExecute = False, .RedirectStandardOutput = True})
            ' The wait polls every 200 ms for up to 20 seconds; if nothing listens by then the
            ' constructor returns anyway, and the tests fail on the devices.
            Dim t = Now.AddSeconds(20)
            Do Until Listening(20001) OrElse Now > t
                Threading.Thread.Sleep(200)
            Loop
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            If Started IsNot Nothing Then Started.Kill() : Started.WaitForExit()
        End Sub
    End Class

    Private ReadOnly Ini As String = Path.Combine(Application.StartupPath, "alvotec.ini")
    Private SampleNo As Long

    Public Sub New(d As DevicesStandIn)
        ' xUnit builds a new instance for each test, so every test starts with both save modes off
        ' and soft 1.
        MeasureDataCSVSaveMode = False
        MeasureDataQRimageSaveMode = False
        SOFTNO = 1
    End Sub

    Public Overrides Sub Dispose()
        modS0012.WritePrivateProfileString("LAN", "KomeKantei", "127.0.0.1", Ini)
        MyBase.Dispose()
    End Sub

    Private Shared Function Listening(port As Integer) As Boolean
        Try
            ' A connection that opens means something listens; a refusal raises SocketException
            ' and reads as False, while other exceptions pass on.
            Using c As New TcpClient("127.0.0.1", port)
                Return True
            End Using
        Catch ex As SocketException
            Return False
        End Try
    End Function

    ''' <summary>A new brown (1) or polished (0) sample shown on the measuring screen.</summary>
    Private Sub NewSample(kind As Integer)
        ' cmdsw1 also tells Value which database to read: 0 gives mCn2 for the polished sample,
        ' otherwise mCn4; the sample number is taken from svKey2 or svKey4 to match.
        cmdsw1 = kind
        If kind = 0 Then Screens.frmMainSokutei.insDataW() Else Screens.frmMainSokutei.insDataB()
        Screens.frmMainSokutei.Show()
        SampleNo = If(kind = 0, svKey2, svKey4)
        MessageBoxes.Watch()
    End Sub

    Private Shared Sub WaitClosed(f As Form)
        ' The pump waits up to 60 seconds for the form to close itself; the assert fails if it did
        ' not.
        PumpUntil(Function() f.IsDisposed, 60)
        Assert.True(f.IsDisposed)
    End Sub

    Private Function Value(sql As String) As Object
        ' {0} becomes SOFTNO and {1} SampleNo, and only the first field of the first row is
        ' returned.
        Return If(cmdsw1 = 0, mCn2, mCn4).Execute(String.Format(sql, SOFTNO, SampleNo)).Fields(0).Value
    End Function

    ''' <summary>A grain measurement as KokuryuStart opens it: grain count mode, image 1 only.</summary>
    Private Function Measure(nBeishu As Integer, nGrains As Integer) As Form_Sokutei
        ' Only the first image flag is true, which makes image 1 the only one; the detail file and
        ' the _1_1.jpg image checked later follow from it.
        Dim f As New Form_Sokutei(nBeishu, 2, nGrains, 0, 0, 0, False)
        f.SetSoftNo(SOFTNO)
        f.SetSampleNo(SampleNo)
        f.SetGazouMode(True, False, False, False, False, False)
        f.Show(Screens.frmMainSokutei)
        Return f
    End Function

    <Theory>
    <InlineData(1, 1, "TDB", "B")>
    <InlineData(0, 2, "TDW", "W")>
    Public Sub GrainMeasurementStoresTheResultDetailAndImages(kind As Integer, nBeishu As Integer, sTable As String, sPrefix As String)
        NewSample(kind)
        WaitClosed(Measure(nBeishu, 321))

        Assert.Equal(321, CInt(Value("SELECT 測定粒数 FROM " & sTable & "_Main WHERE ソフトNo={0} AND サンプルNo={1}")))
        Assert.True(CBool(Value("SELECT 特徴量有無 FROM " & sTable & "_Main WHERE ソフトNo={0} AND サンプルNo={1}")))
        Assert.NotEqual(0.0, CDbl(Value("SELECT 長さ平均値 FROM " & sTable & "_長さ分布 WHERE ソフトNo={0} AND サンプルNo={1}")))
        Dim dir = GetDatailPath(SOFTNO, SampleNo)
        Dim cn As New ADODB.Connection
        ' The prefix picks BDetail.mdb or WDetail.mdb and the table of the same name; it must hold
        ' one row per measured grain, 321 here.
        cn.Open("Data Source=" & dir & "\" & sPrefix & "Detail.mdb")
        Assert.Equal(321, CInt(cn.Execute("SELECT count(*) FROM " & sPrefix & "Detail").Fields(0).Value))
        cn.Close()
        Assert.True(File.Exists(dir & "\" & sPrefix & "_1_1.jpg"))
        Assert.False(flgKokuryuOrKomeKanteiOpen)
        Assert.Empty(MessageBoxes.Shown)
    End Sub

    <Fact>
    Public Sub F2DuringAGrainMeasurementCancelsIt()
        NewSample(1)
        Dim f = Measure(1, 321)
        Dim bOpen As Boolean
        ' Half a second after the start the tick records that the open flag is set, then calls the
        ' protected OnKeyDown through reflection with F2; the count staying 0 shows nothing was
        ' stored.
        Dim t As New Timer With {.Interval = 500, .Enabled = True}
        AddHandler t.Tick, Sub()
                               t.Stop()
                               bOpen = flgKokuryuOrKomeKanteiOpen
                               GetType(Form).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {New KeyEventArgs(Keys.F2)})
                           End Sub
        WaitClosed(f)

        Assert.True(bOpen)
        Assert.Equal(0, CInt(Value("SELECT 測定粒数 FROM TDB_Main WHERE ソフトNo={0} AND サンプルNo={1}")))
        Assert.False(flgKokuryuOrKomeKanteiOpen)
        Assert.Empty(MessageBoxes.Shown)
    End Sub

    <Fact>
    Public Sub TasteMeasurementStoresItsValues()
        NewSample(1)
        ' The soft and sample numbers go into the object, and after the form closes its m_Data
        ' holds UketukeNo and STU to compare with the stored row.
        Dim o As New Class_Syokumi With {.m_nSoftNo = SOFTNO, .m_nSampleNo = SampleNo}
        Dim f = Screens.Form_SokuteiS
        f.m_objSyokumi = o
        f.Show(Screens.frmMainSokutei)
        WaitClosed(f)

        Assert.Equal(CInt(o.m_Data("UketukeNo")), CInt(Value("SELECT 食味測定受付番号 FROM TDB_食味判定 WHERE ソフトNo={0} AND サンプルNo={1}")))
        Assert.Equal(CInt(o.m_Data("STU")), CInt(Value("SELECT 食味値 FROM TDB_食味判定 WHERE ソフトNo={0} AND サンプルNo={1}")))
        Assert.False(flgSyokumiOpen)
        Assert.Empty(MessageBoxes.Shown)
    End Sub

    <Fact>
    Public Sub AppraisalUnitMeasurementStoresItsRecord()
        NewSample(1)
        ' The 250 passed here is the count found in 測定粒数 afterwards.
        Dim f As New Form_SokuteiKomeKantei(1, 1, 0, 2, 0, 250, False)
        f.SetSoftNo(SOFTNO)
        f.SetSampleNo(SampleNo)
        f.SetGazouMode(True, False, False, False, False, False)
        f.Show(Screens.frmMainSokutei)
        WaitClosed(f)

        Assert.Equal(250, CInt(Value("SELECT 測定粒数 FROM TDB_Main WHERE ソフトNo={0} AND サンプルNo={1}")))
        Assert.NotEqual("", CStr(Value("SELECT UUID FROM TDB_米鑑定 WHERE ソフトNo={0} AND サンプルNo={1}")))
        Assert.True(File.Exists(GetDatailPath(SOFTNO, SampleNo) & "\BDetail.mdb"))
        Assert.Empty(MessageBoxes.Shown)
    End Sub

    <Fact>
    Public Sub BatchImportAddsOneSamplePerStoredRecord()
        NewSample(1)
        WaitClosed(Measure(1, 123))
        Dim dd As New Dictionary(Of String, Class_Dictionary)
        Dim k As New Class_kokuryu(1)
        ' AndAlso runs Ikkatu_Start only when communication started; the records with 米の種類 "1" are
        ' the ones the import is expected to add.
        Assert.True(k.Communication_Start() AndAlso k.Ikkatu_Start(dd))
        k.Communication_End()
        Dim nStored = dd.Values.Where(Function(d) d("米の種類") = "1").Count()
        Dim nBefore = CInt(mCn4.Execute("SELECT count(*) FROM TDB_Main").Fields(0).Value)

        Dim f As New Form_Ikkatu(1)
        ' ShowDialog blocks, so a timer closes the dialog once its label starts with 一括受信, which
        ' both the done text and the error text do.
        Dim t As New Timer With {.Interval = 200, .Enabled = True}
        AddHandler t.Tick, Sub()
                               If f.Label1.Text.StartsWith("一括受信") Then
                                   t.Stop()
                                   f.SSRibbon_Close.PerformClick()
                               End If
                           End Sub
        f.ShowDialog(Screens.frmMainSokutei)

        Assert.Equal("一括受信完了しました。", f.Label1.Text)
        Assert.Equal(nBefore + nStored, CInt(mCn4.Execute("SELECT count(*) FROM TDB_Main").Fields(0).Value))
        ' The highest サンプルNo is the newest sample, and it carries the 123 grains measured earlier
        ' in this test.
        Assert.Equal(123, CInt(mCn4.Execute("SELECT 測定粒数 FROM TDB_Main ORDER BY サンプルNo DESC").Fields(0).Value))
    End Sub

    <Fact>
    Public Sub WithNoDeviceEachFormEndsInTheProgramsMessage()
        NewSample(1)
        ' COM9 (TCP 20009) and the unit at 127.0.0.2: nothing listens there.
        mCn1.Execute("UPDATE 初期値 SET COM穀粒判別器 = 9, COM食味計 = 9")
        modS0012.WritePrivateProfileString("LAN", "KomeKantei", "127.0.0.2", Ini)

        WaitClosed(Measure(1, 100))
        Assert.Contains("USBケーブルが接続されていません。" & vbCrLf & "または穀粒判別器の電源がオフになっています。", MessageBoxes.Shown)

        Dim s = Screens.Form_SokuteiS
        s.m_objSyokumi = New Class_Syokumi With {.m_nSoftNo = SOFTNO, .m_nSampleNo = SampleNo}
        s.Show(Screens.frmMainSokutei)
        WaitClosed(s)
        Assert.Contains("RS232Cケーブルが接続されていません。" & vbCrLf & "または食味計の電源がオフになっています。", MessageBoxes.Shown)
        ' After the failed taste measurement m_bCancelS is set.
        Assert.True(m_bCancelS)

        Dim k As New Form_SokuteiKomeKantei(1, 1, 0, 3, 0, 0, False)
        k.Show(Screens.frmMainSokutei)
        WaitClosed(k)
        Assert.Contains("米鑑定ユニットとの接続できませんでした。" & vbCrLf & "米鑑定ユニットの状態を確認してください。", MessageBoxes.Shown)

        Dim b As New Form_Ikkatu(1)
        Dim t As New Timer With {.Interval = 200, .Enabled = True}
        AddHandler t.Tick, Sub()
                               If b.Label1.Text.StartsWith("一括受信") Then
                                   t.Stop()
                                   b.SSRibbon_Close.PerformClick()
                               End If
                           End Sub
        b.ShowDialog(Screens.frmMainSokutei)
        Assert.StartsWith("一括受信中にエラーが発生しました。", b.Label1.Text)
        ' After every failure the sample still has 0 grains and neither open flag is left set.
        Assert.Equal(0, CInt(Value("SELECT 測定粒数 FROM TDB_Main WHERE ソフトNo={0} AND サンプルNo={1}")))
        Assert.False(flgKokuryuOrKomeKanteiOpen Or flgSyokumiOpen)
    End Sub

End Class
