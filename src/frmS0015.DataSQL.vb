' Builds three SQL query strings from a hashtable of table and column lists and the filter
' controls on this form. It also fills master names on frmS0014 and switches between the two
' filter panels. getDataSQL uses Hash(5000) for the FROM list and join conditions, and Hash(5001)
' and Hash(5002) for the selected columns. Keys below 500 or from 1000 to 4999 become filter
' conditions, read from numbered controls on SSPanel1_0 or SSPanel1_2. Name-to-code lookups in
' both getDataSQL and dspMaster read the MenuData1 to MenuData6 arrays, which must be loaded
' first.
Imports GrapeCity.Win.Editors

Partial Public Class frmS0015
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Results come back through the ByRef strings. sSQL1 selects every listed column with no
    ''' filters. sSQL2 is the same query plus conditions from the checked controls. sSQL3 selects
    ''' only the Hash(5002) columns, with no filters and no ORDER BY. sName is the prefix of every
    ''' table name.
    ''' </summary>
    Public Sub getDataSQL(ByRef sName As String,
                          ByRef Hash As Hashtable,
                          ByRef sSQL1 As String,
                          ByRef sSQL2 As String,
                          ByRef sSQL3 As String)

        'ハッシュテーブルから取得した条件を元にSQL分を作成する
        Dim lngfCode As Long
        Dim lngtCode As Long
        Dim lngCode As Long

        '返戻用SQLの作成()
        sSQL1 = "SELECT "

        Dim varKey As String   '***0107
        ' Columns from 5001 come first, then those from 5002, each written as sName, an underscore
        ' and the entry; the trailing comma is trimmed afterwards.
        For Each varKey In Hash(5001)
            sSQL1 = sSQL1 & sName & "_" & varKey & ","
        Next varKey
        For Each varKey In Hash(5002)
            sSQL1 = sSQL1 & sName & "_" & varKey & ","
        Next varKey
        sSQL1 = sSQL1.TrimEnd(","c)
        sSQL1 = sSQL1 & " FROM "
        For Each varKey In Hash(5000)
            sSQL1 = sSQL1 & sName & "_" & varKey & ","
        Next varKey
        sSQL1 = sSQL1.TrimEnd(","c)
        ' Element 0 of Hash(5000) goes into FROM but gets no join condition of its own. Each later
        ' element is tied to sName_Main on ソフトNo here and on サンプルNo in the next loop, so with a
        ' single element no WHERE is written.
        For lngCode = 1 To UBound(Hash(5000))
            sSQL1 = sSQL1 & IIf(lngCode = 1, " WHERE ", " AND ") & sName & "_Main.ソフトNo = " & sName & "_" & Hash(5000)(lngCode) & ".ソフトNo"
        Next lngCode
        For lngCode = 1 To UBound(Hash(5000))
            sSQL1 = sSQL1 & " AND " & sName & "_Main.サンプルNo = " & sName & "_" & Hash(5000)(lngCode) & ".サンプルNo"
        Next lngCode
        ' sSQL2 is copied before ORDER BY is added, so filter conditions can be appended with AND
        ' and the sort key still goes last.
        sSQL2 = sSQL1

        'ソートキーを追加
        sSQL1 = sSQL1 & " ORDER BY " & sName & "_Main.Sort"

        Dim lngColumn As Integer '***0107
        For Each lngColumn In Hash.Keys

            Dim sType As String
            Dim strHinsyu1 As String
            Dim strHinsyu2 As String

            ' Keys 5000 and above hold the table and column lists, and 500 to 999 are skipped as
            ' well. Only keys below 500 (SSPanel1_0) and 1000 to 4999 (SSPanel1_2) turn into
            ' filter conditions.
            If lngColumn >= 5000 Then
                GoTo hash_next
            End If
            If lngColumn >= 500 And lngColumn <= 999 Then
                GoTo hash_next
            End If

            Dim pnlTarget As Panel      '***0108
            pnlTarget = IIf(lngColumn < 1000, Me.SSPanel1_0, Me.SSPanel1_2)   '***0108

            ' Each entry of a key's list reads the control set numbered by lngColumn, which is
            ' bumped after every entry, including "*" ones. For example, key 10 with three entries
            ' reads SSCheck1_10, SSCheck1_11 and SSCheck1_12.
            For Each varKey In Hash(lngColumn)

                ' A "*" entry adds no condition but still uses up a control number. For other
                ' entries the first character picks how the range is written, and the rest names
                ' the column after the sName_ prefix. A letter not handled below adds nothing, and
                ' an unchecked box adds nothing.
                If varKey <> "*" Then

                    Dim chkBox As GrapeCity.Win.Buttons.GcCheckBox = CType(pnlTarget.Controls("SSCheck1_" & CStr(lngColumn)), GrapeCity.Win.Buttons.GcCheckBox)   '***0108
                    sType = Mid(varKey, 1, 1)

                    If sType = "a" Then
                        If chkBox.Checked Then
                            strHinsyu1 = pnlTarget.Controls("imText1_F" & CStr(lngColumn)).Text      '***0108
                            strHinsyu2 = pnlTarget.Controls("imText1_T" & CStr(lngColumn)).Text      '***0108 
                            ' Both bounds go through CLng and are written as bare numbers, so
                            ' non-numeric text makes the conversion throw.
                            sSQL2 = sSQL2 & " AND (" & sName & "_" & Mid(varKey, 2) & " BETWEEN " & CLng(strHinsyu1) & " AND " & CLng(strHinsyu2) & ")"
                        End If
                    ElseIf sType = "b" Then
                        If chkBox.Checked Then
                            strHinsyu1 = pnlTarget.Controls("imText1_F" & CStr(lngColumn)).Text      '***0108
                            strHinsyu2 = pnlTarget.Controls("imText1_T" & CStr(lngColumn)).Text      '***0108 
                            Dim strYMD As String
                            ' A field still showing the blank mask falls back to a fixed date.
                            ' Otherwise the lower bound starts at midnight and the upper bound
                            ' ends at 23:59:59 of its day, both written as #-delimited date
                            ' literals.
                            strYMD = IIf(strHinsyu1 = "____/__/__", "2000/01/01", strHinsyu1 & " 00:00:00")
                            sSQL2 = sSQL2 & " AND (" & sName & "_" & Mid(varKey, 2) & " >= #" & CDate(strYMD) & " 00:00:00#"
                            strYMD = IIf(strHinsyu2 = "____/__/__", "2000/01/01", strHinsyu2 & " 00:00:00")
                            sSQL2 = sSQL2 & " AND " & sName & "_" & Mid(varKey, 2) & " <= #" & CDate(strYMD) & " 23:59:59# )"
                        End If

                    ElseIf sType = "c" Then
                        If chkBox.Checked Then
                            strHinsyu1 = pnlTarget.Controls("imText1_F" & CStr(lngColumn)).Text      '***0108
                            strHinsyu2 = pnlTarget.Controls("imText1_T" & CStr(lngColumn)).Text      '***0108
                            ' Text bounds are quoted, and each single quote is doubled so the
                            ' value stays inside the literal.
                            sSQL2 = sSQL2 & " AND (" & sName & "_" & Mid(varKey, 2) & " BETWEEN '" & Replace(strHinsyu1, "'", "''") & "' AND '" & Replace(strHinsyu2, "'", "''") & "' )"
                        End If
                    ElseIf sType = "d" Or sType = "e" Or sType = "f" Or sType = "g" Or sType = "h" Or sType = "i" Then
                        If chkBox.Checked Then
                            strHinsyu1 = pnlTarget.Controls("imText1_F" & CStr(lngColumn)).Text      '***0108
                            strHinsyu2 = pnlTarget.Controls("imText1_T" & CStr(lngColumn)).Text      '***0108
                            Dim strCommon As String = Mid(varKey, 1, 1)
                            ' Both codes are reset for each entry so a code from an earlier column
                            ' cannot carry over. Types e to i follow the same name lookup as d,
                            ' against MenuData2 to MenuData6.
                            lngfCode = 0
                            lngtCode = 0
                            If strCommon = "d" Then
                                ' The typed names are mapped to master codes, and a later
                                ' duplicate name overrides an earlier one. A name that matches
                                ' nothing gives 0.
                                For lngCode = 0 To UBound(MenuData1)
                                    If strHinsyu1 = MenuData1(lngCode).strMeisyou Then lngfCode = MenuData1(lngCode).lngCode
                                    If strHinsyu2 = MenuData1(lngCode).strMeisyou Then lngtCode = MenuData1(lngCode).lngCode
                                Next lngCode
                            ElseIf strCommon = "e" Then
                                For lngCode = 0 To UBound(MenuData2)
                                    If strHinsyu1 = MenuData2(lngCode).strMeisyou Then lngfCode = MenuData2(lngCode).lngCode
                                    If strHinsyu2 = MenuData2(lngCode).strMeisyou Then lngtCode = MenuData2(lngCode).lngCode
                                Next lngCode
                            ElseIf strCommon = "f" Then
                                For lngCode = 0 To UBound(MenuData3)
                                    If strHinsyu1 = MenuData3(lngCode).strMeisyou Then lngfCode = MenuData3(lngCode).lngCode
                                    If strHinsyu2 = MenuData3(lngCode).strMeisyou Then lngtCode = MenuData3(lngCode).lngCode
                                Next lngCode
                            ElseIf strCommon = "g" Then
                                For lngCode = 0 To UBound(MenuData4)
                                    If strHinsyu1 = MenuData4(lngCode).strMeisyou Then lngfCode = MenuData4(lngCode).lngCode
                                    If strHinsyu2 = MenuData4(lngCode).strMeisyou Then lngtCode = MenuData4(lngCode).lngCode
                                Next lngCode
                            ElseIf strCommon = "h" Then
                                For lngCode = 0 To UBound(MenuData5)
                                    If strHinsyu1 = MenuData5(lngCode).strMeisyou Then lngfCode = MenuData5(lngCode).lngCode
                                    If strHinsyu2 = MenuData5(lngCode).strMeisyou Then lngtCode = MenuData5(lngCode).lngCode
                                Next lngCode
                            ElseIf strCommon = "i" Then
                                For lngCode = 0 To UBound(MenuData6)
                                    If strHinsyu1 = MenuData6(lngCode).strMeisyou Then lngfCode = CLng(MenuData6(lngCode).lngCode)
                                    If strHinsyu2 = MenuData6(lngCode).strMeisyou Then lngtCode = CLng(MenuData6(lngCode).lngCode)
                                Next lngCode
                            End If
                            ' For example, a from-name that matches code 3 and a to-name that
                            ' matches nothing give BETWEEN 3 AND 0.
                            sSQL2 = sSQL2 & " AND (" & sName & "_" & Mid(varKey, 2) & " BETWEEN " & lngfCode & " AND " & lngtCode & ")"
                        End If
                    ElseIf sType = "j" Then
                        If chkBox.Checked Then      '***0109
                            Dim strCombo As GcComboBox = DirectCast(pnlTarget.Controls("imText1_F" & CStr(lngColumn)), GcComboBox) '***0108
                            ' Only the F control is used here, read as a combo box. Its first item
                            ' compares the column to -1, and any other item compares it to 0.
                            sSQL2 = sSQL2 & " AND " & sName & "_" & Mid(varKey, 2) & " = " & IIf(strCombo.SelectedIndex = 0, "-1", "0")
                        End If        '***0109 
                    ElseIf sType = "k" Then
                        If chkBox.Checked Then      '***0109
                            strHinsyu1 = pnlTarget.Controls("imText1_F" & CStr(lngColumn)).Text      '***0108
                            strHinsyu2 = pnlTarget.Controls("imText1_T" & CStr(lngColumn)).Text      '***0108
                            ' When optSyubetu_2 is checked, the column comes from 重比測定値 with the
                            ' suffix 重比. Otherwise it comes from 粒比測定値 with the suffix 粒比, except
                            ' for TDJ, which uses 比. Bounds go through CDec.
                            If optSyubetu_2.Checked = True Then
                                sSQL2 = sSQL2 & " AND (" & sName & "_重比測定値." & Mid(varKey, 2) & "重比 BETWEEN " & CDec(strHinsyu1) & " AND " & CDec(strHinsyu2) & ")"
                            Else
                                If sName <> "TDJ" Then
                                    sSQL2 = sSQL2 & " AND (" & sName & "_粒比測定値." & Mid(varKey, 2) & "粒比 BETWEEN " & CDec(strHinsyu1) & " AND " & CDec(strHinsyu2) & ")"
                                Else
                                    sSQL2 = sSQL2 & " AND (" & sName & "_粒比測定値." & Mid(varKey, 2) & "比 BETWEEN " & CDec(strHinsyu1) & " AND " & CDec(strHinsyu2) & ")"
                                End If
                            End If
                        End If              '***0109
                    ElseIf sType = "v" Then
                        If chkBox.Checked Then
                            strHinsyu1 = pnlTarget.Controls("imText1_F" & CStr(lngColumn)).Text      '***0108
                            strHinsyu2 = pnlTarget.Controls("imText1_T" & CStr(lngColumn)).Text      '***0108
                            sSQL2 = sSQL2 & " AND (" & sName & "_" & Mid(varKey, 2) & " BETWEEN " & CDec(strHinsyu1) & " AND " & CDec(strHinsyu2) & ")"
                        End If
                    End If

                End If

                ' Changing the loop variable only steps the control number within this key's list;
                ' the next key from Hash.Keys starts again from its own value.
                lngColumn = lngColumn + 1
            Next varKey

