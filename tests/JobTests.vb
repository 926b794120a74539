''' <summary>
''' One test per job of the add-in, through its ribbon callbacks as the host calls them.
''' </summary>
Public Class JobTests

    ''' <summary>
    ''' AssertMsgFile compares the first four bytes of each saved mail with these.
    ''' </summary>
    Private Shared ReadOnly _MsgSignature As Byte() = {&HD0, &HCF, &H11, &HE0}

    ''' <summary>
    ''' Existence is checked first so a missing file fails with its name; a file shorter than four
    ''' bytes yields a shorter array and fails the equality instead of throwing.
    ''' </summary>
    Private Shared Sub AssertMsgFile(ByVal Filename As String)
        Assert.True(File.Exists(Filename), Filename & " fehlt.")
        Assert.Equal(_MsgSignature, File.ReadAllBytes(Filename).Take(4).ToArray())
    End Sub

    ''' <summary>Runs Job with the licence state that the test needs, and puts the state back.</summary>
    Private Shared Sub WithLicenceState(ByVal State As enLicenseState, ByVal Job As Action)
        ' pLicenseState is shared by every test, so it is restored in Finally even when an
        ' assertion inside Job fails; the dialog test that sets no state expects 'Die Lizenz ist
        ' ungültig.' and could otherwise see Demo.
        Dim Before As enLicenseState = pLicenseState
        pLicenseState = State
        Try
            Job()
        Finally
            pLicenseState = Before
        End Try
    End Sub

    <Fact>
    Public Sub SaveSelectedMailsFromTheExplorer()
        Dim MailFolder As String = NewFolder()
        Dim AttachmentFolder As String = NewFolder()
        Dim Caption As String = Nothing
        ' Field seven is 2 and field nine names the attachment folder; with this row the dialog is
        ' expected to open with separate attachment saving chosen and to write the attachment
        ' there.
        UseAreas("Projekte;" & MailFolder & ";1;0;;0;2;0;" & AttachmentFolder)
        SelectMails(NewMail("Auftrag 12345", "auftrag@lieferant.example", #12/1/2026 10:00#, "Lieferschein.pdf"),
                    NewMail("Re: Termin?", "karla@kunde.example", #12/2/2026 11:30#))

        WithLicenceState(enLicenseState.Demo,
                         Sub() WithDialog(Of frmSaveMail)(Sub() Ribbon.StartSavemail(Nothing),
                                                          Sub(f)
                                                              Caption = f.Text
                                                              Assert.True(f.rdbSaveSeparateAttachments.Checked)
                                                              ' Each click saves the current mail; the second
                                                              ' saves the last of the two and closes the dialog,
                                                              ' so the caption read before the clicks still shows
                                                              ' '(1 von 2)'.
                                                              f.btnSave.PerformClick()
                                                              f.btnSave.PerformClick()
                                                              Assert.False(f.Visible)
                                                          End Sub))
        Assert.EndsWith("(1 von 2)", Caption)
        AssertMsgFile(Path.Combine(MailFolder, "2026-12-01_Auftrag 12345.msg"))
        ' File names start with the received date as yyyy-MM-dd and an underscore, then the
        ' subject with ':' and '?' turned into '_', so 'Re: Termin?' ends up as 'Re_ Termin_'.
        AssertMsgFile(Path.Combine(MailFolder, "2026-12-02_Re_ Termin_.msg"))
        ' The attachment is expected under its own file name in the folder from field nine, with
        ' the text the test mail carries as its content.
        Assert.Equal("Inhalt von Lieferschein.pdf", File.ReadAllText(Path.Combine(AttachmentFolder, "Lieferschein.pdf")))
    End Sub

    <Fact>
    Public Sub SaveDialogFindsFoldersByExpressionAndDomainAndCreatesAMissingOne()
        Dim MailFolder As String = NewFolder()
        ' Order is a sent mail whose sender is the own address; its only link to a mapped domain
        ' is the recipient added next, and the last step expects it to land in the Lieferant
        ' folder.
        Dim Order As New MailItem(Session.Application) With {.Subject = "Bestellung", .SenderName = cOwnName, .SenderEmailAddress = cOwnAddress, .SenderEmailType = "SMTP",
                                                             .ReceivedTime = #12/3/2026 11:00#, .EntryID = Guid.NewGuid().ToString("N"), .Sent = True}
        Order.Recipients.Add("einkauf@lieferant.example").DisplayType = OlDisplayType.olRemoteUser
        Directory.CreateDirectory(Path.Combine(MailFolder, "Auftrag 12345 Müller"))
        Directory.CreateDirectory(Path.Combine(MailFolder, "Auftrag 67890 Schulz"))
        ' Field five is the expression and field six switches the search by expression on; field
        ' four is 1 only in the Kunden row, which the steps below show choosing folders by domain.
        UseAreas("Aufträge;" & MailFolder & ";1;0;Auftrag {5};1;0;0;", "Kunden;" & MailFolder & ";1;1;;0;0;0;")
        UseDomains("kunde.example;Kunde Schmidt", "lieferant.example;Lieferant")
        SelectMails(NewMail("Ihr Auftrag 12345", "karla@kunde.example", #12/3/2026 8:00#),
                    NewMail("Lieferschein", "versand@lieferant.example", #12/3/2026 9:00#),
                    NewMail("Rückfrage zu Auftrag 67890", "karla@kunde.example", #12/3/2026 10:00#), Order)

        ' No licence state is set here, so the dialog is expected to report an invalid licence and
        ' disable saving; only choosing areas, creating folders and skipping are tried.
        WithDialog(Of frmSaveMail)(Sub() Ribbon.StartSavemail(Nothing),
                                   Sub(f)
                                       Assert.False(f.btnSave.Enabled)
                                       Assert.Equal("Die Lizenz ist ungültig.", f.tboHinweis.Text)
                                       Assert.Equal(Path.Combine(MailFolder, "Auftrag 12345 Müller"), f.tboOrdnerEmail.Text)

                                       ' Mail 1, from the customer domain, maps under area Kunden
                                       ' to the customer's folder, not yet on disk, so btnVarious
                                       ' offers to create it and hides once it exists; skipping
                                       ' keeps the chosen area for the next mail.
                                       f.cboBereich.SelectedIndex = 1
                                       Assert.Equal(Path.Combine(MailFolder, "Kunde Schmidt"), f.tboOrdnerEmail.Text)
                                       Assert.True(f.btnVarious.Visible)
                                       Assert.Equal("neuen Ordner für E-Mail anlegen", f.ttEmail.GetToolTip(f.btnVarious))
                                       f.btnVarious.PerformClick()
                                       Assert.True(Directory.Exists(Path.Combine(MailFolder, "Kunde Schmidt")))
                                       Assert.False(f.btnVarious.Visible)

                                       f.btnSkip.PerformClick()
                                       Assert.Equal(Path.Combine(MailFolder, "Lieferant"), f.tboOrdnerEmail.Text)
                                       f.btnVarious.PerformClick()
                                       Assert.True(Directory.Exists(Path.Combine(MailFolder, "Lieferant")))
                                       ' Area choice carries across skips: area 0 on mail 3 finds
                                       ' the 67890 order folder by the expression in its subject,
                                       ' and area 1 on the own sent mail 4 is expected to give
                                       ' Lieferant, the recipient's domain folder.
                                       f.cboBereich.SelectedIndex = 0
                                       f.btnSkip.PerformClick()
                                       Assert.Equal(Path.Combine(MailFolder, "Auftrag 67890 Schulz"), f.tboOrdnerEmail.Text)
                                       f.cboBereich.SelectedIndex = 1
                                       f.btnSkip.PerformClick()
                                       Assert.Equal(Path.Combine(MailFolder, "Lieferant"), f.tboOrdnerEmail.Text)
                                   End Sub)
    End Sub

    <Fact>
    Public Sub SaveTheMailOpenInAnInspector()
        Dim MailFolder As String = NewFolder()
        Dim Mail As MailItem = NewMail("Rechnung 4711", "buchhaltung@lieferant.example", #12/4/2026 7:45#)
        UseAreas("Rechnungen;" & MailFolder & ";1;0;;0;0;0;")
        ' Display opens the mail in an inspector, and StartSavemail is expected to save that mail;
        ' the inspector is closed afterwards so it does not stay the active one.
        Mail.Display()

        WithLicenceState(enLicenseState.Demo,
                         Sub() WithDialog(Of frmSaveMail)(Sub() Ribbon.StartSavemail(Nothing), Sub(f) f.btnSave.PerformClick()))
        Session.Application.ActiveInspector().Close()
        AssertMsgFile(Path.Combine(MailFolder, "2026-12-04_Rechnung 4711.msg"))
    End Sub

    <Fact>
    Public Sub SaveBeforeSendOpensTheSaveDialogForTheNewMail()
        Dim MailFolder As String = NewFolder()
        Dim Mail As MailItem = CType(Session.Application.CreateItem(OlItemType.olMailItem), MailItem)
        UseAreas("Ausgang;" & MailFolder & ";3;0;;0;0;0;")
        Mail.To = "karla@kunde.example"
        Mail.Subject = "Angebot"
        Mail.Display()
        ' pSaveBeforeSend is global; with it on, Send is what opens the save dialog, and the mail
        ' is expected to count as sent once the dialog is done.
        pSaveBeforeSend = True

        WithLicenceState(enLicenseState.Demo,
                         Sub() WithDialog(Of frmSaveMail)(Sub() Mail.Send(), Sub(f) f.btnSave.PerformClick()))
        Session.Application.ActiveInspector().Close()
        Assert.True(Mail.Sent)
        ' For this outgoing mail the name is ReceivedTime, read after sending, as
        ' yyyy-MM-dd-HH-mm, then the recipient and the subject, joined by underscores.
        AssertMsgFile(Path.Combine(MailFolder, Mail.ReceivedTime.ToString("yyyy-MM-dd-HH-mm") & "_karla@kunde.example_Angebot.msg"))
    End Sub

    <Fact>
    Public Sub ConfigureAnAreaAndRefuseUnbalancedBraces()
        Dim ConfigurationFolder As String = NewFolder()
        Dim MailFolder As String = NewFolder()
        Dim Filename As String = Path.Combine(ConfigurationFolder, pcConfigurationFile)
        ' The stored configuration path is cleared first; the last assert checks that the dialog
        ' stored the new file's path there.
        clsFunctions.WriteVBSettings(pcRegistryKeyConfiguration, "")

        WithDialog(Of frmKonfiguration)(Sub() Ribbon.Configure(Nothing),
                                        Sub(f)
                                            f.tboOrdnerKonfiguration.Text = ConfigurationFolder
                                            f.tboName.Text = "Kunden"
                                            f.tboOrdnerMail.Text = MailFolder
                                            f.chkGetSubdirectoryByExpression.Checked = True
                                            f.tboAusdruck.Text = "Kunde {5"
                                            ' With an unbalanced brace the save is expected to
                                            ' show a message box and write no file.
                                            WithDialog(Of Form)(Sub() f.btnSave.PerformClick(), Sub(Box) Assert.False(File.Exists(Filename)))
                                            f.tboAusdruck.Text = "Kunde {5}"
                                            f.btnSave.PerformClick()

                                            ' After one save the list holds two entries; only the
                                            ' first, the saved area, enables the expression group,
                                            ' and deleting the second keeps the dialog open and
                                            ' leaves the file's single row.
                                            f.lboBereiche.SelectedIndex = 0
                                            Assert.True(f.gboSucheAusdruck.Enabled)
                                            f.lboBereiche.SelectedIndex = 1
                                            Assert.False(f.gboSucheAusdruck.Enabled)
                                            f.btnDelete.PerformClick()
                                            Assert.True(f.Visible)
                                            Assert.Equal(1, f.lboBereiche.Items.Count)
                                            Assert.Equal({cAreaHeader, "Kunden;" & MailFolder & ";1;0;Kunde {5};1;0;0;"}, File.ReadAllLines(Filename))

                                            f.lboBereiche.SelectedIndex = 0
                                            ' Clearing the check box and saving again drops the
                                            ' expression text as well, so fields five and six
                                            ' become empty and 0.
                                            f.chkGetSubdirectoryByExpression.Checked = False
                                            f.btnSave.PerformClick()
                                        End Sub)
        Assert.Equal({cAreaHeader, "Kunden;" & MailFolder & ";1;0;;0;0;0;"}, File.ReadAllLines(Filename))
        Assert.Equal(Filename, clsFunctions.GetVBSettings(pcRegistryKeyConfiguration))
    End Sub

    <Fact>
    Public Sub ManageDomains()
        Dim DomainFolder As String = NewFolder()
        Dim Filename As String = Path.Combine(DomainFolder, pcDomainFile)
        Dim DomainFile As New clsDomainFile(Filename)
        ' The stored domain-file path is cleared; the test ends by checking that the dialog saved
        ' the new path there.
        clsFunctions.WriteVBSettings(pcRegistryKeyDomain, "")

        WithDialog(Of frmDomain)(Sub() Ribbon.StartDomains(Nothing),
                                 Sub(f)
                                     f.tboOrdnerDomainFile.Text = DomainFolder
                                     For Each Domain As String() In {({"lieferant.example", "Lieferant"}), ({"kunde.example", "Kunde"})}
                                         f.tboName.Text = Domain(0)
                                         f.tboUnterordner.Text = Domain(1)
                                         f.btnSave.PerformClick()
                                     Next
                                     Assert.True(DomainFile.GetDomains())
                                     ' Entered supplier first, the domains read back in name
                                     ' order, and index 1 in the list below is the supplier entry,
                                     ' so the list is sorted the same way.
                                     Assert.Equal({"kunde.example:Kunde", "lieferant.example:Lieferant"}, DomainFile.Domains.Select(Function(d) d.DomainName & ":" & d.Ordner).ToArray())

                                     f.lboDomains.SelectedIndex = 1
                                     f.btnDelete.PerformClick()
                                     Assert.True(f.Visible)
                                     Assert.Equal(1, f.lboDomains.Items.Count)
                                 End Sub)
        Assert.Equal(Filename, clsFunctions.GetVBSettings(pcRegistryKeyDomain))
        Assert.True(DomainFile.GetDomains())
        Assert.Equal({"kunde.example"}, DomainFile.Domains.Select(Function(d) d.DomainName).ToArray())
    End Sub

    <Fact>
    Public Sub SettingsOkStoresSaveBeforeSendAndCancelChangesNothing()
        ' Setting and flag both start off, so the stored 'Yes' and the flag prove that OK wrote
        ' them.
        clsFunctions.WriteVBSettings(pcRegistryKeySaveBeforeSend, "No")
        pSaveBeforeSend = False

        WithDialog(Of frmEinstellung)(Sub() Ribbon.Settings(Nothing),
                                      Sub(f)
                                          f.chkSaveBeforeSend.Checked = True
                                          f.btnOK.PerformClick()
                                      End Sub)
        Assert.Equal("Yes", clsFunctions.GetVBSettings(pcRegistryKeySaveBeforeSend))
        Assert.True(pSaveBeforeSend)

        ' The second opening shows the stored state checked; unchecking and cancelling must change
        ' neither the setting nor pSaveBeforeSend.
        WithDialog(Of frmEinstellung)(Sub() Ribbon.Settings(Nothing),
                                      Sub(f)
                                          Assert.True(f.chkSaveBeforeSend.Checked)
                                          f.chkSaveBeforeSend.Checked = False
                                          f.btnCancel.PerformClick()
                                      End Sub)
        Assert.Equal("Yes", clsFunctions.GetVBSettings(pcRegistryKeySaveBeforeSend))
        Assert.True(pSaveBeforeSend)
    End Sub

    <Fact>
    Public Sub OrderALicenceKeyAndTheRegistrationByMail()
        Dim Opened As New List(Of Inspector)
        ' Each order button is expected to open an unsent mail in a new inspector; the handler
        ' collects them in order, and Finally detaches it even if a dialog step fails.
        Dim Handler As Microsoft.Office.Interop.Outlook.Application.NewInspectorEventHandler = Sub(i) Opened.Add(i)
        AddHandler Session.Application.NewInspector, Handler
        Try
            WithDialog(Of frmLizenz)(Sub() Ribbon.EditLicense(Nothing), Sub(f) f.btnOrder.PerformClick())
            WithDialog(Of frmLizenzUser)(Sub() Ribbon.ShowUserLicense(Nothing), Sub(f) f.btnOrder.PerformClick())
        Finally
            RemoveHandler Session.Application.NewInspector, Handler
        End Try

        Assert.Equal(2, Opened.Count)
        Dim KeyMail As MailItem = CType(Opened(0).CurrentItem, MailItem)
        Dim RegistrationMail As MailItem = CType(Opened(1).CurrentItem, MailItem)
        Opened.ForEach(Sub(i) i.Close())
        Assert.Equal(pcEmailForLicence, KeyMail.To)
        ' The key request mail's subject ends with the same hardware code that HardwareTests
        ' checks.
        Assert.EndsWith("mit der Kennung " & New clsCheckLicense().GetHardwareInfo(), KeyMail.Subject)
        Assert.Equal(pcEmailForLicence, RegistrationMail.To)
        Assert.StartsWith("Anfordern der Registrierung meiner Absender-E-Mail-Adresse", RegistrationMail.Subject)
        Assert.False(KeyMail.Sent OrElse RegistrationMail.Sent)
    End Sub

End Class
