' Draws a bar chart of a Decimal array into a PictureBox and handles this form's tab, option and
' ribbon clicks. HyoKensaku3 reads the range and step from the shared fields txt3, txt4 and txt2,
' and reuses the shared Align, PenStyle and fontSet objects. Tab and option clicks all call
' GraphSakusei. The ribbon handler closes the form, opens a one-page landscape A4 preview of pdc1,
' or shows a settings dialog and calls GraphSakusei again only if the range fields changed.
Imports GrapeCity.Win.PlusPak
Imports GrapeCity.Win.Editors
Imports GrapeCity.Win.Buttons
Imports System.Resources
Imports System.Drawing.Text
Imports ADODB
Imports ADOX
Imports System.IO.MemoryMappedFiles
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports System.Drawing.Drawing2D
Imports FarPoint.Win
Imports FarPoint.Win.Spread.Model
Imports zxing

Imports System.IO.Ports
Imports System.Management
Imports System.Threading.Timer

Partial Public Class frmS003
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws one bar per step from txt3 to txt4, scaled to the largest value in that range. The
    ''' array is indexed in tenths relative to txt3, so it needs at least (txt4 - txt3) * 10 + 1
    ''' elements, and txt2 must be above zero for the loops to advance.
    ''' </summary>
    Public Sub HyoKensaku3(ByVal vd As PictureBox, ByVal KensakuDataHyo2() As Decimal)                '最小二乗法の場合用
        'PictureBoxの表示先をビットマップとする
        Dim img As Image = New Bitmap(vd.Width, vd.Height)
        Dim oldImg As Image = vd.Image
        vd.Image = img
        If oldImg IsNot Nothing Then oldImg.Dispose()

        'PictureBoxの描画先を作成する
        Dim g As Graphics = Graphics.FromImage(vd.Image)
        Dim zz As Double

        Dim G_Mag As Single = 0.7                          'Ｘ軸の縮尺
        Dim G_Mag2 As Single = 0.44                        'Ｙ軸の縮尺

        Align.LineAlignment = StringAlignment.Near              'Near:文字の上揃え
        Align.Alignment = StringAlignment.Center                'Center:文字の中央揃え
        g.Clear(Color.White)
        ' Moves the origin to (77, 440) px, so the chart is drawn upward with negative Y from this
        ' baseline.
        g.TranslateTransform(110 * G_Mag, 1000 * G_Mag2)                       ' グラフの位置

        Dim Sw1 As Long
        Sw1 = 0
' The jump target sits after Clear and TranslateTransform, so a restart does not move the origin
' a second time; the image is cleared before the jump. Sw1 is set to 1 before the jump, so the restart
' happens at most once.
Start1:                                                                'やり直しの場合
        With g                                                                 'graphics

            .PageUnit = GraphicsUnit.Pixel

            Dim i As Double
            Dim Kaku As Double
            Dim T_Max As Double
            Dim MoziX, MoziY As String

            Dim Aa As Decimal
            Dim Plus1 As Decimal

            Dim j_up As Decimal
            Dim Count7, Moji7 As Decimal

            ' T_Max starts at 0, so negative values are ignored and an all-zero or all-negative
            ' range leaves it at 0.
            For i = txt3 * 10 To txt4 * 10
                If T_Max < KensakuDataHyo2(i - (txt3 * 10)) Then    '目的長(mV)よりも大きい場合
                    T_Max = KensakuDataHyo2(i - (txt3 * 10))
                End If
            Next
            fontSet = New Font("ＭＳ ゴシック", 14, FontStyle.Bold, GraphicsUnit.Point)
            PenStyle.Color = Color.Black
            PenStyle.Width = 0
            PenStyle.DashStyle = DashStyle.Dot

            Align.Alignment = StringAlignment.Far               'StringAlignment.Far(右に整列)

            ' The last threshold passed wins; for example, T_Max = 450 passes 300 but not 600, so
            ' Kaku = 100 and the labels are 0, 100, 200, 300 and 400.
            Kaku = 1                             '最初の補正係数
            If T_Max > 10 Then
                Kaku = 2
            End If

            If T_Max > 30 Then
                Kaku = 10
            End If
            If T_Max > 60 Then
                Kaku = 20
            End If
            If T_Max > 300 Then
                Kaku = 100
            End If
            If T_Max > 600 Then
                Kaku = 200
            End If
            If T_Max > 3000 Then
                Kaku = 2000
            End If

            If T_Max > 30000 Then
                Kaku = 20000
            End If

            If T_Max = 0 Then
                zz = 0
            Else
                zz = 1000 / T_Max
            End If

            ' A label for value v sits at y = -1000·v / (T_Max·2.45), which puts the top value
            ' near -408 px, close to the full bar height of 920 × 0.44 ≈ 405 px.
            For i = 0 To T_Max Step Kaku
                .DrawString(i, fontSet, Brushes.Black, -15 * G_Mag, CSng(-(zz * i) / 2.45), Align)
            Next
            PenStyle.Width = 0
            PenStyle.DashStyle = DashStyle.Solid
            PenStyle.Brush = Brushes.Black
            PenStyle.Color = Color.Black

            Plus1 = txt4 - txt3                                   'X軸データ個数
            For i = txt3 * 10 To txt4 * 10 Step txt2 * 10

                Aa = i / 10

                ' G_Mag cancels out, so a bar starts at 1061 / (Plus1 + txt2) × (x − txt3) and is
                ' 1061 × txt2 / (Plus1 + txt2) wide; with txt3 = 0, txt4 = 10 and txt2 = 1 that
                ' gives 11 bars about 96.5 units wide, spanning 742.7 px after the ×0.7 below.
                MoziX = 1061 / ((Plus1 + txt2) * G_Mag) * ((i / 10) - txt3) * G_Mag
                MoziY = 1061 / ((Plus1 + txt2) * G_Mag) * ((i / 10 - txt3 + txt2) * G_Mag)

                ' Bar height is the value's share of T_Max times 920 × 0.44 px, and the rectangle
                ' starts at minus that height so it rises from the baseline.
                If T_Max = 0 OrElse KensakuDataHyo2(i - (txt3 * 10)) = 0 Then
                    zz = 0
                Else
                    zz = KensakuDataHyo2(i - (txt3 * 10)) / T_Max
                End If

                fontSet = New Font("MS ゴシック", 16, FontStyle.Regular, GraphicsUnit.Point)
                .FillRectangle(Brushes.Red, CSng(MoziX) * G_Mag, -CSng(920 * zz) * G_Mag2, CSng(CDbl(MoziY) - CDbl(MoziX)) * G_Mag, CSng(920 * zz) * G_Mag2)
                .DrawRectangle(PenStyle, CSng(MoziX) * G_Mag, -CSng(920 * zz) * G_Mag2, CSng(CDbl(MoziY) - CDbl(MoziX)) * G_Mag, CSng(920 * zz) * G_Mag2)
            Next

            ' Count7 is in tenths and runs 100, 50, 10, 5, 1 (10, 5, 1, 0.5 and 0.1 units) because
            ' it is divided alternately by 2 and 5. j_up is not reset between passes, so labels
            ' from coarser passes are redrawn and counted again. For txt3 = 0, txt4 = 20 and txt2
            ' = 1, the first pass draws 0, 10 and 20, and the second draws 0, 5, 10, 15 and 20,
            ' which makes eight and stops.
            Count7 = 100
            Moji7 = 2
            j_up = 0
            Do
                For i = txt3 * 10 To txt4 * 10 Step txt2 * 10

                    If Sw1 = 0 Then
                        Aa = i / 10
                    Else
                        ' Parsing the formatted text back into a Decimal keeps one decimal place,
                        ' so after the restart every label prints one digit after the point, such
                        ' as 2.0 and 2.5.
                        Aa = Format(i / 10, "0.0")
                    End If

                    MoziX = 1060 / (Plus1 + txt2) * ((i / 10) - txt3) * G_Mag
                    MoziY = 1060 / (Plus1 + txt2) * (i / 10 - txt3 + txt2) * G_Mag

                    If i Mod Count7 = 0 Then
                        fontSet = New Font("MS ゴシック", 14, FontStyle.Regular, GraphicsUnit.Point)
                        Align.LineAlignment = StringAlignment.Center
                        ' The label's top-left corner is placed 10 px left of the bar's midpoint,
                        ' on the axis line.
                        .DrawString(Aa, fontSet, Brushes.Black, CSng(CDbl(MoziX) + (CDbl(MoziY) - CDbl(MoziX)) / 2 - 10), 0)
                        j_up = j_up + 1

                        ' The first fractional label on the first attempt forces a full redraw in
                        ' the one-decimal form, so integer and fractional labels match.
                        If Not Aa = Int(Aa) And Sw1 = 0 Then
                            Sw1 = 1
                            .Clear(Color.White)
                            GoTo Start1
                        End If
                    End If

                Next
                Count7 = Count7 / Moji7
                If Moji7 = 2 Then
                    Moji7 = 5
                Else
                    Moji7 = 2
                End If
                If Count7 < 1 Then
                    Exit Do
                End If
            Loop Until j_up > 6                              '７つ以上の目盛りなら

            PenStyle.Width = 2
            PenStyle.DashStyle = DashStyle.Solid
            PenStyle.Brush = Brushes.Black
            PenStyle.Color = Color.Black

            ' The X axis spans 770 px along the baseline and the Y axis rises 404.8 px, matching
            ' the tallest bar.
            .DrawLine(PenStyle, 0 * G_Mag, 0 * G_Mag2, 1100 * G_Mag, 0 * G_Mag2)          'X軸
            .DrawLine(PenStyle, 0 * G_Mag, -920 * G_Mag2, 0 * G_Mag, 0 * G_Mag2)            'Y軸

        End With
        g.Dispose()

    End Sub

    Private Sub frmS003_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Closes the recordset and shows the list form again when this form closes.
        Rs4.Close()

        frmMainIchiran.Show()
    End Sub

    Private Sub SSActiveTabs1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SSActiveTabs1_0.Click, SSActiveTabs1_1.Click
        ' Tab changes and every option button below only call GraphSakusei.
        GraphSakusei()
    End Sub

    Private Sub SSOption2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SSOption2_0.Click, SSOption2_1.Click, SSOption2_2.Click, SSOption2_3.Click, SSOption2_4.Click, SSOption2_5.Click, SSOption2_6.Click, SSOption2_7.Click, SSOption2_8.Click, SSOption2_9.Click, SSOption2_10.Click, SSOption2_11.Click
        GraphSakusei()
    End Sub

    Private Sub SSOption3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SSOption3_0.Click, SSOption3_1.Click, SSOption3_2.Click, SSOption3_3.Click, SSOption3_4.Click, SSOption3_5.Click, SSOption3_6.Click, SSOption3_7.Click

        GraphSakusei()
    End Sub

    Private Sub SSOption4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SSOption4_2.Click, SSOption4_3.Click, SSOption4_6.Click, SSOption4_7.Click
        GraphSakusei()
    End Sub

    Private Sub SSOption5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SSOption5_0.Click, SSOption5_1.Click, SSOption5_2.Click, SSOption5_3.Click, SSOption5_6.Click, SSOption5_7.Click, SSOption5_8.Click, SSOption5_9.Click, SSOption5_10.Click
        GraphSakusei()
    End Sub

    Private Sub SSRibbon1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SSRibbon1_2.Click, SSRibbon1_4.Click, SSRibbon1_5.Click
        Dim shapeButton4 As GrapeCity.Win.Buttons.GcShapeButton = DirectCast(sender, GrapeCity.Win.Buttons.GcShapeButton)
        ' The USB key check runs before every button's action, closing included.
        Call Check_USBKEY()                   'USBが挿入されているか？

        Me.Cursor = Cursors.WaitCursor

        Select Case shapeButton4.Name
            Case "SSRibbon1_2"       '終了
                Me.Close()
                Me.Dispose()
                GC.Collect()
                Exit Sub

            Case "SSRibbon1_4"                              '単票印刷-----------------------------
                If Not fnc_PrinterChk() Then
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If
                Dim hDevMode As IntPtr = IntPtr.Zero
                Dim hDevNames As IntPtr = IntPtr.Zero
                Try
                    ' GetHdevmode and GetHdevnames return global-memory copies that the caller
                    ' must release, and the Finally block frees them even if a Set call throws.
                    hDevMode = pdc1.PrinterSettings.GetHdevmode()
                    hDevNames = pdc1.PrinterSettings.GetHdevnames()
                    Me.pdc1.DefaultPageSettings.SetHdevmode(hDevMode)
                    Me.pdc1.DefaultPageSettings.PrinterSettings.SetHdevnames(hDevNames)
                    Me.pdc1.PrinterSettings.SetHdevmode(hDevMode)
                    Me.pdc1.PrinterSettings.SetHdevnames(hDevNames)
                Finally
                    If hDevMode <> IntPtr.Zero Then
                        GlobalFree(hDevMode)
                    End If
                    If hDevNames <> IntPtr.Zero Then
                        GlobalFree(hDevNames)
                    End If
                End Try

                '-----------------------------
                If GraphGazo = 0 Then
                    ' A GraphGazo value other than 0 or 1 leaves the document name unchanged.
                    pdc1.DocumentName = "単票印刷(グラフ)印刷"
                ElseIf GraphGazo = 1 Then
                    pdc1.DocumentName = "単票印刷(画像)印刷"
                End If

                Dim printpre As New frmS0021
                'プレビュー画面-------------------------------------------------------------------

                For Each ps As System.Drawing.Printing.PaperSize In pdc1.PrinterSettings.PaperSizes   'A4横に設定　
                    ' Takes the first A4 size the printer reports; if there is none, the current
                    ' paper stays but the page still turns landscape.
                    If ps.Kind = System.Drawing.Printing.PaperKind.A4 Then
                        pdc1.DefaultPageSettings.PaperSize = ps
                        Exit For
                    End If
                Next
                pdc1.DefaultPageSettings.Landscape = True

                '用紙縮小----------------------------------
                printpre.ppc1.Zoom = 0.6                   '0.6は適当

                '------------------------
                If printpre.ptg1.PrinterSettings.PrinterName = "" Then
                    ' An empty printer name on the new preview's print control means no default
                    ' printer, so the preview is discarded before any document is attached.
                    Call setMessage(1, "通常使うプリンタが選択されていません。")
                    printpre.Dispose()
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If

                If InsatuFlg = 1 Then
                    Call setMessage(1, "条件に合うレコードがないため印刷できません。")
                    printpre.Dispose()
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If

                printpre.ptg1.Document = pdc1
                printpre.ppc1.Document = pdc1

                ' The preview is fixed to one page: the counter reads 1 of 1 and all navigation is
                ' disabled.
                printpre.BindingNavigatorCountItem.Text = "/" & 1
                printpre.BindingNavigatorPositionItem.Text = 1
                printpre.BindingNavigatorMoveLastItem.Enabled = False

                printpre.BindingNavigatorMoveFirstItem.Enabled = False
                printpre.BindingNavigatorMoveNextItem.Enabled = False
                printpre.BindingNavigatorMovePreviousItem.Enabled = False
                printpre.BindingNavigatorPositionItem.ReadOnly = True

                printpre.ShowDialog(Me)

                printpre.Dispose()
                printpre.ptg1.Document = Nothing
                printpre.ppc1.Document = Nothing
                printpre = Nothing

            Case "SSRibbon1_5"                  'グラフ設定
                frmS0035.ShowDialog(Me)                              '自動換算点データ用
                frmS0035.Dispose()
                GC.Collect()

                ' Redraws only when txt2, txt3 or txt4 differs from its text box after the dialog
                ' closes, so an unchanged setting skips the redraw.
                If Not txt2 = Text1_2.Text Or Not txt3 = Text1_3.Text Or Not txt4 = Text1_4.Text Then
                    Call GraphSakusei()
                End If

        End Select
        Me.Cursor = Cursors.Default
    End Sub

End Class
