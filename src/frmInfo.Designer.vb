<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInfo
    Inherits System.Windows.Forms.Form

    'Form überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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
        Me.lblHerausgeber = New System.Windows.Forms.Label()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.llbHomepage = New System.Windows.Forms.LinkLabel()
        Me.lblHomepage = New System.Windows.Forms.Label()
        Me.lblEmail = New System.Windows.Forms.Label()
        Me.llbEmail = New System.Windows.Forms.LinkLabel()
        Me.lblAdresse = New System.Windows.Forms.Label()
        Me.lblPLZOrt = New System.Windows.Forms.Label()
        Me.lblTelefon = New System.Windows.Forms.Label()
        Me.lblFax = New System.Windows.Forms.Label()
        Me.lblVersion = New System.Windows.Forms.Label()
        Me.pboLogo = New System.Windows.Forms.PictureBox()
        CType(Me.pboLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblHerausgeber
        '
        Me.lblHerausgeber.AutoSize = True
        Me.lblHerausgeber.Location = New System.Drawing.Point(12, 165)
        Me.lblHerausgeber.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblHerausgeber.Name = "lblHerausgeber"
        Me.lblHerausgeber.Size = New System.Drawing.Size(262, 16)
        Me.lblHerausgeber.TabIndex = 0
        Me.lblHerausgeber.Text = "Musterfirma Software && Beratung KG"
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(116, 368)
        Me.btnOK.Margin = New System.Windows.Forms.Padding(4)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(119, 25)
        Me.btnOK.TabIndex = 12
        Me.btnOK.Text = "&OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'llbHomepage
        '
        Me.llbHomepage.AutoSize = True
        Me.llbHomepage.Location = New System.Drawing.Point(112, 294)
        Me.llbHomepage.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.llbHomepage.Name = "llbHomepage"
        Me.llbHomepage.Size = New System.Drawing.Size(137, 16)
        Me.llbHomepage.TabIndex = 7
        Me.llbHomepage.TabStop = True
        Me.llbHomepage.Text = "www.musterfirma.example"
        '
        'lblHomepage
        '
        Me.lblHomepage.AutoSize = True
        Me.lblHomepage.Location = New System.Drawing.Point(12, 294)
        Me.lblHomepage.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblHomepage.Name = "lblHomepage"
        Me.lblHomepage.Size = New System.Drawing.Size(80, 16)
        Me.lblHomepage.TabIndex = 6
        Me.lblHomepage.Text = "Homepage:"
        '
        'lblEmail
        '
        Me.lblEmail.AutoSize = True
        Me.lblEmail.Location = New System.Drawing.Point(12, 324)
        Me.lblEmail.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblEmail.Name = "lblEmail"
        Me.lblEmail.Size = New System.Drawing.Size(49, 16)
        Me.lblEmail.TabIndex = 10
        Me.lblEmail.Text = "E-Mail:"
        '
        'llbEmail
        '
        Me.llbEmail.AutoSize = True
        Me.llbEmail.Location = New System.Drawing.Point(112, 324)
        Me.llbEmail.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.llbEmail.Name = "llbEmail"
        Me.llbEmail.Size = New System.Drawing.Size(142, 16)
        Me.llbEmail.TabIndex = 11
        Me.llbEmail.TabStop = True
        Me.llbEmail.Text = "info@musterfirma.example"
        '
        'lblAdresse
        '
        Me.lblAdresse.AutoSize = True
        Me.lblAdresse.Location = New System.Drawing.Point(12, 187)
        Me.lblAdresse.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblAdresse.Name = "lblAdresse"
        Me.lblAdresse.Size = New System.Drawing.Size(81, 16)
        Me.lblAdresse.TabIndex = 1
        Me.lblAdresse.Text = "Musterstr. 1"
        '
        'lblPLZOrt
        '
        Me.lblPLZOrt.AutoSize = True
        Me.lblPLZOrt.Location = New System.Drawing.Point(12, 209)
        Me.lblPLZOrt.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblPLZOrt.Name = "lblPLZOrt"
        Me.lblPLZOrt.Size = New System.Drawing.Size(103, 16)
        Me.lblPLZOrt.TabIndex = 2
        Me.lblPLZOrt.Text = "12345 Musterstadt"
        '
        'lblTelefon
        '
        Me.lblTelefon.AutoSize = True
        Me.lblTelefon.Location = New System.Drawing.Point(12, 231)
        Me.lblTelefon.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTelefon.Name = "lblTelefon"
        Me.lblTelefon.Size = New System.Drawing.Size(140, 16)
        Me.lblTelefon.TabIndex = 4
        Me.lblTelefon.Text = "Tel. 0 12 34 / 56 78 9- 0"
        '
        'lblFax
        '
        Me.lblFax.AutoSize = True
        Me.lblFax.Location = New System.Drawing.Point(12, 254)
        Me.lblFax.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFax.Name = "lblFax"
        Me.lblFax.Size = New System.Drawing.Size(146, 16)
        Me.lblFax.TabIndex = 5
        Me.lblFax.Text = "Fax 0 12 34 / 56 78 9- 10"
        '
        'lblVersion
        '
        Me.lblVersion.AutoSize = True
        Me.lblVersion.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVersion.Location = New System.Drawing.Point(12, 128)
        Me.lblVersion.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(66, 15)
        Me.lblVersion.TabIndex = 0
        Me.lblVersion.Text = "SaveMail"
        '
        'pboLogo
        '
        Me.pboLogo.Image = My.Resources.Resources.ZalraRen_Logo300
        Me.pboLogo.Location = New System.Drawing.Point(16, 2)
        Me.pboLogo.Margin = New System.Windows.Forms.Padding(4)
        Me.pboLogo.Name = "pboLogo"
        Me.pboLogo.Size = New System.Drawing.Size(307, 122)
        Me.pboLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pboLogo.TabIndex = 2
        Me.pboLogo.TabStop = False
        '
        'frmInfo
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.ClientSize = New System.Drawing.Size(348, 411)
        Me.Controls.Add(Me.lblVersion)
        Me.Controls.Add(Me.lblFax)
        Me.Controls.Add(Me.lblTelefon)
        Me.Controls.Add(Me.lblPLZOrt)
        Me.Controls.Add(Me.lblAdresse)
        Me.Controls.Add(Me.lblEmail)
        Me.Controls.Add(Me.llbEmail)
        Me.Controls.Add(Me.lblHomepage)
        Me.Controls.Add(Me.llbHomepage)
        Me.Controls.Add(Me.pboLogo)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.lblHerausgeber)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmInfo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SaveMail - Information"
        CType(Me.pboLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub
    Friend WithEvents lblHerausgeber As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents pboLogo As System.Windows.Forms.PictureBox
    Friend WithEvents llbHomepage As System.Windows.Forms.LinkLabel
    Friend WithEvents lblHomepage As System.Windows.Forms.Label
    Friend WithEvents lblEmail As System.Windows.Forms.Label
    Friend WithEvents llbEmail As System.Windows.Forms.LinkLabel
    Friend WithEvents lblAdresse As System.Windows.Forms.Label
    Friend WithEvents lblPLZOrt As System.Windows.Forms.Label
    Friend WithEvents lblTelefon As System.Windows.Forms.Label
    Friend WithEvents lblFax As System.Windows.Forms.Label
    Friend WithEvents lblVersion As System.Windows.Forms.Label
End Class
