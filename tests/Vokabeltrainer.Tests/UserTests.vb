Imports System.IO
Imports System.Windows.Forms
Imports Xunit
Imports Vokabeltrainer

Public Class UserTests

    ' frmNewUser's way of registering leaves a user folder with its data file, and the
    ' login list (the user folders) offers it.
    <Fact>
    Public Sub RegisteredUserHasDataFileAndIsOffered()
        ProgramFixture.LoginNewUser("b2")
        Assert.True(File.Exists(PathAndFile(gUser.Path(clsFile.menuFolder.Data), clsFile.FileName(genuVersion.V5, clsFile.menuType.User))))
        Assert.Contains(Directory.GetDirectories(gInstallInfo.mstrPathUser), Function(s) Path.GetFileName(s) = "b2")
        Assert.False(String.IsNullOrEmpty(gInstallInfo.NameOfFirstUser))
    End Sub

    ' frmLogin reloads the user from its file and checks the password; after three wrong
    ' ones it saves the time of the failure with the user.
    <Fact>
    Public Sub LoginChecksThePasswordAndKeepsTheFailure()
        ProgramFixture.Start()
        Dim user As New clsUser(gInstallInfo, "b1", "Bea", "Geheim1", gInstallInfo.mUIDefaultISOLang, clsShow.menuLevel.L3, "")
        SaveUser(user)
        Dim login As New clsUser(gInstallInfo, "b1", True, True)
        Assert.True(login.PasswordExists())
        Assert.False(login.PasswordMatch("geheim2"))
        Assert.True(login.PasswordMatch("Geheim1"))
        Dim dtmFail As Date = Date.Now.AddMinutes(-5)
        login.mdtmLastLoginFail = dtmFail
        SaveUser(login)
        Assert.Equal(dtmFail.ToString("s"), New clsUser(gInstallInfo, "b1", True, True).mdtmLastLoginFail.ToString("s"))
    End Sub

    ' A login whose user file fails the integrity check resets the statistics, and the
    ' file saved then keeps the user's other settings.
    <Fact>
    Public Sub LoginWithBadIntegrityKeepsTheSettings()
        ProgramFixture.Start()
        SaveUser(New clsUser(gInstallInfo, "b1i", "Bea", "Geheim1", gInstallInfo.mUIDefaultISOLang, clsShow.menuLevel.L3, "ell"))
        Dim strFile As String = clsUser.DataPathFile(gInstallInfo, "b1i")
        Dim strLines() As String = File.ReadAllLines(strFile)
        strLines(11) = "7" ' the session count, part of the check string
        File.WriteAllLines(strFile, strLines)
        ProgramFixture.ClosingMessages(Function() New clsUser(gInstallInfo, "b1i", True, True))
        Assert.Equal("ell", New clsUser(gInstallInfo, "b1i", False, False).mstrKeyboardLang)
    End Sub

    ' A user who picks another interface language gets the main menu in it (frmNewUser
    ' stores the language in the user, its CallShow hands it to SetUserInterfaceLang).
    <Fact>
    Public Sub LanguageChangeSwitchesTheMenuCaptions()
        ProgramFixture.LoginNewUser("b3")
        Dim strFile As String = PathAndFile(gInstallInfo.PathInstalled(clsFile.menuFolder.Data_Cfg), "UserInterface_ENG" & gstrSUFFIX_DT(genuVersion.V5))
        Directory.CreateDirectory(Path.GetDirectoryName(strFile))
        Dim strLines As New List(Of String) From {"40050", "40011", "2026-12-14 00:00:00", "2000"}
        For i As Integer = 1 To 2000
            strLines.Add(If(i = 1715, "&Settings", ""))
        Next
        File.WriteAllLines(strFile, strLines)
        Try
            gInstallInfo.LoadUserInterfaceInstalled(genuVersion.V5)
            gUser.mUserInterfaceISOLang = New clsISOLang("eng")
            SaveUser(gUser)
            Dim user As New clsUser(gInstallInfo, "b3", True, False)
            gfrmFrame.SetUserInterfaceLang(user.mUserInterfaceISOLang, False)
            Assert.Equal("&Settings", gfrmFrame.mmuSettings.Text)
        Finally
            File.Delete(strFile)
            gInstallInfo.LoadUserInterfaceInstalled(genuVersion.V5)
            gfrmFrame.SetUserInterfaceLang(clsISOLang.German_Formal, False)
        End Try
    End Sub

    ' The user mode changes the menus; the demo neither offers nor lets the level button
    ' reach the mode it bars (Basis), so the full-version dialog does not come up.
    <Fact>
    Public Sub UserModeChangesMenusAndSkipsBarredMode()
        ProgramFixture.LoginNewUser("b4")
        Dim NItems = Function() gfrmFrame.mmuUser.DropDownItems.Cast(Of ToolStripItem).Count(Function(m) m.Available)
        gfrmFrame.SetUserLevelAttempt(clsShow.menuLevel.L1)
        Assert.Equal(clsShow.menuLevel.L1, gUser.meintProgramLevel)
        Dim intNL1 As Integer = NItems()
        gfrmFrame.SetUserLevelAttempt(clsShow.menuLevel.L3)
        Assert.True(NItems() > intNL1)
        Assert.False(gAccess.UserLevel_Allow(clsShow.menuLevel.L0))
        Assert.False(gfrmFrame.mmuUserLevelL_0.Available)
        gfrmFrame.cmdUserLevel_Click(Nothing, Nothing)
        Assert.Equal(clsShow.menuLevel.L1, gUser.meintProgramLevel)
        gfrmFrame.SetUserLevelAttempt(clsShow.menuLevel.L3)
    End Sub

    ' Export of the account's data folder to an empty folder, as frmAccount does it; the
    ' comparison shown for confirmation then finds every file identical.
    <Fact>
    Public Sub AccountExportCopiesTheDataFolder()
        ProgramFixture.LoginNewUser("b9")
        Dim strRemote As String = Path.Combine(Path.GetTempPath(), "b9acc" & Process.GetCurrentProcess().Id)
        Dim strDest As String = PathAndPath(strRemote, gInstallInfo.RemoteAccountFolder(clsFile.menuLocation.Personal, clsFile.menuFolder.Data))
        Dim strSrc As String = gUser.Path(clsFile.menuFolder.Data)
        Try
            Dim before As New clsAccountDiff
            before.Add(strSrc, strDest, False, "Data")
            Assert.True(before.Count(clsAccountDiff.menuProcedure.CopyNew) > 0)
            Using frm As New frmAccount
                Assert.Equal(0, frm.Transfer(strSrc, strDest, False, Nothing))
            End Using
            Dim after As New clsAccountDiff
            after.Add(strSrc, strDest, False, "Data")
            Assert.Equal(before.Count(clsAccountDiff.menuProcedure.CopyNew), after.Count(clsAccountDiff.menuProcedure.Identical))
        Finally
            If Directory.Exists(strRemote) Then Directory.Delete(strRemote, True)
        End Try
    End Sub

    ' The confirmation of an account transfer sorts each file into what will happen to it.
    <Fact>
    Public Sub AccountDiffSortsEveryCase()
        Dim strBase As String = Path.Combine(Path.GetTempPath(), "b9diff" & Process.GetCurrentProcess().Id)
        Dim strSrc As String = Path.Combine(strBase, "src"), strDest As String = Path.Combine(strBase, "dest")
        Directory.CreateDirectory(strSrc) : Directory.CreateDirectory(strDest)
        Try
            For Each strName As String In {"new", "older", "newer", "same"}
                File.WriteAllText(Path.Combine(strSrc, strName), "x")
            Next
            For Each strName As String In {"older", "newer", "same", "gone"}
                File.WriteAllText(Path.Combine(strDest, strName), "x")
            Next
            Dim dtm As Date = Date.Now
            For Each strName As String In {"same", "newer"}
                File.SetLastWriteTime(Path.Combine(strSrc, strName), dtm)
            Next
            File.SetLastWriteTime(Path.Combine(strDest, "same"), dtm)
            File.SetLastWriteTime(Path.Combine(strDest, "newer"), dtm.AddHours(1))
            File.SetLastWriteTime(Path.Combine(strDest, "older"), dtm.AddHours(-1))
            Dim diff As New clsAccountDiff
            diff.Add(strSrc, strDest, False, "D")
            Assert.Equal({"D: new"}, diff.Files(clsAccountDiff.menuProcedure.CopyNew))
            Assert.Equal({"D: gone"}, diff.Files(clsAccountDiff.menuProcedure.Delete))
            Assert.Equal({"D: older"}, diff.Files(clsAccountDiff.menuProcedure.OverwriteNormal))
            Assert.Equal({"D: newer"}, diff.Files(clsAccountDiff.menuProcedure.OverwriteCritical))
            Assert.Equal({"D: same"}, diff.Files(clsAccountDiff.menuProcedure.Identical))
        Finally
            Directory.Delete(strBase, True)
        End Try
    End Sub

    ' Clearing the learning results of the file's entries (by hash) resets them, and the
    ' saved results file keeps them cleared.
    <Fact>
    Public Sub ClearedResultsStayClearedAfterSaving()
        ProgramFixture.LoginNewUser("b12")
        Dim tr As clsTrainResult = gUser.mTrainResults.ItemOfHash(4711, True)
        tr.Value = 5 : tr.Units = 3 : tr.LastLearned = Date.Now
        gUser.SaveTrainResults()
        gUser.LoadTrainResults()
        Assert.Equal(5, CInt(gUser.mTrainResults.ItemOfHash(4711, False).Value))
        gUser.mTrainResults.ItemOfHash(4711, False).ClearTrainResults()
        gUser.SaveTrainResults()
        gUser.LoadTrainResults()
        tr = gUser.mTrainResults.ItemOfHash(4711, False)
        Assert.True(tr Is Nothing OrElse tr.IsClear())
    End Sub

End Class
