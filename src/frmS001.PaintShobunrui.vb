' Draws the classification tables and their headers on frmS001 for three kinds of results: 精米, 玄米
' and 醸造. Each region pairs a Frame paint handler with a Panel paint handler. The Frame handler
' draws header text through three shared helpers. The Panel handler draws a scrollable table
' through a Draw_ routine: a left column of category labels, a grid of three boxes per row, and
' right-aligned values looked up by key in the form's dic分類 dictionary. All handlers read that one
' dictionary, so whatever it holds when a paint event fires is what appears on screen.
Option Strict On

Partial Public Class frmS001
    Inherits System.Windows.Forms.Form

#Region "精米小分類"
    ''' <summary>
    ''' The header helpers get dic分類, the Graphics and fixed positions (x 200 and 470, y 16).
    ''' 食味判定値_Paint gets False here, while the 玄米 and 醸造 frames pass True.
    ''' </summary>
    Private Sub Frame_精米小分類_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Frame_精米小分類.Paint

        穀粒判別器_日付_Paint(dic分類, e.Graphics, 200, 16)                                                                 ' 機器名目と日付
        食味計_日付_Paint(dic分類, e.Graphics, 470, 16)                                                                     ' 機器名目と日付
        食味判定値_Paint(dic分類, False, e.Graphics, 20)                                     ' 食味判定値

    End Sub

    ''' <summary>
    ''' Scrolling works by drawing the whole table in its own coordinates and shifting it by the
    ''' scroll offset. The panel's child controls do no scrolling of their own.
    ''' </summary>
    Private Sub Panel_精米小分類_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel_精米小分類.Paint

        Dim vPos As Single = Panel_精米小分類.VerticalScroll.Value              ' 縦スクロールバーの現在位置
        ' vPos is passed ByRef, but Draw_精米小分類 only reads it. The value written back on the next
        ' line is therefore the one read just before drawing.
        Draw_精米小分類(dic分類, e.Graphics, vPos)                               ' 描画
        Panel_精米小分類.VerticalScroll.Value = CInt(vPos)                      ' 再描画の後に非表示になりスクロールバーの現在位置が初期化されるので再表示

    End Sub

    ''' <summary>
    ''' Lays out a 12-row table. Rows are 25 px high, labels take x 0–90, and three 75 px boxes sit
    ''' at x 90, 165 and 240, so the grid spans 315 × 300 px. Each row's weight-ratio, grain-ratio
    ''' and count strings come from dic. The keys are the label text plus 重比, the label plus 粒比, and
    ''' the bare label.
    ''' </summary>
    Public Sub Draw_精米小分類(ByRef dic As Class_Dictionary, ByRef g As Graphics, ByRef vPos As Single)

        ' Moves the origin up by the scroll offset, so every later coordinate is in table space.
        ' For example, with vPos = 50, the third row (y = 50) is drawn at the panel's top edge.
        g.TranslateTransform(0, -vPos)

        ' The font is sized in pixels rather than points, so it keeps pace with the fixed 25 px
        ' rows whatever the display DPI.
        Dim catFont As New Font("MS UI Gothic", 14, FontStyle.Bold, GraphicsUnit.Pixel)

        Dim LineLeft As Integer = 0         ' フレーム内の左矩形の始まり
        Dim LineTop As Integer = 0          ' フレーム内の上部矩形の始まり

        '文字列表示位置(中央)
        Dim sf As StringFormat = New StringFormat()
        sf.Alignment = System.Drawing.StringAlignment.Center
        sf.LineAlignment = System.Drawing.StringAlignment.Center
        '文字列表示位置(右)
        Dim sfRight As StringFormat = New StringFormat()
        ' Far alignment right-justifies the numbers against each box's right edge. Center line
        ' alignment keeps them mid-row.
        sfRight.Alignment = System.Drawing.StringAlignment.Far
        sfRight.LineAlignment = System.Drawing.StringAlignment.Center
        Dim sfLeft As StringFormat = New StringFormat()                     ' 文字列表示位置(左)
        sfLeft.Alignment = System.Drawing.StringAlignment.Near
        sfLeft.LineAlignment = System.Drawing.StringAlignment.Center

        ' lineWK and lineClass give the cell and label sizes used by the 玄米 layout. In this
        ' routine the grid uses the literal 25 and 75 px values below.
        Dim lineWK As RectangleF = New RectangleF(0, 0, 73, 25)
        Dim lineClass As RectangleF = New RectangleF(0, 0, 88, 24)

        ' catRectF starts as the label rectangle moved in by 2 px, giving (2, 2, 88, 24).
        Dim catRectF As New RectangleF   ' カテゴリ（　大きい矩形　）
        catRectF = lineClass
        catRectF.X = catRectF.X + (LineLeft + 2)
        catRectF.Y = catRectF.Y + (LineTop + 2)

        ' 左分類
        Dim v As Integer = 0
        ' vposL is the row pitch shared by the labels, the boxes and the three value columns.
        ' Changing it here moves them all together.
        Dim vposL = 25 ' 行の高さ
        Dim hposL = 90 ' 幅度
        ' Each label sits in a 90 × 25 box at x 0 and is left-aligned and vertically centered. v
        ' advances 25 per row, so the n-th label occupies y = 25·n. Rows in the value columns
        ' below must stay in this same order.
        g.DrawString("完全粒", catFont, Brushes.Black, New Rectangle(0, v, hposL, vposL), sfLeft) : v += vposL
        g.DrawString("胴割粒", catFont, Brushes.Black, New Rectangle(0, v, hposL, vposL), sfLeft) : v += vposL
        g.DrawString("全粉状質粒", catFont, Brushes.Black, New Rectangle(0, v, hposL, vposL), sfLeft) : v += vposL
        g.DrawString("半粉状質粒", catFont, Brushes.Black, New Rectangle(0, v, hposL, vposL), sfLeft) : v += vposL
        g.DrawString("背腹白粒", catFont, Brushes.Black, New Rectangle(0, v, hposL, vposL), sfLeft) : v += vposL
        g.DrawString("損傷粒", catFont, Brushes.Black, New Rectangle(0, v, hposL, vposL), sfLeft) : v += vposL
        g.DrawString("その他被害粒", catFont, Brushes.Black, New Rectangle(0, v, hposL, vposL), sfLeft) : v += vposL
        g.DrawString("部分着色粒", catFont, Brushes.Black, New Rectangle(0, v, hposL, vposL), sfLeft) : v += vposL
        g.DrawString("全面着色粒", catFont, Brushes.Black, New Rectangle(0, v, hposL, vposL), sfLeft) : v += vposL
        g.DrawString("砕粒", catFont, Brushes.Black, New Rectangle(0, v, hposL, vposL), sfLeft) : v += vposL
        g.DrawString("異種", catFont, Brushes.Black, New Rectangle(0, v, hposL, vposL), sfLeft) : v += vposL
        g.DrawString("異物", catFont, Brushes.Black, New Rectangle(0, v, hposL, vposL), sfLeft) : v += vposL

        ' hposW is both the box width and the step between the three columns. The columns start at
        ' hposL, so they begin right where the label area ends.
        Dim hposW = 75 ' 幅度
        ' 一列分の矩形
        Dim rect1box = New Rectangle(hposL, 0, hposW, vposL) ' 1列の3項目分
        ' Runs once for each of the 12 rows (0 to 11 inclusive), drawing three boxes per row.
        For i = 0 To 11 Step 1
            ' Draws the box, then steps right one column. After two steps the X is 90 + 150 = 240
            ' for the third box.
            g.DrawRectangle(Pens.Black, rect1box) : rect1box.X += hposW
            g.DrawRectangle(Pens.Black, rect1box) : rect1box.X += hposW
            ' Subtracting two widths returns X to 90, so every row starts under the first column.
            g.DrawRectangle(Pens.Black, rect1box) : rect1box.X -= hposW * 2

            ' The rows are stacked by the 25 px pitch. For example, the last row (i = 11) sits at
            ' y = 275.
            rect1box.Y += vposL
        Next

        ' 右1
        Dim rect1rate = New Rectangle(hposL, 0, hposW, vposL)
        ' 右2
        Dim rect2rate = New Rectangle(hposL + hposW * 1, 0, hposW, vposL)
        ' 右3
        Dim rect3rate = New Rectangle(hposL + hposW * 2, 0, hposW, vposL)

        ' 重量１
        g.DrawString(dic("完全粒重比"), catFont, Brushes.Black, rect1rate, sfRight) : rect1rate.Y += vposL
        ' Fills the first column (x 90) with each category's weight ratio. dic's indexer returns
        ' the text drawn, so these lines need a String under Option Strict. The key order here
        ' must match the label order above, or values end up beside the wrong label.
        g.DrawString(dic("胴割粒重比"), catFont, Brushes.Black, rect1rate, sfRight) : rect1rate.Y += vposL
        g.DrawString(dic("全粉状質粒重比"), catFont, Brushes.Black, rect1rate, sfRight) : rect1rate.Y += vposL
        g.DrawString(dic("半粉状質粒重比"), catFont, Brushes.Black, rect1rate, sfRight) : rect1rate.Y += vposL
        g.DrawString(dic("背腹白粒重比"), catFont, Brushes.Black, rect1rate, sfRight) : rect1rate.Y += vposL
        g.DrawString(dic("損傷粒重比"), catFont, Brushes.Black, rect1rate, sfRight) : rect1rate.Y += vposL
        g.DrawString(dic("その他被害粒重比"), catFont, Brushes.Black, rect1rate, sfRight) : rect1rate.Y += vposL
        g.DrawString(dic("部分着色粒重比"), catFont, Brushes.Black, rect1rate, sfRight) : rect1rate.Y += vposL
        g.DrawString(dic("全面着色粒重比"), catFont, Brushes.Black, rect1rate, sfRight) : rect1rate.Y += vposL
        g.DrawString(dic("砕粒重比"), catFont, Brushes.Black, rect1rate, sfRight) : rect1rate.Y += vposL
        g.DrawString(dic("異種重比"), catFont, Brushes.Black, rect1rate, sfRight) : rect1rate.Y += vposL
        g.DrawString(dic("異物重比"), catFont, Brushes.Black, rect1rate, sfRight) : rect1rate.Y += vposL

        ' 個粒１
        g.DrawString(dic("完全粒粒比"), catFont, Brushes.Black, rect2rate, sfRight) : rect2rate.Y += vposL
        ' The second column (x 165) shows the grain-count ratios, under keys of the form label +
        ' 粒比, in the same row order as the labels.
        g.DrawString(dic("胴割粒粒比"), catFont, Brushes.Black, rect2rate, sfRight) : rect2rate.Y += vposL
        g.DrawString(dic("全粉状質粒粒比"), catFont, Brushes.Black, rect2rate, sfRight) : rect2rate.Y += vposL
        g.DrawString(dic("半粉状質粒粒比"), catFont, Brushes.Black, rect2rate, sfRight) : rect2rate.Y += vposL
        g.DrawString(dic("背腹白粒粒比"), catFont, Brushes.Black, rect2rate, sfRight) : rect2rate.Y += vposL
        g.DrawString(dic("損傷粒粒比"), catFont, Brushes.Black, rect2rate, sfRight) : rect2rate.Y += vposL
        g.DrawString(dic("その他被害粒粒比"), catFont, Brushes.Black, rect2rate, sfRight) : rect2rate.Y += vposL
        g.DrawString(dic("部分着色粒粒比"), catFont, Brushes.Black, rect2rate, sfRight) : rect2rate.Y += vposL
        g.DrawString(dic("全面着色粒粒比"), catFont, Brushes.Black, rect2rate, sfRight) : rect2rate.Y += vposL
        g.DrawString(dic("砕粒粒比"), catFont, Brushes.Black, rect2rate, sfRight) : rect2rate.Y += vposL
        g.DrawString(dic("異種粒比"), catFont, Brushes.Black, rect2rate, sfRight) : rect2rate.Y += vposL
        g.DrawString(dic("異物粒比"), catFont, Brushes.Black, rect2rate, sfRight) : rect2rate.Y += vposL

        ' 個数
        g.DrawString(dic("完全粒"), catFont, Brushes.Black, rect3rate, sfRight) : rect3rate.Y += vposL
        ' The third column (x 240) shows the raw count, looked up by the bare label text.
        g.DrawString(dic("胴割粒"), catFont, Brushes.Black, rect3rate, sfRight) : rect3rate.Y += vposL
        g.DrawString(dic("全粉状質粒"), catFont, Brushes.Black, rect3rate, sfRight) : rect3rate.Y += vposL
        g.DrawString(dic("半粉状質粒"), catFont, Brushes.Black, rect3rate, sfRight) : rect3rate.Y += vposL
        g.DrawString(dic("背腹白粒"), catFont, Brushes.Black, rect3rate, sfRight) : rect3rate.Y += vposL
        g.DrawString(dic("損傷粒"), catFont, Brushes.Black, rect3rate, sfRight) : rect3rate.Y += vposL
        g.DrawString(dic("その他被害粒"), catFont, Brushes.Black, rect3rate, sfRight) : rect3rate.Y += vposL
        g.DrawString(dic("部分着色粒"), catFont, Brushes.Black, rect3rate, sfRight) : rect3rate.Y += vposL
        g.DrawString(dic("全面着色粒"), catFont, Brushes.Black, rect3rate, sfRight) : rect3rate.Y += vposL
        g.DrawString(dic("砕粒"), catFont, Brushes.Black, rect3rate, sfRight) : rect3rate.Y += vposL
        g.DrawString(dic("異種"), catFont, Brushes.Black, rect3rate, sfRight) : rect3rate.Y += vposL
        g.DrawString(dic("異物"), catFont, Brushes.Black, rect3rate, sfRight) : rect3rate.Y += vposL

        ' The font and the three StringFormats are created on each paint and released here.
        ' Brushes.Black and Pens.Black are shared stock objects and are deliberately not disposed.
        catFont.Dispose()
        sf.Dispose()
        sfRight.Dispose()
        sfLeft.Dispose()

    End Sub

