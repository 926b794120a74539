' Fills a read-only system information dialog when it loads: the Load handler calls small private
' helpers and writes each result into a text box, covering the machine, network, screen, operating
' system, Outlook, application and user. Operating system values come from WMI queries on
' Win32_OperatingSystem, where each returned instance's property is joined with "|" and the
' trailing separator is trimmed. Outlook details come from a clsInfoOutlook instance created at
' load time. An exception at any step stops the remaining fields from being filled and is shown in
' a message box.
Imports System.Management

Public Class frmSysteminfo
    ''' <summary>
    ''' Holds the machine name read during Load; within this class it is only written there.
    ''' </summary>
    Private mMachineName As String

    ' OK button 
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub

    ' Liest ein paar Informationen aus
    Private Sub frmSysteminfo_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Everything runs in one Try, so a failure at any step leaves the text boxes after it
        ' empty.
        Try
            Dim strBetriebssystem As String, strSP As String
            Dim objInfoOutlook As New clsInfoOutlook

            ' PC
            mMachineName = GetMachineName()
            tboMachineName.Text = mMachineName
            tboIPAdresse.Text = GetIPAddress()
            tboScreenResolution.Text = GetScreenResolution()
            tboMacAddress.Text = clsFunctions.GetFirstMacAddress()
            tboProcessorID.Text = clsFunctions.GetFirstProcessorID()

            ' Betriebssystem
            strBetriebssystem = GetInfoOperatingSystem("Caption")
            strSP = GetInfoOperatingSystem("ServicePackMajorVersion")
            ' The service pack is appended only when its major version is not "0"; for example, a
            ' caption X with "1" becomes "X SP 1".
            If strSP <> "0" Then strBetriebssystem &= " SP " & strSP
            tboBetriebssystem.Text = strBetriebssystem
            tboWindowsDirectory.Text = GetInfoOperatingSystem("WindowsDirectory")
            tboSystemDirectory.Text = GetInfoOperatingSystem("SystemDirectory")
            tboVersion.Text = GetInfoOperatingSystem("Version")

            ' Outlook
            tboOutlookVersion.Text = objInfoOutlook.OutlookVersion
            tboOutlookStatus.Text = objInfoOutlook.ConnectionMode
            tboExchangeServerName.Text = objInfoOutlook.ExchangeServerName
            tboProfile.Text = objInfoOutlook.Profile
            tboDefaultStore.Text = objInfoOutlook.DefaultStore

            ' Programm
            tboAppName.Text = GetAppName()
            tboAppDirectory.Text = GetAppDirectory()


            ' User
            tboUsername.Text = GetUserName()
            tboAuthentication.Text = GetAuthenticationType()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "SaveMail", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ' Betriebssystem-Info
    Private Function GetInfoOperatingSystem(ByVal sProperty As String) As String
        Dim objCollection As ManagementObjectCollection
        Dim objSearcher As ManagementObjectSearcher
        Dim strResult As String = ""

        objSearcher = New ManagementObjectSearcher("SELECT * FROM win32_OperatingSystem")

        objCollection = objSearcher.Get()

        ' Each instance's value is followed by "|". With the usual single instance, the result
        ' after trimming is just that value.
        For Each onObject As ManagementObject In objCollection
            strResult = strResult + onObject(sProperty).ToString() + "|"
        Next

        ' Drops the final "|". If the query returns no instance, the string is empty, so Substring
        ' with length -1 throws, and the Load handler's Catch reports it.
        strResult = strResult.Substring(0, strResult.Length - 1)
        Return strResult
    End Function

    ' Laufwerk
    Private Function SystemDrive() As String
        Dim objCollection As ManagementObjectCollection
        Dim objSearcher As ManagementObjectSearcher
        Dim strResult As String = ""

        objSearcher = New ManagementObjectSearcher("SELECT * FROM win32_OperatingSystem")

        objCollection = objSearcher.Get()

        For Each onObject As ManagementObject In objCollection
            strResult = strResult + onObject("SystemDrive").ToString() + "|"
        Next

        strResult = strResult.Substring(0, strResult.Length - 1)
        Return strResult
    End Function

    ' Gibt den Name des PC
    Private Function GetMachineName() As String
        GetMachineName = Environment.MachineName
    End Function

    ' Gibt die IP Adresse des PC
    Private Function GetIPAddress() As String
        Dim strName As String
        Dim sb As New System.Text.StringBuilder
        strName = My.Computer.Name

        ' GetHostEntry resolves the computer name through DNS. A resolution failure throws into
        ' the Load handler's Catch.
        For Each Address As System.Net.IPAddress In System.Net.Dns.GetHostEntry(strName).AddressList
            ' Link-local IPv6 addresses are skipped. All other addresses of the host entry are
            ' appended in the order returned, separated by ", ".
            If Not Address.IsIPv6LinkLocal Then
                If sb.Length > 0 Then sb.Append(", ")
                sb.Append(Address.ToString)
            End If
        Next
        GetIPAddress = sb.ToString
    End Function

    ' Applikation 
    Private Function GetAppName() As String
        GetAppName = System.Reflection.Assembly.GetExecutingAssembly.GetName.Name
    End Function

    ' Verzeichnis der EXE
    Private Function GetAppDirectory() As String
        Dim strDir As String = System.Reflection.Assembly.GetExecutingAssembly.GetName.CodeBase
        Dim strPrefix As String = "file:///"

        ' The code base is a URL of the file, e.g. file:///C:/Programme/SaveMail/SaveMail.DLL, so its
        ' local path gives the folder.
        If strDir.StartsWith(strPrefix, StringComparison.CurrentCultureIgnoreCase) Then
            strDir = New Uri(strDir).LocalPath
        End If

        ' If the code base lacks the file prefix, the string is passed to GetDirectoryName
        ' unchanged.
        Return IO.Path.GetDirectoryName(strDir)
    End Function

    Private Function GetScreenResolution() As String
        ' Uses the primary screen's bounds and gives, for example, "1920 x 1080".
        GetScreenResolution = My.Computer.Screen.Bounds.Width & " x " & My.Computer.Screen.Bounds.Height
    End Function

    Private Function GetUserName() As String
        GetUserName = System.Security.Principal.WindowsIdentity.GetCurrent().Name()
    End Function

    Private Function GetAuthenticationType() As String
        GetAuthenticationType = System.Security.Principal.WindowsIdentity.GetCurrent().AuthenticationType()
    End Function

    Private Function GetAppSize() As Long
        ' Application.ExecutablePath is the executable that started the process, so the length is
        ' that file's size, not necessarily this assembly's.
        Dim appPath As String = Application.ExecutablePath
        Dim file As New System.IO.FileInfo(appPath)

        ' Fichier en Bytes
        Return file.Length
    End Function

End Class
