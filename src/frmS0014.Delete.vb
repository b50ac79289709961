' Deletes one sample's data, removes that sample's detail files, and keeps the grid in sync with
' the database. delRecord deletes rows from a family of tables sharing a name prefix. delDetail
' removes the Detail/Feature mdb files and photo files for a key pair. The column-width handler
' maps grid column labels to field names and writes the current widths back to the _検索 table.
' clSpread and reSpread clear the grid and reload it through frmS0015. Each routine except
' delRecord and delData branches on a 0–3 cmdsw1 value, which selects the W/B/J/O variant and its
' keys, connection and recordsets.
Option Strict Off
Option Explicit On

Imports ADODB
Imports VB = Microsoft.VisualBasic
Imports System.IO
Partial Public Class frmS0014
    Inherits System.Windows.Forms.Form


    '自由項目部分の文字列取り扱い

    '項目表示用アイテムリスト､マッピングリスト

    Public Function delRecord(ByRef sName As String, ByRef sKey1 As String, ByRef sKey2 As String, ByRef Cn As ADODB.Connection) As Integer
        '************************************************************
        '機能      :   レコードを削除する
        '
        'パラメータ:   sName    ：更新対象テーブル名
        '            :   sKey1     ：コントロールキー1
        '            :   sKey2     ：コントロールキー2
        '
        'その他條件 :  0   --- 正常終了
        '              1   --- 異常終了
        '
        'History    : 1.0
        '************************************************************

        Dim mSql As String            'SQL格納用


        ' The table names come from sName, and sKey1 and sKey2 are placed in the SQL unquoted, so
        ' the keys must be text that compares against numeric columns. The return value is never
        ' assigned on success, so it is 0. If any Execute throws, the result is 1. Statements that
        ' ran before the failure stay applied, because no transaction is opened here.
        Try

            'データベース削除()
            '
            mSql = "DELETE FROM " & sName & "_Main " & _
                    "WHERE " & sName & "_Main.ソフトNo = " & sKey1 & " AND " & _
                    sName & "_Main.サンプルNo = " & sKey2
            ' The _Main row goes first; for example, sName "TDW" targets TDW_Main with ソフトNo =
            ' sKey1 and サンプルNo = sKey2.
            Cn.Execute(mSql, , ADODB.CommandTypeEnum.adCmdText)


            ' For "TDO", only _Main and _食味判定 are cleared. Every other prefix also clears the
            ' eleven measurement and distribution tables below with the same key pair.
            If sName <> "TDO" Then
                mSql = "DELETE FROM " & sName & "_重比測定値 " & _
                         "WHERE " & sName & "_重比測定値.ソフトNo = " & sKey1 & " AND " & _
                         sName & "_重比測定値.サンプルNo = " & sKey2
                Cn.Execute(mSql, , ADODB.CommandTypeEnum.adCmdText)
                mSql = "DELETE FROM " & sName & "_粒比測定値 " & _
                         "WHERE " & sName & "_粒比測定値.ソフトNo = " & sKey1 & " AND " & _
                         sName & "_粒比測定値.サンプルNo = " & sKey2
                Cn.Execute(mSql, , ADODB.CommandTypeEnum.adCmdText)
                mSql = "DELETE FROM " & sName & "_粒測定値 " & _
                         "WHERE " & sName & "_粒測定値.ソフトNo = " & sKey1 & " AND " & _
                         sName & "_粒測定値.サンプルNo = " & sKey2
                Cn.Execute(mSql, , ADODB.CommandTypeEnum.adCmdText)

                mSql = "DELETE FROM " & sName & "_長さ分布 " & _
                         "WHERE " & sName & "_長さ分布.ソフトNo = " & sKey1 & " AND " & _
                         sName & "_長さ分布.サンプルNo = " & sKey2
                Cn.Execute(mSql, , ADODB.CommandTypeEnum.adCmdText)
                mSql = "DELETE FROM " & sName & "_幅分布 " & _
                         "WHERE " & sName & "_幅分布.ソフトNo = " & sKey1 & " AND " & _
                         sName & "_幅分布.サンプルNo = " & sKey2
                Cn.Execute(mSql, , ADODB.CommandTypeEnum.adCmdText)
                mSql = "DELETE FROM " & sName & "_厚み分布 " & _
                         "WHERE " & sName & "_厚み分布.ソフトNo = " & sKey1 & " AND " & _
                         sName & "_厚み分布.サンプルNo = " & sKey2
                Cn.Execute(mSql, , ADODB.CommandTypeEnum.adCmdText)
                mSql = "DELETE FROM " & sName & "_白度分布 " & _
                         "WHERE " & sName & "_白度分布.ソフトNo = " & sKey1 & " AND " & _
                         sName & "_白度分布.サンプルNo = " & sKey2
                Cn.Execute(mSql, , ADODB.CommandTypeEnum.adCmdText)

                mSql = "DELETE FROM " & sName & "_整粒長さ分布 " & _
                         "WHERE " & sName & "_整粒長さ分布.ソフトNo = " & sKey1 & " AND " & _
                         sName & "_整粒長さ分布.サンプルNo = " & sKey2
                Cn.Execute(mSql, , ADODB.CommandTypeEnum.adCmdText)
                mSql = "DELETE FROM " & sName & "_整粒幅分布 " & _
                         "WHERE " & sName & "_整粒幅分布.ソフトNo = " & sKey1 & " AND " & _
                         sName & "_整粒幅分布.サンプルNo = " & sKey2
                Cn.Execute(mSql, , ADODB.CommandTypeEnum.adCmdText)
                mSql = "DELETE FROM " & sName & "_整粒厚み分布 " & _
                         "WHERE " & sName & "_整粒厚み分布.ソフトNo = " & sKey1 & " AND " & _
                         sName & "_整粒厚み分布.サンプルNo = " & sKey2
                Cn.Execute(mSql, , ADODB.CommandTypeEnum.adCmdText)
                mSql = "DELETE FROM " & sName & "_整粒白度分布 " & _
                         "WHERE " & sName & "_整粒白度分布.ソフトNo = " & sKey1 & " AND " & _
                         sName & "_整粒白度分布.サンプルNo = " & sKey2
                Cn.Execute(mSql, , ADODB.CommandTypeEnum.adCmdText)
            End If


            '食味判定データベース削除()
            '
            mSql = "DELETE FROM " & sName & "_食味判定 " & _
                "WHERE " & sName & "_食味判定.ソフトNo = " & sKey1 & " AND " & _
                sName & "_食味判定.サンプルNo = " & sKey2
            ' The _食味判定 delete runs for every prefix, including TDO, and only if none of the
            ' earlier statements threw.
            Cn.Execute(mSql, , ADODB.CommandTypeEnum.adCmdText)

        Catch ex As Exception
            '/// エラー発生時の処理 ///
            delRecord = 1
        End Try

    End Function

    ''' <summary>
    ''' The form is locked while the confirmation is shown and is re-enabled on both branches, so it
    ''' never stays disabled after this returns.
    ''' </summary>
    Private Sub delData()
        '選択データの削除(品種でいう、スペシャルコマンドボタンのこと。)

        Dim m_sMsg As String            'メッセージ文字列


        Me.Enabled = False         'フォームロックON

        '削除メッセージ()
        '
        m_sMsg = "選択したデータを削除してもいいですか？"
        ' Only a True result from setMessage goes on to spSmeisai; any other result exits with
        ' nothing deleted.
        If modS0011.setMessage(4, m_sMsg) = True Then

            Me.Enabled = True      'フォームロックOFF


        Else

            Me.Enabled = True      'フォームロックOFF

            Exit Sub

        End If


        'データベース削除
        spSmeisai()

    End Sub
    ''' <summary>
    ''' The selector picks a key pair and a one-letter prefix. For example, case 1 uses
    ''' svKey3/svKey4 and gives &lt;path&gt;\BDetail.mdb, &lt;path&gt;\BFeature.mdb and the photo
    ''' stem &lt;path&gt;\B_.
    ''' </summary>
    Private Sub delDetail()
        'Pandaの写真がukeireflg=1 登録　の時　登録データの写真を復活時に消す
        Dim detailPath As String = Nothing
        Dim DetailFile As String = Nothing
        Dim FeatureFile As String = Nothing
        Dim shasin As String = Nothing

        Select Case modS001.cmdsw1
            Case 0
                detailPath = Module_Panda.GetDatailPath(svKey1, svKey2)
                DetailFile = detailPath & "\" & "WDetail.mdb"
                FeatureFile = detailPath & "\" & "WFeature.mdb"
                shasin = detailPath & "\" & "W_"
            Case 1
                detailPath = Module_Panda.GetDatailPath(svKey3, svKey4)
                DetailFile = detailPath & "\" & "BDetail.mdb"
                FeatureFile = detailPath & "\" & "BFeature.mdb"
                shasin = detailPath & "\" & "B_"
            Case 2
                detailPath = Module_Panda.GetDatailPath(svKey5, svKey6)
                DetailFile = detailPath & "\" & "JDetail.mdb"
                FeatureFile = detailPath & "\" & "JFeature.mdb"
                shasin = detailPath & "\" & "J_"
            Case 3
                detailPath = Module_Panda.GetDatailPath(svKey7, svKey8)
                DetailFile = detailPath & "\" & "ODetail.mdb"
                FeatureFile = detailPath & "\" & "OFeature.mdb"
                shasin = detailPath & "\" & "O_"
            ' Any selector outside 0–3 leaves all files untouched.
            Case Else
                Exit Sub
        End Select


        ' Files are removed only if at least one of the two mdb files exists; when both are
        ' absent, no photos are deleted either.
        If Len(Dir(DetailFile, FileAttribute.Normal)) > 0 Or _
          Len(Dir(FeatureFile, FileAttribute.Normal)) > 0 Then

            ' Each Kill has its own Try, so a missing or locked file does not stop the remaining
            ' deletions.
            Try
                Kill(DetailFile)
            Catch ex As Exception

            End Try

            Try
                Kill(FeatureFile)
            Catch ex As Exception

            End Try

            Dim i As Integer
            ' For i = 1 to 3, seventeen suffixes are tried (_1–_5, _11–_13, _21–_23, _31–_33,
            ' _51–_53), so 51 photo names per call. For example, case 0 with i = 2 includes
            ' W_2_12.jpg.
            For i = 1 To 3

                Try
                    Kill(shasin & i & "_1.jpg")
                Catch ex As Exception

                End Try

                Try
                    Kill(shasin & i & "_2.jpg")
                Catch ex As Exception

                End Try
                Try
                    Kill(shasin & i & "_3.jpg")
                Catch ex As Exception

                End Try
                Try
                    Kill(shasin & i & "_4.jpg")
                Catch ex As Exception

                End Try
                Try
                    Kill(shasin & i & "_5.jpg")
                Catch ex As Exception

                End Try

                Try
                    Kill(shasin & i & "_11.jpg")
                Catch ex As Exception

                End Try

                Try
                    Kill(shasin & i & "_12.jpg")
                Catch ex As Exception

                End Try
                Try
                    Kill(shasin & i & "_13.jpg")
                Catch ex As Exception

                End Try


                Try
                    Kill(shasin & i & "_21.jpg")
                Catch ex As Exception

                End Try

                Try
                    Kill(shasin & i & "_22.jpg")
                Catch ex As Exception

                End Try
                Try
                    Kill(shasin & i & "_23.jpg")
                Catch ex As Exception

                End Try


                Try
                    Kill(shasin & i & "_31.jpg")
                Catch ex As Exception

                End Try

                Try
                    Kill(shasin & i & "_32.jpg")
                Catch ex As Exception

                End Try
                Try
                    Kill(shasin & i & "_33.jpg")
                Catch ex As Exception

                End Try

                Try
                    Kill(shasin & i & "_51.jpg")
                Catch ex As Exception

                End Try

                Try
                    Kill(shasin & i & "_52.jpg")
                Catch ex As Exception

                End Try
                Try
                    Kill(shasin & i & "_53.jpg")
                Catch ex As Exception

                End Try

            Next

            'Not Panda All Foldder Delete
            If Len(Dir(detailPath & "\" & "WDetail.mdb", FileAttribute.Normal)) = 0 And _
                Len(Dir(detailPath & "\" & "BDetail.mdb", FileAttribute.Normal)) = 0 And _
                Len(Dir(detailPath & "\" & "JDetail.mdb", FileAttribute.Normal)) = 0 And _
                Len(Dir(detailPath & "\" & "ODetail.mdb", FileAttribute.Normal)) = 0 And _
                Len(Dir(detailPath & "\" & "WFeature.mdb", FileAttribute.Normal)) = 0 And _
                Len(Dir(detailPath & "\" & "BFeature.mdb", FileAttribute.Normal)) = 0 And _
                Len(Dir(detailPath & "\" & "JFeature.mdb", FileAttribute.Normal)) = 0 And _
                Len(Dir(detailPath & "\" & "OFeature.mdb", FileAttribute.Normal)) = 0 Then
                ' The folder is deleted recursively only when none of the eight Detail/Feature
                ' files of any prefix remain, so another variant's data in the same folder keeps
                ' it. A failure is reported in a message box rather than thrown.
                Try
                    Directory.Delete(detailPath, True)
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try


            End If
        End If

    End Sub
    ''' <summary>
    ''' The first pass builds cltField, keyed by field name, with the grid column index as the
    ''' value; column 0 is skipped because the loop starts at 1. A Collection throws on a duplicate
    ''' key, so two columns that map to the same name stop the handler.
    ''' </summary>
    Private Sub vaSpread1_ColumnWidthChanged(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.ColumnWidthChangedEventArgs)

        '表示幅をスプレッドから読みて保存

        Dim wCol As Integer             '列Index
        Dim RstName As String           'レコードセットオブジェクト用
        Dim wCnName As ADODB.Connection 'データベースオプション用
        Dim wRs As ADODB.Recordset      'レコードセットオブジェクト用
        Dim wStrSQL As String           'SQL格納文字列
        Dim cltField As New Collection      'フィールド要素数対応テーブル
        Dim wStr2 As String          'SQL格納文字列
        Dim wItem As String             '項目名称
        Dim i As Integer                'ループカウンタ
        Dim wName As String             '表示名称

        With vaSpread1_Sheet1

            For wCol = 1 To .Columns.Count - 1

                ' 項目名セット
                wItem = .Columns(wCol).Label

                wName = wItem
                Select Case wName

                    ' The free-item display labels map to fixed keys or to their strJiyuKoumoku
                    ' names instead of the label text itself.
                    Case strJFreeDateN
                        cltField.Add(wCol, "自由項目 日付")
                    Case strJSyousuu1N
                        cltField.Add(wCol, "自由項目 小数点１")
                    Case strJSyousuu2N
                        cltField.Add(wCol, "自由項目 小数点２")

                    Case strJkoumoku1
                        cltField.Add(wCol, strJiyuKoumoku1)
                    Case strJkoumoku2
                        cltField.Add(wCol, strJiyuKoumoku2)
                    Case strJkoumoku3
                        cltField.Add(wCol, strJiyuKoumoku3)
                    Case strJkoumoku4
                        cltField.Add(wCol, strJiyuKoumoku4)

                    Case Else
                        ' A label found in HashSpreadReverse is stored under its mapped name, and
                        ' the loop then jumps past the rest of that group. For example, if the
                        ' HashSpread entry has length 3, wCol advances two extra columns, so only
                        ' the first column of the group is recorded.
                        If HashSpreadReverse.ContainsKey(wItem) = True Then
                            cltField.Add(wCol, CType(HashSpreadReverse(wItem), String))
                            'それに伴うwColのスキップ
                            wCol = wCol + (HashSpread(HashSpreadReverse(wItem)).Length - 1)
                        Else
                            cltField.Add(wCol, wItem)
                        End If
                End Select
            Next

        End With

        'データベースの桁幅を変更する

        ' レコードセットオブジェクトを設定
        wRs = New ADODB.Recordset

        ' The selector picks the table prefix and its connection; any other value exits before the
        ' recordset is opened.
        Select Case cmdsw1
            Case 0
                RstName = "TDW"
                wCnName = mCn2
            Case 1
                RstName = "TDB"
                wCnName = mCn4
            Case 2
                RstName = "TDJ"
                wCnName = mCn6
            Case 3
                RstName = "TDO"
                wCnName = mCn8
            Case Else
                Exit Sub
        End Select

        ' Rows with ID 1, 2 and 3 of <prefix>_検索 each list field names in 項目1..項目50. A static
        ' cursor is used so that RecordCount is available for the loop.
        wStrSQL = "SELECT * FROM " & RstName & "_検索 WHERE ID IN (1,2,3) ORDER BY ID ASC"
        ' レコードセットオブジェクトを開く
        wRs.Open(wStrSQL, wCnName, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
        'データがない場合
        If wRs.RecordCount = 0 Then
            wRs.Close()
            Exit Sub
        End If

        With vaSpread1_Sheet1

            wStrSQL = "UPDATE " & RstName & "_検索 SET " & vbCrLf


            ' Each row gets its own UPDATE. 幅n is set from the live width of the column that
            ' cltField holds for 項目n, stopping at the first empty 項目. A 項目 name that is missing
            ' from cltField makes the Collection lookup throw.
            For i = 1 To wRs.RecordCount

                wStr2 = ""
                For wCol = 1 To 50
                    If (fncNullString(wRs.Fields("項目" & wCol).Value, "") = "") Then
                        Exit For
                    End If
                    wStr2 = wStr2 & "幅" & wCol & " = " & .Columns(CType(cltField(wRs.Fields("項目" & wCol).Value), Integer)).Width & "," & vbCrLf
                Next

                ' This trims the trailing three-character ",\r\n". For example, "幅1 = 80,\r\n幅2 =
                ' 120,\r\n" becomes "幅1 = 80,\r\n幅2 = 120\r\n", and then "WHERE ID = n" is added.
                ' A row whose 項目1 is empty gets no UPDATE.
                If (Not wStr2.Length = 0) Then
                    'カンマ除去
                    wStr2 = Mid(wStr2, 1, wStr2.Length - Len("," & vbCrLf)) & vbCrLf
                    wStr2 += "WHERE ID = " & wRs.Fields("ID").Value

                    wCnName.Execute(wStrSQL & wStr2, , ADODB.CommandTypeEnum.adCmdText)
                End If

                ' The cursor is advanced manually because the loop counts to RecordCount rather
                ' than testing EOF.
                wRs.MoveNext()

            Next

            ' The recordset is closed only on the normal path; the early exit above closes it
            ' separately.
            wRs.Close()
        End With

    End Sub

    ''' <summary>
    ''' The sheet is cut to one column and zero rows before dspSpread rebuilds it. All five picMode
    ''' panels are hidden, so no mode indicator remains from the previous view.
    ''' </summary>
    Private Sub clSpread()
        vaSpread1_Sheet1.ColumnCount = 1
        vaSpread1_Sheet1.RowCount = 0
        'Spread Set
        dspSpread()
        picMode_4.Visible = False
        picMode_3.Visible = False
        picMode_2.Visible = False
        picMode_0.Visible = False
        picMode_1.Visible = False

    End Sub

    ''' <summary>
    ''' After clearing, the frmS0015 loader for the selected variant runs, and its detail is
    ''' displayed only when the loader returns 0. Then that variant's two recordsets are closed.
    ''' </summary>
    Private Sub reSpread()

        Call clSpread()


        Select Case cmdsw1

            Case 0
                'W
                If frmS0015.getData_W() = 0 Then
                    frmS0015.dspMeisai_W()
                End If
                ' The state check is needed because calling Close on an ADODB recordset that is
                ' already closed raises an error. For the same reason, every close below is
                ' guarded.
                If mRs6.State <> ADODB.ObjectStateEnum.adStateClosed Then
                    mRs6.Close()
                End If

                If mRs10.State <> ADODB.ObjectStateEnum.adStateClosed Then
                    mRs10.Close()
                End If

            Case 1
                'B 
                If frmS0015.getData_B() = 0 Then
                    frmS0015.dspMeisai_B()
                End If
                If mRs7.State <> ADODB.ObjectStateEnum.adStateClosed Then
                    mRs7.Close()
                End If
                If mRs11.State <> ADODB.ObjectStateEnum.adStateClosed Then
                    mRs11.Close()
                End If
            Case 2
                'J
                If frmS0015.getData_J() = 0 Then
                    frmS0015.dspMeisai_J()
                End If
                If mRs107.State <> ADODB.ObjectStateEnum.adStateClosed Then
                    mRs107.Close()
                End If
                If mRs111.State <> ADODB.ObjectStateEnum.adStateClosed Then
                    mRs111.Close()
                End If
            Case 3
                'O 
                If frmS0015.getData_O() = 0 Then
                    frmS0015.dspMeisai_O()
                End If
                If mRs207.State <> ADODB.ObjectStateEnum.adStateClosed Then
                    mRs207.Close()
                End If
                If mRs211.State <> ADODB.ObjectStateEnum.adStateClosed Then
                    mRs211.Close()
                End If

        End Select


    End Sub

End Class
