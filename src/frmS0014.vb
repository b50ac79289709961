' Builds a search-result grid for one of four modes chosen by cmdsw1 (cases 0 to 3). The
' constructor fills HashSpread, which maps each group heading for that mode to its list of column
' names, and HashSpreadReverse, which maps each column name back to its heading. Load then opens
' the mode's data through getKensakuInitial and calls dspSpread, which uses HashSpread to turn the
' entries of KensakusData into grid column headers. It then shows the mode's image and tab, opens
' frmS0015 modally and finally runs fnc_SpreadChg. HashSpread must be filled in the constructor
' before Load runs, because dspSpread reads it. The two button handlers set or clear check column
' 0 on every row and keep lngKeycnt equal to the number of checked rows.
Option Strict Off
Option Explicit On

Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win
Imports GrapeCity.Win.Editors
Imports System.Windows.Forms

Partial Public Class frmS0014
    Inherits System.Windows.Forms.Form

#Region "定数"
    ''' <summary>
    ''' These values go into the header cell Tag, not the Text. The visible header text of free
    ''' columns comes from the user-set names strJFreeDateN, strJSyousuu1N and so on, so the Tag
    ''' stays fixed and identifies the column even after it is renamed.
    ''' </summary>
    Private Const strJiyuDate As String = "自由日付"
    Private Const strJiyuSuu1 As String = "自由項目小数点１"
    Private Const strJiyuSuu2 As String = "自由項目小数点２"
    Private Const strJiyuKoumoku1 As String = "自由項目１"
    Private Const strJiyuKoumoku2 As String = "自由項目２"
    Private Const strJiyuKoumoku3 As String = "自由項目３"
    Private Const strJiyuKoumoku4 As String = "自由項目４"
#End Region

    ''' <summary>
    ''' Images and tab controls for modes 2 and 3. Load makes exactly one image and one tab visible
    ''' per mode, together with the Genmai and Seimai controls.
    ''' </summary>
    Friend WithEvents SSActiveTabs2_Jyouzou As GrapeCity.Win.Containers.GcTabControl
    Friend WithEvents SSActiveTabs2_Sonohoka As GrapeCity.Win.Containers.GcTabControl
    Friend WithEvents Image_SonohokaS As System.Windows.Forms.PictureBox
    Friend WithEvents Image_JyouzouS As System.Windows.Forms.PictureBox

    ''' <summary>
    ''' 画面を構成するオブジェクト参照をハッシュテーブル登録
    ''' キーが見出し、値がオブジェクト
    ''' </summary>
    ''' <remarks></remarks>
    Private HashSpread As New Hashtable

    ''' <summary>
    ''' 画面を構成するオブジェクト参照をハッシュテーブル登録
    ''' キーがオブジェクト、値が見出し
    ''' </summary>
    ''' <remarks></remarks>
    Private HashSpreadReverse As New Hashtable

    ''' <summary>
    ''' インスタンス化
    ''' </summary>
    ''' <remarks></remarks>
    Private dic As New Class_Dictionary

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        ' 画面を構成するオブジェクト参照をハッシュテーブルに登録
        HashSpread.Clear()
        ' After the Select, the reverse table is rebuilt from HashSpread's keys. Hashtable.Add
        ' throws on a duplicate key, so a column name must not appear in two groups of the same
        ' mode. Both tables are cleared first, so a constructor run always starts from empty
        ' tables.
        HashSpreadReverse.Clear()

        ' Only modes 0, 1 and 2 register groups. For cmdsw1 = 3 or any other value, both tables
        ' stay empty, and dspSpread then turns every heading into a single column.
        Select Case cmdsw1
            Case 0
                ' For mode 0, the weight-ratio, count-ratio and count groups at each level list
                ' the same grain categories in the same order. Their columns therefore line up
                ' across the three groups, with 6 in the middle level and 12 in the small level.
                HashSpread.Add("中分類重量比", {"中完全粒重比", "中粉状質粒重比", "中被害粒重比", _
                                                      "中着色粒重比", "中砕粒重比", "中異種異物重比"})

                HashSpread.Add("中分類粒数比", {"中完全粒粒比", "中粉状質粒粒比", "中被害粒粒比", _
                                                      "中着色粒粒比", "中砕粒粒比", "中異種異物粒比"})

                HashSpread.Add("中分類粒数", {"中完全粒", "中粉状質粒", "中被害粒", _
                                                      "中着色粒", "中砕粒", "中異種異物"})

                HashSpread.Add("小分類重量比", {"完全粒重比", "胴割粒重比", "全粉状質粒重比", _
                                                      "半粉状質粒重比", "背腹白粒重比", "損傷粒重比", _
                                                      "その他被害粒重比", "部分着色粒重比", "全面着色粒重比", _
                                                      "砕粒重比", "異種重比", "異物重比"})

                HashSpread.Add("小分類粒数比", {"完全粒粒比", "胴割粒粒比", "全粉状質粒粒比", _
                                                     "半粉状質粒粒比", "背腹白粒粒比", "損傷粒粒比", _
                                                     "その他被害粒粒比", "部分着色粒粒比", "全面着色粒粒比", _
                                                     "砕粒粒比", "異種粒比", "異物粒比"})

                HashSpread.Add("小分類粒数", {"完全粒", "胴割粒", "全粉状質粒", _
                                                     "半粉状質粒", "背腹白粒", "損傷粒", _
                                                     "その他被害粒", "部分着色粒", "全面着色粒", _
                                                     "砕粒", "異種", "異物"})

                HashSpread.Add("全粒 形状（平均）", {"全粒長さ平均", "全粒幅平均", _
                                                         "全粒厚み平均", "全粒白度平均"})

                HashSpread.Add("全粒 形状（標準偏差）", {"全粒長さ標準偏差", "全粒幅標準偏差", _
                                                             "全粒厚み標準偏差", "全粒白度標準偏差"})

                HashSpread.Add("完全粒 形状（平均）", {"完全粒長さ平均", "完全粒幅平均", _
                                                         "完全粒厚み平均", "完全粒白度平均"})

                HashSpread.Add("完全粒 形状（標準偏差）", {"完全粒長さ標準偏差", "完全粒幅標準偏差", _
                                                             "完全粒厚み標準偏差", "完全粒白度標準偏差"})

            ' Mode 1 adds a main-classification level with 7 categories. Its middle and small
            ' levels have 6 and 13 entries. Its shape groups use 整粒 where mode 0 uses 完全粒.
            Case 1
                HashSpread.Add("主要分類重量比", {"主整粒重比", "主着色粒重比", "主死米重比", _
                                                "主胴割粒重比", "主砕粒重比", "主白未熟重比", "主その他重比"})

                HashSpread.Add("主要分類粒数比", {"主整粒粒比", "主着色粒粒比", "主死米粒比", _
                                                "主胴割粒粒比", "主砕粒粒比", "主白未熟粒比", "主その他粒比"})

                HashSpread.Add("主要分類粒数", {"主整粒", "主着色粒", "主死米", _
                                                "主胴割粒", "主砕粒", "主白未熟", "主その他"})

                HashSpread.Add("中分類重量比", {"中整粒重比", "中未熟粒重比", "中被害粒重比", _
                                                "中死米重比", "中着色粒重比", "中胴割重比"})

                HashSpread.Add("中分類粒数比", {"中整粒粒比", "中未熟粒粒比", "中被害粒粒比", _
                                                "中死米粒比", "中着色粒粒比", "中胴割粒比"})

                HashSpread.Add("中分類粒数", {"中整粒", "中未熟粒", "中被害粒", _
                                                "中死米", "中着色粒", "中胴割粒"})

                HashSpread.Add("小分類重量比", {"整粒重比", "乳白粒重比", "基部未熟粒重比", _
                                                "背腹白粒重比", "青未熟粒重比", _
                                                "その他未熟粒重比", "砕粒重比", "その他被害粒重比", _
                                                "青死米重比", "白死米重比",
                                                "全面着色粒重比", "部分着色粒重比", "胴割粒重比"})

                HashSpread.Add("小分類粒数比", {"整粒粒比", "乳白粒粒比", "基部未熟粒粒比", _
                                                "背腹白粒粒比", "青未熟粒粒比", _
                                                "その他未熟粒粒比", "砕粒粒比", "その他被害粒粒比", _
                                                "青死米粒比", "白死米粒比", _
                                                "全面着色粒粒比", "部分着色粒粒比", "胴割粒粒比"})

                HashSpread.Add("小分類粒数", {"整粒", "乳白粒", "基部未熟粒", _
                                                "背腹白粒", "青未熟粒", _
                                                "その他未熟粒", "砕粒", "その他被害粒", _
                                                "青死米", "白死米", _
                                                "全面着色粒", "部分着色粒", "胴割粒"})

                HashSpread.Add("全粒 形状（平均）", {"全粒長さ平均", "全粒幅平均", _
                                                     "全粒厚み平均", "全粒白度平均"})

                HashSpread.Add("全粒 形状（標準偏差）", {"全粒長さ標準偏差", "全粒幅標準偏差", _
                                                         "全粒厚み標準偏差", "全粒白度標準偏差"})

                HashSpread.Add("整粒 形状（平均）", {"整粒長さ平均", "整粒幅平均", _
                                                     "整粒厚み平均", "整粒白度平均"})

                HashSpread.Add("整粒 形状（標準偏差）", {"整粒長さ標準偏差", "整粒幅標準偏差", _
                                                           "整粒厚み標準偏差", "整粒白度標準偏差"})

            Case 2
                ' This group expands to 4 columns, and the fourth is 心白率. The matching count-ratio
                ' and count groups below expand to only 3 columns each.
                HashSpread.Add("大分類重量比", {"大整粒重比", "大胴割粒重比", "大その他重比", "心白率"})

                HashSpread.Add("大分類粒数比", {"大整粒粒比", "大胴割粒粒比", "大その他粒比"})

                HashSpread.Add("大分類粒数", {"大整粒", "大胴割粒", "大その他"})

                HashSpread.Add("中分類重量比", {"中整粒重比", "中未熟粒重比", "中被害粒重比", _
                                                          "中死米重比", "中着色粒重比", "中胴割粒重比"})

                HashSpread.Add("中分類粒数比", {"中整粒粒比", "中未熟粒粒比", "中被害粒粒比", _
                                                          "中死米粒比", "中着色粒粒比", "中胴割粒粒比"})

                HashSpread.Add("中分類粒数", {"中整粒", "中未熟粒", "中被害粒", _
                                                          "中死米", "中着色粒", "中胴割粒"})

                HashSpread.Add("小分類重量比", {"心白整粒重比", "無心白整粒重比", "心白その他未熟粒重比", "青未熟粒重比", _
                                                    "無心白その他未熟粒重比", "砕粒重比", "その他被害粒重比", _
                                                    "青死米重比", "白死米重比", "全面着色粒重比", "部分着色粒重比", "胴割粒重比"})

                HashSpread.Add("小分類粒数比", {"心白整粒粒比", "無心白整粒粒比", "心白その他未熟粒粒比", "青未熟粒粒比", _
                                                    "無心白その他未熟粒粒比", "砕粒粒比", "その他被害粒粒比", _
                                                    "青死米粒比", "白死米粒比", "全面着色粒粒比", "部分着色粒粒比", "胴割粒粒比"})

                HashSpread.Add("小分類粒数", {"心白整粒", "無心白整粒", "心白その他未熟粒", "青未熟粒", _
                                                    "無心白その他未熟粒", "砕粒", "その他被害粒", _
                                                    "青死米", "白死米", "全面着色粒", "部分着色粒", "胴割粒"})

                HashSpread.Add("全粒 形状（平均）", {"全粒長さ平均", "全粒幅平均", _
                                                     "全粒厚み平均", "全粒白度平均"})

                HashSpread.Add("全粒 形状（標準偏差）", {"全粒長さ標準偏差", "全粒幅標準偏差", _
                                                         "全粒厚み標準偏差", "全粒白度標準偏差"})

                HashSpread.Add("整粒 形状（平均）", {"整粒長さ平均", "整粒幅平均", _
                                                     "整粒厚み平均", "整粒白度平均"})

                HashSpread.Add("整粒 形状（標準偏差）", {"整粒長さ標準偏差", "整粒幅標準偏差", _
                                                           "整粒厚み標準偏差", "整粒白度標準偏差"})

        End Select

        ' キーセットに対してループ
        For Each KeyName As String In HashSpread.Keys
            ' キー値の値（複合ならさらに繰返し）に対してループ
            For Each valueObj As String In HashSpread.Item(KeyName)
                ' 値をキー、見出しを値として逆引き用に登録
                HashSpreadReverse.Add(valueObj, KeyName)
            Next
        Next

    End Sub

    ''' <summary>
    ''' Setup runs in a fixed order: initial values, data open, headers, visibility, counters, the
    ''' modal item-selection dialog, then fnc_SpreadChg. A non-zero result from getKensakuInitial
    ''' skips every later step except the cursor reset.
    ''' </summary>
    Private Sub frmS0014_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        ' The wait cursor is reset only at label Syuuryou1. Both the normal path and the error
        ' jumps reach that label.
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        Dim i As Integer

        '初期値セット
        dspSyokiti()

        'データベースオープン、Spread表示、画像切替
        Select Case cmdsw1

            Case 0
                ' Each mode passes its own code and its own connection and recordset pair to
                ' getKensakuInitial. Any non-zero return is treated as failure, so the grid is not
                ' built and frmS0015 is not shown.
                If Me.getKensakuInitial("TDW", mCn2, mRs6) <> 0 Then
                    GoTo Syuuryou1
                End If

                'Spread表示
                Call dspSpread()

                '精米
                Image_GenmaiS.Visible = False
                ' The visibility settings in each case differ only in which image and tab are
                ' True. Adding a mode means setting all four images and all four tabs again in the
                ' new case.
                Image_SeimaiS.Visible = True
                Image_JyouzouS.Visible = False
                Image_SonohokaS.Visible = False
                SSActiveTabs2_Seimai.Visible = True
                SSActiveTabs2_Genmai.Visible = False
                SSActiveTabs2_Jyouzou.Visible = False
                SSActiveTabs2_Sonohoka.Visible = False

            ' Case 1 uses the same flow as case 0, but with its own code and its own connection
            ' and recordset.
            Case 1
                If Me.getKensakuInitial("TDB", mCn4, mRs7) <> 0 Then
                    GoTo Syuuryou1
                End If

                'Spread表示
                Call dspSpread()

                '玄米
                Image_GenmaiS.Visible = True
                Image_SeimaiS.Visible = False
                Image_JyouzouS.Visible = False
                Image_SonohokaS.Visible = False
                SSActiveTabs2_Seimai.Visible = False
                SSActiveTabs2_Genmai.Visible = True
                SSActiveTabs2_Jyouzou.Visible = False
                SSActiveTabs2_Sonohoka.Visible = False

            ' Case 2 also uses the same flow, and shows the 醸造 image and tab.
            Case 2
                If Me.getKensakuInitial("TDJ", mCn6, mRs107) <> 0 Then
                    GoTo Syuuryou1
                End If

                'Spread表示
                Call dspSpread()

                '醸造
                Image_GenmaiS.Visible = False
                Image_SeimaiS.Visible = False
                Image_JyouzouS.Visible = True
                Image_SonohokaS.Visible = False
                SSActiveTabs2_Seimai.Visible = False
                SSActiveTabs2_Genmai.Visible = False
                SSActiveTabs2_Jyouzou.Visible = True
                SSActiveTabs2_Sonohoka.Visible = False

            ' Case 3 is the only case that also hides ribbon items.
            Case 3
                If Me.getKensakuInitial("TDO", mCn8, mRs207) <> 0 Then
                    GoTo Syuuryou1
                End If

                'Spread表示
                Call dspSpread()

                'その他
                Image_GenmaiS.Visible = False
                Image_SeimaiS.Visible = False
                Image_JyouzouS.Visible = False
                Image_SonohokaS.Visible = True
                SSActiveTabs2_Seimai.Visible = False
                SSActiveTabs2_Genmai.Visible = False
                SSActiveTabs2_Jyouzou.Visible = False
                SSActiveTabs2_Sonohoka.Visible = True

                '詳細条件非表示
                SSRibbon1_2.Visible = False
                SSRibbon1_5.Visible = False
                SSRibbon1_6.Visible = False

        End Select

        '通常項目設定
        SSPanel4_0.Visible = True
        SSPanel4_1.Visible = False

        ' Both counters are reset before frmS0015 opens. The dialog and fnc_SpreadChg therefore
        ' start from zero detail elements and zero checked keys.
        spMeisaicnt = 0     '明細構成用要素カウント初期化
        lngKeycnt = 0       '抽出用キー数

        '項目選択画面起動
        frmS0015.ShowDialog(Me)

        '抽出値代入（画面チェックする）
        fnc_SpreadChg()

