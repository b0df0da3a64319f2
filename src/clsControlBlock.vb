''' <summary>
''' Wraps the control-panel buttons and their matching menu items in clsImageButton objects, and
''' decides which of them are enabled, visible, highlighted and captioned for the current training
''' mode and options. The form hands over its controls through the Init methods, starting with
''' Init0. Init0 supplies the tooltip and panel that the later Init calls and the Show methods use,
''' and each later Init stores its buttons and menu items and builds their wrappers. After that, the
''' form drives state through the Enable, Show, SetHighlight and ToolTip methods, while Button maps
''' a menuButton value to its wrapper and picks the large or small Record and Replay pair by the
''' size last set with SetRecordSize. For the audio, info and sentence buttons, visibility follows
''' mshoControlVisSymbols: 0 hides them, 1 shows only enabled ones and 2 shows all.
''' </summary>
Friend Class clsControlBlock

    '========================================================
    ' Description: The menu bar buttons on the window's surface
    '========================================================

    Friend Enum menuType
        ''' <summary>
        ''' These are the buttons SetHighlight can recolour and switch between State 0 and 1. Record
        ''' and Replay resolve to the pair of the current record size.
        ''' </summary>
        Solve
        Right
        Wrong
        Learned
        Record
        Replay
    End Enum

    ''' <summary>
    ''' Keys for Button(). The members ending in 2 are the second set: the edge buttons for Solve,
    ''' Right, Wrong and Learned, and the second Info, Sent and Audio buttons. Record and Replay
    ''' each stand for both a large and a small control.
    ''' </summary>
    Friend Enum menuButton
        ViewLeft
        ViewBoth
        ViewRight
        SuperPauseResume
        SuperRight
        SuperWrong
        SuperLearned
        Solve
        Right
        Wrong
        Learned
        Solve2
        Right2
        Wrong2
        Learned2
        Record
        Replay
        AddInfoQ1
        AddInfoA1
        AddInfoQ2
        AddInfoA2
        AddSentQ1
        AddSentA1
        AddSentQ2
        AddSentA2
        AudioQ1
        AudioA1
        AudioQ2
        AudioA2
    End Enum

    ''' <summary>
    ''' Chooses which of the two Record/Replay button pairs Button() returns and which pair
    ''' SetRecordSize hides.
    ''' </summary>
    Friend Enum menuRecordSize
        Small
        Large
    End Enum

    'shared:
    Private mToolTip As ToolTip
    ''' <summary>
    ''' Set by SetRecordSize. Until then it holds Small, the enum's zero value, so Button(Record)
    ''' returns the small pair.
    ''' </summary>
    Private meintRecordSize As menuRecordSize

    'form-specific:
    Private pnlControls As Panel

    Private cmdViewLeft As Button
    Private cmdViewBoth As Button
    Private cmdViewRight As Button

    Private cmdSuperPauseResume As Button
    Private cmdSuperRight As Button
    Private cmdSuperWrong As Button
    Private cmdSuperLearned As Button

    Private cmdSolve As Button
    Private cmdRight As Button
    Private cmdWrong As Button
    Private cmdLearned As Button

    Private cmdSolve2 As Button
    Private cmdRight2 As Button
    Private cmdWrong2 As Button
    Private cmdLearned2 As Button

    Private cmdRecordLarge As Button
    Private cmdRecordSmall As Button
    Private cmdReplayLarge As Button
    Private cmdReplaySmall As Button

    ''' <summary>
    ''' The Info and Sent controls are kept besides their wrappers because IsInfo2 to IsSentQ
    ''' identify a clicked control by reference, and ShowInfoAndSent reads Enabled from the controls
    ''' themselves.
    ''' </summary>
    Private cmdAddInfoQ1 As Button
    Private cmdAddInfoA1 As Button
    Private cmdAddInfoQ2 As Button
    Private cmdAddInfoA2 As Button

    ''' <summary>
    ''' These two are Friend, unlike their siblings, so other code in the assembly can reach these
    ''' controls directly.
    ''' </summary>
    Friend cmdAddSentQ1 As Button
    Friend cmdAddSentA1 As Button
    Private cmdAddSentQ2 As Button
    Private cmdAddSentA2 As Button

    Private cmdAudioQ1 As Button
    Private cmdAudioA1 As Button
    Private cmdAudioQ2 As Button
    Private cmdAudioA2 As Button

    ''' <summary>
    ''' Menu items that mirror the buttons. Each is handed to its clsImageButton, and
    ''' SetShortcutKeyDisplay writes the shortcut text into them. The separators are only toggled by
    ''' the Show methods and are checked for Nothing before use.
    ''' </summary>
    Private mmuViewLeft As System.Windows.Forms.ToolStripMenuItem
    Private mmuViewBoth As System.Windows.Forms.ToolStripMenuItem
    Private mmuViewRight As System.Windows.Forms.ToolStripMenuItem
    Private mmuSepView As System.Windows.Forms.ToolStripSeparator
    Private mmuSuperPauseResume As System.Windows.Forms.ToolStripMenuItem
    Private mmuSuperRight As System.Windows.Forms.ToolStripMenuItem
    Private mmuSuperWrong As System.Windows.Forms.ToolStripMenuItem
    Private mmuSuperLearned As System.Windows.Forms.ToolStripMenuItem
    Private mmuSepSuper As System.Windows.Forms.ToolStripSeparator
    Private mmuSolve As System.Windows.Forms.ToolStripMenuItem
    Private mmuRight As System.Windows.Forms.ToolStripMenuItem
    Private mmuWrong As System.Windows.Forms.ToolStripMenuItem
    Private mmuLearned As System.Windows.Forms.ToolStripMenuItem
    Private mmuSep2 As System.Windows.Forms.ToolStripSeparator
    Private mmuSolve2 As System.Windows.Forms.ToolStripMenuItem
    Private mmuRight2 As System.Windows.Forms.ToolStripMenuItem
    Private mmuWrong2 As System.Windows.Forms.ToolStripMenuItem
    Private mmuLearned2 As System.Windows.Forms.ToolStripMenuItem
    Private mmuSepRecord As System.Windows.Forms.ToolStripSeparator
    Private mmuRecord As System.Windows.Forms.ToolStripMenuItem
    Private mmuReplay As System.Windows.Forms.ToolStripMenuItem
    Private mmuSepAddQ As System.Windows.Forms.ToolStripSeparator
    Private mmuSepAddA As System.Windows.Forms.ToolStripSeparator
    Private mmuAddInfoQ1 As System.Windows.Forms.ToolStripMenuItem
    Private mmuAddInfoA1 As System.Windows.Forms.ToolStripMenuItem
    Private mmuAddInfoQ2 As System.Windows.Forms.ToolStripMenuItem
    Private mmuAddInfoA2 As System.Windows.Forms.ToolStripMenuItem
    Private mmuAddSentQ1 As System.Windows.Forms.ToolStripMenuItem
    Private mmuAddSentA1 As System.Windows.Forms.ToolStripMenuItem
    Private mmuAddSentQ2 As System.Windows.Forms.ToolStripMenuItem
    Private mmuAddSentA2 As System.Windows.Forms.ToolStripMenuItem
    Private mmuAudioQ1 As System.Windows.Forms.ToolStripMenuItem
    Private mmuAudioA1 As System.Windows.Forms.ToolStripMenuItem
    Private mmuAudioQ2 As System.Windows.Forms.ToolStripMenuItem
    Private mmuAudioA2 As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Wrappers built by the Init methods; a group whose Init has not run stays Nothing. Only the
    ''' Super, Record/Replay and Audio groups are checked for that before use, so the other groups
    ''' must be initialized before their Enable and Show methods run.
    ''' </summary>
    Private mImageButtonViewLeft As clsImageButton
    Private mImageButtonViewBoth As clsImageButton
    Private mImageButtonViewRight As clsImageButton

    Private mImageButtonSuperPauseResume As clsImageButton
    Private mImageButtonSuperRight As clsImageButton
    Private mImageButtonSuperWrong As clsImageButton
    Private mImageButtonSuperLearned As clsImageButton

    Private mImageButtonSolve As clsImageButton
    Private mImageButtonRight As clsImageButton
    Private mImageButtonWrong As clsImageButton
    Private mImageButtonLearned As clsImageButton

    Private mImageButtonSolve2 As clsImageButton
    Private mImageButtonRight2 As clsImageButton
    Private mImageButtonWrong2 As clsImageButton
    Private mImageButtonLearned2 As clsImageButton

    ''' <summary>
    ''' Both size pairs are built with the same mmuRecord and mmuReplay, so one menu item serves
    ''' whichever pair is active.
    ''' </summary>
    Private mImageButtonRecordLarge As clsImageButton
    Private mImageButtonReplayLarge As clsImageButton
    Private mImageButtonRecordSmall As clsImageButton
    Private mImageButtonReplaySmall As clsImageButton

    Private mImageButtonInfoQ1 As clsImageButton
    Private mImageButtonInfoA1 As clsImageButton
    Private mImageButtonInfoQ2 As clsImageButton
    Private mImageButtonInfoA2 As clsImageButton

    Private mImageButtonSentQ1 As clsImageButton
    Private mImageButtonSentA1 As clsImageButton
    Private mImageButtonSentQ2 As clsImageButton
    Private mImageButtonSentA2 As clsImageButton

    Private mImageButtonAudioQ1 As clsImageButton
    Private mImageButtonAudioA1 As clsImageButton
    Private mImageButtonAudioQ2 As clsImageButton
    Private mImageButtonAudioA2 As clsImageButton

    'used in ActivateMenuFromControl
    Friend mintNextSentQ As Integer
    Friend mintNextSentA As Integer
    Friend mintNextInfoQ As Integer
    Friend mintNextInfoA As Integer

    ''' <summary>
    ''' Maps a menuButton to its wrapper with a direct Select. Record and Replay follow
    ''' meintRecordSize: after SetRecordSize(Large), Button(Record) yields mImageButtonRecordLarge.
    ''' The result is Nothing if that wrapper was never created, for example a size whose controls
    ''' InitRecord received as Nothing, so callers that may hit this case check for it.
    ''' </summary>
    Friend Function Button(ByVal veintButton As menuButton) As clsImageButton
        Select Case veintButton
            Case menuButton.ViewLeft
                Return mImageButtonViewLeft
            Case menuButton.ViewBoth
                Return mImageButtonViewBoth
            Case menuButton.ViewRight
                Return mImageButtonViewRight
            Case menuButton.SuperPauseResume
                Return mImageButtonSuperPauseResume
            Case menuButton.SuperRight
                Return mImageButtonSuperRight
            Case menuButton.SuperWrong
                Return mImageButtonSuperWrong
            Case menuButton.SuperLearned
                Return mImageButtonSuperLearned
            Case menuButton.Solve
                Return mImageButtonSolve
            Case menuButton.Right
                Return mImageButtonRight
            Case menuButton.Wrong
                Return mImageButtonWrong
            Case menuButton.Learned
                Return mImageButtonLearned
            Case menuButton.Solve2
                Return mImageButtonSolve2
            Case menuButton.Right2
                Return mImageButtonRight2
            Case menuButton.Wrong2
                Return mImageButtonWrong2
            Case menuButton.Learned2
                Return mImageButtonLearned2
            Case menuButton.Record
                If meintRecordSize = menuRecordSize.Large Then
                    Return mImageButtonRecordLarge
                Else
                    Return mImageButtonRecordSmall
                End If
            Case menuButton.Replay
                If meintRecordSize = menuRecordSize.Large Then
                    Return mImageButtonReplayLarge
                Else
                    Return mImageButtonReplaySmall
                End If
            Case menuButton.AddInfoQ1
                Return mImageButtonInfoQ1
            Case menuButton.AddInfoA1
                Return mImageButtonInfoA1
            Case menuButton.AddInfoQ2
                Return mImageButtonInfoQ2
            Case menuButton.AddInfoA2
                Return mImageButtonInfoA2
            Case menuButton.AddSentQ1
                Return mImageButtonSentQ1
            Case menuButton.AddSentA1
                Return mImageButtonSentA1
            Case menuButton.AddSentQ2
                Return mImageButtonSentQ2
            Case menuButton.AddSentA2
                Return mImageButtonSentA2
            Case menuButton.AudioQ1
                Return mImageButtonAudioQ1
            Case menuButton.AudioA1
                Return mImageButtonAudioA1
            Case menuButton.AudioQ2
                Return mImageButtonAudioQ2
            Case menuButton.AudioA2
                Return mImageButtonAudioA2
            ' Reached only for a value outside the enum. If UnexpectedCase returns, the caller
            ' gets Nothing.
            Case Else
                UnexpectedCase("")
                Return Nothing
        End Select
    End Function

    ''' <summary>
    ''' Must run before every other Init, because the clsImageButton constructors there read
    ''' mToolTip. The Show methods also suspend and resume layout on pnlControls.
    ''' </summary>
    Friend Sub Init0(ByVal vToolTip As ToolTip, vpnlControls As Panel)

        mToolTip = vToolTip
        pnlControls = vpnlControls

    End Sub

    ''' <summary>
    ''' Each view button gets a second image through AddState. The separator is only stored here and
    ''' is toggled later by ShowView.
    ''' </summary>
    Friend Sub InitViewQA(ByVal vcmdViewLeft As Button, ByVal vcmdViewBoth As Button, ByVal vcmdViewRight As Button, ByVal vmmuViewLeft As ToolStripMenuItem, ByVal vmmuViewBoth As ToolStripMenuItem, ByVal vmmuViewRight As ToolStripMenuItem, ByVal vmmuSepView As ToolStripSeparator)

        cmdViewLeft = vcmdViewLeft
        cmdViewBoth = vcmdViewBoth
        cmdViewRight = vcmdViewRight

        mmuViewLeft = vmmuViewLeft
        mmuViewBoth = vmmuViewBoth
        mmuViewRight = vmmuViewRight
        mmuSepView = vmmuSepView

        mImageButtonViewLeft = New clsImageButton(frmResourceForm.imlView, cmdViewLeft, mmuViewLeft, mToolTip, "ViewLeft.bmp", False)
        mImageButtonViewBoth = New clsImageButton(frmResourceForm.imlView, cmdViewBoth, mmuViewBoth, mToolTip, "ViewBoth.bmp", False)
        mImageButtonViewRight = New clsImageButton(frmResourceForm.imlView, cmdViewRight, mmuViewRight, mToolTip, "ViewRight.bmp", False)
        mImageButtonViewLeft.AddState("ViewLeftSel.bmp", False)
        mImageButtonViewBoth.AddState("ViewBothSel.bmp", False)
        mImageButtonViewRight.AddState("ViewRightSel.bmp", False)

    End Sub

    ''' <summary>
    ''' All four Super buttons share the mid-size image list and its selected image.
    ''' ShowMainAndRecord tests only mImageButtonSuperLearned to decide whether this method has run,
    ''' so the four must be set together.
    ''' </summary>
    Friend Sub InitSuper(ByVal vcmdSuperPauseResume As Button, ByVal vcmdSuperRight As Button, ByVal vcmdSuperWrong As Button, ByVal vcmdSuperLearned As Button, ByVal vmmuSepSuper As ToolStripSeparator, ByVal vmmuSuperPauseResume As System.Windows.Forms.ToolStripMenuItem, ByVal vmmuSuperRight As System.Windows.Forms.ToolStripMenuItem, ByVal vmmuSuperWrong As System.Windows.Forms.ToolStripMenuItem, ByVal vmmuSuperLearned As System.Windows.Forms.ToolStripMenuItem)

        cmdSuperPauseResume = vcmdSuperPauseResume
        cmdSuperRight = vcmdSuperRight
        cmdSuperWrong = vcmdSuperWrong
        cmdSuperLearned = vcmdSuperLearned
        mmuSepSuper = vmmuSepSuper
        mmuSuperPauseResume = vmmuSuperPauseResume
        mmuSuperRight = vmmuSuperRight
        mmuSuperWrong = vmmuSuperWrong
        mmuSuperLearned = vmmuSuperLearned

        mImageButtonSuperPauseResume = New clsImageButton(frmResourceForm.imlButtonMid, cmdSuperPauseResume, mmuSuperPauseResume, mToolTip, "ButtonMid.bmp", False)
        mImageButtonSuperRight = New clsImageButton(frmResourceForm.imlButtonMid, cmdSuperRight, mmuSuperRight, mToolTip, "ButtonMid.bmp", False)
        mImageButtonSuperWrong = New clsImageButton(frmResourceForm.imlButtonMid, cmdSuperWrong, mmuSuperWrong, mToolTip, "ButtonMid.bmp", False)
        mImageButtonSuperLearned = New clsImageButton(frmResourceForm.imlButtonMid, cmdSuperLearned, mmuSuperLearned, mToolTip, "ButtonMid.bmp", False)
        mImageButtonSuperPauseResume.AddState("ButtonMidSel.bmp", False)
        mImageButtonSuperRight.AddState("ButtonMidSel.bmp", False)
        mImageButtonSuperWrong.AddState("ButtonMidSel.bmp", False)
        mImageButtonSuperLearned.AddState("ButtonMidSel.bmp", False)

    End Sub

    ''' <summary>
    ''' The main Solve/Right/Wrong/Learned buttons. Each gets a second image through AddState, and
    ''' they are the buttons SetHighlight switches between State 0 and 1.
    ''' </summary>
    Friend Sub Init1(ByVal vcmdSolve As Button, ByVal vcmdRight As Button, ByVal vcmdWrong As Button, ByVal vcmdLearned As Button, ByVal vmmuSolve As System.Windows.Forms.ToolStripMenuItem, ByVal vmmuRight As System.Windows.Forms.ToolStripMenuItem, ByVal vmmuWrong As System.Windows.Forms.ToolStripMenuItem, ByVal vmmuLearned As System.Windows.Forms.ToolStripMenuItem)

        cmdSolve = vcmdSolve
        cmdRight = vcmdRight
        cmdWrong = vcmdWrong
        cmdLearned = vcmdLearned

        mmuSolve = vmmuSolve
        mmuRight = vmmuRight
        mmuWrong = vmmuWrong
        mmuLearned = vmmuLearned

        mImageButtonSolve = New clsImageButton(frmResourceForm.imlButtonMid, cmdSolve, mmuSolve, mToolTip, "ButtonMid.bmp", False)
        mImageButtonRight = New clsImageButton(frmResourceForm.imlButtonMid, cmdRight, mmuRight, mToolTip, "ButtonMid.bmp", False)
        mImageButtonWrong = New clsImageButton(frmResourceForm.imlButtonMid, cmdWrong, mmuWrong, mToolTip, "ButtonMid.bmp", False)
        mImageButtonLearned = New clsImageButton(frmResourceForm.imlButtonMid, cmdLearned, mmuLearned, mToolTip, "ButtonMid.bmp", False)
        mImageButtonSolve.AddState("ButtonMidSel.bmp", False)
        mImageButtonRight.AddState("ButtonMidSel.bmp", False)
        mImageButtonWrong.AddState("ButtonMidSel.bmp", False)
        mImageButtonLearned.AddState("ButtonMidSel.bmp", False)

    End Sub

    ''' <summary>
    ''' Solve2 and Learned2 use the TB image list, while Right2 and Wrong2 use the LR one. No second
    ''' image is added, and SetHighlight never targets these buttons.
    ''' </summary>
    Friend Sub Init2(ByVal vcmdSolve2 As Button, ByVal vcmdRight2 As Button, ByVal vcmdWrong2 As Button, ByVal vcmdLearned2 As Button, ByVal vmmuSep2 As System.Windows.Forms.ToolStripSeparator, ByVal vmmuSolve2 As System.Windows.Forms.ToolStripMenuItem, ByVal vmmuRight2 As System.Windows.Forms.ToolStripMenuItem, ByVal vmmuWrong2 As System.Windows.Forms.ToolStripMenuItem, ByVal vmmuLearned2 As System.Windows.Forms.ToolStripMenuItem)

        cmdSolve2 = vcmdSolve2
        cmdRight2 = vcmdRight2
        cmdWrong2 = vcmdWrong2
        cmdLearned2 = vcmdLearned2
        mmuSep2 = vmmuSep2
        mmuSolve2 = vmmuSolve2
        mmuRight2 = vmmuRight2
        mmuWrong2 = vmmuWrong2
        mmuLearned2 = vmmuLearned2

        mImageButtonSolve2 = New clsImageButton(frmResourceForm.imlButtonTB, cmdSolve2, mmuSolve2, mToolTip, "ButtonTB.bmp", False)
        mImageButtonRight2 = New clsImageButton(frmResourceForm.imlButtonLR, cmdRight2, mmuRight2, mToolTip, "ButtonLR.bmp", False)
        mImageButtonWrong2 = New clsImageButton(frmResourceForm.imlButtonLR, cmdWrong2, mmuWrong2, mToolTip, "ButtonLR.bmp", False)
        mImageButtonLearned2 = New clsImageButton(frmResourceForm.imlButtonTB, cmdLearned2, mmuLearned2, mToolTip, "ButtonTB.bmp", False)

    End Sub

    ''' <summary>
    ''' Either size may be passed as Nothing. A pair is wrapped only when its Record control exists,
    ''' and its Replay control is then taken as present too. SetRecordSize then hides the pair not
    ''' in use and stores the size that Button() follows.
    ''' </summary>
    Friend Sub InitRecord(ByVal vcmdRecordLarge As Button, ByVal vcmdReplayLarge As Button, ByVal vcmdRecordSmall As Button, ByVal vcmdReplaySmall As Button, ByVal vmmuSepRecord As ToolStripSeparator, ByVal vmmuRecord As System.Windows.Forms.ToolStripMenuItem, ByVal vmmuReplay As System.Windows.Forms.ToolStripMenuItem, ByVal veintRecordSize As menuRecordSize)

        cmdRecordLarge = vcmdRecordLarge
        cmdReplayLarge = vcmdReplayLarge
        cmdRecordSmall = vcmdRecordSmall
        cmdReplaySmall = vcmdReplaySmall
        mmuSepRecord = vmmuSepRecord
        mmuRecord = vmmuRecord
        mmuReplay = vmmuReplay

        If cmdRecordLarge IsNot Nothing Then
            mImageButtonRecordLarge = New clsImageButton(frmResourceForm.imlRecReplayLarge, cmdRecordLarge, mmuRecord, mToolTip, "Record.bmp", True)
            mImageButtonRecordLarge.AddState("RecordSel.bmp", False)
            mImageButtonReplayLarge = New clsImageButton(frmResourceForm.imlRecReplayLarge, cmdReplayLarge, mmuReplay, mToolTip, "Replay.bmp", True)
            mImageButtonReplayLarge.AddState("ReplaySel.bmp", False)
        End If

        If cmdRecordSmall IsNot Nothing Then
            mImageButtonRecordSmall = New clsImageButton(frmResourceForm.imlRecReplaySmall, cmdRecordSmall, mmuRecord, mToolTip, "Record.bmp", True)
            mImageButtonRecordSmall.AddState("RecordSel.bmp", False)
            mImageButtonReplaySmall = New clsImageButton(frmResourceForm.imlRecReplaySmall, cmdReplaySmall, mmuReplay, mToolTip, "Replay.bmp", True)
            mImageButtonReplaySmall.AddState("ReplaySel.bmp", False)
        End If

        SetRecordSize(veintRecordSize) 'set mImageButton[No]

    End Sub

    ''' <summary>
    ''' Parameters come in Q1, Q2, A1, A2 order, unlike the field layout, so callers must match that
    ''' order. The first-set buttons use Info.bmp and the second set uses Infos.bmp from the shared
    ''' image list.
    ''' </summary>
    Friend Sub InitAddInfo(ByVal vcmdAddInfoQ1 As Button, ByVal vcmdAddInfoQ2 As Button, ByVal vcmdAddInfoA1 As Button, ByVal vcmdAddInfoA2 As Button, ByVal vmmuSepAddQ As System.Windows.Forms.ToolStripSeparator, ByVal vmmuAddInfoQ1 As System.Windows.Forms.ToolStripMenuItem, ByVal vmmuAddInfoQ2 As System.Windows.Forms.ToolStripMenuItem, ByVal vmmuAddInfoA1 As System.Windows.Forms.ToolStripMenuItem, ByVal vmmuAddInfoA2 As System.Windows.Forms.ToolStripMenuItem)

        cmdAddInfoQ1 = vcmdAddInfoQ1
        cmdAddInfoQ2 = vcmdAddInfoQ2
        cmdAddInfoA1 = vcmdAddInfoA1
        cmdAddInfoA2 = vcmdAddInfoA2
        mmuSepAddQ = vmmuSepAddQ
        mmuAddInfoQ1 = vmmuAddInfoQ1
        mmuAddInfoQ2 = vmmuAddInfoQ2
        mmuAddInfoA1 = vmmuAddInfoA1
        mmuAddInfoA2 = vmmuAddInfoA2

        mImageButtonInfoQ1 = New clsImageButton(frmResourceForm.imlInfoSentAudio, cmdAddInfoQ1, mmuAddInfoQ1, mToolTip, "Info.bmp", True)
        mImageButtonInfoA1 = New clsImageButton(frmResourceForm.imlInfoSentAudio, cmdAddInfoA1, mmuAddInfoA1, mToolTip, "Info.bmp", True)
        mImageButtonInfoQ2 = New clsImageButton(frmResourceForm.imlInfoSentAudio, cmdAddInfoQ2, mmuAddInfoQ2, mToolTip, "Infos.bmp", True)
        mImageButtonInfoA2 = New clsImageButton(frmResourceForm.imlInfoSentAudio, cmdAddInfoA2, mmuAddInfoA2, mToolTip, "Infos.bmp", True)

    End Sub

    ''' <summary>
    ''' Follows the same parameter order and image scheme as InitAddInfo. This is where the
    ''' answer-side separator mmuSepAddA gets stored.
    ''' </summary>
    Friend Sub InitAddSent(ByVal vcmdAddSentQ1 As Button, ByVal vcmdAddSentQ2 As Button, ByVal vcmdAddSentA1 As Button, ByVal vcmdAddSentA2 As Button, ByVal vmmuSepAddA As System.Windows.Forms.ToolStripSeparator, ByVal vmmuAddSentQ1 As System.Windows.Forms.ToolStripMenuItem, ByVal vmmuAddSentQ2 As System.Windows.Forms.ToolStripMenuItem, ByVal vmmuAddSentA1 As System.Windows.Forms.ToolStripMenuItem, ByVal vmmuAddSentA2 As System.Windows.Forms.ToolStripMenuItem)

        cmdAddSentQ1 = vcmdAddSentQ1
        cmdAddSentQ2 = vcmdAddSentQ2
        cmdAddSentA1 = vcmdAddSentA1
        cmdAddSentA2 = vcmdAddSentA2
        mmuSepAddA = vmmuSepAddA
        mmuAddSentQ1 = vmmuAddSentQ1
        mmuAddSentQ2 = vmmuAddSentQ2
        mmuAddSentA1 = vmmuAddSentA1
        mmuAddSentA2 = vmmuAddSentA2

        mImageButtonSentQ1 = New clsImageButton(frmResourceForm.imlInfoSentAudio, cmdAddSentQ1, mmuAddSentQ1, mToolTip, "Sent.bmp", True)
        mImageButtonSentA1 = New clsImageButton(frmResourceForm.imlInfoSentAudio, cmdAddSentA1, mmuAddSentA1, mToolTip, "Sent.bmp", True)
        mImageButtonSentQ2 = New clsImageButton(frmResourceForm.imlInfoSentAudio, cmdAddSentQ2, mmuAddSentQ2, mToolTip, "Sents.bmp", True)
        mImageButtonSentA2 = New clsImageButton(frmResourceForm.imlInfoSentAudio, cmdAddSentA2, mmuAddSentA2, mToolTip, "Sents.bmp", True)

    End Sub

    ''' <summary>
    ''' Also writes mmuSepAddQ, the same field InitAddInfo sets. Whichever of the two runs later
    ''' decides which separator ShowInfoAndSent toggles for the question side.
    ''' </summary>
    Friend Sub InitAudio(ByVal vcmdAudioQ1 As Button, ByVal vcmdAudioQ2 As Button, ByVal vcmdAudioA1 As Button, ByVal vcmdAudioA2 As Button, ByVal vmmuSepAddQ As System.Windows.Forms.ToolStripSeparator, ByVal vmmuAudioQ1 As System.Windows.Forms.ToolStripMenuItem, ByVal vmmuAudioQ2 As System.Windows.Forms.ToolStripMenuItem, ByVal vmmuAudioA1 As System.Windows.Forms.ToolStripMenuItem, ByVal vmmuAudioA2 As System.Windows.Forms.ToolStripMenuItem)

        cmdAudioQ1 = vcmdAudioQ1
        cmdAudioQ2 = vcmdAudioQ2
        cmdAudioA1 = vcmdAudioA1
        cmdAudioA2 = vcmdAudioA2
        mmuSepAddQ = vmmuSepAddQ
        mmuAudioQ1 = vmmuAudioQ1
        mmuAudioQ2 = vmmuAudioQ2
        mmuAudioA1 = vmmuAudioA1
        mmuAudioA2 = vmmuAudioA2

        mImageButtonAudioQ1 = New clsImageButton(frmResourceForm.imlInfoSentAudio, cmdAudioQ1, mmuAudioQ1, mToolTip, "Audio.bmp", True)
        mImageButtonAudioA1 = New clsImageButton(frmResourceForm.imlInfoSentAudio, cmdAudioA1, mmuAudioA1, mToolTip, "Audio.bmp", True)
        mImageButtonAudioQ2 = New clsImageButton(frmResourceForm.imlInfoSentAudio, cmdAudioQ2, mmuAudioQ2, mToolTip, "Audios.bmp", True)
        mImageButtonAudioA2 = New clsImageButton(frmResourceForm.imlInfoSentAudio, cmdAudioA2, mmuAudioA2, mToolTip, "Audios.bmp", True)

    End Sub

    ''' <summary>
    ''' Only hides the pair of the other size. The chosen pair becomes visible through ShowRecord
    ''' and ShowReplay in ShowMainAndRecord. The size is stored even for an unexpected value, and
    ''' Button() then treats anything other than Large as Small.
    ''' </summary>
    Friend Sub SetRecordSize(ByVal veintRecordSize As menuRecordSize)
        Select Case veintRecordSize
            Case menuRecordSize.Large
                If mImageButtonRecordSmall IsNot Nothing Then mImageButtonRecordSmall.Visible = False
                If mImageButtonReplaySmall IsNot Nothing Then mImageButtonReplaySmall.Visible = False
            Case menuRecordSize.Small
                If mImageButtonRecordLarge IsNot Nothing Then mImageButtonRecordLarge.Visible = False
                If mImageButtonReplayLarge IsNot Nothing Then mImageButtonReplayLarge.Visible = False
            Case Else
                UnexpectedCase("")
        End Select
        meintRecordSize = veintRecordSize
    End Sub

    ''' <summary>
    ''' Identifies a clicked control by reference. IsInfo2 is true for either second-set Info button
    ''' and IsInfoQ for either question-side one: cmdAddInfoA2 gives IsInfo2 True and IsInfoQ False.
    ''' If the fields were never set, a Nothing argument matches them.
    ''' </summary>
    Friend Function IsInfo2(ByVal vcmd As Button) As Boolean
        Return vcmd Is cmdAddInfoQ2 Or vcmd Is cmdAddInfoA2
    End Function

    Friend Function IsInfoQ(ByVal vcmd As Button) As Boolean
        Return vcmd Is cmdAddInfoQ1 Or vcmd Is cmdAddInfoQ2
    End Function

    ''' <summary>
    ''' Same reference test as IsInfo2 and IsInfoQ, applied to the Sent buttons.
    ''' </summary>
    Friend Function IsSent2(ByVal vcmd As Button) As Boolean
        Return vcmd Is cmdAddSentQ2 Or vcmd Is cmdAddSentA2
    End Function

    Friend Function IsSentQ(ByVal vcmd As Button) As Boolean
        Return vcmd Is cmdAddSentQ1 Or vcmd Is cmdAddSentQ2
    End Function

    ''' <summary>
    ''' Only clears Enabled and leaves visibility to ShowInfoAndSent, which hides the disabled
    ''' buttons in symbol mode 1.
    ''' </summary>
    Friend Sub DisableInfo()

        mImageButtonInfoQ1.Enabled = False
        mImageButtonInfoA1.Enabled = False
        mImageButtonInfoQ2.Enabled = False
        mImageButtonInfoA2.Enabled = False

    End Sub

    Friend Sub DisableSent()

        mImageButtonSentQ1.Enabled = False
        mImageButtonSentA1.Enabled = False
        mImageButtonSentQ2.Enabled = False
        mImageButtonSentA2.Enabled = False

    End Sub

    ''' <summary>
    ''' Goes through EnableAndShow so visibility follows mshoControlVisSymbols. It also resets the
    ''' second Audio buttons, which EnableAudioQ2 and EnableAudioA2 otherwise keep enabled.
    ''' </summary>
    Friend Sub DisableAudio(ByVal vOptionsOpt As clsOptionsOpt)

        EnableAndShow(mImageButtonAudioQ1, False, vOptionsOpt)
        EnableAndShow(mImageButtonAudioA1, False, vOptionsOpt)
        EnableAndShow(mImageButtonAudioQ2, False, vOptionsOpt)
        EnableAndShow(mImageButtonAudioA2, False, vOptionsOpt)

    End Sub


    ''' <summary>
    ''' The first button needs a count of at least one and the second at least two. The second line
    ''' evaluates to count &gt; 1, so a count of 1 enables only InfoQ1, a count of 2 enables both,
    ''' and 0 or less enables neither.
    ''' </summary>
    Friend Sub EnableInfoQ(ByVal vintEnableCount As Integer)

        mImageButtonInfoQ1.Enabled = vintEnableCount > 0
        mImageButtonInfoQ2.Enabled = (vintEnableCount > 1 Or 0 And vintEnableCount > 0)

    End Sub

    ''' <summary>
    ''' Covers both the main and the second set, while EnableLearned below touches only the first
    ''' Learned button.
    ''' </summary>
    Friend Sub EnableRightWrongLearned(ByVal vblnEnabled As Boolean)

        mImageButtonRight.Enabled = vblnEnabled
        mImageButtonWrong.Enabled = vblnEnabled
        mImageButtonLearned.Enabled = vblnEnabled
        mImageButtonRight2.Enabled = vblnEnabled
        mImageButtonWrong2.Enabled = vblnEnabled
        mImageButtonLearned2.Enabled = vblnEnabled

    End Sub

    Friend Sub EnableLearned(ByVal vblnEnabled As Boolean)

        mImageButtonLearned.Enabled = vblnEnabled

    End Sub

    ''' <summary>
    ''' Solve and Solve2 always change together.
    ''' </summary>
    Friend Sub EnableSolve(ByVal vblnEnabled As Boolean)

        mImageButtonSolve.Enabled = vblnEnabled
        mImageButtonSolve2.Enabled = vblnEnabled

    End Sub

    ''' <summary>
    ''' Works like EnableInfoQ but is also gated by vblnAnswerVisible. While the answer is hidden,
    ''' both answer-side buttons stay disabled whatever the count.
    ''' </summary>
    Friend Sub EnableInfoA(ByVal vintEnableCount As Integer, ByVal vblnAnswerVisible As Boolean)

        mImageButtonInfoA1.Enabled = vblnAnswerVisible And vintEnableCount > 0
        mImageButtonInfoA2.Enabled = (vblnAnswerVisible And (vintEnableCount > 1 Or 0 And vintEnableCount > 0))

    End Sub

    ''' <summary>
    ''' Uses the same thresholds as EnableInfoQ: at least one item for SentQ1 and at least two for
    ''' SentQ2.
    ''' </summary>
    Friend Sub EnableSentQ(ByVal vintEnableCount As Integer)

        mImageButtonSentQ1.Enabled = vintEnableCount > 0
        mImageButtonSentQ2.Enabled = (vintEnableCount > 1 Or 0 And vintEnableCount > 0)

    End Sub

    ''' <summary>
    ''' Uses the same answer gating as EnableInfoA: with vblnAnswerVisible False, even a count of 5
    ''' leaves both disabled.
    ''' </summary>
    Friend Sub EnableSentA(ByVal vintEnableCount As Integer, ByVal vblnAnswerVisible As Boolean)

        mImageButtonSentA1.Enabled = vblnAnswerVisible And vintEnableCount > 0
        mImageButtonSentA2.Enabled = (vblnAnswerVisible And (vintEnableCount > 1 Or 0 And vintEnableCount > 0))

    End Sub

    ''' <summary>
    ''' For the first Audio buttons, visibility follows the new enabled state through EnableAndShow,
    ''' so disabling can also hide them in symbol mode 1.
    ''' </summary>
    Friend Sub EnableAudioQ1(ByVal vblnEnabled As Boolean, ByVal vOptionsOpt As clsOptionsOpt)
        EnableAndShow(mImageButtonAudioQ1, vblnEnabled, vOptionsOpt)
    End Sub
    Friend Sub EnableAudioA1(ByVal vblnEnabled As Boolean, ByVal vOptionsOpt As clsOptionsOpt)
        EnableAndShow(mImageButtonAudioA1, vblnEnabled, vOptionsOpt)
    End Sub

    ''' <summary>
    ''' Combines the request with the button's current Enabled using Or, so once enabled the second
    ''' Audio button stays enabled until DisableAudio. For example, calling with True and then False
    ''' leaves it enabled. Enabled is read before EnableAndShow checks for Nothing, so InitAudio
    ''' must have run.
    ''' </summary>
    Friend Sub EnableAudioQ2(ByVal vblnEnabled As Boolean, ByVal vOptionsOpt As clsOptionsOpt)
        EnableAndShow(mImageButtonAudioQ2, vblnEnabled Or mImageButtonAudioQ2.Enabled, vOptionsOpt)
    End Sub
    Friend Sub EnableAudioA2(ByVal vblnEnabled As Boolean, ByVal vOptionsOpt As clsOptionsOpt)
        EnableAndShow(mImageButtonAudioA2, vblnEnabled Or mImageButtonAudioA2.Enabled, vOptionsOpt)
    End Sub

    ''' <summary>
    ''' mshoControlVisSymbols picks visibility: 0 means hidden, 1 means shown exactly when enabled,
    ''' and 2 means always shown. For any other value, blnVisible keeps its default False.
    ''' </summary>
    Private Sub EnableAndShow(ByVal vImageButton As clsImageButton, ByVal vblnEnabled As Boolean, ByVal vOptionsOpt As clsOptionsOpt)

        If vImageButton Is Nothing Then Exit Sub

        Dim blnVisible As Boolean
        Select Case vOptionsOpt.mshoControlVisSymbols
            Case 0
                blnVisible = False
            Case 1
                blnVisible = vblnEnabled
            Case 2
                blnVisible = True
            Case Else
                UnexpectedCase("")
        End Select

        ' When showing, Enabled is set first so the button appears already in its new state. When
        ' hiding, the button is hidden before Enabled changes.
        If blnVisible Then
            vImageButton.Enabled = vblnEnabled
            vImageButton.Visible = True
        Else
            vImageButton.Visible = False
            vImageButton.Enabled = vblnEnabled
        End If

    End Sub


    ''' <summary>
    ''' Re-applies the visibility rule to all four Audio buttons using their current Enabled. This
    ''' is for when mshoControlVisSymbols changes without any change to what is enabled.
    ''' </summary>
    Friend Sub ShowAudio(ByVal vOptionsOpt As clsOptionsOpt)
        ShowAudio(mImageButtonAudioQ1, vOptionsOpt)
        ShowAudio(mImageButtonAudioQ2, vOptionsOpt)
        ShowAudio(mImageButtonAudioA1, vOptionsOpt)
        ShowAudio(mImageButtonAudioA2, vOptionsOpt)
    End Sub

    ''' <summary>
    ''' The Nothing check has to come first here because vImageButton.Enabled is read before
    ''' EnableAndShow runs.
    ''' </summary>
    Private Sub ShowAudio(ByVal vImageButton As clsImageButton, ByVal vOptionsOpt As clsOptionsOpt)
        If vImageButton Is Nothing Then Exit Sub
        EnableAndShow(vImageButton, vImageButton.Enabled, vOptionsOpt)
    End Sub

    ''' <summary>
    ''' Acts only on the pair of the current size; the other pair keeps its Enabled. Nothing happens
    ''' if that size was never built.
    ''' </summary>
    Friend Sub EnableRecord(ByVal vblnEnable As Boolean)
        Dim mImageButtonRecord As clsImageButton = Button(menuButton.Record)
        If mImageButtonRecord IsNot Nothing Then mImageButtonRecord.Enabled = vblnEnable
    End Sub

    Friend Sub EnableReplay(ByVal vblnEnable As Boolean)
        Dim mImageButtonReplay As clsImageButton = Button(menuButton.Replay)
        If mImageButtonReplay IsNot Nothing Then mImageButtonReplay.Enabled = vblnEnable
    End Sub

    ''' <summary>
    ''' Like EnableRecord, this touches only the current size's button. Its caller here is
    ''' ShowMainAndRecord.
    ''' </summary>
    Private Sub ShowRecord(ByVal vblnVisible As Boolean)
        Dim mImageButtonRecord As clsImageButton = Button(menuButton.Record)
        If mImageButtonRecord IsNot Nothing Then mImageButtonRecord.Visible = vblnVisible
    End Sub

    Private Sub ShowReplay(ByVal vblnVisible As Boolean)
        Dim mImageButtonReplay As clsImageButton = Button(menuButton.Replay)
        If mImageButtonReplay IsNot Nothing Then mImageButtonReplay.Visible = vblnVisible
    End Sub

    ''' <summary>
    ''' Computes visibility for the eight Info and Sent buttons in three passes: first the symbol
    ''' mode, then grouping by vshoGroupCmdAdd, then vblnHideAll, which overrides both. The results
    ''' are applied inside one layout suspension, and each side's separator shows if any of its four
    ''' buttons do.
    ''' </summary>
    Friend Sub ShowInfoAndSent(ByVal vOptionsOpt As clsOptionsOpt, ByVal vshoGroupCmdAdd As Short, Optional ByVal vblnHideAll As Boolean = False)

        Try

            Dim blnShowInfoQ1 As Boolean
            Dim blnShowInfoQ2 As Boolean
            Dim blnShowInfoA1 As Boolean
            Dim blnShowInfoA2 As Boolean

            Dim blnShowSentQ1 As Boolean
            Dim blnShowSentQ2 As Boolean
            Dim blnShowSentA1 As Boolean
            Dim blnShowSentA2 As Boolean

            ' Mode 1 reads Enabled from the Button controls. A mode outside 0 to 2 leaves all
            ' eight False.
            Select Case vOptionsOpt.mshoControlVisSymbols
                Case 0
                    blnShowInfoQ1 = False
                    blnShowInfoQ2 = False
                    blnShowInfoA1 = False
                    blnShowInfoA2 = False
                    blnShowSentQ1 = False
                    blnShowSentQ2 = False
                    blnShowSentA1 = False
                    blnShowSentA2 = False
                Case 1
                    blnShowInfoQ1 = cmdAddInfoQ1.Enabled
                    blnShowInfoQ2 = cmdAddInfoQ2.Enabled
                    blnShowSentQ1 = cmdAddSentQ1.Enabled
                    blnShowSentQ2 = cmdAddSentQ2.Enabled

                    blnShowInfoA1 = cmdAddInfoA1.Enabled
                    blnShowInfoA2 = cmdAddInfoA2.Enabled
                    blnShowSentA1 = cmdAddSentA1.Enabled
                    blnShowSentA2 = cmdAddSentA2.Enabled
                Case 2
                    blnShowInfoQ1 = True
                    blnShowInfoQ2 = True
                    blnShowInfoA1 = True
                    blnShowInfoA2 = True
                    blnShowSentQ1 = True
                    blnShowSentQ2 = True
                    blnShowSentA1 = True
                    blnShowSentA2 = True
            End Select
            ' Grouping 1 ties Info and Sent in each slot, so both show if either would. Grouping 2
            ' shows Sent if either would but leaves Info as it was, and 3 or any other value keeps
            ' them independent. Example: mode 1 with InfoQ1 disabled and SentQ1 enabled shows both
            ' under 1, but only SentQ1 under 2 and 3.
            Select Case vshoGroupCmdAdd
                Case 1
                    ' In each pair the Info flag takes the Or first and the Sent flag then copies
                    ' it, so this order must stay.
                    blnShowInfoQ1 = blnShowInfoQ1 Or blnShowSentQ1
                    blnShowSentQ1 = blnShowInfoQ1
                    blnShowInfoQ2 = blnShowInfoQ2 Or blnShowSentQ2
                    blnShowSentQ2 = blnShowInfoQ2
                    blnShowInfoA1 = blnShowInfoA1 Or blnShowSentA1
                    blnShowSentA1 = blnShowInfoA1
                    blnShowInfoA2 = blnShowInfoA2 Or blnShowSentA2
                    blnShowSentA2 = blnShowInfoA2
                Case 2
                    blnShowSentQ2 = blnShowInfoQ2 Or blnShowSentQ2
                    blnShowSentQ1 = blnShowInfoQ1 Or blnShowSentQ1
                    blnShowSentA2 = blnShowInfoA2 Or blnShowSentA2
                    blnShowSentA1 = blnShowInfoA1 Or blnShowSentA1
                Case 3
                    'blnShowInfo... stay
            End Select

            If vblnHideAll Then
                blnShowInfoQ1 = False : blnShowInfoQ2 = False : blnShowInfoA1 = False : blnShowInfoA2 = False
                blnShowSentQ1 = False : blnShowSentQ2 = False : blnShowSentA1 = False : blnShowSentA2 = False
            End If

            pnlControls.SuspendLayout()
            mImageButtonInfoQ1.Visible = blnShowInfoQ1
            mImageButtonInfoQ2.Visible = blnShowInfoQ2
            mImageButtonSentQ1.Visible = blnShowSentQ1
            mImageButtonSentQ2.Visible = blnShowSentQ2
            mImageButtonInfoA1.Visible = blnShowInfoA1
            mImageButtonInfoA2.Visible = blnShowInfoA2
            mImageButtonSentA1.Visible = blnShowSentA1
            mImageButtonSentA2.Visible = blnShowSentA2
            If mmuSepAddQ IsNot Nothing Then mmuSepAddQ.Visible = blnShowInfoQ1 Or blnShowInfoQ2 Or blnShowSentQ1 Or blnShowSentQ2
            If mmuSepAddA IsNot Nothing Then mmuSepAddA.Visible = blnShowInfoA1 Or blnShowInfoA2 Or blnShowSentA1 Or blnShowSentA2

        Catch ex As Exception

        Finally
            ' Runs even after an error. Any exception from the steps above is caught and dropped,
            ' and buttons set before the failure keep their new state.
            pnlControls.ResumeLayout()
        End Try

    End Sub

    ''' <summary>
    ''' Sets visibility for the Super group, the main group, the edge group (the 2 buttons) and
    ''' Record/Replay from the unit's training type and the options. Super type shows the Super
    ''' group and hides the main and edge groups; every other type does the reverse. The Learned
    ''' button in each group also needs mblnShowLearned.
    ''' </summary>
    Friend Sub ShowMainAndRecord(ByVal vOptionsOpt As clsOptionsOpt, ByVal vUnitOpt As clsUnitOpt)

        Try
            pnlControls.SuspendLayout()

            Dim blnShowMainSuper As Boolean
            Dim blnShowMain As Boolean

            Dim blnShowMain2 As Boolean
            Dim blnShowOne2 As Boolean
            Dim blnShowLast2 As Boolean

            Dim blnShowRecordReplay As Boolean

            blnShowMainSuper = (vUnitOpt.meintTrainType = genuTT.Super)
            ' Whether InitSuper ran is judged by mImageButtonSuperLearned alone.
            If mImageButtonSuperLearned IsNot Nothing Then
                mImageButtonSuperLearned.Visible = blnShowMainSuper And vOptionsOpt.mblnShowLearned
                mImageButtonSuperWrong.Visible = blnShowMainSuper
                mImageButtonSuperRight.Visible = blnShowMainSuper
                mImageButtonSuperPauseResume.Visible = blnShowMainSuper
                If mmuSepSuper IsNot Nothing Then mmuSepSuper.Visible = blnShowMainSuper
            End If

            blnShowMain = Not (vUnitOpt.meintTrainType = genuTT.Super)
            mImageButtonLearned.Visible = blnShowMain And vOptionsOpt.mblnShowLearned
            mImageButtonWrong.Visible = blnShowMain
            mImageButtonRight.Visible = blnShowMain
            mImageButtonSolve.Visible = blnShowMain

            If blnShowMainSuper Then
                blnShowMain2 = False
                blnShowOne2 = False
                blnShowLast2 = False
            Else
                ' Exam, view or speak units set all three edge flags from mblnControlVisEdgesExam.
                ' A Train unit with mblnHasCont1 uses mshoControlVisEdgesFormGap: 1 shows only
                ' Solve2, 2 adds Right2 and Wrong2 plus Learned2 when mblnShowLearned is set, and
                ' other values leave all False. Any other unit hides them.
                If vUnitOpt.IsExamOrView Or vUnitOpt.meintTrainType = genuTT.Speak Then
                    blnShowMain2 = vOptionsOpt.mblnControlVisEdgesExam
                    blnShowOne2 = vOptionsOpt.mblnControlVisEdgesExam
                    blnShowLast2 = vOptionsOpt.mblnControlVisEdgesExam
                ElseIf vUnitOpt.mblnHasCont1 And vUnitOpt.meintTrainType = genuTT.Train Then
                    Select Case vOptionsOpt.mshoControlVisEdgesFormGap
                        Case 0
                            blnShowMain2 = False
                            blnShowOne2 = False
                            blnShowLast2 = False
                        Case 1
                            blnShowMain2 = True
                            blnShowOne2 = False
                            blnShowLast2 = False
                        Case 2
                            blnShowMain2 = True
                            blnShowOne2 = vOptionsOpt.mblnShowLearned
                            blnShowLast2 = True
                    End Select
                Else
                    blnShowMain2 = False
                    blnShowOne2 = False
                    blnShowLast2 = False
                End If

            End If
            mImageButtonSolve2.Visible = blnShowMain2
            mImageButtonRight2.Visible = blnShowLast2
            mImageButtonWrong2.Visible = blnShowLast2
            mImageButtonLearned2.Visible = blnShowOne2
            ' The separator follows Solve2 and the Right2/Wrong2 pair, not Learned2.
            If mmuSep2 IsNot Nothing Then mmuSep2.Visible = blnShowMain2 Or blnShowLast2

            'Switch actions
            If vUnitOpt.meintTrainType = genuTT.Super Then
                blnShowRecordReplay = False
            Else
                ' In symbol modes 0 and 1, a Speak unit always shows Record/Replay, while other
                ' units show them only when gHAPI is initialized and the unit uses it. Mode 2
                ' always shows them. For example, mode 1 with a Train unit and gHAPI not
                ' initialized hides both, and an unlisted mode leaves them hidden.
                Select Case vOptionsOpt.mshoControlVisSymbols
                    Case 0, 1
                        If vUnitOpt.meintTrainType = genuTT.Speak Then
                            blnShowRecordReplay = True
                        Else
                            blnShowRecordReplay = gHAPI.IsInitialized And vUnitOpt.mblnHapiUse
                        End If
                    Case 2
                        blnShowRecordReplay = True
                End Select
            End If

            ' Only the pair of the current record size changes here; SetRecordSize has already
            ' hidden the other pair.
            ShowRecord(blnShowRecordReplay)
            ShowReplay(blnShowRecordReplay)
            If mmuSepRecord IsNot Nothing Then mmuSepRecord.Visible = blnShowRecordReplay

        Catch ex As Exception

        Finally
            pnlControls.ResumeLayout()
        End Try

    End Sub

    ''' <summary>
    ''' The three view buttons and their separator are always shown or hidden together.
    ''' </summary>
    Friend Sub ShowView(ByVal vblnVisible As Boolean)
        mImageButtonViewLeft.Visible = vblnVisible
        mImageButtonViewBoth.Visible = vblnVisible
        mImageButtonViewRight.Visible = vblnVisible
        If mmuSepView IsNot Nothing Then mmuSepView.Visible = vblnVisible
    End Sub

    ''' <summary>
    ''' Highlighting switches the button to the highlight back colour and State 1; clearing restores
    ''' the normal colour and State 0. Record and Replay resolve through Button() to the current
    ''' size's pair.
    ''' </summary>
    Friend Sub SetHighlight(ByVal veintType As menuType, ByVal vblnHighlight As Boolean)
        Dim colBack As Color
        Dim intIndex As Integer
        Dim mImageButton As clsImageButton

        Select Case veintType
            Case menuType.Solve
                mImageButton = mImageButtonSolve
            Case menuType.Right
                mImageButton = mImageButtonRight
            Case menuType.Wrong
                mImageButton = mImageButtonWrong
            Case menuType.Learned
                mImageButton = mImageButtonLearned
            Case menuType.Record
                mImageButton = Button(menuButton.Record)
            Case menuType.Replay
                mImageButton = Button(menuButton.Replay)
            Case Else
                UnexpectedCase("")
                Exit Sub
        End Select

        If vblnHighlight Then
            colBack = gColors(clsColors.menuType.SystemControlCmdHighlight)
            intIndex = 1
        Else
            colBack = gColors(clsColors.menuType.SystemControlCmd)
            intIndex = 0
        End If

        ' Each write happens only when the value differs, so repeated calls with the same flag
        ' leave the control untouched.
        If Not colBack.Equals(mImageButton.Control.BackColor) Then
            mImageButton.Control.BackColor = colBack
        End If
        If mImageButton.State <> intIndex Then
            mImageButton.State = intIndex
        End If

    End Sub

    ''' <summary>
    ''' Restores captions and tooltips for normal training, and mblnControlsBackFwd swaps the
    ''' right/wrong labels for forward/back ones. The Solve caption is returned through
    ''' rstrSolveText rather than written to the Solve button, so the caller decides where it goes.
    ''' Only the VerbTables and SchoolGrammars access types relabel Solve2; other types leave its
    ''' text as it was.
    ''' </summary>
    Friend Sub ToolTipNormal(ByVal vOptionsOpt As clsOptionsOpt, ByRef rstrSolveText As String)

        If vOptionsOpt.mblnControlsBackFwd Then
            Button(menuButton.Right).Text = Ty("&Vor§03527§")
            Button(menuButton.Wrong).Text = Ty("&Zurück§03528§")
        Else
            Button(menuButton.Right).Text = Ty("&Richtig§00215§")
            Button(menuButton.Wrong).Text = Ty("&Falsch§00216§")
        End If
        Button(menuButton.Learned).Text = gGraphStyleLearn.CaptionLearnedLongWithMnemonic
        rstrSolveText = Ty("&Lösung§00217§")

        Select Case gAccess.Type
            Case clsAccess.menuType.VerbTables, clsAccess.menuType.SchoolGrammars
                Button(menuButton.Solve2).Text = Ty("Alle§08425§")
        End Select

        ' Each second-set tooltip gets its key hint on a new line from the ToolTip...Key helpers
        ' below.
        If vOptionsOpt.mblnControlsBackFwd Then
            Button(menuButton.Right2).ToolTip = Ty("Alle vor§08426§") + vbNewLine + ToolTipRight2Key()
            Button(menuButton.Wrong2).ToolTip = Ty("Alle zurück§08427§") + vbNewLine + ToolTipWrong2Key()
        Else
            Button(menuButton.Right2).ToolTip = Ty("Alle richtig§08428§") + vbNewLine + ToolTipRight2Key()
            Button(menuButton.Wrong2).ToolTip = Ty("Alle falsch§08429§") + vbNewLine + ToolTipWrong2Key()
        End If
        Button(menuButton.Learned2).ToolTip = Ty("Alle trainiert§08430§") + vbNewLine + ToolTipLearned2Key()
        Button(menuButton.Solve2).ToolTip = Ty("Alle auflösen§08431§") + vbNewLine + ToolTipSolve2Key()

    End Sub

    ''' <summary>
    ''' Relabels the buttons for navigating a running exam. Right and Wrong get arrow captions and
    ''' tooltips for jumping to the next or previous unfinished task, and Learned and Solve jump to
    ''' the previous or next task. The second set jumps to the first or last such task or task
    ''' overall. Unlike ToolTipNormal, Solve's text is set directly here.
    ''' </summary>
    Friend Sub ToolTipExamRunning()

        Button(menuButton.Right).Text = Tx("~1 ->", Ty("Ü&brig§00202§"))
        Button(menuButton.Wrong).Text = Tx("<- ~1", Ty("Üb&rig§00204§"))
        Button(menuButton.Learned).Text = Ty("&Vorige {{Aufgabe}}§00206§")
        Button(menuButton.Solve).Text = Ty("&Nächste {{Aufgabe}}§00207§")

        Button(menuButton.Right).ToolTip = Ty("Zur nächsten unvollständig bearbeiteten Aufgabe springen§00203§")
        Button(menuButton.Right2).ToolTip = Ty("Zur letzten unvollständig bearbeiteten Aufgabe springen§08432§") + vbNewLine + ToolTipRight2Key()
        Button(menuButton.Wrong).ToolTip = Ty("Zur vorigen unvollständig bearbeiteten Aufgabe springen§00205§")
        Button(menuButton.Wrong2).ToolTip = Ty("Zur ersten unvollständig bearbeiteten Aufgabe springen§08433§") + vbNewLine + ToolTipWrong2Key()
        Button(menuButton.Learned2).ToolTip = Ty("Zur ersten Aufgabe springen§08434§") + vbNewLine + ToolTipLearned2Key()
        Button(menuButton.Solve2).ToolTip = Ty("Zur letzten Aufgabe springen§08435§") + vbNewLine + ToolTipSolve2Key()

    End Sub

    ''' <summary>
    ''' Uses the same layout as ToolTipExamRunning once the exam is evaluated, but the jumps go to
    ''' wrongly answered tasks instead of unfinished ones.
    ''' </summary>
    Friend Sub ToolTipExamEvaluated()

        Button(menuButton.Right).Text = Tx("~1 ->", Ty("&Falsch§00208§"))
        Button(menuButton.Wrong).Text = Tx("<- ~1", Ty("F&alsch§00210§"))
        Button(menuButton.Learned).Text = Ty("&Vorige {{Aufgabe}}§00212§")
        Button(menuButton.Solve).Text = Ty("&Nächste {{Aufgabe}}§00213§")

        Button(menuButton.Right).ToolTip = Ty("Zur nächsten falsch beantworteten Aufgabe springen§00209§")
        Button(menuButton.Right2).ToolTip = Ty("Zur letzten falsch beantworteten Aufgabe springen§08436§") + vbNewLine + ToolTipRight2Key()
        Button(menuButton.Wrong).ToolTip = Ty("Zur vorigen falsch beantworteten Aufgabe springen§00211§")
        Button(menuButton.Wrong2).ToolTip = Ty("Zur ersten falsch beantworteten Aufgabe springen§08437§") + vbNewLine + ToolTipWrong2Key()
        Button(menuButton.Learned2).ToolTip = Ty("Zur ersten Aufgabe springen§08438§") + vbNewLine + ToolTipLearned2Key()
        Button(menuButton.Solve2).ToolTip = Ty("Zur letzten Aufgabe springen§08439§") + vbNewLine + ToolTipSolve2Key()

    End Sub

    ''' <summary>
    ''' Key hints appended under the second-set tooltips, one Shift plus arrow combination per
    ''' button: right for Right2, left for Wrong2, up for Learned2 and down for Solve2.
    ''' </summary>
    Private Function ToolTipRight2Key() As String
        Return Ty("(= Umschalttaste + Pfeil nach rechts)§08440§")
    End Function
    Private Function ToolTipWrong2Key() As String
        Return Ty("(= Umschalttaste + Pfeil nach links)§08441§")
    End Function
    Private Function ToolTipLearned2Key() As String
        Return Ty("(= Umschalttaste + Pfeil nach oben)§08442§")
    End Function
    Private Function ToolTipSolve2Key() As String
        Return Ty("(= Umschalttaste + Pfeil nach unten)§08443§")
    End Function

    ''' <summary>
    ''' Lets the options object write each configured key into its menu item. The Super items reuse
    ''' the Solve, Right, Wrong and Learned keys, so pause/resume shows the same shortcut as Solve.
    ''' </summary>
    Friend Sub SetShortcutKeyDisplay(ByVal vOptionsOpt As clsOptionsOpt)

        vOptionsOpt.KeyToMenu(clsOptionsOpt.menuKey.Solve, mmuSolve)
        vOptionsOpt.KeyToMenu(clsOptionsOpt.menuKey.Right, mmuRight)
        vOptionsOpt.KeyToMenu(clsOptionsOpt.menuKey.Wrong, mmuWrong)
        vOptionsOpt.KeyToMenu(clsOptionsOpt.menuKey.Learned, mmuLearned)

        vOptionsOpt.KeyToMenu(clsOptionsOpt.menuKey.Solve2, mmuSolve2)
        vOptionsOpt.KeyToMenu(clsOptionsOpt.menuKey.Right2, mmuRight2)
        vOptionsOpt.KeyToMenu(clsOptionsOpt.menuKey.Wrong2, mmuWrong2)
        vOptionsOpt.KeyToMenu(clsOptionsOpt.menuKey.Learned2, mmuLearned2)

        vOptionsOpt.KeyToMenu(clsOptionsOpt.menuKey.Record, mmuRecord)
        vOptionsOpt.KeyToMenu(clsOptionsOpt.menuKey.Replay, mmuReplay)

        vOptionsOpt.KeyToMenu(clsOptionsOpt.menuKey.AddInfoQ1, mmuAddInfoQ1)
        vOptionsOpt.KeyToMenu(clsOptionsOpt.menuKey.AddInfoA1, mmuAddInfoA1)
        vOptionsOpt.KeyToMenu(clsOptionsOpt.menuKey.AddInfoQ2, mmuAddInfoQ2)
        vOptionsOpt.KeyToMenu(clsOptionsOpt.menuKey.AddInfoA2, mmuAddInfoA2)

        vOptionsOpt.KeyToMenu(clsOptionsOpt.menuKey.AddSentQ1, mmuAddSentQ1)
        vOptionsOpt.KeyToMenu(clsOptionsOpt.menuKey.AddSentA1, mmuAddSentA1)
        vOptionsOpt.KeyToMenu(clsOptionsOpt.menuKey.AddSentQ2, mmuAddSentQ2)
        vOptionsOpt.KeyToMenu(clsOptionsOpt.menuKey.AddSentA2, mmuAddSentA2)

        vOptionsOpt.KeyToMenu(clsOptionsOpt.menuKey.AudioQ1, mmuAudioQ1)
        vOptionsOpt.KeyToMenu(clsOptionsOpt.menuKey.AudioA1, mmuAudioA1)
        vOptionsOpt.KeyToMenu(clsOptionsOpt.menuKey.AudioQ2, mmuAudioQ2)
        vOptionsOpt.KeyToMenu(clsOptionsOpt.menuKey.AudioA2, mmuAudioA2)

        'Super
        vOptionsOpt.KeyToMenu(clsOptionsOpt.menuKey.Solve, mmuSuperPauseResume)
        vOptionsOpt.KeyToMenu(clsOptionsOpt.menuKey.Right, mmuSuperRight)
        vOptionsOpt.KeyToMenu(clsOptionsOpt.menuKey.Wrong, mmuSuperWrong)
        vOptionsOpt.KeyToMenu(clsOptionsOpt.menuKey.Learned, mmuSuperLearned)

    End Sub

End Class
