' Loads, saves and uses the QR code layouts kept in two configuration tables, TDW_QRコード through
' mCn2 and TDB_QRコード through mCn4, and shows the program's message boxes. getQR項目 reads both
' tables into the shared arQRKoumoku array, GUI or other code edits the entries in place, and
' setQR項目 writes names, types and character codes back by row ID. GetQRCodeString turns one layout
' plus a Class_Dictionary of measured values into the text of a QR code. GetQRKoumokuFromDB first
' fills that dictionary with the date and shape statistics of one sample. Load arQRKoumoku with
' getQR項目 before calling setQR項目 or GetQRCodeString, because both index into it without checking.
Imports ADODB

Module modS0011

    ''' <summary>
    ''' Size of the first dimension of arQRKoumoku. Index 0 is filled from the TDW tables on mCn2,
    ''' and index 1 from the TDB tables on mCn4. GetQRCodeString outputs "精米" for index 0 and "玄米"
    ''' for index 1.
    ''' </summary>
    Public Const MAX_QR_KOME_TYPE As Integer = 2
    ''' <summary>
    ''' Number of QR layouts stored per table. Each layout takes four consecutive rows, so a table
    ''' holds twelve rows with IDs 1 to 12.
    ''' </summary>
    Public Const MAX_QR_NUMBER As Integer = 3
    ''' <summary>
    ''' Number of 項目N columns read per row (項目1 to 項目120), and so the length of every layout list.
    ''' DstSortComparer also uses it as the sort position for entries whose type is not an integer.
    ''' </summary>
    Public Const MAX_QR_KOUMOKU As Integer = 120
    ''' <summary>
    ''' Shared layout store indexed as (rice type, QR number), each cell a list of exactly
    ''' MAX_QR_KOUMOKU entries in column order. It is filled by getQR項目, read by setQR項目 and
    ''' GetQRCodeString, and left Nothing until getQR項目 reaches that cell.
    ''' </summary>
    Public arQRKoumoku(MAX_QR_KOME_TYPE - 1, MAX_QR_NUMBER - 1) As List(Of clsQRCodeData)

    ''' <summary>
    ''' Shows a message box whose icon and buttons are picked by code and returns True only when the
    ''' user pressed Yes. Codes 1 and 3 offer only OK, so they always return False. Any code other
    ''' than 1 to 4 shows nothing and, with res still 0, returns False.
    ''' </summary>
    Public Function setMessage(ByVal code As Short, ByVal msg As String) As Boolean
        Dim res As Short '戻り値(VBメッセージボックス用)
        Dim msgbtn As String 'ボタン表示
        Dim msgtitle As String 'メッセージボックスタイトル
        ' 1 is a critical OK box, 2 a Yes/No warning, 3 an information OK box, and 4 a Yes/No
        ' warning whose default button is No, so pressing Enter answers No.
        Select Case code
            Case 1
                msgbtn = vbCritical + vbOKOnly
                msgtitle = "ALVOTEC　米品質管理データベースソフト2 x64"
                res = MsgBox(msg, msgbtn, msgtitle)
            Case 2
                msgbtn = vbExclamation + vbYesNo
                msgtitle = "ALVOTEC　米品質管理データベースソフト2 x64"
                res = MsgBox(msg, msgbtn, msgtitle)
            Case 3
                msgbtn = vbInformation + vbOKOnly
                msgtitle = "ALVOTEC　米品質管理データベースソフト2 x64"
                res = MsgBox(msg, msgbtn, msgtitle)
            Case 4
                msgbtn = vbExclamation + vbYesNo + vbDefaultButton2
                msgtitle = "ALVOTEC　米品質管理データベースソフト2 x64"
                res = MsgBox(msg, msgbtn, msgtitle)
        End Select

        ' res only equals vbYes for the Yes/No codes 2 and 4 when the user chose Yes.
        If res = vbYes Then
            setMessage = True
        Else
            setMessage = False
        End If
    End Function

    ''' <summary>
    ''' Shows a warning box with an OK button that reports an error number and its text. It has no
    ''' return value, so callers cannot tell how it was closed.
    ''' </summary>
    Public Sub setErrMessage(ByVal Err_num As Long, ByVal Err_msg As String)
        Dim msg As String '警告メッセージ
        Dim msgbtn As String 'ボタン表示
        Dim msgtitle As String 'メッセージボックスタイトル

        ' The message is three lines: a fixed header, then the code, then the error text, each
        ' ending with CRLF.
        msg = "エラーが発生しました。" & vbCrLf
        msg = msg & "エラーコード：" & Err_num & vbCrLf
        msg = msg & "エラー内容　：" & Err_msg & vbCrLf

        msgbtn = vbExclamation + vbOKOnly
        msgtitle = "ALVOTEC　米品質管理データベースソフト2 x64"
        MsgBox(msg, msgbtn, msgtitle)
    End Sub

    ''' <summary>
    ''' Rebuilds arQRKoumoku from both QR configuration tables and returns False if any read fails.
    ''' Rows are read in ID order in groups of four per layout: titles, names, types and digit
    ''' counts. Every cell the loop reaches is replaced by a new list, so edits not yet saved with
    ''' setQR項目 are lost.
    ''' </summary>
    Public Function getQR項目() As Boolean
        Try
            Dim rs As New ADODB.Recordset
            Dim Query As String '問合せ文
            Dim i As Integer, j As Integer, iKoumokuNo As Integer
            Dim sMojiCode As String, sQRNumber As String

            ' k is 1-based here, while arQRKoumoku is written at k - 1.
            For k As Integer = 1 To MAX_QR_KOME_TYPE
                If k = 1 Then
                    Query = "SELECT * FROM TDW_QRコード ORDER BY ID ASC"
                    ' The dynamic, optimistic recordset is only read forward with MoveNext, and
                    ' the same rs object is reused for the second table after Close.
                    rs.Open(Query, mCn2, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdUnspecified)
                ElseIf k = 2 Then
                    Query = "SELECT * FROM TDB_QRコード ORDER BY ID ASC"
                    rs.Open(Query, mCn4, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdUnspecified)
                Else
                    Return False
                End If
                ' One buffer of MAX_QR_KOUMOKU slots is reused for all three layouts. Each slot
                ' gets a new clsQRCodeData on every pass, so the lists already stored do not share
                ' objects with later ones.
                Dim arList(MAX_QR_KOUMOKU - 1) As clsQRCodeData
                ' Each pass consumes exactly four rows. With three layouts, the cursor advances
                ' twelve times per table, and a table with fewer rows raises an error that ends
                ' the load with False.
                For i = 1 To MAX_QR_NUMBER
                    ' The character code and selection button come only from the first row of a
                    ' group and are copied into all 120 entries of that layout. A DB null becomes
                    ' an empty string.
                    If Not IsDBNull(rs.Fields("文字コード").Value) Then
                        sMojiCode = rs.Fields("文字コード").Value
                    Else
                        sMojiCode = ""
                    End If
                    If Not IsDBNull(rs.Fields("選択ボタン").Value) Then
                        sQRNumber = rs.Fields("選択ボタン").Value
                    Else
                        sQRNumber = ""
                    End If
                    ' The first row supplies each column's title, which GetQRCodeString later
                    ' matches against its fixed item names.
                    For iKoumokuNo = 1 To MAX_QR_KOUMOKU
                        arList(iKoumokuNo - 1) = New clsQRCodeData
                        arList(iKoumokuNo - 1).sMojiCode = sMojiCode
                        arList(iKoumokuNo - 1).sQRNumber = sQRNumber
                        If Not IsDBNull(rs.Fields("項目" & iKoumokuNo).Value) Then
                            arList(iKoumokuNo - 1).sTitle = rs.Fields("項目" & iKoumokuNo).Value
                        Else
                            arList(iKoumokuNo - 1).sTitle = ""
                        End If
                    Next iKoumokuNo

                    ' The second row of the group supplies the name of each column. This is the
                    ' text GetQRCodeString puts before the value, and setQR項目 saves it to ID (i -
                    ' 1) * 4 + 2.
                    rs.MoveNext()
                    For iKoumokuNo = 1 To MAX_QR_KOUMOKU
                        If Not IsDBNull(rs.Fields("項目" & iKoumokuNo).Value) Then
                            arList(iKoumokuNo - 1).sName = rs.Fields("項目" & iKoumokuNo).Value
                        Else
                            arList(iKoumokuNo - 1).sName = ""
                        End If
                    Next iKoumokuNo

                    ' The third row supplies the type. An integer type marks the column as part of
                    ' the QR text and gives its output order, while any non-integer text leaves it
                    ' out.
                    rs.MoveNext()
                    For iKoumokuNo = 1 To MAX_QR_KOUMOKU
                        If Not IsDBNull(rs.Fields("項目" & iKoumokuNo).Value) Then
                            arList(iKoumokuNo - 1).sType = rs.Fields("項目" & iKoumokuNo).Value
                        Else
                            arList(iKoumokuNo - 1).sType = ""
                        End If
                    Next iKoumokuNo

                    ' The fourth row holds a digit count per column. Nulls and text that does not
                    ' parse as an Integer both become 0.
                    rs.MoveNext()
                    For iKoumokuNo = 1 To MAX_QR_KOUMOKU
                        If Not IsDBNull(rs.Fields("項目" & iKoumokuNo).Value) Then
                            ' TryParse writes straight into the entry's field, and on failure the
                            ' field is reset to 0 explicitly.
                            If Not Integer.TryParse(rs.Fields("項目" & iKoumokuNo).Value, arList(iKoumokuNo - 1).iKeta) Then
                                arList(iKoumokuNo - 1).iKeta = 0
                            End If
                        Else
                            arList(iKoumokuNo - 1).iKeta = 0
                        End If
                    Next iKoumokuNo

                    ' Moves past the fourth row so that the next layout starts at the first row of
                    ' its own group.
                    rs.MoveNext()
                    ' The list receives the 120 entry references in column order, so list index n
                    ' - 1 corresponds to column 項目n.
                    arQRKoumoku(k - 1, i - 1) = New List(Of clsQRCodeData)
                    For j = 1 To MAX_QR_KOUMOKU
                        arQRKoumoku(k - 1, i - 1).Add(arList(j - 1))
                    Next

                Next i
                ' Closing here lets the same Recordset object open the next table.
                rs.Close()
            Next k

        Catch ex As Exception
            'エラー処理
            Console.WriteLine(ex.Message)
            ' Any failure, including a missing column or running out of rows, is only written to
            ' the console. Cells of arQRKoumoku filled before the failure keep their new lists.
            Console.WriteLine(ex.StackTrace)
            Return False
        End Try

        Return True

    End Function

    ''' <summary>
    ''' Writes the in-memory layouts back to both QR tables, using fixed row IDs derived from the
    ''' layout number. bSyousaiOnly = True skips the type row, so only character codes and names are
    ''' saved. The title and digit-count rows are never written.
    ''' </summary>
    Public Function setQR項目(Optional bSyousaiOnly As Boolean = False) As Boolean
        Try
            Dim Query As String '問合せ文
            Dim sql As String
            Dim i As Integer, iKoumokuNo As Integer

            ' Handles rice type 0 (TDW table on mCn2). The loop at 183 repeats the same steps for
            ' rice type 1 on mCn4.
            For i = 1 To MAX_QR_NUMBER
                ' If getQR項目 never filled this cell, the list is Nothing and the next access
                ' throws, which the Catch turns into False.
                Dim arQRUnit As List(Of clsQRCodeData) = arQRKoumoku(0, i - 1)

                Query = "UPDATE TDW_QRコード SET "

                sql = Query
                ' Entry 0 carries the layout's character code, because getQR項目 copied the same
                ' value into every entry. Layout i = 2 writes to ID (2 - 1) * 4 + 1 = 5, and
                ' single quotes are doubled for the SQL literal.
                sql += String.Format("文字コード = '{0}' WHERE ID={1}", Replace(arQRUnit(0).sMojiCode, "'", "''"), (i - 1) * 4 + 1)
                mCn2.Execute(sql, , ADODB.CommandTypeEnum.adCmdText)

                sql = Query
                ' Names are written only up to the first empty one. With names "A", "B", "" and
                ' "D", only 項目1 and 項目2 are set, and columns from 項目3 on keep whatever the table
                ' already held.
                For iKoumokuNo = 1 To MAX_QR_KOUMOKU
                    If String.IsNullOrEmpty(arQRUnit(iKoumokuNo - 1).sName) Then
                        Exit For
                    End If
                    sql += String.Format("項目{0}='{1}',", iKoumokuNo, arQRUnit(iKoumokuNo - 1).sName.Replace("'", "''"))
                Next iKoumokuNo
                ' If the very first name is empty, nothing was appended, and the UPDATE for the
                ' name row is skipped entirely.
                If sql <> Query Then
                    sql = sql.TrimEnd(","c) & String.Format("WHERE ID={0}", (i - 1) * 4 + 2)
                    mCn2.Execute(sql, , ADODB.CommandTypeEnum.adCmdText)
                End If


                ' Unlike names, all 120 types are written, including empty ones, to ID (i - 1) * 4
                ' + 3. For i = 3 that is ID 11.
                If bSyousaiOnly = False Then
                    sql = Query
                    For iKoumokuNo = 1 To MAX_QR_KOUMOKU
                        sql += String.Format("項目{0}='{1}',", iKoumokuNo, Replace(arQRUnit(iKoumokuNo - 1).sType, "'", "''"))
                    Next iKoumokuNo
                    sql = sql.TrimEnd(","c) & String.Format("WHERE ID={0}", (i - 1) * 4 + 3)
                    mCn2.Execute(sql, , ADODB.CommandTypeEnum.adCmdText)
                End If
            Next i

            ' Same three UPDATEs for rice type 1, against TDB_QRコード through mCn4 and reading
            ' arQRKoumoku(1, ...).
            For i = 1 To MAX_QR_NUMBER
                Dim arQRUnit As List(Of clsQRCodeData) = arQRKoumoku(1, i - 1)

                Query = "UPDATE TDB_QRコード SET "

                sql = Query
                sql += String.Format("文字コード = '{0}' WHERE ID={1}", Replace(arQRUnit(0).sMojiCode, "'", "''"), (i - 1) * 4 + 1)
                mCn4.Execute(sql, , ADODB.CommandTypeEnum.adCmdText)

                sql = Query
                For iKoumokuNo = 1 To MAX_QR_KOUMOKU
                    If String.IsNullOrEmpty(arQRUnit(iKoumokuNo - 1).sName) Then
                        Exit For
                    End If
                    sql += String.Format("項目{0}='{1}',", iKoumokuNo, arQRUnit(iKoumokuNo - 1).sName.Replace("'", "''"))
                Next iKoumokuNo
                ' As above, the name row is only updated when at least the first name is
                ' non-empty.
                If sql <> Query Then
                    sql = sql.TrimEnd(","c) & String.Format("WHERE ID={0}", (i - 1) * 4 + 2)
                    mCn4.Execute(sql, , ADODB.CommandTypeEnum.adCmdText)
                End If


                ' Type row for the TDB table, again skipped when bSyousaiOnly is True.
                If bSyousaiOnly = False Then
                    sql = Query
                    For iKoumokuNo = 1 To MAX_QR_KOUMOKU
                        sql += String.Format("項目{0}='{1}',", iKoumokuNo, Replace(arQRUnit(iKoumokuNo - 1).sType, "'", "''"))
                    Next iKoumokuNo
                    sql = sql.TrimEnd(","c) & String.Format("WHERE ID={0}", (i - 1) * 4 + 3)
                    mCn4.Execute(sql, , ADODB.CommandTypeEnum.adCmdText)
                End If
            Next i


        Catch ex As Exception
            'エラー処理
            Console.WriteLine(ex.Message)
            Console.WriteLine(ex.StackTrace)
            ' Failures are logged to the console only. Nothing here rolls back UPDATEs that
            ' already ran, so one table or some layouts can be saved while the rest are not.
            Return False
        End Try

        Return True

    End Function


    ''' <summary>
    ''' Removes every comma, then cuts the text to at most maxLength characters. For example,
    ''' "1,234.5%" with maxLength 5 becomes "1234.5%" and then "1234.". Because the unit suffix is
    ''' appended before this call, it is the first thing cut off: "12.34" + "%" with 5 becomes
    ''' "12.34".
    ''' </summary>
    Public Function TruncateString(input As String, maxLength As Integer) As String
        ' Commas are removed before the length check, so they never count toward maxLength.
        input = input.Replace(",", "")
        If String.IsNullOrEmpty(input) OrElse input.Length <= maxLength Then
            'これ以降の処理を行わないと判断
            Return input
        End If

        ' Counts UTF-16 characters, so a full-width character counts as one, the same as an ASCII
        ' one.
        Return input.Substring(0, maxLength)
    End Function

    ''' <summary>
    ''' Builds the QR text for one layout as name + value-delimiter + value for each included entry
    ''' in type order, with the item delimiter between items but not after the last. With items A=1
    ''' and B=2 and delimiters ":" and ";", the result is "A:1;B:2". Values come from dic by fixed
    ''' keys, some of them filled by GetQRKoumokuFromDB. If sMojiCode is passed non-Nothing, it
    ''' receives the layout's character code. An empty layout returns an empty string.
    ''' </summary>
    Public Function GetQRCodeString(ByRef iKomeType As Integer,
                                    ByRef iQRCodeNo As Integer,
                                    ByRef dic As Class_Dictionary,
                                    Optional ByRef sMojiCode As String = Nothing) As String
        Dim sQRString As String = String.Empty
        Dim arTempKomoku As New List(Of clsQRCodeData)
        Dim i As Integer

        Dim sQRCodeDataDelimiter As String = String.Empty
        Dim sQRDataDelimiter As String = String.Empty

        ' A single pass both collects the entries to output and finds the two delimiters. If
        ' several entries carry the same delimiter title, the last one in column order wins.
        For Each clsData As clsQRCodeData In arQRKoumoku(iKomeType, iQRCodeNo)
            ' Only entries whose type parses as an integer are output. This includes a delimiter
            ' entry with a numeric type, which would then reach Case Else.
            If Int32.TryParse(clsData.sType, i) Then
                arTempKomoku.Add(clsData)
            End If
            ' The name of the entry titled "区切り(項目と値間)" goes between each item's name and its
            ' value. The one titled "区切り(項目と項目間)" goes between items. Both stay empty when no such
            ' entry exists.
            If clsData.sTitle = "区切り(項目と値間)" Then
                sQRCodeDataDelimiter = clsData.sName
            End If
            If clsData.sTitle = "区切り(項目と項目間)" Then
                sQRDataDelimiter = clsData.sName
            End If
        Next

        If arTempKomoku.Count > 0 Then
            ' Sorts by numeric type, ascending. List.Sort is not stable, so entries sharing the
            ' same type number can come out in either order.
            arTempKomoku.Sort(New DstSortComparer())

            For i = 0 To arTempKomoku.Count - 1
                Dim clsQRCode As clsQRCodeData = Nothing
                clsQRCode = arTempKomoku(i)

                ' The name and value delimiter are appended before the value is known, so a case
                ' that appends nothing still leaves the name and delimiter in the output.
                sQRString += clsQRCode.sName & sQRCodeDataDelimiter

                Select Case clsQRCode.sTitle
                    Case "サンプルNo"
                        ' Each field has a fixed maximum width passed to TruncateString. Longer
                        ' values are cut, not rejected.
                        sQRString += TruncateString(dic("サンプルNo"), 5)
                    Case "受付コード"
                        sQRString += TruncateString(dic("受付コード"), 12)
                    Case "受付日付"
                        ' Slashes are removed before truncating, so "2024/05/01" fits as
                        ' "20240501".
                        sQRString += TruncateString(dic("受付日付").Replace("/", ""), 10)
                    Case "年産"
                        sQRString += TruncateString(dic("年産"), 4)
                    Case "ロットNo"
                        sQRString += TruncateString(dic("ロットNo"), 9)
                    Case "品位"
                        ' A numeric code is looked up in MenuData1 by lngCode and replaced with
                        ' its strMeisyou. If no entry matches, nothing is appended for the value.
                        ' Non-numeric text is output as it is. The same pattern is used for 品種 and
                        ' the four free items with MenuData2 to MenuData6.
                        If IsNumeric(dic("品位コード")) Then
                            For j As Integer = 0 To UBound(MenuData1)
                                Dim iTemp As Integer
                                ' StrConv Narrow converts full-width digits to half-width ones so
                                ' that Int32.TryParse accepts them.
                                If Int32.TryParse(StrConv(dic("品位コード"), VbStrConv.Narrow), iTemp) Then
                                    If MenuData1(j).lngCode = iTemp Then
                                        sQRString += TruncateString(MenuData1(j).strMeisyou, 5)
                                        Exit For
                                    End If
                                End If
                            Next
                        Else
                            ' When the code is not numeric, the raw text itself is output, limited
                            ' to 5 characters.
                            sQRString += TruncateString(dic("品位コード"), 5)
                        End If

                    Case "品種"
                        If IsNumeric(dic("品種コード")) Then
                            For j As Integer = 0 To UBound(MenuData2)
                                Dim iTemp As Integer
                                If Int32.TryParse(StrConv(dic("品種コード"), VbStrConv.Narrow), iTemp) Then
                                    If MenuData2(j).lngCode = iTemp Then
                                        sQRString += TruncateString(MenuData2(j).strMeisyou, 10)
                                        Exit For
                                    End If
                                End If
                            Next
                        Else
                            sQRString += TruncateString(dic("品種コード"), 10)
                        End If

                    Case "自由項目日付"
                        ' Colons, slashes and spaces are removed, so the date and time are run
                        ' together before the 10-character cut.
                        sQRString += TruncateString(dic("自由日付").Replace(":", "").Replace("/", "").Replace(" ", ""), 10)
                    Case "自由小数点１"
                        sQRString += TruncateString(dic("自由項目小数点１"), 4)
                    Case "自由小数点２"
                        sQRString += TruncateString(dic("自由項目小数点２"), 4)
                    Case "自由項目１"
                        If IsNumeric(dic("自由項目１コード")) Then
                            For j As Integer = 0 To UBound(MenuData3)
                                Dim iTemp As Integer
                                If Int32.TryParse(StrConv(dic("自由項目１コード"), VbStrConv.Narrow), iTemp) Then
                                    If MenuData3(j).lngCode = iTemp Then
                                        sQRString += TruncateString(MenuData3(j).strMeisyou, 13)
                                        Exit For
                                    End If
                                End If
                            Next
                        Else
                            sQRString += TruncateString(dic("自由項目１コード"), 13)
                        End If
                    Case "自由項目２"
                        If IsNumeric(dic("自由項目２コード")) Then
                            For j As Integer = 0 To UBound(MenuData4)
                                Dim iTemp As Integer
                                If Int32.TryParse(StrConv(dic("自由項目２コード"), VbStrConv.Narrow), iTemp) Then
                                    If MenuData4(j).lngCode = iTemp Then
                                        sQRString += TruncateString(MenuData4(j).strMeisyou, 13)
                                        Exit For
                                    End If
                                End If
                            Next
                        Else
                            sQRString += TruncateString(dic("自由項目２コード"), 13)
                        End If
                    Case "自由項目３"
                        If IsNumeric(dic("自由項目３コード")) Then
                            For j As Integer = 0 To UBound(MenuData5)
                                Dim iTemp As Integer
                                If Int32.TryParse(StrConv(dic("自由項目３コード"), VbStrConv.Narrow), iTemp) Then
                                    If MenuData5(j).lngCode = iTemp Then
                                        sQRString += TruncateString(MenuData5(j).strMeisyou, 13)
                                        Exit For
                                    End If
                                End If
                            Next
                        Else
                            sQRString += TruncateString(dic("自由項目３コード"), 13)
                        End If
                    Case "自由項目４"
                        If IsNumeric(dic("自由項目４コード")) Then
                            For j As Integer = 0 To UBound(MenuData6)
                                Dim iTemp As Integer
                                If Int32.TryParse(StrConv(dic("自由項目４コード"), VbStrConv.Narrow), iTemp) Then
                                    If MenuData6(j).lngCode = iTemp Then
                                        sQRString += TruncateString(MenuData6(j).strMeisyou, 20)
                                        Exit For
                                    End If
                                End If
                            Next
                        Else
                            sQRString += TruncateString(dic("自由項目４コード"), 20)
                        End If

                    Case "米鑑定ユニット受付番号"
                        sQRString += TruncateString(dic("米鑑定_受付番号"), 5)
                    Case "米鑑定ユニット測定日付"
                        sQRString += TruncateString(dic("米鑑定_測定日付").Replace(":", "").Replace("/", "").Replace(" ", ""), 14)
                    Case "測定区分"
                        Select Case iKomeType
                            Case 0
                                sQRString += TruncateString("精米", 2)
                            Case 1
                                sQRString += TruncateString("玄米", 2)
                            Case Else
                                Continue For
                        End Select
                    Case "農検(容積)"
                        ' The stored flag is compared with the text "True". When it is set, type 0
                        ' shows "－" and type 1 shows "●". Any other type appends nothing.
                        If dic("米鑑定_農検容積") = "True" Then
                            If iKomeType = 0 Then
                                sQRString += "－"
                            End If
                            If iKomeType = 1 Then
                                sQRString += "●"
                            End If
                        Else
                            sQRString += "－"
                        End If
                    Case "容積重"
                        ' The unit is added before truncating, so "812.5" gives "812.5g／L", which
                        ' is cut to "812.5g".
                        sQRString += TruncateString(dic("米鑑定_容積重") + "g／L", 6)
                    Case "農検(水分)"
                        If dic("米鑑定_農検水分") = "True" Then
                            sQRString += "●"
                        Else
                            sQRString += "－"
                        End If
                    Case "水分(米鑑定)"
                        sQRString += TruncateString(dic("米鑑定_水分") + "%", 5)
                    Case "米鑑定ユニット型式"
                        sQRString += TruncateString(dic("米鑑定_型式"), 9)
                    Case "米鑑定ユニット機体番号"
                        sQRString += TruncateString(dic("米鑑定_機体番号"), 8)
                    Case "米鑑定ユニット精度確認日"
                        sQRString += TruncateString(dic("米鑑定_精度確認日").Replace(":", "").Replace("/", "").Replace(" ", ""), 8)
                    Case "米鑑定ユニットUUID"
                        sQRString += TruncateString(dic("米鑑定_UUID").Replace("-", ""), 32)
                    Case "穀粒判別器受付番号"
                        sQRString += TruncateString(dic("受付番号"), 5)
                    Case "穀粒判別器測定日付"
                        sQRString += TruncateString(dic("測定日付").Replace(":", "").Replace("/", "").Replace(" ", ""), 10)
                    Case "農検(穀粒)"
                        ' A curve number of "1" or "0" is marked "●", and anything else "－".
                        If dic("検量線番号") = "1" Or dic("検量線番号") = "0" Then
                            sQRString += TruncateString("●", 1)
                        Else
                            sQRString += TruncateString("－", 1)
                        End If
                    Case "主整粒重比"
                        sQRString += TruncateString(dic("主整粒重比") + "%", 5)
                    Case "主着色粒重比"
                        sQRString += TruncateString(dic("主着色粒重比") + "%", 5)
                    Case "主死米重比"
                        Dim checkVal As String = dic("主死米重比")

                        ' Values are rounded to whole numbers only when this global flag is set
                        ' and the average count is "3". The same block is repeated for the next
                        ' three ratios.
                        If blnKokuryuHyoujiKikaiHantei And dic("総平均回数") = "3" Then

                            Dim num As Long = 0

                            ' A flag that is missing or not a number counts as 0, which leaves the
                            ' value unrounded.
                            If Not Long.TryParse(dic("検査機フラグ"), num) Then
                                num = 0
                            End If

                            ' Tests the 低灰分終了 bit with a bitwise And. Any nonzero result counts as
                            ' True.
                            If num And e_検査機フラグ.低灰分終了 Then
                                ' CType throws for text that is not numeric. This method has no
                                ' Try, so the exception reaches the caller. F0 turns "12.6" into
                                ' "13" before "%" is added.
                                Dim numDouble As Double = CType(checkVal, Double)
                                checkVal = numDouble.ToString("F0")
                            End If

                        End If

                        sQRString += TruncateString(checkVal + "%", 5)

                    Case "主胴割粒重比"
                        Dim checkVal As String = dic("主胴割粒重比")

                        ' Same rounding rule as for 主死米重比, applied to 主胴割粒重比.
                        If blnKokuryuHyoujiKikaiHantei And dic("総平均回数") = "3" Then

                            Dim num As Long = 0

                            If Not Long.TryParse(dic("検査機フラグ"), num) Then
                                num = 0
                            End If

                            If num And e_検査機フラグ.低灰分終了 Then
                                Dim numDouble As Double = CType(checkVal, Double)
                                checkVal = numDouble.ToString("F0")
                            End If

                        End If

                        sQRString += TruncateString(checkVal + "%", 5)
                    Case "主砕粒重比"
                        Dim checkVal As String = dic("主砕粒重比")

                        ' Same rounding rule, applied to 主砕粒重比.
                        If blnKokuryuHyoujiKikaiHantei And dic("総平均回数") = "3" Then

                            Dim num As Long = 0

                            If Not Long.TryParse(dic("検査機フラグ"), num) Then
                                num = 0
                            End If

                            If num And e_検査機フラグ.低灰分終了 Then
                                Dim numDouble As Double = CType(checkVal, Double)
                                checkVal = numDouble.ToString("F0")
                            End If

                        End If

                        sQRString += TruncateString(checkVal + "%", 5)
                    Case "主白未熟重比"
                        Dim checkVal As String = dic("主白未熟重比")

                        ' Same rounding rule, applied to 主白未熟重比.
                        If blnKokuryuHyoujiKikaiHantei And dic("総平均回数") = "3" Then

                            Dim num As Long = 0

                            If Not Long.TryParse(dic("検査機フラグ"), num) Then
                                num = 0
                            End If

                            If num And e_検査機フラグ.低灰分終了 Then
                                Dim numDouble As Double = CType(checkVal, Double)
                                checkVal = numDouble.ToString("F0")
                            End If

                        End If

                        sQRString += TruncateString(checkVal + "%", 5)
                    Case "主異種穀粒"
                        Dim sTemp As String
                        sTemp = dic("米鑑定_異種穀粒")

                        ' "1" and "2" map to fixed texts. Any other value appends nothing after
                        ' the name.
                        If sTemp = "1" Then
                            sQRString += "基準値以下"

                        ElseIf sTemp = "2" Then
                            sQRString += "基準値超過"

                        End If

                    Case "主異物"
                        Dim sTemp As String
                        sTemp = dic("米鑑定_異物")

                        If sTemp = "1" Then
                            sQRString += "基準値以下"

                        ElseIf sTemp = "2" Then
                            sQRString += "基準値超過"

                        End If
                    Case "中整粒重比"
                        sQRString += TruncateString(dic("中整粒重比") + "%", 5)
                    Case "中未熟粒重比"
                        sQRString += TruncateString(dic("中未熟粒重比") + "%", 5)
                    Case "中被害粒重比"
                        sQRString += TruncateString(dic("中被害粒重比") + "%", 5)
                    Case "中死米重比"
                        sQRString += TruncateString(dic("中死米重比") + "%", 5)
                    Case "中着色粒重比"
                        sQRString += TruncateString(dic("中着色粒重比") + "%", 5)
                    Case "中胴割粒重比"
                        sQRString += TruncateString(dic("中胴割粒重比") + "%", 5)
                    Case "整粒重比"
                        sQRString += TruncateString(dic("整粒重比") + "%", 5)
                    Case "乳白粒重比"
                        sQRString += TruncateString(dic("乳白粒重比") + "%", 5)
                    Case "基部未熟粒重比"
                        sQRString += TruncateString(dic("基部未熟粒重比") + "%", 5)
                    Case "背腹白粒重比"
                        sQRString += TruncateString(dic("背腹白粒重比") + "%", 5)
                    Case "青未熟粒重比"
                        sQRString += TruncateString(dic("青未熟粒重比") + "%", 5)
                    Case "その他未熟粒重比"
                        sQRString += TruncateString(dic("その他未熟粒重比") + "%", 5)
                    Case "砕粒重比"
                        sQRString += TruncateString(dic("砕粒重比") + "%", 5)
                    Case "その他被害粒重比"
                        sQRString += TruncateString(dic("その他被害粒重比") + "%", 5)
                    Case "青死米重比"
                        sQRString += TruncateString(dic("青死米重比") + "%", 5)
                    Case "白死米重比"
                        sQRString += TruncateString(dic("白死米重比") + "%", 5)
                    Case "全面着色粒重比"
                        sQRString += TruncateString(dic("全面着色粒重比") + "%", 5)
                    Case "部分着色粒重比"
                        sQRString += TruncateString(dic("部分着色粒重比") + "%", 5)
                    Case "胴割粒重比"
                        ' For rice type 1 this item takes its value from the 主胴割粒重比 key instead of
                        ' 胴割粒重比.
                        If iKomeType = 1 Then
                            sQRString += TruncateString(dic("主胴割粒重比") + "%", 5)
                        Else
                            sQRString += TruncateString(dic("胴割粒重比") + "%", 5)
                        End If
                    Case "全粒長さ平均値"
                        ' The "mm" suffix is added first, so "5.10" becomes "5.10mm", exactly 6
                        ' characters. A longer average like "12.10mm" loses its last character.
                        sQRString += TruncateString(dic("長さ平均値") + "mm", 6)
                    Case "全粒長さ標準偏差"
                        sQRString += TruncateString(dic("長さ標準偏差"), 4)
                    Case "整粒長さ平均値", "完全粒長さ平均値"
                        sQRString += TruncateString(dic("整粒_長さ平均値") + "mm", 6)
                    Case "整粒長さ標準偏差", "完全粒長さ標準偏差"
                        sQRString += TruncateString(dic("整粒_長さ標準偏差"), 4)
                    Case "全粒幅平均値"
                        sQRString += TruncateString(dic("幅平均値") + "mm", 6)
                    Case "全粒幅標準偏差"
                        sQRString += TruncateString(dic("幅標準偏差"), 4)
                    Case "整粒幅平均値", "完全粒幅平均値"
                        sQRString += TruncateString(dic("整粒_幅平均値") + "mm", 6)
                    Case "整粒幅標準偏差", "完全粒幅標準偏差"
                        sQRString += TruncateString(dic("整粒_幅標準偏差"), 4)
                    Case "全粒厚み平均値"
                        sQRString += TruncateString(dic("厚み平均値") + "mm", 6)
                    Case "全粒厚み標準偏差"
                        sQRString += TruncateString(dic("厚み標準偏差"), 4)
                    Case "整粒厚み平均値", "完全粒厚み平均値"
                        sQRString += TruncateString(dic("整粒_厚み平均値") + "mm", 6)
                    Case "整粒厚み標準偏差", "完全粒厚み標準偏差"
                        sQRString += TruncateString(dic("整粒_厚み標準偏差"), 4)
                    Case "全粒表面積平均値"
                        sQRString += TruncateString(dic("表面積平均値") + "mm^2", 9)
                    Case "全粒表面積標準偏差"
                        sQRString += TruncateString(dic("表面積標準偏差"), 4)
                    Case "整粒表面積平均値", "完全粒表面積平均値"
                        sQRString += TruncateString(dic("整粒_表面積平均値") + "mm^2", 9)
                    Case "整粒表面積標準偏差", "完全粒表面積標準偏差"
                        sQRString += TruncateString(dic("整粒_表面積標準偏差"), 4)
                    Case "全粒横面積平均値"
                        sQRString += TruncateString(dic("横面積平均値") + "mm^2", 9)
                    Case "全粒横面積標準偏差"
                        sQRString += TruncateString(dic("横面積標準偏差"), 4)
                    Case "整粒横面積平均値", "完全粒横面積平均値"
                        sQRString += TruncateString(dic("整粒_横面積平均値") + "mm^2", 9)
                    Case "整粒横面積標準偏差", "完全粒横面積標準偏差"
                        sQRString += TruncateString(dic("整粒_横面積標準偏差"), 4)
                    Case "全粒推定体積平均値"
                        sQRString += TruncateString(dic("推定体積平均値") + "mm^3", 9)
                    Case "全粒推定体積標準偏差"
                        sQRString += TruncateString(dic("推定体積標準偏差"), 4)
                    Case "整粒推定体積平均値", "完全粒推定体積平均値"
                        sQRString += TruncateString(dic("整粒_推定体積平均値") + "mm^3", 9)
                    Case "整粒推定体積標準偏差", "完全粒推定体積標準偏差"
                        sQRString += TruncateString(dic("整粒_推定体積標準偏差"), 4)
                    Case "全粒縦横比平均値"
                        sQRString += TruncateString(dic("縦横比平均値"), 4)
                    Case "全粒縦横比標準偏差"
                        sQRString += TruncateString(dic("縦横比標準偏差"), 4)
                    Case "整粒縦横比平均値", "完全粒縦横比平均値"
                        sQRString += TruncateString(dic("整粒_縦横比平均値"), 4)
                    Case "整粒縦横比標準偏差", "完全粒縦横比標準偏差"
                        sQRString += TruncateString(dic("整粒_縦横比標準偏差"), 4)
                    Case "全粒白度平均値"
                        sQRString += TruncateString(dic("白度平均値"), 4)
                    Case "全粒白度標準偏差"
                        sQRString += TruncateString(dic("白度標準偏差"), 4)
                    Case "整粒白度平均値", "完全粒白度平均値"
                        sQRString += TruncateString(dic("整粒_白度平均値"), 4)
                    Case "整粒白度標準偏差", "完全粒白度標準偏差"
                        sQRString += TruncateString(dic("整粒_白度標準偏差"), 4)
                    Case "全粒水分平均値"
                        sQRString += TruncateString(dic("水分平均値") + "%", 5)
                    Case "全粒水分標準偏差"
                        sQRString += TruncateString(dic("水分標準偏差"), 4)
                    Case "測定粒数"
                        sQRString += TruncateString(dic("測定粒数"), 4)
                    Case "検量線番号"
                        sQRString += TruncateString(dic("検量線番号"), 4)
                    Case "穀粒判別器型式"
                        sQRString += TruncateString(dic("型式"), 9)
                    Case "穀粒判別器機体番号"
                        sQRString += TruncateString(dic("機体番号"), 9)
                    Case "穀粒判別器精度確認日"
                        sQRString += TruncateString(dic("精度確認日").Replace(":", "").Replace("/", "").Replace(" ", ""), 8)
                    Case "現平均回数"
                        ' With a 2-character limit, "3" + "回" stays "3回", but "10" + "回" becomes
                        ' "10".
                        sQRString += TruncateString(dic("現平均回数") + "回", 2)
                    Case "食味計受付番号"
                        sQRString += TruncateString(dic("食味測定受付番号"), 5)
                    Case "食味計測定日付"
                        sQRString += TruncateString(dic("食味値測定日").Replace("/", ""), 10)
                    Case "食味値"
                        sQRString += TruncateString(dic("食味値"), 3)
                    Case "タンパク質"
                        sQRString += TruncateString(dic("タンパク質") + "%", 5)
                    Case "(D/W/A)"
                        ' Only the first character of DWA区分 is kept.
                        sQRString += TruncateString(dic("DWA区分"), 1)
                    Case "水分(食味計)"
                        sQRString += TruncateString(dic("水分") + "%", 5)
                    Case "アミロース"
                        sQRString += TruncateString(dic("アミロース") + "%", 5)
                    Case "脂肪酸度"
                        sQRString += TruncateString(dic("脂肪酸度") + "mg／100g", 11)
                    Case "メモ"
                        sQRString += TruncateString(dic("メモ"), 50)
                    Case "メーカー"
                        sQRString += TruncateString(dic("メーカー"), 3)
                    Case "精米JAS(穀粒)"
                        ' And does not short-circuit, so 検査機フラグ is converted to Integer even when
                        ' 検量線番号 is not "1". Text that is not numeric throws to the caller.
                        If dic("検量線番号") = "1" And CType(dic("検査機フラグ"), Integer) > 0 Then
                            sQRString += TruncateString("◆", 1)
                        Else
                            sQRString += TruncateString("－", 1)
                        End If

                    Case "中完全粒重比"
                        sQRString += TruncateString(dic("中完全粒重比") + "%", 5)
                    Case "中被害粒重比(着色含)"
                        ' The value is reformatted to one decimal before "%" is added, so "3.27"
                        ' becomes "3.3%".
                        sQRString += TruncateString(CDbl(dic("中被害粒重比")).ToString("F1") + "%", 5)
                    Case "中砕粒重比"
                        sQRString += TruncateString(dic("中砕粒重比") + "%", 5)
                    Case "中粉状質粒重比"
                        sQRString += TruncateString(dic("中粉状質粒重比") + "%", 5)
                    Case "中異種異物重比"
                        sQRString += TruncateString(dic("中異種異物重比") + "%", 5)


                    Case "完全粒重比"
                        sQRString += TruncateString(dic("完全粒重比") + "%", 5)
                    Case "全面着色粒重比"
                        sQRString += TruncateString(dic("全面着色粒重比") + "%", 5)
                    Case "部分着色粒重比"
                        sQRString += TruncateString(dic("部分着色粒重比") + "%", 5)
                    Case "損傷粒重比"
                        sQRString += TruncateString(dic("損傷粒重比") + "%", 5)
                    Case "全粉状質粒重比"
                        sQRString += TruncateString(dic("全粉状質粒重比") + "%", 5)
                    Case "半粉状質粒重比"
                        sQRString += TruncateString(dic("半粉状質粒重比") + "%", 5)
                    Case "背腹白粒重比"
                        sQRString += TruncateString(dic("背腹白粒重比") + "%", 5)
                    Case "異種重比"
                        sQRString += TruncateString(dic("異種重比") + "%", 5)
                    Case "異物重比"
                        sQRString += TruncateString(dic("異物重比") + "%", 5)
                    Case "穀粒判別器UUID"
                        Const HEX_ZERO As String = "000000000"
                        ' Produces 32 characters when 測定日付フル is the 14-digit form set by
                        ' GetQRKoumokuFromDB: nine zeros, then 機体番号 left-padded with zeros and cut
                        ' to its last 9 characters, then the date left-padded or cut to 14. For
                        ' example, 機体番号 "12345" becomes "000012345". This value skips
                        ' TruncateString, so commas are not removed.
                        sQRString += HEX_ZERO + Right(HEX_ZERO + dic("機体番号"), 9)
                        sQRString += Right("00000000000000" + dic("測定日付フル"), 14)

                    Case Else
                        ' An unrecognised title still adds text, "Unknown " followed by the title,
                        ' so a layout mistake shows up in the QR text instead of being dropped.
                        sQRString += String.Format("Unknown {0}", clsQRCode.sTitle)
                End Select
                ' Adds the item delimiter after every item except the last in sorted order.
                If arTempKomoku.Count - 1 > i Then
                    sQRString += sQRDataDelimiter
                End If
            Next
        End If

        ' Because sMojiCode defaults to Nothing, a caller must pass a non-Nothing string, such as
        ' String.Empty, to receive the character code. The code is read from entry 0 of the
        ' layout.
        If Not sMojiCode Is Nothing Then
            sMojiCode = arQRKoumoku(iKomeType, iQRCodeNo)(0).sMojiCode
        End If

        Return sQRString
    End Function

    ''' <summary>
    ''' Reads one sample's full measurement date and grain-shape statistics into dic, under the keys
    ''' GetQRCodeString uses for the UUID and the shape items. It must run before GetQRCodeString
    ''' for those items to show this sample's values. Type 0 reads the TDW tables on mCn2 and type 1
    ''' the TDB tables on mCn4. It returns True only after every table was read.
    ''' </summary>
    Public Function GetQRKoumokuFromDB(ByRef iKomeType As Integer, ByRef dic As Class_Dictionary) As Boolean
        Dim rs As New ADODB.Recordset
        Dim sSql As String
        Dim lngSoftNo As Integer
        Dim lngSampleNo As Integer

        Try
            ' CInt throws for text that is not numeric. The Catch turns that into False before any
            ' table is opened.
            lngSoftNo = CInt(dic("ソフトNo"))
            lngSampleNo = CInt(dic("サンプルNo"))

            ' Only types 0 and 1 are handled. Any other type runs no query and falls through to
            ' Return False.
            If iKomeType = 0 Then
                sSql = String.Format("SELECT 測定日付 FROM TDW_Main WHERE ソフトNo={0} AND サンプルNo={1};", lngSoftNo, lngSampleNo)
                rs.Open(sSql, mCn2, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdUnspecified)
                ' The date is stored as yyyyMMddHHmmss, which is the 14-digit form the UUID item
                ' pads to.
                dic("測定日付フル") = fncNullDateS(rs.Fields("測定日付").Value, "yyyyMMddHHmmss", "")
                rs.Close()

                '長さ
                sSql = (String.Format("SELECT * FROM TDW_長さ分布 WHERE ソフトNo={0} AND サンプルNo={1};", lngSoftNo, lngSampleNo))
                rs.Open(sSql, mCn2, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdUnspecified)
                ' Each statistic is formatted with "#0.00", so 5.1 becomes "5.10" and 0.5 becomes
                ' "0.50". If no row matches the sample, reading the field at EOF raises an error,
                ' and the method returns False.
                dic("長さ平均値") = Format(fncNullDataD(rs.Fields("長さ平均値").Value, "0.0"), "#0.00")
                dic("長さ標準偏差") = Format(fncNullDataD(rs.Fields("長さ標準偏差").Value, "0.0"), "#0.00")
                rs.Close()
                '幅
                sSql = (String.Format("SELECT * FROM TDW_幅分布 WHERE ソフトNo={0} AND サンプルNo={1};", lngSoftNo, lngSampleNo))
                rs.Open(sSql, mCn2, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdUnspecified)
                dic("幅平均値") = Format(fncNullDataD(rs.Fields("幅平均値").Value, "0.0"), "#0.00")
                dic("幅標準偏差") = Format(fncNullDataD(rs.Fields("幅標準偏差").Value, "0.0"), "#0.00")
                rs.Close()
                '白度
                sSql = (String.Format("SELECT * FROM TDW_白度分布 WHERE ソフトNo={0} AND サンプルNo={1};", lngSoftNo, lngSampleNo))
                rs.Open(sSql, mCn2, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdUnspecified)
                dic("白度平均値") = Format(fncNullDataD(rs.Fields("白度平均値").Value, "0.0"), "#0.00")
                dic("白度標準偏差") = Format(fncNullDataD(rs.Fields("白度標準偏差").Value, "0.0"), "#0.00")
                rs.Close()
                '厚み
                sSql = (String.Format("SELECT * FROM TDW_厚み分布 WHERE ソフトNo={0} AND サンプルNo={1};", lngSoftNo, lngSampleNo))
                rs.Open(sSql, mCn2, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdUnspecified)
                dic("厚み平均値") = Format(fncNullDataD(rs.Fields("厚み平均値").Value, "0.0"), "#0.00")
                dic("厚み標準偏差") = Format(fncNullDataD(rs.Fields("厚み標準偏差").Value, "0.0"), "#0.00")
                rs.Close()
                '整粒　長さ
                sSql = (String.Format("SELECT * FROM TDW_整粒長さ分布 WHERE ソフトNo={0} AND サンプルNo={1};", lngSoftNo, lngSampleNo))
                rs.Open(sSql, mCn2, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdUnspecified)
                ' The 整粒 tables use the same column names as the whole-grain tables, so their
                ' values are stored under separate 整粒_ keys to avoid overwriting the figures read
                ' above.
                dic("整粒_長さ平均値") = Format(fncNullDataD(rs.Fields("長さ平均値").Value, "0.0"), "#0.00")
                dic("整粒_長さ標準偏差") = Format(fncNullDataD(rs.Fields("長さ標準偏差").Value, "0.0"), "#0.00")
                rs.Close()
                '整粒　幅
                sSql = (String.Format("SELECT * FROM TDW_整粒幅分布 WHERE ソフトNo={0} AND サンプルNo={1};", lngSoftNo, lngSampleNo))
                rs.Open(sSql, mCn2, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdUnspecified)
                dic("整粒_幅平均値") = Format(fncNullDataD(rs.Fields("幅平均値").Value, "0.0"), "#0.00")
                dic("整粒_幅標準偏差") = Format(fncNullDataD(rs.Fields("幅標準偏差").Value, "0.0"), "#0.00")
                rs.Close()
                '整粒　白度
                sSql = (String.Format("SELECT * FROM TDW_整粒白度分布 WHERE ソフトNo={0} AND サンプルNo={1};", lngSoftNo, lngSampleNo))
                rs.Open(sSql, mCn2, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdUnspecified)
                dic("整粒_白度平均値") = Format(fncNullDataD(rs.Fields("白度平均値").Value, "0.0"), "#0.00")
                dic("整粒_白度標準偏差") = Format(fncNullDataD(rs.Fields("白度標準偏差").Value, "0.0"), "#0.00")
                rs.Close()
                '整粒　厚み
                sSql = (String.Format("SELECT * FROM TDW_整粒厚み分布 WHERE ソフトNo={0} AND サンプルNo={1};", lngSoftNo, lngSampleNo))
                rs.Open(sSql, mCn2, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdUnspecified)
                dic("整粒_厚み平均値") = Format(fncNullDataD(rs.Fields("厚み平均値").Value, "0.0"), "#0.00")
                dic("整粒_厚み標準偏差") = Format(fncNullDataD(rs.Fields("厚み標準偏差").Value, "0.0"), "#0.00")
                rs.Close()
                '水分
                sSql = (String.Format("SELECT * FROM TDW_水分分布 WHERE ソフトNo={0} AND サンプルNo={1};", lngSoftNo, lngSampleNo))
                rs.Open(sSql, mCn2, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdUnspecified)
                dic("水分平均値") = Format(fncNullDataD(rs.Fields("水分平均値").Value, "0.0"), "#0.00")
                dic("水分標準偏差") = Format(fncNullDataD(rs.Fields("水分標準偏差").Value, "0.0"), "#0.00")
                rs.Close()
                '米鑑定
                sSql = (String.Format("SELECT * FROM TDW_米鑑定 WHERE ソフトNo={0} AND サンプルNo={1};", lngSoftNo, lngSampleNo))
                rs.Open(sSql, mCn2, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdUnspecified)
                ' The 米鑑定 table alone supplies area, side area, estimated volume and aspect ratio
                ' statistics. Whole-grain and 整粒 figures come from differently named columns of
                ' the same row.
                dic("表面積平均値") = Format(fncNullDataD(rs.Fields("表面積平均値").Value, "0.0"), "#0.00")
                dic("表面積標準偏差") = Format(fncNullDataD(rs.Fields("表面積標準偏差").Value, "0.0"), "#0.00")
                dic("横面積平均値") = Format(fncNullDataD(rs.Fields("横面積平均値").Value, "0.0"), "#0.00")
                dic("横面積標準偏差") = Format(fncNullDataD(rs.Fields("横面積標準偏差").Value, "0.0"), "#0.00")
                dic("推定体積平均値") = Format(fncNullDataD(rs.Fields("推定体積平均値").Value, "0.0"), "#0.00")
                dic("推定体積標準偏差") = Format(fncNullDataD(rs.Fields("推定体積標準偏差").Value, "0.0"), "#0.00")
                dic("縦横比平均値") = Format(fncNullDataD(rs.Fields("縦横比平均値").Value, "0.0"), "#0.00")
                dic("縦横比標準偏差") = Format(fncNullDataD(rs.Fields("縦横比標準偏差").Value, "0.0"), "#0.00")
                dic("整粒_表面積平均値") = Format(fncNullDataD(rs.Fields("整粒表面積平均値").Value, "0.0"), "#0.00")
                dic("整粒_表面積標準偏差") = Format(fncNullDataD(rs.Fields("整粒表面積標準偏差").Value, "0.0"), "#0.00")
                dic("整粒_横面積平均値") = Format(fncNullDataD(rs.Fields("整粒横面積平均値").Value, "0.0"), "#0.00")
                dic("整粒_横面積標準偏差") = Format(fncNullDataD(rs.Fields("整粒横面積標準偏差").Value, "0.0"), "#0.00")
                dic("整粒_推定体積平均値") = Format(fncNullDataD(rs.Fields("整粒推定体積平均値").Value, "0.0"), "#0.00")
                dic("整粒_推定体積標準偏差") = Format(fncNullDataD(rs.Fields("整粒推定体積標準偏差").Value, "0.0"), "#0.00")
                dic("整粒_縦横比平均値") = Format(fncNullDataD(rs.Fields("整粒縦横比平均値").Value, "0.0"), "#0.00")
                dic("整粒_縦横比標準偏差") = Format(fncNullDataD(rs.Fields("整粒縦横比標準偏差").Value, "0.0"), "#0.00")
                rs.Close()

                ' Reached only after all ten tables were read, in this order, for type 0.
                Return True

            ElseIf iKomeType = 1 Then
                ' Same sequence as type 0, against the TDB tables through mCn4.
                sSql = (String.Format("SELECT 測定日付 FROM TDB_Main WHERE ソフトNo={0} AND サンプルNo={1};", lngSoftNo, lngSampleNo))
                rs.Open(sSql, mCn4, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdUnspecified)
                dic("測定日付フル") = fncNullDateS(rs.Fields("測定日付").Value, "yyyyMMddHHmmss", "")
                rs.Close()

                '長さ
                sSql = (String.Format("SELECT * FROM TDB_長さ分布 WHERE ソフトNo={0} AND サンプルNo={1};", lngSoftNo, lngSampleNo))
                rs.Open(sSql, mCn4, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdUnspecified)
                dic("長さ平均値") = Format(fncNullDataD(rs.Fields("長さ平均値").Value, "0.0"), "#0.00")
                dic("長さ標準偏差") = Format(fncNullDataD(rs.Fields("長さ標準偏差").Value, "0.0"), "#0.00")
                rs.Close()
                '幅
                sSql = (String.Format("SELECT * FROM TDB_幅分布 WHERE ソフトNo={0} AND サンプルNo={1};", lngSoftNo, lngSampleNo))
                rs.Open(sSql, mCn4, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdUnspecified)
                dic("幅平均値") = Format(fncNullDataD(rs.Fields("幅平均値").Value, "0.0"), "#0.00")
                dic("幅標準偏差") = Format(fncNullDataD(rs.Fields("幅標準偏差").Value, "0.0"), "#0.00")
                rs.Close()
                '白度
                sSql = (String.Format("SELECT * FROM TDB_白度分布 WHERE ソフトNo={0} AND サンプルNo={1};", lngSoftNo, lngSampleNo))
                rs.Open(sSql, mCn4, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdUnspecified)
                dic("白度平均値") = Format(fncNullDataD(rs.Fields("白度平均値").Value, "0.0"), "#0.00")
                dic("白度標準偏差") = Format(fncNullDataD(rs.Fields("白度標準偏差").Value, "0.0"), "#0.00")
                rs.Close()
                '厚み
                sSql = (String.Format("SELECT * FROM TDB_厚み分布 WHERE ソフトNo={0} AND サンプルNo={1};", lngSoftNo, lngSampleNo))
                rs.Open(sSql, mCn4, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdUnspecified)
                dic("厚み平均値") = Format(fncNullDataD(rs.Fields("厚み平均値").Value, "0.0"), "#0.00")
                dic("厚み標準偏差") = Format(fncNullDataD(rs.Fields("厚み標準偏差").Value, "0.0"), "#0.00")
                rs.Close()
                '整粒　長さ
                sSql = (String.Format("SELECT * FROM TDB_整粒長さ分布 WHERE ソフトNo={0} AND サンプルNo={1};", lngSoftNo, lngSampleNo))
                rs.Open(sSql, mCn4, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdUnspecified)
                dic("整粒_長さ平均値") = Format(fncNullDataD(rs.Fields("長さ平均値").Value, "0.0"), "#0.00")
                dic("整粒_長さ標準偏差") = Format(fncNullDataD(rs.Fields("長さ標準偏差").Value, "0.0"), "#0.00")
                rs.Close()
                '整粒　幅
                sSql = (String.Format("SELECT * FROM TDB_整粒幅分布 WHERE ソフトNo={0} AND サンプルNo={1};", lngSoftNo, lngSampleNo))
                rs.Open(sSql, mCn4, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdUnspecified)
                dic("整粒_幅平均値") = Format(fncNullDataD(rs.Fields("幅平均値").Value, "0.0"), "#0.00")
                dic("整粒_幅標準偏差") = Format(fncNullDataD(rs.Fields("幅標準偏差").Value, "0.0"), "#0.00")
                rs.Close()
                '整粒　白度
                sSql = (String.Format("SELECT * FROM TDB_整粒白度分布 WHERE ソフトNo={0} AND サンプルNo={1};", lngSoftNo, lngSampleNo))
                rs.Open(sSql, mCn4, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdUnspecified)
                dic("整粒_白度平均値") = Format(fncNullDataD(rs.Fields("白度平均値").Value, "0.0"), "#0.00")
                dic("整粒_白度標準偏差") = Format(fncNullDataD(rs.Fields("白度標準偏差").Value, "0.0"), "#0.00")
                rs.Close()
                '整粒　厚み
                sSql = (String.Format("SELECT * FROM TDB_整粒厚み分布 WHERE ソフトNo={0} AND サンプルNo={1};", lngSoftNo, lngSampleNo))
                rs.Open(sSql, mCn4, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdUnspecified)
                dic("整粒_厚み平均値") = Format(fncNullDataD(rs.Fields("厚み平均値").Value, "0.0"), "#0.00")
                dic("整粒_厚み標準偏差") = Format(fncNullDataD(rs.Fields("厚み標準偏差").Value, "0.0"), "#0.00")
                rs.Close()
                '水分
                sSql = (String.Format("SELECT * FROM TDB_水分分布 WHERE ソフトNo={0} AND サンプルNo={1};", lngSoftNo, lngSampleNo))
                rs.Open(sSql, mCn4, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdUnspecified)
                dic("水分平均値") = Format(fncNullDataD(rs.Fields("水分平均値").Value, "0.0"), "#0.00")
                dic("水分標準偏差") = Format(fncNullDataD(rs.Fields("水分標準偏差").Value, "0.0"), "#0.00")
                rs.Close()
                '米鑑定
                sSql = (String.Format("SELECT * FROM TDB_米鑑定 WHERE ソフトNo={0} AND サンプルNo={1};", lngSoftNo, lngSampleNo))
                rs.Open(sSql, mCn4, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdUnspecified)
                dic("表面積平均値") = Format(fncNullDataD(rs.Fields("表面積平均値").Value, "0.0"), "#0.00")
                dic("表面積標準偏差") = Format(fncNullDataD(rs.Fields("表面積標準偏差").Value, "0.0"), "#0.00")
                dic("横面積平均値") = Format(fncNullDataD(rs.Fields("横面積平均値").Value, "0.0"), "#0.00")
                dic("横面積標準偏差") = Format(fncNullDataD(rs.Fields("横面積標準偏差").Value, "0.0"), "#0.00")
                dic("推定体積平均値") = Format(fncNullDataD(rs.Fields("推定体積平均値").Value, "0.0"), "#0.00")
                dic("推定体積標準偏差") = Format(fncNullDataD(rs.Fields("推定体積標準偏差").Value, "0.0"), "#0.00")
                dic("縦横比平均値") = Format(fncNullDataD(rs.Fields("縦横比平均値").Value, "0.0"), "#0.00")
                dic("縦横比標準偏差") = Format(fncNullDataD(rs.Fields("縦横比標準偏差").Value, "0.0"), "#0.00")
                dic("整粒_表面積平均値") = Format(fncNullDataD(rs.Fields("整粒表面積平均値").Value, "0.0"), "#0.00")
                dic("整粒_表面積標準偏差") = Format(fncNullDataD(rs.Fields("整粒表面積標準偏差").Value, "0.0"), "#0.00")
                dic("整粒_横面積平均値") = Format(fncNullDataD(rs.Fields("整粒横面積平均値").Value, "0.0"), "#0.00")
                dic("整粒_横面積標準偏差") = Format(fncNullDataD(rs.Fields("整粒横面積標準偏差").Value, "0.0"), "#0.00")
                dic("整粒_推定体積平均値") = Format(fncNullDataD(rs.Fields("整粒推定体積平均値").Value, "0.0"), "#0.00")
                dic("整粒_推定体積標準偏差") = Format(fncNullDataD(rs.Fields("整粒推定体積標準偏差").Value, "0.0"), "#0.00")
                dic("整粒_縦横比平均値") = Format(fncNullDataD(rs.Fields("整粒縦横比平均値").Value, "0.0"), "#0.00")
                dic("整粒_縦横比標準偏差") = Format(fncNullDataD(rs.Fields("整粒縦横比標準偏差").Value, "0.0"), "#0.00")
                rs.Close()

                ' Reached only after all ten TDB reads succeeded.
                Return True
            End If

        Catch ex As Exception
            'エラー処理
            Console.WriteLine(ex.Message)
            Console.WriteLine(ex.StackTrace)
            ' State is a bit set, so the adStateOpen bit is tested with And. This closes the
            ' recordset left open by a failed read. Keys already written to dic keep their new
            ' values.
            If (rs.State And ObjectStateEnum.adStateOpen) <> 0 Then
                rs.Close()
            End If
        End Try

        ' Reached after an exception or for a rice type other than 0 or 1.
        Return False
    End Function

    ''' <summary>
    ''' One column of a QR layout, built by getQR項目 from the four rows of its group.
    ''' </summary>
    Public Class clsQRCodeData
        ''' <summary>
        ''' The layout's character code, copied into every entry of the layout.
        ''' </summary>
        Public sMojiCode As String
        ''' <summary>
        ''' The 選択ボタン value of the layout, copied into every entry like sMojiCode.
        ''' </summary>
        Public sQRNumber As String
        ''' <summary>
        ''' Title from the first row. GetQRCodeString matches it against fixed item names and the
        ''' two delimiter titles.
        ''' </summary>
        Public sTitle As String
        ''' <summary>
        ''' Name from the second row. It is output before the value, or used as the delimiter text
        ''' itself for the delimiter entries.
        ''' </summary>
        Public sName As String
        ''' <summary>
        ''' Type from the third row. An integer means the entry is output and sets its position,
        ''' while other text leaves it out.
        ''' </summary>
        Public sType As String
        ''' <summary>
        ''' Digit count from the fourth row, 0 when null or not an integer.
        ''' </summary>
        Public iKeta As Integer
    End Class

    ''' <summary>
    ''' Orders layout entries by the integer value of sType, with Nothing before everything else.
    ''' </summary>
    Public Class DstSortComparer
        Implements System.Collections.Generic.IComparer(Of clsQRCodeData)

        Public Function Compare(ByVal x As clsQRCodeData, _
        ByVal y As clsQRCodeData) As Integer _
        Implements System.Collections.Generic.IComparer(Of clsQRCodeData).Compare

            'nullの時は、nullの方が小さいとする
            If x Is Nothing AndAlso y Is Nothing Then
                ' Two Nothing entries compare equal, and a single Nothing sorts first.
                Return 0
            ElseIf x Is Nothing Then
                Return -1
            ElseIf y Is Nothing Then
                Return 1
            End If

            'Integer型に変換できない値は項目数の位置とする
            Dim xType As Integer
            Dim yType As Integer
            ' A type that is not an integer sorts as MAX_QR_KOUMOKU (120). For example, "3"
            ' against "abc" compares 3 with 120 and returns -1. A type of 120 or more ties with,
            ' or follows, such entries.
            If Int32.TryParse(x.sType, xType) = False Then
                xType = MAX_QR_KOUMOKU
            End If
            If Int32.TryParse(y.sType, yType) = False Then
                yType = MAX_QR_KOUMOKU
            End If

            ' Compares with < and > rather than subtracting, so extreme integer types cannot
            ' overflow the result.
            If xType < yType Then
                Return -1
            ElseIf xType > yType Then
                Return 1
            Else
                Return 0
            End If
        End Function

    End Class

End Module
