<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmKonfiguration
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.fbdOrdner = New System.Windows.Forms.FolderBrowserDialog()
        Me.lboBereiche = New System.Windows.Forms.ListBox()
        Me.gboBereiche = New System.Windows.Forms.GroupBox()
        Me.cboMusterDateiname = New System.Windows.Forms.ComboBox()
        Me.btnBrowseDirectoryMail = New System.Windows.Forms.Button()
        Me.lblMusterDateiname = New System.Windows.Forms.Label()
        Me.tboOrdnerMail = New System.Windows.Forms.TextBox()
        Me.lblBasisordner = New System.Windows.Forms.Label()
        Me.tboName = New System.Windows.Forms.TextBox()
        Me.lblName = New System.Windows.Forms.Label()
        Me.gboKonfigurationsdatei = New System.Windows.Forms.GroupBox()
        Me.btnBrowseConfigurationFile = New System.Windows.Forms.Button()
        Me.tboOrdnerKonfiguration = New System.Windows.Forms.TextBox()
        Me.cmsKonfiguration = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmShowFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblOrdnerKonfiguration = New System.Windows.Forms.Label()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnLoadFile = New System.Windows.Forms.Button()
        Me.ttKonfiguration = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.btnBrowseDirectoryAttachment = New System.Windows.Forms.Button()
        Me.ofdKonfiguration = New System.Windows.Forms.OpenFileDialog()
        Me.gboOptionen = New System.Windows.Forms.GroupBox()
        Me.chkGetSubdirectoryByExpression = New System.Windows.Forms.CheckBox()
        Me.chkEmailDomainAsSubdirectoryMail = New System.Windows.Forms.CheckBox()
        Me.gboSucheAusdruck = New System.Windows.Forms.GroupBox()
        Me.cboSucheIn = New System.Windows.Forms.ComboBox()
        Me.lblSucheIn = New System.Windows.Forms.Label()
        Me.tboAusdruck = New System.Windows.Forms.TextBox()
        Me.lblAusdruck = New System.Windows.Forms.Label()
        Me.gboAnlagen = New System.Windows.Forms.GroupBox()
        Me.chkEmailDomainAsSubdirectoryAttachment = New System.Windows.Forms.CheckBox()
        Me.tboOrdnerAnlage = New System.Windows.Forms.TextBox()
        Me.lblBasisordnerAnlage = New System.Windows.Forms.Label()
        Me.rdbSaveAttachmentWithEmail = New System.Windows.Forms.RadioButton()
        Me.rdbSaveSeparateAttachments = New System.Windows.Forms.RadioButton()
        Me.rdbSaveOnlyAttachment = New System.Windows.Forms.RadioButton()
        Me.gboBereiche.SuspendLayout()
        Me.gboKonfigurationsdatei.SuspendLayout()
        Me.cmsKonfiguration.SuspendLayout()
        Me.gboOptionen.SuspendLayout()
        Me.gboSucheAusdruck.SuspendLayout()
        Me.gboAnlagen.SuspendLayout()
        Me.SuspendLayout()
        '
        'lboBereiche
        '
        Me.lboBereiche.FormattingEnabled = True
        Me.lboBereiche.ItemHeight = 16
        Me.lboBereiche.Location = New System.Drawing.Point(12, 12)
        Me.lboBereiche.Name = "lboBereiche"
        Me.lboBereiche.Size = New System.Drawing.Size(327, 420)
        Me.lboBereiche.TabIndex = 0
        '
        'gboBereiche
        '
        Me.gboBereiche.Controls.Add(Me.cboMusterDateiname)
        Me.gboBereiche.Controls.Add(Me.btnBrowseDirectoryMail)
        Me.gboBereiche.Controls.Add(Me.lblMusterDateiname)
        Me.gboBereiche.Controls.Add(Me.tboOrdnerMail)
        Me.gboBereiche.Controls.Add(Me.lblBasisordner)
        Me.gboBereiche.Controls.Add(Me.tboName)
        Me.gboBereiche.Controls.Add(Me.lblName)
        Me.gboBereiche.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.gboBereiche.Location = New System.Drawing.Point(358, 12)
        Me.gboBereiche.Name = "gboBereiche"
        Me.gboBereiche.Size = New System.Drawing.Size(605, 114)
        Me.gboBereiche.TabIndex = 1
        Me.gboBereiche.TabStop = False
        Me.gboBereiche.Text = "Bereich"
        '
        'cboMusterDateiname
        '
        Me.cboMusterDateiname.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMusterDateiname.FormattingEnabled = True
        Me.cboMusterDateiname.Location = New System.Drawing.Point(149, 79)
        Me.cboMusterDateiname.Name = "cboMusterDateiname"
        Me.cboMusterDateiname.Size = New System.Drawing.Size(398, 24)
        Me.cboMusterDateiname.TabIndex = 7
        '
        'btnBrowseDirectoryMail
        '
        Me.btnBrowseDirectoryMail.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnBrowseDirectoryMail.Image = My.Resources.Resources.openfolderHS
        Me.btnBrowseDirectoryMail.Location = New System.Drawing.Point(553, 50)
        Me.btnBrowseDirectoryMail.Name = "btnBrowseDirectoryMail"
        Me.btnBrowseDirectoryMail.Size = New System.Drawing.Size(34, 23)
        Me.btnBrowseDirectoryMail.TabIndex = 6
        Me.ttKonfiguration.SetToolTip(Me.btnBrowseDirectoryMail, "Ordner für E-Mails des aktuellen Bereichs suchen")
        Me.btnBrowseDirectoryMail.UseVisualStyleBackColor = True
        '
        'lblMusterDateiname
        '
        Me.lblMusterDateiname.AutoSize = True
        Me.lblMusterDateiname.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMusterDateiname.Location = New System.Drawing.Point(7, 78)
        Me.lblMusterDateiname.Name = "lblMusterDateiname"
        Me.lblMusterDateiname.Size = New System.Drawing.Size(117, 16)
        Me.lblMusterDateiname.TabIndex = 4
        Me.lblMusterDateiname.Text = "Muster Dateiname"
        '
        'tboOrdnerMail
        '
        Me.tboOrdnerMail.Location = New System.Drawing.Point(149, 50)
        Me.tboOrdnerMail.Name = "tboOrdnerMail"
        Me.tboOrdnerMail.Size = New System.Drawing.Size(398, 22)
        Me.tboOrdnerMail.TabIndex = 3
        '
        'lblBasisordner
        '
        Me.lblBasisordner.AutoSize = True
        Me.lblBasisordner.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBasisordner.Location = New System.Drawing.Point(7, 50)
        Me.lblBasisordner.Name = "lblBasisordner"
        Me.lblBasisordner.Size = New System.Drawing.Size(81, 16)
        Me.lblBasisordner.TabIndex = 2
        Me.lblBasisordner.Text = "Basisordner"
        '
        'tboName
        '
        Me.tboName.Location = New System.Drawing.Point(149, 22)
        Me.tboName.Name = "tboName"
        Me.tboName.Size = New System.Drawing.Size(398, 22)
        Me.tboName.TabIndex = 1
        '
        'lblName
        '
        Me.lblName.AutoSize = True
        Me.lblName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblName.Location = New System.Drawing.Point(7, 22)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(45, 16)
        Me.lblName.TabIndex = 0
        Me.lblName.Text = "Name"
        '
        'gboKonfigurationsdatei
        '
        Me.gboKonfigurationsdatei.Controls.Add(Me.btnBrowseConfigurationFile)
        Me.gboKonfigurationsdatei.Controls.Add(Me.tboOrdnerKonfiguration)
        Me.gboKonfigurationsdatei.Controls.Add(Me.lblOrdnerKonfiguration)
        Me.gboKonfigurationsdatei.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.gboKonfigurationsdatei.Location = New System.Drawing.Point(12, 439)
        Me.gboKonfigurationsdatei.Name = "gboKonfigurationsdatei"
        Me.gboKonfigurationsdatei.Size = New System.Drawing.Size(951, 66)
        Me.gboKonfigurationsdatei.TabIndex = 5
        Me.gboKonfigurationsdatei.TabStop = False
        Me.gboKonfigurationsdatei.Text = "Konfigurationsdatei"
        '
        'btnBrowseConfigurationFile
        '
        Me.btnBrowseConfigurationFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnBrowseConfigurationFile.Image = My.Resources.Resources.openfolderHS
        Me.btnBrowseConfigurationFile.Location = New System.Drawing.Point(899, 28)
        Me.btnBrowseConfigurationFile.Name = "btnBrowseConfigurationFile"
        Me.btnBrowseConfigurationFile.Size = New System.Drawing.Size(34, 23)
        Me.btnBrowseConfigurationFile.TabIndex = 6
        Me.ttKonfiguration.SetToolTip(Me.btnBrowseConfigurationFile, "Ordner für Konfigurationsdatei suchen")
        Me.btnBrowseConfigurationFile.UseVisualStyleBackColor = True
        '
        'tboOrdnerKonfiguration
        '
        Me.tboOrdnerKonfiguration.ContextMenuStrip = Me.cmsKonfiguration
        Me.tboOrdnerKonfiguration.Location = New System.Drawing.Point(62, 28)
        Me.tboOrdnerKonfiguration.Name = "tboOrdnerKonfiguration"
        Me.tboOrdnerKonfiguration.Size = New System.Drawing.Size(833, 22)
        Me.tboOrdnerKonfiguration.TabIndex = 3
        '
        'cmsKonfiguration
        '
        Me.cmsKonfiguration.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmShowFile})
        Me.cmsKonfiguration.Name = "cmsKonfiguration"
        Me.cmsKonfiguration.Size = New System.Drawing.Size(229, 26)
        '
        'tsmShowFile
        '
        Me.tsmShowFile.Enabled = False
        Me.tsmShowFile.Name = "tsmShowFile"
        Me.tsmShowFile.Size = New System.Drawing.Size(228, 22)
        Me.tsmShowFile.Text = "Konfigurationsdatei anzeigen"
        '
        'lblOrdnerKonfiguration
        '
        Me.lblOrdnerKonfiguration.AutoSize = True
        Me.lblOrdnerKonfiguration.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOrdnerKonfiguration.Location = New System.Drawing.Point(7, 27)
        Me.lblOrdnerKonfiguration.Name = "lblOrdnerKonfiguration"
        Me.lblOrdnerKonfiguration.Size = New System.Drawing.Size(49, 16)
        Me.lblOrdnerKonfiguration.TabIndex = 2
        Me.lblOrdnerKonfiguration.Text = "Ordner"
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(74, 525)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(130, 25)
        Me.btnSave.TabIndex = 6
        Me.btnSave.Text = "&Speichern"
        Me.ttKonfiguration.SetToolTip(Me.btnSave, "Bereich speichern")
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnAdd
        '
        Me.btnAdd.Enabled = False
        Me.btnAdd.Location = New System.Drawing.Point(249, 525)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(130, 25)
        Me.btnAdd.TabIndex = 7
        Me.btnAdd.Text = "&Hinzufügen"
        Me.ttKonfiguration.SetToolTip(Me.btnAdd, "Bereich hinzufügen")
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'btnDelete
        '
        Me.btnDelete.Enabled = False
        Me.btnDelete.Location = New System.Drawing.Point(424, 525)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(130, 25)
        Me.btnDelete.TabIndex = 8
        Me.btnDelete.Text = "&Löschen"
        Me.ttKonfiguration.SetToolTip(Me.btnDelete, "Bereich löschen")
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(774, 525)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(130, 25)
        Me.btnClose.TabIndex = 10
        Me.btnClose.Text = "S&chließen"
        Me.ttKonfiguration.SetToolTip(Me.btnClose, "Schließen")
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnLoadFile
        '
        Me.btnLoadFile.Location = New System.Drawing.Point(599, 525)
        Me.btnLoadFile.Name = "btnLoadFile"
        Me.btnLoadFile.Size = New System.Drawing.Size(130, 25)
        Me.btnLoadFile.TabIndex = 9
        Me.btnLoadFile.Text = "&Datei laden"
        Me.ttKonfiguration.SetToolTip(Me.btnLoadFile, "Konfigurationsdatei laden")
        Me.btnLoadFile.UseVisualStyleBackColor = True
        '
        'btnHelp
        '
        Me.btnHelp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnHelp.Image = My.Resources.Resources.help_16
        Me.btnHelp.Location = New System.Drawing.Point(553, 21)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(34, 23)
        Me.btnHelp.TabIndex = 9
        Me.ttKonfiguration.SetToolTip(Me.btnHelp, "Hilfe für die Definition von Ausdrücken anzeigen")
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'btnBrowseDirectoryAttachment
        '
        Me.btnBrowseDirectoryAttachment.Enabled = False
        Me.btnBrowseDirectoryAttachment.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnBrowseDirectoryAttachment.Image = My.Resources.Resources.openfolderHS
        Me.btnBrowseDirectoryAttachment.Location = New System.Drawing.Point(553, 74)
        Me.btnBrowseDirectoryAttachment.Name = "btnBrowseDirectoryAttachment"
        Me.btnBrowseDirectoryAttachment.Size = New System.Drawing.Size(34, 23)
        Me.btnBrowseDirectoryAttachment.TabIndex = 6
        Me.ttKonfiguration.SetToolTip(Me.btnBrowseDirectoryAttachment, "Ordner für Anlagen des aktuellen Bereichs suchen")
        Me.btnBrowseDirectoryAttachment.UseVisualStyleBackColor = True
        '
        'gboOptionen
        '
        Me.gboOptionen.Controls.Add(Me.chkGetSubdirectoryByExpression)
        Me.gboOptionen.Controls.Add(Me.chkEmailDomainAsSubdirectoryMail)
        Me.gboOptionen.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.gboOptionen.Location = New System.Drawing.Point(358, 133)
        Me.gboOptionen.Name = "gboOptionen"
        Me.gboOptionen.Size = New System.Drawing.Size(605, 81)
        Me.gboOptionen.TabIndex = 2
        Me.gboOptionen.TabStop = False
        Me.gboOptionen.Text = "Optionen"
        '
        'chkGetSubdirectoryByExpression
        '
        Me.chkGetSubdirectoryByExpression.AutoSize = True
        Me.chkGetSubdirectoryByExpression.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkGetSubdirectoryByExpression.Location = New System.Drawing.Point(10, 48)
        Me.chkGetSubdirectoryByExpression.Name = "chkGetSubdirectoryByExpression"
        Me.chkGetSubdirectoryByExpression.Size = New System.Drawing.Size(203, 20)
        Me.chkGetSubdirectoryByExpression.TabIndex = 1
        Me.chkGetSubdirectoryByExpression.Text = "Ordner über Ausdruck suchen"
        Me.chkGetSubdirectoryByExpression.UseVisualStyleBackColor = True
        '
        'chkEmailDomainAsSubdirectoryMail
        '
        Me.chkEmailDomainAsSubdirectoryMail.AutoSize = True
        Me.chkEmailDomainAsSubdirectoryMail.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkEmailDomainAsSubdirectoryMail.Location = New System.Drawing.Point(10, 22)
        Me.chkEmailDomainAsSubdirectoryMail.Name = "chkEmailDomainAsSubdirectoryMail"
        Me.chkEmailDomainAsSubdirectoryMail.Size = New System.Drawing.Size(263, 20)
        Me.chkEmailDomainAsSubdirectoryMail.TabIndex = 0
        Me.chkEmailDomainAsSubdirectoryMail.Text = "E-Mail-Domäne einem Ordner zuweisen"
        Me.chkEmailDomainAsSubdirectoryMail.UseVisualStyleBackColor = True
        '
        'gboSucheAusdruck
        '
        Me.gboSucheAusdruck.Controls.Add(Me.btnHelp)
        Me.gboSucheAusdruck.Controls.Add(Me.cboSucheIn)
        Me.gboSucheAusdruck.Controls.Add(Me.lblSucheIn)
        Me.gboSucheAusdruck.Controls.Add(Me.tboAusdruck)
        Me.gboSucheAusdruck.Controls.Add(Me.lblAusdruck)
        Me.gboSucheAusdruck.Enabled = False
        Me.gboSucheAusdruck.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.gboSucheAusdruck.Location = New System.Drawing.Point(358, 221)
        Me.gboSucheAusdruck.Name = "gboSucheAusdruck"
        Me.gboSucheAusdruck.Size = New System.Drawing.Size(605, 85)
        Me.gboSucheAusdruck.TabIndex = 3
        Me.gboSucheAusdruck.TabStop = False
        Me.gboSucheAusdruck.Text = "Suche Ausdruck"
        '
        'cboSucheIn
        '
        Me.cboSucheIn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSucheIn.FormattingEnabled = True
        Me.cboSucheIn.Location = New System.Drawing.Point(149, 49)
        Me.cboSucheIn.Name = "cboSucheIn"
        Me.cboSucheIn.Size = New System.Drawing.Size(398, 24)
        Me.cboSucheIn.TabIndex = 8
        '
        'lblSucheIn
        '
        Me.lblSucheIn.AutoSize = True
        Me.lblSucheIn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSucheIn.Location = New System.Drawing.Point(7, 49)
        Me.lblSucheIn.Name = "lblSucheIn"
        Me.lblSucheIn.Size = New System.Drawing.Size(59, 16)
        Me.lblSucheIn.TabIndex = 6
        Me.lblSucheIn.Text = "Suche in"
        '
        'tboAusdruck
        '
        Me.tboAusdruck.Location = New System.Drawing.Point(149, 21)
        Me.tboAusdruck.Name = "tboAusdruck"
        Me.tboAusdruck.Size = New System.Drawing.Size(398, 22)
        Me.tboAusdruck.TabIndex = 5
        '
        'lblAusdruck
        '
        Me.lblAusdruck.AutoSize = True
        Me.lblAusdruck.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAusdruck.Location = New System.Drawing.Point(7, 21)
        Me.lblAusdruck.Name = "lblAusdruck"
        Me.lblAusdruck.Size = New System.Drawing.Size(64, 16)
        Me.lblAusdruck.TabIndex = 4
        Me.lblAusdruck.Text = "Ausdruck"
        '
        'gboAnlagen
        '
        Me.gboAnlagen.Controls.Add(Me.rdbSaveAttachmentWithEmail)
        Me.gboAnlagen.Controls.Add(Me.rdbSaveSeparateAttachments)
        Me.gboAnlagen.Controls.Add(Me.rdbSaveOnlyAttachment)
        Me.gboAnlagen.Controls.Add(Me.chkEmailDomainAsSubdirectoryAttachment)
        Me.gboAnlagen.Controls.Add(Me.btnBrowseDirectoryAttachment)
        Me.gboAnlagen.Controls.Add(Me.tboOrdnerAnlage)
        Me.gboAnlagen.Controls.Add(Me.lblBasisordnerAnlage)
        Me.gboAnlagen.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.gboAnlagen.Location = New System.Drawing.Point(358, 319)
        Me.gboAnlagen.Name = "gboAnlagen"
        Me.gboAnlagen.Size = New System.Drawing.Size(605, 114)
        Me.gboAnlagen.TabIndex = 4
        Me.gboAnlagen.TabStop = False
        Me.gboAnlagen.Text = "Anlagen speichern"
        '
        'chkEmailDomainAsSubdirectoryAttachment
        '
        Me.chkEmailDomainAsSubdirectoryAttachment.AutoSize = True
        Me.chkEmailDomainAsSubdirectoryAttachment.Enabled = False
        Me.chkEmailDomainAsSubdirectoryAttachment.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkEmailDomainAsSubdirectoryAttachment.Location = New System.Drawing.Point(10, 48)
        Me.chkEmailDomainAsSubdirectoryAttachment.Name = "chkEmailDomainAsSubdirectoryAttachment"
        Me.chkEmailDomainAsSubdirectoryAttachment.Size = New System.Drawing.Size(263, 20)
        Me.chkEmailDomainAsSubdirectoryAttachment.TabIndex = 3
        Me.chkEmailDomainAsSubdirectoryAttachment.Text = "E-Mail-Domäne einem Ordner zuweisen"
        Me.chkEmailDomainAsSubdirectoryAttachment.UseVisualStyleBackColor = True
        '
        'tboOrdnerAnlage
        '
        Me.tboOrdnerAnlage.Enabled = False
        Me.tboOrdnerAnlage.Location = New System.Drawing.Point(149, 74)
        Me.tboOrdnerAnlage.Name = "tboOrdnerAnlage"
        Me.tboOrdnerAnlage.Size = New System.Drawing.Size(398, 22)
        Me.tboOrdnerAnlage.TabIndex = 5
        '
        'lblBasisordnerAnlage
        '
        Me.lblBasisordnerAnlage.AutoSize = True
        Me.lblBasisordnerAnlage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBasisordnerAnlage.Location = New System.Drawing.Point(7, 74)
        Me.lblBasisordnerAnlage.Name = "lblBasisordnerAnlage"
        Me.lblBasisordnerAnlage.Size = New System.Drawing.Size(84, 16)
        Me.lblBasisordnerAnlage.TabIndex = 4
        Me.lblBasisordnerAnlage.Text = "Basisordner "
        '
        'rdbSaveAttachmentWithEmail
        '
        Me.rdbSaveAttachmentWithEmail.AutoSize = True
        Me.rdbSaveAttachmentWithEmail.Checked = True
        Me.rdbSaveAttachmentWithEmail.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rdbSaveAttachmentWithEmail.Location = New System.Drawing.Point(11, 22)
        Me.rdbSaveAttachmentWithEmail.Name = "rdbSaveAttachmentWithEmail"
        Me.rdbSaveAttachmentWithEmail.Size = New System.Drawing.Size(155, 20)
        Me.rdbSaveAttachmentWithEmail.TabIndex = 0
        Me.rdbSaveAttachmentWithEmail.TabStop = True
        Me.rdbSaveAttachmentWithEmail.Text = "zusammen mit E-Mail "
        Me.rdbSaveAttachmentWithEmail.UseVisualStyleBackColor = True
        '
        'rdbSaveSeparateAttachments
        '
        Me.rdbSaveSeparateAttachments.AutoSize = True
        Me.rdbSaveSeparateAttachments.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rdbSaveSeparateAttachments.Location = New System.Drawing.Point(349, 21)
        Me.rdbSaveSeparateAttachments.Name = "rdbSaveSeparateAttachments"
        Me.rdbSaveSeparateAttachments.Size = New System.Drawing.Size(200, 20)
        Me.rdbSaveSeparateAttachments.TabIndex = 2
        Me.rdbSaveSeparateAttachments.Text = "Anlagen zusätzlich zur E-Mail "
        Me.rdbSaveSeparateAttachments.UseVisualStyleBackColor = True
        '
        'rdbSaveOnlyAttachment
        '
        Me.rdbSaveOnlyAttachment.AutoSize = True
        Me.rdbSaveOnlyAttachment.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rdbSaveOnlyAttachment.Location = New System.Drawing.Point(172, 21)
        Me.rdbSaveOnlyAttachment.Name = "rdbSaveOnlyAttachment"
        Me.rdbSaveOnlyAttachment.Size = New System.Drawing.Size(171, 20)
        Me.rdbSaveOnlyAttachment.TabIndex = 1
        Me.rdbSaveOnlyAttachment.Text = "nur Anlagen ohne E-Mail"
        Me.rdbSaveOnlyAttachment.UseVisualStyleBackColor = True
        '
        'frmKonfiguration
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.ClientSize = New System.Drawing.Size(975, 562)
        Me.Controls.Add(Me.gboAnlagen)
        Me.Controls.Add(Me.gboSucheAusdruck)
        Me.Controls.Add(Me.gboOptionen)
        Me.Controls.Add(Me.btnLoadFile)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.gboKonfigurationsdatei)
        Me.Controls.Add(Me.gboBereiche)
        Me.Controls.Add(Me.lboBereiche)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmKonfiguration"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Bereiche definieren"
        Me.gboBereiche.ResumeLayout(False)
        Me.gboBereiche.PerformLayout()
        Me.gboKonfigurationsdatei.ResumeLayout(False)
        Me.gboKonfigurationsdatei.PerformLayout()
        Me.cmsKonfiguration.ResumeLayout(False)
        Me.gboOptionen.ResumeLayout(False)
        Me.gboOptionen.PerformLayout()
        Me.gboSucheAusdruck.ResumeLayout(False)
        Me.gboSucheAusdruck.PerformLayout()
        Me.gboAnlagen.ResumeLayout(False)
        Me.gboAnlagen.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents fbdOrdner As FolderBrowserDialog
    Friend WithEvents lboBereiche As ListBox
    Friend WithEvents gboBereiche As GroupBox
    Friend WithEvents btnBrowseDirectoryMail As Button
    Friend WithEvents lblMusterDateiname As Label
    Friend WithEvents tboOrdnerMail As TextBox
    Friend WithEvents lblBasisordner As Label
    Friend WithEvents tboName As TextBox
    Friend WithEvents lblName As Label
    Friend WithEvents gboKonfigurationsdatei As GroupBox
    Friend WithEvents btnBrowseConfigurationFile As Button
    Friend WithEvents tboOrdnerKonfiguration As TextBox
    Friend WithEvents lblOrdnerKonfiguration As Label
    Friend WithEvents btnSave As Button
    Friend WithEvents ttKonfiguration As ToolTip
    Friend WithEvents btnAdd As Button
    Friend WithEvents btnDelete As Button
    Friend WithEvents btnClose As Button
    Friend WithEvents btnLoadFile As Button
    Friend WithEvents ofdKonfiguration As OpenFileDialog
    Friend WithEvents cmsKonfiguration As ContextMenuStrip
    Friend WithEvents tsmShowFile As ToolStripMenuItem
    Friend WithEvents gboOptionen As GroupBox
    Friend WithEvents chkEmailDomainAsSubdirectoryMail As CheckBox
    Friend WithEvents cboMusterDateiname As ComboBox
    Friend WithEvents chkGetSubdirectoryByExpression As CheckBox
    Friend WithEvents gboSucheAusdruck As GroupBox
    Friend WithEvents cboSucheIn As ComboBox
    Friend WithEvents lblSucheIn As Label
    Friend WithEvents tboAusdruck As TextBox
    Friend WithEvents lblAusdruck As Label
    Friend WithEvents btnHelp As Button
    Friend WithEvents gboAnlagen As GroupBox
    Friend WithEvents chkEmailDomainAsSubdirectoryAttachment As CheckBox
    Friend WithEvents btnBrowseDirectoryAttachment As Button
    Friend WithEvents tboOrdnerAnlage As TextBox
    Friend WithEvents lblBasisordnerAnlage As Label
    Friend WithEvents rdbSaveAttachmentWithEmail As RadioButton
    Friend WithEvents rdbSaveSeparateAttachments As RadioButton
    Friend WithEvents rdbSaveOnlyAttachment As RadioButton
End Class
