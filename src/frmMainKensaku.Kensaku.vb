Option Strict Off
Option Explicit On

Imports ADODB
Imports GrapeCity.Win.Editors
Imports GrapeCity.Win.Buttons

Partial Public Class frmMainKensaku
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the item-name lists per kind that dspMeisai turns into list columns: each key is the
    ''' section's first control number and each array gives the column order. Nothing in this
    ''' constructor adds an entry to Hash_O, so the other kind's table starts with no keys.
    ''' </summary>
    Public Sub New()
        InitializeComponent()

        '一覧の分類項目（dspMeisaiが開始番号ごとに一覧の見出し順で表示する）
        Hash_W = New Hashtable
        Hash_B = New Hashtable
        Hash_J = New Hashtable
        Hash_O = New Hashtable
        ' The order here sets the list columns and does not follow sibHash's order for the same
        ' kind; for example, 全面着色粒 is third here but ninth in the filter list.
        Hash_W.Add(1000, New String() {"中完全粒", "中着色粒", "中被害粒", "中砕粒", "中粉状質粒", "中異種異物"})
        Hash_W.Add(1040, New String() {"完全粒", "胴割粒", "全面着色粒", "部分着色粒", "損傷粒", "その他被害粒", "砕粒", "全粉状質粒", "半粉状質粒", "背腹白粒", "異種", "異物"})

        Hash_B.Add(0, New String() {"主整粒", "主着色粒", "主死米", "主胴割粒", "主砕粒", "主白未熟", "主その他"})
        Hash_B.Add(1000, New String() {"中整粒", "中未熟粒", "中被害粒", "中死米", "中着色粒", "中胴割粒"})
        Hash_B.Add(1040, New String() {"整粒", "乳白粒", "基部未熟粒", "背腹白粒", "青未熟粒", "その他未熟粒", "砕粒", "その他被害粒", "青死米", "白死米", "全面着色粒", "部分着色粒", "胴割粒"})

        Hash_J.Add(0, New String() {"大整粒", "大胴割粒", "大その他", "心白率"})
        ' Hash_J's key 1000 holds the very array stored under Hash_B's key 1000, so both kinds
        ' show the same medium-classification columns.
        Hash_J.Add(1000, Hash_B(1000))
        Hash_J.Add(1040, New String() {"心白整粒", "無心白整粒", "心白その他未熟粒", "青未熟粒", "無心白その他未熟粒", "砕粒", "その他被害粒", "青死米", "白死米", "全面着色粒", "部分着色粒", "胴割粒"})
    End Sub

    ''' <summary>
    ''' Fills the free-item labels from the shared names and selects optSyubetu_2. When
    ''' getSiborikomi returns 0, it opens the first tab, arranges the rows for the kind and loads
    ''' the saved filter into them.
    ''' </summary>
    Private Sub frmMainKensaku_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Cursor = Cursors.WaitCursor

        SSCheck1_12.Text = strJFreeDateN
        SSCheck1_13.Text = strJSyousuu1N
        SSCheck1_14.Text = strJSyousuu2N
        SSCheck1_15.Text = strJkoumoku1
        SSCheck1_16.Text = strJkoumoku2
        SSCheck1_17.Text = strJkoumoku3
        SSCheck1_18.Text = strJkoumoku4

        optSyubetu_3.Checked = False
        optSyubetu_2.Checked = True

        If getSiborikomi() = 0 Then
            SSPanel1_0.Visible = True
            SSPanel1_2.Visible = False
            setControl()    '画面制御
            ' Choose is 1-based, so cmdsw1 + 1 picks the saved-filter recordset for the kind; for
            ' example, cmdsw1 = 2 gives index 3, which is mRsJ31.
            Dim Rs As ADODB.Recordset = Choose(cmdsw1 + 1, mRs8, mRs9, mRsJ31, mRs209)
            dspSiborikomi(Rs)  '絞り込みの表示
            Rs.Close()
        End If

        Me.Cursor = Cursors.Default
    End Sub

