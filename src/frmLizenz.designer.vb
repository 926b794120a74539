<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLizenz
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
        Me.tboOrt = New System.Windows.Forms.TextBox()
        Me.lblOrt = New System.Windows.Forms.Label()
        Me.tboLizenznehmer = New System.Windows.Forms.TextBox()
        Me.lblLizenznehmer = New System.Windows.Forms.Label()
        Me.tboCode = New System.Windows.Forms.TextBox()
        Me.lblCode = New System.Windows.Forms.Label()
        Me.btnLoad = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.ofdLicense = New System.Windows.Forms.OpenFileDialog()
        Me.gboLizenzcode = New System.Windows.Forms.GroupBox()
        Me.tboHinweis = New System.Windows.Forms.TextBox()
        Me.lblHinweis = New System.Windows.Forms.Label()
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
        Me.gboLizenznehmer.Controls.Add(Me.tboOrt)
        Me.gboLizenznehmer.Controls.Add(Me.lblOrt)
        Me.gboLizenznehmer.Controls.Add(Me.tboLizenznehmer)
        Me.gboLizenznehmer.Controls.Add(Me.lblLizenznehmer)
        Me.gboLizenznehmer.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.gboLizenznehmer.Location = New System.Drawing.Point(17, 16)
        Me.gboLizenznehmer.Margin = New System.Windows.Forms.Padding(4)
        Me.gboLizenznehmer.Name = "gboLizenznehmer"
        Me.gboLizenznehmer.Padding = New System.Windows.Forms.Padding(4)
        Me.gboLizenznehmer.Size = New System.Drawing.Size(615, 91)
        Me.gboLizenznehmer.TabIndex = 0
        Me.gboLizenznehmer.TabStop = False
        Me.gboLizenznehmer.Text = "Lizenznehmer"
        '
        'tboOrt
        '
        Me.tboOrt.BackColor = System.Drawing.Color.AliceBlue
        Me.tboOrt.Location = New System.Drawing.Point(129, 57)
        Me.tboOrt.Margin = New System.Windows.Forms.Padding(4)
        Me.tboOrt.Name = "tboOrt"
        Me.tboOrt.ReadOnly = True
        Me.tboOrt.Size = New System.Drawing.Size(459, 22)
        Me.tboOrt.TabIndex = 3
        '
        'lblOrt
        '
        Me.lblOrt.AutoSize = True
        Me.lblOrt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOrt.Location = New System.Drawing.Point(9, 57)
        Me.lblOrt.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblOrt.Name = "lblOrt"
        Me.lblOrt.Size = New System.Drawing.Size(25, 16)
        Me.lblOrt.TabIndex = 2
        Me.lblOrt.Text = "Ort"
        '
        'tboLizenznehmer
        '
        Me.tboLizenznehmer.BackColor = System.Drawing.Color.AliceBlue
        Me.tboLizenznehmer.Location = New System.Drawing.Point(129, 25)
        Me.tboLizenznehmer.Margin = New System.Windows.Forms.Padding(4)
        Me.tboLizenznehmer.Name = "tboLizenznehmer"
        Me.tboLizenznehmer.ReadOnly = True
        Me.tboLizenznehmer.Size = New System.Drawing.Size(459, 22)
        Me.tboLizenznehmer.TabIndex = 1
        '
        'lblLizenznehmer
        '
        Me.lblLizenznehmer.AutoSize = True
        Me.lblLizenznehmer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLizenznehmer.Location = New System.Drawing.Point(9, 25)
        Me.lblLizenznehmer.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblLizenznehmer.Name = "lblLizenznehmer"
        Me.lblLizenznehmer.Size = New System.Drawing.Size(45, 16)
        Me.lblLizenznehmer.TabIndex = 0
        Me.lblLizenznehmer.Text = "Name"
        '
        'tboCode
        '
        Me.tboCode.Location = New System.Drawing.Point(129, 25)
        Me.tboCode.Margin = New System.Windows.Forms.Padding(4)
        Me.tboCode.Name = "tboCode"
        Me.tboCode.Size = New System.Drawing.Size(459, 22)
        Me.tboCode.TabIndex = 7
        '
        'lblCode
        '
        Me.lblCode.AutoSize = True
        Me.lblCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCode.Location = New System.Drawing.Point(9, 25)
        Me.lblCode.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCode.Name = "lblCode"
        Me.lblCode.Size = New System.Drawing.Size(41, 16)
        Me.lblCode.TabIndex = 6
        Me.lblCode.Text = "Code"
        '
        'btnLoad
        '
        Me.btnLoad.Location = New System.Drawing.Point(19, 298)
        Me.btnLoad.Margin = New System.Windows.Forms.Padding(4)
        Me.btnLoad.Name = "btnLoad"
        Me.btnLoad.Size = New System.Drawing.Size(141, 25)
        Me.btnLoad.TabIndex = 2
        Me.btnLoad.Text = "Aus Datei laden"
        Me.btnLoad.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(176, 298)
        Me.btnSave.Margin = New System.Windows.Forms.Padding(4)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(141, 25)
        Me.btnSave.TabIndex = 3
        Me.btnSave.Text = "&Speichern"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(490, 298)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(4)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(141, 25)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "&Abbrechen"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'gboLizenzcode
        '
        Me.gboLizenzcode.Controls.Add(Me.tboHinweis)
        Me.gboLizenzcode.Controls.Add(Me.lblHinweis)
        Me.gboLizenzcode.Controls.Add(Me.lblDemo)
        Me.gboLizenzcode.Controls.Add(Me.chkDemo)
        Me.gboLizenzcode.Controls.Add(Me.lblGueltig)
        Me.gboLizenzcode.Controls.Add(Me.chkGueltig)
        Me.gboLizenzcode.Controls.Add(Me.tboCode)
        Me.gboLizenzcode.Controls.Add(Me.lblCode)
        Me.gboLizenzcode.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.gboLizenzcode.Location = New System.Drawing.Point(16, 114)
        Me.gboLizenzcode.Margin = New System.Windows.Forms.Padding(4)
        Me.gboLizenzcode.Name = "gboLizenzcode"
        Me.gboLizenzcode.Padding = New System.Windows.Forms.Padding(4)
        Me.gboLizenzcode.Size = New System.Drawing.Size(615, 156)
        Me.gboLizenzcode.TabIndex = 1
        Me.gboLizenzcode.TabStop = False
        Me.gboLizenzcode.Text = "Lizenz"
        '
        'tboHinweis
        '
        Me.tboHinweis.BackColor = System.Drawing.Color.AliceBlue
        Me.tboHinweis.Location = New System.Drawing.Point(129, 126)
        Me.tboHinweis.Margin = New System.Windows.Forms.Padding(4)
        Me.tboHinweis.Name = "tboHinweis"
        Me.tboHinweis.ReadOnly = True
        Me.tboHinweis.Size = New System.Drawing.Size(459, 22)
        Me.tboHinweis.TabIndex = 15
        '
        'lblHinweis
        '
        Me.lblHinweis.AutoSize = True
        Me.lblHinweis.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHinweis.Location = New System.Drawing.Point(9, 126)
        Me.lblHinweis.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblHinweis.Name = "lblHinweis"
        Me.lblHinweis.Size = New System.Drawing.Size(55, 16)
        Me.lblHinweis.TabIndex = 14
        Me.lblHinweis.Text = "Hinweis"
        '
        'lblDemo
        '
        Me.lblDemo.AutoSize = True
        Me.lblDemo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDemo.Location = New System.Drawing.Point(9, 98)
        Me.lblDemo.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDemo.Name = "lblDemo"
        Me.lblDemo.Size = New System.Drawing.Size(102, 16)
        Me.lblDemo.TabIndex = 13
        Me.lblDemo.Text = "Demo-Version?"
        '
        'chkDemo
        '
        Me.chkDemo.AutoSize = True
        Me.chkDemo.Enabled = False
        Me.chkDemo.Location = New System.Drawing.Point(129, 98)
        Me.chkDemo.Margin = New System.Windows.Forms.Padding(4)
        Me.chkDemo.Name = "chkDemo"
        Me.chkDemo.Size = New System.Drawing.Size(15, 14)
        Me.chkDemo.TabIndex = 12
        Me.chkDemo.UseVisualStyleBackColor = True
        '
        'lblGueltig
        '
        Me.lblGueltig.AutoSize = True
        Me.lblGueltig.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGueltig.Location = New System.Drawing.Point(9, 64)
        Me.lblGueltig.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblGueltig.Name = "lblGueltig"
        Me.lblGueltig.Size = New System.Drawing.Size(47, 16)
        Me.lblGueltig.TabIndex = 11
        Me.lblGueltig.Text = "gültig?"
        '
        'chkGueltig
        '
        Me.chkGueltig.AutoSize = True
        Me.chkGueltig.Enabled = False
        Me.chkGueltig.Location = New System.Drawing.Point(129, 64)
        Me.chkGueltig.Margin = New System.Windows.Forms.Padding(4)
        Me.chkGueltig.Name = "chkGueltig"
        Me.chkGueltig.Size = New System.Drawing.Size(15, 14)
        Me.chkGueltig.TabIndex = 10
        Me.chkGueltig.UseVisualStyleBackColor = True
        '
        'btnOrder
        '
        Me.btnOrder.Location = New System.Drawing.Point(333, 298)
        Me.btnOrder.Margin = New System.Windows.Forms.Padding(4)
        Me.btnOrder.Name = "btnOrder"
        Me.btnOrder.Size = New System.Drawing.Size(141, 25)
        Me.btnOrder.TabIndex = 0
        Me.btnOrder.Text = "&Anfordern"
        Me.ttLicense.SetToolTip(Me.btnOrder, "Lizenzschlüssel per E-Mail anfordern")
        Me.btnOrder.UseVisualStyleBackColor = True
        '
        'frmLizenz
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.ClientSize = New System.Drawing.Size(665, 342)
        Me.Controls.Add(Me.btnOrder)
        Me.Controls.Add(Me.gboLizenzcode)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnLoad)
        Me.Controls.Add(Me.gboLizenznehmer)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLizenz"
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
    Friend WithEvents tboCode As System.Windows.Forms.TextBox
    Friend WithEvents lblCode As System.Windows.Forms.Label
    Friend WithEvents tboOrt As System.Windows.Forms.TextBox
    Friend WithEvents lblOrt As System.Windows.Forms.Label
    Friend WithEvents btnLoad As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents ofdLicense As System.Windows.Forms.OpenFileDialog
    Friend WithEvents gboLizenzcode As System.Windows.Forms.GroupBox
    Friend WithEvents lblGueltig As System.Windows.Forms.Label
    Friend WithEvents chkGueltig As System.Windows.Forms.CheckBox
    Friend WithEvents btnOrder As System.Windows.Forms.Button
    Friend WithEvents ttLicense As System.Windows.Forms.ToolTip
    Friend WithEvents lblDemo As System.Windows.Forms.Label
    Friend WithEvents chkDemo As System.Windows.Forms.CheckBox
    Friend WithEvents tboHinweis As System.Windows.Forms.TextBox
    Friend WithEvents lblHinweis As System.Windows.Forms.Label
End Class
