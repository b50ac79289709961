Partial Public Class frmS003

    'グラフ作成（範囲の設定値を取り込んで検索・描画）
    Private Sub GraphSakusei()
        ' HyoKensaku reads these: txt2 as the bin width, and txt3 and txt4 as the range ends. They
        ' must be set before the call.
        txt2 = Text1_2.Text
        txt3 = Text1_3.Text
        txt4 = Text1_4.Text
        Call HyoKensaku()
    End Sub

    '検索項目の設定（テーブル名、項目名、グラフ名、縦軸名、横軸名、見出し）
    Private Sub HyoKensakuSub(ByVal strTable As String, ByVal strKoumoku As String, ByVal strGraph As String, ByVal strTate As String, ByVal strYoko As String, ByVal strMidasi As String)
        ' An empty table name keeps the Select1 that the caller already set.
        If Len(strTable) > 0 Then Select1 = strTable
        Select2 = strKoumoku
        HyojiSen = strGraph
        Label3_0.Text = strTate
        Label3_1.Text = strYoko
        Label3_2.Text = strMidasi
    End Sub

End Class