#Region "絞り込み項目"
    ''' <summary>
    ''' The filter items of the current kind in the form updSiborikomi takes: each key is the first
    ''' control number, each name the type letter and the column of the 絞り込み table.
    ''' </summary>
    Private Function sibHash() As Hashtable
        Dim Hash As New Hashtable
        ' Index i of s0 is control number i on SSPanel1_0. The first letter is the type that
        ' dspSiborikomi switches on: b is a date, d to i are master lists and j is a yes/no list.
        ' Every other letter, such as a, c and v, is handled as plain text. A "*" keeps its number
        ' but has no item.
        Dim s0 As String() = {"aサンプルNo", "a穀粒判別器受付番号", "a食味計測定No", "a受付コード", "b穀粒判別器測定日", "b食味計測定日", "*",
                              "b受付日付", "a年産コード", "d品位コード", "e品種名コード", "cロットNo", "b自由項目日付", "v自由項目小数点１", "v自由項目小数点２",
                              "f自由項目１コード", "g自由項目２コード", "h自由項目３コード", "i自由項目４コード", "a測定粒数", "a米鑑定受付番号", "b米鑑定測定日付"}
        Select Case cmdsw1
            Case 0
                Hash.Add(1000, New String() {"v中完全粒", "v中粉状質粒", "v中被害粒", "v中着色粒", "v中砕粒", "v中異種異物"})
                Hash.Add(1040, New String() {"v完全粒", "v胴割粒", "v全粉状質粒", "v半粉状質粒", "v背腹白粒", "v損傷粒", "vその他被害粒", "v部分着色粒", "v全面着色粒", "v砕粒", "v異種", "v異物"})
            Case 1, 2
                Hash.Add(1000, New String() {"v中整粒", "v中未熟粒", "v中被害粒", "v中死米", "v中着色粒", "v中胴割粒"})
                Hash.Add(1040, If(cmdsw1 = 1, New String() {"v整粒", "v乳白粒", "v基部未熟粒", "v背腹白粒", "v青未熟粒", "vその他未熟粒", "v砕粒", "vその他被害粒", "v青死米", "v白死米", "v全面着色粒", "v部分着色粒", "v胴割粒"},
                                   New String() {"v心白整粒", "v無心白整粒", "v心白その他未熟粒", "v青未熟粒", "v無心白その他未熟粒", "v砕粒", "vその他被害粒", "v青死米", "v白死米", "v全面着色粒", "v部分着色粒", "v胴割粒"}))
            ' Take(19) keeps indexes 0 to 18, so 20 and 21 are dropped along with 19. Indexes 1
            ' and 4 are then replaced by "*".
            Case 3
                ' その他 has no 穀粒判別器 items (1, 4, 19 and on)
                Hash.Add(0, s0.Take(19).Select(Function(s, i) If(i = 1 Or i = 4, "*", s)).ToArray())
                Hash.Add(1020, New String() {"v食味値", "vタンパク質", "v水分", "vアミロース", "v脂肪酸度"})
                ' The four leading "*" entries place aソフトNo at number 1124, which is the row that
                ' setControl shows and moves for this kind.
                Hash.Add(1120, New String() {"*", "*", "*", "*", "aソフトNo"})
                ' Returning here means this kind has no 1080, 1100 or 1140 entries.
                Return Hash
        End Select
        ' 米鑑定ユニットの項目（20, 21, 1140, 1141）は精米・玄米のみ
        Hash.Add(0, If(cmdsw1 = 2, s0.Take(20).ToArray(), s0))
        ' Kind 0 stops at アミロース, so number 1024 is never read; setControl hides that row for the
        ' same kind.
        Hash.Add(1020, If(cmdsw1 = 0, New String() {"v食味値", "vタンパク質", "v水分", "vアミロース"}, New String() {"v食味値", "vタンパク質", "v水分", "vアミロース", "v脂肪酸度"}))
        Hash.Add(1080, New String() {"v長さ平均", "v幅平均", "v厚み平均", "v白度平均"})
        Hash.Add(1100, New String() {"v整粒長さ平均", "v整粒幅平均", "v整粒厚み平均", "v整粒白度平均"})
        ' For kind 0, number 1120 is "*", which matches the row that setControl hides.
        Hash.Add(1120, New String() {If(cmdsw1 = 0, "*", "j胴割測定有無"), "j特徴量有無", "a検量線番号", "a機体番号", "aソフトNo", "a総平均回数", "a現平均回数"})
        If cmdsw1 < 2 Then Hash.Add(1140, New String() {"v米鑑定容積重", "v米鑑定水分"})
        Return Hash
    End Function

    ''' <summary>
    ''' Passes the TDW filter table, the item map for the current kind and the mCn2 connection to
    ''' updSiborikomi, and returns its result.
    ''' </summary>
    Public Function updSiborikomi_W() As Integer
        Return updSiborikomi("TDW_絞り込み", sibHash(), mCn2)
    End Function

    Public Function updSiborikomi_B() As Integer
        Return updSiborikomi("TDB_絞り込み", sibHash(), mCn4)
    End Function

    '絞込み表示（保存した範囲とマスタの選択肢を画面へ）
    Private Sub dspSiborikomi(ByRef rs As ADODB.Recordset)
        Dim Hash As Hashtable = sibHash()
        Dim i As Integer
        For Each key As Integer In Hash.Keys
            ' Keys under 1000 belong to the first tab's panel and all other keys to the second.
            Dim p As Panel = IIf(key < 1000, SSPanel1_0, SSPanel1_2)
            ' i starts at the key and rises by one for every entry, including "*", so a list
            ' position is an offset from the key. For example, the fifth entry under 1120 is
            ' control 1124.
            i = key
            For Each s As String In Hash(key)
                If s <> "*" Then
                    ' Mid drops the type letter to give the column name n. The check state is
                    ' stored in column n, and the range in columns 前n and 後n.
                    Dim n As String = Mid(s, 2)
                    Dim chk As GcCheckBox = p.Controls("SSCheck1_" & i)
                    Dim F As Object = p.Controls("imText1_F" & i)
                    Dim T As Object = p.Controls("imText1_T" & i)
                    ' A null value counts as 0, and 0 leaves the row unchecked.
                    chk.Checked = fncNullDataL(rs.Fields(n).Value, "0") <> 0
                    Dim v1 As Object = rs.Fields("前" & n).Value
                    Select Case Mid(s, 1, 1)
                        Case "b"    '未入力の日付は "0"
                            ' Both pickers first get the current time, and an unchecked row keeps
                            ' it.
                            F.Value = Now
                            T.Value = Now
                            If chk.Checked Then
                                ' A value that is not a date shows the mask placeholder, which
                                ' chkDate treats as not entered.
                                F.Text = IIf(IsDate(v1), v1, "____/__/__")
                                T.Text = IIf(IsDate(rs.Fields("後" & n).Value), rs.Fields("後" & n).Value, "____/__/__")
                            End If
                        Case "d" To "i" 'マスタ名称（使用中のみ）、保存したコードの名称を選択
                            ' This maps the letter to 1 through 6: d gives 1 and i gives 6. For
                            ' example, e品種名コード gives m = 2, which selects intRsw2 and MenuData2.
                            Dim m As Integer = Asc(s) - Asc("c")
                            Dim v2 As String = fncNullString(rs.Fields("後" & n).Value, "")
                            F.Items.Clear()
                            T.Items.Clear()
                            ' The lists are filled only when the kind's flag is 0; otherwise both
                            ' combos stay empty.
                            If Choose(m, intRsw, intRsw2, intRsw3, intRsw4, intRsw5, intRsw6) = 0 Then
                                For Each md In Choose(m, MenuData1, MenuData2, MenuData3, MenuData4, MenuData5, MenuData6)
                                    ' Only entries marked in use are listed, so a saved code whose
                                    ' entry is not in use leaves nothing selected.
                                    If md.blnsiyou Then
                                        F.Items.Add(md.strMeisyou)
                                        T.Items.Add(md.strMeisyou)
                                        ' Codes are compared as strings. If several entries match,
                                        ' the last one stays selected.
                                        If chk.Checked And CStr(md.lngCode) = fncNullString(v1, "") Then F.SelectedIndex = F.Items.Count - 1
                                        If chk.Checked And CStr(md.lngCode) = v2 Then T.SelectedIndex = T.Items.Count - 1
                                    End If
                                Next
                            End If
                        Case "j"    '0:有 1:無
                            ' An unchecked row or a null value gives -1, which clears the
                            ' selection below.
                            Dim j As Long = IIf(chk.Checked, fncNullDataL(v1, "-1"), -1)
                            F.Items.Clear()
                            F.Items.Add("有")
                            F.Items.Add("無")
                            ' Only F is filled for this type; any value other than 0 or 1 leaves
                            ' nothing selected.
                            F.SelectedIndex = IIf(j = 0 Or j = 1, j, -1)
                        Case Else
                            F.Text = IIf(chk.Checked, fncNullString(v1, ""), "")
                            T.Text = IIf(chk.Checked, fncNullString(rs.Fields("後" & n).Value, ""), "")
                    End Select
                End If
                ' The counter advances even for "*" entries, which keeps the later numbers
                ' aligned.
                i += 1
            Next
        Next
    End Sub
