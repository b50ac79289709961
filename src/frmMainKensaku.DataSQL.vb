' Builds four SQL query strings for a search form from a Hashtable of table lists, column lists
' and condition lists, reading the range inputs from the form's checkbox and text controls. Every
' table and column is written as sName, an underscore, then the list entry. Keys 5000 to 5004
' supply the joined tables and the select lists. Every key below 500, and every key from 1000 to
' 4999, supplies condition entries whose first letter picks how the range is read and formatted.
' Date ranges go to every query, other lowercase-typed entries only to sSQL2 and uppercase-typed
' ones only to sSQL4. All four strings are ByRef outputs, and each finished one ends with ORDER BY
' on the Main table's Sort column, except that sSQL3 is left empty when key 5002 has no columns.
Option Strict Off
Option Explicit On

Imports GrapeCity.Win.Editors
Imports GrapeCity.Win.Buttons
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports System.Data.SqlClient

Partial Public Class frmMainKensaku
	Inherits System.Windows.Forms.Form

    '********************************************************************************
    'プロシージャ名  : Public Sub getDataSQL(ByRef sName As String, ByRef Hash As Hashtable, ByRef sSQL1 As String, ByRef sSQL2 As String, ByRef sSQL3 As String, ByRef sSQL4 As String)
    '機能           : テーブルリストよりレコードのSQL作成処理
    '                 検索条件よりWhere条件のSQL作成処理
    '                 並び順よりSQL作成処理
    '返り値         : なし
    '機能説明       : なし
    '引数           : sName:   引き継ぎデータ名称
    '                 Hash     Hashtable
    '                 sSQL1～sSQL4     SQL文
    '
    '備考           : */
    '********************************************************************************
    Public Sub getDataSQL(ByRef sName As String, ByRef Hash As Hashtable, _
                          ByRef sSQL1 As String, ByRef sSQL2 As String, ByRef sSQL3 As String, ByRef sSQL4 As String)
        ' sFrom is reused in turn as a select-list fragment, as the FROM and join clause, and as
        ' each condition fragment.
        Dim sFrom As String
        Dim sText As String
        Dim nIndex As Integer
        Dim key As Object
        Dim SSPanel As Panel
        Dim SSCheck As GcCheckBox
        Dim cmbBox As GcComboBox
        Dim strFWhere As String
        Dim strTWhere As String
        Dim lngFCode As Long
        Dim lngTCode As Long
        ' Collects only the date-range fragments, so that they can be added again to sSQL3 after
        ' it is rebuilt at the end.
        Dim sDateWhere As String = ""

        'テーブルリストよりレコードのSQL作成処理
        sSQL1 = "SELECT "
        ' Hash.Item returns Object, so these loops, the UBound calls and the control assignments
        ' below rely on the late binding that Option Strict Off allows. With sName "S" and entries
        ' "T1.A" and "B", this gives "SELECT S_T1.A,S_B," before the trim.
        For Each key In Hash.Item(5001)
            sText = CStr(key)
            sFrom = sName & "_" & sText & ","
            sSQL1 = sSQL1 & sFrom
        Next
        For Each key In Hash.Item(5002)
            sText = CStr(key)
            sFrom = sName & "_" & sText & ","
            sSQL1 = sSQL1 & sFrom
        Next
        ' Removes the comma left after the last column.
        sSQL1 = sSQL1.TrimEnd(",")

        ' sSQL4 has its own select list from keys 5003 and 5004, but it shares the FROM and join
        ' clause built next.
        sSQL4 = "SELECT "
        For Each key In Hash.Item(5003)
            sText = CStr(key)
            sFrom = sName & "_" & sText & ","
            sSQL4 = sSQL4 & sFrom
        Next
        For Each key In Hash.Item(5004)
            sText = CStr(key)
            sFrom = sName & "_" & sText & ","
            sSQL4 = sSQL4 & sFrom
        Next
        sSQL4 = sSQL4.TrimEnd(",")

        sFrom = " FROM "
        ' Every table in the 5000 array is listed comma-separated, and the joins are expressed in
        ' the WHERE conditions that follow.
        For Each key In Hash.Item(5000)
            sText = CStr(key)
            sText = sName & "_" & sText & ","
            sFrom = sFrom & sText
        Next
        sFrom = sFrom.TrimEnd(",")

        ' Element 0 of the 5000 array is never joined here. Each element from 1 up is tied to
        ' sName_Main on ソフトNo, the first with WHERE and the rest with AND. With elements {X, Y,
        ' Z}, this gives "WHERE S_Main.ソフトNo = S_Y.ソフトNo AND S_Main.ソフトNo = S_Z.ソフトNo".
        For lngCnt As Long = 1 To UBound(Hash.Item(5000))
            sText = IIf(lngCnt = 1, " WHERE ", " AND ") & sName & "_Main.ソフトNo = " & sName & "_" & Hash.Item(5000)(lngCnt) & ".ソフトNo"
            sFrom = sFrom & sText
        Next lngCnt
        ' Uses the same range as the loop above, so it only ever adds AND conditions after the
        ' WHERE that loop emitted.
        For lngCnt As Long = 1 To UBound(Hash.Item(5000))
            sText = " AND " & sName & "_Main.サンプルNo = " & sName & "_" & Hash.Item(5000)(lngCnt) & ".サンプルNo"
            sFrom = sFrom & sText
        Next lngCnt

        ' sSQL1 and sSQL2 start identical and differ only by the filters appended below.
        sSQL2 = sSQL1 & sFrom
        sSQL1 = sSQL1 & sFrom
        sSQL4 = sSQL4 & sFrom

        Try
            'Where条件のSQL作成処理
            For Each nIndex In Hash.Keys
                ' Only keys below 500 and keys from 1000 to 4999 are treated as condition lists.
                If nIndex >= 5000 Then
                    Continue For
                End If
                If 500 <= nIndex And nIndex <= 999 Then
                    Continue For
                End If
                ' Because keys 500 to 999 were skipped, keys below 500 read their controls from
                ' SSPanel1_0, and keys from 1000 to 4999 read theirs from SSPanel1_2.
                SSPanel = IIf(nIndex < 1000, SSPanel1_0, SSPanel1_2)
                ' Item k of the list at key n reads the controls suffixed n+k, because nIndex is
                ' incremented at the bottom of each pass. "*" entries add no condition but still
                ' advance the suffix.
                For Each key In Hash.Item(nIndex)
                    sText = CStr(key)
                    If sText <> "*" Then
                        'CheckBoxの可変コントロール取得
                        SSCheck = SSPanel.Controls.Item("SSCheck1_" & nIndex)
                        ' Reset so that an unchecked box appends an empty fragment below.
                        sFrom = ""
                        Dim Second As String
                        ' The first character is the type code, and the rest of the entry (Mid
                        ' from 2) is the column name used in the condition.
                        Second = Mid(sText, 1, 1)

                        Select Case Second
                            Case "a", "A"
                                If SSCheck.Checked = True Then
                                    strFWhere = SSPanel.Controls.Item("imText1_F" & nIndex).Text
                                    strTWhere = SSPanel.Controls.Item("imText1_T" & nIndex).Text
                                    ' CLng throws on empty or non-numeric text. The Catch below
                                    ' rethrows that error, so one unparsable range aborts the
                                    ' whole build.
                                    sFrom = " AND (" & sName & "_" & Mid(sText, 2) & _
                                            " BETWEEN " & CLng(strFWhere) & " AND " & CLng(strTWhere) & ")"
                                End If
                            Case "b", "B"
                                If SSCheck.Checked = True Then
                                    strFWhere = SSPanel.Controls.Item("imText1_F" & nIndex).Text
                                    strTWhere = SSPanel.Controls.Item("imText1_T" & nIndex).Text
                                    ' The text "____/__/__" counts as unset, and either bound that
                                    ' has it becomes 2000/01/01.
                                    strFWhere = IIf(strFWhere = "____/__/__", "2000/01/01", strFWhere)
                                    ' Invariant culture keeps the slash separators whatever the
                                    ' current culture is.
                                    strFWhere = CDate(strFWhere).ToString("yyyy/MM/dd", Globalization.CultureInfo.InvariantCulture)
                                    ' With the From bound unset and the To bound at 2000/01/01 on
                                    ' column S_D, the result is "AND (S_D >= #2000/01/01 00:00:00#
                                    ' AND S_D <= #2000/01/01 23:59:59# )", so the whole To day is
                                    ' included.
                                    sFrom = " AND (" & sName & "_" & Mid(sText, 2) & " >= #" & strFWhere & " 00:00:00# "
                                    strTWhere = IIf(strTWhere = "____/__/__", "2000/01/01", strTWhere)
                                    strTWhere = CDate(strTWhere).ToString("yyyy/MM/dd", Globalization.CultureInfo.InvariantCulture)
                                    sFrom = sFrom & " AND " & sName & "_" & Mid(sText, 2) & " <= #" & strTWhere & " 23:59:59# )"
                                End If
                            Case "c", "C"
                                If SSCheck.Checked = True Then
                                    strFWhere = SSPanel.Controls.Item("imText1_F" & nIndex).Text
                                    strTWhere = SSPanel.Controls.Item("imText1_T" & nIndex).Text
                                    ' Single quotes are doubled so that text containing a quote
                                    ' stays inside one string literal.
                                    sFrom = " AND (" & sName & "_" & Mid(sText, 2) & _
                                            " BETWEEN '" & Replace(strFWhere, "'", "''") & "' AND '" & Replace(strTWhere, "'", "''") & "' )"
                                End If
                            Case "d", "e", "f", "g", "h", "i", "D", "E", "F", "G", "H", "I"
                                If SSCheck.Checked = True Then
                                    strFWhere = SSPanel.Controls.Item("imText1_F" & nIndex).Text
                                    strTWhere = SSPanel.Controls.Item("imText1_T" & nIndex).Text
                                    Dim First As String
                                    First = Mid(sText, 1, 1)
                                    ' These flags record whether each displayed name matched a
                                    ' row, so that an unmatched name is caught after the lookup.
                                    Dim bFFound As Boolean = False
                                    Dim bTFound As Boolean = False
                                    ' The letters d, e, f, g, h and i select MenuData1 through
                                    ' MenuData6 in that order.
                                    Select Case First
                                        Case "d", "D"
                                            ' Maps the displayed names to codes, and the last
                                            ' matching row wins. A name with no match raises
                                            ' an error below.
                                            For i As Long = 0 To UBound(MenuData1)
                                                If (strFWhere = MenuData1(i).strMeisyou) Then
                                                    lngFCode = MenuData1(i).lngCode
                                                    bFFound = True
                                                End If
                                                If (strTWhere = MenuData1(i).strMeisyou) Then
                                                    lngTCode = MenuData1(i).lngCode
                                                    bTFound = True
                                                End If
                                            Next
                                        Case "e", "E"
                                            For i As Long = 0 To UBound(MenuData2)
                                                If (strFWhere = MenuData2(i).strMeisyou) Then
                                                    lngFCode = MenuData2(i).lngCode
                                                    bFFound = True
                                                End If
                                                If (strTWhere = MenuData2(i).strMeisyou) Then
                                                    lngTCode = MenuData2(i).lngCode
                                                    bTFound = True
                                                End If
                                            Next
                                        Case "f", "F"
                                            For i As Long = 0 To UBound(MenuData3)
                                                If (strFWhere = MenuData3(i).strMeisyou) Then
                                                    lngFCode = MenuData3(i).lngCode
                                                    bFFound = True
                                                End If
                                                If (strTWhere = MenuData3(i).strMeisyou) Then
                                                    lngTCode = MenuData3(i).lngCode
                                                    bTFound = True
                                                End If
                                            Next
                                        Case "g", "G"
                                            For i As Long = 0 To UBound(MenuData4)
                                                If (strFWhere = MenuData4(i).strMeisyou) Then
                                                    lngFCode = MenuData4(i).lngCode
                                                    bFFound = True
                                                End If
                                                If (strTWhere = MenuData4(i).strMeisyou) Then
                                                    lngTCode = MenuData4(i).lngCode
                                                    bTFound = True
                                                End If
                                            Next
                                        Case "h", "H"
                                            For i As Long = 0 To UBound(MenuData5)
                                                If (strFWhere = MenuData5(i).strMeisyou) Then
                                                    lngFCode = MenuData5(i).lngCode
                                                    bFFound = True
                                                End If
                                                If (strTWhere = MenuData5(i).strMeisyou) Then
                                                    lngTCode = MenuData5(i).lngCode
                                                    bTFound = True
                                                End If
                                            Next
                                        Case "i", "I"
                                            For i As Long = 0 To UBound(MenuData6)
                                                If (strFWhere = MenuData6(i).strMeisyou) Then
                                                    lngFCode = MenuData6(i).lngCode
                                                    bFFound = True
                                                End If
                                                If (strTWhere = MenuData6(i).strMeisyou) Then
                                                    lngTCode = MenuData6(i).lngCode
                                                    bTFound = True
                                                End If
                                            Next
                                    End Select
                                    ' Both bounds must match a name. This exception passes through
                                    ' the Catch below to the caller.
                                    If Not bFFound Or Not bTFound Then
                                        Throw New ArgumentException("No menu entry matches the range: " & Mid(sText, 2))
                                    End If
                                    ' Type i quotes the codes as strings, and the other types
                                    ' leave them as numbers. Codes 3 and 7 give "BETWEEN '3' AND
                                    ' '7'" for i and "BETWEEN 3 AND 7" otherwise.
                                    Select Case First
                                        Case "i", "I"
                                            sFrom = " AND (" & sName & "_" & Mid(sText, 2) & _
                                               " BETWEEN '" & lngFCode & "' AND '" & lngTCode & "')"
                                        Case Else
                                            sFrom = " AND (" & sName & "_" & Mid(sText, 2) & _
                                                " BETWEEN " & lngFCode & " AND " & lngTCode & ")"
                                    End Select
                                End If
                            Case "j", "J"
                                If SSCheck.Checked = True Then
                                    'ComboBoxは選択された項目の前に探し合格対象
                                    cmbBox = SSPanel.Controls.Item("imText1_F" & nIndex)
                                    ' Index 0 gives "= -1". Any other index, including -1 when
                                    ' nothing is selected, gives "= 0".
                                    sFrom = " AND " & sName & "_" & Mid(sText, 2) & _
                                                " = " & IIf(cmbBox.SelectedIndex = 0, "-1", "0")
                                End If
                            Case "k", "K"
                                If SSCheck.Checked = True Then
                                    strFWhere = SSPanel.Controls.Item("imText1_F" & nIndex).Text
                                    strTWhere = SSPanel.Controls.Item("imText1_T" & nIndex).Text
                                    '* 重比区分
                                    If optSyubetu_2.Checked = True Then
                                        sFrom = " AND (" & sName & "_重比測定値." & Mid(sText, 2) & "重比" & _
                                                                    " BETWEEN " & CDec(strFWhere) & " AND " & CDec(strTWhere) & ")"
                                    ElseIf sName <> "TDJ" Then
                                        sFrom = " AND (" & sName & "_粒比測定値." & Mid(sText, 2) & "粒比" & _
                                                                    " BETWEEN " & CDec(strFWhere) & " AND " & CDec(strTWhere) & ")"
                                    Else
                                        sFrom = " AND (" & sName & "_粒比測定値." & Mid(sText, 2) & "比" & _
                                                        " BETWEEN " & CDec(strFWhere) & " AND " & CDec(strTWhere) & ")"
                                    End If
                                End If
                            Case "v", "V"
                                If SSCheck.Checked = True Then
                                    strFWhere = SSPanel.Controls.Item("imText1_F" & nIndex).Text
                                    strTWhere = SSPanel.Controls.Item("imText1_T" & nIndex).Text
                                    sFrom = " AND (" & sName & "_" & Mid(sText, 2) & _
                                            " BETWEEN " & CDec(strFWhere) & " AND " & CDec(strTWhere) & ")"
                                End If
                            ' This continues the inner loop and so skips the nIndex increment at
                            ' the bottom. The next entry therefore reads the same control suffix.
                            Case Else
                                Continue For
                        End Select
                        ' Date ranges of either case go to all four queries and to sDateWhere. For
                        ' other types, "aX" goes only to sSQL2 and "AX" only to sSQL4, so sSQL1
                        ' carries date filters only. What is added to sSQL3 here is discarded when
                        ' sSQL3 is reset below.
                        If Char.ToUpper(sText(0)) = "B" Then
                            sDateWhere = sDateWhere & sFrom
                            sSQL1 = sSQL1 & sFrom
                            sSQL2 = sSQL2 & sFrom
                            sSQL3 = sSQL3 & sFrom
                            sSQL4 = sSQL4 & sFrom
                        Else
                            If Char.IsLower(sText(0)) = True Then
                                sSQL2 = sSQL2 & sFrom
                            Else
                                sSQL4 = sSQL4 & sFrom
                            End If
                        End If
                    End If
                    ' For Each reassigns nIndex from Hash.Keys at the next key, so this increment
                    ' only affects the remaining items of the current list.
                    nIndex = nIndex + 1
                Next
            Next
        Catch ex As Exception
            ' Logs and rethrows with the original stack. The ByRef strings are left partly built,
            ' with no ORDER BY.
            Console.WriteLine(ex.StackTrace)
            Console.WriteLine(ex.Message)
            Throw
        End Try

        '並び順SQL作成
        sSQL1 = sSQL1 & " ORDER BY " & sName & "_Main.Sort"
        ' ORDER BY is added only after every filter, since the AND fragments must come before it.
        sSQL2 = sSQL2 & " ORDER BY " & sName & "_Main.Sort"
        sSQL4 = sSQL4 & " ORDER BY " & sName & "_Main.Sort"

        ' sSQL3 is rebuilt here from the 5002 columns and the same joins, and only the date
        ' filters are appended to it. When 5002 is empty it stays "" and the sub ends after the other three
        ' queries already have ORDER BY.
        sSQL3 = ""
        For Each key In Hash.Item(5002)
            sText = CStr(key)
            sSQL3 = sSQL3 & sName & "_" & sText & ","
        Next
        If sSQL3 = "" Then
            Exit Sub
        End If
        sSQL3 = "SELECT " & sSQL3.TrimEnd(",")

        sSQL3 = sSQL3 & " FROM "
        For Each key In Hash.Item(5000)
            sText = CStr(key)
            sSQL3 = sSQL3 & sName & "_" & sText & ","
        Next
        sSQL3 = sSQL3.TrimEnd(",")

        For lngCnt As Long = 1 To UBound(Hash.Item(5000))
            sSQL3 = sSQL3 & IIf(lngCnt = 1, " WHERE ", " AND ") & sName & "_Main.ソフトNo = " & sName & "_" & Hash.Item(5000)(lngCnt) & ".ソフトNo"
        Next lngCnt
        For lngCnt As Long = 1 To UBound(Hash.Item(5000))
            sSQL3 = sSQL3 & " AND " & sName & "_Main.サンプルNo = " & sName & "_" & Hash.Item(5000)(lngCnt) & ".サンプルNo"
        Next lngCnt

        ' These are the same date fragments already added to the other three queries, so sSQL3
        ' filters on dates exactly as they do.
        sSQL3 = sSQL3 & sDateWhere
        sSQL3 = sSQL3 & " ORDER BY " & sName & "_Main.Sort"
    End Sub
End Class
