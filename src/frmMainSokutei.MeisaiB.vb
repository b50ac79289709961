' Fills the measuring form's detail area from the classification dictionary dic分類, which
' getValue_MeisaiB builds from mRs4 and mRs5. On success, dictionary values are copied into
' labels, text boxes, date fields, combo boxes and form-level code variables. The same pass maps
' the stored average counts onto the average combo and onto which brown rice pass buttons are
' visible or checked. It also swaps indicator images according to the received-item flags. On
' failure, the pass buttons are reset to average-only, and any exception is caught and only its
' stack trace is written to the console.
Imports GrapeCity.Win.Editors
Imports System.Runtime.InteropServices


Imports System.Data.Odbc
Imports ADODB


Partial Public Class frmMainSokutei
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' When bCancel is False, the stored total average count drives cmbHeikin; when True, the
    ''' current combo selection is written back into dic分類 instead, so a cancelled edit keeps what
    ''' the user picked.
    ''' </summary>
    Public Sub dspMeisaiB(Optional ByVal bCancel As Boolean = False)
        Try
            Dim bolRet As Boolean

            ' The Boolean result chooses between filling the form from dic分類 and the reset branch
            ' at the end.
            bolRet = getValue_MeisaiB(mRs4, mRs5, dic分類)

            If bolRet = True Then
                lblSoftNo.Text = dic分類("ソフトNo")
                txtSampleno.Text = dic分類("サンプルNo")
                '取得した分類ディクショナリの総平均回数をセット
                If bCancel = False Then
                    ' The mapping is inverted, "1" to index 2 and "3" to index 0, so the combo
                    ' lists counts from three down to one. Any other value leaves the selection as
                    ' it was.
                    Select Case dic分類("総平均回数")
                        Case "1"
                            cmbHeikin.SelectedIndex = 2
                        Case "2"
                            cmbHeikin.SelectedIndex = 1
                        Case "3"
                            cmbHeikin.SelectedIndex = 0
                    End Select
                Else
                    ' This is the reverse of the mapping above; for example, index 1 stores "2".
                    ' An index outside 0 to 2, such as -1 with nothing selected, adds no entry.
                    Select Case cmbHeikin.SelectedIndex
                        Case 0
                            dic分類.Add("総平均回数", "3")
                        Case 1
                            dic分類.Add("総平均回数", "2")
                        Case 2
                            dic分類.Add("総平均回数", "1")
                    End Select
                End If
                ' The current average count sets how many per-pass buttons appear. For "2", passes
                ' one and two are shown and pass three is hidden.
                Select Case dic分類("現平均回数")
                    Case "0" '(3-0)
                        ' Only the plain average button is forced checked here; the rice appraisal
                        ' average is made visible but its check state is left alone.
                        btn玄米平均.Checked = True
                        btn玄米1回目.Visible = False
                        btn玄米2回目.Visible = False
                        btn玄米3回目.Visible = False '2014/07/05  add
                        btn玄米米鑑定平均.Visible = True
                        btn玄米米鑑定1回目.Visible = False
                        btn玄米米鑑定2回目.Visible = False
                        btn玄米米鑑定3回目.Visible = False '2014/07/05  add

                    Case "1" '(3-1)
                        ' The user's choice is kept only if it is still a visible button. If pass
                        ' two was checked and the count drops to "1", the average becomes checked,
                        ' so a hidden button never stays selected.
                        If btn玄米平均.Checked <> True Then '2006.12.09
                            If btn玄米1回目.Checked <> True Then
                                btn玄米平均.Checked = True
                            End If
                        End If
                        btn玄米1回目.Visible = True
                        btn玄米2回目.Visible = False
                        btn玄米3回目.Visible = False '2014/07/05  add
                        If btn玄米米鑑定平均.Checked <> True Then '2013/09/10
                            If btn玄米米鑑定1回目.Checked <> True Then
                                btn玄米米鑑定平均.Checked = True
                            End If
                        End If
                        btn玄米米鑑定1回目.Visible = True '2006.12.09　追加
                        btn玄米米鑑定2回目.Visible = False
                        btn玄米米鑑定3回目.Visible = False '2014/07/05  add
                    Case "2" '(3-2)
                        If btn玄米平均.Checked <> True Then '2006.12.09
                            If btn玄米1回目.Checked <> True Then
                                If btn玄米2回目.Checked <> True Then
                                    btn玄米平均.Checked = True
                                End If
                            End If
                        End If
                        btn玄米1回目.Visible = True
                        btn玄米2回目.Visible = True
                        btn玄米3回目.Visible = False '2014/07/05  add
                        If btn玄米米鑑定平均.Checked <> True Then '2013/09/10
                            If btn玄米米鑑定1回目.Checked <> True Then
                                If btn玄米米鑑定2回目.Checked <> True Then
                                    btn玄米米鑑定平均.Checked = True
                                End If
                            End If
                        End If
                        btn玄米米鑑定1回目.Visible = True '2006.12.09　追加
                        btn玄米米鑑定2回目.Visible = True '2006.12.09　追加
                        btn玄米米鑑定3回目.Visible = False '2014/07/05  add
                    Case "3" '(3-3)
                        ' Unlike cases "1" and "2", all passes are shown here but the average is
                        ' forced checked regardless of the previous choice.
                        btn玄米平均.Checked = True '2006.12.09
                        btn玄米1回目.Visible = True
                        btn玄米2回目.Visible = True
                        btn玄米3回目.Visible = True  '2014/07/05  add
                        btn玄米米鑑定平均.Visible = True '2013/09/10
                        btn玄米米鑑定1回目.Visible = True
                        btn玄米米鑑定2回目.Visible = True
                        btn玄米米鑑定3回目.Visible = True '2014/07/05  add
                    ' Any other value, including empty text, is handled like "0".
                    Case Else '(3-Other)
                        btn玄米平均.Checked = True
                        btn玄米1回目.Visible = False
                        btn玄米2回目.Visible = False
                        btn玄米3回目.Visible = False  '2014/07/05  add
                        btn玄米米鑑定平均.Visible = True '2013/09/10
                        btn玄米米鑑定1回目.Visible = False
                        btn玄米米鑑定2回目.Visible = False
                        btn玄米米鑑定3回目.Visible = False '2014/07/05  add
                End Select

                '多次元対応
                If Val(dic分類("測定粒数")) > 0 Then
                    ' Once a grain count is recorded, the average count can no longer be changed.
                    ' Val yields 0 for non-numeric text, which leaves the combo enabled.
                    cmbHeikin.Enabled = False
                Else
                    cmbHeikin.Enabled = True
                End If

                'No.6818追加 ↓ Prev
                Call fnc_UketukeTextSet(dic分類("受付番号"))
                txtUketukecd.Text = dic分類("受付コード")
                Call fnc_SokuteiDateTextSet(dic分類("測定日付"))
                ' IsDate guards CDate, so an empty or malformed date clears the control instead of
                ' raising.
                If IsDate(dic分類("受付日付")) Then
                    txtUketukedate.Value = CDate(dic分類("受付日付"))
                Else
                    txtUketukedate.Clear()
                End If
                txtNensan_0.Text = dic分類("年産")
                txtLotNo_0.Text = dic分類("ロットNo")

                ' These codes are kept in form-level variables for later use, while the free-item
                ' codes below are both stored and shown in text boxes.
                lngHini2 = dic分類("品位コード")
                lngHinsyu2 = dic分類("品種コード")

                If IsDate(dic分類("自由日付")) Then
                    txtFreeDate_0.Value = CDate(dic分類("自由日付"))
                Else
                    txtFreeDate_0.Clear()
                End If

                txtFSyousuu1_0.Text = dic分類("自由項目小数点１")
                txtFSyousuu2_0.Text = dic分類("自由項目小数点２")

                lngJiyuucode21 = dic分類("自由項目１コード")
                lngJiyuucode22 = dic分類("自由項目２コード")
                lngJiyuucode23 = dic分類("自由項目３コード")
                strJiyuucode24 = dic分類("自由項目４コード")

                txtKoumoku1_0.Text = dic分類("自由項目１コード")
                txtKoumoku2_0.Text = dic分類("自由項目２コード")
                txtKoumoku3_0.Text = dic分類("自由項目３コード")
                txtKoumoku4_0.Text = dic分類("自由項目４コード")

                txtMemo.Text = dic分類("メモ")
                'No.6818追加 ↑ End

                '裏面表示-No.3869
                If dic分類("受信項目表反射") = "True" Then
                    ' The flags are compared as text, so only the exact string "True" picks the _0
                    ' image; "False", empty or any other text picks the _1 image.
                    picMode_0.BackgroundImage = picOmote_0.Image
                Else
                    picMode_0.BackgroundImage = picOmote_1.Image
                End If
                If dic分類("受信項目表透過") = "True" Then
                    picMode_1.BackgroundImage = picOmote2_0.Image
                Else
                    picMode_1.BackgroundImage = picOmote2_1.Image
                End If
                If dic分類("受信項目表胴割") = "True" Then
                    picMode_2.BackgroundImage = picDoukatu_0.Image
                Else
                    picMode_2.BackgroundImage = picDoukatu_1.Image
                End If
                If dic分類("受信項目厚み") = "True" Then
                    picMode_3.BackgroundImage = picAtumi_0.Image
                Else
                    picMode_3.BackgroundImage = picAtumi_1.Image
                End If
                If dic分類("受信項目裏") = "True" Then
                    picMode_4.BackgroundImage = picUra_0.Image
                Else
                    picMode_4.BackgroundImage = picUra_1.Image
                End If

                '食味 No.6818
                txtS測定No = dic分類("食味測定受付番号")
                txtS測定日付 = dic分類("食味値測定日")
                txtSyokumiti = dic分類("食味値")
                txtAmirosu = dic分類("アミロース")
                txtTanpaku = dic分類("タンパク質")
                txtSibousando = dic分類("脂肪酸度")
                txtSuibun = dic分類("水分")
                txtDWA = dic分類("DWA区分")

                '米鑑定区分No.6818
                gccbKanteiUnitIshuKokuryu.SelectedIndex = dic分類("米鑑定_異種穀粒")
                ' Each index is converted from the dictionary text. A value that cannot be used
                ' raises, and the Catch then skips the refreshes that follow.
                gccbKanteiUnitIbutsu.SelectedIndex = dic分類("米鑑定_異物")

                ' Refreshing each frame and the panel repaints them at once, so changed button
                ' visibility and images appear before Me.Update flushes any remaining paint work.
                Call Frame_玄米米鑑定.Refresh()
                Call Frame_玄米小分類.Refresh()
                Call Frame_玄米中分類.Refresh()
                Call Frame_玄米主要項目.Refresh()
                Call Panel_玄米小分類.Refresh()

                'No.6818
                Call Me.Update()
            Else
                ' This branch applies the same average-only layout as case "0", so no stale pass
                ' buttons remain visible.
                btn玄米平均.Checked = True
                btn玄米1回目.Visible = False
                btn玄米2回目.Visible = False
                btn玄米3回目.Visible = False  '2014/07/05  add
                btn玄米米鑑定平均.Visible = True
                btn玄米米鑑定1回目.Visible = False
                btn玄米米鑑定2回目.Visible = False
                btn玄米米鑑定3回目.Visible = False '2014/07/05  add
            End If
        Catch ex As Exception
            ' The exception is swallowed, so controls assigned before the failure keep their new
            ' values while later ones keep their old ones.
            Console.WriteLine(ex.StackTrace)
        End Try
    End Sub

End Class
