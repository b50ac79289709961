' Copies or moves selected measurement samples to another folder, and imports a CSV file into one
' of six master tables; the global blnGetCSV picks the mode when the form loads. In move mode,
' Load fills HashSelect with "softNo_sampleNo" keys for the selected samples, reads a flag byte
' for each from the Main table and adds up file sizes for SetFileSize. SSCommand1_Click then
' copies Data.mdb and Master.mdb, trims the copy to those keys and copies each sample's detail
' files. When SSCheck1 is checked, it also deletes the samples from the source. In CSV mode,
' fncGetCSV reads and checks the file and then runs delMaster and an insMaster routine inside one
' transaction on mCn1, and flgCsvSave reports success between them.
Imports FarPoint.Win
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports ADODB
Imports GrapeCity.Win.Editors
Imports System.Collections
Imports System.IO
Imports Microsoft.VisualBasic.FileIO

Public Class frmS0036

    Private CellNo1() As Long
    Private CellNo2() As Long

    ''' <summary>
    ''' Holds lngKeycnt - 1, the upper bound of the zero-based loop that reads DataKey(1) through
    ''' DataKey(lngKeycnt).
    ''' </summary>
    Private CellSuu1 As Long
    Private CellSuu2 As Long

    ''' <summary>
    ''' Set False at the start of delMaster and of each insMaster routine, and True only when that
    ''' routine reaches its end without error; fncGetCSV reads it to decide whether to go on and
    ''' commit.
    ''' </summary>
    Private flgCsvSave As Boolean
    ''' <summary>
    ''' 1 when the first CSV line is a header, else 0. Each insMaster loop starts at this index, so
    ''' CSVData(0) is skipped when it holds the header.
    ''' </summary>
    Private shortKaisi As Short = 0 ' 取込み開始位置

    ''' <summary>
    ''' FileDBByteLength is the size of the source Data.mdb. FileGRByteLength sums the Detail.mdb
    ''' and jpg files of the selected samples whose flag byte is not zero. SetFileSize turns these
    ''' into the size label.
    ''' </summary>
    Dim FileDBByteLength, FileGRByteLength As Decimal	'ﾌｧｲﾙBYTE数

    ''' <summary>
    ''' Maps "softNo_sampleNo" to a Byte of flag bits. Load builds it. SSCommand1_Click uses its
    ''' keys to decide which rows survive in the copied database and which rows and files are
    ''' removed from the source.
    ''' </summary>
    Dim HashSelect As New Hashtable
    ''' <summary>
    ''' Tables cleared row by row for one sample, by ソフトNo and サンプルNo, one list per prefix letter.
    ''' Each list ends with its Main table, so a sample's Main row is deleted after its rows in the
    ''' other tables.
    ''' </summary>
    Dim sTables_W() As String = {"TDW_重比測定値", "TDW_粒比測定値", "TDW_粒測定値", "TDW_長さ分布", "TDW_幅分布", "TDW_厚み分布", "TDW_白度分布", "TDW_整粒長さ分布", "TDW_整粒幅分布", "TDW_整粒厚み分布", "TDW_整粒白度分布", "TDW_食味判定", "TDW_米鑑定", "TDW_水分分布", "TDW_Main"}
    Dim sTables_B() As String = {"TDB_重比測定値", "TDB_粒比測定値", "TDB_粒測定値", "TDB_長さ分布", "TDB_幅分布", "TDB_厚み分布", "TDB_白度分布", "TDB_整粒長さ分布", "TDB_整粒幅分布", "TDB_整粒厚み分布", "TDB_整粒白度分布", "TDB_食味判定", "TDB_米鑑定", "TDB_水分分布", "TDB_Main"}
    Dim sTables_J() As String = {"TDJ_重比測定値", "TDJ_粒比測定値", "TDJ_粒測定値", "TDJ_長さ分布", "TDJ_幅分布", "TDJ_厚み分布", "TDJ_白度分布", "TDJ_整粒長さ分布", "TDJ_整粒幅分布", "TDJ_整粒厚み分布", "TDJ_整粒白度分布", "TDJ_食味判定", "TDJ_Main"}
    Dim sTables_O() As String = {"TDO_食味判定", "TDO_Main"}

    ''' <summary>
    ''' Prepares one of two modes. CSV mode shows the import controls and a caption for the chosen
    ''' master. Move mode checks the selection, builds HashSelect, reads the flags and totals the
    ''' file sizes.
    ''' </summary>
    Private Sub frmS0036_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Dim sn As String = String.Empty

        Me.Icon = New System.Drawing.Icon(GetIcon())                                    'ｱｲｺﾝ作成
        Me.Text = GetFrmtitle()


        ' In CSV mode SSCheck1 becomes the "first row is header" box. SSCheck2 checked keeps the
        ' existing master rows, because fncGetCSV calls delMaster only when it is unchecked.
        If blnGetCSV = True Then
            SSRibbon3.Visible = True
            SSCheck1.Visible = True
            SSCheck1.Text = "1行目は項目名"
            SSCheck1.Checked = False
            SSCheck2.Visible = True
            SSCheck2.Checked = True
            SSCheck3.Checked = True
            SSRibbon2.Visible = False
            SSPanel2.Visible = False

            Label2_1.Text = "CSVファイル："
            Label4.Visible = True
            With frmMainSettei
                ' The first ribbon whose Tag is 1 wins. fncGetCSV and delMaster test the ribbons
                ' in the same order, so all three pick the same master.
                If .SSRibbon5_0.Tag = 1 Then
                    Label4.Text = "品位CSV取込み"
                ElseIf .SSRibbon5_1.Tag = 1 Then
                    Label4.Text = "品種CSV取込み"
                ElseIf .SSRibbon5_2.Tag = 1 Then
                    Label4.Text = "自由項目１CSV取込み"
                ElseIf .SSRibbon5_3.Tag = 1 Then
                    Label4.Text = "自由項目２CSV取込み"
                ElseIf .SSRibbon5_4.Tag = 1 Then
                    Label4.Text = "自由項目３CSV取込み"
                ElseIf .SSRibbon5_5.Tag = 1 Then
                    Label4.Text = "自由項目４CSV取込み"
                Else
                    ' No ribbon tagged: the error is shown and Load returns, but the form stays
                    ' open.
                    Call setMessage(1, "スプレッド選択エラー")
                    Exit Sub
                End If
            End With

        Else
            SSCheck3.Visible = True
            SSCheck3.Checked = True		'ファイルコピー
            ' Cleared so that SSCommand1_Click reports that no folder is chosen until SSRibbon2
            ' sets one.
            DataFolder = ""
            '選択データを取得
            With frmMainIchiran.vaSpread1_Sheet1
                ' An empty list or an empty selection closes the form from inside Load, before any
                ' sizes are computed.
                If .RowCount <= 0 Then Call setMessage(1, "データがありません。") : Close() : Exit Sub
                If lngKeycnt = 0 Then Call setMessage(1, "データを選択してください。") : Close() : Exit Sub
                frmMainIchiran.sentakuData()
            End With

            CellSuu1 = lngKeycnt - 1


            FileDBByteLength = 0	'初期化
            FileGRByteLength = 0	'初期化

            Dim cn As ADODB.Connection
            ' cmdsw1 picks the table prefix letter and the source connection. Any other value
            ' returns early, leaving both sizes at zero.
            Select Case cmdsw1
                Case 0
                    sn = "W"
                    cn = mCn2
                Case 1
                    sn = "B"
                    cn = mCn4
                Case 2
                    sn = "J"
                    cn = mCn6
                Case 3
                    sn = "O"
                    cn = mCn8
                Case Else
                    Exit Sub
            End Select

            ' HashSelect is a field, so keys from an earlier load are removed first.
            HashSelect.Clear()

            Dim j As Long
            For j = 0 To CellSuu1
                Dim st1 As String = DataKey(j + 1).SOFTNO & "_" & DataKey(j + 1).SAMPLENO
                ' Every selected sample starts with flag 0. Hashtable.Add raises an error if the
                ' same pair appears twice in DataKey.
                HashSelect.Add(st1, 0)
            Next j

            Dim strSQL As String
            ' Scans every Main row of the source database. Only rows whose key matches a selected
            ' sample are used.
            strSQL = "SELECT * FROM TD" & sn & "_Main"
            Dim rs As ADODB.Recordset
            rs = cn.Execute(strSQL)
            Do Until rs.EOF
                Dim st2 As String
                ' The key is built in the same "softNo_sampleNo" form as above, so a selected
                ' sample is found by ContainsKey.
                st2 = "" & rs.Fields("ソフトNo").Value & "_" & rs.Fields("サンプルNo").Value
                If HashSelect.ContainsKey(st2) Then
                    Dim bFlg As Byte
                    bFlg = 0
                    ' Five received-item fields become bits 1, 2, 4, 8 and 16. For example,
                    ' 受信項目表反射 and 受信項目厚み both True gives 1 + 8 = 9. A sample with no field set
                    ' keeps 0 and adds nothing to the detail size.
                    bFlg += IIf(rs.Fields("受信項目表反射").Value = True, 1, 0)
                    bFlg += IIf(rs.Fields("受信項目表透過").Value = True, 2, 0)
                    bFlg += IIf(rs.Fields("受信項目表胴割").Value = True, 4, 0)
                    bFlg += IIf(rs.Fields("受信項目厚み").Value = True, 8, 0)
                    bFlg += IIf(rs.Fields("受信項目裏").Value = True, 16, 0)
                    HashSelect.Item(st2) = bFlg

                End If
                rs.MoveNext()
            Loop
            rs.Close()

            ' For key "12_3" with sn "W", st1 is filePath5 & "00000012_00000003\W". The file names
            ' appended to it then read "WDetail.mdb" and "W_1_1.jpg" through "W_3_53.jpg".
            For Each key As String In HashSelect.Keys
                Dim ffff As Byte = HashSelect.Item(key)
                If ffff <> 0 Then
                    Dim ww() As String = key.Split("_")
                    Dim st1 As String = filePath5 & CLng(ww(0)).ToString("D8") & "_" & CLng(ww(1)).ToString("D8") & "\" & sn
                    ' Dir returns the bare file name only when the file exists, so comparing it
                    ' with the expected name both tests for the file and guards FileLen.
                    If Dir(st1 & "Detail.mdb") = sn & "Detail.mdb" Then FileGRByteLength += FileLen(st1 & "Detail.mdb")
                    ' Up to 3 × 53 = 159 image names are probed per sample.
                    For i = 1 To 3
                        For j = 1 To 53
                            Dim st2 As String = String.Format("{0}_{1}_{2}.jpg", sn, i.ToString, j.ToString)
                            If Dir(st1 & st2) = st2 Then FileGRByteLength += FileLen(st1 & st2)
                        Next
                    Next
                End If
            Next key

            ' The source Data.mdb size is always counted, whatever the flags.
            FileDBByteLength = FileLen(filePath5 & sn & "Data.mdb")	'ﾌｧｲﾙBYTE数を求める

            ' Writes the label once the sums are known.
            Call SetFileSize()
        End If

    End Sub

    ''' <summary>
    ''' Shows the size to be copied: the database plus the detail files when file copy (SSCheck3) is
    ''' checked, else the database alone.
    ''' </summary>
    Private Sub SetFileSize()
        Dim z As Decimal = 0
        Dim size As String = "Byte"

        If SSCheck3.Checked = True Then
            ' フォルダ内のファイルサイズを合計する
            z = FileDBByteLength + FileGRByteLength
        Else
            z = FileDBByteLength
        End If

        '表示を修正（つぎつぎ大きい単位にしてます）
        If z >= 10 ^ 10 Then
            z = Int(z / 1000000000)
            size = "G" & size
        ElseIf z >= 10000000 Then
            z = Int(z / 1000000)
            size = "M" & size
        ElseIf z >= 10000 Then
            z = Int(z / 1000)
            size = "K" & size
        End If

        Label1.Text = z & size

    End Sub

    ''' <summary>
    ''' Runs the CSV import or the copy/move, depending on blnGetCSV. In CSV mode an empty path does
    ''' nothing, and a missing file only shows a message. Once the file exists the form closes, and
    ''' blnGetCSVOK is set only if fncGetCSV returned True.
    ''' </summary>
    Private Sub SSCommand1_Click(sender As System.Object, e As System.EventArgs) Handles SSCommand1.Click
        ' 受取側フォルダセット後、押下時の処理
        Dim objcn As New ADODB.Connection
        Dim cn As ADODB.Connection
        Dim objFS As Object
        Try

            If blnGetCSV = True Then


                If Text1.Text <> "" Then
                    If Dir(Text1.Text) <> "" Then
                        If fncGetCSV() = True Then blnGetCSVOK = True
                        Close()
                    Else
                        Call setMessage(1, "ファイルが存在しません。")
                    End If
                End If

                Exit Sub
            End If

            ' DataFolder comes from SSRibbon2's folder dialog. The value "0" returns without any
            ' message.
            If DataFolder.Trim.Length = 0 Then
                Call setMessage(1, "フォルダが選択されていません。")
                Exit Sub
            End If

            If DataFolder = "0" Then
                Exit Sub
            End If

            ' A trailing backslash is added so that file names can be appended and the path can be
            ' compared with filePath5, which Load also joins directly to folder names.
            If Microsoft.VisualBasic.Right(DataFolder.Trim, 1) <> "\" Then DataFolder = DataFolder & "\"


            ' Stops the copy from writing over the database folder that is open now.
            If DataFolder = filePath5 Then
                Call setMessage(1, "すでに開かれているファイルなので選択できません。")
                Exit Sub
            End If
            ' Late-bound FileSystemObject; its copyfile, createfolder and deletefile calls are
            ' resolved at run time.
            Check_USBKEY()
            Me.Cursor = Cursors.WaitCursor

            objFS = CreateObject("Scripting.FileSystemObject")
            Dim sn As String
            Dim sTables() As String
            ' Same prefix and connection mapping as Load, plus the table list used for deletes.
            ' Exit Sub here still runs the Finally block, which restores the cursor.
            Select Case cmdsw1
                Case 0
                    sn = "W"
                    sTables = sTables_W
                    cn = mCn2
                Case 1
                    sn = "B"
                    sTables = sTables_B
                    cn = mCn4
                Case 2
                    sn = "J"
                    sTables = sTables_J
                    cn = mCn6
                Case 3
                    sn = "O"
                    sTables = sTables_O
                    cn = mCn8
                Case Else
                    Exit Sub
            End Select

            ' Refuses a target folder that already holds a Data.mdb with the same prefix.
            If Dir(DataFolder & sn & "Data.mdb") = sn & "Data.mdb" Then
                Call setMessage(1, Text1.Text & "にはデータがすでに存在しています。")
                Me.Cursor = Cursors.Default
                Exit Sub
            End If

            If MsgBox(Text1.Text & "へ選択データを移動しますか？", MsgBoxStyle.YesNo, "ALVOTEC　米品質管理データベースソフト2 x64") = MsgBoxResult.No Then
                Me.Cursor = Cursors.Default
                Exit Sub
            End If

            'データベースファイルコピー
            objFS.copyfile(filePath5 & sn & "Data.mdb", DataFolder & sn & "Data.mdb")
            ' Master.mdb goes along with the data file, so the target folder carries its own
            ' master tables.
            objFS.copyfile(filePath5 & "Master.mdb", DataFolder & "Master.mdb")

            'データベースオープン
            objcn.ConnectionString = "provider=Microsoft.ACE.OLEDB.12.0;data source=" & DataFolder & sn & "Data.mdb"
            ' The copied file is opened, so the trimming deletes below change only the copy.
            objcn.Open()

            Dim st1, st2, st3 As String
            Dim RS As ADODB.Recordset

            ' 必要なデータのみに絞る
            st1 = "SELECT * FROM TD" & sn & "_Main"
            ' Each Main row of the copy that is not in HashSelect is deleted from every listed
            ' table, leaving only the selected samples. An error on one table is ignored, so the
            ' other tables are still cleared.
            RS = objcn.Execute(st1)
            Do Until RS.EOF
                st2 = RS.Fields("ソフトNo").Value
                st3 = RS.Fields("サンプルNo").Value
                Dim st4 As String = st2 & "_" & st3
                If HashSelect.ContainsKey(st4) = False Then
                    For Each stTbl As String In sTables
                        st1 = "DELETE FROM " & stTbl & " WHERE ソフトNo = " & st2 & " AND サンプルNo = " & st3
                        Try
                            objcn.Execute(st1)
                        Catch ex As Exception
                        End Try
                    Next stTbl
                End If
                RS.MoveNext()
            Loop
            RS.Close()

            '詳細データ移動
            If sn <> "O" And SSCheck3.Checked Then
                For Each key As String In HashSelect.Keys
                    Dim ffff As Byte = HashSelect.Item(key)
                    Dim ww() As String = key.Split("_")
                    Dim st5 As String = CLng(ww(0)).ToString("D8") & "_" & CLng(ww(1)).ToString("D8") & "\" & sn
                    Dim st6 As String = CLng(ww(0)).ToString("D8") & "_" & CLng(ww(1)).ToString("D8")

                    ' The wildcard matches any file in the sample folder that starts with the
                    ' prefix letter. If there is none, no target folder is made.
                    If Dir(filePath5 & st5 & "*.*") <> "" Then
                        If (Not Directory.Exists(DataFolder & st6)) Then
                            Try
                                ' A failed folder creation is ignored here. The copyfile calls
                                ' that follow would then raise an error, which the outer Catch
                                ' reports.
                                objFS.createfolder(DataFolder & st6)
                            Catch ex As Exception
                            End Try
                        End If

                        ' Feature.mdb is copied as well, though SetFileSize's total does not
                        ' include it.
                        If Dir(filePath5 & st5 & "Detail.mdb") = sn & "Detail.mdb" Then objFS.copyfile(filePath5 & st5 & "Detail.mdb", DataFolder & st5 & "Detail.mdb")
                        'ｸﾞﾚｰﾄﾞ毎のファイル存在確認
                        If Dir(filePath5 & st5 & "Feature.mdb") = sn & "Feature.mdb" Then objFS.copyfile(filePath5 & st5 & "Feature.mdb", DataFolder & st5 & "Feature.mdb")

                        For i = 1 To 3
                            For j = 1 To 53
                                ' st7 has no prefix, but st5 ends with sn, so Dir returns sn & st7
                                ' when the file exists.
                                Dim st7 As String = String.Format("_{0}_{1}.jpg", i.ToString, j.ToString)
                                If Dir(filePath5 & st5 & st7) = sn & st7 Then objFS.copyfile(filePath5 & st5 & st7, DataFolder & st5 & st7)
                            Next j
                        Next i

                    End If
                Next key
            End If

            'データベースクローズ
            objcn.Close()
            '選択データを削除
            If SSCheck1.Checked = True Then
                ' Move step: for each selected key, its rows are deleted from every listed table
                ' through the source connection cn, Main last.
                For Each key As String In HashSelect.Keys
                    Dim ww() As String = key.Split("_")
                    For Each stTbl As String In sTables
                        st1 = "DELETE FROM " & stTbl & " WHERE ソフトNo = " & ww(0) & " AND サンプルNo = " & ww(1)
                        Try
                            ' Each DELETE runs on the live connection by itself. A table that
                            ' fails stops the move with an error.
                            cn.Execute(st1)
                        Catch ex As Exception
                            ' Rethrown to the outer Catch, which shows the message and skips the
                            ' success message and Close.
                            Throw
                        End Try
                    Next
                    '詳細データ移動
                    ' The detail files are deleted only when the file copy above has copied them.
                    If sn <> "O" And SSCheck3.Checked Then
                        ' Same folder path as the copy step, built with Format instead of
                        ' ToString("D8"); both give the same 8-digit text for non-negative
                        ' numbers.
                        Dim ffff As Byte = HashSelect.Item(key)
                        Dim st4 As String = Format(CLng(ww(0)), "00000000") & "_" & Format(CLng(ww(1)), "00000000")
                        Dim st5 As String = Format(CLng(ww(0)), "00000000") & "_" & Format(CLng(ww(1)), "00000000") & "\" & sn
                        ' Removes the same Detail, Feature and image files that the copy step
                        ' copied.
                        If Dir(filePath5 & st5 & "Detail.mdb") = sn & "Detail.mdb" Then objFS.deletefile(filePath5 & st5 & "Detail.mdb")
                        'ｸﾞﾚｰﾄﾞ毎のデータ削除
                        If Dir(filePath5 & st5 & "Feature.mdb") = sn & "Feature.mdb" Then objFS.deletefile(filePath5 & st5 & "Feature.mdb")
                        For i = 1 To 3
                            For j = 1 To 53
                                Dim st7 As String = String.Format("_{0}_{1}.jpg", i.ToString, j.ToString)
                                If Dir(filePath5 & st5 & st7) = sn & st7 Then objFS.deletefile(filePath5 & st5 & st7)
                            Next j
                        Next i
                    End If
                Next key

            End If

        Catch er As Exception
            ' On any error the form stays open after the message. Finally still runs.
            Call setMessage(1, "エラーが発生しました。" & vbCrLf & er.Message)
            Exit Sub
        Finally
            ' State 0 means closed, so the copy connection is closed here only if an error left it
            ' open.
            If objcn.State <> 0 Then
                objcn.Close()
            End If
            Me.Cursor = Cursors.Default
        End Try


        Call setMessage(3, "データを移動しました。")

        ' After a copy without deleting the source, DataFolder is set to "Cancel", the same value
        ' the close button sets. It keeps the target path only after a move.
        If SSCheck1.Checked = False Then
            DataFolder = "Cancel"
        End If

        Close()

    End Sub

    ''' <summary>
    ''' Closes the form and marks DataFolder as "Cancel" so that no folder counts as chosen.
    ''' </summary>
    Private Sub SSRibbon1_0_Click(sender As System.Object, e As System.EventArgs) Handles SSRibbon1_0.Click
        Check_USBKEY()
        Me.Cursor = Cursors.WaitCursor
        ' 閉じる
        DataFolder = "Cancel"
        Me.Cursor = Cursors.Default
        Close()

    End Sub

    Private Sub SSRibbon2_Click(sender As System.Object, e As System.EventArgs) Handles SSRibbon2.Click
        Check_USBKEY()
        Me.Cursor = Cursors.WaitCursor
        ' フォルダ選択
        Dim blnOpen As Integer = 1
        ' The form is disabled while the folder dialog is up, so it gets no input until the dialog
        ' returns.
        Me.Enabled = False
        Dim strSelected As String = ShowFolderDialog(0, blnOpen, "データ出力先のフォルダを選択してください。")
        Me.Enabled = True
        ' DataFolder and Text1 are updated only when a folder came back and blnOpen is still 1.
        If strSelected <> "" And blnOpen = 1 Then
            DataFolder = strSelected
            Text1.Text = DataFolder
        End If
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Picks the CSV file. An empty result from the dialog leaves the path in Text1 unchanged.
    ''' </summary>
    Private Sub SSRibbon3_Click(sender As System.Object, e As System.EventArgs) Handles SSRibbon3.Click
        Check_USBKEY()
        Me.Cursor = Cursors.WaitCursor

        Me.Enabled = False
        Dim stOpen As String = OpenFileDialog("", "ファイル選択")
        Me.Enabled = True
        If stOpen <> "" Then
            Text1.Text = stOpen

        End If
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Reads the CSV into CSVData and checks each data row. It then deletes (optionally) and
    ''' inserts inside one transaction on mCn1, and returns True only after CommitTrans.
    ''' </summary>
    Private Function fncGetCSV() As Boolean
        fncGetCSV = False

        Dim oSht As SheetView
        Dim intRow As Integer
        Dim sEncodingName As String
        Dim intCodePage As Integer

        intRow = 0

        'Microsoft.VisualBasic.FileIO	.NetFramework3.5　以上
        With frmMainSettei
            ' No ribbon tagged means the function returns False before the file is opened.
            If .SSRibbon5_0.Tag = 1 Then
                oSht = .vaSpread1_0_Sheet1
            ElseIf .SSRibbon5_1.Tag = 1 Then
                oSht = .vaSpread1_1_Sheet1
            ElseIf .SSRibbon5_2.Tag = 1 Then
                oSht = .vaSpread1_2_Sheet1
            ElseIf .SSRibbon5_3.Tag = 1 Then
                oSht = .vaSpread1_3_Sheet1
            ElseIf .SSRibbon5_4.Tag = 1 Then
                oSht = .vaSpread1_4_Sheet1
            ElseIf .SSRibbon5_5.Tag = 1 Then
                oSht = .vaSpread1_5_Sheet1
            Else
                Call setMessage(1, "スプレッド選択エラー")
                Exit Function
            End If
        End With
        ' OEM code page 932 reads the file as shift_jis. Every other code page, 949 included,
        ' reads it as ks_c_5601-1987.
        intCodePage = CInt(GetOEMCP())
        Select Case intCodePage
            Case 932
                sEncodingName = "shift_jis"
            Case 949
                sEncodingName = "ks_c_5601-1987"
            Case Else
                sEncodingName = "ks_c_5601-1987"
        End Select
        ' Using closes the parser and its file when reading ends or a check exits early.
        Dim csvParser As New FileIO.TextFieldParser(Text1.Text, System.Text.Encoding.GetEncoding(sEncodingName))
        Using csvParser
            csvParser.TextFieldType = FileIO.FieldType.Delimited
            csvParser.SetDelimiters(",")


            ' Set here, before any rows are read, so the insMaster loops skip the header slot.
            If SSCheck1.Checked = True Then
                shortKaisi = 1
            Else
                shortKaisi = 0
            End If

            While Not csvParser.EndOfData

                Try
                    ' CSVData grows by one slot per line read. intRow is the slot index and the
                    ' zero-based row number.
                    ReDim Preserve CSVData(intRow)
                    CSVData(intRow).strCsvData = csvParser.ReadFields
                    ' The header line is stored but not checked.
                    If SSCheck1.Checked = True And intRow = 0 Then
                    Else
                        ' Field 0 must be a single digit, or 2 to 9 digits with no leading zero (2
                        ' to 20 for the SSRibbon5_5 master). For example, "0" and "123456789"
                        ' pass, while "07" and "1234567890" fail. A failure returns False before
                        ' any transaction starts.
                        If frmMainSettei.SSRibbon5_4.Tag = 1 Then
                            If Not System.Text.RegularExpressions.Regex.IsMatch(CSVData(intRow).strCsvData(0), "^[0-9]$") And Not System.Text.RegularExpressions.Regex.IsMatch(CSVData(intRow).strCsvData(0), "^[1-9][0-9]{1,8}$") Then
                                Call setMessage(1, CStr(intRow + 1) & "行目のコードデータが、9桁以内の整数ではありません。")
                                Exit Function
                            End If
                        ElseIf frmMainSettei.SSRibbon5_5.Tag = 1 Then
                            If Not System.Text.RegularExpressions.Regex.IsMatch(CSVData(intRow).strCsvData(0), "^[0-9]$") And Not System.Text.RegularExpressions.Regex.IsMatch(CSVData(intRow).strCsvData(0), "^[1-9][0-9]{1,19}$") Then
                                Call setMessage(1, CStr(intRow + 1) & "行目のコードデータが、20桁以内の整数ではありません。")
                                Exit Function
                            End If
                        Else
                            If Not System.Text.RegularExpressions.Regex.IsMatch(CSVData(intRow).strCsvData(0), "^[0-9]$") And Not System.Text.RegularExpressions.Regex.IsMatch(CSVData(intRow).strCsvData(0), "^[1-9][0-9]{1,8}$") Then
                                Call setMessage(1, CStr(intRow + 1) & "行目のコードデータが、9桁以内の整数ではありません。")
                                Exit Function
                            End If
                        End If

                        ' Field 1 length limits: 20 for SSRibbon5_5, 5 for 5_0, 10 for 5_1 and 13
                        ' for the others. The row number in the message is intRow + 1.
                        If frmMainSettei.SSRibbon5_5.Tag = 1 Then
                            If CSVData(intRow).strCsvData(1).Length > 20 Then
                                Call setMessage(1, CStr(intRow + 1) & "行目の名称データが、20文字以内ではありません。")
                                Exit Function
                            End If
                        ElseIf frmMainSettei.SSRibbon5_0.Tag = 1 Then
                            If CSVData(intRow).strCsvData(1).Length > 5 Then
                                Call setMessage(1, CStr(intRow + 1) & "行目のコードデータが、5文字以内ではありません。")
                                Exit Function
                            End If
                        ElseIf frmMainSettei.SSRibbon5_1.Tag = 1 Then
                            If CSVData(intRow).strCsvData(1).Length > 10 Then
                                Call setMessage(1, CStr(intRow + 1) & "行目の名称データが、10文字以内ではありません。")
                                Exit Function
                            End If
                        Else
                            If CSVData(intRow).strCsvData(1).Length > 13 Then
                                Call setMessage(1, CStr(intRow + 1) & "行目のコードデータが、13文字以内ではありません。")
                                Exit Function
                            End If
                        End If
                    End If
                    ' Reached only by rows that passed, or by the header row.
                    intRow += 1
                Catch ex As FileIO.MalformedLineException
                    ' A malformed line is reported with its line number and skipped. Its slot is
                    ' dropped and intRow is not advanced, so the next line reuses that slot.
                    ReDim Preserve CSVData(intRow - 1)
                    ' The line number reported comes from the parser itself.
                    MsgBox(ex.LineNumber & ":CSV取り込み時にエラーが発生しました。")
                End Try

            End While
        End Using

        ' The transaction starts only after every row has passed. The delete and all the inserts
        ' share it.
        mCn1.BeginTrans()

        ' Unchecked SSCheck2 empties the target master first. If that fails, delMaster has already
        ' rolled back, so the function returns False.
        If SSCheck2.Checked = False Then
            ''既存データ削除
            Call delMaster()
            If flgCsvSave = False Then Exit Function
        End If

        With frmMainSettei
            ' Each insMaster routine rolls the transaction back itself if it fails.
            If .SSRibbon5_0.Tag = 1 Then
                Call insMaster1()

            ElseIf .SSRibbon5_1.Tag = 1 Then
                Call insMaster2()

            ElseIf .SSRibbon5_2.Tag = 1 Then
                Call insMaster3()

            ElseIf .SSRibbon5_3.Tag = 1 Then
                Call insMaster4()

            ElseIf .SSRibbon5_4.Tag = 1 Then
                Call insMaster5()

            ElseIf .SSRibbon5_5.Tag = 1 Then
                Call insMaster6()

            Else
                ' No insMaster ran, so the transaction is rolled back here.
                mCn1.RollbackTrans()
                Call setMessage(1, "スプレッド選択エラー")
                Exit Function

            End If

        End With
        ' False here means the insMaster routine has already rolled back.
        If flgCsvSave = False Then Exit Function
        mCn1.CommitTrans()
        fncGetCSV = True


    End Function

    ''' <summary>
    ''' Empties the selected master table inside the caller's open transaction. On a database error
    ''' it rolls back and leaves flgCsvSave False.
    ''' </summary>
    Private Sub delMaster()
        Dim strSQL As String
        flgCsvSave = False

        strSQL = ""
        Try
            With frmMainSettei

                If .SSRibbon5_0.Tag = 1 Then
                    strSQL = strSQL & "DELETE "
                    strSQL = strSQL & " FROM TM_品位 "
                    mCn1.Execute(strSQL)
                ElseIf .SSRibbon5_1.Tag = 1 Then
                    strSQL = strSQL & "DELETE "
                    strSQL = strSQL & " FROM TM_品種 "
                    mCn1.Execute(strSQL)

                ElseIf .SSRibbon5_2.Tag = 1 Then
                    strSQL = strSQL & "DELETE "
                    strSQL = strSQL & " FROM TM_自由項目１ "
                    mCn1.Execute(strSQL)

                ElseIf .SSRibbon5_3.Tag = 1 Then
                    strSQL = strSQL & "DELETE "
                    strSQL = strSQL & " FROM TM_自由項目２ "
                    mCn1.Execute(strSQL)

                ElseIf .SSRibbon5_4.Tag = 1 Then
                    strSQL = strSQL & "DELETE "
                    strSQL = strSQL & " FROM TM_自由項目３ "
                    mCn1.Execute(strSQL)

                ElseIf .SSRibbon5_5.Tag = 1 Then
                    strSQL = strSQL & "DELETE "
                    strSQL = strSQL & " FROM TM_自由項目４ "
                    mCn1.Execute(strSQL)

                Else
                    ' No ribbon tagged: returns with flgCsvSave still False.
                    Call setMessage(1, "スプレッド選択エラー")
                    Exit Sub

                End If
            End With

        Catch ex As Exception
            Call setMessage(1, "データ削除時にエラーが発生しました。")
            mCn1.RollbackTrans()
            Exit Sub
        End Try

        flgCsvSave = True

    End Sub

    ''' <summary>
    ''' Loads the data rows into TM_品位. Each code is first looked up, and any match shows a
    ''' duplicate message, rolls the whole import back and stops. The lookup runs on the same
    ''' connection as the earlier inserts, so a code repeated within the file is found as well.
    ''' </summary>
    Private Sub insMaster1()

        Dim adoRecordSet As New ADODB.Recordset

        Dim strSQL As String
        flgCsvSave = False

        Try
            For intRow As Integer = shortKaisi To UBound(CSVData)
                strSQL = ""
                strSQL = strSQL & "SELECT * FROM TM_品位 "
                strSQL = strSQL & " WHERE コード = " & CSVData(intRow).strCsvData(0)
                ' A static cursor gives a true RecordCount. The one Recordset is closed before the
                ' next row reopens it.
                adoRecordSet.Open(strSQL, mCn1, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
                If adoRecordSet.RecordCount > 0 Then
                    Call setMessage(1, CStr(intRow + 1) & "行目のコードが重複しています。")
                    adoRecordSet.Close()
                    mCn1.RollbackTrans()
                    Exit Sub
                End If
                adoRecordSet.Close()
                strSQL = ""
                strSQL = strSQL & "INSERT INTO TM_品位"
                strSQL = strSQL & "( "
                strSQL = strSQL & "コード "
                strSQL = strSQL & ",名称 "
                strSQL = strSQL & ",使用フラグ "
                strSQL = strSQL & ") VALUES ("
                ' The code goes in as a bare number, which fncGetCSV has limited to digits.
                strSQL = strSQL & "" & CSVData(intRow).strCsvData(0) & ","
                ' Single quotes in the name are doubled to stay inside the SQL literal: A'B
                ' becomes 'A''B'.
                strSQL = strSQL & "'" & Replace(CSVData(intRow).strCsvData(1), "'", "''") & "',"
                ' Every imported row gets 使用フラグ -1.
                strSQL = strSQL & "-1 )"
                mCn1.Execute(strSQL)
            Next

        Catch ex As Exception
            Call setMessage(1, "データ追加時にエラーが発生しました。")
            mCn1.RollbackTrans()
            Exit Sub
        End Try

        flgCsvSave = True

    End Sub

    ''' <summary>
    ''' Same lookup, duplicate rollback and insert steps as insMaster1, for TM_品種.
    ''' </summary>
    Private Sub insMaster2()

        Dim adoRecordSet As New ADODB.Recordset

        Dim strSQL As String
        flgCsvSave = False

        Try
            For intRow As Integer = shortKaisi To UBound(CSVData)
                strSQL = ""
                strSQL = strSQL & "SELECT * FROM TM_品種 "
                strSQL = strSQL & " WHERE コード = " & CSVData(intRow).strCsvData(0)
                adoRecordSet.Open(strSQL, mCn1, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
                If adoRecordSet.RecordCount > 0 Then
                    Call setMessage(1, CStr(intRow + 1) & "行目のコードが重複しています。")
                    adoRecordSet.Close()
                    mCn1.RollbackTrans()
                    Exit Sub
                End If
                adoRecordSet.Close()
                strSQL = ""
                strSQL = strSQL & "INSERT INTO TM_品種"
                strSQL = strSQL & "( "
                strSQL = strSQL & "コード "
                strSQL = strSQL & ",名称 "
                strSQL = strSQL & ",使用フラグ "
                strSQL = strSQL & ") VALUES ("
                strSQL = strSQL & "" & CSVData(intRow).strCsvData(0) & ","
                strSQL = strSQL & "'" & Replace(CSVData(intRow).strCsvData(1), "'", "''") & "',"
                strSQL = strSQL & "-1 )"
                mCn1.Execute(strSQL)
            Next

        Catch ex As Exception
            Call setMessage(1, "データ追加時にエラーが発生しました。")
            mCn1.RollbackTrans()
            Exit Sub
        End Try

        flgCsvSave = True

    End Sub
    ''' <summary>
    ''' Same steps as insMaster1, for TM_自由項目１.
    ''' </summary>
    Private Sub insMaster3()

        Dim adoRecordSet As New ADODB.Recordset

        Dim strSQL As String
        flgCsvSave = False

        Try
            For intRow As Integer = shortKaisi To UBound(CSVData)
                strSQL = ""
                strSQL = strSQL & "SELECT * FROM TM_自由項目１ "
                strSQL = strSQL & " WHERE コード = " & CSVData(intRow).strCsvData(0)
                adoRecordSet.Open(strSQL, mCn1, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
                If adoRecordSet.RecordCount > 0 Then
                    Call setMessage(1, CStr(intRow + 1) & "行目のコードが重複しています。")
                    adoRecordSet.Close()
                    mCn1.RollbackTrans()
                    Exit Sub
                End If
                adoRecordSet.Close()
                strSQL = ""
                strSQL = strSQL & "INSERT INTO TM_自由項目１"
                strSQL = strSQL & "( "
                strSQL = strSQL & "コード "
                strSQL = strSQL & ",名称 "
                strSQL = strSQL & ",使用フラグ "
                strSQL = strSQL & ") VALUES ("
                strSQL = strSQL & "" & CSVData(intRow).strCsvData(0) & ","
                strSQL = strSQL & "'" & Replace(CSVData(intRow).strCsvData(1), "'", "''") & "',"
                strSQL = strSQL & "-1 )"
                mCn1.Execute(strSQL)
            Next

        Catch ex As Exception
            Call setMessage(1, "データ追加時にエラーが発生しました。")
            mCn1.RollbackTrans()
            Exit Sub
        End Try

        flgCsvSave = True

    End Sub
    ''' <summary>
    ''' Same steps as insMaster1, for TM_自由項目２.
    ''' </summary>
    Private Sub insMaster4()

        Dim adoRecordSet As New ADODB.Recordset

        Dim strSQL As String
        flgCsvSave = False

        Try
            For intRow As Integer = shortKaisi To UBound(CSVData)
                strSQL = ""
                strSQL = strSQL & "SELECT * FROM TM_自由項目２ "
                strSQL = strSQL & " WHERE コード = " & CSVData(intRow).strCsvData(0)
                adoRecordSet.Open(strSQL, mCn1, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
                If adoRecordSet.RecordCount > 0 Then
                    Call setMessage(1, CStr(intRow + 1) & "行目のコードが重複しています。")
                    adoRecordSet.Close()
                    mCn1.RollbackTrans()
                    Exit Sub
                End If
                adoRecordSet.Close()
                strSQL = ""
                strSQL = strSQL & "INSERT INTO TM_自由項目２"
                strSQL = strSQL & "( "
                strSQL = strSQL & "コード "
                strSQL = strSQL & ",名称 "
                strSQL = strSQL & ",使用フラグ "
                strSQL = strSQL & ") VALUES ("
                strSQL = strSQL & "" & CSVData(intRow).strCsvData(0) & ","
                strSQL = strSQL & "'" & Replace(CSVData(intRow).strCsvData(1), "'", "''") & "',"
                strSQL = strSQL & "-1 )"
                mCn1.Execute(strSQL)
            Next

        Catch ex As Exception
            Call setMessage(1, "データ追加時にエラーが発生しました。")
            mCn1.RollbackTrans()
            Exit Sub
        End Try

        flgCsvSave = True

    End Sub
    ''' <summary>
    ''' Same steps as insMaster1, for TM_自由項目３, whose codes fncGetCSV limits to 9 digits.
    ''' </summary>
    Private Sub insMaster5()

        Dim adoRecordSet As New ADODB.Recordset

        Dim strSQL As String
        flgCsvSave = False

        Try
            For intRow As Integer = shortKaisi To UBound(CSVData)
                strSQL = ""
                strSQL = strSQL & "SELECT * FROM TM_自由項目３ "
                strSQL = strSQL & " WHERE コード = " & CSVData(intRow).strCsvData(0)
                adoRecordSet.Open(strSQL, mCn1, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
                If adoRecordSet.RecordCount > 0 Then
                    Call setMessage(1, CStr(intRow + 1) & "行目のコードが重複しています。")
                    adoRecordSet.Close()
                    mCn1.RollbackTrans()
                    Exit Sub
                End If
                adoRecordSet.Close()
                strSQL = ""
                strSQL = strSQL & "INSERT INTO TM_自由項目３"
                strSQL = strSQL & "( "
                strSQL = strSQL & "コード "
                strSQL = strSQL & ",名称 "
                strSQL = strSQL & ",使用フラグ "
                strSQL = strSQL & ") VALUES ("
                strSQL = strSQL & "" & CSVData(intRow).strCsvData(0) & ","
                strSQL = strSQL & "'" & Replace(CSVData(intRow).strCsvData(1), "'", "''") & "',"
                strSQL = strSQL & "-1 )"
                mCn1.Execute(strSQL)
            Next

        Catch ex As Exception
            Call setMessage(1, "データ追加時にエラーが発生しました。")
            mCn1.RollbackTrans()
            Exit Sub
        End Try

        flgCsvSave = True

    End Sub
    ''' <summary>
    ''' Same steps as insMaster1, for TM_自由項目４, except that the code is written as a quoted text
    ''' literal in both the lookup and the insert. Its 20-digit limit from fncGetCSV goes beyond
    ''' what a 64-bit integer holds.
    ''' </summary>
    Private Sub insMaster6()

        Dim adoRecordSet As New ADODB.Recordset

        Dim strSQL As String
        flgCsvSave = False

        Try
            For intRow As Integer = shortKaisi To UBound(CSVData)
                strSQL = ""
                strSQL = strSQL & "SELECT * FROM TM_自由項目４ "
                strSQL = strSQL & " WHERE コード = '" & CSVData(intRow).strCsvData(0) & "'"
                adoRecordSet.Open(strSQL, mCn1, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
                If adoRecordSet.RecordCount > 0 Then
                    Call setMessage(1, CStr(intRow + 1) & "行目のコードが重複しています。")
                    adoRecordSet.Close()
                    mCn1.RollbackTrans()
                    Exit Sub
                End If
                adoRecordSet.Close()
                strSQL = ""
                strSQL = strSQL & "INSERT INTO TM_自由項目４"
                strSQL = strSQL & "( "
                strSQL = strSQL & "コード "
                strSQL = strSQL & ",名称 "
                strSQL = strSQL & ",使用フラグ "
                strSQL = strSQL & ") VALUES ("
                strSQL = strSQL & "'" & CSVData(intRow).strCsvData(0) & "',"
                strSQL = strSQL & "'" & Replace(CSVData(intRow).strCsvData(1), "'", "''") & "',"
                strSQL = strSQL & "-1 )"
                mCn1.Execute(strSQL)
            Next

        Catch ex As Exception
            Call setMessage(1, "データ追加時にエラーが発生しました。")
            mCn1.RollbackTrans()
            Exit Sub
        End Try

        flgCsvSave = True

    End Sub

    ''' <summary>
    ''' Toggling file copy recomputes the label from the sums stored by Load, so no files are read
    ''' again.
    ''' </summary>
    Private Sub SSCheck3_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles SSCheck3.CheckedChanged
        Call SetFileSize()
    End Sub
End Class
