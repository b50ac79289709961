' Fills the detail section of this form. dspMeisaiW asks getValue_MeisaiW to load dic分類 from mRs2,
' then copies the dictionary's text values into the header, free-item, mode-image and taste-value
' controls and fields. The optional bCancel flag reverses one step: the average-count combo's
' choice is written back into dic分類 instead of being read from it. The measured-round count
' decides which per-round buttons are visible and which one is checked. When the load returns
' False, only the per-round buttons are reset.
Partial Public Class frmS001
    Inherits System.Windows.Forms.Form

#Region "メソッド"

    ''' ------------------------------------------------------------------------------------
    ''' <summary>
    '''      明細部の画面表示処理を行います。
    ''' </summary>
    ''' <param name="bCancel">[IN] 表示対象の行の変更を取消,行追加から呼び出しかを示すﾌﾗｸﾞ
    '''                           True:取消, False:通常表示</param>
    ''' -------------------------------------------------------------------------------------
    Public Sub dspMeisaiW(Optional ByVal bCancel As Boolean = False)
        Try
            ' Everything below runs only when getValue_MeisaiW returns True, after it has filled
            ' dic分類.
            If getValue_MeisaiW(mRs2, dic分類) = True Then

                Me.lblSoftNo.Text = dic分類("ソフトNo")                     '初期表示ｿﾌﾄ名
                Me.txtSampleno.Text = dic分類("サンプルNo")

                '総平均回数
                If Not bCancel Then
                    ' The combo lists counts in reverse order: "1" selects index 2 and "3" selects
                    ' index 0. Any other value keeps the current selection.
                    Select Case dic分類("総平均回数")
                        Case "1"
                            Me.cmbHeikin.SelectedIndex = 2
                        Case "2"
                            Me.cmbHeikin.SelectedIndex = 1
                        Case "3"
                            Me.cmbHeikin.SelectedIndex = 0
                    End Select
                Else
                    ' On cancel or row add the direction flips and the shown choice is stored, so
                    ' index 0 writes "3". With no selection (-1), dic分類 is left unchanged.
                    Select Case Me.cmbHeikin.SelectedIndex
                        Case 0
                            dic分類("総平均回数") = "3"
                        Case 1
                            dic分類("総平均回数") = "2"
                        Case 2
                            dic分類("総平均回数") = "1"
                        Case Else
                    End Select
                End If

                ' The number of rounds already measured sets how many per-round buttons show. For
                ' example, "2" shows rounds 1 and 2 and hides round 3.
                Select Case dic分類("現平均回数")
                    Case "0"
                        Me.btn精米1回目.Visible = False
                        Me.btn精米2回目.Visible = False
                        Me.btn精米3回目.Visible = False
                        Me.btn精米平均.Checked = True
                    Case "1"
                        Me.btn精米1回目.Visible = True
                        Me.btn精米2回目.Visible = False
                        Me.btn精米3回目.Visible = False
                        ' If the checked button is being hidden, or none is checked, the check
                        ' moves to the average button.
                        If Me.btn精米平均.Checked = False And Me.btn精米1回目.Checked = False Then
                            Me.btn精米平均.Checked = True
                        End If
                    Case "2"
                        Me.btn精米1回目.Visible = True
                        Me.btn精米2回目.Visible = True
                        Me.btn精米3回目.Visible = False

                        ' With two rounds visible, only a round-3 choice or no choice moves the
                        ' check to the average.
                        If Me.btn精米平均.Checked = False And Me.btn精米1回目.Checked = False And Me.btn精米2回目.Checked = False Then
                            Me.btn精米平均.Checked = True
                        End If
                    Case "3"
                        Me.btn精米1回目.Visible = True
                        Me.btn精米2回目.Visible = True
                        Me.btn精米3回目.Visible = True
                    ' An unknown count is treated like "0".
                    Case Else
                        Me.btn精米1回目.Visible = False
                        Me.btn精米2回目.Visible = False
                        Me.btn精米3回目.Visible = False
                        Me.btn精米平均.Checked = True
                End Select

                ' Once any grains are measured, the average count is locked. Val turns non-numeric
                ' text into 0, which leaves the combo enabled.
                Me.cmbHeikin.Enabled = IIf(Val(dic分類("測定粒数")) > 0, False, True)

                Call fnc_UketukeTextSet(dic分類("受付番号"))                'ヘッダｰ受付番号テキストボックス
                Me.txtUketukecd.Text = dic分類("受付コード")
                Call fnc_SokuteiDateTextSet(dic分類("測定日付"))                  ' PlugInControl_測定日付

                ' IsDate guards CDate, so a blank or malformed date clears the picker instead of
                ' throwing.
                If IsDate(dic分類("受付日付")) Then
                    Me.txtUketukedate.Value = CDate(dic分類("受付日付"))
                Else
                    Me.txtUketukedate.Clear()
                End If

                Me.txtNensan_0.Text = dic分類("年産")
                Me.txtLotNo_0.Text = dic分類("ロットNo")

                lngHini2 = dic分類("品位コード")
                lngHinsyu2 = dic分類("品種コード")

                If IsDate(dic分類("自由日付")) Then
                    Me.txtFreeDate_0.Value = CDate(dic分類("自由日付"))
                Else
                    Me.txtFreeDate_0.Clear()
                End If

                Me.txtFSyousuu1_0.Text = dic分類("自由項目小数点１")
                Me.txtFSyousuu2_0.Text = dic分類("自由項目小数点２")

                lngJiyuucode21 = dic分類("自由項目１コード")
                lngJiyuucode22 = dic分類("自由項目２コード")
                lngJiyuucode23 = dic分類("自由項目３コード")
                strJiyuucode24 = dic分類("自由項目４コード")

                Me.txtKoumoku1_0.Text = dic分類("自由項目１コード")
                Me.txtKoumoku2_0.Text = dic分類("自由項目２コード")
                Me.txtKoumoku3_0.Text = dic分類("自由項目３コード")
                Me.txtKoumoku4_0.Text = dic分類("自由項目４コード")
                Me.txtMemo.Text = dic分類("メモ")

                ' Each flag is compared with the literal "True". Any other text, including empty,
                ' shows the _1 image.
                If dic分類("受信項目表反射") = "True" Then
                    Me.picMode_0.BackgroundImage = Me.picOmote_0.Image
                Else
                    Me.picMode_0.BackgroundImage = Me.picOmote_1.Image
                End If
                If dic分類("受信項目表透過") = "True" Then
                    Me.picMode_1.BackgroundImage = Me.picOmote2_0.Image
                Else
                    Me.picMode_1.BackgroundImage = Me.picOmote2_1.Image
                End If
                If dic分類("受信項目表胴割") = "True" Then
                    Me.picMode_2.BackgroundImage = Me.picDoukatu_0.Image
                Else
                    Me.picMode_2.BackgroundImage = Me.picDoukatu_1.Image
                End If
                If dic分類("受信項目厚み") = "True" Then
                    Me.picMode_3.BackgroundImage = Me.picAtumi_0.Image
                Else
                    Me.picMode_3.BackgroundImage = Me.picAtumi_1.Image
                End If
                If dic分類("受信項目裏") = "True" Then
                    Me.picMode_4.BackgroundImage = Me.picUra_0.Image
                Else
                    Me.picMode_4.BackgroundImage = Me.picUra_1.Image
                End If

                txtS測定No = dic分類("食味測定受付番号")
                txtS測定日付 = dic分類("食味値測定日")
                txtSyokumiti = dic分類("食味値")
                txtAmirosu = dic分類("アミロース")
                txtTanpaku = dic分類("タンパク質")
                txtSuibun = dic分類("水分")
                txtDWA = dic分類("DWA区分")

                ' Refresh and Update repaint the frames immediately rather than waiting for the
                ' message loop.
                Me.Frame_精米小分類.Refresh()
                Me.Frame_精米中分類.Refresh()
                Me.Panel_精米小分類.Refresh()
                Me.Update()

            Else
                ' Without data, only the round buttons are reset. Every other control keeps its
                ' previous content.
                Me.btn精米1回目.Visible = False
                Me.btn精米2回目.Visible = False
                Me.btn精米3回目.Visible = False
                Me.btn精米平均.Checked = True

            End If

        Catch ex As Exception
            ' An exception stops the assignments at the failing line, and its trace goes only to
            ' the console.
            Console.WriteLine(ex.StackTrace)
        End Try

    End Sub

#End Region

End Class
