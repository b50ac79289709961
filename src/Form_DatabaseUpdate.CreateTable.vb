Partial Public Class Form_DatabaseUpdate
    Inherits System.Windows.Forms.Form

    '-------------------------------------------------------------------------------
    '   データベース更新（btnStart から別スレッドで実行、進捗は nProgress）
    '-------------------------------------------------------------------------------
    Private Function PrgRegisterDB() As Boolean
        nProgress = 0
        PrgRegisterDB = StructureUpdate()
        nProgress = 100
    End Function

    '-------------------------------------------------------------------------------
    '   雛形（EXE の DATA_ORG）にあって開いたデータベースに無いテーブル・フィールドを追加する
    '   (戻値)   True:=正常終了  False:=エラー
    '-------------------------------------------------------------------------------
    Private Function CreateTableAndField() As Boolean
        ' Each connection is paired by index with the template file of the same position in arOrg,
        ' so the two arrays must keep the same length and order.
        Dim arCn() As ADODB.Connection = {mCn1, mCn2, mCn4, mCn6, mCn8}
        Dim arOrg() As String = {"Master", "WData", "BData", "JData", "OData"}
        Dim cnOrg As New ADODB.Connection
        Dim RS As ADODB.Recordset
        Try
            For n As Integer = 0 To arCn.Length - 1
                '現在のテーブル名と「テーブル名.フィールド名」
                Dim hsName As New HashSet(Of String)
                ' The set holds both bare table names and "table.column" keys, so one lookup
                ' answers whether a table exists and another whether a column exists.
                RS = arCn(n).OpenSchema(ADODB.SchemaEnum.adSchemaColumns)
                Do Until RS.EOF
                    hsName.Add(RS.Fields("TABLE_NAME").Value)
                    hsName.Add(RS.Fields("TABLE_NAME").Value & "." & RS.Fields("COLUMN_NAME").Value)
                    RS.MoveNext()
                Loop
                RS.Close()

                ' The one cnOrg object is opened for each template in turn, so it must be closed
                ' at the end of every pass before the next Open.
                cnOrg.Open("provider=Microsoft.ACE.OLEDB.12.0;data source=" & Application.StartupPath & "\DATA_ORG\" & arOrg(n) & ".mdb")
                RS = cnOrg.OpenSchema(ADODB.SchemaEnum.adSchemaColumns)
                Do Until RS.EOF
                    Dim sTable As String = RS.Fields("TABLE_NAME").Value
                    Dim sField As String = "[" & RS.Fields("COLUMN_NAME").Value & "] "
                    ' The ADO type is turned into an Access DDL type name, and every other type,
                    ' text included, becomes TEXT with the schema's maximum length.
                    Select Case CInt(RS.Fields("DATA_TYPE").Value)
                        Case ADODB.DataTypeEnum.adSmallInt : sField &= "SHORT"
                        Case ADODB.DataTypeEnum.adInteger : sField &= "LONG"
                        Case ADODB.DataTypeEnum.adSingle : sField &= "SINGLE"
                        Case ADODB.DataTypeEnum.adDouble : sField &= "DOUBLE"
                        Case ADODB.DataTypeEnum.adCurrency : sField &= "CURRENCY"
                        Case ADODB.DataTypeEnum.adDate : sField &= "DATETIME"
                        Case ADODB.DataTypeEnum.adBoolean : sField &= "YESNO"
                        Case ADODB.DataTypeEnum.adUnsignedTinyInt : sField &= "BYTE"
                        Case ADODB.DataTypeEnum.adLongVarWChar : sField &= "MEMO"
                        Case Else : sField &= "TEXT(" & RS.Fields("CHARACTER_MAXIMUM_LENGTH").Value & ")"
                    End Select
                    If Not IsDBNull(RS.Fields("COLUMN_DEFAULT").Value) Then sField &= " DEFAULT " & RS.Fields("COLUMN_DEFAULT").Value

                    ' HashSet.Add returns True only for a new name. A missing table is created
                    ' with its first template column, and its name is then in the set, so later
                    ' columns of that table go through ALTER TABLE.
                    If hsName.Add(sTable) Then
                        arCn(n).Execute("CREATE TABLE [" & sTable & "] (" & sField & ")", , ADODB.CommandTypeEnum.adCmdText)
                    ElseIf hsName.Add(sTable & "." & RS.Fields("COLUMN_NAME").Value) Then
                        arCn(n).Execute("ALTER TABLE [" & sTable & "] ADD COLUMN " & sField, , ADODB.CommandTypeEnum.adCmdText)
                    End If
                    RS.MoveNext()
                Loop
                RS.Close()
                cnOrg.Close()
                ' With five databases the divisor is 6, so progress goes 16, 33, 50, 66, 83, and
                ' PrgRegisterDB then sets 100.
                nProgress = (n + 1) * 100 \ (arCn.Length + 1)
            Next
        Catch ex As Exception
            Console.WriteLine(ex.Message)
            If cnOrg.State <> ADODB.ObjectStateEnum.adStateClosed Then cnOrg.Close()
            ' Statements already run stay applied, and StructureUpdate answers this False by
            ' calling RestoreSrcTable.
            Return False
        End Try

        Return True
    End Function

End Class
