' Part of the ADODB stand-in: Connection.OpenSchema(adSchemaColumns), the columns of every table in
' table and column order, read from SQLite's catalog, with ADO's field names (DATA_TYPE as the stand-in's
' DataTypeEnum of the declared Jet type).
Namespace ADODB
    Public Enum SchemaEnum
        adSchemaColumns = 4
    End Enum

    Partial Public Class Connection
        Public Function OpenSchema(Schema As SchemaEnum) As Recordset
            Dim rs As New Recordset
            rs.Open("SELECT m.name AS TABLE_NAME, p.name AS COLUMN_NAME, p.type AS DATA_TYPE, CAST(substr(p.type, instr(p.type, '(') + 1) AS INTEGER) AS CHARACTER_MAXIMUM_LENGTH, p.dflt_value AS COLUMN_DEFAULT FROM sqlite_master m, pragma_table_info(m.name) p WHERE m.type = 'table' AND m.name NOT LIKE 'sqlite%' ORDER BY m.rowid, p.cid", Me)
            Do Until rs.EOF
                rs.Value(2) = CInt(Jet.TypeOfDecl(CStr(rs.Value(2))))
                rs.MoveNext()
            Loop
            rs.MoveFirst()
            Return rs
        End Function
    End Class
End Namespace
