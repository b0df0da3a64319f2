''' <summary>
''' Holds the options for building a media collection from one or more v+files, and runs that build.
''' The option fields are copied to and from the base class's mbln/mint/mstr arrays for storage,
''' from defaults in SetPrefs, and between the object and a uctCompileMedia form. CheckIntegrity
''' should pass before Start is called. Start opens or creates the destination collection in
''' mMedCollDest, then walks the chosen v+files, their rows, lines and media elements down to
''' StartTreatVMedElem, which copies each media file into the collection. mblnCancel is shared by
''' these steps, and a failed add sets it to stop every loop above.
''' </summary>
Friend Class clsCompileMediaOpt
	Inherits clsOpt
	
	'Properties (to be serialized):
	Friend mblnSourceVFCur As Boolean
	Friend mblnSourceVFOther As Boolean
	Friend mstrSourceVF As String
	''' <summary>
	''' Picks the media type handled by a whole run; the Start methods read only this type's media
	''' elements. The value Unknown is rejected by CheckIntegrity.
	''' </summary>
	Friend meintMedType As genuMT
	Friend mblnMedOfLang1 As Boolean
	Friend mblnMedOfLang2 As Boolean
	Friend mblnMedOfWrd As Boolean
	Friend mblnMedOfPhr As Boolean
	
	Friend mblnMedOfAdds As Boolean
	
	Friend mblnUseRigForEndings As Boolean
	
	Friend mblnAudioOnlyWav As Boolean
	Friend mblnAudioCut As Boolean
	Friend mblnAudioNormalize As Boolean
	Friend mblnAudioCompress As Boolean
	
	Friend mblnMedCollNew As Boolean
	Friend mstrMedCollNewFileBase As String
	Friend mstrMedCollAppend As String
	
	Friend mblnVFNewSuffix As Boolean
	Friend mstrVFNewSuffix As String
	
	Friend mblnIgnore As Boolean
	Friend mstrIgnore As String
	
	Friend mstrFileDescription As String
	
	'Other Properties:
	Friend mMedCollDest As clsMediaColl
	
	'Ignore files (PathFile):
	Friend mstrIgnorePathFile() As String
	''' <summary>
	''' Number of entries in mstrIgnorePathFile, which is filled from index 1, so element 0 stays
	''' unused.
	''' </summary>
	Friend mintNIgnorePathFile As Integer
	
	'Other properties:
	Friend mblnCancel As Boolean
	
	Friend Sub New()
		
		Call MyBase.New(2, 15, _
		0, 0, 1, 0, 0, 0, 0, 0, 0, 0, 6, 0)
		
	End Sub
	
	'''''
	''''' NOTE: various changes have to be coded here and in SetPrefs as well! (when adding a property)
	''''' Compare the respective files for other such procedures in classOption-Classes!
	'''''
	
	Protected Overrides Sub ReadFromArrays(ByVal veintVersion As genuVersion)
		
		' Each mbln/mint/mstr index must match the same index in WriteToArrays; for example
		' mbln(15) is mblnUseRigForEndings in both.
		With Me
			.mblnSourceVFCur = .mbln(1)
			.mblnSourceVFOther = .mbln(2)
			
			.mblnMedOfLang1 = .mbln(3)
			.mblnMedOfLang2 = .mbln(4)
			.mblnMedOfWrd = .mbln(5)
			.mblnMedOfPhr = .mbln(6)
			.mblnMedOfAdds = .mbln(7)
			
			.mblnAudioOnlyWav = .mbln(8)
			.mblnAudioCut = .mbln(9)
			.mblnAudioNormalize = .mbln(10)
			.mblnAudioCompress = .mbln(11)
			
			.mblnMedCollNew = .mbln(12)
			.mblnVFNewSuffix = .mbln(13)
			.mblnIgnore = .mbln(14)
			
			.mblnUseRigForEndings = .mbln(15)
			
			' If the stored integer cannot be converted to genuMT, the type falls back to Unknown,
			' which CheckIntegrity then stops at with its media-type message.
			Try 
				.meintMedType = .mint(1)
			Catch ex As System.Exception
				.meintMedType = genuMT.Unknown
			End Try
			.mstrSourceVF = .mstr(1)
			.mstrMedCollNewFileBase = .mstr(2)
			.mstrMedCollAppend = .mstr(3)
			.mstrVFNewSuffix = .mstr(4)
			.mstrIgnore = .mstr(5)
			
			.mstrFileDescription = .mstr(6)
		End With
		
	End Sub
	
	Protected Overrides Sub WriteToArrays()
		
		' Mirror of ReadFromArrays: any index moved here must move there too, or stored options
		' come back in the wrong fields.
		With Me
			.mbln(1) = .mblnSourceVFCur
			.mbln(2) = .mblnSourceVFOther
			
			.mbln(3) = .mblnMedOfLang1
			.mbln(4) = .mblnMedOfLang2
			.mbln(5) = .mblnMedOfWrd
			.mbln(6) = .mblnMedOfPhr
			
			.mbln(7) = .mblnMedOfAdds
			
			.mbln(8) = .mblnAudioOnlyWav
			.mbln(9) = .mblnAudioCut
			.mbln(10) = .mblnAudioNormalize
			.mbln(11) = .mblnAudioCompress
			
			.mbln(12) = .mblnMedCollNew
			.mbln(13) = .mblnVFNewSuffix
			.mbln(14) = .mblnIgnore
			
			.mbln(15) = .mblnUseRigForEndings

			.mint(1) = .meintMedType
			.mstr(1) = .mstrSourceVF
			.mstr(2) = .mstrMedCollNewFileBase
			.mstr(3) = .mstrMedCollAppend
			.mstr(4) = .mstrVFNewSuffix
			.mstr(5) = .mstrIgnore
			
			.mstr(6) = .mstrFileDescription
		End With
		
	End Sub
	
	''' <summary>
	''' Defaults. Also used to reset the options after a failed Load or FromStringV.
	''' </summary>
	Friend Sub SetPrefs() 
		
		' Load and FromStringV call this both before reading and again after a failed read, so a
		' failed read leaves these values rather than a partly filled object.
		With Me
			
			.mblnSourceVFCur = True
			.mblnSourceVFOther = False
			.mstrSourceVF = ""
			.meintMedType = Vokabeltrainer.genuMT.Aud
			.mblnMedOfLang1 = True
			.mblnMedOfLang2 = False
			.mblnMedOfWrd = True
			.mblnMedOfPhr = True
			
			.mblnMedOfAdds = False
			
			.mblnUseRigForEndings = False
			
			.mblnAudioOnlyWav = False
			.mblnAudioCut = False
			.mblnAudioNormalize = False
			.mblnAudioCompress = True
			
			.mblnMedCollNew = True
			.mstrMedCollNewFileBase = ""
			.mstrMedCollAppend = ""
			
			.mblnVFNewSuffix = True
			.mstrVFNewSuffix = "-m"
			
			.mblnIgnore = True
			.mstrIgnore = ""
			
			.mstrFileDescription = ""
		End With
		
	End Sub
	
	Friend Sub GetFromFrm(ByVal frm As uctCompileMedia)
		
		With Me
			
			.mblnSourceVFCur = blnOfChk(frm.chkSourceVFCur)
			.mblnSourceVFOther = blnOfChk(frm.chkSourceVFOther)
			' The stored value is passed as second argument here and for lstIgnore, but not for
			' lstMedCollAppend.
			.mstrSourceVF = strOfLst(frm.lstSourceVF, .mstrSourceVF)
			.meintMedType = frm.MedType
			.mblnMedOfLang1 = blnOfChk(frm.chkMedOfLang1)
			.mblnMedOfLang2 = blnOfChk(frm.chkMedOfLang2)
			.mblnMedOfWrd = blnOfChk(frm.chkMedOfWrd)
			.mblnMedOfPhr = blnOfChk(frm.chkMedOfPhr)
			
			.mblnMedOfAdds = blnOfChk(frm.chkMedOfAdds)
			
			.mblnUseRigForEndings = blnOfChk(frm.chkUseRigForEndings)
			
			.mblnAudioOnlyWav = blnOfChk(frm.chkAudioOnlyWAV)
			.mblnAudioCut = blnOfChk(frm.chkAudioCut)
			.mblnAudioNormalize = blnOfChk(frm.chkAudioNormalize)
			.mblnAudioCompress = blnOfChk(frm.chkAudioCompress)
			
			.mblnMedCollNew = blnOfOpt(frm.optMedCollNew)
			.mstrMedCollNewFileBase = frm.txtMedCollNewFileBase.Text
			.mstrMedCollAppend = strOfLst(frm.lstMedCollAppend)
			
			.mblnVFNewSuffix = blnOfChk(frm.chkVFNewSuffix)
			.mstrVFNewSuffix = frm.txtVFNewSuffix.Text
			
			.mblnIgnore = blnOfChk(frm.chkIgnore)
			.mstrIgnore = strOfLst(frm.lstIgnore, .mstrIgnore)
			
			' Taken from the global output frame's file list, not from frm, and it has no
			' counterpart in SetToFrm.
			.mstrFileDescription = gfrmOutputFrame.mFileList.Description
			
		End With
			
	End Sub
	
	Friend Sub SetToFrm(ByVal frm As uctCompileMedia)
		
		With Me
			' mblnChanging stays True while the controls are written and is reset only at the end
			' of the block.
			frm.mblnChanging = True

			SetChk(frm.chkSourceVFCur, .mblnSourceVFCur)
			SetChk(frm.chkSourceVFOther, .mblnSourceVFOther)
			SetLst(frm.lstSourceVF, .mstrSourceVF)
			frm.MedType = .meintMedType
			SetChk(frm.chkMedOfLang1, .mblnMedOfLang1)
			SetChk(frm.chkMedOfLang2, .mblnMedOfLang2)
			SetChk(frm.chkMedOfWrd, .mblnMedOfWrd)
			SetChk(frm.chkMedOfPhr, .mblnMedOfPhr)
			
			SetChk(frm.chkMedOfAdds, .mblnMedOfAdds)
			
			SetChk(frm.chkUseRigForEndings, .mblnUseRigForEndings)
			
			SetChk(frm.chkAudioOnlyWAV, .mblnAudioOnlyWav)
			SetChk(frm.chkAudioCut, .mblnAudioCut)
			SetChk(frm.chkAudioNormalize, .mblnAudioNormalize)
			SetChk(frm.chkAudioCompress, .mblnAudioCompress)
			
			' One Boolean drives two option buttons: True selects optMedCollNew, False selects
			' optMedCollAppend.
			If .mblnMedCollNew Then
				SetOpt(frm.optMedCollNew, True)
			Else
				SetOpt(frm.optMedCollAppend, True)
			End If
			frm.txtMedCollNewFileBase.Text = .mstrMedCollNewFileBase
			SetLst(frm.lstMedCollAppend, .mstrMedCollAppend)
			
			SetChk(frm.chkVFNewSuffix, .mblnVFNewSuffix)
			frm.txtVFNewSuffix.Text = .mstrVFNewSuffix
			
			SetChk(frm.chkIgnore, .mblnIgnore)
			SetLst(frm.lstIgnore, .mstrIgnore)
			
			frm.mblnChanging = False
		End With
		
	End Sub
	
	Friend Function Save(ByVal vstrPathFile As String) As Integer
		
		' Any nonzero base result is mapped to -1, so callers only see 0 or -1.
		If MyBase.Save(vstrPathFile) <> 0 Then
			
			'Fehler aufgetreten:
			Save = -1
			
		Else
			
			'Ok:
			Save = 0
			
		End If
		
	End Function
	
	Friend Function Load(ByVal veintVersion As genuVersion, ByVal vstrPathFile As String) As Integer
		
		Dim intRet As Integer
		
		' For V1 and V2 only UnexpectedCase is called and the function returns its default 0. Any
		' other version is cleared, set to defaults and then read.
		Select Case veintVersion
			Case genuVersion.V1, genuVersion.V2
				Call UnexpectedCase("")
				
			Case Else
				Call Clear
				Call SetPrefs
				
				intRet = MyBase.Load(veintVersion, vstrPathFile, False)
				' Only a negative base result counts as failure; zero or positive return 0.
				If intRet < 0 Then
					
					'Fehler aufgetreten:
					Call SetPrefs
					Load = -1
					
				Else
					
					'Ok:
					Load = 0
					
				End If
				Exit Function
			End Select
		
	End Function
	
	Friend Function FromStringV(ByVal veintVersion As genuVersion, ByVal vstrGS As String) As Integer
		
		Dim intRet As Integer
		
		' Same flow as Load, but it reads from the string vstrGS instead of a file.
		Select Case veintVersion
			Case genuVersion.V1, genuVersion.V2
				Call UnexpectedCase("")
				
			Case Else
				Call Clear
				Call SetPrefs
				
				intRet = MyBase.FromStringV(veintVersion, vstrGS, False)
				If intRet < 0 Then
					
					'Fehler aufgetreten:
					Call SetPrefs
					FromStringV = -1
					
				Else
					
					'Ok:
					FromStringV = 0
					
				End If
				Exit Function
		End Select
		
	End Function
	
	Friend Shadows Function ToStringV() As String
		
		' Shadows the base member and only forwards to it.
		ToStringV = MyBase.ToStringV()
		
	End Function
	
	
	Friend Function CheckIntegrity(ByVal frm As uctCompileMedia) As Boolean
		
		' Stays False unless the Case Else is reached. Each failing case switches frm to the tab
		' holding the faulty control, shows its message and moves focus there.
		CheckIntegrity = False
		
		With Me
			Select Case True
				
				' Select Case True takes the first matching case, so only one message is shown per
				' call. This case fires when the current selection and other files are both
				' off.
				Case Not .mblnSourceVFCur And Not .mblnSourceVFOther
					
					frm.tabCreate.SelectedTab = frm.tpgSource
					Call MsgBoxWithProgramTitle(Ty("Bitte geben Sie an, für welche V+auswahl bzw. welche V+datei(en) Sie eine Media-Sammlung erstellen möchten!§04314§"), MsgBoxStyle.OkOnly)
					Call SecureSetFocus(frm.chkSourceVFCur)
					
				Case Not .mblnSourceVFCur And .mblnSourceVFOther And String.IsNullOrEmpty(.mstrSourceVF)
					
					frm.tabCreate.SelectedTab = frm.tpgSource
					Call MsgBoxWithProgramTitle(Ty("Bitte wählen Sie, für welche V+datei(en) Sie eine Media-Sammlung erstellen möchten!§04315§"), MsgBoxStyle.OkOnly)
					Call SecureSetFocus(frm.lstSourceVF)
					
				' Reached, for example, when ReadFromArrays could not convert the stored media
				' type.
				Case .meintMedType = genuMT.Unknown
					
					frm.tabCreate.SelectedTab = frm.tpgSource
					Call MsgBoxWithProgramTitle(Ty("Bitte geben Sie an, für welchen Media-Typ Sie eine Media-Sammlung erstellen möchten!§04316§"), MsgBoxStyle.OkOnly)
					Call SecureSetFocus(frm.cboMedType)
					
				Case Not .mblnMedOfLang1 And Not .mblnMedOfLang2
					
					frm.tabCreate.SelectedTab = frm.tpgSource
					Call MsgBoxWithProgramTitle(Ty("Bitte wählen Sie, für welche Sprache Sie eine Media-Sammlung erstellen möchten!§04317§"), MsgBoxStyle.OkOnly)
					Call SecureSetFocus(frm.chkMedOfLang1)
					
				Case Not .mblnMedOfWrd And Not .mblnMedOfPhr
					
					frm.tabCreate.SelectedTab = frm.tpgSource
					Call MsgBoxWithProgramTitle(Ty("Bitte geben Sie an, ob die Media-Sammlung für Stichwörter oder für Sätze (oder für beides) erstellt werden soll!§04318§"), MsgBoxStyle.OkOnly)
					Call SecureSetFocus(frm.chkMedOfWrd)
					
				' The two destination cases split on mblnMedCollNew: a new collection needs a file
				' base name, an appended one needs a chosen collection.
				Case .mblnMedCollNew And String.IsNullOrEmpty(.mstrMedCollNewFileBase)
					
					frm.tabCreate.SelectedTab = frm.tpgDest
					Call MsgBoxWithProgramTitle(Ty("Bitte geben Sie an, unter welchem Dateinamen die neue Media-Sammlung gespeichert werden soll!§04319§") & vbNewLine & vbNewLine & Ty("Klicken Sie auf den Hinweistext, um den dort angegebenen Vorschlag zu übernehmen und anschließend ggf. abzuwandeln.§04320§"), MsgBoxStyle.OkOnly)
					Call SecureSetFocus(frm.txtMedCollNewFileBase)
					
				Case Not .mblnMedCollNew And String.IsNullOrEmpty(.mstrMedCollAppend)
					
					frm.tabCreate.SelectedTab = frm.tpgDest
					Call MsgBoxWithProgramTitle(Ty("Bitte wählen Sie die Media-Sammlung aus, die erweitert werden soll!§04321§"), MsgBoxStyle.OkOnly)
					Call SecureSetFocus(frm.lstMedCollAppend)
					
				Case .mblnVFNewSuffix And String.IsNullOrEmpty(.mstrVFNewSuffix)
					
					frm.tabCreate.SelectedTab = frm.tpgDest
					Call MsgBoxWithProgramTitle(Ty("Bitte geben Sie einen Dateinamen-Zusatz an, unter dem die V+datei gespeichert werden soll!§04322§"), MsgBoxStyle.OkOnly)
					Call SecureSetFocus(frm.txtVFNewSuffix)
					
				Case Else
					CheckIntegrity = True
			End Select
		End With
		
	End Function
	
	Friend Function Start(ByVal vAct As clsAct, ByVal vCurSelection As clsSelection, ByVal vUser As clsUser, ByVal vStat As clsCompileMediaStat, ByVal veintAuthorType As clsVF.menuAuthorType, ByVal vLog As clsToolsLog) As Integer
		
		Dim intPhase As Integer
		Dim intI As Integer
		Dim strTmp As String
		
		Dim strMedCollDestBase As String
		Dim strMedCollDestPathFile As String
		
		Dim strIgnore As String
		Dim eintIgnorePathLoc As clsFile.menuLocation
		Dim strIgnorePathFile As String
		
		Dim eintLoc As clsFile.menuLocation
		Dim strPath As String
		Dim strPathFile As String
		
		' Resets cancel state and statistics so a former run leaves nothing behind.
		mblnCancel = False
		Call vStat.Clear()
		
		'Define the media-coll-base:
		strMedCollDestBase = IIfStr(mblnMedCollNew, mstrMedCollNewFileBase, mstrMedCollAppend)
		' Both index and data suffixes are stripped, so a name entered with either suffix ends in
		' the same base name.
		strMedCollDestBase = NoSuffix(strMedCollDestBase, gstrSUFFIX_MI(genuVersion.V5), False)
		strMedCollDestBase = NoSuffix(strMedCollDestBase, gstrSUFFIX_MD(genuVersion.V5), False)
		
		'Open media coll:
		If mblnMedCollNew Then
			
			'Check whether media coll already exists:
			strMedCollDestPathFile = PathAndFile(vUser.mstrPathMedia, strMedCollDestBase)
			' Existence is judged by the index file only; the data file's size is read just for
			' the statistics display.
			If FileExists(WithSuffix(strMedCollDestPathFile, gstrSUFFIX_MI(genuVersion.V5))) Then
				
				'The media coll ~1 already exists, therefore append to that existing collection?
				'(Or: Neue Media-Sammlung erstellen)
				vStat.mstrDestPathFile = WithSuffix(strMedCollDestPathFile, gstrSUFFIX_MI(genuVersion.V5))
				vStat.mlngTotalSize = SecureFileSize(WithSuffix(strMedCollDestPathFile, gstrSUFFIX_MD(genuVersion.V5)))
				Call vStat.Refresh(frmCompileMediaInfo)
				' Only Yes goes on, and then the existing collection is extended. No and Cancel
				' both return -1 before mMedCollDest is created.
				If MsgBoxNormal(Tx(Ty("Die Media-Sammlung ~1 existiert bereits. Möchten Sie die bestehende Sammlung erweitern?§04323§"), strMedCollDestPathFile), MsgBoxStyle.YesNoCancel Or MsgBoxStyle.DefaultButton3, Ty("Neue Media-Sammlung erstellen§04324§")) <> MsgBoxResult.Yes Then
					Start = -1
					Exit Function
				End If
			End If
			
		Else
			
			'Reopen coll to be extended:
			Dim ePrefixLoc As clsFile.menuLocation = clsFile.LocationOfPrefix(strMedCollDestBase)
			' For an appended collection the folder comes from the location prefix of the name
			' itself, not from vUser.mstrPathMedia.
			strMedCollDestPathFile = PathAndFile(gInstallInfo.Path(ePrefixLoc, clsFile.menuFolder.Media, vUser), strMedCollDestBase)
			
		End If
		' mMedCollDest must be set here before any StartTreat method runs, since they all add to
		' and query it.
		mMedCollDest = New clsMediaColl(veintAuthorType, genuVersion.V5, strMedCollDestPathFile, True)
		vStat.mstrDestPathFile = WithSuffix(strMedCollDestPathFile, gstrSUFFIX_MI(genuVersion.V5))
		vStat.mlngTotalSize = SecureFileSize(WithSuffix(strMedCollDestPathFile, gstrSUFFIX_MD(genuVersion.V5)))
		
		'Treat ignore files:
		mintNIgnorePathFile = 0
		' mstrIgnore holds one name per line; empty lines are skipped. The loop relies on NextStr
		' taking each line out of strIgnore, or it would not end.
		If mblnIgnore And Not String.IsNullOrEmpty(mstrIgnore) Then
			strIgnore = mstrIgnore
			Do While Not String.IsNullOrEmpty(strIgnore)
				strIgnorePathFile = NextStr(strIgnore, vbNewLine)
				If Not String.IsNullOrEmpty(strIgnorePathFile) Then
					mintNIgnorePathFile = mintNIgnorePathFile + 1
					' ReDim Preserve to the new count keeps earlier entries; with two names the
					' array gets indices 0 to 2 and uses 1 and 2.
					ReDim Preserve mstrIgnorePathFile(mintNIgnorePathFile)
					strIgnorePathFile = WithSuffix(strIgnorePathFile, gstrSUFFIX_MI(genuVersion.V5))
					eintIgnorePathLoc = clsFile.LocationOfPrefix(strIgnorePathFile)
					mstrIgnorePathFile(mintNIgnorePathFile) = PathAndFile(gInstallInfo.Path(eintIgnorePathLoc, clsFile.menuFolder.Media, vUser), strIgnorePathFile)
				End If
			Loop
		End If
		
		
		'Two phases: Phase 1: Count files; Phase 2: Treat.
		
		vStat.mintSourceFileCount = 0
		' Phase 1 only counts source files in intI; phase 2 uses the same counting to set
		' mintSourceFilePos and treats each file. Example: current file on and two names in
		' mstrSourceVF give a count of 3 and positions 1, 2, 3.
		For intPhase = 1 To 2
			
			intI = 0
			If mblnSourceVFCur Then
				
				intI = intI + 1
				If intPhase = 2 Then
					
					vStat.mintSourceFilePos = intI
					Call StartTreatVF(vAct.meintLocation, vAct.PathFile, vCurSelection, vUser, vStat)
					
				End If
				' mblnCancel is set only by the treatment in phase 2, so phase 1 always completes.
				If mblnCancel Then Exit For
				
			End If
			
			If mblnSourceVFOther Then
				
				strTmp = mstrSourceVF
				Do While Not String.IsNullOrEmpty(strTmp)
					
					strPathFile = NextStr(strTmp, vbNewLine)
					If Not String.IsNullOrEmpty(strPathFile) Then
						
						intI = intI + 1
						If intPhase = 2 Then
							
							eintLoc = clsFile.LocationOfPrefix(strPathFile)
							strPath = PathAndPath(gInstallInfo.Path(eintLoc, clsFile.menuFolder.Voc, vUser), vAct.mstrFolder)
							strPathFile = PathAndFile(strPath, WithSuffixVTCur(strPathFile))
							vStat.mintSourceFilePos = intI
							Call StartTreatVF(eintLoc, strPathFile, Nothing, vUser, vStat)
							
						End If
					End If
					' Exit For inside the Do loop leaves the outer For intPhase loop, so no
					' further files are treated.
					If mblnCancel Then Exit For
					
				Loop
			End If
			' The count is stored once, after phase 1, so phase 2 can show each position against
			' the total.
			If intPhase = 1 Then
				vStat.mintSourceFileCount = intI
			End If
			
		Next intPhase
		
		
		
		'Close the media-Coll:
		Call gMediaCollManager.Close(mMedCollDest.IndexPathFile)
		' The collection is closed in the global manager, the statistics are redrawn, and only
		' then is the collection saved, closed and disposed; mMedCollDest is Nothing afterwards.
		Call vStat.Refresh(frmCompileMediaInfo)
		
		'Deallocate:
		Call mMedCollDest.Save(False)
		Call mMedCollDest.Close()
		Call mMedCollDest.Dispose()
		mMedCollDest = Nothing
		
		'done:
		Start = 0
		
	End Function
	
	Friend Sub StartTreatVF(ByVal veintVFLocation As clsFile.menuLocation, ByVal vstrVFPathFile As String, ByVal vSelection As clsSelection, ByVal vUser As clsUser, ByVal vStat As clsCompileMediaStat)
		
		Dim intLang As Integer
		Dim strVFPathFileDest As String
		Dim vVF As clsVF
		Dim intI As Integer
		Dim drow As System.Data.DataRow
		Dim mts As clsMediaTypeSources
		
		'Open the v+file:
		vVF = New clsVF
		' A file that fails to load is skipped without a message, but it has already been counted
		' in Start's position.
		If vVF.LoadFile(vstrVFPathFile, False, False, vUser) <> genuVFOpenError.None Then 
			'What?!!
			Call vVF.Dispose()
			Exit Sub
		End If
		
		'Reset current file level of source stat:
		With vStat
			' Per-file statistics are reset before the rows so that the display does not show
			' values of the previous file.
			.mstrSourceFileBase = NoSuffixVTCur(FileOf(vstrVFPathFile))
			.mintSelectionPos = 0
			.mintSelectionCount = 0
			.mstrEntryText = ""
		End With
		
		'Run through the entries/selection:
		If vSelection Is Nothing Then
			
			' Without a selection every row is treated, in table order, with positions shown from
			' 1.
			vStat.mintSelectionCount = vVF.mdtabVoc.Rows.Count
			Call vStat.Refresh(frmCompileMediaInfo)
			For intI = 0 To vVF.mdtabVoc.Rows.Count - 1
				vStat.mintSelectionPos = intI + 1
				Call StartTreatRow(vVF, vVF.mdtabVoc.Rows.Item(intI), vUser, vStat)
				If mblnCancel Then Exit For
				Call vStat.MayRefresh(frmCompileMediaInfo)
			Next intI
			
		Else
			
			vStat.mintSelectionCount = vSelection.Count
			Call vStat.Refresh(frmCompileMediaInfo)
			For intI = 1 To vSelection.Count
				vStat.mintSelectionPos = intI
				' Selection items are 1-based and looked up by their VocID; an ID with no row is
				' skipped but still advances the position.
				drow = vVF.mdtabVoc.Rows.Find(vSelection.mItem(intI).mintVocID)
				If Not drow Is Nothing Then
					Call StartTreatRow(vVF, drow, vUser, vStat)
				End If
				If mblnCancel Then Exit For
				Call vStat.MayRefresh(frmCompileMediaInfo)
			Next intI
			
		End If
		
		' After the rows, the destination collection is registered once per chosen language as a
		' source for the media type; HasSource keeps a repeat run from adding it twice.
		For intLang = 1 To 2
			If IIfBln(intLang = 1, mblnMedOfLang1, mblnMedOfLang2) Then
				mts = vVF.mMediaSources(intLang)(meintMedType)
				' This runs even after a cancel, so a partly filled collection is still
				' registered.
				If Not mts.HasSource(clsMediaTypeSource.menuType.MediaColl, mMedCollDest.IndexPathFile) Then
					Call mts.AddSource(clsMediaTypeSource.menuType.MediaColl, False, mMedCollDest.IndexPathFile, False)
				End If
			End If
		Next intLang
		
		'Save the v+file:
		strVFPathFileDest = vstrVFPathFile
		' When this option is off, the v+file is disposed below without SaveFile, so its entry and
		' source changes are not written.
		If mblnVFNewSuffix Then
			Do 
				' The suffix is appended to the current name on every pass. Example: for file
				' Lesson, first try Lesson-m; if that exists and the user answers No, the next
				' pass tries Lesson-m-m.
				strVFPathFileDest = NoSuffix(strVFPathFileDest, gstrSUFFIX_VT(genuVersion.V5), False) & mstrVFNewSuffix
				strVFPathFileDest = WithSuffix(strVFPathFileDest, gstrSUFFIX_VT(genuVersion.V5))
				If FileExists(strVFPathFileDest) Then
					'The v+file ~1 already exists, therefore overwrite it?
					If MsgBoxNormal(Tx(Ty("Die V+datei ~1 existiert bereits. Soll sie überschrieben werden?§04325§"), FileOf(strVFPathFileDest)), MsgBoxStyle.YesNo, Ty("Media-Sammlung herstellen§04326§")) = MsgBoxResult.Yes Then
						Call SecureKill(strVFPathFileDest)
						Exit Do
					End If
				Else
					'Ok:
					Exit Do
				End If
			Loop 
			' The file is saved under its original location with the new name; then the global
			' file list is marked invalid so it shows the new file.
			Call vVF.SaveFile(veintVFLocation, strVFPathFileDest, vUser, False, False)
			Call gfrmFrame.InvalidateFileList()
		End If
		
		'Dispose v+file:
		Call vVF.Dispose()
		
	End Sub
	
	Friend Sub StartTreatRow(ByVal vVF As clsVF, ByVal vdrow As System.Data.DataRow, ByVal vUser As clsUser, ByVal vStat As clsCompileMediaStat)
		
		Dim intLang As Integer
		Dim voe As clsVEntry
		Dim vvl As clsVLin
		Dim blnEntryChanged As Boolean
		Dim intI As Integer
		
		For intLang = 1 To 2
			If IIfBln(intLang = 1, mblnMedOfLang1, mblnMedOfLang2) Then
				
				'Treat the entry:
				voe = New clsVEntry(intLang, vVF.VEntry(intLang, vdrow), False, True, True, False, vVF, -1, False, "")
				blnEntryChanged = False
				If voe.mintNVLin > 0 Then
					For intI = 0 To voe.mintNVLin - 1
						vvl = voe.mVLin(intI)
						' A word line is treated only if mblnMedOfWrd is set, any other line only
						' if mblnMedOfPhr is set.
						If IIfBln(vvl.IsWrd, mblnMedOfWrd, mblnMedOfPhr) Then
							Call StartTreatVLin(vVF, intLang, vvl.IsPhr, vvl, blnEntryChanged, vUser, vStat)
						End If
					Next intI
				End If
				' The entry string is rebuilt only if some media element was changed, so rows
				' without found media keep their text unchanged.
				If blnEntryChanged Then
					vVF.VEntry(intLang, vdrow) = voe.ToStringV(False)
				End If
				Call voe.Dispose()
				
			End If
		Next intLang
		
	End Sub
	
	Friend Sub StartTreatVLin(ByVal vVF As clsVF, ByVal vintLang As Integer, ByVal vblnIsPhr As Boolean, ByVal vVLin As clsVLin, ByRef rblnEntryChanged As Boolean, ByVal vUser As clsUser, ByVal vStat As clsCompileMediaStat)
		
		Dim intI As Integer
		Dim strET As String
		Dim ISOLang As clsISOLang
		Dim blnRet As Boolean
		Dim blnRigWasTaken As Boolean
		
		' By default the line's own text is used to build the media key.
		strET = vVLin.mstrText
		blnRigWasTaken = False
		If mblnUseRigForEndings Then
			' The rig text replaces the line text only for a line that is not the first in its
			' entry, has a rig and whose text, after style and gap references are removed, begins
			' with "-", or with "&" when the language is IsOldGreek.
			If vVLin.mVAdds.HasRig And vVLin.IndexInEntry > 0 Then
				Dim strN As String
				strN = NoStyRefs(NoGapRefs(vVLin.mstrText))
				ISOLang = vVF.Lang(vintLang).ISOLang
				If Not ISOLang Is Nothing Then
					If ISOLang.IsOldGreek Then
						blnRet = StrBeginsWith(strN, "&", True)
					ElseIf ISOLang.IsOldHebrew Then 
						blnRet = StrBeginsWith(strN, "-", True)
					Else
						blnRet = StrBeginsWith(strN, "-", True)
					End If
				Else
					blnRet = StrBeginsWith(strN, "-", True)
				End If
				If blnRet Then
					' The first element of add type 1 supplies the text; blnRigWasTaken later
					' keeps the element from being marked as auto text.
					strET = vVLin.mVAdds.mType(1).mElem(0).mstrText
					blnRigWasTaken = True
				End If
			End If
		End If
		
		'Treat the lin:
		Call StartTreatVMeds(vVF, vintLang, vblnIsPhr, strET, blnRigWasTaken, vVLin.mVMeds, rblnEntryChanged, vUser, vStat)
		
		'Treat the adds:
		If mblnMedOfAdds Then
			' Add types 0 to 4 are walked; each element's media use that element's own text, never
			' rig text.
			For intI = 0 To 4
				With vVLin.mVAdds.mType(intI)
					If .HasElem Then
						Dim j As Integer
						For j = 0 To .mintNElem - 1
							With .mElem(j)
								Call StartTreatVMeds(vVF, vintLang, vblnIsPhr, .mstrText, False, .mVMeds, rblnEntryChanged, vUser, vStat)
							End With
						Next j
					End If
				End With
			Next intI
		End If
		
	End Sub
	
	Friend Sub StartTreatVMeds(ByVal vVF As clsVF, ByVal vintLang As Integer, ByVal vblnIsPhr As Boolean, ByVal vstrText As String, ByVal vblnTextIsFromRig As Boolean, ByVal vVMeds As clsVMeds, ByRef rblnEntryChanged As Boolean, ByVal vUser As clsUser, ByVal vStat As clsCompileMediaStat)
		
		Dim mt As clsVMedType
		Dim j As Integer
		Dim strNewKey As String
		Dim blnNewKeyIsAutoText As Boolean
		Dim ve As clsVMedElem
		Dim strList() As String
		Dim blnCollDestHasAlready As Boolean
		Dim blnFileHasHitInIgnoreCollFiles As Boolean
		Dim blnNewKeyStored As Boolean
		Dim intK As Integer
		
		' Only elements of the run's media type are looked at; a line without such elements is
		' left unchanged.
		mt = vVMeds.mType(meintMedType)
        If Not mt.HasElem Then Exit Sub
		
		For j = 0 To mt.mintNElem - 1
			ve = mt.mElem(j)
			
			'This entry must be treated (phon, pic, aud, vid, ...).
			
			'Get media key:
			If ve.mblnIsAutoText Then
				' An element already marked as auto text keeps its text as key.
				strNewKey = ve.mstrText
				blnNewKeyIsAutoText = True
			Else
				strList = Nothing
				strNewKey = ""
				Select Case meintMedType
					Case genuMT.Aud, genuMT.Pic, genuMT.Vid, genuMT.Txt, genuMT.Pho
						' For other elements the key is the first result of the language's auto
						' text rule for this media type and word/phrase kind; an empty or missing
						' result falls back to the element's current text, not marked as auto
						' text.
						strList = vVF.mAutoTexts(vintLang).AutoText(vblnIsPhr, meintMedType).Result(vstrText, vVF.Stys)
					Case Else
						Call UnexpectedCase("")
						strList = Nothing
				End Select
				If Not strList Is Nothing Then
					If strList.Length > 0 Then
						strNewKey = strList(0)
						blnNewKeyIsAutoText = True
					Else
						strNewKey = ve.mstrText
						blnNewKeyIsAutoText = False
					End If
				Else
					strNewKey = ve.mstrText
					blnNewKeyIsAutoText = False
				End If
			End If
			' Only the progress display is updated here; the caption does not take part in key
			' selection.
			vStat.mstrEntryText = vVF.StysCommon.VocCapt(vstrText, vVF.Lang(vintLang).ISOLang, TriState.UseDefault, True)
			Call vStat.MayRefresh(frmCompileMediaInfo)
			
			'Is strNewKey ok?
			If Not String.IsNullOrEmpty(strNewKey) Then
				
				'Yes.
				
				blnCollDestHasAlready = False
				blnFileHasHitInIgnoreCollFiles = False
				blnNewKeyStored = False
				
				' Checks in order: the destination already holds the key, then any ignore
				' collection holds it, and only otherwise is a file copied. The first hit ends the
				' search.
				If mMedCollDest.HasMed(meintMedType, strNewKey) Then
					
					'Mc-Dest has already the file, therefore no need to copy:
					blnCollDestHasAlready = True
					
				Else
					
					'Ignore-files have the file, therefore no need to copy:
					If mintNIgnorePathFile > 0 Then
						For intK = 1 To mintNIgnorePathFile
							If gMediaCollManager.HasMed(mstrIgnorePathFile(intK), meintMedType, strNewKey) Then
								blnFileHasHitInIgnoreCollFiles = True
								Exit For
							End If
						Next intK
					End If
					
					If Not blnFileHasHitInIgnoreCollFiles Then
						'Copy only if needed:
						blnNewKeyStored = StartTreatVMedElem(vVF.mMediaSources(vintLang)(meintMedType), ve.mstrText, strNewKey, vVF.Lang(vintLang).ISOLang, vUser, vStat)
					End If
				End If
				
				' The element is rewritten only if the key is now available somewhere; if the copy
				' failed, the element and entry stay unchanged.
				If blnCollDestHasAlready Or blnFileHasHitInIgnoreCollFiles Or blnNewKeyStored Then
					'Save change in vf-entry:
					ve.mstrText = strNewKey
					' Example: a key from the auto text rule on a line's own media, not from a
					' rig, stays auto text; the same key on an add element or from rig text is
					' stored as plain text.
					ve.mblnIsAutoText = blnNewKeyIsAutoText And ve.ParentMeds.BelongsToLin And Not vblnTextIsFromRig
					rblnEntryChanged = True
				End If
				
			End If
			
		Next j
		
	End Sub
	
	Friend Function StartTreatVMedElem(ByVal vMediaTypeSources As clsMediaTypeSources, ByVal vstrCurKey As String, ByVal vstrDestKey As String, ByVal vISOLang As clsISOLang, ByVal vUser As clsUser, ByVal vStat As clsCompileMediaStat) As Boolean
		
		Dim strPathFile As String
		Dim strTempPathFileI As String
		Dim blnIsAudMp3 As Boolean
		Dim strTempPathFileO As String
		Dim strTempFiles As String
		Dim strT As String
		Dim vWav As clsWavFile
		Dim vNoiseGate As clsWavNoiseGate
		
		' Returns True only when the file was added to mMedCollDest; every early exit returns the
		' Boolean default False.
		Select Case meintMedType
			
			Case genuMT.Pho
				
				'Get phon file (and find out whether that entry/file exists)
				strPathFile = vMediaTypeSources.GetPhon(vstrCurKey, True)
				' An empty path means no source has the key.
				If String.IsNullOrEmpty(strPathFile) Then
					'Nothing available:
					StartTreatVMedElem = False
				Else
					'Add file to media coll:
					If mMedCollDest.AddMed(strPathFile, meintMedType, vstrDestKey, True, False, True) Is Nothing Then
						'Mc-dest has probably exceeded its limitation:
						mblnCancel = True
						' A Nothing result from AddMed stops the whole run through mblnCancel, not
						' just this element.
						StartTreatVMedElem = False
					Else
						'Ok:
						With vStat
							.mintMedFileCount = .mintMedFileCount + 1
						End With
						vStat.mlngTotalSize = SecureFileSize(mMedCollDest.DataPathFile)
						Call vStat.MayRefresh(frmCompileMediaInfo)
						StartTreatVMedElem = True
					End If
				End If
				
			Case Else
				
				'Get media file:
				blnIsAudMp3 = (meintMedType = genuMT.Aud And Not mblnAudioOnlyWav And (mblnAudioCut Or mblnAudioNormalize))
				' PCM is requested only for audio that will be cut or normalized and when
				' mblnAudioOnlyWav is off; otherwise the file is fetched in its stored format.
				If blnIsAudMp3 Then
					strTempPathFileI = vMediaTypeSources.GetFile(vstrCurKey, vUser.TempPath, clsMediaTypeSources.menuAudioFormat.MustBePCM, Nothing, clsMediaTypeSources.menuAllowSources.All)
				Else
					strTempPathFileI = vMediaTypeSources.GetFile(vstrCurKey, vUser.TempPath, clsMediaTypeSources.menuAudioFormat.LeaveUnchanged, Nothing, clsMediaTypeSources.menuAllowSources.All)
				End If
				' No file means the element is skipped and stays unchanged in StartTreatVMeds.
				If String.IsNullOrEmpty(strTempPathFileI) Then
					'Failed:
					StartTreatVMedElem = False
					Exit Function
				End If
				strTempPathFileO = ""
				strTempFiles = ""
				
				If (meintMedType = genuMT.Aud) Then
					' Only .wav files are cut, normalized or compressed; any other format is added
					' as fetched.
					If FileHasSuffix(strTempPathFileI, ".wav") Then
						
						If mblnAudioCut Or mblnAudioNormalize Then
							vWav = New clsWavFile(strTempPathFileI, True, True)
							' If the header did not load, the function leaves with False and no
							' file is added.
							If Not vWav.mblnHeaderLoaded Then
								'This shouldn't happen, really!
								Call vWav.Dispose(True)
								Exit Function
							End If
							Dim opt As clsWavCutOpt = New clsWavCutOpt
							Dim optC As clsWavConvertOpt = New clsWavConvertOpt
							' Cutting trims with a noise gate built from fixed preset values;
							' normalizing follows, so levels are set on the trimmed sound.
							If mblnAudioCut Then
								vNoiseGate = New clsWavNoiseGate
								Call opt.SetPrefsNoiseGate(0.005F, 200)
								Call vNoiseGate.GetFromOpt(opt, vWav)
								Call vWav.Trim(vNoiseGate, True)
							End If
							If mblnAudioNormalize Then
								Call optC.SetPrefsNormalizer()
								Call vWav.Normalize(optC, 0)
							End If
							Call opt.Dispose()
							Call optC.Dispose()
							
							' The result goes to a new temp file, recorded in strTempPathFileO so
							' it can be deleted after adding.
							strTempPathFileO = vUser.NewTempPathFile(".wav")
							Call vWav.Save(strTempPathFileO, Nothing, False)
							Call vWav.Dispose(True)
							strTempPathFileI = strTempPathFileO
						End If
						
						
						' Compression works on the latest file, the processed one if cut or
						' normalize ran, and replaces it as the file to add.
						If mblnAudioCompress Then
							strT = vUser.NewTempPathFile(".mp3")
							' On a negative result the processed wav is deleted and False is
							' returned, so nothing is added for this element.
							If gMP3.CodeToMP3ForPublishing(strTempPathFileI, strT, vUser, vISOLang, vstrDestKey) < 0 Then
								'Failed:
								If Not String.IsNullOrEmpty(strTempPathFileO) Then
									Call SecureKill(strTempPathFileO)
								End If
								Exit Function
							Else
								strTempPathFileI = strT
							End If
							strTempFiles = strTempPathFileI
						End If
						
					End If
				End If
				
				'Add file to media coll:
				If mMedCollDest.AddMed(strTempPathFileI, meintMedType, vstrDestKey, True, False, True) Is Nothing Then
					'Mc-dest has probably exceeded its limitation:
					mblnCancel = True
					' Same cancel rule as in the Pho branch.
					StartTreatVMedElem = False
				Else
					'Ok:
					With vStat
						.mintMedFileCount = .mintMedFileCount + 1
					End With
					vStat.mlngTotalSize = SecureFileSize(mMedCollDest.DataPathFile)
					Call vStat.MayRefresh(frmCompileMediaInfo)
					StartTreatVMedElem = True
				End If
				
				'Delete (possible) temp files:
				If Not String.IsNullOrEmpty(strTempPathFileO) Then
					' strTempPathFileO holds the processed wav and strTempFiles the mp3; each is
					' deleted only if it was created.
					Call SecureKill(strTempPathFileO)
				End If
				If Not String.IsNullOrEmpty(strTempFiles) Then
					Call SecureKill(strTempFiles)
				End If
				
		End Select
		
	End Function
	
End Class
