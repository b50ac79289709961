' Draws the upper-right label area of a printed slip during a PrintPage event. Migiue2 rules the
' outer frame and prints strTanpyou2. It then uses iKomeType and iDataType to choose which field
' routine fills the left column and what vertical offset DrawSyokumi2 gets, and it can draw a QR
' code in the bottom-right cell. DrawSyokumi2 stacks up to five boxed measurement rows in the
' right column, picking rows from a bit mask chosen by cmdsw1. Migiue2 works on the class-level
' PenStyle, Align and fontSet, while DrawSyokumi2 builds and disposes its own pen, fonts and
' formats.
Imports ZXing
Imports S001.modS001
Imports S001.modS0011
Imports S001.modM001
Imports System.Drawing.Imaging
Imports CL_TanpyouPring

Partial Public Class frmTanpyouPring2
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' 成分値連記ラベルの作成
    ''' </summary>
    ''' <param name="dic"></param>
    ''' <param name="iKomeType"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Migiue2(ByRef e As System.Drawing.Printing.PrintPageEventArgs,
                        ByRef dic As Class_Dictionary,
                        iKomeType As Integer,
                        iDataType As Integer)
        ' The shared PenStyle is set to a thin solid black pen here, so the frame lines do not
        ' depend on whatever state it was left in.
        PenStyle.Width = 0.1
        PenStyle.DashStyle = Drawing2D.DashStyle.Solid
        Dim g As Graphics = e.Graphics
        PenStyle.Color = Color.Black

        ' フォントの作成
        Align.Alignment = StringAlignment.Near
        Align.LineAlignment = StringAlignment.Near
        ' fontSet is replaced on every call, and the previous font is disposed first so repeated
        ' pages do not leave undisposed font handles behind.
        If fontSet IsNot Nothing Then fontSet.Dispose()
        fontSet = New Font("ＭＳ ゴシック", 12, FontStyle.Bold, GraphicsUnit.Point)

        'ラベルの外枠
        g.DrawLine(PenStyle, 82, 20, 82, 113)
        ' The frame spans x 82 to 276.5 and y 20 to 113, with a header strip between y 20 and 28;
        ' 276.5 is also the right edge used for the date text and the right column.
        g.DrawLine(PenStyle, 276.5F, 20, 276.5F, 113)
        g.DrawLine(PenStyle, 82, 20, 276.5F, 20)
        g.DrawLine(PenStyle, 82, 28, 276.5F, 28)
        g.DrawLine(PenStyle, 82, 113, 276.5F, 113)

        ' 脱穀日時の行
        Align.Alignment = StringAlignment.Far
        Align.LineAlignment = StringAlignment.Near
        ' With Far alignment the point x 276.5 is the right edge, so strTanpyou2 ends flush with
        ' the frame's right side, at y 197 below the frame.
        g.DrawString(strTanpyou2, fontSet, Brushes.Black, 276.5, 197, Align)

        Align.Alignment = StringAlignment.Near

        ' Only the five branches that test QRCode_Show can set qrShow (rice cases 0 and 1, brown
        ' rice cases 0, 1 and 2), and each of them then draws the rows at offset 0; without QR,
        ' rice case 0 still uses 0 while the others use 7 or 10.
        Dim qrShow As Boolean = False
        If (iKomeType = 0) Then
            '米
            Select Case iDataType
                Case 0      '米
                    ' A divider at x 196 from y 20 to 113 splits the label into the field column
                    ' on the left and the 80.5-wide measurement column on the right.
                    g.DrawLine(PenStyle, 196, 20, 196, 113)
                    W_KomeKantei(e, dic)        '品種,集荷日時,概評
                    If (QRCode_Show) Then
                        qrShow = True
                        DrawSyokumi2(e, 0, dic)     '食味
                    Else
                        DrawSyokumi2(e, 0, dic)     '食味
                    End If

                Case 1      '米中
                    g.DrawLine(PenStyle, 196, 20, 196, 113)
                    W_Tyubun2(e, dic) '品種,生産者,集荷日時,中間貯留日時,農産物検査結果,概評
                    If (QRCode_Show) Then
                        qrShow = True
                        DrawSyokumi2(e, 0, dic)     '食味
                    Else
                        DrawSyokumi2(e, 10, dic)     '食味
                    End If

                Case 2      '米分
                    ' For the 分 layouts the divider stops at y 75 and a horizontal line closes the
                    ' right column there, so the measurement rows sit in a box above y 75.
                    g.DrawLine(PenStyle, 196, 20, 196, 75)
                    g.DrawLine(PenStyle, 196, 75, 276.5F, 75)
                    W_Syobun(e, dic)    '粒度,水分,灰分,遺伝子組換え,備考
                    DrawSyokumi2(e, 0, dic)     '食味
            End Select
        ElseIf (iKomeType = 1) Then
            '玄米
            Select Case iDataType
                Case 0      '玄米
                    g.DrawLine(PenStyle, 196, 20, 196, 113)
                    B_KomeKantei2(e, dic)   '品種,集荷日,判定結果
                    If (QRCode_Show) Then
                        qrShow = True
                        DrawSyokumi2(e, 0, dic)     '食味
                    Else
                        DrawSyokumi2(e, 7, dic)     '食味
                    End If

                Case 1      '玄米集
                    g.DrawLine(PenStyle, 196, 20, 196, 113)
                    B_Syuyou2(e, dic)   '品種,生産者,集荷日時,農産物検査結果
                    If (QRCode_Show) Then
                        qrShow = True
                        DrawSyokumi2(e, 0, dic)     '食味
                    Else
                        DrawSyokumi2(e, 10, dic)     '食味
                    End If

                Case 2      '玄米中

                    g.DrawLine(PenStyle, 196, 20, 196, 113)
                    B_Tyubun2(e, dic)   '品種,生産者,集荷日時,中間貯留日時,農産物検査成績結果,中間貯留成績
                    If (QRCode_Show) Then
                        qrShow = True
                        DrawSyokumi2(e, 0, dic)     '食味
                    Else
                        DrawSyokumi2(e, 10, dic)     '食味
                    End If

                Case 3      '玄米分
                    g.DrawLine(PenStyle, 196, 20, 196, 75)
                    g.DrawLine(PenStyle, 196, 75, 276.5F, 75)
                    B_Syobun2(e, dic)   '粒度,水分,灰分,整粒,未熟粒,死米,傷粒,腹白粒,発芽玄米,着色粒,くず米,虫害粒,カメムシ類,遺伝子組換え,備考
                    DrawSyokumi2(e, 0, dic)     '食味
            End Select
        ElseIf (iKomeType = 2) Then
            '大麦など
            Select Case iDataType - 1
                ' This branch selects on iDataType − 1, so iDataType 1 reaches case 0 (大), 2
                ' reaches 中 and 3 reaches 分; iDataType 0 or above 3 draws neither fields nor
                ' measurement rows.
                Case 0      '大
                    g.DrawLine(PenStyle, 196, 20, 196, 113)
                    J_Daibun(e, dic)        '品種,生産者,集荷日時,旧形質結果,旧概評
                    DrawSyokumi2(e, 11, dic)    '食味
                Case 1      '中
                    g.DrawLine(PenStyle, 196, 20, 196, 113)
                    J_Tyubun2(e, dic)       '品種,生産者,集荷日時,新鮮重量,中間貯留日時,形質結果,概評
                    DrawSyokumi2(e, 7, dic)     '食味
                Case 2      '分
                    g.DrawLine(PenStyle, 196, 20, 196, 75)
                    g.DrawLine(PenStyle, 196, 75, 276.5F, 75)
                    J_Syobun(e, dic)        '容積重,水分,灰分,たん白,綱もみ,買い上げ結果,留意事項
                    DrawSyokumi2(e, 0, dic)     '食味
            End Select
        ElseIf (iKomeType = 3) Then
            '成分値連記（前半のみ）
            g.DrawLine(PenStyle, 190, 20, 190, 113)
            ' The continuous-listing layout draws only the divider at x 190 and the measurement
            ' rows at offset 5, with no field routine.
            DrawSyokumi2(e, 5, dic)     '食味
        End If

        'QRコード表示（ラベルの右下）
        If qrShow = True Then
            ' ADDVAL starts at 0 and is passed to getQRコード選択 with iKomeType, then on to
            ' GetQRCodeString together with cmdsw1 and the dictionary.
            Dim ADDVAL As Integer = 0
            getQRコード選択(iKomeType, ADDVAL)
            Dim sCharCode As String = ""
            Dim fHeight As Single = 40
            Dim fMargin As Single = 2
            Dim Writer As BarcodeWriter

            'QRコードの基データ作成
            Dim sData As String = GetQRCodeString(cmdsw1, ADDVAL, dic, sCharCode)
            Dim bitmap As Bitmap = Nothing      '値が取得できなかったらnullのまま

            'データがあったときだけQRコード図形の生成処理を実施する
            g.DrawLine(PenStyle, 196, 70, 276.5F, 70)
            ' An empty sData skips encoding, leaving bitmap as Nothing so a white square is
            ' painted where the code would go; whatever sCharCode holds after GetQRCodeString
            ' becomes the encoder's character set.
            If (sData <> "") Then

                'QRコードの図形作成
                Writer = New BarcodeWriter
                ' The code is rendered at 1000×1000 pixels with no quiet zone and then scaled down
                ' to 40 units on the page; with ECI disabled no extended channel marker is written
                ' into the symbol.
                Writer.Format = BarcodeFormat.QR_CODE
                Writer.Options = New ZXing.QrCode.QrCodeEncodingOptions() With {
                    .DisableECI = True,
                    .CharacterSet = sCharCode,
                    .Width = 1000,
                    .Height = 1000,
                    .Margin = 0,
                    .NoPadding = True
                    }
                ' QR コードを書き込む。
                bitmap = Writer.Write(sData)
            End If

            'QRコードの描画処理
            g.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBilinear   '縮小図なので、印刷品質は最高にしないと荒くて表示できない
            ' The grey backing square is fHeight + fMargin = 42 units wide, centred in the
            ' 80.5-wide column and moved 2 right: x = 196 + (80.5 − 42) / 2 + 2 = 217.25, y = 113
            ' − 42 − 0.5 = 70.5, just above the bottom frame line at 113.
            g.FillRectangle(Brushes.LightGray, 196 + (80.5F - fHeight - fMargin) / 2 + 2, 113 - fHeight - fMargin - 0.5F, fHeight + fMargin, fHeight + fMargin)
            If (Not bitmap Is Nothing) Then
                ' The 40-unit image is inset by half the margin, x = 196 + (80.5 − 40) / 2 + 2 =
                ' 218.25 and y = 113 − 40 − 1 − 0.5 = 71.5, leaving a 1-unit grey border all
                ' round; the bitmap is disposed right after drawing.
                g.DrawImage(bitmap, 196 + (80.5F - fHeight) / 2 + 2, 113 - fHeight - fMargin / 2 - 0.5F, fHeight, fHeight)
                bitmap.Dispose()
            Else
                g.FillRectangle(Brushes.White, 196 + (80.5F - fHeight) / 2 + 2, 113 - fHeight - fMargin / 2 - 0.5F, fHeight, fHeight)
            End If

            'QRコード文字列
            Align.Alignment = StringAlignment.Near
            Align.LineAlignment = StringAlignment.Far
            ' The caption box starts at x 196, is 30 wide and has the same 42-unit height as the
            ' backing square from y 70; Far line alignment puts the text at its bottom, beside the
            ' code.
            g.DrawString("QRコード▶", fontSet, Brushes.Black, New RectangleF(196, 113 - fHeight - fMargin - 1, 30, fHeight + fMargin), Align)

        End If
        ' Whether or not the QR branch ran, the shared Align leaves with Near line alignment.
        Align.LineAlignment = StringAlignment.Near

        g = Nothing
    End Sub

    ''' <summary>
    '''食味、ｔ、aw  
    ''' </summary>
    ''' <param name="e"></param>
    ''' <param name="dic"></param>
    ''' <remarks></remarks>
    Private Sub DrawSyokumi2(ByRef e As System.Drawing.Printing.PrintPageEventArgs, ByRef iOffsetY As Integer, ByRef dic As Class_Dictionary)

        ' A local PenStyle is created here and disposed at the end, so drawing the rows does not
        ' change the shared pen that Migiue2 uses.
        Dim PenStyle As New Pen(Color.Black)
        PenStyle.Width = 0.1
        PenStyle.DashStyle = Drawing2D.DashStyle.Solid

        Dim g As Graphics = e.Graphics

        Dim sf As StringFormat = New StringFormat()
        sf.Alignment = StringAlignment.Far
        sf.LineAlignment = StringAlignment.Near
        ' sf right-aligns values so the given x is their right edge; sf2 left-aligns captions and
        ' does not clip them.
        Dim sf2 As StringFormat = New StringFormat(StringFormatFlags.NoClip)
        sf2.Alignment = StringAlignment.Near
        sf2.LineAlignment = StringAlignment.Near

        Dim font_Big = New Font("ＭＳ ゴシック", 12, FontStyle.Bold, GraphicsUnit.Point)

        Dim font_Small = New Font("ＭＳ ゴシック", 12, FontStyle.Bold, GraphicsUnit.Point)

        Dim pos_x As Single = 225
        Dim pos_y As Single = 0
        Dim iFlags As Byte = 0

        ' cmdsw1 chooses the bit mask of rows to print; any value outside 0–3 leaves iFlags at 0,
        ' so no rows are drawn.
        Select Case cmdsw1
            Case 0
                pos_y = iOffsetY + 34.5
                iFlags = MasFlags_W
            Case 1
                pos_y = iOffsetY + 29.0
                iFlags = MasFlags_B
            Case 2
                pos_y = iOffsetY + 29.0
                iFlags = MasFlags_J
            Case 3
                pos_y = iOffsetY + 29.0
                iFlags = MasFlags_O
        End Select
        ' The start height is recomputed from the mask alone, overriding what the Select assigned:
        ' all five bits set (31) starts at 29 + offset, any other mask at 34.5 + offset. Example:
        ' mask 31 with offset 0 puts rows at 29, 37, 45, 53 and 61, the last ending at 69, just
        ' above the QR divider at 70.
        pos_y = IIf(iFlags = 31, 29.0, 34.5) + iOffsetY

        '食味
        If (iFlags And 1) Then
            s = IIf(cmdsw1 <> 3, "食味値", MasName_Syokumi)
            If (cmdsw1 = 3) Then
                g.DrawString(s, font_Big, Brushes.Black, 193, 1.7 + pos_y, sf2)
            Else
                g.DrawString(s, font_Big, Brushes.Black, 198, 1.7 + pos_y, sf2)
            End If
            g.DrawString(dic("食味値"), font_Big, Brushes.Black, 252, 2 + pos_y, sf)
            g.DrawRectangle(PenStyle, 225, pos_y, 30, 8)
            pos_y = pos_y + 8
        End If

        'タンパク質とD/W/A
        If (iFlags And 2) Then
            ' Without the 食味 row the protein row moves down 3, which also lowers the D/W/A caption
            ' drawn 7 above this row's top.
            If ((iFlags And 1) = 0) Then pos_y += 3
            s = IIf(cmdsw1 <> 3, "タンパク質", MasName_Tanpaku)
            If (cmdsw1 = 3) Then
                g.DrawString(s, font_Small, Brushes.Black, 193, 1.7 + pos_y, sf2)
            Else
                g.DrawString(s, font_Small, Brushes.Black, 198, 1.7 + pos_y, sf2)
            End If
            g.DrawString(dic("タンパク質"), font_Big, Brushes.Black, 252, 2 + pos_y, sf)
            g.DrawRectangle(PenStyle, 225, pos_y, 30, 8)

            ' The D/W/A caption sits above its own 12-wide box at x 260–272, whose one-character
            ' value is right-aligned at 268.7.
            g.DrawString("D/W/A", font_Big, Brushes.Black, 260, -7 + pos_y, sf2)          'D/W/A
            g.DrawString(dic("DWA区分"), font_Big, Brushes.Black, 268.7, 2 + pos_y, sf)       'D/W/A記号（1字）
            g.DrawRectangle(PenStyle, 260, pos_y, 12, 8)                                 'D/W/A記号枠

            pos_y = pos_y + 8
        End If

        '水分
        If (iFlags And 4) Then
            s = IIf(cmdsw1 <> 3, "水分", MasName_Suibun)
            If (cmdsw1 = 3) Then
                g.DrawString(s, font_Big, Brushes.Black, 193, 1.7 + pos_y, sf2)
            Else
                g.DrawString(s, font_Big, Brushes.Black, 198, 1.7 + pos_y, sf2)
            End If
            g.DrawString(dic("水分"), font_Big, Brushes.Black, 252, 2 + pos_y, sf)
            g.DrawRectangle(PenStyle, 225, pos_y, 30, 8)
            pos_y = pos_y + 8
        End If

        If (iFlags And 8) Then
            s = IIf(cmdsw1 <> 3, "アミロース", MasName_Amylose)
            If (cmdsw1 = 3) Then
                g.DrawString(s, font_Small, Brushes.Black, 193, 1.7 + pos_y, sf2)
            Else
                g.DrawString(s, font_Small, Brushes.Black, 198, 1.7 + pos_y, sf2)
            End If
            g.DrawString(dic("アミロース"), font_Big, Brushes.Black, 252, 2 + pos_y, sf)
            g.DrawRectangle(PenStyle, 225, pos_y, 30, 8)
            pos_y = pos_y + 8
        End If

        ' The last row does not advance pos_y because nothing is drawn after it.
        If (iFlags And 16) Then
            s = IIf(cmdsw1 <> 3, "脂肪酸度", MasName_Shibousando)
            If (cmdsw1 = 3) Then
                g.DrawString(s, font_Big, Brushes.Black, 193, 1.7 + pos_y, sf2)
            Else
                g.DrawString(s, font_Big, Brushes.Black, 198, 1.7 + pos_y, sf2)
            End If
            g.DrawString(dic("脂肪酸度"), font_Big, Brushes.Black, 252, 2 + pos_y, sf)
            g.DrawRectangle(PenStyle, 225, pos_y, 30, 8)
        End If

        ' Every pen, font and format made in this method is disposed; g is only released, because
        ' the Graphics belongs to the print event.
        font_Small.Dispose()
        font_Big.Dispose()
        sf2.Dispose()
        sf.Dispose()
        PenStyle.Dispose()
        g = Nothing
    End Sub

End Class