hash_next:
        Next lngColumn

        'ソートキーを追加
        sSQL2 = sSQL2 & " ORDER BY " & sName & "_Main.Sort"

        'ソート無しのSQL文作成
        sSQL3 = ""      '***0107

        ' sSQL3 lists only the Hash(5002) columns. When that list is empty, sSQL3 is returned as
        ' an empty string and no FROM or join is built.
        For Each varKey In Hash(5002)
            sSQL3 = sSQL3 & sName & "_" & varKey & ","
        Next varKey
        If sSQL3 = "" Then
            Exit Sub
        End If

        sSQL3 = "SELECT " & sSQL3.TrimEnd(","c)
        sSQL3 = sSQL3 & " FROM "
        For Each varKey In Hash(5000)
            sSQL3 = sSQL3 & sName & "_" & varKey & ","
        Next varKey
        sSQL3 = sSQL3.TrimEnd(","c)
        ' The join clauses repeat those of sSQL1, but no filters and no ORDER BY are added.
        For lngCode = 1 To UBound(Hash(5000))
            sSQL3 = sSQL3 & IIf(lngCode = 1, " WHERE ", " AND ") & sName & "_Main.ソフトNo = " & sName & "_" & Hash(5000)(lngCode) & ".ソフトNo"
        Next lngCode
        For lngCode = 1 To UBound(Hash(5000))
            sSQL3 = sSQL3 & " AND " & sName & "_Main.サンプルNo = " & sName & "_" & Hash(5000)(lngCode) & ".サンプルNo"
        Next lngCode

    End Sub

    ''' <summary>
    ''' Each of the six text boxes on frmS0014 is cleared first. It is then filled only when its
    ''' intRsw flag is 0, with the name of the first MenuData entry whose code equals the passed-in
    ''' value and whose blnsiyou is True. With no match, the box stays empty.
    ''' </summary>
    Public Sub dspMaster()

        'フェースシート呼び出し元から渡された初期値を表示する

        Dim lngCode As Long

        'フェースシート上部にマスタ値を表示する
        frmS0014.txtHini.Text = ""
        If intRsw = 0 Then
            For lngCode = 0 To UBound(MenuData1)
                If MenuData1(lngCode).lngCode = lngHini2 And MenuData1(lngCode).blnsiyou = True Then
                    frmS0014.txtHini.Text = MenuData1(lngCode).strMeisyou
                    Exit For
                End If
            Next lngCode
        End If
        frmS0014.txtHinsyu.Text = ""
        If intRsw2 = 0 Then
            For lngCode = 0 To UBound(MenuData2)
                If MenuData2(lngCode).lngCode = lngHinsyu2 And MenuData2(lngCode).blnsiyou = True Then
                    frmS0014.txtHinsyu.Text = MenuData2(lngCode).strMeisyou
                    Exit For
                End If
            Next lngCode
        End If
        frmS0014.txtKoumoku1.Text = ""
        If intRsw3 = 0 Then
            For lngCode = 0 To UBound(MenuData3)
                If MenuData3(lngCode).lngCode = lngJiyuucode21 And MenuData3(lngCode).blnsiyou = True Then
                    frmS0014.txtKoumoku1.Text = MenuData3(lngCode).strMeisyou
                    Exit For
                End If
            Next lngCode
        End If
        frmS0014.txtKoumoku2.Text = ""
        If intRsw4 = 0 Then
            For lngCode = 0 To UBound(MenuData4)
                If MenuData4(lngCode).lngCode = lngJiyuucode22 And MenuData4(lngCode).blnsiyou = True Then
                    frmS0014.txtKoumoku2.Text = MenuData4(lngCode).strMeisyou
                    Exit For
                End If
            Next lngCode
        End If
        frmS0014.txtKoumoku3.Text = ""
        If intRsw5 = 0 Then
            For lngCode = 0 To UBound(MenuData5)
                If MenuData5(lngCode).lngCode = lngJiyuucode23 And MenuData5(lngCode).blnsiyou = True Then
                    frmS0014.txtKoumoku3.Text = MenuData5(lngCode).strMeisyou
                    Exit For
                End If
            Next lngCode
        End If
        frmS0014.txtKoumoku4.Text = ""
        If intRsw6 = 0 Then
            For lngCode = 0 To UBound(MenuData6)
                ' Unlike the other five lookups, the value compared here is held in a string
                ' variable.
                If MenuData6(lngCode).lngCode = strJiyuucode24 And MenuData6(lngCode).blnsiyou = True Then
                    frmS0014.txtKoumoku4.Text = MenuData6(lngCode).strMeisyou
                    Exit For
                End If
            Next lngCode
        End If

    End Sub

    ''' <summary>
    ''' Shows one of the two filter panels and hides the other. getDataSQL still reads controls from
    ''' both panels by key number, whichever panel is visible.
    ''' </summary>
    Private Sub SSRibbon4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SSRibbon4_0.Click, SSRibbon4_1.Click

        'タブの切り替え
        Dim btnRibbon As GrapeCity.Win.Buttons.GcShapeButton = CType(sender, GrapeCity.Win.Buttons.GcShapeButton)

        ' Layout is suspended so the two visibility changes are laid out together once
        ' ResumeLayout runs.
        Me.SuspendLayout()
        Select Case btnRibbon.Name
            Case "SSRibbon4_0"
                SSPanel1_0.Visible = True
                SSPanel1_2.Visible = False
            Case "SSRibbon4_1"
                SSPanel1_0.Visible = False
                SSPanel1_2.Visible = True
        End Select
        Me.ResumeLayout()

    End Sub

End Class
