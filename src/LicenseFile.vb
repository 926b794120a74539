''' <summary>
''' Carries one license record as four public string properties and is marked Serializable for .NET
''' serialization; the empty constructor leaves every property Nothing, while the other constructor
''' copies each argument into its matching property.
''' </summary>
<System.Serializable()> _
Public Class LicenseFile
    Public Property Lizenznehmer As String
    Public Property Ort As String
    Public Property Produkt As String
    Public Property Lizenzcode As String

    ''' <summary>
    ''' Lets serializers that require a public parameterless constructor create instances.
    ''' </summary>
    Public Sub New()

    End Sub

    Public Sub New(ByVal Lizenznehmer As String, _
                   ByVal Ort As String, _
                   ByVal Produkt As String, _
                   ByVal Lizenzcode As String)
        Me.Lizenznehmer = Lizenznehmer
        Me.Ort = Ort
        Me.Produkt = Produkt
        Me.Lizenzcode = Lizenzcode
    End Sub
End Class
