Option Explicit On 

Imports System
Imports System.Net
Imports System.Net.Sockets
Imports System.Data
Imports System.Text
Imports System.Threading

''' <summary>
''' BF2Rcon Connection Library
''' Makes a connection and sends commands to the Battlefield 2 game
''' server admin interface called 'RCON'.
''' </summary>
Public Class BF2Rcon

#Region "Declarations"
    Dim _rconPassword As String
    Dim _serverIp As IPAddress
    Dim _serverPort As Integer
    Dim _rconPort As Integer
    Dim _socket As Socket = Nothing
    ''' <summary>
    ''' Replies longer than this buffer arrive over several reads and are joined.
    ''' </summary>
    Dim _packetSize As Integer = 256
#End Region

#Region "Properties"
    ''' <summary>
    ''' Battlefield 2 Server IP Address
    ''' </summary>
    ''' <remarks>Must be specified before connection is established.</remarks>
    Property ServerIP() As IPAddress
        Get
            Return _serverIp
        End Get
        Set(ByVal Value As IPAddress)
            _serverIp = Value
        End Set
    End Property

    ''' <summary>
    ''' Battlefield 2 Rcon Port (default 4711)
    ''' </summary>
    ''' <remarks>Must be specified before connection is established.</remarks>
    Property RconPort() As Integer
        Get
            Return _rconPort
        End Get
        Set(ByVal Value As Integer)
            _rconPort = Value
        End Set
    End Property

    ''' <summary>
    ''' Battlefield 2 Rcon Password
    ''' </summary>
    ''' <remarks>Must be specified before connection is established.</remarks>
    Property RconPassword() As String
        Get
            Return _rconPassword
        End Get
        Set(ByVal Value As String)
            _rconPassword = Value
        End Set
    End Property


    ''' <summary>
    ''' Check wether socket is connected
    ''' </summary>
    ''' <remarks>value will change when connection lost or disconnected</remarks>
    ReadOnly Property Connected()
        Get
            Return _socket IsNot Nothing AndAlso _socket.Connected
        End Get
    End Property
#End Region

#Region "Constructors"
    ''' <summary>
    ''' Initializes a new instance of the BF2Rcon class.
    ''' </summary>
    ''' <param name="server_ip">Battlefield 2 server.</param>
    ''' <param name="rcon_port">Rcon Port. (Default 4711)</param>
    ''' <param name="rcon_password">Rcon admin password.</param> 
    ''' <remarks>Make sure server_ip is valid server IP. Client can connect throught Server IP only!.</remarks>
    Public Sub New(ByVal server_ip As System.Net.IPAddress, ByVal rcon_port As Integer, ByVal rcon_password As String)

        ServerIP = server_ip
        RconPort = rcon_port
        RconPassword = rcon_password

    End Sub

    ''' <summary>
    ''' Initializes a new instance of the BF2Rcon Class
    ''' </summary>
    Public Sub New()

    End Sub
#End Region

