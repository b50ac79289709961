Option Strict Off
Option Explicit On

Imports ADODB

Partial Public Class frmMainSokutei
    Inherits System.Windows.Forms.Form

#Region "初期値"
    '****************************************************************
    '   [機能]  読込前に辞書と測定値の表示用変数を初期化する
    '****************************************************************
    Private Sub fnc_ClerLoadData()
        ' Clearing the dictionary first stops keys that the next load does not supply from keeping
        ' the previous sample's values.
        dic分類.Clear()
        ' The measured-value strings are reset to empty text rather than to zero, so nothing from
        ' the previous sample is shown before new data arrives.
        txtSyokumiti = "" : txtAmirosu = "" : txtTanpaku = "" : txtDWA = "" : txtSuibun = "" : txtSibousando = ""
        txtK受付番号 = "" : txtK測定日付 = "" : txtS測定No = "" : txtS測定日付 = ""
    End Sub

    '****************************************************************
    '   [機能]  初期値をヘッダー項目の表示・測定条件のコントロールへ反映する
    '****************************************************************
    Private Sub dspSyokiti()
        ' Each header label and its input share one flag, so they always show or hide together.
        ' For items 1 to 4 the same flag also covers the combo box and the search button.
        lblUketukecd.Visible = blnhukecd
        txtUketukecd.Visible = blnhukecd
        lblUketukedate_0.Visible = blnhukedate
        txtUketukedate.Visible = blnhukedate
        lblNensan_0.Visible = blnhnensan
        txtNensan_0.Visible = blnhnensan
        lblLotNo_0.Visible = blnhlotNo
        txtLotNo_0.Visible = blnhlotNo
        lblHini.Visible = blnhhini
        cmbHini.Visible = blnhhini
        lblHinsyu_0.Visible = blnhhinsyu
        cmbHinsyu_0.Visible = blnhhinsyu
        lblFreeDate_0.Text = strJFreeDateN
        lblFreeDate_0.Visible = blnhFreeDate
        txtFreeDate_0.Visible = blnhFreeDate
        lblFSyousuu1_0.Text = strJSyousuu1N
        lblFSyousuu1_0.Visible = blnhSyousuu1
        txtFSyousuu1_0.Visible = blnhSyousuu1
        lblFSyousuu2_0.Text = strJSyousuu2N
        lblFSyousuu2_0.Visible = blnhSyousuu2
        txtFSyousuu2_0.Visible = blnhSyousuu2
        lblKoumoku1_0.Text = strJkoumoku1
        lblKoumoku1_0.Visible = blnhkoumoku1
        txtKoumoku1_0.Visible = blnhkoumoku1
        cmbKoumoku1_0.Visible = blnhkoumoku1
        cmdKensaku1_0.Visible = blnhkoumoku1
        lblKoumoku2_0.Text = strJkoumoku2
        lblKoumoku2_0.Visible = blnhkoumoku2
        txtKoumoku2_0.Visible = blnhkoumoku2
        cmbKoumoku2_0.Visible = blnhkoumoku2
        cmdKensaku1_1.Visible = blnhkoumoku2
        lblKoumoku3_0.Text = strJkoumoku3
        lblKoumoku3_0.Visible = blnhkoumoku3
        txtKoumoku3_0.Visible = blnhkoumoku3
        cmbKoumoku3_0.Visible = blnhkoumoku3
        cmdKensaku1_2.Visible = blnhkoumoku3
        lblKoumoku4_0.Text = strJkoumoku4
        lblKoumoku4_0.Visible = blnhkoumoku4
        txtKoumoku4_0.Visible = blnhkoumoku4
        cmbKoumoku4_0.Visible = blnhkoumoku4
        cmdKensaku1_3.Visible = blnhkoumoku4
        lblMemo_0.Visible = blnhmemo
        txtMemo.Visible = blnhmemo

        '測定条件（数値はコントロールの範囲内に収める）
        optSmode_0.Checked = (intSmode = 0)
        ' With intSmode at 0, 1 or 2 exactly one option is checked. Any other value leaves all
        ' three unchecked, and then updSyoki keeps intSmode and saves neither time nor count.
        optSmode_1.Checked = (intSmode = 1)
        optSmode_2.Checked = (intSmode = 2)
        ' Clamping keeps the stored value inside the control's Minimum to Maximum range before
        ' assigning it. For example, with a Maximum of 120, an lngStime of 150 is shown as 120.
        txtSokuteiTime.Value = Math.Min(Math.Max(lngStime, txtSokuteiTime.Minimum), txtSokuteiTime.Maximum)
        txtTubuCount.Value = Math.Min(Math.Max(lngStubu, txtTubuCount.Minimum), txtTubuCount.Maximum)
        ' The index order follows the mapping used in updData, where index 0 means 3 averages, 1
        ' means 2 and 2 means 1.
        cmbHeikin.SelectedIndex = intHeikin
        chkCode.Checked = blnCode
        chkOmote.Checked = blnGomote
        chkOmote2.Checked = blnGomote2
        chkDoukatu.Checked = blnGdoukatu
        chkAtumi.Checked = blnGatumi
        chkUra.Checked = blnUra
        chkCompress.Checked = blnCompress
    End Sub

    '****************************************************************
    '   [機能]  測定条件を初期値テーブルへ保存する
    '****************************************************************
    Function updSyoki() As Integer
        Dim strSql As String
        Dim vals As New List(Of Object)

        'チェックされている測定モード（無ければ前回のまま）
        If optSmode_0.Checked Then intSmode = 0
        If optSmode_1.Checked Then intSmode = 1
        If optSmode_2.Checked Then intSmode = 2
        ' The mode is added to vals first because its placeholder is the first one in the
        ' statement. Every later placeholder must be added in the same order as it appears in the
        ' SQL text.
        vals.Add(intSmode)
        strSql = "UPDATE 初期値 SET 測定モード = ?"

        '選択中のモードの値だけ保存する
        If optSmode_0.Checked Then
            ' Only the value belonging to the checked mode is written. Mode 2 writes neither
            ' value, so the stored time and grain count stay as they were.
            strSql &= ", 測定時間 = ?"
            vals.Add(CInt(txtSokuteiTime.Value))
        End If
        If optSmode_1.Checked Then
            strSql &= ", 測定粒数 = ?"
            vals.Add(CInt(txtTubuCount.Value))
        End If

        ' The eight values on the next line follow these columns one for one. The settings are
        ' kept in the single row whose ID is 1.
        strSql &= ", 平均回数 = ?, 受付コード受信 = ?, 画像表反射 = ?, 画像表透過 = ?, 画像表胴割 = ?, 画像厚み = ?, 画像裏 = ?, 画像圧縮有無 = ? WHERE ID = 1"
        vals.AddRange(New Object() {cmbHeikin.SelectedIndex, chkCode.Checked, chkOmote.Checked, chkOmote2.Checked, chkDoukatu.Checked, chkAtumi.Checked, chkUra.Checked, chkCompress.Checked})

        ExecuteSQL(mCn1, strSql, vals.ToArray())
    End Function
