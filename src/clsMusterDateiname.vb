''' <summary>
''' Pairs a numeric ID with a pattern string and holds data only.
''' </summary>
Public Class clsMusterDateiname
    Public Property ID As Integer

    Public Property Muster As String


End Class
