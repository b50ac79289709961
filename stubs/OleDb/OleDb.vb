' Stand-in for System.Data.OleDb (OleDbConnection, OleDbCommand, OleDbDataAdapter), which cannot read
' an .mdb under Mono: Fill runs the query through the ADODB stand-in's SQLite layer.
Namespace Global.System.Data.OleDb
    Public Class OleDbConnection
        Public Property ConnectionString As String
    End Class

    Public Class OleDbCommand
        Public Property Connection As OleDbConnection
        Public Property CommandText As String
    End Class

    Public Class OleDbDataAdapter
        Public Property SelectCommand As OleDbCommand

        ' Opens and closes its own connection; rows are added to the table if the DataSet has it.
        Public Function Fill(dataSet As DataSet, srcTable As String) As Integer
            Dim cn As New ADODB.Connection
            cn.Open(SelectCommand.Connection.ConnectionString)
            Try
                Dim rs = cn.Execute(SelectCommand.CommandText)
                Dim t = If(dataSet.Tables(srcTable), dataSet.Tables.Add(srcTable))
                For Each f As ADODB.Field In rs.Fields
                    If Not t.Columns.Contains(f.Name) Then t.Columns.Add(f.Name, GetType(Object))
                Next
                Do Until rs.EOF
                    Dim r = t.NewRow()
                    For Each f As ADODB.Field In rs.Fields
                        r(f.Name) = f.Value
                    Next
                    t.Rows.Add(r)
                    rs.MoveNext()
                Loop
                Return rs.RecordCount
            Finally
                cn.Close()
            End Try
        End Function
    End Class
End Namespace
