' Paints two frames of the measurement form from the shared dictionary dic分類, drawing its string
' entries as text looked up by key. Each frame's Paint handler first calls its own Draw routine
' and then overlays the grain-discriminator date, the taste-meter date and the taste judgement
' value, in that order. Draw_玄米主要項目 clears its frame to white, so the overlays must come after it
' to stay visible. It lays out a fixed table of seven grain categories by weight ratio, count
' ratio and count, and its third argument picks the keys for the overall average or for individual
' run 1, 2 or 3. While painting it also shows or hides a label on this form and on frmMainIchiran,
' based on the inspection flag and calibration number in the dictionary.
Imports ADODB
Imports grapeCity.Win.PlusPak
Imports grapeCity.Win.Editors
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win
Imports System.Drawing.Printing
Imports System.Math


Partial Public Class frmMainSokutei
    Inherits System.Windows.Forms.Form

    '読込データ用ディクショナリ


#Region "Framework1　玄米主要項目"
    ''' <summary>
    ''' Paint handler for the main-item frame; it redraws everything on each Paint event, and
    ''' n玄米主要項目Page chooses which set of results the table shows.
    ''' </summary>
    Private Sub Frame_玄米主要項目_Paint(sender As Object, e As PaintEventArgs) Handles Frame_玄米主要項目.Paint

        ' Must run first: Draw_玄米主要項目 fills the whole frame white, which would erase the date and
        ' judgement text if they were painted before it.
        Draw_玄米主要項目(dic分類, e.Graphics, n玄米主要項目Page)

        '穀粒判別器 - 日付
        穀粒判別器_日付_Paint(dic分類, e.Graphics, 200, 16)

        '食味計 - 日付
        食味計_日付_Paint(dic分類, e.Graphics, 470, 16)

        '食味判定値描写
        食味判定値_Paint(dic分類, True, e.Graphics, 20)

    End Sub
    ''' <summary>
    ''' Draws the main-item table onto g. nKaisu 0 reads the plain "主…" keys and 1 to 3 read the
    ''' "個別N_" keys. Any other value still draws the grid and names but no values, and the
    ''' separator, count label and count box then fall onto the first row (line at y 82, box at y
    ''' 89). dic is only read here, although it is passed ByRef. The visibility of lb玄米農検 and
    ''' frmMainIchiran.lb玄米農検_2 is also set here, so painting changes it.
    ''' </summary>
    Public Sub Draw_玄米主要項目(ByRef dic As Class_Dictionary, ByRef g As Graphics, ByVal nKaisu As Integer)

        Dim Meiryou As Boolean
        Dim fnt計数管理_8pt As Font
        Dim fnt計数管理_16pt As Font
        Dim fnt計数管理_14pt As Font
        Dim sf As StringFormat
        Dim sf_Right As StringFormat
        Dim sf_Left As StringFormat

        Dim Location As Rectangle
        Dim Location_2 As Rectangle
        Dim Location_3 As Rectangle
        Dim Location_4 As Rectangle

        Dim Sintoku As Long
        Dim Kensaki_No As Integer
        'データ構造　20150612
        Dim TmpKokuryuSijyo() As String

        ' Clearing with the frame's own size rather than the clip area means each call redraws the
        ' whole frame from scratch.
        g.FillRectangle(Brushes.White, 0, 0, Frame_玄米主要項目.Width, Frame_玄米主要項目.Height)

        ' This font is 14-pixel bold despite its name; it is used for the column headings, the
        ' 測定粒数 label and the averaging note.
        fnt計数管理_8pt = New Font("MS UI Gothic", 14, FontStyle.Bold, GraphicsUnit.Pixel)

        sf = New StringFormat
        sf.Alignment = StringAlignment.Center
        sf.LineAlignment = StringAlignment.Center

        sf_Right = New StringFormat
        sf_Right.Alignment = StringAlignment.Far
        sf_Right.LineAlignment = StringAlignment.Center
        ' NoClip lets text extend past its layout rectangle instead of being cut at the edge.
        sf_Left = New Drawing.StringFormat(StringFormatFlags.NoClip)
        sf_Left.Alignment = StringAlignment.Near
        sf_Left.LineAlignment = StringAlignment.Center

        ' Headings sit in an 18-pixel band at y 64, just above the grid that starts at y 80, each
        ' centred over its 80-pixel column.
        g.DrawString("重量比", fnt計数管理_8pt, Brushes.Black, New Rectangle(80, 64, 80, 18), sf)
        g.DrawString("粒数比", fnt計数管理_8pt, Brushes.Black, New Rectangle(160, 64, 80, 18), sf)
        g.DrawString("粒数", fnt計数管理_8pt, Brushes.Black, New Rectangle(240, 64, 80, 18), sf)

        ' Also 14-pixel bold despite its name; it is used for the marks and category names in the
        ' left column.
        fnt計数管理_16pt = New Font("MS UI Gothic", 14, FontStyle.Bold, GraphicsUnit.Pixel)
        ' 検査機フラグ is used as a bit mask; text that does not parse as Long becomes 0, which blanks
        ' every mark and hides the labels below.
        If Long.TryParse(dic("検査機フラグ"), Sintoku) = False Then Sintoku = 0

        ' A non-numeric calibration number becomes 0, which passes the ≤1 label test below and the
        ' =0 rounding test in the overall-average case.
        If Integer.TryParse(dic("検量線番号"), Kensaki_No) = False Then Kensaki_No = 0

        '旧版対応
        ReDim TmpKokuryuSijyo(8)
        Meiryou = False  '表示初期化

        ' The labels are shown only when the flag is positive and the calibration number is at
        ' most 1. For example, flag 4 with number 1 shows them, and flag 4 with number 2 hides
        ' them.
        If Kensaki_No <= 1 And Sintoku > 0 Then Meiryou = True

        ' Bits 0 to 5 each mark one of the first six rows: a set bit gives ● and a clear bit gives
        ' 〇. Example: flag 5 (binary 101) gives ● for 整粒 and 死米 and 〇 for the other four. Higher
        ' bits have no effect here.
        If Sintoku > 0 Then
            TmpKokuryuSijyo(0) = IIf((Sintoku And &H1) <> 0, "●", "〇")
            TmpKokuryuSijyo(1) = IIf((Sintoku And &H2) <> 0, "●", "〇")
            TmpKokuryuSijyo(2) = IIf((Sintoku And &H4) <> 0, "●", "〇")
            TmpKokuryuSijyo(3) = IIf((Sintoku And &H8) <> 0, "●", "〇")
            TmpKokuryuSijyo(4) = IIf((Sintoku And &H10) <> 0, "●", "〇")
            TmpKokuryuSijyo(5) = IIf((Sintoku And &H20) <> 0, "●", "〇")
            ' The その他 row never gets a mark; a full-width space keeps its mark column empty in
            ' both branches.
            TmpKokuryuSijyo(6) = "　"

        Else
            ' With a flag of 0 or below, all seven mark cells get a full-width space, so nothing
            ' appears beside the names.
            TmpKokuryuSijyo(0) = "　"
            TmpKokuryuSijyo(1) = "　"
            TmpKokuryuSijyo(2) = "　"
            TmpKokuryuSijyo(3) = "　"
            TmpKokuryuSijyo(4) = "　"
            TmpKokuryuSijyo(5) = "　"
            TmpKokuryuSijyo(6) = "　"
        End If

        ' The label exists on two forms, and both are kept in step on every repaint of this frame.
        If Meiryou = True Then
            lb玄米農検.Visible = True
            frmMainIchiran.lb玄米農検_2.Visible = True
        Else
            lb玄米農検.Visible = False
            frmMainIchiran.lb玄米農検_2.Visible = False
        End If

        ' Rows start at y 80 and are 28 pixels apart, so the name rows fall at 80, 108, … 248. The
        ' mark sits at x 8 and the name at x 25 on the same row. The same space value drives the
        ' grid and the value positions, so changing it moves them all together.
        Dim ypos As Integer = 80
        Dim space As Integer = 28
        g.DrawString(TmpKokuryuSijyo(0), fnt計数管理_16pt, Brushes.Black, New Rectangle(8, ypos, 72, 30), sf_Left)
        g.DrawString("整粒", fnt計数管理_16pt, Brushes.Black, New Rectangle(25, ypos, 72, 30), sf_Left)

        ypos = ypos + space
        g.DrawString(TmpKokuryuSijyo(1), fnt計数管理_16pt, Brushes.Black, New Rectangle(8, ypos, 72, 30), sf_Left)
        g.DrawString("着色粒", fnt計数管理_16pt, Brushes.Black, New Rectangle(25, ypos, 72, 30), sf_Left)
        ypos = ypos + space
        g.DrawString(TmpKokuryuSijyo(2), fnt計数管理_16pt, Brushes.Black, New Rectangle(8, ypos, 72, 30), sf_Left)
        g.DrawString("死米", fnt計数管理_16pt, Brushes.Black, New Rectangle(25, ypos, 72, 30), sf_Left)

        ypos = ypos + space
        g.DrawString(TmpKokuryuSijyo(3), fnt計数管理_16pt, Brushes.Black, New Rectangle(8, ypos, 72, 30), sf_Left)
        g.DrawString("胴割粒", fnt計数管理_16pt, Brushes.Black, New Rectangle(25, ypos, 72, 30), sf_Left)

        ypos = ypos + space
        g.DrawString(TmpKokuryuSijyo(4), fnt計数管理_16pt, Brushes.Black, New Rectangle(8, ypos, 72, 30), sf_Left)
        g.DrawString("砕粒", fnt計数管理_16pt, Brushes.Black, New Rectangle(25, ypos, 72, 30), sf_Left)
        ypos = ypos + space
        g.DrawString(TmpKokuryuSijyo(5), fnt計数管理_16pt, Brushes.Black, New Rectangle(8, ypos, 72, 30), sf_Left)
        g.DrawString("白未熟", fnt計数管理_16pt, Brushes.Black, New Rectangle(25, ypos, 72, 30), sf_Left)

        ypos = ypos + space
        g.DrawString(TmpKokuryuSijyo(6), fnt計数管理_16pt, Brushes.Black, New Rectangle(8, ypos, 72, 30), sf_Left)
        g.DrawString("その他", fnt計数管理_16pt, Brushes.Black, New Rectangle(25, ypos, 72, 30), sf_Left)


        ' Draws 7 rows of three 80×28 cells at x 80, 160 and 240, ending at y 276. X is reset to
        ' 80 after each row, so the loop assumes exactly three columns.
        Location = New Rectangle(80, 80, 80, space)
        For i As Integer = 0 To 6
            g.DrawRectangle(Pens.Black, Location)
            Location.X += 80
            g.DrawRectangle(Pens.Black, Location)
            Location.X += 80
            g.DrawRectangle(Pens.Black, Location)
            Location.X = 80
            Location.Y += space
        Next

        ' This 18-pixel bold font is used for all the numeric values, despite its name.
        fnt計数管理_14pt = New Font("MS UI Gothic", 18, FontStyle.Bold, GraphicsUnit.Pixel)

        ' Value rectangles start 2 pixels below each grid row and are 30 high, so right-aligned,
        ' vertically centred text lands within the 28-pixel cells. Each column then steps down by
        ' space per row.
        Location_2 = New Rectangle(80, 82, 80, 30) '重量比
        Location_3 = New Rectangle(160, 82, 80, 30) '粒数比
        Location_4 = New Rectangle(240, 82, 80, 30) '粒数

        Select Case nKaisu

            Case 0
                '全平均

                g.DrawString(dic("主整粒重比"), fnt計数管理_14pt, Brushes.Black, Location_2, sf_Right)
                Location_2.Y += space
                g.DrawString(dic("主着色粒重比"), fnt計数管理_14pt, Brushes.Black, Location_2, sf_Right)
                Location_2.Y += space
                ' This branch applies only in the overall-average case, when the flag is positive,
                ' the calibration number is exactly 0 and blnKokuryuHyoujiKikaiHantei is set.
                ' There, the four weight ratios from 死米 to 白未熟 are shown rounded to whole numbers.
                ' In every other case, including runs 1 to 3, the stored strings are drawn
                ' unchanged.
                If Sintoku > 0 And Kensaki_No = 0 And blnKokuryuHyoujiKikaiHantei = True Then
                    '検査機の結果を使用
                    '玄米スペックで設定された表示を行う
                    g.DrawString(CDbl(dic("主死米重比")).ToString("F0"), fnt計数管理_14pt, Brushes.Black, Location_2, sf_Right)

                    Location_2.Y += space
                    g.DrawString(CDbl(dic("主胴割粒重比")).ToString("F0"), fnt計数管理_14pt, Brushes.Black, Location_2, sf_Right)
                    Location_2.Y += space
                    g.DrawString(CDbl(dic("主砕粒重比")).ToString("F0"), fnt計数管理_14pt, Brushes.Black, Location_2, sf_Right)
                    Location_2.Y += space
                    g.DrawString(CDbl(dic("主白未熟重比")).ToString("F0"), fnt計数管理_14pt, Brushes.Black, Location_2, sf_Right)


                    Location_2.Y += space
                Else
                    '結果は測定値をそのまま使用（文字列のまま）
                    g.DrawString(dic("主死米重比"), fnt計数管理_14pt, Brushes.Black, Location_2, sf_Right)
                    Location_2.Y += space
                    g.DrawString(dic("主胴割粒重比"), fnt計数管理_14pt, Brushes.Black, Location_2, sf_Right)
                    Location_2.Y += space
                    g.DrawString(dic("主砕粒重比"), fnt計数管理_14pt, Brushes.Black, Location_2, sf_Right)
                    Location_2.Y += space
                    g.DrawString(dic("主白未熟重比"), fnt計数管理_14pt, Brushes.Black, Location_2, sf_Right)
                    Location_2.Y += space
                End If

                ' The その他 weight ratio is drawn as stored in both branches.
                g.DrawString(dic("主その他重比"), fnt計数管理_14pt, Brushes.Black, Location_2, sf_Right)

                Location_2.Y += space
                ' Location_2 is not used after this point; the count-ratio column starts from its
                ' own rectangle at y 82.
                g.DrawString(dic("主整粒粒比"), fnt計数管理_14pt, Brushes.Black, Location_3, sf_Right)
                Location_3.Y += space
                g.DrawString(dic("主着色粒粒比"), fnt計数管理_14pt, Brushes.Black, Location_3, sf_Right)
                Location_3.Y += space
                g.DrawString(dic("主死米粒比"), fnt計数管理_14pt, Brushes.Black, Location_3, sf_Right)
                Location_3.Y += space
                g.DrawString(dic("主胴割粒粒比"), fnt計数管理_14pt, Brushes.Black, Location_3, sf_Right)
                Location_3.Y += space
                g.DrawString(dic("主砕粒粒比"), fnt計数管理_14pt, Brushes.Black, Location_3, sf_Right)
                Location_3.Y += space
                g.DrawString(dic("主白未熟粒比"), fnt計数管理_14pt, Brushes.Black, Location_3, sf_Right)
                Location_3.Y += space
                g.DrawString(dic("主その他粒比"), fnt計数管理_14pt, Brushes.Black, Location_3, sf_Right)

                ' Location_3 has moved down six rows to y 250. Adding 42 (1.5 × 28) puts it at
                ' 292, the row used below for the 測定粒数 label and the averaging note.
                Location_3.Y = Location_3.Y + space * 1.5
                g.DrawString(dic("主整粒"), fnt計数管理_14pt, Brushes.Black, Location_4, sf_Right)
                Location_4.Y += space
                g.DrawString(dic("主着色粒"), fnt計数管理_14pt, Brushes.Black, Location_4, sf_Right)
                Location_4.Y += space
                g.DrawString(dic("主死米"), fnt計数管理_14pt, Brushes.Black, Location_4, sf_Right)
                Location_4.Y += space
                g.DrawString(dic("主胴割粒"), fnt計数管理_14pt, Brushes.Black, Location_4, sf_Right)
                Location_4.Y += space
                g.DrawString(dic("主砕粒"), fnt計数管理_14pt, Brushes.Black, Location_4, sf_Right)
                Location_4.Y += space
                g.DrawString(dic("主白未熟"), fnt計数管理_14pt, Brushes.Black, Location_4, sf_Right)
                Location_4.Y += space
                g.DrawString(dic("主その他"), fnt計数管理_14pt, Brushes.Black, Location_4, sf_Right)
                ' Location_4 has moved down six rows to y 250. Adding 35 (1.25 × 28) gives 285,
                ' where the separator under the table is drawn. Cases 1 to 3 repeat the same
                ' arithmetic.
                Location_4.Y += space * 1.25

            Case 1
                '個別1
                g.DrawString(dic("個別1_主整粒重比"), fnt計数管理_14pt, Brushes.Black, Location_2, sf_Right)
                Location_2.Y += space
                g.DrawString(dic("個別1_主着色粒重比"), fnt計数管理_14pt, Brushes.Black, Location_2, sf_Right)
                Location_2.Y += space
                g.DrawString(dic("個別1_主死米重比"), fnt計数管理_14pt, Brushes.Black, Location_2, sf_Right)
                Location_2.Y += space
                g.DrawString(dic("個別1_主胴割粒重比"), fnt計数管理_14pt, Brushes.Black, Location_2, sf_Right)
                Location_2.Y += space
                g.DrawString(dic("個別1_主砕粒重比"), fnt計数管理_14pt, Brushes.Black, Location_2, sf_Right)
                Location_2.Y += space
                g.DrawString(dic("個別1_主白未熟重比"), fnt計数管理_14pt, Brushes.Black, Location_2, sf_Right)
                Location_2.Y += space
                g.DrawString(dic("個別1_主その他重比"), fnt計数管理_14pt, Brushes.Black, Location_2, sf_Right)

                Location_2.Y += space
                g.DrawString(dic("個別1_主整粒粒比"), fnt計数管理_14pt, Brushes.Black, Location_3, sf_Right)
                Location_3.Y += space
                g.DrawString(dic("個別1_主着色粒粒比"), fnt計数管理_14pt, Brushes.Black, Location_3, sf_Right)
                Location_3.Y += space
                g.DrawString(dic("個別1_主死米粒比"), fnt計数管理_14pt, Brushes.Black, Location_3, sf_Right)
                Location_3.Y += space
                g.DrawString(dic("個別1_主胴割粒粒比"), fnt計数管理_14pt, Brushes.Black, Location_3, sf_Right)
                Location_3.Y += space
                g.DrawString(dic("個別1_主砕粒粒比"), fnt計数管理_14pt, Brushes.Black, Location_3, sf_Right)
                Location_3.Y += space
                g.DrawString(dic("個別1_主白未熟粒比"), fnt計数管理_14pt, Brushes.Black, Location_3, sf_Right)
                Location_3.Y += space
                g.DrawString(dic("個別1_主その他粒比"), fnt計数管理_14pt, Brushes.Black, Location_3, sf_Right)

                Location_3.Y = Location_3.Y + space * 1.5
                g.DrawString(dic("個別1_主整粒"), fnt計数管理_14pt, Brushes.Black, Location_4, sf_Right)
                Location_4.Y += space
                g.DrawString(dic("個別1_主着色粒"), fnt計数管理_14pt, Brushes.Black, Location_4, sf_Right)
                Location_4.Y += space
                g.DrawString(dic("個別1_主死米"), fnt計数管理_14pt, Brushes.Black, Location_4, sf_Right)
                Location_4.Y += space
                g.DrawString(dic("個別1_主胴割粒"), fnt計数管理_14pt, Brushes.Black, Location_4, sf_Right)
                Location_4.Y += space
                g.DrawString(dic("個別1_主砕粒"), fnt計数管理_14pt, Brushes.Black, Location_4, sf_Right)
                Location_4.Y += space
                g.DrawString(dic("個別1_主白未熟"), fnt計数管理_14pt, Brushes.Black, Location_4, sf_Right)
                Location_4.Y += space
                g.DrawString(dic("個別1_主その他"), fnt計数管理_14pt, Brushes.Black, Location_4, sf_Right)
                Location_4.Y += space * 1.25
            Case 2
                '個別2

                g.DrawString(dic("個別2_主整粒重比"), fnt計数管理_14pt, Brushes.Black, Location_2, sf_Right)
                Location_2.Y += space
                g.DrawString(dic("個別2_主着色粒重比"), fnt計数管理_14pt, Brushes.Black, Location_2, sf_Right)
                Location_2.Y += space
                g.DrawString(dic("個別2_主死米重比"), fnt計数管理_14pt, Brushes.Black, Location_2, sf_Right)
                Location_2.Y += space
                g.DrawString(dic("個別2_主胴割粒重比"), fnt計数管理_14pt, Brushes.Black, Location_2, sf_Right)
                Location_2.Y += space
                g.DrawString(dic("個別2_主砕粒重比"), fnt計数管理_14pt, Brushes.Black, Location_2, sf_Right)
                Location_2.Y += space
                g.DrawString(dic("個別2_主白未熟重比"), fnt計数管理_14pt, Brushes.Black, Location_2, sf_Right)
                Location_2.Y += space
                g.DrawString(dic("個別2_主その他重比"), fnt計数管理_14pt, Brushes.Black, Location_2, sf_Right)

                Location_2.Y += space
                g.DrawString(dic("個別2_主整粒粒比"), fnt計数管理_14pt, Brushes.Black, Location_3, sf_Right)
                Location_3.Y += space
                g.DrawString(dic("個別2_主着色粒粒比"), fnt計数管理_14pt, Brushes.Black, Location_3, sf_Right)
                Location_3.Y += space
                g.DrawString(dic("個別2_主死米粒比"), fnt計数管理_14pt, Brushes.Black, Location_3, sf_Right)
                Location_3.Y += space
                g.DrawString(dic("個別2_主胴割粒粒比"), fnt計数管理_14pt, Brushes.Black, Location_3, sf_Right)
                Location_3.Y += space
                g.DrawString(dic("個別2_主砕粒粒比"), fnt計数管理_14pt, Brushes.Black, Location_3, sf_Right)
                Location_3.Y += space
                g.DrawString(dic("個別2_主白未熟粒比"), fnt計数管理_14pt, Brushes.Black, Location_3, sf_Right)
                Location_3.Y += space
                g.DrawString(dic("個別2_主その他粒比"), fnt計数管理_14pt, Brushes.Black, Location_3, sf_Right)

                Location_3.Y = Location_3.Y + space * 1.5
                g.DrawString(dic("個別2_主整粒"), fnt計数管理_14pt, Brushes.Black, Location_4, sf_Right)
                Location_4.Y += space
                g.DrawString(dic("個別2_主着色粒"), fnt計数管理_14pt, Brushes.Black, Location_4, sf_Right)
                Location_4.Y += space
                g.DrawString(dic("個別2_主死米"), fnt計数管理_14pt, Brushes.Black, Location_4, sf_Right)
                Location_4.Y += space
                g.DrawString(dic("個別2_主胴割粒"), fnt計数管理_14pt, Brushes.Black, Location_4, sf_Right)
                Location_4.Y += space
                g.DrawString(dic("個別2_主砕粒"), fnt計数管理_14pt, Brushes.Black, Location_4, sf_Right)
                Location_4.Y += space
                g.DrawString(dic("個別2_主白未熟"), fnt計数管理_14pt, Brushes.Black, Location_4, sf_Right)
                Location_4.Y += space
                g.DrawString(dic("個別2_主その他"), fnt計数管理_14pt, Brushes.Black, Location_4, sf_Right)
                Location_4.Y += space * 1.25

            Case 3
                '個別3
                g.DrawString(dic("個別3_主整粒重比"), fnt計数管理_14pt, Brushes.Black, Location_2, sf_Right)
                Location_2.Y += space
                g.DrawString(dic("個別3_主着色粒重比"), fnt計数管理_14pt, Brushes.Black, Location_2, sf_Right)
                Location_2.Y += space
                g.DrawString(dic("個別3_主死米重比"), fnt計数管理_14pt, Brushes.Black, Location_2, sf_Right)
                Location_2.Y += space
                g.DrawString(dic("個別3_主胴割粒重比"), fnt計数管理_14pt, Brushes.Black, Location_2, sf_Right)
                Location_2.Y += space
                g.DrawString(dic("個別3_主砕粒重比"), fnt計数管理_14pt, Brushes.Black, Location_2, sf_Right)
                Location_2.Y += space
                g.DrawString(dic("個別3_主白未熟重比"), fnt計数管理_14pt, Brushes.Black, Location_2, sf_Right)
                Location_2.Y += space
                g.DrawString(dic("個別3_主その他重比"), fnt計数管理_14pt, Brushes.Black, Location_2, sf_Right)

                Location_2.Y += space
                g.DrawString(dic("個別3_主整粒粒比"), fnt計数管理_14pt, Brushes.Black, Location_3, sf_Right)
                Location_3.Y += space
                g.DrawString(dic("個別3_主着色粒粒比"), fnt計数管理_14pt, Brushes.Black, Location_3, sf_Right)
                Location_3.Y += space
                g.DrawString(dic("個別3_主死米粒比"), fnt計数管理_14pt, Brushes.Black, Location_3, sf_Right)
                Location_3.Y += space
                g.DrawString(dic("個別3_主胴割粒粒比"), fnt計数管理_14pt, Brushes.Black, Location_3, sf_Right)
                Location_3.Y += space
                g.DrawString(dic("個別3_主砕粒粒比"), fnt計数管理_14pt, Brushes.Black, Location_3, sf_Right)
                Location_3.Y += space
                g.DrawString(dic("個別3_主白未熟粒比"), fnt計数管理_14pt, Brushes.Black, Location_3, sf_Right)
                Location_3.Y += space
                g.DrawString(dic("個別3_主その他粒比"), fnt計数管理_14pt, Brushes.Black, Location_3, sf_Right)

                Location_3.Y = Location_3.Y + space * 1.5
                g.DrawString(dic("個別3_主整粒"), fnt計数管理_14pt, Brushes.Black, Location_4, sf_Right)
                Location_4.Y += space
                g.DrawString(dic("個別3_主着色粒"), fnt計数管理_14pt, Brushes.Black, Location_4, sf_Right)
                Location_4.Y += space
                g.DrawString(dic("個別3_主死米"), fnt計数管理_14pt, Brushes.Black, Location_4, sf_Right)
                Location_4.Y += space
                g.DrawString(dic("個別3_主胴割粒"), fnt計数管理_14pt, Brushes.Black, Location_4, sf_Right)
                Location_4.Y += space
                g.DrawString(dic("個別3_主砕粒"), fnt計数管理_14pt, Brushes.Black, Location_4, sf_Right)
                Location_4.Y += space
                g.DrawString(dic("個別3_主白未熟"), fnt計数管理_14pt, Brushes.Black, Location_4, sf_Right)
                Location_4.Y += space
                g.DrawString(dic("個別3_主その他"), fnt計数管理_14pt, Brushes.Black, Location_4, sf_Right)
                Location_4.Y += space * 1.25
        End Select

        ' The separator spans the full width, 9 pixels below the grid's bottom edge at 276
        ' whenever nKaisu is 0 to 3.
        g.DrawLine(Pens.Black, New Point(8, Location_4.Y), New Point(330, Location_4.Y))
        ' Adding 7 (0.25 × 28) brings Location_4 to y 292, the same row as Location_3, so the
        ' count box lines up with its label.
        Location_4.Y = Location_4.Y + space * 0.25
        ' Location_3 is still in the count-ratio column at x 160, so the label sits left-aligned
        ' directly left of the count box at x 240.
        g.DrawString("測定粒数", fnt計数管理_8pt, Brushes.Black, Location_3, sf_Left)
        g.DrawRectangle(Pens.Black, Location_4)


        ' Uses the same key scheme as the table: the plain key for the overall average and the
        ' "個別N_" prefix for runs 1 to 3. Any other nKaisu leaves the box empty.
        Select Case nKaisu
            Case 0
                '全平均
                g.DrawString(dic("測定粒数"), fnt計数管理_14pt, Brushes.Black, Location_4, sf_Right)
            Case 1
                '個別１
                g.DrawString(dic("個別1_測定粒数"), fnt計数管理_14pt, Brushes.Black, Location_4, sf_Right)
            Case 2
                '個別2
                g.DrawString(dic("個別2_測定粒数"), fnt計数管理_14pt, Brushes.Black, Location_4, sf_Right)
            Case 3
                '個別3
                g.DrawString(dic("個別3_測定粒数"), fnt計数管理_14pt, Brushes.Black, Location_4, sf_Right)
        End Select


        ' Moves the label rectangle to x 10 (width 80) on the same y 292 row for the averaging
        ' note, which is right-aligned so it ends at x 90.
        Location_3.X = 10
        ' Val gives 0 for text that does not start with a number, so the note appears only for a
        ' stored count of 2 or more. For example, "3" draws "3 回平均", and a single run shows
        ' nothing.
        If Val(dic("現平均回数")) >= 2 Then
            g.DrawString(dic("現平均回数") & " 回平均", fnt計数管理_8pt, Brushes.Black, Location_3, sf_Right)
        End If

        ' The fonts and formats are created on every paint and released here; Brushes and Pens are
        ' shared system objects and are not disposed.
        fnt計数管理_8pt.Dispose()
        fnt計数管理_16pt.Dispose()
        fnt計数管理_14pt.Dispose()
        sf.Dispose()
        sf_Right.Dispose()
        sf_Left.Dispose()

    End Sub

#End Region


#Region "Framework3　玄米中分類"

    ''' <summary>
    ''' Paint handler for the mid-classification frame, in the same order as the main-item handler.
    ''' Draw_玄米中分類 runs first, then the two dates are drawn at (200,16) and (470,16) and the taste
    ''' judgement at 20, so the overlays end up on top of whatever the draw routine paints.
    ''' </summary>
    Private Sub Frame_玄米中分類_Paint(sender As Object, e As PaintEventArgs) Handles Frame_玄米中分類.Paint

        '測定画面項目の描写（玄米中分類）
        Draw_玄米中分類(dic分類, e.Graphics)

        '穀粒判別器 - 日付
        穀粒判別器_日付_Paint(dic分類, e.Graphics, 200, 16)

        '食味計 - 日付
        食味計_日付_Paint(dic分類, e.Graphics, 470, 16)

        '食味判定値描写
        食味判定値_Paint(dic分類, True, e.Graphics, 20)


    End Sub
#End Region


End Class
