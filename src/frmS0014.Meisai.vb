' Loads one selected measurement record into the form for four data kinds, each with its own table
' prefix, connection and recordsets: TDW, TDB, TDJ and TDO. Each dspSel_ routine calls its getSel_
' function to open a joined query for a saved key pair. dspMeisai then fills the shared header
' fields and stores code values in module fields, and dspMaster turns those codes into names. Next
' frmS001 fills the detail controls, after which the frames are repainted and the recordset
' closed. dspSkensaku reuses the same connection and recordset pairs for a search chosen by
' cmdsw1.
Partial Public Class frmS0014
    Inherits System.Windows.Forms.Form

	'=========================================================================
	'　定数宣言
	'=========================================================================

    '=========================================================================
    '　モジュール変数宣言
    '=========================================================================

    Friend WithEvents Frame_精米中分類 As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' These frames and panels are grouped by data kind (精米, 玄米, 醸造). The matching dspSel_ or
    ''' dspMeisai routine repaints them once frmS001 has filled their values.
    ''' </summary>
    Friend WithEvents Frame_精米小分類 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel_精米小分類 As System.Windows.Forms.Panel
    Friend WithEvents Frame_玄米大分類 As System.Windows.Forms.PictureBox
    Friend WithEvents Frame_玄米中分類 As System.Windows.Forms.PictureBox
    Friend WithEvents Frame_玄米小分類 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel_玄米小分類 As System.Windows.Forms.Panel
    Friend WithEvents Frame_醸造大分類 As System.Windows.Forms.PictureBox
    Friend WithEvents Frame_醸造中分類 As System.Windows.Forms.PictureBox
    Friend WithEvents Frame_醸造小分類 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel_醸造小分類 As System.Windows.Forms.Panel
    ''' <summary>
    ''' The only frame repainted for the TDO data kind.
    ''' </summary>
    Friend WithEvents Frame_その他 As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' Shows the 受信項目裏 flag. dspMeisai makes it visible and sets its image from frmS001.
    ''' </summary>
    Friend WithEvents picMode_4 As System.Windows.Forms.PictureBox

