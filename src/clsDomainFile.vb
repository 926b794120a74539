Imports Microsoft.VisualBasic.FileIO

''' <summary>
''' Reads EMailDomain.txt as frmDomain writes it: the header "Domänenname;Ordner", then one
''' "name;folder" line per domain.
''' </summary>
Public Class clsDomainFile
    ''' <summary>
    ''' Fixed at construction, so each GetDomains call rereads the same file.
    ''' </summary>
    Private _Filename As String
    ''' <summary>
    ''' Marks where the line number goes in the malformed-line message.
    ''' </summary>
    Private Const _cPlaceholder As String = "%"
    Private _ErrorMessage As String
    ''' <summary>
    ''' Replaced by a new list at each GetDomains call and Nothing before the first one, so Domains
    ''' shows only the latest read.
    ''' </summary>
    Private _Domains As List(Of clsDomain)


    ReadOnly Property ErrorMessage As String
        Get
            Return _ErrorMessage
        End Get
    End Property

    ReadOnly Property Domains As List(Of clsDomain)
        Get
            Return _Domains
        End Get
    End Property

    Public Sub New(Filename As String)
        _Filename = Filename
    End Sub

    ''' <summary>
    ''' Returns False on a wrong header, a malformed line or any other exception, with the reason in
    ''' ErrorMessage; rows read before a failure stay in Domains, rows with fewer than two fields
    ''' are skipped and extra fields are ignored.
    ''' </summary>
    Public Function GetDomains() As Boolean
        Dim Result As Boolean = True

        Dim parser As TextFieldParser = Nothing
        Dim currentFields() As String
        ' Counts rows read; only row 0 is checked as the header, case-insensitively.
        Dim iIndex As Integer

        _ErrorMessage = Nothing
        _Domains = New List(Of clsDomain)
        Try
            parser = My.Computer.FileSystem.OpenTextFieldParser(_Filename, ";")
            While Not parser.EndOfData
                currentFields = parser.ReadFields
                If iIndex = 0 Then
                    ' erste Zeile, ist die Überschrift
                    If currentFields.Length < 2 OrElse
                        String.Compare(currentFields(0), "Domänenname", True) <> 0 OrElse
                        String.Compare(currentFields(1), "Ordner", True) <> 0 Then

                        _ErrorMessage = "Die Textdatei hat in der ersten Zeile nicht die Spaltenüberschriften Domänenname und Ordner."
                        Result = False
                        Exit While
                    End If
                ElseIf currentFields.Length >= 2 Then
                    _Domains.Add(New clsDomain With {.DomainName = currentFields(0),
                                                     .Ordner = currentFields(1)})
                End If
                iIndex += 1
            End While

        Catch ex As Microsoft.VisualBasic.FileIO.MalformedLineException
            Result = False
            _ErrorMessage = "Die Zeile % hat ein ungültiges Format".Replace(_cPlaceholder, ex.LineNumber.ToString)

        Catch ex As Exception
            Result = False
            _ErrorMessage = ex.Message

        Finally
            ' parser is still Nothing when opening the file threw.
            If parser IsNot Nothing Then parser.Close()
        End Try
        Return Result

    End Function

End Class
