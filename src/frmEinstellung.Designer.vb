<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEinstellung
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
        Me.gboAufruf = New System.Windows.Forms.GroupBox()
        Me.chkSaveBeforeSend = New System.Windows.Forms.CheckBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.gboAufruf.SuspendLayout()
        Me.SuspendLayout()
        '
        'gboAufruf
        '
        Me.gboAufruf.Controls.Add(Me.chkSaveBeforeSend)
        Me.gboAufruf.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.gboAufruf.Location = New System.Drawing.Point(13, 13)
        Me.gboAufruf.Name = "gboAufruf"
        Me.gboAufruf.Size = New System.Drawing.Size(322, 48)
        Me.gboAufruf.TabIndex = 0
        Me.gboAufruf.TabStop = False
        Me.gboAufruf.Text = "Aufruf"
        '
        'chkSaveBeforeSend
        '
        Me.chkSaveBeforeSend.AutoSize = True
        Me.chkSaveBeforeSend.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSaveBeforeSend.Location = New System.Drawing.Point(6, 21)
        Me.chkSaveBeforeSend.Name = "chkSaveBeforeSend"
        Me.chkSaveBeforeSend.Size = New System.Drawing.Size(254, 20)
        Me.chkSaveBeforeSend.TabIndex = 1
        Me.chkSaveBeforeSend.Text = "Speichern der E-Mail vor dem Senden"
        Me.chkSaveBeforeSend.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(38, 81)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(93, 25)
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "&OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(167, 81)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(93, 25)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "&Abbrechen"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmEinstellung
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.ClientSize = New System.Drawing.Size(353, 123)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.gboAufruf)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEinstellung"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Persönliche Einstellungen"
        Me.gboAufruf.ResumeLayout(False)
        Me.gboAufruf.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gboAufruf As GroupBox
    Friend WithEvents chkSaveBeforeSend As CheckBox
    Friend WithEvents btnOK As Button
    Friend WithEvents btnCancel As Button
End Class
