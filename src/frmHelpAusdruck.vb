Public Class frmHelpAusdruck
    Private Sub frmHelpAusdruck_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Positioning the cursor stops the read-only help text from opening fully highlighted.
        Me.tboHinweis.SelectionStart = 0   ' Cursor im Textfeld an den Anfang setzen
        Me.tboHinweis.SelectionLength = 0
    End Sub
End Class
