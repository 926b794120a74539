' Shared helpers for an Outlook add-in: yes/no prompts, file and folder path handling, machine
' identifiers read through WMI, per-user settings, sender and recipient address resolution, and
' the license check. The class keeps no state of its own. CheckLicense writes the shared license
' fields, and GetLicenseInformationUser later builds its text from the licensee name and city
' among them. Members that touch Outlook go through Globals.ThisAddIn.Application, so they need
' the running add-in. WriteVBSettings and GetVBSettings use the same application and section
' names, so a key written by one is read back by the other.
Imports System.IO


Public Class clsFunctions


    ''' <summary>
    ''' DirectoryExists fills the % placeholder (_cPercent) with the path that could not be created.
    ''' </summary>
    Private Const _cErrorDirectory As String = "Der Ordner % konnte nicht angelegt werden."
    Private Const _cPercent As String = "%"


    ''' <summary>
    ''' Button2 is the default button, so pressing Enter answers No; callers compare the result with
    ''' DialogResult.Yes.
    ''' </summary>
    Public Shared Function AskUserYesNo(ByVal Question As String) As DialogResult

        Return MessageBox.Show(Question, "SaveMail", MessageBoxButtons.YesNo, MessageBoxIcon.Question, _
                               MessageBoxDefaultButton.Button2)

    End Function


    ''' <summary>
    ''' Unlike AskUserYesNo, Yes is the default button here. Cancel, or closing the box, returns
    ''' DialogResult.Cancel.
    ''' </summary>
    Public Shared Function AskUserYesNoCancel(ByVal Question As String) As DialogResult

        Return MessageBox.Show(Question, "SaveMail", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, _
                               MessageBoxDefaultButton.Button1)

    End Function

    ''' <summary>
    ''' A property whose Value is Nothing throws on ToString, and the empty Catch skips it. If WMI
    ''' returns no processors, the result stays Nothing. Errors from the query itself are not caught
    ''' and reach the caller.
    ''' </summary>
    Public Shared Function GetFirstProcessorID() As String

        Dim ProcessorID As String = Nothing
        Dim WmiSearcher As System.Management.ManagementObjectSearcher
        Dim WmiCollection As System.Management.ManagementObjectCollection
        Dim Counter As Integer = 0

        WmiSearcher = New System.Management.ManagementObjectSearcher("SELECT ProcessorID FROM Win32_Processor")
        WmiCollection = WmiSearcher.Get

        For Each WmiItem As System.Management.ManagementObject In WmiCollection
            For Each WmiProperty As System.Management.PropertyData In WmiItem.Properties
                Try
                    If Counter = 0 Then
                        ProcessorID = WmiProperty.Value.ToString
                    End If
                Catch ex As Exception

                End Try
            Next
        Next

        WmiCollection.Dispose()
        WmiSearcher.Dispose()

        Return ProcessorID

    End Function


    ''' <summary>
    ''' Only physical adapters are queried, and colons become hyphens: "00:1A:2B:3C:4D:5E" gives
    ''' "00-1A-2B-3C-4D-5E". Adapters that report no MAC address have a Nothing value, which throws
    ''' on ToString and is skipped by the empty Catch.
    ''' </summary>
    Public Shared Function GetFirstMacAddress() As String

        Dim MACAddress As String = Nothing
        Dim WmiSearcher As System.Management.ManagementObjectSearcher
        Dim WmiCollection As System.Management.ManagementObjectCollection
        Dim Counter As Integer = 0
        Dim SearchFor As String = ":"
        Dim ReplaceWith As String = "-"

        WmiSearcher = New System.Management.ManagementObjectSearcher("SELECT MACAddress FROM Win32_Networkadapter WHERE PhysicalAdapter=True")
        WmiCollection = WmiSearcher.Get

        For Each WmiItem As System.Management.ManagementObject In WmiCollection
            For Each WmiProperty As System.Management.PropertyData In WmiItem.Properties
                Try
                    If Counter = 0 Then
                        MACAddress = WmiProperty.Value.ToString.Replace(SearchFor, ReplaceWith)
                    End If
                Catch ex As Exception

                End Try
            Next
        Next

        WmiCollection.Dispose()
        WmiSearcher.Dispose()

        Return MACAddress

    End Function

    ''' <summary>
    ''' "mail.msg" gives "msg". A name without an extension gives "", because Path.GetExtension
    ''' returns "" and there is no dot to strip. An empty name gives Nothing, and a Nothing argument
    ''' throws on Length.
    ''' </summary>
    Public Shared Function GetExtensionFromFilename(ByVal Filename As String) As String

        Dim Extension As String = Nothing

        If Filename.Length > 0 Then
            Extension = Path.GetExtension(Filename)
            If Extension.StartsWith(".") Then
                Extension = Extension.Substring(1)
            End If
        End If

        Return Extension

    End Function

    ''' <summary>
    ''' "C:\a\mail.msg" gives "mail". An empty name gives Nothing instead of "".
    ''' </summary>
    Public Shared Function GetFilenameWithoutExtension(ByVal Filename As String) As String

        Dim FilenameWithoutExtension As String = Nothing

        If Filename.Length > 0 Then
            FilenameWithoutExtension = Path.GetFileNameWithoutExtension(Filename)
        End If

        Return FilenameWithoutExtension

    End Function

    ''' <summary>
    ''' "C:\a\mail.msg" gives "C:\a". FileInfo resolves a relative name against the current
    ''' directory, so a relative name returns the full path of its folder. An empty name gives
    ''' Nothing.
    ''' </summary>
    Public Shared Function GetPathFromFilename(ByVal Filename As String) As String

        Dim Path As String = Nothing

        If Filename.Length > 0 Then
            Dim File As FileInfo = New FileInfo(Filename)
            Path = File.Directory.FullName
        End If

        Return Path

    End Function


    ''' <summary>
    ''' The folder is created when it is missing, along with any missing parents, and the function
    ''' returns True. An IOException, such as a file already having that name, becomes an exception
    ''' with the _cErrorDirectory message. Any other exception is rethrown with its message only.
    ''' Callers therefore get True or an exception, never False.
    ''' </summary>
    Public Shared Function DirectoryExists(ByVal DirectoryPath As String) As Boolean

        DirectoryExists = True

        Try
            If System.IO.Directory.Exists(DirectoryPath) = False Then
                System.IO.Directory.CreateDirectory(DirectoryPath)
            End If
        Catch ex As System.IO.IOException
            DirectoryExists = False
            Throw New Exception(_cErrorDirectory.Replace(_cPercent, DirectoryPath))
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try

    End Function

    ''' <summary>
    ''' Each "&amp;" is doubled because Windows Forms labels and menu text treat a single "&amp;" as
    ''' a mnemonic prefix. Name and city come from the fields CheckLicense fills, so until it
    ''' finishes they hold whatever they had before.
    ''' </summary>
    Public Shared Function GetLicenseInformationUser() As String

        Return "Lizenziert für " & pLicenseeName.Replace("&", "&&") & ", " & pLicenseeCity

    End Function


    ''' <summary>
    ''' SpecialFolder.Personal is the current user's Documents folder.
    ''' </summary>
    Public Shared Function GetFolderMyDocuments() As String

        Return Environment.GetFolderPath(Environment.SpecialFolder.Personal)

    End Function


    Public Shared Function GetFolderCommonApplicationData() As String

        Return Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)

    End Function


    Public Shared Function GetDirectoryOfAssembly() As String

        Dim Path As String = System.Reflection.Assembly.GetExecutingAssembly().GetName().CodeBase
        Dim Directory As String

        If Path.StartsWith("file:///") Then
            Directory = System.IO.Path.GetDirectoryName(Path.Replace("file:///", String.Empty))
        Else
            If Path.StartsWith("file://") Then
                Directory = System.IO.Path.GetDirectoryName(Path.Replace("file://", "//"))
            Else
                Directory = Path
            End If
        End If

        Return Directory

    End Function


    ''' <summary>
    ''' Turns each listed character into "_" so that a subject can be used as a file name: "Re:
    ''' Offer 1.2?" gives "Re_ Offer 1_2_". The dot is in the list too, so any extension has to be
    ''' added afterwards. A Nothing subject throws on Replace.
    ''' </summary>
    Public Shared Function ReplaceNotAllowedCharacters(ByVal strSubject As String) As String

        Dim NotAllowedCharacters() As String
        Dim Counter As Integer
        Dim strFilename As String = String.Empty

        strFilename = strSubject

        NotAllowedCharacters = New String() {":", ".", "?", "\", "/", "*", "<", ">", "|", Chr(34), vbTab}

        For Counter = NotAllowedCharacters.GetLowerBound(0) To NotAllowedCharacters.GetUpperBound(0)
            strFilename = strFilename.Replace(NotAllowedCharacters(Counter), "_")
        Next

        Return strFilename

    End Function


    ''' <summary>
    ''' A field of SaveMail.txt or EMailDomain.txt that holds ";" or a quote is put in quotes, with its
    ''' quotes doubled, so that TextFieldParser reads it back as one field: a;b gives "a;b". Any
    ''' other field is returned as it is.
    ''' </summary>
    Public Shared Function QuoteField(ByVal Field As String) As String

        If Field IsNot Nothing AndAlso (Field.Contains(";") OrElse Field.Contains(Chr(34))) Then
            Return Chr(34) & Field.Replace(Chr(34), Chr(34) & Chr(34)) & Chr(34)
        End If

        Return Field

    End Function


    ''' <summary>
    ''' Any exception, and any Nothing or invalid path, gives False, so callers cannot tell a
    ''' missing folder from an error.
    ''' </summary>
    Public Shared Function ExistsDirectory(ByVal DirectoryPath As String) As Boolean

        ExistsDirectory = True

        Try
            ExistsDirectory = System.IO.Directory.Exists(DirectoryPath)
        Catch ex As Exception
            ExistsDirectory = False
        End Try

    End Function


    ''' <summary>
    ''' Gives False for folders as well, since File.Exists only reports files. Any error also gives
    ''' False.
    ''' </summary>
    Public Shared Function ExistsFile(ByVal Filename As String) As Boolean

        ExistsFile = True

        Try
            ExistsFile = System.IO.File.Exists(Filename)
        Catch ex As Exception
            ExistsFile = False
        End Try

    End Function

    ''' <summary>
    ''' StreamReader detects the encoding from a byte order mark and otherwise reads UTF-8. Any
    ''' failure, such as a missing file or no access, is rethrown as a plain Exception carrying only
    ''' the original message.
    ''' </summary>
    Public Shared Function GetContentsOfTextFile(ByVal Filename As String) As String

        Dim Contents As String

        Try
            Dim StreamReader As New StreamReader(Filename)

            Contents = StreamReader.ReadToEnd
            StreamReader.Close()
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try

        Return Contents

    End Function


    ''' <summary>
    ''' SaveSetting stores the value per user in the registry under the VB and VBA Program Settings
    ''' key, using fixed application and section names.
    ''' </summary>
    Public Shared Sub WriteVBSettings(ByVal KeyName As String, ByVal Setting As String)

        SaveSetting("ZalraRen", "SaveMail", KeyName, Setting)

    End Sub


    ''' <summary>
    ''' A key that was never written returns "", which frmEinstellung treats as the unchecked
    ''' default.
    ''' </summary>
    Public Shared Function GetVBSettings(ByVal KeyName As String) As String

        Return GetSetting("ZalraRen", "SaveMail", KeyName, "")

    End Function


    ''' <summary>
    ''' Process.Start hands the URL or document to the shell, which opens it with the registered
    ''' default program.
    ''' </summary>
    Public Shared Sub FollowHyperlink(ByVal Hyperlink As String)

        System.Diagnostics.Process.Start(Hyperlink)

    End Sub


    Public Shared Sub ShowFolderInExplorer(ByVal Foldername As String)

        ' /n opens a new Explorer window and /e shows the folder tree next to the folder.
        System.Diagnostics.Process.Start("explorer.exe", String.Format("/n, /e, {0}", Foldername))

    End Sub

    Public Shared Function GetEmailDomainFromSenderEmailAddress(ByVal SenderEmailType As String, ByVal SenderEMailAddress As String) As String

        Dim EmailDomain As String = Nothing


        If String.Compare(SenderEmailType, "SMTP", True) = 0 Then
            If Not String.IsNullOrEmpty(SenderEMailAddress) Then
                Dim pos As Integer = SenderEMailAddress.LastIndexOf("@")

                If pos > 0 Then
                    EmailDomain = SenderEMailAddress.Substring(pos + 1)
                End If
            End If
        Else
            EmailDomain = "Intern"
        End If

        Return EmailDomain

    End Function


    Public Shared Function GetEmailDomainFromEmailAddress(ByVal EMailAddress As String) As String

        Dim EmailDomain As String = Nothing

        If Not String.IsNullOrEmpty(EMailAddress) Then
            Dim pos As Integer = EMailAddress.LastIndexOf("@")

            If pos > 0 Then
                EmailDomain = EMailAddress.Substring(pos + 1)
            End If
        End If


        Return EmailDomain

    End Function

    ''' <summary>
    ''' Keeps only the major number before the first dot: "16.0.0.1234" gives 16. A version with no
    ''' dot, or a major part that is not numeric, leaves Version at 0.
    ''' </summary>
    Public Shared Function GetOutlookVersion() As Integer

        Dim Version As Integer
        Dim pos As Integer

        pos = Globals.ThisAddIn.Application.Version.IndexOf(".")
        If pos >= 0 Then
            Integer.TryParse(Globals.ThisAddIn.Application.Version.Substring(0, pos), Version)
        End If

        Return Version

    End Function


    Public Shared Function GetCurrentOutlookUserAddress() As String

        Return Globals.ThisAddIn.Application.Session.CurrentUser.Address

    End Function

    Public Shared Function GetCurrentOutlookUserName() As String

        Return Globals.ThisAddIn.Application.Session.CurrentUser.Name

    End Function

    ''' <summary>
    ''' Takes the SMTP address of the first configured account; Outlook collections start at 1. With
    ''' no accounts, or if any Outlook call fails, the result is "". Setting [NameSpace] to Nothing
    ''' only drops the local reference.
    ''' </summary>
    Public Shared Function GetEmailAddressOfCurrentUser() As String

        Dim EmailAddress As String = ""
        Dim [NameSpace] As Microsoft.Office.Interop.Outlook.NameSpace = Nothing

        Try
            [NameSpace] = Globals.ThisAddIn.Application.Session

            If [NameSpace].Accounts.Count >= 1 Then
                EmailAddress = [NameSpace].Accounts.Item(1).SmtpAddress
                [NameSpace] = Nothing
            End If
        Catch ex As Exception
        End Try

        Return EmailAddress

    End Function


    ''' <summary>
    ''' SMTP senders return SenderEmailAddress directly. Exchange ("EX") senders are resolved
    ''' through GetExchangeUser.PrimarySmtpAddress, but only when the entry is an Exchange user.
    ''' Other entry kinds and other sender types give Nothing. mail is passed ByRef but never
    ''' reassigned.
    ''' </summary>
    Public Shared Function GetSmtpEmailAddressOfSender(ByRef mail As Microsoft.Office.Interop.Outlook.MailItem) As String

        Dim SmtpAddress As String = Nothing

        If String.Compare(mail.SenderEmailType, "SMTP", True) = 0 Then
            SmtpAddress = mail.SenderEmailAddress
        Else
            If String.Compare(mail.SenderEmailType, "EX", True) = 0 Then
                If Not mail.Sender Is Nothing Then
                    If mail.Sender.AddressEntryUserType = Microsoft.Office.Interop.Outlook.OlAddressEntryUserType.olExchangeUserAddressEntry Then
                        SmtpAddress = mail.Sender.GetExchangeUser.PrimarySmtpAddress
                    End If
                End If
            End If
        End If

        Return SmtpAddress

    End Function


    ''' <summary>
    ''' Only the first recipient is examined. An Exchange user gives its primary SMTP address, a
    ''' plain SMTP entry gives its Address, and any other entry type gives Nothing. A mail without
    ''' recipients also gives Nothing.
    ''' </summary>
    Public Shared Function GetSmtpEmailAddressOfRecipient(ByRef mail As Microsoft.Office.Interop.Outlook.MailItem) As String

        Dim RecipientAddressEntry As Microsoft.Office.Interop.Outlook.AddressEntry
        Dim RecipientAddress As String = Nothing

        If mail.Recipients.Count > 0 Then
            RecipientAddressEntry = mail.Recipients.Item(1).AddressEntry

            If RecipientAddressEntry.AddressEntryUserType = Microsoft.Office.Interop.Outlook.OlAddressEntryUserType.olExchangeUserAddressEntry Then
                RecipientAddress = RecipientAddressEntry.GetExchangeUser.PrimarySmtpAddress
            Else
                If RecipientAddressEntry.AddressEntryUserType = Microsoft.Office.Interop.Outlook.OlAddressEntryUserType.olSmtpAddressEntry Then
                    RecipientAddress = RecipientAddressEntry.Address
                End If
            End If
        End If

        Return RecipientAddress

    End Function


    ''' <summary>
    ''' Path.Combine("C:\a", "b.msg") gives "C:\a\b.msg". A rooted Filename replaces Directory
    ''' entirely. Nothing or invalid path characters make Combine throw, and the function then
    ''' returns Nothing.
    ''' </summary>
    Public Shared Function GetDirectoryFilename(ByVal Directory As String, ByVal Filename As String) As String

        Dim DirectoryFilename As String = Nothing

        Try
            DirectoryFilename = System.IO.Path.Combine(Directory, Filename)
        Catch ex As Exception
        End Try

        Return DirectoryFilename

    End Function

    ''' <summary>
    ''' SqlConnectionStringBuilder quotes each value as needed and produces a SQL Server connection
    ''' string with a fixed server, catalog and SQL login.
    ''' </summary>
    Public Shared Function GetConnectionstring() As String

        Dim ConnectionString As New System.Data.SqlClient.SqlConnectionStringBuilder

        ConnectionString.DataSource = "sqlserver.example"
        ConnectionString.InitialCatalog = "Lizenzen"
        ConnectionString.UserID = "<db-user>"
        ConnectionString.Password = "<db-password>"

        Return ConnectionString.ConnectionString

    End Function


    ''' <summary>
    ''' Unlike GetEmailAddressOfCurrentUser, this falls back step by step. It tries the first
    ''' account's SMTP address, then that account's display name, then the default store's display
    ''' name, so the result may be a name rather than an address. With no account, or on any error,
    ''' it returns "".
    ''' </summary>
    Public Shared Function GetEmailAddress() As String

        Dim EmailAddress As String = ""
        Dim Account As Microsoft.Office.Interop.Outlook.Account = Nothing
        Dim [NameSpace] As Microsoft.Office.Interop.Outlook.NameSpace = Nothing

        Try
            [NameSpace] = Globals.ThisAddIn.Application.Session

            If [NameSpace].Accounts.Count >= 1 Then
                Account = [NameSpace].Accounts.Item(1)
                EmailAddress = Account.SmtpAddress
                If String.IsNullOrEmpty(EmailAddress) Then
                    EmailAddress = Account.DisplayName
                    If String.IsNullOrEmpty(EmailAddress) Then
                        EmailAddress = [NameSpace].DefaultStore.DisplayName
                    End If
                End If
                Account = Nothing
                [NameSpace] = Nothing
            End If
        Catch ex As Exception
        End Try

        Return EmailAddress

    End Function

    ''' <summary>
    ''' An Async Sub cannot be awaited, so callers continue at once and the shared license fields
    ''' change only when the check completes. On success all five fields are copied from
    ''' clsCheckLicense. On any exception only the error message and a NotValid state are set, and
    ''' name, city and version keep their earlier values.
    ''' </summary>
    Public Shared Async Sub CheckLicense()

        Dim CheckLic As New clsCheckLicense

        Try
            Await CheckLic.CheckLicense()
            pLicenseState = CheckLic.LicenseState
            pLicenseeName = CheckLic.Licensee
            pLicenseeCity = CheckLic.City
            pLicenseVersion = CheckLic.LicenseVersion
            pLicenseErrorMessage = CheckLic.LicenseError
            CheckLic = Nothing
        Catch ex As Exception
            pLicenseErrorMessage = "Die Lizenz konnte nicht geprüft werden." & Environment.NewLine & _
                                   ex.Message
            pLicenseState = enLicenseState.NotValid

        End Try

    End Sub

End Class
