' Stand-in for the taste analyzer's serial line (COM2, reached as TCP 20002 through the
' program's SerialPort stand-in). Commands end with CR: ">MEASURE /R" answers, once measured, the
' result text that Class_Syokumi parses (ending in "ERROR"); ">THROW " (discharge) needs no
' answer. The values follow from the analyzer's reception number.
Module Syokumi
    Private mCount As Integer

    Sub Command(k As Link, cmd As String)
        If cmd.StartsWith(">MEASURE") Then
            Dim n As Integer = Threading.Interlocked.Increment(mCount)
            k.After(2000, Function() Text.Encoding.ASCII.GetBytes(Result(n)))
        End If
    End Sub

    Function Result(n As Integer) As String
        Dim r As New Random(n)
        Dim protein As Double = 5.8 + r.Next(25) / 10
        Dim moisture As Double = 13.5 + r.Next(25) / 10
        Dim amylose As Double = 17 + r.Next(40) / 10
        Dim fat As Double = 10 + r.Next(100) / 10
        Dim score As Integer = CInt(150 - protein * 10 - (amylose - 17) * 3 - Math.Abs(moisture - 15) * 4)
        Return String.Format(Globalization.CultureInfo.InvariantCulture,
                             "P01 -{0:0000}" & vbCrLf & "C01 {1:0.0}% C02 {2:0.0}%{3} C03 {4:0.0}% C04 {5:0.0}% STU {6}p" & vbCrLf & "NO ERROR" & vbCrLf,
                             n, amylose, protein, "DWA"(n Mod 3), moisture, fat, score)
    End Function
End Module
