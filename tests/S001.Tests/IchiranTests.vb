Imports Xunit
Imports S001

' The list screen (frmMainIchiran) and its search dialog (frmMainKensaku).
Public Class IchiranTests
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        ListData.Finish()
    End Sub

    Private Shared Sub ThreeConditions(k As frmMainKensaku)
        k.SSCheck1_4.Checked = True
        k.imText1_F4.Text = "2024/05/02"
        k.imText1_T4.Text = "2024/05/05"
        k.SSCheck1_1000.Checked = True
        k.SSPanel1_2.Controls("imText1_F1000").Text = "15"
        k.imText1_T1000.Text = "45"
        k.SSCheck1_9.Checked = True
        k.imText1_F9.Text = "二等"
        k.imText1_T9.Text = "二等"
    End Sub

    <Fact>
    Public Sub SearchShowsOnlyMatchingSamples()
        ListData.Open(0)
        Dim f = ListData.OpenList(AddressOf ThreeConditions)
        Assert.Equal("2,4", ListData.Samples(f))
        Assert.Equal("2", f.lblSamplesu_1.Text)
    End Sub

    <Theory>
    <InlineData(1)>
    <InlineData(2)>
    <InlineData(3)>
    Public Sub SearchByDateInEachKind(kind As Short)
        ListData.Open(kind)
        Dim f = ListData.OpenList(Sub(k)
                                      k.SSCheck1_5.Checked = True
                                      k.imText1_F5.Text = "2024/05/02"
                                      k.imText1_T5.Text = "2024/05/03"
                                  End Sub)
        Assert.Equal("2,3", ListData.Samples(f))
    End Sub

    <Fact>
    Public Sub SavedFilterComesBack()
        ListData.Open(0)
        ListData.OpenList(AddressOf ThreeConditions)
        ListData.CloseList()
        Dim f = ListData.OpenList()
        Dim k = Global.S001.My.MyProject.Forms.frmMainKensaku
        Assert.True(k.SSCheck1_4.Checked)
        Assert.Equal("2024/05/02", k.imText1_F4.Text)
        Assert.Equal("45", k.imText1_T1000.Text)
        Assert.Equal("二等", k.imText1_F9.Text)
        Assert.Equal("2,4", ListData.Samples(f))
    End Sub

    <Fact>
    Public Sub PickedRowShowsItsSample()
        ListData.Open(0)
        Dim f = ListData.OpenList()
        ListData.Invoke(f, "vaSpread1_CellClick", f.vaSpread1, New FarPoint.Win.Spread.CellClickEventArgs(2, 1, False, False))
        Assert.Equal("3", f.txtSampleno.Text)
        Assert.Equal("503", f.txtUketukecd.Text)
        Assert.Equal("一等", f.txtHini.Text)
    End Sub

    <Fact>
    Public Sub TickAllThenNone()
        ListData.Open(0)
        Dim f = ListData.OpenList()
        f.SSCommand3_0.PerformClick()
        Assert.All(Enumerable.Range(0, 5), Sub(r) Assert.Equal(1, CInt(f.vaSpread1_Sheet1.Cells(r, 0).Value)))
        Assert.Equal(5, lngKeycnt)
        f.SSCommand3_1.PerformClick()
        Assert.All(Enumerable.Range(0, 5), Sub(r) Assert.Equal(0, CInt(f.vaSpread1_Sheet1.Cells(r, 0).Value)))
        Assert.Equal(0, lngKeycnt)
    End Sub

    <Fact>
    Public Sub DeleteRemovesTickedSampleEverywhere()
        ListData.Open(0)
        Dim f = ListData.OpenList()
        Dim d = GetDatailPath(1, 2)
        IO.Directory.CreateDirectory(d)
        IO.File.WriteAllText(d & "\WDetail.mdb", "")
        f.vaSpread1_Sheet1.Cells(1, 0).Value = 1
        f.sentakuData()
        MessageBoxes.Watch(Windows.Forms.DialogResult.Yes)
        ListData.Invoke(f, "delData")
        Assert.Contains("選択したデータを削除してもいいですか？", MessageBoxes.Shown)
        Assert.Equal("1,3,4,5", ListData.Samples(f))
        For Each t In ListData.TablesOf(0)
            Assert.Equal({1, 3, 4, 5}, ListData.SamplesIn("TDW_" & t).OrderBy(Function(n) n))
        Next
        Assert.False(IO.Directory.Exists(d))
    End Sub

    <Fact>
    Public Sub ColumnLayoutFollowsAfterReopening()
        ListData.Open(0)
        Dim f = ListData.OpenList()
        f.SSRibbon4_1.PerformClick()
        f.vaSpread2_0_Sheet1.ActiveRowIndex = 1
        f.SSCommand1_0.PerformClick()
        ListData.CloseList()
        f = ListData.OpenList()
        With f.vaSpread1_Sheet1
            Assert.Equal("受付コード", .Columns(1).Label)
            Assert.True(.Columns(1).Visible)
            Assert.False(.Columns(2).Visible)
        End With
    End Sub

    <Fact>
    Public Sub ColumnWidthIsKept()
        ListData.Open(0)
        Dim f = ListData.OpenList()
        f.vaSpread1_Sheet1.Columns(2).Width = 123
        ListData.Invoke(f, "vaSpread1_ColumnWidthChanged", f.vaSpread1, New FarPoint.Win.Spread.ColumnWidthChangedEventArgs)
        ListData.CloseList()
        f = ListData.OpenList()
        Assert.Equal(123.0F, f.vaSpread1_Sheet1.Columns(2).Width)
    End Sub

    <Fact>
    Public Sub BackArmsTheListsReturnToMeasuring()
        ListData.Open(0)
        Dim f = ListData.OpenList()
        f.TimerAutoExit.Enabled = False
        ListData.Invoke(Global.S001.My.MyProject.Forms.frmMainKensaku, "SSRibbon1_7_Click", Nothing, EventArgs.Empty)
        Dim armed = f.TimerAutoExit.Enabled
        f.TimerAutoExit.Enabled = False
        Assert.True(armed)
    End Sub

    <Fact>
    Public Sub SearchFindingNothing()
        ListData.Open(0)
        Dim blank As New List(Of String)
        Dim f = ListData.OpenList(Sub(k)
                                      k.SSCheck1_0.Checked = True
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
