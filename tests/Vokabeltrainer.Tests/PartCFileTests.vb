Imports Xunit
Imports Vokabeltrainer

''' <summary>
''' Vocabulary files made, edited and selected the way the program joins it: a new file as
''' frmFileInfo makes it (job 21), the editor opened from the frame (job 27), the chapter
''' selection of uctFilter (job 35).
''' </summary>
Public Class PartCFileTests
    Implements IDisposable

    Private mstrFiles As New List(Of String)

    ''' <summary>The files a test made are deleted, so the other parts' tests do not find them.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        For Each strFile As String In mstrFiles
            If IO.File.Exists(strFile) Then IO.File.Delete(strFile)
        Next
    End Sub

    ''' <summary>
    ''' A new, empty Englisch-Deutsch file in the Common folder "Englisch", as frmFileInfo's OK
    ''' creates it; the frame holds it as its open file.
    ''' </summary>
    Friend Function NewFile(ByVal vstrName As String) As clsAct
        ProgramFixture.LoginNewUser("pc")
        ' The demo edition keeps new files in its demo folder, as frmFileInfo does.
        Dim folder As New clsLanguage(gstrDemoFolder, gLangInfos)
        Dim strPath As String = PathAndPath(gInstallInfo.Path(clsFile.menuLocation.Common, clsFile.menuFolder.Voc, gUser), folder.Caption)
        AddDirSep(strPath)
        CreateDirTree(strPath, False)
        Dim strFile As String = WithSuffixVTCur(vstrName)
        If FileExists(strPath, strFile) Then IO.File.Delete(strPath & strFile)
        Dim act As New clsAct(gUser, clsFile.menuLocation.Common, PathAndFile(strPath, strFile), folder, New clsLanguage("Deutsch", gLangInfos), strFile,
                              New clsLanguage("Englisch", gLangInfos.ISOLang("Englisch")), New clsLanguage("Deutsch", gLangInfos.ISOLang("Deutsch")), False, "", False)
        Dim stys As New clsStys
        stys.Load(gInstallInfo, True, gUser)
        act.mVF.StysCommon.CopyFrom(stys)
        act.mVF.Folder = folder
        act.LoadOrCreateVFOpt(gWinOpt)
        act.SaveVFOpt(False, True)
        Assert.Equal(genuVFOpenError.None, act.mVF.SetWriteAccess(act.meintLocation, act.PathFile, False))
        act.mVF.CalcNVoc()
        act.SaveVF(False)
        act.mVF.SetReadAccess()
        gfrmFrame.mAct = act
        mstrFiles.Add(act.PathFile)
        Return act
    End Function

    ''' <summary>The file as it is on disk (loaded without the messages of a load for the screen).</summary>
    Friend Shared Function Reopen(ByVal vAct As clsAct) As clsVF
        Dim vf As New clsVF
        Assert.Equal(genuVFOpenError.None, vf.LoadFile(vAct.PathFile, False, False, gUser))
        Return vf
    End Function

    <Fact>
    Public Sub EditorAddsEntriesAndOkSavesThem()
        ProgramFixture.LoginNewUser("pc")
        Dim blnDelEmpty As Boolean = gWinOpt.mblnEditDelEmptyEntries
        Try
            For Each blnDel As Boolean In New Boolean() {False, True}
                Dim act As clsAct = NewFile("PartC Edit")
                gWinOpt.mblnEditDelEmptyEntries = blnDel
                gfrmFrame.mmuEditVoc_Click(Nothing, Nothing)
                ' An empty file gets its first entry when the editor opens; the menu adds one more.
                Assert.Equal(1, act.mVF.mintNVoc)
                Assert.True(frmDBEdit.AddEntry(False, False) > 0)
                Assert.Equal(2, act.mVF.mintNVoc)
                frmDBEdit.mmuOK_Click(Nothing, Nothing)
                Dim vf As clsVF = Reopen(act)
                ' With the option to drop empty entries, one empty entry is kept.
                Assert.Equal(If(blnDel, 1, 2), vf.mintNVoc)
                Assert.Equal("Englisch", vf.Lang(1).Caption)
            Next
        Finally
            gWinOpt.mblnEditDelEmptyEntries = blnDelEmpty
        End Try
    End Sub

    <Fact>
    Public Sub FilterSelectsAllChaptersAndCountsThem()
        Dim act As clsAct = NewFile("PartC Select")
        gfrmFrame.mmuEditVoc_Click(Nothing, Nothing)
        frmDBEdit.AddEntry(False, False)
        frmDBEdit.AddEntry(False, False)
        gWinOpt.mblnEditDelEmptyEntries = False
        frmDBEdit.mmuOK_Click(Nothing, Nothing)
        ' The selection screen's chapter tree, as uctFilter builds it: "alles" selects every
        ' chapter, "nichts" none; the selection then holds that many entries.
        Dim cd As New clsChapDirs(clsChapDirs.menuDirType.ChapDir, New Windows.Forms.PictureBox, New Windows.Forms.VScrollBar)
        cd.Create(0, 100, 0, 9999, 0, 999, False, False, act.mVF, act, gUser.mTrainResults, gWinOpt, clsChapDirs.menuGroupByTut.No, True, clsChapDirs.menuPreSelect.ChooseNewCont)
        cd.blnMade = True
        Dim sel As New clsSelection
        cd.SelectAll(True)
        cd.Apply(act.mVF, sel)
        Assert.Equal(3, sel.Count)
        cd.SelectAll(False)
        cd.Apply(act.mVF, sel)
        Assert.Equal(0, sel.Count)
    End Sub

    ''' <summary>
    ''' The import that uctTextFile starts, with its default layout "[lang 1]<TAB>[lang 2]<ENTER>",
    ''' on a text whose lines end in LF (as on Linux) or CR LF.
    ''' </summary>
    <Fact>
    Public Sub TextImportReadsLinesEndingInLfOrCrLf()
        Dim act As clsAct = NewFile("PartC Import")
        gNotify.TextFile_mblnImport = True
        frmTextFile.CallShow(act, False)
        Dim fields As clsTextFileFields = DirectCast(GetType(uctTextFile).GetField("mFields", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(frmTextFile), clsTextFileFields)
        Assert.Equal(genuVFOpenError.None, act.SetWriteAccess())
        For Each strText As String In New String() {"cat" & vbTab & "Katze" & vbLf & "horse" & vbTab & "Pferd" & vbLf,
                                                    "cow" & vbTab & "Kuh" & vbCrLf & "bird" & vbTab & "Vogel" & vbCrLf}
            Dim imp As New clsTextImport
            Assert.Null(imp.GetFromFrm(frmTextFile, act, fields, New clsSelection))
            imp.SetSourceString(strText)
            imp.Start()
        Next
        act.mVF.CalcNVoc()
        Assert.Equal(4, act.mVF.mintNVoc)
        Assert.Equal("Pferd", CStr(act.mVF.mdtabVoc.Rows(1)("Deutsch")))
    End Sub

End Class
