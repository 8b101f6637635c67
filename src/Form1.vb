' A Windows Forms panel for administering a game server over a BF2Rcon connection: host, port and
' password are read from an XML file next to the executable, and button clicks are turned into
' text commands. Most command buttons go through SendCommand, which checks the shared _Bf2rCon
' field, adds the "exec " prefix and appends the reply to the results box. MapRefresh and
' RefreshUsers call the connection directly, parse its reply text into DataTables and bind them to
' the two grids; they run after connecting and after the commands that change maps or players.
' MouseUp hit tests select whole grid rows, and GetSelectedRows returns the first cell of each
' selected row, which the map and player commands send as an ID.
Imports System.Xml
Imports System.Net

Public Class Form1

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#Region "Variables Declaration"

    ''' <summary>
    ''' The single connection used by every handler; it stays Nothing until cmdConnect builds one,
    ''' and each new connect replaces it.
    ''' </summary>
    Private _Bf2rCon As BF2Rcon


#End Region

#Region "Main, entry point od u app"

    ''' <summary>
    ''' Windows Forms needs the UI thread in a single-threaded apartment, hence STAThread on the
    ''' entry point.
    ''' </summary>
    <STAThread()> _
    Public Shared Sub Main()
        Application.Run(New Form1)
    End Sub

#End Region

#Region "Load config"

    ''' <summary>
    ''' Fills the three connection boxes from the attributes of the root "configuration" element. A
    ''' missing file, bad XML or a different root name (SelectSingleNode then gives Nothing) raises
    ''' an exception that the empty Catch absorbs, so the boxes keep their designer values.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try

            Dim _docConfig As XmlDocument = New XmlDocument

            Dim _configFile As String = Application.StartupPath & "/Configuration.xml"
            _docConfig.Load(_configFile)

            Dim _element As Xml.XmlElement = CType(_docConfig.SelectSingleNode("configuration"), XmlElement)

            Dim _serverIp As String = _element.GetAttribute("serverIp")
            Dim _rconPort As String = _element.GetAttribute("rconPort")
            Dim _rconPassword As String = _element.GetAttribute("rconPassword")

            txtHost.Text = _serverIp
            txtPort.Text = _rconPort
            txtPassword.Text = _rconPassword


        Catch ex As Exception

        End Try


    End Sub

#End Region

#Region "Generic send command"

    Private Sub cmdExec_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExec.Click

        SendCommand(txtCommand.Text)

    End Sub

    ''' <summary>
    ''' Builds the connection from the first address the host resolves to. A non-numeric port makes
    ''' CInt throw, and an empty AddressList makes ips(0) throw; both are shown in a message box.
    ''' After a successful connect both grids are filled straight away.
    ''' </summary>
    Private Sub cmdConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdConnect.Click
        Try
            Dim objHost As IPHostEntry
            objHost = Dns.Resolve(txtHost.Text)
            Dim ips() As IPAddress = objHost.AddressList

            _Bf2rCon = New BF2Rcon(ips(0), CInt(txtPort.Text), txtPassword.Text)
            txtResults.Text &= _Bf2rCon.Connect
            MapRefresh()
            RefreshUsers()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Callers pass a bare server command, so for example "admin.restartMap" goes out as "exec
    ''' admin.restartMap". Without a connection object that reports Connected, nothing is sent and
    ''' the user is told.
    ''' </summary>
    Private Sub SendCommand(ByVal command As String)
        If Not _Bf2rCon Is Nothing AndAlso _Bf2rCon.Connected = True Then
            txtResults.Text &= _Bf2rCon.SendCommand("exec " & command)
        Else
            MessageBox.Show("You are not connected!")
        End If
    End Sub

#End Region

