''' <summary>
''' Licence jobs: signing and verifying a licence document (vendor side) and the check at the start.
''' The configuration and licence paths are redirected to a temp folder through XDG_CONFIG_HOME
''' (Mono's application-data folder).
''' </summary>
Public Class LicenceTests
    Implements IDisposable

    ''' <summary>
    ''' Each test instance gets its own folder, named from a GUID in "N" format (32 hex digits, no
    ''' dashes), so runs never share configuration or licence files; Dispose deletes it recursively.
    ''' </summary>
    Private ReadOnly tempDir As String = Path.Combine(Path.GetTempPath(), "licence-" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' Captured when the instance is built, before the constructor overwrites the variable, so
    ''' Dispose can restore it; restoring Nothing removes the variable again.
    ''' </summary>
    Private ReadOnly oldXdg As String = Environment.GetEnvironmentVariable("XDG_CONFIG_HOME")

    Public Sub New()
        Directory.CreateDirectory(tempDir)
        ' The variable has to be set before either path function is called, because the two
        ' asserts below require both paths to resolve inside tempDir.
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", tempDir)
        ' Stop before anything touches the real user's files.
        Assert.StartsWith(tempDir, cCommonFunctions1.GetGlobalConfigurationPathFile())
        Assert.StartsWith(tempDir, cCommonFunctions1.GetProductLicenseFile())
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", oldXdg)
        Directory.Delete(tempDir, True)
    End Sub

    <Fact>
    Public Sub SignedLicenceVerifiesAndAChangedOneFails()
        Dim pubFile = Path.Combine(tempDir, "pub.xml"), privFile = Path.Combine(tempDir, "priv.xml"), lic = Path.Combine(tempDir, "lic.xml")
        Assert.True(cLicenseManager.GenerateKeys(pubFile, privFile))
        Assert.Contains("<D>", File.ReadAllText(privFile))
        Assert.DoesNotContain("<D>", File.ReadAllText(pubFile))

        Dim doc As String = cProductLicense.CreateNewXmlDocumentString()
        Assert.True(cProductLicense.AddXmlNode(doc, cProductLicense.ClientNameNodeName, "abc", doc))
        File.WriteAllText(lic, doc)
        ' Signing with the public key file must fail, and the next assert requires the licence
        ' file to stay byte for byte as written.
        Assert.False(cLicenseManager.SignLicenseXml(pubFile, lic))
        Assert.Equal(doc, File.ReadAllText(lic))
        Assert.True(cLicenseManager.SignLicenseXml(privFile, lic))
        Assert.True(cLicenseManager.VerifyXml(pubFile, lic))

        ' Changing one character of the signed client name, "abc" to "abd", must be enough to make
        ' verification fail.
        File.WriteAllText(lic, File.ReadAllText(lic).Replace(">abc<", ">abd<"))
        Assert.False(cLicenseManager.VerifyXml(pubFile, lic))
    End Sub

    <Fact>
    Public Sub MissingOrForgedLicenceFailsDeletesTheFileAndClearsTheStoredClientName()
        Dim configFile = cCommonFunctions1.GetGlobalConfigurationPathFile()
        Dim licFile = cCommonFunctions1.GetProductLicenseFile()
        Dim forged = "<?xml version=""1.0"" encoding=""UTF-8"" ?><ProductLicense><ClientName>x</ClientName><LicenseType>y</LicenseType>" &
            "<Signature xmlns=""http://www.w3.org/2000/09/xmldsig#""><SignatureValue>AAAA</SignatureValue></Signature></ProductLicense>"

        ' The Nothing round writes no file, which covers a missing licence. The forged round
        ' writes a licence whose signature value cannot verify. Each round first stores a client
        ' name both in memory and in the configuration file, so the clearing below is observable.
        For Each content In {Nothing, forged}
            If content IsNot Nothing Then File.WriteAllText(licFile, content)
            myAppConfiguration.strLicensedClientName = "Some Client"
            ProductConfiguration.dumpToFile(myAppConfiguration, configFile)
            Assert.Equal("Some Client", ProductConfiguration.loadFromFile(configFile).strLicensedClientName)

            Assert.False(cProductLicense.ValidateProductLicense())

            ' A failed validation must delete the licence file and blank the client name in memory
            ' and in the saved configuration file.
            Assert.False(File.Exists(licFile))
            Assert.Equal("", myAppConfiguration.strLicensedClientName)
            Assert.Equal("", ProductConfiguration.loadFromFile(configFile).strLicensedClientName)
        Next
    End Sub
End Class
