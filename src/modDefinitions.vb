''' <summary>
''' Holds the constants and global state shared across the add-in. The constants cover the
''' application name used as the message box title, file and registry key names, the licence contact
''' address and texts, database and stored procedure names, and enums for licence state, attachment
''' filing option and search scope. The public variables keep licence status and the send option for
''' the whole session. Ribbon1 reads pLicenseeName and pLicenseeCity from here.
''' </summary>
Module modDefinitions

    Public Const pcLicenseValidating As Boolean = True

    ' Verwendete Anwendungskonstanten
    Public Const pcVersion As String = "1.04"
    Public Const pcApplication As String = "SaveMail"
    Public Const pcApostrophe As String = "'"

    'Lizenz
    Public Const pcLicenseFile As String = "SELVEVIK_Lizenz_SaveMail.xml"

    'Konfiguration, Domainprüfung
    Public Const pcConfigurationFile As String = pcApplication & ".txt"
    Public Const pcDomainFile As String = "EMailDomain.txt"
    Public Const pcProductCode As String = "M"

    Public Const pcRegistryKeyConfiguration As String = "Konfiguration"
    Public Const pcRegistryKeyDomain As String = "Domains"
    Public Const pcRegistryKeySaveBeforeSend As String = "SaveBeforeSend"

    ' Text für die Lizenzmail -->
    Public Const pcManufacturer As String = "Beispielsoft"
    Public Const pcEmailForLicence As String = "info@beispielsoft.example"
    ''' <summary>
    ''' % marks where a count is inserted, in the same way EditLicense replaces % in its mail
    ''' subject.
    ''' </summary>
    Public Const pcDemoVersion As String = "Demo-Version (Sie können noch % E-Mails speichern.)"

    Public Const pcMaxSavedEmails As Integer = 20

    'SaveEmail
    Public Const pcDatenbank As String = "Lizenzen"
    Public Const pcLoginname As String = "SvmUser"
    Public Const pcSpName As String = "dbo.usp_MSC_SaveMail"
    Public Const pcSpNameEmail As String = "dbo.usp_MSC_SaveMail_Email"

    'Lizenzstatus
    Public Enum enLicenseState
        Demo = 1
        Valid = 2
        NotValid = 3
    End Enum
    'Ablegeoption
    Public Enum enOptionAnlage
        MitEmail
        NurAnlage
        AnlageSeparat
    End Enum
    'Suchbereiche
    Public Enum enSuchbereich
        Betreff = 1
        EmailText = 2
        BetreffAndEmailText = 3
        Dateianhang = 4
        BetreffAndEmailTextAndDateianhang = 5
    End Enum


    Public pLicenseState As enLicenseState
    Public pLicenseInfo As String
    Public pLicenseErrorMessage As String
    Public pExpirationDate As Date

    Public pIsLicenseValid As Boolean = True

    Public pSaveBeforeSend As Boolean

    Public pLicenseeName As String
    Public pLicenseeCity As String
    Public pLicenseVersion As String

    ''' <summary>
    ''' An Integer constant, separate from the String variable pLicenseVersion declared above.
    ''' </summary>
    Public Const pcLicenseVersion As Integer = 105

End Module
