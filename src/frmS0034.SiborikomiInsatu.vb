' Draws one printed page listing the current narrowing (filter) conditions, each with its from (前)
' and to (後) values, on a fixed millimetre grid. RS6 is opened in turn on 初期値, TM_品位, TM_品種 and
' the four TM_自由項目 tables to collect display names and code-to-name lookups. The condition list in
' Sibori1 and Sibori2 is then walked, and each value is read from the current RS5 record under the
' field name "前" or "後" plus the Sibori1 entry. The first 19 conditions go in the left column, the
' next 19 in the middle column and the rest in the right column. One StringFormat, one Pen and one
' Font at a time are shared by every drawing step, and the Finally block releases them and closes
' both recordsets.
Imports System.Drawing.Printing
Imports ADODB

Partial Public Class frmS0034
    Inherits System.Windows.Forms.Form

#Region "絞込みデータ印刷(再)"
    '************************************************************************************************
    '*  処理概要   :　絞込みデータ印刷(再)
    '*  パラメータ :　e：イベント引数
    '*  戻り値     :　なし
    '*  備考       :　
    '************************************************************************************************
    Private Sub SiborikomiInsatu(ByRef e As System.Drawing.Printing.PrintPageEventArgs)
        ' Runs before anything else here. Everything below reads Sibori1, Sibori2, intSiboriCount
        ' and the open RS5 record but never sets them.
        fncGetSiboridata()
        Dim intCount As Integer                             'DB絞込み件数のカウント
        Dim strSQL As String                                'SQL文格納
        Dim strHead1 As String                              '単票ヘッダー
        Dim strFoot1 As String                              '単票フッター
        Dim strHead2 As String                              '帳票ヘッダー
        Dim strFoot2 As String                              '帳票フッター
        Dim strJiName1 As String                            '自由項目名称1
        Dim strJiName2 As String                            '自由項目名称2
        Dim strJiName3 As String                            '自由項目名称3
        Dim strJiName4 As String                            '自由項目名称4
        Dim strJiDay As String                              '自由項目日付
        Dim strJiKei1 As String                             '自由項目小数点1
        Dim strJiKei2 As String                             '自由項目小数点2

        Dim strHinName As String                            '品種純度の表示
        Dim strHinName2 As String                           '有無の表示
        Dim strHinsyu1() As String                          '品位の種類
        Dim intHinCode() As Integer                         '品位コード(DB格納コード)
        ' Upper index of the 品位 arrays, so RecordCount − 1. It is −1 for an empty table, and then
        ' the lookup loops never run.
        Dim lngHinCount As Long                             '品位の件数(レコード数ー１)
        Dim strHinsyu2() As String                          '品種の種類
        Dim intHinsyuCode() As Integer                      '品種コード(DB格納コード)
        ' Upper index of the 品種 arrays, kept the same way as lngHinCount.
        Dim lngHinsyu As Long
        Dim lngHCode As Integer
        ' Only bounds the scan of RS6. The row being compared is wherever the recordset cursor
        ' stands, not this counter.
        Dim intFCount As Integer
        Dim intCount2 As Integer                            'DB絞込み件数のカウント
        ' Holds the 自由項目４ value as a string, so that value is compared as text while 自由項目１～３
        ' compare the raw field values.
        Dim strZen As String
        Dim i As Integer

        Dim f As Font
        Dim sf As StringFormat
        Dim g As Graphics
        Dim p As Pen
        Try
        '初期値取得
        strSQL = ""
        strSQL = "SELECT "
        strSQL = strSQL & "  初期値.単票ヘッダー "
        strSQL = strSQL & ", 初期値.単票フッター "
        strSQL = strSQL & ", 初期値.帳票ヘッダー "
        strSQL = strSQL & ", 初期値.帳票フッター "
        strSQL = strSQL & ", 初期値.自由項目名称１ "
        strSQL = strSQL & ", 初期値.自由項目名称２ "
        strSQL = strSQL & ", 初期値.自由項目名称３ "
        strSQL = strSQL & ", 初期値.自由項目名称４ "
        strSQL = strSQL & ", 初期値.自由項目日付名称 "
        strSQL = strSQL & ", 初期値.自由項目小数点名称１ "
        strSQL = strSQL & ", 初期値.自由項目小数点名称２ "
        strSQL = strSQL & ", 初期値.自由項目日付名称 "
        strSQL = strSQL & "FROM 初期値 "
        ' RS6 is reused for every query in this method, so each Open is paired with a Close before
        ' the next query.
        RS6.Open(strSQL, mCn1, CursorTypeEnum.adOpenStatic)
        ' Only the first row of 初期値 is read. An empty header or footer reads as "", the other
        ' fields are assigned with no null check, so each must hold a value.
        strHead1 = fncNullString(RS6.Fields("単票ヘッダー").Value, "")                           '単票ヘッダー
        strFoot1 = fncNullString(RS6.Fields("単票フッター").Value, "")                           '単票フッター
        strHead2 = fncNullString(RS6.Fields("帳票ヘッダー").Value, "")                           '帳票ヘッダー
        strFoot2 = fncNullString(RS6.Fields("帳票フッター").Value, "")                           '帳票フッター
        strJiName1 = RS6.Fields("自由項目名称１").Value                        '自由項目名称1
        strJiName2 = RS6.Fields("自由項目名称２").Value                        '自由項目名称2
        strJiName3 = RS6.Fields("自由項目名称３").Value                        '自由項目名称3
        strJiName4 = RS6.Fields("自由項目名称４").Value                           '自由項目名称4
        strJiDay = RS6.Fields("自由項目日付名称").Value                        '自由項目日付
        strJiKei1 = RS6.Fields("自由項目小数点名称１").Value                   '自由項目小数点1
        strJiKei2 = RS6.Fields("自由項目小数点名称２").Value                       '自由項目小数点2
        RS6.Close()

        '品位の名称とコードを取得
        strSQL = ""
        strSQL = "SELECT "
        strSQL = strSQL & "  TM_品位.コード, TM_品位.名称 "
        strSQL = strSQL & "FROM TM_品位 "

        'RecordSet オブジェクトのインスタンス生成
        RS6.Open(strSQL, mCn1, CursorTypeEnum.adOpenStatic)
        '領域の確保
        ReDim strHinsyu1(RS6.RecordCount - 1)
        ' The name and code arrays share one index, so strHinsyu1(k) is the name for
        ' intHinCode(k). An empty table gives zero-length arrays.
        ReDim intHinCode(RS6.RecordCount - 1)
        lngHinCount = RS6.RecordCount - 1
        'レコードの取り出し
        For i = 0 To RS6.RecordCount - 1
            strHinsyu1(i) = fncNullString(RS6.Fields("名称").Value, "")     '品位
            ' Reading advances one row per pass, so the loop count must equal RecordCount or
            ' Fields would be read past the last row.
            intHinCode(i) = fncNullDataL(RS6.Fields("コード").Value, "0")    '品位のコード

            RS6.MoveNext()
        Next
        ' Closing here lets RS6 be reopened for the 品種 query.
        RS6.Close()

        strSQL = ""
        strSQL = "SELECT "
        strSQL = strSQL & "  TM_品種.コード, TM_品種.名称 "
        strSQL = strSQL & "FROM TM_品種 "
        'RecordSet オブジェクトのインスタンス生成
        RS6.Open(strSQL, mCn1, CursorTypeEnum.adOpenStatic)
        '領域の確保
        ReDim strHinsyu2(RS6.RecordCount - 1)
        ' intHinsyuCode(k) and strHinsyu2(k) are parallel in the same way as the 品位 arrays.
        ReDim intHinsyuCode(RS6.RecordCount - 1)
        lngHinsyu = RS6.RecordCount - 1
        'レコードの取り出し
        For i = 0 To RS6.RecordCount - 1
            strHinsyu2(i) = fncNullString(RS6.Fields("名称").Value, "")     '品種
            intHinsyuCode(i) = fncNullDataL(RS6.Fields("コード").Value, "0")    '品種のコード
            RS6.MoveNext()
        Next
        ' Closing here lets RS6 be reopened for the free-item query.
        RS6.Close()

        strSQL = ""
        strSQL = "SELECT "
        strSQL = strSQL & "  TM_自由項目１.コード, TM_自由項目１.名称 "
        strSQL = strSQL & ", TM_自由項目２.コード, TM_自由項目２.名称 "
        strSQL = strSQL & ", TM_自由項目３.コード, TM_自由項目３.名称 "
        strSQL = strSQL & ", TM_自由項目４.コード, TM_自由項目４.名称 "
        ' The four tables are listed with no join condition, so each row is one combination of
        ' their rows. A search that looks only at the TM_自由項目１ columns still finds each of that
        ' table's codes somewhere in the set.
        strSQL = strSQL & "FROM TM_自由項目１, TM_自由項目２, TM_自由項目３, TM_自由項目４ "
        ' This recordset stays open through the whole drawing loop. Each free-item lookup rewinds
        ' it with MoveFirst, and the Finally block closes it.
        RS6.Open(strSQL, mCn1, CursorTypeEnum.adOpenStatic)
        ' Last condition index. With intSiboriCount = 0 the drawing loop does not run, and only
        ' the grid and the texts outside the loop are printed.
        intCount = intSiboriCount - 1
        f = New System.Drawing.Font("ＭＳ ゴシック", 22, FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        sf = New StringFormat
        g = e.Graphics
        ' All coordinates below are in millimetres.
        g.PageUnit = GraphicsUnit.Millimeter
        ' Shifts every later drawing 10 mm up. For example, the outer box given at y = 25 is drawn
        ' 10 mm higher than that figure.
        g.TranslateTransform(0, -10) '余白分を設定
        p = New Pen(Drawing.Color.Black)
        p.Width = 0.1 '枠線の太さの指定

        sf.Alignment = StringAlignment.Near
        sf.LineAlignment = StringAlignment.Near
        ' Title drawn top-left aligned from the point (25, 35).
        g.DrawString("絞込み内容一覧", f, Brushes.Black, 25, 35, sf)

        ''罫線
        g.DrawRectangle(p, 10, 25, 270, 171) '外枠
        ' Bottom of the header band. The 帳票ヘッダー text is drawn into this band at y = 26 after the
        ' loop.
        g.DrawLine(p, 10, 33, 280, 33)
        ' Closes the last data row, since 44 + 7.5 × 19 = 186.5. The 帳票フッター is drawn below this
        ' line at y = 189.
        g.DrawLine(p, 10, 186.5F, 280, 186.5F)
        g.DrawLine(p, 100, 44, 100, 186.5F) 'Ｂ５（３×３）基準のセンター
        g.DrawLine(p, 190, 44, 190, 186.5F) 'Ｂ５（３×３）基準のセンター
        ' Splits the 25 mm label cell (x 10 to 35) from the value area of the left column. The
        ' lines at 125 and 215 do the same for the middle and right columns.
        g.DrawLine(p, 35, 44, 35, 186.5F) '分布
        g.DrawLine(p, 125, 44, 125, 186.5F)
        g.DrawLine(p, 215, 44, 215, 186.5F)

        ''文字
        f.Dispose()
        f = New Font("ＭＳ ゴシック", 14, FontStyle.Bold, System.Drawing.GraphicsUnit.Point)

        ' Draws 19 lines at y = 44, 51.5, … 179. Together with the line at 186.5 they form 19 rows
        ' of 7.5 mm, matching the 19 conditions per column placed below.
        For intCount2 = 0 To 18
            Dim a As Single
            a = 44 + (7.5 * (intCount2))
            g.DrawLine(p, 10, a, 280, a) '段
        Next intCount2

        sf.Alignment = StringAlignment.Near             '文字の回転
        ' Vertical centring places each text in the middle of its 7.5 mm row rectangle and also
        ' centres the "～" on the point it is drawn at.
        sf.LineAlignment = StringAlignment.Center           '文字の中央

        f.Dispose()
        f = New Font("ＭＳ ゴシック", 10, FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        ' Each pass draws one condition. The index picks the column: 0 to 18 go left, 19 to 37 go
        ' middle, and 38 and above go right.
        For intCount2 = 0 To intCount
            If (intCount2 <= 18) Then
                Dim a As Single
                a = 44.5 + (7.5 * intCount2)
                '絞込みの自由項目コード１～・・検索品位・・登録日時以外

                sf.Alignment = StringAlignment.Near             '文字の回転
                ' In the left column only, free-item conditions are labelled with the names read
                ' from 初期値, and every other condition uses its Sibori2 text.
                If Sibori1(intCount2) = "自由項目１コード" Then
                    g.DrawString(strJiName1, f, Brushes.Black, New RectangleF(12, a, 23, 7.5), sf)
                Else
                    If Sibori1(intCount2) = "自由項目２コード" Then
                        g.DrawString(strJiName2, f, Brushes.Black, New RectangleF(12, a, 23, 7.5), sf)
                    Else
                        If Sibori1(intCount2) = "自由項目３コード" Then
                            g.DrawString(strJiName3, f, Brushes.Black, New RectangleF(12, a, 23, 7.5), sf)
                        Else
                            If Sibori1(intCount2) = "自由項目４コード" Then
                                g.DrawString(strJiName4, f, Brushes.Black, New RectangleF(12, a, 23, 7.5), sf)
                            Else
                                If Sibori1(intCount2) = "自由項目日付" Then
                                    g.DrawString(strJiDay, f, Brushes.Black, New RectangleF(12, a, 23, 7.5), sf)
                                Else
                                    If Sibori1(intCount2) = "自由項目小数点１" Then
                                        g.DrawString(strJiKei1, f, Brushes.Black, New RectangleF(12, a, 23, 7.5), sf)
                                    Else
                                        If Sibori1(intCount2) = "自由項目小数点２" Then
                                            g.DrawString(strJiKei2, f, Brushes.Black, New RectangleF(12, a, 23, 7.5), sf)
                                        Else
                                            ' This branch and the final Else draw the same Sibori2
                                            ' text.
                                            If Sibori1(intCount2) = "穀粒判別器受付番号" Then
                                                g.DrawString(Sibori2(intCount2), f, Brushes.Black, New RectangleF(12, a, 23, 7.5), sf)
                                            Else
                                                g.DrawString(Sibori2(intCount2), f, Brushes.Black, New RectangleF(12, a, 23, 7.5), sf)
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If

                ' Resets alignment before the 前 value, because the label step may have left it set
                ' otherwise.
                sf.Alignment = StringAlignment.Near             '文字の回転
                ' Free-item 前 value: rewinds RS6 and scans every row for one whose TM_自由項目１ code
                ' equals the RS5 value. The first match prints that table's name at x 37 to 62. If
                ' nothing matches, nothing is printed.
                If Sibori1(intCount2) = "自由項目１コード" Then   '自由項目１～４
                    RS6.MoveFirst()
                    For intFCount = 1 To RS6.RecordCount
                        If RS5.Fields("前" & Sibori1(intCount2)).Value = RS6.Fields("TM_自由項目１.コード").Value Then
                            g.DrawString(fncNullString(RS6.Fields("TM_自由項目１.名称").Value, ""), f, Brushes.Black, New RectangleF(37, a, 25, 7.5), sf)
                            Exit For    '検索品位か？
                        End If
                        RS6.MoveNext()
                    Next
                Else
                    If Sibori1(intCount2) = "自由項目２コード" Then   '自由項目１～４
                        RS6.MoveFirst()
                        For intFCount = 1 To RS6.RecordCount
                            If RS5.Fields("前" & Sibori1(intCount2)).Value = RS6.Fields("TM_自由項目２.コード").Value Then
                                g.DrawString(fncNullString(RS6.Fields("TM_自由項目２.名称").Value, ""), f, Brushes.Black, New RectangleF(37, a, 25, 7.5), sf)
                                Exit For    '検索品位か？
                            End If
                            RS6.MoveNext()
                        Next
                    Else
                        If Sibori1(intCount2) = "自由項目３コード" Then   '自由項目１～４
                            RS6.MoveFirst()
                            For intFCount = 1 To RS6.RecordCount
                                If RS5.Fields("前" & Sibori1(intCount2)).Value = RS6.Fields("TM_自由項目３.コード").Value Then
                                    g.DrawString(fncNullString(RS6.Fields("TM_自由項目３.名称").Value, ""), f, Brushes.Black, New RectangleF(37, a, 25, 7.5), sf)
                                    Exit For    '検索品位か？
                                End If
                                RS6.MoveNext()
                            Next
                        Else
                            If Sibori1(intCount2) = "自由項目４コード" Then    '自由項目１～４
                                RS6.MoveFirst()
                                ' A null value becomes "" here, and it then matches only a code
                                ' that compares equal to an empty string.
                                strZen = fncNullString(RS5.Fields("前" & Sibori1(intCount2)).Value, "")
                                For intFCount = 1 To RS6.RecordCount
                                    If strZen = RS6.Fields("TM_自由項目４.コード").Value Then
                                        g.DrawString(fncNullString(RS6.Fields("TM_自由項目４.名称").Value, ""), f, Brushes.Black, New RectangleF(37, a, 25, 7.5), sf)
                                        Exit For    '検索品位か？
                                    End If
                                    RS6.MoveNext()
                                Next
                            Else

                                '品位、品種名
                                If Sibori1(intCount2) = "品位コード" Then '
                                    ' Linear search of the 品位 arrays. The first code equal to the
                                    ' 前 value prints its name, and no match prints nothing.
                                    For lngHCode = 0 To lngHinCount
                                        '品位コードか
                                        If RS5.Fields("前" & Sibori1(intCount2)).Value = intHinCode(lngHCode) Then
                                            g.DrawString(strHinsyu1(lngHCode), f, Brushes.Black, New RectangleF(37, a, 25, 7.5), sf)
                                            Exit For    '検索品位か？
                                        End If
                                    Next
                                Else
                                    ' Same search over the 品種 arrays loaded earlier.
                                    If Sibori1(intCount2) = "品種名コード" Then '
                                        For lngHCode = 0 To lngHinsyu
                                            '品種名コードか
                                            If RS5.Fields("前" & Sibori1(intCount2)).Value = intHinsyuCode(lngHCode) Then
                                                g.DrawString(strHinsyu2(lngHCode), f, Brushes.Black, New RectangleF(37, a, 25, 7.5), sf)
                                                Exit For    '品種名コードか？
                                            End If
                                        Next
                                    Else
                                        ' Prints 有 whenever this condition is in the list, without
                                        ' reading any RS5 field. This condition gets no 後 value or
                                        ' "～".
                                        If Sibori1(intCount2) = "総合判定" Then
                                            sf.Alignment = StringAlignment.Near             '文字の回転
                                            g.DrawString("有", f, Brushes.Black, New RectangleF(40, a, 25, 7.5), sf)
                                        Else
                                            '自由項目１～４以外の検査項目前
                                            If Sibori1(intCount2) = "品種純度" Then       '品種純度
                                                ' The stored 前 value selects a range text built from
                                                ' MenuData8. A value of 1 gives "<intHinsyu1>%以上", 2
                                                ' gives "<intHinsyu3>～<intHinsyu2>%", 3 gives
                                                ' "<intHinsyu4>%以下", and any other value gives an
                                                ' empty cell. For example, intHinsyu3 = 80 and
                                                ' intHinsyu2 = 90 print "80～90%".
                                                If RS5.Fields("前" & Sibori1(intCount2)).Value = 1 Then
                                                    strHinName = CStr(MenuData8.intHinsyu1) & "%以上"
                                                Else
                                                    If RS5.Fields("前" & Sibori1(intCount2)).Value = 2 Then
                                                        strHinName = CStr(MenuData8.intHinsyu3) & "～" & CStr(MenuData8.intHinsyu2) & "%"
                                                    Else
                                                        If RS5.Fields("前" & Sibori1(intCount2)).Value = 3 Then
                                                            strHinName = CStr(MenuData8.intHinsyu4) & "%以下"
                                                        Else
                                                            strHinName = ""
                                                        End If
                                                    End If
                                                End If
                                                g.DrawString(strHinName, f, Brushes.Black, New RectangleF(37, a, 25, 7.5), sf)
                                            Else
                                                ' Any other condition prints its raw 前 value, except
                                                ' the two yes/no flags handled in the Else.
                                                If Sibori1(intCount2) <> "胴割測定有無" And Sibori1(intCount2) <> "特徴量有無" Then '検査項目
                                                    ' A numeric value is right-aligned in its 25 mm cell
                                                    ' so that numbers line up. Non-numeric text,
                                                    ' including null, keeps the Near alignment set
                                                    ' above.
                                                    If IsNumeric(RS5.Fields("前" & Sibori1(intCount2)).Value) Then sf.Alignment = StringAlignment.Far
                                                    g.DrawString(fncNullString(RS5.Fields("前" & Sibori1(intCount2)).Value, ""), f, Brushes.Black, New RectangleF(37, a, 25, 7.5), sf)
                                                Else
                                                    ' A null value becomes "", Val gives 0 and the cell
                                                    ' prints 無. Only a value of 1 prints 有. The text
                                                    ' starts at x 40 instead of 37.
                                                    If Val(fncNullString(RS5.Fields("前" & Sibori1(intCount2)).Value, "")) = 1 Then
                                                        strHinName2 = "有"
                                                    Else
                                                        strHinName2 = "無"
                                                    End If
                                                    g.DrawString(strHinName2, f, Brushes.Black, New RectangleF(40, a, 25, 7.5), sf)
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
                ' Only range conditions get a 後 value and a "～". The two yes/no flags, 総合判定, 品種純度
                ' and 検査機関 print the 前 value alone.
                If Sibori1(intCount2) <> "胴割測定有無" And Sibori1(intCount2) <> "特徴量有無" And Sibori1(intCount2) <> "総合判定" And Sibori1(intCount2) <> "品種純度" And Sibori1(intCount2) <> "検査機関" Then
                    sf.Alignment = StringAlignment.Near             '文字の回転
                    ' 後 lookups repeat the 前 lookups above but read the "後" field and draw at x 72
                    ' to 97.
                    If Sibori1(intCount2) = "自由項目１コード" Then   '自由項目１～４
                        RS6.MoveFirst()
                        For intFCount = 1 To RS6.RecordCount
                            If RS5.Fields("後" & Sibori1(intCount2)).Value = RS6.Fields("TM_自由項目１.コード").Value Then
                                g.DrawString(fncNullString(RS6.Fields("TM_自由項目１.名称").Value, ""), f, Brushes.Black, New RectangleF(72, a, 25, 7.5), sf)
                                Exit For    '検索品位か？
                            End If
                            RS6.MoveNext()
                        Next
                    Else
                        If Sibori1(intCount2) = "自由項目２コード" Then '自由項目１～４
                            RS6.MoveFirst()
                            For intFCount = 1 To RS6.RecordCount
                                '検索品位か？
                                If RS5.Fields("後" & Sibori1(intCount2)).Value = RS6.Fields("TM_自由項目２.コード").Value Then
                                    g.DrawString(fncNullString(RS6.Fields("TM_自由項目２.名称").Value, ""), f, Brushes.Black, New RectangleF(72, a, 25, 7.5), sf)
                                    Exit For    '検索品位か？
                                End If
                                RS6.MoveNext()
                            Next
                        Else
                            If Sibori1(intCount2) = "自由項目３コード" Then '自由項目１～４
                                RS6.MoveFirst()
                                For intFCount = 1 To RS6.RecordCount
                                    '検索品位か？
                                    If RS5.Fields("後" & Sibori1(intCount2)).Value = RS6.Fields("TM_自由項目３.コード").Value Then
                                        g.DrawString(fncNullString(RS6.Fields("TM_自由項目３.名称").Value, ""), f, Brushes.Black, New RectangleF(72, a, 25, 7.5), sf)
                                        Exit For    '検索品位か？
                                    End If
                                    RS6.MoveNext()
                                Next
                            Else
                                If Sibori1(intCount2) = "自由項目４コード" Then '自由項目１～４
                                    '検索品位か？
                                    RS6.MoveFirst()
                                    ' Same string comparison as for the 前 value of 自由項目４.
                                    strZen = fncNullString(RS5.Fields("後" & Sibori1(intCount2)).Value, "")
                                    For intFCount = 1 To RS6.RecordCount
                                        '検索品位か？
                                        If strZen = RS6.Fields("TM_自由項目４.コード").Value Then
                                            g.DrawString(fncNullString(RS6.Fields("TM_自由項目４.名称").Value, ""), f, Brushes.Black, New RectangleF(72, a, 25, 7.5), sf)
                                            Exit For    '検索品位か？
                                        End If
                                        RS6.MoveNext()
                                    Next
                                Else
                                    If Sibori1(intCount2) = "品位コード" Then
                                        For lngHCode = 0 To lngHinCount
                                            '品位コードか？
                                            If RS5.Fields("後" & Sibori1(intCount2)).Value = intHinCode(lngHCode) Then
                                                g.DrawString(strHinsyu1(lngHCode), f, Brushes.Black, New RectangleF(72, a, 25, 7.5), sf)
                                                Exit For    '検索品位か？
                                            End If
                                        Next
                                    Else
                                        If Sibori1(intCount2) = "品種名コード" Then '
                                            For lngHCode = 0 To lngHinsyu
                                                '品種名コードか
                                                If RS5.Fields("後" & Sibori1(intCount2)).Value = intHinsyuCode(lngHCode) Then
                                                    g.DrawString(strHinsyu2(lngHCode), f, Brushes.Black, New RectangleF(72, a, 25, 7.5), sf)
                                                    Exit For    '検索品位か？
                                                End If
                                            Next
                                        Else
                                            '自由項目１～４以外の検査項目後
                                            If IsNumeric(RS5.Fields("後" & Sibori1(intCount2)).Value) Then sf.Alignment = StringAlignment.Far
                                            g.DrawString(fncNullString(RS5.Fields("後" & Sibori1(intCount2)).Value, ""), f, Brushes.Black, New RectangleF(72, a, 25, 7.5), sf)
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                    ' The "～" is centred on the point (69, a + 4), which lies between the 前 cell
                    ' ending at 62 and the 後 cell starting at 72, near the middle of the row.
                    sf.Alignment = StringAlignment.Center           '～の中央
                    g.DrawString("～", f, Brushes.Black, 69, a + 4, sf)
                End If
                ' sf is shared by every row, so alignment is set back to Near here. Without this,
                ' a Far or Center left by this row would carry into the next row's label.
                sf.Alignment = StringAlignment.Near             '文字の回転
            Else
                ' Middle column. It prints the Sibori2 label and the stored values as they are,
                ' without the free-item, 品位 or 品種 name lookups done in the left column.
                If intCount2 <= 37 Then
                    Dim a As Single
                    ' The row restarts from the top. For example, index 19 gives 44.5 and index 37
                    ' gives 44.5 + 135 = 179.5, the last row.
                    a = 44.5 + (7.5 * (intCount2 - 19))
                    g.DrawString(Sibori2(intCount2), f, Brushes.Black, New RectangleF(102, a, 23, 7.5), sf)
                    If Sibori1(intCount2) = "総合判定" Then
                        g.DrawString("有", f, Brushes.Black, New RectangleF(128, a, 28, 7.5), sf)
                    Else
                        If Sibori1(intCount2) = "品種純度" Then        '品種純度
                            If RS5.Fields("前" & Sibori1(intCount2)).Value = 1 Then
                                strHinName = CStr(MenuData8.intHinsyu1) & "%以上"
                            Else
                                If RS5.Fields("前" & Sibori1(intCount2)).Value = 2 Then
                                    strHinName = CStr(MenuData8.intHinsyu3) & "～" & CStr(MenuData8.intHinsyu2) & "%"
                                Else
                                    If RS5.Fields("前" & Sibori1(intCount2)).Value = 3 Then
                                        strHinName = CStr(MenuData8.intHinsyu4) & "%以下"
                                    Else
                                        strHinName = ""
                                    End If
                                End If
                            End If
                            ' Uses the same 1/2/3 range texts as the left column, drawn at x 126.
                            g.DrawString(strHinName, f, Brushes.Black, New RectangleF(126, a, 25, 7.5), sf)
                        Else
                            If Sibori1(intCount2) <> "胴割測定有無" And Sibori1(intCount2) <> "特徴量有無" Then
                                ' The value goes through fncNullString first, so a null value is
                                ' tested as "" and is left-aligned.
                                If IsNumeric(fncNullString(RS5.Fields("前" & Sibori1(intCount2)).Value, "")) = False Then
                                    sf.Alignment = StringAlignment.Near
                                Else
                                    sf.Alignment = StringAlignment.Far
                                End If
                                g.DrawString(fncNullString(RS5.Fields("前" & Sibori1(intCount2)).Value, ""), f, Brushes.Black, New RectangleF(125, a, 25, 7.5), sf)
                            Else
                                If Val(fncNullString(RS5.Fields("前" & Sibori1(intCount2)).Value, "")) = 1 Then
                                    strHinName2 = "有"
                                Else
                                    strHinName2 = "無"
                                End If
                                g.DrawString(strHinName2, f, Brushes.Black, New RectangleF(128, a, 25, 7.5), sf)
                            End If
                        End If
                    End If
                    ' Same rule as in the left column for which conditions get a 後 value and "～".
                    ' Here the 後 value goes at x 162 and the "～" at x 157.5.
                    If Sibori1(intCount2) <> "胴割測定有無" And Sibori1(intCount2) <> "特徴量有無" And Sibori1(intCount2) <> "総合判定" And Sibori1(intCount2) <> "品種純度" And Sibori1(intCount2) <> "検査機関" Then
                        If IsNumeric(RS5.Fields("後" & Sibori1(intCount2)).Value) = False Then
                            sf.Alignment = StringAlignment.Near
                        Else
                            sf.Alignment = StringAlignment.Far
                        End If
                        g.DrawString(fncNullString(RS5.Fields("後" & Sibori1(intCount2)).Value, ""), f, Brushes.Black, New RectangleF(162, a, 25, 7.5), sf)
                        sf.Alignment = StringAlignment.Center           '～の中央
                        g.DrawString("～", f, Brushes.Black, 157.5, a + 4, sf)
                    End If
                    sf.Alignment = StringAlignment.Near             '文字の回転
                Else
                    Dim a As Single
                    ' Right column with no upper bound on the index. For example, index 40 gives
                    ' 44.5 + 7.5 × 2 = 59.5, the third row.
                    a = 44.5 + (7.5 * (intCount2 - 38))
                    ' As in the middle column, the label and values are printed without name
                    ' lookups. The 前 value goes at x 217 to 242 (x 220 for 有/無).
                    g.DrawString(Sibori2(intCount2), f, Brushes.Black, New RectangleF(192, a, 23, 7.5), sf)
                    If Sibori1(intCount2) = "総合判定" Then
                        g.DrawString("有", f, Brushes.Black, New RectangleF(220, a, 25, 7.5), sf)
                    Else
                        If Sibori1(intCount2) = "品種純度" Then        '品種純度
                            If RS5.Fields("前" & Sibori1(intCount2)).Value = 1 Then
                                strHinName = CStr(MenuData8.intHinsyu1) & "%以上"
                            Else
                                If RS5.Fields("前" & Sibori1(intCount2)).Value = 2 Then
                                    strHinName = CStr(MenuData8.intHinsyu3) & "～" & CStr(MenuData8.intHinsyu2) & "%"
                                Else
                                    If RS5.Fields("前" & Sibori1(intCount2)).Value = 3 Then
                                        strHinName = CStr(MenuData8.intHinsyu4) & "%以下"
                                    Else
                                        strHinName = ""
                                    End If
                                End If
                            End If
                            g.DrawString(strHinName, f, Brushes.Black, New RectangleF(217, a, 25, 7.5), sf)
                        Else
                            If Sibori1(intCount2) <> "胴割測定有無" And Sibori1(intCount2) <> "特徴量有無" Then
                                If IsNumeric(RS5.Fields("前" & Sibori1(intCount2)).Value) = False Then
                                    sf.Alignment = StringAlignment.Near
                                Else
                                    sf.Alignment = StringAlignment.Far
                                End If
                                g.DrawString(fncNullString(RS5.Fields("前" & Sibori1(intCount2)).Value, ""), f, Brushes.Black, New RectangleF(217, a, 25, 7.5), sf)
                            Else
                                If Val(fncNullString(RS5.Fields("前" & Sibori1(intCount2)).Value, "")) = 1 Then
                                    strHinName2 = "有"
                                Else
                                    strHinName2 = "無"
                                End If
                                g.DrawString(strHinName2, f, Brushes.Black, New RectangleF(220, a, 25, 7.5), sf)
                            End If
                        End If
                    End If
                    ' Same rule as in the other columns for which conditions get a 後 value. The
                    ' value is drawn at x 252 and the "～" at x 247.5.
                    If Sibori1(intCount2) <> "胴割測定有無" And Sibori1(intCount2) <> "特徴量有無" And Sibori1(intCount2) <> "総合判定" And Sibori1(intCount2) <> "品種純度" And Sibori1(intCount2) <> "検査機関" Then
                        If IsNumeric(fncNullString(RS5.Fields("後" & Sibori1(intCount2)).Value, "")) = False Then
                            sf.Alignment = StringAlignment.Near
                        Else
                            sf.Alignment = StringAlignment.Far '文字の数値
                        End If
                        g.DrawString(fncNullString(RS5.Fields("後" & Sibori1(intCount2)).Value, ""), f, Brushes.Black, New RectangleF(252, a, 25, 7.5), sf)
                        sf.Alignment = StringAlignment.Center           '～の中央
                        g.DrawString("～", f, Brushes.Black, 247.5, a + 4, sf)
                    End If
                    sf.Alignment = StringAlignment.Near             '文字の回転
                End If
            End If
        Next intCount2

        ' Header and footer are drawn from a point, so they are top-aligned here instead of
        ' centred on it.
        sf.LineAlignment = StringAlignment.Near
        f.Dispose()
        ' Only one Font is held at a time. Each replacement disposes the previous font first, so
        ' the Finally block has just the last one to release.
        f = New Font("ＭＳ ゴシック", 18, FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        '帳票ヘッダー
        g.DrawString(strHead2, f, Brushes.Black, 12, 26, sf)

        f.Dispose()
        f = New Font("ＭＳ ゴシック", 12, FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        ' With Far alignment at a point, the 帳票フッター ends at x = 276, just inside the right edge of
        ' the box at 280.
        sf.Alignment = StringAlignment.Far             '文字の回転
        '帳票フッター
        g.DrawString(strFoot2, f, Brushes.Black, 276, 189, sf)

        ' Only drops the local reference. The Graphics object belongs to the print event and is
        ' not disposed here.
        g = Nothing

        Finally
        '終了処理
        If sf IsNot Nothing Then sf.Dispose()
        ' Each object is checked for Nothing because an exception may occur before it is created.
        ' The exception still propagates, since there is no Catch.
        If p IsNot Nothing Then p.Dispose()
        If f IsNot Nothing Then f.Dispose()
        ' RS5 is closed even though it is not opened in this method, so anything that prints again
        ' needs RS5 open and positioned once more.
        If RS5.State <> ObjectStateEnum.adStateClosed Then RS5.Close()
        If RS6.State <> ObjectStateEnum.adStateClosed Then RS6.Close()
        ' Sets the form's cursor back to the default whether drawing succeeded or failed.
        Me.Cursor = Cursors.Default
        End Try
    End Sub
#End Region

End Class
