Imports System.Windows.Forms
Imports Xunit
Imports Vokabeltrainer

''' <summary>The current entry of a unit corrected in the editor.</summary>
Public Class CorrectEntryTests
    Implements IDisposable

    Private mUnits As New UnitMenuTests

    Public Sub Dispose() Implements IDisposable.Dispose
        mUnits.Dispose()
    End Sub

    ''' <summary>Raises a control's event as the user's action does (the frame is not shown).</summary>
    Private Shared Sub Raise(ByVal vctr As Control, ByVal vstrOn As String, ByVal e As EventArgs)
        GetType(Control).GetMethod(vstrOn, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(vctr, {e})
    End Sub

    ' The frame's correct symbol cancels the training, opens the editor at the entry
    ' shown; the entry changed there (an n added) is saved by the editor's OK, and the unit runs on.
    <Fact>
    Public Sub CorrectedEntry_IsSavedAndTheUnitRunsOn()
        Dim act As clsAct = mUnits.StartUnit(gfrmFrame.mmuUnitStartTrain, "dog" & vbTab & "Hund" & vbLf & "cat" & vbTab & "Katze" & vbLf)
        Dim intID As Integer = gfrmFrame.CorrectVocID
        UnitMenuTests.Answering(Sub() Raise(gfrmFrame.cmdCorrect, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)))
        Assert.Equal(genuForm.DBEdit, gfrmFrame.ActiveChildForm())
        ' The entry page is laid out by its Show button, as its Layout event does when it is seen.
        UnitMenuTests.Click(frmDBEdit.cmdShow)
        Dim rtf As RichTextBox = frmDBEdit.rtfWrd_2_1
        Dim strNew As String = rtf.Text & "n"
        Assert.Contains("[lin]" & rtf.Text & "[/lin]", act.mVF.VEntry(2, act.mVF.mdtabVoc.Rows.Find(intID)))
        Raise(rtf, "OnEnter", EventArgs.Empty)
        rtf.Text = strNew
        Raise(rtf, "OnValidating", New System.ComponentModel.CancelEventArgs)
        UnitMenuTests.Answering(Sub() frmDBEdit.mmuOK_Click(frmDBEdit.mmuOK, EventArgs.Empty))
        Assert.Equal(genuForm.Training, gfrmFrame.ActiveChildForm())
        Dim vf As clsVF = FileTests.Reopen(act)
        Assert.Contains("[lin]" & strNew & "[/lin]", vf.VEntry(2, vf.mdtabVoc.Rows.Find(intID)))
    End Sub

End Class
