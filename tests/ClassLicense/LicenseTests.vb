Imports ClassLicense
Imports Xunit

Public Class LicenseTests

    <Fact>
    Public Sub NoLicence_OffersTheDemo_WhoseTimerEndsTheRun()
        Common.AskDemo = True
        Common.NoSoftwareTimeout = False
        WhenOpen(Of FormStartup)(Sub(f) Find(Of Button)(f, "btnDemo").PerformClick())
        Assert.True(ModuleCheck.CheckLicense("ScaleTest", "1.0", 822))
        Assert.True(ModuleCheck.IsDemoMode)
        Assert.Equal(1, CInt(ModuleLicense.LicenseInfo.Scales))
        Assert.False(Common.AskDemo)
        Dim expired As Boolean = False
        Dim onExpired As ModuleCheck.DemoTimerExpiredEventHandler = Sub(sender, e) expired = True
        AddHandler ModuleCheck.DemoTimerExpired, onExpired
        ' The demo's 10 minutes, shortened; the expired demo ends the message loop that runs it.
        Dim timer As Timer = DirectCast(GetType(ModuleCheck).GetField("m_tmr", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).GetValue(Nothing), Timer)
        timer.Stop()
        timer.Interval = 200
        timer.Start()
        Dim guard As New Timer With {.Interval = 10000}
        AddHandler guard.Tick, Sub() Application.ExitThread()
        guard.Start()
        WhenMessageBox()
        Application.Run()
        guard.Dispose()
        timer.Stop()
        RemoveHandler ModuleCheck.DemoTimerExpired, onExpired
        Common.NoSoftwareTimeout = True
        Assert.True(expired)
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
