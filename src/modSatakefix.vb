' Helpers for the rice-quality database program. They pick the window icon and title from the
' current USB mode, turn named CSV items into header or data text, and load query results into a
' DataSet. Each call to a createCSVRow function handles one item name: Row 1 gives header text,
' and any other Row gives a fixed slot of a pre-split string array, so a full line comes from
' joining successive results in item order. The two functions map items to different array
' indices, so the array passed must follow the layout of the function that receives it.
' Read_DSTable reports failure through a message box and a False return, not by throwing.
Imports GrapeCity.Win.Editors.Fields
Imports GrapeCity.Win.Editors

Module modSatakefix
    ''' <summary>
    ''' Members of a Module are shared, so these public fields keep their values for the whole run
    ''' and can be set by one form and read by another. None of the functions in this module read or
    ''' write them.
    ''' </summary>
    Public ReadBytesCount As Long
    Public ReadStr As String

    '米鑑定ユニットﾗﾍﾞﾙ種別の定数
    Public Const Hakumai As Integer = 0, Genmai As Integer = 1, Jyozou As Integer = 2, Sonota As Integer = 3

    ''' <summary>
    ''' As a Boolean field it starts as False until code elsewhere sets it. The functions here do
    ''' not consult it.
    ''' </summary>
    Public CSVOutputFlag As Boolean

    ''' <summary>
    ''' Chooses between two icon files by mUsbMode: KANTEI_UNIT mode gets RQCD100_2.ICO and every
    ''' other mode gets RQCD100.ICO. The path is returned only if that file exists, so callers must
    ''' test for String.Empty before loading an icon from it.
    ''' </summary>
    Public Function GetIcon() As String
        Dim ICOFILE As String

        If mUsbMode = USB_MODE.KANTEI_UNIT Then
            ' Application.StartupPath is the folder of the executable, not the current directory,
            ' so the icon files must sit beside the program.
            ICOFILE = Application.StartupPath & "\RQCD100_2.ICO"
        Else
            ICOFILE = Application.StartupPath & "\RQCD100.ICO"
        End If

        ' File.Exists returns False rather than throwing for a missing file or an unusable path,
        ' so this test is the only way the function can fail.
        If System.IO.File.Exists(ICOFILE) = True Then
            Return ICOFILE
        End If
        ' The other mode's icon is not tried as a fallback; a missing file simply yields an empty
        ' string.
        Return String.Empty
    End Function

    ''' <summary>
    ''' Returns the window title for the current mode. The two strings differ only by the plus sign
    ''' after the 2, which appears in KANTEI_UNIT mode. Unlike GetIcon, this has no file dependence
    ''' and always returns a non-empty string.
    ''' </summary>
    Public Function GetFrmtitle() As String
        If mUsbMode = USB_MODE.KANTEI_UNIT Then
            Return "ALVOTEC 米品質管理データベースソフト2+ x64"
        Else
            Return "ALVOTEC 米品質管理データベースソフト2 x64"
        End If
    End Function

    ''' <summary>
    ''' Returns one CSV fragment for item Koumoku: the header label or labels when Row = 1, and
    ''' otherwise the matching element of sDataArray. Row 0, 2 or a negative value all count as a
    ''' data row. Indices run from 0 to 60, so a data call needs at least 61 elements or an
    ''' IndexOutOfRangeException is thrown. For example, ("品種", 1, Nothing) returns "品種" and ("品種",
    ''' 2, arr) returns arr(6). Header calls never touch sDataArray, so Nothing is accepted there.
    ''' </summary>
    Public Function createCSVRow_genmai(ByVal Koumoku As String, ByVal Row As Integer, ByVal sDataArray() As String) As String
        ' Only multi-column items use this buffer, building their header text by appending labels
        ' one by one.
        Dim ReturnBuf As String = String.Empty

        ' String cases match exactly under Option Compare Binary, so the full-width digits in keys
        ' such as 自由項目１ must match character for character. An unmatched name falls to Case Else.
        Select Case Koumoku
            Case "サンプルNo"
                If Row = 1 Then
                    Return Koumoku
                Else
                    Return sDataArray(0)
                End If
            Case "受付コード"
                If Row = 1 Then
                    Return Koumoku
                Else
                    Return sDataArray(1)
                End If
            Case "受付日付"
                If Row = 1 Then
                    Return Koumoku
                Else
                    Return sDataArray(2)
                End If
            Case "年産"
                If Row = 1 Then
                    Return Koumoku
                Else
                    Return sDataArray(3)
                End If
            Case "ロットNo"
                If Row = 1 Then
                    Return Koumoku
                Else
                    Return sDataArray(4)
                End If
            Case "品位"
                If Row = 1 Then
                    Return Koumoku
                Else
                    Return sDataArray(5)
                End If
            Case "品種"
                If Row = 1 Then
                    Return Koumoku
                Else
                    Return sDataArray(6)
                End If
            ' The free items take their headers from the shared strJ* variables instead of
            ' Koumoku. The CSV header therefore shows the user-set labels, while the data still
            ' comes from slots 7 to 13.
            Case "自由項目日付"
                If Row = 1 Then
                    Return strJFreeDateN
                Else
                    Return sDataArray(7)
                End If
            Case "自由小数点１"
                If Row = 1 Then
                    Return strJSyousuu1N
                Else
                    Return sDataArray(8)
                End If
            Case "自由小数点２"
                If Row = 1 Then
                    Return strJSyousuu2N
                Else
                    Return sDataArray(9)
                End If
            Case "自由項目１"
                If Row = 1 Then
                    Return strJkoumoku1
                Else
                    Return sDataArray(10)
                End If
            Case "自由項目２"
                If Row = 1 Then
                    Return strJkoumoku2
                Else
                    Return sDataArray(11)
                End If
            Case "自由項目３"
                If Row = 1 Then
                    Return strJkoumoku3
                Else
                    Return sDataArray(12)
                End If
            Case "自由項目４"
                If Row = 1 Then
                    Return strJkoumoku4
                Else
                    Return sDataArray(13)
                End If
            ' The 米鑑定ユニット items occupy the contiguous slots 14 to 22, and the 穀粒判別器 items begin at
            ' 23.
            Case "米鑑定ユニット受付番号"
                If Row = 1 Then
                    Return Koumoku
                Else
                    Return sDataArray(14)
                End If
            Case "米鑑定ユニット測定日付"
                If Row = 1 Then
                    Return Koumoku
                Else
                    Return sDataArray(15)
                End If
            Case "容積重"
                If Row = 1 Then
                    Return Koumoku
                Else
                    Return sDataArray(16)
                End If
            Case "水分(米鑑定)"
                If Row = 1 Then
                    Return Koumoku
                Else
                    Return sDataArray(17)
                End If
            Case "水分標準偏差(米鑑定)"
                If Row = 1 Then
                    Return Koumoku
                Else
                    Return sDataArray(18)
                End If
            Case "米鑑定ユニット型式"
                If Row = 1 Then
                    Return Koumoku
                Else
                    Return sDataArray(19)
                End If
            Case "米鑑定ユニット機体番号"
                If Row = 1 Then
                    Return Koumoku
                Else
                    Return sDataArray(20)
                End If
            Case "米鑑定ユニット精度確認日"
                If Row = 1 Then
                    Return Koumoku
                Else
                    Return sDataArray(21)
                End If
            Case "米鑑定ユニットUUID"
                If Row = 1 Then
                    Return Koumoku
                Else
                    Return sDataArray(22)
                End If
            Case "穀粒判別器受付番号"
                If Row = 1 Then
                    Return Koumoku
                Else
                    Return sDataArray(23)
                End If
            Case "穀粒判別器測定日付"
                If Row = 1 Then
                    Return Koumoku
                Else
                    Return sDataArray(24)
                End If
            ' Multi-column item: the header is seven labels joined by six commas, so one call
            ' yields seven CSV columns. The data side copies sDataArray(25) unchanged, so that
            ' element must already hold seven comma-separated values for the columns to line up.
            Case "主要分類重量比"
                If Row = 1 Then
                    ReturnBuf = "主整粒,"
                    ReturnBuf = ReturnBuf & "主着色粒,"
                    ReturnBuf = ReturnBuf & "主死米,"
                    ReturnBuf = ReturnBuf & "主胴割粒,"
                    ReturnBuf = ReturnBuf & "主砕粒,"
                    ReturnBuf = ReturnBuf & "主白未熟,"
                    ReturnBuf = ReturnBuf & "主その他"
                Else
                    ReturnBuf = sDataArray(25)
                End If
                Return ReturnBuf
            ' Same seven-column shape as the weight ratio above. The labels differ only by the 粒比
            ' suffix, and the data comes from slot 26.
            Case "主要分類粒数比"
                If Row = 1 Then
                    ReturnBuf = "主整粒粒比,"
                    ReturnBuf = ReturnBuf & "主着色粒粒比,"
                    ReturnBuf = ReturnBuf & "主死米粒比,"
                    ReturnBuf = ReturnBuf & "主胴割粒粒比,"
                    ReturnBuf = ReturnBuf & "主砕粒粒比,"
                    ReturnBuf = ReturnBuf & "主白未熟粒比,"
                    ReturnBuf = ReturnBuf & "主その他粒比"
                Else
                    ReturnBuf = sDataArray(26)
                End If
                Return ReturnBuf
            ' These header labels repeat those of 主要分類重量比 exactly, so the CSV carries two sets of
            ' identical column names that only their position tells apart. The data comes from
            ' slot 27.
            Case "主要分類粒数"
                If Row = 1 Then
                    ReturnBuf = "主整粒,"
                    ReturnBuf = ReturnBuf & "主着色粒,"
                    ReturnBuf = ReturnBuf & "主死米,"
                    ReturnBuf = ReturnBuf & "主胴割粒,"
                    ReturnBuf = ReturnBuf & "主砕粒,"
                    ReturnBuf = ReturnBuf & "主白未熟,"
                    ReturnBuf = ReturnBuf & "主その他"
                Else
                    ReturnBuf = sDataArray(27)
                End If
                Return ReturnBuf
            ' Each 中分類 group has six labels joined by five commas, and the three groups read slots
            ' 28, 29 and 30.
            Case "中分類重量比"
                If Row = 1 Then
                    ReturnBuf = "中整粒,"
                    ReturnBuf = ReturnBuf & "中未熟粒,"
                    ReturnBuf = ReturnBuf & "中被害粒,"
                    ReturnBuf = ReturnBuf & "中死米,"
                    ReturnBuf = ReturnBuf & "中着色粒,"
                    ReturnBuf = ReturnBuf & "中胴割粒"
                Else
                    ReturnBuf = sDataArray(28)
                End If
                Return ReturnBuf
            Case "中分類粒数比"
                If Row = 1 Then
                    ReturnBuf = "中整粒粒比,"
                    ReturnBuf = ReturnBuf & "中未熟粒粒比,"
                    ReturnBuf = ReturnBuf & "中被害粒粒比,"
                    ReturnBuf = ReturnBuf & "中死米粒比,"
                    ReturnBuf = ReturnBuf & "中着色粒粒比,"
                    ReturnBuf = ReturnBuf & "中胴割粒粒比"
                Else
                    ReturnBuf = sDataArray(29)
                End If
                Return ReturnBuf
            Case "中分類粒数"
                If Row = 1 Then
                    ReturnBuf = "中整粒,"
                    ReturnBuf = ReturnBuf & "中未熟粒,"
                    ReturnBuf = ReturnBuf & "中被害粒,"
                    ReturnBuf = ReturnBuf & "中死米,"
                    ReturnBuf = ReturnBuf & "中着色粒,"
                    ReturnBuf = ReturnBuf & "中胴割粒"
                Else
                    ReturnBuf = sDataArray(30)
                End If
                Return ReturnBuf
            ' Thirteen labels joined by twelve commas, so slot 31 must carry thirteen
            ' comma-separated values to stay aligned. Slots 32 and 33 below follow the same
            ' thirteen-column shape.
            Case "小分類重量比"
                If Row = 1 Then
                    ReturnBuf = "整粒,"
                    ReturnBuf = ReturnBuf & "乳白粒,"
                    ReturnBuf = ReturnBuf & "基部未熟粒,"
                    ReturnBuf = ReturnBuf & "背腹白粒,"
                    ReturnBuf = ReturnBuf & "青未熟粒,"
                    ReturnBuf = ReturnBuf & "その他未熟粒,"
                    ReturnBuf = ReturnBuf & "砕粒,"
                    ReturnBuf = ReturnBuf & "その他被害粒,"
                    ReturnBuf = ReturnBuf & "青死米,"
                    ReturnBuf = ReturnBuf & "白死米,"
                    ReturnBuf = ReturnBuf & "全面着色粒,"
                    ReturnBuf = ReturnBuf & "部分着色粒,"
                    ReturnBuf = ReturnBuf & "胴割粒"
                Else
                    ReturnBuf = sDataArray(31)
                End If
                Return ReturnBuf
            Case "小分類粒数比"
                If Row = 1 Then
                    ReturnBuf = "整粒粒比,"
                    ReturnBuf = ReturnBuf & "乳白粒粒比,"
                    ReturnBuf = ReturnBuf & "基部未熟粒粒比,"
                    ReturnBuf = ReturnBuf & "背腹白粒粒比,"
                    ReturnBuf = ReturnBuf & "青未熟粒粒比,"
                    ReturnBuf = ReturnBuf & "その他未熟粒粒比,"
                    ReturnBuf = ReturnBuf & "砕粒粒比,"
                    ReturnBuf = ReturnBuf & "その他被害粒粒比,"
                    ReturnBuf = ReturnBuf & "青死米粒比,"
                    ReturnBuf = ReturnBuf & "白死米粒比,"
                    ReturnBuf = ReturnBuf & "全面着色粒粒比,"
                    ReturnBuf = ReturnBuf & "部分着色粒粒比,"
                    ReturnBuf = ReturnBuf & "胴割粒粒比"
                Else
                    ReturnBuf = sDataArray(32)
                End If
                Return ReturnBuf
            Case "小分類粒数"
                If Row = 1 Then
                    ReturnBuf = "整粒,"
                    ReturnBuf = ReturnBuf & "乳白粒,"
                    ReturnBuf = ReturnBuf & "基部未熟粒,"
                    ReturnBuf = ReturnBuf & "背腹白粒,"
                    ReturnBuf = ReturnBuf & "青未熟粒,"
                    ReturnBuf = ReturnBuf & "その他未熟粒,"
                    ReturnBuf = ReturnBuf & "砕粒,"
                    ReturnBuf = ReturnBuf & "その他被害粒,"
                    ReturnBuf = ReturnBuf & "青死米,"
                    ReturnBuf = ReturnBuf & "白死米,"
                    ReturnBuf = ReturnBuf & "全面着色粒,"
                    ReturnBuf = ReturnBuf & "部分着色粒,"
                    ReturnBuf = ReturnBuf & "胴割粒"
                Else
                    ReturnBuf = sDataArray(33)
                End If
                Return ReturnBuf
            ' Each shape item gives four labels joined by three commas. Slots 34 to 37 hold, in
            ' order, the 全粒 mean, the 全粒 standard deviation, and the same pair for 整粒.
            Case "全粒形状(平均)"
                If Row = 1 Then
                    ReturnBuf = "全粒長さ平均,"
                    ReturnBuf = ReturnBuf & "全粒幅平均,"
                    ReturnBuf = ReturnBuf & "全粒厚み平均,"
                    ReturnBuf = ReturnBuf & "全粒白度平均"
                Else
                    ReturnBuf = sDataArray(34)
                End If
                Return ReturnBuf
            Case "全粒形状(標準偏差)"
                If Row = 1 Then
                    ReturnBuf = "全粒長さ標準偏差,"
                    ReturnBuf = ReturnBuf & "全粒幅標準偏差,"
                    ReturnBuf = ReturnBuf & "全粒厚み標準偏差,"
                    ReturnBuf = ReturnBuf & "全粒白度標準偏差"
                Else
                    ReturnBuf = sDataArray(35)
                End If
                Return ReturnBuf
            Case "整粒形状(平均)"
                If Row = 1 Then
                    ReturnBuf = "整粒長さ平均,"
                    ReturnBuf = ReturnBuf & "整粒幅平均,"
                    ReturnBuf = ReturnBuf & "整粒厚み平均,"
                    ReturnBuf = ReturnBuf & "整粒白度平均"
                Else
                    ReturnBuf = sDataArray(36)
                End If
                Return ReturnBuf
            Case "整粒形状(標準偏差)"
                If Row = 1 Then
                    ReturnBuf = "整粒長さ標準偏差,"
                    ReturnBuf = ReturnBuf & "整粒幅標準偏差,"
                    ReturnBuf = ReturnBuf & "整粒厚み標準偏差,"
                    ReturnBuf = ReturnBuf & "整粒白度標準偏差"
                Else
                    ReturnBuf = sDataArray(37)
                End If
                Return ReturnBuf
            ' Single-column items resume here at slot 38, with one slot per item.
            Case "測定粒数"
                If Row = 1 Then
                    Return Koumoku
                Else
                    Return sDataArray(38)
                End If
            Case "胴割測定有無"
                If Row = 1 Then
                    Return Koumoku
                Else
                    Return sDataArray(39)
                End If
            Case "特徴量有無"
                If Row = 1 Then
                    Return Koumoku
                Else
                    Return sDataArray(40)
                End If
            Case "検量線番号"
                If Row = 1 Then
                    Return Koumoku
                Else
                    Return sDataArray(41)
                End If
            Case "穀粒判別器型式"
                If Row = 1 Then
                    Return Koumoku
                Else
                    Return sDataArray(42)
                End If
            Case "穀粒判別器機体番号"
                If Row = 1 Then
                    Return Koumoku
                Else
                    Return sDataArray(43)
                End If
            Case "穀粒判別器精度確認日"
                If Row = 1 Then
                    Return Koumoku
                Else
                    Return sDataArray(44)
                End If
            Case "穀粒判別器UUID"
                If Row = 1 Then
                    Return Koumoku
                Else
                    Return sDataArray(45)
                End If
            Case "総平均回数"    '2017/10/16 総平均回数の追加
                If Row = 1 Then
                    Return Koumoku
                Else
                    Return sDataArray(46)
                End If
            Case "現平均回数"    '2017/10/16 現平均回数の追加
                If Row = 1 Then
                    Return Koumoku
                Else
                    Return sDataArray(47)
                End If
            ' This item takes two slots, 48 and 49, and its header gives two labels. Because it
            ' uses a second slot, every later item sits one index further on, so 食味計受付番号 reads
            ' slot 50.
            Case "目視判定"
                If Row = 1 Then
                    ReturnBuf = ReturnBuf & "異種穀粒,"
                    ReturnBuf = ReturnBuf & "異物"
                Else
                    ReturnBuf = sDataArray(48) & "," & sDataArray(49) & ","
                End If
                Return ReturnBuf
            ' The 食味計 items run contiguously from slot 50 to 57.
            Case "食味計受付番号"
                If Row = 1 Then
                    Return Koumoku
                Else
                    Return sDataArray(50)
                End If
            Case "食味計測定日付"
                If Row = 1 Then
                    Return Koumoku
                Else
                    Return sDataArray(51)
                End If
            Case "食味値"
                If Row = 1 Then
                    Return Koumoku
                Else
                    Return sDataArray(52)
                End If
            Case "タンパク質"
                If Row = 1 Then
                    Return Koumoku
                Else
                    Return sDataArray(53)
                End If
            Case "水分"
                If Row = 1 Then
                    Return Koumoku
                Else
                    Return sDataArray(54)
                End If
            Case "アミロース"
                If Row = 1 Then
                    Return Koumoku
                Else
                    Return sDataArray(55)
                End If
            Case "脂肪酸度"
                If Row = 1 Then
                    Return Koumoku
                Else
                    Return sDataArray(56)
                End If
            Case "D/W/A"
                If Row = 1 Then
                    Return Koumoku
                Else
                    Return sDataArray(57)
                End If
            Case "メモ"
                If Row = 1 Then
                    Return Koumoku
                Else
                    Return sDataArray(58)
                End If
            Case "ソフトNo"
                If Row = 1 Then
                    Return Koumoku
                Else
                    Return sDataArray(59)
                End If
            ' Slot 60 is the highest index read, which sets the minimum data array length of 61.
            Case "メーカー"
                If Row = 1 Then
                    Return Koumoku
                Else
                    Return sDataArray(60)
                End If
            ' An unknown item name produces an empty fragment rather than an error, so a key with
            ' no case here adds nothing to the line.
            Case Else
                Return String.Empty
        End Select

    End Function

    ''' <summary>
    ''' Same contract as createCSVRow_genmai, but with a shorter layout. It has no 主要分類 groups,
    ''' 胴割測定有無, 目視判定 or 脂肪酸度, so shared items sit at lower indices. For example, 中分類重量比 reads slot
    ''' 25 here against 28 there, and メーカー reads 53 against 60. Data calls need at least 54
    ''' elements, and an array laid out for one function yields misplaced columns in the other. Item
    ''' names that only the other function handles fall to Case Else and return an empty string.
    ''' </summary>
    Public Function createCSVRow_hakumai(ByVal Koumoku As String, ByVal Row As Integer, ByVal sDataArray() As String) As String
        Dim ReturnBuf As String = String.Empty

        Select Case Koumoku
            Case "サンプルNo"
                If Row = 1 Then
                    Return Koumoku
                Else
                    Return sDataArray(0)
                End If
            Case "受付コード"
                If Row = 1 Then
                    Return Koumoku
                Else
                    Return sDataArray(1)
                End If
            Case "受付日付"
                If Row = 1 Then
                    Return Koumoku
                Else
                    Return sDataArray(2)
                End If
            Case "年産"
                If Row = 1 Then
                    Return Koumoku
                Else
                    Return sDataArray(3)
                End If
            Case "ロットNo"
                If Row = 1 Then
                    Return Koumoku
                Else
                    Return sDataArray(4)
                End If
            Case "品位"
                If Row = 1 Then
                    Return Koumoku
                Else
                    Return sDataArray(5)
                End If
            Case "品種"
                If Row = 1 Then
                    Return Koumoku
                Else
                    Return sDataArray(6)
                End If
            ' Headers again come from the shared strJ* labels, so both layouts show the same
            ' user-set names for slots 7 to 13.
            Case "自由項目日付"
                If Row = 1 Then
                    Return strJFreeDateN
                Else
                    Return sDataArray(7)
                End If
            Case "自由小数点１"
                If Row = 1 Then
                    Return strJSyousuu1N
                Else
                    Return sDataArray(8)
                End If
            Case "自由小数点２"
                If Row = 1 Then
                    Return strJSyousuu2N
                Else
                    Return sDataArray(9)
                End If
            Case "自由項目１"
                If Row = 1 Then
                    Return strJkoumoku1
                Else
                    Return sDataArray(10)
                End If
            Case "自由項目２"
                If Row = 1 Then
                    Return strJkoumoku2
                Else
                    Return sDataArray(11)
                End If
            Case "自由項目３"
                If Row = 1 Then
                    Return strJkoumoku3
                Else
                    Return sDataArray(12)
                End If
            Case "自由項目４"
                If Row = 1 Then
                    Return strJkoumoku4
                Else
                    Return sDataArray(13)
                End If
            Case "米鑑定ユニット受付番号"
                If Row = 1 Then
                    Return Koumoku
                Else
                    Return sDataArray(14)
                End If
            Case "米鑑定ユニット測定日付"
                If Row = 1 Then
                    Return Koumoku
                Else
                    Return sDataArray(15)
                End If
            Case "容積重"
                If Row = 1 Then
                    Return Koumoku
                Else
                    Return sDataArray(16)
                End If
            Case "水分(米鑑定)"
                If Row = 1 Then
                    Return Koumoku
                Else
                    Return sDataArray(17)
                End If
            Case "水分標準偏差(米鑑定)"
                If Row = 1 Then
                    Return Koumoku
                Else
                    Return sDataArray(18)
                End If
            Case "米鑑定ユニット型式"
                If Row = 1 Then
                    Return Koumoku
                Else
                    Return sDataArray(19)
                End If
            Case "米鑑定ユニット機体番号"
                If Row = 1 Then
                    Return Koumoku
                Else
                    Return sDataArray(20)
                End If
            Case "米鑑定ユニット精度確認日"
                If Row = 1 Then
                    Return Koumoku
                Else
                    Return sDataArray(21)
                End If
            Case "米鑑定ユニットUUID"
                If Row = 1 Then
                    Return Koumoku
                Else
                    Return sDataArray(22)
                End If
            ' Slots 0 to 24 match createCSVRow_genmai item for item. The two layouts part only
            ' after 穀粒判別器測定日付.
            Case "穀粒判別器受付番号"
                If Row = 1 Then
                    Return Koumoku
                Else
                    Return sDataArray(23)
                End If
            Case "穀粒判別器測定日付"
                If Row = 1 Then
                    Return Koumoku
                Else
                    Return sDataArray(24)
                End If
            ' The 中分類 groups here have six labels each and read slots 25 to 27, directly after
            ' slot 24.
            Case "中分類重量比"
                If Row = 1 Then
                    ReturnBuf = "中完全粒,"
                    ReturnBuf = ReturnBuf & "中着色粒,"
                    ReturnBuf = ReturnBuf & "中被害粒,"
                    ReturnBuf = ReturnBuf & "中砕粒,"
                    ReturnBuf = ReturnBuf & "中粉状質粒,"
                    ReturnBuf = ReturnBuf & "中異種異物"
                Else
                    ReturnBuf = sDataArray(25)
                End If
                Return ReturnBuf
            Case "中分類粒数比"
                If Row = 1 Then
                    ReturnBuf = "中完全粒粒比,"
                    ReturnBuf = ReturnBuf & "中着色粒粒比,"
                    ReturnBuf = ReturnBuf & "中被害粒粒比,"
                    ReturnBuf = ReturnBuf & "中砕粒粒比,"
                    ReturnBuf = ReturnBuf & "中粉状質粒粒比,"
                    ReturnBuf = ReturnBuf & "中異種異物粒比"
                Else
                    ReturnBuf = sDataArray(26)
                End If
                Return ReturnBuf
            Case "中分類粒数"
                If Row = 1 Then
                    ReturnBuf = "中完全粒,"
                    ReturnBuf = ReturnBuf & "中着色粒,"
                    ReturnBuf = ReturnBuf & "中被害粒,"
                    ReturnBuf = ReturnBuf & "中砕粒,"
                    ReturnBuf = ReturnBuf & "中粉状質粒,"
                    ReturnBuf = ReturnBuf & "中異種異物"
                Else
                    ReturnBuf = sDataArray(27)
                End If
                Return ReturnBuf
            ' Twelve labels joined by eleven commas, so slots 28 to 30 must each carry twelve
            ' comma-separated values.
            Case "小分類重量比"
                If Row = 1 Then
                    ReturnBuf = "完全粒,"
                    ReturnBuf = ReturnBuf & "胴割粒,"
                    ReturnBuf = ReturnBuf & "全面着色粒,"
                    ReturnBuf = ReturnBuf & "部分着色粒,"
                    ReturnBuf = ReturnBuf & "損傷粒,"
                    ReturnBuf = ReturnBuf & "その他被害粒,"
                    ReturnBuf = ReturnBuf & "砕粒,"
                    ReturnBuf = ReturnBuf & "全粉状質粒,"
                    ReturnBuf = ReturnBuf & "半粉状質粒,"
                    ReturnBuf = ReturnBuf & "背腹白粒,"
                    ReturnBuf = ReturnBuf & "異種,"
                    ReturnBuf = ReturnBuf & "異物"
                Else
                    ReturnBuf = sDataArray(28)
                End If
                Return ReturnBuf
            Case "小分類粒数比"
                If Row = 1 Then
                    ReturnBuf = "完全粒粒比,"
                    ReturnBuf = ReturnBuf & "胴割粒粒比,"
                    ReturnBuf = ReturnBuf & "全面着色粒粒比,"
                    ReturnBuf = ReturnBuf & "部分着色粒粒比,"
                    ReturnBuf = ReturnBuf & "損傷粒粒比,"
                    ReturnBuf = ReturnBuf & "その他被害粒粒比,"
                    ReturnBuf = ReturnBuf & "砕粒粒比,"
                    ReturnBuf = ReturnBuf & "全粉状質粒粒比,"
                    ReturnBuf = ReturnBuf & "半粉状質粒粒比,"
                    ReturnBuf = ReturnBuf & "背腹白粒粒比,"
                    ReturnBuf = ReturnBuf & "異種粒比,"
                    ReturnBuf = ReturnBuf & "異物粒比"
                Else
                    ReturnBuf = sDataArray(29)
                End If
                Return ReturnBuf
            Case "小分類粒数"
                If Row = 1 Then
                    ReturnBuf = "完全粒,"
                    ReturnBuf = ReturnBuf & "胴割粒,"
                    ReturnBuf = ReturnBuf & "全面着色粒,"
                    ReturnBuf = ReturnBuf & "部分着色粒,"
                    ReturnBuf = ReturnBuf & "損傷粒,"
                    ReturnBuf = ReturnBuf & "その他被害粒,"
                    ReturnBuf = ReturnBuf & "砕粒,"
                    ReturnBuf = ReturnBuf & "全粉状質粒,"
                    ReturnBuf = ReturnBuf & "半粉状質粒,"
                    ReturnBuf = ReturnBuf & "背腹白粒,"
                    ReturnBuf = ReturnBuf & "異種,"
                    ReturnBuf = ReturnBuf & "異物"
                Else
                    ReturnBuf = sDataArray(30)
                End If
                Return ReturnBuf
            Case "全粒形状(平均)"
                If Row = 1 Then
                    ReturnBuf = "全粒長さ平均,"
                    ReturnBuf = ReturnBuf & "全粒幅平均,"
                    ReturnBuf = ReturnBuf & "全粒厚み平均,"
                    ReturnBuf = ReturnBuf & "全粒白度平均"
                Else
                    ReturnBuf = sDataArray(31)
                End If
                Return ReturnBuf
            Case "全粒形状(標準偏差)"
                If Row = 1 Then
                    ReturnBuf = "全粒長さ標準偏差,"
                    ReturnBuf = ReturnBuf & "全粒幅標準偏差,"
                    ReturnBuf = ReturnBuf & "全粒厚み標準偏差,"
                    ReturnBuf = ReturnBuf & "全粒白度標準偏差"
                Else
                    ReturnBuf = sDataArray(32)
                End If
                Return ReturnBuf
            ' The key reads 完全粒, but the header labels are the same 整粒 ones that
            ' createCSVRow_genmai uses for 整粒形状. Both layouts therefore produce identical header
            ' text for these four columns.
            Case "完全粒形状(平均)"
                If Row = 1 Then
                    ReturnBuf = "整粒長さ平均,"
                    ReturnBuf = ReturnBuf & "整粒幅平均,"
                    ReturnBuf = ReturnBuf & "整粒厚み平均,"
                    ReturnBuf = ReturnBuf & "整粒白度平均"
                Else
                    ReturnBuf = sDataArray(33)
                End If
                Return ReturnBuf
            Case "完全粒形状(標準偏差)"
                If Row = 1 Then
                    ReturnBuf = "整粒長さ標準偏差,"
                    ReturnBuf = ReturnBuf & "整粒幅標準偏差,"
                    ReturnBuf = ReturnBuf & "整粒厚み標準偏差,"
                    ReturnBuf = ReturnBuf & "整粒白度標準偏差"
                Else
                    ReturnBuf = sDataArray(34)
                End If
                Return ReturnBuf
            ' Single-column items resume at slot 35. With no 胴割測定有無 case here, 特徴量有無 follows
            ' directly at 36.
            Case "測定粒数"
                If Row = 1 Then
                    Return Koumoku
                Else
                    Return sDataArray(35)
                End If
            Case "特徴量有無"
                If Row = 1 Then
                    Return Koumoku
                Else
                    Return sDataArray(36)
                End If
            Case "検量線番号"
                If Row = 1 Then
                    Return Koumoku
                Else
                    Return sDataArray(37)
                End If
            Case "穀粒判別器型式"
                If Row = 1 Then
                    Return Koumoku
                Else
                    Return sDataArray(38)
                End If
            Case "穀粒判別器機体番号"
                If Row = 1 Then
                    Return Koumoku
                Else
                    Return sDataArray(39)
                End If
            Case "穀粒判別器精度確認日"
                If Row = 1 Then
                    Return Koumoku
                Else
                    Return sDataArray(40)
                End If
            Case "穀粒判別器UUID"
                If Row = 1 Then
                    Return Koumoku
                Else
                    Return sDataArray(41)
                End If
            Case "総平均回数"    '2017/10/16 総平均回数の追加
                If Row = 1 Then
                    Return Koumoku
                Else
                    Return sDataArray(42)
                End If
            Case "現平均回数"    '2017/10/16 現平均回数の追加
                If Row = 1 Then
                    Return Koumoku
                Else
                    Return sDataArray(43)
                End If
            ' With no 目視判定 case, the 食味計 items start right after 現平均回数 at 44. With no 脂肪酸度 case,
            ' D/W/A reads 50.
            Case "食味計受付番号"
                If Row = 1 Then
                    Return Koumoku
                Else
                    Return sDataArray(44)
                End If
            Case "食味計測定日付"
                If Row = 1 Then
                    Return Koumoku
                Else
                    Return sDataArray(45)
                End If
            Case "食味値"
                If Row = 1 Then
                    Return Koumoku
                Else
                    Return sDataArray(46)
                End If
            Case "タンパク質"
                If Row = 1 Then
                    Return Koumoku
                Else
                    Return sDataArray(47)
                End If
            Case "水分"
                If Row = 1 Then
                    Return Koumoku
                Else
                    Return sDataArray(48)
                End If
            Case "アミロース"
                If Row = 1 Then
                    Return Koumoku
                Else
                    Return sDataArray(49)
                End If
            Case "D/W/A"
                If Row = 1 Then
                    Return Koumoku
                Else
                    Return sDataArray(50)
                End If
            Case "メモ"
                If Row = 1 Then
                    Return Koumoku
                Else
                    Return sDataArray(51)
                End If
            Case "ソフトNo"
                If Row = 1 Then
                    Return Koumoku
                Else
                    Return sDataArray(52)
                End If
            ' Slot 53 is the highest index read here, so a data array needs at least 54 elements.
            Case "メーカー"
                If Row = 1 Then
                    Return Koumoku
                Else
                    Return sDataArray(53)
                End If
            ' An unknown name, including any item only createCSVRow_genmai handles, yields an
            ' empty fragment.
            Case Else
                Return String.Empty
        End Select

    End Function

    ''' <summary>
    ''' Runs the query text C_txt on ReadCN and loads its rows into the DataSet table named
    ''' DS_Tname, creating that table if it does not exist. The adapter opens a closed connection
    ''' for the fill and closes it afterwards, and leaves an already open one open, so callers may
    ''' pass either. Rows are added to any table already present under that name, so repeated calls
    ''' with the same name accumulate rows unless the table has a primary key to merge on.
    ''' </summary>
    Public Function Read_DSTable(ByVal DS_Tname As String, ByVal ReadDs As DataSet, ByVal ReadCN As OleDb.OleDbConnection, ByVal C_txt As String) As Boolean
        Dim op_cmd As New OleDb.OleDbCommand
        Dim op_adapter As New OleDb.OleDbDataAdapter
        op_cmd.Connection = ReadCN
        op_cmd.CommandText = C_txt
        op_adapter.SelectCommand = op_cmd
        ' Any exception from Fill is caught here, whether from a bad query, a missing table or a
        ' connection failure. The message names only the table, and the exception text is dropped.
        Try
            op_adapter.Fill(ReadDs, DS_Tname)
        Catch ex As Exception

            ' The box is modal, so the caller receives False only after the user closes it.
            MessageBox.Show("mdb読み込みエラー :" + DS_Tname, String.Empty, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' False is the only failure signal. Callers must check it before using
            ' ReadDs.Tables(DS_Tname), which may then be missing or incomplete.
            Return False
        End Try
        ' True also covers a query that returned no rows.
        Return True
    End Function

End Module
