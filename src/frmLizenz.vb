''' <summary>
''' Shows the current license state in a dialog and lets the user load license data from an XML
''' file, edit licensee, city and code, save them, or request a new key. Load creates one
''' clsCheckLicense object, remembers its default LicenseFile path and fills the fields from it.
''' Loading from a file points that object at the chosen file, and saving points it back at the
''' remembered path before writing. A successful save copies the license info into module-level
''' state as valid. Requesting a key stores the hardware information, sets NewMail and closes, so
''' the caller can read both read-only properties afterwards.
''' </summary>
Public Class frmLizenz

    ' **************************************************
    ' Attribute
    ' **************************************************

    Private _IsDemoLicense As Boolean = False

    ''' <summary>
    ''' Shown as the licensee in demo mode; tboLizenznehmer_Validated compares typed text against
    ''' this exact string to switch demo mode and the save button.
    ''' </summary>
    Private Const _cDemo As String = "Demo-Lizenz"
    Private Const _cErrorXmlFile As String = "Die Lizenzdatei konnte nicht gelesen werden."

    Private _Lizenz As clsCheckLicense

    ''' <summary>
    ''' Path chosen in the open dialog, or Nothing after a cancel; it only feeds
    ''' CheckLicenseFromFile.
    ''' </summary>
    Private _LicenseFileLoaded As String
    ''' <summary>
    ''' Default license path captured in Load before any file is picked; SaveLicense always writes
    ''' back to it.
    ''' </summary>
    Private _LicenseFile As String

    Private Const _cPercent As String = "%"
    Private Const _cSubjectLicense As String = "Anfordern eines Lizenschlüssels für das " &
                                               "Outlook-AddIn SaveMail für PC mit der Kennung %"

    Private Const _cErrorHardwareInfo As String = "Die Hardware-Informationen könnten für Ihren Rechner nicht " &
                                                  "ausgelsen werden."
    Private Const _cKeyAlreadyExists As String = "Für diesen PC existiert bereits ein gültiger Lizenschlüssel."

    ''' <summary>
    ''' Filled from GetHardwareInfo on load and again when a key is requested; an empty value blocks
    ''' the request.
    ''' </summary>
    Private _HardwareInfo As String
    Public ReadOnly Property HardwareInfo() As String
        Get
            Return _HardwareInfo
        End Get
    End Property

    ''' <summary>
    ''' Set only when a key request passes the hardware check, just before the form closes.
    ''' </summary>
    Private _NewMail As Boolean
    Public ReadOnly Property NewMail As Boolean
        Get
            Return _NewMail
        End Get
    End Property

    ' **************************************************
    ' Methoden
    ' **************************************************

    Private Function CheckLicense() As Boolean
        ' Rückgabe: Status (true = ok)
        Dim Ergebnis As Boolean = True

        ' The check boxes first mirror the global pLicenseState, then the demo branch may override
        ' them; errors are shown but the function still returns True.
        Try
            ' Feedback
            If pLicenseState = enLicenseState.Valid Then
                chkGueltig.Checked = True
                chkDemo.Checked = False
            Else
                chkGueltig.Checked = False
                chkDemo.Checked = True
            End If
            With _Lizenz
                _HardwareInfo = .GetHardwareInfo()
                If Not (.ExistsLicenseFile) Then
                    _IsDemoLicense = True
                    chkDemo.Checked = True
                    tboLizenznehmer.Text = _cDemo
                    ' A Date compared with Nothing compares with its default value, so the hint
                    ' appears only when an expiration date has been set.
                    If pExpirationDate > Nothing Then
                        tboHinweis.Text = "Demo-Lizenz gültig bis zum " & pExpirationDate.ToShortDateString
                    End If
                Else
                    ' The return value is ignored here; whatever LicenseError holds is shown as
                    ' the hint.
                    .GetLicenseInformation()
                    tboLizenznehmer.Text = .Licensee
                    tboOrt.Text = .City
                    tboCode.Text = .Code
                    tboHinweis.Text = .LicenseError
                End If
            End With
        Catch Exp As Exception
            Windows.Forms.MessageBox.Show(Exp.Message, "SaveMail", Windows.Forms.MessageBoxButtons.OK,
                                          Windows.Forms.MessageBoxIcon.Error)
        End Try

        Return Ergebnis
    End Function

    ''' <summary>
    ''' Returns False only when the dialog is cancelled; a file that fails to parse still returns
    ''' True, because CheckLicenseFromFile reports its own errors.
    ''' </summary>
    Private Function GetLicenseInfofromFile() As Boolean
        ' Rückgabe: Informationen OK?
        Dim Ergebnis As Boolean = True
        Dim Res As DialogResult

        ' Reset first so that a cancelled dialog leaves no path from an earlier pick.
        _LicenseFileLoaded = Nothing

        With ofdLicense
            .Title = "Wählen Sie bitte die Lizenzdatei aus."
            .InitialDirectory = clsFunctions.GetFolderMyDocuments
            .CheckFileExists = True
            ' The Replace turns the fixed file name into a wildcard pattern, so files with any
            ' suffix before ".xml" are offered too.
            .Filter = "Lizenzdatei (SELVEVIK_Lizenz_SaveMail.xml)|" & "SELVEVIK_Lizenz_SaveMail.xml".Replace(".xml", "*.xml")
            Res = .ShowDialog
            If Res = DialogResult.OK Then
                _LicenseFileLoaded = .FileName
            End If
        End With

        If Not (_LicenseFileLoaded Is Nothing) Then
            ' Saving is enabled before the file is checked, so it stays enabled even if the file
            ' yields no data.
            btnSave.Enabled = True
            CheckLicenseFromFile()
        Else
            Ergebnis = False
        End If

        Return Ergebnis
    End Function

    Private Sub CheckLicenseFromFile()

        Try
            With _Lizenz
                ' Repoints the shared license object at the chosen file; SaveLicense later
                ' restores the default path.
                .LicenseFile = _LicenseFileLoaded
                ' Fields are overwritten only when reading succeeds; otherwise the old values stay
                ' on screen.
                If .GetLicenseInformation() Then
                    _IsDemoLicense = False
                    tboLizenznehmer.Text = .Licensee
                    tboOrt.Text = .City
                    tboCode.Text = .Code
                    chkGueltig.Checked = _Lizenz.IsLicenseValid
                    If Not (String.IsNullOrEmpty(pLicenseErrorMessage)) Then
                        tboHinweis.Text = pLicenseErrorMessage
                    Else
                        tboHinweis.Text = Nothing
                    End If
                End If
            End With
        Catch Exp As Exception
            Windows.Forms.MessageBox.Show(_cErrorXmlFile & System.Environment.NewLine & Exp.Message,
                                          "SaveMail", Windows.Forms.MessageBoxButtons.OK,
                                          Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Cancels validation and keeps focus in the box when the input is not a positive whole number.
    ''' For example, "12" passes, while "0", "-3" and "1.5" fail ("1.5" is numeric but not an
    ''' Integer). An empty box fails only when Mandatory is True.
    ''' </summary>
    Private Sub ValidateTextboxOnInteger(tbo As TextBox, e As System.ComponentModel.CancelEventArgs,
                                         Mandatory As Boolean)
        Dim Status As Boolean = True
        Dim value As Integer

        If tbo.TextLength > 0 AndAlso IsNumeric(tbo.Text) Then
            If Not Integer.TryParse(tbo.Text, value) OrElse value <= 0 Then
                Status = False
            End If
        Else
            If Mandatory Then
                Status = False
            End If
        End If
        If Not Status Then
            ' Ungültig: Abbruch und Focus gesetzt
            tbo.SelectAll()
            Windows.Forms.MessageBox.Show("Geben Sie bitte eine ganze Zahl ein, die größer als 0 ist.",
                                          "SaveMail",
                                          Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Warning)
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Collects every reason the license cannot be saved into one message and remembers the first
    ''' faulty field for focusing. For example, with only the licensee filled, the message lists
    ''' city and code, and focus goes to tboOrt inside gboLizenznehmer.
    ''' </summary>
    Private Function CheckEingaben() As Boolean
        ' Rückgabe: Status
        Dim Message As String = String.Empty
        Dim FirstField As String = String.Empty
        Dim FirstGroup As String = gboLizenznehmer.Name
        Dim Status As Boolean = True

        ' Alles Pflicht
        If _IsDemoLicense Then
            ' A demo license always blocks saving, whatever the other fields contain.
            Message &= vbNewLine & "- es um eine Demo-Lizenz handelt"
            If Len(FirstField) = 0 Then
                FirstField = tboLizenznehmer.Name
            End If
        Else
            If tboLizenznehmer.TextLength = 0 Then
                Message &= vbNewLine & "- der Lizenznehmer fehlt"
                If Len(FirstField) = 0 Then
                    FirstField = tboLizenznehmer.Name
                End If
            End If
            If tboOrt.TextLength = 0 Then
                Message &= vbNewLine & "- der Ort fehlt"
                If Len(FirstField) = 0 Then
                    FirstField = tboOrt.Name
                End If
            End If
            If tboCode.TextLength = 0 Then
                Message &= vbNewLine & "- der Lizenz-Code fehlt"
                If Len(FirstField) = 0 Then
                    FirstGroup = gboLizenzcode.Name
                    FirstField = tboCode.Name
                End If
            End If
            ' The code is checked only when all three fields are filled; just Licensee and Code
            ' are handed to the license object before IsLicenseValid is read.
            If Message.Length = 0 Then
                With _Lizenz
                    .Licensee = tboLizenznehmer.Text
                    .Code = tboCode.Text
                    If Not _Lizenz.IsLicenseValid Then
                        chkGueltig.Checked = False
                        chkDemo.Checked = True
                        Message &= vbNewLine & "- der Lizenz-Code nicht gültig ist"
                        If Len(FirstField) = 0 Then
                            FirstGroup = gboLizenzcode.Name
                            FirstField = tboCode.Name
                        End If
                    Else
                        chkGueltig.Checked = True
                        chkDemo.Checked = False
                    End If
                End With
            End If
        End If
        If Message.Length > 0 Then
            Status = False
            Message = "Die Lizenz kann nicht gespeichert werden, weil" & vbNewLine & Message
            Windows.Forms.MessageBox.Show(Message, "SaveMail", Windows.Forms.MessageBoxButtons.OK,
                                          Windows.Forms.MessageBoxIcon.Information)
            ' Finds the control by name, so each text box must be a direct child of the named
            ' group box, and the group box a direct child of the form.
            CType(Me.Controls(FirstGroup).Controls(FirstField), Windows.Forms.Control).Focus()
        End If

        Return Status
    End Function

    ''' <summary>
    ''' Any exception is turned into False, so btnSave_Click keeps the form open instead of
    ''' publishing the new license.
    ''' </summary>
    Private Function SaveLicense() As Boolean
        ' Rückgabe: Informationen gespeichert?
        Dim Status As Boolean = True

        Try
            With _Lizenz
                ' Switches back to the default path, so a license loaded from elsewhere is saved
                ' to the standard location.
                .LicenseFile = _LicenseFile
                .Licensee = tboLizenznehmer.Text
                .City = tboOrt.Text
                .ProductCode = "M"
                .Code = tboCode.Text
                Status = .SaveLicenseInformation()
            End With
        Catch Exp As Exception
            Status = False
            Windows.Forms.MessageBox.Show(Exp.Message, "SaveMail", Windows.Forms.MessageBoxButtons.OK,
                                          Windows.Forms.MessageBoxIcon.Error)
        End Try

        Return Status
    End Function

    ''' <summary>
    ''' Publishes the saved license to module-level state; it must follow a successful save, or the
    ''' global state would claim validity without a stored file.
    ''' </summary>
    Private Sub SetNewLicenseInformation()
        modDefinitions.pLicenseInfo = _Lizenz.LicenseInfo
        modDefinitions.pLicenseState = enLicenseState.Valid
    End Sub

    ' **************************************************
    ' Events
    ' **************************************************

    ' Anzeige der Lizenzinformationen
    Private Sub frmLizenz_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Lizenzinformationen enthalten
            _Lizenz = New clsCheckLicense

            ' Read right after construction, before any file pick changes it, so it holds the
            ' object's default path.
            _LicenseFile = _Lizenz.LicenseFile

            ' Laden
            CheckLicense()
        Catch Exp As Exception
            Windows.Forms.MessageBox.Show(Exp.Message, "SaveMail", Windows.Forms.MessageBoxButtons.OK,
                                          Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Sub

    ' Laden der Lizenzinformationen aus einer Datei
    Private Sub btnLoad_Click(sender As Object, e As EventArgs) Handles btnLoad.Click
        GetLicenseInfofromFile()
    End Sub

    ' Anfordern eines Lizenzschlüssels
    Private Sub btnOrder_Click(sender As Object, e As EventArgs) Handles btnOrder.Click

        ' Uses the state of the license object, not the global pLicenseState, to refuse a request
        ' when a valid key already exists.
        If _Lizenz.LicenseState <> enLicenseState.Valid Then
            Try
                _HardwareInfo = _Lizenz.GetHardwareInfo
                If Not (String.IsNullOrEmpty(HardwareInfo)) Then
                    _NewMail = True
                    Me.Close()
                Else
                    Windows.Forms.MessageBox.Show(_cErrorHardwareInfo, "SaveMail",
                                                  Windows.Forms.MessageBoxButtons.OK,
                                                  Windows.Forms.MessageBoxIcon.Information)
                End If
            Catch Exp As Exception
                Windows.Forms.MessageBox.Show(Exp.Message, "SaveMail", Windows.Forms.MessageBoxButtons.OK,
                                              Windows.Forms.MessageBoxIcon.Error)
            End Try
        Else

            Windows.Forms.MessageBox.Show(_cKeyAlreadyExists, "SaveMail",
                                            Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)
        End If

    End Sub

    ' Abbruch
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ' Speichern
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click

        ' AndAlso runs SaveLicense only after the inputs pass, and the form closes only when both
        ' succeed.
        If CheckEingaben() AndAlso SaveLicense() Then
            SetNewLicenseInformation()
            Me.Close()
        End If

    End Sub

    Private Sub tboLizenznehmer_Validated(sender As Object, e As EventArgs) Handles tboLizenznehmer.Validated
        ' String.Compare is case-sensitive here, so only the exact demo text turns on demo mode.
        _IsDemoLicense = (String.Compare(tboLizenznehmer.Text, _cDemo) = 0)
        btnSave.Enabled = Not (_IsDemoLicense)
    End Sub

    Private Sub tboLizenznehmer_Enter(sender As Object, e As EventArgs) Handles tboLizenznehmer.Enter
        ' Puts the cursor at the start with nothing selected, so typing does not replace the
        ' existing text.
        With tboLizenznehmer
            .SelectionLength = 0
            .SelectionStart = 0
        End With
    End Sub

End Class
