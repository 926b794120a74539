''' <summary>
''' Tests the licence handling through a licence file at the standard location, which each test
''' writes and then deletes in its Finally block so that no later test finds it. One test loads a
''' prepared file into the licence dialog and tries to save its code. The other test writes the file
''' with clsCheckLicense and reads it back.
''' </summary>
Public Class LicenceTests

    ''' <summary>
    ''' The cleanup deletes only this path, so the tests rely on clsCheckLicense saving to and
    ''' reading from exactly this file.
    ''' </summary>
    Private Shared ReadOnly _StandardFile As String = Path.Combine(clsFunctions.GetFolderCommonApplicationData(), "IT-Service Telnodex", "SaveMail", pcLicenseFile)

    <Fact>
    Public Sub DialogShowsTheStandardLicenceFileAndRefusesAWrongCode()
        Dim Saved As Boolean = True
        Try
            File.WriteAllText(_StandardFile, "<?xml version=""1.0""?><LicenseFile><Lizenznehmer>Firma Beispiel</Lizenznehmer><Ort>Musterstadt</Ort>" &
                                             "<Produkt>M</Produkt><Lizenzcode>0011223344</Lizenzcode></LicenseFile>")
            WithDialog(Of frmLizenz)(Sub() Ribbon.EditLicense(Nothing),
                                     Sub(f)
                                         Assert.Equal("Firma Beispiel", f.tboLizenznehmer.Text)
                                         Assert.Equal("Musterstadt", f.tboOrt.Text)
                                         ' Enabled by force so that the click reaches the save
                                         ' handler whatever state the dialog set.
                                         f.btnSave.Enabled = True
                                         ' The click is expected to open a modal box. While it is
                                         ' open, Saved records whether the licence dialog is still
                                         ' visible, which shows that the wrong code did not close
                                         ' it.
                                         WithDialog(Of Form)(Sub() f.btnSave.PerformClick(), Sub(Box) Saved = f.Visible)
                                         Assert.True(Saved, "Die Lizenz wurde trotz falschem Code gespeichert.")
                                         Assert.False(f.chkGueltig.Checked)
                                     End Sub)
            Assert.Equal(enLicenseState.NotValid, pLicenseState)
        Finally
            File.Delete(_StandardFile)
        End Try
    End Sub

    <Fact>
    Public Sub SavedLicenceFileIsReadBack()
        Dim Licence As New clsCheckLicense With {.Licensee = "Müller & Söhne", .City = "Musterstadt", .ProductCode = pcProductCode, .Code = "ABCDEF"}
        Dim ReadBack As New clsCheckLicense
        Try
            Assert.True(Licence.SaveLicenseInformation())
            Assert.True(ReadBack.GetLicenseInformation())
            Assert.Equal({"Müller & Söhne", "Musterstadt", pcProductCode, "ABCDEF"}, {ReadBack.Licensee, ReadBack.City, ReadBack.ProductCode, ReadBack.Code})
            ' The ampersand of the licensee is doubled in LicenseInfo, so a Windows Forms label
            ' shows it as one ampersand.
            Assert.Equal("Lizenziert für Müller && Söhne, Musterstadt", ReadBack.LicenseInfo)
            Assert.False(ReadBack.IsLicenseValid())
        Finally
            File.Delete(_StandardFile)
        End Try
    End Sub

End Class
