' Runs a maintenance screen over a shared data folder: a full backup, a measurement-data import, a
' master-database import and a master-database export. The ribbon buttons switch between these
' modes; each mode change resets the shared S001.DataFolder and shows only the matching action
' button. The form starts in measurement-import mode. The import handler merges four kinds of
' measurement database into the open connections inside one transaction per kind, then rebuilds
' each kind's per-SoftNo highest sample number. It can then delete the source files. Every action
' rechecks the dongle and refuses a folder equal to the live data folder S001.filePath5.
Option Explicit On

Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread

Public Class frmHoshu

    ''' <summary>
    ''' Caption for the folder picker, set by the current mode and passed to ShowFolderDialog in
    ''' SSRibbon2_Click1.
    ''' </summary>
    Dim sTitleLabel As String


    ''' <summary>
    ''' メニュー画面 Load処理
    ''' </summary>
    Private Sub frmS0032_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' アイコンの表示
        Me.Icon = New Icon(GetIcon())

        ' タイトルバー表示
        Me.Text = GetFrmtitle()

        ' Clears the shared folder so a path left over from an earlier visit is not used before
        ' the user picks one.
        S001.DataFolder = String.Empty
        Me.Label1.Text = S001.filePath4
        Me.Text1.Text = S001.DataFolder

        ' Sets up the same layout as the SSRibbon1_3 case of SSRibbon1_Click: that ribbon is
        ' highlighted (image 1) and disabled, and the other ribbons stay clickable.
        SSR_ImageChg(Me.SSRibbon1_0, 0)
        SSR_ImageChg(Me.SSRibbon1_1, 0)
        SSR_ImageChg(Me.SSRibbon1_2, 0)
        SSR_ImageChg(Me.SSRibbon1_3, 1)
        SSR_ImageChg(Me.SSRibbon1_4, 0)
        Me.SSRibbon1_2.Enabled = True
        Me.SSRibbon1_4.Enabled = True
        Me.SSRibbon1_1.Enabled = True
        Me.SSRibbon1_3.Enabled = False

        ' ButtonSettei hides every action button, so the single Visible = True below decides which
        ' action this mode offers.
        ButtonSettei()

        ' In the import modes SSPanel8_1 sits at the upper slot (32) and SSPanel8_0 at the lower
        ' slot (112); the backup and export modes swap them.
        Me.SSPanel8_1.Top = 32
        Me.SSPanel8_0.Top = 112

        SSCommand4.Visible = True

        Me.Label2_0.Text = "現在のデータ："
        Me.Label2_1.Text = "読込む測定データ："
        Me.sTitleLabel = "測定データ読込み"
        Me.Label3.Text = "測定データ出力で保存した測定データを取り込みます。" & Environment.NewLine

        Me.sTitleLabel = "測定データ読込み"

    End Sub

    ''' <summary>
    ''' メニュー画面　クローズ処理
    ''' </summary>
    Private Sub frmS0032_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed

        ' S001.DataFolder is shared state, so it is cleared on close so other screens do not see
        ' this form's selection.
        S001.DataFolder = ""

    End Sub

    ''' <summary>
    ''' バックアップ処理
    ''' </summary>
    Private Sub SSCommand1_Click1(sender As Object, e As EventArgs) Handles SSCommand1.Click

        Try
            ' USBDONGLE存在チェック
            Module_USBKey.Check_USBKEY()

            ' The text box is the source of truth for the target folder; the shared field is
            ' overwritten from it each time.
            S001.DataFolder = Me.Text1.Text

            If S001.DataFolder = "" Then
                setMessage(1, "フォルダが選択されていません。")
                Exit Sub
            End If

            ' Appends one backslash if missing, so the exact string comparison with filePath5 and
            ' the file-name concatenations below see a folder path ending in a separator.
            If Strings.Right(S001.DataFolder, 1) <> "\" Then S001.DataFolder = S001.DataFolder & "\"

            If S001.DataFolder = S001.filePath5 Then
                setMessage(1, "すでに開かれているファイルなので選択できません。")
                Exit Sub
            End If

            Dim val As Integer

            ' If any of the five database files is already present the user is asked about
            ' overwriting; otherwise a plain save confirmation is shown. Either "No" answer leaves
            ' without copying.
            If Dir((S001.DataFolder & "Master.mdb")) = "Master.mdb" Or
                    Dir((S001.DataFolder & "WData.mdb")) = "WData.mdb" Or
                    Dir((S001.DataFolder & "BData.mdb")) = "BData.mdb" Or
                    Dir((S001.DataFolder & "JData.mdb")) = "JData.mdb" Or
                    Dir((S001.DataFolder & "OData.mdb")) = "OData.mdb" Then
                val = MsgBox(Me.Text1.Text & "にはデータがすでに存在しています、上書きしますか？", MsgBoxStyle.YesNo, "ALVOTEC　米品質管理データベースソフト2 x64")
                If val = vbNo Then Exit Sub
            Else
                val = MsgBox(Me.Text1.Text & " へバックアップデータを保存しますか？", MsgBoxStyle.YesNo, "ALVOTEC　米品質管理データベースソフト2 x64")
                If val = vbNo Then Exit Sub
            End If

            Me.Cursor = Cursors.WaitCursor
            Dim fso = CreateObject("Scripting.FileSystemObject")
            ' Copies the whole live data folder into the target with the standard progress and
            ' overwrite dialogs; UICancelOption.DoNothing makes a user cancel return quietly
            ' instead of throwing, so the completion message still follows.
            My.Computer.FileSystem.CopyDirectory(S001.filePath5, S001.DataFolder, Microsoft.VisualBasic.FileIO.UIOption.AllDialogs, Microsoft.VisualBasic.FileIO.UICancelOption.DoNothing)

            setMessage(3, "バックアップが完了しました。")

        Catch x As Exception
            ' Any exception, such as an access or disk-full failure from the copy, ends here; the
            ' Finally block then restores the cursor.
            setMessage(1, "エラーが発生しました。" & vbNewLine & Err.Number & vbNewLine & Err.Description)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' 測定データ読込みフォルダ選択処理
    ''' </summary>
    Private Sub SSRibbon2_Click1(sender As Object, e As EventArgs) Handles SSRibbon2.Click

        ' 無効化（2重起動対応） 
        Me.Enabled = False

        Dim intNo As Integer

        ' intNo is passed in as 1; the chosen path is shown only when ShowFolderDialog returns a
        ' non-empty path and intNo is still 1.
        intNo = 1
        S001.DataFolder = ShowFolderDialog(0, intNo, sTitleLabel)

        ' 有効化（2重起動対応）
        Me.Enabled = True

        If (S001.DataFolder <> "") And (intNo = 1) Then
            Me.Text1.Text = S001.DataFolder
        End If


    End Sub

    ''' <summary>
    ''' 測定データ読込み処理
    ''' </summary>
    Private Sub SSCommand4_Click1(sender As Object, e As EventArgs) Handles SSCommand4.Click

        Me.Cursor = Cursors.WaitCursor

        ' USBDONGLE存在チェック
        Module_USBKey.Check_USBKEY()

        ' TrimEnd then append leaves exactly one trailing backslash, so an empty text box becomes
        ' "\" (the value checked next) and "D:\x\\" becomes "D:\x\".
        S001.DataFolder = Me.Text1.Text.TrimEnd("\") & "\"

        Dim iImported() As Integer
        Dim iTotal() As Integer

        If S001.DataFolder = "\" Then
            setMessage(1, "フォルダが選択されていません。")
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        If S001.DataFolder = S001.filePath5 Then
            setMessage(1, "すでに開かれているファイルなので選択できません。")
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        ' Indexes 0 to 3 hold the four kinds W, B, J and O; ReDim(4) gives five slots, and index 4
        ' is not read.
        ReDim iImported(4)
        ReDim iTotal(4)

        ' Each call returns -1 when the kind's .mdb is absent, -2 on any failure (rolled back), or
        ' otherwise the number of Main rows that could not be inserted; iTotal receives the number
        ' of Main rows read.
        iImported(0) = ImportSokuteiDB("TDW", iTotal(0))
        iImported(1) = ImportSokuteiDB("TDB", iTotal(1))
        iImported(2) = ImportSokuteiDB("TDJ", iTotal(2))
        iImported(3) = ImportSokuteiDB("TDO", iTotal(3))

        Dim sMsg As String = ""

        ' Registered is total minus skipped, so iTotal 10 and a result of 3 give "10件中 7件登録 3件重複".
        ' The sample-number table is rebuilt only when the import ran.
        Select Case iImported(0)
            Case -1
                sMsg = sMsg & "うるち精米 ファイルがありませんでした。" & Environment.NewLine
            Case -2
                sMsg = sMsg & "うるち精米 エラーのため処理できませんでした。" & Environment.NewLine
            Case Else
                UpdateSampleInfo("TDW")
                sMsg = sMsg & "うるち精米 " & iTotal(0) & "件中 " & iTotal(0) - iImported(0) & "件登録 " & iImported(0) & "件重複" & Environment.NewLine
        End Select

        Select Case iImported(1)
            Case -1
                sMsg = sMsg & "うるち玄米 ファイルがありませんでした。" & Environment.NewLine
            Case -2
                sMsg = sMsg & "うるち玄米 エラーのため処理できませんでした。" & Environment.NewLine
            Case Else
                UpdateSampleInfo("TDB")
                sMsg = sMsg & "うるち玄米 " & iTotal(1) & "件中 " & iTotal(1) - iImported(1) & "件登録 " & iImported(1) & "件重複" & Environment.NewLine
        End Select

        Select Case iImported(2)
            Case -1
                sMsg = sMsg & "醸造用玄米 ファイルがありませんでした。" & Environment.NewLine
            Case -2
                sMsg = sMsg & "醸造用玄米 エラーのため処理できませんでした。" & Environment.NewLine
            Case Else
                UpdateSampleInfo("TDJ")
                sMsg = sMsg & "醸造用玄米 " & iTotal(2) & "件中 " & iTotal(2) - iImported(2) & "件登録 " & iImported(2) & "件重複" & Environment.NewLine
        End Select

        Select Case iImported(3)
            Case -1
                sMsg = sMsg & MasName_Sokutei & " ファイルがありませんでした。" & Environment.NewLine
            Case -2
                sMsg = sMsg & MasName_Sokutei & " エラーのため処理できませんでした。" & Environment.NewLine
            Case Else
                UpdateSampleInfo("TDO")
                sMsg = sMsg & MasName_Sokutei & " " & iTotal(3) & "件中 " & iTotal(3) - iImported(3) & "件登録 " & iImported(3) & "件重複" & Environment.NewLine
        End Select

        setMessage(2, sMsg)

        ' Deletion skips a kind whose import failed (-2), so its source is kept. A kind whose .mdb
        ' is absent returns 0 without deleting anything.
        If setMessage(4, "移動元データを削除しますか？") Then
            If iImported(0) <> -2 Then Me.DeleteGazouFile("W")
            If iImported(1) <> -2 Then Me.DeleteGazouFile("B")
            If iImported(2) <> -2 Then Me.DeleteGazouFile("J")
            If iImported(3) <> -2 Then Me.DeleteGazouFile("O")
        End If

        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' 画像削除処理
    ''' </summary>
    Private Function DeleteGazouFile(ByRef sData As String) As Integer
        ' Removes, for one kind, every per-sample folder listed in the source database and then
        ' the source .mdb itself. It returns 1 when this completes and 0 when the file is absent
        ' or an error is thrown.
        Dim mCn As New ADODB.Connection
        Dim rs As New ADODB.Recordset
        Dim fso = CreateObject("Scripting.FileSystemObject")
        Dim sSql As String
        Dim sDSoftNo As String
        Dim sDSampleNo As String
        Try
            ' Dir returns an empty string when the file is missing, so a missing source counts as
            ' nothing to delete.
            If Dir((S001.DataFolder & sData & "Data.mdb")) <> "" Then
                mCn.ConnectionString = "provider=Microsoft.ACE.OLEDB.12.0;data source=" & S001.DataFolder & sData & "Data.mdb"
                mCn.Open()
            Else
                Return 0
            End If

            ' SQL文の作成
            sSql = "SELECT * FROM TD" & sData & "_Main"
            ' A static cursor is opened so that RecordCount is an actual count for the loop below.
            rs.Open(sSql, mCn, ADODB.CursorTypeEnum.adOpenStatic)

            ' フォルダの場合に削除
            For i As Integer = 1 To rs.RecordCount

                ' Folder names are the two keys zero-padded to eight digits, e.g. SoftNo 12 and
                ' SampleNo 34 give folder "00000012_00000034", matching the folders the import
                ' copied from.
                sDSoftNo = CType(rs.Fields("ソフトNo").Value, Long).ToString("D8")
                sDSampleNo = CType(rs.Fields("サンプルNo").Value, Long).ToString("D8")

                Try
                    ' Deletes the folder with its contents; a folder that is missing or locked is
                    ' skipped, so one bad folder does not stop the rest.
                    System.IO.Directory.Delete(S001.DataFolder & sDSoftNo & "_" & sDSampleNo, True)
                Catch ex As Exception

                End Try

                rs.MoveNext()
            Next

            ' The recordset and connection are closed before the delete, because an open
            ' connection keeps the .mdb file in use.
            rs.Close()
            mCn.Close()

            Try
                System.IO.File.Delete(S001.DataFolder & sData & "Data.mdb")
            Catch ex As Exception

            End Try

        Catch ex As Exception
            ' Any error while opening or reading the database gives 0; the Finally block still
            ' closes whatever is open.
            Return 0
        Finally
            Me.Cursor = Cursors.Default
            If rs.State <> ADODB.ObjectStateEnum.adStateClosed Then rs.Close()
            If mCn.State <> ADODB.ObjectStateEnum.adStateClosed Then mCn.Close()
        End Try

        Return 1
    End Function

    ''' <summary>
    ''' 測定データインポート処理
    ''' </summary>
    Private Function ImportSokuteiDB(ByRef sName As String, ByRef iTotal As Integer) As Integer

        ' rs reads the source file in the data folder, and rsImport reads the same table through
        ' the open target connection for the schema comparison.
        Dim rs As New ADODB.Recordset
        Dim rsImport As New ADODB.Recordset
        Dim mCnImport As New ADODB.Connection
        Dim mCn As ADODB.Connection = Nothing
        ' Keys (SoftNo_SampleNo) whose Main row failed to insert. Later tables skip rows with
        ' these keys, and its count is the function's result.
        Dim ht As New Hashtable

        Dim sTableList() As String
        Dim sDataName As String

        Dim sDetailDBName As String
        Dim sFeatureDBName As String
        Dim sPicturePrefix As String

        iTotal = 0

        Dim sSql As String

        ' Picks the open target connection, the table suffixes, the source file name, the detail
        ' database name and the image prefix for the kind. TDO has only Main and 食味判定, and no
        ' detail database or images.
        Select Case sName
            Case "TDW"
                mCn = mCn2
                sTableList = {"Main", "重比測定値", "粒比測定値", "粒測定値", "整粒厚み分布", "整粒長さ分布", "整粒白度分布", "整粒幅分布", "長さ分布", "白度分布", "幅分布", "厚み分布", "食味判定", "米鑑定", "水分分布"}
                sDataName = "WData"
                sDetailDBName = "WDetail"
                sFeatureDBName = "WFeature"
                sPicturePrefix = "W_" ' W_0_1 ~ W_3_55
            Case "TDB"
                mCn = mCn4
                sTableList = {"Main", "重比測定値", "粒比測定値", "粒測定値", "整粒厚み分布", "整粒長さ分布", "整粒白度分布", "整粒幅分布", "長さ分布", "白度分布", "幅分布", "厚み分布", "食味判定", "米鑑定", "水分分布"}
                sDataName = "BData"
                sDetailDBName = "BDetail"
                sFeatureDBName = "BFeature"
                sPicturePrefix = "B_"
            Case "TDJ"
                mCn = mCn6
                sTableList = {"Main", "重比測定値", "粒比測定値", "粒測定値", "整粒厚み分布", "整粒長さ分布", "整粒白度分布", "整粒幅分布", "長さ分布", "白度分布", "幅分布", "厚み分布", "食味判定"}
                sDataName = "JData"
                sDetailDBName = "JDetail"
                sFeatureDBName = "JFeature"
                sPicturePrefix = "J_"
            Case "TDO"
                mCn = mCn8
                sTableList = {"Main", "食味判定"}
                sDataName = "OData"
                sDetailDBName = ""
                sFeatureDBName = ""
                sPicturePrefix = ""
            ' An unknown kind gives -2 before any connection is touched.
            Case Else
                Return -2
        End Select

        ' マウスカーソルをビジー状態にする
        Me.Cursor = Cursors.WaitCursor

        Try
            ' An absent source file gives -1 (reported as "no file"), while a failure to open it
            ' gives -2; both return before the transaction starts.
            If Dir((S001.DataFolder & sDataName & ".mdb")) <> "" Then
                mCnImport.ConnectionString = "provider=Microsoft.ACE.OLEDB.12.0;data source=" & S001.DataFolder & sDataName & ".mdb"
                mCnImport.Open()
            Else
                Return -1
            End If
        Catch ex As Exception
            Return -2
        End Try

        Try
            ' All inserts for this kind run in one transaction on the shared connection and are
            ' committed only after every table is processed; any return of -2 after this point
            ' rolls back first.
            mCn.BeginTrans()

            ' First pass: every source table must match its target in column count, and in column
            ' name and ADO type position by position, before any row is written. The Finally block
            ' closes recordsets left open by an early return.
            For Each table As String In sTableList

                sSql = "SELECT * FROM " & sName & "_" & table

                rs.Open(sSql, mCnImport, ADODB.CursorTypeEnum.adOpenStatic)
                rsImport.Open(sSql, mCn, ADODB.CursorTypeEnum.adOpenStatic)

                'フィールド数を比較
                If rs.Fields.Count <> rsImport.Fields.Count Then
                    mCn.RollbackTrans()
                    Return -2
                End If

                'フィールド名・型を比較
                For intCnt As Integer = 0 To rs.Fields.Count - 1
                    If rs.Fields(intCnt).Name <> rsImport.Fields(intCnt).Name Then
                        mCn.RollbackTrans()
                        Return -2
                    End If
                    If rs.Fields(intCnt).Type <> rsImport.Fields(intCnt).Type Then
                        mCn.RollbackTrans()
                        Return -2
                    End If
                Next

                rs.Close()
                rsImport.Close()
            Next

            Dim fso = CreateObject("Scripting.FileSystemObject")

            Dim htSoftNo As New Hashtable

            iTotal = 0

            ' Second pass copies rows. Main is first in every table list, so ht already holds the
            ' failed keys before any child table is read.
            For Each table As String In sTableList

                sSql = "SELECT * FROM " & sName & "_" & table
                rs.Open(sSql, mCnImport, ADODB.CursorTypeEnum.adOpenStatic)

                If rs.RecordCount > 0 Then
                    For i As Integer = 0 To rs.RecordCount - 1

                        'キー取得
                        Dim sDSoftNo As String = CType(rs.Fields("ソフトNo").Value, Long).ToString("D8")
                        Dim sDSampleNo As String = CType(rs.Fields("サンプルNo").Value, Long).ToString("D8")
                        Dim sKey As String = sDSoftNo & "_" & sDSampleNo

                        ' 既に登録されている場合にはスキップ
                        If ht.ContainsKey(sKey) Then
                            ' Skips child rows of a sample whose Main insert failed; MoveNext must
                            ' come before Continue For or the loop would reread the same row.
                            rs.MoveNext()
                            Continue For
                        End If

                        If htSoftNo.ContainsKey(CType(sDSoftNo, Long)) Then
                            If htSoftNo(CType(sDSoftNo, Long)) < CType(sDSampleNo, Long) Then
                                htSoftNo(CType(sDSoftNo, Long)) = CType(sDSampleNo, Long)
                            End If
                        Else
                            htSoftNo(CType(sDSoftNo, Long)) = CType(sDSampleNo, Long)
                        End If


                        ' Insert文の作成
                        sSql = "INSERT INTO " & sName & "_" & table & " ( "

                        ' The Sort column is left out of the column list and, below, out of the
                        ' value list, so the two lists stay the same length and order.
                        For intCnt As Integer = 0 To rs.Fields.Count - 1

                            If rs.Fields(intCnt).Name = "Sort" Then Continue For

                            sSql = sSql & rs.Fields(intCnt).Name & ", "
                        Next

                        ' Removes the trailing ", " left by the loop; the values list is finished
                        ' the same way further down.
                        sSql = sSql.TrimEnd(" ").TrimEnd(",") & " ) VALUES ( "

                        For intCnt As Integer = 0 To rs.Fields.Count - 1
                            ' ADO types 200, 201, 202 and 203 are the narrow and wide varying and
                            ' long text types, and 7, 133 and 134 are the date, DB date and DB
                            ' time types; all are written as quoted literals.
                            Dim fld As ADODB.Field = rs.Fields(intCnt)
                            If fld.Name = "Sort" Then
                                Continue For
                            ElseIf fld.Type = 202 Or fld.Type = 203 Or fld.Type = 200 Or
                                    fld.Type = 201 Or fld.Type = 7 Or fld.Type = 133 Or
                                    fld.Type = 134 Then
                                If Not (IsDBNull(fld.Value)) Then
                                    ' Quotes are doubled for SQL, so a value ab'c becomes 'ab''c';
                                    ' a null becomes NULL.
                                    sSql += "'" & Replace(CStr(fld.Value), "'", "''") & "'"
                                Else
                                    sSql = sSql + "NULL"
                                End If
                            ElseIf fld.Type = 11 Then    '11:true/false
                                ' Type 11 is ADO boolean; a null or a value that cannot be
                                ' converted is written as False.
                                Try
                                    If (IsDBNull(fld.Value)) Then
                                        sSql = sSql & "False"
                                    Else
                                        sSql = sSql + IIf(CType(fld.Value, Boolean), "True", "False")
                                    End If
                                Catch ex As Exception
                                    sSql = sSql & "False"
                                End Try
                            Else
                                ' Every other type is written through VB string conversion; a null
                                ' or a value that fails to convert becomes 0, not NULL.
                                Try
                                    If (IsDBNull(fld.Value)) Then
                                        sSql = sSql & "0"
                                    Else
                                        sSql += "" & fld.Value
                                    End If
                                Catch ex As Exception
                                    sSql = sSql & "0"
                                End Try
                            End If
                            fld = Nothing

                            sSql = sSql & ", "

                        Next

                        sSql = sSql.TrimEnd(" ").TrimEnd(",") & " ); "

                        ' Only Main rows are counted in iTotal and inserted with a local catch; an
                        ' insert that throws marks the key in ht so the sample's other tables and
                        ' files are skipped.
                        If table = "Main" Then
                            iTotal = iTotal + 1

                            Try
                                mCn.Execute(sSql, , ADODB.CommandTypeEnum.adCmdText)
                            Catch ex As Exception
                                ht.Add(sKey, 0)
                            End Try

                            ' Runs only when the Main insert succeeded. The files copied here are
                            ' outside the database transaction, so a later rollback leaves them in
                            ' the live folder.
                            If ht.ContainsKey(sKey) = False Then

                                ' The key is split back into its two numbers and padded again,
                                ' giving the same eight-digit folder name used by DeleteGazouFile.
                                Dim sPair() As String = sKey.Split("_")

                                Dim sDSoftNo2 = CType(sPair(0), Long).ToString("D8")
                                Dim sDSampleNo2 = CType(sPair(1), Long).ToString("D8")

                                Dim sGazouFromDir As String = S001.DataFolder & sDSoftNo2 & "_" & sDSampleNo2 & "\"
                                Dim sGazouToDir As String = S001.filePath5 & sDSoftNo2 & "_" & sDSampleNo2 & "\"
                                Dim sSoukutei As String

                                ' Detail files are copied only when the sample folder holds the
                                ' kind's detail database, e.g. "WDetail.mdb" for TDW.
                                If Dir(sGazouFromDir & sDetailDBName & ".mdb") = sDetailDBName & ".mdb" Then

                                    Try
                                        ' Creating the target folder fails if it already exists;
                                        ' that error is ignored so the copy goes into the existing
                                        ' folder.
                                        fso.createfolder(sGazouToDir)
                                    Catch ex As Exception
                                    End Try

                                    ' Not caught here: a failed copy reaches the outer handler,
                                    ' which rolls back the whole kind and returns -2.
                                    fso.copyfile(sGazouFromDir & sDetailDBName & ".mdb", sGazouToDir & sDetailDBName & ".mdb")

                                    For iFileNo As Integer = 0 To 3
                                        For iZumenNo As Integer = 1 To 55
                                            ' Tries 4 × 55 = 220 names from e.g. "W_0_1.jpg" to
                                            ' "W_3_55.jpg" and copies only those that exist.
                                            sSoukutei = String.Format("{0}{1}_{2}.jpg", sPicturePrefix, iFileNo, iZumenNo)
                                            If Len(Dir(sGazouFromDir & sSoukutei, FileAttribute.Normal)) > 0 Then
                                                fso.copyfile(sGazouFromDir & sSoukutei, sGazouToDir & sSoukutei)
                                            End If
                                        Next
                                    Next
                                End If
                            End If
                        Else
                            ' Child-table inserts have no local catch, so one failing row rolls
                            ' back every table of this kind.
                            mCn.Execute(sSql, , ADODB.CommandTypeEnum.adCmdText)
                        End If

                        rs.MoveNext()
                    Next
                End If

                rs.Close()
            Next

            mCn.CommitTrans()

        Catch x As Exception
            ' Errors are shown to the user and written to the console before -2 is returned; the
            ' caller then skips deleting this kind's source.
            mCn.RollbackTrans()
            Console.WriteLine(x.Message)
            Console.WriteLine(x.StackTrace)
            MsgBox(x.Message)

            Return -2
        Finally
            Me.Cursor = Cursors.Default
            If rs.State <> ADODB.ObjectStateEnum.adStateClosed Then rs.Close()
            If mCnImport.State <> ADODB.ObjectStateEnum.adStateClosed Then mCnImport.Close()
            If rsImport.State <> ADODB.ObjectStateEnum.adStateClosed Then rsImport.Close()
        End Try

        ' Number of Main rows not inserted; 0 means every sample was registered.
        Return ht.Count

    End Function

    ''' <summary>
    ''' 品質管理トランザクションDB 測定値ＤＢ（検体表) の Main テーブルループヘッダー
    ''' </summary>
    Private Function UpdateSampleInfo(ByRef sName As String) As Boolean

        ' Rebuilds the kind's サンプル番号 table from its Main table so that each SoftNo holds its
        ' highest SampleNo. It returns False on an unknown kind or any error, after a rollback.
        Dim rs As New ADODB.Recordset
        Dim mCn As ADODB.Connection = Nothing
        ' Maps each SoftNo to the largest SampleNo seen; Main rows (5,3), (5,7) and (6,2) give
        ' {5:7, 6:2}.
        Dim ht As New Hashtable

        Select Case sName
            Case "TDW"
                mCn = mCn2
            Case "TDB"
                mCn = mCn4
            Case "TDJ"
                mCn = mCn6
            Case "TDO"
                mCn = mCn8
            Case Else
                Return False
        End Select

        Dim sSql As String

        Try
            ' The delete and insert for each SoftNo share one transaction, so a failed insert
            ' leaves the old rows in place after the rollback.
            mCn.BeginTrans()

            ' SQL文の作成
            rs.Open("SELECT * FROM " & sName & "_Main", mCn, ADODB.CursorTypeEnum.adOpenStatic)

            If rs.RecordCount > 0 Then
                For i As Integer = 1 To rs.RecordCount
                    Dim iSoftNo As Long = CType(rs.Fields("ソフトNo").Value, Long)
                    Dim sSampleNo As Long = CType(rs.Fields("サンプルNo").Value, Long)

                    If ht.ContainsKey(iSoftNo) Then
                        If ht(iSoftNo) < sSampleNo Then ht(iSoftNo) = sSampleNo
                    Else
                        ht(iSoftNo) = sSampleNo
                    End If

                    rs.MoveNext()
                Next
            End If

            rs.Close()

            ' Each SoftNo's old row is removed and replaced; a failed delete is ignored, but a
            ' failed insert aborts the whole update.
            For Each i As Long In ht.Keys
                sSql = "DELETE FROM " & sName & "_サンプル番号 WHERE ソフトNo = " & i
                Try
                    mCn.Execute(sSql)
                Catch ex As Exception

                End Try

                ' The insert has no column list, so the target table's columns must be SoftNo then
                ' the sample number, in that order.
                sSql = "INSERT INTO " & sName & "_サンプル番号 VALUES ( " & i & "," & ht(i) & ")"
                mCn.Execute(sSql)
            Next

            mCn.CommitTrans()

        Catch ex As Exception
            MsgBox(ex.Message)
            mCn.RollbackTrans()
            Return False
        Finally
            Me.Cursor = Cursors.Default
            If rs.State <> ADODB.ObjectStateEnum.adStateClosed Then rs.Close()
        End Try

        Return True

    End Function

    ''' <summary>
    ''' ID Tag 装着 マスタDB インポート処理
    ''' </summary>
    Private Sub SSCommand3_Click1(sender As Object, e As EventArgs) Handles SSCommand3.Click

        ' USBDONGLE存在チェック
        Module_USBKey.Check_USBKEY()

        ' Same normalisation as the measurement import: an empty box becomes "\", which is treated
        ' as no selection.
        S001.DataFolder = Me.Text1.Text.TrimEnd("\") & "\"

        If S001.DataFolder = "\" Then
            setMessage(1, "フォルダが選択されていません。")
            Exit Sub
        End If

        If S001.DataFolder = S001.filePath5 Then
            setMessage(1, "すでに開かれているファイルなので選択できません。")
            Exit Sub
        End If

        ' After a successful replace the program closes every shared connection and exits, so the
        ' new master database is used from the next start.
        If RelpaceMasterDB() Then
            If setMessage(4, "マスタ読み込みに成功しました。" & Environment.NewLine & "移動元ファイルを削除しますか？") Then
                Dim fso = CreateObject("Scripting.FileSystemObject")
                Try
                    ' Deleting the source Master.mdb is optional; a failure is ignored because the
                    ' import has already succeeded.
                    fso.DeleteFile(S001.DataFolder & "Master.mdb")
                Catch ex As Exception
                End Try
            End If
            setMessage(3, "終了します。米品質管理データベースソフト2 x64 を再起動して下さい。")
            mCn1.Close()
            mCn2.Close()
            mCn3.Close()
            mCn4.Close()
            mCn5.Close()
            mCn6.Close()
            mCn7.Close()
            mCn8.Close()
            mCn9.Close()
            System.Windows.Forms.Application.Exit()

        Else
            setMessage(1, "マスタ読み込みに失敗しました。")
        End If

    End Sub

    ''' <summary>
    ''' Replaces the live master database with Master.mdb from the chosen folder and reopens mCn1 on
    ''' it. It returns True on success and False on any failure.
    ''' </summary>
    Private Function RelpaceMasterDB() As Boolean
        Try
            ' mCn1 is closed first so the connection does not hold the master file open during the
            ' overwrite; a failure opens it again.
            If mCn1.State = ADODB.ObjectStateEnum.adStateOpen Then mCn1.Close()

            ' The third argument allows overwriting the existing master file.
            System.IO.File.Copy(S001.DataFolder & "Master.mdb", S001.filePathMaster, True)

            mCn1.ConnectionString = "provider=Microsoft.ACE.OLEDB.12.0;data source=" & S001.filePathMaster
            mCn1.Open()

            Return True
        Catch x As Exception
            Console.WriteLine(x.Message)
            Console.WriteLine(x.StackTrace)
            ' Reopens mCn1 with its last connection string if the copy or the reopen failed, so
            ' the program keeps a working master connection.
            If mCn1.State = ADODB.ObjectStateEnum.adStateClosed Then mCn1.Open()
        End Try
        Return False
    End Function

    ''' <summary>
    ''' ID Tag 装着 マスタDB　エクスポート処理
    ''' </summary>
    Private Sub SSCommand6_Click1(sender As Object, e As EventArgs) Handles SSCommand6.Click

        ' Uses unstructured error handling: any runtime error below jumps to err_, which reports
        ' it and restores the cursor.
        On Error GoTo err_

        Dim val As Integer
        Dim fso

        ' USBDONGLE存在チェック
        Module_USBKey.Check_USBKEY()

        ' An empty box becomes "\" and is rejected as no selection.
        S001.DataFolder = Me.Text1.Text.TrimEnd("\") & "\"

        '未選択
        If S001.DataFolder = "\" Then
            setMessage(1, "フォルダが選択されていません。")
            Exit Sub
        End If

        'データフォルダを表示
        If (S001.DataFolder <> "") Then Me.Text1.Text = S001.DataFolder

        If Strings.Right(S001.DataFolder, 1) <> "\" Then
            S001.DataFolder = S001.DataFolder & "\"
        End If

        ' Exporting into the live data folder would copy the file onto itself, so that case is
        ' refused.
        If S001.DataFolder = S001.filePath5 Then
            setMessage(1, "すでに開かれているファイルなので選択できません。")
            Exit Sub
        End If

        ' The prompt depends on whether a Master.mdb is already in the target; either "No" answer
        ' leaves without copying.
        If Dir((S001.DataFolder & "Master.mdb")) = "Master.mdb" Then
            val = MsgBox(Me.Text1.Text & "にはマスターデータがすでに存在しています、上書きしますか？", MsgBoxStyle.YesNo, "ALVOTEC　米品質管理データベースソフト2 x64")
            If val = vbNo Then Exit Sub
        Else
            val = MsgBox(Me.Text1.Text & "へマスターデータを保存しますか？", MsgBoxStyle.YesNo, "ALVOTEC　米品質管理データベースソフト2 x64")
            If val = vbNo Then Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor

        fso = CreateObject("Scripting.FileSystemObject")
        ' Copies the live Master.mdb from filePath5 into the chosen folder.
        fso.copyfile(S001.filePath5 & "Master.mdb", S001.DataFolder & "Master.mdb")


        setMessage(3, "マスターデータの移動が完了しました。")

        Me.Cursor = Cursors.Default

        Exit Sub

err_:
        setMessage(1, "エラーが発生しました。" & vbNewLine & Err.Number & vbNewLine & Err.Description)
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' 各ボタン
    ''' </summary>
    Private Sub SSRibbon1_Click(sender As Object, e As EventArgs) Handles SSRibbon1_0.Click, SSRibbon1_1.Click, SSRibbon1_2.Click, SSRibbon1_3.Click, SSRibbon1_4.Click

        ' Each ribbon button is a shape button, so the mode is chosen by the sender's control
        ' name.
        Dim s As GrapeCity.Win.Buttons.GcShapeButton = sender

        ' USBDONGLE存在チェック
        Module_USBKey.Check_USBKEY()

        Me.Cursor = Cursors.WaitCursor

        ' Each mode highlights and disables its own ribbon, re-enables the others, hides every
        ' action button and clears the folder through ButtonSettei, and then shows its one action
        ' button. It also sets the labels and the folder-picker caption.
        Select Case s.Name
            Case "SSRibbon1_2"
                SSR_ImageChg(Me.SSRibbon1_0, 0)
                SSR_ImageChg(Me.SSRibbon1_1, 0)
                SSR_ImageChg(Me.SSRibbon1_2, 1)
                SSR_ImageChg(Me.SSRibbon1_3, 0)
                SSR_ImageChg(Me.SSRibbon1_4, 0)
                Me.SSRibbon1_3.Enabled = True
                Me.SSRibbon1_4.Enabled = True
                Me.SSRibbon1_1.Enabled = True
                Me.SSRibbon1_2.Enabled = False

                ButtonSettei()

                Me.SSPanel8_0.Top = 32
                Me.SSPanel8_1.Top = 112

                Me.SSCommand1.Visible = True

                Me.Label2_0.Text = "バックアップ元："
                Me.Label2_1.Text = "バックアップ先："
                ' This caption becomes the title of the folder picker opened by SSRibbon2.
                Me.sTitleLabel = "バックアップ"
                Me.Label3.Text = "指定されたフォルダに全データをバックアップします。" & Environment.NewLine & "HDD容量が十分にあることを確認して実行してください。"
            Case "SSRibbon1_3"
                SSR_ImageChg(Me.SSRibbon1_0, 0)
                SSR_ImageChg(Me.SSRibbon1_1, 0)
                SSR_ImageChg(Me.SSRibbon1_2, 0)
                SSR_ImageChg(Me.SSRibbon1_3, 1)
                SSR_ImageChg(Me.SSRibbon1_4, 0)
                Me.SSRibbon1_2.Enabled = True
                Me.SSRibbon1_4.Enabled = True
                Me.SSRibbon1_1.Enabled = True
                Me.SSRibbon1_3.Enabled = False

                ButtonSettei()

                Me.SSPanel8_1.Top = 32
                Me.SSPanel8_0.Top = 112

                SSCommand4.Visible = True

                Me.Label2_0.Text = "現在のデータ："
                Me.Label2_1.Text = "読込む測定データ："
                Me.sTitleLabel = "測定データ読込み"
                Me.Label3.Text = "測定データ出力で保存した測定データを取り込みます。" & Environment.NewLine

            Case "SSRibbon1_4"
                SSR_ImageChg(Me.SSRibbon1_0, 0)
                SSR_ImageChg(Me.SSRibbon1_1, 0)
                SSR_ImageChg(Me.SSRibbon1_2, 0)
                SSR_ImageChg(Me.SSRibbon1_3, 0)
                SSR_ImageChg(Me.SSRibbon1_4, 1)
                Me.SSRibbon1_2.Enabled = True
                Me.SSRibbon1_3.Enabled = True
                Me.SSRibbon1_1.Enabled = True
                Me.SSRibbon1_4.Enabled = False

                ButtonSettei()

                Me.SSPanel8_0.Top = 32
                Me.SSPanel8_1.Top = 112

                Me.SSCommand6.Visible = True

                Me.Label2_0.Text = "現在のデータ："
                Me.Label2_1.Text = "マスターデータ移動先："
                Me.sTitleLabel = "マスターデータ移動"
                Me.Label3.Text = "すべてのマスターデータを指定したフォルダに保存します。"
            Case "SSRibbon1_1"
                SSR_ImageChg(Me.SSRibbon1_0, 0)
                SSR_ImageChg(Me.SSRibbon1_1, 1)
                SSR_ImageChg(Me.SSRibbon1_2, 0)
                SSR_ImageChg(Me.SSRibbon1_3, 0)
                SSR_ImageChg(Me.SSRibbon1_4, 0)
                Me.SSRibbon1_2.Enabled = True
                Me.SSRibbon1_3.Enabled = True
                Me.SSRibbon1_4.Enabled = True
                Me.SSRibbon1_1.Enabled = False

                ButtonSettei()

                Me.SSPanel8_1.Top = 32
                Me.SSPanel8_0.Top = 112

                Me.SSCommand3.Visible = True

                Me.Label2_0.Text = "現在のデータ："
                Me.Label2_1.Text = "読込むマスターデータ："
                Me.sTitleLabel = "マスターデータ読込み"
                Me.Label3.Text = "マスターデータ移動で保存したマスターデータを" & Environment.NewLine & "取り込みます。"
            ' SSRibbon1_0 goes back to the main form instead of switching mode.
            Case "SSRibbon1_0"
                SSR_ImageChg(Me.SSRibbon1_0, 1)
                SSR_ImageChg(Me.SSRibbon1_1, 0)
                SSR_ImageChg(Me.SSRibbon1_2, 0)
                SSR_ImageChg(Me.SSRibbon1_3, 0)
                SSR_ImageChg(Me.SSRibbon1_4, 0)

                ButtonSettei()

                ' The main form was hidden in the Shown handler; it is enabled and shown again
                ' before this form closes and is disposed.
                Form_Main.Enabled = True
                Form_Main.Show()
                Me.Close()
                Me.Dispose()

                GC.Collect()

                ' Leaves before the cursor reset below, because the form has already been
                ' disposed.
                Exit Sub

        End Select

        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Resets the screen on every mode change: it hides all four action buttons, empties the folder
    ''' box and the shared folder, and shows filePath4 again.
    ''' </summary>
    Private Sub ButtonSettei()

        Me.SSCommand3.Visible = False
        Me.SSCommand4.Visible = False
        Me.SSCommand6.Visible = False
        Me.SSCommand1.Visible = False

        ' Clearing both the box and S001.DataFolder keeps a folder picked in one mode from being
        ' used in another.
        Me.Text1.Text = ""
        S001.DataFolder = ""

        Me.Label1.Text = S001.filePath4
    End Sub

    ''' <summary>
    ''' The main form stays hidden while this screen is open; the SSRibbon1_0 case shows it again.
    ''' </summary>
    Private Sub frmS0032_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        'フォームを非表示
        Form_Main.Hide()
    End Sub

End Class
