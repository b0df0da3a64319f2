Imports System.Windows.Forms
Imports Xunit
Imports Vokabeltrainer

''' <summary>
''' Vocabulary files made, edited and selected the way the program joins it: a new file as
''' frmFileInfo makes it, the editor opened from the frame, the chapter
''' selection of uctFilter.
''' </summary>
Public Class FileTests
    Implements IDisposable

    Private mstrFiles As New List(Of String)

    ''' <summary>The files a test made are deleted, so the other parts' tests do not find them.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        For Each strFile As String In mstrFiles
            If IO.File.Exists(strFile) Then IO.File.Delete(strFile)
        Next
    End Sub

    ''' <summary>
    ''' A new, empty Englisch-Deutsch file with the folder "Englisch" entered, as frmFileInfo's OK
    ''' creates it; the frame holds it as its open file.
    ''' </summary>
    Friend Function NewFile(ByVal vstrName As String) As clsAct
        ProgramFixture.LoginNewUser("pc")
        ' The demo edition keeps new files in its demo folder, whatever folder was entered, as
        ' frmFileInfo does.
        Dim folder As New clsLanguage("Englisch", gLangInfos)
        Dim strPath As String = PathAndPath(gInstallInfo.Path(clsFile.menuLocation.Common, clsFile.menuFolder.Voc, gUser), gstrDemoFolder)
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

    ' A save that fails (here of a file object that never held a file) is told with the
    ' program's error message, and nothing is written.
    <Fact>
    Public Sub FailedSaveIsReported()
        ProgramFixture.LoginNewUser("pc")
        Dim strFile As String = PathAndFile(gUser.TempPath, WithSuffixVTCur("Files NoSave"))
        mstrFiles.Add(strFile)
        Dim strTexts As New List(Of String)
        ProgramFixture.ClosingMessages(Function()
                                           Call New clsVF().SaveFile(clsFile.menuLocation.Personal, strFile, gUser)
                                           Return True
                                       End Function, strTexts)
        Assert.Single(strTexts)
        Assert.False(IO.File.Exists(strFile))
    End Sub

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
                Dim act As clsAct = NewFile("Files Edit")
                ' The act holds the folder and the path where the demo saved the file.
                Assert.Equal(gstrDemoFolder, act.mstrFolder)
                Assert.Equal(gInstallInfo.PathCommonVoc(gstrDemoFolder), act.mstrPath)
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
        Dim act As clsAct = NewFile("Files Select")
        gfrmFrame.mmuEditVoc_Click(Nothing, Nothing)
        frmDBEdit.AddEntry(False, False)
        frmDBEdit.AddEntry(False, False)
        gWinOpt.mblnEditDelEmptyEntries = False
        frmDBEdit.mmuOK_Click(Nothing, Nothing)
        ' The selection screen's chapter tree, as uctFilter builds it: "alles" selects every
        ' chapter, "nichts" none; the selection then holds that many entries.
        Dim cd As New clsChapDirs(clsChapDirs.menuDirType.ChapDir, New Windows.Forms.PictureBox, New Windows.Forms.VScrollBar)
        cd.Create(0, 100, 0, 9999, 0, 999, False, False, act.mVF, act, gUser.mTrainResults, gWinOpt, clsChapDirs.menuGroupByTut.None, True, clsChapDirs.menuPreSelect.LastOpenLastSelected)
        cd.blnMade = True
        Dim sel As New clsSelection
        cd.SelectAll(True)
        cd.Apply(act.mVF, sel)
        Assert.Equal(3, sel.Count)
        cd.SelectAll(False)
        cd.Apply(act.mVF, sel)
        Assert.Equal(0, sel.Count)
    End Sub

    ' A flag of the second flag set is read with that set's own base name, so its language
    ' is found.
    <Fact>
    Public Sub SecondFlagSetFindsItsLanguage()
        ProgramFixture.Start()
        Dim strPath As String = gInstallInfo.Path(clsFile.menuLocation.Common, clsFile.menuFolder.Data_Pic, Nothing)
        CreateDirTree(strPath, False)
        Dim strFile As String = PathAndFile(strPath, "DirFlag2_deu.bmp")
        mstrFiles.Add(strFile)
        Using bmp As New Drawing.Bitmap(4, 4)
            bmp.Save(strFile, Drawing.Imaging.ImageFormat.Bmp)
        End Using
        Dim flags As New clsChapDirFlags(clsFile.menuType.DirFlag2_)
        Assert.NotNull(flags.Flag(New clsISOLang("deu")))
    End Sub

    ''' <summary>Types the text into the grid's cell as its user does: the cell made current and its edit begun.</summary>
    Private Shared Sub TypeIntoCell(ByVal vdgv As DataGridView, ByVal vstrColumn As String, ByVal vintRow As Integer, ByVal vstrText As String)
        vdgv.CurrentCell = vdgv(vstrColumn, vintRow)
        vdgv.BeginEdit(True)
        vdgv.EditingControl.Text = vstrText
    End Sub

    ''' <summary>
    ''' A word typed into a cell of the editor's table page is saved by OK, and a row is
    ''' written with its own edit only: after an edit of row 2 that was pushed but not validated,
    ''' the Eingabe page moves to entry 3, whose edit then keeps its own German word.
    ''' </summary>
    <Fact>
    Public Sub EditorTableCellEditIsSaved()
        Dim sel As clsSelection = Nothing
        Dim act As clsAct = PrintTests.NewAct(Me, "Files Grid", sel)
        ProgramFixture.ClosingMessages(Function()
                                           gfrmFrame.mmuEditVoc_Click(Nothing, Nothing)
                                           frmDBEdit.tabEdit.SelectedTab = frmDBEdit.tpgTable
                                           Dim dgv As DataGridView = frmDBEdit.dgvVoc
                                           TypeIntoCell(dgv, "Englisch", 0, "Wolf")
                                           TypeIntoCell(dgv, "Englisch", 1, "kitten")
                                           dgv.EndEdit()
                                           frmDBEdit.tabEdit.SelectedTab = frmDBEdit.tpgEntry
                                           dgv.CurrentCell = dgv("Englisch", 2)
                                           frmDBEdit.tabEdit.SelectedTab = frmDBEdit.tpgTable
                                           TypeIntoCell(dgv, "Englisch", 2, "eagle")
                                           dgv.CurrentCell = dgv("Englisch", 0)
                                           frmDBEdit.mmuOK_Click(Nothing, Nothing)
                                           Return True
                                       End Function)
        Dim vf As clsVF = Reopen(act)
        Assert.Contains("[lin]Wolf[/lin]", vf.VEntry(1, vf.mdtabVoc.Rows(0)))
        Assert.Contains("[lin]eagle[/lin]", vf.VEntry(1, vf.mdtabVoc.Rows(2)))
        Assert.Contains("[lin]Pferd[/lin]", vf.VEntry(2, vf.mdtabVoc.Rows(2)))
    End Sub

    ''' <summary>
    ''' The chapter table on the editor's table page: a chapter typed into the category
    ''' grid's new row gets the next Nr, and an entry is assigned to it in the entry grid.
    ''' </summary>
    <Fact>
    Public Sub EditorChapterTableTakesChapterAndAssignment()
        Dim sel As clsSelection = Nothing
        Dim act As clsAct = PrintTests.NewAct(Me, "Files Chapters", sel)
        act.mVF.NewTable("Lektion", genuFT.SelRef, clsVF.menuCatVis.Show, clsVF.menuCatVis.Show, True, act.mOpt)
        act.mVF.NewTableEntries("Lektion", "Lektion 1")
        ProgramFixture.ClosingMessages(Function()
                                           gfrmFrame.mmuEditVoc_Click(Nothing, Nothing)
                                           frmDBEdit.tabEdit.SelectedTab = frmDBEdit.tpgTable
                                           Dim dgc As DataGridView = frmDBEdit.dgvCat_1
                                           TypeIntoCell(dgc, "Lektion", 1, "Lektion 2")
                                           dgc.CurrentCell = dgc("Lektion", 0)
                                           Dim dgv As DataGridView = frmDBEdit.dgvVoc
                                           TypeIntoCell(dgv, "Lektion_Nr", 2, "2")
                                           dgv.CurrentCell = dgv("Englisch", 0)
                                           frmDBEdit.mmuOK_Click(Nothing, Nothing)
                                           Return True
                                       End Function)
        Dim vf As clsVF = Reopen(act)
        Assert.Equal("Lektion 2", vf.mdset.Tables("Lektion").Rows.Find(2)("Lektion"))
        Assert.Equal(2, vf.mdtabVoc.Rows(2)("Lektion_Nr"))
    End Sub

    ''' <summary>
    ''' A chapter chosen from the entry table's drop-down column is shown by its name and saved;
    ''' a drop-down cell entered and left without a choice keeps its entry's chapter.
    ''' </summary>
    <Fact>
    Public Sub EditorChapterDropDownTakesChapter()
        Dim sel As clsSelection = Nothing
        Dim act As clsAct = PrintTests.NewAct(Me, "Files DropDown", sel)
        act.mVF.NewTable("Lektion", genuFT.SelRef, clsVF.menuCatVis.Show, clsVF.menuCatVis.Show, True, act.mOpt)
        act.mVF.NewTableEntries("Lektion", "Lektion 1|Lektion 2")
        Dim strShown As String = ""
        ProgramFixture.ClosingMessages(Function()
                                           gfrmFrame.mmuEditVoc_Click(Nothing, Nothing)
                                           frmDBEdit.tabEdit.SelectedTab = frmDBEdit.tpgTable
                                           Dim dgv As DataGridView = frmDBEdit.dgvVoc
                                           dgv.CurrentCell = dgv("Lektion", 1)
                                           dgv.BeginEdit(True)
                                           DirectCast(dgv.EditingControl, ComboBox).SelectedIndex = 1
                                           dgv.CurrentCell = dgv("Lektion", 2)
                                           dgv.BeginEdit(True)
                                           dgv.CurrentCell = dgv("Englisch", 0)
                                           strShown = CStr(dgv("Lektion", 1).FormattedValue)
                                           frmDBEdit.mmuOK_Click(Nothing, Nothing)
                                           Return True
                                       End Function)
        Assert.Equal("Lektion 2", strShown)
        Dim vf As clsVF = Reopen(act)
        Assert.Equal(2, ObjInt(vf.mdtabVoc.Rows(1)("Lektion_Nr")))
        Assert.Equal(0, ObjInt(vf.mdtabVoc.Rows(2)("Lektion_Nr")))
    End Sub

    ''' <summary>
    ''' A message box that the dialog of Zusatzkategorien › Bearbeiten showed (as its Übernehmen
    ''' asks) is disposed when the dialog has closed, so that no finalizer lays the dialog out later
    ''' (under Mono the box stays owned by the dialog).
    ''' </summary>
    <Fact>
    Public Sub EditorCategoryDialogKeepsNoMessageBox()
        Dim sel As clsSelection = Nothing
        Dim act As clsAct = PrintTests.NewAct(Me, "Files CatEdit", sel)
        act.mVF.NewTable("Lektion", genuFT.SelRef, clsVF.menuCatVis.Show, clsVF.menuCatVis.Show, True, act.mOpt)
        act.mVF.NewTableEntries("Lektion", "Lektion 1")
        Dim frmDialog As Form = Nothing
        ProgramFixture.ClosingMessages(Function()
                                           gfrmFrame.mmuEditVoc_Click(Nothing, Nothing)
                                           Return True
                                       End Function)
        Assert.Equal(1, Answering(Sub() frmDBEdit.mmuCatEdit_Click(Nothing, Nothing),
                                  Sub(f)
                                      frmDialog = f
                                      MsgBoxNormal("?", MsgBoxStyle.YesNoCancel)
                                      DirectCast(f, frmDBCat).cmdOK.PerformClick()
                                  End Sub))
        Assert.Empty(frmDialog.OwnedForms)
        frmDBEdit.mmuOK_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' A name cleared in the dialog of Zusatzkategorien › Bearbeiten marks the category as changed,
    ''' so that its Übernehmen appears and the edit can be written.
    ''' </summary>
    <Fact>
    Public Sub EditorCategoryDialogOffersWriteForClearedName()
        Dim sel As clsSelection = Nothing
        Dim act As clsAct = PrintTests.NewAct(Me, "Files CatClear", sel)
        act.mVF.NewTable("Lektion", genuFT.SelRef, clsVF.menuCatVis.Show, clsVF.menuCatVis.Show, True, act.mOpt)
        act.mVF.NewTableEntries("Lektion", "Lektion 1|Lektion 2")
        ProgramFixture.ClosingMessages(Function()
                                           gfrmFrame.mmuEditVoc_Click(Nothing, Nothing)
                                           Return True
                                       End Function)
        Dim blnWrite As Boolean = False
        Answering(Sub() frmDBEdit.mmuCatEdit_Click(Nothing, Nothing),
                  Sub(f)
                      Dim dgv As DataGridView = DirectCast(f, frmDBCat).dgvCat
                      dgv.CurrentCell = dgv("Name", 1)
                      dgv.CurrentCell.Value = ""
                      blnWrite = DirectCast(f, frmDBCat).cmdWrite.Visible
                      f.Hide() : f.DialogResult = DialogResult.Cancel
                  End Sub)
        Assert.True(blnWrite)
        frmDBEdit.mmuOK_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' A category write that fails (a row's source names an ID above the table's highest, a
    ''' data error) is told with the program's error message, and the table is left as it was.
    ''' </summary>
    <Fact>
    Public Sub EditorCategoryWriteThatFailsIsReported()
        Dim sel As clsSelection = Nothing
        Dim act As clsAct = PrintTests.NewAct(Me, "Files CatFail", sel)
        act.mVF.NewTable("Lektion", genuFT.SelRef, clsVF.menuCatVis.Show, clsVF.menuCatVis.Show, True, act.mOpt)
        act.mVF.NewTableEntries("Lektion", "Lektion 1|Lektion 2")
        ProgramFixture.ClosingMessages(Function()
                                           gfrmFrame.mmuEditVoc_Click(Nothing, Nothing)
                                           Return True
                                       End Function)
        Assert.Equal(1, Answering(Sub() frmDBEdit.mmuCatEdit_Click(Nothing, Nothing),
                                  Sub(f)
                                      DirectCast(f, frmDBCat).dgvCat("Source", 0).Value = "99/1/"
                                      GetType(frmDBCat).GetMethod("WriteCat", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, Nothing)
                                      f.Hide() : f.DialogResult = DialogResult.Cancel
                                  End Sub))
        Assert.Equal(2, act.mVF.mdset.Tables("Lektion").Rows.Count)
        frmDBEdit.mmuOK_Click(Nothing, Nothing)
    End Sub

    ''' <summary>A formatted paste leaves the caret after the pasted text: "Maus" pasted, then "efalle" typed.</summary>
    <Fact>
    Public Sub FormattedPasteLeavesCaretAfterText()
        Using rtfSource As New RichTextBox With {.Text = "Maus"}, rtf As New RichTextBox
            rtfSource.SelectAll()
            clsMonoProblem.RTF_SelectedRtf_set(rtf, rtfSource.SelectedRtf)
            rtf.SelectedText = "efalle"
            Assert.Equal("Mausefalle", rtf.Text)
        End Using
    End Sub

    ''' <summary>
    ''' A criterion typed into the editor's Datenbankauswahl is counted at once and selects:
    ''' English "c*" leaves one of the five entries.
    ''' </summary>
    <Fact>
    Public Sub EditorCriterionIsCountedAndSelects()
        Dim sel As clsSelection = Nothing
        Dim act As clsAct = PrintTests.NewAct(Me, "Files Criteria", sel)
        Dim strCount As String = ""
        ProgramFixture.ClosingMessages(Function()
                                           gfrmFrame.mmuEditVoc_Click(Nothing, Nothing)
                                           Return True
                                       End Function)
        Answering(Sub() frmDBEdit.mmuFilter_Click(Nothing, Nothing),
                  Sub(f)
                      Dim flt As uctFilter = frmFilterModal(False)
                      flt.cmdCrit.PerformClick()
                      Dim dgv As DataGridView = flt.dgvFilter
                      TypeIntoCell(dgv, "OldValue", 7, "c*")
                      dgv.CurrentCell = dgv("OldValue", 0)
                      strCount = flt.lblSel.Text
                      flt.cmdOK.PerformClick()
                  End Sub)
        Assert.Equal("1", strCount)
        Assert.Equal(2, frmDBEdit.dgvVoc.RowCount)
        ' The filter is switched off again: its option is copied into the user's defaults for new files.
        frmDBEdit.chkApplyFilter.Checked = False
        frmDBEdit.mmuOK_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' The import that uctTextFile starts, with its default layout "[lang 1]<TAB>[lang 2]<ENTER>",
    ''' on a text whose lines end in LF (as on Linux) or CR LF, and on an empty text, which adds nothing.
    ''' </summary>
    <Fact>
    Public Sub TextImportReadsLinesEndingInLfOrCrLf()
        Dim act As clsAct = NewFile("Files Import")
        gNotify.TextFile_mblnImport = True
        frmTextFile.CallShow(act, False)
        Dim fields As clsTextFileFields = TextFileFields()
        Assert.Equal(genuVFOpenError.None, act.SetWriteAccess())
        For Each strText As String In New String() {"cat" & vbTab & "Katze" & vbLf & "horse" & vbTab & "Pferd" & vbLf,
                                                    "cow" & vbTab & "Kuh" & vbCrLf & "bird" & vbTab & "Vogel" & vbCrLf, ""}
            Dim imp As New clsTextImport
            Assert.Null(imp.GetFromFrm(frmTextFile, act, fields, New clsSelection))
            imp.SetSourceString(strText)
            imp.Start()
        Next
        act.mVF.CalcNVoc()
        Assert.Equal(4, act.mVF.mintNVoc)
        Assert.Equal("Pferd", CStr(act.mVF.mdtabVoc.Rows(1)("Deutsch")))
    End Sub

    ''' <summary>
    ''' The same import with add texts read: a line whose foreign keyword is only an add text in
    ''' brackets is imported with the others, and the import does not fail.
    ''' </summary>
    <Fact>
    Public Sub TextImportReadsAWordThatIsOnlyAnAddText()
        Dim act As clsAct = NewFile("Files Import Add")
        gNotify.TextFile_mblnImport = True
        frmTextFile.CallShow(act, False)
        Assert.Equal(genuVFOpenError.None, act.SetWriteAccess())
        frmTextFile.chkShowAddAdd.Checked = True
        Try
            Dim imp As New clsTextImport
            Assert.Null(imp.GetFromFrm(frmTextFile, act, TextFileFields(), New clsSelection))
            imp.SetSourceString("cat" & vbTab & "Katze" & vbLf & " (small)" & vbTab & "klein" & vbLf)
            Assert.NotNull(imp.Start())
        Finally
            frmTextFile.chkShowAddAdd.Checked = False
        End Try
        act.mVF.CalcNVoc()
        Assert.Equal(2, act.mVF.mintNVoc)
    End Sub

    ''' <summary>
    ''' The Info sheet of the Excel import, as clsExcel.Import hands it on for a new file: each
    ''' language gets the prefixes of its own key.
    ''' </summary>
    <Fact>
    Public Sub ExcelInfoSheetSetsThePrefixesOfEachLanguage()
        ProgramFixture.LoginNewUser("pc")
        Dim cols As New clsExcelVocColumns
        cols.mdtabInfo = New DataTable
        cols.mdcolInfoKey = cols.mdtabInfo.Columns.Add("(KEY)")
        cols.mdcolInfoValue = cols.mdtabInfo.Columns.Add("(VALUE)")
        For Each astr As String() In {New String() {"File", "Files Excel"}, New String() {"Folder", "Englisch"}, New String() {"TargetGroup", "Deutsch"},
                                      New String() {"Language1", "Englisch"}, New String() {"Language2", "Deutsch"},
                                      New String() {"PrefixesLanguage1", "to;a"}, New String() {"PrefixesLanguage2", "der;die"}}
            cols.mdtabInfo.Rows.Add(astr)
        Next
        Dim vf As New clsVF
        Dim strFile As String = gUser.NewTempPathFile(gstrSUFFIX_VT(genuVersion.V5))
        mstrFiles.Add(strFile)
        cols.ImportInfo(vf, strFile, New clsToolsLog, New clsExcelOpt(True, True, False, True, True, True, clsVF.menuSpecialSettings.None, Nothing), "", gLangInfos)
        Assert.Equal("to;a", vf.PrefixesLang1)
        Assert.Equal("der;die", vf.PrefixesLang2)
    End Sub

    Private Shared Function TextFileFields() As clsTextFileFields
        Return DirectCast(GetType(uctTextFile).GetField("mFields", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(frmTextFile), clsTextFileFields)
    End Function

    ''' <summary>The export that uctTextFile starts with its default layout writes one line per entry.</summary>
    <Fact>
    Public Sub TextExportWritesOneLinePerEntry()
        Dim sel As clsSelection = Nothing
        Dim act As clsAct = PrintTests.NewAct(Me, "Files Export", sel)
        gNotify.TextFile_mblnImport = False
        frmTextFile.CallShow(act, False)
        Dim exp As New clsTextExport
        Assert.Null(exp.GetFromFrm(frmTextFile, act, TextFileFields(), sel))
        Dim strFile As String = act.PathFile & ".txt"
        mstrFiles.Add(strFile)
        exp.SetDest(clsTextExport.menuExportDest.File, clsTextExport.menuDestFormat.PlainText, strFile)
        exp.Start()
        Dim strLines() As String = IO.File.ReadAllLines(strFile)
        Assert.Equal(5, strLines.Length)
        Assert.Equal("cat" & vbTab & "Katze", strLines(1))
    End Sub

    ''' <summary>
    ''' Runs vact while a timer closes the message boxes that it opens (their count is returned)
    ''' and hands each other dialog that it shows once to vanswer, as its user would answer it.
    ''' </summary>
    Private Shared Function Answering(ByVal vact As Action, Optional ByVal vanswer As Action(Of Form) = Nothing) As Integer
        Dim intMsg As Integer = 0
        Dim ticks As New Dictionary(Of Form, Integer)
        Using tmr As New Timer With {.Interval = 100}
            AddHandler tmr.Tick, Sub()
                                     For Each frm As Form In Application.OpenForms.Cast(Of Form).ToArray
                                         If frm.GetType.Name = "MessageBoxForm" Then
                                             frm.Close() : intMsg += 1
                                         ElseIf frm.Visible AndAlso frm.Modal Then
                                             ' A dialog left open is ended after three seconds, so that no test hangs.
                                             If Not ticks.ContainsKey(frm) AndAlso vanswer IsNot Nothing Then frm.BeginInvoke(vanswer, frm)
                                             ticks(frm) = If(ticks.ContainsKey(frm), ticks(frm), 0) + 1
                                             If ticks(frm) > 30 Then frm.Hide() : frm.DialogResult = DialogResult.Cancel
                                         End If
                                     Next
                                 End Sub
            tmr.Start()
            vact()
        End Using
        Return intMsg
    End Function

    ''' <summary>
    ''' A bookmark set on the entry shown in the editor (Lesezeichen › Setzen) is reached by the
    ''' jumps from another entry and, as the only one, from itself without a message.
    ''' </summary>
    <Fact>
    Public Sub BookmarkIsSetAndJumpedTo()
        Dim act As clsAct = NewFile("Files Book")
        gfrmFrame.mmuEditVoc_Click(Nothing, Nothing)
        frmDBEdit.AddEntry(False, False)
        frmDBEdit.AddEntry(False, False)
        Dim dgv As DataGridView = frmDBEdit.dgvVoc
        Dim intCol As Integer = dgv.CurrentCell.ColumnIndex
        frmDBEdit.tabEdit.SelectedTab = frmDBEdit.tpgTable
        dgv.CurrentCell = dgv.Rows(2).Cells(intCol)
        frmDBEdit.mmuBookSet_Click(Nothing, Nothing)
        Assert.True(ObjBln(dgv.Rows(2).Cells("User_Book").Value, False, False))
        dgv.CurrentCell = dgv.Rows(0).Cells(intCol)
        Assert.Equal(0, Answering(Sub() frmDBEdit.mmuBookNext_Click(Nothing, Nothing)))
        Assert.Equal(2, dgv.CurrentCell.RowIndex)
        Assert.Equal(0, Answering(Sub() frmDBEdit.mmuBookPrev_Click(Nothing, Nothing)))
        Assert.Equal(2, dgv.CurrentCell.RowIndex)
        frmDBEdit.mmuOK_Click(Nothing, Nothing)
    End Sub

    ''' <summary>A name given in Bearbeiten › Einstellungen and saved by OK comes back on reopening.</summary>
    <Fact>
    Public Sub FileSettingIsSavedAndComesBack()
        Dim act As clsAct = NewFile("Files Settings")
        Answering(Sub() gfrmFrame.mmuFileInfo_Click(Nothing, Nothing),
                  Sub(f)
                      DirectCast(f, frmFileInfo).txtLangCaption_1.Text = "Vokabel"
                      DirectCast(f, frmFileInfo).cmdOK.PerformClick()
                  End Sub)
        Assert.Equal("Vokabel", Reopen(act).Lang(1).Caption)
        Dim strShown As String = ""
        Answering(Sub() gfrmFrame.mmuFileInfo_Click(Nothing, Nothing),
                  Sub(f)
                      strShown = DirectCast(f, frmFileInfo).txtLangCaption_1.Text
                      DirectCast(f, frmFileInfo).cmdCancel.PerformClick()
                  End Sub)
        Assert.Equal("Vokabel", strShown)
    End Sub

    ''' <summary>
    ''' Vokabeldatei › Neu nach Vorlage: the open file closes and frmFileInfo, filled from it,
    ''' makes an empty file with its languages, which the frame then holds.
    ''' </summary>
    <Fact>
    Public Sub NewFileFromTemplateTakesItsLanguages()
        Dim sel As clsSelection = Nothing
        Dim act As clsAct = PrintTests.NewAct(Me, "Files Source", sel)
        Dim strPathFile As String = act.PathFile
        gUser.LoadLastAdd(act.meintLocation, act.mstrFolder, act.Name(False))
        Answering(Sub() gfrmFrame.mmuLoadLast_Click(gfrmFrame.mmuLoadLast_1, EventArgs.Empty))
        ' The new file's entry in the recent list opens it again.
        Assert.NotSame(act, gfrmFrame.mAct)
        Assert.Equal(strPathFile, gfrmFrame.mAct.PathFile)
        Answering(Sub() gfrmFrame.mmuFileNewCopy.PerformClick(),
                  Sub(f)
                      DirectCast(f, frmFileInfo).txtName.Text = "Files Copy"
                      DirectCast(f, frmFileInfo).cmdOK.PerformClick()
                  End Sub)
        Dim copy As clsAct = gfrmFrame.mAct
        mstrFiles.Add(copy.PathFile)
        Assert.Equal(WithSuffixVTCur("Files Copy"), FileOf(copy.PathFile))
        Dim vf As clsVF = Reopen(copy)
        Assert.Equal(0, vf.mintNVoc)
        Assert.Equal("Englisch", vf.Lang(1).Caption)
    End Sub

    ''' <summary>
    ''' Export into a new vocabulary file, behind the demo's refusal: uctExportDB's start and
    ''' frmExportDBInfo's start write the selected entries into it.
    ''' </summary>
    <Fact>
    Public Sub ExportIntoNewFileCopiesTheEntries()
        Dim sel As clsSelection = Nothing
        Dim act As clsAct = PrintTests.NewAct(Me, "Files ExpSrc", sel)
        Dim demo As clsAccess = gAccess
        gAccess = ProgramFixture.FullEdition()
        Try
            Dim strDest As String = PathAndFile(PathAndPath(gInstallInfo.Path(clsFile.menuLocation.Personal, clsFile.menuFolder.Voc, gUser), act.mstrFolder), WithSuffixVTCur("Files ExpDest"))
            mstrFiles.Add(strDest)
            ' The output frame is a dialog: the destination is given and the export started in it.
            Answering(Sub() gfrmFrame.mmuExportVF_Click(Nothing, Nothing),
                      Sub(f)
                          If TypeOf f Is frmExportDBInfo Then
                              DirectCast(f, frmExportDBInfo).cmdStart.PerformClick()
                              DirectCast(f, frmExportDBInfo).cmdOK.PerformClick()
                          Else
                              frmExportDB.chkNewFile.Checked = True
                              frmExportDB.optPrivate.Checked = True
                              frmExportDB.txtNewFile.Text = "Files ExpDest"
                              frmExportDB.StartExport(sel)
                              gfrmOutputFrame.mmuClose_Click(Nothing, Nothing)
                          End If
                      End Sub)
            Dim vf As New clsVF
            Assert.Equal(genuVFOpenError.None, vf.LoadFile(strDest, False, False, gUser))
            Assert.Equal(5, vf.mintNVoc)
        Finally
            gAccess = demo
        End Try
    End Sub

    ' The variants by swapping ("* A" and "* B" beside the file) are made of the entries
    ' whose words have a note (here the word in capitals), the note taking the word's place in A.
    <Fact>
    Public Sub SwapVariantsAreWrittenBesideTheFile()
        Dim sel As clsSelection = Nothing
        Dim act As clsAct = PrintTests.NewAct(Me, "Files Swap", sel)
        For Each drow As Data.DataRow In act.mVF.mdtabVoc.Rows
            Dim strWord As String = act.mVF.VEntry(1, drow)
            strWord = strWord.Substring(strWord.IndexOf("[lin]") + 5, strWord.IndexOf("[/lin]") - strWord.IndexOf("[lin]") - 5)
            act.mVF.VEntrySetBoth(drow, act.mVF.VEntry(1, drow).Replace("[/lin]", "[add][inf]" & strWord.ToUpper & "[/inf][/add][/lin]"), act.mVF.VEntry(2, drow))
        Next
        act.mVF.SetWriteAccess(act.meintLocation, act.PathFile, False)
        act.SaveVF(False)
        For Each strVariant As String In New String() {" A", " B"}
            mstrFiles.Add(PathAndFile(act.Path, WithSuffixVTCur(act(False) & strVariant)))
        Next
        Answering(Sub() gfrmFrame.ShowOutputFrame(clsTaskOutput.menuType.ExportSwap),
                  Sub(f)
                      frmExportSwap.StartExport(sel)
                      gfrmOutputFrame.mmuClose_Click(Nothing, Nothing)
                  End Sub)
        ' A: the note is the word and the word the note; B: the note is the word of language 2.
        Dim strExpected() As String = {"[lin]DOG[add][inf]dog[/inf]", "[lin]DOG[add][inf]Hund[/inf]"}
        For i As Integer = 0 To 1
            Dim vf As New clsVF
            Assert.Equal(genuVFOpenError.None, vf.LoadFile(mstrFiles(mstrFiles.Count - 2 + i), False, False, gUser))
            Assert.Equal(5, vf.mdtabVoc.Rows.Count)
            Assert.Contains(strExpected(i), vf.VEntry(i + 1, vf.mdtabVoc.Rows(0)))
        Next
    End Sub

    ' A phrase without a note in language 1 keeps the old phrase of language 2 as a note in
    ' its own phrase of variant B, not on the word line before it.
    <Fact>
    Public Sub SwapVariantKeepsThePhraseOfLanguage2WithItsPhrase()
        Dim sel As clsSelection = Nothing
        Dim act As clsAct = PrintTests.NewAct(Me, "Files SwapPhr", sel)
        Dim drow As Data.DataRow = act.mVF.mdtabVoc.Rows(0)
        Dim vEntry(2) As clsVEntry
        For i As Integer = 1 To 2
            vEntry(i) = New clsVEntry(i)
            vEntry(i).BuildAddWrd(clsVLin.menuType.Normal, "", Choose(i, "dog", "Hund"))
            vEntry(i).BuildAddPhr(clsVLin.menuType.Normal, "", Choose(i, "the dog barks", "der Hund bellt"))
        Next
        Dim strEntry1 As String = vEntry(1).ToStringV(False)
        strEntry1 = strEntry1.Insert(strEntry1.IndexOf("[/lin]"), "[add][inf]DOG[/inf][/add]")
        act.mVF.VEntrySetBoth(drow, strEntry1, vEntry(2).ToStringV(False))
        act.mVF.SetWriteAccess(act.meintLocation, act.PathFile, False)
        act.SaveVF(False)
        For Each strVariant As String In New String() {" A", " B"}
            mstrFiles.Add(PathAndFile(act.Path, WithSuffixVTCur(act(False) & strVariant)))
        Next
        Answering(Sub() gfrmFrame.ShowOutputFrame(clsTaskOutput.menuType.ExportSwap),
                  Sub(f)
                      frmExportSwap.StartExport(sel)
                      gfrmOutputFrame.mmuClose_Click(Nothing, Nothing)
                  End Sub)
        Dim vf As New clsVF
        Assert.Equal(genuVFOpenError.None, vf.LoadFile(mstrFiles(mstrFiles.Count - 1), False, False, gUser))
        Dim strB As String = vf.VEntry(2, vf.mdtabVoc.Rows(0))
        Assert.Contains("[lin]DOG[add][inf]Hund[/inf][/add][/lin]", strB)
        Assert.Contains("der Hund bellt", strB.Substring(strB.IndexOf("[/lin]")))
    End Sub

    ' A grammar info text added in its window (shown from the version 6 editions on) is saved by
    ' OK.
    <Fact>
    Public Sub GrammarInfoAddedIsSaved()
        ProgramFixture.LoginNewUser("pc")
        Dim infos As New clsGrammarInfos
        infos.Load(gUser)
        Dim intN As Integer = infos.mintNInfo
        Dim frm As frmGrammarInfo = Global.Vokabeltrainer.My.MyProject.Forms.frmGrammarInfo
        Answering(Sub() frm.CallShow(),
                  Sub(f)
                      frm.cmdAdd.PerformClick()
                      frm.txtSpeakText.Text = "der Hund"
                      frm.cmdOK.PerformClick()
                  End Sub)
        infos.Load(gUser)
        Assert.Equal(intN + 1, infos.mintNInfo)
    End Sub

    ' The statistics of the file info count a word without its style marks, so
    ' "[sty 1]Hund" is 4 characters long.
    <Fact>
    Public Sub FileStatisticsCountTextWithoutStyleMarks()
        ProgramFixture.LoginNewUser("pc")
        Dim vEntry As New clsVEntry(1)
        vEntry.BuildAddWrd(clsVLin.menuType.Normal, "", "[sty 1]Hund")
        Dim stat As New clsFileInfoStat(1)
        stat.TreatVEntry(vEntry)
        Assert.Equal(CultStr(4, True), stat.TextLenMax(clsFileInfoStat.menuTag.WrdN_NoGap))
    End Sub

End Class
