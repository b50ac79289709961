' Stand-in for ADOX (ADO Extensions for DDL, COM): Catalog.Create makes a new SQLite file, and the
' tables, columns and keys appended to a catalog are created in its ActiveConnection with Jet's type
' words (COUNTER, LONG, DOUBLE, TEXT(n)).
Imports System.Collections.Generic

Namespace ADOX
    Public Enum DataTypeEnum
        adInteger = 3
        adDouble = 5
        adVarWChar = 202
    End Enum

    Public Enum KeyTypeEnum
        adKeyPrimary = 1
    End Enum

    Public Class Catalog
        Public Property ActiveConnection As Object
        Public ReadOnly Property Tables As New Tables With {.Cat = Me}

        Public Function Create(ConnectString As String) As Object
            Dim c As New ADODB.Connection With {.ConnectionString = ConnectString}
            If IO.File.Exists(c.Path) Then Throw New IO.IOException("Database already exists.")
            c.Connect(True)
            ActiveConnection = c
            Return c
        End Function
    End Class

    Public Class Tables
        Friend Cat As Catalog, L As New List(Of Table)

        ''' <summary>
        ''' Unlike ADOX, which creates the table with its columns when it is appended, this stub
        ''' creates nothing here and only links the table to the catalog; SQL runs only for columns
        ''' appended after this.
        ''' </summary>
        Public Sub Append(Item As Table)
            Item.Cat = Cat
            L.Add(Item)
        End Sub

        Default Public ReadOnly Property Item(Name As String) As Table
            Get
                ' A name not in the list gives Nothing in this stub, where ADOX raises an error.
                Return L.Find(Function(t) String.Equals(t.Name, Name, StringComparison.OrdinalIgnoreCase))
            End Get
        End Property
    End Class

    ' The table is made with its first column (SQLite has no empty table); later columns are added.
    Public Class Table
        Public Property Name As String
        Public ReadOnly Property Columns As New Columns With {.Tbl = Me}
        Public ReadOnly Property Keys As New Keys With {.Tbl = Me}
        Friend Cat As Catalog

        Friend Sub Run(sql As String)
            Dim c As ADODB.Connection = Cat.ActiveConnection
            c.Run(sql)
            c.Counters()
        End Sub
    End Class

    Public Class Columns
        Friend Tbl As Table, L As New List(Of Column)

        Public Sub Append(Item As Object, Optional Type As DataTypeEnum = DataTypeEnum.adVarWChar, Optional DefinedSize As Integer = 0)
            Dim c = TryCast(Item, Column)
            If c Is Nothing Then c = New Column With {.Name = CStr(Item), .Type = Type, .Size = DefinedSize}
            L.Add(c)
            If Tbl Is Nothing OrElse Tbl.Cat Is Nothing Then Return
            Dim d = "[" & c.Name & "] " & If(c.Properties("Autoincrement").Value = True, "COUNTER", If(c.Type = DataTypeEnum.adInteger, "LONG", If(c.Type = DataTypeEnum.adDouble, "DOUBLE", "TEXT(" & If(c.Size > 0, c.Size, 255) & ")")))
            Tbl.Run(If(L.Count = 1, "CREATE TABLE [" & Tbl.Name & "] (" & d & ")", "ALTER TABLE [" & Tbl.Name & "] ADD " & d))
        End Sub
    End Class

    Public Class Column
        Public Property Name As String
        Public Property Type As DataTypeEnum = DataTypeEnum.adVarWChar
        Public Property ParentCatalog As Catalog
        Public ReadOnly Property Properties As New Properties
        Friend Size As Integer
    End Class

    Public Class Properties
        Private D As New Dictionary(Of String, [Property])(StringComparer.OrdinalIgnoreCase)

        Default Public ReadOnly Property Item(Name As String) As [Property]
            Get
                If Not D.ContainsKey(Name) Then D(Name) = New [Property]
                Return D(Name)
            End Get
        End Property
    End Class

    Public Class [Property]
        Public Property Value As Object
    End Class

    Public Class Keys
        Friend Tbl As Table

        ' A primary key becomes a unique index on its columns.
        Public Sub Append(Item As Key)
            Tbl.Run("CREATE UNIQUE INDEX [" & Tbl.Name & "_" & Item.Name & "] ON [" & Tbl.Name & "] (" & String.Join(",", Item.Columns.L.ConvertAll(Function(c) "[" & c.Name & "]")) & ")")
        End Sub
    End Class

    Public Class Key
        Public Property Name As String
        Public Property Type As KeyTypeEnum
        Public Property RelatedTable As String
        Public ReadOnly Property Columns As New Columns
    End Class
End Namespace
