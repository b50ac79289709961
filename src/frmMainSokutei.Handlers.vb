Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Partial Public Class frmMainSokutei
    Inherits System.Windows.Forms.Form

#Region "メニューボタン"
    '****************************************************************
    '   [機能]  新規作成・排出・画像はファンクションキー(F11・F3・F4)と同じ処理
    '****************************************************************
    Private Sub SSRibbon1_Key_Click(sender As Object, e As EventArgs) Handles SSRibbon1_0.Click, SSRibbon1_2.Click, SSRibbon1_3.Click
        ' F11 is the default, so SSRibbon1_0 runs the same handler as pressing F11, SSRibbon1_2
        ' runs F3 and SSRibbon1_3 runs F4.
        Dim key As Keys = Keys.F11
        If sender Is SSRibbon1_2 Then key = Keys.F3
        If sender Is SSRibbon1_3 Then key = Keys.F4
        frmS001_KeyDown(Me, New KeyEventArgs(key))
    End Sub

    '****************************************************************
    '   [機能]  単票印刷・一覧・戻る。表示中のレコードを書き戻してから実行する
    '****************************************************************
    Private Sub SSRibbon_Menu_Click(sender As Object, e As EventArgs) Handles SSRibbon1_4.Click, SSRibbon1_6.Click, SSRibbon1_7.Click
        Check_USBKEY()
        ' The control name is the command key, so a renamed button must also be renamed in the
        ' Select Case strings of SSRibbon_Menu.
        SSRibbon_Menu(CType(sender, Control).Name)
    End Sub

    ''' <summary>
    ''' With no record in the current mode, only SSRibbon1_7 goes ahead. Otherwise both input checks
    ''' must return 0 before anything is written. A nonzero result cancels the whole command, so
    ''' printing, the list and going back all wait until the screen input is valid.
    ''' </summary>
    Private Sub SSRibbon_Menu(ByVal strName As String)
        If CheckRecordNull() Then
            'レコードが無いときは戻るのみ
            If strName <> "SSRibbon1_7" Then Exit Sub
        Else
            If chkNyuryoku1() <> 0 Then Exit Sub
            If chkNyuryoku2() <> 0 Then Exit Sub
            updSyoki()
            ' cmdsw1 picks the data set: 0 is W, 1 is B, 2 is J and 3 is O. Only O's write-back
            ' takes no argument.
            Select Case cmdsw1
                Case 0
                    updDataW(False)
                Case 1
                    updDataB(False)
                Case 2
                    updDataJ(False)
                Case 3
                    updDataO()
            End Select
        End If

        Select Case strName
            Case "SSRibbon1_4"      '単票印刷
                frmTanpyouPring.ShowDialog(Me)
                ' ShowDialog does not dispose the form on close, so it is disposed here, and
                ' dspMaster then redraws the master fields after printing.
                frmTanpyouPring.Dispose()
                GC.Collect()
                dspMaster()

            Case "SSRibbon1_6"      '一覧
                frmMainIchiran.Show()
                Me.Hide()

            Case "SSRibbon1_7"      '戻る
                ' Each shared recordset still open is closed before the form goes away. State 0 is
                ' adStateClosed, so Close is skipped for ones that are already closed.
                For Each rs As ADODB.Recordset In New ADODB.Recordset() {mRs2, mRs3, mRs4, mRs5, mRsJ11, mRs204}
                    If rs.State <> 0 Then rs.Close()
                Next
                'メニューフォームを表示してこのフォームを閉じる
                Form_Main.Enabled = True
                Form_Main.Show()
                Form_Main.Update()
                Me.Close()
                Me.Dispose()
                GC.Collect()
        End Select
    End Sub

    Private Sub Ssokuteibutton_Click(sender As Object, e As EventArgs) Handles Ssokuteibutton.Click
        Call SyokumiStart()
    End Sub
#End Region

#Region "レコード移動"
    '****************************************************************
    '   [機能]  最後・次・前・先頭のレコードへ移動して表示する
    '****************************************************************
    Private Sub SSRibbon4_Click(sender As Object, e As EventArgs) Handles SSRibbon4_0.Click, SSRibbon4_1.Click, SSRibbon4_2.Click, SSRibbon4_3.Click
        Dim strName As String = CType(sender, Control).Name

        If chkNyuryoku1() <> 0 Then Exit Sub
        If chkNyuryoku2() <> 0 Then Exit Sub
        ' The input checks run before the record test, so invalid input blocks a move even when
        ' there are no records.
        If CheckRecordNull() Then Exit Sub

        '表示中のレコードを書き戻してから移動する
        updSyoki()
        Select Case cmdsw1
            Case 0
                updDataW(False)
                ' W and B move their main and detail recordsets together. A False return leaves
                ' the display and dspMaster untouched. The keys are read only after a successful
                ' move.
                If Not fncRecMove(strName, mRs2, mRs3) Then Exit Sub
                svKey1 = mRs2.Fields("TDW_Main.ソフトNo").Value
                svKey2 = mRs2.Fields("TDW_Main.サンプルNo").Value
                dspMeisaiW(False)
                ' The graph is redrawn only when getGraphW returns 0. Otherwise the previous graph
                ' stays.
                If getGraphW(RsG1, RsG2, RsG3) = 0 Then dspGraphW(RsG1, RsG2, RsG3)
            Case 1
                updDataB(False)
                If Not fncRecMove(strName, mRs4, mRs5) Then Exit Sub
                svKey3 = mRs4.Fields("TDB_Main.ソフトNo").Value
                svKey4 = mRs4.Fields("TDB_Main.サンプルNo").Value
                dspMeisaiB(False)
                If getGraphB(RsG1, RsG2, RsG3) = 0 Then dspGraphB(RsG1, RsG2, RsG3)
            Case 2
                updDataJ(False)
                If Not fncRecMove(strName, mRsJ11) Then Exit Sub
                svKey5 = mRsJ11.Fields("TDJ_Main.ソフトNo").Value
                svKey6 = mRsJ11.Fields("TDJ_Main.サンプルNo").Value
                dspMeisaiJ(False)
                If getGraphJ(RsG1, RsG2) = 0 Then dspGraphJ(RsG1, RsG2)
            Case 3
                updDataO()
                If Not fncRecMove(strName, mRs204) Then Exit Sub
                svKey7 = mRs204.Fields("TDO_Main.ソフトNo").Value
                svKey8 = mRs204.Fields("TDO_Main.サンプルNo").Value
                dspMeisaiO()
        End Select

        dspMaster()
    End Sub

    '****************************************************************
    '   [機能]  レコードセットを揃えて移動する
    '   [返値]  False:終端を越えた（元の端のレコードに戻す）
    '****************************************************************
    Private Function fncRecMove(ByVal strName As String, ByVal ParamArray rsList() As ADODB.Recordset) As Boolean
        For Each rs As ADODB.Recordset In rsList
            Select Case strName
                Case "SSRibbon4_0"
                    rs.MoveLast()
                Case "SSRibbon4_1"
                    rs.MoveNext()
                    ' In a single-line If, the statements after the colon belong to Then, so
                    ' Return False runs only on EOF. Example: Next on the last record gives EOF,
                    ' MoveLast restores it, and the result is False.
                    If rs.EOF Then rs.MoveLast() : Return False
                Case "SSRibbon4_2"
                    rs.MovePrevious()
                    If rs.BOF Then rs.MoveFirst() : Return False
                Case "SSRibbon4_3"
                    rs.MoveFirst()
            End Select
        Next
        Return True
    End Function
#End Region

#Region "測定条件"
    Private Sub chkOmote_Click(sender As Object, e As EventArgs) Handles chkOmote.Click, chkOmote2.Click, chkDoukatu.Click, chkAtumi.Click, chkUra.Click
        Call dspSokutei()
    End Sub

    Private Sub optSmode_Click(sender As Object, e As EventArgs) Handles optSmode_0.Click, optSmode_1.Click, optSmode_2.Click
        ' The display is refreshed only when chkSokuteiJouken returns 0.
        If chkSokuteiJouken() = 0 Then Call dspSokutei()
    End Sub

    '****************************************************************
    '   [機能]  整粒・全粒の切替でグラフのタイトルとグラフを更新する
    '****************************************************************
    Private Sub optSeiryu_Click(sender As Object, e As EventArgs) Handles optSeiryu.Click, optZenryu.Click
        ' The title is updated before the graph is fetched. Mode 3 has no graph, so it only gets
        ' the title change.
        Call fnc_GTitleUpdate()
        Select Case cmdsw1
            Case 0
                If getGraphW(RsG1, RsG2, RsG3) = 0 Then dspGraphW(RsG1, RsG2, RsG3)
            Case 1
                If getGraphB(RsG1, RsG2, RsG3) = 0 Then dspGraphB(RsG1, RsG2, RsG3)
            Case 2
                If getGraphJ(RsG1, RsG2) = 0 Then dspGraphJ(RsG1, RsG2)
        End Select
    End Sub

    Private Sub SSActiveTabs3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles SSActiveTabs3.SelectedIndexChanged
        optSeiryu.Visible = True
        optZenryu.Visible = True
    End Sub

    '****************************************************************
    '   [機能]  一括取込（米鑑定ユニット時は米鑑定の一括取込）後に再表示する
    '****************************************************************
    Private Sub optSokutei2_Click(sender As Object, e As EventArgs) Handles optSokutei2.Click
        ' And binds inside the parentheses. The grain analyser path is taken in NORMAL mode, in
        ' KANTEI_UNIT mode when Unit_KokuryuOrKomeKantei is 0, or whenever cmdsw1 is 2 or more.
        ' Every other case uses the 米鑑定 import.
        If (mUsbMode = USB_MODE.KANTEI_UNIT And Unit_KokuryuOrKomeKantei = 0) Or mUsbMode = USB_MODE.NORMAL Or cmdsw1 >= 2 Then
            '穀粒判別器
            If cmdsw1 < 3 Then
                ' The LAN link is checked first, so the dialog never opens without a connection.
                If Not Class_LAN.Communication_CheckExistLAN() Then
                    setMessage(2, "穀粒判別器との接続が確認できません。")
                    Exit Sub
                End If
                ' Choose is 1-based: cmdsw1 0 passes 2, 1 passes 1 and 2 passes 3.
                mFormIkkatu = New Form_Ikkatu(CInt(Choose(cmdsw1 + 1, 2, 1, 3)))
                mFormIkkatu.ShowDialog(Me)
                mFormIkkatu = Nothing
            End If
        Else
            '米鑑定ユニット
            mFormIkkatuKomeKantei = New Form_IkkatuKomeKantei(IIf(cmdsw1 = 0, 2, 1))
            mFormIkkatuKomeKantei.ShowDialog(Me)
            mFormIkkatuKomeKantei = Nothing
        End If
        GC.Collect()

        ' After the import, the detail is read again and redisplayed only when its get function
        ' returns 0. The graph is refreshed for modes 0 to 2.
        Select Case cmdsw1
            Case 0
                If getMeisaiW() = 0 Then dspMeisaiW(False)
                If getGraphW(RsG1, RsG2, RsG3) = 0 Then dspGraphW(RsG1, RsG2, RsG3)
            Case 1
                If getMeisaiB() = 0 Then dspMeisaiB(False)
                If getGraphB(RsG1, RsG2, RsG3) = 0 Then dspGraphB(RsG1, RsG2, RsG3)
            Case 2
                If getMeisaiJ() = 0 Then dspMeisaiJ(False)
                If getGraphJ(RsG1, RsG2) = 0 Then dspGraphJ(RsG1, RsG2)
            Case 3
                If getMeisaiO() = 0 Then dspMeisaiO()
        End Select

        dspMaster()
        ' The import option is reset to optSokutei1 so the next import needs a new click.
        optSokutei1.Checked = True
    End Sub
#End Region

#Region "自由項目"
    '****************************************************************
    '   [機能]  コンボの選択位置（使用中の項目のみの並び）をマスタ配列の位置に直す
    '****************************************************************
    Private Function fncMenuIndex(ByVal menu As Array, ByVal nSelect As Integer) As Integer
        Dim i As Integer
        For i = 0 To UBound(menu)
            If menu(i).blnsiyou Then
                If nSelect = 0 Then Return i
                nSelect -= 1
            End If
        Next
        Return -1
    End Function

    '****************************************************************
    '   [機能]  コンボで選択中の項目のマスタコード（未選択は -1）
    '****************************************************************
    Friend Function fncMenuCode(ByVal menu As Array, ByVal nSelect As Integer) As String
        ' No selection or no match gives the text "-1" rather than an empty code.
        Dim i As Integer = fncMenuIndex(menu, nSelect)
        Return If(i < 0, "-1", CStr(menu(i).lngCode))
    End Function

    '****************************************************************
    '   [機能]  コードが一致する使用中の項目をコンボで選択する
    '****************************************************************
    Private Sub fncMenuSelect(ByVal cmb As GrapeCity.Win.Editors.GcComboBox, ByVal menu As Array, ByVal strCode As String)
        ' Each combo position is mapped back to its master entry. The first entry whose code
        ' equals Val(strCode) is selected. With no match the selection is left unchanged.
        Dim k As Integer
        For k = 0 To cmb.Items.Count - 1
            If menu(fncMenuIndex(menu, k)).lngCode = Val(strCode) Then
                cmb.SelectedIndex = k
                Exit For
            End If
        Next
    End Sub

    Private Sub cmbKoumoku1_0_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbKoumoku1_0.SelectedIndexChanged
        ' txtKoumoku1_0 and lngJiyuucode21 follow the choice only when it maps to a master entry.
        Dim i As Integer = fncMenuIndex(MenuData3, cmbKoumoku1_0.SelectedIndex)
        If i >= 0 Then
            txtKoumoku1_0.Text = MenuData3(i).lngCode
            lngJiyuucode21 = MenuData3(i).lngCode
        End If
    End Sub

    Private Sub cmbKoumoku2_0_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbKoumoku2_0.SelectedIndexChanged
        Dim i As Integer = fncMenuIndex(MenuData4, cmbKoumoku2_0.SelectedIndex)
        If i >= 0 Then
            txtKoumoku2_0.Text = MenuData4(i).lngCode
            lngJiyuucode22 = MenuData4(i).lngCode
        End If
    End Sub

    Private Sub cmbKoumoku3_0_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbKoumoku3_0.SelectedIndexChanged
        Dim i As Integer = fncMenuIndex(MenuData5, cmbKoumoku3_0.SelectedIndex)
        If i >= 0 Then
            txtKoumoku3_0.Text = MenuData5(i).lngCode
            lngJiyuucode23 = MenuData5(i).lngCode
        End If
    End Sub

    '項目４は名称が10文字を超えると残りを隠しテキストへ表示する
    Private Sub cmbKoumoku4_0_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbKoumoku4_0.SelectedIndexChanged
        ' w_Str starts as the combo text, so the split below also applies when no master entry
        ' matches.
        Dim i As Integer = fncMenuIndex(MenuData6, cmbKoumoku4_0.SelectedIndex)
        Dim w_Str As String = cmbKoumoku4_0.Text
        If i >= 0 Then
            txtKoumoku4_0.Text = MenuData6(i).lngCode
            strJiyuucode24 = MenuData6(i).lngCode
            w_Str = MenuData6(i).strMeisyou
        End If
        ' Example: a 13-character name leaves 10 characters in the combo and 3 in cmbKoumoku4_2_0.
        ' That box is shown only when blnhkoumoku4 is set.
        If w_Str.Length > 10 Then
            cmbKoumoku4_0.Text = VB.Mid(w_Str, 1, 10)
            cmbKoumoku4_2_0.Text = VB.Mid(w_Str, 11)
            cmbKoumoku4_2_0.Visible = blnhkoumoku4
        Else
            cmbKoumoku4_2_0.Text = ""
            cmbKoumoku4_2_0.Visible = False
        End If
    End Sub

    '****************************************************************
    '   [機能]  入力したコードで自由項目を選択する（連動時は項目１のコードで項目２～４も）
    '****************************************************************
    Private Sub cmdKensaku1_Click(sender As Object, e As EventArgs) Handles cmdKensaku1_0.Click, cmdKensaku1_1.Click, cmdKensaku1_2.Click, cmdKensaku1_3.Click
        ' The last character of the button name (0 to 3) indexes the four parallel arrays below.
        Dim n As Integer = Val(VB.Right(CType(sender, Control).Name, 1))
        Dim txt() As GrapeCity.Win.Editors.GcTextBox = {txtKoumoku1_0, txtKoumoku2_0, txtKoumoku3_0, txtKoumoku4_0}
        Dim cmb() As GrapeCity.Win.Editors.GcComboBox = {cmbKoumoku1_0, cmbKoumoku2_0, cmbKoumoku3_0, cmbKoumoku4_0}
        Dim menu() As Array = {MenuData3, MenuData4, MenuData5, MenuData6}
        ' An item whose flag is nonzero is never changed by a search.
        Dim flg() As Short = {intRsw3, intRsw4, intRsw5, intRsw6}
        Dim strCode As String = txt(n).Text
        Dim k As Integer

        ' A non-numeric code is rejected before any combo is touched.
        If Not IsNumeric(strCode) Then
            fncNyuryokuErr("入力値が誤っています。")
            Exit Sub
        End If

        For k = 0 To 3
            ' Button 0 with blnJiyuuRendou applies its code to all four items, otherwise only item
            ' n is set. Example: n 0, linked, flags 0,1,0,0 searches items 1, 3 and 4.
            If (k = n Or (n = 0 And blnJiyuuRendou)) And flg(k) = 0 Then fncMenuSelect(cmb(k), menu(k), strCode)
        Next
    End Sub

    Private Sub txtNensan_0_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtNensan_0.KeyPress, txtUketukecd.KeyPress
        '数値、バックスペース以外の時イベントをキャンセル
        e.KeyChar = Proc_Input_Number_Only(e.KeyChar)
    End Sub

    '受付コードを12桁に0埋めする（空欄はそのまま）
    Private Sub txtUketukecd_Validated(sender As Object, e As EventArgs) Handles txtUketukecd.Validated
        If Trim(txtUketukecd.Text) = "" Then Exit Sub
        ' Example: "123" becomes "000000000123". Input longer than 12 keeps only its last 12
        ' characters.
        txtUketukecd.Text = VB.Right(New String("0"c, 12) & Trim(txtUketukecd.Text), 12)
    End Sub
#End Region

End Class
