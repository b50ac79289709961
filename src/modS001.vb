' Holds the program's shared state in public module fields: setting flags, counters, ADO
' connections and recordsets, menu, search and measurement arrays, and the paths taken from
' alvotec.ini. getInifile reads alvotec.ini from the executable's folder and settles the data
' folder. If the sample databases are missing there, Copy_MDB copies them in, and if any of the
' five databases is still missing, a message is shown and Module_USBKey.App_End is called.
' getInifile then builds full paths for the W, B, J, O and Master databases and the CSV and QR
' folders. setConect opens nine connections from those paths, so it must run after getInifile, and
' closeConect closes them again.
Option Strict Off
Option Explicit On
Imports FarPoint.Win.Spread
Imports System.Text
Imports ADODB
Imports System.IO
Imports Microsoft.Win32
Partial Module modS001

    '***************************************
    '*******   汎用変数定義        *********
    '******************************************
    Public strJFreeDateN As String           'Gr25
    Public strJSyousuu1N As String
    Public strJSyousuu2N As String
    Public strJkoumoku1 As String
    Public strJkoumoku2 As String            'Gr37
    Public strJkoumoku3 As String
    Public strJkoumoku4 As String            'Gr41
    Public strTanpyou1 As String            '2014/12/05 追加
    Public strTanpyou2 As String            '2014/12/05 追加
    Public strTyouhyou1 As String           '2014/12/05 追加
    Public strTyouhyou2 As String           '2014/12/05 追加
    Public strRotItiran1 As String           '2015/07/10 追加
    Public strRotItiran2 As String           '2015/07/10 追加
    Public lngSokudo As Integer             '0:test(測定中)  1:stal　 2:end(測定終了)
    Public intRs As Short                  '復帰形式 0:ぴったり一致コマンド 1:ワイルドカード検索一致
    Public intRss As Short
    Public lngHini As Integer              '比較　米品位(LONG)
    Public lngHinsyu As Integer            '比較　品種(LONG)
    Public lngHini2 As Integer             '比較　米品位(LONG)
    Public lngHinsyu2 As Integer           '比較　品種(LONG)
    Public lngNensan As Integer            '比較　熟度(LONG)
    Public strUketukedate As String         '受付リストの受付日（前受付処理で処理されたリストで使用）
    Public strLotNo As String               'ソフト内品質Ｌｏｔ№
    Public strFreeDate As String           '表示用サムネイル画像用
    Public DecJiyuuSyousuu1 As Decimal    '自由項目1(比重推定値)
    Public DecJiyuuSyousuu2 As Decimal    '自由項目2(比重推定値)
    Public lngJiyuucode1 As Integer        '自由試験値1
    Public lngJiyuucode2 As Integer        '自由試験値2
    Public lngJiyuucode3 As Integer        '自由試験値3
    Public strJiyuucode4 As String           '自由試験値4
    Public lngJiyuucode21 As Integer        '自由試験値21
    Public lngJiyuucode22 As Integer       '自由試験値22
    Public lngJiyuucode23 As Integer       '自由試験値23
    Public strJiyuucode24 As String        '自由試験値24
    Public intSmode As Short              '測定モード 0:標準  1:計量   2:一粒
    Public lngStime As Integer            '測定税
    Public lngStubu As Integer            'Ｓコード２(積算時間 (1)積算時間に基づいて枚数を算出(2)這)
    Public intHeikin As Integer           '平均算出 0 なし  1 あり
	Public blnToku As Boolean             '特殊選別 0 なし　 1　あり
	Public blnCode As Boolean             'コード入力
    Public blnhukeno As Boolean           '受付№　ヘッダー出力可否
    Public blnhukeno_S As Boolean         '受付№　DB条件用 TRUE：条件に有；false：条件に不要
    Public blnhlotNo As Boolean           'Lot№　ヘッダー出力可否
	Public blnGomote As Boolean             '合目測定
	Public blnGomote2 As Boolean             '合目測定
	Public blnGdoukatu As Boolean             '合目同時に測定
	Public blnGatumi As Boolean             '合目測定
	Public blnUra As Boolean              '裏面
	Public blnCompress As Boolean         '圧縮
    Public blnhukecd As Boolean           '受付コード　ヘッダー出力可否
    Public blnhsokudate As Boolean        '測定日　ヘッダー出力可否
    Public blnhsokudate_S As Boolean      '測定日　DB条件用 TRUE：条件に有；false：条件に不要
    Public blnhukedate As Boolean        '受付日　ヘッダー出力可否
    Public blnhnensan As Boolean         '熟度　ヘッダー出力可否
    Public blnhhini As Boolean           '米品位　ヘッダー出力可否
    Public blnhhinsyu As Boolean         '品種　ヘッダー出力可否
    Public blnhFreeDate As Boolean       '日付　ヘッダー出力可否
    Public blnhSyousuu1 As Boolean       '少数1　ヘッダー出力可否
    Public blnhSyousuu2 As Boolean       '少数2　ヘッダー出力可否
    Public blnhkoumoku1 As Boolean       '項目1　ヘッダー出力可否
    Public blnhkoumoku2 As Boolean       '項目2　ヘッダー出力可否
    Public blnhkoumoku3 As Boolean       '項目3　ヘッダー出力可否
    Public blnhkoumoku4 As Boolean       '項目4　ヘッダー出力可否
    Public blnhmemo As Boolean           'memo　ヘッダー出力可否
    Public blnJiyuuRendou As Boolean     '日付連動　可否
    Public DataFolder As String           'データを置くフォルダ
    Public intPageCount As Integer	   '印字場所
    Public m_bUSBFlag As Boolean
    Public m_bCancelS As Boolean
    Public blnGetCSV As Boolean        'TRUE:取り込み中（表示しない）   FALSE
    Public blnGetCSVOK As Boolean      'TRUE:取り込み中、FALSE
    Public flgKokuryuOrKomeKanteiOpen As Boolean '穀粒判別機
    Public flgSyokumiOpen As Boolean
    Public m_bCancel As Boolean
    ''' <summary>
    ''' Set by getInifile from the No key of the SoftNo section only when that key yields text. If
    ''' it yields none, the earlier value is kept.
    ''' </summary>
    Public SOFTNO As Long

    'ﾌｧｲﾙパス
    Public filePathW As String
    ''' <summary>
    ''' filePathW, filePathB, filePathJ, filePathO and filePathMaster are full paths built by
    ''' getInifile as filePath5 plus the file name read from SetupFile1 to SetupFile5. setConect
    ''' opens its connections from these values.
    ''' </summary>
    Public filePathB As String
    Public filePathJ As String
    Public filePathO As String
    Public filePathMaster As String
    ''' <summary>
    ''' Data folder without a trailing backslash. In the first-run branch of getInifile it briefly
    ''' holds the CSV and QR folders before it ends up as the DATA folder.
    ''' </summary>
    Public filePath4 As String
    ''' <summary>
    ''' filePath4 with exactly one trailing backslash. Copy_MDB copies into this folder, and every
    ''' database path is built by appending a file name to it.
    ''' </summary>
    Public filePath5 As String


    ''' <summary>
    ''' Folder without a trailing backslash. It falls back to the CSV folder beside the executable
    ''' when the CSVFolder Save key gives no text.
    ''' </summary>
    Public MeasureDateCSVSaveFolder As String
    ''' <summary>
    ''' True only when CSVFolder Save is present and CSVFolder Mode reads as a non-zero integer.
    ''' </summary>
    Public MeasureDataCSVSaveMode As Boolean

    ''' <summary>
    ''' True only when CSVFolder BtnDisplay is exactly the text "1". A missing key or any other text
    ''' gives False.
    ''' </summary>
    Public SingleCSVOutputBtn_Visible As Boolean '#改良No.25-0039

    ''' <summary>
    ''' Configured value with trailing backslashes removed. When the QRimageFolder Save key gives no
    ''' text, it is the executable's folder, which keeps its trailing backslash.
    ''' </summary>
    Public MeasureDataQRimageFolder As String
    ''' <summary>
    ''' True only when QRimageFolder Save is present and QRimageFolder Mode reads as a non-zero
    ''' integer.
    ''' </summary>
    Public MeasureDataQRimageSaveMode As Boolean
    'ﾌｧｲﾙ名
    Public mdbNameW As String
    ''' <summary>
    ''' Bare file names as read from SetupFile1 to SetupFile5, without the folder. The matching
    ''' filePath fields hold the full paths.
    ''' </summary>
    Public mdbNameB As String
    Public mdbNameJ As String
    Public mdbNameO As String
    Public mdbNameMaster As String
    ''' <summary>
    ''' Path of alvotec.ini in the exe folder, set by getInifile.
    ''' </summary>
    Public iniPath As String
    'Gamma特性
    Public V200_Gamma(4) As Double
    ''' <summary>
    ''' Five elements filled from keys Offset1 to Offset5 of the Gamma section. The default is 0.45
    ''' when a value is missing or does not parse.
    ''' </summary>
    Public V200_GammaOffset(4) As Double
    '手入力測定入力画面用
    Public strDirname As String
    Public svKey1 As Integer
    Public svKey2 As Integer
    Public svKey3 As Integer
    Public svKey4 As Integer
    Public svKey5 As Integer
    Public svKey6 As Integer
    Public svKey7 As Integer
    Public svKey8 As Integer
    '********************************************
    '             カウント系の定義
    '********************************************
    '   モジュールワーク
    Public cmdsw1 As Short
    Public cmdsw2 As Short
    Public cmdsw3 As Short
    Public intRsw As Short
    Public intRsw2 As Short
    Public intRsw3 As Short
    Public intRsw4 As Short
    Public intRsw5 As Short
    Public intRsw6 As Short
    Public intRsw7 As Short
    Public intCount As Short
    Public intCount2 As Short
    Public intCount3 As Short
    Public intCount4 As Short
    Public intCount5 As Short
    Public intCount6 As Short
    Public intCount7 As Short
    Public lngCount As Integer
    Public lngCount2 As Integer
    Public lngCount3 As Integer
    Public lngWcount As Integer
    Public lngBcount As Integer
    Public lngJcount As Integer
    Public lngOcount As Integer
    Public lngReccntW As Integer         'DB W用
    Public lngReccntB As Integer         'DB B用
    Public lngReccntJ As Integer         'DB J用
    Public lngReccntO As Integer         'DB O用
    '--------------------------------------------------------
    '   接続情報⇒MasterDB
    '--------------------------------------------------------
    'conMaster   品種	米品位	白度
    '-----------------------------------------------
    '   ADO用．
    '------------------------------------------------------ 
    Public mCn1 As New ADODB.Connection	'コネクション1
    Public mCn2 As New ADODB.Connection	'コネクション2
    Public mCn3 As New ADODB.Connection   '手入力コネクション3
    Public mCn4 As New ADODB.Connection   '手入力コネクション4
    Public mCn5 As New ADODB.Connection	'コネクション5
    Public mCn6 As New ADODB.Connection	'コネクション6
    Public mCn7 As New ADODB.Connection	'コネクション7
    Public mCn8 As New ADODB.Connection	'コネクション8
    Public mCn9 As New ADODB.Connection	'コネクション9

    ''' <summary>
    ''' As New creates every recordset object up front. Nothing in this module opens or closes them.
    ''' </summary>
    Public mRs1 As New ADODB.Recordset	'レコードセット1
    Public mRs2 As New ADODB.Recordset	'レコードセット2
    Public mRs3 As New ADODB.Recordset	'レコードセット3
    Public mRs4 As New ADODB.Recordset	'レコードセット4
    Public mRs5 As New ADODB.Recordset	'レコードセット5
    Public mRs6 As New ADODB.Recordset	'レコードセット6
    Public mRs7 As New ADODB.Recordset	'レコードセット7
    Public mRs8 As New ADODB.Recordset	'レコードセット8
    Public mRs9 As New ADODB.Recordset	'レコードセット9
    Public mRs10 As New ADODB.Recordset	'レコードセット10
    Public mRs11 As New ADODB.Recordset	'レコードセット11
    Public mRs12 As New ADODB.Recordset	'レコードセット12
    Public mRs13 As New ADODB.Recordset	'レコードセット13
    Public mRs14 As New ADODB.Recordset 'レコードセット14
    Public mRs15 As New ADODB.Recordset 'レコードセット15
    Public mRsJ11 As New ADODB.Recordset 'ﾚｺｰﾄﾞｾｯﾄJ1 項目マスタWK検索用
    Public mRsJ12 As New ADODB.Recordset 'ﾚｺｰﾄﾞｾｯﾄJ1 項目マスタWK検索用
    Public mRsJ21 As New ADODB.Recordset 'ﾚｺｰﾄﾞｾｯﾄJ2 項目マスタ更新用
    Public mRsJ22 As New ADODB.Recordset 'ﾚｺｰﾄﾞｾｯﾄJ2 項目マスタ更新用
    Public mRsJ23 As New ADODB.Recordset 'ﾚｺｰﾄﾞｾｯﾄJ2 項目マスタ更新用
    Public mRsJ31 As New ADODB.Recordset 'ﾚｺｰﾄﾞｾｯﾄJ3 項目マスタ検索用

    Public mRs202 As New ADODB.Recordset	'レコードセット202
    Public mRs203 As New ADODB.Recordset	'レコードセット203
    Public mRs204 As New ADODB.Recordset	'レコードセット204
    Public mRs205 As New ADODB.Recordset	'レコードセット205
    Public mRs206 As New ADODB.Recordset	'レコードセット206
    Public mRs207 As New ADODB.Recordset	'レコードセット207
    Public mRs208 As New ADODB.Recordset	'レコードセット208
    Public mRs209 As New ADODB.Recordset	'レコードセット209
    Public mRs211 As New ADODB.Recordset '手入力

    Public Rs1 As New ADODB.Recordset
    Public Rs2 As New ADODB.Recordset
    Public Rs3 As New ADODB.Recordset
    Public Rs4 As New ADODB.Recordset
    Public Rs5 As New ADODB.Recordset
    Public Rs104 As New ADODB.Recordset		'レコードセット104
    Public Rs105 As New ADODB.Recordset		'レコードセット105

    '項目グループ関連
    Public RsG1 As New Recordset
    Public RsG2 As New Recordset
    Public RsG3 As New Recordset


    '*******************************************************
    '                    メニュー用
    '*******************************************************
    Public MenuData1() As typMenuData		  'W版計測中	Ⅱページ用
    Public MenuData2() As typMenuData2		'B版計測中	Ⅱページ用
    Public MenuData3() As typMenuData3		'W版計測中	Ⅰページ用
    Public MenuData4() As typMenuData4		'B版計測中	Ⅰページ用
    Public MenuData5() As typMenuData5		'J版計測中	Ⅱページ用
    Public MenuData6() As typMenuData6		'J版計測中	Ⅰページ用
    Public MenuData8 As typMenuData8
    Public MenuData8_Defalut As typMenuData8

    Public MenuData11() As typMenuData11 '標準測定待機画面用ワーク
    Public MenuData12() As typMenuData12 '単粒測定待機画面用ワーク

    '*******************************************************
    '                    測定データ　格納
    '*******************************************************
    Public SokuteiData() As typStData   'SokuteiData配列数

    '*******************************************************
    '                    検索情報　格納
    '*******************************************************
    Public KensakusData() As typKsData		 'Set数

    '検索用データ（LISTBOX表示）
    Public KensakuDatal() As typKDatal

    '検索用データ（LISTBOX)（ADORecordset保持用）
    Public KensakuDatar() As typKDatar

    '検索用データ（LISTBOX)（ADORecordset(次頁用)保持用）
    Public KensakuDatasv() As typKDatasv
    Public lngKencnt As Integer              'LISTBOXカウンター　by　品種
    Public lngKencnt2 As Integer              'LISTBOXカウンター　by　品種

    '検索データセーブ・検索データ
    Public DataKeysv() As typDataKeysv
    Public DataKey() As typDataKey

    Public lngKeycnt As Integer     '検索キーカウンター
    Public spMeisaicnt As Integer   'スプレッドマルチ明細数
    Public lngSamplesu As Integer     'CSV検品時のサンプルNoカウンタ(画像・AV・項目)

    '*******************************************************
    '                   CSV取込データの格納（抜粋仕様）
    '*******************************************************
    Public CSVData() As typCSVData

    ''' <summary>
    ''' Same value as the Windows API MAX_PATH limit of 260 characters.
    ''' </summary>
    Public Const MAX_PATH = 260
    '**************************************************************
    '  V16対応　add20110817
    '  MasterDataは品位、品種、銘柄統合のため
    '  頭から51バイト目がFなら品位、Eなら品種、9なら銘柄
    '  51　ドットの大小でマスタ区分を判断、96パターン有り（バイナリーは８ビット)
    '  Bは上位３ビットをH3Cとマスク
    '  Wは上位３ビットをH30とマスク
    '  Jは上位３ビットをH1Cとマスク
    '  品位の場合はH40(100000)を加算
    '**************************************************************
    Public MasFlags_B As Byte
    Public MasFlags_W As Byte
    Public MasFlags_J As Byte
    Public MasFlags_O As Byte
    Public MasName_Sokutei As String
    Public MasName_Syokumi As String
    Public MasName_Tanpaku As String
    Public MasName_Amylose As String
    Public MasName_Suibun As String
    Public MasName_Shibousando As String
    Public blnKomeKanteiUkeNo As Boolean  '米検定受付№表示のBoolean値
    Public blnKomeKanteiSokuDate As Boolean  '米検定測定日表示のBoolean値
    Public blnKokuryuHyoujiSeiryu As Boolean '穀粒判別機データ選択表示のBoolean値
    Public blnKokuryuHyoujiKanzenRyu As Boolean   '穀粒判別機データ 完全粒表示のBoolean値
    Public blnKokuryuHyoujiKikaiHantei As Boolean '穀粒判別機データ 機械判定表示のBoolean値

    Public KomeKanteiHyouji_Suibun As Boolean '米検定表示(水分:5)Boolean値
    Public KomeKanteiPrint_Nagasa As Boolean ' 米検定印字(長さ:3)Boolean値
    Public KomeKanteiPrint_Haba As Boolean ' 米検定印字(幅:3)Boolean値
    Public KomeKanteiPrint_Atsumi As Boolean ' 米検定印字(厚さ:3)Boolean値
    Public KomeKanteiPrint_Hakudo As Boolean ' 米検定印字(白度:3)Boolean値
    Public KomeKanteiPrint_Suibun As Boolean ' 米検定印字(水分:3)Boolean値

    Public Unit_KokuryuOrKomeKantei As Integer ' 1:穀粒判別機・米検定が接続されている、0:接続されていない

    Public QRCode_Show As Boolean  'True :Show QRCode on measurement screen 20150401

    ''' <summary>
    ''' Reads alvotec.ini from the exe folder. It settles the data folder first, copying the sample
    ''' databases and checking that all five exist, and may rewrite SaveFolder. It then reads the
    ''' database names and the CSV and QR folders. setConect depends on the filePath values set
    ''' here.
    ''' </summary>
    Public Function getInifile() As Short

        ' Set to True when any of the five database files is missing from the folder named in
        ' SaveFolder. That triggers the fallback to the DATA folder beside the executable.
        Dim myErr As Boolean
        myErr = False

        Dim strPath As String
        strPath = Application.StartupPath
        ' After this strPath ends with one backslash, so later paths are built by plain
        ' concatenation, e.g. "C:\App\" & "alvotec.ini".
        If Right(strPath, 1) <> "\" Then
            ' After this strPath ends with one backslash, so "C:\App" becomes "C:\App\". Every
            ' later path is then built by plain concatenation, such as "C:\App\" & "DATA".
            strPath = strPath & "\"
        End If
        iniPath = strPath & "alvotec.ini"

        ' One buffer is reused for every ini read and is overwritten each time. The length
        ' returned by each call is used with Left to cut the read text out of it.
        Dim resultKey As New System.Text.StringBuilder(1024)
        Dim retInt As Integer
        Dim i As Integer
        ' Ini key numbers run from 1 to 5, and array indexes run one lower. For example, i = 3
        ' reads Value3 into V200_Gamma(2) and Offset3 into V200_GammaOffset(2).
        For i = 1 To 5
            Dim sec As String = "Gamma"
            Dim key As String = "Value" + i.ToString()
            Dim def As String = "2.2"
            retInt = modS0012.GetPrivateProfileString(sec, key, def, resultKey, 100, iniPath)
            ' Double.TryParse stores 0 in the target when parsing fails. The default must
            ' therefore be written again, or text such as "abc" would leave a gamma of 0.
            If double.TryParse(resultKey.ToString(), V200_Gamma(i - 1)) = False Then
                V200_Gamma(i - 1) = 2.2
            End If
            sec = "Gamma"
            key = "Offset" + i.ToString()
            def = "0.45"
            retInt = modS0012.GetPrivateProfileString(sec, key, def, resultKey, 100, iniPath)
            ' Same pattern as the gamma value: an unparsable offset is set back to 0.45 instead of
            ' the 0 left by TryParse.
            If (double.TryParse(resultKey.ToString(), V200_GammaOffset(i - 1))) = False Then
                V200_GammaOffset(i - 1) = 0.45
            End If
        Next

        Dim sts As Short
        Dim sec2 As String  'セクション
        Dim key2 As String  'キー
        Dim def2 As String  'デフォルト文字列
        '【SaveFolder】の「Save」を読み出し
        Dim strPath2 As String   'データファイル読出し先	
        sec2 = "SaveFolder"
        key2 = "Save"
        def2 = ""
        ' The default is empty, so sts is 0 whenever SaveFolder Save is missing or blank. That
        ' selects the first-run branch below.
        sts = modS0012.GetPrivateProfileString(sec2, key2, def2, resultKey, 100, iniPath)
        'DBファイルパス設定,,フルパス
        If sts = 0 Then
            '保存データがみつからない場合(測定データファイル、画像ファイル、etc.)exeのパス使う
            'CSVの場合
            filePath4 = Format(strPath & "CSV")
            filePath5 = filePath4 & "\"
            '新規にWriteする
            sec2 = "CSVFolder"
            key2 = "Save"
            ' Only the ini entry is written here. No CSV or QR folder is created on disk by this
            ' code.
            sts = modS0012.WritePrivateProfileString(sec2, key2, filePath5, iniPath)
            'QRの場合
            filePath4 = Format(strPath & "QR")
            filePath5 = filePath4 & "\"
            '新規にWriteする
            sec2 = "QRimageFolder"
            key2 = "Save"
            sts = modS0012.WritePrivateProfileString(sec2, key2, filePath5, iniPath)
            'Databaseの場合
            'データファイルパス（保存先）-----------START----------
            filePath4 = Format(strPath & "DATA")
            filePath5 = filePath4 & "\"

            ' Copy_MDB must run after filePath5 is set, because it copies into that folder and
            ' creates it when needed.
            Copy_MDB()

            ' After seeding, each of the five fixed file names is checked in the DATA folder. Any
            ' file still missing shows the message and calls Module_USBKey.App_End.
            If File.Exists(filePath5 + "BData.mdb") = False Then
                Call modS0011.setMessage(1, "ファイルが存在しません。" & vbNewLine & "米品質管理支援ソフトを終了します。")
				Call Module_USBKey.App_End() 'アプリケーションの終了
			End If
			If File.Exists(filePath5 + "WData.mdb") = False Then
				Call modS0011.setMessage(1, "ファイルが存在しません。" & vbNewLine & "米品質管理支援ソフトを終了します。")
                Call Module_USBKey.App_End() 'アプリケーションの終了
            End If
            If File.Exists(filePath5 + "JData.mdb") = False Then
                Call modS0011.setMessage(1, "ファイルが存在しません。" & vbNewLine & "米品質管理支援ソフトを終了します。")
                Call Module_USBKey.App_End() 'アプリケーションの終了
            End If
            If File.Exists(filePath5 + "OData.mdb") = False Then
                Call modS0011.setMessage(1, "ファイルが存在しません。" & vbNewLine & "米品質管理支援ソフトを終了します。")
                Call Module_USBKey.App_End() 'アプリケーションの終了
            End If
            If File.Exists(filePath5 + "Master.mdb") = False Then
                Call modS0011.setMessage(1, "ファイルが存在しません。" & vbNewLine & "米品質管理支援ソフトを終了します。")
                Call Module_USBKey.App_End() 'アプリケーションの終了
			End If
            sec2 = "SaveFolder"
            key2 = "Save"
            ' Saving "...\DATA\" as SaveFolder Save makes the next start take the else branch with
            ' this folder.
            sts = modS0012.WritePrivateProfileString(sec2, key2, filePath5, iniPath)
            'データファイルパス（保存先）-----------END-------------
        Else
            '保存データがみつかったらそこのパスを使う 
            filePath4 = (Left(resultKey.ToString(), sts)).TrimEnd("\")
            filePath5 = filePath4 & "\"

            ' Seeds the configured folder from DATA_ORG, creating it if absent, before the five
            ' files are checked there.
            Copy_MDB()

            If File.Exists(filePath5 + "BData.mdb") = False Then
                myErr = True
			End If
            If File.Exists(filePath5 + "WData.mdb") = False Then
                myErr = True
            End If
            If File.Exists(filePath5 + "JData.mdb") = False Then
                myErr = True
            End If
            If File.Exists(filePath5 + "OData.mdb") = False Then
                myErr = True
            End If
            If File.Exists(filePath5 + "Master.mdb") = False Then
                myErr = True
            End If
            ' If the configured folder still lacks any file, the DATA folder beside the executable
            ' is used instead. Copy_MDB is not run again for it, so its five files must already
            ' exist there.
            If myErr = True Then
                strPath2 = Format(strPath & "DATA")
                filePath4 = strPath2.TrimEnd("\")
                filePath5 = filePath4 & "\"

                If File.Exists(filePath5 + "BData.mdb") = False Then
                    Call modS0011.setMessage(1, "ファイルが存在しません。" & vbNewLine & "米品質管理支援ソフトを終了します。")
                    Call Module_USBKey.App_End() 'アプリケーションの終了
                End If
                If File.Exists(filePath5 + "WData.mdb") = False Then
                    Call modS0011.setMessage(1, "ファイルが存在しません。" & vbNewLine & "米品質管理支援ソフトを終了します。")
                    Call Module_USBKey.App_End() 'アプリケーションの終了
                End If
                If File.Exists(filePath5 + "JData.mdb") = False Then
                    Call modS0011.setMessage(1, "ファイルが存在しません。" & vbNewLine & "米品質管理支援ソフトを終了します。")
                    Call Module_USBKey.App_End() 'アプリケーションの終了
                End If
                If File.Exists(filePath5 + "OData.mdb") = False Then
                    Call modS0011.setMessage(1, "ファイルが存在しません。" & vbNewLine & "米品質管理支援ソフトを終了します。")
                    Call Module_USBKey.App_End() 'アプリケーションの終了
                End If
                If File.Exists(filePath5 + "Master.mdb") = False Then
                    Call modS0011.setMessage(1, "ファイルが存在しません。" & vbNewLine & "米品質管理支援ソフトを終了します。")
                    Call Module_USBKey.App_End() 'アプリケーションの終了
                End If
                '新規にWriteする
                sec2 = "SaveFolder"
                key2 = "Save"
                ' Replaces the configured SaveFolder with the DATA folder, so later starts use the
                ' folder that passed the checks.
                sts = modS0012.WritePrivateProfileString(sec2, key2, filePath5, iniPath)
            End If

		End If

		'ﾌｧｲﾙﾊﾟｽﾌｧｲﾙ名読込
        iniPath = strPath & "alvotec.ini"

		'SoftNo
        sec2 = "SoftNo"
        key2 = "No"
        def2 = ""
        ' The buffer size is only 10 characters here. An empty result leaves SOFTNO as it was.
        sts = modS0012.GetPrivateProfileString(sec2, key2, def2, resultKey, 10, iniPath)
        If resultKey.Length > 0 Then
            SOFTNO = resultKey.ToString().Trim()
        End If

        'DataBase Names（file names)
        '======================================
        'W
        sec2 = "SetupFile1"
        key2 = "DataMDB"
		def2 = "WData.mdb"
        ' Each SetupFileN DataMDB key falls back to the usual file name. A different name only
        ' changes the file within filePath5: for example, DataMDB=B2.mdb with "C:\App\DATA\" gives
        ' filePathB "C:\App\DATA\B2.mdb". The existence checks above test only the fixed default
        ' names.
        sts = modS0012.GetPrivateProfileString(sec2, key2, def2, resultKey, 100, iniPath)
        mdbNameW = Left(resultKey.ToString(), sts)
        filePathW = filePath5 & Left(resultKey.ToString(), sts)
		'B
        sec2 = "SetupFile2"
        key2 = "DataMDB"
		def2 = "BData.mdb"
        sts = modS0012.GetPrivateProfileString(sec2, key2, def2, resultKey, 100, iniPath)
        mdbNameB = Left(resultKey.ToString(), sts)
        filePathB = filePath5 & Left(resultKey.ToString(), sts)
		'J
        sec2 = "SetupFile3"
        key2 = "DataMDB"
		def2 = "JData.mdb"
        sts = modS0012.GetPrivateProfileString(sec2, key2, def2, resultKey, 100, iniPath)
        mdbNameJ = Left(resultKey.ToString(), sts)
        filePathJ = filePath5 & Left(resultKey.ToString(), sts)
		'O
        sec2 = "SetupFile4"
        key2 = "DataMDB"
		def2 = "OData.mdb"
        sts = modS0012.GetPrivateProfileString(sec2, key2, def2, resultKey, 100, iniPath)
        mdbNameO = Left(resultKey.ToString(), sts)
        filePathO = filePath5 & Left(resultKey.ToString(), sts)
		'Master
        sec2 = "SetupFile5"
        key2 = "DataMDB"
		def2 = "Master.mdb"
        sts = modS0012.GetPrivateProfileString(sec2, key2, def2, resultKey, 100, iniPath)
        mdbNameMaster = Left(resultKey.ToString(), sts)
        filePathMaster = filePath5 & Left(resultKey.ToString(), sts)

        'グローバル変数に入れるCSV保存フォルダ設定
        sec2 = "CSVFolder"
		key2 = "Save"
        def2 = ""
        sts = modS0012.GetPrivateProfileString(sec2, key2, def2, resultKey, 100, iniPath)
        'CSVフォルダ設定
        If sts = 0 Then
            '保存データがみつからない場合exeのパス使う
            MeasureDateCSVSaveFolder = Format(strPath & "CSV")
            MeasureDataCSVSaveMode = False
			
		Else
            '保存データがみつかったらそこのパスを使う
            MeasureDateCSVSaveFolder = (Left(resultKey.ToString(), sts)).TrimEnd("\")

            '▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼
            sec2 = "CSVFolder"
			key2 = "Mode"
            ' GetPrivateProfileInt returns 0 when Mode is missing. Any non-zero number, for
            ' example 1 or 2, turns the mode on.
            MeasureDataCSVSaveMode = (0 <> modS0012.GetPrivateProfileInt(sec2, key2, 0, iniPath))
		End If
		'▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲
		'▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼
		'#0224 20160317 穀粒判別機．No.2-019
        sec2 = "CSVFolder"
        key2 = "BtnDisplay"
		def2 = ""
        sts = modS0012.GetPrivateProfileString(sec2, key2, def2, resultKey, 100, iniPath)
        If sts = 0 Then
            SingleCSVOutputBtn_Visible = False
        Else
            ' The comparison is exact, so text such as " 1" or "true" leaves the button hidden.
            If resultKey.ToString() = "1" Then
                SingleCSVOutputBtn_Visible = True
            Else
                SingleCSVOutputBtn_Visible = False
            End If
        End If
		'▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲

		'グローバル変数に入れるQR画像保存フォルダ設定
        sec2 = "QRimageFolder"
		key2 = "Save"
        def2 = ""
        sts = modS0012.GetPrivateProfileString(sec2, key2, def2, resultKey, 100, iniPath)
        'QR画像フォルダ設定
        If sts = 0 Then
            '保存データがみつからない場合exeのパス使う
            MeasureDataQRimageFolder = Format(strPath)
            MeasureDataQRimageSaveMode = False

		Else
            '保存データがみつかったらそこのパスを使う
            MeasureDataQRimageFolder = (Left(resultKey.ToString(), sts)).TrimEnd("\"c)

            '▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼
            sec2 = "QRimageFolder"
			key2 = "Mode"
            ' Same rule as the CSV mode: a missing or zero Mode gives False, and any non-zero
            ' value gives True.
            MeasureDataQRimageSaveMode = (0 <> modS0012.GetPrivateProfileInt(sec2, key2, 0, iniPath))
		End If
		'▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲
        iniPath = strPath & "alvotec.ini"

    End Function

	'▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼▼
    Private Sub Copy_MDB()
        '20111227 EXEと同じフォルダのDATA_ORGフォルダのデータ（サンプルデータ）をデータフォルダにコピー
        Dim strSrc As String, strDst As String
        ' Copies each of WData, BData, JData, OData and Master from DATA_ORG beside the executable
        ' into filePath5, but only when that file is not already there. Existing data is left as
        ' it is. Each copy has its own Try with an empty Catch, so one failure, such as a missing
        ' sample file, does not stop the rest. Nothing is reported, and the callers' File.Exists
        ' checks detect what is still missing.
        Dim strPath As String = Application.StartupPath
        If Right(strPath, 1) <> "\" Then
            strPath = strPath & "\"
        End If

        strPath = strPath & "DATA_ORG"

        strSrc = strPath
        ' filePath5 already ends with a backslash, so the targets below are built as folder plus a
        ' backslash plus the file name.
        strDst = filePath5

        ' Dir on a path ending in a backslash returns a file name from inside that folder. An
        ' empty result therefore means the folder is missing or has no files.
        ' Directory.CreateDirectory does nothing for a folder that already exists, so both cases
        ' are handled.
        If Len(Dir(strDst, FileAttribute.Normal)) = 0 Then
            Directory.CreateDirectory(strDst)
        End If
        Try
            ' An empty Dir result means the target file is absent, so the overwrite flag passed to
            ' File.Copy only matters if the file appears in between.
            If Len(Dir(strDst & "\WData.mdb", FileAttribute.Normal)) = 0 Then
                File.Copy(strSrc + "\WData.mdb", strDst & "\WData.mdb", True)
            End If
        Catch ex As Exception
        End Try
        Try
            If Len(Dir(strDst & "\BData.mdb", FileAttribute.Normal)) = 0 Then
                File.Copy(strSrc + "\BData.mdb", strDst & "\BData.mdb", True)
            End If
        Catch ex As Exception
        End Try
        Try
            If Len(Dir(strDst & "\JData.mdb", FileAttribute.Normal)) = 0 Then
                File.Copy(strSrc + "\JData.mdb", strDst & "\JData.mdb", True)
            End If
        Catch ex As Exception
        End Try
        Try
            If Len(Dir(strDst & "\OData.mdb", FileAttribute.Normal)) = 0 Then
                File.Copy(strSrc + "\OData.mdb", strDst & "\OData.mdb", True)
            End If
        Catch ex As Exception
        End Try
        Try
            If Len(Dir(strDst & "\Master.mdb", FileAttribute.Normal)) = 0 Then
                File.Copy(strSrc + "\Master.mdb", strDst & "\Master.mdb", True)
            End If
        Catch ex As Exception
        End Try

    End Sub
	'▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲▲

    Public Function setConect() As Short
        Try
            ' Requires getInifile to have set the five filePath values first. Each database gets
            ' two connections except Master, which gets one. The connections are opened in a fixed
            ' order through the ACE OLEDB 12.0 provider. If one Open throws, the connections
            ' opened before it stay open, the exception text is shown, and the function returns 1.
            ' It returns 0 when all nine open.
            mCn1.ConnectionString = "provider=Microsoft.ACE.OLEDB.12.0;data source=" & filePathMaster
            mCn1.Open()
            mCn2.ConnectionString = "provider=Microsoft.ACE.OLEDB.12.0;data source=" & filePathW
            mCn2.Open()
            mCn3.ConnectionString = "provider=Microsoft.ACE.OLEDB.12.0;data source=" & filePathW
            mCn3.Open()
            mCn4.ConnectionString = "provider=Microsoft.ACE.OLEDB.12.0;data source=" & filePathB
            mCn4.Open()
            mCn5.ConnectionString = "provider=Microsoft.ACE.OLEDB.12.0;data source=" & filePathB
            mCn5.Open()
            mCn6.ConnectionString = "provider=Microsoft.ACE.OLEDB.12.0;data source=" & filePathJ
            mCn6.Open()
            mCn7.ConnectionString = "provider=Microsoft.ACE.OLEDB.12.0;data source=" & filePathJ
            mCn7.Open()
            mCn8.ConnectionString = "provider=Microsoft.ACE.OLEDB.12.0;data source=" & filePathO
            mCn8.Open()
            mCn9.ConnectionString = "provider=Microsoft.ACE.OLEDB.12.0;data source=" & filePathO
            mCn9.Open()

            setConect = 0

		Catch ex As Exception
            MsgBox(ex.Message)
            ' The Catch leaves through GoTo, so the error label is reached only after an
            ' exception.
            GoTo シュークエラー
		End Try
		' Without this exit, the success path would fall through to the label and turn the 0
		' result into 1.
		Exit Function
シュークエラー:
		setConect = 1
	End Function

    '------------------------------------------
    ' ファイルのクローズ処理
    '------------------------------------------
    Public Function closeConect() As Short
        Try
            ' Closes the nine connections in the same order they were opened. ADO raises an error
            ' when Close is called on a connection that is not open. In that case the message is
            ' shown, the rest stay open, and the function returns 1. It returns 0 only when all
            ' nine close.
            mCn1.Close()
            mCn2.Close()
            mCn3.Close()
            mCn4.Close()
            mCn5.Close()
            mCn6.Close()
            mCn7.Close()
            mCn8.Close()
            mCn9.Close()

            closeConect = 0

		Catch ex As Exception
            MsgBox(ex.Message)
            GoTo クローズエラー
		End Try
		' Keeps the success result of 0 from falling through to the label, which would set the
		' result to 1.
		Exit Function
クローズエラー:
		closeConect = 1
	End Function

End Module
