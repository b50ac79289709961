Imports System.Windows.Forms
Imports S001
Imports Xunit

' The measuring screen (frmMainSokutei) opened as Form_Main opens it once the licence check
' has passed, on samples made through its own insData*; buttons behind the check run their work.
Public Class SokuteiTests
    Inherits DataTest

    Private ReadOnly KeptSoftNo As Long = SOFTNO

    Public Sub New()
        SOFTNO = 1
    End Sub

    Public Overrides Sub Dispose()
        Screens.frmMainSokutei = Nothing
        Screens.frmMainIchiran = Nothing
        Screens.frmMainKensaku = Nothing
        spMeisaicnt = 0
        SOFTNO = KeptSoftNo
        MyBase.Dispose()
    End Sub

    Private Shared Function Db(kind As Short) As ADODB.Connection
        Return {mCn2, mCn4, mCn6, mCn8}(kind)
    End Function

    ' n new samples of the kind (受付コード 100 + サンプルNo), the screen not yet shown.
    Private Shared Function Samples(kind As Short, n As Integer) As frmMainSokutei
        cmdsw1 = kind
        Dim f = Screens.frmMainSokutei
        For i = 1 To n
            CallByName(f, "insData" & "WBJO"(kind), CallType.Method)
            Db(kind).Execute("UPDATE " & {"TDW", "TDB", "TDJ", "TDO"}(kind) & "_Main SET 受付コード = '" & (100 + i) & "' WHERE サンプルNo = " & i)
        Next
        Return f
    End Function

    Private Shared Function Open(kind As Short, n As Integer) As frmMainSokutei
        Dim f = Samples(kind, n)
        f.Show()
        Return f
    End Function

    ' Last, next, previous, first record: SSRibbon4_0 .. 4_3.
    Private Shared Sub Move(f As frmMainSokutei, button As String)
        Run(f, "SSRibbon4_Click", f.Controls.Find(button, True)(0), EventArgs.Empty)
    End Sub

    ' Sets one of the screen's check boxes or options and runs its Click handler.
    Private Shared Sub Tick(f As frmMainSokutei, name As String, value As Boolean, handler As String)
        Dim c As Object = f.Controls.Find(name, True)(0)
        c.Checked = value
        Run(f, handler, c, EventArgs.Empty)
    End Sub

    Private Shared Function Displayed(f As frmMainSokutei) As String
        Return f.txtSampleno.Text & "," & f.txtUketukecd.Text
    End Function

    <Theory>
    <InlineData(0)>
    <InlineData(1)>
    <InlineData(2)>
    <InlineData(3)>
    Public Sub OpensOnTheNewestSampleOfEachKind(kind As Short)
        Dim f = Open(kind, 2)
        Assert.Equal("1:2,102", f.lblSoftNo.Text & ":" & Displayed(f))
        Assert.Equal(Today, f.txtUketukedate.Value.Value)
        Assert.Empty(MessageBoxes.Shown)
    End Sub

    ' Other kinds (TDO: no average count, one recordset) save the header the same way.
    <Fact>
    Public Sub HeaderEditsAreSavedOnLeavingTheSample()
        Dim f = Open(3, 2)
        f.txtUketukecd.Text = "777"
        f.txtNensan_0.Text = "2023"
        f.cmbHini.SelectedIndex = 1
        f.txtMemo.Text = "memo"
        Move(f, "SSRibbon4_1")
        Assert.Equal("1,101", Displayed(f))
        Move(f, "SSRibbon4_2")
        Assert.Equal({"777", "2023", "二等", "memo"}, {f.txtUketukecd.Text, f.txtNensan_0.Text, f.cmbHini.Text, f.txtMemo.Text})
        Assert.Equal("777,2023,2,memo,;", Rows(mCn8, "SELECT 受付コード, 年産, 品位コード, メモ FROM TDO_Main WHERE サンプルNo = 2"))
    End Sub

    ' What F11 does after the licence check: insert, re-read, show the new sample.
    <Fact>
    Public Sub NewSampleIsShownWithTodaysDate()
        Dim f = Open(2, 1)
        f.insDataJ()
        Assert.Equal(0, getMeisaiJ())
        f.dspMeisaiJ()
        Assert.Equal("2,", Displayed(f))
        Assert.Equal(Today, f.txtUketukedate.Value.Value)
        Assert.Equal(Today, CDate(mCn6.Execute("SELECT 受付日付 FROM TDJ_Main WHERE サンプルNo = 2").Fields(0).Value))
    End Sub

    ' Brown samples move their two recordsets (Main joins, 米鑑定) in step and stop at both ends.
    <Fact>
    Public Sub NavigationStopsAtBothEnds()
        Dim f = Samples(1, 3)
        For i = 1 To 3
            mCn4.Execute("UPDATE TDB_米鑑定 SET UUID = 'u" & i & "' WHERE サンプルNo = " & i)
        Next
        f.Show()
        ' button 4_b, then sample n shown: "b:n"
        For Each s In "1:2 1:1 1:1 2:2 3:3 2:3 1:2 0:1".Split(" "c)
            Move(f, "SSRibbon4_" & s(0))
            Dim n = s(2)
            Assert.Equal(n & ",10" & n & ",u" & n & "," & n, Displayed(f) & "," & f.dic分類("米鑑定_UUID") & "," & svKey4)
        Next
    End Sub

    <Fact>
    Public Sub OptionsUpdateTheSummaryAndTheInitialValues()
        Dim f = Open(0, 1)
        Tick(f, "chkOmote", False, "chkOmote_Click")
        Tick(f, "chkAtumi", True, "chkOmote_Click")
        f.txtTubuCount.Value = 500
        Tick(f, "optSmode_1", True, "optSmode_Click")
        Assert.Equal({"粒数測定", "500粒", "厚み", "裏", ""}, {f.lblSokutei_h_1.Text, f.lblSokutei_h_2.Text, f.lblSokutei_h_4.Text, f.lblSokutei_h_5.Text, f.lblSokutei_h_6.Text})
        Assert.Equal("1,500,False,True,True,;", Rows(mCn1, "SELECT 測定モード, 測定粒数, 画像表反射, 画像厚み, 画像裏 FROM 初期値"))
    End Sub

    ' A code that isn't a number is refused; with 検索自由項目連動 the first item's code picks all four.
    <Fact>
    Public Sub FreeItemCodeSelectsTheItems()
        mCn1.Execute("UPDATE 初期値 SET 検索自由項目連動 = -1")
        Dim f = Open(0, 1)
        f.txtKoumoku1_0.Text = "x"
        Run(f, "cmdKensaku1_Click", f.cmdKensaku1_0, EventArgs.Empty)
        Assert.Equal({"入力値が誤っています。"}, MessageBoxes.Shown)
        f.txtKoumoku1_0.Text = "2"
        Run(f, "cmdKensaku1_Click", f.cmdKensaku1_0, EventArgs.Empty)
        Assert.Equal({"区分２", "区分２", "区分２", "区分Ｂ"}, {f.cmbKoumoku1_0.Text, f.cmbKoumoku2_0.Text, f.cmbKoumoku3_0.Text, f.cmbKoumoku4_0.Text})
        Assert.Equal("2,2,2,2", String.Join(",", lngJiyuucode21, lngJiyuucode22, lngJiyuucode23, strJiyuucode24))
    End Sub

    <Fact>
    Public Sub GraphBasisSwitchesTitleAndData()
        Dim f = Open(1, 1)
        mCn4.Execute("UPDATE TDB_長さ分布 SET 長さ平均値 = 5.1")
        mCn4.Execute("UPDATE TDB_整粒長さ分布 SET 長さ平均値 = 5.2")
        f.optSeiryu.Checked = True
        Run(f, "optSeiryu_Click", f.optSeiryu, EventArgs.Empty)
        Assert.Equal("整粒 長さ分布 5.20", f.lblNagasabunpu.Text & " " & f.txtN1_1.Text)
        f.optZenryu.Checked = True
        Run(f, "optSeiryu_Click", f.optZenryu, EventArgs.Empty)
        Assert.Equal("全粒 長さ分布 5.10", f.lblNagasabunpu.Text & " " & f.txtN1_1.Text)
    End Sub

    ' The menu as the running program holds it: loaded at its start (StartTests), then disabled and
    ' hidden while this screen is open.
    <Fact>
    Public Sub BackShowsTheMenuAgain()
        Dim m = Screens.Form_Main
        GetType(Form).GetEvent("Load").RemoveEventHandler(m, [Delegate].CreateDelegate(GetType(EventHandler), m, "Form_Main_Load"))
        m.Show()
        m.Enabled = False
        m.Hide()
        Dim f = Open(0, 1)
        Run(f, "SSRibbon_Menu", "SSRibbon1_7")
        Assert.True(m.Visible And m.Enabled And f.IsDisposed)
        Assert.Equal(0, mRs2.State)
    End Sub

    <Fact>
    Public Sub ListButtonOpensTheList()
        Dim f = Open(0, 2)
        Dim k = Screens.frmMainKensaku
        AddHandler k.Shown, Sub() k.Kensaku(True)
        Run(f, "SSRibbon_Menu", "SSRibbon1_6")
        Assert.True(Screens.frmMainIchiran.Visible And Not f.Visible)
        Assert.Equal(2, Screens.frmMainIchiran.vaSpread1_Sheet1.RowCount)
    End Sub

    ' 個別データ保存 on a fresh install makes the CSV folder, and a new sample's unset 品位,
    ' 品種 and free items keep their columns.
    <Fact>
    Public Sub SingleRecordCsvKeepsEveryColumn()
        Dim f = Open(0, 1)
        Run(f, "btnKobetsuDataSave_Click", f.btnKobetsuDataSave, EventArgs.Empty)
        Assert.Equal({"保存しました"}, MessageBoxes.Shown)
        Dim csv = IO.File.ReadAllLines(IO.Directory.GetFiles(IO.Path.Combine(Root, "CSV")).Single(), Text.Encoding.GetEncoding("shift_jis"))
        Dim h = csv(0).Split(","c), d = csv(1).Split(","c)
        Assert.Equal(h.Length, d.Length)
        Assert.Equal("1", d(Array.IndexOf(h, "ソフトNo")))
    End Sub

    ' An afternoon sample's 穀粒判別器UUID carries the 24-hour time, and the brown rice
    ' 目視判定 pair (異種穀粒, 異物) keeps the row in line with its header.
    <Fact>
    Public Sub BrownCsvKeepsTheClockAndTheJudgementPair()
        Dim f = Open(1, 1)
        mCn4.Execute("UPDATE TDB_Main SET 測定日付 = #2024/05/06 15:04:05#")
        mCn4.Execute("UPDATE TDB_米鑑定 SET 異種穀粒 = 1, 異物 = 2")
        Run(f, "btnKobetsuDataSave_Click", f.btnKobetsuDataSave, EventArgs.Empty)
        Dim csv = IO.File.ReadAllLines(IO.Directory.GetFiles(IO.Path.Combine(Root, "CSV")).Single(), Text.Encoding.GetEncoding("shift_jis"))
        Dim h = csv(0).Split(","c), d = csv(1).Split(","c)
        Assert.Equal(h.Length, d.Length)
        Assert.EndsWith("240506150405", d(Array.IndexOf(h, "穀粒判別器UUID")))
        Assert.Equal("基準値以下,基準値超過,1", d(Array.IndexOf(h, "異種穀粒")) & "," & d(Array.IndexOf(h, "異物")) & "," & d(Array.IndexOf(h, "ソフトNo")))
    End Sub

    <Fact>
    Public Sub BadYearKeepsTheSampleWithTheProgramsMessage()
        Dim f = Open(0, 2)
        For Each s In {"-1", "x"}
            f.txtNensan_0.Text = s
            Move(f, "SSRibbon4_1")
            Assert.Equal("2,102", Displayed(f))
        Next
        Assert.Equal({"年産の入力値が誤っています。", "年産の入力値が誤っています。"}, MessageBoxes.Shown)
    End Sub

    ' The QR names the masters the screen shows; the template's codes 3 and 2 stand at
    ' list places 2 and 1.
    <Fact>
    Public Sub QrCodeNamesTheMastersOnScreen()
        mCn2.Execute("UPDATE TDW_QRコード SET 項目6 = '3', 項目7 = '4', 項目11 = '5', 項目12 = '6', 項目13 = '7', 項目14 = '8' WHERE ID = 3")
        Dim f = Open(0, 1), qr = ""
        f.cmbHini.SelectedIndex = 2
        f.cmbHinsyu_0.SelectedIndex = 1
        f.cmbKoumoku1_0.SelectedIndex = 1
        f.cmbKoumoku4_0.SelectedIndex = 1
        Dim t As New Timer With {.Interval = 200, .Enabled = True}
        AddHandler t.Tick, Sub()
                               Dim q = Application.OpenForms.OfType(Of Form_QRChoose)().FirstOrDefault()
                               If q Is Nothing Then Return
                               t.Stop()
                               qr = New ZXing.BarcodeReader().Decode(CType(q.picQRCode.Image, Drawing.Bitmap)).Text
                               q.Close()
                           End Sub
        Run(f, "btnQRCode_Click", f.btnQRCode, EventArgs.Empty)
        Assert.EndsWith(",品位:三等,品種:ひとめぼれ,自由項目１:区分２,自由項目２:,自由項目３:,自由項目４:区分Ｂ", qr)
    End Sub

    ' After two rounds the chosen second round stays chosen when the sample is shown again.
    <Theory>
    <InlineData(0, "btn精米2回目", "btn精米米鑑定2回目")>
    <InlineData(1, "btn玄米2回目", "btn玄米米鑑定2回目")>
    Public Sub SecondRoundStaysChosenAfterTwoRounds(kind As Short, round As String, kanteiRound As String)
        Dim f = Samples(kind, 1)
        Db(kind).Execute("UPDATE " & {"TDW", "TDB"}(kind) & "_Main SET 総平均回数 = 3, 現平均回数 = 2")
        f.Show()
        Dim b = {f.Controls.Find(round, True)(0), f.Controls.Find(kanteiRound, True)(0)}
        For Each c As Object In b
            c.Checked = True
        Next
        If kind = 0 Then getMeisaiW() : f.dspMeisaiW() Else getMeisaiB() : f.dspMeisaiB()
        Assert.Equal({True, True}, b.Select(Function(c) CType(c, RadioButton).Checked))
    End Sub

End Class
