' Holds the main frame's menu click handlers: importing a file into the personal or common
' vocabulary folders, opening the edit, media, style and output forms, starting or continuing
' tutorials and units, and saving everything before the program ends. Most handlers act on the
' active file mAct and finish by calling ShowMenu or SetMenuStep, which clamp the shared menu step
' mshoMenuStep. Editing handlers request write access on mAct.mVF before opening their form, and
' the media handler returns to read access afterwards. The blink timer reads the tutor's blink
' list on each tick and marks entries in mFileDir.
Option Explicit On
Option Strict On

Partial Friend Class frmFrame
	Inherits System.Windows.Forms.Form
	
	Friend Sub mmuAdopt_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mmuAdopt.Click
		' Static, so it keeps its value between clicks; the open dialog then starts in the folder
		' of the last successful import.
		Static strFolderDialoge As String
		Dim menuLocation As clsFile.menuLocation
		Dim strFolder As String = ""
		Try
			
			' An open file must be closed first; if the user does not answer Yes, the import ends
			' here.
			If FileWasClosed() = False Then Exit Sub
			
			' Falls back to the first three characters of the local program path, e.g. "C:\" for
			' "C:\Prog\App\".
			Dim strVFDir As String = Microsoft.VisualBasic.Left(gInstallInfo.AppPathLocal, 3)
			' The remembered folder is used only while it still exists.
			If Not String.IsNullOrEmpty(strFolderDialoge) AndAlso PathExists(strFolderDialoge) Then strVFDir = strFolderDialoge
			With dlgOpen
				.DefaultExt = gstrSUFFIX_VT(genuVersion.V5)
				.Title = Tx(Ty("V+datei aus Version ~1 importieren§07093§"), clsInstallInfo.VersionString(40050, clsInstallInfo.menuVersionFormat.Version, 1))
				.FileName = ""
				.Filter = Tx("~1 (*~2)|*~2|~3 (*.*)|*.*", Ty("V+dateien {{anzeigen}}§01841§"), gstrSUFFIX_VT(genuVersion.V5), Ty("Alle Dateien {{anzeigen}}§01842§"))
				.FilterIndex = 0
				.InitialDirectory = strVFDir
			End With
			
			Dim strPathOrigFile As String
			If dlgOpen.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
				' ShowMenu(1, 4) clamps the current menu step into 1..4, so cancelling leaves the
				' menu where it was whenever possible.
				ShowMenu(1, 4)
				Exit Sub
			Else
				strPathOrigFile = dlgOpen.FileName
				' The chosen path is split into strVFDir and strFolder, which are later joined by
				' plain concatenation at the existence check.
				SplitPathFile(strPathOrigFile, strVFDir, strFolder)
			End If
			
			' An empty base name ends the import. Otherwise the name, with the current suffix
			' applied, must exist in the chosen folder, or the suffix rule is shown.
			If NoSuffixVTCur(strFolder) = "" Then
				ShowMenu(1, 4)
				Exit Sub
			ElseIf FileExists(strVFDir & WithSuffixVTCur(strFolder)) = False Then
				MsgBoxWithProgramTitle(Tx(Ty("V+dateien müssen die Endung ~1 haben!§01843§"), gstrSUFFIX_VT(genuVersion.V5)), MsgBoxStyle.OkOnly)
				ShowMenu(1, 4)
				Exit Sub
			End If
			' From here strFolder is the bare name, used both for building paths and in the
			' success message.
			strFolder = NoSuffix(strFolder, gstrSUFFIX_VT(genuVersion.V5), False)
			
			' The folder is remembered only once the file has passed the checks.
			strFolderDialoge = strVFDir
			Dim strSOrder As String
			Dim objVF_Common As clsVF = Nothing
			Try
				objVF_Common = New clsVF
				' Only the file's folder caption is used: it names the subfolder (strSOrder) that
				' receives the copy.
				objVF_Common.PeekProp(genuVersion.V5, PathAndFile(strVFDir, strFolder & gstrSUFFIX_VT(genuVersion.V5)))
				strSOrder = objVF_Common.Folder.Caption
			Catch exc As Exception
				MsgBoxWithProgramTitle(Ty("Fehler{{error}} beim Öffnen der Datei!§01844§"), MsgBoxStyle.OkOnly)
				ShowMenu(1, 4)
				Exit Sub
			Finally
				If objVF_Common IsNot Nothing Then
					objVF_Common.Clear()
					objVF_Common.Dispose()
				End If
			End Try
			
			' Installationsverzeichnis der V+datei im Common-Ordner feststellen
			
			Select Case frmSaveAs.CallShow(mAct, True)
				' The save dialog picks the personal or common location. Cancel ends the import
				' with nothing copied, and any other result goes to UnexpectedCase.
				Case frmSaveAs.menuResult.Cancel : Exit Sub
				Case frmSaveAs.menuResult.LocationPersonal : menuLocation = clsFile.menuLocation.Personal
				Case frmSaveAs.menuResult.LocationCommon : menuLocation = clsFile.menuLocation.Common
				Case Else : UnexpectedCase("")
			End Select
			
			' Kopieren in persönlichen Installationsordner
			Dim strPathCopyDir As String = PathAndPath(gInstallInfo.Path(menuLocation, clsFile.menuFolder.Voc, gUser), strSOrder)
			
			' Adds the trailing separator before the directory is shown in the message and used as
			' the dialog start folder.
			AddDirSep(strPathCopyDir)
			
			Dim strFolderCopy As String = NoSuffixVTCur(strFolder)
			' The same name may already have been imported into this installation. The user then
			' picks a new name and folder, and both strPathCopyDir and strSOrder are taken from
			' that choice.
			If FileExists(strPathCopyDir, WithSuffixVTCur(strFolderCopy)) Then
				' Jeder User kann in der gleichen Hauptinstallation bereits die gleiche Datei kopiert haben.
				Dim strMsg As String = Tx(Ty("Im Verzeichnis ~1 befindet sich bereits eine V+datei mit dem Namen '~2'.§01845§"), strPathCopyDir, WithSuffixVTCur(strFolderCopy)) & " "
				strMsg &= Ty("Bitte geben Sie der Datei, die Sie importieren möchten, einen anderen Namen.§01846§")
				MsgBoxNormal(strMsg, MsgBoxStyle.Exclamation, Ty("V+datei aus Version 3 importieren§01847§"))
				
				With dlgSave
					.DefaultExt = gstrSUFFIX_VT(genuVersion.V5)
					.Title = Ty("Neuer Name der Datei§01848§")
					.FileName = NoSuffixVTCur(strFolderCopy)
					.Filter = Tx("~1 (*~2)|*~2|~3 (*.*)|*.*", Ty("V+dateien {{anzeigen}}§01849§"), gstrSUFFIX_VT(genuVersion.V5), Ty("Alle Dateien {{anzeigen}}§01850§"))
					.FilterIndex = 0
					.InitialDirectory = strPathCopyDir
				End With
				' Cancelling the rename ends the import before anything is copied.
				If dlgSave.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
				Dim strPathAndTargetFile As String = dlgSave.FileName
				SplitPathFile(strPathAndTargetFile, strPathCopyDir, strFolderCopy)
				If NoSuffixVTCur(strFolderCopy) = "" Then Exit Sub
				strFolderCopy = NoSuffixVTCur(strFolderCopy)
				' The subfolder for the later messages and for mstrFolder follows the chosen
				' directory, not the file's caption.
				strSOrder = FolderOfPath(strPathCopyDir)
			End If
			
			MousePointerHourglass()
			
			' The target subfolder may not exist yet, so the tree is created before copying.
			CreateDirTree(strPathCopyDir, False)
			Dim strPathCopy As String = PathAndFile(strPathCopyDir, WithSuffixVTCur(strFolderCopy))
			' A negative result means the copy failed; only the menu is reset then.
			Dim shoResult As Short = CShort(SecureFileCopy(strVFDir & WithSuffixVTCur(strFolder), strPathCopy))
			
			If shoResult < 0 Then
				ShowMenu(1, 4)
			Else
				' The copy is loaded, its entry count recalculated and saved again at the chosen
				' location, so the imported file is rewritten in place.
				Dim objVF_Cur As New clsVF
				Try
					' A load failure jumps to the outer Catch, which resets the menu and reports the error.
					If objVF_Cur.LoadFile(strPathCopy, True, False, gUser) <> genuVFOpenError.None Then
						Throw New ApplicationException()
					End If
					objVF_Cur.CalcNVoc()
					objVF_Cur.SaveFile(menuLocation, strPathCopy, gUser, False, False)
				Finally
					objVF_Cur.Clear()
					objVF_Cur.Dispose()
				End Try
				gUser.LoadLastAdd(menuLocation, strSOrder, strFolderCopy)
				MousePointerDefault()
				' The message names the original file even when a new name was chosen for the
				' copy.
				MsgBoxNormal(Tx(Ty("Die Datei '~1' wurde erfolgreich in den S+ordner '~2' kopiert.§01851§"), strFolder, strSOrder), MsgBoxStyle.OkOnly, Ty("V+datei aus Version 3 importieren§01852§"))
				
				' Zuletzt geladene Datei eintragen
				mstrFolder = strSOrder
				
				' Dateiliste neu einlesen
				InvalidateFileList()
				
				' After the list is marked for rereading, the menu moves to step 2.
				SetMenuStep(True, 2, False)
				
			End If
			
		Catch exc As Exception
			' Catches every failure above, including a failed load, and resets the pointer because
			' the hourglass may still be set.
			MousePointerDefault()
			ErrorMsg(genuErrorLevel.Medium, exc, "", "")
			ShowMenu(1, 4)
			
		End Try
	End Sub
	
	Friend Sub mmuEditVoc_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mmuEditVoc.Click
		' The Boolean result of CallDBEdit is not used here.
		CallDBEdit(True)
	End Sub
	
	''' <summary>
	''' Returns True only when the edit form was shown. Every early exit returns the default False.
	''' The order is: the optional warning with a chance to cancel, an optional wiki refresh, write
	''' access, then the form.
	''' </summary>
	Private Function CallDBEdit(ByVal vblnClickedByUser As Boolean) As Boolean
		If mAct Is Nothing Then Exit Function
		If gShow.DBEdit = False Then Exit Function
		
		' Hinweis zeigen, wenn man VF nachträglich kopiert hat, um sie anzupassen, damit Daten nicht verloren gehen
		If mAct.mVF.mblnShowEditMessage AndAlso Not String.IsNullOrEmpty(mAct.mVF.mstrEditMessage) AndAlso _
		MsgBoxWithProgramTitle(mAct.mVF.mstrEditMessage, MsgBoxStyle.OkCancel Or MsgBoxStyle.DefaultButton2) = MsgBoxResult.Cancel Then Exit Function
		
		' Records that the file was reloaded by the wiki refresh, so that a later failure to get
		' write access can reopen it.
		Dim blnDownloadWiki As Boolean = False
		If mAct.mVF.IsWikiFile And gShow.WikiDownload Then
			' Only FileRefreshed reloads the file; every other result just repaints the frame.
			Select Case frmWikiDownload.CallShow(mAct, False, False)
				Case clsWikiDownload.menuResult.FileRefreshed
					blnDownloadWiki = True
					Me.Refresh()
					mAct.Reload(False, gWinOpt, True)
				Case Else
					Me.Refresh()
			End Select
		End If
		
		' Without write access the edit form is not opened. After a wiki reload started by the
		' user, the file is reopened first.
		If mAct.mVF.SetWriteAccess(mAct.meintLocation, mAct.PathFile, False) <> genuVFOpenError.None Then
			If blnDownloadWiki And vblnClickedByUser Then ReOpenAct()
			Exit Function
		End If
		
		MousePointerHourglass()
		' The pointer is left as hourglass when the form is called.
		modForms.frmDBEdit.CallShow(mAct)
		Return True
	End Function
	
	Friend Sub mmuEditMedia_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mmuEditMedia.Click
		Dim uError As genuVFOpenError
		
		If mAct Is Nothing Then Exit Sub
		Dim objSelection As New clsSelection
		Dim intIndex As Integer
		
		objSelection.GetFromVF(mAct.mVF)
		' An empty file cannot be edited here. The selection is disposed on each exit path.
		If objSelection.IsEmpty Then
			MsgBoxWithProgramTitle(Ty("Diese Funktion kann erst ausgeführt werden, wenn die V+datei mindestens einen V+eintrag enthält!§08293§"), MsgBoxStyle.OkOnly)
			objSelection.Dispose()
			Exit Sub
		ElseIf mAct.mVF.SetWriteAccess(mAct.meintLocation, mAct.PathFile, False) <> genuVFOpenError.None Then
			objSelection.Dispose()
			Exit Sub
		End If
		
		MousePointerHourglass()
		
		' Eintragen der Autoren
		mAct.mVF.CalcVocIDMax()
		' An author table is created only when the file asks for authors to be entered.
		If mAct.mVF.mblnEnterAuthor Then
			mAct.mVF.CreateTableAuthor(gUser.mstrName, gUser.Shortcut, mAct.mOpt)
		End If
		
		' Audio and video are stopped before the media form opens and again after it closes, so no
		' playback runs across the form.
		clsMedia.StopAudio()
		clsMedia.StopVideo()
		
		' Editing starts at the last edited entry if it is still in the selection. Otherwise it
		' starts at 1; for example, id 57 not being found gives -1 and then 1.
		intIndex = 1
		If Not mAct.mOpt Is Nothing Then
			If mAct.mOpt.mintEditLastVocId > 0 Then
				intIndex = objSelection.IndexOfVocID(mAct.mOpt.mintEditLastVocId)
				If intIndex < 0 Then intIndex = 1
			End If
		End If
		
		frmMedia.CallShow(mAct, objSelection, intIndex, 1, Nothing, genuMT.Aud)
		objSelection.Dispose()
		clsMedia.StopAudio()
		clsMedia.StopVideo()
		mAct.SaveVFOpt(False, True)
		' Write access was granted above, so a missing write access here counts as an unexpected
		' case.
		If mAct.mVF.HasWriteAccess Then
			mAct.SaveVF(False)
		Else
			UnexpectedCase("")
		End If
		' Returning to read access decides the menu: success allows step 3 only, failure limits it
		' to steps 1..2.
		uError = mAct.mVF.SetReadAccess
		
		If uError = genuVFOpenError.None Then
			gfrmFrame.ShowMenu(3, 3)
		Else
			gfrmFrame.ShowMenu(1, 2)
		End If
	End Sub
	
	Friend Sub mmuExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mmuExit.Click
		' End terminates the program without running form closing events, so everything to keep
		' must be saved before.
		ExitSave()
		' Owned forms are disposed before End, because End skips the form's own closing.
		clsMonoProblem.FRM_DisposeOwnedForms(Me)
		End
	End Sub
	
	''' <summary>
	''' What the exit keeps and releases before End. All errors are swallowed so that End is
	''' always reached.
	''' </summary>
	Friend Sub ExitSave()
		Try
			
			' The file is saved only with write access, after its entry count is recalculated.
			' Options are saved and disposed in either case.
			If Not mAct Is Nothing Then
				' Voc save
				If mAct.mVF.HasWriteAccess Then
					mAct.mVF.CalcNVoc()
					mAct.SaveVF(False)
				End If
				SaveVFOptAndDispose()
			End If
			
			' The user is saved and logged out only when a shortcut is set. The logout time is set
			' before SaveUser so that it is stored.
			If Not gUser Is Nothing AndAlso Not String.IsNullOrEmpty(gUser.Shortcut) Then
				gUser.mdtmLastLogout = Now
				SaveUser(gUser)
				gLicence.LogoutAll(gUser.mintID)
			End If
			
			gMusic.Play(clsMusic.menuEvent.Logout, gOptionsOpt, gUser, genuTT.None)
			clsMedia.StopAudio()
			clsMedia.StopVideo()
			gMusic.Play(clsMusic.menuEvent.Logout, gOptionsOpt, gUser, genuTT.None)
			gMediaCollManager.CloseAll()
			gMediaCollManagerMusic.CloseAll()
		
			' Temporary files of the user and of the installation are removed before the
			' deinitialisation call.
			If Not gUser Is Nothing Then gUser.KillTempFiles()
			gInstallInfo.KillTempFiles()
			gHAPI.Deinit()
			
		Catch exc As Exception
			
		End Try
	End Sub
	
	Friend Sub mmuFileInfo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mmuEditFileInfo.Click
		MousePointerHourglass()
		frmFileInfo.CallShowExistingFile(mAct, True)
	End Sub
	
	Friend Sub mmuFileNew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mmuFileNew.Click
		' Closes the current file through its click handler, then opens the new-file form for the
		' common location in the current folder.
		mmuClose_Click(mmuClose, New EventArgs)
		frmFileInfo.CallShowNewFile(clsFile.menuLocation.Common, mstrFolder, True, True)
	End Sub
	
	Friend Sub mmuFontPref_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mmuEditStyle.Click
		Dim blnStyleCollAvailable As Boolean
		
		' Tells the style form whether a user style collection exists; the collection is passed in
		' either case.
		blnStyleCollAvailable = (mAct.mVF.StysUser IsNot Nothing)
		
		frmStyle.CallShow(mAct, mAct.mVF.StysCommon, mAct.mVF.StysUser, blnStyleCollAvailable)
		
		ShowMenu(1, 4)
		
	End Sub
	
	Friend Sub mmuLearn_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mmuSettingsSysLearn.Click
		' The systems form is opened only when it is not already visible.
		If Not frmSys.Visible Then frmSys.CallShow(True, clsSystems.menuType.Learn)
	End Sub
	
	Friend Sub mmuLoad_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mmuLoad.Click
		
	End Sub
	
	Friend Sub mmuOptions_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mmuSettingsOptions.Click
		frmOptions.CallShow(True)
	End Sub
	
	Friend Sub mmuOutput_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mmuSettingsOutput.Click
		
	End Sub
	
	Friend Sub mmuPrintCards_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mmuPrintCards.Click
		ShowOutputFrame(clsTaskOutput.menuType.PrintCard)
	End Sub
	
	Friend Sub mmuPrintList_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mmuPrintList.Click
		ShowOutputFrame(clsTaskOutput.menuType.PrintList)
	End Sub
	
	Friend Sub mmuSmartAudio_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mmuSmartAudio.Click
		ShowOutputFrame(clsTaskOutput.menuType.SmartAudio)
	End Sub
	
	Friend Sub mmuSmartMobile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mmuSmartMobile.Click
		ShowOutputFrame(clsTaskOutput.menuType.SmartMobile)
	End Sub
	
	Friend Sub mmuImportTextFile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mmuImportTextFile.Click
		
		' Sets the import flag before the shared text file frame opens; the export handler sets it
		' False.
		gNotify.TextFile_mblnImport = True
		ShowOutputFrame(clsTaskOutput.menuType.ImportTextFile)
		' And evaluates all three operands, so mAct and mAct.mOpt must both be set. Steps 1..2 are
		' used only when no tutorial is active, no normal filter is shown and the file still has
		' no entries.
		If Not mAct.mOpt.mblnTutActive And Not gShow.FilterNormal And mAct.mVF.mintNVoc = 0 Then
			ShowMenu(1, 2)
		Else
			ShowMenu(3, 3)
		End If
	End Sub
	
	Private Sub mmuCompileMedia_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mmuCompileMedia.Click
		ShowOutputFrame(clsTaskOutput.menuType.CompileMedia)
	End Sub
	
	Friend Sub mmuExportTextFile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mmuExportTextFile.Click
		gNotify.TextFile_mblnImport = False
		ShowOutputFrame(clsTaskOutput.menuType.ExportTextFile)
	End Sub
	
	Friend Sub mmuExportVF_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mmuExportVF.Click
		ShowOutputFrame(clsTaskOutput.menuType.ExportDB)
	End Sub
	
	Friend Sub mmuUserHallOfFame_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mmuUserHallOfFame.Click
		frmHallOfFame.CallShow()
	End Sub
	
	Friend Sub mmuInfoSoftware_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mmuInfoSoftware.Click
		
		SuperPause()
		
		frmPrgInfo.CallShow()
	End Sub
	
	Friend Sub mmuInfoFontMap_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mmuInfoFontMap_1.Click
		SuperPause()
		' Maps the clicked menu item's name to the index passed to the font map.
		Dim shoIndex As Short = IndexOfName(CType(eventSender, System.Windows.Forms.ToolStripMenuItem).Name)
		gFontMap.Show(shoIndex, frmMedShow, gUser)
		mblnShowingFontMap = True
	End Sub
	
	Friend Sub mmuUserInfo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mmuUserInfo.Click
		
		' The user is saved before the info form is shown.
		SaveUser(gUser)
		
		frmInfoUser.CallShow()
	End Sub
	
	Friend Sub mmuTemplates_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mmuSettingsTemplates.Click
	End Sub
	
	Friend Sub mmuTutNew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mmuTutNew.Click
		' Needs a loaded file with at least one entry before a tutorial can start.
		If NoFileOrVocs() Then Exit Sub
		If mAct.mVF.mintNVoc >= 1 Then
			StartNewTut()
		Else
			MsgBoxWithProgramTitle(Ty("Zu wenige V+einträge für ein Tutorium!§01853§") & vbNewLine & vbNewLine & Ty("Bitte laden Sie zuerst eine V+datei.§01854§"), MsgBoxStyle.OkOnly)
		End If
	End Sub
	
	''' <summary>
	''' Refuses to start when a tutorial is already active. It offers a model choice only in the
	''' complex start mode, builds the selection, then opens the start form that matches the mode.
	''' </summary>
	Private Sub StartNewTut()
		Try
			
			If mAct.mOpt.mblnTutActive Then
				Dim strErrorMessage As String = Ty("Sie haben bereits ein Tutorium zu dieser V+datei laufen, das Sie mit der Funktion 'Trainieren / Tutorium fortsetzen' fortsetzen können.§01855§") & " "
				strErrorMessage = strErrorMessage & Ty("Ein weiteres Tutorium können Sie nur unter einem anderen Anwendernamen beginnen!§01856§")
				MsgBoxWithProgramTitle(strErrorMessage, MsgBoxStyle.OkOnly)
				Exit Sub
			End If
			
			MousePointerHourglass()
			
			' Auswahl eines Modells
			Dim resModel As clsTutModelResult = Nothing
			' resModel is set only under this flag and read at the second use only under the same
			' flag.
			If gShow.TutStartComplex Then
				resModel = frmTutModel.CallShow(False, clsTutorial.menuModel.EndDate)
				If resModel.mblnCancel Then Exit Sub
			End If
			
			' Auswahl der V+einträge
			Dim objSelection As New clsSelection
			' With the normal filter shown, the filter form builds the selection. Otherwise the
			' whole file is taken and written back to the filter.
			If gShow.FilterNormal Then
				modForms.frmFilterNormal(True).MakeSelection(False)
				objSelection.GetFromFilter(mAct.mVF, mAct, False)
			Else
				objSelection.GetFromVF(mAct.mVF)
				objSelection.SetToFilter(mAct, False)
			End If
			
			If gShow.TutStartComplex Then
				frmTutStart.CallShow(mAct, True, objSelection, resModel.meintSelectedModel)
				
			ElseIf gShow.TutStartSimple Then
				frmTutStartSimple.CallShow(mAct, True, objSelection, clsTutorial.menuModel.EndDate)
				
			Else
				UnexpectedCase("")
			End If
			
		Catch exc As Exception
			ErrorMsg(genuErrorLevel.High, exc, "", "")
		End Try
	End Sub
	
	Friend Sub mmuTutorials_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mmuSettingsSysTut.Click
		If Not frmSys.Visible Then frmSys.CallShow(True, clsSystems.menuType.Tut)
	End Sub
	
	' Click of Unit Menu
	Friend Sub mmuTutUnit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mmuTutUnit.Click
		Try
			If NoFileOrVocs() Then Exit Sub
			' Without an active tutorial, this jumps straight to the Catch, which reports the
			' error and sets menu step 3.
			If Not mAct.mOpt.mblnTutActive Then Throw New ApplicationException()
			
			' Tutorial (inkl. Lernmodell) in klsAct wurde schon im TutCont geladen, aber Ergebnisse werden jetzt geladen
			mAct.mTutorial = New clsTutorial(mAct, clsTutor.mintNTrait, Nothing)
			mAct.LoadTutResultsAndTutorial()
			
			Dim strTrainDir As String = gUser.mstrPathTrain
			Dim strTrainFile As String = mAct.mVF.mstrTrainFile & gstrSUFFIX_TV(genuVersion.V5)
			' An existing training file means an interrupted unit, which is continued. Otherwise
			' the next unit is started in the unit form.
			If FileExists(strTrainDir, strTrainFile) Then
				ContUnitStart(strTrainDir, strTrainFile, True)
			Else
				MousePointerHourglass()
				gNotify.TutUnit_mblnNextUnit = True
				' An already active unit form is reused instead of being shown again.
				If ActiveChildForm() = genuForm.TutUnit Then
					modForms.frmTutUnit.ActivateForm(mAct)
				Else
					modForms.frmTutUnit.CallShow(mAct)
				End If
				MenuEnable()  ' Da TutCont nicht aufgerufen wird, muss man vorsichtshalber alle Menüs aktivieren, da ansonsten die Register auf Rot stehen bleiben und keiner klicken kann.
			End If
			
		Catch exc As Exception
			MousePointerDefault()
			ErrorMsg(genuErrorLevel.Medium, exc, "", "")
			SetMenuStep(False, 3, False)
		End Try
	End Sub
	
	Friend Sub mmuUnitContinue_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mmuUnitContinue.Click
		Dim strTrainDir As String = gUser.mstrPathTrain
		' Looks for unit files named after the training file, e.g. "name_*" plus the unit suffix.
		' No match disables the menu item, one match continues directly, and several let the user
		' choose.
		Dim strFiles() As String = SecureGetFiles(strTrainDir, mAct.mVF.mstrTrainFile & "_*" & gstrSUFFIX_TU(genuVersion.V5))
		If Not strFiles Is Nothing Then
			Select Case strFiles.Length
				Case 0 : mmuUnitContinue.Enabled = False
				Case 1 : ContUnitStart(strTrainDir, FileOf(strFiles(0)), False)
				Case Else : ContUnitCheck()
			End Select
		Else
			mmuUnitContinue.Enabled = False
		End If
	End Sub
	
	Private Sub tmrBlink_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tmrBlink.Tick
		' Static counter that cycles 0..7 across ticks and drives the blink phases.
		Static intBlinkStep As Integer
		Dim blnBlink As Boolean
		
		' Nothing happens while there are no blink entries or the file directory is not built.
		If gTutor.mintNBlink = 0 Or mFileDir.blnMade = False Then Exit Sub
		Select Case mshoMenuStep
			Case 4, 3, 2, 1
				intBlinkStep = (intBlinkStep + 1) Mod 8
				Dim i As Integer, j As Integer
				Dim blnSetBlink As Boolean
				Dim objBlink As clsTutorBlink
				Dim objEntry As clsFileDirEntry
				
				For i = 1 To gTutor.mintNBlink
					objBlink = gTutor.mBlink(i)
					' Above step 3, or with the option off, every entry gets True and does not
					' alternate.
					If mshoMenuStep > 3 Or gWinOpt.mblnTuUnShowBlinkingNames = False Then
						blnBlink = True
					Else
						' Intensity 1 is True on 4 of every 8 ticks, 2 on 2 of every 4, and 3 on
						' every other tick. Any other value keeps blnBlink from the previous
						' entry, which is False for the first.
						Select Case objBlink.mshoIntensity
							Case 0 : blnBlink = True
							Case 1 : blnBlink = ((intBlinkStep And 4) = 0)
							Case 2 : blnBlink = ((intBlinkStep And 2) = 0)
							Case 3 : blnBlink = ((intBlinkStep And 1) = 0)
						End Select
					End If
					blnSetBlink = True
					' For entries with the same folder, only one sets the folder's mark: the one
					' with the highest intensity, and the lowest index among ties. For example,
					' intensities 2, 3, 3 let the second entry set it.
					For j = 1 To gTutor.mintNBlink
						' Wenn zweite Fundstelle der gleichen Datei, dann blinken, wenn beide blinken
						With gTutor.mBlink(j)
							If .mstrFolder = objBlink.mstrFolder Then
								If j <> i Then
									If j < i Then
										If .mshoIntensity < objBlink.mshoIntensity Then
											' keine Änderung
										Else
											blnSetBlink = False
											Exit For
										End If
									Else
										If .mshoIntensity > objBlink.mshoIntensity Then
											blnSetBlink = False
											Exit For
										End If
									End If
								End If
							End If
						End With
					Next j
					If blnSetBlink Then
						objEntry = mFileDir.FileDirEntry(objBlink.mstrFolder)
						If objEntry IsNot Nothing Then objEntry.mblnBlink = blnBlink
					End If
					' The file entry inside the shown folder is matched without regard to case and
					' is set for every blink entry, regardless of the rule above.
					If UCase(mstrFolder) = UCase(objBlink.mstrFolder) Then
						objEntry = mFileDir.FileDirEntry(objBlink.mstrFolder, objBlink.mstrFile)
						If objEntry IsNot Nothing Then objEntry.mblnBlink = blnBlink
					End If
				Next i
				' Repaints the file panel so the changed marks become visible.
				picFileDir.Invalidate()
		End Select
	End Sub
	
	Private Sub ContUnitCheck()
		Dim strTrainDir As String
		Dim strTrainFile As String
		If mAct Is Nothing Then Exit Sub
		strTrainDir = gUser.mstrPathTrain
		strTrainFile = mAct.mVF.mstrTrainFile & "_*" & gstrSUFFIX_TU(genuVersion.V5)
		' When no unit file matches, strTrainFile keeps the "*" pattern, and the menu is only
		' re-enabled.
		If FileExists(strTrainDir, strTrainFile) Then strTrainFile = frmContUnit.CallShow(strTrainDir, strTrainFile)
		' Continues only when the user picked a concrete file, that is, a non-empty name without
		' "*".
		If strTrainFile <> "" And InStr(strTrainFile, "*") = 0 Then
			ContUnitStart(strTrainDir, strTrainFile, False)
		Else
			MenuEnable()
		End If
	End Sub
	
	Friend Sub ShowMenu(ByVal vshoMinMenuStep As Short, ByVal vshoMaxMenuStep As Short)
		' Clamps the current step into the given range, then forces step 1 when no folder is set
		' and caps it at 2 when no file is open. For example, step 1 with ShowMenu(3, 3) gives 3,
		' or 2 when mAct is Nothing.
		mshoMenuStep = MinMaxSho(mshoMenuStep, vshoMinMenuStep, vshoMaxMenuStep)
		If String.IsNullOrEmpty(mstrFolder) Then mshoMenuStep = 1
		If mAct Is Nothing Then mshoMenuStep = MinSho(mshoMenuStep, 2)
		SetMenuStep(True, mshoMenuStep, False)
	End Sub
	
	Private Sub MoveActiveForm()
		Try
			
		Catch exc As Exception
		End Try
	End Sub
	
	Private Function FileWasClosed() As Boolean
		' Returns True when no file is open, or when the user answers Yes and the close handler
		' has run. No and Cancel both return False.
		If mAct Is Nothing Then Return True
		If MsgBoxNormal(Ty("V+datei schließen?§01857§"), MsgBoxStyle.YesNoCancel, "") <> MsgBoxResult.Yes Then Return False
		mmuClose_Click(mmuClose, New EventArgs)
		Return True
	End Function
	
	Private Sub ShowCmdGen(Optional ByVal vblnHideBookAndCorrect As Boolean = True)
		Dim lngIClientWidth As Integer
		
		' IPA buttons are hidden when the installation does not support IPA characters.
		If gInstallInfo.mblnIPACharsSupported = False Then
			With mSymbolsGen
				.Hide(clsImageButton.menuType.FrameIPAQU, False)
				.Hide(clsImageButton.menuType.FrameIPAAN, False)
			End With
		End If
		If vblnHideBookAndCorrect Then
			mSymbolsRight.Hide(clsImageButton.menuType.FrameBookmark, False)
			mSymbolsLeft.Hide(clsImageButton.menuType.FrameCorrect, False)
		End If
		If gUser IsNot Nothing Then
			' The user level symbol state is kept within 0..3. The symbol is shown only when
			' access allows it.
			mSymbolsRight(clsImageButton.menuType.FrameUserLevel).State = MinMaxInt(gUser.meintProgramLevel, 0, 3)
			If gAccess.UserLevelSymbolAndMenu Then mSymbolsRight.Show(clsImageButton.menuType.FrameUserLevel, False)
		End If
		' The right and general symbol bars are laid out over the client width plus the width of
		' each visible side panel; the left bar starts at 0.
		lngIClientWidth = ClientWidth()
		If picTrain.Visible Then lngIClientWidth = lngIClientWidth + picTrain.Width
		If picFile.Visible Then lngIClientWidth = lngIClientWidth + picFile.Width
		mSymbolsLeft.Refresh(0)
		mSymbolsRight.Refresh(lngIClientWidth)
		mSymbolsGen.Refresh(lngIClientWidth)
		MoveStatus()
		gStatus.Show(mAct, gUser)
	End Sub

End Class
