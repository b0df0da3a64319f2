Imports System.Drawing
Imports System.IO
Imports Xunit
Imports Vokabeltrainer

''' <summary>
''' Each test logs in a user under its own shortcut, so the settings it saves and loads belong to
''' that user alone.
''' </summary>
Public Class SettingsTests

    ' Font styles saved under a name on frmStyle's file page come back as saved.
    <Fact>
    Public Sub SavedFontStylesLoadBack()
        ProgramFixture.LoginNewUser("b31")
        Dim stys As New clsStys
        ' Starting from the preset styles gives the saved set the preset count, which the loaded
        ' set must match at the end.
        stys.SetPrefs()
        stys.mSty(0).msngSize = 16
        stys.mSty(0).mblnBold = True
        Dim strFile As String = PathAndFile(gUser.Path(clsFile.menuFolder.Data), "b31sty.dt4")
        ' The test expects Save to return 0 on success, which is the check here.
        Assert.Equal(0, stys.Save(strFile))
        Dim loaded As New clsStys
        ' A fresh object is loaded, so the size and bold flag can only come from the file.
        loaded.Load(genuVersion.V5, False, strFile, False)
        ' The ! suffix makes the expected value a Single, the same type as msngSize.
        Assert.Equal(16.0!, loaded.mSty(0).msngSize)
        Assert.True(loaded.mSty(0).mblnBold)
        Assert.Equal(stys.mintNSty, loaded.mintNSty)
    End Sub

    ' An option set in frmOptions is saved by its OK button and loaded again.
    <Fact>
    Public Sub OptionChangedInTheDialogIsSaved()
        ProgramFixture.LoginNewUser("b82")
        ' Loading first makes the dialog start from this user's stored options.
        gOptionsOpt.Load(gInstallInfo, gUser, gColors)
        Dim blnOld As Boolean = gOptionsOpt.mblnMusicSession
        Using frm As New frmOptions
            gOptionsOpt.SetToFrm(frm)
            ' Inverting the old value makes sure there is a change to save, whatever the stored
            ' value was.
            frm.chkMusicSession.Checked = Not blnOld
            ' The OK handler is called directly, with no sender or event arguments, because the
            ' dialog is never shown.
            frm.cmdOK_Click(Nothing, Nothing)
        End Using
        ' Putting the old value back in memory means only the reload below can bring back the
        ' changed value, so the check tests the saved file and not the object.
        gOptionsOpt.mblnMusicSession = blnOld
        gOptionsOpt.Load(gInstallInfo, gUser, gColors)
        Assert.Equal(Not blnOld, gOptionsOpt.mblnMusicSession)
    End Sub

    ' The media manager's language and the third conversion's main folder are both kept.
    <Fact>
    Public Sub WindowOptionsKeepLanguageAndConversionFolder()
        ProgramFixture.LoginNewUser("g1wo")
        Dim opt As New clsWinOpt
        opt.SetPrefs()
        opt.mstrAuMaLang = "eng"
        opt.mstrConv3DirMain = "C:\VT3"
        ' The options are saved to the Personal location of this user, and 0 is the success the
        ' test expects.
        Assert.Equal(0, opt.Save(gInstallInfo, clsFile.menuLocation.Personal, gUser))
        Dim loaded As New clsWinOpt
        Assert.Equal(0, loaded.Load(gInstallInfo, gUser))
        Assert.Equal("eng", loaded.mstrAuMaLang)
        Assert.Equal("C:\VT3", loaded.mstrConv3DirMain)
    End Sub

    ' A colour scheme saved by frmColors and chosen by the user colours the main window.
    <Fact>
    Public Sub ChosenColourSchemeColoursTheMainWindow()
        ProgramFixture.LoginNewUser("b85")
        ' The scheme's caption is the Personal prefix followed by the shortcut in capitals.
        Dim strCapt As String = clsFile.Prefix(clsFile.menuLocation.Personal) & "B85"
        gColors(clsColors.menuType.FrameMenu) = Color.FromArgb(128, 255, 128)
        gColors.Save(clsFile.SettingsPathFile(genuVersion.V5, clsFile.menuType.Colors_, strCapt, gstrSUFFIX_DT(genuVersion.V5), gUser))
        Try
            ' Setting the user's colours caption makes SetColors apply this saved scheme to the
            ' frame.
            gUser.mstrColorsFileCapt = strCapt
            gfrmFrame.SetColors(False)
            Assert.Equal(Color.FromArgb(128, 255, 128).ToArgb(), gfrmFrame.mnsMain.BackColor.ToArgb())
        Finally
            ' Clearing the caption and reapplying puts the frame back to its colours from before
            ' the test, and the check after the block shows that this worked.
            gUser.mstrColorsFileCapt = ""
            gfrmFrame.SetColors(False)
        End Try
        Assert.NotEqual(Color.FromArgb(128, 255, 128).ToArgb(), gfrmFrame.mnsMain.BackColor.ToArgb())
    End Sub

    ' A colour change undone after the scheme was saved counts as unsaved again, so it can
    ' be saved and is not lost when the scheme is switched.
    <Fact>
    Public Sub ColourUndoneAfterSavingCanBeSavedAgain()
        ProgramFixture.LoginNewUser("b85u")
        Using frm As New frmColors
            Dim col As Color = gColors(clsColors.menuType.FrameMenu)
            ' Records a FrameMenu change that the undo click turns back to 1,2,3, as the first
            ' check below shows.
            frm.AddUndo(clsColors.menuType.FrameMenu, Color.FromArgb(1, 2, 3), col)
            ' As after cmdChangesSave_Click: the change is written and the flag cleared.
            GetType(frmColors).GetField("mblnCurFileChanged", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(frm, False)
            Try
                UnitMenuTests.Click(frm.cmdChangeUndo)
                Assert.Equal(Color.FromArgb(1, 2, 3).ToArgb(), gColors(clsColors.menuType.FrameMenu).ToArgb())
                ' Save As being enabled again and the scheme box being locked show that the undone
                ' change counts as unsaved.
                Assert.True(frm.cmdChangesSaveAs.Enabled)
                Assert.False(frm.cboFile.Enabled)
            Finally
                ' gColors is shared by every test, so the colour from before the test is put back
                ' even if a check fails.
                gColors(clsColors.menuType.FrameMenu) = col
            End Try
        End Using
    End Sub

    ' A failed save of a job's settings (the name is taken by a folder) keeps the settings made.
    <Fact>
    Public Sub FailedSettingsSaveKeepsTheSettings()
        ProgramFixture.LoginNewUser("g6fs")
        Dim strTaken As String = Path.Combine(gUser.TempPath, "Taken.dt4")
        ' A folder with the file's name makes each save fail.
        Directory.CreateDirectory(strTaken)
        Dim dbt As New clsDBTableOpt, exd As New clsExportDBOpt, exs As New clsExportSwapOpt, crs As New clsPrintCrossOpt
        Dim doc As New clsPrintDocOpt, lst As New clsPrintListOpt, mob As New clsSmartMobileOpt(Nothing), txe As New clsTextExportOpt
        Dim txi As New clsTextImportOpt, cmp As New clsCompileMediaOpt, cut As New clsWavCutOpt, cnv As New clsWavConvertOpt
        dbt.SetPrefs() : exd.SetPrefs() : exs.SetPrefs() : crs.SetPrefs() : doc.SetPrefs() : lst.SetPrefs()
        mob.SetPrefs() : txe.SetPrefs() : txi.SetPrefs() : cmp.SetPrefs() : cut.SetPrefs() : cnv.SetPrefs()
        dbt.mstrFileDescription = "mine" : exd.mstrFileDescription = "mine" : exs.mstrF1DestFileName = "mine"
        crs.mstrFileDescription = "mine" : doc.mstrFileDescription = "mine" : lst.mstrFileDescription = "mine"
        mob.mstrFileDescription = "mine" : txe.mstrFileDescription = "mine" : txi.mstrFileDescription = "mine"
        cmp.mstrFileDescription = "mine" : cut.mintGateCloseWidth_ms = 7 : cnv.mintCompIntervalMin_ms = 7
        For Each fncSave As Func(Of Integer) In {Function() dbt.Save(strTaken), Function() exd.Save(strTaken), Function() exs.Save(strTaken),
                Function() crs.Save(strTaken), Function() doc.Save(strTaken), Function() lst.Save(strTaken), Function() mob.Save(strTaken),
                Function() txe.Save(strTaken), Function() txi.Save(strTaken), Function() cmp.Save(strTaken), Function() cut.Save(strTaken),
                Function() cnv.Save(strTaken)}
            ' Each save should return -1, and ClosingMessages closes any message box the failure
            ' opens so the test does not stop.
            Assert.Equal(-1, ProgramFixture.ClosingMessages(fncSave))
        Next
        ' The two integer fields are turned into strings so that all twelve values can be compared
        ' in one array.
        Assert.Equal({"mine", "mine", "mine", "mine", "mine", "mine", "mine", "mine", "mine", "mine", "7", "7"},
                     {dbt.mstrFileDescription, exd.mstrFileDescription, exs.mstrF1DestFileName, crs.mstrFileDescription,
                      doc.mstrFileDescription, lst.mstrFileDescription, mob.mstrFileDescription, txe.mstrFileDescription,
                      txi.mstrFileDescription, cmp.mstrFileDescription, CStr(cut.mintGateCloseWidth_ms), CStr(cnv.mintCompIntervalMin_ms)})
    End Sub

End Class
