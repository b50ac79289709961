' Loads one detail record from mRs4 into dic分類 through getValue_MeisaiB and copies its values into
' this form's controls and form-level variables. The average-count combo maps in reverse: index 0
' means "3" and index 2 means "1". When bCancel is True, that one value goes the other way, from
' the combo into the dictionary. The received count also decides which per-run buttons are shown.
' A numeric 測定粒数 above zero disables the combo.
Option Strict Off
Option Explicit On

Partial Public Class frmS001
    Inherits System.Windows.Forms.Form

    'Class_Dictionary は、VBの Dictionary クラスと目的は同一。APIハンドリング用に作成。

    Public Sub dspMeisaiB(Optional ByVal bCancel As Boolean = False)

        Try
            ' When no record is obtained, the Else branch hides the three run buttons and selects
            ' the average button, so a hidden button cannot stay selected.
            If getValue_MeisaiB(mRs4, dic分類) = True Then

                lblSoftNo.Text = dic分類("ソフトNo")
                txtSampleno.Text = dic分類("サンプルNo")

                If bCancel = False Then
                    ' Example: "1" selects index 2. A value other than "1", "2" or "3" leaves the
                    ' current selection unchanged.
                    Select Case dic分類("総平均回数")
                        Case "1"
                            cmbHeikin.SelectedIndex = 2
                        Case "2"
                            cmbHeikin.SelectedIndex = 1
                        Case "3"
                            cmbHeikin.SelectedIndex = 0
                    End Select
                Else
                    ' With bCancel True, the combo is the source. For example, index 1 adds "2".
                    ' With no selection (index -1), nothing is added.
                    Select Case cmbHeikin.SelectedIndex
                        Case 0
                            dic分類.Add("総平均回数", "3")
                        Case 1
                            dic分類.Add("総平均回数", "2")
                        Case 2
                            dic分類.Add("総平均回数", "1")
                        Case Else
                    End Select
                End If

                ' Each value shows that many run buttons. If the checked button becomes hidden,
                ' the average button is checked instead. For example, with "1", a previously
                ' checked run 2 falls back to average. Case "3" shows all three buttons, so it
                ' keeps the current choice.
                Select Case dic分類("現平均回数")
                    Case "0"
                        btn玄米1回目.Visible = False
                        btn玄米2回目.Visible = False
                        btn玄米3回目.Visible = False
                        btn玄米平均.Checked = True
                    Case "1"
                        btn玄米1回目.Visible = True
                        btn玄米2回目.Visible = False
                        btn玄米3回目.Visible = False

                        If btn玄米平均.Checked = False And btn玄米1回目.Checked = False Then
                            btn玄米平均.Checked = True
                        End If
                    Case "2"
                        btn玄米1回目.Visible = True
                        btn玄米2回目.Visible = True
                        btn玄米3回目.Visible = False
                        If btn玄米平均.Checked = False And btn玄米1回目.Checked = False And btn玄米2回目.Checked = False Then
                            btn玄米平均.Checked = True
                        End If
                    Case "3"
                        btn玄米1回目.Visible = True
                        btn玄米2回目.Visible = True
                        btn玄米3回目.Visible = True
                    Case Else
                        btn玄米1回目.Visible = False
                        btn玄米2回目.Visible = False
                        btn玄米3回目.Visible = False
                        btn玄米平均.Checked = True
                End Select

                '### 20200130 MODIFY START -----------------------------------------------------
                cmbHeikin.Enabled = IIf(Val(dic分類("測定粒数")) > 0, False, True)
                '### 20200130 MODIFY END -------------------------------------------------------

                fnc_UketukeTextSet(dic分類("受付番号"))
                txtUketukecd.Text = dic分類("受付コード")
                fnc_SokuteiDateTextSet(dic分類("測定日付"))

                If IsDate(dic分類("受付日付")) Then
                    ' IsDate guards CDate, which would throw on text that is not a date. Empty or
                    ' invalid values clear the field instead.
                    txtUketukedate.Value = CDate(dic分類("受付日付"))
                Else
                    txtUketukedate.Clear()
                End If
                txtNensan_0.Text = dic分類("年産")
                txtLotNo_0.Text = dic分類("ロットNo")

                ' CInt throws on non-numeric text. The Catch then skips every later assignment and
                ' leaves the remaining controls with their old values.
                lngHini2 = CInt(dic分類("品位コード"))
                lngHinsyu2 = CInt(dic分類("品種コード"))


                If IsDate(dic分類("自由日付")) Then
                    txtFreeDate_0.Value = CDate(dic分類("自由日付"))
                Else
                    txtFreeDate_0.Clear()
                End If
                txtFSyousuu1_0.Text = dic分類("自由項目小数点１")
                txtFSyousuu2_0.Text = dic分類("自由項目小数点２")
                lngJiyuucode21 = CInt(dic分類("自由項目１コード"))
                lngJiyuucode22 = CInt(dic分類("自由項目２コード"))
                lngJiyuucode23 = CInt(dic分類("自由項目３コード"))
                strJiyuucode24 = dic分類("自由項目４コード")

                ' The free-item codes are kept both as the integers above and as the raw text
                ' shown here.
                txtKoumoku1_0.Text = dic分類("自由項目１コード")
                txtKoumoku2_0.Text = dic分類("自由項目２コード")
                txtKoumoku3_0.Text = dic分類("自由項目３コード")
                txtKoumoku4_0.Text = dic分類("自由項目４コード")

                txtMemo.Text = dic分類("メモ")

                ' Only the exact string "True" selects the _0 image. Any other value, including
                ' empty, selects _1. The same rule applies to the next four flags.
                If dic分類("受信項目表反射") = "True" Then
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

                'add 20160706
                If dic分類("受信項目裏") = "True" Then
                    picMode_4.BackgroundImage = picUra_0.Image
                Else
                    picMode_4.BackgroundImage = picUra_1.Image
                End If

                txtS測定No = dic分類("食味測定受付番号")
                txtS測定日付 = dic分類("食味値測定日")
                txtSyokumiti = dic分類("食味値")
                txtAmirosu = dic分類("アミロース")
                txtTanpaku = dic分類("タンパク質")
                txtSibousando = dic分類("脂肪酸度")
                txtSuibun = dic分類("水分")
                txtDWA = dic分類("DWA区分")

                ' The frames and panel are refreshed and then Update is called, so the new images
                ' and values paint at once rather than on a later message.
                Me.Frame_玄米小分類.Refresh()

                Me.Frame_玄米中分類.Refresh()

                Me.Frame_玄米主要項目.Refresh()

                Me.Panel_玄米小分類.Refresh()

                Me.Update()

            Else
                btn玄米1回目.Visible = False
                btn玄米2回目.Visible = False
                btn玄米3回目.Visible = False
                btn玄米平均.Checked = True
            End If

        Catch ex As Exception
            ' Errors are only written to the console, so the form can be left partly updated with
            ' no sign to the user.
            Console.WriteLine(ex.StackTrace)
        End Try


    End Sub
End Class