#End Region

#Region "入力チェック"
    '****************************************************************
    '   [機能]  測定時間・粒数・年産・受付日付のチェック
    '   [返値]  0:正常　1:エラー（レコードが無いときはチェックしない）
    '****************************************************************
    Function chkNyuryoku1() As Integer
        ' When CheckRecordNull is true, every check below is skipped and the input counts as
        ' valid.
        If CheckRecordNull() Then Return 0

        ' The measuring conditions are checked first, and their error is returned before the date
        ' fields are looked at.
        If chkSokuteiJouken() <> 0 Then Return 1

        ' An empty 年産 passes. Only text that is not numeric or that is negative fails, such as
        ' "abc" or "-1".
        If blnhnensan = True And txtNensan_0.Text <> "" Then
            If IsNumeric(txtNensan_0.Text) = False OrElse CDbl(txtNensan_0.Text) < 0 Then
                Return fncNyuryokuErr("年産の入力値が誤っています。")
            End If
        End If

        '未入力のマスク "____/__/__" は空欄とみなす
        If blnhukedate = True And txtUketukedate.Text.Trim <> "____/__/__" Then
            ' A partly filled mask fails IsDate and is reported, while a completely empty mask was
            ' already skipped above.
            If IsDate(txtUketukedate.Text) = False Then
                Return fncNyuryokuErr("受付日付の入力値が誤っています。")
            End If
        End If

        Return 0
    End Function

    '****************************************************************
    '   [機能]  測定時間(1～120秒)・粒数(1～2000粒)のチェック
    '****************************************************************
    Private Function chkSokuteiJouken() As Integer
        ' These fixed bounds are checked for both fields whichever mode is selected, independent
        ' of the controls' own limits.
        If txtSokuteiTime.Value < 1 Or txtSokuteiTime.Value > 120 Then
            Return fncNyuryokuErr("測定時間の入力値が誤っています。")
        End If
        If txtTubuCount.Value < 1 Or txtTubuCount.Value > 2000 Then
            Return fncNyuryokuErr("粒数測定の入力値が誤っています。")
        End If
        Return 0
    End Function

    ''' <summary>
    ''' The form is disabled while the message is shown so that no input reaches it meanwhile. It
    ''' always returns 1, so callers can Return its result directly as the error code.
    ''' </summary>
    Private Function fncNyuryokuErr(ByVal msg As String) As Integer
        Me.Enabled = False
        Call setMessage(1, msg)
        Me.Enabled = True
        Return 1
    End Function

    '****************************************************************
    '   [機能]  サンプル番号テーブルにレコードがあるか
    '   [返値]  0:あり　1:なし
    '****************************************************************
    Function chkNyuryoku2() As Integer
        ' cmdsw1 picks the recordset, the connection and the table prefix together. Any value
        ' outside 0 to 3 returns 0 without a query, which means "records exist".
        Dim rs As ADODB.Recordset
        Dim cn As ADODB.Connection

        Select Case cmdsw1
            Case 0
                rs = mRs10 : cn = mCn2
            Case 1
                rs = mRs11 : cn = mCn4
            Case 2
                rs = mRsJ22 : cn = mCn6
            Case 3
                rs = mRs211 : cn = mCn8
            Case Else
                Return 0
        End Select

        ' Choose is 1-based, hence cmdsw1 + 1. For example, cmdsw1 = 2 selects "TDJ", giving
        ' TDJ_サンプル番号.
        rs.Open("SELECT * FROM " & Choose(cmdsw1 + 1, "TDW", "TDB", "TDJ", "TDO") & "_サンプル番号 ", cn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
        ' A static cursor gives a real RecordCount, so an empty table returns 1.
        chkNyuryoku2 = IIf(rs.RecordCount = 0, 1, 0)
        rs.Close()
    End Function
#End Region

#Region "データ更新"
    ''' <summary>
    ''' Each wrapper pairs a table prefix with its own connection and the key pair of the record
    ''' currently shown.
    ''' </summary>
    Public Sub updDataW(ByVal b現平均回数Clear As Boolean)
        updData("TDW", mCn2, svKey1, svKey2, b現平均回数Clear)
    End Sub

    Public Sub updDataB(ByVal b現平均回数Clear As Boolean)
        updData("TDB", mCn4, svKey3, svKey4, b現平均回数Clear)
    End Sub

    Public Sub updDataJ(ByVal b現平均回数Clear As Boolean)
        updData("TDJ", mCn6, svKey5, svKey6, b現平均回数Clear)
    End Sub

    ''' <summary>
    ''' TDO never clears 現平均回数, and updData skips the averaging columns for TDO anyway.
    ''' </summary>
    Public Sub updDataO()
        updData("TDO", mCn8, svKey7, svKey8, False)
    End Sub

    '****************************************************************
    '   [機能]  画面のヘッダー項目を表示中のレコード(TDx_Main)へ書き込む
    '   [備考]  表示しない項目は書き込まない。ロットNoは常に書き込む。
    '           平均回数は測定の無いその他(TDO)以外で、コンボが有効なときのみ。
    '****************************************************************
    Private Sub updData(ByVal sName As String, ByVal cn As ADODB.Connection, ByVal lngKey1 As Long, ByVal lngKey2 As Long, ByVal b現平均回数Clear As Boolean)
        Dim strSQL As String = ""
        Dim vals As New List(Of Object)
        Dim i As Integer
        ' fnSet appends "column = ?," and its value in the same step, so placeholders and values
        ' cannot drift apart. The trailing comma is trimmed when the statement is run.
        Dim fnSet As Action(Of String, Object) = Sub(strCol As String, v As Object)
                                                     strSQL &= strCol & " = ?,"
                                                     vals.Add(v)
                                                 End Sub
        Try
            '品位・品種は選択中の名称からコードを求める
            If intRsw = 0 Then
                For i = 0 To UBound(MenuData1)
                    If cmbHini.Text = MenuData1(i).strMeisyou Then lngHini2 = MenuData1(i).lngCode : Exit For
                Next
            End If
            If intRsw2 = 0 Then
                For i = 0 To UBound(MenuData2)
                    If cmbHinsyu_0.Text = MenuData2(i).strMeisyou Then lngHinsyu2 = MenuData2(i).lngCode : Exit For
                Next
            End If

            If blnhukecd Then fnSet("受付コード", txtUketukecd.Text)
            ' ロットNo is always written, which guarantees the SET list is never empty. Blank text is
            ' written as NULL, and non-numeric text makes CDec throw, so the Catch below runs and
            ' no update happens.
            If txtLotNo_0.Text.Trim.Length = 0 Then
                fnSet("ロットNo", DBNull.Value)
            Else
                fnSet("ロットNo", CDec(txtLotNo_0.Text.Trim))
            End If
            If blnhukedate Then
                ' Only the date part is stored. Invalid text is stored as NULL rather than
                ' rejected.
                If IsDate(txtUketukedate.Text) Then
                    fnSet("受付日付", CDate(txtUketukedate.Text).Date)
                Else
                    fnSet("受付日付", DBNull.Value)
                End If
            End If
            If blnhnensan Then
                ' A blank 年産 is stored as 0, not NULL, unlike the other optional fields.
                If txtNensan_0.Text = "" Then
                    fnSet("年産", 0)
                Else
                    fnSet("年産", CDec(txtNensan_0.Text))
                End If
            End If
            If blnhhini Then fnSet("品位コード", lngHini2)
            If blnhhinsyu Then fnSet("品種コード", lngHinsyu2)
            If blnhFreeDate Then
                If IsDate(txtFreeDate_0.Text) Then
                    ' Formatting to yyyy/MM/dd and parsing back drops any time of day. The string
                    ' is also kept in strFreeDate.
                    strFreeDate = Format(txtFreeDate_0.Value, "yyyy/MM/dd")
                    fnSet("自由日付", CDate(strFreeDate))
                Else
                    strFreeDate = ""
                    fnSet("自由日付", DBNull.Value)
                End If
            End If
            If blnhSyousuu1 Then
                If IsNumeric(txtFSyousuu1_0.Text) Then
                    ' DecJiyuuSyousuu1 changes only when the text is numeric. Otherwise it keeps
                    ' its previous value while the column is set to NULL.
                    DecJiyuuSyousuu1 = CDec(txtFSyousuu1_0.Text)
                    fnSet("自由項目小数点１", DecJiyuuSyousuu1)
                Else
                    fnSet("自由項目小数点１", DBNull.Value)
                End If
            End If
            If blnhSyousuu2 Then
                If IsNumeric(txtFSyousuu2_0.Text) Then
                    DecJiyuuSyousuu2 = CDec(txtFSyousuu2_0.Text)
                    fnSet("自由項目小数点２", DecJiyuuSyousuu2)
                Else
                    fnSet("自由項目小数点２", DBNull.Value)
                End If
            End If
            If blnhkoumoku1 Then fnSet("自由項目１コード", lngJiyuucode21)
            If blnhkoumoku2 Then fnSet("自由項目２コード", lngJiyuucode22)
            If blnhkoumoku3 Then fnSet("自由項目３コード", lngJiyuucode23)
            '項目４は空のときは書き換えない
            If blnhkoumoku4 And strJiyuucode24 <> "" Then fnSet("自由項目４コード", strJiyuucode24)
            If blnhmemo Then fnSet("メモ", txtMemo.Text)

            '総平均回数（コンボの並び 0:3回 1:2回 2:1回）
            If sName <> "TDO" And cmbHeikin.Enabled Then
                ' The combo lists the counts in descending order, so 3 - index recovers the count.
                ' For example, index 1 gives 2 averages.
                If cmbHeikin.SelectedIndex >= 0 Then fnSet("総平均回数", 3 - cmbHeikin.SelectedIndex)
                If b現平均回数Clear Then fnSet("現平均回数", 0)
            End If

            ' The keys go last because their placeholders close the WHERE clause.
            vals.Add(lngKey1)
            vals.Add(lngKey2)
            ExecuteSQL(cn, "UPDATE " & sName & "_Main SET " & strSQL.TrimEnd(","c) & " WHERE ソフトNo = ? AND サンプルNo = ?", vals.ToArray())

        Catch ex As Exception
            ' A failure shows the message box and leaves the record unchanged, because the whole
            ' update is a single statement.
            MsgBox(ex.Message)
            Console.WriteLine(ex.StackTrace)
        End Try
    End Sub

    'サンプル1件分のテーブル（Main以外はキーのみ）
    Private Const TABLES_SOKUTEI As String = "Main,重比測定値,粒比測定値,粒測定値,長さ分布,幅分布,厚み分布,白度分布,整粒長さ分布,整粒幅分布,整粒厚み分布,整粒白度分布,食味判定"

    ''' <summary>
    ''' Rows are inserted only when getSamplenoW returns 0. W and B also create 米鑑定 and 水分分布 rows.
    ''' </summary>
    Public Sub insDataW()
        If getSamplenoW() = 0 Then insData("TDW", mCn2, lngReccntW, TABLES_SOKUTEI & ",米鑑定,水分分布")
    End Sub

    Public Sub insDataB()
        If getSamplenoB() = 0 Then insData("TDB", mCn4, lngReccntB, TABLES_SOKUTEI & ",米鑑定,水分分布")
    End Sub

    Public Sub insDataJ()
        If getSamplenoJ() = 0 Then insData("TDJ", mCn6, lngReccntJ, TABLES_SOKUTEI)
    End Sub

    ''' <summary>
    ''' TDO samples get only the Main and 食味判定 tables.
    ''' </summary>
    Public Sub insDataO()
        If getSamplenoO() = 0 Then insData("TDO", mCn8, lngReccntO, "Main,食味判定")
    End Sub

    '****************************************************************
    '   [機能]  新しいサンプル(SOFTNO, lngSampleNo)のレコードを作成し、
    '           サンプル番号テーブルを更新する。受付日付は本日。
    '****************************************************************
    Private Sub insData(ByVal sName As String, ByVal cn As ADODB.Connection, ByVal lngSampleNo As Long, ByVal strTables As String)
        Try
            ' Every table gets a row keyed by (SOFTNO, lngSampleNo), and only Main also gets
            ' today's date. An exception stops the loop, rows already inserted stay, and the
            ' sample number is not updated.
            For Each strTable As String In strTables.Split(","c)
                If strTable = "Main" Then
                    ExecuteSQL(cn, "INSERT INTO " & sName & "_Main (ソフトNo, サンプルNo, 受付日付) VALUES (?, ?, ?)", New Object() {SOFTNO, lngSampleNo, Today})
                Else
                    ExecuteSQL(cn, "INSERT INTO " & sName & "_" & strTable & " (ソフトNo, サンプルNo) VALUES (?, ?)", New Object() {SOFTNO, lngSampleNo})
                End If
            Next
            ' The sample number table is updated last, only after every insert has succeeded.
            ExecuteSQL(cn, "UPDATE " & sName & "_サンプル番号 SET サンプルNo = ? WHERE ソフトNo = ?", New Object() {lngSampleNo, SOFTNO})

        Catch ex As Exception
            MsgBox(ex.Message)
            Console.WriteLine(ex.StackTrace)
        End Try
    End Sub

    'パラメータ付きSQLの実行
    Private Sub ExecuteSQL(ByVal cn As ADODB.Connection, ByVal strSQL As String, ByVal vals() As Object)
        ' vals is passed as Execute's Parameters argument and bound to the ? marks by position.
        ' The RecordsAffected argument is omitted.
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = cn
        cmd.CommandText = strSQL
        cmd.Execute(, vals)
    End Sub
#End Region

#Region "受付番号・測定日付"
    '****************************************************************
    '   [機能]  受付番号を保持する（測定開始時に数値として渡すため空は0）
    '****************************************************************
    Public Sub fnc_UketukeTextSet(ByVal strUketuke As String)
        ' Val reads the leading number and ignores the rest. For example, "12A" becomes "12" and
        ' "" becomes "0".
        txtK受付番号 = CStr(Val(strUketuke))
    End Sub

    Public Sub fnc_SokuteiDateTextSet(ByVal strDate As String)
        ' The date text is stored as given, without any check.
        txtK測定日付 = strDate
    End Sub
#End Region

End Class
