Partial Public Class frmS003
    ''' <summary>
    ''' These arrays stay Nothing until ReDim, so indexing them first throws.
    ''' </summary>
    Dim Sibori1() As String          '画面印照ｵﾌﾟｼｮﾝ　Frame 指定行用
    Dim Sibori2() As String          '画面印照ｵﾌﾟｼｮﾝ　Frame x軸用
    Dim Sibori3() As String          '画面印照ｵﾌﾟｼｮﾝ　Frame 縦用
    Dim x1 As Integer

    Private HyojiSen As String       '表示区切線

    Private txt2 As Decimal          '空行区切線x軸
    Private txt3 As Decimal          '空行区切線y軸
    Private txt4 As Decimal          'fraドット

    Private Tojiru As Integer        'Unload処理
    Private InsatuFlg As Integer     '印刷ボタンが押されたか チェック用 0.印刷ボタンが押されていない 1.印刷ボタンが押された
    '↓↓2014/05/29 追加 -----------------------------------------------------------------------------------

    ''' <summary>
    ''' Font, Pen and StringFormat are IDisposable and hold GDI handles until disposed.
    ''' </summary>
    Private fontSet As Font
    '↑↑2014/05/29 追加 -----------------------------------------------------------------------------------

    '↓↓2014/05/29 追加 -----------------------------------------------------------------------------------
    Dim Select1 As String
    Dim Select2 As String
    Dim Select3 As String
    Dim Select4 As String
    Dim Select5 As String
    Dim Select6 As String
    '↑↑2014/05/29 追加 -----------------------------------------------------------------------------------
End Class
