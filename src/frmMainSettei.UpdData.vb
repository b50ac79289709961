Imports ADODB
Imports System.IO     'File Io 用

Partial Public Class frmMainSettei
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Marks the clicked ribbon button. It builds a zeroed flag array, sets the entry whose index
    ''' matches the button's name suffix to 1, and hands each of the six buttons its flag through
    ''' SSR_ImageChg. The clicked one gets 1 and the rest get 0. A button whose Tag equals 1 takes
    ''' the empty Case 1 branch, so no images change.
    ''' </summary>
    Private Sub SSRibbon5_OPTION(ByVal OptionCtl As GrapeCity.Win.Buttons.GcShapeButton)

        Dim intIroNo() As Short
        Select Case OptionCtl.Tag
            Case 1
            Case Else
                ' ReDim(7) gives eight slots, indexes 0 to 7, and they are zeroed explicitly
                ' below. Only indexes 0 to 5 are passed on.
                ReDim intIroNo(7)

                intIroNo(0) = 0
                intIroNo(1) = 0
                intIroNo(2) = 0
                intIroNo(3) = 0
                intIroNo(4) = 0
                intIroNo(5) = 0
                intIroNo(6) = 0
                intIroNo(7) = 0


                ' A name that matches no case leaves every flag at 0, so all six buttons receive
                ' 0.
                Select Case OptionCtl.Name
                    Case "SSRibbon5_0"
                        intIroNo(0) = 1
                    Case "SSRibbon5_1"
                        intIroNo(1) = 1
                    Case "SSRibbon5_2"
                        intIroNo(2) = 1
                    Case "SSRibbon5_3"
                        intIroNo(3) = 1
                    Case "SSRibbon5_4"
                        intIroNo(4) = 1
                    Case "SSRibbon5_5"
                        intIroNo(5) = 1
                End Select

                SSR_ImageChg(SSRibbon5_0, intIroNo(0))
                SSR_ImageChg(SSRibbon5_1, intIroNo(1))
                SSR_ImageChg(SSRibbon5_2, intIroNo(2))
                SSR_ImageChg(SSRibbon5_3, intIroNo(3))
                SSR_ImageChg(SSRibbon5_4, intIroNo(4))
                SSR_ImageChg(SSRibbon5_5, intIroNo(5))

        End Select

    End Sub

    ''' <summary>
    ''' Shared MouseDown handler for the six SSRibbon5 buttons. It first updates the button images
    ''' through SSRibbon5_OPTION. It then shows the spreadsheet with the same suffix, hides the
    ''' others, and records that suffix in spIndex. A sender that is not a GcShapeButton makes
    ''' DirectCast throw.
    ''' </summary>
    Private Sub SSRibbon5_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SSRibbon5_5.MouseDown, SSRibbon5_4.MouseDown, SSRibbon5_3.MouseDown, SSRibbon5_2.MouseDown, SSRibbon5_1.MouseDown, SSRibbon5_0.MouseDown
        Dim wkSelect As GrapeCity.Win.Buttons.GcShapeButton = DirectCast(sender, GrapeCity.Win.Buttons.GcShapeButton)
        SSRibbon5_OPTION(wkSelect)

        ' Each branch follows one pattern. For example, SSRibbon5_3 shows vaSpread1_3, hides
        ' vaSpread1_0–2, 4, 5 and 6, and sets spIndex to 3. The SSRibbon6 buttons and SSCommand1_2
        ' are shown in every branch. vaSpread1_6 is hidden in every branch.
        Select Case wkSelect.Name
            Case "SSRibbon5_0"
                vaSpread1_0.Visible = True
                SSRibbon6_0.Visible = True
                SSRibbon6_1.Visible = True
                SSRibbon6_2.Visible = True
                SSCommand1_2.Visible = True

                vaSpread1_1.Visible = False
                vaSpread1_2.Visible = False
                vaSpread1_3.Visible = False
                vaSpread1_4.Visible = False
                vaSpread1_5.Visible = False
                vaSpread1_6.Visible = False
                spIndex = 0

            Case "SSRibbon5_1"
                vaSpread1_1.Visible = True
                SSRibbon6_0.Visible = True
                SSRibbon6_1.Visible = True
                SSRibbon6_2.Visible = True
                SSCommand1_2.Visible = True

                vaSpread1_0.Visible = False
                vaSpread1_2.Visible = False
                vaSpread1_3.Visible = False
                vaSpread1_4.Visible = False
                vaSpread1_5.Visible = False
                vaSpread1_6.Visible = False
                spIndex = 1
            Case "SSRibbon5_2"
                vaSpread1_2.Visible = True
                SSRibbon6_0.Visible = True
                SSRibbon6_1.Visible = True
                SSRibbon6_2.Visible = True
                SSCommand1_2.Visible = True

                vaSpread1_0.Visible = False
                vaSpread1_1.Visible = False
                vaSpread1_3.Visible = False
                vaSpread1_4.Visible = False
                vaSpread1_5.Visible = False
                vaSpread1_6.Visible = False
                spIndex = 2

            Case "SSRibbon5_3"
                vaSpread1_3.Visible = True
                SSRibbon6_0.Visible = True
                SSRibbon6_1.Visible = True
                SSRibbon6_2.Visible = True
                SSCommand1_2.Visible = True

                vaSpread1_0.Visible = False
                vaSpread1_1.Visible = False
                vaSpread1_2.Visible = False
                vaSpread1_4.Visible = False
                vaSpread1_5.Visible = False
                vaSpread1_6.Visible = False
                spIndex = 3

            Case "SSRibbon5_4"
                vaSpread1_4.Visible = True
                SSRibbon6_0.Visible = True
                SSRibbon6_1.Visible = True
                SSRibbon6_2.Visible = True
                SSCommand1_2.Visible = True

                vaSpread1_0.Visible = False
                vaSpread1_1.Visible = False
                vaSpread1_2.Visible = False
                vaSpread1_3.Visible = False
                vaSpread1_5.Visible = False
                vaSpread1_6.Visible = False
                spIndex = 4

            Case "SSRibbon5_5"
                vaSpread1_5.Visible = True
                SSRibbon6_0.Visible = True
                SSRibbon6_1.Visible = True
                SSRibbon6_2.Visible = True
                SSCommand1_2.Visible = True

                vaSpread1_0.Visible = False
                vaSpread1_1.Visible = False
                vaSpread1_2.Visible = False
                vaSpread1_3.Visible = False
                vaSpread1_4.Visible = False
                vaSpread1_6.Visible = False
                spIndex = 5

            ' For an unknown name, visibility and spIndex keep their previous values.
            Case Else

        End Select

    End Sub

    ''' <summary>
    ''' Lets the user pick a folder and copies it into txtDirname. strDirname, a field shared with
    ''' other code, takes the dialog's return value even when the text box is left unchanged.
    ''' </summary>
    Private Sub cmdFsentaku_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFsentaku.Click
        ' The form is disabled while the dialog is open so the user cannot act on it, and it is
        ' re-enabled once ShowFolderDialog returns.
        Me.Enabled = False
        ' f starts at 1 and is checked again after the call. The text box is updated only if it is
        ' still 1 and the returned path is non-empty.
        Dim f As Integer = 1
        strDirname = ShowFolderDialog(System.Environment.SpecialFolder.Desktop.ToString, f, "フォルダ選択")

        Me.Enabled = True
        If strDirname <> "" And f = 1 Then
            txtDirname.Text = strDirname
        Else
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Saves the screen's settings. It concatenates one UPDATE statement for the 初期値 row with ID 1
    ''' and executes it on the ADODB connection mCn1. Several shared fields are assigned along the
    ''' way, so they reflect the form even if Execute later raises an error. No error handling is
    ''' present, so database errors reach the caller.
    ''' </summary>
    Public Function updData() As Integer
        Dim strSql As String
        Dim STR1 As String

        ' The communication speed is fixed at 115200 whatever the form shows. The two COM values
        ' come from text boxes through implicit conversion and are written into the SQL unquoted.
        lngSokudo = 115200
        intRs = txtRS232C.Text
        intRss = txtRS232CS.Text

        strSql = ""
        strSql = "UPDATE 初期値 SET "
        strSql = strSql & "      初期値.通信速度 = " & lngSokudo
        ' CStr of a Boolean yields "True" or "False", which goes into the SQL as a bare literal.
        ' For example, a checked chkHyouji_0 produces "表示受付番号 = True".
        strSql = strSql & "    , 初期値.表示受付番号 = " & CStr(chkHyouji_0.Checked)
        strSql = strSql & "    , 初期値.表示食味計測定No = " & CStr(chkHyouji_1.Checked)
        strSql = strSql & "    , 初期値.COM穀粒判別器 = " & intRs
        strSql = strSql & "    , 初期値.COM食味計 = " & intRss
        strSql = strSql & "    , 初期値.表示受付コード = " & CStr(chkHyouji_2.Checked)
        strSql = strSql & "    , 初期値.表示測定日付 = " & CStr(chkHyouji_3.Checked)
        strSql = strSql & "    , 初期値.表示食味計測定日付 = " & CStr(chkHyouji_4.Checked)
        strSql = strSql & "    , 初期値.表示受付日付 = " & CStr(chkHyouji_6.Checked)
        strSql = strSql & "    , 初期値.表示年産 = " & CStr(chkHyouji_7.Checked)
        strSql = strSql & "    , 初期値.表示ロットNo = " & CStr(chkHyouji_8.Checked)
        strSql = strSql & "    , 初期値.表示品位 = " & CStr(chkHyouji_9.Checked)
        strSql = strSql & "    , 初期値.表示品種名 = " & CStr(chkHyouji_10.Checked)
        strSql = strSql & "    , 初期値.表示自由項目日付 = " & CStr(chkHyouji_11.Checked)
        strSql = strSql & "    , 初期値.表示自由項目小数点１ = " & CStr(chkHyouji_12.Checked)
        strSql = strSql & "    , 初期値.表示自由項目小数点２ = " & CStr(chkHyouji_13.Checked)
        strSql = strSql & "    , 初期値.表示自由項目１ = " & CStr(chkHyouji_14.Checked)
        strSql = strSql & "    , 初期値.表示自由項目２ = " & CStr(chkHyouji_15.Checked)
        strSql = strSql & "    , 初期値.表示自由項目３ = " & CStr(chkHyouji_16.Checked)
        strSql = strSql & "    , 初期値.表示自由項目４ = " & CStr(chkHyouji_17.Checked)
        strSql = strSql & "    , 初期値.表示メモ = " & CStr(chkHyouji_18.Checked)
        strSql = strSql & "    , 初期値.表示米鑑定受付番号 = " & CStr(chkHyouji_19.Checked)
        strSql = strSql & "    , 初期値.表示米鑑定測定日付 = " & CStr(chkHyouji_20.Checked)
        strSql = strSql & "    , 初期値.検索自由項目連動 = " & CStr(chkJiyuuKensaku_0.Checked)
        strSql = strSql & "    , 初期値.表示穀粒判別器整粒 = " & CStr(chkKokuryuHyoujiSeiryu.Checked)
        strSql = strSql & "    , 初期値.表示穀粒判別器完全粒 = " & CStr(chkKokuryuHyoujiKanzenRyu.Checked)
        strSql = strSql & "    , 初期値.表示穀粒判別器機械鑑定 = " & CStr(chkKokuryuHyoujiKikaiHantei.Checked)
        ' Free text is wrapped in single quotes with each embedded quote doubled. For example,
        ' ab'c becomes 'ab''c', which keeps the literal closed.
        strSql = strSql & "    , 初期値.自由項目日付名称 = '" & Replace(txtJkoumoku_0.Text, "'", "''") & "'"
        strSql = strSql & "    , 初期値.自由項目小数点名称１ = '" & Replace(txtJkoumoku_1.Text, "'", "''") & "'"
        strSql = strSql & "    , 初期値.自由項目小数点名称２ = '" & Replace(txtJkoumoku_2.Text, "'", "''") & "'"
        strSql = strSql & "    , 初期値.自由項目名称１ = '" & Replace(txtJkoumoku_3.Text, "'", "''") & "'"
        strSql = strSql & "    , 初期値.自由項目名称２ = '" & Replace(txtJkoumoku_4.Text, "'", "''") & "'"
        strSql = strSql & "    , 初期値.自由項目名称３ = '" & Replace(txtJkoumoku_5.Text, "'", "''") & "'"
        strSql = strSql & "    , 初期値.自由項目名称４ = '" & Replace(txtJkoumoku_6.Text, "'", "''") & "'"
        strSql = strSql & "    , 初期値.単票ヘッダー = '" & Replace(txtTitle_0.Text, "'", "''") & "'"
        strSql = strSql & "    , 初期値.単票フッター = '" & Replace(txtTitle_1.Text, "'", "''") & "'"
        strSql = strSql & "    , 初期値.帳票ヘッダー = '" & Replace(txtTitle_2.Text, "'", "''") & "'"
        strSql = strSql & "    , 初期値.帳票フッター = '" & Replace(txtTitle_3.Text, "'", "''") & "'"

        ' Packs five check boxes into a bit mask: SSCheck1000 is 1, SSCheck1001 is 2, SSCheck1002
        ' is 4, SSCheck1003 is 8 and SSCheck1004 is 16. For example, with 1000 and 1002 checked
        ' the value is 1 + 4 = 5. The range is 0 to 31. Reading code must use the same bit order.
        MasFlags_B = 0
        If SSCheck1000.Checked = True Then MasFlags_B = MasFlags_B + 1
        If SSCheck1001.Checked = True Then MasFlags_B = MasFlags_B + 2
        If SSCheck1002.Checked = True Then MasFlags_B = MasFlags_B + 4
        If SSCheck1003.Checked = True Then MasFlags_B = MasFlags_B + 8
        If SSCheck1004.Checked = True Then MasFlags_B = MasFlags_B + 16
        strSql = strSql & " , 初期値.FLAGS_うるち玄米 = " & MasFlags_B

        ' This mask uses only four check boxes, so its range is 0 to 15.
        MasFlags_W = 0
        If SSCheck1100.Checked = True Then MasFlags_W = MasFlags_W + 1
        If SSCheck1101.Checked = True Then MasFlags_W = MasFlags_W + 2
        If SSCheck1102.Checked = True Then MasFlags_W = MasFlags_W + 4
        If SSCheck1103.Checked = True Then MasFlags_W = MasFlags_W + 8
        strSql = strSql & " , 初期値.FLAGS_うるち精米 = " & MasFlags_W

        ' Five bits again, with the same weights as MasFlags_B, from the SSCheck1200 series.
        MasFlags_J = 0
        If SSCheck1200.Checked = True Then MasFlags_J = MasFlags_J + 1
        If SSCheck1201.Checked = True Then MasFlags_J = MasFlags_J + 2
        If SSCheck1202.Checked = True Then MasFlags_J = MasFlags_J + 4
        If SSCheck1203.Checked = True Then MasFlags_J = MasFlags_J + 8
        If SSCheck1204.Checked = True Then MasFlags_J = MasFlags_J + 16
        strSql = strSql & " , 初期値.FLAGS_醸造用玄米 = " & MasFlags_J

        ' Five bits from the SSCheck1300 series, range 0 to 31.
        MasFlags_O = 0
        If SSCheck1300.Checked = True Then MasFlags_O = MasFlags_O + 1
        If SSCheck1301.Checked = True Then MasFlags_O = MasFlags_O + 2
        If SSCheck1302.Checked = True Then MasFlags_O = MasFlags_O + 4
        If SSCheck1303.Checked = True Then MasFlags_O = MasFlags_O + 8
        If SSCheck1304.Checked = True Then MasFlags_O = MasFlags_O + 16
        strSql = strSql & " , 初期値.FLAGS_その他 = " & MasFlags_O

        ' The label texts are stored in shared fields first, then quoted into the SQL below. The
        ' fields keep the raw text, without doubled quotes.
        MasName_Syokumi = SSTextBox1300.Text
        MasName_Tanpaku = SSTextBox1301.Text
        MasName_Suibun = SSTextBox1302.Text
        MasName_Amylose = SSTextBox1303.Text
        MasName_Shibousando = SSTextBox1304.Text
        MasName_Sokutei = SSTextBox1305.Text

        strSql = strSql & " , 初期値.名称食味値 = '" & Replace(MasName_Syokumi, "'", "''") & "'"
        strSql = strSql & " , 初期値.名称タンパク質 = '" & Replace(MasName_Tanpaku, "'", "''") & "'"
        strSql = strSql & " , 初期値.名称水分 = '" & Replace(MasName_Suibun, "'", "''") & "'"
        strSql = strSql & " , 初期値.名称アミロース = '" & Replace(MasName_Amylose, "'", "''") & "'"
        strSql = strSql & " , 初期値.名称脂肪酸度 = '" & Replace(MasName_Shibousando, "'", "''") & "'"
        strSql = strSql & " , 初期値.名称測定名称 = '" & Replace(MasName_Sokutei, "'", "''") & "'"

        ' Builds a six-character string of 0s and 1s, one per check box, in this fixed order:
        ' chkKomeKanteiDispSuibun, Nagasa, Haba, Atumi, Hakudo, Suibun. For example, only the
        ' first and last checked gives "100001". Each step also sets the matching shared Boolean,
        ' so the string and the fields always agree.
        STR1 = ""
        If chkKomeKanteiDispSuibun.Checked = True Then
            KomeKanteiHyouji_Suibun = True
            STR1 = STR1 & "1"
        Else
            KomeKanteiHyouji_Suibun = False
            STR1 = STR1 & "0"
        End If

        If chkKomeKanteiPrintNagasa.Checked = True Then
            KomeKanteiPrint_Nagasa = True
            STR1 = STR1 & "1"
        Else
            KomeKanteiPrint_Nagasa = False
            STR1 = STR1 & "0"
        End If
        If chkKomeKanteiPrintHaba.Checked = True Then
            KomeKanteiPrint_Haba = True
            STR1 = STR1 & "1"
        Else
            KomeKanteiPrint_Haba = False
            STR1 = STR1 & "0"
        End If
        If chkKomeKanteiPrintAtumi.Checked = True Then
            KomeKanteiPrint_Atsumi = True
            STR1 = STR1 & "1"
        Else
            KomeKanteiPrint_Atsumi = False
            STR1 = STR1 & "0"
        End If
        If chkKomeKanteiPrintHakudo.Checked = True Then
            KomeKanteiPrint_Hakudo = True
            STR1 = STR1 & "1"
        Else
            KomeKanteiPrint_Hakudo = False
            STR1 = STR1 & "0"
        End If
        If chkKomeKanteiPrintSuibun.Checked = True Then
            KomeKanteiPrint_Suibun = True
            STR1 = STR1 & "1"
        Else
            KomeKanteiPrint_Suibun = False
            STR1 = STR1 & "0"
        End If
        strSql = strSql & " , 初期値.FLAGS_米鑑定表示項目 = '" & STR1 & "'"

        ' The unit switch is stored in two forms: Unit_KokuryuOrKomeKantei as 0 or 1, and the
        ' column as the quoted text '0' or '1'. Any state other than gcrbKirikae_Kokuryu checked
        ' counts as 1.
        If gcrbKirikae_Kokuryu.Checked = True Then
            Unit_KokuryuOrKomeKantei = 0
            strSql = strSql & " , 初期値.穀粒米鑑定ユニット切り替え = '0'"
        Else
            Unit_KokuryuOrKomeKantei = 1
            strSql = strSql & " , 初期値.穀粒米鑑定ユニット切り替え = '1'"
        End If

        ' QRCode_Show is not read from a control in this method. Its current field value is
        ' written as set elsewhere, and it goes unquoted.
        strSql = strSql & " , 初期値.QRコード表示有無 = " & QRCode_Show

        ' 初期状態 is set to 1 on every save.
        strSql = strSql & " , 初期値.初期状態 = 1"

        ' Only the row with ID 1 is targeted. If that row is absent, nothing is updated and this
        ' code raises no error.
        strSql = strSql & " WHERE 初期値.ID = 1;"

        ' The statement runs as plain text through the ADODB connection mCn1, and no record set is
        ' read back.
        mCn1.Execute(strSql, , CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Fills vaSpread1_0_Sheet1 from MenuData1. When intRsw is 1 the sheet is emptied. Otherwise
    ''' there is one row per entry 0 to intCount: code in column 0, name in column 1, and the text
    ''' "1" or "0" from blnsiyou in column 2. For example, intCount = 2 gives 3 rows. MenuData1 must
    ''' hold at least intCount + 1 entries.
    ''' </summary>
    Private Sub SetHini()
        Dim i As Integer

        With vaSpread1_0_Sheet1

            If intRsw = 1 Then
                .RowCount = 0
            Else
                .RowCount = intCount + 1

                For i = 0 To intCount
                    .Cells(i, 0).Text = CStr(MenuData1(i).lngCode)
                    .Cells(i, 1).Text = MenuData1(i).strMeisyou
                    If MenuData1(i).blnsiyou = True Then
                        .Cells(i, 2).Text = CStr(1)
                    Else
                        .Cells(i, 2).Text = CStr(0)
                    End If
                Next i

                ' Sets every filled row, from 0 to RowCount − 1, to a height of 32 in one call.
                .Rows(0, .RowCount - 1).Height = 32
            End If
        End With
    End Sub


    ''' <summary>
    ''' Same pattern as SetHini, but it reads MenuData2, intRsw2 and intCount2 and fills
    ''' vaSpread1_1_Sheet1. Column 2 again gets the text "1" or "0".
    ''' </summary>
    Private Sub SetHinsyu()
        Dim i As Integer
        With vaSpread1_1_Sheet1
            If intRsw2 = 1 Then
                .RowCount = 0
            Else
                .RowCount = intCount2 + 1
                For i = 0 To intCount2
                    .Cells(i, 0).Text = CStr(MenuData2(i).lngCode)
                    .Cells(i, 1).Text = MenuData2(i).strMeisyou
                    If MenuData2(i).blnsiyou = True Then
                        .Cells(i, 2).Text = CStr(1)
                    Else
                        .Cells(i, 2).Text = CStr(0)
                    End If
                Next i
                .Rows(0, .RowCount - 1).Height = 32
            End If
        End With
    End Sub

    ''' <summary>
    ''' Fills vaSpread1_2_Sheet1 from MenuData3 under intRsw3 and intCount3. Unlike the two routines
    ''' above, column 2 gets the integer Value 1 or 0 instead of text.
    ''' </summary>
    Private Sub SetJiyuu1()
        Dim i As Integer
        With vaSpread1_2_Sheet1
            If intRsw3 = 1 Then
                .RowCount = 0
            Else
                .RowCount = intCount3 + 1
                For i = 0 To intCount3
                    .Cells(i, 0).Text = CStr(MenuData3(i).lngCode)
                    .Cells(i, 1).Text = MenuData3(i).strMeisyou
                    If MenuData3(i).blnsiyou = True Then
                        .Cells(i, 2).Value = 1
                    Else
                        .Cells(i, 2).Value = 0
                    End If
                Next i
                .Rows(0, .RowCount - 1).Height = 32

            End If

        End With
    End Sub

    ''' <summary>
    ''' Same as SetJiyuu1, for MenuData4, intRsw4, intCount4 and vaSpread1_3_Sheet1. Column 2 gets
    ''' an integer Value.
    ''' </summary>
    Private Sub SetJiyuu2()
        Dim i As Integer
        With vaSpread1_3_Sheet1
            If intRsw4 = 1 Then
                .RowCount = 0
            Else
                .RowCount = intCount4 + 1
                For i = 0 To intCount4
                    .Cells(i, 0).Text = CStr(MenuData4(i).lngCode)
                    .Cells(i, 1).Text = MenuData4(i).strMeisyou
                    If MenuData4(i).blnsiyou = True Then
                        .Cells(i, 2).Value = 1
                    Else
                        .Cells(i, 2).Value = 0
                    End If
                Next i
                .Rows(0, .RowCount - 1).Height = 32

            End If

        End With
    End Sub

    ''' <summary>
    ''' Same as SetJiyuu1, for MenuData5, intRsw5, intCount5 and vaSpread1_4_Sheet1.
    ''' </summary>
    Private Sub SetJiyuu3()
        Dim i As Integer
        With vaSpread1_4_Sheet1
            If intRsw5 = 1 Then
                .RowCount = 0
            Else
                .RowCount = intCount5 + 1
                For i = 0 To intCount5
                    .Cells(i, 0).Text = CStr(MenuData5(i).lngCode)
                    .Cells(i, 1).Text = MenuData5(i).strMeisyou
                    If MenuData5(i).blnsiyou = True Then
                        .Cells(i, 2).Value = 1
                    Else
                        .Cells(i, 2).Value = 0
                    End If
                Next i
                .Rows(0, .RowCount - 1).Height = 32

            End If

        End With
    End Sub

    ''' <summary>
    ''' Same as SetJiyuu1, for MenuData6, intRsw6, intCount6 and vaSpread1_5_Sheet1. No routine here
    ''' fills vaSpread1_6.
    ''' </summary>
    Private Sub SetJiyuu4()
        Dim i As Integer
        With vaSpread1_5_Sheet1
            If intRsw6 = 1 Then
                .RowCount = 0
            Else
                .RowCount = intCount6 + 1
                For i = 0 To intCount6
                    ' lngCode is assigned to Text without CStr, so it goes through Visual Basic's
                    ' implicit conversion to a string.
                    .Cells(i, 0).Text = MenuData6(i).lngCode
                    .Cells(i, 1).Text = MenuData6(i).strMeisyou
                    If MenuData6(i).blnsiyou = True Then
                        .Cells(i, 2).Value = 1
                    Else
                        .Cells(i, 2).Value = 0
                    End If
                Next i
                .Rows(0, .RowCount - 1).Height = 32
            End If

        End With
    End Sub

End Class