#Region "データセット　関連定形処理（grid + main/meisai）"
    '↓↓２０１４／０２／１９　高速化対応  -----------------
    '下へ

    '--------------------------------------------------------------
    '　機能：明細データをフォームへ表示
    '　引数：ARG1 - テーブル識別名
    '　　　：ARG2 - レコードセット
    '　戻値：なし
    '--------------------------------------------------------------
    Public Sub dspMeisai(ByRef sName As String, ByRef Rs As ADODB.Recordset)

        'フォームへ画面表示

        lblSoftNo.Text = Rs.Fields(sName & "_Main.ソフトNo").Value
        ' Every joined table carries ソフトNo and サンプルNo, so these two are read with the sName_Main
        ' prefix. The other fields are read by bare name.
        txtSampleno.Text = Rs.Fields(sName & "_Main.サンプルNo").Value                         'サンプルNo
        txtUketukecd.Text = fncNullString(Rs.Fields("受付コード").Value, "")                       '受付コード
        ' A stored time-only value of "0:00:00" counts as no date and leaves the box blank. Any
        ' other text that IsDate rejects is also blanked.
        If fncNullString(Rs.Fields("受付日付").Value, "") = "0:00:00" Then
            txtUketukedate.Text = ""
        Else
            If IsDate(fncNullString(Rs.Fields("受付日付").Value, "")) = True Then
                txtUketukedate.Text = fncNullDateS(Rs.Fields("受付日付").Value, "yyyy/MM/dd", "") '受付年月日
            Else
                txtUketukedate.Text = ""
            End If
        End If
        ' A 年産 of 0 is shown as blank rather than as "0". Any other value is shown as stored.
        If fncNullDataL(Rs.Fields("年産").Value, "0") = 0 Then
            txtNensan.Text = ""
        Else
            txtNensan.Text = fncNullString(Rs.Fields("年産").Value, "")                            '年産
        End If
        txtLotNo.Text = fncNullString(Rs.Fields("ロットNo").Value, "")                      'ロットNo

        ' These codes are kept in module fields rather than shown here. dspMaster reads them to
        ' look up display names, so dspMeisai must run before dspMaster.
        lngHini2 = Rs.Fields("品位コード").Value                           '品位コード
        lngHinsyu2 = Rs.Fields("品種コード").Value                         '品種コード
        lngJiyuucode21 = Rs.Fields("自由項目１コード").Value                  '自由項目１コード
        lngJiyuucode22 = Rs.Fields("自由項目２コード").Value                   '自由項目２コード
        lngJiyuucode23 = Rs.Fields("自由項目３コード").Value                   '自由項目３コード
        strJiyuucode24 = fncNullString(Rs.Fields("自由項目４コード").Value, "")  '自由項目４コード

        ' The field names come from strJiyuDate, strJiyuSuu1 and strJiyuSuu2, not from literals.
        ' The formatted date is shown only when it parses back as a date.
        If IsDate(fncNullDateS(Rs.Fields(strJiyuDate).Value, "yyyy/MM/dd", "")) = True Then
            txtFreeDate.Text = fncNullDateS(Rs.Fields(strJiyuDate).Value, "yyyy/MM/dd", "")    '自由日付
        Else
            txtFreeDate.Text = ""
        End If
        ' The "###0.00" format always gives two decimals, so 3.5 shows as 3.50 and 1234.567 as
        ' 1234.57.
        txtFSyousuu1.Text = Format(fncNullDataD(Rs.Fields(strJiyuSuu1).Value, "0.0"), "###0.00")     '自由項目小数点１
        txtFSyousuu2.Text = Format(fncNullDataD(Rs.Fields(strJiyuSuu2).Value, "0.0"), "###0.00")     '自由項目小数点２

        txtMemo.Text = fncNullString(Rs.Fields("メモ").Value, "")                                   'メモ

        ' All five mode pictures are made visible before their images are chosen. Each image is
        ' copied from frmS001: the _0 picture when the received flag is true, the _1 picture
        ' otherwise.
        picMode_3.Visible = True
        picMode_2.Visible = True
        picMode_0.Visible = True
        picMode_1.Visible = True
        picMode_4.Visible = True
        If Rs.Fields("受信項目厚み").Value Then
            picMode_3.Image = frmS001.picAtumi_0.Image
        Else
            picMode_3.Image = frmS001.picAtumi_1.Image
        End If
        If Rs.Fields("受信項目表胴割").Value Then
            picMode_2.Image = frmS001.picDoukatu_0.Image
        Else
            picMode_2.Image = frmS001.picDoukatu_1.Image
        End If
        If Rs.Fields("受信項目表反射").Value Then
            picMode_0.Image = frmS001.picOmote_0.Image
        Else
            picMode_0.Image = frmS001.picOmote_1.Image
        End If
        If Rs.Fields("受信項目表透過").Value Then
            picMode_1.Image = frmS001.picOmote2_0.Image
        Else
            picMode_1.Image = frmS001.picOmote2_1.Image
        End If
        If Rs.Fields("受信項目裏").Value Then
            picMode_4.Image = frmS001.picUra_0.Image
        Else
            picMode_4.Image = frmS001.picUra_1.Image
        End If

    End Sub

    '--------------------------------------------------------------
    '　機能：フォーム構成の初期設定(grid + main/meisai)
    '　引数：なし
    '　戻値：なし
    '--------------------------------------------------------------
    Public Sub dspSel_W()

        ' Any nonzero result from getSel_W leaves the form unchanged. In that case mRs6 is not
        ' closed here.
        If getSel_W() <> 0 Then Exit Sub '対象レコード1件しか来ない

        '↑↑２０１４／０２／１９　高速化対応 ---------------------------------

        'フォームへ画面表示　TDW_Main用
        dspMeisai("TDW", mRs6)

        '辞書読込内容をフォームへ表示
        dspMaster()

        'フォームへ画面表示　TDW_*用
        If frmS001.getValue_MeisaiW(mRs6, dic) = True Then
            ' These are repainted only when getValue_MeisaiW returns True, so the new values are
            ' drawn at once.
            Frame_精米小分類.Refresh()
            Frame_精米中分類.Refresh()
            Panel_精米小分類.Refresh()
        End If

        ' The recordset is closed only after all three display steps have read from it.
        mRs6.Close()

    End Sub
    ''' <summary>
    ''' Refreshes only the TDW detail controls, from mRs2. It does not call dspMeisai or dspMaster,
    ''' and it leaves mRs2 open.
    ''' </summary>
    Public Sub dspMeisaiW()


        'フォームへ画面表示　TDW_*用
        If frmS001.getValue_MeisaiW(mRs2, dic) = True Then
            Frame_精米小分類.Refresh()
            Frame_精米中分類.Refresh()
            Panel_精米小分類.Refresh()
        End If

    End Sub
    ''' <summary>
    ''' Follows the same order as dspSel_W, but for TDB data: mRs7, getValue_MeisaiB, and the 玄米
    ''' frames.
    ''' </summary>
    Public Sub dspSel_B()

        If getSel_B() <> 0 Then Exit Sub '対象レコード1件しか来ない


        'フォームへ画面表示　TDB_Main用
        dspMeisai("TDB", mRs7)

        '辞書読込内容をフォームへ表示
        dspMaster()

        'フォームへ画面表示　TDB_*用
        If frmS001.getValue_MeisaiB(mRs7, dic) = True Then
            Frame_玄米小分類.Refresh()
            Frame_玄米中分類.Refresh()
            Frame_玄米大分類.Refresh()
            Panel_玄米小分類.Refresh()
        End If

        mRs7.Close()

    End Sub
    ''' <summary>
    ''' Refreshes only the TDB details, from mRs4, and leaves it open.
    ''' </summary>
    Public Sub dspMeisaiB()

        'フォームへ画面表示　TDB_*用
        If frmS001.getValue_MeisaiB(mRs4, dic) = True Then
            Frame_玄米小分類.Refresh()
            Frame_玄米中分類.Refresh()
            Frame_玄米大分類.Refresh()
            Panel_玄米小分類.Refresh()
        End If

    End Sub
    ''' <summary>
    ''' Follows the same order as dspSel_W, but for TDJ data: mRs107, getValue_MeisaiJ, and the 醸造
    ''' frames.
    ''' </summary>
    Public Sub dspSel_J()

        ' getSel_J returns 3 for no record and 1 for an error. Both cases stop here.
        If getSel_J() <> 0 Then Exit Sub '対象レコード1件しか来ない


        'フォームへ画面表示　TDJ_Main用
        dspMeisai("TDJ", mRs107)

        '辞書読込内容をフォームへ表示
        dspMaster()

        'フォームへ画面表示　TDJ_*用
        If frmS001.getValue_MeisaiJ(mRs107, dic) = True Then
            Frame_醸造小分類.Refresh()
            Frame_醸造中分類.Refresh()
            Frame_醸造大分類.Refresh()
            Panel_醸造小分類.Refresh()
        End If

        mRs107.Close()

    End Sub
    ''' <summary>
    ''' Refreshes only the TDJ details, from mRs104, and leaves it open.
    ''' </summary>
    Public Sub dspMeisaiJ()

        'フォームへ画面表示　TDJ_*用
        If frmS001.getValue_MeisaiJ(mRs104, dic) = True Then
            Frame_醸造小分類.Refresh()
            Frame_醸造中分類.Refresh()
            Frame_醸造大分類.Refresh()
            Panel_醸造小分類.Refresh()
        End If

    End Sub
    ''' <summary>
    ''' Follows the same order as dspSel_W, but for TDO data: mRs207 and getValue_MeisaiO. Only
    ''' Frame_その他 is repainted.
    ''' </summary>
    Public Sub dspSel_O()

        If getSel_O() <> 0 Then Exit Sub '対象レコード1件しか来ない


        'フォームへ画面表示　TDO_Main用
        dspMeisai("TDO", mRs207)

        '辞書読込内容をフォームへ表示
        dspMaster()

        'フォームへ画面表示　TDO_*用
        If frmS001.getValue_MeisaiO(mRs207, dic) = True Then
            Frame_その他.Refresh()
        End If

        mRs207.Close()

    End Sub
    ''' <summary>
    ''' Refreshes only the TDO details, from mRs204, and leaves it open.
    ''' </summary>
    Public Sub dspMeisaiO()

        'フォームへ画面表示　TDO_*用
        If frmS001.getValue_MeisaiO(mRs204, dic) = True Then
            Frame_その他.Refresh()
        End If

    End Sub

    '--------------------------------------------------------------
    '　機能：辞書マスタをフォームへ表示
    '　引数：なし
    '　戻値：なし
    '--------------------------------------------------------------
    Private Sub dspMaster()
        Dim i As Long

        '品位名設定
        txtHini.Text = ""
        ' Each lookup runs only when its intRsw flag is 0; otherwise the text box stays blank. The
        ' search scans from index 0 and takes the first entry whose code matches and whose
        ' blnsiyou is True. For example, if lngHini2 is 5 and two entries have code 5, the first
        ' one in use wins.
        If intRsw = 0 Then
            For i = 0 To UBound(MenuData1)
                If MenuData1(i).lngCode = lngHini2 And MenuData1(i).blnsiyou = True Then
                    txtHini.Text = MenuData1(i).strMeisyou
                    Exit For
                End If
            Next i
        End If

        '品種名設定
        txtHinsyu.Text = ""
        If intRsw2 = 0 Then
            For i = 0 To UBound(MenuData2)
                If MenuData2(i).lngCode = lngHinsyu2 And MenuData2(i).blnsiyou = True Then
                    txtHinsyu.Text = MenuData2(i).strMeisyou
                    Exit For
                End If
            Next i
        End If

        '自由項目１
        txtKoumoku1.Text = ""
        ' 自由項目１ to ３ match against the numeric codes that dspMeisai stored.
        If intRsw3 = 0 Then
            For i = 0 To UBound(MenuData3)
                If MenuData3(i).lngCode = lngJiyuucode21 And MenuData3(i).blnsiyou = True Then
                    txtKoumoku1.Text = MenuData3(i).strMeisyou
                    Exit For
                End If
            Next i
        End If

        '自由項目２
        txtKoumoku2.Text = ""
        If intRsw4 = 0 Then
            For i = 0 To UBound(MenuData4)
                If MenuData4(i).lngCode = lngJiyuucode22 And MenuData4(i).blnsiyou = True Then
                    txtKoumoku2.Text = MenuData4(i).strMeisyou
                    Exit For
                End If
            Next i
        End If

        '自由項目３
        txtKoumoku3.Text = ""
        If intRsw5 = 0 Then
            For i = 0 To UBound(MenuData5)
                If MenuData5(i).lngCode = lngJiyuucode23 And MenuData5(i).blnsiyou = True Then
                    txtKoumoku3.Text = MenuData5(i).strMeisyou
                    Exit For
                End If
            Next i
        End If

        '自由項目４
        txtKoumoku4.Text = ""
        If intRsw6 = 0 Then
            For i = 0 To UBound(MenuData6)
                ' 自由項目４ compares lngCode against the string code strJiyuucode24, which dspMeisai
                ' read with fncNullString.
                If MenuData6(i).lngCode = strJiyuucode24 And MenuData6(i).blnsiyou = True Then
                    txtKoumoku4.Text = MenuData6(i).strMeisyou
                    Exit For
                End If
            Next i
        End If

    End Sub
    '↓↓２０１４／０２／１９　高速化対応  -----------------
    '下から

    '--------------------------------------------------------------
    '　機能：選択レコードＷ取得
    '　引数：なし
    '　戻値：０=OK , 1=NG
    '--------------------------------------------------------------
    Public Function getSel_W() As Integer
        Dim strSQL As String

        On Error GoTo ErrorHandler

        ' The result starts at 1 and becomes 0 only after rows are found, so any early exit
        ' reports failure.
        getSel_W = 1
        strSQL = ""

        '精米データの取得
        strSQL = "SELECT * "
        ' Joins the five TDW tables on both ソフトNo and サンプルNo, closing the chain back to TDW_Main.
        ' svKey1 and svKey2 are written into the SQL text as bare literals.
        strSQL = strSQL & " FROM TDW_Main , TDW_重比測定値 , TDW_粒比測定値 , TDW_粒測定値, TDW_食味判定"
        strSQL = strSQL & " WHERE TDW_Main.ソフトNo = TDW_重比測定値.ソフトNo "
        strSQL = strSQL & " AND   TDW_重比測定値.ソフトNo = TDW_粒比測定値.ソフトNo "
        strSQL = strSQL & " AND   TDW_粒比測定値.ソフトNo = TDW_粒測定値.ソフトNo "
        strSQL = strSQL & " AND   TDW_粒測定値.ソフトNo = TDW_食味判定.ソフトNo "
        strSQL = strSQL & " AND   TDW_食味判定.ソフトNo = TDW_Main.ソフトNo "
        strSQL = strSQL & " AND   TDW_Main.サンプルNo = TDW_重比測定値.サンプルNo "
        strSQL = strSQL & " AND   TDW_重比測定値.サンプルNo = TDW_粒比測定値.サンプルNo "
        strSQL = strSQL & " AND   TDW_粒比測定値.サンプルNo = TDW_粒測定値.サンプルNo "
        strSQL = strSQL & " AND   TDW_粒測定値.サンプルNo = TDW_食味判定.サンプルNo "
        strSQL = strSQL & " AND   TDW_食味判定.サンプルNo = TDW_Main.サンプルNo "
        strSQL = strSQL & " AND   TDW_Main.ソフトNo = " & svKey1 & " "
        strSQL = strSQL & " AND   TDW_Main.サンプルNo = " & svKey2 & " "


        ' A static cursor is opened so that RecordCount gives a real row count for the empty
        ' check.
        mRs6.Open(strSQL, mCn2, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)
        ' With no matching row, the recordset is closed so that a later Open on mRs6 can proceed.
        If mRs6.RecordCount = 0 Then
            mRs6.Close()
            Exit Function
        End If

        getSel_W = 0

        Exit Function

ErrorHandler:
        ' Any error in building the query or opening it lands here with result 1.
        getSel_W = 1

    End Function
    '--------------------------------------------------------------
    '　機能：選択レコードＢ取得
    '　引数：なし
    '　戻値：０=OK , 1=NG
    '--------------------------------------------------------------
    Public Function getSel_B() As Integer
        Dim strSQL As String

        On Error GoTo ErrorHandler

        getSel_B = 1
        strSQL = ""

        '玄米データの取得
        strSQL = "SELECT * "
        ' This query has the same join shape as getSel_W, but over the TDB tables, with svKey3,
        ' svKey4 and mCn4.
        strSQL = strSQL & " FROM TDB_Main , TDB_重比測定値 , TDB_粒比測定値 , TDB_粒測定値, TDB_食味判定 "
        strSQL = strSQL & " WHERE TDB_Main.ソフトNo = TDB_重比測定値.ソフトNo "
        strSQL = strSQL & " AND   TDB_重比測定値.ソフトNo = TDB_粒比測定値.ソフトNo "
        strSQL = strSQL & " AND   TDB_粒比測定値.ソフトNo = TDB_粒測定値.ソフトNo "
        strSQL = strSQL & " AND   TDB_粒測定値.ソフトNo = TDB_食味判定.ソフトNo "
        strSQL = strSQL & " AND   TDB_食味判定.ソフトNo = TDB_Main.ソフトNo "
        strSQL = strSQL & " AND   TDB_Main.サンプルNo = TDB_重比測定値.サンプルNo "
        strSQL = strSQL & " AND   TDB_重比測定値.サンプルNo = TDB_粒比測定値.サンプルNo "
        strSQL = strSQL & " AND   TDB_粒比測定値.サンプルNo = TDB_粒測定値.サンプルNo "
        strSQL = strSQL & " AND   TDB_粒測定値.サンプルNo = TDB_食味判定.サンプルNo "
        strSQL = strSQL & " AND   TDB_食味判定.サンプルNo = TDB_Main.サンプルNo "
        strSQL = strSQL & " AND   TDB_Main.ソフトNo = " & svKey3 & " "
        strSQL = strSQL & " AND   TDB_Main.サンプルNo = " & svKey4 & " "

        mRs7.Open(strSQL, mCn4, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)
        If mRs7.RecordCount = 0 Then
            mRs7.Close()
            Exit Function
        End If

        ' This success path is reached only after RecordCount was nonzero.
        getSel_B = 0
        Exit Function

ErrorHandler:
        getSel_B = 1

    End Function

    '--------------------------------------------------------------
    '　機能：選択レコードＪ取得
    '　引数：なし
    '　戻値：０=OK , 1=NG
    '--------------------------------------------------------------
    Public Function getSel_J() As Integer
        Dim strSQL As String

        Try

            strSQL = "SELECT * "
            ' This query has the same join shape as getSel_W, but over the TDJ tables, with svKey5
            ' and svKey6 on mCn6.
            strSQL = strSQL & " FROM TDJ_Main , TDJ_重比測定値 , TDJ_粒比測定値 , TDJ_粒測定値, TDJ_食味判定"
            strSQL = strSQL & " WHERE TDJ_Main.ソフトNo = TDJ_重比測定値.ソフトNo"
            strSQL = strSQL & " AND   TDJ_重比測定値.ソフトNo = TDJ_粒比測定値.ソフトNo"
            strSQL = strSQL & " AND   TDJ_粒比測定値.ソフトNo = TDJ_粒測定値.ソフトNo"
            strSQL = strSQL & " AND   TDJ_粒測定値.ソフトNo = TDJ_食味判定.ソフトNo"
            strSQL = strSQL & " AND   TDJ_食味判定.ソフトNo = TDJ_Main.ソフトNo"
            strSQL = strSQL & " AND   TDJ_Main.サンプルNo = TDJ_重比測定値.サンプルNo"
            strSQL = strSQL & " AND   TDJ_重比測定値.サンプルNo = TDJ_粒比測定値.サンプルNo"
            strSQL = strSQL & " AND   TDJ_粒比測定値.サンプルNo = TDJ_粒測定値.サンプルNo"
            strSQL = strSQL & " AND   TDJ_粒測定値.サンプルNo = TDJ_食味判定.サンプルNo"
            strSQL = strSQL & " AND   TDJ_食味判定.サンプルNo = TDJ_Main.サンプルNo"
            strSQL = strSQL & " AND   TDJ_Main.ソフトNo = " & svKey5
            strSQL = strSQL & " AND   TDJ_Main.サンプルNo = " & svKey6


            mRs107.Open(strSQL, mCn6, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)
            ' No return value is assigned on success, so the function returns the Integer default
            ' of 0. No rows gives 3, and an exception gives 1.
            If mRs107.RecordCount = 0 Then
                getSel_J = 3
                mRs107.Close()
                Exit Function
            End If
        Catch ex As Exception
            getSel_J = 1
            Exit Function
        End Try

    End Function

    '--------------------------------------------------------------
    '　機能：選択レコードＯ取得
    '　引数：なし
    '　戻値：０=OK , 1=NG
    '--------------------------------------------------------------
    Public Function getSel_O() As Integer
        Dim strSQL As String

        Try
            strSQL = "SELECT *"
            ' TDO joins only TDO_Main and TDO_食味判定, on both key columns, using svKey7 and svKey8.
            strSQL = strSQL & " FROM TDO_Main, TDO_食味判定"
            strSQL = strSQL & " WHERE TDO_Main.ソフトNo   = TDO_食味判定.ソフトNo"
            strSQL = strSQL & " AND   TDO_Main.サンプルNo = TDO_食味判定.サンプルNo"
            strSQL = strSQL & " AND   TDO_Main.ソフトNo = " & svKey7
            strSQL = strSQL & " AND   TDO_Main.サンプルNo = " & svKey8

            mRs207.Open(strSQL, mCn8, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)
            ' Results follow getSel_J: 0 when rows exist, 3 when there are none, and 1 on an
            ' exception.
            If mRs207.RecordCount = 0 Then
                getSel_O = 3
                mRs207.Close()
                Exit Function
            End If
        Catch ex As Exception
            ' Unlike the other getSel_ functions, this one shows the exception text to the user
            ' before returning 1.
            MsgBox(ex.Message)
            getSel_O = 1
            Exit Function
        End Try

    End Function
    '↑↑２０１４／０２／１９　高速化対応 -----------------

    '--------------------------------------------------------------
    '　機能：詳細検索
    '　引数：なし
    '　戻値：なし
    '--------------------------------------------------------------
    Private Sub dspSkensaku()

        ' cmdsw1 values 0 to 3 choose the prefix, connection and recordset, in the same pairings
        ' the getSel_ functions use. Any other value does nothing.
        Select Case cmdsw1
            Case 0
                '仮データセット
                If getKensaku("TDW", mCn2, mRs6) = 0 Then

                    'スプレッド再表示
                    dspSpread_1()
                End If

            Case 1
                '仮データセット
                If getKensaku("TDB", mCn4, mRs7) = 0 Then
                    'スプレッド再表示 
                    dspSpread_1()
                End If

            Case 2
                '仮データセット
                If getKensaku("TDJ", mCn6, mRs107) = 0 Then
                    'スプレッド再表示
                    dspSpread_1()
                End If

            Case 3
                '仮データセット
                If getKensaku("TDO", mCn8, mRs207) = 0 Then
                    'スプレッド再表示
                    dspSpread_1()
                End If
        End Select

    End Sub


#End Region
End Class
