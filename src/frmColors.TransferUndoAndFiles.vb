' Copies colors from a chosen color scheme into the global gColors and keeps an undo history of
' those edits. The source scheme is either the default entry at index 0 of a combo box or a saved
' scheme file. Edits are stored as numbered steps so that one transfer can be undone or redone as
' a whole. The mintIUndo position and the mintNUndo count mark the undo and redo ranges. A
' pending-changes flag is set by every edit and cleared by loading or saving, and EnableControls
' reads it to lock file switching, copying and deleting until the changes are saved or rejected.
' RefreshCbos rebuilds both scheme combo boxes, and the cboFile handler loads the selected scheme
' into gColors.
Option Strict On
Option Explicit On

Partial Friend Class frmColors
	Inherits System.Windows.Forms.Form
	
    ''' <summary>
    ''' Maps each color type to the example category used to show it. Types that have no example
    ''' return menuExample.None, which is why many groups below, such as the menu,
    ''' chapter-directory, style and training colors, end in None. Each enum value must appear in
    ''' exactly one Case, and any value not listed falls through to UnexpectedCase.
    ''' </summary>
    Private Function ExampleOfColor(ByVal veintType As clsColors.menuType) As menuExample
        Select Case veintType

            ' None is the enum value that both transfer loops skip, and it maps straight to no
            ' example.
            Case clsColors.menuType.None
                Return menuExample.None

            '! Bild:
            Case clsColors.menuType.FramePicFile, _
                 clsColors.menuType.FramePicTrain, _
                 clsColors.menuType.FramePicSymbol
                ' Picture frame colors share the Frame example with the board text, symbol and
                ' separator-line colors in the next three groups.
                Return menuExample.Frame

            '! Tafel:
            Case clsColors.menuType.FrameTextNorm, _
                 clsColors.menuType.FrameTextMove, _
                 clsColors.menuType.FrameTextSel, _
                 clsColors.menuType.FrameTextInactive
                Return menuExample.Frame
            Case clsColors.menuType.FrameSymbolNorm, _
                 clsColors.menuType.FrameSymbolMove, _
                 clsColors.menuType.FrameSymbolDown, _
                 clsColors.menuType.FrameSymbolSel, _
                 clsColors.menuType.FrameSymbolInactive, _
                 clsColors.menuType.FrameSymbolBlue, _
                 clsColors.menuType.FrameSymbolYellow
                Return menuExample.Frame

                '! Trennlinien:
            Case clsColors.menuType.FrameDot, _
                 clsColors.menuType.FrameLine
                Return menuExample.Frame

            Case clsColors.menuType.FrameMenu, _
                 clsColors.menuType.FrameMenuText, _
                 clsColors.menuType.FrameMenuLine, _
                 clsColors.menuType.FrameFileDir
                ' Menu, task, status and title frame colors belong to the frame area but return
                ' None, unlike the Frame groups above.
                Return menuExample.None

            Case clsColors.menuType.FrameTask, _
                 clsColors.menuType.FrameTaskGroupText, _
                 clsColors.menuType.FrameTaskTextNorm, _
                 clsColors.menuType.FrameTaskTextMove, _
                 clsColors.menuType.FrameTaskTextSel, _
                 clsColors.menuType.FrameTaskTextInactive
                Return menuExample.None
            Case clsColors.menuType.FrameStatus
                Return menuExample.None

            Case clsColors.menuType.TitleText, _
                 clsColors.menuType.TitleShadow
                Return menuExample.None

                '! System:
            Case clsColors.menuType.SystemControl, _
                clsColors.menuType.SystemControlText, _
                clsColors.menuType.SystemControlCmd, _
                clsColors.menuType.SystemControlTextCmd, _
                clsColors.menuType.SystemControlCmdHighlight, _
                clsColors.menuType.SystemControlDark, _
                clsColors.menuType.SystemControlDarkDark
                ' System control, highlight, window and warning colors are all shown in the
                ' Controls example.
                Return menuExample.Controls
            Case clsColors.menuType.SystemHighlight, _
                 clsColors.menuType.SystemHighlightText, _
                 clsColors.menuType.SystemHighlightCmd, _
                 clsColors.menuType.SystemHighlightTextCmd
                Return menuExample.Controls
            Case clsColors.menuType.SystemWindow, _
                 clsColors.menuType.SystemWindowText, _
                 clsColors.menuType.Warning, _
                 clsColors.menuType.WarningText
                Return menuExample.Controls


            Case clsColors.menuType.ChapDir, _
                 clsColors.menuType.ChapDirFolderHigh, _
                 clsColors.menuType.ChapDirFolderLow, _
                 clsColors.menuType.ChapDirFolderSel, _
                 clsColors.menuType.ChapDirFolderSelPart
                Return menuExample.None
            Case clsColors.menuType.ChapDirText, _
                 clsColors.menuType.ChapDirTextSel, _
                 clsColors.menuType.ChapDirTextStat, _
                 clsColors.menuType.ChapDirTableLines, _
                 clsColors.menuType.ChapDirMouseLine, _
                 clsColors.menuType.ChapDirEntry, _
                 clsColors.menuType.ChapDirEntrySel
                Return menuExample.None
            Case clsColors.menuType.Result_1, _
                 clsColors.menuType.Result_2, _
                 clsColors.menuType.Result_3, _
                 clsColors.menuType.Result_4, _
                 clsColors.menuType.Result_5, _
                 clsColors.menuType.ResultSkal
                Return menuExample.None
            Case clsColors.menuType.FileDir, _
                 clsColors.menuType.FileDirSel, _
                 clsColors.menuType.FileDirText, _
                 clsColors.menuType.FileDirTextSel, _
                 clsColors.menuType.FileDirMouseLine
                Return menuExample.None

            Case clsColors.menuType.FileDirTextOnImages, _
                 clsColors.menuType.FileDirTextSelOnImages
                Return menuExample.None


            Case clsColors.menuType.TableCell, _
                 clsColors.menuType.TableCellFix
                ' Table cell and gap colors share the VEntry example.
                Return menuExample.VEntry
            Case clsColors.menuType.GapInactive, _
                 clsColors.menuType.GapActive, _
                 clsColors.menuType.GapCur, _
                 clsColors.menuType.GapCurRTF
                Return menuExample.VEntry


            Case clsColors.menuType.TextMark, _
                 clsColors.menuType.TextMarkMedia, _
                 clsColors.menuType.TextMarkMediaGap, _
                 clsColors.menuType.TextWrong, _
                 clsColors.menuType.PicCanvas, _
                 clsColors.menuType.PicBorder
                Return menuExample.None

            Case clsColors.menuType.StyTextNormal, _
                 clsColors.menuType.StyTextBold, _
                 clsColors.menuType.StyTextItalic, _
                 clsColors.menuType.StyTextUnderline
                Return menuExample.None
            Case clsColors.menuType.StyGrammarNormal, _
                 clsColors.menuType.StyGrammarBold, _
                 clsColors.menuType.StyGrammarUnderline
                Return menuExample.None
            Case clsColors.menuType.StyTextRed, _
                 clsColors.menuType.StyTextOrange, _
                 clsColors.menuType.StyTextYellow, _
                 clsColors.menuType.StyTextGreen, _
                 clsColors.menuType.StyTextBlue
                Return menuExample.None
            Case clsColors.menuType.StyTextDarkRed, _
                 clsColors.menuType.StyTextDarkOrange, _
                 clsColors.menuType.StyTextDarkYellow, _
                 clsColors.menuType.StyTextDarkGreen, _
                 clsColors.menuType.StyTextDarkBlue
                Return menuExample.None
            Case clsColors.menuType.StyAddWrd, _
                 clsColors.menuType.StyAddPhr, _
                 clsColors.menuType.StyAddGap
                Return menuExample.None
            Case clsColors.menuType.StyAddGiv, _
                 clsColors.menuType.StyAddRig, _
                 clsColors.menuType.StyAddWro, _
                 clsColors.menuType.StyAddInf, _
                 clsColors.menuType.StyAddPuz
                Return menuExample.None
            Case clsColors.menuType.StyAddSep, _
                clsColors.menuType.StyAddMed, _
                clsColors.menuType.StyAddIpa
                Return menuExample.None


            Case clsColors.menuType.TrainTextQU, _
                 clsColors.menuType.TrainTextAN, _
                 clsColors.menuType.TrainRtfInput, _
                 clsColors.menuType.TrainTextMC, _
                 clsColors.menuType.TrainPicSys, _
                 clsColors.menuType.TrainStat, _
                 clsColors.menuType.TrainStatLine, _
                 clsColors.menuType.TrainStatTimeOutText
                Return menuExample.None
            Case clsColors.menuType.ResultPerfect, _
                 clsColors.menuType.ResultGood, _
                 clsColors.menuType.ResultMedium, _
                 clsColors.menuType.ResultBad, _
                 clsColors.menuType.ResultBorderRight, _
                 clsColors.menuType.ResultBorderWrong
                Return menuExample.None

            Case clsColors.menuType.TrainStatActionRight, _
                 clsColors.menuType.TrainStatActionWrong
                Return menuExample.None

            Case clsColors.menuType.HAPI, _
                 clsColors.menuType.HAPIGraph, _
                 clsColors.menuType.HAPIText, _
                 clsColors.menuType.HAPITextErr, _
                 clsColors.menuType.HAPIRate_1, _
                 clsColors.menuType.HAPIRate_2, _
                 clsColors.menuType.HAPIRate_3, _
                 clsColors.menuType.HAPIRate_4, _
                 clsColors.menuType.HAPIRate_5
                ' Every HAPI color, including all five rate colors, is shown in the HAPIResult
                ' example.
                Return menuExample.HAPIResult

            Case clsColors.menuType.WavDesk, _
                 clsColors.menuType.WavCurve, _
                 clsColors.menuType.WavCurveInvert, _
                 clsColors.menuType.WavText
                Return menuExample.None

            Case clsColors.menuType.WavPeakDesk, _
                 clsColors.menuType.WavPeakCurve, _
                 clsColors.menuType.WavPeakMinMax, _
                 clsColors.menuType.WavPeakSkal
                Return menuExample.None
            Case clsColors.menuType.ConnectLin_1, _
                 clsColors.menuType.ConnectLin_2, _
                 clsColors.menuType.ConnectLin_3, _
                 clsColors.menuType.ConnectLin_4, _
                 clsColors.menuType.ConnectLin_5, _
                 clsColors.menuType.ConnectLin_6, _
                 clsColors.menuType.ConnectLin_7, _
                 clsColors.menuType.ConnectLin_8
                ' The eight numbered line colors and the move and dot colors in the next group all
                ' use the Connect example.
                Return menuExample.Connect
            Case clsColors.menuType.ConnectLinMove, _
                 clsColors.menuType.ConnectDotMove, _
                 clsColors.menuType.ConnectDotDown
                Return menuExample.Connect
            Case clsColors.menuType.MChoiceSelected, _
                 clsColors.menuType.MChoiceRight, _
                 clsColors.menuType.MChoiceWrong, _
                 clsColors.menuType.MChoiceCorrected
                Return menuExample.None

            Case clsColors.menuType.CrossDesk_4, _
                 clsColors.menuType.CrossDesk_6, _
                 clsColors.menuType.CrossDesk_8
                ' The desk, field and block colors use CrossField4, even CrossDesk_6 and
                ' CrossDesk_8. Only the two gap colors below use CrossField8.
                Return menuExample.CrossField4
            Case clsColors.menuType.CrossField, _
                 clsColors.menuType.CrossFieldCursor, _
                 clsColors.menuType.CrossFieldHighlight, _
                 clsColors.menuType.CrossFieldText, _
                 clsColors.menuType.CrossFieldTextMis
                Return menuExample.CrossField4
            Case clsColors.menuType.CrossBlock, _
                 clsColors.menuType.CrossBlockCursor, _
                 clsColors.menuType.CrossBlockShadowL, _
                 clsColors.menuType.CrossBlockShadowD, _
                 clsColors.menuType.CrossWall, _
                 clsColors.menuType.CrossWallPrint
                Return menuExample.CrossField4
            Case clsColors.menuType.CrossGapEmpty, _
                 clsColors.menuType.CrossGapFull
                Return menuExample.CrossField8

            Case clsColors.menuType.MemoDesk, _
                 clsColors.menuType.MemoCard1, _
                 clsColors.menuType.MemoCard2, _
                 clsColors.menuType.MemoCardBorder, _
                 clsColors.menuType.MemoCardHatch, _
                 clsColors.menuType.MemoCardRight
                ' All memo desk and card colors share the MemoCards example.
                Return menuExample.MemoCards

            Case clsColors.menuType.LearnCardNormalTop, _
                 clsColors.menuType.LearnCardNormalSide, _
                 clsColors.menuType.LearnCardNormalFront, _
                 clsColors.menuType.LearnCardMarkTop, _
                 clsColors.menuType.LearnCardMarkSide, _
                 clsColors.menuType.LearnCardMarkFront
                ' Card, base, text and arrow colors of the learn system all map to SysLearn. The
                ' four Tut groups further down mirror them and map to SysTut.
                Return menuExample.SysLearn
            Case clsColors.menuType.LearnBaseTop_0, _
                 clsColors.menuType.LearnBaseSide_0, _
                 clsColors.menuType.LearnBaseFront_0, _
                 clsColors.menuType.LearnBaseTop_1, _
                 clsColors.menuType.LearnBaseSide_1, _
                 clsColors.menuType.LearnBaseFront_1, _
                 clsColors.menuType.LearnBaseTop_2, _
                 clsColors.menuType.LearnBaseSide_2, _
                 clsColors.menuType.LearnBaseFront_2, _
                 clsColors.menuType.LearnBaseLight
                Return menuExample.SysLearn
            Case clsColors.menuType.LearnTextVocCount, _
                 clsColors.menuType.LearnTextVocMarkCount, _
                 clsColors.menuType.LearnTextBelowBase, _
                 clsColors.menuType.LearnTextBelowBaseSelected, _
                 clsColors.menuType.LearnTextOnBase, _
                 clsColors.menuType.LearnTextOnBaseSelected
                Return menuExample.SysLearn
            Case clsColors.menuType.LearnArrow, _
                 clsColors.menuType.LearnWrongArrow
                Return menuExample.SysLearn


            Case clsColors.menuType.TutCardNormalTop, _
                 clsColors.menuType.TutCardNormalSide, _
                 clsColors.menuType.TutCardNormalFront, _
                 clsColors.menuType.TutCardMarkTop, _
                 clsColors.menuType.TutCardMarkSide, _
                 clsColors.menuType.TutCardMarkFront
                Return menuExample.SysTut
            Case clsColors.menuType.TutBaseTop_0, _
                 clsColors.menuType.TutBaseSide_0, _
                 clsColors.menuType.TutBaseFront_0, _
                 clsColors.menuType.TutBaseTop_1, _
                 clsColors.menuType.TutBaseSide_1, _
                 clsColors.menuType.TutBaseFront_1, _
                 clsColors.menuType.TutBaseTop_2, _
                 clsColors.menuType.TutBaseSide_2, _
                 clsColors.menuType.TutBaseFront_2, _
                 clsColors.menuType.TutBaseLight
                Return menuExample.SysTut
            Case clsColors.menuType.TutTextVocCount, _
                 clsColors.menuType.TutTextVocMarkCount, _
                 clsColors.menuType.TutTextBelowBase, _
                 clsColors.menuType.TutTextBelowBaseSelected, _
                 clsColors.menuType.TutTextOnBase, _
                 clsColors.menuType.TutTextOnBaseSelected
                Return menuExample.SysTut
            Case clsColors.menuType.TutArrow, _
                 clsColors.menuType.TutWrongArrow
                Return menuExample.SysTut

            Case clsColors.menuType.ExamDesk, _
                 clsColors.menuType.ExamPaper, _
                 clsColors.menuType.ExamPaperBorder
                ' Desk, paper and every task state color share the Exam example.
                Return menuExample.Exam

            Case clsColors.menuType.ExamTaskCur, _
                 clsColors.menuType.ExamTaskNew, _
                 clsColors.menuType.ExamTaskStarted, _
                 clsColors.menuType.ExamTaskDone, _
                 clsColors.menuType.ExamTaskBorder, _
                 clsColors.menuType.ExamTaskBorderCur
                Return menuExample.Exam

            Case clsColors.menuType.DiaBg, _
                 clsColors.menuType.DiaCoor, _
                 clsColors.menuType.DiaText, _
                 clsColors.menuType.DiaLineAvg, _
                 clsColors.menuType.DiaGraphEval, _
                 clsColors.menuType.DiaGraphUser
                ' All diagram colors map to EvalDiaMis.
                Return menuExample.EvalDiaMis

            Case clsColors.menuType.TutCalendar, _
                 clsColors.menuType.TutCalendarText, _
                 clsColors.menuType.TutCalendarSel, _
                 clsColors.menuType.TutCalendarSelText, _
                 clsColors.menuType.TutCalendarHeader, _
                 clsColors.menuType.TutCalendarHeaderText, _
                 clsColors.menuType.TutCalendarHeaderSel, _
                 clsColors.menuType.TutCalendarHeaderSelText
                Return menuExample.None
            Case clsColors.menuType.TutUnitGreen, _
                 clsColors.menuType.TutUnitYellow, _
                 clsColors.menuType.TutUnitRed
                Return menuExample.None
            Case clsColors.menuType.TutUnitProgressDesk, _
                clsColors.menuType.TutUnitProgressBar, _
                clsColors.menuType.TutUnitProgressLine, _
                clsColors.menuType.TutUnitProgressLineCur
                Return menuExample.None


            Case clsColors.menuType.PrintCardDraftPaper, _
                 clsColors.menuType.PrintCardDraftCard, _
                 clsColors.menuType.PrintCardDraftText, _
                 clsColors.menuType.PrintCardDraftLines
                ' The print colors split into three examples: card draft, list draft and list row.
                Return menuExample.PrintCardDraft
            Case clsColors.menuType.PrintListDraftBorder, _
                 clsColors.menuType.PrintListDraftPaper, _
                 clsColors.menuType.PrintListDraftText, _
                 clsColors.menuType.PrintListDraftTextTooSmall, _
                 clsColors.menuType.PrintListDraftLines
                Return menuExample.PrintListDraft
            Case clsColors.menuType.PrintListRow, _
                         clsColors.menuType.PrintListRowElem, _
                         clsColors.menuType.PrintListRowElemText, _
                         clsColors.menuType.PrintListRowSelElem, _
                         clsColors.menuType.PrintListRowSelElemText, _
                         clsColors.menuType.PrintListRowLine
                Return menuExample.PrintListRow

                '! Vorschau kleine Tafel
            Case clsColors.menuType.PreviewBg
                Return menuExample.None

                 '! Suchen.Fundstelle gefunden (in Tafel):
            Case clsColors.menuType.DictEntryFound
                Return menuExample.None

                 '! Submenüs:
            Case clsColors.menuType.EditDesk, clsColors.menuType.EditDeskText, clsColors.menuType.EditFrame, clsColors.menuType.EditFrameText
                Return menuExample.None

            Case clsColors.menuType.IPAExamplesDesk, _
                clsColors.menuType.IPAExamplesNormal, _
                clsColors.menuType.IPAExamplesUsed, _
                clsColors.menuType.IPAExamplesCur
                ' Both IPA example groups, the areas and the texts and lines, map to IPAExamples.
                Return menuExample.IPAExamples
            Case clsColors.menuType.IPAExamplesTextPhon, _
                clsColors.menuType.IPAExamplesTextNormal, _
                clsColors.menuType.IPAExamplesTextBold, _
                clsColors.menuType.IPAExamplesLine
                Return menuExample.IPAExamples


            Case clsColors.menuType.InfoSierpinski_1, _
                 clsColors.menuType.InfoSierpinski_2, _
                 clsColors.menuType.InfoSierpinski_3, _
                 clsColors.menuType.InfoSierpinskiBlack, _
                 clsColors.menuType.InfoSierpinskiShadow
                Return menuExample.None

            Case clsColors.menuType.InfoMenger_1, _
                 clsColors.menuType.InfoMenger_2, _
                 clsColors.menuType.InfoMenger_3, _
                 clsColors.menuType.InfoMengerBlack
                Return menuExample.None

            Case clsColors.menuType.URL, _
                clsColors.menuType.URLMouseOver
                Return menuExample.None
            Case Else
                ' Reached for any color type that no Case above lists. Adding a new menuType value
                ' therefore also needs a Case here.
                UnexpectedCase("")
        End Select
    End Function

	
	
	''' <summary>
	''' Applies the source scheme only to the colors selected in the list.
	''' </summary>
	Private Sub cmdTransferToSelection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTransferToSelection.Click
		' An empty color list means no category has been chosen yet. The user is sent to the
		' category tab, and focus goes to its list before the message is shown.
		If (Me.lvwColors.Items.Count = 0) Then
			Me.tabColors.SelectedTab = Me.tpgCategory
			SecureSetFocus(Me.lstCategory)
            MsgBoxWithProgramTitle(Ty("Bitte wählen Sie ein oder mehrere Kategorien aus, deren Farben Sie bearbeiten möchten!§06353§"), MsgBoxStyle.OkOnly)
		Else
			' False selects the mode that works on the selected rows, not on every color type.
			TransferColors(False)
		End If
    End Sub
	
	''' <summary>
	''' Applies the source scheme to every color type without looking at the list selection.
	''' TransferColors still asks for confirmation.
	''' </summary>
	Private Sub cmdTransferToAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTransferToAll.Click
		TransferColors(True)
    End Sub
	
	''' <summary>
	''' Copies colors from the scheme chosen in cboTransferFile into gColors. With vblnAll set, the
	''' enum values 1 to 299 are copied; otherwise only the color types behind the selected list
	''' rows are copied. Each copied color becomes an undo entry, and all entries of one call share
	''' a single undo step. The routine then repaints the affected list rows and the example.
	''' </summary>
	Private Sub TransferColors(ByVal vblnAll As Boolean)
		Dim blnFirst As Boolean
		Dim intItem As Integer
		Dim intIBartItem As Integer
		Dim intItemMin As Integer
		Dim intItemMax As Integer
		Dim blnVoreinstellung As Boolean
		
		Dim strPathFileColors As String = ""
		' Index 0 of cboTransferFile is the default entry that RefreshCbos always adds. It has no
		' file, so no path is built for it.
		blnVoreinstellung = (Me.cboTransferFile.SelectedIndex = 0)
        If (Not blnVoreinstellung) Then
            ' The scheme file path is built from the caption shown in the combo box, so the
            ' caption has to match a saved scheme name.
            strPathFileColors = clsFile.SettingsPathFile(genuVersion.V5, clsFile.menuType.Colors_, Me.cboTransferFile.Text, gstrSUFFIX_DT(genuVersion.V5), gUser)
        End If
        Dim strColorFileCapt As String = Me.cboTransferFile.Text

        Dim intTransfers As Integer
		If (vblnAll) Then
			' In all mode the count is the fixed upper bound of the enum loop below. It is shown
			' in the confirmation text and also counts the None value if that falls in range.
			intTransfers = 299
		Else
			intTransfers = Me.lvwColors.SelectedIndices.Count
		End If
		' When nothing is selected in selection mode, the routine stops before asking the user or
		' loading anything.
		If (intTransfers = 0) Then
			Exit Sub
		End If

        Dim strMsg As String
        Dim v() As String
		' Three confirmation texts are used, for all colors, one color, or several selected
		' colors. The v array holds the values that go into the ~1 and ~2 markers, in the order
		' each text uses them. For example, three selected rows with the caption "Blue" give v =
		' {"Blue", "3"}.
		If (vblnAll) Then
            strMsg = Ty("Sind Sie sicher, dass Sie alle ~1 Farben aus dem Farbschema '~2' übertragen möchten?§06354§")
            ReDim v(1)
            v(0) = CultStr(intTransfers, True)
            v(1) = strColorFileCapt
		ElseIf (intTransfers = 1) Then
            strMsg = Ty("Sind Sie sicher, dass Sie die ausgewählte Farbe aus dem Farbschema '~1' übertragen möchten?§06355§")
            ReDim v(0)
            v(0) = strColorFileCapt
        Else
            strMsg = Ty("Sind Sie sicher, dass Sie die Farben aus dem Farbschema '~1' auf die ~2 ausgewählten Farben übertragen möchten?§06356§")
            ReDim v(1)
            v(0) = strColorFileCapt
            v(1) = CultStr(intTransfers, True)
        End If
        strMsg = Tx(strMsg, v)
		' DefaultButton3 makes Cancel the default. Any answer other than Yes, including No, leaves
		' the colors unchanged.
		If (MsgBoxNormal(strMsg, MsgBoxStyle.YesNoCancel Or MsgBoxStyle.DefaultButton3, Ty("Farben übertragen?§06357§")) <> MsgBoxResult.Yes) Then
			Exit Sub
		End If
		
		Dim iColors As clsColors
        ' The default scheme is built in memory, and the publisher decides the constructor
        ' arguments. A named scheme is loaded from its file into a new, separate clsColors, so
        ' gColors is changed only by the copy loops below.
        If blnVoreinstellung Then
            Select Case gAccess.Publisher
                Case genuPublisher.LKG
                    iColors = New clsColors(False, False)
                Case genuPublisher.BrVR, genuPublisher.VR
                    iColors = New clsColors(True, False)
                Case Else
                    UnexpectedCase("")
                    iColors = Nothing
            End Select
        Else
            iColors = New clsColors
            iColors.Load(genuVersion.V5, True, strPathFileColors)
		End If
		
		' The min and max start at opposite extremes, so the first valid row sets both. If they
		' stay untouched, nothing needs repainting.
		intItemMin = Integer.MaxValue
		intItemMax = Integer.MinValue
		blnFirst = True
		If (vblnAll) Then
			' Walks the enum by casting the integers 1 to 299. An integer with no matching enum
			' name still reaches gColors.Item as a plain value.
			For intItem = 1 To 299
				Dim eintColor As clsColors.menuType = CType(intItem, clsColors.menuType)
				' None never gets a color, so it is skipped, and it also does not end the first
				' undo step.
				If (eintColor <> clsColors.menuType.None) Then
					' The undo entry must be recorded before the assignment so that it captures
					' the old gColors value. Only the first recorded color opens a new step; the
					' later ones join it, so one Undo click reverts the whole transfer.
					AddUndo(eintColor, gColors.Item(eintColor), iColors.Item(eintColor), blnFirst)
					blnFirst = False
					gColors.Item(eintColor) = iColors.Item(eintColor)
				End If
			Next 
			
			' In all mode every row may have changed, so the whole list is repainted instead of a
			' range.
			Me.lvwColors.Refresh()
		Else
			' SelectedIndices holds list row positions, not color types. Each position is
			' converted to a color type through meintColorOfItem.
			For intIBartItem = 0 To Me.lvwColors.SelectedIndices.Count - 1
				intItem = Me.lvwColors.SelectedIndices(intIBartItem)
				Dim intMItem As Integer = intItem
				' Only rows inside the range 0 to mintNItem - 1 have an entry in meintColorOfItem.
				' Other indices are ignored, and they do not widen the repaint range.
				If (intMItem >= 0 And intMItem < Me.mintNItem) Then
					
					intItemMin = MinInt(intItemMin, intItem)
					intItemMax = MaxInt(intItemMax, intItem)
					' The row's color type is looked up here. For example, if row 4 holds
					' FrameLine, the FrameLine color is copied and row 4 widens the repaint range.
					Dim eintColor As clsColors.menuType = CType(Me.meintColorOfItem(intMItem), clsColors.menuType)
					If (eintColor <> clsColors.menuType.None) Then
						AddUndo(eintColor, gColors.Item(eintColor), iColors.Item(eintColor), blnFirst)
						blnFirst = False
						gColors.Item(eintColor) = iColors.Item(eintColor)
					End If
				End If
            Next
            ' Repaints only from the lowest to the highest selected row. For example, selected
            ' rows 2, 7 and 5 repaint rows 2 to 7.
            If (intItemMin < Integer.MaxValue) Then
                Me.lvwColors.RedrawItems(intItemMin, intItemMax, False)
            End If
		End If
		
		' Releases the temporary clsColors.
		iColors.Dispose()
		
		' Redraws the example after the colors change.
		RefreshExample()
	End Sub
	
	''' <summary>
	''' Rebuilds both scheme combo boxes, cboFile and cboTransferFile, and tries to keep each one's
	''' current caption selected. vstrNewFileCapt selects a different caption in cboFile only. With
	''' vblnLoadFile set, the scheme selected in cboFile is then loaded into gColors.
	''' </summary>
	Private Sub RefreshCbos(Optional ByVal vstrNewFileCapt As String = "", Optional ByVal vblnLoadFile As Boolean = False)
		' The same scheme file list fills both combo boxes. It is read once, before the loop.
		Dim astrColorFiles() As String = gInstallInfo.Files(clsFile.menuType.Colors_, True, True, True, gUser, True, True, True, False)
		For intI As Integer = 1 To 2
			Dim cboFile As ComboBox
			Dim strOldFileCapt As String
			If (intI = 1) Then
				cboFile = Me.cboFile
                If String.IsNullOrEmpty(vstrNewFileCapt) Then
                    strOldFileCapt = Me.cboFile.Text
                Else
                    strOldFileCapt = vstrNewFileCapt
                End If
			Else
				cboFile = Me.cboTransferFile
				strOldFileCapt = Me.cboTransferFile.Text
			End If
			
            ' Clearing and refilling a combo box raises SelectedIndexChanged, and this flag makes
            ' the cboFile handler ignore those events. The flag is reset after each combo box is
            ' filled.
            mblnChangingCboFile = True
			cboFile.Items.Clear()
            ' The default entry always sits at index 0. Other code relies on index 0 meaning "no
            ' file", for example delete and save, which skip index 0.
            cboFile.Items.Add(Ty("(Voreinstellung)§06358§"))
            If (Not astrColorFiles Is Nothing AndAlso astrColorFiles.Length > 0) Then
                For Each strCurColorFile As String In astrColorFiles
                    Dim strCurCaption As String = clsFile.SettingsCaption(genuVersion.V5, clsFile.menuType.Colors_, strCurColorFile, gstrSUFFIX_DT(genuVersion.V5))
                    cboFile.Items.Add(strCurCaption)
                Next strCurColorFile
			End If
			' The previous caption is searched for by text, so a scheme that no longer exists
			' gives -1.
			Dim intI1 As Integer = cboFile.Items.IndexOf(strOldFileCapt)
			SetCbo(cboFile, intI1)
			' Ensures that an item is always selected. For example, after a scheme file is deleted
			' its caption is no longer found, so the combo box falls back to the default entry.
			If (cboFile.SelectedIndex < 0) Then
				cboFile.SelectedIndex = 0
			End If
			mblnChangingCboFile = False
		Next intI
		
		' The handler is called directly because the flag suppressed the events raised while the
		' list was refilled. Without the call, cboFile would show a new selection while gColors
		' still held the old scheme.
		If (vblnLoadFile) Then
			cboFile_SelectedIndexChanged(Me.cboFile, Nothing)
		Else
			EnableControls()
		End If
	End Sub
	
	
	
	''' <summary>
	''' Appends one color change to the undo list and discards any redo entries past the current
	''' position. mUndo is used from index 1 upward; index 0 stays empty. A call with vblnNewStep
	''' False joins the step of the previous entry. For example, if the last entry has step 2, the
	''' next entry gets step 3 when vblnNewStep is True, or stays at step 2 when it is False.
	''' </summary>
	Friend Sub AddUndo(ByVal veintColor As clsColors.menuType, ByVal vcolOldValue As Color, ByVal vcolNewValue As Color, Optional ByVal vblnNewStep As Boolean = True)
		
		Dim intStep As Integer
		' The step number continues from the entry at the current position, not from the last
		' stored entry, because entries beyond it are about to be discarded.
		If (Me.mintIUndo > 0) Then
			intStep = Me.mUndo(Me.mintIUndo).mintStep
		Else
			intStep = 0
		End If
		If (vblnNewStep) Then
			intStep = intStep + 1
		End If
		
		' Setting mintNUndo equal to the new position drops every entry that could still have been
		' redone.
		Me.mintIUndo = Me.mintIUndo + 1
		Me.mintNUndo = Me.mintIUndo
		' The array grows by about half when full. For example, with a capacity of 4, adding entry
		' 5 grows it to CInt(7.5) = 8. Starting from a capacity of 0, the first entry grows it to
		' CInt(1.5) = 2.
		If (Me.mintNUndo > Me.mintMUndo) Then
			Me.mintMUndo = CInt(Me.mintNUndo * 1.5)
			ReDim Preserve Me.mUndo(Me.mintMUndo)
		End If
		' Each entry stores both the old and the new value, so undo can restore the old one and
		' redo can apply the new one again.
		Me.mUndo(Me.mintNUndo) = New clsColorsUndo(intStep, veintColor, vcolOldValue, vcolNewValue)
		
		' Any recorded change marks the current scheme as unsaved, which locks the file controls
		' in EnableControls.
		Me.mblnCurFileChanged = True
		EnableControls()
    End Sub
	

	''' <summary>
	''' Sets the enabled state of the buttons from the undo position and the unsaved-changes flag.
	''' Callers run it after every change to either of them.
	''' </summary>
	Private Sub EnableControls()
		' Undo needs an entry at or before the current position. Redo needs an entry after it.
		Me.cmdChangeUndo.Enabled = (Me.mintIUndo > 0)
		Me.cmdChangeRedo.Enabled = (Me.mintIUndo < Me.mintNUndo)
		' While changes are unsaved, the user cannot switch schemes. A switch would load a new
		' scheme into gColors and overwrite the changes.
		Me.cboFile.Enabled = Not Me.mblnCurFileChanged
		Me.cmdFileCopy.Enabled = Not Me.mblnCurFileChanged
		' The default entry at index 0 has no file, so it cannot be deleted or saved in place.
		' Save As remains the only way to store its changes.
		Me.cmdFileDelete.Enabled = Not Me.mblnCurFileChanged And Me.cboFile.SelectedIndex > 0
		Me.cmdChangesSaveAs.Enabled = Me.mblnCurFileChanged
		Me.cmdChangesSave.Enabled = Me.mblnCurFileChanged And Me.cboFile.SelectedIndex > 0
		Me.cmdChangesReject.Enabled = Me.mblnCurFileChanged
    End Sub

	
	
	''' <summary>
	''' Undoes the whole most recent step by walking back through its entries and restoring each old
	''' color. For example, entries 4, 5 and 6 with step 3 above entry 3 with step 2 are undone in
	''' the order 6, 5, 4. The walk stops at entry 3, so mintIUndo ends at 3.
	''' </summary>
	Private Sub cmdChangeUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdChangeUndo.Click
		If (Me.mintIUndo <= 0) Then
			Exit Sub
		End If
		
		' The step of the entry at the current position is the step this click undoes.
		Dim intStep As Integer = Me.mUndo(Me.mintIUndo).mintStep
		Do 
			With Me.mUndo(Me.mintIUndo)
				' The walk stops at the first earlier entry with a smaller step, so only the
				' current step is undone.
				If (.mintStep < intStep) Then
                    Exit Do
                End If
				gColors.Item(.meintColor) = .mcolOldValue
				' Repaints the first list row that shows this color type. A color type that is not
				' in the current list is restored without any repaint.
				For intItem As Integer = 0 To Me.mintNItem - 1
					If (Me.meintColorOfItem(intItem) = .meintColor) Then
						Me.lvwColors.RedrawItems(intItem, intItem, True)
						Exit For
					End If
				Next 
			End With
			' The loop also ends at position 0, because there are no earlier entries.
			Me.mintIUndo = Me.mintIUndo - 1
        Loop While (Me.mintIUndo <> 0)
		' Undoing still leaves gColors different from the loaded file, so the scheme stays marked
		' as changed.
		Me.mblnCurFileChanged = True

			
		EnableControls()
		RefreshExample()
    End Sub
	
	''' <summary>
	''' Redoes the next step forward by applying the new value of every entry that has the same step
	''' number as the first entry after the current position.
	''' </summary>
	Private Sub cmdChangeRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdChangeRedo.Click
		If (Me.mintIUndo >= Me.mintNUndo) Then
			Exit Sub
		End If
		
		' The entry after the current position decides which step is replayed.
		Dim intStep As Integer = Me.mUndo(Me.mintIUndo + 1).mintStep
		Do 
			With Me.mUndo(Me.mintIUndo + 1)
				' The walk stops at the first entry of a different step, or when it reaches
				' mintNUndo.
				If (.mintStep <> intStep) Then
					Exit Do
				End If
				gColors.Item(.meintColor) = .mcolNewValue
				For intItem As Integer = 0 To Me.mintNItem - 1
					If (Me.meintColorOfItem(intItem) = .meintColor) Then
						Me.lvwColors.RedrawItems(intItem, intItem, False)
						Exit For
					End If
				Next 
			End With
			' The position moves past each replayed entry, so a later Undo click finds this step
			' again at the top.
			Me.mintIUndo = Me.mintIUndo + 1
        Loop While (Me.mintIUndo <> Me.mintNUndo)
		Me.mblnCurFileChanged = True

			
		EnableControls()
        RefreshExample()
    End Sub
	
	''' <summary>
	''' Builds the path of the scheme selected in cboFile from its displayed caption. Load, delete,
	''' save and copy all get their target file from here.
	''' </summary>
	Private Function CurColorPathFile() As String
        Return clsFile.SettingsPathFile(genuVersion.V5, clsFile.menuType.Colors_, Me.cboFile.Text, gstrSUFFIX_DT(genuVersion.V5), gUser)
	End Function
	
	''' <summary>
	''' Loads the selected scheme into gColors and sets the unsaved-changes flag to false. This
	''' drops any unsaved edits, which is why EnableControls disables cboFile while edits are
	''' pending.
	''' </summary>
	Private Sub cboFile_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFile.SelectedIndexChanged
		' The handler ignores events raised while the form is still initializing or while
		' RefreshCbos is refilling the list.
		If (Not Me.mblnInitializeDone Or Me.mblnChangingCboFile) Then
			Exit Sub
		End If
        Dim strColorPathFile As String = CurColorPathFile()
		' An empty path leaves gColors and the controls untouched.
		If (String.IsNullOrEmpty(strColorPathFile)) Then
            Exit Sub
        End If
        gColors.Load(genuVersion.V5, True, CurColorPathFile())
		Me.lvwColors.Refresh()
		' The freshly loaded scheme counts as unchanged, which unlocks the file controls again.
		Me.mblnCurFileChanged = False
		' For a named scheme, the save button caption includes the scheme name. For the default
		' entry, it uses the plain text.
		If (Me.cboFile.SelectedIndex = 0) Then
            Me.cmdChangesSave.Text = Ty("Änderungen &speichern§06359§")
		Else
			Me.cmdChangesSave.Text = Tx(Ty("Änderungen in ~1 &speichern§06360§"), New String() {Me.cboFile.Text})
		End If
		EnableControls()
		RefreshExample()
    End Sub
	
	''' <summary>
	''' Builds a separate clsColors from the default or the selected scheme file, as it is stored
	''' and not from the edited gColors, and passes it to SaveAs. The copy is disposed afterwards.
	''' </summary>
	Private Sub cmdFileCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFileCopy.Click
		
		Dim blnVoreinstellungUse As Boolean
		
		Dim strColorsPathFile As String = ""
		' Index 0 means the default scheme, which needs no path. Any other entry needs a path, and
		' an empty path makes the user pick a scheme first.
		blnVoreinstellungUse = (Me.cboFile.SelectedIndex = 0)
		If (Not blnVoreinstellungUse) Then
			strColorsPathFile = CurColorPathFile()
			If (String.IsNullOrEmpty(strColorsPathFile)) Then
                MsgBoxWithProgramTitle(Ty("Bitte wählen Sie zuerst ein Farbschema aus!§06361§"), MsgBoxStyle.OkOnly)
				SecureSetFocus(Me.cboFile)
				Exit Sub
			End If
		End If
		
		Dim iColors As clsColors
        ' The same choice as in TransferColors: the publisher decides the constructor arguments of
        ' the default scheme, and a named scheme is loaded from its file.
        If blnVoreinstellungUse Then
            Select Case gAccess.Publisher
                Case genuPublisher.LKG
                    iColors = New clsColors(False, False)
                Case genuPublisher.BrVR, genuPublisher.VR
                    iColors = New clsColors(True, False)
                Case Else
                    UnexpectedCase("")
                    iColors = Nothing
            End Select
        Else
            iColors = New clsColors
            iColors.Load(genuVersion.V5, True, strColorsPathFile)
		End If
		
		' SaveAs receives the freshly built scheme, so edits in gColors are not part of the copy.
		Dim strNew As String = SaveAs(iColors)
		
        iColors.Dispose()
	End Sub

	
	''' <summary>
	''' Deletes the selected scheme file after the user confirms, then rebuilds the lists and loads
	''' whatever cboFile selects afterwards.
	''' </summary>
	Private Sub cmdFileDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFileDelete.Click
		' The default entry at index 0 has no file to delete.
		If (Me.cboFile.SelectedIndex <= 0) Then
			Exit Sub
		End If
        Dim strFiCapt As String = Me.cboFile.Text
        Dim strFilePath As String = CurColorPathFile()
        Dim strMsg As String = Tx(Ty("Möchten Sie das Farbschema '~1' wirklich löschen und die aktuellen Einstellungen verwerfen? Dieser Vorgang kann nicht rückgängig gemacht werden.§06362§"), New String() {strFiCapt})
		If (MsgBoxNormal(strMsg, MsgBoxStyle.YesNoCancel Or MsgBoxStyle.DefaultButton3, Ty("Farbschema löschen?§06363§")) <> MsgBoxResult.Yes) Then
			Exit Sub
		End If
        ' The path was taken before the dialog, so it still belongs to the caption the user
        ' confirmed.
        SecureKill(strFilePath)
        ' The deleted caption is no longer in the file list, so cboFile falls back to index 0.
        ' vblnLoadFile then loads that default scheme into gColors.
        RefreshCbos("", True)
    End Sub
	
	''' <summary>
	''' Writes gColors to the selected scheme file after the user confirms.
	''' </summary>
	Private Sub cmdChangesSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdChangesSave.Click
		' The default entry cannot be saved in place, so only named schemes continue past this
		' check.
		If (Me.cboFile.SelectedIndex <= 0) Then
			Exit Sub
		End If
        Dim strFiCapt As String = Me.cboFile.Text
        Dim strMsg As String = Tx(Ty("Sind Sie sicher, dass Sie alle Änderungen in das Farbschema '~1' speichern möchten?§06364§"), New String() {strFiCapt})
		If (MsgBoxNormal(strMsg, MsgBoxStyle.YesNoCancel Or MsgBoxStyle.DefaultButton3, Ty("Farbschema speichern?§06365§")) <> MsgBoxResult.Yes) Then
			Exit Sub
		End If
        ' Overwrites the file with the whole current gColors, not only the colors that were
        ' changed.
        gColors.Save(CurColorPathFile())
		' After saving, the scheme counts as unchanged, which unlocks file switching, copying and
		' deleting. The undo history is kept.
		Me.mblnCurFileChanged = False
        EnableControls()
    End Sub
End Class
