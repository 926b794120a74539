Imports Microsoft.Office.Interop


''' <summary>
''' Holds the recipient, subject and body until CreateNewMail builds one Outlook mail from them, so
''' these properties must be set before that call.
''' </summary>
Public Class clsNewMail

    Private _Email As String
    Private _Subject As String
    Private _BodyText As String
    Private _HtmlBody As String

    Private _ErrorMessage As String

    Public Property Email As String
        Get
            Return _Email
        End Get
        Set(value As String)
            _Email = value
        End Set
    End Property


    Public Property Subject As String
        Get
            Return _Subject
        End Get
        Set(value As String)
            _Subject = value
        End Set
    End Property


    Public Property BodyText As String
        Get
            Return _BodyText
        End Get
        Set(value As String)
            _BodyText = value
        End Set
    End Property


    Public Property HtmlBody As String
        Get
            Return _HtmlBody
        End Get
        Set(value As String)
            _HtmlBody = value
        End Set
    End Property

    Public ReadOnly Property ErrorMessage As String

        Get
            Return _ErrorMessage
        End Get

    End Property


    Public Sub New()
    End Sub

    ''' <summary>
    ''' HtmlBody takes precedence over BodyText; if neither is set, the body stays empty. By default
    ''' the mail is sent at once. OnlyDisplaying opens it for the user instead. Errors are rethrown
    ''' with only their message.
    ''' </summary>
    Public Sub CreateNewMail(Optional ByVal OnlyDisplaying As Boolean = False)

        Try
            ' A new item is created on every call, so calling twice sends or shows two separate
            ' mails.
            Dim Mail As Outlook.MailItem = Globals.ThisAddIn.Application.CreateItem(Outlook.OlItemType.olMailItem)

            ' The recipient string is passed to To unchanged, with no checking here.
            Mail.To = _Email
            Mail.Subject = _Subject
            ' Only Nothing is tested, so any HtmlBody value, even an empty one, is used instead of
            ' BodyText.
            If Not _HtmlBody Is Nothing Then
                Mail.HTMLBody = _HtmlBody
            Else
                If Not _BodyText Is Nothing Then
                    Mail.Body = _BodyText
                End If
            End If

            If OnlyDisplaying = False Then
                Mail.Send()
            Else
                Mail.Display()
            End If

            Mail = Nothing

        Catch ex As Exception
            ' Only the message survives. The original exception type, stack trace and inner
            ' exception are dropped, so callers receive a plain Exception.
            Throw New Exception(ex.Message)
        End Try

    End Sub

End Class