' Jump target for a failed getKensakuInitial. The successful path also falls through to it.
Syuuryou1:

        Me.Cursor = System.Windows.Forms.Cursors.Default      '「矢印」カーソル

    End Sub

    ''' <summary>
    ''' F4キー押下時処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmS0014_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' F4 runs the same code as a click on SSRibbon1_2. The KeyEventArgs is passed as the
        ' EventArgs argument.
        Select Case e.KeyCode
            Case Keys.F4
                Call SSRibbon1_Click(SSRibbon1_2, e)
                ' Handled = True marks the key as consumed by the form after the ribbon handler
                ' returns.
                e.SuppressKeyPress = False
                e.Handled = True
        End Select
    End Sub

    ''' <summary>
    ''' Spread表示（見出し）
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub dspSpread()

        ' i walks the entries of KensakusData, from 1 to 150. j is the next free grid column, and
        ' it starts at 1 because column 0 holds the check box.
        Dim i As Long
        Dim j As Integer      'スプレッド列数
        Dim intHaba As Single
        Dim strKoumoku As String

        ' Headers are built from scratch on each call. Column 0 is frozen and left blank, and rows
        ' are cleared at the end.
        With vaSpread1_Sheet1

            .RowHeader.Columns.Default.Resizable = True      '行がリサイズ
            .RowHeader.Columns.Default.Width = 60            '幅指定

            .FrozenColumnCount = 1                      '固定列数

            .ColumnHeader.Cells(0, 0).Text = " "

            j = 1                                       'スプレッド列数
            ' The column count is set to the largest number of entries up front, so every index j
            ' used in the loop exists. It is trimmed to the real count after the loop.
            .ColumnCount = 150

            ' An empty Koumoku ends the loop. The entry list is therefore read only up to its
            ' first blank item, and any later entries are ignored.
            For i = 1 To 150
                intHaba = KensakusData(i).Haba
                strKoumoku = KensakusData(i).Koumoku

                '項目分岐
                If strKoumoku = "自由項目 日付" Then
                    .ColumnHeader.Cells(0, j).Text = strJFreeDateN
                    .ColumnHeader.Cells(0, j).Tag = strJiyuDate
                    .Columns(j).Width = intHaba
                ElseIf strKoumoku = "自由項目 小数点１" Then
                    .ColumnHeader.Cells(0, j).Text = strJSyousuu1N
                    .ColumnHeader.Cells(0, j).Tag = strJiyuSuu1
                    .Columns(j).Width = intHaba
                ElseIf strKoumoku = "自由項目 小数点２" Then
                    .ColumnHeader.Cells(0, j).Text = strJSyousuu2N
                    .ColumnHeader.Cells(0, j).Tag = strJiyuSuu2
                    .Columns(j).Width = intHaba
                ElseIf strKoumoku = strJiyuKoumoku1 Then
                    .ColumnHeader.Cells(0, j).Text = strJkoumoku1
                    .ColumnHeader.Cells(0, j).Tag = strJiyuKoumoku1
                    .Columns(j).Width = intHaba
                ElseIf strKoumoku = strJiyuKoumoku2 Then
                    .ColumnHeader.Cells(0, j).Text = strJkoumoku2
                    .ColumnHeader.Cells(0, j).Tag = strJiyuKoumoku2
                    .Columns(j).Width = intHaba
                ElseIf strKoumoku = strJiyuKoumoku3 Then
                    .ColumnHeader.Cells(0, j).Text = strJkoumoku3
                    .ColumnHeader.Cells(0, j).Tag = strJiyuKoumoku3
                    .Columns(j).Width = intHaba
                ElseIf strKoumoku = strJiyuKoumoku4 Then
                    .ColumnHeader.Cells(0, j).Text = strJkoumoku4
                    .ColumnHeader.Cells(0, j).Tag = strJiyuKoumoku4
                    .Columns(j).Width = intHaba
                ElseIf strKoumoku = "" Then
                    Exit For
                ElseIf strKoumoku = "食味値" Then

                    ' For quality items in mode 3, the header shows the name from the MasName_*
                    ' variable, and the Tag keeps the original item name. In other modes the
                    ' header shows the item name and no Tag is set.
                    If cmdsw1 = 3 Then
                        .ColumnHeader.Cells(0, j).Text = MasName_Syokumi
                        .ColumnHeader.Cells(0, j).Tag = KensakusData(i).Koumoku
                    Else
                        .ColumnHeader.Cells(0, j).Text = KensakusData(i).Koumoku
                    End If
                    .Columns(j).Width = intHaba
                ElseIf strKoumoku = "アミロース" Then
                    If cmdsw1 = 3 Then
                        .ColumnHeader.Cells(0, j).Text = MasName_Amylose
                        .ColumnHeader.Cells(0, j).Tag = KensakusData(i).Koumoku
                    Else
                        .ColumnHeader.Cells(0, j).Text = KensakusData(i).Koumoku
                    End If
                    .Columns(j).Width = intHaba
                ElseIf strKoumoku = "タンパク質" Then
                    If cmdsw1 = 3 Then
                        .ColumnHeader.Cells(0, j).Text = MasName_Tanpaku
                        .ColumnHeader.Cells(0, j).Tag = KensakusData(i).Koumoku
                    Else
                        .ColumnHeader.Cells(0, j).Text = KensakusData(i).Koumoku
                    End If
                    .Columns(j).Width = intHaba
                ElseIf strKoumoku = "水分" Then
                    If cmdsw1 = 3 Then
                        .ColumnHeader.Cells(0, j).Text = MasName_Suibun
                        .ColumnHeader.Cells(0, j).Tag = KensakusData(i).Koumoku
                    Else
                        .ColumnHeader.Cells(0, j).Text = KensakusData(i).Koumoku
                    End If
                    .Columns(j).Width = intHaba
                ElseIf strKoumoku = "脂肪酸度" Then
                    If cmdsw1 = 3 Then
                        .ColumnHeader.Cells(0, j).Text = MasName_Shibousando
                        .ColumnHeader.Cells(0, j).Tag = KensakusData(i).Koumoku
                    Else
                        .ColumnHeader.Cells(0, j).Text = KensakusData(i).Koumoku
                    End If
                    .Columns(j).Width = intHaba
                ElseIf strKoumoku = "D/W/A" Then
                    .ColumnHeader.Cells(0, j).Text = KensakusData(i).Koumoku
                    .Columns(j).Width = intHaba
                ElseIf HashSpread.ContainsKey(KensakusData(i).Koumoku) Then
                    For Each strsource As String In HashSpread.Item(KensakusData(i).Koumoku)
                        .ColumnHeader.Cells(0, j).Text = strsource
                        .Columns(j).Width = intHaba
                        j = j + 1
                    Next
                    ' j is stepped back by one so that the shared j + 1 below leaves j at the next
                    ' free column. In the example above, j goes from 11 to 10 and then back to 11.
                    j = j - 1
                Else
                    .ColumnHeader.Cells(0, j).Text = KensakusData(i).Koumoku
                    .Columns(j).Width = intHaba
                End If

                j = j + 1
            Next i

            ' j is the index of the next free column. Because column 0 is included, j is also the
            ' total count. For example, if headers fill columns 1 to 20, then j = 21 and the sheet
            ' gets 21 columns.
            .ColumnCount = j
            .RowCount = 0       'クリア行数指定

        End With

    End Sub

    ''' <summary>
    ''' 全て選択| 全て解除ボタンのClickイベント処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub SSCommand3_0_Click(sender As System.Object, e As System.EventArgs) Handles _
