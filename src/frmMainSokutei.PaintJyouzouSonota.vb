' Renders two result panels of the measurement screen: a brewing-rice grain classification grid
' and a block of taste-meter results. Every value comes from a Class_Dictionary keyed by Japanese
' item names. The two frame paint handlers draw date headers through helper routines and then the
' taste block through 食味判定値_Paint. The scrollable panel's handler passes its scroll offset to
' Draw_醸造小分類, which lays out 13 label rows with three value columns. Both drawing methods build
' their own fonts and string formats on each call and dispose of them before returning, and the
' form-level value cmdsw1 decides which taste rows appear.
Option Strict Off
Option Explicit On

Imports GrapeCity
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports zxing
Imports System.Management


Partial Public Class frmMainSokutei
    Inherits System.Windows.Forms.Form

#Region "変数定義"
#End Region

    ''' <summary>
    ''' Frame paint for the brewing classification view. The grain-analyser and taste-meter date
    ''' headers are drawn at y 16, at x 200 and 470, and the taste block is drawn with the
    ''' fatty-acid row allowed and a horizontal offset of 20.
    ''' </summary>
    Private Sub Frame_醸造小分類_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles Frame_醸造小分類.Paint
        ' -------------------------------------------------------------------------------
        ' 機能説明  : 処理実行中の枠線描画処理
        ' -------------------------------------------------------------------------------
        '描画
        Call 穀粒判別器_日付_Paint(dic分類, e.Graphics, 200, 16)
        Call 食味計_日付_Paint(dic分類, e.Graphics, 470, 16)
        Call 食味判定値_Paint(dic分類, True, e.Graphics, 20)
    End Sub

    Private Sub Panel_醸造小分類_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles Panel_醸造小分類.Paint
        ' The panel's vertical scroll value becomes the drawing offset, so the grid moves up by
        ' exactly the scrolled distance; with the bar at 50, the first row is drawn at y -50 and
        ' is out of view.
        Call Draw_醸造小分類(dic分類, e.Graphics, Panel_醸造小分類.VerticalScroll.Value)
    End Sub

    ''' <summary>
    ''' Every row is 25 px high (rcText.Height), labels take the first 88 px and each value cell is
    ''' 73 px wide, so the unscrolled grid measures 307 by 325 px.
    ''' </summary>
    Public Sub Draw_醸造小分類(ByRef dic As Class_Dictionary, ByRef g As System.Drawing.Graphics, ByRef vPos As Single)
        ' Shifting the origin up by vPos keeps every later coordinate relative to the unscrolled
        ' content; the translation is not undone before returning, so anything drawn afterwards on
        ' the same g is shifted too.
        g.TranslateTransform(0, -vPos)

        Const iTitleSize As Integer = 14
        Dim rcTextVertical As Rectangle
        Dim fontTitle As Font
        ' Sizing the font in pixels rather than points ties the text height directly to the 25 px
        ' row pitch used below.
        fontTitle = New Font("MS UI Gothic", iTitleSize, FontStyle.Bold, GraphicsUnit.Pixel)
        Dim iLeft As Integer = 0
        Dim iTop As Integer = 0
        Dim strFormatCenter As New StringFormat
        strFormatCenter.Alignment = StringAlignment.Center
        strFormatCenter.LineAlignment = StringAlignment.Center
        Dim strFormatRight As New StringFormat
        strFormatRight.Alignment = StringAlignment.Far
        strFormatRight.LineAlignment = StringAlignment.Center
        Dim strFormatKeta2 As New StringFormat
        strFormatKeta2.Alignment = StringAlignment.Near
        strFormatKeta2.LineAlignment = StringAlignment.Center

        ' rcText supplies the value-cell size (73 x 25) and the row pitch; rcTitle supplies the 88
        ' px label width that places the first value column.
        Dim rcText As New RectangleF(0, 0, 73, 25)
        Dim rcTitle As New RectangleF(0, 0, 88, 24)

        Dim rcMain As RectangleF = Nothing
        rcMain = rcTitle
        ' Labels start 2 px in from the grid corner and move down one row pitch each, so label k
        ' sits at y 2 + 25k, e.g. 胴割粒 (k = 12) at 302.
        rcMain.X = rcMain.X + iLeft + 2
        rcMain.Y = rcMain.Y + iTop + 2

        g.DrawString("心白整粒", fontTitle, Brushes.Black, rcMain, strFormatKeta2)
        rcMain.Y = rcMain.Y + rcText.Height
        g.DrawString("無心白整粒", fontTitle, Brushes.Black, rcMain, strFormatKeta2)
        rcMain.Y = rcMain.Y + rcText.Height

        ' The leading full-width space indents this label; its row, index 2, is the only one whose
        ' cells get no boxes in the loop below.
        g.DrawString("　☆心白率", fontTitle, Brushes.Black, rcMain, strFormatKeta2)
        rcMain.Y = rcMain.Y + rcText.Height
        g.DrawString("心白他未", fontTitle, Brushes.Black, rcMain, strFormatKeta2)
        rcMain.Y = rcMain.Y + rcText.Height
        g.DrawString("青未熟粒", fontTitle, Brushes.Black, rcMain, strFormatKeta2)
        rcMain.Y = rcMain.Y + rcText.Height
        g.DrawString("無心白他未", fontTitle, Brushes.Black, rcMain, strFormatKeta2)
        rcMain.Y = rcMain.Y + rcText.Height
        g.DrawString("砕粒", fontTitle, Brushes.Black, rcMain, strFormatKeta2)
        rcMain.Y = rcMain.Y + rcText.Height
        g.DrawString("その他被害粒", fontTitle, Brushes.Black, rcMain, strFormatKeta2)
        rcMain.Y = rcMain.Y + rcText.Height
        g.DrawString("青死米", fontTitle, Brushes.Black, rcMain, strFormatKeta2)
        rcMain.Y = rcMain.Y + rcText.Height
        g.DrawString("白死米", fontTitle, Brushes.Black, rcMain, strFormatKeta2)
        rcMain.Y = rcMain.Y + rcText.Height
        g.DrawString("全面着色粒", fontTitle, Brushes.Black, rcMain, strFormatKeta2)
        rcMain.Y = rcMain.Y + rcText.Height
        g.DrawString("部分着色粒", fontTitle, Brushes.Black, rcMain, strFormatKeta2)
        rcMain.Y = rcMain.Y + rcText.Height
        g.DrawString("胴割粒", fontTitle, Brushes.Black, rcMain, strFormatKeta2)
        rcMain.Y = rcMain.Y + rcText.Height

        ' The box grid starts at the label width (x 88) and y 0, 2 px above the label text.
        rcTextVertical = New Rectangle(iLeft + rcTitle.Width, iTop, rcText.Width, rcText.Height)

        ' Each of the 13 rows gets three boxed cells at x 88, 161 and 234; row index 2 is skipped,
        ' but the Y step after the If still runs, so later rows stay aligned with their labels.
        For i As Integer = 0 To 12
            ' 計算結果部 () 
            If i = 2 Then
            Else
                g.DrawRectangle(Pens.Black, rcTextVertical)
                rcTextVertical.X += rcText.Width
                g.DrawRectangle(Pens.Black, rcTextVertical)
                rcTextVertical.X += rcText.Width
                g.DrawRectangle(Pens.Black, rcTextVertical)
                ' Moving back two cell widths (146 px) returns X to the first column, so the next
                ' row starts at x 88.
                rcTextVertical.X -= rcText.Width * 2
            End If
            rcTextVertical.Y += rcText.Height
        Next
        ' Value rectangles restart at the top with the same 2 px downward offset as the labels;
        ' one rectangle per column walks down the rows on its own.
        rcTextVertical = New Rectangle(iLeft + rcTitle.Width, iTop + 2, rcText.Width, rcText.Height)
        Dim rcTextVertical2 As New Rectangle(iLeft + rcTitle.Width + rcText.Width * 1, iTop + 2, rcText.Width, rcText.Height)
        Dim rcTextVertical3 As New Rectangle(iLeft + rcTitle.Width + rcText.Width * 2, iTop + 2, rcText.Width, rcText.Height)

        ' The first column holds the weight-ratio values (keys ending 重比) plus 心白率 in row 2,
        ' right-aligned and vertically centred in each 73 x 25 cell.
        g.DrawString(dic.item("心白整粒重比"), fontTitle, Brushes.Black, rcTextVertical, strFormatRight)
        rcTextVertical.Y += rcText.Height
        g.DrawString(dic.item("無心白整粒重比"), fontTitle, Brushes.Black, rcTextVertical, strFormatRight)
        rcTextVertical.Y += rcText.Height
        g.DrawString(dic.item("心白率"), fontTitle, Brushes.Black, rcTextVertical, strFormatRight)
        rcTextVertical.Y += rcText.Height
        g.DrawString(dic.item("心白その他未熟粒重比"), fontTitle, Brushes.Black, rcTextVertical, strFormatRight)
        rcTextVertical.Y += rcText.Height
        g.DrawString(dic.item("青未熟粒重比"), fontTitle, Brushes.Black, rcTextVertical, strFormatRight)
        rcTextVertical.Y += rcText.Height
        g.DrawString(dic.item("無心白その他未熟粒重比"), fontTitle, Brushes.Black, rcTextVertical, strFormatRight)
        rcTextVertical.Y += rcText.Height
        g.DrawString(dic.item("砕粒重比"), fontTitle, Brushes.Black, rcTextVertical, strFormatRight)
        rcTextVertical.Y += rcText.Height
        g.DrawString(dic.item("その他被害粒重比"), fontTitle, Brushes.Black, rcTextVertical, strFormatRight)
        rcTextVertical.Y += rcText.Height
        g.DrawString(dic.item("青死米重比"), fontTitle, Brushes.Black, rcTextVertical, strFormatRight)
        rcTextVertical.Y += rcText.Height
        g.DrawString(dic.item("白死米重比"), fontTitle, Brushes.Black, rcTextVertical, strFormatRight)
        rcTextVertical.Y += rcText.Height
        g.DrawString(dic.item("全面着色粒重比"), fontTitle, Brushes.Black, rcTextVertical, strFormatRight)
        rcTextVertical.Y += rcText.Height
        g.DrawString(dic.item("部分着色粒重比"), fontTitle, Brushes.Black, rcTextVertical, strFormatRight)
        rcTextVertical.Y += rcText.Height
        g.DrawString(dic.item("胴割粒重比"), fontTitle, Brushes.Black, rcTextVertical, strFormatRight)
        rcTextVertical.Y += rcText.Height
        ' The second column holds the grain-count ratios (keys ending 粒比) and has no value for row
        ' 2.
        g.DrawString(dic.item("心白整粒粒比"), fontTitle, Brushes.Black, rcTextVertical2, strFormatRight)
        rcTextVertical2.Y += rcText.Height
        g.DrawString(dic.item("無心白整粒粒比"), fontTitle, Brushes.Black, rcTextVertical2, strFormatRight)
        rcTextVertical2.Y += rcText.Height
        ' This extra step skips row 2, so 心白その他未熟粒粒比 lands in row 3 level with its label; without
        ' it every later value in this column would sit one row too high.
        rcTextVertical2.Y += rcText.Height
        g.DrawString(dic.item("心白その他未熟粒粒比"), fontTitle, Brushes.Black, rcTextVertical2, strFormatRight)
        rcTextVertical2.Y += rcText.Height
        g.DrawString(dic.item("青未熟粒粒比"), fontTitle, Brushes.Black, rcTextVertical2, strFormatRight)
        rcTextVertical2.Y += rcText.Height
        g.DrawString(dic.item("無心白その他未熟粒粒比"), fontTitle, Brushes.Black, rcTextVertical2, strFormatRight)
        rcTextVertical2.Y += rcText.Height
        g.DrawString(dic.item("砕粒粒比"), fontTitle, Brushes.Black, rcTextVertical2, strFormatRight)
        rcTextVertical2.Y += rcText.Height
        g.DrawString(dic.item("その他被害粒粒比"), fontTitle, Brushes.Black, rcTextVertical2, strFormatRight)
        rcTextVertical2.Y += rcText.Height
        g.DrawString(dic.item("青死米粒比"), fontTitle, Brushes.Black, rcTextVertical2, strFormatRight)
        rcTextVertical2.Y += rcText.Height
        g.DrawString(dic.item("白死米粒比"), fontTitle, Brushes.Black, rcTextVertical2, strFormatRight)
        rcTextVertical2.Y += rcText.Height
        g.DrawString(dic.item("全面着色粒粒比"), fontTitle, Brushes.Black, rcTextVertical2, strFormatRight)
        rcTextVertical2.Y += rcText.Height
        g.DrawString(dic.item("部分着色粒粒比"), fontTitle, Brushes.Black, rcTextVertical2, strFormatRight)
        rcTextVertical2.Y += rcText.Height
        g.DrawString(dic.item("胴割粒粒比"), fontTitle, Brushes.Black, rcTextVertical2, strFormatRight)
        rcTextVertical2.Y += rcText.Height
        ' The third column holds the values stored under the bare category keys, with the same
        ' skip of row 2 at its second step.
        g.DrawString(dic.item("心白整粒"), fontTitle, Brushes.Black, rcTextVertical3, strFormatRight)
        rcTextVertical3.Y += rcText.Height
        g.DrawString(dic.item("無心白整粒"), fontTitle, Brushes.Black, rcTextVertical3, strFormatRight)
        rcTextVertical3.Y += rcText.Height
        rcTextVertical3.Y += rcText.Height
        g.DrawString(dic.item("心白その他未熟粒"), fontTitle, Brushes.Black, rcTextVertical3, strFormatRight)
        rcTextVertical3.Y += rcText.Height
        g.DrawString(dic.item("青未熟粒"), fontTitle, Brushes.Black, rcTextVertical3, strFormatRight)
        rcTextVertical3.Y += rcText.Height
        g.DrawString(dic.item("無心白その他未熟粒"), fontTitle, Brushes.Black, rcTextVertical3, strFormatRight)
        rcTextVertical3.Y += rcText.Height
        g.DrawString(dic.item("砕粒"), fontTitle, Brushes.Black, rcTextVertical3, strFormatRight)
        rcTextVertical3.Y += rcText.Height
        g.DrawString(dic.item("その他被害粒"), fontTitle, Brushes.Black, rcTextVertical3, strFormatRight)
        rcTextVertical3.Y += rcText.Height
        g.DrawString(dic.item("青死米"), fontTitle, Brushes.Black, rcTextVertical3, strFormatRight)
        rcTextVertical3.Y += rcText.Height
        g.DrawString(dic.item("白死米"), fontTitle, Brushes.Black, rcTextVertical3, strFormatRight)
        rcTextVertical3.Y += rcText.Height
        g.DrawString(dic.item("全面着色粒"), fontTitle, Brushes.Black, rcTextVertical3, strFormatRight)
        rcTextVertical3.Y += rcText.Height
        g.DrawString(dic.item("部分着色粒"), fontTitle, Brushes.Black, rcTextVertical3, strFormatRight)
        rcTextVertical3.Y += rcText.Height
        g.DrawString(dic.item("胴割粒"), fontTitle, Brushes.Black, rcTextVertical3, strFormatRight)
        rcTextVertical3.Y += rcText.Height
        ' Each call creates fresh GDI+ objects, so they are released here instead of accumulating
        ' on every repaint until finalisation.
        fontTitle.Dispose()
        strFormatCenter.Dispose()
        strFormatRight.Dispose()
        strFormatKeta2.Dispose()
    End Sub

    ''' <summary>
    ''' Same as the brewing frame but without the grain-analyser date header; the taste-meter date
    ''' and the taste block use the same positions.
    ''' </summary>
    Private Sub Frame_その他_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles Frame_その他.Paint
        ' -------------------------------------------------------------------------------
        ' 機能説明  : 処理実行中の枠線描画処理
        ' -------------------------------------------------------------------------------
        '描画
        Call 食味計_日付_Paint(dic分類, e.Graphics, 470, 16)
        Call 食味判定値_Paint(dic分類, True, e.Graphics, 20)
    End Sub

    ''' <summary>
    ''' Draws up to five taste-meter rows (taste value, protein with a D/W/A class, moisture,
    ''' amylose and fatty acid), stacked from y 110 at x 340 + iOffsetX. Each row is a label, a
    ''' boxed value and, outside mode 3, a unit; the fatty-acid row also needs bSibousando to be
    ''' True.
    ''' </summary>
    Public Sub 食味判定値_Paint(ByRef dic As Class_Dictionary, ByVal bSibousando As Boolean, ByRef g As System.Drawing.Graphics, iOffsetX As Integer)

        Dim fontTitle, fontPoint, fontData, fontSmall As Font
        Dim strFormatCenter, strFormatRight, strFormatKeta2, strFormatKeta3 As StringFormat

        '2009/01/14 印刷関係の処理を追加

        Dim iTmpY As Integer
        Dim flgPrt As Byte
        Dim iBaseX As Integer
        Dim iTestValX As Integer
        Dim iBaseY As Integer
        Dim iDataX As Integer
        Dim iTestValY As Integer
        ' All drawing inside the With block goes to the caller's g with no transform applied, so
        ' these coordinates are absolute on that surface.
        With g

            ' NoClip lets centred D/W/A text and left-aligned labels and units spill past their
            ' rectangles; the right-aligned value format is created without it and keeps clipping.
            strFormatCenter = New StringFormat(StringFormatFlags.NoClip)
            strFormatCenter.Alignment = StringAlignment.Center
            strFormatCenter.LineAlignment = StringAlignment.Far

            strFormatRight = New StringFormat
            strFormatRight.Alignment = StringAlignment.Far
            strFormatRight.LineAlignment = StringAlignment.Far

            strFormatKeta2 = New StringFormat(StringFormatFlags.NoClip)
            strFormatKeta2.Alignment = StringAlignment.Near
            strFormatKeta2.LineAlignment = StringAlignment.Center

            strFormatKeta3 = New StringFormat(StringFormatFlags.NoClip)
            strFormatKeta3.Alignment = StringAlignment.Near
            strFormatKeta3.LineAlignment = StringAlignment.Near

            ' The four pixel-sized fonts serve different roles: 16 for labels and the point and
            ' mg/100g units, 22 for the % sign, 24 for measured values and 14 for the D/W/A
            ' caption.
            fontTitle = New Font("MS UI Gothic", 16, FontStyle.Bold, GraphicsUnit.Pixel)
            fontPoint = New Font("MS UI Gothic", 22, FontStyle.Bold, GraphicsUnit.Pixel)
            fontData = New Font("MS UI Gothic", 24, FontStyle.Regular, GraphicsUnit.Pixel)
            fontSmall = New Font("MS UI Gothic", 14, FontStyle.Bold, GraphicsUnit.Pixel)

            iBaseX = iOffsetX
            iBaseY = 110

            ' cmdsw1 picks which mode's flag byte controls the visible rows; any value outside 0
            ' to 3 leaves flgPrt at 0, so no row is drawn.
            Select Case cmdsw1
                Case 0
                    flgPrt = MasFlags_W
                Case 1
                    flgPrt = MasFlags_B
                Case 2
                    flgPrt = MasFlags_J
                Case 3
                    flgPrt = MasFlags_O
                Case Else
                    flgPrt = Nothing
            End Select

            iTmpY = 28
            ' iTestValX is the label column; the value box starts 90 px right of it and the unit
            ' 175 px right. With iOffsetX 20, labels are at x 360, boxes span 450 to 532 and units
            ' start at 535.
            iTestValX = 340 + iBaseX
            ' Despite its name, iDataX holds the top of the next row. It starts at iBaseY (110)
            ' and grows only when a row is drawn, so absent rows leave no gap.
            iDataX = iBaseY

            '2010/09/09 ***** 印刷 *****
            '出力
            '***** 食味値 *****
            If (flgPrt And 1) <> 0 Then
                ' Mode 3 takes the row label from a MasName_ value instead of fixed text, and the
                ' same choice repeats for every row.
                If cmdsw1 = 3 Then
                    .DrawString(MasName_Syokumi, fontTitle, Brushes.Black, New Rectangle(iTestValX, iDataX, 100, iTmpY), strFormatKeta2)
                Else
                    .DrawString("食味値", fontTitle, Brushes.Black, New Rectangle(iTestValX, iDataX, 100, iTmpY), strFormatKeta2)
                End If
                ' The value text starts 2 px below the box top and, with bottom line alignment,
                ' sits at the lower edge of the 82 x 28 box drawn next.
                .DrawString(dic.item("食味値"), fontData, Brushes.Black, New Rectangle(iTestValX + 90, iDataX + 2, 82, iTmpY), strFormatRight)
                .DrawRectangle(System.Drawing.Pens.Black, New Rectangle(iTestValX + 90, iDataX, 82, iTmpY))
                ' The taste-value unit is drawn in every mode, unlike the % and mg/100g units of
                ' the later rows, which mode 3 omits.
                .DrawString("point", fontTitle, Brushes.Black, New Rectangle(iTestValX + 90 + 85, iDataX, 58, iTmpY), strFormatKeta2)
                ' This row advances 63 px (28 + 35) instead of the 43 px used elsewhere. The D/W/A
                ' caption, drawn 20 px above the protein row, therefore starts at 153 with all
                ' bits set, below this box's bottom edge at 138.
                iDataX += iTmpY + 35
            End If

            '***** タンパク質 *****
            If (flgPrt And 2) <> 0 Then
                If cmdsw1 = 3 Then
                    .DrawString(MasName_Tanpaku, fontTitle, Brushes.Black, New Rectangle(iTestValX, iDataX, 100, iTmpY), strFormatKeta2)
                Else
                    .DrawString("タンパク質", fontTitle, Brushes.Black, New Rectangle(iTestValX, iDataX, 100, iTmpY), strFormatKeta2)
                End If


                If Not cmdsw1 = 3 Then
                    .DrawString(dic.item("タンパク質"), fontData, Brushes.Black, New Rectangle(iTestValX + 90, iDataX + 2, 82, iTmpY), strFormatRight)
                    .DrawRectangle(Pens.Black, New Rectangle(iTestValX + 90, iDataX, 82, iTmpY))
                    .DrawString("%", fontPoint, Brushes.Black, New Rectangle(iTestValX + 90 + 85, iDataX, 27, iTmpY), strFormatKeta2)
                Else
                    .DrawString(dic.item("タンパク質"), fontData, Brushes.Black, New Rectangle(iTestValX + 90, iDataX + 2, 82, iTmpY), strFormatRight)
                    .DrawRectangle(Pens.Black, New Rectangle(iTestValX + 90, iDataX, 82, iTmpY))
                End If

                'DWA
                iTestValY = -20
                ' The D/W/A caption sits 205 px right of the label column, starting 20 px above
                ' the protein row. Its 36 x 32 value box at +212 spans from 3 px above the row to
                ' 29 px below its top, overhanging the 28 px row.
                .DrawString("D/W/A", fontSmall, Brushes.Black, New Rectangle(iTestValX + 90 + 115, iDataX + iTestValY, 75, iTmpY - 10), strFormatKeta2)
                ' DWA区分 is centred horizontally and bottom-aligned inside its box.
                .DrawString(dic.item("DWA区分"), fontData, Brushes.Black, New Rectangle(iTestValX + 90 + 122, iDataX + 17 + iTestValY, 36, 32), strFormatCenter)
                .DrawRectangle(Pens.Black, New Rectangle(iTestValX + 90 + 122, iDataX + 17 + iTestValY, 36, 32))
                ' The remaining rows advance 43 px each (a 28 px box plus a 15 px gap). With all
                ' bits set, protein is at 173, moisture at 216, amylose at 259 and fatty acid at
                ' 302.
                iDataX += iTmpY + 15
            End If

            '***** 水分 *****
            If (flgPrt And 4) <> 0 Then
                If cmdsw1 = 3 Then
                    .DrawString(MasName_Suibun, fontTitle, Brushes.Black, New Rectangle(iTestValX, iDataX, 100, iTmpY), strFormatKeta2)
                Else
                    .DrawString("水分", fontTitle, Brushes.Black, New Rectangle(iTestValX, iDataX, 100, iTmpY), strFormatKeta2)
                End If


                If Not cmdsw1 = 3 Then
                    .DrawString(dic.item("水分"), fontData, Brushes.Black, New Rectangle(iTestValX + 90, iDataX + 2, 82, iTmpY), strFormatRight)
                    .DrawRectangle(Pens.Black, New Rectangle(iTestValX + 90, iDataX, 82, iTmpY))
                    .DrawString("%", fontPoint, Brushes.Black, New Rectangle(iTestValX + 90 + 85, iDataX, 27, iTmpY), strFormatKeta2)
                Else
                    .DrawString(dic.item("水分"), fontData, Brushes.Black, New Rectangle(iTestValX + 90, iDataX + 2, 82, iTmpY), strFormatRight)
                    .DrawRectangle(Pens.Black, New Rectangle(iTestValX + 90, iDataX, 82, iTmpY))
                End If

                iDataX += iTmpY + 15
            End If

            '***** アミロース *****
            If (flgPrt And 8) <> 0 Then
                If cmdsw1 = 3 Then
                    .DrawString(MasName_Amylose, fontTitle, Brushes.Black, New Rectangle(iTestValX, iDataX, 100, iTmpY), strFormatKeta2)
                Else
                    .DrawString("アミロース", fontTitle, Brushes.Black, New Rectangle(iTestValX, iDataX, 100, iTmpY), strFormatKeta2)
                End If


                If Not cmdsw1 = 3 Then
                    .DrawString(dic.item("アミロース"), fontData, Brushes.Black, New Rectangle(iTestValX + 90, iDataX + 2, 82, iTmpY), strFormatRight)
                    .DrawRectangle(Pens.Black, New Rectangle(iTestValX + 90, iDataX, 82, iTmpY))
                    .DrawString("%", fontPoint, Brushes.Black, New Rectangle(iTestValX + 90 + 85, iDataX, 27, iTmpY), strFormatKeta2)
                Else
                    .DrawString(dic.item("アミロース"), fontData, Brushes.Black, New Rectangle(iTestValX + 90, iDataX + 2, 82, iTmpY), strFormatRight)
                    .DrawRectangle(Pens.Black, New Rectangle(iTestValX + 90, iDataX, 82, iTmpY))
                End If

                iDataX += iTmpY + 15
            End If

            '***** 脂肪酸度 *****
            If (flgPrt And 16) <> 0 And bSibousando Then
                ' Reaching here needs both flag bit 16 and bSibousando; both callers in this class
                ' pass True, so only the bit decides.
                If cmdsw1 = 3 Then
                    .DrawString(MasName_Shibousando, fontTitle, Brushes.Black, New Rectangle(iTestValX, iDataX, 100, iTmpY), strFormatKeta2)
                Else
                    .DrawString("脂肪酸度", fontTitle, Brushes.Black, New Rectangle(iTestValX, iDataX, 100, iTmpY), strFormatKeta2)
                End If


                ' Outside mode 3 the value box gets the mg/100g unit; mode 3 draws only the value
                ' and its box.
                If Not cmdsw1 = 3 Then
                    .DrawString(dic.item("脂肪酸度"), fontData, Brushes.Black, New Rectangle(iTestValX + 90, iDataX + 2, 82, iTmpY), strFormatRight)
                    .DrawRectangle(Pens.Black, New Rectangle(iTestValX + 90, iDataX, 82, iTmpY))
                    ' The unit rectangle is widened to 80 px so mg/100g fits in the title font.
                    .DrawString("mg/100g", fontTitle, Brushes.Black, New Rectangle(iTestValX + 90 + 85, iDataX, 80, iTmpY), strFormatKeta2)
                Else
                    .DrawString(dic.item("脂肪酸度"), fontData, Brushes.Black, New Rectangle(iTestValX + 90, iDataX + 2, 82, iTmpY), strFormatRight)
                    .DrawRectangle(Pens.Black, New Rectangle(iTestValX + 90, iDataX, 82, iTmpY))
                End If


            End If

            ' Every call builds its own fonts and formats, so all eight objects are released here
            ' once the last row is drawn.
            fontTitle.Dispose()
            fontPoint.Dispose()
            fontData.Dispose()
            fontSmall.Dispose()
            strFormatCenter.Dispose()
            strFormatRight.Dispose()
            strFormatKeta2.Dispose()
            strFormatKeta3.Dispose()
        End With
    End Sub

End Class
