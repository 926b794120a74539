' Stands in for Outlook's inspector window: one mail, read or composed, with the add-in's ribbon.
Public Class frmInspector
    Inherits Form

    Private ReadOnly _Session As OutlookSession
    Private ReadOnly _Inspector As Inspector
    Private ReadOnly _Mail As MailItem

    Public Sub New(ByVal Session As OutlookSession, ByVal Insp As Inspector)
        Dim Header As New TableLayoutPanel With {.Dock = DockStyle.Top, .AutoSize = True, .ColumnCount = 2}

        _Session = Session
        _Inspector = Insp
        _Mail = CType(Insp.CurrentItem, MailItem)
        Text = If(_Mail.Subject, "") & If(_Mail.Sent, " - Nachricht", " - Nachricht (neu)")
        Size = New Size(700, 450)
        AddField(Header, "Von:", If(_Mail.Sent, _Mail.SenderName & " <" & _Mail.SenderEmailAddress & ">", Session.Application.Session.CurrentUser.Address))
        AddField(Header, "An:", _Mail.To)
        AddField(Header, "Betreff:", _Mail.Subject)
        ' Unlike Outlook's inspector, the body is read-only even for a mail being composed, and
        ' only its plain-text body is shown.
        Controls.Add(New TextBox With {.Dock = DockStyle.Fill, .Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Vertical, .Text = _Mail.Body})
        Controls.Add(Header)
        If Not _Mail.Sent Then
            Dim btnSenden As New Button With {.Text = "Senden", .Dock = DockStyle.Top}
            AddHandler btnSenden.Click, AddressOf Senden
            Controls.Add(btnSenden)
        End If
    End Sub

    Private Shared Sub AddField(ByVal Header As TableLayoutPanel, ByVal Label As String, ByVal Value As String)
        Header.Controls.Add(New Label With {.Text = Label, .AutoSize = True})
        Header.Controls.Add(New Label With {.Text = Value, .AutoSize = True})
    End Sub

    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        Controls.Add(New RibbonBar(_Session.Ribbon, If(_Mail.Sent, "Microsoft.Outlook.Mail.Read", "Microsoft.Outlook.Mail.Compose")))
        MyBase.OnLoad(e)
    End Sub

    Protected Overrides Sub OnActivated(ByVal e As EventArgs)
        _Inspector.Activate()
        MyBase.OnActivated(e)
    End Sub

    Protected Overrides Sub OnFormClosed(ByVal e As FormClosedEventArgs)
        _Inspector.Close()
        MyBase.OnFormClosed(e)
    End Sub

    Private Sub Senden(ByVal sender As Object, ByVal e As EventArgs)
        _Mail.Send()
        If _Mail.Sent Then Close()
    End Sub

End Class
