' Printing, images and reports, run behind the licence check on samples made here.
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit
Imports S001

Public Class PrintingTests
    Inherits DataTest

    Private Const Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance
    ''' <summary>
    ''' Field initializers run after the base constructor, so filePath4 already points at this
    ''' test's data folder.
    ''' </summary>
    Private ReadOnly Dir As String = filePath4

    ' Three polished-rice samples (soft 1, samples 1-3) ticked in the list; sample 1 has a detail
    ' file and 510 grain images.
    Public Sub New()
        ' Indices 1 to 3 are filled, and lngKeycnt below gives the count of 3.
        ReDim DataKey(3)
        For i = 1 To 3
            DataKey(i).SOFTNO = 1 : DataKey(i).SAMPLENO = i
            For Each t In "Main 重比測定値 粒比測定値 粒測定値 長さ分布 幅分布 厚み分布 白度分布 整粒長さ分布 整粒幅分布 整粒厚み分布 整粒白度分布 食味判定 米鑑定 水分分布".Split(" "c)
                mCn2.Execute("INSERT INTO TDW_" & t & " (ソフトNo, サンプルNo) VALUES (1, " & i & ")")
            Next
        Next
        lngKeycnt = 3
        svKey1 = 1 : svKey2 = 1
        spMeisaicnt = 0
        mCn2.Execute("UPDATE TDW_Main SET 測定粒数 = 510, 個別1_測定粒数 = 510")
        ' The ratios are 83, 86 and 89, so the three samples average 86.00.
        mCn2.Execute("UPDATE TDW_重比測定値 SET 中完全粒重比 = 80 + サンプルNo * 3")
        ' The stored filter gives サンプルNo -1 with bounds 1 and 3. The histogram tests rely on it to
        ' take samples 1 to 3.
        mCn2.Execute("UPDATE TDW_絞り込み SET サンプルNo = -1, 前サンプルNo = 1, 後サンプルNo = 3")
        Directory.CreateDirectory(Dir & "/00000001_00000001")
        Dim cn As New ADODB.Connection
        cn.ConnectionString = "Data Source=" & Dir & "/00000001_00000001/WDetail.mdb"
        ' ADOX creates the empty database file before the connection opens it.
        Call New ADOX.Catalog().Create(cn.ConnectionString)
        cn.Open()
        cn.Execute("CREATE TABLE WDetail (Thick DOUBLE, Hanbetsu LONG)")
        cn.Execute("CREATE TABLE WGazou (GazouNo LONG, Syubetu LONG)")
        ' Thickness 1.80 and 2.00: 8 whole grains (class 0), 2 broken (class 11).
        For i = 1 To 10
            cn.Execute("INSERT INTO WDetail VALUES (" & If(i <= 4, "1.8", "2.0") & ", " & If(i > 8, 11, 0) & ")")
        Next
        ' The 510 inserts are committed together as one transaction.
        cn.BeginTrans()
        For i = 1 To 510
            ' Every tenth image is class 11. That gives 51 images, the count the ListHanbetsu
            ' filter expects.
            cn.Execute("INSERT INTO WGazou VALUES (" & i & ", " & If(i Mod 10 = 0, 11, 0) & ")")
        Next
        cn.CommitTrans()
        cn.Close()
        Using bmp As New Bitmap(2500, 2100)
            Using g = Graphics.FromImage(bmp)
                g.Clear(Color.Black)
                For i = 0 To 509
                    ' The grains are laid out on a 100 px grid, 25 to a row. Image 24 lands at
                    ' (2430, 10) and image 499 at row 19, y 1910. Images 500 to 509 are moved 2000
                    ' px down, so image 509 lands at (930, 2010).
                    g.FillEllipse(Brushes.Khaki, (i Mod 25) * 100 + 30, ((i Mod 500) \ 25) * 100 + 10 + (i \ 500) * 2000, 40, 80)
                Next
            End Using
            bmp.Save(Dir & "/00000001_00000001/W_1_1.jpg", Imaging.ImageFormat.Jpeg)
        End Using
        ' The settings, masters and QR items as the measuring screen loads them.
        getSyokiti()
        getMaster()
        getQR項目()
    End Sub

    ''' <summary>
    ''' A field of that name is used when there is one; otherwise the property of that name is used.
    ''' </summary>
    Private Shared Function Member(o As Object, name As String) As Object
        Dim f = o.GetType().GetField(name, Flags)
        Return If(f IsNot Nothing, f.GetValue(o), o.GetType().GetProperty(name, Flags).GetValue(o))
    End Function

    ' Calls the form's PrintPage handler over an A4 landscape bitmap; returns whether more pages follow.
    ' dark counts the dark pixels, red those of the charts' bars, ink the dark pixels of each x.
    ' At a dpi of 25.4 (a pixel a millimetre) Mono also draws text laid out in millimetres, and
    ' every pixel is counted.
    Private Shared Function Page(o As Object, Optional ByRef dark As Integer = 0, Optional ByRef red As Integer = 0, Optional settings As PageSettings = Nothing, Optional ByRef ink() As Integer = Nothing, Optional dpi As Single = 0) As Boolean
        ' 1169 by 827 pixels is A4 landscape at about 100 dpi. The margin bounds leave 40 px on
        ' each side.
        Using bmp As New Bitmap(1169, 827)
            If dpi > 0 Then bmp.SetResolution(dpi, dpi)
            Dim e As PrintPageEventArgs
            Using g = Graphics.FromImage(bmp)
                g.Clear(Color.White)
                e = New PrintPageEventArgs(g, New Rectangle(40, 40, 1089, 747), New Rectangle(0, 0, 1169, 827), If(settings, New PageSettings()))
                Run(o, "pdc1_PrintPage", Nothing, e)
            End Using
            dark = 0 : red = 0 : ink = New Integer(bmp.Width - 1) {}
            ' Without a dpi, every second pixel of every second line is read, a quarter of the
            ' page. With a dpi, every pixel is read, so ink holds full column counts.
            Dim [step] = If(dpi > 0, 1, 2)
            For x = 0 To bmp.Width - 1 Step [step]
                For y = 0 To bmp.Height - 1 Step [step]
                    If bmp.GetPixel(x, y).GetBrightness() < 0.9 Then dark += 1 : ink(x) += 1
                    ' Only pixels exactly equal to Color.Red count as red, so anti-aliased bar
                    ' edges are left out.
                    If bmp.GetPixel(x, y).ToArgb() = Color.Red.ToArgb() Then red += 1
                Next
            Next
            ' HasMorePages is read after the handler has run, which is how the loops below count
            ' pages.
            Return e.HasMorePages
        End Using
    End Function

    <Fact>
    Public Sub GazouShowsTilesFiltersZoomsSavesAndPrints()
        Dim f = Screens.Form_Gazou
        f.nSoftNo = 1 : f.nSampleNo = 1 : f.nTubu1 = 510 : f.nRiceMode = 1
        ' fnc_GazouChk must succeed for sample 1 before the screen is shown.
        Assert.True(f.fnc_GazouChk())
        f.Show()
        Application.DoEvents()
        Dim pn As Panel = Member(f, "panel通常画像")
        Assert.Equal(pn.Controls("PictureA_0").Top, pn.Controls("PictureA_1").Top)
        Assert.Equal(72, pn.Controls("PictureA_1").Left)
        Assert.Equal("1" & vbCrLf & "完全粒", pn.Controls("Label1_0").Text)
        Dim zoom As RadioButton = Member(f, "Option_Zoom_2")
        ' The zoom radio button is passed as the sender, and the handler picks its zoom from it.
        ' At this zoom a tile is 105 px wide.
        Run(f, "Option_Zoom_0_Click", zoom, EventArgs.Empty)
        Assert.Equal(105, pn.Controls("PictureA_0").Width)
        Dim list As ListBox = Member(f, "ListHanbetu")
        Assert.Equal(2, list.Items.Count)
        list.SelectedIndex = 1
        Run(f, "ListHanbetu_Click1", list, EventArgs.Empty)
        ' Choosing the second class (11) keeps images 10, 20 and so on up to 510, which is 51
        ' images.
        Assert.Equal(51, CType(Member(f, "htSelectGazou"), Hashtable).Count)
        Assert.Equal("10" & vbCrLf & GetDatailName(1, 11), pn.Controls("Label1_0").Text)
        Dim dark As Integer
        Assert.False(Page(f, dark))
        Assert.InRange(dark, 500, Integer.MaxValue)
        ' Save JPEG: the file dialog is answered with a path, as a user would type it.
        Dim dlg As SaveFileDialog = f.SaveFileDialog1, jpg = Dir & "/sheet.jpg"
        ' A Forms timer runs while the modal save dialog pumps messages. It waits until the
        ' dialog's private file-name box is visible, stops itself so it types only once, then
        ' fills in the path and clicks the save button through reflection.
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               Dim box As Control = GetType(FileDialog).GetField("fileNameComboBox", Flags).GetValue(dlg)
                               If box Is Nothing OrElse Not box.Visible Then Return
                               t.Stop()
                               box.Text = jpg
                               CType(GetType(FileDialog).GetField("openSaveButton", Flags).GetValue(dlg), Button).PerformClick()
                           End Sub
        t.Start()
        Run(f, "Proc_Save_Jpeg")
        Using sheet = Image.FromFile(jpg)
            ' The saved sheet must be 2500 by 450 pixels.
            Assert.Equal(New Size(2500, 450), sheet.Size)
        End Using
        f.Close()
    End Sub

    <Fact>
    Public Sub RyusenComputesYieldAndRecomputesWhenTheScreenChanges()
        ' Only samples 1 and 2 stay selected. Sample 1 alone has a detail file, so the message
        ' about data without features is expected.
        lngKeycnt = 2
        ReDim Preserve DataKey(2)
        Dim f = Screens.Form_Ryusen
        f.Show()
        Application.DoEvents()
        Dim c = f.vaSpread1_Sheet1.Cells
        Assert.Equal("1", f.Text_Sample.Text)
        Assert.Equal({"100", "40.0", "0.0", "60.0"}, {c(1, 1).Text, c(1, 2).Text, c(1, 3).Text, c(1, 4).Text})
        Assert.Equal({"80.0", "100.0", "66.7"}, {c(2, 1).Text, c(2, 2).Text, c(2, 4).Text})
        Assert.Equal({"20.0", "33.3"}, {c(3, 1).Text, c(3, 4).Text})
        Assert.Contains(MessageBoxes.Shown, Function(m) m.StartsWith("特徴量が含まれていないデータが存在します。"))
        ' Moving the upper sieve to index 8 (2.10) must recompute the table at once, as the
        ' changed cells show.
        f.Combo_AmiUe.SelectedIndex = 8
        Assert.Equal("2.10", f.Combo_AmiUe.Text)
        Assert.Equal({"100.0", "0.0"}, {c(1, 2).Text, c(1, 4).Text})
        Dim dark As Integer
        Assert.False(Page(f, dark))
        Assert.InRange(dark, 500, Integer.MaxValue)
        f.Close()
    End Sub

    <Fact>
    Public Sub HistogramOfTheSelectionAndItsRange()
        Dim f = Screens.frmS003
        f.Show()
        Application.DoEvents()
        Assert.Equal({"3", "86.00"}, {f.Text1_0.Text, f.Text1_1.Text})
        Assert.Equal({"サンプル数", "完全粒重量比（％）", "精米　中分類　完全粒"}, {f.Label3_0.Text, f.Label3_1.Text, f.Label3_2.Text})
        Assert.NotNull(f.VSDraw1.Image)
        Dim d = Screens.frmS0035
        d.Show()
        Assert.Equal({"1", "0", "100"}, {d.Combo1.Text, d.Text1_3.Text, d.Text1_4.Text})
        d.Close()
        ' What the range dialog writes back on OK, then the redraw that follows it.
        f.Text1_2.Text = "0.5" : f.Text1_3.Text = "85" : f.Text1_4.Text = "95"
        Run(f, "GraphSakusei")
        Assert.Equal({"2", "87.50"}, {f.Text1_0.Text, f.Text1_1.Text})
        Dim dark As Integer
        Assert.False(Page(f, dark))
        Assert.InRange(dark, 500, Integer.MaxValue)
        f.Dispose()
        ' A yes/no item as the only criterion: a saved 0 means "有", the samples that have features.
        mCn2.Execute("UPDATE TDW_絞り込み SET サンプルNo = 0, 特徴量有無 = -1, 前特徴量有無 = 0")
        ' Only samples 1 and 2 get the flag, so the count drops to 2.
        mCn2.Execute("UPDATE TDW_Main SET 特徴量有無 = -1 WHERE サンプルNo < 3")
        f = Screens.frmS003
        f.Show()
        Application.DoEvents()
        Assert.Equal("2", f.Text1_0.Text)
        f.Dispose()
    End Sub

    ' Other samples (taste only, no grains counted): the histogram of their taste values.
    <Fact>
    Public Sub HistogramOfOtherSamplesTasteValues()
        cmdsw1 = 3
        For i = 1 To 3
            mCn8.Execute("INSERT INTO TDO_Main (ソフトNo, サンプルNo) VALUES (1, " & i & ")")
            ' The taste values are 65, 70 and 75, so the average is 70.00.
            mCn8.Execute("INSERT INTO TDO_食味判定 (ソフトNo, サンプルNo, 食味値) VALUES (1, " & i & ", " & 60 + i * 5 & ")")
        Next
        mCn8.Execute("UPDATE TDO_絞り込み SET サンプルNo = -1, 前サンプルNo = 1, 後サンプルNo = 3")
        Dim f = Screens.frmS003
        f.Show()
        Application.DoEvents()
        Assert.Equal({"3", "70.00"}, {f.Text1_0.Text, f.Text1_1.Text})
        Assert.NotNull(f.VSDraw1.Image)
        f.Dispose()
    End Sub

    ' Samples 1-3 of soft 1 of one kind, a row in each of the tables that the histogram joins.
    Private Shared Sub AddSamples(cn As ADODB.Connection, prefix As String)
        For i = 1 To 3
            For Each t In "Main 重比測定値 粒比測定値 粒測定値 長さ分布 幅分布 厚み分布 白度分布 整粒長さ分布 整粒幅分布 整粒厚み分布 整粒白度分布 食味判定".Split(" "c)
                cn.Execute("INSERT INTO " & prefix & "_" & t & " (ソフトNo, サンプルNo) VALUES (1, " & i & ")")
            Next
        Next
    End Sub

    ' Brown rice filtered on the medium cracked grains (中胴割粒), not on all cracked grains.
    <Fact>
    Public Sub HistogramFiltersBrownRiceOnMediumCrackedGrains()
        cmdsw1 = 1
        AddSamples(mCn4, "TDB")
        mCn4.Execute("UPDATE TDB_Main SET 測定粒数 = 500")
        ' The medium cracked ratios are 1, 2 and 3, so the 2 to 3 filter keeps samples 2 and 3.
        ' Their 中整粒重比 of 72 and 73 average 72.50. The whole cracked-grain columns are 0, so only a
        ' filter on the medium column yields 2.
        mCn4.Execute("UPDATE TDB_重比測定値 SET 中整粒重比 = 70 + サンプルNo, 中胴割粒重比 = サンプルNo, 胴割粒重比 = 0")
        mCn4.Execute("UPDATE TDB_粒比測定値 SET 中胴割粒粒比 = サンプルNo, 胴割粒粒比 = 0")
        mCn4.Execute("UPDATE TDB_絞り込み SET 中胴割粒 = -1, 前中胴割粒 = 2, 後中胴割粒 = 3")
        Dim f = Screens.frmS003
        f.Show()
        Application.DoEvents()
        Assert.Equal({"2", "72.50"}, {f.Text1_0.Text, f.Text1_1.Text})
        f.Dispose()
    End Sub

    ' Brewing brown rice: the grain-count ratio of the medium whole grains (中整粒粒比).
    <Fact>
    Public Sub HistogramOfBrewingRiceGrainCountRatio()
        cmdsw1 = 2
        AddSamples(mCn6, "TDJ")
        mCn6.Execute("UPDATE TDJ_Main SET 測定粒数 = 500")
        ' The ratios are 62, 64 and 66, so the average is 64.00 once option 7 is chosen and its
        ' handler has run.
        mCn6.Execute("UPDATE TDJ_粒比測定値 SET 中整粒粒比 = 60 + サンプルNo * 2")
        mCn6.Execute("UPDATE TDJ_絞り込み SET サンプルNo = -1, 前サンプルNo = 1, 後サンプルNo = 3")
        Dim f = Screens.frmS003
        f.Show()
        Application.DoEvents()
        f.SSOption4_7.Checked = True
        Run(f, "SSOption4_Click", f.SSOption4_7, EventArgs.Empty)
        Assert.Equal({"3", "64.00", "整粒粒数比（％）"}, {f.Text1_0.Text, f.Text1_1.Text, f.Label3_1.Text})
        f.Dispose()
    End Sub

    <Fact>
    Public Sub SingleSheetLoadsGraphDataPrintsAndClosesIt()
        Dim f = Screens.frmTanpyouPring
        f.Show()
        Assert.Equal("うるち精米の", f.Label2_0.Text)
        ' ADODB state 1 is adStateOpen and 0 is adStateClosed. Closing the sheet must close the
        ' graph recordset.
        Assert.Equal(1, RsG1.State)
        Dim dark As Integer
        Assert.False(Page(f, dark))
        Assert.InRange(dark, 500, Integer.MaxValue)
        f.Close()
        Assert.Equal(0, RsG1.State)
        f.Dispose()
    End Sub

    ' A length distribution of one class charts one bar (two columns in DrawBarChart's array).
    <Fact>
    Public Sub SingleSheetChartsADistributionOfOneClass()
        ' One class starting at 3.5 holding 40 grains must give at least 100 red bar pixels.
        mCn2.Execute("UPDATE TDW_長さ分布 SET 長さ開始点 = 3.5, 長さ幅 = 0.1, 長さ個数 = 1, 長さ1 = 40")
        Dim f = Screens.frmTanpyouPring
        f.Show()
        GraphGazo = 0 ' as the graph print button sets it
        Dim red As Integer
        Page(f, , red)
        Assert.InRange(red, 100, Integer.MaxValue)
        f.Close()
        f.Dispose()
    End Sub

    <Fact>
    Public Sub ResultsPrintSheetPerSampleListAndFilter()
        Dim f = Screens.frmS0034
        f.Show()
        ' For each mode, the page flags are set, BeginPrint is called, pages are counted while
        ' HasMorePages holds, and EndPrint is called. pages starts at 1 for the first page. Mode 1
        ' prints one sheet per sample (3 pages), and the others fit on 1 page.
        For Each mode In {1, 2, 3}
            f.Option1_0.Checked = (mode = 1)
            f.Option1_1.Checked = (mode = 2)
            f.GetType().GetField("intInsatuSyori", Flags).SetValue(f, mode)
            f.GetType().GetField("blnBtnInsatu", Flags).SetValue(f, mode <> 3)
            f.GetType().GetField("flgGraph", Flags).SetValue(f, mode = 1)
            Run(f, "pdc1_BeginPrint", Nothing, New PrintEventArgs())
            Dim pages = 1, dark As Integer
            While Page(f, dark)
                pages += 1
            End While
            Assert.Equal(If(mode = 1, 3, 1), pages)
            Assert.InRange(dark, 500, Integer.MaxValue)
            Run(f, "pdc1_EndPrint", Nothing, New PrintEventArgs())
        Next
        f.Close()
    End Sub

    ' Pages 1 to 5 of a list whose three rows fit on one page: the job ends after that page.
    <Fact>
    Public Sub ResultsListPageRangePastTheLastPageEndsWithTheRows()
        Dim f = Screens.frmS0034
        f.Show()
        f.Option1_1.Checked = True
        f.GetType().GetField("intInsatuSyori", Flags).SetValue(f, 2)
        f.GetType().GetField("blnBtnInsatu", Flags).SetValue(f, True)
        Dim settings As New PageSettings()
        ' Asking for pages 1 to 5 must not make the list print empty pages after its three rows.
        settings.PrinterSettings.PrintRange = PrintRange.SomePages
        settings.PrinterSettings.FromPage = 1
        settings.PrinterSettings.ToPage = 5
        Run(f, "pdc1_BeginPrint", Nothing, New PrintEventArgs())
        Dim pages = 1
        While Page(f, settings:=settings)
            pages += 1
        End While
        Run(f, "pdc1_EndPrint", Nothing, New PrintEventArgs())
        f.Close()
        Assert.Equal(1, pages)
    End Sub

    ' The list of polished-rice medium classes by grain ratio and by grain count: a value of one class shows under
    ' that class's heading, 12 mm wide each from 48 mm (46 mm and the list's 2 mm shift).
    <Fact>
    Public Sub ResultsListOfMediumClassesPutsEachValueUnderItsHeading()
        Dim f = Screens.frmS0034
        f.Show()
        f.Option1_1.Checked = True : f.Option2_2.Checked = True
        f.GetType().GetField("intInsatuSyori", Flags).SetValue(f, 2)
        f.GetType().GetField("blnBtnInsatu", Flags).SetValue(f, True)
        Dim classes = {"完全粒", "着色粒", "被害粒", "砕粒", "粉状質粒", "異種異物"}
        For Each kind In {"粒比", ""}
            f.Option3_0.Checked = False : f.Option3_1.Checked = (kind <> "") : f.Option3_2.Checked = (kind = "")
            Dim blank() As Integer = Nothing
            For k = -1 To 5
                ' Only class k gets 8, and the others get 0. For example, kind 粒比 with k 2 sets
                ' 中被害粒粒比 to 8. k of -1 sets every class to 0 and gives the blank page used for
                ' comparison.
                mCn2.Execute("UPDATE TDW_" & If(kind = "", "粒測定値", "粒比測定値") & " SET " & String.Join(", ", classes.Select(Function(c, i) "中" & c & kind & " = " & If(i = k, 8, 0))))
                Dim ink() As Integer = Nothing
                Run(f, "pdc1_BeginPrint", Nothing, New PrintEventArgs())
                ' At 25.4 dpi one pixel is one millimetre, so ink(x) is the dark count of the x-th
                ' millimetre.
                Page(f, ink:=ink, dpi:=25.4F)
                Run(f, "pdc1_EndPrint", Nothing, New PrintEventArgs())
                If k < 0 Then blank = ink : Continue For
                For c = 0 To 5
                    ' Column c covers the 11 mm from x0. Column 0 covers 48 to 58 and column 5
                    ' covers 108 to 118. Only class k's column may differ from the blank page.
                    Dim x0 = 48 + 12 * c
                    Assert.True(Enumerable.Range(x0, 11).Any(Function(x) ink(x) <> blank(x)) = (c = k), classes(k) & kind & " in the column of " & classes(c))
                Next
            Next
        Next
        f.Close()
    End Sub

    ' A stored free item 4 condition with no codes: the filter page prints with its cells blank.
    <Fact>
    Public Sub FilterPageWithAnEmptyFreeItem4Condition()
        ' A condition of -1 with both bounds NULL is the stored free item 4 filter that this page
        ' must still print.
        mCn2.Execute("UPDATE TDW_絞り込み SET 自由項目４コード = -1, 前自由項目４コード = NULL, 後自由項目４コード = NULL")
        Dim f = Screens.frmS0034
        f.Show()
        f.GetType().GetField("intInsatuSyori", Flags).SetValue(f, 3)
        f.GetType().GetField("intSiboriCount", Flags).SetValue(f, 2)
        Run(f, "pdc1_BeginPrint", Nothing, New PrintEventArgs())
        Dim dark As Integer
        Assert.False(Page(f, dark))
        Assert.InRange(dark, 500, Integer.MaxValue)
        Run(f, "pdc1_EndPrint", Nothing, New PrintEventArgs())
        f.Close()
    End Sub

    <Fact>
    Public Sub PrintWithoutPrinterShowsTheProgramsMessage()
        ' The expected text is the program's message for no default printer being selected.
        Screens.Form_Ryusen.Print_Proc()
        Assert.Contains("通常使うプリンタが選択されていません。", MessageBoxes.Shown)
        Screens.Form_Ryusen.Dispose()
    End Sub

End Class
