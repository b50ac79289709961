' Test support for the list and search screens: a copy of the template databases with five samples
' of one kind, and the list opened behind the licence check as the measuring screen opens it.
Imports System.Reflection
Imports S001

Public Module ListData

    Private ReadOnly Tables As String() = {"Main", "重比測定値", "粒比測定値", "粒測定値", "長さ分布", "幅分布", "厚み分布", "白度分布",
                                           "整粒長さ分布", "整粒幅分布", "整粒厚み分布", "整粒白度分布", "食味判定", "米鑑定", "水分分布"}

    ' Sample i: dates 2024/05/i, 受付コード 500+i, 品位 二等 (code 2) for even i, the first 中分類 weight ratio 10*i.
    Public Sub Open(kind As Short)
        MessageBoxes.Watch()
        ' The screens load their icon from Application.StartupPath, the test host's folder here.
        Dim ico = IO.Path.Combine(Windows.Forms.Application.StartupPath, "RQCD100.ICO")
        If Not IO.File.Exists(ico) Then IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "RQCD100.ICO"), ico)
        Dim org = AppDomain.CurrentDomain.BaseDirectory
        Do Until IO.Directory.Exists(IO.Path.Combine(org, "src", "bin", "Debug", "net48", "DATA_ORG"))
            org = IO.Path.GetDirectoryName(org)
        Loop
        org = IO.Path.Combine(org, "src", "bin", "Debug", "net48", "DATA_ORG")
        Dim d = IO.Path.Combine(IO.Path.GetTempPath(), "s001list_" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(d)
        For Each f In IO.Directory.GetFiles(org, "*.mdb")
            IO.File.Copy(f, IO.Path.Combine(d, IO.Path.GetFileName(f)))
        Next
        filePath5 = d & "\"
        filePathMaster = filePath5 & "Master.mdb"
        filePathW = filePath5 & "WData.mdb"
        filePathB = filePath5 & "BData.mdb"
        filePathJ = filePath5 & "JData.mdb"
        filePathO = filePath5 & "OData.mdb"
        setConect()
        getSyokiti()
        getMaster()
        cmdsw1 = kind
        For i = 1 To 5
            For Each tb In TablesOf(kind)
                Dim rs As New ADODB.Recordset
                rs.Open("SELECT * FROM " & Prefix() & "_" & tb & " WHERE 1=0", Cn(), ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                rs.AddNew()
                rs.Fields("ソフトNo").Value = 1
                rs.Fields("サンプルNo").Value = i
                Select Case tb
                    Case "Main"
                        rs.Fields("受付コード").Value = CStr(500 + i)
                        rs.Fields("受付日付").Value = New Date(2024, 5, i)
                        rs.Fields("品位コード").Value = If(i Mod 2 = 0, 2, 1)
                        rs.Fields("品種コード").Value = 1
                        If kind <> 3 Then rs.Fields("測定日付").Value = New Date(2024, 5, i)
                    Case "重比測定値"
                        rs.Fields(If(kind = 0, "中完全粒重比", "中整粒重比")).Value = 10 * i
                    Case "食味判定"
                        rs.Fields("食味値測定日").Value = New Date(2024, 5, i)
                End Select
                rs.Update()
                rs.Close()
            Next
        Next
    End Sub

    Public Function TablesOf(kind As Short) As String()
        Return If(kind = 3, {"Main", "食味判定"}, Tables.Take(If(kind = 2, 13, 15)).ToArray())
    End Function

    Public Function Prefix() As String
        Return {"TDW", "TDB", "TDJ", "TDO"}(cmdsw1)
    End Function

    Public Function Cn() As ADODB.Connection
        Return {mCn2, mCn4, mCn6, mCn8}(cmdsw1)
    End Function

    ' Opens the list; its search dialog, once shown, gets setUp and then searches.
    Public Function OpenList(Optional setUp As Action(Of frmMainKensaku) = Nothing) As frmMainIchiran
        Dim k = Global.S001.My.MyProject.Forms.frmMainKensaku
        Dim h As EventHandler = Sub(s, e)
                                    If setUp IsNot Nothing Then setUp(k)
                                    k.Kensaku(True)
                                End Sub
        AddHandler k.Shown, h
        Global.S001.My.MyProject.Forms.frmMainIchiran.Show()
        RemoveHandler k.Shown, h
        Return Global.S001.My.MyProject.Forms.frmMainIchiran
    End Function

    Public Sub CloseList()
        Global.S001.My.MyProject.Forms.frmMainIchiran = Nothing
        Global.S001.My.MyProject.Forms.frmMainKensaku = Nothing
    End Sub

    Public Sub Finish()
        CloseList()
        Global.S001.My.MyProject.Forms.frmMainSokutei = Nothing
        closeConect()
        IO.Directory.Delete(filePath5.TrimEnd("\"c), True)
    End Sub

    ' The サンプルNo of the list's rows, e.g. "2,4".
    Public Function Samples(f As frmMainIchiran) As String
        Return String.Join(",", Enumerable.Range(0, f.vaSpread1_Sheet1.RowCount).Select(Function(r) DataKeysv(r).SAMPLENO))
    End Function

    ' The サンプルNo of every row of a table.
    Public Function SamplesIn(table As String) As List(Of Integer)
        Dim l As New List(Of Integer)
        Dim rs As New ADODB.Recordset
        rs.Open("SELECT サンプルNo FROM " & table, Cn(), ADODB.CursorTypeEnum.adOpenStatic)
        Do Until rs.EOF
            l.Add(CInt(rs.Fields("サンプルNo").Value))
            rs.MoveNext()
        Loop
        rs.Close()
        Return l
    End Function

    ' Calls a screen's own Private handler.
    Public Sub Invoke(o As Object, name As String, ParamArray a() As Object)
        o.GetType().GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(o, a)
    End Sub

End Module
