' Draws the left-hand panel of a printed report slip onto the page graphics from a
' PrintPageEventArgs: a title, an optional unit header, a bordered frame, then a column of
' labelled sample fields. Each optional row is switched on or off by a class-level boolean flag,
' and its value is read from the dictionary argument by Japanese key. Stored codes are turned into
' display names by a linear search of the MenuData1 to MenuData6 arrays. A running Y cursor starts
' at 22 and moves down 5 per row, with labels at x 14 (sub-rows at 17) and values at x 51. Two
' nearly identical branches are chosen by dic("使用ユニット種別"): "1" adds the rice-appraisal-unit rows,
' and any other value prints the memo in a smaller font placed slightly higher.
Imports System.Drawing.Printing

Partial Public Class frmTanpyouPring
    Inherits System.Windows.Forms.Form

    ''' <summary>帳票を印字する</summary>
    ''' <param name="e">可変情報イベント</param>
    ''' <param name="dic">帳票データ</param>
    ''' <param name="iKomeType">米データになっているか
    ''' (0:籾  1:玄米  2:精米  3:全て)</param>
    ''' <param name="iDataType">帳票データがどのユニットか
    ''' (0:米鑑定ユニット  1:穀粒判別器  2:食味計)</param>
    ''' <param name="bForGazou">画像表示用に印字する場合TRUE</param>
    Public Sub Hidari(ByRef e As PrintPageEventArgs, ByRef dic As Class_Dictionary, _
                      ByVal iKomeType As Integer, ByVal iDataType As Integer, Optional ByVal bForGazou As Boolean = False)

        ' PenStyle and Align are not declared in this method, so their width, dash, colour and
        ' alignment are set here on every call rather than relying on whatever state earlier
        ' drawing left them in.
        PenStyle.Width = 0.1  'ペンの幅を変える
        PenStyle.DashStyle = Drawing2D.DashStyle.Solid   '線の種類を指定

        ' valueX is the x column for every value cell, and lineY is the running row cursor that
        ' each printed row advances by 5.
        Dim valueX As Integer
        Dim lineY As Integer
        ' Receives the parsed rice-appraisal measurement date from DateTime.TryParse so it can be
        ' reprinted as yyyy/MM/dd.
        Dim measureDate As DateTime
        Dim hiniName As String
        ' Each lookup has a name/index/code triple: the code parsed from the dictionary, the loop
        ' index into a MenuData array, and the resulting display name.
        Dim hiniIdx As Integer
        Dim hiniCode As Integer
        Dim hinsyuName As String
        Dim hinsyuIdx As Integer
        Dim hinsyuCode As Integer

        Dim koumoku1Name As String
        Dim koumoku1Idx As Integer
        Dim koumoku1Code As Integer


        Dim koumoku2Name As String
        Dim koumoku2Idx As Integer
        Dim koumoku2Code As Integer

        Dim koumoku3Name As String
        Dim koumoku3Idx As Integer
        Dim koumoku3Code As Integer

        Dim koumoku4Name As String
        Dim koumoku4Idx As Integer
        Dim koumoku4Code As Integer
        ' A second set of lookup variables, used only by the branch for values of 使用ユニット種別 other
        ' than "1"; they behave the same as the first set.
        Dim hiniName2 As String
        Dim hiniIdx2 As Integer
        Dim hiniCode2 As Integer
        Dim hinsyuName2 As String
        Dim hinsyuIdx2 As Integer
        Dim hinsyuCode2 As Integer
        Dim koumoku1Name2 As String
        Dim koumoku1Idx2 As Integer
        Dim koumoku1Code2 As Integer
        Dim koumoku2Name2 As String
        Dim koumoku2Idx2 As Integer
        Dim koumoku2Code2 As Integer
        Dim koumoku3Name2 As String
        Dim koumoku3Idx2 As Integer
        Dim koumoku3Code2 As Integer
        Dim koumoku4Name2 As String
        Dim koumoku4Idx2 As Integer
        Dim koumoku4Code2 As Integer

        ' Local alias for the page graphics; every draw call in this method goes through it.
        Dim g1 As Graphics
        g1 = e.Graphics

        PenStyle.Color = Color.Black   '線の色を指定

        ' Near/Near alignment makes each (x, y) passed to DrawString the top-left corner of the
        ' text, so rows stack cleanly as lineY grows.
        Align.Alignment = StringAlignment.Near    '文字の配置を決める
        Align.LineAlignment = StringAlignment.Near  '文字の配置を決める

        '------------------------------------------------------------------------------------------------------------
        'サンプルデータ項目
        '品位・品種・自由項目１・２・３・４・メモ・項目１・２・３・４

        If fontSet IsNot Nothing Then fontSet.Dispose()
        ' The previous fontSet is disposed before it is replaced. Every size change below follows
        ' the same dispose-then-create pattern, so fontSet still holds the last font created when
        ' the method returns.
        fontSet = New Font("ＭＳ ゴシック", 20, FontStyle.Bold, GraphicsUnit.Point)

        ' Prints the slip title held in strTanpyou1 at the top-left, above the border drawn later
        ' at y 20.
        g1.DrawString(strTanpyou1, fontSet, Brushes.Black, 13, 10, Align)

        fontSet.Dispose()
        fontSet = New Font("ＭＳ ゴシック", 18, FontStyle.Bold, GraphicsUnit.Point)
        ' The unit header is drawn only for printing; with bForGazou True the header text is
        ' omitted and the rest of the layout is unchanged.
        If bForGazou = False Then
            ' String comparison of the dictionary value; any value other than "1" falls through to
            ' the header that never names the rice-appraisal unit.
            If dic("使用ユニット種別") = "1" Then       'ユーザーコントロール使用時

                ' With cmdsw1 = 3 only the 食味計 header is printed, at x 224. Otherwise a unit name
                ' is printed at x 120 and 食味計 at x 225.
                If cmdsw1 = 3 Then       '食味計の時のみ
                    g1.DrawString("食味計", fontSet, Brushes.Black, 224, 21, Align)
                Else
                    ' iDataType 0 selects the rice-appraisal-unit header; any other value prints
                    ' the grain-discriminator header.
                    If iDataType = 0 Then       '米鑑定の時のみ
                        g1.DrawString("米鑑定ユニット", fontSet, Brushes.Black, 120, 21, Align)
                    Else
                        g1.DrawString("穀粒判別器", fontSet, Brushes.Black, 120, 21, Align)
                    End If
                    g1.DrawString("食味計", fontSet, Brushes.Black, 225, 21, Align)
                End If

            Else
                ' In this branch the left header is always 穀粒判別器, whatever iDataType is.
                If cmdsw1 = 3 Then       '食味計の時のみ
                    g1.DrawString("食味計", fontSet, Brushes.Black, 224, 21, Align)
                Else
                    g1.DrawString("穀粒判別器", fontSet, Brushes.Black, 120, 21, Align)

                    g1.DrawString("食味計", fontSet, Brushes.Black, 225, 21, Align)
                End If
            End If
        End If

        ' The outer frame runs from (13, 20) to (80, 196). The memo boxes drawn later end at y 195
        ' or 192, so they stay inside it.
        g1.DrawRectangle(PenStyle, 13, 20, 67, 176)

        fontSet.Dispose()
        ' Every body row and memo below uses this 12pt bold font, except the memo in the second
        ' branch.
        fontSet = New Font("ＭＳ ゴシック", 12, FontStyle.Bold, GraphicsUnit.Point)

        If dic("使用ユニット種別") = "1" Then       'ユーザーコントロール使用時
            ' The first row starts at y 22, just inside the frame's top edge at 20. Rows then fall
            ' at 22, 27, 32 and so on.
            lineY = 22
            valueX = 51
            g1.DrawString("サンプルNo", fontSet, Brushes.Black, 14, lineY, Align) 'サンプル№
            g1.DrawString(dic("サンプルNo"), fontSet, Brushes.Black, valueX, lineY, Align)
            lineY = lineY + 5
            g1.DrawString("ソフトNo", fontSet, Brushes.Black, 14, lineY, Align) 'ソフトNo
            g1.DrawString(dic("ソフトNo"), fontSet, Brushes.Black, valueX, lineY, Align)
            lineY = lineY + 5
            ' The 受付番号 heading takes a row of its own. The per-unit numbers follow as sub-rows
            ' indented to x 17, each taking a further 5.
            If blnhukeno = True Then
                g1.DrawString("受付番号", fontSet, Brushes.Black, 14, lineY, Align) '受付番号
                lineY = lineY + 5

                ' When cmdsw1 = 3 the rice and grain unit sub-rows are skipped and only the 食味計
                ' number can appear.
                If cmdsw1 <> 3 Then
                    ' The rice-appraisal number needs both its flag and iDataType 0. For example,
                    ' with the flag set and iDataType 1, no row is drawn and lineY does not move.
                    If blnKomeKanteiUkeNo = True And iDataType = 0 Then
                        g1.DrawString("米鑑定ユニット", fontSet, Brushes.Black, 17, lineY, Align)
                        g1.DrawString(dic("米鑑定_受付番号"), fontSet, Brushes.Black, valueX, lineY, Align)
                        lineY = lineY + 5
                    End If
                    g1.DrawString("穀粒判別器", fontSet, Brushes.Black, 17, lineY, Align)
                    g1.DrawString(dic("受付番号"), fontSet, Brushes.Black, valueX, lineY, Align)
                    lineY = lineY + 5
                End If

                ' The 食味計 number row depends only on its own flag, not on cmdsw1.
                If blnhukeno_S = True Then
                    g1.DrawString("食味計", fontSet, Brushes.Black, 17, lineY, Align) '受付番号
                    g1.DrawString(dic("食味測定受付番号"), fontSet, Brushes.Black, valueX, lineY, Align)
                    lineY = lineY + 5
                End If

            End If

            If blnhukecd = True Then
                g1.DrawString("受付コード", fontSet, Brushes.Black, 14, lineY, Align) '受付コード
                ' IsNumeric guards CLng, and Format pads the result to twelve digits, so 4567
                ' prints as 000000004567. A non-numeric value leaves the value cell blank, but the
                ' row is still used.
                If IsNumeric(dic("受付コード")) = True Then g1.DrawString(Format(CLng(dic("受付コード")), "000000000000"), fontSet, Brushes.Black, valueX, lineY, Align)
                lineY = lineY + 5
            End If

            ' The heading row appears when any of the three per-unit date flags is set. The
            ' sub-rows below then apply their own cmdsw1 and iDataType conditions.
            If blnhsokudate = True Or blnhsokudate_S = True Or blnKomeKanteiSokuDate = True Then
                g1.DrawString("測定日付", fontSet, Brushes.Black, 14, lineY, Align) '測定時間日付
                lineY = lineY + 5
            End If

            If blnKomeKanteiSokuDate = True And cmdsw1 <> 3 And iDataType = 0 Then
                g1.DrawString("米鑑定ユニット", fontSet, Brushes.Black, 17, lineY, Align) '測定時間日付
                ' DateTime.TryParse reads the stored value using the current culture, and the
                ' result is reprinted as yyyy/MM/dd. If parsing fails, the label is drawn with no
                ' value.
                If (DateTime.TryParse(dic("米鑑定_測定日付"), measureDate)) = True Then g1.DrawString(measureDate.ToString("yyyy/MM/dd"), fontSet, Brushes.Black, valueX, lineY, Align)
                lineY = lineY + 5
            End If


            If blnhsokudate = True And cmdsw1 <> 3 Then
                g1.DrawString("穀粒判別器", fontSet, Brushes.Black, 17, lineY, Align) '測定時間日付
                ' IsDate checks the full stored string. Mid then keeps only the first ten
                ' characters, the date part of a date-time value, before fncNullDateS formats it
                ' with yyyy/MM/dd and "".
                If IsDate(dic("測定日付")) = True Then g1.DrawString(fncNullDateS(Mid(dic("測定日付"), 1, 10), "yyyy/MM/dd", ""), fontSet, Brushes.Black, valueX, lineY, Align)
                lineY = lineY + 5
            End If

            If blnhsokudate_S = True Then
                g1.DrawString("食味計", fontSet, Brushes.Black, 17, lineY, Align) '測定時間日付
                If IsDate(dic("食味値測定日")) = True Then g1.DrawString(fncNullDateS(Mid(dic("食味値測定日"), 1, 10), "yyyy/MM/dd", ""), fontSet, Brushes.Black, valueX, lineY, Align)
                lineY = lineY + 5
            End If

            If blnhukedate = True Then
                g1.DrawString("受付日付", fontSet, Brushes.Black, 14, lineY, Align) '項目受付日付
                ' Unlike the measurement dates, the reception date is passed to fncNullDateS
                ' whole, without being trimmed to ten characters.
                If IsDate(dic("受付日付")) = True Then g1.DrawString(fncNullDateS(dic("受付日付"), "yyyy/MM/dd", ""), fontSet, Brushes.Black, valueX, lineY, Align)
                lineY = lineY + 5
            End If

            If blnhnensan = True Then
                ' A full-width space between the two characters gives two-character labels such as
                ' 年産 the width of three characters.
                g1.DrawString("年" & "　" & "産", fontSet, Brushes.Black, 14, lineY, Align) '年産
                g1.DrawString(dic("年産"), fontSet, Brushes.Black, valueX, lineY, Align)
                lineY = lineY + 5
            End If

            If blnhlotNo = True Then
                g1.DrawString("ロットNo", fontSet, Brushes.Black, 14, lineY, Align) 'ロット№
                g1.DrawString(dic("ロットNo"), fontSet, Brushes.Black, valueX, lineY, Align)
                lineY = lineY + 5
            End If

            If blnhhini = True Then
                g1.DrawString("品" & "　" & "位", fontSet, Brushes.Black, 14, lineY, Align) '品位
                hiniName = ""
                ' Linear search of MenuData1 for the parsed code. StrConv Narrow turns full-width
                ' digits into half-width, so "１２" parses as 12. If parsing fails or no entry
                ' matches, hiniName stays "" and an empty value is printed. With duplicate codes
                ' the first entry wins.
                For hiniIdx = 0 To UBound(MenuData1)
                    If Integer.TryParse(StrConv(dic("品位コード"), VbStrConv.Narrow), hiniCode) Then
                        If MenuData1(hiniIdx).lngCode = hiniCode Then
                            hiniName = MenuData1(hiniIdx).strMeisyou
                            Exit For
                        End If
                    End If
                Next hiniIdx
                g1.DrawString(hiniName, fontSet, Brushes.Black, valueX, lineY, Align)
                lineY = lineY + 5
            End If

            If blnhhinsyu = True Then
                g1.DrawString("品" & "　" & "種", fontSet, Brushes.Black, 14, lineY, Align) '品種
                hinsyuName = ""
                For hinsyuIdx = 0 To UBound(MenuData2)
                    If Integer.TryParse(StrConv(dic("品種コード"), VbStrConv.Narrow), hinsyuCode) Then
                        If MenuData2(hinsyuIdx).lngCode = hinsyuCode Then
                            hinsyuName = MenuData2(hinsyuIdx).strMeisyou
                            Exit For
                        End If
                    End If
                Next hinsyuIdx
                ' A variety name longer than five characters is split over two rows. For example,
                ' a seven-character name prints five characters, then the remaining two on the
                ' next row.
                If hinsyuName.Length > 5 Then
                    ' The 35 × 5 layout rectangle limits each piece to one line in the value
                    ' column instead of running past the frame.
                    g1.DrawString(hinsyuName.Substring(0, 5), fontSet, Brushes.Black, New RectangleF(valueX, lineY, 35, 5), Align)
                    lineY = lineY + 5
                    g1.DrawString(hinsyuName.Substring(5), fontSet, Brushes.Black, New RectangleF(valueX, lineY, 35, 5), Align)
                    lineY = lineY + 5
                Else
                    ' Short names still advance lineY by 10 (two rows), so the rows below sit at
                    ' the same height whatever the name's length.
                    g1.DrawString(hinsyuName, fontSet, Brushes.Black, New RectangleF(valueX, lineY, 35, 5), Align)
                    lineY = lineY + 5
                    lineY = lineY + 5
                End If
            End If

            If blnhFreeDate = True Then
                ' The label text comes from strJFreeDateN rather than a literal, and the value is
                ' printed only when IsDate accepts it.
                g1.DrawString(strJFreeDateN, fontSet, Brushes.Black, 14, lineY, Align) '自由項目
                If IsDate(dic("自由日付")) = True Then g1.DrawString(fncNullDateS(dic("自由日付"), "yyyy/MM/dd", ""), fontSet, Brushes.Black, valueX, lineY, Align)
                lineY = lineY + 5
            End If

            If blnhSyousuu1 = True Then
                g1.DrawString(strJSyousuu1N, fontSet, Brushes.Black, 14, lineY, Align) '自由項目
                ' The decimal free-field value is printed exactly as stored, with no number
                ' formatting.
                g1.DrawString(dic("自由項目小数点１"), fontSet, Brushes.Black, valueX, lineY, Align)
                lineY = lineY + 5
            End If

            If blnhSyousuu2 = True Then
                g1.DrawString(strJSyousuu2N, fontSet, Brushes.Black, 14, lineY, Align) '自由項目
                g1.DrawString(dic("自由項目小数点２"), fontSet, Brushes.Black, valueX, lineY, Align)
                lineY = lineY + 5
            End If

            ' Each free-item block uses two rows: the label at x 14, then the looked-up name on
            ' the next row indented to x 18.5.
            If blnhkoumoku1 = True Then
                g1.DrawString(strJkoumoku1, fontSet, Brushes.Black, 14, lineY, Align) '項目１
                lineY = lineY + 5
                koumoku1Name = ""
                ' Same lookup pattern as above, against MenuData3 and the 自由項目１コード key. An
                ' unmatched or unparseable code prints an empty row.
                For koumoku1Idx = 0 To UBound(MenuData3)
                    If Integer.TryParse(StrConv(dic("自由項目１コード"), VbStrConv.Narrow), koumoku1Code) Then
                        If MenuData3(koumoku1Idx).lngCode = koumoku1Code Then
                            koumoku1Name = MenuData3(koumoku1Idx).strMeisyou
                            Exit For
                        End If
                    End If
                Next koumoku1Idx
                g1.DrawString(koumoku1Name, fontSet, Brushes.Black, 18.5, lineY, Align)
                lineY = lineY + 5
            End If

            If blnhkoumoku2 = True Then
                g1.DrawString(strJkoumoku2, fontSet, Brushes.Black, 14, lineY, Align) '項目２
                lineY = lineY + 5
                koumoku2Name = ""
                For koumoku2Idx = 0 To UBound(MenuData4)
                    If Integer.TryParse(StrConv(dic("自由項目２コード"), VbStrConv.Narrow), koumoku2Code) Then
                        If MenuData4(koumoku2Idx).lngCode = koumoku2Code Then
                            koumoku2Name = MenuData4(koumoku2Idx).strMeisyou
                            Exit For
                        End If
                    End If
                Next koumoku2Idx
                g1.DrawString(koumoku2Name, fontSet, Brushes.Black, 18.5, lineY, Align)
                lineY = lineY + 5
            End If

            If blnhkoumoku3 = True Then
                g1.DrawString(strJkoumoku3, fontSet, Brushes.Black, 14, lineY, Align) '項目３
                lineY = lineY + 5
                koumoku3Name = ""
                For koumoku3Idx = 0 To UBound(MenuData5)
                    If Integer.TryParse(StrConv(dic("自由項目３コード"), VbStrConv.Narrow), koumoku3Code) Then
                        If MenuData5(koumoku3Idx).lngCode = koumoku3Code Then
                            koumoku3Name = MenuData5(koumoku3Idx).strMeisyou
                            Exit For
                        End If
                    End If
                Next koumoku3Idx
                g1.DrawString(koumoku3Name, fontSet, Brushes.Black, 18.5, lineY, Align)
                lineY = lineY + 5
            End If

            If blnhkoumoku4 = True Then
                g1.DrawString(strJkoumoku4, fontSet, Brushes.Black, 14, lineY, Align) '項目４
                lineY = lineY + 5
                koumoku4Name = ""
                For koumoku4Idx = 0 To UBound(MenuData6)
                    If Integer.TryParse(StrConv(dic("自由項目４コード"), VbStrConv.Narrow), koumoku4Code) Then
                        If MenuData6(koumoku4Idx).lngCode = koumoku4Code Then
                            koumoku4Name = MenuData6(koumoku4Idx).strMeisyou
                            Exit For
                        End If
                    End If
                Next koumoku4Idx
                ' Names over ten characters are split at character 10 across two rows in a 50-wide
                ' rectangle. Either way the block uses three rows (label plus two), keeping the
                ' next row's position fixed.
                If koumoku4Name.Length > 10 Then
                    g1.DrawString(koumoku4Name.Substring(0, 10), fontSet, Brushes.Black, New RectangleF(18.5, lineY, 50, 10), Align)
                    lineY = lineY + 5
                    g1.DrawString(koumoku4Name.Substring(10), fontSet, Brushes.Black, New RectangleF(18.5, lineY, 50, 10), Align)
                    lineY = lineY + 5
                Else
                    g1.DrawString(koumoku4Name, fontSet, Brushes.Black, New RectangleF(18.5, lineY, 50, 10), Align)
                    lineY = lineY + 5
                    lineY = lineY + 5
                End If
            End If

            ' The memo sits at fixed coordinates rather than at lineY, so the rows above must end
            ' before y 169 or they will overlap it.
            If blnhmemo = True Then
                g1.DrawString("メ" & "　" & "モ :", fontSet, Brushes.Black, 17, 169, Align)
                ' The memo box spans x 17.5 to 75.5 and y 173 to 195, inside the outer frame.
                g1.DrawRectangle(PenStyle, 17.5F, 173, 58, 22) '外枠(四角)

                ' The memo text is drawn into a 58 × 21 rectangle one unit inside the box, so long
                ' text wraps and is clipped within the box.
                g1.DrawString(dic("メモ"), fontSet, Brushes.Black, New RectangleF(17.5, 174, 58, 21), Align)
            End If
        Else
            ' This branch repeats the layout above without any rice-appraisal-unit rows, starting
            ' from the same y 22 and x 51 positions.
            lineY = 22
            valueX = 51
            g1.DrawString("サンプルNo", fontSet, Brushes.Black, 14, lineY, Align) 'サンプル№
            g1.DrawString(dic("サンプルNo"), fontSet, Brushes.Black, valueX, lineY, Align)
            lineY = lineY + 5
            g1.DrawString("ソフトNo", fontSet, Brushes.Black, 14, lineY, Align) 'ソフトNo
            g1.DrawString(dic("ソフトNo"), fontSet, Brushes.Black, valueX, lineY, Align)
            lineY = lineY + 5
            If blnhukeno = True Then
                g1.DrawString("受付番号", fontSet, Brushes.Black, 14, lineY, Align) '受付番号
                lineY = lineY + 5
                ' With cmdsw1 = 3 the grain-discriminator number row is skipped, leaving only the
                ' heading and, if flagged, the 食味計 number.
                If cmdsw1 <> 3 Then
                    g1.DrawString("穀粒判別器", fontSet, Brushes.Black, 17, lineY, Align)
                    g1.DrawString(dic("受付番号"), fontSet, Brushes.Black, valueX, lineY, Align)
                    lineY = lineY + 5
                End If

                ' Like the first branch, the 食味計 number depends only on blnhukeno_S.
                If blnhukeno_S = True Then
                    g1.DrawString("食味計", fontSet, Brushes.Black, 17, lineY, Align) '受付番号
                    g1.DrawString(dic("食味測定受付番号"), fontSet, Brushes.Black, valueX, lineY, Align)
                    lineY = lineY + 5
                End If

            End If

            ' Same twelve-digit zero padding as the first branch. A non-numeric code leaves the
            ' value blank, but the row is still used.
            If blnhukecd = True Then
                g1.DrawString("受付コード", fontSet, Brushes.Black, 14, lineY, Align) '受付コード
                If IsNumeric(dic("受付コード")) = True Then g1.DrawString(Format(CLng(dic("受付コード")), "000000000000"), fontSet, Brushes.Black, valueX, lineY, Align)
                lineY = lineY + 5
            End If

            ' Only two date flags control the heading here, because this branch has no
            ' rice-appraisal measurement-date row.
            If blnhsokudate = True Or blnhsokudate_S = True Then
                g1.DrawString("測定日付", fontSet, Brushes.Black, 14, lineY, Align) '測定時間日付
                lineY = lineY + 5
            End If

            ' The grain-discriminator date is trimmed to its first ten characters after IsDate
            ' accepts the full value, as in the first branch.
            If blnhsokudate = True And cmdsw1 <> 3 Then
                g1.DrawString("穀粒判別器", fontSet, Brushes.Black, 17, lineY, Align) '測定時間日付
                If IsDate(dic("測定日付")) = True Then g1.DrawString(fncNullDateS(Mid(dic("測定日付"), 1, 10), "yyyy/MM/dd", ""), fontSet, Brushes.Black, valueX, lineY, Align)
                lineY = lineY + 5
            End If

            ' The 食味計 date row appears regardless of cmdsw1, matching the first branch.
            If blnhsokudate_S = True Then
                g1.DrawString("食味計", fontSet, Brushes.Black, 17, lineY, Align) '測定時間日付
                If IsDate(dic("食味値測定日")) = True Then g1.DrawString(fncNullDateS(Mid(dic("食味値測定日"), 1, 10), "yyyy/MM/dd", ""), fontSet, Brushes.Black, valueX, lineY, Align)
                lineY = lineY + 5
            End If

            If blnhukedate = True Then
                g1.DrawString("受付日付", fontSet, Brushes.Black, 14, lineY, Align) '項目受付日付
                If IsDate(dic("受付日付")) = True Then g1.DrawString(fncNullDateS(dic("受付日付"), "yyyy/MM/dd", ""), fontSet, Brushes.Black, valueX, lineY, Align)
                lineY = lineY + 5
            End If

            ' Same spaced-out label and raw value as the first branch.
            If blnhnensan = True Then
                g1.DrawString("年" & "　" & "産", fontSet, Brushes.Black, 14, lineY, Align) '年産
                g1.DrawString(dic("年産"), fontSet, Brushes.Black, valueX, lineY, Align)
                lineY = lineY + 5
            End If

            If blnhlotNo = True Then
                g1.DrawString("ロットNo", fontSet, Brushes.Black, 14, lineY, Align) 'ロット№
                g1.DrawString(dic("ロットNo"), fontSet, Brushes.Black, valueX, lineY, Align)
                lineY = lineY + 5
            End If

            ' The grade lookup uses the second variable set but the same MenuData1 search,
            ' full-width-to-half-width conversion and empty-name fallback.
            If blnhhini = True Then
                g1.DrawString("品" & "　" & "位", fontSet, Brushes.Black, 14, lineY, Align) '品位
                hiniName2 = ""
                For hiniIdx2 = 0 To UBound(MenuData1)
                    If Integer.TryParse(StrConv(dic("品位コード"), VbStrConv.Narrow), hiniCode2) Then
                        If MenuData1(hiniIdx2).lngCode = hiniCode2 Then
                            hiniName2 = MenuData1(hiniIdx2).strMeisyou
                            Exit For
                        End If
                    End If
                Next hiniIdx2
                g1.DrawString(hiniName2, fontSet, Brushes.Black, valueX, lineY, Align)
                lineY = lineY + 5
            End If

            ' The variety name is split after five characters or padded to two rows, exactly as in
            ' the first branch.
            If blnhhinsyu = True Then
                g1.DrawString("品" & "　" & "種", fontSet, Brushes.Black, 14, lineY, Align) '品種
                hinsyuName2 = ""
                For hinsyuIdx2 = 0 To UBound(MenuData2)
                    If Integer.TryParse(StrConv(dic("品種コード"), VbStrConv.Narrow), hinsyuCode2) Then
                        If MenuData2(hinsyuIdx2).lngCode = hinsyuCode2 Then
                            hinsyuName2 = MenuData2(hinsyuIdx2).strMeisyou
                            Exit For
                        End If
                    End If
                Next hinsyuIdx2
                If hinsyuName2.Length > 5 Then
                    g1.DrawString(hinsyuName2.Substring(0, 5), fontSet, Brushes.Black, New RectangleF(valueX, lineY, 35, 5), Align)
                    lineY = lineY + 5
                    g1.DrawString(hinsyuName2.Substring(5), fontSet, Brushes.Black, New RectangleF(valueX, lineY, 35, 5), Align)
                    lineY = lineY + 5
                Else
                    g1.DrawString(hinsyuName2, fontSet, Brushes.Black, New RectangleF(valueX, lineY, 35, 5), Align)
                    lineY = lineY + 5
                    lineY = lineY + 5
                End If
            End If

            If blnhFreeDate = True Then
                g1.DrawString(strJFreeDateN, fontSet, Brushes.Black, 14, lineY, Align) '自由項目
                If IsDate(dic("自由日付")) = True Then g1.DrawString(fncNullDateS(dic("自由日付"), "yyyy/MM/dd", ""), fontSet, Brushes.Black, valueX, lineY, Align)
                lineY = lineY + 5
            End If

            If blnhSyousuu1 = True Then
                g1.DrawString(strJSyousuu1N, fontSet, Brushes.Black, 14, lineY, Align) '自由項目
                g1.DrawString(dic("自由項目小数点１"), fontSet, Brushes.Black, valueX, lineY, Align)
                lineY = lineY + 5
            End If

            If blnhSyousuu2 = True Then
                g1.DrawString(strJSyousuu2N, fontSet, Brushes.Black, 14, lineY, Align) '自由項目
                g1.DrawString(dic("自由項目小数点２"), fontSet, Brushes.Black, valueX, lineY, Align)
                lineY = lineY + 5
            End If

            ' The free-item blocks repeat the label-row-then-indented-name layout, two rows each,
            ' against MenuData3 to MenuData6.
            If blnhkoumoku1 = True Then
                g1.DrawString(strJkoumoku1, fontSet, Brushes.Black, 14, lineY, Align) '項目１
                lineY = lineY + 5
                koumoku1Name2 = ""
                For koumoku1Idx2 = 0 To UBound(MenuData3)
                    If Integer.TryParse(StrConv(dic("自由項目１コード"), VbStrConv.Narrow), koumoku1Code2) Then
                        If MenuData3(koumoku1Idx2).lngCode = koumoku1Code2 Then
                            koumoku1Name2 = MenuData3(koumoku1Idx2).strMeisyou
                            Exit For
                        End If
                    End If
                Next koumoku1Idx2
                g1.DrawString(koumoku1Name2, fontSet, Brushes.Black, 18.5, lineY, Align)
                lineY = lineY + 5
            End If

            If blnhkoumoku2 = True Then
                g1.DrawString(strJkoumoku2, fontSet, Brushes.Black, 14, lineY, Align) '項目２
                lineY = lineY + 5
                koumoku2Name2 = ""
                For koumoku2Idx2 = 0 To UBound(MenuData4)
                    If Integer.TryParse(StrConv(dic("自由項目２コード"), VbStrConv.Narrow), koumoku2Code2) Then
                        If MenuData4(koumoku2Idx2).lngCode = koumoku2Code2 Then
                            koumoku2Name2 = MenuData4(koumoku2Idx2).strMeisyou
                            Exit For
                        End If
                    End If
                Next koumoku2Idx2
                g1.DrawString(koumoku2Name2, fontSet, Brushes.Black, 18.5, lineY, Align)
                lineY = lineY + 5
            End If

            If blnhkoumoku3 = True Then
                g1.DrawString(strJkoumoku3, fontSet, Brushes.Black, 14, lineY, Align) '項目３
                lineY = lineY + 5
                koumoku3Name2 = ""
                For koumoku3Idx2 = 0 To UBound(MenuData5)
                    If Integer.TryParse(StrConv(dic("自由項目３コード"), VbStrConv.Narrow), koumoku3Code2) Then
                        If MenuData5(koumoku3Idx2).lngCode = koumoku3Code2 Then
                            koumoku3Name2 = MenuData5(koumoku3Idx2).strMeisyou
                            Exit For
                        End If
                    End If
                Next koumoku3Idx2
                g1.DrawString(koumoku3Name2, fontSet, Brushes.Black, 18.5, lineY, Align)
                lineY = lineY + 5
            End If

            If blnhkoumoku4 = True Then
                g1.DrawString(strJkoumoku4, fontSet, Brushes.Black, 14, lineY, Align) '項目４
                lineY = lineY + 5
                koumoku4Name2 = ""
                For koumoku4Idx2 = 0 To UBound(MenuData6)
                    If Integer.TryParse(StrConv(dic("自由項目４コード"), VbStrConv.Narrow), koumoku4Code2) Then
                        If MenuData6(koumoku4Idx2).lngCode = koumoku4Code2 Then
                            koumoku4Name2 = MenuData6(koumoku4Idx2).strMeisyou
                            Exit For
                        End If
                    End If
                Next koumoku4Idx2
                ' The ten-character split keeps this block at three rows in all cases.
                If koumoku4Name2.Length > 10 Then
                    g1.DrawString(koumoku4Name2.Substring(0, 10), fontSet, Brushes.Black, New RectangleF(18.5, lineY, 50, 10), Align)
                    lineY = lineY + 5
                    g1.DrawString(koumoku4Name2.Substring(10), fontSet, Brushes.Black, New RectangleF(18.5, lineY, 50, 10), Align)
                    lineY = lineY + 5
                Else
                    g1.DrawString(koumoku4Name2, fontSet, Brushes.Black, New RectangleF(18.5, lineY, 50, 10), Align)
                    lineY = lineY + 5
                    lineY = lineY + 5
                End If
            End If

            fontSet.Dispose()
            ' The memo in this branch uses an 11pt font and is placed 4 units higher than in the
            ' first branch, at y 165, 170 and 171.
            fontSet = New Font("ＭＳ ゴシック", 11, FontStyle.Bold, GraphicsUnit.Point)

            If blnhmemo = True Then
                g1.DrawString("メ" & "　" & "モ :", fontSet, Brushes.Black, 17, 165, Align)
                ' The box spans y 170 to 192, still inside the outer frame that ends at 196.
                g1.DrawRectangle(PenStyle, 17.5F, 170, 58, 22) '外枠(四角)

                ' The memo text is wrapped and clipped in a 58 × 21 rectangle one unit inside the
                ' box.
                g1.DrawString(dic("メモ"), fontSet, Brushes.Black, New RectangleF(17.5, 171, 58, 21), Align)
            End If
        End If

        ' Only the local reference is released. The Graphics object still belongs to the print
        ' event and is not disposed here.
        g1 = Nothing


    End Sub


End Class
