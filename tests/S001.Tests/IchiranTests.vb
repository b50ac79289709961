Imports S001
Imports Xunit

' The list screen (frmMainIchiran) and its search dialog (frmMainKensaku), opened behind
' the licence check as the measuring screen opens them, on five samples of one kind.
Public Class IchiranTests
    Inherits DataTest

    ''' <summary>
    ''' The fifteen table suffixes of a sample. Kinds 0 and 1 use all of them, kind 2 the first 13
    ''' (without 米鑑定 and 水分分布), and kind 3 only Main and 食味判定 (see TablesOf).
    ''' </summary>
    Private Shared ReadOnly Tables As String() = {"Main", "重比測定値", "粒比測定値", "粒測定値", "長さ分布", "幅分布", "厚み分布", "白度分布",
                                                  "整粒長さ分布", "整粒幅分布", "整粒厚み分布", "整粒白度分布", "食味判定", "米鑑定", "水分分布"}

    ' Sample i: dates 2024/05/i, 受付コード 500+i, 品位 二等 (code 2) for even i, the first 中分類 weight ratio 10*i.
    Private Sub MakeSamples(kind As Short)
        getSyokiti()
        getMaster()
        ' kind indexes both the connection array and the prefix array below, so 0, 1, 2 and 3 give
        ' mCn2/TDW, mCn4/TDB, mCn6/TDJ and mCn8/TDO. cmdsw1 is set to the same value, so the
        ' screens open on that kind.
        cmdsw1 = kind
        Dim cn = {mCn2, mCn4, mCn6, mCn8}(kind)
        For i = 1 To 5
            For Each tb In TablesOf(kind)
                Dim rs As New ADODB.Recordset
                ' "WHERE 1=0" opens an empty keyset recordset that still carries the table's
                ' columns, so AddNew can fill one new row and Update can write it under the
                ' optimistic lock.
                rs.Open("SELECT * FROM " & {"TDW", "TDB", "TDJ", "TDO"}(kind) & "_" & tb & " WHERE 1=0", cn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                rs.AddNew()
                rs.Fields("ソフトNo").Value = 1
                rs.Fields("サンプルNo").Value = i
                Select Case tb
                    Case "Main"
                        rs.Fields("受付コード").Value = CStr(500 + i)
                        rs.Fields("受付日付").Value = New Date(2024, 5, i)
                        ' Samples 2 and 4 get code 2 (二等) and the others code 1 (一等). These are
                        ' the rows that ThreeConditions and PickedRowShowsItsSample expect.
                        rs.Fields("品位コード").Value = If(i Mod 2 = 0, 2, 1)
                        rs.Fields("品種コード").Value = 1
                        ' The kind 3 Main row gets no 測定日付. Its date for the searches is 受付日付
                        ' here, with 食味値測定日 below.
                        If kind <> 3 Then rs.Fields("測定日付").Value = New Date(2024, 5, i)
                    Case "重比測定値"
                        ' Kind 0 fills 中完全粒重比 and the other kinds 中整粒重比. Samples 1 to 5 get 10,
                        ' 20, 30, 40 and 50.
                        rs.Fields(If(kind = 0, "中完全粒重比", "中整粒重比")).Value = 10 * i
                    Case "食味判定"
                        rs.Fields("食味値測定日").Value = New Date(2024, 5, i)
                End Select
                ' Each recordset is written and closed before the next table's recordset is opened
                ' on the same connection.
                rs.Update()
                rs.Close()
            Next
        Next
    End Sub

    Private Shared Function TablesOf(kind As Short) As String()
        Return If(kind = 3, {"Main", "食味判定"}, Tables.Take(If(kind = 2, 13, 15)).ToArray())
    End Function

    ' Opens the list; its search dialog, once shown, gets setUp and then searches.
    Private Shared Function OpenList(Optional setUp As Action(Of frmMainKensaku) = Nothing) As frmMainIchiran
        ' The default instance is taken before the list opens, so the Shown handler is attached to
        ' the same dialog the list shows.
        Dim k = Screens.frmMainKensaku
        Dim h As EventHandler = Sub(s, e)
                                    If setUp IsNot Nothing Then setUp(k)
                                    k.Kensaku(True)
                                End Sub
        AddHandler k.Shown, h
        Screens.frmMainIchiran.Show()
        ' The handler is removed once Show returns, so a later opening of the same dialog instance
        ' does not run this setUp and search again.
        RemoveHandler k.Shown, h
        Return Screens.frmMainIchiran
    End Function

    Private Shared Sub CloseList()
        ' Setting My.Forms default instances to Nothing disposes them. The next OpenList then
        ' builds new forms, which must restore saved filters and layouts on their own.
        Screens.frmMainIchiran = Nothing
        Screens.frmMainKensaku = Nothing
    End Sub

    ' The サンプルNo of the list's rows, e.g. "2,4".
    Private Shared Function Listed(f As frmMainIchiran) As String
        ' The numbers come from DataKeysv, the keys the list keeps for each sheet row, not from
        ' the cell text.
        Return String.Join(",", Enumerable.Range(0, f.vaSpread1_Sheet1.RowCount).Select(Function(r) DataKeysv(r).SAMPLENO))
    End Function

    Public Overrides Sub Dispose()
        CloseList()
        Screens.frmMainSokutei = Nothing
        spMeisaicnt = 0     ' no list rows left for sentakuData of later screens
        ' The forms are released before the base Dispose closes the connections and deletes the
        ' data folder they use.
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' The dates 05/02 to 05/05 keep samples 2 to 5. The ratio range 15 to 45 keeps 2, 3 and 4. 二等
    ''' keeps 2 and 4. Together they leave "2,4".
    ''' </summary>
    Private Shared Sub ThreeConditions(k As frmMainKensaku)
        k.SSCheck1_4.Checked = True
        k.imText1_F4.Text = "2024/05/02"
        k.imText1_T4.Text = "2024/05/05"
        k.SSCheck1_1000.Checked = True
        ' Unlike the other boxes, the from box of item 1000 is looked up by name among
        ' SSPanel1_2's controls.
        k.SSPanel1_2.Controls("imText1_F1000").Text = "15"
        k.imText1_T1000.Text = "45"
        k.SSCheck1_9.Checked = True
        k.imText1_F9.Text = "二等"
        k.imText1_T9.Text = "二等"
    End Sub

    <Fact>
    Public Sub SearchShowsOnlyMatchingSamples()
        MakeSamples(0)
        Dim f = OpenList(AddressOf ThreeConditions)
        Assert.Equal("2,4", Listed(f))
        Assert.Equal("2", f.lblSamplesu_1.Text)
    End Sub

    <Theory>
    <InlineData(1)>
    <InlineData(2)>
    <InlineData(3)>
    Public Sub SearchByDateInEachKind(kind As Short)
        ' Date item 5 from 05/02 to 05/03 keeps samples 2 and 3 in each of kinds 1 to 3.
        MakeSamples(kind)
        Dim f = OpenList(Sub(k)
                             k.SSCheck1_5.Checked = True
                             k.imText1_F5.Text = "2024/05/02"
                             k.imText1_T5.Text = "2024/05/03"
                         End Sub)
        Assert.Equal("2,3", Listed(f))
    End Sub

    <Fact>
    Public Sub SavedFilterComesBack()
        MakeSamples(0)
        OpenList(AddressOf ThreeConditions)
        ' The first list searched with ThreeConditions and was then dropped. The new dialog gets
        ' no setUp, so the checks and texts below can only come from what was saved.
        CloseList()
        Dim f = OpenList()
        Dim k = Screens.frmMainKensaku
        Assert.True(k.SSCheck1_4.Checked)
        Assert.Equal("2024/05/02", k.imText1_F4.Text)
        Assert.Equal("45", k.imText1_T1000.Text)
        Assert.Equal("二等", k.imText1_F9.Text)
        Assert.Equal("2,4", Listed(f))
    End Sub

    <Fact>
    Public Sub PickedRowShowsItsSample()
        MakeSamples(0)
        Dim f = OpenList()
        ' The first argument, 2, picks the third row. That row is sample 3, whose 受付コード is 503;
        ' its odd number gave 品位コード 1, shown as 一等.
        Run(f, "vaSpread1_CellClick", f.vaSpread1, New FarPoint.Win.Spread.CellClickEventArgs(2, 1, False, False))
        Assert.Equal("3", f.txtSampleno.Text)
        Assert.Equal("503", f.txtUketukecd.Text)
        Assert.Equal("一等", f.txtHini.Text)
    End Sub

    <Fact>
    Public Sub TickAllThenNone()
        MakeSamples(0)
        Dim f = OpenList()
        ' SSCommand3_0 sets the check cell of all five rows to 1 and lngKeycnt to 5. SSCommand3_1
        ' clears both.
        f.SSCommand3_0.PerformClick()
        Assert.All(Enumerable.Range(0, 5), Sub(r) Assert.Equal(1, CInt(f.vaSpread1_Sheet1.Cells(r, 0).Value)))
        Assert.Equal(5, lngKeycnt)
        f.SSCommand3_1.PerformClick()
        Assert.All(Enumerable.Range(0, 5), Sub(r) Assert.Equal(0, CInt(f.vaSpread1_Sheet1.Cells(r, 0).Value)))
        Assert.Equal(0, lngKeycnt)
    End Sub

    <Fact>
    Public Sub DeleteRemovesTickedSampleEverywhere()
        MakeSamples(0)
        Dim f = OpenList()
        Dim d = GetDatailPath(1, 2)
        ' An empty detail file in sample 2's detail folder lets the test check that the delete
        ' also removes that folder.
        IO.Directory.CreateDirectory(d)
        IO.File.WriteAllText(d & "\WDetail.mdb", "")
        ' Ticking row 1 (sample 2) and running sentakuData turns the ticks into the selection that
        ' delData acts on.
        f.vaSpread1_Sheet1.Cells(1, 0).Value = 1
        f.sentakuData()
        ' Watch clears the texts seen so far and answers the confirmation with Yes.
        MessageBoxes.Watch(Windows.Forms.DialogResult.Yes)
        Run(f, "delData")
        Assert.Contains("選択したデータを削除してもいいですか？", MessageBoxes.Shown)
        Assert.Equal("1,3,4,5", Listed(f))
        For Each t In TablesOf(0)
            Assert.Equal("1,;3,;4,;5,;", Rows(mCn2, "SELECT サンプルNo FROM TDW_" & t & " ORDER BY サンプルNo"))
        Next
        Assert.False(IO.Directory.Exists(d))
    End Sub

    <Fact>
    Public Sub ColumnLayoutFollowsAfterReopening()
        MakeSamples(0)
        Dim f = OpenList()
        ' The layout is changed with the screen's own buttons on its second sheet. The reopened
        ' list must then show 受付コード in column 1 and hide column 2.
        f.SSRibbon4_1.PerformClick()
        f.vaSpread2_0_Sheet1.ActiveRowIndex = 1
        f.SSCommand1_0.PerformClick()
        CloseList()
        f = OpenList()
        With f.vaSpread1_Sheet1
            Assert.Equal("受付コード", .Columns(1).Label)
            Assert.True(.Columns(1).Visible)
            Assert.False(.Columns(2).Visible)
        End With
    End Sub

    <Fact>
    Public Sub ColumnWidthIsKept()
        MakeSamples(0)
        Dim f = OpenList()
        f.vaSpread1_Sheet1.Columns(2).Width = 123
        ' The width handler is called directly, as the event would call it. The reopened list
        ' reads 123 back.
        Run(f, "vaSpread1_ColumnWidthChanged", f.vaSpread1, New FarPoint.Win.Spread.ColumnWidthChangedEventArgs)
        CloseList()
        f = OpenList()
        Assert.Equal(123.0F, f.vaSpread1_Sheet1.Columns(2).Width)
    End Sub

    <Fact>
    Public Sub BackArmsTheListsReturnToMeasuring()
        MakeSamples(0)
        Dim f = OpenList()
        ' The timer is turned off first, so its state after the back button shows what that
        ' handler did. It is turned off again before the assert so it cannot tick later in the
        ' test.
        f.TimerAutoExit.Enabled = False
        Run(Screens.frmMainKensaku, "SSRibbon1_7_Click", Nothing, EventArgs.Empty)
        Dim armed = f.TimerAutoExit.Enabled
        f.TimerAutoExit.Enabled = False
        Assert.True(armed)
    End Sub

    <Fact>
    Public Sub SearchFindingNothing()
        MakeSamples(0)
        Dim blank As New List(Of String)
        Dim f = OpenList(Sub(k)
                             k.SSCheck1_0.Checked = True
                             ' A search is run at once with check 0 and its boxes empty, to raise
                             ' the blank-field message. Its texts are copied before OpenList's own
                             ' search. The range 90 to 99 then matches none of the five samples.
                             k.Kensaku(True)
                             blank.AddRange(MessageBoxes.Shown)
                             k.imText1_F0.Text = "90"
                             k.imText1_T0.Text = "99"
                         End Sub)
        Assert.Contains(blank, Function(m) m.StartsWith("検索条件が空白の項目があります。"))
        Assert.Equal(0, f.vaSpread1_Sheet1.RowCount)
        Assert.Equal("0", f.lblSamplesu_1.Text)
    End Sub

End Class
