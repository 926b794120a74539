Imports System.Text.RegularExpressions

''' <summary>
''' Finds the text that an area's expression describes in a mail. In the expression each {n}
''' stands for exactly n digits, everything else for itself: "Auftrag {5}" finds "Auftrag 12345".
''' Suchbereich chooses where to look: 1 subject, 2 body, 3 both, 4 attachment names, 5 all three.
''' </summary>
Public Class clsFindExpression
    Private _Found As List(Of String)

    Public Property EmailSubject As String
    Public Property EmailText As String
    Public Property Attachments As List(Of String)
    Public Property Expression As String
    Public Property Suchbereich As Integer

    ''' <summary>
    ''' How many different texts GetExpression found.
    ''' </summary>
    Public ReadOnly Property CountExpressions As Integer
        Get
            If _Found Is Nothing Then Return 0
            Return _Found.Count
        End Get
    End Property

    ''' <summary>
    ''' Returns the first text found, or Nothing.
    ''' </summary>
    Public Function GetExpression() As String
        Dim Texts As New List(Of String)
        Dim Pattern As Regex

        _Found = New List(Of String)
        If String.IsNullOrEmpty(Expression) Then Return Nothing

        Select Case Suchbereich
            Case enSuchbereich.Betreff
                Texts.Add(EmailSubject)
            Case enSuchbereich.EmailText
                Texts.Add(EmailText)
            Case enSuchbereich.BetreffAndEmailText
                Texts.Add(EmailSubject)
                Texts.Add(EmailText)
            Case enSuchbereich.Dateianhang
                If Attachments IsNot Nothing Then Texts.AddRange(Attachments)
            Case enSuchbereich.BetreffAndEmailTextAndDateianhang
                Texts.Add(EmailSubject)
                Texts.Add(EmailText)
                If Attachments IsNot Nothing Then Texts.AddRange(Attachments)
        End Select

        ' "{5}" becomes "(?<!\d)\d{5}(?!\d)", so a longer number does not count as five digits.
        Pattern = New Regex(Regex.Replace(Regex.Escape(Expression.Trim), "\\\{(\d+)}", "(?<!\d)\d{$1}(?!\d)"), RegexOptions.IgnoreCase)
        For Each Text As String In Texts
            If Not String.IsNullOrEmpty(Text) Then
                For Each Found As Match In Pattern.Matches(Text)
                    If Not _Found.Exists(Function(s) String.Compare(s, Found.Value, True) = 0) Then
                        _Found.Add(Found.Value)
                    End If
                Next
            End If
        Next

        If _Found.Count = 0 Then Return Nothing
        Return _Found(0)
    End Function

End Class
