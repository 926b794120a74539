' Stand-in for Outlook's object model (Microsoft.Office.Interop.Outlook), which can't be had here.
' Only the members that SaveMail and the host program in stubs/Outlook call. Mails are kept in
' memory; SaveAs writes a real .msg file through MsgKit.
Imports System.Collections
Imports System.Collections.Generic
Imports System.IO

Namespace Microsoft.Office.Interop.Outlook

    ''' <summary>
    ''' Only a few members of each Outlook enumeration are declared here, with Outlook's own values.
    ''' </summary>
    Public Enum OlItemType
        olMailItem = 0
        olPostItem = 6
    End Enum

    Public Enum OlObjectClass
        olExplorer = 34
        olInspector = 35
        olMail = 43
    End Enum

    Public Enum OlSaveAsType
        olMSG = 3
        olMSGUnicode = 9
    End Enum

    Public Enum OlExchangeConnectionMode
        olNoExchange = 0
        olOffline = 100
        olCachedOffline = 200
        olDisconnected = 300
        olCachedDisconnected = 400
        olCachedConnectedHeaders = 500
        olCachedConnectedDrizzle = 600
        olCachedConnectedFull = 700
        olOnline = 800
    End Enum

    Public Enum OlAddressEntryUserType
        olExchangeUserAddressEntry = 0
        olSmtpAddressEntry = 30
    End Enum

    Public Enum OlDisplayType
        olUser = 0
        olRemoteUser = 6
    End Enum

    Public Enum OlMailRecipientType
        olTo = 1
        olCC = 2
    End Enum

    Public Delegate Sub ApplicationEvents_ItemSendEventHandler(ByVal Item As Object, ByRef Cancel As Boolean)

    Public Class Application

        Private ReadOnly _Version As String
        Private ReadOnly _Session As [NameSpace]
        Private _Explorer As Explorer
        Private ReadOnly _Inspectors As New List(Of Inspector)
        Private _ActiveWindow As Object

        Public Event ItemSend As ApplicationEvents_ItemSendEventHandler
        ''' <summary>Raised when Display opens a mail, so the host shows its window.</summary>
        Public Event NewInspector(ByVal Inspector As Inspector)

        Public Sub New(ByVal Version As String, ByVal Session As [NameSpace])
            _Version = Version
            _Session = Session
        End Sub

        Public ReadOnly Property Version As String
            Get
                Return _Version
            End Get
        End Property

        Public ReadOnly Property Session As [NameSpace]
            Get
                Return _Session
            End Get
        End Property

        Public Function ActiveExplorer() As Explorer
            Return _Explorer
        End Function

        ''' <summary>The inspector activated last that is still open, or Nothing.</summary>
        Public Function ActiveInspector() As Inspector
            If _Inspectors.Count = 0 Then Return Nothing
            Return _Inspectors(_Inspectors.Count - 1)
        End Function

        Public Function ActiveWindow() As Object
            Return _ActiveWindow
        End Function

        Public Function CreateItem(ByVal ItemType As OlItemType) As Object
            ' Any type other than olMailItem throws NotSupportedException, while Outlook's
            ' CreateItem also makes contacts, appointments, tasks and the other item types.
            If ItemType <> OlItemType.olMailItem Then Throw New NotSupportedException(ItemType.ToString())
            Return New MailItem(Me) With {.ReceivedTime = Date.Now}
        End Function

        Public Function OpenExplorer(ByVal Folder As MAPIFolder) As Explorer
            _Explorer = New Explorer(Me, Folder)
            _ActiveWindow = _Explorer
            Return _Explorer
        End Function

        Friend Sub Activate(ByVal Window As Object)
            Dim Insp As Inspector = TryCast(Window, Inspector)
            If Insp IsNot Nothing Then
                _Inspectors.Remove(Insp)
                _Inspectors.Add(Insp)
            End If
            _ActiveWindow = Window
        End Sub

        Friend Sub Close(ByVal Insp As Inspector)
            _Inspectors.Remove(Insp)
            If _ActiveWindow Is Insp Then _ActiveWindow = _Explorer
        End Sub

        Friend Function Display(ByVal Mail As MailItem) As Inspector
            Dim Insp As New Inspector(Me, Mail)
            Activate(Insp)
            RaiseEvent NewInspector(Insp)
            Return Insp
        End Function

        Friend Function RaiseItemSend(ByVal Item As Object) As Boolean
            Dim Cancel As Boolean
            RaiseEvent ItemSend(Item, Cancel)
            Return Not Cancel
        End Function

    End Class

    Public Class MAPIFolder

        Public Sub New(ByVal Name As String, ByVal DefaultItemType As OlItemType)
            Me.Name = Name
            Me.DefaultItemType = DefaultItemType
        End Sub

        Public ReadOnly Property Name As String
        Public ReadOnly Property DefaultItemType As OlItemType

    End Class

    Public Class Explorer

        Private ReadOnly _Application As Application
        Private ReadOnly _Selection As New Selection

        Friend Sub New(ByVal App As Application, ByVal Folder As MAPIFolder)
            _Application = App
            CurrentFolder = Folder
        End Sub

        Public ReadOnly Property CurrentFolder As MAPIFolder

        Public ReadOnly Property [Class] As OlObjectClass
            Get
                Return OlObjectClass.olExplorer
            End Get
        End Property

        Public ReadOnly Property Session As [NameSpace]
            Get
                Return _Application.Session
            End Get
        End Property

        Public ReadOnly Property Selection As Selection
            Get
                Return _Selection
            End Get
        End Property

        Public Sub ClearSelection()
            _Selection.Items.Clear()
        End Sub

        Public Sub AddToSelection(ByVal Item As Object)
            _Selection.Items.Add(Item)
        End Sub

        Public Sub Activate()
            _Application.Activate(Me)
        End Sub

    End Class

    Public Class Inspector

        Private ReadOnly _Application As Application

        Friend Sub New(ByVal App As Application, ByVal Item As Object)
            _Application = App
            CurrentItem = Item
        End Sub

        Public ReadOnly Property CurrentItem As Object

        Public ReadOnly Property [Class] As OlObjectClass
            Get
                Return OlObjectClass.olInspector
            End Get
        End Property

        Public ReadOnly Property Session As [NameSpace]
            Get
                Return _Application.Session
            End Get
        End Property

        Public Sub Activate()
            _Application.Activate(Me)
        End Sub

        Public Sub Close()
            _Application.Close(Me)
        End Sub

    End Class

    ''' <summary>1-based, like every collection of Outlook's.</summary>
    Public Class Selection
        Implements IEnumerable

        Friend ReadOnly Items As New List(Of Object)

        Public ReadOnly Property Count As Integer
            Get
                Return Items.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal Index As Integer) As Object
            Get
                Return Items(Index - 1)
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Items.GetEnumerator()
        End Function

    End Class

    Public Class MailItem

        Private ReadOnly _Application As Application
        Private ReadOnly _Recipients As New Recipients
        Private ReadOnly _Attachments As New Attachments

        Public Sub New(ByVal App As Application)
            _Application = App
        End Sub

        Public ReadOnly Property [Class] As OlObjectClass
            Get
                Return OlObjectClass.olMail
            End Get
        End Property

        Public Property Subject As String
        Public Property Body As String
        Public Property HTMLBody As String
        Public Property SenderName As String
        Public Property SenderEmailAddress As String
        Public Property SenderEmailType As String
        Public Property ReceivedTime As Date
        Public Property EntryID As String
        ''' <summary>
        ''' Sent can be set here; in Outlook's object model it is read-only.
        ''' </summary>
        Public Property Sent As Boolean

        ''' <summary>The sender's address entry; Nothing while the mail has no sender.</summary>
        Public ReadOnly Property Sender As AddressEntry
            Get
                If String.IsNullOrEmpty(SenderEmailAddress) Then Return Nothing
                Return New AddressEntry(SenderEmailAddress, SenderName)
            End Get
        End Property

        ''' <summary>The names of the To recipients; setting it replaces them by the given addresses.</summary>
        Public Property [To] As String
            Get
                Return String.Join("; ", _Recipients.Items.FindAll(Function(r) r.Type = OlMailRecipientType.olTo).ConvertAll(Function(r) r.Name))
            End Get
            Set(ByVal value As String)
                _Recipients.Items.RemoveAll(Function(r) r.Type = OlMailRecipientType.olTo)
                For Each Address As String In If(value, "").Split(";"c)
                    If Address.Trim().Length > 0 Then _Recipients.Add(Address.Trim())
                Next
            End Set
        End Property

        Public ReadOnly Property Recipients As Recipients
            Get
                Return _Recipients
            End Get
        End Property

        Public ReadOnly Property Attachments As Attachments
            Get
                Return _Attachments
            End Get
        End Property

        Public Sub SaveAs(ByVal Path As String, ByVal Type As OlSaveAsType)
            ' Only the two MSG types are written; the others Outlook's SaveAs accepts, such as
            ' olTXT or olHTML, throw NotSupportedException here.
            If Type <> OlSaveAsType.olMSG AndAlso Type <> OlSaveAsType.olMSGUnicode Then
                Throw New NotSupportedException(Type.ToString())
            End If
            Dim FromAddress As String = SenderEmailAddress
            Dim FromName As String = SenderName
            If String.IsNullOrEmpty(FromAddress) Then
                FromAddress = _Application.Session.CurrentUser.Address
                FromName = _Application.Session.CurrentUser.Name
            End If
            Using Msg As New MsgKit.Email(New MsgKit.Sender(FromAddress, FromName), Subject, Not Sent AndAlso String.IsNullOrEmpty(EntryID))
                For Each Rcp As Recipient In _Recipients
                    If Rcp.Type = OlMailRecipientType.olCC Then
                        Msg.Recipients.AddCc(Rcp.Address, Rcp.Name)
                    Else
                        Msg.Recipients.AddTo(Rcp.Address, Rcp.Name)
                    End If
                Next
                Msg.BodyText = Body
                Msg.BodyHtml = HTMLBody
                Msg.SentOn = ReceivedTime.ToUniversalTime()
                Msg.ReceivedOn = ReceivedTime.ToUniversalTime()
                For Each Att As Attachment In _Attachments
                    Msg.Attachments.Add(New MemoryStream(Att.Content), Att.FileName)
                Next
                Msg.Save(Path)
            End Using
        End Sub

        ''' <summary>Raises ItemSend; the mail counts as sent unless a handler cancels.</summary>
        Public Sub Send()
            ' The mail is only flagged as sent and stays in memory; Outlook would hand it to the
            ' Outbox for delivery.
            If _Application.RaiseItemSend(Me) Then Sent = True
        End Sub

        Public Sub Display()
            _Application.Display(Me)
        End Sub

    End Class

    Public Class Recipients
        Implements IEnumerable

        Friend ReadOnly Items As New List(Of Recipient)

        Public ReadOnly Property Count As Integer
            Get
                Return Items.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal Index As Integer) As Recipient
            Get
                Return Items(Index - 1)
            End Get
        End Property

        Public Function Add(ByVal Address As String, Optional ByVal Name As String = Nothing, Optional ByVal Type As OlMailRecipientType = OlMailRecipientType.olTo) As Recipient
            ' Outlook's Recipients.Add takes a single name or address to resolve; here the address
            ' is stored as given, the name defaulting to it, and the type can be passed directly.
            Dim Rcp As New Recipient(New AddressEntry(Address, If(Name, Address)), Type)
            Items.Add(Rcp)
            Return Rcp
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Items.GetEnumerator()
        End Function

    End Class

    Public Class Recipient

        Public Sub New(ByVal Entry As AddressEntry, Optional ByVal Type As OlMailRecipientType = OlMailRecipientType.olTo)
            AddressEntry = Entry
            Me.Type = Type
        End Sub

        Public ReadOnly Property AddressEntry As AddressEntry
        Public ReadOnly Property Type As OlMailRecipientType

        Public ReadOnly Property Address As String
            Get
                Return AddressEntry.Address
            End Get
        End Property

        Public ReadOnly Property Name As String
            Get
                Return AddressEntry.Name
            End Get
        End Property

        ''' <summary>olUser, as for an address typed in; olRemoteUser stands for a contact of the address book.</summary>
        Public Property DisplayType As OlDisplayType = OlDisplayType.olUser

    End Class

    ''' <summary>Internet (SMTP) entries only: there is no Exchange server here.</summary>
    Public Class AddressEntry

        Public Sub New(ByVal Address As String, ByVal Name As String)
            Me.Address = Address
            Me.Name = Name
        End Sub

        Public ReadOnly Property Address As String
        Public ReadOnly Property Name As String

        Public ReadOnly Property AddressEntryUserType As OlAddressEntryUserType
            Get
                Return OlAddressEntryUserType.olSmtpAddressEntry
            End Get
        End Property

        Public Function GetExchangeUser() As ExchangeUser
            ' Always Nothing here; Outlook returns the ExchangeUser for an Exchange entry.
            Return Nothing
        End Function

    End Class

    Public Class ExchangeUser
        Public ReadOnly Property PrimarySmtpAddress As String
    End Class

    Public Class Attachments
        Implements IEnumerable

        Private ReadOnly _Items As New List(Of Attachment)

        Public ReadOnly Property Count As Integer
            Get
                Return _Items.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal Index As Integer) As Attachment
            Get
                Return _Items(Index - 1)
            End Get
        End Property

        Public Function Add(ByVal FileName As String, ByVal Content As Byte()) As Attachment
            Dim Att As New Attachment(FileName, Content)
            _Items.Add(Att)
            Return Att
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _Items.GetEnumerator()
        End Function

    End Class

    Public Class Attachment

        Friend Sub New(ByVal FileName As String, ByVal Content As Byte())
            Me.FileName = FileName
            Me.Content = Content
        End Sub

        Public ReadOnly Property FileName As String
        Public ReadOnly Property Content As Byte()

        Public Sub SaveAsFile(ByVal Path As String)
            File.WriteAllBytes(Path, Content)
        End Sub

    End Class

    Public Class [NameSpace]

        Public Sub New(ByVal OwnAddress As String, ByVal OwnName As String, ByVal StoreName As String)
            CurrentUser = New Recipient(New AddressEntry(OwnAddress, OwnName))
            ' The session gets exactly one account, the user's own.
            Accounts = New Accounts(New Account(OwnAddress, OwnName))
            DefaultStore = New Store(StoreName)
        End Sub

        Public ReadOnly Property CurrentUser As Recipient
        Public ReadOnly Property Accounts As Accounts
        Public ReadOnly Property DefaultStore As Store

        Public ReadOnly Property CurrentProfileName As String
            Get
                ' A fixed name, not the profile Outlook actually runs with.
                Return "Outlook"
            End Get
        End Property

        Public ReadOnly Property ExchangeConnectionMode As OlExchangeConnectionMode
            Get
                ' Always reported as not connected to Exchange, so the server name and version
                ' below are empty strings.
                Return OlExchangeConnectionMode.olNoExchange
            End Get
        End Property

        Public ReadOnly Property ExchangeMailboxServerName As String
            Get
                Return String.Empty
            End Get
        End Property

        Public ReadOnly Property ExchangeMailboxServerVersion As String
            Get
                Return String.Empty
            End Get
        End Property

    End Class

    Public Class Accounts

        Private ReadOnly _Items As List(Of Account)

        Friend Sub New(ByVal ParamArray Items As Account())
            _Items = New List(Of Account)(Items)
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return _Items.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal Index As Integer) As Account
            Get
                Return _Items(Index - 1)
            End Get
        End Property

    End Class

    Public Class Account

        Friend Sub New(ByVal SmtpAddress As String, ByVal DisplayName As String)
            Me.SmtpAddress = SmtpAddress
            Me.DisplayName = DisplayName
        End Sub

        Public ReadOnly Property SmtpAddress As String
        Public ReadOnly Property DisplayName As String

    End Class

    Public Class Store

        Friend Sub New(ByVal DisplayName As String)
            Me.DisplayName = DisplayName
        End Sub

        Public ReadOnly Property DisplayName As String

    End Class

End Namespace
