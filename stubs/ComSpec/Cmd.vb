' Stands in for the Windows command interpreter (%ComSpec%, cmd.exe) for the one command the
' program runs, "/c ping HOST -w MS -n N": each echo request is a TCP connect to HOST's HTTP port
' 80 (where the device serves its files) within MS milliseconds, answered as Windows ping prints
' it, a "TTL=" line for each reply.
Imports System.Net.Sockets

Module Cmd

    Function Main(ByVal args() As String) As Integer
        If args.Length < 3 OrElse args(0).ToLower() <> "/c" OrElse args(1).ToLower() <> "ping" Then
            Console.Error.WriteLine("'" & String.Join(" ", args.Skip(1)) & "' is not recognized as an internal or external command," & vbCrLf & "operable program or batch file.")
            Return 1
        End If
        Dim sHost As String = ""
        Dim nWait As Integer = 4000
        Dim nCount As Integer = 4
        Dim nReceived As Integer = 0
        Dim i As Integer = 2
        Do While i < args.Length
            Select Case args(i).ToLower()
                Case "-w" : i += 1 : nWait = CInt(args(i))
                Case "-n" : i += 1 : nCount = CInt(args(i))
                Case Else : sHost = args(i)
            End Select
            i += 1
        Loop
        Console.WriteLine(vbCrLf & "Pinging " & sHost & " with 32 bytes of data:")
        For n As Integer = 1 To nCount
            Dim oWatch As Stopwatch = Stopwatch.StartNew()
            Using oClient As New TcpClient()
                Try
                    If Not oClient.ConnectAsync(sHost, 80).Wait(nWait) Then Throw New TimeoutException()
                    nReceived += 1
                    Console.WriteLine("Reply from " & sHost & ": bytes=32 time" & If(oWatch.ElapsedMilliseconds < 1, "<1", "=" & oWatch.ElapsedMilliseconds) & "ms TTL=64")
                Catch ex As Exception
                    Console.WriteLine("Request timed out.")
                End Try
            End Using
        Next
        Console.WriteLine(vbCrLf & "Ping statistics for " & sHost & ":" & vbCrLf & "    Packets: Sent = " & nCount & ", Received = " & nReceived & ", Lost = " & (nCount - nReceived) & " (" & (nCount - nReceived) * 100 \ Math.Max(nCount, 1) & "% loss),")
        Return If(nReceived > 0, 0, 1)
    End Function

End Module
