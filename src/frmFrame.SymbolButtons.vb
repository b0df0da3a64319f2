' Routes the main frame's toolbar buttons, symbol menu items, task menu items and keyboard events
' to whichever child form is active, based on ActiveChildForm(). The symbol menu items and the
' cmdGen buttons share one dispatcher: it finds the index of the sender, treats that index as a
' menuGen value, toggles the IPA and text display options on mUnitOpt, and then runs the action
' for the active child form. Task clicks check whether the task is enabled and whether a file with
' vocabulary is open, cancel any running exercise, make a selection, and open frmUnit, which moves
' the frame to menu step 5. Most handlers end with ResetFocus(), and the cmdEdit and cmdFullScreen
' handlers note that it must be the last call. Closing the frame is always cancelled here, and
' shutting down is handed to the active child's cancel routine or to mmuExit_Click.
Imports System.IO
Imports Microsoft.DirectX.DirectSound

Partial Friend Class frmFrame
    Inherits System.Windows.Forms.Form

#Region "Declarations"

    'MenüSchritte:
    '0  kein Menü aktiviert
    '1  (2)  Titelbildschirm, Lizenzbedingungen(, Einleitung ); history.mlngCallHistory() <> 0, wenn nicht in (); folder = ""
    '(2)  Einleitung - Titelbild - Einleitung geht automatisch; muss aber aufgerufen werden. Wichtig für Haupt-EINLEITUNG zu Beginn; zusätzlich aufruf, wenn niect History()
    '3  geöffneter Ordner, keine geöffnete Datei; oder Filterselection aktiviert
    '4  geöffnete Datei (inclusive Loken der datei, Bearbeiten aktiviert), keine geöffnete (letze datei, die in diesem menüschritt geöffnet wurde; noch vokabeln)
    '5  geöffnete (jetzt zuletzt) datei mit Vokabeln

#End Region


