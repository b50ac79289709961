' Builds two lookup tables when the form is created, choosing the measurement groups by the mode
' in cmdsw1. HashSpread maps each group label to the ordered column names in that group.
' HashSpreadReverse maps each column name back to its group label. The reverse table is derived
' from the forward one after the Select, so the forward table must be complete before the loop
' runs.
Imports System.Data.OleDb
Imports GrapeCity.Win.Editors.Events
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread
Imports FarPoint.Win
Imports FarPoint.Win.Spread.Model


Partial Public Class frmMainIchiran
    Inherits System.Windows.Forms.Form

    '入力用のspreadHashtable
    Private HashSpread As Hashtable = New Hashtable
    ''' <summary>
    ''' Inverse of HashSpread, keyed by item name. Each item name may belong to only one group in
    ''' the active mode, because a repeated name would make Hashtable.Add throw.
    ''' </summary>
    Private HashSpreadReverse As Hashtable = New Hashtable
    Private dic As Class_Dictionary = New Class_Dictionary


    ''' <summary>
    ''' InitializeComponent runs first so the designer controls exist before the tables are filled.
    ''' </summary>
    Public Sub New()
        'デザイナでのコントロールの配置を行います。
        InitializeComponent()
        'フォームに対するコードは、
        '"InitializeComponent()" の後に追加します。

        '格納用のHashtableの初期化
        HashSpread.Clear()
        HashSpreadReverse.Clear()

        ' Declared as String, so each Hashtable key and item, which come back as Object, is
        ' converted to String when the loops assign it.
        Dim strKey, strItem As String

        ' Any cmdsw1 value other than 0, 1 or 2 adds no groups, so both tables stay empty.
        Select Case cmdsw1    '0:玄標　1:精米
            ' Mode 0 registers 10 groups: the 中分類 and 小分類 ratio and count groups plus the four
            ' shape groups, which use 完全粒 where modes 1 and 2 use 整粒.
            Case 0
                HashSpread.Add("中分類重量比", New String() {"中完全粒重比", "中着色粒重比", "中被害粒重比", "中砕粒重比", "中粉状質粒重比", "中異種異物重比"})
                HashSpread.Add("中分類粒数比", New String() {"中完全粒粒比", "中着色粒粒比", "中被害粒粒比", "中砕粒粒比", "中粉状質粒粒比", "中異種異物粒比"})
                HashSpread.Add("中分類粒数", New String() {"中完全粒", "中着色粒", "中被害粒", "中砕粒", "中粉状質粒", "中異種異物"})
                HashSpread.Add("小分類重量比", New String() {"完全粒重比", "胴割粒重比", "全面着色粒重比", "部分着色粒重比", "損傷粒重比", "その他被害粒重比", "砕粒重比", "全粉状質粒重比", "半粉状質粒重比", "背腹白粒重比", "異種重比", "異物重比"})
                HashSpread.Add("小分類粒数比", New String() {"完全粒粒比", "胴割粒粒比", "全面着色粒粒比", "部分着色粒粒比", "損傷粒粒比", "その他被害粒粒比", "砕粒粒比", "全粉状質粒粒比", "半粉状質粒粒比", "背腹白粒粒比", "異種粒比", "異物粒比"})
                HashSpread.Add("小分類粒数", New String() {"完全粒", "胴割粒", "全面着色粒", "部分着色粒", "損傷粒", "その他被害粒", "砕粒", "全粉状質粒", "半粉状質粒", "背腹白粒", "異種", "異物"})
                HashSpread.Add("全粒形状(平均)", New String() {"全粒長さ平均", "全粒幅平均", "全粒厚み平均", "全粒白度平均"})
                HashSpread.Add("全粒形状(標準偏差)", New String() {"全粒長さ標準偏差", "全粒幅標準偏差", "全粒厚み標準偏差", "全粒白度標準偏差"})
                HashSpread.Add("完全粒形状(平均)", New String() {"完全粒長さ平均", "完全粒幅平均", "完全粒厚み平均", "完全粒白度平均"})
                HashSpread.Add("完全粒形状(標準偏差)", New String() {"完全粒長さ標準偏差", "完全粒幅標準偏差", "完全粒厚み標準偏差", "完全粒白度標準偏差"})

            ' Mode 1 registers 14 groups, adding the 主要分類 groups and the two-item 目視判定 group to
            ' the shared layout.
            Case 1
                '主要分類
                HashSpread.Add("主要分類重量比", New String() {"主整粒重比", "主着色粒重比", "主死米重比", "主胴割粒重比", "主砕粒重比", "主白未熟重比", "主その他重比"})
                HashSpread.Add("主要分類粒数比", New String() {"主整粒粒比", "主着色粒粒比", "主死米粒比", "主胴割粒粒比", "主砕粒粒比", "主白未熟粒比", "主その他粒比"})
                HashSpread.Add("主要分類粒数", New String() {"主整粒", "主着色粒", "主死米", "主胴割粒", "主砕粒", "主白未熟", "主その他"})
                '中分類
                HashSpread.Add("中分類重量比", New String() {"中整粒重比", "中未熟粒重比", "中被害粒重比", "中死米重比", "中着色粒重比", "中胴割粒重比"})
                HashSpread.Add("中分類粒数比", New String() {"中整粒粒比", "中未熟粒粒比", "中被害粒粒比", "中死米粒比", "中着色粒粒比", "中胴割粒粒比"})
                HashSpread.Add("中分類粒数", New String() {"中整粒", "中未熟粒", "中被害粒", "中死米", "中着色粒", "中胴割粒"})
                '小分類
                HashSpread.Add("小分類重量比", New String() {"整粒重比", "乳白粒重比", "基部未熟粒重比", "背腹白粒重比", "青未熟粒重比", "その他未熟粒重比", "砕粒重比", "その他被害粒重比", "青死米重比", "白死米重比", "全面着色粒重比", "部分着色粒重比", "胴割粒重比"})

                HashSpread.Add("小分類粒数比", New String() {"整粒粒比", "乳白粒粒比", "基部未熟粒粒比", "背腹白粒粒比", "青未熟粒粒比", "その他未熟粒粒比", "砕粒粒比", "その他被害粒粒比", "青死米粒比", "白死米粒比", "全面着色粒粒比", "部分着色粒粒比", "胴割粒粒比"})
                HashSpread.Add("小分類粒数", New String() {"整粒", "乳白粒", "基部未熟粒", "背腹白粒", "青未熟粒", "その他未熟粒", "砕粒", "その他被害粒", "青死米", "白死米", "全面着色粒", "部分着色粒", "胴割粒"})

                HashSpread.Add("全粒形状(平均)", New String() {"全粒長さ平均", "全粒幅平均", "全粒厚み平均", "全粒白度平均"})
                HashSpread.Add("全粒形状(標準偏差)", New String() {"全粒長さ標準偏差", "全粒幅標準偏差", "全粒厚み標準偏差", "全粒白度標準偏差"})
                HashSpread.Add("整粒形状(平均)", New String() {"整粒長さ平均", "整粒幅平均", "整粒厚み平均", "整粒白度平均"})
                HashSpread.Add("整粒形状(標準偏差)", New String() {"整粒長さ標準偏差", "整粒幅標準偏差", "整粒厚み標準偏差", "整粒白度標準偏差"})
                HashSpread.Add("目視判定", New String() {"異種穀粒", "異物"})

            ' Mode 2 registers 13 groups. Within a tier the arrays need not match in length:
            ' 大分類重量比 has 4 items, including 心白率, while the two other 大分類 groups have 3.
            Case 2
                '大分類
                HashSpread.Add("大分類重量比", New String() {"大整粒重比", "大胴割粒重比", "大その他重比", "心白率"})
                HashSpread.Add("大分類粒数比", New String() {"大整粒粒比", "大胴割粒粒比", "大その他粒比"})
                HashSpread.Add("大分類粒数", New String() {"大整粒", "大胴割粒", "大その他"})
                '中分類
                HashSpread.Add("中分類重量比", New String() {"中整粒重比", "中未熟粒重比", "中被害粒重比", "中死米重比", "中着色粒重比", "中胴割粒重比"})
                HashSpread.Add("中分類粒数比", New String() {"中整粒粒比", "中未熟粒粒比", "中被害粒粒比", "中死米粒比", "中着色粒粒比", "中胴割粒粒比"})
                HashSpread.Add("中分類粒数", New String() {"中整粒", "中未熟粒", "中被害粒", "中死米", "中着色粒", "中胴割粒"})
                '小分類
                HashSpread.Add("小分類重量比", New String() {"心白整粒重比", "無心白整粒重比", "心白その他未熟粒重比", "青未熟粒重比", "無心白その他未熟粒重比", "砕粒重比", "その他被害粒重比", "青死米重比", "白死米重比", "全面着色粒重比", "部分着色粒重比", "胴割粒重比"})
                HashSpread.Add("小分類粒数比", New String() {"心白整粒粒比", "無心白整粒粒比", "心白その他未熟粒粒比", "青未熟粒粒比", "無心白その他未熟粒粒比", "砕粒粒比", "その他被害粒粒比", "青死米粒比", "白死米粒比", "全面着色粒粒比", "部分着色粒粒比", "胴割粒粒比"})
                HashSpread.Add("小分類粒数", New String() {"心白整粒", "無心白整粒", "心白その他未熟粒", "青未熟粒", "無心白その他未熟粒", "砕粒", "その他被害粒", "青死米", "白死米", "全面着色粒", "部分着色粒", "胴割粒"})

                HashSpread.Add("全粒形状(平均)", New String() {"全粒長さ平均", "全粒幅平均", "全粒厚み平均", "全粒白度平均"})
                HashSpread.Add("全粒形状(標準偏差)", New String() {"全粒長さ標準偏差", "全粒幅標準偏差", "全粒厚み標準偏差", "全粒白度標準偏差"})

                HashSpread.Add("整粒形状(平均)", New String() {"整粒長さ平均", "整粒幅平均", "整粒厚み平均", "整粒白度平均"})
                HashSpread.Add("整粒形状(標準偏差)", New String() {"整粒長さ標準偏差", "整粒幅標準偏差", "整粒厚み標準偏差", "整粒白度標準偏差"})

        End Select

        ' Hashtable key order is not insertion order, but the reverse table does not depend on it.
        ' For example, in mode 0 "中砕粒重比" ends up mapped to "中分類重量比".
        For Each strKey In HashSpread.Keys
            ' HashSpread(strKey) returns Object, and the loop enumerates it as the String array
            ' stored for that key.
            For Each strItem In HashSpread(strKey)
                HashSpreadReverse.Add(strItem, strKey)
            Next
        Next

    End Sub

End Class
