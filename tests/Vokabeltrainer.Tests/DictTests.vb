Imports Xunit
Imports Vokabeltrainer

''' <summary>
''' The dictionary window prepared as CallShow prepares it (without its modal
''' loop), shown, searched and entered through its own buttons.
''' </summary>
Public Class DictTests
    Implements IDisposable

    ' The files a test made; they are deleted after it, so the Demo folder keeps no test files.
    Private Shared mstrMadePathFile As New List(Of String)

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each strPathFile As String In mstrMadePathFile
            SecureKill(strPathFile)
        Next
        mstrMadePathFile.Clear()
        If gfrmFrame IsNot Nothing Then gfrmFrame.RefreshFileDir(True)
    End Sub

    Private Shared Function Dict(ByVal vAct As clsAct, Optional ByVal vstrFolder As String = "Demo") As frmDict
        ' As under Application.Run: the index worker reports its end on this thread.
        System.Threading.SynchronizationContext.SetSynchronizationContext(New System.Windows.Forms.WindowsFormsSynchronizationContext())
        Dim frm As frmDict = Vokabeltrainer.My.MyProject.Forms.frmDict
        frm.CallShow(vAct, vstrFolder, False, True, True)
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
    Private Shared Function NewVF(ByVal vstrName As String, Optional ByVal vstrFolder As String = "Demo") As clsAct
        ProgramFixture.LoginNewUser("gd")
        Dim strPathFile As String = PathAndFile(gInstallInfo.PathCommonVoc(vstrFolder), WithSuffixVTCur(vstrName))
        CreateDirTree(PathOf(strPathFile), False)
        SecureKill(strPathFile)
        mstrMadePathFile.Add(strPathFile)
        Dim act As New clsAct(gUser, clsFile.menuLocation.Common, strPathFile, New clsLanguage(vstrFolder, gLangInfos), Nothing, WithSuffixVTCur(vstrName), New clsLanguage("Englisch", gLangInfos), New clsLanguage("Deutsch", gLangInfos), False, "", True)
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
        Assert.StartsWith("Mädchen|(Euro-WB Deutsch -> Englisch (Demo))", Search(frm, "Mädchen"))
        Assert.Matches("^Mädchen n ?girl", frm.rtfText_1.Text)
        ' A word the dictionary lacks gives only the nearest entry, marked as approximate.
        Assert.StartsWith("-----", Search(frm, "Qualle"))
        frm.Close()
    End Sub

    <Fact>
    Public Sub TakesDictionaryResultIntoFile()
        Dim act As clsAct = NewVF("DictTake")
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

    ''' <summary>
    ''' A new chapter typed for a file whose chapter table is a numeric selection table, which
    ''' takes no entry from here, leaves the chapter at "(unbestimmt)".
    ''' </summary>
    <Fact>
    Public Sub NewChapterForNumericChapterTableLeavesNone()
        Dim act As clsAct = NewVF("DictChapter")
        act.mVF.NewTable("Kapitel", genuFT.SelNum, clsVF.menuCatVis.Show, clsVF.menuCatVis.Show, True, act.mOpt)
        Dim frm As frmDict = Dict(act)
        FrameTests.Answering(Sub() frm.cboChapter.SelectedIndex = frm.cboChapter.Items.Count - 1, FrameTests.InputBoxAnswers("Kapitel 9"))
        Assert.Equal(0, frm.cboChapter.SelectedIndex)
        frm.Close()
    End Sub

    ' A taken entry gets gaps guessed in its phrases; a key word right after a style tag
    ' gets its gap as well as the same word elsewhere.
    <Fact>
    Public Sub GapIsGuessedForKeyWordAfterStyleTag()
        Dim act As clsAct = NewVF("DictGap")
        Dim vEntry As New clsVEntry(1)
        vEntry.BuildAddWrd(clsVLin.menuType.Normal, "", "house")
        vEntry.BuildAddPhr(clsVLin.menuType.Normal, "", "my [sty 1]house is your house")
        vEntry.GuessGaps(act.mVF, New String() {"house"}, clsZGapGuessing.menuCertainty.High)
        Assert.Equal("my [sty 1][gap0]house[/gap] is your [gap1]house[/gap]", vEntry.mVLin(1).mstrText)
    End Sub

    ' An entry that cannot be written (here the destination holds no file), typed or taken from
    ' an SGML dictionary, is told with the program's error message, not dropped without a word.
    <Fact>
    Public Sub EntryThatCannotBeWrittenIsReported()
        ProgramFixture.LoginNewUser("gd")
        Dim sgml As New clsDictEntrySGML
        sgml.GetFromSGML("", "<entry><lemma.grp><lemma>bank</lemma></lemma.grp><sense.grp><sense.a.grp><trans>Bank</trans></sense.a.grp></sense.grp></entry>", clsDicts.menuDataType.SGML)
        For Each enter As Action(Of clsDictNewEntry) In {Sub(n) Call New clsDictEntryInput("zebra", "Zebra").EnterToVoc(New clsDictOpt, n, New clsAct(gUser), gUser),
                                                        Sub(n) sgml.EnterToVoc(Nothing, New clsDictOpt, n, New clsAct(gUser), gUser)}
            Dim newEntry As New clsDictNewEntry(Nothing)
            Dim strTexts As New List(Of String)
            ProgramFixture.ClosingMessages(Function()
                                               enter(newEntry)
                                               Return True
                                           End Function, strTexts)
            Assert.False(newEntry.mblnEntryAddedToVF)
            Assert.Single(strTexts)
        Next
    End Sub

    ' Typed input that begins with a blank line still takes its first written line as the word.
    <Fact>
    Public Sub TypedInputAfterBlankLineKeepsItsWord()
        Dim act As clsAct = NewVF("DictBlank")
        Dim frm As frmDict = Dict(act)
        Search(frm, "Yak")
        frm.tabEnterToVoc.SelectedTab = frm.tpgEnterToVocInput
        frm.txtEnterLang1.Text = vbCrLf & "zebra" & vbCrLf & "the zebra runs"
        frm.txtEnterLang2.Text = "Zebra"
        frm.cmdEnterToVoc.PerformClick()
        frm.Close()
        Assert.Contains("[wrd]" & vbCrLf & "  [lin]zebra[/lin]", act.mVF(act.mVF.mdtabVoc.Rows(0)))
    End Sub

    <Fact>
    Public Sub LooksUpInFolderFiles()
        Dim act As clsAct = NewVF("DictFind")
        Dim frm As frmDict = Dict(act)
        ' The own input tab enters what was typed, when the search found nothing.
        Search(frm, "Yak")
        frm.tabEnterToVoc.SelectedTab = frm.tpgEnterToVocInput
        frm.txtEnterLang1.Text = "zebra"
        frm.txtEnterLang2.Text = "Zebra"
        frm.cmdEnterToVoc.PerformClick()
        frm.Close()
        ' The hit of one file of the folder is taken into another file, once.
        Dim actDest As clsAct = NewVF("DictCopy")
        frm = Dict(actDest)
        CheckOnly(frm, "DictFind")
        Assert.Matches("^zebra\|\(•.DictFind ENG -> DEU\)", Search(frm, "zebra"))
        Assert.Contains("Zebra", frm.rtfText_2.Text)
        frm.cmdEnterToVoc.PerformClick()
        frm.cmdEnterToVoc.PerformClick()
        Assert.Contains("bereits vorhanden", frm.lblEnterID.Text)
        ' A word the file lacks gives only its nearest entry, marked as approximate.
        Assert.StartsWith("-----  zebra", Search(frm, "Apfel"))
        frm.Close()
        Assert.Equal(1, actDest.mVF.mdtabVoc.Rows.Count)
        Assert.Contains("[lin]Zebra[/lin]", actDest.mVF.VEntry2(actDest.mVF.mdtabVoc.Rows(0)))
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

    ''' <summary>
    ''' The program's two other dictionary formats, written here under names the program lists:
    ''' XML (searched through an index it builds) and LFG (searched like SGML).
    ''' </summary>
    <Theory>
    <InlineData("TW_DEU_ENG_Demo.xml", "<dict>|<entry><lemma>Buch</lemma><normal> book</normal></entry>|<entry><lemma>Tisch</lemma><normal> table</normal></entry>|</dict>", "Taschenwörterbuch", "Tisch", "table")>
    <InlineData("FachK-Wi_DEU_ENG_Demo.lfg", "<!-- sample -->|<DE id=1><FG>Bilanz</FG><SG><TR>balance sheet</TR></SG></DE>|<DE id=2><FG>Kosten</FG><SG><TR>costs</TR><TR>expenses</TR></SG></DE>|<DE id=3><FG>Umsatz</FG><SG><TR>turnover</TR></SG></DE>", "Fachwörterbuch", "Kosten", "costs")>
    <InlineData("FachK-Wi_DEU_ENG_Demo.lfg", "<!-- sample -->|<DE id=1><FG>Kosten</FG><SG><TR>costs</TR><TR>expenses</TR><TRSUB>charges</TRSUB></SG></DE>", "Fachwörterbuch", "Kosten", "[lin][sep], [/sep]expenses")>
    <InlineData("FachK-Wi_DEU_ENG_Demo.lfg", "<!-- sample -->|<DE id=1><FG>Bilanz</FG><SG><TR>balance sheet</TR></SG></DE>|<DE id=2><FG>Lambda</FG><SG><TR>&lambda;</TR></SG></DE>|<DE id=3><FG>Umsatz</FG><SG><TR>turnover</TR></SG></DE>", "Fachwörterbuch", "Lambda", "λ")>
    Public Sub LooksUpInXmlAndLfgDictionaries(ByVal vstrFile As String, ByVal vstrLines As String, ByVal vstrName As String, ByVal vstrWord As String, ByVal vstrTrans As String)
        Dim act As clsAct = NewVF("DictFormats")
        Dim strPathFile As String = PathAndFile(gInstallInfo.PathInstalled(clsFile.menuFolder.Data_Dic), vstrFile)
        System.IO.File.WriteAllText(strPathFile, vstrLines.Replace("|", vbCrLf) & vbCrLf, System.Text.Encoding.ASCII)
        Try
            Dim frm As frmDict = Dict(act)
            CheckOnly(frm, vstrName)
            Assert.StartsWith(vstrWord & "|", Search(frm, vstrWord))
            frm.cmdEnterToVoc.PerformClick()
            frm.Close()
            Assert.Contains(vstrTrans & "[/lin]", act.mVF(act.mVF.mdtabVoc.Rows(0)))
        Finally
            System.IO.File.Delete(strPathFile)
        End Try
    End Sub

    ''' <summary>
    ''' An SGML entry with sub-groups is taken in per sub-group, and the first entry gets the
    ''' translations of the first sub-group.
    ''' </summary>
    <Fact>
    Public Sub SgmlSubGroupsKeepTheirTranslations()
        Dim act As clsAct = NewVF("DictSgmlGroups")
        Dim strPathFile As String = PathAndFile(gInstallInfo.PathInstalled(clsFile.menuFolder.Data_Dic), "Euro_ENG_DEU_Demo.sgml")
        System.IO.File.WriteAllText(strPathFile, "<!-- sample -->" & vbCrLf & "<entry><lemma.grp><lemma>bank</lemma> <pos>n</pos></lemma.grp> <sense.grp><sense.a.grp><trans>Bank</trans></sense.a.grp><sense.a.grp><trans>Ufer</trans></sense.a.grp></sense.grp></entry>" & vbCrLf, System.Text.Encoding.ASCII)
        Try
            Dim frm As frmDict = Dict(act)
            CheckOnly(frm, "Eurowörterbuch Englisch -> Deutsch")
            Search(frm, "bank")
            frm.cmdEnterToVoc.PerformClick()
            frm.Close()
            Assert.Contains("[lin]Bank[/lin]", act.mVF.VEntry2(act.mVF.mdtabVoc.Rows(0)))
        Finally
            System.IO.File.Delete(strPathFile)
        End Try
    End Sub

    ''' <summary>
    ''' The list of a folder comes in its saved order, each file an entry of its own.
    ''' </summary>
    <Fact>
    Public Sub DictionaryListKeepsSavedOrder()
        Dim strNames() As String = {"DictOrderD", "DictOrderC", "DictOrderB", "DictOrderA"}
        For Each strName As String In strNames
            NewVF(strName, "DictOrder")
        Next
        Dim strPrefix As String = ChrW(160) & clsFile.Prefix(clsFile.menuLocation.Common)
        gWinOpt.mstrDictFileSort = ChrW(1) & "DICTORDER" & ChrW(0) & strPrefix & String.Join(ChrW(0) & strPrefix, strNames) & ChrW(0) & ChrW(1)
        Dim frm As frmDict = Dict(Nothing, "DictOrder")
        Dim strItems As New List(Of String)
        For Each obj As Object In frm.lstDict.Items
            strItems.Add(Mid(obj.ToString(), Len(strPrefix) + 1))
        Next
        frm.Close()
        Assert.Equal(strNames, strItems)
    End Sub

End Class
