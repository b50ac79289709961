' Fills the measurement detail part of the form from a dictionary of named string values that
' getValue_MeisaiW loads from mRs2 and mRs3. When that load fails, only the polished-rice and
' rice-appraisal toggle buttons are reset to the average with the per-run buttons hidden.
' Otherwise it writes sample, reception, lot, free-item, memo, mode-image and taste values into
' controls and form fields, and maps the averaging counts onto the combo box and run buttons. Any
' exception stops the update part way and is only written to the console, so the remaining
' controls keep their previous contents.
Partial Public Class frmMainSokutei
    Inherits System.Windows.Forms.Form

    '食味値
    '【食味値】アミロース
    '【食味値】タンパク質
    '【食味値】DWA区分
    '【食味値】水分
    '【食味値】測定No 
    '【食味値】測定日付 
    '分類ディクショナリー

    Public Sub dspMeisaiW(Optional ByVal bCancel As Boolean = False)
        Try
            ' A False result means there is nothing to show, and the branch below applies the same
            ' reset as the Case "0" branch further down.
            Dim rc As Boolean = getValue_MeisaiW(mRs2, mRs3, dic分類)
            '明細WAKプロシージャーに移行
            If rc = False Then
                btn精米平均.Checked = True
                btn精米1回目.Visible = False
                btn精米2回目.Visible = False
                btn精米3回目.Visible = False

                btn精米米鑑定平均.Checked = True
                btn精米米鑑定1回目.Visible = False
                btn精米米鑑定2回目.Visible = False
                btn精米米鑑定3回目.Visible = False

                ' Leaving here keeps every other control with whatever the previous record put
                ' there.
                Exit Sub
            End If

            lblSoftNo.Text = dic分類("ソフトNo")

            'サンプルNo
            txtSampleno.Text = dic分類("サンプルNo")

            '総平均回数設定
            If bCancel = False Then
                ' The combo's item order runs opposite to the count, so a total of "3" selects
                ' index 0 and "1" selects index 2. Any other value leaves the current selection as
                ' it is.
                Select Case dic分類("総平均回数")
                    Case "1"
                        cmbHeikin.SelectedIndex = 2
                    Case "2"
                        cmbHeikin.SelectedIndex = 1
                    Case "3"
                        cmbHeikin.SelectedIndex = 0
                End Select
            Else
                ' When bCancel is set, the combo's selection is written back into the dictionary
                ' with the same reversed mapping. An index outside 0 to 2, such as -1 with nothing
                ' selected, adds no entry.
                Select Case cmbHeikin.SelectedIndex
                    Case 0
                        dic分類.Add("総平均回数", "3")
                    Case 1
                        dic分類.Add("総平均回数", "2")
                    Case 2
                        dic分類.Add("総平均回数", "1")
                End Select
            End If

            '精米分類戻し
            Select Case dic分類("現平均回数")
                Case "0"
                    btn精米平均.Checked = True
                    btn精米1回目.Visible = False
                    btn精米2回目.Visible = False
                    btn精米3回目.Visible = False

                    btn精米米鑑定平均.Checked = True
                    btn精米米鑑定1回目.Visible = False
                    btn精米米鑑定2回目.Visible = False
                    btn精米米鑑定3回目.Visible = False
                Case "1"
                    ' The existing choice survives only if it is still visible. If run 2 or 3 was
                    ' checked but is now hidden, the selection falls back to the average.
                    If btn精米平均.Checked = False Then
                        If btn精米1回目.Checked = False Then
                            btn精米平均.Checked = True
                        End If
                    End If
                    btn精米1回目.Visible = True
                    btn精米2回目.Visible = False
                    btn精米3回目.Visible = False

                    If btn精米米鑑定平均.Checked = False Then
                        If btn精米米鑑定1回目.Checked = False Then
                            btn精米米鑑定平均.Checked = True
                        End If
                    End If
                    btn精米米鑑定1回目.Visible = True
                    btn精米米鑑定2回目.Visible = False
                    btn精米米鑑定3回目.Visible = False

                Case "2"
                    If btn精米平均.Checked = False Then
                        If btn精米1回目.Checked = False Then
                            If btn精米2回目.Checked = False Then
                                btn精米平均.Checked = True
                            End If
                        End If
                    End If

                    btn精米1回目.Visible = True
                    btn精米2回目.Visible = True
                    btn精米3回目.Visible = False

                    If btn精米米鑑定平均.Checked = False Then
                        If btn精米米鑑定1回目.Checked = False Then
                            If btn精米米鑑定2回目.Checked = False Then
                                btn精米米鑑定平均.Checked = True
                            End If
                        End If
                    End If

                    btn精米米鑑定1回目.Visible = True
                    btn精米米鑑定2回目.Visible = True
                    btn精米米鑑定3回目.Visible = False
                ' With all three runs available, the selection is still forced back to the average
                ' rather than kept.
                Case "3"
                    btn精米平均.Checked = True
                    btn精米1回目.Visible = True
                    btn精米2回目.Visible = True
                    btn精米3回目.Visible = True

                    btn精米米鑑定平均.Checked = True
                    btn精米米鑑定1回目.Visible = True
                    btn精米米鑑定2回目.Visible = True
                    btn精米米鑑定3回目.Visible = True
                Case Else
                    btn精米平均.Checked = True
                    btn精米1回目.Visible = False
                    btn精米2回目.Visible = False
                    btn精米3回目.Visible = False

                    btn精米米鑑定平均.Checked = True
                    btn精米米鑑定1回目.Visible = False
                    btn精米米鑑定2回目.Visible = False
                    btn精米米鑑定3回目.Visible = False
            End Select

            '測定粒数があれば平均回数のコンボを無効に
            If Val(dic分類("測定粒数")) > 0 Then
                cmbHeikin.Enabled = False
            Else
                cmbHeikin.Enabled = True
            End If


            fnc_UketukeTextSet(dic分類("受付番号"))
            txtUketukecd.Text = dic分類("受付コード")
            fnc_SokuteiDateTextSet(dic分類("測定日付"))

            '受付日付
            If IsDate(dic分類("受付日付")) Then
                txtUketukedate.Value = CType(dic分類("受付日付"), Date)
            Else
                txtUketukedate.Clear()
            End If

            '年産
            txtNensan_0.Text = dic分類("年産")

            'ロット
            txtLotNo_0.Text = dic分類("ロットNo")
            lngHini2 = dic分類("品位コード")
            lngHinsyu2 = dic分類("品種コード")

            '----------------------------------------------------------------------------------------

            '自由日付
            If IsDate(dic分類("自由日付")) Then
                txtFreeDate_0.Value = CType(dic分類("自由日付"), Date)
            Else
                txtFreeDate_0.Clear()
            End If

            txtFSyousuu1_0.Text = dic分類("自由項目小数点１")
            txtFSyousuu2_0.Text = dic分類("自由項目小数点２")

            ' The free-item codes are kept both in form fields and, just below, in the visible
            ' text boxes.
            lngJiyuucode21 = dic分類("自由項目１コード")
            lngJiyuucode22 = dic分類("自由項目２コード")
            lngJiyuucode23 = dic分類("自由項目３コード")
            strJiyuucode24 = dic分類("自由項目４コード")

            txtKoumoku1_0.Text = dic分類("自由項目１コード")
            txtKoumoku2_0.Text = dic分類("自由項目２コード")
            txtKoumoku3_0.Text = dic分類("自由項目３コード")
            txtKoumoku4_0.Text = dic分類("自由項目４コード")

            'メモ
            txtMemo.Text = dic分類("メモ")

            '裏表
            If dic分類("受信項目表反射") = "True" Then
                picMode_0.BackgroundImage = picOmote_0.Image
            Else
                picMode_0.BackgroundImage = picOmote_1.Image
            End If

            '透過
            If dic分類("受信項目表透過") = "True" Then
                picMode_1.BackgroundImage = picOmote2_0.Image
            Else
                picMode_1.BackgroundImage = picOmote2_1.Image
            End If

            '胴割れ
            If dic分類("受信項目表胴割") = "True" Then
                picMode_2.BackgroundImage = picDoukatu_0.Image
            Else
                picMode_2.BackgroundImage = picDoukatu_1.Image
            End If

            '厚み
            If dic分類("受信項目厚み") = "True" Then
                picMode_3.BackgroundImage = picAtumi_0.Image
            Else
                picMode_3.BackgroundImage = picAtumi_1.Image
            End If

            '裏
            If dic分類("受信項目裏") = "True" Then
                picMode_4.BackgroundImage = picUra_0.Image
            Else
                picMode_4.BackgroundImage = picUra_1.Image
            End If

            '食味値
            txtS測定No = dic分類("食味測定受付番号")
            txtS測定日付 = dic分類("食味値測定日")

            txtSyokumiti = dic分類("食味値")
            txtAmirosu = dic分類("アミロース")
            txtTanpaku = dic分類("タンパク質")
            txtSuibun = dic分類("水分")
            txtDWA = dic分類("DWA区分")


            ' Refresh and Update repaint the frames synchronously, so the visibility changes above
            ' appear before control returns.
            Frame_精米米鑑定.Refresh()
            Frame_精米小分類.Refresh()
            Frame_精米中分類.Refresh()
            Panel_精米小分類.Refresh()
            Me.Update()

        Catch ex As Exception
            ' Only the stack trace is printed. The user gets no message, and the form keeps a mix
            ' of old and new values.
            Console.WriteLine(ex.StackTrace)
        End Try

    End Sub
End Class
