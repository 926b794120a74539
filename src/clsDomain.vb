''' <summary>
''' Pairs a mail domain with a folder; sorting orders entries by DomainName with the current
''' culture's case-sensitive string comparison.
''' </summary>
Public Class clsDomain
    Implements IComparable

    Public Property DomainName As String
    Public Property Ordner As String


    Public Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo
        Dim comparePart As clsDomain = CType(obj, clsDomain)
        Return Me.DomainName.CompareTo(comparePart.DomainName)

    End Function

End Class
