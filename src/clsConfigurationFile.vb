Imports System
Imports Microsoft.VisualBasic.FileIO

''' <summary>
''' Loads area definitions from a semicolon-separated text file into Bereiche; ErrorMessage explains
''' why GetBereiche returned False.
''' </summary>
Public Class clsConfigurationFile
    Private _Filename As String
    ''' <summary>
    ''' Marker in the error text that is replaced by the line number of a malformed line.
    ''' </summary>
    Private Const _cPlaceholder As String = "%"
    Private _ErrorMessage As String
    Private _Bereiche As List(Of clsBereich)


    Public Property Filename As String
        Get
            Return _Filename
        End Get
        Set(value As String)
            _Filename = value
        End Set
    End Property


    ReadOnly Property ErrorMessage As String
        Get
            Return _ErrorMessage
        End Get
    End Property

    Public Property Bereiche As List(Of clsBereich)
        Get
            Return _Bereiche
        End Get
        Set(value As List(Of clsBereich))
            _Bereiche = value
        End Set
    End Property

    Public Sub New()

    End Sub
    Public Sub New(Filename As String)
        _Filename = Filename
    End Sub

    ''' <summary>
    ''' Parses the file row by row. The first row must be a header whose first four cells match
    ''' Bereichsname, Ordner, Muster Dateiname and E-Mail-Domäne, ignoring case; otherwise reading
    ''' stops with False and an empty list. Each later row with at least six cells becomes one
    ''' clsBereich. Bereiche gets a new list on every call, and the parser is opened before the Try,
    ''' so a missing file raises an exception to the caller instead of setting ErrorMessage.
    ''' </summary>
    Public Function GetBereiche() As Boolean
        Dim Result As Boolean = True

        Dim parser As TextFieldParser
        Dim currentFields() As String
        Dim Bereichsname As String = Nothing
        Dim Ordner As String = Nothing
        Dim iMusterDateiname As Integer
        Dim iEmailDomain As Integer
        Dim Ausdruck As String = Nothing
        Dim iSuchbereich As Integer
        Dim iSaveAnlage As Integer
        Dim iEmailDomainAnlage As Integer
        Dim OrdnerAnlage As String = Nothing
        Dim iIndex As Integer
        Dim iSpaltenAnzahl As Integer

        _ErrorMessage = Nothing
        parser = My.Computer.FileSystem.OpenTextFieldParser(Filename, ";")
        _Bereiche = New List(Of clsBereich)
        Try
            While Not parser.EndOfData
                currentFields = parser.ReadFields
                ' iIndex counts rows, so only the very first row is checked as a header. A header
                ' with fewer than four cells fails with an index exception reported through
                ' ErrorMessage.
                If iIndex = 0 Then
                    ' erste Zeile, ist die Überschrift
                    If String.Compare(currentFields(0), "Bereichsname", True) <> 0 OrElse
                        String.Compare(currentFields(1), "Ordner", True) <> 0 OrElse
                        String.Compare(currentFields(2), "Muster Dateiname", True) <> 0 OrElse
                        String.Compare(currentFields(3), "E-Mail-Domäne", True) <> 0 Then

                        _ErrorMessage = "Die Textdatei hat in der ersten Zeile nicht die Spaltenüberschriften Bereichsname, Ordner, Muster Dateiname, E-Mail-Domäne, Ausdruck und Suchbereich."
                        Result = False
                        Exit While
                    End If
                Else
                    iSpaltenAnzahl = currentFields.GetUpperBound(0) + 1
                    ' Numeric cells that do not parse are read as 0, because TryParse sets its
                    ' target to 0 on failure.
                    If iSpaltenAnzahl >= 6 Then
                        Bereichsname = currentFields(0)
                        Ordner = currentFields(1)
                        Integer.TryParse(currentFields(2), iMusterDateiname)
                        Integer.TryParse(currentFields(3), iEmailDomain)
                        Ausdruck = currentFields(4)
                        Integer.TryParse(currentFields(5), iSuchbereich)
                        ' Eine Zeile ohne die Spalten der Anlage übernimmt nicht die Werte der Zeile davor.
                        iSaveAnlage = 0
                        iEmailDomainAnlage = 0
                        OrdnerAnlage = Nothing
                    End If
                    ' Rows with nine or more cells also carry attachment settings. A six-cell row
                    ' yields SaveAnlage 0 and OrdnerAnlage Nothing, while appending 1;1;Anlagen
                    ' sets them to 1, 1 and Anlagen.
                    If iSpaltenAnzahl >= 9 Then
                        Integer.TryParse(currentFields(6), iSaveAnlage)
                        Integer.TryParse(currentFields(7), iEmailDomainAnlage)
                        OrdnerAnlage = currentFields(8)
                    End If
                    If _Bereiche Is Nothing Then
                        _Bereiche = New List(Of clsBereich)
                    End If
                    ' Eine Zeile mit weniger als 6 Spalten wird übergangen.
                    If iSpaltenAnzahl >= 6 Then _Bereiche.Add(New clsBereich With {.Bereichsname = Bereichsname,
                                                       .Ordner = Ordner,
                                                       .MusterDateiname = iMusterDateiname,
                                                       .EmailDomain = iEmailDomain,
                                                       .Ausdruck = Ausdruck,
                                                       .Suchbereich = iSuchbereich,
                                                       .SaveAnlage = iSaveAnlage,
                                                       .EmailDomainAnlage = iEmailDomainAnlage,
                                                       .OrdnerAnlage = OrdnerAnlage
                                  })

                End If
                iIndex += 1
            End While

        Catch ex As Microsoft.VisualBasic.FileIO.MalformedLineException
            ' Reports the line number the parser gives for a line it cannot split into fields.
            Result = False
            _ErrorMessage = "Die Zeile % hat ein ungültiges Format".Replace(_cPlaceholder, ex.LineNumber.ToString)

        Catch ex As Exception
            Result = False
            _ErrorMessage = ex.Message

        Finally
            ' Runs on every path inside the Try, including the header failure, so the file is
            ' released.
            parser.Close()

        End Try
        Return Result

    End Function

End Class