#Region "Server"

    ''' <summary>
    ''' The same text is sent twice, once as the community logo and once as the sponsor logo, as two
    ''' separate commands.
    ''' </summary>
    Private Sub cmdSetSponsorImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSetSponsorImage.Click
        SendCommand("sv.communityLogoURL """ & txtSponsorImage.Text & """")
        SendCommand("sv.sponsorLogoURL """ & txtSponsorImage.Text & """")
    End Sub

    Private Sub cmdSetSponsorText_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSetSponsorText.Click
        SendCommand("sv.welcomeMessage """ & txtSponsorText.Text & """")
    End Sub

    ''' <summary>
    ''' The check box state becomes the argument: checked sends 1, unchecked sends 0.
    ''' </summary>
    Private Sub cmdAutobalance_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAutobalance.Click
        If chkAutobalance.Checked = True Then
            SendCommand("sv.autobalanceteam 1")
        Else
            SendCommand("sv.autobalanceteam 0")
        End If
    End Sub

    Private Sub btnSendInGameMessage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSendInGameMessage.Click
        SendCommand("game.sayAll """ & txtSay.Text & """")
    End Sub

#End Region

#Region "Maps"

    ''' <summary>
    ''' Both the pause and the unpause buttons route here and send the same toggle command, so the
    ''' result depends on the server's current state, not on which button was clicked.
    ''' </summary>
    Private Sub CmdPauseMap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdPauseMap.Click, CmdUnpauseMap.Click
        SendCommand("GameLogic.togglePause")
    End Sub

    Private Sub cmdRestartMap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRestartMap.Click
        SendCommand("admin.restartMap")
    End Sub

    ''' <summary>
    ''' Only the first selected map's ID is used. This sets the next level without switching to it,
    ''' and then refreshes the grid so the next-map label shows the choice.
    ''' </summary>
    Private Sub cmdSetMap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSetMap.Click
        Dim selRows As ArrayList = GetSelectedRows(dgMaps)
        If selRows.Count > 0 Then
            SendCommand("admin.nextLevel " & selRows.Item(0))
            MapRefresh()
        End If
    End Sub

    ''' <summary>
    ''' The order matters: nextLevel must be set first so that runNextLevel loads the chosen map
    ''' rather than the one queued before.
    ''' </summary>
    Private Sub cmdChangeMap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdChangeMap.Click
        Dim selRows As ArrayList = GetSelectedRows(dgMaps)
        If selRows.Count > 0 Then
            SendCommand("admin.nextLevel " & selRows.Item(0))
            SendCommand("admin.runNextLevel")
            MapRefresh()
        End If
    End Sub

#End Region

#Region "Users"

    ''' <summary>
    ''' Each selected player gets its own kick command, with the ID taken from the first grid
    ''' column. With no selection, no command is sent, but the list is still refreshed.
    ''' </summary>
    Private Sub cmdKick_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdKick.Click
        Dim selRows As ArrayList = GetSelectedRows(dgPlayers)
        For Each row As Object In selRows
            SendCommand("admin.kickPlayer " & row.ToString)
        Next
        RefreshUsers()
    End Sub

    ''' <summary>
    ''' Nothing is sent unless the user answers Yes to the confirmation.
    ''' </summary>
    Private Sub cmdBan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBan.Click
        If MessageBox.Show("Are you really sure to Ban this players?", "Warning!", MessageBoxButtons.YesNo) = DialogResult.Yes Then
            Dim selRows As ArrayList = GetSelectedRows(dgPlayers)
            For Each row As Object In selRows
                SendCommand("admin.banPlayer " & row.ToString)
            Next
            RefreshUsers()
        Else
            Exit Sub
        End If
    End Sub

#End Region

#Region "Various"

    ''' <summary>
    ''' Unlike the message commands, the password text is appended without quotes.
    ''' </summary>
    Private Sub cmbSetPassword_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSetPassword.Click
        SendCommand("sv.password " & txtSetPassword.Text)
    End Sub

#End Region

#Region "Refresh Maps"

    Private Sub cmdMapRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMapRefresh.Click
        MapRefresh()
    End Sub

    ''' <summary>
    ''' Replies go to the labels and the grid rather than to the results box. Only a missing
    ''' connection object is checked here, not Connected.
    ''' </summary>
    Private Sub MapRefresh()
        ' Before any Connect there is no _Bf2rCon; say so as SendCommand does.
        If _Bf2rCon Is Nothing Then
            MessageBox.Show("You are not connected!")
            Exit Sub
        End If
        Me.lblCurrentMap.Text = _Bf2rCon.SendCommand("exec admin.currentLevel")
        Me.lblNextMap.Text = _Bf2rCon.SendCommand("exec admin.nextLevel")

        'maplist.list 
        '   MapID   MapName     GameType  maplist size: 33 
        '   0       "Hotfire"   "Coop"    64
        '   1       "Oman"      "Coop"    64
        '   2       "Cold War"  "Coop"    64
        Dim mapListText As String = _Bf2rCon.SendCommand("exec maplist.list")
        ' Quotes and colons are stripped so that tokens split cleanly on spaces; for example, 0
        ' "Hotfire" "Coop" 64 becomes 0 Hotfire Coop 64.
        mapListText = mapListText.Replace("""", "")
        mapListText = mapListText.Replace(":", "")

        Dim mapsDataTable As New DataTable("Maps")
        mapsDataTable.Columns.Add(New DataColumn("ID", GetType(String)))
        mapsDataTable.Columns.Add(New DataColumn("MapName", GetType(String)))
        mapsDataTable.Columns.Add(New DataColumn("Type", GetType(String)))
        mapsDataTable.Columns.Add(New DataColumn("Players", GetType(String)))

        Dim resSplit() As String

        ' A line with fewer than four space-separated tokens, such as an empty line that splits
        ' into one token, makes the indexing throw, and that line is skipped by the empty Catch.
        For Each line As String In mapListText.Split(vbLf)

            Try
                Dim row As DataRow = mapsDataTable.NewRow()
                resSplit = line.Split(" ")

                ' A first token longer than two characters loses its first two characters, so a
                ' five-character token keeps its last three. A token of one or two characters,
                ' such as "0", is kept whole.
                If resSplit(0).Length > 2 Then
                    row.Item("ID") = resSplit(0).Substring(2)
                Else
                    row.Item("ID") = resSplit(0)
                End If

                row.Item("MapName") = resSplit(1)
                row.Item("Type") = resSplit(2)
                row.Item("Players") = resSplit(3)
                mapsDataTable.Rows.Add(row)
            Catch ex As Exception

            End Try

        Next line

        mapsDataTable.AcceptChanges()
        dgMaps.DataSource = mapsDataTable


        ' The style is added only once per grid, matched through the table name "Maps". Because it
        ' is added after DataSource is bound, its column styles already exist when the widths are
        ' set; the fourth column keeps its default width.
        If Not dgMaps.TableStyles.Contains("Maps") Then
            Dim dgMapsTableStyle As New DataGridTableStyle
            dgMapsTableStyle.MappingName = "Maps"
            dgMaps.TableStyles.Add(dgMapsTableStyle)

            dgMapsTableStyle.AlternatingBackColor = System.Drawing.Color.FromArgb(243, 248, 255)
            dgMapsTableStyle.HeaderBackColor = System.Drawing.Color.FromArgb(189, 213, 245)

            dgMapsTableStyle.GridColumnStyles(0).Width = 30
            dgMapsTableStyle.GridColumnStyles(1).Width = 300
            dgMapsTableStyle.GridColumnStyles(2).Width = 150
        End If

    End Sub

#End Region

#Region "Refresh Users"

    Private Sub cmdRefreshPlayers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefreshPlayers.Click
        RefreshUsers()
    End Sub

    ''' <summary>
    ''' Builds the player grid from the admin.listplayers reply in the same way MapRefresh builds
    ''' the map grid.
    ''' </summary>
    Private Sub RefreshUsers()


        ' Before any Connect there is no _Bf2rCon; say so as SendCommand does.
        If _Bf2rCon Is Nothing Then
            MessageBox.Show("You are not connected!")
            Exit Sub
        End If
        Dim userListText As String = _Bf2rCon.SendCommand("exec admin.listplayers")

        Dim usersDataTable As New DataTable("Users")
        usersDataTable.Columns.Add(New DataColumn("ID", GetType(String)))
        usersDataTable.Columns.Add(New DataColumn("Name", GetType(String)))

        ' The reply is cut at each "Id:" marker. The text from one marker to the next is one
        ' player, and the last chunk runs to the end of the reply.
        Dim startIndex As Integer = userListText.IndexOf("Id:", 0)
        Dim nextIndex As Integer = -1

        Dim lineText As String = String.Empty

        If startIndex >= 0 Then
            'Loop through each line, add this to the line variable
            'When startIndex is returned as -1 then we break out of the loop
            Do
                nextIndex = userListText.IndexOf("Id:", startIndex + 1)
                If nextIndex = -1 Then
                    lineText = userListText.Substring(startIndex)
                Else
                    lineText = userListText.Substring(startIndex, nextIndex - startIndex)
                End If

                Dim row As DataRow = usersDataTable.NewRow()
                ' The ID is the four characters after "Id:", trimmed. The name runs from offset 9
                ' up to "is remote": if that starts at index 20, the name is 11 characters. There
                ' is no Try here, so a chunk shorter than seven characters or without "is remote"
                ' raises an exception to the caller.
                row.Item("ID") = lineText.Substring(3, 4).Trim
                row.Item("Name") = lineText.Substring(9, lineText.IndexOf("is remote") - 9)
                usersDataTable.Rows.Add(row)

                ' When nextIndex is -1, the chunk just handled ran to the end of the reply and the
                ' loop stops.
                startIndex = nextIndex
            Loop Until startIndex = -1
        End If

        usersDataTable.AcceptChanges()

        dgPlayers.DataSource = usersDataTable

        ' As with the maps grid, the style is created once and reused on later refreshes.
        If Not dgPlayers.TableStyles.Contains("Users") Then
            Dim dgUsersTableStyle As New DataGridTableStyle
            dgUsersTableStyle.MappingName = "Users"
            dgPlayers.TableStyles.Add(dgUsersTableStyle)

            dgUsersTableStyle.AlternatingBackColor = System.Drawing.Color.FromArgb(243, 248, 255)
            dgUsersTableStyle.HeaderBackColor = System.Drawing.Color.FromArgb(189, 213, 245)

            dgUsersTableStyle.GridColumnStyles(0).Width = 30
            dgUsersTableStyle.GridColumnStyles(1).Width = 500
        End If

    End Sub

    ''' <summary>
    ''' Clicking any cell selects its whole row, so GetSelectedRows sees it. Clicks on headers or
    ''' empty space change nothing.
    ''' </summary>
    Private Sub dgPlayers_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgPlayers.MouseUp
        Dim drwHti As DataGrid.HitTestInfo
        Dim htiPoint As System.Drawing.Point

        htiPoint = New System.Drawing.Point(e.X, e.Y)
        drwHti = Me.dgPlayers.HitTest(htiPoint)

        If drwHti.Type = DataGrid.HitTestType.Cell Then

            dgPlayers.CurrentCell = New DataGridCell(drwHti.Row, drwHti.Column)
            dgPlayers.Select(drwHti.Row)

        End If

    End Sub

    ''' <summary>
    ''' Does the same for the maps grid, so that cmdSetMap and cmdChangeMap find a selected row.
    ''' </summary>
    Private Sub dgmaps_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgMaps.MouseUp
        Dim drwHti As DataGrid.HitTestInfo
        Dim htiPoint As System.Drawing.Point

        htiPoint = New System.Drawing.Point(e.X, e.Y)
        drwHti = Me.dgMaps.HitTest(htiPoint)

        If drwHti.Type = DataGrid.HitTestType.Cell Then

            dgMaps.CurrentCell = New DataGridCell(drwHti.Row, drwHti.Column)
            dgMaps.Select(drwHti.Row)

        End If
    End Sub

    ''' <summary>
    ''' The grid's CurrencyManager list is a DataView, because a bound DataTable exposes its default
    ''' view. View indexes match grid row indexes, and column 0 holds the ID in both grids. If
    ''' nothing is selected, the list is empty and callers send nothing.
    ''' </summary>
    Public Function GetSelectedRows(ByVal dg As DataGrid) As ArrayList
        Dim selRows As New ArrayList
        ' A grid that was never filled has no rows to select.
        If dg.DataSource Is Nothing Then Return selRows

        Dim cm As CurrencyManager
        cm = CType(Me.BindingContext(dg.DataSource, dg.DataMember), CurrencyManager)
        Dim myView As DataView
        myView = CType(cm.List, DataView)

        For rowCounter As Integer = 0 To myView.Count - 1
            If dg.IsSelected(rowCounter) Then
                selRows.Add(dg(rowCounter, 0))
            End If
        Next

        'Return a list that contains the first cell of each row selected in the datagrid.

        Return selRows
    End Function

#End Region

    ''' <summary>
    ''' Starting a mailto URI hands it to the system's default mail handler.
    ''' </summary>
    Private Sub lblContact_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblContact.LinkClicked
        System.Diagnostics.Process.Start("mailto:contact@galsaren.example")
    End Sub

End Class
