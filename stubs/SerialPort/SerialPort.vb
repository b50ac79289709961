' Stands in for System.IO.Ports.SerialPort, whose modem-line calls no virtual serial line here
' takes: port "COMn" is a TCP connection to 127.0.0.1:(20000 + n), where a device stand-in
' listens. Only the members the program calls; line settings are kept but do not change the line.
Imports System.ComponentModel
Imports System.Net.Sockets
Imports System.Text

Namespace Global.System.IO.Ports

    Public Class SerialPort
        Inherits Component

        Private m_Socket As Socket

        Public Property PortName As String = "COM1"
        Public Property BaudRate As Integer = 9600
        Public Property Parity As Parity = Parity.None
        Public Property DataBits As Integer = 8
        Public Property StopBits As StopBits = StopBits.One
        Public Property Handshake As Handshake = Handshake.None
        Public Property ReadBufferSize As Integer = 4096
        Public Property WriteBufferSize As Integer = 2048
        ''' <summary>Milliseconds; -1 (the default) waits without end.</summary>
        Public Property ReadTimeout As Integer = -1
        Public Property WriteTimeout As Integer = -1

        Public Sub New()
        End Sub

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub

        Public ReadOnly Property IsOpen As Boolean
            Get
                Return m_Socket IsNot Nothing
            End Get
        End Property

        Public ReadOnly Property BytesToRead As Integer
            Get
                Return OpenSocket().Available
            End Get
        End Property

        ''' <summary>
        ''' Throws IOException when PortName is no COMn or nothing listens on its TCP port.
        ''' </summary>
        Public Sub Open()
            If IsOpen Then Throw New InvalidOperationException("The port is already open.")
            Dim nPort As Integer
            If Not (PortName.StartsWith("COM", StringComparison.OrdinalIgnoreCase) AndAlso Integer.TryParse(PortName.Substring(3), nPort)) Then Throw New IOException("The port '" & PortName & "' does not exist.")
            Dim oSocket As New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp) With {.NoDelay = True, .SendTimeout = Math.Max(WriteTimeout, 0)}
            Try
                oSocket.Connect("127.0.0.1", 20000 + nPort)
            Catch ex As SocketException
                oSocket.Close()
                Throw New IOException("The port '" & PortName & "' does not exist.", ex)
            End Try
            m_Socket = oSocket
        End Sub

        Public Sub Close()
            If m_Socket IsNot Nothing Then m_Socket.Close()
            m_Socket = Nothing
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            Close()
            MyBase.Dispose(disposing)
        End Sub

        Public Sub Write(ByVal text As String)
            OpenSocket().Send(Encoding.ASCII.GetBytes(text))
        End Sub

        ''' <summary>
        ''' Waits up to ReadTimeout for the first byte (TimeoutException when none comes), then
        ''' returns what has arrived, up to count bytes.
        ''' </summary>
        Public Function Read(ByVal buffer() As Byte, ByVal offset As Integer, ByVal count As Integer) As Integer
            Dim oSocket As Socket = OpenSocket()
            If Not oSocket.Poll(If(ReadTimeout < 0, -1, ReadTimeout * 1000), SelectMode.SelectRead) OrElse oSocket.Available = 0 Then Throw New TimeoutException("The operation has timed out.")
            Return oSocket.Receive(buffer, offset, Math.Min(count, oSocket.Available), SocketFlags.None)
        End Function

        ''' <summary>
        ''' As Read for bytes, each byte decoded as an ASCII character.
        ''' </summary>
        Public Function Read(ByVal buffer() As Char, ByVal offset As Integer, ByVal count As Integer) As Integer
            Dim bytes(count - 1) As Byte
            Dim nRead As Integer = Read(bytes, 0, count)
            Return Encoding.ASCII.GetChars(bytes, 0, nRead, buffer, offset)
        End Function

        Public Sub DiscardInBuffer()
            Dim oSocket As Socket = OpenSocket()
            Dim scratch(4095) As Byte
            Do While oSocket.Available > 0
                oSocket.Receive(scratch)
            Loop
        End Sub

        ''' <summary>
        ''' Write hands each text straight to the line, so nothing waits to be discarded.
        ''' </summary>
        Public Sub DiscardOutBuffer()
            OpenSocket()
        End Sub

        Private Function OpenSocket() As Socket
            If m_Socket Is Nothing Then Throw New InvalidOperationException("The port is closed.")
            Return m_Socket
        End Function

    End Class

End Namespace
