Imports System.Reflection

Public Class RibbonTests

    ''' <summary>
    ''' Reads an embedded resource of the add-in assembly as text. An unknown name gives a Nothing
    ''' stream, and the reader constructor then throws.
    ''' </summary>
    Private Shared Function ResourceText(ByVal Name As String) As String
        Using Reader As New StreamReader(GetType(Ribbon1).Assembly.GetManifestResourceStream(Name))
            Return Reader.ReadToEnd()
        End Using
    End Function

    <Fact>
    Public Sub ExplorerShowsTheAddInsButtonsThatOpenTheirDialogs()
        Dim Window As New frmExplorer(Session)
        Dim Bar As RibbonBar

        Window.Show()
        ' Single fails the test unless the window holds exactly one ribbon bar.
        Bar = Window.Controls.OfType(Of RibbonBar)().Single()
        ' Compared in control order, so the buttons must also appear in this sequence.
        Assert.Equal({"E-Mail speichern", "Bereiche", "E-Mail-Domänen", "Persönliche Einstellungen", "Lizenzschlüssel", "Registrierung", "Info", "Systeminfo"},
                     Bar.Controls.Cast(Of Control)().Select(Function(c) c.Text).ToArray())
        ' Only the first part of the version label is checked.
        WithDialog(Of frmInfo)(Sub() CType(Bar.Controls("btnStartInfo"), Button).PerformClick(), Sub(f) Assert.StartsWith("SaveMail Vers.", f.lblVersion.Text))
        Window.Close()
    End Sub

    <Fact>
    Public Sub MarkupFollowsTheWindow()
        ' The explorer and the read window get the same markup. Only the compose window gets the
        ' other resource.
        Assert.Equal(ResourceText("SaveMail.Ribbon_I.xml"), Session.Ribbon.GetCustomUI("Microsoft.Outlook.Explorer"))
        Assert.Equal(ResourceText("SaveMail.Ribbon_I.xml"), Session.Ribbon.GetCustomUI("Microsoft.Outlook.Mail.Read"))
        Assert.Equal(ResourceText("SaveMail.Ribbon_E.xml"), Session.Ribbon.GetCustomUI("Microsoft.Outlook.Mail.Compose"))
    End Sub

End Class
