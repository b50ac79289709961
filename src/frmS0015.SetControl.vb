' Sets up the rows of check boxes, "F" and "T" text boxes and labels on SSPanel1_2 once per form
' instance, choosing captions, visibility and positions by the mode value in modS001.cmdsw1. Each
' row is a numbered group of four controls named SSCheck1_n, imText1_Fn, imText1_Tn and Labeln.
' Rows with a fixed name are reached through form fields. Row ranges are reached by building the
' name from a prefix and the row number and looking it up in the panel's Controls collection.
' Modes 0 to 2 relabel the grain rows and hide the unused ones, while mode 3 hides every grain row
' and moves another set of rows into the freed space.
Partial Public Class frmS0015
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These six check boxes belong to the detail rows 1046 to 1051, whose captions change in modes
    ''' 0 to 2. Mode 3 hides them by looking up their names, so each one must be a child of
    ''' SSPanel1_2 with a matching Name.
    ''' </summary>
    Friend SSCheck1_1049 As GrapeCity.Win.Buttons.GcCheckBox
    Friend SSCheck1_1050 As GrapeCity.Win.Buttons.GcCheckBox
    Friend SSCheck1_1051 As GrapeCity.Win.Buttons.GcCheckBox
    Friend SSCheck1_1048 As GrapeCity.Win.Buttons.GcCheckBox
    Friend SSCheck1_1046 As GrapeCity.Win.Buttons.GcCheckBox
    Friend SSCheck1_1047 As GrapeCity.Win.Buttons.GcCheckBox

    ''' <summary>
    ''' Runs its body at most once, because it replaces Label_初期化's text with the "done" marker.
    ''' Fields set captions directly, while the loops use name lookups in the panel, where a missing
    ''' name returns Nothing and the next member access throws.
    ''' </summary>
    Private Sub setControl()

        ' Any text other than "未初期化" ends the call, so a second call leaves the layout untouched
        ' and positions are not shifted twice in mode 3.
        If Me.Label_初期化.Text <> "未初期化" Then
            Exit Sub
        End If
        ' The marker is written before any layout work, so if a later step throws, a repeated call
        ' still exits here instead of retrying.
        Me.Label_初期化.Text = "初期化済"

        Dim i As Integer
        ' Inside this block, ".Controls" means SSPanel1_2's children, so the name lookups below
        ' only find controls placed directly on that panel.
        With Me.SSPanel1_2
            ' There is no Case Else, so any value other than 0 to 3 leaves every caption,
            ' visibility and position as set in the designer, apart from the marker already
            ' written.
            Select Case modS001.cmdsw1
                Case 0
                    ' Mode 0 gives the six summary rows 1000 to 1005 their captions, and the rows
                    ' after them are hidden.
                    SSCheck1_1000.Text = "完全粒"
                    SSCheck1_1001.Text = "粉状質粒"
                    SSCheck1_1002.Text = "被害粒"
                    SSCheck1_1003.Text = "着色粒"
                    SSCheck1_1004.Text = "砕粒"
                    SSCheck1_1005.Text = "異種異物"
                    '===> V1.0.0.5↓
                    For i = 1006 To 1008
                        ' Each pass hides one complete row. For example, i = 1007 builds the names
                        ' SSCheck1_1007, imText1_F1007, imText1_T1007 and Label1007.
                        .Controls("SSCheck1_" & i).Visible = False
                        .Controls("imText1_F" & i).Visible = False
                        .Controls("imText1_T" & i).Visible = False
                        .Controls("Label" & i).Visible = False
                    Next
                    '===> V1.0.0.5↑
                    '粉状質部分表示（1024）
                    SSCheck1_1024.Visible = False
                    ' Only mode 0 hides row 1024 here. Modes 1 and 2 leave it as designed, and
                    ' mode 3 keeps it and gives it a new caption.
                    imText1_F1024.Visible = False
                    imText1_T1024.Visible = False
                    Label1024.Visible = False

                    ' Mode 0 uses twelve detail rows, 1040 to 1051, so the hiding loop below
                    ' starts at 1052.
                    SSCheck1_1040.Text = "完全粒"
                    SSCheck1_1041.Text = "胴割粒"
                    SSCheck1_1042.Text = "全粉状質粒"
                    SSCheck1_1043.Text = "半粉状質粒"
                    SSCheck1_1044.Text = "背腹白粒"
                    SSCheck1_1045.Text = "損傷粒"
                    SSCheck1_1046.Text = "その他被害粒"
                    SSCheck1_1047.Text = "部分着色粒"
                    SSCheck1_1048.Text = "全面着色粒"
                    SSCheck1_1049.Text = "砕粒"
                    SSCheck1_1050.Text = "異種"
                    SSCheck1_1051.Text = "異物"
                    '===> V1.0.0.5↓
                    For i = 1052 To 1060
                        ' The upper bound 1060 is shared by every mode. The start is one past the
                        ' last row that received a caption, so changing the number of captions
                        ' means moving this start value.
                        .Controls("SSCheck1_" & i).Visible = False
                        .Controls("imText1_F" & i).Visible = False
                        .Controls("imText1_T" & i).Visible = False
                        .Controls("Label" & i).Visible = False
                    Next
                    '===> V1.0.0.5↑
                    SSCheck1_1080.Text = "全粒長さ平均"
                    SSCheck1_1081.Text = "全粒幅平均"
                    SSCheck1_1082.Text = "全粒厚み平均"
                    SSCheck1_1083.Text = "全粒白度平均"
                    SSCheck1_1100.Text = "完全粒長さ平均"
                    SSCheck1_1101.Text = "完全粒幅平均"
                    SSCheck1_1102.Text = "完全粒厚み平均"
                    SSCheck1_1103.Text = "完全粒白度平均"
                    ' These two labels head the averages groups, rows 1100 to 1103 and rows 1080
                    ' to 1083. Their wording follows the mode's name for the base grain class.
                    Label121.Text = "その他(完全粒平均値)"
                    Label122.Text = "その他(全粒平均値)"
                    ' Row 1120 is changed only through its check box and F text box, here and in
                    ' mode 3. Its other controls keep their designer state.
                    SSCheck1_1120.Visible = False
                    imText1_F1120.Visible = False

                ' Mode 1 uses the same layout steps as mode 0 with different captions. It does not
                ' touch row 1024 or row 1120.
                Case 1
                    SSCheck1_1000.Text = "整粒"
                    SSCheck1_1001.Text = "未熟粒"
                    SSCheck1_1002.Text = "被害粒"
                    SSCheck1_1003.Text = "死米"
                    SSCheck1_1004.Text = "着色粒"
                    SSCheck1_1005.Text = "胴割粒"
                    '===> V1.0.0.5↓
                    For i = 1006 To 1008
                        .Controls("SSCheck1_" & i).Visible = False
                        .Controls("imText1_F" & i).Visible = False
                        .Controls("imText1_T" & i).Visible = False
                        .Controls("Label" & i).Visible = False
                    Next
                    '===> V1.0.0.5↑
                    SSCheck1_1040.Text = "整粒"
                    SSCheck1_1041.Text = "乳白粒"
                    SSCheck1_1042.Text = "基部未熟粒"
                    SSCheck1_1043.Text = "背腹白粒"
                    SSCheck1_1044.Text = "青未熟粒"
                    SSCheck1_1045.Text = "その他未熟粒"
                    SSCheck1_1046.Text = "砕粒"
                    SSCheck1_1047.Text = "その他被害粒"
                    SSCheck1_1048.Text = "青死米"
                    SSCheck1_1049.Text = "白死米"
                    SSCheck1_1050.Text = "全面着色粒"
                    SSCheck1_1051.Text = "部分着色粒"
                    ' Mode 1 has thirteen detail rows, one more than modes 0 and 2, so its hiding
                    ' loop starts at 1053 instead of 1052.
                    SSCheck1_1052.Text = "胴割粒"
                    '===> V1.0.0.5↓
                    For i = 1053 To 1060
                        .Controls("SSCheck1_" & i).Visible = False
                        .Controls("imText1_F" & i).Visible = False
                        .Controls("imText1_T" & i).Visible = False
                        .Controls("Label" & i).Visible = False
                    Next
                    '===> V1.0.0.5↑
                    SSCheck1_1080.Text = "全粒長さ平均"
                    SSCheck1_1081.Text = "全粒幅平均"
                    SSCheck1_1082.Text = "全粒厚み平均"
                    SSCheck1_1083.Text = "全粒白度平均"
                    SSCheck1_1100.Text = "整粒長さ平均"
                    SSCheck1_1101.Text = "整粒幅平均"
                    SSCheck1_1102.Text = "整粒厚み平均"
                    SSCheck1_1103.Text = "整粒白度平均"
                    Label121.Text = "その他(整粒平均値)"
                    Label122.Text = "その他(全粒平均値)"

                ' Mode 2 keeps mode 1's summary captions and has twelve detail rows. Its averages
                ' captions drop the whole-grain prefix.
                Case 2
                    SSCheck1_1000.Text = "整粒"
                    SSCheck1_1001.Text = "未熟粒"
                    SSCheck1_1002.Text = "被害粒"
                    SSCheck1_1003.Text = "死米"
                    SSCheck1_1004.Text = "着色粒"
                    SSCheck1_1005.Text = "胴割粒"
                    '===> V1.0.0.5↓
                    For i = 1006 To 1008
                        .Controls("SSCheck1_" & i).Visible = False
                        .Controls("imText1_F" & i).Visible = False
                        .Controls("imText1_T" & i).Visible = False
                        .Controls("Label" & i).Visible = False
                    Next
                    '===> V1.0.0.5↑
                    SSCheck1_1040.Text = "心白整粒"
                    SSCheck1_1041.Text = "無心白整粒"
                    SSCheck1_1042.Text = "心白他未"
                    SSCheck1_1043.Text = "青未熟粒"
                    SSCheck1_1044.Text = "無心白他未"
                    SSCheck1_1045.Text = "砕粒"
                    SSCheck1_1046.Text = "その他被害粒"
                    SSCheck1_1047.Text = "青死米"
                    SSCheck1_1048.Text = "白死米"
                    SSCheck1_1049.Text = "全面着色粒"
                    SSCheck1_1050.Text = "部分着色粒"
                    SSCheck1_1051.Text = "胴割粒"
                    '===> V1.0.0.5↓
                    For i = 1052 To 1060
                        .Controls("SSCheck1_" & i).Visible = False
                        .Controls("imText1_F" & i).Visible = False
                        .Controls("imText1_T" & i).Visible = False
                        .Controls("Label" & i).Visible = False
                    Next
                    '===> V1.0.0.5↑
                    SSCheck1_1080.Text = "長さ平均"
                    SSCheck1_1081.Text = "幅平均"
                    SSCheck1_1082.Text = "厚み平均"
                    SSCheck1_1083.Text = "白度平均"
                    SSCheck1_1100.Text = "整粒長さ平均"
                    SSCheck1_1101.Text = "整粒幅平均"
                    SSCheck1_1102.Text = "整粒厚み平均"
                    SSCheck1_1103.Text = "整粒白度平均"
                    Label121.Text = "その他(整粒平均値)"
                    Label122.Text = "その他(平均値)"
                ' Mode 3 sets no grain captions. It hides every grain row and the averages rows,
                ' then reuses their positions for rows 1020 to 1024 and row 1124.
                Case 3
                    '===> V1.0.0.5↓
                    For i = 1000 To 1008
                        ' Rows 1000 to 1004 are hidden here, but their Top and Left values are
                        ' read again further down as the target positions for rows 1020 to 1024.
                        .Controls("SSCheck1_" & i).Visible = False
                        .Controls("imText1_F" & i).Visible = False
                        .Controls("imText1_T" & i).Visible = False
                        .Controls("Label" & i).Visible = False
                    Next

                    For i = 1040 To 1060
                        .Controls("SSCheck1_" & i).Visible = False
                        .Controls("imText1_F" & i).Visible = False
                        .Controls("imText1_T" & i).Visible = False
                        .Controls("Label" & i).Visible = False
                    Next

                    For i = 1080 To 1083
                        .Controls("SSCheck1_" & i).Visible = False
                        .Controls("imText1_F" & i).Visible = False
                        .Controls("imText1_T" & i).Visible = False
                        .Controls("Label" & i).Visible = False
                    Next

                    For i = 1100 To 1103
                        .Controls("SSCheck1_" & i).Visible = False
                        .Controls("imText1_F" & i).Visible = False
                        .Controls("imText1_T" & i).Visible = False
                        .Controls("Label" & i).Visible = False
                    Next

                    For i = 1120 To 1121
                        ' In rows 1120 and 1121 only the check box and F text box are looked up,
                        ' so these two rows need no T text box or label with a matching name.
                        .Controls("SSCheck1_" & i).Visible = False
                        .Controls("imText1_F" & i).Visible = False
                    Next

                    For i = 1122 To 1126
                        .Controls("SSCheck1_" & i).Visible = False
                        .Controls("imText1_F" & i).Visible = False
                        .Controls("imText1_T" & i).Visible = False
                        .Controls("Label" & i).Visible = False
                    Next

                    ' Label77, Label78, Label121, Label122 and the two option buttons are hidden,
                    ' removing headings and choices that have no rows left in this mode.
                    Label77.Visible = False
                    Label78.Visible = False
                    Label121.Visible = False
                    Label122.Visible = False
                    optSyubetu_2.Visible = False
                    optSyubetu_3.Visible = False

                    Label120.Text = "その他"
                    ' Label120 must copy Label74's position before Label74 moves into the spot of
                    ' the now hidden Label78. Reversing these steps would put both labels at
                    ' Label78's position.
                    Label120.Top = Label74.Top
                    Label120.Left = Label74.Left
                    Label74.Top = Label78.Top
                    Label74.Left = Label78.Left
                    '===> V1.0.0.5↑
                    '色彩
                    SSCheck1_1.Visible = False
                    imText1_F1.Visible = False
                    imText1_T1.Visible = False
                    Label1.Visible = False
                    '含肉指標
                    SSCheck1_4.Visible = False
                    imText1_F4.Visible = False
                    imText1_T4.Visible = False
                    Label4.Visible = False
                    '不完全虫害粒率
                    SSCheck1_19.Visible = False
                    imText1_F19.Visible = False
                    imText1_T19.Visible = False
                    Label19.Visible = False

                    '水分・蛋白比 "1124"
                    SSCheck1_1124.Visible = True
                    imText1_F1124.Visible = True
                    imText1_T1124.Visible = True
                    Label1124.Visible = True
                    ' Row 1124 takes row 1020's position before the loop below moves row 1020.
                    ' After that loop, row 1020 would hold row 1000's coordinates instead.
                    SSCheck1_1124.Top = SSCheck1_1020.Top
                    SSCheck1_1124.Left = SSCheck1_1020.Left
                    imText1_F1124.Top = imText1_F1020.Top
                    ' The F text box, T text box and label of row 1124 are placed 15, 21 and 21
                    ' units to the right of their row 1020 counterparts, while the check box is
                    ' placed exactly on row 1020's check box.
                    imText1_F1124.Left = imText1_F1020.Left + 15
                    imText1_T1124.Top = imText1_T1020.Top
                    imText1_T1124.Left = imText1_T1020.Left + 21
                    Label1124.Top = Label1020.Top
                    Label1124.Left = Label1020.Left + 21

                    '食味～白度順
                    For i = 0 To 4
                        ' Rows 1020 to 1024 each take the position of the row 20 numbers lower,
                        ' which was hidden above. For example, i = 2 moves all four controls of
                        ' row 1022 to the Top and Left of row 1002's controls.
                        .Controls("SSCheck1_" & (i + 1020)).Top = .Controls("SSCheck1_" & (i + 1000)).Top
                        .Controls("SSCheck1_" & (i + 1020)).Left = .Controls("SSCheck1_" & (i + 1000)).Left
                        .Controls("imText1_F" & (i + 1020)).Top = .Controls("imText1_F" & (i + 1000)).Top
                        .Controls("imText1_F" & (i + 1020)).Left = .Controls("imText1_F" & (i + 1000)).Left
                        .Controls("imText1_T" & (i + 1020)).Top = .Controls("imText1_T" & (i + 1000)).Top
                        .Controls("imText1_T" & (i + 1020)).Left = .Controls("imText1_T" & (i + 1000)).Left
                        .Controls("Label" & (i + 1020)).Top = .Controls("Label" & (i + 1000)).Top
                        .Controls("Label" & (i + 1020)).Left = .Controls("Label" & (i + 1000)).Left
                    Next

                    ' The captions of these five rows come from the MasName_ values at run time,
                    ' not from literals, so they show whatever those values hold when this runs.
                    SSCheck1_1020.Text = MasName_Syokumi
                    SSCheck1_1021.Text = MasName_Tanpaku
                    SSCheck1_1022.Text = MasName_Suibun
                    SSCheck1_1023.Text = MasName_Amylose
                    SSCheck1_1024.Text = MasName_Shibousando

            End Select
        End With
    End Sub
End Class
