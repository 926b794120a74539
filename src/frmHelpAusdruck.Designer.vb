<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHelpAusdruck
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHelpAusdruck))
        Me.tboHinweis = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'tboHinweis
        '
        Me.tboHinweis.BackColor = System.Drawing.Color.AliceBlue
        Me.tboHinweis.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tboHinweis.Location = New System.Drawing.Point(0, 0)
        Me.tboHinweis.Multiline = True
        Me.tboHinweis.Name = "tboHinweis"
        Me.tboHinweis.ReadOnly = True
        Me.tboHinweis.Size = New System.Drawing.Size(517, 204)
        Me.tboHinweis.TabIndex = 0
        Me.tboHinweis.Text = resources.GetString("tboHinweis.Text")
        '
        'frmHelpAusdruck
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(517, 204)
        Me.Controls.Add(Me.tboHinweis)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmHelpAusdruck"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Ausdruck angeben"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents tboHinweis As TextBox
End Class
