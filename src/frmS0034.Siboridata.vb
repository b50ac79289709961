Imports ADODB
Imports GrapeCity.Win.Editors

Partial Public Class frmS0034
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads the stored settings row for the current measuring mode (cmdsw1) and builds that mode's
    ''' list of filterable fields. Returns WhereCount, which changes only through the SetSibori
    ''' calls. If cmdsw1 is not 0 to 3, no query runs, the arrays keep their earlier size and
    ''' contents, and the result is 0.
    ''' </summary>
    Private Function fncGetSiboridata() As Integer

        ' Assigned only inside a matching Case, so each value is used solely by that Case's own
        ' Open call.
        Dim strSQL As String

        ' Each mode reads its own table through its own connection: 0 uses mCn2, 1 uses mCn4, 2
        ' uses mCn6 and 3 uses mCn8. Only the row with ID=1 is fetched. RS5 is not closed here, so
        ' it stays open after the function returns.
        Select Case cmdsw1
            ' The four queries differ only in the table prefix TDW, TDB, TDJ or TDO, and each mode
            ' pairs its table with a different connection.
            Case 0
                strSQL = "SELECT * FROM TDW_絞り込み WHERE ID=1"
                ' A static cursor gives a fixed snapshot of the row. Open is called without
                ' checking RS5's state, so RS5 must be closed before this function runs again,
                ' because ADO raises an error when Open is called on a Recordset that is already
                ' open.
                RS5.Open(strSQL, mCn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
            Case 1
                strSQL = "SELECT * FROM TDB_絞り込み WHERE ID=1"
                RS5.Open(strSQL, mCn4, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
            Case 2
                strSQL = "SELECT * FROM TDJ_絞り込み WHERE ID=1"
                RS5.Open(strSQL, mCn6, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
            Case 3
                strSQL = "SELECT * FROM TDO_絞り込み WHERE ID=1"
                RS5.Open(strSQL, mCn8, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
        End Select

        ' Starts at zero on every call, so the result counts only the fields set for the current
        ' mode.
        Dim WhereCount As Integer = 0

        ' This second Select tests the same cmdsw1 as the query Select, so the field list always
        ' belongs to the mode whose table was opened. A new mode needs a Case in both Selects.
        Select Case cmdsw1
            Case 0

                ' ReDim takes the last index, not the element count, so in every branch the bound
                ' is the number of SetSibori calls minus one. Here 58 gives slots 0 to 58 for the
                ' 59 calls. Keep the bound and the call list in step when adding or removing a
                ' field. ReDim without Preserve also discards whatever an earlier mode left in the
                ' arrays.
                ReDim Sibori1(58)
                ' Sibori1 and Sibori2 always get the same bound, so any index that is valid in one
                ' is valid in the other.
                ReDim Sibori2(58)
                ' Each call receives the running WhereCount, so moving a call up or down changes
                ' the count value that call sees, and the values seen by every call after it.
                SetSibori("サンプルNo", "サンプルNo", WhereCount)
                SetSibori("穀粒判別器受付番号", "穀粒判別器受付番号", WhereCount)
                ' Most calls pass the same text twice. This call pairs 食味計測定No with 食味計受付番号, and
                ' others such as 年産コード with 年産 also differ, so the two arguments cannot be treated
                ' as equal.
                SetSibori("食味計測定No", "食味計受付番号", WhereCount)
                SetSibori("受付コード", "受付コード", WhereCount)
                SetSibori("穀粒判別器測定日", "穀粒判別器測定日", WhereCount)
                SetSibori("食味計測定日", "食味計測定日", WhereCount)
                SetSibori("受付日付", "受付日付", WhereCount)
                SetSibori("年産コード", "年産", WhereCount)
                SetSibori("品位コード", "品位", WhereCount)
                SetSibori("品種名コード", "品種", WhereCount)
                SetSibori("ロットNo", "ロットNo", WhereCount)
                SetSibori("自由項目日付", "自由項目日付", WhereCount)
                SetSibori("自由項目小数点１", "自由項目小数点１", WhereCount)
                SetSibori("自由項目小数点２", "自由項目小数点２", WhereCount)
                SetSibori("自由項目１コード", "自由項目１", WhereCount)
                SetSibori("自由項目２コード", "自由項目２", WhereCount)
                SetSibori("自由項目３コード", "自由項目３", WhereCount)
                SetSibori("自由項目４コード", "自由項目４", WhereCount)
                SetSibori("測定粒数", "測定粒数", WhereCount)
                SetSibori("総平均回数", "総平均回数", WhereCount)
                SetSibori("現平均回数", "現平均回数", WhereCount)
                ' Mode 0 counts the 中-prefixed group first, so 中完全粒 is the twenty-second call in
                ' this branch and the unprefixed group starts at 完全粒.
                SetSibori("中完全粒", "中完全粒", WhereCount)
                SetSibori("中粉状質粒", "中粉状質粒", WhereCount)
                SetSibori("中被害粒", "中被害粒", WhereCount)
                SetSibori("中着色粒", "中着色粒", WhereCount)
                SetSibori("中砕粒", "中砕粒", WhereCount)
                SetSibori("中異種異物", "中異種異物", WhereCount)
                SetSibori("完全粒", "完全粒", WhereCount)
                SetSibori("胴割粒", "胴割粒", WhereCount)
                SetSibori("全粉状質粒", "全粉状質粒", WhereCount)
                SetSibori("半粉状質粒", "半粉状質粒", WhereCount)
                SetSibori("背腹白粒", "背腹白粒", WhereCount)
                SetSibori("損傷粒", "損傷粒", WhereCount)
                SetSibori("その他被害粒", "その他被害粒", WhereCount)
                SetSibori("部分着色粒", "部分着色粒", WhereCount)
                SetSibori("全面着色粒", "全面着色粒", WhereCount)
                SetSibori("砕粒", "砕粒", WhereCount)
                SetSibori("異種", "異種", WhereCount)
                SetSibori("異物", "異物", WhereCount)
                SetSibori("食味値", "食味値", WhereCount)
                SetSibori("アミロース", "アミロース", WhereCount)
                SetSibori("タンパク質", "タンパク質", WhereCount)
                SetSibori("水分", "水分", WhereCount)
                ' From here the first argument drops the prefix that the second argument carries,
                ' for example 長さ平均 with 全粒長さ平均 and 整粒長さ平均 with 完全粒長さ平均.
                SetSibori("長さ平均", "全粒長さ平均", WhereCount)
                SetSibori("幅平均", "全粒幅平均", WhereCount)
                SetSibori("厚み平均", "全粒厚み平均", WhereCount)
                SetSibori("白度平均", "全粒白度平均", WhereCount)
                SetSibori("整粒長さ平均", "完全粒長さ平均", WhereCount)
                SetSibori("整粒幅平均", "完全粒幅平均", WhereCount)
                SetSibori("整粒厚み平均", "完全粒厚み平均", WhereCount)
                SetSibori("整粒白度平均", "完全粒白度平均", WhereCount)
                SetSibori("特徴量有無", "特徴量有無", WhereCount)
                SetSibori("検量線番号", "検量線番号", WhereCount)
                SetSibori("機体番号", "機体番号", WhereCount)
                SetSibori("ソフトNo", "ソフトNo", WhereCount)
                ' Only modes 0 and 1 end with these four 米鑑定 pairs. Modes 2 and 3 pass none of
                ' them.
                SetSibori("米鑑定受付番号", "米鑑定ユニット受付番号", WhereCount)
                SetSibori("米鑑定測定日付", "米鑑定ユニット測定日付", WhereCount)
                SetSibori("米鑑定容積重", "容積重", WhereCount)
                ' The second argument 水分 is also passed earlier in this branch with the first
                ' argument 水分, so two calls share one second argument while their first arguments
                ' differ.
                SetSibori("米鑑定水分", "水分", WhereCount)
            Case 1

                ' This branch makes 63 calls, so the last index is 62.
                ReDim Sibori1(62)
                ReDim Sibori2(62)
                SetSibori("サンプルNo", "サンプルNo", WhereCount)
                SetSibori("穀粒判別器受付番号", "穀粒判別器受付番号", WhereCount)
                SetSibori("食味計測定No", "食味計受付番号", WhereCount)
                SetSibori("受付コード", "受付コード", WhereCount)
                SetSibori("穀粒判別器測定日", "穀粒判別器測定日", WhereCount)
                SetSibori("食味計測定日", "食味計測定日", WhereCount)
                SetSibori("受付日付", "受付日付", WhereCount)
                SetSibori("年産コード", "年産", WhereCount)
                SetSibori("品位コード", "品位", WhereCount)
                SetSibori("品種名コード", "品種", WhereCount)
                SetSibori("ロットNo", "ロットNo", WhereCount)
                SetSibori("自由項目日付", "自由項目日付", WhereCount)
                SetSibori("自由項目小数点１", "自由項目小数点１", WhereCount)
                SetSibori("自由項目小数点２", "自由項目小数点２", WhereCount)
                SetSibori("自由項目１コード", "自由項目１", WhereCount)
                SetSibori("自由項目２コード", "自由項目２", WhereCount)
                SetSibori("自由項目３コード", "自由項目３", WhereCount)
                SetSibori("自由項目４コード", "自由項目４", WhereCount)
                SetSibori("測定粒数", "測定粒数", WhereCount)
                SetSibori("総平均回数", "総平均回数", WhereCount)
                SetSibori("現平均回数", "現平均回数", WhereCount)
                ' Mode 1 passes 主-prefixed first arguments with unprefixed second arguments. 主整粒,
                ' 主砕粒 and 主胴割粒 therefore share their second argument with the later 整粒, 砕粒 and 胴割粒
                ' calls.
                SetSibori("主整粒", "整粒", WhereCount)
                SetSibori("主着色粒", "着色粒", WhereCount)
                SetSibori("主死米", "死米", WhereCount)
                SetSibori("主胴割粒", "胴割粒", WhereCount)
                SetSibori("主砕粒", "砕粒", WhereCount)
                SetSibori("主白未熟", "白未熟", WhereCount)
                SetSibori("主その他", "その他", WhereCount)
                SetSibori("整粒", "整粒", WhereCount)
                SetSibori("乳白粒", "乳白粒", WhereCount)
                SetSibori("基部未熟粒", "基部未熟粒", WhereCount)
                SetSibori("背腹白粒", "背腹白粒", WhereCount)
                SetSibori("青未熟粒", "青未熟粒", WhereCount)
                SetSibori("その他未熟粒", "その他未熟粒", WhereCount)
                SetSibori("砕粒", "砕粒", WhereCount)
                SetSibori("その他被害粒", "その他被害粒", WhereCount)
                SetSibori("青死米", "青死米", WhereCount)
                SetSibori("白死米", "白死米", WhereCount)
                SetSibori("全面着色粒", "全面着色粒", WhereCount)
                SetSibori("部分着色粒", "部分着色粒", WhereCount)
                SetSibori("胴割粒", "胴割粒", WhereCount)
                SetSibori("食味値", "食味値", WhereCount)
                SetSibori("アミロース", "アミロース", WhereCount)
                SetSibori("タンパク質", "タンパク質", WhereCount)
                SetSibori("水分", "水分", WhereCount)
                ' 脂肪酸度 is passed in modes 1, 2 and 3 but not in mode 0.
                SetSibori("脂肪酸度", "脂肪酸度", WhereCount)
                SetSibori("長さ平均", "全粒長さ平均", WhereCount)
                SetSibori("幅平均", "全粒幅平均", WhereCount)
                SetSibori("厚み平均", "全粒厚み平均", WhereCount)
                SetSibori("白度平均", "全粒白度平均", WhereCount)
                ' Unlike modes 0 and 2, mode 1 pairs these 整粒 averages with 整粒 second arguments
                ' rather than 完全粒 ones.
                SetSibori("整粒長さ平均", "整粒長さ平均", WhereCount)
                SetSibori("整粒幅平均", "整粒幅平均", WhereCount)
                SetSibori("整粒厚み平均", "整粒厚み平均", WhereCount)
                SetSibori("整粒白度平均", "整粒白度平均", WhereCount)
                ' 胴割測定有無 is passed only in mode 1.
                SetSibori("胴割測定有無", "胴割測定有無", WhereCount)
                SetSibori("特徴量有無", "特徴量有無", WhereCount)
                SetSibori("検量線番号", "検量線番号", WhereCount)
                SetSibori("機体番号", "機体番号", WhereCount)
                SetSibori("ソフトNo", "ソフトNo", WhereCount)
                SetSibori("米鑑定受付番号", "米鑑定ユニット受付番号", WhereCount)
                SetSibori("米鑑定測定日付", "米鑑定ユニット測定日付", WhereCount)
                SetSibori("米鑑定容積重", "容積重", WhereCount)
                SetSibori("米鑑定水分", "水分", WhereCount)
            ' Mode 2 has no 総平均回数 or 現平均回数 calls, although modes 0 and 1 pass them right after
            ' 測定粒数.
            Case 2

                ' This branch makes 58 calls, so the last index is 57.
                ReDim Sibori1(57)
                ReDim Sibori2(57)
                SetSibori("サンプルNo", "サンプルNo", WhereCount)
                SetSibori("穀粒判別器受付番号", "穀粒判別器受付番号", WhereCount)
                SetSibori("食味計測定No", "食味計受付番号", WhereCount)
                SetSibori("受付コード", "受付コード", WhereCount)
                SetSibori("穀粒判別器測定日", "穀粒判別器測定日", WhereCount)
                SetSibori("食味計測定日", "食味計測定日", WhereCount)
                SetSibori("受付日付", "受付日付", WhereCount)
                SetSibori("年産コード", "年産", WhereCount)
                SetSibori("品位コード", "品位", WhereCount)
                SetSibori("品種名コード", "品種", WhereCount)
                SetSibori("ロットNo", "ロットNo", WhereCount)
                SetSibori("自由項目日付", "自由項目日付", WhereCount)
                SetSibori("自由項目小数点１", "自由項目小数点１", WhereCount)
                SetSibori("自由項目小数点２", "自由項目小数点２", WhereCount)
                SetSibori("自由項目１コード", "自由項目１", WhereCount)
                SetSibori("自由項目２コード", "自由項目２", WhereCount)
                SetSibori("自由項目３コード", "自由項目３", WhereCount)
                SetSibori("自由項目４コード", "自由項目４", WhereCount)
                SetSibori("測定粒数", "測定粒数", WhereCount)
                ' Here the grain counts follow 測定粒数 directly. 測定粒数 is the nineteenth call, so 整粒
                ' is the twentieth.
                SetSibori("整粒", "整粒", WhereCount)
                SetSibori("心白", "心白", WhereCount)
                SetSibori("無心白", "無心白", WhereCount)
                ' The pair 心白率 with ☆心白率 is passed again further down this branch, and so is 胴割粒.
                ' Each repeat is a separate call and is included in the bound of 57.
                SetSibori("心白率", "☆心白率", WhereCount)
                SetSibori("未熟粒", "未熟粒", WhereCount)
                SetSibori("被害粒", "被害粒", WhereCount)
                SetSibori("死米", "死米", WhereCount)
                SetSibori("着色粒", "着色粒", WhereCount)
                SetSibori("胴割粒", "胴割粒", WhereCount)
                SetSibori("心白整粒", "心白整粒", WhereCount)
                SetSibori("無心白整粒", "無心白整粒", WhereCount)
                ' This is the second call with this same pair. Removing either call means lowering
                ' both ReDim bounds of this branch by one.
                SetSibori("心白率", "☆心白率", WhereCount)
                SetSibori("心白他未", "心白他未", WhereCount)
                SetSibori("青未熟粒", "青未熟粒", WhereCount)
                SetSibori("無心白他未", "無心白他未", WhereCount)
                SetSibori("砕粒", "砕粒", WhereCount)
                SetSibori("その他被害粒", "その他被害粒", WhereCount)
                SetSibori("青死米", "青死米", WhereCount)
                SetSibori("白死米", "白死米", WhereCount)
                SetSibori("全面着色粒", "全面着色粒", WhereCount)
                SetSibori("部分着色粒", "部分着色粒", WhereCount)
                SetSibori("胴割粒", "胴割粒", WhereCount)
                SetSibori("食味値", "食味値", WhereCount)
                SetSibori("アミロース", "アミロース", WhereCount)
                SetSibori("タンパク質", "タンパク質", WhereCount)
                SetSibori("水分", "水分", WhereCount)
                SetSibori("脂肪酸度", "脂肪酸度", WhereCount)
                SetSibori("長さ平均", "全粒長さ平均", WhereCount)
                SetSibori("幅平均", "全粒幅平均", WhereCount)
                SetSibori("厚み平均", "全粒厚み平均", WhereCount)
                SetSibori("白度平均", "全粒白度平均", WhereCount)
                SetSibori("整粒長さ平均", "完全粒長さ平均", WhereCount)
                SetSibori("整粒幅平均", "完全粒幅平均", WhereCount)
                SetSibori("整粒厚み平均", "完全粒厚み平均", WhereCount)
                SetSibori("整粒白度平均", "完全粒白度平均", WhereCount)
                SetSibori("特徴量有無", "特徴量有無", WhereCount)
                SetSibori("検量線番号", "検量線番号", WhereCount)
                SetSibori("機体番号", "機体番号", WhereCount)
                SetSibori("ソフトNo", "ソフトNo", WhereCount)

            ' Every pair in mode 3 also appears in modes 1 and 2. Mode 3 omits the 穀粒判別器 calls,
            ' the grain-count and average calls, and the 米鑑定 calls.
            Case 3
                ' This branch makes 22 calls, so the last index is 21.
                ReDim Sibori1(21)
                ReDim Sibori2(21)
                ' Because entries are skipped, a field shared with the other modes sees a
                ' different WhereCount here. For example, 食味計測定No is the second call in this
                ' branch but the third in modes 0 to 2.
                SetSibori("サンプルNo", "サンプルNo", WhereCount)
                SetSibori("食味計測定No", "食味計受付番号", WhereCount)
                SetSibori("受付コード", "受付コード", WhereCount)
                SetSibori("食味計測定日", "食味計測定日", WhereCount)
                SetSibori("受付日付", "受付日付", WhereCount)
                SetSibori("年産コード", "年産", WhereCount)
                SetSibori("品位コード", "品位", WhereCount)
                SetSibori("品種名コード", "品種", WhereCount)
                SetSibori("ロットNo", "ロットNo", WhereCount)
                SetSibori("自由項目日付", "自由項目日付", WhereCount)
                SetSibori("自由項目小数点１", "自由項目小数点１", WhereCount)
                SetSibori("自由項目小数点２", "自由項目小数点２", WhereCount)
                SetSibori("自由項目１コード", "自由項目１", WhereCount)
                SetSibori("自由項目２コード", "自由項目２", WhereCount)
                SetSibori("自由項目３コード", "自由項目３", WhereCount)
                SetSibori("自由項目４コード", "自由項目４", WhereCount)
                SetSibori("食味値", "食味値", WhereCount)
                SetSibori("アミロース", "アミロース", WhereCount)
                SetSibori("タンパク質", "タンパク質", WhereCount)
                SetSibori("水分", "水分", WhereCount)
                SetSibori("脂肪酸度", "脂肪酸度", WhereCount)
                ' ソフトNo is passed in all four modes and is the final call in modes 2 and 3.
                SetSibori("ソフトNo", "ソフトNo", WhereCount)
        End Select

        ' Callers receive this count, not the array bound. By mode, the arrays stay sized for 59,
        ' 63, 58 or 22 entries whatever value is returned.
        Return WhereCount

    End Function

End Class
