' Saves and loads the narrowing-search settings held in one row (ID=1) of a per-ledger 絞り込み table.
' updSiborikomi_J and updSiborikomi_O each describe their ledger's fields as a Hashtable that maps
' a starting control number to a list of column names, where the first letter of each name picks
' the value type. Both pass that table to updSiborikomi, which reads the form's checkbox and
' from/to controls and builds one UPDATE statement. getSiborikomi picks a shared recordset and
' connection from cmdsw1 and opens that same row for the rest of the form to read.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports ADODB
Partial Public Class frmMainKensaku
    Inherits System.Windows.Forms.Form

#Region "絞り込み情報の更新処理（玄米）"
    ''' <summary>
    ''' Each Hashtable key is the control number of its list's first item, and the items that follow
    ''' take the next numbers, so key 1000 covers controls 1000 to 1005. Returns I, which is never
    ''' assigned and so stays zero.
    ''' </summary>
    Public Function updSiborikomi_J() As Integer
        '絞り込みデータのセット
        Dim Hash As New Hashtable

        Dim I As Integer
        ' Key 0 maps to controls 0 to 19 on the first panel. The "*" at position 6 reserves
        ' control 6 without writing a column.
        Hash.Add(0, New String() {"aサンプルNo", "a穀粒判別器受付番号", "a食味計測定No", "a受付コード", "b穀粒判別器測定日", "b食味計測定日", "*",
                                  "b受付日付", "a年産コード", "d品位コード", "e品種名コード", "cロットNo", "b自由項目日付", "v自由項目小数点１", "v自由項目小数点２",
                                   "f自由項目１コード", "g自由項目２コード", "h自由項目３コード", "i自由項目４コード", "a測定粒数"})
        ' Keys of 1000 and above map to the second panel. The gaps between the key ranges match
        ' the control numbering, so each group starts at a fixed number.
        Hash.Add(1000, New String() {"v中整粒", "v中未熟粒", "v中被害粒", "v中死米", "v中着色粒", "v中胴割粒"})
        Hash.Add(1020, New String() {"v食味値", "vタンパク質", "v水分", "vアミロース", "v脂肪酸度"})
        Hash.Add(1040, New String() {"v心白整粒", "v無心白整粒", "v心白その他未熟粒", "v青未熟粒", "v無心白その他未熟粒", "v砕粒", "vその他被害粒", "v青死米", "v白死米", "v全面着色粒",
                                  "v部分着色粒", "v胴割粒"})
        Hash.Add(1080, New String() {"v長さ平均", "v幅平均", "v厚み平均", "v白度平均"})
        Hash.Add(1100, New String() {"v整粒長さ平均", "v整粒幅平均", "v整粒厚み平均", "v整粒白度平均"})
        Hash.Add(1120, New String() {"j胴割測定有無", "j特徴量有無", "a検量線番号", "a機体番号", "aソフトNo", "a総平均回数", "a現平均回数"})
        updSiborikomi("TDJ_絞り込み", Hash, mCn6)
        Return I
    End Function
#End Region
#Region "絞り込み情報の更新処理（玄米）"
    ''' <summary>
    ''' Covers the TDO ledger with fewer fields, on connection mCn8.
    ''' </summary>
    Public Function updSiborikomi_O() As Integer
        '絞り込みデータのセット
        Dim Hash As New Hashtable

        Dim I As Integer
        ' The "*" entries at positions 1, 4 and 6 keep control numbers aligned with the TDJ
        ' layout, so b食味計測定日 is still read from control 5.
        Hash.Add(0, New String() {"aサンプルNo", "*", "a食味計測定No", "a受付コード", "*", "b食味計測定日", "*",
                                  "b受付日付", "a年産コード", "d品位コード", "e品種名コード", "cロットNo", "b自由項目日付", "v自由項目小数点１", "v自由項目小数点２",
                                   "f自由項目１コード", "g自由項目２コード", "h自由項目３コード", "i自由項目４コード"})
        Hash.Add(1020, New String() {"v食味値", "vタンパク質", "v水分", "vアミロース", "v脂肪酸度"})
        ' Four placeholders push aソフトNo to control 1124, the same control it uses in
        ' updSiborikomi_J.
        Hash.Add(1120, New String() {"*", "*", "*", "*", "aソフトNo"})
        updSiborikomi("TDO_絞り込み", Hash, mCn8)
        Return I
    End Function
