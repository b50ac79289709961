' Provides a WebClient that applies a single timeout, 3000 ms unless changed through Timeout, to
' every request it creates, and sends with no proxy, the system default encoding and a fixed
' User-Agent header.
Imports System.Net
Public Class OkomeWeb
    Inherits WebClient

    '**************************************
    'タイムアウトまでの時間 (ミリ秒)
    Private _Timeout As Integer = 3000  'ミリ秒を指定

    'WebClientの初期化時に呼ばれる
    Public Sub New()
        MyBase.New()
        'エンコーディング
        Encoding = System.Text.Encoding.Default
        'プロキシ設定の解除
        Proxy = Nothing
        'ユーザーエージェント
        Headers.Add("User-Agent", "Mozilla/4.0 (compatible; MSIE 6.0; Windows XP)")
    End Sub

    '*************************
    'WebRequestオブジェクトを作成する
    '(WebClientから内部的に呼ばれる)
    '*************************
    Protected Overrides Function GetWebRequest(ByVal address As Uri) As WebRequest
        'WebRequestオブジェクトを作成する
        Dim request As System.Net.WebRequest = _
            MyBase.GetWebRequest(address)

        'タイムアウト時間を指定する
        Try
            'ミリ秒単位でタイムアウトを指定する
            request.Timeout = _Timeout

            'HttpWebRequestの場合、ReadWriteTimeout/Timeoutも設定できる
            Dim hr As System.Net.HttpWebRequest = _
                CType(request, System.Net.HttpWebRequest)
            ' For a request that is not HTTP, the cast above throws, the empty Catch ignores it,
            ' and only request.Timeout stays applied.
            hr.ReadWriteTimeout = _Timeout
            hr.Timeout = _Timeout

        Catch ex As Exception

        End Try

        Return request
    End Function

    '**********************************
    'Timeoutプロパティ
    Public Property Timeout() As Integer
        Get
            Return _Timeout
        End Get
        Set(ByVal value As Integer)
            ' The new value is read in GetWebRequest, so it applies only to requests created after
            ' the change.
            _Timeout = value
        End Set
    End Property
    '**************************************

End Class
