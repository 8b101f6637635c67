''' <summary>
''' Stand-in for a game server's RCON admin port, so the admin client can run on a machine with no
''' game server. It is not the game: it keeps a small state (players, maps, settings) built from its
''' command line, listens on the loopback, logs in with the seed MD5 digest and answers the commands
''' the client sends, printing each one it receives.
''' Usage: RconServer.exe port password "Alice,Bob" "Hotfire Coop 64,Oman Coop 64"
''' </summary>
Public Class RconServer

    Public Players As New SortedDictionary(Of Integer, String)
    Public Maps As New List(Of String)
    Public CurrentMap As Integer
    Public NextMap As Integer
    Public Paused As Boolean
    Public Restarts As Integer
    Public Settings As New Dictionary(Of String, String)
    Public Said As New List(Of String)
    Public WelcomePause As Integer
    Dim _password As String
    Dim _listener As TcpListener

    Public Shared Sub Main(ByVal args() As String)
        Dim server As New RconServer(CInt(args(0)), args(1), args(2).Split(","c), args(3).Split(","c))
        Console.WriteLine("RCON stand-in listening on 127.0.0.1:" & server.Port)
        Thread.Sleep(Timeout.Infinite)
    End Sub

    ''' <summary>
    ''' Starts listening on 127.0.0.1; port 0 takes a free port, read back from Port.
    ''' </summary>
    Public Sub New(ByVal port As Integer, ByVal password As String, ByVal playerNames() As String, ByVal mapLines() As String)
        _password = password
        For Each name As String In playerNames
            Players.Add(Players.Count + 1, name)
        Next
        Maps.AddRange(mapLines)
        NextMap = Math.Min(1, Maps.Count - 1)
        _listener = New TcpListener(IPAddress.Loopback, port)
        _listener.Start()
        Dim acceptThread As New Thread(AddressOf AcceptClients)
        acceptThread.IsBackground = True
        acceptThread.Start()
    End Sub

    Public ReadOnly Property Port() As Integer
        Get
            Return CType(_listener.LocalEndpoint, IPEndPoint).Port
        End Get
    End Property

    Private Sub AcceptClients()
        Do
            Dim client As Socket = _listener.AcceptSocket()
            Dim clientThread As New Thread(AddressOf Serve)
            clientThread.IsBackground = True
            clientThread.Start(client)
        Loop
    End Sub

    ''' <summary>
    ''' One connection: the welcome and seed in two writes split inside the seed, WelcomePause ms
    ''' apart, then commands framed as 0x02, the text and a newline, each answered with a reply
    ''' ended by 0x04.
    ''' </summary>
    Private Sub Serve(ByVal state As Object)
        Dim client As Socket = CType(state, Socket)
        Dim seed As String = Guid.NewGuid().ToString("N").Substring(0, 16)
        Dim loggedIn As Boolean = False
        Dim pending As String = String.Empty
        Dim buffer(1023) As Byte
        Dim count As Integer

        Dim welcome As String = "### RCON stand-in ready." & vbLf & "### Digest seed: " & seed & vbLf
        client.Send(Encoding.ASCII.GetBytes(welcome.Substring(0, 50)))
        Thread.Sleep(WelcomePause)
        client.Send(Encoding.ASCII.GetBytes(welcome.Substring(50)))
        Do
            count = client.Receive(buffer)
            If count = 0 Then Exit Do
            pending &= Encoding.ASCII.GetString(buffer, 0, count)
            Dim pos As Integer = pending.IndexOf(vbLf)
            While pos <> -1
                Dim command As String = pending.Substring(0, pos).Trim(Chr(2), vbCr)
                pending = pending.Substring(pos + 1)
                Console.WriteLine("received: " & command)
                Dim reply As String
                SyncLock Me
                    If command.StartsWith("login ") Then
                        loggedIn = command.Substring(6) = Md5Hex(seed & _password)
                        reply = If(loggedIn, "Authentication successful, rcon ready.", "Authentication failed.") & vbLf
                    ElseIf Not loggedIn Then
                        reply = "error: not authenticated" & vbLf
                    Else
                        reply = Execute(command)
                    End If
                End SyncLock
                client.Send(Encoding.ASCII.GetBytes(reply & Chr(4)))
                pos = pending.IndexOf(vbLf)
            End While
        Loop
        client.Close()
    End Sub

    Private Shared Function Md5Hex(ByVal text As String) As String
        Dim hex As New StringBuilder
        For Each b As Byte In System.Security.Cryptography.MD5.Create().ComputeHash(Encoding.ASCII.GetBytes(text))
            hex.Append(b.ToString("x2"))
        Next
        Return hex.ToString()
    End Function

    Private Function Execute(ByVal command As String) As String
        If command.StartsWith("exec ") Then command = command.Substring(5)
        Dim space As Integer = command.IndexOf(" ")
        Dim name As String = If(space = -1, command, command.Substring(0, space))
        Dim argument As String = If(space = -1, String.Empty, command.Substring(space + 1).Trim(""""c))
        Dim reply As New StringBuilder

        Select Case name
            Case "admin.listplayers"
                For Each player As KeyValuePair(Of Integer, String) In Players
                    reply.AppendFormat("Id:{0,3} - {1} is remote ip: 127.0.0.1:{2}", player.Key, player.Value, 55000 + player.Key).Append(vbLf)
                Next
            Case "admin.kickPlayer", "admin.banPlayer"
                Players.Remove(CInt(argument))
                reply.Append("Player " & argument & " removed" & vbLf)
            Case "maplist.list"
                For i As Integer = 0 To Maps.Count - 1
                    Dim fields() As String = Maps(i).Split(" "c)
                    reply.AppendFormat("{0}: ""{1}"" {2} {3}", i, fields(0), fields(1), fields(2)).Append(vbLf)
                Next
            Case "admin.currentLevel"
                reply.Append(Maps(CurrentMap).Split(" "c)(0))
            Case "admin.nextLevel"
                If argument <> String.Empty Then NextMap = CInt(argument)
                reply.Append(Maps(NextMap).Split(" "c)(0))
            Case "admin.runNextLevel"
                CurrentMap = NextMap
            Case "admin.restartMap"
                Restarts += 1
            Case "GameLogic.togglePause"
                Paused = Not Paused
            Case "game.sayAll"
                Said.Add(argument)
            Case Else
                If Not name.StartsWith("sv.") Then Return "unknown command: " & name & vbLf
                If space = -1 Then
                    Settings.TryGetValue(name, argument)
                    reply.Append(argument)
                Else
                    Settings(name) = argument
                End If
        End Select
        Return reply.ToString()
    End Function

End Class
