Imports System.Windows.Forms
Imports Xunit
Imports Vokabeltrainer

''' <summary>
''' Units started from the main window's unit menu on a file with entries, as the user
''' starts them: the unit window starts the unit, the unit's form is answered through its buttons,
''' the evaluation is confirmed.
''' </summary>
Public Class UnitMenuTests
    Implements IDisposable

    Private mFiles As New FileTests
    Friend Const mstrENTRIES As String = "dog" & vbTab & "Hund" & vbLf & "cat" & vbTab & "Katze" & vbLf

    Public Sub New()
        ProgramFixture.Start()
    End Sub

    ''' <summary>A unit still running is cancelled and not kept, the file closed and deleted.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Answering(Sub()
                      Select Case gfrmFrame.ActiveChildForm()
                          Case genuForm.Training : frmTraining.mmuCancel_Click(Nothing, EventArgs.Empty)
                          Case genuForm.Connect : frmConnect.mmuCancel_Click(Nothing, EventArgs.Empty)
                          Case genuForm.Memo : frmMemo.mmuCancel_Click(Nothing, EventArgs.Empty)
                      End Select
                      If gfrmFrame.mAct IsNot Nothing Then gfrmFrame.mmuClose_Click(gfrmFrame.mmuClose, EventArgs.Empty)
                  End Sub, DialogResult.No)
        mFiles.Dispose()
    End Sub

    ''' <summary>
    ''' Runs vact while a timer starts the unit window's unit, confirms the evaluation and gives a
    ''' message box the answer vAnswer.
    ''' </summary>
    Friend Shared Sub Answering(ByVal vact As Action, Optional ByVal vAnswer As DialogResult = DialogResult.Cancel)
        Using tmr As New Timer With {.Interval = 100}
            AddHandler tmr.Tick, Sub()
                                     For Each frm As Form In Application.OpenForms.Cast(Of Form).ToArray
                                         If Not frm.Visible Then Continue For
                                         If frm.GetType.Name = "MessageBoxForm" Then frm.DialogResult = vAnswer
                                         If TypeOf frm Is frmUnit Then DirectCast(frm, frmUnit).cmdStartUnit.PerformClick()
                                         If TypeOf frm Is frmEvaluate Then DirectCast(frm, frmEvaluate).cmdOK.PerformClick()
                                     Next
                                 End Sub
            tmr.Start()
            vact()
        End Using
    End Sub

    ''' <summary>
    ''' A click on a button of the main window, which the tests do not show (PerformClick only
    ''' clicks a visible button).
    ''' </summary>
    Friend Shared Sub Click(ByVal vcmd As Button)
        GetType(Button).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(vcmd, {EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' A new file "Unit Menu" in the public Demo folder with these entries (English TAB German,
    ''' a line each), opened from the recent files.
    ''' </summary>
    Friend Function OpenNewFile(ByVal vstrEntries As String) As clsAct
        Dim act As clsAct = mFiles.NewFile("Unit Menu")
        gNotify.TextFile_mblnImport = True
        frmTextFile.CallShow(act, False)
        Dim fields As clsTextFileFields = DirectCast(GetType(uctTextFile).GetField("mFields", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(frmTextFile), clsTextFileFields)
        act.SetWriteAccess()
        Dim imp As New clsTextImport
        imp.GetFromFrm(frmTextFile, act, fields, New clsSelection)
        imp.SetSourceString(vstrEntries)
        imp.Start()
        act.mVF.CalcNVoc()
        act.SaveVF(False)
        act.mVF.SetReadAccess()
        ProgramFixture.ClosingMessages(Function()
                                           gUser.LoadLastAdd(clsFile.menuLocation.Common, gstrDemoFolder, "Unit Menu")
                                           gfrmFrame.mmuLoadLast_Click(gfrmFrame.mmuLoadLast_1, EventArgs.Empty)
                                           Return 0
                                       End Function)
        Return gfrmFrame.mAct
    End Function

    ''' <summary>
    ''' A new file with these entries opened (OpenNewFile), all its chapters selected, and the unit
    ''' of this menu item started.
    ''' </summary>
    Friend Function StartUnit(ByVal vmmu As ToolStripMenuItem, ByVal vstrEntries As String) As clsAct
        OpenNewFile(vstrEntries)
        Click(frmFilterNormal(True).cmdSelAll)
        Answering(Sub() gfrmFrame.mmuUnitStartOfTask_Click(vmmu, EventArgs.Empty))
        Return gfrmFrame.mAct
    End Function

    ''' <summary>The user's results file as it is on disk.</summary>
    Private Shared Function SavedResults() As clsHashItems(Of clsTrainResult)
        Dim results As New clsHashItems(Of clsTrainResult)
        results.LoadOrCreate(genuVersion.V5, gInstallInfo.File(clsFile.menuLocation.Personal, clsFile.menuType.Results, gUser, True).PathFile)
        Return results
    End Function

    ' A unit started from the menu trains the entries: a wrong answer keeps the
    ' card in box 1, a right one moves it to box 2; when all are learned, the evaluation's OK
    ' writes the new values into the user's results file, and into the user file the session,
    ' the entries learned for the first time and the points.
    <Fact>
    Public Sub TrainUnit_AnswersMoveTheCardsAndTheEvaluationSavesTheResults()
        ' A new entry each run, so that one is learned for the first time.
        Dim act As clsAct = StartUnit(gfrmFrame.mmuUnitStartTrain, "dog" & vbTab & "Hund" & vbLf & "cat" & vbTab & "Katze " & Now.Ticks & vbLf)
        Dim intHash As Integer = clsVF.Hash(act.mVF.mdtabVoc.Rows(0))
        Dim intUnits As Integer = SavedResults().ItemOfHashOrEmptyItem(intHash).Units
        Dim intNew As Integer = act.mVF.mdtabVoc.Rows.Cast(Of DataRow).Count(Function(r) SavedResults().ItemOfHashOrEmptyItem(clsVF.Hash(r)).Units = 0)
        Dim intVocLearn As Integer = gUser.mintVocLearn
        Assert.Equal(genuForm.Training, gfrmFrame.ActiveChildForm())
        Dim trn As uctTraining = frmTraining
        Dim box() As Integer = trn.mGraphStateLearn.mintVocCount
        Click(trn.cmdSolve) : Click(trn.cmdWrong)
        Assert.Equal({0, 2, 0}, box.Take(3))
        Click(trn.cmdSolve) : Click(trn.cmdRight)
        Assert.Equal({0, 1, 1}, box.Take(3))
        Answering(Sub()
                      Do While gfrmFrame.ActiveChildForm() = genuForm.Training
                          Click(trn.cmdSolve) : Click(trn.cmdLearned)
                      Loop
                  End Sub)
        Dim result As clsTrainResult = SavedResults().ItemOfHashOrEmptyItem(intHash)
        Assert.Equal(intUnits + 1, result.Units)
        Assert.True(result.Value > 0)
        Dim saved As New clsUser(gInstallInfo, gUser.Shortcut, False, False)
        Assert.Equal(gUser.mintSessionAtLogin + 1, saved.mintSession)
        Assert.Equal(intVocLearn + intNew, saved.mintVocLearn)
        Assert.Equal(gUser.mStatOfMode(0).mintPoints, saved.mStatOfMode(0).mintPoints)
    End Sub

    ''' <summary>The units of the file's entries in the user's results file on disk.</summary>
    Private Shared Function SavedUnits(ByVal vAct As clsAct) As Integer
        Dim results As clsHashItems(Of clsTrainResult) = SavedResults()
        Return vAct.mVF.mdtabVoc.Rows.Cast(Of DataRow).Sum(Function(r) results.ItemOfHashOrEmptyItem(clsVF.Hash(r)).Units)
    End Function

    ' A unit cancelled from its menu, and not kept for later, shows the evaluation of what
    ' was learned; the results are saved and no continuation file stays.
    <Fact>
    Public Sub CancelledUnit_IsEvaluatedAndItsResultsSaved()
        Dim act As clsAct = StartUnit(gfrmFrame.mmuUnitStartTrain, mstrENTRIES)
        Dim intUnits As Integer = SavedUnits(act)
        Dim trn As uctTraining = frmTraining
        Click(trn.cmdSolve) : Click(trn.cmdLearned)
        Answering(Sub() trn.mmuCancel_Click(trn.mmuCancel, EventArgs.Empty), DialogResult.No)
        Assert.Equal(genuForm.Filter_MdiChild, gfrmFrame.ActiveChildForm())
        Assert.Equal(intUnits + 1, SavedUnits(act))
        Assert.Empty(IO.Directory.GetFiles(gUser.mstrPathTrain, act.mVF.mstrTrainFile & "_*" & gstrSUFFIX_TU(genuVersion.V5)))
    End Sub

    ' A unit interrupted and kept is written to its continuation file; the menu's
    ' "continue" takes it up with the cards in the boxes where they were.
    <Fact>
    Public Sub InterruptedUnit_IsContinuedWhereItStopped()
        Dim act As clsAct = StartUnit(gfrmFrame.mmuUnitStartTrain, mstrENTRIES)
        Dim trn As uctTraining = frmTraining
        Click(trn.cmdSolve) : Click(trn.cmdRight)
        Answering(Sub() trn.mmuCancel_Click(trn.mmuCancel, EventArgs.Empty), DialogResult.Yes)
        Dim strPattern As String = act.mVF.mstrTrainFile & "_*" & gstrSUFFIX_TU(genuVersion.V5)
        Assert.Single(IO.Directory.GetFiles(gUser.mstrPathTrain, strPattern))
        Assert.Equal(genuForm.Filter_MdiChild, gfrmFrame.ActiveChildForm())

        gfrmFrame.mmuUnitContinue_Click(gfrmFrame.mmuUnitContinue, EventArgs.Empty)
        Assert.Equal(genuForm.Training, gfrmFrame.ActiveChildForm())
        Assert.Equal({0, 1, 1}, trn.mGraphStateLearn.mintVocCount.Take(3))
    End Sub

    ' In a matching unit, the question linked by its key to its answer is right, and
    ' the check moves the card on.
    <Fact>
    Public Sub MatchingUnit_RightLinkMovesTheCardOn()
        StartUnit(gfrmFrame.mmuUnitStartConnect, "dog" & vbTab & "Hund" & vbLf)
        Assert.Equal(genuForm.Connect, gfrmFrame.ActiveChildForm())
        Dim con As uctConnect = frmConnect
        Dim box() As Integer = con.mGraphStateLearn.mintVocCount
        con.frmConnect_KeyPress(con, New KeyPressEventArgs("1"c))
        con.frmConnect_KeyPress(con, New KeyPressEventArgs("1"c))
        Click(con.cmdSolve)
        Assert.Equal({0, 1, 0}, box.Take(3))
        Click(con.cmdSolve)
        Assert.Equal({0, 0, 1}, box.Take(3))
    End Sub

    ' In a multiple choice unit, the answer chosen by its key is checked at once, and
    ' the right one moves the card on.
    <Fact>
    Public Sub MultipleChoiceUnit_RightChoiceMovesTheCardOn()
        StartUnit(gfrmFrame.mmuUnitStartMChoice, "dog" & vbTab & "Hund" & vbLf)
        Assert.Equal(genuForm.Connect, gfrmFrame.ActiveChildForm())
        Dim con As uctConnect = frmConnect
        Dim box() As Integer = con.mGraphStateLearn.mintVocCount
        con.frmConnect_KeyPress(con, New KeyPressEventArgs("1"c))
        Assert.Equal({0, 1, 0}, box.Take(3))
        Click(con.cmdSolve)
        Assert.Equal({0, 0, 1}, box.Take(3))
    End Sub

    ' In a view unit the key of a pair shows its answer, the pair counts as viewed, and
    ' the unit's end evaluates it into the user's results.
    <Fact>
    Public Sub ViewUnit_ShownPairIsEvaluated()
        Dim act As clsAct = StartUnit(gfrmFrame.mmuUnitStartView, mstrENTRIES)
        Dim intUnits As Integer = SavedUnits(act)
        Assert.Equal(genuForm.Connect, gfrmFrame.ActiveChildForm())
        Dim con As uctConnect = frmConnect
        con.frmConnect_KeyPress(con, New KeyPressEventArgs("1"c))
        Answering(Sub() con.mmuCancel_Click(con.mmuCancel, EventArgs.Empty), DialogResult.No)
        Assert.Equal(intUnits + 1, SavedUnits(act))
    End Sub

    ' In the memo, a co-player's login (Spieler 2) confirmed with an empty name returns
    ' to the game as Escape does; a pair the logged-in user finds is booked on him when the game
    ' ends: the evaluation's OK takes it into his results, the unit and points count once, and
    ' his next save (as at a change of user) keeps them.
    <Fact>
    Public Sub MemoCoPlayerLoginWithEmptyName_ReturnsToTheGame_AndTheUsersPointsOutliveHisNextSave()
        Dim act As clsAct = StartUnit(gfrmFrame.mmuUnitStartMemo, mstrENTRIES)
        Assert.Equal(genuForm.Memo, gfrmFrame.ActiveChildForm())
        Using tmr As New Timer With {.Interval = 100}
            AddHandler tmr.Tick, Sub() If Vokabeltrainer.My.MyProject.Forms.frmLogin.Visible Then Click(Vokabeltrainer.My.MyProject.Forms.frmLogin.cmdOK)
            tmr.Start()
            Click(frmMemo.cmdPlayer(1))
        End Using
        Assert.Equal(genuForm.Memo, gfrmFrame.ActiveChildForm())
        Dim intUnits As Integer = SavedUnits(act)
        Dim intUnit As Integer = gUser.mStatOfMode(0).mintUnit
        Dim intPoints As Integer = gUser.mStatOfMode(0).mintPoints
        Dim turn As Reflection.MethodInfo = GetType(uctMemo).GetMethod("TurnCard", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        For intI As Integer = 1 To frmMemo.mCards.mintXYCards
            If frmMemo.mCards.mCard(intI).mintAbfNum = 1 Then turn.Invoke(frmMemo, {intI})
        Next
        Dim intMemo As Integer = CultInt(frmMemo.lblPoints(0).Text, 0)
        Assert.True(intMemo > 0)
        Answering(Sub() frmMemo.mmuCancel_Click(Nothing, EventArgs.Empty), DialogResult.No)
        SaveUser(gUser)
        Assert.Equal(intUnits + 1, SavedUnits(act))
        Dim saved As New clsUser(gInstallInfo, gUser.Shortcut, False, False)
        Assert.Equal({intUnit + 1, intPoints + intMemo}, {saved.mStatOfMode(0).mintUnit, saved.mStatOfMode(0).mintPoints})
    End Sub

    ' A memo card picture chosen from the top of frmMemoImages' list is still chosen when
    ' the choice is saved and restored.
    <Fact>
    Public Sub MemoImageFromTheTopOfTheListIsRestored()
        ProgramFixture.LoginNewUser("g1mi")
        Dim strMrg As String = gInstallInfo.File(clsFile.menuLocation.Installed, clsFile.menuType.Merge_Mem, Nothing, False).PathFile
        CreateDirTree(strMrg, True)
        Dim bytPng() As Byte
        Using bmp As New Drawing.Bitmap(4, 4), mst As New IO.MemoryStream
            bmp.Save(mst, Drawing.Imaging.ImageFormat.Png)
            bytPng = mst.ToArray
        End Using
        Using bwr As New IO.BinaryWriter(IO.File.Create(strMrg), gencIO)
            bwr.Write(1) : bwr.Write(2)
            For Each strName As String In {"a", "b"}
                bwr.Write(strName & ".png") : bwr.Write(strName) : bwr.Write(4) : bwr.Write(4) : bwr.Write(bytPng.Length) : bwr.Write(bytPng)
            Next
        End Using
        Try
            gPicColls.Load(gInstallInfo)
            Using frm As New frmMemoImages, frmBack As New frmMemoImages
                frm.lstWmfs.SelectedIndex = 0
                Click(frm.cmdWmf_0)
                frmBack.WmfChoiceQ = frm.WmfChoiceQ
                Assert.Equal(1S, frmBack.Wmfs.ImageCountForQ)
            End Using
        Finally
            IO.File.Delete(strMrg)
            gPicColls.Load(gInstallInfo)
        End Try
    End Sub

    ' Superlearning presents the entries by itself, one after the other.
    <Fact>
    Public Sub SuperlearningUnit_MovesOnByItself()
        StartUnit(gfrmFrame.mmuUnitStartSuper, mstrENTRIES)
        Assert.Equal(genuForm.Training, gfrmFrame.ActiveChildForm())
        Dim box() As Integer = frmTraining.mGraphStateLearn.mintVocCount
        Assert.Equal({1, 1, 0}, box.Take(3))
        Dim dtm As Date = Now.AddSeconds(30)
        Do While box(2) = 0 AndAlso Now < dtm
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        Assert.Equal({0, 1, 1}, box.Take(3))
    End Sub

End Class
