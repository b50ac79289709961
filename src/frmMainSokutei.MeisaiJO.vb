Option Strict Off
Option Explicit On

Partial Public Class frmMainSokutei
    Inherits System.Windows.Forms.Form

#Region "明細表示"
    '****************************************************************
    '   [機能]  醸造用玄米の明細を表示する
    '           bCancel=True のときは平均回数コンボの選択を辞書へ戻す
    '****************************************************************
    Public Sub dspMeisaiJ(Optional ByVal bCancel As Boolean = False)
        ' n stays 0 unless a record loads with a count of 1 to 3, so a failed load or an
        ' unexpected count leaves only the average button visible.
        Dim n As Integer = 0
        Try
            ' The round buttons below are updated even when this returns False, while the header
            ' keeps whatever it showed before.
            If getValue_MeisaiJ(mRsJ11, mRsJ12, dic分類) Then
                dspMeisaiHead(bCancel)
                Select Case dic分類("現平均回数")
                    ' Only these three strings reach CInt, so empty or other text never causes a
                    ' conversion error.
                    Case "1", "2", "3"
                        n = CInt(dic分類("現平均回数"))
                End Select
            End If

            '平均回数分の回毎ボタンを表示し、表示できない回が選ばれていれば平均に戻す
            btn醸造用玄米1回目.Visible = (n >= 1)
            btn醸造用玄米2回目.Visible = (n >= 2)
            btn醸造用玄米3回目.Visible = (n >= 3)
            ' With n of 0 or 3 the average is always checked again. With n = 1, if neither the
            ' average nor round 1 is checked, the check moves back to the average.
            If n = 0 Or n = 3 Or (Not btn醸造用玄米平均.Checked And Not btn醸造用玄米1回目.Checked And (n = 1 Or btn醸造用玄米2回目.Checked)) Then
                btn醸造用玄米平均.Checked = True
            End If

            ' Refreshing only after every value is set repaints the frames together, and Me.Update
            ' then processes pending paints before returning.
            Frame_醸造大分類.Refresh()
            Frame_醸造中分類.Refresh()
            Frame_醸造小分類.Refresh()
            Panel_醸造小分類.Refresh()
            Me.Update()
        Catch ex As Exception
            ' Any exception ends the method partway, and controls already changed keep their new
            ' state.
            Console.WriteLine(ex.StackTrace)
        End Try
    End Sub

    '****************************************************************
    '   [機能]  その他の明細を表示する
    '****************************************************************
    Public Sub dspMeisaiO()
        Try
            ' The header is shown only when the record is read, but the frame is repainted either
            ' way. False is passed here, so 総平均回数 always flows from the dictionary to cmbHeikin.
            If getValue_MeisaiO(mRs204, dic分類) Then dspMeisaiHead(False)
            Frame_その他.Refresh()
            Me.Update()
        Catch ex As Exception
            Console.WriteLine(ex.StackTrace)
        End Try
    End Sub

    '****************************************************************
    '   [機能]  dic分類のヘッダー部・受信項目・食味値を画面へ表示する
    '****************************************************************
    Private Sub dspMeisaiHead(ByVal bCancel As Boolean)
        lblSoftNo.Text = dic分類("ソフトNo")
        txtSampleno.Text = dic分類("サンプルNo")

        '総平均回数（コンボの並び 0:3回 1:2回 2:1回）
        If bCancel Then
            ' The combo lists counts in reverse, so the count is 3 minus the index: index 0 adds
            ' "3" and index 2 adds "1". With no selection (-1) nothing is added.
            If cmbHeikin.SelectedIndex >= 0 Then dic分類.Add("総平均回数", CStr(3 - cmbHeikin.SelectedIndex))
        ElseIf dic分類("総平均回数") Like "[123]" Then
            ' Like "[123]" matches exactly one character 1, 2 or 3. For "2" the index becomes 1.
            ' Any other value, including an empty string, keeps the current selection.
            cmbHeikin.SelectedIndex = 3 - CInt(dic分類("総平均回数"))
        End If
        '測定粒数があれば平均回数のコンボを無効に
        cmbHeikin.Enabled = Not (Val(dic分類("測定粒数")) > 0)

        fnc_UketukeTextSet(dic分類("受付番号"))
        txtUketukecd.Text = dic分類("受付コード")
        fnc_SokuteiDateTextSet(dic分類("測定日付"))
        If IsDate(dic分類("受付日付")) Then
            txtUketukedate.Value = CDate(dic分類("受付日付"))
        Else
            txtUketukedate.Clear()
        End If
        txtNensan_0.Text = dic分類("年産")
        txtLotNo_0.Text = dic分類("ロットNo")
        ' Val turns the stored text into a number, so an empty or non-numeric code becomes 0
        ' instead of raising an error.
        lngHini2 = Val(dic分類("品位コード"))
        lngHinsyu2 = Val(dic分類("品種コード"))
        If IsDate(dic分類("自由日付")) Then
            txtFreeDate_0.Value = CDate(dic分類("自由日付"))
        Else
            txtFreeDate_0.Clear()
        End If
        txtFSyousuu1_0.Text = dic分類("自由項目小数点１")
        txtFSyousuu2_0.Text = dic分類("自由項目小数点２")
        lngJiyuucode21 = Val(dic分類("自由項目１コード"))
        lngJiyuucode22 = Val(dic分類("自由項目２コード"))
        lngJiyuucode23 = Val(dic分類("自由項目３コード"))
        ' The fourth code is kept as text while the first three go through Val. The text boxes get
        ' all four unconverted.
        strJiyuucode24 = dic分類("自由項目４コード")
        txtKoumoku1_0.Text = dic分類("自由項目１コード")
        txtKoumoku2_0.Text = dic分類("自由項目２コード")
        txtKoumoku3_0.Text = dic分類("自由項目３コード")
        txtKoumoku4_0.Text = dic分類("自由項目４コード")
        txtMemo.Text = dic分類("メモ")

        '受信項目（表反射・表透過・胴割・厚み・裏）
        picMode_0.BackgroundImage = IIf(dic分類("受信項目表反射") = "True", picOmote_0.Image, picOmote_1.Image)
        picMode_1.BackgroundImage = IIf(dic分類("受信項目表透過") = "True", picOmote2_0.Image, picOmote2_1.Image)
        picMode_2.BackgroundImage = IIf(dic分類("受信項目表胴割") = "True", picDoukatu_0.Image, picDoukatu_1.Image)
        picMode_3.BackgroundImage = IIf(dic分類("受信項目厚み") = "True", picAtumi_0.Image, picAtumi_1.Image)
        picMode_4.BackgroundImage = IIf(dic分類("受信項目裏") = "True", picUra_0.Image, picUra_1.Image)

        '食味値
        txtS測定No = dic分類("食味測定受付番号")
        txtS測定日付 = dic分類("食味値測定日")
        txtSyokumiti = dic分類("食味値")
        txtAmirosu = dic分類("アミロース")
        txtTanpaku = dic分類("タンパク質")
        txtSibousando = dic分類("脂肪酸度")
        txtSuibun = dic分類("水分")
        txtDWA = dic分類("DWA区分")
    End Sub

    '****************************************************************
    '   [機能]  その他(TDO_Main + TDO_食味判定)の現在行を辞書へ格納する
    '   [返値]  True:成功　False:失敗
    '****************************************************************
    Public Function getValue_MeisaiO(ByRef db1 As ADODB.Recordset, ByRef dic As Class_Dictionary) As Boolean
        Try
            ' Clearing first means each call starts from an empty dictionary. After a failure it
            ' may hold only the keys added before the error.
            dic.Clear()

            'TDO_Main ヘッダー部
            dic.Add("ソフトNo", CStr(db1.Fields("TDO_Main.ソフトNo").Value))
            dic.Add("サンプルNo", CStr(db1.Fields("TDO_Main.サンプルNo").Value))
            dic.Add("受付番号", fncNullString(db1.Fields("受付番号").Value, ""))
            dic.Add("受付コード", fncNullString(db1.Fields("受付コード").Value, ""))
            dic.Add("測定日付", fncNullDateS(db1.Fields("測定日付").Value, "yyyy/MM/dd", ""))
            dic.Add("受付日付", fncNullDateS(db1.Fields("受付日付").Value, "yyyy/MM/dd", ""))
            dic.Add("年産", fncNullString(db1.Fields("年産").Value, ""))
            dic.Add("ロットNo", fncNullString(db1.Fields("ロットNo").Value, ""))
            ' The codes are passed "0" where the text fields pass an empty string, which fits the
            ' Val conversion in dspMeisaiHead.
            dic.Add("品位コード", fncNullString(db1.Fields("品位コード").Value, "0"))
            dic.Add("品種コード", fncNullString(db1.Fields("品種コード").Value, "0"))
            dic.Add("自由日付", fncNullDateS(db1.Fields("自由日付").Value, "yyyy/MM/dd", ""))
            ' These two values are formatted to two decimals, so 1.5 becomes "1.50", whereas the
            ' 食味 values below use one decimal.
            dic.Add("自由項目小数点１", Format(fncNullDataD(db1.Fields("自由項目小数点１").Value, "0.0"), "0.00"))
            dic.Add("自由項目小数点２", Format(fncNullDataD(db1.Fields("自由項目小数点２").Value, "0.0"), "0.00"))
            ' Iterating over the full-width digits builds the keys 自由項目１コード to 自由項目４コード, the same
            ' keys dspMeisaiHead reads.
            For Each c As Char In "１２３４"
                dic.Add("自由項目" & c & "コード", fncNullString(db1.Fields("自由項目" & c & "コード").Value, ""))
            Next
            dic.Add("メモ", fncNullString(db1.Fields("メモ").Value, ""))

            'TDO_食味判定
            dic.Add("食味測定受付番号", fncNullString(db1.Fields("食味測定受付番号").Value, ""))
            dic.Add("食味値測定日", fncNullDateS(db1.Fields("食味値測定日").Value, "yyyy/MM/dd", ""))
            dic.Add("食味値", fncNullString(db1.Fields("食味値").Value, ""))
            ' Each name here serves both as the field name read from db1 and as the dictionary
            ' key.
            For Each s As String In New String() {"アミロース", "タンパク質", "脂肪酸度", "水分"}
                dic.Add(s, Format(fncNullDataD(db1.Fields(s).Value, "0.0"), "0.0"))
            Next
            dic.Add("DWA区分", fncNullString(db1.Fields("DWA区分").Value, ""))

        Catch ex As Exception
            Console.WriteLine(ex.StackTrace)
            Return False
        End Try
        Return True
    End Function
