<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSaveMail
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
        Me.lblBereich = New System.Windows.Forms.Label()
        Me.cboBereich = New System.Windows.Forms.ComboBox()
        Me.lblOrdner = New System.Windows.Forms.Label()
        Me.tboOrdnerEmail = New System.Windows.Forms.TextBox()
        Me.tboDateiname = New System.Windows.Forms.TextBox()
        Me.lblDateiname = New System.Windows.Forms.Label()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnSkip = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.fbdOrdner = New System.Windows.Forms.FolderBrowserDialog()
        Me.tboHinweis = New System.Windows.Forms.TextBox()
        Me.lblHinweis = New System.Windows.Forms.Label()
        Me.btnVarious = New System.Windows.Forms.Button()
        Me.ttEmail = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnBrowseDirectoryEmail = New System.Windows.Forms.Button()
        Me.btnBrowseDirectoryAttachment = New System.Windows.Forms.Button()
        Me.tboOrdnerAnlage = New System.Windows.Forms.TextBox()
        Me.lblOrdnerAnlage = New System.Windows.Forms.Label()
        Me.lblAnlage = New System.Windows.Forms.Label()
        Me.ssSaveMail = New System.Windows.Forms.StatusStrip()
        Me.tsslStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.gboOptions = New System.Windows.Forms.GroupBox()
        Me.rdbSaveAttachmentWithEmail = New System.Windows.Forms.RadioButton()
        Me.rdbSaveSeparateAttachments = New System.Windows.Forms.RadioButton()
        Me.rdbSaveOnlyAttachment = New System.Windows.Forms.RadioButton()
        Me.ssSaveMail.SuspendLayout()
        Me.gboOptions.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblBereich
        '
        Me.lblBereich.AutoSize = True
        Me.lblBereich.Location = New System.Drawing.Point(13, 13)
        Me.lblBereich.Name = "lblBereich"
        Me.lblBereich.Size = New System.Drawing.Size(54, 16)
        Me.lblBereich.TabIndex = 0
        Me.lblBereich.Text = "Bereich"
        '
        'cboBereich
        '
        Me.cboBereich.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBereich.FormattingEnabled = True
        Me.cboBereich.Location = New System.Drawing.Point(137, 13)
        Me.cboBereich.Name = "cboBereich"
        Me.cboBereich.Size = New System.Drawing.Size(575, 24)
        Me.cboBereich.TabIndex = 1
        '
        'lblOrdner
        '
        Me.lblOrdner.AutoSize = True
        Me.lblOrdner.Location = New System.Drawing.Point(13, 52)
        Me.lblOrdner.Name = "lblOrdner"
        Me.lblOrdner.Size = New System.Drawing.Size(107, 16)
        Me.lblOrdner.TabIndex = 2
        Me.lblOrdner.Text = "Ordner für E-Mail"
        '
        'tboOrdnerEmail
        '
        Me.tboOrdnerEmail.Location = New System.Drawing.Point(137, 52)
        Me.tboOrdnerEmail.Name = "tboOrdnerEmail"
        Me.tboOrdnerEmail.Size = New System.Drawing.Size(575, 22)
        Me.tboOrdnerEmail.TabIndex = 3
        '
        'tboDateiname
        '
        Me.tboDateiname.Location = New System.Drawing.Point(137, 92)
        Me.tboDateiname.Name = "tboDateiname"
        Me.tboDateiname.Size = New System.Drawing.Size(575, 22)
        Me.tboDateiname.TabIndex = 5
        '
        'lblDateiname
        '
        Me.lblDateiname.AutoSize = True
        Me.lblDateiname.Location = New System.Drawing.Point(13, 92)
        Me.lblDateiname.Name = "lblDateiname"
        Me.lblDateiname.Size = New System.Drawing.Size(74, 16)
        Me.lblDateiname.TabIndex = 4
        Me.lblDateiname.Text = "Dateiname"
        '
        'btnSave
        '
        Me.btnSave.Enabled = False
        Me.btnSave.Location = New System.Drawing.Point(137, 308)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(111, 25)
        Me.btnSave.TabIndex = 15
        Me.btnSave.Text = "&Speichern"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnSkip
        '
        Me.btnSkip.Location = New System.Drawing.Point(369, 308)
        Me.btnSkip.Name = "btnSkip"
        Me.btnSkip.Size = New System.Drawing.Size(111, 25)
        Me.btnSkip.TabIndex = 16
        Me.btnSkip.Text = "&Überspringen"
        Me.btnSkip.UseVisualStyleBackColor = True
        Me.btnSkip.Visible = False
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(601, 308)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(111, 25)
        Me.btnCancel.TabIndex = 17
        Me.btnCancel.Text = "&Abbrechen"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'tboHinweis
        '
        Me.tboHinweis.BackColor = System.Drawing.Color.AliceBlue
        Me.tboHinweis.Location = New System.Drawing.Point(137, 230)
        Me.tboHinweis.Multiline = True
        Me.tboHinweis.Name = "tboHinweis"
        Me.tboHinweis.ReadOnly = True
        Me.tboHinweis.Size = New System.Drawing.Size(575, 60)
        Me.tboHinweis.TabIndex = 11
        '
        'lblHinweis
        '
        Me.lblHinweis.AutoSize = True
        Me.lblHinweis.Location = New System.Drawing.Point(13, 230)
        Me.lblHinweis.Name = "lblHinweis"
        Me.lblHinweis.Size = New System.Drawing.Size(55, 16)
        Me.lblHinweis.TabIndex = 10
        Me.lblHinweis.Text = "Hinweis"
        '
        'btnVarious
        '
        Me.btnVarious.Location = New System.Drawing.Point(718, 230)
        Me.btnVarious.Name = "btnVarious"
        Me.btnVarious.Size = New System.Drawing.Size(46, 23)
        Me.btnVarious.TabIndex = 14
        Me.ttEmail.SetToolTip(Me.btnVarious, "E-Mail-Domäne verwalten")
        Me.btnVarious.UseVisualStyleBackColor = True
        Me.btnVarious.Visible = False
        '
        'btnBrowseDirectoryEmail
        '
        Me.btnBrowseDirectoryEmail.Image = Global.SaveMail.My.Resources.Resources.openfolderHS
        Me.btnBrowseDirectoryEmail.Location = New System.Drawing.Point(718, 52)
        Me.btnBrowseDirectoryEmail.Name = "btnBrowseDirectoryEmail"
        Me.btnBrowseDirectoryEmail.Size = New System.Drawing.Size(46, 23)
        Me.btnBrowseDirectoryEmail.TabIndex = 12
        Me.btnBrowseDirectoryEmail.UseVisualStyleBackColor = True
        '
        'btnBrowseDirectoryAttachment
        '
        Me.btnBrowseDirectoryAttachment.Enabled = False
        Me.btnBrowseDirectoryAttachment.Image = Global.SaveMail.My.Resources.Resources.openfolderHS
        Me.btnBrowseDirectoryAttachment.Location = New System.Drawing.Point(718, 132)
        Me.btnBrowseDirectoryAttachment.Name = "btnBrowseDirectoryAttachment"
        Me.btnBrowseDirectoryAttachment.Size = New System.Drawing.Size(46, 23)
        Me.btnBrowseDirectoryAttachment.TabIndex = 13
        Me.btnBrowseDirectoryAttachment.UseVisualStyleBackColor = True
        '
        'tboOrdnerAnlage
        '
        Me.tboOrdnerAnlage.Enabled = False
        Me.tboOrdnerAnlage.Location = New System.Drawing.Point(137, 132)
        Me.tboOrdnerAnlage.Name = "tboOrdnerAnlage"
        Me.tboOrdnerAnlage.Size = New System.Drawing.Size(575, 22)
        Me.tboOrdnerAnlage.TabIndex = 7
        '
        'lblOrdnerAnlage
        '
        Me.lblOrdnerAnlage.AutoSize = True
        Me.lblOrdnerAnlage.Location = New System.Drawing.Point(13, 132)
        Me.lblOrdnerAnlage.Name = "lblOrdnerAnlage"
        Me.lblOrdnerAnlage.Size = New System.Drawing.Size(112, 16)
        Me.lblOrdnerAnlage.TabIndex = 6
        Me.lblOrdnerAnlage.Text = "Ordner für Anlage"
        '
        'lblAnlage
        '
        Me.lblAnlage.AutoSize = True
        Me.lblAnlage.Location = New System.Drawing.Point(13, 172)
        Me.lblAnlage.Name = "lblAnlage"
        Me.lblAnlage.Size = New System.Drawing.Size(120, 16)
        Me.lblAnlage.TabIndex = 8
        Me.lblAnlage.Text = "Anlagen speichern"
        '
        'ssSaveMail
        '
        Me.ssSaveMail.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsslStatus})
        Me.ssSaveMail.Location = New System.Drawing.Point(0, 349)
        Me.ssSaveMail.Name = "ssSaveMail"
        Me.ssSaveMail.Size = New System.Drawing.Size(775, 22)
        Me.ssSaveMail.TabIndex = 18
        '
        'tsslStatus
        '
        Me.tsslStatus.BackColor = System.Drawing.SystemColors.Control
        Me.tsslStatus.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsslStatus.Name = "tsslStatus"
        Me.tsslStatus.Size = New System.Drawing.Size(82, 17)
        Me.tsslStatus.Text = "Demo-Version"
        '
        'gboOptions
        '
        Me.gboOptions.Controls.Add(Me.rdbSaveAttachmentWithEmail)
        Me.gboOptions.Controls.Add(Me.rdbSaveSeparateAttachments)
        Me.gboOptions.Controls.Add(Me.rdbSaveOnlyAttachment)
        Me.gboOptions.Enabled = False
        Me.gboOptions.Location = New System.Drawing.Point(137, 172)
        Me.gboOptions.Name = "gboOptions"
        Me.gboOptions.Size = New System.Drawing.Size(575, 52)
        Me.gboOptions.TabIndex = 9
        Me.gboOptions.TabStop = False
        Me.gboOptions.Text = "Optionen"
        '
        'rdbSaveAttachmentWithEmail
        '
        Me.rdbSaveAttachmentWithEmail.AutoSize = True
        Me.rdbSaveAttachmentWithEmail.Checked = True
        Me.rdbSaveAttachmentWithEmail.Location = New System.Drawing.Point(6, 21)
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
        Me.rdbSaveSeparateAttachments.Location = New System.Drawing.Point(369, 21)
        Me.rdbSaveSeparateAttachments.Name = "rdbSaveSeparateAttachments"
        Me.rdbSaveSeparateAttachments.Size = New System.Drawing.Size(200, 20)
        Me.rdbSaveSeparateAttachments.TabIndex = 2
        Me.rdbSaveSeparateAttachments.Text = "Anlagen zusätzlich zur E-Mail "
        Me.rdbSaveSeparateAttachments.UseVisualStyleBackColor = True
        '
        'rdbSaveOnlyAttachment
        '
        Me.rdbSaveOnlyAttachment.AutoSize = True
        Me.rdbSaveOnlyAttachment.Location = New System.Drawing.Point(180, 21)
        Me.rdbSaveOnlyAttachment.Name = "rdbSaveOnlyAttachment"
        Me.rdbSaveOnlyAttachment.Size = New System.Drawing.Size(171, 20)
        Me.rdbSaveOnlyAttachment.TabIndex = 1
        Me.rdbSaveOnlyAttachment.Text = "nur Anlagen ohne E-Mail"
        Me.rdbSaveOnlyAttachment.UseVisualStyleBackColor = True
        '
        'frmSaveMail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.ClientSize = New System.Drawing.Size(775, 371)
        Me.Controls.Add(Me.gboOptions)
        Me.Controls.Add(Me.ssSaveMail)
        Me.Controls.Add(Me.lblAnlage)
        Me.Controls.Add(Me.btnBrowseDirectoryAttachment)
        Me.Controls.Add(Me.tboOrdnerAnlage)
        Me.Controls.Add(Me.lblOrdnerAnlage)
        Me.Controls.Add(Me.btnVarious)
        Me.Controls.Add(Me.tboHinweis)
        Me.Controls.Add(Me.lblHinweis)
        Me.Controls.Add(Me.btnBrowseDirectoryEmail)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSkip)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.tboDateiname)
        Me.Controls.Add(Me.lblDateiname)
        Me.Controls.Add(Me.tboOrdnerEmail)
        Me.Controls.Add(Me.lblOrdner)
        Me.Controls.Add(Me.cboBereich)
        Me.Controls.Add(Me.lblBereich)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSaveMail"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "E-Mail im Dateisystem speichern"
        Me.ssSaveMail.ResumeLayout(False)
        Me.ssSaveMail.PerformLayout()
        Me.gboOptions.ResumeLayout(False)
        Me.gboOptions.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblBereich As System.Windows.Forms.Label
    Friend WithEvents cboBereich As System.Windows.Forms.ComboBox
    Friend WithEvents lblOrdner As System.Windows.Forms.Label
    Friend WithEvents tboOrdnerEmail As System.Windows.Forms.TextBox
    Friend WithEvents tboDateiname As System.Windows.Forms.TextBox
    Friend WithEvents lblDateiname As System.Windows.Forms.Label
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnSkip As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnBrowseDirectoryEmail As System.Windows.Forms.Button
    Friend WithEvents fbdOrdner As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents tboHinweis As System.Windows.Forms.TextBox
    Friend WithEvents lblHinweis As System.Windows.Forms.Label
    Friend WithEvents btnVarious As System.Windows.Forms.Button
    Friend WithEvents ttEmail As System.Windows.Forms.ToolTip
    Friend WithEvents btnBrowseDirectoryAttachment As System.Windows.Forms.Button
    Friend WithEvents tboOrdnerAnlage As System.Windows.Forms.TextBox
    Friend WithEvents lblOrdnerAnlage As System.Windows.Forms.Label
    Friend WithEvents lblAnlage As System.Windows.Forms.Label
    Friend WithEvents ssSaveMail As System.Windows.Forms.StatusStrip
    Friend WithEvents tsslStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents gboOptions As System.Windows.Forms.GroupBox
    Friend WithEvents rdbSaveSeparateAttachments As System.Windows.Forms.RadioButton
    Friend WithEvents rdbSaveOnlyAttachment As System.Windows.Forms.RadioButton
    Friend WithEvents rdbSaveAttachmentWithEmail As System.Windows.Forms.RadioButton

End Class
