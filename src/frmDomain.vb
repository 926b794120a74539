' A dialog for maintaining the list of mail domains and the folder assigned to each one. On load
' it reads the file path stored in the settings under "Domains", loads that file into _Domains,
' sorts it and binds it to the list box. Selecting an entry copies it into the text boxes and
' switches to edit mode. Saving either appends a new clsDomain or changes the selected one in
' place, then sorts, rewrites the whole file and rebinds. _NewRecord chooses between add and
' change, _StillInitializing mutes selection events during binding, and _AreChangesMade becomes
' the dialog result when the form closes.
Option Strict On
Option Explicit On

Public Class frmDomain
    Private Const _cStandard As String = "Standard"
    ''' <summary>
    ''' Start folder for both folder dialogs, and the domain file folder shown when the settings
    ''' hold no path.
    ''' </summary>
    Private Const _cDefaultDirectory As String = "C:\"
    Private Const _cPlaceholder As String = "%"
    ''' <summary>
    ''' Window caption while a new record is being entered; the next constant is the caption while
    ''' an existing entry is edited.
    ''' </summary>
    Private Const _cNewRecord As String = "Neue E-Mail-Domäne hinzufügen"
    Private Const _cEditRecord As String = "E-Mail-Domäne ändern"

    Private _ErrorMessage As String
    ''' <summary>
    ''' Set only after a successful save, delete or file load, or after a different domain file
    ''' folder is chosen.
    ''' </summary>
    Private _AreChangesMade As Boolean
    ''' <summary>
    ''' Stays Nothing when no file was read; AddDomain creates it on the first add. List.Sort uses
    ''' the default comparer of clsDomain, so that comparison decides the order on screen and in the
    ''' file.
    ''' </summary>
    Private _Domains As List(Of clsDomain)

    'Flag wenn während initializine
    Private _StillInitializing As Boolean

    'Flag ob neuer Datensatz vorliegt
    'create a boolean variable to check new record
    Private _NewRecord As Boolean

    'Ordner der Datei mit den Domänenzuordnungen
    Private _OldDirectoryDomainFile As String

    ''' <summary>
    ''' Set by the caller before the form is shown, to prefill the name box for a new entry.
    ''' </summary>
    Private _DomainName As String

#Region "Eigenschaften"

    Public Property DomainName As String
        Get
            Return _DomainName
        End Get
        Set(value As String)
            _DomainName = value
        End Set
    End Property

