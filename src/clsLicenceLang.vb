' Manages one language's licence credentials and its share of a concurrent-use limit. The limit is
' tracked in a binary access file opened with shared read/write access, so several running
' instances can use it at once. The file starts with a header (master position, tick counter,
' users online, entry count), followed by 32-byte clsLicenceEntry slots at offset 40, numbered
' from 1. Login finds or appends the caller's slot and admits the caller only while fewer slots
' are online than the licence count allows; Logout marks the slot offline. TimerTick keeps the
' caller's slot alive and lets one instance, the master, age every slot so that abandoned ones
' drop offline. TimerTickBeforeLogin clears all slots once the master has gone silent.
Option Strict Off
Option Explicit On

Friend Class clsLicenceLang
	
	''' <summary>
	''' The header fills the first 24 bytes (six Int32 values). Entry i begins at 40 + i*32, so
	''' entry 1 starts at byte 72.
	''' </summary>
	Private Const mintENTRY_OFFSET As Integer = 40
	
	Friend mstrAccessPathFile As String
	Private meintLangID As clsLicence.menuLicLang
	Friend mblnVisible As Boolean
	Friend mstrCustomerID As String
	Friend mstrPassword As String
	''' <summary>
	''' Licence count for this language, set by SetPassword or CalcNLicence; Login still admits one
	''' user when it is 0.
	''' </summary>
	Friend mintNLicence As Integer
	
	''' <summary>
	''' 1-based slot of this instance's entry in the access file, or 0 when it has none.
	''' </summary>
	Friend mintUserPos As Integer
	''' <summary>
	''' True while this instance holds a seat. The three flags below record which components use it,
	''' and the seat is released only when all three are cleared.
	''' </summary>
	Friend mblnUserAccess As Boolean
	Friend mblnUserAccessVoc As Boolean
	Friend mblnUserAccessDict As Boolean
	Friend mblnUserAccessHAPI As Boolean
	
	''' <summary>
	''' Header fields, refreshed by LoadHeader and written back by SaveHeader. mintPosMaster is the
	''' slot of the instance doing the housekeeping in TimerTick, and that instance raises
	''' mintTickCounter on each of its ticks.
	''' </summary>
	Friend mintPosMaster As Integer
	Friend mintTickCounter As Integer
	Friend mintNUsersOnline As Integer
	Friend mintNEntry As Integer
	
	''' <summary>
	''' Local state for detecting a silent master: the number of consecutive checks in which the
	''' shared tick counter did not change, the counter value seen at the last check, and whether
	''' TimerTickBeforeLogin has already reset the slots.
	''' </summary>
	Friend mintMasterInactive As Integer
	Friend mintTickCounterCopy As Integer
	Friend mblnEntriesCleared As Boolean
	
	Friend Sub New(ByVal vstrSLicPath As String, ByVal veintLangID As clsLicence.menuLicLang, ByVal vblnVisible As Boolean)
		
		meintLangID = veintLangID
		' The file name carries the language ID, so each language keeps its own access file under
		' the given path.
		mstrAccessPathFile = modCommonFile.PathAndFile(vstrSLicPath, "Lic-" & modCommonVar.DataStrDigits(veintLangID, 2, True) & modMain.gstrSUFFIX_DT(modMain.genuVersion.V5))
		mblnVisible = vblnVisible
		
	End Sub
	
	''' <summary>
	''' Reads the customer ID and then the password from an open legacy file number, and decrypts
	''' both with the LangTable key type.
	''' </summary>
	Friend Sub LoadVT2Licence(ByVal vintNFile As Integer)
		
		Dim strCustomerID As String
		Dim strPassword As String
		
		strCustomerID = ""
		strPassword = ""
		
		Input(vintNFile, strCustomerID)
		Input(vintNFile, strPassword)
		
		mstrCustomerID = clsCrypt.DeCrypt(clsCrypt.menuType.LangTable, modCommonFile.IOTextVT2Restore(strCustomerID))
		mstrPassword = clsCrypt.DeCrypt(clsCrypt.menuType.LangTable, modCommonFile.IOTextVT2Restore(strPassword))
		
	End Sub
	
	''' <summary>
	''' Reads and discards the same two fields, which skips a language's record while keeping the
	''' file position in step.
	''' </summary>
	Friend Shared Sub LoadVT2LicenceDummy(ByVal vintNFile As Integer)
		
		Dim strCustomerID As String
		
		strCustomerID = ""
		
		Input(vintNFile, strCustomerID)
		Input(vintNFile, strCustomerID)
		
	End Sub
	
	''' <summary>
	''' Both Latin variants share one caption; an unknown ID is reported through UnexpectedCase and
	''' yields an empty string.
	''' </summary>
	Friend ReadOnly Property LangCaption() As String
		Get
			
			Select Case meintLangID
				Case clsLicence.menuLicLang.Sum
					LangCaption = modMain.Ty("Summe§04916§")
				Case clsLicence.menuLicLang.Deu
					LangCaption = modMain.Ty("Deutsch§04917§")
				Case clsLicence.menuLicLang.Eng
					LangCaption = modMain.Ty("Englisch§04918§")
				Case clsLicence.menuLicLang.Fra
					LangCaption = modMain.Ty("Französisch§04919§")
				Case clsLicence.menuLicLang.Gri
					LangCaption = modMain.Ty("Griechisch§04920§")
				Case clsLicence.menuLicLang.Heb
					LangCaption = modMain.Ty("Hebräisch§04921§")
				Case clsLicence.menuLicLang.Ita
					LangCaption = modMain.Ty("Italienisch§04922§")
				Case clsLicence.menuLicLang.Lat_BrVR, clsLicence.menuLicLang.Lat_LKG
					LangCaption = modMain.Ty("Latein§04923§")
				Case clsLicence.menuLicLang.Por
					LangCaption = modMain.Ty("Portugiesisch§04924§")
				Case clsLicence.menuLicLang.Rus
					LangCaption = modMain.Ty("Russisch§04925§")
				Case clsLicence.menuLicLang.Spa
					LangCaption = modMain.Ty("Spanisch§04926§")
				Case clsLicence.menuLicLang.Tür
					LangCaption = modMain.Ty("Türkisch§04927§")
				Case clsLicence.menuLicLang.Bus
					LangCaption = modMain.Ty("Business English§04928§")
				Case clsLicence.menuLicLang.Tec
					LangCaption = modMain.Ty("Technisches Englisch§04929§")
				Case clsLicence.menuLicLang.The
					LangCaption = modMain.Ty("Hebräisch•Griechisch•Latein§04930§")
				Case Else
					modMain.UnexpectedCase("")
					LangCaption = ""
			End Select
			
		End Get
	End Property
	
	''' <summary>
	''' Writes exactly two lines, which LoadLicence and LoadLicenceDummy read back in the same
	''' order.
	''' </summary>
	Friend Sub SaveLicence(ByVal swr As IO.StreamWriter)
		
		swr.WriteLine(modCommonFile.IOText(clsCrypt.Crypt(clsCrypt.menuType.LangTable, mstrCustomerID)))
		swr.WriteLine(modCommonFile.IOText(clsCrypt.Crypt(clsCrypt.menuType.LangTable, mstrPassword)))
		
	End Sub
	
	Friend Sub LoadLicence(ByVal veintVersion As modMain.genuVersion, ByVal srd As IO.StreamReader)
		
		Dim strCustomerIDEnc As String
		Dim strPasswordEnc As String
		
		Select Case veintVersion
			Case modMain.genuVersion.V1, modMain.genuVersion.V2
				modMain.UnexpectedCase("")
				
			Case Else
				
				strCustomerIDEnc = modCommonFile.IOTextRestore(srd.ReadLine)
				strPasswordEnc = modCommonFile.IOTextRestore(srd.ReadLine)
				
				mstrCustomerID = clsCrypt.DeCrypt(clsCrypt.menuType.LangTable, strCustomerIDEnc)
				mstrPassword = clsCrypt.DeCrypt(clsCrypt.menuType.LangTable, strPasswordEnc)
				
		End Select
		
	End Sub
	
	''' <summary>
	''' Consumes the two lines without storing them, keeping the reader aligned for the next
	''' language.
	''' </summary>
	Friend Shared Sub LoadLicenceDummy(ByVal veintVersion As modMain.genuVersion, ByVal srd As IO.StreamReader)
		
		Dim strDummy As String
		
		Select Case veintVersion
			Case modMain.genuVersion.V1, modMain.genuVersion.V2
				modMain.UnexpectedCase("")
				
			Case Else
				
				strDummy = ""
				
				strDummy = modCommonFile.IOTextRestore(srd.ReadLine)
				strDummy = modCommonFile.IOTextRestore(srd.ReadLine)
				
		End Select
		
	End Sub
	
	Friend Sub SetPassword(ByVal vstrCustomerID As String, ByVal vstrPassword As String, ByVal vintNLicence As Integer)
		
		mstrCustomerID = vstrCustomerID
		mstrPassword = vstrPassword
		mintNLicence = vintNLicence
		
	End Sub
	
	Friend Sub ClearUser()
		
		mintUserPos = 0
		
		ClearUserAccess()
		
	End Sub
	
	Friend Sub ClearUserAccess()
		
		mblnUserAccess = False
		mblnUserAccessVoc = False
		mblnUserAccessDict = False
		mblnUserAccessHAPI = False
		
	End Sub
	
	''' <summary>
	''' Flags are only ever set here, so repeated calls accumulate components; a call with Voc after
	''' one with Dict leaves both on.
	''' </summary>
	Friend Sub BeginUserAccess(ByVal vblnUseVoc As Boolean, ByVal vblnUseDict As Boolean, ByVal vblnUseHAPI As Boolean)
		
		mblnUserAccess = True
		
		If vblnUseVoc Then
			mblnUserAccessVoc = True
		End If
		
		If vblnUseDict Then
			mblnUserAccessDict = True
		End If
		
		If vblnUseHAPI Then
			mblnUserAccessHAPI = True
		End If
		
	End Sub
	
	''' <summary>
	''' Example: with Voc and Dict on, ending Voc returns False, and ending Dict afterwards returns
	''' True.
	''' </summary>
	Friend Function EndUserAccess(ByVal vblnShutDownVoc As Boolean, ByVal vblnShutDownDict As Boolean, ByVal vblnShutDownHAPI As Boolean) As Boolean
		
		If vblnShutDownVoc Then
			mblnUserAccessVoc = False
		End If
		
		If vblnShutDownDict Then
			mblnUserAccessDict = False
		End If
		
		If vblnShutDownHAPI Then
			mblnUserAccessHAPI = False
		End If
		
		EndUserAccess = Not (mblnUserAccessVoc Or mblnUserAccessDict Or mblnUserAccessHAPI)
		
	End Function
	
	Friend Sub ClearHeader()
		
		mintPosMaster = 0
		mintTickCounter = 0
		mintNUsersOnline = 0
		mintNEntry = 0
		
	End Sub
	
	''' <summary>
	''' Returns 0 when the header was read, -1 for an empty file or a stored version above 40050,
	''' and -2 when reading throws. ClearHeader runs first, so any failure leaves the header fields
	''' at zero.
	''' </summary>
	Friend Function LoadHeader(ByVal veintVersion As modMain.genuVersion, ByVal brd As IO.BinaryReader) As Integer
		
		Dim intHeaderLength As Integer = Nothing
		Dim intKeyVersion As Integer
		Dim ex As Exception
		
		Select Case veintVersion
			Case modMain.genuVersion.V1, modMain.genuVersion.V2
				modMain.UnexpectedCase("")
				
			Case Else
				
				Try
					
					ClearHeader()
					
					If brd.BaseStream.Length = 0 Then
						LoadHeader = -1
						Exit Function
					End If
					
					SetFileStreamPosition(brd.BaseStream, 0)
					
					intKeyVersion = brd.ReadInt32
					intHeaderLength = brd.ReadInt32
					
					' SaveHeader writes 30000 into this first Int32 and 40050 into the second, so
					' files it has written pass this check.
					If intKeyVersion > 40050 Then
						modMain.VersionError(mstrAccessPathFile, intKeyVersion)
						LoadHeader = -1
						Exit Function
					End If
					
					mintPosMaster = brd.ReadInt32
					mintTickCounter = brd.ReadInt32
					mintNUsersOnline = brd.ReadInt32
					mintNEntry = brd.ReadInt32
					
					LoadHeader = 0
					
				Catch ex
					
					LoadHeader = -2
					
				End Try
				
		End Select
		
	End Function
	
	''' <summary>
	''' Rewrites the header in place from byte 0: two fixed Int32 values, then the four header
	''' fields, 24 bytes in all. Returns -1 if writing throws.
	''' </summary>
	Friend Function SaveHeader(ByVal bwr As IO.BinaryWriter) As Integer
		
		Dim ex As Exception
		
		Try
			
			SetFileStreamPosition(bwr.BaseStream, 0)
			
			bwr.Write(30000)
			bwr.Write(40050)
			bwr.Write(mintPosMaster)
			bwr.Write(mintTickCounter)
			bwr.Write(mintNUsersOnline)
			bwr.Write(mintNEntry)
			
			SaveHeader = 0
			
		Catch ex
			
			SaveHeader = -1
			
		End Try
		
	End Function
	
	''' <summary>
	''' Returns 0 when the slot was read, -1 when nothing is stored at the slot's offset, and -2 on
	''' an exception. The entry is cleared first, so a failed read leaves user ID 0 and status 0,
	''' which callers treat as a free, offline slot.
	''' </summary>
	Friend Function LoadEntry(ByVal veintVersion As modMain.genuVersion, ByVal brd As IO.BinaryReader, ByVal vintIEntry As Integer, ByVal vEntry As clsLicenceEntry) As Integer
		
		Dim ex As Exception
		
		Select Case veintVersion
			Case modMain.genuVersion.V1, modMain.genuVersion.V2
				modMain.UnexpectedCase("")
				
			Case Else
				
				Try
					
					vEntry.Clear()
					
					SetFileStreamPosition(brd.BaseStream, mintENTRY_OFFSET + vintIEntry * clsLicenceEntry.mintLENGTH_IN_BYTES)
					
					If brd.PeekChar = -1 Then
						LoadEntry = -1
						Exit Function
					End If
					
					vEntry.Load(veintVersion, brd)
					
					LoadEntry = 0
					
				Catch ex
					
					LoadEntry = -2
					
				End Try
				
		End Select
		
	End Function
	
	Friend Function SaveEntry(ByVal bwr As IO.BinaryWriter, ByVal vintIEntry As Integer, ByVal vEntry As clsLicenceEntry) As Integer
		
		Dim ex As Exception
		
		Try
			
			SetFileStreamPosition(bwr.BaseStream, mintENTRY_OFFSET + vintIEntry * clsLicenceEntry.mintLENGTH_IN_BYTES)
			
			vEntry.Save(bwr)
			
			SaveEntry = 0
			
		Catch ex
			
			SaveEntry = -1
			
		End Try
		
	End Function
	
	''' <summary>
	''' The decrypted password must begin with the customer ID (ignoring case) followed by a null
	''' character. The rest is read as 3-character groups: language ID, then the high and low byte
	''' of a licence count. Example: a group with character codes (this language, 1, 4) gives 256*1
	''' + 4 = 260 licences.
	''' </summary>
	Friend Sub CalcNLicence(ByVal vLangSum As clsLicenceLang)
		
		Dim strCustomerID As String
		Dim strPassword As String
		Dim intNLicence As Integer
		
		' Customer IDs shorter than five characters, or an empty password, leave mintNLicence
		' unchanged.
		If Len(mstrCustomerID) < 5 Or mstrPassword = "" Then Exit Sub
		
		strCustomerID = mstrCustomerID
		strPassword = clsCrypt.DeCrypt(clsCrypt.menuType.Licence_VT4OrHigher, mstrPassword)
		
		If LCase(Left(strPassword, Len(strCustomerID) + 1)) <> LCase(strCustomerID & vbNullChar) Then Exit Sub
		
		' Skips the customer ID and the null separator, leaving only the groups.
		strPassword = Mid(strPassword, Len(strCustomerID) + 2)
		
		Do While strPassword <> ""
			
			If modCommonVar.SecureAscW(Left(strPassword, 1), 0) = meintLangID Then
				
				intNLicence = 256 * modCommonVar.SecureAscW(Mid(strPassword, 2, 1), 0) + modCommonVar.SecureAscW(Mid(strPassword, 3, 1), 0)
				
				' The summary object keeps the largest matching count. Any other language stores
				' its own count and adds it to the summary, so the summary's total grows with each
				' call.
				If (vLangSum Is Me) Then
					vLangSum.mintNLicence = modCommonVar.MaxInt(vLangSum.mintNLicence, intNLicence)
				Else
					mintNLicence = intNLicence
					vLangSum.mintNLicence = vLangSum.mintNLicence + intNLicence
				End If
				
			End If
			
			' Groups are consumed three characters at a time, whether or not the language matched.
			strPassword = Mid(strPassword, 4)
			
		Loop
		
	End Sub
	
	''' <summary>
	''' Returns True when this instance holds a seat for the language; if it already does, only the
	''' component flags are added. Otherwise it opens the shared file, repairs a missing or
	''' unreadable header, locates the user's slot and counts online slots. If the count is under
	''' the limit, it marks the slot online and writes it back. vUser.mintLicLastPos caches the slot
	''' per language to shorten the next search.
	''' </summary>
	Friend Function Login(ByVal vblnShowErrMsg As Boolean, ByVal vblnUseVoc As Boolean, ByVal vblnUseDict As Boolean, ByVal vblnUseHAPI As Boolean, ByVal vintUserID As Integer, ByVal vUser As clsUser) As Boolean
		
		Dim intLastPos As Integer
		Dim intNEntryOccupied As Integer
		Dim intNUsersOnline As Integer
		Dim intStatus As Integer
		Dim intTargetPos As Integer
		Dim intUserPos As Integer
		Dim lvlicUserEntry As clsLicenceEntry
		Dim fs As IO.FileStream = Nothing
		Dim brd As IO.BinaryReader = Nothing
		Dim bwr As IO.BinaryWriter = Nothing
		Dim ex As Exception
		
		Try
			
			lvlicUserEntry = New clsLicenceEntry
			
			If mblnUserAccess Then
				
				BeginUserAccess(vblnUseVoc, vblnUseDict, vblnUseHAPI)
				
				Login = True
				Exit Function
				
			End If
			
			intNEntryOccupied = 0
			
			modCommonFile.CreateDirTree(mstrAccessPathFile, True)
			
			fs = New IO.FileStream(mstrAccessPathFile, IO.FileMode.OpenOrCreate, IO.FileAccess.ReadWrite, IO.FileShare.ReadWrite)
			brd = New IO.BinaryReader(fs, modMain.gencBINARY_READER)
			bwr = New IO.BinaryWriter(fs)
			
			intNUsersOnline = 0
			intTargetPos = 0
			
			intStatus = LoadHeader(modMain.genuVersion.V5, brd)
			
			' An empty, too-new or unreadable header is replaced by a zeroed one. If even that
			' cannot be written, login fails with the write-error message.
			If intStatus < 0 Then
				
				ClearHeader()
				intStatus = SaveHeader(bwr)
				
				If intStatus < 0 Then
					
					ClearUserAccess()
					LoginShowErrorMessage(vblnShowErrMsg)
					
					mintUserPos = 0
					vUser.mintLicLastPos(meintLangID) = 0
					
					Login = False
					
					Exit Function
					
				End If
				
			End If
			
			intLastPos = vUser.mintLicLastPos(meintLangID)
			
			' Fast path: the remembered slot is used only if it still holds this user ID.
			If intLastPos > 0 And intLastPos <= mintNEntry Then
				
				LoadEntry(modMain.genuVersion.V5, brd, intLastPos, lvlicUserEntry)
				
				If lvlicUserEntry.mintUserID = vintUserID Then
					intTargetPos = intLastPos
				End If
				
			End If
			
			' Linear search from slot 1 that also counts online slots up to the match.
			' intNEntryOccupied records how far it got, so the count can be finished below without
			' reading those slots twice.
			If intTargetPos = 0 AndAlso mintNEntry > 0 Then
				
				For intUserPos = 1 To mintNEntry
					
					LoadEntry(modMain.genuVersion.V5, brd, intUserPos, lvlicUserEntry)
					
					If lvlicUserEntry.mbytStatus > 0 Then
						intNUsersOnline = intNUsersOnline + 1
					End If
					
					intNEntryOccupied = intUserPos
					
					If lvlicUserEntry.mintUserID = vintUserID Then
						
						intTargetPos = intUserPos
						
						Exit For
						
					End If
					
				Next intUserPos
				
			End If
			
			If intTargetPos > 0 Then
				
				LoadEntry(modMain.genuVersion.V5, brd, intTargetPos, lvlicUserEntry)
				
				' The user's slot is already online, for example from another session with the
				' same user ID. Access is granted without taking a further seat or touching the
				' header.
				If lvlicUserEntry.mbytStatus > 0 Then
					
					BeginUserAccess(vblnUseVoc, vblnUseDict, vblnUseHAPI)
					
					mintUserPos = intTargetPos
					vUser.mintLicLastPos(meintLangID) = intTargetPos
					
					Login = True
					
					Exit Function
					
				End If
				
			End If
			
			' Completes the online count over the slots not yet scanned. When the fast path found
			' the slot, intNEntryOccupied is still 0, so this covers every slot.
			If intNEntryOccupied < mintNEntry Then
				
				For intUserPos = intNEntryOccupied + 1 To mintNEntry
					
					LoadEntry(modMain.genuVersion.V5, brd, intUserPos, lvlicUserEntry)
					
					If lvlicUserEntry.mbytStatus > 0 Then
						intNUsersOnline = intNUsersOnline + 1
					End If
					
				Next intUserPos
				
			End If
			
			' There is always at least one seat. With mintNLicence 0 or 1, a user is admitted only
			' when no slot is online; with 3 licences and 2 online, the user is admitted.
			If intNUsersOnline < modCommonVar.MaxInt(mintNLicence, 1) Then
				
				' Reloads the header, because other instances may have changed the entry count or
				' online count since it was first read.
				LoadHeader(modMain.genuVersion.V5, brd)
				
				' No slot exists yet for this user, so a new one is appended after the last slot,
				' with its first login time set to now.
				If intTargetPos = 0 Then
					
					mintNEntry = mintNEntry + 1
					intTargetPos = mintNEntry
					
					mintUserPos = intTargetPos
					
					lvlicUserEntry = New clsLicenceEntry(vintUserID)
					
				Else
					
					LoadEntry(modMain.genuVersion.V5, brd, intTargetPos, lvlicUserEntry)
					
				End If
				
				mintNUsersOnline = mintNUsersOnline + 1
				' The header is saved before the entry, so the new slot count is recorded even if
				' writing the entry fails.
				SaveHeader(bwr)
				
				lvlicUserEntry.Login()
				
				intStatus = SaveEntry(bwr, intTargetPos, lvlicUserEntry)
				
				If intStatus = 0 Then
					
					BeginUserAccess(vblnUseVoc, vblnUseDict, vblnUseHAPI)
					
					Login = True
					
				Else
					
					ClearUserAccess()
					Login = False
					
					LoginShowErrorMessage(vblnShowErrMsg)
					
				End If
				
			Else
				
				If vblnShowErrMsg Then
					
					ClearUserAccess()
					Login = False
					
					' The summary language and individual languages use different wording, each in
					' three forms: for one, two or more licences.
					If meintLangID = clsLicence.menuLicLang.Sum Then
						
						If mintNLicence <= 1 Then
							modMain.MsgBoxWithProgramTitle(modMain.Ty("Anmeldung gescheitert: Die Lizenz wird bereits von einem anderen Anwender genutzt.§04931§") & vbNewLine & vbNewLine & modMain.Ty("Hinweis: Falls dieses Problem durch einen vorangegangenen Systemabsturz hervorgerufen wurde" & ", schließen Sie bitte dieses Fenster, warten Sie 4 Minuten OHNE den+V+trainer zu beenden und melden Sie sich dann erneut an.§04932§"), MsgBoxStyle.OkOnly)
						ElseIf mintNLicence = 2 Then
							modMain.MsgBoxWithProgramTitle(modMain.Ty("Anmeldung gescheitert: Beide Lizenzen werden bereits von anderen Anwendern genutzt.§04933§"), MsgBoxStyle.OkOnly)
						Else
							modMain.MsgBoxWithProgramTitle(modCommonVar.Tx(modMain.Ty("Anmeldung gescheitert: Alle ~1 Lizenzen werden bereits von anderen Anwendern genutzt.§04934§"), CultStr(mintNLicence, True)), MsgBoxStyle.OkOnly)
						End If
						
					Else
						
						If mintNLicence <= 1 Then
							modMain.MsgBoxWithProgramTitle(modCommonVar.Tx(modMain.Ty("Anmeldung gescheitert: Die ~1-Lizenz wird bereits von einem anderen Anwender genutzt.§04935§"), LangCaption), MsgBoxStyle.OkOnly)
						ElseIf mintNLicence = 2 Then
							modMain.MsgBoxWithProgramTitle(modCommonVar.Tx(modMain.Ty("Anmeldung gescheitert: Beide ~1-Lizenzen werden bereits von anderen Anwendern genutzt.§04936§"), LangCaption), MsgBoxStyle.OkOnly)
						Else
							modMain.MsgBoxWithProgramTitle(modCommonVar.Tx(modMain.Ty("Anmeldung gescheitert: Alle ~1 ~2-Lizenzen werden bereits von anderen Anwendern genutzt.§04937§"), CultStr(mintNLicence, True), LangCaption), MsgBoxStyle.OkOnly)
						End If
						
					End If
					
				End If
				
			End If
			
			' Reached after a grant or a refusal. On a refusal with no existing slot this stores
			' 0, so the next login searches again.
			mintUserPos = intTargetPos
			vUser.mintLicLastPos(meintLangID) = intTargetPos
			
		Catch ex
			
			' Any I/O error during login revokes all component flags and fails the login.
			ClearUserAccess()
			
			LoginShowErrorMessage(vblnShowErrMsg)
			
			Login = False
			
		Finally
			
			' Runs on every exit path, including the early Exit Function returns, so the file is
			' always closed.
			modCommonFile.SecureClose(brd, bwr, fs)
			
		End Try
		
	End Function
	
	Private Sub LoginShowErrorMessage(ByVal vblnShowErrMsg As Boolean)
		
		If vblnShowErrMsg Then
			modMain.MsgBoxWithProgramTitle(modCommonVar.Tx(modMain.Ty("Anmeldung gescheitert: Fehler{{error}} beim Schreibzugriff auf die Datei '~1'. Bitte heben Sie den Schreibschutz für den Ordner '~2' und die darin befindlichen Dateien auf.§04938§"), FileOf(mstrAccessPathFile), PathOf(mstrAccessPathFile)), MsgBoxStyle.OkOnly)
		End If
		
	End Sub
	
	''' <summary>
	''' Releases the seat only when EndUserAccess reports no remaining component. The slot is set
	''' offline only if it still carries this user ID. The header's online count is then lowered,
	''' and the master position is cleared if this instance held it.
	''' </summary>
	Friend Sub Logout(ByVal vblnShutDownVoc As Boolean, ByVal vblnShutDownDict As Boolean, ByVal vblnShutDownHAPI As Boolean, ByVal vintUserID As Integer)
		
		Dim bwr As IO.BinaryWriter
		Dim fs As IO.FileStream
		Dim intStatus As Integer
		Dim intUserPos As Integer
		Dim brd As IO.BinaryReader
		Dim lvlicUserEntry As clsLicenceEntry
		
		lvlicUserEntry = New clsLicenceEntry
		
		If EndUserAccess(vblnShutDownVoc, vblnShutDownDict, vblnShutDownHAPI) Then
			
			If mblnUserAccess Then
				
				If mintUserPos > 0 And mintUserPos <= mintNEntry Then
					
					fs = New IO.FileStream(mstrAccessPathFile, IO.FileMode.OpenOrCreate, IO.FileAccess.ReadWrite, IO.FileShare.ReadWrite)
					brd = New IO.BinaryReader(fs, modMain.gencBINARY_READER)
					bwr = New IO.BinaryWriter(fs)
					
					intUserPos = mintUserPos
					
					intStatus = LoadEntry(modMain.genuVersion.V5, brd, intUserPos, lvlicUserEntry)
					
					If (intStatus = 0) And (lvlicUserEntry.mintUserID = vintUserID) Then
						
						lvlicUserEntry.mbytStatus = 0
						
						intStatus = SaveEntry(bwr, intUserPos, lvlicUserEntry)
						
					ElseIf (lvlicUserEntry.mintUserID <> 0) Then
						
					End If
					
					intStatus = LoadHeader(modMain.genuVersion.V5, brd)
					
					If (intStatus = 0) Then
						
						' Clearing the master lets another instance claim it at its next tick
						' instead of waiting out the inactivity count.
						If mintUserPos = mintPosMaster Then mintPosMaster = 0
						
						mintNUsersOnline = mintNUsersOnline - 1
						SaveHeader(bwr)
						
					End If
					
					SecureClose(brd, bwr, fs)
					
				End If
				
				mblnUserAccess = False
				
			End If
			
		End If
		
	End Sub
	
	''' <summary>
	''' Periodic keep-alive for a logged-in instance. Each call re-reads the header and runs the
	''' master election. The master then ages every slot and recounts the users online. Finally the
	''' instance sets its own slot back to status 1 and raises its mintMinCount.
	''' </summary>
	Friend Sub TimerTick(ByVal vintUserID As Integer)
		
		Dim bwr As IO.BinaryWriter = Nothing
		Dim fs As IO.FileStream = Nothing
		Dim blnErrMsg As Boolean
		Dim intNEntryCopy As Integer
		Dim intStatus As Integer
		Dim intUser As Integer
		Dim brd As IO.BinaryReader = Nothing
		Dim lvlicUserEntry As clsLicenceEntry
		Dim ex As Exception
		
		lvlicUserEntry = New clsLicenceEntry
		
		If Not mblnUserAccess Then
			Exit Sub
		End If
		
		blnErrMsg = False
		
		Try
			
			modCommonFile.CreateDirTree(mstrAccessPathFile, True)
			
			fs = New IO.FileStream(mstrAccessPathFile, IO.FileMode.OpenOrCreate, IO.FileAccess.ReadWrite, IO.FileShare.ReadWrite)
			brd = New IO.BinaryReader(fs, modMain.gencBINARY_READER)
			bwr = New IO.BinaryWriter(fs)
			
			intStatus = LoadHeader(modMain.genuVersion.V5, brd)
			
			Select Case intStatus
				Case -2
					
				Case -1
					
					blnErrMsg = True
					
				Case 0
					
					' A non-master counts calls in which the shared tick counter did not move; at
					' the second such call, or when no master is set, this instance takes over.
					' Example: the counter stays at 17 across two checks, mintMasterInactive
					' reaches 2, and mintPosMaster becomes mintUserPos.
					If mintPosMaster <> mintUserPos Then
						mintMasterInactive = modCommonVar.IIfInt(mintTickCounter <> mintTickCounterCopy, 0, mintMasterInactive + 1)
						If (mintPosMaster = 0) Or (mintMasterInactive = 2) Then mintPosMaster = mintUserPos
					End If
					
					mintTickCounterCopy = mintTickCounter
					
					If mintPosMaster = mintUserPos Then
						
						mintTickCounter = mintTickCounter + 1
						mintMasterInactive = 0
						
						intNEntryCopy = 0
						
						For intUser = 1 To mintNEntry
							
							If LoadEntry(modMain.genuVersion.V5, brd, intUser, lvlicUserEntry) = 0 Then
								
								' Status ages 1 → 2 → 3 on successive master ticks, and any higher
								' value drops to 0, so a slot whose owner stops ticking goes
								' offline after three master ticks. Only slots at 1 or 2 before
								' aging are counted as online.
								Select Case lvlicUserEntry.mbytStatus
									
									Case 0
										
									Case 1, 2
										
										intNEntryCopy = intNEntryCopy + 1
										lvlicUserEntry.mbytStatus = lvlicUserEntry.mbytStatus + 1
										
										SaveEntry(bwr, intUser, lvlicUserEntry)
										
									Case Else
										
										lvlicUserEntry.mbytStatus = 0
										
										SaveEntry(bwr, intUser, lvlicUserEntry)
										
								End Select
								
							End If
							
						Next intUser
						
						mintNUsersOnline = intNEntryCopy
						SaveHeader(bwr)
						
						' The slot whose position equals the number online gets its mintMinSim
						' raised. With 3 users online, slot 3's counter grows by one, so slot k
						' tallies master ticks that saw k users online.
						If intNEntryCopy > 0 And intNEntryCopy <= mintNEntry Then
							If LoadEntry(modMain.genuVersion.V5, brd, intNEntryCopy, lvlicUserEntry) = 0 Then
								lvlicUserEntry.mintMinSim = lvlicUserEntry.mintMinSim + 1
								SaveEntry(bwr, intNEntryCopy, lvlicUserEntry)
							End If
						End If
						
					End If
					
				Case Else
					
			End Select
			
			' The own slot goes back to status 1 after the master pass, undoing the aging just
			' applied to it. A different user ID in the slot sets blnErrMsg instead.
			intStatus = LoadEntry(modMain.genuVersion.V5, brd, mintUserPos, lvlicUserEntry)
			
			Select Case intStatus
				Case -2
					
					Exit Sub
					
				Case -1
					
					blnErrMsg = True
					Exit Sub
					
				Case 0
					
					If lvlicUserEntry.mintUserID = vintUserID Then
						lvlicUserEntry.mbytStatus = 1
						lvlicUserEntry.mintMinCount = lvlicUserEntry.mintMinCount + 1
						SaveEntry(bwr, mintUserPos, lvlicUserEntry)
					Else
						blnErrMsg = True
					End If
					
					Exit Sub
					
				Case Else
					
					Exit Sub
					
			End Select
			
		Catch ex
			
			' The message appears only when an exception follows a step that set blnErrMsg.
			If blnErrMsg Then
				modMain.MsgBoxWithProgramTitle(modMain.Ty("Fehler{{error}} beim Aktualisieren der Lizenzinformationen!§04939§"), MsgBoxStyle.OkOnly)
			End If
			
		Finally
			
			modCommonFile.SecureClose(brd, bwr, fs)
			
		End Try
		
	End Sub
	
	''' <summary>
	''' Runs before this instance logs in. When the master has been silent, it sets every slot
	''' offline and resets the users-online count to 0. It returns True only for the summary
	''' language, and only on the call that performs this reset.
	''' </summary>
	Friend Function TimerTickBeforeLogin() As Boolean
		
		Dim bwr As IO.BinaryWriter = Nothing
		Dim fs As IO.FileStream = Nothing
		Dim intStatus As Integer
		Dim intUser As Integer
		Dim brd As IO.BinaryReader = Nothing
		Dim lvlicUserEntry As clsLicenceEntry
		Dim ex As Exception
		
		TimerTickBeforeLogin = False
		
		If Not modCommonFile.FileExists(mstrAccessPathFile) Then Exit Function 'falls z. B. wg. vorherigem Fehler nicht angelegt bzw. vorhanden
		
		Try
			
			fs = New IO.FileStream(mstrAccessPathFile, IO.FileMode.OpenOrCreate, IO.FileAccess.ReadWrite, IO.FileShare.ReadWrite)
			brd = New IO.BinaryReader(fs, modMain.gencBINARY_READER)
			bwr = New IO.BinaryWriter(fs)
			
			intStatus = LoadHeader(modMain.genuVersion.V5, brd)
			
			Select Case intStatus
				Case -2
					Exit Function
				Case -1 'Datei konnte nicht angelegt werden bzw. ist noch nicht vorhanden
					Exit Function
				Case 0
					If Not mblnEntriesCleared Then
						'einmal pro Login-Versuch
						mintMasterInactive = modCommonVar.IIfInt(mintTickCounter <> mintTickCounterCopy, 0, mintMasterInactive + 1)
						mintTickCounterCopy = mintTickCounter
						' Needs three consecutive checks with an unchanged tick counter, one more
						' than the takeover threshold in TimerTick.
						If mintMasterInactive = 3 Then
							'typischerweise Master-Machine beim Herunterfahren tot
							lvlicUserEntry = New clsLicenceEntry
							For intUser = 1 To mintNEntry
								If LoadEntry(modMain.genuVersion.V5, brd, intUser, lvlicUserEntry) = 0 Then
									lvlicUserEntry.mbytStatus = 0
									SaveEntry(bwr, intUser, lvlicUserEntry)
								End If
							Next intUser
							mintNUsersOnline = 0
							SaveHeader(bwr)
							mblnEntriesCleared = True
							If meintLangID = clsLicence.menuLicLang.Sum Then
								TimerTickBeforeLogin = True
								'dann 1 Meldung pro Programm-Start/Versuch
							Else
								'dann keine weitere Meldung pro Programm-Start/Versuch
							End If
						End If
					End If
				Case Else
			End Select
			
		Catch ex
			
		Finally
			
			modCommonFile.SecureClose(brd, bwr, fs)
			
		End Try
		
	End Function
End Class
