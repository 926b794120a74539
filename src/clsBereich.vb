''' <summary>
''' Carries one area definition as filled in from a row of the semicolon-separated configuration
''' file. CompareTo orders instances by Bereichsname alone, so sorting groups them by name, and two
''' entries with the same name compare as equal whatever their other settings.
''' </summary>
Public Class clsBereich
    Implements IComparable

    Public Property Bereichsname As String
    Public Property Ordner As String
    Public Property MusterDateiname As Integer
    Public Property EmailDomain As Integer
    Public Property Ausdruck As String
    Public Property Suchbereich As Integer
    Public Property SaveAnlage As Integer
    Public Property EmailDomainAnlage As Integer
    Public Property OrdnerAnlage As String


    Public Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo
        Dim comparePart As clsBereich = CType(obj, clsBereich)
        If Me.Bereichsname.CompareTo(comparePart.Bereichsname) <> 0 Then
            Return Me.Bereichsname.CompareTo(comparePart.Bereichsname)
        Else
            Return 0
        End If

    End Function

End Class
