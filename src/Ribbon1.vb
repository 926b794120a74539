' Supplies the ribbon XML for an Outlook add-in that saves mail, and handles that ribbon's
' callbacks. GetCustomUI picks one of three embedded XML resources. The choice depends on the
' ribbon's window type and, for mail windows, on the Outlook version. GetImage returns button
' icons by control tag. Each button callback opens a modal form, disposes it after it closes and
' shows any exception in a message box titled with the application name. The licence callbacks can
' then start a prefilled new mail through clsNewMail when the form reports that one is wanted.
Imports System.Windows.Forms
Imports System.IO
Imports System.Reflection
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports stdole

''' <summary>
''' Visible to COM so that Office can call GetCustomUI and the named ribbon callbacks on this
''' object.
''' </summary>
<System.Runtime.InteropServices.ComVisible(True)>
Public Class Ribbon1
    Implements Microsoft.Office.Core.IRibbonExtensibility

    ''' <summary>
    ''' Set by Ribbon_Load with the handle Office passes when the ribbon loads; nothing else in this
    ''' class reads it.
    ''' </summary>
    Private ribbon As Microsoft.Office.Core.IRibbonUI
    ''' <summary>
    ''' Texts shown by StartSavemail when the active window or item does not permit saving.
    ''' </summary>
    Private Const _cErrorNoMailitem As String = "Es handelt sich nicht um eine neue E-Mail-Nachricht."
    Private Const _cErrorNoItemSelected As String = "Markieren Sie bitte eine E-Mail."
    Private Const _cErrorNoMailFolder As String = "Wechseln Sie zunächst in einen Ordner für E-Mails."
    ''' <summary>
    ''' Fixed subject for the mail that requests registration of the sender address, used by
    ''' CreateEmailUserLicense.
    ''' </summary>
    Private Const _cSubjectUserLicensePrefix As String = "Anfordern der Registrierung meiner Absender-E-Mail-Adresse für das Outlook-Add-In SaveMail"

    ''' <summary>
    ''' Office calls this per ribbon ID. An explorer counts as a mail window only when its current
    ''' folder's default item type is mail or post, and a read inspector always counts. Any other ID
    ''' gets the Ribbon_E layout. Mail windows get Ribbon_2013_I when the reported version is 15,
    ''' and Ribbon_I otherwise. The text comes from GetResourceText, so it is Nothing if no resource
    ''' of that name is embedded.
    ''' </summary>
    Public Function GetCustomUI(ribbonID As String) As String Implements Microsoft.Office.Core.IRibbonExtensibility.GetCustomUI

        Dim settings As String = String.Empty
        Dim OutlookVersion As Integer
        Dim isMailWindow As Boolean = False

        OutlookVersion = clsFunctions.GetOutlookVersion()

        If String.Compare(ribbonID, "Microsoft.Outlook.Explorer", True) = 0 Then
            Dim explorer As Outlook.Explorer

            explorer = Globals.ThisAddIn.Application.ActiveExplorer()
            If explorer.CurrentFolder.DefaultItemType = Outlook.OlItemType.olMailItem Or _
              explorer.CurrentFolder.DefaultItemType = Outlook.OlItemType.olPostItem Then

                isMailWindow = True

            End If
        ElseIf String.Compare(ribbonID, "Microsoft.Outlook.Mail.Read", True) = 0 Then
            isMailWindow = True

        End If

        If isMailWindow = True Then
            If OutlookVersion = 15 Then
                settings = GetResourceText("SaveMail.Ribbon_2013_I.xml")
            Else
                settings = GetResourceText("SaveMail.Ribbon_I.xml")
            End If
        Else
            settings = GetResourceText("SaveMail.Ribbon_E.xml")
        End If

        Return settings

    End Function

    ''' <summary>
    ''' Keeps the IRibbonUI handle that Office passes once the custom UI has loaded.
    ''' </summary>
    Public Sub Ribbon_Load(ribbonUI As Microsoft.Office.Core.IRibbonUI)
        ribbon = ribbonUI
    End Sub

    ''' <summary>
    ''' Matches the control's Tag in lower case, so "Symbol_AT" finds the same icon as "symbol_at".
    ''' The bitmap is converted to the COM picture type the ribbon expects. Unknown tags return
    ''' Nothing.
    ''' </summary>
    Public Function GetImage(control As Microsoft.Office.Core.IRibbonControl) As stdole.IPictureDisp

        Select Case control.Tag.ToLower
            Case "mail_floppy_disk"
                Return clsPictureConverter.ImageToPictureDisp(My.Resources.mail_floppy_disk)
            Case "control_panel"
                Return clsPictureConverter.ImageToPictureDisp(My.Resources.control_panel)
            Case "symbol_at"
                Return clsPictureConverter.ImageToPictureDisp(My.Resources.symbol_at)
            Case "information2"
                Return clsPictureConverter.ImageToPictureDisp(My.Resources.information2)
            Case Else
                Return Nothing
        End Select

    End Function

    ''' <summary>
    ''' In an explorer, the current folder must hold mail or post items and at least one item must
    ''' be selected; the form then opens in explorer mode. Otherwise the active inspector's item
    ''' must be a mail item, and the form opens in inspector mode. Each refusal only sets message,
    ''' which is shown once as information after the checks. Exceptions appear as warnings.
    ''' </summary>
    Public Sub StartSavemail(control As Microsoft.Office.Core.IRibbonControl)

        Dim explorer As Outlook.Explorer
        Dim message As String = Nothing

        Try
            If Globals.ThisAddIn.Application.ActiveWindow().class = Outlook.OlObjectClass.olExplorer Then
                explorer = Globals.ThisAddIn.Application.ActiveExplorer()
                If explorer.CurrentFolder.DefaultItemType = Outlook.OlItemType.olMailItem Or _
                  explorer.CurrentFolder.DefaultItemType = Outlook.OlItemType.olPostItem Then

                    If explorer.Selection.Count > 0 Then
                        OpenFormSaveMail(True)
                    Else
                        message = _cErrorNoItemSelected
                    End If
                Else
                    message = _cErrorNoMailFolder
                End If
            ElseIf Globals.ThisAddIn.Application.ActiveInspector().CurrentItem.Class = Outlook.OlObjectClass.olMail Then
                OpenFormSaveMail(False)
            Else
                message = _cErrorNoMailitem
            End If

            ' message is still Nothing on the paths that opened the form, so no box follows a
            ' successful start.
            If Not String.IsNullOrEmpty(message) Then
                MessageBox.Show(message, pcApplication, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, pcApplication, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the configuration form modally; ShowDialog blocks until the user closes it, and only
    ''' then is the form disposed.
    ''' </summary>
    Public Sub Configure(control As Microsoft.Office.Core.IRibbonControl)
        Dim frmLocal As frmKonfiguration

        frmLocal = New frmKonfiguration()
        Try
            With frmLocal
                .ShowDialog()
                .Dispose()
            End With
            frmLocal = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message, pcApplication, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

    End Sub

    ''' <summary>
    ''' Same modal pattern as Configure, for the settings form.
    ''' </summary>
    Public Sub Settings(control As Microsoft.Office.Core.IRibbonControl)
        Dim frmLocal As frmEinstellung

        frmLocal = New frmEinstellung()
        Try
            With frmLocal
                .ShowDialog()
                .Dispose()
            End With
            frmLocal = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message, pcApplication, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

    End Sub

    ''' <summary>
    ''' Same modal pattern, for the form that maintains mail domains.
    ''' </summary>
    Public Sub StartDomains(control As Microsoft.Office.Core.IRibbonControl)
        Dim frmLocal As frmDomain

        frmLocal = New frmDomain()
        Try
            With frmLocal
                .ShowDialog()
                .Dispose()
            End With
            frmLocal = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message, pcApplication, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

    End Sub

    ''' <summary>
    ''' Shared so that it needs no ribbon instance. StartSavemail passes True from an explorer and
    ''' False from an inspector. The flag is assigned before ShowDialog because that call blocks
    ''' until the form closes.
    ''' </summary>
    Friend Shared Sub OpenFormSaveMail(ByVal OpenedByExplorer As Boolean)
        Dim frmLocal As frmSaveMail

        frmLocal = New frmSaveMail()
        Try
            frmLocal.OpenedByExplorer = OpenedByExplorer
            With frmLocal
                .ShowDialog()
                .Dispose()
            End With
            frmLocal = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message, pcApplication, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

    End Sub

    ''' <summary>
    ''' Same modal pattern, for the information form.
    ''' </summary>
    Public Sub StartInfo(control As Microsoft.Office.Core.IRibbonControl)
        Dim frmLocal As frmInfo

        frmLocal = New frmInfo()
        Try
            With frmLocal
                .ShowDialog()
                .Dispose()
            End With
            frmLocal = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message, pcApplication, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

    End Sub

    ''' <summary>
    ''' Same modal pattern, for the system information form.
    ''' </summary>
    Public Sub StartSystemInfo(control As Microsoft.Office.Core.IRibbonControl)
        Dim frmLocal As frmSysteminfo

        frmLocal = New frmSysteminfo()
        Try
            With frmLocal
                .ShowDialog()
                .Dispose()
            End With
            frmLocal = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message, pcApplication, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

    End Sub

    ''' <summary>
    ''' The form's NewMail and HardwareInfo are read after ShowDialog returns but before Dispose,
    ''' while the form object is still usable.
    ''' </summary>
    Public Sub EditLicense(control As Microsoft.Office.Core.IRibbonControl)
        Dim frmLocal As frmLizenz
        Dim NewMail As clsNewMail

        frmLocal = New frmLizenz()
        Try
            With frmLocal
                .ShowDialog()
                If .NewMail Then
                    NewMail = New clsNewMail
                    NewMail.Email = pcEmailForLicence
                    ' The % in the template is replaced by the hardware identifier; for
                    ' HardwareInfo "ABC123" the subject ends in "Kennung ABC123".
                    NewMail.Subject = "Anfordern eines Lizenzschlüssels für das Outlook-Add-In SaveMail für den PC mit der Kennung %".Replace("%", .HardwareInfo)
                    NewMail.CreateNewMail(True)
                End If
                .Dispose()
            End With
            frmLocal = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message, pcApplication, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

    End Sub

    ''' <summary>
    ''' Fills the form with the licensee name and city from the module-wide variables before showing
    ''' it. A True NewMail afterwards triggers CreateEmailUserLicense.
    ''' </summary>
    Public Sub ShowUserLicense(control As Microsoft.Office.Core.IRibbonControl)
        Dim frmLocal As frmLizenzUser

        frmLocal = New frmLizenzUser()

        Try
            frmLocal.LicenseeName = pLicenseeName
            frmLocal.LicenseeCity = pLicenseeCity
            With frmLocal
                .ShowDialog()
                If .NewMail Then CreateEmailUserLicense()
                .Dispose()
            End With
            frmLocal = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message, pcApplication, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

    End Sub

    ''' <summary>
    ''' Has its own handler, so a failure here shows as information and does not reach the handler
    ''' in ShowUserLicense.
    ''' </summary>
    Private Sub CreateEmailUserLicense()
        Dim newMail As clsNewMail

        Try
            newMail = New clsNewMail
            newMail.Email = pcEmailForLicence
            newMail.Subject = _cSubjectUserLicensePrefix
            newMail.CreateNewMail(True)
        Catch ex As Exception
            MessageBox.Show(ex.Message, pcApplication, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

    End Sub

    ''' <summary>
    ''' Compares against every manifest resource name ignoring case, so "savemail.ribbon_i.xml"
    ''' still matches, and reads the first match in full. The Using block closes the reader and its
    ''' stream even on the early Return. If no name matches, the loop ends and Nothing is returned.
    ''' </summary>
    Private Shared Function GetResourceText(ByVal resourceName As String) As String
        Dim asm As Assembly = Assembly.GetExecutingAssembly()
        Dim resourceNames() As String = asm.GetManifestResourceNames()
        Dim i As Integer = 0
        While i < resourceNames.Length
            If String.Compare(resourceName, resourceNames(i), StringComparison.OrdinalIgnoreCase) = 0 Then
                Using resourceReader As StreamReader = New StreamReader(asm.GetManifestResourceStream(resourceNames(i)))
                    If resourceReader IsNot Nothing Then
                        Return resourceReader.ReadToEnd()
                    End If
                End Using
            End If
            i += 1
        End While
        Return Nothing
    End Function


End Class