#End Region

#Region "グラフ表示"
    '****************************************************************
    '   [機能]  精米の分布グラフ（長さ・幅・厚み・白度は醸造と同じ描画、RS3は水分分布）
    '           表示後に3つのレコードセットを閉じる
    '****************************************************************
    Public Sub dspGraphW(ByRef RS1 As ADODB.Recordset, ByRef RS2 As ADODB.Recordset, ByRef RS3 As ADODB.Recordset)
        Dim Dt(,) As Double
        Dim X1 As Double
        Dim DtCount As Integer
        Dim p As Integer

        ' The distributions in RS1 and RS2 are drawn by dspGraphJ before the moisture chart from
        ' RS3.
        dspGraphJ(RS1, RS2)

        '水分分布（幅・個数が0のときは 0.2%・52個）
        X1 = IIf(RS3.Fields("水分幅").Value = 0, 0.2, RS3.Fields("水分幅").Value)
        DtCount = IIf(RS3.Fields("水分個数").Value = 0, 52, RS3.Fields("水分個数").Value)
        ' The array has three rows and DtCount + 1 columns. The loop fills rows 0 and 1 for
        ' columns 0 to DtCount - 1.
        ReDim Dt(2, DtCount)
        For p = 0 To DtCount - 1
            ' Row 0 takes the counts from fields 水分1 to 水分N, and row 1 takes the class start. With
            ' a start of 10 and a width of 0.2, p = 2 gives 10.4.
            Dt(0, p) = fncNullDataD(RS3.Fields("水分" & CStr(p + 1)).Value, "0")
            Dt(1, p) = RS3.Fields("水分開始点").Value + p * X1
        Next
        DrawBarChart(VSDraw5, Dt, 0)

        ' Format "#,##0.00" shows 1234.5 as "1,234.50".
        txtD1_1.Text = Format(RS3.Fields("水分平均値").Value, "#,##0.00")
        txtD1_2.Text = Format(RS3.Fields("水分標準偏差").Value, "#0.00")

        ' Only RS3 is closed here, after its last read, so callers must not read it afterward.
        RS3.Close()
    End Sub

    '玄米の分布グラフ（精米と同じ描画）
    Public Sub dspGraphB(ByRef RS1 As ADODB.Recordset, ByRef RS2 As ADODB.Recordset, ByRef RS3 As ADODB.Recordset)
        ' Brown rice uses the same drawing and the same field names as polished rice.
        dspGraphW(RS1, RS2, RS3)
    End Sub

    '****************************************************************
    '   [機能]  分布グラフのタイトル（整粒/完全粒・全粒）を更新する
    '****************************************************************
    Private Sub fnc_GTitleUpdate()
        Dim strCapTitle As String = ""

        ' With 整粒 selected, cmdsw1 0 gives 完全粒 and 1 to 3 give 整粒. Any other value, or neither
        ' option checked, leaves the title empty, and the labels then begin with a space.
        If optSeiryu.Checked Then
            Select Case cmdsw1
                Case 0
                    strCapTitle = "完全粒"
                Case 1, 2, 3
                    strCapTitle = "整粒"
            End Select
        ElseIf optZenryu.Checked Then
            strCapTitle = "全粒"
        End If

        lblNagasabunpu.Text = strCapTitle & " 長さ分布"
        lblHababunpu.Text = strCapTitle & " 幅分布"
        lblAtumibunpu.Text = strCapTitle & " 厚み分布"
        lblHakudobunpu.Text = strCapTitle & " 白度分布"
    End Sub
