Imports System.IO
Imports System.Windows.Forms
Imports S001

' Base of the tests that work on data: each test gets a data folder of its own, made from the
' DATA_ORG templates, with the paths that getInifile would set pointed at it and the nine
' connections open (setConect). Message boxes are answered (see MessageBoxes).
Public MustInherit Class DataTest
    Implements IDisposable

    Protected ReadOnly Root As String = Path.Combine(Path.GetTempPath(), "s001test" & Guid.NewGuid().ToString("N"))

    Protected Sub New()
        Dim data = Path.Combine(Root, "DATA")
        Directory.CreateDirectory(data)
        For Each f In Directory.GetFiles(Path.Combine(Application.StartupPath, "DATA_ORG"))
            File.Copy(f, Path.Combine(data, Path.GetFileName(f)))
        Next
        filePath4 = data
        filePath5 = data & "\"
        filePathMaster = filePath5 & "Master.mdb"
        filePathW = filePath5 & "WData.mdb"
        filePathB = filePath5 & "BData.mdb"
        filePathJ = filePath5 & "JData.mdb"
        filePathO = filePath5 & "OData.mdb"
        MeasureDataQRimageFolder = Root & "\QR"
        MeasureDateCSVSaveFolder = Root & "\CSV"
        cmdsw1 = 0
        MessageBoxes.Watch()
        CloseAll()
        setConect()
    End Sub

    Protected Shared Sub CloseAll()
        For Each c In {mCn1, mCn2, mCn3, mCn4, mCn5, mCn6, mCn7, mCn8, mCn9}
            If c IsNot Nothing AndAlso c.State <> ADODB.ObjectStateEnum.adStateClosed Then c.Close()
        Next
    End Sub

    ' The program's default form instances, as its own code reaches them.
    Friend Shared ReadOnly Property Screens As Global.S001.My.MyProject.MyForms
        Get
            Return Global.S001.My.MyProject.Forms
        End Get
    End Property

    ' Calls a form's private handler or method as its event would.
    Protected Shared Function Run(o As Object, name As String, ParamArray a() As Object) As Object
        Return o.GetType().GetMethod(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance).Invoke(o, a)
    End Function

    ' Runs the message loop, and eachTurn before each pass, until done holds or the seconds pass.
    Protected Shared Sub PumpUntil(done As Func(Of Boolean), seconds As Integer, Optional eachTurn As Action = Nothing)
        Dim t = Now.AddSeconds(seconds)
        Do Until done() OrElse Now > t
            If eachTurn IsNot Nothing Then eachTurn()
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    ' The rows of a query as "v,v,;v,v,;" for comparing.
    Protected Shared Function Rows(cn As ADODB.Connection, sql As String) As String
        Dim s = "", rs = cn.Execute(sql)
        Do Until rs.EOF
            For Each f As ADODB.Field In rs.Fields
                s &= f.Value.ToString() & ","
            Next
            s &= ";"
            rs.MoveNext()
        Loop
        Return s
    End Function

    Public Overridable Sub Dispose() Implements IDisposable.Dispose
        For Each f In Application.OpenForms.Cast(Of Form)().ToList()
            f.Dispose()
        Next
        CloseAll()
        Directory.Delete(Root, True)
    End Sub

End Class
