' Stand-in host for the three instruments the program drives (a plain stand-in, no device
' simulation): the grain discriminator (serial COM1 = TCP 20001, LAN side HTTP 80), the taste
' analyzer (serial COM2 = TCP 20002) and the appraisal unit (TCP 10450, HTTP 11080 and 11180),
' all on 127.0.0.1. Start: mono Devices.exe [kokuryu] [syokumi] [komekantei] (none = all three).
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

Module Program

    Sub Main(args As String())
        Dim all As Boolean = args.Length = 0
        If all OrElse args.Contains("kokuryu") Then
            Listen(20001, AddressOf Kokuryu.Command)
            Http(80)
        End If
        If all OrElse args.Contains("syokumi") Then Listen(20002, AddressOf Syokumi.Command)
        If all OrElse args.Contains("komekantei") Then
            Listen(10450, AddressOf KomeKantei.Command)
            Http(11080)
            Http(11180)
        End If
    End Sub

    ''' <summary>
    ''' Accepts command links on the port. Commands end with Ctrl-Z, CR or LF; each goes to handle.
    ''' </summary>
    Sub Listen(port As Integer, handle As Action(Of Link, String))
        Try
            Dim l As New TcpListener(IPAddress.Loopback, port)
            l.Start()
            Console.WriteLine("listening on 127.0.0.1:{0}", port)
            Call New Thread(Sub()
                                Do
                                    Call New Thread(Sub(c) Serve(c, port, handle)).Start(l.AcceptTcpClient())
                                Loop
                            End Sub).Start()
        Catch ex As Exception
            Console.WriteLine("port {0}: {1}", port, ex.Message)
        End Try
    End Sub

    Sub Serve(c As TcpClient, port As Integer, handle As Action(Of Link, String))
        Dim k As New Link With {.S = c.GetStream()}
        Dim cmd As New Text.StringBuilder
        Try
            Do
                If c.Available > 0 Then
                    Dim b As Integer = k.S.ReadByte()
                    If b = 26 OrElse b = 13 OrElse b = 10 Then
                        If cmd.ToString.Trim <> "" Then
                            Console.WriteLine("{0} < {1}", port, cmd.ToString.Trim)
                            handle(k, cmd.ToString.Trim)
                        End If
                        cmd.Clear()
                    Else
                        cmd.Append(ChrW(b))
                    End If
                ElseIf k.Later IsNot Nothing AndAlso Now >= k.Due Then
                    Dim f As Func(Of Byte()) = k.Later
                    k.Later = Nothing
                    k.Send(f())
                ElseIf c.Client.Poll(50000, SelectMode.SelectRead) AndAlso c.Available = 0 Then
                    Exit Do
                End If
            Loop
        Catch ex As Exception
            Console.WriteLine("{0}: {1}", port, ex.Message)
        End Try
        c.Close()
    End Sub

    ''' <summary>
    ''' Serves the LAN side files of Sample.File on the port.
    ''' </summary>
    Sub Http(port As Integer)
        Try
            Dim h As New HttpListener
            h.Prefixes.Add(String.Format("http://127.0.0.1:{0}/", port))
            h.Start()
            Console.WriteLine("http on 127.0.0.1:{0}", port)
            Call New Thread(Sub()
                                Do
                                    Dim x As HttpListenerContext = h.GetContext()
                                    Try
                                        Dim b() As Byte = Sample.File(Uri.UnescapeDataString(x.Request.Url.AbsolutePath))
                                        Console.WriteLine("{0} GET {1} {2}", port, x.Request.Url.AbsolutePath, If(b Is Nothing, 404, b.Length))
                                        If b Is Nothing Then
                                            x.Response.StatusCode = 404
                                        Else
                                            x.Response.ContentLength64 = b.Length
                                            x.Response.OutputStream.Write(b, 0, b.Length)
                                        End If
                                        x.Response.Close()
                                    Catch ex As Exception
                                        Console.WriteLine("{0}: {1}", port, ex.Message)
                                    End Try
                                Loop
                            End Sub).Start()
        Catch ex As Exception
            Console.WriteLine("http {0}: {1}", port, ex.Message)
        End Try
    End Sub

End Module

''' <summary>
''' One open command link. A reply may be held back until Due, while the measurement runs; a later
''' command replaces it, and closing the link drops it.
''' </summary>
Public Class Link
    Public S As NetworkStream
    Public Due As Date
    Public Later As Func(Of Byte())

    Sub Send(b() As Byte)
        S.Write(b, 0, b.Length)
        Console.WriteLine("  > {0} bytes", b.Length)
    End Sub

    Sub After(ms As Integer, f As Func(Of Byte()))
        Due = Now.AddMilliseconds(ms)
        Later = f
    End Sub

    ''' <summary>
    ''' The command's switches, e.g. ">START100 /#2 /A1 /D500" gives # = 2, A = 1, D = 500.
    ''' </summary>
    Shared Function Switches(cmd As String) As Dictionary(Of Char, Integer)
        Dim d As New Dictionary(Of Char, Integer)
        For Each t As String In cmd.Split(" "c)
            If t.Length >= 2 AndAlso t(0) = "/"c Then d(t(1)) = CInt(Val(t.Substring(2)))
        Next
        Return d
    End Function
End Class
