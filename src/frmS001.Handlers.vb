' Runs the measurement-entry form's data work: it saves the current sample's fields to TDO_Main,
' saves the measurement settings to the single 初期値 row, validates input, and keeps the settings
' summary labels and the free-item combos in step with their code boxes. Each settings control's
' event handler validates and then calls dspSokutei. dspSokutei rebuilds the summary labels and
' then calls updSyoki, so every visible settings change is also written to the database. The
' free-item combos' SelectedIndexChanged handlers copy the chosen code into lngJiyuucode21–23,
' which updDataO later writes. Form-level fields (the intRsw switches, the MenuData arrays, the
' bln column flags, and svKey7/svKey8) are shared by all of these routines.
Option Strict Off
Option Explicit On
Imports FarPoint.Win
Imports ADODB

Partial Public Class frmS001
    Inherits System.Windows.Forms.Form

#Region "更新系メソッド"
    ''' <summary>
    ''' Builds one UPDATE statement for the TDO_Main row whose keys are svKey7 and svKey8, and runs
    ''' it on mCn8. Any exception, including a failed CDec or Integer.Parse, is shown in a message
    ''' box and returns -1; otherwise the function ends without a Return and yields 0.
    ''' </summary>
    Function updDataO(ByVal blnDNAUpFlg As Boolean) As Integer
        Dim sDate As String
        Dim stt As String
        Dim i As Integer
        Dim strSQL As String
        Try

            If IsDate(fnc_GetSokuteiDate_K()) = False Then
                sDate = ""
            Else
                sDate = fncNullDateS(fnc_GetSokuteiDate_K(), "yyyy/MM/dd", "")
            End If

            If IsDate(txtUketukedate.Text) = False Then
                stt = ""
            Else
                stt = fncNullDateS(txtUketukedate.Text, "yyyy/MM/dd", "")
            End If

            ' When intRsw is 0, the 品位 combo's displayed name is matched against MenuData1 to get
            ' its code. If no name matches, lngHini2 keeps its earlier value.
            If intRsw = 0 Then
                For i = 0 To UBound(MenuData1)
                    If cmbHini.Text = MenuData1(i).strMeisyou Then
                        lngHini2 = MenuData1(i).lngCode

                        Exit For
                    End If
                Next i
            End If

            If intRsw2 = 0 Then
                For i = 0 To UBound(MenuData2)
                    If cmbHinsyu_0.Text = MenuData2(i).strMeisyou Then
                        lngHinsyu2 = MenuData2(i).lngCode

                        Exit For
                    End If
                Next i
            End If

            If intRsw3 = 0 Then
                For i = 0 To UBound(MenuData3)
                    ' For free items 1–3 the lookup runs the other way: the stored code picks the
                    ' combo index. Setting SelectedIndex raises the combo's SelectedIndexChanged
                    ' handler, which copies the name and code back into the text box and the code
                    ' field. Only entries with blnsiyou True can match.
                    If lngJiyuucode21 = MenuData3(i).lngCode And MenuData3(i).blnsiyou = True Then
                        cmbKoumoku1_0.SelectedIndex = i

                        Exit For
                    End If
                Next i
            End If
            If intRsw4 = 0 Then

                For i = 0 To UBound(MenuData4)
                    If lngJiyuucode22 = MenuData4(i).lngCode And MenuData4(i).blnsiyou = True Then
                        cmbKoumoku2_0.SelectedIndex = i

                        Exit For
                    End If
                Next i
            End If
            If intRsw5 = 0 Then
                For i = 0 To UBound(MenuData5)
                    If lngJiyuucode23 = MenuData5(i).lngCode And MenuData5(i).blnsiyou = True Then
                        cmbKoumoku3_0.SelectedIndex = i

                        Exit For
                    End If
                Next i
            End If
            If intRsw6 = 0 Then
                For i = 0 To UBound(MenuData6)
                    ' strJiyuucode24 is parsed as an integer for each menu entry. A non-numeric
                    ' value throws, and the Catch turns that into -1.
                    If strJiyuucode24 <> "" Then
                        If Integer.Parse(strJiyuucode24) = MenuData6(i).lngCode And MenuData6(i).blnsiyou = True Then
                            cmbKoumoku4_0.SelectedIndex = i

                            Exit For
                        End If
                    End If
                Next i
            End If

            ' Each SET clause ends with a comma, and the last comma is trimmed off before the
            ' WHERE clause. The ロットNo clause is added every time, so the SET list is never empty.
            strSQL = "UPDATE TDO_Main SET "
            If blnhukecd = True Then
                ' A single quote inside text values is doubled before the value is quoted; for
                ' example, ab'c is written as 'ab''c'.
                strSQL = strSQL & "受付コード = '" & Replace(txtUketukecd.Text, "'", "''") & "',"
            End If
            If txtLotNo_0.Text.Trim.Length = 0 Then
                strSQL = strSQL & "ロットNo = NULL,"
            Else
                ' The lot number is trimmed and converted with CDec, so " 12.50 " is written as
                ' 12.50. A blank lot is written as NULL.
                strSQL = strSQL & "ロットNo = " & CDec(txtLotNo_0.Text.Trim) & ","
            End If

            If blnhukedate = True Then
                If stt = "" Then
                    strSQL = strSQL & "受付日付 = NULL,"
                Else
                    strSQL = strSQL & "受付日付 = '" & stt & "',"
                End If
            End If

            If blnhnensan = True Then
                If txtNensan_0.Text = "" Then
                    ' Unlike the other blank fields, a blank 年産 is stored as 0, not NULL.
                    strSQL = strSQL & "年産 = 0,"
                Else
                    strSQL = strSQL & "年産 = " & txtNensan_0.Text & ","
                End If
            End If

            If blnhhini = True Then
                strSQL = strSQL & "品位コード = " & lngHini2 & ","
            End If
            If blnhhinsyu = True Then
                strSQL = strSQL & "品種コード = " & lngHinsyu2 & ","
            End If
            If blnhFreeDate = True Then
                If IsDate(txtFreeDate_0.Text) = False Then
                    strFreeDate = ""
                    strSQL = strSQL & "自由日付 = NULL,"
                Else
                    ' strFreeDate is a form field, so it keeps the formatted date, or "" for an
                    ' invalid date, after the save.
                    strFreeDate = Format(txtFreeDate_0.Value, "yyyy/MM/dd")
                    strSQL = strSQL & "自由日付 = '" & strFreeDate & "',"
                End If
            End If
            If blnhSyousuu1 = True Then
                ' A value that is blank or not numeric is written as NULL. Otherwise the parsed
                ' value is kept in DecJiyuuSyousuu1 and written unquoted.
                If Not IsNumeric(txtFSyousuu1_0.Text) Or txtFSyousuu1_0.Text.Trim.Length = 0 Then
                    strSQL = strSQL & "自由項目小数点１ = NULL,"
                Else
                    DecJiyuuSyousuu1 = CDec(txtFSyousuu1_0.Text)
                    strSQL = strSQL & "自由項目小数点１ = " & DecJiyuuSyousuu1 & ","
                End If
            End If
            If blnhSyousuu2 = True Then
                If Not IsNumeric(txtFSyousuu2_0.Text) Or txtFSyousuu2_0.Text.Trim.Length = 0 Then
                    strSQL = strSQL & "自由項目小数点２ = NULL,"
                Else
                    DecJiyuuSyousuu2 = CDec(txtFSyousuu2_0.Text)
                    strSQL = strSQL & "自由項目小数点２ = " & DecJiyuuSyousuu2 & ","
                End If
            End If

            If blnhkoumoku1 = True Then
                strSQL = strSQL & "自由項目１コード = " & lngJiyuucode21 & ","
            End If

            If blnhkoumoku2 = True Then
                strSQL = strSQL & "自由項目２コード = " & lngJiyuucode22 & ","
            End If

            If blnhkoumoku3 = True Then
                strSQL = strSQL & "自由項目３コード = " & lngJiyuucode23 & ","
            End If

            ' Free item 4 is written as a quoted string, and only when a code is present. Items
            ' 1–3 are written unquoted as numbers.
            If blnhkoumoku4 = True And strJiyuucode24 <> "" Then
                strSQL = strSQL & "自由項目４コード = '" & Replace(strJiyuucode24, "'", "''") & "',"
            End If

            If blnhmemo = True Then
                strSQL = strSQL & "メモ = '" & Replace(txtMemo.Text, "'", "''") & "',"
            End If

            strSQL = strSQL.TrimEnd(","c)
            strSQL = strSQL & " WHERE ソフトNo = " & svKey7 & " AND サンプルNo = " & svKey8 & ";"

            mCn8.Execute(strSQL, , CommandTypeEnum.adCmdText)


        Catch ex As System.Exception
            ' The error is shown here and reported to the caller as -1.
            MsgBox(ex.Message)
            Console.WriteLine(ex.StackTrace)
            Return -1

        End Try
    End Function
    ''' <summary>
    ''' Writes the current measurement settings to the 初期値 row with ID 1 through mCn1. It has no
    ''' error handling, so a failing Execute throws to the caller, which is dspSokutei in this file.
    ''' It ends without a Return and yields 0.
    ''' </summary>
    Function updSyoki() As Integer
        Dim i As Integer
        Dim rad As GrapeCity.Win.Buttons.GcRadioButton

        ' intSmode becomes the index of whichever of optSmode_0..2 is checked. If none is checked,
        ' its previous value stays.
        For i = 0 To 2

            rad = Frame4.Controls("optSmode_" & i)

            If rad.Checked = True Then
                intSmode = i
            End If

        Next i

        Dim strSql As String = ""

        strSql = "UPDATE 初期値 SET "
        strSql = strSql & "      初期値.測定モード = " & intSmode

        ' Only the value for the selected mode is saved: the time for mode 0, the grain count for
        ' mode 1, and neither for mode 2. The value for a mode that is not selected keeps what is
        ' already stored.
        If optSmode_0.Checked = True Then
            strSql = strSql & "    , 初期値.測定時間 = " & txtSokuteitm.Value
        End If
        If optSmode_1.Checked = True Then
            strSql = strSql & "    , 初期値.測定粒数 = " & txtTubust.Value
        End If
        ' Checkbox states are joined into the SQL as Boolean text, so each one appears as True or
        ' False in the statement.
        strSql = strSql & "    , 初期値.平均回数 = " & cmbHeikin.SelectedIndex

        '「受付コード受信」チェック
        strSql = strSql & "    , 初期値.受付コード受信 = " & chkCode.Checked

        '「表反射」チェック
        strSql = strSql & "    , 初期値.画像表反射 = " & chkOmote.Checked

        '「表透過」チェック
        strSql = strSql & "    , 初期値.画像表透過 = " & chkOmote2.Checked

        '「胴割強調」チェック
        strSql = strSql & "    , 初期値.画像表胴割 = " & chkDoukatu.Checked

        '「厚みチェック」チェック
        strSql = strSql & "    , 初期値.画像厚み = " & chkAtumi.Checked

        '「裏」チェック
        strSql = strSql & "    , 初期値.画像裏 = " & chkUra.Checked

        '「画像圧縮」チェック
        strSql = strSql & "    , 初期値.画像圧縮有無 = " & chkCompress.Checked

        strSql = strSql & " WHERE 初期値.ID = 1"


        mCn1.Execute(strSql, , CommandTypeEnum.adCmdText)


    End Function
