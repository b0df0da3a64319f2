''' <summary>
''' Holds the user's option settings as typed fields and moves them between four places: the slot
''' arrays of the base clsOpt used for storage, the frmOptions dialog, built-in defaults, and the
''' settings string of an older VT2 file. WriteToArrays and ReadFromArrays map each field to a fixed
''' slot number, and the Save and Load overloads wrap the base storage calls around that mapping. A
''' successful load clears the object, applies SetPrefs defaults, reads the stored values and then
''' runs Update to migrate settings by the stored patch number. SetToFrm fills the dialog and
''' GetFromFrm reads it back; several dialog controls feed more than one field. Keyboard shortcuts
''' are kept as a key code plus modifier bits per command, matched against key events by Key and
''' rendered as menu text by KeyToMenu.
''' </summary>
Friend Class clsOptionsOpt
	Inherits clsOpt
	
	'key modifiers
	Private Const mshoKEY_SHIFT As Short = 1
	''' <summary>
	''' Modifier flags are stored as the bit sum that KeyData \ 65536 produces in KeyMatch: Shift
	''' (&amp;H10000) gives 1, Control (&amp;H20000) gives 2 and Alt (&amp;H40000) gives 4. A stored
	''' value can therefore be compared with the event directly and tested bit by bit in KeyToMenu.
	''' </summary>
	Private Const mshoKEY_CTRL As Short = 2
	Private Const mshoKEY_ALT As Short = 4
	''' <summary>
	''' Sum of the Shift and Ctrl flags, 1 + 2; a binding with this value matches only when both are
	''' held and Alt is not.
	''' </summary>
	Private Const mshoKEY_SHIFT_CTRL As Short = 3
	
	''' <summary>
	''' Highest command number in menuKey. Key scans commands 1 to this value, so a command added to
	''' the enum is not recognised unless this count grows with it.
	''' </summary>
	Private Const mintN_KEY As Integer = 22
	
	'enums
	Friend Enum menuKey
		''' <summary>
		''' Result of Key when no command's binding matches the event.
		''' </summary>
		None = -1
		''' <summary>
		''' Each value from 1 to 22 doubles as the slot index into mshoKey and mshoKeyShift; command
		''' n is persisted in msho(42 + n) and msho(75 + n).
		''' </summary>
		Solve = 1
		Wrong = 2
		Right = 3
		Learned = 4
		Solve2 = 5
		Wrong2 = 6
		Right2 = 7
		Learned2 = 8
		''' <summary>
		''' Commands 9 to 16 and 19 to 22 receive their default bindings from Update_40042; 1 to 8,
		''' 17 and 18 are bound directly in SetPrefs.
		''' </summary>
		AddInfoQ1 = 9
		AddInfoA1 = 10
		AddSentQ1 = 11
		AddSentA1 = 12
		AddInfoQ2 = 13
		AddInfoA2 = 14
		AddSentQ2 = 15
		AddSentA2 = 16
		Record = 17
		Replay = 18
		AudioQ1 = 19
		AudioA1 = 20
		AudioQ2 = 21
		AudioA2 = 22
	End Enum
	
	'array variables
	Friend mblnMusicTrainType(20) As Boolean
	
	'position, style
	Friend mshoPosControlAbf As Short
	''' <summary>
	''' GetFromFrm writes the Con copies of the control, box and status positions from the same
	''' combo boxes as the Abf ones, so after a dialog round trip each pair holds equal values.
	''' </summary>
	Friend mshoPosControlCon As Short
	Friend mshoPosQa As Short
	Friend mshoPosRtf As Short
	Friend mshoPosMc As Short
	Friend mshoPosBoxAbf As Short
	Friend mshoPosBoxCon As Short
	Friend mshoPosStatAbf As Short
	Friend mshoPosStatCon As Short
	''' <summary>
	''' GetFromFrm fills all four question and answer style fields from the single cboStyleQA
	''' selection, and SetToFrm shows only mshoStyleAbfQ in it.
	''' </summary>
	Friend mshoStyleAbfQ As Short
	Friend mshoStyleAbfA As Short
	Friend mshoStyleConQ As Short
	Friend mshoStyleConA As Short
	Friend mshoStyleRtf As Short
	Friend mshoStyleMc As Short
	Friend mshoStyleBox As Short
	''' <summary>
	''' Bit 0 selects a single border in StatBorderStyle, and values 2 and 3 select the train status
	''' colour in StatBackColor, so 0 to 3 cover the four combinations.
	''' </summary>
	Friend mshoStyleStat As Short
	
	'layout game cells
	Friend mshoMcSizeH As Short
	Friend mshoMcSizeV As Short
	''' <summary>
	''' -1 means no layout index chosen yet. SetToFrm then derives one from mblnUseMcCols,
	''' mintMcCols and mintMcRows, and GetFromFrm turns the chosen index back into those three
	''' fields.
	''' </summary>
	Friend mshoMcLayout As Short
	
	'layout speak HAPI
	Friend mshoSpeakHAPISize As Short
	
	'alignment
	Friend mshoAlignQAbf As Short
	Friend mshoAlignQCon As Short
	''' <summary>
	''' The Gap variants of alignment, display and desk size are stored in msho slots 188 to 193,
	''' apart from their Abf and Con counterparts at 25 to 36.
	''' </summary>
	Friend mshoAlignQGap As Short
	Friend mshoAlignAAbf As Short
	Friend mshoAlignACon As Short
	Friend mshoAlignAGap As Short
	
	'display
	Friend mshoDispInfoAbf As Short
	Friend mshoDispInfoCon As Short
	Friend mshoDispInfoGap As Short
	Friend mshoDispSentAbf As Short
	Friend mshoDispSentCon As Short
	Friend mshoDispSentGap As Short
	
	'desk size
	Friend mshoDeskSizeXCon As Short
	Friend mshoDeskSizeYCon As Short
	Friend mshoDeskSizeXAbf As Short
	Friend mshoDeskSizeYAbf As Short
	Friend mshoDeskSizeXGap As Short
	Friend mshoDeskSizeYGap As Short
	
	Friend mshoEqualizeScale As Short
	
	'rate
	Friend mshoRateStyle As Short
	Friend mshoRateLimit As Short
	
	'keys
	Private mshoKey(32) As Short
	''' <summary>
	''' mshoKey and mshoKeyShift are parallel 33-slot arrays indexed by menuKey value, holding the
	''' Windows.Forms.Keys code and the modifier bit sum. -1 in both marks an unbound slot, which no
	''' key event matches because KeyCode is never negative.
	''' </summary>
	Private mshoKeyShift(32) As Short
	
	'play mode
	Friend mshoPlayMode(10) As Short
	
	''' <summary>
	''' Still persisted in msho(119). For files older than 40013, Update converts it into
	''' mblnControlVisEdgesExam, mshoControlVisEdgesFormGap and mshoControlVisSymbols.
	''' </summary>
	Friend mshoControlVis_OLD As Short
	Friend mshoControlVisEdgesFormGap As Short
	Friend mshoControlVisSymbols As Short
	
	Friend mshoAbfMisMode As Short
	
	''' <summary>
	''' Goal g used by dblFactorWrong. SetPrefs sets 40, and a value of 0 or below makes that
	''' property fall back to 1/1.01.
	''' </summary>
	Friend mshoSysChangeGoal As Short
	''' <summary>
	''' Each table has one entry per HAPI language value 0 to 5. SetToFrm copies all six to the
	''' form, and GetFromFrm writes back only the languages the dialog maps.
	''' </summary>
	Friend mshoHapiGarbageAbf(5) As Short
	Friend mshoHapiGarbageConn(5) As Short
	Friend mshoHapiLimitAbf(5) As Short
	Friend mshoHapiLimitConn(5) As Short
	
	Friend mshoMisCountFirst As Short
	
	Friend mshoSpellMisMin As Short
	Friend mshoSpellMisMax As Short
	
	Friend mshoWindowMaximize As Short
	
	Friend mshoAutoSaveUnitMin As Short
	
	''' <summary>
	''' 26 slots persisted in msho 160 to 185, of which the defaults and the dialog use 0 to 12.
	''' </summary>
	Friend mshoAudioPlayMode(25) As Short
	
	Friend mshoFrmMedShowPos As Short
	Friend mshoFrmMedShowSize As Short
	
	'OLD: newly in colors, delete with analogy code, see sng
	Friend mintColQ_OLD As Integer
	Friend mintColA_OLD As Integer
	Friend mintColRtf_OLD As Integer
	Friend mintColMc_OLD As Integer
	Friend mintColBox_OLD As Integer
	Friend mintColStat_OLD As Integer
	
	'mc
	Friend mintMcRows As Integer
	Friend mintMcCols As Integer
	
	'sort words and phrases in dictionary
	Friend mintSortWrdAndPhr As Integer
	
	'game block
	Friend mintTrazBallSpeed As Integer
	Friend mintTrazBatSpeed As Integer
	
	'volume
	Friend mintMusicVolumeTrain As Integer
	''' <summary>
	''' Private, so code outside this class reaches the HAPI volume only through MusicVolumeHAPI,
	''' which reports 0 while HAPI music is off.
	''' </summary>
	Private mintMusicVolumeHAPI As Integer
	Friend mintMusicVolumeBreak As Integer
	Friend mintMusicVolumeSession As Integer
	
	Friend msngExpMinAbf As Single
	Friend msngExpMaxAbf As Single
	Friend msngExpMinCon As Single
	Friend msngExpMaxCon As Single
	Friend msngExpMinGap As Single
	Friend msngExpMaxGap As Single
	
	''' <summary>
	''' Stored as a fraction; the dialog shows it multiplied by 100 and truncated.
	''' </summary>
	Friend msngSlowScrollTime As Single
	
	Friend msngBoxAnimLen As Single
	
	Friend msngPlayAudioDelay As Single
	Friend msngPlayAudioDelayClick As Single
	
	Friend msngBreakMin As Single
	Friend msngBreakSec As Single
	
	Friend msngPlayAudioDelayBetween As Single
	
	'microphone
	Friend msngNoise As Single
	Friend msngGateCloseWidth As Single
	
	Friend msngRtfInputFontSize As Single
	
	Friend mdblTrazKeyLock As Double
	Friend mdblTrazGameSleep As Double
	
	''' <summary>
	''' Two disable strings, one per music list, built by clsMusic.DisabledSum in GetFromFrm.
	''' </summary>
	Friend mstrMusicDisable(1) As String
	Friend mstrMusicImportPath As String
	
	Friend mstrSuppressAudioLang As String
	
	Friend mstrMicrophone As String
	
	'OLD: newly in colors, delete with analogy code, see sng
	Friend mcolTextQU_OLD As System.Drawing.Color
	Friend mcolTextAN_OLD As System.Drawing.Color
	Friend mcolTextMC_OLD As System.Drawing.Color
	Friend mcolRtfInput_OLD As System.Drawing.Color
	Friend mcolPicSys_OLD As System.Drawing.Color
	Friend mcolStat_OLD As System.Drawing.Color
	
	''' <summary>
	''' Set to DtmMinValue by SetPrefs, and by Update's 40030 step when msngNoise exceeds 0.008.
	''' </summary>
	Friend mdtmNoiseRecorded As Date
	
	'controls
	#Region "Controls"
	Friend mblnShowBox As Boolean
	Friend mblnShowStat As Boolean
	Friend mblnPosQaDict As Boolean
	
	'game block
	Friend mblnTrazMaximize As Boolean
	Friend mblnTrazShowKeys As Boolean
	
	Friend mblnSlowScrollUse As Boolean
	Friend mblnAlignSent As Boolean
	Friend mblnBoxAnim As Boolean
	Friend mblnBoxShowNums As Boolean
	Friend mblnInfoSymbols As Boolean
	Friend mblnShowChapter As Boolean
	Friend mblnUseMcCols As Boolean
	Friend mblnMcSort As Boolean
	
	'dictionary
	Friend mblnAdjustPhrYPos As Boolean
	Friend mblnAvoidLineBreaksInVLin As Boolean
	
	'dictionary + tutor dict entry form
	Friend mblnTranslationActive As Boolean
	Friend mblnTranslationIfSolved As Boolean
	
	Friend mblnHideIPAPhr As Boolean
	
	''' <summary>
	''' Starts as the opposite of SetPrefs' vblnForTheo flag, so it is on for LKG and off for BrVR
	''' and VR.
	''' </summary>
	Friend mblnInputOn As Boolean
	Friend mblnInputMarkPerm As Boolean
	Friend mblnInputMarkShEnter As Boolean
	
	Friend mblnShowSpecialChar As Boolean
	
	'shuffle
	Friend mblnRateCapitals As Boolean
	Friend mblnRateLimitUse As Boolean
	Friend mblnRatePart As Boolean
	Friend mblnRateTwins As Boolean
	Friend mblnJumpImmediately As Boolean
	Friend mblnSplitFate As Boolean
	Friend mblnSolveOmit As Boolean
	Friend mblnShowLearned As Boolean
	
	Friend mblnPlayAudioSuper As Boolean
	Friend mblnPlayPicStretch As Boolean
	
	'shuffle + tutor course entry form
	Friend mblnSolveShowsSent As Boolean
	Friend mblnSolveShowsInfo As Boolean
	Friend mblnControlsBackFwd As Boolean
	Friend mblnAnswerLinesShow As Boolean
	Friend mblnConnectAlphaKeys As Boolean
	Friend mblnCrossSkipChars As Boolean
	
	
	Friend mblnFrmMedShowMove As Boolean
	
	Friend mblnRateAccents As Boolean
	
	Friend mblnAlwaysDecodeMP3 As Boolean
	
	Friend mblnShowMedSymbolAud As Boolean
	
	Friend mblnControlVisEdgesExam As Boolean
	
	Friend mblnSuperDelayWhilePlaying As Boolean
	Friend mblnViewPlayAll As Boolean
	Friend mblnUseDirectXForWav As Boolean
	
	'pause
	Friend mblnBreakOn As Boolean
	Friend mblnBreakGong As Boolean
	
	'system is changing
	Friend mblnSysChange As Boolean
	''' <summary>
	''' SetToFrm enables these two check boxes only while mblnSysChange is set, but GetFromFrm reads
	''' them either way.
	''' </summary>
	Friend mblnSysChangeShow As Boolean
	Friend mblnSysChangeSave As Boolean
	
	'old and new ways to deal with mistakes
	Friend mblnMisThrowBack As Boolean
	
	''' <summary>
	''' Persisted in mbln(46) and defaulted to True, but not shown in the dialog.
	''' </summary>
	Friend mblnMixAbf_OLD As Boolean
	Friend mblnMixMain As Boolean
	
	Friend mblnTutIncludeNew As Boolean
	Friend mblnTutRemarkOn As Boolean
	Friend mblnTutBlink As Boolean
	
	Friend mblnAutoSaveUnit As Boolean
	Friend mblnMisExtra As Boolean
	
	Friend mblnTutFillLearned As Boolean
	
	''' <summary>
	''' SetPrefs ties the training, HAPI and break switches to gAccess.UserCanTurnOffMusic. Update
	''' also clears four of them for older files when music may not be turned off.
	''' </summary>
	Friend mblnMusicTrain As Boolean
	Friend mblnMusicHAPI As Boolean
	Friend mblnMusicBreak As Boolean
	Friend mblnMusicBreakFinish As Boolean
	Friend mblnMusicSession As Boolean
	Friend mblnPlayMx2Too As Boolean
	#End Region
	
	Friend Sub New()
		' Among the base arguments, 101, 196, 15, 6, 16, 2 and 5 equal the highest slots
		' WriteToArrays uses in mbln, msho, mint, mcol, msng, mdbl and mstr, and 1 matches mdtm. A
		' new slot above them needs a matching change here.
		MyBase.New(1, 101, 0, 196, 15, 6, 0, 16, 2, 1, 0, 0, 5, 0)
	End Sub
	
	'write
	Protected Overrides Sub WriteToArrays()
		'ref 23 in clsOpenSave (save, load)
		'ref 42 in clsTransMem (save, load)
		
		mbln(1) = mblnShowBox
		' Copies each field into its fixed slot of the base arrays. The slot numbers are the
		' storage format: existing numbers must not change, and ReadFromArrays must use the same
		' ones. Gaps such as mbln 5 to 9, 17 to 19 and 54 to 59 are left unwritten.
		mbln(2) = mblnShowStat
		mbln(3) = mblnPosQaDict
		mbln(4) = mblnUseMcCols
		mbln(10) = mblnSlowScrollUse
		mbln(11) = mblnAlignSent
		mbln(12) = mblnBoxAnim
		mbln(13) = mblnBoxShowNums
		mbln(14) = mblnInfoSymbols
		mbln(15) = mblnShowChapter
		mbln(16) = mblnMcSort
		
		mbln(20) = mblnInputOn
		mbln(21) = mblnInputMarkPerm
		mbln(22) = mblnInputMarkShEnter
		
		mbln(23) = mblnShowSpecialChar
		
		mbln(24) = mblnRateCapitals
		mbln(25) = mblnRateLimitUse
		mbln(26) = mblnRatePart
		mbln(27) = mblnJumpImmediately
		mbln(28) = mblnSplitFate
		mbln(29) = mblnSolveOmit
		
		mbln(30) = mblnPlayAudioSuper
		mbln(31) = mblnPlayPicStretch
		
		mbln(32) = mblnSolveShowsSent
		mbln(33) = mblnSolveShowsInfo
		mbln(34) = mblnControlsBackFwd
		mbln(35) = mblnAnswerLinesShow
		mbln(36) = mblnConnectAlphaKeys
		mbln(37) = mblnCrossSkipChars
		mbln(38) = mblnFrmMedShowMove
		mbln(39) = mblnRateAccents
		
		mbln(40) = mblnBreakOn
		mbln(41) = mblnBreakGong
		
		mbln(42) = mblnSysChange
		mbln(43) = mblnSysChangeShow
		mbln(44) = mblnSysChangeSave
		
		mbln(45) = mblnMisThrowBack
		
		mbln(46) = mblnMixAbf_OLD
		mbln(47) = mblnMixMain
		
		
		mbln(48) = mblnTutIncludeNew
		mbln(49) = mblnTutRemarkOn
		mbln(50) = mblnTutBlink
		
		mbln(51) = mblnAutoSaveUnit
		mbln(52) = mblnMisExtra
		
		mbln(53) = mblnTutFillLearned
		
		mbln(60) = mblnMusicTrain
		mbln(61) = mblnMusicBreak
		mbln(62) = mblnMusicBreakFinish
		mbln(63) = mblnMusicSession
		Dim intN As Integer
		' mblnMusicTrainType has 21 entries (0 to 20), so it occupies mbln 64 to 84, and the next
		' single value starts at 85.
		For intN = 0 To mblnMusicTrainType.Length - 1
			mbln(64 + intN) = mblnMusicTrainType(intN)
		Next 
		
		mbln(85) = mblnRateTwins
		mbln(86) = mblnAlwaysDecodeMP3
		mbln(87) = mblnAdjustPhrYPos
		mbln(88) = mblnShowMedSymbolAud
		
		mbln(89) = mblnTranslationActive
		mbln(90) = mblnTranslationIfSolved
		
		mbln(91) = mblnControlVisEdgesExam
		
		mbln(92) = mblnSuperDelayWhilePlaying
		mbln(93) = mblnShowLearned
		
		mbln(94) = mblnTrazMaximize
		mbln(95) = mblnTrazShowKeys
		
		mbln(96) = mblnHideIPAPhr
		
		mbln(97) = mblnPlayMx2Too
		mbln(98) = mblnViewPlayAll
		
		mbln(99) = mblnMusicHAPI
		
		mbln(100) = mblnUseDirectXForWav
		
		mbln(101) = mblnAvoidLineBreaksInVLin
		
		' msho slot 0 and slots 21 to 24, 38, 39, 121 to 124 and 155 to 159 are not assigned by
		' this class.
		msho(1) = mshoPosControlAbf
		msho(2) = mshoPosControlCon
		msho(3) = mshoPosQa
		msho(4) = mshoPosRtf
		msho(5) = mshoPosMc
		msho(6) = mshoPosBoxAbf
		msho(7) = mshoPosBoxCon
		msho(8) = mshoPosStatAbf
		msho(9) = mshoPosStatCon
		
		msho(10) = mshoStyleAbfQ
		msho(11) = mshoStyleAbfA
		msho(12) = mshoStyleConQ
		msho(13) = mshoStyleConA
		msho(14) = mshoStyleRtf
		msho(15) = mshoStyleMc
		msho(16) = mshoStyleBox
		msho(17) = mshoStyleStat
		
		msho(18) = mshoMcSizeH
		msho(19) = mshoMcSizeV
		msho(20) = mshoMcLayout
		
		'alignment
		msho(25) = mshoAlignQAbf
		msho(26) = mshoAlignQCon
		msho(27) = mshoAlignAAbf
		msho(28) = mshoAlignACon
		
		'display
		msho(29) = mshoDispInfoAbf
		msho(30) = mshoDispInfoCon
		msho(31) = mshoDispSentAbf
		msho(32) = mshoDispSentCon
		
		'desk size
		msho(33) = mshoDeskSizeXCon
		msho(34) = mshoDeskSizeYCon
		msho(35) = mshoDeskSizeXAbf
		msho(36) = mshoDeskSizeYAbf
		'equalize scale
		msho(37) = mshoEqualizeScale
		
		msho(40) = mshoRateStyle
		msho(41) = mshoRateLimit
		Dim intKey As Integer
		' 33 key codes (indices 0 to 32) fill msho 42 to 74; the modifier loop continues at 75 and
		' ends at 107.
		For intKey = 0 To mshoKey.Length - 1
			msho(42 + intKey) = mshoKey(intKey)
		Next 
		For intKey = 0 To mshoKeyShift.Length - 1
			msho(75 + intKey) = mshoKeyShift(intKey)
		Next 
		
		'play mode
		Dim intII As Integer
		' 11 play modes fill msho 108 to 118, just below the single value at 119.
		For intII = 0 To mshoPlayMode.Length - 1
			msho(108 + intII) = mshoPlayMode(intII)
		Next 
		
		msho(119) = mshoControlVis_OLD
		msho(120) = mshoAbfMisMode
		
		msho(125) = mshoSysChangeGoal
		' The four six-entry HAPI tables occupy msho 126 to 131, 132 to 137, 138 to 143 and 144 to
		' 149.
		For intN = 0 To mshoHapiGarbageAbf.Length - 1
			msho(126 + intN) = mshoHapiGarbageAbf(intN)
		Next 
		For intN = 0 To mshoHapiGarbageConn.Length - 1
			msho(132 + intN) = mshoHapiGarbageConn(intN)
		Next 
		For intN = 0 To mshoHapiLimitAbf.Length - 1
			msho(138 + intN) = mshoHapiLimitAbf(intN)
		Next 
		For intN = 0 To mshoHapiLimitConn.Length - 1
			msho(144 + intN) = mshoHapiLimitConn(intN)
		Next 
		
		msho(150) = mshoMisCountFirst
		
		msho(151) = mshoSpellMisMin
		msho(152) = mshoSpellMisMax
		
		msho(153) = mshoWindowMaximize
		
		msho(154) = mshoAutoSaveUnitMin
		
		' 26 audio play modes fill msho 160 to 185; the next single value is at 186.
		For intN = 0 To mshoAudioPlayMode.Length - 1
			msho(160 + intN) = mshoAudioPlayMode(intN)
		Next 
		
		msho(186) = mshoFrmMedShowPos
		msho(187) = mshoFrmMedShowSize
		
		'alignment gap
		msho(188) = mshoAlignQGap
		msho(189) = mshoAlignAGap
		
		'display gap
		msho(190) = mshoDispInfoGap
		msho(191) = mshoDispSentGap
		
		'desk size gap
		msho(192) = mshoDeskSizeXGap
		msho(193) = mshoDeskSizeYGap
		
		'id vis layout
		msho(194) = mshoControlVisEdgesFormGap
		msho(195) = mshoControlVisSymbols
		
		'speak HAPI game
		msho(196) = mshoSpeakHAPISize
		'IF YOU ADD CHANGE THIS NUMBER
		'TAKE A LOOK AT CLSINSTALLINFO.WRITECOUNT
		
		mint(1) = mintColQ_OLD
		' mint 1 to 6 carry the old integer colours that Update converts for files below patch
		' 30000.
		mint(2) = mintColA_OLD
		mint(3) = mintColRtf_OLD
		mint(4) = mintColMc_OLD
		mint(5) = mintColBox_OLD
		mint(6) = mintColStat_OLD
		
		mint(7) = mintMcRows
		mint(8) = mintMcCols
		
		mint(9) = mintMusicVolumeTrain
		mint(10) = mintMusicVolumeHAPI
		
		mint(11) = mintSortWrdAndPhr
		
		mint(12) = mintTrazBallSpeed
		mint(13) = mintTrazBatSpeed
		mint(14) = mintMusicVolumeBreak
		mint(15) = mintMusicVolumeSession
		
		' mcol 1 to 6 hold the Color values of the same six old colour settings.
		mcol(1) = mcolTextQU_OLD
		mcol(2) = mcolTextAN_OLD
		mcol(3) = mcolTextMC_OLD
		mcol(4) = mcolRtfInput_OLD
		mcol(5) = mcolPicSys_OLD
		mcol(6) = mcolStat_OLD
		
		' The Gap expectation range sits at msng 12 and 13, after the unrelated slots 5 to 11, so
		' slot order does not follow field order.
		msng(1) = msngExpMinAbf
		msng(2) = msngExpMaxAbf
		msng(3) = msngExpMinCon
		msng(4) = msngExpMaxCon
		msng(5) = msngSlowScrollTime
		msng(6) = msngBoxAnimLen
		msng(7) = msngPlayAudioDelay
		msng(8) = msngPlayAudioDelayClick
		msng(9) = msngBreakMin
		msng(10) = msngBreakSec
		msng(11) = msngPlayAudioDelayBetween
		msng(12) = msngExpMinGap
		msng(13) = msngExpMaxGap
		
		msng(14) = msngNoise
		msng(15) = msngGateCloseWidth
		
		msng(16) = msngRtfInputFontSize
		
		mdbl(1) = mdblTrazKeyLock
		mdbl(2) = mdblTrazGameSleep
		
		' The two disable strings fill mstr 1 and 2, so the import path follows at 3.
		For intN = 0 To mstrMusicDisable.Length - 1
			mstr(1 + intN) = mstrMusicDisable(intN)
		Next 
		mstr(3) = mstrMusicImportPath
		
		mstr(4) = mstrSuppressAudioLang
		
		mstr(5) = mstrMicrophone
		
		mdtm(1) = mdtmNoiseRecorded
	End Sub
	
	'read
	Protected Overrides Sub ReadFromArrays(ByVal veintVersion As modMain.genuVersion)
		'ref 26 in clsOpenSave (save, load)
		'ref 41 in clsTransMem (save, load)
		mblnShowBox = mbln(1)
		' Reverse of WriteToArrays with the same slot numbers. A field read from a slot other than
		' the one it was written to would silently pick up another setting's value.
		mblnShowStat = mbln(2)
		mblnPosQaDict = mbln(3)
		mblnUseMcCols = mbln(4)
		mblnSlowScrollUse = mbln(10)
		mblnAlignSent = mbln(11)
		mblnBoxAnim = mbln(12)
		mblnBoxShowNums = mbln(13)
		mblnInfoSymbols = mbln(14)
		mblnShowChapter = mbln(15)
		mblnMcSort = mbln(16)
		
		mblnInputOn = mbln(20)
		mblnInputMarkPerm = mbln(21)
		mblnInputMarkShEnter = mbln(22)
		
		mblnShowSpecialChar = mbln(23)
		
		mblnRateCapitals = mbln(24)
		mblnRateLimitUse = mbln(25)
		mblnRatePart = mbln(26)
		mblnJumpImmediately = mbln(27)
		mblnSplitFate = mbln(28)
		mblnSolveOmit = mbln(29)
		
		mblnPlayAudioSuper = mbln(30)
		mblnPlayPicStretch = mbln(31)
		
		mblnSolveShowsSent = mbln(32)
		mblnSolveShowsInfo = mbln(33)
		mblnControlsBackFwd = mbln(34)
		mblnAnswerLinesShow = mbln(35)
		mblnConnectAlphaKeys = mbln(36)
		mblnCrossSkipChars = mbln(37)
		mblnFrmMedShowMove = mbln(38)
		mblnRateAccents = mbln(39)
		
		mblnBreakOn = mbln(40)
		mblnBreakGong = mbln(41)
		
		mblnSysChange = mbln(42)
		mblnSysChangeShow = mbln(43)
		mblnSysChangeSave = mbln(44)
		
		mblnMisThrowBack = mbln(45)
		
		mblnMixAbf_OLD = mbln(46)
		mblnMixMain = mbln(47)
		
		mblnTutIncludeNew = mbln(48)
		mblnTutRemarkOn = mbln(49)
		mblnTutBlink = mbln(50)
		
		mblnAutoSaveUnit = mbln(51)
		mblnMisExtra = mbln(52)
		
		mblnTutFillLearned = mbln(53)
		
		mblnMusicTrain = mbln(60)
		mblnMusicBreak = mbln(61)
		mblnMusicBreakFinish = mbln(62)
		mblnMusicSession = mbln(63)
		Dim intN As Integer
		' Same 21-entry block as in WriteToArrays, mbln 64 to 84.
		For intN = 0 To mblnMusicTrainType.Length - 1
			mblnMusicTrainType(intN) = mbln(64 + intN)
		Next 
		
		mblnRateTwins = mbln(85)
		mblnAlwaysDecodeMP3 = mbln(86)
		mblnAdjustPhrYPos = mbln(87)
		mblnShowMedSymbolAud = mbln(88)
		
		mblnTranslationActive = mbln(89)
		mblnTranslationIfSolved = mbln(90)
		
		mblnControlVisEdgesExam = mbln(91)
		
		mblnSuperDelayWhilePlaying = mbln(92)
		mblnShowLearned = mbln(93)
		
		mblnTrazMaximize = mbln(94)
		mblnTrazShowKeys = mbln(95)
		
		mblnHideIPAPhr = mbln(96)
		
		mblnPlayMx2Too = mbln(97)
		mblnViewPlayAll = mbln(98)
		
		mblnMusicHAPI = mbln(99)
		
		mblnUseDirectXForWav = mbln(100)
		
		mblnAvoidLineBreaksInVLin = mbln(101)
		
		mshoPosControlAbf = msho(1)
		mshoPosControlCon = msho(2)
		mshoPosQa = msho(3)
		mshoPosRtf = msho(4)
		mshoPosMc = msho(5)
		mshoPosBoxAbf = msho(6)
		mshoPosBoxCon = msho(7)
		mshoPosStatAbf = msho(8)
		mshoPosStatCon = msho(9)
		
		mshoStyleAbfQ = msho(10)
		mshoStyleAbfA = msho(11)
		mshoStyleConQ = msho(12)
		mshoStyleConA = msho(13)
		mshoStyleRtf = msho(14)
		mshoStyleMc = msho(15)
		mshoStyleBox = msho(16)
		mshoStyleStat = msho(17)
		
		mshoMcSizeH = msho(18)
		mshoMcSizeV = msho(19)
		mshoMcLayout = msho(20)
		
		'alignment
		mshoAlignQAbf = msho(25)
		mshoAlignQCon = msho(26)
		mshoAlignAAbf = msho(27)
		mshoAlignACon = msho(28)
		
		'display
		mshoDispInfoAbf = msho(29)
		mshoDispInfoCon = msho(30)
		mshoDispSentAbf = msho(31)
		mshoDispSentCon = msho(32)
		
		'desk size
		mshoDeskSizeXCon = msho(33)
		mshoDeskSizeYCon = msho(34)
		mshoDeskSizeXAbf = msho(35)
		mshoDeskSizeYAbf = msho(36)
		'equalize scale
		mshoEqualizeScale = msho(37)
		
		mshoRateStyle = msho(40)
		mshoRateLimit = msho(41)
		Dim intKey As Integer
		' Key codes come from msho 42 to 74 and modifiers from 75 to 107, matching the write
		' order.
		For intKey = 0 To mshoKey.Length - 1
			mshoKey(intKey) = msho(42 + intKey)
		Next 
		For intKey = 0 To mshoKeyShift.Length - 1
			mshoKeyShift(intKey) = msho(75 + intKey)
		Next 
		
		Dim intII As Integer
		For intII = 0 To mshoPlayMode.Length - 1
			mshoPlayMode(intII) = msho(108 + intII)
		Next 
		
		mshoControlVis_OLD = msho(119)
		
		mshoAbfMisMode = msho(120)
		
		
		mshoSysChangeGoal = msho(125)
		For intN = 0 To mshoHapiGarbageAbf.Length - 1
			mshoHapiGarbageAbf(intN) = msho(126 + intN)
		Next 
		For intN = 0 To mshoHapiGarbageConn.Length - 1
			mshoHapiGarbageConn(intN) = msho(132 + intN)
		Next 
		For intN = 0 To mshoHapiLimitAbf.Length - 1
			mshoHapiLimitAbf(intN) = msho(138 + intN)
		Next 
		For intN = 0 To mshoHapiLimitConn.Length - 1
			mshoHapiLimitConn(intN) = msho(144 + intN)
		Next 
		
		mshoMisCountFirst = msho(150)
		
		mshoSpellMisMin = msho(151)
		mshoSpellMisMax = msho(152)
		
		mshoWindowMaximize = msho(153)
		
		mshoAutoSaveUnitMin = msho(154)
		
		For intN = 0 To mshoAudioPlayMode.Length - 1
			mshoAudioPlayMode(intN) = msho(160 + intN)
		Next 
		
		mshoFrmMedShowPos = msho(186)
		mshoFrmMedShowSize = msho(187)
		
		'alignment gap
		mshoAlignQGap = msho(188)
		mshoAlignAGap = msho(189)
		
		'display gap
		mshoDispInfoGap = msho(190)
		mshoDispSentGap = msho(191)
		
		'desk size gap
		mshoDeskSizeXGap = msho(192)
		mshoDeskSizeYGap = msho(193)
		
		'id vis layout
		mshoControlVisEdgesFormGap = msho(194)
		mshoControlVisSymbols = msho(195)
		
		'speak HAPI game
		mshoSpeakHAPISize = msho(196)
		'IF YOU ADD CHANGE THIS NUMBER
		'TAKE A LOOK AT CLSINSTALLINFO.READCOUNT
		
		mintColQ_OLD = mint(1)
		mintColA_OLD = mint(2)
		mintColRtf_OLD = mint(3)
		mintColMc_OLD = mint(4)
		mintColBox_OLD = mint(5)
		mintColStat_OLD = mint(6)
		
		mintMcRows = mint(7)
		mintMcCols = mint(8)
		
		mintMusicVolumeTrain = mint(9)
		mintMusicVolumeHAPI = mint(10)
		
		mintSortWrdAndPhr = mint(11)
		
		mintTrazBallSpeed = mint(12)
		mintTrazBatSpeed = mint(13)
		mintMusicVolumeBreak = mint(14)
		mintMusicVolumeSession = mint(15)
		
		mcolTextQU_OLD = mcol(1)
		mcolTextAN_OLD = mcol(2)
		mcolTextMC_OLD = mcol(3)
		mcolRtfInput_OLD = mcol(4)
		mcolPicSys_OLD = mcol(5)
		mcolStat_OLD = mcol(6)
		
		msngExpMinAbf = msng(1)
		msngExpMaxAbf = msng(2)
		msngExpMinCon = msng(3)
		msngExpMaxCon = msng(4)
		msngSlowScrollTime = msng(5)
		msngBoxAnimLen = msng(6)
		msngPlayAudioDelay = msng(7)
		msngPlayAudioDelayClick = msng(8)
		msngBreakMin = msng(9)
		msngBreakSec = msng(10)
		msngPlayAudioDelayBetween = msng(11)
		msngExpMinGap = msng(12)
		msngExpMaxGap = msng(13)
		
		msngNoise = msng(14)
		msngGateCloseWidth = msng(15)
		
		msngRtfInputFontSize = msng(16)
		
		mdblTrazKeyLock = mdbl(1)
		mdblTrazGameSleep = mdbl(2)
		
		For intN = 0 To mstrMusicDisable.Length - 1
			mstrMusicDisable(intN) = mstr(1 + intN)
		Next 
		mstrMusicImportPath = mstr(3)
		
		mstrSuppressAudioLang = mstr(4)
		
		mstrMicrophone = mstr(5)
		
		mdtmNoiseRecorded = mdtm(1)
	End Sub
	
	'set preferences
	Friend Sub SetPrefs(ByVal vColors As clsColors)
		' Picks the default set by publisher: LKG gets the vblnForTheo False defaults, BrVR and VR
		' the True ones. Any other publisher only reports UnexpectedCase, and no defaults are
		' applied at all.
		Select Case modMain.gAccess.Publisher
			Case modMain.genuPublisher.LKG
				SetPrefs(False, vColors)
			Case modMain.genuPublisher.BrVR, modMain.genuPublisher.VR
				SetPrefs(True, vColors)
			Case Else
				modMain.UnexpectedCase("")
		End Select
	End Sub
	''' <summary>
	''' Resets the object with Clear and assigns built-in defaults. vblnForTheo changes only
	''' mblnInputOn and, outside verb tables and school grammars, the Abf and Con expectation
	''' minimums. Several other defaults depend on gAccess.Type, gAccess.UserCanTurnOffMusic and
	''' whether the platform is a Mac.
	''' </summary>
	Friend Sub SetPrefs(ByVal vblnForTheo As Boolean, ByVal vColors As clsColors)
		Clear()
		
		'position, style
		mshoPosControlAbf = 1
		mshoPosControlCon = 1
		mshoPosQa = 2
		mshoPosRtf = 2
		mshoPosMc = 1
		mshoPosBoxAbf = 0
		mshoPosBoxCon = 0
		mshoPosStatAbf = 2
		mshoPosStatCon = 2
		
		mshoStyleAbfQ = 2
		mshoStyleAbfA = 2
		mshoStyleConQ = 2
		mshoStyleConA = 2
		mshoStyleRtf = 2
		mshoStyleMc = 0
		mshoStyleBox = 0
		mshoStyleStat = 0
		
		mblnShowBox = True
		mblnShowStat = True
		
		mblnPosQaDict = True
		
		mshoMcSizeH = 20
		mshoMcSizeV = 20
		' -1 lets SetToFrm derive the layout index from mblnUseMcCols False and mintMcRows 5, both
		' set below, giving 5 + 2 = 7.
		mshoMcLayout = -1
		
		mshoSpeakHAPISize = 50
		
		mblnTrazMaximize = True
		mblnTrazShowKeys = False
		
		'colors
		If vblnForTheo Then
			' The old-style colours come from the passed clsColors set: the highlight entry for
			' all of them except the answer-input colour, which uses the active-gap entry.
			mcolTextQU_OLD = vColors(clsColors.menuType.SystemHighlight)
			mcolTextAN_OLD = vColors(clsColors.menuType.SystemHighlight)
			mcolTextMC_OLD = vColors(clsColors.menuType.SystemHighlight)
			mcolRtfInput_OLD = vColors(clsColors.menuType.GapActive)
			mcolPicSys_OLD = vColors(clsColors.menuType.SystemHighlight)
			mcolStat_OLD = vColors(clsColors.menuType.SystemHighlight)
		Else
			mcolTextQU_OLD = vColors(clsColors.menuType.SystemHighlight)
			mcolTextAN_OLD = vColors(clsColors.menuType.SystemHighlight)
			mcolTextMC_OLD = vColors(clsColors.menuType.SystemHighlight)
			mcolRtfInput_OLD = vColors(clsColors.menuType.GapActive)
			mcolPicSys_OLD = vColors(clsColors.menuType.SystemHighlight)
			mcolStat_OLD = vColors(clsColors.menuType.SystemHighlight)
		End If
		
		'alignment
		mshoAlignQAbf = 4
		mshoAlignQCon = 3
		mshoAlignQGap = 3
		mshoAlignAAbf = 4
		mshoAlignACon = 3
		mshoAlignAGap = 3
		
		'display
		mshoDispInfoAbf = 1
		mshoDispInfoCon = 1
		mshoDispInfoGap = 1
		mshoDispSentAbf = 1
		mshoDispSentCon = 1
		mshoDispSentGap = 1
		
		'desk size & equalize
		mshoDeskSizeXCon = 1600 '1200
		mshoDeskSizeYCon = 1200 '900
		If vblnForTheo Then
			mshoDeskSizeXAbf = 1024 '800
			mshoDeskSizeYAbf = 768 '600
		Else
			mshoDeskSizeXAbf = 1024 '800
			mshoDeskSizeYAbf = 768 '600
		End If
		mshoDeskSizeXGap = 1280 '800
		mshoDeskSizeYGap = 1024 '600
		mshoEqualizeScale = 1
		
		'others
		mblnSlowScrollUse = True
		
		mblnAlignSent = True
		
		mblnBoxAnim = True
		
		mblnBoxShowNums = True
		
		mblnInfoSymbols = True
		
		mblnShowChapter = False
		
		mblnMcSort = False
		
		mblnHideIPAPhr = False
		
		'answer field
		mblnInputOn = Not vblnForTheo 'not loaded from antonym file
		mblnInputMarkPerm = True
		mblnInputMarkShEnter = True
		
		mblnShowSpecialChar = True
		
		mblnAnswerLinesShow = False
		
		'rate
		mshoRateStyle = 1
		mblnRateCapitals = True
		mblnRateAccents = True
		mblnRateLimitUse = True
		mshoRateLimit = 80
		mblnRatePart = True
		mblnRateTwins = True
		mblnJumpImmediately = True
		mblnSplitFate = False
		mblnSolveOmit = False
		
		' The Logisch access types, including their test and USA variants, start with learned
		' items hidden; every other type shows them.
		Select Case modMain.gAccess.Type
			Case clsAccess.menuType.Logisch, clsAccess.menuType.LogischTest10Days, clsAccess.menuType.Logisch_USA, clsAccess.menuType.LogischUSATest10Days
				mblnShowLearned = False
			Case Else
				mblnShowLearned = True
		End Select
		
		mblnConnectAlphaKeys = False
		
		msngRtfInputFontSize = 14
		
		'keys
		Dim shoKey As Short
		' Marks all 33 binding slots unbound (-1) before the defaults are set, so slots 0 and 23
		' to 32, which no command uses, stay -1.
		For shoKey = 0 To 32
			mshoKey(shoKey) = -1
			mshoKeyShift(shoKey) = -1
		Next 
		' Plain arrow keys serve the first answer command set; the same arrows with Shift serve
		' the second set below.
		SetKey(menuKey.Solve, Windows.Forms.Keys.Down)
		SetKey(menuKey.Wrong, Windows.Forms.Keys.Left)
		SetKey(menuKey.Right, Windows.Forms.Keys.Right)
		SetKey(menuKey.Learned, Windows.Forms.Keys.Up)
		
		' Modifiers are matched exactly, so plain arrows never trigger these Shift bindings, and
		' Shift+arrows never trigger the plain ones.
		SetKey(menuKey.Solve2, Windows.Forms.Keys.Down, mshoKEY_SHIFT)
		SetKey(menuKey.Wrong2, Windows.Forms.Keys.Left, mshoKEY_SHIFT)
		SetKey(menuKey.Right2, Windows.Forms.Keys.Right, mshoKEY_SHIFT)
		SetKey(menuKey.Learned2, Windows.Forms.Keys.Up, mshoKEY_SHIFT)
		
		' Ctrl+R and Ctrl+T.
		SetKey(menuKey.Record, Windows.Forms.Keys.R, mshoKEY_CTRL)
		SetKey(menuKey.Replay, Windows.Forms.Keys.T, mshoKEY_CTRL)
		
		' Binds commands 9 to 16 and 19 to 22 through the same routine Update uses for older
		' files, so new and migrated settings get identical bindings.
		Update_40042()
		
		mblnSolveShowsSent = True
		mblnSolveShowsInfo = False
		mblnControlsBackFwd = False
		
		mshoControlVis_OLD = 2
		mblnControlVisEdgesExam = False
		Select Case modMain.gAccess.Type
			Case clsAccess.menuType.VerbTables, clsAccess.menuType.SchoolGrammars
				mshoControlVisEdgesFormGap = 1
			Case Else
				mshoControlVisEdgesFormGap = 1
		End Select
		mshoControlVisSymbols = 1
		
		mblnCrossSkipChars = False
		
		'play mode
		'order same as menües
		'see also UpdatePlayAudio and UpdatePlayMode
		If (modMain.gAccess.Type = clsAccess.menuType.VerbTables Or modMain.gAccess.Type = clsAccess.menuType.SchoolGrammars) And Not modMain.gAccess.VersionMin(modMain.genuVersion.V5) Then
			' Verb-table and school-grammar access below version 5 starts with audio modes 0 to 12
			' at 0; other access gets 1 in every slot except 8 and 11, which get 2.
			mshoAudioPlayMode(0) = 0
			mshoAudioPlayMode(1) = 0
			mshoAudioPlayMode(2) = 0
			mshoAudioPlayMode(3) = 0
			mshoAudioPlayMode(4) = 0
			mshoAudioPlayMode(5) = 0
			mshoAudioPlayMode(6) = 0
			mshoAudioPlayMode(12) = 0
			mshoAudioPlayMode(7) = 0
			mshoAudioPlayMode(8) = 0
			mshoAudioPlayMode(9) = 0
			mshoAudioPlayMode(10) = 0
			mshoAudioPlayMode(11) = 0
		Else
			mshoAudioPlayMode(0) = 1
			mshoAudioPlayMode(1) = 1
			mshoAudioPlayMode(2) = 1
			mshoAudioPlayMode(3) = 1
			mshoAudioPlayMode(4) = 1
			mshoAudioPlayMode(5) = 1
			mshoAudioPlayMode(6) = 1
			mshoAudioPlayMode(12) = 1
			mshoAudioPlayMode(7) = 1
			mshoAudioPlayMode(8) = 2
			mshoAudioPlayMode(9) = 1
			mshoAudioPlayMode(10) = 1
			mshoAudioPlayMode(11) = 2
		End If
		
		' Only indices 0 to 4 get defaults here. The dialog edits 1 to 3, and LoadVT2 reads index
		' 0 to derive audio modes for old files.
		mshoPlayMode(0) = 0
		mshoPlayMode(1) = 0
		mshoPlayMode(2) = 3
		mshoPlayMode(3) = 3
		mshoPlayMode(4) = 0
		
		mblnFrmMedShowMove = True
		mshoFrmMedShowPos = 0
		mshoFrmMedShowSize = 25
		
		mblnPlayAudioSuper = True
		
		mblnPlayPicStretch = True
		
		mstrSuppressAudioLang = ""
		
		mstrMicrophone = ""
		
		mblnAlwaysDecodeMP3 = True
		
		mblnAdjustPhrYPos = True
		
		mblnAvoidLineBreaksInVLin = True
		
		mblnShowMedSymbolAud = True
		
		Select Case modMain.gAccess.Type
			Case clsAccess.menuType.VerbTables, clsAccess.menuType.SchoolGrammars
				mblnTranslationActive = False
			Case Else
				mblnTranslationActive = False
		End Select
		mblnTranslationIfSolved = False
		
		mblnSuperDelayWhilePlaying = True
		mblnViewPlayAll = True
		mblnPlayMx2Too = False
		mblnUseDirectXForWav = False
		
		'microphone
		msngNoise = 0.01
		msngGateCloseWidth = 0.3
		' DtmMinValue is the same value Update writes when it discards an old noise recording
		' date.
		mdtmNoiseRecorded = modCommonVar.DtmMinValue
		
		'pause
		mblnBreakOn = True
		msngBreakMin = 5
		msngBreakSec = 20
		mblnBreakGong = False
		
		mblnSysChange = False
		' With a goal of 40, dblFactorWrong evaluates to about 0.98519.
		mshoSysChangeGoal = 40
		mblnSysChangeShow = False
		mblnSysChangeSave = False
		
		'mistakes
		mshoHapiGarbageAbf(0) = -32
		' Each HAPI table has one entry per language index 0 to 5. Every garbage entry starts at
		' -32 and every limit entry at 80, separately for Abf and Conn.
		mshoHapiGarbageAbf(1) = -32
		mshoHapiGarbageAbf(2) = -32
		mshoHapiGarbageAbf(3) = -32
		mshoHapiGarbageAbf(4) = -32
		mshoHapiGarbageAbf(5) = -32
		mshoHapiGarbageConn(0) = -32
		mshoHapiGarbageConn(1) = -32
		mshoHapiGarbageConn(2) = -32
		mshoHapiGarbageConn(3) = -32
		mshoHapiGarbageConn(4) = -32
		mshoHapiGarbageConn(5) = -32
		mshoHapiLimitAbf(0) = 80
		mshoHapiLimitAbf(1) = 80
		mshoHapiLimitAbf(2) = 80
		mshoHapiLimitAbf(3) = 80
		mshoHapiLimitAbf(4) = 80
		mshoHapiLimitAbf(5) = 80
		mshoHapiLimitConn(0) = 80
		mshoHapiLimitConn(1) = 80
		mshoHapiLimitConn(2) = 80
		mshoHapiLimitConn(3) = 80
		mshoHapiLimitConn(4) = 80
		mshoHapiLimitConn(5) = 80
		mshoMisCountFirst = 2
		mblnMisThrowBack = False
		mblnMisExtra = False
		mblnMixMain = False
		mblnMixAbf_OLD = True
		
		mblnTutIncludeNew = True
		mblnTutRemarkOn = True
		mblnTutBlink = True
		mshoSpellMisMin = 1
		mshoSpellMisMax = 2
		
		' mshoWindowMaximize is a combo index: 2 on a Mac, 1 elsewhere.
		If clsMonoProblem.IsMac Then
			mshoWindowMaximize = 2
		Else
			mshoWindowMaximize = 1
		End If
		
		mblnAutoSaveUnit = True
		mshoAutoSaveUnitMin = 2
		
		mblnTutFillLearned = False
		
		mintSortWrdAndPhr = 0
		
		'game
		mintTrazBallSpeed = 16
		mintTrazBatSpeed = 12
		
		mblnUseMcCols = False
		' Rows 5 and columns 3 with mblnUseMcCols False, so the layout index derived in SetToFrm
		' is the row layout 7.
		mintMcRows = 5
		mintMcCols = 3
		Select Case modMain.gAccess.Type
			Case clsAccess.menuType.VerbTables, clsAccess.menuType.SchoolGrammars
				' Verb tables and school grammars get a fixed 10 to 12 expectation range. Other
				' types start at 10 or 11 and go up to 28 for Abf and 24 for Con, with Gap fixed
				' at 16.
				msngExpMinAbf = 10
				msngExpMaxAbf = 12
				msngExpMinCon = 10
				msngExpMaxCon = 12
				msngExpMinGap = 12
				msngExpMaxGap = 12
			Case Else
				If vblnForTheo Then
					msngExpMinAbf = 11
					msngExpMaxAbf = 28
					msngExpMinCon = 11
					msngExpMaxCon = 24
					msngExpMinGap = 16
					msngExpMaxGap = 16
				Else
					msngExpMinAbf = 10
					msngExpMaxAbf = 28
					msngExpMinCon = 10
					msngExpMaxCon = 24
					msngExpMinGap = 16
					msngExpMaxGap = 16
				End If
		End Select
		msngSlowScrollTime = 0.5
		
		msngBoxAnimLen = 40
		
		msngPlayAudioDelay = 3
		msngPlayAudioDelayClick = 0
		
		msngPlayAudioDelayBetween = 0
		
		mdblTrazKeyLock = 1
		mdblTrazGameSleep = 0.5
		
		Dim blnMusicTrain As Boolean
		' The training, HAPI and break music switches start on only when the access allows turning
		' music off; break-finish and session music start off in any case.
		blnMusicTrain = modMain.gAccess.UserCanTurnOffMusic
		mblnMusicTrain = blnMusicTrain
		mblnMusicHAPI = blnMusicTrain
		mblnMusicBreak = blnMusicTrain
		mblnMusicBreakFinish = False
		mblnMusicSession = False
		
		Dim intMT As Integer
		' Index 0 of mblnMusicTrainType is not assigned here; of 1 to 20, only training types 2
		' and 7 start enabled.
		For intMT = 1 To 20
			mblnMusicTrainType(intMT) = False
		Next 
		mblnMusicTrainType(2) = True
		mblnMusicTrainType(7) = True
		
		mstrMusicDisable(0) = ""
		mstrMusicDisable(1) = ""
		mstrMusicImportPath = ""
		
		'volume
		mintMusicVolumeTrain = 100
		mintMusicVolumeHAPI = 50
		mintMusicVolumeBreak = 100
		mintMusicVolumeSession = 100
	End Sub
	
	'set from form
	Friend Sub SetToFrm(ByVal frm As frmOptions)
		' Fills the dialog controls from the fields. GetFromFrm reads the same controls back, and
		' several controls here show only one of the fields that GetFromFrm later fills from them.
		modCommonControl.SetChk(frm.chkShowBox, mblnShowBox)
		modCommonControl.SetChk(frm.chkShowStat, mblnShowStat)
		modCommonControl.SetChk(frm.chkPosQADict, mblnPosQaDict)
		
		modCommonControl.SetChk(frm.chkTrazMaximize, mblnTrazMaximize)
		
		modCommonControl.SetChk(frm.chkSlowScrollUse, mblnSlowScrollUse)
		
		modCommonControl.SetChk(frm.chkAlignSent, mblnAlignSent)
		
		modCommonControl.SetChk(frm.chkBoxAnim, mblnBoxAnim)
		
		modCommonControl.SetChk(frm.chkBoxShowNums, mblnBoxShowNums)
		
		modCommonControl.SetChk(frm.chkInfoSymbols, mblnInfoSymbols)
		
		modCommonControl.SetChk(frm.chkShowChapter, mblnShowChapter)
		modCommonControl.SetChk(frm.chkMCSort, mblnMcSort)
		modCommonControl.SetChk(frm.chkAdjustPhrYPos, mblnAdjustPhrYPos)
		modCommonControl.SetChk(frm.chkAvoidLineBreaksInVLin, mblnAvoidLineBreaksInVLin)
		modCommonControl.SetChk(frm.chkTranslationActive, mblnTranslationActive)
		modCommonControl.SetChk(frm.chkTranslationIfSolved, mblnTranslationIfSolved)
		
		modCommonControl.SetChk(frm.chkHideIPAPhr, mblnHideIPAPhr)
		
		modCommonControl.SetChk(frm.chkInputOn, mblnInputOn)
		modCommonControl.SetChk(frm.chkInputMarkPerm, mblnInputMarkPerm)
		modCommonControl.SetChk(frm.chkInputMarkShEnter, mblnInputMarkShEnter)
		
		modCommonControl.SetChk(frm.chkShowSpecialChar, mblnShowSpecialChar)
		
		modCommonControl.SetChk(frm.chkAnswerLinesShow, mblnAnswerLinesShow)
		modCommonControl.SetChk(frm.chkRateCapitals, mblnRateCapitals)
		modCommonControl.SetChk(frm.chkRateAccents, mblnRateAccents)
		modCommonControl.SetChk(frm.chkRateLimitUse, mblnRateLimitUse)
		modCommonControl.SetChk(frm.chkRatePart, mblnRatePart)
		modCommonControl.SetChk(frm.chkRateTwins, mblnRateTwins)
		modCommonControl.SetChk(frm.chkJumpImmediately, mblnJumpImmediately)
		modCommonControl.SetChk(frm.chkSplitFate, mblnSplitFate)
		modCommonControl.SetChk(frm.chkSolveOmit, mblnSolveOmit)
		modCommonControl.SetChk(frm.chkShowLearned, mblnShowLearned)
		modCommonControl.SetChk(frm.chkConnectAlphaKeys, mblnConnectAlphaKeys)
		
		modCommonControl.SetChk(frm.chkSolveShowsSent, mblnSolveShowsSent)
		modCommonControl.SetChk(frm.chkSolveShowsInfo, mblnSolveShowsInfo)
		modCommonControl.SetChk(frm.chkControlsBackFwd, mblnControlsBackFwd)
		modCommonControl.SetChk(frm.chkCrossSkipChars, mblnCrossSkipChars)
		
		modCommonControl.SetChk(frm.chkControlVisEdgesExam, mblnControlVisEdgesExam)
		
		modCommonControl.SetChk(frm.chkPlayPicStretch, mblnPlayPicStretch)
		modCommonControl.SetChk(frm.chkFrmMedShowMove, mblnFrmMedShowMove)
		frm.txtSuppressAudioLang.Text = mstrSuppressAudioLang
		modCommonControl.SetChk(frm.chkAlwaysDecodeMP3, mblnAlwaysDecodeMP3)
		modCommonControl.SetChk(frm.chkShowMedSymbolAud, mblnShowMedSymbolAud)
		modCommonControl.SetChk(frm.chkSuperDelayWhilePlaying, mblnSuperDelayWhilePlaying)
		modCommonControl.SetChk(frm.chkViewPlayAll, mblnViewPlayAll)
		modCommonControl.SetChk(frm.chkPlayMx2Too, mblnPlayMx2Too)
		modCommonControl.SetChk(frm.chkUseDirectXForWav, mblnUseDirectXForWav)
		
		modCommonControl.SetChk(frm.chkBreakOn, mblnBreakOn)
		modCommonControl.SetChk(frm.chkBreakGong, mblnBreakGong)
		
		modCommonControl.SetChk(frm.chkSysChange, mblnSysChange)
		modCommonControl.SetChk(frm.chkSysChangeShow, mblnSysChangeShow)
		modCommonControl.SetChk(frm.chkSysChangeSave, mblnSysChangeSave)
		
		modCommonControl.SetChk(frm.chkMisThrowBack, mblnMisThrowBack)
		modCommonControl.SetChk(frm.chkMisExtra, mblnMisExtra)
		modCommonControl.SetChk(frm.chkMixMain, mblnMixMain)
		
		modCommonControl.SetChk(frm.chkAutoSaveUnit, mblnAutoSaveUnit)
		
		modCommonControl.SetCbo(frm.cboSortWrdAndPhr, mintSortWrdAndPhr)
		
		modCommonControl.SetChk(frm.chkMusicTrain, mblnMusicTrain)
		modCommonControl.SetChk(frm.chkMusicHAPI, mblnMusicHAPI)
		modCommonControl.SetChk(frm.chkMusicBreak, mblnMusicBreak)
		modCommonControl.SetChk(frm.chkMusicBreakFinish, mblnMusicBreakFinish)
		modCommonControl.SetChk(frm.chkMusicSession, mblnMusicSession)
		
		'volume
		frm.mTxtMusicVolumeTrain.FromInt(mintMusicVolumeTrain, True)
		frm.mTxtMusicVolumeHAPI.FromInt(mintMusicVolumeHAPI, True)
		frm.mTxtMusicVolumeBreak.FromInt(mintMusicVolumeBreak, True)
		frm.mTxtMusicVolumeSession.FromInt(mintMusicVolumeSession, True)
		frm.ShowMusicControls()
		
		Dim intMT, intN As Integer
		' List item i - 1 mirrors mblnMusicTrainType(i) for i from 1 to 10. Items beyond the
		' list's count are skipped, and entries 11 to 20 are not shown here.
		For intMT = 1 To 10
			If intMT <= frm.lstMusicTrainType.Items.Count Then
				frm.lstMusicTrainType.SetItemChecked(intMT - 1, mblnMusicTrainType(intMT))
			End If
		Next 
		
		' The position combos show the Abf values; GetFromFrm copies each selection into both the
		' Abf and the Con field.
		modCommonControl.SetCbo(frm.cboPosControl, CInt(mshoPosControlAbf))
		modCommonControl.SetCbo(frm.cboPosQA, mshoPosQa)
		frm.LoadCboPosRTF()
		modCommonControl.SetCbo(frm.cboPosRTF, mshoPosRtf)
		modCommonControl.SetCbo(frm.cboPosMC, mshoPosMc)
		modCommonControl.SetCbo(frm.cboPosBox, mshoPosBoxAbf)
		modCommonControl.SetCbo(frm.cboPosStat, mshoPosStatAbf)
		frm.LoadCboPos()
		
		modCommonControl.SetCbo(frm.cboStyleQA, mshoStyleAbfQ)
		modCommonControl.SetCbo(frm.cboStyleRTF, mshoStyleRtf)
		modCommonControl.SetCbo(frm.cboStyleMC, mshoStyleMc)
		modCommonControl.SetCbo(frm.cboStyleBox, mshoStyleBox)
		modCommonControl.SetCbo(frm.cboStyleStat, mshoStyleStat)
		
		frm.mTxtMCSizeH.FromSho(mshoMcSizeH, True)
		frm.mTxtMCSizeV.FromSho(mshoMcSizeV, True)
		' Derives a missing layout index. Column layouts use mintMcCols - 1 (3 columns give 2),
		' and row layouts use mintMcRows + 2 (5 rows give 7). The derived index is also stored in
		' the field, and GetFromFrm applies the inverse, so the index survives a round trip.
		If mshoMcLayout < 0 Then
			mshoMcLayout = CShort(modCommonVar.IIfInt(mblnUseMcCols, mintMcCols - 1, mintMcRows + 2))
		End If
		modCommonControl.SetCbo(frm.cboMCLayout, mshoMcLayout)
		
		frm.mTxtSpeakHAPISize.FromSho(mshoSpeakHAPISize, True)
		
		'alignment
		modCommonControl.SetCbo(frm.cboAlignQAbf, mshoAlignQAbf)
		modCommonControl.SetCbo(frm.cboAlignQCon, mshoAlignQCon)
		modCommonControl.SetCbo(frm.cboAlignQGap, mshoAlignQGap)
		modCommonControl.SetCbo(frm.cboAlignAAbf, mshoAlignAAbf)
		modCommonControl.SetCbo(frm.cboAlignACon, mshoAlignACon)
		modCommonControl.SetCbo(frm.cboAlignAGap, mshoAlignAGap)
		
		'display
		modCommonControl.SetCbo(frm.cboDispInfoAbf, mshoDispInfoAbf)
		modCommonControl.SetCbo(frm.cboDispInfoCon, mshoDispInfoCon)
		modCommonControl.SetCbo(frm.cboDispInfoGap, mshoDispInfoGap)
		modCommonControl.SetCbo(frm.cboDispSentAbf, mshoDispSentAbf)
		modCommonControl.SetCbo(frm.cboDispSentCon, mshoDispSentCon)
		modCommonControl.SetCbo(frm.cboDispSentGap, mshoDispSentGap)
		
		'desk size
		frm.mTxtDeskSizeXCon.FromSho(mshoDeskSizeXCon, True)
		frm.mTxtDeskSizeYCon.FromSho(mshoDeskSizeYCon, True)
		frm.mTxtDeskSizeXAbf.FromSho(mshoDeskSizeXAbf, True)
		frm.mTxtDeskSizeYAbf.FromSho(mshoDeskSizeYAbf, True)
		frm.mTxtDeskSizeXGap.FromSho(mshoDeskSizeXGap, True)
		frm.mTxtDeskSizeYGap.FromSho(mshoDeskSizeYGap, True)
		
		modCommonControl.SetCbo(frm.cboEqualizeScale, mshoEqualizeScale)
		
		modCommonControl.SetCbo(frm.cboRateStyle, mshoRateStyle)
		frm.mTxtRateLimit.FromSho(mshoRateLimit, True)
		
		modCommonControl.SetCbo(frm.cboControlVisSymbol, mshoControlVisSymbols)
		modCommonControl.SetCbo(frm.cboControlVisEdgesFormGap, mshoControlVisEdgesFormGap)
		
		modCommonControl.SetCbo(frm.cboAbfMisMode, mshoAbfMisMode)
		
		' Only audio modes 0 to 12 have combos; the remaining slots up to 25 are kept but not
		' edited.
		For intN = 0 To 12
			modCommonControl.SetCbo(frm.cboAudioPlayMode(CShort(intN)), mshoAudioPlayMode(intN))
		Next 
		
		' Play modes 1 to 3 have combos; 0 and 4 are skipped here and in GetFromFrm.
		For intN = 0 To 4
			Select Case intN
				Case 1, 2, 3
					modCommonControl.SetCbo(frm.cboPlayMode(CShort(intN)), mshoPlayMode(intN))
				Case Else
			End Select
		Next 
		
		modCommonControl.SetCbo(frm.cboFrmMedShowPos, mshoFrmMedShowPos)
		frm.mTxtFrmMedShowSize.FromSho(mshoFrmMedShowSize, True)
		
		frm.mTxtBreakMin.FromSng(msngBreakMin, True)
		frm.mTxtBreakSec.FromSng(msngBreakSec, True)
		
		frm.mTxtSysChangeGoal.FromSho(mshoSysChangeGoal, True)
		modCommonControl.SetCbo(frm.cboMisCountFirst, mshoMisCountFirst)
		
		frm.mTxtSpellMisMin.FromSho(mshoSpellMisMin, True)
		frm.mTxtSpellMisMax.FromSho(mshoSpellMisMax, True)
		
		modCommonControl.SetCbo(frm.cboWindowMaximize, mshoWindowMaximize)
		
		frm.mTxtAutoSaveUnitMin.FromSho(mshoAutoSaveUnitMin, True)
		
		modCommonControl.SetCbo(frm.cboSortWrdAndPhr, mintSortWrdAndPhr)
		
		modCommonControl.SetHsb(frm.hsbTrazBallSpeed, mintTrazBallSpeed)
		modCommonControl.SetHsb(frm.hsbTrazBatSpeed, mintTrazBatSpeed)
		' One label serves both question and answer colours. The second assignment decides what it
		' shows, and GetFromFrm writes that one colour back to both fields.
		frm.lblColQA.BackColor = mcolTextQU_OLD
		frm.lblColQA.BackColor = mcolTextAN_OLD
		frm.lblColMC.BackColor = mcolTextMC_OLD
		frm.lblColRTF.BackColor = mcolRtfInput_OLD
		frm.lblColBox.BackColor = mcolPicSys_OLD
		frm.lblColStat.BackColor = mcolStat_OLD
		frm.ShowColLabels()
		
		frm.mTxtExpMinAbf.FromSng(msngExpMinAbf, True)
		frm.mTxtExpMaxAbf.FromSng(msngExpMaxAbf, True)
		frm.mTxtExpMinCon.FromSng(msngExpMinCon, True)
		frm.mTxtExpMaxCon.FromSng(msngExpMaxCon, True)
		frm.mTxtExpMinGap.FromSng(msngExpMinGap, True)
		frm.mTxtExpMaxGap.FromSng(msngExpMaxGap, True)
		' The box shows hundredths: 0.5 becomes Int(50) = 50, and GetFromFrm divides by 100 again.
		' Int truncates, so 0.257 would be shown and read back as 0.25.
		frm.mTxtSlowScrollTime.FromDbl(Int(100 * msngSlowScrollTime), True)
		
		frm.mTxtBoxAnimLen.FromSng(msngBoxAnimLen, True)
		
		frm.mTxtRtfInputFontSize.FromSng(msngRtfInputFontSize, True)
		
		frm.mTxtPlayAudioDelay.FromSng(msngPlayAudioDelay, True)
		frm.mTxtPlayAudioDelayClick.FromSng(msngPlayAudioDelayClick, True)
		
		frm.mTxtPlayAudioDelayBetween.FromSng(msngPlayAudioDelayBetween, True)
		
		frm.mTxtNoise.FromSng(msngNoise, True)
		frm.mTxtGateCloseWidth.FromSng(msngGateCloseWidth, True)
		frm.mdtmNoiseRecorded = mdtmNoiseRecorded
		
		frm.cboMicrophone.Text = mstrMicrophone
		
		' The two follow-up options can only be edited while the system-change option itself is
		' on.
		frm.chkSysChangeShow.Enabled = mblnSysChange
		frm.chkSysChangeSave.Enabled = mblnSysChange
		
		Dim shoLang As Short
		' Copies all six languages of both HAPI tables into the form's temporary arrays.
		' GetFromFrm reads them back per language that the dialog maps.
		For shoLang = 0 To 5
			frm.mshoTmpHAPIGarbage(clsHAPI.menuType.Abf, shoLang) = mshoHapiGarbageAbf(shoLang)
			frm.mshoTmpHAPILimit(clsHAPI.menuType.Abf, shoLang) = mshoHapiLimitAbf(shoLang)
			frm.mshoTmpHAPIGarbage(clsHAPI.menuType.Con, shoLang) = mshoHapiGarbageConn(shoLang)
			frm.mshoTmpHAPILimit(clsHAPI.menuType.Con, shoLang) = mshoHapiLimitConn(shoLang)
		Next 
		
		frm.mTxtTrazKeyLock.FromDbl(mdblTrazKeyLock, True)
		frm.mTxtTrazGameSleep.FromDbl(mdblTrazGameSleep, True)
	End Sub
	
	'get from form
	Friend Sub GetFromFrm(ByVal frm As frmOptions, ByVal vMusic As clsMusic)
		' Reads the controls back into the fields, which the caller can then persist. Several
		' fields are filled from one shared control, the music-disable strings go through vMusic,
		' and the HAPI tables are written only for languages the dialog maps.
		mblnShowBox = modCommonControl.BlnOfChk(frm.chkShowBox)
		mblnShowStat = modCommonControl.BlnOfChk(frm.chkShowStat)
		mblnPosQaDict = modCommonControl.BlnOfChk(frm.chkPosQADict)
		
		mblnTrazMaximize = modCommonControl.BlnOfChk(frm.chkTrazMaximize)
		
		mblnSlowScrollUse = modCommonControl.BlnOfChk(frm.chkSlowScrollUse)
		
		mblnAlignSent = modCommonControl.BlnOfChk(frm.chkAlignSent)
		
		mblnBoxAnim = modCommonControl.BlnOfChk(frm.chkBoxAnim)
		
		mblnBoxShowNums = modCommonControl.BlnOfChk(frm.chkBoxShowNums)
		
		mblnInfoSymbols = modCommonControl.BlnOfChk(frm.chkInfoSymbols)
		
		mblnShowChapter = modCommonControl.BlnOfChk(frm.chkShowChapter)
		mblnMcSort = modCommonControl.BlnOfChk(frm.chkMCSort)
		mblnAdjustPhrYPos = modCommonControl.BlnOfChk(frm.chkAdjustPhrYPos)
		mblnAvoidLineBreaksInVLin = modCommonControl.BlnOfChk(frm.chkAvoidLineBreaksInVLin)
		mblnTranslationActive = modCommonControl.BlnOfChk(frm.chkTranslationActive)
		mblnTranslationIfSolved = modCommonControl.BlnOfChk(frm.chkTranslationIfSolved)
		
		mblnHideIPAPhr = modCommonControl.BlnOfChk(frm.chkHideIPAPhr)
		
		mblnInputOn = modCommonControl.BlnOfChk(frm.chkInputOn)
		mblnInputMarkPerm = modCommonControl.BlnOfChk(frm.chkInputMarkPerm)
		mblnInputMarkShEnter = modCommonControl.BlnOfChk(frm.chkInputMarkShEnter)
		
		mblnShowSpecialChar = modCommonControl.BlnOfChk(frm.chkShowSpecialChar)
		
		mblnAnswerLinesShow = modCommonControl.BlnOfChk(frm.chkAnswerLinesShow)
		mblnRateCapitals = modCommonControl.BlnOfChk(frm.chkRateCapitals)
		mblnRateAccents = modCommonControl.BlnOfChk(frm.chkRateAccents)
		mblnRateLimitUse = modCommonControl.BlnOfChk(frm.chkRateLimitUse)
		mblnRatePart = modCommonControl.BlnOfChk(frm.chkRatePart)
		mblnRateTwins = modCommonControl.BlnOfChk(frm.chkRateTwins)
		mblnJumpImmediately = modCommonControl.BlnOfChk(frm.chkJumpImmediately)
		mblnSplitFate = modCommonControl.BlnOfChk(frm.chkSplitFate)
		mblnSolveOmit = modCommonControl.BlnOfChk(frm.chkSolveOmit)
		mblnShowLearned = modCommonControl.BlnOfChk(frm.chkShowLearned)
		mblnConnectAlphaKeys = modCommonControl.BlnOfChk(frm.chkConnectAlphaKeys)
		mblnSolveShowsSent = modCommonControl.BlnOfChk(frm.chkSolveShowsSent)
		mblnSolveShowsInfo = modCommonControl.BlnOfChk(frm.chkSolveShowsInfo)
		mblnControlsBackFwd = modCommonControl.BlnOfChk(frm.chkControlsBackFwd)
		mblnCrossSkipChars = modCommonControl.BlnOfChk(frm.chkCrossSkipChars)
		
		mblnControlVisEdgesExam = modCommonControl.BlnOfChk(frm.chkControlVisEdgesExam)
		
		mblnPlayPicStretch = modCommonControl.BlnOfChk(frm.chkPlayPicStretch)
		mblnFrmMedShowMove = modCommonControl.BlnOfChk(frm.chkFrmMedShowMove)
		mstrSuppressAudioLang = frm.txtSuppressAudioLang.Text
		mblnAlwaysDecodeMP3 = modCommonControl.BlnOfChk(frm.chkAlwaysDecodeMP3)
		mblnShowMedSymbolAud = modCommonControl.BlnOfChk(frm.chkShowMedSymbolAud)
		mblnSuperDelayWhilePlaying = modCommonControl.BlnOfChk(frm.chkSuperDelayWhilePlaying)
		mblnViewPlayAll = modCommonControl.BlnOfChk(frm.chkViewPlayAll)
		mblnPlayMx2Too = modCommonControl.BlnOfChk(frm.chkPlayMx2Too)
		mblnUseDirectXForWav = modCommonControl.BlnOfChk(frm.chkUseDirectXForWav)
		
		mblnBreakOn = modCommonControl.BlnOfChk(frm.chkBreakOn)
		mblnBreakGong = modCommonControl.BlnOfChk(frm.chkBreakGong)
		
		mblnSysChange = modCommonControl.BlnOfChk(frm.chkSysChange)
		
		mblnSysChangeShow = modCommonControl.BlnOfChk(frm.chkSysChangeShow)
		mblnSysChangeSave = modCommonControl.BlnOfChk(frm.chkSysChangeSave)
		
		mblnMisThrowBack = modCommonControl.BlnOfChk(frm.chkMisThrowBack)
		mblnMisExtra = modCommonControl.BlnOfChk(frm.chkMisExtra)
		mblnMixMain = modCommonControl.BlnOfChk(frm.chkMixMain)
		
		mblnAutoSaveUnit = modCommonControl.BlnOfChk(frm.chkAutoSaveUnit)
		
		mblnMusicTrain = modCommonControl.BlnOfChk(frm.chkMusicTrain)
		mblnMusicHAPI = modCommonControl.BlnOfChk(frm.chkMusicHAPI)
		mblnMusicBreak = modCommonControl.BlnOfChk(frm.chkMusicBreak)
		mblnMusicBreakFinish = modCommonControl.BlnOfChk(frm.chkMusicBreakFinish)
		mblnMusicSession = modCommonControl.BlnOfChk(frm.chkMusicSession)
		
		'volume
		mintMusicVolumeTrain = frm.mTxtMusicVolumeTrain.ToInt
		mintMusicVolumeHAPI = frm.mTxtMusicVolumeHAPI.ToInt
		mintMusicVolumeBreak = frm.mTxtMusicVolumeBreak.ToInt
		mintMusicVolumeSession = frm.mTxtMusicVolumeSession.ToInt
		
		Dim intMT As Integer
		' Mirrors SetToFrm: entries 1 to 10 come from list items 0 to 9, and entries beyond the
		' list's item count keep their values.
		For intMT = 1 To 10
			If intMT <= frm.lstMusicTrainType.Items.Count Then
				mblnMusicTrainType(intMT) = frm.lstMusicTrainType.GetItemChecked(intMT - 1)
			End If
		Next 
		
		' One combo sets both the Abf and the Con position; the same holds for the box and status
		' positions below.
		mshoPosControlAbf = CShort(frm.cboPosControl.SelectedIndex)
		mshoPosControlCon = CShort(frm.cboPosControl.SelectedIndex)
		mshoPosQa = CShort(frm.cboPosQA.SelectedIndex)
		mshoPosRtf = CShort(frm.cboPosRTF.SelectedIndex)
		mshoPosMc = CShort(frm.cboPosMC.SelectedIndex)
		mshoPosBoxAbf = CShort(frm.cboPosBox.SelectedIndex)
		mshoPosBoxCon = CShort(frm.cboPosBox.SelectedIndex)
		mshoPosStatAbf = CShort(frm.cboPosStat.SelectedIndex)
		mshoPosStatCon = CShort(frm.cboPosStat.SelectedIndex)
		
		' The shared QA style selection overwrites all four question and answer styles.
		mshoStyleAbfQ = CShort(frm.cboStyleQA.SelectedIndex)
		mshoStyleAbfA = CShort(frm.cboStyleQA.SelectedIndex)
		mshoStyleConQ = CShort(frm.cboStyleQA.SelectedIndex)
		mshoStyleConA = CShort(frm.cboStyleQA.SelectedIndex)
		mshoStyleRtf = CShort(frm.cboStyleRTF.SelectedIndex)
		mshoStyleMc = CShort(frm.cboStyleMC.SelectedIndex)
		mshoStyleBox = CShort(frm.cboStyleBox.SelectedIndex)
		mshoStyleStat = CShort(frm.cboStyleStat.SelectedIndex)
		
		mshoMcSizeH = frm.mTxtMCSizeH.ToSho
		mshoMcSizeV = frm.mTxtMCSizeV.ToSho
		' -1 (no selection) leaves the row and column fields as they are. Indexes 0 to 4 mean
		' columns, with count = index + 1 (2 gives 3 columns); 5 and above mean rows, with count =
		' index - 2 (7 gives 5 rows).
		mshoMcLayout = CShort(frm.cboMCLayout.SelectedIndex)
		Select Case mshoMcLayout
			Case -1
			Case Is < 5
				mblnUseMcCols = True
				mintMcCols = mshoMcLayout + 1
			Case Else
				mblnUseMcCols = False
				mintMcRows = mshoMcLayout - 2
		End Select
		
		mshoSpeakHAPISize = frm.mTxtSpeakHAPISize.ToSho
		
		'alignement
		mshoAlignQAbf = CShort(frm.cboAlignQAbf.SelectedIndex)
		mshoAlignQCon = CShort(frm.cboAlignQCon.SelectedIndex)
		mshoAlignQGap = CShort(frm.cboAlignQGap.SelectedIndex)
		mshoAlignAAbf = CShort(frm.cboAlignAAbf.SelectedIndex)
		mshoAlignACon = CShort(frm.cboAlignACon.SelectedIndex)
		mshoAlignAGap = CShort(frm.cboAlignAGap.SelectedIndex)
		
		'display
		mshoDispInfoAbf = CShort(frm.cboDispInfoAbf.SelectedIndex)
		mshoDispInfoCon = CShort(frm.cboDispInfoCon.SelectedIndex)
		mshoDispInfoGap = CShort(frm.cboDispInfoGap.SelectedIndex)
		mshoDispSentAbf = CShort(frm.cboDispSentAbf.SelectedIndex)
		mshoDispSentCon = CShort(frm.cboDispSentCon.SelectedIndex)
		mshoDispSentGap = CShort(frm.cboDispSentGap.SelectedIndex)
		
		'desk size
		mshoDeskSizeXCon = frm.mTxtDeskSizeXCon.ToSho
		mshoDeskSizeYCon = frm.mTxtDeskSizeYCon.ToSho
		mshoDeskSizeXAbf = frm.mTxtDeskSizeXAbf.ToSho
		mshoDeskSizeYAbf = frm.mTxtDeskSizeYAbf.ToSho
		mshoDeskSizeXGap = frm.mTxtDeskSizeXGap.ToSho
		mshoDeskSizeYGap = frm.mTxtDeskSizeYGap.ToSho
		mshoEqualizeScale = CShort(frm.cboEqualizeScale.SelectedIndex)
		
		' Thirteen audio combos fill slots 0 to 12.
		Dim intAudio As Integer
		For intAudio = 0 To 12
			mshoAudioPlayMode(intAudio) = CShort(frm.cboAudioPlayMode(CShort(intAudio)).SelectedIndex)
		Next 
		
		Dim intII As Integer
		For intII = 0 To 4
			Select Case intII
				Case 1, 2, 3
					mshoPlayMode(intII) = CShort(frm.cboPlayMode(CShort(intII)).SelectedIndex)
				Case Else
			End Select
		Next 
		
		mshoFrmMedShowPos = CShort(frm.cboFrmMedShowPos.SelectedIndex)
		mshoFrmMedShowSize = frm.mTxtFrmMedShowSize.ToSho
		
		mshoRateStyle = CShort(frm.cboRateStyle.SelectedIndex)
		mshoRateLimit = frm.mTxtRateLimit.ToSho
		
		mshoControlVisSymbols = CShort(frm.cboControlVisSymbol.SelectedIndex)
		mshoControlVisEdgesFormGap = CShort(frm.cboControlVisEdgesFormGap.SelectedIndex)
		
		mshoAbfMisMode = CShort(frm.cboAbfMisMode.SelectedIndex)
		
		msngBreakMin = frm.mTxtBreakMin.ToSng
		msngBreakSec = frm.mTxtBreakSec.ToSng
		
		mshoSysChangeGoal = frm.mTxtSysChangeGoal.ToSho
		mshoMisCountFirst = CShort(frm.cboMisCountFirst.SelectedIndex)
		
		mshoSpellMisMin = frm.mTxtSpellMisMin.ToSho
		mshoSpellMisMax = frm.mTxtSpellMisMax.ToSho
		
		mshoWindowMaximize = CShort(frm.cboWindowMaximize.SelectedIndex)
		
		mshoAutoSaveUnitMin = frm.mTxtAutoSaveUnitMin.ToSho
		
		mintSortWrdAndPhr = frm.cboSortWrdAndPhr.SelectedIndex
		
		mintTrazBallSpeed = frm.hsbTrazBallSpeed.Value
		mintTrazBatSpeed = frm.hsbTrazBatSpeed.Value
		
		mcolTextQU_OLD = frm.lblColQA.BackColor
		mcolTextAN_OLD = frm.lblColQA.BackColor
		mcolTextMC_OLD = frm.lblColMC.BackColor
		mcolRtfInput_OLD = frm.lblColRTF.BackColor
		mcolPicSys_OLD = frm.lblColBox.BackColor
		mcolStat_OLD = frm.lblColStat.BackColor
		
		msngExpMinAbf = frm.mTxtExpMinAbf.ToSng
		msngExpMaxAbf = frm.mTxtExpMaxAbf.ToSng
		msngExpMinCon = frm.mTxtExpMinCon.ToSng
		msngExpMaxCon = frm.mTxtExpMaxCon.ToSng
		msngExpMinGap = frm.mTxtExpMinGap.ToSng
		msngExpMaxGap = frm.mTxtExpMaxGap.ToSng
		' Converts the hundredths shown in the box back to the stored fraction; 50 becomes 0.5.
		msngSlowScrollTime = (frm.mTxtSlowScrollTime.ToSng / 100)
		msngBoxAnimLen = frm.mTxtBoxAnimLen.ToSng
		
		msngRtfInputFontSize = frm.mTxtRtfInputFontSize.ToSng
		
		msngPlayAudioDelay = frm.mTxtPlayAudioDelay.ToSng
		msngPlayAudioDelayClick = frm.mTxtPlayAudioDelayClick.ToSng
		
		msngPlayAudioDelayBetween = frm.mTxtPlayAudioDelayBetween.ToSng
		
		msngNoise = frm.mTxtNoise.ToSng
		msngGateCloseWidth = frm.mTxtGateCloseWidth.ToSng
		mdtmNoiseRecorded = frm.mdtmNoiseRecorded
		
		mstrMicrophone = frm.cboMicrophone.Text
		
		Dim shoN As Short
		Dim blnSecond As Boolean
		' List 0, then list 1: each is read into vMusic with LstRead before DisabledSum collects
		' that list's disabled entries into mstrMusicDisable(0) or (1). The order matters, so the
		' string reflects the dialog's current state.
		For shoN = 0 To 1
			blnSecond = (shoN = 1)
			vMusic.LstRead(frm.lstMusic(shoN), blnSecond)
			mstrMusicDisable(shoN) = vMusic.DisabledSum(blnSecond)
		Next 
		
		Dim shoLang As Short
		Dim eintLang As clsHAPI.menuLang
		' Combo position shoLang maps to a HAPI language through meintHAPILangOfCboLI, and
		' positions mapped to None are skipped. The tables are indexed by the language value, not
		' the position, so unmapped languages keep their stored values.
		For shoLang = 0 To 5
			eintLang = frm.meintHAPILangOfCboLI(shoLang)
			If eintLang <> clsHAPI.menuLang.None Then
				mshoHapiGarbageAbf(eintLang) = frm.mshoTmpHAPIGarbage(clsHAPI.menuType.Abf, eintLang)
				mshoHapiLimitAbf(eintLang) = frm.mshoTmpHAPILimit(clsHAPI.menuType.Abf, eintLang)
				mshoHapiGarbageConn(eintLang) = frm.mshoTmpHAPIGarbage(clsHAPI.menuType.Con, eintLang)
				mshoHapiLimitConn(eintLang) = frm.mshoTmpHAPILimit(clsHAPI.menuType.Con, eintLang)
			End If
		Next 
		
		mdblTrazKeyLock = frm.mTxtTrazKeyLock.ToDbl
		mdblTrazGameSleep = frm.mTxtTrazGameSleep.ToDbl
	End Sub
	
	'factors (game)
	Friend ReadOnly Property dblFactorRight() As Double
		Get
			' Fixed factor per right answer; dblFactorWrong is derived from it.
			dblFactorRight = 1.01
		End Get
	End Property
	''' <summary>
	''' Chosen so that 100 - g right answers and g wrong answers multiply to exactly 1, where g =
	''' mshoSysChangeGoal: wrong = 1 / 1.01 ^ ((100 - g) / g). Example: g = 40 gives 1 / 1.01 ^ 1.5,
	''' about 0.98519; g = 50 gives 1 / 1.01.
	''' </summary>
	Friend ReadOnly Property dblFactorWrong() As Double
		Get
			Try 
				' A goal of 0 or below would divide by zero or flip the exponent's sign. In that
				' case the fixed value 1/1.01 is used, the same as for a goal of 50, and the Catch
				' returns it too.
				If mshoSysChangeGoal > 0 Then
					dblFactorWrong = 1 / (dblFactorRight ^ ((100 - mshoSysChangeGoal) / mshoSysChangeGoal))
				Else
					dblFactorWrong = 0.9900990099009901
				End If
			Catch exp As Exception
				dblFactorWrong = 0.9900990099009901
			End Try
		End Get
	End Property
	
	'stat
	Friend ReadOnly Property StatBorderStyle() As BorderStyle
		Get
			' Only bit 0 decides the border: styles 1 and 3 get a single fixed border, 0 and 2
			' none.
			If (mshoStyleStat And 1) <> 0 Then
				StatBorderStyle = BorderStyle.FixedSingle
			Else
				StatBorderStyle = BorderStyle.None
			End If
		End Get
	End Property
	Friend ReadOnly Property StatBackColor() As System.Drawing.Color
		Get
			' Style values outside 0 to 3 assign nothing, so the property returns the default
			' Color, Color.Empty.
			Select Case mshoStyleStat
				Case 0, 1
					StatBackColor = modMain.gColors(clsColors.menuType.SystemControl)
				Case 2, 3
					StatBackColor = modMain.gColors(clsColors.menuType.TrainStat)
			End Select
		End Get
	End Property
	
	
	'load VT2
	Friend Overloads Function LoadVT2(ByVal vstrPathFile As String) As Integer
		' Reads an older VT2 settings file: two integers, then the encoded settings string that
		' FromStringVT2 parses. Returns 0 on success and -1 after reporting an error.
		Dim intF As Integer
		Dim intTestVersion, intVersionPatch As Integer
		Dim strAll As String = ""
		
		' Defaults are applied before parsing, and the migration steps below then adjust the
		' result by the file's release number.
		Clear()
		SetPrefs(modMain.gColors)
		
		Try 
			intF = FreeFile()
			' LockWrite keeps other processes from writing while the file is open; Input reads the
			' three values in file order.
			FileOpen(intF, vstrPathFile, OpenMode.Input, , OpenShare.LockWrite)
			Input(intF, intTestVersion) '1id beliebig
			Input(intF, intVersionPatch) '2id release number
			Input(intF, strAll) '3id sonst: caption
			
			strAll = modCommonFile.IOTextVT2Restore(strAll)
			' A negative parse result is turned into an exception, so it takes the same reporting
			' path as an I/O failure.
			If FromStringVT2(strAll, False) < 0 Then Throw New Exception
		Catch exp As Exception
			modMain.ErrorMsg(modMain.genuErrorLevel.High, exp, vstrPathFile, "")
			LoadVT2 = -1
			Exit Function
		Finally
			' Runs both on success and after the Exit Function in Catch, so the file number from
			' FreeFile is released either way.
			FileClose(intF)
		End Try
		
		' Thresholds are checked in ascending order, and each step the file is older than applies.
		' A file at patch 20020 gets the 20022, 20025 and 20030 steps and then whatever Update
		' applies for that number.
		If intVersionPatch < 20011 Then
			mblnAutoSaveUnit = True
			mshoAutoSaveUnitMin = 2
		End If
		If intVersionPatch < 20019 Then
		End If
		If intVersionPatch < 20022 Then
			mblnMisExtra = False
		End If
		
		If intVersionPatch < 20025 Then
			mblnTutFillLearned = False
		End If
		
		' Resets audio modes 0 to 12 to the non-zero defaults SetPrefs uses outside the restricted
		' branch. Slots 1 and 2 are then overridden from the single old play mode in
		' mshoPlayMode(0).
		If intVersionPatch < 20030 Then
			mshoAudioPlayMode(0) = 1
			mshoAudioPlayMode(1) = 1
			mshoAudioPlayMode(2) = 1
			mshoAudioPlayMode(3) = 1
			mshoAudioPlayMode(4) = 1
			mshoAudioPlayMode(5) = 1
			mshoAudioPlayMode(6) = 1
			mshoAudioPlayMode(12) = 1
			
			mshoAudioPlayMode(7) = 1
			mshoAudioPlayMode(8) = 2
			
			mshoAudioPlayMode(9) = 1
			mshoAudioPlayMode(10) = 1
			mshoAudioPlayMode(11) = 2
			
			mblnCrossSkipChars = False
			
			mblnFrmMedShowMove = True
			mshoFrmMedShowPos = 0
			mshoFrmMedShowSize = 25
			
			mblnRateAccents = True
			
			' Old mode 0 keeps 1 and 1 in audio slots 1 and 2, and 1 sets both to 0. Mode 2 gives
			' slot 2 the value 2 and slot 1 either 1 or 2, depending on mblnPlayAudioSuper. Any
			' other value leaves the values set above.
			Select Case mshoPlayMode(0)
				Case 0
					mshoAudioPlayMode(1) = 1
					mshoAudioPlayMode(2) = 1
				Case 1
					mshoAudioPlayMode(1) = 0
					mshoAudioPlayMode(2) = 0
				Case 2
					mshoAudioPlayMode(1) = modCommonVar.IIfSho(mblnPlayAudioSuper, 1, 2)
					mshoAudioPlayMode(2) = 2
			End Select
		End If
		
		' Runs the same patch-based migration as a normal load, with the VT2 release number.
		Update(intVersionPatch)
		
		Return 0
	End Function
	
	'save & load (complete)
	Friend Overloads Function Save(ByVal vInstallInfo As clsInstallInfo, ByVal veintLocation As clsFile.menuLocation, ByVal vUser As clsUser) As Integer
		' Resolves the options file path for this location and user and hands it to the base Save.
		Return Save(vInstallInfo.File(veintLocation, clsFile.menuType.OptionsOpt, vUser, True).PathFile)
	End Function
	Friend Overloads Function Save(ByVal vFile As clsFile) As Integer
		Return MyBase.Save(vFile.PathFile)
	End Function
	Friend Overloads Function Save(ByVal vstrPathFile As String) As Integer
		Return MyBase.Save(vstrPathFile)
	End Function
	Friend Overloads Function Load(ByVal vInstallInfo As clsInstallInfo, ByVal vUser As clsUser, ByVal vColors As clsColors) As Integer
		' Looks up the options file for this user. When none is found, the fields are reset to
		' defaults and -1 is returned, so they hold defaults rather than leftovers.
		Dim vFile As clsFile = vInstallInfo.File(clsFile.menuType.OptionsOpt, vUser)
		If vFile.Found Then
			Return Load(vInstallInfo.meintVersion, vColors, vFile)
		Else
			Clear()
			SetPrefs(vColors)
			Return -1
		End If
	End Function
	Friend Overloads Function Load(ByVal veintVersion As modMain.genuVersion, ByVal vColors As clsColors, _
        ByVal vFile As clsFile) As Integer
		Select Case veintVersion
			' V1 and V2 stores are rejected before anything is cleared, so the fields keep
			' whatever they held.
			Case modMain.genuVersion.V1, modMain.genuVersion.V2
				modMain.UnexpectedCase("")
				Return -1
			Case Else
				Clear()
				SetPrefs(vColors)
				' A non-negative result is the patch number of the stored file and drives Update's
				' migration steps; defaults set just before cover anything the read does not
				' assign.
				Dim intVersionPatch As Integer = MyBase.Load(veintVersion, vFile.PathFile, False)
				If intVersionPatch >= 0 Then
					Update(intVersionPatch)
					Return 0
				Else
					' Re-applies defaults over whatever the failed read may have assigned; unlike
					' the first call, no Clear precedes it.
					SetPrefs(vColors)
					Return -1
				End If
		End Select
	End Function
	Private Sub Update(ByVal vintVersion As Integer)
		' Publisher-specific sentinel values for the old integer colours; a stored integer equal
		' to its sentinel is not converted.
		Const mc_intON As Integer = 6356223
		Const mc_intOFF As Integer = 16777215
		
		Const mc_intRTF_OFF As Integer = 13497598
		
		Const mc_intBOX_OFF As Integer = 14648407
		
		' Files older than 30000 carry the colours as integers in mint(1) to mint(6). Each is
		' turned into a Color with ColOfIntVT2 unless it equals its publisher's sentinel, in which
		' case the Color field keeps its current value; an unknown publisher converts none of
		' them.
		If vintVersion < 30000 Then
			Select Case modMain.gAccess.Publisher
				
				Case modMain.genuPublisher.LKG
					If mintColQ_OLD <> mc_intON Then mcolTextQU_OLD = modCommonVarVT2.ColOfIntVT2(mintColQ_OLD)
					If mintColA_OLD <> mc_intON Then mcolTextAN_OLD = modCommonVarVT2.ColOfIntVT2(mintColA_OLD)
					If mintColMc_OLD <> mc_intON Then mcolTextMC_OLD = modCommonVarVT2.ColOfIntVT2(mintColMc_OLD)
					
					If mintColRtf_OLD <> mc_intON Then mcolRtfInput_OLD = modCommonVarVT2.ColOfIntVT2(mintColRtf_OLD)
					
					If mintColBox_OLD <> mc_intON Then mcolPicSys_OLD = modCommonVarVT2.ColOfIntVT2(mintColBox_OLD)
					If mintColStat_OLD <> mc_intON Then mcolStat_OLD = modCommonVarVT2.ColOfIntVT2(mintColStat_OLD)
				Case modMain.genuPublisher.BrVR, modMain.genuPublisher.VR
					If mintColQ_OLD <> mc_intOFF Then mcolTextQU_OLD = modCommonVarVT2.ColOfIntVT2(mintColQ_OLD)
					If mintColA_OLD <> mc_intOFF Then mcolTextAN_OLD = modCommonVarVT2.ColOfIntVT2(mintColA_OLD)
					If mintColMc_OLD <> mc_intOFF Then mcolTextMC_OLD = modCommonVarVT2.ColOfIntVT2(mintColMc_OLD)
					
					If mintColRtf_OLD <> mc_intRTF_OFF Then mcolRtfInput_OLD = modCommonVarVT2.ColOfIntVT2(mintColRtf_OLD)
					
					If mintColBox_OLD <> mc_intBOX_OFF Then mcolPicSys_OLD = modCommonVarVT2.ColOfIntVT2(mintColBox_OLD)
					If mintColStat_OLD <> mc_intBOX_OFF Then mcolStat_OLD = modCommonVarVT2.ColOfIntVT2(mintColStat_OLD)
				Case Else
					modMain.UnexpectedCase("")
			End Select
		End If
		
		' Spreads the old three-step value onto the five-step scale read below: 0 stays 0, 1
		' becomes 2 and 2 becomes 4. It must run before the 40013 step, which reads the remapped
		' value.
		If vintVersion < 30015 Then
			Select Case mshoControlVis_OLD
				Case 0
					mshoControlVis_OLD = 0
				Case 1
					mshoControlVis_OLD = 2
				Case 2
					mshoControlVis_OLD = 4
			End Select
		End If
		' Splits the single visibility level into three settings. Example: a pre-30015 file
		' storing 1 is first remapped to 2 and then yields EdgesExam False, EdgesFormGap 1 and
		' Symbols 1. Levels outside 0 to 4 leave the three fields as they are.
		If vintVersion < 40013 Then
			Select Case mshoControlVis_OLD
				Case 0
					mblnControlVisEdgesExam = False
					mshoControlVisEdgesFormGap = 0
					mshoControlVisSymbols = 0
				Case 1
					mblnControlVisEdgesExam = False
					mshoControlVisEdgesFormGap = 1
					mshoControlVisSymbols = 0
				Case 2
					mblnControlVisEdgesExam = False
					mshoControlVisEdgesFormGap = 1
					mshoControlVisSymbols = 1
				Case 3
					mblnControlVisEdgesExam = True
					mshoControlVisEdgesFormGap = 2
					mshoControlVisSymbols = 1
				Case 4
					mblnControlVisEdgesExam = True
					mshoControlVisEdgesFormGap = 2
					mshoControlVisSymbols = 2
			End Select
		End If
		
		' For files older than 40025, audio slot 12 is forced to 1, the value SetPrefs gives it
		' outside the restricted branch.
		If vintVersion < 40025 Then
			mshoAudioPlayMode(12) = 1
		End If
		
		' A noise level above 0.008 resets the recording date to DtmMinValue; the level itself is
		' kept.
		If vintVersion < 40030 Then
			'27.6.2011
			If msngNoise > 0.008 Then
				'noise level does not make sense
				'choose another method
				mdtmNoiseRecorded = modCommonVar.DtmMinValue
			End If
		End If
		
		' When the access does not allow turning music off, these four flags are cleared for older
		' files. mblnMusicHAPI is handled by the 40045 step, which runs later and so sees the
		' cleared mblnMusicTrain.
		If vintVersion < 40031 Then
			If Not modMain.gAccess.UserCanTurnOffMusic Then
				'audio limited by sound, browse, author, analyse
				mblnMusicTrain = False
				mblnMusicBreak = False
				mblnMusicBreakFinish = False
				mblnMusicSession = False
			End If
		End If
		
		' Overwrites the bindings of the twelve info, sentence and audio commands with the
		' defaults, replacing any bindings older files held for them.
		If vintVersion < 40042 Then
			'27.12.09
			Update_40042()
		End If
		
		' Derives the HAPI music flag from the training flag and the stored HAPI volume; with a
		' volume of 0 it is off even when training music is on.
		If vintVersion < 40045 Then
			mblnMusicHAPI = (mblnMusicTrain And (mintMusicVolumeHAPI > 0))
		End If
	End Sub
	Private Sub Update_40042()
		'27.12.09
		Dim keyInfoQ, keyInfoA, keySentQ, keySentA As Windows.Forms.Keys
		
		' Ctrl plus a key gives command set 1, and Shift+Ctrl plus the same key gives set 2. The
		' eight info and sentence commands thus share four keys, and the four audio commands share
		' two.
		keyInfoQ = Windows.Forms.Keys.D1
		keyInfoA = Windows.Forms.Keys.D2
		keySentQ = Windows.Forms.Keys.Q
		keySentA = Windows.Forms.Keys.W
		
		Dim keyAudioQ, keyAudioA As Windows.Forms.Keys
		keyAudioQ = Windows.Forms.Keys.A
		keyAudioA = Windows.Forms.Keys.S
		
		SetKey(menuKey.AddInfoQ1, keyInfoQ, mshoKEY_CTRL)
		SetKey(menuKey.AddInfoA1, keyInfoA, mshoKEY_CTRL)
		SetKey(menuKey.AddSentQ1, keySentQ, mshoKEY_CTRL)
		SetKey(menuKey.AddSentA1, keySentA, mshoKEY_CTRL)
		
		SetKey(menuKey.AddInfoQ2, keyInfoQ, mshoKEY_SHIFT_CTRL)
		SetKey(menuKey.AddInfoA2, keyInfoA, mshoKEY_SHIFT_CTRL)
		SetKey(menuKey.AddSentQ2, keySentQ, mshoKEY_SHIFT_CTRL)
		SetKey(menuKey.AddSentA2, keySentA, mshoKEY_SHIFT_CTRL)
		
		SetKey(menuKey.AudioQ1, keyAudioQ, mshoKEY_CTRL)
		SetKey(menuKey.AudioA1, keyAudioA, mshoKEY_CTRL)
		
		SetKey(menuKey.AudioQ2, keyAudioQ, mshoKEY_SHIFT_CTRL)
		SetKey(menuKey.AudioA2, keyAudioA, mshoKEY_SHIFT_CTRL)
	End Sub
	
	'aling code from form code <-> integer
	'KEEP IN SYNC WITH CONTROLS ON TOP / BUTTONS ON BOTTOM / TEXT TOP LEFT
	Friend Shared Function AlignX(ByVal vshoOpIAlign As Short) As Short
		' Reads vshoOpIAlign as a 3x3 grid index in row order and returns a code for its column:
		' column 0 gives 0, column 1 gives 2 and column 2 gives 1. Example: 5 is row 1, column 2,
		' so AlignX returns 1. Values outside 0 to 8 give 0.
		Select Case vshoOpIAlign
			Case 0, 3, 6
				AlignX = 0
			Case 1, 4, 7
				AlignX = 2
			Case 2, 5, 8
				AlignX = 1
			Case Else
				AlignX = 0
		End Select
	End Function
	Friend Shared Function AlignY(ByVal vshoOpIAlign As Short) As Short
		' Same grid coded by row: row 0 gives 0, row 1 gives 2 and row 2 gives 1, so 5 gives 2.
		' Values outside 0 to 8 give 0; the coding of the middle and last positions must match
		' AlignX.
		Select Case vshoOpIAlign
			Case 0, 1, 2
				AlignY = 0
			Case 3, 4, 5
				AlignY = 2
			Case 6, 7, 8
				AlignY = 1
			Case Else
				AlignY = 0
		End Select
	End Function
	
	'key
	Friend Function Key(ByVal e As System.Windows.Forms.KeyEventArgs) As menuKey
		' Returns the lowest-numbered command whose key code and modifier bits both equal the
		' event's, so when two commands share a binding the higher one is never returned. Returns
		' menuKey.None when nothing matches.
		Dim intIT As Integer
		'ref 67 in frmOptions
		Key = menuKey.None
		For intIT = 1 To mintN_KEY
			If KeyMatch(e, intIT) Then Key = CType(intIT, menuKey)
			If Key <> menuKey.None Then Exit For
		Next intIT
	End Function
	Friend Function KeyMatch(ByVal e As System.Windows.Forms.KeyEventArgs, ByVal veintKey As menuKey) As Boolean
		' Entry point by command; converts the enum to its number for the Integer overload.
		Return KeyMatch(e, CInt(veintKey))
	End Function
	Private Function KeyMatch(ByVal e As System.Windows.Forms.KeyEventArgs, ByVal vintKey As Integer) As Boolean
		' Unbound commands hold -1 here and fail this test for every event.
		If CShort(e.KeyCode) <> mshoKey(vintKey) Then Return False
		' KeyData holds the key code in the low 16 bits and Shift, Control and Alt as &H10000,
		' &H20000 and &H40000, so integer division by 65536 leaves just the modifier sum. Example:
		' Ctrl+R is 82 + 131072 = 131154, and 131154 \ 65536 = 2, which matches mshoKEY_CTRL. The
		' match is exact, so Shift+Ctrl+R (3) does not trigger a Ctrl+R binding.
		If CShort(e.KeyData \ 65536) <> mshoKeyShift(vintKey) Then Return False
		Return True
	End Function
	''' <summary>
	''' Stores one binding by command number. The modifier defaults to 0, so a call without it binds
	''' the bare key, and KeyMatch then rejects that key whenever a modifier is held.
	''' </summary>
	Private Sub SetKey(ByVal veintKey As menuKey, ByVal veintK As Windows.Forms.Keys, Optional ByVal vshoShift As Short = 0)
		'ref 45 in frmOptionsMenu
		mshoKey(veintKey) = CShort(veintK)
		mshoKeyShift(veintKey) = vshoShift
	End Sub
	
	'key to text
	Friend Sub KeyToMenu(ByVal veintKey As menuKey, ByVal vmmuMenu As ToolStripMenuItem)
		' Without a menu item there is nothing to label.
		If vmmuMenu Is Nothing Then Exit Sub
		
		Dim intKey As Integer
		Dim k As Windows.Forms.Keys
		intKey = veintKey
		Dim strHK As New System.Text.StringBuilder
		' Modifier names are appended in the fixed order Shift, Ctrl, Alt, each preceded by a plus
		' once text exists, whatever order the keys are pressed in.
		If (mshoKeyShift(intKey) And mshoKEY_SHIFT) <> 0 Then
			If strHK.Length > 0 Then strHK.Append("+")
			strHK.Append(Ty("Umschalt{{taste}}§09744§"))
		End If
		If (mshoKeyShift(intKey) And mshoKEY_CTRL) <> 0 Then
			If strHK.Length > 0 Then strHK.Append("+")
			strHK.Append(Ty("Strg§09745§"))
		End If
		If (mshoKeyShift(intKey) And mshoKEY_ALT) <> 0 Then
			If strHK.Length > 0 Then strHK.Append("+")
			strHK.Append(Ty("Alt§09746§"))
		End If
		' Separates the modifier part from the key name; with no modifiers, the text is the key
		' name alone.
		If strHK.Length > 0 Then strHK.Append("+")
		Dim strK As String = ""
		k = CType(mshoKey(intKey), Windows.Forms.Keys)
		
		' Arrow keys become arrow glyphs, top-row digits become the digit, and any other key uses
		' its Keys enum name, such as Q for Keys.Q.
		Select Case k
			Case System.Windows.Forms.Keys.Down
				strK = "↓"
			Case System.Windows.Forms.Keys.Up
				strK = "↑"
			Case System.Windows.Forms.Keys.Left
				strK = "←"
			Case System.Windows.Forms.Keys.Right
				strK = "→"
			Case System.Windows.Forms.Keys.D0, System.Windows.Forms.Keys.D1, System.Windows.Forms.Keys.D2, System.Windows.Forms.Keys.D3, System.Windows.Forms.Keys.D4, System.Windows.Forms.Keys.D5, System.Windows.Forms.Keys.D6, System.Windows.Forms.Keys.D7, System.Windows.Forms.Keys.D8, System.Windows.Forms.Keys.D9
				' Keys.D0 to D9 have the codes 48 to 57, so subtracting 48 gives the digit;
				' Keys.D1 (49) yields 1.
				strK = modCommonVar.DataStr(CInt(k) - 48)
			Case Else
				strK = k.ToString
		End Select
		strHK.Append(strK)
		' ShortcutKeyDisplayString only sets the text shown beside the item; it does not make the
		' menu item respond to the key.
		vmmuMenu.ShortcutKeyDisplayString = strHK.ToString
	End Sub
	
	'music
	Friend ReadOnly Property MusicVolumeHAPI() As Integer
		Get
			' The stored volume is reported only while HAPI music is enabled; otherwise callers
			' see 0.
			If mblnMusicHAPI Then
				Return mintMusicVolumeHAPI
			Else
				Return 0
			End If
		End Get
	End Property
End Class
