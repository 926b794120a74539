Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts the add-in once for all tests, as the host program starts it, on an empty mail folder;
''' the tests put their own mails into the Outlook stand-in.
''' </summary>
Friend Module TestHost

    Friend Const cOwnAddress As String = "max.muster@firma.example"
    Friend Const cOwnName As String = "Max Muster"

    Private _Session As OutlookSession

    Friend ReadOnly Property Session As OutlookSession
        Get
            If _Session Is Nothing Then
                clsFunctions.WriteVBSettings(pcRegistryKeySaveBeforeSend, "Yes")
                _Session = New OutlookSession(NewFolder(), cOwnAddress, cOwnName)
                _Session.StartAddIn()
                WaitFor(Function() pLicenseState <> 0)
            End If
            Return _Session
        End Get
    End Property

    Friend ReadOnly Property Ribbon As Ribbon1
        Get
            Return CType(Session.Ribbon, Ribbon1)
        End Get
    End Property

    Friend Function NewFolder() As String
        Dim Folder As String = Path.Combine(Path.GetTempPath(), "SaveMailTest", Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Folder)
        Return Folder
    End Function

    Friend Sub WaitFor(ByVal Condition As Func(Of Boolean))
        Dim Until As Date = Date.Now.AddSeconds(30)
        While Not Condition() AndAlso Date.Now < Until
            System.Windows.Forms.Application.DoEvents()
            Thread.Sleep(20)
        End While
    End Sub

    ''' <summary>A received mail from Sender to the own address, with attachments given as file names.</summary>
    Friend Function NewMail(ByVal Subject As String, ByVal Sender As String, ByVal Received As Date, ParamArray Attachments As String()) As MailItem
        Dim Mail As New MailItem(Session.Application) With {.Subject = Subject, .Body = "Text zu " & Subject, .SenderName = Sender, .SenderEmailAddress = Sender,
                                                            .SenderEmailType = "SMTP", .ReceivedTime = Received, .EntryID = Guid.NewGuid().ToString("N"), .Sent = True}
        Mail.Recipients.Add(cOwnAddress, cOwnName)
        For Each Attachment As String In Attachments
            Mail.Attachments.Add(Attachment, Text.Encoding.UTF8.GetBytes("Inhalt von " & Attachment))
        Next
        Return Mail
    End Function

    Friend Sub SelectMails(ParamArray Mails As MailItem())
        Session.Explorer.ClearSelection()
        For Each Mail As MailItem In Mails
            Session.Explorer.AddToSelection(Mail)
        Next
        Session.Explorer.Activate()
    End Sub

    ''' <summary>
    ''' Runs Trigger, which opens a modal dialog of type T; Handle works the dialog, which is then
    ''' closed if Handle left it open. A message box that opens first fails the test.
    ''' </summary>
    Friend Sub WithDialog(Of T As Form)(ByVal Trigger As Action, ByVal Handle As Action(Of T))
        Dim Failure As Exception = Nothing
        Dim Handled As Boolean
        Dim Watch As New System.Windows.Forms.Timer With {.Interval = 50}

        AddHandler Watch.Tick, Sub()
                                   Dim Dialog As Form = System.Windows.Forms.Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Modal AndAlso f.Visible)
                                   If Dialog Is Nothing Then Return
                                   Watch.Stop()
                                   Try
                                       Handled = True
                                       Handle(CType(Dialog, T))
                                   Catch ex As Exception
                                       Failure = ex
                                   End Try
                                   If Dialog.Visible Then Dialog.Close()
                               End Sub
        Watch.Start()
        Trigger()
        Watch.Stop()
        Watch.Dispose()
        If Failure IsNot Nothing Then Throw New Exception(Failure.Message, Failure)
        Assert.True(Handled, "Der Dialog " & GetType(T).Name & " wurde nicht geöffnet.")
    End Sub

End Module

Friend Module TestData

    Friend Const cAreaHeader As String = "Bereichsname;Ordner;Muster Dateiname;E-Mail-Domäne;Ausdruck;Suchbereich;Anlage_Speichern;E-Mail_Domäne_Anlage;Ordner_Anlage"

    ''' <summary>Writes SaveMail.txt with these area lines and points the setting "Konfiguration" at it.</summary>
    Friend Sub UseAreas(ParamArray Lines As String())
        Dim Filename As String = Path.Combine(NewFolder(), pcConfigurationFile)
        File.WriteAllLines(Filename, {cAreaHeader}.Concat(Lines))
        clsFunctions.WriteVBSettings(pcRegistryKeyConfiguration, Filename)
    End Sub

    ''' <summary>Writes EMailDomain.txt with these "name;folder" lines and points the setting "Domains" at it.</summary>
    Friend Sub UseDomains(ParamArray Lines As String())
        Dim Filename As String = Path.Combine(NewFolder(), pcDomainFile)
        File.WriteAllLines(Filename, {"Domänenname;Ordner"}.Concat(Lines))
        clsFunctions.WriteVBSettings(pcRegistryKeyDomain, Filename)
    End Sub

End Module
