' Decodes one fixed-layout binary measurement record into named text entries in a
' Class_Dictionary, returning False when the buffer is too short or any step throws. The caller's
' nKaisu decides how many 45-byte per-run blocks are read. A value of -1 probes up to three blocks
' by their grain counts, 1 reads none, and any other value reads one. Decoding then follows the
' buffer in order: the header, one of three grain-type branches over offsets 35-197 chosen by the
' 米の種類 entry, statistics and four 60-bin histograms up to offset 710, per-run blocks from 711, and
' file-presence bit flags at 846-864. Fields the record does not carry are written as fixed
' placeholder entries at the end.
Imports System.Data.SqlClient


Partial Public Class Class_kokuryu

    ''' <summary>
    ''' 解析結果を受信して解析する
    ''' </summary>
    ''' <param name="buf">解析データ</param>
    ''' <param name="dic">結果格納先</param>
    ''' <param name="nKaisu">解析が実施された頻度（-1:3回連続解析</param>
    ''' <returns>True/False</returns>
    ''' <remarks></remarks>
    Public Function Analyze_Result(ByRef buf() As Byte, ByRef dic As Class_Dictionary, ByVal nKaisu As Integer, Optional ByVal bIkkatsu As Boolean = False) As Boolean

        ' Everything runs inside this Try, the length checks included. A Nothing buf, an index
        ' past the end of buf, or an exception from the helpers or from dic.Add all end in the
        ' Catch below, which returns False. Entries already added to dic before the exception stay
        ' there, so a False return can leave dic partly filled rather than empty. Callers that
        ' reuse dic after a failure must clear it themselves.
        Try

            ' When the caller names the run (nKaisu 0 or above), the buffer must hold at least 755
            ' bytes, indices 0 to 754. That is exactly enough for the header, the grain-type
            ' fields, the histograms ending at 710 and one per-run block. That block's last value
            ' is read at nPos+42 and nPos+43 with nPos 711, which are bytes 753-754.
            If nKaisu >= 0 And buf.Length < 755 Then
                ' Rejecting here happens before any dic.Add, so on this path dic is left exactly
                ' as the caller passed it.
                Return False
            End If

            ' Bulk mode (any negative nKaisu) is measured against IKKATSU_ONE_DATA_SIZE instead of
            ' 755. The check above never applies to it, because that check requires nKaisu >= 0.
            If nKaisu < 0 And buf.Length < IKKATSU_ONE_DATA_SIZE Then
                Return False
            End If

            '平均回数判定（nKaisu=-1 の時は最大値を抜き出し切り捨て判定）
            Dim nHeikinMax As Integer = 0

            ' Only -1 triggers probing of the per-run blocks. Any other negative value falls to
            ' the Else below, gets nHeikinMax 1 and keeps its own number, so nKaisu -2 yields one
            ' block under the prefix 個別-2_ and adds no average-count entries.
            If nKaisu = -1 Then
                ' Offset 711 is the first per-run block's grain count. It is the same field the
                ' loop near the end reads as 測定粒数 when nPos is 711. A zero here means the record
                ' carries no per-run data.
                Dim wNum01 As Int16 = ByteToInt16(buf, 711, True)
                ' The Int16 is turned into text and compared with 0, which Visual Basic resolves
                ' as a numeric comparison, so any non-zero count means that run has data. The
                ' checks nest: block two is probed only when block one is non-zero, and block
                ' three only when block two is. Counts of 10, 0 and 10 therefore give one run, not
                ' two.
                If wNum01.ToString <> 0 Then
                    ' The second block's grain count sits at 756 = 711 + 45, one block stride
                    ' after the first.
                    Dim wNum02 As Int16 = ByteToInt16(buf, 756, True)
                    If wNum02.ToString <> 0 Then
                        ' The third block's grain count sits at 801 = 711 + 2 * 45, so probing it
                        ' needs the buffer to reach offset 802.
                        Dim wNum03 As Int16 = ByteToInt16(buf, 801, True)
                        ' All three counts are non-zero, so three blocks are read. For example,
                        ' counts of 120, 118 and 121 give nHeikinMax 3, and the loop near the end
                        ' runs i = 1 to 3 over offsets 711, 756 and 801.
                        If wNum03.ToString <> 0 Then
                            ' nKaisu is reset to 1 in every branch of the probe, so the loop below
                            ' numbers the blocks from 個別1_ upward and the incoming -1 is not kept.
                            nKaisu = 1
                            ' nHeikinMax becomes the number of per-run blocks the loop decodes,
                            ' always starting at offset 711.
                            nHeikinMax = 3
                            ' Both average-count entries always get the same value. They are added
                            ' only on this bulk path and never when nKaisu is 0 or above.
                            dic.Add("総平均回数", "3")
                            dic.Add("現平均回数", "3")
                        Else
                            ' The third count is zero, so two blocks are read: i = 1 to 2 at
                            ' offsets 711 and 756. Block three is ignored even if its other bytes
                            ' are non-zero.
                            nKaisu = 1
                            nHeikinMax = 2
                            dic.Add("総平均回数", "2")
                            dic.Add("現平均回数", "2")
                        End If
                    Else
                        ' The second count is zero, so only one block (711) is read, whatever the
                        ' third block holds.
                        nKaisu = 1
                        nHeikinMax = 1
                        dic.Add("総平均回数", "1")
                        dic.Add("現平均回数", "1")
                    End If
                Else
                    ' The first count is zero, so nHeikinMax 0 means no per-run block is decoded
                    ' and the 個別1_ entries are copied from the main fields further down. The
                    ' average-count entries are still written as "1", not "0", on this path.
                    nKaisu = 1
                    nHeikinMax = 0
                    dic.Add("総平均回数", "1")
                    dic.Add("現平均回数", "1")
                End If
            Else
                ' With caller-supplied values, 1 means the main fields stand for run 1 and no
                ' block is read. Any other non-negative value reads one block at offset 711 under
                ' the prefix 個別{nKaisu}_, so nKaisu 2 gives 個別2_測定粒数 and the rest. 0 gives 個別0_
                ' keys.
                If nKaisu = 1 Then nHeikinMax = 0 Else nHeikinMax = 1
            End If

            'ヘッダー部分解析
            ' 機体番号
            dic.Add("機体番号", Format(ByteToInt32(buf, 1, True), "00000000"))
            ' 型式
            dic.Add("型式", "RGQI100B")

            ' 受付番号
            dic.Add("受付番号", Format(ByteToInt32(buf, 5, True), "00000000"))
            ' メーカー
            dic.Add("メーカー", "galdatia")

            ' 受付コード
            '
            ' 測定画面側で「受付コード」チェックを外すと
            ' パソコンのステータス画面に受付コードを表示させないらしい
            If frmMainSokutei.chkCode.Checked = True Then
                ' This entry is added only while the measurement form's checkbox is ticked at call
                ' time, so consumers must cope with the key being absent. The two Int32 header
                ' fields at 1 and 5 end at byte 8, and the date starts at 21. This text field
                ' therefore sits in the 12 bytes from 9 to 20.
                dic.Add("受付コード", ByteToStr(buf, 9, 12))
            End If
            ' 測定日付
            dic.Add("測定日付", String.Format("{0}/{1}/{2} {3}:{4}:{5}", _
                                            ByteToInt16(buf, 21, True), _
                                            buf(23), buf(24), buf(25), buf(26), _
                                            buf(27)))
            ' 測定粒数
            dic.Add("測定粒数", ByteToInt16(buf, 28, True).ToString)
            ' 米の種類（0 始まりなので +1）
            dic.Add("米の種類", (buf(30) + 1).ToString)
            ' 検量線番号（一括時は 0 始まりなので +1）
            If bIkkatsu = True Then
                ' In bulk mode the stored calibration index is 0-based, so a raw 0 becomes "1" and
                ' a raw 3 becomes "4".
                dic.Add("検量線番号", (buf(31) + 1).ToString)
            Else
                ' Outside bulk mode the byte is stored unchanged, so the same raw 3 gives "3"
                ' here. The two modes therefore produce different text for identical bytes.
                dic.Add("検量線番号", buf(31).ToString)
            End If

            ' 検査機フラグ
            dic.Add("検査機フラグ", buf(32).ToString)

            ' 画像圧縮フラグ
            dic.Add("画像圧縮フラグ", IIf(buf(33) = 0, "False", "True"))

            ' 胴割測定有無
            dic.Add("胴割測定有無", IIf(buf(34) = 0, "False", "True"))

            ' With no per-run blocks (nHeikinMax 0), the whole measurement is treated as run 1.
            ' The header grain count at 28 becomes 個別1_測定粒数, the same key the per-run loop would
            ' write from offset 711. Each grain-type branch copies its 個別1_ fields under the same
            ' rule. The loop only runs when nHeikinMax > 0, so each 個別1_ key is written by at most
            ' one of the two paths and never twice.
            If nHeikinMax = 0 Then
                dic.Add("個別1_測定粒数", ByteToInt16(buf, 28, True).ToString)
            End If
            '米の判定（白米:0 / 精米:1 / 小麦:2 / 蕎麦:3） ※「米の種類」にて+1
            If dic("米の種類") = "1" Then
                '米の計測値
                ' 検査機ビュー
                ' 重量比または粒数比
                ' 米鑑定
                ' 整粒重比
                dic.Add("主整粒重比", Format(ByteToInt16(buf, 35, True) / 100, "#0.0"))
                ' 着色粒重比
                dic.Add("主着色粒重比", Format(ByteToInt16(buf, 37, True) / 100, "#0.0"))
                ' 死米重比
                dic.Add("主死米重比", Format(ByteToInt16(buf, 39, True) / 100, "#0.0"))
                ' 胴割粒重比
                dic.Add("主胴割粒重比", Format(ByteToInt16(buf, 41, True) / 100, "#0.0"))
                ' 砕粒重比
                dic.Add("主砕粒重比", Format(ByteToInt16(buf, 43, True) / 100, "#0.0"))
                ' 白未熟重比
                dic.Add("主白未熟重比", Format(ByteToInt16(buf, 45, True) / 100, "#0.0"))
                ' その他重比
                dic.Add("主その他重比", Format(ByteToInt16(buf, 47, True) / 100, "#0.0"))
                ' 整粒
                dic.Add("米鑑定_整粒", Format(ByteToInt16(buf, 35, True) / 100, "#0.0"))
                ' 着色粒
                dic.Add("米鑑定_着色粒", Format(ByteToInt16(buf, 37, True) / 100, "#0.0"))
                ' 死米
                dic.Add("米鑑定_死米", Format(ByteToInt16(buf, 39, True) / 100, "#0.0"))
                ' 胴割粒
                dic.Add("米鑑定_胴割粒", Format(ByteToInt16(buf, 41, True) / 100, "#0.0"))
                ' 砕粒
                dic.Add("米鑑定_砕粒", Format(ByteToInt16(buf, 43, True) / 100, "#0.0"))
                ' 白未熟粒
                dic.Add("米鑑定_白未熟粒", Format(ByteToInt16(buf, 45, True) / 100, "#0.0"))
                ' その他
                dic.Add("米鑑定_その他", Format(ByteToInt16(buf, 47, True) / 100, "#0.0"))
                '異種穀粒
                dic.Add("米鑑定_異種穀粒", "0")
                '異物
                dic.Add("米鑑定_異物", "0")

                ' Rice run-1 weight ratios, in plain and 米鑑定_ form, are copied from the main block
                ' at 35-47 under the same names the loop builds from strKey 個別1_. Consumers
                ' therefore read 個別1_ keys the same way whether or not blocks were sent. For
                ' example, a raw 8523 at offset 35 becomes "85.2" for 主整粒重比, 米鑑定_整粒, 個別1_主整粒重比 and
                ' 米鑑定_個別1_整粒.
                If nHeikinMax = 0 Then
                    ' 整粒重比
                    dic.Add("個別1_主整粒重比", Format(ByteToInt16(buf, 35, True) / 100, "#0.0"))
                    ' 着色粒重比
                    dic.Add("個別1_主着色粒重比", Format(ByteToInt16(buf, 37, True) / 100, "#0.0"))
                    ' 死米重比
                    dic.Add("個別1_主死米重比", Format(ByteToInt16(buf, 39, True) / 100, "#0.0"))
                    ' 胴割粒重比
                    dic.Add("個別1_主胴割粒重比", Format(ByteToInt16(buf, 41, True) / 100, "#0.0"))
                    ' 砕粒重比
                    dic.Add("個別1_主砕粒重比", Format(ByteToInt16(buf, 43, True) / 100, "#0.0"))
                    ' 白未熟重比
                    dic.Add("個別1_主白未熟重比", Format(ByteToInt16(buf, 45, True) / 100, "#0.0"))
                    ' その他重比
                    dic.Add("個別1_主その他重比", Format(ByteToInt16(buf, 47, True) / 100, "#0.0"))
                    ' 整粒
                    dic.Add("米鑑定_個別1_整粒", Format(ByteToInt16(buf, 35, True) / 100, "#0.0"))
                    ' 着色粒
                    dic.Add("米鑑定_個別1_着色粒", Format(ByteToInt16(buf, 37, True) / 100, "#0.0"))
                    ' 死米
                    dic.Add("米鑑定_個別1_死米", Format(ByteToInt16(buf, 39, True) / 100, "#0.0"))
                    ' 胴割粒
                    dic.Add("米鑑定_個別1_胴割粒", Format(ByteToInt16(buf, 41, True) / 100, "#0.0"))
                    ' 砕粒
                    dic.Add("米鑑定_個別1_砕粒", Format(ByteToInt16(buf, 43, True) / 100, "#0.0"))
                    ' 白未熟粒
                    dic.Add("米鑑定_個別1_白未熟粒", Format(ByteToInt16(buf, 45, True) / 100, "#0.0"))
                    ' その他
                    dic.Add("米鑑定_個別1_その他", Format(ByteToInt16(buf, 47, True) / 100, "#0.0"))
                End If

                ' 中整粒重比
                dic.Add("中整粒重比", Format(ByteToInt16(buf, 49, True) / 100, "#0.0"))
                ' 中未熟粒重比
                dic.Add("中未熟粒重比", Format(ByteToInt16(buf, 51, True) / 100, "#0.0"))
                ' 中被害粒重比
                dic.Add("中被害粒重比", Format(ByteToInt16(buf, 53, True) / 100, "#0.0"))
                ' 中死米重比
                dic.Add("中死米重比", Format(ByteToInt16(buf, 55, True) / 100, "#0.0"))
                ' 中着色粒重比
                dic.Add("中着色粒重比", Format(ByteToInt16(buf, 57, True) / 100, "#0.0"))
                ' 中胴割粒重比
                dic.Add("中胴割粒重比", Format(ByteToInt16(buf, 59, True) / 100, "#0.0"))
                ' 中整粒重比
                dic.Add("中整粒重比", Format(ByteToInt16(buf, 49, True) / 100, "#0.0"))
                ' 中未熟粒重比
                dic.Add("中未熟粒重比", Format(ByteToInt16(buf, 51, True) / 100, "#0.0"))
                ' 中被害粒重比
                dic.Add("中被害粒重比", Format(ByteToInt16(buf, 53, True) / 100, "#0.0"))
                ' 中死米重比
                dic.Add("中死米重比", Format(ByteToInt16(buf, 55, True) / 100, "#0.0"))
                ' 中着色粒重比
                dic.Add("中着色粒重比", Format(ByteToInt16(buf, 57, True) / 100, "#0.0"))
                ' 中胴割粒重比
                dic.Add("中胴割粒重比", Format(ByteToInt16(buf, 59, True) / 100, "#0.0"))
                ' 整粒重比
                dic.Add("整粒重比", Format(ByteToInt16(buf, 61, True) / 100, "#0.0"))
                ' 乳白粒重比
                dic.Add("乳白粒重比", Format(ByteToInt16(buf, 63, True) / 100, "#0.0"))
                ' 基部未熟粒重比
                dic.Add("基部未熟粒重比", Format(ByteToInt16(buf, 65, True) / 100, "#0.0"))
                ' 背腹白粒重比
                dic.Add("背腹白粒重比", Format(ByteToInt16(buf, 67, True) / 100, "#0.0"))
                ' 青未熟粒重比
                dic.Add("青未熟粒重比", Format(ByteToInt16(buf, 69, True) / 100, "#0.0"))
                ' その他未熟粒重比
                dic.Add("その他未熟粒重比", Format(ByteToInt16(buf, 71, True) / 100, "#0.0"))
                ' 砕粒重比
                dic.Add("砕粒重比", Format(ByteToInt16(buf, 73, True) / 100, "#0.0"))
                ' その他被害粒重比
                dic.Add("その他被害粒重比", Format(ByteToInt16(buf, 75, True) / 100, "#0.0"))
                ' 青死米重比
                dic.Add("青死米重比", Format(ByteToInt16(buf, 77, True) / 100, "#0.0"))
                ' 白死米重比
                dic.Add("白死米重比", Format(ByteToInt16(buf, 79, True) / 100, "#0.0"))
                ' 全面着色粒重比
                dic.Add("全面着色粒重比", Format(ByteToInt16(buf, 81, True) / 100, "#0.0"))
                ' 部分着色粒重比
                dic.Add("部分着色粒重比", Format(ByteToInt16(buf, 83, True) / 100, "#0.0"))
                ' 胴割粒重比
                dic.Add("胴割粒重比", Format(ByteToInt16(buf, 85, True) / 100, "#0.0"))
                ' 主整粒粒比
                dic.Add("主整粒粒比", Format(ByteToInt16(buf, 91, True) / 100, "#0.0"))
                ' 主着色粒粒比
                dic.Add("主着色粒粒比", Format(ByteToInt16(buf, 93, True) / 100, "#0.0"))
                ' 主死米粒比
                dic.Add("主死米粒比", Format(ByteToInt16(buf, 95, True) / 100, "#0.0"))
                ' 主胴割粒粒比
                dic.Add("主胴割粒粒比", Format(ByteToInt16(buf, 97, True) / 100, "#0.0"))
                ' 主砕粒粒比
                dic.Add("主砕粒粒比", Format(ByteToInt16(buf, 99, True) / 100, "#0.0"))
                ' 主白未熟粒比
                dic.Add("主白未熟粒比", Format(ByteToInt16(buf, 101, True) / 100, "#0.0"))
                ' 主その他粒比
                dic.Add("主その他粒比", Format(ByteToInt16(buf, 103, True) / 100, "#0.0"))

                ' Rice grain-count ratios at 91-103 are copied for run 1 the same way. Offsets 87
                ' and 89, between the detail weight ratios ending at 85 and this group, are not
                ' read by the rice branch.
                If nHeikinMax = 0 Then
                    ' 主整粒粒比
                    dic.Add("個別1_主整粒粒比", Format(ByteToInt16(buf, 91, True) / 100, "#0.0"))
                    ' 主着色粒粒比
                    dic.Add("個別1_主着色粒粒比", Format(ByteToInt16(buf, 93, True) / 100, "#0.0"))
                    ' 主死米粒比
                    dic.Add("個別1_主死米粒比", Format(ByteToInt16(buf, 95, True) / 100, "#0.0"))
                    ' 主胴割粒粒比
                    dic.Add("個別1_主胴割粒粒比", Format(ByteToInt16(buf, 97, True) / 100, "#0.0"))
                    ' 主砕粒粒比
                    dic.Add("個別1_主砕粒粒比", Format(ByteToInt16(buf, 99, True) / 100, "#0.0"))
                    ' 主白未熟粒比
                    dic.Add("個別1_主白未熟粒比", Format(ByteToInt16(buf, 101, True) / 100, "#0.0"))
                    ' 主その他粒比
                    dic.Add("個別1_主その他粒比", Format(ByteToInt16(buf, 103, True) / 100, "#0.0"))
                End If
                ' 中整粒粒比
                dic.Add("中整粒粒比", Format(ByteToInt16(buf, 105, True) / 100, "#0.0"))
                ' 中未熟粒粒比
                dic.Add("中未熟粒粒比", Format(ByteToInt16(buf, 107, True) / 100, "#0.0"))
                ' 中被害粒粒比
                dic.Add("中被害粒粒比", Format(ByteToInt16(buf, 109, True) / 100, "#0.0"))
                ' 中死米粒比
                dic.Add("中死米粒比", Format(ByteToInt16(buf, 111, True) / 100, "#0.0"))
                ' 中着色粒粒比
                dic.Add("中着色粒粒比", Format(ByteToInt16(buf, 113, True) / 100, "#0.0"))
                ' 中胴割粒粒比
                dic.Add("中胴割粒粒比", Format(ByteToInt16(buf, 115, True) / 100, "#0.0"))
                ' 整粒粒比
                dic.Add("整粒粒比", Format(ByteToInt16(buf, 117, True) / 100, "#0.0"))
                ' 乳白粒粒比
                dic.Add("乳白粒粒比", Format(ByteToInt16(buf, 119, True) / 100, "#0.0"))
                ' 基部未熟粒粒比
                dic.Add("基部未熟粒粒比", Format(ByteToInt16(buf, 121, True) / 100, "#0.0"))
                ' 背腹白粒粒比
                dic.Add("背腹白粒粒比", Format(ByteToInt16(buf, 123, True) / 100, "#0.0"))
                ' 青未熟粒粒比
                dic.Add("青未熟粒粒比", Format(ByteToInt16(buf, 125, True) / 100, "#0.0"))
                ' その他未熟粒粒比
                dic.Add("その他未熟粒粒比", Format(ByteToInt16(buf, 127, True) / 100, "#0.0"))
                ' 砕粒粒比
                dic.Add("砕粒粒比", Format(ByteToInt16(buf, 129, True) / 100, "#0.0"))
                ' その他被害粒粒比
                dic.Add("その他被害粒粒比", Format(ByteToInt16(buf, 131, True) / 100, "#0.0"))
                ' 青死米粒比
                dic.Add("青死米粒比", Format(ByteToInt16(buf, 133, True) / 100, "#0.0"))
                ' 白死米粒比
                dic.Add("白死米粒比", Format(ByteToInt16(buf, 135, True) / 100, "#0.0"))
                ' 全面着色粒粒比
                dic.Add("全面着色粒粒比", Format(ByteToInt16(buf, 137, True) / 100, "#0.0"))
                ' 部分着色粒粒比
                dic.Add("部分着色粒粒比", Format(ByteToInt16(buf, 139, True) / 100, "#0.0"))
                ' 胴割粒粒比
                dic.Add("胴割粒粒比", Format(ByteToInt16(buf, 141, True) / 100, "#0.0"))
                ' 主整粒
                dic.Add("主整粒", ByteToInt16(buf, 147, True))
                ' 主着色粒
                dic.Add("主着色粒", ByteToInt16(buf, 149, True))
                ' 主死米
                dic.Add("主死米", ByteToInt16(buf, 151, True))
                ' 主胴割粒
                dic.Add("主胴割粒", ByteToInt16(buf, 153, True))
                ' 主砕粒
                dic.Add("主砕粒", ByteToInt16(buf, 155, True))
                ' 主白未熟
                dic.Add("主白未熟", ByteToInt16(buf, 157, True))
                ' 主その他
                dic.Add("主その他", ByteToInt16(buf, 159, True))

                ' The raw grain counts at 147-159 are stored as the Int16 itself, neither divided
                ' by 100 nor formatted like the ratio fields, and the 個別1_ copies keep that form.
                ' A raw 412 stays 412.
                If nHeikinMax = 0 Then
                    ' 主整粒
                    dic.Add("個別1_主整粒", ByteToInt16(buf, 147, True))
                    ' 主着色粒
                    dic.Add("個別1_主着色粒", ByteToInt16(buf, 149, True))
                    ' 主死米
                    dic.Add("個別1_主死米", ByteToInt16(buf, 151, True))
                    ' 主胴割粒
                    dic.Add("個別1_主胴割粒", ByteToInt16(buf, 153, True))
                    ' 主砕粒
                    dic.Add("個別1_主砕粒", ByteToInt16(buf, 155, True))
                    ' 主白未熟
                    dic.Add("個別1_主白未熟", ByteToInt16(buf, 157, True))
                    ' 主その他
                    dic.Add("個別1_主その他", ByteToInt16(buf, 159, True))
                End If
                ' 中整粒
                dic.Add("中整粒", ByteToInt16(buf, 161, True))
                ' 中未熟粒
                dic.Add("中未熟粒", ByteToInt16(buf, 163, True))
                ' 中被害粒
                dic.Add("中被害粒", ByteToInt16(buf, 165, True))
                ' 中死米
                dic.Add("中死米", ByteToInt16(buf, 167, True))
                ' 中着色粒
                dic.Add("中着色粒", ByteToInt16(buf, 169, True))
                ' 中胴割粒
                dic.Add("中胴割粒", ByteToInt16(buf, 171, True))
                ' 整粒
                dic.Add("整粒", ByteToInt16(buf, 173, True))
                ' 乳白粒
                dic.Add("乳白粒", ByteToInt16(buf, 175, True))
                ' 基部未熟粒
                dic.Add("基部未熟粒", ByteToInt16(buf, 177, True))
                ' 背腹白粒
                dic.Add("背腹白粒", ByteToInt16(buf, 179, True))
                ' 青未熟粒
                dic.Add("青未熟粒", ByteToInt16(buf, 181, True))
                ' その他未熟粒
                dic.Add("その他未熟粒", ByteToInt16(buf, 183, True))
                ' 砕粒
                dic.Add("砕粒", ByteToInt16(buf, 185, True))
                ' その他被害粒
                dic.Add("その他被害粒", ByteToInt16(buf, 187, True))
                ' 青死米
                dic.Add("青死米", ByteToInt16(buf, 189, True))
                ' 白死米
                dic.Add("白死米", ByteToInt16(buf, 191, True))
                ' 全面着色粒
                dic.Add("全面着色粒", ByteToInt16(buf, 193, True))
                ' 部分着色粒
                dic.Add("部分着色粒", ByteToInt16(buf, 195, True))
                ' 胴割粒
                dic.Add("胴割粒", ByteToInt16(buf, 197, True))
            End If
            ' These are separate If blocks, not ElseIf. The 米の種類 entry holds one value, so at most
            ' one of the three branches runs. A value outside 1-3, that is a raw buf(30) of 3 or
            ' more, skips them all and leaves only the common fields. The wheat branch reads
            ' nothing at 35-47, 91-103 or 147-159, and gives 49-59, 61-83, 105-139 and 161-195
            ' meanings of its own.
            If dic("米の種類") = "2" Then
                '小麦の計測値
                ' 検査機ビュー
                ' 重量比または粒数比
                ' 米鑑定
                ' 中完全粒重比
                dic.Add("中完全粒重比", Format(ByteToInt16(buf, 49, True) / 100, "#0.0"))
                ' 中粉状質粒重比
                dic.Add("中粉状質粒重比", Format(ByteToInt16(buf, 51, True) / 100, "#0.0"))
                ' 中被害粒重比
                dic.Add("中被害粒重比", Format(ByteToInt16(buf, 53, True) / 100, "#0.0"))
                ' 中着色粒重比
                dic.Add("中着色粒重比", Format(ByteToInt16(buf, 55, True) / 100, "#0.0"))
                ' 中砕粒重比
                dic.Add("中砕粒重比", Format(ByteToInt16(buf, 57, True) / 100, "#0.0"))
                ' 中異種異物重比
                dic.Add("中異種異物重比", Format(ByteToInt16(buf, 59, True) / 100, "#0.0"))
                ' 完全粒
                dic.Add("米鑑定_完全粒", Format(ByteToInt16(buf, 49, True) / 100, "#0.0"))
                ' 粉状質粒
                dic.Add("米鑑定_粉状質粒", Format(ByteToInt16(buf, 51, True) / 100, "#0.0"))
                ' 被害粒
                dic.Add("米鑑定_被害粒", Format(ByteToInt16(buf, 53, True) / 100, "#0.0"))
                ' 着色粒
                dic.Add("米鑑定_着色粒", Format(ByteToInt16(buf, 55, True) / 100, "#0.0"))
                ' 砕粒
                dic.Add("米鑑定_砕粒", Format(ByteToInt16(buf, 57, True) / 100, "#0.0"))
                ' 異種異物
                dic.Add("米鑑定_異種異物", Format(ByteToInt16(buf, 59, True) / 100, "#0.0"))

                ' Wheat run-1 copies of the six 中 weight ratios at 49-59, in plain and 米鑑定_ form,
                ' are named exactly as the per-run loop names them with strKey 個別1_.
                If nHeikinMax = 0 Then
                    ' 中完全粒重比
                    dic.Add("個別1_中完全粒重比", Format(ByteToInt16(buf, 49, True) / 100, "#0.0"))
                    ' 中粉状質粒重比
                    dic.Add("個別1_中粉状質粒重比", Format(ByteToInt16(buf, 51, True) / 100, "#0.0"))
                    ' 中被害粒重比
                    dic.Add("個別1_中被害粒重比", Format(ByteToInt16(buf, 53, True) / 100, "#0.0"))
                    ' 中着色粒重比
                    dic.Add("個別1_中着色粒重比", Format(ByteToInt16(buf, 55, True) / 100, "#0.0"))
                    ' 中砕粒重比
                    dic.Add("個別1_中砕粒重比", Format(ByteToInt16(buf, 57, True) / 100, "#0.0"))
                    ' 中異種異物重比
                    dic.Add("個別1_中異種異物重比", Format(ByteToInt16(buf, 59, True) / 100, "#0.0"))
                    ' 完全粒
                    dic.Add("米鑑定_個別1_完全粒", Format(ByteToInt16(buf, 49, True) / 100, "#0.0"))
                    ' 粉状質粒
                    dic.Add("米鑑定_個別1_粉状質粒", Format(ByteToInt16(buf, 51, True) / 100, "#0.0"))
                    ' 被害粒
                    dic.Add("米鑑定_個別1_被害粒", Format(ByteToInt16(buf, 53, True) / 100, "#0.0"))
                    ' 着色粒
                    dic.Add("米鑑定_個別1_着色粒", Format(ByteToInt16(buf, 55, True) / 100, "#0.0"))
                    ' 砕粒
                    dic.Add("米鑑定_個別1_砕粒", Format(ByteToInt16(buf, 57, True) / 100, "#0.0"))
                    ' 異種異物
                    dic.Add("米鑑定_個別1_異種異物", Format(ByteToInt16(buf, 59, True) / 100, "#0.0"))
                End If

                ' 完全粒重比
                dic.Add("完全粒重比", Format(ByteToInt16(buf, 61, True) / 100, "#0.0"))
                ' 胴割粒重比
                dic.Add("胴割粒重比", Format(ByteToInt16(buf, 63, True) / 100, "#0.0"))
                ' 全粉状質粒重比
                dic.Add("全粉状質粒重比", Format(ByteToInt16(buf, 65, True) / 100, "#0.0"))
                ' 半粉状質粒重比
                dic.Add("半粉状質粒重比", Format(ByteToInt16(buf, 67, True) / 100, "#0.0"))
                ' 背腹白粒重比
                dic.Add("背腹白粒重比", Format(ByteToInt16(buf, 69, True) / 100, "#0.0"))
                ' 損傷粒重比
                dic.Add("損傷粒重比", Format(ByteToInt16(buf, 71, True) / 100, "#0.0"))
                ' その他被害粒重比
                dic.Add("その他被害粒重比", Format(ByteToInt16(buf, 73, True) / 100, "#0.0"))
                ' 部分着色粒重比
                dic.Add("部分着色粒重比", Format(ByteToInt16(buf, 75, True) / 100, "#0.0"))
                ' 全面着色粒重比
                dic.Add("全面着色粒重比", Format(ByteToInt16(buf, 77, True) / 100, "#0.0"))
                ' 砕粒重比
                dic.Add("砕粒重比", Format(ByteToInt16(buf, 79, True) / 100, "#0.0"))
                ' 異種重比
                dic.Add("異種重比", Format(ByteToInt16(buf, 81, True) / 100, "#0.0"))
                ' 異物重比
                dic.Add("異物重比", Format(ByteToInt16(buf, 83, True) / 100, "#0.0"))
                ' 中完全粒粒比
                dic.Add("中完全粒粒比", Format(ByteToInt16(buf, 105, True) / 100, "#0.0"))
                ' 中粉状質粒粒比
                dic.Add("中粉状質粒粒比", Format(ByteToInt16(buf, 107, True) / 100, "#0.0"))
                ' 中被害粒粒比
                dic.Add("中被害粒粒比", Format(ByteToInt16(buf, 109, True) / 100, "#0.0"))
                ' 中着色粒粒比
                dic.Add("中着色粒粒比", Format(ByteToInt16(buf, 111, True) / 100, "#0.0"))
                ' 中砕粒粒比
                dic.Add("中砕粒粒比", Format(ByteToInt16(buf, 113, True) / 100, "#0.0"))
                ' 中異種異物粒比
                dic.Add("中異種異物粒比", Format(ByteToInt16(buf, 115, True) / 100, "#0.0"))
                ' Wheat run-1 copies of the 中 grain-count ratios at 105-115. The per-run loop
                ' reads the same six fields from nPos+16 to nPos+26.
                If nHeikinMax = 0 Then
                    ' 中完全粒粒比
                    dic.Add("個別1_中完全粒粒比", Format(ByteToInt16(buf, 105, True) / 100, "#0.0"))
                    ' 中粉状質粒粒比
                    dic.Add("個別1_中粉状質粒粒比", Format(ByteToInt16(buf, 107, True) / 100, "#0.0"))
                    ' 中被害粒粒比
                    dic.Add("個別1_中被害粒粒比", Format(ByteToInt16(buf, 109, True) / 100, "#0.0"))
                    ' 中着色粒粒比
                    dic.Add("個別1_中着色粒粒比", Format(ByteToInt16(buf, 111, True) / 100, "#0.0"))
                    ' 中砕粒粒比
                    dic.Add("個別1_中砕粒粒比", Format(ByteToInt16(buf, 113, True) / 100, "#0.0"))
                    ' 中異種異物粒比
                    dic.Add("個別1_中異種異物粒比", Format(ByteToInt16(buf, 115, True) / 100, "#0.0"))
                End If
                ' 完全粒粒比
                dic.Add("完全粒粒比", Format(ByteToInt16(buf, 117, True) / 100, "#0.0"))
                ' 胴割粒粒比
                dic.Add("胴割粒粒比", Format(ByteToInt16(buf, 119, True) / 100, "#0.0"))
                ' 全粉状質粒粒比
                dic.Add("全粉状質粒粒比", Format(ByteToInt16(buf, 121, True) / 100, "#0.0"))
                ' 半粉状質粒粒比
                dic.Add("半粉状質粒粒比", Format(ByteToInt16(buf, 123, True) / 100, "#0.0"))
                ' 背腹白粒粒比
                dic.Add("背腹白粒粒比", Format(ByteToInt16(buf, 125, True) / 100, "#0.0"))
                ' 損傷粒粒比
                dic.Add("損傷粒粒比", Format(ByteToInt16(buf, 127, True) / 100, "#0.0"))
                ' その他被害粒粒比
                dic.Add("その他被害粒粒比", Format(ByteToInt16(buf, 129, True) / 100, "#0.0"))
                ' 部分着色粒粒比
                dic.Add("部分着色粒粒比", Format(ByteToInt16(buf, 131, True) / 100, "#0.0"))
                ' 全面着色粒粒比
                dic.Add("全面着色粒粒比", Format(ByteToInt16(buf, 133, True) / 100, "#0.0"))
                ' 砕粒粒比
                dic.Add("砕粒粒比", Format(ByteToInt16(buf, 135, True) / 100, "#0.0"))
                ' 異種粒比
                dic.Add("異種粒比", Format(ByteToInt16(buf, 137, True) / 100, "#0.0"))
                ' 異物粒比
                dic.Add("異物粒比", Format(ByteToInt16(buf, 139, True) / 100, "#0.0"))
                ' 中完全粒
                dic.Add("中完全粒", ByteToInt16(buf, 161, True))
                ' 中粉状質粒
                dic.Add("中粉状質粒", ByteToInt16(buf, 163, True))
                ' 中被害粒
                dic.Add("中被害粒", ByteToInt16(buf, 165, True))
                ' 中着色粒
                dic.Add("中着色粒", ByteToInt16(buf, 167, True))
                ' 中砕粒
                dic.Add("中砕粒", ByteToInt16(buf, 169, True))
                ' 中異種異物
                dic.Add("中異種異物", ByteToInt16(buf, 171, True))
                ' Wheat 中 counts at 161-171 are copied for run 1 unscaled, as in the rice branch.
                ' The detail counts that follow, ending at 195-196, get no 個別1_ copies.
                If nHeikinMax = 0 Then
                    ' 中完全粒
                    dic.Add("個別1_中完全粒", ByteToInt16(buf, 161, True))
                    ' 中粉状質粒
                    dic.Add("個別1_中粉状質粒", ByteToInt16(buf, 163, True))
                    ' 中被害粒
                    dic.Add("個別1_中被害粒", ByteToInt16(buf, 165, True))
                    ' 中着色粒
                    dic.Add("個別1_中着色粒", ByteToInt16(buf, 167, True))
                    ' 中砕粒
                    dic.Add("個別1_中砕粒", ByteToInt16(buf, 169, True))
                    ' 中異種異物
                    dic.Add("個別1_中異種異物", ByteToInt16(buf, 171, True))
                End If
                ' 完全粒
                dic.Add("完全粒", ByteToInt16(buf, 173, True))
                ' 胴割粒
                dic.Add("胴割粒", ByteToInt16(buf, 175, True))
                ' 全粉状質粒
                dic.Add("全粉状質粒", ByteToInt16(buf, 177, True))
                ' 半粉状質粒
                dic.Add("半粉状質粒", ByteToInt16(buf, 179, True))
                ' 背腹白粒
                dic.Add("背腹白粒", ByteToInt16(buf, 181, True))
                ' 損傷粒
                dic.Add("損傷粒", ByteToInt16(buf, 183, True))
                ' その他被害粒
                dic.Add("その他被害粒", ByteToInt16(buf, 185, True))
                ' 部分着色粒
                dic.Add("部分着色粒", ByteToInt16(buf, 187, True))
                ' 全面着色粒
                dic.Add("全面着色粒", ByteToInt16(buf, 189, True))
                ' 砕粒
                dic.Add("砕粒", ByteToInt16(buf, 191, True))
                ' 異種
                dic.Add("異種", ByteToInt16(buf, 193, True))
                ' 異物
                dic.Add("異物", ByteToInt16(buf, 195, True))
            End If

            ' Soba uses 35-41 for three 大 weight ratios plus 心白率, the rice-style 中 layout at
            ' 49-59, and its own detail layout at 61-83. Its 大 fields get no 個別1_ copies, and its
            ' per-run blocks carry only the 中 groups.
            If dic("米の種類") = "3" Then
                'そばの計測値
                ' 検査機ビュー
                ' 重量比または粒数比
                ' 米鑑定
                ' 大整粒重比
                dic.Add("大整粒重比", Format(ByteToInt16(buf, 35, True) / 100, "#0.0"))
                ' 大胴割粒重比
                dic.Add("大胴割粒重比", Format(ByteToInt16(buf, 37, True) / 100, "#0.0"))
                ' 大その他重比
                dic.Add("大その他重比", Format(ByteToInt16(buf, 39, True) / 100, "#0.0"))
                ' 心白率
                dic.Add("心白率", Format(ByteToInt16(buf, 41, True) / 100, "#0.0"))

                ' 中整粒重比
                dic.Add("中整粒重比", Format(ByteToInt16(buf, 49, True) / 100, "#0.0"))
                ' 中未熟粒重比
                dic.Add("中未熟粒重比", Format(ByteToInt16(buf, 51, True) / 100, "#0.0"))
                ' 中被害粒重比
                dic.Add("中被害粒重比", Format(ByteToInt16(buf, 53, True) / 100, "#0.0"))
                ' 中死米重比
                dic.Add("中死米重比", Format(ByteToInt16(buf, 55, True) / 100, "#0.0"))
                ' 中着色粒重比
                dic.Add("中着色粒重比", Format(ByteToInt16(buf, 57, True) / 100, "#0.0"))
                ' 中胴割粒重比
                dic.Add("中胴割粒重比", Format(ByteToInt16(buf, 59, True) / 100, "#0.0"))
                ' Soba run-1 copies of the six 中 weight ratios have no 米鑑定_ forms, unlike the rice
                ' and wheat branches.
                If nHeikinMax = 0 Then
                    ' 中整粒重比
                    dic.Add("個別1_中整粒重比", Format(ByteToInt16(buf, 49, True) / 100, "#0.0"))
                    ' 中未熟粒重比
                    dic.Add("個別1_中未熟粒重比", Format(ByteToInt16(buf, 51, True) / 100, "#0.0"))
                    ' 中被害粒重比
                    dic.Add("個別1_中被害粒重比", Format(ByteToInt16(buf, 53, True) / 100, "#0.0"))
                    ' 中死米重比
                    dic.Add("個別1_中死米重比", Format(ByteToInt16(buf, 55, True) / 100, "#0.0"))
                    ' 中着色粒重比
                    dic.Add("個別1_中着色粒重比", Format(ByteToInt16(buf, 57, True) / 100, "#0.0"))
                    ' 中胴割粒重比
                    dic.Add("個別1_中胴割粒重比", Format(ByteToInt16(buf, 59, True) / 100, "#0.0"))
                End If
                ' 心白整粒重比
                dic.Add("心白整粒重比", Format(ByteToInt16(buf, 61, True) / 100, "#0.0"))
                ' 無心白整粒重比
                dic.Add("無心白整粒重比", Format(ByteToInt16(buf, 63, True) / 100, "#0.0"))
                ' 心白その他未熟粒重比
                dic.Add("心白その他未熟粒重比", Format(ByteToInt16(buf, 65, True) / 100, "#0.0"))
                ' 青未熟粒重比
                dic.Add("青未熟粒重比", Format(ByteToInt16(buf, 67, True) / 100, "#0.0"))
                ' 無心白その他未熟粒重比
                dic.Add("無心白その他未熟粒重比", Format(ByteToInt16(buf, 69, True) / 100, "#0.0"))
                ' 砕粒重比
                dic.Add("砕粒重比", Format(ByteToInt16(buf, 71, True) / 100, "#0.0"))
                ' その他被害粒重比
                dic.Add("その他被害粒重比", Format(ByteToInt16(buf, 73, True) / 100, "#0.0"))
                ' 青死米重比
                dic.Add("青死米重比", Format(ByteToInt16(buf, 75, True) / 100, "#0.0"))
                ' 白死米重比
                dic.Add("白死米重比", Format(ByteToInt16(buf, 77, True) / 100, "#0.0"))
                ' 全面着色粒重比
                dic.Add("全面着色粒重比", Format(ByteToInt16(buf, 79, True) / 100, "#0.0"))
                ' 部分着色粒重比
                dic.Add("部分着色粒重比", Format(ByteToInt16(buf, 81, True) / 100, "#0.0"))
                ' 胴割粒重比
                dic.Add("胴割粒重比", Format(ByteToInt16(buf, 83, True) / 100, "#0.0"))
                ' 大整粒粒比
                dic.Add("大整粒粒比", Format(ByteToInt16(buf, 91, True) / 100, "#0.0"))
                ' 大胴割粒粒比
                dic.Add("大胴割粒粒比", Format(ByteToInt16(buf, 93, True) / 100, "#0.0"))
                ' 大その他粒比
                dic.Add("大その他粒比", Format(ByteToInt16(buf, 95, True) / 100, "#0.0"))
                ' 中整粒粒比
                dic.Add("中整粒粒比", Format(ByteToInt16(buf, 105, True) / 100, "#0.0"))
                ' 中未熟粒粒比
                dic.Add("中未熟粒粒比", Format(ByteToInt16(buf, 107, True) / 100, "#0.0"))
                ' 中被害粒粒比
                dic.Add("中被害粒粒比", Format(ByteToInt16(buf, 109, True) / 100, "#0.0"))
                ' 中死米粒比
                dic.Add("中死米粒比", Format(ByteToInt16(buf, 111, True) / 100, "#0.0"))
                ' 中着色粒粒比
                dic.Add("中着色粒粒比", Format(ByteToInt16(buf, 113, True) / 100, "#0.0"))
                ' 中胴割粒粒比
                dic.Add("中胴割粒粒比", Format(ByteToInt16(buf, 115, True) / 100, "#0.0"))
                ' Soba run-1 copies of the 中 grain-count ratios at 105-115. Offsets 97-103,
                ' between the 大 ratios at 91-95 and this group, are not read for soba.
                If nHeikinMax = 0 Then
                    ' 中整粒粒比
                    dic.Add("個別1_中整粒粒比", Format(ByteToInt16(buf, 105, True) / 100, "#0.0"))
                    ' 中未熟粒粒比
                    dic.Add("個別1_中未熟粒粒比", Format(ByteToInt16(buf, 107, True) / 100, "#0.0"))
                    ' 中被害粒粒比
                    dic.Add("個別1_中被害粒粒比", Format(ByteToInt16(buf, 109, True) / 100, "#0.0"))
                    ' 中死米粒比
                    dic.Add("個別1_中死米粒比", Format(ByteToInt16(buf, 111, True) / 100, "#0.0"))
                    ' 中着色粒粒比
                    dic.Add("個別1_中着色粒粒比", Format(ByteToInt16(buf, 113, True) / 100, "#0.0"))
                    ' 中胴割粒粒比
                    dic.Add("個別1_中胴割粒粒比", Format(ByteToInt16(buf, 115, True) / 100, "#0.0"))
                End If
                ' 心白整粒粒比
                dic.Add("心白整粒粒比", Format(ByteToInt16(buf, 117, True) / 100, "#0.0"))
                ' 無心白整粒粒比
                dic.Add("無心白整粒粒比", Format(ByteToInt16(buf, 119, True) / 100, "#0.0"))
                ' 心白その他未熟粒粒比
                dic.Add("心白その他未熟粒粒比", Format(ByteToInt16(buf, 121, True) / 100, "#0.0"))
                ' 青未熟粒粒比
                dic.Add("青未熟粒粒比", Format(ByteToInt16(buf, 123, True) / 100, "#0.0"))
                ' 無心白その他未熟粒粒比
                dic.Add("無心白その他未熟粒粒比", Format(ByteToInt16(buf, 125, True) / 100, "#0.0"))
                ' 砕粒粒比
                dic.Add("砕粒粒比", Format(ByteToInt16(buf, 127, True) / 100, "#0.0"))
                ' その他被害粒粒比
                dic.Add("その他被害粒粒比", Format(ByteToInt16(buf, 129, True) / 100, "#0.0"))
                ' 青死米粒比
                dic.Add("青死米粒比", Format(ByteToInt16(buf, 131, True) / 100, "#0.0"))
                ' 白死米粒比
                dic.Add("白死米粒比", Format(ByteToInt16(buf, 133, True) / 100, "#0.0"))
                ' 全面着色粒粒比
                dic.Add("全面着色粒粒比", Format(ByteToInt16(buf, 135, True) / 100, "#0.0"))
                ' 部分着色粒粒比
                dic.Add("部分着色粒粒比", Format(ByteToInt16(buf, 137, True) / 100, "#0.0"))
                ' 胴割粒粒比
                dic.Add("胴割粒粒比", Format(ByteToInt16(buf, 139, True) / 100, "#0.0"))
                ' 大整粒
                dic.Add("大整粒", ByteToInt16(buf, 147, True))
                ' 大胴割粒
                dic.Add("大胴割粒", ByteToInt16(buf, 149, True))
                ' 大その他
                dic.Add("大その他", ByteToInt16(buf, 151, True))
                ' 中整粒
                dic.Add("中整粒", ByteToInt16(buf, 161, True))
                ' 中未熟粒
                dic.Add("中未熟粒", ByteToInt16(buf, 163, True))
                ' 中被害粒
                dic.Add("中被害粒", ByteToInt16(buf, 165, True))
                ' 中死米
                dic.Add("中死米", ByteToInt16(buf, 167, True))
                ' 中着色粒
                dic.Add("中着色粒", ByteToInt16(buf, 169, True))
                ' 中胴割粒
                dic.Add("中胴割粒", ByteToInt16(buf, 171, True))
                ' Soba run-1 copies of the 中 counts at 161-171 are stored unscaled. The 大 counts
                ' at 147-151 have no run-1 copies.
                If nHeikinMax = 0 Then
                    ' 中整粒
                    dic.Add("個別1_中整粒", ByteToInt16(buf, 161, True))
                    ' 中未熟粒
                    dic.Add("個別1_中未熟粒", ByteToInt16(buf, 163, True))
                    ' 中被害粒
                    dic.Add("個別1_中被害粒", ByteToInt16(buf, 165, True))
                    ' 中死米
                    dic.Add("個別1_中死米", ByteToInt16(buf, 167, True))
                    ' 中着色粒
                    dic.Add("個別1_中着色粒", ByteToInt16(buf, 169, True))
                    ' 中胴割粒
                    dic.Add("個別1_中胴割粒", ByteToInt16(buf, 171, True))
                End If
                ' 心白整粒
                dic.Add("心白整粒", ByteToInt16(buf, 173, True))
                ' 無心白整粒
                dic.Add("無心白整粒", ByteToInt16(buf, 175, True))
                ' 心白その他未熟粒
                dic.Add("心白その他未熟粒", ByteToInt16(buf, 177, True))
                ' 青未熟粒
                dic.Add("青未熟粒", ByteToInt16(buf, 179, True))
                ' 無心白その他未熟粒
                dic.Add("無心白その他未熟粒", ByteToInt16(buf, 181, True))
                ' 砕粒
                dic.Add("砕粒", ByteToInt16(buf, 183, True))
                ' その他被害粒
                dic.Add("その他被害粒", ByteToInt16(buf, 185, True))
                ' 青死米
                dic.Add("青死米", ByteToInt16(buf, 187, True))
                ' 白死米
                dic.Add("白死米", ByteToInt16(buf, 189, True))
                ' 全面着色粒
                dic.Add("全面着色粒", ByteToInt16(buf, 191, True))
                ' 部分着色粒
                dic.Add("部分着色粒", ByteToInt16(buf, 193, True))
                ' 胴割粒
                dic.Add("胴割粒", ByteToInt16(buf, 195, True))
            End If
            ' 白度平均値
            dic.Add("白度平均値", Format(ByteToInt16(buf, 203, True) / 100, "#0.00"))
            ' 白度標準偏差
            dic.Add("白度標準偏差", Format(ByteToInt16(buf, 205, True) / 100, "#0.00"))
            ' 長さ平均値
            dic.Add("長さ平均値", Format(ByteToInt16(buf, 207, True) / 100, "#0.00"))
            ' 長さ標準偏差
            dic.Add("長さ標準偏差", Format(ByteToInt16(buf, 209, True) / 100, "#0.00"))
            ' 幅平均値
            dic.Add("幅平均値", Format(ByteToInt16(buf, 211, True) / 100, "#0.00"))
            ' 幅標準偏差
            dic.Add("幅標準偏差", Format(ByteToInt16(buf, 213, True) / 100, "#0.00"))
            ' 厚み平均値
            dic.Add("厚み平均値", Format(ByteToInt16(buf, 215, True) / 100, "#0.00"))
            ' 厚み標準偏差
            dic.Add("厚み標準偏差", Format(ByteToInt16(buf, 217, True) / 100, "#0.00"))

            ' 長さ開始点
            dic.Add("長さ開始点", Format(buf(219) / 10, "#0.0"))
            ' 長さ幅
            dic.Add("長さ幅", Format(buf(220) / 10, "#0.0"))
            ' 長さ個数
            dic.Add("長さ個数", buf(221).ToString)

            ' The length histogram is 60 two-byte bins right after its start, width and count
            ' bytes at 219-221. Bin i sits at 222 + (i-1)*2, so 長さ1 is at 222 and 長さ60 at 340-341,
            ' ending just before the width header at 342. All 60 bins are read whatever 長さ個数 says.
            For i As Integer = 1 To 60
                ' Bin values are not scaled: Format only appends a decimal place, so a raw 12
                ' becomes "12.0". The start and width bytes above are divided by 10, so a raw 35
                ' becomes "3.5".
                dic.Add("長さ" & i, Format(ByteToInt16(buf, 222 + ((i - 1) * 2), True), "#0.0"))
            Next

            ' 幅開始点
            dic.Add("幅開始点", Format(buf(342) / 10, "#0.0"))
            ' 幅幅
            dic.Add("幅幅", Format(buf(343) / 10, "#0.0"))
            ' 幅個数
            dic.Add("幅個数", buf(344).ToString)

            ' The width histogram repeats the 123-byte pattern (3 header bytes plus 60 * 2):
            ' header at 342-344, bins from 345 to 463-464.
            For i As Integer = 1 To 60
                ' These bins use the same unscaled formatting as the length bins, with 幅60 at 463.
                dic.Add("幅" & i, Format(ByteToInt16(buf, 345 + ((i - 1) * 2), True), "#0.0"))
            Next

            ' 厚み開始点
            dic.Add("厚み開始点", Format(buf(465) / 10, "#0.0"))
            ' 厚み幅
            dic.Add("厚み幅", Format(buf(466) / 10, "#0.0"))
            ' 厚み個数
            dic.Add("厚み個数", buf(467).ToString)

            ' The thickness histogram has its header at 465-467 and bins from 468 to 586-587.
            For i As Integer = 1 To 60
                ' 厚み60 is read at 586, and the whiteness header follows at 588.
                dic.Add("厚み" & i, Format(ByteToInt16(buf, 468 + ((i - 1) * 2), True), "#0.0"))
            Next

            ' 白度開始点
            dic.Add("白度開始点", Format(buf(588) / 10, "#0.0"))
            ' 白度幅
            dic.Add("白度幅", Format(buf(589) / 10, "#0.0"))
            ' 白度個数
            dic.Add("白度個数", buf(590).ToString)

            ' The whiteness histogram has its header at 588-590 and bins from 591 to 709-710. The
            ' four histograms fill 219-710 with no gap, so the per-run blocks begin at 711.
            For i As Integer = 1 To 60
                dic.Add("白度" & i, Format(ByteToInt16(buf, 591 + ((i - 1) * 2), True), "#0.0"))
            Next

            ' Per-run blocks and the file flags after them are decoded only when at least one
            ' block exists. With nHeikinMax 0, none of the loop's 個別n_ keys and none of the .bin
            ' or .jpg flag keys are added, so consumers must treat those keys as optional.
            If nHeikinMax > 0 Then
                ' nPos always starts at the first block, whatever value i starts at. A single
                ' block requested with nKaisu 2 is therefore read from 711 but labelled 個別2_.
                Dim nPos As Integer = 711
                ' The loop runs nHeikinMax times, with i counting up from nKaisu. After bulk
                ' probing nKaisu is 1, so three blocks give i = 1, 2, 3 and the prefixes 個別1_ to
                ' 個別3_, at nPos 711, 756 and 801.
                For i As Integer = nKaisu To nKaisu + nHeikinMax - 1
                    ' Plain keys get the prefix in front, as in 個別2_主整粒重比. 米鑑定_ keys put it after
                    ' that word, as in 米鑑定_個別2_整粒, matching the 個別1_ copies made from the main
                    ' block.
                    Dim strKey As String = String.Format("個別{0}_", i)
                    ' 測定粒数
                    dic.Add(strKey & "測定粒数", ByteToInt16(buf, nPos, True).ToString)

                    '米の判定（白米:0 / 精米:1 / 小麦:2 / 蕎麦:3） ※「米の種類」にて+1
                    If dic("米の種類") = "1" Then
                        '米の計測値
                        ' 検査機ビュー
                        ' 重量比または粒数比
                        ' 米鑑定
                        ' 整粒重比
                        dic.Add(strKey & "主整粒重比", Format(ByteToInt16(buf, nPos + 0 + 2, True) / 100, "#0.0"))
                        ' 着色粒重比
                        dic.Add(strKey & "主着色粒重比", Format(ByteToInt16(buf, nPos + 2 + 2, True) / 100, "#0.0"))
                        ' 死米重比
                        dic.Add(strKey & "主死米重比", Format(ByteToInt16(buf, nPos + 4 + 2, True) / 100, "#0.0"))
                        ' 胴割粒重比
                        dic.Add(strKey & "主胴割粒重比", Format(ByteToInt16(buf, nPos + 6 + 2, True) / 100, "#0.0"))
                        ' 砕粒重比
                        dic.Add(strKey & "主砕粒重比", Format(ByteToInt16(buf, nPos + 8 + 2, True) / 100, "#0.0"))
                        ' 白未熟重比
                        dic.Add(strKey & "主白未熟重比", Format(ByteToInt16(buf, nPos + 10 + 2, True) / 100, "#0.0"))
                        ' その他重比
                        dic.Add(strKey & "主その他重比", Format(ByteToInt16(buf, nPos + 12 + 2, True) / 100, "#0.0"))
                        ' 整粒
                        dic.Add("米鑑定_" & strKey & "整粒", Format(ByteToInt16(buf, nPos + 0 + 2, True) / 100, "#0.0"))
                        ' 着色粒
                        dic.Add("米鑑定_" & strKey & "着色粒", Format(ByteToInt16(buf, nPos + 2 + 2, True) / 100, "#0.0"))
                        ' 死米
                        dic.Add("米鑑定_" & strKey & "死米", Format(ByteToInt16(buf, nPos + 4 + 2, True) / 100, "#0.0"))
                        ' 胴割粒
                        dic.Add("米鑑定_" & strKey & "胴割粒", Format(ByteToInt16(buf, nPos + +6 + 2, True) / 100, "#0.0"))
                        ' 砕粒
                        dic.Add("米鑑定_" & strKey & "砕粒", Format(ByteToInt16(buf, nPos + 8 + 2, True) / 100, "#0.0"))
                        ' 白未熟粒
                        dic.Add("米鑑定_" & strKey & "白未熟粒", Format(ByteToInt16(buf, nPos + 10 + 2, True) / 100, "#0.0"))
                        ' その他
                        dic.Add("米鑑定_" & strKey & "その他", Format(ByteToInt16(buf, nPos + 12 + 2, True) / 100, "#0.0"))
                        ' 主整粒粒比
                        dic.Add(strKey & "主整粒粒比", Format(ByteToInt16(buf, nPos + 14 + 2, True) / 100, "#0.0"))
                        ' 主着色粒粒比
                        dic.Add(strKey & "主着色粒粒比", Format(ByteToInt16(buf, nPos + 16 + 2, True) / 100, "#0.0"))
                        ' 主死米粒比
                        dic.Add(strKey & "主死米粒比", Format(ByteToInt16(buf, nPos + 18 + 2, True) / 100, "#0.0"))
                        ' 主胴割粒粒比
                        dic.Add(strKey & "主胴割粒粒比", Format(ByteToInt16(buf, nPos + 20 + 2, True) / 100, "#0.0"))
                        ' 主砕粒粒比
                        dic.Add(strKey & "主砕粒粒比", Format(ByteToInt16(buf, nPos + 22 + 2, True) / 100, "#0.0"))
                        ' 主白未熟粒比
                        dic.Add(strKey & "主白未熟粒比", Format(ByteToInt16(buf, nPos + 24 + 2, True) / 100, "#0.0"))
                        ' 主その他粒比
                        dic.Add(strKey & "主その他粒比", Format(ByteToInt16(buf, nPos + 26 + 2, True) / 100, "#0.0"))
                        ' 整粒
                        dic.Add(strKey & "主整粒", ByteToInt16(buf, nPos + 28 + 2, True))
                        ' 着色粒
                        dic.Add(strKey & "主着色粒", ByteToInt16(buf, nPos + 30 + 2, True))
                        ' 死米
                        dic.Add(strKey & "主死米", ByteToInt16(buf, nPos + 32 + 2, True))
                        ' 胴割粒
                        dic.Add(strKey & "主胴割粒", ByteToInt16(buf, nPos + 34 + 2, True))
                        ' 砕粒
                        dic.Add(strKey & "主砕粒", ByteToInt16(buf, nPos + 36 + 2, True))
                        ' 白未熟
                        dic.Add(strKey & "主白未熟", ByteToInt16(buf, nPos + 38 + 2, True))
                        ' その他
                        dic.Add(strKey & "主その他", ByteToInt16(buf, nPos + 40 + 2, True))
                    End If
                    '米の判定（白米:0 / 精米:1 / 小麦:2 / 蕎麦:3） ※「米の種類」にて+1
                    If dic("米の種類") = "2" Then
                        '小麦の計測値
                        ' 検査機ビュー
                        ' 重量比または粒数比
                        ' 米鑑定
                        ' 中完全粒重比
                        dic.Add(strKey & "中完全粒重比", Format(ByteToInt16(buf, nPos + 0 + 2, True) / 100, "#0.0"))
                        ' 中粉状質粒重比
                        dic.Add(strKey & "中粉状質粒重比", Format(ByteToInt16(buf, nPos + 2 + 2, True) / 100, "#0.0"))
                        ' 中被害粒重比
                        dic.Add(strKey & "中被害粒重比", Format(ByteToInt16(buf, nPos + 4 + 2, True) / 100, "#0.0"))
                        ' 中着色粒重比
                        dic.Add(strKey & "中着色粒重比", Format(ByteToInt16(buf, nPos + 6 + 2, True) / 100, "#0.0"))
                        ' 中砕粒重比
                        dic.Add(strKey & "中砕粒重比", Format(ByteToInt16(buf, nPos + 8 + 2, True) / 100, "#0.0"))
                        ' 中異種異物重比
                        dic.Add(strKey & "中異種異物重比", Format(ByteToInt16(buf, nPos + 10 + 2, True) / 100, "#0.0"))
                        ' 完全粒
                        dic.Add("米鑑定_" & strKey & "完全粒", Format(ByteToInt16(buf, nPos + 0 + 2, True) / 100, "#0.0"))
                        ' 粉状質粒
                        dic.Add("米鑑定_" & strKey & "粉状質粒", Format(ByteToInt16(buf, nPos + 2 + 2, True) / 100, "#0.0"))
                        ' 被害粒
                        dic.Add("米鑑定_" & strKey & "被害粒", Format(ByteToInt16(buf, nPos + 4 + 2, True) / 100, "#0.0"))
                        ' 着色粒
                        dic.Add("米鑑定_" & strKey & "着色粒", Format(ByteToInt16(buf, nPos + 6 + 2, True) / 100, "#0.0"))
                        ' 砕粒
                        dic.Add("米鑑定_" & strKey & "砕粒", Format(ByteToInt16(buf, nPos + 8 + 2, True) / 100, "#0.0"))
                        ' 異種異物
                        dic.Add("米鑑定_" & strKey & "異種異物", Format(ByteToInt16(buf, nPos + 10 + 2, True) / 100, "#0.0"))
                        ' 中完全粒粒比
                        dic.Add(strKey & "中完全粒粒比", Format(ByteToInt16(buf, nPos + 14 + 2, True) / 100, "#0.0"))
                        ' 中粉状質粒粒比
                        dic.Add(strKey & "中粉状質粒粒比", Format(ByteToInt16(buf, nPos + 16 + 2, True) / 100, "#0.0"))
                        ' 中被害粒粒比
                        dic.Add(strKey & "中被害粒粒比", Format(ByteToInt16(buf, nPos + 18 + 2, True) / 100, "#0.0"))
                        ' 中着色粒粒比
                        dic.Add(strKey & "中着色粒粒比", Format(ByteToInt16(buf, nPos + 20 + 2, True) / 100, "#0.0"))
                        ' 中砕粒粒比
                        dic.Add(strKey & "中砕粒粒比", Format(ByteToInt16(buf, nPos + 22 + 2, True) / 100, "#0.0"))
                        ' 中異種異物粒比
                        dic.Add(strKey & "中異種異物粒比", Format(ByteToInt16(buf, nPos + 24 + 2, True) / 100, "#0.0"))
                        ' 中完全粒
                        dic.Add(strKey & "中完全粒", ByteToInt16(buf, nPos + 28 + 2, True))
                        ' 中粉状質粒
                        dic.Add(strKey & "中粉状質粒", ByteToInt16(buf, nPos + 30 + 2, True))
                        ' 中被害粒
                        dic.Add(strKey & "中被害粒", ByteToInt16(buf, nPos + 32 + 2, True))
                        ' 中着色粒
                        dic.Add(strKey & "中着色粒", ByteToInt16(buf, nPos + 34 + 2, True))
                        ' 中砕粒
                        dic.Add(strKey & "中砕粒", ByteToInt16(buf, nPos + 36 + 2, True))
                        ' 中異種異物
                        dic.Add(strKey & "中異種異物", ByteToInt16(buf, nPos + 38 + 2, True))
                    End If

                    ' Soba blocks use the same slot positions as wheat: six weight ratios at
                    ' nPos+2 to nPos+12, six count ratios at nPos+16 to nPos+26, and six counts at
                    ' nPos+30 to nPos+40. Rice fills seven of each instead, reaching nPos+42.
                    If dic("米の種類") = "3" Then
                        'そばの計測値
                        ' 検査機ビュー
                        ' 重量比または粒数比
                        ' 米鑑定
                        ' 中整粒重比
                        dic.Add(strKey & "中整粒重比", Format(ByteToInt16(buf, nPos + 0 + 2, True) / 100, "#0.0"))
                        ' 中未熟粒重比
                        dic.Add(strKey & "中未熟粒重比", Format(ByteToInt16(buf, nPos + 2 + 2, True) / 100, "#0.0"))
                        ' 中被害粒重比
                        dic.Add(strKey & "中被害粒重比", Format(ByteToInt16(buf, nPos + 4 + 2, True) / 100, "#0.0"))
                        ' 中死米重比
                        dic.Add(strKey & "中死米重比", Format(ByteToInt16(buf, nPos + 6 + 2, True) / 100, "#0.0"))
                        ' 中着色粒重比
                        dic.Add(strKey & "中着色粒重比", Format(ByteToInt16(buf, nPos + 8 + 2, True) / 100, "#0.0"))
                        ' 中胴割粒重比
                        dic.Add(strKey & "中胴割粒重比", Format(ByteToInt16(buf, nPos + 10 + 2, True) / 100, "#0.0"))
                        ' 中整粒粒比
                        dic.Add(strKey & "中整粒粒比", Format(ByteToInt16(buf, nPos + 14 + 2, True) / 100, "#0.0"))
                        ' 中未熟粒粒比
                        dic.Add(strKey & "中未熟粒粒比", Format(ByteToInt16(buf, nPos + 16 + 2, True) / 100, "#0.0"))
                        ' 中被害粒粒比
                        dic.Add(strKey & "中被害粒粒比", Format(ByteToInt16(buf, nPos + 18 + 2, True) / 100, "#0.0"))
                        ' 中死米粒比
                        dic.Add(strKey & "中死米粒比", Format(ByteToInt16(buf, nPos + 20 + 2, True) / 100, "#0.0"))
                        ' 中着色粒粒比
                        dic.Add(strKey & "中着色粒粒比", Format(ByteToInt16(buf, nPos + 22 + 2, True) / 100, "#0.0"))
                        ' 中胴割粒粒比
                        dic.Add(strKey & "中胴割粒粒比", Format(ByteToInt16(buf, nPos + 24 + 2, True) / 100, "#0.0"))
                        ' 中整粒
                        dic.Add(strKey & "中整粒", ByteToInt16(buf, nPos + 28 + 2, True))
                        ' 中未熟粒
                        dic.Add(strKey & "中未熟粒", ByteToInt16(buf, nPos + 30 + 2, True))
                        ' 中被害粒
                        dic.Add(strKey & "中被害粒", ByteToInt16(buf, nPos + 32 + 2, True))
                        ' 中死米
                        dic.Add(strKey & "中死米", ByteToInt16(buf, nPos + 34 + 2, True))
                        ' 中着色粒
                        dic.Add(strKey & "中着色粒", ByteToInt16(buf, nPos + 36 + 2, True))
                        ' 中胴割粒
                        dic.Add(strKey & "中胴割粒", ByteToInt16(buf, nPos + 38 + 2, True))
                    End If
                    ' Blocks are 45 bytes apart: the grain count at nPos, then value slots
                    ' reaching at most nPos+43. Starting at 711 this gives 711, 756 and 801, the
                    ' offsets probed at the top. After a third block nPos reaches 846, where the
                    ' flag bytes read below begin at fixed offsets.
                    nPos += 45
                Next

                ' 米鑑定
                ' result.bin
                dic.Add("result.bin", IIf(buf(846) And &H1, "True", "False"))
                ' result1.bin
                dic.Add("result1.bin", IIf(buf(846) And &H2, "True", "False"))
                ' result2.bin
                dic.Add("result2.bin", IIf(buf(846) And &H4, "True", "False"))
                ' result3.bin
                dic.Add("result3.bin", IIf(buf(846) And &H8, "True", "False"))

                ' image.bin
                dic.Add("image.bin", IIf(buf(847) And &H1, "True", "False"))
                ' image1.bin
                dic.Add("image1.bin", IIf(buf(847) And &H2, "True", "False"))
                ' image2.bin
                dic.Add("image2.bin", IIf(buf(847) And &H4, "True", "False"))
                ' image3.bin
                dic.Add("image3.bin", IIf(buf(847) And &H8, "True", "False"))

                ' front_reflect.jpg
                dic.Add("front_reflect.jpg", IIf(buf(848) And &H1, "True", "False"))
                ' front_reflect1.jpg
                dic.Add("front_reflect1.jpg", IIf(buf(848) And &H2, "True", "False"))
                ' front_reflect2.jpg
                dic.Add("front_reflect2.jpg", IIf(buf(848) And &H4, "True", "False"))
                ' front_reflect3.jpg
                dic.Add("front_reflect3.jpg", IIf(buf(848) And &H8, "True", "False"))

                ' front_crack.jpg
                dic.Add("front_crack.jpg", IIf(buf(849) And &H1, "True", "False"))
                ' front_crack1.jpg
                dic.Add("front_crack1.jpg", IIf(buf(849) And &H2, "True", "False"))
                ' front_crack2.jpg
                dic.Add("front_crack2.jpg", IIf(buf(849) And &H4, "True", "False"))
                ' front_crack3.jpg
                dic.Add("front_crack3.jpg", IIf(buf(849) And &H8, "True", "False"))

                ' front_trans.jpg
                dic.Add("front_trans.jpg", IIf(buf(850) And &H1, "True", "False"))
                ' front_trans1.jpg
                dic.Add("front_trans1.jpg", IIf(buf(850) And &H2, "True", "False"))
                ' front_trans2.jpg
                dic.Add("front_trans2.jpg", IIf(buf(850) And &H4, "True", "False"))
                ' front_trans3.jpg
                dic.Add("front_trans3.jpg", IIf(buf(850) And &H8, "True", "False"))

                ' rear.jpg
                dic.Add("rear.jpg", IIf(buf(851) And &H1, "True", "False"))
                ' rear1.jpg
                dic.Add("rear1.jpg", IIf(buf(851) And &H2, "True", "False"))
                ' rear2.jpg
                dic.Add("rear2.jpg", IIf(buf(851) And &H4, "True", "False"))
                ' rear3.jpg
                dic.Add("rear3.jpg", IIf(buf(851) And &H8, "True", "False"))

                ' side.jpg
                dic.Add("side.jpg", IIf(buf(852) And &H1, "True", "False"))
                ' side1.jpg
                dic.Add("side1.jpg", IIf(buf(852) And &H2, "True", "False"))
                ' side2.jpg
                dic.Add("side2.jpg", IIf(buf(852) And &H4, "True", "False"))
                ' side3.jpg
                dic.Add("side3.jpg", IIf(buf(852) And &H8, "True", "False"))

                'carton画像有無 v1.15追加
                'reflect
                dic.Add("cartonReflectImageBlack.jpg", IIf(buf(853) And &H1, "True", "False"))
                ' Each flag byte holds four files in its low bits: &H1 for the unnumbered name and
                ' &H2, &H4, &H8 for names 1, 2 and 3. IIf takes the masked value as a Boolean, so
                ' any set bit gives "True". For example, a byte of 5 (binary 0101) marks the base
                ' and the 2 file present and files 1 and 3 absent. Bits above &H8 are ignored.
                dic.Add("cartonReflectImageBlack1.jpg", IIf(buf(853) And &H2, "True", "False"))
                dic.Add("cartonReflectImageBlack2.jpg", IIf(buf(853) And &H4, "True", "False"))
                dic.Add("cartonReflectImageBlack3.jpg", IIf(buf(853) And &H8, "True", "False"))

                ' Bytes 853, 854 and 855 hold the reflect images in the order Black, Blue, White.
                ' The crack, trans and rear groups repeat this colour order, each one three bytes
                ' further on.
                dic.Add("cartonReflectImageBlue.jpg", IIf(buf(854) And &H1, "True", "False"))
                dic.Add("cartonReflectImageBlue1.jpg", IIf(buf(854) And &H2, "True", "False"))
                dic.Add("cartonReflectImageBlue2.jpg", IIf(buf(854) And &H4, "True", "False"))
                dic.Add("cartonReflectImageBlue3.jpg", IIf(buf(854) And &H8, "True", "False"))

                dic.Add("cartonReflectImageWhite.jpg", IIf(buf(855) And &H1, "True", "False"))
                dic.Add("cartonReflectImageWhite1.jpg", IIf(buf(855) And &H2, "True", "False"))
                dic.Add("cartonReflectImageWhite2.jpg", IIf(buf(855) And &H4, "True", "False"))
                dic.Add("cartonReflectImageWhite3.jpg", IIf(buf(855) And &H8, "True", "False"))
                'crack
                dic.Add("cartonCrackImageBlack.jpg", IIf(buf(856) And &H1, "True", "False"))
                ' The crack group uses bytes 856-858, directly after the reflect group.
                dic.Add("cartonCrackImageBlack1.jpg", IIf(buf(856) And &H2, "True", "False"))
                dic.Add("cartonCrackImageBlack2.jpg", IIf(buf(856) And &H4, "True", "False"))
                dic.Add("cartonCrackImageBlack3.jpg", IIf(buf(856) And &H8, "True", "False"))

                dic.Add("cartonCrackImageBlue.jpg", IIf(buf(857) And &H1, "True", "False"))
                dic.Add("cartonCrackImageBlue1.jpg", IIf(buf(857) And &H2, "True", "False"))
                dic.Add("cartonCrackImageBlue2.jpg", IIf(buf(857) And &H4, "True", "False"))
                dic.Add("cartonCrackImageBlue3.jpg", IIf(buf(857) And &H8, "True", "False"))

                dic.Add("cartonCrackImageWhite.jpg", IIf(buf(858) And &H1, "True", "False"))
                dic.Add("cartonCrackImageWhite1.jpg", IIf(buf(858) And &H2, "True", "False"))
                dic.Add("cartonCrackImageWhite2.jpg", IIf(buf(858) And &H4, "True", "False"))
                dic.Add("cartonCrackImageWhite3.jpg", IIf(buf(858) And &H8, "True", "False"))

                'trans
                dic.Add("cartonTransImageBlack.jpg", IIf(buf(859) And &H1, "True", "False"))
                ' The trans group uses bytes 859-861.
                dic.Add("cartonTransImageBlack1.jpg", IIf(buf(859) And &H2, "True", "False"))
                dic.Add("cartonTransImageBlack2.jpg", IIf(buf(859) And &H4, "True", "False"))
                dic.Add("cartonTransImageBlack3.jpg", IIf(buf(859) And &H8, "True", "False"))

                dic.Add("cartonTransImageBlue.jpg", IIf(buf(860) And &H1, "True", "False"))
                dic.Add("cartonTransImageBlue1.jpg", IIf(buf(860) And &H2, "True", "False"))
                dic.Add("cartonTransImageBlue2.jpg", IIf(buf(860) And &H4, "True", "False"))
                dic.Add("cartonTransImageBlue3.jpg", IIf(buf(860) And &H8, "True", "False"))

                dic.Add("cartonTransImageWhite.jpg", IIf(buf(861) And &H1, "True", "False"))
                dic.Add("cartonTransImageWhite1.jpg", IIf(buf(861) And &H2, "True", "False"))
                dic.Add("cartonTransImageWhite2.jpg", IIf(buf(861) And &H4, "True", "False"))
                dic.Add("cartonTransImageWhite3.jpg", IIf(buf(861) And &H8, "True", "False"))
                'rear
                dic.Add("cartonRearImageBlack.jpg", IIf(buf(862) And &H1, "True", "False"))
                ' The rear group uses bytes 862-864.
                dic.Add("cartonRearImageBlack1.jpg", IIf(buf(862) And &H2, "True", "False"))
                dic.Add("cartonRearImageBlack2.jpg", IIf(buf(862) And &H4, "True", "False"))
                dic.Add("cartonRearImageBlack3.jpg", IIf(buf(862) And &H8, "True", "False"))

                dic.Add("cartonRearImageBlue.jpg", IIf(buf(863) And &H1, "True", "False"))
                dic.Add("cartonRearImageBlue1.jpg", IIf(buf(863) And &H2, "True", "False"))
                dic.Add("cartonRearImageBlue2.jpg", IIf(buf(863) And &H4, "True", "False"))
                dic.Add("cartonRearImageBlue3.jpg", IIf(buf(863) And &H8, "True", "False"))

                dic.Add("cartonRearImageWhite.jpg", IIf(buf(864) And &H1, "True", "False"))
                dic.Add("cartonRearImageWhite1.jpg", IIf(buf(864) And &H2, "True", "False"))
                dic.Add("cartonRearImageWhite2.jpg", IIf(buf(864) And &H4, "True", "False"))
                ' Offset 864 is the highest this method reads. Whenever per-run blocks are
                ' decoded, the buffer must hold at least 865 bytes; with fewer, reading the flags
                ' throws and the Catch returns False with dic partly filled.
                dic.Add("cartonRearImageWhite3.jpg", IIf(buf(864) And &H8, "True", "False"))
            End If

            ' The record has no bytes for these shape statistics. They are always written as the
            ' fixed text "0.00" for every grain type and mode, so consumers always find the keys.
            dic.Add("表面積平均値", "0.00")
            dic.Add("表面積標準偏差", "0.00")
            dic.Add("横面積平均値", "0.00")
            dic.Add("横面積標準偏差", "0.00")
            dic.Add("推定体積平均値", "0.00")
            dic.Add("推定体積標準偏差", "0.00")
            dic.Add("縦横比平均値", "0.00")
            dic.Add("縦横比標準偏差", "0.00")

            ' The same fixed zeros are written for the 整粒_-prefixed variants, independent of any
            ' grain count or grain type.
            dic.Add("整粒_表面積平均値", "0.00")
            dic.Add("整粒_表面積標準偏差", "0.00")
            dic.Add("整粒_横面積平均値", "0.00")
            dic.Add("整粒_横面積標準偏差", "0.00")
            dic.Add("整粒_推定体積平均値", "0.00")
            dic.Add("整粒_推定体積標準偏差", "0.00")
            dic.Add("整粒_縦横比平均値", "0.00")
            dic.Add("整粒_縦横比標準偏差", "0.00")

            ' These two 米鑑定_ entries are added with no value and are never taken from buf.
            dic.Add("米鑑定_農検容積", "")
            dic.Add("米鑑定_農検水分", "")

        Catch ex As Exception
            ' Failures are only written to the console. Nothing is rethrown, so the caller sees
            ' nothing but the False result.
            Console.WriteLine(ex.Message)
            Console.WriteLine(ex.StackTrace)

            ' Entries added before the exception remain in dic, and the caller gets no indication
            ' of how far decoding got.
            Return False
        End Try

        ' This line is reached only after every dic.Add above has succeeded.
        Return True

    End Function

End Class
