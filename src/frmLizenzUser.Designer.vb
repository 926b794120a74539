<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLizenzUser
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
        Me.gboLizenznehmer = New System.Windows.Forms.GroupBox()
        Me.tboEmailAddress = New System.Windows.Forms.TextBox()
        Me.lblEmailAddress = New System.Windows.Forms.Label()
        Me.tboOrt = New System.Windows.Forms.TextBox()
        Me.lblOrt = New System.Windows.Forms.Label()
        Me.tboLizenznehmer = New System.Windows.Forms.TextBox()
        Me.lblLizenznehmer = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.ofdLicense = New System.Windows.Forms.OpenFileDialog()
        Me.gboLizenzcode = New System.Windows.Forms.GroupBox()
        Me.lblDemo = New System.Windows.Forms.Label()
        Me.chkDemo = New System.Windows.Forms.CheckBox()
        Me.lblGueltig = New System.Windows.Forms.Label()
        Me.chkGueltig = New System.Windows.Forms.CheckBox()
        Me.btnOrder = New System.Windows.Forms.Button()
        Me.ttLicense = New System.Windows.Forms.ToolTip(Me.components)
        Me.gboLizenznehmer.SuspendLayout()
        Me.gboLizenzcode.SuspendLayout()
        Me.SuspendLayout()
        '
        'gboLizenznehmer
        '
        Me.gboLizenznehmer.Controls.Add(Me.tboEmailAddress)
        Me.gboLizenznehmer.Controls.Add(Me.lblEmailAddress)
        Me.gboLizenznehmer.Controls.Add(Me.tboOrt)
        Me.gboLizenznehmer.Controls.Add(Me.lblOrt)
        Me.gboLizenznehmer.Controls.Add(Me.tboLizenznehmer)
        Me.gboLizenznehmer.Controls.Add(Me.lblLizenznehmer)
        Me.gboLizenznehmer.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.gboLizenznehmer.Location = New System.Drawing.Point(13, 13)
        Me.gboLizenznehmer.Name = "gboLizenznehmer"
        Me.gboLizenznehmer.Size = New System.Drawing.Size(502, 120)
        Me.gboLizenznehmer.TabIndex = 0
        Me.gboLizenznehmer.TabStop = False
        Me.gboLizenznehmer.Text = "Lizenznehmer"
        '
        'tboEmailAddress
        '
        Me.tboEmailAddress.BackColor = System.Drawing.Color.AliceBlue
        Me.tboEmailAddress.Location = New System.Drawing.Point(114, 88)
        Me.tboEmailAddress.Name = "tboEmailAddress"
        Me.tboEmailAddress.ReadOnly = True
        Me.tboEmailAddress.Size = New System.Drawing.Size(382, 22)
        Me.tboEmailAddress.TabIndex = 5
        '
        'lblEmailAddress
        '
        Me.lblEmailAddress.AutoSize = True
        Me.lblEmailAddress.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEmailAddress.Location = New System.Drawing.Point(7, 88)
        Me.lblEmailAddress.Name = "lblEmailAddress"
        Me.lblEmailAddress.Size = New System.Drawing.Size(101, 16)
        Me.lblEmailAddress.TabIndex = 4
        Me.lblEmailAddress.Text = "E-Mail-Adresse"
        '
        'tboOrt
        '
        Me.tboOrt.BackColor = System.Drawing.Color.AliceBlue
        Me.tboOrt.Location = New System.Drawing.Point(114, 54)
        Me.tboOrt.Name = "tboOrt"
        Me.tboOrt.ReadOnly = True
        Me.tboOrt.Size = New System.Drawing.Size(382, 22)
        Me.tboOrt.TabIndex = 3
        '
        'lblOrt
        '
        Me.lblOrt.AutoSize = True
        Me.lblOrt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOrt.Location = New System.Drawing.Point(7, 54)
        Me.lblOrt.Name = "lblOrt"
        Me.lblOrt.Size = New System.Drawing.Size(25, 16)
        Me.lblOrt.TabIndex = 2
        Me.lblOrt.Text = "Ort"
        '
        'tboLizenznehmer
        '
        Me.tboLizenznehmer.BackColor = System.Drawing.Color.AliceBlue
        Me.tboLizenznehmer.Location = New System.Drawing.Point(114, 20)
        Me.tboLizenznehmer.Name = "tboLizenznehmer"
        Me.tboLizenznehmer.ReadOnly = True
        Me.tboLizenznehmer.Size = New System.Drawing.Size(382, 22)
        Me.tboLizenznehmer.TabIndex = 1
        '
        'lblLizenznehmer
        '
        Me.lblLizenznehmer.AutoSize = True
        Me.lblLizenznehmer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLizenznehmer.Location = New System.Drawing.Point(7, 20)
        Me.lblLizenznehmer.Name = "lblLizenznehmer"
        Me.lblLizenznehmer.Size = New System.Drawing.Size(45, 16)
        Me.lblLizenznehmer.TabIndex = 0
        Me.lblLizenznehmer.Text = "Name"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(347, 241)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(135, 25)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "S&chließen"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'gboLizenzcode
        '
        Me.gboLizenzcode.Controls.Add(Me.lblDemo)
        Me.gboLizenzcode.Controls.Add(Me.chkDemo)
        Me.gboLizenzcode.Controls.Add(Me.lblGueltig)
        Me.gboLizenzcode.Controls.Add(Me.chkGueltig)
        Me.gboLizenzcode.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.gboLizenzcode.Location = New System.Drawing.Point(12, 139)
        Me.gboLizenzcode.Name = "gboLizenzcode"
        Me.gboLizenzcode.Size = New System.Drawing.Size(502, 78)
        Me.gboLizenzcode.TabIndex = 1
        Me.gboLizenzcode.TabStop = False
        Me.gboLizenzcode.Text = "Lizenz"
        '
        'lblDemo
        '
        Me.lblDemo.AutoSize = True
        Me.lblDemo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDemo.Location = New System.Drawing.Point(6, 55)
        Me.lblDemo.Name = "lblDemo"
        Me.lblDemo.Size = New System.Drawing.Size(102, 16)
        Me.lblDemo.TabIndex = 13
        Me.lblDemo.Text = "Demo-Version?"
        '
        'chkDemo
        '
        Me.chkDemo.AutoSize = True
        Me.chkDemo.Enabled = False
        Me.chkDemo.Location = New System.Drawing.Point(115, 55)
        Me.chkDemo.Name = "chkDemo"
        Me.chkDemo.Size = New System.Drawing.Size(15, 14)
        Me.chkDemo.TabIndex = 12
        Me.chkDemo.UseVisualStyleBackColor = True
        '
        'lblGueltig
        '
        Me.lblGueltig.AutoSize = True
        Me.lblGueltig.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGueltig.Location = New System.Drawing.Point(6, 29)
        Me.lblGueltig.Name = "lblGueltig"
        Me.lblGueltig.Size = New System.Drawing.Size(47, 16)
        Me.lblGueltig.TabIndex = 11
        Me.lblGueltig.Text = "gültig?"
        '
        'chkGueltig
        '
        Me.chkGueltig.AutoSize = True
        Me.chkGueltig.Enabled = False
        Me.chkGueltig.Location = New System.Drawing.Point(115, 29)
        Me.chkGueltig.Name = "chkGueltig"
        Me.chkGueltig.Size = New System.Drawing.Size(15, 14)
        Me.chkGueltig.TabIndex = 10
        Me.chkGueltig.UseVisualStyleBackColor = True
        '
        'btnOrder
        '
        Me.btnOrder.Location = New System.Drawing.Point(125, 241)
        Me.btnOrder.Name = "btnOrder"
        Me.btnOrder.Size = New System.Drawing.Size(135, 25)
        Me.btnOrder.TabIndex = 2
        Me.btnOrder.Text = "&Anfordern"
        Me.ttLicense.SetToolTip(Me.btnOrder, "Registrierung der E-Mail-Adresse für Serienmail per E-Mail anfordern")
        Me.btnOrder.UseVisualStyleBackColor = True
        '
        'frmLizenzUser
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.ClientSize = New System.Drawing.Size(553, 291)
        Me.Controls.Add(Me.btnOrder)
        Me.Controls.Add(Me.gboLizenzcode)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.gboLizenznehmer)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLizenzUser"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Lizenzinformationen"
        Me.gboLizenznehmer.ResumeLayout(False)
        Me.gboLizenznehmer.PerformLayout()
        Me.gboLizenzcode.ResumeLayout(False)
        Me.gboLizenzcode.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gboLizenznehmer As System.Windows.Forms.GroupBox
    Friend WithEvents tboLizenznehmer As System.Windows.Forms.TextBox
    Friend WithEvents lblLizenznehmer As System.Windows.Forms.Label
    Friend WithEvents tboOrt As System.Windows.Forms.TextBox
    Friend WithEvents lblOrt As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents ofdLicense As System.Windows.Forms.OpenFileDialog
    Friend WithEvents gboLizenzcode As System.Windows.Forms.GroupBox
    Friend WithEvents lblGueltig As System.Windows.Forms.Label
    Friend WithEvents chkGueltig As System.Windows.Forms.CheckBox
    Friend WithEvents btnOrder As System.Windows.Forms.Button
    Friend WithEvents ttLicense As System.Windows.Forms.ToolTip
    Friend WithEvents lblDemo As System.Windows.Forms.Label
    Friend WithEvents chkDemo As System.Windows.Forms.CheckBox
    Friend WithEvents tboEmailAddress As System.Windows.Forms.TextBox
    Friend WithEvents lblEmailAddress As System.Windows.Forms.Label
End Class
