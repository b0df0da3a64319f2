Imports System.IO
Imports Xunit
Imports Vokabeltrainer

Public Class LicenceTests

    ' A 30-day test edition, set up by the test's own call (the program runs as the demo).
    Private Shared Function TestEdition() As clsAccess
        Dim ctor As New clsAccessConstructor
        ctor.meintAccessType = clsAccess.menuType.WelretraTest30Days
        ctor.meintTestProduct = clsLimits.menuProduct.Welretra_En
        Return New clsAccess(ctor, genuVersion.V5)
    End Function

    ' A test edition whose first run (kept in the marker file) lies 40 days back has
    ' expired, which makes ShowSpecialForm end the program; the demo has no such limit.
    <Fact>
    Public Sub TrialExpiresAfterItsDays()
        ProgramFixture.Start()
        Dim demo As clsAccess = gAccess
        gAccess = TestEdition()
        Dim strMarker As String = PathAndFile(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), gAccess.RegistryMode2Folder, "FR" & DataStrDigits(CInt(clsLimits.menuProduct.Welretra_En), 2, True))
        Try
            Assert.True(gAccess.RestrictUsageTime)
            Dim reg As New clsLimitsRegMode2File
            reg.mdtmRegistryDate = Date.Now.AddDays(-40)
            reg.Save(strMarker)
            gInstallInfo.LoadOrCreatePrgID(gAccess)
            Assert.True(gInstallInfo.RemainingDaysOfUsage() < 0)
        Finally
            File.Delete(strMarker)
            gAccess = demo
        End Try
        Assert.Equal(Double.MaxValue, gInstallInfo.RemainingDaysOfUsage())
    End Sub

    ' The demo needs no network licence, and as no licence password can be decoded, the
    ' seat table keeps no seats.
    <Fact>
    Public Sub NetworkLicenceGivesNoSeatsInTheDemo()
        ProgramFixture.LoginNewUser("b90")
        Assert.False(gAccess.RequiresLicence(gInstallInfo, False))
        Assert.Equal("", clsCrypt.DeCrypt(clsCrypt.menuType.Licence_VT4OrHigher, "12345" & ChrW(0)))
        gLicence.LoadLangTable(genuVersion.V5)
        Assert.All(gLicence.mLang, Sub(l) Assert.True(l Is Nothing OrElse l.mintNLicence = 0))
    End Sub

    ' The Online menu offers the demo's order item, and a test edition its full-version
    ' download instead.
    <Fact>
    Public Sub OnlineMenuOffersTheEditionsOrderItem()
        ProgramFixture.LoginNewUser("b91")
        gfrmFrame.SetProgramLevel(clsShow.menuLevel.L3)
        Assert.True(gfrmFrame.mmuOnlineOrderDemo.Available)
        Assert.False(gfrmFrame.mmuOnlineOrderTest.Available)
        Dim demo As clsAccess = gAccess
        gAccess = TestEdition()
        Try
            gfrmFrame.SetProgramLevel(clsShow.menuLevel.L3)
            Assert.True(gfrmFrame.mmuOnlineOrderTest.Available)
            Assert.False(gfrmFrame.mmuOnlineOrderDemo.Available)
        Finally
            gAccess = demo
            gfrmFrame.SetProgramLevel(clsShow.menuLevel.L3)
        End Try
    End Sub

End Class
