''' <summary>
''' Simulates sieving measured grains into a yield table and a thickness histogram. Each sample
''' selected in the main list that has a detail database is read grain by grain. Each grain inside
''' the thickness range gets a class from its hanbetsu code and a sieve fraction from the upper
''' sieve size, and also from the lower one in two-stage sorting. Graph_Proc writes weighted
''' percentages into vaSpread1 and grain counts into an array that DrawBarChart2 draws twice: once
''' for the screen, and once as the image pdc1_PrintPage places on the A4 landscape sheet. The
''' shared fields nAmiDansu, the three display flags and m_strBunrui, together with the global
''' cmdsw1, steer every step.
''' </summary>
Public Class Form_Ryusen

    ''' <summary>
    ''' Holds 1 for one-stage sorting and 2 for two-stage sorting. Graph_Proc treats every value
    ''' other than 1 as two-stage, but DrawBarChart2 and the printed sheet draw the lower sieve only
    ''' when this is exactly 2. The ribbon handler reads it after the sieve settings dialog closes.
    ''' </summary>
    Public nAmiDansu As Integer                 '選別段数
    ''' <summary>
    ''' When False, Graph_Proc merges class-1 grains into class 2 for products 1 and 2. The class-1
    ''' row of the table then shows "***" on grey, and the legend entry is greyed.
    ''' </summary>
    Public bMizyuku As Boolean                  '未熟粒表示指定
    ''' <summary>
    ''' When False, Graph_Proc merges class-1 grains of product 0 into class 3, and row 3 of the
    ''' table shows "***" instead of shares.
    ''' </summary>
    Public bDakuryu As Boolean                  '砕粒表示指定
    ''' <summary>
    ''' When False, Graph_Proc merges class-2 grains of product 0 into class 3, and row 4 of the
    ''' table shows "***" instead of shares.
    ''' </summary>
    Public bKona As Boolean                     '粉状質粒表示指定

    ''' <summary>
    ''' Class names indexed by the class number j that Graph_Proc assigns. Init_Show fills slots 0
    ''' to 3 for the current product and never writes slot 4. The legend, the printed legend and the
    ''' hidden fourth entry for products 1 and 2 all read from here.
    ''' </summary>
    Private m_strBunrui(4) As String            '分類名

    ''' <summary>
    ''' True only while Form_Ryusen_Load runs. Both combo change handlers test it, so filling the
    ''' combos does not start a full recalculation before Init_Show has laid out the sheets.
    ''' </summary>
    Private blnFormLoad As Boolean              'フォームロード処理中である事を示すフラグ


    Private Sub Form_Ryusen_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'アイコン
        Icon = New System.Drawing.Icon(GetIcon())
        Me.Text = GetFrmtitle()

        ' Set before the combos are filled, so any SelectedIndexChanged raised by assigning their
        ' text below skips Graph_Proc. The first calculation is the one Init_Show starts at its
        ' end.
        blnFormLoad = True

        ' Graph_Proc parses all three boxes as numbers. With 0.10, 1.00 and 3.00 the histogram
        ' gets Int((3.00 - 1.00) / 0.10) + 1 = 21 as its last bin index, so there are 22 bins with
        ' left edges 1.00, 1.10, up to 3.10.
        Text_Memori.Text = "0.10"           '表示間隔
        Text_Min.Text = "1.00"              '一覧から選択した現在の指数の最小値
        Text_Max.Text = "3.00"              '一覧から選択した現在の指数の最大値

        ' The form opens in one-stage mode, so only the upper sieve splits grains and the lower
        ' sieve controls take no part until the mode changes.
        nAmiDansu = 1

        '***** 上網のコンボボックス初期設定
        With Combo_AmiUe
            .Items.Clear()
            Dim dteDTP2 As Long
            ' Counts in hundredths from 170 to 230 in steps of 5 and divides only when formatting,
            ' giving the 13 entries 1.70, 1.75, up to 2.30. The test runs after each addition, so
            ' 230 itself is still added.
            dteDTP2 = 170
            Do
                .Items.Add(Format(dteDTP2 / 100, "0.00"))
                dteDTP2 = dteDTP2 + 5
            Loop Until dteDTP2 > 230
            ' If this text matches a listed entry and selects it, the change handler fires while
            ' blnFormLoad is still True and does nothing.
            .Text = "1.90"            '初期値設定
        End With

        '***** 下網のコンボボックス初期設定
        With Combo_AmiShita
            .Items.Clear()
            Dim dteDTP2 As Long
            ' Builds the same 13-entry list as the upper sieve. The lower sieve defaults to the
            ' smallest entry, 1.70, below the upper default of 1.90.
            dteDTP2 = 170
            Do
                .Items.Add(Format(dteDTP2 / 100, "0.00"))
                dteDTP2 = dteDTP2 + 5
            Loop Until dteDTP2 > 230
            .Text = "1.70"            '初期値設定
        End With

        ' All three classes start enabled, so each keeps its own count and table row until these
        ' public fields are changed.
        bMizyuku = True             '選択不可 判定
        bDakuryu = True             '選択不可 判定
        bKona = True                '選択不可 判定


        '一覧を表示
        Init_Show()

        ' Cleared only after Init_Show has run Graph_Proc, so from here on every combo selection
        ' recalculates and redraws.
        blnFormLoad = False


    End Sub

    '一覧を表示
    Public Sub Init_Show()

        '製品分布表の表示処理中
        ' ※選択されている分類によって網の数が違うため。

        With vaSpread1_Sheet1

            ' Hides every row first and shows again only the rows the product uses. For a cmdsw1
            ' value outside 0 to 2 the whole result table stays hidden.
            .Rows(0, .RowCount - 1).Visible = False

            '網名称を設定
            .Cells(0, 1).Text = "原料"          '0行1列目
            ' Columns 2 to 4 follow the fraction index j1 used in Graph_Proc: 0 below the lower
            ' sieve, 1 between the sieves, 2 at or above the upper sieve. In one-stage sorting the
            ' middle fraction stays empty.
            .Cells(0, 2).Text = "網下"          '0行2列目
            .Cells(0, 3).Text = "網中"          '0行3列目
            .Cells(0, 4).Text = "網上"          '0行4列目

            '製品歩留
            .Cells(1, 0).Text = "製品歩留"

            '分類よって2段目以降を変更するか
            Select Case cmdsw1
                ' Product 0 uses rows 0 to 4: the header, the whole-sample yield, the class-0
                ' share, the class-1 share and the class-2 share. The "***" placeholders stay
                ' until Graph_Proc replaces them with numbers, and they remain when the class is
                ' disabled.
                Case 0  '1:うるち精米
                    .Rows(0, 4).Visible = True
                    .Cells(2, 0).Text = "完全粒歩合"
                    .Cells(3, 0).Text = "砕粒混入率"
                    .Cells(3, 1).Text = "***"
                    .Cells(3, 2).Text = "***"
                    .Cells(3, 3).Text = "***"
                    .Cells(3, 4).Text = "***"

                    .Cells(4, 0).Text = "粉状質粒混入率"
                    .Cells(4, 1).Text = "***"
                    .Cells(4, 2).Text = "***"
                    .Cells(4, 3).Text = "***"
                    .Cells(4, 4).Text = "***"

                    ' Sizes the control to the summed height of rows 0 to 4 and the width of every
                    ' column, so the frame ends at the last visible row.
                    Call fncSpreadAutoSize(Me.vaSpread1, vaSpread1_Sheet1, 5, .ColumnCount)

                    Exit Select

                Case 1  '2:うるち玄米
                    ' Products 1 and 2 show rows 0 to 3 only, because they have no separate share
                    ' row for a third named class.
                    .Rows(0, 3).Visible = True
                    .Cells(2, 0).Text = "整粒歩合"
                    .Cells(3, 0).Text = "未熟粒混入率"
                    .Cells(3, 1).Text = "***"
                    .Cells(3, 2).Text = "***"
                    .Cells(3, 3).Text = "***"
                    .Cells(3, 4).Text = "***"
                    ' Sizes the control to the four visible rows.
                    Call fncSpreadAutoSize(Me.vaSpread1, vaSpread1_Sheet1, 4, .ColumnCount)
                    Exit Select

                ' Uses the same layout as product 1, but fncSpreadAutoSize is not called here, so
                ' the control keeps its current size.
                Case 2  '3:醸造用玄米
                    .Rows(0, 3).Visible = True
                    .Cells(2, 0).Text = "整粒歩合"
                    .Cells(3, 0).Text = "未熟粒混入率"
                    .Cells(3, 1).Text = "***"
                    .Cells(3, 2).Text = "***"
                    .Cells(3, 3).Text = "***"
                    .Cells(3, 4).Text = "***"
                    Exit Select

            End Select

        End With

        'データ一覧の内容を複写する
        'データ一覧フォームのSpread
        Dim vaSpread1_Form_Ichiran As FarPoint.Win.Spread.SheetView = frmMainIchiran.vaSpread1_Sheet1
        'データ一応フォームの内容複製
        With vaSpread2
            vaSpread2.SuspendLayout()
            ' One column fewer than the source because the flag column is dropped. The row count
            ' starts at 1 and grows as each selected row is found.
            vaSpread2_Sheet1.ColumnCount = vaSpread1_Form_Ichiran.ColumnCount - 1
            vaSpread2_Sheet1.RowCount = 1

            '行Hを隠す
            Dim dteDTP1, po As Integer
            po = 0
            ' A row header width of 0 removes the row number strip, so the copied list starts at
            ' its first data column.
            vaSpread2_Sheet1.RowHeader.Columns.Default.Width = 0
            dteDTP1 = vaSpread1_Form_Ichiran.GetLastNonEmptyColumn(FarPoint.Win.Spread.NonEmptyItemFlag.Data)
            ' Copies header text and 85 percent of the width for each data column up to the last
            ' non-empty one. With a last non-empty column of 6, source columns 1 to 6 go to target
            ' columns 0 to 5.
            For dteDTP1 = 0 To vaSpread1_Form_Ichiran.GetLastNonEmptyColumn(FarPoint.Win.Spread.NonEmptyItemFlag.Data) - 1
                vaSpread2_Sheet1.ColumnHeader.Cells(0, dteDTP1).Text = vaSpread1_Form_Ichiran.ColumnHeader.Cells(0, dteDTP1 + 1).Text
                vaSpread2_Sheet1.Columns(dteDTP1).Width = vaSpread1_Form_Ichiran.Columns(dteDTP1 + 1).Width * 0.85
            Next

            '製品歩留一覧を設定-----------(ここから)------------
            Dim i2 As Integer
            po = 0
            ' Walks every row up to the last one holding data. Rows whose column-0 value is 1 are
            ' appended in order, and po counts them from 1.
            For i2 = 0 To vaSpread1_Form_Ichiran.GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data)

                If vaSpread1_Form_Ichiran.Cells(i2, 0).Value = 1 Then
                    'ここから一覧作成
                    po = po + 1

                    '一覧の行を設定
                    vaSpread2_Sheet1.RowCount = po

                    ' Copies each cell's type together with its text, so each value shows with the
                    ' same cell type it has in the main list.
                    For dteDTP1 = 0 To vaSpread1_Form_Ichiran.GetLastNonEmptyColumn(FarPoint.Win.Spread.NonEmptyItemFlag.Data) - 1

                        vaSpread2_Sheet1.Cells(po - 1, dteDTP1).CellType = vaSpread1_Form_Ichiran.Cells(i2, dteDTP1 + 1).CellType
                        vaSpread2_Sheet1.Cells(po - 1, dteDTP1).Text = vaSpread1_Form_Ichiran.Cells(i2, dteDTP1 + 1).Text
                    Next

                    '詳細データが存在するかどうかで色を変える-------------
                    Dim Path As String
                    ' po, counted from 1, is also the DataKey index, the same 1-based indexing
                    ' Graph_Proc uses. The detail database name depends on the product.
                    Path = GetDatailPath(DataKey(po).SOFTNO, DataKey(po).SAMPLENO)
                    Select Case cmdsw1
                        Case 0
                            Path = Path & "\WDetail.mdb"
                            Exit Select
                        Case 1
                            Path = Path & "\BDetail.mdb"
                            Exit Select
                        Case 2
                            Path = Path & "\JDetail.mdb"
                            Exit Select
                    End Select
                    ' Dir returns the file name when the file exists and an empty string
                    ' otherwise. Rows without a detail database get the pink background that the
                    ' warning at the end of this method refers to.
                    If Len(Dir(Path, FileAttribute.Normal)) > 0 Then
                        vaSpread2_Sheet1.Rows(po - 1).BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
                    Else
                        vaSpread2_Sheet1.Rows(po - 1).BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
                    End If

                    'ここまで一覧作成
                End If
            Next
            '-----------(ここまで)------------
            vaSpread2.ResumeLayout(True)

        End With

        '分類名称を設定
        With vaSpread1_Sheet1
            ' The names must be set before Proc_Bunrui_Hanrei copies them to the legend.
            ' Graph_Proc runs after that and writes the count of samples with a detail database
            ' into Text_Sample; the final check compares that count with UBound(DataKey) and warns
            ' when they differ.
            Select Case cmdsw1
                Case 0  '1:うるち精米

                    m_strBunrui(0) = "完全粒"
                    m_strBunrui(1) = "砕粒"
                    m_strBunrui(2) = "粉状質粒"
                    m_strBunrui(3) = "その他"

                    Exit Select

                Case 1  '2:うるち玄米

                    m_strBunrui(0) = "整粒"
                    m_strBunrui(1) = "未熟粒"
                    m_strBunrui(2) = "その他"
                    m_strBunrui(3) = ""

                    Exit Select

                Case 2  '3:醸造用玄米

                    m_strBunrui(0) = "整粒"
                    ' Product 2 differs from product 1 only in the name of class 1 here.
                    ' Graph_Proc uses different hanbetsu boundaries for it.
                    m_strBunrui(1) = "胴割粒"
                    m_strBunrui(2) = "その他"
                    m_strBunrui(3) = ""

                    Exit Select


            End Select

        End With

        '分類欄の表示
        Call Proc_Bunrui_Hanrei()

        '計測値別粒数の頻度分布選択
        Call Graph_Proc()

        '詳細データがあるかどうか
        If UBound(DataKey) <> Text_Sample.Text Then
            '***** 警告メッセージを表示
            setMessage(1, "特徴量が含まれていないデータが存在します。" & vbNewLine & _
                          "※特徴量がないデータは背景色ピンクで表しています。")
        End If

    End Sub

    'リボンボタンClick処理
    Private Sub SSRibbon_Right_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
     Handles SSRibbon_Right_3.Click, SSRibbon_Right_2.Click, SSRibbon_Right_1.Click

        ' One handler serves three buttons and branches on the control name, so a button whose
        ' name is not listed below does nothing but toggle the cursor.
        Dim obj As GrapeCity.Win.Buttons.GcShapeButton = DirectCast(sender, GrapeCity.Win.Buttons.GcShapeButton)

        ' Runs before any of the three actions, including closing the form.
        Call Check_USBKEY()

        ' The wait cursor covers the whole action and is reset after the Select, whichever branch
        ' ran.
        Cursor = Cursors.WaitCursor

        Select Case obj.Name

            Case "SSRibbon_Right_1"     '網のサイズ設定

                ' A modal dialog. After it closes, it is disposed, and the legend, the lower sieve
                ' controls and the chart are refreshed from the current nAmiDansu, so a change
                ' made while the dialog was open takes effect here.
                Form_RyusenS.ShowDialog(Me)
                Form_RyusenS.Dispose()

                Call GC.Collect()

                '分類欄の表示
                Call Proc_Bunrui_Hanrei()

                ' In one-stage mode the lower sieve marker turns grey and its combo is disabled.
                ' Graph_Proc then ignores Combo_AmiShita and splits grains only at the upper
                ' sieve.
                If nAmiDansu = 1 Then

                    Line_AmiShita.BackColor = Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
                    Label_AmiShita.Enabled = False
                    Combo_AmiShita.Enabled = False
                    Label_Dan.Text = "1段選別"
                Else
                    ' In two-stage mode the marker uses the same orange as the lower sieve line
                    ' that DrawBarChart2 and the printed sheet draw.
                    Line_AmiShita.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
                    Label_AmiShita.Enabled = True
                    Combo_AmiShita.Enabled = True
                    Label_Dan.Text = "2段選別"
                End If

                '計測値別粒数の頻度分布選択
                Call Graph_Proc()

            Case "SSRibbon_Right_2" '印刷

                ' Prints the current state: the table in vaSpread1, the list in vaSpread2 and the
                ' image already drawn into VSDraw2. Nothing is recalculated before printing.
                Call Print_Proc()

            Case "SSRibbon_Right_3" '閉じる
                Me.Close()

        End Select

        ' Reached after every branch, including after Me.Close.
        Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Copies the class names to the legend and greys out entries whose display flag is off,
    ''' matching the "***" rows Graph_Proc writes. For products 1 and 2 the fourth entry and its
    ''' swatch are hidden; any other cmdsw1 value only copies the names.
    ''' </summary>
    Private Sub Proc_Bunrui_Hanrei()

        Label_Bunrui_0.Text = m_strBunrui(0)
        Label_Bunrui_1.Text = m_strBunrui(1)
        Label_Bunrui_2.Text = m_strBunrui(2)
        Label_Bunrui_3.Text = m_strBunrui(3)

        Select Case cmdsw1
            Case 0
                ' For product 0, class 1 follows bDakuryu and class 2 follows bKona. Classes 0 and
                ' 3 are always enabled.
                If bDakuryu Then Label_Bunrui_1.Enabled = True Else Label_Bunrui_1.Enabled = False
                If bKona Then Label_Bunrui_2.Enabled = True Else Label_Bunrui_2.Enabled = False
                Label_Bunrui_0.Enabled = True
                Label_Bunrui_3.Enabled = True
                Label_Bunrui_3.Visible = True
                Shape_Bunrui_3.Visible = True

            Case 1
                ' For products 1 and 2 only class 1 can be disabled, through bMizyuku. Class 2
                ' acts as "other" and takes the merged grains.
                If bMizyuku Then Label_Bunrui_1.Enabled = True Else Label_Bunrui_1.Enabled = False
                Label_Bunrui_0.Enabled = True
                Label_Bunrui_2.Enabled = True
                Label_Bunrui_3.Visible = False
                Shape_Bunrui_3.Visible = False

            Case 2
                If bMizyuku Then Label_Bunrui_1.Enabled = True Else Label_Bunrui_1.Enabled = False
                Label_Bunrui_0.Enabled = True
                Label_Bunrui_2.Enabled = True
                Label_Bunrui_3.Visible = False
                Shape_Bunrui_3.Visible = False

        End Select

    End Sub

    ''' <summary>
    ''' Update repaints the combo before the recalculation, which reopens every detail database, so
    ''' the chosen value shows at once.
    ''' </summary>
    Private Sub Combo_AmiUe_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo_AmiUe.SelectedIndexChanged
        Combo_AmiUe.Update()
        '----- フォームロード処理中で無ければ、計測値別粒数の頻度分布選択
        If blnFormLoad = False Then
            Call Graph_Proc()
        End If
    End Sub

    ''' <summary>
    ''' Behaves like the upper sieve handler. The lower sieve value affects results only in
    ''' two-stage mode.
    ''' </summary>
    Private Sub Combo_AmiShita_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo_AmiShita.SelectedIndexChanged
        Combo_AmiShita.Update()
        '----- フォームロード処理中で無ければ、計測値別粒数の頻度分布選択
        If blnFormLoad = False Then
            Call Graph_Proc()
        End If
    End Sub

    '（計測値別）粒数の頻度分布選択処理
    Private Sub Graph_Proc()

        ' Row 0 holds the left edge of each thickness bin. Rows 1 to 4 hold grain counts for
        ' classes 0 to 3, since class j goes to row j + 1. The array is sized only after Depth is
        ' known.
        Dim DR1(,) As Decimal       '計測値別の粒数を保持
        Dim DR2(0 To 3, 0 To 2) As Double   ' ---------+--------------------------
        '                                  分類番号   |  +-----------
        '                                   整粒:0    |  |  +--------
        '                                   未熟粒:1  |  |  |  +------
        '        砕粒:1 ----------------------------+  |  |  |  |  +---
        '      粉状質粒：2 v---------------------------+  |  |  |  |  |
        '         その他：3 ↓  +-----------v------------+  |  |  |  |  |
        '     （入力網番号） ←+     下:0,中:1,上:2          |  ↓  ↓  ↓  ↓
        Dim i As Decimal
        Dim j As Decimal
        Dim s As Decimal            '計測値
        Dim min As Decimal          '開始指数
        Dim max As Decimal          '終了指数
        ' First holds the bin width from Text_Memori. After the grain loop it is reused for the
        ' total weight of all classes and fractions.
        Dim ami As Decimal          '配分量
        Dim idx As Long             '計測値の配列位置

        Dim dbl1 As Double
        ' Weight factor per hanbetsu code, indexed directly as DR3(hanbetsu). Only indices 0 to 51
        ' are filled from the table; index 52 keeps its initial 0.
        Dim DR3(0 To 52) As Decimal     '各粒の重さ係数
        Dim j0 As Integer
        Dim j1 As Integer

        Dim Depth As Integer
        Dim rsQ1 As ADODB.Recordset     '計測値別粒数の頻度分布選択時用に使用

        Dim s0 As String
        Dim s3 As String
        Dim mCn2 As ADODB.Connection

        Dim Sample As Long          '詳細データのあるサンプル数
        ' Counts in-range grains across all samples. The yield table is rewritten only when this
        ' and the total weight are above 0.
        Dim WScount As Integer = 0  '範囲内の粒数

        'DR3に粒の重さ値を設定
        Dim sS As String
        sS = "select * from TM_重量係数"
        ' Reads the first row of TM_重量係数, which holds all products side by side. Product 1 uses
        ' fields 1 to 52, product 0 fields 53 to 104 and product 2 fields 105 to 156, each copied
        ' into DR3(0) to DR3(51).
        rsQ1 = mCn1.Execute(sS)

        Select Case cmdsw1
            Case 0
                For j1 = 0 To 51
                    DR3(j1) = rsQ1.Fields(j1 + 53).Value
                Next
            Case 1
                For j1 = 0 To 51
                    DR3(j1) = rsQ1.Fields(j1 + 1).Value
                Next
            Case 2
                For j1 = 0 To 51
                    DR3(j1) = rsQ1.Fields(j1 + 105).Value
                Next
            ' For any other product value the method returns here, so the table, sample count and
            ' charts keep their previous contents.
            Case Else
                Exit Sub
        End Select
        rsQ1.Close()

        ' Parsed through Double into Decimal, so the bin edges below are summed in decimal
        ' arithmetic. A non-numeric entry in these boxes makes the conversion throw.
        min = CDec(CDbl(Text_Min.Text))
        max = CDec(CDbl(Text_Max.Text))
        ami = CDec(CDbl(Text_Memori.Text))

        ' Depth is the last bin index. For 1.00 to 3.00 with width 0.10 it is Int(20) + 1 = 21,
        ' giving 22 bins, and the last edge, 3.10, lies beyond max. A zero width makes this
        ' division fail.
        Depth = System.Convert.ToInt64(Int((max - min) / ami) + 1)

        '掲載網を計算表現分追加
        ReDim DR1(0 To 4, 0 To Depth)

        'サイズの配列を作る
        s = min
        ' s steps from min by the width, filling DR1(0, 0) to DR1(0, Depth). With the defaults the
        ' edges are 1.00, 1.10, up to 3.10.
        For i = 0 To Depth
            DR1(0, i) = s
            s = s + ami
        Next

        ' Called once per recalculation, before DataKey is read.
        Call frmMainIchiran.sentakuData()     'データの複写

        '詳細画面*************
        For j0 = 1 To UBound(DataKey)

            Dim SOFTNO As Long
            Dim SAMPLENO As Long
            '少数点取る
            SOFTNO = DataKey(j0).SOFTNO
            SAMPLENO = DataKey(j0).SAMPLENO

            Dim pathS As String
            Dim filename As String


            pathS = GetDatailPath(SOFTNO, SAMPLENO)

            '拡張子を除いたファイル名（このファイルがあったら測定済み）
            Select Case cmdsw1
                Case 0
                    filename = pathS + "\WDetail.mdb"
                    s3 = "WDetail"
                Case 1
                    filename = pathS + "\BDetail.mdb"
                    s3 = "BDetail"
                Case 2
                    filename = pathS + "\JDetail.mdb"
                    s3 = "JDetail"
                Case Else
                    Exit Sub
            End Select
            Dim str1 As String
            str1 = Dir(filename, FileAttribute.Normal)

            If Len(str1) > 0 Then

                ' Counts samples that had a detail database. The total goes to Text_Sample after
                ' the loop, and Init_Show compares it with UBound(DataKey).
                Sample = Sample + 1

                ' Opens the detail file through the ACE OLE DB provider and reads the table named
                ' like the file, one record per grain, with the Thick and hanbetsu fields used
                ' below.
                s0 = "provider=Microsoft.ACE.OLEDB.12.0;Data Source=" + filename + ";"

                mCn2 = New ADODB.Connection
                mCn2.Open(s0)
                rsQ1 = New ADODB.Recordset
                rsQ1.Open(s3, mCn2, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTable)

                Do Until rsQ1.EOF
                    ' --------------------------
                    '            データループ処理
                    ' --------------------------

                    s = CDec(rsQ1.Fields("Thick").Value)
                    ' Grains outside min to max, both ends inclusive, are skipped entirely. They
                    ' add neither to the histogram nor to the yield table.
                    If s >= min And s <= max Then
                        WScount = WScount + 1

                        '    選別計算時に選別状態を取得する
                        '        区分                          判別表示選択        (下、中、上)  1:あり  0:なし
                        '    1、上網  <   設定上網     　　　全て              2    1          1       Cn1
                        '    2、上網  ＜  設定下網　　　　　全て              1    0          0       Cn2
                        '    3、設定下網≦上網≦設定上網･･･全て               0    1          1       Cn1
                        If nAmiDansu = 1 Then
                            ' One-stage: a grain below the upper sieve goes to fraction 0,
                            ' otherwise to fraction 2, so fraction 1 stays empty. The combo text
                            ' is converted to a number for the comparison, and a grain exactly at
                            ' the sieve size counts as above it.
                            If s < Combo_AmiUe.Text Then j1 = 0 Else j1 = 2
                        Else
                            ' Two-stage example with a lower sieve of 1.70 and an upper sieve of
                            ' 1.90: s = 1.65 gives 0, s = 1.80 gives 1, and s = 1.90 gives 2.
                            If s < Combo_AmiShita.Text Then j1 = 0 Else If s < Combo_AmiUe.Text Then j1 = 1 Else j1 = 2
                        End If

                        Select Case cmdsw1
                            Case 0
                                '土台表示選択
                                '*********
                                If rsQ1.Fields("hanbetsu").Value <= 2 Then j = 0 Else If rsQ1.Fields("hanbetsu").Value <= 5 Then j = 2 Else If rsQ1.Fields("hanbetsu").Value = 11 Then j = 1 Else j = 3
                                ' A disabled class is merged into class 3 before counting, so its
                                ' grains still count in the totals and appear in the histogram as
                                ' the top segment.
                                If bDakuryu = False And j = 1 Then j = 3
                                If bKona = False And j = 2 Then j = 3

                            Case 1
                                '土台表示選択
                                '********
                                If rsQ1.Fields("hanbetsu").Value <= 3 Then j = 0 Else If rsQ1.Fields("hanbetsu").Value <= 8 Then j = 1 Else j = 2
                                If bMizyuku = False And j = 1 Then j = 2

                            Case 2
                                '土台表示選択
                                '********
                                If rsQ1.Fields("hanbetsu").Value <= 5 Then j = 0 Else If rsQ1.Fields("hanbetsu").Value <= 10 Then j = 1 Else j = 2
                                If bMizyuku = False And j = 1 Then j = 2

                        End Select
                        '粒数に粒の重さ係数をかけて計算する
                        DR2(j, j1) = DR2(j, j1) + DR3(rsQ1.Fields("hanbetsu").Value)

                        '粒数
                        idx = CLng(Int((s - min) / ami))
                        ' DR2 sums weight factors while DR1 counts grains. The bin is Int((s -
                        ' min) / width): s = 1.95 with min 1.00 and width 0.10 gives Int(9.5) = 9,
                        ' the bin whose edge is 1.90, and s = max lands in bin 20 of 0 to 21.
                        DR1(j + 1, idx) = DR1(j + 1, idx) + 1

                    End If
                    rsQ1.MoveNext()
                Loop
                ' The recordset and connection are closed for each sample before the next detail
                ' file is opened.
                rsQ1.Close()
                mCn2.Close()

            End If

        Next
        ' **********************
        '      データループ終了処理
        ' **********************

        Text_Sample.Text = CStr(Sample)

        ' *********************************
        '    ５．製品歩留り表示処理
        ' *********************************

        ami = DR2(0, 0) + DR2(0, 1) + DR2(0, 2) + DR2(1, 0) + DR2(1, 1) + DR2(1, 2) + DR2(2, 0) + DR2(2, 1) + DR2(2, 2) + DR2(3, 0) + DR2(3, 1) + DR2(3, 2)

        ' Past this point min and s are reused as percentages and ami holds the total weight, so
        ' the thickness range is no longer available here. When nothing fell in range, the table
        ' keeps its previous numbers, but both charts are still redrawn below.
        If WScount > 0 And ami > 0 Then

            ' Row 1 gives whole-sample percentages per fraction. The below share is 100 minus the
            ' other two, so the three add up to 100 before formatting. Example: total 200, above
            ' 120, middle 50 gives 60.0 above, 25.0 middle and 15.0 below.
            With vaSpread1_Sheet1
                Dim dbl As Decimal

                'データの入った１行目の第１列目…原料
                '1行目
                .Cells(1, 1).Text = 100

                '第２、３、４列目…網下、網中、網上
                '原料網上
                dbl = (DR2(0, 2) + DR2(1, 2) + DR2(2, 2) + DR2(3, 2)) / CDbl(ami) * 100
                '原料網中
                s = (DR2(0, 1) + DR2(1, 1) + DR2(2, 1) + DR2(3, 1)) / CDbl(ami) * 100
                '原料網下
                min = 100 - dbl - s
                'データの入った第１行目の第２、３、４列目へデータを設定
                'min:原料網下→２列目
                .Cells(1, 2).Text = Format(min, "0.0")
                's:原料網中→３列目
                .Cells(1, 3).Text = Format(s, "0.0")
                'dbl:原料網上→４列目
                .Cells(1, 4).Text = Format(dbl, "0.0")

                '第１列目「完全粒歩合」
                '2行目
                '2行目は県によって名称と数が異なる
                '-----2列目　網下データを設定
                '完全粒歩合
                .Cells(2, 1).Text = Format((DR2(0, 0) + DR2(0, 1) + DR2(0, 2)) / CDbl(ami) * 100, "0.0")

                '網下の合計→２列目
                dbl1 = DR2(0, 0) + DR2(1, 0) + DR2(2, 0) + DR2(3, 0)
                ' The per-fraction columns hold class 0's share within that fraction, not of the
                ' total; an empty fraction shows 0.0 instead of dividing by zero. Example: a
                ' fraction weighing 120 with 80 from class 0 shows 66.7.
                If dbl1 = 0 Then
                    .Cells(2, 2).Text = "0.0"
                Else
                    .Cells(2, 2).Text = Format(DR2(0, 0) / dbl1 * 100, "0.0")
                End If

                '網中の合計→３列目
                dbl1 = DR2(0, 1) + DR2(1, 1) + DR2(2, 1) + DR2(3, 1)
                ' Computes the class-0 share of the middle fraction in the same way, which stays
                ' 0.0 in one-stage sorting.
                If dbl1 = 0 Then
                    .Cells(2, 3).Text = "0.0"
                Else
                    .Cells(2, 3).Text = Format(DR2(0, 1) / dbl1 * 100, "0.0")
                End If

                '網上の合計→４列目
                dbl1 = DR2(0, 2) + DR2(1, 2) + DR2(2, 2) + DR2(3, 2)
                If dbl1 = 0 Then
                    .Cells(2, 4).Text = "0.0"
                Else
                    .Cells(2, 4).Text = Format(DR2(0, 2) / dbl1 * 100, "0.0")
                End If

                '1列目　計測値別「**歩合」
                '３行目
                If (cmdsw1 = 0 And bDakuryu = True) Or (cmdsw1 = 1 And bMizyuku = True) Or (cmdsw1 = 2 And bMizyuku = True) Then
                    ' Row 3 shows class 1 when that class is enabled for the product. The cells
                    ' are set back to white because an earlier run with the flag off may have
                    ' turned them grey.
                    .Cells(3, 0).BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
                    .Cells(3, 1).BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
                    .Cells(3, 1).Text = Format((DR2(1, 0) + DR2(1, 1) + DR2(1, 2)) / CDbl(ami) * 100, "0.0")

                    '網下の合計→２列目
                    dbl1 = DR2(0, 0) + DR2(1, 0) + DR2(2, 0) + DR2(3, 0)
                    If dbl1 = 0 Then
                        .Cells(3, 2).BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
                        .Cells(3, 2).Text = "0.0"
                    Else
                        .Cells(3, 2).BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
                        ' Computes the class-1 share within the below fraction, in the same way as
                        ' row 2.
                        .Cells(3, 2).Text = Format(DR2(1, 0) / dbl1 * 100, "0.0")
                    End If

                    '網中の合計→３列目
                    dbl1 = DR2(0, 1) + DR2(1, 1) + DR2(2, 1) + DR2(3, 1)
                    If dbl1 = 0 Then
                        .Cells(3, 3).BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
                        .Cells(3, 3).Text = "0.0"
                    Else
                        .Cells(3, 3).BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
                        .Cells(3, 3).Text = Format(DR2(1, 1) / dbl1 * 100, "0.0")
                    End If

                    '網上の合計→４列目
                    dbl1 = DR2(0, 2) + DR2(1, 2) + DR2(2, 2) + DR2(3, 2)
                    If dbl1 = 0 Then
                        .Cells(3, 4).BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
                        .Cells(3, 4).Text = "0.0"
                    Else
                        .Cells(3, 4).BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
                        .Cells(3, 4).Text = Format(DR2(1, 2) / dbl1 * 100, "0.0")
                    End If

                Else
                    '3行目の設定(「***」)
                    '分類別データが存在しない場合の表記
                    .Cells(3, 0).BackColor = Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
                    ' When class 1 is disabled its grains were merged into "other", so the row
                    ' shows "***" on grey instead of a share that would always be 0.
                    .Cells(3, 1).Text = "***"
                    .Cells(3, 1).BackColor = Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
                    .Cells(3, 2).Text = "***"
                    .Cells(3, 2).BackColor = Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
                    .Cells(3, 3).Text = "***"
                    .Cells(3, 3).BackColor = Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
                    .Cells(3, 4).Text = "***"
                    .Cells(3, 4).BackColor = Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
                End If

                '1列目　計測値別「**歩合」
                '４行目は粉状質粒(うるち精米でのみ)
                If cmdsw1 = 0 Then
                    ' Row 4 is filled only for product 0 and follows bKona. For products 1 and 2
                    ' Init_Show keeps row 4 hidden, and it is not touched here.
                    If bKona = True Then
                        .Cells(4, 0).BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
                        .Cells(4, 1).BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
                        .Cells(4, 1).Text = Format((DR2(2, 0) + DR2(2, 1) + DR2(2, 2)) / CDbl(ami) * 100, "0.0")

                        '網下の合計→２列目
                        dbl1 = DR2(0, 0) + DR2(1, 0) + DR2(2, 0) + DR2(3, 0)
                        If dbl1 = 0 Then
                            .Cells(4, 2).BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
                            .Cells(4, 2).Text = "0.0"
                        Else
                            .Cells(4, 2).BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
                            .Cells(4, 2).Text = Format(DR2(2, 0) / dbl1 * 100, "0.0")
                        End If

                        '網中の合計→３列目
                        dbl1 = DR2(0, 1) + DR2(1, 1) + DR2(2, 1) + DR2(3, 1)
                        If dbl1 = 0 Then
                            .Cells(4, 3).BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
                            .Cells(4, 3).Text = "0.0"
                        Else
                            .Cells(4, 3).BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
                            .Cells(4, 3).Text = Format(DR2(2, 1) / dbl1 * 100, "0.0")
                        End If

                        '網上の合計→４列目
                        dbl1 = DR2(0, 2) + DR2(1, 2) + DR2(2, 2) + DR2(3, 2)
                        If dbl1 = 0 Then
                            .Cells(4, 4).BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
                            .Cells(4, 4).Text = "0.0"
                        Else
                            .Cells(4, 4).BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
                            .Cells(4, 4).Text = Format(DR2(2, 2) / dbl1 * 100, "0.0")
                        End If

                    Else
                        '4行目の設定
                        '分類別データが存在しない場合の表記
                        .Cells(4, 0).BackColor = Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
                        ' Shows the same grey "***" placeholder pattern as row 3 when class 2 is
                        ' merged into class 3.
                        .Cells(4, 1).Text = "***"
                        .Cells(4, 1).BackColor = Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
                        .Cells(4, 2).Text = "***"
                        .Cells(4, 2).BackColor = Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
                        .Cells(4, 3).Text = "***"
                        .Cells(4, 3).BackColor = Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
                        .Cells(4, 4).Text = "***"
                        .Cells(4, 4).BackColor = Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
                    End If
                End If
            End With

        End If

        ' *********************************
        ' ５．グラフ表示部
        ' *********************************
        DrawBarChart2(Me.VSDraw1, DR1, False)
        ' Both picture boxes get the same DR1. VSDraw1 is drawn for the screen, and VSDraw2 is
        ' drawn in print style; pdc1_PrintPage scales VSDraw2's image onto the sheet.
        DrawBarChart2(Me.VSDraw2, DR1, True)

    End Sub

    ''４．計測値別に粒数の表示処理(選別段数の行をグラフ上に書く)
    Private Sub DrawBarChart2(ByVal vd As System.Windows.Forms.PictureBox, ByVal dData(,) As Decimal, ByVal bPrint As Boolean)
        Dim s2 As Integer       '目盛線の位置、積み上げの下端
        Dim s1 As Double
        Dim s3 As Double
        Dim i As Long
        Dim j As Double
        Dim k As Double         '開始位置
        Dim x1 As Integer       '棒の左端
        Dim x2 As Integer       '棒の右端
        Dim y1 As Integer       '積み上げの上端
        Dim Sagyou As Boolean
        Dim Sagyou2 As Boolean

        Dim m As Double
        Dim Mj As Boolean


        Sagyou = False
        Sagyou2 = False
        Dim wi As Long

        ' Bar width in chart units out of 960. For 22 bins, Int(960 / 22) = 43; the truncation
        ' leaves a little unused space at the right.
        wi = Int(960 / (UBound(dData, 2) + 1))

        ' A first edge of 0 starts the bars at the axis. Any other first edge leaves one bar width
        ' of space, and the sieve line fallback adds the same k.
        If dData(0, 0) = 0 Then
            k = 0
        Else
            k = wi
        End If

        Mj = False
        ' Holds the bin width here. It is reused further down as the gridline step.
        s3 = dData(0, 1) - dData(0, 0)

        ' Mj is True when the bin width is one of the listed steps and the first edge is a whole
        ' multiple of it; width 0.01 always qualifies. Axis labels are then placed by value,
        ' otherwise by bin index. The defaults, 1.00 with width 0.10, give True.
        If s3 = 0.01 Then
            Mj = True
        ElseIf s3 = 0.05 Then
            If (dData(0, 0) - Int(CDbl(CStr(dData(0, 0))) / 0.05) * 0.05) = 0 Then Mj = True
        ElseIf s3 = 0.1 Then
            If (dData(0, 0) - Int(CDbl(CStr(dData(0, 0))) / 0.1) * 0.1) = 0 Then Mj = True
        ElseIf s3 = 0.5 Then
            If (dData(0, 0) - Int(CDbl(CStr(dData(0, 0))) / 0.5) * 0.5) = 0 Then Mj = True
        ElseIf s3 = 1 Then
            If (dData(0, 0) - Int(CDbl(CStr(dData(0, 0))) / 1) * 1) = 0 Then Mj = True
        ElseIf s3 = 5 Then
            If (dData(0, 0) - Int(CDbl(CStr(dData(0, 0))) / 5) * 5) = 0 Then Mj = True
        ElseIf s3 = 10 Then
            If (dData(0, 0) - Int(CDbl(CStr(dData(0, 0))) / 10) * 10) = 0 Then Mj = True
        ElseIf s3 = 50 Then
            If (dData(0, 0) - Int(CDbl(CStr(dData(0, 0))) / 50) * 50) = 0 Then Mj = True
        End If

        If Mj = True Then
            ' The label spacing is the range divided by 20, rounded up to 0.1, 0.5, 1, 5, 10, 50
            ' or 100, and never less than one bin. For 1.00 to 3.10: 2.10 / 20 = 0.105, which
            ' becomes 0.5.
            m = (dData(0, UBound(dData, 2)) - dData(0, 0)) / 20

            If m <= 0.1 Then
                m = 0.1
            ElseIf m <= 0.5 Then
                m = 0.5
            ElseIf m <= 1 Then
                m = 1
            ElseIf m <= 5 Then
                m = 5
            ElseIf m <= 10 Then
                m = 10
            ElseIf m <= 50 Then
                m = 50
            Else
                m = 100
            End If

            If m < dData(0, 1) - dData(0, 0) Then
                m = dData(0, 1) - dData(0, 0)
            End If
        Else
            ' Here m is a step in bin indices instead. Under 20 bins every bin is labelled;
            ' otherwise the step is Int(last index / 20) + 1, so a last index of 45 labels every
            ' third bin.
            If UBound(dData, 2) < 20 Then
                m = 1
            Else
                m = Int(UBound(dData, 2) / 20) + 1
            End If
        End If




        '表示グラフ(ｸﾞﾗﾌ)の高さ設定（粒数の上限)
        For i = 0 To UBound(dData, 2)

            ' j starts at 0 and ends as the tallest stacked bar, the sum of rows 1 to 4 for one
            ' bin. It sets both the vertical scale and the gridline step.
            If j < dData(1, i) + dData(2, i) + dData(3, i) + dData(4, i) Then
                j = dData(1, i) + dData(2, i) + dData(3, i) + dData(4, i)
            End If
        Next

        ' Chooses the gridline step from the tallest bar using strict comparisons. j = 450 gives
        ' 100, with lines at 100, 200, 300 and 400; j = 300 exactly gives 20.
        If j > 30000 Then
            s3 = 20000
        ElseIf j > 3000 Then
            s3 = 1000
        ElseIf j > 600 Then
            s3 = 200
        ElseIf j > 300 Then
            s3 = 100
        ElseIf j > 60 Then
            s3 = 20
        ElseIf j > 30 Then
            s3 = 10
        ElseIf j > 10 Then
            s3 = 2
        Else
            s3 = 1
        End If

        Dim s As Single     '（横軸)幅関連
        Dim f As Single     '（縦軸)幅関連

        If bPrint Then
            ' s stretches the drawing for the larger print bitmap: f is 0.55 on screen and 1.265
            ' for print.
            s = 2.3
        Else
            s = 1
        End If

        f = 0.55 * s

        Dim d As Single     '補正　上,下
        ' Counts are mapped to 0 to 1000 units and multiplied by this negative factor, so bars
        ' grow upward from the translated origin. 1000 units become 390 pixels.
        d = -0.39

        Dim Ao As System.Drawing.StringFormat
        Ao = New System.Drawing.StringFormat

        ' A new bitmap the size of the picture box replaces the image. The old image is disposed
        ' only after it has been detached.
        Dim objBMP As Image = New Bitmap(vd.Width, vd.Height)
        Dim oldImg As Image = vd.Image
        vd.Image = objBMP
        If oldImg IsNot Nothing Then oldImg.Dispose()

        Dim gr As Graphics = Graphics.FromImage(vd.Image)


        With gr

            .PageUnit = GraphicsUnit.Pixel
            .Clear(Color.White)
            ' Moves the origin 55 pixels right and 435 pixels down. The bar base line and the left
            ' axis meet there.
            .TranslateTransform(55 * 1, 435 * 1)

            '表記フォントサイズと座標位置の設定
            Dim ff1 As New System.Drawing.Font("ＭＳ ゴシック", 11, System.Drawing.FontStyle.Regular, GraphicsUnit.Point)
            ff1.Dispose()
            If bPrint Then
                ff1 = New System.Drawing.Font("ＭＳ ゴシック", 16, System.Drawing.FontStyle.Regular, GraphicsUnit.Point)
            Else
                ff1 = New System.Drawing.Font("ＭＳ ゴシック", 11, System.Drawing.FontStyle.Regular, GraphicsUnit.Point)
            End If

            'グラフ書き込み開始
            If j = 0 Then
                s1 = 0
            Else
                s1 = 1000 / j
            End If

            Dim p As System.Drawing.Pen
            p = New Pen(Color.Black)
            p.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
            '粒数表示---------------------------------------------
            Ao.Alignment = StringAlignment.Far

            .DrawString("粒数", ff1, Brushes.Black, (-5 * f), (1050 * d), Ao)
            Ao.Alignment = StringAlignment.Near

            .DrawString("厚み(mm)", ff1, Brushes.Black, (940 * f), ((-56) * d), Ao)
            Ao.Alignment = StringAlignment.Far
            p.Width = 0
            p.DashStyle = System.Drawing.Drawing2D.DashStyle.Dot

            ' Draws dotted gridlines and their labels, right-aligned left of the axis. The loop
            ' skips 0 and the value of j itself.
            For i = 0 To j Step s3
                If i > 0 And i < j Then
                    s2 = s1 * i
                    .DrawLine(p, 0 * f, s2 * d, 1000 * f, s2 * d)
                    .DrawString(CStr(i), ff1, Brushes.Black, (-5 * f), (s2 + 18.0) * d, Ao)
                End If
            Next i

            '帯の開始位置
            x2 = k

            'ループ基はデータ数
            For i = 0 To UBound(dData, 2)

                ' Bar i spans x1 = k + i * wi to x1 + wi; with k = 43 and wi = 43, bar 9 runs from
                ' 430 to 473. The pen is reset on each pass because the sieve lines change its
                ' colour and width.
                p.Color = Color.Black

                p.Width = 1
                p.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid

                x1 = x2
                x2 = x2 + wi

                '土台の下を他のブラシにする
                If j > 0 Then
                    ' Stacks the classes from the base in row order. y1 is the running top and s2
                    ' the previous top, and each rectangle spans from y1 down to s2. An empty
                    ' class is skipped but leaves y1 unchanged, and the print fills match the
                    ' swatches pdc1_PrintPage draws in its legend.
                    y1 = 0

                    '表記部分　完全粒(白)
                    Dim API_Hatch As System.Drawing.SolidBrush
                    API_Hatch = New SolidBrush(Color.White)
                    Dim API_Hatch2 As System.Drawing.Drawing2D.HatchBrush

                    If dData(1, i) <> 0 Then
                        If bPrint Then
                            API_Hatch.Color = Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
                        Else
                            API_Hatch.Color = Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
                        End If
                        s2 = y1
                        ' Heights are proportional to the tallest bar: 120 grains when j is 450
                        ' gives 266.67, stored as 267 in the Integer y1.
                        y1 = dData(1, i) / j * 1000
                        .FillRectangle(API_Hatch, x1 * f, y1 * d, (x2 - x1) * f, (0 - (y1 - s2)) * d)

                        .DrawRectangle(p, x1 * f, y1 * d, (x2 - x1) * f, (0 - (y1 - s2)) * d)
                    End If

                    '表記部分　砕粒かゆぶんりつ(横じま)
                    If dData(2, i) <> 0 Then
                        s2 = y1
                        ' The top of this segment is the running sum of classes 0 and 1, so it
                        ' sits directly on the class-0 segment.
                        y1 = (dData(1, i) + dData(2, i)) * 1000 / j

                        If bPrint Then
                            API_Hatch2 = New System.Drawing.Drawing2D.HatchBrush(System.Drawing.Drawing2D.HatchStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer)), System.Drawing.Color.White)

                            .FillRectangle(API_Hatch2, x1 * f, y1 * d, (x2 - x1) * f, (0 - (y1 - s2)) * d)
                            API_Hatch2.Dispose()

                            .DrawRectangle(p, x1 * f, y1 * d, (x2 - x1) * f, (0 - (y1 - s2)) * d)
                        Else
                            API_Hatch.Color = Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
                            .FillRectangle(API_Hatch, x1 * f, y1 * d, (x2 - x1) * f, (0 - (y1 - s2)) * d)
                            .DrawRectangle(p, x1 * f, y1 * d, (x2 - x1) * f, (0 - (y1 - s2)) * d)
                        End If
                    End If

                    '表記部分　Ｃ欠けぶんりつ(縦じま)
                    If dData(3, i) <> 0 Then
                        s2 = y1
                        y1 = (dData(1, i) + dData(2, i) + dData(3, i)) * 1000 / j
                        '表記部分　
                        If bPrint Then
                            API_Hatch2 = New System.Drawing.Drawing2D.HatchBrush(System.Drawing.Drawing2D.HatchStyle.Vertical, System.Drawing.Color.FromArgb(128, 128, 128), System.Drawing.Color.White)
                            .FillRectangle(API_Hatch2, x1 * f, y1 * d, (x2 - x1) * f, (0 - (y1 - s2)) * d)
                            API_Hatch2.Dispose()
                            .DrawRectangle(p, x1 * f, y1 * d, (x2 - x1) * f, (0 - (y1 - s2)) * d)
                        Else
                            API_Hatch.Color = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))

                            .FillRectangle(API_Hatch, x1 * f, y1 * d, (x2 - x1) * f, (0 - (y1 - s2)) * d)

                            .DrawRectangle(p, x1 * f, y1 * d, (x2 - x1) * f, (0 - (y1 - s2)) * d)
                        End If
                    End If

                    '表記部分　Ｉ その他　
                    If dData(4, i) <> 0 Then
                        s2 = y1
                        y1 = (dData(1, i) + dData(2, i) + dData(3, i) + dData(4, i)) * 1000 / j

                        '表記部分　その他
                        If bPrint Then
                            API_Hatch2 = New System.Drawing.Drawing2D.HatchBrush(System.Drawing.Drawing2D.HatchStyle.BackwardDiagonal, System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer)), System.Drawing.Color.White)
                            .FillRectangle(API_Hatch2, x1 * f, y1 * d, (x2 - x1) * f, (0 - (y1 - s2)) * d)
                            API_Hatch2.Dispose()
                            .DrawRectangle(p, x1 * f, y1 * d, (x2 - x1) * f, (0 - (y1 - s2)) * d)
                        Else
                            API_Hatch.Color = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
                            .FillRectangle(API_Hatch, x1 * f, y1 * d, (x2 - x1) * f, (0 - (y1 - s2)) * d)
                            .DrawRectangle(p, x1 * f, y1 * d, (x2 - x1) * f, (0 - (y1 - s2)) * d)
                        End If
                    End If

                    ' The solid brush is created and disposed once per bar. Hatch brushes are
                    ' disposed right after each fill.
                    API_Hatch.Dispose()
                End If

                ' ************************
                '      選別データの表示
                ' ************************
                '選別段数の上網(青)表示
                If (Text_Max.Text >= dData(0, i)) Then
                    ' Labels and the lower sieve line are drawn only for bins whose edge does not
                    ' exceed Text_Max, so the extra last edge, such as 3.10, gets no label. With
                    ' Mj, a label is drawn when the edge in hundredths is a multiple of m in
                    ' hundredths; m = 0.5 labels 1.00, 1.50, up to 3.00.
                    If Mj Then
                        If ((Int(dData(0, i) * 100) Mod Int(m * 100)) = 0) Then
                            Ao.Alignment = StringAlignment.Center
                            .DrawString(Format(dData(0, i), "0.00"), ff1, Brushes.Black, (x1 * f), (-10 * d), Ao)
                        End If
                    Else
                        ' Without Mj, every m-th bin counted from the first is labelled.
                        If i Mod m = 0 Then
                            Ao.Alignment = StringAlignment.Center
                            .DrawString(Format(dData(0, i), "0.00"), ff1, Brushes.Black, (x1 * f), (-10 * d), Ao)
                        End If
                    End If

                    '選別段数の下網(オレンジ)の表示
                    If nAmiDansu = 2 Then       '２段選別時 

                        ' The lower sieve line goes on the left edge of the bin whose edge equals
                        ' the combo value. Sagyou records this so the fallback position below is
                        ' not used.
                        If dData(0, i) = Combo_AmiShita.Text Then
                            p.Color = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
                            p.Width = 2
                            .DrawLine(p, x1 * f, 0, x1 * f, 1030 * d)
                            Sagyou = True       '下網表示済    
                        End If

                    End If

                End If

                ' The upper sieve line is not limited by the Text_Max check. Sagyou2 records that
                ' it was drawn at a bin edge.
                If dData(0, i) = Combo_AmiUe.Text Then
                    p.Color = Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
                    p.Width = 2
                    .DrawLine(p, x1 * f, 0, x1 * f, 1030 * d)
                    Sagyou2 = True      '上網表示済
                End If

            Next i

            '２段選別時の下網非表示の差替 (描画データ(１０ｍｍ刻み一覧)に対象データが無かったら) 
            If nAmiDansu = 2 Then
                If Sagyou = False Then
                    ' Fallback when no bin edge equals the sieve size. Upper 1.95 with first edge
                    ' 1.00, width 0.10, wi 43 and k 43 gives 9.5 * 43 + 43 = 451.5, stored as 452.
                    ' The line is drawn only strictly between 0 and 1000.
                    x1 = (Combo_AmiShita.Text - dData(0, 0)) / Text_Memori.Text * wi + k
                    If x1 > 0 And x1 < 1000 Then


                        p.Color = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
                        p.Width = 2
                        .DrawLine(p, x1 * f, 0, x1 * f, 1030 * d)
                    End If

                End If
            End If

            ' ********************************
            '      上網設定値の表示
            ' ********************************

            If Sagyou2 = False Then

                ' Places the upper sieve line by the same formula as the lower one when it was not
                ' drawn on a bin edge.
                x1 = (Combo_AmiUe.Text - dData(0, 0)) / Text_Memori.Text * wi + k
                If x1 > 0 And x1 < 1000 Then

                    p.Color = Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
                    p.Width = 2
                    .DrawLine(p, x1 * f, 0, x1 * f, 1030 * d)

                End If

            End If


            ' ********************************
            '      計測期間のグラフの枠を描く
            ' ********************************

            p.Color = Color.Black
            p.Width = 1

            ' The axes are drawn last, so they stay on top of the bars and sieve lines.
            .DrawLine(p, 0, 0, 1000 * f, 0)
            p.Width = 2
            .DrawLine(p, 0, 0, 0, 1000 * d)
            p.Dispose()
            ff1.Dispose()
        End With
        ' Releases the Graphics object made from the bitmap; the bitmap itself stays as the
        ' picture box image.
        gr.Dispose()
        Ao.Dispose()

    End Sub

    '印刷ボタン処理
    Public Sub Print_Proc()

        'プリンターが設定されているか
        If fnc_PrinterChk() = False Then
            ' Without a usable printer, as judged by fnc_PrinterChk, nothing is printed or
            ' previewed.
            Exit Sub
        End If

        Dim hDevMode As System.IntPtr = IntPtr.Zero
        Dim hDevNames As System.IntPtr = IntPtr.Zero

        'Pointの解放 
        Try
            ' GetHdevmode and GetHdevnames return global memory copies that the caller must free.
            ' The Set calls copy the data, so the handles are freed in Finally whether or not a
            ' call throws.
            hDevMode = pdc1.PrinterSettings.GetHdevmode()
            hDevNames = pdc1.PrinterSettings.GetHdevnames()
            pdc1.DefaultPageSettings.SetHdevmode(hDevMode)
            pdc1.DefaultPageSettings.PrinterSettings.SetHdevnames(hDevNames)
            pdc1.PrinterSettings.SetHdevmode(hDevMode)
            pdc1.PrinterSettings.SetHdevnames(hDevNames)
        Finally
            If hDevMode <> IntPtr.Zero Then
                GlobalFree(hDevMode)
            End If
            If hDevNames <> IntPtr.Zero Then
                GlobalFree(hDevNames)
            End If
        End Try


        Dim f1S0021 As frmS0021 = New frmS0021
        Dim p01 As New System.Drawing.Printing.PrinterSettings

        ' Selects the printer's first A4 paper size and switches to landscape, the layout
        ' pdc1_PrintPage draws in millimetres.
        For Each ps As System.Drawing.Printing.PaperSize In pdc1.PrinterSettings.PaperSizes   'A4横に設定
            If ps.Kind = System.Drawing.Printing.PaperKind.A4 Then
                pdc1.DefaultPageSettings.PaperSize = ps
                Exit For
            End If
        Next
        pdc1.DefaultPageSettings.Landscape = True

        'プリンタドキュメントとPrintControlを関連づける
        f1S0021.ptg1.PrinterSettings = p01
        ' AutoZoom fits the single page into the preview control.
        f1S0021.ppc1.AutoZoom = True

        'タイトルを付ける
        pdc1.DocumentName = "単票印刷(画像)印刷"

        ' A new PrinterSettings refers to the default printer. An empty name means there is no
        ' default printer, so a message is shown and the preview is skipped.
        If f1S0021.ptg1.PrinterSettings.PrinterName = "" Then
            setMessage(1, "通常使うプリンタが選択されていません。")
        Else

            ' The sheet is always one page, so page navigation is fixed at 1 of 1 and disabled.
            f1S0021.BindingNavigatorCountItem.Text = "/ 1"
            f1S0021.BindingNavigatorPositionItem.Text = 1
            f1S0021.BindingNavigatorMoveLastItem.Enabled = False
            f1S0021.BindingNavigatorMoveFirstItem.Enabled = False
            f1S0021.BindingNavigatorMoveNextItem.Enabled = False
            f1S0021.BindingNavigatorMovePreviousItem.Enabled = False
            f1S0021.BindingNavigatorPositionItem.ReadOnly = True

            ' The preview and the print control share pdc1, so both render through pdc1_PrintPage.
            f1S0021.ppc1.Document = pdc1
            f1S0021.ptg1.Document = pdc1

            f1S0021.ShowDialog(Me)

            ' Disposes the preview form after the dialog closes and detaches the shared document.
            f1S0021.Dispose()
            f1S0021.ppc1.Document = Nothing
            f1S0021.ptg1.Document = Nothing
            f1S0021 = Nothing

            Call GC.Collect()

        End If
    End Sub

    ''' <summary>
    ''' Sizes the control to fit the given rows and columns: it sums the heights of the first
    ''' intRowCount rows and the widths of the first intColumnCount columns, then adds 2 to each.
    ''' Five rows of height 20 give a height of 102.
    ''' </summary>
    Private Sub fncSpreadAutoSize(ByVal objSpread As FarPoint.Win.Spread.FpSpread, ByVal objSheet As FarPoint.Win.Spread.SheetView, ByVal intRowCount As Integer, ByVal intColumnCount As Integer)
        Dim intSpreadHeight As Integer = 0
        Dim intSpreadWidth As Integer = 0
        Dim intWidthCorrection = 2
        Dim intHeightCorrection = 2

        'Heightを求める
        For intCounter As Integer = 0 To intRowCount - 1
            intSpreadHeight += objSheet.Rows(intCounter).Height
        Next

        'Widthを求める
        For intCounter As Integer = 0 To intColumnCount - 1
            intSpreadWidth += objSheet.Columns(intCounter).Width
        Next

        '幅と高さを反映
        objSpread.Height = intSpreadHeight + intWidthCorrection
        objSpread.Width = intSpreadWidth + intHeightCorrection
    End Sub

    ''' <summary>
    ''' Draws the whole report on one page: the title, the chart image, the legend, the yield table
    ''' from vaSpread1, the sample and sieve box, the copied list from vaSpread2, and the footer.
    ''' </summary>
    Private Sub pdc1_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles pdc1.PrintPage

        Dim f9 As Font
        Dim charSet As Integer
        Dim i As Short
        Dim j As Short
        Dim k As Short
        Dim Hanning As Integer
        Dim RperC As Short
        Dim rec As ADODB.Recordset      '新規
        Dim str1 As String              '単票ヘッダー
        Dim str2 As String              '単票フッター
        Dim str3 As String              'ＳＱＬ文の格納用

        Dim modeComment As String

        ' 初期化
        modeComment = ""

        ' The form font's character set is passed to the fonts created below.
        charSet = Me.Font.GdiCharSet

        f9 = New Font("ＭＳ ゴシック", 18, System.Drawing.FontStyle.Regular, GraphicsUnit.Point, CType(charSet, Byte), False)
        Dim f8 As Font = New Font("ＭＳ ゴシック", 18, System.Drawing.FontStyle.Bold, GraphicsUnit.Point, CType(charSet, Byte), False)

        ' Reads the header and footer text from 初期値. fncNullString is given "" as the value to use
        ' for a null field.
        str3 = "SELECT 単票ヘッダー,単票フッター FROM 初期値 "
        rec = mCn1.Execute(str3)
        str1 = fncNullString(rec.Fields("単票ヘッダー").Value, "")     '単票ヘッダー
        str2 = fncNullString(rec.Fields("単票フッター").Value, "")     '単票フッター
        rec.Close()



        With e.Graphics
            .Clear(Color.White)
            ' From here on every coordinate is in millimetres, shifted 3 mm left and 15 mm up by
            ' the translation.
            .PageUnit = GraphicsUnit.Millimeter

            Dim p As System.Drawing.Pen
            p = New Pen(Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)))
            p.Width = 0.2

            '接続のための移動
            .TranslateTransform(-3 * 1, -15 * 1)

            '１．外枠描画
            '白枠と黒枠
            .FillRectangle(Brushes.White, 20, 25, 250, 180)
            ' The outer frame is 250 x 180 mm, from (20, 25) to (270, 205).
            .DrawRectangle(p, 20, 25, 250, 180)

            'タイトル
            Select Case cmdsw1
                ' Names the product in the title. A value outside 0 to 3 leaves the name empty.
                Case 0
                    modeComment = "うるち精米"
                Case 1
                    modeComment = "うるち玄米"
                Case 2
                    modeComment = "醸造用玄米"
                Case 3
                    modeComment = "その他測定"
            End Select

            ' Below the title, VSDraw2's print-style image is scaled into a 185 x 68 mm area
            ' inside its 195 x 70 mm frame.
            .DrawString(str1 & "[粒選シミュレータ・" & modeComment & "]", f8, Brushes.Black, 22, 27)

            '２．グラフ描画
            '（計測値別）粒数の頻度分布グラフの枠
            .DrawRectangle(p, 30, 40, 195, 70)
            '（計測値別）粒数の頻度分布グラフ
            .DrawImage(Me.VSDraw2.Image, 35, 40 + 1, 185, 70 - 2)

            ''３．分類名称の表示
            '１．右上の黒枠
            .DrawRectangle(p, 230, 40, 35, 70)
            ''２．右上の枠タイトル
            Dim sf1 As StringFormat = New StringFormat
            sf1.LineAlignment = StringAlignment.Near
            sf1.Alignment = StringAlignment.Center
            ' The legend box sits right of the chart at x 230 to 265, with the title centred at x
            ' 247.5.
            .DrawString("分類設定", f9, Brushes.Black, 230 + 35 / 2, 40 + 2, sf1)
            '３．分類項目名    完全粒歩
            .FillRectangle(Brushes.Gray, 230 + 5, 40 + 15, 8, 4)
            ' Each swatch is 8 x 4 mm, with 10 mm between rows. The fills match the print patterns
            ' in DrawBarChart2: solid grey, horizontal, vertical and backward diagonal.
            .DrawRectangle(p, 230 + 5, 40 + 15, 8, 4)
            f9 = New Font("ＭＳ ゴシック", 12, System.Drawing.FontStyle.Regular, GraphicsUnit.Point, CType(charSet, Byte), False)
            Dim sf2 As StringFormat = New StringFormat
            sf2.Alignment = StringAlignment.Near
            sf2.LineAlignment = StringAlignment.Center
            .DrawString(m_strBunrui(0), f9, Brushes.Black, 230 + 15, 40 + 17, sf2)

            ' 分類項目名    砕粒
            Dim API_Hatch As System.Drawing.Drawing2D.HatchBrush
            API_Hatch = New System.Drawing.Drawing2D.HatchBrush(System.Drawing.Drawing2D.HatchStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer)), System.Drawing.Color.White)

            .FillRectangle(API_Hatch, 230 + 5, 40 + 25, 8, 4)
            .DrawRectangle(p, 230 + 5, 40 + 25, 8, 4)
            f9 = New Font("ＭＳ ゴシック", 12, System.Drawing.FontStyle.Regular, GraphicsUnit.Point, CType(charSet, Byte), False)
            Dim sf3 As StringFormat = New StringFormat
            sf3.Alignment = StringAlignment.Near
            sf3.LineAlignment = StringAlignment.Center
            ' The class-1 name is greyed when that class is disabled, using bDakuryu for product 0
            ' and bMizyuku otherwise.
            If cmdsw1 = 0 Then
                If bDakuryu = True Then
                    .DrawString(m_strBunrui(1), f9, Brushes.Black, 230 + 15, 40 + 27, sf3)
                Else
                    .DrawString(m_strBunrui(1), f9, Brushes.Silver, 230 + 15, 40 + 27, sf3)
                End If
            Else
                If bMizyuku = True Then
                    .DrawString(m_strBunrui(1), f9, Brushes.Black, 230 + 15, 40 + 27, sf3)
                Else
                    .DrawString(m_strBunrui(1), f9, Brushes.Silver, 230 + 15, 40 + 27, sf3)
                End If
            End If


            API_Hatch = New System.Drawing.Drawing2D.HatchBrush(System.Drawing.Drawing2D.HatchStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer)), System.Drawing.Color.White)
            .FillRectangle(API_Hatch, 230 + 5, 40 + 35, 8, 4)
            .DrawRectangle(p, 230 + 5, 40 + 35, 8, 4)
            f9 = New Font("ＭＳ ゴシック", 12, System.Drawing.FontStyle.Regular, GraphicsUnit.Point, CType(charSet, Byte), False)
            Dim sf4 As StringFormat = New StringFormat
            sf4.Alignment = StringAlignment.Near
            sf4.LineAlignment = StringAlignment.Center
            ' The class-2 name can be greyed only for product 0, through bKona.
            If cmdsw1 = 0 Then
                If bKona = True Then
                    .DrawString(m_strBunrui(2), f9, Brushes.Black, 230 + 15, 40 + 37, sf4)
                Else
                    .DrawString(m_strBunrui(2), f9, Brushes.Silver, 230 + 15, 40 + 37, sf4)
                End If
            Else
                .DrawString(m_strBunrui(2), f9, Brushes.Black, 230 + 15, 40 + 37, sf4)
            End If

            'うるち精米の場合,その他分類の表示
            If cmdsw1 = 0 Then

                ' The fourth class entry exists only for product 0.
                API_Hatch = New System.Drawing.Drawing2D.HatchBrush(System.Drawing.Drawing2D.HatchStyle.BackwardDiagonal, System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer)), System.Drawing.Color.White)
                .FillRectangle(API_Hatch, 230 + 5, 40 + 45, 8, 4)
                .DrawRectangle(p, 230 + 5, 40 + 45, 8, 4)
                f9 = New Font("ＭＳ ゴシック", 12, System.Drawing.FontStyle.Regular, GraphicsUnit.Point, CType(charSet, Byte), False)
                Dim sf5 As StringFormat = New StringFormat
                sf5.Alignment = StringAlignment.Near
                sf5.LineAlignment = StringAlignment.Center
                .DrawString(m_strBunrui(3), f9, Brushes.Black, 230 + 15, 40 + 47, sf5)

            End If


            '４．粒数一覧表の表記
            '一覧表の白白い部分（空白）
            .FillRectangle(Brushes.White, 30, 113, 150, 40)
            '一覧表の枠
            .DrawRectangle(p, 30, 113, 150, 40)
            'タイトル
            f9 = New Font("ＭＳ ゴシック", 18, System.Drawing.FontStyle.Regular, GraphicsUnit.Point, CType(charSet, Byte), False)

            ' The table title states one-stage or two-stage from nAmiDansu.
            If nAmiDansu = 1 Then
                .DrawString("1段選別", f9, Brushes.Black, 30 + 5, 113 + 2)
            Else
                .DrawString("2段選別", f9, Brushes.Black, 30 + 5, 113 + 2)
            End If


            '枠の下端と行数
            If cmdsw1 = 0 Then
                ' Hanning is the bottom y of the grid and RperC the last table row printed. The
                ' grid rows are 6 mm tall from y 119, and product 0 needs one extra row, so it
                ' ends at 149 instead of 143.
                Hanning = 149
                RperC = 4
            Else
                Hanning = 143
                RperC = 3

            End If

            '一覧表の格子部分
            f9 = New Font("ＭＳ ゴシック", 12, System.Drawing.FontStyle.Regular, GraphicsUnit.Point, CType(charSet, Byte), False)
            Dim sf8 As StringFormat = New StringFormat
            sf8.Alignment = StringAlignment.Center
            sf8.LineAlignment = StringAlignment.Center

            ' The first line starts at x 75, leaving the label column open above the sieve column
            ' headings.
            .DrawLine(p, 30 + 45, 113 + 6, 30 + 145, 113 + 6)
            .DrawLine(p, 30 + 5, 113 + 12, 30 + 145, 113 + 12)
            .DrawLine(p, 30 + 5, 113 + 18, 30 + 145, 113 + 18)
            .DrawLine(p, 30 + 5, 113 + 24, 30 + 145, 113 + 24)
            .DrawLine(p, 30 + 5, 113 + 30, 30 + 145, 113 + 30)
            If cmdsw1 = 0 Then
                .DrawLine(p, 30 + 5, 113 + 36, 30 + 145, 113 + 36)
            End If

            .DrawLine(p, 30 + 5, 113 + 12, 30 + 5, Hanning)
            .DrawLine(p, 30 + 45, 113 + 6, 30 + 45, Hanning)
            .DrawLine(p, 30 + 70, 113 + 6, 30 + 70, Hanning)
            .DrawLine(p, 30 + 95, 113 + 6, 30 + 95, Hanning)
            .DrawLine(p, 30 + 120, 113 + 6, 30 + 120, Hanning)
            .DrawLine(p, 30 + 145, 113 + 6, 30 + 145, Hanning)

            For i = 1 To RperC
                ' Row labels are centred at x 55, and row i is centred at y = i * 6 + 122.5,
                ' halfway between two grid lines.
                .DrawString(vaSpread1_Sheet1.Cells(i, 0).Text, f9, Brushes.Black, 30 + 25, i * 6 + (113 + 6 + 3.5), sf8)
            Next

            For j = 0 To RperC
                For k = 1 To 4
                    ' The four value columns are centred at x 87, 112, 137 and 162, the middles of
                    ' the 25 mm cells from 75 to 175. Row 0 prints the fraction names.
                    .DrawString(vaSpread1_Sheet1.Cells(j, k).Text, f9, Brushes.Black, (k - 1) * 25 + (30 + 57), j * 6 + (113 + 6 + 3.5), sf8)
                Next k
            Next j

            ' The box right of the table holds the sample count and the sieve sizes.
            .DrawRectangle(p, 30 + 155, 113, 80, 40)

            f9 = New Font("ＭＳ ゴシック", 16, System.Drawing.FontStyle.Regular, GraphicsUnit.Point)
            Dim sfStr1 As StringFormat = New StringFormat
            sfStr1.Alignment = StringAlignment.Near
            sfStr1.LineAlignment = StringAlignment.Near
            .DrawString("サンプル数 　" & Text_Sample.Text, f9, Brushes.Black, 30 + 160, 113 + 5, sfStr1)

            f9 = New Font("ＭＳ ゴシック", 14, System.Drawing.FontStyle.Regular, GraphicsUnit.Point)
            Dim sfStr2 As StringFormat = New StringFormat
            sfStr2.Alignment = StringAlignment.Near
            sfStr2.LineAlignment = StringAlignment.Near
            .DrawString("網サイズ(mm) ", f9, Brushes.Black, 30 + 160, 113 + 13, sfStr2)

            p.Color = Color.Blue
            p.Width = 1
            .DrawLine(p, 30 + 165, 113 + 22 + 1, 30 + 165 + 18, 113 + 22 + 1)
            f9 = New Font("ＭＳ ゴシック", 14, System.Drawing.FontStyle.Regular, GraphicsUnit.Point)
            Dim sfStr3 As StringFormat = New StringFormat
            sfStr3.Alignment = StringAlignment.Near
            sfStr3.LineAlignment = StringAlignment.Center
            .DrawString("上網", f9, Brushes.Black, 30 + 185, 113 + 23, sfStr3)
            p.Color = Color.Black
            p.Width = 0.2
            .DrawRectangle(p, 30 + 205, 113 + 19, 20, 7)
            Dim sfStr4 As StringFormat = New StringFormat
            sfStr4.Alignment = StringAlignment.Far
            sfStr4.LineAlignment = StringAlignment.Center
            ' The upper sieve size is right-aligned in its 20 x 7 mm box, next to a blue line
            ' matching the chart.
            .DrawString(Combo_AmiUe.Text, f9, Brushes.Black, 30 + 224, 113 + 23, sfStr4)

            ' The lower sieve entry appears only in two-stage mode, with the same orange as the
            ' chart line.
            If nAmiDansu = 2 Then
                p.Color = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
                p.Width = 0.2
                .DrawLine(p, 30 + 165, 113 + 31, 30 + 165 + 18, 113 + 31)
                Dim sfStr5 As StringFormat = New StringFormat
                sfStr5.Alignment = StringAlignment.Near
                sfStr5.LineAlignment = StringAlignment.Center

                .DrawString("下網", f9, Brushes.Black, 30 + 185, 113 + 31.5, sfStr5)
                p.Color = Color.Black
                p.Width = 0.2
                .DrawRectangle(p, 30 + 205, 113 + 28, 20, 7)

                Dim sfStr6 As StringFormat = New StringFormat
                sfStr6.Alignment = StringAlignment.Far
                sfStr6.LineAlignment = StringAlignment.Center
                .DrawString(Combo_AmiShita.Text, f9, Brushes.Black, 30 + 224, 113 + 31.5, sfStr6)
            End If
            '６．一覧表の内容
            f9 = New Font("ＭＳ ゴシック", 9, System.Drawing.FontStyle.Regular, GraphicsUnit.Point)
            Dim sfStr7 As StringFormat = New StringFormat
            sfStr7.Alignment = StringAlignment.Center
            sfStr7.LineAlignment = StringAlignment.Center
            ' The copied list table is 231 x 38 mm: an 8 mm header row followed by 5 mm data rows.
            .DrawRectangle(p, 30, 113 + 43, 195 + 36, 38)

            '横線
            For i = 0 To 5
                ' Horizontal lines at y 164, 169, up to 189.
                .DrawLine(p, 30, 113 + 43 + (8 + i * 5), 261, 113 + 43 + (8 + i * 5))
            Next
            'タテ線
            For i = 0 To 9
                ' Vertical lines at x 51, 72, up to 240 give 11 columns of 21 mm from x 30 to 261.
                .DrawLine(p, 51 + i * 21, 113 + 43, 51 + i * 21, 113 + 43 + 38)
            Next
            '一覧表の見出し

            For k = 1 To 11
                ' At most 11 columns and 6 rows of vaSpread2 are printed; anything beyond that is
                ' left out.
                If k > vaSpread2_Sheet1.ColumnCount Then Exit For

                .DrawString(vaSpread2_Sheet1.ColumnHeader.Cells(0, (k - 1)).Text, f9, Brushes.Black, New Rectangle((k - 1) * 21 + 30, 113 + 43 + 1, 21, 7), sfStr7)
            Next


            '行のループ
            For j = 1 To 6
                If j > vaSpread2_Sheet1.RowCount Then Exit For
                '縦のループ①
                For k = 1 To 11
                    If k > vaSpread2_Sheet1.ColumnCount Then Exit For
                    ' Row j text goes in a 3 mm tall box at y = j * 5 + 160, so row 1 sits at 165
                    ' inside the 164 to 169 band.
                    .DrawString(CStr(vaSpread2_Sheet1.Cells(j - 1, (k - 1)).Text), f9, Brushes.Black, New Rectangle((k - 1) * 21 + 30, j * 5 + 160, 21, 3), sfStr7)
                Next
            Next

            '作成者、確認者名
            f9 = New Font("ＭＳ ゴシック", 12, System.Drawing.FontStyle.Regular, GraphicsUnit.Point)
            Dim sfStr8 As StringFormat = New StringFormat
            sfStr8.Alignment = StringAlignment.Far
            sfStr8.LineAlignment = StringAlignment.Far
            ' The footer is right- and bottom-aligned at (269, 202), just inside the outer frame's
            ' lower right corner.
            .DrawString(str2, f9, Brushes.Black, 30 + 230 + 9, 168 + 34, sfStr8)

        End With


    End Sub

    ''' <summary>
    ''' Both sieve combos share this key handler, so their values come from list selection rather
    ''' than typed text.
    ''' </summary>
    Private Sub ComboBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Combo_AmiUe.KeyPress, Combo_AmiShita.KeyPress

        ' Typed characters are replaced with character code 0 (Keys.None) before the combo handles
        ' them, so typing does not put text into a value Graph_Proc converts to a number.
        If e.KeyChar <> "" Then
            e.KeyChar = ChrW(Keys.None)
        End If
    End Sub
End Class