#End Region

#Region "画面制御"
    ''' <summary>
    ''' Relabels, hides and moves the rows to suit cmdsw1, once per form (Label_初期化 is the flag):
    ''' case 3 places controls from the current positions of others.
    ''' </summary>
    Private Sub setControl()
        ' Any label text other than "未初期化" means the rows were already arranged, so the moves
        ' below run once per form instance.
        If Me.Label_初期化.Text <> "未初期化" Then
            Exit Sub
        End If
        Me.Label_初期化.Text = "初期化済"

        Select Case cmdsw1
            Case 0
                setText(1000, "完全粒", "粉状質粒", "被害粒", "着色粒", "砕粒", "異種異物")
                ' The medium list has six items, 1000 to 1005, so the spare rows from 1006 to 1008
                ' are hidden.
                hideRows(1006, 1008)
                hideRows(1024, 1024)    '粉状質部分表示（1024）
                setText(1040, "完全粒", "胴割粒", "全粉状質粒", "半粉状質粒", "背腹白粒", "損傷粒", "その他被害粒", "部分着色粒", "全面着色粒", "砕粒", "異種", "異物")
                ' Twelve small-classification items fill 1040 to 1051, so the rows from 1052 on
                ' are hidden.
                hideRows(1052, 1060)
                setText(1080, "全粒長さ平均", "全粒幅平均", "全粒厚み平均", "全粒白度平均")
                setText(1100, "完全粒長さ平均", "完全粒幅平均", "完全粒厚み平均", "完全粒白度平均")
                Label121.Text = "その他(完全粒平均値)"
                Label122.Text = "その他(全粒平均値)"
                hideRows(1120, 1120)
            Case 1, 2
                setText(1000, "整粒", "未熟粒", "被害粒", "死米", "着色粒", "胴割粒")
                hideRows(1006, 1008)
                If cmdsw1 = 1 Then
                    setText(1040, "整粒", "乳白粒", "基部未熟粒", "背腹白粒", "青未熟粒", "その他未熟粒", "砕粒", "その他被害粒", "青死米", "白死米", "全面着色粒", "部分着色粒", "胴割粒")
                    ' This kind has thirteen small items, 1040 to 1052, so hiding starts one row
                    ' later than for the other kinds.
                    hideRows(1053, 1060)
                    setText(1080, "全粒長さ平均", "全粒幅平均", "全粒厚み平均", "全粒白度平均")
                    Label122.Text = "その他(全粒平均値)"
                Else
                    setText(1040, "心白整粒", "無心白整粒", "心白他未", "青未熟粒", "無心白他未", "砕粒", "その他被害粒", "青死米", "白死米", "全面着色粒", "部分着色粒", "胴割粒")
                    hideRows(1052, 1060)
                    setText(1080, "長さ平均", "幅平均", "厚み平均", "白度平均")
                    Label122.Text = "その他(平均値)"
                End If
                setText(1100, "整粒長さ平均", "整粒幅平均", "整粒厚み平均", "整粒白度平均")
                Label121.Text = "その他(整粒平均値)"
            Case 3
                hideRows(1000, 1008)
                hideRows(1040, 1060)
                hideRows(1080, 1083)
                hideRows(1100, 1103)
                hideRows(1120, 1126)
                Label77.Visible = False
                Label78.Visible = False
                Label121.Visible = False
                Label122.Visible = False
                optSyubetu_2.Visible = False
                optSyubetu_3.Visible = False

                Label120.Text = "その他"
                ' Label120 takes Label74's place before Label74 moves to Label78's
                Label120.Top = Label74.Top
                Label120.Left = Label74.Left
                Label74.Top = Label78.Top
                Label74.Left = Label78.Left
                hideRows(1, 1)      '穀粒判別器受付番号
                hideRows(4, 4)      '穀粒判別器測定日
                hideRows(19, 19)    '測定粒数

                'ソフトNo "1124" は食味値の位置へ（食味値～脂肪酸度の移動の前に）
                SSCheck1_1124.Visible = True
                imText1_F1124.Visible = True
                imText1_T1124.Visible = True
                Label1124.Visible = True
                SSCheck1_1124.Top = SSCheck1_1020.Top
                SSCheck1_1124.Left = SSCheck1_1020.Left
                imText1_F1124.Top = imText1_F1020.Top
                imText1_F1124.Left = imText1_F1020.Left + 15
                imText1_T1124.Top = imText1_T1020.Top
                imText1_T1124.Left = imText1_T1020.Left + 21
                Label1124.Top = Label1020.Top
                Label1124.Left = Label1020.Left + 21

                '食味～脂肪酸度は中分類の位置へ
                With SSPanel1_2
                    ' Moves the rows for 1020 to 1024 onto the places of 1000 to 1004, which were
                    ' hidden above. For example, SSCheck1_1022 takes SSCheck1_1002's location.
                    For i As Integer = 0 To 4
                        For Each n As String In {"SSCheck1_", "imText1_F", "imText1_T", "Label"}
                            .Controls(n & (i + 1020)).Location = .Controls(n & (i + 1000)).Location
                        Next
                    Next
                End With

                SSCheck1_1020.Text = MasName_Syokumi
                SSCheck1_1021.Text = MasName_Tanpaku
                SSCheck1_1022.Text = MasName_Suibun
                SSCheck1_1023.Text = MasName_Amylose
                SSCheck1_1024.Text = MasName_Shibousando
        End Select
        ' This also covers kind 2, which the case above does not hide from. Numbers 20 and 21 are
        ' on the first panel and 1140 and 1141 are on the second.
        If cmdsw1 >= 2 Then
            '米鑑定ユニットの項目は精米・玄米のみ
            hideRows(20, 21)
            hideRows(1140, 1141)
            Label9.Visible = False
            Label14.Visible = False
        End If
    End Sub

    '番号 i からのチェックボックスの表示名
    Private Sub setText(ByVal i As Integer, ByVal ParamArray s() As String)
        ' Numbers must be 1000 or higher, because only the second panel is searched. For example,
        ' setText(1000, "a", "b") sets 1000 and then 1001; i is passed ByVal, so the caller's
        ' value does not change.
        For Each t As String In s
            SSPanel1_2.Controls("SSCheck1_" & i).Text = t
            i += 1
        Next
    End Sub

    '番号 i1～i2 の行（チェック・開始・～・終了）を隠す
    Private Sub hideRows(ByVal i1 As Integer, ByVal i2 As Integer)
        ' Names with no control are skipped, so a range may include numbers that have no row.
        Dim p As Panel = IIf(i1 < 1000, SSPanel1_0, SSPanel1_2)
        For i As Integer = i1 To i2
            For Each n As String In {"SSCheck1_", "imText1_F", "imText1_T", "Label"}
                If p.Controls(n & i) IsNot Nothing Then p.Controls(n & i).Visible = False
            Next
        Next
    End Sub
