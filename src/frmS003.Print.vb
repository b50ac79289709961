' Draws one printed page from the current state of the form. The header and footer texts and the
' four free-item captions come from 初期値. Six master tables (品位, 品種 and 自由項目１–４) are read through
' the shared Rs5 recordset into parallel code/name arrays. The page is then drawn in millimetres:
' the frame, the graph image, the graph-selection panel, the statistics boxes, and up to seven
' filter conditions. Each condition takes its field from Sibori1, its caption from Sibori3, and
' its 前/後 values from the current row of Rs4, so Rs4 must be open and positioned before printing
' starts.
Imports ADODB
Partial Public Class frmS003
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' e.HasMorePages is never set, so it stays False and the print job always ends after this
    ''' single page.
    ''' </summary>
    Private Sub pdc1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles pdc1.PrintPage

        'タイトル
        Dim sql As String = ""

        ' Rs5 is a form-level recordset that is reused for every query in this handler, so each
        ' Open below must follow the Close of the query before it.
        sql = "SELECT "
        sql = sql & "  初期値.単票ヘッダー "
        sql = sql & ", 初期値.単票フッター "
        sql = sql & ", 初期値.帳票ヘッダー "
        sql = sql & ", 初期値.帳票フッター "
        sql = sql & ", 初期値.自由項目名称１ "
        sql = sql & ", 初期値.自由項目名称２ "
        sql = sql & ", 初期値.自由項目名称３ "
        sql = sql & ", 初期値.自由項目名称４ "
        sql = sql & "FROM 初期値 "
        ' This needs at least one row in 初期値, and only the first row is read. An empty header or
        ' footer reads as ""; the four item names must not be Null, because each goes into a String.
        Rs5.Open(sql, mCn1, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
        Dim Header As String
        Dim Footer As String
        Dim Title1 As String
        Dim Title2 As String
        Header = fncNullString(Rs5.Fields("単票ヘッダー").Value, "")
        Footer = fncNullString(Rs5.Fields("単票フッター").Value, "")
        Title1 = fncNullString(Rs5.Fields("帳票ヘッダー").Value, "")
        Title2 = fncNullString(Rs5.Fields("帳票フッター").Value, "")
        Dim NM自由１ As String = Rs5.Fields("自由項目名称１").Value
        Dim NM自由２ As String = Rs5.Fields("自由項目名称２").Value
        Dim NM自由３ As String = Rs5.Fields("自由項目名称３").Value
        Dim NM自由４ As String = Rs5.Fields("自由項目名称４").Value

        ' Closing here frees Rs5 for the master-table query that follows; opening an already open
        ' recordset would fail.
        Rs5.Close()

        'コード名称をセット
        Dim 品位名称() As String
        Dim 品位コード() As Long
        Dim 品位MAX As Long
        Dim 品種名称() As String
        Dim 品種コード() As Long
        Dim 品種MAX As Long
        Dim 自由項目１名称() As String
        Dim 自由項目１コード() As Long
        Dim 自由項目１MAX As Long
        Dim 自由項目２名称() As String
        Dim 自由項目２コード() As Long
        Dim 自由項目２MAX As Long
        Dim 自由項目３名称() As String
        Dim 自由項目３コード() As Long
        Dim 自由項目３MAX As Long
        Dim 自由項目４名称() As String
        ' This is the only code array typed String; the other five hold Long. Free-item 4 codes
        ' are therefore matched as text further down.
        Dim 自由項目４コード() As String
        Dim 自由項目４MAX As Long

        Dim I As Long
        Dim II As Long

        sql = ""
        sql = "SELECT "
        sql = sql & "  TM_品位.コード, TM_品位.名称 "
        sql = sql & "FROM TM_品位 "
        Rs5.Open(sql, mCn1, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
        ' The static cursor gives a usable RecordCount, which sizes both arrays. With zero rows,
        ' ReDim (-1) makes empty arrays and 品位MAX becomes -1, so the later lookup loops run zero
        ' times and draw nothing.
        ReDim 品位名称(Rs5.RecordCount - 1)
        ReDim 品位コード(Rs5.RecordCount - 1)
        品位MAX = Rs5.RecordCount - 1
        ' Names and codes are stored at the same index I. Every lookup below depends on that
        ' pairing: it finds the code at II and prints the name at II.
        For I = 0 To Rs5.RecordCount - 1
            品位名称(I) = Rs5.Fields("名称").Value
            品位コード(I) = Rs5.Fields("コード").Value
            Rs5.MoveNext()
        Next

        Rs5.Close()

        sql = ""
        sql = "SELECT "
        sql = sql & "  TM_品種.コード, TM_品種.名称 "
        sql = sql & "FROM TM_品種 "
        Rs5.Open(sql, mCn1, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
        ' This is the same load pattern for 品種. Its arrays are searched when a condition field is
        ' 品種名コード.
        ReDim 品種名称(Rs5.RecordCount - 1)
        ReDim 品種コード(Rs5.RecordCount - 1)
        品種MAX = Rs5.RecordCount - 1
        For I = 0 To Rs5.RecordCount - 1
            品種名称(I) = Rs5.Fields("名称").Value
            品種コード(I) = Rs5.Fields("コード").Value
            Rs5.MoveNext()
        Next

        Rs5.Close()

        '自由項目名称取得
        sql = ""
        sql = "SELECT "
        sql = sql & "  TM_自由項目１.コード, TM_自由項目１.名称 "
        sql = sql & "FROM TM_自由項目１ "
        Rs5.Open(sql, mCn1, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
        ' The four free-item masters are loaded the same way. Their arrays are searched only when
        ' Sibori1 holds the matching 自由項目Nコード entry.
        ReDim 自由項目１名称(Rs5.RecordCount - 1)
        ReDim 自由項目１コード(Rs5.RecordCount - 1)
        自由項目１MAX = Rs5.RecordCount - 1
        For I = 0 To Rs5.RecordCount - 1
            自由項目１名称(I) = Rs5.Fields("名称").Value
            自由項目１コード(I) = Rs5.Fields("コード").Value
            Rs5.MoveNext()
        Next

        Rs5.Close()

        sql = ""
        sql = "SELECT "
        sql = sql & "  TM_自由項目２.コード, TM_自由項目２.名称 "
        sql = sql & "FROM TM_自由項目２ "
        Rs5.Open(sql, mCn1, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
        ReDim 自由項目２名称(Rs5.RecordCount - 1)
        ReDim 自由項目２コード(Rs5.RecordCount - 1)
        自由項目２MAX = Rs5.RecordCount - 1
        For I = 0 To Rs5.RecordCount - 1
            自由項目２名称(I) = Rs5.Fields("名称").Value
            自由項目２コード(I) = Rs5.Fields("コード").Value
            Rs5.MoveNext()

        Next

        Rs5.Close()

        sql = ""
        sql = "SELECT "
        sql = sql & "  TM_自由項目３.コード, TM_自由項目３.名称 "
        sql = sql & "FROM TM_自由項目３ "
        Rs5.Open(sql, mCn1, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
        ReDim 自由項目３名称(Rs5.RecordCount - 1)
        ReDim 自由項目３コード(Rs5.RecordCount - 1)
        自由項目３MAX = Rs5.RecordCount - 1
        For I = 0 To Rs5.RecordCount - 1
            自由項目３名称(I) = Rs5.Fields("名称").Value
            自由項目３コード(I) = Rs5.Fields("コード").Value
            Rs5.MoveNext()
        Next

        Rs5.Close()

        sql = ""
        sql = "SELECT "
        sql = sql & "  TM_自由項目４.コード, TM_自由項目４.名称 "
        sql = sql & "FROM TM_自由項目４ "
        Rs5.Open(sql, mCn1, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
        ' Because 自由項目４コード is a String array, each code is converted to text as it is stored.
        ReDim 自由項目４名称(Rs5.RecordCount - 1)
        ReDim 自由項目４コード(Rs5.RecordCount - 1)
        自由項目４MAX = Rs5.RecordCount - 1
        For I = 0 To Rs5.RecordCount - 1
            自由項目４名称(I) = Rs5.Fields("名称").Value
            自由項目４コード(I) = Rs5.Fields("コード").Value
            Rs5.MoveNext()
        Next

        Rs5.Close()

        ' From here on, every coordinate is in millimetres. The -4.5 translation moves the whole
        ' layout 4.5 mm up and left, so the outer frame drawn at (10,25) lands at (5.5,20.5) from
        ' the Graphics origin.
        Dim gr As Graphics = e.Graphics
        gr.PageUnit = GraphicsUnit.Millimeter
        gr.TranslateTransform(-4.5, -4.5)

        'フォントサイズ
        fontSet = New System.Drawing.Font("ＭＳ ゴシック", 8, FontStyle.Bold, GraphicsUnit.Millimeter)
        '縦位置
        Align.LineAlignment = StringAlignment.Near
        '横位置
        Align.Alignment = StringAlignment.Near
        '黒の線(太さ 0.1mm)
        PenStyle.Color = Color.Black
        PenStyle.Brush = System.Drawing.Brushes.Black
        PenStyle.Width = 0.1
        '実線
        gr.DrawImage(Me.VSDraw1.Image, 10, 34, 222, 127)
        '枠の作成
        gr.DrawRectangle(PenStyle, 10, 25, 272, 171)  '外枠
        gr.DrawLine(PenStyle, 10, 33, 282, 33)        '単票ヘッダー
        gr.DrawLine(PenStyle, 10, 188, 282, 188)     '単票フッター
        gr.DrawLine(PenStyle, 10, 160, 282, 160)      '絞込み条件
        ' The vertical line at x=232 separates the graph from the side panel. The line at x=145
        ' splits the filter rows into a left column and a right column.
        gr.DrawLine(PenStyle, 232, 33, 232, 160)
        gr.DrawLine(PenStyle, 145, 160, 145, 188)
        gr.DrawLine(PenStyle, 10, 167, 282, 167)
        gr.DrawLine(PenStyle, 10, 174, 282, 174)
        gr.DrawLine(PenStyle, 10, 181, 282, 181)

        ' fontSet is a form field. Each font is disposed before a new one is assigned, and the
        ' last one is disposed at the end of the handler.
        fontSet.Dispose()
        fontSet = New System.Drawing.Font("ＭＳ ゴシック", 6, FontStyle.Bold, GraphicsUnit.Millimeter)

        gr.DrawString(Header, fontSet, Brushes.Black, 12, 26, Align)

        ' With Far alignment at a point, the text ends at x=276.5, so the footer is right-aligned
        ' inside the frame.
        Align.Alignment = StringAlignment.Far
        gr.DrawString(Footer, fontSet, Brushes.Black, 276.5, 189, Align)

        fontSet.Dispose()
        fontSet = New System.Drawing.Font("ＭＳ ゴシック", 5, FontStyle.Bold, GraphicsUnit.Millimeter)
        Align.Alignment = StringAlignment.Near
        gr.DrawString("表示グラフ選択", fontSet, Brushes.Black, 234, 35, Align)
        fontSet.Dispose()
        fontSet = New System.Drawing.Font("ＭＳ ゴシック", 5, FontStyle.Bold, GraphicsUnit.Millimeter)

        ' cmdsw1 picks the control set. With 0, the title comes from SSActiveTabs1_0 and the
        ' options from 4_2/4_3; with 1, from SSActiveTabs1_1 and 4_6/4_7. Any other value prints
        ' neither line. On tab index 0, the option text is appended to HyojiSen after "・". When
        ' the first option is unchecked, the second option's text is printed without checking its
        ' state.
        If cmdsw1 = 0 Then
            gr.DrawString(SSActiveTabs1_0.SelectedTab.Text, fontSet, Brushes.Black, 237, 46, Align)
            If SSActiveTabs1_0.SelectedIndex = 0 Then
                If SSOption4_2.Checked = True Then
                    gr.DrawString(HyojiSen & "・" & SSOption4_2.Text, fontSet, Brushes.Black, 237, 57, Align)
                Else
                    gr.DrawString(HyojiSen & "・" & SSOption4_3.Text, fontSet, Brushes.Black, 237, 57, Align)
                End If
            Else
                gr.DrawString(HyojiSen, fontSet, Brushes.Black, 237, 57, Align)
            End If
        ElseIf cmdsw1 = 1 Then
            gr.DrawString(SSActiveTabs1_1.SelectedTab.Text, fontSet, Brushes.Black, 237, 46, Align)
            If SSActiveTabs1_1.SelectedIndex = 0 Then
                If SSOption4_6.Checked = True Then
                    gr.DrawString(HyojiSen & "・" & SSOption4_6.Text, fontSet, Brushes.Black, 237, 57, Align)
                Else
                    gr.DrawString(HyojiSen & "・" & SSOption4_7.Text, fontSet, Brushes.Black, 237, 57, Align)
                End If
            Else
                gr.DrawString(HyojiSen, fontSet, Brushes.Black, 237, 57, Align)
            End If
        End If

        fontSet.Dispose()
        fontSet = New System.Drawing.Font("ＭＳ ゴシック", 5, FontStyle.Bold, GraphicsUnit.Millimeter)
        ' Label3_1 is right-aligned to end at x=230, just left of the divider at 232. Label3_0
        ' then goes at the top-left of the graph area after the alignment is reset.
        Align.Alignment = StringAlignment.Far
        gr.DrawString(Me.Label3_1.Text, fontSet, Brushes.Black, 230, 154.5, Align)
        Align.Alignment = StringAlignment.Near
        gr.DrawString(Me.Label3_0.Text, fontSet, Brushes.Black, 12, 33.5, Align)


        fontSet.Dispose()
        fontSet = New System.Drawing.Font("ＭＳ ゴシック", 5, FontStyle.Bold, GraphicsUnit.Millimeter)
        gr.DrawString("グラフデータ", fontSet, Brushes.Black, 234, 69, Align)
        gr.DrawString("選択サンプル数", fontSet, Brushes.Black, 237, 78, Align)
        ' Each value is right-aligned to x=276, inside a box whose right edge is 277, and sits 0.5
        ' mm below its caption. For example, 平均値 is at y=101, its value at y=101.5, and its box
        ' spans y 100–107.
        Align.Alignment = StringAlignment.Far
        gr.DrawString(Me.Text1_0.Text, fontSet, Brushes.Black, 276, 86.5, Align)
        Align.Alignment = StringAlignment.Near
        gr.DrawString("平均値", fontSet, Brushes.Black, 237, 101, Align)
        Align.Alignment = StringAlignment.Far
        gr.DrawString(Me.Text1_1.Text, fontSet, Brushes.Black, 276, 101.5, Align)
        Align.Alignment = StringAlignment.Near
        gr.DrawString("ピッチ", fontSet, Brushes.Black, 237, 116, Align)
        gr.DrawString("最小値", fontSet, Brushes.Black, 237, 131, Align)
        gr.DrawString("最大値", fontSet, Brushes.Black, 237, 146, Align)
        Align.Alignment = StringAlignment.Far
        gr.DrawString(Me.Text1_2.Text, fontSet, Brushes.Black, 276, 116.5, Align)
        gr.DrawString(Me.Text1_3.Text, fontSet, Brushes.Black, 276, 131.5, Align)
        gr.DrawString(Me.Text1_4.Text, fontSet, Brushes.Black, 276, 146.5, Align)
        gr.DrawRectangle(PenStyle, 252, 85, 25, 7)
        gr.DrawRectangle(PenStyle, 259, 100, 18, 7)
        gr.DrawRectangle(PenStyle, 259, 115, 18, 7)
        gr.DrawRectangle(PenStyle, 259, 130, 18, 7)
        gr.DrawRectangle(PenStyle, 259, 145, 18, 7)

        Align.Alignment = StringAlignment.Near
        gr.DrawString("絞込み条件", fontSet, Brushes.Black, 12, 161, Align)
        fontSet.Dispose()
        fontSet = New System.Drawing.Font("ＭＳ ゴシック", 5, FontStyle.Bold, GraphicsUnit.Millimeter)
        gr.DrawString("（最大7件まで表示）", fontSet, Brushes.Black, 45, 161, Align)
        ' Only entries 0–6 of Sibori1 are read. An empty entry leaves its slot blank, because the
        ' position comes from the index and is not compacted.
        For I = 0 To 6
            If Sibori1(I) = "" Then

            Else
                Dim StrPosition As String
                Dim StrPositionX As Integer
                Dim StrPositionY As Integer

                ' Indices 0–2 fill the left column at y=168, 175 and 182. Indices 3–6 fill the
                ' right column starting at y=161, because the 絞込み条件 caption takes the left
                ' column's first row. For example, I=4 gives y=168 and a divider from 167 to 174
                ' at x=187.
                If I < 3 Then
                    StrPosition = 168 + (7 * I)
                    Align.Alignment = StringAlignment.Center
                    ' These five items show a single value, so they get no "～". For range items,
                    ' "～" is centred at 98.5 or 233.5, between the 前 and 後 values.
                    If Sibori1(I) <> "胴割測定有無" And Sibori1(I) <> "特徴量有無" And Sibori1(I) <> "総合判定" And Sibori1(I) <> "品種純度" And Sibori1(I) <> "検査機関" Then
                        gr.DrawString("～", fontSet, Brushes.Black, 98.5, StrPosition, Align)
                    End If
                    gr.DrawLine(PenStyle, 52, 167 + 7 * I, 52, 174 + 7 * I)       '前
                    Align.Alignment = StringAlignment.Near
                    StrPositionX = "11"
                    StrPositionY = StrPosition
                Else
                    StrPosition = 161 + (7 * (I - 3))
                    Align.Alignment = StringAlignment.Center
                    If Sibori1(I) <> "胴割測定有無" And Sibori1(I) <> "特徴量有無" And Sibori1(I) <> "総合判定" And Sibori1(I) <> "品種純度" And Sibori1(I) <> "検査機関" Then
                        gr.DrawString("～", fontSet, Brushes.Black, 233.5, StrPosition, Align)
                    End If
                    gr.DrawLine(PenStyle, 187, 160 + 7 * (I - 3), 187, 167 + 7 * (I - 3))    '後
                    Align.Alignment = StringAlignment.Near
                    StrPositionX = "146"
                    StrPositionY = StrPosition
                End If

                ' Free-item conditions take their caption from the names read from 初期値. Every
                ' other field uses Sibori3(I), which is indexed in step with Sibori1.
                If Sibori1(I) = "自由項目１コード" Then
                    gr.DrawString(NM自由１, fontSet, Brushes.Black, New Rectangle(StrPositionX, StrPositionY, 42, 6), Align)
                ElseIf Sibori1(I) = "自由項目２コード" Then
                    gr.DrawString(NM自由２, fontSet, Brushes.Black, New Rectangle(StrPositionX, StrPositionY, 42, 6), Align)
                ElseIf Sibori1(I) = "自由項目３コード" Then
                    gr.DrawString(NM自由３, fontSet, Brushes.Black, New Rectangle(StrPositionX, StrPositionY, 42, 6), Align)
                ElseIf Sibori1(I) = "自由項目４コード" Then
                    gr.DrawString(NM自由４, fontSet, Brushes.Black, New Rectangle(StrPositionX, StrPositionY, 42, 6), Align)
                Else
                    gr.DrawString(Sibori3(I), fontSet, Brushes.Black, New Rectangle(StrPositionX, StrPositionY, 42, 6), Align)
                End If

                ' The 前 value goes in a 40 mm box starting at x=54 (left) or 189 (right); only the
                ' alignment depends on this test. Numeric values are right-aligned, so the text
                ' ends at 94 or 229, just before "～". Text values, codes and the listed
                ' single-value items are left-aligned. The field read is "前" plus the Sibori1
                ' entry, for example 前品位コード.
                If Not IsNumeric(Rs4.Fields("前" & Sibori1(I)).Value) Or Sibori1(I) = "自由項目１コード" Or Sibori1(I) = "自由項目２コード" Or Sibori1(I) = "自由項目３コード" Or Sibori1(I) = "自由項目４コード" Or Sibori1(I) = "品位コード" Or Sibori1(I) = "品種名コード" Or Sibori1(I) = "品種純度" Or Sibori1(I) = "検査機関" Or Sibori1(I) = "胴割測定有無" Or Sibori1(I) = "特徴量有無" Or Sibori1(I) = "総合判定" Then
                    '文字の場合
                    Align.Alignment = StringAlignment.Near
                    If I < 3 Then
                        StrPositionX = "54"
                    Else
                        StrPositionX = "189"
                    End If
                Else
                    Align.Alignment = StringAlignment.Far
                    If I < 3 Then
                        StrPositionX = "54"
                    Else
                        StrPositionX = "189"
                    End If
                End If
                ' Code fields are turned into names by a linear scan of the arrays loaded above.
                ' The first matching code is printed; if nothing matches, the slot stays empty.
                If Sibori1(I) = "自由項目１コード" Then
                    For II = 0 To 自由項目１MAX
                        If Rs4.Fields("前" & Sibori1(I)).Value = 自由項目１コード(II) Then
                            gr.DrawString(自由項目１名称(II), fontSet, Brushes.Black, New Rectangle(StrPositionX, StrPositionY, 40, 6), Align)
                            Exit For
                        End If
                    Next
                ElseIf Sibori1(I) = "自由項目２コード" Then
                    For II = 0 To 自由項目２MAX
                        If Rs4.Fields("前" & Sibori1(I)).Value = 自由項目２コード(II) Then
                            gr.DrawString(自由項目２名称(II), fontSet, Brushes.Black, New Rectangle(StrPositionX, StrPositionY, 40, 6), Align)
                            Exit For
                        End If
                    Next
                ElseIf Sibori1(I) = "自由項目３コード" Then
                    For II = 0 To 自由項目３MAX
                        If Rs4.Fields("前" & Sibori1(I)).Value = 自由項目３コード(II) Then
                            gr.DrawString(自由項目３名称(II), fontSet, Brushes.Black, New Rectangle(StrPositionX, StrPositionY, 40, 6), Align)
                            Exit For
                        End If
                    Next

                ElseIf Sibori1(I) = "自由項目４コード" Then
                    ' The value is copied into a String first, so the comparison against the
                    ' String code array is done as text.
                    Dim Temp自由項目４コード As String = Rs4.Fields("前" & Sibori1(I)).Value
                    For II = 0 To 自由項目４MAX
                        If Temp自由項目４コード = 自由項目４コード(II) Then
                            gr.DrawString(自由項目４名称(II), fontSet, Brushes.Black, New Rectangle(StrPositionX, StrPositionY, 40, 6), Align)
                            Exit For
                        End If
                    Next

                ElseIf Sibori1(I) = "品位コード" Then
                    For II = 0 To 品位MAX
                        If Rs4.Fields("前" & Sibori1(I)).Value = 品位コード(II) Then
                            gr.DrawString(品位名称(II), fontSet, Brushes.Black, New Rectangle(StrPositionX, StrPositionY, 40, 6), Align)
                            Exit For
                        End If
                    Next
                ElseIf Sibori1(I) = "品種名コード" Then
                    For II = 0 To 品種MAX
                        If Rs4.Fields("前" & Sibori1(I)).Value = 品種コード(II) Then
                            gr.DrawString(品種名称(II), fontSet, Brushes.Black, New Rectangle(StrPositionX, StrPositionY, 40, 6), Align)
                            Exit For
                        End If
                    Next
                ElseIf Sibori1(I) = "総合判定" Then
                    gr.DrawString("有", fontSet, Brushes.Black, New Rectangle(StrPositionX, StrPositionY, 40, 6), Align)
                ElseIf Sibori1(I) = "品種純度" Then
                    ' Values 1, 2 and 3 map to purity bands built from the MenuData8 thresholds.
                    ' For example, value 2 with intHinsyu3=80 and intHinsyu2=95 prints "80～95%".
                    ' Any other value prints an empty string.
                    Dim StrName2 As String
                    If Rs4.Fields("前" & Sibori1(I)).Value = 1 Then
                        StrName2 = MenuData8.intHinsyu1 & "%以上"
                    ElseIf Rs4.Fields("前" & Sibori1(I)).Value = 2 Then
                        StrName2 = MenuData8.intHinsyu3 & "～" & MenuData8.intHinsyu2 & "%"
                    ElseIf Rs4.Fields("前" & Sibori1(I)).Value = 3 Then
                        StrName2 = MenuData8.intHinsyu4 & "%以下"
                    Else
                        StrName2 = ""
                    End If
                    gr.DrawString(StrName2, fontSet, Brushes.Black, New Rectangle(StrPositionX, StrPositionY, 40, 6), Align)
                ElseIf Sibori1(I) <> "胴割測定有無" And Sibori1(I) <> "特徴量有無" Then
                    gr.DrawString(Rs4.Fields("前" & Sibori1(I)).Value, fontSet, Brushes.Black, New Rectangle(StrPositionX, StrPositionY, 40, 6), Align)
                Else
                    Dim StrName As String
                    ' Only a value equal to 1 prints "有"; every other value prints "無".
                    If Rs4.Fields("前" & Sibori1(I)).Value = 1 Then StrName = "有" Else StrName = "無"
                    gr.DrawString(StrName, fontSet, Brushes.Black, New Rectangle(StrPositionX, StrPositionY, 40, 6), Align)
                End If

                ' A 後 value is drawn only for range items. Its 40 mm box starts at x=104 or 239,
                ' after "～", so a right-aligned number ends at 144 or 279.
                If Sibori1(I) <> "胴割測定有無" And Sibori1(I) <> "特徴量有無" And Sibori1(I) <> "総合判定" And Sibori1(I) <> "品種純度" And Sibori1(I) <> "検査機関" Then
                    If Not IsNumeric(Rs4.Fields("後" & Sibori1(I)).Value) Or Sibori1(I) = "自由項目１コード" Or Sibori1(I) = "自由項目２コード" Or Sibori1(I) = "自由項目３コード" Or Sibori1(I) = "自由項目４コード" Or Sibori1(I) = "品位コード" Or Sibori1(I) = "品種名コード" Then
                        '文字の場合
                        Align.Alignment = StringAlignment.Near
                        If I < 3 Then
                            StrPositionX = "104"
                        Else
                            StrPositionX = "239"
                        End If
                    Else
                        Align.Alignment = StringAlignment.Far
                        If I < 3 Then
                            StrPositionX = "104"
                        Else
                            StrPositionX = "239"
                        End If
                    End If
                    ' This mirrors the 前 lookups, but reads the 後 field with the same arrays and
                    ' the same first-match rule.
                    If Sibori1(I) = "自由項目１コード" Then
                        For II = 0 To 自由項目１MAX
                            If Rs4.Fields("後" & Sibori1(I)).Value = 自由項目１コード(II) Then
                                gr.DrawString(自由項目１名称(II), fontSet, Brushes.Black, New Rectangle(StrPositionX, StrPositionY, 40, 6), Align)
                                Exit For
                            End If
                        Next
                    ElseIf Sibori1(I) = "自由項目２コード" Then
                        For II = 0 To 自由項目２MAX
                            If Rs4.Fields("後" & Sibori1(I)).Value = 自由項目２コード(II) Then
                                gr.DrawString(自由項目２名称(II), fontSet, Brushes.Black, New Rectangle(StrPositionX, StrPositionY, 40, 6), Align)
                                Exit For
                            End If
                        Next
                    ElseIf Sibori1(I) = "自由項目３コード" Then
                        For II = 0 To 自由項目３MAX
                            If Rs4.Fields("後" & Sibori1(I)).Value = 自由項目３コード(II) Then
                                gr.DrawString(自由項目３名称(II), fontSet, Brushes.Black, New Rectangle(StrPositionX, StrPositionY, 40, 6), Align)
                                Exit For
                            End If
                        Next
                    ElseIf Sibori1(I) = "自由項目４コード" Then
                        Dim Temp自由項目４後コード As String = Rs4.Fields("後" & Sibori1(I)).Value
                        For II = 0 To 自由項目４MAX
                            If Temp自由項目４後コード = 自由項目４コード(II) Then
                                gr.DrawString(自由項目４名称(II), fontSet, Brushes.Black, New Rectangle(StrPositionX, StrPositionY, 40, 6), Align)
                                Exit For
                            End If
                        Next
                    ElseIf Sibori1(I) = "品位コード" Then
                        For II = 0 To 品位MAX
                            If Rs4.Fields("後" & Sibori1(I)).Value = 品位コード(II) Then
                                gr.DrawString(品位名称(II), fontSet, Brushes.Black, New Rectangle(StrPositionX, StrPositionY, 40, 6), Align)
                                Exit For
                            End If
                        Next
                    ElseIf Sibori1(I) = "品種名コード" Then
                        For II = 0 To 品種MAX
                            If Rs4.Fields("後" & Sibori1(I)).Value = 品種コード(II) Then
                                gr.DrawString(品種名称(II), fontSet, Brushes.Black, New Rectangle(StrPositionX, StrPositionY, 40, 6), Align)
                                Exit For
                            End If
                        Next
                    Else
                        gr.DrawString(Rs4.Fields("後" & Sibori1(I)).Value, fontSet, Brushes.Black, New Rectangle(StrPositionX, StrPositionY, 40, 6), Align)
                    End If
                End If
                ' The alignment is reset to Near, so the next condition's caption and the code
                ' after the loop both start from Near.
                Align.Alignment = StringAlignment.Near
            End If
        Next
        ' Only the last font is disposed here. Setting gr to Nothing drops the local reference and
        ' does not dispose the event's Graphics.
        fontSet.Dispose()
        gr = Nothing

    End Sub

End Class
