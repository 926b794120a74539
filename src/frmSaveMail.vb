' Provides an Outlook add-in dialog that saves either the open mail or each mail selected in the
' explorer as a Unicode .msg file, its attachments as separate files, or both, into folders taken
' from a configured area ("Bereich"). On load it reads the areas and a domain-to-subfolder list
' from files named in the settings, binds the areas to a combo box, and then picks up the mail or
' mails. Choosing an area copies its settings into private fields. AnalyzeCurrentMail and
' GetDirectory combine those fields with the current mail's addresses or text to fill the folder
' and file name boxes. Saving checks the boxes with CheckBeforeSave, writes the files, and steps
' through the selection with a 1-based index until the last mail closes the form.
Imports Microsoft.Office.Tools.Outlook
Imports Microsoft.Office.Tools
Imports Outlook = Microsoft.Office.Interop.Outlook
Imports System.IO

Public Class frmSaveMail

#Region "Private Consts"

    ''' <summary>
    ''' The three caption pieces build a counter after the form title, e.g. title &amp; " (" &amp; 2
    ''' &amp; " von " &amp; 5 &amp; ")" gives "Title (2 von 5)".
    ''' </summary>
    Private Const _cOpenParenthesis As String = " ("
    Private Const _cCloseParenthesis As String = ")"
    Private Const _cVon As String = " von "
    Private Const _cUnderscore As String = "_"
    ''' <summary>
    ''' Marker in the German message templates that String.Replace swaps for a folder, domain or
    ''' expression; "?" is a second marker used only in the not-found message of
    ''' GetSubDirectoryOfExpression.
    ''' </summary>
    Private Const _cPlaceholder As String = "%"
    Private Const _cPlaceholder2 As String = "?"

#End Region

#Region "Private Types"

    ''' <summary>
    ''' Selects what the single multi-purpose button btnVarious does. GetDirectory and
    ''' CheckBeforeSave set it just before showing the button, so only the last assignment before a
    ''' click counts.
    ''' </summary>
    Private Enum enButtonType
        EmailDomain = 1
        NewDirectoryEmail
        NewDirectoryAttachment
    End Enum

#End Region

