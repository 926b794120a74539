' Stands in for Outlook's explorer window: the mail folder's mails and the add-in's ribbon.
Public Class frmExplorer
    Inherits Form

    Private ReadOnly _Session As OutlookSession
    Friend ReadOnly lvwMails As New ListView With {.Dock = DockStyle.Fill, .View = View.Details, .MultiSelect = True, .FullRowSelect = True, .HideSelection = False}

    Public Sub New(ByVal Session As OutlookSession)
        _Session = Session
        Text = Session.Explorer.CurrentFolder.Name & " - Outlook"
        Size = New Size(900, 500)
        lvwMails.Columns.Add("Von", 220)
        lvwMails.Columns.Add("Betreff", 420)
        lvwMails.Columns.Add("Erhalten", 140)
        ' The list is filled once from Session.Mails when the window is built, so mails added
        ' later are not shown, unlike Outlook, whose explorer shows changes to the folder as they
        ' happen.
        For Each Mail As MailItem In Session.Mails
            lvwMails.Items.Add(New ListViewItem(New String() {Mail.SenderName, Mail.Subject, Mail.ReceivedTime.ToString("g")}) With {.Tag = Mail})
        Next
        Controls.Add(lvwMails)
        AddHandler lvwMails.SelectedIndexChanged, AddressOf SelectMails
        AddHandler lvwMails.DoubleClick, AddressOf OpenMail
        AddHandler Session.Application.NewInspector, AddressOf ShowInspector
    End Sub

    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        Controls.Add(New RibbonBar(_Session.Ribbon, "Microsoft.Outlook.Explorer"))
        MyBase.OnLoad(e)
    End Sub

    Protected Overrides Sub OnActivated(ByVal e As EventArgs)
        _Session.Explorer.Activate()
        MyBase.OnActivated(e)
    End Sub

    Protected Overrides Sub OnFormClosed(ByVal e As FormClosedEventArgs)
        RemoveHandler _Session.Application.NewInspector, AddressOf ShowInspector
        MyBase.OnFormClosed(e)
    End Sub

    Private Sub SelectMails(ByVal sender As Object, ByVal e As EventArgs)
        _Session.Explorer.ClearSelection()
        For Each Item As ListViewItem In lvwMails.SelectedItems
            _Session.Explorer.AddToSelection(Item.Tag)
        Next
    End Sub

    Private Sub OpenMail(ByVal sender As Object, ByVal e As EventArgs)
        If lvwMails.SelectedItems.Count > 0 Then CType(lvwMails.SelectedItems(0).Tag, MailItem).Display()
    End Sub

    Private Sub ShowInspector(ByVal Insp As Inspector)
        Dim Window As New frmInspector(_Session, Insp)
        Window.Show()
    End Sub

End Class
