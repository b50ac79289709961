Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports S001
Imports Xunit

' Settings, maintenance, exports and the database update screen.
Public Class SetteiTests
    Inherits DataTest

    ''' <summary>
    ''' Org is the DATA_ORG folder beside the test binaries; the import tests copy WData.mdb from
    ''' it, so each test alters its own copy and never the folder's file.
    ''' </summary>
    Private ReadOnly Org As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "DATA_ORG")

    <Fact>
    Public Sub SettingsAreSavedAndShownAgain()
        ' The test changes one setting of each kind, saves, disposes the screen and opens it
        ' again, so the final asserts only pass if the values went through the database.
        Dim f = Screens.frmMainSettei
        f.Show()
        ' The first free-date name is checked before it is overwritten, so the later reload shows
        ' the new name replaced the stored one.
        Assert.Equal("自由日付", f.txtJkoumoku_0.Text)
        f.chkHyouji_0.Checked = False
        f.txtJkoumoku_0.Text = "収穫日"
        ' Each title box gets its own control name as text, which fills all four boxes; the port
        ' refusal test fills them the same way before calling updSpread.
        For Each t In {f.txtTitle_0, f.txtTitle_1, f.txtTitle_2, f.txtTitle_3}
            t.Text = t.Name
        Next
        f.txtRS232C.Text = "7"
        f.SSCheck1000.Checked = False
        ' spTmeisai1 runs before the last row is written; the reload expects row index 4 to hold
        ' 特等, so the new row became the fifth, with code 5 after codes 1 to 4.
        Run(f, "spTmeisai1")
        With f.vaSpread1_0_Sheet1
            .Cells(.RowCount - 1, 0).Text = "5"
            .Cells(.RowCount - 1, 1).Text = "特等"
        End With
        ' The first row of the second sheet is made active before spSmeisai2; the assert that
        ' TM_品種 no longer holds "コシヒカリ" shows what the save does to that row.
        f.vaSpread1_1_Sheet1.SetActiveCell(0, 0)
        Run(f, "spSmeisai2")
        ' updSpread returns 0 here, while the port test gets 1 for a refused value, so 0 is the
        ' result that lets updData go on to write.
        Assert.Equal(0, Run(f, "updSpread"))
        f.updData()
        f.Dispose()

        ' Rows puts a comma after each field and a semicolon after each row, so one row of four
        ' columns reads "False,収穫日,7,30,;".
        Assert.Equal("False,収穫日,7,30,;", Rows(mCn1, "SELECT 表示受付番号, 自由項目日付名称, COM穀粒判別器, FLAGS_うるち玄米 FROM 初期値"))
        Assert.Contains("5,特等,False,;", Rows(mCn1, "SELECT * FROM TM_品位"))
        Assert.DoesNotContain("コシヒカリ", Rows(mCn1, "SELECT * FROM TM_品種"))
        ' Screens.frmMainSettei is read again after Dispose, and the asserts expect the saved
        ' values, so they can only come from the database.
        f = Screens.frmMainSettei
        f.Show()
        Assert.False(f.chkHyouji_0.Checked)
        Assert.Equal("収穫日", f.txtJkoumoku_0.Text)
        Assert.Equal("7", f.txtRS232C.Text)
        Assert.Equal("特等", f.vaSpread1_0_Sheet1.Cells(4, 1).Text)
    End Sub

    <Fact>
    Public Sub TasteAnalyzerPortOutsideOneTo999IsRefused()
        Dim f = Screens.frmMainSettei
        f.Show()
        For Each t In {f.txtTitle_0, f.txtTitle_1, f.txtTitle_2, f.txtTitle_3}
            t.Text = t.Name
        Next
        ' 1000 is one above the 1 to 999 range; updSpread returns 1 and the input-error message is
        ' shown.
        f.txtRS232CS.Text = "1000"
        Assert.Equal(1, Run(f, "updSpread"))
        Assert.Contains("入力値が誤っています。", MessageBoxes.Shown)
    End Sub

    <Fact>
    Public Sub QrImageAutoSaveBoxShowsTheQrImageMode()
        ' The two save-mode flags are set before Show so the boxes read them as the form opens;
        ' CSV off with QR image on shows each box follows its own flag.
        MeasureDataCSVSaveMode = False
        MeasureDataQRimageSaveMode = True
        Dim f = Screens.frmMainSettei
        f.Show()
        Assert.False(f.gcchkCSVAutoSaveSokutei.Checked)
        Assert.True(f.gcchkQRimageAutoSaveSokutei.Checked)
    End Sub

    <Fact>
    Public Sub MasterCsvIsImportedAndABadCodeRefused()
        Dim csv = Path.Combine(Root, "m.csv")
        Screens.frmMainSettei.Show()
        ' blnGetCSV stays set only around the import dialogs and is cleared again after the loop.
        blnGetCSV = True
        For Each body In {"コード,名称" & vbCrLf & "6,特Ａ" & vbCrLf & "7,良", "8,可" & vbCrLf & "07,悪"}
            File.WriteAllText(csv, body, Text.Encoding.GetEncoding("shift_jis"))
            Dim d = Screens.frmS0036
            d.Show()
            d.Text1.Text = csv
            ' The header box is ticked only for the body that starts with the header text.
            d.SSCheck1.Checked = body.StartsWith("コード")
            Run(d, "SSCommand1_Click", d.SSCommand1, EventArgs.Empty)
        Next
        blnGetCSV = False
        Assert.Contains("2行目のコードデータが、9桁以内の整数ではありません。", MessageBoxes.Shown)
        ' The row semicolons are removed, so the codes read as one comma list.
        Assert.Equal("1,2,3,4,6,7,", Rows(mCn1, "SELECT コード FROM TM_品位 ORDER BY コード").Replace(";", ""))
        Assert.Equal("特Ａ,;", Rows(mCn1, "SELECT 名称 FROM TM_品位 WHERE コード = 6"))
        ' A malformed last line is reported and skipped; the lines before it are still imported.
        blnGetCSV = True
        File.WriteAllText(csv, "9,優" & vbCrLf & """10,秀", Text.Encoding.GetEncoding("shift_jis"))
        Dim m = Screens.frmS0036
        m.Show()
        m.Text1.Text = csv
        m.SSCheck1.Checked = False
        Run(m, "SSCommand1_Click", m.SSCommand1, EventArgs.Empty)
        blnGetCSV = False
        Assert.Equal("優,;", Rows(mCn1, "SELECT 名称 FROM TM_品位 WHERE コード = 9"))
    End Sub

    ' Polished-rice sample 6 of soft 1, a row in each of its tables.
    Private Shared Sub AddSample6()
        ' Each TDW_ table gets one row with just the keys ソフトNo 1 and サンプルNo 6.
        For Each t In {"Main", "重比測定値", "粒比測定値", "粒測定値", "整粒厚み分布", "整粒長さ分布", "整粒白度分布", "整粒幅分布", "長さ分布", "白度分布", "幅分布", "厚み分布", "食味判定", "米鑑定", "水分分布"}
            mCn2.Execute("INSERT INTO TDW_" & t & " (ソフトNo, サンプルNo) VALUES (1, 6)")
        Next
    End Sub

    ' The list opens with its search dialog; the search runs as the dialog's own search does, and
    ' the first listed sample is ticked and taken as the selection.
    Private Shared Sub ListAndTickTheSample()
        Dim k = Screens.frmMainKensaku
        ' The timer is started before l.Show, so its Tick can fire while the search dialog is up;
        ' it stops itself before searching, so Kensaku runs once.
        Dim tm As New Timer With {.Interval = 200}
        AddHandler tm.Tick, Sub()
                                If k.Visible Then
                                    tm.Stop()
                                    k.Kensaku(True)
                                End If
                            End Sub
        tm.Start()
        Dim l = Screens.frmMainIchiran
        l.Show()
        ' Writing 1 to cell (0,0) ticks the first listed row, and sentakuData takes the ticked
        ' rows.
        l.vaSpread1_Sheet1.Cells(0, 0).Value = 1
        l.sentakuData()
    End Sub

    <Fact>
    Public Sub MoveWithoutFileCopyKeepsTheDetailFiles()
        AddSample6()
        ' The detail folder is named from the soft and sample numbers, each padded to eight
        ' digits: soft 1, sample 6 gives 00000001_00000006.
        Dim rec = Path.Combine(Root, "DATA", "00000001_00000006")
        Directory.CreateDirectory(rec)
        File.WriteAllText(Path.Combine(rec, "WDetail.mdb"), "")
        File.WriteAllText(Path.Combine(rec, "W_1_1.jpg"), "")
        getSyokiti()
        getMaster()
        ListAndTickTheSample()
        ' The move with the originals deleted and the files not copied (the button's licence check
        ' refuses and asks for an exit, which returns, so the move goes on).
        Dim d = Screens.frmS0036
        d.Show()
        ' DataFolder is set to OUT after the dialog opens and before the click, so the move writes
        ' there.
        DataFolder = Path.Combine(Root, "OUT")
        Directory.CreateDirectory(DataFolder)
        d.SSCheck1.Checked = True
        d.SSCheck3.Checked = False
        Run(d, "SSCommand1_Click", d.SSCommand1, EventArgs.Empty)
        ' An empty result means no row is left in TDW_Main, while both detail files are still in
        ' place.
        Assert.Equal("", Rows(mCn2, "SELECT * FROM TDW_Main"))
        Assert.True(File.Exists(Path.Combine(rec, "WDetail.mdb")))
        Assert.True(File.Exists(Path.Combine(rec, "W_1_1.jpg")))
    End Sub

    <Fact>
    Public Sub MeasurementDataIsImportedFromAnotherFolder()
        Dim imp = Path.Combine(Root, "IMP")
        Directory.CreateDirectory(Path.Combine(imp, "00000001_00000006"))
        File.Copy(Path.Combine(Org, "WData.mdb"), Path.Combine(imp, "WData.mdb"))
        File.WriteAllText(Path.Combine(imp, "00000001_00000006", "WDetail.mdb"), "")
        Dim cn As New ADODB.Connection
        cn.Open("data source=" & imp & "\WData.mdb")
        For Each t In {"Main", "重比測定値", "粒比測定値", "粒測定値", "整粒厚み分布", "整粒長さ分布", "整粒白度分布", "整粒幅分布", "長さ分布", "白度分布", "幅分布", "厚み分布", "食味判定", "米鑑定", "水分分布"}
            ' Sample 5 goes into both databases and sample 6 only into the import file, which
            ' alone also gets 食味値 76 for sample 6.
            For Each k In {5, 6}
                cn.Execute("INSERT INTO TDW_" & t & " (ソフトNo, サンプルNo) VALUES (1, " & k & ")")
            Next
            mCn2.Execute("INSERT INTO TDW_" & t & " (ソフトNo, サンプルNo) VALUES (1, 5)")
        Next
        cn.Execute("UPDATE TDW_食味判定 SET 食味値 = 76 WHERE サンプルNo = 6")
        cn.Close()

        Dim f = Screens.frmHoshu
        f.Show()
        DataFolder = imp & "\"
        ' The arguments are kept in an array so the second element can be read back after the
        ' call, which leaves 2 in it.
        Dim a() As Object = {"TDW", 0}
        Assert.Equal(1, Run(f, "ImportSokuteiDB", a))
        Assert.Equal(2, a(1))
        ' Importing TDB from this folder, which holds only WData.mdb, returns -1.
        Assert.Equal(-1, Run(f, "ImportSokuteiDB", "TDB", 0))
        Assert.True(Run(f, "UpdateSampleInfo", "TDW"))
        ' TDW_サンプル番号 ends with rows "0,0" and "1,6": soft 1 is paired with 6, the highest sample
        ' number now stored.
        Assert.Equal("0,0,;1,6,;", Rows(mCn2, "SELECT * FROM TDW_サンプル番号"))
        Assert.Equal("6,76,;", Rows(mCn2, "SELECT サンプルNo, 食味値 FROM TDW_食味判定 WHERE 食味値 > 0"))
        ' The detail folder from the import folder is found under Root's DATA folder afterwards.
        Assert.True(File.Exists(Path.Combine(Root, "DATA", "00000001_00000006", "WDetail.mdb")))
    End Sub

    <Fact>
    Public Sub ImportAfterALayoutMismatchStillWorks()
        Dim imp = Path.Combine(Root, "IMP")
        Directory.CreateDirectory(imp)
        File.Copy(Path.Combine(Org, "WData.mdb"), Path.Combine(imp, "WData.mdb"))
        Dim cn As New ADODB.Connection
        cn.Open("data source=" & imp & "\WData.mdb")
        ' With one TDW_Main column dropped the layouts differ and the import returns -2; the fresh
        ' copy then imports with 0, so the failed try leaves nothing that blocks a second one.
        cn.Execute("ALTER TABLE TDW_Main DROP COLUMN 品種純度")
        cn.Close()
        Dim f = Screens.frmHoshu
        f.Show()
        DataFolder = imp & "\"
        Assert.Equal(-2, Run(f, "ImportSokuteiDB", "TDW", 0))
        File.Copy(Path.Combine(Org, "WData.mdb"), Path.Combine(imp, "WData.mdb"), True)
        Assert.Equal(0, Run(f, "ImportSokuteiDB", "TDW", 0))
    End Sub

    <Fact>
    Public Sub MasterIsReplacedFromAnotherFolder()
        Dim imp = Path.Combine(Root, "IMP")
        Directory.CreateDirectory(imp)
        ' The copy of the current master keeps its layout; only the name for code 1 differs.
        File.Copy(filePathMaster, Path.Combine(imp, "Master.mdb"))
        Dim cn As New ADODB.Connection
        cn.Open("data source=" & imp & "\Master.mdb")
        cn.Execute("UPDATE TM_品位 SET 名称 = '輸入' WHERE コード = 1")
        cn.Close()
        Dim f = Screens.frmHoshu
        f.Show()
        DataFolder = imp & "\"
        ' After RelpaceMasterDB returns True, mCn1 reads the new name, so the master connection
        ' works on the replaced file.
        Assert.True(Run(f, "RelpaceMasterDB"))
        Assert.StartsWith("1,輸入,", Rows(mCn1, "SELECT * FROM TM_品位 WHERE コード = 1"))
    End Sub

    <Fact>
    Public Sub AFailedMasterImportLeavesTheMasterOpen()
        Dim f = Screens.frmHoshu
        f.Show()
        ' Root holds no Master.mdb, so the replace returns False and mCn1 still answers with the
        ' old row.
        DataFolder = Root & "\"
        Assert.False(Run(f, "RelpaceMasterDB"))
        Assert.StartsWith("1,", Rows(mCn1, "SELECT * FROM TM_品位 WHERE コード = 1"))
    End Sub

    <Fact>
    Public Sub ListAndDetailCsvMatchTheRows()
        AddSample6()
        ' Both updates touch every row, and the only rows are sample 6's.
        mCn2.Execute("UPDATE TDW_Main SET 受付コード = 'R6'")
        mCn2.Execute("UPDATE TDW_食味判定 SET 食味値 = 76")
        Directory.CreateDirectory(Path.Combine(Root, "DATA", "00000001_00000006"))
        Dim cat As New ADOX.Catalog
        ' filePath5 is joined straight to the folder name, so it must end with a separator; the
        ' WDetail table gets one grain row.
        cat.Create("data source=" & filePath5 & "00000001_00000006\WDetail.mdb")
        CType(cat.ActiveConnection, ADODB.Connection).Execute("CREATE TABLE WDetail (ID TEXT(10), AreaU DOUBLE, AreaS DOUBLE, Length DOUBLE, Width DOUBLE, Thick DOUBLE, Hakudo DOUBLE, Volume DOUBLE, Aspect DOUBLE, Hanbetsu LONG)")
        CType(cat.ActiveConnection, ADODB.Connection).Execute("INSERT INTO WDetail VALUES ('1', 10.5, 11.5, 5.1, 2.9, 2.1, 40.2, 30.3, 1.76, 1)")
        CType(cat.ActiveConnection, ADODB.Connection).Close()
        getSyokiti()
        getMaster()

        ListAndTickTheSample()
        ' The first pass writes the list CSV and the second the detail CSVs, both into strDirname,
        ' which is Root.
        For Each detail In {False, True}
            Dim x = Screens.frmS0012
            x.Show()
            strDirname = Root
            x.SSOption1_1.Checked = detail
            x.SSOption1_0.Checked = Not detail
            Run(x, "SSRibbon1_0_Click", x.SSRibbon1_0, EventArgs.Empty)
        Next
        Dim lines = File.ReadAllLines(Path.Combine(Root, "WDetail.csv"), Text.Encoding.GetEncoding("shift_jis"))
        ' Columns are found by their quoted header names, so the check does not depend on column
        ' order.
        Dim h = lines(0).Split(","c).ToList()
        Dim v = lines(1).Split(","c)
        Assert.Equal("""R6""", v(h.IndexOf("""受付コード""")))
        Assert.Equal("""76""", v(h.IndexOf("""食味値""")))
        ' The detail CSV is named from soft 1 and sample 6; its ID is quoted and the numbers are
        ' not.
        Assert.Equal("""1"",10.5,11.5,5.1,2.9,2.1,40.2,30.3,1.76,1", File.ReadAllLines(Path.Combine(Root, "WDetail_1_6.csv"))(1))
    End Sub

    <Fact>
    Public Sub QrCodeIsSavedAsAPngThatDecodes()
        getQR項目()
        Dim s = Screens.frmMainSokutei
        s.dic分類("サンプルNo") = "123"
        s.dic分類("受付コード") = "R123"
        ' The date is written with slashes, and the decoded text holds 20240501, so the slashes
        ' are dropped.
        s.dic分類("受付日付") = "2024/05/01"
        s.txtSampleno.Text = "123"
        Dim q As New Form_QRChoose
        q.Show()
        Run(q, "GcRadioButton_QRSave_Click", q.GcRadioButton_QRSave, EventArgs.Empty)
        ' Single fails unless exactly one file matches; sample 123 is padded to six digits after
        ' the W, giving W000123.
        Dim png = Directory.GetFiles(Path.Combine(Root, "QR"), "W000123_*_QR1.png").Single()
        Using b As New Drawing.Bitmap(png)
            Assert.Equal("サンプルNo:123,受付コード:R123,受付日付:20240501", New ZXing.BarcodeReader().Decode(b).Text)
        End Using
    End Sub

    <Fact>
    Public Sub DatabaseUpdateAddsWhatTheTemplatesHave()
        ' A dropped column and a dropped table give the update something to add; the connections
        ' are closed before the form runs and reopened with setConect before the checks.
        mCn1.Execute("ALTER TABLE 初期値 DROP COLUMN 表示米鑑定受付番号")
        mCn2.Execute("DROP TABLE TDW_ロット集計")
        closeConect()
        Dim d As New Form_DatabaseUpdate
        d.Show()
        Run(d, "btnStart_Click", d.btnStart, EventArgs.Empty)
        ' The update runs as a task; the form shows its result panel when the task ends.
        PumpUntil(Function() d.PanelSuccess.Visible OrElse d.PanelFailed.Visible, 60)
        Assert.True(d.PanelSuccess.Visible)
        ' No file whose name ends in an underscore is left in DATA after the update.
        Assert.Empty(Directory.GetFiles(Path.Combine(Root, "DATA"), "*_"))
        setConect()
        ' The column added again holds False on the row with ID 1.
        Assert.Equal("False,;", Rows(mCn1, "SELECT 表示米鑑定受付番号 FROM 初期値 WHERE ID=1"))
        Assert.Equal("", Rows(mCn2, "SELECT * FROM TDW_ロット集計"))
    End Sub

    <Fact>
    Public Sub SoftNoRewriteReportsAFailure()
        mCn2.Execute("INSERT INTO TDW_Main (ソフトNo, サンプルNo) VALUES (5, 1)")
        Dim d As New Form_DatabaseUpdate
        ' The row inserted with ソフトNo 5 reads 2 afterwards, so the last two arguments are the new
        ' and the old number.
        Assert.Equal(True, Run(d, "UpdateSoftNo", mCn2, "TDW_Main", 2, 5))
        Assert.Equal("2,;", Rows(mCn2, "SELECT ソフトNo FROM TDW_Main"))
        ' A master table has no ソフトNo: the rewrite fails and says so.
        Assert.Equal(False, Run(d, "UpdateSoftNo", mCn1, "TM_品位", 2, 5))
    End Sub
End Class
