' Fills the class's colour table in one call to SetPrefs, with each slot keyed by a menuType value
' and written through the default Item property. A fixed set of frame-menu, learning-card,
' tutor-card, text-style and result colours is written first and is the same whatever the
' arguments are. An If then writes the remaining screen colours from one of two branches that set
' largely the same entries to different values. A final block, when requested, replaces many of
' those entries with Windows known colours. Many entries are copied or derived from entries
' written earlier in the same call, so the order of assignments is part of the logic: an entry
' must be written before any line reads it.
Partial Friend Class clsColors

    ''' <summary>
    ''' Rebuilds the palette on each call, so calling it again with other flags overwrites the
    ''' entries it writes. Apart from the arguments, it reads the local blnAltScheme, the members
    ''' mcolFRAME_SYMBOL_BLUE and mcolFRAME_SYMBOL_YELLOW, gAccess.Type (standard branch only) and
    ''' entries it has already written itself. vblnForTheo has an effect only together with
    ''' blnAltScheme. vblnUseSystemColors is applied last, so its values win over either branch for
    ''' every entry it names.
    ''' </summary>
    Friend Sub SetPrefs(ByVal vblnForTheo As Boolean, ByVal vblnUseSystemColors As Boolean)
        ' Works with vblnForTheo at the If below to pick the branch; it is set here and assigned
        ' nowhere else in this method.
        Dim blnAltScheme As Boolean = False

        ' The three-argument Color.FromArgb gives a fully opaque colour (alpha 255), and every
        ' FromArgb call in this method uses that form. The frame-menu entries are written before
        ' the scheme branch, and the system-colors block does not touch them, so they do not
        ' depend on either flag.
        Me.Item(menuType.FrameMenu) = Color.FromArgb(177, 228, 255)
        ' MenuText comes from SystemColors rather than a fixed value, so menu text follows the
        ' operating system setting even when vblnUseSystemColors is False.
        Me.Item(menuType.FrameMenuText) = System.Drawing.SystemColors.MenuText
        Me.Item(menuType.FrameMenuLine) = Color.FromArgb(249, 211, 36)
        ' Reads FrameMenuLine right after the line above writes it, so the title also gets (249,
        ' 211, 36). Swapping the two lines would copy whatever FrameMenuLine held before this
        ' call.
        Me.Item(menuType.FrameMenuTitle) = Me.Item(menuType.FrameMenuLine)
        Me.Item(menuType.FrameFileDir) = Color.FromArgb(5, 168, 227)
        Me.Item(menuType.FrameTask) = Color.FromArgb(176, 231, 255)
        ' Task group text gets a darker blue than the task panel behind it, (6, 120, 191) on (176,
        ' 231, 255), so the group headings stand apart from the task entries.
        Me.Item(menuType.FrameTaskGroupText) = Color.FromArgb(6, 120, 191)
        ' Normal and selected task text are both black literals, moving text is a mid blue and
        ' inactive text is grey (128, 128, 128). Each state is its own literal, so changing one
        ' does not change the others.
        Me.Item(menuType.FrameTaskTextNorm) = Color.FromArgb(0, 0, 0)
        Me.Item(menuType.FrameTaskTextMove) = Color.FromArgb(21, 145, 196)
        Me.Item(menuType.FrameTaskTextSel) = Color.FromArgb(0, 0, 0)
        Me.Item(menuType.FrameTaskTextInactive) = Color.FromArgb(128, 128, 128)
        ' The status bar gets a neutral light grey that no later line reads.
        Me.Item(menuType.FrameStatus) = Color.FromArgb(228, 228, 228)
        'Karteikasten
        Me.Item(menuType.LearnCardNormalTop) = Color.FromArgb(242, 246, 248)
        ' Each card is drawn with three face colours that darken from top to front. For a normal
        ' card these are top (242, 246, 248), side (130, 166, 195) and front (84, 104, 142). The
        ' marked card below uses the same three-face layout in reds.
        Me.Item(menuType.LearnCardNormalSide) = Color.FromArgb(130, 166, 195)
        Me.Item(menuType.LearnCardNormalFront) = Color.FromArgb(84, 104, 142)
        Me.Item(menuType.LearnCardMarkTop) = Color.FromArgb(204, 43, 6)
        Me.Item(menuType.LearnCardMarkSide) = Color.FromArgb(120, 36, 17)
        Me.Item(menuType.LearnCardMarkFront) = Color.FromArgb(77, 27, 15)
        ' Bases come in three indexed variants, _0 to _2. Only the top face differs between them:
        ' (84, 108, 153), (95, 140, 220) and (80, 107, 156). All three side entries share (60, 73,
        ' 97), and all three front entries share (30, 42, 65).
        Me.Item(menuType.LearnBaseTop_0) = Color.FromArgb(84, 108, 153)
        Me.Item(menuType.LearnBaseTop_1) = Color.FromArgb(95, 140, 220)
        Me.Item(menuType.LearnBaseTop_2) = Color.FromArgb(80, 107, 156)
        Me.Item(menuType.LearnBaseSide_0) = Color.FromArgb(60, 73, 97)
        Me.Item(menuType.LearnBaseSide_1) = Color.FromArgb(60, 73, 97)
        Me.Item(menuType.LearnBaseSide_2) = Color.FromArgb(60, 73, 97)
        Me.Item(menuType.LearnBaseFront_0) = Color.FromArgb(30, 42, 65)
        Me.Item(menuType.LearnBaseFront_1) = Color.FromArgb(30, 42, 65)
        Me.Item(menuType.LearnBaseFront_2) = Color.FromArgb(30, 42, 65)
        ' LearnBaseLight repeats the value of LearnBaseTop_2 as a separate literal, so changing
        ' one does not change the other.
        Me.Item(menuType.LearnBaseLight) = Color.FromArgb(80, 107, 156)
        Me.Item(menuType.LearnTextVocCount) = Color.FromArgb(0, 0, 0)
        ' The marked-count text copies LearnCardMarkSide, giving (120, 36, 17), so the marked-card
        ' faces must be written first. LearnArrow does the same with LearnTextVocCount, which is
        ' black.
        Me.Item(menuType.LearnTextVocMarkCount) = Me.Item(menuType.LearnCardMarkSide)
        Me.Item(menuType.LearnTextBelowBase) = Color.FromArgb(0, 0, 0)
        ' Selected text below a base turns blue (33, 148, 196), while selected text on a base
        ' turns orange (255, 176, 0). These are the pairs used for the normal black and white
        ' labels.
        Me.Item(menuType.LearnTextBelowBaseSelected) = Color.FromArgb(33, 148, 196)
        Me.Item(menuType.LearnTextOnBase) = Color.FromArgb(255, 255, 255)
        Me.Item(menuType.LearnTextOnBaseSelected) = Color.FromArgb(255, 176, 0)
        Me.Item(menuType.LearnArrow) = Me.Item(menuType.LearnTextVocCount)
        ' The wrong-answer arrow is pure red, apart from the black LearnArrow it sits beside.
        Me.Item(menuType.LearnWrongArrow) = Color.FromArgb(255, 0, 0)
        'Tutor
        Me.Item(menuType.TutCardNormalTop) = Color.FromArgb(242, 246, 248)
        ' The tutor cards' normal faces repeat the learning cards' literals exactly. The marked
        ' side and front, (60, 73, 97) and (30, 42, 65), match the learning base side and front
        ' values, but they are written as separate literals here.
        Me.Item(menuType.TutCardNormalSide) = Color.FromArgb(130, 166, 195)
        Me.Item(menuType.TutCardNormalFront) = Color.FromArgb(84, 104, 142)
        Me.Item(menuType.TutCardMarkTop) = Color.FromArgb(91, 124, 186)
        Me.Item(menuType.TutCardMarkSide) = Color.FromArgb(60, 73, 97)
        Me.Item(menuType.TutCardMarkFront) = Color.FromArgb(30, 42, 65)
        ' Every tutor base variant uses the same salmon shades: top (242, 150, 130), side (234,
        ' 132, 111) and front (220, 118, 97). The _0 to _2 indices therefore look alike here, and
        ' TutBaseLight repeats the top value.
        Me.Item(menuType.TutBaseTop_0) = Color.FromArgb(242, 150, 130)
        Me.Item(menuType.TutBaseTop_1) = Color.FromArgb(242, 150, 130)
        Me.Item(menuType.TutBaseTop_2) = Color.FromArgb(242, 150, 130)
        Me.Item(menuType.TutBaseSide_0) = Color.FromArgb(234, 132, 111)
        Me.Item(menuType.TutBaseSide_1) = Color.FromArgb(234, 132, 111)
        Me.Item(menuType.TutBaseSide_2) = Color.FromArgb(234, 132, 111)
        Me.Item(menuType.TutBaseFront_0) = Color.FromArgb(220, 118, 97)
        Me.Item(menuType.TutBaseFront_1) = Color.FromArgb(220, 118, 97)
        Me.Item(menuType.TutBaseFront_2) = Color.FromArgb(220, 118, 97)
        Me.Item(menuType.TutBaseLight) = Color.FromArgb(242, 150, 130)
        Me.Item(menuType.TutTextBelowBase) = Color.FromArgb(0, 0, 0)
        Me.Item(menuType.TutTextBelowBaseSelected) = Color.FromArgb(33, 148, 196)
        Me.Item(menuType.TutTextOnBase) = Color.FromArgb(255, 255, 255)
        Me.Item(menuType.TutTextOnBaseSelected) = Color.FromArgb(255, 176, 0)
        Me.Item(menuType.TutTextVocCount) = Color.FromArgb(0, 0, 0)
        ' TutTextVocMarkCount copies TutCardMarkSide, giving (60, 73, 97), and TutArrow then
        ' copies the black count text, so both depend on the lines above them.
        Me.Item(menuType.TutTextVocMarkCount) = Me.Item(menuType.TutCardMarkSide)
        Me.Item(menuType.TutArrow) = Me.Item(menuType.TutTextVocCount)
        Me.Item(menuType.TutWrongArrow) = Color.FromArgb(255, 0, 0)
        'Styles
        Me.Item(menuType.StyTextNormal) = Color.FromArgb(0, 0, 0)
        ' Bold, italic and underline copy StyTextNormal at this point, so text weight never
        ' changes colour. Editing the normal literal moves all four together, because the copies
        ' are taken after it.
        Me.Item(menuType.StyTextBold) = Me.Item(menuType.StyTextNormal)
        Me.Item(menuType.StyTextItalic) = Me.Item(menuType.StyTextNormal)
        Me.Item(menuType.StyTextUnderline) = Me.Item(menuType.StyTextNormal)
        ' Grammar styles follow the same pattern: bold and underline copy the grammar blue (0, 87,
        ' 128).
        Me.Item(menuType.StyGrammarNormal) = Color.FromArgb(0, 87, 128)
        Me.Item(menuType.StyGrammarBold) = Me.Item(menuType.StyGrammarNormal)
        Me.Item(menuType.StyGrammarUnderline) = Me.Item(menuType.StyGrammarNormal)
        ' The coloured text styles come in normal and dark pairs. For example, red is (225, 40, 0)
        ' and dark red is (153, 28, 0). The StyAdd entries below reuse some of these, so they must
        ' be written first.
        Me.Item(menuType.StyTextRed) = Color.FromArgb(225, 40, 0)
        Me.Item(menuType.StyTextOrange) = Color.FromArgb(225, 128, 0)
        Me.Item(menuType.StyTextYellow) = Color.FromArgb(225, 214, 0)
        Me.Item(menuType.StyTextGreen) = Color.FromArgb(40, 170, 0)
        Me.Item(menuType.StyTextBlue) = Color.FromArgb(12, 145, 200)
        Me.Item(menuType.StyTextDarkRed) = Color.FromArgb(153, 28, 0)
        Me.Item(menuType.StyTextDarkOrange) = Color.FromArgb(179, 101, 0)
        Me.Item(menuType.StyTextDarkYellow) = Color.FromArgb(179, 170, 0)
        Me.Item(menuType.StyTextDarkGreen) = Color.FromArgb(26, 112, 0)
        Me.Item(menuType.StyTextDarkBlue) = Color.FromArgb(0, 77, 112)
        ' Most StyAdd entries alias earlier styles. Wrd, Gap, Giv, Puz, Sep and Med copy the
        ' normal black, Phr and Inf copy the blue (12, 145, 200), Wro copies red, and Ipa copies
        ' dark blue. Rig is the only one with its own literal, a green (105, 175, 70).
        Me.Item(menuType.StyAddWrd) = Me.Item(menuType.StyTextNormal)
        Me.Item(menuType.StyAddPhr) = Me.Item(menuType.StyTextBlue)
        Me.Item(menuType.StyAddGap) = Me.Item(menuType.StyTextNormal)
        Me.Item(menuType.StyAddGiv) = Me.Item(menuType.StyTextNormal)
        Me.Item(menuType.StyAddRig) = Color.FromArgb(105, 175, 70)
        Me.Item(menuType.StyAddWro) = Me.Item(menuType.StyTextRed)
        Me.Item(menuType.StyAddInf) = Me.Item(menuType.StyTextBlue)
        Me.Item(menuType.StyAddPuz) = Me.Item(menuType.StyTextNormal)
        Me.Item(menuType.StyAddSep) = Me.Item(menuType.StyTextNormal)
        Me.Item(menuType.StyAddMed) = Me.Item(menuType.StyTextNormal)
        Me.Item(menuType.StyAddIpa) = Me.Item(menuType.StyTextDarkBlue)
        'Results
        Me.Item(menuType.Result_1) = Color.FromArgb(192, 222, 255)
        ' Result_1 to Result_5 are written before the If because both branches copy them into
        ' HAPIRate_1 to _5, and the standard branch also uses them for ResultPerfect, ResultGood,
        ' ResultMedium and ResultBad. Result_4 is read only by HAPIRate_4 in this method.
        Me.Item(menuType.Result_2) = Color.FromArgb(173, 236, 120)
        Me.Item(menuType.Result_3) = Color.FromArgb(250, 206, 120)
        Me.Item(menuType.Result_4) = Color.FromArgb(255, 240, 155)
        Me.Item(menuType.Result_5) = Color.FromArgb(250, 180, 166)
        'Dateiverzeichnis
        Me.Item(menuType.FileDirTextOnImages) = Color.FromArgb(0, 0, 0)
        ' Text over file images is black when normal and blue (0, 129, 223) when selected. The
        ' system-colors block leaves both alone.
        Me.Item(menuType.FileDirTextSelOnImages) = Color.FromArgb(0, 129, 223)

        ' On two Booleans, And evaluates both sides and is True only when both are True. In that
        ' case the first branch writes the alternative palette; otherwise the Else branch writes
        ' the standard one. The two branches write largely the same entries, so an entry added to
        ' only one branch is not written by this call when the other branch runs.
        If vblnForTheo And blnAltScheme Then
            'Eigendefinition

            '=====
            'Frame
            '=====
            Me.Item(menuType.FramePicFile) = Color.FromArgb(230, 211, 143)
            ' FramePicTrain is later copied into TableCell, and through TableCell into GapInactive
            ' and IPAExamplesUsed, so in this scheme all of them end up (181, 219, 234).
            Me.Item(menuType.FramePicTrain) = Color.FromArgb(181, 219, 234)
            'Mittelblau
            Me.Item(menuType.FramePicSymbol) = Color.FromArgb(33, 148, 196)
            '=========
            'FrameText
            '=========
            Me.Item(menuType.FrameTextNorm) = Color.FromArgb(0, 0, 0)
            ' Moving text is (21, 145, 196), a blue close to the selected (4, 121, 182), so hover
            ' and selection differ only slightly in shade.
            Me.Item(menuType.FrameTextMove) = Color.FromArgb(21, 145, 196)
            'Dunkelblau
            Me.Item(menuType.FrameTextSel) = Color.FromArgb(4, 121, 182)
            'Grau
            Me.Item(menuType.FrameTextInactive) = Color.FromArgb(128, 128, 128)
            '============
            'FrameSymbols
            '============
            'Hellgrün
            Me.Item(menuType.FrameSymbolNorm) = Color.FromArgb(177, 213, 204)
            'Gelbgrün
            Me.Item(menuType.FrameSymbolMove) = Color.FromArgb(232, 237, 208)
            ' A pressed symbol is a mid blue (80, 171, 196), darker than both the normal and the
            ' hover symbol background.
            Me.Item(menuType.FrameSymbolDown) = Color.FromArgb(80, 171, 196)
            ' Selected symbols reuse the hover colour (232, 237, 208); the standard branch writes
            ' the same value as a literal instead.
            Me.Item(menuType.FrameSymbolSel) = Me.Item(menuType.FrameSymbolMove)
            Me.Item(menuType.FrameSymbolInactive) = Color.FromArgb(105, 180, 200)
            ' These two entries come from class members that this method does not assign, so both
            ' branches give FrameSymbolBlue and FrameSymbolYellow the same values.
            Me.Item(menuType.FrameSymbolBlue) = mcolFRAME_SYMBOL_BLUE
            Me.Item(menuType.FrameSymbolYellow) = mcolFRAME_SYMBOL_YELLOW
            'Punkte und Linien
            Me.Item(menuType.FrameDot) = Me.Item(menuType.FramePicSymbol)
            ' FrameLine copies FrameDot, which copies FramePicSymbol, so all three are (33, 148,
            ' 196). This chain requires FramePicSymbol to be written first.
            Me.Item(menuType.FrameLine) = Me.Item(menuType.FrameDot)
            '=====
            'Title
            '=====
            'Weiß
            Me.Item(menuType.TitleText) = Color.FromArgb(235, 254, 253)
            'Mittelblau
            Me.Item(menuType.TitleShadow) = Color.FromArgb(101, 172, 202)
            '=============
            'SystemControl
            '=============
            'Ivory
            Me.Item(menuType.SystemControl) = Color.FromArgb(254, 255, 239)
            ' In this scheme, controls are ivory (254, 255, 239) with black text. Command buttons
            ' get a yellowish (235, 219, 158), and the button highlight gets a darker (220, 201,
            ' 132).
            Me.Item(menuType.SystemControlText) = Color.FromArgb(0, 0, 0)
            'hellgelblich
            Me.Item(menuType.SystemControlCmd) = Color.FromArgb(235, 219, 158)
            ' Command text is black, like plain control text. The highlight entries below copy
            ' both, so these must stay above them.
            Me.Item(menuType.SystemControlTextCmd) = Color.FromArgb(0, 0, 0)
            'Dark Ivory
            Me.Item(menuType.SystemControlCmdHighlight) = Color.FromArgb(220, 201, 132)
            'dunkelgrau
            Me.Item(menuType.SystemControlDark) = System.Drawing.SystemColors.ControlDark
            'dunkelgrau
            Me.Item(menuType.SystemControlDarkDark) = System.Drawing.SystemColors.ControlDarkDark
            '===============
            'SystemHighlight
            '===============
            Me.Item(menuType.SystemHighlight) = Me.Item(menuType.SystemControlCmd)
            ' Here the highlight pair swaps the control pair. SystemHighlight takes the command
            ' colour (235, 219, 158), and SystemHighlightCmd takes the plain ivory (254, 255,
            ' 239), with the texts copied the same way. Many Training, calendar and print entries
            ' copy SystemHighlight later.
            Me.Item(menuType.SystemHighlightText) = Me.Item(menuType.SystemControlTextCmd)
            Me.Item(menuType.SystemHighlightCmd) = Me.Item(menuType.SystemControl)
            Me.Item(menuType.SystemHighlightTextCmd) = Me.Item(menuType.SystemControlText)
            '============
            'SystemWindow
            '============
            Me.Item(menuType.SystemWindow) = Color.FromArgb(255, 255, 255)
            ' White window and black window text act as the base for most later copies in this
            ' branch, including the ChapDir, HAPI, Wav, Exam, Dia, TutCalendar, Print and IPA
            ' entries. Changing these two literals therefore recolours all of them.
            Me.Item(menuType.SystemWindowText) = Color.FromArgb(0, 0, 0)
            '=======
            'Warning
            '=======
            Me.Item(menuType.Warning) = Color.FromArgb(192, 0, 0)
            ' Warnings are white text on dark red (192, 0, 0), the same in both branches.
            Me.Item(menuType.WarningText) = Color.FromArgb(255, 255, 255)
            '==============
            'ChapDirFolders
            '==============
            'Hintergrund
            Me.Item(menuType.ChapDir) = Me.Item(menuType.SystemWindow)
            'Kapitel
            Me.Item(menuType.ChapDirFolderHigh) = Me.Item(menuType.SystemWindow)
            ' Both folder levels copy the white window here, while the standard branch uses the
            ' greys (224, 224, 224) and (244, 244, 244). Folder depth is therefore not shaded in
            ' this scheme.
            Me.Item(menuType.ChapDirFolderLow) = Me.Item(menuType.SystemWindow)
            ' A selected folder is light blue (140, 220, 255), and a partly selected folder is a
            ' paler (210, 242, 255).
            Me.Item(menuType.ChapDirFolderSel) = Color.FromArgb(140, 220, 255)
            Me.Item(menuType.ChapDirFolderSelPart) = Color.FromArgb(210, 242, 255)
            ' Entry
            Me.Item(menuType.ChapDirText) = Me.Item(menuType.SystemWindowText)
            ' Chapter text, selected text and statistics text all end up black, because
            ' ChapDirTextStat copies ChapDirText after ChapDirText has copied the window text.
            Me.Item(menuType.ChapDirTextSel) = Me.Item(menuType.SystemWindowText)
            Me.Item(menuType.ChapDirTextStat) = Me.Item(menuType.ChapDirText)
            Me.Item(menuType.ChapDirTableLines) = Color.FromArgb(242, 242, 242)
            ' The mouse line here is dark blue (0, 0, 139) over near-white table lines (242, 242,
            ' 242).
            Me.Item(menuType.ChapDirMouseLine) = Color.FromArgb(0, 0, 139)
            Me.Item(menuType.ChapDirEntry) = Color.FromArgb(255, 255, 255)
            ' ChapDirEntrySel is computed from the two entries just written, with the weight 0.3!.
            ' The standard branch makes the same call with the same inputs, (140, 220, 255) and
            ' (255, 255, 255), so it receives identical arguments in both schemes.
            Me.Item(menuType.ChapDirEntrySel) = ColTransition(Me.Item(menuType.ChapDirFolderSel), Me.Item(menuType.ChapDirEntry), 0.3!)
            '=======
            'Results
            '=======
            'schwarz
            Me.Item(menuType.ResultSkal) = Me.Item(menuType.SystemWindowText)
            '=======
            'Dateien
            '=======
            'FileDir entspricht dem Hintergrund der alten FramePic_File
            Me.Item(menuType.FileDir) = Me.Item(menuType.FramePicFile)
            'FileDirSel entspricht einem Mix aus FileDir und SystemControl
            Me.Item(menuType.FileDirSel) = ColTransition(Me.Item(menuType.FileDir), Me.Item(menuType.SystemControl), 0.5!)
            ' FileDirSel, just above, is computed from FileDir and SystemControl, so both had to
            ' be written earlier in this branch. FileDir is itself the FramePicFile colour (230,
            ' 211, 143) in this scheme.
            Me.Item(menuType.FileDirText) = Color.FromArgb(0, 0, 0)
            ' Selected file text stays black by copying FileDirText, so selection is shown only by
            ' the FileDirSel background.
            Me.Item(menuType.FileDirTextSel) = Me.Item(menuType.FileDirText)
            'FileDirMouseLine entspricht dem FrameTextNorm
            Me.Item(menuType.FileDirMouseLine) = Me.Item(menuType.FrameTextNorm)
            '=====================
            'Tabellenfelder / Gaps
            '=====================
            'Hellblau
            Me.Item(menuType.TableCell) = Me.Item(menuType.FramePicTrain)
            'Blau
            Me.Item(menuType.TableCellFix) = Color.FromArgb(114, 188, 219)
            ' GapInactive copies TableCell, giving (181, 219, 234). TextMarkMediaGap and
            ' IPAExamplesUsed read it further down.
            Me.Item(menuType.GapInactive) = Me.Item(menuType.TableCell)
            ' The active gap's pale cream (250, 246, 215) is later copied by TextMark and
            ' TrainRtfInput, and it feeds the EditFrame computation.
            Me.Item(menuType.GapActive) = Color.FromArgb(250, 246, 215)
            'Gelb
            Me.Item(menuType.GapCur) = Color.FromArgb(235, 203, 77)
            ' GapCur (235, 203, 77) also feeds GapCurRTF, TextMarkMedia, TextMarkMediaGap,
            ' TutCalendarSel and IPAExamplesCur, so changing it recolours all of them in this
            ' branch.
            Me.Item(menuType.GapCurRTF) = Me.Item(menuType.GapCur)
            '=====
            'Texte
            '=====
            Me.Item(menuType.TextMark) = Me.Item(menuType.GapActive)
            'Gelb
            Me.Item(menuType.TextMarkMedia) = Me.Item(menuType.GapCur)
            ' Uses the weight 0.5! on GapCur and GapInactive. The inputs differ between branches:
            ' (235, 203, 77) and (181, 219, 234) here, against (251, 223, 45) and (134, 205, 234)
            ' in the standard branch.
            Me.Item(menuType.TextMarkMediaGap) = ColTransition(Me.Item(menuType.GapCur), Me.Item(menuType.GapInactive), 0.5!)
            'TextWrong Rot
            Me.Item(menuType.TextWrong) = Color.FromArgb(230, 57, 11)
            '====
            'Bild
            '====
            'Weiß
            Me.Item(menuType.PicCanvas) = Color.White
            'Schwarz
            Me.Item(menuType.PicBorder) = Color.Black
            '========
            'Training
            '========
            Me.Item(menuType.TrainTextQU) = Me.Item(menuType.SystemHighlight)
            ' The question, answer, multiple-choice, picture and header Training entries all copy
            ' SystemHighlight, which in this scheme is (235, 219, 158). TrainRtfInput instead
            ' takes the active gap colour.
            Me.Item(menuType.TrainTextAN) = Me.Item(menuType.SystemHighlight)
            ' TrainRtfInput follows GapActive, so typed input matches the active gaps rather than
            ' the highlighted question areas.
            Me.Item(menuType.TrainRtfInput) = Me.Item(menuType.GapActive)
            Me.Item(menuType.TrainTextMC) = Me.Item(menuType.SystemHighlight)
            Me.Item(menuType.TrainPicSys) = Me.Item(menuType.SystemHighlight)
            'Kopfzeile
            Me.Item(menuType.TrainStat) = Me.Item(menuType.SystemHighlight)
            'Statistikleiste
            Me.Item(menuType.TrainStatLine) = Color.FromArgb(33, 148, 196)
            'rot
            Me.Item(menuType.TrainStatTimeOutText) = Color.FromArgb(225, 40, 0)
            '==============================
            'Bewertung Tolle bis Mangelhaft
            '==============================
            'dunkelgrün
            Me.Item(menuType.ResultPerfect) = Color.FromArgb(0, 160, 0)
            'grün
            Me.Item(menuType.ResultGood) = Color.FromArgb(105, 175, 70)
            'gelb
            Me.Item(menuType.ResultMedium) = Color.FromArgb(255, 176, 0)
            'rot
            Me.Item(menuType.ResultBad) = Color.FromArgb(225, 40, 0)
            ' In this scheme, the right and wrong borders alias ResultPerfect (0, 160, 0) and
            ' ResultBad (225, 40, 0). The standard branch gives them their own literals instead.
            Me.Item(menuType.ResultBorderRight) = Me.Item(menuType.ResultPerfect)
            Me.Item(menuType.ResultBorderWrong) = Me.Item(menuType.ResultBad)
            'Statistik der Aktionen
            Me.Item(menuType.TrainStatActionRight) = Color.FromArgb(0, 192, 0)
            ' The right and wrong action counters are fixed greens and reds, the same literals in
            ' both branches.
            Me.Item(menuType.TrainStatActionWrong) = Color.FromArgb(192, 0, 0)
            '====
            'HAPI
            '====
            'weiß
            Me.Item(menuType.HAPI) = Me.Item(menuType.SystemWindow)
            ' The HAPI background, graph and text copy the window pair. Only the error text has
            ' its own red (192, 0, 0).
            Me.Item(menuType.HAPIGraph) = Me.Item(menuType.SystemWindowText)
            Me.Item(menuType.HAPIText) = Me.Item(menuType.SystemWindowText)
            'rot
            Me.Item(menuType.HAPITextErr) = Color.FromArgb(192, 0, 0)
            '======
            'Rating
            '======
            Me.Item(menuType.HAPIRate_1) = Me.Item(menuType.Result_1)
            'grün
            Me.Item(menuType.HAPIRate_2) = Me.Item(menuType.Result_2)
            'gelb
            Me.Item(menuType.HAPIRate_3) = Me.Item(menuType.Result_3)
            ' Each HAPIRate_n copies Result_n from before the If, so the rating shades are
            ' identical in both branches. For example, HAPIRate_1 is (192, 222, 255).
            Me.Item(menuType.HAPIRate_4) = Me.Item(menuType.Result_4)
            Me.Item(menuType.HAPIRate_5) = Me.Item(menuType.Result_5)
            '==========
            'Wav-Images
            '==========
            'weiß
            Me.Item(menuType.WavDesk) = Me.Item(menuType.SystemWindow)
            'schwarz
            Me.Item(menuType.WavCurve) = Me.Item(menuType.SystemWindowText)
            Me.Item(menuType.WavCurveInvert) = Me.Item(menuType.SystemWindow)
            Me.Item(menuType.WavText) = Me.Item(menuType.SystemWindowText)
            '===============
            'Wav-Peak-Images
            '===============
            Me.Item(menuType.WavPeakDesk) = Me.Item(menuType.SystemWindow)
            ' The peak view draws its curve in window text over the window colour. Minimum and
            ' maximum marks are red (225, 40, 0), and the scale is pure blue (0, 0, 255).
            Me.Item(menuType.WavPeakCurve) = Me.Item(menuType.SystemWindowText)
            'rot
            Me.Item(menuType.WavPeakMinMax) = Color.FromArgb(225, 40, 0)
            'blau
            Me.Item(menuType.WavPeakSkal) = Color.FromArgb(0, 0, 255)
            '======
            'Verbin
            '======
            Me.Item(menuType.ConnectLin_1) = Color.FromArgb(25, 147, 192)
            ' The eight connection-line colours in this scheme equal the standard branch's Case
            ' Else set. No gAccess.Type check is made here, so every access type gets the eight
            ' distinct colours.
            Me.Item(menuType.ConnectLin_2) = Color.FromArgb(197, 138, 54)
            Me.Item(menuType.ConnectLin_3) = Color.FromArgb(119, 78, 121)
            Me.Item(menuType.ConnectLin_4) = Color.FromArgb(206, 175, 68)
            Me.Item(menuType.ConnectLin_5) = Color.FromArgb(170, 98, 188)
            Me.Item(menuType.ConnectLin_6) = Color.FromArgb(111, 137, 191)
            Me.Item(menuType.ConnectLin_7) = Color.FromArgb(76, 159, 162)
            Me.Item(menuType.ConnectLin_8) = Color.FromArgb(194, 133, 73)
            ' A line being dragged is black, and the dot under the mouse or pressed uses two close
            ' yellows, (255, 208, 64) and (255, 208, 0).
            Me.Item(menuType.ConnectLinMove) = Color.FromArgb(0, 0, 0)
            Me.Item(menuType.ConnectDotMove) = Color.FromArgb(255, 208, 64)
            Me.Item(menuType.ConnectDotDown) = Color.FromArgb(255, 208, 0)
            '============
            'Mehrfachwahl
            '============
            Me.Item(menuType.MChoiceSelected) = Color.FromArgb(0, 110, 180)
            'grün bei der Bewertung wie alle anderen Ergebnisse
            Me.Item(menuType.MChoiceRight) = Me.Item(menuType.ResultPerfect)
            'rot bei der Bewertung wie alle anderen Fehler
            Me.Item(menuType.MChoiceWrong) = Me.Item(menuType.ResultBad)
            ' MChoiceCorrected copies ResultGood, which is (105, 175, 70) in this scheme. In the
            ' standard branch, ResultGood is Result_2, (173, 236, 120).
            Me.Item(menuType.MChoiceCorrected) = Me.Item(menuType.ResultGood)
            '===============
            'Kreuzworträtsel
            '===============
            Me.Item(menuType.CrossDesk_4) = Me.Item(menuType.SystemControl)
            ' The _4 and _6 crossword desks copy SystemControl (ivory here, white in the standard
            ' branch), while _8 has its own dark blue (10, 110, 150).
            Me.Item(menuType.CrossDesk_6) = Me.Item(menuType.SystemControl)
            Me.Item(menuType.CrossDesk_8) = Color.FromArgb(10, 110, 150)
            Me.Item(menuType.CrossField) = Color.FromArgb(240, 240, 240)
            ' The cursor cell is a stronger yellow (255, 217, 40) than highlighted cells (248,
            ' 227, 106), so the current cell stands out within a highlighted word.
            Me.Item(menuType.CrossFieldCursor) = Color.FromArgb(255, 217, 40)
            Me.Item(menuType.CrossFieldHighlight) = Color.FromArgb(248, 227, 106)
            Me.Item(menuType.CrossFieldText) = Me.Item(menuType.SystemWindowText)
            ' Text marked as a mistake takes ResultBad, which is red (225, 40, 0) here and
            ' Result_5 (250, 180, 166) in the standard branch.
            Me.Item(menuType.CrossFieldTextMis) = Me.Item(menuType.ResultBad)
            Me.Item(menuType.CrossBlock) = Color.FromArgb(58, 110, 165)
            Me.Item(menuType.CrossBlockCursor) = Color.FromArgb(166, 209, 227)
            Me.Item(menuType.CrossBlockShadowL) = Color.FromArgb(89, 135, 184)
            ' Block shading uses a lighter (89, 135, 184) and a darker (17, 66, 119) shade around
            ' the block base (58, 110, 165), giving a raised look.
            Me.Item(menuType.CrossBlockShadowD) = Color.FromArgb(17, 66, 119)
            Me.Item(menuType.CrossWall) = Color.FromArgb(200, 200, 200)
            ' The print wall repeats the screen wall grey (200, 200, 200) as a separate literal,
            ' so the two can be changed independently.
            Me.Item(menuType.CrossWallPrint) = Color.FromArgb(200, 200, 200)
            Me.Item(menuType.CrossGapEmpty) = Color.FromArgb(224, 224, 224)
            ' Empty and filled gaps are light grey (224, 224, 224) and near-black (48, 48, 48).
            Me.Item(menuType.CrossGapFull) = Color.FromArgb(48, 48, 48)
            '==============
            'Memoryteilchen
            '==============
            Me.Item(menuType.MemoDesk) = Me.Item(menuType.SystemControl)
            ' MemoDesk copies SystemControl, and the two card backs use a yellow and a light blue.
            Me.Item(menuType.MemoCard1) = Color.FromArgb(250, 220, 44)
            Me.Item(menuType.MemoCard2) = Color.FromArgb(160, 210, 235)
            Me.Item(menuType.MemoCardBorder) = Color.FromArgb(0, 70, 120)
            ' The hatch copies the card border (0, 70, 120), so it must stay below the border
            ' line.
            Me.Item(menuType.MemoCardHatch) = Me.Item(menuType.MemoCardBorder)
            'Grün bei richiger Wahl
            Me.Item(menuType.MemoCardRight) = Color.FromArgb(152, 218, 109)
            '=======
            'Prüfung
            '=======
            Me.Item(menuType.ExamDesk) = Me.Item(menuType.SystemWindow)
            'Farben jedes Aufgabenblatt
            Me.Item(menuType.ExamPaper) = Me.Item(menuType.SystemWindow)
            ' The exam desk, paper and paper border copy the window pair in this branch. The
            ' standard branch writes the same values as white and black literals.
            Me.Item(menuType.ExamPaperBorder) = Me.Item(menuType.SystemWindowText)
            'Aufgabenfelder
            Me.Item(menuType.ExamTaskCur) = Color.FromArgb(248, 234, 145)
            ' Task boxes move from light grey (192, 192, 192) when new, to mid grey (128, 128,
            ' 128) when started, to blue (33, 148, 196) when done. The current task is pale yellow
            ' (248, 234, 145).
            Me.Item(menuType.ExamTaskNew) = Color.FromArgb(192, 192, 192)
            Me.Item(menuType.ExamTaskStarted) = Color.FromArgb(128, 128, 128)
            Me.Item(menuType.ExamTaskDone) = Color.FromArgb(33, 148, 196)
            Me.Item(menuType.ExamTaskBorder) = Me.Item(menuType.SystemWindowText)
            Me.Item(menuType.ExamTaskBorderCur) = Me.Item(menuType.SystemWindowText)
            '=====================
            'Statistik Korrelation
            '=====================
            'weiß
            Me.Item(menuType.DiaBg) = Me.Item(menuType.SystemWindow)
            'schwarz
            Me.Item(menuType.DiaCoor) = Me.Item(menuType.SystemWindowText)
            ' Axes and labels copy the window text. The average line copies FrameTextInactive,
            ' which is grey (128, 128, 128).
            Me.Item(menuType.DiaText) = Me.Item(menuType.SystemWindowText)
            'grau
            Me.Item(menuType.DiaLineAvg) = Me.Item(menuType.FrameTextInactive)
            'Blau
            Me.Item(menuType.DiaGraphEval) = Color.FromArgb(58, 110, 165)
            ' The user graph copies the evaluation graph (58, 110, 165), so both graphs draw in
            ' one colour, and changing DiaGraphEval changes both in this branch.
            Me.Item(menuType.DiaGraphUser) = Me.Item(menuType.DiaGraphEval)
            '=======
            'Tutoren
            '=======
            'Hintergrund
            Me.Item(menuType.TutCalendar) = Me.Item(menuType.SystemWindow)
            ' The calendar body copies the window pair. Its selection copies GapCur, giving (235,
            ' 203, 77) here, with window text on top.
            Me.Item(menuType.TutCalendarText) = Me.Item(menuType.SystemWindowText)
            Me.Item(menuType.TutCalendarSel) = Me.Item(menuType.GapCur)
            Me.Item(menuType.TutCalendarSelText) = Me.Item(menuType.SystemWindowText)
            'Kopf
            Me.Item(menuType.TutCalendarHeader) = Me.Item(menuType.SystemHighlight)
            ' The header copies the highlight pair. Its selected state copies TutCalendarSel and
            ' TutCalendarSelText, so it depends on the lines just above.
            Me.Item(menuType.TutCalendarHeaderText) = Me.Item(menuType.SystemHighlightText)
            Me.Item(menuType.TutCalendarHeaderSel) = Me.Item(menuType.TutCalendarSel)
            Me.Item(menuType.TutCalendarHeaderSelText) = Me.Item(menuType.TutCalendarSelText)
            ' Unit states use a green (106, 220, 120), a yellow (255, 245, 128) and a red (246,
            ' 111, 69). The system-colors block does not replace these.
            Me.Item(menuType.TutUnitGreen) = Color.FromArgb(106, 220, 120)
            Me.Item(menuType.TutUnitYellow) = Color.FromArgb(255, 245, 128)
            Me.Item(menuType.TutUnitRed) = Color.FromArgb(246, 111, 69)
            Me.Item(menuType.TutUnitProgressDesk) = Me.Item(menuType.SystemWindow)
            Me.Item(menuType.TutUnitProgressBar) = Color.FromArgb(21, 145, 196)
            Me.Item(menuType.TutUnitProgressLine) = Me.Item(menuType.SystemWindowText)
            ' The current progress line copies TutUnitRed (246, 111, 69), so TutUnitRed must be
            ' written first.
            Me.Item(menuType.TutUnitProgressLineCur) = Me.Item(menuType.TutUnitRed)
            '=======================
            'Tutor Plandruck-Vorlage
            '=======================
            Me.Item(menuType.PrintCardDraftPaper) = Me.Item(menuType.SystemWindow)
            ' The draft card grey (208, 208, 208) is copied into PrintListDraftBorder, while the
            ' standard branch repeats the literal. Text and lines copy the window text.
            Me.Item(menuType.PrintCardDraftCard) = Color.FromArgb(208, 208, 208)
            Me.Item(menuType.PrintCardDraftText) = Me.Item(menuType.SystemWindowText)
            Me.Item(menuType.PrintCardDraftLines) = Me.Item(menuType.SystemWindowText)
            Me.Item(menuType.PrintListDraftBorder) = Me.Item(menuType.PrintCardDraftCard)
            Me.Item(menuType.PrintListDraftPaper) = Me.Item(menuType.SystemWindow)
            Me.Item(menuType.PrintListDraftText) = Me.Item(menuType.SystemWindowText)
            'rot
            Me.Item(menuType.PrintListDraftTextTooSmall) = Color.FromArgb(255, 0, 0)
            Me.Item(menuType.PrintListDraftLines) = Me.Item(menuType.SystemWindowText)
            '===============
            'Tutor Plandruck
            '===============
            'Hintergrund
            Me.Item(menuType.PrintListRow) = Me.Item(menuType.SystemWindow)
            ' Row elements copy the highlight pair, and a selected element gets its own yellow
            ' (250, 220, 44) while its text keeps the highlight text colour.
            Me.Item(menuType.PrintListRowElem) = Me.Item(menuType.SystemHighlight)
            Me.Item(menuType.PrintListRowElemText) = Me.Item(menuType.SystemHighlightText)
            Me.Item(menuType.PrintListRowSelElem) = Color.FromArgb(250, 220, 44)
            Me.Item(menuType.PrintListRowSelElemText) = Me.Item(menuType.SystemHighlightText)
            Me.Item(menuType.PrintListRowLine) = Me.Item(menuType.SystemWindowText)
            '=======
            'Preview
            '=======
            Me.Item(menuType.PreviewBg) = Me.Item(menuType.SystemWindow)
            '==========
            'Wörterbuch
            '==========
            'grün: Eintrag gefunden
            Me.Item(menuType.DictEntryFound) = Color.FromArgb(0, 192, 0)
            '================
            'Kartei Editieren
            '================
            Me.Item(menuType.EditDesk) = Me.Item(menuType.FramePicFile)
            Me.Item(menuType.EditDeskText) = Color.FromArgb(0, 0, 0)
            ' EditFrame is computed with weight 0.3! from GapActive and EditDesk. EditDesk here
            ' copies FramePicFile (230, 211, 143), while the standard branch uses the literal
            ' (248, 234, 145), so the inputs differ between schemes.
            Me.Item(menuType.EditFrame) = ColTransition(Me.Item(menuType.GapActive), Me.Item(menuType.EditDesk), 0.3!)
            Me.Item(menuType.EditFrameText) = Color.FromArgb(0, 0, 0)
            '======================
            'phonetischen Beispiele
            '======================
            Me.Item(menuType.IPAExamplesDesk) = Me.Item(menuType.SystemWindow)
            ' IPAExamplesNormal is computed with weight 0.08! from the window colour and the
            ' window text, both written earlier in this branch.
            Me.Item(menuType.IPAExamplesNormal) = ColTransition(Me.Item(menuType.SystemWindow), Me.Item(menuType.SystemWindowText), 0.08!)
            ' Used examples copy GapInactive, and the current example copies GapCur, so both
            ' follow the gap colours chosen above.
            Me.Item(menuType.IPAExamplesUsed) = Me.Item(menuType.GapInactive)
            Me.Item(menuType.IPAExamplesCur) = Me.Item(menuType.GapCur)
            Me.Item(menuType.IPAExamplesTextPhon) = Me.Item(menuType.SystemWindowText)
            Me.Item(menuType.IPAExamplesTextNormal) = Me.Item(menuType.SystemWindowText)
            Me.Item(menuType.IPAExamplesTextBold) = Me.Item(menuType.IPAExamplesTextNormal)
            Me.Item(menuType.IPAExamplesLine) = Me.Item(menuType.SystemWindowText)
            ' The Sierpinski entries use white, blue (33, 148, 196) and yellow (250, 220, 44) with
            ' black outline and shadow. In this branch the Menger entries copy the first three.
            Me.Item(menuType.InfoSierpinski_1) = Color.FromArgb(255, 255, 255)
            Me.Item(menuType.InfoSierpinski_2) = Color.FromArgb(33, 148, 196)
            Me.Item(menuType.InfoSierpinski_3) = Color.FromArgb(250, 220, 44)
            Me.Item(menuType.InfoSierpinskiBlack) = Color.FromArgb(0, 0, 0)
            Me.Item(menuType.InfoSierpinskiShadow) = Color.FromArgb(0, 0, 0)
            Me.Item(menuType.InfoMenger_1) = Me.Item(menuType.InfoSierpinski_1)
            Me.Item(menuType.InfoMenger_2) = Me.Item(menuType.InfoSierpinski_2)
            Me.Item(menuType.InfoMenger_3) = Me.Item(menuType.InfoSierpinski_3)
            Me.Item(menuType.InfoMengerBlack) = Color.FromArgb(0, 0, 0)
            ' The link is dark blue (20, 89, 118), and the mouse-over link is a brighter (30, 133,
            ' 176). The system-colors block later replaces both.
            Me.Item(menuType.URL) = Color.FromArgb(20, 89, 118)
            Me.Item(menuType.URLMouseOver) = Color.FromArgb(30, 133, 176)
            Me.Item(menuType.SmartMobileTitleBg) = Color.FromArgb(156, 221, 254)
        Else
            '==============
            'Standardfarben
            '==============
            '=====
            'Frame
            '=====
            Me.Item(menuType.FramePicFile) = Color.FromArgb(250, 220, 44)
            ' In the standard scheme, FramePicFile is the yellow (250, 220, 44), and FileDir and
            ' hence FileDirSel derive from it. FramePicTrain keeps the light blue (181, 219, 234)
            ' also used in the other branch.
            Me.Item(menuType.FramePicTrain) = Color.FromArgb(181, 219, 234)
            'Mittelblau
            Me.Item(menuType.FramePicSymbol) = Color.FromArgb(33, 148, 196)
            '=========
            'FrameText
            '=========
            Me.Item(menuType.FrameTextNorm) = Color.FromArgb(0, 0, 0)
            ' Text colours for moving, selected and inactive states match the other branch literal
            ' for literal.
            Me.Item(menuType.FrameTextMove) = Color.FromArgb(21, 145, 196)
            'Dunkelblau
            Me.Item(menuType.FrameTextSel) = Color.FromArgb(4, 121, 182)
            'Grau
            Me.Item(menuType.FrameTextInactive) = Color.FromArgb(128, 128, 128)
            '============
            'FrameSymbols
            '============
            'Hellgrün
            Me.Item(menuType.FrameSymbolNorm) = Color.FromArgb(177, 213, 204)
            'Gelbgrün
            Me.Item(menuType.FrameSymbolMove) = Color.FromArgb(232, 237, 208)
            ' Symbol states match the alternative scheme, except that FrameSymbolSel is written as
            ' a literal equal to FrameSymbolMove instead of a copy.
            Me.Item(menuType.FrameSymbolDown) = Color.FromArgb(80, 171, 196)
            Me.Item(menuType.FrameSymbolSel) = Color.FromArgb(232, 237, 208)
            Me.Item(menuType.FrameSymbolInactive) = Color.FromArgb(105, 180, 200)
            Me.Item(menuType.FrameSymbolBlue) = mcolFRAME_SYMBOL_BLUE
            Me.Item(menuType.FrameSymbolYellow) = mcolFRAME_SYMBOL_YELLOW
            'Punkte und Linien
            Me.Item(menuType.FrameDot) = Color.FromArgb(33, 148, 196)
            ' FrameDot is a literal here rather than a copy of FramePicSymbol, although both are
            ' (33, 148, 196), and FrameLine copies FrameDot.
            Me.Item(menuType.FrameLine) = Me.Item(menuType.FrameDot)
            '=====
            'Title
            '=====
            Me.Item(menuType.TitleText) = Color.FromArgb(34, 151, 200)
            ' Title text is blue (34, 151, 200) with a gold shadow (204, 192, 118), instead of the
            ' other scheme's near-white text and blue shadow.
            Me.Item(menuType.TitleShadow) = Color.FromArgb(204, 192, 118)
            '=============
            'SystemControl
            '=============
            'weiß
            Me.Item(menuType.SystemControl) = Color.FromArgb(255, 255, 255)
            'schwarz
            Me.Item(menuType.SystemControlText) = Color.FromArgb(0, 0, 0)
            'hellgelblich
            Me.Item(menuType.SystemControlCmd) = Color.FromArgb(245, 225, 103)
            'schwarz
            Me.Item(menuType.SystemControlTextCmd) = Color.FromArgb(0, 0, 0)
            'gold
            Me.Item(menuType.SystemControlCmdHighlight) = Color.FromArgb(219, 187, 10)
            'dunkelgrau
            Me.Item(menuType.SystemControlDark) = System.Drawing.SystemColors.ControlDark
            'dunkelgrau
            Me.Item(menuType.SystemControlDarkDark) = System.Drawing.SystemColors.ControlDarkDark
            '===============
            'SystemHighlight
            '===============
            Me.Item(menuType.SystemHighlight) = Color.FromArgb(252, 243, 183)
            ' The standard SystemHighlight is a pale yellow (252, 243, 183) with black text. The
            ' Training, calendar header and print row entries below copy it.
            Me.Item(menuType.SystemHighlightText) = Color.FromArgb(0, 0, 0)
            ' The highlighted command colour (253, 251, 233) is a separate literal here, not a
            ' copy of SystemControl as in the other branch.
            Me.Item(menuType.SystemHighlightCmd) = Color.FromArgb(253, 251, 233)
            Me.Item(menuType.SystemHighlightTextCmd) = Color.FromArgb(0, 0, 0)
            '============
            'SystemWindow
            '============
            Me.Item(menuType.SystemWindow) = Color.FromArgb(255, 255, 255)
            ' White window and black text are the same values as in the other branch, so the later
            ' entries that copy them match across schemes.
            Me.Item(menuType.SystemWindowText) = Color.FromArgb(0, 0, 0)
            '=======
            'Warning
            '=======
            'Hintergrunfarbe für Wärnmeldungen
            Me.Item(menuType.Warning) = Color.FromArgb(192, 0, 0)
            'Schriftfarbe für Wärnmeldungen
            Me.Item(menuType.WarningText) = Color.FromArgb(255, 255, 255)
            '==============
            'ChapDirFolders
            '==============
            'Hintergrund
            Me.Item(menuType.ChapDir) = Color.FromArgb(255, 255, 255)
            'Kapitel
            Me.Item(menuType.ChapDirFolderHigh) = Color.FromArgb(224, 224, 224)
            ' Folder depth is shaded with a darker (224, 224, 224) high level and a lighter (244,
            ' 244, 244) low level on a white background.
            Me.Item(menuType.ChapDirFolderLow) = Color.FromArgb(244, 244, 244)
            Me.Item(menuType.ChapDirFolderSel) = Color.FromArgb(140, 220, 255)
            Me.Item(menuType.ChapDirFolderSelPart) = Color.FromArgb(210, 242, 255)
            ' Entry
            Me.Item(menuType.ChapDirText) = Color.FromArgb(0, 0, 0)
            ' Selected and statistics text copy ChapDirText, so all three are black and change
            ' together if ChapDirText changes.
            Me.Item(menuType.ChapDirTextSel) = Me.Item(menuType.ChapDirText)
            Me.Item(menuType.ChapDirTextStat) = Me.Item(menuType.ChapDirText)
            Me.Item(menuType.ChapDirTableLines) = Color.FromArgb(216, 216, 216)
            ' The table lines are a light grey (216, 216, 216), and the mouse line is a green
            ' (115, 200, 138).
            Me.Item(menuType.ChapDirMouseLine) = Color.FromArgb(115, 200, 138)
            Me.Item(menuType.ChapDirEntry) = Color.FromArgb(255, 255, 255)
            ' This call receives the same two input values as in the other branch, (140, 220, 255)
            ' and (255, 255, 255), with weight 0.3!.
            Me.Item(menuType.ChapDirEntrySel) = ColTransition(Me.Item(menuType.ChapDirFolderSel), Me.Item(menuType.ChapDirEntry), 0.3!)
            '=======
            'Results
            '=======
            'schwarz
            Me.Item(menuType.ResultSkal) = Me.Item(menuType.SystemWindowText)
            '=======
            'Dateien
            '=======
            'FileDir entspricht dem Hintergrund der alten FramePic_File
            Me.Item(menuType.FileDir) = Me.Item(menuType.FramePicFile)
            'FileDirSel entspricht einem Mix aus FileDir und SystemControl
            Me.Item(menuType.FileDirSel) = ColTransition(Me.Item(menuType.FileDir), Me.Item(menuType.SystemControl), 0.5!)
            ' FileDirSel, above, takes FileDir (the yellow (250, 220, 44)) and the white
            ' SystemControl with weight 0.5!, so both must already be set.
            Me.Item(menuType.FileDirText) = Color.FromArgb(0, 0, 0)
            ' Selected file text copies the black FileDirText, so only the background shows the
            ' selection.
            Me.Item(menuType.FileDirTextSel) = Me.Item(menuType.FileDirText)
            'FileDirMouseLine entspricht dem FrameTextNorm
            Me.Item(menuType.FileDirMouseLine) = Me.Item(menuType.FrameTextNorm)
            '=====================
            'Tabellenfelder / Gaps
            '=====================
            'Hellblau
            Me.Item(menuType.TableCell) = Color.FromArgb(134, 205, 234)
            'Blau
            Me.Item(menuType.TableCellFix) = Color.FromArgb(114, 188, 219)
            ' GapInactive repeats TableCell's literal (134, 205, 234) instead of copying it, so
            ' changing TableCell alone leaves the inactive gaps unchanged in this branch.
            Me.Item(menuType.GapInactive) = Color.FromArgb(134, 205, 234)
            ' GapActive (250, 246, 215) matches the other branch, and TextMark, TrainRtfInput and
            ' EditFrame still read it.
            Me.Item(menuType.GapActive) = Color.FromArgb(250, 246, 215)
            'Gelb
            Me.Item(menuType.GapCur) = Color.FromArgb(251, 223, 45)
            ' GapCur is the brighter yellow (251, 223, 45) here. GapCurRTF, TextMarkMedia,
            ' TutCalendarSel and IPAExamplesCur all copy it.
            Me.Item(menuType.GapCurRTF) = Me.Item(menuType.GapCur)
            '=====
            'Texte
            '=====
            Me.Item(menuType.TextMark) = Me.Item(menuType.GapActive)
            'Gelb
            Me.Item(menuType.TextMarkMedia) = Me.Item(menuType.GapCur)
            ' With weight 0.5!, this combines (251, 223, 45) and (134, 205, 234), both written
            ' just above.
            Me.Item(menuType.TextMarkMediaGap) = ColTransition(Me.Item(menuType.GapCur), Me.Item(menuType.GapInactive), 0.5!)
            'TextWrong Rot
            Me.Item(menuType.TextWrong) = Color.FromArgb(230, 57, 11)
            '====
            'Bild
            '====
            'Weiß
            Me.Item(menuType.PicCanvas) = Color.White
            'Schwarz
            Me.Item(menuType.PicBorder) = Color.Black
            '========
            'Training
            '========
            Me.Item(menuType.TrainTextQU) = Me.Item(menuType.SystemHighlight)
            ' These Training entries copy the pale yellow SystemHighlight (252, 243, 183), while
            ' TrainRtfInput copies GapActive (250, 246, 215).
            Me.Item(menuType.TrainTextAN) = Me.Item(menuType.SystemHighlight)
            Me.Item(menuType.TrainRtfInput) = Me.Item(menuType.GapActive)
            Me.Item(menuType.TrainTextMC) = Me.Item(menuType.SystemHighlight)
            Me.Item(menuType.TrainPicSys) = Me.Item(menuType.SystemHighlight)
            'Kopfzeile
            Me.Item(menuType.TrainStat) = Me.Item(menuType.SystemHighlight)
            'Statistikleiste
            Me.Item(menuType.TrainStatLine) = Color.FromArgb(33, 148, 196)
            'rot
            Me.Item(menuType.TrainStatTimeOutText) = Color.FromArgb(225, 40, 0)
            '==============================
            'Bewertung Tolle bis Mangelhaft
            '==============================
            Me.Item(menuType.ResultPerfect) = Me.Item(menuType.Result_1)
            ' The ratings alias the result colours written before the If: Perfect takes Result_1
            ' (192, 222, 255), Good takes Result_2 (173, 236, 120), Medium takes Result_3 (250,
            ' 206, 120) and Bad takes Result_5 (250, 180, 166). Result_4 is skipped.
            Me.Item(menuType.ResultGood) = Me.Item(menuType.Result_2)
            Me.Item(menuType.ResultMedium) = Me.Item(menuType.Result_3)
            Me.Item(menuType.ResultBad) = Me.Item(menuType.Result_5)
            ' The right and wrong borders have their own stronger literals, (111, 208, 30) and
            ' (244, 102, 72). MChoiceRight and MChoiceWrong copy them further down.
            Me.Item(menuType.ResultBorderRight) = Color.FromArgb(111, 208, 30)
            Me.Item(menuType.ResultBorderWrong) = Color.FromArgb(244, 102, 72)
            'Statistik der Aktionen
            Me.Item(menuType.TrainStatActionRight) = Color.FromArgb(0, 192, 0)
            ' The action counters match the other branch's literals.
            Me.Item(menuType.TrainStatActionWrong) = Color.FromArgb(192, 0, 0)
            '====
            'HAPI
            '====
            'weiß
            Me.Item(menuType.HAPI) = Color.FromArgb(255, 255, 255)
            ' The HAPI graph and text are black literals here, not copies of the window text, with
            ' the same resulting values.
            Me.Item(menuType.HAPIGraph) = Color.FromArgb(0, 0, 0)
            Me.Item(menuType.HAPIText) = Color.FromArgb(0, 0, 0)
            'rot
            Me.Item(menuType.HAPITextErr) = Color.FromArgb(192, 0, 0)
            '===========
            'Beurteilung
            '===========
            Me.Item(menuType.HAPIRate_1) = Me.Item(menuType.Result_1)
            'grün
            Me.Item(menuType.HAPIRate_2) = Me.Item(menuType.Result_2)
            'gelb
            Me.Item(menuType.HAPIRate_3) = Me.Item(menuType.Result_3)
            ' As in the other branch, HAPIRate_4 and HAPIRate_5 copy Result_4 and Result_5 from
            ' before the If.
            Me.Item(menuType.HAPIRate_4) = Me.Item(menuType.Result_4)
            Me.Item(menuType.HAPIRate_5) = Me.Item(menuType.Result_5)
            '==========
            'Wav-Images
            '==========
            'weiß
            Me.Item(menuType.WavDesk) = Me.Item(menuType.SystemWindow)
            'schwarz
            Me.Item(menuType.WavCurve) = Me.Item(menuType.SystemWindowText)
            ' The inverted wave curve copies the window colour, the same as the desk.
            Me.Item(menuType.WavCurveInvert) = Me.Item(menuType.SystemWindow)
            Me.Item(menuType.WavText) = Me.Item(menuType.SystemWindowText)
            '===============
            'Wav-Peak-Images
            '===============
            Me.Item(menuType.WavPeakDesk) = Me.Item(menuType.SystemWindow)
            ' Peak marks are red (225, 40, 0) and the scale is blue (0, 0, 255), as in the other
            ' branch.
            Me.Item(menuType.WavPeakCurve) = Me.Item(menuType.SystemWindowText)
            'rot
            Me.Item(menuType.WavPeakMinMax) = Color.FromArgb(225, 40, 0)
            'blau
            Me.Item(menuType.WavPeakSkal) = Color.FromArgb(0, 0, 255)
            '======
            'Verbin
            '======
            Select Case gAccess.Type
                Case clsAccess.menuType.VerbTables, clsAccess.menuType.SchoolGrammars
                    Me.Item(menuType.ConnectLin_1) = Color.FromArgb(0, 105, 220)
                    Me.Item(menuType.ConnectLin_2) = Color.FromArgb(65, 160, 235)
                    Me.Item(menuType.ConnectLin_3) = Color.FromArgb(80, 195, 245)
                    Me.Item(menuType.ConnectLin_4) = Me.Item(menuType.ConnectLin_1)
                    Me.Item(menuType.ConnectLin_5) = Me.Item(menuType.ConnectLin_2)
                    Me.Item(menuType.ConnectLin_6) = Me.Item(menuType.ConnectLin_3)
                    Me.Item(menuType.ConnectLin_7) = Me.Item(menuType.ConnectLin_1)
                    Me.Item(menuType.ConnectLin_8) = Me.Item(menuType.ConnectLin_2)
                Case Else
                    ' Every other access type gets eight distinct literals, identical to the
                    ' alternative branch's set.
                    Me.Item(menuType.ConnectLin_1) = Color.FromArgb(25, 147, 192)
                    Me.Item(menuType.ConnectLin_2) = Color.FromArgb(197, 138, 54)
                    Me.Item(menuType.ConnectLin_3) = Color.FromArgb(119, 78, 121)
                    Me.Item(menuType.ConnectLin_4) = Color.FromArgb(206, 175, 68)
                    Me.Item(menuType.ConnectLin_5) = Color.FromArgb(170, 98, 188)
                    Me.Item(menuType.ConnectLin_6) = Color.FromArgb(111, 137, 191)
                    Me.Item(menuType.ConnectLin_7) = Color.FromArgb(76, 159, 162)
                    Me.Item(menuType.ConnectLin_8) = Color.FromArgb(194, 133, 73)
            End Select
            ' The drag colours are independent of the access type and match the other branch.
            Me.Item(menuType.ConnectLinMove) = Color.FromArgb(0, 0, 0)
            Me.Item(menuType.ConnectDotMove) = Color.FromArgb(255, 208, 64)
            Me.Item(menuType.ConnectDotDown) = Color.FromArgb(255, 208, 0)
            '============
            'Mehrfachwahl
            '============
            Me.Item(menuType.MChoiceSelected) = Color.FromArgb(0, 110, 180)
            ' Right and wrong copy the border colours (111, 208, 30) and (244, 102, 72), not
            ' ResultPerfect and ResultBad as in the other scheme. Corrected copies ResultGood,
            ' which is Result_2 (173, 236, 120).
            Me.Item(menuType.MChoiceRight) = Me.Item(menuType.ResultBorderRight)
            Me.Item(menuType.MChoiceWrong) = Me.Item(menuType.ResultBorderWrong)
            Me.Item(menuType.MChoiceCorrected) = Me.Item(menuType.ResultGood)
            '===============
            'Kreuzworträtsel
            '===============
            Me.Item(menuType.CrossDesk_4) = Me.Item(menuType.SystemControl)
            ' The _4 and _6 desks copy the white SystemControl, and _8 is the dark blue (10, 110,
            ' 150).
            Me.Item(menuType.CrossDesk_6) = Me.Item(menuType.SystemControl)
            Me.Item(menuType.CrossDesk_8) = Color.FromArgb(10, 110, 150)
            Me.Item(menuType.CrossField) = Color.FromArgb(240, 240, 240)
            Me.Item(menuType.CrossFieldCursor) = Color.FromArgb(255, 217, 40)
            Me.Item(menuType.CrossFieldHighlight) = Color.FromArgb(248, 227, 106)
            Me.Item(menuType.CrossFieldText) = Me.Item(menuType.SystemWindowText)
            ' The mistake text copies ResultBad, so it is the pale Result_5 (250, 180, 166) in
            ' this scheme.
            Me.Item(menuType.CrossFieldTextMis) = Me.Item(menuType.ResultBad)
            Me.Item(menuType.CrossBlock) = Color.FromArgb(58, 110, 165)
            Me.Item(menuType.CrossBlockCursor) = Color.FromArgb(166, 209, 227)
            Me.Item(menuType.CrossBlockShadowL) = Color.FromArgb(89, 135, 184)
            Me.Item(menuType.CrossBlockShadowD) = Color.FromArgb(17, 66, 119)
            Me.Item(menuType.CrossWall) = Color.FromArgb(200, 200, 200)
            Me.Item(menuType.CrossWallPrint) = Color.FromArgb(200, 200, 200)
            Me.Item(menuType.CrossGapEmpty) = Color.FromArgb(224, 224, 224)
            Me.Item(menuType.CrossGapFull) = Color.FromArgb(48, 48, 48)
            '==============
            'Memoryteilchen
            '==============
            Me.Item(menuType.MemoDesk) = Me.Item(menuType.SystemControl)
            ' The card backs are yellow (250, 220, 44) and light blue (160, 210, 235) on a desk
            ' that copies SystemControl.
            Me.Item(menuType.MemoCard1) = Color.FromArgb(250, 220, 44)
            Me.Item(menuType.MemoCard2) = Color.FromArgb(160, 210, 235)

            ' The hatch copies the border, so it must stay below this line.
            Me.Item(menuType.MemoCardBorder) = Color.FromArgb(0, 70, 120)
            Me.Item(menuType.MemoCardHatch) = Me.Item(menuType.MemoCardBorder)
            'Grün bei richiger Wahl
            Me.Item(menuType.MemoCardRight) = Color.FromArgb(152, 218, 109)
            '=======
            'Prüfung
            '=======
            Me.Item(menuType.ExamDesk) = Color.FromArgb(255, 255, 255)
            'Farben jedes Aufgabenblatt
            Me.Item(menuType.ExamPaper) = Color.FromArgb(255, 255, 255)
            ' The exam desk, paper and border are literals equal to the window pair, so the values
            ' match the other branch's copies.
            Me.Item(menuType.ExamPaperBorder) = Color.FromArgb(0, 0, 0)
            'Aufgabenfelder
            Me.Item(menuType.ExamTaskCur) = Color.FromArgb(248, 234, 145)
            ' The task box progression is the same as in the other branch: light grey for new, mid
            ' grey for started and blue for done.
            Me.Item(menuType.ExamTaskNew) = Color.FromArgb(192, 192, 192)
            Me.Item(menuType.ExamTaskStarted) = Color.FromArgb(128, 128, 128)
            Me.Item(menuType.ExamTaskDone) = Color.FromArgb(33, 148, 196)
            Me.Item(menuType.ExamTaskBorder) = Me.Item(menuType.SystemWindowText)
            Me.Item(menuType.ExamTaskBorderCur) = Me.Item(menuType.SystemWindowText)
            '=====================
            'Statistik Korrelation
            '=====================
            'weiß
            Me.Item(menuType.DiaBg) = Color.FromArgb(255, 255, 255)
            'schwarz
            Me.Item(menuType.DiaCoor) = Color.FromArgb(0, 0, 0)
            ' The axes and text are black literals, and the average line is a grey literal (128,
            ' 128, 128), the same value that the other branch takes from FrameTextInactive.
            Me.Item(menuType.DiaText) = Color.FromArgb(0, 0, 0)
            'grau
            Me.Item(menuType.DiaLineAvg) = Color.FromArgb(128, 128, 128)
            'Blau
            Me.Item(menuType.DiaGraphEval) = Color.FromArgb(58, 110, 165)
            ' The user graph repeats the evaluation literal (58, 110, 165) rather than copying it.
            Me.Item(menuType.DiaGraphUser) = Color.FromArgb(58, 110, 165)
            '=======
            'Tutoren
            '=======
            'Hintergrund
            Me.Item(menuType.TutCalendar) = Me.Item(menuType.SystemWindow)
            ' The calendar selection copies GapCur, giving (251, 223, 45) in this scheme.
            Me.Item(menuType.TutCalendarText) = Me.Item(menuType.SystemWindowText)
            Me.Item(menuType.TutCalendarSel) = Me.Item(menuType.GapCur)
            Me.Item(menuType.TutCalendarSelText) = Me.Item(menuType.SystemWindowText)
            'Kopf
            Me.Item(menuType.TutCalendarHeader) = Me.Item(menuType.SystemHighlight)
            Me.Item(menuType.TutCalendarHeaderText) = Me.Item(menuType.SystemHighlightText)
            ' The selected header copies the calendar selection pair, so it must follow those two
            ' lines.
            Me.Item(menuType.TutCalendarHeaderSel) = Me.Item(menuType.TutCalendarSel)
            Me.Item(menuType.TutCalendarHeaderSelText) = Me.Item(menuType.TutCalendarSelText)
            Me.Item(menuType.TutUnitGreen) = Color.FromArgb(106, 220, 120)
            Me.Item(menuType.TutUnitYellow) = Color.FromArgb(255, 245, 128)
            Me.Item(menuType.TutUnitRed) = Color.FromArgb(246, 111, 69)
            Me.Item(menuType.TutUnitProgressDesk) = Me.Item(menuType.SystemWindow)
            Me.Item(menuType.TutUnitProgressBar) = Color.FromArgb(21, 145, 196)
            Me.Item(menuType.TutUnitProgressLine) = Me.Item(menuType.SystemWindowText)
            ' The current progress line copies TutUnitRed (246, 111, 69).
            Me.Item(menuType.TutUnitProgressLineCur) = Me.Item(menuType.TutUnitRed)
            '=======================
            'Tutor Plandruck-Vorlage
            '=======================
            Me.Item(menuType.PrintCardDraftPaper) = Me.Item(menuType.SystemWindow)
            ' The draft card and list border repeat the grey literal (208, 208, 208)
            ' independently.
            Me.Item(menuType.PrintCardDraftCard) = Color.FromArgb(208, 208, 208)
            Me.Item(menuType.PrintCardDraftText) = Me.Item(menuType.SystemWindowText)
            Me.Item(menuType.PrintCardDraftLines) = Me.Item(menuType.SystemWindowText)
            Me.Item(menuType.PrintListDraftBorder) = Color.FromArgb(208, 208, 208)
            Me.Item(menuType.PrintListDraftPaper) = Me.Item(menuType.SystemWindow)
            Me.Item(menuType.PrintListDraftText) = Me.Item(menuType.SystemWindowText)
            'rot
            Me.Item(menuType.PrintListDraftTextTooSmall) = Color.FromArgb(255, 0, 0)
            Me.Item(menuType.PrintListDraftLines) = Me.Item(menuType.SystemWindowText)
            '===============
            'Tutor Plandruck
            '===============
            'Hintergrund
            Me.Item(menuType.PrintListRow) = Me.Item(menuType.SystemWindow)
            ' Row elements copy the pale yellow highlight, and the selected element is the
            ' stronger yellow (250, 220, 44).
            Me.Item(menuType.PrintListRowElem) = Me.Item(menuType.SystemHighlight)
            Me.Item(menuType.PrintListRowElemText) = Me.Item(menuType.SystemHighlightText)
            Me.Item(menuType.PrintListRowSelElem) = Color.FromArgb(250, 220, 44)
            Me.Item(menuType.PrintListRowSelElemText) = Me.Item(menuType.SystemHighlightText)
            ' The row line is a black literal here instead of a copy of the window text, with the
            ' same value.
            Me.Item(menuType.PrintListRowLine) = Color.FromArgb(0, 0, 0)
            '=======
            'Preview
            '=======
            'Hintergrund weiß
            Me.Item(menuType.PreviewBg) = Color.FromArgb(255, 255, 255)
            '==========
            'Wörterbuch
            '==========
            'grün: Eintrag gefunden
            Me.Item(menuType.DictEntryFound) = Color.FromArgb(0, 192, 0)
            '================
            'Kartei Editieren
            '================
            Me.Item(menuType.EditDesk) = Color.FromArgb(248, 234, 145)
            ' EditDesk is the pale yellow literal (248, 234, 145), independent of FramePicFile in
            ' this branch.
            Me.Item(menuType.EditDeskText) = Color.FromArgb(0, 0, 0)
            ' EditFrame is computed with weight 0.3! from GapActive (250, 246, 215) and EditDesk
            ' (248, 234, 145), so both must be set first.
            Me.Item(menuType.EditFrame) = ColTransition(Me.Item(menuType.GapActive), Me.Item(menuType.EditDesk), 0.3!)
            Me.Item(menuType.EditFrameText) = Color.FromArgb(0, 0, 0)
            '======================
            'phonetischen Beispiele
            '======================
            Me.Item(menuType.IPAExamplesDesk) = Me.Item(menuType.SystemWindow)
            ' The same 0.08! computation as in the other branch, on the white window and black
            ' text.
            Me.Item(menuType.IPAExamplesNormal) = ColTransition(Me.Item(menuType.SystemWindow), Me.Item(menuType.SystemWindowText), 0.08!)
            Me.Item(menuType.IPAExamplesUsed) = Me.Item(menuType.GapInactive)
            Me.Item(menuType.IPAExamplesCur) = Me.Item(menuType.GapCur)
            Me.Item(menuType.IPAExamplesTextPhon) = Me.Item(menuType.SystemWindowText)
            Me.Item(menuType.IPAExamplesTextNormal) = Me.Item(menuType.SystemWindowText)
            Me.Item(menuType.IPAExamplesTextBold) = Me.Item(menuType.IPAExamplesTextNormal)
            Me.Item(menuType.IPAExamplesLine) = Me.Item(menuType.SystemWindowText)
            Me.Item(menuType.InfoSierpinski_1) = Color.FromArgb(255, 255, 255)
            Me.Item(menuType.InfoSierpinski_2) = Color.FromArgb(33, 148, 196)
            Me.Item(menuType.InfoSierpinski_3) = Color.FromArgb(250, 220, 44)
            Me.Item(menuType.InfoSierpinskiBlack) = Color.FromArgb(0, 0, 0)
            Me.Item(menuType.InfoSierpinskiShadow) = Color.FromArgb(0, 0, 0)
            ' The Menger colours repeat the Sierpinski literals rather than copying them, with the
            ' same values as the other branch.
            Me.Item(menuType.InfoMenger_1) = Color.FromArgb(255, 255, 255)
            Me.Item(menuType.InfoMenger_2) = Color.FromArgb(33, 148, 196)
            Me.Item(menuType.InfoMenger_3) = Color.FromArgb(250, 220, 44)
            Me.Item(menuType.InfoMengerBlack) = Color.FromArgb(0, 0, 0)
            ' The link colours match the other branch's literals.
            Me.Item(menuType.URL) = Color.FromArgb(20, 89, 118)
            Me.Item(menuType.URLMouseOver) = Color.FromArgb(30, 133, 176)
            Me.Item(menuType.SmartMobileTitleBg) = Color.FromArgb(156, 221, 254)
        End If

        ' Runs after either branch and overwrites only the entries named here with known system
        ' colours. Entries left out keep the branch's values, such as TextWrong, ConnectLin, the
        ' MChoice, result border and HAPIRate colours, and ExamPaper. Copies and computations made
        ' in the branch are not redone: for example, TrainRtfInput and IPAExamplesUsed keep the
        ' scheme colours even though GapActive and GapInactive become Control here.
        If vblnUseSystemColors Then
            ' All three frame panels take the Control colour, so file, training and symbol panels
            ' are no longer distinguished by colour.
            Me.Item(menuType.FramePicFile) = Color.FromKnownColor(KnownColor.Control)
            Me.Item(menuType.FramePicTrain) = Color.FromKnownColor(KnownColor.Control)
            Me.Item(menuType.FramePicSymbol) = Color.FromKnownColor(KnownColor.Control)
            Me.Item(menuType.FrameTextNorm) = Color.FromKnownColor(KnownColor.ControlText)
            ' Moving text takes GrayText, the same as inactive text, and selected text takes
            ' ControlText, the same as normal text. In this mode, the four text states reduce to
            ' two colours.
            Me.Item(menuType.FrameTextMove) = Color.FromKnownColor(KnownColor.GrayText)
            Me.Item(menuType.FrameTextSel) = Color.FromKnownColor(KnownColor.ControlText)
            Me.Item(menuType.FrameTextInactive) = Color.FromKnownColor(KnownColor.GrayText)
            ' Dots and lines take ControlText instead of the scheme blue.
            Me.Item(menuType.FrameDot) = Color.FromKnownColor(KnownColor.ControlText)
            Me.Item(menuType.FrameLine) = Color.FromKnownColor(KnownColor.ControlText)
            Me.Item(menuType.TitleText) = Color.FromKnownColor(KnownColor.ControlText)
            Me.Item(menuType.TitleShadow) = Color.FromKnownColor(KnownColor.GrayText)
            ' SystemControl takes Window rather than Control, while command buttons take Control.
            ' Plain control areas and buttons therefore stay distinct.
            Me.Item(menuType.SystemControl) = Color.FromKnownColor(KnownColor.Window)
            Me.Item(menuType.SystemControlText) = Color.FromKnownColor(KnownColor.WindowText)
            Me.Item(menuType.SystemControlCmd) = Color.FromKnownColor(KnownColor.Control)
            Me.Item(menuType.SystemControlTextCmd) = Color.FromKnownColor(KnownColor.ControlText)
            ' The command highlight uses ControlLight, and the two dark control entries use
            ' ControlDark and ControlDarkDark, the same sources the branches already use through
            ' SystemColors.
            Me.Item(menuType.SystemControlCmdHighlight) = Color.FromKnownColor(KnownColor.ControlLight)
            Me.Item(menuType.SystemControlDark) = Color.FromKnownColor(KnownColor.ControlDark)
            Me.Item(menuType.SystemControlDarkDark) = Color.FromKnownColor(KnownColor.ControlDarkDark)
            ' Both highlight pairs map to Control and ControlText, not to the system Highlight
            ' colour.
            Me.Item(menuType.SystemHighlight) = Color.FromKnownColor(KnownColor.Control)
            Me.Item(menuType.SystemHighlightText) = Color.FromKnownColor(KnownColor.ControlText)
            Me.Item(menuType.SystemHighlightCmd) = Color.FromKnownColor(KnownColor.Control)
            Me.Item(menuType.SystemHighlightTextCmd) = Color.FromKnownColor(KnownColor.ControlText)
            Me.Item(menuType.SystemWindow) = Color.FromKnownColor(KnownColor.Window)
            Me.Item(menuType.SystemWindowText) = Color.FromKnownColor(KnownColor.WindowText)
            ' Warnings switch from the fixed red to the system Highlight and HighlightText pair.
            Me.Item(menuType.Warning) = Color.FromKnownColor(KnownColor.Highlight)
            Me.Item(menuType.WarningText) = Color.FromKnownColor(KnownColor.HighlightText)
            ' The folder levels lose their shading and all take Window. Selected and partly
            ' selected folders both take Highlight.
            Me.Item(menuType.ChapDir) = Color.FromKnownColor(KnownColor.Window)
            Me.Item(menuType.ChapDirFolderHigh) = Color.FromKnownColor(KnownColor.Window)
            Me.Item(menuType.ChapDirFolderLow) = Color.FromKnownColor(KnownColor.Window)
            Me.Item(menuType.ChapDirFolderSel) = Color.FromKnownColor(KnownColor.Highlight)
            Me.Item(menuType.ChapDirFolderSelPart) = Color.FromKnownColor(KnownColor.Highlight)
            Me.Item(menuType.ChapDirText) = Color.FromKnownColor(KnownColor.WindowText)
            ' Only the selected chapter text changes to HighlightText, matching the Highlight
            ' background of a selected folder.
            Me.Item(menuType.ChapDirTextSel) = Color.FromKnownColor(KnownColor.HighlightText)
            Me.Item(menuType.ChapDirTextStat) = Color.FromKnownColor(KnownColor.WindowText)
            ' Table lines and the mouse line both take WindowText, so they are no longer the light
            ' grey and green of the scheme.
            Me.Item(menuType.ChapDirTableLines) = Color.FromKnownColor(KnownColor.WindowText)
            Me.Item(menuType.ChapDirMouseLine) = Color.FromKnownColor(KnownColor.WindowText)
            Me.Item(menuType.ChapDirEntry) = Color.FromKnownColor(KnownColor.Window)
            ' The selected entry takes Highlight directly instead of the computed ChapDirEntrySel
            ' of the branch.
            Me.Item(menuType.ChapDirEntrySel) = Color.FromKnownColor(KnownColor.Highlight)
            Me.Item(menuType.ResultSkal) = Color.FromKnownColor(KnownColor.WindowText)
            ' The file list uses the Control colour, with Highlight and HighlightText for
            ' selection.
            Me.Item(menuType.FileDir) = Color.FromKnownColor(KnownColor.Control)
            Me.Item(menuType.FileDirSel) = Color.FromKnownColor(KnownColor.Highlight)
            Me.Item(menuType.FileDirText) = Color.FromKnownColor(KnownColor.ControlText)
            Me.Item(menuType.FileDirTextSel) = Color.FromKnownColor(KnownColor.HighlightText)
            Me.Item(menuType.FileDirMouseLine) = Color.FromKnownColor(KnownColor.ControlText)
            ' Every table, gap and text-mark entry becomes Control except TextMarkMediaGap, which
            ' takes ControlDark. As a result, the current, active and inactive gaps share one
            ' colour in this mode.
            Me.Item(menuType.TableCell) = Color.FromKnownColor(KnownColor.Control)
            Me.Item(menuType.TableCellFix) = Color.FromKnownColor(KnownColor.Control)
            Me.Item(menuType.GapInactive) = Color.FromKnownColor(KnownColor.Control)
            Me.Item(menuType.GapActive) = Color.FromKnownColor(KnownColor.Control)
            Me.Item(menuType.GapCur) = Color.FromKnownColor(KnownColor.Control)
            Me.Item(menuType.GapCurRTF) = Color.FromKnownColor(KnownColor.Control)
            Me.Item(menuType.TextMark) = Color.FromKnownColor(KnownColor.Control)
            Me.Item(menuType.TextMarkMedia) = Color.FromKnownColor(KnownColor.Control)
            Me.Item(menuType.TextMarkMediaGap) = Color.FromKnownColor(KnownColor.ControlDark)
            Me.Item(menuType.PicCanvas) = Color.FromKnownColor(KnownColor.Window)
            Me.Item(menuType.PicBorder) = Color.FromKnownColor(KnownColor.WindowText)
            ' The Training areas take Highlight, and the statistics line takes ControlText.
            Me.Item(menuType.TrainTextQU) = Color.FromKnownColor(KnownColor.Highlight)
            Me.Item(menuType.TrainTextAN) = Color.FromKnownColor(KnownColor.Highlight)
            Me.Item(menuType.TrainTextMC) = Color.FromKnownColor(KnownColor.Highlight)
            Me.Item(menuType.TrainPicSys) = Color.FromKnownColor(KnownColor.Highlight)
            Me.Item(menuType.TrainStat) = Color.FromKnownColor(KnownColor.Highlight)
            Me.Item(menuType.TrainStatLine) = Color.FromKnownColor(KnownColor.ControlText)
            ' The timeout text keeps the fixed red (225, 40, 0), the same literal both branches
            ' use, rather than a system colour.
            Me.Item(menuType.TrainStatTimeOutText) = Color.FromArgb(225, 40, 0)
            ' The HAPI background and graph follow the window pair, and HAPITextErr keeps its
            ' branch red.
            Me.Item(menuType.HAPI) = Color.FromKnownColor(KnownColor.Window)
            Me.Item(menuType.HAPIGraph) = Color.FromKnownColor(KnownColor.WindowText)
            Me.Item(menuType.HAPIText) = Color.FromKnownColor(KnownColor.WindowText)
            ' The wave views follow the window pair.
            Me.Item(menuType.WavDesk) = Color.FromKnownColor(KnownColor.Window)
            Me.Item(menuType.WavCurve) = Color.FromKnownColor(KnownColor.WindowText)
            ' WavCurveInvert takes the window colour, as in both schemes.
            Me.Item(menuType.WavCurveInvert) = Color.FromKnownColor(KnownColor.Window)
            Me.Item(menuType.WavText) = Color.FromKnownColor(KnownColor.WindowText)
            Me.Item(menuType.WavPeakDesk) = Color.FromKnownColor(KnownColor.Window)
            Me.Item(menuType.WavPeakCurve) = Color.FromKnownColor(KnownColor.WindowText)
            ' The peak min/max marks and the scale become WindowText, so they no longer differ
            ' from the curve by colour.
            Me.Item(menuType.WavPeakMinMax) = Color.FromKnownColor(KnownColor.WindowText)
            Me.Item(menuType.WavPeakSkal) = Color.FromKnownColor(KnownColor.WindowText)
            ' All three crossword desks take Control, including _8, which was dark blue in both
            ' branches.
            Me.Item(menuType.CrossDesk_4) = Color.FromKnownColor(KnownColor.Control)
            Me.Item(menuType.CrossDesk_6) = Color.FromKnownColor(KnownColor.Control)
            Me.Item(menuType.CrossDesk_8) = Color.FromKnownColor(KnownColor.Control)
            Me.Item(menuType.CrossField) = Color.FromKnownColor(KnownColor.Window)
            ' The cursor cell takes AppWorkspace, and the highlight takes Control.
            ' CrossFieldTextMis is not replaced, so it keeps the branch's ResultBad copy.
            Me.Item(menuType.CrossFieldCursor) = Color.FromKnownColor(KnownColor.AppWorkspace)
            Me.Item(menuType.CrossFieldHighlight) = Color.FromKnownColor(KnownColor.Control)
            Me.Item(menuType.CrossFieldText) = Color.FromKnownColor(KnownColor.WindowText)
            ' Blocks use ControlLight, with ControlLightLight and ControlDarkDark as the light and
            ' dark shading, keeping the raised look with system colours.
            Me.Item(menuType.CrossBlock) = Color.FromKnownColor(KnownColor.ControlLight)
            Me.Item(menuType.CrossBlockCursor) = Color.FromKnownColor(KnownColor.GrayText)
            Me.Item(menuType.CrossBlockShadowL) = Color.FromKnownColor(KnownColor.ControlLightLight)
            Me.Item(menuType.CrossBlockShadowD) = Color.FromKnownColor(KnownColor.ControlDarkDark)
            ' Both walls take GrayText, and empty and full gaps take Window and WindowText.
            Me.Item(menuType.CrossWall) = Color.FromKnownColor(KnownColor.GrayText)
            Me.Item(menuType.CrossWallPrint) = Color.FromKnownColor(KnownColor.GrayText)
            Me.Item(menuType.CrossGapEmpty) = Color.FromKnownColor(KnownColor.Window)
            Me.Item(menuType.CrossGapFull) = Color.FromKnownColor(KnownColor.WindowText)
            ' The memory cards take the active and inactive caption colours. MemoCardRight is not
            ' replaced.
            Me.Item(menuType.MemoDesk) = Color.FromKnownColor(KnownColor.Control)
            Me.Item(menuType.MemoCard1) = Color.FromKnownColor(KnownColor.ActiveCaption)
            Me.Item(menuType.MemoCard2) = Color.FromKnownColor(KnownColor.InactiveCaption)
            Me.Item(menuType.MemoCardBorder) = Color.FromKnownColor(KnownColor.WindowText)
            Me.Item(menuType.MemoCardHatch) = Color.FromKnownColor(KnownColor.WindowText)
            ' Only the desk is replaced here; the exam paper, its border and the task boxes keep
            ' the branch's values.
            Me.Item(menuType.ExamDesk) = Color.FromKnownColor(KnownColor.Window)
            ' The diagram background and text follow the window pair, the average line takes
            ' GrayText, and both graphs take Highlight.
            Me.Item(menuType.DiaBg) = Color.FromKnownColor(KnownColor.Window)
            Me.Item(menuType.DiaCoor) = Color.FromKnownColor(KnownColor.WindowText)
            Me.Item(menuType.DiaText) = Color.FromKnownColor(KnownColor.WindowText)
            Me.Item(menuType.DiaLineAvg) = Color.FromKnownColor(KnownColor.GrayText)
            Me.Item(menuType.DiaGraphEval) = Color.FromKnownColor(KnownColor.Highlight)
            Me.Item(menuType.DiaGraphUser) = Color.FromKnownColor(KnownColor.Highlight)
            ' The calendar uses Window and WindowText with a Highlight selection, and its header
            ' uses the Control pair.
            Me.Item(menuType.TutCalendar) = Color.FromKnownColor(KnownColor.Window)
            Me.Item(menuType.TutCalendarText) = Color.FromKnownColor(KnownColor.WindowText)
            Me.Item(menuType.TutCalendarSel) = Color.FromKnownColor(KnownColor.Highlight)
            Me.Item(menuType.TutCalendarSelText) = Color.FromKnownColor(KnownColor.HighlightText)
            Me.Item(menuType.TutCalendarHeader) = Color.FromKnownColor(KnownColor.Control)
            Me.Item(menuType.TutCalendarHeaderText) = Color.FromKnownColor(KnownColor.ControlText)
            Me.Item(menuType.TutCalendarHeaderSel) = Color.FromKnownColor(KnownColor.Highlight)
            Me.Item(menuType.TutCalendarHeaderSelText) = Color.FromKnownColor(KnownColor.HighlightText)
            ' The progress desk and line take system colours, while TutUnitProgressBar,
            ' TutUnitProgressLineCur and the unit state colours keep the branch's values.
            Me.Item(menuType.TutUnitProgressDesk) = Color.FromKnownColor(KnownColor.Window)
            Me.Item(menuType.TutUnitProgressLine) = Color.FromKnownColor(KnownColor.WindowText)
            ' The print drafts use Window for paper, Control for cards and GrayText for the list
            ' border.
            Me.Item(menuType.PrintCardDraftPaper) = Color.FromKnownColor(KnownColor.Window)
            Me.Item(menuType.PrintCardDraftCard) = Color.FromKnownColor(KnownColor.Control)
            Me.Item(menuType.PrintCardDraftText) = Color.FromKnownColor(KnownColor.WindowText)
            Me.Item(menuType.PrintCardDraftLines) = Color.FromKnownColor(KnownColor.WindowText)
            Me.Item(menuType.PrintListDraftBorder) = Color.FromKnownColor(KnownColor.GrayText)
            Me.Item(menuType.PrintListDraftPaper) = Color.FromKnownColor(KnownColor.Window)
            Me.Item(menuType.PrintListDraftText) = Color.FromKnownColor(KnownColor.WindowText)
            Me.Item(menuType.PrintListDraftLines) = Color.FromKnownColor(KnownColor.WindowText)
            ' PrintListRowSelElem, the selected element's background, is not replaced, while its
            ' text takes HighlightText.
            Me.Item(menuType.PrintListRow) = Color.FromKnownColor(KnownColor.Window)
            Me.Item(menuType.PrintListRowElem) = Color.FromKnownColor(KnownColor.Highlight)
            Me.Item(menuType.PrintListRowElemText) = Color.FromKnownColor(KnownColor.HighlightText)
            Me.Item(menuType.PrintListRowSelElemText) = Color.FromKnownColor(KnownColor.HighlightText)
            Me.Item(menuType.PrintListRowLine) = Color.FromKnownColor(KnownColor.WindowText)
            ' The preview and edit areas use the Window and Control pairs, replacing the computed
            ' EditFrame with Control.
            Me.Item(menuType.PreviewBg) = Color.FromKnownColor(KnownColor.Window)
            Me.Item(menuType.EditDesk) = Color.FromKnownColor(KnownColor.Control)
            Me.Item(menuType.EditDeskText) = Color.FromKnownColor(KnownColor.ControlText)
            Me.Item(menuType.EditFrame) = Color.FromKnownColor(KnownColor.Control)
            Me.Item(menuType.EditFrameText) = Color.FromKnownColor(KnownColor.ControlText)
            ' Only IPAExamplesNormal changes background, to Control. Used and current examples
            ' keep their gap-based colours from the branch.
            Me.Item(menuType.IPAExamplesDesk) = Color.FromKnownColor(KnownColor.Window)
            Me.Item(menuType.IPAExamplesNormal) = Color.FromKnownColor(KnownColor.Control)
            Me.Item(menuType.IPAExamplesTextPhon) = Color.FromKnownColor(KnownColor.WindowText)
            Me.Item(menuType.IPAExamplesTextNormal) = Color.FromKnownColor(KnownColor.WindowText)
            Me.Item(menuType.IPAExamplesTextBold) = Color.FromKnownColor(KnownColor.WindowText)
            Me.Item(menuType.IPAExamplesLine) = Color.FromKnownColor(KnownColor.WindowText)
            ' The fractal outline and shadow entries take ControlText, while the coloured _1 to _3
            ' entries keep the branch's values.
            Me.Item(menuType.InfoSierpinskiBlack) = Color.FromKnownColor(KnownColor.ControlText)
            Me.Item(menuType.InfoSierpinskiShadow) = Color.FromKnownColor(KnownColor.ControlText)
            Me.Item(menuType.InfoMengerBlack) = Color.FromKnownColor(KnownColor.ControlText)
            ' Both link states copy SystemHighlightText, which was set to ControlText a few lines
            ' above, so they must come after that line. In this mode, the link and mouse-over
            ' colours are the same.
            Me.Item(menuType.URL) = Me.Item(menuType.SystemHighlightText)
            Me.Item(menuType.URLMouseOver) = Me.Item(menuType.SystemHighlightText)
        End If
    End Sub

End Class
