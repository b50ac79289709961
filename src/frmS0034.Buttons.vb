' Holds the print handlers of this form and the callback that draws the top-right block of a
' printed page. Both print buttons set the shared print state (intInsatuSyori, intPageCount,
' blnBtnInsatu, intSiboriCount) before they call fncInsatuSyori, so that state has to be in place
' first. Mode 1 prints one page per selected key, mode 2 prints pages of intGyousuu rows, and mode
' 3 prints one page from the filter conditions. Migiue reads cmdsw1 and the Option2_x radio
' buttons, fills a dictionary from RS3/RS4 through frmMainSokutei, then has frmTanpyouPring draw
' from it.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Text
Imports System
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Security
Imports Microsoft.VisualBasic.ApplicationServices

Partial Public Class frmS0034
    Inherits System.Windows.Forms.Form

    Dim RS2A As New ADODB.Recordset '試掘坑基礎情報
    Dim RS2B As New ADODB.Recordset '検出遺構面情報
    Dim RS2C As New ADODB.Recordset '試掘坑土層情報
    Dim RS3 As New ADODB.Recordset '試掘坑遺構情報
    Dim RS4 As New ADODB.Recordset '試掘坑遺物情報
    ''' <summary>
    ''' SSRibbon1_4 closes RS5 right after it counts the filter conditions.
    ''' </summary>
    Dim RS5 As New ADODB.Recordset '検索用 
    Dim RS6 As New ADODB.Recordset '検索用 
    Dim RS7 As New ADODB.Recordset '検索用 

    Private PreviewForm As New frmS0021 '印刷プレビュー

    ''' <summary>
    ''' Rows per page in per-pit mode. It turns the selected key count into a page count.
    ''' </summary>
    Dim intGyousuu As Integer = 15

    Private PenStyle As New Pen(Color.Black)
    Private Align As New StringFormat


    Private Sub SSRibbon1_3_Click(sender As Object, e As EventArgs) Handles SSRibbon1_3.Click
        Me.Cursor = Cursors.WaitCursor
        ' The shared print state is reset first, so nothing is left over from an earlier filtered
        ' print or preview.
        intInsatuSyori = 0
        blnBtnInsatu = False
        intPageCount = 0
        intSiboriCount = 0
        'ただいまCALに入りました
        'USBKEYの接続確認
        Check_USBKEY()

        '印刷
        pdc1.PrinterSettings = New System.Drawing.Printing.PrinterSettings

        '印刷ボタンフラグON
        blnBtnInsatu = True

        'プリンタ設定チェック
        If pdc1.PrinterSettings.PrinterName = "" Then
            setMessage(1, "通常使うプリンタが選択されていません。")
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        '選択データチェック
        If (frmMainIchiran.vaSpread1_Sheet1.RowCount <= 0) Then
            setMessage(1, "データがありません。")
            Me.Cursor = Cursors.Default
            System.GC.Collect()
            Exit Sub
        End If

        'データ選択
        frmMainIchiran.sentakuData()

        ' This check runs right after sentakuData, so it sees the current selection in the list
        ' grid.
        If lngKeycnt = 0 Then
            setMessage(1, "データが選択されていません。")
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        ' Only one-page-per-key mode asks for confirmation above 100 keys. Per-pit mode packs rows
        ' and goes ahead without asking.
        If Option1_0.Checked Then
            If lngKeycnt > 100 Then
                If Not setMessage(4, "印刷件数が100件をこえていますので時間がかかりますが印刷を続けますか？") Then
                    Me.Cursor = Cursors.Default
                    Exit Sub '確認
                End If
            End If
        End If

        flgGraph = False
        GraphGazo = 0
        '印刷処理があったばあい
        If Option1_0.Checked Then '遺構単位
            flgGraph = True
            ' One page per key, so 7 selected keys give 7 pages.
            intPageCount = lngKeycnt

            intInsatuSyori = 1
            fncInsatuSyori()

        End If

        If Option1_1.Checked Then '試掘坑ごと
            ' Rounding up keeps the last part page. For example, 31 keys / 15 = 2.07, which gives
            ' 3 pages.
            intPageCount = CInt(Math.Ceiling(lngKeycnt / intGyousuu))
            intInsatuSyori = 2
            fncInsatuSyori()
        End If

        Me.Cursor = Cursors.Default
        System.GC.Collect()

    End Sub


    ''' <summary>
    ''' Filtered print: unlike SSRibbon1_3, it clears the print flag and does not need a selection
    ''' in the list grid.
    ''' </summary>
    Private Sub SSRibbon1_4_Click(sender As Object, e As EventArgs) Handles SSRibbon1_4.Click

        Me.Cursor = Cursors.WaitCursor
        '印刷ボタンフラグOFF
        blnBtnInsatu = False

        'USBKEYの接続確認
        Check_USBKEY()

        'プリンタ設定チェック
        If pdc1.PrinterSettings.PrinterName = "" Then
            setMessage(1, "通常使うプリンタが選択されていません。")
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        '絞込み
        '取得データ有無チェック
        intSiboriCount = fncGetSiboridata()
        RS5.Close()

        ' A count of zero means no filter condition is chosen, and nothing is printed.
        If intSiboriCount = 0 Then
            setMessage(1, "絞込み条件が選択されていません。")
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        '印刷処理 
        intInsatuSyori = 3 '絞込み
        ' A filtered print is always counted as a single page.
        intPageCount = 1
        fncInsatuSyori()

        Me.Cursor = Cursors.Default
        System.GC.Collect()

    End Sub

    Private Sub SSRibbon1_1_Click(sender As Object, e As EventArgs) Handles SSRibbon1_1.Click
        Me.Close() '終了ボタン
    End Sub

    ''' <summary>
    ''' Draws the side and top-right blocks of one page. The first index passed to frmTanpyouPring
    ''' is cmdsw1, and the second comes from the checked radio button. If no listed combination
    ''' matches, nothing is drawn.
    ''' </summary>
    Public Sub Migiue(ByRef e As System.Drawing.Printing.PrintPageEventArgs)

        Dim G As System.Drawing.Graphics = e.Graphics

        Dim tugitenzyou As New Class_Dictionary

        Select Case cmdsw1

            Case 0 '掲載土層土器
                If Option2_0.Checked = True Then
                    '掲載土器

                    Call frmMainSokutei.getValue_MeisaiW(RS3, RS4, tugitenzyou)
                    Call frmTanpyouPring.Hidari(e, tugitenzyou, 0, 0, False) '注記転写
                    Call frmTanpyouPring.Migiue(e, tugitenzyou, 0, 0) '図面右上

                ElseIf Option2_2.Checked = True Then
                    '土層断面
                    Call frmMainSokutei.getValue_MeisaiW(RS3, RS4, tugitenzyou)
                    Call frmTanpyouPring.Hidari(e, tugitenzyou, 0, 1, False) '注記転写
                    Call frmTanpyouPring.Migiue(e, tugitenzyou, 0, 1) '図面右上

                ElseIf Option2_3.Checked = True Then
                    '土層註記
                    Call frmMainSokutei.getValue_MeisaiW(RS3, RS4, tugitenzyou)
                    Call frmTanpyouPring.Hidari(e, tugitenzyou, 0, 2, False) '注記転写
                    Call frmTanpyouPring.Migiue(e, tugitenzyou, 0, 2) '図面右上
                End If

            ' In cases 1 and 2 the second index equals the number of the checked Option2_x.
            Case 1 '掲載遺構遺物
                If Option2_0.Checked = True Then
                    '掲載遺物
                    Call frmMainSokutei.getValue_MeisaiB(RS3, RS4, tugitenzyou)
                    Call frmTanpyouPring.Hidari(e, tugitenzyou, 1, 0, False) '注記転写
                    Call frmTanpyouPring.Migiue(e, tugitenzyou, 1, 0) '図面右上

                ElseIf Option2_1.Checked = True Then
                    '遺構図
                    Call frmMainSokutei.getValue_MeisaiB(RS3, RS4, tugitenzyou)
                    Call frmTanpyouPring.Hidari(e, tugitenzyou, 1, 1, False) '注記転写
                    Call frmTanpyouPring.Migiue(e, tugitenzyou, 1, 1) '図面右上

                ElseIf Option2_2.Checked = True Then
                    'カマド・竈
                    Call frmMainSokutei.getValue_MeisaiB(RS3, RS4, tugitenzyou)
                    Call frmTanpyouPring.Hidari(e, tugitenzyou, 1, 2, False) '注記転写
                    Call frmTanpyouPring.Migiue(e, tugitenzyou, 1, 2) '図面右上
                ElseIf Option2_3.Checked = True Then
                    '土器実測図
                    Call frmMainSokutei.getValue_MeisaiB(RS3, RS4, tugitenzyou)
                    Call frmTanpyouPring.Hidari(e, tugitenzyou, 1, 3, False) '注記転写
                    Call frmTanpyouPring.Migiue(e, tugitenzyou, 1, 3) '図面右上
                End If

            Case 2 '遺構プロット図
                If Option2_1.Checked = True Then
                    'プロット図
                    Call frmMainSokutei.getValue_MeisaiJ(RS3, Nothing, tugitenzyou)
                    Call frmTanpyouPring.Hidari(e, tugitenzyou, 2, 1, False) '注記転写
                    Call frmTanpyouPring.Migiue(e, tugitenzyou, 2, 1) '図面右上

                ElseIf Option2_2.Checked = True Then
                    '土層断面
                    Call frmMainSokutei.getValue_MeisaiJ(RS3, Nothing, tugitenzyou)
                    Call frmTanpyouPring.Hidari(e, tugitenzyou, 2, 2, False) '注記転写
                    Call frmTanpyouPring.Migiue(e, tugitenzyou, 2, 2) '図面右上

                ElseIf Option2_3.Checked = True Then
                    '土層註記
                    Call frmMainSokutei.getValue_MeisaiJ(RS3, Nothing, tugitenzyou)
                    Call frmTanpyouPring.Hidari(e, tugitenzyou, 2, 3, False) '注記転写
                    Call frmTanpyouPring.Migiue(e, tugitenzyou, 2, 3) '図面右上
                End If

            ' The measurement table has one fixed layout, so no radio button is checked here.
            Case 3 '遺物計測表
                Call frmMainSokutei.getValue_MeisaiO(RS3, tugitenzyou)
                Call frmTanpyouPring.Hidari(e, tugitenzyou, 3, 0, False) '注記転写
                Call frmTanpyouPring.Migiue(e, tugitenzyou, 3, 0) '図面右上

        End Select

        G = Nothing
    End Sub

    Public Sub New()

        InitializeComponent()

    End Sub
End Class