#End Region


    ''' <summary>
    ''' _StillInitializing must be True before the list is bound, because assigning DataSource
    ''' raises SelectedIndexChanged. GetDomains must fill _Domains before InitializeControls binds
    ''' it, and FillComboboxDomains clears the flag again.
    ''' </summary>
    Private Sub frmDomain_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            _StillInitializing = True

            'set the initial text of form
            Me.Text = _cNewRecord

            GetDomains()

            InitializeControls()
            SetDefaults()
        Catch ex As Exception
            MessageBox.Show(ex.Message,
                           "SaveMail",
                           MessageBoxButtons.OK,
                           MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmDomain_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' With a name already given, the user only has to enter the folder, so focus goes there.
        If String.IsNullOrEmpty(_DomainName) Then
            tboName.Focus()
        Else
            tboUnterordner.Focus()
        End If
    End Sub

    Private Sub frmDomain_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' Closing always overwrites DialogResult: Yes tells the caller that the file or its
        ' location changed, No that nothing was saved.
        If _AreChangesMade Then
            Me.DialogResult = Windows.Forms.DialogResult.Yes
        Else
            Me.DialogResult = Windows.Forms.DialogResult.No
        End If
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        ' AndAlso stops after the first failed check, so the user sees one message at a time. The
        ' field check comes before the folder check.
        If CheckDomain() AndAlso CheckBeforeSave() Then
            If _NewRecord Then
                AddDomain(tboName.Text, tboUnterordner.Text)
            Else
                ChangeDomain(tboName.Text, tboUnterordner.Text)
            End If

            ' The list is already changed in memory here. If the write below fails, the change
            ' stays in the list but is neither flagged nor rebound.
            _Domains.Sort()

            If SaveDomainFile() Then
                _AreChangesMade = True

                FillComboboxDomains()
                PrepareNewRecord(True)
            End If
        End If
    End Sub

    Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click
        ' False skips sorting, because the list did not change.
        PrepareNewRecord(False)
    End Sub

    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        If lboDomains.SelectedIndex >= 0 Then
            ' The folder is checked before removing, so the entry is not dropped from the list
            ' when the file could not be written there.
            If Not CheckBeforeSave() Then Exit Sub
            DeleteDomain()

            If SaveDomainFile() Then
                _AreChangesMade = True

                FillComboboxDomains()
                PrepareNewRecord(False)
            End If
        Else
            MessageBox.Show("Markieren Sie zunächst die zu löschende E-Mail-Domäne.",
                            "SaveMail",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub btnLoadFile_Click(sender As Object, e As EventArgs) Handles btnLoadFile.Click
        LoadDomainFile()
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    'Zusatzordner von E-Mail
    Private Sub btnBrowseDirectoryMail_Click(sender As Object, e As EventArgs)
        With fbdOrdner
            .Description = "Wählen Sie bitte einen Ordner aus."
            ' The dialog always opens at the default folder, not at the folder already entered.
            .SelectedPath = _cDefaultDirectory
            .ShowNewFolderButton = True

            If .ShowDialog() = DialogResult.OK Then
                tboUnterordner.Text = .SelectedPath
            End If
        End With
    End Sub

    'Ordner der Datei mit den Domänenzuordnungen
    Private Sub btnBrowseDomainFile_Click(sender As Object, e As EventArgs) Handles btnBrowseDomainFile.Click
        With fbdOrdner
            .Description = "Wählen Sie bitte einen Ordner aus."
            .SelectedPath = _cDefaultDirectory
            .ShowNewFolderButton = True

            If .ShowDialog() = DialogResult.OK Then
                tboOrdnerDomainFile.Text = .SelectedPath
                ' Compared without case, so "C:\Mail" and "c:\mail" give 0 and count as no change.
                ' Only a different folder flags changes, and the file is written there only on the
                ' next save or delete.
                If String.Compare(_OldDirectoryDomainFile, .SelectedPath, ignoreCase:=True) <> 0 Then
                    _AreChangesMade = True
                End If
            End If
        End With
    End Sub

    Private Sub lboDomains_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lboDomains.SelectedIndexChanged
        ' Ignores the events fired while binding, and also the -1 selection set by ResetControls,
        ' which fails the index test below.
        If Not _StillInitializing Then
            With lboDomains
                If .Items.Count > 0 AndAlso .SelectedIndex >= 0 Then
                    GetSingleDomain()
                    _NewRecord = False

                    Me.Text = _cEditRecord
                    btnAdd.Enabled = True
                    btnDelete.Enabled = True
                End If
            End With
        End If
    End Sub

    Private Sub cmsDomainFile_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cmsDomainFile.Opening
        ' Enables the item once a domain file folder is known. Nothing here disables it again.
        If Not String.IsNullOrEmpty(_OldDirectoryDomainFile) Then
            tsmShowFile.Enabled = True
        End If
    End Sub

    Private Sub tsmShowFile_Click(sender As Object, e As EventArgs) Handles tsmShowFile.Click
        Dim Filename As String

        If CheckBeforeSave() Then
            ' Uses the folder currently typed in the box, not the last loaded one, so an unsaved
            ' folder change is looked up too.
            Filename = System.IO.Path.Combine(tboOrdnerDomainFile.Text, "EMailDomain.txt")
            If clsFunctions.ExistsFile(Filename) Then
                clsFunctions.FollowHyperlink(Filename)
            Else
                MessageBox.Show("Die Datei " & Filename & " existiert nicht.",
                                "SaveMail",
                                MessageBoxButtons.OK,
                                MessageBoxIcon.Information)
            End If
        End If
    End Sub

#Region "Methoden"

    Private Sub InitializeControls()
        FillComboboxDomains()
    End Sub

    Private Sub SetDefaults()
        ' Starts in add mode, so the first save appends even when a name was prefilled.
        _NewRecord = True

        If Not String.IsNullOrEmpty(_DomainName) Then
            tboName.Text = Me.DomainName
            tboName.SelectionLength = 0
            tboName.SelectionStart = 0
        End If
    End Sub

    Private Sub GetDomains()
        Dim Filename As String = Nothing

        ' The setting holds the full file path. Its folder is kept for comparison in
        ' btnBrowseDomainFile_Click, and the file is read only if it exists.
        Filename = clsFunctions.GetVBSettings("Domains")
        If Not String.IsNullOrEmpty(Filename) Then
            _OldDirectoryDomainFile = clsFunctions.GetPathFromFilename(Filename)

            tboOrdnerDomainFile.Text = _OldDirectoryDomainFile

            If clsFunctions.ExistsFile(Filename) Then
                GetContents(Filename)
            End If
        Else
            tboOrdnerDomainFile.Text = _cDefaultDirectory
        End If

        'Sortieren
        If _Domains IsNot Nothing Then
            _Domains.Sort()
        End If
    End Sub

    Private Sub FillComboboxDomains()
        With lboDomains
            ' Clearing DataSource first forces a full rebind. Assigning the same list instance
            ' again would not refresh the displayed entries after adds, edits or removals.
            .DataSource = Nothing

            .DataSource = _Domains
            .DisplayMember = "DomainName"
            .ValueMember = "DomainName"
            ' Clears the first entry that binding selects automatically, so the form stays in add
            ' mode.
            .SelectedIndex = -1

            _StillInitializing = False
        End With
    End Sub

    Private Function CheckDomain() As Boolean
        Dim Ergebnis As Boolean
        Dim ErrorMessage As String = Nothing

        'Name vorhanden?
        If tboName.TextLength > 0 Then
            'Unterordner vorhanden?
            If tboUnterordner.TextLength > 0 Then
                ' Ergebnis becomes True only when both boxes are non-empty. In every other case
                ' one message is shown and False is returned.
                Ergebnis = True
            Else
                ErrorMessage = "Geben Sie bitte einen Ordner an."
            End If
        Else
            ErrorMessage = "Der Name für die E-Mail-Domäne fehlt."
        End If

        If Not String.IsNullOrEmpty(ErrorMessage) Then
            MessageBox.Show(ErrorMessage,
                            "SaveMail",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Information)
        End If

        Return Ergebnis
    End Function

    Private Function CheckBeforeSave() As Boolean
        Dim Ergebnis As Boolean
        Dim ErrorMessage As String = Nothing

        'Ordner für datei mit Domainzuordnungen vorhanden?
        If tboOrdnerDomainFile.TextLength > 0 Then
            ' True only if the text names an existing directory. The file itself need not exist
            ' yet, because saving creates it.
            If clsFunctions.ExistsDirectory(tboOrdnerDomainFile.Text) Then
                Ergebnis = True
            Else
                ErrorMessage = "Der eingegebene Ordner für die Datei mit den E-Mail-Domänen-Zuordnungen existiert nicht."
            End If
        Else
            ErrorMessage = "Geben Sie bitte einen Ordner an."
        End If

        If Not String.IsNullOrEmpty(ErrorMessage) Then
            MessageBox.Show(ErrorMessage,
                            "SaveMail",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Information)
        End If

        Return Ergebnis
    End Function

    ''' <summary>
    ''' Domain in Collection schreiben
    ''' </summary>
    ''' <param name="DomainName"></param>
    ''' <param name="Ordner"></param>
    ''' <remarks></remarks>
    Private Sub AddDomain(ByVal DomainName As String,
                          ByVal Ordner As String)
        If _Domains Is Nothing Then
            _Domains = New List(Of clsDomain)
        End If

        ' Duplicate names are not checked. A second entry with the same name is simply appended.
        _Domains.Add(New clsDomain With {
                         .DomainName = DomainName,
                         .Ordner = Ordner
                         })
    End Sub

    Private Sub ChangeDomain(ByVal DomainName As String,
                             ByVal Ordner As String)
        Dim Domain As clsDomain

        ' Edits the bound object in place. This relies on _NewRecord being False only while an
        ' entry is selected in the list.
        Domain = DirectCast(lboDomains.SelectedItem, clsDomain)

        Domain.DomainName = DomainName
        Domain.Ordner = Ordner
    End Sub

    Private Function GetContents(ByVal Filename As String) As Boolean
        Dim Ergebnis As Boolean = True

        Dim DomainFile As New clsDomainFile(Filename)

        ' On failure _Domains keeps its previous contents and the reader's message is shown. On
        ' success it is replaced by the reader's list.
        If Not DomainFile.GetDomains Then
            Ergebnis = False

            MessageBox.Show(DomainFile.ErrorMessage,
                            "SaveMail",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Information)
        Else
            _Domains = DomainFile.Domains
        End If
        DomainFile = Nothing

        Return Ergebnis
    End Function

    Private Function SaveDomainFile() As Boolean
        Dim Ergebnis As Boolean

        Try
            Dim Domain As clsDomain

            'Using schließt die Datei auch, wenn das Schreiben fehlschlägt
            Using sw As New IO.StreamWriter(System.IO.Path.Combine(tboOrdnerDomainFile.Text, "EMailDomain.txt"))
                ' If _Domains is Nothing, an empty file without a header is written.
                If _Domains IsNot Nothing Then
                    'Kopfsatz schreiben
                    sw.WriteLine("Domänenname;Ordner")

                    'EMail-Domänen als Datensätze schreiben
                    For i = 1 To _Domains.Count
                        ' The loop counts from 1, so i - 1 is the zero-based list index.
                        Domain = _Domains(i - 1)

                        ' Each record is two quoted fields joined by ";", matching the header line
                        ' above.
                        sw.WriteLine(clsFunctions.QuoteField(Domain.DomainName) & ";" & clsFunctions.QuoteField(Domain.Ordner))
                    Next i
                End If
                sw.Flush()
                sw.Close()
            End Using

            ' The settings point to the new file only after the write succeeded, so a failed save
            ' keeps the old path.
            clsFunctions.WriteVBSettings("Domains", IO.Path.Combine(tboOrdnerDomainFile.Text, "EMailDomain.txt"))

            Ergebnis = True
        Catch ex As Exception
            MessageBox.Show(ex.Message,
                            "SaveMail",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Information)
        End Try

        Return Ergebnis
    End Function

    Private Sub GetSingleDomain()
        Dim Domain As clsDomain

        Domain = DirectCast(lboDomains.SelectedItem, clsDomain)
        With Domain
            tboName.Text = .DomainName
            tboUnterordner.Text = .Ordner
        End With
        Domain = Nothing

        ' Repeats the edit-mode switch also done by the caller, and enables Add so the user can
        ' leave edit mode.
        _NewRecord = False
        btnAdd.Enabled = True
    End Sub

    Private Sub ResetControls()
        tboName.Text = Nothing
        tboUnterordner.Text = Nothing

        ' Triggers SelectedIndexChanged, which returns at once because the index is -1.
        lboDomains.SelectedIndex = -1
        tboName.Focus()
    End Sub

    'Prepare for new record
    Private Sub PrepareNewRecord(ByVal SortDomain As Boolean)
        If SortDomain Then
            ' Re-sorts after a save or file load, because a name edit can change an entry's
            ' position.
            _Domains.Sort()
        End If

        _NewRecord = True
        ResetControls()

        Me.Text = _cNewRecord
        btnAdd.Enabled = False
        btnDelete.Enabled = False
    End Sub

    Private Sub DeleteDomain()
        ' The index is captured first, because clearing the selection below sets SelectedIndex to
        ' -1.
        Dim Index As Integer = lboDomains.SelectedIndex
        ' The selection is cleared first. Otherwise the binding keeps the deleted position, and
        ' binding the list again throws when it was the last entry.
        lboDomains.SelectedIndex = -1
        _Domains.RemoveAt(Index)
    End Sub

    Private Sub LoadDomainFile()
        Dim strFilename As String

        With ofdDomainFile
            .CheckFileExists = True
            .Title = "Wählen Sie bitte eine Datei aus."
            ' Only files named exactly EMailDomain.txt are offered, the same name that
            ' SaveDomainFile writes.
            .Filter = "Textdatei|EMailDomain.txt"

            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                strFilename = .FileName

                ' The file folder and the changed flag are updated only if the file could be read.
                ' The settings path is written only by the next successful save.
                If GetContents(strFilename) Then
                    FillComboboxDomains()

                    lboDomains.SelectedIndex = -1

                    _OldDirectoryDomainFile = clsFunctions.GetPathFromFilename(strFilename)

                    tboOrdnerDomainFile.Text = _OldDirectoryDomainFile
                    PrepareNewRecord(True)
                    _AreChangesMade = True
                End If
            End If
        End With
    End Sub

#End Region

End Class
