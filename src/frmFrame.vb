' Main application window whose constructor does all the setup shown here. It first gathers the
' designer's buttons and menu items into index-addressed arrays and builds the left, right and
' centre symbol bars on pnlBottom. It then loads the menu images and sizes the window to the start
' size. Finally it publishes itself through gfrmFrame and runs the URL configuration, user
' interface, colour, level, logo, tutorial picture and task height setup in that order.
' mblnInitializeDone holds the EarlyInitializeDone result during these calls and becomes True only
' after they all return. MenuItemArray grows a designer menu item into a numbered array of sibling
' items that share one click handler.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmFrame
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Private components As System.ComponentModel.IContainer
#End Region

    ''' <summary>
    ''' Fixed identity of this form in modForms' genuForm enumeration.
    ''' </summary>
    Private Const meintForm As modForms.genuForm = modForms.genuForm.Frame
    ''' <summary>
    ''' While New runs, this holds EarlyInitializeDone's result; it is set to True only after every
    ''' setup call in New has returned.
    ''' </summary>
    Private mblnInitializeDone As Boolean
    ''' <summary>
    ''' Set to True as the last setup step in New.
    ''' </summary>
    Private mblnJustLoaded As Boolean
    Private mblnActivatedCompleted As Boolean
    Private mblnFrmBoundsSet As Boolean
    Friend mAct As clsAct
    Private mUnitOpt As clsUnitOpt
    Friend mURLConfig As clsURLConfig
    ''' <summary>
    ''' Start width and height, in pixels, handed to SetFrmBounds in New, giving a 1024 by 768
    ''' window.
    ''' </summary>
    Private Const mintSTART_WIDTH_px As Integer = 1024
    Private Const mintSTART_HEIGHT_px As Integer = 768
    ''' <summary>
    ''' Every OFF is 0 and every ON is 1, so the value alone does not tell which button a state
    ''' belongs to. A state can be flipped as 1 - state (1 - 0 = 1, 1 - 1 = 0).
    ''' </summary>
    Private Const mintCMD_STATE_BOOK_OFF As Integer = 0
    Private Const mintCMD_STATE_BOOK_ON As Integer = 1
    Private Const mintCMD_STATE_FULL_SCREEN_OFF As Integer = 0
    Private Const mintCMD_STATE_FULL_SCREEN_ON As Integer = 1
    Private Const mintCMD_STATE_PHON_OFF As Integer = 0
    Private Const mintCMD_STATE_PHON_ON As Integer = 1
    Private Const mintCMD_STATE_TEXT_OFF As Integer = 0
    Private Const mintCMD_STATE_TEXT_ON As Integer = 1
    Private Const mintCMD_STATE_TRAZ_FULL_SCREEN_OFF As Integer = 0
    Private Const mintCMD_STATE_TRAZ_FULL_SCREEN_ON As Integer = 1
    Private Const mintCLIENT_BORDER_px As Integer = 0
    Private Const mintPIC_FILE_HEIGHT_STANDARD_px As Integer = 570
    Private Const mintPIC_FILE_HEIGHT_NEW_CONT_MIN_px As Integer = 272
    Private mstrFolder As String
    Friend mFileDir As clsChapDirs
    Private mFileDirStyles As clsDirStyles
    Private mstrFileListFolder As String
    Private mPopupFileDirEntry As clsFileDirEntry
    Friend mTasks As clsTasks
    Friend mTasksNewCont As clsTasks
    Private mSymbolsLeft As clsFrameSymbols
    Private mSymbolsGen As clsFrameSymbols
    Private mSymbolsRight As clsFrameSymbols
    ''' <summary>
    ''' Equals the 18 buttons placed in cmdGen by New, so valid indices run from 0 to 17.
    ''' </summary>
    Private Const mintN_CMD_GEN As Short = 18
    Private cmdGen() As System.Windows.Forms.Button
    Private mmuGenSymbol() As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Slot 0 is Nothing; slots 1 to intMMmuLoadLast hold the items, so an index equals the item's
    ''' name suffix.
    ''' </summary>
    Friend mmuLoadLast() As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Highest index of mmuLoadLast, taken from clsUser.mintM_LOAD_LAST.
    ''' </summary>
    Private intMMmuLoadLast As Integer
    Friend mmuURLConfig() As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Highest index of mmuURLConfig; New sets it to 1 because only the designer's item exists.
    ''' </summary>
    Private intMMmuURLConfig As Integer
    Friend mmuImportVT() As System.Windows.Forms.ToolStripMenuItem
    Friend mnuChild() As System.Windows.Forms.ToolStripItem
    Private mmuUserLevelL() As System.Windows.Forms.ToolStripMenuItem
    Private mmuInfoFontMap() As System.Windows.Forms.ToolStripMenuItem
    Friend mblnShowingFontMap As Boolean
    Friend mshoMenuStep As Short
    Private mblnFullScreen As Boolean
    Private mintBookVocID As Integer
    Private mintCorrectVocID As Integer
    Private mrecPicTutPicBounds As System.Drawing.Rectangle
    Private mstrTitle As String
    Private mTextRendererMenu As clsTextRenderer
    Private mimgMenuL As System.Drawing.Image
    Private mimgMenuM As System.Drawing.Image
    Private mimgMenuR_ProgramTitle As System.Drawing.Image
    Private mstrImgMenuRCaption As String
    Private mintPicTaskHeightWithTutPic As Integer
    Private mintPicTaskHeightWithoutTutPic As Integer
    Private mintTutPicBottomGap_px As Integer
    Private mblnInstallPackages As Boolean
    Private mintDelMe As Integer

    ''' <summary>
    ''' The main window: after the designer's controls it builds the control arrays, the file panel,
    ''' the symbol bars, the task lists and the texts and colours, and registers itself as gfrmFrame.
    ''' Form_Shown then runs the trial check and menu step 0 (login).
    ''' </summary>
    Public Sub New()
        MyBase.New()

        InitializeComponent()
        clsMonoProblem.InitializeComponent2(Me)

        ' Control arrays; the index is the number of the designer name (mmuImportVT_1 is 1).
        cmdGen = New Button() {cmdGenCont, cmdGenOK, cmdGenStat, cmdGenTipp, cmdGenTipps, cmdGenPrint, _
            cmdGenSolve, cmdGenInput, cmdGenTranslation, cmdGenPause, cmdGenBack, cmdGenIPAQU, cmdGenIPAAN, _
            cmdGenTextQU, cmdGenTextAN, cmdGenUpload, cmdGenRefresh, cmdGenTrazFullScreen}
        ' Same order as cmdGen, so cmdGen(i) and mmuGenSymbol(i) are the button and menu item of
        ' one symbol, e.g. index 10 is Back in both.
        mmuGenSymbol = New ToolStripMenuItem() {mmuSymbolCont, mmuSymbolOK, mmuSymbolStat, mmuSymbolTipp, _
            mmuSymbolTipps, mmuSymbolPrint, mmuSymbolSolve, mmuSymbolInput, mmuSymbolTranslation, mmuSymbolPause, _
            mmuSymbolBack, mmuSymbolIPAQU, mmuSymbolIPAAN, mmuSymbolTextQU, mmuSymbolTextAN, mmuSymbolUpload, _
            mmuSymbolRefresh, mmuSymbolTrazFullScreen}
        ' Slot 0 is left empty so that mmuImportVT(3) is mmuImportVT_3.
        mmuImportVT = New ToolStripMenuItem() {Nothing, mmuImportVT_1, mmuImportVT_2, mmuImportVT_3, mmuImportVT_4, mmuImportVT_5}
        ' Unlike the other arrays this one starts at 0, matching user levels 0 to 3 and the four
        ' states of the user level symbol.
        mmuUserLevelL = New ToolStripMenuItem() {mmuUserLevelL_0, mmuUserLevelL_1, mmuUserLevelL_2, mmuUserLevelL_3}
        intMMmuLoadLast = clsUser.mintM_LOAD_LAST
        ' With a count of 4, for example, the array gets slots 0 to 4: slot 0 stays Nothing, slot
        ' 1 is mmuLoadLast_1 and slots 2 to 4 are new items.
        mmuLoadLast = MenuItemArray(mmuLoadLast_1, intMMmuLoadLast, AddressOf mmuLoadLast_Click)
        mmuInfoFontMap = MenuItemArray(mmuInfoFontMap_1, gintM_FONT_MAP_MENU, AddressOf mmuInfoFontMap_Click)
        intMMmuURLConfig = 1
        ' Holds only the designer item at index 1, in line with intMMmuURLConfig.
        mmuURLConfig = New ToolStripMenuItem() {Nothing, mmuURLConfig_1}

        mFileDirStyles = New clsDirStyles(clsChapDirs.menuDirType.FileDir, gblnFILE_DIR_IMAGES)
        ' The file panel draws on picFileDir and scrolls with vsbFileDir.
        mFileDir = New clsChapDirs(clsChapDirs.menuDirType.FileDir, picFileDir, vsbFileDir)
        mTextRendererMenu = New clsTextRenderer(1.0!, 1.0!)
        ' The renderer uses the main menu strip's font.
        mTextRendererMenu.Font = mnsMain.Font

        ' Left: file symbols; right: bookmark, full screen, user level; centre: the symbols of the
        ' open child (menuGen). Symbols with several states add one image set per state.
        mSymbolsLeft = New clsFrameSymbols(pnlBottom, HorizontalAlignment.Left, imlGen, 0)
        With mSymbolsLeft
            .Add(clsImageButton.menuType.FrameInfo, cmdInfo, mmuSymbolInfo, ToolTip1, "Info.bmp")
            .Add(clsImageButton.menuType.FrameDict, cmdDict, mmuSymbolDict, ToolTip1, "Dictionary.bmp")
            .Add(clsImageButton.menuType.FrameCorrect, cmdCorrect, mmuSymbolCorrect, ToolTip1, "Correct.bmp", True)
            .Add(clsImageButton.menuType.FrameEdit, cmdEdit, mmuSymbolEdit, ToolTip1, "Edit.bmp", True)
        End With
        mSymbolsRight = New clsFrameSymbols(pnlBottom, HorizontalAlignment.Right, imlGen, 0)
        With mSymbolsRight
            .Add(clsImageButton.menuType.FrameBookmark, cmdBook, mmuSymbolBook, ToolTip1, "BookmarkOff.bmp")
            .Symbol(clsImageButton.menuType.FrameBookmark).AddState("BookmarkOn.bmp", False)
            .Add(clsImageButton.menuType.FrameFullScreen, cmdFullScreen, mmuSymbolFullScreen, ToolTip1, "FullScreenOff.bmp")
            .Symbol(clsImageButton.menuType.FrameFullScreen).AddState("FullScreenOn.bmp", False)
            ' The base image is state 0; the three added states make states 1 to 3, one per user
            ' level.
            .Add(clsImageButton.menuType.FrameUserLevel, cmdUserLevel, mmuSymbolUserLevel, ToolTip1, "Userlevel0.bmp")
            .Symbol(clsImageButton.menuType.FrameUserLevel).AddState("UserLevel1.bmp", False)
            .Symbol(clsImageButton.menuType.FrameUserLevel).AddState("UserLevel2.bmp", False)
            .Symbol(clsImageButton.menuType.FrameUserLevel).AddState("UserLevel3.bmp", False)
        End With
        mSymbolsGen = New clsFrameSymbols(pnlBottom, HorizontalAlignment.Center, imlGen, 0)
        With mSymbolsGen
            .Add(clsImageButton.menuType.FrameBack, cmdGenBack, mmuSymbolBack, ToolTip1, "Back.bmp")
            .Add(clsImageButton.menuType.FramePause, cmdGenPause, mmuSymbolPause, ToolTip1, "Pause.bmp")
            .Add(clsImageButton.menuType.FrameIPAQU, cmdGenIPAQU, mmuSymbolIPAQU, ToolTip1, "PhonOff.bmp")
            .Symbol(clsImageButton.menuType.FrameIPAQU).AddState("PhonOn.bmp", False)
            .Add(clsImageButton.menuType.FrameTextQU, cmdGenTextQU, mmuSymbolTextQU, ToolTip1, "TextOff.bmp")
            .Symbol(clsImageButton.menuType.FrameTextQU).AddState("TextOn.bmp", False)
            .Add(clsImageButton.menuType.FrameTextAN, cmdGenTextAN, mmuSymbolTextAN, ToolTip1, "TextOff.bmp")
            .Symbol(clsImageButton.menuType.FrameTextAN).AddState("TextOn.bmp", False)
            .Add(clsImageButton.menuType.FrameIPAAN, cmdGenIPAAN, mmuSymbolIPAAN, ToolTip1, "PhonOff.bmp")
            .Symbol(clsImageButton.menuType.FrameIPAAN).AddState("PhonOn.bmp", False)
            .Add(clsImageButton.menuType.FrameInput, cmdGenInput, mmuSymbolInput, ToolTip1, "Input.bmp")
            .Add(clsImageButton.menuType.FrameTranslation, cmdGenTranslation, mmuSymbolTranslation, ToolTip1, "Translation.bmp")
            .Add(clsImageButton.menuType.FrameStat, cmdGenStat, mmuSymbolStat, ToolTip1, "Stats.bmp")
            .Add(clsImageButton.menuType.FrameTrazFullScreen, cmdGenTrazFullScreen, mmuSymbolTrazFullScreen, ToolTip1, "GameFullScreenOff.bmp")
            .Symbol(clsImageButton.menuType.FrameTrazFullScreen).AddState("GameFullScreenOn.bmp", False)
            .Add(clsImageButton.menuType.FramePrint, cmdGenPrint, mmuSymbolPrint, ToolTip1, "Print.bmp")
            .Add(clsImageButton.menuType.FrameSolve, cmdGenSolve, mmuSymbolSolve, ToolTip1, "Solve.bmp")
            .Add(clsImageButton.menuType.FrameTipps, cmdGenTipps, mmuSymbolTipps, ToolTip1, "Hints.bmp")
            .Add(clsImageButton.menuType.FrameTipp, cmdGenTipp, mmuSymbolTipp, ToolTip1, "Hint.bmp")
            .Add(clsImageButton.menuType.FrameOK, cmdGenOK, mmuSymbolOK, ToolTip1, "OK.bmp")
            .Add(clsImageButton.menuType.FrameCont, cmdGenCont, mmuSymbolCont, ToolTip1, "Next.bmp")
            .Add(clsImageButton.menuType.FrameUpload, cmdGenUpload, mmuSymbolUpload, ToolTip1, "Upload.bmp", True)
            .Add(clsImageButton.menuType.FrameRefresh, cmdGenRefresh, mmuSymbolRefresh, ToolTip1, "Refresh.bmp", True)
        End With

        mimgMenuL = gInstallInfo.LoadImage(clsFile.menuType.MenuL, "", "")
        mimgMenuM = gInstallInfo.LoadImage(clsFile.menuType.MenuM, "", "")
        ' Applies the 1024 by 768 start size; picTrain and picTutPic are passed along with the
        ' form.
        SetFrmBounds(Me, mintSTART_WIDTH_px, mintSTART_HEIGHT_px, picTrain, picTutPic)

        mblnInitializeDone = EarlyInitializeDone()
        ' Only the first instance registers itself; a later instance leaves the existing gfrmFrame
        ' in place.
        If gfrmFrame Is Nothing Then gfrmFrame = Me

        LoadURLConfig()
        ' FirstTimeStoreIDs and FirstTime select the first-run modes of these handlers.
        UIChanged(clsUserInterface.menuResolveMode.FirstTimeStoreIDs)
        ColorsChanged(clsColors.menuResolveMode.FirstTime)
        LevelChanged()
        LoadLogo()
        TutPicGetBorders()
        SetPicTaskHeight()

        mblnJustLoaded = True
        mblnInitializeDone = True
    End Sub

    ''' <summary>
    ''' Completes a menu control array from its designer item vmmu1 (name ending in "_1"): items 2 to
    ''' vintCount are created after it, named with their index, and clicked through vehdClick.
    ''' </summary>
    ''' <summary>
    ''' The shop links: the setup's URL configuration file (Data/Cfg), else the edition's standard one.
    ''' </summary>
    Friend Sub LoadURLConfig()
        ' mURLConfig is cleared first, so it stays Nothing when the file is not found and
        ' CreateStandardURLConfig is False; users of mURLConfig must allow for that.
        Dim filURLConfig As clsFile = gInstallInfo.File(clsFile.menuType.URLConfig)
        mURLConfig = Nothing
        If filURLConfig.Found OrElse gAccess.CreateStandardURLConfig Then
            mURLConfig = New clsURLConfig
            ' A found file is read as a public configuration in format V5; otherwise the new
            ' object only gets its preferences from SetPrefs.
            If filURLConfig.Found Then mURLConfig.LoadPublic(genuVersion.V5, filURLConfig.PathFile) Else mURLConfig.SetPrefs()
        End If
    End Sub

    ''' <summary>
    ''' vmmu1 must sit in the drop-down of a ToolStripMenuItem, and vintCount must be at least 1, or
    ''' mmuArray(1) is out of range.
    ''' </summary>
    Private Shared Function MenuItemArray(ByVal vmmu1 As ToolStripMenuItem, ByVal vintCount As Integer, _
                                          ByVal vehdClick As EventHandler) As ToolStripMenuItem()
        ' Upper bound vintCount gives vintCount + 1 slots; slot 0 is never filled, so indices
        ' match name suffixes.
        Dim mmuArray(vintCount) As ToolStripMenuItem
        ' The new items go into the same drop-down list as vmmu1.
        Dim mmuItems As ToolStripItemCollection = CType(vmmu1.OwnerItem, ToolStripMenuItem).DropDownItems
        mmuArray(1) = vmmu1
        ' With vintCount 1 the loop does not run, and the array holds only vmmu1 at index 1.
        For i As Integer = 2 To vintCount
            mmuArray(i) = New ToolStripMenuItem
            ' The name is NameWithoutIndex of the first item's name plus "_" and the index, e.g.
            ' the suffix "_3" for i = 3.
            mmuArray(i).Name = NameWithoutIndex(vmmu1.Name) & "_" & CStr(i)
            ' New items copy the first item's visibility at creation time.
            mmuArray(i).Visible = vmmu1.Visible
            ' Each item goes directly after its predecessor, so item 2 follows item 1, item 3
            ' follows item 2, and the menu order matches the indices.
            mmuItems.Insert(mmuItems.IndexOf(mmuArray(i - 1)) + 1, mmuArray(i))
            ' Only items 2 and up are given vehdClick here; the first item's click wiring is not
            ' done in this function.
            AddHandler mmuArray(i).Click, vehdClick
        Next
        Return mmuArray
    End Function


End Class
