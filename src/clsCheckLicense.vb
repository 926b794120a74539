Imports System.IO
Imports System.Security.AccessControl
Imports System.Security.Principal
Imports System.Xml
Imports System.Xml.Serialization
Imports System.Net
Imports System.Net.Http
Imports System.Text.RegularExpressions
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

''' <summary>
''' Two checks set LicenseState and LicenseError: CheckLicenseUser asks a database stored procedure
''' using the current user's e-mail, and CheckLicense asks a web service over HTTP POST. A third,
''' file-based route reads or writes an XML license file, and IsLicenseValid compares its code with
''' one derived from this machine's MAC address or processor ID.
''' </summary>
Public Class clsCheckLicense
    ''' <summary>
    ''' Pad digit that EncodeHex puts before any byte below 16, so each byte yields exactly two hex
    ''' characters.
    ''' </summary>
    Private Const _cZero As String = "0"
    Private _LicenseFile As String
    ''' <summary>
    ''' Cached hardware code; IsLicenseValid fills it on first use and GetHardwareInfo overwrites it
    ''' on every call.
    ''' </summary>
    Private _Info As String = Nothing
    Private _FirstDate As Date
    Private _ErrorMessage As String
    ''' <summary>
    ''' Holds an enLicenseState value cast to Integer; Valid, Demo and NotValid are the values the
    ''' checks assign.
    ''' </summary>
    Private _LicenseState As Integer
    Private _ExpirationDate As Date
    Private _LicenseError As String
    Private _LicenseInfo As String
    Private _Licensee As String
    Private _City As String
    Private _ValidTo As DateTime
    Private _LicenseVersion As String
    Private _ProductCode As String
    Private _Count As Integer
    ''' <summary>
    ''' License code read from or written to the XML file and compared with Generate's output in
    ''' IsLicenseValid.
    ''' </summary>
    Private _Code As String

    Public Property LicenseFile As String
        Get
            Return _LicenseFile
        End Get
        Set(value As String)
            _LicenseFile = value
        End Set
    End Property

    Public Property LicenseState As Integer
        Get
            Return _LicenseState
        End Get
        Set(value As Integer)
            _LicenseState = value
        End Set
    End Property

    Public ReadOnly Property ExpirationDate As Date
        Get
            Return _ExpirationDate
        End Get
    End Property

    Public Property LicenseError As String
        Get
            Return _LicenseError
        End Get
        Set(value As String)
            _LicenseError = value
        End Set
    End Property

    Public Property LicenseInfo As String
        Get
            Return _LicenseInfo
        End Get
        Set(value As String)
            _LicenseInfo = value
        End Set
    End Property

    Public Property Licensee As String
        Get
            Return _Licensee
        End Get
        Set(value As String)
            _Licensee = value
        End Set
    End Property

    Public Property City As String
        Get
            Return _City
        End Get
        Set(value As String)
            _City = value
        End Set
    End Property

    Public Property ValidTo As Date
        Get
            Return _ValidTo
        End Get
        Set(value As Date)
            _ValidTo = value
        End Set
    End Property
    Public Property LicenseVersion As String
        Get
            Return _LicenseVersion
        End Get
        Set(value As String)
            _LicenseVersion = value
        End Set
    End Property

    Public Property ProductCode As String
        Get
            Return _ProductCode
        End Get
        Set(value As String)
            _ProductCode = value
        End Set
    End Property

    Public Property Count As Integer
        Get
            Return _Count
        End Get
        Set(value As Integer)
            _Count = value
        End Set
    End Property

    Public Property Code As String
        Get
            Return _Code
        End Get
        Set(value As String)
            _Code = value
        End Set
    End Property


    ''' <summary>
    ''' Resolves the license file path once at construction; assigning LicenseFile afterwards points
    ''' the file methods at another path.
    ''' </summary>
    Public Sub New()
        _LicenseFile = GetLicenseFile()
    End Sub

    ''' <summary>
    ''' Prefers the license file in a two-level subfolder of the common application data folder, but
    ''' only when both folder levels already exist; otherwise it falls back to the folder of the
    ''' running assembly. Only folders are tested, so the returned file may still be missing;
    ''' ExistsLicenseFile checks that.
    ''' </summary>
    Private Function GetLicenseFile() As String
        Dim LicenseFile As String
        Dim FolderApplicationData As String

        LicenseFile = Nothing

        FolderApplicationData = clsFunctions.GetFolderCommonApplicationData
        FolderApplicationData = Path.Combine(FolderApplicationData, "IT-Service Telnodex")
        If clsFunctions.DirectoryExists(FolderApplicationData) = True Then
            FolderApplicationData = Path.Combine(FolderApplicationData, "SaveMail")
            If clsFunctions.DirectoryExists(FolderApplicationData) = True Then
                LicenseFile = Path.Combine(FolderApplicationData, "SELVEVIK_Lizenz_SaveMail.xml")
            End If
        End If

        If LicenseFile Is Nothing Then
            LicenseFile = Path.Combine(clsFunctions.GetDirectoryOfAssembly, "SELVEVIK_Lizenz_SaveMail.xml")
        End If

        Return LicenseFile

    End Function

    ''' <summary>
    ''' Database check: an unexpired record with a customer name gives Valid and publishes the name
    ''' and city, and an unexpired record without a name gives Demo. An expired record, a missing
    ''' record or a failed query gives NotValid with a German message. A valid-to date equal to
    ''' today still counts as unexpired because the test is strictly less than.
    ''' </summary>
    Public Sub CheckLicenseUser()
        Dim Result As Boolean = True


        Try
            If GetLicenseInformationFromDatabase() = True Then
                ' The expiry date is published before the decision, so it is set for valid, demo
                ' and expired results alike.
                pExpirationDate = _ValidTo
                If _ValidTo < Today Then
                    _LicenseState = CInt(enLicenseState.NotValid)
                    _LicenseError = "Die Demo-Lizenz ist nur bis zum % gültig.".Replace("%", pExpirationDate.ToShortDateString)
                Else
                    ' _Licensee is only overwritten when the query returns a non-null Kunde, so a
                    ' value from an earlier call or from the file can remain here.
                    If String.IsNullOrEmpty(_Licensee) = False Then
                        _LicenseState = CInt(enLicenseState.Valid)
                        pLicenseeName = _Licensee
                        pLicenseeCity = _City
                    Else
                        _LicenseState = CInt(enLicenseState.Demo)

                    End If

                End If
            Else
                _LicenseState = CInt(enLicenseState.NotValid)
                _LicenseError = "Die Gültigkeit der Lizenz konnte nicht geprüft werden."
            End If

        Catch ex As Exception
            Result = False
            ' Only the message is carried into a new plain Exception. The Finally block still runs
            ' first, so a caller catching it finds the state already set to NotValid.
            Throw New Exception(ex.Message)
        Finally
            If Result = False Then
                _LicenseState = CInt(enLicenseState.NotValid)
                _LicenseError = "Die Lizenz ist ungültig."
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Deserializes the XML license file into a LicenseFile object, copies licensee, city, product
    ''' and code into the fields, then builds LicenseInfo. Every failure path throws, so the method
    ''' either returns True or raises an exception carrying the original message. A file without
    ''' Lizenznehmer or Lizenzcode is reported as having an unexpected structure.
    ''' </summary>
    Public Function GetLicenseInformation() As Boolean
        Dim AssignLicense As LicenseFile
        Dim Reader As StreamReader

        Dim Result As Boolean = True
        Dim Deserializer As XmlSerializer

        If _LicenseFile Is Nothing = False Then
            Try
                Deserializer = New XmlSerializer(GetType(LicenseFile))

                Reader = New StreamReader(_LicenseFile)
                'Hier wird die Xml Datei in einen "AssignLicense" Typ umgewandelt
                AssignLicense = CType(Deserializer.Deserialize(Reader), LicenseFile)
                Reader.Close()
                With AssignLicense
                    _Licensee = .Lizenznehmer
                    _City = .Ort
                    _ProductCode = .Produkt
                    _Code = .Lizenzcode
                End With
                SetLicenseInfo()
                If _Licensee Is Nothing OrElse _Code Is Nothing Then
                    Result = False
                    Throw New Exception($"Die Lizenzdatei hat nicht die erwartete Struktur.")
                End If
            Catch ex As Exception
                Result = False
                Throw New Exception(ex.Message)
            End Try
        Else
            Result = False
            Throw New Exception($"Die Lizenzdatei wurde nicht angegeben.")
        End If

        Return Result
    End Function

    ''' <summary>
    ''' Writes the current licensee, city, product and code to the license file as XML;
    ''' FileMode.Create replaces any existing file. Like GetLicenseInformation, it returns True or
    ''' throws, here with the file path prefixed to the message.
    ''' </summary>
    Public Function SaveLicenseInformation() As Boolean
        Dim Result As Boolean = True
        Dim AssignLicense As SaveMail.LicenseFile
        Dim stream As FileStream

        AssignLicense = New LicenseFile
        If _LicenseFile Is Nothing = False Then
            Try
                With AssignLicense
                    .Lizenznehmer = _Licensee
                    .Ort = _City
                    .Produkt = _ProductCode
                    .Lizenzcode = _Code
                End With
                Dim Deserializer As XmlSerializer = New XmlSerializer(AssignLicense.GetType())
                stream = New FileStream(_LicenseFile, FileMode.Create)
                Deserializer.Serialize(stream, AssignLicense)
                stream.Close()
            Catch ex As Exception
                Result = False
                Throw New Exception($"Lizenzdatei: " & _LicenseFile & Environment.NewLine & ex.Message)
            End Try
        Else
            Result = False
            Throw New Exception($"Die Lizenzdatei wurde nicht angegeben.")
        End If

        Return Result

    End Function


    ''' <summary>
    ''' Returns False when no path is set; otherwise it reports whether a file exists at that path.
    ''' </summary>
    Public Function ExistsLicenseFile() As Boolean
        Dim Result As Boolean

        If Me.LicenseFile Is Nothing Then
            Result = False
        Else
            Result = File.Exists(_LicenseFile)
        End If

        Return Result

    End Function

    ''' <summary>
    ''' Compares the stored license code with the code Generate derives from this machine's hardware
    ''' code. GetLicenseInformation must run first to load _Code. While _Code is still Nothing, VB
    ''' compares it as an empty string, and because Generate returns at least two characters the
    ''' result is False. A missing hardware code also gives False.
    ''' </summary>
    Public Function IsLicenseValid() As Boolean
        Dim IsValid As Boolean = True

        If _Info Is Nothing Then
            _Info = GetHardwareInfo()
        End If
        If String.IsNullOrEmpty(_Info) = False Then
            IsValid = _Code = Generate(_Info)
        Else
            IsValid = False
        End If

        Return IsValid

    End Function

    ''' <summary>
    ''' Each ampersand is doubled so that controls treating a single &amp; as an access-key marker
    ''' show it literally. _Licensee must not be Nothing here.
    ''' </summary>
    Private Sub SetLicenseInfo()

        _LicenseInfo = "Lizenziert für " & _Licensee.Replace("&", "&&") & ", " & _City
    End Sub


    ''' <summary>
    ''' Uses the first MAC address with its dashes removed, so 00-1A-2B-3C-4D-5E becomes
    ''' 001A2B3C4D5E. Only when no MAC address is returned does it fall back to the processor ID.
    ''' The result is also cached in _Info for IsLicenseValid.
    ''' </summary>
    Public Function GetHardwareInfo() As String
        _Info = clsFunctions.GetFirstMacAddress
        If String.IsNullOrEmpty(_Info) = False Then
            _Info = _Info.Replace("-", String.Empty)
        Else
            _Info = clsFunctions.GetFirstProcessorID
        End If
        Return _Info
    End Function

    ''' <summary>
    ''' Turns each byte into two uppercase hex digits, so byte 10 becomes 0A and byte 255 becomes
    ''' FF; the output is twice as long as the array.
    ''' </summary>
    Private Function EncodeHex(X() As Byte) As String

        Dim I As Integer
        Dim S As String

        S = String.Empty
        For I = X.GetLowerBound(0) To X.GetUpperBound(0)
            If X(I) < 16 Then S = S & _cZero
            S = S & Hex(X(I))
        Next I

        Return (S)

    End Function
    ''' <summary>
    ''' Reads the string two characters at a time as hex byte values, so 0AFF gives 10 and 255. An
    ''' odd trailing character is ignored, and an empty string yields an empty array.
    ''' </summary>
    Public Function DecodeHex(S As String) As Byte()
        '-----------------------------------------------------------------------------------------------
        ' Funktionsbeschreibung       : Funktion zur Dekodierung
        '                             
        ' Version                     : 1.0.0.0 / 13.08.2018
        '-----------------------------------------------------------------------------------------------

        Dim I As Integer
        Dim X() As Byte

        ReDim X((S.Length \ 2) - 1)
        For I = 0 To S.Length - 2 Step 2
            X(I \ 2) = CByte(Val("&H" & S(I) & S(I + 1)))
        Next I
        Return (X)

    End Function

    ''' <summary>
    ''' Derives the expected license code from a hardware code. It keeps only hex digits, appends
    ''' Hex(77) so at least one byte exists, decodes to bytes and sums them modulo 256 into T. It
    ''' then runs (N - 1) * 13 + 1 steps, each XORing one byte, cycling through the array, with its
    ''' right neighbour (wrapping), T and the step index modulo 256. A 12-digit MAC gives 7 bytes,
    ''' 79 steps and a 14-character result.
    ''' </summary>
    Private Function Generate(Info As String) As String
        '-----------------------------------------------------------------------------------------------
        ' Funktionsbeschreibung       : Funktion zur Generierung eines Code, welcher mit dem eingegebenen
        '                             Code in der Lizenz verglichen wird.
        '                             
        ' Version                     : 1.0.0.0 / 23.05.2017
        '                             : 1.0.0.1 / 13.08.2018 Code in eine eigene Klasse ausgelagert
        '-----------------------------------------------------------------------------------------------
        Dim Data() As Byte
        Dim I, N, T As Integer
        Dim Key As String

        ' Characters that are not hex digits are dropped before decoding, such as letters past F
        ' in a processor ID.
        Key = Regex.Replace(Info, "[^0123456789abcdefABCDEF]", String.Empty)
        Key = Key & Hex(77)
        Data = DecodeHex(Key)
        N = Data.Length
        For I = 0 To Data.Length - 1
            T = T + Data(I)
        Next I
        ' T stays fixed for the whole mixing loop and depends only on the byte sum taken before
        ' any byte changes.
        T = T Mod 256
        For I = 0 To (Data.Length - 1) * 13
            ' Each step reads a neighbour that earlier steps may already have changed, so the step
            ' order determines the result.
            Data(I Mod N) = Data(I Mod N) Xor Data(((I Mod N) + 1) Mod N) Xor T Xor (I Mod 256)
        Next I
        Return (EncodeHex(Data))

    End Function

    ''' <summary>
    ''' Asks the stored procedure, by hardware code and e-mail, for an expiry date. A non-zero
    ''' return value or any exception leaves the Date default value as the result.
    ''' </summary>
    Private Function GetExpirationDateHardware() As Date
        Dim DateValue As Date
        Dim HwCode As String
        Dim StoredProcedure As clsStoredProcedure
        Try

            HwCode = GetHardwareInfo()

            StoredProcedure = New clsStoredProcedure(clsFunctions.GetConnectionstring)
            StoredProcedure.StoredProcedureName = "dbo.usp_MSC_SaveMail"

            StoredProcedure.AddInputParameter("@HwCode", SqlDbType.NVarChar, 15, HwCode)
            StoredProcedure.AddInputParameter("@Email", SqlDbType.NVarChar, 120, clsFunctions.GetEmailAddressOfCurrentUser())
            StoredProcedure.AddOutputParameter("@ExpirationDate", SqlDbType.Date, 0)
            StoredProcedure.AddReturnParameter()

            If StoredProcedure.SP_ExecuteNonQuery() = 0 Then
                DateValue = StoredProcedure.GetOutputParameterDate("@ExpirationDate")
            End If
            StoredProcedure = Nothing

        Catch ex As Exception

        End Try
        Return DateValue
    End Function


    ''' <summary>
    ''' Reads the first row the stored procedure returns for the current user's e-mail address.
    ''' Kunde and Ort are optional and copied only when not null, while SvmValidTo is required. The
    ''' result is False for no rows, a null valid-to date, a non-zero return value or any exception;
    ''' fields already copied from the row stay changed even then.
    ''' </summary>
    Private Function GetLicenseInformationFromDatabase() As Boolean
        Dim Result As Boolean = True


        Try

            Dim StoredProcedure As clsStoredProcedure
            Dim reader As SqlClient.SqlDataReader

            StoredProcedure = New clsStoredProcedure(clsFunctions.GetConnectionstring)
            StoredProcedure.StoredProcedureName = "dbo.usp_MSC_SaveMail_Email"

            StoredProcedure.AddInputParameter("@Email", SqlDbType.NVarChar, 120, clsFunctions.GetEmailAddressOfCurrentUser())
            StoredProcedure.AddReturnParameter()

            ' A return value of 0 from SP_DataReader is taken as success; only then is the reader
            ' read and later closed together with the connection.
            If StoredProcedure.SP_DataReader() = 0 Then
                reader = StoredProcedure.GetDataReader
                If reader.HasRows = True Then
                    reader.Read()

                    If reader("Kunde") IsNot DBNull.Value Then _Licensee = reader("Kunde").ToString
                    If reader("Ort") IsNot DBNull.Value Then _City = reader("Ort").ToString
                    If reader("SvmValidTo") IsNot DBNull.Value Then
                        _ValidTo = CDate(reader("SvmValidTo"))
                    Else
                        Result = False
                    End If

                Else
                    Result = False
                End If
                StoredProcedure.CloseDatareader()
                StoredProcedure.CloseConnection()
            Else
                Result = False
            End If
            StoredProcedure = Nothing

        Catch ex As Exception
            Result = False
        End Try
        Return Result
    End Function


    Private Function GetExpirationDate() As Date
        Return _ExpirationDate
    End Function


    ''' <summary>
    ''' Web-service check: a named licensee whose version parses to 105 or more and whose valid-to
    ''' date is today or later gets Valid and a fresh LicenseInfo. A lower version, such as 104,
    ''' gives NotValid with a message naming that version. An unnamed result is a demo, valid until
    ''' its date passes, and a failed lookup gives NotValid.
    ''' </summary>
    Public Async Function CheckLicense() As Task
        Dim Result As Boolean
        Dim Version As Integer

        Result = Await CheckUserLicense()
        If Result = True Then
            If String.IsNullOrEmpty(_Licensee) = False Then
                ' If the version text does not parse as an integer, neither state nor error is
                ' changed here, so both keep their earlier values.
                If Integer.TryParse(_LicenseVersion, Version) = True Then
                    If Version >= 105 Then
                        If _ValidTo >= Today Then
                            _LicenseState = CInt(enLicenseState.Valid)
                            SetLicenseInfo()
                        Else
                            _LicenseError = String.Format("Die Demo-Lizenz ist nur bis zum {0} gültig.", _ValidTo.ToShortDateString)
                            _LicenseState = CInt(enLicenseState.NotValid)
                        End If
                    Else
                        _LicenseState = CInt(enLicenseState.NotValid)
                        _LicenseError = String.Format("Die Lizenz ist nur bis zur Version {0} gültig.", Version.ToString)
                    End If
                End If
            Else
                pExpirationDate = _ValidTo
                If _ValidTo < Today Then
                    _LicenseState = CInt(enLicenseState.NotValid)
                    _LicenseError = String.Format("Die Demo-Lizenz ist nur bis zum {0} gültig.", _ValidTo.ToShortDateString)
                Else
                    _LicenseState = CInt(enLicenseState.Demo)
                End If
            End If
        Else
            _LicenseState = CInt(enLicenseState.NotValid)
            _LicenseError = "Die Lizenz ist ungültig."
        End If

    End Function

    ''' <summary>
    ''' Fills licensee, city, version and valid-to from the web service for the configured e-mail
    ''' address. It returns False for an empty address, an empty answer or any exception, which is
    ''' swallowed here. _ErrorMessage is reset first so a message from an earlier call does not
    ''' linger.
    ''' </summary>
    Private Async Function CheckUserLicense() As Task(Of Boolean)
        Dim Result As Boolean
        Dim Licence As clsLicense
        Dim Email As String

        _ErrorMessage = Nothing
        Email = clsFunctions.GetEmailAddress

        If Not String.IsNullOrEmpty(Email) Then
            Try

                Licence = Await GetCustomer(Email)
                If Licence IsNot Nothing Then
                    _Licensee = Licence.CustomerName
                    _City = Licence.City
                    _LicenseVersion = Licence.Version
                    _ValidTo = Licence.ValidTo
                    Result = True
                End If

            Catch ex As Exception

            End Try

        End If
        Return Result

    End Function

    ''' <summary>
    ''' Posts the e-mail as a UTF-8 JSON object with one email property and deserializes a 200
    ''' response body into clsLicense. For 400, 404 and 500 the body text goes to _ErrorMessage and
    ''' Nothing is returned; other statuses return Nothing without a message. Exceptions are
    ''' rethrown unchanged. Setting ServicePointManager.SecurityProtocol affects every later
    ''' connection in the process, not only this request.
    ''' </summary>
    Public Async Function GetCustomer(Email As String) As Task(Of clsLicense)
        Dim Licence As clsLicense
        Dim requestContent As HttpContent
        Dim json As String
        Dim RequestObject As JObject

        Licence = Nothing
        RequestObject = New JObject(New JProperty("email", Email))
        json = RequestObject.ToString
        requestContent = New StringContent(json, System.Text.Encoding.UTF8, "application/json")

        ' Azure TLS 1.2 security noncompliance
        ' http://blogs.msdn.com/b/azuresecurity/archive/2017/06/21/azure-tls-1-2-security-noncompliance.aspx
        ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12

        Dim response As HttpResponseMessage

        Try


            ' A new HttpClient is created and disposed for each call.
            Using Client As New HttpClient

                ' HttpResponseMessage wraps the response (content, headers, status code, etc..)
                ' https://docs.microsoft.com/en-us/aspnet/web-api/overview/advanced/calling-a-web-api-from-a-net-client

                response = Await Client.PostAsync("https://savemail-license.example/api/GetLicenseSaveMail?code=YOUR_FUNCTION_KEY", requestContent)

                Using response
                    Using ResponseContent As HttpContent = response.Content
                        ' The body is read before the status is checked, so error responses can
                        ' pass their text on.
                        Dim responseString As String = Await ResponseContent.ReadAsStringAsync()

                        If response.StatusCode = Net.HttpStatusCode.OK Then

                            Licence = JsonConvert.DeserializeObject(Of clsLicense)(responseString)

                        ElseIf response.StatusCode = Net.HttpStatusCode.BadRequest Then
                            _ErrorMessage = responseString

                        ElseIf response.StatusCode = Net.HttpStatusCode.InternalServerError Then
                            _ErrorMessage = responseString

                        ElseIf response.StatusCode = Net.HttpStatusCode.NotFound Then
                            _ErrorMessage = responseString
                        End If
                    End Using

                End Using

            End Using

        Catch ex As Exception
            Throw
        End Try

        Return Licence

    End Function

End Class
