' Cancels a measurement by sending an emergency-stop command to the instrument and then ending
' communication.
Imports System.IO.Ports

Partial Public Class Class_kokuryu
    '=========================================================================================
    '　機能：測定中止処理 
    'ＲＱＣＤ3000ではコマンドが無効になった
    '=========================================================================================
    Function Sokutei_Cancel() As Boolean
        ' The command text is terminated by character 0x1A.
        Call Communication_WriteString(">EMGSTOP " & Chr(&H1A))	'停止 

        ' This runs after the write so the stop command goes out before communication ends.
        Call Communication_End()

    End Function

End Class