SSCommand3_0.Click, SSCommand3_1.Click

        ' A single handler serves both buttons and tells them apart by the sender's Name. Any
        ' other button name falls into the clear branch.
        Dim i As Long
        Dim retSender As GrapeCity.Win.Buttons.GcShapeButton = CType(sender, GrapeCity.Win.Buttons.GcShapeButton)

        With vaSpread1_Sheet1

            '行数ゼロは即終了
            If .RowCount = 0 Then
                ' With no rows there is nothing to set or clear, and lngKeycnt is left unchanged.
                Return
            End If

            '全選択
            If retSender.Name = "SSCommand3_0" Then
                ' All check cells are set to 1, and the number of checked keys becomes the row
                ' count.
                With vaSpread1_Sheet1
                    For i = 0 To .RowCount - 1
                        .Cells(i, 0).Value = 1   'SSchk_col
                    Next i
                    '抽出用キー数
                    lngKeycnt = (.RowCount)
                End With

                '全解除
            Else
                ' All check cells are set to 0, and the number of checked keys is reset to zero.
                With vaSpread1_Sheet1
                    For i = 0 To .RowCount - 1
                        .Cells(i, 0).Value = 0   'SSchk_col
                    Next i
                    '抽出用キー数
                    lngKeycnt = 0
                End With
            End If

        End With

    End Sub


End Class
