Imports System.IO

''' <summary>
''' Looks in Ordner for the subfolder whose name holds the found expression, ignoring case.
''' </summary>
Public Class clsFindSubdirectory
    Private _Ordner As String
    Private _CountDirectories As Integer

    Public Property Expression As String

    Public ReadOnly Property CountDirectories As Integer
        Get
            Return _CountDirectories
        End Get
    End Property

    Public Sub New(Ordner As String)
        _Ordner = Ordner
    End Sub

    ''' <summary>
    ''' Returns the name of the first matching subfolder in name order, or Nothing.
    ''' </summary>
    Public Function GetDirectoryName() As String
        Dim Names As New List(Of String)

        _CountDirectories = 0
        If String.IsNullOrEmpty(Expression) OrElse Not clsFunctions.ExistsDirectory(_Ordner) Then Return Nothing

        For Each SubFolder As DirectoryInfo In New DirectoryInfo(_Ordner).GetDirectories()
            If SubFolder.Name.IndexOf(Expression, StringComparison.OrdinalIgnoreCase) >= 0 Then
                Names.Add(SubFolder.Name)
            End If
        Next
        Names.Sort(StringComparer.OrdinalIgnoreCase)
        _CountDirectories = Names.Count

        If Names.Count = 0 Then Return Nothing
        Return Names(0)
    End Function

End Class
