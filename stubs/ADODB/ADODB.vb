' Stand-in for ADODB (ActiveX Data Objects, COM): Connection, Recordset, Fields, Field and the enums
' the program uses, over SQLite (Mono.Data.Sqlite). The .mdb named by "Data Source=" is an SQLite file;
' the Jet SQL the program sends is translated where SQLite reads it otherwise.
Imports System.Collections.Generic
Imports System.Globalization
Imports System.Linq
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace ADODB
    Public Enum CursorTypeEnum
        adOpenKeyset = 1
        adOpenDynamic = 2
        adOpenStatic = 3
    End Enum

    Public Enum LockTypeEnum
        adLockUnspecified = -1
        adLockPessimistic = 2
        adLockOptimistic = 3
    End Enum

    Public Enum CommandTypeEnum
        adCmdUnspecified = -1
        adCmdText = 1
        adCmdTable = 2
    End Enum

    Public Enum ObjectStateEnum
        adStateClosed = 0
        adStateOpen = 1
    End Enum

    Public Enum EditModeEnum
        adEditNone = 0
        adEditInProgress = 1
        adEditAdd = 2
    End Enum

    Public Enum DataTypeEnum
        adSmallInt = 2
        adInteger = 3
        adSingle = 4
        adDouble = 5
        adCurrency = 6
        adDate = 7
        adBoolean = 11
        adUnsignedTinyInt = 17
        adVarWChar = 202
        adLongVarWChar = 203
    End Enum

    Public Class Connection
        Public Property ConnectionString As String = ""
        Friend Db As SqliteConnection

        Public ReadOnly Property State As ObjectStateEnum
            Get
                Return If(Db Is Nothing, ObjectStateEnum.adStateClosed, ObjectStateEnum.adStateOpen)
            End Get
        End Property

        Public Sub Open(Optional ConnectionString As String = "")
            If ConnectionString <> "" Then Me.ConnectionString = ConnectionString
            Connect(False)
        End Sub

        ' Opens the SQLite file of the connection string; only ADOX's Catalog.Create makes a new one.
        Friend Sub Connect(create As Boolean)
            If Db IsNot Nothing Then Throw New InvalidOperationException("Operation is not allowed when the object is open.")
            Db = New SqliteConnection("Data Source=" & Path & If(create, "", ";FailIfMissing=True"))
            Db.Open()
            Counters()
        End Sub

        Friend ReadOnly Property Path As String
            Get
                Return Regex.Match(ConnectionString, "data source\s*=\s*([^;]+)", RegexOptions.IgnoreCase).Groups(1).Value.Trim().Replace("\", "/")
            End Get
        End Property

        ' COUNTER columns number themselves, as Jet's AutoNumber does.
        Friend Sub Counters()
            For Each r In Rows("SELECT m.name, p.name FROM sqlite_master m, pragma_table_info(m.name) p WHERE m.type='table' AND upper(p.type)='COUNTER'")
                Dim t = "[" & CStr(r(0)) & "]", c = "[" & CStr(r(1)) & "]"
                Run("CREATE TEMP TRIGGER IF NOT EXISTS [" & CStr(r(0)) & "~" & CStr(r(1)) & "] AFTER INSERT ON main." & t & " WHEN NEW." & c & " IS NULL BEGIN UPDATE " & t & " SET " & c & "=(SELECT IFNULL(MAX(" & c & "),0)+1 FROM " & t & ") WHERE rowid=NEW.rowid; END")
            Next
        End Sub

        Friend Function Cmd(sql As String, ParamArray a() As Object) As SqliteCommand
            Dim c = Db.CreateCommand()
            c.CommandText = sql
            For j = 0 To a.Length - 1
                c.Parameters.AddWithValue("@p" & j, Jet.Raw(a(j)))
            Next
            Return c
        End Function

        ' Writes through any connection or recordset count per file, so that keyset and dynamic
        ' recordsets open on it read their rows again.
        Friend Shared Changes As New Dictionary(Of String, Integer)(StringComparer.OrdinalIgnoreCase)

        Friend Function Stamp() As Integer
            Dim n = 0
            Changes.TryGetValue(Path, n)
            Return n
        End Function

        Friend Function Run(sql As String, ParamArray a() As Object) As Integer
            Changes(Path) = Stamp() + 1
            Using c = Cmd(sql, a)
                Return c.ExecuteNonQuery()
            End Using
        End Function

        Private Function Rows(sql As String) As List(Of Object())
            Dim l As New List(Of Object())
            Using c = Cmd(sql), r = c.ExecuteReader()
                While r.Read()
                    Dim v(r.FieldCount - 1) As Object
                    r.GetValues(v)
                    l.Add(v)
                End While
            End Using
            Return l
        End Function

        Public Function Execute(CommandText As String, Optional ByRef RecordsAffected As Object = Nothing, Optional Options As Integer = -1) As Recordset
            Dim rs As New Recordset
            If Regex.IsMatch(CommandText, "^\s*SELECT\b", RegexOptions.IgnoreCase) Then
                rs.Open(CommandText, Me)
            Else
                RecordsAffected = Run(Jet.Sql(CommandText))
            End If
            Return rs
        End Function

        ''' <summary>
        ''' BeginTrans is a Sub in this stub, whereas ADO's returns the transaction nesting level. A
        ''' second BeginTrans sends another BEGIN, which SQLite rejects inside an open transaction,
        ''' while ADO over Jet allows nesting.
        ''' </summary>
        Public Sub BeginTrans()
            Run("BEGIN")
        End Sub

        Public Sub CommitTrans()
            Run("COMMIT")
        End Sub

        Public Sub RollbackTrans()
            Run("ROLLBACK")
        End Sub

        Public Sub Close()
            If Db Is Nothing Then Throw New InvalidOperationException("Operation is not allowed when the object is closed.")
            Db.Close()
            Db = Nothing
        End Sub
    End Class

    ' Runs a statement with its ? markers bound in order to the values of Parameters.
    Public Class Command
        Public Property ActiveConnection As Connection
        Public Property CommandText As String

        Public Sub Execute(Optional ByRef RecordsAffected As Object = Nothing, Optional ByRef Parameters As Object = Nothing, Optional Options As Integer = -1)
            Dim s = CommandText.Split("?"c), t = s(0)
            For i = 1 To s.Length - 1
                t &= "@p" & (i - 1) & s(i)
            Next
            RecordsAffected = ActiveConnection.Run(Jet.Sql(t), CType(Parameters, Object()))
        End Sub
    End Class

    ' All rows are read at Open, so no reader holds the file; a recordset over one table keeps each
    ' row's rowid and writes AddNew, field assignments and Update back to that table. A keyset or
    ' dynamic one keeps the rowid of its first table as each row's key (else its index) and, after a
    ' write to its file, reads its query again when moved or read: the rows it had, current values.
    ' Its connection closed or opened on another file, it keeps what it read.
    Public Class Recordset
        Friend Names As New List(Of String), Types As New List(Of DataTypeEnum)
        Private Data As List(Of Object()), Cn As Connection, Tbl As String, Sql As String, Src As String, K As Integer, Keyed As Boolean, Seen As Integer
        Private Pos As Integer, Adding As Boolean, Dirty As New List(Of Integer), Before As Object()

        ''' <summary>
        ''' LockType is never read in this stub, so Update writes back to a single-table recordset
        ''' whatever lock was asked for, whereas ADO refuses updates on a recordset opened with
        ''' adLockReadOnly.
        ''' </summary>
        Public Sub Open(Source As Object, ActiveConnection As Connection, Optional CursorType As Integer = -1, Optional LockType As Integer = -1, Optional Options As Integer = -1)
            If Data IsNot Nothing Then Throw New InvalidOperationException("Operation is not allowed when the object is open.")
            Dim s = Trim(CStr(Source))
            If Options = CommandTypeEnum.adCmdTable OrElse Not Regex.IsMatch(s, "\s") Then s = "SELECT * FROM [" & s.Trim("["c, "]"c) & "]"
            s = Jet.Sql(s)
            Dim m = Regex.Match(s, "^\s*SELECT\s+(?!DISTINCT\b)(.+?)\s+FROM\s+(\[[^\]]+\]|[^\s,;()\[]+)\s*(;|WHERE\b|ORDER\b|$)", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            Tbl = If(m.Success, m.Groups(2).Value.Trim("["c, "]"c), Nothing)
            Dim f = Regex.Match(s, "\bFROM\s+(\[[^\]]+\]|[^\s,;()\[]+)(?:\s+(?:AS\s+)?(?!(?:WHERE|ORDER|GROUP)\b)([^\s,;()\[]+))?", RegexOptions.IgnoreCase)
            Keyed = CursorType = CursorTypeEnum.adOpenKeyset OrElse CursorType = CursorTypeEnum.adOpenDynamic
            K = If(Tbl IsNot Nothing OrElse Keyed AndAlso f.Success, 1, 0)
            If K = 1 Then s = "SELECT " & If(f.Groups(2).Success, f.Groups(2), f.Groups(1)).Value & ".rowid," & s.Substring(s.IndexOf("SELECT", StringComparison.OrdinalIgnoreCase) + 6)
            Sql = s
            Cn = ActiveConnection
            Src = Cn.Path
            Data = Read()
            Pos = 0
        End Sub

        Private Function Read() As List(Of Object())
            Dim d As New List(Of Object())
            Names.Clear()
            Types.Clear()
            Seen = Cn.Stamp()
            Using c = Cn.Cmd(Sql), r = c.ExecuteReader()
                For i = K To r.FieldCount - 1
                    Names.Add(r.GetName(i))
                    Types.Add(Jet.TypeOfDecl(r.GetDataTypeName(i)))
                Next
                ' A name that several tables give is "Table.Column", as Jet names the fields of a join;
                ' a column of one table selected twice keeps its name.
                Dim n = Names.ToArray(), st As System.Data.DataTable = Nothing
                Dim tb = Function(j As Integer) CStr(st.Rows(j + K)("BaseTableName"))
                For i = 0 To n.Length - 1
                    Dim ni = n(i), q = i
                    Dim same = Enumerable.Range(0, n.Length).Where(Function(j) String.Equals(n(j), ni, StringComparison.OrdinalIgnoreCase)).ToList()
                    If same.Count > 1 Then
                        If st Is Nothing Then st = r.GetSchemaTable()
                        If same.Any(Function(j) tb(j) <> tb(q)) Then Names(i) = tb(i) & "." & ni
                    End If
                Next
                While r.Read()
                    Dim v(Names.Count) As Object
                    For i = 0 To Names.Count - 1
                        v(i) = Jet.Coerce(If(Types(i) = DataTypeEnum.adDate AndAlso Not r.IsDBNull(i + K), r.GetString(i + K), r.GetValue(i + K)), Types(i))
                    Next
                    v(Names.Count) = If(K = 1, r.GetValue(0), d.Count)
                    d.Add(v)
                End While
            End Using
            Return d
        End Function

        Private Sub Fresh()
            If Not Keyed OrElse Adding OrElse Dirty.Count > 0 OrElse Cn.Db Is Nothing OrElse Cn.Path <> Src OrElse Seen = Cn.Stamp() Then Return
            Dim n = Names.Count, had As New HashSet(Of Object)(Data.Select(Function(v) v(n))), cur = If(Pos >= 0 AndAlso Pos < Data.Count, Data(Pos)(n), Nothing)
            Data = Read().Where(Function(v) had.Contains(v(n))).ToList()
            Dim i = Data.FindIndex(Function(v) Equals(v(n), cur))
            Pos = If(i >= 0, i, Math.Min(Pos, Data.Count))
        End Sub

        Public ReadOnly Property State As ObjectStateEnum
            Get
                Return If(Data Is Nothing, ObjectStateEnum.adStateClosed, ObjectStateEnum.adStateOpen)
            End Get
        End Property

        Public ReadOnly Property EOF As Boolean
            Get
                Return Pos >= Data.Count
            End Get
        End Property

        Public ReadOnly Property BOF As Boolean
            Get
                Return Pos < 0 OrElse Data.Count = 0
            End Get
        End Property

        Public ReadOnly Property RecordCount As Integer
            Get
                ' Gives the row count for every cursor type, whereas ADO gives -1 for a
                ' forward-only cursor.
                Return Data.Count
            End Get
        End Property

        Public ReadOnly Property Fields As Fields
            Get
                If Data Is Nothing Then Throw New InvalidOperationException("Operation is not allowed when the object is closed.")
                Return New Fields With {.Rs = Me}
            End Get
        End Property

        Default Public ReadOnly Property Item(Index As Object) As Field
            Get
                Return Fields(Index)
            End Get
        End Property

        Friend Property Value(i As Integer) As Object
            Get
                Fresh()
                Return Data(Pos)(i)
            End Get
            Set(v As Object)
                If Not Adding AndAlso Dirty.Count = 0 Then Before = CType(Data(Pos).Clone(), Object())
                Data(Pos)(i) = Jet.Coerce(v, Types(i))
                If Not Dirty.Contains(i) Then Dirty.Add(i)
            End Set
        End Property

        Public Sub MoveFirst()
            Fresh()
            Pos = 0
        End Sub

        Public Sub MoveNext()
            Fresh()
            ' At EOF this leaves the position where it is, whereas ADO raises an error for
            ' MoveNext when EOF is already True.
            If Pos < Data.Count Then Pos += 1
        End Sub

        Public Sub MovePrevious()
            Fresh()
            ' Before the first row this does nothing, whereas ADO raises an error for MovePrevious
            ' when BOF is already True.
            If Pos >= 0 Then Pos -= 1
        End Sub

        Public Sub MoveLast()
            Fresh()
            ' On an empty recordset this and MoveFirst set position 0 without error, whereas ADO
            ' raises an error for MoveFirst or MoveLast when both BOF and EOF are True.
            Pos = Math.Max(Data.Count - 1, 0)
        End Sub

        Public Sub AddNew()
            Dim v(Names.Count) As Object
            For i = 0 To Names.Count - 1
                v(i) = DBNull.Value
            Next
            Data.Add(v)
            Pos = Data.Count - 1
            Adding = True
        End Sub

        Public Sub Update()
            If Tbl Is Nothing Then Throw New InvalidOperationException("Current Recordset does not support updating.")
            Dim v = Data(Pos), a = Dirty.Select(Function(i) v(i)).ToArray()
            If Adding Then
                Cn.Run("INSERT INTO [" & Tbl & "] (" & String.Join(",", Dirty.Select(Function(i) "[" & Names(i) & "]")) & ") VALUES (" & String.Join(",", Dirty.Select(Function(i, j) "@p" & j)) & ")", a)
                Using c = Cn.Cmd("SELECT last_insert_rowid()")
                    v(Names.Count) = c.ExecuteScalar()
                End Using
            ElseIf a.Length > 0 Then
                Cn.Run("UPDATE [" & Tbl & "] SET " & String.Join(",", Dirty.Select(Function(i, j) "[" & Names(i) & "]=@p" & j)) & " WHERE rowid=" & CStr(v(Names.Count)), a)
            End If
            Dirty.Clear()
            Adding = False
        End Sub

        Public ReadOnly Property EditMode As EditModeEnum
            Get
                Return If(Adding, EditModeEnum.adEditAdd, If(Dirty.Count > 0, EditModeEnum.adEditInProgress, EditModeEnum.adEditNone))
            End Get
        End Property

        ' Drops the row that AddNew began, or gives back the values the current row had before its edit.
        Public Sub CancelUpdate()
            If Adding Then
                Data.RemoveAt(Pos)
                Pos = Data.Count
            ElseIf Dirty.Count > 0 Then
                Data(Pos) = Before
            End If
            Dirty.Clear()
            Adding = False
        End Sub

        Public Sub Close()
            If Data Is Nothing Then Throw New InvalidOperationException("Operation is not allowed when the object is closed.")
            ' Pending AddNew or field edits are silently dropped here, whereas ADO raises an error
            ' when Close is called during an edit, until Update or CancelUpdate is called.
            Data = Nothing
            Dirty.Clear()
            Adding = False
        End Sub
    End Class

    Public Class Fields
        Implements IEnumerable
        Friend Rs As Recordset

        Default Public ReadOnly Property Item(Index As Object) As Field
            Get
                Dim i = If(TypeOf Index Is String, Rs.Names.FindIndex(Function(n) String.Equals(n, CStr(Index), StringComparison.OrdinalIgnoreCase)), CInt(Index))
                If i < 0 OrElse i >= Rs.Names.Count Then Throw New IndexOutOfRangeException("Item cannot be found in the collection corresponding to the requested name or ordinal: " & CStr(Index))
                Return New Field With {.Rs = Rs, .I = i}
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return Rs.Names.Count
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Enumerable.Range(0, Count).Select(Function(i) Item(i)).GetEnumerator()
        End Function
    End Class

    Public Class Field
        Friend Rs As Recordset, I As Integer

        Public ReadOnly Property Name As String
            Get
                Return Rs.Names(I)
            End Get
        End Property

        Public ReadOnly Property Type As DataTypeEnum
            Get
                If Rs.Types(I) <> 0 Then Return Rs.Types(I)
                Return If(TypeOf Value Is Double, DataTypeEnum.adDouble, If(TypeOf Value Is String, DataTypeEnum.adVarWChar, DataTypeEnum.adInteger))
            End Get
        End Property

        Public Property Value As Object
            Get
                Return Rs.Value(I)
            End Get
            Set(v As Object)
                Rs.Value(I) = v
            End Set
        End Property
    End Class

    ' Jet SQL to SQLite, and values between ADO's types and what the file holds (dates as
    ' 'yyyy-MM-dd[ HH:mm:ss]' text, Yes/No as -1/0).
    Friend Module Jet
        Friend Function Sql(s As String) As String
            Dim u = Regex.Match(s, "^\s*UPDATE\s+(\[[^\]]+\]|[^\s\[]+)", RegexOptions.IgnoreCase).Groups(1).Value.Trim("["c, "]"c)
            Return Regex.Replace(s, "'(?:[^']|'')*'|#([^#']*)#|(\[[^\]]*\]|[\w\u0080-\uFFFF]+)(\.?)",
                Function(m)
                    If m.Groups(1).Success Then Return "'" & Raw(Date.Parse(m.Groups(1).Value, CultureInfo.InvariantCulture)).ToString() & "'"
                    ' A date written as text is stored as Jet would store it in a date column.
                    Dim d As Date
                    If Not m.Groups(2).Success Then Return If(Regex.IsMatch(m.Value, "^'\d{1,4}/\d{1,2}/\d{1,4}( \d{1,2}:\d{2}(:\d{2})?( [AP]M)?)?'$") AndAlso Date.TryParse(m.Value.Trim("'"c), CultureInfo.InvariantCulture, DateTimeStyles.None, d), "'" & Raw(d).ToString() & "'", m.Value)
                    ' UPDATE t SET t.[c] = ...: SQLite takes no table name before a SET column.
                    If m.Groups(3).Value = "." Then Return If(String.Equals(m.Groups(2).Value.Trim("["c, "]"c), u, StringComparison.OrdinalIgnoreCase), "", m.Value)
                    Select Case m.Value.ToUpperInvariant()
                        Case "TRUE", "YES"
                            Return "-1"
                        Case "FALSE"
                            Return "0"
                    End Select
                    Return m.Value
                End Function)
        End Function

        Friend Function TypeOfDecl(d As String) As DataTypeEnum
            Select Case Regex.Replace(If(d, ""), "\(.*", "").Trim().ToUpperInvariant()
                Case "COUNTER", "LONG", "INTEGER"
                    Return DataTypeEnum.adInteger
                Case "SHORT"
                    Return DataTypeEnum.adSmallInt
                Case "BYTE"
                    Return DataTypeEnum.adUnsignedTinyInt
                Case "DOUBLE"
                    Return DataTypeEnum.adDouble
                Case "SINGLE"
                    Return DataTypeEnum.adSingle
                Case "CURRENCY"
                    Return DataTypeEnum.adCurrency
                Case "TEXT"
                    Return DataTypeEnum.adVarWChar
                Case "MEMO"
                    Return DataTypeEnum.adLongVarWChar
                Case "DATETIME"
                    Return DataTypeEnum.adDate
                Case "YESNO"
                    Return DataTypeEnum.adBoolean
            End Select
            Return 0
        End Function

        Friend Function Coerce(v As Object, t As DataTypeEnum) As Object
            If v Is Nothing OrElse IsDBNull(v) Then Return If(t = DataTypeEnum.adBoolean, CObj(False), DBNull.Value)
            Select Case t
                Case DataTypeEnum.adSmallInt
                    Return CShort(v)
                Case DataTypeEnum.adInteger
                    Return CInt(v)
                Case DataTypeEnum.adUnsignedTinyInt
                    Return CByte(v)
                Case DataTypeEnum.adDouble
                    Return CDbl(v)
                Case DataTypeEnum.adSingle
                    Return CSng(v)
                Case DataTypeEnum.adCurrency
                    Return CDec(v)
                Case DataTypeEnum.adVarWChar, DataTypeEnum.adLongVarWChar
                    Return CStr(v)
                Case DataTypeEnum.adDate
                    Return If(TypeOf v Is String, Date.Parse(CStr(v), CultureInfo.InvariantCulture), CDate(v))
                Case DataTypeEnum.adBoolean
                    Return CBool(v)
            End Select
            If TypeOf v Is Long AndAlso CLng(v) >= Integer.MinValue AndAlso CLng(v) <= Integer.MaxValue Then Return CInt(v)
            Return v
        End Function

        Friend Function Raw(v As Object) As Object
            If TypeOf v Is Date Then Return CDate(v).ToString(If(CDate(v).TimeOfDay.Ticks = 0, "yyyy-MM-dd", "yyyy-MM-dd HH:mm:ss"), CultureInfo.InvariantCulture)
            If TypeOf v Is Boolean Then Return If(CBool(v), -1, 0)
            If TypeOf v Is Decimal Then Return CDbl(v)
            Return v
        End Function
    End Module
End Namespace
