' Issues the same log-request command as Class_IkkatuB and parses the reply the same way. A
' two-character count comes first, then records of 300 characters, discarded when the first
' character code is 0, or of 750 characters, collected otherwise. Reading repeats, with DoEvents
' between reads, until k reaches the count or bSyoriFlag becomes False.
Option Strict Off
Option Explicit On


Public Class Class_IkkatuB_Web
    Private strBuffer As String

    '// /////////////////////////////////////////////////////////////////////////////////////////
    '// バイナリ一括受信
    '// /////////////////////////////////////////////////////////////////////////////////////////
    Public Function Ikkatu_Start(ByRef objCommunication As Object, ByRef bSyoriFlag As Boolean) As Microsoft.VisualBasic.Collection
        Dim strString As String
        Dim i As Long
        Dim bRet As Boolean
        Dim k As Long
        Dim IkkatuData As Microsoft.VisualBasic.Collection

        IkkatuData = New Collection

        '■ コマンド実行
        bRet = objCommunication.Communication_Write("?MEASURELOG /U /Z" & Chr(&H1A))
        If bRet = False Then
            Return Nothing
        End If

        k = 0
        ' strBuffer is a field, so it is cleared on each call. Anything read past the last record
        ' stays in it until the next call.
        strBuffer = ""
        bSyoriFlag = True
        '■ 件数受信待機
        Do While bSyoriFlag = True
            Call DoEvents()

            strString = objCommunication.Communication_ReadB
            strBuffer = strBuffer & strString

            ' Waits until both count characters have arrived. Any extra data read with them stays
            ' in the buffer for the record loop.
            If Len(strBuffer) >= 2 Then
                i = Int(MidB(strBuffer, 1, 2))
                strBuffer = MidB(strBuffer, 3, Len(strBuffer) - 2)

                '// 件数が 0件の場合
                If i = 0 Then bSyoriFlag = False
                Exit Do
            End If
        Loop

        '■ データ受信待機
        Do While bSyoriFlag = True
            Call DoEvents()
            strString = objCommunication.Communication_ReadB
            strBuffer = strBuffer & strString

            If Len(strBuffer) >= 1 Then
                If AscW(MidB(strBuffer, 1, 1)) = 0 Then

                    '// 処理済みのデータ
                    If Len(strBuffer) >= 300 Then
                        strBuffer = MidB(strBuffer, 301, Len(strBuffer) - 300)
                        k = k + 1
                    End If
                Else

                    '// まだ 処理されていないデータ
                    If Len(strBuffer) >= 750 Then
                        IkkatuData.Add(LeftB(strBuffer, 750))
                        strBuffer = MidB(strBuffer, 751, Len(strBuffer) - 750)
                        k = k + 1
                    End If
                End If

                ' Example with a count of 2: a record led by a 0 character, then one of 750
                ' characters, gives one returned item and k = 2, which ends the loop.
                If k >= i Then bSyoriFlag = False
            End If
        Loop

        Return IkkatuData
    End Function
End Class
