<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDomain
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
        Me.lboDomains = New System.Windows.Forms.ListBox()
        Me.gboDomains = New System.Windows.Forms.GroupBox()
        Me.tboUnterordner = New System.Windows.Forms.TextBox()
        Me.lblUnterordner = New System.Windows.Forms.Label()
        Me.tboName = New System.Windows.Forms.TextBox()
        Me.lblName = New System.Windows.Forms.Label()
        Me.gboKonfigurationsdatei = New System.Windows.Forms.GroupBox()
        Me.btnBrowseDomainFile = New System.Windows.Forms.Button()
        Me.tboOrdnerDomainFile = New System.Windows.Forms.TextBox()
        Me.cmsDomainFile = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmShowFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblOrdnerDomainFile = New System.Windows.Forms.Label()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnLoadFile = New System.Windows.Forms.Button()
        Me.ttDomainFile = New System.Windows.Forms.ToolTip(Me.components)
        Me.ofdDomainFile = New System.Windows.Forms.OpenFileDialog()
        Me.gboDomains.SuspendLayout
        Me.gboKonfigurationsdatei.SuspendLayout
        Me.cmsDomainFile.SuspendLayout
        Me.SuspendLayout
        '
        'lboDomains
        '
        Me.lboDomains.FormattingEnabled = true
        Me.lboDomains.ItemHeight = 16
        Me.lboDomains.Location = New System.Drawing.Point(12, 12)
        Me.lboDomains.Name = "lboDomains"
        Me.lboDomains.Size = New System.Drawing.Size(327, 372)
        Me.lboDomains.TabIndex = 0
        '
        'gboDomains
        '
        Me.gboDomains.Controls.Add(Me.tboUnterordner)
        Me.gboDomains.Controls.Add(Me.lblUnterordner)
        Me.gboDomains.Controls.Add(Me.tboName)
        Me.gboDomains.Controls.Add(Me.lblName)
        Me.gboDomains.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.gboDomains.Location = New System.Drawing.Point(358, 12)
        Me.gboDomains.Name = "gboDomains"
        Me.gboDomains.Size = New System.Drawing.Size(546, 372)
        Me.gboDomains.TabIndex = 1
        Me.gboDomains.TabStop = false
        Me.gboDomains.Text = "E-Mail-Domäne"
        '
        'tboUnterordner
        '
        Me.tboUnterordner.Location = New System.Drawing.Point(122, 50)
        Me.tboUnterordner.Name = "tboUnterordner"
        Me.tboUnterordner.Size = New System.Drawing.Size(377, 22)
        Me.tboUnterordner.TabIndex = 3
        '
        'lblUnterordner
        '
        Me.lblUnterordner.AutoSize = true
        Me.lblUnterordner.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUnterordner.Location = New System.Drawing.Point(7, 50)
        Me.lblUnterordner.Name = "lblUnterordner"
        Me.lblUnterordner.Size = New System.Drawing.Size(79, 16)
        Me.lblUnterordner.TabIndex = 2
        Me.lblUnterordner.Text = "Unterordner"
        '
        'tboName
        '
        Me.tboName.Location = New System.Drawing.Point(122, 22)
        Me.tboName.Name = "tboName"
        Me.tboName.Size = New System.Drawing.Size(377, 22)
        Me.tboName.TabIndex = 1
        '
        'lblName
        '
        Me.lblName.AutoSize = true
        Me.lblName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblName.Location = New System.Drawing.Point(7, 22)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(45, 16)
        Me.lblName.TabIndex = 0
        Me.lblName.Text = "Name"
        '
        'gboKonfigurationsdatei
        '
        Me.gboKonfigurationsdatei.Controls.Add(Me.btnBrowseDomainFile)
        Me.gboKonfigurationsdatei.Controls.Add(Me.tboOrdnerDomainFile)
        Me.gboKonfigurationsdatei.Controls.Add(Me.lblOrdnerDomainFile)
        Me.gboKonfigurationsdatei.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.gboKonfigurationsdatei.Location = New System.Drawing.Point(12, 390)
        Me.gboKonfigurationsdatei.Name = "gboKonfigurationsdatei"
        Me.gboKonfigurationsdatei.Size = New System.Drawing.Size(892, 66)
        Me.gboKonfigurationsdatei.TabIndex = 2
        Me.gboKonfigurationsdatei.TabStop = false
        Me.gboKonfigurationsdatei.Text = "Datei für E-Mail-Domänenzuordnungen"
        '
        'btnBrowseDomainFile
        '
        Me.btnBrowseDomainFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnBrowseDomainFile.Image = My.Resources.Resources.openfolderHS
        Me.btnBrowseDomainFile.Location = New System.Drawing.Point(838, 27)
        Me.btnBrowseDomainFile.Name = "btnBrowseDomainFile"
        Me.btnBrowseDomainFile.Size = New System.Drawing.Size(34, 23)
        Me.btnBrowseDomainFile.TabIndex = 6
        Me.btnBrowseDomainFile.UseVisualStyleBackColor = true
        '
        'tboOrdnerDomainFile
        '
        Me.tboOrdnerDomainFile.ContextMenuStrip = Me.cmsDomainFile
        Me.tboOrdnerDomainFile.Location = New System.Drawing.Point(62, 28)
        Me.tboOrdnerDomainFile.Name = "tboOrdnerDomainFile"
        Me.tboOrdnerDomainFile.Size = New System.Drawing.Size(759, 22)
        Me.tboOrdnerDomainFile.TabIndex = 3
        '
        'cmsDomainFile
        '
        Me.cmsDomainFile.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmShowFile})
        Me.cmsDomainFile.Name = "cmsKonfiguration"
        Me.cmsDomainFile.Size = New System.Drawing.Size(152, 26)
        '
        'tsmShowFile
        '
        Me.tsmShowFile.Enabled = false
        Me.tsmShowFile.Name = "tsmShowFile"
        Me.tsmShowFile.Size = New System.Drawing.Size(151, 22)
        Me.tsmShowFile.Text = "Datei anzeigen"
        '
        'lblOrdnerDomainFile
        '
        Me.lblOrdnerDomainFile.AutoSize = true
        Me.lblOrdnerDomainFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOrdnerDomainFile.Location = New System.Drawing.Point(7, 27)
        Me.lblOrdnerDomainFile.Name = "lblOrdnerDomainFile"
        Me.lblOrdnerDomainFile.Size = New System.Drawing.Size(49, 16)
        Me.lblOrdnerDomainFile.TabIndex = 2
        Me.lblOrdnerDomainFile.Text = "Ordner"
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(74, 476)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(130, 25)
        Me.btnSave.TabIndex = 3
        Me.btnSave.Text = "&Speichern"
        Me.ttDomainFile.SetToolTip(Me.btnSave, "E-Mail-Domäne speichern")
        Me.btnSave.UseVisualStyleBackColor = true
        '
        'btnAdd
        '
        Me.btnAdd.Enabled = false
        Me.btnAdd.Location = New System.Drawing.Point(231, 476)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(130, 25)
        Me.btnAdd.TabIndex = 4
        Me.btnAdd.Text = "&Hinzufügen"
        Me.ttDomainFile.SetToolTip(Me.btnAdd, "E-Mail-Domäne hinzufügen")
        Me.btnAdd.UseVisualStyleBackColor = true
        '
        'btnDelete
        '
        Me.btnDelete.Enabled = false
        Me.btnDelete.Location = New System.Drawing.Point(388, 476)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(130, 25)
        Me.btnDelete.TabIndex = 5
        Me.btnDelete.Text = "&Löschen"
        Me.ttDomainFile.SetToolTip(Me.btnDelete, "E-Mail-Domäne löschen")
        Me.btnDelete.UseVisualStyleBackColor = true
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(702, 476)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(130, 25)
        Me.btnClose.TabIndex = 6
        Me.btnClose.Text = "S&chließen"
        Me.ttDomainFile.SetToolTip(Me.btnClose, "Schließen  ")
        Me.btnClose.UseVisualStyleBackColor = true
        '
        'btnLoadFile
        '
        Me.btnLoadFile.Location = New System.Drawing.Point(545, 476)
        Me.btnLoadFile.Name = "btnLoadFile"
        Me.btnLoadFile.Size = New System.Drawing.Size(130, 25)
        Me.btnLoadFile.TabIndex = 7
        Me.btnLoadFile.Text = "&Datei laden"
        Me.ttDomainFile.SetToolTip(Me.btnLoadFile, "Datei mit E-Mail-Domänen laden")
        Me.btnLoadFile.UseVisualStyleBackColor = true
        '
        'ofdDomainFile
        '
        '
        'frmDomain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8!, 16!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.ClientSize = New System.Drawing.Size(916, 520)
        Me.Controls.Add(Me.btnLoadFile)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.gboKonfigurationsdatei)
        Me.Controls.Add(Me.gboDomains)
        Me.Controls.Add(Me.lboDomains)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmDomain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "E-Mail-Domänen zuordnen"
        Me.gboDomains.ResumeLayout(false)
        Me.gboDomains.PerformLayout
        Me.gboKonfigurationsdatei.ResumeLayout(false)
        Me.gboKonfigurationsdatei.PerformLayout
        Me.cmsDomainFile.ResumeLayout(false)
        Me.ResumeLayout(false)

End Sub
    Friend WithEvents fbdOrdner As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents lboDomains As System.Windows.Forms.ListBox
    Friend WithEvents gboDomains As System.Windows.Forms.GroupBox
    Friend WithEvents tboUnterordner As System.Windows.Forms.TextBox
    Friend WithEvents lblUnterordner As System.Windows.Forms.Label
    Friend WithEvents tboName As System.Windows.Forms.TextBox
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents gboKonfigurationsdatei As System.Windows.Forms.GroupBox
    Friend WithEvents btnBrowseDomainFile As System.Windows.Forms.Button
    Friend WithEvents tboOrdnerDomainFile As System.Windows.Forms.TextBox
    Friend WithEvents lblOrdnerDomainFile As System.Windows.Forms.Label
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents ttDomainFile As System.Windows.Forms.ToolTip
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnLoadFile As System.Windows.Forms.Button
    Friend WithEvents cmsDomainFile As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmShowFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ofdDomainFile As System.Windows.Forms.OpenFileDialog
End Class
