' Stands in for Outlook: the host program that loads the SaveMail add-in as Outlook would.
' Usage: mono Outlook.exe <mail folder> <own address> [<own name>]
Imports System.Reflection
Imports Microsoft.Office.Core
Imports Microsoft.Office.Tools.Outlook
Imports MimeKit

Public Module Program

    Public Const cVersion As String = "16.0.0.0"

    <STAThread>
    Public Function Main(ByVal Args As String()) As Integer
        If Args.Length < 2 Then
            Console.Error.WriteLine("Aufruf: Outlook.exe <Mail-Ordner> <eigene Adresse> [<eigener Name>]")
            Return 2
        End If
        System.Windows.Forms.Application.EnableVisualStyles()
        Dim Host As New OutlookSession(Args(0), Args(1), If(Args.Length > 2, Args(2), Args(1)))
        Dim Window As New frmExplorer(Host)
        Host.StartAddIn()
        System.Windows.Forms.Application.Run(Window)
        Return 0
    End Function

End Module

''' <summary>
''' Outlook's part: the session, the mail folder, the explorer and the loaded add-in.
''' </summary>
Public Class OutlookSession
    Implements IServiceProvider

    Public ReadOnly Property Application As Microsoft.Office.Interop.Outlook.Application
    Public ReadOnly Property Explorer As Explorer
    Public ReadOnly Property Mails As New List(Of MailItem)
    Public Property AddIn As OutlookAddInBase
    Public Property Ribbon As IRibbonExtensibility

    Public Sub New(ByVal MailFolder As String, ByVal OwnAddress As String, ByVal OwnName As String)
        Dim FolderName As String = New DirectoryInfo(MailFolder).Name
        Application = New Microsoft.Office.Interop.Outlook.Application(cVersion, New [NameSpace](OwnAddress, OwnName, FolderName))
        Explorer = Application.OpenExplorer(New MAPIFolder(FolderName, OlItemType.olMailItem))
        ' Outlook shows a folder's items from its mail store; here the folder's .eml files are
        ' read once, in file-name order, when the session is built.
        For Each EmlFile As String In Directory.GetFiles(MailFolder, "*.eml").OrderBy(Function(f) f)
            Mails.Add(ReadMail(EmlFile))
        Next
    End Sub

    ''' <summary>
    ''' Loads SaveMail.dll from beside the host, creates its ThisAddIn and starts it.
    ''' </summary>
    Public Sub StartAddIn()
        Dim AddInAssembly As Assembly = Assembly.LoadFrom(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SaveMail.dll"))
        AddIn = DirectCast(Activator.CreateInstance(AddInAssembly.GetType("SaveMail.ThisAddIn", True), New Factory(), Me), OutlookAddInBase)
        AddIn.Load()
        Ribbon = DirectCast(AddIn.RequestService(GetType(IRibbonExtensibility).GUID), IRibbonExtensibility)
    End Sub

    Public Function GetService(ByVal serviceType As Type) As Object Implements IServiceProvider.GetService
        If serviceType Is GetType(Microsoft.Office.Interop.Outlook.Application) Then Return Application
        Return Nothing
    End Function

    Public Function ReadMail(ByVal EmlFile As String) As MailItem
        Dim Message As MimeMessage = MimeMessage.Load(EmlFile)
        Dim Mail As New MailItem(Application)
        Dim From As MailboxAddress = Message.From.Mailboxes.FirstOrDefault()

        Mail.Subject = Message.Subject
        Mail.Body = Message.TextBody
        Mail.HTMLBody = Message.HtmlBody
        If From IsNot Nothing Then
            Mail.SenderName = If(String.IsNullOrEmpty(From.Name), From.Address, From.Name)
            Mail.SenderEmailAddress = From.Address
            Mail.SenderEmailType = "SMTP"
        End If
        For Each Address As MailboxAddress In Message.To.Mailboxes
            Mail.Recipients.Add(Address.Address, If(String.IsNullOrEmpty(Address.Name), Address.Address, Address.Name), OlMailRecipientType.olTo)
        Next
        For Each Address As MailboxAddress In Message.Cc.Mailboxes
            Mail.Recipients.Add(Address.Address, If(String.IsNullOrEmpty(Address.Name), Address.Address, Address.Name), OlMailRecipientType.olCC)
        Next
        For Each Part As MimePart In Message.Attachments.OfType(Of MimePart)()
            Using Content As New MemoryStream()
                Part.Content.DecodeTo(Content)
                Mail.Attachments.Add(Part.FileName, Content.ToArray())
            End Using
        Next
        Mail.ReceivedTime = Message.Date.LocalDateTime
        ' EntryID is the Message-ID, or the file name when there is none, while Outlook assigns
        ' its own store identifier.
        Mail.EntryID = If(Message.MessageId, Path.GetFileNameWithoutExtension(EmlFile))
        Mail.Sent = True
        Return Mail
    End Function

End Class
