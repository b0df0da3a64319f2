''' <summary>
''' Keeps one user's settings for a file opened as clsVF: editor, search, filter, column-set,
''' media-marking, twin-search, print-card and tutor values, stored in the numbered mbln, msho,
''' mint, msng and mstr slots of the clsOpt base. ReadFromArrays and WriteToArrays map each field to
''' a fixed slot index in both directions, so the two must stay in step. Load (current format) and
''' LoadVT2 (older format) fill the slots through the base, apply the SetPrefs_N defaults for
''' settings the file is too old to hold, and rebuild the unit-option objects from their strings.
''' Save turns those objects back into strings before the base writes, and SetPrefs builds defaults
''' from clsAct, clsVF and clsWinOpt when nothing loads. SetToFrm and GetFromFrm copy values to and
''' from the dialogs and controls.
''' </summary>
Friend Class clsVFUserOpt
  Inherits clsOpt

  ''' <summary>
  ''' Combined form-and-tab choice as kept in slot msho(1). ReadFromArrays splits it into
  ''' meintSelectionForm and meintSelectionTab_Frame, and WriteToArrays joins them back, so these
  ''' four values and their order belong to the stored format.
  ''' </summary>
  Friend Enum menuFilterMode_OLD As Short
    FilterChapDir
    FilterCrit
    TutChapDir
    TutCrit
  End Enum
  Friend Enum menuSelectionForm
    Filter
    Tut
  End Enum
  ''' <summary>
  ''' Tab chosen inside a selection panel, kept separately for each of the four clients that the
  ''' Item property tells apart.
  ''' </summary>
  Friend Enum menuSelectionTab
    ChapDir
    Crit
  End Enum

  ''' <summary>
  ''' GetFromFrm(frmDBTwins) puts this delimiter before and after every extra field caption in
  ''' mstrTwinFields, so SetToFrm can test membership by searching for "/caption/" and one caption
  ''' cannot match inside another.
  ''' </summary>
  Private Const mstrTWIN_FIELDS_SEP As String = "/"

  ''' <summary>
  ''' Set True by a successful Load, by LoadVT2, and by the Load sub even when defaults were used.
  ''' Clear resets it, and Save refuses to write while it is False.
  ''' </summary>
  Friend mblnActive As Boolean

  Friend mblnAdaptColWidth As Boolean
  Friend mblnApplyFilter As Boolean
  Friend mblnApplyChange As Boolean
  Friend mblnTutActive As Boolean
  Friend mblnEditApplyFilter As Boolean
  Friend mblnEditEmpty As Boolean
  Friend mblnEditWrd1 As Boolean
  Friend mblnEditVok2_OLD As Boolean
  Friend mblnEditPhr1 As Boolean
  Friend mblnEditAdd1 As Boolean
  Friend mblnEditAdd2_OLD As Boolean
  Friend mblnEditView1 As Boolean
  Friend mblnEditView2_OLD As Boolean
  Friend mblnEditMed1 As Boolean
  Friend mblnEditMed2_OLD As Boolean
  Friend mblnEditStudio As Boolean
  Friend mblnEditTab As Boolean
  Friend mblnEditSearch As Boolean
  Friend mblnEditAutoComma As Boolean
  Friend mblnEditShowSep As Boolean
  Friend mblnFiltShowFilter As Boolean
  Friend mblnFiltShowChapter As Boolean
  Friend mblnEditSearchCase As Boolean
  Friend mblnEditSearchFullWord As Boolean
  Friend mblnEditSearchWrd As Boolean
  Friend mblnEditSearchPhr As Boolean
  Friend mblnEditSearchAdd As Boolean
  Friend mblnEditSearchMed As Boolean
  Friend mblnEditSearchLang_1 As Boolean
  Friend mblnEditSearchLang_2 As Boolean
  Friend mblnEditSearchTab As Boolean
  ''' <summary>
  ''' Used only while reading. The value written back to msho(1) is rebuilt from the form and frame
  ''' tab, not from this field.
  ''' </summary>
  Private meshoFilterMode_OLD As menuFilterMode_OLD
  Private meintSelectionForm As menuSelectionForm
  Private meintSelectionTab_Frame As menuSelectionTab
  Private meintSelectionTab_OutputFrame As menuSelectionTab
  Private meintSelectionTab_DBEdit As menuSelectionTab
  Private meintSelectionTab_TutStart As menuSelectionTab
  Friend meintCurTrainType As modMain.genuTT
  ''' <summary>
  ''' Two-element arrays. ReadFromArrays and WriteToArrays derive slot positions from their Length,
  ''' so mshoPrevPage uses msho(12) and msho(13), and mshoPrevZoom uses msho(14) and msho(15).
  ''' </summary>
  Friend mshoPrevPage(1) As Short
  Friend mshoPrevZoom(1) As Short
  Friend mshoPrevZoomCrossField As Short
  Friend mshoPrevZoomCrossQuestions As Short
  Friend mshoPrevFrontBack As Short
  Friend mshoEditWrdLines As Short
  Friend mshoEditPhrLines As Short
  Friend mshoEditAddLines As Short
  Friend mshoEditTabLines As Short
  Friend mshoFiltVal As Short
  Friend mshoFiltAge As Short
  Friend mshoFiltUnitCount As Short
  Friend mshoFiltValFrom As Short
  Friend mshoFiltValTo As Short
  Friend mshoFiltAgeFrom As Short
  Friend mshoFiltAgeTo As Short
  Friend mshoFiltUnitCountFrom As Short
  Friend mshoFiltUnitCountTo As Short
  Friend mshoFiltLimitCrit As Short
  Friend mshoPrevZoomDocResults As Short 'v4.00.012
  Friend mintSessionOfLastTutRemark As Integer
  Friend mintFiltered As Integer
  Friend mintEditLastVocId As Integer
  Friend mintFiltLimit As Integer
  Friend mintNVoc As Integer
  Friend mintEditSearchFont As Integer
  Friend mintEditSearchDirec As Integer
  Friend mintPrintCardHeaderNum As Integer 'v4.00.011
  Friend msngEditDisplaySizeFac As Single
  Friend msngEditRtfHeightFac As Single
  Friend mstrFolder As String
  Friend mstrPath As String
  Friend mstrFile As String
  ''' <summary>
  ''' Three entries, stored in mstr(4) to mstr(6); RefreshVFInfo fills only entries 1 and 2.
  ''' </summary>
  Friend mstrLang(2) As String
  Friend mstrColsKnown As String
  Friend mstrSetSort As String
  Friend mstrSetSortTut As String
  Friend mstrSetChapDir As String
  Friend mstrSetFilter As String
  Friend mstrSetChange As String
  Friend mstrSetEditVoc As String
  Friend mstrSetEditAdd As String
  Friend mstrSetEditCat As String
  Friend mstrChapLevel As String
  Friend mstrChapOpen As String
  Friend mstrChapSelect As String
  Friend mstrChapVisib As String
  Friend mstrCrossPrintPref As String
  Friend mstrBoxVoc As String
  Friend mstrUnitOptCommon_TMP As String
  ''' <summary>
  ''' Serialized unit options that sit between the string slots and the mUnitOptSpecific objects.
  ''' Entry (i1, i2) lives in mstr(30 + 2*i1 - 1 + i2), so (1, 0) is mstr(31) and (20, 1) is
  ''' mstr(70). Row 0 is never used, and Save writes rows 11 to 20 as empty strings.
  ''' </summary>
  Private mstrUnitOptSpecific_TMP(20, 1) As String
  ''' <summary>
  ''' Eleven entries, held in mstr(71) to mstr(81); the frmMedia methods read and write only indices
  ''' 0 to 3.
  ''' </summary>
  Private mstrMedImportPath(10) As String
  Friend mstrEditColWidth As String
  Friend mstrExportDBPref As String
  Friend mstrCompileMediaPref As String
  Friend mstrExportSwapPref As String
  Friend mstrPrintDocResultsPref As String 'v4.00.012
  Friend mUnitOptCommon As clsUnitOptCommon
  ''' <summary>
  ''' The constructor creates objects only for rows 1 to 10, so row 0 and rows 11 to 20 stay
  ''' Nothing. Every loop over this array stays within rows 1 to 10.
  ''' </summary>
  Friend mUnitOptSpecific(20, 1) As clsUnitOptSpecific

  Friend mshoTutNDay_VT2 As Short
  Friend mshoTutNTrait_VT2 As Short
  Friend mshoTutVocsPerDayInd_VT2 As Short
  Friend mshoTutStrictInd_VT2 As Short
  Friend mshoTutAccept_VT2 As Short
  Friend mshoTutRefuseMin_VT2(1) As Short
  Friend mshoTutRefuseMax_VT2(1) As Short
  Friend mintTutNVoc_VT2 As Integer
  Friend mintTutNextRegDate_VT2 As Integer
  Friend mintTutNextNecDate_VT2 As Integer
  Friend mintTutNextNecPerc_VT2 As Integer
  Friend mintTutStartDate_VT2 As Integer
  Friend mintTutEndDate_VT2 As Integer
  Friend mintTutLastDate_VT2 As Integer
  Friend mintTutLastDone_VT2 As Integer
  Friend mintTutLastPlan_VT2 As Integer
  Friend mintTutPos_VT2 As Integer
  Friend mintTutVocsPerDay_VT2 As Integer
  Friend mintTutNUnit_VT2 As Integer
  Friend mintTutNPoint_VT2 As Integer
  Friend mintTutSysIndex_VT2 As Integer
  Friend msngTutCurve0_VT2 As Single
  Friend msngTutCurve1_VT2 As Single
  Friend msngTutCurve2_VT2 As Single
  Friend mstrTutTraitOn_VT2 As String
  Friend mstrTutDayIntensity_VT2 As String
  Friend mstrTutDayPlan_VT2 As String
  Friend mstrTutDayDone_VT2 As String
  Friend mstrTutor_VT2 As String
  Friend mstrTutSysOld_VT2 As String
  Friend mstrTutPicFile_VT2 As String
  Friend mstrTutPosDone_VT2 As String
  Friend mstrTutSysNew_VT2 As String

  Friend mblnMediMarkLang1 As Boolean
  Friend mblnMediMarkLang2 As Boolean
  Friend mblnMediMarkWrd As Boolean
  Friend mblnMediMarkPhr As Boolean
  Friend mblnMediMarkGap As Boolean
  Friend mblnMediMarkRig As Boolean
  Friend mblnMediMarkWro As Boolean
  Friend mblnMediMarkInf As Boolean
  Friend mintMediMarkFilter As Integer
  Friend mblnEditSortByUserOrder As Boolean
  Friend mblnMediDestMedCollAsked As Boolean 'v4.04.002

  Friend mblnTwinField1 As Boolean
  Friend mblnTwinField2 As Boolean
  Friend mblnTwinWrd As Boolean
  Friend mblnTwinPhr As Boolean
  Friend mblnTwinSep As Boolean
  Friend mblnTwinSty As Boolean
  Friend mblnTwinMed As Boolean
  Friend mblnTwinAdd As Boolean
  Friend mblnTwinGap As Boolean
  Friend mblnTwinCaseSensitive As Boolean
  Friend mblnTwinSetBook As Boolean
  Friend mintTwinSetBook As Integer
  Friend mstrTwinFields As String

  Friend Sub New()
    ' The 52, 33, 27, 5 and 88 passed here equal the highest indices this class uses in mbln,
    ' msho, mint, msng and mstr.
    MyBase.New(1, 52, 0, 33, 27, 0, 0, 5, 0, 0, 0, 0, 88, 0)
    Dim i1 As Integer
    Dim i2 As Integer
    mUnitOptCommon = New clsUnitOptCommon
    ' Each of the 20 objects gets a train type taken from its row number and a content kind taken
    ' from its column number.
    For i1 = 1 To 10
      For i2 = 0 To 1
        mUnitOptSpecific(i1, i2) = New clsUnitOptSpecific(CType(i1, modMain.genuTT), _
          CType(i2, clsAbf.menuCont))
      Next i2
    Next i1
  End Sub

  ''' <summary>
  ''' Resets the base and marks the options inactive, so Save reports UnexpectedCase until a load
  ''' sets the flag again.
  ''' </summary>
  Friend Overloads Sub Clear()
    MyBase.Clear()
    mblnActive = False
  End Sub

  ''' <summary>
  ''' Copies the base's numbered slots into the named fields. Every index here must match the one
  ''' WriteToArrays uses for the same field, or settings come back in the wrong fields after a save
  ''' and reload. veintVersion is not consulted.
  ''' </summary>
  Protected Overloads Overrides Sub ReadFromArrays(ByVal veintVersion As modMain.genuVersion)
    Dim i1 As Integer
    Dim i2 As Integer
    mblnAdaptColWidth = mbln(1)
    mblnApplyFilter = mbln(2)
    mblnApplyChange = mbln(3)
    mblnTutActive = mbln(4)
    mblnEditApplyFilter = mbln(5)
    mblnEditEmpty = mbln(6)
    mblnEditWrd1 = mbln(7)
    mblnEditVok2_OLD = mbln(8)
    mblnEditAdd1 = mbln(9)
    mblnEditAdd2_OLD = mbln(10)
    mblnEditView1 = mbln(11)
    mblnEditView2_OLD = mbln(12)
    mblnEditMed1 = mbln(13)
    mblnEditMed2_OLD = mbln(14)
    mblnEditTab = mbln(15)
    mblnEditSearch = mbln(16)
    mblnEditAutoComma = mbln(17)
    mblnFiltShowFilter = mbln(18)
    mblnFiltShowChapter = mbln(19)
    mblnMediMarkLang1 = mbln(20)
    mblnMediMarkLang2 = mbln(21)
    mblnMediMarkWrd = mbln(22)
    mblnMediMarkPhr = mbln(23)
    mblnMediMarkGap = mbln(24)
    mblnMediMarkRig = mbln(25)
    mblnMediMarkWro = mbln(26)
    mblnMediMarkInf = mbln(27)
    mblnEditSortByUserOrder = mbln(28)
    mblnEditSearchCase = mbln(29)
    mblnEditSearchFullWord = mbln(30)
    mblnEditSearchWrd = mbln(31)
    mblnEditSearchPhr = mbln(32)
    mblnEditSearchAdd = mbln(33)
    mblnEditSearchMed = mbln(34)
    mblnEditSearchLang_1 = mbln(35)
    mblnEditSearchLang_2 = mbln(36)
    mblnEditSearchTab = mbln(37)
    mblnMediDestMedCollAsked = mbln(38)
    mblnEditStudio = mbln(39)
    mblnEditPhr1 = mbln(40)
    mblnEditShowSep = mbln(41)
    mblnTwinField1 = mbln(42)
    mblnTwinField2 = mbln(43)
    mblnTwinWrd = mbln(44)
    mblnTwinPhr = mbln(45)
    mblnTwinSep = mbln(46)
    mblnTwinSty = mbln(47)
    mblnTwinMed = mbln(48)
    mblnTwinAdd = mbln(49)
    mblnTwinGap = mbln(50)
    mblnTwinCaseSensitive = mbln(51)
    mblnTwinSetBook = mbln(52)
    ' Splits the stored combined mode. FilterChapDir and FilterCrit give the Filter form and
    ' anything else gives Tut; FilterChapDir and TutChapDir give the ChapDir tab and anything else
    ' gives Crit. For example, a stored TutCrit (3) gives Tut and Crit, and an out-of-range 7 does
    ' too. If the read throws, the Filter form with the ChapDir tab is used.
    Try
      meshoFilterMode_OLD = CType(msho(1), menuFilterMode_OLD)
      If meshoFilterMode_OLD = menuFilterMode_OLD.FilterChapDir Or _
          meshoFilterMode_OLD = menuFilterMode_OLD.FilterCrit Then
        meintSelectionForm = menuSelectionForm.Filter
      Else
        meintSelectionForm = menuSelectionForm.Tut
      End If
      If meshoFilterMode_OLD = menuFilterMode_OLD.FilterChapDir Or _
          meshoFilterMode_OLD = menuFilterMode_OLD.TutChapDir Then
        meintSelectionTab_Frame = menuSelectionTab.ChapDir
      Else
        meintSelectionTab_Frame = menuSelectionTab.Crit
      End If
    Catch e As Exception
      meintSelectionForm = menuSelectionForm.Filter
      meintSelectionTab_Frame = menuSelectionTab.ChapDir
    End Try
    mshoTutNDay_VT2 = msho(2)
    mshoTutNTrait_VT2 = msho(3)
    mshoTutVocsPerDayInd_VT2 = msho(4)
    mshoTutStrictInd_VT2 = msho(5)
    mshoTutAccept_VT2 = msho(6)
    ' The Length-driven loops put the two refuse minima in msho(7) and msho(8) and the two maxima
    ' in msho(9) and msho(10).
    For i1 = 0 To mshoTutRefuseMin_VT2.Length - 1
      mshoTutRefuseMin_VT2(i1) = msho(7 + i1)
    Next i1
    For i1 = 0 To mshoTutRefuseMax_VT2.Length - 1
      mshoTutRefuseMax_VT2(i1) = msho(9 + i1)
    Next i1
    ' The stored train type passes through modMain.ValidTrainType instead of being cast directly.
    meintCurTrainType = modMain.ValidTrainType(msho(11), True)
    For i1 = 0 To mshoPrevPage.Length - 1
      mshoPrevPage(i1) = msho(12 + i1)
    Next i1
    For i1 = 0 To mshoPrevZoom.Length - 1
      mshoPrevZoom(i1) = msho(14 + i1)
    Next i1
    mshoPrevFrontBack = msho(16)
    mshoEditWrdLines = msho(17)
    mshoEditAddLines = msho(18)
    mshoEditTabLines = msho(19)
    mshoFiltVal = msho(20)
    mshoFiltAge = msho(21)
    mshoFiltValFrom = msho(22)
    mshoFiltValTo = msho(23)
    mshoFiltAgeFrom = msho(24)
    mshoFiltAgeTo = msho(25)
    mshoFiltLimitCrit = msho(26)
    mshoFiltUnitCount = msho(27)
    mshoFiltUnitCountFrom = msho(28)
    mshoFiltUnitCountTo = msho(29)
    mshoPrevZoomCrossField = msho(30)
    mshoPrevZoomCrossQuestions = msho(31)
    mshoEditPhrLines = msho(32)
    mshoPrevZoomDocResults = msho(33)

    mintTutNVoc_VT2 = mint(1)
    mintTutNextRegDate_VT2 = mint(2)
    mintTutNextNecDate_VT2 = mint(3)
    mintTutNextNecPerc_VT2 = mint(4)
    mintTutStartDate_VT2 = mint(5)
    mintTutEndDate_VT2 = mint(6)
    mintTutLastDate_VT2 = mint(7)
    mintTutLastDone_VT2 = mint(8)
    mintTutLastPlan_VT2 = mint(9)
    mintTutPos_VT2 = mint(10)
    mintTutVocsPerDay_VT2 = mint(11)
    mintTutNUnit_VT2 = mint(12)
    mintTutNPoint_VT2 = mint(13)
    mintSessionOfLastTutRemark = mint(14)
    mintFiltered = mint(15)
    mintEditLastVocId = mint(16)
    mintFiltLimit = mint(17)
    mintNVoc = mint(18)
    mintTutSysIndex_VT2 = mint(19)
    mintMediMarkFilter = mint(20)
    mintEditSearchFont = mint(21)
    mintEditSearchDirec = mint(22)
    ' These three tabs are held as Integers in mint(23) to mint(25). On an exception they fall
    ' back to ChapDir, Crit and ChapDir, the same values SetPrefs and SetPrefs_40027 give.
    Try
      meintSelectionTab_OutputFrame = CType(mint(23), menuSelectionTab)
      meintSelectionTab_DBEdit = CType(mint(24), menuSelectionTab)
      meintSelectionTab_TutStart = CType(mint(25), menuSelectionTab)
    Catch e As Exception
      meintSelectionTab_OutputFrame = menuSelectionTab.ChapDir
      meintSelectionTab_DBEdit = menuSelectionTab.Crit
      meintSelectionTab_TutStart = menuSelectionTab.ChapDir
    End Try
    mintPrintCardHeaderNum = mint(26)
    mintTwinSetBook = mint(27)

    msngTutCurve0_VT2 = msng(1)
    msngTutCurve1_VT2 = msng(2)
    msngTutCurve2_VT2 = msng(3)
    msngEditDisplaySizeFac = msng(4)
    msngEditRtfHeightFac = msng(5)

    ' After a successful Load, the Load sub overwrites the folder, path, file, language captions
    ' and mintNVoc through RefreshVFInfo.
    mstrFolder = mstr(1)
    mstrPath = mstr(2)
    mstrFile = mstr(3)
    For i1 = 0 To mstrLang.Length - 1
      mstrLang(i1) = mstr(4 + i1)
    Next i1
    mstrColsKnown = mstr(7)
    mstrSetSort = mstr(8)
    mstrSetSortTut = mstr(9)
    mstrSetChapDir = mstr(10)
    mstrSetFilter = mstr(11)
    mstrSetChange = mstr(12)
    mstrSetEditVoc = mstr(13)
    mstrSetEditAdd = mstr(14)
    mstrSetEditCat = mstr(15)
    mstrChapLevel = mstr(16)
    mstrChapOpen = mstr(17)
    mstrChapSelect = mstr(18)
    mstrChapVisib = mstr(19)
    mstrCrossPrintPref = mstr(20)
    mstrTutTraitOn_VT2 = mstr(21)
    mstrTutDayIntensity_VT2 = mstr(22)
    mstrTutDayPlan_VT2 = mstr(23)
    mstrTutDayDone_VT2 = mstr(24)
    mstrTutor_VT2 = mstr(25)
    mstrTutSysOld_VT2 = mstr(26)
    mstrBoxVoc = mstr(27)
    mstrTutPicFile_VT2 = mstr(28)
    mstrTutPosDone_VT2 = mstr(29)
    mstrUnitOptCommon_TMP = mstr(30)
    ' Rows 1 to 20 fill mstr(31) to mstr(70) two at a time, right after the common unit options in
    ' mstr(30).
    For i1 = 1 To 20
      For i2 = 0 To 1
        mstrUnitOptSpecific_TMP(i1, i2) = mstr(30 + 2 * i1 - 1 + i2)
      Next i2
    Next i1
    For i1 = 0 To mstrMedImportPath.Length - 1
      mstrMedImportPath(i1) = mstr(71 + i1)
    Next i1
    mstrEditColWidth = mstr(82)
    mstrTutSysNew_VT2 = mstr(83)
    mstrExportDBPref = mstr(84)
    mstrCompileMediaPref = mstr(85)
    mstrExportSwapPref = mstr(86)
    mstrPrintDocResultsPref = mstr(87)
    mstrTwinFields = mstr(88)
  End Sub

  ''' <summary>
  ''' Inverse of ReadFromArrays: every slot index must agree with the one used there.
  ''' </summary>
  Protected Overloads Overrides Sub WriteToArrays()
    Dim i1 As Integer
    Dim i2 As Integer
    mbln(1) = mblnAdaptColWidth
    mbln(2) = mblnApplyFilter
    mbln(3) = mblnApplyChange
    mbln(4) = mblnTutActive
    mbln(5) = mblnEditApplyFilter
    mbln(6) = mblnEditEmpty
    mbln(7) = mblnEditWrd1
    mbln(8) = mblnEditVok2_OLD
    mbln(9) = mblnEditAdd1
    mbln(10) = mblnEditAdd2_OLD
    mbln(11) = mblnEditView1
    mbln(12) = mblnEditView2_OLD
    mbln(13) = mblnEditMed1
    mbln(14) = mblnEditMed2_OLD
    mbln(15) = mblnEditTab
    mbln(16) = mblnEditSearch
    mbln(17) = mblnEditAutoComma
    mbln(18) = mblnFiltShowFilter
    mbln(19) = mblnFiltShowChapter
    mbln(20) = mblnMediMarkLang1
    mbln(21) = mblnMediMarkLang2
    mbln(22) = mblnMediMarkWrd
    mbln(23) = mblnMediMarkPhr
    mbln(24) = mblnMediMarkGap
    mbln(25) = mblnMediMarkRig
    mbln(26) = mblnMediMarkWro
    mbln(27) = mblnMediMarkInf
    mbln(28) = mblnEditSortByUserOrder
    mbln(29) = mblnEditSearchCase
    mbln(30) = mblnEditSearchFullWord
    mbln(31) = mblnEditSearchWrd
    mbln(32) = mblnEditSearchPhr
    mbln(33) = mblnEditSearchAdd
    mbln(34) = mblnEditSearchMed
    mbln(35) = mblnEditSearchLang_1
    mbln(36) = mblnEditSearchLang_2
    mbln(37) = mblnEditSearchTab
    mbln(38) = mblnMediDestMedCollAsked
    mbln(39) = mblnEditStudio
    mbln(40) = mblnEditPhr1
    mbln(41) = mblnEditShowSep
    mbln(42) = mblnTwinField1
    mbln(43) = mblnTwinField2
    mbln(44) = mblnTwinWrd
    mbln(45) = mblnTwinPhr
    mbln(46) = mblnTwinSep
    mbln(47) = mblnTwinSty
    mbln(48) = mblnTwinMed
    mbln(49) = mblnTwinAdd
    mbln(50) = mblnTwinGap
    mbln(51) = mblnTwinCaseSensitive
    mbln(52) = mblnTwinSetBook
    ' Joins form and frame tab into one value: Tut with Crit gives TutCrit, Tut with ChapDir gives
    ' TutChapDir, Filter with Crit gives FilterCrit, and Filter with ChapDir gives FilterChapDir.
    ' A later read therefore restores both fields.
    If meintSelectionForm = menuSelectionForm.Tut And _
        meintSelectionTab_Frame = menuSelectionTab.Crit Then
      msho(1) = menuFilterMode_OLD.TutCrit
    Else
      If meintSelectionForm = menuSelectionForm.Tut Then
        msho(1) = menuFilterMode_OLD.TutChapDir
      Else
        If meintSelectionTab_Frame = menuSelectionTab.Crit Then
          msho(1) = menuFilterMode_OLD.FilterCrit
        Else
          msho(1) = menuFilterMode_OLD.FilterChapDir
        End If
      End If
    End If
    msho(2) = mshoTutNDay_VT2
    msho(3) = mshoTutNTrait_VT2
    msho(4) = mshoTutVocsPerDayInd_VT2
    msho(5) = mshoTutStrictInd_VT2
    msho(6) = mshoTutAccept_VT2
    For i1 = 0 To mshoTutRefuseMin_VT2.Length - 1
      msho(7 + i1) = mshoTutRefuseMin_VT2(i1)
    Next i1
    For i1 = 0 To mshoTutRefuseMax_VT2.Length - 1
      msho(9 + i1) = mshoTutRefuseMax_VT2(i1)
    Next i1
    ' The train type is narrowed to Short to fit its msho slot.
    msho(11) = CType(meintCurTrainType, Short)
    For i1 = 0 To mshoPrevPage.Length - 1
      msho(12 + i1) = mshoPrevPage(i1)
    Next i1
    For i1 = 0 To mshoPrevZoom.Length - 1
      msho(14 + i1) = mshoPrevZoom(i1)
    Next i1
    msho(16) = mshoPrevFrontBack
    msho(17) = mshoEditWrdLines
    msho(18) = mshoEditAddLines
    msho(19) = mshoEditTabLines
    msho(20) = mshoFiltVal
    msho(21) = mshoFiltAge
    msho(22) = mshoFiltValFrom
    msho(23) = mshoFiltValTo
    msho(24) = mshoFiltAgeFrom
    msho(25) = mshoFiltAgeTo
    msho(26) = mshoFiltLimitCrit
    msho(27) = mshoFiltUnitCount
    msho(28) = mshoFiltUnitCountFrom
    msho(29) = mshoFiltUnitCountTo
    msho(30) = mshoPrevZoomCrossField
    msho(31) = mshoPrevZoomCrossQuestions
    msho(32) = mshoEditPhrLines
    msho(33) = mshoPrevZoomDocResults
    mint(1) = mintTutNVoc_VT2
    mint(2) = mintTutNextRegDate_VT2
    mint(3) = mintTutNextNecDate_VT2
    mint(4) = mintTutNextNecPerc_VT2
    mint(5) = mintTutStartDate_VT2
    mint(6) = mintTutEndDate_VT2
    mint(7) = mintTutLastDate_VT2
    mint(8) = mintTutLastDone_VT2
    mint(9) = mintTutLastPlan_VT2
    mint(10) = mintTutPos_VT2
    mint(11) = mintTutVocsPerDay_VT2
    mint(12) = mintTutNUnit_VT2
    mint(13) = mintTutNPoint_VT2
    mint(14) = mintSessionOfLastTutRemark
    mint(15) = mintFiltered
    mint(16) = mintEditLastVocId
    mint(17) = mintFiltLimit
    mint(18) = mintNVoc
    mint(19) = mintTutSysIndex_VT2
    mint(20) = mintMediMarkFilter
    mint(21) = mintEditSearchFont
    mint(22) = mintEditSearchDirec
    mint(23) = CType(meintSelectionTab_OutputFrame, Integer)
    mint(24) = CType(meintSelectionTab_DBEdit, Integer)
    mint(25) = CType(meintSelectionTab_TutStart, Integer)
    mint(26) = mintPrintCardHeaderNum
    mint(27) = mintTwinSetBook
    msng(1) = msngTutCurve0_VT2
    msng(2) = msngTutCurve1_VT2
    msng(3) = msngTutCurve2_VT2
    msng(4) = msngEditDisplaySizeFac
    msng(5) = msngEditRtfHeightFac
    mstr(1) = mstrFolder
    mstr(2) = mstrPath
    mstr(3) = mstrFile
    For i1 = 0 To mstrLang.Length - 1
      mstr(4 + i1) = mstrLang(i1)
    Next i1
    mstr(7) = mstrColsKnown
    mstr(8) = mstrSetSort
    mstr(9) = mstrSetSortTut
    mstr(10) = mstrSetChapDir
    mstr(11) = mstrSetFilter
    mstr(12) = mstrSetChange
    mstr(13) = mstrSetEditVoc
    mstr(14) = mstrSetEditAdd
    mstr(15) = mstrSetEditCat
    mstr(16) = mstrChapLevel
    mstr(17) = mstrChapOpen
    mstr(18) = mstrChapSelect
    mstr(19) = mstrChapVisib
    mstr(20) = mstrCrossPrintPref
    mstr(21) = mstrTutTraitOn_VT2
    mstr(22) = mstrTutDayIntensity_VT2
    mstr(23) = mstrTutDayPlan_VT2
    mstr(24) = mstrTutDayDone_VT2
    mstr(25) = mstrTutor_VT2
    mstr(26) = mstrTutSysOld_VT2
    mstr(27) = mstrBoxVoc
    mstr(28) = mstrTutPicFile_VT2
    mstr(29) = mstrTutPosDone_VT2
    mstr(30) = mstrUnitOptCommon_TMP
    ' Save refreshes these strings from the objects beforehand; here they are only copied into
    ' mstr(31) to mstr(70).
    For i1 = 1 To 20
      For i2 = 0 To 1
        mstr(30 + 2 * i1 - 1 + i2) = mstrUnitOptSpecific_TMP(i1, i2)
      Next i2
    Next i1
    For i1 = 0 To mstrMedImportPath.Length - 1
      mstr(71 + i1) = mstrMedImportPath(i1)
    Next i1
    mstr(82) = mstrEditColWidth
    mstr(83) = mstrTutSysNew_VT2
    mstr(84) = mstrExportDBPref
    mstr(85) = mstrCompileMediaPref
    mstr(86) = mstrExportSwapPref
    mstr(87) = mstrPrintDocResultsPref
    mstr(88) = mstrTwinFields
  End Sub

  ''' <summary>
  ''' Loads a file in the older VT2 format through the base and brings it to the current layout.
  ''' Returns -1 when the base reports a negative version, otherwise 0. Unlike Load, every
  ''' SetPrefs_N step runs whatever the version, and the unit-count filter is reset to 0, 0 and 999.
  ''' </summary>
  Friend Function LoadVT2(ByVal vstrPathFile As String) As Integer
    Dim i1 As Integer
    Dim i2 As Integer
    Dim i3 As Integer
    Dim intVersion As Integer
    Dim strTutSysConv As String
    Dim intTutSysIndex As Integer
    Dim objTutSys As clsSys
    intVersion = MyBase.LoadVT2(vstrPathFile, True)
    If intVersion < 0 Then
      '--- Error Msg is displayed in clsOpt.LoadVT2. Program can continue with Std-Options.
      LoadVT2 = -1
    Else
      objTutSys = New clsSys
      objTutSys.Clear()
      ' Files older than 20030 have their tutor system converted into the mstrTutSysNew_VT2
      ' string; for 20030 and newer, the string read from the file is kept as is.
      If intVersion < 20030 Then
        strTutSysConv = mstrTutSysOld_VT2
        ' The old string is read in order: system index, box count, then eight pairs of delay and
        ' learn system. Whatever strTutSysConv holds after those reads becomes the name before the
        ' conversion to the new format.
        If strTutSysConv <> "" Then
          intTutSysIndex = NextValShoVT2(strTutSysConv)
          objTutSys.mintNBox = NextValIntVT2(strTutSysConv)
          For i1 = 1 To 8
            objTutSys.msngRDelay(i1) = NextValSngVT2(strTutSysConv)
            objTutSys.mintLearnSys(i1) = NextValShoVT2(strTutSysConv)
          Next i1
          objTutSys.NameUntranslated = strTutSysConv
          objTutSys.ConvertToNewFormat(clsSystems.menuType.Tut, True)
          mintTutSysIndex_VT2 = intTutSysIndex
          mstrTutSysNew_VT2 = objTutSys.ToStringV()
        Else
          ' With no old string, the existing new-format string is parsed and written back through
          ' ToStringV, so it ends in the form ToStringV produces.
          objTutSys.FromStringVT2(mstrTutSysNew_VT2)
          mstrTutSysNew_VT2 = objTutSys.ToStringV()
        End If
      End If

      mshoFiltUnitCount = 0
      mshoFiltUnitCountFrom = 0
      mshoFiltUnitCountTo = 999
      SetPrefs_30005()
      SetPrefs_30006()
      SetPrefs_30007()
      SetPrefs_30009()
      SetPrefs_40009()
      SetPrefs_40012()
      SetPrefs_40015()
      SetPrefs_40027()
      SetPrefs_40038()
      SetPrefs_40041()
      ' Only rows 1 to 10 exist as objects, so only their strings are parsed.
      mUnitOptCommon.FromStringVT2(mstrUnitOptCommon_TMP)
      For i2 = 1 To 10
        For i3 = 0 To 1
          mUnitOptSpecific(i2, i3).FromStringVT2(mstrUnitOptSpecific_TMP(i2, i3))
        Next i3
      Next i2
      mblnActive = True
      LoadVT2 = 0 '--- OK
    End If
  End Function

  ''' <summary>
  ''' Refreshes the unit-option strings from the objects, then hands off to the base Save and
  ''' returns its result. When the options are inactive it calls UnexpectedCase instead and, with no
  ''' Return on that path, yields 0 without saving.
  ''' </summary>
  Friend Function Save( _
      ByVal vstrPathFile As String) As Integer
    Dim i1 As Integer
    Dim i2 As Integer
    If Not mblnActive Then
      modMain.UnexpectedCase("")
    Else
      mstrUnitOptCommon_TMP = mUnitOptCommon.ToStringV()
      For i1 = 1 To 20
        For i2 = 0 To 1
          ' Rows 11 to 20 have no objects, so their slots are written as empty strings.
          If i1 <= 10 Then
            mstrUnitOptSpecific_TMP(i1, i2) = mUnitOptSpecific(i1, i2).ToStringV()
          Else
            mstrUnitOptSpecific_TMP(i1, i2) = ""
          End If
        Next i2
      Next i1
      Return MyBase.Save(vstrPathFile)
    End If
  End Function

  ''' <summary>
  ''' Loads the current-format file. On success it prunes and extends the column sets against vVF
  ''' and refreshes names and counts from vAct and vVF; on failure it builds defaults through
  ''' SetPrefs. Either way the options end active, so Save is allowed afterwards. V1 and V2 go to
  ''' UnexpectedCase.
  ''' </summary>
  Friend Overloads Sub Load(ByVal veintVersion As modMain.genuVersion, ByVal vstrPathFile As String, _
      ByVal vAct As clsAct, ByVal vVF As clsVF, ByVal vWinOpt As clsWinOpt)
    Select Case veintVersion
    Case modMain.genuVersion.V1, modMain.genuVersion.V2
      modMain.UnexpectedCase("")
    Case Else
      '--- Falls VF2 nicht vorhanden (Programmstart), VF1 übernehmen
      Clear()
      If Load(veintVersion, vstrPathFile) = 0 Then
        RefreshColsSet(vVF)
        RefreshVFInfo(vAct, vVF)
      Else
        SetPrefs(vAct, vVF, vWinOpt)
      End If
      mblnActive = True
    End Select
  End Sub

  ''' <summary>
  ''' Returns -1 after Clear when the base load fails, otherwise 0. The base returns the file's
  ''' version number, and each SetPrefs_N runs only when that number is below N. A file at 40012,
  ''' for example, gets the 40015, 40027, 40038 and 40041 defaults and keeps all its older settings.
  ''' The unit-option objects are then rebuilt from the _TMP strings, parsed with veintVersion.
  ''' </summary>
  Friend Overloads Function Load(ByVal veintVersion As modMain.genuVersion, ByVal vstrPathFile As String) As Integer
    Dim i1 As Integer
    Dim i2 As Integer
    Dim i3 As Integer
    Select Case veintVersion
    Case modMain.genuVersion.V1, modMain.genuVersion.V2
      modMain.UnexpectedCase("")
    Case Else
      i1 = MyBase.Load(veintVersion, vstrPathFile, True)
      If i1 < 0 Then
        Clear()
        Return -1
      Else
        '--- Pre-V3-Version
        If i1 < 30005 Then
          SetPrefs_30005()
        End If
        If i1 < 30006 Then
          SetPrefs_30006()
        End If
        If i1 < 30007 Then
          SetPrefs_30007()
        End If
        If i1 < 30009 Then
          SetPrefs_30009()
        End If
        If i1 < 40009 Then
          SetPrefs_40009()
        End If
        If i1 < 40012 Then
          SetPrefs_40012()
        End If
        If i1 < 40015 Then
          SetPrefs_40015()
        End If
        If i1 < 40027 Then
          SetPrefs_40027()
        End If
        If i1 < 40038 Then
          SetPrefs_40038()
        End If
        If i1 < 40041 Then
          SetPrefs_40041()
        End If
        mUnitOptCommon.FromStringV(veintVersion, mstrUnitOptCommon_TMP)
        For i2 = 1 To 10
          For i3 = 0 To 1
            mUnitOptSpecific(i2, i3).FromStringV(veintVersion, mstrUnitOptSpecific_TMP(i2, i3))
          Next i3
        Next i2
        mblnActive = True
        Return 0 '--- OK
      End If
    End Select
  End Function

  ''' <summary>
  ''' Builds defaults when no stored options load. Names and counts come from vAct and vVF, column
  ''' sets from vVF, and editor settings from vWinOpt; filter ranges, zooms, pages and tabs come
  ''' from literal values. SetPrefs_40009, 40012, 40027 and 40038 are not called, since the fields
  ''' they set are assigned here directly.
  ''' </summary>
  Friend Sub SetPrefs( _
      ByVal vAct As clsAct, _
      ByVal vVF As clsVF, _
      ByVal vWinOpt As clsWinOpt)
    Dim i1 As Integer
    Dim i2 As Integer
    RefreshVFInfo(vAct, vVF)
    mstrColsKnown = vVF.mstrColsKnown
    mstrSetSort = vVF.mstrSetSort
    mstrSetSortTut = vVF.mstrSetSortTut
    mstrSetChapDir = vVF.mstrSetChapDir
    mstrSetFilter = vVF.mstrSetFilter
    mstrSetChange = vVF.mstrSetChange
    mstrSetEditVoc = vVF.mstrSetEditVoc
    mstrSetEditAdd = vVF.mstrSetEditAdd
    mstrSetEditCat = vVF.mstrSetEditCat
    mblnAdaptColWidth = True
    ' An empty chapter-directory set falls back to a single group column built from
    ' modCommonVar.DataStr(20); RefreshColsSet applies the same fallback after pruning.
    If mstrSetChapDir = "" Then
      mstrSetChapDir = "[*Group-" & modCommonVar.DataStr(20) & "]"
    End If
    mshoPrevPage(0) = 1
    mshoPrevPage(1) = 1
    mshoPrevZoom(0) = 100
    mshoPrevZoom(1) = 100
    mshoPrevFrontBack = 0
    mblnEditApplyFilter = vWinOpt.mblnEditApplyFilter
    mblnEditEmpty = vWinOpt.mblnEditEmpty
    mblnEditWrd1 = vWinOpt.mblnEditWrd1
    mblnEditVok2_OLD = vWinOpt.mblnEditVok2_OLD
    mblnEditPhr1 = vWinOpt.mblnEditPhr1
    mblnEditAdd1 = vWinOpt.mblnEditAdd1
    mblnEditAdd2_OLD = vWinOpt.mblnEditAdd2_OLD
    mblnEditView1 = vWinOpt.mblnEditView1
    mblnEditView2_OLD = vWinOpt.mblnEditView2_OLD
    mblnEditMed1 = vWinOpt.mblnEditMed1
    mblnEditMed2_OLD = vWinOpt.mblnEditMed2_OLD
    mblnEditStudio = vWinOpt.mblnEditStudio
    mblnEditTab = vWinOpt.mblnEditTab
    mblnEditSearch = vWinOpt.mblnEditSearch
    mblnEditAutoComma = vWinOpt.mblnEditAutoComma
    mshoEditWrdLines = vWinOpt.mshoEditWrdLines
    mshoEditPhrLines = vWinOpt.mshoEditPhrLines
    mshoEditAddLines = vWinOpt.mshoEditAddLines
    mshoEditTabLines = vWinOpt.mshoEditTabLines
    msngEditDisplaySizeFac = vWinOpt.msngEditDisplaySizeFac
    msngEditRtfHeightFac = vWinOpt.msngEditRtfHeightFac
    mblnEditShowSep = vWinOpt.mblnEditShowSep
    ' A vWinOpt filter tab of 0 selects ChapDir; any other value selects Crit.
    If vWinOpt.mshoFiltFilterTab = 0 Then
      meintSelectionTab_Frame = menuSelectionTab.ChapDir
    Else
      meintSelectionTab_Frame = menuSelectionTab.Crit
    End If
    meintSelectionTab_OutputFrame = menuSelectionTab.ChapDir
    meintSelectionTab_DBEdit = menuSelectionTab.Crit
    meintSelectionTab_TutStart = menuSelectionTab.ChapDir
    mshoPrevZoomDocResults = 100
    mintPrintCardHeaderNum = 1
    mblnFiltShowFilter = False
    mblnFiltShowChapter = True
    ' The three filter combos start at index 0, with ranges 0 to 100, 0 to 9999 and 0 to 999.
    mshoFiltVal = 0
    mshoFiltAge = 0
    mshoFiltUnitCount = 0
    mshoFiltValFrom = 0
    mshoFiltValTo = 100
    mshoFiltAgeFrom = 0
    mshoFiltAgeTo = 9999
    mshoFiltUnitCountFrom = 0
    mshoFiltUnitCountTo = 999
    mshoFiltLimitCrit = 0
    mintFiltLimit = vWinOpt.mintFiltLimit
    meintSelectionForm = menuSelectionForm.Filter
    mblnTutActive = False
    ' Every created unit-option object, rows 1 to 10, starts inactive.
    mUnitOptCommon.IsActive = False
    For i1 = 1 To 10
      For i2 = 0 To 1
        mUnitOptSpecific(i1, i2).IsActive = False
      Next i2
    Next i1
    SetPrefs_30005()
    SetPrefs_30006()
    SetPrefs_30007()
    SetPrefs_30009()
    SetPrefs_40041()
  End Sub

  ''' <summary>
  ''' Load calls each SetPrefs_N for files whose version is below N, LoadVT2 calls all of them, and
  ''' SetPrefs calls some. This one sets the defaults behind the frmMedia mark checkboxes: first
  ''' language and word marked, the rest cleared, filter index 0.
  ''' </summary>
  Private Sub SetPrefs_30005()
    mblnMediMarkLang1 = True
    mblnMediMarkLang2 = False
    mblnMediMarkWrd = True
    mblnMediMarkPhr = False
    mblnMediMarkGap = False
    mblnMediMarkRig = False
    mblnMediMarkWro = False
    mblnMediMarkInf = False
    mintMediMarkFilter = 0
  End Sub

  Private Sub SetPrefs_30006()
    mblnEditSortByUserOrder = False
  End Sub

  Private Sub SetPrefs_30007()
    mshoPrevZoomCrossField = 100
    mshoPrevZoomCrossQuestions = 100
    mstrExportDBPref = ""
    mstrCompileMediaPref = ""
  End Sub

  Private Sub SetPrefs_30009()
    mblnEditSearchCase = False
    mblnEditSearchFullWord = False
    mblnEditSearchWrd = True
    mblnEditSearchPhr = True
    mblnEditSearchAdd = False
    mblnEditSearchMed = False
    mblnEditSearchLang_1 = True
    mblnEditSearchLang_2 = True
    mblnEditSearchTab = False
    mintEditSearchFont = 0
    mintEditSearchDirec = 1
  End Sub

  Private Sub SetPrefs_40009()
    mblnEditStudio = True
  End Sub

  Private Sub SetPrefs_40012()
    mblnEditPhr1 = True
    mshoEditPhrLines = 3
    mblnEditShowSep = True
  End Sub

  Private Sub SetPrefs_40015()
    mstrExportSwapPref = ""
  End Sub

  ''' <summary>
  ''' Same three tabs and zoom as SetPrefs and the Catch in ReadFromArrays, so every path starts
  ''' from ChapDir, Crit and ChapDir.
  ''' </summary>
  Private Sub SetPrefs_40027()
    meintSelectionTab_OutputFrame = menuSelectionTab.ChapDir
    meintSelectionTab_DBEdit = menuSelectionTab.Crit
    meintSelectionTab_TutStart = menuSelectionTab.ChapDir
    mshoPrevZoomDocResults = 100
  End Sub

  Private Sub SetPrefs_40038()
    mintPrintCardHeaderNum = 1
  End Sub

  ''' <summary>
  ''' An empty mstrTwinFields leaves every field from the third on unchecked in
  ''' SetToFrm(frmDBTwins). Fields 1 and 2 come from their own flags: the second is checked, the
  ''' first is not.
  ''' </summary>
  Private Sub SetPrefs_40041()
    mblnTwinField1 = False
    mblnTwinField2 = True
    mblnTwinWrd = True
    mblnTwinPhr = False
    mblnTwinSep = False
    mblnTwinSty = False
    mblnTwinMed = False
    mblnTwinAdd = False
    mblnTwinGap = False
    mblnTwinCaseSensitive = False
    mblnTwinSetBook = False
    mintTwinSetBook = 2
    mstrTwinFields = ""
  End Sub

  ''' <summary>
  ''' Language captions go into mstrLang(1) and (2) only. The folder comes from vAct unless it is
  ''' empty, in which case the vVF folder caption is used; path and file come from vAct and mintNVoc
  ''' from vVF.
  ''' </summary>
  Private Sub RefreshVFInfo( _
      ByVal vAct As clsAct, _
      ByVal vVF As clsVF)
    mstrLang(1) = vVF.Lang(1).Caption
    mstrLang(2) = vVF.Lang(2).Caption
    If vAct.mstrFolder = "" Then
      mstrFolder = vVF.Folder.Caption
    Else
      mstrFolder = vAct.mstrFolder
    End If
    mstrPath = vAct.mstrPath
    mstrFile = vAct(False)
    mintNVoc = vVF.mintNVoc
  End Sub

  ''' <summary>
  ''' Keeps the saved column sets in step with vVF. First each set drops columns that vVF no longer
  ''' knows or allows. Then every column in vVF.mstrColsKnown not seen before is recorded in
  ''' mstrColsKnown and added to the three edit sets where vVF allows it. The sort, chapter, filter
  ''' and change sets never gain columns here.
  ''' </summary>
  Friend Sub RefreshColsSet( _
      ByVal vVF As clsVF)
    Dim i As Integer
    Dim i1 As Integer
    Dim strCol As String
    RefreshColsSetA(vVF, mstrSetSort, vVF.mstrAllowSort)
    RefreshColsSetA(vVF, mstrSetSortTut, vVF.mstrAllowSortTut)
    RefreshColsSetA(vVF, mstrSetChapDir, vVF.mstrAllowChapDir)
    RefreshColsSetA(vVF, mstrSetFilter, vVF.mstrAllowFilter)
    RefreshColsSetA(vVF, mstrSetChange, vVF.mstrAllowChange)
    RefreshColsSetA(vVF, mstrSetEditVoc, vVF.mstrAllowEditVoc)
    RefreshColsSetA(vVF, mstrSetEditAdd, vVF.mstrAllowEditAdd)
    RefreshColsSetA(vVF, mstrSetEditCat, vVF.mstrAllowEditCat)
    '--- New columns
    Do
      '--- Get next existing column
      i = InStr(i + 1, vVF.mstrColsKnown, "{")
      ' Columns are tokens from "{" to the next "}". i starts at 0, so the first search begins at
      ' position 1, and the loop ends once no "{" is left after i. A "{" with no "}" after it is
      ' skipped.
      If i > 0 Then
        i1 = InStr(i, vVF.mstrColsKnown, "}")
        If i1 > 0 Then
          strCol = Mid(vVF.mstrColsKnown, i, i1 - i + 1)
          ' The sort direction is dropped before comparing, so "{Word DESC}" becomes "{Word}" and
          ' a descending column counts as the same column.
          If StrEndsWith(strCol, " DESC}", True) Then
            strCol = Left(strCol, Len(strCol) - Len(" DESC}")) & "}"
          End If
          '--- Not yet known?
          If InStr(mstrColsKnown, strCol) = 0 Then
            ' Recording the column here means it is offered to the edit sets only once, even if a
            ' later call finds it gone from them.
            mstrColsKnown = mstrColsKnown & strCol
            RefreshColsSetB(mstrSetEditVoc, vVF.mstrAllowEditVoc, strCol)
            RefreshColsSetB(mstrSetEditAdd, vVF.mstrAllowEditAdd, strCol)
            RefreshColsSetB(mstrSetEditCat, vVF.mstrAllowEditCat, strCol)
          End If
        End If
      End If
    Loop Until i = 0
    If mstrSetChapDir = "" Then
      mstrSetChapDir = "[*Group-" & modCommonVar.DataStr(20) & "]"
    End If
  End Sub

  ''' <summary>
  ''' Removes from rstrSet every "{...}" token whose name, sort direction ignored, is missing from
  ''' vVF.mstrColsKnown or from vstrAllow. The random-order tokens and the listed User_ tokens stay
  ''' whatever those lists say. The whole token, " DESC" included, is cut out, because the positions
  ''' come from the unstripped text.
  ''' </summary>
  Private Sub RefreshColsSetA( _
      ByVal vVF As clsVF, _
      ByRef rstrSet As String, _
      ByVal vstrAllow As String)
    Dim blnFound As Boolean
    Dim i As Integer
    Dim i1 As Integer
    Dim strCol As String
    Do
      blnFound = False
      '--- Get next existing column
      i = InStr(i + 1, rstrSet, "{")
      ' blnFound stays False when no further "{" exists or the "{" has no closing "}", and that
      ' ends the loop.
      If i > 0 Then
        i1 = InStr(i, rstrSet, "}")
        If i1 > 0 Then
          blnFound = True
          strCol = Mid(rstrSet, i, i1 - i + 1)
          '--- Remove "DESC}" from column
          If StrEndsWith(strCol, " DESC}", True) Then
            strCol = Left(strCol, Len(strCol) - Len(" DESC}")) & "}"
          End If
          '--- Not known -> remove from set
          If InStr(vVF.mstrColsKnown, strCol) = 0 Or InStr(vstrAllow, strCol) = 0 Then
            Select Case strCol
            Case "{[Rnd-Var]}", "{[Rnd-Fix]}", "{[Rnd-Fix]}"
              '--- Nothing
            Case "{[User_Value]}", "{[User_Age]}", "{[User_FirstLearned]}", _
                "{[User_LastLearned]}", "{[User_Book]}", "{[User_Units]}", _
                "{[User_TutBox]}", "{[User_TutPos]}", "{[User_TutNextDate]}"
              '--- Nothing
            Case Else
              '--- Delete
              rstrSet = StrWithoutMid(rstrSet, i, i1)
              ' Stepping i back by one makes the next InStr(i + 1, ...) start again at position i,
              ' so the token that now follows the removed one is not skipped.
              i = i - 1
            End Select
          End If
        End If
      End If
    Loop While blnFound
  End Sub

  Private Sub RefreshColsSetB( _
      ByRef rstrSet As String, _
      ByVal vstrAllow As String, _
      ByVal vstrICol As String)
    '--- Add vstrICol to strSet if allowed and not set
    If InStr(vstrAllow, vstrICol) > 0 Then
      If InStr(rstrSet, vstrICol) = 0 Then
        rstrSet = rstrSet & vstrICol
      End If
    End If
  End Sub

  ''' <summary>
  ''' Pushes editor settings into a uctDBEdit. With vblnOnlyChkForLoad True only the checkboxes are
  ''' set; line counts, size factors and search controls are left as they are.
  ''' </summary>
  Friend Overloads Sub SetToFrm(ByVal frm As uctDBEdit, ByVal vblnOnlyChkForLoad As Boolean)
    modCommonControl.SetChk(frm.chkApplyFilter, mblnEditApplyFilter)
    frm.SetChkEmpty(mblnEditEmpty)
    modCommonControl.SetChk(frm.chkWrd1, mblnEditWrd1)
    modCommonControl.SetChk(frm.chkPhr1, mblnEditPhr1)
    modCommonControl.SetChk(frm.chkAdd1, mblnEditAdd1)
    modCommonControl.SetChk(frm.chkView1, mblnEditView1)
    ' chkMed1 stands for either mblnEditStudio or mblnEditMed1, depending on frm.UseStudio().
    ' GetFromFrm makes the same choice, so the other flag keeps its stored value.
    If frm.UseStudio() Then
      modCommonControl.SetChk(frm.chkMed1, mblnEditStudio)
    Else
      modCommonControl.SetChk(frm.chkMed1, mblnEditMed1)
    End If
    modCommonControl.SetChk(frm.chkPnlCat, mblnEditTab)
    modCommonControl.SetChk(frm.chkSearch, mblnEditSearch)
    frm.SetChkAutoComma(mblnEditAutoComma)
    frm.SetChkShowSep(mblnEditShowSep)
    If Not vblnOnlyChkForLoad Then
      ' mblnChangingTxtLines is True only while the four line-count boxes are filled and is reset
      ' to False afterwards.
      frm.mblnChangingTxtLines = True
      frm.mTxtWrdLines.FromSho(mshoEditWrdLines, True)
      frm.mTxtPhrLines.FromSho(mshoEditPhrLines, True)
      frm.mTxtAddLines.FromSho(mshoEditAddLines, True)
      frm.mTxtTabLines.FromSho(mshoEditTabLines, True)
      frm.mblnChangingTxtLines = False
      frm.msngDisplaySizeFac = msngEditDisplaySizeFac
      frm.msngRTFHeightFac = msngEditRtfHeightFac
      modCommonControl.SetChk(frm.chkSearchCase, mblnEditSearchCase)
      modCommonControl.SetChk(frm.chkSearchFullWord, mblnEditSearchFullWord)
      modCommonControl.SetChk(frm.chkSearchWrd, mblnEditSearchWrd)
      modCommonControl.SetChk(frm.chkSearchPhr, mblnEditSearchPhr)
      modCommonControl.SetChk(frm.chkSearchAdd, mblnEditSearchAdd)
      modCommonControl.SetChk(frm.chkSearchMed, mblnEditSearchMed)
      modCommonControl.SetChk(frm.chkSearchLang_1, mblnEditSearchLang_1)
      modCommonControl.SetChk(frm.chkSearchLang_2, mblnEditSearchLang_2)
      modCommonControl.SetChk(frm.chkSearchCat, mblnEditSearchTab)
      modCommonControl.SetCbo(frm.cboSearchFont, mintEditSearchFont)
      modCommonControl.SetCbo(frm.cboSearchDirec, mintEditSearchDirec)
    End If
  End Sub

  ''' <summary>
  ''' Reads every editor and search setting back from the form, however the form was filled, and
  ''' stores vintEditLastVocId as given. The two combos' SelectedIndex values are stored directly,
  ''' so -1 is kept if nothing is selected.
  ''' </summary>
  Friend Overloads Sub GetFromFrm(ByVal frm As uctDBEdit, ByVal vintEditLastVocId As Integer)
    mblnEditApplyFilter = modCommonControl.BlnOfChk(frm.chkApplyFilter)
    mblnEditEmpty = modCommonControl.BlnOfChk(frm.chkEmpty)
    mblnEditWrd1 = modCommonControl.BlnOfChk(frm.chkWrd1)
    mblnEditPhr1 = modCommonControl.BlnOfChk(frm.chkPhr1)
    mblnEditAdd1 = modCommonControl.BlnOfChk(frm.chkAdd1)
    mblnEditView1 = modCommonControl.BlnOfChk(frm.chkView1)
    If frm.UseStudio() Then
      mblnEditStudio = modCommonControl.BlnOfChk(frm.chkMed1)
    Else
      mblnEditMed1 = modCommonControl.BlnOfChk(frm.chkMed1)
    End If
    mblnEditTab = modCommonControl.BlnOfChk(frm.chkPnlCat)
    mblnEditSearch = modCommonControl.BlnOfChk(frm.chkSearch)
    mblnEditAutoComma = modCommonControl.BlnOfChk(frm.chkAutoComma)
    mshoEditWrdLines = frm.mTxtWrdLines.ToSho()
    mshoEditPhrLines = frm.mTxtPhrLines.ToSho()
    mshoEditAddLines = frm.mTxtAddLines.ToSho()
    mshoEditTabLines = frm.mTxtTabLines.ToSho()
    msngEditDisplaySizeFac = frm.msngDisplaySizeFac
    msngEditRtfHeightFac = frm.msngRTFHeightFac
    mblnEditShowSep = modCommonControl.BlnOfChk(frm.chkShowSep)
    mintEditLastVocId = vintEditLastVocId
    mblnEditSearchCase = modCommonControl.BlnOfChk(frm.chkSearchCase)
    mblnEditSearchFullWord = modCommonControl.BlnOfChk(frm.chkSearchFullWord)
    mblnEditSearchWrd = modCommonControl.BlnOfChk(frm.chkSearchWrd)
    mblnEditSearchPhr = modCommonControl.BlnOfChk(frm.chkSearchPhr)
    mblnEditSearchAdd = modCommonControl.BlnOfChk(frm.chkSearchAdd)
    mblnEditSearchMed = modCommonControl.BlnOfChk(frm.chkSearchMed)
    mblnEditSearchLang_1 = modCommonControl.BlnOfChk(frm.chkSearchLang_1)
    mblnEditSearchLang_2 = modCommonControl.BlnOfChk(frm.chkSearchLang_2)
    mblnEditSearchTab = modCommonControl.BlnOfChk(frm.chkSearchCat)
    mintEditSearchFont = frm.cboSearchFont.SelectedIndex
    mintEditSearchDirec = frm.cboSearchDirec.SelectedIndex
  End Sub

  ''' <summary>
  ''' frm.mblnChanging is forced True while the controls are filled and then restored to its earlier
  ''' value rather than to False, so a caller that had already set it keeps it set.
  ''' </summary>
  Friend Overloads Sub SetToFrm(ByVal frm As uctFilter)
    Dim blnChanging As Boolean
    blnChanging = frm.mblnChanging
    frm.mblnChanging = True
    modCommonControl.SetChk(frm.chkShowFilter, mblnFiltShowFilter)
    modCommonControl.SetChk(frm.chkShowChapter, mblnFiltShowChapter)
    modCommonControl.SetCbo(frm.cboVal, CType(mshoFiltVal, Integer))
    modCommonControl.SetCbo(frm.cboAge, CType(mshoFiltAge, Integer))
    modCommonControl.SetCbo(frm.cboUnitCount, CType(mshoFiltUnitCount, Integer))
    frm.mTxtValFrom.FromSho(mshoFiltValFrom, True)
    frm.mTxtValTo.FromSho(mshoFiltValTo, True)
    frm.mTxtAgeFrom.FromSho(mshoFiltAgeFrom, True)
    frm.mTxtAgeTo.FromSho(mshoFiltAgeTo, True)
    frm.mTxtUnitCountFrom.FromSho(mshoFiltUnitCountFrom, True)
    frm.mTxtUnitCountTo.FromSho(mshoFiltUnitCountTo, True)
    ' The limit goes into frm.mintLimitCopy, while GetFromFrm reads it back from frm.mTxtLimit.
    frm.mintLimitCopy = mintFiltLimit
    modCommonControl.SetCbo(frm.cboLimitCrit, CType(mshoFiltLimitCrit, Integer))
    frm.mblnChanging = blnChanging
  End Sub

  ''' <summary>
  ''' Combo positions are stored as Short; a SelectedIndex of -1 is stored as -1.
  ''' </summary>
  Friend Overloads Sub GetFromFrm(ByVal frm As uctFilter)
    mblnFiltShowFilter = modCommonControl.BlnOfChk(frm.chkShowFilter)
    mblnFiltShowChapter = modCommonControl.BlnOfChk(frm.chkShowChapter)
    mshoFiltVal = CType(frm.cboVal.SelectedIndex, Short)
    mshoFiltAge = CType(frm.cboAge.SelectedIndex, Short)
    mshoFiltUnitCount = CType(frm.cboUnitCount.SelectedIndex, Short)
    mshoFiltValFrom = frm.mTxtValFrom.ToSho()
    mshoFiltValTo = frm.mTxtValTo.ToSho()
    mshoFiltAgeFrom = frm.mTxtAgeFrom.ToSho()
    mshoFiltAgeTo = frm.mTxtAgeTo.ToSho()
    mshoFiltUnitCountFrom = frm.mTxtUnitCountFrom.ToSho()
    mshoFiltUnitCountTo = frm.mTxtUnitCountTo.ToSho()
    mshoFiltLimitCrit = CType(frm.cboLimitCrit.SelectedIndex, Short)
    mintFiltLimit = frm.mTxtLimit.ToInt()
  End Sub

  Friend Overloads Sub SetToFrm(ByVal frm As uctPrintCard)
    frm.mTxtHeaderNum.FromInt(mintPrintCardHeaderNum, True)
  End Sub

  Friend Overloads Sub GetFromFrm(ByVal frm As uctPrintCard)
    mintPrintCardHeaderNum = frm.mTxtHeaderNum.ToInt()
  End Sub

  ''' <summary>
  ''' Fields 1 and 2 have their own flags. Checked fields 3 to frm.mintNField are stored by caption
  ''' in mstrTwinFields, each wrapped by the separator: "/Note/Topic/" for two checked captions, or
  ''' just "/" when none is checked.
  ''' </summary>
  Friend Overloads Sub GetFromFrm(ByVal frm As frmDBTwins)
    Dim i As Integer
    Dim strb As System.Text.StringBuilder
    mblnTwinField1 = modCommonControl.BlnOfChk(frm.chkField(1))
    mblnTwinField2 = modCommonControl.BlnOfChk(frm.chkField(2))
    mblnTwinWrd = modCommonControl.BlnOfChk(frm.chkWrd)
    mblnTwinPhr = modCommonControl.BlnOfChk(frm.chkPhr)
    mblnTwinSep = modCommonControl.BlnOfChk(frm.chkSep)
    mblnTwinSty = modCommonControl.BlnOfChk(frm.chkSty)
    mblnTwinMed = modCommonControl.BlnOfChk(frm.chkMed)
    mblnTwinAdd = modCommonControl.BlnOfChk(frm.chkAdd)
    mblnTwinGap = modCommonControl.BlnOfChk(frm.chkGap)
    mblnTwinCaseSensitive = modCommonControl.BlnOfChk(frm.chkCaseSensitive)
    mblnTwinSetBook = modCommonControl.BlnOfChk(frm.chkSetBook)
    mintTwinSetBook = frm.cboSetBookMode.SelectedIndex
    strb = New System.Text.StringBuilder
    strb.Append(mstrTWIN_FIELDS_SEP)
    If frm.mintNField > 2 Then
      For i = 3 To frm.mintNField
        If modCommonControl.BlnOfChk(frm.chkField(i)) Then
          strb.Append(frm.chkField(i).Text)
          strb.Append(mstrTWIN_FIELDS_SEP)
        End If
      Next i
    End If
    mstrTwinFields = strb.ToString()
  End Sub

  Friend Overloads Sub SetToFrm(ByVal frm As frmDBTwins)
    Dim i As Integer
    Dim blnTwinField As Boolean
    modCommonControl.SetChk(frm.chkField(1), mblnTwinField1)
    modCommonControl.SetChk(frm.chkField(2), mblnTwinField2)
    modCommonControl.SetChk(frm.chkWrd, mblnTwinWrd)
    modCommonControl.SetChk(frm.chkPhr, mblnTwinPhr)
    modCommonControl.SetChk(frm.chkSep, mblnTwinSep)
    modCommonControl.SetChk(frm.chkSty, mblnTwinSty)
    modCommonControl.SetChk(frm.chkMed, mblnTwinMed)
    modCommonControl.SetChk(frm.chkAdd, mblnTwinAdd)
    modCommonControl.SetChk(frm.chkGap, mblnTwinGap)
    modCommonControl.SetChk(frm.chkCaseSensitive, mblnTwinCaseSensitive)
    modCommonControl.SetChk(frm.chkSetBook, mblnTwinSetBook)
    modCommonControl.SetCbo(frm.cboSetBookMode, mintTwinSetBook)
    ' A field counts as checked when "/caption/" occurs in mstrTwinFields, so the check follows
    ' the caption rather than the field's position.
    If frm.mintNField > 2 Then
      For i = 3 To frm.mintNField
        blnTwinField = (InStr(mstrTwinFields, mstrTWIN_FIELDS_SEP & frm.chkField(i).Text & _
            mstrTWIN_FIELDS_SEP) > 0)
        modCommonControl.SetChk(frm.chkField(i), blnTwinField)
      Next i
    End If
  End Sub

  ''' <summary>
  ''' Fills the frmMedia import paths for media types 0 to 3 (index 4 is skipped) and the mark
  ''' options. An empty stored path falls back first to the DestForNewFiles source of
  ''' vVF.mMediaSources for vintCall_Part and that type. If there is none, it falls back to
  ''' gInstallInfo.AbsolutePath.
  ''' </summary>
  Friend Overloads Sub SetToFrm(ByVal frm As frmMedia, ByVal vAct As clsAct, ByVal vVF As clsVF, _
      ByVal vUser As clsUser, ByVal vintCall_Part As Integer)
    Dim mt As Short
    Dim objTypeSrc As clsMediaTypeSource
    For mt = 0 To 4
      If mt <> 4 Then
        '--- ImportPath retrieved from VF-Settings
        '--- Does it exist?
        frm.mstrImportPath(mt) = mstrMedImportPath(mt)
        If String.IsNullOrEmpty(frm.mstrImportPath(mt)) Then 'v4.02.001
          objTypeSrc = vVF.mMediaSources(vintCall_Part)(CType(mt, modMain.genuMT)).DestForNewFiles
          If objTypeSrc IsNot Nothing Then
            frm.mstrImportPath(mt) = objTypeSrc.mstrSource
          Else
            frm.mstrImportPath(mt) = gInstallInfo.AbsolutePath( _
                modMain.genuVersion.V5, "", True, vAct, vUser)
          End If
        End If
      End If
    Next mt
    modCommonControl.SetChk(frm.chkMarkLang1, mblnMediMarkLang1)
    modCommonControl.SetChk(frm.chkMarkLang2, mblnMediMarkLang2)
    modCommonControl.SetChk(frm.chkMarkWrd, mblnMediMarkWrd)
    modCommonControl.SetChk(frm.chkMarkPhr, mblnMediMarkPhr)
    modCommonControl.SetChk(frm.chkMarkGap, mblnMediMarkGap)
    modCommonControl.SetChk(frm.chkMarkRig, mblnMediMarkRig)
    modCommonControl.SetChk(frm.chkMarkWro, mblnMediMarkWro)
    modCommonControl.SetChk(frm.chkMarkInf, mblnMediMarkInf)
    modCommonControl.SetCbo(frm.cboMarkFilter, mintMediMarkFilter)
  End Sub

  ''' <summary>
  ''' Copies back paths 0 to 3, including any fallback SetToFrm put in the form, so once this runs
  ''' that fallback becomes the stored path.
  ''' </summary>
  Friend Overloads Sub GetFromFrm(ByVal frm As frmMedia)
    Dim mt As Short
    For mt = 0 To 4
      If mt <> 4 Then
        mstrMedImportPath(mt) = frm.mstrImportPath(mt)
      End If
    Next mt
    mblnMediMarkLang1 = modCommonControl.BlnOfChk(frm.chkMarkLang1)
    mblnMediMarkLang2 = modCommonControl.BlnOfChk(frm.chkMarkLang2)
    mblnMediMarkWrd = modCommonControl.BlnOfChk(frm.chkMarkWrd)
    mblnMediMarkPhr = modCommonControl.BlnOfChk(frm.chkMarkPhr)
    mblnMediMarkGap = modCommonControl.BlnOfChk(frm.chkMarkGap)
    mblnMediMarkRig = modCommonControl.BlnOfChk(frm.chkMarkRig)
    mblnMediMarkWro = modCommonControl.BlnOfChk(frm.chkMarkWro)
    mblnMediMarkInf = modCommonControl.BlnOfChk(frm.chkMarkInf)
    mintMediMarkFilter = frm.cboMarkFilter.SelectedIndex
  End Sub

  Friend Property SelectionForm() As menuSelectionForm
    Get
      Return meintSelectionForm
    End Get
    Set(ByVal Value As menuSelectionForm)
      meintSelectionForm = Value
    End Set
  End Property

  ''' <summary>
  ''' Gets and sets the tab remembered for each uctFilter client; Frame, OutputFrame, DBEdit and
  ''' TutStart each have their own field. Any other client calls UnexpectedCase. If that returns,
  ''' the Get yields the enum default, ChapDir, and the Set changes nothing.
  ''' </summary>
  Default Friend Property Item( _
        ByVal veintCallClient As uctFilter.menuClient) As menuSelectionTab
    Get
      Select Case veintCallClient
      Case uctFilter.menuClient.Frame
        Return meintSelectionTab_Frame
      Case uctFilter.menuClient.OutputFrame
        Return meintSelectionTab_OutputFrame
      Case uctFilter.menuClient.DBEdit
        Return meintSelectionTab_DBEdit
      Case uctFilter.menuClient.TutStart
        Return meintSelectionTab_TutStart
      Case Else
        UnexpectedCase("")
      End Select
    End Get
    Set(ByVal Value As menuSelectionTab)
      Select Case veintCallClient
      Case uctFilter.menuClient.Frame
        meintSelectionTab_Frame = Value
      Case uctFilter.menuClient.OutputFrame
        meintSelectionTab_OutputFrame = Value
      Case uctFilter.menuClient.DBEdit
        meintSelectionTab_DBEdit = Value
      Case uctFilter.menuClient.TutStart
        meintSelectionTab_TutStart = Value
      Case Else
        UnexpectedCase("")
      End Select
    End Set
  End Property

End Class
