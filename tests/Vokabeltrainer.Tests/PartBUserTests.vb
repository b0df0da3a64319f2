Imports System.IO
Imports Xunit
Imports Vokabeltrainer

Public Class PartBUserTests

    ' Job 3: a user who picks another interface language gets the main menu in it (frmNewUser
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

End Class
