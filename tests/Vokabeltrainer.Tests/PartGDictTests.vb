Imports Xunit
Imports Vokabeltrainer

''' <summary>
''' Jobs 75 and 76: the dictionary window prepared as CallShow prepares it (without its modal
''' loop), shown, searched and entered through its own buttons.
''' </summary>
Public Class PartGDictTests

    Private Shared Function Dict(ByVal vAct As clsAct) As frmDict
        Dim frm As frmDict = Vokabeltrainer.My.MyProject.Forms.frmDict
        frm.CallShow(vAct, gstrDemoFolder, False, True, True)
        frm.Show()
        Return frm
    End Function

    ''' <summary>The result rows as "keyword|source" lines.</summary>
    Private Shared Function Search(ByVal frm As frmDict, ByVal vstrWord As String) As String
        frm.cboSearch.Text = vstrWord
        frm.cmdSearch.PerformClick()
        Dim s As String = ""
        For Each itm As System.Windows.Forms.ListViewItem In frm.lvwResult.Items
            s &= itm.Text & "|" & itm.SubItems(1).Text & vbLf
        Next
        Return s
    End Function

    Private Shared Sub CheckOnly(ByVal frm As frmDict, ByVal vstrPart As String)
        For i As Integer = 0 To frm.lstDict.Items.Count - 1
            frm.lstDict.SetItemChecked(i, frm.lstDict.Items(i).ToString().Contains(vstrPart))
        Next
    End Sub

    ''' <summary>A new English-German file in the Demo folder, made as frmFileInfo makes one.</summary>
    Private Shared Function NewVF(ByVal vstrName As String) As clsAct
        ProgramFixture.LoginNewUser("gd")
        Dim strPathFile As String = PathAndFile(gInstallInfo.PathCommonVoc(gstrDemoFolder), WithSuffixVTCur(vstrName))
        CreateDirTree(PathOf(strPathFile), False)
        SecureKill(strPathFile)
        Dim act As New clsAct(gUser, clsFile.menuLocation.Common, strPathFile, New clsLanguage(gstrDemoFolder, gLangInfos), Nothing, WithSuffixVTCur(vstrName), New clsLanguage("Englisch", gLangInfos), New clsLanguage("Deutsch", gLangInfos), False, "", True)
        Dim stys As New clsStys
        stys.Load(gInstallInfo, True, gUser)
        act.mVF.StysCommon.CopyFrom(stys)
        act.LoadOrCreateVFOpt(gWinOpt)
        gfrmFrame.RefreshFileDir(True)
        Return act
    End Function

    <Fact>
    Public Sub LooksUpInInstalledDictionary()
        ProgramFixture.LoginNewUser("gd")
        Dim frm As frmDict = Dict(Nothing)
        CheckOnly(frm, "Eurowörterbuch Deutsch -> Englisch")
        Assert.StartsWith("Haus|(Euro-WB Deutsch -> Englisch (Demo))", Search(frm, "Haus"))
        Assert.Contains("house; home", frm.rtfText_1.Text)
        ' A word the dictionary lacks gives only the nearest entry, marked as approximate.
        Assert.StartsWith("-----", Search(frm, "Qualle"))
        frm.Close()
    End Sub

    <Fact>
    Public Sub TakesDictionaryResultIntoFile()
        Dim act As clsAct = NewVF("PartGTake")
        Dim frm As frmDict = Dict(act)
        CheckOnly(frm, "Eurowörterbuch")
        Assert.Contains("aktuelle", frm.cboDestVFile.Text)
        Search(frm, "Haus")
        ' Only the checked senses go in: "home" is unchecked.
        frm.lstChoice.SetItemChecked(frm.lstChoice.Items.IndexOf("home"), False)
        frm.cmdEnterToVoc.PerformClick()
        frm.Close()
        Dim row As DataRow = act.mVF.mdtabVoc.Rows(0)
        Assert.Contains("[lin]house[/lin]", act.mVF(row))
        Assert.DoesNotContain("home", act.mVF(row))
        Assert.Contains("[lin]Haus ", act.mVF.VEntry2(row))
    End Sub

    <Fact>
    Public Sub LooksUpInFolderFiles()
        Dim act As clsAct = NewVF("PartGFind")
        Dim frm As frmDict = Dict(act)
        ' The own input tab enters what was typed, when the search found nothing.
        Search(frm, "Yak")
        frm.tabEnterToVoc.SelectedTab = frm.tpgEnterToVocInput
        frm.txtEnterLang1.Text = "zebra"
        frm.txtEnterLang2.Text = "Zebra"
        frm.cmdEnterToVoc.PerformClick()
        frm.Close()
        frm = Dict(act)
        CheckOnly(frm, "PartGFind")
        Assert.Matches("^zebra\|\(•.PartGFind ENG -> DEU\)", Search(frm, "zebra"))
        Assert.Contains("Zebra", frm.rtfText_2.Text)
        ' A word the file lacks gives only its nearest entry, marked as approximate.
        Assert.StartsWith("-----  zebra", Search(frm, "Apfel"))
        frm.Close()
    End Sub

    ''' <summary>
    ''' The bisection over the sorted SGML file: first, middle and last entries, entities, the
    ''' ignored hyphen, and case when the search is case-sensitive.
    ''' </summary>
    <Theory>
    <InlineData("Apfel", False, True)>
    <InlineData("Wasser", False, True)>
    <InlineData("mädchen", False, True)>
    <InlineData("Ap-fel", False, True)>
    <InlineData("apfel", True, False)>
    <InlineData("Aal", False, False)>
    <InlineData("Zoo", False, False)>
    Public Sub DictionaryFileIsSearchedByBisection(ByVal vstrWord As String, ByVal vblnCase As Boolean, ByVal vblnFound As Boolean)
        ProgramFixture.Start()
        Dim res As clsDictSearchResults = frmDict.SearchDict(gInstallInfo.PathInstalled(clsFile.menuFolder.Data_Dic), "Euro_DEU_ENG_Demo.sgml", clsDicts.menuDataType.SGML, vstrWord, vblnCase)
        Assert.Equal(vblnFound, res.mResult(0).mblnPreciseMatch)
    End Sub

End Class