#Region "Functions"
    ''' <summary>
    ''' Connect to remote server.
    ''' </summary>
    ''' <remarks>Socket must be ready before used.</remarks>
    Public Function Connect() As String
        Dim _rconLogin As String

        ' ServerIP and RconPort must be set before this, whether by the constructor or the
        ' properties.
        Dim _targetEP As New IPEndPoint(_serverIp, _rconPort)
        Try
            _socket = New Socket(_targetEP.AddressFamily, SocketType.Stream, ProtocolType.Tcp)
            _socket.Connect(_targetEP)
            Thread.Sleep(500)
        Catch sex As SocketException
            Console.WriteLine("Source : " + sex.Source)
            Console.WriteLine("Message : " + sex.Message)
        Catch ex As Exception
            Console.WriteLine("Source : " + ex.Source)
            Console.WriteLine("Message : " + ex.Message)
        End Try

        ' Connection errors are only written to the console, so callers learn of failure from the
        ' returned text, not from an exception.
        If _socket Is Nothing OrElse Not _socket.Connected Then
            Return "Cannot connect to server!" & Environment.NewLine
        End If

        Dim response As String = GetWelcomeResponse()

        ' The login token is the lowercase hex MD5 of the seed followed by the password. If no
        ' seed was found, the hash covers the password alone.
        _rconLogin = CalculateMd5Hex(GetSeed(response) & _rconPassword)
        Dim result As String = SendCommand("login " & _rconLogin)

        ' Success counts only when the reply begins with this text. Any other reply is replaced by
        ' a fixed message, and the server's text is discarded.
        If result.IndexOf("Authentication success") = 0 Then
            Return result
        Else
            Return "Bad password, Cannot authenticate." & Environment.NewLine
        End If

    End Function

    ''' <summary>
    ''' Send command to battlefield 2 server.
    ''' </summary>
    ''' <param name="Command">Command text</param>
    ''' <returns>Rcon response</returns>
    Public Function SendCommand(ByVal Command As String) As String
        Dim pos As Integer
        Dim _bytesSent As Integer
        Dim _bytesReceived As Integer
        ' Each command is framed as a 0x02 byte, the text, then a newline. ASCII encoding turns
        ' non-ASCII characters into '?'.
        Dim SendData() As [Byte] = Encoding.ASCII.GetBytes(Chr(&H2) & Command & Environment.NewLine)
        Dim BufferReceived(_packetSize - 1) As [Byte]
        Dim result As String = Nothing

        ' Until Connect has run, _socket is Nothing and nothing is sent.
        If Connected Then
            _bytesSent = _socket.Send(SendData, 0, SendData.Length, 0)
            Do
                Array.Clear(BufferReceived, 0, BufferReceived.Length)
                _bytesReceived = _socket.Receive(BufferReceived, _packetSize, 0)
                ' A read of no bytes means the server closed the connection: what came before is
                ' the reply, and the socket is closed so that Connected turns false.
                If _bytesReceived = 0 Then
                    _socket.Close()
                    Exit Do
                End If

                Dim tmp As String = Encoding.ASCII.GetString(BufferReceived, 0, _bytesReceived)

                ' A 0x04 byte ends a reply. Reads are joined until it appears, and any bytes after
                ' it in the same read are dropped.
                pos = tmp.IndexOf(Chr(&H4))
                If pos <> -1 Then
                    result &= tmp.Substring(0, pos)
                    Exit Do
                End If
                result &= tmp
            Loop

            ' Every result gets a trailing newline, including an empty reply.
            Return result & Environment.NewLine

        Else
            Return "Not Connected!" & Environment.NewLine
        End If

    End Function

    ''' <summary>
    ''' Parse the seed from the Battlefield 2 Rcon server response.
    ''' </summary>
    ''' <param name="responseString">rconserver response.</param>
    Private Function GetSeed(ByVal responseString As String) As String
        Dim resultString As String = String.Empty
        Dim seedMarker As String = "### Digest seed: "

        Dim pos As Integer = responseString.IndexOf(seedMarker)
        If (pos <> -1) Then
            ' The seed is everything after the marker to the end of the welcome text, trimmed, so
            ' the marker must be the last thing the server sends. For example, "### Digest seed:
            ' abc12" followed by a newline gives "abc12".
            resultString = responseString.Substring(pos + seedMarker.Length).Trim()
        End If

        Return resultString
    End Function

    ''' <summary>
    ''' retrive welcome response, from rcon server.
    ''' </summary>
    Private Function GetWelcomeResponse() As String
        Dim _rconResponse As String = String.Empty
        Dim _bytesReceived As Integer
        Dim _buffer(1023) As [Byte]

        Do
            Array.Clear(_buffer, 0, _buffer.Length)

            _bytesReceived = _socket.Receive(_buffer, 1024, 0)
            _rconResponse &= Encoding.ASCII.GetString(_buffer, 0, _bytesReceived)

            ' The seed line is the last of the welcome, so the welcome is done once a newline
            ' follows the seed marker, or when the server closes the connection.
            Dim seedAt As Integer = _rconResponse.IndexOf("### Digest seed: ")
            If _bytesReceived = 0 OrElse (seedAt <> -1 AndAlso _rconResponse.IndexOf(vbLf, seedAt) <> -1) Then
                Exit Do 'stop looping, server response done.
            End If

        Loop

        Return _rconResponse
    End Function

    ''' <summary>
    ''' Calculate the MD5 Hex for Rcon password.
    ''' </summary>
    ''' <param name="StringToCalculate">Original string to be calculated.</param>
    ''' <remarks>BF2 Rcon doesn't accept any password other than MD5/HEX standard.</remarks>
    Private Function CalculateMd5Hex(ByVal StringToCalculate As String) As String
        Dim ByteSource() As Byte
        Dim ByteHash() As Byte
        Dim strResultString As String

        Try
            'convert orginal string to byte data
            ByteSource = Encoding.ASCII.GetBytes(StringToCalculate)

            'call the MD5 hash in .NET Framework
            Dim Md5CryptoMethod As New System.Security.Cryptography.MD5CryptoServiceProvider
            ByteHash = Md5CryptoMethod.ComputeHash(ByteSource)

            'Convert the byte array to hexadecimal string
            strResultString = ""
            For Each byteData As Byte In ByteHash
                ' Each byte becomes two lowercase hex digits, so the 16-byte hash gives 32
                ' characters. For example, 0x0A becomes "0a".
                strResultString &= String.Format("{0:x2}", byteData)
            Next

            Return strResultString

        Catch ex As Exception
            ' On any failure an empty string is returned, and the login command is then sent with
            ' no token.
            Return ""
        End Try
    End Function
#End Region

End Class
