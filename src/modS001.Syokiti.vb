Option Strict Off
Option Explicit On

Partial Module modS001

    '****************************************************************
    '   [機能]  初期値テーブル(ID=1)を読み込み、画面初期値・設定値の変数へ格納する
    '   [返値]  0:正常　1:エラー　3:レコードなし
    '****************************************************************
    Public Function getSyokiti() As Short
        ' Opened here and closed on every exit path below, including the error path, so no
        ' recordset is left open once the function returns.
        Dim rs As New ADODB.Recordset
        Dim strFlg As String

        Try
            ' Only the row whose ID is 1 is read, over the shared connection mCn1, which must
            ' already be open. Cursor type 3 is a static cursor, which lets RecordCount give the
            ' real row count checked next.
            rs.Open("SELECT * FROM 初期値 WHERE 初期値.ID = 1", mCn1, 3, -1)
            ' When there is no row with ID 1, the function returns 3 and leaves every global
            ' untouched.
            If rs.RecordCount = 0 Then
                rs.Close()
                Return 3
            End If

            ' The globals are assigned one after another. If a column is missing or a value fails
            ' to convert, the Catch returns 1: the globals before that column already hold new
            ' values and the ones after it keep their earlier ones.
            With rs
                '通信設定
                lngSokudo = fncNullDataL(.Fields("通信速度").Value, "0")
                intRs = fncNullDataL(.Fields("COM穀粒判別器").Value, "0")
                intRss = fncNullDataL(.Fields("COM食味計").Value, "0")

                'ヘッダー項目の表示可否
                blnhukeno = fncSyokitiFlg(.Fields("表示受付番号").Value)
                blnhukeno_S = fncSyokitiFlg(.Fields("表示食味計測定No").Value)
                blnhukecd = fncSyokitiFlg(.Fields("表示受付コード").Value)
                blnhsokudate = fncSyokitiFlg(.Fields("表示測定日付").Value)
                blnhsokudate_S = fncSyokitiFlg(.Fields("表示食味計測定日付").Value)
                blnhukedate = fncSyokitiFlg(.Fields("表示受付日付").Value)
                blnhnensan = fncSyokitiFlg(.Fields("表示年産").Value)
                blnhlotNo = fncSyokitiFlg(.Fields("表示ロットNo").Value)
                blnhhini = fncSyokitiFlg(.Fields("表示品位").Value)
                blnhhinsyu = fncSyokitiFlg(.Fields("表示品種名").Value)
                blnhFreeDate = fncSyokitiFlg(.Fields("表示自由項目日付").Value)
                blnhSyousuu1 = fncSyokitiFlg(.Fields("表示自由項目小数点１").Value)
                blnhSyousuu2 = fncSyokitiFlg(.Fields("表示自由項目小数点２").Value)
                blnhkoumoku1 = fncSyokitiFlg(.Fields("表示自由項目１").Value)
                blnhkoumoku2 = fncSyokitiFlg(.Fields("表示自由項目２").Value)
                blnhkoumoku3 = fncSyokitiFlg(.Fields("表示自由項目３").Value)
                blnhkoumoku4 = fncSyokitiFlg(.Fields("表示自由項目４").Value)
                blnhmemo = fncSyokitiFlg(.Fields("表示メモ").Value)
                blnKomeKanteiUkeNo = fncSyokitiFlg(.Fields("表示米鑑定受付番号").Value)
                blnKomeKanteiSokuDate = fncSyokitiFlg(.Fields("表示米鑑定測定日付").Value)
                blnJiyuuRendou = fncSyokitiFlg(.Fields("検索自由項目連動").Value)
                blnKokuryuHyoujiSeiryu = fncSyokitiFlg(.Fields("表示穀粒判別器整粒").Value)
                blnKokuryuHyoujiKanzenRyu = fncSyokitiFlg(.Fields("表示穀粒判別器完全粒").Value)
                blnKokuryuHyoujiKikaiHantei = fncSyokitiFlg(.Fields("表示穀粒判別器機械鑑定").Value)
                QRCode_Show = fncSyokitiFlg(.Fields("QRコード表示有無").Value)

                '自由項目名称・帳票タイトル
                strJFreeDateN = fncNullString(.Fields("自由項目日付名称").Value, "")
                strJSyousuu1N = fncNullString(.Fields("自由項目小数点名称１").Value, "")
                strJSyousuu2N = fncNullString(.Fields("自由項目小数点名称２").Value, "")
                strJkoumoku1 = fncNullString(.Fields("自由項目名称１").Value, "")
                strJkoumoku2 = fncNullString(.Fields("自由項目名称２").Value, "")
                strJkoumoku3 = fncNullString(.Fields("自由項目名称３").Value, "")
                strJkoumoku4 = fncNullString(.Fields("自由項目名称４").Value, "")
                strTanpyou1 = fncNullString(.Fields("単票ヘッダー").Value, "")
                strTanpyou2 = fncNullString(.Fields("単票フッター").Value, "")
                strTyouhyou1 = fncNullString(.Fields("帳票ヘッダー").Value, "")
                strTyouhyou2 = fncNullString(.Fields("帳票フッター").Value, "")

                '食味値の表示項目と名称
                MasFlags_B = fncNullDataL(.Fields("FLAGS_うるち玄米").Value, "0")
                MasFlags_W = fncNullDataL(.Fields("FLAGS_うるち精米").Value, "0")
                MasFlags_J = fncNullDataL(.Fields("FLAGS_醸造用玄米").Value, "0")
                MasFlags_O = fncNullDataL(.Fields("FLAGS_その他").Value, "0")
                MasName_Syokumi = fncNullString(.Fields("名称食味値").Value, "")
                MasName_Tanpaku = fncNullString(.Fields("名称タンパク質").Value, "")
                MasName_Suibun = fncNullString(.Fields("名称水分").Value, "")
                MasName_Amylose = fncNullString(.Fields("名称アミロース").Value, "")
                MasName_Shibousando = fncNullString(.Fields("名称脂肪酸度").Value, "")
                MasName_Sokutei = fncNullString(.Fields("名称測定名称").Value, "")

                '米鑑定の表示・印字項目（水分表示、長さ・幅・厚み・白度・水分印字の順に"1"/"0"）
                strFlg = fncNullString(.Fields("FLAGS_米鑑定表示項目").Value, "") & "000000"
                ' Appending six zeros pads a short or Null flag string so that each Mid below has
                ' a character to read. For example, "101" becomes "101000000", giving Suibun True,
                ' Nagasa False, Haba True and the other three False. Null gives all False, and
                ' characters past the sixth are ignored.
                KomeKanteiHyouji_Suibun = (Mid(strFlg, 1, 1) = "1")
                KomeKanteiPrint_Nagasa = (Mid(strFlg, 2, 1) = "1")
                KomeKanteiPrint_Haba = (Mid(strFlg, 3, 1) = "1")
                KomeKanteiPrint_Atsumi = (Mid(strFlg, 4, 1) = "1")
                KomeKanteiPrint_Hakudo = (Mid(strFlg, 5, 1) = "1")
                KomeKanteiPrint_Suibun = (Mid(strFlg, 6, 1) = "1")
                ' Val reads the leading number of the text, so "1" gives 1 and "2x" gives 2, while
                ' text that does not start with a number gives 0.
                Unit_KokuryuOrKomeKantei = Val(fncNullString(.Fields("穀粒米鑑定ユニット切り替え").Value, "0"))

                '測定条件（測定画面の updSyoki で保存）
                intSmode = fncNullDataL(.Fields("測定モード").Value, "0")
                lngStime = fncNullDataL(.Fields("測定時間").Value, "0")
                lngStubu = fncNullDataL(.Fields("測定粒数").Value, "0")
                intHeikin = fncNullDataL(.Fields("平均回数").Value, "0")
                blnCode = fncSyokitiFlg(.Fields("受付コード受信").Value)
                blnGomote = fncSyokitiFlg(.Fields("画像表反射").Value)
                blnGomote2 = fncSyokitiFlg(.Fields("画像表透過").Value)
                blnGdoukatu = fncSyokitiFlg(.Fields("画像表胴割").Value)
                blnGatumi = fncSyokitiFlg(.Fields("画像厚み").Value)
                blnUra = fncSyokitiFlg(.Fields("画像裏").Value)
                blnCompress = fncSyokitiFlg(.Fields("画像圧縮有無").Value)
            End With

            rs.Close()
            Return 0

        Catch ex As Exception
            ' The error is only written to the console, so callers learn of it only through the
            ' return value 1.
            Console.WriteLine(ex.Message)
            ' The exception may come before Open succeeded, while the recordset is still closed.
            ' State 0 means closed, and closing a closed recordset would throw a new exception out
            ' of this Catch.
            If rs.State <> 0 Then rs.Close()
            Return 1
        End Try
    End Function

    'Yes/No項目の値（Null は False）
    Private Function fncSyokitiFlg(ByVal v As Object) As Boolean
        ' AndAlso stops before CBool when the value is Null, since CBool of DBNull throws. A
        ' stored True or any nonzero number gives True, and False or 0 gives False.
        Return Not IsDBNull(v) AndAlso CBool(v)
    End Function

End Module
