''' <summary>
''' Checks, by asserting on results, how the add-in finds an expression in a mail's subject, text or
''' attachment names and counts its matches, finds and counts subfolders whose names hold an
''' expression, and reads its configuration and domain files. The file tests write their input under
''' a fresh folder from NewFolder.
''' </summary>
Public Class FindTests

    <Fact>
    Public Sub ExpressionIsFoundInTheChosenPartsOfTheMail()
        ' The text holds a lower-case match and a six-digit number; the asserts below expect only
        ' the first to count, so the search ignores case and '123456' is refused for {5}.
        Dim Finder As New clsFindExpression With {.Expression = "Auftrag {5}", .EmailSubject = "Ihr Auftrag 12345",
                                                   .EmailText = "Bezug: auftrag 67890, nicht Auftrag 123456",
                                                   .Attachments = New List(Of String) From {"Auftrag 55555.pdf"}}

        Finder.Suchbereich = enSuchbereich.Betreff
        Assert.Equal("Auftrag 12345", Finder.GetExpression())
        Assert.Equal(1, Finder.CountExpressions)

        Finder.Suchbereich = enSuchbereich.EmailText
        Assert.Equal("auftrag 67890", Finder.GetExpression())
        Assert.Equal(1, Finder.CountExpressions)

        Finder.Suchbereich = enSuchbereich.Dateianhang
        Assert.Equal("Auftrag 55555", Finder.GetExpression())

        ' Over all three parts the subject's match is returned first and each part adds one,
        ' giving a count of 3.
        Finder.Suchbereich = enSuchbereich.BetreffAndEmailTextAndDateianhang
        Assert.Equal("Auftrag 12345", Finder.GetExpression())
        Assert.Equal(3, Finder.CountExpressions)

        Finder.EmailSubject = "Ohne Nummer"
        Finder.Suchbereich = enSuchbereich.Betreff
        Assert.Null(Finder.GetExpression())
        Assert.Equal(0, Finder.CountExpressions)
    End Sub

    <Fact>
    Public Sub SubdirectoryHoldingTheExpressionIsFoundAndCounted()
        Dim Ordner As String = NewFolder()
        Dim Finder As New clsFindSubdirectory(Ordner) With {.Expression = "Auftrag 12345"}

        Directory.CreateDirectory(Path.Combine(Ordner, "Auftrag 12345 Müller"))
        Directory.CreateDirectory(Path.Combine(Ordner, "Auftrag 54321"))
        Assert.Equal("Auftrag 12345 Müller", Finder.GetDirectoryName())
        Assert.Equal(1, Finder.CountDirectories)

        ' A name holding the expression after other text, in another case, also counts, making 2;
        ' it is expected as the result now and sorts before the first folder in ordinal order.
        Directory.CreateDirectory(Path.Combine(Ordner, "2026 auftrag 12345"))
        Assert.Equal("2026 auftrag 12345", Finder.GetDirectoryName())
        Assert.Equal(2, Finder.CountDirectories)
    End Sub

    <Fact>
    Public Sub ConfigurationFileRowTakesNoValuesOfTheRowBefore()
        Dim Filename As String = Path.Combine(NewFolder(), pcConfigurationFile)
        File.WriteAllLines(Filename, {cAreaHeader, "Anlagen;C:\Mails;1;0;;0;2;1;C:\Anlagen", "Alt;C:\Alt;2;1;;0", "Kurz;C:\Kurz"})
        Dim ConfigurationFile As New clsConfigurationFile(Filename)

        Assert.True(ConfigurationFile.GetBereiche())
        ' Fields seven to nine of the first row give 2, 1 and C:\Anlagen; the six-field 'Alt' row
        ' gets 0, 0 and empty rather than the row before's values, and the two-field 'Kurz' row is
        ' dropped.
        Assert.Equal({"Anlagen 2 1 C:\Anlagen", "Alt 0 0 "}, ConfigurationFile.Bereiche.Select(Function(b) String.Join(" ", b.Bereichsname, b.SaveAnlage, b.EmailDomainAnlage, b.OrdnerAnlage)).ToArray())
    End Sub

    <Fact>
    Public Sub DomainFileWithAnotherHeaderIsRefused()
        Dim Filename As String = Path.Combine(NewFolder(), pcDomainFile)
        ' A header other than the expected one makes GetDomains fail, and its message is expected
        ' to name the Domänenname column.
        File.WriteAllText(Filename, "Domain;Folder" & vbCrLf & "kunde.example;Kunden" & vbCrLf)
        Dim DomainFile As New clsDomainFile(Filename)

        Assert.False(DomainFile.GetDomains())
        Assert.Contains("Domänenname", DomainFile.ErrorMessage)
    End Sub

End Class
