' Builds the narrowing-condition screen from the saved filter of the current mode. cmdsw1 (0 to 3)
' picks a table prefix and connection, and Rs4 opens on row ID=1 of that mode's 絞り込み table.
' SetSibori fills Sibori1 to Sibori3 with the mode's filter items and leaves their count in x1.
' Rs5 then loads the free-item names and the code masters into parallel name/code arrays. The grid
' loop reads the "前" and "後" fields of Rs4 for each item, turns codes into names and fills
' vaSpread1. Rs4 must be open and x1 set before that loop, and the masters loaded before their
' lookups.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports ADODB
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports System.Runtime.InteropServices    'FileSystemObject Windowのみ
Imports System.IO                         'FileSystemObject Windowのみ
Imports System.Windows.Forms
Imports S001.modControle

Partial Public Class frmS003
    Inherits System.Windows.Forms.Form

#Region "フォームロード"
    ''' <summary>
    ''' Runs in a fixed order: mode setup and Rs4 open, filter item list, master lookups, grid fill,
    ''' image visibility, then graph setup. A cmdsw1 outside 0 to 3 returns early, after the icon,
    ''' title and flags are set, so the grid stays empty and Rs4 is never opened.
    ''' </summary>
    Private Sub frmS003_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim Genma4 As String
        ' Each lookup master is held as two parallel arrays, with the name and the code at the
        ' same index j, plus a variable for the upper bound: col_sei/col_si with s for 品位,
        ' col_hin/col_hi with sHin for 品種, and col_grN/col_giN with sGrN for the four free items.
        Dim col_sei() As String
        Dim col_si() As Long
        Dim col_hin() As String
        Dim col_hi() As Long
        Dim s As Long
        Dim sHin As Long
        Dim col_gr1() As String
        Dim col_gi1() As Long
        Dim sGr1 As Long
        Dim col_gr2() As String
        Dim col_gi2() As Long
        Dim sGr2 As Long
        Dim col_gr3() As String
        Dim col_gi3() As Long
        Dim sGr3 As Long
        Dim col_gr4() As String
        ' Unlike the other code arrays this one is String, so codes of the fourth free item are
        ' matched as text rather than as numbers.
        Dim col_gi4() As String
        Dim sGr4 As Long
        Dim j As Long
        Dim TableName As String = ""
        Dim wBuf As String
        Dim Min As New FarPoint.Win.Spread.CellType.NumberCellType()
        '初期
        Me.Icon = New System.Drawing.Icon(modSatakefix.GetIcon())
        Me.Text = modSatakefix.GetFrmtitle()         'FORMのタイトル

        Min.DecimalPlaces = 0
        Min.MaximumValue = 99999999999999
        ' Both class-level flags go back to 0 on every load, so a reopened form does not carry
        ' over their earlier values.
        Tojiru = 0
        InsatuFlg = 0
        '受け渡し変数設定
        Select Case cmdsw1
            ' Each mode pairs a table prefix with its own connection: 0 uses TDW_ on mCn2, 1 uses
            ' TDB_ on mCn4, 2 uses TDJ_ on mCn6 and 3 uses TDO_ on mCn8. Mode 0 shows the first
            ' tab set and the others show the second. The query takes the single row ID=1, whose
            ' 前/後 columns hold the saved bounds the grid loop reads.
            Case 0
                SSActiveTabs1_0.Visible = True
                SSActiveTabs1_1.Visible = False
                frmMainIchiran.sentakuData()
                Rs4.Open("SELECT * FROM TDW_絞り込み WHERE ID=1", mCn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
                TableName = "TDW_"
            Case 1
                SSActiveTabs1_0.Visible = False
                SSActiveTabs1_1.Visible = True
                frmMainIchiran.sentakuData()
                Rs4.Open("SELECT * FROM TDB_絞り込み WHERE ID=1", mCn4, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
                TableName = "TDB_"
            Case 2
                SSActiveTabs1_0.Visible = False
                SSActiveTabs1_1.Visible = True
                frmMainIchiran.sentakuData()
                Rs4.Open("SELECT * FROM TDJ_絞り込み WHERE ID=1", mCn6, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
                TableName = "TDJ_"
            Case 3
                SSActiveTabs1_0.Visible = False
                SSActiveTabs1_1.Visible = True
                ' Mode 3 also hides the second and third tab pages, which fits its shorter item
                ' list with no grain-class or size columns.
                GcTabPage2.Visible = False
                GcTabPage3.Visible = False
                frmMainIchiran.sentakuData()
                Rs4.Open("SELECT * FROM TDO_絞り込み WHERE ID=1", mCn8, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
                TableName = "TDO_"
            Case Else
                ' Unknown modes leave Load here, before the filter list, lookups and grid are
                ' built.
                Exit Sub
        End Select
        '*******************************************
        '項目Tab 絞込み範囲設定
        '*******************************************
        '粒比，重比のテーブル名を設定する
        Dim SokuteiTime As String
        Dim S_ichi As Boolean
        ' Picks the measurement table and the column suffix together: 重比 when optSyubetu_2 is
        ' checked, otherwise 粒比. Example for mode 1 with 重比: SokuteiTime is "TDB_重比測定値", and the
        ' 整粒 item below gets the column "TDB_重比測定値.整粒重比".
        S_ichi = frmMainKensaku.optSyubetu_2.Checked
        If S_ichi = True Then   '重比
            SokuteiTime = TableName & "重比測定値"
            Genma4 = "重比"
        Else
            SokuteiTime = TableName & "粒比測定値"
            Genma4 = "粒比"
        End If
        ' x1 is reset before the SetSibori calls. Afterwards the grid code treats it as the number
        ' of filled items, using it for RowCount and as the loop bound, so nothing may change it
        ' between here and the grid.
        x1 = 0

        '20090818追加開始
        Select Case cmdsw1
            ' Each SetSibori call passes the item key, a table-qualified column built from
            ' TableName or SokuteiTime, a display label and x1. The key matches the names the grid
            ' loop tests in Sibori1, such as "自由項目１コード", and "前"/"後" plus the key name the Rs4
            ' fields with the saved bounds. Mode 0 lists 19 reception and free-item fields, 18
            ' grain classes, 4 taste values, 8 size averages and 4 machine fields.
            Case 0
                ' ReDim without Preserve clears any earlier items. The upper bound equals the
                ' number of calls in this branch (53 calls, bound 53). Adding an item to any
                ' branch means raising its three ReDims to match.
                ReDim Sibori1(53)       '絞込み項目
                ReDim Sibori2(53)       '表示項目
                ReDim Sibori3(53)       '表示項目2
                'サンプルNo
                SetSibori("サンプルNo", TableName & "Main.サンプルNo", "サンプルNo", x1)
                '玄米判別器受付番号
                SetSibori("穀粒判別器受付番号", TableName & "Main.受付番号", "穀粒判別器受付番号", x1)
                '食味測定受付番号
                SetSibori("食味計測定No", TableName & "食味判定.食味測定受付番号", "食味計受付番号", x1)
                '受付コード
                SetSibori("受付コード", TableName & "Main.受付コード", "受付コード", x1)
                '測定日付　玄米
                SetSibori("穀粒判別器測定日", TableName & "Main.測定日付", "穀粒判別器測定日", x1)
                '測定日付　食味
                SetSibori("食味計測定日", TableName & "食味判定.食味値測定日", "食味計測定日", x1)
                '受付日付
                SetSibori("受付日付", TableName & "Main.受付日付", "受付日付", x1)
                '年産コード
                SetSibori("年産コード", TableName & "Main.年産", "年産", x1)
                '品位コード
                SetSibori("品位コード", TableName & "Main.品位コード", "品位コード", x1)
                '品位詳細
                SetSibori("品種名コード", TableName & "Main.品種コード", "品位", x1)
                'ロットNo
                SetSibori("ロットNo", TableName & "Main.ロットNo", "ロットNo", x1)
                '自由項目日付
                SetSibori("自由項目日付", TableName & "Main.自由日付", "自由項目日付", x1)
                '自由項目小数点１
                SetSibori("自由項目小数点１", TableName & "Main.自由項目小数点１", "自由項目小数点１", x1)
                '自由項目小数点２
                SetSibori("自由項目小数点２", TableName & "Main.自由項目小数点２", "自由項目小数点２", x1)
                '自由項目１
                SetSibori("自由項目１コード", TableName & "Main.自由項目１コード", "自由項目１", x1)
                '自由項目２
                SetSibori("自由項目２コード", TableName & "Main.自由項目２コード", "自由項目２", x1)
                '自由項目３
                SetSibori("自由項目３コード", TableName & "Main.自由項目３コード", "自由項目３", x1)
                '自由項目４
                SetSibori("自由項目４コード", TableName & "Main.自由項目４コード", "自由項目４", x1)
                '測定粒数
                SetSibori("測定粒数", TableName & "Main.測定粒数", "測定粒数", x1)

                '中完全粒
                SetSibori("中完全粒", SokuteiTime & ".中完全粒" & Genma4, "中完全粒", x1)
                '中砕粒
                SetSibori("中砕粒", SokuteiTime & ".中砕粒" & Genma4, "中砕粒", x1)
                '中粉状質粒
                SetSibori("中粉状質粒", SokuteiTime & ".中粉状質粒" & Genma4, "中粉状質粒", x1)
                '中被害粒
                SetSibori("中被害粒", SokuteiTime & ".中被害粒" & Genma4, "中被害粒", x1)
                '中着色粒
                SetSibori("中着色粒", SokuteiTime & ".中着色粒" & Genma4, "中着色粒", x1)
                '中異種異物
                SetSibori("中異種異物", SokuteiTime & ".中異種異物" & Genma4, "中異種異物", x1)
                '完全粒
                SetSibori("完全粒", SokuteiTime & ".完全粒" & Genma4, "完全粒", x1)
                '胴割粒
                SetSibori("胴割粒", SokuteiTime & ".胴割粒" & Genma4, "胴割粒", x1)
                '全粉状質粒
                SetSibori("全粉状質粒", SokuteiTime & ".全粉状質粒" & Genma4, "全粉状質粒", x1)
                '半粉状質粒
                SetSibori("半粉状質粒", SokuteiTime & ".半粉状質粒" & Genma4, "半粉状質粒", x1)
                '背腹白粒
                SetSibori("背腹白粒", SokuteiTime & ".背腹白粒" & Genma4, "背腹白粒", x1)
                '損傷粒
                SetSibori("損傷粒", SokuteiTime & ".損傷粒" & Genma4, "損傷粒", x1)
                'その他被害粒
                SetSibori("その他被害粒", SokuteiTime & ".その他被害粒" & Genma4, "その他被害粒", x1)
                '部分着色粒
                SetSibori("部分着色粒", SokuteiTime & ".部分着色粒" & Genma4, "部分着色粒", x1)
                '全面着色粒
                SetSibori("全面着色粒", SokuteiTime & ".全面着色粒" & Genma4, "全面着色粒", x1)
                '砕粒
                SetSibori("砕粒", SokuteiTime & ".砕粒" & Genma4, "砕粒", x1)
                '異種
                SetSibori("異種", SokuteiTime & ".異種" & Genma4, "異種", x1)
                '異物
                SetSibori("異物", SokuteiTime & ".異物" & Genma4, "異物", x1)

                '食味値
                SetSibori("食味値", TableName & "食味判定.食味値", "食味値", x1)
                'アミロース
                SetSibori("アミロース", TableName & "食味判定.アミロース", "アミロース", x1)
                'タンパク質
                SetSibori("タンパク質", TableName & "食味判定.タンパク質", "タンパク質", x1)
                '水分
                SetSibori("水分", TableName & "食味判定.水分", "水分", x1)
                '長さ平均
                SetSibori("長さ平均", TableName & "長さ分布.長さ平均値", "全粒長さ平均", x1)
                '幅平均
                SetSibori("幅平均", TableName & "幅分布.幅平均値", "全粒幅平均", x1)
                '厚み平均
                SetSibori("厚み平均", TableName & "厚み分布.厚み平均値", "全粒厚み平均", x1)
                '白度平均
                SetSibori("白度平均", TableName & "白度分布.白度平均値", "全粒白度平均", x1)
                '長さ平均
                SetSibori("整粒長さ平均", TableName & "整粒長さ分布.長さ平均値", "完全粒長さ平均", x1)
                '幅平均
                SetSibori("整粒幅平均", TableName & "整粒幅分布.幅平均値", "完全粒幅平均", x1)
                '厚み平均
                SetSibori("整粒厚み平均", TableName & "整粒厚み分布.厚み平均値", "完全粒厚み平均", x1)
                '白度平均
                SetSibori("整粒白度平均", TableName & "整粒白度分布.白度平均値", "完全粒白度平均", x1)
                '特徴量有無
                SetSibori("特徴量有無", TableName & "Main.特徴量有無", "特徴量有無", x1)
                '検量線番号
                SetSibori("検量線番号", TableName & "Main.検量線番号", "検量線番号", x1)
                '機体番号
                SetSibori("機体番号", TableName & "Main.機体番号", "機体番号", x1)
                'ソフトNo
                SetSibori("ソフトNo", TableName & "Main.ソフトNo", "ソフトNo", x1)

            ' Mode 1 keeps the same 19 leading fields but has its own 19 grain classes. It also
            ' adds 脂肪酸度 and 胴割測定有無, for 56 calls against an upper bound of 56. The four 整粒 size
            ' keys are the same as in mode 0, but their labels read 整粒… instead of 完全粒….
            Case 1
                ReDim Sibori1(56)       '絞込み項目
                ReDim Sibori2(56)       '表示項目
                ReDim Sibori3(56)       '表示項目3
                'サンプルNo
                SetSibori("サンプルNo", TableName & "Main.サンプルNo", "サンプルNo", x1)
                '玄米判別器受付番号
                SetSibori("穀粒判別器受付番号", TableName & "Main.受付番号", "穀粒判別器受付番号", x1)
                '食味測定受付番号
                SetSibori("食味計測定No", TableName & "食味判定.食味測定受付番号", "食味計受付番号", x1)
                '受付コード
                SetSibori("受付コード", TableName & "Main.受付コード", "受付コード", x1)
                '測定日付　玄米
                SetSibori("穀粒判別器測定日", TableName & "Main.測定日付", "穀粒判別器測定日", x1)
                '測定日付　食味
                SetSibori("食味計測定日", TableName & "食味判定.食味値測定日", "食味計測定日", x1)
                '受付日付
                SetSibori("受付日付", TableName & "Main.受付日付", "受付日付", x1)
                '年産コード
                SetSibori("年産コード", TableName & "Main.年産", "年産", x1)
                '品位コード
                SetSibori("品位コード", TableName & "Main.品位コード", "品位コード", x1)
                '品位詳細
                SetSibori("品種名コード", TableName & "Main.品種コード", "品位", x1)
                'ロットNo
                SetSibori("ロットNo", TableName & "Main.ロットNo", "ロットNo", x1)
                '自由項目日付
                SetSibori("自由項目日付", TableName & "Main.自由日付", "自由項目日付", x1)
                '自由項目小数点１
                SetSibori("自由項目小数点１", TableName & "Main.自由項目小数点１", "自由項目小数点１", x1)
                '自由項目小数点２
                SetSibori("自由項目小数点２", TableName & "Main.自由項目小数点２", "自由項目小数点２", x1)
                '自由項目１
                SetSibori("自由項目１コード", TableName & "Main.自由項目１コード", "自由項目１", x1)
                '自由項目２
                SetSibori("自由項目２コード", TableName & "Main.自由項目２コード", "自由項目２", x1)
                '自由項目３
                SetSibori("自由項目３コード", TableName & "Main.自由項目３コード", "自由項目３", x1)
                '自由項目４
                SetSibori("自由項目４コード", TableName & "Main.自由項目４コード", "自由項目４", x1)
                '測定粒数
                SetSibori("測定粒数", TableName & "Main.測定粒数", "測定粒数", x1)
                '中整粒
                SetSibori("中整粒", SokuteiTime & ".中整粒" & Genma4, "中整粒", x1)
                '中未熟粒
                SetSibori("中未熟粒", SokuteiTime & ".中未熟粒" & Genma4, "中未熟粒", x1)
                '中被害粒
                SetSibori("中被害粒", SokuteiTime & ".中被害粒" & Genma4, "中被害粒", x1)
                '中死米
                SetSibori("中死米", SokuteiTime & ".中死米" & Genma4, "中死米", x1)
                '中着色粒
                SetSibori("中着色粒", SokuteiTime & ".中着色粒" & Genma4, "中着色粒", x1)
                '中胴割粒
                SetSibori("中胴割粒", SokuteiTime & ".中胴割粒" & Genma4, "中胴割粒", x1)
                '整粒
                SetSibori("整粒", SokuteiTime & ".整粒" & Genma4, "整粒", x1)
                '乳白粒
                SetSibori("乳白粒", SokuteiTime & ".乳白粒" & Genma4, "乳白粒", x1)
                '基部未熟粒
                SetSibori("基部未熟粒", SokuteiTime & ".基部未熟粒" & Genma4, "基部未熟粒", x1)
                '背腹白粒
                SetSibori("背腹白粒", SokuteiTime & ".背腹白粒" & Genma4, "背腹白粒", x1)
                '青未熟粒
                SetSibori("青未熟粒", SokuteiTime & ".青未熟粒" & Genma4, "青未熟粒", x1)
                'その他未熟粒
                SetSibori("その他未熟粒", SokuteiTime & ".その他未熟粒" & Genma4, "その他未熟粒", x1)
                '砕粒
                SetSibori("砕粒", SokuteiTime & ".砕粒" & Genma4, "砕粒", x1)
                'その他被害粒
                SetSibori("その他被害粒", SokuteiTime & ".その他被害粒" & Genma4, "その他被害粒", x1)
                '青死米
                SetSibori("青死米", SokuteiTime & ".青死米" & Genma4, "青死米", x1)
                '白死米
                SetSibori("白死米", SokuteiTime & ".白死米" & Genma4, "白死米", x1)
                '全面着色粒
                SetSibori("全面着色粒", SokuteiTime & ".全面着色粒" & Genma4, "全面着色粒", x1)
                '部分着色粒
                SetSibori("部分着色粒", SokuteiTime & ".部分着色粒" & Genma4, "部分着色粒", x1)
                '胴割粒
                SetSibori("胴割粒", SokuteiTime & ".胴割粒" & Genma4, "胴割粒", x1)
                '食味値
                SetSibori("食味値", TableName & "食味判定.食味値", "食味値", x1)
                'アミロース
                SetSibori("アミロース", TableName & "食味判定.アミロース", "アミロース", x1)
                'タンパク質
                SetSibori("タンパク質", TableName & "食味判定.タンパク質", "タンパク質", x1)
                '水分
                SetSibori("水分", TableName & "食味判定.水分", "水分", x1)
                '脂肪酸度
                SetSibori("脂肪酸度", TableName & "食味判定.脂肪酸度", "脂肪酸度", x1)
                '長さ平均
                SetSibori("長さ平均", TableName & "長さ分布.長さ平均値", "全粒長さ平均", x1)
                '幅平均
                SetSibori("幅平均", TableName & "幅分布.幅平均値", "全粒幅平均", x1)
                '厚み平均
                SetSibori("厚み平均", TableName & "厚み分布.厚み平均値", "全粒厚み平均", x1)
                '白度平均
                SetSibori("白度平均", TableName & "白度分布.白度平均値", "全粒白度平均", x1)
                '長さ平均
                SetSibori("整粒長さ平均", TableName & "整粒長さ分布.長さ平均値", "整粒長さ平均", x1)
                '幅平均
                SetSibori("整粒幅平均", TableName & "整粒幅分布.幅平均値", "整粒幅平均", x1)
                '厚み平均
                SetSibori("整粒厚み平均", TableName & "整粒厚み分布.厚み平均値", "整粒厚み平均", x1)
                '白度平均
                SetSibori("整粒白度平均", TableName & "整粒白度分布.白度平均値", "整粒白度平均", x1)
                '胴割測定有無
                SetSibori("胴割測定有無", TableName & "Main.胴割測定有無", "胴割測定有無", x1)
                '特徴量有無
                SetSibori("特徴量有無", TableName & "Main.特徴量有無", "特徴量有無", x1)
                '検量線番号
                SetSibori("検量線番号", TableName & "Main.検量線番号", "検量線番号", x1)
                '機体番号
                SetSibori("機体番号", TableName & "Main.機体番号", "機体番号", x1)
                'ソフトNo
                SetSibori("ソフトNo", TableName & "Main.ソフトNo", "ソフトNo", x1)


            ' Mode 2 follows mode 1's layout but puts a 心白-based set of 12 grain classes after the
            ' six 中 classes, for 55 calls against an upper bound of 55.
            Case 2
                ReDim Sibori1(55)       '絞込み項目
                ReDim Sibori2(55)       '表示項目
                ReDim Sibori3(55)       '表示項目3
                'サンプルNo
                SetSibori("サンプルNo", TableName & "Main.サンプルNo", "サンプルNo", x1)
                '玄米判別器受付番号
                SetSibori("穀粒判別器受付番号", TableName & "Main.受付番号", "穀粒判別器受付番号", x1)
                '食味測定受付番号
                SetSibori("食味計測定No", TableName & "食味判定.食味測定受付番号", "食味計受付番号", x1)
                '受付コード
                SetSibori("受付コード", TableName & "Main.受付コード", "受付コード", x1)
                '測定日付　玄米
                SetSibori("穀粒判別器測定日", TableName & "Main.測定日付", "穀粒判別器測定日", x1)
                '測定日付　食味
                SetSibori("食味計測定日", TableName & "食味判定.食味値測定日", "食味計測定日", x1)
                '受付日付
                SetSibori("受付日付", TableName & "Main.受付日付", "受付日付", x1)
                '年産コード
                SetSibori("年産コード", TableName & "Main.年産", "年産", x1)
                '品位コード
                SetSibori("品位コード", TableName & "Main.品位コード", "品位コード", x1)
                '品位詳細
                SetSibori("品種名コード", TableName & "Main.品種コード", "品位", x1)
                'ロットNo
                SetSibori("ロットNo", TableName & "Main.ロットNo", "ロットNo", x1)
                '自由項目日付
                SetSibori("自由項目日付", TableName & "Main.自由日付", "自由項目日付", x1)
                '自由項目小数点１
                SetSibori("自由項目小数点１", TableName & "Main.自由項目小数点１", "自由項目小数点１", x1)
                '自由項目小数点２
                SetSibori("自由項目小数点２", TableName & "Main.自由項目小数点２", "自由項目小数点２", x1)
                '自由項目１
                SetSibori("自由項目１コード", TableName & "Main.自由項目１コード", "自由項目１", x1)
                '自由項目２
                SetSibori("自由項目２コード", TableName & "Main.自由項目２コード", "自由項目２", x1)
                '自由項目３
                SetSibori("自由項目３コード", TableName & "Main.自由項目３コード", "自由項目３", x1)
                '自由項目４
                SetSibori("自由項目４コード", TableName & "Main.自由項目４コード", "自由項目４", x1)
                '測定粒数
                SetSibori("測定粒数", TableName & "Main.測定粒数", "測定粒数", x1)
                '中整粒
                SetSibori("中整粒", SokuteiTime & ".中整粒" & Genma4, "中整粒", x1)
                '中未熟粒
                SetSibori("中未熟粒", SokuteiTime & ".中未熟粒" & Genma4, "中未熟粒", x1)
                '中被害粒
                SetSibori("中被害粒", SokuteiTime & ".中被害粒" & Genma4, "中被害粒", x1)
                '中死米
                SetSibori("中死米", SokuteiTime & ".中死米" & Genma4, "中死米", x1)
                '中着色粒
                SetSibori("中着色粒", SokuteiTime & ".中着色粒" & Genma4, "中着色粒", x1)
                '中胴割粒
                SetSibori("中胴割粒", SokuteiTime & ".中胴割粒" & Genma4, "中胴割粒", x1)
                '心白整粒
                SetSibori("心白整粒", SokuteiTime & ".心白整粒" & Genma4, "心白整粒", x1)
                '無心白整粒
                SetSibori("無心白整粒", SokuteiTime & ".無心白整粒" & Genma4, "無心白整粒", x1)
                '心白その他未熟粒
                SetSibori("心白その他未熟粒", SokuteiTime & ".心白その他未熟粒" & Genma4, "心白その他未熟粒", x1)
                '青未熟粒
                SetSibori("青未熟粒", SokuteiTime & ".青未熟粒" & Genma4, "青未熟粒", x1)
                '無心白その他未熟粒
                SetSibori("無心白その他未熟粒", SokuteiTime & ".無心白その他未熟粒" & Genma4, "無心白その他未熟粒", x1)
                '砕粒
                SetSibori("砕粒", SokuteiTime & ".砕粒" & Genma4, "砕粒", x1)
                'その他被害粒
                SetSibori("その他被害粒", SokuteiTime & ".その他被害粒" & Genma4, "その他被害粒", x1)
                '青死米
                SetSibori("青死米", SokuteiTime & ".青死米" & Genma4, "青死米", x1)
                '白死米
                SetSibori("白死米", SokuteiTime & ".白死米" & Genma4, "白死米", x1)
                '全面着色粒
                SetSibori("全面着色粒", SokuteiTime & ".全面着色粒" & Genma4, "全面着色粒", x1)
                '部分着色粒
                SetSibori("部分着色粒", SokuteiTime & ".部分着色粒" & Genma4, "部分着色粒", x1)
                '胴割粒
                SetSibori("胴割粒", SokuteiTime & ".胴割粒" & Genma4, "胴割粒", x1)
                '食味値
                SetSibori("食味値", TableName & "食味判定.食味値", "食味値", x1)
                'アミロース
                SetSibori("アミロース", TableName & "食味判定.アミロース", "アミロース", x1)
                'タンパク質
                SetSibori("タンパク質", TableName & "食味判定.タンパク質", "タンパク質", x1)
                '水分
                SetSibori("水分", TableName & "食味判定.水分", "水分", x1)
                '脂肪酸度
                SetSibori("脂肪酸度", TableName & "食味判定.脂肪酸度", "脂肪酸度", x1)
                '長さ平均
                SetSibori("長さ平均", TableName & "長さ分布.長さ平均値", "全粒長さ平均", x1)
                '幅平均
                SetSibori("幅平均", TableName & "幅分布.幅平均値", "全粒幅平均", x1)
                '厚み平均
                SetSibori("厚み平均", TableName & "厚み分布.厚み平均値", "全粒厚み平均", x1)
                '白度平均
                SetSibori("白度平均", TableName & "白度分布.白度平均値", "全粒白度平均", x1)
                '長さ平均
                SetSibori("整粒長さ平均", TableName & "整粒長さ分布.長さ平均値", "整粒長さ平均", x1)
                '幅平均
                SetSibori("整粒幅平均", TableName & "整粒幅分布.幅平均値", "整粒幅平均", x1)
                '厚み平均
                SetSibori("整粒厚み平均", TableName & "整粒厚み分布.厚み平均値", "整粒厚み平均", x1)
                '白度平均
                SetSibori("整粒白度平均", TableName & "整粒白度分布.白度平均値", "整粒白度平均", x1)
                '胴割測定有無
                SetSibori("胴割測定有無", TableName & "Main.胴割測定有無", "胴割測定有無", x1)
                '特徴量有無
                SetSibori("特徴量有無", TableName & "Main.特徴量有無", "特徴量有無", x1)
                '検量線番号
                SetSibori("検量線番号", TableName & "Main.検量線番号", "検量線番号", x1)
                '機体番号
                SetSibori("機体番号", TableName & "Main.機体番号", "機体番号", x1)
                'ソフトNo
                SetSibori("ソフトNo", TableName & "Main.ソフトNo", "ソフトNo", x1)
            ' Mode 3 has no grain-analyser items. It drops the 穀粒判別器 number and date, 測定粒数, every
            ' grain and size column and most machine fields. What remains is 22 items (upper bound
            ' 22): reception, free-item, taste and software fields.
            Case 3
                ReDim Sibori1(22)       '絞込み項目
                ReDim Sibori2(22)       '表示項目
                ReDim Sibori3(22)       '表示項目3
                'サンプルNo
                SetSibori("サンプルNo", TableName & "Main.サンプルNo", "サンプルNo", x1)
                '食味測定受付番号
                SetSibori("食味計測定No", TableName & "食味判定.食味測定受付番号", "食味計受付番号", x1)
                '受付コード
                SetSibori("受付コード", TableName & "Main.受付コード", "受付コード", x1)
                '測定日付　食味
                SetSibori("食味計測定日", TableName & "食味判定.食味値測定日", "食味計測定日", x1)
                '受付日付
                SetSibori("受付日付", TableName & "Main.受付日付", "受付日付", x1)
                '年産コード
                SetSibori("年産コード", TableName & "Main.年産", "年産", x1)
                '品位コード
                SetSibori("品位コード", TableName & "Main.品位コード", "品位コード", x1)
                '品位詳細
                SetSibori("品種名コード", TableName & "Main.品種コード", "品位", x1)
                'ロットNo
                SetSibori("ロットNo", TableName & "Main.ロットNo", "ロットNo", x1)
                '自由項目日付
                SetSibori("自由項目日付", TableName & "Main.自由日付", "自由項目日付", x1)
                '自由項目小数点１
                SetSibori("自由項目小数点１", TableName & "Main.自由項目小数点１", "自由項目小数点１", x1)
                '自由項目小数点２
                SetSibori("自由項目小数点２", TableName & "Main.自由項目小数点２", "自由項目小数点２", x1)
                '自由項目１
                SetSibori("自由項目１コード", TableName & "Main.自由項目１コード", "自由項目１", x1)
                '自由項目２
                SetSibori("自由項目２コード", TableName & "Main.自由項目２コード", "自由項目２", x1)
                '自由項目３
                SetSibori("自由項目３コード", TableName & "Main.自由項目３コード", "自由項目３", x1)
                '自由項目４
                SetSibori("自由項目４コード", TableName & "Main.自由項目４コード", "自由項目４", x1)
                '食味値
                SetSibori("食味値", TableName & "食味判定.食味値", "食味値", x1)
                'アミロース
                SetSibori("アミロース", TableName & "食味判定.アミロース", "アミロース", x1)
                'タンパク質
                SetSibori("タンパク質", TableName & "食味判定.タンパク質", "タンパク質", x1)
                '水分
                SetSibori("水分", TableName & "食味判定.水分", "水分", x1)
                '脂肪酸度
                SetSibori("脂肪酸度", TableName & "食味判定.脂肪酸度", "脂肪酸度", x1)
                'ソフトNo
                SetSibori("ソフトNo", TableName & "Main.ソフトNo", "ソフトNo", x1)
        End Select


        'ユーザー定義のセット
        Dim col_dt1 As String
        ' The display names of the four free items come from the 初期値 table. Only the row the
        ' recordset is on after Open is read, and these names replace the generic labels of the
        ' free-item rows in column 0.
        Dim col_dt2 As String
        Dim col_dt3 As String
        Dim col_dt4 As String
        Dim wSQL As String
        wSQL = "SELECT "
        wSQL = wSQL & "  初期値.自由項目名称１ "
        wSQL = wSQL & ", 初期値.自由項目名称２ "
        wSQL = wSQL & ", 初期値.自由項目名称３ "
        wSQL = wSQL & ", 初期値.自由項目名称４ "
        wSQL = wSQL & "FROM 初期値"

        ' Rs5 is reused for each query in turn, so every Open below depends on the Close before
        ' it, because an ADODB Recordset cannot be opened while it is already open.
        Rs5.Open(wSQL, mCn1, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
        col_dt1 = Rs5.Fields("自由項目名称１").Value
        col_dt2 = Rs5.Fields("自由項目名称２").Value
        col_dt3 = Rs5.Fields("自由項目名称３").Value
        col_dt4 = Rs5.Fields("自由項目名称４").Value
        Rs5.Close()

        '品位コード
        wSQL = "SELECT "
        wSQL = wSQL & " TM_品位.コード, TM_品位.名称 "
        wSQL = wSQL & "FROM TM_品位"

        Rs5.Open(wSQL, mCn1, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
        ' The static cursor gives a usable RecordCount, which sizes both arrays and sets s as the
        ' upper bound for the lookup loops. An empty table gives RecordCount 0: ReDim to -1 makes
        ' zero-length arrays, the fill loop 0 To -1 never runs, and later lookups find nothing and
        ' leave the cell unwritten.
        ReDim col_sei(Rs5.RecordCount - 1)
        ReDim col_si(Rs5.RecordCount - 1)
        s = Rs5.RecordCount - 1
        For j = 0 To Rs5.RecordCount - 1
            ' Name and code go to the same index j, which pairs each code with its name for the
            ' first-match searches in the grid loop.
            col_sei(j) = Rs5.Fields("名称").Value
            col_si(j) = Rs5.Fields("コード").Value
            Rs5.MoveNext()
        Next j
        Rs5.Close()

        '品種コード
        wSQL = "SELECT "
        wSQL = wSQL & "  TM_品種.コード, TM_品種.名称 "
        wSQL = wSQL & "FROM TM_品種"

        Rs5.Open(wSQL, mCn1, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
        ' Same pattern for 品種: names go in col_hin, codes in col_hi, and the upper bound in sHin.
        ReDim col_hin(Rs5.RecordCount - 1)
        ReDim col_hi(Rs5.RecordCount - 1)
        sHin = Rs5.RecordCount - 1
        For j = 0 To Rs5.RecordCount - 1
            col_hin(j) = Rs5.Fields("名称").Value
            col_hi(j) = Rs5.Fields("コード").Value
            Rs5.MoveNext()
        Next j
        Rs5.Close()
        '自由項目１コード
        wSQL = "SELECT "
        wSQL = wSQL & "  TM_自由項目１.コード, TM_自由項目１.名称 "
        wSQL = wSQL & "FROM TM_自由項目１"

        Rs5.Open(wSQL, mCn1, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
        ' The four free-item masters are read the same way, each into its own col_grN/col_giN pair
        ' and sGrN bound. None of the queries has ORDER BY, so if a code appears twice, the first
        ' one in the returned order is the one the lookups use.
        ReDim col_gr1(Rs5.RecordCount - 1)
        ReDim col_gi1(Rs5.RecordCount - 1)
        sGr1 = Rs5.RecordCount - 1
        For j = 0 To Rs5.RecordCount - 1
            col_gr1(j) = Rs5.Fields("名称").Value
            col_gi1(j) = Rs5.Fields("コード").Value
            Rs5.MoveNext()
        Next j
        Rs5.Close()

        '自由項目２コード
        wSQL = "SELECT "
        wSQL = wSQL & "  TM_自由項目２.コード, TM_自由項目２.名称 "
        wSQL = wSQL & "FROM TM_自由項目２ "

        Rs5.Open(wSQL, mCn1, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
        ReDim col_gr2(Rs5.RecordCount - 1)
        ReDim col_gi2(Rs5.RecordCount - 1)
        sGr2 = Rs5.RecordCount - 1
        For j = 0 To Rs5.RecordCount - 1
            col_gr2(j) = Rs5.Fields("名称").Value
            col_gi2(j) = Rs5.Fields("コード").Value
            Rs5.MoveNext()
        Next j
        Rs5.Close()
        '自由項目３コード
        wSQL = "SELECT "
        wSQL = wSQL & "  TM_自由項目３.コード, TM_自由項目３.名称 "
        wSQL = wSQL & "FROM TM_自由項目３"

        Rs5.Open(wSQL, mCn1, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
        ReDim col_gr3(Rs5.RecordCount - 1)
        ReDim col_gi3(Rs5.RecordCount - 1)
        sGr3 = Rs5.RecordCount - 1
        For j = 0 To Rs5.RecordCount - 1
            col_gr3(j) = Rs5.Fields("名称").Value
            col_gi3(j) = Rs5.Fields("コード").Value
            Rs5.MoveNext()
        Next j
        Rs5.Close()

        '自由項目４コード
        wSQL = "SELECT "
        wSQL = wSQL & "  TM_自由項目４.コード, TM_自由項目４.名称 "
        wSQL = wSQL & "FROM TM_自由項目４"

        Rs5.Open(wSQL, mCn1, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
        ' These codes are stored as text in the String array col_gi4. The grid loop converts the
        ' saved value to String before comparing.
        ReDim col_gr4(Rs5.RecordCount - 1)
        ReDim col_gi4(Rs5.RecordCount - 1)
        sGr4 = Rs5.RecordCount - 1
        For j = 0 To Rs5.RecordCount - 1
            col_gr4(j) = Rs5.Fields("名称").Value
            col_gi4(j) = Rs5.Fields("コード").Value
            Rs5.MoveNext()
        Next j
        Rs5.Close()

        '絞込み項目
        With vaSpread1_Sheet1
            ' The sheet has four columns: 0 is the item label, 1 the saved lower bound, 2 the ～
            ' separator and 3 the saved upper bound. The edit-based default cell type applies to
            ' every cell that is not given its own type.
            .DefaultStyle.CellType = New FarPoint.Win.Spread.CellType.EditBaseCellType
            .ColumnHeader.Columns(0).Width = 120
            .ColumnHeader.Cells(0, 0).Text = "絞込み条件"
            .ColumnHeader.Columns(1).Width = 128
            .ColumnHeader.Cells(0, 1).Text = " "
            .ColumnHeader.Columns(2).Width = 25
            .ColumnHeader.Cells(0, 2).Text = " "
            .ColumnHeader.Columns(3).Width = 128
            .ColumnHeader.Cells(0, 3).Text = " "
            .ColumnCount = 4
            ' One row per filter item; x1 is the count left by the SetSibori calls.
            .RowCount = x1
        End With

        Dim i2 As Long  'for文
        Dim ichiran As String
        ' For each item, the Rs4 fields "前" & key and "後" & key hold the saved lower and upper
        ' bounds. Example: for the key 受付日付 the loop reads 前受付日付 and 後受付日付 from the ID=1 row, so
        ' every key in Sibori1 needs both columns in the 絞り込み table.
        For i2 = 0 To x1 - 1
            With vaSpread1_Sheet1
                ' Free-item rows take the names read from 初期値 as their labels; every other row
                ' shows its Sibori3 label.
                Select Case Sibori1(i2)
                    Case "自由項目１コード"
                        .Cells(i2, 0).Text = col_dt1
                    Case "自由項目２コード"
                        .Cells(i2, 0).Text = col_dt2
                    Case "自由項目３コード"
                        .Cells(i2, 0).Text = col_dt3
                    Case "自由項目４コード"
                        .Cells(i2, 0).Text = col_dt4
                    Case Else
                        .Cells(i2, 0).Text = Sibori3(i2)               '絞込み項目
                End Select
                ' Right alignment goes only to values that IsNumeric accepts and that are not
                ' codes, flags or the other listed keys, because codes are shown as looked-up
                ' names. Example: a saved 食味値 of 75 is right-aligned, while a saved 品位コード of 2 is
                ' left-aligned and shown as its name.
                If IsNumeric(Rs4.Fields("前" & Sibori1(i2)).Value) And _
                Sibori1(i2) <> "自由項目１コード" And Sibori1(i2) <> "自由項目２コード" And _
                Sibori1(i2) <> "自由項目３コード" And Sibori1(i2) <> "自由項目４コード" And _
                Sibori1(i2) <> "品位コード" And Sibori1(i2) <> "品種名コード" And Sibori1(i2) <> "受付コード" _
                And Sibori1(i2) <> "胴割測定有無" And Sibori1(i2) <> "特徴量有無" And _
                Sibori1(i2) <> "総合判定" And Sibori1(i2) <> "品種純度" And Sibori1(i2) <> "検査機関" Then
                    .Cells(i2, 1).HorizontalAlignment = CellHorizontalAlignment.Right   '右詰め
                Else
                    .Cells(i2, 1).HorizontalAlignment = CellHorizontalAlignment.Left
                End If
                ' Codes are turned into names by a linear search that stops at the first matching
                ' code in the master arrays. When nothing matches, column 1 is not written, so an
                ' unknown code shows an empty cell rather than the raw number.
                If Sibori1(i2) = "自由項目１コード" Then
                    For j = 0 To sGr1
                        If Rs4.Fields("前" & Sibori1(i2)).Value = col_gi1(j) Then
                            .Cells(i2, 1).Text = col_gr1(j)
                            Exit For
                        End If
                    Next
                ElseIf Sibori1(i2) = "自由項目２コード" Then
                    For j = 0 To sGr2
                        If Rs4.Fields("前" & Sibori1(i2)).Value = col_gi2(j) Then
                            .Cells(i2, 1).Text = col_gr2(j)
                            Exit For
                        End If
                    Next
                ElseIf Sibori1(i2) = "自由項目３コード" Then
                    For j = 0 To sGr3
                        If Rs4.Fields("前" & Sibori1(i2)).Value = col_gi3(j) Then
                            .Cells(i2, 1).Text = col_gr3(j)
                            Exit For
                        End If
                    Next
                ElseIf Sibori1(i2) = "自由項目４コード" Then
                    ' The saved value of the fourth free item is converted to String in ichiran
                    ' first, then compared as text with the String codes in col_gi4.
                    ichiran = Rs4.Fields("前" & Sibori1(i2)).Value
                    For j = 0 To sGr4
                        If ichiran = col_gi4(j) Then
                            .Cells(i2, 1).Text = col_gr4(j)
                            Exit For
                        End If
                    Next
                ElseIf Sibori1(i2) = "品位コード" Then
                    For j = 0 To s
                        If Rs4.Fields("前" & Sibori1(i2)).Value = col_si(j) Then
                            .Cells(i2, 1).Text = col_sei(j)
                            Exit For
                        End If
                    Next
                ElseIf Sibori1(i2) = "品種名コード" Then
                    For j = 0 To sHin
                        If Rs4.Fields("前" & Sibori1(i2)).Value = col_hi(j) Then
                            .Cells(i2, 1).Text = col_hin(j)
                            Exit For
                        End If
                    Next
                ElseIf Sibori1(i2) = "胴割測定有無" Or Sibori1(i2) = "特徴量有無" Then
                    ' Flag items show 有 only when the saved value equals 1; 0 or any other number
                    ' shows 無.
                    If Rs4.Fields("前" & Sibori1(i2)).Value = 1 Then
                        wBuf = "有"
                    Else
                        wBuf = "無"
                    End If
                    .Cells(i2, 1).Text = wBuf
                Else
                    ' Every other item shows the saved value directly, converted at run time as
                    ' Option Strict Off allows.
                    .Cells(i2, 1).Text = Rs4.Fields("前" & Sibori1(i2)).Value
                End If

                ' Single-value items get no range: for the two flags and the keys 品種純度, 検査機関 and
                ' 総合判定, columns 2 and 3 stay empty. Every other row shows the ～ separator and the
                ' upper bound.
                If Sibori1(i2) <> "胴割測定有無" And Sibori1(i2) <> "特徴量有無" And Sibori1(i2) <> "品種純度" And Sibori1(i2) <> "検査機関" And Sibori1(i2) <> "総合判定" Then
                    .Cells(i2, 2).Text = " ～"
                    ' Same alignment rule as for column 1, applied to the "後" value. The flag keys
                    ' need no test here because the enclosing If already excludes them.
                    If IsNumeric(Rs4.Fields("後" & Sibori1(i2)).Value) And Sibori1(i2) <> "自由項目１コード" And Sibori1(i2) <> "自由項目２コード" And Sibori1(i2) <> "自由項目３コード" And Sibori1(i2) <> "自由項目４コード" And Sibori1(i2) <> "品位コード" And _
                    Sibori1(i2) <> "品種名コード" And Sibori1(i2) <> "受付コード" Then
                        .Cells(i2, 3).HorizontalAlignment = CellHorizontalAlignment.Right   '右詰め
                    Else
                        .Cells(i2, 3).HorizontalAlignment = CellHorizontalAlignment.Left
                    End If
                    ' Upper bounds are translated through the same master arrays and first-match
                    ' rule as the lower bounds above. A change to one of these lookups should be
                    ' made in the other as well, or the two columns would disagree.
                    If Sibori1(i2) = "自由項目１コード" Then
                        For j = 0 To sGr1
                            If Rs4.Fields("後" & Sibori1(i2)).Value = col_gi1(j) Then
                                .Cells(i2, 3).Text = col_gr1(j)
                                Exit For
                            End If
                        Next
                    ElseIf Sibori1(i2) = "自由項目２コード" Then
                        For j = 0 To sGr2
                            If Rs4.Fields("後" & Sibori1(i2)).Value = col_gi2(j) Then
                                .Cells(i2, 3).Text = col_gr2(j)
                                Exit For
                            End If
                        Next
                    ElseIf Sibori1(i2) = "自由項目３コード" Then
                        For j = 0 To sGr3
                            If Rs4.Fields("後" & Sibori1(i2)).Value = col_gi3(j) Then
                                .Cells(i2, 3).Text = col_gr3(j)
                                Exit For
                            End If
                        Next
                    ElseIf Sibori1(i2) = "自由項目４コード" Then
                        ichiran = Rs4.Fields("後" & Sibori1(i2)).Value
                        For j = 0 To sGr4
                            If ichiran = col_gi4(j) Then
                                .Cells(i2, 3).Text = col_gr4(j)
                                Exit For
                            End If
                        Next
                    ElseIf Sibori1(i2) = "品位コード" Then
                        For j = 0 To s
                            If Rs4.Fields("後" & Sibori1(i2)).Value = col_si(j) Then
                                .Cells(i2, 3).Text = col_sei(j)
                                Exit For
                            End If
                        Next
                    ElseIf Sibori1(i2) = "品種名コード" Then
                        For j = 0 To sHin
                            If Rs4.Fields("後" & Sibori1(i2)).Value = col_hi(j) Then
                                .Cells(i2, 3).Text = col_hin(j)
                                Exit For
                            End If
                        Next
                    Else
                        ' Upper bounds that are not codes are shown as stored.
                        .Cells(i2, 3).Text = Rs4.Fields("後" & Sibori1(i2)).Value
                    End If

                End If
            End With
        Next

        ' Image visibility per mode: mode 0 shows only Image_SeimaiS, mode 1 only Image_GenmaiS,
        ' and modes 2 and 3 hide both. Other values never reach here because of the early exit.
        ' The graph setup follows as the last step, after the grid is filled.
        Select Case cmdsw1
            Case 0
                Image_GenmaiS.Visible = False
                Image_SeimaiS.Visible = True
            Case 1
                Image_GenmaiS.Visible = True
                Image_SeimaiS.Visible = False
            Case 2
                Image_GenmaiS.Visible = False
                Image_SeimaiS.Visible = False
            Case 3
                Image_GenmaiS.Visible = False
                Image_SeimaiS.Visible = False
        End Select
        'グラフ設定
        Call GraphSakusei()
    End Sub
#End Region

End Class
