' Validates the checked search conditions on the form before they are used. chkNyuryoku walks the
' checkboxes on SSPanel1_0 and builds each control name from a loop index ("SSCheck1_" for the
' box, "imText1_F"/"imText1_T" for the from/to inputs). Each checked item goes to a checker chosen
' by index: numeric, date range, combo not empty, or text length. It then passes a running count
' of checked items, by reference, to one of two routines that do the same for SSPanel1_2, chosen
' by cmdsw1/cmdsw2. The checkers return 0 on success or 3 (empty), 5 (too long or over maximum) or
' 7 (not numeric, bad date or reversed range), and move focus to the visible control at fault; the
' first nonzero code ends the whole scan.
Imports GrapeCity.Win.Editors
Imports GrapeCity.Win.Buttons
Partial Public Class frmS0015
    Inherits System.Windows.Forms.Form

    '----------------------------------------------------------------------
    '機能：入力チェック
    '
    '戻り値：クリア=0 , エラー=9
    '----------------------------------------------------------------------
    Private Function chkNyuryoku() As Integer

        ' intIndex is both the loop counter and the numeric suffix of every control name looked
        ' up, so the form must have controls named with each index in the ranges used below.
        Dim intIndex As Integer
        ' intCheckCount counts checked items on this panel, then is passed ByRef to the SSPanel1_2
        ' routine, which keeps adding to it before the limit test at the end.
        Dim intCheckCount As Integer
        Dim RtnStatus As Integer

        ' Controls(name) returns a plain Control, and assigning it here converts it to GcCheckBox;
        ' if no control has that name the lookup gives Nothing and reading Checked throws.
        Dim GcCheck As GrapeCity.Win.Buttons.GcCheckBox = Nothing

        intIndex = 0
        intCheckCount = 0
        RtnStatus = 0

        With SSPanel1_0
            ' Indexes 0 to 19 are scanned, except 6, which is skipped before its checkbox is even
            ' looked up.
            For intIndex = 0 To 19
                '前後処理機能は飛ばす
                If intIndex <> 6 Then
                    '----------チェックボックス処理----------
                    GcCheck = Nothing
                    GcCheck = .Controls("SSCheck1_" & intIndex)

                    If GcCheck.Checked = False Then
                        ' An unchecked item jumps to J20 just before Next, so it is neither
                        ' counted nor validated; RtnStatus is still 0 here because any nonzero
                        ' value has already been returned.
                        GoTo J20
                    End If

                    '選択されている場合
                    intCheckCount = intCheckCount + 1
                    '----------------------------------------

                    Select Case intIndex
                        ' Pairs sent to chkSuuti with only a length of 8 and no maximum, so any
                        ' numeric value of up to 8 trimmed characters passes, e.g. "123456.7".
                        Case 0, 1, 2, 13, 14    '00:マシピッチ の場合 ・ 01:熱間仕上機ニップルピッチ の場合 ・ 02:冷間仕上機ニップルピッチ の場合 ・ 13:冷間圧延機ニップルピッチ の場合 ・ 14:酸洗工程 の場合
                            RtnStatus = chkSuuti(.Controls("imText1_F" & intIndex), .Controls("imText1_T" & intIndex), 8)   '整数・小数第一位入力

                        Case 3      '03:寸切り時間 の場合
                            ' Same numeric check with a 12-character limit and no maximum.
                            RtnStatus = chkSuuti(.Controls("imText1_F" & intIndex), .Controls("imText1_T" & intIndex), 12)   '整数・小数第一位入力

                        Case 4, 5, 6, 7, 12   '04:掛かり時間 の場合 ・ 05:仕上時間 の場合 ・ 06:回転時間 の場合 ・ 12:スキンパス の場合
                            ' chkDate takes GcDateTime parameters, so the controls for these
                            ' indexes must be date editors or the conversion at this call fails;
                            ' From must not be later than To.
                            RtnStatus = chkDate(.Controls("imText1_F" & intIndex), .Controls("imText1_T" & intIndex))

                        Case 8   '8:鋼番上 の場合
                            ' Numeric, at most 4 characters, no maximum: "9999" passes, "10000"
                            ' returns 5.
                            RtnStatus = chkSuuti(.Controls("imText1_F" & intIndex), .Controls("imText1_T" & intIndex), 4)

                        Case 19    '19:回転時間 の場合
                            ' Numeric, at most 5 characters, no maximum.
                            RtnStatus = chkSuuti(.Controls("imText1_F" & intIndex), .Controls("imText1_T" & intIndex), 5)

                        Case 9, 10, 15, 16, 17, 18  '09:日付 の場合 ・ 10:回数 の場合 ・ 15:コイル№1 の場合 ・16:寸法№1 の場合 ・ 17:備考1 の場合 ・ 18:備考2 の場合
                            ' Two-argument chkList: both combos must have non-blank text; the
                            ' chosen value itself is not checked.
                            RtnStatus = chkList(.Controls("imText1_F" & intIndex), .Controls("imText1_T" & intIndex))

                        Case 11    '11:鋼種 の場合 
                            ' Text check only, so any characters are accepted up to 99 after
                            ' trimming.
                            RtnStatus = chkMoji(.Controls("imText1_F" & intIndex), .Controls("imText1_T" & intIndex), 99)  '文字チェック

                    End Select

                    '----------エラーチェック----------
                    If RtnStatus <> 0 Then
                        ' The first failing item returns at once, so the SSPanel1_2 routines never
                        ' run and the count stays partial.
                        Return RtnStatus
                    End If
                    '----------------------------------

                End If