#End Region
#Region "絞り込み情報の更新処理"
    ''' <summary>
    ''' Takes the table name, the layout Hashtable and the connection. It builds one UPDATE that
    ''' sets each checked field's flag to -1 with 前/後 bounds, and each unchecked field's flag to 0.
    ''' Hashtable key order doesn't matter, because each group restarts its numbering from its own
    ''' key.
    ''' </summary>
    Public Function updSiborikomi(ByRef sTableName As String, ByRef Hash As Hashtable, ByRef Cn As ADODB.Connection) As Integer
        Dim I As Integer
        Dim MCode As Long
        Dim lngMCode1, lngMCode2 As Long
        Dim strItemName As String
        Dim intIndex As Integer = 0
        Dim SSpanel As Panel
        Dim CheckBox As GrapeCity.Win.Buttons.GcCheckBox

        Dim CboBox1_1, CboBox1_2 As GrapeCity.Win.Editors.GcComboBox
        Dim strMojiDB1, strMojiDB2 As String
        Dim decint1_1, decint1_2 As Decimal
        Dim strSQL As String

        ' The update date is always written, even when no field is checked.
        strSQL = "UPDATE " & sTableName & " SET 更新日付='" & VB.Format(Now, "yyyy/MM/dd") & "' "

        For Each I In Hash.Keys   'データ件数分
            ' The panel is chosen once per group, so every control in a group is looked up on the
            ' same panel.
            SSpanel = IIf(I < 1000, SSPanel1_0, SSPanel1_2)
            For Each strItemName In Hash(I)
                ' Placeholder items write nothing, but they still reach the increment below, which
                ' keeps later controls aligned.
                If strItemName <> "*" Then
                    CheckBox = SSpanel.Controls("SSCheck1_" & I)
                    'チェックボックス項目の登録（共通の項目）
                    Select Case VB.Mid(strItemName, 1, 1)
                        Case "a"
                            If CheckBox.Checked Then

                                strMojiDB1 = SSpanel.Controls("imText1_F" & I).Text
                                strMojiDB2 = SSpanel.Controls("imText1_T" & I).Text

                                strSQL = strSQL & ", " & VB.Mid(strItemName, 2) & "= -1"
                                ' CLng throws on empty or non-numeric text. Nothing here catches
                                ' it, so the exception reaches the caller and no UPDATE runs.
                                strSQL = strSQL & ", 前" & VB.Mid(strItemName, 2) & "=" & CLng(strMojiDB1)
                                strSQL = strSQL & ", 後" & VB.Mid(strItemName, 2) & "=" & CLng(strMojiDB2)
                            Else
                                ' When a field is unchecked, only its flag is cleared, and its
                                ' earlier bounds stay in the table.
                                strSQL = strSQL & ", " & VB.Mid(strItemName, 2) & "= 0"
                            End If

                        Case "b"
                            If CheckBox.Checked Then   '日付フォーマットで比較する

                                strMojiDB1 = SSpanel.Controls("imText1_F" & I).Text
                                strMojiDB2 = SSpanel.Controls("imText1_T" & I).Text

                                strSQL = strSQL & ", " & VB.Mid(strItemName, 2) & "= -1"
                                ' A date box showing only its mask "____/__/__" is stored as '0'.
                                ' Any other text has its single quotes doubled before it is put in
                                ' the literal.
                                strSQL += ", 前" & VB.Mid(strItemName, 2) & "= '" & IIf(strMojiDB1 = "____/__/__", "0", VB.Replace(strMojiDB1, "'", "''")) & "'"
                                strSQL += ", 後" & VB.Mid(strItemName, 2) & "= '" & IIf(strMojiDB2 = "____/__/__", "0", VB.Replace(strMojiDB2, "'", "''")) & "'"
                            Else
                                strSQL = strSQL & ", " & VB.Mid(strItemName, 2) & "= 0"
                            End If

                        Case "c"
                            If CheckBox.Checked Then

                                strMojiDB1 = SSpanel.Controls("imText1_F" & I).Text
                                strMojiDB2 = SSpanel.Controls("imText1_T" & I).Text

                                strSQL = strSQL & ", " & VB.Mid(strItemName, 2) & "= -1"
                                ' Lot numbers are stored as quoted text, with single quotes
                                ' doubled.
                                strSQL = strSQL & ", 前" & VB.Mid(strItemName, 2) & "= '" & VB.Replace(strMojiDB1, "'", "''") & "'"
                                strSQL = strSQL & ", 後" & VB.Mid(strItemName, 2) & "= '" & VB.Replace(strMojiDB2, "'", "''") & "'"
                            Else
                                strSQL = strSQL & ", " & VB.Mid(strItemName, 2) & "= 0"
                            End If

                        Case "d", "e", "f", "g", "h"
                            If CheckBox.Checked Then

                                strMojiDB1 = SSpanel.Controls("imText1_F" & I).Text
                                strMojiDB2 = SSpanel.Controls("imText1_T" & I).Text
                                ' Display names are turned back into codes through the menu
                                ' arrays. A name that isn't found stores 0, and if a name appears
                                ' twice, the last match wins because the loop never exits early.
                                lngMCode1 = 0 : lngMCode2 = 0
                                Select Case VB.Mid(strItemName, 1, 1)
                                    Case "d"
                                        For MCode = 0 To UBound(MenuData1, 1)
                                            If strMojiDB1 = MenuData1(MCode).strMeisyou Then
                                                lngMCode1 = MenuData1(MCode).lngCode
                                            End If
                                            If strMojiDB2 = MenuData1(MCode).strMeisyou Then
                                                lngMCode2 = MenuData1(MCode).lngCode
                                            End If
                                        Next
                                    Case "e"
                                        For MCode = 0 To UBound(MenuData2, 1)
                                            If strMojiDB1 = MenuData2(MCode).strMeisyou Then
                                                lngMCode1 = MenuData2(MCode).lngCode
                                            End If
                                            If strMojiDB2 = MenuData2(MCode).strMeisyou Then
                                                lngMCode2 = MenuData2(MCode).lngCode
                                            End If
                                        Next
                                    Case "f"
                                        For MCode = 0 To UBound(MenuData3, 1)
                                            If strMojiDB1 = MenuData3(MCode).strMeisyou Then
                                                lngMCode1 = MenuData3(MCode).lngCode
                                            End If
                                            If strMojiDB2 = MenuData3(MCode).strMeisyou Then
                                                lngMCode2 = MenuData3(MCode).lngCode
                                            End If
                                        Next
                                    Case "g"
                                        For MCode = 0 To UBound(MenuData4, 1)
                                            If strMojiDB1 = MenuData4(MCode).strMeisyou Then
                                                lngMCode1 = MenuData4(MCode).lngCode
                                            End If
                                            If strMojiDB2 = MenuData4(MCode).strMeisyou Then
                                                lngMCode2 = MenuData4(MCode).lngCode
                                            End If
                                        Next
                                    Case "h"
                                        For MCode = 0 To UBound(MenuData5, 1)
                                            If strMojiDB1 = MenuData5(MCode).strMeisyou Then
                                                lngMCode1 = MenuData5(MCode).lngCode
                                            End If
                                            If strMojiDB2 = MenuData5(MCode).strMeisyou Then
                                                lngMCode2 = MenuData5(MCode).lngCode
                                            End If
                                        Next
                                    Case "i"
                                        For MCode = 0 To UBound(MenuData6, 1)
                                            If strMojiDB1 = MenuData6(MCode).strMeisyou Then
                                                lngMCode1 = MenuData6(MCode).lngCode
                                            End If
                                            If strMojiDB2 = MenuData6(MCode).strMeisyou Then
                                                lngMCode2 = MenuData6(MCode).lngCode
                                            End If
                                        Next
                                End Select
                                strSQL = strSQL & ", " & VB.Mid(strItemName, 2) & "= -1"
                                strSQL = strSQL & ", 前" & VB.Mid(strItemName, 2) & "= " & lngMCode1
                                strSQL = strSQL & ", 後" & VB.Mid(strItemName, 2) & "= " & lngMCode2
                            Else
                                strSQL = strSQL & ", " & VB.Mid(strItemName, 2) & "= 0"
                            End If
                        Case "i"
                            If CheckBox.Checked Then
                                strMojiDB1 = SSpanel.Controls("imText1_F" & I).Text
                                strMojiDB2 = SSpanel.Controls("imText1_T" & I).Text

                                lngMCode1 = 0 : lngMCode2 = 0
                                For MCode = 0 To UBound(MenuData6, 1)
                                    If strMojiDB1 = MenuData6(MCode).strMeisyou Then
                                        lngMCode1 = MenuData6(MCode).lngCode
                                    End If
                                    If strMojiDB2 = MenuData6(MCode).strMeisyou Then
                                        lngMCode2 = MenuData6(MCode).lngCode
                                    End If
                                Next

                                strSQL = strSQL & ", " & VB.Mid(strItemName, 2) & "= -1"
                                ' The i-type code is found in MenuData6 and written as a quoted
                                ' literal, unlike the numeric d to h codes.
                                strSQL = strSQL & ", 前" & VB.Mid(strItemName, 2) & "= '" & lngMCode1 & "'"
                                strSQL = strSQL & ", 後" & VB.Mid(strItemName, 2) & "= '" & lngMCode2 & "'"
                            Else
                                strSQL = strSQL & ", " & VB.Mid(strItemName, 2) & "= 0"
                            End If

                        Case "j"
                            If CheckBox.Checked Then

                                CboBox1_1 = SSpanel.Controls("imText1_F" & I)
                                CboBox1_2 = SSpanel.Controls("imText1_T" & I)

                                strSQL = strSQL & ", " & VB.Mid(strItemName, 2) & "= -1"
                                ' Only the lower bound is written, as the selected index of the
                                ' first combo box, and the second combo box isn't used.
                                strSQL = strSQL & ", 前" & VB.Mid(strItemName, 2) & "= " & CboBox1_1.SelectedIndex
                            Else
                                strSQL = strSQL & ", " & VB.Mid(strItemName, 2) & "= 0"
                            End If

                        Case "v"
                            If CheckBox.Checked Then
                                ' Under Option Strict Off, the text is converted to Decimal
                                ' implicitly, so empty or non-numeric input throws here.
                                decint1_1 = SSpanel.Controls("imText1_F" & I).Text
                                decint1_2 = SSpanel.Controls("imText1_T" & I).Text

                                strSQL = strSQL & ", " & VB.Mid(strItemName, 2) & "= -1"
                                strSQL = strSQL & ", 前" & VB.Mid(strItemName, 2) & "= " & decint1_1
                                strSQL = strSQL & ", 後" & VB.Mid(strItemName, 2) & "= " & decint1_2
                            Else
                                strSQL = strSQL & ", " & VB.Mid(strItemName, 2) & "= 0"
                            End If
                    End Select
                End If
                ' Advances to the next control number, for placeholders too.
                I += 1
            Next
        Next

        ' The settings live in the single row with ID=1.
        strSQL = strSQL & " WHERE ID=1"
        Cn.Execute(strSQL, , CommandTypeEnum.adCmdText)

        ' intIndex is never changed, so this returns 0.
        updSiborikomi = intIndex
    End Function