#End Region

#Region "入力チェック"

    ''' <summary>
    ''' Returns 1 at the first invalid field after showing a message. Returns 0 when every check
    ''' passes, and also when CheckRecordNull() is True, in which case nothing is checked.
    ''' </summary>
    Function chkNyuryoku1() As Integer

        '入力チェック
        If Not (CheckRecordNull()) Then

            Dim msg As String

            If IsNumeric(Me.txtSokuteitm.Value) = False Then

                ' The form is disabled while setMessage shows the message and is enabled again
                ' afterwards. The same pattern appears in every error branch in this file.
                Me.Enabled = False
                msg = "測定時間の入力値が誤っています。"
                Call setMessage(1, msg)
                Me.Enabled = True
                Return 1
            Else

                ' The range check runs on CLng of the value, which rounds half to even. So 120.5
                ' becomes 120 and passes, while 0.5 becomes 0 and is rejected.
                If CLng(Me.txtSokuteitm.Value) < 1 Or CLng(Me.txtSokuteitm.Value) > 120 Then

                    Me.Enabled = False
                    msg = "測定時間の入力値が誤っています。"
                    Call setMessage(1, msg)
                    Me.Enabled = True
                    Return 1
                End If
            End If


            If IsNumeric(Me.txtTubust.Value) = False Then

                Me.Enabled = False
                msg = "粒数測定の入力値が誤っています。"
                Call setMessage(1, msg)
                Me.Enabled = True
                Return 1
            Else

                If CLng(Me.txtTubust.Value) < 1 Or CLng(Me.txtTubust.Value) > 2000 Then

                    Me.Enabled = False
                    msg = "粒数測定の入力値が誤っています。"
                    Call setMessage(1, msg)
                    Me.Enabled = True
                    Return 1
                End If
            End If


            If blnhnensan = True Then
                ' A blank 年産 is allowed, and updDataO then stores it as 0. A non-blank value must
                ' be numeric and not negative, so "-1" is rejected.
                If txtNensan_0.Text <> "" Then
                    If IsNumeric(txtNensan_0.Text) = False Then

                        Me.Enabled = False
                        msg = "年産の入力値が誤っています。"
                        Call setMessage(1, msg)
                        Me.Enabled = True
                        Return 1

                    Else
                        If CDbl(txtNensan_0.Text) < 0 Then

                            Me.Enabled = False
                            msg = "年産の入力値が誤っています。"
                            Call setMessage(1, msg)
                            Me.Enabled = True
                            Return 1
                        End If
                    End If
                End If

            End If

            If blnhukedate = True Then
                ' The untouched input mask "____/__/__" counts as no date and is allowed. Any
                ' other text must parse as a date.
                If txtUketukedate.Text.Trim <> "____/__/__" Then
                    If IsDate(txtUketukedate.Text) = False Then

                        Me.Enabled = False
                        msg = "受付日付の入力値が誤っています。"
                        Call setMessage(1, msg)
                        Me.Enabled = True
                        Return 1
                    End If
                End If
            End If

        Else
            'データがない且つ受付コード入力なしの場合マスターボタンクリック時にエラーとならないように

        End If


    End Function
    ''' <summary>
    ''' Checks whether the sample-number table for the current cmdsw1 mode (0–3) has any rows, and
    ''' returns 1 if it is empty. A value of cmdsw1 outside 0–3, or a table with rows, returns 0.
    ''' </summary>
    Function chkNyuryoku2() As Integer
        Dim sqlStr As String

        Select Case cmdsw1

            Case 0
                sqlStr = "SELECT * FROM TDW_サンプル番号 "
                ' A static cursor gives a usable RecordCount. The recordset is closed on both
                ' paths so the same shared recordset can be opened again on the next call.
                mRs10.Open(sqlStr, mCn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
                If mRs10.RecordCount = 0 Then
                    mRs10.Close()
                    Return 1
                Else
                    mRs10.Close()
                End If

            Case 1
                sqlStr = "SELECT * FROM TDB_サンプル番号 "
                mRs11.Open(sqlStr, mCn4, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
                If mRs11.RecordCount = 0 Then
                    mRs11.Close()
                    Return 1
                Else
                    mRs11.Close()
                End If
            Case 2
                sqlStr = "SELECT * FROM TDJ_サンプル番号 "
                mRs111.Open(sqlStr, mCn6, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
                If mRs111.RecordCount = 0 Then
                    mRs111.Close()
                    Return 1
                Else
                    mRs111.Close()
                End If
            Case 3

                sqlStr = "SELECT * FROM TDO_サンプル番号 "
                mRs211.Open(sqlStr, mCn8, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
                If mRs211.RecordCount = 0 Then
                    mRs211.Close()
                    Return 1
                Else
                    mRs211.Close()
                End If

        End Select



    End Function
#End Region
    ''' <summary>
    ''' Redraws the settings summary only when the measurement time is numeric and within 1–120.
    ''' Otherwise it shows a message and leaves the labels, and the saved settings, unchanged.
    ''' </summary>
    Private Sub txtSokuteitm_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSokuteitm.ValueChanged
        Dim msg As String
        If IsNumeric(Me.txtSokuteitm.Value) = False Then

            Me.Enabled = False
            msg = "数字項目以外受け付けません。"
            Call setMessage(1, msg)
            Me.Enabled = True
            Exit Sub
        Else

            If CLng(Me.txtSokuteitm.Value) < 1 Or CLng(Me.txtSokuteitm.Value) > 120 Then

                Me.Enabled = False
                msg = "測定時間の入力値が誤っています。"
                Call setMessage(1, msg)
                Me.Enabled = True
                Exit Sub
            End If
        End If
        dspSokutei()
    End Sub

    ''' <summary>
    ''' Same check as for the time box, using the grain-count range 1–2000.
    ''' </summary>
    Private Sub txtTubust_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTubust.ValueChanged
        Dim msg As String
        If IsNumeric(Me.txtTubust.Value) = False Then

            Me.Enabled = False
            msg = "数字項目以外受け付けません。"
            Call setMessage(1, msg)
            Me.Enabled = True

            Exit Sub
        Else

            If CLng(Me.txtTubust.Value) < 1 Or CLng(Me.txtTubust.Value) > 2000 Then

                Me.Enabled = False
                msg = "粒数測定の入力値が誤っています。"
                Call setMessage(1, msg)
                Me.Enabled = True
                Exit Sub
            End If
        End If
        dspSokutei()
    End Sub

    Private Sub chkAtumi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAtumi.Click
        dspSokutei()
    End Sub

    Private Sub chkUra_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUra.Click
        dspSokutei()
    End Sub

    ''' <summary>
    ''' Shared by all three mode buttons. Both the time and the grain count must be valid before the
    ''' summary is redrawn, whichever mode was picked, so an out-of-range count blocks a switch to
    ''' time mode.
    ''' </summary>
    Private Sub optSmode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSmode_0.Click, optSmode_2.Click, optSmode_1.Click
        Dim msg As String
        If IsNumeric(Me.txtSokuteitm.Value) = False Then

            Me.Enabled = False
            msg = "数字項目以外受け付けません。"
            Call setMessage(1, msg)
            Me.Enabled = True
            Exit Sub
        Else
            If CLng(Me.txtSokuteitm.Value) < 1 Or CLng(Me.txtSokuteitm.Value) > 120 Then

                Me.Enabled = False
                msg = "測定時間の入力値が誤っています。"
                Call setMessage(1, msg)
                Me.Enabled = True
                Exit Sub
            End If
        End If


        If IsNumeric(Me.txtTubust.Value) = False Then

            Me.Enabled = False
            msg = "数字項目以外受け付けません。"
            Call setMessage(1, msg)
            Me.Enabled = True
            Exit Sub
        Else

            If CLng(Me.txtTubust.Value) < 1 Or CLng(Me.txtTubust.Value) > 2000 Then

                Me.Enabled = False
                msg = "粒数測定の入力値が誤っています。"
                Call setMessage(1, msg)
                Me.Enabled = True
                Exit Sub
            End If
        End If
        dspSokutei()
    End Sub
#Region " DNA入力チェック処理 "
    ''' <summary>
    ''' Always clears the ByRef flag and returns True.
    ''' </summary>
    Private Function chkDNANyuryokuChk(ByRef blnDNAUpFlg As Boolean) As Boolean
        'DNAマスターに更新されたかのフラグを戻り値で返却する
        blnDNAUpFlg = False
        Return True
    End Function
#End Region
    Private Sub chkDoukatu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDoukatu.Click
        Call dspSokutei()
    End Sub

    Private Sub chkOmote_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOmote.Click
        Call dspSokutei()
    End Sub

    Private Sub chkOmote2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOmote2.Click
        Call dspSokutei()
    End Sub

    ''' <summary>
    ''' Rebuilds the settings summary labels and then saves the settings through updSyoki. It does
    ''' nothing while intFlg is 0.
    ''' </summary>
    Private Sub dspSokutei()
        If intFlg = 0 Then
            Exit Sub
        End If
        '測定モード
        Me.lblSokutei_h_0.Text = "測定モード"
        '測定時間
        If optSmode_0.Checked = True Then
            lblSokutei_h_1.Text = "測定時間"
            lblSokutei_h_2.Text = Me.txtSokuteitm.Value & "秒"
            lblSokutei_h_11.Visible = True
        End If
        '粒数測定
        If optSmode_1.Checked = True Then
            lblSokutei_h_1.Text = "粒数測定"
            lblSokutei_h_2.Text = Me.txtTubust.Value & "粒"
            lblSokutei_h_11.Visible = True
        End If
        '全粒測定
        If optSmode_2.Checked = True Then
            lblSokutei_h_1.Text = "全粒測定"
            lblSokutei_h_2.Text = ""
            ' In all-grain mode there is no time or count to show, so the value label is cleared
            ' and lblSokutei_h_11 is hidden.
            lblSokutei_h_11.Visible = False
        End If
        ' The item labels are cleared first, because the loop below fills only as many labels as
        ' there are checked boxes.
        lblSokutei_h_4.Text = ""
        lblSokutei_h_5.Text = ""
        lblSokutei_h_6.Text = ""
        lblSokutei_h_7.Text = ""
        lblSokutei_h_8.Text = ""
        lblSokutei_h_9.Text = ""

        lblSokutei_h_3.Text = "受信項目"

        Dim i As Integer

        ' Checked items fill labels from 4 upward in a fixed order with no gaps. For example, with
        ' only 表透過 and 裏 checked, label 4 shows 表透過 and label 5 shows 裏. Five checkboxes can fill
        ' at most labels 4–8, so label 9 is left free for the 特徴量 notice.
        i = 4

        If Me.chkOmote.Checked = True Then
            ' The name is looked up with a lowercase key. The string indexer of ControlCollection
            ' ignores case, so it still finds lblSokutei_h_*.
            SSPanel3.Controls("lblsokutei_h_" & i).Text = "表反射"
            i = i + 1
        End If
        If chkOmote2.Checked = True Then
            SSPanel3.Controls("lblsokutei_h_" & i).Text = "表透過"
            i = i + 1
        End If
        If Me.chkDoukatu.Checked = True Then
            SSPanel3.Controls("lblsokutei_h_" & i).Text = "胴割強調"
            i = i + 1
        End If
        If Me.chkAtumi.Checked = True Then
            SSPanel3.Controls("lblsokutei_h_" & i).Text = "厚み"
            i = i + 1
        End If
        If Me.chkUra.Checked = True Then
            SSPanel3.Controls("lblsokutei_h_" & i).Text = "裏"
            i = i + 1
        End If
        If blnToku Then
            lblSokutei_h_9.Text = "特徴量受信有"
            i = i + 1
        End If

        ' Every redraw writes the settings to the database, so each click or value change on these
        ' controls is saved right away.
        Call updSyoki()

    End Sub
    ''' <summary>
    ''' Looks up the code typed next to one of the four free-item combos and selects the matching
    ''' active entry. The button name picks which box and which MenuData array are used. Text that
    ''' is not numeric, including an empty box, shows an error and selects nothing.
    ''' </summary>
    Private Sub cmdKensaku1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdKensaku1_0.Click, cmdKensaku1_1.Click, cmdKensaku1_2.Click, cmdKensaku1_3.Click
        Dim i As Long
        Dim msg As String

        Select Case CType(sender, GrapeCity.Win.Buttons.GcShapeButton).Name
            Case "cmdKensaku1_0"
                If Not IsNumeric(txtKoumoku1_0.Text) Then

                    Me.Enabled = False
                    msg = "入力値が誤っています。"
                    Call setMessage(1, msg)
                    Me.Enabled = True
                    Exit Sub
                Else
                    If txtKoumoku1_0.Text <> "" And intRsw3 = 0 Then

                        For i = 0 To UBound(MenuData3)
                            ' The code is compared as a Double, so "007" matches code 7. Selecting
                            ' the entry raises the combo's handler, which copies the code into
                            ' lngJiyuucode21.
                            If CDbl(txtKoumoku1_0.Text) = MenuData3(i).lngCode And MenuData3(i).blnsiyou = True Then
                                cmbKoumoku1_0.SelectedIndex = i
                                Exit For
                            End If
                        Next i
                    End If
                    '連動モード判定$ --------------->
                    If blnJiyuuRendou Then
                        If intRsw4 = 0 Then

                            For i = 0 To UBound(MenuData4)
                                If CDbl(txtKoumoku1_0.Text) = MenuData4(i).lngCode And MenuData4(i).blnsiyou = True Then
                                    cmbKoumoku2_0.SelectedIndex = i
                                    Exit For
                                End If
                            Next i
                        End If
                        If intRsw5 = 0 Then

                            For i = 0 To UBound(MenuData5)
                                If CDbl(txtKoumoku1_0.Text) = MenuData5(i).lngCode And MenuData5(i).blnsiyou = True Then
                                    cmbKoumoku3_0.SelectedIndex = i
                                    Exit For
                                End If
                            Next i
                        End If
                        If intRsw6 = 0 Then

                            For i = 0 To UBound(MenuData6)
                                ' The text is compared directly to the numeric code. With Option
                                ' Strict Off the string is converted to a number, so this matches
                                ' the same way as the CDbl comparisons.
                                If txtKoumoku1_0.Text = MenuData6(i).lngCode And MenuData6(i).blnsiyou = True Then
                                    cmbKoumoku4_0.SelectedIndex = i
                                    Exit For
                                End If
                            Next i
                        End If
                    End If
                    '連動モード判定$ <----------------
                End If
            Case "cmdKensaku1_1"
                If Not IsNumeric(txtKoumoku2_0.Text) Then

                    Me.Enabled = False
                    msg = "入力値が誤っています。"
                    Call setMessage(1, msg)
                    Me.Enabled = True
                    Exit Sub
                Else
                    If txtKoumoku2_0.Text <> "" And intRsw4 = 0 Then

                        For i = 0 To UBound(MenuData4)
                            If CDbl(txtKoumoku2_0.Text) = MenuData4(i).lngCode And MenuData4(i).blnsiyou = True Then
                                cmbKoumoku2_0.SelectedIndex = i
                                Exit For
                            End If
                        Next i
                    End If
                End If
            Case "cmdKensaku1_2"
                If Not IsNumeric(txtKoumoku3_0.Text) Then

                    Me.Enabled = False
                    msg = "入力値が誤っています。"
                    Call setMessage(1, msg)
                    Me.Enabled = True
                    Exit Sub
                Else
                    If txtKoumoku3_0.Text <> "" And intRsw5 = 0 Then

                        For i = 0 To UBound(MenuData5)
                            If CDbl(txtKoumoku3_0.Text) = MenuData5(i).lngCode And MenuData5(i).blnsiyou = True Then
                                cmbKoumoku3_0.SelectedIndex = i
                                Exit For
                            End If
                        Next i
                    End If
                End If
            Case "cmdKensaku1_3"
                If Not IsNumeric(txtKoumoku4_0.Text) Then
                    Me.Enabled = False
                    msg = "入力値が誤っています。"
                    Call setMessage(1, msg)
                    Me.Enabled = True
                    Exit Sub
                Else
                    If txtKoumoku4_0.Text <> "" And intRsw6 = 0 Then
                        For i = 0 To UBound(MenuData6)
                            If txtKoumoku4_0.Text = MenuData6(i).lngCode And MenuData6(i).blnsiyou = True Then
                                cmbKoumoku4_0.SelectedIndex = i
                                Exit For
                            End If
                        Next i
                    End If
                End If

        End Select

    End Sub

    ''' <summary>
    ''' Keeps the code box and lngJiyuucode21 in step with the selected entry. An index of -1, which
    ''' means nothing is selected, or an index beyond MenuData3 is ignored.
    ''' </summary>
    Private Sub cmbKoumoku1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbKoumoku1_0.SelectedIndexChanged
        Dim i As Integer

        i = cmbKoumoku1_0.SelectedIndex
        If UBound(MenuData3) >= i And i >= 0 Then
            cmbKoumoku1_0.Text = MenuData3(i).strMeisyou
            txtKoumoku1_0.Text = MenuData3(i).lngCode
            lngJiyuucode21 = MenuData3(i).lngCode
        End If

    End Sub
    ''' <summary>
    ''' Same as cmbKoumoku1_Click, using MenuData4 and lngJiyuucode22.
    ''' </summary>
    Private Sub cmbKoumoku2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbKoumoku2_0.SelectedIndexChanged
        Dim i As Integer

        i = cmbKoumoku2_0.SelectedIndex
        If UBound(MenuData4) >= i And i >= 0 Then
            cmbKoumoku2_0.Text = MenuData4(i).strMeisyou
            txtKoumoku2_0.Text = CStr(MenuData4(i).lngCode)
            lngJiyuucode22 = MenuData4(i).lngCode
        End If
    End Sub
    ''' <summary>
    ''' Same as cmbKoumoku1_Click, using MenuData5 and lngJiyuucode23.
    ''' </summary>
    Private Sub cmbKoumoku3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbKoumoku3_0.SelectedIndexChanged
        Dim i As Integer

        i = cmbKoumoku3_0.SelectedIndex
        If UBound(MenuData5) >= i And i >= 0 Then
            cmbKoumoku3_0.Text = MenuData5(i).strMeisyou
            txtKoumoku3_0.Text = MenuData5(i).lngCode
            lngJiyuucode23 = MenuData5(i).lngCode
        End If
    End Sub

    ''' <summary>
    ''' Proc_Input_Number_Only returns the character to use in place of the typed one, and that
    ''' value is written back into e.KeyChar.
    ''' </summary>
    Private Sub txtNensan_0_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNensan_0.KeyPress

        '数値、バックスペース以外の時イベントをキャンセル
        e.KeyChar = Proc_Input_Number_Only(e.KeyChar)

    End Sub

    ''' <summary>
    ''' Same filtering as for 年産. This keeps the 受付コード text numeric before updDataO quotes it into
    ''' the UPDATE.
    ''' </summary>
    Private Sub txtUketukecd_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtUketukecd.KeyPress

        '数値、バックスペース以外の時イベントをキャンセル
        e.KeyChar = Proc_Input_Number_Only(e.KeyChar)

    End Sub

End Class
