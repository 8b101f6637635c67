Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents cmdConnect As System.Windows.Forms.Button
    Friend WithEvents txtHost As System.Windows.Forms.TextBox
    Friend WithEvents txtPort As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents txtCommand As System.Windows.Forms.TextBox
    Friend WithEvents cmdExec As System.Windows.Forms.Button
    Friend WithEvents lblCurrentMap As System.Windows.Forms.Label
    Friend WithEvents txtResults As System.Windows.Forms.RichTextBox
    Friend WithEvents dgPlayers As System.Windows.Forms.DataGrid
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents dgMaps As System.Windows.Forms.DataGrid
    Friend WithEvents CmdUnpauseMap As System.Windows.Forms.Button
    Friend WithEvents CmdPauseMap As System.Windows.Forms.Button
    Friend WithEvents cmdRestartMap As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents btnSendInGameMessage As System.Windows.Forms.Button
    Friend WithEvents OptAll As System.Windows.Forms.RadioButton
    Friend WithEvents lblNextMap As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtSay As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cmdRefreshPlayers As System.Windows.Forms.Button
    Friend WithEvents cmdMapRefresh As System.Windows.Forms.Button
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdAutobalance As System.Windows.Forms.Button
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdSetSponsorText As System.Windows.Forms.Button
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtSponsorText As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents cmbSetPassword As System.Windows.Forms.Button
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtSponsorImage As System.Windows.Forms.TextBox
    Friend WithEvents cmdSetSponsorImage As System.Windows.Forms.Button
    Friend WithEvents chkAutobalance As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents txtSetPassword As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents cmdBan As System.Windows.Forms.Button
    Friend WithEvents cmdKick As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cmdSetMap As System.Windows.Forms.Button
    Friend WithEvents cmdChangeMap As System.Windows.Forms.Button
    Friend WithEvents lblContact As System.Windows.Forms.LinkLabel
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Form1))
        Me.cmdConnect = New System.Windows.Forms.Button()
        Me.txtHost = New System.Windows.Forms.TextBox()
        Me.txtPort = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtResults = New System.Windows.Forms.RichTextBox()
        Me.txtCommand = New System.Windows.Forms.TextBox()
        Me.cmdExec = New System.Windows.Forms.Button()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cmdBan = New System.Windows.Forms.Button()
        Me.cmdKick = New System.Windows.Forms.Button()
        Me.cmdRefreshPlayers = New System.Windows.Forms.Button()
        Me.dgPlayers = New System.Windows.Forms.DataGrid()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.cmdMapRefresh = New System.Windows.Forms.Button()
        Me.lblNextMap = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lblCurrentMap = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cmdRestartMap = New System.Windows.Forms.Button()
        Me.CmdUnpauseMap = New System.Windows.Forms.Button()
        Me.CmdPauseMap = New System.Windows.Forms.Button()
        Me.dgMaps = New System.Windows.Forms.DataGrid()
        Me.cmdChangeMap = New System.Windows.Forms.Button()
        Me.cmdSetMap = New System.Windows.Forms.Button()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.cmbSetPassword = New System.Windows.Forms.Button()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtSetPassword = New System.Windows.Forms.TextBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.cmdSetSponsorImage = New System.Windows.Forms.Button()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtSponsorImage = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.cmdSetSponsorText = New System.Windows.Forms.Button()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtSponsorText = New System.Windows.Forms.TextBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.chkAutobalance = New System.Windows.Forms.CheckBox()
        Me.cmdAutobalance = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.btnSendInGameMessage = New System.Windows.Forms.Button()
        Me.OptAll = New System.Windows.Forms.RadioButton()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtSay = New System.Windows.Forms.TextBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblContact = New System.Windows.Forms.LinkLabel()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.dgPlayers, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        CType(Me.dgMaps, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage4.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdConnect
        '
        Me.cmdConnect.Location = New System.Drawing.Point(312, 32)
        Me.cmdConnect.Name = "cmdConnect"
        Me.cmdConnect.Size = New System.Drawing.Size(104, 24)
        Me.cmdConnect.TabIndex = 1
        Me.cmdConnect.Text = "Connect"
        '
        'txtHost
        '
        Me.txtHost.Location = New System.Drawing.Point(40, 8)
        Me.txtHost.Name = "txtHost"
        Me.txtHost.Size = New System.Drawing.Size(208, 20)
        Me.txtHost.TabIndex = 3
        Me.txtHost.Text = ""
        '
        'txtPort
        '
        Me.txtPort.Location = New System.Drawing.Point(312, 8)
        Me.txtPort.Name = "txtPort"
        Me.txtPort.TabIndex = 4
        Me.txtPort.Text = ""
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(32, 23)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Host:"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(256, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 23)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Rcon Port:"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 32)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(88, 23)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "Rcon password:"
        '
        'txtPassword
        '
        Me.txtPassword.Location = New System.Drawing.Point(96, 32)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.Size = New System.Drawing.Size(152, 20)
        Me.txtPassword.TabIndex = 8
        Me.txtPassword.Text = ""
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Location = New System.Drawing.Point(0, 72)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(664, 520)
        Me.TabControl1.TabIndex = 10
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Label11)
        Me.TabPage1.Controls.Add(Me.txtResults)
        Me.TabPage1.Controls.Add(Me.txtCommand)
        Me.TabPage1.Controls.Add(Me.cmdExec)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(656, 494)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Exec"
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(8, 16)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(80, 23)
        Me.Label11.TabIndex = 11
        Me.Label11.Text = "String to exec:"
        '
        'txtResults
        '
        Me.txtResults.Location = New System.Drawing.Point(8, 47)
        Me.txtResults.Name = "txtResults"
        Me.txtResults.Size = New System.Drawing.Size(640, 433)
        Me.txtResults.TabIndex = 10
        Me.txtResults.Text = ""
        '
        'txtCommand
        '
        Me.txtCommand.Location = New System.Drawing.Point(88, 16)
        Me.txtCommand.Name = "txtCommand"
        Me.txtCommand.Size = New System.Drawing.Size(456, 20)
        Me.txtCommand.TabIndex = 8
        Me.txtCommand.Text = ""
        '
        'cmdExec
        '
        Me.cmdExec.Location = New System.Drawing.Point(552, 16)
        Me.cmdExec.Name = "cmdExec"
        Me.cmdExec.Size = New System.Drawing.Size(96, 23)
        Me.cmdExec.TabIndex = 9
        Me.cmdExec.Text = "Exec command"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Label8)
        Me.TabPage2.Controls.Add(Me.cmdBan)
        Me.TabPage2.Controls.Add(Me.cmdKick)
        Me.TabPage2.Controls.Add(Me.cmdRefreshPlayers)
        Me.TabPage2.Controls.Add(Me.dgPlayers)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(656, 494)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Players"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(96, 456)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(216, 23)
        Me.Label8.TabIndex = 14
        Me.Label8.Text = "Right mouse click to select multiple users"
        '
        'cmdBan
        '
        Me.cmdBan.Location = New System.Drawing.Point(320, 456)
        Me.cmdBan.Name = "cmdBan"
        Me.cmdBan.Size = New System.Drawing.Size(80, 23)
        Me.cmdBan.TabIndex = 13
        Me.cmdBan.Text = "Ban"
        '
        'cmdKick
        '
        Me.cmdKick.Location = New System.Drawing.Point(408, 456)
        Me.cmdKick.Name = "cmdKick"
        Me.cmdKick.Size = New System.Drawing.Size(80, 23)
        Me.cmdKick.TabIndex = 12
        Me.cmdKick.Text = "Kick"
        '
        'cmdRefreshPlayers
        '
        Me.cmdRefreshPlayers.Location = New System.Drawing.Point(568, 456)
        Me.cmdRefreshPlayers.Name = "cmdRefreshPlayers"
        Me.cmdRefreshPlayers.Size = New System.Drawing.Size(80, 24)
        Me.cmdRefreshPlayers.TabIndex = 1
        Me.cmdRefreshPlayers.Text = "Refresh"
        '
        'dgPlayers
        '
        Me.dgPlayers.CaptionText = "Players"
        Me.dgPlayers.DataMember = ""
        Me.dgPlayers.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dgPlayers.Location = New System.Drawing.Point(8, 0)
        Me.dgPlayers.Name = "dgPlayers"
        Me.dgPlayers.ReadOnly = True
        Me.dgPlayers.Size = New System.Drawing.Size(640, 448)
        Me.dgPlayers.TabIndex = 0
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.cmdMapRefresh)
        Me.TabPage3.Controls.Add(Me.lblNextMap)
        Me.TabPage3.Controls.Add(Me.Label10)
        Me.TabPage3.Controls.Add(Me.lblCurrentMap)
        Me.TabPage3.Controls.Add(Me.Label7)
        Me.TabPage3.Controls.Add(Me.cmdRestartMap)
        Me.TabPage3.Controls.Add(Me.CmdUnpauseMap)
        Me.TabPage3.Controls.Add(Me.CmdPauseMap)
        Me.TabPage3.Controls.Add(Me.dgMaps)
        Me.TabPage3.Controls.Add(Me.cmdChangeMap)
        Me.TabPage3.Controls.Add(Me.cmdSetMap)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(656, 494)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Maps"
        '
        'cmdMapRefresh
        '
        Me.cmdMapRefresh.Location = New System.Drawing.Point(392, 432)
        Me.cmdMapRefresh.Name = "cmdMapRefresh"
        Me.cmdMapRefresh.Size = New System.Drawing.Size(80, 48)
        Me.cmdMapRefresh.TabIndex = 14
        Me.cmdMapRefresh.Text = "Refresh"
        '
        'lblNextMap
        '
        Me.lblNextMap.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNextMap.ForeColor = System.Drawing.Color.Blue
        Me.lblNextMap.Location = New System.Drawing.Point(200, 456)
        Me.lblNextMap.Name = "lblNextMap"
        Me.lblNextMap.Size = New System.Drawing.Size(48, 16)
        Me.lblNextMap.TabIndex = 13
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(128, 456)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(56, 23)
        Me.Label10.TabIndex = 12
        Me.Label10.Text = "Next map:"
        '
        'lblCurrentMap
        '
        Me.lblCurrentMap.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurrentMap.ForeColor = System.Drawing.Color.Blue
        Me.lblCurrentMap.Location = New System.Drawing.Point(96, 456)
        Me.lblCurrentMap.Name = "lblCurrentMap"
        Me.lblCurrentMap.Size = New System.Drawing.Size(24, 16)
        Me.lblCurrentMap.TabIndex = 11
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(16, 456)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(72, 23)
        Me.Label7.TabIndex = 10
        Me.Label7.Text = "Current map:"
        '
        'cmdRestartMap
        '
        Me.cmdRestartMap.Location = New System.Drawing.Point(584, 432)
        Me.cmdRestartMap.Name = "cmdRestartMap"
        Me.cmdRestartMap.Size = New System.Drawing.Size(64, 48)
        Me.cmdRestartMap.TabIndex = 9
        Me.cmdRestartMap.Text = "Restart Map"
        '
        'CmdUnpauseMap
        '
        Me.CmdUnpauseMap.Location = New System.Drawing.Point(496, 456)
        Me.CmdUnpauseMap.Name = "CmdUnpauseMap"
        Me.CmdUnpauseMap.Size = New System.Drawing.Size(88, 24)
        Me.CmdUnpauseMap.TabIndex = 8
        Me.CmdUnpauseMap.Text = "Unpause Map"
        '
        'CmdPauseMap
        '
        Me.CmdPauseMap.Location = New System.Drawing.Point(496, 432)
        Me.CmdPauseMap.Name = "CmdPauseMap"
        Me.CmdPauseMap.Size = New System.Drawing.Size(88, 24)
        Me.CmdPauseMap.TabIndex = 7
        Me.CmdPauseMap.Text = "Pause Map"
        '
        'dgMaps
        '
        Me.dgMaps.CaptionText = "Maps"
        Me.dgMaps.DataMember = ""
        Me.dgMaps.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dgMaps.Location = New System.Drawing.Point(8, 0)
        Me.dgMaps.Name = "dgMaps"
        Me.dgMaps.Size = New System.Drawing.Size(640, 424)
        Me.dgMaps.TabIndex = 1
        '
        'cmdChangeMap
        '
        Me.cmdChangeMap.Location = New System.Drawing.Point(264, 456)
        Me.cmdChangeMap.Name = "cmdChangeMap"
        Me.cmdChangeMap.Size = New System.Drawing.Size(104, 23)
        Me.cmdChangeMap.TabIndex = 6
        Me.cmdChangeMap.Text = "Change map"
        '
        'cmdSetMap
        '
        Me.cmdSetMap.Location = New System.Drawing.Point(264, 432)
        Me.cmdSetMap.Name = "cmdSetMap"
        Me.cmdSetMap.Size = New System.Drawing.Size(104, 23)
        Me.cmdSetMap.TabIndex = 6
        Me.cmdSetMap.Text = "Set Next map"
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.GroupBox7)
        Me.TabPage4.Controls.Add(Me.GroupBox6)
        Me.TabPage4.Controls.Add(Me.GroupBox5)
        Me.TabPage4.Controls.Add(Me.GroupBox3)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(656, 494)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Various"
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Label17)
        Me.GroupBox7.Controls.Add(Me.cmbSetPassword)
        Me.GroupBox7.Controls.Add(Me.Label16)
        Me.GroupBox7.Controls.Add(Me.txtSetPassword)
        Me.GroupBox7.Location = New System.Drawing.Point(8, 200)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(440, 64)
        Me.GroupBox7.TabIndex = 11
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Password"
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(8, 24)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(24, 23)
        Me.Label17.TabIndex = 17
        Me.Label17.Text = "pw:"
        '
        'cmbSetPassword
        '
        Me.cmbSetPassword.Location = New System.Drawing.Point(352, 24)
        Me.cmbSetPassword.Name = "cmbSetPassword"
        Me.cmbSetPassword.TabIndex = 13
        Me.cmbSetPassword.Text = "Set"
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(-49, 26)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(56, 16)
        Me.Label16.TabIndex = 9
        Me.Label16.Text = "Message:"
        '
        'txtSetPassword
        '
        Me.txtSetPassword.Location = New System.Drawing.Point(32, 24)
        Me.txtSetPassword.Name = "txtSetPassword"
        Me.txtSetPassword.Size = New System.Drawing.Size(312, 20)
        Me.txtSetPassword.TabIndex = 8
        Me.txtSetPassword.Text = ""
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.cmdSetSponsorImage)
        Me.GroupBox6.Controls.Add(Me.Label15)
        Me.GroupBox6.Controls.Add(Me.txtSponsorImage)
        Me.GroupBox6.Controls.Add(Me.Label14)
        Me.GroupBox6.Controls.Add(Me.cmdSetSponsorText)
        Me.GroupBox6.Controls.Add(Me.Label13)
        Me.GroupBox6.Controls.Add(Me.txtSponsorText)
        Me.GroupBox6.Location = New System.Drawing.Point(8, 96)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(440, 96)
        Me.GroupBox6.TabIndex = 10
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Server loading image/text"
        '
        'cmdSetSponsorImage
        '
        Me.cmdSetSponsorImage.Location = New System.Drawing.Point(352, 56)
        Me.cmdSetSponsorImage.Name = "cmdSetSponsorImage"
        Me.cmdSetSponsorImage.TabIndex = 17
        Me.cmdSetSponsorImage.Text = "Set"
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(16, 56)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(40, 23)
        Me.Label15.TabIndex = 16
        Me.Label15.Text = "Image:"
        '
        'txtSponsorImage
        '
        Me.txtSponsorImage.Location = New System.Drawing.Point(56, 56)
        Me.txtSponsorImage.Name = "txtSponsorImage"
        Me.txtSponsorImage.Size = New System.Drawing.Size(288, 20)
        Me.txtSponsorImage.TabIndex = 15
        Me.txtSponsorImage.Text = "http://www.galsaren.example/images/NS_firma.jpg"
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(16, 24)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(32, 23)
        Me.Label14.TabIndex = 14
        Me.Label14.Text = "Text:"
        '
        'cmdSetSponsorText
        '
        Me.cmdSetSponsorText.Location = New System.Drawing.Point(352, 24)
        Me.cmdSetSponsorText.Name = "cmdSetSponsorText"
        Me.cmdSetSponsorText.TabIndex = 13
        Me.cmdSetSponsorText.Text = "Set"
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(-49, 26)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(56, 16)
        Me.Label13.TabIndex = 9
        Me.Label13.Text = "Message:"
        '
        'txtSponsorText
        '
        Me.txtSponsorText.Location = New System.Drawing.Point(56, 24)
        Me.txtSponsorText.Name = "txtSponsorText"
        Me.txtSponsorText.Size = New System.Drawing.Size(288, 20)
        Me.txtSponsorText.TabIndex = 8
        Me.txtSponsorText.Text = ""
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.chkAutobalance)
        Me.GroupBox5.Controls.Add(Me.cmdAutobalance)
        Me.GroupBox5.Location = New System.Drawing.Point(280, 16)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(168, 72)
        Me.GroupBox5.TabIndex = 9
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Autobalance"
        '
        'chkAutobalance
        '
        Me.chkAutobalance.Location = New System.Drawing.Point(16, 24)
        Me.chkAutobalance.Name = "chkAutobalance"
        Me.chkAutobalance.TabIndex = 1
        Me.chkAutobalance.Text = "Autobalance"
        '
        'cmdAutobalance
        '
        Me.cmdAutobalance.Location = New System.Drawing.Point(120, 24)
        Me.cmdAutobalance.Name = "cmdAutobalance"
        Me.cmdAutobalance.Size = New System.Drawing.Size(40, 24)
        Me.cmdAutobalance.TabIndex = 0
        Me.cmdAutobalance.Text = "Set"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.btnSendInGameMessage)
        Me.GroupBox3.Controls.Add(Me.OptAll)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.txtSay)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(264, 80)
        Me.GroupBox3.TabIndex = 8
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Send ingame-message"
        '
        'btnSendInGameMessage
        '
        Me.btnSendInGameMessage.Location = New System.Drawing.Point(175, 26)
        Me.btnSendInGameMessage.Name = "btnSendInGameMessage"
        Me.btnSendInGameMessage.TabIndex = 13
        Me.btnSendInGameMessage.Text = "Send"
        '
        'OptAll
        '
        Me.OptAll.Checked = True
        Me.OptAll.Location = New System.Drawing.Point(7, 50)
        Me.OptAll.Name = "OptAll"
        Me.OptAll.Size = New System.Drawing.Size(40, 24)
        Me.OptAll.TabIndex = 10
        Me.OptAll.TabStop = True
        Me.OptAll.Text = "All"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(-49, 26)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(56, 16)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Message:"
        '
        'txtSay
        '
        Me.txtSay.Location = New System.Drawing.Point(7, 26)
        Me.txtSay.Name = "txtSay"
        Me.txtSay.Size = New System.Drawing.Size(160, 20)
        Me.txtSay.TabIndex = 8
        Me.txtSay.Text = ""
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(424, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(248, 64)
        Me.PictureBox1.TabIndex = 11
        Me.PictureBox1.TabStop = False
        '
        'lblContact
        '
        Me.lblContact.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblContact.Location = New System.Drawing.Point(512, 64)
        Me.lblContact.Name = "lblContact"
        Me.lblContact.Size = New System.Drawing.Size(160, 16)
        Me.lblContact.TabIndex = 13
        Me.lblContact.TabStop = True
        Me.lblContact.Text = "Contact for bug requests/add features"
        '
        'Form1
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(680, 606)
        Me.Controls.Add(Me.lblContact)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtPassword)
        Me.Controls.Add(Me.txtPort)
        Me.Controls.Add(Me.txtHost)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdConnect)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form1"
        Me.Text = "Lanlevik - Battlefield 2 Remote Server Admin 1.0.1"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        CType(Me.dgPlayers, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        CType(Me.dgMaps, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage4.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