#End Region
#Region "絞込みデータの取り込み"
    ''' <summary>
    ''' Returns 0 when the row was opened, 1 for an unknown cmdsw1 or any exception, and 3 when the
    ''' table has no ID=1 row.
    ''' </summary>
    Private Function getSiborikomi() As Integer
        Dim Cn As ADODB.Connection
        Dim Rs As ADODB.Recordset
        Dim strSQL As String

        Try
            '台帳種類チェック
            Select Case cmdsw1
                Case 0
                    ' Rs refers to the form's shared recordset, so the open below leaves that
                    ' field open for other code to read.
                    Rs = mRs8
                    Cn = mCn2
                    strSQL = "SELECT * FROM TDW_絞り込み WHERE ID=1"
                Case 1
                    Rs = mRs9
                    Cn = mCn4
                    strSQL = "SELECT * FROM TDB_絞り込み WHERE ID=1"
                Case 2
                    Rs = mRsJ31
                    Cn = mCn6
                    strSQL = "SELECT * FROM TDJ_絞り込み WHERE ID=1"
                Case 3
                    Rs = mRs209
                    Cn = mCn8
                    strSQL = "SELECT * FROM TDO_絞り込み WHERE ID=1"
                Case Else
                    Return 1
            End Select
            '絞込みテーブルを開く
            Rs.Open(strSQL, Cn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)

            ' An empty result means the settings row is missing.
            If Rs.RecordCount = 0 Then
                Return 3
            End If

        Catch ex As Exception
            ' Every failure, including a failed Open, gives the same code as an unknown ledger
            ' type.
            Return 1
        End Try
        Return 0
    End Function
#End Region
End Class
