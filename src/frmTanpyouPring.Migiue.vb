' Draws a framed block of measurement data onto a page being printed. Migiue draws the outer frame
' and the strTanpyou2 text, then uses the two type codes to choose a divider layout and one of the
' W_, B_ or J_ writer routines. It then calls DrawSyokumi, which lays out a stack of labelled
' value boxes starting at a given vertical offset. When QRCode_Show is on for a layout that
' supports it, the stack starts at offset 0 and Migiue fills the lower right area with a QR code
' built with ZXing. Migiue changes the form-level PenStyle, Align and fontSet; DrawSyokumi shadows
' those names with its own local objects and disposes them. Both methods read cmdsw1.
Option Strict Off
Option Explicit On

Imports GrapeCity.Win.Editors
Imports FarPoint.Win.Spread
Imports System.Drawing.Printing

Partial Public Class frmTanpyouPring
    Inherits System.Windows.Forms.Form

#Region "米殻検定の印字"
    ''' <summary>
    ''' The first Select uses iKomeType and the nested Select uses iDataType. A pair with no
    ''' matching Case, such as iKomeType 2 with iDataType 0, draws only the frame and the text.
    ''' bPrint is set only in the five branches that check QRCode_Show.
    ''' </summary>
    Public Sub Migiue(ByRef e As System.Drawing.Printing.PrintPageEventArgs, ByRef dic As Class_Dictionary, ByVal iKomeType As Integer, ByVal iDataType As Integer)
        Dim g As Graphics
        Dim iCodeType As Integer
        Dim bPrint As Boolean
        Dim sstr As String
        Dim f As Single
        Dim h As Single

        PenStyle.Width = 0.1
        PenStyle.DashStyle = Drawing2D.DashStyle.Solid
        g = e.Graphics

        PenStyle.Color = Color.Black
        Align.Alignment = StringAlignment.Near
        Align.LineAlignment = StringAlignment.Near
        ' fontSet is a shared field, so the previous Font is disposed before it is replaced; this
        ' method runs again for each printed page.
        If fontSet IsNot Nothing Then fontSet.Dispose()
        fontSet = New System.Drawing.Font("ＭＳ ゴシック", 12, FontStyle.Bold, GraphicsUnit.Point)
        ' Frame from x 82 to 276.5 and y 20 to 113, with a header rule at y 28. The right edge,
        ' 276.5, is also the far-alignment anchor for strTanpyou2 below.
        g.DrawLine(PenStyle, 82, 20, 82, 113)
        g.DrawLine(PenStyle, 82 + 194.5F, 20, 82 + 194.5F, 113)
        g.DrawLine(PenStyle, 82, 20, 82 + 194.5F, 20)
        g.DrawLine(PenStyle, 82, 28, 82 + 194.5F, 28)
        g.DrawLine(PenStyle, 82, 113, 82 + 194.5F, 113)

        Align.Alignment = StringAlignment.Far
        Align.LineAlignment = StringAlignment.Near
        g.DrawString(strTanpyou2, fontSet, Brushes.Black, 82 + 194.5, 197, Align)

        Align.Alignment = StringAlignment.Near

        bPrint = False

        Select Case iKomeType
            Case 0
                Select Case iDataType
                    Case 0
                        g.DrawLine(PenStyle, 196, 20, 196, 113)
                        W_KomeKantei(e, dic)
                        If QRCode_Show = True Then
                            bPrint = True

                            DrawSyokumi(e, 0, dic)
                        Else
                            DrawSyokumi(e, 0, dic)
                        End If
                    Case 1
                        g.DrawLine(PenStyle, 196, 20, 196, 113)
                        W_Tyubun(e, dic)
                        If QRCode_Show = True Then
                            bPrint = True

                            DrawSyokumi(e, 0, dic)
                        Else
                            DrawSyokumi(e, 10, dic)
                        End If
                    Case 2
                        ' In these layouts the divider stops at y 75 and a horizontal rule closes
                        ' the right column, instead of the divider running down to the frame
                        ' bottom at 113.
                        g.DrawLine(PenStyle, 196, 20, 196, 75)
                        g.DrawLine(PenStyle, 196, 75, 196 + 80.5F, 75)

                        W_Syobun(e, dic)

                        DrawSyokumi(e, 0, dic)
                End Select
            Case 1
                Select Case iDataType
                    Case 0
                        g.DrawLine(PenStyle, 196, 20, 196, 113)
                        B_KomeKantei(e, dic)
                        If QRCode_Show = True Then
                            bPrint = True

                            DrawSyokumi(e, 0, dic)
                        Else
                            DrawSyokumi(e, 7, dic)
                        End If
                    Case 1
                        g.DrawLine(PenStyle, 196, 20, 196, 113)
                        B_Syuyou(e, dic)
                        If QRCode_Show = True Then
                            bPrint = True

                            DrawSyokumi(e, 0, dic)
                        Else
                            DrawSyokumi(e, 10, dic)
                        End If
                    Case 2
                        g.DrawLine(PenStyle, 196, 20, 196, 113)
                        B_Tyubun(e, dic)
                        If QRCode_Show = True Then
                            bPrint = True

                            DrawSyokumi(e, 0, dic)
                        Else
                            DrawSyokumi(e, 10, dic)
                        End If
                    Case 3
                        g.DrawLine(PenStyle, 196, 20, 196, 75)
                        g.DrawLine(PenStyle, 196, 75, 196 + 80.5F, 75)

                        B_Syobun(e, dic)

                        DrawSyokumi(e, 0, dic)
                End Select
            Case 2
                Select Case iDataType
                    Case 1
                        g.DrawLine(PenStyle, 196, 20, 196, 113)

                        J_Daibun(e, dic)
                        DrawSyokumi(e, 11, dic)

                    Case 2
                        g.DrawLine(PenStyle, 196, 20, 196, 113)

                        J_Tyubun(e, dic)
                        DrawSyokumi(e, 7, dic)
                    Case 3
                        g.DrawLine(PenStyle, 196, 20, 196, 75)
                        g.DrawLine(PenStyle, 196, 75, 196 + 80.5F, 75)

                        J_Syobun(e, dic)

                        DrawSyokumi(e, 0, dic)
                End Select
            Case 3
                ' This is the only case that ignores iDataType and puts the divider at x 190. In
                ' DrawSyokumi, labels start at x 193 when cmdsw1 is 3.
                g.DrawLine(PenStyle, 190, 20, 190, 113)
                DrawSyokumi(e, 5, dic)
        End Select

        If bPrint = True Then
            iCodeType = 0

            ' iCodeType starts at 0 and goes to getQRコード選択, and whatever it holds afterwards is
            ' used to build the QR text.
            getQRコード選択(iKomeType, iCodeType)

            Dim ss As String

            sstr = ""

            f = 40
            h = 2

            ' An empty result means there is nothing to encode, and the code box is left blank
            ' white. The value of sstr after this call is used as the ZXing character set.
            ss = GetQRCodeString(cmdsw1, iCodeType, dic, sstr)

            Dim b_QRURL As Image : b_QRURL = Nothing

            ' Rule that separates the value stack above from the QR area below. With offset 0 and
            ' all five boxes drawn, the stack runs from y 29 to 69, which stays above this line at
            ' 70.
            g.DrawLine(PenStyle, 196, 70, 196 + 80.5F, 70)


            If ss <> "" Then '印字対象データ有
                Dim bcw = New ZXing.BarcodeWriter
                bcw.Format = ZXing.BarcodeFormat.QR_CODE 'QRコード
                ' Margin 0 and NoPadding give a 1000x1000 bitmap with no quiet zone. It is later
                ' shrunk to 40x40, which is why bilinear interpolation is set before drawing.
                bcw.Options = New ZXing.QrCode.QrCodeEncodingOptions With {
                    .DisableECI = True,
                    .CharacterSet = sstr,
                    .Width = 1000,
                    .Height = 1000,
                    .Margin = 0,
                    .NoPadding = True
                }
                'コンテンツの作成
                b_QRURL = bcw.Write(ss)
            End If

            g.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBilinear
            ' f is the code size (40) and h is the gray border (2). Gray square: x = 196 + (80.5 -
            ' 42) / 2 + 2 = 217.25, y = 113 - 42 - 0.5 = 70.5, size 42. Code image: x = 218.25, y
            ' = 71.5, size 40. That leaves a 1-unit gray border on each side, with the bottom at
            ' 112.5, just above the frame line.
            g.FillRectangle(Brushes.LightGray, 196 + (80.5F - f - h) / 2 + 2, 113 - f - h - 0.5F, f + h, f + h)
            If b_QRURL IsNot Nothing Then
                g.DrawImage(b_QRURL, 196 + (80.5F - f) / 2 + 2, 113 - f - h / 2 - 0.5F, f, f)
                b_QRURL.Dispose()
            Else
                g.FillRectangle(Brushes.White, 196 + (80.5F - f) / 2 + 2, 113 - f - h / 2 - 0.5F, f, f)
            End If
            Align.Alignment = StringAlignment.Near
            Align.LineAlignment = StringAlignment.Far
            ' The label is bottom-aligned in a 30-wide column to the left of the code, spanning
            ' the same 42-unit height as the gray square.
            g.DrawString("QRコード▶", fontSet, Brushes.Black, New RectangleF(196, 113 - f - h - 1, 30, f + h), Align)

        End If

        ' Restores the shared Align to top alignment so that later drawing that uses the field is
        ' not bottom-aligned.
        Align.LineAlignment = StringAlignment.Near

        g = Nothing

    End Sub
    ''' <summary>
    ''' iMasf bits choose which rows appear, in a fixed order: bit 0x1, 0x2, 0x4, 0x8, 0x10. Each
    ''' row is a label at x 198 (193 when cmdsw1 is 3) and a value right-aligned at x 252 inside an
    ''' 8-high box at x 225. Each row except the last moves f down by 8.
    ''' </summary>
    Public Sub DrawSyokumi(ByRef e As System.Drawing.Printing.PrintPageEventArgs, ByRef iOffsetY As Integer, ByRef dic As Class_Dictionary)
        Dim g As Graphics
        Dim PenStyle As Pen
        Dim fontSet As Font
        Dim fontSet2 As Font
        Dim Align As StringFormat
        Dim Align2 As StringFormat
        Dim iMasf As Byte
        Dim fx As Single
        Dim f As Single


        g = e.Graphics
        PenStyle = New Pen(Color.Black)
        PenStyle.Width = 0.1
        PenStyle.DashStyle = Drawing2D.DashStyle.Solid

        Align2 = New StringFormat
        Align2.Alignment = StringAlignment.Far
        Align2.LineAlignment = StringAlignment.Near

        Align = New StringFormat(StringFormatFlags.NoClip)
        Align.Alignment = StringAlignment.Near
        Align.LineAlignment = StringAlignment.Near
        fontSet = New System.Drawing.Font("ＭＳ ゴシック", 12, FontStyle.Bold, GraphicsUnit.Point)
        fontSet2 = New System.Drawing.Font("ＭＳ ゴシック", 12, FontStyle.Bold, GraphicsUnit.Point)
        fx = 225
        f = 0
        iMasf = 0


        ' cmdsw1 chooses which mask field applies. The starting y set in this Select is replaced
        ' by the assignment below.
        Select Case cmdsw1
            Case 0
                f = iOffsetY + 34.5
                iMasf = MasFlags_W
            Case 1
                f = iOffsetY + 29
                iMasf = MasFlags_B
            Case 2
                f = iOffsetY + 29
                iMasf = MasFlags_J
            Case 3
                f = iOffsetY + 29
                iMasf = MasFlags_O
        End Select

        ' Starts at 29 only when all five bits are set (31), otherwise at 34.5, then adds the
        ' offset. For example, mask 31 with offset 10 puts the boxes at 39, 47, 55, 63 and 71.
        f = IIf(iMasf = 31, 29.0, 34.5) + iOffsetY

        If (iMasf And &H1) <> 0 Then '食味値
            ' Fixed labels are used unless cmdsw1 is 3, in which case the MasName_ fields supply
            ' the text. The result goes into s, which is not a local variable of this method.
            s = IIf(cmdsw1 <> 3, "食味値", MasName_Syokumi)
            If cmdsw1 = 3 Then
                g.DrawString(s, fontSet, Brushes.Black, 193, 1.7 + f, Align)
            Else
                g.DrawString(s, fontSet, Brushes.Black, 198, 1.7 + f, Align)
            End If
            g.DrawString(dic("食味値"), fontSet, Brushes.Black, 252, 2 + f, Align2)
            g.DrawRectangle(PenStyle, 225, f, 30, 8)
            f = f + 8
        End If
        If (iMasf And &H2) <> 0 Then '蛋白質(内容文字サイズも）
            ' When the 0x1 row is absent, an extra 3 is added. For example, mask 6 with offset 0
            ' gives f = 34.5 + 3 = 37.5 for the protein box and 45.5 for the moisture box.
            If (iMasf And &H1) = 0 Then f = f + 3
            s = IIf(cmdsw1 <> 3, "タンパク質", MasName_Tanpaku)
            If cmdsw1 = 3 Then
                g.DrawString(s, fontSet2, Brushes.Black, 193, 1.7 + f, Align)
            Else
                g.DrawString(s, fontSet2, Brushes.Black, 198, 1.7 + f, Align)
            End If
            g.DrawString(dic("タンパク質"), fontSet, Brushes.Black, 252, 2 + f, Align2)
            g.DrawRectangle(PenStyle, 225, f, 30, 8)
            ' The D/W/A caption is drawn 7 above the row, over a second 12-wide box at x 260. The
            ' DWA区分 value is right-aligned at 268.7 inside that box.
            g.DrawString("D/W/A", fontSet, Brushes.Black, 260, -7 + f, Align)
            g.DrawString(dic("DWA区分"), fontSet, Brushes.Black, 268.7, 2 + f, Align2)
            g.DrawRectangle(PenStyle, 260, f, 12, 8)
            f = f + 8
        End If
        If (iMasf And &H4) <> 0 Then '水分
            s = IIf(cmdsw1 <> 3, "水分", MasName_Suibun)
            If cmdsw1 = 3 Then
                g.DrawString(s, fontSet, Brushes.Black, 193, 1.7 + f, Align)
            Else
                g.DrawString(s, fontSet, Brushes.Black, 198, 1.7 + f, Align)
            End If
            g.DrawString(dic("水分"), fontSet, Brushes.Black, 252, 2 + f, Align2)
            g.DrawRectangle(PenStyle, 225, f, 30, 8)
            f = f + 8
        End If
        If (iMasf And &H8) <> 0 Then 'アミロース
            s = IIf(cmdsw1 <> 3, "アミロース", MasName_Amylose)
            If cmdsw1 = 3 Then
                g.DrawString(s, fontSet2, Brushes.Black, 193, 1.7 + f, Align)
            Else
                g.DrawString(s, fontSet2, Brushes.Black, 198, 1.7 + f, Align)
            End If
            g.DrawString(dic("アミロース"), fontSet, Brushes.Black, 252, 2 + f, Align2)
            g.DrawRectangle(PenStyle, 225, f, 30, 8)
            f = f + 8
        End If
        If (iMasf And &H10) <> 0 Then '脂肪酸度
            s = IIf(cmdsw1 <> 3, "脂肪酸度", MasName_Shibousando)
            If cmdsw1 = 3 Then
                g.DrawString(s, fontSet, Brushes.Black, 193, 1.7 + f, Align)
            Else
                g.DrawString(s, fontSet, Brushes.Black, 198, 1.7 + f, Align)
            End If
            g.DrawString(dic("脂肪酸度"), fontSet, Brushes.Black, 252, 2 + f, Align2)
            ' Last possible row, so f is not advanced.
            g.DrawRectangle(PenStyle, 225, f, 30, 8)

        End If

        PenStyle.Dispose()
        fontSet.Dispose()
        fontSet2.Dispose()
        Align.Dispose()
        Align2.Dispose()

        g = Nothing
    End Sub
#End Region
End Class
