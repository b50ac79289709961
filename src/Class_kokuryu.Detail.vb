' Fetches a binary feature file over the LAN and unpacks it into a dictionary under keys made of a
' field name plus a 1-based index, with the total stored under "Count". It then rebuilds an Access
' database from that dictionary and sets the 特徴量有無 flag on the sample's main record. Get_Detail
' must fill the dictionary before Save_Detail reads it. The shared fields m_nBeishu, m_nSoftNo and
' m_nSampleNo choose the folder, the B/W/J file and the main table for all three methods,
' including Delete_DetailFile.
Imports System.IO
Imports ADODB
Imports ADOX

Partial Public Class Class_kokuryu
#Region "変数定義"
    '変数定義

#End Region

#Region "Get_Detali"
    ''' <summary>
    ''' 特徴量詳細情報を取得
    ''' </summary>
    ''' <param name="sURI">特徴量ファイルまでのURI</param>
    ''' <param name="dic">辞書配列</param>
    ''' <returns>成否</returns>
    ''' <remarks></remarks>
    Public Function Get_Detail(ByRef sURI As String, ByRef dic As Class_Dictionary) As Boolean
        Try
            Dim SMCC As Integer
            Dim i As Integer
            Dim n As Integer
            Dim beta As Byte()

            ' The file name is appended directly to sURI, so sURI must already end with its
            ' separator.
            beta = Class_LAN.Communication_GetDataFile(sURI & "logfeat.bin")

            If beta Is Nothing Then
                Return False
            End If

            ' The first two bytes hold the number of features; Save_Detail later loops over the
            ' "Count" value stored from them.
            SMCC = ByteToInt16(beta, 0, False)

            dic.Add("Count", SMCC)

            ' A count of zero or less skips the loop, so only "Count" is added.
            For i = 1 To SMCC
                ' The file has nine blocks of 100*120 = 12000 bytes, one block per field, and
                ' feature i sits at byte i*2 in each block. Block 0 starts with the count, so
                ' Hakudo1 is at byte 2. For i = 3, Width is read from 6 + 2*12000 = 24006.
                n = i * 2

                ' Raw values are fixed-point: Hakudo is divided by 10 and the next seven fields by
                ' 100. A raw 1234 becomes Hakudo 123.4 or Length 12.34.
                dic.Add("Hakudo" & i, ByteToUInt16(beta, n + 0 * 100 * 120, False) / 10)
                dic.Add("Length" & i, ByteToUInt16(beta, n + 1 * 100 * 120, False) / 100)
                dic.Add("Width" & i, ByteToUInt16(beta, n + 2 * 100 * 120, False) / 100)
                dic.Add("Thick" & i, ByteToUInt16(beta, n + 3 * 100 * 120, False) / 100)
                dic.Add("AreaU" & i, ByteToUInt16(beta, n + 4 * 100 * 120, False) / 100)
                dic.Add("AreaS" & i, ByteToUInt16(beta, n + 5 * 100 * 120, False) / 100)
                dic.Add("Volume" & i, ByteToUInt16(beta, n + 6 * 100 * 120, False) / 100)
                dic.Add("Aspect" & i, ByteToUInt16(beta, n + 7 * 100 * 120, False) / 100)
                ' Hanbetsu is kept as an unscaled integer code.
                dic.Add("Hanbetsu" & i, CInt(ByteToUInt16(beta, n + 8 * 100 * 120, False)))
            Next

            Return True

        Catch ex As Exception
            ' After an exception the function returns its default, False, and any keys added
            ' before the failure stay in dic.
            Console.WriteLine(ex.Message)
            Console.WriteLine(ex.StackTrace)
        End Try
    End Function

#End Region

#Region "Delete_DetailFile"
    ''' <summary>
    ''' 特徴量ファイル削除
    ''' </summary>
    Public Sub Delete_DetailFile()
        Try
            ' Only modes 1 to 3 map to a file, so other values delete nothing, and every error is
            ' ignored.
            Select Case m_nBeishu
                Case 1
                    File.Delete(GetDatailPath(m_nSoftNo, m_nSampleNo) & "\BDetail.mdb")
                Case 2
                    File.Delete(GetDatailPath(m_nSoftNo, m_nSampleNo) & "\WDetail.mdb")
                Case 3
                    File.Delete(GetDatailPath(m_nSoftNo, m_nSampleNo) & "\JDetail.mdb")
            End Select
        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "Save_Detail"
    ''' <summary>
    ''' 特徴量データ詳細保存
    ''' </summary>
    ''' <returns>成否</returns>
    ''' <remarks></remarks>
    Public Function Save_Detail(ByRef dic As Class_Dictionary) As Boolean
        Dim cnwk As Connection = Nothing
        Dim rs As Recordset = Nothing
        Try
            Dim sPath As String
            Dim sFileName As String

            Dim sFile As String
            Dim sConnect As String
            Dim newCatalog As Catalog
            Dim newTable As Table
            Dim newColumn As Column
            Dim newKey As ADOX.Key

            sPath = GetDatailPath(m_nSoftNo, m_nSampleNo)

            ' Dir returns an empty string when the folder is missing. MkDir creates only the last
            ' level of the path.
            If Len(Dir(sPath, vbDirectory)) = 0 Then
                MkDir(sPath)
            End If

            Select Case m_nBeishu
                Case 1
                    sFile = sPath & "\BDetail.mdb"
                    sFileName = "BDetail"
                Case 2
                    sFile = sPath & "\WDetail.mdb"
                    sFileName = "WDetail"
                Case 3
                    sFile = sPath & "\JDetail.mdb"
                    sFileName = "JDetail"
                ' For an unknown mode nothing is written or flagged, yet the result is still True.
                Case Else
                    Return True
            End Select

            ' Any earlier file is removed so that Catalog.Create can build a new, empty database.
            If Len(Dir(sFile)) > 0 Then
                Kill(sFile)
            End If

            sConnect = String.Format("provider=Microsoft.ACE.OLEDB.12.0; Data Source={0};", sFile)

            newCatalog = New Catalog
            newCatalog.Create(sConnect)

            cnwk = New Connection
            cnwk.Open(sConnect)

            ' The catalog is bound to the open connection, so the table, columns and key below are
            ' created in the new file.
            newCatalog.ActiveConnection = cnwk

            newTable = New Table
            newTable.Name = sFileName
            newCatalog.Tables.Append(newTable)

            '===================================================================
            '　列追加
            '===================================================================
            'IDカラム自動採番(シーケンス）
            newColumn = New Column
            ' ID is an autoincrement primary key, so rows added below get IDs without setting
            ' them.
            newColumn.Name = "ID"
            newColumn.Type = ADOX.DataTypeEnum.adInteger
            newColumn.ParentCatalog = newCatalog
            'プロパティ追加　自動インクリメントON
            newColumn.Properties("Autoincrement").Value = True
            newCatalog.Tables(sFileName).Columns.Append(newColumn, ADOX.DataTypeEnum.adVarWChar)

            With newCatalog.Tables(sFileName).Columns
                .Append("Hakudo", ADOX.DataTypeEnum.adDouble)
                .Append("Length", ADOX.DataTypeEnum.adDouble)
                .Append("Width", ADOX.DataTypeEnum.adDouble)
                .Append("Thick", ADOX.DataTypeEnum.adDouble)
                .Append("AreaU", ADOX.DataTypeEnum.adDouble)
                .Append("AreaS", ADOX.DataTypeEnum.adDouble)
                .Append("Volume", ADOX.DataTypeEnum.adDouble)
                .Append("Aspect", ADOX.DataTypeEnum.adDouble)
                .Append("Hanbetsu", ADOX.DataTypeEnum.adInteger)
            End With

            'プライマリキー設定
            newKey = New ADOX.Key
            newKey.Name = "PrimaryKey"
            newKey.Type = KeyTypeEnum.adKeyPrimary
            newKey.RelatedTable = sFileName
            newKey.Columns.Append("ID", ADOX.DataTypeEnum.adVarWChar)

            newCatalog.Tables(sFileName).Keys.Append(newKey)

            cnwk = CType(newCatalog.ActiveConnection, Connection)

            rs = New Recordset
            ' Option 2 is adCmdTable, which opens the whole table with a keyset cursor to take the
            ' new rows.
            rs.Open(sFileName, cnwk, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, 2)

            Dim SMCC As Long
            ' dic must hold "Count" and every indexed key up to that count, or the lookups fail
            ' and the function returns False.
            SMCC = CInt(dic("Count"))

            For i As Integer = 1 To SMCC

                rs.AddNew()

                rs("Hakudo").Value = CType(dic("Hakudo" & i), Double)
                rs("Length").Value = CType(dic("Length" & i), Double)
                rs("Width").Value = CType(dic("Width" & i), Double)
                rs("Thick").Value = CType(dic("Thick" & i), Double)
                rs("AreaU").Value = CType(dic("AreaU" & i), Double)
                rs("AreaS").Value = CType(dic("AreaS" & i), Double)
                rs("Volume").Value = CType(dic("Volume" & i), Double)
                rs("Aspect").Value = CType(dic("Aspect" & i), Double)
                rs("hanbetsu").Value = CType(dic("Hanbetsu" & i), Integer)

                rs.Update()
            Next

            ' The detail connection is closed here. The same Recordset object is reused against
            ' mCn4, mCn2 or mCn6, which must already be open.
            rs.Close()
            cnwk.Close()

            Dim sSQL As String
            'tdb_main 特徴量有無をTrue
            Select Case m_nBeishu
                Case 1
                    ' The soft and sample numbers are inserted into the SQL as numbers. Only the
                    ' first matching row is flagged. If no row matches, the assignment raises an
                    ' error and the result is False, even though the detail file was already
                    ' written.
                    sSQL = String.Format("SELECT * FROM TDB_Main WHERE ソフトNo={0} AND サンプルNo={1};", m_nSoftNo, m_nSampleNo)           'SQL作成
                    ' Option 1 is adCmdText, which runs the SELECT with a dynamic cursor and
                    ' pessimistic locking.
                    rs.Open(sSQL, mCn4, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockPessimistic, 1)   'SQL開く
                    rs("特徴量有無").Value = True
                    rs.Update()
                    rs.Close()
                Case 2
                    sSQL = String.Format("SELECT * FROM TDW_Main WHERE ソフトNo={0} AND サンプルNo={1};", m_nSoftNo, m_nSampleNo)           'SQL作成
                    rs.Open(sSQL, mCn2, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockPessimistic, 1)   'SQL開く
                    rs("特徴量有無").Value = True
                    rs.Update()
                    rs.Close()
                Case 3
                    sSQL = String.Format("SELECT * FROM TDJ_Main WHERE ソフトNo={0} AND サンプルNo={1};", m_nSoftNo, m_nSampleNo)           'SQL作成
                    rs.Open(sSQL, mCn6, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockPessimistic, 1)   'SQL開く
                    rs("特徴量有無").Value = True
                    rs.Update()
                    rs.Close()
            End Select

            Return True
        Catch ex As Exception
            Console.WriteLine(ex.Message)
            Console.WriteLine(ex.StackTrace)
            Try
                ' Any pending AddNew or edit is cancelled before closing. Each cleanup step has
                ' its own Try, so a failure in one does not stop the other.
                If rs IsNot Nothing AndAlso rs.State <> ADODB.ObjectStateEnum.adStateClosed Then
                    If rs.EditMode <> ADODB.EditModeEnum.adEditNone Then rs.CancelUpdate()
                    rs.Close()
                End If
            Catch
            End Try
            Try
                If cnwk IsNot Nothing AndAlso cnwk.State <> ADODB.ObjectStateEnum.adStateClosed Then cnwk.Close()
            Catch
            End Try
        End Try
        ' This line is reached only after an exception.
        Return False
    End Function
#End Region

End Class