' Jump target for unchecked items; reaching it just moves on to the next index.
J20:
            Next intIndex

        End With

        '生産実績ラインの時
        If cmdsw1 = 0 Or cmdsw2 = 2 Then
            ' Or evaluates both tests; when cmdsw1 is 1 and cmdsw2 is 2 this branch wins over the
            ' one below.
            RtnStatus = fnc_SeimaiNyuryokuChk(intCheckCount)

        ElseIf cmdsw1 = 1 Then

            ' When neither condition holds, no SSPanel1_2 items are checked or counted and
            ' RtnStatus keeps the 0 from the loop.
            RtnStatus = fnc_GenmaiNyuryokuChk(intCheckCount)

        End If

        ' The limit is applied to the combined count from both panels and overrides the routine's
        ' result, even a success: 18 checked here plus 22 on SSPanel1_2 gives 40 and returns 9.
        If intCheckCount >= 40 Then
            RtnStatus = 9
        End If

        Return RtnStatus

    End Function

    ''' <summary>
    ''' Validates the checked items on SSPanel1_2 in six index ranges (1000–1008, 1020–1023,
    ''' 1040–1052, 1080–1083, 1100–1103, 1120–1126), adding one to the caller's count k for each
    ''' checked box and returning the first nonzero checker code, or 0.
    ''' </summary>
    Private Function fnc_SeimaiNyuryokuChk(ByRef k As Integer) As Integer
        Dim intIndex As Integer = 0
        Dim id As Integer
        Dim RtnStatus As Integer = 0
        Dim GcCheck As GrapeCity.Win.Buttons.GcCheckBox = Nothing

        ' Both With blocks in this routine use the same panel, so the split only groups the
        ' ranges.
        With SSPanel1_2
            '再酸
            '消費数量
            For intIndex = 1000 To 1008
                '----------チェックボックス処理----------
                GcCheck = Nothing
                ' Every index in each range must have a checkbox on SSPanel1_2, checked or not, or
                ' the lookup gives Nothing and reading Checked throws.
                GcCheck = .Controls("SSCheck1_" & intIndex)

                If GcCheck.Checked Then
                    '選択されている場合
                    k = k + 1
                    '----------------------------------------
                    id = intIndex
                    ' The range test covers the whole loop, so every checked item in this loop
                    ' goes to chkSuuti.
                    If 1000 <= id AndAlso id <= 1008 Then
                        ' Limit 5 characters and maximum 2000: "1999" passes, "2001" returns 5
                        ' from the maximum test, and "2000.5" returns 5 earlier, at the length
                        ' test, because it has 6 characters.
                        RtnStatus = chkSuuti(.Controls("imText1_F" & intIndex), .Controls("imText1_T" & intIndex), 5, 2000)  '数値チェック+SUM最大データ
                    End If

                End If
                '----------エラーチェック----------
                If RtnStatus <> 0 Then
                    ' The test runs on every pass, but RtnStatus only changes on a checked item
                    ' and is returned as soon as it is nonzero, so unchecked items leave it at 0.
                    Return RtnStatus
                End If
                '----------------------------------
            Next intIndex

            ' Each index from 1020 to 1023 has a case, so every checked box here gets the same
            ' 5-character, 2000-maximum numeric check.
            For intIndex = 1020 To 1023
                '----------チェックボックス処理----------
                GcCheck = Nothing
                GcCheck = .Controls("SSCheck1_" & intIndex)

                If GcCheck.Checked Then
                    '選択されている場合
                    k = k + 1
                    '----------------------------------------
                    Select Case intIndex
                        Case 1020, 1021, 1022, 1023
                            RtnStatus = chkSuuti(.Controls("imText1_F" & intIndex), .Controls("imText1_T" & intIndex), 5, 2000)  '数値チェック+SUM最大データ
                    End Select
                End If
                '----------エラーチェック----------
                If RtnStatus <> 0 Then
                    Return RtnStatus
                End If
                '----------------------------------
            Next

            ' Checked items from 1040 to 1052 all get the 5-character, 2000-maximum numeric check.
            For intIndex = 1040 To 1052
                '----------チェックボックス処理----------
                GcCheck = Nothing
                GcCheck = .Controls("SSCheck1_" & intIndex)

                If GcCheck.Checked Then
                    '選択されている場合
                    k = k + 1
                    '----------------------------------------
                    id = intIndex
                    If 1040 <= id AndAlso id <= 1052 Then
                        RtnStatus = chkSuuti(.Controls("imText1_F" & intIndex), .Controls("imText1_T" & intIndex), 5, 2000)  '数値チェック+SUM最大データ
                    End If

                End If
                '----------エラーチェック----------
                If RtnStatus <> 0 Then
                    Return RtnStatus
                End If
                '----------------------------------
            Next intIndex
        End With

        '仕上機(冷間)
        '消費数量
        With SSPanel1_2
            ' The cold finishing-mill group starts here, on the same panel as the loops above.
            For intIndex = 1080 To 1083
                '----------チェックボックス処理----------
                GcCheck = Nothing
                GcCheck = .Controls("SSCheck1_" & intIndex)

                If GcCheck.Checked Then
                    '選択されている場合
                    k = k + 1
                    '----------------------------------------
                    Select Case intIndex
                        Case 1080, 1081, 1082, 1083
                            RtnStatus = chkSuuti(.Controls("imText1_F" & intIndex), .Controls("imText1_T" & intIndex), 5, 2000)  '数値チェック+SUM最大データ
                    End Select
                End If
                '----------エラーチェック----------
                If RtnStatus <> 0 Then
                    Return RtnStatus
                End If
                '----------------------------------
            Next

            ' The checkbox is looked up and tested exactly as in the loops above.
            For intIndex = 1100 To 1103
                GcCheck = Nothing
                GcCheck = .Controls("SSCheck1_" & intIndex)

                If GcCheck.Checked Then
                    '選択されている場合
                    k = k + 1
                    '----------------------------------------

                    Select Case intIndex
                        Case 1100, 1101, 1102, 1103
                            RtnStatus = chkSuuti(.Controls("imText1_F" & intIndex), .Controls("imText1_T" & intIndex), 5, 2000)  '数値チェック+SUM最大データ
                    End Select
                End If
                '----------エラーチェック----------
                If RtnStatus <> 0 Then
                    Return RtnStatus
                End If
                '----------------------------------
            Next

            ' 1123 and 1124 have no case below: when checked they raise k but their inputs are not
            ' validated.
            For intIndex = 1120 To 1126
                '----------チェックボックス処理----------

                GcCheck = Nothing
                GcCheck = .Controls("SSCheck1_" & intIndex)

                If GcCheck.Checked Then
                    '選択されている場合
                    k = k + 1
                    '----------------------------------------
                    Select Case intIndex
                        Case 1120, 1121
                            ' One-argument chkList: these items have only a From combo, so only
                            ' that combo is required to be non-blank.
                            RtnStatus = chkList(.Controls("imText1_F" & intIndex))                                          '(1120)SGDタイプ , (1121)SGUタイプ)
                        Case 1122
                            ' 50-character limit and no maximum, with both From and To required
                            ' and numeric.
                            RtnStatus = chkSuuti(.Controls("imText1_F" & intIndex), .Controls("imText1_T" & intIndex), 50)   '(1122)DRコイルサイズ
                        Case 1125, 1126
                            ' One character and maximum 3: "3" passes and "4" returns 5 from the
                            ' maximum test.
                            RtnStatus = chkSuuti(.Controls("imText1_F" & intIndex), .Controls("imText1_T" & intIndex), 1, 3) '(1125)直径 , (1126)ライン
                    End Select

                End If
                '----------エラーチェック----------
                If RtnStatus <> 0 Then
                    Return RtnStatus
                End If
                '----------------------------------

            Next intIndex
        End With

        ' Reached only when no checked item failed, so this is 0.
        Return RtnStatus
    End Function

    ''' <summary>
    ''' Same steps as fnc_SeimaiNyuryokuChk, but with wider ranges: 1020–1024 and 1040–1060. With no
    ''' Return at the end, finishing all loops returns the Integer default 0, the same as success.
    ''' </summary>
    Private Function fnc_GenmaiNyuryokuChk(ByRef k As Integer) As Integer
        Dim intIndex As Integer
        Dim RtnStatus As Integer
        Dim id As Integer
        intIndex = 0


        RtnStatus = 0

        Dim GcCheck As GrapeCity.Win.Buttons.GcCheckBox = Nothing

        With SSPanel1_2
            '再酸
            '消費数量
            For intIndex = 1000 To 1008
                ''----------チェックボックス処理----------
                GcCheck = Nothing
                ' Each index in every range must have a checkbox on SSPanel1_2 or reading Checked
                ' throws.
                GcCheck = .Controls("SSCheck1_" & intIndex)

                If GcCheck.Checked Then
                    '選択されている場合
                    k = k + 1
                    '----------------------------------------
                    id = intIndex
                    If 1000 <= id AndAlso id <= 1008 Then
                        ' 5 characters and maximum 2000, the same rule as the other consumption
                        ' items.
                        RtnStatus = chkSuuti(.Controls("imText1_F" & intIndex), .Controls("imText1_T" & intIndex), 5, 2000)  '数値チェック+SUM最大データ
                    End If

                End If

                '----------エラーチェック----------
                If RtnStatus <> 0 Then
                    Return RtnStatus
                End If
                '----------------------------------
            Next intIndex

            ' This range goes one index further than in fnc_SeimaiNyuryokuChk, so 1024 must also
            ' exist as a checkbox with From/To inputs.
            For intIndex = 1020 To 1024
                '----------チェックボックス処理----------
                GcCheck = Nothing
                GcCheck = .Controls("SSCheck1_" & intIndex)

                If GcCheck.Checked Then
                    '選択されている場合
                    k = k + 1
                    '----------------------------------------
                    Select Case intIndex
                        ' 1024 is validated the same way as 1020–1023.
                        Case 1020, 1021, 1022, 1023, 1024
                            RtnStatus = chkSuuti(.Controls("imText1_F" & intIndex), .Controls("imText1_T" & intIndex), 5, 2000)  '数値チェック+SUM最大データ
                    End Select
                End If
                '----------エラーチェック----------
                If RtnStatus <> 0 Then
                    Return RtnStatus
                End If
                '----------------------------------
            Next

            ' Runs to 1060, eight indexes past the other routine's 1052, with the same numeric
            ' rule for each.
            For intIndex = 1040 To 1060
                '----------チェックボックス処理----------
                GcCheck = Nothing
                GcCheck = .Controls("SSCheck1_" & intIndex)

                If GcCheck.Checked Then
                    '選択されている場合
                    k = k + 1
                    '----------------------------------------
                    id = intIndex
                    ' The range test covers the whole loop, so each checked item goes to chkSuuti.
                    If 1040 <= id AndAlso id <= 1060 Then
                        RtnStatus = chkSuuti(.Controls("imText1_F" & intIndex), .Controls("imText1_T" & intIndex), 5, 2000)  '数値チェック+SUM最大データ
                    End If

                End If
                '----------エラーチェック----------
                If RtnStatus <> 0 Then
                    Return RtnStatus
                End If
                '----------------------------------
            Next intIndex
        End With

        '仕上機(冷間)
        '消費数量
        With SSPanel1_2
            ' From here on the ranges and rules are the same as in fnc_SeimaiNyuryokuChk.
            For intIndex = 1080 To 1083

                '----------チェックボックス処理----------

                GcCheck = Nothing
                GcCheck = .Controls("SSCheck1_" & intIndex)

                If GcCheck.Checked Then
                    '選択されている場合
                    k = k + 1
                    '----------------------------------------
                    Select Case intIndex
                        Case 1080, 1081, 1082, 1083
                            RtnStatus = chkSuuti(.Controls("imText1_F" & intIndex), .Controls("imText1_T" & intIndex), 5, 2000)  '数値チェック+SUM最大データ
                    End Select
                End If
                '----------エラーチェック----------
                If RtnStatus <> 0 Then
                    Return RtnStatus
                End If
                '----------------------------------
            Next

            ' Each checked item from 1100 to 1103 gets the 5-character, 2000-maximum numeric
            ' check.
            For intIndex = 1100 To 1103

                '----------チェックボックス処理----------

                GcCheck = Nothing
                GcCheck = .Controls("SSCheck1_" & intIndex)

                If GcCheck.Checked Then
                    '選択されている場合
                    k = k + 1
                    '----------------------------------------
                    Select Case intIndex
                        Case 1100, 1101, 1102, 1103
                            RtnStatus = chkSuuti(.Controls("imText1_F" & intIndex), .Controls("imText1_T" & intIndex), 5, 2000)  '数値チェック+SUM最大データ
                    End Select
                End If
                '----------エラーチェック----------
                If RtnStatus <> 0 Then
                    Return RtnStatus
                End If
                '----------------------------------
            Next

            ' As in the other routine, 1123 and 1124 are counted when checked but have no
            ' validation case.
            For intIndex = 1120 To 1126
                GcCheck = Nothing
                GcCheck = .Controls("SSCheck1_" & intIndex)

                If GcCheck.Checked Then
                    '選択されている場合
                    k = k + 1
                    '----------------------------------------
                    Select Case intIndex
                        Case 1120, 1121
                            ' Only the From combo must be non-blank.
                            RtnStatus = chkList(.Controls("imText1_F" & intIndex))  '特殊(SGDタイプ , SGUタイプ)
                        Case 1122
                            ' 50-character limit and no maximum.
                            RtnStatus = chkSuuti(.Controls("imText1_F" & intIndex), .Controls("imText1_T" & intIndex), 50)  '(1122)DRコイルサイズ
                        Case 1125, 1126
                            ' One numeric character, at most 3.
                            RtnStatus = chkSuuti(.Controls("imText1_F" & intIndex), .Controls("imText1_T" & intIndex), 1, 3) '(1125)直径 , (1126)ライン
                    End Select
                End If
                '----------エラーチェック----------
                If RtnStatus <> 0 Then
                    ' Returns the first failure; finishing the loop falls through to End Function.
                    Return RtnStatus
                End If
                '----------------------------------
            Next intIndex
        End With

    End Function

    '----------------------------------------------------------------------
    '機能：文字チェック
    '
    '戻り値：クリア=0 ,未入力=3 ,長さオーバー=5
    '
    '備考:   GcDataF, '[IN]チェック項目(開始)
    '        GcDataT, '[IN]チェック項目(終了)
    '        DLen,    '[IN]桁数
    '----------------------------------------------------------------------
    Private Function chkMoji(ByVal GcDataF As GrapeCity.Win.Editors.GcTextBox, _
                           ByVal GcDataT As GrapeCity.Win.Editors.GcTextBox, _
                           ByVal DLen As Integer) As Integer

        '----------未入力チェック----------
        '開始
        If GcDataF.Text.Trim.Length = 0 Then
            ' Trimmed text is tested, so an entry of only spaces counts as empty; focus moves only
            ' to a visible control, but 3 is returned either way.
            If GcDataF.Visible = True Then
                GcDataF.Select()
            End If
            Return 3
        End If

        '終了
        If GcDataT.Text.Trim.Length = 0 Then
            ' Both empty checks run before any length check, so an empty To is reported even when
            ' From is too long: From "ABC", To "" and DLen 2 gives 3.
            If GcDataT.Visible = True Then
                GcDataT.Select()
            End If
            Return 3
        End If

        '----------長さオーバーチェック----------
        '開始
        If GcDataF.Text.Trim.Length > DLen Then
            ' Length is counted after trimming, so "  abc  " counts as 3 characters; SelectAll
            ' highlights the whole entry so the user's next typing replaces it.
            If GcDataF.Visible = True Then
                GcDataF.Select()
                GcDataF.SelectAll()
            End If
            Return 5
        End If

        '終了
        If GcDataT.Text.Trim.Length > DLen Then
            If GcDataT.Visible = True Then
                GcDataT.Select()
                GcDataT.SelectAll()
            End If
            Return 5
        End If

        ' Only presence and length are checked; the content and the order of From and To are not
        ' compared.
        Return 0

    End Function

    '----------------------------------------------------------------------
    '機能：数値チェック
    '
    '戻り値：クリア=0 ,未入力=3 ,長さオーバー=5 ,数値ではない = 7
    '
    '備考:   GcDataF, '[IN]チェック項目(開始)
    '        GcDataT, '[IN]チェック項目(終了)
    '        DLen,    '[IN]桁数
    '        MaxData  '[IN]最大データ(省略可)
    '----------------------------------------------------------------------
    Private Function chkSuuti(ByVal GcDataF As Object, _
                             ByVal GcDataT As Object, _
                             ByVal DLen As Integer, _
                             Optional ByVal MaxData As Decimal = 0) As Integer

        '----------未入力チェック----------
        '開始
        If GcDataF.Text.Trim.Length = 0 Then
            ' Both parameters are typed Object, so Text, Visible, Select and SelectAll are
            ' resolved by late binding on whatever control the caller passes; a control without
            ' these members fails only at run time.
            If GcDataF.Visible Then
                GcDataF.Select()
            End If
            Return 3
        End If

        '終了
        If GcDataT.Text.Trim.Length = 0 Then
            If GcDataT.Visible Then
                GcDataT.Select()
            End If
            Return 3
        End If

        '----------長さオーバーチェック----------
        '開始
        If GcDataF.Text.Trim.Length > DLen Then
            ' Length comes before the numeric test, so a long non-numeric entry returns 5 rather
            ' than 7.
            If GcDataF.Visible Then
                GcDataF.Select()
                GcDataF.SelectAll()
            End If
            Return 5
        End If

        '終了
        If GcDataT.Text.Trim.Length > DLen Then

            If GcDataT.Visible Then
                GcDataT.Select()
                GcDataT.SelectAll()
            End If
            Return 5
        End If

        '----------数値ではないチェック----------
        ''開始
        If IsNumeric(GcDataF.Text) = False Then
            ' IsNumeric accepts more than plain digits, for example a sign or decimal point, so
            ' "-1.5" passes this step.
            If GcDataF.Visible Then
                GcDataF.Select()
                GcDataF.SelectAll()
            End If
            Return 7
        End If

        '終了
        If IsNumeric(GcDataT.Text) = False Then

            If GcDataT.Visible Then
                GcDataT.Select()
                GcDataT.SelectAll()
            End If
            Return 7
        End If

        '末尾が「.」の場合、「0」付加
        ''開始
        If GcDataF.Text.EndsWith(".") Then
            ' This rewrites the control's own text, and the length is not checked again
            ' afterwards: "1234." passes a 5-character limit and then becomes "1234.0".
            GcDataF.Text = GcDataF.Text & "0"
        End If

        ''終了
        If GcDataT.Text.EndsWith(".") Then
            GcDataT.Text = GcDataT.Text & "0"
        End If

        '----------最大データの設定があれば参照----------
        If MaxData > 0 Then
            '開始
            If CDec(GcDataF.Text) > MaxData Then
                ' An upper bound applies only when the caller passes MaxData above 0; there is no
                ' lower bound, and a value equal to MaxData passes ("2000" with 2000). CDec is
                ' safe to call here because both texts already passed IsNumeric.
                If GcDataF.Visible Then
                    GcDataF.Select()
                    GcDataF.SelectAll()
                End If
                Return 5
            End If

            '終了
            If CDec(GcDataT.Text) > MaxData Then
                ' Exceeding the maximum on To gives the same code 5 as a length overflow, so
                ' callers cannot tell the two apart.
                If GcDataT.Visible Then
                    GcDataT.Select()
                    GcDataT.SelectAll()
                End If
                Return 5
            End If
        End If

        ' Both values are present, within length, numeric and within any maximum; From and To are
        ' not compared with each other.
        Return 0

    End Function

    '----------------------------------------------------------------------
    '機能：日付範囲チェック
    '
    '戻り値：クリア=0 ,未入力=3 ,日付範囲エラー=7
    '----------------------------------------------------------------------
    Private Function chkDate(ByVal GcDateF As GrapeCity.Win.Editors.GcDateTime, _
                             ByVal GcDateT As GrapeCity.Win.Editors.GcDateTime) As Integer


        '----------未入力チェック----------
        '開始
        If GcDateF.Text = "____/__/__" Then
            ' An entry counts as missing only when its text equals the unfilled pattern exactly;
            ' partly filled text passes this step and is caught by the IsDate tests below.
            If GcDateF.Visible = True Then
                GcDateF.Select()
            End If
            Return 3
        End If

        '終了
        If GcDateT.Text = "____/__/__" Then
            If GcDateT.Visible = True Then
                GcDateT.Select()
            End If
            Return 3
        End If

        '----------日付ではないチェック----------
        ''開始
        If IsDate(GcDateF.Text) = False Then
            ' Both dates must parse as dates; a failure returns 7, the same code used for a
            ' reversed range.
            If GcDateF.Visible = True Then
                GcDateF.Select()
                GcDateF.SelectAll()
            End If
            Return 7
        End If

        '終了
        If IsDate(GcDateT.Text) = False Then
            If GcDateT.Visible = True Then
                GcDateT.Select()
                GcDateT.SelectAll()
            End If
            Return 7
        End If

        '開始 < 終了
        Dim wkDateF As Date
        Dim wkDateT As Date
        ' CDate cannot fail at this point because both texts passed IsDate just above.
        wkDateF = CDate(GcDateF.Text)
        wkDateT = CDate(GcDateT.Text)

        ' Only a From later than To is rejected, so equal dates pass; focus goes to From, never to
        ' To.
        If wkDateF > wkDateT Then
            If GcDateF.Visible = True Then
                GcDateF.Select()
                GcDateF.SelectAll()
            End If
            Return 7
        End If

        ' Both dates are present, valid and in order.
        Return 0

    End Function

    '----------------------------------------------------------------------
    '機能：リスト未入力チェック
    '
    '戻り値：クリア=0 ,未入力=3
    '----------------------------------------------------------------------
    Private Function chkList(ByVal GcDataF As GrapeCity.Win.Editors.GcComboBox) As Integer

        '----------未入力チェック----------
        '開始
        If GcDataF.Text.Trim.Length = 0 Then
            ' Used for items with only a From combo; whitespace-only text counts as empty, and
            ' whether the text matches a list item is not checked.
            If GcDataF.Visible = True Then
                GcDataF.Select()
            End If
            Return 3
        End If

        Return 0

    End Function

    Private Function chkList(ByVal GcDataF As GrapeCity.Win.Editors.GcComboBox, _
                             ByVal GcDataT As GrapeCity.Win.Editors.GcComboBox) As Integer

        '----------未入力チェック----------
        '開始
        If GcDataF.Text.Trim.Length = 0 Then
            ' Overload used by chkNyuryoku; From is tested first, so when both combos are empty
            ' focus lands on From.
            If GcDataF.Visible = True Then
                GcDataF.Select()
            End If
            Return 3
        End If


        '終了
        If GcDataT.Text.Trim.Length = 0 Then
            If GcDataT.Visible = True Then
                GcDataT.Select()
            End If
            Return 3
        End If

        ' Both combos hold non-blank text.
        Return 0

    End Function

End Class