#Region "Private Variables"

    ''' <summary>
    ''' Shared error channel between methods. GetDirectory and CheckAttachment clear it on entry,
    ''' GetSubDirectoryOfExpression and CheckAttachment fill it, and their callers read it right
    ''' after the call.
    ''' </summary>
    Private _ErrorMessage As String
    Private _CountSelectedEmails As Integer
    ''' <summary>
    ''' 1-based position in _Selection, matching Outlook collections. It starts at 0 because
    ''' ShowNextMail increments before reading; GetCurrentMail sets it straight to 1.
    ''' </summary>
    Private _IndexCurrentMail As Integer
    Private _Selection As Outlook.Selection
    ''' <summary>
    ''' Nearly every method reads this mail, so it must be set before any folder or file name is
    ''' computed.
    ''' </summary>
    Private _CurrentMail As Outlook.MailItem
    Private _FormCaption As String
    Private _Bereiche As List(Of clsBereich)
    Private _Domains As List(Of clsDomain)
    Private _IDMusterdateiname As Integer
    ''' <summary>
    ''' Kept True while the combo box is bound in Load, so the SelectedIndexChanged raised by
    ''' binding stores the area settings but does not touch _CurrentMail, which is still Nothing
    ''' then.
    ''' </summary>
    Private _StillInitializing As Boolean
    Private _WithEmailDomain As Boolean
    Private _OrdnerEmail As String
    Private _OrdnerAnlage As String
    Private _WithAttachment As Boolean
    Private _EmailWithAttachment As Boolean
    Private _WithEmailDomainAttachment As Boolean
    Private _Ausdruck As String
    Private _FoundExpression As String
    ''' <summary>
    ''' Holds an enSuchbereich value as an integer; 0 when the area gives none or it does not parse.
    ''' </summary>
    Private _Suchbereich As Integer
    Private _ButtonType As enButtonType
    Private _IsDemoVersion As Boolean = True
    Private _CountEMailsToSave As Integer
    Private _OptionAnlage As modDefinitions.enOptionAnlage

#End Region

#Region "Public Properties"

    ''' <summary>
    ''' Set by the caller before the form loads; True reads the explorer selection, False reads the
    ''' mail in the active inspector.
    ''' </summary>
    Public Property OpenedByExplorer As Boolean

#End Region

#Region "Private Event Handlers"

    ''' <summary>
    ''' Step order matters. Areas are bound first, with _StillInitializing guarding the change
    ''' handler, so the area fields already exist when GetSelection or GetCurrentMail calls
    ''' AnalyzeCurrentMail to fill the boxes for the first mail.
    ''' </summary>
    Private Sub frmSaveMail_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim bolReturn As Boolean = True
        Try
            ' Demo and invalid licences both show their text in the status strip; only a valid
            ' licence shows the user's licence information.
            If modDefinitions.pLicenseState = modDefinitions.enLicenseState.Demo OrElse modDefinitions.pLicenseState = modDefinitions.enLicenseState.NotValid Then
                _IsDemoVersion = True
                If modDefinitions.pLicenseState = modDefinitions.enLicenseState.Demo Then
                    WriteStatusText("Demo-Lizenz gültig bis zum " & modDefinitions.pExpirationDate.ToShortDateString)
                Else
                    WriteStatusText(modDefinitions.pLicenseErrorMessage)
                End If
            Else
                _IsDemoVersion = False
                GetLicenseInformationUser()
            End If
            _StillInitializing = True
            _FormCaption = Me.Text
            If GetBereiche() Then
                FillComboboxBereiche()
            End If
            GetDomains()
            _StillInitializing = False
            If Me.OpenedByExplorer Then
                bolReturn = GetSelection()
            Else
                bolReturn = GetCurrentMail()
            End If
            ' With an invalid licence the form still opens and shows the mail, but saving is
            ' disabled and the reason goes into the hint box.
            If bolReturn Then
                PrepareForm()
                If modDefinitions.pLicenseState = modDefinitions.enLicenseState.NotValid Then
                    Me.tboHinweis.Text = modDefinitions.pLicenseErrorMessage
                    Me.btnSave.Enabled = False
                End If
            Else
                ' No usable mail, e.g. the inspector item is not a MailItem, so the form closes at
                ' once.
                Me.Close()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "SaveMail", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmSaveMail_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        My.Settings.Save()
    End Sub

    ''' <summary>
    ''' Mail and attachments are saved in this order. Attachments are written only if the .msg save
    ''' succeeded or was not needed, and the form then moves to the next selected item or closes
    ''' after the last one, e.g. index 3 of 3 closes.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim bolReturn As Boolean = True
        If CheckBeforeSave() Then
            ' The .msg is written for "with e-mail" and "separate" and skipped for "attachment
            ' only"; in the "with e-mail" case the attachments stay inside the .msg file.
            If Me.rdbSaveAttachmentWithEmail.Checked OrElse Me.rdbSaveSeparateAttachments.Checked Then
                bolReturn = SaveMail()
            End If
            If bolReturn Then
                ' Separate files are written for "attachment only" and "separate".
                If Me.rdbSaveOnlyAttachment.Checked OrElse Me.rdbSaveSeparateAttachments.Checked Then
                    SaveAttachment()
                End If
                If _IndexCurrentMail < _CountSelectedEmails Then
                    If ShowNextMail() Then
                        AnalyzeCurrentMail()
                    End If
                Else
                    Me.Close()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Moves on without saving; on the last item the form closes.
    ''' </summary>
    Private Sub btnSkip_Click(sender As Object, e As EventArgs) Handles btnSkip.Click
        If _IndexCurrentMail < _CountSelectedEmails Then
            ShowNextMail()
        Else
            Me.Close()
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The dialog starts in the last subfolder of the e-mail box's folder, or in that folder if it
    ''' has no subfolders, or in C:\ when the box does not hold an existing folder.
    ''' </summary>
    Private Sub btnBrowseDirectoryEmail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowseDirectoryEmail.Click
        Dim strSelectedPath As String
        Dim strLastSubFolder As String
        With Me.fbdOrdner
            .Reset()
            .Description = "Wählen Sie bitte einen Ordner für die E-Mail aus."
            strSelectedPath = GetSelectedPath()
            If Not String.IsNullOrEmpty(strSelectedPath) Then
                strLastSubFolder = GetLastSubFolder(strSelectedPath)
                If String.IsNullOrEmpty(strLastSubFolder) Then
                    .SelectedPath = strSelectedPath
                Else
                    .SelectedPath = strLastSubFolder
                End If
            Else
                .SelectedPath = "C:\"
            End If
            .ShowNewFolderButton = True
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                Me.tboOrdnerEmail.Text = .SelectedPath
            End If
        End With
    End Sub

    ''' <summary>
    ''' Same start-folder rule as the e-mail browse button, and it also starts from the e-mail
    ''' folder box, because GetSelectedPath reads only that box.
    ''' </summary>
    Private Sub btnBrowseDirectoryAttachment_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowseDirectoryAttachment.Click
        Dim strSelectedPath As String
        Dim strLastSubFolder As String
        With Me.fbdOrdner
            .Reset()
            .Description = "Wählen Sie bitte einen Ordner für die Anlage aus."
            strSelectedPath = GetSelectedPath()
            If Not String.IsNullOrEmpty(strSelectedPath) Then
                strLastSubFolder = GetLastSubFolder(strSelectedPath)
                If String.IsNullOrEmpty(strLastSubFolder) Then
                    .SelectedPath = strSelectedPath
                Else
                    .SelectedPath = strLastSubFolder
                End If
            Else
                .SelectedPath = "C:\"
            End If
            .ShowNewFolderButton = True
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                Me.tboOrdnerAnlage.Text = .SelectedPath
            End If
        End With
    End Sub

    ''' <summary>
    ''' Acts on the current _ButtonType. The create-folder cases use the folder path typed in the
    ''' matching box and hide the button once CreateNewDirectory reports success.
    ''' </summary>
    Private Sub btnVariousDomain_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVarious.Click
        Dim strFolderName As String
        Select Case _ButtonType
            Case enButtonType.EmailDomain
                OpenFormEmailDomain()
            Case enButtonType.NewDirectoryEmail
                strFolderName = Me.tboOrdnerEmail.Text
                If CreateNewDirectory(strFolderName) Then
                    Me.tboHinweis.Text = _
                        "Der Ordner %".Replace(_cPlaceholder, Me.tboOrdnerEmail.Text) & _
                        " wurde angelegt."
                    Me.btnVarious.Visible = False
                End If
            Case enButtonType.NewDirectoryAttachment
                strFolderName = Me.tboOrdnerAnlage.Text
                If CreateNewDirectory(strFolderName) Then
                    Me.tboHinweis.Text = _
                        "Der Ordner %".Replace(_cPlaceholder, Me.tboOrdnerAnlage.Text) & _
                        " wurde angelegt."
                    Me.btnVarious.Visible = False
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Copies the chosen area into the private fields that GetDirectory,
    ''' GetFilenameWithoutDirectory and AnalyzeCurrentMail read later.
    ''' </summary>
    Private Sub cboBereich_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboBereich.SelectedIndexChanged
        Dim objBereich As clsBereich
        ' Folders and the button are reset first, so the previous area's values never survive a
        ' change.
        _OrdnerEmail = Nothing
        _OrdnerAnlage = Nothing
        Me.btnVarious.Visible = False
        With Me.cboBereich
            If .Items.Count > 0 Then
                If .SelectedIndex >= 0 Then
                    ' Reset so that a search scope that is empty or does not parse leaves 0.
                    _Suchbereich = 0
                    objBereich = CType(.SelectedItem, clsBereich)
                    _OptionAnlage = objBereich.SaveAnlage
                    _OrdnerEmail = objBereich.Ordner
                    _IDMusterdateiname = objBereich.MusterDateiname
                    ' The area stores flags as numbers; only 1 counts as on, any other value as
                    ' off.
                    If objBereich.EmailDomain = 1 Then
                        _WithEmailDomain = True
                    Else
                        _WithEmailDomain = False
                    End If
                    _Ausdruck = objBereich.Ausdruck
                    If Not String.IsNullOrEmpty(CStr(objBereich.Suchbereich)) Then
                        Int32.TryParse(CStr(objBereich.Suchbereich), _Suchbereich)
                    End If
                    ' _WithAttachment means the attachments get their own folder from the area; an
                    ' unknown option falls back to saving them with the mail.
                    Select Case _OptionAnlage
                        Case modDefinitions.enOptionAnlage.MitEmail
                            _WithAttachment = False
                            rdbSaveAttachmentWithEmail.Checked = True
                        Case modDefinitions.enOptionAnlage.NurAnlage
                            _WithAttachment = True
                            rdbSaveOnlyAttachment.Checked = True
                        Case modDefinitions.enOptionAnlage.AnlageSeparat
                            _WithAttachment = True
                            rdbSaveSeparateAttachments.Checked = True
                        Case Else
                            _WithAttachment = False
                            rdbSaveAttachmentWithEmail.Checked = True
                    End Select
                    If objBereich.EmailDomainAnlage = 1 Then
                        _WithEmailDomainAttachment = True
                    Else
                        _WithEmailDomainAttachment = False
                    End If
                    If Not String.IsNullOrEmpty(objBereich.OrdnerAnlage) Then
                        _OrdnerAnlage = objBereich.OrdnerAnlage
                    Else
                        _OrdnerAnlage = Nothing
                    End If
                    ' Outside initialisation a mail is loaded, so the boxes are recomputed at once
                    ' for the new area.
                    If Not _StillInitializing Then
                        Me.tboOrdnerEmail.Text = GetDirectory(_WithEmailDomain, _OrdnerEmail, True)
                        Me.tboDateiname.Text = GetFilenameWithoutDirectory()
                        If _CurrentMail.Attachments.Count > 0 Then
                            If _WithAttachment Then
                                ' Passing 0 for MitCheckAusdruck skips the expression branch, so
                                ' the attachment folder comes only from the base folder or the
                                ' domain.
                                Me.tboOrdnerAnlage.Text = GetDirectory(_WithEmailDomainAttachment, _OrdnerAnlage, False, 0)
                            Else
                                ' When attachments go with the mail they share its folder, so the
                                ' attachment box mirrors the e-mail box.
                                Me.tboOrdnerAnlage.Text = Me.tboOrdnerEmail.Text
                            End If
                        Else
                            Me.tboOrdnerAnlage.Text = Nothing
                        End If
                    End If
                End If
            End If
        End With
    End Sub
#End Region

#Region "Private Methods"

    ''' <summary>
    ''' From the explorer, saving needs at least one selected item, and Skip appears only when there
    ''' is more than one.
    ''' </summary>
    Private Sub PrepareForm()
        If Me.OpenedByExplorer Then
            Me.btnSave.Enabled = (_CountSelectedEmails > 0)
            Me.btnSkip.Visible = (_CountSelectedEmails > 1)
        Else
            Me.btnSave.Enabled = True
        End If
    End Sub

    Private Sub SetDefaults()

    End Sub

    ''' <summary>
    ''' Caches the explorer selection and its count, then loads the first item through ShowNextMail
    ''' (index 0 becomes 1). An empty selection returns True, and PrepareForm then disables saving.
    ''' </summary>
    Private Function GetSelection() As Boolean
        Dim bolReturn As Boolean = True
        Dim objExplorer As Outlook.Explorer
        objExplorer = Globals.ThisAddIn.Application.ActiveExplorer
        _Selection = objExplorer.Selection
        _CountSelectedEmails = objExplorer.Selection.Count
        If _CountSelectedEmails > 0 Then
            bolReturn = ShowNextMail()
        End If
        Return bolReturn
    End Function

    ''' <summary>
    ''' Any failure, such as no open inspector or an item that cannot be cast to MailItem, shows the
    ''' message and returns False so Load closes the form.
    ''' </summary>
    Private Function GetCurrentMail() As Boolean
        Dim bolReturn As Boolean = True
        Try
            _CurrentMail = CType(Globals.ThisAddIn.Application.ActiveInspector.CurrentItem, Outlook.MailItem)
            _IndexCurrentMail = 1
            AnalyzeCurrentMail()
        Catch ex As System.Exception
            bolReturn = False
            MessageBox.Show(ex.Message, "SaveMail", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
        Return bolReturn
    End Function


    ''' <summary>
    ''' The path of the area file comes from the "Konfiguration" setting. The result is False when
    ''' that setting is empty, the file is missing or it cannot be read, and the combo box then
    ''' stays unfilled.
    ''' </summary>
    Private Function GetBereiche() As Boolean
        Dim bolReturn As Boolean
        Dim strFilename As String = Nothing
        strFilename = clsFunctions.GetVBSettings("Konfiguration")
        If Not String.IsNullOrEmpty(strFilename) Then
            If clsFunctions.ExistsFile(strFilename) Then
                bolReturn = GetContents(strFilename)
            End If
        End If
        Return bolReturn
    End Function

    ''' <summary>
    ''' _Bereiche is replaced only when the file parses; on failure the parser's message is shown
    ''' and the old list stays.
    ''' </summary>
    Private Function GetContents(Filename As String) As Boolean
        Dim bolReturn As Boolean
        Dim objFile As clsConfigurationFile
        objFile = New clsConfigurationFile(Filename)
        If Not objFile.GetBereiche Then
            MessageBox.Show(objFile.ErrorMessage, "SaveMail", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            _Bereiche = objFile.Bereiche
            bolReturn = True
        End If
        objFile = Nothing
        Return bolReturn
    End Function

    ''' <summary>
    ''' Also called again after the domain dialog reports a change, to reload the list. A failed or
    ''' missing file keeps the previous list, and sorting uses clsDomain's default comparison.
    ''' </summary>
    Private Sub GetDomains()
        Dim strFilename As String = Nothing
        strFilename = clsFunctions.GetVBSettings("Domains")
        If Not String.IsNullOrEmpty(strFilename) Then
            If clsFunctions.ExistsFile(strFilename) Then
                GetDomainNamesFromFile(strFilename)
            End If
        End If
        If _Domains IsNot Nothing Then
            _Domains.Sort()
        End If
    End Sub

    Private Function GetDomainNamesFromFile(Filename As String) As Boolean
        Dim bolReturn As Boolean
        Dim objFile As clsDomainFile
        objFile = New clsDomainFile(Filename)
        If Not objFile.GetDomains Then
            MessageBox.Show(objFile.ErrorMessage, "SaveMail", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            _Domains = objFile.Domains
            bolReturn = True
        End If
        objFile = Nothing
        Return bolReturn
    End Function

    ''' <summary>
    ''' Setting DataSource and SelectedIndex raises SelectedIndexChanged, so the first area's
    ''' settings are applied here without a separate call.
    ''' </summary>
    Private Sub FillComboboxBereiche()
        With Me.cboBereich
            .DataSource = _Bereiche
            .DisplayMember = "Bereichsname"
            .ValueMember = "Bereichsname"
            If .Items.Count > 0 Then
                .SelectedIndex = 0
            End If
        End With
    End Sub

    ''' <summary>
    ''' The index is raised before the item is read. When the item is not a mail, the function
    ''' returns False but keeps the raised index, so the next Save or Skip moves past that item; the
    ''' hint message appears only for a single selection.
    ''' </summary>
    Private Function ShowNextMail() As Boolean
        Dim bolReturn As Boolean = True
        _IndexCurrentMail += 1
        If _Selection(_IndexCurrentMail).Class = Outlook.OlObjectClass.olMail Then
            _CurrentMail = _Selection(_IndexCurrentMail)
            AnalyzeCurrentMail()
        Else
            bolReturn = False
            If _CountSelectedEmails = 1 Then
                MessageBox.Show("Markieren Sie zunächst eine E-Mail.", "SaveMail", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If
        Return bolReturn
    End Function

    ''' <summary>
    ''' Attachment controls are enabled only when the mail has attachments. Without attachments the
    ''' option falls back to "with e-mail", so btnSave_Click writes the .msg.
    ''' </summary>
    Private Function AnalyzeCurrentMail() As Boolean
        Dim bolReturn As Boolean = True
        _EmailWithAttachment = _CurrentMail.Attachments.Count > 0
        Me.gboOptions.Enabled = _EmailWithAttachment
        Me.tboOrdnerAnlage.Enabled = _EmailWithAttachment
        Me.btnBrowseDirectoryAttachment.Enabled = _EmailWithAttachment
        If Not _EmailWithAttachment Then
            Me.tboOrdnerAnlage.Text = Nothing
            rdbSaveAttachmentWithEmail.Checked = True
        Else
            Select Case _OptionAnlage
                Case modDefinitions.enOptionAnlage.MitEmail
                    rdbSaveAttachmentWithEmail.Checked = True
                Case modDefinitions.enOptionAnlage.NurAnlage
                    rdbSaveOnlyAttachment.Checked = True
                Case modDefinitions.enOptionAnlage.AnlageSeparat
                    rdbSaveSeparateAttachments.Checked = True
                Case Else
                    rdbSaveAttachmentWithEmail.Checked = True
            End Select
        End If

        ' The first mail sets both folder boxes. For later mails the e-mail folder is computed
        ' again only when it depends on the mail, through the domain or the area's expression.
        ' Otherwise the box keeps its text, so a folder chosen by hand carries over to the next mail.
        If _IndexCurrentMail = 1 Then
            Me.tboOrdnerEmail.Text = GetDirectory(_WithEmailDomain, _OrdnerEmail, True)
            If _EmailWithAttachment Then
                If _WithAttachment Then
                    Me.tboOrdnerAnlage.Text = GetDirectory(_WithEmailDomainAttachment, _OrdnerAnlage, False, 0)
                Else
                    Me.tboOrdnerAnlage.Text = Me.tboOrdnerEmail.Text
                End If
            End If
        Else
            If _WithEmailDomain OrElse Not String.IsNullOrEmpty(_Ausdruck) Then
                Me.tboOrdnerEmail.Text = GetDirectory(_WithEmailDomain, _OrdnerEmail, True)
            End If
            If _EmailWithAttachment Then
                If _WithAttachment Then
                    Me.tboOrdnerAnlage.Text = GetDirectory(_WithEmailDomainAttachment, _OrdnerAnlage, False, 0)
                Else
                    Me.tboOrdnerAnlage.Text = Me.tboOrdnerEmail.Text
                End If
            End If
        End If
        Me.tboDateiname.Text = GetFilenameWithoutDirectory()
        ' The counter in the caption appears only for a multi-item selection, e.g. the second of
        ' five mails.
        If _CountSelectedEmails > 1 Then
            Me.Text = _FormCaption _
                & _cOpenParenthesis & _IndexCurrentMail.ToString & _cVon & _CountSelectedEmails.ToString & _cCloseParenthesis
        End If

        Return bolReturn
    End Function

    ''' <summary>
    ''' File name parts are received time, underscore, an address for pattern 3 only, then the
    ''' cleaned subject and ".msg". Pattern 1 and unknown IDs use yyyy-MM-dd; patterns 2 and 3 add
    ''' -HH-mm, giving for pattern 3 "&lt;yyyy-MM-dd-HH-mm&gt;_&lt;address&gt;_&lt;subject&gt;.msg".
    ''' </summary>
    Private Function GetFilenameWithoutDirectory() As String
        Dim strReturn As String = Nothing
        Dim strDateFormat As String
        Select Case _IDMusterdateiname
            Case 1
                strDateFormat = "yyyy-MM-dd"
            Case 2
                strDateFormat = "yyyy-MM-dd-HH-mm"
            Case 3
                strDateFormat = "yyyy-MM-dd-HH-mm"
            Case Else
                strDateFormat = "yyyy-MM-dd"
        End Select
        strReturn = _CurrentMail.ReceivedTime.ToString(strDateFormat) & _cUnderscore
        If _IDMusterdateiname = 3 Then
            ' A mail without EntryID, or one whose sender name matches the current Outlook user
            ' (case-insensitive), is treated as outgoing and named after the recipient; any other
            ' mail is named after the sender.
            If String.IsNullOrEmpty(_CurrentMail.EntryID) Then
                strReturn &= clsFunctions.GetSmtpEmailAddressOfRecipient(_CurrentMail) & _cUnderscore
            Else
                If String.Compare(_CurrentMail.SenderName, clsFunctions.GetCurrentOutlookUserName, True) = 0 Then
                    strReturn &= clsFunctions.GetSmtpEmailAddressOfRecipient(_CurrentMail) & _cUnderscore
                Else
                    strReturn &= clsFunctions.GetSmtpEmailAddressOfSender(_CurrentMail) & _cUnderscore
                End If
            End If
        End If
        ' An empty subject is replaced by the word "Mail", so the name never ends in a bare
        ' underscore.
        If Not String.IsNullOrEmpty(_CurrentMail.Subject) Then
            strReturn &= clsFunctions.ReplaceNotAllowedCharacters(_CurrentMail.Subject)
        Else
            strReturn &= "Mail"
        End If
        Return strReturn & ".msg"
    End Function

    ''' <summary>
    ''' Returns Ordner unchanged unless a subfolder can be found through the mail's domain or, only
    ''' when MitCheckAusdruck is -1 and the area has an expression, through that expression. Every
    ''' failure also writes a hint and may show btnVarious. The result is then checked on disk only
    ''' if no earlier message was produced.
    ''' </summary>
    Private Function GetDirectory(WithEmailDomain As Boolean, Ordner As String, IsOrdnerEmail As Boolean, Optional MitCheckAusdruck As Integer = -1) As String
        Dim strReturn As String = Nothing
        Dim strEmailDomain As String = Nothing
        Dim strDirectorySub As String = Nothing
        Dim strMessage As String = Nothing
        Dim strOwnEmailAddress As String = Nothing

        strReturn = Ordner

        _ErrorMessage = Nothing

        If WithEmailDomain Then
            'Ordner soll mit der Subdirectory der E-Mail-Domäne bestimmt werden.
            strOwnEmailAddress = clsFunctions.GetCurrentOutlookUserAddress()
            ' If one of the recipient addresses is the user's own, the mail counts as received and
            ' the sender's domain decides. Otherwise the first recipient's domain decides, and
            ' only for user or remote-user entries; other display types leave the domain empty.
            If IsOwnEmailAddressAsRecipient(strOwnEmailAddress, _CurrentMail.Recipients) Then
                'Es existiert mindestens eine Adresse als Empfänger wie die eigene Adresse.
                'Die e-Mail-Domaine des Senders wird ermittelt.
                strEmailDomain = clsFunctions.GetEmailDomainFromSenderEmailAddress(_CurrentMail.SenderEmailType, _CurrentMail.SenderEmailAddress)
            Else
                If _CurrentMail.Recipients(1).DisplayType = Outlook.OlDisplayType.olUser Then
                    strEmailDomain = clsFunctions.GetEmailDomainFromEmailAddress(_CurrentMail.Recipients(1).Address)
                ElseIf _CurrentMail.Recipients(1).DisplayType = Outlook.OlDisplayType.olRemoteUser Then
                    strEmailDomain = clsFunctions.GetEmailDomainFromEmailAddress(_CurrentMail.Recipients(1).Address)
                End If
            End If
            If Not String.IsNullOrEmpty(strEmailDomain) Then
                'Mit der E-Mail-Domaine wird die subdirectory ermittelt.
                strDirectorySub = GetSubDirectoryOfEmailDomain(strEmailDomain)
                If Not String.IsNullOrEmpty(strDirectorySub) Then
                    'Mit der subdirectory wird der Ordner ermittelt.
                    If Not String.IsNullOrEmpty(Ordner) Then
                        strReturn = clsFunctions.GetDirectoryFilename(Ordner, strDirectorySub)
                        If String.IsNullOrEmpty(strReturn) Then
                            strMessage = "Der Ordner für die E-Mail konnte nicht ermittelt werden."
                        End If
                    Else
                        'Der Ordner ist ein leerer String und enthält keinen gültigen Wert.
                        strMessage = "Der Ordner für die E-Mail konnte nicht ermittelt werden."
                    End If
                Else
                    'subdirectory konnte nicht ermittelt werden.
                    strMessage = "Der E-Mail-Domäne %".Replace(_cPlaceholder, strEmailDomain) & " wurde kein Unterordner zugeordnet."
                    ' The domain has no entry in the domain list, so the button offers to open the
                    ' domain form.
                    _ButtonType = enButtonType.EmailDomain
                    ShowButtonVarious()
                End If
            Else
                'Die e-Mail Domaine konnte nicht ermittelt werden.
                strMessage = "Die E-Mail-Domäne konnte nicht ermittelt werden."
            End If
        ElseIf MitCheckAusdruck = -1 AndAlso Not String.IsNullOrEmpty(_Ausdruck) Then
            'Die Domaine soll nicht berücksichtigt werden.
            'Ordner soll mit der Subdirectory im Ausdruck bestimmt werden.
            strDirectorySub = GetSubDirectoryOfExpression()
            ' This branch always builds on the area's e-mail folder (_OrdnerEmail), not on the
            ' Ordner argument.
            If Not String.IsNullOrEmpty(strDirectorySub) Then
                If Not String.IsNullOrEmpty(_OrdnerEmail) Then
                    strReturn = clsFunctions.GetDirectoryFilename(_OrdnerEmail, strDirectorySub)
                    If String.IsNullOrEmpty(strReturn) Then
                        strMessage = "Der Ordner für die E-Mail konnte nicht ermittelt werden."
                    End If
                Else
                    strMessage = "Der Ordner für die E-Mail konnte nicht ermittelt werden."
                End If
            Else
                ' A message left by GetSubDirectoryOfExpression, such as the scope-specific
                ' not-found text, wins over the generic one.
                If Not String.IsNullOrEmpty(_ErrorMessage) Then
                    strMessage = _ErrorMessage
                Else
                    strMessage = "Für den Ausdruck %".Replace(_cPlaceholder, _FoundExpression) & " wurde kein Unterordner gefunden."
                End If
            End If
        End If

        ' The existence check runs only when the folder was found without a problem. A missing
        ' folder offers creation for the box named by IsOrdnerEmail.
        If Not String.IsNullOrEmpty(strReturn) Then
            If String.IsNullOrEmpty(strMessage) Then
                If Not clsFunctions.ExistsDirectory(strReturn) Then
                    strMessage = "Der Ordner %".Replace(_cPlaceholder, strReturn) & " existiert nicht bzw. Sie haben keinen Zugriff."
                    If IsOrdnerEmail Then
                        _ButtonType = enButtonType.NewDirectoryEmail
                    Else
                        _ButtonType = enButtonType.NewDirectoryAttachment
                    End If
                    ShowButtonVarious()
                End If
            End If
        End If

        ' The hint box ends up holding only this call's message, and Nothing clears it. When the
        ' e-mail and attachment folders are computed one after the other, the later call decides
        ' what is shown.
        With Me.tboHinweis
            If .TextLength > 0 Then
                .Text &= System.Environment.NewLine
            End If
            .Text = strMessage
        End With

        Return strReturn

    End Function

    ''' <summary>
    ''' Checks run as a chain, and the first failure leaves its message. The result is True only
    ''' when the folders exist, the name is non-empty, the combined path has at most 256 characters,
    ''' and the file is new or the user agrees to overwrite it. Answering No returns False without a
    ''' message.
    ''' </summary>
    Private Function CheckBeforeSave() As Boolean
        Dim bolReturn As Boolean
        Dim strMessage As String = Nothing
        Dim strNewFilename As String = Nothing

        If Not Me.rdbSaveOnlyAttachment.Checked Then
            If Me.tboOrdnerEmail.TextLength > 0 Then
                If clsFunctions.ExistsDirectory(Me.tboOrdnerEmail.Text) Then
                    If CheckAttachment() Then
                        If Me.tboDateiname.TextLength > 0 Then
                            strNewFilename = clsFunctions.GetDirectoryFilename(Me.tboOrdnerEmail.Text, Me.tboDateiname.Text)
                            If Not String.IsNullOrEmpty(strNewFilename) Then
                                If strNewFilename.Length <= 256 Then
                                    If clsFunctions.ExistsFile(strNewFilename) Then
                                        If clsFunctions.AskUserYesNo("Die Datei " & strNewFilename & " existiert bereits. " & System.Environment.NewLine & "Möchten Sie die Datei überschreiben?") = Windows.Forms.DialogResult.Yes Then
                                            bolReturn = True
                                        End If
                                    Else
                                        bolReturn = True
                                    End If
                                Else
                                    strMessage = "Die max. Länge von " & (256).ToString & " Zeichen für Pfad und Dateinamen ist überschritten."
                                End If
                            Else
                                strMessage = "Der Dateiname konnte nicht gebildet werden. Möglicherweise sind unzulässige Zeichen vorhanden."
                            End If
                        Else
                            strMessage = "Geben Sie bitte den Dateinamen an."
                        End If
                    Else
                        ' CheckAttachment failed; its reason is in _ErrorMessage.
                        strMessage = _ErrorMessage
                    End If
                Else
                    strMessage = "Der eingegebene Ordner für die E-Mail existiert nicht."
                    ' The typed folder does not exist, so the button switches to creating the
                    ' e-mail folder.
                    _ButtonType = enButtonType.NewDirectoryEmail
                    ShowButtonVarious()
                End If
            Else
                strMessage = "Geben Sie bitte einen Ordner für die E-Mail an."
            End If
        Else
            ' With "attachment only" no .msg is written, so only the attachment folder is checked.
            bolReturn = CheckAttachment()
        End If

        If Not String.IsNullOrEmpty(strMessage) Then
            Me.tboHinweis.Text = strMessage
        End If

        Return bolReturn
    End Function

    ''' <summary>
    ''' The attachment folder matters only when the mail has attachments and they are saved as
    ''' separate files; in every other case the check passes.
    ''' </summary>
    Private Function CheckAttachment() As Boolean

        Dim bolReturn As Boolean = True

        _ErrorMessage = Nothing

        If _CurrentMail.Attachments.Count > 0 Then
            If Me.rdbSaveOnlyAttachment.Checked OrElse Me.rdbSaveSeparateAttachments.Checked Then
                If Me.tboOrdnerAnlage.TextLength > 0 Then
                    If Not clsFunctions.ExistsDirectory(Me.tboOrdnerAnlage.Text) Then
                        _ErrorMessage = "Der eingegebene Ordner für die Anlagen existiert nicht."
                    End If
                Else
                    _ErrorMessage = "Geben Sie bitte einen Ordner für die Anlagen an."
                End If
            End If
        End If

        If Not String.IsNullOrEmpty(_ErrorMessage) Then
            bolReturn = False
        End If

        Return bolReturn
    End Function

    ''' <summary>
    ''' Any exception from SaveAs is shown and returns False, which keeps btnSave_Click from saving
    ''' attachments or advancing.
    ''' </summary>
    Private Function SaveMail() As Boolean
        Dim bolReturn As Boolean
        Dim strNewFilename As String

        Try
            strNewFilename = Path.Combine(Me.tboOrdnerEmail.Text, Me.tboDateiname.Text)
            _CurrentMail.SaveAs(strNewFilename, Outlook.OlSaveAsType.olMSGUnicode)
            bolReturn = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "SaveMail", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

        Return bolReturn
    End Function

    ''' <summary>
    ''' Each attachment is saved under its own FileName in the attachment box folder. For an
    ''' existing file, No skips just that attachment and Cancel stops the rest. A failed save is
    ''' reported, the loop goes on, and the result becomes False.
    ''' </summary>
    Private Function SaveAttachment() As Boolean
        Dim bolReturn As Boolean = True
        Dim strNewFilename As String
        Dim bolSave As Boolean
        If _CurrentMail.Attachments.Count > 0 Then
            For Each objAttachment As Outlook.Attachment In _CurrentMail.Attachments
                bolSave = False
                strNewFilename = clsFunctions.GetDirectoryFilename(Me.tboOrdnerAnlage.Text, objAttachment.FileName)
                If Not String.IsNullOrEmpty(strNewFilename) Then
                    If clsFunctions.ExistsFile(strNewFilename) Then
                        Select Case clsFunctions.AskUserYesNoCancel("Die Datei " & strNewFilename & " existiert bereits." & System.Environment.NewLine & "Möchten Sie die Datei überschreiben?")
                            Case Windows.Forms.DialogResult.Yes
                                bolSave = True
                            Case Windows.Forms.DialogResult.Cancel
                                Exit For
                        End Select
                    Else
                        bolSave = True
                    End If
                Else
                    bolSave = False
                End If
                If bolSave Then
                    Try
                        objAttachment.SaveAsFile(strNewFilename)
                    Catch ex As Exception
                        bolReturn = False
                        MessageBox.Show(ex.Message, "SaveMail", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End Try
                End If
            Next
        End If
        Return bolReturn
    End Function

    ''' <summary>
    ''' Returns the e-mail box text only when it names an existing folder; otherwise Nothing, and
    ''' the browse handlers fall back to C:\.
    ''' </summary>
    Private Function GetSelectedPath() As String
        Dim strReturn As String = Nothing
        If Me.tboOrdnerEmail.TextLength > 0 Then
            If clsFunctions.ExistsDirectory(Me.tboOrdnerEmail.Text) Then
                strReturn = Me.tboOrdnerEmail.Text
            End If
        End If
        Return strReturn
    End Function

    ''' <summary>
    ''' Domains are compared case-insensitively and the first match in list order wins. The result
    ''' is Nothing when no list was loaded or no entry matches.
    ''' </summary>
    Private Function GetSubDirectoryOfEmailDomain(EmailDomain As String) As String
        Dim strReturn As String = Nothing
        If _Domains IsNot Nothing Then
            For Each objDomain As clsDomain In _Domains
                If String.Compare(objDomain.DomainName, EmailDomain, True) = 0 Then
                    strReturn = objDomain.Ordner
                    Exit For
                End If
            Next
        End If
        Return strReturn
    End Function

    ''' <summary>
    ''' Finds the area's expression in the parts of the mail given by _Suchbereich, then looks for a
    ''' subfolder of the area's e-mail folder that matches the found text. Messages go to
    ''' _ErrorMessage, and any exception leaves the result Nothing.
    ''' </summary>
    Private Function GetSubDirectoryOfExpression() As String
        Dim strReturn As String = Nothing
        Dim objFindExpression As clsFindExpression
        Dim objFindSubdirectory As clsFindSubdirectory
        Dim strScope As String = Nothing
        Try
            Dim lstAttachments As List(Of String)
            objFindExpression = New clsFindExpression
            objFindExpression.EmailSubject = _CurrentMail.Subject
            objFindExpression.EmailText = _CurrentMail.Body
            objFindExpression.Expression = _Ausdruck
            objFindExpression.Suchbereich = _Suchbereich
            ' Attachment names are passed only when the scope covers attachments;
            ' GetListOfAttachments gives Nothing for none, and the property is then left unset.
            If _Suchbereich = enSuchbereich.Dateianhang OrElse _Suchbereich = enSuchbereich.BetreffAndEmailTextAndDateianhang Then
                lstAttachments = GetListOfAttachments()
                If lstAttachments IsNot Nothing Then
                    objFindExpression.Attachments = lstAttachments
                End If
            End If
            _FoundExpression = objFindExpression.GetExpression
            ' Several hits still return the first result; only a warning is stored.
            If objFindExpression.CountExpressions > 1 Then
                _ErrorMessage = "Es gibt mehrere Fundstellen für den Ausdruck %".Replace(_cPlaceholder, _FoundExpression) & "."
            End If
            objFindExpression = Nothing
            If Not String.IsNullOrEmpty(_FoundExpression) Then
                objFindSubdirectory = New clsFindSubdirectory(_OrdnerEmail)
                objFindSubdirectory.Expression = _FoundExpression
                strReturn = objFindSubdirectory.GetDirectoryName
                If objFindSubdirectory.CountDirectories > 1 Then
                    _ErrorMessage = "Es gibt mehrere Unterordner für den Ausdruck %".Replace(_cPlaceholder, _FoundExpression) & "."
                End If
            Else
                Select Case _Suchbereich
                    Case enSuchbereich.Betreff
                        strScope = "im Betreff nicht"
                    Case enSuchbereich.EmailText
                        strScope = "im Text der E-Mail nicht"
                    Case enSuchbereich.BetreffAndEmailText
                        strScope = "weder im Betreff noch im Text der E-Mail"
                    Case enSuchbereich.Dateianhang
                        strScope = "im Dateianhang nicht"
                    Case enSuchbereich.BetreffAndEmailTextAndDateianhang
                        strScope = "weder im Betreff, im Text der E-Mail noch im Dateianhang"
                End Select
                ' The template gets the expression for "%" and the scope phrase for "?". For
                ' example, scope Betreff gives "... wurde im Betreff nicht gefunden."; a scope
                ' outside the listed cases leaves strScope Nothing, and Replace then just removes
                ' the "?".
                _ErrorMessage = "Ein Muster für den Ausdruck % wurde ? gefunden."
                _ErrorMessage = _ErrorMessage.Replace(_cPlaceholder, _Ausdruck)
                _ErrorMessage = _ErrorMessage.Replace(_cPlaceholder2, strScope)
            End If
        Catch ex As Exception
        End Try
        Return strReturn
    End Function

    ''' <summary>
    ''' The domain form is prefilled with the sender's domain. Only a Yes result reloads the domain
    ''' list and recomputes the folders; the attachment folder is recomputed only when attachments
    ''' have their own folder.
    ''' </summary>
    Private Sub OpenFormEmailDomain()
        Dim objEmailDomain As frmDomain = New frmDomain
        Dim dlgResult As DialogResult
        objEmailDomain.DomainName = clsFunctions.GetEmailDomainFromSenderEmailAddress(_CurrentMail.SenderEmailType, _CurrentMail.SenderEmailAddress)
        dlgResult = objEmailDomain.ShowDialog()
        If dlgResult = DialogResult.Yes Then
            GetDomains()
            Me.tboOrdnerEmail.Text = GetDirectory(_WithEmailDomain, _OrdnerEmail, True)
            If _WithAttachment Then
                Me.tboOrdnerAnlage.Text = GetDirectory(_WithEmailDomainAttachment, _OrdnerAnlage, False, 0)
            End If
            Me.btnVarious.Visible = False
        End If
        objEmailDomain.Dispose()
    End Sub

    ''' <summary>
    ''' Shows the button and sets its tooltip and icon for the current _ButtonType.
    ''' </summary>
    Private Sub ShowButtonVarious()
        Me.btnVarious.Visible = True
        Select Case _ButtonType
            Case enButtonType.EmailDomain
                Me.ttEmail.SetToolTip(Me.btnVarious, "E-Mail-Domäne verwalten")
                Me.btnVarious.Image = My.Resources.Resources.symbol_at_16
            Case enButtonType.NewDirectoryEmail
                Me.ttEmail.SetToolTip(Me.btnVarious, "neuen Ordner für E-Mail anlegen")
                Me.btnVarious.Image = My.Resources.Resources.folder_add_16
            Case enButtonType.NewDirectoryAttachment
                Me.ttEmail.SetToolTip(Me.btnVarious, "neuen Ordner für Anlagen anlegen")
                Me.btnVarious.Image = My.Resources.Resources.folder_add_16
        End Select
    End Sub

    ''' <summary>
    ''' Success is whatever clsFunctions.DirectoryExists returns for the non-empty path. On True the
    ''' caller reports the folder as created, and exceptions are shown and give False.
    ''' </summary>
    Private Function CreateNewDirectory(Basisordner As String) As Boolean
        Dim bolReturn As Boolean
        If Not String.IsNullOrEmpty(Basisordner) Then

            Try
                bolReturn = clsFunctions.DirectoryExists(Basisordner)
            Catch ex As Exception
                MessageBox.Show(ex.Message, "SaveMail", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try

        End If
        Return bolReturn
    End Function

    ''' <summary>
    ''' Returns names in Outlook's 1-based order, or Nothing rather than an empty list when there
    ''' are no attachments.
    ''' </summary>
    Private Function GetListOfAttachments() As List(Of String)
        Dim lstReturn As List(Of String) = Nothing
        If _CurrentMail.Attachments.Count > 0 Then
            lstReturn = New List(Of String)
            For i As Integer = 1 To _CurrentMail.Attachments.Count
                lstReturn.Add(_CurrentMail.Attachments(i).FileName)
            Next
        End If
        Return lstReturn
    End Function

    ''' <summary>
    ''' Compares the whole address case-insensitively against each recipient's Address and stops at
    ''' the first match; no recipients gives False.
    ''' </summary>
    Private Function IsOwnEmailAddressAsRecipient(OwnEmailAddress As String, Recipients As Outlook.Recipients) As Boolean
        Dim bolReturn As Boolean
        For i As Integer = 1 To Recipients.Count
            If String.Compare(OwnEmailAddress, Recipients(i).Address, True) = 0 Then
                bolReturn = True
                Exit For
            End If
        Next
        Return bolReturn
    End Function

    Private Sub GetLicenseInformation()
        Dim clsLicense As clsCheckLicense
        clsLicense = New clsCheckLicense()
        clsLicense.GetLicenseInformation()
        WriteStatusText(clsLicense.LicenseInfo)
        clsLicense = Nothing
    End Sub

    ''' <summary>
    ''' Status strip text for a valid licence, taken from clsFunctions.
    ''' </summary>
    Private Sub GetLicenseInformationUser()
        WriteStatusText(clsFunctions.GetLicenseInformationUser)
    End Sub

    ''' <summary>
    ''' Picks the demo wording by count: 0 or below says nothing is left, 1 uses the singular, and
    ''' e.g. 5 fills "%" to read "noch 5 E-Mails".
    ''' </summary>
    Private Sub UpdateStatusText()
        Dim strMessage As String = Nothing
        Select Case _CountEMailsToSave
            Case Is <= 0
                strMessage = "Demo-Version: Sie können keine E-Mails mehr speichern."
            Case 1
                strMessage = "Demo-Version: Sie können noch eine E-Mail speichern."
            Case Else
                strMessage = "Demo-Version: Sie können noch % E-Mails speichern.".Replace(_cPlaceholder, _CountEMailsToSave.ToString)
        End Select
        WriteStatusText(strMessage)
    End Sub

    Private Sub WriteStatusText(ByVal StatusText As String)
        Me.tsslStatus.Text = StatusText
    End Sub

    ''' <summary>
    ''' Returns the last entry in the order GetDirectories yields the top-level subfolders, not by
    ''' name or date. No subfolders, a missing folder or an exception gives Nothing, so the caller
    ''' uses the folder itself.
    ''' </summary>
    Private Function GetLastSubFolder(Folder As String) As String
        Dim strReturn As String = Nothing
        Dim objDirectorySelect As DirectoryInfo
        Dim dirSub As IO.DirectoryInfo()
        Try
            If clsFunctions.ExistsDirectory(Folder) Then
                objDirectorySelect = New DirectoryInfo(Folder)
                dirSub = objDirectorySelect.GetDirectories("*", SearchOption.TopDirectoryOnly)
                If dirSub IsNot Nothing AndAlso dirSub.Count > 0 Then
                    strReturn = dirSub(dirSub.Count - 1).FullName
                End If
            End If
        Catch ex As Exception

        End Try

        Return strReturn
    End Function

#End Region

End Class
