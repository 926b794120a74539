''' <summary>
''' The licence service's answer, as Newtonsoft.Json reads it.
''' </summary>
Public Class clsLicense
    Public Property CustomerName As String
    Public Property City As String
    Public Property Version As String
    Public Property ValidTo As Date


End Class
