Public Class frmInfo
    Private Const mcHttp = "http://"
    Private Const mcMailto = "mailto:"

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub

    Private Sub llbHomepage_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llbHomepage.LinkClicked
        Me.LinkClicked((mcHttp & Me.llbHomepage.Text))
    End Sub

    ''' <summary>
    ''' The shell opens the address with the default browser or mail client; any failure is shown in
    ''' an error box instead of being thrown.
    ''' </summary>
    Private Sub LinkClicked(ByVal Link As String)

        Try
            System.Diagnostics.Process.Start(Link)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "SaveMail", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub llbEmail_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llbEmail.LinkClicked
        Me.LinkClicked((mcMailto & Me.llbEmail.Text))
    End Sub

    Private Sub frmInfo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.lblVersion.Text = "SaveMail Vers. " & My.Application.Info.Version.ToString
    End Sub

End Class
