Friend Partial Class frmAudioCutInfo
	Inherits System.Windows.Forms.Form
	Private Const meintForm As modForms.genuForm = modForms.genuForm.AudioCutInfo
	
	''' <summary>
	''' Passed to the Size and ClientSize setters. It holds modMain.EarlyInitializeDone while the
	''' constructor runs and is True once construction has finished.
	''' </summary>
	Private mblnInitializeDone As Boolean
	
	Private meintCall_Location As clsFile.menuLocation
	Private mCall_Language As clsLanguage
	Private mblnCall_ForLKG As Boolean
	
	''' <summary>
	''' Reset to Cancel on every CallShow. Only a completed cmdStart_Click changes it to Saved.
	''' </summary>
	Private meintResult As menuResult
	Friend Enum menuResult
		Cancel
		Saved
	End Enum
	
	Public Sub New()
		MyBase.New()
		InitializeComponent()

		clsMonoProblem.InitializeComponent2(Me)

		mblnInitializeDone = modMain.EarlyInitializeDone
		
		modMain.Ty(Me, ToolTip1, modForms.genuForm.AudioCutInfo, modMain.Ty("Vertonungen schneiden§06126§"), clsUserInterface.menuResolveMode.FirstTime)
		
		' Initialize fore and back colors
		modMain.gColors.NewColors(Me, modForms.genuForm.AudioCutInfo, clsColors.menuResolveMode.FirstTime)
		
		txtArtist.Text = ""
		txtComment.Text = ""
		txtCopyright.Text = ""
		txtSoftware.Text = ""
		
		mblnInitializeDone = True
	End Sub

	Friend Function CallShow(ByVal veintLocation As clsFile.menuLocation, ByVal vLanguage As clsLanguage, ByVal vblnForLKG As Boolean) As menuResult
		Dim strFiles() As String
		Dim strFile As String
		Dim strFileName As String

		meintCall_Location = veintLocation
		mCall_Language = vLanguage
		' Resetting the result means a Saved value from an earlier call of the same form cannot
		' leak into this one.
		meintResult = menuResult.Cancel
		mblnCall_ForLKG = vblnForLKG

		If mblnCall_ForLKG Then
			txtCopyright.Text = "© Wellerel KG, Musterstadt"
			txtSoftware.Text = modMain.Ty("Wellerel Vokabeltrainer und Wortschatztrainer§04182§")
		Else
			txtCopyright.Text = modCommonVar.Tx("© ~1 JalbeTec Cyvotor, Beispielstadt", New String() {modCommonVar.CultStr(Now.Year, False)})
			txtSoftware.Text = modMain.Ty("Vokabeltrainer Hebräisch - Griechisch - Lateinisch§04180§")
		End If

		cboDestFile.Items.Clear()

		' The pattern is the language's file base, then "*", then the V5 suffix, so only
		' collections for this language are listed.
		strFiles = modCommonFile.SecureGetFiles(DestPath, frmAudioMain.AudioPCMFileBase(mCall_Language) & "*" & modMain.gstrSUFFIX_MI(modMain.genuVersion.V5))
		If strFiles IsNot Nothing AndAlso strFiles.Length > 0 Then
			For	Each strFile In strFiles
				' A name is shown without its suffix and prefix. For example, file
				' "<base>Part1<suffix>" appears as "Part1", and cmdStart_Click adds the prefix
				' back.
				strFileName = modCommonFile.NoSuffix(modCommonFile.FileOf(strFile), modMain.gstrSUFFIX_MI(modMain.genuVersion.V5), False)
				cboDestFile.Items.Add(CObj(modCommonFile.NoPrefix(strFileName, frmAudioMain.AudioPCMFileBase(mCall_Language), False)))
			Next strFile
		End If

		' Only after files have been read - otherwise the text remains blank
		cboDestFile.Text = modMain.Ty("alle§06127§")

		' Window options are applied after the combo is filled and its default text set.
		OptionsSet()
		
		modForms.gfrmFrame.ShowWithCmdGen(Me, modForms.genuForm.AudioCutInfo)
		
		' meintResult is read after ShowWithCmdGen returns, so it holds whatever cmdStart_Click
		' set by then.
		Return meintResult
	End Function
	
	Public Shadows Property Size() As System.Drawing.Size
		Get
			Return MyBase.Size
		End Get
		Set(ByVal Value As System.Drawing.Size)
			' The auto-scale handling is told about the new size before the base size changes,
			' using the initialization flag to tell designer sizing from later sizing.
			modForms.SetAutoScaleModeOfSize(Me, Value, mblnInitializeDone, modForms.genuForm.AudioCutInfo, False)
			MyBase.Size = Value
		End Set
	End Property

	Public Shadows Property ClientSize() As System.Drawing.Size
		Get
			Return MyBase.ClientSize
		End Get
		Set(ByVal Value As System.Drawing.Size)
			modForms.SetAutoScaleModeOfClientSize(Me, Value, mblnInitializeDone, modForms.genuForm.AudioCutInfo, False)
			MyBase.ClientSize = Value
		End Set
	End Property
	
	Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
		modForms.BTFActivated(Me, modForms.genuForm.AudioCutInfo)
	End Sub
	
	Private Sub Form_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
		modForms.BTFShown(Me, modForms.genuForm.AudioCutInfo)
		
		modCommonControl.MousePointerDefault()
		
		modMain.gHelp.SetTopic(Me, modMain.gUser, modMain.gWinOpt, Nothing, modMain.genuVersion.V1, clsSystems.menuType.Learn)

		modCommonControl.SecureSetFocus(cboDestFile)
	End Sub

	Private Function DestPath() As String
		' Uses meintCall_Location and mCall_Language, which are valid only after CallShow has
		' stored them.
		Return frmAudioMain.PathOfLang(meintCall_Location, mCall_Language)
	End Function

	Private Sub Form_KeyPress(ByVal Sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
		Select Case e.KeyChar
			' Character 27 is Escape, which acts like the Cancel button.
			Case Chr(27)
				cmdCancel_Click(cmdCancel, New System.EventArgs)
				e.Handled = True
		End Select
	End Sub

	Private Sub Form_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.HelpButtonClicked
		modMain.gHelp.ShowHint(False, modMain.gWinOpt)
		' Cancelling the event stops the standard help cursor mode, so only the program's hint is
		' shown.
		e.Cancel = True
	End Sub
	
	Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
		HideForm()
	End Sub
	
	Private Sub HideForm()
		modForms.FormHide(Me, modForms.genuForm.AudioCutInfo)
	End Sub
	
	Private Sub OptionsSet()
		With modMain.gWinOpt
			.SetToFrm(Me)
		End With
	End Sub
	
	Private Sub OptionsGet()
		With modMain.gWinOpt
			.GetFromFrm(Me)
		End With
	End Sub
	
	Private Sub txtArtist_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtArtist.Enter
		modCommonControl.TxtEnter(sender, e)
	End Sub
	
	Private Sub txtComment_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtComment.Enter
		modCommonControl.TxtEnter(sender, e)
	End Sub
	
	Private Sub txtCopyright_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCopyright.Enter
		modCommonControl.TxtEnter(sender, e)
	End Sub
	
	Private Sub txtSoftware_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSoftware.Enter
		modCommonControl.TxtEnter(sender, e)
	End Sub
	
	Private Sub txtTitle_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTitle.Enter
		modCommonControl.TxtEnter(sender, e)
	End Sub
	
	Private Sub cmdStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdStart.Click
		Dim lngV As Integer
		Dim alngFiles As Integer
		
		Dim strWavBit As String
		Dim strPartBase As String
		
		Dim strSaveFile As String
		Dim udtWavInfo As clsWavInfo
		Dim vAudioList As clsAudioList
		Dim vAudioListItem As clsAudioListItem
		Dim vWavColl As clsMediaColl
		Dim WavColl As clsMediaColl = Nothing

		vWavColl = Nothing
		
		' Reads the current form state back into the window options before the work starts.
		OptionsGet()
		
		lblStatus.Text = ""
		lblStatus.Refresh()
		
		' Find the selected or created media collection
		strPartBase = FileNameOfStr(cboDestFile.Text, False, -1, True)
		' If the combo text gives no usable file name, nothing is created and focus returns to the
		' combo.
		If String.IsNullOrEmpty(strPartBase) Then
			MsgBoxWithProgramTitle(modMain.Ty("Bitte geben Sie einen gültigen Dateinamen ein!§06128§"), MsgBoxStyle.OkOnly)
			SecureSetFocus(cboDestFile)
			Exit Sub
		End If
		strPartBase = frmAudioMain.AudioPCMFileBase(mCall_Language) & strPartBase

		strSaveFile = PathAndFile(DestPath, strPartBase)
		' The folder tree is created before the collection is opened at strSaveFile, so a new
		' destination folder works.
		CreateDirTree(DestPath, False)
		WavColl = New clsMediaColl(clsVF.menuAuthorType.Publisher, modMain.genuVersion.V5, strSaveFile, True)

		MousePointerHourglass()
		EnableControls(False)

		alngFiles = 0

		'Get the info out of the dialog
		udtWavInfo = New clsWavInfo
		udtWavInfo.GetFromFrm(Me, True)

		vAudioList = frmAudioCut.mAudioList
		' The audio list is indexed from 1 to Count.
		For lngV = 1 To vAudioList.Count
			vAudioListItem = vAudioList.mItem(lngV)
			' Items whose start bit is 0 or less have no marked section and are skipped.
			If vAudioListItem.mintWavBitMin > 0 Then

				lblStatus.Text = modCommonVar.Tx(modMain.Ty("Nr. ~1 von ~2: ~3§06129§"), New String() {modCommonVar.CultStr(lngV, True), modCommonVar.CultStr(vAudioList.Count, True), vAudioListItem.mstrText})
				lblStatus.Refresh()
				modCommonControl.DoEvents(modCommonControl.genuDoEventsReason.LongLoopInCDev)

				'copy the requested part
				strWavBit = frmAudioCut.ExtractBit(vAudioListItem.mintWavBitMin, vAudioListItem.mintWavBitMax, udtWavInfo, vAudioListItem.mstrText, vAudioListItem)

				' Create
				If WavColl.HasMed(genuMT.Aud, vAudioListItem.mstrText) Then WavColl.DelMedsAndKeys(genuMT.Aud, vAudioListItem.mstrText)
				' The line before removes any audio entry with the same text, so re-cutting
				' replaces an entry instead of duplicating it. If AddMed returns Nothing the loop
				' stops, but items already added are still saved below.
				If WavColl.AddMed(strWavBit, genuMT.Aud, vAudioListItem.mstrText, False, False, True) Is Nothing Then Exit For

				alngFiles = alngFiles + 1

			End If
		Next lngV

		' Save and compact run even when no file was added or the loop stopped early.
		WavColl.Save(False)
		WavColl.CompactData()

		vAudioList.mdtmDateCut = Now
		vAudioList.Save()

		lblStatus.Text = ""
		lblStatus.Refresh()

		MousePointerDefault()
		EnableControls(True)
		' The summary appears only when at least one section was stored.
		If alngFiles > 0 Then
			MsgBoxWithProgramTitle(modCommonVar.Tx(modMain.Ty("~1 Vertonungen wurden in die Media-Sammlung '~2' gespeichert.§06130§"), New String() {modCommonVar.CultStr(alngFiles, True), strSaveFile}), MsgBoxStyle.OkOnly)
		End If

		' Saved is set even when zero files were added. The dialog stays open with focus on
		' Cancel.
		meintResult = menuResult.Saved
		frmAudioCut.AudioListIsUnchanged(False)
		SecureSetFocus(cmdCancel)
	End Sub
	
	
''' <summary>
''' Both buttons are disabled during the cut because DoEvents in the loop would otherwise let a
''' second Start click or a Cancel click in mid-run.
''' </summary>
Private Sub EnableControls(ByVal vblnEnabled As Boolean)
	cmdCancel.Enabled = vblnEnabled
	cmdStart.Enabled = vblnEnabled
End Sub
End Class