#Region "Event procedures"

    ''' <summary>
    ''' Forwards to the vocabulary editor only from the filter, title or tutorial child forms, and
    ''' only while mmuEditVoc is enabled. In the other child forms the click does nothing except
    ''' reset focus.
    ''' </summary>
    Private Sub cmdEdit_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdEdit.MouseUp
        Dim eMDIChildForm As genuForm
        eMDIChildForm = ActiveChildForm()
        Select Case eMDIChildForm
            Case genuForm.Filter_MdiChild, genuForm.Title, genuForm.TutUnit
                If mmuEditVoc.Enabled Then mmuEditVoc_Click(mmuEditVoc, New System.EventArgs)
        End Select
        'must be last action, else form will be closed
        ResetFocus()
    End Sub

    ''' <summary>
    ''' The menu entry only works through the toolbar button, and only when IsClickable allows that
    ''' button. This keeps the menu and button behaviour in step.
    ''' </summary>
    Private Sub mmuSymbolFullScreen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mmuSymbolFullScreen.Click
        If IsClickable(cmdFullScreen) Then cmdFullScreen_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Flips the FullScreen flag first, so SetFrame receives the new state. Both SetFrame arguments
    ''' are Not FullScreen, so entering full screen passes False, False and leaving it passes True,
    ''' True.
    ''' </summary>
    Private Sub cmdFullScreen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdFullScreen.Click
        FullScreen = Not FullScreen
        Dim ctl As Control = ActiveChildControl()
        ' Layout is suspended around SetFrame and MoveStatus, so the frame is laid out once after
        ' both have changed their controls.
        Me.SuspendLayout()
        SetFrame(Not FullScreen, Not FullScreen)
        MoveStatus()
        Me.ResumeLayout()
        'must be last
        ResetFocus()
    End Sub

    ''' <summary>
    ''' All eighteen symbol menu items share one handler. The real work is in
    ''' CmdGenOrMmuGenSymbol_Click, so clicking a menu item and clicking its button take the same
    ''' path.
    ''' </summary>
    Private Sub mmuSymbolGen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
      mmuSymbolCont.Click, mmuSymbolOK.Click, mmuSymbolTipp.Click, mmuSymbolTipps.Click, _
      mmuSymbolSolve.Click, mmuSymbolPrint.Click, mmuSymbolStat.Click, mmuSymbolPause.Click, _
      mmuSymbolBack.Click, mmuSymbolUpload.Click, mmuSymbolRefresh.Click, mmuSymbolInput.Click, _
      mmuSymbolIPAAN.Click, mmuSymbolIPAQU.Click, mmuSymbolTextQU.Click, mmuSymbolTextAN.Click, _
      mmuSymbolTranslation.Click, mmuSymbolTrazFullScreen.Click
        CmdGenOrMmuGenSymbol_Click(sender)
    End Sub

    ''' <summary>
    ''' Handles the eighteen cmdGen buttons that match the eighteen mmuSymbol items above. Both sets
    ''' end up in the same dispatcher.
    ''' </summary>
    Private Sub cmdGen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdGenBack.Click, _
      cmdGenRefresh.Click, cmdGenUpload.Click, cmdGenCont.Click, cmdGenOK.Click, cmdGenStat.Click, cmdGenTipp.Click, _
      cmdGenTipps.Click, cmdGenPrint.Click, cmdGenSolve.Click, cmdGenInput.Click, cmdGenPause.Click, _
      cmdGenIPAQU.Click, cmdGenIPAAN.Click, cmdGenTextQU.Click, cmdGenTextAN.Click, cmdGenTranslation.Click, _
      cmdGenTrazFullScreen.Click
        CmdGenOrMmuGenSymbol_Click(sender)
    End Sub

    ''' <summary>
    ''' The sender can be a cmdGen button or an mmuGenSymbol menu item. Its position in the two
    ''' arrays is the menuGen value that drives every branch below, so both arrays must be ordered
    ''' like the menuGen enumeration.
    ''' </summary>
    Private Sub CmdGenOrMmuGenSymbol_Click(ByVal sender As Object)
        'cmdGen() Click:  klick des Benutzers    ZUG-> EIGENER KLICK, z.B. CreateMenue.isClickable ausgewertet
        Try
            'Get event arg -------------------------
            Dim eGen As menuGen = menuGen.Cont
            ' eGen is set to menuGen.Cont before the search only so that it has a value. A sender
            ' that matches nothing is handled by blnFound instead.
            Dim blnFound As Boolean = False
            ' Scans indices 0 to 17, one for each handled button or menu pair. For example, a
            ' sender that is cmdGen(3) makes eGen CType(3, menuGen), and the loop stops there.
            For i As Integer = 0 To 17
                If sender Is cmdGen(i) OrElse sender Is mmuGenSymbol(i) Then
                    eGen = CType(i, menuGen)
                    blnFound = True
                    Exit For
                End If
            Next
            ' blnFound stays False when no sender matches, and only that case ends here.
            If Not blnFound Then
                ' A sender that is not one of the 36 known controls is reported, and focus is
                ' still reset before leaving.
                UnexpectedCase("")
                ResetFocus()
                Exit Sub
            End If
            ' The check always uses the button, even when the click came from the menu item. A
            ' hidden or disabled button therefore also blocks its menu entry.
            If IsClickable(cmdGen(eGen)) = False Then Exit Sub  'control exists, maybe not visible

            'check whether IPA or Text will be shown during short lasting selection process (see check at end of frmUnit.CallShow)
            Dim blnIPAorTextMode As Boolean = False
            'if user clicks cmdGen the event of corresponding mmuSymbolGen will not be fired and IPAOrTextShown does not be set 
            If Not (mUnitOpt Is Nothing) Then
                ' The four display toggles invert the current option on mUnitOpt before the child
                ' form reacts. Only the two IPA toggles record whether IPA is now switched on, and
                ' that value is used for the remark at the end.
                Select Case eGen
                    Case menuGen.IPAQU
                        ' The form's default property, indexed by mUnitOpt, receives the negation
                        ' of mUnitOpt.mblnShowIPAQU and is then read back as the new mode.
                        Me(mUnitOpt) = Not mUnitOpt.mblnShowIPAQU
                        blnIPAorTextMode = Me(mUnitOpt)
                    Case menuGen.IPAAN
                        ' The IPAAN toggle follows the same pattern as IPAQU, but through the
                        ' ShowIPAAN property.
                        ShowIPAAN(mUnitOpt) = Not mUnitOpt.mblnShowIPAAN
                        blnIPAorTextMode = ShowIPAAN(mUnitOpt)
                    Case menuGen.TextQU
                        ' Hiding the question text is toggled the same way, but blnIPAorTextMode
                        ' stays False, so the IPA remark below never comes from a text toggle.
                        HideTextQU(mUnitOpt) = Not (mUnitOpt.mblnHideTextQU)
                        ' blnIPAorTextShown doesn't be set, cause there's an extra de-/show time in frmTraining !!!
                    Case menuGen.TextAN
                        ' Answer text toggle. Like the question text toggle, it leaves
                        ' blnIPAorTextMode unchanged.
                        HideTextAN(mUnitOpt) = Not (mUnitOpt.mblnHideTextAN)
                        ' blnIPAorTextShown doesn't be set, cause there's an extra de-/show time in frmTraining !!!
                End Select
            End If

            Dim blnTextInput As Boolean = False
            ' Each child form handles only the menuGen values it knows. Every other value falls to
            ' Case Else, which only sets blnTextInput.
            Select Case ActiveChildForm()
                Case genuForm.Title
                    Select Case eGen
                        Case menuGen.Back
                            ' On the title screen, Back only steps from menu step 2 back to step
                            ' 1. At any other step it does nothing.
                            If mshoMenuStep = 2 Then SetMenuStep(False, 1, False)
                        Case Else
                            blnTextInput = True
                    End Select


                Case genuForm.Filter_MdiChild
                    Select Case eGen
                        Case menuGen.OK
                            ' OK makes the filter selection and then opens the vocabulary editor
                            ' for the active file.
                            frmFilterNormal(True).MakeSelection(False)
                            frmDBEdit.CallShow(mAct)  'Show first!
                        Case menuGen.Back
                            ' Back on the filter form runs the filter form's own Cancel button
                            ' handler.
                            frmFilterNormal(True).cmdCancel_Click(Nothing, Nothing)
                        Case menuGen.Upload
                            ' Upload needs WikiUpload permission for the active file and a
                            ' successful Download(True) of the wiki references. Only then is the
                            ' upload dialog shown and the file directory refreshed.
                            If gShow.WikiUpload(mAct) Then
                                If clsWikiRefs.Download(True) Then 'Initialisierung der Homepage, mit Fehlermeldung
                                    frmWikiUpload.CallShow(mAct, False)
                                    RefreshFileDir(False)
                                End If
                            End If
                        Case menuGen.Refresh
                            ' Refresh runs only if wiki download is enabled and the active file
                            ' has a vocabulary file with a wiki base URL. Any missing link in
                            ' mAct, mVF or the URL skips the refresh.
                            If gShow.WikiDownload AndAlso Not (mAct Is Nothing OrElse mAct.mVF Is Nothing OrElse String.IsNullOrEmpty(mAct.mVF.mstrWikiBaseURL)) Then
                                'Refresh, present Selection (for MLV-files it's all voc) 
                                If frmWikiDownload.CallShow(mAct, True, False) = clsWikiDownload.menuResult.FileRefreshed Then
                                    ' The frame repaints before ReOpenAct closes and reloads the
                                    ' file that was just refreshed.
                                    Me.Refresh()
                                    ReOpenAct()
                                End If
                            End If
                        Case menuGen.Print
                            ' In the filter and tutorial forms, Print opens the output frame for
                            ' printing results.
                            ShowOutputFrame(clsTaskOutput.menuType.PrintDoc_Results)
                        Case Else
                            blnTextInput = True
                    End Select
                Case genuForm.TutUnit
                    Select Case eGen
                        Case menuGen.Back
                            ' Back in the tutorial unit is passed to the tutorial form's own back
                            ' routine.
                            frmTutUnit.cmdBack_Click()
                        Case menuGen.Print
                            ShowOutputFrame(clsTaskOutput.menuType.PrintDoc_Results)
                        Case Else
                            blnTextInput = True
                    End Select


                Case genuForm.Connect
                    Select Case eGen
                        Case menuGen.Back
                            ' Back in the exercise forms (connect, crossword, memo, training) runs
                            ' the form's Cancel menu handler, as if the user had chosen Cancel
                            ' there.
                            frmConnect.mmuCancel_Click(frmConnect.mmuCancel, New System.EventArgs)
                        Case menuGen.Pause
                            frmConnect.Pause()
                        Case menuGen.Print
                            ' Connect, memo and training print through
                            ' ShowOutputFrameWithValidPrintTask. The crossword uses the PrintCross
                            ' output type instead.
                            ShowOutputFrameWithValidPrintTask()
                        Case menuGen.Stat
                            frmConnect.SwitchBoxStat()
                        Case menuGen.IPAQU, menuGen.IPAAN, menuGen.TextQU, menuGen.TextAN
                            ' The option on mUnitOpt was already toggled above. The child form
                            ' only redraws its text and IPA from that option.
                            frmConnect.RefreshTextAndIPA()
                        Case menuGen.TrazFullScreen
                            ' TrazFullScreen is a frame-level flag. The connect form applies it by
                            ' running its layout handler directly.
                            TrazFullScreen = Not TrazFullScreen
                            frmConnect.Form_Layout(Nothing, Nothing)

                        Case Else
                            blnTextInput = True
                    End Select


                Case genuForm.Crossword
                    Select Case eGen
                        Case menuGen.Back
                            frmCrossword.mmuCancel_Click(frmCrossword.mmuCancel, New System.EventArgs)
                        Case menuGen.Tipp
                            ' One hint fills a single character, but only while the crossword grid
                            ' is shown.
                            If frmCrossword.pnlCrossword.Visible Then frmCrossword.SolveChar()
                        Case menuGen.Tipps
                            ' Tipps solves a word in the crossword grid. In the word-search puzzle
                            ' it runs auto-find instead, or asks the user to pick a word in the
                            ' list first if the auto-find button is hidden.
                            If frmCrossword.pnlCrossword.Visible Then frmCrossword.SolveWord()
                            If frmCrossword.pnlSearchPuzzle.Visible Then
                                If frmCrossword.cmdAutoFind.Visible Then
                                    frmCrossword.cmdAutoFind_Click(frmCrossword.cmdAutoFind, New System.EventArgs)
                                Else
                                    MsgBoxWithProgramTitle(Ty("Bitte klicken Sie zuerst einen Eintrag in der Liste der gesuchten Wörter an!§01773§"), MsgBoxStyle.OkOnly)
                                End If
                            End If
                        Case menuGen.Pause
                            frmCrossword.Pause()
                        Case menuGen.Print
                            ' Print is offered only while either the crossword or the word-search
                            ' panel is visible.
                            If frmCrossword.pnlCrossword.Visible Or frmCrossword.pnlSearchPuzzle.Visible Then
                                ShowOutputFrame(clsTaskOutput.menuType.PrintCross)
                            End If
                        Case menuGen.Solve
                            frmCrossword.SolveAll()
                        Case menuGen.IPAQU, menuGen.IPAAN, menuGen.TextQU, menuGen.TextAN
                            frmCrossword.RefreshTextAndIPA()
                        Case Else
                            blnTextInput = True
                    End Select


                Case genuForm.Memo
                    Select Case eGen
                        Case menuGen.Back
                            frmMemo.mmuCancel_Click(frmMemo.mmuCancel, New System.EventArgs)
                        Case menuGen.Pause
                            frmMemo.Pause()
                        Case menuGen.Print
                            ShowOutputFrameWithValidPrintTask()
                        Case menuGen.Tipp
                            ' In the memo game, a hint calls the form's cheat handler.
                            frmMemo.cmdCheat_Click()
                        Case menuGen.IPAQU, menuGen.IPAAN, menuGen.TextQU, menuGen.TextAN
                            frmMemo.RefreshTextAndIPA()
                        Case Else
                            blnTextInput = True
                    End Select


                Case genuForm.Training
                    Select Case eGen
                        Case menuGen.Back
                            frmTraining.mmuCancel_Click(frmTraining.mmuCancel, New System.EventArgs)
                        Case menuGen.Input
                            frmTraining.SwitchInputOn()
                        Case menuGen.Translation
                            frmTraining.SwitchTranslation()
                        Case menuGen.Pause
                            frmTraining.Pause()
                        Case menuGen.Print
                            ShowOutputFrameWithValidPrintTask()
                        Case menuGen.Stat
                            frmTraining.SwitchBoxStat()
                        Case menuGen.Tipp
                            ' SolveChar(False) reveals one hint step and SolveChar(True) is used
                            ' for Tipps. Both go to the same training routine.
                            frmTraining.SolveChar(False)
                        Case menuGen.Tipps
                            frmTraining.SolveChar(True)
                        Case menuGen.IPAQU, menuGen.IPAAN, menuGen.TextQU, menuGen.TextAN
                            frmTraining.RefreshTextAndIPA()

                        Case menuGen.TrazFullScreen
                            TrazFullScreen = Not TrazFullScreen
                            ' The training form applies TrazFullScreen the same way as the connect
                            ' form, through its layout handler.
                            frmTraining.Form_Layout(Nothing, Nothing)

                        Case Else
                            blnTextInput = True
                    End Select

                Case genuForm.DBEdit
                    Select Case eGen
                        Case menuGen.Back
                            ' In the vocabulary editor, Back and OK map to the editor's cancel and
                            ' OK routines.
                            frmDBEdit.mmuCancel_Click(Nothing, Nothing)
                        Case menuGen.OK
                            frmDBEdit.cmdOK_Click()
                        Case Else
                            blnTextInput = True
                    End Select
                Case genuForm.None
                    Select Case eGen
                        ' With no child form active, Back behaves as on the title screen: only
                        ' step 2 returns to step 1.
                        Case menuGen.Back : If mshoMenuStep = 2 Then SetMenuStep(False, 1, False)
                        Case Else
                            blnTextInput = True
                    End Select
            End Select


            ' The IPA remark appears only when an IPA toggle switched IPA on, the installed fonts
            ' do not support IPA characters, and the remark has not yet been shown in this
            ' session. Storing the current session number afterwards limits it to once per
            ' session: if mintSession is 7 and mintIPARemarkSession is 6, the remark shows and the
            ' stored value becomes 7.
            If blnIPAorTextMode And Not gInstallInfo.mblnIPACharsSupported AndAlso gUser.mintIPARemarkSession < gUser.mintSession Then
                gUser.mintIPARemarkSession = gUser.mintSession
                clsIPA.ShowRemark()
            End If

            ' ResetFocus sits inside the Try. If any step above throws, the empty Catch ends the
            ' handler without resetting focus.
            ResetFocus()

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Closes the active file and loads it again from the same place. This is used after a wiki
    ''' refresh has replaced the file's contents, and it is expected only at menu step 3.
    ''' </summary>
    Private Sub ReOpenAct()
        If mshoMenuStep <> 3 Then UnexpectedCase("")

        ' Path, folder, chapter and location are read before mmuClose_Click runs, so VFileLoad2
        ' can reopen the same file with the values it had while it was open.
        Dim vstrFileName As String = mAct.Path
        Dim vstrFolder As String = mAct.mstrFolder  '==mstrFolder
        Dim vstrChapter As String = mAct(False)    '==mstrChapter
        Dim vintLocation As clsFile.menuLocation = mAct.meintLocation
        mmuClose_Click(Nothing, Nothing)        'closes the act in mFileDir      
        VFileLoad2(vstrFileName, vstrFolder, vstrChapter, vintLocation)
    End Sub

    ''' <summary>
    ''' The info menu item works only when the info button is clickable, and then runs the button's
    ''' handler.
    ''' </summary>
    Private Sub mmuSymbolInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mmuSymbolInfo.Click
        If IsClickable(cmdInfo) Then cmdInfo_MouseUp(Nothing, Nothing)
    End Sub

    Private Sub cmdInfo_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdInfo.MouseUp
        ' Shows the hint for the current window options, then gives focus back.
        gHelp.ShowHint(False, gWinOpt)
        ResetFocus()
    End Sub

    ''' <summary>
    ''' Decides whether the program level may change, in this order: access rights, then whether the
    ''' vocabulary editor is open, then the menu step. Only when all checks pass and the level is
    ''' really different is it stored and applied.
    ''' </summary>
    Friend Sub SetUserLevelAttempt(ByVal vintNewLevel As Integer)
        Try
            Dim eNewLevel As clsShow.menuLevel = CType(vintNewLevel, clsShow.menuLevel)
            ' A level the user has no access to opens the full-version dialog and changes nothing.
            If Not gAccess.UserLevel_Allow(eNewLevel) Then
                frmFullVersion.CallShow()
            ElseIf ActiveChildForm() = genuForm.DBEdit Then
                MsgBoxWithProgramTitle(Ty("Um den Funktionsumfang des Programms (Anwendermodus) zu ändern, verlassen Sie bitte zunächst die V+eingabe.§07441§"), MsgBoxStyle.OkOnly)
            ElseIf mshoMenuStep >= 4 Then
                If mshoMenuStep = 5 Then
                    MsgBoxWithProgramTitle(Ty("Um den Funktionsumfang des Programms (Anwendermodus) zu ändern, beenden Sie bitte zunächst die Lektion und schließen Sie die aktuelle V+datei.§07442§"), MsgBoxStyle.OkOnly)
                Else
                    MsgBoxWithProgramTitle(Ty("Um den Funktionsumfang des Programms (Anwendermodus) zu ändern, schließen Sie bitte zunächst die aktuelle V+datei.§07443§"), MsgBoxStyle.OkOnly)
                End If
            ElseIf eNewLevel <> gUser.meintProgramLevel Then
                gUser.meintProgramLevel = eNewLevel
                SetProgramLevel(gUser.meintProgramLevel)
            End If
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "Properties CheckMenuItem"

    ''' <summary>
    ''' The user-level menu item goes through the button handler only when IsClickable allows the
    ''' button.
    ''' </summary>
    Private Sub mmuSymbolUserLevel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mmuSymbolUserLevel.Click
        If IsClickable(cmdUserLevel) Then cmdUserLevel_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Moves to the next allowed level in the cycle 0, 1, 2, 3, then back to 0. For example, at
    ''' level 2 with only levels 0 and 2 allowed, i goes to 3 (not allowed), then wraps to 0
    ''' (allowed) and stops, so level 0 is requested.
    ''' </summary>
    Friend Sub cmdUserLevel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdUserLevel.Click
        Dim i As Integer = gUser.meintProgramLevel
        Do
            i = i + 1
            If i >= 4 Then i = 0
            If gAccess.UserLevel_Allow(CType(i, clsShow.menuLevel)) Then Exit Do
        Loop Until i = gUser.meintProgramLevel
        SetUserLevelAttempt(i)
        ' Whatever level was reached, the full-version dialog is also shown whenever the user's
        ' levels are restricted.
        If gAccess.UserLevelsRestricted() Then frmFullVersion.CallShow()
        ResetFocus()
    End Sub

