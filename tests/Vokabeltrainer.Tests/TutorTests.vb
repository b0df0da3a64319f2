Imports System.Data
Imports System.Windows.Forms
Imports Xunit
Imports Vokabeltrainer

''' <summary>
''' The tutorial and the puzzles, started from the frame's
''' menus on a file of six entries, with the dialogs answered by a timer.
''' </summary>
Public Class TutorTests
    Implements IDisposable

    Private mFiles As New FileTests
    Private mAct As clsAct

    ''' <summary>
    ''' The unit or tutor form and the file are closed (closing saves the tutorial), and the file and
    ''' its training files deleted.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        If mAct IsNot Nothing Then
            If gfrmFrame.ActiveChildForm() = genuForm.TutUnit Then Pressing(Sub() frmTutUnit.CloseForm(), New Dictionary(Of String, String))
            Dim strFiles As String() = New String() {gstrSUFFIX_TT(genuVersion.V5), gstrSUFFIX_TP(genuVersion.V5), gstrSUFFIX_TF(genuVersion.V5), gstrSUFFIX_TO(genuVersion.V5)}.Select(Function(s) mAct.TrainPathFile(s)).ToArray
            If gfrmFrame.mAct IsNot Nothing Then Pressing(Sub() gfrmFrame.mmuClose_Click(gfrmFrame.mmuClose, EventArgs.Empty), New Dictionary(Of String, String))
            For Each strFile As String In strFiles
                If IO.File.Exists(strFile) Then IO.File.Delete(strFile)
            Next
        End If
        mFiles.Dispose()
    End Sub

    ''' <summary>
    ''' A new file with six entries read by the text import, at the beginner's level (so that the
    ''' unit window has nothing to set) unless another is named, its chapters all selected.
    ''' </summary>
    Private Function AnimalsFile(ByVal vstrName As String, Optional ByVal veintLevel As clsShow.menuLevel = clsShow.menuLevel.L1) As clsAct
        ' The missing font Arial of the styles is told in a message box, closed by a timer.
        Return ProgramFixture.ClosingMessages(Function() MadeAnimalsFile(vstrName, veintLevel))
    End Function

    Private Function MadeAnimalsFile(ByVal vstrName As String, ByVal veintLevel As clsShow.menuLevel) As clsAct
        mAct = mFiles.NewFile(vstrName)
        gNotify.TextFile_mblnImport = True
        frmTextFile.CallShow(mAct, False)
        Dim fields As clsTextFileFields = DirectCast(GetType(uctTextFile).GetField("mFields", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(frmTextFile), clsTextFileFields)
        Assert.Equal(genuVFOpenError.None, mAct.SetWriteAccess())
        Dim imp As New clsTextImport
        Assert.Null(imp.GetFromFrm(frmTextFile, mAct, fields, New clsSelection))
        imp.SetSourceString("dog" & vbTab & "Hund" & vbLf & "cat" & vbTab & "Katze" & vbLf & "horse" & vbTab & "Pferd" & vbLf &
                            "bird" & vbTab & "Vogel" & vbLf & "fish" & vbTab & "Fisch" & vbLf & "cow" & vbTab & "Kuh" & vbLf)
        imp.Start()
        mAct.mVF.CalcNVoc()
        ' Every train type ticked, and every content asked in both languages, as in the file's
        ' info window.
        mAct.mVF.mstrTrainTypes = New String("1"c, 20)
        mAct.mVF.mstrTrainCont = New String("3"c, 8)
        mAct.SaveVF(False)
        mAct.mVF.SetReadAccess()
        gfrmFrame.SetProgramLevel(veintLevel)
        ' Opened again from the recent files list, as the user opens it.
        gUser.LoadLastAdd(clsFile.menuLocation.Common, gstrDemoFolder, vstrName)
        gfrmFrame.mmuLoadLast_Click(gfrmFrame.mmuLoadLast_1, EventArgs.Empty)
        mAct = gfrmFrame.mAct
        UnitMenuTests.Click(frmFilterNormal(True).cmdSelAll)
        Return mAct
    End Function

    ''' <summary>
    ''' Runs vact while a timer presses, on each window that opens, the buttons named for its type
    ''' (once the last is shown, after vprepare); a message box gets its Yes or OK.
    ''' </summary>
    Private Shared Sub Pressing(ByVal vact As Action, ByVal vbuttons As Dictionary(Of String, String), Optional ByVal vprepare As Action(Of Form) = Nothing)
        Dim pressed As New HashSet(Of Form)
        Dim waited As New Dictionary(Of Form, Integer)
        Using tmr As New Timer With {.Interval = 200}
            AddHandler tmr.Tick, Sub()
                                     For Each frm As Form In Application.OpenForms.Cast(Of Form).ToArray
                                         If Not frm.Visible Then pressed.Remove(frm) : Continue For
                                         If pressed.Contains(frm) Then Continue For
                                         If frm.GetType.Name = "MessageBoxForm" Then
                                             ' Its buttons may come a tick later; one without Yes or OK is closed.
                                             Dim cmd As Button = frm.Controls.OfType(Of Button).FirstOrDefault(Function(c) c.Text = "Yes" OrElse c.Text = "OK")
                                             waited(frm) = If(waited.ContainsKey(frm), waited(frm), 0) + 1
                                             If cmd IsNot Nothing Then
                                                 pressed.Add(frm)
                                                 frm.BeginInvoke(New Action(Sub() UnitMenuTests.Click(cmd)))
                                             ElseIf waited(frm) > 10 Then
                                                 pressed.Add(frm)
                                                 frm.Close()
                                             End If
                                             Continue For
                                         End If
                                         Dim strButtons As String = Nothing
                                         If Not vbuttons.TryGetValue(frm.GetType.Name, strButtons) Then Continue For
                                         Dim cmds As Button() = strButtons.Split(","c).Select(Function(n) DirectCast(frm.Controls.Find(n, True)(0), Button)).ToArray
                                         If cmds.Last.Visible AndAlso cmds.Last.Enabled Then
                                             pressed.Add(frm)
                                             frm.BeginInvoke(New Action(Sub()
                                                                           If vprepare IsNot Nothing Then vprepare(frm)
                                                                           Array.ForEach(cmds, AddressOf UnitMenuTests.Click)
                                                                       End Sub))
                                         End If
                                     Next
                                 End Sub
            tmr.Start()
            vact()
        End Using
    End Sub

    ''' <summary>A new tutorial as the menu starts it: the model and the settings confirmed.</summary>
    Private Sub StartTutorial()
        Pressing(Sub() gfrmFrame.mmuTutNew_Click(Nothing, Nothing),
                 New Dictionary(Of String, String) From {{"frmTutModel", "cmdOK"}, {"frmTutStart", "cmdOK"}})
    End Sub

    ' The tutorial starts with its first unit; its files are in the training folder.
    <Fact>
    Public Sub NewTutorialShowsItsFirstUnitAndWritesItsFiles()
        Dim act As clsAct = AnimalsFile("Tutor Start")
        StartTutorial()
        Assert.Equal(genuForm.TutUnit, gfrmFrame.ActiveChildForm())
        Assert.True(act.mOpt.mblnTutActive)
        Assert.True(IO.File.Exists(act.TrainPathFile(gstrSUFFIX_TT(genuVersion.V5))))
        Assert.Equal("6", frmTutUnit.txtSel.Text)
    End Sub

    ' The tutorial is continued from the menu; a unit answered right moves every entry
    ' one box on, the tutorial keeps the unit's points, and the tutor shows its next unit.
    <Fact>
    Public Sub ContinuedTutorialUnitMovesTheEntriesOn()
        AnimalsFile("Tutor Cont")
        StartTutorial()
        Pressing(Sub()
                     frmTutUnit.CloseForm()
                     gfrmFrame.mmuTutUnit_Click(Nothing, Nothing)
                 End Sub, New Dictionary(Of String, String))
        Assert.Equal(genuForm.TutUnit, gfrmFrame.ActiveChildForm())
        Pressing(Sub()
                     gfrmFrame.mmuUnitStartOfTask_Click(gfrmFrame.mmuUnitStartTrain, EventArgs.Empty)
                     ' Each entry solved and marked right until the unit ends (its evaluation is
                     ' confirmed by the timer).
                     For i As Integer = 1 To 60
                         If gfrmFrame.ActiveChildForm() <> genuForm.Training Then Exit For
                         UnitMenuTests.Click(frmTraining.cmdSolve)
                         UnitMenuTests.Click(frmTraining.cmdRight)
                         Application.DoEvents()
                     Next
                 End Sub, New Dictionary(Of String, String) From {{"frmUnit", "cmdStartUnit"}, {"frmEvaluate", "cmdOK"}})
        Assert.Equal(genuForm.TutUnit, gfrmFrame.ActiveChildForm())
        mAct.LoadTutResultsAndTutorial()
        For intVocID As Integer = 1 To 6
            Assert.Equal(2, CInt(mAct.mTutResults.ItemOfVocIDOrEmptyItem(intVocID).TutBox))
        Next
        Assert.Equal(Vokabeltrainer.My.MyProject.Forms.frmEvaluate.lblPoints.Text, CultStr(mAct.mTutorial.Points, True))
    End Sub

    ' Giving the tutorial up (confirmed) ends it and deletes its files.
    <Fact>
    Public Sub GivenUpTutorialIsEndedAndItsFilesDeleted()
        AnimalsFile("Tutor GiveUp")
        StartTutorial()
        Pressing(Sub() gfrmFrame.mmuTutGiveUp.PerformClick(), New Dictionary(Of String, String) From {{"frmTutEnd", "cmdOK"}})
        Assert.False(mAct.mOpt.mblnTutActive)
        Assert.False(IO.File.Exists(mAct.TrainPathFile(gstrSUFFIX_TT(genuVersion.V5))))
        Assert.NotEqual(genuForm.TutUnit, gfrmFrame.ActiveChildForm())
    End Sub

    ''' <summary>
    ''' A puzzle unit started from the menu: the unit window started, the puzzle built and shown,
    ''' then solved whole (confirmed).
    ''' </summary>
    Private Sub SolvedPuzzle(ByVal vmmu As ToolStripMenuItem)
        AnimalsFile("Tutor Puzzle")
        Pressing(Sub() gfrmFrame.mmuUnitStartOfTask_Click(vmmu, EventArgs.Empty),
                 New Dictionary(Of String, String) From {{"frmUnit", "cmdStartUnit"}, {"frmCrosswordCreate", "cmdStart"}})
        Assert.Equal(genuForm.Crossword, gfrmFrame.ActiveChildForm())
        Pressing(Sub() frmCrossword.SolveAll(), New Dictionary(Of String, String))
    End Sub

    ''' <summary>The puzzle unit ended from its menu, the evaluation confirmed.</summary>
    Private Sub CancelPuzzle()
        Pressing(Sub() frmCrossword.mmuCancel_Click(Nothing, Nothing), New Dictionary(Of String, String) From {{"frmEvaluate", "cmdOK"}})
        Assert.NotEqual(genuForm.Crossword, gfrmFrame.ActiveChildForm())
    End Sub

    ' The crossword is built from the entries and solved; no word is left.
    <Fact>
    Public Sub CrosswordIsBuiltAndSolved()
        ProgramFixture.Start()
        SolvedPuzzle(gfrmFrame.mmuUnitStartCross)
        Assert.StartsWith("0 ", frmCrossword.lblWordsLeft_0.Text)
        Assert.StartsWith("0 ", frmCrossword.lblWordsLeft_1.Text)
        CancelPuzzle()
    End Sub

    ' The word search holds all six words; solving finds them all.
    <Fact>
    Public Sub WordSearchIsBuiltAndSolved()
        ProgramFixture.Start()
        SolvedPuzzle(gfrmFrame.mmuUnitStartSearch)
        Assert.Equal(0, frmCrossword.lstToFind.Items.Count)
        Assert.Equal(6, frmCrossword.lstFound.Items.Count)
        CancelPuzzle()
    End Sub

    ' A tutorial due today blinks in the file panel; its encouraging tutor (the second
    ' character) has a remark on it, shown in its window.
    <Fact>
    Public Sub DueTutorialBlinksAndTheTutorRemarks()
        AnimalsFile("Tutor Remark")
        Pressing(Sub() gfrmFrame.mmuTutNew_Click(Nothing, Nothing),
                 New Dictionary(Of String, String) From {{"frmTutModel", "cmdOK"}, {"frmTutStart", "cmdOK"}},
                 Sub(frm) If TypeOf frm Is frmTutStart Then DirectCast(frm, frmTutStart).lstTrait.SetItemChecked(1, True))
        ' The file panel is built again, as after a login; it checks the tutor's calendar.
        Pressing(Sub() gfrmFrame.RefreshFileDir(False), New Dictionary(Of String, String))
        Assert.Equal(1, gTutor.mintNBlink)
        Assert.Equal(2S, gTutor.mBlink(1).mshoIntensity)
        ' The blink timer switches the file's entry on and off.
        Dim entry As clsFileDirEntry = gfrmFrame.mFileDir.FileDirEntry(gstrDemoFolder, "Tutor Remark")
        Dim states As New HashSet(Of Boolean)
        For i As Integer = 1 To 30
            Threading.Thread.Sleep(50)
            Application.DoEvents()
            states.Add(entry.mblnBlink)
        Next
        Assert.Equal(2, states.Count)
        Assert.NotEqual("", gTutor.RemarkOfFile(gstrDemoFolder, "Tutor Remark"))
        Pressing(Sub() gfrmFrame.TutShowRemark(), New Dictionary(Of String, String) From {{"frmTutRemark", "cmdCancel"}})
        Assert.Equal(gUser.mintSessionAtLogin, mAct.mOpt.mintSessionOfLastTutRemark)
    End Sub

    ' A tutorial due today whose tutor's character (the nasty one, the eighth) has no
    ' remark for a learner in time blinks without a remark.
    <Fact>
    Public Sub DueTutorialWithoutFittingRemarkHasNoRemark()
        AnimalsFile("Tutor NoRemark")
        Pressing(Sub() gfrmFrame.mmuTutNew_Click(Nothing, Nothing),
                 New Dictionary(Of String, String) From {{"frmTutModel", "cmdOK"}, {"frmTutStart", "cmdOK"}},
                 Sub(frm) If TypeOf frm Is frmTutStart Then DirectCast(frm, frmTutStart).lstTrait.SetItemChecked(7, True))
        Pressing(Sub() gfrmFrame.RefreshFileDir(False), New Dictionary(Of String, String))
        Assert.Equal(1, gTutor.mintNBlink)
        Assert.Equal("", gTutor.RemarkOfFile(gstrDemoFolder, "Tutor NoRemark"))
    End Sub

    ''' <summary>
    ''' A unit started from the menu on all six entries, each solved and marked right until the
    ''' unit ends and its evaluation is confirmed; returns the evaluation's count of trained entries.
    ''' </summary>
    Private Function LearnedInUnit(ByVal vstrName As String, ByVal vfncMenu As Func(Of ToolStripMenuItem), ByVal veintLevel As clsShow.menuLevel) As String
        AnimalsFile(vstrName, veintLevel)
        Pressing(Sub()
                     gfrmFrame.mmuUnitStartOfTask_Click(vfncMenu(), EventArgs.Empty)
                     For i As Integer = 1 To 60
                         If gfrmFrame.ActiveChildForm() <> genuForm.Training Then Exit For
                         UnitMenuTests.Click(frmTraining.cmdSolve)
                         UnitMenuTests.Click(frmTraining.cmdRight)
                         Application.DoEvents()
                     Next
                 End Sub, New Dictionary(Of String, String) From {{"frmUnit", "cmdStartUnit"}, {"frmEvaluate", "cmdOK"}})
        Assert.NotEqual(genuForm.Training, gfrmFrame.ActiveChildForm())
        Return Vokabeltrainer.My.MyProject.Forms.frmEvaluate.lblLearned.Text
    End Function

    ' A dictation unit runs through all six entries.
    <Fact>
    Public Sub DictationUnitTrainsAllEntries()
        Assert.Equal("6", LearnedInUnit("Tutor Dict", Function() gfrmFrame.mmuUnitStartDictation, clsShow.menuLevel.L3))
    End Sub

    ' Listen and speak runs through all six entries on the silent microphone (without
    ' the speech scoring library).
    <Fact>
    Public Sub ListenAndSpeakUnitTrainsAllEntries()
        Assert.Equal("6", LearnedInUnit("Tutor Speak", Function() gfrmFrame.mmuUnitStartSpeak, clsShow.menuLevel.L1))
    End Sub

    ' The tutor picture lies inside its panel, where it is seen and clicked.
    <Fact>
    Public Sub TutorPictureLiesInsideItsPanel()
        ProgramFixture.Start()
        Assert.InRange(gfrmFrame.picTutPic.Bottom, 0, gfrmFrame.picTrain.ClientSize.Height)
    End Sub

End Class
