Imports ClassLicense
Imports Xunit

Public Class LicenseTests

    <Fact>
    Public Sub NoLicence_OffersTheStartupChoiceAndItsDemo()
        Common.AskDemo = True
        Common.NoSoftwareTimeout = True
        WhenOpen(Of FormStartup)(Sub(f) Find(Of Button)(f, "btnDemo").PerformClick())
        Assert.True(ModuleCheck.CheckLicense("ScaleTest", "1.0", 822))
        Assert.True(ModuleCheck.IsDemoMode)
        Assert.Equal(1, CInt(ModuleLicense.LicenseInfo.Scales))
        Assert.False(Common.AskDemo)
    End Sub

    <Fact>
    Public Sub LicenceStrings_ThatDoNotDecode_AreRefused()
        Assert.False(ModuleCheck.CheckLicenseString("", 822))
        Assert.False(ModuleCheck.CheckLicenseString("NOT-A-LICENCE", 822))
        Dim revoked As String = ModuleCrypto.Base32Encode(ModuleLicense.REVOKED_LICENSE_STRING & "ABCDEF")
        Assert.False(ModuleCheck.CheckLicenseString(revoked, 822))
    End Sub

    <Fact>
    Public Sub Token_IsAnEightCharacterCode()
        Dim a As String = ModuleLicense.GenerateLicenseToken("PC1", 822)
        Assert.Equal(8, a.Length)
        Assert.NotEqual(a, ModuleLicense.GenerateLicenseToken("PC2", 822))
    End Sub

End Class
