' Builds, lays out and paints a scrollable tree in a PictureBox, in one of two kinds. A chapter
' directory groups the vocabulary entries of a selection by up to four fields and shows statistics
' columns. A file directory lists language folders and their vocabulary and type files, gathered
' from up to three locations. Both Create variants fill the 1-based array mChapDir with entries
' that carry a level, and put a sentinel with level -1 just past the last one, which many loops
' rely on to stop. CalcDirPos gives each visible entry a pixel top, Show paints the rows from the
' scrollbar position and records icon rectangles, and the mouse handlers use those rectangles to
' open, close and select chapters before repainting. Validity is tracked by blnMade, which
' compares a per-instance version with a shared counter per directory type that ClearAll raises;
' the selection, painting, mouse and file-lookup members refuse to work while it is false.
Option Explicit On

Friend Class clsChapDirs
	
	''' <summary>
	''' Separates nested chapter levels inside one caption: CreateEnterExtract splits a caption
	''' "A\B" into two tree levels, A above B, and an empty segment becomes an unnamed level.
	''' </summary>
	Friend Const mstrCHAP_DIR_SEP As String = "\"
	''' <summary>
	''' Delimits field names in the running list CdColReadList inside the private Create, so a name
	''' already used is found as "#name#" and not added a second time.
	''' </summary>
	Friend Const mstrVF_TARGET_GROUP_SEP As String = "#"
	
	''' <summary>
	''' Pixel distance from an entry's inset to the start of its caption in the plain file
	''' directory; Show uses it as intTextYInset_px, the room reserved for the icon.
	''' </summary>
	Private Const intFILE_DIR_TEXT_OFFSET_PX As Integer = 22
	''' <summary>
	''' Same caption offset for the file directory drawn with images; Show scales it by the
	''' horizontal DPI factor.
	''' </summary>
	Private Const intFDIMAGES_TEXT_OFFSET_PX As Integer = 27
	
	''' <summary>
	''' Icon gaps for the chapter directory, the plain file directory and the image mode: Show
	''' subtracts the chosen gap from both icon rectangles, so the icon stops that many pixels short
	''' of the caption.
	''' </summary>
	Private Const intCHAP_DIR_ICON_GAP_PX As Integer = 8
	Private Const intFILE_DIR_ICON_GAP_PX As Integer = 4
	Private Const intFDIMAGES_ICON_GAP_PX As Integer = 0
	
	''' <summary>
	''' Factors applied to the level inset of each style: full indentation for the chapter directory
	''' and the image mode, 80 percent for the plain file directory, and only a quarter for the
	''' compact frame view (vblnOnFrame).
	''' </summary>
	Private Const sngCHAP_DIR_INSET_FAC As Single = 1
	Private Const sngFILE_DIR_INSET_FAC As Single = 0.8!
	Private Const sngFDIMAGES_INSET_FAC As Single = 1
	Private Const sngMDI_INSET_FAC As Single = 0.25!
	
	''' <summary>
	''' Extra horizontal text inset in image mode, passed through Pix and added in Show for folder
	''' rows (level 0) and for file rows respectively, so captions clear the folder and file
	''' pictures.
	''' </summary>
	Private Const intFDIMAGES_FOLDER_INSET_R_px As Integer = 5
	Private Const intFDIMAGES_FILE_INSET_R_px As Integer = 16
	
	Friend Shared strFILE_DIR_MULTILINE_SEP_CHARS() As String = New String() {" ", "-"}
	
	''' <summary>
	''' Caption offset for the chapter directory; a shared field rather than a constant, set to 52
	''' in the shared constructor.
	''' </summary>
	Friend Shared intCHAP_DIR_TEXT_OFFSET_PX As Integer
	
	''' <summary>
	''' Selects which row FileDirEntryIndex looks for in a folder: the folder row itself, the first
	''' file, the last file that is not the new-file placeholder, the last file of any kind, or the
	''' placeholder.
	''' </summary>
	Friend Enum menuFileDirEntryType As Integer
		Folder
		FirstFile
		LastFile
		LastEntry
		NewFile
	End Enum
	
	''' <summary>
	''' The directory kinds; blnMade is always false for ServerDir, and each Create overload rejects
	''' the wrong kind through UnexpectedCase.
	''' </summary>
	Friend Enum menuDirType As Integer
		ChapDir
		FileDir
		ServerDir
	End Enum
	
	''' <summary>
	''' Optional first grouping field built from the tutor data: none, one chapter per tutor box, or
	''' two chapters for entries in and out of the tutor.
	''' </summary>
	Friend Enum menuGroupByTut As Integer
		None
		SupplyAndBox
		InOrOut
	End Enum
	
	''' <summary>
	''' How the private Create sets the open, selected and visible flags once the tree is built: all
	''' closed, all open, restored from the saved strings (with or without selection), or derived
	''' from what is already chosen in the tutor.
	''' </summary>
	Friend Enum menuPreSelect As Integer
		NoneOpenNoneSelected
		AllOpenNoneSelected
		LastOpenNoneSelected
		LastOpenLastSelected
		CurTutSelection
	End Enum
	
	''' <summary>
	''' Display mode of one statistics column, read through StatColType; a Hidden column takes no
	''' width at all.
	''' </summary>
	Friend Enum menuStatColType As Integer
		Hidden
		Text
		Color
		TextAndColor
	End Enum
	
	''' <summary>
	''' Indexes the statistics columns. The header, tooltip and painting loops run from 0 to
	''' mintN_STATS_COL - 1, so only the first six members ever get a column.
	''' </summary>
	Friend Enum menuStatsCol As Integer
		VocCount
		LearnedCount
		LearnedPerc
		UnitCount
		Value
		Age
		Mix
	End Enum
	
	''' <summary>
	''' Indexed by the line number of a wrapped caption (1 or 2); the shared constructor sets 0 and
	''' 8, so a second caption line is drawn 8 pixels further right.
	''' </summary>
	Friend Shared intEXTRA_FILE_DIR_LINE_INSET(2) As Integer
	Friend Shared mstrFILE_ORDER_DEU() As String = New String() {"Konjugationen"}
	Friend Shared mstrFILE_ORDER_ENG() As String = New String() {"Grundwortschatz 2009", "Grundwortschatz", "Basiswortschatz 2009", "Basiswortschatz", "Aufbauwortschatz 2009", "Aufbauwortschatz", "Der Englisch-Kurs", "Network", "Network 1", "Network 2", "Network 3", "Redensarten", "Business English", "Business English thematisch", "Business English situativ", "Der Business-English-Kurs", "Konjugationen"}
	Friend Shared mstrFILE_ORDER_FRA() As String = New String() {"Grundwortschatz 2009", "Grundwortschatz", "Basiswortschatz 2009", "Basiswortschatz", "Aufbauwortschatz 2009", "Aufbauwortschatz", "Der Französisch-Kurs", "Couleurs de France", "Couleurs de France 1", "Couleurs de France 2", "Couleurs de France 3", "Konjugationen"}
	Friend Shared mstrFILE_ORDER_ITA() As String = New String() {"Grundwortschatz 2009", "Grundwortschatz", "Basiswortschatz 2009", "Basiswortschatz", "Aufbauwortschatz 2009", "Aufbauwortschatz", "Der Italienisch-Kurs", "Allora, andiamo!", "Allora, andiamo! 1", "Allora, andiamo! 2", "Allora, andiamo! 3", "Konjugationen"}
	Friend Shared mstrFILE_ORDER_SPA() As String = New String() {"Grundwortschatz 2009", "Grundwortschatz", "Basiswortschatz 2009", "Basiswortschatz", "Aufbauwortschatz 2009", "Aufbauwortschatz", "Der Spanisch-Kurs", "El Nuevo Curso", "El Nuevo Curso 1", "El Nuevo Curso 2", "El Nuevo Curso 3", "Konjugationen"}
	Friend Shared mstrFILE_ORDER_LAT() As String = New String() {"Grundwortschatz", "Basiswortschatz", "Aufbauwortschatz", "Konjugationen"}
	Friend Const mintM_FIELD As Integer = 4 'Anzahl an Kapitelhierarchie-Ebenen
	''' <summary>
	''' Upper age bound in days. Besides serving as the clamp, passing exactly this value as
	''' vintAgeMax switches off the upper age test in Create and keeps entries that were never
	''' trained.
	''' </summary>
	Friend Const mintAGE_MAX As Integer = 9999
	''' <summary>
	''' Limits used by the unfiltered Create overload: value 0 to 100 and unit count 0 to 999, with
	''' unit counts clamped to that maximum before any test.
	''' </summary>
	Friend Const mintVALUE_MAX As Integer = 100
	Friend Const mintUNIT_COUNT_MAX As Integer = 999
	''' <summary>
	''' Size of the per-level arrays in CalcSelectionType, the private Create and the mouse
	''' handlers; CreateEnterExtract cuts chapter depth to 30 so levels always fit.
	''' </summary>
	Private Const mintDEPTH_MAX As Integer = 32
	
	''' <summary>
	''' Extra vertical gap in image mode before every folder row except the first, added by
	''' CalcDirPos.
	''' </summary>
	Private Const mintFDI_FOLDER_GAP_Y As Integer = 1
	
	''' <summary>
	''' Default row heights in image mode. The shared constructor raises them to the taller of the
	''' open and closed pictures, and CalcDirPos scales them by the vertical DPI factor.
	''' </summary>
	Private Shared mintFDI_FILE_HEIGHT As Integer = 25
	Private Shared mintFDI_FOLDER_HEIGHT As Integer = 30
	
	''' <summary>
	''' Number of statistics columns that are laid out and painted.
	''' </summary>
	Friend Const mintN_STATS_COL As Integer = 6
	
	''' <summary>
	''' Set only by the constructor; decides which Create overload is accepted and which painting
	''' and mouse branches run.
	''' </summary>
	Private meintType As menuDirType
	Private mpic As PictureBox
	Private mvsb As VScrollBar
	
	''' <summary>
	''' The ordered list of entries, by voc ID and hash, that the chapter directory was built from;
	''' Apply walks it to count and copy the selected entries in this order.
	''' </summary>
	Private mSelection As New clsSelection
	
	Friend mTextRenderer As New clsTextRenderer(1, 1)
	
	''' <summary>
	''' Set by the short Show overload from the Graphics DPI. CalcDirPos uses the vertical factor to
	''' scale image-mode heights, so positions computed before that first Show use 1.
	''' </summary>
	Private msngDpiFacX As Single = 1
	Private msngDpiFacY As Single = 1
	
	''' <summary>
	''' Grouping fields in slots 1 to mintM_FIELD, with slot 0 unused. They are created once in the
	''' constructor and cleared by Create; mintNField counts how many are active, starting at slot
	''' 1.
	''' </summary>
	Friend mField(mintM_FIELD) As clsChapDirField
	Friend mintNField As Integer
	
	''' <summary>
	''' Flat tree in pre-order: slots 1 to mintNChapDir hold entries whose mintLevel gives their
	''' depth, each child directly after its parent. Slot mintNChapDir + 1 holds a sentinel with
	''' level -1, and mintMChapDir is the allocated upper bound.
	''' </summary>
	Private mChapDir() As clsChapDir
	Private mintNChapDir As Integer
	Private mintMChapDir As Integer
	
	''' <summary>
	''' Leaf and group-counter extracts kept sorted by their field IDs, so CreateFindChapDirExtract
	''' can binary-search them; the private Create turns them into chapter entries in this order.
	''' </summary>
	Private mExtract() As clsChapDirExtract
	Private mintNExtract As Integer
	Private mintMExtract As Integer
	
	''' <summary>
	''' Reference date for all ages: in Create and in Show, an entry's age is the number of days
	''' between this date and the date it was last learned.
	''' </summary>
	Private mdtmCreationDate As Date
	''' <summary>
	''' The folder the file directory was last built for.
	''' </summary>
	Private mstrSelFolder As String
	Private mstrSelFile As String
	''' <summary>
	''' Folder of the folder row last returned by the mouse overload of FileDirEntry;
	''' RefreshVsbFileDir scrolls it into view once and then clears it.
	''' </summary>
	Private mstrFolderJustClicked As String
	
	''' <summary>
	''' Re-entrancy guard for painting: Show returns at once while it is set.
	''' </summary>
	Private mblnShowChapDirRunning As Boolean
	
	''' <summary>
	''' Filled by Show for every chapter or folder row it paints. mrecIcon spans from the
	''' directory's left edge to the caption, mrecIconSmall covers only the icon area after the
	''' inset, and mintChapDirOfIcon gives each row's chapter index. The mouse handlers hit-test
	''' against these arrays, so they always describe the last paint.
	''' </summary>
	Private mrecIcon() As Rectangle
	Private mrecIconSmall() As Rectangle
	Private mintChapDirOfIcon() As Integer
	Private mintNIcon As Integer
	
	''' <summary>
	''' Pixel height of all visible rows, from CalcDirPos, for the normal view and the frame view
	''' respectively.
	''' </summary>
	Private mintTotalHeight_px As Integer
	Private mintMdiTotalHeight_px As Integer
	
	''' <summary>
	''' Chapter index of the last click handled by pic_MouseDown2, the anchor of a shift-click
	''' range; 0 means there is none.
	''' </summary>
	Private mintLastSelect As Integer
	''' <summary>
	''' Position and chapter of the hover underline or highlight; a Y of 0 means no line is shown,
	''' which LastLineClear restores.
	''' </summary>
	Private mintLastLineX_Px As Integer
	Private mintLastLineY_Px As Integer
	Private mintLastLineEntry As Integer
	
	''' <summary>
	''' Horizontal layout computed by Show: where the statistics columns begin and end, where the
	''' entries start, and how wide they are.
	''' </summary>
	Private mintColsLeft_Px As Integer
	Private mintDirLeft_Px As Integer
	Private mintDirWidth_Px As Integer
	Private mintColsRight_Px As Integer
	
	''' <summary>
	''' Set through blnVisible; while it is false, Show paints only the background and the mouse
	''' handlers do nothing.
	''' </summary>
	Private mblnChapDirVis As Boolean
	''' <summary>
	''' Localised header and tooltip texts of the statistics columns, filled by CreateColumnTexts.
	''' </summary>
	Friend mstrColumnHeader(mintN_STATS_COL - 1) As String
	Private mstrColumnToolTip(mintN_STATS_COL - 1) As String
	''' <summary>
	''' Hover regions collected during each paint; pic_MouseMoveToolTip looks up the text under the
	''' mouse in them.
	''' </summary>
	Private mToolTips As New clsToolTips
	Private mintNToolTip As Integer
	Private mintMToolTip As Integer
	
	''' <summary>
	''' One bit per voc ID, kept between calls to Apply and recreated only when the highest voc ID
	''' of the file changes.
	''' </summary>
	Private mbitUsedOfVocID As BitArray = Nothing
	''' <summary>
	''' Number of selected entries counted by the last Apply; read through intChapDirCount.
	''' </summary>
	Private mintChapDirCount As Integer
	
	''' <summary>
	''' Shared build counters, one per directory type, that ClearAll raises; an instance counts as
	''' built while its mintVersion has reached the counter of its own type.
	''' </summary>
	Private Shared mintVersionCountChapDir As Integer
	Private Shared mintVersionCountFileDir As Integer
	Private mintVersion As Integer
	
	''' <summary>
	''' Set through blnAllowMouseButton and by pic_MouseUp; while it is true, moving over a row with
	''' the left button held selects that row as a click would.
	''' </summary>
	Private mblnAllowMouseButton As Boolean
	
	''' <summary>
	''' Pictures for the image-mode file directory, loaded once by the shared constructor and shared
	''' by every instance.
	''' </summary>
	Private Shared mimgDirDownload As Image
	
	Private Shared mimgDirFileClosed As Image
	Private Shared mimgDirFileClosedTut As Image
	Private Shared mimgDirFileNew As Image
	Private Shared mimgDirFileOpen As Image
	Private Shared mimgDirFileOpenTut As Image
	
	Private Shared mimgDirFolderClosed As Image
	Private Shared mimgDirFolderClosedTut As Image
	Private Shared mimgDirFolderNew As Image
	Private Shared mimgDirFolderOpen As Image
	Private Shared mimgDirFolderOpenTut As Image
	
	Private Shared mimgDirSep As Image
	
	Private Shared mimgLocationCommon As Image
	Private Shared mimgLocationCommonWeb As Image
	Private Shared mimgLocationInstalled As Image
	Private Shared mimgLocationInstalledWeb As Image
	Private Shared mimgLocationPersonal As Image
	Private Shared mimgLocationPersonalWeb As Image
	
	''' <summary>
	''' Flag pictures per language, drawn beside folders and files in image mode by ShowDrawFlag.
	''' </summary>
	Friend Shared mFlags As clsChapDirFlags
	
	''' <summary>
	''' Releases the renderer and every chapter entry, slot 0 and the sentinel included, because the
	''' loop runs over the whole allocated array. Setting blnMade false makes the guarded members
	''' refuse to work afterwards.
	''' </summary>
	Friend Sub Dispose()
		
		Dim intChapDir As Integer
		
		mblnChapDirVis = False
		
		blnMade = False
		
		mpic = Nothing
		mvsb = Nothing
		
		mTextRenderer.Dispose()
		
		If mChapDir Is Nothing Then Exit Sub
		For intChapDir = 0 To mintMChapDir
			If Not mChapDir(intChapDir) Is Nothing Then
				mChapDir(intChapDir).Dispose()
				mChapDir(intChapDir) = Nothing
			End If
		Next intChapDir
	End Sub
	
	''' <summary>
	''' Runs once before the class is first used: loads every directory picture through
	''' gInstallInfo, raises the image-mode row heights to fit those pictures, and loads the
	''' language flags.
	''' </summary>
	Shared Sub New()
		
		intEXTRA_FILE_DIR_LINE_INSET(1) = 0
		intEXTRA_FILE_DIR_LINE_INSET(2) = 8
		intCHAP_DIR_TEXT_OFFSET_PX = 52
		
		mimgDirDownload = gInstallInfo.LoadImage(clsFile.menuType.DirDownload, "", "")
		
		mimgDirFileClosed = gInstallInfo.LoadImage(clsFile.menuType.DirFileClosed, "", "")
		mimgDirFileClosedTut = gInstallInfo.LoadImage(clsFile.menuType.DirFileClosedTut, "", "")
		mimgDirFileNew = gInstallInfo.LoadImage(clsFile.menuType.DirFileNew, "", "")
		mimgDirFileOpen = gInstallInfo.LoadImage(clsFile.menuType.DirFileOpen, "", "")
		mimgDirFileOpenTut = gInstallInfo.LoadImage(clsFile.menuType.DirFileOpenTut, "", "")
		
		mimgDirFolderClosed = gInstallInfo.LoadImage(clsFile.menuType.DirFolderClosed, "", "")
		mimgDirFolderClosedTut = gInstallInfo.LoadImage(clsFile.menuType.DirFolderClosedTut, "", "")
		mimgDirFolderNew = gInstallInfo.LoadImage(clsFile.menuType.DirFolderNew, "", "")
		mimgDirFolderOpen = gInstallInfo.LoadImage(clsFile.menuType.DirFolderOpen, "", "")
		mimgDirFolderOpenTut = gInstallInfo.LoadImage(clsFile.menuType.DirFolderOpenTut, "", "")
		
		mimgDirSep = gInstallInfo.LoadImage(clsFile.menuType.DirSep, "", "")
		
		mimgLocationCommon = gInstallInfo.LoadImage(clsFile.menuType.LocationCommon, "", "")
		mimgLocationCommonWeb = gInstallInfo.LoadImage(clsFile.menuType.LocationCommonWeb, "", "")
		mimgLocationInstalled = gInstallInfo.LoadImage(clsFile.menuType.LocationInstalled, "", "")
		mimgLocationInstalledWeb = gInstallInfo.LoadImage(clsFile.menuType.LocationInstalledWeb, "", "")
		mimgLocationPersonal = gInstallInfo.LoadImage(clsFile.menuType.LocationPersonal, "", "")
		mimgLocationPersonalWeb = gInstallInfo.LoadImage(clsFile.menuType.LocationPersonalWeb, "", "")
		
		' Heights grow only when both pictures of a pair were loaded, and never drop below their
		' defaults.
		If Not mimgDirFileOpen Is Nothing And Not mimgDirFileClosed Is Nothing Then
			mintFDI_FILE_HEIGHT = MaxInt(mintFDI_FILE_HEIGHT, MaxInt(mimgDirFileOpen.Height, mimgDirFileClosed.Height))
		End If
		
		If Not mimgDirFolderOpen Is Nothing And Not mimgDirFolderClosed Is Nothing Then
			mintFDI_FOLDER_HEIGHT = MaxInt(mintFDI_FOLDER_HEIGHT, MaxInt(mimgDirFolderOpen.Height, mimgDirFolderClosed.Height))
		End If
		
		mFlags = New clsChapDirFlags(clsFile.menuType.DirFlag_)
	End Sub
	
	''' <summary>
	''' Kept private so that every instance is given a type, a picture box and a scrollbar.
	''' </summary>
	Private Sub New()
		
	End Sub
	
	''' <summary>
	''' Creates the four reusable field objects and icon arrays with room for 21 rows; Show grows
	''' these arrays whenever a paint needs more.
	''' </summary>
	Friend Sub New(ByVal veintType As menuDirType, ByVal pic As PictureBox, ByVal vsb As VScrollBar)
		'veintType = 0 die Kapitelhierarchie wird für eine Anzeigeeinheit bereitgestellt
		'veintType = 1 die Kapitelhierarchie wird von der Ordnerdialogbox benötigt
		
		Dim intFieldIndex As Integer
		
		For intFieldIndex = 1 To mintM_FIELD
			mField(intFieldIndex) = New clsChapDirField
		Next intFieldIndex
		
		ReDim mrecIcon(20)
		ReDim mrecIconSmall(20)
		ReDim mintChapDirOfIcon(20)
		
		meintType = veintType
		mpic = pic
		mvsb = vsb
	End Sub
	
	''' <summary>
	''' Forgets all entries, extracts, icons, tooltips and the hover line but keeps the allocated
	''' arrays, then marks the instance as not built.
	''' </summary>
	Friend Sub Clear()
		
		LastLineClear()
		
		mintNField = 0
		mintNChapDir = 0
		mintNExtract = 0
		mintNIcon = 0
		mintNToolTip = 0
		
		mstrSelFolder = ""
		mstrSelFile = ""
		mstrFolderJustClicked = ""
		
		mintTotalHeight_px = 0
		mintMdiTotalHeight_px = 0
		
		blnMade = False
	End Sub
	
	''' <summary>
	''' Invalidates every instance of the given type at once. Raising the shared counter makes their
	''' stored versions fall behind, so blnMade stays false until each instance is built and marked
	''' again. ServerDir has no counter.
	''' </summary>
	Friend Shared Sub ClearAll(ByVal veintType As menuDirType)
		Select Case veintType
			Case menuDirType.ChapDir
				mintVersionCountChapDir = mintVersionCountChapDir + 1
			Case menuDirType.FileDir
				mintVersionCountFileDir = mintVersionCountFileDir + 1
		End Select
	End Sub
	
	''' <summary>
	''' True while this instance's version has reached the shared counter of its type. Setting it
	''' true copies the current counter; setting it false stores -1. Example: with the chapter
	''' counter at 3, setting true stores 3; after ClearAll(ChapDir) the counter is 4, and 3 &gt;= 4
	''' fails.
	''' </summary>
	Friend Property blnMade() As Boolean
		Get
			Select Case meintType
				Case menuDirType.ChapDir
					blnMade = (mintVersion >= mintVersionCountChapDir)
				Case menuDirType.FileDir
					blnMade = (mintVersion >= mintVersionCountFileDir)
				Case Else
					blnMade = False
			End Select
		End Get
		Set(ByVal Value As Boolean)
			If Value Then
				Select Case meintType
					Case menuDirType.ChapDir
						mintVersion = mintVersionCountChapDir
					Case menuDirType.FileDir
						mintVersion = mintVersionCountFileDir
					Case Else
						mintVersion = -1
				End Select
			Else
				mintVersion = -1
			End If
		End Set
	End Property
	
	''' <summary>
	''' Returns the count from the last Apply, or 0 while the directory is not built.
	''' </summary>
	Friend ReadOnly Property intChapDirCount() As Integer
		Get
			If blnMade Then
				intChapDirCount = mintChapDirCount
			Else
				intChapDirCount = 0
			End If
		End Get
	End Property
	
	Friend ReadOnly Property intNChapDir() As Integer
		Get
			intNChapDir = mintNChapDir
		End Get
	End Property
	
	''' <summary>
	''' Gives direct access to the 1-based entries; after a build that produced entries, index
	''' intNChapDir + 1 returns the level -1 sentinel.
	''' </summary>
	Default Friend ReadOnly Property ChapDir(ByVal vintIndex As Integer) As clsChapDir
		Get
			ChapDir = mChapDir(vintIndex)
		End Get
	End Property
	
	Friend Function HasChaps() As Boolean
		HasChaps = (mintNChapDir > 0)
	End Function
	
	''' <summary>
	''' Sets the selection of every entry's own items, then recomputes the combined selection type
	''' of all chapters.
	''' </summary>
	Friend Sub SelectAll(ByVal vblnSelect As Boolean)
		
		Dim intChapDir As Integer
		
		If Not blnMade Then
			UnexpectedCase("")
			Exit Sub
		End If
		
		For intChapDir = 1 To mintNChapDir
			mChapDir(intChapDir).SelectAll(vblnSelect)
		Next intChapDir
		
		CalcSelectionType()
		
	End Sub
	
	''' <summary>
	''' Derives each chapter's meintSelectionType from the items below it by walking the array
	''' backwards, so every child is seen before its parent. eintSelectionByLevel(k) holds the
	''' combined state of the subtree being collected at level k. An empty slot takes the first
	''' value met, an equal value keeps it, and a different value turns it into Part. A chapter with
	''' no items anywhere below it keeps NoEntry.
	''' </summary>
	Private Sub CalcSelectionType()
		
		Dim eintSelectionType As clsChapDir.menuSelectionType
		Dim eintSelectionByLevel(mintDEPTH_MAX) As clsChapDir.menuSelectionType
		Dim intIndex As Integer
		Dim intLevel As Integer
		Dim intLevelOfLastChapDirIndex As Integer
		Dim ChapDir As clsChapDir
		
		intLevelOfLastChapDirIndex = 0
		
		For intIndex = mintNChapDir To 1 Step -1
			ChapDir = mChapDir(intIndex)
			
			' The current entry is not the parent of the one after it, so it starts a new subtree:
			' the levels from the following entry's level down to this entry's level are emptied
			' first.
			If ChapDir.mintLevel >= intLevelOfLastChapDirIndex Then
				For intLevel = intLevelOfLastChapDirIndex To ChapDir.mintLevel
					eintSelectionByLevel(intLevel) = clsChapDir.menuSelectionType.NoEntry
				Next intLevel
			End If
			
			If ChapDir.mintNItem > 0 Then
				Select Case ChapDir.mintSelectionCount
					Case 0
						eintSelectionType = clsChapDir.menuSelectionType.None
					Case ChapDir.mintNItem
						eintSelectionType = clsChapDir.menuSelectionType.All
					Case Else
						eintSelectionType = clsChapDir.menuSelectionType.Part
				End Select
				
				' Each chapter with items feeds its state into its own level and all ancestor
				' levels. Example: one child with All and another with None make their parent
				' Part.
				For intLevel = 0 To ChapDir.mintLevel
					Select Case eintSelectionByLevel(intLevel)
						Case clsChapDir.menuSelectionType.NoEntry
							eintSelectionByLevel(intLevel) = eintSelectionType
						Case eintSelectionType
						Case Else
							eintSelectionByLevel(intLevel) = clsChapDir.menuSelectionType.Part
					End Select
				Next intLevel
				
			End If
			
			ChapDir.meintSelectionType = eintSelectionByLevel(ChapDir.mintLevel)
			
			intLevelOfLastChapDirIndex = ChapDir.mintLevel
		Next intIndex
		
	End Sub
	
	''' <summary>
	''' True as soon as one chapter is fully or partly selected; relies on CalcSelectionType having
	''' run after the last change.
	''' </summary>
	Friend ReadOnly Property blnSomethingSelected() As Boolean
		Get
			Dim eintSelectionType As clsChapDir.menuSelectionType
			Dim intChapDir As Integer
			
			If Not blnMade Then
				blnSomethingSelected = False
				Exit Property
			End If
			
			blnSomethingSelected = False
			For intChapDir = 1 To mintNChapDir
				eintSelectionType = mChapDir(intChapDir).meintSelectionType
				Select Case eintSelectionType
					Case clsChapDir.menuSelectionType.All, clsChapDir.menuSelectionType.Part
						blnSomethingSelected = True
						Exit Property
				End Select
			Next intChapDir
		End Get
	End Property
	
	''' <summary>
	''' Builds the file directory. Every subfolder of the vocabulary path in each location becomes a
	''' level-0 folder row, and only the folder named by vstrFolder is opened and followed by its
	''' files at level 1. Any exception leaves the directory empty. This method leaves blnMade
	''' false, as Clear sets it.
	''' </summary>
	Friend Sub Create(ByVal vUser As clsUser, ByVal vstrFolder As String, ByVal vInstallInfo As clsInstallInfo, ByVal vLangInfos As clsLangInfos, ByVal vblnShowingNewCont As Boolean)
		'erzeugt die Liste der Ordner und Dateien
		
		Dim eintFileType As clsFileDirEntry.menuFileType
		Dim intFileType As Integer
		Dim intLocation As Integer
		Dim eintLocation As clsFile.menuLocation
		Dim intSortIndex_Esc As Integer
		Dim intSortIndex_NoEsc As Integer
		Dim blnFolderFound As Boolean
		Dim blnFolderExists As Boolean
		Dim intLevel As Integer
		Dim intFile As Integer
		Dim intFolderIndex As Integer
		Dim intSortIndexOfFolder() As Integer
		Dim intSortIndexOfFile() As Integer
		Dim intNFolder_NoEsc As Integer
		Dim intMFolder_NoEsc As Integer
		Dim intNFile As Integer
		Dim intMFile As Integer
		Dim strPath As String
		Dim strFolderPath As String
		Dim strFileSuffix As String
		Dim strFolder As String
		Dim strDirPath As String
		Dim strFile As String
		Dim astrDirPath() As String
		Dim astrFilePath() As String
		Dim aFileDirEntry_Esc() As clsFileDirEntry
		Dim aFileDirEntry_NoEsc() As clsFileDirEntry
		Dim ex As Exception
		
		If meintType <> menuDirType.FileDir Then
			UnexpectedCase("")
			Exit Sub
		End If
		
		Try
			
			astrDirPath = Nothing
			intSortIndexOfFolder = Nothing
			aFileDirEntry_NoEsc = Nothing
			
			strPath = ""
			
			Clear()
			
			If Not String.IsNullOrEmpty(vstrFolder) Then
				strFolderPath = vstrFolder
			Else
				strFolderPath = ""
			End If
			
			intNFolder_NoEsc = 0
			' Locations 0 to 2 are cast to clsFile.menuLocation. The common location is skipped
			' unless PathsDiffer reports a separate vocabulary path, and empty or missing paths
			' are skipped too.
			For intLocation = 0 To 2
				eintLocation = CType(intLocation, clsFile.menuLocation)
				If eintLocation = clsFile.menuLocation.Common And Not vInstallInfo.PathsDiffer(clsFile.menuFolder.Voc) Then Continue For
				strPath = vInstallInfo.Path(eintLocation, clsFile.menuFolder.Voc, vUser)
				If String.IsNullOrEmpty(strPath) Then Continue For
				If Not PathExists(strPath) Then Continue For
				AddDirSep(strPath)
				astrDirPath = IO.Directory.GetDirectories(strPath)
				For Each strDirPath In astrDirPath
					' strPath ends with a separator, so the rest of the full path is the bare
					' folder name.
					strFolder = Mid(strDirPath, strPath.Length + 1)
					
					'Durchsuchen des Feldes aller bisher gefundenen Ordnernamen:
					
					blnFolderExists = False
					' Folders with the same name in several locations are merged, comparing
					' without case, so each name appears once.
					If intNFolder_NoEsc > 0 Then
						For intFolderIndex = 1 To intNFolder_NoEsc
							If UCase(strFolder) = UCase(aFileDirEntry_NoEsc(intFolderIndex).mstrFolder) Then
								blnFolderExists = True
							End If
						Next intFolderIndex
					End If
					
					If blnFolderExists Then
						'The folder has already been added.
					Else
						intNFolder_NoEsc = intNFolder_NoEsc + 1
						' Arrays grow in steps of ten beyond the count; slot 0 stays unused
						' because the sort and the loops below work from index 1.
						If intNFolder_NoEsc > intMFolder_NoEsc Then
							intMFolder_NoEsc = intNFolder_NoEsc + 10
							ReDim Preserve aFileDirEntry_NoEsc(0 To intMFolder_NoEsc)
							ReDim Preserve intSortIndexOfFolder(0 To intMFolder_NoEsc)
						End If
						
						aFileDirEntry_NoEsc(intNFolder_NoEsc) = New clsFileDirEntry(strFolder, strFolder, vLangInfos.ISOLang(strFolder))
					End If
				Next strDirPath
			Next intLocation
			
			' Exactly one real folder means a single language; this is checked before the
			' new-folder and download rows are added.
			gNotify.Frame_mblnMonoLang = (intNFolder_NoEsc = 1)
			
			' Makes room for the two optional rows below. This also allocates the arrays when no
			' folder was found and they are still Nothing.
			If intNFolder_NoEsc + 2 > intMFolder_NoEsc Then
				intMFolder_NoEsc = intNFolder_NoEsc + 2 + 10
				ReDim Preserve aFileDirEntry_NoEsc(0 To intMFolder_NoEsc)
				ReDim Preserve intSortIndexOfFolder(0 To intMFolder_NoEsc)
			End If
			
			' The new-folder row appears only with the right to create files and outside the demo
			' restriction. The download row appears only when web import is shown and new content
			' is not being shown.
			If gAccess.FileNew And Not gAccess.RestrictToDemoFolder Then
				intNFolder_NoEsc = intNFolder_NoEsc + 1
				aFileDirEntry_NoEsc(intNFolder_NoEsc) = New clsFileDirEntry(clsFileDirEntry.menuFolderType.NewFolder, Ty("Neuer S+ordner§04252§"))
			End If
			
			If gShow.ImportWebTask And Not vblnShowingNewCont Then
				intNFolder_NoEsc = intNFolder_NoEsc + 1
				aFileDirEntry_NoEsc(intNFolder_NoEsc) = New clsFileDirEntry(clsFileDirEntry.menuFolderType.Download, Ty("Download§04255§"))
			End If
			
			'Sortieren der Ordnernamen
			clsSort(Of clsFileDirEntry).Sort(intSortIndexOfFolder, 1, aFileDirEntry_NoEsc, 1, intNFolder_NoEsc, New clsCompareBySort, True, Nothing, 0, 100)
			
			'Nun die Datei-Namen ermitteln:
			astrFilePath = Nothing
			intSortIndexOfFile = Nothing
			aFileDirEntry_Esc = Nothing
			strFileSuffix = ""
			
			' Remembered as the selected folder even when empty; files are gathered only for a
			' non-empty folder.
			mstrSelFolder = strFolderPath
			intNFile = 0
			
			If Not strFolderPath = "" Then
				For intLocation = 0 To 2
					eintLocation = CType(intLocation, clsFile.menuLocation)
					If eintLocation = clsFile.menuLocation.Common And Not vInstallInfo.PathsDiffer(clsFile.menuFolder.Voc) Then Continue For
					strPath = vInstallInfo.Path(eintLocation, clsFile.menuFolder.Voc, vUser)
					If String.IsNullOrEmpty(strPath) Then Continue For
					strPath = PathAndPath(strPath, strFolderPath)
					AddDirSep(strPath)
					
					' Two passes per location, vocabulary files and then type files, each found by
					' its suffix for genuVersion.V5.
					For intFileType = 0 To 1
						Select Case intFileType
							Case 0
								strFileSuffix = gstrSUFFIX_VT(genuVersion.V5)
								eintFileType = clsFileDirEntry.menuFileType.Voc
							Case 1
								strFileSuffix = gstrSUFFIX_TY(genuVersion.V5)
								eintFileType = clsFileDirEntry.menuFileType.Type
						End Select
						
						astrFilePath = SecureGetFiles(strPath, "*" & strFileSuffix)
						If Not astrFilePath Is Nothing Then
							For Each strFile In astrFilePath
								' Keeps only the file name; the entry's caption is that name
								' without its suffix.
								strFile = Mid(strFile, strPath.Length + 1)
								
								intNFile = intNFile + 1
								If intNFile > intMFile Then
									intMFile = intNFile + 10
									ReDim Preserve aFileDirEntry_Esc(0 To intMFile)
									ReDim Preserve intSortIndexOfFile(0 To intMFile)
								End If
								
								aFileDirEntry_Esc(intNFile) = New clsFileDirEntry(strFolderPath, eintFileType, strPath, strFile, NoSuffix(strFile, strFileSuffix, False), eintLocation, vInstallInfo)
							Next strFile
						End If
						
						' Each personal location adds one placeholder row with an empty path for a
						' new vocabulary file, but only when files may be created; type files get
						' no placeholder. Continue For moves on to the next file type.
						If eintLocation = clsFile.menuLocation.Personal Then
							If Not gAccess.FileNew Then Continue For
							Select Case eintFileType
								Case clsFileDirEntry.menuFileType.Voc
								Case Else
									Continue For
							End Select
							
							intNFile = intNFile + 1
							If intNFile > intMFile Then
								intMFile = intNFile + 10
								ReDim Preserve aFileDirEntry_Esc(0 To intMFile)
								ReDim Preserve intSortIndexOfFile(0 To intMFile)
							End If
							
							aFileDirEntry_Esc(intNFile) = New clsFileDirEntry(strFolderPath, eintFileType, "", Ty("Neue V+datei§04253§"), clsFile.menuLocation.Personal, vInstallInfo)
						End If
					Next intFileType
				Next intLocation
				
				'Sortieren der Datei-Namen
				clsSort(Of clsFileDirEntry).Sort(intSortIndexOfFile, 1, aFileDirEntry_Esc, 1, intNFile, New clsCompareBySort, True, Nothing, 0, 100)
			End If
			
			mintNChapDir = 0
			
			' One slot per folder and per file, plus one for the sentinel.
			Call ReDimChapDir(intNFolder_NoEsc + intNFile + 1)
			
			blnFolderFound = False
			
			' intSortIndexOfFolder(i), filled by the sort above, is the array index of the i-th
			' folder in mstrSort order, so folders appear alphabetically; intSortIndexOfFile works
			' the same way for files.
			For intFolderIndex = 1 To intNFolder_NoEsc
				intSortIndex_Esc = intSortIndexOfFolder(intFolderIndex)
				mintNChapDir = mintNChapDir + 1
				mChapDir(mintNChapDir) = New clsChapDir(aFileDirEntry_NoEsc(intSortIndex_Esc).mstrCaption, 0, Nothing, aFileDirEntry_NoEsc(intSortIndex_Esc))
				mChapDir(mintNChapDir).mblnOpen = False
				
				' Only the first folder whose name matches vstrFolder, compared without case, is
				' opened and receives the sorted files directly after it.
				If Not blnFolderFound Then
					If UCase(aFileDirEntry_NoEsc(intSortIndex_Esc).mstrFolder) = UCase(vstrFolder) Then
						mChapDir(mintNChapDir).mblnOpen = True
						For intFile = 1 To intNFile
							intSortIndex_NoEsc = intSortIndexOfFile(intFile)
							mintNChapDir = mintNChapDir + 1
							mChapDir(mintNChapDir) = New clsChapDir(aFileDirEntry_Esc(intSortIndex_NoEsc).mstrCaption, 1, Nothing, aFileDirEntry_Esc(intSortIndex_NoEsc))
							mChapDir(mintNChapDir).mblnOpen = False
						Next intFile
						blnFolderFound = True
					End If
				End If
			Next intFolderIndex
			
			' Sentinel with level -1: it makes the last real entry count as end of tree and stops
			' the descendant walks in the mouse handlers.
			mChapDir(intNChapDir + 1) = New clsChapDir("", -1, Nothing, Nothing)
			For intLevel = 1 To mintNChapDir
				With mChapDir(intLevel)
					' An entry is a leaf when the next entry is not deeper.
					.mblnEndOfTree = (mChapDir(intLevel).mintLevel >= mChapDir(intLevel + 1).mintLevel)
					.mblnVisib = True
					.ClearWidth()
					.ClearCutLen()
				End With
			Next intLevel
			CalcSelectionType()
			
		Catch ex
			' Any failure, for example while reading directories, leaves an empty directory.
			Clear()
		End Try
		
	End Sub
	
	''' <summary>
	''' Chapter-directory build from a given selection with full ranges, so no entry is filtered
	''' out: value 0 to 100, age 0 to 9999 (whose maximum also disables the age test) and unit count
	''' 0 to 999.
	''' </summary>
	Friend Sub Create(ByVal vSelection As clsSelection, ByVal vblnShowID As Boolean, ByVal vVF As clsVF, ByVal vAct As clsAct, ByVal vTrainResults As clsHashItems(Of clsTrainResult), ByVal vWinOpt As clsWinOpt, ByVal veintGroupByTut As menuGroupByTut, ByVal vblnGroupByChapters As Boolean, ByVal veintPreSelect As menuPreSelect, Optional ByVal vblnForWikiExport As Boolean = False, Optional ByVal vRestrictSelection As clsVFHashTables = Nothing, Optional ByRef rintEntriesOmitted As Integer = 0)
		'Ermittelt die Kapitelinhalte und baut die ChapDir-Collection auf, die zur
		'Steuerung des Bildschirms benötigt wird
		
		Create(0, mintVALUE_MAX, 0, mintAGE_MAX, 0, mintUNIT_COUNT_MAX, False, vSelection, vblnShowID, vVF, vAct, vTrainResults, vWinOpt, veintGroupByTut, vblnGroupByChapters, veintPreSelect, vblnForWikiExport, vRestrictSelection, rintEntriesOmitted)
		
	End Sub
	
	''' <summary>
	''' Chapter-directory build with value, age and unit-count limits; no selection is passed, so it
	''' is taken from the vocabulary file or its first filter.
	''' </summary>
	Friend Sub Create(ByVal vintValMin As Integer, ByVal vintValMax As Integer, ByVal vintAgeMin As Integer, ByVal vintAgeMax As Integer, ByVal vintUnitCountMin As Integer, ByVal vintUnitCountMax As Integer, ByVal vblnOnlyFilter1 As Boolean, ByVal vblnShowID As Boolean, ByVal vVF As clsVF, ByVal vAct As clsAct, ByVal vTrainResults As clsHashItems(Of clsTrainResult), ByVal vWinOpt As clsWinOpt, ByVal veintGroupByTut As menuGroupByTut, ByVal vblnGroupByChapters As Boolean, ByVal veintPreSelect As menuPreSelect, Optional ByVal vblnForWikiExport As Boolean = False, Optional ByVal vRestrictSelection As clsVFHashTables = Nothing, Optional ByRef rintEntriesOmitted As Integer = 0)
		'Ermittelt die Kapitelinhalte und baut die ChapDir-Collection auf, die zur
		'Steuerung des Bildschirms benötigt wird
		
		Create(vintValMin, vintValMax, vintAgeMin, vintAgeMax, vintUnitCountMin, vintUnitCountMax, vblnOnlyFilter1, Nothing, vblnShowID, vVF, vAct, vTrainResults, vWinOpt, veintGroupByTut, vblnGroupByChapters, veintPreSelect, vblnForWikiExport, vRestrictSelection, rintEntriesOmitted)
		
	End Sub
	
	''' <summary>
	''' Builds the chapter directory in stages. It sets up the grouping fields from the tutor option
	''' and the saved chapter layout, then gathers and sorts the selection. Next it files each entry
	''' that passes the limits into sorted extracts and turns the extracts into tree entries.
	''' Finally it adds subtree statistics and applies the pre-selection. Any exception leaves zero
	''' entries, and blnMade stays false as Clear left it.
	''' </summary>
	Private Sub Create(ByVal vintValMin As Integer, ByVal vintValMax As Integer, ByVal vintAgeMin As Integer, ByVal vintAgeMax As Integer, ByVal vintUnitCountMin As Integer, ByVal vintUnitCountMax As Integer, ByVal vblnOnlyFilter1 As Boolean, ByVal vSelection As clsSelection, ByVal vblnShowID As Boolean, ByVal vVF As clsVF, ByVal vAct As clsAct, ByVal vTrainResults As clsHashItems(Of clsTrainResult), ByVal vWinOpt As clsWinOpt, ByVal veintGroupByTut As menuGroupByTut, ByVal vblnGroupByChapters As Boolean, ByVal veintPreSelect As menuPreSelect, Optional ByVal vblnForWikiExport As Boolean = False, Optional ByVal vRestrictSelection As clsVFHashTables = Nothing, Optional ByRef rintEntriesOmitted As Integer = 0)
		'Ermittelt die Kapitelinhalte und baut die ChapDir-Collection auf, die zur
		'Steuerung des Bildschirms benötigt wird
		
		Dim intIndex As Integer
		Dim intFieldIndex As Integer
		Dim j As Integer
		Dim intSelectionIndex As Integer
		Dim intVocID As Integer
		Dim intHash As Integer
		Dim intCreationDate As Integer
		Dim intEntryValue As Integer
		Dim intEntryAge As Integer
		Dim intEntryUnitCount As Integer
		Dim intEntryTutBox As Integer
		Dim blnThisVocIsUsable As Boolean
		Dim blnFieldTwice As Boolean
		Dim TrainResultOfHash As clsTrainResult
		Dim TutResultsOfVocID As clsTutResult
		Dim aintLastExtract() As Integer
		Dim astrLastExtract() As String
		Dim blnUseCDGroupPre1 As Boolean
		Dim strChapLevel As System.Text.StringBuilder
		Dim intIndexOfInsertedExtract As Integer
		Dim intChapDir As Integer
		Dim blnSimplyAddStats As Boolean
		Dim EntryMatchingTest As BitArray
		Dim ChapDir As clsChapDir
		Dim ChapDir2 As clsChapDir
		Dim intIndex2 As Integer
		Dim intVocID2 As Integer
		Dim intHash2 As Integer
		Dim TrainResultOfIndex2 As clsTrainResult
		Dim blnUseSelectionAsPreSelection As Boolean
		Dim intLastPossibleLevel As Integer
		Dim IsOpenPar As Microsoft.VisualBasic.TriState
		Dim ablnVocIDisSelected() As Boolean
		Dim intVocID_In_Tut As Integer
		Dim TutResultsOfVocID_In_Tut As clsTutResult
		Dim blnVocIDisSelectedInCurTut As Boolean
		Dim blnHasBeenOpen As Boolean
		Dim strNewChapLevel As System.Text.StringBuilder
		Dim CdColReadList As String
		Dim strReadListDivided As String
		Dim strReadMember As String
		Dim intDivLeft As Integer
		Dim intDivRight As Integer
		Dim ex As Exception
		
		If meintType <> menuDirType.ChapDir Then
			UnexpectedCase("")
			Exit Sub
		End If
		
		Try
			
			'Alle Kapitelinformationen löschen:
			Call Clear()
			
			CreateColumnTexts(vWinOpt)
			
			' The field objects are reused, so all four are cleared even when fewer will be
			' active.
			For intFieldIndex = 1 To mintM_FIELD
				mField(intFieldIndex).Clear()
			Next intFieldIndex
			
			CdColReadList = mstrVF_TARGET_GROUP_SEP
			mintNField = 0
			
			' A tutor grouping, when chosen, always becomes field 1, above any field taken from
			' the layout.
			Select Case veintGroupByTut
				Case menuGroupByTut.None
				Case menuGroupByTut.SupplyAndBox
					mintNField = mintNField + 1
					mField(mintNField).SetTutSupplyAndBox()
				Case menuGroupByTut.InOrOut
					mintNField = mintNField + 1
					mField(mintNField).SetTutInOrOut()
				Case Else
					Call UnexpectedCase("")
			End Select
			
			'Kategorieinformationen abrufen:
			strReadListDivided = IIfStr(vblnGroupByChapters, vAct.mOpt.mstrSetChapDir, "")
			
			' The layout, used only when grouping by chapters, is a string of bracketed names such
			' as "[*Group-10][X]". Each pass reads one name and keeps the rest after its closing
			' bracket, until four fields are active or no closing bracket remains.
			Do While mintNField < mintM_FIELD And InStr(strReadListDivided, "]") > 0
				intDivLeft = InStr(strReadListDivided, "[")
				intDivRight = InStr(strReadListDivided, "]")
				strReadMember = Mid(strReadListDivided, intDivLeft + 1, intDivRight - intDivLeft - 1)
				' A "*Group-N" name creates a group field that numbers entries in blocks of N; a
				' missing or invalid number gives 0 through DataInt. The duplicate check looks for
				' the literal name *Group* in the list.
				If StrBeginsWith(strReadMember, "*Group-", True) Then
					If InStr(CdColReadList, mstrVF_TARGET_GROUP_SEP & "*Group*" & mstrVF_TARGET_GROUP_SEP) = 0 Then
						mintNField = mintNField + 1
						mField(mintNField).SetGroup(DataInt(Mid(strReadMember, "*Group-".Length + 1), 0))
						CdColReadList = CdColReadList & mField(mintNField).mstrName & mstrVF_TARGET_GROUP_SEP
					End If
				Else
					' For the wiki export, only names whose ID-reference column exists qualify.
					' Otherwise a name qualifies if the column or its ID-reference column exists,
					' and ID-reference columns themselves are never used as fields.
					If Not vblnForWikiExport OrElse vVF.VocColumnExists(clsVF.IDRefColumn(strReadMember)) Then
						If (vVF.VocColumnExists(strReadMember) Or vVF.VocColumnExists(clsVF.IDRefColumn(strReadMember))) And Not clsVF.IsIDRefColumn(strReadMember) Then
							If InStr(CdColReadList, mstrVF_TARGET_GROUP_SEP & strReadMember & mstrVF_TARGET_GROUP_SEP) = 0 Then
								mintNField = mintNField + 1
								mField(mintNField).SetCat(strReadMember, strReadMember)
								CdColReadList = CdColReadList & mField(mintNField).mstrName & mstrVF_TARGET_GROUP_SEP
							End If
						End If
					End If
				End If
				strReadListDivided = Mid(strReadListDivided, intDivRight + 1)
			Loop
			
			' The wiki export needs some grouping, so without any field it numbers the entries in
			' blocks of 20.
			If vblnForWikiExport And mintNField = 0 Then
				mintNField = mintNField + 1
				mField(mintNField).SetGroup(20)
			End If
			
			' Two active or left-over fields with the same non-empty name stop the build with an
			' empty tree.
			blnFieldTwice = False
			For intFieldIndex = 1 To mintM_FIELD - 1
				For j = intFieldIndex + 1 To mintM_FIELD
					If mField(intFieldIndex).mstrName = mField(j).mstrName And Not mField(intFieldIndex).mstrName = "" Then
						blnFieldTwice = True
						Exit For
					End If
				Next j
				If blnFieldTwice Then
					Exit For
				End If
			Next intFieldIndex
			If blnFieldTwice Then
				mintNChapDir = 0
				Exit Try
			End If
			
			' Loads the possible values of each active field from the vocabulary file before any
			' entry is classified.
			If mintNField > 0 Then
				For intFieldIndex = 1 To mintNField
					mField(intFieldIndex).ReadValues(vVF)
				Next intFieldIndex
			End If
			
			' Selection source: a copy of the passed selection, the first filter only, or the
			' whole file with an optional restriction that reports omitted entries through
			' rintEntriesOmitted.
			If Not vSelection Is Nothing Then
				mSelection.CopyFrom(vSelection)
			Else
				If vblnOnlyFilter1 Then
					mSelection.GetFromFilter(vVF, vAct, False)
				Else
					Call mSelection.GetFromVF(vVF, vRestrictSelection, rintEntriesOmitted)
				End If
			End If
			
			' The order set here decides the order of entries inside each chapter and, for group
			' fields, which entries share a block number.
			Select Case vVF.meintFilterSort
				Case clsVF.menuFilterSort.ByPseudoRandom
					mSelection.SortByRandom(True)
				Case clsVF.menuFilterSort.ByUserOrder
					mSelection.SortByUserOrder(vAct, False)
				Case Else
					mSelection.SortByVocID(False)
			End Select
			
			' Taken once, so every age in this build and in later paints refers to the same day.
			mdtmCreationDate = Now
			intCreationDate = IntOfDtm(mdtmCreationDate)
			
			mintNExtract = 0
			
			If mSelection.Count > 0 Then
				For intSelectionIndex = 1 To mSelection.Count
					TutResultsOfVocID = Nothing
					intVocID = mSelection.mItem(intSelectionIndex).mintVocID
					intHash = mSelection.mItem(intSelectionIndex).mintHash
					TrainResultOfHash = vTrainResults.ItemOfHashOrEmptyItem(intHash)
					If Not vAct.mTutResults Is Nothing Then TutResultsOfVocID = vAct.mTutResults.ItemOfVocIDOrEmptyItem(intVocID)
					
					blnThisVocIsUsable = True
					
					intEntryValue = TrainResultOfHash.Value
					' A value outside the limits excludes the entry.
					If intEntryValue < vintValMin Or intEntryValue > vintValMax Then
						blnThisVocIsUsable = False
					End If
					
					' An entry never learned has age 0 and is excluded unless the upper age limit
					' is the open maximum. Otherwise its age is the number of days since it was
					' last learned, clamped to 0..9999. Example: learned 12 days before the build,
					' it is excluded with limits 0..7 but kept with 0..9999.
					If SngOfDtm(TrainResultOfHash.LastLearned) = 0 Then
						intEntryAge = 0
						If vintAgeMax <> mintAGE_MAX Then
							blnThisVocIsUsable = False
						End If
					Else
						intEntryAge = MinMaxInt(intCreationDate - IntOfDtm(TrainResultOfHash.LastLearned.Date), 0, mintAGE_MAX)
						If intEntryAge < vintAgeMin Or (intEntryAge > vintAgeMax And vintAgeMax <> mintAGE_MAX) Then
							blnThisVocIsUsable = False
						End If
					End If
					
					' Unit counts are clamped to 0..999 before the test.
					intEntryUnitCount = MinMaxInt(TrainResultOfHash.Units, 0, mintUNIT_COUNT_MAX)
					If intEntryUnitCount < vintUnitCountMin Or intEntryUnitCount > vintUnitCountMax Then
						blnThisVocIsUsable = False
					End If
					
					' Entries without a tutor result use the default tutor box for the tutor
					' grouping fields.
					If TutResultsOfVocID Is Nothing Then
						intEntryTutBox = clsTutResult.TutBoxDefault
					Else
						intEntryTutBox = TutResultsOfVocID.TutBox
					End If
					
					If blnThisVocIsUsable Then
						Call CreateAddEntry(intVocID, intEntryValue, intEntryAge, intEntryUnitCount, intEntryTutBox, vVF)
					End If
				Next intSelectionIndex
			End If
			
			' Per-level memory of the previous extract's path, so CreateEnterExtract can reuse the
			' chapters that the next extract shares with it.
			ReDim aintLastExtract(mintDEPTH_MAX)
			ReDim astrLastExtract(mintDEPTH_MAX)
			' Decides whether group chapters get the section caption or the lesson caption in
			' CreateEnterExtract.
			blnUseCDGroupPre1 = Not vVF.TableExists(clsChapDirGroup.strGroupPre1Table)
			
			For intFieldIndex = 0 To mintDEPTH_MAX
				aintLastExtract(intFieldIndex) = 0
				astrLastExtract(intFieldIndex) = ""
			Next intFieldIndex
			strChapLevel = New System.Text.StringBuilder
			If mintNExtract > 0 Then
				For intIndexOfInsertedExtract = 1 To mintNExtract
					' An extract with no items is a group counter from CreateAddEntry. It sets
					' mintGroupMax of every group field to its highest group number (45 entries in
					' groups of 10 give 5) before the following extracts are entered.
					If mExtract(intIndexOfInsertedExtract).mintNItem = 0 Then
						For intFieldIndex = 1 To mintNField
							If mField(intFieldIndex).IsGroup Then
								mField(intFieldIndex).mintGroupMax = (mExtract(intIndexOfInsertedExtract).mintSumEntry - 1) \ mField(intFieldIndex).mintGroupSize + 1
							End If
						Next intFieldIndex
					Else
						Call CreateEnterExtract(mExtract(intIndexOfInsertedExtract), strChapLevel, aintLastExtract, astrLastExtract, blnUseCDGroupPre1, vblnShowID)
					End If
				Next intIndexOfInsertedExtract
			End If
			
			' No leaf was produced, for example because every entry was filtered out, so the tree
			' stays empty.
			If mintNChapDir = 0 Then
				Exit Try
			End If
			
			' Keeps a slot free for the sentinel.
			If mintNChapDir + 1 > mintMChapDir Then
				Call ReDimChapDir(mintNChapDir + 100)
			End If
			
			mChapDir(mintNChapDir + 1) = New clsChapDir("", -1, Nothing, Nothing)
			
			For intChapDir = 1 To mintNChapDir
				' Leaf when the next entry is not deeper; the sentinel makes the last entry a
				' leaf.
				mChapDir(intChapDir).mblnEndOfTree = mChapDir(intChapDir).mintLevel >= mChapDir(intChapDir + 1).mintLevel
			Next intChapDir
			
			' When every non-group field is of type SelRef, each parent's statistics are the sums
			' of its descendants' stored statistics. Otherwise one entry can sit in several
			' leaves, because CreateAddEntry files it once per ID combination. In that case the
			' statistics are recounted from the items, with one bit per voc ID so each entry
			' counts once per subtree.
			blnSimplyAddStats = SimplyAddStats()
			EntryMatchingTest = Nothing
			If Not blnSimplyAddStats Then
				EntryMatchingTest = New BitArray(vVF.mintVocIDMax + 1)
			End If
			
			' Only parents are recomputed; leaves keep the statistics copied from their extract,
			' and the last entry is always a leaf.
			For intChapDir = 1 To mintNChapDir - 1
				ChapDir = mChapDir(intChapDir)
				If ChapDir.mblnEndOfTree Then
					Continue For
				End If
				
				Call ChapDir.ClearStat()
				
				If blnSimplyAddStats Then
					intIndex = intChapDir
					Do
						ChapDir2 = mChapDir(intIndex)
						If ChapDir2.mintNItem > 0 Then
							Call ChapDir.AddStat(ChapDir2)
						End If
						
						intIndex = intIndex + 1
						' The walk covers the parent itself and every following entry deeper than
						' it.
						If intIndex > mintNChapDir Then
							Exit Do
						ElseIf mChapDir(intIndex).mintLevel <= mChapDir(intChapDir).mintLevel Then
							Exit Do
						End If
					Loop
					
				Else
					' Reset for each parent, so an entry counts once within each subtree even when
					' it sits in several of that subtree's leaves.
					EntryMatchingTest.SetAll(False)
					intIndex = intChapDir
					Do
						ChapDir2 = mChapDir(intIndex)
						If ChapDir2.mintNItem > 0 Then
							For intIndex2 = 1 To ChapDir2.mintNItem
								intVocID2 = ChapDir2.mintVocIDOfItem(intIndex2)
								intHash2 = ChapDir2.mintHashOfItem(intIndex2)
								If EntryMatchingTest(intVocID2) = False Then
									TrainResultOfIndex2 = vTrainResults.ItemOfHashOrEmptyItem(intHash2)
									intEntryValue = TrainResultOfIndex2.Value
									If SngOfDtm(TrainResultOfIndex2.LastLearned) = 0 Then
										intEntryAge = 0
									Else
										intEntryAge = MinMaxInt(intCreationDate - IntOfDtm(TrainResultOfIndex2.LastLearned.Date), 0, mintAGE_MAX)
									End If
									intEntryUnitCount = MinMaxInt(TrainResultOfIndex2.Units, 0, mintUNIT_COUNT_MAX)
									Call ChapDir.AddStat(intEntryValue, intEntryAge, intEntryUnitCount)
									EntryMatchingTest(intVocID2) = True
								End If
							Next intIndex2
						End If
						intIndex = intIndex + 1
					Loop While intIndex <= mintNChapDir AndAlso mChapDir(intIndex).mintLevel > mChapDir(intChapDir).mintLevel
				End If
			Next intChapDir
			
			For intChapDir = 1 To mintNChapDir
				mChapDir(intChapDir).ClearWidth()
			Next intChapDir
			
			' NoneOpenNoneSelected leaves only level-0 rows visible, and AllOpenNoneSelected opens
			' and shows everything; in both, nothing is selected.
			Select Case veintPreSelect
				Case menuPreSelect.NoneOpenNoneSelected
					For intChapDir = 1 To mintNChapDir
						With mChapDir(intChapDir)
							.mblnOpen = False
							.SelectAll(False)
							.mblnVisib = (mChapDir(intChapDir).mintLevel = 0)
						End With
					Next intChapDir
					
				Case menuPreSelect.AllOpenNoneSelected
					For intChapDir = 1 To mintNChapDir
						With mChapDir(intChapDir)
							.mblnOpen = True
							.SelectAll(False)
							.mblnVisib = True
						End With
					Next intChapDir
					
				Case menuPreSelect.CurTutSelection
					blnUseSelectionAsPreSelection = False
					For intChapDir = 1 To mintNChapDir
						ChapDir = mChapDir(intChapDir)
						' VocsAreSelectedInTut returns True or False when a chapter's items all
						' agree with the tutor, and UseDefault when they are mixed; a definite
						' answer sets the chapter's selection directly.
						IsOpenPar = ChapDir.VocsAreSelectedInTut(vAct)
						If IsOpenPar = Microsoft.VisualBasic.TriState.UseDefault Then
							blnUseSelectionAsPreSelection = True
						Else
							ChapDir.SelectAll(IsOpenPar = Microsoft.VisualBasic.TriState.True)
						End If
					Next intChapDir
					
					' With a mixed chapter, the resulting item selection is compared voc ID by voc
					' ID with the tutor. An entry counts as chosen in the tutor when it has a
					' tutor result that is neither new nor out.
					If blnUseSelectionAsPreSelection Then
						ReDim ablnVocIDisSelected(vVF.mintVocIDMax)
						
						For intChapDir = 1 To mintNChapDir
							ChapDir = mChapDir(intChapDir)
							For intSelectionIndex = 1 To ChapDir.mintNItem
								If ChapDir.mbitItemSelected(intSelectionIndex) Then
									ablnVocIDisSelected(ChapDir.mintVocIDOfItem(intSelectionIndex)) = True
								End If
							Next intSelectionIndex
						Next intChapDir
						
						' From here the flag means a mismatch was found. Any difference makes the
						' whole pre-selection fall back to nothing selected, all closed and only
						' level-0 rows visible.
						blnUseSelectionAsPreSelection = False
						For intVocID_In_Tut = 1 To vVF.mintVocIDMax
							TutResultsOfVocID_In_Tut = Nothing
							If Not vAct.mTutResults Is Nothing Then TutResultsOfVocID_In_Tut = vAct.mTutResults.ItemOfVocID(intVocID_In_Tut, False)
							
							If TutResultsOfVocID_In_Tut Is Nothing Then
								blnVocIDisSelectedInCurTut = False
							Else
								If TutResultsOfVocID_In_Tut.IsNew Or TutResultsOfVocID_In_Tut.IsOut Then
									blnVocIDisSelectedInCurTut = False
								Else
									blnVocIDisSelectedInCurTut = True
								End If
							End If
							
							If blnVocIDisSelectedInCurTut <> ablnVocIDisSelected(intVocID_In_Tut) Then
								blnUseSelectionAsPreSelection = True
								Exit For
							End If
						Next intVocID_In_Tut
					End If
					
					CalcSelectionType()
					
					' Otherwise partly selected chapters are opened. intLastPossibleLevel is the
					' deepest level that may be shown at this point: an open chapter allows its
					' children, and a closed one limits the following rows to its own level.
					' Example: an open level-0 chapter allows level 1; a closed child at level 1
					' keeps it at 1, hiding that child's level-2 rows; the next level-0 row brings
					' it back to 0.
					intLastPossibleLevel = 0
					For intChapDir = 1 To mintNChapDir
						ChapDir = mChapDir(intChapDir)
						If blnUseSelectionAsPreSelection Then
							ChapDir.SelectAll(False)
							ChapDir.mblnOpen = False
							ChapDir.mblnVisib = (ChapDir.mintLevel = 0)
						Else
							blnHasBeenOpen = (ChapDir.meintSelectionType = clsChapDir.menuSelectionType.Part)
							ChapDir.mblnOpen = blnHasBeenOpen
							intLastPossibleLevel = MinInt(intLastPossibleLevel, ChapDir.mintLevel + 1)
							If blnHasBeenOpen Then
								intLastPossibleLevel = MaxInt(intLastPossibleLevel, ChapDir.mintLevel + 1)
							Else
								intLastPossibleLevel = MinInt(intLastPossibleLevel, ChapDir.mintLevel)
							End If
							ChapDir.mblnVisib = (ChapDir.mintLevel <= intLastPossibleLevel)
						End If
					Next intChapDir
					
				Case menuPreSelect.LastOpenNoneSelected, menuPreSelect.LastOpenLastSelected
					' The saved strings apply only when the saved level string, one character per
					' entry, equals the new one. Each character of the open, select and visible
					' strings then belongs to the entry at the same position, and level-0 rows are
					' shown regardless.
					If vAct.mOpt.mstrChapLevel = strChapLevel.ToString Then
						
						For intChapDir = 1 To mintNChapDir
							With mChapDir(intChapDir)
								.mblnOpen = (Mid(vAct.mOpt.mstrChapOpen, intChapDir, 1) = "1")
								If veintPreSelect = menuPreSelect.LastOpenLastSelected Then
									.SelectAll(Mid(vAct.mOpt.mstrChapSelect, intChapDir, 1) = "1")
								End If
								.mblnVisib = (Mid(vAct.mOpt.mstrChapVisib, intChapDir, 1) = "1") Or (mChapDir(intChapDir).mintLevel = 0)
							End With
						Next intChapDir
						
					Else
						' A changed tree shape resets the state and stores a fresh level string,
						' with everything closed and unselected and only level-0 rows visible.
						strNewChapLevel = New System.Text.StringBuilder(mintNChapDir)
						
						For intChapDir = 1 To mintNChapDir
							mChapDir(intChapDir).mblnOpen = False
							mChapDir(intChapDir).SelectAll(False)
							If mChapDir(intChapDir).mintLevel = 0 Then
								mChapDir(intChapDir).mblnVisib = True
								strNewChapLevel.Append("1"c)
							Else
								mChapDir(intChapDir).mblnVisib = False
								strNewChapLevel.Append("0"c)
							End If
						Next intChapDir
						
						With vAct.mOpt
							.mstrChapLevel = strChapLevel.ToString
							.mstrChapOpen = New String("0"c, mintNChapDir)
							.mstrChapSelect = New String("0"c, mintNChapDir)
							.mstrChapVisib = strNewChapLevel.ToString
						End With
						
					End If
					
				Case Else
					UnexpectedCase("")
			End Select
			
			' Recomputed last, so the parents reflect the pre-selection just applied.
			CalcSelectionType()
			
		Catch ex
			
			' Any failure leaves an empty tree.
			mintNChapDir = 0
			
		End Try
		
	End Sub
	
	''' <summary>
	''' Fills the header and tooltip texts of the statistics columns. The unit and value tooltips
	''' depend on whether values are averaged over trained entries only.
	''' </summary>
	Private Sub CreateColumnTexts(ByVal vWinOpt As clsWinOpt)
		
		mstrColumnHeader(clsChapDirs.menuStatsCol.VocCount) = Ty("Anzahl§04256§")
		mstrColumnHeader(clsChapDirs.menuStatsCol.LearnedCount) = Ty("Trainiert§04257§")
		mstrColumnHeader(clsChapDirs.menuStatsCol.LearnedPerc) = Ty("Trainiert§04258§")
		mstrColumnHeader(clsChapDirs.menuStatsCol.UnitCount) = Ty("Lektionen{{lessons}}§04259§")
		mstrColumnHeader(clsChapDirs.menuStatsCol.Value) = Ty("Wertung§04260§")
		mstrColumnHeader(clsChapDirs.menuStatsCol.Age) = Ty("Alter§04261§")
		
		mstrColumnToolTip(clsChapDirs.menuStatsCol.VocCount) = Ty("Anzahl der V+einträge in diesem Kapitel (inkl. aller Unterkapitel)§04262§")
		mstrColumnToolTip(clsChapDirs.menuStatsCol.LearnedCount) = Ty("Anzahl der V+einträge, die schon ein oder mehrere Male trainiert wurden§04263§")
		mstrColumnToolTip(clsChapDirs.menuStatsCol.LearnedPerc) = Ty("Anteil der V+einträge, die schon ein oder mehrere Male trainiert wurden§04264§")
		If vWinOpt.mblnFiltValFromLearned Then
			mstrColumnToolTip(clsChapDirs.menuStatsCol.UnitCount) = Ty("Durchschnittliche Anzahl von Lektionen, in denen die V+einträge trainiert wurden (bezogen auf die mindestens einmal trainierten V+einträge dieses Kapitels)§04265§")
			mstrColumnToolTip(clsChapDirs.menuStatsCol.Value) = Ty("Durchschnittliche Bewertung aller V+einträge, die mindestens einmal trainiert wurden§04266§")
		Else
			mstrColumnToolTip(clsChapDirs.menuStatsCol.UnitCount) = Ty("Durchschnittliche Anzahl von Lektionen, in denen die V+einträge trainiert wurden (bezogen auf alle V+einträge dieses Kapitels)§04267§")
			mstrColumnToolTip(clsChapDirs.menuStatsCol.Value) = Ty("Durchschnittliche Bewertung aller V+einträge dieses Kapitels (noch nicht trainierte V+einträge werden mit 0% bewertet)§04268§")
		End If
		mstrColumnToolTip(clsChapDirs.menuStatsCol.Age) = Ty("Durchschnittliche Anzahl der Tage seit dem letzten Lernen dieser V+einträge§04269§")
		
	End Sub
	
	''' <summary>
	''' Adds the chapter entries for one extract. It first builds the extract's path, one name per
	''' level, from the captions of the active fields. It then skips the leading levels that match
	''' the previous extract's path and appends entries for the rest; the deepest of these receives
	''' the extract's items and statistics. Because extracts arrive in sorted order, a shared prefix
	''' is created only once.
	''' </summary>
	Private Sub CreateEnterExtract(ByVal vExtract As clsChapDirExtract, ByVal vstbChapLevel As System.Text.StringBuilder, ByVal vintLastChapField() As Integer, ByVal vstrLastChapName() As String, ByVal vblnUseCDGroupPre1 As Boolean, ByVal vblnShowID As Boolean)
		'Neu hinzugekommene Extrakte einfügen
		'  vExtract:             enthält Extraktobjekt
		'  vLastChapName():      Liste der Kapitelnamen, die momentan gelten
		'  vLastChapField():     Liste der Kapitel-Ebenen, die momentan gelten
		'  vblnUseCDGroupPre1:   bei CDGroups für alle Eintragstypen CD-Gruppen
		'                        als Kapitel einfügen (bis max. Gruppengröße 9)
		
		Dim intFieldIndex As Integer
		Dim intParentLevel As Integer
		Dim intLevel As Integer
		Dim strChapName As String
		Dim intMNew As Integer = 8
		Dim astrNew(intMNew) As String
		Dim aintNew(intMNew) As Integer
		Dim aeintType(intMNew) As modMain.genuFT
		Dim intNameSep As Integer
		Dim intSepPrevious As Integer
		Dim intMaxLevel As Integer
		Dim intCDGroupBegin As Integer
		Dim intCDGroupEnd As Integer
		
		Dim intChapDirFieldID As Integer
		
		intMaxLevel = -1
		
		' Without fields, every entry goes into one chapter at level 0.
		If mintNField = 0 Then
			strChapName = Ty("Alle V+einträge§04270§")
			astrNew(0) = strChapName
			aintNew(0) = 0
			aeintType(0) = modMain.genuFT.Unknown
			intMaxLevel = 0
		Else
			For intFieldIndex = 1 To mintNField
				'HinzufügeChapDirNewSub:
				
				If mField(intFieldIndex).IsGroup Then
					strChapName = ""
					' With more than nine groups, each group gets a parent covering ten groups.
					' Example: ID 23 with 45 groups gives begin 10 * Int(22 / 10) + 1 = 21 and end
					' Min(30, 45) = 30. With ID 41 and 41 groups, begin and end are both 41, so no
					' range parent is added.
					If mField(intFieldIndex).mintGroupMax > 9 Then
						intCDGroupBegin = CInt(10 * Int((vExtract.mintFieldID(intFieldIndex) - 1) / 10)) + 1
						intCDGroupEnd = MinInt(intCDGroupBegin + 9, mField(intFieldIndex).mintGroupMax)
						If intCDGroupEnd > intCDGroupBegin Then
							strChapName = Tx(IIfStr(vblnUseCDGroupPre1, Ty("Abschnitt ~1 bis ~2§04271§"), Ty("Lektion{{unit}} ~1 bis ~2§04272§")), {CultStr(intCDGroupBegin), CultStr(intCDGroupEnd)}) & "\"
						End If
					End If
					strChapName = strChapName & Tx(IIfStr(vblnUseCDGroupPre1, Ty("Abschnitt ~1§04273§"), Ty("Lektion{{unit}} ~1§04274§")), {CultStr(vExtract.mintFieldID(intFieldIndex))})
				Else
					' Tutor in/out fields use IDs 1 and 2; tutor-box fields name the special boxes
					' and number the others.
					If mField(intFieldIndex).IsGroupByTutInOrOut Then
						Select Case vExtract.mintFieldID(intFieldIndex)
							Case 1
								strChapName = Ty("Bisher im Tutorium§08788§")
							Case 2
								strChapName = Ty("Noch nicht im Tutorium§08789§")
							Case Else
								strChapName = ""
								UnexpectedCase("")
						End Select
					ElseIf mField(intFieldIndex).IsGroupByTutSupplyAndBox Then
						intChapDirFieldID = vExtract.mintFieldID(intFieldIndex)
						Select Case intChapDirFieldID
							Case clsTutResult.TutBoxSupply
								strChapName = Ty("Vorrat des Tutorsystems§04275§")
							Case clsTutResult.TutBoxLearned
								strChapName = Ty("Gelernt-Fläche des Tutorsystems§08790§")
							Case clsTutResult.TutBoxOut
								strChapName = Ty("Nicht fürs Tutorium ausgewählt§08791§")
							Case clsTutResult.TutBoxNew
								strChapName = Ty("Neu eingegeben§08792§")
							Case Else
								strChapName = Tx(Ty("Fläche ~1 des Tutorsystems§04276§"), {CultStr(intChapDirFieldID)})
						End Select
					Else
						' With vblnShowID the raw ID follows the field name. Otherwise the caption
						' of that ID is used, or the unnamed text for ID 0 or Integer.MaxValue.
						If vblnShowID Then
							strChapName = mField(intFieldIndex).mstrName & " " & CultStr(vExtract.mintFieldID(intFieldIndex))
						Else
							If vExtract.mintFieldID(intFieldIndex) > 0 And Not vExtract.mintFieldID(intFieldIndex) = Integer.MaxValue Then
								strChapName = mField(intFieldIndex).mstrCapt(vExtract.mintFieldID(intFieldIndex))
							Else
								strChapName = Ty("(unbenannt)§04277§")
							End If
						End If
					End If
				End If
				
				intSepPrevious = 0
				intNameSep = 0
				' Each separator in a caption adds a level; a caption without separators gives
				' exactly one level.
				Do
					intNameSep = InStr(intSepPrevious + 1, strChapName, mstrCHAP_DIR_SEP, CompareMethod.Binary)
					If intNameSep = 0 Then
						intNameSep = Len(strChapName) + 1
					End If
					' The level count stops growing after 31, so deeper parts overwrite the last
					' slot; the count is cut to 30 after the loop.
					If intMaxLevel <= 30 Then
						intMaxLevel = intMaxLevel + 1
					End If
					If intMaxLevel > intMNew Then
						intMNew = intMaxLevel + 5
						ReDim Preserve astrNew(0 To intMNew)
						ReDim Preserve aintNew(0 To intMNew)
						ReDim Preserve aeintType(0 To intMNew)
					End If
					
					astrNew(intMaxLevel) = Mid(strChapName, intSepPrevious + 1, intNameSep - intSepPrevious - 1)
					If astrNew(intMaxLevel) = "" Then
						astrNew(intMaxLevel) = Ty("(unbenannt)§04278§")
					End If
					
					' Remembers which field produced each level, so equal names from different
					' fields are not treated as the same chapter.
					aintNew(intMaxLevel) = intFieldIndex
					aeintType(intMaxLevel) = mField(intFieldIndex).Type
					
					intSepPrevious = intNameSep
				Loop While intNameSep <= Len(strChapName)
			Next intFieldIndex
			If intMaxLevel > 30 Then
				intMaxLevel = 30
			End If
		End If
		
		intParentLevel = 0
		' Finds the first level where this path differs from the previous one. The deepest level
		' is always appended, even when every name matches.
		Do While vstrLastChapName(intParentLevel) = astrNew(intParentLevel) And vintLastChapField(intParentLevel) = aintNew(intParentLevel) And intParentLevel < intMaxLevel
			intParentLevel = intParentLevel + 1
		Loop
		
		'HinzufügeChapDirAppendix:
		For intLevel = intParentLevel To intMaxLevel
			vstrLastChapName(intLevel) = astrNew(intLevel)
			vintLastChapField(intLevel) = aintNew(intLevel)
			mintNChapDir = mintNChapDir + 1
			' Grows early so one free slot stays for the sentinel.
			If mintNChapDir + 1 >= mintMChapDir Then
				Call ReDimChapDir(mintNChapDir + 100)
			End If
			mChapDir(mintNChapDir) = New clsChapDir(astrNew(intLevel), intLevel, aeintType, Nothing)
			' Records the level as one character per entry, '0' plus the level, for the
			' saved-state check in Create; levels above 9 use the characters after '9'.
			vstbChapLevel.Append(ChrW(intLevel + AscW("0"c)))
		Next intLevel
		' Only the deepest new entry gets items and statistics; the entries above it are plain
		' parents.
		mChapDir(mintNChapDir).CopyFrom(vExtract)
		
		'HinzufügeChapDirEndSub:
		For intLevel = intLevel To mintDEPTH_MAX
			' intLevel now stands just below the path; these deeper levels are reset so the next
			' extract cannot match a stale entry there.
			vintLastChapField(intLevel) = 0
		Next intLevel
		
	End Sub
	
	''' <summary>
	''' Files one entry into the extracts. A field may yield several IDs for the entry, and the loop
	''' enumerates every combination depth first. NextIID advances the current field; on success the
	''' loop goes one field deeper or, at the last field, adds the entry to the leaf extract for the
	''' current IDs. An exhausted field steps back one, and the loop ends when it steps back past
	''' field 1.
	''' </summary>
	Private Sub CreateAddEntry(ByVal vintVocID As Integer, ByVal vintEntryValue As Integer, ByVal vintEntryAge As Integer, ByVal vintEntryUnitCount As Integer, ByVal vintEntryTutBox As Integer, ByVal vVF As clsVF)
		
		Dim intIndex As Integer
		Dim intDirFieldIndex As Integer
		Dim ChapDirExtract As clsChapDirExtract
		
		Dim drowVoc As DataRow
		drowVoc = vVF.mdtabVoc.Rows.Find(vintVocID)
		If drowVoc Is Nothing Then Exit Sub 'should never occur
		
		' Without fields, all entries share one extract found with an empty key.
		If mintNField = 0 Then
			ChapDirExtract = CreateFindChapDirExtract(-1)
			ChapDirExtract.AddStat(vintEntryValue, vintEntryAge, vintEntryUnitCount)
			ChapDirExtract.AddVocID(vintVocID, clsVF.Hash(drowVoc))
			Exit Sub
		End If
		
		' CalcID computes the IDs each field yields for this row and tutor box, and ResetIID
		' restarts the iteration over them.
		For intIndex = 1 To mintNField
			mField(intIndex).CalcID(drowVoc, vintEntryTutBox)
			mField(intIndex).ResetIID()
		Next intIndex
		
		intDirFieldIndex = 1
		'Eintrag einer Klassifikation:
		Do Until intDirFieldIndex = 0
			If mField(intDirFieldIndex).NextIID() Then
				
				'Eintrag einer Gruppe:
				If mField(intDirFieldIndex).IsGroup Then
					' Group fields number entries in order of arrival. A counter extract, keyed by
					' the IDs of the fields above with this and deeper fields at 0, counts the
					' entries. Block number = (count - 1) \ size + 1, so with size 10 the first
					' ten entries get 1 and the eleventh gets 2. The counter extract holds no
					' items, which Create uses to set mintGroupMax.
					ChapDirExtract = CreateFindChapDirExtract(intDirFieldIndex - 1)
					ChapDirExtract.mintSumEntry = ChapDirExtract.mintSumEntry + 1
					mField(intDirFieldIndex).CurID = (ChapDirExtract.mintSumEntry - 1) \ mField(intDirFieldIndex).mintGroupSize + 1
				End If
				
				If intDirFieldIndex < mintNField Then
					intDirFieldIndex = intDirFieldIndex + 1
					
				Else
					'Eintrag eines Blattknotens:
					ChapDirExtract = CreateFindChapDirExtract(intDirFieldIndex)
					With ChapDirExtract
						.mintSumEntry = .mintSumEntry + 1
						' Learned counts entries with a positive value; the smiley, age and unit
						' sums feed the chapter averages.
						.mintSumLearned = .mintSumLearned + IIfInt(vintEntryValue > 0, 1, 0)
						.mintSumSmiley = .mintSumSmiley + vintEntryValue
						.mintSumAge = .mintSumAge + vintEntryAge
						.mintSumUnit = .mintSumUnit + vintEntryUnitCount
						.AddVocID(vintVocID, clsVF.Hash(drowVoc))
					End With
				End If
			Else
				intDirFieldIndex = intDirFieldIndex - 1
			End If
		Loop
		
	End Sub
	
	''' <summary>
	''' Returns the extract whose field IDs equal the fields' current IDs, creating and inserting it
	''' when missing. With vintNField &gt;= 0 only the first vintNField fields count and the others
	''' are keyed as 0, as group counters need. Extracts stay sorted field by field, which both this
	''' binary search and the path reuse in CreateEnterExtract depend on.
	''' </summary>
	Private Function CreateFindChapDirExtract(Optional ByVal vintNField As Integer = -1) As clsChapDirExtract
		'vintNField:           -1 bedeutet auslesen aller aktuellen IDs
		
		Dim intCurID() As Integer      'Tag-Id in den Klassifikationen
		Dim blnFieldIDequals As Boolean
		Dim intLastIndex As Integer
		Dim intIndexOfInsertedExtract As Integer
		Dim intMidIndex As Integer
		Dim intNewIndex As Integer
		Dim intField As Integer
		Dim ChapDirExtract As clsChapDirExtract
		Dim intFieldID As Integer
		
		ReDim intCurID(mintM_FIELD)
		
		If vintNField < 0 Then
			If mintNField > 0 Then
				For intField = 1 To mintNField
					intCurID(intField) = mField(intField).CurID
				Next intField
			End If
			
		Else
			For intField = 1 To vintNField
				intCurID(intField) = mField(intField).CurID
			Next intField
			For intField = vintNField + 1 To mintNField
				intCurID(intField) = 0
			Next intField
		End If
		
		blnFieldIDequals = False
		' Binary search with exclusive bounds, intLastIndex below and intIndexOfInsertedExtract
		' above the open range. Example: with keys (1,2), (1,5), (3,1) and a search for (1,4), mid
		' 2 moves the upper bound to 2 and mid 1 moves the lower bound to 1. The range is then
		' empty, and the new extract is inserted at 2, ahead of (1,5).
		intLastIndex = 0
		intIndexOfInsertedExtract = mintNExtract + 1
		' Without fields there is at most one extract.
		If mintNField = 0 Then
			If mintNExtract > 0 Then
				CreateFindChapDirExtract = mExtract(1)
				Exit Function
			End If
		Else
			If mintNExtract > 0 Then
				Do
					intMidIndex = (intLastIndex + intIndexOfInsertedExtract) \ 2
					For intField = 1 To mintNField
						intFieldID = mExtract(intMidIndex).mintFieldID(intField)
						If intFieldID < intCurID(intField) Then
							intLastIndex = intMidIndex
							Exit For
						ElseIf intFieldID > intCurID(intField) Then
							intIndexOfInsertedExtract = intMidIndex
							Exit For
						ElseIf intField >= mintNField Then
							blnFieldIDequals = True
							Exit For
						End If
					Next intField
				Loop While Not blnFieldIDequals AndAlso intLastIndex + 1 < intIndexOfInsertedExtract
				If blnFieldIDequals Then
					CreateFindChapDirExtract = mExtract(intMidIndex)
					Exit Function
				End If
			End If
		End If
		
		ChapDirExtract = New clsChapDirExtract
		ChapDirExtract.ClearStat()
		For intField = 1 To mintNField
			ChapDirExtract.mintFieldID(intField) = intCurID(intField)
		Next intField
		
		ChapDirExtract.mintNItem = 0
		
		If mintNExtract + 1 > mintMExtract Then
			ReDim Preserve mExtract(0 To mintNExtract + 100)
		End If
		
		' Shifts the later extracts up by one to open the insertion slot.
		If mintNExtract >= intIndexOfInsertedExtract Then
			For intNewIndex = mintNExtract To intIndexOfInsertedExtract Step -1
				mExtract(intNewIndex + 1) = mExtract(intNewIndex)
			Next intNewIndex
		End If
		mExtract(intIndexOfInsertedExtract) = ChapDirExtract
		mintNExtract = mintNExtract + 1
		CreateFindChapDirExtract = ChapDirExtract
	End Function
	
	''' <summary>
	''' Only grows the entry array, keeping existing entries; it never shrinks.
	''' </summary>
	Private Sub ReDimChapDir(ByVal vintNewDim As Integer)
		If vintNewDim > mintMChapDir Then
			mintMChapDir = vintNewDim
			ReDim Preserve mChapDir(0 To mintMChapDir)
		End If
	End Sub
	
	''' <summary>
	''' True when every field that is not a group or tutor field is of type SelRef, and also when
	''' there are no fields. Create and Apply then add up per-chapter figures instead of checking
	''' voc IDs one by one.
	''' </summary>
	Private Function SimplyAddStats() As Boolean
		Dim intIndex As Integer
		Dim ChapDirField As clsChapDirField
		
		SimplyAddStats = True
		For intIndex = 1 To mintNField
			ChapDirField = mField(intIndex)
			If ChapDirField.IsGroup Or ChapDirField.IsGroupByTutInOrOut Or ChapDirField.IsGroupByTutSupplyAndBox Then Continue For
			If ChapDirField.Type <> genuFT.SelRef Then
				SimplyAddStats = False
				Exit For
			End If
		Next intIndex
	End Function
	
	''' <summary>
	''' Counts the selected entries into mintChapDirCount. With vToSelection it also copies them
	''' there and marks which chapters the frame view shows. Without a target and with
	''' SimplyAddStats, the per-chapter selection counts are simply summed. Otherwise one bit per
	''' voc ID collects every selected item, so an entry in several chapters counts once. Errors are
	''' swallowed.
	''' </summary>
	Friend Sub Apply(ByVal vVF As clsVF, Optional ByVal vToSelection As clsSelection = Nothing)
		
		Dim intVocID As Integer
		Dim intChapDir As Integer
		Dim intSelectionIndex As Integer
		Dim ChapDir As clsChapDir
		Dim intLevel2 As Integer
		Dim intVocID2 As Integer
		Dim ex As Exception
		
		Try
			If Not blnMade Then
				UnexpectedCase("")
				Exit Sub
			End If
			
			mintChapDirCount = 0
			If vToSelection Is Nothing AndAlso SimplyAddStats() Then
				For intChapDir = 1 To mintNChapDir
					mintChapDirCount = mintChapDirCount + mChapDir(intChapDir).mintSelectionCount
				Next intChapDir
				
			Else
				' Voc IDs above the file's current maximum are ignored.
				If mbitUsedOfVocID Is Nothing OrElse mbitUsedOfVocID.Length <> vVF.mintVocIDMax + 1 Then
					mbitUsedOfVocID = New BitArray(vVF.mintVocIDMax + 1)
				End If
				mbitUsedOfVocID.SetAll(False)
				
				For intChapDir = 1 To mintNChapDir
					ChapDir = mChapDir(intChapDir)
					If ChapDir.mintSelectionCount > 0 Then
						For intSelectionIndex = 1 To ChapDir.mintNItem
							If ChapDir.mbitItemSelected(intSelectionIndex) Then
								intVocID = ChapDir.mintVocIDOfItem(intSelectionIndex)
								If intVocID <= vVF.mintVocIDMax Then
									mbitUsedOfVocID(intVocID) = True
								End If
							End If
						Next intSelectionIndex
					End If
				Next intChapDir
				
				If Not vToSelection Is Nothing Then
					vToSelection.ReDimItem(vVF.mintVocIDMax + 1)
					vToSelection.Clear()
				End If
				
				' Walks the build selection, so each entry is counted and copied once, in the
				' selection's order.
				For intSelectionIndex = 1 To mSelection.Count
					intVocID2 = mSelection.mItem(intSelectionIndex).mintVocID
					If intVocID2 <= vVF.mintVocIDMax AndAlso mbitUsedOfVocID(intVocID2) Then
						mintChapDirCount = mintChapDirCount + 1
						If Not vToSelection Is Nothing Then
							vToSelection.Add(vVF, intVocID2)
						End If
					End If
				Next intSelectionIndex
				
				If vToSelection Is Nothing Then
					Exit Sub
				End If
				
				' Backward walk for the frame view: intLevel2 is the deepest level at which an
				' ancestor of a shown chapter is still expected. Example: a selected chapter at
				' level 2 sets it to 1, so an unselected level-2 row before it is hidden, while
				' the next row at level 1 or above is shown as its parent and lowers it further.
				intLevel2 = -1
				For intChapDir = mintNChapDir To 1 Step -1
					If mChapDir(intChapDir).meintSelectionType <> clsChapDir.menuSelectionType.None Then
						'Selected chapter will appear; its parents shall appear, too:
						mChapDir(intChapDir).mblnMdiVisib = True
						If mChapDir(intChapDir).mintLevel >= intLevel2 Then
							intLevel2 = mChapDir(intChapDir).mintLevel - 1
						End If
					ElseIf mChapDir(intChapDir).mintLevel <= intLevel2 Then
						'Parent of a selected chapter:
						mChapDir(intChapDir).mblnMdiVisib = True
						intLevel2 = mChapDir(intChapDir).mintLevel - 1
					Else
						mChapDir(intChapDir).mblnMdiVisib = False
					End If
				Next intChapDir
				
			End If
			
		Catch ex
			'System-Fehler
		End Try
		
	End Sub
	
	''' <summary>
	''' Builds a short text of the selected chapters: a deeper level follows ": ", a sibling follows
	''' ", " and a return to a higher level follows "; ". A fully selected chapter stands for its
	''' whole subtree, so its descendants are skipped. Example: A partly selected, with children B
	''' and D fully selected and C not, then E fully selected, gives "A: B, D; E". Past 255
	''' characters, " ..." is added and the walk stops.
	''' </summary>
	Friend Function SelectionCaption() As String
		Dim strSelectionCaption As System.Text.StringBuilder
		Dim i As Integer
		Dim intcurLevel As Integer
		
		strSelectionCaption = New System.Text.StringBuilder()
		intcurLevel = -1
		' i is a local Integer and starts at 0.
		Do While i < mintNChapDir
			i = i + 1
			If mChapDir(i).meintSelectionType <> clsChapDir.menuSelectionType.None Then
				Select Case mChapDir(i).mintLevel
					Case Is < intcurLevel
						strSelectionCaption.Append("; ")
					Case intcurLevel
						strSelectionCaption.Append(", ")
					Case Is > intcurLevel
						If intcurLevel > -1 Then strSelectionCaption.Append(": ")
				End Select
				If strSelectionCaption.Length > 255 Then
					strSelectionCaption.Append(" ...")
					Exit Do
				End If
				strSelectionCaption.Append(mChapDir(i).mstrName)
				intcurLevel = mChapDir(i).mintLevel
				If mChapDir(i).meintSelectionType = clsChapDir.menuSelectionType.All Then
					Do While i < mintNChapDir AndAlso mChapDir(i + 1).mintLevel > intcurLevel
						i = i + 1
					Loop
				End If
			End If
		Loop
		
		SelectionCaption = strSelectionCaption.ToString
	End Function
	
	''' <summary>
	''' Paint entry point for the file directory. It marks as open the file rows of the current
	''' folder that name vAct's file in its location, takes the DPI factors, lays out the rows and
	''' calls the full Show with every option off; vWinOpt, vVF and vTrainResults are passed as
	''' Nothing.
	''' </summary>
	Friend Sub Show(ByVal g As Graphics, ByVal vDirStyles As clsDirStyles, ByVal vstrFolder As String, ByVal vAct As clsAct)
		
		Dim intIndex As Integer
		Dim ChapDir As clsChapDir
		Dim blnCurFolderFound As Boolean
		
		If Not blnMade Then
			UnexpectedCase("")
			Exit Sub
		End If
		
		For intIndex = 1 To mintNChapDir
			ChapDir = mChapDir(intIndex)
			' blnCurFolderFound is set at each folder row and applies to the file rows that follow
			' it.
			Select Case ChapDir.mintLevel
				Case 0
					blnCurFolderFound = (UCase(ChapDir.mstrName) = UCase(vstrFolder))
				Case 1
					If vAct Is Nothing Then
						ChapDir.mblnOpen = False
					Else
						ChapDir.mblnOpen = (blnCurFolderFound AndAlso (UCase(ChapDir.mFileDirEntry.mstrFile) = UCase(vAct.FileAndSuffix) And ChapDir.mFileDirEntry.meintLocation = vAct.meintLocation))
					End If
			End Select
		Next intIndex
		
		msngDpiFacX = g.DpiX / 96
		msngDpiFacY = g.DpiY / 96
		
		CalcDirPos(False, False, vDirStyles)
		
		Call Show(g, vDirStyles, False, False, False, False, Nothing, Nothing, Nothing, Nothing)
		
	End Sub
	
	''' <summary>
	''' Paints the directory into g from the scrollbar position down until the picture is full,
	''' recording icon rectangles and tooltip regions for the mouse handlers. For the chapter
	''' directory the scrollbar counts rows (chapter rows plus the item rows of open chapters); for
	''' the file directory it counts pixels. vblnOnFrame paints the compact frame view from
	''' mblnMdiVisib and mintMdiTop, without statistics. CalcDirPos must have set the row tops
	''' first.
	''' </summary>
	Friend Sub Show(ByVal g As Graphics, ByVal vDirStyles As clsDirStyles, ByVal vblnOnFrame As Boolean, ByVal vblnOnTutUnit As Boolean, ByVal vblnCalcAnew As Boolean, ByRef rblnChanging As Boolean, ByVal lblSel As Label, ByVal vWinOpt As clsWinOpt, ByVal vVF As clsVF, ByVal vTrainResults As clsHashItems(Of clsTrainResult))
		
		Const bytSIZE_1 As Byte = 45
		
		Dim blnFileDirImages As Boolean
		Dim blnFileDirFirstItemShow As Boolean
		Dim blnHeader As Boolean
		Dim blnVisib As Boolean
		Dim blnOpen As Boolean
		Dim blnStatsLeft As Boolean
		Dim eBrush As Color
		Dim colText As Color
		Dim colText2 As Color
		Dim colBack As Color
		Dim colNeutral As Color
		Dim eintCurFunction As clsDirStyle.menuFunction
		Dim eintLocation As clsFile.menuLocation
		Dim eintCol As menuStatsCol
		Dim intIconWidth_px As Integer
		Dim intCreationDate As Integer
		Dim intInset_px As Integer
		Dim intStatTop_px As Integer
		Dim intTextLeft_px As Integer
		Dim intTextTop_px As Integer
		Dim intCurChapDir As Integer
		Dim intCol As Integer
		Dim intExtraIconGap_px As Integer
		Dim intNItemCurChapDir As Integer
		Dim intColIndex As Integer
		Dim intIndex As Integer
		Dim intIndex1 As Integer
		Dim intIndex2 As Integer
		Dim intPos As Integer
		Dim lEntryOfLine As Integer
		Dim intNSubEntry As Integer
		Dim intMinHeightBeforeScrolling As Integer
		Dim intTopOffset_px As Integer
		Dim intWidthOld_Px As Integer
		Dim intColStart As Integer
		Dim intColEnd As Integer
		Dim intBoxTop As Integer
		Dim intBoxBottom As Integer
		Dim intStatWidth As Integer
		Dim intStatHeight As Integer
		Dim intLastBottom As Integer
		Dim intTextYInset_px As Integer
		Dim intNextTop As Integer
		Dim intColLeft_px As Integer
		Dim intNColStats As Short
		Dim intNoEntriesTop As Integer
		Dim intTextInset As Integer
		Dim intDistBefore_px As Integer
		Dim intNLine As Integer
		Dim intFlagWidth_px As Integer
		Dim intChapDirIndex1 As Integer
		Dim intItemTop As Integer
		Dim intItemMdiTop As Integer
		Dim intNCutLen As Integer
		Dim intLineX As Integer
		Dim intLineY As Integer
		Dim intIndexOfAt As Integer
		Dim intTextWidthAt_px As Integer
		Dim intIconLeft_px As Integer
		Dim intIconLower_px As Integer
		Dim intValue As Integer
		Dim intAge As Integer
		Dim intUnit As Integer
		Dim aintCutLen() As Integer
		Dim sngDpiFacX As Single
		Dim sngDpiFacY As Single
		Dim sngInset_fac As Single
		Dim sizText As System.Drawing.SizeF
		Dim strEllipsis As String
		Dim strCaption As String
		Dim strText As String
		Dim strNoEntry As String
		Dim astrNoEntries() As String
		Dim ChapDir As clsChapDir
		Dim ChapDirStyle As clsDirStyle
		Dim ChapDirStyle1 As clsDirStyle
		Dim rowVocDat As DataRow
		Dim imgProvIcon As System.Drawing.Image
		Dim imgDir As System.Drawing.Image
		Dim TrainResult As clsTrainResult
		
		' Width of one statistics column: 45 pixels at 96 DPI.
		intIconWidth_px = modCommonControl.DpiPixX(g, bytSIZE_1)
		
		sngDpiFacX = g.DpiX / 96
		sngDpiFacY = g.DpiY / 96
		
		' Image mode applies only to the file directory.
		blnFileDirImages = (meintType = menuDirType.FileDir) And vDirStyles.mblnUseFileDirImages
		
		' Tooltip regions are rebuilt on every paint.
		mToolTips.Clear()
		
		If Not blnMade Or Not mblnChapDirVis Then
			If Not blnMade Then
				UnexpectedCase("")
			End If
			If meintType = menuDirType.ChapDir Then
				g.Clear(vDirStyles.mcolBackground)
			Else
				DrawFileDirBackgroundImage(g, vDirStyles)
			End If
			
			' With vblnCalcAnew the chapter directory shows, centred, an invitation to click and
			' recompute.
			If vblnCalcAnew And meintType = menuDirType.ChapDir Then
				strText = Ty("Bitte hier klicken, um das Inhaltsverzeichnis neu zu berechnen!§04279§")
				sizText = mTextRenderer.Size(strText, NewSecureFont("Arial", 10, System.Drawing.FontStyle.Regular))
				Call mTextRenderer.DrawText(g, CInt((mpic.Width - sizText.Width) / 2!), CInt((mpic.Height - sizText.Height) / 2!), vDirStyles.mcolTextStat)
			End If
			mblnShowChapDirRunning = False
			Exit Sub
		End If
		
		strEllipsis = Ty("...§04280§")
		intCreationDate = IntOfDtm(mdtmCreationDate)
		
		' Guard against nested painting; every exit below resets the flag.
		If mblnShowChapDirRunning Then Exit Sub
		mblnShowChapDirRunning = True
		
		sngInset_fac = 1
		Select Case meintType
			Case menuDirType.ChapDir
				If vblnOnFrame Then
					sngInset_fac = sngMDI_INSET_FAC
				Else
					sngInset_fac = sngCHAP_DIR_INSET_FAC
				End If
				intTextYInset_px = intCHAP_DIR_TEXT_OFFSET_PX
				intExtraIconGap_px = intCHAP_DIR_ICON_GAP_PX
			Case menuDirType.FileDir
				If blnFileDirImages Then
					sngInset_fac = sngFDIMAGES_INSET_FAC
					intTextYInset_px = CInt(intFDIMAGES_TEXT_OFFSET_PX * sngDpiFacX)
					intExtraIconGap_px = CInt(intFDIMAGES_ICON_GAP_PX * sngDpiFacX)
				Else
					sngInset_fac = sngFILE_DIR_INSET_FAC
					intTextYInset_px = intFILE_DIR_TEXT_OFFSET_PX
					intExtraIconGap_px = intFILE_DIR_ICON_GAP_PX
				End If
		End Select
		
		' Empty tree: the chapter directory explains why, with different hints for an empty file
		' and for entries hidden by the filter. The hints start at 40 percent of the height, with
		' a blank line between texts.
		If mintNChapDir = 0 Then
			If meintType = menuDirType.ChapDir Then
				g.Clear(vDirStyles.mcolBackground)
			Else
				DrawFileDirBackgroundImage(g, vDirStyles)
			End If
			If Not lblSel Is Nothing Then
				lblSel.Text = "0"
			End If
			If meintType = menuDirType.ChapDir Then
				ReDim astrNoEntries(2)
				If vVF.mintNVoc > 0 Then
					astrNoEntries(0) = Ty("Zu den aktuellen Filtereinstellungen sind keine V+einträge vorhanden.§04281§")
				Else
					astrNoEntries(0) = Ty("Diese V+datei enthält noch keine V+einträge.§08175§")
				End If
				If vVF.mintNVoc > 0 Then
					astrNoEntries(1) = Ty("Bitte ändern oder deaktivieren Sie den Filter!§04282§")
					astrNoEntries(2) = ""
				ElseIf vWinOpt.mblnMdiNewCont Then
					astrNoEntries(1) = Ty("Bitte wählen Sie eine der Funktionen im Abschnitt 'Lerninhalte hinzuzufügen'.§08176§")
					astrNoEntries(2) = ""
				Else
					astrNoEntries(1) = Ty("Klicken Sie auf das A|B-Symbol um V+einträge einzugeben§08177§")
					astrNoEntries(2) = Ty("oder auf das Wörterbuch-Symbol um V+einträge zusammenzustellen.§08178§")
				End If
				mTextRenderer.Font = NewSecureFont("Arial", 10, System.Drawing.FontStyle.Regular)
				sizText = mTextRenderer.Size("X")
				intNoEntriesTop = CInt((mpic.Height - sizText.Height) * 0.4)
				For Each strNoEntry In astrNoEntries
					If String.IsNullOrEmpty(strNoEntry) Then Continue For
					sizText = mTextRenderer.Size(strNoEntry)
					mTextRenderer.DrawText(g, CInt((mpic.Width - sizText.Width) / 2!), intNoEntriesTop, vDirStyles.mcolTextStat)
					intNoEntriesTop = intNoEntriesTop + 2 * mTextRenderer.Height()
				Next strNoEntry
			End If
			mblnShowChapDirRunning = False
			Exit Sub
		End If
		
		' In image mode the folder and file styles take the picture heights scaled for DPI;
		' otherwise fonts and heights are refreshed from the styles.
		If blnFileDirImages Then
			vDirStyles.mDirStyle(0).mintHeight = CInt(mintFDI_FOLDER_HEIGHT * sngDpiFacY)
			vDirStyles.mDirStyle(1).mintHeight = CInt(mintFDI_FILE_HEIGHT * sngDpiFacY)
		Else
			vDirStyles.RefreshFontsAndHeights(True)
		End If
		
		intNSubEntry = MaxLevel()
		mintDirWidth_Px = -1
		Select Case meintType
			Case menuDirType.FileDir
				intNColStats = 0
				'mintColsLeft_Px:      Koordinate, die angibt, wo die Spalten links beginnen
				mintColsLeft_Px = mpic.ClientRectangle.Width
				'mintDirLeft_Px:       Koordinate der Linkskante der Einträge
				mintDirLeft_Px = 0
				'mintDirWidth_Px:      Breite der Einträge
				mintDirWidth_Px = mpic.ClientRectangle.Width
				'mintColsRight_Px:     Koordinate, die angibt, wo die Spalten rechts enden
				mintColsRight_Px = mpic.ClientRectangle.Width
			' The statistics columns take intNColStats column widths on the left or right of the
			' entries, with 5 pixels between. Example: width 600 and three 45-pixel columns on the
			' right put the columns from 465, the entries 460 wide from 0, and the right end at
			' 595.
			Case menuDirType.ChapDir
				intNColStats = 0
				If Not vblnOnFrame Then
					For intCol = 0 To mintN_STATS_COL - 1
						If StatColType(intCol, vWinOpt) <> menuStatColType.Hidden Then
							intNColStats = intNColStats + 1
						End If
					Next intCol
				End If
				
				intWidthOld_Px = mintDirWidth_Px
				If vWinOpt.mblnFiltStatsLeft Then
					mintColsLeft_Px = 0
					mintDirLeft_Px = mintColsLeft_Px + intNColStats * intIconWidth_px
					mintDirWidth_Px = mpic.ClientRectangle.Width - mintDirLeft_Px
					mintColsRight_Px = mintDirLeft_Px - 5
				Else
					mintColsLeft_Px = mpic.ClientRectangle.Width - intNColStats * intIconWidth_px
					mintDirLeft_Px = 0
					mintDirWidth_Px = mintColsLeft_Px - 5 - mintDirLeft_Px
					mintColsRight_Px = mpic.ClientRectangle.Width - 5
				End If
				If Not mintDirWidth_Px = intWidthOld_Px Or intWidthOld_Px < 0 Then
					For intCurChapDir = 1 To mintNChapDir
						mChapDir(intCurChapDir).ClearCutLen()
					Next intCurChapDir
				End If
				' The frame view moves the entries 10 pixels to the left.
				If vblnOnFrame Then
					mintDirLeft_Px = mintDirLeft_Px - 10
				End If
		End Select
		
		Select Case meintType
			Case menuDirType.FileDir
				blnHeader = False
				DrawFileDirBackgroundImage(g, vDirStyles)
			Case menuDirType.ChapDir
				blnHeader = True
				' Clearing to the table-line colour lets the gaps between row boxes show as lines.
				g.Clear(vDirStyles.mcolTableLines)
				intColIndex = -1
				If vblnOnFrame Then Exit Select
				
				'Kopfzeile oberhalb der Kapitelhierarchie
				ChapDirStyle1 = vDirStyles.mDirStyleHeader
				mTextRenderer.Font = ChapDirStyle1.mfntText
				intColStart = 1
				intColEnd = mpic.ClientRectangle.Width - 2
				intBoxTop = 1
				intBoxBottom = ChapDirStyle1.mintHeight - 2
				eBrush = ChapDirStyle1.BackgroundColor(clsChapDir.menuSelectionType.None, clsDirStyle.menuFunction.Folder, False)
				Call FillBox(g, eBrush, intColStart, intBoxTop, intColEnd - intColStart + 1, intBoxBottom - intBoxTop + 1)
				' Each visible column header is centred in its column and gets a tooltip region.
				For intCol = 0 To mintN_STATS_COL - 1
					If StatColType(intCol, vWinOpt) <> menuStatColType.Hidden Then
						intColIndex = intColIndex + 1
						intTextTop_px = ChapDirStyle1.mintDistBefore
						intTextLeft_px = mintColsLeft_Px + CInt((intColIndex + 0.5) * intIconWidth_px) - Pix(IIfInt(vWinOpt.mblnFiltStatsLeft, 0, 1))
						mTextRenderer.Text = mstrColumnHeader(intCol)
						intTextLeft_px = intTextLeft_px - mTextRenderer.Width() \ 2
						Call mTextRenderer.DrawText(g, intTextLeft_px, intTextTop_px, ChapDirStyle1.TextColor(clsChapDir.menuSelectionType.None, clsDirStyle.menuFunction.Folder, False))
						Call mToolTips.AddSize(mstrColumnToolTip(intCol), intTextLeft_px, intTextTop_px, mTextRenderer.Width(), mTextRenderer.Height())
					End If
				Next intCol
				
				' In the tutor view a heading is written above the entries.
				If vblnOnTutUnit Then
					intTextTop_px = ChapDirStyle1.mintDistBefore
					intTextLeft_px = mintDirLeft_Px + CInt(vDirStyles.mDirStyle(0).mintInset * sngInset_fac) + intTextYInset_px - intExtraIconGap_px - Pix(12)
					mTextRenderer.Text = Ty("Für die Tutoriumslektion ausgewählt:§04283§")
					Call mTextRenderer.DrawText(g, intTextLeft_px, intTextTop_px, ChapDirStyle1.TextColor(clsChapDir.menuSelectionType.None, clsDirStyle.menuFunction.Folder, False))
				End If
		End Select
		
		'ersten sichtbaren Eintrag gemäß Bildlaufleiste ermitteln
		intCurChapDir = 1
		intPos = 0
		intIndex = 0
		' Finds the chapter where painting starts. For the chapter directory intPos counts the
		' rows of visible chapters, each chapter row plus the items of an open chapter; for the
		' file directory it is the chapter's pixel top. intCurChapDir ends as the last visible
		' chapter reached.
		Do While intPos < mvsb.Value And intIndex < mintNChapDir
			intIndex = intIndex + 1
			ChapDir = mChapDir(intIndex)
			If vblnOnFrame Then
				blnVisib = ChapDir.mblnMdiVisib
			ElseIf vblnOnTutUnit Then
				blnVisib = ChapDir.mblnVisib
			Else
				blnVisib = ChapDir.mblnVisib
			End If
			If blnVisib Then
				If meintType = menuDirType.FileDir Then
					intPos = ChapDir.mintTop
				Else
					intPos = intPos + 1
					If ChapDir.mblnOpen Then
						intPos = intPos + ChapDir.mintNItem
					End If
				End If
				intCurChapDir = intIndex
			End If
		Loop
		
		ChapDir = mChapDir(intCurChapDir)
		If ChapDir.mblnOpen And ChapDir.mintNItem > 0 Then
			' The first item row to paint within that chapter. Example: chapter 1 is open with 3
			' items and chapter 2 with 4. Value 6 stops with intPos 9, giving 4 - (9 - 6) = 1, so
			' painting starts at item 1 of chapter 2; Value 5 gives 0, the chapter row itself.
			intNItemCurChapDir = ChapDir.mintNItem - (intPos - mvsb.Value)
		Else
			intNItemCurChapDir = 0
		End If
		
		' Pixel offset subtracted from every row top; the header height is taken off so rows begin
		' below the header.
		intTopOffset_px = IIfInt(vblnOnFrame, ChapDir.mintMdiTop, ChapDir.mintTop)
		If blnHeader Then
			intTopOffset_px = intTopOffset_px - vDirStyles.mDirStyleHeader.mintHeight
		End If
		If intNItemCurChapDir > 0 Then
			ChapDirStyle = vDirStyles.mDirStyle(MinMaxInt(ChapDir.mintLevel, 0, vDirStyles.mintNDirStyle))
			intTopOffset_px = intTopOffset_px + (ChapDirStyle.mintHeight + (intNItemCurChapDir - 1) * vDirStyles.mDirStyleEntry.mintHeight)
		End If
		' Painting stops once the next row would start below the visible area.
		intMinHeightBeforeScrolling = intTopOffset_px + mpic.ClientRectangle.Height
		
		lEntryOfLine = 0
		mintNIcon = 0
		blnFileDirFirstItemShow = True
		
		Do
			ChapDir = mChapDir(intCurChapDir)
			intItemTop = ChapDir.mintTop
			intItemMdiTop = ChapDir.mintMdiTop
			intChapDirIndex1 = intCurChapDir
			' In the file directory, when the first painted row is a file, its folder is drawn in
			' that row's place so the open folder stays named at the top; this applies to the
			' first row only.
			If blnFileDirFirstItemShow And meintType = menuDirType.FileDir And ChapDir.mintLevel > 0 Then
				intIndex2 = intCurChapDir
				Do While intIndex2 > 1
					intIndex2 = intIndex2 - 1
					If mChapDir(intIndex2).mintLevel = 0 Then
						ChapDir = mChapDir(intIndex2)
						intChapDirIndex1 = intIndex2
						Exit Do
					End If
				Loop
			End If
			blnFileDirFirstItemShow = False
			ChapDirStyle = vDirStyles.mDirStyle(MinMaxInt(ChapDir.mintLevel, 0, vDirStyles.mintNDirStyle))
			If blnFileDirImages Then
				intDistBefore_px = CInt(ChapDirStyle.mintDistBefore * sngDpiFacY)
			Else
				intDistBefore_px = ChapDirStyle.mintDistBefore
			End If
			If vblnOnFrame Then
				blnVisib = ChapDir.mblnMdiVisib
			Else
				blnVisib = ChapDir.mblnVisib
			End If
			' Hidden entries are skipped without painting.
			If Not blnVisib Then
				intNItemCurChapDir = 0
				intCurChapDir = intCurChapDir + 1
				intNextTop = IIfInt(vblnOnFrame, mChapDir(intCurChapDir).mintMdiTop, mChapDir(intCurChapDir).mintTop)
			Else
				
				Select Case meintType
					Case menuDirType.FileDir
						If ChapDir.mintLevel = 0 Then
							eintCurFunction = clsDirStyle.menuFunction.Folder
						Else
							eintCurFunction = clsDirStyle.menuFunction.File
						End If
					Case menuDirType.ChapDir
						' Item rows use the entry style, leaves the file style, and other chapters
						' the folder style.
						If intNItemCurChapDir > 0 Then
							eintCurFunction = clsDirStyle.menuFunction.VocEntry
						ElseIf ChapDir.mblnEndOfTree Then
							eintCurFunction = clsDirStyle.menuFunction.File
						Else
							eintCurFunction = clsDirStyle.menuFunction.Folder
						End If
				End Select
				lEntryOfLine = lEntryOfLine + 1
				
				' Item rows are indented past their chapter's inset and caption offset.
				If intNItemCurChapDir > 0 Then
					ChapDirStyle1 = vDirStyles.mDirStyleEntry
					intInset_px = CInt(vDirStyles.mDirStyle(MinMaxInt(ChapDir.mintLevel, 0, vDirStyles.mintNDirStyle)).mintInset * sngInset_fac)
					intInset_px = intInset_px + (ChapDirStyle1.mintInset + intTextYInset_px)
				Else
					ChapDirStyle1 = ChapDirStyle
					intInset_px = CInt(ChapDirStyle1.mintInset * sngInset_fac)
				End If
				
				If meintType = menuDirType.FileDir AndAlso ChapDir.mFileDirEntry.mblnBlink Then
					mTextRenderer.Font = ChapDirStyle1.mfntText
				Else
					mTextRenderer.Font = ChapDirStyle1.mfntText
				End If
				
				' The caption X is stored only for chapter rows; the hover line uses it.
				If intNItemCurChapDir = 0 Then
					If vblnOnFrame Then
						ChapDir.mintMdiCurX = mintDirLeft_Px + intTextYInset_px + intInset_px
					Else
						ChapDir.mintCurX = mintDirLeft_Px + intTextYInset_px + intInset_px
					End If
				End If
				If vblnOnFrame Then
					ChapDir.mintMdiCurY = intItemMdiTop - intTopOffset_px + intDistBefore_px
				Else
					ChapDir.mintCurY = intItemTop - intTopOffset_px + intDistBefore_px
				End If
				intFlagWidth_px = 0
				intBoxTop = ChapDir.mintCurY - intDistBefore_px
				' An item row's box lies below its chapter row and the item rows before it.
				If intNItemCurChapDir > 0 Then
					intBoxTop = intBoxTop + (ChapDirStyle.mintHeight + (intNItemCurChapDir - 1) * ChapDirStyle1.mintHeight)
				End If
				intBoxBottom = intBoxTop + ChapDirStyle1.mintHeight - 2
				intLastBottom = intBoxBottom + 2
				
				If intNItemCurChapDir = 0 Then
					' Image mode draws the folder or file picture at the left edge, then the
					' language flag, whose width pushes the caption to the right.
					If blnFileDirImages Then
						imgDir = Nothing
						imgDir = ShowGetDirImage(eintCurFunction, ChapDir.mFileDirEntry, ChapDir.mblnOpen)
						If Not imgDir Is Nothing Then
							Call g.DrawImage(imgDir, 0, intBoxTop, CInt(imgDir.Width * sngDpiFacX), CInt(imgDir.Height * sngDpiFacY))
							' A separator goes under the last row of each folder group, when the
							' next entry is a folder or this is the last entry.
							If intCurChapDir = mintNChapDir OrElse mChapDir(intCurChapDir + 1).mintLevel = 0 Then
								Call g.DrawImage(mimgDirSep, 0, intBoxTop + CInt(imgDir.Height * sngDpiFacY))
							End If
							intFlagWidth_px = ShowDrawFlag(g, sngDpiFacX, sngDpiFacY, intBoxTop, ChapDir.mFileDirEntry, imgDir)
						End If
					Else
						intColStart = 1
						intColEnd = mpic.ClientRectangle.Width - 2
						eBrush = ChapDirStyle.BackgroundColor(clsChapDir.menuSelectionType.None, eintCurFunction, False)
						If meintType = menuDirType.ChapDir Then
							Call FillBox(g, eBrush, intColStart, intBoxTop, intColEnd - intColStart + 1, intBoxBottom - intBoxTop + 1)
						End If
					End If
				Else
					' Item rows fill the indent in the chapter style's file colour and the rest in
					' the entry style.
					intColStart = 1
					intColEnd = mintDirLeft_Px + intInset_px - ChapDirStyle1.mintInset
					eBrush = ChapDirStyle.BackgroundColor(clsChapDir.menuSelectionType.None, clsDirStyle.menuFunction.File, False)
					Call FillBox(g, eBrush, intColStart, intBoxTop, intColEnd - intColStart + 1, intBoxBottom - intBoxTop + 1)
					intColStart = intColEnd
					intColEnd = mpic.ClientRectangle.Width - 2
					eBrush = ChapDirStyle1.BackgroundColor(clsChapDir.menuSelectionType.None, eintCurFunction, False)
					Call FillBox(g, eBrush, intColStart, intBoxTop, intColEnd - intColStart + 1, intBoxBottom - intBoxTop + 1)
				End If
				
				Select Case meintType
					Case menuDirType.FileDir
						' File directory colours: open rows use the selected colours and the row
						' under the mouse the partial ones. In image mode, folder captions use the
						' partial colour and switch to the full one under the mouse.
						If ChapDir.mblnOpen Then
							colText = ChapDirStyle.TextColor(clsChapDir.menuSelectionType.All, eintCurFunction, False)
							eBrush = ChapDirStyle.BackgroundColor(clsChapDir.menuSelectionType.All, eintCurFunction, False)
						ElseIf intChapDirIndex1 = mintLastLineEntry Then
							colText = ChapDirStyle.TextColor(clsChapDir.menuSelectionType.Part, eintCurFunction, False)
							eBrush = ChapDirStyle.BackgroundColor(clsChapDir.menuSelectionType.Part, eintCurFunction, False)
						Else
							colText = ChapDirStyle.TextColor(clsChapDir.menuSelectionType.None, eintCurFunction, False)
							eBrush = ChapDirStyle.BackgroundColor(clsChapDir.menuSelectionType.None, eintCurFunction, False)
						End If
						If ChapDir.mintLevel = 0 And vDirStyles.mblnUseFileDirImages Then
							'Ordner-Beschriftungen: Schriftfarbe abhängig von der Mausposition
							If intChapDirIndex1 = mintLastLineEntry Then
								colText = ChapDirStyle.TextColor(clsChapDir.menuSelectionType.All, eintCurFunction, False)
							Else
								colText = ChapDirStyle.TextColor(clsChapDir.menuSelectionType.Part, eintCurFunction, False)
							End If
						End If
					Case menuDirType.ChapDir
						' The frame view ignores selection. Otherwise the row is filled in its
						' selection colour from its caption to the right edge, and also across the
						' statistics columns when they sit on the left.
						If vblnOnFrame Or ChapDir.meintSelectionType = clsChapDir.menuSelectionType.None Then
							colText = ChapDirStyle.TextColor(clsChapDir.menuSelectionType.None, eintCurFunction, False)
							eBrush = ChapDirStyle.BackgroundColor(clsChapDir.menuSelectionType.None, eintCurFunction, False)
						Else
							colText = ChapDirStyle.TextColor(ChapDir.meintSelectionType, eintCurFunction, ChapDir.mblnOpen)
							eBrush = ChapDirStyle.BackgroundColor(ChapDir.meintSelectionType, eintCurFunction, ChapDir.mblnOpen)
							If vWinOpt.mblnFiltStatsLeft Then
								intColStart = 0
								intColEnd = mintDirLeft_Px
								Call FillBox(g, eBrush, intColStart, intBoxTop, intColEnd - intColStart + 1, intBoxBottom - intBoxTop + 1)
							End If
							intColStart = ChapDir.mintCurX
							intColEnd = mpic.ClientRectangle.Width - 2
							Call FillBox(g, eBrush, intColStart, intBoxTop, intColEnd - intColStart + 1, intBoxBottom - intBoxTop + 1)
						End If
				End Select
				
				rowVocDat = Nothing
				If intNItemCurChapDir > 0 Then
					rowVocDat = vVF.mdtabVoc.Rows.Find(ChapDir.mintVocIDOfItem(intNItemCurChapDir))
				End If
				intNLine = 1
				' A chapter row has one caption line. An item row has up to two, the two captions
				' of its vocabulary row, the second drawn half the remaining width further right.
				Do While (intNItemCurChapDir = 0 And intNLine = 1) Or (intNItemCurChapDir > 0 And Not rowVocDat Is Nothing And intNLine < 3)
					If intNItemCurChapDir = 0 Then
						strCaption = ChapDir.mstrName
						If blnFileDirImages Then
							eintLocation = clsFile.LocationOfPrefix(strCaption)
						End If
						intTextInset = intTextYInset_px
						If blnFileDirImages Then
							intTextInset = intTextInset + IIfInt(ChapDir.mintLevel = 0, Pix(intFDIMAGES_FOLDER_INSET_R_px), Pix(intFDIMAGES_FILE_INSET_R_px))
						End If
					Else
						strCaption = vVF.VCaption(intNLine, rowVocDat)
						intTextInset = (mintDirWidth_Px - intInset_px) \ 2
					End If
					ReDim aintCutLen(2)
					' CalcCutLen returns cut positions: aintCutLen(1) ends the first line, and a
					' positive aintCutLen(2) asks for a second line, which gets the ellipsis while
					' the caption is still longer. With two lines, the first starts half a font
					' height higher.
					aintCutLen = ChapDir.CalcCutLen(strCaption, intNItemCurChapDir, intNLine, intInset_px, intTextYInset_px, intFlagWidth_px, intTextInset, strEllipsis, mTextRenderer, vVF, Me)
					If vblnOnFrame Then
						intTextLeft_px = ChapDir.mintMdiCurX
						intTextTop_px = ChapDir.mintMdiCurY
					Else
						intTextLeft_px = ChapDir.mintCurX
						intTextTop_px = ChapDir.mintCurY
					End If
					If intNItemCurChapDir > 0 Then
						intTextLeft_px = mintDirLeft_Px + intInset_px + IIfInt(intNLine = 2, intTextInset, 0)
						intTextTop_px = intTextTop_px + (ChapDirStyle.mintHeight + (intNItemCurChapDir - 1) * ChapDirStyle1.mintHeight)
					End If
					intNCutLen = IIfInt(aintCutLen(2) <= 0, 1, 2)
					colText2 = colText
					intLineY = intTextTop_px
					If intNCutLen > 1 Then
						intLineY = intLineY - CInt(mTextRenderer.FontHeight() * sngFILE_DIR_INSET_FAC / 2!)
					End If
					
					For intIndex1 = 1 To intNCutLen
						intLineX = intTextLeft_px + intEXTRA_FILE_DIR_LINE_INSET(intIndex1)
						If intIndex1 = 1 And aintCutLen(intIndex1) >= Len(strCaption) Then
							strText = strCaption
						Else
							strText = Mid(strCaption, aintCutLen(intIndex1 - 1) + 1, aintCutLen(intIndex1) - aintCutLen(intIndex1 - 1))
							If intIndex1 = intNCutLen And aintCutLen(intIndex1) < Len(strCaption) Then
								strText = strText & strEllipsis
							End If
						End If
						mTextRenderer.Text = strText
						' The plain file directory fills the row colour behind each text line.
						If meintType = menuDirType.FileDir And Not blnFileDirImages Then
							Call FillBox(g, eBrush, intLineX - 1, intBoxTop, mTextRenderer.Width() + 2, intBoxBottom - intBoxTop + 1)
						End If
						
						'Findung eines @ im angezeigten Text:
						If meintType = menuDirType.FileDir And InStr(strText, "@") > 0 Then
							' In the file directory, text from the first '@' on is drawn in a
							' colour blended 60 percent toward a light blue.
							intIndexOfAt = InStr(strText, "@")
							mTextRenderer.Text = Left(strText, intIndexOfAt - 1)
							intTextWidthAt_px = mTextRenderer.Width()
							Call mTextRenderer.DrawText(g, intLineX, intLineY, colText2)
							mTextRenderer.Text = Mid(strText, intIndexOfAt)
							colText2 = clsColors.ColTransition(colText2, Color.FromArgb(225, 245, 255), 0.6!)
							Call mTextRenderer.DrawText(g, intLineX + intTextWidthAt_px, intLineY, colText2)
						Else
							Call mTextRenderer.DrawText(g, intLineX, intLineY, colText2)
						End If
						
						Select Case meintType
							Case menuDirType.ChapDir
								' A cut caption gets a tooltip with the full text. File rows show
								' their own tooltip over the whole row when it differs from the
								' caption.
								If aintCutLen(intIndex1) < Len(strCaption) Then
									mToolTips.AddSize(strCaption, intLineX, intLineY, mTextRenderer.Width(), mTextRenderer.Height())
								End If
							Case menuDirType.FileDir
								If ChapDir.mFileDirEntry.mstrToolTip <> ChapDir.mFileDirEntry.mstrCaption Then
									mToolTips.AddSize(ChapDir.mFileDirEntry.mstrToolTip, mintDirLeft_Px, intBoxTop, mintDirWidth_Px, intBoxBottom - intBoxTop + 1)
								ElseIf aintCutLen(intIndex1) < Len(strCaption) Then
									mToolTips.AddSize(strCaption, mintDirLeft_Px, intBoxTop, mintDirWidth_Px, intBoxBottom - intBoxTop + 1)
								End If
						End Select
						intLineY = intLineY + CInt(mTextRenderer.Height() * sngFILE_DIR_INSET_FAC)
					Next intIndex1
					intNLine = intNLine + 1
				Loop
				
				' Every painted chapter or folder row registers its icon rectangles for hit
				' testing.
				If intNItemCurChapDir = 0 Then
					intTextLeft_px = intInset_px
					mintNIcon = mintNIcon + 1
					
					If mintNIcon > UBound(mrecIcon) Then
						ReDim Preserve mrecIcon(0 To mintNIcon + 10)
						ReDim Preserve mrecIconSmall(0 To mintNIcon + 10)
						ReDim Preserve mintChapDirOfIcon(0 To mintNIcon + 10)
					End If
					' Records the chapter actually drawn, so a folder drawn in place of its first
					' file maps back to the folder.
					mintChapDirOfIcon(mintNIcon) = intChapDirIndex1
					If vblnOnFrame Then
						blnOpen = True
					Else
						blnOpen = ChapDir.mblnOpen
					End If
					
					intIconLeft_px = Pix(0)
					intIconLower_px = Pix(0)
					
					Select Case meintType
						Case menuDirType.FileDir
							' The value written through the third argument narrows both icon
							' rectangles, and the fourth lowers the icon.
							imgProvIcon = ShowIconFileDir(ChapDir, blnOpen, intIconLeft_px, intIconLower_px, vDirStyles)
						Case menuDirType.ChapDir
							imgProvIcon = ShowIconChapDir(ChapDir, blnOpen, intIconLeft_px, intIconLower_px, vDirStyles)
						Case Else
							imgProvIcon = Nothing
							UnexpectedCase("")
					End Select
					
					With mrecIcon(mintNIcon)
						.X = mintDirLeft_Px
						.Y = ChapDir.mintCurY - intDistBefore_px
						.Width = intInset_px + intTextYInset_px - intExtraIconGap_px - intIconLeft_px
						.Height = ChapDirStyle1.mintHeight
					End With
					With mrecIconSmall(mintNIcon)
						.X = mintDirLeft_Px + intInset_px
						.Y = ChapDir.mintCurY - intDistBefore_px
						.Width = intTextYInset_px - intExtraIconGap_px - intIconLeft_px
						.Height = ChapDirStyle1.mintHeight
					End With
					
					' In image mode folders already have their picture, so only file rows get an
					' icon; the icon is right-aligned in mrecIcon and centred vertically.
					If Not blnFileDirImages Or ChapDir.mintLevel > 0 Then
						Call g.DrawImage(imgProvIcon, mrecIcon(mintNIcon).Right - imgProvIcon.Width, mrecIcon(mintNIcon).Y + (ChapDirStyle1.mintHeight - imgProvIcon.Height) \ 2 + intIconLower_px, imgProvIcon.Width, imgProvIcon.Height)
					End If
				End If
				
				' Statistics are drawn without bold.
				mTextRenderer.Font = NewSecureFont(mTextRenderer.Font.Name, mTextRenderer.Font.Size, mTextRenderer.Font.Style And Not System.Drawing.FontStyle.Bold)
				
				If intNColStats > 0 Then
					'Statistikspalten zeichnen
					If intNItemCurChapDir > 0 Then
						TrainResult = vTrainResults.ItemOfHashOrEmptyItem(ChapDir.mintHashOfItem(intNItemCurChapDir))
						
						intValue = TrainResult.Value
						
						' For item rows the age is -1 when the entry was never learned, and
						' otherwise is not clamped.
						If SngOfDtm(TrainResult.LastLearned) = 0 Then
							intAge = -1
						Else
							intAge = intCreationDate - IntOfDtm(TrainResult.LastLearned.Date)
						End If
						
						intUnit = MinMaxInt(TrainResult.Units, 0, mintUNIT_COUNT_MAX)
					End If
					intColLeft_px = mintColsLeft_Px
					intStatTop_px = intTextTop_px
					For intCol = 0 To mintN_STATS_COL - 1
						eintCol = intCol
						' Hidden columns take no space, and the frame view draws no columns.
						If StatColType(eintCol, vWinOpt) = menuStatColType.Hidden Or vblnOnFrame Then
						Else
							If intNItemCurChapDir = 0 Then
								strText = ChapDir.Text(eintCol, vWinOpt, vDirStyles, colBack)
							Else
								strText = ChapDir.Text(eintCol, intNItemCurChapDir, intValue, intAge, intUnit, vWinOpt, vDirStyles, colBack)
							End If
							' colNeutral keeps its default Color value, so a coloured column is
							' filled only when Text reports a background different from it.
							If Not StatColType(eintCol, vWinOpt) = menuStatColType.Text And colBack <> colNeutral Then
								intColStart = intColLeft_px + 2
								intBoxTop = ChapDir.mintCurY - 2
								If intNItemCurChapDir > 0 Then
									intBoxTop = intBoxTop + (ChapDirStyle.mintHeight + (intNItemCurChapDir - 1) * ChapDirStyle1.mintHeight)
								End If
								intStatWidth = intIconWidth_px - 5
								intStatHeight = ChapDirStyle1.mintHeight - ChapDirStyle1.mintDistAfter + IIfInt(Not StatColType(eintCol, vWinOpt) = menuStatColType.Color, 1, 0)
								Call FillBox(g, colBack, intColStart, intBoxTop, intStatWidth, intStatHeight)
							End If
							If StatColType(eintCol, vWinOpt) <> menuStatColType.Color Then
								intTextLeft_px = intColLeft_px
								intTextTop_px = intStatTop_px
								' Crude right alignment: 10 minus twice the text length in spaces
								' go in front. Example: "7" gets 8 spaces, "100" gets 4, and five
								' or more characters get none.
								strText = Left("          ", MinMaxInt(10 - 2 * Len(strText), 0, 10)) & strText
								Call mTextRenderer.DrawText(g, strText, intTextLeft_px, intTextTop_px, IIfCol(colBack = colNeutral, colText, vDirStyles.mcolTextStat))
							End If
							intColLeft_px = intColLeft_px + intIconWidth_px
						End If
					Next intCol
				End If
				
				' Advances to the next item row of an open chapter or to the next entry; stepping
				' past the last entry reads the sentinel's top and ends the loop.
				If blnVisib And ChapDir.mblnOpen And ChapDir.mintNItem > intNItemCurChapDir Then
					intNItemCurChapDir = intNItemCurChapDir + 1
					intNextTop = IIfInt(vblnOnFrame, mChapDir(intCurChapDir).mintMdiTop, mChapDir(intCurChapDir).mintTop) + ChapDirStyle.mintHeight + (intNItemCurChapDir - 1) * vDirStyles.mDirStyleEntry.mintHeight
				Else
					intNItemCurChapDir = 0
					intCurChapDir = intCurChapDir + 1
					intNextTop = IIfInt(vblnOnFrame, mChapDir(intCurChapDir).mintMdiTop, mChapDir(intCurChapDir).mintTop)
				End If
			End If
			
		Loop Until intCurChapDir > mintNChapDir Or intNextTop > intMinHeightBeforeScrolling
		
		intColStart = 0
		intColEnd = mpic.ClientRectangle.Width - 1
		intBoxTop = intLastBottom
		intBoxBottom = mpic.ClientRectangle.Height - 1
		
		'Hintergrund unterhalb der Kapiteleinträge zeichnen
		If meintType = menuDirType.ChapDir Then
			' Fills the background below the last painted row.
			Call FillBox(g, vDirStyles.mcolBackground, intColStart, intBoxTop, intColEnd - intColStart + 1, intBoxBottom - intBoxTop + 1)
		End If
		
		If meintType = menuDirType.ChapDir Then
			' The hover line is redrawn because the paint erased it.
			If Not mintLastLineY_Px = 0 And Not (vblnOnFrame Or vblnOnTutUnit) Then
				blnStatsLeft = If(vWinOpt Is Nothing, False, vWinOpt.mblnFiltStatsLeft)
				DrawLine(g, mpic, vDirStyles.mcolMouseLine, mintLastLineX_Px, mintLastLineY_Px, blnStatsLeft)
			End If
		End If
		
		'Anpassung der Bildlaufleiste
		If lEntryOfLine > 1 AndAlso meintType <> menuDirType.FileDir Then
			rblnChanging = True
			ScrollBarLarge(mvsb, lEntryOfLine - 1)
			rblnChanging = False
		End If
		
		mblnShowChapDirRunning = False
		
	End Sub
	
	''' <summary>
	''' Picks the image-mode picture for a row. New-folder and download folders have their own
	''' pictures; other rows choose between open and closed, and the marked variant when the entry's
	''' mblnBlink is set.
	''' </summary>
	Private Function ShowGetDirImage(ByVal eintCurFunction As clsDirStyle.menuFunction, ByVal vFileDirEntry As clsFileDirEntry, ByVal vblnOpen As Boolean) As Image
		
		Select Case eintCurFunction
			Case clsDirStyle.menuFunction.Folder
				If vFileDirEntry.IsFolderNew Then
					ShowGetDirImage = mimgDirFolderNew
					
				ElseIf vFileDirEntry.IsFolderDownload Then
					ShowGetDirImage = mimgDirDownload
					
				ElseIf vblnOpen And vFileDirEntry.mblnBlink Then
					ShowGetDirImage = mimgDirFolderOpenTut
				ElseIf vblnOpen Then
					ShowGetDirImage = mimgDirFolderOpen
				ElseIf vFileDirEntry.mblnBlink Then
					ShowGetDirImage = mimgDirFolderClosedTut
				Else
					ShowGetDirImage = mimgDirFolderClosed
				End If
				
			Case clsDirStyle.menuFunction.File
				If vFileDirEntry.IsFileNew Then
					ShowGetDirImage = mimgDirFileNew
					
				ElseIf vblnOpen And vFileDirEntry.mblnBlink Then
					ShowGetDirImage = mimgDirFileOpenTut
				ElseIf vblnOpen Then
					ShowGetDirImage = mimgDirFileOpen
				ElseIf vFileDirEntry.mblnBlink Then
					ShowGetDirImage = mimgDirFileClosedTut
				Else
					ShowGetDirImage = mimgDirFileClosed
				End If
			Case Else
				ShowGetDirImage = Nothing
		End Select
		
	End Function
	
	''' <summary>
	''' Draws the language flag right-aligned inside the row picture, 8 pixels from its right edge
	''' for folders and 20 for files, centred vertically. Returns the flag width plus 3 pixels, or 0
	''' when there is no language, flag or picture.
	''' </summary>
	Private Function ShowDrawFlag(ByVal g As Graphics, ByVal sngDpiFacX As Single, ByVal sngDpiFacY As Single, ByVal vintRectT As Integer, ByVal vFileDirEntry As clsFileDirEntry, ByVal imgDraw As Image) As Integer
		Dim imgFlag As System.Drawing.Image
		Dim intX_px As Integer
		Dim ISOLang As clsISOLang
		Dim ChapDirFlag As clsChapDirFlag
		
		ISOLang = vFileDirEntry.mISOLang
		If ISOLang Is Nothing Then Exit Function
		
		If vFileDirEntry.IsFolder Then
			ChapDirFlag = mFlags.Flag(ISOLang)
			intX_px = Pix(8)
		Else
			ChapDirFlag = mFlags.Flag(ISOLang)
			intX_px = Pix(20)
		End If
		If ChapDirFlag Is Nothing Then Exit Function
		
		imgFlag = ChapDirFlag.mimgImage
		If imgFlag Is Nothing Then Exit Function
		
		Call g.DrawImage(imgFlag, CInt(imgDraw.Width * sngDpiFacX) - CInt(imgFlag.Width * sngDpiFacX) - intX_px, vintRectT + (CInt(imgDraw.Height * sngDpiFacY) - CInt(imgFlag.Height * sngDpiFacY)) \ 2)
		ShowDrawFlag = CInt(imgFlag.Width * sngDpiFacX) + Pix(3)
		
	End Function
	
	Friend ReadOnly Property Type() As menuDirType
		Get
			Type = meintType
		End Get
	End Property
	
	Friend ReadOnly Property DirWidth_px() As Integer
		Get
			DirWidth_px = mintDirWidth_Px
		End Get
	End Property
	
	''' <summary>
	''' A column is hidden when gShow turns it off; otherwise the window option decides its mode.
	''' </summary>
	Friend Function StatColType(ByVal veintCol As menuStatsCol, ByVal vWinOpt As clsWinOpt) As menuStatColType
		
		If gShow.Filter_StatCol(veintCol) Then
			StatColType = vWinOpt.meintFiltStatColType(veintCol)
		Else
			StatColType = menuStatColType.Hidden
		End If
		
	End Function
	
	''' <summary>Fills a box of the paint with a brush of the colour that is disposed right after.</summary>
	Private Shared Sub FillBox(ByVal g As Graphics, ByVal vcol As Color, ByVal vintX As Integer, ByVal vintY As Integer, ByVal vintWidth As Integer, ByVal vintHeight As Integer)
		Using brsh As New SolidBrush(vcol)
			Call g.FillRectangle(brsh, vintX, vintY, vintWidth, vintHeight)
		End Using
	End Sub
	
	''' <summary>
	''' The file directory's background is taken from the frame's file picture boxes.
	''' </summary>
	Private Sub DrawFileDirBackgroundImage(ByVal g As Graphics, ByVal vDirStyles As clsDirStyles)
		
		Call DrawBackgroundImage(g, gfrmFrame.picFile, gfrmFrame.picFileDir, vDirStyles.mcolBackground)
		
	End Sub
	
	''' <summary>
	''' Deepest level among the entries, or 0 when there are none.
	''' </summary>
	Friend Function MaxLevel() As Integer
		
		Dim intIndex As Integer
		
		MaxLevel = 0
		For intIndex = 1 To mintNChapDir
			If mChapDir(intIndex).mintLevel > MaxLevel Then
				MaxLevel = mChapDir(intIndex).mintLevel
			End If
		Next intIndex
	End Function
	
	''' <summary>
	''' Returns the icon for a file-directory row and may set the extra gap and lowering that Show
	''' uses. Folders get folder icons by kind and state. Files get location icons in image mode,
	''' with web variants for wiki files, and otherwise vocabulary or type-collection icons.
	''' </summary>
	Friend Function ShowIconFileDir(ByVal vChapDir As clsChapDir, ByVal vblnOpen As Boolean, ByRef rintExtraIconGap_px As Integer, ByRef rintIconLower_px As Integer, ByVal vDirStyles As clsDirStyles) As Image
		
		Dim DirEntry As clsFileDirEntry
		Dim eintFileDirType As clsFileDirEntry.menuFileType
		
		DirEntry = vChapDir.mFileDirEntry
		
		If vChapDir.mintLevel = 0 Then
			rintIconLower_px = Pix(1)
			
			If DirEntry.IsFolderNew Then
				ShowIconFileDir = frmResourceForm.picFileDirFolderNew.Image
			ElseIf DirEntry.IsFolderDownload Then
				ShowIconFileDir = frmResourceForm.picFileDirDownload.Image
			ElseIf vblnOpen Then
				If DirEntry.mblnBlink Then
					ShowIconFileDir = frmResourceForm.picFileDirFolderTutOpen.Image
				Else
					ShowIconFileDir = frmResourceForm.picFileDirFolderOpen.Image
				End If
			Else
				If DirEntry.mblnBlink Then
					ShowIconFileDir = frmResourceForm.picFileDirFolderTutClosed.Image
				Else
					ShowIconFileDir = frmResourceForm.picFileDirFolderClosed.Image
				End If
			End If
		Else
			If vDirStyles.mblnUseFileDirImages Then
				rintExtraIconGap_px = Pix(10)
				
				Select Case DirEntry.meintLocation
					Case clsFile.menuLocation.Installed
						If DirEntry.IsWikiFile Then
							ShowIconFileDir = mimgLocationInstalledWeb
						Else
							ShowIconFileDir = mimgLocationInstalled
						End If
					Case clsFile.menuLocation.Common
						If DirEntry.IsWikiFile Then
							ShowIconFileDir = mimgLocationCommonWeb
						Else
							ShowIconFileDir = mimgLocationCommon
						End If
					Case clsFile.menuLocation.Personal
						If DirEntry.IsWikiFile Then
							ShowIconFileDir = mimgLocationPersonalWeb
						Else
							ShowIconFileDir = mimgLocationPersonal
						End If
					Case Else
						UnexpectedCase("")
						ShowIconFileDir = Nothing
				End Select
				
			Else
				eintFileDirType = DirEntry.meintType
				If eintFileDirType = clsFileDirEntry.menuFileType.Voc Then
					rintIconLower_px = Pix(1)
					
					If DirEntry.IsFileNew Then
						ShowIconFileDir = frmResourceForm.picFileDirVFNew.Image
					ElseIf vblnOpen Then
						If DirEntry.mblnBlink Then
							ShowIconFileDir = frmResourceForm.picFileDirVFTutOpen.Image
						Else
							ShowIconFileDir = frmResourceForm.picFileDirVFOpen.Image
						End If
					Else
						If DirEntry.mblnBlink Then
							ShowIconFileDir = frmResourceForm.picFileDirVFTutClosed.Image
						Else
							ShowIconFileDir = frmResourceForm.picFileDirVFClosed.Image
						End If
					End If
					
				Else
					rintExtraIconGap_px = Pix(2)
					
					If DirEntry.IsFileNew Then
						ShowIconFileDir = frmResourceForm.picFileDirTextCollNew.Image
					ElseIf vblnOpen Then
						ShowIconFileDir = frmResourceForm.picFileDirTextCollOpen.Image
					Else
						ShowIconFileDir = frmResourceForm.picFileDirTextCollClosed.Image
					End If
				End If
			End If
		End If
		
	End Function
	
	''' <summary>
	''' Folder icons for chapters with children or without items, file icons for leaves with items,
	''' each open or closed.
	''' </summary>
	Friend Function ShowIconChapDir(ByVal vChapDir As clsChapDir, ByVal vblnOpen As Boolean, ByRef rintExtraIconGap_px As Integer, ByRef rintIconLower_px As Integer, ByVal vDirStyles As clsDirStyles) As Image
		
		If vChapDir.mintNItem = 0 Or Not vChapDir.mblnEndOfTree Then
			If vblnOpen Then
				ShowIconChapDir = My.Resources.Explorer2FolderOpen
			Else
				ShowIconChapDir = My.Resources.Explorer2FolderClosed
			End If
		Else
			rintExtraIconGap_px = Pix(0)
			
			If vblnOpen Then
				ShowIconChapDir = My.Resources.Explorer2FileOpen
			Else
				ShowIconChapDir = My.Resources.Explorer2FileClosed
			End If
		End If
		
	End Function
	
	''' <summary>
	''' Shows the tooltip registered under the mouse. It clears the tooltip before setting a new
	''' text and does nothing while the text is unchanged.
	''' </summary>
	Friend Sub pic_MouseMoveToolTip(ByVal e As MouseEventArgs, ByVal vDirStyles As clsDirStyles, ByVal ToolTip1 As ToolTip)
		Dim strTextOfPosition As String
		
		If Not blnMade Then
			UnexpectedCase("")
			Exit Sub
		End If
		If Not mblnChapDirVis Then Exit Sub
		If Not HasChaps() Then Exit Sub
		
		strTextOfPosition = mToolTips.TextOfPosition(e.X, e.Y)
		If strTextOfPosition <> ToolTip1.GetToolTip(mpic) Then
			Call ToolTip1.SetToolTip(mpic, "")
			Call ToolTip1.SetToolTip(mpic, strTextOfPosition)
		End If
	End Sub
	
	''' <summary>
	''' Handles mouse movement. It sets the hand cursor over an icon and moves the hover underline
	''' or highlight to the row under the mouse. With the left button held and drag selection
	''' allowed, it also selects that row. Without a row under the mouse, the line is removed.
	''' </summary>
	Friend Sub pic_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs, ByVal vDirStyles As clsDirStyles, ByVal vblnChapUnderline As Boolean, ByVal vblnStatsLeft As Boolean, ByRef rblnChanging As Boolean, ByVal ToolTip1 As ToolTip)
		
		Dim intIndex As Integer
		Dim intChapDir As Integer
		Dim intLeft_px As Integer
		Dim intTop_px As Integer
		Dim pic As PictureBox
		Dim blnFolderHint As Boolean
		Dim blnHand As Boolean
		
		If Not blnMade Then
			Exit Sub
		End If
		
		If Not mblnChapDirVis Then Exit Sub
		If Not HasChaps() Then Exit Sub
		
		pic_MouseMoveToolTip(e, vDirStyles, ToolTip1)
		
		If mintNIcon = 0 Then
			mpic.Cursor = Cursors.Default
			Exit Sub
		End If
		
		blnHand = False
		' Hand cursor over the icon area, except on file rows (level 1) of the file directory.
		For intIndex = 1 To mintNIcon
			If mrecIconSmall(intIndex).Contains(e.X, e.Y) Then
				blnHand = True
				If meintType <> menuDirType.FileDir Then Exit For
				If mChapDir(mintChapDirOfIcon(intIndex)).mintLevel = 1 Then blnHand = False
				Exit For
			End If
		Next intIndex
		
		If blnHand Then
			mpic.Cursor = Cursors.Hand
		Else
			mpic.Cursor = Cursors.Default
		End If
		
		pic = CType(sender, PictureBox)
		
		If vblnChapUnderline Then
			For intIndex = 1 To mintNIcon
				intChapDir = mintChapDirOfIcon(intIndex)
				
				' Rows are matched by height only, whatever the X position.
				If mrecIcon(intIndex).Contains(mrecIcon(intIndex).X, e.Y) Then
					intLeft_px = mChapDir(intChapDir).mintCurX
					' The underline sits at the bottom of the caption, above the style's space
					' after.
					intTop_px = mChapDir(intChapDir).mintCurY + vDirStyles.mDirStyle(MinMaxInt(mChapDir(intChapDir).mintLevel, 0, vDirStyles.mintNDirStyle)).mintHeight - vDirStyles.mDirStyle(MinMaxInt(mChapDir(intChapDir).mintLevel, 0, vDirStyles.mintNDirStyle)).mintDistAfter - 1
					
					'Hilfs-Linie schon eingezeichnet
					If intTop_px = mintLastLineY_Px Then Exit Sub
					
					'Position noch nicht berechnet:
					If mChapDir(intChapDir).mintCurX = 0 And mChapDir(intChapDir).mintCurY = 0 Then Exit Sub
					
					blnFolderHint = False
					
					Select Case meintType
						Case menuDirType.FileDir
							'Ordner-Hinweise
							If mChapDir(intChapDir).mFileDirEntry.IsFolderLang Then
								' A language folder gets no hover highlight when it is the only
								' language folder.
								If Not String.IsNullOrEmpty(FileDirOnlyFolder()) Then
									blnFolderHint = True
								End If
							End If
							
							pic.Invalidate()
							
						Case menuDirType.ChapDir
							' The old line is overdrawn in the table-line colour before the new
							' one is drawn.
							If Not mintLastLineY_Px = 0 Then
								Call DrawOrInvalidateLine(pic, vDirStyles.mcolTableLines, mintLastLineX_Px, mintLastLineY_Px, vblnStatsLeft)
							End If
							
							Call DrawOrInvalidateLine(pic, vDirStyles.mcolMouseLine, intLeft_px, intTop_px, vblnStatsLeft)
							
					End Select
					
					If blnFolderHint Then
						Call LastLineClear()
					Else
						' sonst die Variablen entsprechend füllen
						mintLastLineX_Px = intLeft_px
						mintLastLineY_Px = intTop_px
						mintLastLineEntry = intChapDir
					End If
					
					' Calls pic_MouseDown2 with the current position, so dragging over rows
					' selects each row reached.
					If e.Button = MouseButtons.Left And mblnAllowMouseButton Then
						Call pic_MouseDown2(sender, New MouseEventArgs(e.Button, 0, e.X, e.Y, 0), vDirStyles, rblnChanging, True)
					End If
					Exit Sub
				End If
			Next intIndex
		End If
		
		' Not over any row, so the previous line is erased.
		If Not mintLastLineY_Px = 0 Then
			'Linie löschen:
			Select Case meintType
				Case menuDirType.FileDir
					pic.Invalidate()
				Case menuDirType.ChapDir
					Call DrawOrInvalidateLine(pic, vDirStyles.mcolTableLines, mintLastLineX_Px, mintLastLineY_Px, vblnStatsLeft)
			End Select
		End If
		
		Call LastLineClear()
	End Sub
	
	''' <summary>
	''' Draws the line straight onto the control. When clsMonoProblem reports that CreateGraphics
	''' cannot be used, it instead invalidates a one-pixel strip for the next paint to draw.
	''' </summary>
	Friend Shared Function DrawOrInvalidateLine(ByVal vpic As PictureBox, ByVal vcolColor As Color, ByVal vintX_px As Integer, ByVal vintY_px As Integer, ByVal vblnStatsLeft As Boolean) As Rectangle
		
		If clsMonoProblem.CreateGraphicsProblem() Then
			If vblnStatsLeft Then
				vpic.Invalidate(New Rectangle(0, vintY_px, vpic.ClientRectangle.Width, 1))
			Else
				vpic.Invalidate(New Rectangle(vintX_px, vintY_px, vpic.ClientRectangle.Width - vintX_px + 1, 1))
			End If
		Else
			Using gLine As Graphics = vpic.CreateGraphics
				Call DrawLine(gLine, vpic, vcolColor, vintX_px, vintY_px, vblnStatsLeft)
			End Using
		End If
	End Function
	
	''' <summary>
	''' Draws from X to the right edge; with statistics on the left it also draws from 0 to X, so
	''' the line spans the full width.
	''' </summary>
	Friend Shared Sub DrawLine(ByVal g As Graphics, ByVal vpic As PictureBox, ByVal vcolColor As Color, ByVal vintX_px As Integer, ByVal vintY_px As Integer, ByVal vblnStatsLeft As Boolean)
		Dim StylePen As Pen
		
		StylePen = New Pen(vcolColor)
		If vblnStatsLeft Then
			Call g.DrawLine(StylePen, 0, vintY_px, vintX_px, vintY_px)
		End If
		Call g.DrawLine(StylePen, vintX_px, vintY_px, vpic.ClientRectangle.Width, vintY_px)
		Call StylePen.Dispose()
	End Sub
	
	''' <summary>
	''' Clears the hover state when the mouse leaves: the file directory repaints, and the chapter
	''' directory overdraws the line.
	''' </summary>
	Friend Sub pic_MouseLeave(ByVal pic As PictureBox, ByVal vblnStatsLeft As Boolean, ByVal vDirStyles As clsDirStyles)
		
		If Not blnMade Or Not mblnChapDirVis Then Exit Sub
		
		Select Case meintType
			Case menuDirType.FileDir
				pic.Invalidate()
			Case menuDirType.ChapDir
				If Not mintLastLineY_Px = 0 Then
					Call DrawOrInvalidateLine(pic, vDirStyles.mcolTableLines, mintLastLineX_Px, mintLastLineY_Px, vblnStatsLeft)
				End If
			Case Else
				UnexpectedCase("")
		End Select
		
		Call LastLineClear()
	End Sub
	
	''' <summary>
	''' Returns the name of the only language folder, or an empty string when there is none or more
	''' than one.
	''' </summary>
	Friend Function FileDirOnlyFolder() As String
		Dim strFolder As String
		Dim DirEntry As clsFileDirEntry
		Dim intIndex As Integer
		Dim blnLanguageExists As Boolean
		
		If Not blnMade Or Not meintType = menuDirType.FileDir Then
			UnexpectedCase("")
			FileDirOnlyFolder = ""
			Exit Function
		End If
		
		blnLanguageExists = False
		strFolder = ""
		For intIndex = 1 To mintNChapDir
			DirEntry = mChapDir(intIndex).mFileDirEntry
			If DirEntry.IsFolderLang Then
				If blnLanguageExists Then
					strFolder = ""
					Exit For
				End If
				blnLanguageExists = True
				strFolder = DirEntry.mstrFolder
			End If
		Next intIndex
		FileDirOnlyFolder = strFolder
	End Function
	
	''' <summary>
	''' Number of language folders; 0 unless this is a built file directory.
	''' </summary>
	Friend Function FolderLangCount() As Integer
		Dim intIndex As Integer
		Dim intCount As Integer
		Dim DirEntry As clsFileDirEntry
		
		If Not blnMade Or Not meintType = menuDirType.FileDir Then
			UnexpectedCase("")
			Exit Function
		End If
		
		intCount = 0
		For intIndex = 1 To mintNChapDir
			DirEntry = mChapDir(intIndex).mFileDirEntry
			If DirEntry.IsFolderLang Then
				intCount = intCount + 1
			End If
		Next intIndex
		FolderLangCount = intCount
	End Function
	
	''' <summary>
	''' Case-insensitive test for a folder row with this name.
	''' </summary>
	Friend Function FileDirHasFolder(ByVal vstrFolder As String) As Boolean
		Dim intIndex As Integer
		Dim DirEntry As clsFileDirEntry
		
		If Not blnMade Or Not meintType = menuDirType.FileDir Then
			UnexpectedCase("")
			Exit Function
		End If
		
		FileDirHasFolder = False
		vstrFolder = UCase(vstrFolder)
		For intIndex = 1 To mintNChapDir
			DirEntry = mChapDir(intIndex).mFileDirEntry
			If DirEntry.IsFolder AndAlso UCase(DirEntry.mstrFolder) = vstrFolder Then
				FileDirHasFolder = True
				Exit For
			End If
		Next intIndex
	End Function
	
	''' <summary>
	''' Returns Nothing when no folder row has this name.
	''' </summary>
	Friend Function ChapDirOfFolder(ByVal vstrFolder As String) As clsChapDir
		Dim intIndex As Integer
		
		intIndex = ChapDirIndexOfFolder(vstrFolder)
		If intIndex < 0 Then Exit Function
		
		ChapDirOfFolder = mChapDir(intIndex)
	End Function
	
	''' <summary>
	''' Index of the first folder row with this name, compared without case, or -1 for an empty name
	''' or no match; does not check blnMade.
	''' </summary>
	Friend Function ChapDirIndexOfFolder(ByVal vstrFolder As String) As Integer
		Dim intIndex As Integer
		Dim DirEntry As clsFileDirEntry
		
		ChapDirIndexOfFolder = -1
		If String.IsNullOrEmpty(vstrFolder) Then Exit Function
		vstrFolder = UCase(vstrFolder)
		For intIndex = 1 To mintNChapDir
			DirEntry = mChapDir(intIndex).mFileDirEntry
			If DirEntry.IsFolder AndAlso UCase(DirEntry.mstrFolder) = vstrFolder Then
				ChapDirIndexOfFolder = intIndex
				Exit For
			End If
		Next intIndex
	End Function
	
	''' <summary>
	''' First folder row with this name, compared without case, or Nothing.
	''' </summary>
	Friend Function FileDirEntry(ByVal vstrFolder As String) As clsFileDirEntry
		Dim intIndex As Integer
		Dim DirEntry As clsFileDirEntry
		
		If Not blnMade OrElse meintType <> menuDirType.FileDir Then
			UnexpectedCase("")
			Exit Function
		End If
		
		vstrFolder = UCase(vstrFolder)
		FileDirEntry = Nothing
		For intIndex = 1 To mintNChapDir
			DirEntry = mChapDir(intIndex).mFileDirEntry
			If DirEntry.IsFolder AndAlso UCase(DirEntry.mstrFolder) = vstrFolder Then
				FileDirEntry = DirEntry
				Exit For
			End If
		Next intIndex
		
	End Function
	
	''' <summary>
	''' Searches the rows of one folder. Folder and FirstFile return the first match, LastFile the
	''' last file that is not the new-file placeholder, LastEntry the last file of any kind, and
	''' NewFile the first placeholder. Returns -1 when nothing matches.
	''' </summary>
	Friend Function FileDirEntryIndex(ByVal vstrFolder As String, Optional ByVal veintType As menuFileDirEntryType = menuFileDirEntryType.Folder) As Integer
		'veintType = Folder: der Ordnereintrag selbst, sonst ein Dateieintrag in diesem Ordner
		
		Dim intIndex As Integer
		Dim DirEntry As clsFileDirEntry
		
		If Not blnMade OrElse meintType <> menuDirType.FileDir Then
			UnexpectedCase("")
			FileDirEntryIndex = -1
			Exit Function
		End If
		
		vstrFolder = UCase(vstrFolder)
		FileDirEntryIndex = -1
		For intIndex = 1 To mintNChapDir
			DirEntry = mChapDir(intIndex).mFileDirEntry
			' Parsed as (veintType = Folder) <> IsFolder: Folder looks only at folder rows, every
			' other kind only at file rows.
			If veintType = clsChapDirs.menuFileDirEntryType.Folder <> DirEntry.IsFolder Then Continue For
			If UCase(DirEntry.mstrFolder) <> vstrFolder Then Continue For
			Select Case veintType
				Case clsChapDirs.menuFileDirEntryType.Folder, clsChapDirs.menuFileDirEntryType.FirstFile
					FileDirEntryIndex = intIndex
					Exit For
					
				Case clsChapDirs.menuFileDirEntryType.LastFile
					If Not DirEntry.IsFileNew Then FileDirEntryIndex = intIndex
				Case clsChapDirs.menuFileDirEntryType.LastEntry
					FileDirEntryIndex = intIndex
				Case clsChapDirs.menuFileDirEntryType.NewFile
					If DirEntry.IsFileNew Then
						FileDirEntryIndex = intIndex
						Exit For
					End If
			End Select
		Next intIndex
	End Function
	
	''' <summary>
	''' Finds a row by folder and file name, compared without case; the name first gets the current
	''' vocabulary suffix through WithSuffixVTCur.
	''' </summary>
	Friend Function FileDirEntry(ByVal vstrFolder As String, ByVal vstrFile As String) As clsFileDirEntry
		Dim intIndex As Integer
		Dim DirEntry As clsFileDirEntry
		
		If Not blnMade OrElse meintType <> menuDirType.FileDir Then
			UnexpectedCase("")
			Exit Function
		End If
		
		vstrFolder = UCase(vstrFolder)
		vstrFile = UCase(WithSuffixVTCur(vstrFile))
		FileDirEntry = Nothing
		For intIndex = 1 To mintNChapDir
			DirEntry = mChapDir(intIndex).mFileDirEntry
			If UCase(DirEntry.mstrFolder) = vstrFolder AndAlso UCase(DirEntry.mstrFile) = vstrFile Then
				FileDirEntry = DirEntry
				Exit For
			End If
		Next intIndex
	End Function
	
	''' <summary>
	''' Returns the row under the mouse, matched by height only. A folder row is remembered so
	''' RefreshVsbFileDir can scroll it into view.
	''' </summary>
	Friend Function FileDirEntry(ByVal e As System.Windows.Forms.MouseEventArgs) As clsFileDirEntry
		Dim intIndex As Integer
		Dim intChapDir As Integer
		
		If Not blnMade OrElse meintType <> menuDirType.FileDir Then
			UnexpectedCase("")
			Exit Function
		End If
		
		intChapDir = -1
		If meintType = menuDirType.FileDir AndAlso mintNIcon > 0 Then
			For intIndex = 1 To mintNIcon
				If mrecIcon(intIndex).Contains(mrecIcon(intIndex).X, e.Y) Then
					intChapDir = mintChapDirOfIcon(intIndex)
					Exit For
				End If
			Next intIndex
		End If
		
		If intChapDir < 0 Then
			FileDirEntry = Nothing
			Exit Function
		End If
		
		If mChapDir(intChapDir).mFileDirEntry.IsFolder Then
			mstrFolderJustClicked = mChapDir(intChapDir).mFileDirEntry.mstrFolder
		End If
		FileDirEntry = mChapDir(intChapDir).mFileDirEntry
	End Function
	
	''' <summary>
	''' Adds the name of each language folder to the combo box.
	''' </summary>
	Friend Sub FoldersToCbo(ByVal cbo As ComboBox)
		Dim intIndex As Integer
		Dim DirEntry As clsFileDirEntry
		
		If Not blnMade Or Not meintType = menuDirType.FileDir Then
			UnexpectedCase("")
			Exit Sub
		End If
		
		If mintNChapDir > 0 Then
			For intIndex = 1 To mintNChapDir
				DirEntry = mChapDir(intIndex).mFileDirEntry
				If DirEntry.IsFolderLang Then
					cbo.Items.Add(DirEntry.mstrFolder)
				End If
			Next intIndex
		End If
		
	End Sub
	
	''' <summary>
	''' Lists files of the given type by location prefix and name without suffix. It leaves out the
	''' file open in vAct, placeholders without a path and, unless requested, installed files.
	''' </summary>
	Friend Sub FilesToLst(ByVal lst As ListBox, ByVal vAct As clsAct, ByVal veintFileType As clsFileDirEntry.menuFileType, ByVal vblnIncludeInstalledFiles As Boolean, ByVal vInstallInfo As clsInstallInfo)
		
		Dim intIndex As Integer
		Dim DirEntry As clsFileDirEntry
		
		If Not blnMade Or Not meintType = menuDirType.FileDir Then
			UnexpectedCase("")
			Exit Sub
		End If
		
		' When the vocabulary paths do not differ, installed files are included anyway.
		If Not vblnIncludeInstalledFiles And Not vInstallInfo.PathsDiffer(clsFile.menuFolder.Voc) Then
			vblnIncludeInstalledFiles = True
		End If
		
		If mintNChapDir = 0 Then
			Exit Sub
		End If
		
		For intIndex = 1 To mintNChapDir
			DirEntry = mChapDir(intIndex).mFileDirEntry
			If DirEntry.meintType = veintFileType Then
				If Not vAct Is Nothing Then
					If vAct.IsSamePathFileAs(DirEntry.PathFile) Then
						Continue For
					End If
				End If
				If String.IsNullOrEmpty(DirEntry.mstrPath) Then
					Continue For
				End If
				If DirEntry.meintLocation = clsFile.menuLocation.Installed And Not vblnIncludeInstalledFiles Then
					Continue For
				End If
				lst.Items.Add(clsFile.Prefix(DirEntry.meintLocation) & DirEntry.FileWithoutSuffix)
			End If
		Next intIndex
	End Sub
	
	''' <summary>
	''' A click inside a row's icon rectangle opens or closes that chapter, recalculates positions,
	''' scrolls to show the chapter and its descendants, and repaints. The click is then passed to
	''' pic_MouseDown2 for selection.
	''' </summary>
	Friend Sub pic_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs, ByVal vDirStyles As clsDirStyles, ByRef rblnChanging As Boolean, Optional ByVal vblnAllowSelect As Boolean = True)
		
		Dim intIndex As Integer
		Dim intIndex2 As Integer
		Dim intChapDir As Integer
		Dim intLevel As Integer
		Dim blnSelected(mintDEPTH_MAX) As Boolean
		
		If Not blnMade Or Not mblnChapDirVis Then
			UnexpectedCase("")
			Exit Sub
		End If
		
		'Öffnen oder Schließen eines Kapitels über das Symbol
		If mintNIcon > 0 Then
			For intIndex = 1 To mintNIcon
				If Not mrecIcon(intIndex).Contains(e.X, e.Y) Then Continue For
				
				intChapDir = mintChapDirOfIcon(intIndex)
				intLevel = mChapDir(intChapDir).mintLevel
				If mChapDir(intChapDir).mblnOpen Then
					mChapDir(intChapDir).mblnOpen = False
					intIndex2 = intChapDir + 1
					' Closing hides every descendant; the sentinel's level -1 ends the walk at the
					' end of the array.
					Do While mChapDir(intIndex2).mintLevel > intLevel
						mChapDir(intIndex2).mblnVisib = False
						intIndex2 = intIndex2 + 1
					Loop
				Else
					mChapDir(intChapDir).mblnOpen = True
					intIndex2 = intChapDir
					' Opening shows a descendant exactly when its parent is open and visible;
					' blnSelected(k) holds that for the last entry seen at level k.
					Do While intIndex2 < mintNChapDir And mChapDir(intIndex2 + 1).mintLevel > intLevel
						blnSelected(mChapDir(intIndex2).mintLevel) = mChapDir(intIndex2).mblnOpen And mChapDir(intIndex2).mblnVisib
						mChapDir(intIndex2 + 1).mblnVisib = blnSelected(mChapDir(intIndex2 + 1).mintLevel - 1)
						intIndex2 = intIndex2 + 1
					Loop
				End If
				
				Call LastLineClear()
				Call CalcDirPos(False, False, vDirStyles)
				Call RefreshVsbChapDir(False, False, rblnChanging, vDirStyles, intChapDir, intIndex2)
				
				mblnChapDirVis = True
				mpic.Invalidate()
				Exit For
			Next intIndex
		End If
		
		pic_MouseDown2(sender, e, vDirStyles, rblnChanging, vblnAllowSelect)
	End Sub
	
	''' <summary>
	''' Selects or deselects by click. Rows are matched by height, and a click within the icon's
	''' horizontal span is ignored here because it opens or closes. A chapter not fully selected
	''' becomes selected with its subtree; a fully selected one is cleared. With Shift and an
	''' earlier click, the range between both rows and both subtrees changes, unless the range rises
	''' above the shallower of the two levels, which plays the error sound.
	''' </summary>
	Private Sub pic_MouseDown2(ByVal sender As Object, ByVal e As MouseEventArgs, ByVal vDirStyles As clsDirStyles, ByRef rblnChanging As Boolean, Optional ByVal vblnAllowSelect As Boolean = True)
		'Mausklick: Auswahl von Kapiteln
		
		Dim intIndex As Integer
		Dim intChapDir As Integer
		Dim intChapDirSel As Integer
		Dim intLevel As Integer
		Dim blnSelect As Boolean
		Dim intLevel1 As Integer
		Dim intChapDirCur As Integer
		Dim blnSelected() As Boolean
		Dim intTail As Integer
		Dim intMinLevel As Integer
		Dim strMessage As String
		
		If mintNIcon <= 0 Then Exit Sub
		
		For intIndex = 1 To mintNIcon
			If Not mrecIcon(intIndex).Contains(mrecIcon(intIndex).X, e.Y) Or mrecIcon(intIndex).Contains(e.X, mrecIcon(intIndex).Y) Then Continue For
			
			' In the tutor view, selection is refused with an explanation.
			If Not vblnAllowSelect Then
				strMessage = Ty("Anders als bei der 'Kapitelauswahl' müssen Sie in einem Tutorium die V+einträge nicht selbst auswählen: diese Auswahl trifft Ihr Tutor für Sie!§04284§") & " "
				strMessage = strMessage & Ty("Er sorgt dabei automatisch für eine gute Mischung aus neuen V+n{{vocabulary}} und Wiederholungslektionen.§04285§") & " "
				strMessage = strMessage & Ty("Sie müssen lediglich die Anzahl der V+einträge bestimmen, die Sie in der nächsten Tutoriumslektion lernen möchten.§04286§") & vbNewLine & vbNewLine
				strMessage = strMessage & Ty("Um mit der Tutoriumslektion zu beginnen, wählen Sie bitte rechts einen Trainingstyp für die V+einträge aus.§04287§") & " "
				strMessage = strMessage & Ty("Um selbst V+einträge für eine Lektion auszuwählen, klicken Sie auf 'Kapitelauswahl'!§04288§")
				Call MsgBoxWithProgramTitle(strMessage, MsgBoxStyle.OkOnly)
				Exit Sub
			End If
			
			ReDim blnSelected(mintDEPTH_MAX)
			intChapDirSel = mintChapDirOfIcon(intIndex)
			intLevel = mChapDir(intChapDirSel).mintLevel
			Select Case mChapDir(intChapDirSel).meintSelectionType
				Case clsChapDir.menuSelectionType.None, clsChapDir.menuSelectionType.Part
					blnSelect = True
				Case Else
					blnSelect = False
			End Select
			If Not ShiftPressed() Or mintLastSelect = 0 Or intChapDirSel = mintLastSelect Then
				intChapDir = intChapDirSel
				Do
					mChapDir(intChapDir).SelectAll(blnSelect)
					intChapDir = intChapDir + 1
				Loop While mChapDir(intChapDir).mintLevel > intLevel
			Else
				intChapDirCur = intChapDirSel
				If intChapDirSel < mintLastSelect Then
					intTail = mintLastSelect
				Else
					intTail = intChapDirSel
					intChapDirSel = mintLastSelect
				End If
				
				intLevel = mChapDir(intChapDirSel).mintLevel
				intLevel1 = mChapDir(intTail).mintLevel
				intMinLevel = IIfInt(intLevel < intLevel1, intLevel, intLevel1)
				' A row above the shallower end's level means the range crosses into another
				' parent.
				For intChapDir = intChapDirSel To intTail
					If mChapDir(intChapDir).mintLevel < intMinLevel Then
						Call clsAudio.PlayErrorSound()
						Exit Sub
					End If
				Next intChapDir
				
				For intChapDir = intChapDirSel To intTail
					mChapDir(intChapDir).SelectAll(blnSelect)
				Next intChapDir
				
				Do
					mChapDir(intTail).SelectAll(blnSelect)
					intTail = intTail + 1
				Loop While mChapDir(intTail).mintLevel > intLevel1
				
				Do
					mChapDir(intChapDirSel).SelectAll(blnSelect)
					intChapDirSel = intChapDirSel + 1
				Loop While mChapDir(intChapDirSel).mintLevel > intLevel
				intChapDirSel = intChapDirCur
			End If
			
			Call CalcSelectionType()
			' The clicked row becomes the anchor for the next shift click.
			mintLastSelect = intChapDirSel
			Call CalcDirPos(False, False, vDirStyles)
			Call RefreshVsbChapDir(False, False, rblnChanging, vDirStyles, -1, -1)
			mblnChapDirVis = True
			mpic.Invalidate()
			
			Exit Sub
		Next intIndex
		
	End Sub
	
	''' <summary>
	''' After a button release, moving with the left button held selects rows through pic_MouseMove.
	''' </summary>
	Friend Sub pic_MouseUp()
		blnAllowMouseButton = True
	End Sub
	
	''' <summary>
	''' Marks the layout width as unknown.
	''' </summary>
	Friend Sub WidthChanged()
		mintDirWidth_Px = -1
	End Sub
	
	''' <summary>
	''' 0 in all three means no hover line and no highlighted row.
	''' </summary>
	Friend Sub LastLineClear()
		mintLastLineX_Px = 0
		mintLastLineY_Px = 0
		mintLastLineEntry = 0
	End Sub
	
	''' <summary>
	''' Sets up the pixel-based scrollbar of the file directory. One page is the client height minus
	''' a folder row and half a file row, at least Pix(8). Without overflow the bar is hidden and
	''' reset to the top. Otherwise the requested folder, or the one just clicked, is brought into
	''' view, together with the files of an open folder where possible.
	''' </summary>
	Friend Sub RefreshVsbFileDir(ByVal vDirStyles As clsDirStyles, Optional ByVal vstrShowFolder As String = "")
		
		Dim intMin As Integer
		Dim intMax As Integer
		Dim blnNeedScrollBar As Boolean
		Dim intLarge As Integer
		Dim intValue As Integer
		Dim ChapDir As clsChapDir
		Dim intIndex As Integer
		Dim intTopShow As Integer
		Dim intBottomShow As Integer
		
		intMin = 0
		intMax = mintTotalHeight_px
		intLarge = MaxInt(mpic.ClientRectangle.Height - (mintFDI_FOLDER_HEIGHT + mintFDI_FILE_HEIGHT \ 2), Pix(8))
		
		blnNeedScrollBar = intMax > intLarge
		mvsb.Minimum = intMin
		mvsb.Maximum = intMax
		mvsb.LargeChange = intLarge
		mvsb.SmallChange = mintFDI_FOLDER_HEIGHT + 1
		mvsb.Visible = blnNeedScrollBar
		If Not blnNeedScrollBar Then
			mvsb.Value = intMin
			mpic.Invalidate()
			Exit Sub
		End If
		
		If Not String.IsNullOrEmpty(vstrShowFolder) Then
			ChapDir = ChapDirOfFolder(vstrShowFolder)
		Else
			ChapDir = ChapDirOfFolder(mstrFolderJustClicked)
		End If
		
		If Not ChapDir Is Nothing Then
			' intBottomShow is the smallest value that still shows the end of the row, and
			' intTopShow the value that puts the folder at the top. Example: folder top 300,
			' height 30 and page 200 give values 130 to 300.
			intBottomShow = ChapDir.mintTop + mintFDI_FOLDER_HEIGHT - intLarge
			intTopShow = ChapDir.mintTop
			If ChapDir.mblnOpen Then
				'möglichst auch die Dateien des Ordners zeigen
				intIndex = IndexOf(ChapDir)
				' Extends the lower bound file by file while the folder top can stay in view,
				' stopping at the next folder.
				Do While intIndex > 0 AndAlso intIndex < mintNChapDir
					intIndex = intIndex + 1
					If mChapDir(intIndex).mFileDirEntry.IsFolder Then
						Exit Do
					Else
						intBottomShow = mChapDir(intIndex).mintTop + mintFDI_FILE_HEIGHT - intLarge
					End If
					If intBottomShow >= intTopShow Then
						Exit Do
					End If
				Loop
			End If
			intBottomShow = MinInt(intBottomShow, intTopShow)
			intValue = MinMaxInt(mvsb.Value, intBottomShow, intTopShow)
		Else
			intValue = mvsb.Value
		End If
		mstrFolderJustClicked = ""
		
		' A WinForms scrollbar reaches at most Maximum - LargeChange + 1 through user interaction,
		' so the value is capped there.
		mvsb.Value = MaxInt(intMin, MinInt(intValue, intMax - intMin - intLarge + 1))
		Call mpic.Invalidate()
	End Sub
	
	''' <summary>
	''' Sets up the row-based scrollbar of the chapter directory. Its reachable maximum is the
	''' number of rows that start before the last full page. With vintShowMin and vintShowMax, the
	''' value is moved so that this range of chapters is in view.
	''' </summary>
	Friend Sub RefreshVsbChapDir(ByVal vblnOnFrame As Boolean, ByVal vblnOnTutUnit As Boolean, ByRef rblnChanging As Boolean, ByVal vDirStyles As clsDirStyles, Optional ByVal vintShowMin As Integer = -1, Optional ByVal vintShowMax As Integer = -1)
		'vintShowMin ... vintShowMax:     Bereich der Kapitel, die sichtbar sein sollen
		
		Dim blnVisib As Boolean
		Dim intChapDir As Integer
		Dim nNewMax As Integer
		Dim lValue As Integer
		Dim intIndex As Integer
		Dim intAbove As Integer
		Dim intBelow As Integer
		Dim intActMax As Integer
		Dim ChapDir As clsChapDir
		
		intAbove = 1
		intBelow = 0 'Anzahl Zeilen unterhalb des sichtbaren Bereichs
		
		' nNewMax is the pixel top beyond which rows need no scroll position of their own: total
		' height plus one chapter row, minus the visible height below the header.
		nNewMax = mintTotalHeight_px + 1 * vDirStyles.mDirStyle(0).mintHeight - (mpic.ClientRectangle.Height - vDirStyles.mDirStyleHeader.mintHeight)
		intActMax = 0 'neues Bildlaufleisten-Maximum
		
		For intIndex = 1 To mintNChapDir
			ChapDir = mChapDir(intIndex)
			If vblnOnFrame Then
				blnVisib = ChapDir.mblnMdiVisib
			Else
				blnVisib = ChapDir.mblnVisib
			End If
			If blnVisib Then
				If ChapDir.mintTop < nNewMax Then
					intActMax = intActMax + 1
					If ChapDir.mblnOpen Then
						intActMax = intActMax + MinMaxInt(CInt((nNewMax - ChapDir.mintTop) / vDirStyles.mDirStyleEntry.mintHeight), 0, ChapDir.mintNItem)
					End If
				End If
				' intAbove becomes the 1-based row of the first chapter to show, and intBelow the
				' number of rows after the last one.
				If intIndex < vintShowMin Then
					intAbove = intAbove + 1
					If ChapDir.mblnOpen Then
						intAbove = intAbove + ChapDir.mintNItem
					End If
				End If
				If intIndex > vintShowMax Then
					intBelow = intBelow + 1
					If ChapDir.mblnOpen Then
						intBelow = intBelow + ChapDir.mintNItem
					End If
				End If
			End If
		Next intIndex
		
		rblnChanging = True
		' Nothing to scroll, so the bar is hidden.
		If intActMax <= 1 And mvsb.Value = 1 Then
			mvsb.Visible = False
			rblnChanging = False
			Exit Sub
		End If
		lValue = intActMax - intBelow
		
		If intActMax = 0 Then
			intActMax = 1
		End If
		
		If Not mvsb.Visible Then
			mvsb.Visible = True
		End If
		If mvsb.Value > intActMax Then
			mvsb.Value = intActMax
		End If
		If mvsb.Maximum - mvsb.LargeChange + 1 <> intActMax Then
			' Maximum is set so that the largest reachable value is intActMax.
			mvsb.Maximum = intActMax + mvsb.LargeChange - 1
			If mvsb.Focused Then
				SecureSetFocus(mpic)
				SecureSetFocus(mvsb)
			End If
		End If
		' The value is raised to lValue so the end of the range fits, then lowered to intAbove so
		' the start stays on screen; the start wins. Example: intAbove 7, lValue 12 and Value 3
		' give 12, then 7.
		If vintShowMin > 0 And vintShowMax > 0 Then
			intChapDir = mvsb.Value
			If intChapDir < lValue Then
				intChapDir = MinMaxInt(lValue, mvsb.Minimum, intActMax)
			End If
			If intChapDir > intAbove Then
				intChapDir = MinMaxInt(intAbove, mvsb.Minimum, intActMax)
			End If
			mvsb.Value = intChapDir
			mvsb.Refresh()
		End If
		rblnChanging = False
	End Sub
	
	Friend WriteOnly Property blnVisible() As Boolean
		Set(ByVal Value As Boolean)
			mblnChapDirVis = Value
		End Set
	End Property
	
	Friend Property blnShowChapDirRunning() As Boolean
		Get
			blnShowChapDirRunning = mblnShowChapDirRunning
		End Get
		Set(ByVal Value As Boolean)
			mblnShowChapDirRunning = Value
		End Set
	End Property
	
	Friend WriteOnly Property blnAllowMouseButton() As Boolean
		Set(ByVal Value As Boolean)
			mblnAllowMouseButton = Value
		End Set
	End Property
	
	''' <summary>
	''' True only when there are fields and all of them are of type SelRef; unlike SimplyAddStats,
	''' group and tutor fields count against it here.
	''' </summary>
	Friend Function OnlyTypeRef() As Boolean
		Dim i As Integer
		
		If Not blnMade Then
			UnexpectedCase("")
			Exit Function
		End If
		If mintNField > 0 Then
			OnlyTypeRef = True
			For i = 1 To mintNField
				If mField(i).Type <> genuFT.SelRef Then
					OnlyTypeRef = False
					Exit For
				End If
			Next i
		Else
			OnlyTypeRef = False
		End If
		
	End Function
	
	''' <summary>
	''' Opens and shows everything, or opens the chapters without items above vintMaxLevel and shows
	''' rows down to that level. Example: vintMaxLevel 1 opens level-0 parents, shows level-1 rows
	''' closed and hides level 2.
	''' </summary>
	Friend Sub OpenChaps(ByVal vblnOpenAll As Boolean, Optional ByVal vintMaxLevel As Integer = Integer.MaxValue)
		' Alle Kapitel öffnen
		Dim intIndex As Integer
		Dim ChapDir As clsChapDir
		
		For intIndex = 1 To mintNChapDir
			ChapDir = mChapDir(intIndex)
			If vblnOpenAll Then
				ChapDir.mblnOpen = True
				ChapDir.mblnVisib = True
			Else
				ChapDir.mblnOpen = (ChapDir.mintLevel < vintMaxLevel And ChapDir.mintNItem = 0)
				ChapDir.mblnVisib = (ChapDir.mintLevel <= vintMaxLevel)
			End If
		Next intIndex
	End Sub
	
	''' <summary>
	''' Gives each entry its pixel top by adding up the heights of the visible rows before it;
	''' hidden entries get the current position but add nothing. Image mode uses the file and folder
	''' heights scaled by the last DPI factor, with a one-pixel gap before every folder after the
	''' first. Otherwise each level's style height is used, plus the item rows of open chapters.
	''' </summary>
	Friend Sub CalcDirPos(ByVal vblnOnFrame As Boolean, ByVal vblnOnTutUnit As Boolean, ByVal vDirStyles As clsDirStyles)
		Dim blnVisib As Boolean
		Dim intChapDir As Integer
		Dim lPos As Integer
		Dim ChapDir As clsChapDir
		Dim blnFirstFolder As Boolean
		
		blnFirstFolder = True
		lPos = 0
		
		For intChapDir = 1 To mintNChapDir
			ChapDir = mChapDir(intChapDir)
			If vblnOnFrame Then
				ChapDir.mintMdiTop = lPos
				blnVisib = ChapDir.mblnMdiVisib
			Else
				ChapDir.mintTop = lPos
				blnVisib = ChapDir.mblnVisib
			End If
			
			If Not blnVisib Then Continue For
			
			If meintType = menuDirType.FileDir And vDirStyles.mblnUseFileDirImages Then
				If ChapDir.mintLevel > 0 Then
					lPos = lPos + CInt(mintFDI_FILE_HEIGHT * msngDpiFacY)
				ElseIf blnFirstFolder Then
					lPos = lPos + CInt(mintFDI_FOLDER_HEIGHT * msngDpiFacY)
					blnFirstFolder = False
				Else
					lPos = lPos + CInt(mintFDI_FOLDER_GAP_Y * msngDpiFacY)
					If vblnOnFrame Then
						ChapDir.mintMdiTop = ChapDir.mintMdiTop + CInt(mintFDI_FOLDER_GAP_Y * msngDpiFacY)
					Else
						ChapDir.mintTop = ChapDir.mintTop + CInt(mintFDI_FOLDER_GAP_Y * msngDpiFacY)
					End If
					lPos = lPos + CInt(mintFDI_FOLDER_HEIGHT * msngDpiFacY)
				End If
			Else
				lPos = lPos + vDirStyles.mDirStyle(MinMaxInt(ChapDir.mintLevel, 0, vDirStyles.mintNDirStyle)).mintHeight
				If ChapDir.mblnOpen And ChapDir.mintNItem > 0 Then
					lPos = lPos + ChapDir.mintNItem * vDirStyles.mDirStyleEntry.mintHeight
				End If
			End If
		Next intChapDir
		If vblnOnFrame Then
			mintMdiTotalHeight_px = lPos
		Else
			mintTotalHeight_px = lPos
		End If
	End Sub
	
	''' <summary>
	''' One character per entry, '1' for fully or partly selected; a partly selected chapter stored
	''' this way is passed to SelectAll(True) when Create restores it.
	''' </summary>
	Friend ReadOnly Property strSelect() As String
		Get
			Dim builder As System.Text.StringBuilder
			Dim intIndex As Integer
			
			builder = New System.Text.StringBuilder(mintNChapDir)
			For intIndex = 1 To mintNChapDir
				builder.Append(IIfStr(mChapDir(intIndex).meintSelectionType <> clsChapDir.menuSelectionType.None, "1", "0"))
			Next intIndex
			strSelect = builder.ToString
			
		End Get
	End Property
	
	''' <summary>
	''' One character per entry, in the format that Create restores.
	''' </summary>
	Friend ReadOnly Property strOpen() As String
		Get
			Dim builder As System.Text.StringBuilder
			Dim intIndex As Integer
			
			builder = New System.Text.StringBuilder(mintNChapDir)
			For intIndex = 1 To mintNChapDir
				builder.Append(IIfStr(mChapDir(intIndex).mblnOpen, "1", "0"))
			Next intIndex
			strOpen = builder.ToString
		End Get
	End Property
	
	Friend ReadOnly Property strVisib() As String
		Get
			Dim builder As System.Text.StringBuilder
			Dim intIndex As Integer
			
			builder = New System.Text.StringBuilder(mintNChapDir)
			For intIndex = 1 To mintNChapDir
				builder.Append(IIfStr(mChapDir(intIndex).mblnVisib, "1", "0"))
			Next intIndex
			strVisib = builder.ToString
		End Get
	End Property
	
	''' <summary>
	''' Finds the entry by reference; returns -1 when it is absent.
	''' </summary>
	Friend Function IndexOf(ByVal vChapDir As clsChapDir) As Integer
		Dim intIndex As Integer
		
		IndexOf = -1
		For intIndex = 1 To mintNChapDir
			If mChapDir(intIndex) Is vChapDir Then
				IndexOf = intIndex
				Exit For
			End If
		Next intIndex
	End Function
	
	''' <summary>
	''' Orders file-directory rows by mstrSort, ignoring case, for the two sorts in Create.
	''' </summary>
	Private Class clsCompareBySort
		Implements IComparer(Of clsFileDirEntry)
		Public Function Compare(ByVal x As clsFileDirEntry, ByVal y As clsFileDirEntry) As Integer Implements IComparer(Of clsFileDirEntry).Compare
			Compare = StrComp(x.mstrSort, y.mstrSort, CompareMethod.Text)
		End Function
	End Class
	
End Class
