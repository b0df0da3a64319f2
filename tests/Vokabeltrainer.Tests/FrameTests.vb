Imports System.IO
Imports System.Drawing
Imports System.Runtime.CompilerServices
Imports System.Windows.Forms
Imports Xunit
Imports Vokabeltrainer

''' <summary>
''' The main window's file panel, file menu and help menu, driven through the handlers the
''' menus and the panel call.
''' </summary>
Public Class FrameTests
    Implements IDisposable

    ' The files a test made, deleted after it (the demo edition refuses a fourth own file in a
    ' folder, so none may stay for the next test).
    Private mstrFiles As New List(Of String)

    Public Sub Dispose() Implements IDisposable.Dispose
        If gfrmFrame IsNot Nothing AndAlso gfrmFrame.mAct IsNot Nothing Then gfrmFrame.mmuClose_Click(gfrmFrame.mmuClose, EventArgs.Empty)
        For Each strFile As String In mstrFiles
            If File.Exists(strFile) Then File.Delete(strFile)
        Next
    End Sub

    ''' <summary>
    ''' Puts the vocabulary file FrameData/Tiere.vt4 (made by the program: a new file in the Demo
    ''' folder and six entries read from a text file) into a folder. Its styles name Arial, which
    ''' this machine lacks; an installed family keeps the missing-font message box from opening.
    ''' </summary>
    Private Function PutTestFile(ByVal vstrPath As String, ByVal vstrName As String, <CallerFilePath> Optional ByVal vstrHere As String = "") As String
        Dim strText As String = File.ReadAllText(Path.Combine(Path.GetDirectoryName(vstrHere), "FrameData", "Tiere.vt4"))
        Directory.CreateDirectory(vstrPath)
        Dim strFile As String = Path.Combine(vstrPath, vstrName & gstrSUFFIX_VT(genuVersion.V5))
        File.WriteAllText(strFile, strText.Replace(">Arial<", ">" & FontFamily.GenericSansSerif.Name & "<"))
        mstrFiles.Add(strFile)
        Return strFile
    End Function

    ''' <summary>The test file in the user's Demo folder, opened from the recent files list.</summary>
    Private Sub OpenTestFile(ByVal vstrName As String)
        PutTestFile(PathAndPath(gUser.mstrPathVoc, gstrDemoFolder), vstrName)
        gUser.LoadLastAdd(clsFile.menuLocation.Personal, gstrDemoFolder, vstrName)
        gfrmFrame.mmuLoadLast_Click(gfrmFrame.mmuLoadLast_1, EventArgs.Empty)
    End Sub

    ''' <summary>A file dialog answered with this name (typed into its name box) and its OK button.</summary>
    Friend Shared Sub FileDialogOK(ByVal vfrm As Form, ByVal vstrName As String)
        Dim ctls As New List(Of Control) From {vfrm}
        Dim i As Integer = 0
        Do While i < ctls.Count
            ctls.AddRange(ctls(i).Controls.Cast(Of Control))
            i += 1
        Loop
        ctls.OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = vstrName
        DirectCast(vfrm.AcceptButton, Button).PerformClick()
    End Sub

    ''' <summary>
    ''' Runs vact while a timer answers the dialogs that it opens as their user would: the answer
    ''' named by the dialog's type sets its controls and clicks OK; a message box is closed. A
    ''' dialog still open two seconds (vintTicks tenths) after it came is hidden, as FormHide ends
    ''' one, so that no test hangs (closing frmLogin by hand would end the program).
    ''' </summary>
    Friend Shared Sub Answering(ByVal vact As Action, ByVal vanswers As Dictionary(Of String, Action(Of Form)), Optional ByVal vintTicks As Integer = 20)
        Dim seen As New Dictionary(Of Form, Integer)
        Using tmr As New Timer With {.Interval = 100}
            AddHandler tmr.Tick, Sub()
                                     For Each frm As Form In Application.OpenForms.Cast(Of Form).ToArray
                                         If Not frm.Visible OrElse frm Is gfrmFrame Then
                                             seen.Remove(frm)
                                         ElseIf frm.GetType.Name = "MessageBoxForm" Then
                                             frm.Close()
                                         ElseIf Not seen.ContainsKey(frm) Then
                                             seen(frm) = 0
                                             ' Answered after the tick, so that the next tick closes
                                             ' a box that the answer opens.
                                             If vanswers.ContainsKey(frm.GetType.Name) Then frm.BeginInvoke(vanswers(frm.GetType.Name), frm)
                                         Else
                                             seen(frm) += 1
                                             If seen(frm) > vintTicks Then frm.Hide() : frm.DialogResult = DialogResult.Cancel
                                         End If
                                     Next
                                 End Sub
            tmr.Start()
            vact()
        End Using
    End Sub

    ''' <summary>
    ''' Logs a new user in and applies language, colours and level as frmLogin does after a login.
    ''' </summary>
    Private Shared Sub Login(ByVal vstrShortcut As String)
        ProgramFixture.LoginNewUser(vstrShortcut)
    End Sub

    ''' <summary>Answers the program's InputBox calls (a plain Form under Mono) with these names, one a call.</summary>
    Friend Shared Function InputBoxAnswers(ByVal ParamArray vstrNames() As String) As Dictionary(Of String, Action(Of Form))
        Dim names As New Queue(Of String)(vstrNames)
        Return New Dictionary(Of String, Action(Of Form)) From {{"Form", Sub(f)
                                                                                    f.Controls.OfType(Of TextBox).First.Text = names.Dequeue
                                                                                    DirectCast(f.AcceptButton, Button).PerformClick()
                                                                                End Sub}}
    End Function

    ''' <summary>
    ''' A download package made as CreateDownload makes one: the test file packed under
    ''' Vokabeln/Demo/name.vt4 into Demo_name.lvx in this folder.
    ''' </summary>
    Private Function PutTestPackage(ByVal vstrPath As String, ByVal vstrName As String) As String
        Dim strVoc As String = PutTestFile(vstrPath, vstrName)
        Dim pack As New clsDataPack
        pack.CompressAndAdd(strVoc, PathAndFile(clsInstallInfo.FolderNameVoc(genuVersion.V5), gstrDemoFolder, FileOf(strVoc)), 40050, 40050, clsDataPackFile.menuFileType.VF)
        Dim strPack As String = PathAndFile(vstrPath, gstrDemoFolder & "_" & vstrName & gstrSUFFIX_LVX(genuVersion.V5))
        pack.Create(strPack, False)
        pack.DeleteTempFiles()
        ' Installed into the common Voc folder; the package is kept as .backup.
        mstrFiles.AddRange({strPack, strPack & ".backup", PathAndFile(gInstallInfo.PathCommon(clsFile.menuFolder.Voc), gstrDemoFolder, FileOf(strVoc))})
        Return strPack
    End Function

    ''' <summary>frmExtract is closed by its OK button once the extraction has ended.</summary>
    Friend Shared ReadOnly ExtractDone As New Dictionary(Of String, Action(Of Form)) From {{"frmExtract", Sub(f)
                                                                                                                Dim frm As frmExtract = DirectCast(f, frmExtract)
                                                                                                                Do Until frm.cmdOK.Visible
                                                                                                                    Application.DoEvents()
                                                                                                                Loop
                                                                                                                frm.cmdOK.PerformClick()
                                                                                                            End Sub}}

    Private Shared Sub SetPopupEntry(ByVal vEntry As clsFileDirEntry)
        GetType(frmFrame).GetField("mPopupFileDirEntry", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(gfrmFrame, vEntry)
    End Sub

    ' Start: after the login the folder step lists the folders; a chosen folder lists its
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

    ' A file of the recent list opens at the selection step, its info shows
    ' its entries, and Close releases it.
    <Fact>
    Public Sub RecentFileOpensShowsItsInfoAndCloses()
        Login("pb")
        OpenTestFile("PbTiere")
        Assert.Equal(3S, gfrmFrame.mshoMenuStep)
        Assert.Equal(6, gfrmFrame.mAct.mVF.mintNVoc)

        gfrmFrame.mmuInfoFile_Click(gfrmFrame.mmuInfoVF, EventArgs.Empty)
        Assert.StartsWith("PbTiere" & vbNewLine & CultStr(6) & " ", Global.Vokabeltrainer.My.MyProject.Forms.frmMedShow.txtPreview.Text)
        Global.Vokabeltrainer.My.MyProject.Forms.frmMedShow.HideForm()

        gfrmFrame.mmuClose_Click(gfrmFrame.mmuClose, EventArgs.Empty)
        Assert.Null(gfrmFrame.mAct)
        Assert.Equal(2S, gfrmFrame.mshoMenuStep)
    End Sub

    ' A personal file moves to the public files and back, and its info is read from the
    ' file itself.
    <Fact>
    Public Sub FileMovesBetweenPersonalAndPublicFiles()
        Login("pc")
        Dim strPersonal As String = PathAndPath(gUser.mstrPathVoc, gstrDemoFolder)
        Dim strCommon As String = PathAndPath(gInstallInfo.PathCommon(clsFile.menuFolder.Voc), gstrDemoFolder)
        PutTestFile(strPersonal, "PcTiere")
        mstrFiles.Add(PathAndFile(strCommon, "PcTiere.vt4"))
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

    ' An empty language folder is deleted from the folder's context menu.
    <Fact>
    Public Sub EmptyLanguageFolderIsDeleted()
        Login("pd")
        Dim strPath As String = PathAndPath(gUser.mstrPathVoc, "PdLeer")
        Directory.CreateDirectory(strPath)
        SetPopupEntry(New clsFileDirEntry("PdLeer", "PdLeer", Nothing))
        gfrmFrame.cmuVPathDelete_Click(gfrmFrame.cmuVPathDelete, EventArgs.Empty)
        Assert.False(Directory.Exists(strPath))
    End Sub

    ' Hiding the panel 'Lerninhalte hinzufügen' puts its download entry into the file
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

    ' A keyboard map of a font the open file uses gets its item in the ? menu and shows
    ' the map.
    <Fact>
    Public Sub FontMapOfTheFilesFontIsShown()
        Dim strFont As String = FontFamily.GenericSansSerif.Name
        Login("pf")
        With gInstallInfo.File(clsFile.menuLocation.Personal, clsFile.menuType.FontMap_, gUser, False)
            Directory.CreateDirectory(.Path)
            Using bmp As New Bitmap(40, 20)
                mstrFiles.Add(PathAndFile(.Path, .File & strFont & ".png"))
                bmp.Save(mstrFiles.Last, Imaging.ImageFormat.Png)
            End Using
        End With
        gFontMap.GetFiles(gInstallInfo, gUser)
        OpenTestFile("PfTiere")
        Assert.Contains(strFont, gfrmFrame.mmuInfoFontMap_1.Text)
        gfrmFrame.mmuInfoFontMap_Click(gfrmFrame.mmuInfoFontMap_1, EventArgs.Empty)
        Assert.True(Global.Vokabeltrainer.My.MyProject.Forms.frmMedShow.Visible)
        Global.Vokabeltrainer.My.MyProject.Forms.frmMedShow.HideForm()
    End Sub

    ' The info symbol (cmdInfo, on a hidden window here) shows the hint on the current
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

    ' The start and the user switch: switching the user closes the file and keeps the logout time; the
    ' login that menu step 0 opens (the user picked, OK) leads to step 1 for that user.
    <Fact>
    Public Sub SwitchedUserLogsInAgainAtStepOne()
        Login("ph")
        OpenTestFile("PhTiere")
        Dim userBefore As clsUser = gUser
        File.WriteAllText(PathAndFile(gUser.TempPath, "ph.tmp"), "")
        Dim pickPh As Action(Of Form) = Sub(f)
                                            Dim login As frmLogin = DirectCast(f, frmLogin)
                                            login.cboUser.SelectedIndex = login.cboUser.Items.IndexOf("ph")
                                            login.cmdOK.PerformClick()
                                        End Sub
        Answering(Sub() gfrmFrame.mmuChangeUser_Click(gfrmFrame.mmuChangeUser, EventArgs.Empty), New Dictionary(Of String, Action(Of Form)) From {{"frmLogin", pickPh}})
        Assert.Null(gfrmFrame.mAct)
        Assert.False(File.Exists(PathAndFile(gUser.TempPath, "ph.tmp")))
        Assert.NotSame(userBefore, gUser)
        Assert.Equal("ph", gUser.Shortcut)
        Assert.True(gUser.mdtmLastLogout > Now.AddMinutes(-1))
        Assert.True(gfrmFrame.mshoMenuStep >= 1S)
    End Sub

    ' The exit (before its End) saves the open file's options and the user with the
    ' logout time, and deletes the temporary files.
    <Fact>
    Public Sub ExitSavesFileOptionsAndUser()
        Login("pi")
        OpenTestFile("PiTiere")
        gfrmFrame.mAct.mOpt.mintEditLastVocId = 4
        File.WriteAllText(PathAndFile(gUser.TempPath, "pi.tmp"), "")
        gfrmFrame.ExitSave()
        Assert.False(File.Exists(PathAndFile(gUser.TempPath, "pi.tmp")))
        Assert.True(New clsUser(gInstallInfo, "pi", True, True).mdtmLastLogout > Now.AddMinutes(-1))
        Assert.Null(gfrmFrame.mAct)
        gfrmFrame.mmuLoadLast_Click(gfrmFrame.mmuLoadLast_1, EventArgs.Empty)
        Assert.Equal(4, gfrmFrame.mAct.mOpt.mintEditLastVocId)
    End Sub

    ' The folders dialog shows the folders the program uses, under a title whose keyword
    ' ('Vom+V+trainer') is resolved.
    <Fact>
    Public Sub DataFoldersAreShown()
        Login("pj")
        Dim frm As frmInfoFolders = Global.Vokabeltrainer.My.MyProject.Forms.frmInfoFolders
        Answering(Sub() frm.CallShow(), New Dictionary(Of String, Action(Of Form)) From {{"frmInfoFolders", Sub(f) frm.cmdOK.PerformClick()}})
        Assert.Equal(gInstallInfo.mstrPathUser, frm.txtPathUser.Text)
        Assert.True(Directory.Exists(frm.txtPathCommon.Text))
        Assert.False(frm.Visible)
        Assert.DoesNotContain("+", frm.Text)
    End Sub

    ' A copy of the open file is saved under another name (the full edition; the demo
    ' refuses copies).
    <Fact>
    Public Sub CopyIsSaved()
        Login("pk")
        Dim demo = gAccess : gAccess = ProgramFixture.FullEdition()
        Try
            OpenTestFile("PkTiere")
            mstrFiles.Add(PathAndFile(PathAndPath(gUser.mstrPathVoc, gstrDemoFolder), "PkKopie.vt4"))
            Answering(Sub() gfrmFrame.mmuSaveAs_Click(gfrmFrame.mmuSaveAs, EventArgs.Empty),
                      New Dictionary(Of String, Action(Of Form)) From {
                          {"frmSaveAs", Sub(f) DirectCast(f, frmSaveAs).cmdOK.PerformClick()},
                          {"DialogForm", Sub(f) FileDialogOK(f, "PkKopie.vt4")}})
            Assert.True(File.Exists(mstrFiles.Last))
            Assert.True(File.Exists(gfrmFrame.mAct.PathFile))
            Assert.NotNull(gfrmFrame.mFileDir.FileDirEntry(gstrDemoFolder, "PkKopie"))
        Finally
            gAccess = demo
        End Try
    End Sub

    ' A current file from anywhere is adopted into the personal folder its folder caption
    ' names, and that folder's files are shown.
    <Fact>
    Public Sub FileFromAnywhereIsAdopted()
        Login("pl")
        Dim strSource As String = PutTestFile(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), "Elsewhere"), "PlTiere")
        mstrFiles.Add(PathAndFile(gUser.PathVoc("Englisch"), "PlTiere.vt4"))
        Answering(Sub() gfrmFrame.mmuAdopt_Click(gfrmFrame.mmuAdopt, EventArgs.Empty),
                  New Dictionary(Of String, Action(Of Form)) From {
                      {"DialogForm", Sub(f) FileDialogOK(f, strSource)},
                      {"frmSaveAs", Sub(f) DirectCast(f, frmSaveAs).cmdOK.PerformClick()}})
        Assert.True(File.Exists(mstrFiles.Last))
        Assert.Equal(2S, gfrmFrame.mshoMenuStep)
        Assert.Equal(clsFile.menuLocation.Personal, gfrmFrame.mFileDir.FileDirEntry("Englisch", "PlTiere").meintLocation)
    End Sub

    ' The pause (as a unit calls it) ends by its button; the rest break ends by itself
    ' after its seconds, and unticking 'more breaks' in it switches them off for good.
    <Fact>
    Public Sub PauseEndsByItsButtonAndTheBreakByItself()
        Login("pm")
        Dim pause As frmPause = Global.Vokabeltrainer.My.MyProject.Forms.frmPause
        Answering(Sub() pause.CallShow(), New Dictionary(Of String, Action(Of Form)) From {{"frmPause", Sub(f) pause.cmdCancel.PerformClick()}})
        Assert.False(pause.Visible)
        Dim brk As frmBreak = Global.Vokabeltrainer.My.MyProject.Forms.frmBreak
        Dim sngSec As Single = gOptionsOpt.msngBreakSec
        Dim blnOn As Boolean = gOptionsOpt.mblnBreakOn
        gOptionsOpt.msngBreakSec = 0.5F
        Try
            Dim sw As Stopwatch = Stopwatch.StartNew()
            Answering(Sub() brk.CallShow(New clsUnitOpt), New Dictionary(Of String, Action(Of Form)) From {{"frmBreak", Sub(f) brk.chkMoreBreaks.CheckState = CheckState.Unchecked}})
            Assert.InRange(sw.Elapsed.TotalSeconds, 0.5, 1.9)
            Dim opt As New clsOptionsOpt
            opt.Load(gInstallInfo, gUser, gColors)
            Assert.False(opt.mblnBreakOn)
        Finally
            gOptionsOpt.msngBreakSec = sngSec
            gOptionsOpt.mblnBreakOn = blnOn
        End Try
    End Sub

    ' Job 15: 'Neue Sprache hinzufügen' of the folder menu makes the folder under the user's
    ' personal Voc path.
    <Fact>
    Public Sub NewFolderIsMadeInThePersonalVocPath()
        Login("pn")
        Dim strPath As String = PathAndPath(gUser.mstrPathVoc, "PnNeu")
        Answering(Sub() gfrmFrame.cmuVPathAdd_Click(gfrmFrame.cmuVPathAdd, EventArgs.Empty), InputBoxAnswers("PnNeu"))
        Assert.True(Directory.Exists(strPath))
        Directory.Delete(strPath)
    End Sub

    ' Renaming a folder to a name that exists is refused; a free name moves it.
    <Fact>
    Public Sub FolderIsRenamedUnlessTheNameIsTaken()
        Login("po")
        Dim strOld As String = PathAndPath(gUser.mstrPathVoc, "PoAlt")
        Dim strTaken As String = PathAndPath(gUser.mstrPathVoc, "PoDa")
        Dim strNew As String = PathAndPath(gUser.mstrPathVoc, "PoNeu")
        Directory.CreateDirectory(strOld)
        Directory.CreateDirectory(strTaken)
        SetPopupEntry(New clsFileDirEntry("PoAlt", "PoAlt", Nothing))
        Answering(Sub()
                      gfrmFrame.cmuVPathRename_Click(gfrmFrame.cmuVPathRename, EventArgs.Empty)
                      Assert.True(Directory.Exists(strOld))
                      gfrmFrame.cmuVPathRename_Click(gfrmFrame.cmuVPathRename, EventArgs.Empty)
                  End Sub, InputBoxAnswers("PoDa", "PoNeu"))
        Assert.False(Directory.Exists(strOld))
        Assert.True(Directory.Exists(strNew))
        Directory.Delete(strNew)
        Directory.Delete(strTaken)
    End Sub

    ' A package in the folder chosen after 'Download-Pakete importieren' is installed by
    ' frmExtract (unpacked as it was packed) into the common Voc folder and kept as .backup.
    <Fact>
    Public Sub DownloadPackageOfTheChosenFolderIsInstalled()
        Login("pp")
        Dim strPack As String = PutTestPackage(PathAndPath(Path.GetTempPath, "PpPakete"), "PpTiere")
        Answering(Sub() Global.Vokabeltrainer.My.MyProject.Forms.frmExtract.CallShow(New clsExtract({PathOf(strPack)}), clsFile.menuLocation.Common, gUser), ExtractDone)
        Assert.Equal(File.ReadAllText(mstrFiles(0)), File.ReadAllText(mstrFiles(mstrFiles.Count - 1)))
        Assert.True(File.Exists(strPack & ".backup"))
        Directory.Delete(PathOf(strPack), True)
    End Sub

    ' At the login step after the start, a package in Documents is installed before the
    ' login dialog opens.
    <Fact>
    Public Sub DownloadPackageInDocumentsIsInstalledAtTheStart()
        Login("pq")
        Dim strPack As String = PutTestPackage(Environment.GetFolderPath(Environment.SpecialFolder.Personal), "PqTiere")
        GetType(frmFrame).GetField("mblnInstallPackages", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(gfrmFrame, True)
        Answering(Sub() gfrmFrame.SetMenuStep(True, 0, False), ExtractDone)
        Assert.True(File.Exists(mstrFiles(mstrFiles.Count - 1)))
        Assert.False(File.Exists(strPack))
    End Sub

End Class