#End Region


#Region "玄米小分類"
    ''' <summary>
    ''' This frame draws the same header as the 精米 frame but passes True to 食味判定値_Paint.
    ''' </summary>
    Private Sub Frame_玄米小分類_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Frame_玄米小分類.Paint

        穀粒判別器_日付_Paint(dic分類, e.Graphics, 200, 16)                                                                 ' 機器名目と日付
        食味計_日付_Paint(dic分類, e.Graphics, 470, 16)                                                                     ' 機器名目と日付
        食味判定値_Paint(dic分類, True, e.Graphics, 20)                                     ' 食味判定値

    End Sub

    ''' <summary>
    ''' Works the same as the 精米 panel handler: it reads the scroll offset, draws in shifted
    ''' coordinates, and writes the same offset back.
    ''' </summary>
    Private Sub Panel_玄米小分類_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel_玄米小分類.Paint

        Dim vPos As Single = Panel_玄米小分類.VerticalScroll.Value              ' 縦スクロールバーの現在位置
        Draw_玄米小分類(dic分類, e.Graphics, vPos)                               ' 描画
        Panel_玄米小分類.VerticalScroll.Value = CInt(vPos)                      ' 再描画の後に非表示になりスクロールバーの現在位置が初期化されるので再表示

    End Sub

    ''' <summary>
    ''' Draws a 13-row table, with its geometry taken from lineClass (labels 88 px wide) and lineWK
    ''' (cells 73 × 25). The three box columns start at x 88, 161 and 234, and the grid spans 307 ×
    ''' 325 px. Values come from dic under the same key pattern as the 精米 table: label + 重比, label +
    ''' 粒比, and the bare label.
    ''' </summary>
    Public Sub Draw_玄米小分類(ByRef dic As Class_Dictionary, ByRef g As Graphics, ByRef vPos As Single)

        ' Applies the same scroll shift as in Draw_精米小分類. Everything after this is drawn in table
        ' coordinates.
        g.TranslateTransform(0, -vPos)

        Dim catFont As New Font("MS UI Gothic", 14, FontStyle.Bold, GraphicsUnit.Pixel)

        Dim LineLeft As Integer = 0         ' フレーム内の左矩形の始まり
        Dim LineTop As Integer = 0          ' フレーム内の上部矩形の始まり

        '文字列表示位置(中央)
        Dim sf As StringFormat = New StringFormat()
        sf.Alignment = System.Drawing.StringAlignment.Center
        sf.LineAlignment = System.Drawing.StringAlignment.Center
        '文字列表示位置(右)
        Dim sfRight As StringFormat = New StringFormat()
        sfRight.Alignment = System.Drawing.StringAlignment.Far
        sfRight.LineAlignment = System.Drawing.StringAlignment.Center
        Dim sfLeft As StringFormat = New StringFormat()                     ' 文字列表示位置(左)
        sfLeft.Alignment = System.Drawing.StringAlignment.Near
        sfLeft.LineAlignment = System.Drawing.StringAlignment.Center

        Dim lineWK As RectangleF = New RectangleF(0, 0, 73, 25)
        Dim lineClass As RectangleF = New RectangleF(0, 0, 88, 24)

        ' Starts the labels at (2, 2) in an 88 × 24 box and moves them down by lineWK.Height (25)
        ' per row. The labels therefore sit 2 px below each grid row's top edge.
        Dim catRectF As New RectangleF   ' カテゴリ（　大きい矩形　）
        catRectF = lineClass
        catRectF.X = catRectF.X + (LineLeft + 2)
        catRectF.Y = catRectF.Y + (LineTop + 2)

        ' Label y positions run 2, 27, 52 … up to 302 for the thirteenth label. The value columns
        ' below use the same order and so must change together with it.
        g.DrawString("整粒", catFont, Brushes.Black, catRectF, sfLeft) : catRectF.Y = CSng(catRectF.Y + lineWK.Height)
        g.DrawString("乳白粒", catFont, Brushes.Black, catRectF, sfLeft) : catRectF.Y = CSng(catRectF.Y + lineWK.Height)
        g.DrawString("基部未熟粒", catFont, Brushes.Black, catRectF, sfLeft) : catRectF.Y = CSng(catRectF.Y + lineWK.Height)
        g.DrawString("背腹白粒", catFont, Brushes.Black, catRectF, sfLeft) : catRectF.Y = CSng(catRectF.Y + lineWK.Height)
        g.DrawString("青未熟粒", catFont, Brushes.Black, catRectF, sfLeft) : catRectF.Y = CSng(catRectF.Y + lineWK.Height)
        g.DrawString("その他未熟粒", catFont, Brushes.Black, catRectF, sfLeft) : catRectF.Y = CSng(catRectF.Y + lineWK.Height)
        g.DrawString("砕粒", catFont, Brushes.Black, catRectF, sfLeft) : catRectF.Y = CSng(catRectF.Y + lineWK.Height)
        g.DrawString("その他被害粒", catFont, Brushes.Black, catRectF, sfLeft) : catRectF.Y = CSng(catRectF.Y + lineWK.Height)
        g.DrawString("青死米", catFont, Brushes.Black, catRectF, sfLeft) : catRectF.Y = CSng(catRectF.Y + lineWK.Height)
        g.DrawString("白死米", catFont, Brushes.Black, catRectF, sfLeft) : catRectF.Y = CSng(catRectF.Y + lineWK.Height)
        g.DrawString("全面着色粒", catFont, Brushes.Black, catRectF, sfLeft) : catRectF.Y = CSng(catRectF.Y + lineWK.Height)
        g.DrawString("部分着色粒", catFont, Brushes.Black, catRectF, sfLeft) : catRectF.Y = CSng(catRectF.Y + lineWK.Height)
        g.DrawString("胴割粒", catFont, Brushes.Black, catRectF, sfLeft) : catRectF.Y = CSng(catRectF.Y + lineWK.Height)

        ' 一列分の矩形
        Dim rect1box = New Rectangle(
            CInt(LineLeft + lineClass.Width), LineTop,
            CInt(lineWK.Width), CInt(lineWK.Height)) ' 1列の3項目分
        ' Runs once for each of the 13 rows (0 to 12 inclusive), one more than the 精米 grid, to fit
        ' this table's extra label.
        For i = 0 To 12 Step 1
            ' The single-precision arithmetic is converted back with CInt because Rectangle takes
            ' integer coordinates. For example, 88 + 73 gives 161 for the second box.
            g.DrawRectangle(Pens.Black, rect1box) : rect1box.X = CInt(rect1box.X + lineWK.Width)
            g.DrawRectangle(Pens.Black, rect1box) : rect1box.X = CInt(rect1box.X + lineWK.Width)
            ' Subtracting 2 × 73 = 146 returns X from 234 to 88 for the next row.
            g.DrawRectangle(Pens.Black, rect1box) : rect1box.X = CInt(rect1box.X - lineWK.Width * 2)

            ' Moves down one 25 px row. The thirteenth row starts at y = 300.
            rect1box.Y = CInt(rect1box.Y + lineWK.Height)
        Next

        ' 右1
        Dim rect1rate = New Rectangle(
            CInt(LineLeft + lineClass.Width),
            LineTop + 2,
            CInt(lineWK.Width),
            CInt(lineWK.Height))
        ' 右2
        Dim rect2rate = New Rectangle(
            CInt(LineLeft + lineClass.Width + lineWK.Width * 1),
            LineTop + 2,
            CInt(lineWK.Width),
            CInt(lineWK.Height))
        ' 右3
        Dim rect3rate = New Rectangle(
            CInt(LineLeft + lineClass.Width + lineWK.Width * 2),
            LineTop + 2,
            CInt(lineWK.Width),
            CInt(lineWK.Height))

        ' 重量１
        g.DrawString(dic("整粒重比"), catFont, Brushes.Black, rect1rate, sfRight) : rect1rate.Y = CInt(rect1rate.Y + lineWK.Height)
        ' The value cells start at LineTop + 2 = 2, matching the label offset so that numbers and
        ' labels share a baseline. The first column (x 88) holds the weight ratios in the same
        ' category order as the labels.
        g.DrawString(dic("乳白粒重比"), catFont, Brushes.Black, rect1rate, sfRight) : rect1rate.Y = CInt(rect1rate.Y + lineWK.Height)
        g.DrawString(dic("基部未熟粒重比"), catFont, Brushes.Black, rect1rate, sfRight) : rect1rate.Y = CInt(rect1rate.Y + lineWK.Height)
        g.DrawString(dic("背腹白粒重比"), catFont, Brushes.Black, rect1rate, sfRight) : rect1rate.Y = CInt(rect1rate.Y + lineWK.Height)
        g.DrawString(dic("青未熟粒重比"), catFont, Brushes.Black, rect1rate, sfRight) : rect1rate.Y = CInt(rect1rate.Y + lineWK.Height)
        g.DrawString(dic("その他未熟粒重比"), catFont, Brushes.Black, rect1rate, sfRight) : rect1rate.Y = CInt(rect1rate.Y + lineWK.Height)
        g.DrawString(dic("砕粒重比"), catFont, Brushes.Black, rect1rate, sfRight) : rect1rate.Y = CInt(rect1rate.Y + lineWK.Height)
        g.DrawString(dic("その他被害粒重比"), catFont, Brushes.Black, rect1rate, sfRight) : rect1rate.Y = CInt(rect1rate.Y + lineWK.Height)
        g.DrawString(dic("青死米重比"), catFont, Brushes.Black, rect1rate, sfRight) : rect1rate.Y = CInt(rect1rate.Y + lineWK.Height)
        g.DrawString(dic("白死米重比"), catFont, Brushes.Black, rect1rate, sfRight) : rect1rate.Y = CInt(rect1rate.Y + lineWK.Height)
        g.DrawString(dic("全面着色粒重比"), catFont, Brushes.Black, rect1rate, sfRight) : rect1rate.Y = CInt(rect1rate.Y + lineWK.Height)
        g.DrawString(dic("部分着色粒重比"), catFont, Brushes.Black, rect1rate, sfRight) : rect1rate.Y = CInt(rect1rate.Y + lineWK.Height)
        g.DrawString(dic("胴割粒重比"), catFont, Brushes.Black, rect1rate, sfRight) : rect1rate.Y = CInt(rect1rate.Y + lineWK.Height)

        ' 個粒１
        g.DrawString(dic("整粒粒比"), catFont, Brushes.Black, rect2rate, sfRight) : rect2rate.Y = CInt(rect2rate.Y + lineWK.Height)
        ' The second column (x 161) holds the grain-count ratios, keyed label + 粒比, in the same
        ' 13-row order.
        g.DrawString(dic("乳白粒粒比"), catFont, Brushes.Black, rect2rate, sfRight) : rect2rate.Y = CInt(rect2rate.Y + lineWK.Height)
        g.DrawString(dic("基部未熟粒粒比"), catFont, Brushes.Black, rect2rate, sfRight) : rect2rate.Y = CInt(rect2rate.Y + lineWK.Height)
        g.DrawString(dic("背腹白粒粒比"), catFont, Brushes.Black, rect2rate, sfRight) : rect2rate.Y = CInt(rect2rate.Y + lineWK.Height)
        g.DrawString(dic("青未熟粒粒比"), catFont, Brushes.Black, rect2rate, sfRight) : rect2rate.Y = CInt(rect2rate.Y + lineWK.Height)
        g.DrawString(dic("その他未熟粒粒比"), catFont, Brushes.Black, rect2rate, sfRight) : rect2rate.Y = CInt(rect2rate.Y + lineWK.Height)
        g.DrawString(dic("砕粒粒比"), catFont, Brushes.Black, rect2rate, sfRight) : rect2rate.Y = CInt(rect2rate.Y + lineWK.Height)
        g.DrawString(dic("その他被害粒粒比"), catFont, Brushes.Black, rect2rate, sfRight) : rect2rate.Y = CInt(rect2rate.Y + lineWK.Height)
        g.DrawString(dic("青死米粒比"), catFont, Brushes.Black, rect2rate, sfRight) : rect2rate.Y = CInt(rect2rate.Y + lineWK.Height)
        g.DrawString(dic("白死米粒比"), catFont, Brushes.Black, rect2rate, sfRight) : rect2rate.Y = CInt(rect2rate.Y + lineWK.Height)
        g.DrawString(dic("全面着色粒粒比"), catFont, Brushes.Black, rect2rate, sfRight) : rect2rate.Y = CInt(rect2rate.Y + lineWK.Height)
        g.DrawString(dic("部分着色粒粒比"), catFont, Brushes.Black, rect2rate, sfRight) : rect2rate.Y = CInt(rect2rate.Y + lineWK.Height)
        g.DrawString(dic("胴割粒粒比"), catFont, Brushes.Black, rect2rate, sfRight) : rect2rate.Y = CInt(rect2rate.Y + lineWK.Height)

        ' 個数
        g.DrawString(dic("整粒"), catFont, Brushes.Black, rect3rate, sfRight) : rect3rate.Y = CInt(rect3rate.Y + lineWK.Height)
        ' The third column (x 234) holds the raw counts, keyed by the bare label text.
        g.DrawString(dic("乳白粒"), catFont, Brushes.Black, rect3rate, sfRight) : rect3rate.Y = CInt(rect3rate.Y + lineWK.Height)
        g.DrawString(dic("基部未熟粒"), catFont, Brushes.Black, rect3rate, sfRight) : rect3rate.Y = CInt(rect3rate.Y + lineWK.Height)
        g.DrawString(dic("背腹白粒"), catFont, Brushes.Black, rect3rate, sfRight) : rect3rate.Y = CInt(rect3rate.Y + lineWK.Height)
        g.DrawString(dic("青未熟粒"), catFont, Brushes.Black, rect3rate, sfRight) : rect3rate.Y = CInt(rect3rate.Y + lineWK.Height)
        g.DrawString(dic("その他未熟粒"), catFont, Brushes.Black, rect3rate, sfRight) : rect3rate.Y = CInt(rect3rate.Y + lineWK.Height)
        g.DrawString(dic("砕粒"), catFont, Brushes.Black, rect3rate, sfRight) : rect3rate.Y = CInt(rect3rate.Y + lineWK.Height)
        g.DrawString(dic("その他被害粒"), catFont, Brushes.Black, rect3rate, sfRight) : rect3rate.Y = CInt(rect3rate.Y + lineWK.Height)
        g.DrawString(dic("青死米"), catFont, Brushes.Black, rect3rate, sfRight) : rect3rate.Y = CInt(rect3rate.Y + lineWK.Height)
        g.DrawString(dic("白死米"), catFont, Brushes.Black, rect3rate, sfRight) : rect3rate.Y = CInt(rect3rate.Y + lineWK.Height)
        g.DrawString(dic("全面着色粒"), catFont, Brushes.Black, rect3rate, sfRight) : rect3rate.Y = CInt(rect3rate.Y + lineWK.Height)
        g.DrawString(dic("部分着色粒"), catFont, Brushes.Black, rect3rate, sfRight) : rect3rate.Y = CInt(rect3rate.Y + lineWK.Height)
        g.DrawString(dic("胴割粒"), catFont, Brushes.Black, rect3rate, sfRight) : rect3rate.Y = CInt(rect3rate.Y + lineWK.Height)

        ' These are the per-paint GDI+ objects created at the top of the routine. The stock brush
        ' and pen are left alone.
        catFont.Dispose()
        sf.Dispose()
        sfRight.Dispose()
        sfLeft.Dispose()

    End Sub

#End Region

#Region "醸造小分類"
    ''' <summary>
    ''' The header uses the same three helpers and positions as the 玄米 frame, including True for
    ''' 食味判定値_Paint.
    ''' </summary>
    Private Sub Frame_醸造小分類_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Frame_醸造小分類.Paint

        穀粒判別器_日付_Paint(dic分類, e.Graphics, 200, 16)                 ' 機器名目と日付
        食味計_日付_Paint(dic分類, e.Graphics, 470, 16)                     ' 食味計
        食味判定値_Paint(dic分類, True, e.Graphics, 20)     ' 食味判定値

    End Sub

    ''' <summary>
    ''' Follows the same read–draw–restore scroll pattern as the other two panels, drawing from the
    ''' same dic分類 dictionary.
    ''' </summary>
    Private Sub Panel_醸造小分類_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel_醸造小分類.Paint

        Dim vPos As Single = Me.Panel_醸造小分類.VerticalScroll.Value                                       ' 縦スクロールバーの現在位置
        ' Passes vPos ByRef, so whatever value Draw_醸造小分類 leaves in it is what the next line
        ' writes back to the scrollbar.
        Draw_醸造小分類(Me.dic分類, e.Graphics, vPos)       ' 描画
        Me.Panel_醸造小分類.VerticalScroll.Value = CInt(vPos)                                               ' 再描画の後に非表示になりスクロールバーの現在位置が初期化されるので再表示

    End Sub

#End Region


End Class
