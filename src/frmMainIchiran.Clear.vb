' Clears and reloads this form's list and header, and deletes the measurement files of the current
' mode. The mode comes from cmdsw1: 0, 1, 2 and 3 each select a file prefix (W, B, J, O), a key
' pair, a table and a connection, and any other value makes most routines do nothing. delDetail
' removes the detail and feature mdb files and their images, then the folder once no mdb of any
' mode is left in it. When a column is resized, the sheet's column labels are mapped to item keys
' and the widths are written to rows 1 to 3 of the mode's search table. reSpread clears the sheet
' with clSpread and then refills it through frmMainKensaku, while clMenu and clearDrawBarChart2
' blank the header fields here and on frmMainSokutei.
Imports System.IO

Partial Public Class frmMainIchiran
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds three names under the folder returned by GetDatailPath for the current mode. For
    ''' example, with cmdsw1 = 1, DetailJpg is DetailPath &amp; "\B_", so the first image for i = 2
    ''' is "...\B_2_1.jpg". A mode outside 0 to 3 returns before anything is deleted.
    ''' </summary>
    Private Sub delDetail()
        Dim DetailPath As String
        Dim DetailMdb As String
        Dim FeatureMdb As String
        Dim DetailJpg As String
        '詳細計測データファイル、特徴量データファイル、画像ファイルがあればそれも削除する
        Select Case cmdsw1              '2015/11/03 キャッチアイPhaseI No.1018(追加要望)(St) ／／／
            Case 0 '精米
                '計測データ存在FPATH取得
                DetailPath = GetDatailPath(svKey1, svKey2)
                DetailMdb = DetailPath & "\WDetail.mdb"
                FeatureMdb = DetailPath & "\WFeature.mdb"
                DetailJpg = DetailPath & "\W_"
            Case 1 '玄米
                '計測データ存在FPATH取得
                DetailPath = GetDatailPath(svKey3, svKey4)
                DetailMdb = DetailPath & "\BDetail.mdb"
                FeatureMdb = DetailPath & "\BFeature.mdb"
                DetailJpg = DetailPath & "\B_"
            Case 2 '醸造
                '計測データ存在FPATH取得
                DetailPath = GetDatailPath(svKey5, svKey6)
                DetailMdb = DetailPath & "\JDetail.mdb"
                FeatureMdb = DetailPath & "\JFeature.mdb"
                DetailJpg = DetailPath & "\J_"
            Case 3 '一般穀物
                '計測データ存在FPATH取得
                DetailPath = GetDatailPath(svKey7, svKey8)
                DetailMdb = DetailPath & "\ODetail.mdb"
                FeatureMdb = DetailPath & "\OFeature.mdb"
                DetailJpg = DetailPath & "\O_"
            Case Else
                Exit Sub
        End Select

        ' Dir returns an empty string when nothing matches, so deletion starts only if this mode's
        ' detail mdb or feature mdb exists. If both are missing, any images with this prefix are
        ' left in place.
        If Len(Dir(DetailMdb)) > 0 Or Len(Dir(FeatureMdb)) > 0 Then
            ' 詳細計測データファイル、または特徴量データファイルが存在している
            Try
                ' Each Kill has its own Try and an empty Catch, so a missing or locked file is
                ' skipped and the later deletions still run.
                Kill(DetailMdb)                         ' 詳細計測データファイルを削除するにゃん〜
            Catch ex As Exception
            End Try
            Try
                Kill(FeatureMdb)                        ' 特徴量データファイルを削除するにゃん〜
            Catch ex As Exception
            End Try
            ' i is the first number in an image name. For each i, 17 suffixes are tried (1 to 5,
            ' 11 to 13, 21 to 23, 31 to 33 and 51 to 53), so up to 51 images are removed per mode.
            For i As Integer = 1 To 3
                Try
                    Kill(DetailJpg & i & "_1.jpg")         ' 詳細計測データ画像ファイルを削除するにゃん〜
                Catch ex As Exception
                End Try
                Try
                    Kill(DetailJpg & i & "_2.jpg")         ' 詳細計測データ画像ファイルを削除するにゃん〜
                Catch ex As Exception
                End Try
                Try
                    Kill(DetailJpg & i & "_3.jpg")         ' 詳細計測データ画像ファイルを削除するにゃん〜
                Catch ex As Exception
                End Try
                Try
                    Kill(DetailJpg & i & "_4.jpg")         ' 詳細計測データ画像ファイルを削除するにゃん〜
                Catch ex As Exception
                End Try
                Try
                    Kill(DetailJpg & i & "_5.jpg")         ' 詳細計測データ画像ファイルを削除するにゃん〜
                Catch ex As Exception
                End Try
                '2015/02/25 キャッチアイPhaseI No.875(追加要望)(Add St) ////
                Try
                    Kill(DetailJpg & i & "_11.jpg")         ' 詳細計測データ画像ファイルを削除するにゃん〜
                Catch ex As Exception
                End Try
                Try
                    Kill(DetailJpg & i & "_12.jpg")         ' 詳細計測データ画像ファイルを削除するにゃん〜
                Catch ex As Exception
                End Try
                Try
                    Kill(DetailJpg & i & "_13.jpg")         ' 詳細計測データ画像ファイルを削除するにゃん〜
                Catch ex As Exception
                End Try
                Try
                    Kill(DetailJpg & i & "_21.jpg")         ' 詳細計測データ画像ファイルを削除するにゃん〜
                Catch ex As Exception
                End Try
                Try
                    Kill(DetailJpg & i & "_22.jpg")         ' 詳細計測データ画像ファイルを削除するにゃん〜
                Catch ex As Exception
                End Try
                Try
                    Kill(DetailJpg & i & "_23.jpg")         ' 詳細計測データ画像ファイルを削除するにゃん〜
                Catch ex As Exception
                End Try
                Try
                    Kill(DetailJpg & i & "_31.jpg")         ' 詳細計測データ画像ファイルを削除するにゃん〜
                Catch ex As Exception
                End Try
                Try
                    Kill(DetailJpg & i & "_32.jpg")         ' 詳細計測データ画像ファイルを削除するにゃん〜
                Catch ex As Exception
                End Try
                Try
                    Kill(DetailJpg & i & "_33.jpg")         ' 詳細計測データ画像ファイルを削除するにゃん〜
                Catch ex As Exception
                End Try
                '2015/07/10 キャッチアイPhaseI No.999(バグ)(Add St) ////
                Try
                    Kill(DetailJpg & i & "_51.jpg")         ' 詳細計測データ画像ファイルを削除するにゃん〜
                Catch ex As Exception
                End Try
                Try
                    Kill(DetailJpg & i & "_52.jpg")         ' 詳細計測データ画像ファイルを削除するにゃん〜
                Catch ex As Exception
                End Try
                Try
                    Kill(DetailJpg & i & "_53.jpg")         ' 詳細計測データ画像ファイルを削除するにゃん〜
                Catch ex As Exception
                End Try
            Next i
            '詳細計測データファイル、特徴量データファイル、画像ファイルがすべて削除されていれば
            '計測データフォルダモードの場合は、計測データフォルダも削除する
            If Len(Dir(DetailPath & "\WDetail.mdb")) = 0 And Len(Dir(DetailPath & "\BDetail.mdb")) = 0 And Len(Dir(DetailPath & "\JDetail.mdb")) = 0 And Len(Dir(DetailPath & "\ODetail.mdb")) = 0 And _
               Len(Dir(DetailPath & "\WFeature.mdb")) = 0 And Len(Dir(DetailPath & "\BFeature.mdb")) = 0 And Len(Dir(DetailPath & "\JFeature.mdb")) = 0 And Len(Dir(DetailPath & "\OFeature.mdb")) = 0 Then
                ' The folder can still hold files of the other three modes, so all eight mdb names
                ' are checked first. Directory.Delete with True then removes the folder
                ' recursively, together with any leftover images.
                Try
                    IO.Directory.Delete(DetailPath, True)             'フォルダ ファイル削除
                Catch ex As Exception
                    ' A folder delete that fails is shown to the user. Failed file deletes above
                    ' are ignored without a message.
                    MsgBox(ex.Message)
                End Try
            End If
        End If
        '2015/11/03 キャッチアイPhaseI No.1018(追加要望)(Ed) ＼＼＼


    End Sub

    ''' <summary>
    ''' Works in two passes. The first maps each column's label to the item key that the search
    ''' table stores in 項目n. The second writes each matching column's width into 幅n of the same row.
    ''' </summary>
    Private Sub vaSpread1_ColumnWidthChanged(sender As Object, e As FarPoint.Win.Spread.ColumnWidthChangedEventArgs) Handles vaSpread1.ColumnWidthChanged
        '------------------------------------------------------------------
        '機能：カラム幅を変更したときにデータベースに値を保持する
        '------------------------------------------------------------------

        Dim cn As ADODB.Connection
        Dim rs As ADODB.Recordset
        Dim tableName As String

        '//
        '// 開始ループの取得
        '//
        Dim colIndex As New Collection
        ' Column 0 is skipped. The free date and decimal columns are keyed by fixed names,
        ' whatever their configured labels say, and the four free item columns are keyed by
        ' strJiyuKoumoku1 to 4. Collection.Add throws if a key is added twice.
        With Me.vaSpread1_Sheet1
            For i As Integer = 1 To .Columns.Count - 1
                Dim colName As String = .Columns(i).Label
                Select Case colName
                    Case modS001.strJFreeDateN
                        colIndex.Add(i, "自由項目日付")
                    Case modS001.strJSyousuu1N
                        colIndex.Add(i, "自由小数点１")
                    Case modS001.strJSyousuu2N
                        colIndex.Add(i, "自由小数点２")
                    Case modS001.strJkoumoku1
                        colIndex.Add(i, strJiyuKoumoku1)
                    Case modS001.strJkoumoku2
                        colIndex.Add(i, strJiyuKoumoku2)
                    Case modS001.strJkoumoku3
                        colIndex.Add(i, strJiyuKoumoku3)
                    Case modS001.strJkoumoku4
                        colIndex.Add(i, strJiyuKoumoku4)
                    Case Else
                        ' A label found in HashSpreadReverse is one column of an array group. Only
                        ' the group's first column is recorded, and i jumps past the rest. For
                        ' example, a 3-column group starting at column 5 adds key to 5, sets i to
                        ' 7, and Next moves on to 8.
                        If Me.HashSpreadReverse.ContainsKey(colName) Then
                            ' 配列要素の場合
                            colIndex.Add(i, Me.HashSpreadReverse(colName))
                            i += Me.HashSpread(Me.HashSpreadReverse(colName)).Length - 1
                        Else
                            ' Any other label is used as its own key.
                            colIndex.Add(i, colName)
                        End If
                End Select
            Next i
        End With

        rs = New ADODB.Recordset
        ' Picks the table prefix and connection for the mode. An unknown mode exits before any
        ' query runs.
        Select Case modS001.cmdsw1
            Case 0 '精米
                tableName = "TDW"
                cn = modS001.mCn2
            Case 1 '玄米
                tableName = "TDB"
                cn = modS001.mCn4
            Case 2 '醸造
                tableName = "TDJ"
                cn = modS001.mCn6
            Case 3 '一般穀物
                tableName = "TDO"
                cn = modS001.mCn8
            Case Else
                Exit Sub
        End Select

        '//
        '// レコードセットのオープン
        '//
        Dim s As String = "SELECT * FROM " & tableName & "_検索 WHERE ID IN (1,2,3) ORDER BY ID ASC"

        ' Reads only rows 1, 2 and 3 of the search table. The static cursor gives a usable
        ' RecordCount for the loop below.
        rs.Open(s, cn, ADODB.CursorTypeEnum.adOpenStatic)
        '//
        '// レコードがある？
        '//
        If rs.RecordCount = 0 Then
            ' With no rows there is nothing to update.
            rs.Close()
            Exit Sub
        End If

        With Me.vaSpread1_Sheet1

            ' This UPDATE prefix is shared, and a separate SET list and WHERE clause are appended
            ' for each row.
            s = "UPDATE " & tableName & "_検索 SET " & vbCrLf

            ' One UPDATE is issued per row read, using the fields of the current record.
            For j As Integer = 1 To rs.RecordCount
                Dim s2 As String = ""

                ' Scans 項目1 up to MAX_KOUMOKU_NUMBER. The first item that reads as empty ends the
                ' scan, so items after a gap get no width written.
                For i As Integer = 1 To MAX_KOUMOKU_NUMBER
                    If fncNullString(rs.Fields("項目" & i).Value, "") = "" Then
                        Exit For
                    End If

                    ' Each non-empty 項目n names a column through colIndex, and 幅n gets that
                    ' column's current width. The item text must match a key added above,
                    ' otherwise the Collection lookup throws.
                    ' An item with no column here (a grading-unit item without the unit) keeps its width.
                    If colIndex.Contains(rs.Fields("項目" & i).Value) Then
                        ' For example, if 項目3 names the column at index 4 and that column is 60
                        ' wide, the fragment "幅3 = 60," plus CRLF is appended.
                        s2 = s2 & "幅" & i & " = " & .Columns(colIndex(rs.Fields("項目" & i).Value)).Width & "," & vbCrLf
                    End If
                Next i
                If s2.Length <> 0 Then
                    ' Removes the trailing comma and CRLF, three characters, so the SET list ends
                    ' on a valid assignment. A row where no item matched a column is skipped
                    ' entirely.
                    s2 = Mid(s2, 1, s2.Length - Len("," & vbCrLf)) & vbCrLf

                    s2 += "WHERE ID = " & rs.Fields("ID").Value

                    ' Runs on the same connection that rs was opened on, while rs is still open.
                    cn.Execute(s & s2, , ADODB.CommandTypeEnum.adCmdText)

                End If

                rs.MoveNext()
            Next j

            rs.Close()
        End With
    End Sub

    ''' <summary>
    ''' Cuts the sheet down to one column and no rows, calls dspSpread, then hides all five mode
    ''' pictures.
    ''' </summary>
    Private Sub clSpread()
        '------------------------------------------------------------------
        '機能：スプレッドに何もないにする
        '------------------------------------------------------------------
        vaSpread1_Sheet1.ColumnCount = 1
        vaSpread1_Sheet1.RowCount = 0
        dspSpread()

        Me.picMode_4.Visible = False                    ' その他
        Me.picMode_3.Visible = False                    ' 一般穀物
        Me.picMode_2.Visible = False                    ' 醸造
        Me.picMode_0.Visible = False                    ' 精米
        Me.picMode_1.Visible = False                    ' 玄米

    End Sub
    '2010/08/20 キャッチアイ FERIT修正 NO.349 START
    '2015/05/22 キャッチアイPhaseI Start -----
    Private Sub reSpread()
        ' 既存データをクリア
        clSpread()
        'スプレッドに検索結果を表示

        Select Case modS001.cmdsw1
            Case 0 '精米
                ' dspMeisai_W runs only when getData_W returns 0. Any other result leaves the
                ' sheet empty, as clSpread left it.
                If frmMainKensaku.getData_W() = 0 Then
                    frmMainKensaku.dspMeisai_W()
                End If

                ' Each recordset is closed only if it is open, because ADO raises an error when
                ' Close is called on a closed recordset. The other modes below follow the same
                ' pattern with their own recordsets.
                If mRs6.State <> ADODB.ObjectStateEnum.adStateClosed Then
                    mRs6.Close()
                End If

                If mRs10.State <> ADODB.ObjectStateEnum.adStateClosed Then
                    mRs10.Close()
                End If

            Case 1 '玄米
                If frmMainKensaku.getData_B() = 0 Then
                    frmMainKensaku.dspMeisai_B()
                End If

                If mRs7.State <> ADODB.ObjectStateEnum.adStateClosed Then
                    mRs7.Close()
                End If

                If mRs11.State <> ADODB.ObjectStateEnum.adStateClosed Then
                    mRs11.Close()
                End If

            Case 2 '醸造
                If frmMainKensaku.getData_J() = 0 Then
                    frmMainKensaku.dspMeisai_J()
                End If

                If mRsJ21.State <> ADODB.ObjectStateEnum.adStateClosed Then
                    mRsJ21.Close()
                End If

                If mRsJ22.State <> ADODB.ObjectStateEnum.adStateClosed Then
                    mRsJ22.Close()
                End If

            Case 3 '一般穀物
                If frmMainKensaku.getData_O() = 0 Then
                    frmMainKensaku.dspMeisai_O()
                End If

                If mRs207.State <> ADODB.ObjectStateEnum.adStateClosed Then
                    mRs207.Close()
                End If

                If mRs211.State <> ADODB.ObjectStateEnum.adStateClosed Then
                    mRs211.Close()
                End If
        End Select
        '2010/08/20 キャッチアイ
    End Sub
    '2015/05/22 キャッチアイPhaseI End -----
    Private Sub dspSyokiti()
        ' //
        ' // ヘッダー部の表示・非表示を初期設定に従って設定する
        ' //
        Me.lblUketukecd.Visible = blnhukecd                             '2010/08/20 キャッチアイ FERIT修正 NO.349 START
        ' Each label and its text box share one flag, so they appear and disappear together. The
        ' free fields also take their label text from strJFreeDateN, strJSyousuu1N, strJSyousuu2N
        ' and strJkoumoku1 to 4, the same values the column-width handler matches sheet labels
        ' against.
        Me.txtUketukecd.Visible = blnhukecd
        Me.lblUketukedate.Visible = blnhukedate
        Me.txtUketukedate.Visible = blnhukedate
        Me.lblNensan.Visible = blnhnensan
        Me.txtNensan.Visible = blnhnensan
        Me.lblLotNo.Visible = blnhlotNo
        Me.txtLotNo.Visible = blnhlotNo
        Me.lblHini.Visible = blnhhini
        Me.txtHini.Visible = blnhhini
        Me.lblHinsyu.Visible = blnhhinsyu
        Me.txtHinsyu.Visible = blnhhinsyu
        Me.lblFreeDate.Text = strJFreeDateN
        Me.lblFreeDate.Visible = blnhFreeDate                        '2010/08/20 キャッチアイ FERIT修正 NO.349 END
        Me.txtFreeDate.Visible = blnhFreeDate
        Me.lblFSyousuu1.Text = strJSyousuu1N
        Me.lblFSyousuu1.Visible = blnhSyousuu1
        Me.txtFSyousuu1.Visible = blnhSyousuu1
        Me.lblFSyousuu2.Text = strJSyousuu2N
        Me.lblFSyousuu2.Visible = blnhSyousuu2
        Me.txtFSyousuu2.Visible = blnhSyousuu2
        Me.lblKoumoku1.Text = strJkoumoku1
        Me.lblKoumoku1.Visible = blnhkoumoku1
        Me.txtKoumoku1.Visible = blnhkoumoku1
        Me.lblKoumoku2.Text = strJkoumoku2
        Me.lblKoumoku2.Visible = blnhkoumoku2
        Me.txtKoumoku2.Visible = blnhkoumoku2
        Me.lblKoumoku3.Text = strJkoumoku3
        Me.lblKoumoku3.Visible = blnhkoumoku3
        Me.txtKoumoku3.Visible = blnhkoumoku3
        Me.lblKoumoku4.Text = strJkoumoku4
        Me.lblKoumoku4.Visible = blnhkoumoku4
        Me.txtKoumoku4.Visible = blnhkoumoku4
        Me.lblMemo.Visible = blnhmemo
        Me.txtMemo.Visible = blnhmemo
    End Sub
    ''' <summary>
    ''' Blanks every header text on this form, then blanks fields on the default frmMainSokutei
    ''' instance, clears dic, and repaints the frames of the current mode.
    ''' </summary>
    Public Sub clMenu()               '2015/11/03 キャッチアイPhaseI No.1018(追加要望)
        '------------------------------------------------------------------
        '機能：全てにないにする
        '------------------------------------------------------------------

        'ヘッダー削除
        Me.lblSoftNo.Text = ""
        Me.txtSampleno.Text = ""
        Me.txtUketukecd.Text = ""
        Me.txtUketukedate.Text = ""
        Me.txtNensan.Text = ""
        Me.txtLotNo.Text = ""
        Me.txtHini.Text = ""
        Me.txtHinsyu.Text = ""
        Me.txtFreeDate.Text = ""
        Me.txtFSyousuu1.Text = ""
        Me.txtFSyousuu2.Text = ""
        Me.txtKoumoku1.Text = ""
        Me.txtKoumoku2.Text = ""
        Me.txtKoumoku3.Text = ""
        Me.txtKoumoku4.Text = ""
        Me.txtMemo.Text = ""

        'フツウ削除
        Dim fm As frmMainSokutei = frmMainSokutei
        With fm
            .txtK受付番号 = ""
            .txtK測定日付 = ""
            .txtS測定No = ""
            .txtS測定日付 = ""
            .txtSyokumiti = ""
            .txtAmirosu = ""
            .txtTanpaku = ""
            .txtSuibun = ""
            .txtSibousando = ""
            .txtDWA = ""
        End With
        ' dic is emptied here and also in clearDrawBarChart2, so both reset paths leave it empty.
        dic.Clear()

        'FCレビュー001 玄米米鑑定Gr削除漏対応 START
        Select Case cmdsw1
            ' Only the current mode's frames are repainted. Any other cmdsw1 value repaints
            ' nothing.
            Case 0 '精米
                Frame_精米中分類.Refresh()
                Frame_精米小分類.Refresh()
            Case 1 '玄米
                Frame_玄米米鑑定.Refresh()
                Frame_玄米主要項目.Refresh()
                Frame_玄米中分類.Refresh()
                Frame_玄米小分類.Refresh()
            Case 2 '醸造
                Frame_醸造大分類.Refresh()
                Frame_醸造中分類.Refresh()
                Frame_醸造小分類.Refresh()
            Case 3 '一般穀物
                Frame_その他.Refresh()
        End Select
        'FCレビュー001 玄米米鑑定Gr削除漏対応 End
    End Sub
    ''' <summary>
    ''' Resets frmMainSokutei: header texts, the five mode background images, combo selections, the
    ''' four VSDraw images, and the N, H, A and W result boxes.
    ''' </summary>
    Public Sub clearDrawBarChart2()
        '------------------------------------------------------------------
        '機能：判別結果の色を初期する
        '------------------------------------------------------------------
        With frmMainSokutei
            .lblSoftNo.Text = ""
            .txtSampleno.Text = ""
            ' fnc_UketukeTextSet and fnc_SokuteiDateTextSet are each called with an empty string
            ' just before the matching text box is cleared.
            .fnc_UketukeTextSet("")                          '2010/08/20 キャッチアイ追加
            .txtUketukecd.Text = ""
            .fnc_SokuteiDateTextSet("")                      '2010/08/20 キャッチアイ追加
            .txtUketukedate.Text = ""
            .txtNensan_0.Text = ""
            .txtMemo.Text = ""
            .txtLotNo_0.Text = ""
            .txtFreeDate_0.Clear()
            .txtFSyousuu1_0.Text = ""
            .txtFSyousuu2_0.Text = ""

            ' Removing the background images leaves the five mode pictures blank, without changing
            ' whether they are visible.
            .picMode_0.BackgroundImage = Nothing
            .picMode_1.BackgroundImage = Nothing
            .picMode_2.BackgroundImage = Nothing
            .picMode_3.BackgroundImage = Nothing
            .picMode_4.BackgroundImage = Nothing

            dic.Clear()

            .txtSyokumiti = ""
            .txtAmirosu = ""
            .txtTanpaku = ""
            .txtDWA = ""
            .txtSuibun = ""
            .txtSibousando = ""
            ' A SelectedIndex of -1 leaves the combo box with no item selected.
            .cmbHini.SelectedIndex = -1
            .cmbHinsyu_0.SelectedIndex = -1

            .txtKoumoku1_0.Text = ""
            .txtKoumoku2_0.Text = ""
            .txtKoumoku3_0.Text = ""
            .txtKoumoku4_0.Text = ""

            '文法エラーが時々発生するため　不明
            '見た目上問題がなさそうだが、エラーが起きることにより「遅い、固まる」等の不具合を引き起こしている
            '選択のリセットとテキストの初期化の為仮に「On Error Resume Next」を入れる 2010/09/07
            '原因の特定をしていない為　不具合が出る可能性があります
            '時間が無い為に原因の特定が遅れてる　特定が出来れば削除する必要有
            On Error Resume Next
            ' Under On Error Resume Next, an error on any of these five lines is skipped and the
            ' next line runs. cmbKoumoku4 and cmbKoumoku4_2 are cleared through Text rather than
            ' SelectedIndex.
            .cmbKoumoku1_0.SelectedIndex = -1
            .cmbKoumoku2_0.SelectedIndex = -1
            .cmbKoumoku3_0.SelectedIndex = -1
            .cmbKoumoku4_0.Text = ""
            .cmbKoumoku4_2_0.Text = ""

            ' Turns normal error handling back on, so errors in the remaining resets are raised as
            ' usual.
            On Error GoTo 0
            .txtK受付番号 = ""
            .txtK測定日付 = ""
            .txtS測定No = ""
            .txtS測定日付 = ""

            ' Clearing the Image of all four drawing controls leaves them blank until something is
            ' drawn again.
            .VSDraw1.Image = Nothing
            .VSDraw2.Image = Nothing
            .VSDraw3.Image = Nothing
            .VSDraw4.Image = Nothing

            ' Clears both text boxes of each of the N, H, A and W pairs.
            .txtN1_1.Text = ""
            .txtN1_2.Text = ""
            .txtH1_1.Text = ""
            .txtH1_2.Text = ""
            .txtA1_1.Text = ""
            .txtA1_2.Text = ""
            .txtW1_1.Text = ""
            .txtW1_2.Text = ""
        End With
    End Sub

End Class