#End Region

#Region "測定設定の表示"
    '****************************************************************
    '   [機能]  測定モード・受信項目の設定内容を表示し、初期値へ保存する
    '****************************************************************
    Private Sub dspSokutei()
        ' i is the loop counter for clearing and is also the next free label index when packing.
        Dim i As Integer

        '読込中は表示・保存しない
        If intFlg = 0 Then Exit Sub

        ' Reaching here means intFlg is nonzero. With 0 the method has already returned before
        ' updSyoki, so no settings were saved.
        lblSokutei_h_0.Text = "測定モード"
        ' The three mode checks are independent. If no option is checked, the mode labels keep
        ' their previous text.
        If optSmode_0.Checked Then
            lblSokutei_h_1.Text = "測定時間"
            lblSokutei_h_2.Text = txtSokuteiTime.Value & "秒"
            lblSokutei_h_11.Visible = True
        End If
        If optSmode_1.Checked Then
            lblSokutei_h_1.Text = "粒数測定"
            lblSokutei_h_2.Text = txtTubuCount.Value & "粒"
            lblSokutei_h_11.Visible = True
        End If
        If optSmode_2.Checked Then
            lblSokutei_h_1.Text = "全粒測定"
            lblSokutei_h_2.Text = ""
            lblSokutei_h_11.Visible = False
        End If

        '受信項目はチェックされたものを lblSokutei_h_4 から詰めて表示
        For i = 4 To 9
            ' Labels 4 to 9 are cleared first so items unchecked since the last call do not
            ' remain. They are found by name among SSPanel3's own controls.
            SSPanel3.Controls("lblSokutei_h_" & i).Text = ""
        Next
        lblSokutei_h_3.Text = "受信項目"
        i = 4
        ' Each checked item takes the next label and advances i, so gaps close up. With only 表透過
        ' and 裏 checked, they land in labels 4 and 5. Five items fill at most labels 4 to 8, which
        ' leaves label 9 for 特徴量.
        If chkOmote.Checked Then SSPanel3.Controls("lblSokutei_h_" & i).Text = "表反射" : i += 1
        If chkOmote2.Checked Then SSPanel3.Controls("lblSokutei_h_" & i).Text = "表透過" : i += 1
        If chkDoukatu.Checked Then SSPanel3.Controls("lblSokutei_h_" & i).Text = "胴割強調" : i += 1
        If chkAtumi.Checked Then SSPanel3.Controls("lblSokutei_h_" & i).Text = "厚み" : i += 1
        If chkUra.Checked Then SSPanel3.Controls("lblSokutei_h_" & i).Text = "裏" : i += 1
        If blnToku Then lblSokutei_h_9.Text = "特徴量受信有"

        ' The displayed settings are saved only after all labels are updated.
        Call updSyoki()
    End Sub
#End Region

End Class
