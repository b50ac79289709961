''' <summary>
''' Lets the user edit selection settings stored on Form_Ryusen: the minimum and maximum values,
''' nAmiDansu, and grain flags that depend on the global mode cmdsw1. On load, the mode decides
''' which Form_Ryusen flags the checkboxes mirror and what their captions say. The combo lists are
''' then filled, and the current values are copied in from Form_Ryusen. Pressing the OK ribbon
''' button validates the pair with Check_Proc, writes every value back to Form_Ryusen and closes the
''' form. In mode 3, load stops before filling the controls, and the button closes the form without
''' saving.
''' </summary>
Public Class Form_RyusenS

    Private Sub Form_RyusenS_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Icon = New System.Drawing.Icon(GetIcon())      'アイコン設定
        Me.Text = GetFrmtitle()                           'フォームタイトル設定
        
        '初期設定
        Select Case cmdsw1
            Case 0      '流線
                If Form_Ryusen.bDakuryu Then
                    SSCheck_Tubu_0.Checked = True
                Else
                    SSCheck_Tubu_0.Checked = False
                End If
                If Form_Ryusen.bKona Then
                    SSCheck_Tubu_1.Checked = True
                Else
                    SSCheck_Tubu_1.Checked = False
                End If
                SSCheck_Tubu_0.Text = "砕粒も対象にする"
                SSCheck_Tubu_1.Visible = True
            Case 1      '未熟粒
                If Form_Ryusen.bMizyuku Then
                    SSCheck_Tubu_0.Checked = True
                Else
                    SSCheck_Tubu_0.Checked = False
                End If
                SSCheck_Tubu_0.Text = "未熟粒も対象にする"
                SSCheck_Tubu_1.Visible = False
            Case 2      '充実粒
                If Form_Ryusen.bMizyuku Then
                    SSCheck_Tubu_0.Checked = True
                Else
                    SSCheck_Tubu_0.Checked = False
                End If
                SSCheck_Tubu_0.Text = "未熟粒も対象にする"
                SSCheck_Tubu_1.Visible = False
            Case 3      '選別なし
                Exit Sub
            Case Else
                Exit Sub
        End Select

        'コンボボックス初期値設定
        With Combo_Min
            .Items.Clear()
            Dim i As Integer = 0
            ' i runs from 0 to 190 in steps of 10 and is divided by 100, giving 20 items from 0.00
            ' to 1.90. The maximum list below gives 21 items from 2.00 to 4.00.
            While i <= 190
                .Items.Add(Format(i / 100, "0.00"))
                i = i + 10
            End While
            .Text = Form_Ryusen.Text_Min.Text
        End With

        With Combo_Max
            .Items.Clear()
            Dim i As Integer = 200
            While i <= 400
                .Items.Add(Format(i / 100, "0.00"))
                i = i + 10
            End While
            .Text = Form_Ryusen.Text_Max.Text
        End With

        ' Any nAmiDansu other than 1 selects the second option. Saving writes back only 1 or 2.
        If Form_Ryusen.nAmiDansu = 1 Then
            SSOption_Dan_0.Checked = True
        Else
            SSOption_Dan_1.Checked = True
        End If

    End Sub

    Private Sub SSRibbon_Right_3_Click(sender As Object, e As EventArgs) Handles SSRibbon_Right_3.Click
        Dim cButtonName As GrapeCity.Win.Buttons.GcShapeButton
        cButtonName = CType(sender, GrapeCity.Win.Buttons.GcShapeButton)

        Call Check_USBKEY()
        ' Mode 3 has nothing to save, so the form closes before any validation.
        If cmdsw1 = 3 Then
            Me.Close()
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor
        ' When the check fails, the form stays open with the message shown, and only the cursor is
        ' reset.
        If Check_Proc() = True Then
            With Form_Ryusen
                .Text_Min.Text = Combo_Min.Text
                .Text_Max.Text = Combo_Max.Text
                If SSOption_Dan_0.Checked = True Then
                    .nAmiDansu = 1
                Else
                    .nAmiDansu = 2
                End If
                Select Case cmdsw1
                    Case 0      '流線
                        ' Checked is Boolean, and False converts to 0, so this test is true only
                        ' when the box is unchecked.
                        If SSCheck_Tubu_0.Checked = 0 Then
                            .bDakuryu = False
                        Else
                            .bDakuryu = True
                        End If
                        If SSCheck_Tubu_1.Checked = 0 Then
                            .bKona = False
                        Else
                            .bKona = True
                        End If
                    Case 1      '未熟粒
                        If SSCheck_Tubu_0.Checked = 0 Then
                            .bMizyuku = False
                        Else
                            .bMizyuku = True
                        End If
                    Case 2      '充実粒
                        If SSCheck_Tubu_0.Checked = 0 Then
                            .bMizyuku = False
                        Else
                            .bMizyuku = True
                        End If
                    Case Else
                        Exit Sub
                End Select
            End With
            Me.Close()
        End If
        Me.Cursor = Cursors.Default
    End Sub

    Private Function Check_Proc()
        Check_Proc = True
        ' The texts are compared as strings, not numbers. With both in the 0.00 format, "2.00" <
        ' "1.90" is false, so that pair passes.
        If Combo_Max.Text < Combo_Min.Text Then
            setMessage(2, "最小値が最大値より大きいです。")
            Check_Proc = False
            Exit Function
        End If
    End Function

    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub

    Private Sub ComboBox_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) _
        Handles Combo_Max.KeyPress, Combo_Min.KeyPress
        If e.KeyChar <> "" Then
            ' Replacing the key with Chr(0) keeps the typed character out of the box, which leaves
            ' picking from the lists as the way to change the value.
            e.KeyChar = Chr(0)
        End If

    End Sub
End Class
