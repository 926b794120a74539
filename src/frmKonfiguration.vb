''' <summary>
''' Lets the user maintain the list of areas (clsBereich) stored in SaveMail.txt. Each area has a
''' name, a mail folder, a file-name pattern, subfolder options and an attachment mode. On load the
''' form builds the fixed pattern and search-range lists, reads the areas from the file whose path
''' is kept in the setting Konfiguration, and binds all three lists to the controls. Selecting an
''' area copies it into the edit controls and switches to edit mode. Save validates, then adds or
''' changes the area in _Bereiche, sorts, rewrites the whole file and returns to new-record mode.
''' Delete and loading another file take the same rewrite-and-rebind path, and _NewRecord decides
''' between add and change.
''' </summary>
Public Class frmKonfiguration
	''' <summary>
	''' Name and mail folder of the area created when no configuration could be read.
	''' </summary>
	Private Const _cStandard As String = "Standard"
	Private Const _cDefaultDirectory As String = "C:\"
	Private Const _cPlaceholder As String = "%"
	Private Const _cNewRecord As String = "Neuen Bereich hinzufügen"
	Private Const _cEditRecord As String = "Bereich ändern"
	''' <summary>
	''' The three pattern texts are shown in cboMusterDateiname; only their IDs 1 to 3 from
	''' GetMusterDateinamen are stored per area.
	''' </summary>
	Private Const _cDefaultMusterDateiname As String = "jjjj-mm-tt_Betreff"
	Private Const _cMusterDateiname2 As String = "jjjj-mm-tt-hh-mm_Betreff"
	Private Const _cMusterDateiname3 As String = "jjjj-mm-tt-hh-mm_Absenderadresse_Betreff"
	Private Const _cSuchbereich1 As String = "Betreff der E-Mail"
	Private Const _cSuchbereich2 As String = "Text der E-Mail"
	Private Const _cSuchbereich3 As String = "Betreff oder Text der E-Mail"
	Private Const _cSuchbereich4 As String = "Dateianhang"
	Private Const _cSuchbereich5 As String = "Betreff, Text der E-Mail oder Dateianhang"
	''' <summary>
	''' Carries the reason for a failed expression check from CheckSucheAusdruck and CheckAusdruck
	''' to CheckBereich, which shows it.
	''' </summary>
	Private _ErrorMessage As String
	''' <summary>
	''' Set to True whenever the configuration or its folder was changed or newly created.
	''' </summary>
	Private _AreChangesMade As Boolean
	''' <summary>
	''' The areas being edited; the list box is bound to this list, so ChangeBereich edits its
	''' entries in place.
	''' </summary>
	Private _Bereiche As List(Of clsBereich)
	Private _MusterDateinamen As List(Of clsMusterDateiname)
	Private _SuchbereicheEmail As List(Of clsSuchbereich)
	''' <summary>
	''' True from the start of Load until FillComboboxBereiche first binds the list box, so
	''' selection events raised while binding don't load an area.
	''' </summary>
	Private _StillInitializing As Boolean
	''' <summary>
	''' True means Save appends a new area; False means Save overwrites the selected one.
	''' </summary>
	Private _NewRecord As Boolean
    ''' <summary>
    ''' Folder of the configuration file last read at load or by LoadConfigurationFile; a browsed
    ''' folder is compared against it.
    ''' </summary>
    Private _OldDirectoryConfigurationFile As String

#Region "Ereignisbehandlungsroutinen"
    Private Sub frmKonfiguration_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            ' Must be set before the binding steps below, because binding the list box raises
            ' SelectedIndexChanged.
            _StillInitializing = True
            Me.Text = _cNewRecord
            ' The pattern and search-range lists must exist before InitializeControls binds them,
            ' and the areas must be read before the list box is bound.
            GetMusterDateinamen()
            GetSuchbereicheEmail()
            GetBereiche()
            InitializeControls()
            SetDefaults()
        Catch ex As Exception
            ' Any failure while loading is only reported; the form stays open with whatever was
            ' filled so far.
            MessageBox.Show(ex.Message, "SaveMail", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    Private Sub frmKonfiguration_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Me.tboName.Focus()
    End Sub

    Private Sub frmKonfiguration_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Dim EmailDomainMail As Integer
        Dim SaveAnlage As Integer
        Dim EmailDomainAnlage As Integer
        Dim Suchbereich As Integer
        Dim Ausdruck As String = Nothing

        ' AndAlso checks the config folder only after the area fields pass, so at most one message
        ' is shown.
        If CheckBereich() = True AndAlso CheckBeforeSave() = True Then
            If Me.chkEmailDomainAsSubdirectoryMail.Checked = True Then
                ' The flag is stored as 1 or 0; GetSingleBereich treats only 1 as checked.
                EmailDomainMail = 1
            End If
            If Me.chkGetSubdirectoryByExpression.Checked = True Then
                ' Both stay 0 and empty when lookup by expression is off, so GetSingleBereich shows
                ' the option off again, and 0 as the first entry.
                Suchbereich = CInt(Me.cboSucheIn.SelectedValue)
                Ausdruck = Me.tboAusdruck.Text
            End If
            If Me.rdbSaveAttachmentWithEmail.Checked Then
                SaveAnlage = enOptionAnlage.MitEmail
            ElseIf Me.rdbSaveOnlyAttachment.Checked Then
                SaveAnlage = enOptionAnlage.NurAnlage
            Else
                SaveAnlage = enOptionAnlage.AnlageSeparat
            End If
            If Me.chkEmailDomainAsSubdirectoryAttachment.Checked = True Then
                EmailDomainAnlage = 1
            End If
            If _NewRecord Then
                ' The pattern ID comes from the combo's ValueMember, for example 2 for the pattern
                ' with hour and minute.
                AddBereich(Me.tboName.Text, Me.tboOrdnerMail.Text, CInt(Me.cboMusterDateiname.SelectedValue), EmailDomainMail, Ausdruck, Suchbereich, SaveAnlage, EmailDomainAnlage, Me.tboOrdnerAnlage.Text)
            Else
                ChangeBereich(Me.tboName.Text, Me.tboOrdnerMail.Text, CInt(Me.cboMusterDateiname.SelectedValue), EmailDomainMail, Ausdruck, Suchbereich, SaveAnlage, EmailDomainAnlage, Me.tboOrdnerAnlage.Text)
            End If
            ' Sorted before writing so the file and the rebound list box show the same order.
            _Bereiche.Sort()
            ' The form switches back to new-record mode only when the file was written; after a
            ' failed write the edit stays visible but is already in _Bereiche.
            If SaveConfiguration() Then
                _AreChangesMade = True
                FillComboboxBereiche()
                PrepareNewRecord(True)
            End If
        End If
    End Sub

    Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click
        PrepareNewRecord(False)
    End Sub

    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        If Me.lboBereiche.SelectedIndex >= 0 Then
            ' The folder is checked before removing, so an area is only deleted when the result
            ' can be written.
            If CheckBeforeSave() = False Then Exit Sub
            DeleteBereich()
            If SaveConfiguration() Then
                _AreChangesMade = True
                FillComboboxBereiche()
                PrepareNewRecord(False)
            End If
        Else
            MessageBox.Show("Markieren Sie zunächst den zu löschenden Bereich.", "SaveMail", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub btnLoadFile_Click(sender As Object, e As EventArgs) Handles btnLoadFile.Click
        LoadConfigurationFile()
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnBrowseDirectoryMail_Click(sender As Object, e As EventArgs) Handles btnBrowseDirectoryMail.Click
        With Me.fbdOrdner
            .Description = "Wählen Sie bitte einen Ordner aus."
            ' The dialog always starts at C:\, not at the folder currently entered.
            .SelectedPath = _cDefaultDirectory
            .ShowNewFolderButton = True
            If .ShowDialog = DialogResult.OK Then
                Me.tboOrdnerMail.Text = .SelectedPath
            End If
        End With
    End Sub

    Private Sub btnBrowseDirectoryAttachment_Click(sender As Object, e As EventArgs) Handles btnBrowseDirectoryAttachment.Click
        With Me.fbdOrdner
            .Description = "Wählen Sie bitte einen Ordner für die Anlagen aus."
            .SelectedPath = _cDefaultDirectory
            .ShowNewFolderButton = True
            If .ShowDialog = DialogResult.OK Then
                Me.tboOrdnerAnlage.Text = .SelectedPath
            End If
        End With
    End Sub

    Private Sub btnBrowseConfigurationFile_Click(sender As Object, e As EventArgs) Handles btnBrowseConfigurationFile.Click
        With Me.fbdOrdner
            .Description = "Wählen Sie bitte einen Ordner aus."
            .SelectedPath = _cDefaultDirectory
            .ShowNewFolderButton = True
            If .ShowDialog = DialogResult.OK Then
                Me.tboOrdnerKonfiguration.Text = .SelectedPath
                ' Compared without regard to case, so picking "c:\mail" when the file lies in
                ' "C:\Mail" is not a change; the file is written to the new folder only on the
                ' next save.
                If String.Compare(_OldDirectoryConfigurationFile, .SelectedPath, True) <> 0 Then
                    _AreChangesMade = True
                End If
            End If
        End With
    End Sub

    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        Dim frm As New frmHelpAusdruck

        frm.ShowDialog()
    End Sub

    Private Sub lboBereiche_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lboBereiche.SelectedIndexChanged
        ' Ignores the selection changes raised while the form binds the list during load.
        If _StillInitializing = False Then
            With Me.lboBereiche
                ' Clearing the selection (index -1) raises this event as well; the check keeps it
                ' from loading anything.
                If .Items.Count > 0 AndAlso .SelectedIndex >= 0 Then
                    GetSingleBereich()
                    _NewRecord = False
                    Me.Text = _cEditRecord
                    Me.btnAdd.Enabled = True
                    Me.btnDelete.Enabled = True
                End If
            End With
        End If
    End Sub

    Private Sub chkGetSubdirectoryByExpression_CheckedChanged(sender As Object, e As EventArgs) Handles chkGetSubdirectoryByExpression.CheckedChanged
        ' The group with the expression and search-range controls is usable only while the option
        ' is on.
        Me.gboSucheAusdruck.Enabled = Me.chkGetSubdirectoryByExpression.Checked
    End Sub

    ''' <summary>
    ''' In a radio group both the unchecked and the checked button raise CheckedChanged, so the
    ''' shared routine runs twice per switch and reads the final state.
    ''' </summary>
    Private Sub rdbSaveAttachmentWithEmail_CheckedChanged(sender As Object, e As EventArgs) Handles rdbSaveAttachmentWithEmail.CheckedChanged
        CheckStatusAttachmentControls()
    End Sub

    Private Sub rdbSaveOnlyAttachment_CheckedChanged(sender As Object, e As EventArgs) Handles rdbSaveOnlyAttachment.CheckedChanged
        CheckStatusAttachmentControls()
    End Sub

    Private Sub rdbSaveSeparateAttachments_CheckedChanged(sender As Object, e As EventArgs) Handles rdbSaveSeparateAttachments.CheckedChanged
        CheckStatusAttachmentControls()
    End Sub

    Private Sub cmsKonfiguration_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cmsKonfiguration.Opening
        ' Enabled only once a configuration folder is known; nothing here disables it again.
        If String.IsNullOrEmpty(_OldDirectoryConfigurationFile) = False Then
            tsmShowFile.Enabled = True
        End If
    End Sub

    Private Sub tsmShowFile_Click(sender As Object, e As EventArgs) Handles tsmShowFile.Click
        Dim Filename As String

        If CheckBeforeSave() = True Then
            ' Uses the folder currently in the text box, which may differ from the one the file
            ' was read from, in which case the missing file is reported.
            Filename = IO.Path.Combine(Me.tboOrdnerKonfiguration.Text, "SaveMail.txt")
            If clsFunctions.ExistsFile(Filename) Then
                clsFunctions.FollowHyperlink(Filename)
            Else
                MessageBox.Show("Die Konfigurationsdatei " & Filename & " existiert nicht.", "SaveMail", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If
    End Sub
#End Region

#Region "Hilfsroutinen"
    Private Sub InitializeControls()
        FillComboboxMusterDateiname()
        FillComboboxSuchbereicheEmail()
        FillComboboxBereiche()
    End Sub

    ''' <summary>
    ''' The form starts in new-record mode, matching the title set in Load.
    ''' </summary>
    Private Sub SetDefaults()
        _NewRecord = True
    End Sub

    Private Sub FillComboboxMusterDateiname()
        With Me.cboMusterDateiname
            .DataSource = _MusterDateinamen
            .DisplayMember = "Muster"
            .ValueMember = "ID"
        End With
    End Sub

    Private Sub FillComboboxSuchbereicheEmail()
        With Me.cboSucheIn
            .DataSource = _SuchbereicheEmail
            .DisplayMember = "SuchbereichEmail"
            .ValueMember = "ID"
        End With
    End Sub

    Private Sub GetBereiche()
        Dim Filename As String = Nothing

        ' The setting holds the full path of SaveMail.txt, not just its folder.
        Filename = clsFunctions.GetVBSettings("Konfiguration")
        If String.IsNullOrEmpty(Filename) = False Then
            _OldDirectoryConfigurationFile = clsFunctions.GetPathFromFilename(Filename)
            Me.tboOrdnerKonfiguration.Text = _OldDirectoryConfigurationFile
            ' A stored path whose file no longer exists leaves _Bereiche empty, so the default
            ' area below is created.
            If clsFunctions.ExistsFile(Filename) = True Then
                GetContents(Filename)
            End If
        Else
            Me.tboOrdnerKonfiguration.Text = _cDefaultDirectory
        End If
        ' Nothing here means no file, a missing file or a failed read; then one area "Standard"
        ' with folder C:\ and pattern 1 is added.
        If _Bereiche Is Nothing Then
            AddBereich(_cStandard, _cDefaultDirectory, 1, 0, Nothing, 0, 0, 0, Nothing)
            _AreChangesMade = True
        Else
            _Bereiche.Sort()
        End If
    End Sub

    Private Sub FillComboboxBereiche()
        With Me.lboBereiche
            ' Clearing DataSource first forces the list box to rebind the same List(Of T), which
            ' raises no change notifications, so added, changed and removed entries appear.
            .DataSource = Nothing
            .DataSource = _Bereiche
            .DisplayMember = "Bereichsname"
            .ValueMember = "Bereichsname"
            ' Leaves no area selected; after load, callers follow with PrepareNewRecord, which
            ' clears the edit controls again.
            .SelectedIndex = -1
            _StillInitializing = False
        End With
    End Sub

    ''' <summary>
    ''' Checks the fields in order, and the first one that fails sets the message. Only the full
    ''' pass returns True; every other path falls through and returns False.
    ''' </summary>
    Private Function CheckBereich() As Boolean
        Dim Message As String = Nothing

        If Me.tboName.TextLength > 0 Then
            If Me.tboOrdnerMail.TextLength > 0 Then
                If clsFunctions.ExistsDirectory(Me.tboOrdnerMail.Text) Then
                    If Me.cboMusterDateiname.SelectedIndex >= 0 Then
                        If CheckSucheAusdruck() Then
                            ' With attachments saved together with the mail, no attachment folder
                            ' is needed.
                            If Me.rdbSaveAttachmentWithEmail.Checked Then
                                Return True
                            ElseIf Me.tboOrdnerAnlage.TextLength > 0 Then
                                If clsFunctions.ExistsDirectory(Me.tboOrdnerAnlage.Text) Then
                                    Return True
                                Else
                                    Message = "Der eingegebene Ordner für die Anlagen existiert nicht."
                                End If
                            Else
                                Message = "Geben Sie bitte einen Ordner für die Anlagen an."
                            End If
                        Else
                            ' The text set by CheckSucheAusdruck or CheckAusdruck.
                            Message = _ErrorMessage
                        End If
                    Else
                        Message = "Geben Sie bitte ein Muster für den Dateinamen an."
                    End If
                Else
                    Message = "Der eingegebene Ordner für die E-Mails existiert nicht."
                End If
            Else
                Message = "Geben Sie bitte einen Ordner für die E-Mails an."
            End If
        Else
            Message = "Geben Sie bitte einen Namen für den Bereich an."
        End If
        If String.IsNullOrEmpty(Message) = False Then
            MessageBox.Show(Message, "SaveMail", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Function

    ''' <summary>
    ''' Returns True when the expression option is off, or when it is on and the expression is
    ''' valid. If both subfolder options are on, it returns False with a message.
    ''' </summary>
    Private Function CheckSucheAusdruck() As Boolean
        _ErrorMessage = Nothing
        If Me.chkEmailDomainAsSubdirectoryMail.Checked And Me.chkGetSubdirectoryByExpression.Checked Then
            _ErrorMessage = "Die beiden markierten Optionen widersprechen sich. Wählen Sie bitte entweder keine oder nur eine Option."
        Else
            If Me.chkGetSubdirectoryByExpression.Checked Then
                If CheckAusdruck() Then
                    Return True
                End If
            Else
                Return True
            End If
        End If
    End Function

    ''' <summary>
    ''' Scans for "{n}" groups, where each pair of braces must hold an integer. The search for the
    ''' next "{" and "}" starts after the last closing brace. Example: "Rechnung {2}" gives Start 9
    ''' and Ende 11; "2" parses, the scan resumes at 12, finds neither brace and returns True. With
    ''' "}{1}", Start 1 is not less than Ende 0, which fails; "{a}" fails to parse.
    ''' </summary>
    Private Function CheckAusdruck() As Boolean
        Dim ReturnValue As Boolean = True
        Dim ExpressionTmp As String
        Dim Start As Integer
        Dim Ende As Integer
        Dim Stopper As Boolean
        Dim StartIndex As Integer
        Dim Substring As String
        Dim NumberPosition As Integer

        If Me.tboAusdruck.TextLength = 0 Then
            _ErrorMessage = "Es wurde kein Ausdruck eingegeben."
            ReturnValue = False
        Else
            ExpressionTmp = Me.tboAusdruck.Text.Trim
            Do
                Start = ExpressionTmp.IndexOf("{", StartIndex)
                Ende = ExpressionTmp.IndexOf("}", StartIndex)
                ' No further braces: the loop ends with the value reached so far.
                If Start = -1 And Ende = -1 Then
                    Stopper = True
                ElseIf Start >= Ende OrElse Start = -1 Then
                    _ErrorMessage = "Prüfen Sie bitte die geschweiften Klammern im Feld Ausdruck."
                    ReturnValue = False
                    Stopper = True
                Else
                    ' Everything between the braces, so a nested "{1{2}" yields "1{2" and fails
                    ' the number check.
                    Substring = ExpressionTmp.Substring(Start + 1, Ende - Start - 1)
                    ' TryParse with default settings also accepts surrounding spaces and a sign,
                    ' such as " -1 ".
                    If Integer.TryParse(Substring, NumberPosition) = False Then
                        _ErrorMessage = "Der Eintrag zwischen den geschweiften Klammern im Feld Ausdruck darf nur eine Zahl enthalten."
                        ReturnValue = False
                        Stopper = True
                    Else
                        StartIndex = Ende + 1
                    End If
                End If
            Loop While Stopper = False
        End If
        Return ReturnValue
    End Function

    ''' <summary>
    ''' Returns True only when the configuration folder is entered and exists; otherwise it shows
    ''' why and returns False.
    ''' </summary>
    Private Function CheckBeforeSave() As Boolean
        Dim Message As String = Nothing

        If Me.tboOrdnerKonfiguration.TextLength > 0 Then
            If clsFunctions.ExistsDirectory(Me.tboOrdnerKonfiguration.Text) Then
                Return True
            Else
                Message = "Der eingegebene Ordner für die Konfigurationsdatei existiert nicht."
            End If
        Else
            Message = "Geben Sie bitte einen Ordner an."
        End If
        If String.IsNullOrEmpty(Message) = False Then
            MessageBox.Show(Message, "SaveMail", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Function

    Private Sub AddBereich(Bereichsname As String, Ordner As String, MusterDateiname As Integer, EmailDomain As Integer, Ausdruck As String, Suchbereich As Integer, SaveAnlage As Integer, _
                          EmailDomainAnlage As Integer, OrdnerAnlage As String)
        ' Creates the list on first use, such as the default area in GetBereiche.
        If _Bereiche Is Nothing Then _Bereiche = New List(Of clsBereich)
        _Bereiche.Add(New clsBereich() With {.Bereichsname = Bereichsname, .Ordner = Ordner, .MusterDateiname = MusterDateiname, _
                                             .EmailDomain = EmailDomain, .Ausdruck = Ausdruck, .Suchbereich = Suchbereich, .SaveAnlage = SaveAnlage, _
                                             .EmailDomainAnlage = EmailDomainAnlage, .OrdnerAnlage = OrdnerAnlage})
    End Sub

    Private Sub GetMusterDateinamen()
        If _MusterDateinamen Is Nothing Then _MusterDateinamen = New List(Of clsMusterDateiname)
        ' These IDs are what areas store as MusterDateiname; ID 1 is the pattern ResetControls
        ' selects at index 0.
        _MusterDateinamen.Add(New clsMusterDateiname() With {.ID = 1, .Muster = _cDefaultMusterDateiname})
        _MusterDateinamen.Add(New clsMusterDateiname() With {.ID = 2, .Muster = _cMusterDateiname2})
        _MusterDateinamen.Add(New clsMusterDateiname() With {.ID = 3, .Muster = _cMusterDateiname3})
    End Sub

    Private Sub GetSuchbereicheEmail()
        If _SuchbereicheEmail Is Nothing Then _SuchbereicheEmail = New List(Of clsSuchbereich)
        ' The enSuchbereich values are the IDs stored per area; GetSingleBereich selects by them.
        _SuchbereicheEmail.Add(New clsSuchbereich() With {.ID = enSuchbereich.Betreff, .SuchbereichEmail = _cSuchbereich1})
        _SuchbereicheEmail.Add(New clsSuchbereich() With {.ID = enSuchbereich.EmailText, .SuchbereichEmail = _cSuchbereich2})
        _SuchbereicheEmail.Add(New clsSuchbereich() With {.ID = enSuchbereich.BetreffAndEmailText, .SuchbereichEmail = _cSuchbereich3})
        _SuchbereicheEmail.Add(New clsSuchbereich() With {.ID = enSuchbereich.Dateianhang, .SuchbereichEmail = _cSuchbereich4})
        _SuchbereicheEmail.Add(New clsSuchbereich() With {.ID = enSuchbereich.BetreffAndEmailTextAndDateianhang, .SuchbereichEmail = _cSuchbereich5})
    End Sub

    Private Sub ChangeBereich(Bereichsname As String, Ordner As String, MusterDateiname As Integer, EmailDomain As Integer, Ausdruck As String, Suchbereich As Integer, SaveAnlage As Integer, _
                          EmailDomainAnlage As Integer, OrdnerAnlage As String)
        Dim Row As clsBereich

        ' The selected item is the clsBereich object held in _Bereiche, so the assignments below
        ' change the list entry itself.
        Row = Me.lboBereiche.SelectedItem
        Row.Bereichsname = Bereichsname
        Row.Ordner = Ordner
        Row.MusterDateiname = MusterDateiname
        Row.EmailDomain = EmailDomain
        Row.Ausdruck = Ausdruck
        Row.Suchbereich = Suchbereich
        Row.SaveAnlage = SaveAnlage
        Row.EmailDomainAnlage = EmailDomainAnlage
        Row.OrdnerAnlage = OrdnerAnlage
    End Sub

    Private Function GetContents(Filename As String) As Boolean
        Dim ReturnValue As Boolean = True
        Dim ConfigurationFile As clsConfigurationFile

        ConfigurationFile = New clsConfigurationFile(Filename)
        ' On failure, _Bereiche keeps its current entries and only the reader's message is shown.
        If ConfigurationFile.GetBereiche() = False Then
            ReturnValue = False
            MessageBox.Show(ConfigurationFile.ErrorMessage, "SaveMail", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            ' Takes over the reader's list, replacing all current areas.
            _Bereiche = ConfigurationFile.Bereiche
        End If
        ConfigurationFile = Nothing
        Return ReturnValue
    End Function

    ''' <summary>
    ''' Speichert die Bereiche in der Konfigurationsdatei.
    ''' </summary>
    Private Function SaveConfiguration() As Boolean
        Dim row As clsBereich

        Try
            ' Overwrites any existing SaveMail.txt. Using closes the file also when a write fails.
            Using sw As New IO.StreamWriter(IO.Path.Combine(Me.tboOrdnerKonfiguration.Text, "SaveMail.txt"))
                If _Bereiche IsNot Nothing Then
                    sw.WriteLine("Bereichsname;Ordner;Muster Dateiname;E-Mail-Domäne;Ausdruck;Suchbereich;Anlage_Speichern;E-Mail_Domäne_Anlage;Ordner_Anlage")
                    ' Nothing is written when _Bereiche is Nothing, but the file is still created
                    ' and the setting updated.
                    For i = 1 To _Bereiche.Count
                        row = _Bereiche.Item(i - 1)
                        ' Nine fields are joined in the header's order. The reader splits on ';' in
                        ' this same order, a text holding ';' or a quote is written in quotes, and
                        ' Nothing is written as an empty field.
                        sw.WriteLine(clsFunctions.QuoteField(row.Bereichsname) & ";" & clsFunctions.QuoteField(row.Ordner) & ";" & row.MusterDateiname.ToString & ";" & row.EmailDomain.ToString & ";" & clsFunctions.QuoteField(row.Ausdruck) & ";" & row.Suchbereich.ToString & ";" & _
                                     row.SaveAnlage.ToString & ";" & row.EmailDomainAnlage & ";" & clsFunctions.QuoteField(row.OrdnerAnlage))
                    Next
                End If
                sw.Flush()
                sw.Close()
            End Using
            ' Stores the full file path, which GetBereiche reads at the next start.
            clsFunctions.WriteVBSettings("Konfiguration", IO.Path.Combine(Me.tboOrdnerKonfiguration.Text, "SaveMail.txt"))
            Return True
        Catch ex As Exception
            ' A write error is only shown; the function then returns False and the setting keeps
            ' the previous path.
            MessageBox.Show(ex.Message, "SaveMail", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Function

    Private Sub GetSingleBereich()
        Dim row As clsBereich

        row = Me.lboBereiche.SelectedItem
        Me.tboName.Text = row.Bereichsname
        Me.tboOrdnerMail.Text = row.Ordner
        ' Selects the pattern by its stored ID.
        Me.cboMusterDateiname.SelectedValue = row.MusterDateiname
        If row.EmailDomain = 1 Then
            Me.chkEmailDomainAsSubdirectoryMail.Checked = True
        Else
            Me.chkEmailDomainAsSubdirectoryMail.Checked = False
        End If
        ' An expression is saved only when its option was on, so a non-empty expression turns the
        ' option back on.
        If String.IsNullOrEmpty(row.Ausdruck) = False Then
            Me.chkGetSubdirectoryByExpression.Checked = True
            Me.tboAusdruck.Text = row.Ausdruck
        Else
            Me.chkGetSubdirectoryByExpression.Checked = False
            Me.tboAusdruck.Text = Nothing
        End If
        ' A stored 0 means the option was off; the first search range is shown then.
        If row.Suchbereich > 0 Then
            Me.cboSucheIn.SelectedValue = row.Suchbereich
        Else
            Me.cboSucheIn.SelectedIndex = 0
        End If
        Select Case row.SaveAnlage
            Case enOptionAnlage.MitEmail
                Me.rdbSaveAttachmentWithEmail.Checked = True
            Case enOptionAnlage.NurAnlage
                Me.rdbSaveOnlyAttachment.Checked = True
            Case enOptionAnlage.AnlageSeparat
                Me.rdbSaveSeparateAttachments.Checked = True
            ' A value outside the three modes is shown as saving with the mail.
            Case Else
                Me.rdbSaveAttachmentWithEmail.Checked = True
        End Select
        If row.EmailDomainAnlage = 1 Then
            Me.chkEmailDomainAsSubdirectoryAttachment.Checked = True
        Else
            Me.chkEmailDomainAsSubdirectoryAttachment.Checked = False
        End If
        ' Set after the radio buttons, because turning off the separate modes clears this folder
        ' in CheckStatusAttachmentControls.
        Me.tboOrdnerAnlage.Text = row.OrdnerAnlage
        row = Nothing
        _NewRecord = False
        Me.btnAdd.Enabled = True
    End Sub

    ''' <summary>
    ''' Leert alle Steuerelemente in denen die Konfiguration angezeigt wird.
    ''' </summary>
    Private Sub ResetControls()
        Me.tboName.Text = Nothing
        Me.tboOrdnerMail.Text = Nothing
        ' Index 0 is the pattern with ID 1.
        Me.cboMusterDateiname.SelectedIndex = 0
        Me.chkEmailDomainAsSubdirectoryMail.Checked = False
        Me.chkGetSubdirectoryByExpression.Checked = False
        Me.tboAusdruck.Text = Nothing
        ' Raises SelectedIndexChanged, which does nothing at index -1.
        Me.lboBereiche.SelectedIndex = -1
        Me.rdbSaveAttachmentWithEmail.Checked = True
        ' Set directly because checking a radio button that is already checked raises no event to
        ' update the attachment controls.
        Me.btnBrowseDirectoryAttachment.Enabled = False
        Me.tboOrdnerAnlage.Text = Nothing
        Me.chkEmailDomainAsSubdirectoryAttachment.Checked = False
        Me.tboName.Focus()
    End Sub

    Private Sub PrepareNewRecord(SortBereich As Boolean)
        ' Sorting is asked for after a save or a load, not after Add or Delete.
        If SortBereich Then _Bereiche.Sort()
        _NewRecord = True
        ResetControls()
        Me.Text = _cNewRecord
        ' Add stays disabled in new-record mode because the form is already ready for a new area.
        Me.btnAdd.Enabled = False
        Me.btnDelete.Enabled = False
    End Sub

    Private Sub DeleteBereich()
        Dim Index As Integer = Me.lboBereiche.SelectedIndex
        ' The selection is cleared first. Otherwise the binding keeps the deleted position, and
        ' binding the list again throws when it was the last entry.
        Me.lboBereiche.SelectedIndex = -1
        _Bereiche.RemoveAt(Index)
    End Sub

    Private Sub LoadConfigurationFile()
        Dim Filename As String

        With Me.ofdKonfiguration
            ' The filter admits only files named SaveMail.txt.
            .CheckFileExists = True
            .Title = "Wählen Sie bitte eine Konfigurationsdatei aus."
            .Filter = "Konfigurationsdatei|SaveMail.txt"
            If .ShowDialog = DialogResult.OK Then
                Filename = .FileName
                ' A failed read keeps the current areas and form state.
                If GetContents(Filename) = True Then
                    FillComboboxBereiche()
                    Me.lboBereiche.SelectedIndex = -1
                    ' The setting is not written here; the loaded file's path is stored only by
                    ' the next SaveConfiguration.
                    _OldDirectoryConfigurationFile = clsFunctions.GetPathFromFilename(Filename)
                    Me.tboOrdnerKonfiguration.Text = _OldDirectoryConfigurationFile
                    PrepareNewRecord(True)
                    _AreChangesMade = True
                End If
            End If
        End With
    End Sub

    Private Sub CheckStatusAttachmentControls()
        Dim Enabled As Boolean

        ' Attachment options apply only when attachments are saved alone or separately.
        If rdbSaveOnlyAttachment.Checked Or rdbSaveSeparateAttachments.Checked Then
            Enabled = True
        Else
            Enabled = False
        End If
        Me.chkEmailDomainAsSubdirectoryAttachment.Enabled = Enabled
        Me.tboOrdnerAnlage.Enabled = Enabled
        Me.btnBrowseDirectoryAttachment.Enabled = Enabled
        If Enabled = False Then
            ' Clearing on disable means an area saved with the mail always stores an empty
            ' attachment folder and flag 0.
            Me.chkEmailDomainAsSubdirectoryAttachment.Checked = False
            Me.tboOrdnerAnlage.Text = Nothing
        End If
    End Sub

#End Region
End Class
