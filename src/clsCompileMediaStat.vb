''' <summary>
''' Holds the running state of a media compile in fields the caller updates, and copies it onto a
''' frmCompileMediaInfo form. Clear resets the counters and texts but not mdtmStart, from which
''' Refresh measures the elapsed duration. MayRefresh calls Refresh only when more than 0.2 seconds
''' have passed since the last refresh, so frequent updates do not redraw the form each time.
''' </summary>
Friend Class clsCompileMediaStat

  Friend mdtmStart As Date

  Friend mstrDestPathFile As String
  Friend mintSourceFileCount As Integer
  Friend mintSourceFilePos As Integer
  Friend mstrSourceFileBase As String
  Friend mintSelectionPos As Integer
  Friend mintSelectionCount As Integer

  Friend mstrEntryText As String

  Friend mlngTotalSize As Long
  Friend mintMedFileCount As Integer

  Friend mdtmLastRefresh As Date

  Friend Sub Clear()

    mstrDestPathFile = ""
    mintSourceFileCount = 0
    mintSourceFilePos = 0
    mstrSourceFileBase = ""
    mintSelectionPos = 0
    mintSelectionCount = 0
    mstrEntryText = ""

    mlngTotalSize = 0
    mintMedFileCount = 0

    ' Stamping the refresh time here means a MayRefresh call right after Clear waits 0.2 seconds
    ' before the form is first drawn.
    mdtmLastRefresh = Now

  End Sub

  Friend Sub MayRefresh(ByVal frm As Vokabeltrainer.frmCompileMediaInfo)

    If Now.Subtract(mdtmLastRefresh).TotalSeconds > 0.2 Then
      Call Refresh(frm)
    End If

  End Sub

  Friend Sub Refresh(ByVal frm As Vokabeltrainer.frmCompileMediaInfo)

    If Not frm Is Nothing Then

      ' The path box is only rewritten when its text differs, so the caret is not reset on every
      ' refresh; after a change it is placed after the last character.
      If frm.txtDestPathFile.Text <> mstrDestPathFile Then
        frm.txtDestPathFile.Text = mstrDestPathFile
        frm.txtDestPathFile.SelectionStart = (Len(mstrDestPathFile))
      End If

      ' An empty file base with no selection count shows nothing; otherwise the box shows the
      ' base, the position within the selection, or both.
      If String.IsNullOrEmpty(mstrSourceFileBase) And mintSelectionCount = 0 Then
        frm.txtSourcePos.Text = ""
      Else
        If String.IsNullOrEmpty(mstrSourceFileBase) Then
          frm.txtSourcePos.Text = Tx(Ty("Nr. ~1 von ~2§07896§"), CultStr(mintSelectionPos, True), CultStr(mintSelectionCount, True))
        Else
          If mintSelectionCount = 0 Then
            frm.txtSourcePos.Text = mstrSourceFileBase
          Else
            frm.txtSourcePos.Text = Tx(Ty("~1, Nr. ~2 von ~3§04327§"), mstrSourceFileBase, CultStr(mintSelectionPos, True), CultStr(mintSelectionCount, True))
          End If
        End If
      End If

      frm.txtEntry.Text = mstrEntryText

      frm.lblTotalSize.Text = CultFileLength(mlngTotalSize)
      frm.lblMedFileCount.Text = CultStr(mintMedFileCount, True)
      frm.lblDuration.Text = CultDuration(Now.Subtract(mdtmStart).TotalSeconds)

      ' Each earlier source file counts as one whole share and the current selection adds a
      ' fraction: with 4 source files, file 2 and selection 3 of 6, the value is 100 * (1 + 0.5) /
      ' 4 = 37.5.
      If mintSourceFileCount > 0 And mintSelectionCount > 0 Then
        frm.mProgress.Value = (100 * ((mintSourceFilePos - 1) + (mintSelectionPos / mintSelectionCount)) / mintSourceFileCount)
      ElseIf mintSourceFileCount > 0 Then
        frm.mProgress.Value = (100 * (mintSourceFilePos - 1) / mintSourceFileCount)
      ElseIf mintSelectionCount > 0 Then
        frm.mProgress.Value = (100 * (mintSelectionPos - 1) / mintSelectionCount)
      Else
        frm.mProgress.Value = 0
      End If
      frm.picProgress.Invalidate()

    End If
    ' Message processing and the time stamp run even without a form, so MayRefresh keeps
    ' throttling when frm is Nothing.
    Call DoEvents(genuDoEventsReason.RefreshScreen)

    mdtmLastRefresh = Now

  End Sub

End Class
