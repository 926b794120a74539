''' <summary>
''' Holds one search area: its numeric ID and its display text.
''' </summary>
Public Class clsSuchbereich
    Public Property ID As Integer

    Public Property SuchbereichEmail As String


End Class
