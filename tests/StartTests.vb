''' <summary>
''' Checks the state left by the shared session start: host objects match the globals, the licence
''' is invalid, and save-before-send reads the "Yes" written beforehand.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub StartWithoutLicenceServiceEndsNotValidAndReadsSaveBeforeSend()
        Dim Host As OutlookSession = Session

        Assert.Same(Host.AddIn, Globals.ThisAddIn)
        Assert.Same(Host.Application, Globals.ThisAddIn.Application)
        Assert.Equal(enLicenseState.NotValid, pLicenseState)
        Assert.Equal("Die Lizenz ist ungültig.", pLicenseErrorMessage)
        Assert.True(pSaveBeforeSend)
    End Sub

End Class
