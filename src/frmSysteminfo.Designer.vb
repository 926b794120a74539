<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSysteminfo
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
    Dim lblMachineName As System.Windows.Forms.Label
    Dim lblAppName As System.Windows.Forms.Label
    Dim lblAppDirectory As System.Windows.Forms.Label
    Dim lblScreenResolution As System.Windows.Forms.Label
    Dim lblAuthentication As System.Windows.Forms.Label
    Dim lblUsername As System.Windows.Forms.Label
    Dim lblIPAdresse As System.Windows.Forms.Label
    Dim lblMacAddress As System.Windows.Forms.Label
    Dim lblProcessorID As System.Windows.Forms.Label
    Me.gboBetriebssystem = New System.Windows.Forms.GroupBox()
    Me.tboVersion = New System.Windows.Forms.TextBox()
    Me.lblVersion = New System.Windows.Forms.Label()
    Me.tboWindowsDirectory = New System.Windows.Forms.TextBox()
    Me.lblWindowsDirectory = New System.Windows.Forms.Label()
    Me.tboBetriebssystem = New System.Windows.Forms.TextBox()
    Me.lblBetriebssystem = New System.Windows.Forms.Label()
    Me.tboSystemDirectory = New System.Windows.Forms.TextBox()
    Me.lblSystemDirectory = New System.Windows.Forms.Label()
    Me.gboAnwendung = New System.Windows.Forms.GroupBox()
    Me.tboAppDirectory = New System.Windows.Forms.TextBox()
    Me.tboAppName = New System.Windows.Forms.TextBox()
    Me.btnOK = New System.Windows.Forms.Button()
    Me.gboOutlook = New System.Windows.Forms.GroupBox()
    Me.tboDefaultStore = New System.Windows.Forms.TextBox()
    Me.lblDefaultStore = New System.Windows.Forms.Label()
    Me.tboProfile = New System.Windows.Forms.TextBox()
    Me.lblProfile = New System.Windows.Forms.Label()
    Me.tboExchangeServerName = New System.Windows.Forms.TextBox()
    Me.lblExchangeServerName = New System.Windows.Forms.Label()
    Me.tboOutlookStatus = New System.Windows.Forms.TextBox()
    Me.lblStatus = New System.Windows.Forms.Label()
    Me.tboOutlookVersion = New System.Windows.Forms.TextBox()
    Me.lblOutlookVersion = New System.Windows.Forms.Label()
    Me.gboPC = New System.Windows.Forms.GroupBox()
    Me.tboProcessorID = New System.Windows.Forms.TextBox()
    Me.tboMacAddress = New System.Windows.Forms.TextBox()
    Me.tboIPAdresse = New System.Windows.Forms.TextBox()
    Me.tboScreenResolution = New System.Windows.Forms.TextBox()
    Me.tboMachineName = New System.Windows.Forms.TextBox()
    Me.gboUser = New System.Windows.Forms.GroupBox()
    Me.tboAuthentication = New System.Windows.Forms.TextBox()
    Me.tboUsername = New System.Windows.Forms.TextBox()
    lblMachineName = New System.Windows.Forms.Label()
    lblAppName = New System.Windows.Forms.Label()
    lblAppDirectory = New System.Windows.Forms.Label()
    lblScreenResolution = New System.Windows.Forms.Label()
    lblAuthentication = New System.Windows.Forms.Label()
    lblUsername = New System.Windows.Forms.Label()
    lblIPAdresse = New System.Windows.Forms.Label()
    lblMacAddress = New System.Windows.Forms.Label()
    lblProcessorID = New System.Windows.Forms.Label()
    Me.gboBetriebssystem.SuspendLayout()
    Me.gboAnwendung.SuspendLayout()
    Me.gboOutlook.SuspendLayout()
    Me.gboPC.SuspendLayout()
    Me.gboUser.SuspendLayout()
    Me.SuspendLayout()
    '
    'lblMachineName
    '
    lblMachineName.AutoSize = True
    lblMachineName.ForeColor = System.Drawing.SystemColors.ControlText
    lblMachineName.Location = New System.Drawing.Point(9, 20)
    lblMachineName.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
    lblMachineName.Name = "lblMachineName"
    lblMachineName.Size = New System.Drawing.Size(45, 16)
    lblMachineName.TabIndex = 0
    lblMachineName.Text = "Name"
    '
    'lblAppName
    '
    lblAppName.AutoSize = True
    lblAppName.ForeColor = System.Drawing.SystemColors.ControlText
    lblAppName.Location = New System.Drawing.Point(9, 23)
    lblAppName.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
    lblAppName.Name = "lblAppName"
    lblAppName.Size = New System.Drawing.Size(45, 16)
    lblAppName.TabIndex = 0
    lblAppName.Text = "Name"
    '
    'lblAppDirectory
    '
    lblAppDirectory.AutoSize = True
    lblAppDirectory.ForeColor = System.Drawing.SystemColors.ControlText
    lblAppDirectory.Location = New System.Drawing.Point(9, 55)
    lblAppDirectory.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
    lblAppDirectory.Name = "lblAppDirectory"
    lblAppDirectory.Size = New System.Drawing.Size(77, 16)
    lblAppDirectory.TabIndex = 2
    lblAppDirectory.Text = "Verzeichnis"
    '
    'lblScreenResolution
    '
    lblScreenResolution.AutoSize = True
    lblScreenResolution.ForeColor = System.Drawing.SystemColors.ControlText
    lblScreenResolution.Location = New System.Drawing.Point(9, 84)
    lblScreenResolution.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
    lblScreenResolution.Name = "lblScreenResolution"
    lblScreenResolution.Size = New System.Drawing.Size(128, 16)
    lblScreenResolution.TabIndex = 4
    lblScreenResolution.Text = "Bildschirmauflösung"
    '
    'lblAuthentication
    '
    lblAuthentication.AutoSize = True
    lblAuthentication.ForeColor = System.Drawing.SystemColors.ControlText
    lblAuthentication.Location = New System.Drawing.Point(9, 55)
    lblAuthentication.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
    lblAuthentication.Name = "lblAuthentication"
    lblAuthentication.Size = New System.Drawing.Size(104, 16)
    lblAuthentication.TabIndex = 2
    lblAuthentication.Text = "Authentifizierung"
    '
    'lblUsername
    '
    lblUsername.AutoSize = True
    lblUsername.ForeColor = System.Drawing.SystemColors.ControlText
    lblUsername.Location = New System.Drawing.Point(9, 23)
    lblUsername.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
    lblUsername.Name = "lblUsername"
    lblUsername.Size = New System.Drawing.Size(45, 16)
    lblUsername.TabIndex = 0
    lblUsername.Text = "Name"
    '
    'lblIPAdresse
    '
    lblIPAdresse.AutoSize = True
    lblIPAdresse.ForeColor = System.Drawing.SystemColors.ControlText
    lblIPAdresse.Location = New System.Drawing.Point(9, 52)
    lblIPAdresse.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
    lblIPAdresse.Name = "lblIPAdresse"
    lblIPAdresse.Size = New System.Drawing.Size(75, 16)
    lblIPAdresse.TabIndex = 2
    lblIPAdresse.Text = "IP-Adresse"
    '
    'lblMacAddress
    '
    lblMacAddress.AutoSize = True
    lblMacAddress.ForeColor = System.Drawing.SystemColors.ControlText
    lblMacAddress.Location = New System.Drawing.Point(9, 116)
    lblMacAddress.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
    lblMacAddress.Name = "lblMacAddress"
    lblMacAddress.Size = New System.Drawing.Size(92, 16)
    lblMacAddress.TabIndex = 6
    lblMacAddress.Text = "MAC-Adresse"
    '
    'lblProcessorID
    '
    lblProcessorID.AutoSize = True
    lblProcessorID.ForeColor = System.Drawing.SystemColors.ControlText
    lblProcessorID.Location = New System.Drawing.Point(9, 148)
    lblProcessorID.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
    lblProcessorID.Name = "lblProcessorID"
    lblProcessorID.Size = New System.Drawing.Size(86, 16)
    lblProcessorID.TabIndex = 8
    lblProcessorID.Text = "Prozessor-ID"
    '
    'gboBetriebssystem
    '
    Me.gboBetriebssystem.Controls.Add(Me.tboVersion)
    Me.gboBetriebssystem.Controls.Add(Me.lblVersion)
    Me.gboBetriebssystem.Controls.Add(Me.tboWindowsDirectory)
    Me.gboBetriebssystem.Controls.Add(Me.lblWindowsDirectory)
    Me.gboBetriebssystem.Controls.Add(Me.tboBetriebssystem)
    Me.gboBetriebssystem.Controls.Add(Me.lblBetriebssystem)
    Me.gboBetriebssystem.Controls.Add(Me.tboSystemDirectory)
    Me.gboBetriebssystem.Controls.Add(Me.lblSystemDirectory)
    Me.gboBetriebssystem.ForeColor = System.Drawing.SystemColors.HotTrack
    Me.gboBetriebssystem.Location = New System.Drawing.Point(16, 203)
    Me.gboBetriebssystem.Margin = New System.Windows.Forms.Padding(4)
    Me.gboBetriebssystem.Name = "gboBetriebssystem"
    Me.gboBetriebssystem.Padding = New System.Windows.Forms.Padding(4)
    Me.gboBetriebssystem.Size = New System.Drawing.Size(611, 151)
    Me.gboBetriebssystem.TabIndex = 1
    Me.gboBetriebssystem.TabStop = False
    Me.gboBetriebssystem.Text = "Betriebssystem"
    '
    'tboVersion
    '
    Me.tboVersion.BackColor = System.Drawing.Color.AliceBlue
    Me.tboVersion.Location = New System.Drawing.Point(160, 119)
    Me.tboVersion.Margin = New System.Windows.Forms.Padding(4)
    Me.tboVersion.Name = "tboVersion"
    Me.tboVersion.ReadOnly = True
    Me.tboVersion.Size = New System.Drawing.Size(441, 22)
    Me.tboVersion.TabIndex = 7
    '
    'lblVersion
    '
    Me.lblVersion.AutoSize = True
    Me.lblVersion.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblVersion.Location = New System.Drawing.Point(8, 119)
    Me.lblVersion.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
    Me.lblVersion.Name = "lblVersion"
    Me.lblVersion.Size = New System.Drawing.Size(54, 16)
    Me.lblVersion.TabIndex = 6
    Me.lblVersion.Text = "Version"
    '
    'tboWindowsDirectory
    '
    Me.tboWindowsDirectory.BackColor = System.Drawing.Color.AliceBlue
    Me.tboWindowsDirectory.Location = New System.Drawing.Point(160, 55)
    Me.tboWindowsDirectory.Margin = New System.Windows.Forms.Padding(4)
    Me.tboWindowsDirectory.Name = "tboWindowsDirectory"
    Me.tboWindowsDirectory.ReadOnly = True
    Me.tboWindowsDirectory.Size = New System.Drawing.Size(441, 22)
    Me.tboWindowsDirectory.TabIndex = 3
    '
    'lblWindowsDirectory
    '
    Me.lblWindowsDirectory.AutoSize = True
    Me.lblWindowsDirectory.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblWindowsDirectory.Location = New System.Drawing.Point(8, 55)
    Me.lblWindowsDirectory.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
    Me.lblWindowsDirectory.Name = "lblWindowsDirectory"
    Me.lblWindowsDirectory.Size = New System.Drawing.Size(136, 16)
    Me.lblWindowsDirectory.TabIndex = 2
    Me.lblWindowsDirectory.Text = "Windows-Verzeichnis"
    '
    'tboBetriebssystem
    '
    Me.tboBetriebssystem.BackColor = System.Drawing.Color.AliceBlue
    Me.tboBetriebssystem.Location = New System.Drawing.Point(160, 23)
    Me.tboBetriebssystem.Margin = New System.Windows.Forms.Padding(4)
    Me.tboBetriebssystem.Name = "tboBetriebssystem"
    Me.tboBetriebssystem.ReadOnly = True
    Me.tboBetriebssystem.Size = New System.Drawing.Size(441, 22)
    Me.tboBetriebssystem.TabIndex = 1
    '
    'lblBetriebssystem
    '
    Me.lblBetriebssystem.AutoSize = True
    Me.lblBetriebssystem.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblBetriebssystem.Location = New System.Drawing.Point(8, 23)
    Me.lblBetriebssystem.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
    Me.lblBetriebssystem.Name = "lblBetriebssystem"
    Me.lblBetriebssystem.Size = New System.Drawing.Size(101, 16)
    Me.lblBetriebssystem.TabIndex = 0
    Me.lblBetriebssystem.Text = "Betriebssystem"
    '
    'tboSystemDirectory
    '
    Me.tboSystemDirectory.BackColor = System.Drawing.Color.AliceBlue
    Me.tboSystemDirectory.Location = New System.Drawing.Point(160, 87)
    Me.tboSystemDirectory.Margin = New System.Windows.Forms.Padding(4)
    Me.tboSystemDirectory.Name = "tboSystemDirectory"
    Me.tboSystemDirectory.ReadOnly = True
    Me.tboSystemDirectory.Size = New System.Drawing.Size(441, 22)
    Me.tboSystemDirectory.TabIndex = 5
    '
    'lblSystemDirectory
    '
    Me.lblSystemDirectory.AutoSize = True
    Me.lblSystemDirectory.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblSystemDirectory.Location = New System.Drawing.Point(8, 87)
    Me.lblSystemDirectory.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
    Me.lblSystemDirectory.Name = "lblSystemDirectory"
    Me.lblSystemDirectory.Size = New System.Drawing.Size(126, 16)
    Me.lblSystemDirectory.TabIndex = 4
    Me.lblSystemDirectory.Text = "System-Verzeichnis"
    '
    'gboAnwendung
    '
    Me.gboAnwendung.Controls.Add(Me.tboAppDirectory)
    Me.gboAnwendung.Controls.Add(lblAppDirectory)
    Me.gboAnwendung.Controls.Add(Me.tboAppName)
    Me.gboAnwendung.Controls.Add(lblAppName)
    Me.gboAnwendung.ForeColor = System.Drawing.SystemColors.HotTrack
    Me.gboAnwendung.Location = New System.Drawing.Point(15, 570)
    Me.gboAnwendung.Margin = New System.Windows.Forms.Padding(4)
    Me.gboAnwendung.Name = "gboAnwendung"
    Me.gboAnwendung.Padding = New System.Windows.Forms.Padding(4)
    Me.gboAnwendung.Size = New System.Drawing.Size(612, 95)
    Me.gboAnwendung.TabIndex = 3
    Me.gboAnwendung.TabStop = False
    Me.gboAnwendung.Text = "Anwendung"
    '
    'tboAppDirectory
    '
    Me.tboAppDirectory.BackColor = System.Drawing.Color.AliceBlue
    Me.tboAppDirectory.Location = New System.Drawing.Point(161, 55)
    Me.tboAppDirectory.Margin = New System.Windows.Forms.Padding(4)
    Me.tboAppDirectory.Name = "tboAppDirectory"
    Me.tboAppDirectory.ReadOnly = True
    Me.tboAppDirectory.Size = New System.Drawing.Size(441, 22)
    Me.tboAppDirectory.TabIndex = 3
    '
    'tboAppName
    '
    Me.tboAppName.BackColor = System.Drawing.Color.AliceBlue
    Me.tboAppName.Location = New System.Drawing.Point(161, 23)
    Me.tboAppName.Margin = New System.Windows.Forms.Padding(4)
    Me.tboAppName.Name = "tboAppName"
    Me.tboAppName.ReadOnly = True
    Me.tboAppName.Size = New System.Drawing.Size(441, 22)
    Me.tboAppName.TabIndex = 1
    '
    'btnOK
    '
    Me.btnOK.Location = New System.Drawing.Point(253, 786)
    Me.btnOK.Margin = New System.Windows.Forms.Padding(4)
    Me.btnOK.Name = "btnOK"
    Me.btnOK.Size = New System.Drawing.Size(120, 25)
    Me.btnOK.TabIndex = 5
    Me.btnOK.Text = "&OK"
    Me.btnOK.UseVisualStyleBackColor = True
    '
    'gboOutlook
    '
    Me.gboOutlook.Controls.Add(Me.tboDefaultStore)
    Me.gboOutlook.Controls.Add(Me.lblDefaultStore)
    Me.gboOutlook.Controls.Add(Me.tboProfile)
    Me.gboOutlook.Controls.Add(Me.lblProfile)
    Me.gboOutlook.Controls.Add(Me.tboExchangeServerName)
    Me.gboOutlook.Controls.Add(Me.lblExchangeServerName)
    Me.gboOutlook.Controls.Add(Me.tboOutlookStatus)
    Me.gboOutlook.Controls.Add(Me.lblStatus)
    Me.gboOutlook.Controls.Add(Me.tboOutlookVersion)
    Me.gboOutlook.Controls.Add(Me.lblOutlookVersion)
    Me.gboOutlook.ForeColor = System.Drawing.SystemColors.HotTrack
    Me.gboOutlook.Location = New System.Drawing.Point(16, 362)
    Me.gboOutlook.Margin = New System.Windows.Forms.Padding(4)
    Me.gboOutlook.Name = "gboOutlook"
    Me.gboOutlook.Padding = New System.Windows.Forms.Padding(4)
    Me.gboOutlook.Size = New System.Drawing.Size(611, 201)
    Me.gboOutlook.TabIndex = 2
    Me.gboOutlook.TabStop = False
    Me.gboOutlook.Text = "Outlook"
    '
    'tboDefaultStore
    '
    Me.tboDefaultStore.BackColor = System.Drawing.Color.AliceBlue
    Me.tboDefaultStore.Location = New System.Drawing.Point(160, 156)
    Me.tboDefaultStore.Margin = New System.Windows.Forms.Padding(4)
    Me.tboDefaultStore.Name = "tboDefaultStore"
    Me.tboDefaultStore.ReadOnly = True
    Me.tboDefaultStore.Size = New System.Drawing.Size(441, 22)
    Me.tboDefaultStore.TabIndex = 9
    '
    'lblDefaultStore
    '
    Me.lblDefaultStore.AutoSize = True
    Me.lblDefaultStore.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblDefaultStore.Location = New System.Drawing.Point(9, 156)
    Me.lblDefaultStore.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
    Me.lblDefaultStore.Name = "lblDefaultStore"
    Me.lblDefaultStore.Size = New System.Drawing.Size(119, 16)
    Me.lblDefaultStore.TabIndex = 8
    Me.lblDefaultStore.Text = "Standard-Postfach"
    '
    'tboProfile
    '
    Me.tboProfile.BackColor = System.Drawing.Color.AliceBlue
    Me.tboProfile.Location = New System.Drawing.Point(160, 124)
    Me.tboProfile.Margin = New System.Windows.Forms.Padding(4)
    Me.tboProfile.Name = "tboProfile"
    Me.tboProfile.ReadOnly = True
    Me.tboProfile.Size = New System.Drawing.Size(441, 22)
    Me.tboProfile.TabIndex = 7
    '
    'lblProfile
    '
    Me.lblProfile.AutoSize = True
    Me.lblProfile.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblProfile.Location = New System.Drawing.Point(9, 124)
    Me.lblProfile.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
    Me.lblProfile.Name = "lblProfile"
    Me.lblProfile.Size = New System.Drawing.Size(38, 16)
    Me.lblProfile.TabIndex = 6
    Me.lblProfile.Text = "Profil"
    '
    'tboExchangeServerName
    '
    Me.tboExchangeServerName.BackColor = System.Drawing.Color.AliceBlue
    Me.tboExchangeServerName.Location = New System.Drawing.Point(160, 90)
    Me.tboExchangeServerName.Margin = New System.Windows.Forms.Padding(4)
    Me.tboExchangeServerName.Name = "tboExchangeServerName"
    Me.tboExchangeServerName.ReadOnly = True
    Me.tboExchangeServerName.Size = New System.Drawing.Size(441, 22)
    Me.tboExchangeServerName.TabIndex = 5
    '
    'lblExchangeServerName
    '
    Me.lblExchangeServerName.AutoSize = True
    Me.lblExchangeServerName.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblExchangeServerName.Location = New System.Drawing.Point(9, 90)
    Me.lblExchangeServerName.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
    Me.lblExchangeServerName.Name = "lblExchangeServerName"
    Me.lblExchangeServerName.Size = New System.Drawing.Size(111, 16)
    Me.lblExchangeServerName.TabIndex = 4
    Me.lblExchangeServerName.Text = "Exchange Server"
    '
    'tboOutlookStatus
    '
    Me.tboOutlookStatus.BackColor = System.Drawing.Color.AliceBlue
    Me.tboOutlookStatus.Location = New System.Drawing.Point(160, 57)
    Me.tboOutlookStatus.Margin = New System.Windows.Forms.Padding(4)
    Me.tboOutlookStatus.Name = "tboOutlookStatus"
    Me.tboOutlookStatus.ReadOnly = True
    Me.tboOutlookStatus.Size = New System.Drawing.Size(441, 22)
    Me.tboOutlookStatus.TabIndex = 3
    '
    'lblStatus
    '
    Me.lblStatus.AutoSize = True
    Me.lblStatus.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblStatus.Location = New System.Drawing.Point(8, 57)
    Me.lblStatus.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
    Me.lblStatus.Name = "lblStatus"
    Me.lblStatus.Size = New System.Drawing.Size(45, 16)
    Me.lblStatus.TabIndex = 2
    Me.lblStatus.Text = "Status"
    '
    'tboOutlookVersion
    '
    Me.tboOutlookVersion.BackColor = System.Drawing.Color.AliceBlue
    Me.tboOutlookVersion.Location = New System.Drawing.Point(160, 23)
    Me.tboOutlookVersion.Margin = New System.Windows.Forms.Padding(4)
    Me.tboOutlookVersion.Name = "tboOutlookVersion"
    Me.tboOutlookVersion.ReadOnly = True
    Me.tboOutlookVersion.Size = New System.Drawing.Size(441, 22)
    Me.tboOutlookVersion.TabIndex = 1
    '
    'lblOutlookVersion
    '
    Me.lblOutlookVersion.AutoSize = True
    Me.lblOutlookVersion.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblOutlookVersion.Location = New System.Drawing.Point(8, 23)
    Me.lblOutlookVersion.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
    Me.lblOutlookVersion.Name = "lblOutlookVersion"
    Me.lblOutlookVersion.Size = New System.Drawing.Size(54, 16)
    Me.lblOutlookVersion.TabIndex = 0
    Me.lblOutlookVersion.Text = "Version"
    '
    'gboPC
    '
    Me.gboPC.Controls.Add(Me.tboProcessorID)
    Me.gboPC.Controls.Add(lblProcessorID)
    Me.gboPC.Controls.Add(Me.tboMacAddress)
    Me.gboPC.Controls.Add(lblMacAddress)
    Me.gboPC.Controls.Add(Me.tboIPAdresse)
    Me.gboPC.Controls.Add(lblIPAdresse)
    Me.gboPC.Controls.Add(Me.tboScreenResolution)
    Me.gboPC.Controls.Add(lblScreenResolution)
    Me.gboPC.Controls.Add(Me.tboMachineName)
    Me.gboPC.Controls.Add(lblMachineName)
    Me.gboPC.ForeColor = System.Drawing.SystemColors.HotTrack
    Me.gboPC.Location = New System.Drawing.Point(16, 15)
    Me.gboPC.Margin = New System.Windows.Forms.Padding(4)
    Me.gboPC.Name = "gboPC"
    Me.gboPC.Padding = New System.Windows.Forms.Padding(4)
    Me.gboPC.Size = New System.Drawing.Size(611, 181)
    Me.gboPC.TabIndex = 0
    Me.gboPC.TabStop = False
    Me.gboPC.Text = "PC"
    '
    'tboProcessorID
    '
    Me.tboProcessorID.BackColor = System.Drawing.Color.AliceBlue
    Me.tboProcessorID.Location = New System.Drawing.Point(160, 148)
    Me.tboProcessorID.Margin = New System.Windows.Forms.Padding(4)
    Me.tboProcessorID.Name = "tboProcessorID"
    Me.tboProcessorID.ReadOnly = True
    Me.tboProcessorID.Size = New System.Drawing.Size(441, 22)
    Me.tboProcessorID.TabIndex = 9
    '
    'tboMacAddress
    '
    Me.tboMacAddress.BackColor = System.Drawing.Color.AliceBlue
    Me.tboMacAddress.Location = New System.Drawing.Point(160, 116)
    Me.tboMacAddress.Margin = New System.Windows.Forms.Padding(4)
    Me.tboMacAddress.Name = "tboMacAddress"
    Me.tboMacAddress.ReadOnly = True
    Me.tboMacAddress.Size = New System.Drawing.Size(441, 22)
    Me.tboMacAddress.TabIndex = 7
    '
    'tboIPAdresse
    '
    Me.tboIPAdresse.BackColor = System.Drawing.Color.AliceBlue
    Me.tboIPAdresse.Location = New System.Drawing.Point(160, 52)
    Me.tboIPAdresse.Margin = New System.Windows.Forms.Padding(4)
    Me.tboIPAdresse.Name = "tboIPAdresse"
    Me.tboIPAdresse.ReadOnly = True
    Me.tboIPAdresse.Size = New System.Drawing.Size(441, 22)
    Me.tboIPAdresse.TabIndex = 3
    '
    'tboScreenResolution
    '
    Me.tboScreenResolution.BackColor = System.Drawing.Color.AliceBlue
    Me.tboScreenResolution.Location = New System.Drawing.Point(160, 84)
    Me.tboScreenResolution.Margin = New System.Windows.Forms.Padding(4)
    Me.tboScreenResolution.Name = "tboScreenResolution"
    Me.tboScreenResolution.ReadOnly = True
    Me.tboScreenResolution.Size = New System.Drawing.Size(441, 22)
    Me.tboScreenResolution.TabIndex = 5
    '
    'tboMachineName
    '
    Me.tboMachineName.BackColor = System.Drawing.Color.AliceBlue
    Me.tboMachineName.Location = New System.Drawing.Point(160, 20)
    Me.tboMachineName.Margin = New System.Windows.Forms.Padding(4)
    Me.tboMachineName.Name = "tboMachineName"
    Me.tboMachineName.ReadOnly = True
    Me.tboMachineName.Size = New System.Drawing.Size(441, 22)
    Me.tboMachineName.TabIndex = 1
    '
    'gboUser
    '
    Me.gboUser.Controls.Add(Me.tboAuthentication)
    Me.gboUser.Controls.Add(lblAuthentication)
    Me.gboUser.Controls.Add(Me.tboUsername)
    Me.gboUser.Controls.Add(lblUsername)
    Me.gboUser.ForeColor = System.Drawing.SystemColors.HotTrack
    Me.gboUser.Location = New System.Drawing.Point(16, 672)
    Me.gboUser.Margin = New System.Windows.Forms.Padding(4)
    Me.gboUser.Name = "gboUser"
    Me.gboUser.Padding = New System.Windows.Forms.Padding(4)
    Me.gboUser.Size = New System.Drawing.Size(612, 98)
    Me.gboUser.TabIndex = 4
    Me.gboUser.TabStop = False
    Me.gboUser.Text = "User"
    '
    'tboAuthentication
    '
    Me.tboAuthentication.BackColor = System.Drawing.Color.AliceBlue
    Me.tboAuthentication.Location = New System.Drawing.Point(161, 55)
    Me.tboAuthentication.Margin = New System.Windows.Forms.Padding(4)
    Me.tboAuthentication.Name = "tboAuthentication"
    Me.tboAuthentication.ReadOnly = True
    Me.tboAuthentication.Size = New System.Drawing.Size(441, 22)
    Me.tboAuthentication.TabIndex = 3
    '
    'tboUsername
    '
    Me.tboUsername.BackColor = System.Drawing.Color.AliceBlue
    Me.tboUsername.Location = New System.Drawing.Point(161, 23)
    Me.tboUsername.Margin = New System.Windows.Forms.Padding(4)
    Me.tboUsername.Name = "tboUsername"
    Me.tboUsername.ReadOnly = True
    Me.tboUsername.Size = New System.Drawing.Size(441, 22)
    Me.tboUsername.TabIndex = 1
    '
    'frmSysteminfo
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.BackColor = System.Drawing.SystemColors.ControlLightLight
    Me.ClientSize = New System.Drawing.Size(643, 830)
    Me.Controls.Add(Me.gboUser)
    Me.Controls.Add(Me.gboPC)
    Me.Controls.Add(Me.gboOutlook)
    Me.Controls.Add(Me.btnOK)
    Me.Controls.Add(Me.gboAnwendung)
    Me.Controls.Add(Me.gboBetriebssystem)
    Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
    Me.Margin = New System.Windows.Forms.Padding(4)
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "frmSysteminfo"
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Text = "Syteminformationen"
    Me.gboBetriebssystem.ResumeLayout(False)
    Me.gboBetriebssystem.PerformLayout()
    Me.gboAnwendung.ResumeLayout(False)
    Me.gboAnwendung.PerformLayout()
    Me.gboOutlook.ResumeLayout(False)
    Me.gboOutlook.PerformLayout()
    Me.gboPC.ResumeLayout(False)
    Me.gboPC.PerformLayout()
    Me.gboUser.ResumeLayout(False)
    Me.gboUser.PerformLayout()
    Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gboBetriebssystem As System.Windows.Forms.GroupBox
    Friend WithEvents tboSystemDirectory As System.Windows.Forms.TextBox
    Friend WithEvents lblSystemDirectory As System.Windows.Forms.Label
    Friend WithEvents gboAnwendung As System.Windows.Forms.GroupBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents tboBetriebssystem As System.Windows.Forms.TextBox
    Friend WithEvents lblBetriebssystem As System.Windows.Forms.Label
    Friend WithEvents tboWindowsDirectory As System.Windows.Forms.TextBox
    Friend WithEvents lblWindowsDirectory As System.Windows.Forms.Label
    Friend WithEvents tboVersion As System.Windows.Forms.TextBox
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents gboOutlook As GroupBox
    Friend WithEvents tboOutlookVersion As TextBox
    Friend WithEvents lblOutlookVersion As Label
    Friend WithEvents tboOutlookStatus As TextBox
    Friend WithEvents lblStatus As Label
    Friend WithEvents tboExchangeServerName As TextBox
    Friend WithEvents lblExchangeServerName As Label
    Friend WithEvents gboPC As GroupBox
    Friend WithEvents tboMachineName As TextBox
    Friend WithEvents tboAppName As TextBox
    Friend WithEvents tboAppDirectory As TextBox
    Friend WithEvents tboScreenResolution As TextBox
    Friend WithEvents gboUser As GroupBox
    Friend WithEvents tboAuthentication As TextBox
    Friend WithEvents tboUsername As TextBox
    Friend WithEvents tboIPAdresse As TextBox
    Friend WithEvents tboProfile As TextBox
    Friend WithEvents lblProfile As Label
    Friend WithEvents tboDefaultStore As TextBox
    Friend WithEvents lblDefaultStore As Label
    Friend WithEvents tboProcessorID As TextBox
    Friend WithEvents tboMacAddress As TextBox
End Class