#End Region

#Region "Properties Task"

    Friend Sub mmuUnitStartOfTask_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles mmuUnitStartView.Click, _
    mmuUnitStartMChoice.Click, mmuUnitStartDictation.Click, mmuUnitStartConnect.Click, mmuUnitStartTrain.Click, mmuUnitStartType.Click, mmuUnitStartSuper.Click, _
    mmuUnitStartMemo.Click, mmuUnitStartSpeak.Click, _
    mmuUnitStartSearch.Click, mmuUnitStartCross.Click, _
    mmuUnitStartTrazTrain.Click, mmuUnitStartTrazConnect.Click, mmuUnitStartTrazDictation.Click, mmuUnitStartTrazMChoice.Click
        ' mTasks maps the clicked ToolStripMenuItem to its task frame. A menu item with no task
        ' frame gives Nothing, which TaskClicked ignores.
        TaskClicked(mTasks.TaskFrameOfMenuItem(DirectCast(sender, ToolStripMenuItem)))
    End Sub

    ''' <summary>
    ''' Handles a click on a task in four ways, in this order: Traz group tasks only expand or
    ''' collapse; tasks without a training type open an output frame; disabled tasks explain why
    ''' they cannot run; and otherwise a lesson is started if a file with vocabulary is open.
    ''' </summary>
    Private Sub TaskClicked(ByVal vTask As clsTaskFrame)
        If vTask Is Nothing Then Exit Sub

        If vTask.meintType = clsTaskFrame.menuType.Traz Then
            ' An enabled Traz task toggles between expanded and collapsed. A disabled one always
            ' ends up collapsed, because False And anything is False. picTask is invalidated so
            ' the change is redrawn.
            vTask.mblnExpanded = (vTask.mblnEnabled And Not vTask.mblnExpanded)
            Me.picTask.Invalidate()
        ElseIf vTask.meintTrainType = genuTT.None Then
            DeExpandTraz()
            ' Tasks with no training type (genuTT.None) do not start a lesson. They collapse the
            ' Traz group and open the output frame for that task type.
            ShowOutputFrame(OutputFrameTaskOfTask(vTask.meintType))
        ElseIf vTask.mblnEnabled = False Then

            Dim strMsg, strMsg2 As String
            ' ~1 is filled with the name of the training type and ~2 with mAct(True). The second
            ' message tells the user where to change the training type settings.
            strMsg = Tx(Ty("Der Trainingstyp '~1' steht für die V+datei ~2 nicht zur Auswahl{{-}}!§01774§"), NameOfTrainType(vTask.meintTrainType), mAct(True))
            strMsg2 = Ty("Ändern Sie ggf. die Einstellungen unter 'Bearbeiten / Einstellungen', Registerkarte 'Trainingstypen'!§01775§")
            MsgBoxWithProgramTitle(strMsg & vbCrLf & vbCrLf & strMsg2, MsgBoxStyle.OkOnly)
        ElseIf NoFileOrVocs() = False Then

            'save task which the user is currently clicking
            gNotify.Frame_mAction.SetPerformTask(vTask.meintType)

            ' If an exercise is running, only its Cancel handler is called here. The task saved in
            ' Frame_mAction just above is what is left for the next step to use.
            Select Case ActiveChildForm()
                Case genuForm.Training
                    frmTraining.mmuCancel_Click(frmTraining.mmuCancel, New System.EventArgs)
                Case genuForm.Connect
                    frmConnect.mmuCancel_Click(frmConnect.mmuCancel, New System.EventArgs)
                Case genuForm.Memo
                    frmMemo.mmuCancel_Click(frmMemo.mmuCancel, New System.EventArgs)
                Case genuForm.Crossword
                    frmCrossword.mmuCancel_Click(frmCrossword.mmuCancel, New System.EventArgs)
                ' No exercise is running. The saved task is cleared and the selection is made
                ' directly from the filter or tutorial form.
                Case Else
                    'kein Starten der Vokabelaufgabe:

                    'if firSelection Is Nothing after FilterForm is left, no vocs have been selected and Cancel is done
                    gNotify.Frame_mAction.Clear()

                    Dim blnSelectionMade As Boolean
                    Dim blnIsTutUnit As Boolean
                    Select Case ActiveChildForm()
                        Case genuForm.Filter_MdiChild
                            blnIsTutUnit = False
                            blnSelectionMade = frmFilterNormal(True).MakeSelection(True)
                        Case genuForm.TutUnit
                            blnIsTutUnit = True
                            blnSelectionMade = frmTutUnit.MakeSelection()
                        ' Any other child form is reported as an unexpected case. blnSelectionMade
                        ' then stays False, so no lesson is started.
                        Case Else : UnexpectedCase("")
                    End Select

                    If blnSelectionMade Then
                        ' Once a selection exists, the Traz group is collapsed and the task is
                        ' marked as selected, before frmUnit is opened with the task's training
                        ' type and learn mode.
                        DeExpandTraz()
                        'Einstellung des Trainingstyps und der 'Trainings-Optionen'
                        mTasks.SelectTask(vTask)
                        '__________________________________________________________
                        'ZWEITER-SCHRITT: Aufrufen des Fensters führt automatisch zur Eingabe bzw. Test
                        mUnitOpt = frmUnit.CallShow(mAct, blnIsTutUnit, vTask.meintTrainType, vTask.meintLearnMode)
                        ' A non-Nothing mUnitOpt means the lesson window accepted the start. The
                        ' wait cursor is shown and the frame moves to menu step 5.
                        If Not mUnitOpt Is Nothing Then
                            MousePointerHourglass()
                            SetMenuStep(True, 5, False)
                        Else
                            'user unchecked everything, vTask remains check+enable, but mnuUnit() was disabled and enabled again (unchecked, checked enabled)
                            mTasks.SelectTask(Nothing)
                            ' When frmUnit returns Nothing, the task selection is undone, the
                            ' status bar is cleared (empty topic, zero selected) and shown again,
                            ' and the menu step goes back to 3 without calling SetMenuStep.
                            With gStatus
                                .mstrTopic = ""
                                .mintSelected = 0
                                .Show(mAct, gUser)
                            End With
                            mshoMenuStep = 3
                        End If
                    End If
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Collapses the Traz group. It does nothing if there are no task frames yet or no Traz entry
    ''' among them.
    ''' </summary>
    Private Sub DeExpandTraz()
        If Not mTasks Is Nothing AndAlso Not mTasks(clsTaskFrame.menuType.Traz) Is Nothing Then _
          mTasks(clsTaskFrame.menuType.Traz).mblnExpanded = False
    End Sub

#End Region

#Region "Properties TaskNewCont"

    ''' <summary>
    ''' Handles clicks on the tasks that add new learning content. A disabled task shows a message
    ''' chosen by the menu step; an enabled one is marked as selected only for the length of its
    ''' action.
    ''' </summary>
    Private Sub TaskNewContClicked(ByVal vTask As clsTaskNewCont)
        If vTask Is Nothing Then Exit Sub

        If vTask.mblnEnabled = False Then
            Dim strMsg As String
            ' Below step 3 no file is open. The extra advice depends on whether any language
            ' folder exists and whether a folder is currently open.
            If mshoMenuStep < 3 Then
                strMsg = Tx(Ty("Die Funktion '~1' kann erst aufgerufen werden, nachdem Sie eine V+datei geöffnet haben, in die Sie die neuen Lerninhalte aufnehmen möchten.§08132§"), vTask.mstrText)
                If mFileDir.FolderLangCount() = 0 Then
                    strMsg = strMsg & vbCrLf & vbCrLf & Ty("Bitte klicken Sie zunächst auf 'Neuer S+ordner', um einen S+ordner für die V+datei zu erstellen (z.B. 'Englisch').§08133§")
                    strMsg = strMsg & vbCrLf & vbCrLf & Ty("Klicken Sie dann auf 'Neue V+datei', um eine V+datei zu erstellen.§08134§")
                ElseIf String.IsNullOrEmpty(mstrFolder) Then
                    strMsg = strMsg & vbCrLf & vbCrLf & Ty("Bitte öffnen Sie zuerst einen S+ordner bzw. klicken Sie auf 'Neuer S+ordner', um einen S+ordner hinzuzufügen.§08135§")
                    strMsg = strMsg & vbCrLf & vbCrLf & Ty("Öffnen Sie dann eine V+datei bzw. klicken Sie auf 'Neue V+datei', um eine V+datei zu erstellen.§08136§")
                Else
                    strMsg = strMsg & vbCrLf & vbCrLf & Ty("Bitte öffnen Sie eine V+datei bzw. klicken Sie auf 'Neue V+datei', um eine V+datei zu erstellen.§08137§")
                End If
            ElseIf mshoMenuStep = 5 Then
                strMsg = Ty("Diese Funktion steht während des V+trainings nicht zur Verfügung; bitte beenden Sie zunächst die aktuelle Lektion.§08138§")
            Else
                strMsg = Ty("Diese Funktion steht gegenwärtig nicht zur Verfügung.§08139§")
            End If
            MsgBoxNormal(strMsg, MsgBoxStyle.OkOnly, vTask.mstrText)
        Else

            ' The task is selected before its action runs and cleared again afterwards, so it
            ' appears selected only while the action runs.
            mTasksNewCont.SelectTask(vTask)

            Select Case vTask.meintType
                Case clsTaskNewCont.menuType.Download
                    If Me.mmuImportWeb.Enabled Then mmuImportWeb_Click(Nothing, Nothing)

                Case clsTaskNewCont.menuType.PremiumDownload
                    If mmuImportPremium.Enabled Then mmuImportPremium_Click(Nothing, Nothing)

                Case clsTaskNewCont.menuType.Dict
                    ' The dictionary handler is a MouseUp handler, so a synthetic left-button
                    ' MouseEventArgs at (0, 0) with no clicks stands in for a real click.
                    If cmdDict.Visible Then cmdDict_MouseUp(cmdDict, New System.Windows.Forms.MouseEventArgs(MouseButtons.Left, 0, 0, 0, 0))

                Case clsTaskNewCont.menuType.TextFile
                    If Me.mmuImportTextFile.Enabled Then mmuImportTextFile_Click(Nothing, Nothing)

                Case clsTaskNewCont.menuType.Edit
                    ' Editing content goes to the correct button during a lesson (step 5) and to
                    ' the edit button otherwise. In both cases the button must be visible.
                    If mshoMenuStep = 5 Then
                        If cmdCorrect.Visible Then cmdCorrect_MouseUp(Nothing, Nothing)
                    Else
                        If cmdEdit.Visible Then cmdEdit_MouseUp(Nothing, Nothing)
                    End If

                Case Else
                    UnexpectedCase("")
            End Select

            mTasksNewCont.SelectTask(Nothing)
        End If
    End Sub

