''' <summary>
''' Holds one complete set of text styles (clsSty objects) plus per-view paragraph factors, picture
''' styles and compose formats, and turns tagged vocabulary text into plain captions. The mSty array
''' keeps main styles in slots 0 to mintStyAdd1 - 1, with slot 0 as the standard style, followed by
''' the "+" added styles up to mintNSty - 1. NewSty inserts at the main/added boundary and shifts
''' the added styles up, which is how the preset builders and loaders fill the array. Loading reads
''' the current text format, old VT1/VT2 files or data tables, then applies the UpgradeTo* steps in
''' version order so older data ends up in the current layout. The shared constructor builds
''' read-only preset instances that the upgrade and comparison code relies on. The caption methods
''' scan "[...]" tags, switch the current style on "[sty x]" and convert text written in legacy
''' symbol fonts to Unicode by font name.
''' </summary>
Friend Class clsStys
	
	''' <summary>
	''' Mixed-case names are assigned to style font names by the preset builders; the "_LCASE" twins
	''' are what UnicodeOfVSty and the font arrays compare against, because those comparisons run on
	''' LCase of the style's font name.
	''' </summary>
	Friend Const mstrFONT_GRC_BWGRKL As String = "Bwgrkl"
    Friend Const mstrFONT_GRC_BWGRKL_LCASE As String = "bwgrkl"
    Friend Const mstrFONT_GRC_BWGRKI As String = "Bwgrki"
    Friend Const mstrFONT_GRC_BWGRKI_LCASE As String = "bwgrki"
	Friend Const mstrFONT_GRC_SGREEK As String = "Sgreek"
    Friend Const mstrFONT_GRC_SGREEK_LCASE As String = "sgreek"
	Friend Const mstrFONT_GRC_GREEK As String = "Greek"
    Friend Const mstrFONT_GRC_GREEK_LCASE As String = "greek"
    ''' <summary>
    ''' Must stay all lower case: RequiredWikiExportOptType looks up LCase(.mstrName) in it with
    ''' binary comparison, and NonUnicodeFonts hands this array itself to callers rather than a
    ''' copy.
    ''' </summary>
    Private Shared mstrFONTS_GRC() As String = New String() {mstrFONT_GRC_BWGRKL_LCASE, mstrFONT_GRC_BWGRKI_LCASE, mstrFONT_GRC_SGREEK_LCASE, mstrFONT_GRC_GREEK_LCASE}

    Friend Const mstrFONT_HBO_BWHEBB As String = "Bwhebb"
    Friend Const mstrFONT_HBO_BWHEBB_LCASE As String = "bwhebb"
    Friend Const mstrFONT_HBO_BWHEBL As String = "Bwhebl"
    Friend Const mstrFONT_HBO_BWHEBL_LCASE As String = "bwhebl"
    Friend Const mstrFONT_HBO_SHEBREW As String = "Shebrew"
    Friend Const mstrFONT_HBO_SHEBREW_LCASE As String = "shebrew"
    Friend Const mstrFONT_HBO_SHALOM_OLD_STYLE As String = "Shalom Old Style"
    Friend Const mstrFONT_HBO_SHALOM_OLD_STYLE_LCASE As String = "shalom old style"
    ''' <summary>
    ''' Only a lower-case form exists because this name is used only in lower-case comparisons.
    ''' </summary>
    Private Const mstrFONT_HBO_DAVID As String = "david"
    Private Shared mstrFONTS_HBO() As String = New String() {mstrFONT_HBO_BWHEBB_LCASE, mstrFONT_HBO_BWHEBL_LCASE, mstrFONT_HBO_SHEBREW_LCASE, mstrFONT_HBO_SHALOM_OLD_STYLE_LCASE, mstrFONT_HBO_DAVID}

    ''' <summary>
    ''' Stored in lower case so they match both the Select Case in UnicodeOfVSty and the lookup in
    ''' mstrFONTS_EPO, each of which compares against a lower-cased font name.
    ''' </summary>
    Private Const mstrFONT_EPO_ARIEL_SUDEURO As String = "ariel sudeuro"
    Private Const mstrFONT_EPO_PUBLIKA As String = "publika"
    Private Const mstrFONT_EPO_TIMES_SUDEURO As String = "times sudeuro"
    Private Shared mstrFONTS_EPO() As String = New String() {mstrFONT_EPO_ARIEL_SUDEURO, mstrFONT_EPO_PUBLIKA, mstrFONT_EPO_TIMES_SUDEURO}

    ''' <summary>
    ''' Style names of the added ("+") styles. Every added style has the shortcut "+", so
    ''' OverlayProps and the props-only loaders tell them apart only by this name together with the
    ''' shortcut.
    ''' </summary>
    Friend Const mstrSTYADD_NAME_WRD As String = "* Vokabeln"
	Friend Const mstrSTYADD_NAME_PHR As String = "* Sätze"
	Friend Const mstrSTYADD_NAME_GAP As String = "* Lücken"
	Friend Const mstrSTYADD_NAME_GIV As String = "* Vorgegeben"
	Friend Const mstrSTYADD_NAME_RIG As String = "* Richtig"
	Friend Const mstrSTYADD_NAME_WRO As String = "* Falsch"
	Friend Const mstrSTYADD_NAME_INF As String = "* Info"
	Friend Const mstrSTYADD_NAME_PUZ As String = "* Rätsel"
	Friend Const mstrSTYADD_NAME_SEP As String = "* Zwischentexte"
	Friend Const mstrSTYADD_NAME_MED As String = "* Media-Pfade"
	Friend Const mstrSTYADD_NAME_IPA As String = "* Lautschrift"

	
	''' <summary>
	''' Preset instances built once by the shared constructor. UpgradeToV2 copies the added styles
	''' from mStysPref_VT2, and UpgradeToV3 compares loaded data against it to decide whether to
	''' switch to the current presets.
	''' </summary>
	Friend Shared mStysPref_VT2 As clsStys
	Friend Shared mStysPref_VT2NewColors As clsStys
	
	Friend Shared mStysPref_VT3 As clsStys
	Friend Shared mStysPrefGreek_VT3 As clsStys
	Friend Shared mStysPrefHebrew_VT3 As clsStys
	
	''' <summary>
	''' Shortcut that VT2 data and the VT2 preset give the standard style in slot 0.
	''' </summary>
	Private Shared mstrSF_STY_0_VT2 As String = "0"
	
	''' <summary>
	''' Current color values. UpgradeToV3 maps the matching *_VT2 colors further down onto these.
	''' </summary>
	Friend Shared mcolCOL_BLACK As Color = Color.FromArgb(0, 0, 0)
	Private Shared mcolCOL_GRAMMAR As Color = Color.FromArgb(0, 87, 128) '(&HFF8000)  'Orange
	Friend Shared mcolCOL_RED As Color = Color.FromArgb(225, 40, 0) '(&HFF&)  'Rot
	Friend Shared mcolCOL_BLUE As Color = Color.FromArgb(0, 115, 170) '(&H800000)  'Blau
	Friend Shared mcolCOL_DARK_BLUE As Color = Color.FromArgb(0, 64, 94) '(&H800000)  'Tintenblau
	''' <summary>
	''' Phrase, wrong-answer and info colors reuse the blue and red values, so they compare equal by
	''' RGB to those entries.
	''' </summary>
	Private Shared mcolCOL_PHR As Color = mcolCOL_BLUE '(&H800000)  'Dunkelblau
	Private Shared mcolCOL_RIG As Color = Color.FromArgb(105, 175, 70) '(&H8000&)  'Dunkelgrün
	Private Shared mcolCOL_WRO As Color = mcolCOL_RED '(&HFF&)  'Hellrot
	Private Shared mcolCOL_INF As Color = mcolCOL_BLUE '(&H800000)  'Dunkelblau
    Private Shared mcolCOL_IPA As Color = Color.FromArgb(0, 70, 120) '(&H800000)  'Mittelblau
    Private Shared mcolCOL_BIBLE_VERSE As Color = Color.FromArgb(0, 96, 0) 'Kriftgrün
	
	''' <summary>
	''' Colors of the VT2 presets. UpgradeToV3 checks them with clsColors.RGBIsEqual. Red and
	''' wrong-answer share the RGB 255,0,0, which is why main and added styles are mapped in
	''' separate branches there.
	''' </summary>
	Friend Shared mcolCOL_BLACK_VT2 As Color = Color.FromArgb(0, 0, 0)
	Friend Shared mcolCOL_RED_VT2 As Color = Color.FromArgb(255, 0, 0) '(&HFF&)  'Rot
	Friend Shared mcolCOL_BLUE_VT2 As Color = Color.FromArgb(0, 0, 255) '(&HFF0000)  'Blau
	Friend Shared mcolCOL_DARK_BLUE_VT2 As Color = Color.FromArgb(0, 0, 96) '(&H800000)  'Dunkelblau
	Friend Shared mcolCOL_PHR_VT2 As Color = Color.FromArgb(0, 0, 128) '(&H808000)  'Petrol
	Friend Shared mcolCOL_RIG_VT2 As Color = Color.FromArgb(0, 128, 0) '(&H8000&)  'Dunkelgrün
	Friend Shared mcolCOL_WRO_VT2 As Color = Color.FromArgb(255, 0, 0) '(&HFF&)  'Hellrot
	Friend Shared mcolCOL_INF_VT2 As Color = Color.FromArgb(0, 0, 192) '(&H800000)  'Blau
	Friend Shared mcolCOL_BIBLE_VERSE_VT2 As Color = Color.FromArgb(0, 96, 0) 'Kriftgrün
	
	''' <summary>
	''' Number of paragraph factors in each file generation. Formats before 40020 carry 7 and no
	''' count line; newer ones write a count and 8 values. msngParaFact is declared with upper bound
	''' 8 (nine slots) and is used from index 1.
	''' </summary>
	Private Const mintN_PARA_FACT_V2 As Integer = 7 'MItglieder der Paragraphenfaktoren-Felder vor Version 3 inkl.
	Private Const mintN_PARA_FACT_V40019 As Integer = 7 'MItglieder der Paragraphenfaktoren-Felder vor Version 40019
	Private Const mintN_PARA_FACT As Integer = 8 'MItglieder der Paragraphenfaktoren-Felder ab Version 40019
	
	''' <summary>
	''' Slots 0 to mintMSty are allocated and, after ReDimSty, never Nothing. Only the first
	''' mintNSty slots are in use: main styles in [0, mintStyAdd1) and added styles in [mintStyAdd1,
	''' mintNSty), which StyAdd reads by position.
	''' </summary>
	Friend mSty() As clsSty

	'Vokabeltrainer Style Information
	
	Friend mintNSty As Integer 'Anzahl eingetragener Stile
	''' <summary>
	''' Highest allocated index of mSty. -1 means the array has not been created yet.
	''' </summary>
	Private mintMSty As Integer = - 1 'Dimensio above
	''' <summary>
	''' Index of the first added style, which is also the number of main styles. Methods that search
	''' only main styles loop up to this bound.
	''' </summary>
	Friend mintStyAdd1 As Integer ' Erster +Stil + 1
	''' <summary>
	''' Indexed by the menuParaFactType values 1 to 8 through the default property ParaFact. Save,
	''' Load, ParaFactSum and the comparisons all start at 1.
	''' </summary>
	Private msngParaFact(mintN_PARA_FACT) As Single
	Friend mstrDescription As String = "" 'Beschreibungstext
	
	''' <summary>
	''' Chooses the bracket form used when info or phonetic additions are composed for words and
	''' phrases. VocCapt reads the info pair through ComposeFormatInf.
	''' </summary>
	Friend meintComposeFormatWrdInf As menuComposeFormat
	Friend meintComposeFormatPhrInf As menuComposeFormat
	Friend meintComposeFormatWrdIpa As menuComposeFormat
	Friend meintComposeFormatPhrIpa As menuComposeFormat
	
	Friend mPicStyles As clsPicStyles

    ''' <summary>
    ''' Placeholder characters. LIN_REPL shields "[" while "]" is escaped in VocEntryOfVocCapt.
    ''' BR1/BR2 stand for escaped brackets during tag scanning in UnicodeOfVLin so they are not
    ''' taken as tags, and UnicodeOfVSty turns them back into real brackets.
    ''' </summary>
    Private Const mchrLIN_REPL As Char = vbNullChar
    Private Const mchrBR1_REPL As Char = ChrW(&H1)
    Private Const mchrBR2_REPL As Char = ChrW(&H2)

	''' <summary>
	''' Characters of the reverse map built next to each caption: one per caption character, marking
	''' whether it came from a reversed style.
	''' </summary>
	Private Const mchrCAPT_REV_ON As Char = "x"c
	Private Const mchrCAPT_REV_OFF As Char = " "c
	
	''' <summary>
	''' Each value is the array index in msngParaFact. SmartMobile = 8 equals mintN_PARA_FACT, the
	''' highest index read or written.
	''' </summary>
	Friend Enum menuParaFactType
		Edit = 1
		Training = 2
		Connect = 3
		MemoCross = 4
		PrintCard = 5
		PrintList = 6
		PrintCross = 7
		SmartMobile = 8
	End Enum
	
	
	''' <summary>
	''' In VocCapt, Bracks and ParBracks put the info in " (" ... ")", while the other values use
	''' two leading spaces and no closing bracket.
	''' </summary>
	Friend Enum menuComposeFormat
		Unknown = - 1
		Bracks = 0
		ParBracks = 1
		NoBracks = 2
		ParNoBracks = 3
	End Enum
	
	''' <summary>
	''' Order matters: mStysPref_VT2 must exist before any UpgradeToV3 call that is allowed to
	''' compare against it. VT2NewColors passes False, so it gets the VT2 layout with converted
	''' colors and the IPA style appended instead of being swapped for SetPrefs.
	''' </summary>
	Shared Sub New()
		
		mStysPref_VT2 = New clsStys
		mStysPref_VT2.SetPrefsVT2()
		mStysPref_VT2NewColors = New clsStys
		mStysPref_VT2NewColors.SetPrefsVT2()
		mStysPref_VT2NewColors.UpgradeToV3(False)
		mStysPref_VT3 = New clsStys
		mStysPref_VT3.SetPrefs()
		mStysPrefGreek_VT3 = New clsStys
		mStysPrefGreek_VT3.SetPrefsGreek()
		mStysPrefHebrew_VT3 = New clsStys
		mStysPrefHebrew_VT3.SetPrefsHebrew()
		
	End Sub
	
	''' <summary>
	''' Only the picture styles are created here. mSty stays unallocated (mintMSty = -1) until
	''' NewSty or CopyFrom grows it through ReDimSty.
	''' </summary>
	Friend Sub New()
		
		mPicStyles = New clsPicStyles
		
	End Sub
	
	''' <summary>
	''' Allocated slots are kept and cleared in place rather than released, and the counts go back
	''' to zero. Later NewSty calls put a fresh clsSty at each insertion slot anyway. Compose
	''' formats return to their defaults.
	''' </summary>
	Friend Sub Clear()
		
		If mintMSty > 0 Then
			For i As Integer = 0 To mintMSty
				mSty(i).Clear()
			Next 
		End If
		mintNSty = 0
		mintStyAdd1 = 0
		For intPara As Integer = 0 To mintN_PARA_FACT
			msngParaFact(intPara) = 0
		Next 
		mstrDescription = ""
		
		mPicStyles = New clsPicStyles
		
		SetPrefsComposeFormat()
		
	End Sub
	
	''' <summary>
	''' The array is grown to the source's size but never shrunk, and every allocated slot of the
	''' source is copied, including unused ones past mintNSty. Styles and picture styles are copied
	''' into the existing objects, so no references are shared with vSource.
	''' </summary>
	Friend Sub CopyFrom(ByVal vSource As clsStys)
		
		If vSource.mintMSty > mintMSty Then
			ReDimSty(vSource.mintMSty)
		End If
		For i As Integer = 0 To vSource.mintMSty
			mSty(i).CopyFrom(vSource.mSty(i))
		Next 
		mintNSty = vSource.mintNSty
		mintStyAdd1 = vSource.mintStyAdd1
		For intPara As Integer = 0 To mintN_PARA_FACT
			msngParaFact(intPara) = vSource.msngParaFact(intPara)
		Next 
		mstrDescription = vSource.mstrDescription
		mPicStyles.CopyFrom(vSource.mPicStyles)
		
		meintComposeFormatWrdInf = vSource.meintComposeFormatWrdInf
		meintComposeFormatPhrInf = vSource.meintComposeFormatPhrInf
		meintComposeFormatWrdIpa = vSource.meintComposeFormatWrdIpa
		meintComposeFormatPhrIpa = vSource.meintComposeFormatPhrIpa
		
	End Sub
	
	''' <summary>
	''' Disposes every allocated slot and sets it to Nothing, so lookups that index mSty need a new
	''' set of styles afterwards.
	''' </summary>
	Friend Sub Dispose()
		
		If mintMSty >= 0 Then
			For i As Integer = 0 To mintMSty
				mSty(i).Dispose()
				mSty(i) = Nothing
			Next i
		End If
		mPicStyles.Dispose()
		
	End Sub
	
	''' <summary>
	''' Looks only at main styles; added styles are ignored.
	''' </summary>
	Friend ReadOnly Property HasReverse() As Boolean
		Get
			
			HasReverse = False
			For i As Integer = 0 To mintStyAdd1 - 1
				If mSty(i).mblnReverse Then
					HasReverse = True
					Exit For
				End If
			Next 
			
		End Get
	End Property
	
	''' <summary>
	''' Same scan as HasReverse, over main styles only.
	''' </summary>
	Friend ReadOnly Property HasRightToLeft() As Boolean
		Get
			
			HasRightToLeft = False
			For i As Integer = 0 To mintStyAdd1 - 1
				If mSty(i).mblnRightToLeft Then
					HasRightToLeft = True
					Exit For
				End If
			Next 
			
		End Get
	End Property
	
	''' <summary>
	''' Grows the array and never shrinks it. ReDim Preserve keeps the existing references, and each
	''' new slot gets a fresh clsSty so every index up to mintMSty can be dereferenced.
	''' </summary>
	Private Sub ReDimSty(ByVal vintNewDim As Integer)
		
		If vintNewDim > mintMSty Then
			ReDim Preserve mSty(vintNewDim)
			For i As Integer = mintMSty + 1 To vintNewDim
				mSty(i) = New clsSty
			Next i
			mintMSty = vintNewDim
		End If
		
	End Sub
	
	''' <summary>
	''' Detects missing fonts by assigning each used style's font to frmResourceForm. If the font
	''' that comes back has a different name (ignoring case) or creation throws, the system
	''' substituted another font. vstrInstalled lists font names wrapped in "###" markers and marks
	''' which missing fonts came with the program.
	''' </summary>
	Private Sub CheckFonts(ByVal vstrInstalled As String, ByVal vblnShowFontMissingMsg As Boolean)
		
		Dim strFontMissing As String = ""
		Dim strInstAndMissing As String = ""
		Dim strText As String = ""
		For i As Integer = 0 To mintNSty - 1
			Dim blnFontMissing As Boolean = False
			Try 
				frmResourceForm.Font = NewSecureFont(mSty(i).mstrName, 12)
				If StrComp(frmResourceForm.Font.Name, mSty(i).mstrName, CompareMethod.Text) <> 0 Then
					blnFontMissing = True
				End If
			Catch ex As Exception
				blnFontMissing = True
			End Try
			' A name already contained in the running list, as a substring and with case, is not
			' added again, so duplicate styles with the same font yield one entry.
			If blnFontMissing And (InStr(strFontMissing, mSty(i).mstrName, CompareMethod.Binary) = 0) Then
				If strFontMissing <> "" Then
					strFontMissing = strFontMissing & ", "
				End If
				strFontMissing = strFontMissing & mSty(i).mstrName
				' Both sides are lower-cased and wrapped in markers, so for example a style font
				' "Bwgrkl" matches "...###bwgrkl###..." but not a longer name that merely starts
				' with "bwgrkl".
				If InStr(LCase(vstrInstalled), LCase("###" & mSty(i).mstrName & "###"), CompareMethod.Binary) > 0 Then
					If strInstAndMissing <> "" Then
						strInstAndMissing = strInstAndMissing & ", "
					End If
					strInstAndMissing = strInstAndMissing & mSty(i).mstrName
				End If
			End If
		Next i
		' A comma in the list chooses the plural texts. When every missing font was installed with
		' the program (the two lists are equal), the text names only the folder and does not
		' repeat the font names.
		If vblnShowFontMissingMsg And (Not (strFontMissing = "")) Then
			If InStr(strFontMissing, ",", CompareMethod.Binary) > 0 Then
				strText = Ty("Ihr System stellt die Schriftarten ~1 nicht zur Verfügung.§05519§") & " "
				strText = Tx(strText, strFontMissing)
			Else
				strText = Ty("Ihr System stellt die Schriftart ~1 nicht zur Verfügung.§05520§") & " "
				strText = Tx(strText, strFontMissing)
			End If
			If strInstAndMissing <> "" Then
				If InStr(strInstAndMissing, ",", CompareMethod.Binary) > 0 Then
					If strFontMissing <> strInstAndMissing Then
						strText = strText & Tx(Ty("Die Schriftarten ~1 sind aber zusammen mit dem+V+trainer installiert worden und befinden sich im Verzeichnis '~2'.§05521§"), strInstAndMissing, gInstallInfo.AppPathLocal) & vbCrLf & vbCrLf
					Else
						strText = strText & Tx(Ty("Die Schriftarten sind aber zusammen mit dem+V+trainer installiert worden und befinden sich im Verzeichnis '~1'.§05522§"), gInstallInfo.AppPathLocal) & vbCrLf & vbCrLf
					End If
					strText = strText & Ty("Bitte fügen Sie diese Schriftarten den Schriftarten Ihrer Systemsteuerung hinzu, da sie sonst nicht angezeigt oder gedruckt werden können.§05523§")
				Else
					If strFontMissing <> strInstAndMissing Then
						strText = strText & Tx(Ty("Die Schriftart ~1 ist aber zusammen mit dem+V+trainer installiert worden und befindet sich im Verzeichnis '~2'.§05524§"), strInstAndMissing, gInstallInfo.AppPathLocal) & vbCrLf & vbCrLf
					Else
						strText = strText & Tx(Ty("Die Schriftart ist aber zusammen mit dem+V+trainer installiert worden und befindet sich im Verzeichnis '~1'.§05525§"), gInstallInfo.AppPathLocal) & vbCrLf & vbCrLf
					End If
					strText = strText & Ty("Bitte fügen Sie diese Schriftart den Schriftarten Ihrer Systemsteuerung hinzu, da sie sonst nicht angezeigt oder gedruckt werden kann.§05526§")
				End If
			Else
				strText = strText & Ty("Bitte fügen Sie diese Schriftart den Schriftarten Ihrer Systemsteuerung hinzu, da sie sonst nicht korrekt angezeigt oder gedruckt werden kann.§05527§")
			End If
			MsgBoxNormal(strText, MsgBoxStyle.Exclamation, Ty("Fehler{{error}}§05528§"))
		End If
	End Sub
	
	''' <summary>
	''' Exact, case-sensitive comparison over all used styles, added ones included.
	''' </summary>
	Friend Function HasShortcut(ByVal vstrIShortcut As String) As Boolean
		
		HasShortcut = False
		For i As Integer = 0 To mintNSty - 1
			If mSty(i).mstrShortcut = vstrIShortcut Then
				HasShortcut = True
				Exit For
			End If
		Next i
		
	End Function
	
	Friend Function HasFontName(ByVal vstrFontName As String) As Boolean
		
		HasFontName = (StyOfFontName(vstrFontName) IsNot Nothing)
		
	End Function
	
	''' <summary>
	''' Both sides are lower-cased, so the match ignores case. The first style in array order wins;
	''' Nothing if none matches.
	''' </summary>
	Friend Function StyOfFontName(ByVal vstrFontName As String) As clsSty
		
		Dim sty As clsSty = Nothing
		
		vstrFontName = LCase(vstrFontName)
		For i As Integer = 0 To mintNSty - 1
			If LCase(mSty(i).mstrName) = vstrFontName Then
				sty = mSty(i)
				Exit For
			End If
		Next i
		StyOfFontName = sty
		
	End Function
	
	''' <summary>
	''' Tries the names in the given order and returns the style for the first name that has one.
	''' Null or empty entries are skipped; a null or empty array gives Nothing.
	''' </summary>
	Friend Function StyOfFontNames(ByVal vstrFontName() As String) As clsSty
		
		If vstrFontName Is Nothing OrElse vstrFontName.Length = 0 Then Return Nothing
		
		Dim sty As clsSty = Nothing
		
		For Each strName As String In vstrFontName
			If String.IsNullOrEmpty(strName) Then Continue For
			sty = StyOfFontName(strName)
			If sty IsNot Nothing Then Exit For
		Next strName
		Return sty
		
	End Function
	
	''' <summary>
	''' Searches all used styles, added ones included. Since the presets give every added style the
	''' shortcut "+", looking up "+" finds the first of them. When nothing matches, the flag chooses
	''' between the standard style and Nothing.
	''' </summary>
	Friend Function StyOfShortcut(ByVal vstrIShortcut As String, Optional ByVal vblnReturnStandardStyIfNotFound As Boolean = False) As clsSty
		
		Dim sty As clsSty = Nothing
		
		For i As Integer = 0 To mintNSty - 1
			If mSty(i).mstrShortcut = vstrIShortcut Then
				sty = mSty(i)
				Exit For
			End If
		Next i
		If sty IsNot Nothing Then Return sty
		If vblnReturnStandardStyIfNotFound Then Return mSty(0)
		Return Nothing
		
	End Function
	
	''' <summary>
	''' The standard style is always slot 0; several methods here also hard-code index 0.
	''' </summary>
	Friend Shared Function StyIndOfStandardSty() As Integer
		
		Return 0
		
	End Function
	
	''' <summary>
	''' Unlike StyOfShortcut this searches main styles only, so "+" gives vintErrorVal.
	''' TextWithoutStyle passes 0 as the error value so unknown shortcuts fall back to the standard
	''' style.
	''' </summary>
	Friend Function StyIndOfShortcut(ByVal vstrShort As String, Optional ByVal vintErrorVal As Integer = - 1) As Integer
		
		StyIndOfShortcut = vintErrorVal
		For i As Integer = 0 To mintStyAdd1 - 1
			If mSty(i).mstrShortcut = vstrShort Then
				StyIndOfShortcut = i
				Exit For
			End If
		Next i
		
	End Function
	
	''' <summary>
	''' Compares by object identity and over main styles only.
	''' </summary>
	Friend Function StyIndOfSty(ByVal vSty As clsSty, Optional ByVal vintErrorVal As Integer = - 1) As Integer
		
		StyIndOfSty = vintErrorVal
		For i As Integer = 0 To mintStyAdd1 - 1
			If mSty(i) Is vSty Then
				StyIndOfSty = i
				Exit For
			End If
		Next i
		
	End Function
	
	''' <summary>
	''' Added styles are addressed by offset from the first added slot. For example, with
	''' mintStyAdd1 = 11 and an enum value of 3 the index is 14. There is no bounds check.
	''' </summary>
	Friend Function StyAddIndex(ByVal veintType As clsVP.menuStyAdd) As Integer
		
		Return mintStyAdd1 + CInt(veintType)
		
	End Function
	
	''' <summary>
	''' Same offset as StyAddIndex, returning the style object directly.
	''' </summary>
	Friend Function StyAdd(ByVal veintType As clsVP.menuStyAdd) As clsSty
		
		Return mSty(mintStyAdd1 + CInt(veintType))
		
	End Function
	
	''' <summary>
	''' Taken characters are every used shortcut not found in vstrAllow. Order tried: the suggestion
	''' itself if it is one free character; then each letter or digit of the suggestion,
	''' lower-cased; then a to z; then 0 to 9; "?" if all 36 are taken. Example: with f, i and u
	''' taken, "Fett" gives "e", because "f" is taken.
	''' </summary>
	Friend Function NewShortcut(ByVal vstrSuggest As String, ByVal vstrAllow As String) As String
		
		Dim chrS As String
		Dim intII As Short
		Dim strNotAvail As String = ""
		For i As Integer = 0 To mintNSty - 1
			If InStr(vstrAllow, mSty(i).mstrShortcut, CompareMethod.Binary) = 0 Then
				strNotAvail = strNotAvail & mSty(i).mstrShortcut
			End If
		Next 
		
		If ((Len(vstrSuggest) = 1) And (InStr(strNotAvail, LCase(vstrSuggest), CompareMethod.Binary) = 0)) Then
			Return vstrSuggest
		ElseIf vstrSuggest <> "" Then 
			For i As Integer = 1 To Len(vstrSuggest)
				chrS = LCase(Mid(vstrSuggest, i, 1))
				If (((chrS >= "a") And (chrS <= "z")) Or ((chrS >= "0") And (chrS <= "9"))) Then
					If InStr(strNotAvail, chrS, CompareMethod.Binary) = 0 Then
						Return chrS
					End If
				End If
			Next 
		End If
		
		For intII = AscW("a") To AscW("z")
			chrS = ChrW(intII)
			If InStr(strNotAvail, chrS, CompareMethod.Binary) = 0 Then Return chrS
		Next 
		For intII = AscW("0") To AscW("9")
			chrS = ChrW(intII)
			If InStr(strNotAvail, chrS, CompareMethod.Binary) = 0 Then Return chrS
		Next 
		Return "?"
		
	End Function
	
	''' <summary>
	''' Later styles move down one slot, the removed style is disposed and the freed last slot gets
	''' a fresh clsSty. Indices at or past mintNSty - 1 return unchanged. mintStyAdd1 is decremented
	''' as though a main style was removed.
	''' </summary>
	Friend Sub DeleteSty(ByVal vintISty As Integer)
		
		If vintISty >= mintNSty - 1 Then Exit Sub
		
		Dim styDel As clsSty = mSty(vintISty)
		For i As Integer = vintISty To mintNSty - 2
			mSty(i) = mSty(i + 1)
		Next 
		styDel.Dispose()
		mSty(mintNSty - 1) = New clsSty
		mintNSty = mintNSty - 1
		mintStyAdd1 = mintStyAdd1 - 1
		
	End Sub
	
	''' <summary>
	''' Inserts at the main/added boundary, not at the end. Example: with mintNSty = 20 and
	''' mintStyAdd1 = 9, slots 9 to 19 move to 10 to 20, the new style takes slot 9, and the counts
	''' become 21 and 10. The array grows first so slot mintNSty exists for the shift.
	''' </summary>
	Friend Function NewSty(ByVal vCopyFromSty As clsSty, ByVal vstrStyleName As String, ByVal vstrShortcut As String, ByVal vblnCreateShortcut As Boolean) As clsSty
		
		If mintNSty >= mintMSty Then ReDimSty(mintNSty)
		For i As Integer = mintNSty - 1 To mintStyAdd1 Step - 1
			mSty(i + 1) = mSty(i)
		Next 
		mintNSty = mintNSty + 1
		mintStyAdd1 = mintStyAdd1 + 1
		' After the shift this slot and the one above point to the same object, so a fresh clsSty
		' is placed here before any property is set.
		mSty(mintStyAdd1 - 1) = New clsSty
		With mSty(mintStyAdd1 - 1)
			If Not IsNothing(vCopyFromSty) Then
				.CopyFrom(vCopyFromSty)
			Else
				.Clear()
			End If
			.mstrStyleName = vstrStyleName
			If vblnCreateShortcut Then
				' With vstrAllow empty, every existing shortcut counts as taken when the new one
				' is chosen.
				.mstrShortcut = NewShortcut(vstrStyleName, "")
			Else
				.mstrShortcut = vstrShortcut
			End If
		End With 
		NewSty = mSty(mintStyAdd1 - 1)
		
	End Function
	
	''' <summary>
	''' Valid over all used styles, added ones included.
	''' </summary>
	Friend Function IsValidStyInd(ByVal vintISty As Integer) As Boolean
		
		Return ((vintISty >= 0) And (vintISty < mintNSty))
		
	End Function
	
	''' <summary>
	''' Valid over main styles only.
	''' </summary>
	Friend Function IsValidStyMainInd(ByVal vintISty As Integer) As Boolean
		
		Return ((vintISty >= 0) And (vintISty < mintStyAdd1))
		
	End Function
	
	''' <summary>
	''' Out-of-range indices fall back to 0, the standard style.
	''' </summary>
	Friend Function ValidStyInd(ByVal vintISty As Integer) As Integer
		
		If (vintISty >= 0) And (vintISty < mintNSty) Then Return vintISty Else Return 0
		
	End Function
	
	''' <summary>
	''' Out-of-range indices fall back to the standard style.
	''' </summary>
	Friend Function ValidSty(ByVal vintISty As Integer) As clsSty
		
		If vintISty >= 0 And vintISty < mintNSty Then Return mSty(vintISty) Else Return mSty(0)
		
	End Function
	
	Friend Function ValidStyMain(ByVal vintISty As Integer) As clsSty
		
		If vintISty >= 0 And vintISty < mintStyAdd1 Then Return mSty(vintISty) Else Return mSty(0)
		
	End Function
	
	Friend Function ValidStyMainInd(ByVal vintISty As Integer) As Integer
		
		If vintISty >= 0 And vintISty < mintStyAdd1 Then Return vintISty Else Return 0
		
	End Function
	
	''' <summary>
	''' The size comes from StyToFontSize in scale steps and the font is built in points. The next
	''' overload multiplies the step-based size by a factor, and the third starts from a given basic
	''' size.
	''' </summary>
	Friend Function StyToFontForControl(ByVal vintISty As Integer, ByVal vintIScaleAdd As Integer, ByVal vblnTreatSuperSubScript As Boolean, Optional ByVal vbytCharSet As Byte = 0) As Font
		
		With mSty(vintISty)
			Return NewSecureFont(.mstrName, StyToFontSize(vintISty, vintIScaleAdd, vblnTreatSuperSubScript), .ToFontStyle(), GraphicsUnit.Point, vbytCharSet)
		End With 
		
	End Function
	
	Friend Function StyToFontForControl(ByVal vintISty As Integer, ByVal vsngSizeFac As Single, ByVal vblnTreatSuperSubScript As Boolean, Optional ByVal vbytCharSet As Byte = 0) As Font
		
		With mSty(vintISty)
			Return NewSecureFont(.mstrName, (StyToFontSize(vintISty, 0, vblnTreatSuperSubScript) * vsngSizeFac), .ToFontStyle(), GraphicsUnit.Point, vbytCharSet)
		End With 
		
	End Function
	
	''' <summary>
	''' Style 0 uses vsngBasicSize directly, with no superscript or subscript reduction. Every other
	''' style is offset by its own step count from that basic size.
	''' </summary>
	Friend Function StyToFontForControl(ByVal vintISty As Integer, ByVal vsngBasicSize As Single) As Font
		
		With mSty(vintISty)
			Select Case vintISty
				Case 0
					Return NewSecureFont(.mstrName, vsngBasicSize, .ToFontStyle(), GraphicsUnit.Point, 0)
				Case Else
					Return NewSecureFont(.mstrName, StyToFontSize(vintISty, vsngBasicSize, True), .ToFontStyle(), GraphicsUnit.Point, 0)
			End Select
		End With 
		
	End Function
	
	''' <summary>
	''' The Paint overloads build their fonts exactly like the matching Control overloads.
	''' </summary>
	Friend Function StyToFontForPaint(ByVal vintISty As Integer, ByVal vintIScaleAdd As Integer, ByVal vblnTreatSuperSubScript As Boolean, Optional ByVal vbytCharSet As Byte = 0) As Font
		
		With mSty(vintISty)
			Return NewSecureFont(.mstrName, StyToFontSize(vintISty, vintIScaleAdd, vblnTreatSuperSubScript), .ToFontStyle(), GraphicsUnit.Point, vbytCharSet)
		End With 
		
	End Function
	
	Friend Function StyToFontForPaint(ByVal vintISty As Integer, ByVal vsngSizeFac As Single, ByVal vblnTreatSuperSubScript As Boolean, Optional ByVal vbytCharSet As Byte = 0) As Font
		
		With mSty(vintISty)
			Return NewSecureFont(.mstrName, (StyToFontSize(vintISty, 0, vblnTreatSuperSubScript) * vsngSizeFac), .ToFontStyle(), GraphicsUnit.Point, vbytCharSet)
		End With 
		
	End Function
	
	Friend Function StyToFontForPaint(ByVal vintISty As Integer, ByVal vsngBasicSize As Single) As Font
		
		With mSty(vintISty)
			Select Case vintISty
				Case 0
					Return NewSecureFont(.mstrName, vsngBasicSize, .ToFontStyle(), GraphicsUnit.Point, 0)
				Case Else
					Return NewSecureFont(.mstrName, StyToFontSize(vintISty, vsngBasicSize, True), .ToFontStyle(), GraphicsUnit.Point, 0)
			End Select
		End With 
		
	End Function
	
	''' <summary>
	''' Sizes are steps in gFontSizes. The standard style's msngSize is an absolute point size,
	''' while other styles store a step offset from it (UpgradeToV2 converts old data to this).
	''' Example: standard size 14 at step k and a style with -2 give step k - 2 + vintScaleAdd. If
	''' that step is 12 pt and the style is superscript, 8 is passed to SizeOfSize.
	''' </summary>
	Friend Function StyToFontSize(ByVal vintISty As Integer, ByVal vintScaleAdd As Integer, ByVal vblnTreatSuperSubScript As Boolean) As Single
		
		Dim intISize As Integer = gFontSizes.IndexOfSize(mSty(0).msngSize) + vintScaleAdd
		If vintISty > 0 Then intISize += CInt(mSty(vintISty).msngSize)
		If vblnTreatSuperSubScript AndAlso (mSty(vintISty).mblnSuperScript Or mSty(vintISty).mblnSubScript) Then
			Return gFontSizes.SizeOfSize(gFontSizes.Size(intISize) * 2 / 3)
		Else
			Return gFontSizes.Size(intISize)
		End If
		
	End Function
	
	''' <summary>
	''' Same calculation as the overload above, but the steps start from vsngBasicSize instead of
	''' the standard style's size.
	''' </summary>
	Friend Function StyToFontSize(ByVal vintISty As Integer, ByVal vsngBasicSize As Single, ByVal vblnTreatSuperSubScript As Boolean) As Single
		
		Dim intISize As Integer = gFontSizes.IndexOfSize(vsngBasicSize)
		If vintISty > 0 Then intISize += CInt(mSty(vintISty).msngSize)
		If vblnTreatSuperSubScript AndAlso (mSty(vintISty).mblnSuperScript Or mSty(vintISty).mblnSubScript) Then
			Return gFontSizes.SizeOfSize(gFontSizes.Size(intISize) * 2 / 3)
		Else
			Return gFontSizes.Size(intISize)
		End If
		
	End Function
	
	''' <summary>
	''' Resolves the styles file for the location and user (the final True is passed on to File),
	''' then writes it with the path-based Save.
	''' </summary>
	Friend Function Save(ByVal vInstallInfo As clsInstallInfo, ByVal veintLocation As clsFile.menuLocation, Optional ByVal vUser As clsUser = Nothing) As Integer
		
		Dim vFile As clsFile = vInstallInfo.File(veintLocation, clsFile.menuType.Stys, vUser, True)
		Return Save(vFile.PathFile)
		
	End Function
	
	''' <summary>
	''' Returns 0 on success and -1 otherwise. Writes to the temporary path of clsSecureSave, which
	''' FinishAndDispose handles afterwards. Line order is format number, version, description,
	''' style count, mintStyAdd1, the styles, factor count, factors 1 to 8, picture styles and the
	''' four compose formats; Load reads them back in this same order.
	''' </summary>
	Friend Function Save(ByVal vstrPathFile As String) As Integer
		
		Dim objFileStream As System.IO.FileStream = Nothing
		Dim objStreamWriter As System.IO.StreamWriter = Nothing
		Save = -1
		
		Dim objSecureSave As New clsSecureSave(vstrPathFile)
		
		Try 
			objFileStream = New System.IO.FileStream(objSecureSave.SavePathFile, System.IO.FileMode.Create, System.IO.FileAccess.Write, System.IO.FileShare.None)
			objStreamWriter = New System.IO.StreamWriter(objFileStream, gencIO)
			With objStreamWriter
				.WriteLine(DataStr(40020)) 'Format (ab v40020) - Buganpassung
				.WriteLine(DataStr(40050))
				.WriteLine(IOText(mstrDescription))
				.WriteLine(DataStr(mintNSty))
				.WriteLine(DataStr(mintStyAdd1))
				For i As Integer = 0 To mintNSty - 1
					mSty(i).Save(objStreamWriter)
				Next 
				' The count is written before the factors so readers can consume and drop factors
				' they do not know.
				.WriteLine(DataStr(mintN_PARA_FACT))
				For intPara As Integer = 1 To mintN_PARA_FACT
					.WriteLine(DataStr(msngParaFact(intPara)))
				Next intPara
				.WriteLine(IOText(mPicStyles.ToStringV))
				.WriteLine(DataStr(CInt(meintComposeFormatWrdInf)))
				.WriteLine(DataStr(CInt(meintComposeFormatPhrInf)))
				.WriteLine(DataStr(CInt(meintComposeFormatWrdIpa)))
				.WriteLine(DataStr(CInt(meintComposeFormatPhrIpa)))
			End With 
			Save = 0
		Catch ex As Exception
			objSecureSave.Exception(ex)
		Finally
			SecureClose(objStreamWriter, objFileStream)
		End Try
		objSecureSave.FinishAndDispose(False)
		
	End Function
	
	''' <summary>
	''' Rebuilds the table with one row per used style, storing the array index in the "Style"
	''' column before the style writes its own fields. Any error is reported and returned as Other.
	''' </summary>
	Friend Function SaveToDataTable(ByVal vdtab As System.Data.DataTable) As genuVFOpenError
		
		Try 
			vdtab.Rows.Clear()
			For intISty As Integer = 0 To mintNSty - 1
				With mSty(intISty)
					Dim row As System.Data.DataRow = vdtab.NewRow
					row(clsVF.IDColumn("Style")) = intISty
					.Save(row)
					vdtab.Rows.Add(row)
				End With 
			Next 
			Return genuVFOpenError.None
		Catch ex As Exception
			ErrorMsg(genuErrorLevel.High, ex, "", "")
			Return genuVFOpenError.Other
		End Try
		
	End Function
	
	''' <summary>
	''' When the file is missing the object gets either the current presets or an empty state,
	''' depending on vblnSetPrefsIfNotFound.
	''' </summary>
	Friend Sub Load(ByVal vInstallInfo As clsInstallInfo, ByVal vblnSetPrefsIfNotFound As Boolean, Optional ByVal vUser As clsUser = Nothing)
		
		Dim vFile As clsFile = vInstallInfo.File(clsFile.menuType.Stys, vUser)
		
		If vFile.Found Then
			Load(vInstallInfo.meintVersion, vblnSetPrefsIfNotFound, vFile.PathFile, False)
		Else
			If vblnSetPrefsIfNotFound Then
				SetPrefs()
			Else
				Clear()
			End If
		End If
		
	End Sub
	
	''' <summary>
	''' Reads the VT2 sequential format with VB Input. In props-only mode nothing is cleared: each
	''' style read replaces the existing style with the same shortcut and name, and unmatched ones
	''' are dropped. Otherwise each style is appended through NewSty. Returns 0 or -1.
	''' </summary>
	Friend Function LoadVT2(ByVal vstrPathFile As String, ByVal vblnOnlyProps As Boolean) As Integer
		
		Dim intStyFile As Integer
		Dim intVersion As Integer
		Dim intFileType As Integer
		Dim intNSumStys As Integer
		Dim intLastSumSty As Integer
		Dim shtLastSumSty As Short
		Dim sty As clsSty
		Dim strDummy As String = ""
		Dim intNSumStysAct As Integer
		Dim intParaFact As Short
		
		Try 
			
			If Not vblnOnlyProps Then Clear()
			
			intStyFile = FreeFile()
			FileOpen(intStyFile, vstrPathFile, OpenMode.Input, OpenAccess.Default, OpenShare.LockWrite)
			
			'v1.12 begin
			Input(intStyFile, intFileType)
			Input(intStyFile, intVersion)
			If vblnOnlyProps Then
				Input(intStyFile, strDummy) 'Beschreibung
				Input(intStyFile, intNSumStys) 'NSumStys
				' Only the full load uses the last-sum value; here it is read to keep later fields
				' aligned.
				Input(intStyFile, shtLastSumSty) 'LastSumSty (zur Info)
				Input(intStyFile, strDummy) 'Blindstring
				intNSumStysAct = intNSumStys
			Else
				Input(intStyFile, strDummy)
				mstrDescription = IOTextVT2Restore(strDummy)
				
				Input(intStyFile, intNSumStys)
				Input(intStyFile, intLastSumSty)
				Input(intStyFile, strDummy)
				intNSumStysAct = intNSumStys
			End If
			For intII As Integer = 1 To intNSumStysAct
				If vblnOnlyProps Then
					sty = New clsSty
					sty.LoadVT2(intStyFile)
					For i As Integer = 0 To mintNSty - 1
						If (mSty(i).mstrShortcut = sty.mstrShortcut) And (mSty(i).mstrStyleName = sty.mstrStyleName) Then
							mSty(i) = sty
							Exit For
						End If
					Next 
				Else
					sty = NewSty(Nothing, "", "", False)
					sty.LoadVT2(intStyFile)
				End If
			Next intII
			
			If Not vblnOnlyProps Then
				' The stored value is one more than the main-style count, so subtracting 1 gives
				' the first added index.
				mintStyAdd1 = intLastSumSty - 1
			End If
			
			'v1.12 end
			For intParaFact = 1 To mintN_PARA_FACT_V2
				Input(intStyFile, msngParaFact(intParaFact))
			Next 
			
			LoadVT2 = 0
			
		Catch ex As Exception
			ErrorMsg(genuErrorLevel.High, ex, vstrPathFile, "")
			LoadVT2 = -1
		Finally
			' The upgrades run in the Finally block, so they also run after a failed read. The
			' layout-changing V3 and V40011 steps are skipped in props-only mode, where the
			' existing layout is kept.
			FileClose(intStyFile)
			If Not vblnOnlyProps Then
				UpgradeToV3()
				UpgradeToV40011()
			End If
			UpgradeToV40020()
			UpgradeToV40027()
		End Try
		
	End Function
	
	''' <summary>
	''' Reads only the header: the first line is checked against 40050 and the third line, the
	''' description in Save's order, is returned. A missing file gives "". VT1/VT2 versions are not
	''' handled here.
	''' </summary>
	Friend Shared Function LoadDescription(ByVal veintVersion As genuVersion, ByVal vstrPathFile As String) As String
		
		Select Case veintVersion
			
			Case genuVersion.V1, genuVersion.V2
				UnexpectedCase("") : Return ""
				
			Case Else
				Dim fs As System.IO.FileStream = Nothing
				Dim r As System.IO.StreamReader = Nothing
				Dim strDescription As String
				Try 
					If Not FileExists(vstrPathFile) Then
						Return ""
					End If
					fs = New System.IO.FileStream(vstrPathFile, System.IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.Read)
					r = New System.IO.StreamReader(fs, gencIO)
					Dim intVersion As Integer = DataInt(r.ReadLine, 0)
					Dim intNSty As Integer = DataInt(r.ReadLine, 0)
					
					If intVersion > 40050 Then 
						VersionError(vstrPathFile, intVersion)
						Return ""
					End If
					
					strDescription = IOTextRestore(r.ReadLine)
				Catch ex As Exception
					ErrorMsg(genuErrorLevel.High, ex, vstrPathFile, "")
					strDescription = ""
				Finally
					SecureClose(r, fs)
				End Try
				
				Return strDescription
				
		End Select
		
	End Function
	
	''' <summary>
	''' Copies properties from a user set into the styles that match by shortcut and style name;
	''' user styles without a match are ignored and the layout stays unchanged. Factors 1 to 8,
	''' picture styles and compose formats are taken over whole.
	''' </summary>
	Friend Sub OverlayProps(ByVal vStysUser As clsStys)
		
		Dim strDescription As String = vStysUser.mstrDescription
		For i As Integer = 0 To vStysUser.mintNSty - 1
			Dim stySource As clsSty = vStysUser.mSty(i)
			For j As Integer = 0 To mintNSty - 1
				Dim styTarget As clsSty = mSty(j)
				If (styTarget.mstrShortcut = stySource.mstrShortcut) And (styTarget.mstrStyleName = stySource.mstrStyleName) Then
					styTarget.CopyFrom(stySource)
					Exit For
				End If
			Next j
		Next i
		
		For intPara As Integer = 1 To mintN_PARA_FACT
			msngParaFact(intPara) = vStysUser.msngParaFact(intPara)
		Next 
		mPicStyles.CopyFrom(vStysUser.mPicStyles)
		meintComposeFormatWrdInf = vStysUser.meintComposeFormatWrdInf
		meintComposeFormatPhrInf = vStysUser.meintComposeFormatPhrInf
		meintComposeFormatWrdIpa = vStysUser.meintComposeFormatWrdIpa
		meintComposeFormatPhrIpa = vStysUser.meintComposeFormatPhrIpa
		
	End Sub
	
    ''' <summary>
    ''' Returns C_OK (0) once the picture styles are read, and -1 otherwise. Missing lines read as 0,
    ''' which counts as the oldest version.
    ''' </summary>
    Friend Function Load(ByVal veintVersion As genuVersion, ByVal vblnSetPrefsIfNotFound As Boolean, ByVal vstrPathFile As String, ByVal vblnOnlyProps As Boolean) As Integer

        Const C_OK As Integer = 0

        Load = -1

        Select Case veintVersion

            Case genuVersion.V1, genuVersion.V2

                UnexpectedCase("") : Exit Function

            Case Else
                Dim fs As System.IO.FileStream = Nothing
                Dim r As System.IO.StreamReader = Nothing
                ' With presets requested and no file, SetPrefs runs and the function still returns
                ' -1.
                If vblnSetPrefsIfNotFound AndAlso Not FileExists(vstrPathFile) Then
                    SetPrefs()
                    Exit Function
                End If

                ' Props-only mode keeps the current styles and overwrites only matching ones
                ' further down.
                If Not vblnOnlyProps Then Clear()

                Try
                    fs = New System.IO.FileStream(vstrPathFile, System.IO.FileMode.Open, _
                        System.IO.FileAccess.Read, System.IO.FileShare.Read)
                    r = New System.IO.StreamReader(fs, gencIO)
                    ' The first line is the format number and the second the data version. Later
                    ' branches test the version, and the format alone decides rejection.
                    Dim intFormat As Integer = DataInt(r.ReadLine, 0)
                    Dim intVersion As Integer = DataInt(r.ReadLine, 0)
                    Dim intNParaFact As Integer
                    Dim sty As clsSty
                    Dim intParaFact As Integer
                    Dim sngParaFact As Single
                    Dim strDummy As String
                    If intFormat > 40050 Then
                        VersionError(vstrPathFile, intFormat)
                        Exit Function
                    End If
                    Dim intNSumSty As Integer
                    Dim intStyAdd1 As Integer
                    If vblnOnlyProps Then
                        strDummy = IOTextRestore(r.ReadLine) 'Beschreibung
                        intNSumSty = DataInt(r.ReadLine, 0) 'NSumStys
                        intStyAdd1 = DataInt(r.ReadLine, 0) 'LastSumSty (zur Info)
                    Else
                        mstrDescription = IOTextRestore(r.ReadLine)
                        intNSumSty = DataInt(r.ReadLine, 0)
                        intStyAdd1 = DataInt(r.ReadLine, 0)
                    End If
                    ' Same props-only matching as in LoadVT2: a style that matches none is read
                    ' and dropped, which keeps the reader on the right line.
                    For i As Integer = 1 To intNSumSty
                        If vblnOnlyProps Then
                            sty = New clsSty
                            sty.Load(veintVersion, r, intVersion)
                            For j As Integer = 0 To mintNSty - 1
                                If (mSty(j).mstrShortcut = sty.mstrShortcut) And (mSty(j).mstrStyleName = sty.mstrStyleName) Then
                                    mSty(j) = sty
                                    Exit For
                                End If
                            Next
                        Else
                            NewSty(Nothing, "", "", False).Load(veintVersion, r, intVersion)
                        End If
                    Next i

                    If Not vblnOnlyProps Then mintStyAdd1 = intStyAdd1

                    ' From 40020 a count line precedes the factors. Factors past index 8 are still
                    ' read so the reader stays aligned, then dropped. Example: a count of 10 reads
                    ' ten lines and keeps the first 8.
                    If intVersion < 40020 Then
                        intNParaFact = mintN_PARA_FACT_V40019
                    Else
                        intNParaFact = DataInt(r.ReadLine, 0)
                    End If
                    For intParaFact = 1 To intNParaFact
                        sngParaFact = DataSng(r.ReadLine, 0)

                        If intParaFact <= mintN_PARA_FACT Then
                            msngParaFact(intParaFact) = sngParaFact
                        End If
                    Next

                    ' Picture styles were first written at 30020; older data gets their defaults
                    ' and no line is consumed.
                    If intVersion < 30020 Then
                        mPicStyles.SetPrefs()
                    Else
                        mPicStyles.FromStringV(veintVersion, IOTextRestore(r.ReadLine))
                    End If

                    ' Success is recorded before the compose formats. Failures while reading those
                    ' fall back to defaults in the inner Try and do not change the result.
                    Load = C_OK

                    ' Each upgrade runs only for data older than the version that brought its
                    ' change, so files already at or past that version are not altered again.
                    If intVersion < 40011 Then
                        UpgradeToV40011()
                    Else
                        Try
                            meintComposeFormatWrdInf = CType(DataInt(r.ReadLine, 0), menuComposeFormat)
                            meintComposeFormatPhrInf = CType(DataInt(r.ReadLine, 0), menuComposeFormat)
                            meintComposeFormatWrdIpa = CType(DataInt(r.ReadLine, 0), menuComposeFormat)
                            meintComposeFormatPhrIpa = CType(DataInt(r.ReadLine, 0), menuComposeFormat)
                        Catch ex As Exception
                            SetPrefsComposeFormat()
                        End Try
                    End If
                    If intVersion < 40020 Then
                        UpgradeToV40020()
                    End If
                    If intVersion < 40027 Then
                        UpgradeToV40027()
                    End If

                Catch ex As Exception
                    ErrorMsg(genuErrorLevel.High, ex, vstrPathFile, "")
                Finally
                    SecureClose(r, fs)
                End Try

        End Select

    End Function
	
	''' <summary>
	''' The caller supplies an open file positioned at the style block. The full chain from V2 to
	''' V40027 runs in order because each step expects the layout the previous one produced. Missing
	''' fonts are reported to the user.
	''' </summary>
	Friend Sub LoadVT1(ByVal vintNFile As Integer)
		
		Clear()
		Dim intNSty As Integer
		Input(vintNFile, intNSty)
		Dim intNSumSty As Integer
		Input(vintNFile, intNSumSty)
		For intSty As Integer = 0 To intNSty - 1
			NewSty(Nothing, "", "", False).LoadVT1(vintNFile)
		Next intSty
		' As in LoadVT2, the stored count is one above the first added index.
		mintStyAdd1 = intNSumSty - 1
		UpgradeToV2()
		UpgradeToV3(True)
		UpgradeToV40011()
		UpgradeToV40020()
		UpgradeToV40027()
		CheckFonts(gInstallInfo.mstrInstFonts, True)
		
	End Sub
	
	''' <summary>
	''' One style per row is appended, then the counts from the caller replace those NewSty
	''' produced. The factor string is consumed by NextValSngVT2, one VT2 factor per call. On any
	''' error the user's saved styles, or the presets, are loaded instead.
	''' </summary>
	Friend Sub LoadVT2FromDataTable(ByVal vdtabStys As DataTable, ByVal vintNSty As Integer, ByVal vintStyAdd1 As Integer, ByVal vstrParaFact As String)
		
		Try 
			Clear()
			For Each rowSty As DataRow In vdtabStys.Rows
				Dim styNew As clsSty = NewSty(Nothing, "", "", False)
				styNew.LoadVT2(rowSty)
			Next 
			mintNSty = vintNSty
			mintStyAdd1 = vintStyAdd1 - 1
			CheckFonts(gInstallInfo.mstrInstFonts, True)
			
			For intParaFact As Short = 1 To mintN_PARA_FACT_V2
				msngParaFact(intParaFact) = NextValSngVT2(vstrParaFact)
			Next 
			
			UpgradeToV3()
			UpgradeToV40011()
			UpgradeToV40020()
			UpgradeToV40027()
			
		Catch ex As Exception
			ErrorMsg(genuErrorLevel.High, ex, "", "")
			Load(gInstallInfo, True, gUser)
		End Try
		
	End Sub
	
	''' <summary>
	''' Rebuilds from table rows and the values stored alongside. Factors are read from a
	''' "/"-separated string in ParaFactSum's form, 7 before 40020 and 8 after. UpdateColumns
	''' receives the table after the rows are read, and the version-dependent upgrades follow. On
	''' any error the user's saved styles or the presets are loaded.
	''' </summary>
	Friend Sub LoadFromDataTable(ByVal veintVersion As genuVersion, ByVal vdtabStys As DataTable, ByVal vintNSty As Integer, ByVal vintStyAdd1 As Integer, ByVal vstrParaFact As String, ByVal vstrPicStyles As String, ByVal veintComposeFormatWrdInf As menuComposeFormat, ByVal veintComposeFormatPhrInf As menuComposeFormat, ByVal veintComposeFormatWrdIpa As menuComposeFormat, ByVal veintComposeFormatPhrIpa As menuComposeFormat, ByVal vblnShowFontMissingMsg As Boolean, ByVal vintFileVersion As Integer)
		
		Try 
			Clear()
			For Each rowSty As DataRow In vdtabStys.Rows
				Dim styNew As clsSty = NewSty(Nothing, "", "", False)
				styNew.Load(veintVersion, rowSty, vintFileVersion)
			Next 
			mintNSty = vintNSty
			mintStyAdd1 = vintStyAdd1
			CheckFonts(gInstallInfo.mstrInstFonts, vblnShowFontMissingMsg)
			Dim intNParaFact As Integer
			If vintFileVersion < 40020 Then
				intNParaFact = mintN_PARA_FACT_V40019
			Else
				intNParaFact = mintN_PARA_FACT
			End If
            For intParaFact As Integer = 1 To intNParaFact
                msngParaFact(intParaFact) = DataSng(NextStr(vstrParaFact, "/"), 0)
            Next
			clsSty.UpdateColumns(vdtabStys, vintFileVersion)
			If vintFileVersion < 30020 Then
				mPicStyles.SetPrefs()
			Else
				mPicStyles.FromStringV(veintVersion, vstrPicStyles)
			End If
			meintComposeFormatWrdInf = veintComposeFormatWrdInf
			meintComposeFormatPhrInf = veintComposeFormatPhrInf
			meintComposeFormatWrdIpa = veintComposeFormatWrdIpa
			meintComposeFormatPhrIpa = veintComposeFormatPhrIpa
            If vintFileVersion < 40020 Then
                UpgradeToV40020()
            End If
            If vintFileVersion < 40027 Then
                UpgradeToV40027()
            End If

		Catch ex As Exception
			ErrorMsg(genuErrorLevel.High, ex, "", "")
			Load(gInstallInfo, True, gUser)
		End Try
		
	End Sub
	
	''' <summary>
	''' Joins factors 1 to 8, each followed by "/", including the last. LoadFromDataTable reads this
	''' form back with NextStr.
	''' </summary>
	Friend ReadOnly Property ParaFactSum() As String
		Get
			
			ParaFactSum = ""
			For i As Short = 1 To mintN_PARA_FACT
				ParaFactSum = ParaFactSum & DataStr(msngParaFact(i)) & "/"
			Next 
			
		End Get
	End Property
	
	''' <summary>
	''' Wraps a plain caption as a one-line vocabulary entry and returns it as entry text. Literal
	''' brackets are escaped in three steps: "a[b]" becomes "a" + NUL + "b]", then "a" + NUL +
	''' "b[H63]", then "a[H61]b[H63]". Replacing "[" directly would let the "]" step hit the
	''' escape's own closing bracket.
	''' </summary>
	Friend Function VocEntryOfVocCapt(ByVal vstrCapt As String, ByVal vintDefaultSty As Integer) As String
		
		Dim objVEntry As clsVEntry
		vstrCapt = SReplace(vstrCapt, "[", mchrLIN_REPL, False)
		vstrCapt = SReplace(vstrCapt, "]", "[H63]", False)
		vstrCapt = SReplace(vstrCapt, mchrLIN_REPL, "[H61]", False)
		Dim sbText As New System.Text.StringBuilder
		' "[ent][wrd][lin]" & vstrCapt & "[/lin][/wrd][/ent]"
		sbText.Append(vbNewLine & "[ent]")
		sbText.Append(vbNewLine & " [wrd]")
		sbText.Append(vbNewLine & "  [lin]")
		' Index 0 gets no style tag because text without a tag is already in the standard style.
		If vintDefaultSty > 0 Then
			sbText.Append(clsSty.Tag(mSty(vintDefaultSty).mstrShortcut))
		End If
		sbText.Append(vstrCapt)
		sbText.Append("[/lin]")
		sbText.Append(vbNewLine & " [/wrd]")
		sbText.Append(vbNewLine & "[/ent]")
		
		objVEntry = New clsVEntry(1, sbText.ToString, False, False, False, False, Nothing, -1, False, "")
		Return objVEntry.ToStringV(True)
		
	End Function
	
	''' <summary>
	''' Treats the text as the first line of an entry, so a "[srt]" marker in it can restart the
	''' caption.
	''' </summary>
	Friend Function VocCapt(ByVal vstrText As String, Optional ByVal vISOLang As clsISOLang = Nothing, Optional ByVal vtriStartFromSort As TriState = TriState.UseDefault, Optional ByVal vblnAllowOldGreekAccents As Boolean = True) As String
		
		Dim sbCapt As New System.Text.StringBuilder
		Dim sbCaptRev As New System.Text.StringBuilder
		UnicodeOfVLin(vISOLang, sbCapt, sbCaptRev, vstrText, vtriStartFromSort, True)
		Return VocCaptResult(sbCapt.ToString, sbCaptRev.ToString, vISOLang, vblnAllowOldGreekAccents)
		
	End Function
	
	Friend Function VocCapt(ByVal vVEntry As clsVEntry, ByVal vISOLang As clsISOLang, ByVal vVocCapt As clsVocCapt, Optional ByVal vtriStartFromSort As TriState = TriState.UseDefault, Optional ByVal vblnAllowOldGreekAccents As Boolean = True) As String
		
		If vVEntry.mintNVLin = 0 Then Return ""
		Dim sbCapt As New System.Text.StringBuilder
		Dim sbCaptRev As New System.Text.StringBuilder
		Dim blnNext As Boolean
		For intVLin As Integer = 0 To vVEntry.mintNVLin - 1
			Dim objVLin As clsVLin = vVEntry.mVLin(intVLin)
			Dim blnTestNext As Boolean
			Select Case objVLin.meintType
				Case clsVLin.menuType.Normal
					blnTestNext = False
				Case clsVLin.menuType.Form
					blnTestNext = (vVocCapt.meintForm = clsVocCapt.menuForm.Hide)
				Case clsVLin.menuType.Comment
					blnTestNext = (Not vVocCapt.meintComment = clsVocCapt.menuComment.ShowAll)
				Case clsVLin.menuType.GeneralComment
					blnTestNext = (vVocCapt.meintComment = clsVocCapt.menuComment.Hide)
				Case Else : UnexpectedCase("") : blnTestNext = False
			End Select
			If Not blnTestNext Then
				If (intVLin = 0) Then
					blnNext = UnicodeOfVLin(vISOLang, sbCapt, sbCaptRev, objVLin.mstrText, vtriStartFromSort, True, vVocCapt)
				Else
					blnNext = UnicodeOfVLin(vISOLang, sbCapt, sbCaptRev, objVLin.mstrSepText & objVLin.mstrText, vtriStartFromSort, False, vVocCapt)
				End If
				' True means a "[par]" was met while phrases are hidden, so the remaining lines
				' are not added.
				If blnNext Then Exit For
				If (Not vVocCapt.meintAddInf = clsVocCapt.menuAddInf.Hide) And objVLin.mVAdds.HasInf Then
					Dim eintCompFor As clsStys.menuComposeFormat = ComposeFormatInf(objVLin.IsPhr)
					Dim strOpen As String
					Select Case eintCompFor
						Case clsStys.menuComposeFormat.Bracks, clsStys.menuComposeFormat.ParBracks
							strOpen = " ("
						Case Else
							strOpen = "  "
					End Select
					UnicodeOfVLinAddBit(strOpen, False, sbCapt, sbCaptRev)
					Dim objVAddType As clsVAddType = objVLin.mVAdds.mType(CInt(clsVP.menuStyAdd.VocInf))
					For intElem As Integer = 0 To objVAddType.mintNElem - 1
						Dim objVAddElem As clsVAddElem = objVAddType.mElem(intElem)
						Dim strSepText As String
						If intElem = 0 Then
							strSepText = ""
						Else
							strSepText = SReplace(objVAddElem.mstrSepText, "[par]", "", False)
							' Elements after the first use their own separator with "[par]"
							' removed, or "; " when that leaves nothing.
							If String.IsNullOrEmpty(strSepText) And intElem > 0 Then strSepText = "; "
						End If
						UnicodeOfVLin(vISOLang, sbCapt, sbCaptRev, (strSepText & objVAddElem.mstrText), TriState.False, False, vVocCapt)
						If vVocCapt.meintAddInf = clsVocCapt.menuAddInf.ShowFirst Then Exit For
					Next intElem
					Select Case eintCompFor
						Case clsStys.menuComposeFormat.Bracks, clsStys.menuComposeFormat.ParBracks
							UnicodeOfVLinAddBit(")", False, sbCapt, sbCaptRev)
					End Select
				End If
				UnicodeOfVLinAddBit(vbNullChar, False, sbCapt, sbCaptRev)
				' With ShowFirst, processing stops after the first phrase line once the caption
				' has content; the NUL just appended counts towards that length.
				If vVocCapt.meintPhr = clsVocCapt.menuPhr.ShowFirst Then
					If objVLin.IsPhr And sbCapt.Length > 0 Then Exit For
				End If
			End If
		Next 
		
		Return VocCaptResult(sbCapt.ToString, sbCaptRev.ToString, vISOLang, vblnAllowOldGreekAccents)
		
	End Function
	
	''' <summary>
	''' Greek accents are removed only when they are not allowed and either the language is old
	''' Greek or the standard style uses a BwGrk font. NUL line markers are stripped, and an empty
	''' result becomes ten dashes so the caption is never empty.
	''' </summary>
	Private Function VocCaptResult(ByVal vstrCapt As String, ByVal vstrCaptRev As String, ByVal vISOLang As clsISOLang, ByVal vblnAllowOldGreekAccents As Boolean) As String
		
		If Not vblnAllowOldGreekAccents Then
			If (vISOLang IsNot Nothing AndAlso vISOLang.IsOldGreek) Or (mSty(0) IsNot Nothing AndAlso mSty(0).IsBwGrk_) Then
				vstrCapt = clsTheoFonts.NoGreekAccents(vstrCapt)
			End If
		End If
		
		vstrCapt = SReplace(vstrCapt, vbNullChar, "", True)
		If String.IsNullOrEmpty(vstrCapt) Then vstrCapt = New String("-"c, 10)
		
		Return vstrCapt
		
	End Function
	
	''' <summary>
	''' Runs the tag scanner on one line as the first line and returns only the caption, without the
	''' reverse map.
	''' </summary>
	Friend Function UnicodeOfVLin(ByVal vISOLang As clsISOLang, ByVal vstrText As String, Optional ByVal vtriStartFromSort As TriState = TriState.UseDefault) As String
		
		Dim sbCapt As New System.Text.StringBuilder
		Dim sbCaptRev As New System.Text.StringBuilder
		UnicodeOfVLin(vISOLang, sbCapt, sbCaptRev, vstrText, vtriStartFromSort, True)
		Return sbCapt.ToString
		
	End Function
	
	''' <summary>
	''' Walks the text alternating plain runs and "[...]" tags. Plain runs are converted by
	''' UnicodeOfVSty for the current style, starting with the standard style, unless that style is
	''' hidden. "[sty x]" switches the style, and an unknown shortcut falls back to the standard
	''' style. Returns True only when "[par]" should end the caption. A "[" without a closing "]"
	''' ends the scan and drops the rest.
	''' </summary>
	Private Function UnicodeOfVLin(ByVal vISOLang As clsISOLang, ByRef rsbCapt As System.Text.StringBuilder, ByRef rsbCaptRev As System.Text.StringBuilder, ByVal vstrText As String, ByVal vtriStartFromSort As TriState, ByVal vblnIsFirstVLin As Boolean, Optional ByVal vVocCapt As clsVocCapt = Nothing) As Boolean
		
		Dim intIEnd As Integer
		Dim intIStart As Integer
		Dim objLSty As clsSty = mSty(0)
		UnicodeOfVLin = False
		' Escaped brackets become placeholder characters first, so the scanner does not treat them
		' as tags.
		vstrText = SReplace(vstrText, "[H61]", mchrBR1_REPL, True)
		vstrText = SReplace(vstrText, "[H63]", mchrBR2_REPL, True)
		Dim blnStartFromSort As Boolean = False
		Dim intII As Integer = 1
		Do 
			intIEnd = InStr(intII, vstrText, "[", CompareMethod.Binary)
			If intIEnd = 0 Then intIEnd = Len(vstrText) + 1
			If intIEnd > intII Then
				If Not objLSty.mblnHidden Then
					Dim strI As String = UnicodeOfVSty(vISOLang, objLSty, Mid(vstrText, intII, intIEnd - intII))
					UnicodeOfVLinAddBit(strI, objLSty.mblnReverse, rsbCapt, rsbCaptRev)
				End If
				intII = intIEnd
			End If
			If intII > Len(vstrText) Then Exit Do
			intIEnd = InStr(intII + "[".Length, vstrText, "]", CompareMethod.Binary)
			If intIEnd = 0 Then Exit Do
			intIStart = intII
			intII = intIEnd + "]".Length
			Dim strTag As String = Mid(vstrText, intIStart, intII - intIStart)
			Select Case strTag
				Case "[par]"
					' "[par]" stops the caption when phrases are hidden or no vVocCapt is given;
					' otherwise it appends " - ". At the start of an empty caption it adds
					' nothing.
					If rsbCapt.Length > 0 Then
						If vVocCapt Is Nothing OrElse vVocCapt.meintPhr = clsVocCapt.menuPhr.Hide Then
							UnicodeOfVLin = True
							Exit Do
						Else
							UnicodeOfVLinAddBit(" - ", False, rsbCapt, rsbCaptRev)
						End If
					End If
				Case "[tab]"
					' Example: "ab[tab]cd" becomes "ab - cd", while a leading "[tab]" adds
					' nothing.
					If rsbCapt.Length > 0 Then UnicodeOfVLinAddBit(" - ", False, rsbCapt, rsbCaptRev)
				Case "[srt]"
					' Only the first "[srt]" on the first line counts. It discards everything
					' collected so far, which is why the builders are passed ByRef, so the caption
					' starts at the marker.
					If vblnIsFirstVLin And Not blnStartFromSort Then
						blnStartFromSort = True
						If vtriStartFromSort = TriState.True Or vtriStartFromSort = TriState.UseDefault Then
							rsbCapt = New System.Text.StringBuilder
							rsbCaptRev = New System.Text.StringBuilder
						End If
					End If
				Case "[gap]", "[/gap]"
					'No processing
				Case Else
					If StrBeginsWith(strTag, "[sty ", True) Then 
						strTag = Mid(strTag, "[sty ".Length + 1)
						Dim intITagEnd As Integer = InStr(strTag, "]", CompareMethod.Binary)
						If intITagEnd > 0 Then strTag = Left(strTag, intITagEnd - 1)
						objLSty = StyOfShortcut(strTag, False)
						If objLSty Is Nothing Then objLSty = mSty(0)
					ElseIf StrBeginsWith(strTag, "[gap", True) Then 
					Else
						UnexpectedCase(strTag)
					End If
			End Select
		Loop Until intII = 0 Or intII > Len(vstrText)
		
	End Function
	
	''' <summary>
	''' Appends the text and a run of the same length to the reverse map, so both builders always
	''' have equal length.
	''' </summary>
	Private Sub UnicodeOfVLinAddBit(ByVal vstrICapt As String, ByVal vblnRev As Boolean, ByVal vstbCapt As System.Text.StringBuilder, ByVal vstbCaptRev As System.Text.StringBuilder)
		
		vstbCapt.Append(vstrICapt)
		vstbCaptRev.Append(New String(IIfChr(vblnRev, mchrCAPT_REV_ON, mchrCAPT_REV_OFF), vstrICapt.Length))
		
	End Sub
	
	''' <summary>
	''' Brackets are restored first, then text from a legacy symbol font is converted to Unicode
	''' according to the current style's font name (compared in lower case). For the Esperanto fonts
	''' the text is converted only when the language is Esperanto; otherwise it passes through
	''' unchanged.
	''' </summary>
	Private Function UnicodeOfVSty(ByVal vISOLang As clsISOLang, ByVal vLastSty As clsSty, ByVal vstrICapt As String) As String
		
		vstrICapt = SReplace(vstrICapt, mchrBR1_REPL, "[", True)
		vstrICapt = SReplace(vstrICapt, mchrBR2_REPL, "]", True)
		
		Select Case LCase(vLastSty.mstrName)
			
			Case mstrFONT_EPO_ARIEL_SUDEURO, mstrFONT_EPO_PUBLIKA, mstrFONT_EPO_TIMES_SUDEURO
				If vISOLang Is Nothing OrElse Not vISOLang.IsEsperanto Then
					
				Else
					' Each search character maps to the two-character slot at the same position in
					' the second string, as UnicodeOfVStyReplace2 explains.
					vstrICapt = UnicodeOfVStyReplace2(vstrICapt, "æÆøØ¶¦¼¬þÞýÝ", "cxCxgxGxhxHxjxJxsxSxuxUx")
				End If
				
			Case mstrFONT_GRC_BWGRKL_LCASE, mstrFONT_GRC_BWGRKI_LCASE
				vstrICapt = clsTheoFonts.UnicodeOfBwGrk(vstrICapt, False)
				
			Case mstrFONT_GRC_SGREEK_LCASE
				vstrICapt = clsTheoFonts.UnicodeOfSGreek(vstrICapt, False)
				
			Case mstrFONT_GRC_GREEK_LCASE
				vstrICapt = clsTheoFonts.UnicodeOfGreek(vstrICapt, False)
				
			Case mstrFONT_HBO_BWHEBB_LCASE, mstrFONT_HBO_BWHEBL_LCASE
				vstrICapt = clsTheoFonts.UnicodeOfBwHeb(vstrICapt, False)
				
			Case mstrFONT_HBO_SHEBREW_LCASE
				vstrICapt = clsTheoFonts.UnicodeOfSHebrew(vstrICapt, False)
				
			Case mstrFONT_HBO_SHALOM_OLD_STYLE_LCASE
				vstrICapt = clsTheoFonts.UnicodeOfShalomOldStyle(vstrICapt, False)
				
			Case mstrFONT_HBO_DAVID
				
		End Select
		
		Return vstrICapt
		
	End Function
	
	''' <summary>
	''' Returns the shared array itself, not a copy, or Nothing for other languages. vISOLang must
	''' not be Nothing.
	''' </summary>
	Friend Shared Function NonUnicodeFonts(ByVal vISOLang As clsISOLang) As String()
		
		If vISOLang.IsOldGreek Then
			Return mstrFONTS_GRC
		ElseIf vISOLang.IsOldHebrew Then 
			Return mstrFONTS_HBO
		ElseIf vISOLang.IsEsperanto Then 
			Return mstrFONTS_EPO
        Else
            Return Nothing
        End If

    End Function

    Private Function UnicodeOfVStyReplace1(ByVal vstrICapt As String, ByVal vstrSrchTheo As String, ByVal vstrReplTheo As String) As String

		Dim chrTheo As Char
		Dim intPos As Integer
		Dim strTheo As System.Text.StringBuilder = New System.Text.StringBuilder
		For intII As Integer = 0 To vstrICapt.Length - 1
			chrTheo = vstrICapt.Chars(intII)
			intPos = InStr(vstrSrchTheo, chrTheo, CompareMethod.Binary)
			If intPos > 0 Then
				strTheo.Append(vstrReplTheo.Chars(intPos - 1))
			End If
		Next 
		
		Return strTheo.ToString

	End Function

    ''' <summary>
    ''' A character at 1-based position p in the search string is replaced by characters 2p-1 and 2p
    ''' of the replacement string, trimmed so a slot padded with a space yields one character. For
    ''' example, position 3 takes characters 5 and 6. Characters not in the search string are copied
    ''' unchanged.
    ''' </summary>
    Private Function UnicodeOfVStyReplace2(ByVal vstrICapt As String, ByVal vstrSrchEsp As String, ByVal vstrReplEsp As String) As String

		Dim chrTheo As Char
		Dim intPos As Integer
		Dim strTheo As System.Text.StringBuilder = New System.Text.StringBuilder
		For intII As Integer = 0 To vstrICapt.Length - 1
			chrTheo = vstrICapt.Chars(intII)
			intPos = InStr(vstrSrchEsp, chrTheo, CompareMethod.Binary)
			If intPos > 0 Then
				strTheo.Append(Trim(Mid(vstrReplEsp, intPos * 2 - 1, 2)))
			Else
				strTheo.Append(chrTheo)
			End If
		Next 

		Return strTheo.ToString

	End Function

	''' <summary>
	''' Converts VT1 data to the VT2 layout: all 7 factors become 1 and the standard shortcut
	''' becomes "0". Sizes of non-standard styles change from absolute points to step offsets from
	''' the standard style: standard 14 at step 7 and a 12 pt style at step 6 give -1. Existing
	''' added styles are dropped and the VT2 preset's added styles appended.
	''' </summary>
	Private Sub UpgradeToV2()
		
		For intPara As Integer = 1 To mintN_PARA_FACT_V2
			msngParaFact(intPara) = 1
		Next intPara
		mSty(0).mstrShortcut = mstrSF_STY_0_VT2
		If mintNSty > 1 Then
			For intSty As Integer = 1 To mintNSty - 1
				mSty(intSty).msngSize = gFontSizes.IndexOfSize(mSty(intSty).msngSize) - gFontSizes.IndexOfSize(mSty(0).msngSize)
			Next 
		End If
		' Truncating to the main styles makes the preset's added styles the only ones. NewSty
		' raises mintStyAdd1 with each append, so it is restored afterwards.
		mintNSty = mintStyAdd1
		Dim intNStyAdd1 As Integer = mintStyAdd1
		For intSty As Integer = 0 To mStysPref_VT2.mintNSty - 1
			If intSty >= mStysPref_VT2.mintStyAdd1 Then
				With mStysPref_VT2.mSty(intSty)
					NewSty(mStysPref_VT2.mSty(intSty), .mstrStyleName, .mstrShortcut, False)
				End With 
			End If
		Next intSty
		mintStyAdd1 = intNStyAdd1
		
	End Sub
	
	''' <summary>
	''' If allowed, data equal to the VT2 preset, or a subset of it, comparing VT2 members only, is
	''' replaced by the current presets. Otherwise VT2 colors are mapped to current ones per
	''' section, auto-delete flags are derived from italics, the IPA style is appended, picture
	''' styles get defaults and right-to-left copies reverse.
	''' </summary>
	Private Sub UpgradeToV3(Optional ByVal vblnAllowSetPrefs As Boolean = True)
		
		Dim i As Integer
		Dim blnItalic As Boolean
		Dim blnNotItalic As Boolean
		Dim blnRigDel As Boolean
		Dim blnAudDel As Boolean
		Dim colC As Color


		'Emanting from a settings menu of v2, color pointers are changed
		'This leaves a gap of not used colors.
		'The colors added in v3 there have a better usablility (if compare to the
		'settings of red, blue and darkblue of v2) and
		'are therefore better than v2 in any application and
		'may be changed in later sesssions of the program.
		'If settings are OK in a v2 file, then they are changed to the new default-colors.
		If vblnAllowSetPrefs Then
			If IsEqualTo(mStysPref_VT2, True) Then
				SetPrefs()
				Exit Sub
			ElseIf IsEqualToSubsetOf(mStysPref_VT2, True) Then 
				SetPrefs()
				Exit Sub
			End If
		End If

		For i = 0 To mintNSty - 1
			colC = mSty(i).mcolColor
			' Main styles map red, blue and dark blue, while added styles map phrase, right, wrong
			' and info, because red and wrong have the same RGB in VT2.
			If i < mintStyAdd1 Then
				If clsColors.RGBIsEqual(colC, mcolCOL_RED_VT2) Then
					colC = mcolCOL_RED
					
				ElseIf clsColors.RGBIsEqual(colC, mcolCOL_BLUE_VT2) Then 
					colC = mcolCOL_BLUE
					
				ElseIf clsColors.RGBIsEqual(colC, mcolCOL_DARK_BLUE_VT2) Then 
					colC = mcolCOL_DARK_BLUE
				End If
			Else
				If clsColors.RGBIsEqual(colC, mcolCOL_PHR_VT2) Then
					colC = mcolCOL_PHR
					
				ElseIf clsColors.RGBIsEqual(colC, mcolCOL_RIG_VT2) Then 
					colC = mcolCOL_RIG
					
				ElseIf clsColors.RGBIsEqual(colC, mcolCOL_WRO_VT2) Then 
					colC = mcolCOL_WRO
					
				ElseIf clsColors.RGBIsEqual(colC, mcolCOL_INF_VT2) Then 
					colC = mcolCOL_INF
				End If
			End If
			mSty(i).mcolColor = colC
		Next 
		'Old Default AutoPuzzle-Settings have to be kept
		'Autopuzzle and Autoaudio are not available in v2.
		'version 2 auto puzzle is equal to version 3 autopuzzle for unlisted words and phrases
		mSty(0).mstrShortcut = "0"
		blnItalic = False
		blnNotItalic = False
		For i = 0 To mintStyAdd1 - 1
			If mSty(i).mblnItalic Then
				blnItalic = True
			Else
				blnNotItalic = True
			End If
		Next 
		' Auto-delete flags follow italics only when the main styles mix italic and upright ones.
		' If all or none are italic, the flags stay as loaded.
		If blnItalic And blnNotItalic Then
			For i = 0 To mintStyAdd1 - 1
				blnRigDel = mSty(i).mblnItalic
				blnAudDel = mSty(i).mblnItalic
				With mSty(i)
					.mblnAutoRigDel = blnRigDel
					.mblnAutoPuzDel = blnRigDel
					.mblnAutoAudDel = blnAudDel
					.mblnAutoPhoDel = blnAudDel
				End With 
			Next 
		End If
		'add special settings
		If mintNSty >= mintMSty Then ReDimSty(mintNSty)
		mintNSty += 1
		mSty(mintNSty - 1) = New clsSty
		With mSty(mintNSty - 1)
			.Clear()
			.mstrStyleName = mstrSTYADD_NAME_IPA
			.mstrShortcut = "+"
			.mstrName = "Arial"
			.msngSize = 0
			.mcolColor = mcolCOL_IPA
			.FixStyle(clsSty.menuFixStyleType.Color) = True
		End With 
		mPicStyles.SetPrefs()
		' Copies reverse into right-to-left for the main styles only.
		For i = 0 To mintStyAdd1 - 1
			With mSty(i)
				.mblnRightToLeft = .mblnReverse
			End With
		Next 
		
	End Sub
	
	''' <summary>
	''' Data before 40011 had no compose formats, so the defaults are set.
	''' </summary>
	Private Sub UpgradeToV40011()
		
		SetPrefsComposeFormat()
		
	End Sub
	
	''' <summary>
	''' Data before 40020 had only 7 factors; the SmartMobile factor in slot 8 gets its default.
	''' </summary>
	Private Sub UpgradeToV40020()
		
		Me(menuParaFactType.SmartMobile) = 1.3
		
	End Sub
	
	''' <summary>
	''' Adjusts the media-path style only while it still has the exact earlier default: size -2 not
	''' locked, clear color locked and color type AddMed. In that case size becomes locked and color
	''' unlocked; changed styles stay as they are.
	''' </summary>
	Private Sub UpgradeToV40027()
		
		Dim styMed As clsSty = StyAdd(clsVP.menuStyAdd.MedFile)
		If styMed Is Nothing Then UnexpectedCase("") : Exit Sub
		
		If (styMed.msngSize = -2) And (Not styMed.FixStyle(clsSty.menuFixStyleType.Size)) And (styMed.mcolColor = clsColors.ClearColor) And styMed.FixStyle(clsSty.menuFixStyleType.Color) And (styMed.meintColorType = clsSty.menuColorType.AddMed) Then
			styMed.FixStyle(clsSty.menuFixStyleType.Size) = True
			styMed.FixStyle(clsSty.menuFixStyleType.Color) = False
		End If
		
	End Sub
	
	''' <summary>
	''' Looks the shortcut up among main styles only; an unknown shortcut leaves everything
	''' unchanged.
	''' </summary>
	Friend Sub SetAutoText(ByVal vstrShortcut As String, ByVal vblnAutoRigDel As Boolean, ByVal vblnAutoPuzDel As Boolean, ByVal vblnAutoAudDel As Boolean, ByVal vblnAutoPhoDel As Boolean)
		
		Dim intStyInd As Integer = StyIndOfShortcut(vstrShortcut)
		If intStyInd < 0 Then Exit Sub
		mSty(intStyInd).SetAutoText(vblnAutoRigDel, vblnAutoPuzDel, vblnAutoAudDel, vblnAutoPhoDel)
		
	End Sub
	
	''' <summary>
	''' Builds the current default set: 11 main styles with shortcuts 0, f, i, u, k, g, v, r, b, c
	''' and d, then 11 added "+" styles in the order StyAdd reads by position. Each style starts as
	''' a copy of the template objSty. The standard style's size 14 is absolute, and the others
	''' store step offsets.
	''' </summary>
	Friend Sub SetPrefs()
		
		Clear()
		mstrDescription = "Standard-Einstellung: Schriftstile für Arial fett, kursiv, unterstrichen, rot und blau. Sätze sind blau und etwas kleiner als Vokabeln."
		Dim objSty As clsSty = New clsSty
		With objSty
			
			.mstrName = "Arial" 'Font-Name
			.msngSize = 0 'FontsizeCorrection
			.mcolColor = mcolCOL_BLACK '(&H0&)  'Farbe schwarz
			.mblnBold = False 'Bold disabled
			.mblnItalic = False 'Italic disabled
			.mblnUnderline = False 'Underline disabled
			.mblnStrikeOut = False 'Strikeout disabled
			.mblnSuperScript = False
			.mblnSubScript = False
			.mblnHidden = False 'Hidden disabled
			.mblnReverse = False
			.SetAutoText(False, False, False, False)
			.mblnRightToLeft = False
			
		End With 
		objSty.ClearFixStyle()
		
		Dim objStyT As clsSty
		
		objStyT = NewSty(objSty, "Text normal", "0", False)
		' ein- und ausschalten mit CTRL + leertaste
		'normaler Fließtext
		With objStyT
			.msngSize = 14
			.meintColorType = clsSty.menuColorType.TextNormal
		End With 
		
		objStyT = NewSty(objSty, "Text fett", "f", False)
		' ein- und ausschalten mit CTRL + F
		'normaler Fließtext
		With objStyT
			.mblnBold = True
			.meintColorType = clsSty.menuColorType.TextBold
		End With 
		
		objStyT = NewSty(objSty, "Text kursiv", "i", False)
		'normaler fließtext
		With objStyT
			.mblnItalic = True
			.meintColorType = clsSty.menuColorType.TextItalic
		End With 
		
		objStyT = NewSty(objSty, "Text unterstrichen", "u", False)
		'normaler Fließtext
		With objStyT
			.mblnUnderline = True
			.meintColorType = clsSty.menuColorType.TextUnderline
		End With 
		
		objStyT = NewSty(objSty, "Grammatik normal", "k", False)
		With objStyT
			' ein- und ausschalten mit CTRL + K
			.mblnItalic = True
			.mcolColor = mcolCOL_GRAMMAR
			.meintColorType = clsSty.menuColorType.GrammarNormal 'kleine Hilfswörter und Grammatik-Begriffe
			.SetAutoText(True, True, True, True)
			
		End With 
		
		objStyT = NewSty(objSty, "Grammatik fett", "g", False)
		'kleine Hilfswörter und Grammatik-Begriffe
		With objStyT
			.mblnItalic = True
			.mblnBold = True
			.mcolColor = mcolCOL_GRAMMAR
			.meintColorType = clsSty.menuColorType.GrammarBold
			.SetAutoText(True, True, True, True)
			
		End With 
		
		objStyT = NewSty(objSty, "Grammatik unterstrichen", "v", False)
		'kleine Hilfswörter und Grammatik-Begriffe
		With objStyT
			.mblnItalic = True
			.mblnUnderline = True
			.mcolColor = mcolCOL_GRAMMAR
			.meintColorType = clsSty.menuColorType.GrammarUnderline
			.SetAutoText(True, True, True, True)
			
		End With 
		
		objStyT = NewSty(objSty, "Text rot", "r", False)
		With objStyT
			' ein- und ausschalten mit CTRL + R
			'Rot (chem. äquivalent)
			.mcolColor = mcolCOL_RED '(&HFF&)  'Rot
			.meintColorType = clsSty.menuColorType.TextRed
		End With 
		
		objStyT = NewSty(objSty, "Text blau", "b", False)
		' ein- und ausschalten mit CTRL + B
		'blau (stoffl. ungleichwertig)
		With objStyT
			.mcolColor = mcolCOL_BLUE '(&H800000)  'Blau
			.meintColorType = clsSty.menuColorType.TextBlue
		End With 
		
		objStyT = NewSty(objSty, "Text blau fett", "c", False)
		With objStyT
			'blau fett (stoffl. ungleichwertig)
			.mcolColor = mcolCOL_BLUE '(&H80000010)  'Blau
			.meintColorType = clsSty.menuColorType.TextBlue
			.mblnBold = True
		End With 
		
		objStyT = NewSty(objSty, "Text blau unterstrichen", "d", False)
		With objStyT
			'blau unterstrichen (silbentrennbar)
			.mcolColor = mcolCOL_BLUE '(&H800000 Or vbBlode)  'Blau
			.meintColorType = clsSty.menuColorType.TextBlue
			.mblnUnderline = True
		End With 
		
		' Index of the last main style. Each added style is appended through NewSty, which also
		' raises mintStyAdd1, so the boundary is set again afterwards.
		Dim intStyAdd1 As Integer = mintNSty - 1
		
		' The template is reset so the added styles do not inherit the main-style settings.
		objSty.Clear()
		objSty.mstrName = "Arial" 'FontName
		objSty.msngSize = 0 'FontSizeCorrection
		objSty.ClearFixStyle()
		
		objStyT = NewSty(objSty, mstrSTYADD_NAME_WRD, "+", False)
		'Wort
		With objStyT
			' ein- und ausschalten mit CTRL + +
			.meintColorType = clsSty.menuColorType.AddWrd
		End With 
		
		objStyT = NewSty(objSty, mstrSTYADD_NAME_PHR, "+", False)
		'Satz
		With objStyT
			.msngSize = -2
			.FixStyle(clsSty.menuFixStyleType.Size) = True
			.mcolColor = mcolCOL_PHR  'semi-dunkelBlau (wg. Leserlichkeit)
			.meintColorType = clsSty.menuColorType.AddPhr
			.FixStyle(clsSty.menuFixStyleType.Color) = True
		End With 
		
		objStyT = NewSty(objSty, mstrSTYADD_NAME_GAP, "+", False)
		'Lücke
		With objStyT
			.meintColorType = clsSty.menuColorType.AddGap
		End With 
		
		objStyT = NewSty(objSty, mstrSTYADD_NAME_GIV, "+", False)
		'vorgegeben
		With objStyT
			.meintColorType = clsSty.menuColorType.AddGiv
		End With 
		
		objStyT = NewSty(objSty, mstrSTYADD_NAME_RIG, "+", False)
		'Antwort richtig
		With objStyT
			.mcolColor = mcolCOL_RIG
			.meintColorType = clsSty.menuColorType.AddRig 'dunkelgrün (ungefährlich)
			.FixStyle(clsSty.menuFixStyleType.Color) = True
		End With 
		
		objStyT = NewSty(objSty, mstrSTYADD_NAME_WRO, "+", False)
		'Antwort falsch
		With objStyT
			.mcolColor = mcolCOL_WRO
			.meintColorType = clsSty.menuColorType.AddWro 'hellrot (nicht zu grell)
			.FixStyle(clsSty.menuFixStyleType.Color) = True
		End With 
		
		objStyT = NewSty(objSty, mstrSTYADD_NAME_INF, "+", False)
		'Info
		With objStyT
			.mcolColor = mcolCOL_INF
			.meintColorType = clsSty.menuColorType.AddInf 'semi-dunkelblau (wg. Lesbarkeit)
			.FixStyle(clsSty.menuFixStyleType.Color) = True 'dunkelblau
		End With 
		
		objStyT = NewSty(objSty, mstrSTYADD_NAME_PUZ, "+", False)
		'Rätsel
		With objStyT
			.meintColorType = clsSty.menuColorType.AddPuz
		End With 
		
		objStyT = NewSty(objSty, mstrSTYADD_NAME_SEP, "+", False)
		'Abschnitt
		With objStyT
			.meintColorType = clsSty.menuColorType.AddSep
		End With 
		
		objStyT = NewSty(objSty, mstrSTYADD_NAME_MED, "+", False)
		'Media-Pfade
		With objStyT
			.meintColorType = clsSty.menuColorType.AddMed
			.msngSize = -2
			.FixStyle(clsSty.menuFixStyleType.Size) = True
		End With 
		
		objStyT = NewSty(objSty, mstrSTYADD_NAME_IPA, "+", False)
		'Lautschrift
		With objStyT
			.mcolColor = mcolCOL_IPA  'Mittelblau
			.meintColorType = clsSty.menuColorType.AddIpa
			.FixStyle(clsSty.menuFixStyleType.Color) = True
		End With 
		
		' Sets the boundary back to the count of main styles (11 here) after the appends moved it.
		mintStyAdd1 = intStyAdd1 + 1
		SetPrefsParaFact(False)
		SetPrefsPicStyles()
		SetPrefsComposeFormat()
		
	End Sub
	
	''' <summary>
	''' Preset for Greek: 10 main styles with German keyword, grammar and verse styles, a reference
	''' style and three Greek styles in the Bwgrkl font one size step larger. Then the same 11 added
	''' styles as SetPrefs, and explicit factors.
	''' </summary>
	Friend Sub SetPrefsGreek()
		
		Clear()
		mstrDescription = ""
		Dim objSty As New clsSty
		objSty.Clear()
		With objSty
			.mstrStyleName = "" 'Description
			.mstrShortcut = "" 'Shortcut
			.mstrName = "Arial" 'Font-Name
			.msngSize = 0 'FontsizeCorrection
			.mcolColor = mcolCOL_BLACK '(&H0&)  'Farbe schwarz
			.mblnBold = False
			.mblnItalic = False
			.mblnUnderline = False
			.mblnStrikeOut = False
			.mblnSuperScript = False
			.mblnSubScript = False
			.mblnHidden = False
			.mblnReverse = False
			.SetAutoText(False, False, False, False)
			.mblnRightToLeft = False
		End With 
		
		objSty.ClearFixStyle()
		
		Dim objStyT As clsSty
		objStyT = NewSty(objSty, "Deutsch: Stichwort", "0", False)
		With objStyT
			.msngSize = 12
			.mblnBold = True
			.meintColorType = clsSty.menuColorType.TextNormal
		End With 
		
		objStyT = NewSty(objSty, "Deutsch: Grammatik", "g", False)
		'kleine Hilfswörter und Grammatik-Begriffe
		With objStyT
			.mblnItalic = True
			.SetAutoText(True, True, True, True)
			.meintColorType = clsSty.menuColorType.GrammarNormal
		End With 
		
		objStyT = NewSty(objSty, "Deutsch: Vers", "x", False)
		With objStyT
			.mcolColor = mcolCOL_DARK_BLUE
			.meintColorType = clsSty.menuColorType.TextDarkBlue
		End With 
		
		objStyT = NewSty(objSty, "Deutsch: Vers +", "y", False)
		With objStyT
			.mcolColor = mcolCOL_BLUE
			.meintColorType = clsSty.menuColorType.TextBlue
		End With 
		
		objStyT = NewSty(objSty, "Deutsch: Vers kursiv", "k", False)
		With objStyT
			.mcolColor = mcolCOL_DARK_BLUE
			.mblnItalic = True
			.meintColorType = clsSty.menuColorType.TextDarkBlue
		End With 
		
		objStyT = NewSty(objSty, "Deutsch: Vers kursiv +", "l", False)
		With objStyT
			.mcolColor = mcolCOL_BLUE
			.mblnItalic = True
			.meintColorType = clsSty.menuColorType.TextBlue
		End With 
		
		objStyT = NewSty(objSty, "Bibelstelle", "b", False)
		With objStyT
			.msngSize = -1
			.mcolColor = mcolCOL_BIBLE_VERSE
			.meintColorType = clsSty.menuColorType.TextGreen
			.SetAutoText(True, True, True, True)
		End With 
		
		objStyT = NewSty(objSty, "Griechisch: Stichwort", "s", False)
		With objStyT
			.mstrName = mstrFONT_GRC_BWGRKL '"Bwgrkl"
			.msngSize = 1
			.mblnBold = True
			.meintColorType = clsSty.menuColorType.TextNormal
		End With 
		
		objStyT = NewSty(objSty, "Griechisch: Vers", "v", False)
		With objStyT
			.mstrName = mstrFONT_GRC_BWGRKL '"Bwgrkl"
			.msngSize = 1
			.mcolColor = mcolCOL_DARK_BLUE
			.meintColorType = clsSty.menuColorType.TextDarkBlue
		End With 
		
		objStyT = NewSty(objSty, "Griechisch: Vers +", "w", False)
		With objStyT
			.mstrName = mstrFONT_GRC_BWGRKL '"Bwgrkl"
			.msngSize = 1
			.mcolColor = mcolCOL_BLUE
			.meintColorType = clsSty.menuColorType.TextBlue
		End With 
		
		Dim intStyAdd1 As Integer = mintNSty - 1
		objSty.Clear()
		objSty.mstrName = "Arial"
		objSty.msngSize = 0
		
		objStyT = NewSty(objSty, mstrSTYADD_NAME_WRD, "+", False) 'Wort
		With objStyT
			.meintColorType = clsSty.menuColorType.AddWrd
		End With 
		objStyT = NewSty(objSty, mstrSTYADD_NAME_PHR, "+", False) 'Satz
		With objStyT
			.meintColorType = clsSty.menuColorType.AddPhr
		End With 
		objStyT = NewSty(objSty, mstrSTYADD_NAME_GAP, "+", False) 'Lücke
		With objStyT
			.meintColorType = clsSty.menuColorType.AddGap
		End With 
		objStyT = NewSty(objSty, mstrSTYADD_NAME_GIV, "+", False) 'vorgegeben
		With objStyT
			.meintColorType = clsSty.menuColorType.AddGiv
		End With 
		objStyT = NewSty(objSty, mstrSTYADD_NAME_RIG, "+", False) 'Antwort richtig
		With objStyT
			.meintColorType = clsSty.menuColorType.AddRig
			.mcolColor = mcolCOL_RIG
			.FixStyle(clsSty.menuFixStyleType.Color) = True
		End With 
		objStyT = NewSty(objSty, mstrSTYADD_NAME_WRO, "+", False) 'Antwort falsch
		With objStyT
			.meintColorType = clsSty.menuColorType.AddWro
			.mcolColor = mcolCOL_WRO
			.FixStyle(clsSty.menuFixStyleType.Color) = True
		End With 
		objStyT = NewSty(objSty, mstrSTYADD_NAME_INF, "+", False) 'Info
		With objStyT
			.meintColorType = clsSty.menuColorType.AddInf
			.mcolColor = mcolCOL_INF
			.FixStyle(clsSty.menuFixStyleType.Color) = True
			.mblnBold = False
			.FixStyle(clsSty.menuFixStyleType.Bold) = True
		End With 
		objStyT = NewSty(objSty, mstrSTYADD_NAME_PUZ, "+", False) 'Rätsel
		With objStyT
			.meintColorType = clsSty.menuColorType.AddPuz
		End With 
		objStyT = NewSty(objSty, mstrSTYADD_NAME_SEP, "+", False) 'Abschnitt
		With objStyT
			.meintColorType = clsSty.menuColorType.AddSep
		End With 
		objStyT = NewSty(objSty, mstrSTYADD_NAME_MED, "+", False) 'Media-Pfade
		With objStyT
			.meintColorType = clsSty.menuColorType.AddMed
			.msngSize = -2
			.FixStyle(clsSty.menuFixStyleType.Size) = True
		End With 
		objStyT = NewSty(objSty, mstrSTYADD_NAME_IPA, "+", False) 'Lautschrift
		With objStyT
			.meintColorType = clsSty.menuColorType.AddIpa
			.mcolColor = mcolCOL_IPA  'Mittelblau
			.FixStyle(clsSty.menuFixStyleType.Color) = True
		End With 
		' Same boundary reset as in SetPrefs, here giving 10 main styles.
		mintStyAdd1 = intStyAdd1 + 1
		Me(menuParaFactType.Edit) = 1.3
		Me(menuParaFactType.Training) = 2
		Me(menuParaFactType.Connect) = 1.3
		Me(menuParaFactType.MemoCross) = 1.3
		Me(menuParaFactType.PrintCard) = 1.3
		Me(menuParaFactType.PrintList) = 1.3
		Me(menuParaFactType.PrintCross) = 1.3
		Me(menuParaFactType.SmartMobile) = 1.3
		SetPrefsComposeFormat()
		
	End Sub
	
	''' <summary>
	''' Preset for Hebrew: the same German and reference styles as the Greek preset, plus three
	''' Bwhebb styles four size steps larger that are reversed and right-to-left. Then the 11 added
	''' styles and explicit factors.
	''' </summary>
	Friend Sub SetPrefsHebrew()
		
		Dim objSty As New clsSty
		Dim objStyT As clsSty
		Clear()
		mstrDescription = ""
		objSty.Clear()
		With objSty
			.mstrStyleName = "" 'Description
			.mstrShortcut = "" 'Shortcut
			.mstrName = "Arial" 'Font-Name
			.msngSize = 0 'FontsizeCorrection
			.mcolColor = mcolCOL_BLACK '(&H0&)  'Farbe schwarz
			.mblnBold = False
			.mblnItalic = False
			.mblnUnderline = False
			.mblnStrikeOut = False
			.mblnSuperScript = False
			.mblnSubScript = False
			.mblnHidden = False
			.mblnReverse = False
			.SetAutoText(False, False, False, False)
			.mblnRightToLeft = False
		End With 
		
		objSty.ClearFixStyle()
		
		objStyT = NewSty(objSty, "Deutsch: Stichwort", "0", False)
		With objStyT
			.msngSize = 12
			.mblnBold = True
			.meintColorType = clsSty.menuColorType.TextNormal
		End With 
		objStyT = NewSty(objSty, "Deutsch: Grammatik", "g", False) 'kleine Hilfswörter und Grammatik-Begriffe
		With objStyT
			.mblnItalic = True
			.SetAutoText(True, True, True, True)
			.meintColorType = clsSty.menuColorType.GrammarNormal
		End With 
		objStyT = NewSty(objSty, "Deutsch: Vers", "x", False)
		With objStyT
			.mcolColor = mcolCOL_DARK_BLUE
			.meintColorType = clsSty.menuColorType.TextDarkBlue
		End With 
		objStyT = NewSty(objSty, "Deutsch: Vers +", "y", False)
		With objStyT
			.mcolColor = mcolCOL_BLUE
			.meintColorType = clsSty.menuColorType.TextBlue
		End With 
		objStyT = NewSty(objSty, "Deutsch: Vers kursiv", "k", False)
		With objStyT
			.mcolColor = mcolCOL_DARK_BLUE
			.meintColorType = clsSty.menuColorType.TextDarkBlue
			.mblnItalic = True
		End With 
		objStyT = NewSty(objSty, "Deutsch: Vers kursiv +", "l", False)
		With objStyT
			.mcolColor = mcolCOL_BLUE
			.meintColorType = clsSty.menuColorType.TextBlue
			.mblnItalic = True
		End With 
		objStyT = NewSty(objSty, "Bibelstelle", "b", False)
		With objStyT
			.msngSize = -1
			.mcolColor = mcolCOL_BIBLE_VERSE
			.meintColorType = clsSty.menuColorType.TextGreen
			.SetAutoText(True, True, True, True)
		End With 
		objStyT = NewSty(objSty, "Hebräisch: Stichwort", "s", False)
		With objStyT
			.meintColorType = clsSty.menuColorType.TextNormal
			.mstrName = mstrFONT_HBO_BWHEBB
			.msngSize = 4
			.mblnReverse = True
			.mblnRightToLeft = True
		End With 
		objStyT = NewSty(objSty, "Hebräisch: Vers", "v", False)
		With objStyT
			.mstrName = mstrFONT_HBO_BWHEBB
			.msngSize = 4
			.mcolColor = mcolCOL_DARK_BLUE
			.meintColorType = clsSty.menuColorType.TextDarkBlue
			.mblnReverse = True
			.mblnRightToLeft = True
		End With 
		objStyT = NewSty(objSty, "Hebräisch: Vers +", "w", False)
		With objStyT
			.mstrName = mstrFONT_HBO_BWHEBB
			.msngSize = 4
			.mcolColor = mcolCOL_BLUE
			.meintColorType = clsSty.menuColorType.TextBlue
			.mblnReverse = True
			.mblnRightToLeft = True
		End With 
		Dim intStyAddEnd As Integer = mintNSty - 1
		objSty.Clear()
		objSty.mstrName = "Arial" 'FontName
		objSty.msngSize = 0 'FontSizeCorrection
		objSty.ClearFixStyle()
		objStyT = NewSty(objSty, mstrSTYADD_NAME_WRD, "+", False) 'Wort
		With objStyT
			.meintColorType = clsSty.menuColorType.AddWrd
		End With 
		objStyT = NewSty(objSty, mstrSTYADD_NAME_PHR, "+", False) 'Satz
		With objStyT
			.meintColorType = clsSty.menuColorType.AddPhr
		End With 
		objStyT = NewSty(objSty, mstrSTYADD_NAME_GAP, "+", False) 'Lücke
		With objStyT
			.meintColorType = clsSty.menuColorType.AddGap
		End With 
		objStyT = NewSty(objSty, mstrSTYADD_NAME_GIV, "+", False) 'vorgegeben
		With objStyT
			.meintColorType = clsSty.menuColorType.AddGiv
		End With 
		objStyT = NewSty(objSty, mstrSTYADD_NAME_RIG, "+", False) 'Antwort richtig
		With objStyT
			.mcolColor = mcolCOL_RIG
			.meintColorType = clsSty.menuColorType.AddRig
			.FixStyle(clsSty.menuFixStyleType.Color) = True
		End With 
		objStyT = NewSty(objSty, mstrSTYADD_NAME_WRO, "+", False) 'Antwort falsch
		With objStyT
			.mcolColor = mcolCOL_WRO
			.meintColorType = clsSty.menuColorType.AddWro
			.FixStyle(clsSty.menuFixStyleType.Color) = True
		End With 
		objStyT = NewSty(objSty, mstrSTYADD_NAME_INF, "+", False) 'Info
		With objStyT
			.mcolColor = mcolCOL_INF
			.meintColorType = clsSty.menuColorType.AddInf
			.FixStyle(clsSty.menuFixStyleType.Color) = True
			.mblnBold = False
			.FixStyle(clsSty.menuFixStyleType.Bold) = True
		End With 
		objStyT = NewSty(objSty, mstrSTYADD_NAME_PUZ, "+", False) 'Rätsel
		With objStyT
			.meintColorType = clsSty.menuColorType.AddPuz
		End With 
		objStyT = NewSty(objSty, mstrSTYADD_NAME_SEP, "+", False) 'Abschnitt
		With objStyT
			.meintColorType = clsSty.menuColorType.AddSep
		End With 
		objStyT = NewSty(objSty, mstrSTYADD_NAME_MED, "+", False) 'Media-Pfade
		With objStyT
			.meintColorType = clsSty.menuColorType.AddMed
			.msngSize = -2
			.FixStyle(clsSty.menuFixStyleType.Size) = True
		End With 
		objStyT = NewSty(objSty, mstrSTYADD_NAME_IPA, "+", False) 'Lautschrift
		With objStyT
			.mcolColor = mcolCOL_IPA  'Mittelblau
			.meintColorType = clsSty.menuColorType.AddIpa
			.FixStyle(clsSty.menuFixStyleType.Color) = True
		End With 
		' Resets the boundary to the main-style count after NewSty moved it during the appends.
		mintStyAdd1 = intStyAddEnd + 1
		Me(menuParaFactType.Edit) = 1.3
		Me(menuParaFactType.Training) = 2
		Me(menuParaFactType.Connect) = 1.3
		Me(menuParaFactType.MemoCross) = 1.3
		Me(menuParaFactType.PrintCard) = 1.3
		Me(menuParaFactType.PrintList) = 1.3
		Me(menuParaFactType.PrintCross) = 1.3
		Me(menuParaFactType.SmartMobile) = 1.3
		SetPrefsComposeFormat()
		
	End Sub
	
	''' <summary>
	''' vblnNarrow chooses 1.5 instead of 2 for the edit, training and print-card factors; the other
	''' factors are fixed.
	''' </summary>
	Friend Sub SetPrefsParaFact(ByVal vblnNarrow As Boolean)
		
		Me(menuParaFactType.Edit) = IIfSng(vblnNarrow, 1.5, 2) 'Paragrapfenabstand in Fakt%/Text% gemessen
		Me(menuParaFactType.Training) = IIfSng(vblnNarrow, 1.5, 2) 'Paragrapfenabstand in Fakt%/Text% gemessen
		Me(menuParaFactType.Connect) = 1.1
		Me(menuParaFactType.MemoCross) = 1.1
		Me(menuParaFactType.PrintCard) = IIfSng(vblnNarrow, 1.5, 2) 'Paragrapfenabstand in Fakt%/Text% gemessen
		Me(menuParaFactType.PrintList) = 1
		' Paragrapfenabstand in Fakt%/Text% gemessen
		Me(menuParaFactType.PrintCross) = 1
		' Paragrapfenabstand in Fakt%/Text% gemessen
		Me(menuParaFactType.SmartMobile) = 1.3
		
	End Sub
	
	Private Sub SetPrefsPicStyles()
		
		mPicStyles.SetPrefs()
		
	End Sub
	
	''' <summary>
	''' Defaults are brackets everywhere except phonetics of phrases, which use ParBracks.
	''' </summary>
	Private Sub SetPrefsComposeFormat()
		
		meintComposeFormatWrdInf = menuComposeFormat.Bracks
		meintComposeFormatPhrInf = menuComposeFormat.Bracks
		meintComposeFormatWrdIpa = menuComposeFormat.Bracks
		meintComposeFormatPhrIpa = menuComposeFormat.ParBracks
		
	End Sub
	
	''' <summary>
	''' Builds the VT2 reference set: 8 main styles and 10 added styles in VT2 colors, without the
	''' IPA style. UpgradeToV2 copies its added styles, UpgradeToV3 compares data against it, and
	''' after UpgradeToV3 appends IPA the count matches the current 11 added styles.
	''' </summary>
	Friend Sub SetPrefsVT2()
		
		' start Erzeugung eines Defaultsatzes von Styles'
		
		Clear()
		mstrDescription = "Standard-Einstellung: Schriftstile für Arial fett, kursiv, unterstrichen, rot und blau. Sätze sind blau und etwas kleiner als Vokabeln."
		Dim objSty As New clsSty
		With objSty
			
			.mstrName = "Arial" 'Font-Name
			.msngSize = 0 'FontsizeCorrection
			.mcolColor = mcolCOL_BLACK_VT2 '(&H0&)  'Farbe schwarz
			.mblnBold = False 'Bold disabled
			.mblnItalic = False 'Italic disabled
			.mblnUnderline = False 'Underline disabled
			.mblnStrikeOut = False 'Strikeout disabled
			.mblnSuperScript = False
			.mblnSubScript = False
			.mblnHidden = False 'Hidden disabled
			.mblnReverse = False
			.SetAutoText(False, False, False, False)
			.mblnRightToLeft = False
			
		End With 
		objSty.ClearFixStyle()
		Dim objStyT As clsSty
		' ein- und ausschalten mit CTRL + leertaste
		'normaler Fließtext
		objStyT = NewSty(objSty, "Standard", mstrSF_STY_0_VT2, False)
		With objStyT
			.msngSize = 14
			.meintColorType = clsSty.menuColorType.TextNormal
		End With 
		'' ein- und ausschalten mit CTRL + F
		objStyT = NewSty(objSty, "Arial fett", "f", False)
		'normaler Fließtext
		With objStyT
			.meintColorType = clsSty.menuColorType.TextBold
			.mblnBold = True
		End With 
		' ein- und ausschalten mit CTRL + K
		objStyT = NewSty(objSty, "Arial kursiv", "k", False)
		'normaler fließtext
		With objStyT
			.meintColorType = clsSty.menuColorType.GrammarNormal
			'kleine Hilfswörter und Grammatik-Begriffe
			.mblnItalic = True
			.mblnAutoRigDel = True
			.mblnAutoPuzDel = True
			.mblnAutoAudDel = True
			.mblnAutoPhoDel = True
		End With 
		'' ein- und ausschalten mit CTRL + U
		objStyT = NewSty(objSty, "Arial unterstrichen", "u", False)
		'normaler Fließtext
		With objStyT
			.meintColorType = clsSty.menuColorType.TextUnderline
			.mblnUnderline = True
		End With 
		' ein- und ausschalten mit CTRL + R
		objStyT = NewSty(objSty, "Arial rot", "r", False)
		With objStyT
			.meintColorType = clsSty.menuColorType.TextRed
			'Rot (chem. äquivalent)
			.mcolColor = mcolCOL_RED_VT2 '(&HFF&)  'Rot
		End With 
		objStyT = NewSty(objSty, "Arial blau", "b", False)
		' ein- und ausschalten mit CTRL + B
		With objStyT
			.meintColorType = clsSty.menuColorType.TextBlue
			'blau (stoffl. ungleichwertig)
			.mcolColor = mcolCOL_BLUE_VT2 '(&H800000)  'Blau
		End With
		objStyT = NewSty(objSty, "Arial blau fett", "c", False)
		With objStyT
			.meintColorType = clsSty.menuColorType.TextBlue
			'blau fett (stoffl. ungleichwertig)
			.mcolColor = mcolCOL_BLUE_VT2 '(&H800000)  'Blau
			.mblnBold = True
		End With
		objStyT = NewSty(objSty, "Arial blau unterstrichen", "d", False)
		With objStyT
			.meintColorType = clsSty.menuColorType.TextBlue
			'blau unterstrichen (silbentrennbar)
			.mcolColor = mcolCOL_BLUE_VT2 '(&H800000)  'Blau
			.mblnUnderline = True
		End With
		Dim intStyAdd1 As Integer = mintNSty - 1
		objSty.Clear()
		objSty.mstrName = "Arial" 'FontName
		objSty.msngSize = 0 'FontSizeCorrection
		objSty.ClearFixStyle()
		
		objStyT = NewSty(objSty, mstrSTYADD_NAME_WRD, "+", False)
		'Wort
		With objStyT
			.meintColorType = clsSty.menuColorType.AddWrd
		End With 
		
		objStyT = NewSty(objSty, mstrSTYADD_NAME_PHR, "+", False)
		'Satz
		With objStyT
			.meintColorType = clsSty.menuColorType.AddPhr
			.msngSize = -2
			.FixStyle(clsSty.menuFixStyleType.Size) = True
			.mcolColor = mcolCOL_PHR_VT2 'semi-dunkelBlau (wg. Leserlichkeit)
			.FixStyle(clsSty.menuFixStyleType.Color) = True
		End With 
		
		objStyT = NewSty(objSty, mstrSTYADD_NAME_GAP, "+", False)
		'Lücke
		With objStyT
			.meintColorType = clsSty.menuColorType.AddGap
			.mblnUnderline = True
			.FixStyle(clsSty.menuFixStyleType.Underline) = True
		End With 
		
		objStyT = NewSty(objSty, mstrSTYADD_NAME_GIV, "+", False)
		'vorgegeben
		With objStyT
			.meintColorType = clsSty.menuColorType.AddGiv
		End With 
		
		objStyT = NewSty(objSty, mstrSTYADD_NAME_RIG, "+", False)
		'Antwort richtig
		With objStyT
			.meintColorType = clsSty.menuColorType.AddRig
			.mcolColor = mcolCOL_RIG_VT2 '(&H8000&)  'Dunkelgrün (ungefährlich)
			.FixStyle(clsSty.menuFixStyleType.Color) = True
		End With 
		
		objStyT = NewSty(objSty, mstrSTYADD_NAME_WRO, "+", False)
		'Antwort falsch
		With objStyT
			.meintColorType = clsSty.menuColorType.AddWro
			.mcolColor = mcolCOL_WRO_VT2 '(&HFF&)  'Hellrot (nicht zu grell)
			.FixStyle(clsSty.menuFixStyleType.Color) = True
		End With 
		
		objStyT = NewSty(objSty, mstrSTYADD_NAME_INF, "+", False)
		'Info
		With objStyT
			.meintColorType = clsSty.menuColorType.AddInf
			.mcolColor = mcolCOL_INF_VT2 '(&H800000)  'Semi-dunkelblau (wg. Lesbarkeit)
			.FixStyle(clsSty.menuFixStyleType.Color) = True
		End With 
		
		objStyT = NewSty(objSty, mstrSTYADD_NAME_PUZ, "+", False)
		'Rätsel
		With objStyT
			.meintColorType = clsSty.menuColorType.AddPuz
		End With 
		
		objStyT = NewSty(objSty, mstrSTYADD_NAME_SEP, "+", False)
		'Abschnitt
		With objStyT
			.meintColorType = clsSty.menuColorType.AddSep
		End With 
		
		objStyT = NewSty(objSty, mstrSTYADD_NAME_MED, "+", False)
		With objStyT
			.meintColorType = clsSty.menuColorType.AddMed
			.msngSize = -2
			.FixStyle(clsSty.menuFixStyleType.Size) = True
		End With
		' Resets the boundary to the 8 main styles after the appends.
		mintStyAdd1 = intStyAdd1 + 1
		
		Me(menuParaFactType.Edit) = 2 'Paragrapfenabstand in Fakt%/Text% gemessen
		Me(menuParaFactType.Training) = 2 'Paragrapfenabstand in Fakt%/Text% gemessen
		Me(menuParaFactType.Connect) = 1.1
		Me(menuParaFactType.MemoCross) = 1.1
		Me(menuParaFactType.PrintCard) = 2 'Paragrapfenabstand in Fakt%/Text% gemessen
		Me(menuParaFactType.PrintList) = 1
		' Paragrapfenabstand in Fakt%/Text% gemessen
		Me(menuParaFactType.PrintCross) = 1
		' Paragrapfenabstand in Fakt%/Text% gemessen
		Me(menuParaFactType.SmartMobile) = 1.3
		SetPrefsComposeFormat()
		
	End Sub
	
	''' <summary>
	''' Styles are compared by position, so the same styles in another order are not equal. Counts,
	''' factors 1 to 8 and compose formats must match; picture styles only on request.
	''' </summary>
	Friend Function IsEqualTo(ByVal vSource As clsStys, Optional ByVal vblnOnlyCompareVT2Members As Boolean = False, Optional ByVal vblnComparePicStyles As Boolean = False) As Boolean
		
		If mintNSty <> vSource.mintNSty Or mintStyAdd1 <> vSource.mintStyAdd1 Then Return False
		For intPara As Integer = 1 To mintN_PARA_FACT
			If msngParaFact(intPara) <> vSource.msngParaFact(intPara) Then Return False
		Next 
		For i As Integer = 0 To mintNSty - 1
			If Not mSty(i).IsEqualTo(vSource.mSty(i), vblnOnlyCompareVT2Members, False) Then Return False
		Next 
		If meintComposeFormatWrdInf <> vSource.meintComposeFormatWrdInf Then Return False
		If meintComposeFormatPhrInf <> vSource.meintComposeFormatPhrInf Then Return False
		If meintComposeFormatWrdIpa <> vSource.meintComposeFormatWrdIpa Then Return False
		If meintComposeFormatPhrIpa <> vSource.meintComposeFormatPhrIpa Then Return False
		If vblnComparePicStyles Then
			If Not mPicStyles.IsEqualTo(vSource.mPicStyles) Then Return False
		End If
		Return True
		
	End Function
	
	''' <summary>
	''' Each own style must equal some style of vSource at any position, and several may match the
	''' same one. Factors 1 to 8 must also be equal. mintStyAdd1 is not compared.
	''' </summary>
	Friend Function IsEqualToSubsetOf(ByVal vSource As clsStys, Optional ByVal vblnOnlyCompareVT2Members As Boolean = False) As Boolean
		
		If mintNSty > vSource.mintNSty Then Return False
		For intPara As Integer = 1 To mintN_PARA_FACT
			If msngParaFact(intPara) <> vSource.msngParaFact(intPara) Then Return False
		Next 
		For i As Integer = 0 To mintNSty - 1
			Dim blnFound As Boolean = False
			For j As Integer = 0 To vSource.mintNSty - 1
				If mSty(i).IsEqualTo(vSource.mSty(j), vblnOnlyCompareVT2Members, False) Then
					blnFound = True
					Exit For
				End If
			Next 
			If Not blnFound Then Return False
		Next 
		Return True
		
	End Function
	
	''' <summary>
	''' Removes all tags and returns plain text, keeping reversed-style text reversed. Runs in a
	''' reversed style are reversed and collected in front of a pending buffer that is flushed
	''' before the next forward run. Example, with s reversed: "ab[sty s]cd[sty s]ef[sty 0]gh" gives
	''' "abfedcgh". rtriReverted is True when every run is reversed, False when none is, and
	''' UseDefault when mixed.
	''' </summary>
	Friend Function TextWithoutStyle(ByVal vstrText As String, Optional ByVal vblnMakeStyStr As Boolean = False, Optional ByRef rstrRetSty As String = "", Optional ByRef rtriReverted As TriState = TriState.UseDefault) As String
		
		Dim vchrSty As Char
		Dim vstrSty As String = ""
		Dim vblnPosis As Boolean = False
		Dim vblnNegas As Boolean = False
		Dim vsb As New System.Text.StringBuilder
		Dim vintIBeg As Integer = 1
		' The reverse state starts from the standard style, since text before any "[sty" tag is in
		' it.
		Dim vblnBeg As Boolean = mSty(0).mblnReverse
		Dim vstrAdd As String = ""
		
		' When requested, rstrRetSty gets one character per output character holding the style
		' index masked to its low byte, kept in step with the reversal.
		If vblnMakeStyStr Then
			vchrSty = vbNullChar
			rstrRetSty = ""
			vstrSty = ""
		End If
		Dim vintIEnd As Integer
		Do
			vintIEnd = InStr(vintIBeg, vstrText, "[sty ", CompareMethod.Binary)
			If vintIEnd = 0 Then vintIEnd = Len(vstrText) + 1
			If vintIEnd > vintIBeg Then
				Dim vstr As String = Mid(vstrText, vintIBeg, vintIEnd - vintIBeg)
				Dim vintJ As Integer = 0
				Dim vblnIsTag As Boolean
				Do
					vblnIsTag = False
					
					vintJ = InStr(vintJ + 1, vstr, "[", CompareMethod.Binary)
					If vintJ > 0 Then
						vblnIsTag = True
						Dim vintK As Integer = InStr(vintJ + "[".Length, vstr, "]", CompareMethod.Binary)
						If vintK <= 0 Then
							Exit Do
						End If
						Dim strTag As String = Mid(vstr, vintJ, vintK - vintJ + "]".Length)
						Dim strRepl As String
						
						Select Case strTag
							' Escaped brackets become literal brackets and every other tag is
							' removed.
							Case "[H61]"
								strRepl = "["
							Case "[H63]"
								strRepl = "]"
							Case "[srt]", "[gap]", "[/gap]"
								strRepl = ""
							Case Else
								'v3p12t
								strRepl = ""
						End Select
						vstr = Left(vstr, vintJ - 1) & strRepl & Mid(vstr, vintK + "]".Length)
						' Keeps the search behind the replacement. A one-character replacement
						' leaves vintJ unchanged, so the next search starts after the literal
						' bracket. An empty one moves it back by 1 so the character now at that
						' position is checked.
						vintJ = vintJ + (Len(strRepl) - 1)
					End If
				Loop Until Not vblnIsTag
				If Not String.IsNullOrEmpty(vstr) Then
					If vblnBeg Then
						vblnNegas = True
						' Reversed text and its style run are put in front of the pending buffer,
						' so consecutive reversed runs come out in reverse order too.
						vstrAdd = StrReverse(vstr) & vstrAdd
						If vblnMakeStyStr Then
							vstrSty = New String(vchrSty, Len(vstr)) & vstrSty
						End If
					Else
						vblnPosis = True
						
						vsb.Append(vstrAdd & vstr)
						vstrAdd = ""
						If vblnMakeStyStr Then
							rstrRetSty = rstrRetSty & vstrSty & New String(vchrSty, Len(vstr))
							vstrSty = ""
						End If
					End If
				End If
			End If
			If vintIEnd <= Len(vstrText) Then
				vintIEnd += "[sty ".Length
				Dim vintISCEnd As Integer = InStr(vintIEnd, vstrText, "]", CompareMethod.Binary)
				If vintISCEnd <= 0 Then Exit Do
				' An unknown shortcut, or an added style's "+", gives 0, so it counts as the
				' standard style.
				Dim vintIStySC As Integer = StyIndOfShortcut(Mid(vstrText, vintIEnd, vintISCEnd - vintIEnd), 0)
				If IsValidStyInd(vintIStySC) Then
					vblnBeg = mSty(vintIStySC).mblnReverse
					If vblnMakeStyStr Then
						' Only the low 8 bits of the index fit in the marker character; index 257
						' would appear as 1.
						vchrSty = ChrW(vintIStySC And &HFF)
					End If
				End If
				vintIBeg = vintISCEnd + "]".Length
			Else
				vintIBeg = Len(vstrText) + 1
			End If
		Loop Until vintIBeg > Len(vstrText)
		
		vsb.Append(vstrAdd)
		If vblnMakeStyStr Then
			rstrRetSty = rstrRetSty & vstrSty
		End If
		
		If vblnPosis And vblnNegas Then
			rtriReverted = TriState.UseDefault
		ElseIf vblnNegas Then 
			rtriReverted = TriState.True
		Else
			rtriReverted = TriState.False
		End If
		
		Return vsb.ToString
		
	End Function
	
	Friend Function ComposeFormatInf(ByVal vblnForPhr As Boolean) As menuComposeFormat
		
		If vblnForPhr Then
			ComposeFormatInf = meintComposeFormatPhrInf
		Else
			ComposeFormatInf = meintComposeFormatWrdInf
		End If
		
	End Function
	
	''' <summary>
	''' Indexed by menuParaFactType, whose values 1 to 8 are the array slots used everywhere else.
	''' </summary>
	Default Friend Property ParaFact(ByVal veintType As menuParaFactType) As Single
		
		Get
			Return msngParaFact(CInt(veintType))
		End Get
		Set(ByVal Value As Single)
			msngParaFact(CInt(veintType)) = Value
		End Set
	End Property
	
	''' <summary>
	''' Returns the first main style whose settings pass clsSty.Matches with the given tri-states,
	''' or vintNotFoundVal.
	''' </summary>
	Friend Function FirstStyleMatch(Optional ByVal vtriBold As TriState = TriState.UseDefault, _
                                    Optional ByVal vtriItalic As TriState = TriState.UseDefault, _
                                    Optional ByVal vtriUnderline As TriState = TriState.UseDefault, _
                                    Optional ByVal vtriAutoRigDel As TriState = TriState.UseDefault, _
                                    Optional ByVal vtriAutoAudDel As TriState = TriState.UseDefault, _
                                    Optional ByVal vintNotFoundVal As Integer = -1) As Integer

        FirstStyleMatch = vintNotFoundVal
		For i As Integer = 0 To mintStyAdd1 - 1
			If mSty(i).Matches(vtriBold, vtriItalic, vtriUnderline, vtriAutoRigDel, vtriAutoAudDel) Then
				FirstStyleMatch = i
				Exit For
			End If
		Next 
		
	End Function
	
	''' <summary>
	''' The shortcut is tried first and taken only if its style also passes Matches; otherwise the
	''' first matching main style is used. StyOfShortcut also finds added styles, but StyIndOfSty
	''' searches main styles only, so a matching added style yields vintNotFoundVal.
	''' </summary>
	Friend Function StyIndOfShortcutOrSettings(ByVal vstrShortcutToTestFirst As String, Optional ByVal vtriBold As TriState = TriState.UseDefault, Optional ByVal vtriItalic As TriState = TriState.UseDefault, Optional ByVal vtriUnderline As TriState = TriState.UseDefault, Optional ByVal vtriAutoRigDel As TriState = TriState.UseDefault, Optional ByVal vtriAutoAudDel As TriState = TriState.UseDefault, Optional ByVal vintNotFoundVal As Integer = -1) As Integer
		
		If Not String.IsNullOrEmpty(vstrShortcutToTestFirst) Then
			Dim sty As clsSty = StyOfShortcut(vstrShortcutToTestFirst)
			If sty IsNot Nothing AndAlso sty.Matches(vtriBold, vtriItalic, vtriUnderline, vtriAutoRigDel, vtriAutoAudDel) Then
				Return StyIndOfSty(sty, vintNotFoundVal)
			End If
		End If
		
		Return FirstStyleMatch(vtriBold, vtriItalic, vtriUnderline, vtriAutoRigDel, vtriAutoAudDel, vintNotFoundVal)
		
	End Function
	
	''' <summary>
	''' All three grammar properties try "k" first. In SetPrefs "k" is the normal grammar style, so
	''' the bold and underline variants usually come from the settings scan.
	''' </summary>
	Friend ReadOnly Property StyIndGrammarNormal() As Integer
		Get
			Return StyIndOfShortcutOrSettings("k", TriState.False, TriState.True, TriState.False, TriState.True, TriState.True)
		End Get
	End Property
	
	Friend ReadOnly Property StyIndGrammarBold() As Integer
		Get
			Return StyIndOfShortcutOrSettings("k", TriState.True, TriState.True, TriState.False, TriState.True, TriState.True)
		End Get
	End Property
	
	Friend ReadOnly Property StyIndGrammarUnderline() As Integer
		Get
			Return StyIndOfShortcutOrSettings("k", TriState.False, TriState.True, TriState.True, TriState.True, TriState.True)
		End Get
	End Property
	
	Friend ReadOnly Property StyIndTextNormal() As Integer
		Get
			Return StyIndOfShortcutOrSettings("0", TriState.False, TriState.False, TriState.False, TriState.False, TriState.False)
		End Get
	End Property
	
	Friend ReadOnly Property StyIndTextBold() As Integer
		Get
			Return StyIndOfShortcutOrSettings("f", TriState.True, TriState.False, TriState.False, TriState.False, TriState.False)
		End Get
	End Property
	
	Friend ReadOnly Property StyIndTextItalic() As Integer
		Get
			Return StyIndOfShortcutOrSettings("i", TriState.False, TriState.True, TriState.False, TriState.False, TriState.False)
		End Get
	End Property
	
	Friend ReadOnly Property StyIndTextUnderline() As Integer
		Get
			Return StyIndOfShortcutOrSettings("u", TriState.False, TriState.False, TriState.True, TriState.False, TriState.False)
		End Get
	End Property
	
	''' <summary>
	''' Maps each type to its style index; an unknown type is reported and uses 0. When no style is
	''' found the result is the standard style, or Nothing if that fallback is off.
	''' </summary>
	Friend Function StyOfType(ByVal veintType As clsSty.menuType, Optional ByVal vblnStandardStyIfNotFound As Boolean = True) As clsSty
		
		Dim intStyInd As Integer
		Select Case veintType
			Case clsSty.menuType.TextNormal
				intStyInd = StyIndTextNormal
			Case clsSty.menuType.TextBold
				intStyInd = StyIndTextBold
			Case clsSty.menuType.TextItalic
				intStyInd = StyIndTextItalic
			Case clsSty.menuType.TextUnderline
				intStyInd = StyIndTextUnderline
			Case clsSty.menuType.GrammarNormal
				intStyInd = StyIndGrammarNormal
			Case clsSty.menuType.GrammarBold
				intStyInd = StyIndGrammarBold
			Case clsSty.menuType.GrammarUnderline
				intStyInd = StyIndGrammarUnderline
			Case Else
				UnexpectedCase("") : intStyInd = 0
		End Select
		If intStyInd >= 0 Then Return mSty(intStyInd)
		If vblnStandardStyIfNotFound Then Return mSty(0)
		Return Nothing
		
	End Function
	
	''' <summary>
	''' Joins the shortcuts of main styles only, in array order.
	''' </summary>
	Friend Function ShortcutSum(ByVal vstrDelimiter As String) As String
		
		Dim sb As New System.Text.StringBuilder
		For i As Integer = 0 To mintStyAdd1 - 1
			If i > 0 Then sb.Append(vstrDelimiter)
			sb.Append(mSty(i).mstrShortcut)
		Next 
		Return sb.ToString
		
	End Function
	
	''' <summary>
	''' Fills the list with main styles only. Checked state comes from vstrCheckedShortcuts, and
	''' every style is checked when none are given. Styles named in the order list come first,
	''' skipping unknown and repeated shortcuts; the rest follow in index order.
	''' </summary>
	Friend Sub ToLst(ByVal vlst As System.Windows.Forms.CheckedListBox, ByVal vstrCheckedShortcuts() As String, ByVal vstrShortcutOrder() As String)
		
		vlst.Items.Clear()
		
		Dim vblnIsChecked() As Boolean = New Boolean(mintStyAdd1 - 1) {}
		Dim blnSorted() As Boolean = New Boolean(mintStyAdd1 - 1) {}
		
		'Put chars to IsChecked array
		Dim intStyIta As Integer = StyIndTextItalic
		For i As Integer = 0 To mintStyAdd1 - 1
			Dim stySource As clsSty = Me.mSty(i)
			If vstrCheckedShortcuts IsNot Nothing AndAlso vstrCheckedShortcuts.Length > 0 Then
				For Each strShortcut As String In vstrCheckedShortcuts
					If String.IsNullOrEmpty(strShortcut) Then Continue For
					If strShortcut = stySource.mstrShortcut Then
						vblnIsChecked(i) = True
						Exit For
					End If
				Next strShortcut
			Else
				vblnIsChecked(i) = True
			End If
		Next 
		
		' The default order lists six style types. StyOfType falls back to the standard style, so
		' repeats are skipped by blnSorted.
		If vstrShortcutOrder Is Nothing OrElse vstrShortcutOrder.Length = 0 Then
			vstrShortcutOrder = New String(5) {}
			vstrShortcutOrder(0) = StyOfType(clsSty.menuType.TextNormal).mstrShortcut
			vstrShortcutOrder(1) = StyOfType(clsSty.menuType.TextBold).mstrShortcut
			vstrShortcutOrder(2) = StyOfType(clsSty.menuType.TextUnderline).mstrShortcut
			vstrShortcutOrder(3) = StyOfType(clsSty.menuType.GrammarNormal).mstrShortcut
			vstrShortcutOrder(4) = StyOfType(clsSty.menuType.GrammarBold).mstrShortcut
			vstrShortcutOrder(5) = StyOfType(clsSty.menuType.GrammarUnderline).mstrShortcut
		End If
		
		If vstrShortcutOrder IsNot Nothing AndAlso vstrShortcutOrder.Length > 0 Then
			For Each strShortcut As String In vstrShortcutOrder
				Dim intStyInd As Integer = StyIndOfShortcut(strShortcut)
				If intStyInd >= 0 Then
					If blnSorted(intStyInd) Then Continue For
					vlst.Items.Add(Me.mSty(intStyInd), vblnIsChecked(intStyInd))
					blnSorted(intStyInd) = True
				End If
			Next strShortcut
		End If
		
		'Unsorted in list
		For intSty As Integer = 0 To mintStyAdd1 - 1
			If blnSorted(intSty) Then Continue For
			vlst.Items.Add(Me.mSty(intSty), vblnIsChecked(intSty))
		Next intSty
		
	End Sub
	
	''' <summary>
	''' Starts at the given minimum and raises it through MaxRequiredType for each main style.
	''' Legacy-font styles (the three font arrays or the names listed below) need ComplexUseVocCapt.
	''' Superscript or subscript needs Complex, and otherwise hidden, reversed or right-to-left
	''' styles need ComplexUseVocCapt.
	''' </summary>
	Friend Function RequiredWikiExportOptType(ByVal veintMinimumRequirement As clsWikiExportOpt.menuType) As clsWikiExportOpt.menuType
		
		Dim retval As clsWikiExportOpt.menuType = veintMinimumRequirement
		For i As Integer = 0 To mintStyAdd1 - 1
			Dim sty As clsSty = Me.mSty(i)
			With sty
				If StrArrayContains(mstrFONTS_GRC, LCase(.mstrName), CompareMethod.Binary) Then
					retval = clsWikiExportOpt.MaxRequiredType(retval, clsWikiExportOpt.menuType.ComplexUseVocCapt)
				ElseIf StrArrayContains(mstrFONTS_HBO, LCase(.mstrName), CompareMethod.Binary) Then 
					retval = clsWikiExportOpt.MaxRequiredType(retval, clsWikiExportOpt.menuType.ComplexUseVocCapt)
				ElseIf StrArrayContains(mstrFONTS_EPO, LCase(.mstrName), CompareMethod.Binary) Then 
					retval = clsWikiExportOpt.MaxRequiredType(retval, clsWikiExportOpt.menuType.ComplexUseVocCapt)
				Else
					Dim vblnMember As Boolean = True
					' An empty Case arm means the name belongs to the list, so vblnMember stays
					' True; only names reaching Case Else are left out.
					Select Case LCase(.mstrName)
						Case "courier new"
						Case "xserif ce"
						Case "cyrillic"
						Case "times glas"
						Case "xserif cyr"
						Case "xserif old russian"
						Case "xserif trans rus-din"
						Case "xserif trans rus-lc"
						Case "xserif trans ua-din"
						Case "xserif trediakovskij"
						Case "elbiwin griechisch"
						Case "elbiwin umschrift"
						Case "greek tnk"
						Case "leedsbit eurosouth"
						Case "turkish arial"
						Case "turkish curier"
						Case "turkish courier new"
						Case "turkish tms roman"
						Case "turkish times new roman"
						Case "bwtransh"
						Case "courier beyrut"
						Case "oi-beyrut"
						Case "times beyrut roman"
						Case "xserif baltic"
						Case "4keycourier"
						Case "4-keytimesroman"
						Case "pinyin okay"
						Case "coptic"
						Case "deities"
						Case "egypt0"
						Case "glyphbasic1"
						Case "glyphbasic2"
						Case "glyphbasic3"
						Case "glyphbasic4"
						Case "gyptienne"
						Case "kingtut"
						Case "kingtut-too"
						Case "meroitic - hieroglyphics"
						Case "nahkt"
						Case "neferchichi sampler"
						Case "klingon"
						Case mstrFONT_EPO_ARIEL_SUDEURO
						Case "ariel sudeuro black"
						Case "caligula"
						Case "e arial"
						Case mstrFONT_EPO_PUBLIKA
						Case mstrFONT_EPO_TIMES_SUDEURO
						Case "kn-ttuma"
						Case "sd-ttsurekh"
						Case "shusha"
						Case "shusha05"
						Case "tl-tthemalatha"
						Case "tm-ttvalluvar"
						Case "sildoulosipa"
						Case "ipaphon"
						Case "lsphonetic"
						Case "arial overlined"
						Case "times nr phonetics"
						Case "times new roman phonetics"
						Case Else
							vblnMember = False
					End Select
					If vblnMember Then _
						retval = clsWikiExportOpt.MaxRequiredType(retval, clsWikiExportOpt.menuType.ComplexUseVocCapt)
				End If
				' For a superscript or subscript style this check goes no further, so its hidden,
				' reversed or right-to-left flags are not checked here.
				If .mblnSuperScript Or .mblnSubScript Then
					retval = clsWikiExportOpt.MaxRequiredType(retval, clsWikiExportOpt.menuType.Complex)
				ElseIf .mblnHidden Or .mblnReverse Or .mblnRightToLeft Then 
					retval = clsWikiExportOpt.MaxRequiredType(retval, clsWikiExportOpt.menuType.ComplexUseVocCapt)
				End If
			End With 
		Next i
		Return retval
		
	End Function
	
End Class
