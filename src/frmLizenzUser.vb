' Shows the current license status in a dialog and lets an unlicensed user start a license
' request. On load, CheckLicense fills the e-mail field and then either the stored licensee data
' or the demo marker, depending on the shared pLicenseState. The order button sets NewMail and
' closes the form only when no valid license exists. The caller reads NewMail after the dialog
' closes.
Imports System.ComponentModel

Public Class frmLizenzUser
    Private _IsDemoLicense As Boolean = False
    Private Const _cDemo As String = "Demo-Lizenz"
    Private _Lizenz As clsCheckLicense
    Private Const _cErrorHardwareInfo As String = "Die Hardware-Informationen könnten für Ihren Rechner nicht ausgelesen werden."

    Private Const _cKeyAlreadyExists As String = "Für diesen PC existiert bereits ein gültiger Lizenschlüssel."
    Private _LicenseeName As String
    WriteOnly Property LicenseeName As String
        Set(ByVal value As String)
            _LicenseeName = value
        End Set
    End Property
    Private _LicenseeCity As String
    WriteOnly Property LicenseeCity As String
        Set(ByVal value As String)
            _LicenseeCity = value
        End Set
    End Property

    Private _NewMail As Boolean
    ReadOnly Property NewMail As Boolean
        Get
            Return Me._NewMail
        End Get
    End Property

    Private _CheckHardwareLicense As Boolean

    ReadOnly Property CheckHardwareLicense As Boolean
        Get
            Return Me._CheckHardwareLicense
        End Get
    End Property


#Region "private Functions"
    ''' <summary>
    ''' RetVal is never changed, so this returns True even when an exception is caught. Errors are
    ''' reported in a message box and not rethrown.
    ''' </summary>
    Private Function CheckLicense() As Boolean
        Dim RetVal As Boolean = True

        Try

            Me.tboEmailAddress.Text = clsFunctions.GetEmailAddressOfCurrentUser

            ' Any state other than Valid is shown as a demo license. In that case the order button
            ' stays enabled.
            If pLicenseState = enLicenseState.Valid Then
                Me.chkGueltig.Checked = True
                Me.chkDemo.Checked = False
                Me.tboLizenznehmer.Text = pLicenseeName
                Me.tboOrt.Text = pLicenseeCity
                Me.btnOrder.Enabled = False
            Else
                Me.chkGueltig.Checked = False
                Me.chkDemo.Checked = True
                Me.tboLizenznehmer.Text = _cDemo
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message,
                            "SaveMail",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
        End Try

        Return RetVal

    End Function
    ''' <summary>
    ''' Requires a positive whole number. For example, "0" and "-3" fail the i &lt;= 0 test, and
    ''' "2.5" passes IsNumeric but fails Integer.TryParse. Empty text fails only when Mandatory is
    ''' True.
    ''' </summary>
    Private Sub ValidateTextboxOnInteger(ByVal tbo As TextBox,
                                         ByVal e As CancelEventArgs,
                                         ByVal Mandatory As Boolean)
        Dim i As Integer
        Dim IsValid As Boolean = True

        If tbo.TextLength > 0 AndAlso
           IsNumeric(tbo.Text) Then
            If Not Integer.TryParse(tbo.Text, i) OrElse
               i <= 0 Then
                IsValid = False
            End If
        ElseIf Mandatory = True Then
            IsValid = False
        End If

        If Not IsValid Then
            tbo.SelectAll()
            MessageBox.Show("Geben Sie bitte eine ganze Zahl ein, die größer als 0 ist.",
                            "SaveMail",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Exclamation)
            ' Setting Cancel keeps focus in the text box, and the selected text makes retyping
            ' easier.
            e.Cancel = True
        End If

    End Sub
    ''' <summary>
    ''' Copies the license data from _Lizenz into the shared state and marks it Valid. _Lizenz must
    ''' be assigned before this is called.
    ''' </summary>
    Private Sub SetNewLicenseInformation()

        pLicenseInfo = Me._Lizenz.LicenseInfo
        pLicenseState = enLicenseState.Valid

    End Sub

#End Region

    Private Sub frmLizenzUser_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            Call Me.CheckLicense()

        Catch ex As Exception
            MessageBox.Show(ex.Message,
                            "SaveMail",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub btnOrder_Click(sender As Object, e As EventArgs) Handles btnOrder.Click
        ' NewMail stays False unless this branch runs, so the caller can tell an order request
        ' apart from a plain close.
        If pLicenseState <> enLicenseState.Valid Then
            Try
                Me._NewMail = True

                Me.Close()

            Catch ex As Exception
                MessageBox.Show(ex.Message,
                                "SaveMail",
                                MessageBoxButtons.OK,
                                MessageBoxIcon.Error)
            End Try
        Else
            MessageBox.Show(frmLizenzUser._cKeyAlreadyExists,
                            "SaveMail",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Information)
        End If
    End Sub
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
    Private Sub tboLizenznehmer_Validated(sender As Object, e As EventArgs) Handles tboLizenznehmer.Validated
        ' String.Compare is case-sensitive here, so only the exact text of _cDemo sets the demo
        ' flag.
        _IsDemoLicense =
            (String.Compare(tboLizenznehmer.Text, frmLizenzUser._cDemo) = 0)
    End Sub
    Private Sub tboLizenznehmer_Enter(sender As Object, e As EventArgs) Handles tboLizenznehmer.Enter
        With Me.tboLizenznehmer
            ' Clearing the selection and moving the caret to the start keeps the prefilled name
            ' from being overwritten by the first keystroke.
            .SelectionLength = 0
            .SelectionStart = 0
        End With
    End Sub
End Class
