Imports S001.modS001
Imports ADODB

Partial Public Class Class_kokuryu


    '****************************************************
    '   測定データをディクショナリから削除する
    '   
    '   引数:  dic:測定データを設定したディクショナリ
    '   戻値:
    '   機能:
    '   備考:
    '****************************************************
    Public Shared Function CleanMeasValueForDic(ByRef dic As Class_Dictionary) As Boolean

        ' Holds the key prefix for the measurement keys in the first half of each per-lot pass,
        ' then a bare lot number for the image keys in the second half.
        Dim typ As String


        ' Any exception from a lookup or a removal jumps straight to the Catch below, so every
        ' group of keys after the failing line stays in the dictionary.
        Try

            ' Every grain-type branch and the per-lot loop read dic("米の種類"), so that entry is
            ' removed last, after the loop.
            dic.Remove("機体番号")
            dic.Remove("受付番号")
            dic.Remove("受付コード")
            dic.Remove("測定日付")
            dic.Remove("検量線番号")
            dic.Remove("検査機フラグ")
            dic.Remove("画像圧縮フラグ")
            dic.Remove("胴割測定有無")
            dic.Remove("特徴量有無")
            dic.Remove("総平均回数")
            dic.Remove("現平均回数")
            dic.Remove("受信項目表反射")
            dic.Remove("受信項目表透過")
            dic.Remove("受信項目表胴割")
            dic.Remove("受信項目厚み")
            dic.Remove("受信項目裏")


            '--------------------------------------------------------------
            '米鑑定結論テーブルの項目を削除
            dic.Remove("米鑑定_受付番号")
            ' These rice-appraisal header keys sit outside any grain-type branch, so they are
            ' removed whatever 米の種類 holds.
            dic.Remove("米鑑定_測定日付")
            dic.Remove("米鑑定_機体番号")
            dic.Remove("米鑑定_精度確認日")
            dic.Remove("米鑑定_UUID")
            dic.Remove("米鑑定_容積重")
            dic.Remove("米鑑定_水分")


            '------------------------------------------
            '玄米項目(米分析)
            '------------------------------------------
            If (dic("米の種類") = "1") Then


                ' For type "1" the keys come in three parallel groups for each grain class: weight
                ' ratio (重比), count ratio (粒比), then the plain class name.
                dic.Remove("中整粒重比")
                dic.Remove("中未熟粒重比")
                dic.Remove("中被害粒重比")
                dic.Remove("中死米重比")
                dic.Remove("中着色粒重比")
                dic.Remove("中胴割粒重比")
                dic.Remove("中整粒重比")
                dic.Remove("中未熟粒重比")
                dic.Remove("中被害粒重比")
                dic.Remove("中死米重比")
                dic.Remove("中着色粒重比")
                dic.Remove("中胴割粒重比")
                dic.Remove("整粒重比")
                dic.Remove("乳白粒重比")
                dic.Remove("基部未熟粒重比")
                dic.Remove("背腹白粒重比")
                dic.Remove("青未熟粒重比")
                dic.Remove("その他未熟粒重比")
                dic.Remove("砕粒重比")
                dic.Remove("その他被害粒重比")
                dic.Remove("青死米重比")
                dic.Remove("白死米重比")
                dic.Remove("全面着色粒重比")
                dic.Remove("部分着色粒重比")
                dic.Remove("胴割粒重比")
                dic.Remove("中整粒粒比")
                dic.Remove("中未熟粒粒比")
                dic.Remove("中被害粒粒比")
                dic.Remove("中死米粒比")
                dic.Remove("中着色粒粒比")
                dic.Remove("中胴割粒粒比")
                dic.Remove("整粒粒比")
                dic.Remove("乳白粒粒比")
                dic.Remove("基部未熟粒粒比")
                dic.Remove("背腹白粒粒比")
                dic.Remove("青未熟粒粒比")
                dic.Remove("その他未熟粒粒比")
                dic.Remove("砕粒粒比")
                dic.Remove("その他被害粒粒比")
                dic.Remove("青死米粒比")
                dic.Remove("白死米粒比")
                dic.Remove("全面着色粒粒比")
                dic.Remove("部分着色粒粒比")
                dic.Remove("胴割粒粒比")
                dic.Remove("中整粒")
                dic.Remove("中未熟粒")
                dic.Remove("中被害粒")
                dic.Remove("中死米")
                dic.Remove("中着色粒")
                dic.Remove("中胴割粒")
                dic.Remove("整粒")
                dic.Remove("乳白粒")
                dic.Remove("基部未熟粒")
                dic.Remove("背腹白粒")
                dic.Remove("青未熟粒")
                dic.Remove("その他未熟粒")
                dic.Remove("砕粒")
                dic.Remove("その他被害粒")
                dic.Remove("青死米")
                dic.Remove("白死米")
                dic.Remove("全面着色粒")
                dic.Remove("部分着色粒")
                dic.Remove("胴割粒")

                '米鑑定用項目
                dic.Remove("米鑑定_着色粒")
                dic.Remove("米鑑定_死米")
                dic.Remove("米鑑定_胴割粒")
                dic.Remove("米鑑定_砕粒")
                dic.Remove("米鑑定_白未熟粒")
                dic.Remove("米鑑定_整粒")
                dic.Remove("米鑑定_その他")
                dic.Remove("米鑑定_異種穀粒")
                dic.Remove("米鑑定_異物")

            End If

            '------------------------------------------
            '小麦・そば・大豆
            '------------------------------------------
            If (dic("米の種類") = "2") Then
                ' The three type tests are separate If statements rather than ElseIf, but they
                ' compare one value with different strings, so at most one branch runs per call.
                dic.Remove("完全粒重比")
                dic.Remove("胴割粒重比")
                dic.Remove("全粉状質粒重比")
                dic.Remove("半粉状質粒重比")
                dic.Remove("背腹白粒重比")
                dic.Remove("損傷粒重比")
                dic.Remove("その他被害粒重比")
                dic.Remove("部分着色粒重比")
                dic.Remove("全面着色粒重比")
                dic.Remove("砕粒重比")
                dic.Remove("異種重比")
                dic.Remove("異物重比")
                dic.Remove("完全粒粒比")
                dic.Remove("胴割粒粒比")
                dic.Remove("全粉状質粒粒比")
                dic.Remove("半粉状質粒粒比")
                dic.Remove("背腹白粒粒比")
                dic.Remove("損傷粒粒比")
                dic.Remove("その他被害粒粒比")
                dic.Remove("部分着色粒粒比")
                dic.Remove("全面着色粒粒比")
                dic.Remove("砕粒粒比")
                dic.Remove("異種粒比")
                dic.Remove("異物粒比")
                dic.Remove("完全粒")
                dic.Remove("胴割粒")
                dic.Remove("全粉状質粒")
                dic.Remove("半粉状質粒")
                dic.Remove("背腹白粒")
                dic.Remove("損傷粒")
                dic.Remove("その他被害粒")
                dic.Remove("部分着色粒")
                dic.Remove("全面着色粒")
                dic.Remove("砕粒")
                dic.Remove("異種")
                dic.Remove("異物")
                dic.Remove("米鑑定_着色粒")
                dic.Remove("米鑑定_被害粒")
                dic.Remove("米鑑定_砕粒")
                dic.Remove("米鑑定_粉状質粒")
                dic.Remove("米鑑定_完全粒")
                dic.Remove("米鑑定_異種異物")
            End If

            '------------------------------------------
            '大豆
            '------------------------------------------
            If (dic("米の種類") = "3") Then
                ' Several names here, such as 胴割粒重比 and 砕粒, also appear in the type "1" branch.
                ' Only one branch runs, so each is removed once per call.
                dic.Remove("大整粒重比")
                dic.Remove("大胴割粒重比")
                dic.Remove("大その他重比")
                dic.Remove("心白率")
                dic.Remove("心白整粒重比")
                dic.Remove("無心白整粒重比")
                dic.Remove("心白その他未熟粒重比")
                dic.Remove("青未熟粒重比")
                dic.Remove("無心白その他未熟粒重比")
                dic.Remove("砕粒重比")
                dic.Remove("その他被害粒重比")
                dic.Remove("青死米重比")
                dic.Remove("白死米重比")
                dic.Remove("全面着色粒重比")
                dic.Remove("部分着色粒重比")
                dic.Remove("胴割粒重比")
                dic.Remove("大整粒粒比")
                dic.Remove("大胴割粒粒比")
                dic.Remove("大その他粒比")
                dic.Remove("心白整粒粒比")
                dic.Remove("無心白整粒粒比")
                dic.Remove("心白その他未熟粒粒比")
                dic.Remove("青未熟粒粒比")
                dic.Remove("無心白その他未熟粒粒比")
                dic.Remove("砕粒粒比")
                dic.Remove("その他被害粒粒比")
                dic.Remove("青死米粒比")
                dic.Remove("白死米粒比")
                dic.Remove("全面着色粒粒比")
                dic.Remove("部分着色粒粒比")
                dic.Remove("胴割粒粒比")
                dic.Remove("大整粒")
                dic.Remove("大胴割粒")
                dic.Remove("大その他")
                dic.Remove("心白整粒")
                dic.Remove("無心白整粒")
                dic.Remove("心白その他未熟粒")
                dic.Remove("青未熟粒")
                dic.Remove("無心白その他未熟粒")
                dic.Remove("砕粒")
                dic.Remove("その他被害粒")
                dic.Remove("青死米")
                dic.Remove("白死米")
                dic.Remove("全面着色粒")
                dic.Remove("部分着色粒")
                dic.Remove("胴割粒")

            End If

            '全穀粒数
            dic.Remove("白度平均値")
            dic.Remove("白度標準偏差")
            dic.Remove("長さ平均値")
            dic.Remove("長さ標準偏差")
            dic.Remove("幅平均値")
            dic.Remove("幅標準偏差")
            dic.Remove("厚み平均値")
            dic.Remove("厚み標準偏差")

            ' Each histogram is stored as a start point, a bin width and a count, followed by its
            ' numbered bins, so all four measures repeat the same block of three keys and a loop.
            dic.Remove("長さ開始点")
            dic.Remove("長さ幅")
            dic.Remove("長さ個数")
            ' Histogram bins are numbered 1 to 60, as in "長さ1" through "長さ60".
            For i As Integer = 1 To 60
                dic.Remove("長さ" & CStr(i))
            Next
            dic.Remove("幅開始点")
            dic.Remove("幅幅")
            dic.Remove("幅個数")
            For i As Integer = 1 To 60
                dic.Remove("幅" & CStr(i))
            Next
            dic.Remove("厚み開始点")
            dic.Remove("厚み幅")
            dic.Remove("厚み個数")
            For i As Integer = 1 To 60
                dic.Remove("厚み" & CStr(i))
            Next
            dic.Remove("白度開始点")
            dic.Remove("白度幅")
            dic.Remove("白度個数")
            For i As Integer = 1 To 60
                dic.Remove("白度" & CStr(i))
            Next

            '整粒
            dic.Remove("整粒_白度平均値")
            dic.Remove("整粒_白度標準偏差")
            dic.Remove("整粒_長さ平均値")
            dic.Remove("整粒_長さ標準偏差")
            dic.Remove("整粒_幅平均値")
            dic.Remove("整粒_幅標準偏差")
            dic.Remove("整粒_厚み平均値")
            dic.Remove("整粒_厚み標準偏差")

            dic.Remove("整粒_長さ開始点")
            dic.Remove("整粒_長さ幅")
            dic.Remove("整粒_長さ個数")
            For i As Integer = 1 To 60
                dic.Remove("整粒_長さ" & CStr(i))
            Next
            dic.Remove("整粒_幅開始点")
            dic.Remove("整粒_幅幅")
            dic.Remove("整粒_幅個数")
            For i As Integer = 1 To 60
                dic.Remove("整粒_幅" & CStr(i))
            Next
            dic.Remove("整粒_厚み開始点")
            dic.Remove("整粒_厚み幅")
            dic.Remove("整粒_厚み個数")
            For i As Integer = 1 To 60
                dic.Remove("整粒_厚み" & CStr(i))
            Next
            dic.Remove("整粒_白度開始点")
            dic.Remove("整粒_白度幅")
            dic.Remove("整粒_白度個数")
            For i As Integer = 1 To 60
                dic.Remove("整粒_白度" & CStr(i))
            Next

            '--------------------------------------------------
            '水分データをディクショナリから削除
            '--------------------------------------------------
            dic.Remove("水分")
            dic.Remove("水分幅")
            dic.Remove("水分個数")
            ' Moisture bins run 1 to 99, not 1 to 60 like the size and whiteness bins.
            For i As Integer = 1 To 99
                dic.Remove("水分" & CStr(i))
            Next

            '大豆
            dic.Remove("表面積平均値")
            dic.Remove("表面積標準偏差")
            dic.Remove("横面積平均値")
            dic.Remove("横面積標準偏差")
            dic.Remove("推定体積平均値")
            dic.Remove("推定体積標準偏差")
            dic.Remove("縦横比平均値")
            dic.Remove("縦横比標準偏差")
            dic.Remove("整粒_表面積平均値") '364追加項目
            dic.Remove("整粒_表面積標準偏差")
            dic.Remove("整粒_横面積平均値")
            dic.Remove("整粒_横面積標準偏差")
            dic.Remove("整粒_推定体積平均値")
            dic.Remove("整粒_推定体積標準偏差")
            dic.Remove("整粒_縦横比平均値")
            dic.Remove("整粒_縦横比標準偏差")

            ' The agricultural-inspection volume and moisture keys are removed once here, before
            ' the per-lot loop.
            dic.Remove("米鑑定_農検容積")
            dic.Remove("米鑑定_農検水分")

            '個別測定データ
            For lngIndex As Integer = 0 To 3
                ' Key prefix: index 0 gives "" for the totals, and 1 to 3 give "個別1_" to "個別3_".
                ' For example, lngIndex 2 removes "個別2_測定粒数".
                typ = IIf(lngIndex > 0, String.Format("個別{0}_", lngIndex), "")

                ' With lngIndex 0 this removes the overall 測定粒数; with 1 to 3 it removes each lot's
                ' count, for example 個別1_測定粒数.
                dic.Remove(typ & "測定粒数") '364追加項目

                '------------------------------------------
                '玄米項目(米分析)
                '------------------------------------------
                If (dic("米の種類") = "1") Then

                    ' For type "1" each lot has main-class (主) ratios and counts in the same
                    ' weight, count-ratio, raw order as the totals above.
                    dic.Remove(typ & "主整粒重比") '364追加項目
                    dic.Remove(typ & "主着色粒重比")
                    dic.Remove(typ & "主死米重比")
                    dic.Remove(typ & "主胴割粒重比")
                    dic.Remove(typ & "主砕粒重比")
                    dic.Remove(typ & "主白未熟重比")
                    dic.Remove(typ & "主その他重比")
                    dic.Remove(typ & "主整粒粒比") '364追加項目
                    dic.Remove(typ & "主着色粒粒比")
                    dic.Remove(typ & "主死米粒比")
                    dic.Remove(typ & "主胴割粒粒比")
                    dic.Remove(typ & "主砕粒粒比")
                    dic.Remove(typ & "主白未熟粒比")
                    dic.Remove(typ & "主その他粒比")
                    dic.Remove(typ & "主整粒") '364追加項目
                    dic.Remove(typ & "主着色粒")
                    dic.Remove(typ & "主死米")
                    dic.Remove(typ & "主胴割粒")
                    dic.Remove(typ & "主砕粒")
                    dic.Remove(typ & "主白未熟")
                    dic.Remove(typ & "主その他")

                    '米鑑定用項目
                    dic.Remove("米鑑定_" & typ & "容積重")
                    ' The appraisal keys put the lot prefix after 米鑑定_, so lngIndex 1 removes
                    ' 米鑑定_個別1_水分. With lngIndex 0 the name is 米鑑定_水分, the same key already removed
                    ' near the top.
                    dic.Remove("米鑑定_" & typ & "水分")
                    dic.Remove("米鑑定_" & typ & "着色粒")
                    dic.Remove("米鑑定_" & typ & "死米")
                    dic.Remove("米鑑定_" & typ & "胴割粒")
                    dic.Remove("米鑑定_" & typ & "砕粒")
                    dic.Remove("米鑑定_" & typ & "白未熟粒")
                    dic.Remove("米鑑定_" & typ & "整粒")
                    dic.Remove("米鑑定_" & typ & "その他")
                    dic.Remove("米鑑定_" & typ & "異種穀粒")
                    dic.Remove("米鑑定_" & typ & "異物")

                End If

                '------------------------------------------
                '小麦・そば・大豆
                '------------------------------------------
                If (dic("米の種類") = "2") Then

                    ' For type "2" each lot carries 中-prefixed ratios and counts for whole,
                    ' floury, damaged, coloured, broken and foreign grains.
                    dic.Remove(typ & "中完全粒重比")
                    dic.Remove(typ & "中粉状質粒重比")
                    dic.Remove(typ & "中被害粒重比")
                    dic.Remove(typ & "中着色粒重比")
                    dic.Remove(typ & "中砕粒重比")
                    dic.Remove(typ & "中異種異物重比")
                    dic.Remove(typ & "中完全粒粒比")
                    dic.Remove(typ & "中粉状質粒粒比")
                    dic.Remove(typ & "中被害粒粒比")
                    dic.Remove(typ & "中着色粒粒比")
                    dic.Remove(typ & "中砕粒粒比")
                    dic.Remove(typ & "中異種異物粒比")
                    dic.Remove(typ & "中完全粒")
                    dic.Remove(typ & "中粉状質粒")
                    dic.Remove(typ & "中被害粒")
                    dic.Remove(typ & "中着色粒")
                    dic.Remove(typ & "中砕粒")
                    dic.Remove(typ & "中異種異物")

                    '米鑑定用項目
                    dic.Remove("米鑑定_" & typ & "容積重")
                    dic.Remove("米鑑定_" & typ & "水分")
                    dic.Remove("米鑑定_" & typ & "着色粒")
                    dic.Remove("米鑑定_" & typ & "被害粒")
                    dic.Remove("米鑑定_" & typ & "砕粒")
                    dic.Remove("米鑑定_" & typ & "粉状質粒")
                    dic.Remove("米鑑定_" & typ & "完全粒")
                    dic.Remove("米鑑定_" & typ & "異種異物")

                End If

                '------------------------------------------
                '大豆
                '------------------------------------------
                If (dic("米の種類") = "3") Then

                    ' For type "3" each lot carries 中-prefixed ratios and counts for sound,
                    ' immature, damaged, dead, coloured and cracked grains.
                    dic.Remove(typ & "中整粒重比") '364追加項目
                    dic.Remove(typ & "中未熟粒重比") '364追加項目
                    dic.Remove(typ & "中被害粒重比") '364追加項目
                    dic.Remove(typ & "中死米重比")
                    dic.Remove(typ & "中着色粒重比")
                    dic.Remove(typ & "中胴割粒重比")
                    dic.Remove(typ & "中整粒粒比") '364追加項目
                    dic.Remove(typ & "中未熟粒粒比") '364追加項目
                    dic.Remove(typ & "中被害粒粒比") '364追加項目
                    dic.Remove(typ & "中死米粒比")
                    dic.Remove(typ & "中着色粒粒比")
                    dic.Remove(typ & "中胴割粒粒比")
                    dic.Remove(typ & "中整粒") '364追加項目
                    dic.Remove(typ & "中未熟粒") '364追加項目
                    dic.Remove(typ & "中被害粒") '364追加項目
                    dic.Remove(typ & "中死米")
                    dic.Remove(typ & "中着色粒")
                    dic.Remove(typ & "中胴割粒")

                End If


                '------------------------------------------------
                '画像ファイル削除
                '------------------------------------------------

                typ = IIf(lngIndex > 0, CStr(lngIndex), "")

                ' typ is rebuilt here as a bare number without the 個別 prefix: index 0 gives
                ' "result.bin" and index 3 gives "result3.bin".
                dic.Remove(String.Format("result{0}.bin", typ))     'カラー検査バイナリデータ(未使用)
                dic.Remove(String.Format("image{0}.bin", typ))     'グレスケ検査バイナリデータ(未使用)
                ' The photo keys follow the file names the images arrive under, so lngIndex 2
                ' removes front_reflect2.jpg, rear2.jpg and side2.jpg.
                dic.Remove(String.Format("front_reflect{0}.jpg", typ)) '(表)反射画像
                dic.Remove(String.Format("front_crack{0}.jpg", typ)) '(表)割れ画像
                dic.Remove(String.Format("front_trans{0}.jpg", typ)) '(表)透過画像
                dic.Remove(String.Format("rear{0}.jpg", typ)) '(裏)反射画像
                dic.Remove(String.Format("side{0}.jpg", typ)) '(横)反射画像

                ' The carton images come in black, blue and white backgrounds for each of reflect,
                ' crack, transmit and rear, giving twelve keys per lot.
                dic.Remove(String.Format("cartonReflectImageBlack{0}.jog", typ)) 'カートン 反射黒背画像
                dic.Remove(String.Format("cartonReflectImageBlue{0}.jog", typ)) 'カートン 反射青背画像
                dic.Remove(String.Format("cartonReflectImageWhite{0}.jog", typ)) 'カートン 反射白背画像
                dic.Remove(String.Format("cartonCrackImageBlack{0}.jog", typ)) 'カートン 割れ黒背画像
                dic.Remove(String.Format("cartonCrackImageBlue{0}.jog", typ)) 'カートン 割れ青背画像
                dic.Remove(String.Format("cartonCrackImageWhite{0}.jog", typ)) 'カートン 割れ白背画像
                dic.Remove(String.Format("cartonTransImageBlack{0}.jog", typ)) 'カートン 透過黒背画像
                dic.Remove(String.Format("cartonTransImageBlue{0}.jog", typ)) 'カートン 透過青背画像
                dic.Remove(String.Format("cartonTransImageWhite{0}.jog", typ)) 'カートン 透過白背画像
                dic.Remove(String.Format("cartonRearImageBlack{0}.jog", typ)) 'カートン 裏黒背画像
                dic.Remove(String.Format("cartonRearImageBlue{0}.jog", typ)) 'カートン 裏青背画像
                dic.Remove(String.Format("cartonRearImageWhite{0}.jog", typ)) 'カートン 裏白背画像

            Next

            '米の種類
            dic.Remove("米の種類")

        Catch ex As Exception

            ' Entries removed before the exception stay removed, so a False result can leave the
            ' dictionary partly cleared.
            Console.WriteLine(ex.Message)
            ' Only the message and stack are written; the caller learns of the failure solely
            ' through the False result.
            Console.WriteLine(ex.StackTrace)

            Return False
        End Try

        ' Reaching this line means every lookup and removal in the Try succeeded, including the
        ' final removal of 米の種類.
        Return True

    End Function

    '===========================================
    '   画像ファイルを受信URIから取得して保存する
    '   
    '   引数: nKaisu:回数 nSyurui:画像種別
    '   戻値: True:成功 False:失敗
    '   機能:
    '   備考:
    '===========================================
    Public Function Gazou_Save_Jpeg_ByURI(ByVal nKaisu As Integer, ByVal nSyurui As Integer) As Boolean

        ' The path is built outside the Try. When m_nBeishu is not 1 to 3 it is "", and that empty
        ' path is what gets passed to the download.
        Dim strPath As String = Get_Gazou_Path(nKaisu, nSyurui)
        ' The last receipt URI is read once and used both for the download and for both log lines,
        ' so the logged source matches what was requested.
        Dim strUri As String = Class_LAN.GetLastReceipURI()


        ' Only the download call is guarded; the path and URI lookups above run before the Try and
        ' are not caught here.
        Try

            '画像ファイルを取得
            If Not Class_LAN.Communication_GetGazouFile(nKaisu, nSyurui, strUri, strPath, 10) Then
                ' A False return from the download is treated the same as an exception: one NG
                ' line and a False result.
                Console.WriteLine(String.Format("Gazou_Save_Jpeg_ByURI: [NG]{0} to {1}", strUri, strPath))
                Return False
            End If

        Catch ex As Exception
            ' An exception logs the same NG line as a refused download, and the exception text
            ' itself is not written.
            Console.WriteLine(String.Format("Gazou_Save_Jpeg_ByURI: [NG]{0} to {1}", strUri, strPath))
            Return False
        End Try

        ' The OK line is written only after the download call returned True.
        Console.WriteLine(String.Format("Gazou_Save_Jpeg_ByURI: [OK]{0} to {1}", strUri, strPath))


        Return True

    End Function

    '===========================================
    '   ディクショナリの内容をデータベースに保存する
    '   
    '   引数: dic:判別結果を格納したディクショナリ
    '   戻値:
    '   機能:
    '   備考:
    '===========================================
    Public Function Gazou_DB_Save(ByRef dic As Class_Dictionary) As Boolean

        ' Each of the three SQL strings is used by just one grain-type case below.
        Dim strConnection As String
        Dim strPath As String
        Dim strTable As String
        Dim cate As ADOX.Catalog
        ' Starts as Nothing so the Finally block can tell whether a connection was ever created,
        ' including when the grain-type switch returns early.
        Dim con As ADODB.Connection = Nothing
        Dim col As ADOX.Column
        Dim key As ADOX.Key
        Dim rst As ADODB.Recordset

        Dim sqlFijMain As String
        Dim sqlFijMain1 As String
        Dim sqlFijMain2 As String

        Try

            '詳細データベースのパスを取得
            strPath = GetDatailPath(m_nSoftNo, m_nSampleNo)

            ' The grain type picks the database file and the image table. Any other value returns
            ' True without writing anything.
            Select Case m_nBeishu
                Case 1
                    strPath = strPath & "\BDetail.mdb"
                    strTable = "BGazou"
                Case 2
                    strPath = strPath & "\WDetail.mdb"
                    strTable = "WGazou"
                Case 3
                    strPath = strPath & "\JDetail.mdb"
                    strTable = "JGazou"
                Case Else
                    Return True
            End Select

            '接続文字列
            strConnection = String.Format("provider=Microsoft.ACE.OLEDB.12.0; Data Source={0};", strPath)


            con = New ADODB.Connection
            ' No file is created here. The detail database is expected to exist already from
            ' Save_Detail, and the open fails into the outer Catch if it does not. Because
            ' Save_Detail deletes and recreates the file, running it after this method discards
            ' the image table written here.
            con.Open(strConnection)

            ' Any failure while building the table, such as the table already being in the file,
            ' is only logged here. The recordset below then opens whatever table the file already
            ' holds.
            Try

                cate = New ADOX.Catalog
                ' The catalog works through the same connection the recordset uses later, so the
                ' table it appends is visible to that recordset.
                cate.ActiveConnection = con     '接続定義

                '画像テーブルの追加
                Dim tbl As New ADOX.Table
                ' The table name is BGazou, WGazou or JGazou, matching the database file chosen
                ' above.
                tbl.Name = strTable    'テーブル名

                '画像テーブルの列定義
                cate.Tables.Append(tbl)

                '画像テーブル－項目追加
                col = New ADOX.Column
                ' GazouNo is numbered by the database, so the loop below only sets Syubetu.
                col.Name = "GazouNo"
                ' The column is given its catalog before the provider-specific Autoincrement
                ' property is set, the same order Save_Detail uses for its ID column.
                col.Type = ADOX.DataTypeEnum.adInteger
                col.ParentCatalog = cate
                col.Properties("Autoincrement").Value = True
                cate.Tables(strTable).Columns.Append(col,
                                                        ADOX.DataTypeEnum.adVarWChar, 0)

                With cate.Tables(strTable).Columns
                    ' Syubetu receives each grain's Hanbetsu code from the dictionary; it is the
                    ' only column the save loop fills.
                    .Append("Syubetu", ADOX.DataTypeEnum.adInteger, 0)
                End With

                '画像テーブル－キーの追加
                key = New ADOX.Key
                ' The primary key is on GazouNo alone, so rows with the same Syubetu can repeat.
                key.Name = "PrimaryKey"             'Primaryキー名
                key.Type = ADOX.KeyTypeEnum.adKeyPrimary     'Primaryキー
                key.RelatedTable = strTable         'テーブル名
                key.Columns.Append("GazouNo",
                                    ADOX.DataTypeEnum.adVarWChar, 0)
                cate.Tables(strTable).Keys.Append(key)

            Catch ex As Exception

                ' Logged and ignored, so a second call on the same file, where the table already
                ' exists, still goes on to append rows.
                Console.WriteLine(ex.Message)
                Console.WriteLine(ex.StackTrace)

            End Try

            ' A new recordset is made for each open; the same variable is reassigned again for the
            ' main-table update.
            rst = New ADODB.Recordset

            rst.Open(strTable, con, ADODB.CursorTypeEnum.adOpenKeyset,
                        ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTable)

            ' Starts at 1 to match the Hanbetsu1, Hanbetsu2 keys Get_Detail adds. Unlike
            ' Save_Detail, this loop does not read Count.
            Dim index As Integer = 1
            ' Reads Hanbetsu1, Hanbetsu2 and so on in order and stops at the first empty value, so
            ' the numbering must run unbroken from 1. A gap drops every later entry. A non-numeric
            ' value makes CInt throw, and the outer handler then returns False, but the rows
            ' already updated stay stored.
            Do While dic("Hanbetsu" & CStr(index)) <> ""
                ' Each call appends new rows. Nothing in this method clears rows written by an
                ' earlier call for the same sample.
                rst.AddNew()
                ' For example, if Get_Detail stored Hanbetsu1 as 4, the first new row gets Syubetu
                ' 4 and a GazouNo chosen by the database.
                rst.Fields("Syubetu").Value = CInt(dic("Hanbetsu" & CStr(index)))
                rst.Update()
                ' The key after the last stored one ends the loop through the empty-value test
                ' above.
                index += 1
            Loop

            ' Closed before the variable is reused, so the detail-table recordset is released
            ' ahead of the main-table update.
            rst.Close()

            ' The five received-image flags go to the main-table row for this soft and sample
            ' number. m_bGazou1 to m_bGazou5 map to 表反射, 表胴割, 表透過, 厚み and 裏, in that order. The
            ' row must already exist, because the fields are set without AddNew.
            Select Case m_nBeishu
                Case 1
                    ' The WHERE clause selects the single main-table row for this soft number and
                    ' sample number, the same row Save_Detail marks as having feature data.
                    sqlFijMain1 = String.Format("SELECT * FROM TDB_Main WHERE ソフトNo={0} AND サンプルNo={1};",
                                     m_nSoftNo, m_nSampleNo)
                    rst = New ADODB.Recordset
                    ' The main-table update goes through mCn4, mCn2 or mCn6 by grain type, not
                    ' through the connection opened on the detail file above.
                    rst.Open(sqlFijMain1, mCn4, ADODB.CursorTypeEnum.adOpenDynamic,
                                   ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)
                    '米分析データ設定
                    rst.Fields("受信項目表反射").Value = m_bGazou1
                    rst.Fields("受信項目表胴割").Value = m_bGazou2
                    rst.Fields("受信項目表透過").Value = m_bGazou3
                    rst.Fields("受信項目厚み").Value = m_bGazou4
                    rst.Fields("受信項目裏").Value = m_bGazou5

                    ' If the SELECT found no row, setting the fields throws, and the method
                    ' returns False even though the image rows above are already stored.
                    rst.Update()
                    rst.Close()
                Case 2
                    sqlFijMain2 = String.Format("SELECT * FROM TDW_Main WHERE ソフトNo={0} AND サンプルNo={1};",
                                     m_nSoftNo, m_nSampleNo)
                    rst = New ADODB.Recordset
                    ' Same update as the type 1 case, but against TDW_Main through mCn2.
                    rst.Open(sqlFijMain2, mCn2, ADODB.CursorTypeEnum.adOpenDynamic,
                                   ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)
                    rst.Fields("受信項目表反射").Value = m_bGazou1
                    rst.Fields("受信項目表胴割").Value = m_bGazou2
                    rst.Fields("受信項目表透過").Value = m_bGazou3
                    rst.Fields("受信項目厚み").Value = m_bGazou4
                    rst.Fields("受信項目裏").Value = m_bGazou5
                    rst.Update()
                    rst.Close()
                Case 3
                    sqlFijMain = String.Format("SELECT * FROM TDJ_Main WHERE ソフトNo={0} AND サンプルNo={1};",
                                     m_nSoftNo, m_nSampleNo)
                    rst = New ADODB.Recordset
                    ' Same update as the type 1 case, but against TDJ_Main through mCn6.
                    rst.Open(sqlFijMain, mCn6, ADODB.CursorTypeEnum.adOpenDynamic,
                                   ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)
                    rst.Fields("受信項目表反射").Value = m_bGazou1
                    rst.Fields("受信項目表胴割").Value = m_bGazou2
                    rst.Fields("受信項目表透過").Value = m_bGazou3
                    rst.Fields("受信項目厚み").Value = m_bGazou4
                    rst.Fields("受信項目裏").Value = m_bGazou5
                    rst.Update()
                    rst.Close()
            End Select

        Catch ex As Exception

            Console.WriteLine(ex.Message)
            Console.WriteLine(ex.StackTrace)

            Return False
        Finally
            ' Runs after the Return in the Catch as well, so the detail-file connection is closed
            ' on every path once it is open. The main-table connections are never closed by this
            ' method.
            If con IsNot Nothing AndAlso con.State = ADODB.ObjectStateEnum.adStateOpen Then con.Close()
        End Try


        ' Reached when the image rows and, for types 1 to 3, the main-table flags were all
        ' written.
        Return True
    End Function

    '====================================================
    '   画像ファイル削除
    '
    '   引数:
    '   戻値:
    '   機能:
    '   備考:
    '====================================================
    Public Sub Del_GazouFile(ByVal nKaisu As Integer, ByVal nSyurui As Integer)

        Dim strPath As String

        '画像ファイルのパス生成
        strPath = Get_Gazou_Path(nKaisu, nSyurui)

        '指定パスに画像ファイルが残っていたら削除
        If Len(Dir(strPath)) > 0 Then
            ' Removes the same file Gazou_Save_Jpeg_ByURI downloads for this pass count and image
            ' type, since both build the path through Get_Gazou_Path.
            Kill(strPath)
            Exit Sub
        End If

    End Sub

    '==============================================================
    '   画像ファイルのパス生成
    '
    '   引数: 回数、画像種別
    '   戻値: ファイルパス
    '   機能: 
    '   備考: なし
    '==============================================================
    Public Function Get_Gazou_Path(ByVal nKaisu As Integer, ByVal nSyurui As Integer) As String

        Dim strPath As String

        ' Any other grain type returns "" and no path.
        Select Case m_nBeishu
            Case 1
                ' The trailing B, W or J is a file-name prefix, not a folder, so image files sit
                ' directly in the detail folder beside the matching Detail.mdb file.
                strPath = Module_Panda.GetDatailPath(m_nSoftNo, m_nSampleNo) & "\B"
            Case 2
                strPath = Module_Panda.GetDatailPath(m_nSoftNo, m_nSampleNo) & "\W"
            Case 3
                strPath = Module_Panda.GetDatailPath(m_nSoftNo, m_nSampleNo) & "\J"
            Case Else
                ' Callers pass this empty string on unchanged, so the download and delete methods
                ' then work with an empty path.
                Return ""
        End Select

        ' A count of 0 is treated as the first pass, so 0 and 1 give the same file.
        If nKaisu = 0 Then nKaisu = 1

        ' For example, grain type 2 with nKaisu 0 and nSyurui 3 gives "<detail folder>\W_1_3.jpg".
        Return String.Format("{0}_{1}_{2}.jpg", strPath, nKaisu, nSyurui)

    End Function


End Class