#End Region

#Region "検索・キャンセル"
    ''' <summary>
    ''' SSRibbon1_0 runs the search; the other button only reopens the list with the current keys
    ''' reset.
    ''' </summary>
    Private Sub SSRibbon1_Click(sender As Object, e As System.EventArgs) Handles SSRibbon1_0.Click, SSRibbon1_1.Click
        Check_USBKEY()
        Kensaku(CType(sender, GcShapeButton).Name = "SSRibbon1_0")
    End Sub

    ''' <summary>
    ''' Checks the input, then with blnKensaku runs the search of the current kind into the list
    ''' (nothing found clears the measuring screen's figures instead) and saves the filter; both
    ''' buttons go on to show the list with the counts.
    ''' </summary>
    Public Sub Kensaku(ByVal blnKensaku As Boolean)
        Dim msg As String = ""
        Try
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

            ' Code 0 sets no message. Any other code leaves msg non-empty and stops the search
            ' with the form still open.
            Select Case chkNyuryoku()
                Case 3
                    msg = "検索条件が空白の項目があります。" & vbCrLf & "チェックをつけた項目は必ず入力してください。"
                Case 5
                    msg = "桁数オーバーです。"
                Case 7
                    msg = "正しくない値を入力しています。"
                Case 9
                    msg = "検索項目の指定が多すぎます。" & vbCrLf & "※チェックは40個未満にしてください。"
            End Select
            If msg.Length > 0 Then
                setMessage(1, msg)
                Exit Sub
            End If
            If blnKensaku Then
                Select Case cmdsw1
                    Case 0
                        ' In a single-line If, both statements after Else belong to the Else
                        ' branch, so fnc_SpreadChg runs only after the list has been filled.
                        If getData_W() Then frmMainIchiran.clearDrawBarChart2() Else dspMeisai_W() : frmMainIchiran.fnc_SpreadChg()
                        ' The filter is saved whether or not anything was found.
                        updSiborikomi_W()
                        clsRs(mRs6, mRs10, mRs14)
                    Case 1
                        If getData_B() Then frmMainIchiran.clearDrawBarChart2() Else dspMeisai_B() : frmMainIchiran.fnc_SpreadChg()
                        updSiborikomi_B()
                        clsRs(mRs7, mRs11, mRs15)
                    Case 2
                        If getData_J() Then frmMainIchiran.clearDrawBarChart2() Else dspMeisai_J() : frmMainIchiran.fnc_SpreadChg()
                        updSiborikomi_J()
                        clsRs(mRsJ21, mRsJ22)
                    Case 3
                        If getData_O() Then frmMainIchiran.clearDrawBarChart2() Else dspMeisai_O() : frmMainIchiran.fnc_SpreadChg()
                        updSiborikomi_O()
                        clsRs(mRs207, mRs211)
                End Select
            End If
            ' The selected keys are cleared for both buttons.
            ReDim DataKey(0)
            lngKeycnt = 0

            ' The list stays on top while this form closes, then returns to normal stacking.
            frmMainIchiran.TopMost = True
            frmMainIchiran.Show()
            ' Choose is 1-based, as at load. lblSamplesu_1 shows lngSamplesu, which dspMeisaiRs
            ' has set to the number of rows actually shown.
            frmMainIchiran.lblSamplesu_0.Text = Choose(cmdsw1 + 1, lngWcount, lngBcount, lngJcount, lngOcount)
            frmMainIchiran.lblSamplesu_1.Text = lngSamplesu
            Me.Close()      'ShowDialog を終える（Hide では Mono が一覧を無効のままにする）
            frmMainIchiran.TopMost = False

        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.StackTrace)
            ' After any error, the recordsets of every kind are closed; ones already closed are
            ' skipped.
            clsRs(mRs6, mRs10, mRs14, mRs7, mRs11, mRs15, mRsJ21, mRsJ22, mRs207, mRs211)
        Finally
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    Private Sub clsRs(ByVal ParamArray Rs() As ADODB.Recordset)
        For Each r As ADODB.Recordset In Rs
            ' ADO reports State 0 for a closed recordset, so a recordset that is already closed is
            ' skipped.
            If r.State <> 0 Then r.Close()
        Next
    End Sub
#End Region

#Region "明細表示"
    Public Sub dspMeisai_W()
        dspMeisaiRs("TDW", mRs6, mRs10, mRs14, Hash_W)
        ' mRs14 was used as Rs3; closing it here means the later clsRs call in Kensaku skips it.
        mRs14.Close()
    End Sub

    Public Sub dspMeisai_B()
        dspMeisaiRs("TDB", mRs7, mRs11, mRs15, Hash_B)
        mRs15.Close()
    End Sub

    Public Sub dspMeisai_J()
        dspMeisaiRs("TDJ", mRsJ21, mRsJ22, mRsJ23, Hash_J)
    End Sub

    Public Sub dspMeisai_O()
        ' mRs211 is passed for both Rs2 and Rs3.
        dspMeisaiRs("TDO", mRs207, mRs211, mRs211, Hash_O)
    End Sub

    ''' <summary>
    ''' One list row and its keys per sample of Rs1; Rs2 is read in step with Rs1. With the grading
    ''' unit's recordset (Rs3, open for TDW/TDB) a sample shows only when Rs3 holds it too.
    ''' </summary>
    Private Sub dspMeisaiRs(ByVal t As String, ByRef Rs1 As ADODB.Recordset, ByRef Rs2 As ADODB.Recordset, ByRef Rs3 As ADODB.Recordset, ByRef Hash As Hashtable)
        ' i counts the rows written and is also the row index; k is the column that dspMeisai
        ' advances.
        Dim i, k As Long

        ' Both early exits leave the grid and lngSamplesu unchanged.
        If lngSamplesu = 0 Then Exit Sub
        If KensakusData.Length = 0 Then Exit Sub

        Select Case cmdsw1
            Case 0 : frmMainIchiran.dspMeisaiW()
            Case 1 : frmMainIchiran.dspMeisaiB()
            Case 2 : frmMainIchiran.dspMeisaiJ()
            Case 3 : frmMainIchiran.dspMeisaiO()
        End Select

        ' The array is sized above the record count, so every index i that can be written fits.
        ReDim DataKeysv(Rs1.RecordCount + 1)
        With frmMainIchiran.vaSpread1_Sheet1
            ' The grid first gets one row per record and is cut back to the rows written at the
            ' end. For example, 10 records with 3 missing from Rs3 give 7 rows.
            .RowCount = Rs1.RecordCount
            Do Until Rs1.EOF
                Dim soft As Object = Rs1.Fields(t & "_Main.ソフトNo").Value
                Dim smp As Object = Rs1.Fields(t & "_Main.サンプルNo").Value
                ' A closed Rs3 shows every sample. OrElse skips findSample in that case, and a
                ' match leaves Rs3 on that sample for dspMeisai to read.
                If Rs3.State = 0 OrElse findSample(Rs3, t, soft, smp) Then
                    ' Each row starts at column 1.
                    k = 1
                    ' Display items are read from index 1 upward; index 0 is not read.
                    For d As Integer = 1 To UBound(KensakusData)
                        dspMeisai(t, KensakusData(d).Koumoku, i, k, Rs1, Rs2, Rs3, Hash)
                    Next
                    DataKeysv(i).SAMPLENO = fncNullDataL(smp, "0")
                    DataKeysv(i).SOFTNO = fncNullDataL(soft, "0")
                    i += 1
                End If
                Rs1.MoveNext()
                ' Rs2 moves only while it is open and not at its end, so a shorter Rs2 stays on
                ' its last record.
                If Rs2.State <> 0 AndAlso Not Rs2.EOF Then Rs2.MoveNext()
            Loop
            .RowCount = i
        End With
        spMeisaicnt = i
        lngSamplesu = i
    End Sub

    Private Function findSample(ByRef Rs As ADODB.Recordset, ByVal t As String, ByVal soft As Object, ByVal smp As Object) As Boolean
        ' Each call scans from the first record, so the work grows with the size of Rs1 times the
        ' size of Rs3. On a match the cursor is left on the matching record.
        Rs.MoveFirst()
        Do Until Rs.EOF
            If Rs.Fields(t & "_Main.ソフトNo").Value = soft AndAlso Rs.Fields(t & "_Main.サンプルNo").Value = smp Then Return True
            Rs.MoveNext()
        Loop
        Return False
    End Function
#End Region

#Region "入力チェック"
    '----------------------------------------------------------------------
    '機能：入力チェック
    '戻り値：クリア=0 ,未入力=3 ,桁数オーバー=5 ,正しくない値=7 ,指定が多すぎる=9
    '----------------------------------------------------------------------
    Private Function chkNyuryoku() As Integer
        Dim cnt As Integer
        Dim r As Integer
        For Each p As Panel In {SSPanel1_0, SSPanel1_2}
            For Each c As Control In p.Controls
                If TypeOf c Is GcCheckBox AndAlso CType(c, GcCheckBox).Checked Then
                    ' "SSCheck1_" is nine characters, so the number starts at the tenth; for
                    ' example, SSCheck1_1125 gives 1125.
                    Dim i As Integer = CInt(Mid(c.Name, 10))
                    Dim F As Object = p.Controls("imText1_F" & i)
                    Dim T As Object = p.Controls("imText1_T" & i)
                    cnt += 1
                    If TypeOf F Is GcDateTime Then
                        r = chkDate(F, T)
                    ElseIf TypeOf F Is GcComboBox Then
                        r = chkList(F)
                        ' T is Nothing for lists that have only a start box, and those lists are
                        ' checked on F alone.
                        If r = 0 And T IsNot Nothing Then r = chkList(T)
                    Else
                        ' The single numbers must come before the "Is < 1000" case, which would
                        ' otherwise catch them.
                        Select Case i
                            Case 11 : r = chkMoji(F, T, 99)     'ロットNo
                            Case 3 : r = chkSuuti(F, T, 12)     '受付コード
                            Case 8 : r = chkSuuti(F, T, 4)      '年産
                            Case 19 : r = chkSuuti(F, T, 5)     '測定粒数
                            Case Is < 1000 : r = chkSuuti(F, T, 8)
                            Case 1122 To 1124 : r = chkSuuti(F, T, 50)
                            Case 1125, 1126 : r = chkSuuti(F, T, 1, 3)  '平均回数
                            Case Else : r = chkSuuti(F, T, 5, 2000)
                        End Select
                    End If
                    ' The first failing row ends the check, so the count limit is tested only when
                    ' every checked row passes.
                    If r <> 0 Then Return r
                End If
            Next
        Next
        ' 40 or more checked rows give 9, so at most 39 are allowed.
        Return IIf(cnt >= 40, 9, 0)
    End Function

    '文字チェック（未入力=3 ,長さオーバー=5）
    Private Function chkMoji(ByVal F As Object, ByVal T As Object, ByVal DLen As Integer) As Integer
        ' Blanks in either box are reported before length, so if F is too long and T is blank, the
        ' result is 3 on T.
        For Each c In {F, T}
            If c.Text.Trim.Length = 0 Then Return chkErr(c, 3)
        Next
        For Each c In {F, T}
            If c.Text.Trim.Length > DLen Then Return chkErr(c, 5)
        Next
        Return 0
    End Function

    '数値チェック（数値ではない=7 ,最大データ超え=5）
    Private Function chkSuuti(ByVal F As Object, ByVal T As Object, ByVal DLen As Integer, Optional ByVal MaxData As Decimal = 0) As Integer
        Dim r As Integer = chkMoji(F, T, DLen)
        If r <> 0 Then Return r
        For Each c In {F, T}
            If IsNumeric(c.Text) = False Then Return chkErr(c, 7)
        Next
        For Each c In {F, T}
            ' This appends a digit to the control's text after the length check; for example,
            ' "12." becomes "12.0".
            If c.Text.EndsWith(".") Then c.Text = c.Text & "0"
        Next
        For Each c In {F, T}
            ' A MaxData of 0 means no upper limit. With 2000, the value 2000.5 returns 5.
            If MaxData > 0 AndAlso CDec(c.Text) > MaxData Then Return chkErr(c, 5)
        Next
        Return 0
    End Function

    '日付範囲チェック（未入力=3 ,日付ではない・開始＞終了=7）
    Private Function chkDate(ByVal F As GcDateTime, ByVal T As GcDateTime) As Integer
        For Each c In {F, T}
            If c.Text = "____/__/__" Then Return chkErr(c, 3)
        Next
        For Each c In {F, T}
            If IsDate(c.Text) = False Then Return chkErr(c, 7)
        Next
        ' Equal dates pass; a start date after the end date is reported on the start box.
        If CDate(F.Text) > CDate(T.Text) Then Return chkErr(F, 7)
        Return 0
    End Function

    'リスト未入力チェック
    Private Function chkList(ByVal F As GcComboBox) As Integer
        If F.Text.Trim.Length = 0 Then Return chkErr(F, 3)
        Return 0
    End Function

    Private Function chkErr(ByVal c As Object, ByVal r As Integer) As Integer
        ' Only a visible control gets focus and selection, but the code is returned either way.
        If c.Visible Then
            c.Select()
            c.SelectAll()
        End If
        Return r
    End Function
#End Region

    Private Sub SSRibbon4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SSRibbon4_0.Click, SSRibbon4_1.Click
        'タブの切り替え
        Me.SuspendLayout()
        ' Exactly one of the two panels is visible after the switch.
        SSPanel1_0.Visible = (CType(sender, Control).Name = "SSRibbon4_0")
        SSPanel1_2.Visible = Not SSPanel1_0.Visible
        Me.ResumeLayout()
    End Sub

    '選択のみのリスト（文字の入力は受け付けない）
    Private Sub ComboBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles imText1_F1120.KeyPress, imText1_T9.KeyPress, imText1_F9.KeyPress, imText1_F1121.KeyPress, imText1_T10.KeyPress, imText1_F10.KeyPress, imText1_F16.KeyPress, imText1_F15.KeyPress, imText1_T15.KeyPress, imText1_F18.KeyPress, imText1_T16.KeyPress, imText1_F17.KeyPress, imText1_T17.KeyPress, imText1_T18.KeyPress
        e.KeyChar = Chr(0)
    End Sub

    '戻る（一覧から測定画面へ）
    Private Sub SSRibbon1_7_Click(sender As Object, e As EventArgs) Handles SSRibbon1_7.Click
        ' Goes back to the list without searching, then enables the list's TimerAutoExit.
        frmMainIchiran.TopMost = True
        frmMainIchiran.Show()
        Me.Close()
        frmMainIchiran.TopMost = False
        frmMainIchiran.TimerAutoExit.Enabled = True
    End Sub

End Class
