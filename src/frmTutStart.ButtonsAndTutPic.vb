' Handles the tutorial-start dialog's buttons, keys and list events, and keeps the list of tutor
' pictures up to date. OK builds the chosen selection, marks entries outside it as out of the
' tutorial, queues new entries as supplies in selection order, stores the temporary tutorial in
' the active one, converts models, saves and closes with result frmTutUnit. Cancel closes with a
' result that depends on mblnCall_NewTut. Text boxes and combos update each other under guard
' flags that stop the reverse handler, and every handler waits for mblnInitializeDone.
' TutPicRefresh rebuilds the picture lists and reselects mTutorialTemp.TutPic, which
' lstTutPic_SelectedIndexChanged writes back.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Partial Friend Class frmTutStart
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Copies the chosen preset into the text box. The combo index is zero based but
	''' clsTutor.mintUnitSize starts at 1, so index 0 reads mintUnitSize(1). The handler is skipped
	''' while txtVocsPerDay_TextChanged sets the combo, which prevents a write-back loop.
	''' </summary>
	Private Sub cboTutUnitSize_SelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cboVocsPerDay.SelectedIndexChanged
		If Not mblnInitializeDone Then Exit Sub
		If mblnChangingCboVocsPerDay Then Exit Sub
		If cboVocsPerDay.SelectedIndex = -1 Then Exit Sub
		txtVocsPerDay.Text = CultStr(clsTutor.mintUnitSize(cboVocsPerDay.SelectedIndex + 1))
	End Sub
	
	''' <summary>
	''' ESC, a user close and the Cancel button all come here. For a new tutorial it resets the
	''' selection to all, marks the tutorial inactive, saves and returns MenuStep_1_4. Otherwise it
	''' returns to the unit form. Finally hides and closes the form even when saving throws.
	''' </summary>
	Private Sub cmdCancel_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdCancel.Click
		ValidateControls(Me)
		
		Try 
			If mblnCall_NewTut Then 
				' The flag keeps optVARIOUS_CheckedChanged from recomputing labels and estimates
				' for a form that is about to close.
				mblnChangingOpt = True
				SetOpt(optSelectionAll, True)
				mblnChangingOpt = False
				
				mVF.CalcVocIDMax()
				mAct.mOpt.mblnTutActive = False
				mAct.SaveVFOpt(False, True)
				meintResult = menuResult.MenuStep_1_4
			Else 
				gNotify.TutUnit_mblnNextUnit = True
				mAct.mOpt.SelectionForm = clsVFUserOpt.menuSelectionForm.Tut
				MousePointerHourglass()
				meintResult = menuResult.frmTutUnit
			End If
		Catch excExc As Exception

			MsgBoxWithProgramTitle(Ty("Fehler{{error}} beim Abbrechen{{-}} des Tutoriums!§03743§"), MsgBoxStyle.OkOnly)
		Finally
			FormHide(Me, genuForm.TutStart)
			FormClose(Me)
		End Try
	End Sub
	
	Private Sub cmdSort_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdSort.Click
		' Only the sort string is stored here; OK applies it when it calls objCurSelection.Sort.
		mAct.mOpt.mstrSetSortTut = frmSort.CallShow(mAct, mAct.mOpt.mstrSetSortTut, mVF.mstrSetSort, mVF.mstrAllowSort, lblSortCapt, True)
	End Sub
	
	Private Sub cmdStandard_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdStandard.Click
		
		Dim strQuestion As String
		
		Try 
			strQuestion = Ty("Möchten Sie die Tutoriums-Einstellungen in der Registerkarte 'Einstellungen' auf Standardwerte zurücksetzen?§03744§")
			' Any answer other than Yes, including Cancel, leaves the settings unchanged.
			If MsgBoxNormal(strQuestion, MsgBoxStyle.YesNoCancel, Ty("Standardeinstellungen§03745§")) <> MsgBoxResult.Yes Then Exit Sub
			
			' The standard values are fixed zero-based list positions in the three combos.
			SetCbo((cboVocsPerDay), 2)
			SetCbo((cboStrict), 2)
			SetCbo((cboTutSys), 9)
			
		Catch excExc As Exception
			
		End Try
	End Sub
	
	''' <summary>
	''' Copies a picture file into the user's picture folder under a name the user chooses, with the
	''' Tutor_ file prefix in front, then rebuilds the picture lists.
	''' </summary>
	Private Sub cmdTutOwnPic_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdTutOwnPic.Click
		
		Dim strMsgText As String
		Dim strSuffix As String
		Dim strFName As String
		Dim strSourceFile As String = ""
		Dim excError As Exception

		Try 
			
			' Creates the target folder before the copy so that SecureFileCopy has a folder to
			' write to.
			CreateDirTree(gUser.mstrPathDataPic, False)
			
			With gfrmFrame.dlgOpen
				.DefaultExt = ".txt"
				.Title = Ty("Bilddatei einbinden§03746§")
				.FileName = ""
				.Filter = Tx("~1 (~2)|~2|~3 (*.*)|*.*", {Ty("Bilddateien {{anzeigen}}§03747§"), gMedType(1).mstrPattern, Ty("Alle Dateien {{anzeigen}}§03748§")})
				.FilterIndex = 0
			End With

			' The last import folder is kept in gWinOpt and used only if it still exists.
			If gWinOpt.mstrTuStPicImportPath <> "" Then
				If PathExists(gWinOpt.mstrTuStPicImportPath) Then gfrmFrame.dlgOpen.InitialDirectory = gWinOpt.mstrTuStPicImportPath
			End If

			If gfrmFrame.dlgOpen.ShowDialog() = DialogResult.Cancel Then Exit Sub
			strSourceFile = gfrmFrame.dlgOpen.FileName
			If String.IsNullOrEmpty(strSourceFile) Then Exit Sub
			
			If FileExists(strSourceFile) = False Then 
				MsgBoxNormal(Ty("Datei nicht gefunden!§03749§"), MsgBoxStyle.Exclamation, Ty("Fehler{{error}}§03750§"))
				Exit Sub
			End If
			
			gWinOpt.mstrTuStPicImportPath = PathOf(strSourceFile)
			strFName = FileOf(strSourceFile)
			
			' Each pass strips the suffix for editing, asks for a name, re-adds the suffix if it
			' is missing, and ends when the name is free or empty. Example: "cat.png" is offered
			' as "cat", and the answer "dog" becomes "dog.png". An empty answer skips the copy,
			' but the lists are still refreshed.
			Do 
				strSuffix = SuffixOfFile(strFName, False)
				If strSuffix <> "" Then 
					strSuffix = "." & strSuffix
					strFName = NoSuffix(strFName, strSuffix, False)
				End If
				strFName = InputBox(Ty("Unter welchem Namen soll dieses Bild gespeichert und angezeigt werden?§03751§"), Ty("Bild benennen§03752§"), strFName)
				If strFName = "" Then Exit Do
				If FileHasSuffix(strFName, strSuffix) = False Then strFName = strFName & strSuffix
				If FileExists(PathAndFile(gUser.mstrPathDataPic, clsFile.FileName(genuVersion.V5, clsFile.menuType.Tutor_) & strFName)) = False Then Exit Do
				
				strMsgText = Ty("Unter diesem Namen ist bereits ein Bild gespeichert! Bitte geben Sie einen anderen Namen ein.§03753§")
				MsgBoxWithProgramTitle(strMsgText, MsgBoxStyle.OkOnly)
			Loop 
			
			If strFName <> "" Then 
				' A negative result from SecureFileCopy counts as failure and ends the method
				' without a refresh.
				If SecureFileCopy(strSourceFile, PathAndFile(gUser.mstrPathDataPic, clsFile.FileName(genuVersion.V5, clsFile.menuType.Tutor_) & strFName)) < 0 Then 
					ErrorMsg(genuErrorLevel.High, New System.ApplicationException(Ty("Fehler{{error}} beim Kopieren der Dateien!§03754§")), strSourceFile, "")
					Exit Sub
				End If
			End If
			
			TutPicRefresh()

		Catch excError
			ErrorMsg(genuErrorLevel.High, excError, strSourceFile, "")

		End Try
	End Sub
	
	Private Sub frmTutStart_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
		' ESC acts as Cancel and ENTER as OK; setting Handled stops further processing of the key.
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		Select Case KeyAscii
			Case 27 '  ESC
				cmdCancel_Click(Nothing, Nothing)
				eventArgs.Handled = True
			Case 13 '  ENTER
				cmdOK_Click(Nothing, Nothing)
				eventArgs.Handled = True
		End Select
	End Sub
	
	Private Sub frmTutStart_FormClosing(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
		' A close started by the user is cancelled and routed through cmdCancel_Click, so the
		' result and saved options match the Cancel button; that method then closes the form
		' itself.
		If UserIsClosing(Me, eventArgs) Then 
			cmdCancel_Click(Nothing, Nothing)
			eventArgs.Cancel = True
		End If
	End Sub
	
	''' <summary>
	''' Order matters throughout: the plan check, then the selection, supplies, keep-plan decision,
	''' copy into mAct.mTutorial, model conversion, plan calculation, and finally saving and
	''' closing.
	''' </summary>
	Private Sub cmdOK_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdOK.Click
		Dim blnVocIsNew As Boolean
		Dim intNextSuppliesVocID As Integer
		Dim intRepeat As Integer
		Dim intVocID As Integer
		Dim blnOldPlan_VocsPerDayKeep As Boolean
		Dim intNewModel As clsTutorial.menuModel
		Dim intOldModel As clsTutorial.menuModel
		Dim objCurSelection As clsSelection
		Dim strMsgText1 As String
		Dim objFilterSort As clsFilterSort
		Dim objTutResult As clsTutResult
		Dim excError As Exception

		Try

			' *** Check values and set defaults
			ValidateControls(Me)
			MousePointerHourglass()

			' An end-date tutorial needs at least one planned day from mintPlanOffset on;
			' otherwise the user is asked to mark days and the form stays open.
			If meintCall_Model = clsTutorial.menuModel.EndDate Then
				If mTutorialTemp.PlanIsEmpty(mintPlanOffset) Then
					strMsgText1 = Ty("Bitte markieren Sie mit der Maus die Tage im Kalender, an denen Sie lernen möchten, und geben Sie mit den Schaltflächen ein, wie intensiv Sie an diesen Tagen lernen wollen!§03755§")
					MsgBoxNormal(strMsgText1, MsgBoxStyle.OkOnly, Ty("Zeitplan für das Tutorium§03756§"))
					Exit Sub
				End If
			End If

			' Determine the selection for this tutorial:
			If Not mblnCall_NewTut And BlnOfOpt(optSelectionNew) And Not mSelectionNew Is Nothing Then
				objCurSelection = mSelectionNew
			ElseIf BlnOfOpt(optSelectionOld) Then
				objCurSelection = mCall_SelectionOld
			ElseIf BlnOfOpt(optSelectionAll) Then
				objCurSelection = New clsSelection
				objCurSelection.GetFromVF(mVF, Nothing, 0)
			Else
				objCurSelection = New clsSelection
			End If

			' Sorting comes first so that the supply numbering below follows the tutorial sort
			' order.
			objCurSelection.Sort(mVF, mAct, gUser.mTrainResults, mAct.mOpt.mstrSetSortTut, False)
			objCurSelection.SetToFilter(mAct, False)

			' An empty selection switches to the selection tab instead of starting the tutorial.
			If objCurSelection.IsEmpty Then
				MousePointerDefault()
				MsgBoxWithProgramTitle(Ty("Das Tutorium kann nicht gestartet werden, da keine V+einträge ausgewählt sind.§03757§"), MsgBoxStyle.OkOnly)
				Me.tabTutor.SelectedTab = Me.tpgSelAndSort
				Exit Sub
			End If

			' Copy count of selection to options and Status
			mAct.mOpt.mintFiltered = objCurSelection.Count

			gStatus.mintSelected = objCurSelection.Count
			Call ShowSelectionLabel()

			' Set all VF.Items, which were out of the selection, to out of the Tutorium (kepX):
			If mblnCall_NewTut Or Not BlnOfOpt(optSelectionAll) Then
				mVF.CalcVocIDMax()

				' Tutorial results are created on first use, because ItemOfVocID below needs a
				' collection.
				If mAct.mTutResults Is Nothing Then mAct.mTutResults = New clsVocIDItems(Of clsTutResult)

				For intVocID = 1 To mVF.mintVocIDMax
					objFilterSort = mAct.mFilterSorts.ItemOfVocID(intVocID, False)
					If mblnCall_NewTut Or (objFilterSort Is Nothing OrElse Not objFilterSort.Filter) Then
						mAct.mTutResults.ItemOfVocID(intVocID, True).SetOut()
					End If
				Next intVocID
			End If

			' Store VocIDs of supplies in order in recent VFCard
			' Process the previous selection now
			intRepeat = 0
			For intNextSuppliesVocID = 1 To objCurSelection.Count
				' intNextSuppliesVocID is the VF.Item's handle within objCurSelection -> VocID of the entry 
				intVocID = objCurSelection.mItem(intNextSuppliesVocID).mintVocID

				' Handle focusDual-cards and multi-input -> don't use values of intRepeat
				objTutResult = mAct.mTutResults.ItemOfVocID(intVocID, True)

				If objTutResult.IsNew Or objTutResult.IsOut Or objTutResult.IsOnSupply Then
					blnVocIsNew = True
				Else
					blnVocIsNew = False
				End If

				If mblnCall_NewTut Or blnVocIsNew Then
					intRepeat = intRepeat + 1
					objTutResult.SetToSupply(intRepeat)
				End If
			Next intNextSuppliesVocID

			' Today's plan can only be kept when editing an end-date tutorial whose tutorial
			' system has the same number of boxes; only then does optTodayPlanKeep decide. This
			' reads mAct.mTutorial before it is replaced below.
			If mblnCall_NewTut OrElse mAct.mTutorial.Model <> clsTutorial.menuModel.EndDate Then
				blnOldPlan_VocsPerDayKeep = False
			ElseIf mAct.mTutorial.TutSys.mintNBox <> CurTutSys().mintNBox Then
				blnOldPlan_VocsPerDayKeep = False
			Else
				blnOldPlan_VocsPerDayKeep = BlnOfOpt(optTodayPlanKeep)
			End If

			' Store Tutorial data with current data
			If mblnCall_NewTut Then
				' A new tutorial takes over the mTutorialTemp object itself, while an edit copies
				' it into the existing tutorial. GetFromFrm then reads the form values into either
				' one.
				mAct.mTutorial = mTutorialTemp
				mAct.mTutorial.SetAllDateOfLastChange(DtmOfInt(mintTodayDate))
			Else
				mAct.mTutorial.CopyForTutStart(mTutorialTemp, True, mintTodayDate)
			End If
			mAct.mTutorial.GetFromFrm(Me, gUser.mintSessionAtLogin, gTutSystems)

			' *** Convert to model based data:
			intOldModel = mAct.mTutorial.Model
			intNewModel = meintCall_Model
			mAct.mTutorial.Model = meintCall_Model

			' Conversion runs only when editing. Leaving Leitner turns next dates into tutorial
			' positions, honouring chkThrowBack. Entering Leitner turns positions into next dates.
			If Not mblnCall_NewTut Then
				If intOldModel = clsTutorial.menuModel.Leitner And Not intNewModel = clsTutorial.menuModel.Leitner Then
					mAct.mTutorial.ConvertNextDateToTutPos(BlnOfChk(chkThrowBack))
				ElseIf Not intOldModel = clsTutorial.menuModel.Leitner And intNewModel = clsTutorial.menuModel.Leitner Then
					' Current order of Stacks is used: no .ConvertTutPosToStacks but update ScheduleDateAct
					mAct.mTutorial.ConvertTutPosToNextDate()
				End If
			End If

			Select Case meintCall_Model
				Case clsTutorial.menuModel.EndDate
					' The end-date plan is recalculated from mintPlanOffset. A Leitner tutorial
					' being edited shifts its repetitions by mintMoveRepetition.
					mAct.mTutorial.PlanCalc(blnOldPlan_VocsPerDayKeep, mintPlanOffset)
				Case clsTutorial.menuModel.Leitner
					If Not mblnCall_NewTut Then
						mAct.mTutorial.MoveRepetition(mintMoveRepetition)
					End If
			End Select

			mAct.mOpt.mblnTutActive = True

			mAct.mOpt.SelectionForm = clsVFUserOpt.menuSelectionForm.Tut

			' Saves first, then checks the calendar and stores the window options, and only then
			' sets the result and closes.
			Call mAct.SaveVFOpt(True, True)
			Call gTutor.CheckCalendar(gUser.mstrPathTrain, gUser.mstrName)
			OptionsGet()
			meintResult = menuResult.frmTutUnit
			gNotify.TutUnit_mblnNextUnit = True
			FormHide(Me, genuForm.TutStart)
			FormClose(Me)

		Catch excError
			' On any failure the error is shown and the Cancel path runs, which also closes the
			' form.
			ErrorMsg(genuErrorLevel.Medium, excError, "", Ty("Fehler{{error}} beim Erstellen des Tutoriums§03758§"))
			MousePointerDefault()
			cmdCancel_Click(Nothing, Nothing)
		End Try
	End Sub
	
	''' <summary>
	''' Returns True while initialization is unfinished or the window is minimized. Otherwise
	''' execution falls through to the default Boolean, False.
	''' </summary>
	Private Function ExitLayout() As Boolean
		If Not mblnInitializeDone Then Return True
		If Me.WindowState = FormWindowState.Minimized Then Return True
	End Function
	
	''' <summary>
	''' Acts only while the picture tab is shown; tabTutor_SelectedIndexChanged replays it when the
	''' tab is opened. An own picture is stored as "$" plus the list text. A collection picture is
	''' stored as the file name found under the lowercased "category: name" caption. A failed lookup
	''' leaves TutPic empty.
	''' </summary>
	Private Sub lstTutPic_SelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles lstTutPic.SelectedIndexChanged
		
		If Not mblnInitializeDone Then Exit Sub
		
		Try 
			If tabTutor.SelectedTab IsNot tpgTutPic Then Exit Sub

			If cboTutPic.Text = mstrTutOwnPic Then
				If clsTutor.TutOwnPicShow(gInstallInfo, gUser, lstTutPic.Text, picTutPic, mrecPicTutPicBounds) Then
					mTutorialTemp.TutPic = "$" & lstTutPic.Text
				Else
					mTutorialTemp.TutPic = ""
				End If
			Else
				Dim strPicCaption As String
				strPicCaption = LCase(cboTutPic.Text & ": " & lstTutPic.Text)
				gPicColls.mPicCollTut.ShowPicFile("", strPicCaption, gUser.MergeTempPathFile, picTutPic, mrecPicTutPicBounds)
				Try
					mTutorialTemp.TutPic = gPicColls.mPicCollTut.PicFile("", strPicCaption).mstrFileName
				Catch ex As Exception
					mTutorialTemp.TutPic = ""
				End Try
			End If

		Catch excExc As Exception
			mTutorialTemp.TutPic = ""
			ErrorMsg(genuErrorLevel.Medium, excExc, "", "")
		End Try
	End Sub
	
	Private Sub lstTutPic_KeyDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles lstTutPic.KeyDown
		Dim KeyCode As Short = eventArgs.KeyCode
		' The modifier keys sit above the low 16 bits of KeyData, so Shift is 0 only when no
		' modifier is held.
		Dim Shift As Short = eventArgs.KeyData \ &H10000
		
		Dim strMsgText1 As String
		Dim strPic As String
		Dim strNamePic As String
		
		Dim strPathFTut As String = ""
		Dim excError As Exception

		Try 
			If KeyCode = System.Windows.Forms.Keys.Delete And Shift = 0 Then 
				
				' Only own pictures with the personal location prefix may be deleted; a common one
				' is refused with a hint to the user's folder.
				If cboTutPic.Text <> mstrTutOwnPic Then 
					MsgBoxWithProgramTitle(Ty("Sie können nur eigene Bilddateien löschen!§03759§"), MsgBoxStyle.OkOnly)
					Exit Sub
				End If
				
				strNamePic = lstTutPic.Text
				If clsFile.LocationOfPrefix(strNamePic) <> clsFile.menuLocation.Personal Then
					strMsgText1 = Ty("Sie können nur mit * gekennzeichnete Bilddateien löschen, die sich in Ihrem persönlichen Ordner '~1' befinden!§03760§")
					MsgBoxWithProgramTitle(Tx(strMsgText1, {gUser.mstrPathDataPic}), MsgBoxStyle.OkOnly)
					Exit Sub
				End If

				strPathFTut = clsTutor.TutOwnPicPathFile(gInstallInfo, gUser, lstTutPic.Text)

				' A path that still contains "*" is never deleted.
				If InStr(strPathFTut, "*") > 0 Then Exit Sub
				If Not FileExists(strPathFTut) Then
					MsgBoxWithProgramTitle(Ty("Datei nicht gefunden!§03761§"), MsgBoxStyle.OkOnly)
					Exit Sub
				End If

				strPic = Ty("Möchten Sie die Bilddatei '~1' wirklich löschen?§03762§")
				' DefaultButton3 makes Cancel the default button, so pressing Enter on the prompt
				' deletes nothing.
				If MsgBoxNormal(Tx(strPic, {lstTutPic.Text}), MsgBoxStyle.DefaultButton3 + MsgBoxStyle.YesNoCancel, Ty("Warnung§03763§")) = MsgBoxResult.Yes Then
					SecureKill(strPathFTut)
					TutPicRefresh()
				End If

			End If

		Catch excError
			ErrorMsg(genuErrorLevel.High, excError, strPathFTut, "")
		End Try

	End Sub
	
	Private Sub optVARIOUS_CheckedChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles optSelectionNew.CheckedChanged, optSelectionAll.CheckedChanged, optSelectionOld.CheckedChanged
		If Not mblnInitializeDone Then Exit Sub
		If mblnChangingOpt Then Exit Sub
		' Only the button that becomes checked triggers the update, so one switch refreshes once
		' instead of twice.
		If DirectCast(eventSender, RadioButton).Checked Then
			Call ShowSelectionLabel()
			Call Estimate()
			Call FillLstRepetition()
		End If
	End Sub
	
	Private Sub tabTutor_SelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles tabTutor.SelectedIndexChanged
		If Not mblnInitializeDone Then Exit Sub
		If tabTutor.SelectedTab Is tpgTutPic Then
			If lstTutPic.SelectedIndex >= 0 Then
				Call lstTutPic_SelectedIndexChanged(lstTutPic, New System.EventArgs())
			End If
		End If
	End Sub
	
	Private Sub txtAccept_TextChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles txtAccept.TextChanged
		' Skipped while mblnChangingTxtStrict is set, so writing the strictness values into the
		' text boxes does not re-match the combo.
		If Not mblnInitializeDone Or mblnChangingTxtStrict Then Exit Sub
		Call SetCboStrict()
	End Sub
	
	
	''' <summary>
	''' Refuse limits change both the estimate and which strictness preset matches.
	''' </summary>
	Private Sub txtRefuseMax_TextChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles txtRefuseMax.TextChanged
		If Not mblnInitializeDone Or mblnChangingTxtStrict Then Exit Sub
		Call Estimate()
		Call SetCboStrict()
	End Sub
	
	Private Sub txtRefuseMin_TextChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles txtRefuseMin.TextChanged
		If Not mblnInitializeDone Or mblnChangingTxtStrict Then Exit Sub
		Call Estimate()
		Call SetCboStrict()
	End Sub
	
	
	''' <summary>
	''' Finds the first preset whose accept value and first-level refuse minimum and maximum equal
	''' the text boxes. Presets start at 1, so a match on mStrict(3) selects index 2. With no match,
	''' -1 clears the combo's selection.
	''' </summary>
	Private Sub SetCboStrict()
		
		Dim i As Integer
		Dim intListIndex As Integer
		Dim shoAccept As Short
		Dim intRefuseMin As Integer
		Dim intRefuseMax As Integer
		
		Dim objTutorStrict As clsTutorStrict
		
		intListIndex = -1
		
		shoAccept = mTxtAccept.ToSho
		intRefuseMin = mTxtRefuseMin.ToInt
		intRefuseMax = mTxtRefuseMax.ToInt
		
		For i = 1 To clsTutor.mintNStrict
			objTutorStrict = clsTutor.mStrict(i)
			If objTutorStrict.mshoAccept = shoAccept And objTutorStrict.mintRefuseMin(1) = intRefuseMin And objTutorStrict.mintRefuseMax(1) = intRefuseMax Then
				intListIndex = i - 1
				Exit For
			End If
		Next i
		
		' The flag marks the combo change as one made by code rather than by the user.
		mblnChangingCboStrict = True
		Call SetCbo(CType(cboStrict, System.Windows.Forms.ComboBox), intListIndex)
		mblnChangingCboStrict = False
		
	End Sub
	
	
	''' <summary>
	''' The estimate is always updated; the combo is kept in step only in the VocsPerDay model.
	''' Example: typing 20 when mintUnitSize(4) is 20 selects index 3, and a value not in the table
	''' clears the selection. The flag stops cboTutUnitSize_SelectedIndexChanged from writing back.
	''' </summary>
	Private Sub txtVocsPerDay_TextChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles txtVocsPerDay.TextChanged
		If Not mblnInitializeDone Then Exit Sub
		Call Estimate()
		If meintCall_Model <> clsTutorial.menuModel.VocsPerDay Then Exit Sub

		Dim i As Integer
		Dim intListIndex As Integer
		Dim intUnitSize As Integer

		intListIndex = -1
		intUnitSize = mTxtVocsPerDay.ToInt
		For i = 1 To clsTutor.mintNUnitSize
			If clsTutor.mintUnitSize(i) = intUnitSize Then
				intListIndex = i - 1
				Exit For
			End If
		Next i

		mblnChangingCboVocsPerDay = True
		Call SetCbo(CType(cboVocsPerDay, System.Windows.Forms.ComboBox), intListIndex)
		mblnChangingCboVocsPerDay = False

	End Sub
	
	
	Private Sub txtVocsPerDay_KeyDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtVocsPerDay.KeyDown
		If meintCall_Model <> clsTutorial.menuModel.VocsPerDay Then Exit Sub
		' When KeyDownChange reports a change, a KeyPress with Chr(0) is raised on the text box.
		If mTxtVocsPerDay.KeyDownChange(eventSender, eventArgs) Then txtVocsPerDay_KeyPress(txtVocsPerDay, New System.Windows.Forms.KeyPressEventArgs(Chr(0)))
		
	End Sub
	
	Private Sub txtVocsPerDay_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtVocsPerDay.KeyPress
		If meintCall_Model <> clsTutorial.menuModel.VocsPerDay Then Exit Sub
	End Sub
	
	Private Sub txtNewVocsPerDayMINMAX_TextChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles txtNewVocsPerDayMax.TextChanged, txtNewVocsPerDayMin.TextChanged
		If Not mblnInitializeDone Then Exit Sub
		Call Estimate()
	End Sub
	
	''' <summary>
	''' Window options are written to the form and read back for the current model; OptionsGet also
	''' passes whether the tutorial is new.
	''' </summary>
	Private Sub OptionsSet()
		gWinOpt.SetToFrm(Me, meintCall_Model)
	End Sub
	Private Sub OptionsGet()
		gWinOpt.GetFromFrm(Me, meintCall_Model, mblnCall_NewTut)
	End Sub

	Private Sub SetLevel()

	End Sub

	
	''' <summary>
	''' Cuts the Tutor_ file-name prefix off by its length without checking that it is there, drops
	''' the text from the last dot on, and puts the location prefix in front. Example: the prefix
	''' followed by "dog.png" becomes the location prefix plus "dog".
	''' </summary>
	Private Function FileCaptOfTutOwn(ByVal vstrFName As String, ByVal veintLocation As clsFile.menuLocation) As String
		
		'   Return the displayed information of a File with Name vstrFName and Location veintLocation
		'   _________________________________________________________________________________________
		
		Dim strFileCapt As String
		Dim intStart As Integer
		
		strFileCapt = Mid(vstrFName, Len(clsFile.FileName(genuVersion.V5, clsFile.menuType.Tutor_)) + 1)
		
		intStart = InStrRev(strFileCapt, ".")
		If intStart > 0 Then strFileCapt = VB.Left(strFileCapt, intStart - 1)
		
		FileCaptOfTutOwn = clsFile.Prefix(veintLocation) & strFileCapt
		
	End Function
	
	''' <summary>
	''' First checks whether the installed merge file exists and whether own picture files exist in
	''' the common folder or, failing that, in the personal folder.
	''' </summary>
	Private Sub TutPicRefresh()
		
		'   Refresh the display of the three lists about the picture of the Tutor
		'   _____________________________________________________________________
		
		Dim blnMergeTutPicFilesOK As Boolean
		Dim blnChosenTutPicFilesOK As Boolean
		Dim intPos As Integer
		Dim l1 As Integer
		Dim l2 As Integer
		Dim l3 As Integer
		Dim strPicCaption As String
		Dim strCaptList As String
		Dim strCaptChosen As String
		Dim strName As String
		Dim strNameChosen As String = ""
		Dim strTutPicChosen As String = ""
		Dim astrFiles() As String
		Dim enuLocation As clsFile.menuLocation
		Dim strFile As String
		Dim objFile As clsFile
		
		
		objFile = gInstallInfo.File(clsFile.menuLocation.Installed, clsFile.menuType.Merge_Tut, Nothing, False)
		blnMergeTutPicFilesOK = objFile.Exists
		
		objFile = gInstallInfo.File(clsFile.menuLocation.Common, clsFile.menuType.Tutor_, Nothing, False)
		blnChosenTutPicFilesOK = FileExists(objFile.PathFile & "*.*")
		If Not blnChosenTutPicFilesOK Then
			objFile = gInstallInfo.File(clsFile.menuLocation.Personal, clsFile.menuType.Tutor_, gUser, False)
			blnChosenTutPicFilesOK = FileExists(objFile.PathFile & "*.*")
		End If
		objFile = Nothing
		
		' With no pictures at all, the picture controls are hidden, the import button moves up
		' under the label, and the chosen picture is cleared.
		If Not (blnMergeTutPicFilesOK Or blnChosenTutPicFilesOK) Then
			lblTutPic.Text = Ty("Bitte bestimmen Sie den Charakter Ihres Tutors:§03764§")
			cboTutPic.Visible = False
			cboTutPic.Items.Clear()
			lstTutPic.Visible = False
			lstTutPic.Items.Clear()
			picTutPic.Visible = False
			cmdTutOwnPic.Top = lblTutPic.Top + Pix(24)
			lstTrait.Top = cmdTutOwnPic.Bottom + Pix(8)
			lstTrait.Height = cmdRandomTrait.Top - lstTrait.Top - Pix(4)
			mTutorialTemp.TutPic = ""
		Else
			lblTutPic.Text = Ty("Bitte geben Sie Ihrem T&utor ein Gesicht und bestimmen Sie seinen Charakter:§03765§")
			cboTutPic.Visible = True
			lstTutPic.Visible = True
			picTutPic.Visible = True
			cmdTutOwnPic.Top = lstTutPic.Bottom + Pix(8)
			lstTrait.Top = cmdTutOwnPic.Bottom + Pix(8)
			lstTrait.Height = cmdRandomTrait.Top - lstTrait.Top - Pix(4)
			' A new tutorial starts without a picture. Otherwise the stored name is lowercased so
			' it can be compared with lowercased file names and captions.
			If mblnCall_NewTut Then
				mTutorialTemp.TutPic = ""
				strTutPicChosen = ""
			Else
				strTutPicChosen = LCase(mTutorialTemp.TutPic)
			End If

			cboTutPic.Items.Clear()
			' strCaptList is a lowercased "/"-delimited set used to add each category only once.
			' Captions must read "category: name"; a caption with no ": " or nothing before it is
			' skipped.
			strCaptList = "/"
			strCaptChosen = ""
			If blnMergeTutPicFilesOK Then
				For l3 = 1 To gPicColls.mPicCollTut.FileCount
					strPicCaption = gPicColls.mPicCollTut.mFile(l3).mstrComment
					If Not String.IsNullOrEmpty(strPicCaption) Then
						intPos = InStr(strPicCaption, ": ")
						If intPos > 1 Then
							' When this entry is the stored picture, its category and name are
							' remembered in lowercase for reselection below.
							If strTutPicChosen = LCase(gPicColls.mPicCollTut.mFile(l3).mstrFileName) Then
								strCaptChosen = LCase(VB.Left(strPicCaption, intPos - 1))
								strNameChosen = LCase(Mid(strPicCaption, intPos + Len(": ")))
							End If
							strPicCaption = VB.Left(strPicCaption, intPos - 1)
							If InStr(strCaptList, "/" & LCase(strPicCaption) & "/") = 0 Then
								cboTutPic.Items.Add((strPicCaption))
								strCaptList = strCaptList & LCase(strPicCaption) & "/"
							End If
						End If
					End If
				Next l3
			End If

			' All own pictures share the single category mstrTutOwnPic. Files from location values
			' 1 and 2 are compared as "$" plus the lowercased caption against the stored picture.
			If blnChosenTutPicFilesOK Then
				strFile = ""
				cboTutPic.Items.Add((mstrTutOwnPic))
				strCaptList = strCaptList & mstrTutOwnPic & "/"
				For l1 = 1 To 2
					enuLocation = CType(l1, clsFile.menuLocation)
					objFile = gInstallInfo.File(enuLocation, clsFile.menuType.Tutor_, gUser, False)
					astrFiles = SecureGetFiles(objFile.Path, objFile.File & "*.*")
					If Not astrFiles Is Nothing Then
						For Each strFile In astrFiles
							strName = FileCaptOfTutOwn(FileOf(strFile), enuLocation)
							If strTutPicChosen = "$" & LCase(strName) Then
								strCaptChosen = LCase(mstrTutOwnPic)
								strNameChosen = LCase(strName)
							End If
						Next
					End If
				Next l1

			End If

			lstTutPic.Items.Clear()
			' The category combo is first cleared to -1, then set to the remembered category, or
			' to the first one if none was remembered.
			If cboTutPic.Items.Count > 0 Then
				SetCbo(CType(cboTutPic, System.Windows.Forms.ComboBox), -1)
				If strCaptChosen = "" Then
					SetCbo(CType(cboTutPic, System.Windows.Forms.ComboBox), 0)
				Else
					For l2 = 0 To cboTutPic.Items.Count - 1
						If LCase(ObjStr(cboTutPic.Items(l2), "", "")) = strCaptChosen Then
							Call SetCbo(CType(cboTutPic, System.Windows.Forms.ComboBox), l2)
							Exit For
						End If
					Next l2
					' The picture name is looked up in lstTutPic only if a category ended up
					' selected.
					If cboTutPic.SelectedIndex >= 0 Then
						For l2 = 0 To lstTutPic.Items.Count - 1
							If LCase(ObjStr(lstTutPic.Items(l2), "", "")) = strNameChosen Then
								Call SetLst((lstTutPic), l2)
								Exit For
							End If
						Next l2
					End If
				End If
			End If

		End If 'fMergeTutPicFilesOK|fChosenTutPicFilesOK

	End Sub

End Class
