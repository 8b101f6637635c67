''' <summary>
''' Each job of the window, driven through Form1 as a user drives it, against the stand-in server.
''' </summary>
Public Class FormTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new FormTests for each test, so every test gets its own server and form. Port
    ''' 0 lets the system pick a free port. The players get IDs 1 to 3 in list order. Each map line
    ''' is split on spaces by the server into name, mode and size.
    ''' </summary>
    Dim _server As New RconServer(0, "secret", {"Alice", "Bob", "Carol"}, {"Hotfire Coop 64", "Oman Coop 64", "Cold_War Coop 32"})
    Dim _form As New Form1
    ''' <summary>
    ''' No is the default answer, so a confirmation is declined unless a test sets Yes first.
    ''' </summary>
    Dim _dialogAnswer As DialogResult = DialogResult.No
    ''' <summary>
    ''' This is a Windows Forms timer, so Tick runs on the UI thread, and only while messages are
    ''' pumped, as a modal loop does.
    ''' </summary>
    WithEvents _dialogTimer As New Timer With {.Interval = 100, .Enabled = True}

    Public Sub New()
        _form.Show()
        Application.DoEvents()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _dialogTimer.Dispose()
        _form.Dispose()
    End Sub

    ' Answers any message box, so no test waits on one.
    Private Sub AnswerDialogs(ByVal sender As Object, ByVal e As EventArgs) Handles _dialogTimer.Tick
        ' Setting DialogResult on a form shown modally closes it. ToArray takes a snapshot first,
        ' because closing removes the form from OpenForms during the loop.
        For Each openForm As Form In Application.OpenForms.Cast(Of Form)().ToArray()
            If openForm IsNot _form Then openForm.DialogResult = _dialogAnswer
        Next
    End Sub

    Private Function Find(Of T As Control)(ByVal name As String) As T
        ' True searches inside tab pages too. If no control has the name, (0) throws, so a renamed
        ' control fails the test here.
        Return CType(_form.Controls.Find(name, True)(0), T)
    End Function

    Private Sub Click(ByVal tab As Integer, ByVal button As String)
        ' Button.PerformClick does nothing unless the button can be selected, which needs it
        ' visible. So the button's page is brought to the front and shown before the click.
        Find(Of TabControl)("TabControl1").SelectedIndex = tab
        Application.DoEvents()
        Find(Of Button)(button).PerformClick()
    End Sub

    Private Sub Connect(ByVal port As Integer, ByVal password As String)
        ' Only port and password are set; the host keeps what Load filled in. The button is
        ' clicked with no tab chosen, so it must be usable whatever page is in front.
        Find(Of TextBox)("txtPort").Text = port.ToString()
        Find(Of TextBox)("txtPassword").Text = password
        Find(Of Button)("cmdConnect").PerformClick()
    End Sub

    ' Releases the mouse over a cell of the grid's row, as a click there does.
    Private Sub MouseUpOnRow(ByVal tab As Integer, ByVal grid As String, ByVal row As Integer)
        Find(Of TabControl)("TabControl1").SelectedIndex = tab
        Application.DoEvents()
        Dim dg As DataGrid = Find(Of DataGrid)(grid)
        ' The point 2 pixels inside the cell's top-left corner, in grid coordinates, falls within
        ' that row's first cell.
        Dim cell As Drawing.Rectangle = dg.GetCellBounds(row, 0)
        ' OnMouseUp is protected, so it is reached through reflection. Invoke still runs
        ' DataGrid's override and raises MouseUp, which the form uses to pick the row.
        GetType(Control).GetMethod("OnMouseUp", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(dg, New Object() {New MouseEventArgs(MouseButtons.Left, 1, cell.X + 2, cell.Y + 2, 0)})
    End Sub

    Private Function Column(ByVal grid As String, ByVal name As String) As String()
        Dim table As DataTable = CType(Find(Of DataGrid)(grid).DataSource, DataTable)
        ' Values are trimmed because cells may carry padding, such as the width-3 Id the server
        ' writes (" 1" for player 1).
        Return table.Rows.Cast(Of DataRow)().Select(Function(row) row(name).ToString().Trim()).ToArray()
    End Function

    Private Function Results() As String
        Return Find(Of RichTextBox)("txtResults").Text
    End Function

    <Fact>
    Public Sub OpensWithTitleAndFourTabs()
        Assert.Contains("Remote Server Admin", _form.Text)
        Dim tabs As TabControl = Find(Of TabControl)("TabControl1")
        ' Order matters, since Assert.Equal compares the sequences element by element.
        Assert.Equal({"Exec", "Players", "Maps", "Various"}, tabs.TabPages.Cast(Of TabPage)().Select(Function(page) page.Text))
    End Sub

    <Fact>
    Public Sub LoadFillsFieldsFromShippedConfiguration()
        Assert.Equal("localhost", Find(Of TextBox)("txtHost").Text)
        ' These come from configuration loaded at startup, not from the server, whose port is
        ' picked at random.
        Assert.Equal("4711", Find(Of TextBox)("txtPort").Text)
        Assert.Equal("secret", Find(Of TextBox)("txtPassword").Text)
    End Sub

    <Fact>
    Public Sub ConnectLogsInAndFillsMapsAndPlayers()
        ' The rest of the seed arrives after the client's first read.
        _server.WelcomePause = 800
        ' The welcome's first 50 characters are 25 for the ready line, plus 17 for "### Digest
        ' seed: ", plus 8 of the 16 seed characters. So the client must join both writes to log
        ' in.
        Connect(_server.Port, "secret")
        Assert.StartsWith("Authentication success", Results())
        Assert.Equal({"Hotfire", "Oman", "Cold_War"}, Column("dgMaps", "MapName"))
        Assert.Equal({"1", "2", "3"}, Column("dgPlayers", "ID"))
        Assert.Equal({"Alice", "Bob", "Carol"}, Column("dgPlayers", "Name"))
    End Sub

    <Fact>
    Public Sub ConnectReportsWrongPasswordAndClosedPort()
        Connect(_server.Port, "wrong")
        ' Equal, not StartsWith, shows a failed login leaves only this one line.
        Assert.Equal("Bad password, Cannot authenticate." & Environment.NewLine, Results())

        Dim closed As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        closed.Start()
        Dim closedPort As Integer = CType(closed.LocalEndpoint, Net.IPEndPoint).Port
        ' The port was free a moment ago and now has no listener, so the connection is refused.
        closed.Stop()
        ' The box is cleared so StartsWith sees only the second attempt.
        Find(Of RichTextBox)("txtResults").Text = ""
        Connect(closedPort, "secret")
        Assert.StartsWith("Cannot connect to server!", Results())
    End Sub

    <Fact>
    Public Sub ExecAppendsTheServerReply()
        Connect(_server.Port, "secret")
        Find(Of TextBox)("txtCommand").Text = "sv.serverName"
        ' The value is stored before the click. "sv.serverName" has no space, so the server reads
        ' the setting rather than writing it.
        _server.Settings("sv.serverName") = "Test server"
        Click(0, "cmdExec")
        Assert.EndsWith("Test server" & Environment.NewLine, Results())
    End Sub

    <Fact>
    Public Sub RepliesAreJoinedUntilTheEndByteOrTheServerCloses()
        Dim maps(39) As String
        For i As Integer = 0 To maps.Length - 1
            maps(i) = "Map" & i & " Coop 64"
        Next
        ' Forty lines of at least 18 characters each make a reply far longer than 256 characters,
        ' so a single short read would cut it.
        Dim server As New RconServer(0, "pw", {}, maps)
        Dim rcon As New BF2Rcon(Net.IPAddress.Loopback, server.Port, "pw")
        rcon.Connect()
        Dim reply As String = rcon.SendCommand("exec maplist.list")
        Assert.True(reply.Length > 256)
        Assert.Contains("0: ""Map0"" Coop 64", reply)
        Assert.Contains("39: ""Map39"" Coop 64", reply)

        ' A server that closes before the 0x04 byte ends the reply with what it sent.
        Dim listener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        listener.Start()
        Dim cutOff As New BF2Rcon(Net.IPAddress.Loopback, CType(listener.LocalEndpoint, Net.IPEndPoint).Port, "pw")
        ' Connect runs on a pool thread because it blocks on the peer, while this thread plays the
        ' server by hand.
        Dim login As Threading.Tasks.Task(Of String) = Threading.Tasks.Task.Run(Function() cutOff.Connect())
        Dim peer As Net.Sockets.Socket = listener.AcceptSocket()
        peer.Send(Text.Encoding.ASCII.GetBytes("### Digest seed: 1234" & vbLf))
        peer.Receive(New Byte(255) {})
        peer.Send(Text.Encoding.ASCII.GetBytes("Authentication successful"))
        ' The success text has neither newline nor 0x04. Shutting down the send side gives the
        ' client end of stream instead.
        peer.Shutdown(Net.Sockets.SocketShutdown.Send)
        ' The five-second limit makes a client that keeps waiting for 0x04 fail rather than hang.
        Assert.True(login.Wait(5000))
        Assert.Equal("Authentication successful" & Environment.NewLine, login.Result)
        Assert.Equal("Not Connected!" & Environment.NewLine, cutOff.SendCommand("exec admin.currentLevel"))
    End Sub

    <Fact>
    Public Sub PlayersRefreshAndKickSelectedRow()
        ' Before any Connect both buttons only say so.
        Click(1, "cmdRefreshPlayers")
        Click(1, "cmdKick")
        Connect(_server.Port, "secret")
        ' Dave is added on the server only, so he shows only after refresh. The sorted dictionary
        ' lists ID 7 last.
        _server.Players.Add(7, "Dave")
        Click(1, "cmdRefreshPlayers")
        Assert.Equal({"1", "2", "3", "7"}, Column("dgPlayers", "ID"))
        Assert.Equal("Dave", Column("dgPlayers", "Name")(3))

        ' Row 1 is Bob, ID 2.
        MouseUpOnRow(1, "dgPlayers", 1)
        Click(1, "cmdKick")
        Assert.False(_server.Players.ContainsKey(2))
        ' The grid is refreshed by the kick itself, with no refresh click.
        Assert.Equal({"Alice", "Carol", "Dave"}, Column("dgPlayers", "Name"))
    End Sub

    <Fact>
    Public Sub BanRemovesPlayerOnlyWhenConfirmed()
        Connect(_server.Port, "secret")
        MouseUpOnRow(1, "dgPlayers", 0)
        ' With the default No answer the ban is declined, so Alice (ID 1) stays.
        Click(1, "cmdBan")
        Assert.True(_server.Players.ContainsKey(1))

        _dialogAnswer = DialogResult.Yes
        MouseUpOnRow(1, "dgPlayers", 0)
        Click(1, "cmdBan")
        Assert.False(_server.Players.ContainsKey(1))
        Assert.Equal({"Bob", "Carol"}, Column("dgPlayers", "Name"))
    End Sub

    <Fact>
    Public Sub MapsRefreshSetNextAndChange()
        Click(2, "cmdMapRefresh")
        Connect(_server.Port, "secret")
        ' The server starts NextMap at Math.Min(1, 3 - 1) = 1, so after this both labels read
        ' Oman.
        _server.CurrentMap = 1
        Click(2, "cmdMapRefresh")
        Assert.Equal("Oman", Find(Of Label)("lblCurrentMap").Text.Trim())
        Assert.Equal("Oman", Find(Of Label)("lblNextMap").Text.Trim())
        Assert.Equal({"0", "1", "2"}, Column("dgMaps", "ID"))

        MouseUpOnRow(2, "dgMaps", 2)
        ' Row 2 sets the next level to Cold_War but leaves the current map at 1.
        Click(2, "cmdSetMap")
        Assert.Equal("Cold_War", Find(Of Label)("lblNextMap").Text.Trim())
        Assert.Equal(1, _server.CurrentMap)

        MouseUpOnRow(2, "dgMaps", 0)
        ' The server's runNextLevel copies NextMap into CurrentMap. So CurrentMap becoming 0 shows
        ' the form set row 0 as next level before running it.
        Click(2, "cmdChangeMap")
        Assert.Equal("Hotfire", Find(Of Label)("lblCurrentMap").Text.Trim())
        Assert.Equal(0, _server.CurrentMap)
    End Sub

    <Fact>
    Public Sub PauseUnpauseAndRestartReachTheServer()
        Connect(_server.Port, "secret")
        ' Pause and unpause both send the same toggle to the server. The flag flips to True and
        ' then back to False only if each click sends exactly one toggle.
        Click(2, "CmdPauseMap")
        Assert.True(_server.Paused)
        Click(2, "CmdUnpauseMap")
        Assert.False(_server.Paused)
        Click(2, "cmdRestartMap")
        ' The server is new for this test, so one click gives exactly 1 restart.
        Assert.Equal(1, _server.Restarts)
    End Sub

    <Fact>
    Public Sub VariousSettingsAndMessageReachTheServer()
        Connect(_server.Port, "secret")
        Find(Of TextBox)("txtSay").Text = "Hello all"
        Click(3, "btnSendInGameMessage")
        ' The server strips surrounding double quotes from the argument, so the message may be
        ' sent quoted.
        Assert.Equal({"Hello all"}, _server.Said)

        Find(Of CheckBox)("chkAutobalance").Checked = True
        Click(3, "cmdAutobalance")
        ' The checkbox state arrives as "1" or "0".
        Assert.Equal("1", _server.Settings("sv.autobalanceteam"))
        Find(Of CheckBox)("chkAutobalance").Checked = False
        Click(3, "cmdAutobalance")
        Assert.Equal("0", _server.Settings("sv.autobalanceteam"))

        Find(Of TextBox)("txtSponsorText").Text = "Welcome to the server"
        Click(3, "cmdSetSponsorText")
        Assert.Equal("Welcome to the server", _server.Settings("sv.welcomeMessage"))
        Find(Of TextBox)("txtSponsorImage").Text = "http://localhost/logo.png"
        Click(3, "cmdSetSponsorImage")
        ' One click stores the same URL under two settings.
        Assert.Equal("http://localhost/logo.png", _server.Settings("sv.communityLogoURL"))
        Assert.Equal("http://localhost/logo.png", _server.Settings("sv.sponsorLogoURL"))

        Find(Of TextBox)("txtSetPassword").Text = "newpass"
        ' cmbSetPassword is the button's name as it stands.
        Click(3, "cmbSetPassword")
        Assert.Equal("newpass", _server.Settings("sv.password"))
    End Sub

End Class
