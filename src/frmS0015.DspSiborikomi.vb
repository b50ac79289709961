' Restores saved filter settings from the current row of an ADO recordset into the form's filter
' panel. Each criterion has an enable checkbox and a from/to pair of inputs, filled from a boolean
' flag field plus fields named with the 前 and 後 prefixes. dspSiborikomi_Sub fills the fixed
' criteria shared by both record sets. dspSiborikomi_W and dspSiborikomi_B call it first with mRs8
' or mRs9, then fill the numbered criteria listed in Hash_W or Hash_B and the 有/無 lists, and
' finish with dspCombo on the same recordset.
Option Strict Off
Option Explicit On

Imports GrapeCity.Win.Editors
Imports GrapeCity.Win.ElementsEx
Imports GrapeCity.Misc

Partial Public Class frmS0015
    Inherits System.Windows.Forms.Form

    '絞込み表示
    Private Sub dspSiborikomi_Sub(ByRef rs As ADODB.Recordset)
        'サンプルNo
        SSCheck1_0.Checked = rs.Fields("サンプルNo").Value
        ' Each text criterion follows one pattern: the checkbox takes the flag, both boxes are
        ' cleared so values from an earlier load never remain, and only a True flag writes the 前
        ' value into the F box and the 後 value into the T box.
        imText1_F0.Clear()
        imText1_T0.Clear()
        If rs.Fields("サンプルNo").Value = True Then
            imText1_F0.Text = rs.Fields("前サンプルNo").Value
            imText1_T0.Text = rs.Fields("後サンプルNo").Value
        End If
        '穀粒判別器受付番号 
        SSCheck1_1.Checked = rs.Fields("穀粒判別器受付番号").Value
        imText1_F1.Clear()
        imText1_T1.Clear()
        If rs.Fields("穀粒判別器受付番号").Value = True Then
            imText1_F1.Text = rs.Fields("前穀粒判別器受付番号").Value
            imText1_T1.Text = rs.Fields("後穀粒判別器受付番号").Value
        End If
        '食味計測定No.
        SSCheck1_2.Checked = rs.Fields("食味計測定No").Value
        imText1_F2.Clear()
        imText1_T2.Clear()
        If rs.Fields("食味計測定No").Value = True Then
            imText1_F2.Text = rs.Fields("前食味計測定No").Value
            imText1_T2.Text = rs.Fields("後食味計測定No").Value
        End If
        '受付コード
        SSCheck1_3.Checked = rs.Fields("受付コード").Value
        imText1_F3.Clear()
        imText1_T3.Clear()
        If rs.Fields("受付コード").Value = True Then
            ' IIf turns a DBNull bound into an empty string; both branches are evaluated, which is
            ' harmless here because each is a plain field read.
            imText1_F3.Text = IIf(IsDBNull(rs.Fields("前受付コード").Value), "", rs.Fields("前受付コード").Value)
            imText1_T3.Text = IIf(IsDBNull(rs.Fields("後受付コード").Value), "", rs.Fields("後受付コード").Value)
        End If
        '年産コード
        SSCheck1_8.Checked = rs.Fields("年産コード").Value
        imText1_F8.Clear()
        imText1_T8.Clear()
        If rs.Fields("年産コード").Value = True Then
            imText1_F8.Text = rs.Fields("前年産コード").Value
            imText1_T8.Text = rs.Fields("後年産コード").Value
        End If
        '測定粒数
        SSCheck1_19.Checked = rs.Fields("測定粒数").Value
        imText1_F19.Clear()
        imText1_T19.Clear()
        If rs.Fields("測定粒数").Value = True Then
            imText1_F19.Text = rs.Fields("前測定粒数").Value
            imText1_T19.Text = rs.Fields("後測定粒数").Value
        End If
        '穀粒判別器測定日
        SSCheck1_4.Checked = rs.Fields("穀粒判別器測定日").Value
        ' Date inputs are reset to Now rather than cleared, so a date criterion whose flag is
        ' False shows the current date and time.
        imText1_F4.Value = Now
        imText1_T4.Value = Now
        If rs.Fields("穀粒判別器測定日").Value = True Then
            ' A null bound is shown by writing the blank pattern ____/__/__ to Text instead of
            ' setting Value. For example, with 前 set and 後 null, the from box shows the stored
            ' date, the to box looks empty, and the checkbox stays checked.
            If IsDBNull(rs.Fields("前穀粒判別器測定日").Value) = True Then
                imText1_F4.Text = "____/__/__"
            Else
                imText1_F4.Value = rs.Fields("前穀粒判別器測定日").Value
            End If
            If IsDBNull(rs.Fields("後穀粒判別器測定日").Value) = True Then
                imText1_T4.Text = "____/__/__"
            Else
                imText1_T4.Value = rs.Fields("後穀粒判別器測定日").Value
            End If
        End If
        '食味計測定日
        SSCheck1_5.Checked = rs.Fields("食味計測定日").Value
        imText1_F5.Value = Now
        imText1_T5.Value = Now
        If rs.Fields("食味計測定日").Value = True Then
            If IsDBNull(rs.Fields("前食味計測定日").Value) = True Then
                imText1_F5.Text = "____/__/__"
            Else
                imText1_F5.Value = rs.Fields("前食味計測定日").Value
            End If
            If IsDBNull(rs.Fields("後食味計測定日").Value) = True Then
                imText1_T5.Text = "____/__/__"
            Else
                imText1_T5.Value = rs.Fields("後食味計測定日").Value
            End If
        End If
        '受付日付
        SSCheck1_7.Checked = rs.Fields("受付日付").Value
        imText1_F7.Value = Now
        imText1_T7.Value = Now
        If rs.Fields("受付日付").Value = True Then
            If IsDBNull(rs.Fields("前受付日付").Value) = True Then
                imText1_F7.Text = "____/__/__"
            Else
                imText1_F7.Value = rs.Fields("前受付日付").Value
            End If
            If IsDBNull(rs.Fields("後受付日付").Value) = True Then
                imText1_T7.Text = "____/__/__"
            Else
                imText1_T7.Value = rs.Fields("後受付日付").Value
            End If
        End If
        'ロットNo.
        SSCheck1_11.Checked = rs.Fields("ロットNo").Value
        imText1_F11.Clear()
        imText1_T11.Clear()
        If rs.Fields("ロットNo").Value = True Then
            ' fncNullString is given "" as its second argument for these two bounds, while the
            ' other plain text criteria assign the field value directly.
            imText1_F11.Text = fncNullString(rs.Fields("前ロットNo").Value, "")
            imText1_T11.Text = fncNullString(rs.Fields("後ロットNo").Value, "")
        End If
        '自由項目(日付)  指定無
        SSCheck1_12.Checked = rs.Fields("自由項目日付").Value
        ' Same date handling as above: reset to Now, then a stored date or the blank pattern only
        ' when the flag is True.
        imText1_F12.Value = Now
        imText1_T12.Value = Now
        If rs.Fields("自由項目日付").Value = True Then
            If IsDBNull(rs.Fields("前自由項目日付").Value) = True Then
                imText1_F12.Text = "____/__/__"
            Else
                imText1_F12.Value = rs.Fields("前自由項目日付").Value
            End If
            If IsDBNull(rs.Fields("後自由項目日付").Value) = True Then
                imText1_T12.Text = "____/__/__"
            Else
                imText1_T12.Value = rs.Fields("後自由項目日付").Value
            End If
        End If
        '自由項目 (小数　1)
        SSCheck1_13.Checked = rs.Fields("自由項目小数点１").Value
        imText1_F13.Clear()
        imText1_T13.Clear()
        If rs.Fields("自由項目小数点１").Value = True Then
            imText1_F13.Text = rs.Fields("前自由項目小数点１").Value
            imText1_T13.Text = rs.Fields("後自由項目小数点１").Value
        End If
        '自由項目 (小数　2)
        SSCheck1_14.Checked = rs.Fields("自由項目小数点２").Value
        imText1_F14.Clear()
        imText1_T14.Clear()
        If rs.Fields("自由項目小数点２").Value = True Then
            imText1_F14.Text = rs.Fields("前自由項目小数点２").Value
            imText1_T14.Text = rs.Fields("後自由項目小数点２").Value
        End If

    End Sub

    Private Sub dspSiborikomi_W()

        ' The fixed criteria are filled first; the loop below only touches controls whose numeric
        ' suffix is 1000 or more.
        dspSiborikomi_Sub(mRs8)

        With mRs8
            Dim i As Integer
            Dim j As String
            ' Each key is a starting control number and its value is a list of field names. A key
            ' of 1000 holding names A and B maps A to SSCheck1_1000 and imText1_F1000/T1000, and B
            ' to the controls ending in 1001.
            For Each i In Hash_W.Keys
                If i >= 1000 Then
                    For Each j In Hash_W(i)
                        ' With Option Strict Off, the looked-up Control is assigned to the typed
                        ' variable without a cast. Every generated name must exist directly in
                        ' SSPanel1_2's Controls, or these variables are Nothing and the next line
                        ' fails.
                        Dim SSCheck1 As GrapeCity.Win.Buttons.GcCheckBox = Me.SSPanel1_2.Controls("SSCheck1_" & i)
                        Dim imText1_F As GrapeCity.Win.Editors.GcNumber = Me.SSPanel1_2.Controls("imText1_F" & i)
                        Dim imText1_T As GrapeCity.Win.Editors.GcNumber = Me.SSPanel1_2.Controls("imText1_T" & i)
                        SSCheck1.Checked = .Fields(j).Value
                        imText1_F.Clear()
                        imText1_T.Clear()
                        If .Fields(j).Value = True Then
                            ' Same null handling as the fixed text criteria: DBNull bounds become
                            ' empty strings.
                            imText1_F.Text = IIf(IsDBNull(.Fields("前" & j).Value), "", .Fields("前" & j).Value)
                            imText1_T.Text = IIf(IsDBNull(.Fields("後" & j).Value), "", .Fields("後" & j).Value)
                        End If
                        ' This advances the suffix for the next field name under the same key. The
                        ' outer For Each reassigns i from the next key, so no key is skipped.
                        i = i + 1
                    Next
                End If
            Next

            ' The list is rebuilt on every load so repeated calls do not add duplicate items. A
            ' stored 0 selects 有 and 1 selects 無; any other value leaves the selection as it was.
            ' When the flag is False, the selection is cleared with -1.
            imText1_F1121.Items.Clear()
            imText1_F1121.Items.Add("有")
            imText1_F1121.Items.Add("無")
            SSCheck1_1121.Checked = .Fields("特徴量有無").Value
            If .Fields("特徴量有無").Value = True Then
                Select Case .Fields("前特徴量有無").Value
                    Case 0 : imText1_F1121.SelectedIndex = 0
                    Case 1 : imText1_F1121.SelectedIndex = 1
                End Select
            Else
                imText1_F1121.SelectedIndex = -1
            End If

        End With
        ' dspCombo runs last, after every checkbox and range box has been filled from the same
        ' recordset.
        dspCombo(mRs8)
    End Sub

    Private Sub dspSiborikomi_B()


        ' This mirrors dspSiborikomi_W but uses mRs9 and Hash_B, and it also restores the 1120
        ' list before 1121.
        dspSiborikomi_Sub(mRs9)

        With mRs9
            Dim i As Integer
            Dim j As String
            For Each i In Hash_B.Keys
                If i >= 1000 Then
                    For Each j In Hash_B(i)
                        Dim SSCheck1 As GrapeCity.Win.Buttons.GcCheckBox = Me.SSPanel1_2.Controls("SSCheck1_" & i)
                        Dim imText1_F As GrapeCity.Win.Editors.GcNumber = Me.SSPanel1_2.Controls("imText1_F" & i)
                        Dim imText1_T As GrapeCity.Win.Editors.GcNumber = Me.SSPanel1_2.Controls("imText1_T" & i)
                        SSCheck1.Checked = .Fields(j).Value
                        imText1_F.Clear()
                        imText1_T.Clear()
                        If .Fields(j).Value = True Then
                            imText1_F.Text = IIf(IsDBNull(.Fields("前" & j).Value), "", .Fields("前" & j).Value)
                            imText1_T.Text = IIf(IsDBNull(.Fields("後" & j).Value), "", .Fields("後" & j).Value)
                        End If
                        ' As in dspSiborikomi_W, this only moves to the next control number within
                        ' the current key.
                        i = i + 1
                    Next
                End If
            Next

            '胴割測定有無
            imText1_F1120.Items.Clear()
            imText1_F1120.Items.Add("有")
            imText1_F1120.Items.Add("無")
            ' For the 胴割測定有無 criterion, the 前 value is mapped as 0 to 有 and 1 to 無. Other values
            ' keep the previous selection, and a False flag clears it.
            SSCheck1_1120.Checked = .Fields("胴割測定有無").Value
            If .Fields("胴割測定有無").Value = True Then
                Select Case .Fields("前胴割測定有無").Value
                    Case 0 : imText1_F1120.SelectedIndex = 0
                    Case 1 : imText1_F1120.SelectedIndex = 1
                End Select
            Else
                imText1_F1120.SelectedIndex = -1
            End If

            imText1_F1121.Items.Clear()
            imText1_F1121.Items.Add("有")
            imText1_F1121.Items.Add("無")
            SSCheck1_1121.Checked = .Fields("特徴量有無").Value
            If .Fields("特徴量有無").Value = True Then
                Select Case .Fields("前特徴量有無").Value
                    Case 0 : imText1_F1121.SelectedIndex = 0
                    Case 1 : imText1_F1121.SelectedIndex = 1
                End Select
            Else
                imText1_F1121.SelectedIndex = -1
            End If

        End With
        ' The combos are filled from mRs9, matching the recordset used for the rest of this
        ' display.
        dspCombo(mRs9)
    End Sub

End Class