#End Region

#Region "Properties frmFrame event procedures"

    ''' <summary>
    ''' Runs for the window close button and for code calls to Close. When UserIsClosing agrees,
    ''' shutdown is flagged and the close is always cancelled; ending the program is left to the
    ''' routines called here.
    ''' </summary>
    Private Sub frmFrame_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        'call: Close-Windows-Button oder xyz.Close() (gUnit.Close() retains e.cancel = false)

        If UserIsClosing(Me, e) Then
            gNotify.Frame_mblnShutDown = True

            Dim closing_succed As Boolean = False

            'close active form if you can
            Select Case ActiveChildForm()
                ' Each running exercise is closed through its Cancel handler, which then sees
                ' Frame_mblnShutDown set to True.
                Case genuForm.Training
                    closing_succed = True
                    frmTraining.mmuCancel_Click(frmTraining.mmuCancel, New System.EventArgs)
                Case genuForm.Connect
                    closing_succed = True
                    frmConnect.mmuCancel_Click(frmConnect.mmuCancel, New System.EventArgs)
                Case genuForm.Memo
                    closing_succed = True
                    frmMemo.mmuCancel_Click(frmMemo.mmuCancel, New System.EventArgs)
                Case genuForm.Crossword
                    closing_succed = True
                    frmCrossword.mmuCancel_Click(frmCrossword.mmuCancel, New System.EventArgs)
                Case genuForm.DBEdit
                    closing_succed = True
                    ' MsgBoxStyle.OkCancel (1) Or AbortRetryIgnore (2) gives 3, which is
                    ' YesNoCancel, so the answers are Yes, No or Cancel. DefaultButton3 makes
                    ' Cancel the default button.
                    Select Case MsgBoxNormal(Ty("Möchten Sie die Änderungen an der V+datei speichern?§01776§"), MsgBoxStyle.OkCancel Or MsgBoxStyle.AbortRetryIgnore Or MsgBoxStyle.DefaultButton3, Ty("Programm beenden§01777§"))
                        Case MsgBoxResult.Cancel
                            ' Cancel clears the shutdown flag, so the program keeps running with
                            ' the vocabulary editor still open.
                            gNotify.Frame_mblnShutDown = False          'wegen der Frage im Vokabel-Editor
                        Case MsgBoxResult.Yes
                            ' Yes closes the editor and saves without asking again. No, or any
                            ' other answer, closes it without saving.
                            frmDBEdit.CloseForm(True, False)            'Änderungen werden gespeichert, ohne weitere Meldung
                        Case Else
                            frmDBEdit.CloseForm(False, False)
                    End Select
                Case Else
                    closing_succed = False
            End Select

            'should close the frame
            If Not closing_succed Then
                'Kein Fenster wurde geschlossen; es gibt kein geöffnetes Fenster

                'Dateimenü und über sein Klick-Ereignis, die IsClosing-Abfage mit der selben Routine.
                mmuExit_Click(mmuExit, New System.EventArgs)
            End If
            ' The frame never closes directly from this event. It waits for the routines above to
            ' end the program.
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Key events on the frame are passed to the matching handler of the active child form. With no
    ''' child form active, the key is not handled here.
    ''' </summary>
    Private Sub frmFrame_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case ActiveChildForm()
            'Keyboard-Aktionen liegen im Formular, Tastatur-Routine ausschliesslich dort
            Case genuForm.Title : frmTitle.frmTitle_KeyDown(sender, e)
            Case genuForm.Filter_MdiChild : frmFilterNormal(True).frmFilter_KeyDown(sender, e)
            Case genuForm.TutUnit : frmTutUnit.frmTutUnit_KeyDown(sender, e)
            Case genuForm.Connect : frmConnect.frmConnect_KeyDown(sender, e)
            Case genuForm.Crossword : frmCrossword.frmCrossword_KeyDown(sender, e)
            Case genuForm.Memo : frmMemo.frmMemo_KeyDown(sender, e)
            Case genuForm.Training : frmTraining.frmTraining_KeyDown(sender, e)
            Case genuForm.DBEdit : frmDBEdit.frmDBEdit_KeyDown(sender, e)
        End Select
    End Sub

    ''' <summary>
    ''' KeyPress is routed to the same child forms as KeyDown.
    ''' </summary>
    Private Sub frmFrame_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Select Case ActiveChildForm()
            Case genuForm.Title : frmTitle.frmTitle_KeyPress(sender, e)
            Case genuForm.Filter_MdiChild : frmFilterNormal(True).frmFilter_KeyPress(sender, e)
            Case genuForm.TutUnit : frmTutUnit.frmTutUnit_KeyPress(sender, e)
            Case genuForm.Connect : frmConnect.frmConnect_KeyPress(sender, e)
            Case genuForm.Crossword : frmCrossword.frmCrossword_KeyPress(sender, e)
            Case genuForm.Memo : frmMemo.frmMemo_KeyPress(sender, e)
            Case genuForm.Training : frmTraining.frmTraining_KeyPress(sender, e)
            Case genuForm.DBEdit : frmDBEdit.frmDBEdit_KeyPress(sender, e)
        End Select
    End Sub

    ''' <summary>
    ''' KeyUp completes the same routing as KeyDown and KeyPress, so each child form receives all
    ''' three key events.
    ''' </summary>
    Private Sub frmFrame_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Select Case ActiveChildForm()
            Case genuForm.Title : frmTitle.frmTitle_KeyUp(sender, e)
            Case genuForm.Filter_MdiChild : frmFilterNormal(True).frmFilter_KeyUp(sender, e)
            Case genuForm.TutUnit : frmTutUnit.frmTutUnit_KeyUp(sender, e)
            Case genuForm.Connect : frmConnect.frmConnect_KeyUp(sender, e)
            Case genuForm.Crossword : frmCrossword.frmCrossword_KeyUp(sender, e)
            Case genuForm.Memo : frmMemo.frmMemo_KeyUp(sender, e)
            Case genuForm.Training : frmTraining.frmTraining_KeyUp(sender, e)
            Case genuForm.DBEdit : frmDBEdit.frmDBEdit_KeyUp(sender, e)
        End Select
    End Sub

#End Region

End Class
