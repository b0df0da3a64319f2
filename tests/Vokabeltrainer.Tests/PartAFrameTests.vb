Imports System.IO
Imports System.Drawing
Imports System.Runtime.CompilerServices
Imports System.Windows.Forms
Imports Xunit
Imports Vokabeltrainer

''' <summary>
''' Part A: the main window's file panel, file menu and help menu, driven through the handlers the
''' menus and the panel call.
''' </summary>
Public Class PartAFrameTests

    ''' <summary>
    ''' Puts the vocabulary file PartAData/Tiere.vt4 (made by the program: a new file in the Demo
    ''' folder and six entries read from a text file) into a folder. Its styles name Arial, which
    ''' this machine lacks; an installed family keeps the missing-font message box from opening.
    ''' </summary>
    Private Shared Sub PutTestFile(ByVal vstrPath As String, ByVal vstrName As String, <CallerFilePath> Optional ByVal vstrHere As String = "")
        Dim strText As String = File.ReadAllText(Path.Combine(Path.GetDirectoryName(vstrHere), "PartAData", "Tiere.vt4"))
        Directory.CreateDirectory(vstrPath)
        File.WriteAllText(Path.Combine(vstrPath, vstrName & gstrSUFFIX_VT(genuVersion.V5)), strText.Replace(">Arial<", ">" & FontFamily.GenericSansSerif.Name & "<"))
    End Sub

    ''' <summary>
    ''' Logs a new user in and applies language, colours and level as frmLogin does after a login.
    ''' </summary>
    Private Shared Sub Login(ByVal vstrShortcut As String)
        ProgramFixture.LoginNewUser(vstrShortcut)
    End Sub

    Private Shared Sub SetPopupEntry(ByVal vEntry As clsFileDirEntry)
        GetType(frmFrame).GetField("mPopupFileDirEntry", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(gfrmFrame, vEntry)
    End Sub

    ' Start, job 14: after the login the folder step lists the folders; a chosen folder lists its
    ' files.
    <Fact>
    Public Sub FolderStepListsTheFilesOfTheChosenFolder()
        Login("pa")
        PutTestFile(PathAndPath(gUser.mstrPathVoc, gstrDemoFolder), "PaTiere")
        Directory.CreateDirectory(PathAndPath(gUser.mstrPathVoc, "PaAndere"))
        gfrmFrame.SetFolder("")
        gfrmFrame.SetMenuStep(True, 1, False)
        Assert.Equal(1S, gfrmFrame.mshoMenuStep)
        Assert.NotNull(gfrmFrame.mFileDir.FileDirEntry("PaAndere"))
        Assert.Null(gfrmFrame.mFileDir.FileDirEntry(gstrDemoFolder, "PaTiere"))

        gfrmFrame.SetFolder(gstrDemoFolder)
        gfrmFrame.SetMenuStep(True, 2, False)
        Assert.Equal(2S, gfrmFrame.mshoMenuStep)
        Assert.Equal(clsFile.menuLocation.Personal, gfrmFrame.mFileDir.FileDirEntry(gstrDemoFolder, "PaTiere").meintLocation)
    End Sub

    ' Jobs 18, 19, 20, 26: a file of the recent list opens at the selection step, its info shows
    ' its entries, and Close releases it.
    <Fact>
    Public Sub RecentFileOpensShowsItsInfoAndCloses()
        Login("pb")
        PutTestFile(PathAndPath(gUser.mstrPathVoc, gstrDemoFolder), "PbTiere")
        gUser.LoadLastAdd(clsFile.menuLocation.Personal, gstrDemoFolder, "PbTiere")
        gfrmFrame.mmuLoadLast_Click(gfrmFrame.mmuLoadLast_1, EventArgs.Empty)
        Assert.Equal(3S, gfrmFrame.mshoMenuStep)
        Assert.Equal(6, gfrmFrame.mAct.mVF.mintNVoc)

        gfrmFrame.mmuInfoFile_Click(gfrmFrame.mmuInfoVF, EventArgs.Empty)
        Assert.StartsWith("PbTiere" & vbNewLine & CultStr(6) & " ", Global.Vokabeltrainer.My.MyProject.Forms.frmMedShow.txtPreview.Text)
        Global.Vokabeltrainer.My.MyProject.Forms.frmMedShow.HideForm()

        gfrmFrame.mmuClose_Click(gfrmFrame.mmuClose, EventArgs.Empty)
        Assert.Null(gfrmFrame.mAct)
        Assert.Equal(2S, gfrmFrame.mshoMenuStep)
    End Sub

    ' Job 24: a personal file moves to the public files and back, and its info is read from the
    ' file itself.
    <Fact>
    Public Sub FileMovesBetweenPersonalAndPublicFiles()
        Login("pc")
        Dim strPersonal As String = PathAndPath(gUser.mstrPathVoc, gstrDemoFolder)
        Dim strCommon As String = PathAndPath(gInstallInfo.PathCommon(clsFile.menuFolder.Voc), gstrDemoFolder)
        PutTestFile(strPersonal, "PcTiere")
        SetPopupEntry(New clsFileDirEntry(gstrDemoFolder, clsFileDirEntry.menuFileType.Voc, strPersonal, "PcTiere.vt4", "PcTiere", clsFile.menuLocation.Personal, gInstallInfo))
        gfrmFrame.cmuVFileMovePublic_Click(gfrmFrame.cmuVFileMovePublic, EventArgs.Empty)
        Assert.True(File.Exists(PathAndFile(strCommon, "PcTiere.vt4")))
        Assert.False(File.Exists(PathAndFile(strPersonal, "PcTiere.vt4")))

        SetPopupEntry(New clsFileDirEntry(gstrDemoFolder, clsFileDirEntry.menuFileType.Voc, strCommon, "PcTiere.vt4", "PcTiere", clsFile.menuLocation.Common, gInstallInfo))
        gfrmFrame.cmuVFileInfo_Click(gfrmFrame.cmuVFileInfo, EventArgs.Empty)
        Assert.StartsWith("PcTiere.vt4" & vbNewLine & CultStr(6) & " ", Global.Vokabeltrainer.My.MyProject.Forms.frmMedShow.txtPreview.Text)
        Global.Vokabeltrainer.My.MyProject.Forms.frmMedShow.HideForm()
        gfrmFrame.cmuVFileMovePrivate_Click(gfrmFrame.cmuVFileMovePrivate, EventArgs.Empty)
        Assert.True(File.Exists(PathAndFile(strPersonal, "PcTiere.vt4")))
        Assert.False(File.Exists(PathAndFile(strCommon, "PcTiere.vt4")))
    End Sub

    ' Job 17: an empty language folder is deleted from the folder's context menu.
    <Fact>
    Public Sub EmptyLanguageFolderIsDeleted()
        Login("pd")
        Dim strPath As String = PathAndPath(gUser.mstrPathVoc, "PdLeer")
        Directory.CreateDirectory(strPath)
        SetPopupEntry(New clsFileDirEntry("PdLeer", "PdLeer", Nothing))
        gfrmFrame.cmuVPathDelete_Click(gfrmFrame.cmuVPathDelete, EventArgs.Empty)
        Assert.False(Directory.Exists(strPath))
    End Sub

    ' Job 51: hiding the panel 'Lerninhalte hinzufügen' puts its download entry into the file
    ' list instead; showing it again takes the entry out.
    <Fact>
    Public Sub HidingTheNewContentPanelListsTheDownloadFolder()
        Login("pe")
        gfrmFrame.SetMenuStep(True, 1, False)
        Dim blnShown As Boolean = gfrmFrame.mmuSettingsNewCont.Checked
        Dim intBefore As Integer = gfrmFrame.mFileDir.intNChapDir
        gfrmFrame.mmuSettingsNewCont_Click(gfrmFrame.mmuSettingsNewCont, EventArgs.Empty)
        Assert.Equal(Not blnShown, gWinOpt.mblnMdiNewCont)
        Assert.Equal(intBefore + If(blnShown, 1, -1), gfrmFrame.mFileDir.intNChapDir)
        gfrmFrame.mmuSettingsNewCont_Click(gfrmFrame.mmuSettingsNewCont, EventArgs.Empty)
        Assert.Equal(intBefore, gfrmFrame.mFileDir.intNChapDir)
    End Sub

    ' Job 88: a keyboard map of a font the open file uses gets its item in the ? menu and shows
    ' the map.
    <Fact>
    Public Sub FontMapOfTheFilesFontIsShown()
        Dim strFont As String = FontFamily.GenericSansSerif.Name
        Login("pf")
        With gInstallInfo.File(clsFile.menuLocation.Personal, clsFile.menuType.FontMap_, gUser, False)
            Directory.CreateDirectory(.Path)
            Using bmp As New Bitmap(40, 20)
                bmp.Save(PathAndFile(.Path, .File & strFont & ".png"), Imaging.ImageFormat.Png)
            End Using
        End With
        gFontMap.GetFiles(gInstallInfo, gUser)
        PutTestFile(PathAndPath(gUser.mstrPathVoc, gstrDemoFolder), "PfTiere")
        gUser.LoadLastAdd(clsFile.menuLocation.Personal, gstrDemoFolder, "PfTiere")
        gfrmFrame.mmuLoadLast_Click(gfrmFrame.mmuLoadLast_1, EventArgs.Empty)
        Assert.Contains(strFont, gfrmFrame.mmuInfoFontMap_1.Text)
        gfrmFrame.mmuInfoFontMap_Click(gfrmFrame.mmuInfoFontMap_1, EventArgs.Empty)
        Assert.True(Global.Vokabeltrainer.My.MyProject.Forms.frmMedShow.Visible)
        Global.Vokabeltrainer.My.MyProject.Forms.frmMedShow.HideForm()
        gfrmFrame.mmuClose_Click(gfrmFrame.mmuClose, EventArgs.Empty)
    End Sub

    ' Job 87: the info symbol (cmdInfo, on a hidden window here) shows the hint on the current
    ' screen.
    <Fact>
    Public Sub InfoSymbolShowsTheHint()
        Login("pg")
        gfrmFrame.SetMenuStep(True, 1, False)
        gHelp.ShowHint(False, gWinOpt)
        Assert.True(Global.Vokabeltrainer.My.MyProject.Forms.frmHint.Visible)
        Assert.NotEqual("", Global.Vokabeltrainer.My.MyProject.Forms.frmHint.lblTitle.Text)
        Global.Vokabeltrainer.My.MyProject.Forms.frmHint.HideForm()
    End Sub

    ' The start: a modal dialog ended by hiding it is closed by the code, not by the user, so
    ' OK in the first-user dialog is not taken for Cancel (which ends the program).
    <Fact>
    Public Sub OnlyAVisibleFormIsClosedByTheUser()
        Using frm As New Form
            Dim e As New FormClosingEventArgs(CloseReason.UserClosing, False)
            Assert.False(UserIsClosing(frm, e))
            frm.Show()
            Assert.True(UserIsClosing(frm, e))
            Assert.False(UserIsClosing(frm, New FormClosingEventArgs(CloseReason.None, False)))
        End Using
    End Sub

End Class
