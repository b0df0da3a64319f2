' Copies every option value held in its own named field into a set of slot-indexed arrays: mbln
' for Boolean flags, msho, mint, mcol, msng and mdtm for numbers, colours and dates, and mstr for
' strings. Each value has a fixed slot number. Field arrays are spread over runs of slots that
' start at a fixed base. The method only writes to the arrays and never resizes or clears them, so
' any slot it does not assign keeps whatever it held before. Option Strict Off allows the implicit
' type conversions used in some of these assignments.
Option Strict Off
Option Explicit On

Partial Friend Class clsWinOpt
	Inherits clsOpt
	
	''' <summary>
	''' Overrides the base class step. Every target array must already be sized to cover the highest
	''' slot written here, or the first out-of-range assignment raises IndexOutOfRangeException:
	''' mbln(334), msho(219), mint(68), mcol(1), msng(38), mdtm(5) and mstr(127). Each field array
	''' read by a Length-bounded loop must also be non-Nothing, because reading Length on Nothing
	''' throws NullReferenceException.
	''' </summary>
	Protected Overrides Sub WriteToArrays()


		' Slot numbers are fixed per option, and no fixed assignment below writes mbln(3). Values
		' are placed by index, not by order of writing, so a value must keep its slot number for
		' the array contents to stay consistent.
		mbln(1) = mblnMdiFullScreen
		mbln(2) = mblnMdiStatusShow
		mbln(4) = mblnAccoOverwrite
		mbln(5) = mblnConv1Private
		mbln(6) = mblnConv1Results
		mbln(7) = mblnConv1ShowOptions
		Dim intIndex As Integer
		' Fills slots 8 through 8 + Length - 1. The next fixed slot is 11, so up to three elements
		' fit. With four or more, the assignment to mbln(11) below would replace the element that
		' landed there. An empty array writes nothing, because For 0 To -1 never runs.
		For intIndex = 0 To mblnConv1SepAt.Length - 1
			mbln(8 + intIndex) = mblnConv1SepAt(intIndex)
		Next 
		mbln(11) = mblnConv1NoSepInBrack
		mbln(12) = mblnConv1User
		mbln(13) = mblnConv1LearnGiven
		mbln(14) = mblnConv1LearnOwn
		mbln(15) = mblnConv1Printer
		' Starts at 16, and the next run starts at 18, so at most two elements fit without the
		' later loop overwriting them.
		For intIndex = 0 To mblnConv1Folder.Length - 1
			mbln(16 + intIndex) = mblnConv1Folder(intIndex)
		Next 
		' Starts at 18, and the next write is at 25, so up to seven elements fit. A longer array
		' would have its tail overwritten by the pair loop that follows.
		For intIndex = 0 To mblnConv1FolderMove.Length - 1
			mbln(18 + intIndex) = mblnConv1FolderMove(intIndex)
		Next 
		' Reads exactly elements 0 and 1 of each array, so every one of these arrays needs at
		' least two elements. Each array takes two adjacent slots. For example, index 0 writes 25,
		' 27, …, 41 and index 1 writes 26, 28, …, 42, so mblnCrwdOptionsShow_OLD lands in 25–26
		' and mblnCrwdShowMistakes in 41–42.
		For intIndex = 0 To 1
			mbln(25 + intIndex) = mblnCrwdOptionsShow_OLD(intIndex)
			mbln(27 + intIndex) = mblnCrwdUseAll_OLD(intIndex)
			mbln(29 + intIndex) = mblnCrwdFillField_OLD(intIndex)
			mbln(31 + intIndex) = mblnCrwdCapitals_OLD(intIndex)
			mbln(33 + intIndex) = mblnCrwdReverse_OLD(intIndex)
			mbln(35 + intIndex) = mblnCrwdStyleSens_OLD(intIndex)
			mbln(37 + intIndex) = mblnCrwdAllowTwins_OLD(intIndex)
			mbln(39 + intIndex) = mblnCrwdCutComma_OLD(intIndex)
			mbln(41 + intIndex) = mblnCrwdShowMistakes(intIndex)
		Next 
		' The pair loop ends at slot 42. No fixed assignment writes slots 43 and 44.
		mbln(45) = mblnCrwdMaximum_OLD
		mbln(46) = mblnCrwdPortrait_OLD
		mbln(47) = mblnCrwdLandscape_OLD
		mbln(48) = mblnCrwdLine_OLD
		' No fixed assignment writes slots 49 through 54, so those keep their earlier contents.
		mbln(55) = mblnEditPlayBackRecording
		mbln(56) = mblnEditNoOverWriteCheck
		mbln(57) = mblnEditShowImmediately
		mbln(58) = mblnEditInsertFont
		mbln(59) = mblnEditCorrectSGreek
		mbln(60) = mblnEditCorrectSHebrew
		mbln(61) = mblnEditCompressSave
		mbln(62) = mblnEditApplyFilter
		mbln(63) = mblnEditEmpty
		mbln(64) = mblnEditWrd1
		mbln(65) = mblnEditVok2_OLD
		mbln(66) = mblnEditAdd1
		mbln(67) = mblnEditAdd2_OLD
		mbln(68) = mblnEditView1
		mbln(69) = mblnEditView2_OLD
		mbln(70) = mblnEditMed1
		mbln(71) = mblnEditMed2_OLD
		mbln(72) = mblnEditTab
		mbln(73) = mblnEditSearch
		mbln(74) = mblnEditAutoComma
		mbln(75) = mblnEditViewWithRigWro
		mbln(76) = mblnEditViewWithInf
		mbln(77) = mblnEditViewWithPuz
		mbln(78) = mblnEditViewWithMed
		mbln(79) = mblnEditViewRefreshPerm
		mbln(80) = mblnEditDelEmptyEntries
		' No fixed assignment writes slots 81 through 84.
		mbln(85) = mblnViewFiDbCols
		mbln(86) = mblnViewResultsValue
		mbln(87) = mblnViewResultsAge
		mbln(88) = mblnViewResultsBook
		mbln(90) = mblnDictOptions
		mbln(91) = mblnDictAbbrev
		mbln(92) = mblnDictCapitals
		mbln(93) = mblnDictShowEnterToVoc
		' Starts at 94, and mbln(96) is assigned next, so up to two elements fit without being
		' replaced.
		For intIndex = 0 To mblnDictMeanSent.Length - 1
			mbln(94 + intIndex) = mblnDictMeanSent(intIndex)
		Next 
		mbln(96) = mblnDictPhraseSingle
		mbln(97) = mblnDictNoTwins
		mbln(98) = mblnDictEnterAdd
		mbln(99) = mblnDictEnterMedRef
		' Slots 105–108 are assigned before 100–103. The order of these lines does not matter,
		' because every slot is distinct and nothing here reads the arrays back.
		mbln(105) = mblnDictEnterMedFile
		mbln(106) = mblnDictApprox
		mbln(107) = mblnDictMedSymbol
		mbln(108) = mblnDictTextSource
		mbln(100) = mblnEvalShowOptions
		mbln(101) = mblnEvalMisTimeCorrected
		mbln(102) = mblnEvalThisPrevCorrected
		mbln(103) = mblnEvalMisTimeCorrected2
		mbln(110) = mblnExDbNewFile
		mbln(111) = mblnExDbPrivate
		mbln(112) = mblnExDbvFile
		mbln(113) = mblnExDbNoDoubleCat
		mbln(114) = mblnExDbNoDoubleVoc
		mbln(115) = mblnExDbExportFiTab
		mbln(120) = mblnFInfPrivate
		mbln(125) = mblnFiltFilterCount
		mbln(126) = mblnFiltStatsLeft
		mbln(127) = mblnFiltValFromLearned
		mbln(128) = mblnFiltChapUnderline
		mbln(129) = mblnFiltShowId
		mbln(135) = mblnBlockAutoHints
		mbln(140) = mblnIWebNewsAuto
		mbln(141) = mblnIWebFilterNew
		mbln(142) = mblnIWebFilterDate
		mbln(143) = mblnIWebPrivate
		mbln(144) = mblnIWebSubmitAllow
		mbln(145) = mblnIWebSubmitAllowAsked
		mbln(150) = mblnUInfWeekly
		mbln(160) = mblnMediAudioShowOpt_OLD
		mbln(161) = mblnMediShowXAxis
		mbln(162) = mblnMediPlayBackRecording
		mbln(163) = mblnMediSoundFromFil
		mbln(164) = mblnMediBold
		mbln(165) = mblnMediItalic
		mbln(166) = mblnMediUnderline
		mbln(167) = mblnMediStrikeThru
		mbln(168) = mblnMediBullet
		mbln(175) = mblnOptHighlight
		mbln(180) = mblnPrCiOneByOne
		mbln(181) = mblnConv2VocPrivateVF
		mbln(182) = mblnConv2PublicVF
		mbln(183) = mblnConv2PublicMedia
		mbln(184) = mblnConv2PublicData
		mbln(185) = mblnConv2PrivateVF
		mbln(186) = mblnConv2PrivateMedia
		mbln(187) = mblnConv2PrivateTraining
		mbln(188) = mblnConv2PrivateData
		mbln(189) = mblnConv2PrivateText
		mbln(190) = mblnTuStTodayPlanKeep
		mbln(191) = mblnTuUnIncludeNewVocs
		mbln(192) = mblnTuUnSetLearnSys
		mbln(193) = mblnTuUnFillWithLearnedVocs
		mbln(194) = mblnTuUnShowStatus
		mbln(195) = mblnTuUnShowPlanDif
		mbln(196) = mblnTuUnShowRemainingDays
		mbln(197) = mblnTuUnShowRemarks
		mbln(198) = mblnTuUnShowBlinkingNames
		mbln(199) = mblnEditViewWithIPA
		mbln(200) = mblnUpLoShowHistory
		mbln(201) = mblnSmAIShowMP3Compression
		mbln(202) = mblnViewResultsTutBox
		mbln(203) = mblnViewResultsUnits
		mbln(204) = mblnViewResultsFirstLearned
		mbln(205) = mblnViewResultsLastLearned
		mbln(206) = mblnMediMoveMarkAfterRecord
		mbln(207) = mblnMediAutoStartRecording
		mbln(208) = mblnMediOscStyleLine_OLD
		mbln(209) = mblnMediShowDuration
		mbln(210) = mblnMediShowManual
		mbln(211) = mblnConv2RemoveOldAudPhoData
		mbln(212) = mblnConv2RemoveOldAudPhoVF
		mbln(213) = mblnTuUnGroupByTutBox
		mbln(214) = mblnTuUnGroupByChapters
		mbln(215) = mblnTuUnShowTutSys
		mbln(216) = mblnTuUnShowChapDir
		mbln(217) = mblnTuStThrowBackEndDate
		mbln(218) = mblnTuStThrowBackVocsPerDay
		mbln(219) = mblnTuStThrowBackLeitner
		mbln(220) = mblnEditAdjustPhrYPos
		mbln(221) = mblnEditTransferCatEntries
		mbln(222) = mblnColoShowRGB
		mbln(223) = mblnColoShowHSB
		mbln(224) = mblnColoIgnoreBlack
		mbln(225) = mblnColoSortByHue
		mbln(226) = mblnColoChangeIdenticalColors
		mbln(227) = mblnColoAutoExample
		mbln(228) = mblnAuCOUseCompressor
		mbln(229) = mblnAuCOUseNormalizer
		mbln(230) = mblnAuCuViewWavBitsInfo
		mbln(231) = mblnAuCuViewShortcuts
		mbln(232) = mblnAuCuViewPeak
		mbln(233) = mblnAuCuViewOscillation
		mbln(234) = mblnAuCuViewWavBitsOverview
		mbln(235) = mblnAuCISetFileDate
		mbln(236) = mblnMCEdAutoPlay
		mbln(237) = mblnMCEdAutoCheck
		mbln(238) = mblnAuLiWrdLinNormal
		mbln(239) = mblnAuLiWrdGap
		mbln(240) = mblnAuLiWrdLinForm
		mbln(241) = mblnAuLiWrdLinComment
		mbln(242) = mblnAuLiWrdAddInfo
		mbln(243) = mblnAuLiPhrLinNormal
		mbln(244) = mblnAuLiPhrGap
		mbln(245) = mblnAuLiPhrLinForm
		mbln(246) = mblnAuLiPhrLinComment
		mbln(247) = mblnAuLiPhrAddInfo
		mbln(248) = mblnAuLiSeparateWrdAndPhr
		mbln(249) = mblnAuLiSeparateMaleAndFemale
		mbln(250) = mblnAuLiUseAudioLists
		mbln(251) = mblnAuLiUseAudioPCM
		mbln(252) = mblnAuMaPublic
		mbln(253) = mblnAuPrLandscape
		mbln(254) = mblnAuPrDrawMarks
		mbln(255) = mblnConv3VocPrivateVF
		mbln(256) = mblnConv3InstalledVF
		mbln(257) = mblnConv3InstalledMedia
		mbln(258) = mblnConv3InstalledData
		mbln(259) = mblnConv3PublicVF
		mbln(260) = mblnConv3PublicMedia
		mbln(261) = mblnConv3PublicData
		mbln(262) = mblnConv3PrivateVF
		mbln(263) = mblnConv3PrivateMedia
		mbln(264) = mblnConv3PrivateData
		mbln(265) = mblnConv3PrivateTraining
		mbln(266) = mblnMCCoWrdLinNormal
		mbln(267) = mblnMCCoWrdGap
		mbln(268) = mblnMCCoWrdLinForm
		mbln(269) = mblnMCCoWrdLinComment
		mbln(270) = mblnMCCoWrdAddInfo
		mbln(271) = mblnMCCoPhrLinNormal
		mbln(272) = mblnMCCoPhrGap
		mbln(273) = mblnMCCoPhrLinForm
		mbln(274) = mblnMCCoPhrLinComment
		mbln(275) = mblnMCCoPhrAddInfo
		mbln(276) = mblnMCCoSeparateWrdAndPhr
		mbln(277) = mblnMCCoUseRigForEndings
		mbln(278) = mblnMCCoIgnoreIdentical
		mbln(279) = mblnMCCoIgnoreSimilar
		mbln(280) = mblnMCCoIgnore
		mbln(281) = mblnMCCoDestFileNew
		mbln(282) = mblnMCCoVFNewSuffix
		mbln(283) = mblnMCCoConvertAudio
		mbln(284) = mblnMCCoAudioCut
		mbln(285) = mblnMCCoAudioNormalize
		mbln(286) = mblnMCCoAudioCompress
		mbln(287) = mblnMCCoSourceMedCollFilter
		mbln(288) = mblnMCCoFilterTextMin
		mbln(289) = mblnMCCoFilterTextMax
		mbln(290) = mblnMCCoFilterDateMin
		mbln(291) = mblnMCCoFilterDateMax
		mbln(292) = mblnAuLiUseMedCollInstalled
		mbln(293) = mblnAuLiUseMedCollCommon
		mbln(294) = mblnAuLiUseMedCollPrivate
		mbln(295) = mblnAuLiUseDatabase
		mbln(296) = mblnAuDaSaveOldFolderFile
		mbln(297) = mblnMdiNewCont
		mbln(298) = mblnEditStudio
		mbln(299) = mblnEditPhr1
		mbln(300) = mblnEditShowSep
		mbln(301) = mblnConv4VocPrivateVF
		mbln(302) = mblnConv4InstalledVF
		mbln(303) = mblnConv4InstalledMedia
		mbln(304) = mblnConv4InstalledData
		mbln(305) = mblnConv4PublicVF
		mbln(306) = mblnConv4PublicMedia
		mbln(307) = mblnConv4PublicData
		mbln(308) = mblnConv4PrivateVF
		mbln(309) = mblnConv4PrivateMedia
		mbln(310) = mblnConv4PrivateData
		mbln(311) = mblnConv4PrivateTraining
		mbln(312) = mblnWiUpAutoClose
		mbln(313) = mblnConv5VocPrivateVF
		mbln(314) = mblnConv5InstalledVF
		mbln(315) = mblnConv5InstalledMedia
		mbln(316) = mblnConv5InstalledData
		mbln(317) = mblnConv5PublicVF
		mbln(318) = mblnConv5PublicMedia
		mbln(319) = mblnConv5PublicData
		mbln(320) = mblnConv5PrivateVF
		mbln(321) = mblnConv5PrivateMedia
		mbln(322) = mblnConv5PrivateData
		mbln(323) = mblnConv5PrivateTraining
		mbln(324) = mblnEditViewWithAutoTextRigPuz
		mbln(325) = mblnDictEnterPOS
		mbln(326) = mblnDictEnterEnglishTo
		mbln(327) = mblnDictEnterRomanceArticles
		mbln(328) = mblnDictEnterGermanArticles
		mbln(329) = mblnDictGuessGapsLang1
		mbln(330) = mblnDictGuessGapsLang2
		mbln(331) = mblnDictSepParForSemicolon
		mbln(332) = mblnDictSepParForComma
		mbln(333) = mblnMCEdNormalizeWAV
		mbln(334) = mblnMediPlayBackOld
		' The Short array starts here. With Option Strict Off, a value of a wider type is
		' converted to Short at run time, and a value outside −32768 to 32767 raises
		' OverflowException.
		msho(1) = meintUserLevel_OLD
		msho(5) = mshoConv1LearnHelp
		' Uses the same two-element pairing as the Boolean loop above. Index 0 writes 10, 12, …,
		' 20 and index 1 writes 11, 13, …, 21, so each Crwd array must have at least two elements.
		For intIndex = 0 To 1
			msho(10 + intIndex) = mshoCrwdType_OLD(intIndex)
			msho(12 + intIndex) = mshoCrwdFieldSizeX_OLD(intIndex)
			msho(14 + intIndex) = mshoCrwdFieldSizeY_OLD(intIndex)
			msho(16 + intIndex) = mshoCrwdTextPos(intIndex)
			msho(18 + intIndex) = mshoCrwdTextSize(intIndex)
			msho(20 + intIndex) = mshoCrwdFontSize(intIndex)
		Next 
		msho(25) = mshoCrwdContent_OLD
		msho(26) = mshoCrwdBlacks_OLD
		msho(27) = mshoCrwdNumFields_OLD
		msho(28) = mshoCrwdSearchLetters_OLD
		msho(29) = mshoCrwdSearchMarks_OLD
		msho(30) = mshoCrwdHatchLines_OLD
		msho(31) = mshoCrwdCols_OLD
		msho(32) = mshoCrwdSearchText_OLD
		msho(35) = mshoEditLayoutWrd
		msho(36) = mshoEditWrdLines
		msho(37) = mshoEditAddLines
		msho(38) = mshoEditTabLines
		msho(39) = mshoEditDbgFontSize
		' These three runs start at 40, 42 and 44, and msho(46) is fixed. Each array therefore has
		' room for two elements before the next run or fixed slot overwrites its tail.
		For intIndex = 0 To mshoDictGroup.Length - 1
			msho(40 + intIndex) = mshoDictGroup(intIndex)
		Next 
		For intIndex = 0 To mshoDictMaxGroup.Length - 1
			msho(42 + intIndex) = mshoDictMaxGroup(intIndex)
		Next 
		For intIndex = 0 To mshoDictMaxSum.Length - 1
			msho(44 + intIndex) = mshoDictMaxSum(intIndex)
		Next 
		msho(46) = mshoDictRtfFontSize
		msho(47) = mshoDictMedPlay
		' Starts at 50, and the next run starts at 71, so up to 21 elements fit. For example, a
		' 21-element array fills 50 through 70 exactly.
		For intIndex = 0 To mshoEvalMisTime.Length - 1
			msho(50 + intIndex) = mshoEvalMisTime(intIndex)
		Next 
		' Starts at 71, and the next run starts at 92, so again up to 21 elements fit.
		For intIndex = 0 To mshoEvalThisPrev.Length - 1
			msho(71 + intIndex) = mshoEvalThisPrev(intIndex)
		Next 
		' Starts at 92, and the next fixed write is msho(120), so up to 28 elements fit.
		For intIndex = 0 To mshoEvalWeight.Length - 1
			msho(92 + intIndex) = mshoEvalWeight(intIndex)
		Next 
		msho(120) = mshoExDbStyle
		msho(121) = mshoExDbCat
		msho(130) = mshoFiltFilterTab
		' CShort throws OverflowException when a value falls outside the Short range. The run
		' starts at 131 and the next fixed slot is 136, so up to five elements fit.
		For intIndex = 0 To meintFiltStatColType_OLD.Length - 1
			msho(131 + intIndex) = CShort(meintFiltStatColType_OLD(intIndex))
		Next 
		msho(136) = mshoFiltColorScale
		msho(137) = mshoFiltFurtherFilter_OLD
		msho(138) = mshoFiltDirStyleSizeAdd
		msho(145) = mshoHallHallOfFame
		' Starts at 150, and msho(155) follows, so up to five elements fit.
		For intIndex = 0 To mshoIWebSortWeb.Length - 1
			msho(150 + intIndex) = mshoIWebSortWeb(intIndex)
		Next 
		msho(155) = mshoUInfStatistic
		msho(156) = mshoUInfYAxis
		msho(157) = mshoUInfGraphType
		msho(158) = mshoUInfPeriod
		' Starts at 165, and the next fixed write is msho(176), so up to eleven elements fit.
		For intIndex = 0 To mshoMediRepCopyRef.Length - 1
			msho(165 + intIndex) = mshoMediRepCopyRef(intIndex)
		Next 
		msho(176) = mshoMediPattern
		msho(177) = mshoMediOscStyle
		msho(178) = mshoMediStyle
		msho(179) = mshoMediAlign
		msho(185) = mshoMemoPref
		msho(186) = mshoMemoBlocks
		msho(187) = mshoMemoOrder
		msho(188) = mshoMemoTextHeightPerc
		msho(189) = mshoMemoCardStyle
		msho(195) = mshoTuStVocsPerDayInd
		msho(196) = mshoTuStVocsPerDay
		msho(197) = mshoTuStAcceptInd
		msho(198) = mshoTuStAccept
		msho(199) = mshoTuStRefuseMin
		msho(200) = mshoTuStRefuseMax
		msho(201) = mshoTuStSys
		msho(202) = mshoTuStCboTutPic
		msho(203) = mshoTuStLstTutPic
		msho(210) = mshoOptHapiLangEdit
		' This run uses slots 211 onward, separate from the older run at 131. Since msho(218)
		' follows, up to seven elements fit, and each value passes through CShort with the same
		' overflow rule.
		For intIndex = 0 To meintFiltStatColType.Length - 1
			msho(211 + intIndex) = CShort(meintFiltStatColType(intIndex))
		Next 
		msho(218) = mshoEditPhrLines
		msho(219) = mshoEditLayoutPhr
		' The Integer array starts here. Slots 1 and 2 are single values, and a run follows at 3.
		mint(1) = mintFiltLimit
		mint(2) = mintMediColor_OLD
		' Starts at 3, and mint(8) follows, so up to five elements fit.
		For intIndex = 0 To mintMedSFrmPos.Length - 1
			mint(3 + intIndex) = mintMedSFrmPos(intIndex)
		Next 
		mint(8) = mintUserLevelHintShown
		mint(9) = mintConv2PublicMediaAction
		mint(10) = mintConv2PrivateMediaAction
		mint(11) = mintTuUnChapDirOpen
		mint(12) = mintTuUnSuggestTutUnitSize
		mint(13) = mintFiltFurtherFilter
		mint(14) = mintSmAuFileNum
		mint(15) = mintMediRecordEnd
		mint(16) = mintMediRecordCut
		mint(17) = mintMediRecordNormalize
		mint(18) = mintMediRecordingFormat
		' CInt converts this value explicitly, while the neighbouring lines assign Integer fields
		' directly.
		mint(19) = CInt(meintTuMoModel)
		mint(20) = mintAuCOCompIntervalMin_ms
		mint(21) = mintAuCOCompIntervalMax_ms
		mint(22) = mintAuCuGateOpenWidth_ms
		mint(23) = mintAuCuGateOpenBegin_ms
		mint(24) = mintAuCuGateOpenEnd_ms
		mint(25) = mintAuCuGateCloseWidth_ms
		mint(26) = mintAuCuGateCloseBegin_ms
		mint(27) = mintAuCuGateCloseEnd_ms
		mint(28) = mintMCEdSort_1
		mint(29) = mintMCEdSort_2
		mint(30) = mintMCEdSort_3
		mint(31) = mintMCEdFilterStatus
		mint(32) = mintMCEdFilterBookmark
		mint(33) = mintAuLiWrdsPerList
		mint(34) = mintAuLiPhrsPerList
		mint(35) = mintAuMaFilter
		mint(36) = mintAuPrNColumns
		mint(37) = mintConv3InstalledMediaAction
		mint(38) = mintConv3PublicMediaAction
		mint(39) = mintConv3PrivateMediaAction
		mint(40) = mintMCCoMedType
		mint(41) = mintMCCoSource
		mint(42) = mintMCCoVersion
		mint(43) = mintMCCoProductType
		mint(44) = mintMCCoProduct
		mint(45) = mintMCCoConvertAudioFormat
		mint(46) = mintMCCoFilter
		mint(47) = mintMCEdMedType
		mint(48) = mintMCCoFilterText
		mint(49) = mintMCCoFilterTested
		mint(50) = mintMCCoFilterDeleted
		mint(51) = mintMCCoFilterBookmark
		mint(52) = mintMCCoDestEntrySetDate
		mint(53) = mintMCCoDestEntrySetTested
		mint(54) = mintMCCoDestEntrySetDeleted
		mint(55) = mintMCCoDestEntrySetBookmark
		mint(56) = mintMCCoDestFileNewLocation
		mint(57) = mintConv4InstalledMediaAction
		mint(58) = mintConv4PublicMediaAction
		mint(59) = mintConv4PrivateMediaAction
		mint(60) = mintSmMoFileNum
		mint(61) = mintConv5InstalledMediaAction
		mint(62) = mintConv5PublicMediaAction
		mint(63) = mintConv5PrivateMediaAction
		mint(64) = mintDictFocusAfterSearch
		mint(65) = mintDictEnterConjPatterns
		mint(66) = mintDictEnterGrammarHints
		mint(67) = mintDictEnterForms
		mint(68) = mintEditPasteImageName
		' The colour array holds a single value, in slot 1.
		mcol(1) = mcolMediColor
		' The Single array starts here. Slot 9 and slots 14 through 19 receive no assignment.
		msng(1) = msngCrwdWidth_OLD
		msng(2) = msngCrwdHeight_OLD
		msng(3) = msngCrwdFontSize_OLD
		msng(4) = msngCrwdRowDist_OLD
		msng(5) = msngCrwdBrdLeft_OLD
		msng(6) = msngCrwdBrdRight_OLD
		msng(7) = msngCrwdBrdUp_OLD
		msng(8) = msngCrwdBrdDown_OLD
		msng(10) = msngEditDisplaySizeFac
		msng(11) = msngEditRtfHeightFac
		msng(12) = msngEditExpMin
		msng(13) = msngEditExpMax
		' Slot 21 is written before slot 20. Only the index decides where a value lands, so this
		' order has no effect.
		msng(21) = msngIWebNewsDate_OLD
		msng(20) = msngIWebDate_OLD
		msng(25) = msngMediSize
		msng(26) = msngMediRecordNoise_OLD
		msng(27) = msngAuCOCompThreshold
		msng(28) = msngAuCOCompRatio
		msng(29) = msngAuCONormNewRMS
		msng(30) = msngAuCONormLimitTolerance
		msng(31) = msngAuCONormLimitMin
		msng(32) = msngAuCuGateOpenHeight
		msng(33) = msngAuCuGateCloseHeight
		msng(34) = msngAuPrFontSizeTitle
		msng(35) = msngAuPrFontSizeText
		msng(36) = msngAuPrParAddText
		msng(37) = msngMediNoise
		msng(38) = msngMediGateCloseWidth
		' The date values occupy five consecutive slots, 1 through 5.
		mdtm(1) = mdtmIWebNewsDate
		mdtm(2) = mdtmIWebDate
		mdtm(3) = mdtmMCCoFilterDateMin
		mdtm(4) = mdtmMCCoFilterDateMax
		mdtm(5) = mdtmMediNoiseRecorded
		' The String array starts here. Slots 3 and 4 receive no assignment.
		mstr(1) = mstrConv1DirMain
		mstr(2) = mstrConv1DirVoc
		mstr(5) = mstrCrwdBorderSolid_OLD
		mstr(6) = mstrCrwdBorderSoft_OLD
		mstr(7) = mstrCrwdHatch_OLD
		mstr(8) = mstrDictFileSort
		mstr(9) = mstrDictFileSelect
		mstr(10) = mstrFInfTrainType
		mstr(11) = mstrFInfTrainCont
		' Starts at 12, and mstr(23) is the next fixed write, so up to eleven elements fit.
		For intIndex = 0 To mstrFInfMedFolder.Length - 1
			mstr(12 + intIndex) = mstrFInfMedFolder(intIndex)
		Next 
		mstr(23) = mstrFInfCategory
		mstr(25) = mstrHintSeen
		mstr(26) = mstrHintAuto
		mstr(30) = mstrIWebGroup
		mstr(33) = mstrMediWavFindLang
		' Starts at 35, and mstr(40) follows, so up to five elements fit.
		For intIndex = 0 To mstrMemoWmfChoice.Length - 1
			mstr(35 + intIndex) = mstrMemoWmfChoice(intIndex)
		Next 
		mstr(40) = mstrOptsMusicImportPath
		mstr(42) = mstrPrCaStandardFile
		mstr(44) = mstrPrLiStandardFile
		mstr(45) = mstrTextImportPath
		mstr(46) = mstrTextExportPath
		mstr(47) = mstrTextImportStandardFile
		mstr(48) = mstrTextExportStandardFile
		mstr(50) = mstrTuStPicImportPath
		mstr(55) = mstrAccoLocalGroup
		mstr(56) = mstrAccoRemoteGroup
		mstr(57) = mstrAccoRemotePath
		mstr(58) = mstrDictFolderFont
		mstr(59) = mstrConv2DirMain
		mstr(60) = mstrConv2DirVoc
		mstr(61) = mstrConv2Accounts
		mstr(62) = mstrSmAuPathMP3
		mstr(63) = mstrSmAuPathWAV
		mstr(64) = mstrSmAuPathTXT
		mstr(65) = mstrSmartAudioStandardFile
		mstr(66) = mstrCompileMediaStandardFile
		mstr(67) = mstrExDbStandardFile
		mstr(68) = mstrPrintCrossStandardFile
		mstr(69) = mstrPrintSearchStandardFile
		mstr(70) = mstrColoCategory
		mstr(71) = mstrColoTransferFile
		mstr(72) = mstrAuCIDestFile
		mstr(73) = mstrAuCIArtist
		mstr(74) = mstrAuCIComment
		mstr(75) = mstrAuCICopyright
		mstr(76) = mstrAuCISoftware
		mstr(77) = mstrAuCIDateTime
		mstr(78) = mstrMCEdMediaColls
		mstr(79) = mstrAuLiLang
		mstr(80) = mstrAuLiVFile
		' Slot 84 is written before 81 through 83, which has no effect because each slot is
		' distinct. Slots 79 through 127 are then all assigned by fixed lines.
		mstr(84) = mstrAuMaLang
		mstr(81) = mstrConv3DirMain
		mstr(82) = mstrConv3DirVoc
		mstr(83) = mstrConv3Accounts
		mstr(85) = mstrMCCoLang
		mstr(86) = mstrMCCoSourceVF
		mstr(87) = mstrImportExcelPath
		mstr(88) = mstrMCCoMedPath
		mstr(89) = mstrMCCoSourceMedColl
		mstr(90) = mstrMCCoIgnore
		mstr(91) = mstrMCCoDestFileNew
		mstr(92) = mstrMCCoDestFileAppend
		mstr(93) = mstrMCCoVFNewSuffix
		mstr(94) = mstrMCCoServerPath
		mstr(95) = mstrMCEdLang
		mstr(96) = mstrMCCoFilterTextMin
		mstr(97) = mstrMCCoFilterTextMax
		mstr(98) = mstrAuLiDatabasePath_OLD
		mstr(99) = mstrAuDaYear
		mstr(100) = mstrAuDaSpeaker
		mstr(101) = mstrAuDaSex
		mstr(102) = mstrAuDaCopyright
		mstr(103) = mstrAuDaAdd1
		mstr(104) = mstrAuDaAdd2
		mstr(105) = mstrAuDaAdd3
		mstr(106) = mstrAuDaDestPath_OLD
		mstr(107) = mstrAuMaServerPath
		mstr(108) = mstrTablStandardFile
		mstr(109) = mstrExSwStandardFile
		mstr(110) = mstrImportXMLPath
		mstr(111) = mstrExportXMLPath
		mstr(112) = mstrConv4DirMain
		mstr(113) = mstrConv4DirVoc
		mstr(114) = mstrConv4Accounts
		mstr(115) = mstrSmMoPathPIC
		mstr(116) = mstrSmartMobileStandardFile
		mstr(117) = mstrIWebFolderSelection
		mstr(118) = mstrWiUpWikiForNewFiles
		mstr(119) = mstrPrintDocResultsStandardFile
		mstr(120) = mstrAuDaISOLang
		mstr(121) = mstrConv5DirMain
		mstr(122) = mstrConv5DirVoc
		mstr(123) = mstrConv5Accounts
		mstr(124) = mstrMediMicrophone
		mstr(125) = mstrImportPremiumPath
		mstr(126) = mstrSmAuPathLRC
		' The last and highest String slot, so mstr must allow index 127.
		mstr(127) = mstrSmMoPathVID
	End Sub
End Class
