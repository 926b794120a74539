''' <summary>
''' Sets up one area that names a mail folder and an attachment folder, laid out as in cAreaHeader,
''' and a domain line that maps kunde.example to Kunde. With one selected mail from that domain, the
''' save dialog must propose the mail folder and the attachment folder's Kunde subfolder.
''' </summary>
Public Class SaveDialogTests

    <Fact>
    Public Sub AttachmentsOfTheFirstMailGoIntoTheDomainSubfolderOfTheArea()
        Dim MailFolder As String = NewFolder()
        Dim AttachmentFolder As String = NewFolder()
        Directory.CreateDirectory(Path.Combine(AttachmentFolder, "Kunde"))
        UseAreas("Anlagen;" & MailFolder & ";1;0;;0;2;1;" & AttachmentFolder)
        UseDomains("kunde.example;Kunde")
        SelectMails(NewMail("Angebot", "karla@kunde.example", #12/1/2026 9:15#, "Angebot.pdf"))

        WithDialog(Of frmSaveMail)(Sub() Ribbon.StartSavemail(Nothing),
                                   Sub(f)
                                       Assert.Equal(MailFolder, f.tboOrdnerEmail.Text)
                                       Assert.Equal(Path.Combine(AttachmentFolder, "Kunde"), f.tboOrdnerAnlage.Text)
                                   End Sub)
    End Sub

End Class
