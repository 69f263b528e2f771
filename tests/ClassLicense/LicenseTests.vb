Imports ClassLicense
Imports Xunit

Public Class LicenseTests

    <Fact>
    Public Sub NoLicence_OffersTheDemo_WhoseTimerEndsTheRun()
        Dim demo As Boolean = False, scales As Integer = 0, expired As Boolean = False
        Dim onExpired As ModuleCheck.DemoTimerExpiredEventHandler = Sub(sender, e) expired = True
        ' On a thread of its own: the expired demo ends its thread's message loop.
        Dim run As New Threading.Thread(
            Sub()
                Common.AskDemo = True
                Common.NoSoftwareTimeout = False
                WhenOpen(Of FormStartup)(Sub(f) Find(Of Button)(f, "btnDemo").PerformClick())
                demo = ModuleCheck.CheckLicense("ScaleTest", "1.0", 822) AndAlso ModuleCheck.IsDemoMode AndAlso Not Common.AskDemo
                scales = CInt(ModuleLicense.LicenseInfo.Scales)
                AddHandler ModuleCheck.DemoTimerExpired, onExpired
                ' The demo's 10 minutes, shortened.
                Dim timer As Timer = DirectCast(GetType(ModuleCheck).GetField("m_tmr", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).GetValue(Nothing), Timer)
                timer.Interval = 200
                WhenOpen(Of Form)(Sub(box) box.Controls.OfType(Of Button)().First().PerformClick(), Function(f) f.GetType().Name.Contains("MessageBox"))
                Application.Run()
            End Sub)
        run.IsBackground = True
        run.SetApartmentState(Threading.ApartmentState.STA)
        run.Start()
        Dim ended As Boolean = run.Join(30000)
        RemoveHandler ModuleCheck.DemoTimerExpired, onExpired
        Common.NoSoftwareTimeout = True
        Assert.True(demo)
        Assert.Equal(1, scales)
        Assert.True(expired)
        Assert.True(ended)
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
