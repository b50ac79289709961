Imports S001
Imports Xunit

' What the program writes through the ADODB/ADOX stand-in and reads back through its
' own joins, with the NULL and dictionary rules of its readers, on polished-rice (TDW) samples.
Public Class DatabaseTests
    Inherits DataTest

    ' New samples made as the measuring screen makes them (parameter INSERTs, today's 受付日付).
    Private Shared Function NewSamples(n As Integer) As frmMainSokutei
        Dim f = S001.My.MyProject.Forms.frmMainSokutei
        For i = 1 To n
            f.insDataW()
        Next
        Return f
    End Function

    ' Last, next, previous, first record: 0, 1, 2, 3.
    Private Shared Sub Move(f As frmMainSokutei, button As String)
        Run(f, "SSRibbon4_Click", f.Controls.Find(button, True)(0), EventArgs.Empty)
    End Sub

    Public Overrides Sub Dispose()
        S001.My.MyProject.Forms.frmMainSokutei = Nothing
        MyBase.Dispose()
    End Sub

    <Fact>
    Public Sub NewSamplesAreFoundByTheJoinNewestFirst()
        Dim f = NewSamples(2)
        Assert.Equal(0, getMeisaiW())
        Assert.Equal(2, lngWcount)
        Assert.Equal(2, svKey2)
        Dim dic As New Class_Dictionary
        Assert.True(f.getValue_MeisaiW(mRs2, mRs3, dic))
        Assert.Equal("2", dic("サンプルNo"))
        Assert.Equal(Format(Today, "yyyy/MM/dd"), dic("受付日付"))
    End Sub

    ' NULLs read as each reader's default; the average count chosen on the screen
    ' replaces the one read from the row.
    <Fact>
    Public Sub NullsReadAsDefaultsAndAChoiceReplacesTheReadValue()
        Dim f = NewSamples(1)
        mCn2.Execute("UPDATE TDW_Main SET ロットNo = NULL, 自由項目小数点１ = NULL, 検量線番号 = NULL, 総平均回数 = 1")
        getMeisaiW()
        Dim d = f.dic分類
        Assert.True(f.getValue_MeisaiW(mRs2, mRs3, d))
        Assert.Equal({"", "", "", "0.00", "0", "1"}, {d("受付コード"), d("測定日付"), d("ロットNo"), d("自由項目小数点１"), d("検量線番号"), d("総平均回数")})
        f.cmbHeikin.SelectedIndex = 0
        Assert.Equal("3", d("総平均回数"))
    End Sub

    ' The grain details go to a new detail file made through ADOX, the image kinds to a table made
    ' in it, one row each until the first missing Hanbetsu key; the sample's Yes/No flag is set.
    <Fact>
    Public Sub DetailFileAndImageKindsAreSaved()
        NewSamples(1)
        Dim k As New Class_kokuryu(2)
        k.SetSoftNo(SOFTNO)
        k.SetSampleNo(1)
        Dim dic As New Class_Dictionary
        dic("Count") = "2"
        For Each key In {"Hakudo", "Length", "Width", "Thick", "AreaU", "AreaS", "Volume", "Aspect"}
            dic(key & "1") = "1.5"
            dic(key & "2") = "2.5"
        Next
        dic("Hanbetsu1") = "3"
        dic("Hanbetsu2") = "5"
        Assert.True(k.Save_Detail(dic))
        Assert.True(k.Gazou_DB_Save(dic))
        Dim cn As New ADODB.Connection
        cn.Open("Data Source=" & GetDatailPath(SOFTNO, 1) & "\WDetail.mdb")
        Assert.Equal("1,1.5,3,;2,2.5,5,;", Rows(cn, "SELECT ID, Length, Hanbetsu FROM WDetail"))
        Assert.Equal("1,3,;2,5,;", Rows(cn, "SELECT GazouNo, Syubetu FROM WGazou"))
        cn.Close()
        Assert.Equal("True,", Rows(mCn2, "SELECT 特徴量有無 FROM TDW_Main").TrimEnd(";"c))
    End Sub

    ' The screen keeps its join recordsets open while it saves with UPDATE: coming back to an
    ' edited sample shows the edit, and the next save keeps it.
    <Fact>
    Public Sub EditSurvivesNavigatingAwayAndBack()
        Dim f = NewSamples(2)
        f.Show()
        f.txtLotNo_0.Text = "77"
        Move(f, "SSRibbon4_1")
        Assert.Equal(1, svKey2)
        Move(f, "SSRibbon4_2")
        Assert.Equal("77", f.txtLotNo_0.Text)
        Move(f, "SSRibbon4_0")
        Assert.Equal("77,", Rows(mCn2, "SELECT ロットNo FROM TDW_Main WHERE サンプルNo = 2").TrimEnd(";"c))
    End Sub
End Class
