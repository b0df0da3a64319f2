' Imports data from version 1 of the program into the current one. Old vocabulary files are
' rewritten into the current format, and the old user record, learn systems, printer settings and
' media folder are copied into the current user's personal data. Choosing a main folder decides
' which tabs show and fills a checked list of old vocabulary files; each convert button then runs
' its steps with the other buttons disabled and polls a cancel flag. Each vocabulary file is read
' in one sequential pass, and every entry's text is turned from the old in-line marker characters
' into bracket tag markup by NewShortcuts and NewShortcutsEnterText, which share the per-file
' marker strings and media buffer held in form fields. The user import reads one record per old
' user and must consume exactly the same fields for skipped users, so the file stays aligned.
Imports VB = Microsoft.VisualBasic
Imports System.IO

Friend Class frmConvertVT1

#Region " Member-Variablen "
    Private Const meintForm As genuForm = genuForm.ConvertVT1

    ''' <summary>
    ''' Source version handed to gHelp.SetTopic when the form is shown.
    ''' </summary>
    Private Const meintVSource As genuVersion = genuVersion.V1

    ''' <summary>
    ''' False until the constructor has finished wiring the control arrays and helpers. The event
    ''' handlers and the Size setters check it, so events raised while the designer builds the form
    ''' do nothing.
    ''' </summary>
    Private mblnInitializeDone As Boolean

    ''' <summary>
    ''' Set by CallShow; cmdCancel_Click uses it to choose which menu step the frame returns to.
    ''' </summary>
    Friend mblnCall_FromMenu As Boolean

    Friend mFilMain As clsFileListBox
    Friend mFilVoc As clsFileListBox

    ''' <summary>
    ''' Control arrays filled in the constructor from the designer's numbered controls, so handlers
    ''' and conversions can address them by index: 0 and 1 for the two folder options, 0 to 2 for
    ''' the separator check boxes.
    ''' </summary>
    Friend optPrivate(1) As RadioButton, chkSepAt(2) As CheckBox
    Friend chkFolderConvert(1) As CheckBox, optFolderMove(1) As RadioButton
    Friend optFolderCopy(1) As RadioButton, txtFolderDest(1) As TextBox

    ''' <summary>
    ''' Used by NewShortcuts to build the style-tag suffix for a non-zero main character set: this
    ''' dash followed by DataStr of the set number. The suffix is empty when the set is 0.
    ''' </summary>
    Private Const mstrSfCS As String = "-"

    ''' <summary>
    ''' Names of the tables created in each converted file. The chapter table is always created; the
    ''' attribute table only when some entry has an attribute.
    ''' </summary>
    Private Const mstrTABLE_KAPITEL As String = "Kapitel"
    Private Const mstrTABLE_ATTRIBUT As String = "Attribut"

    ''' <summary>
    ''' Lookup data for version 1 files. It is loaded in CallShow, and ConvertVoc asks it for a
    ''' target folder language and a new file name.
    ''' </summary>
    Private mVT1Files As New clsVT1Files
    Private mProgress As clsProgress

    ''' <summary>
    ''' mstrConvertPath is the folder of the listed vocabulary files and mstrDataPath the version 1
    ''' data folder; both are emptied when the chosen folder holds nothing to import. The cancel
    ''' flags are set by the cancel buttons, and the vocabulary flag is also set by ConvertVoc when
    ''' an overwrite prompt is cancelled.
    ''' </summary>
    Private mstrConvertPath As String, mstrDataPath As String
    Private mblnCancelConvertVoc As Boolean, mblnCancelConvertData As Boolean

    Private mstrMainPath As String
    ''' <summary>
    ''' mstrConvMed holds, for one entry, the three '$'-separated media parts (sound, picture,
    ''' video) still to be consumed. mstrNewMed is a 1-based buffer of media tag groups built from
    ''' them, which NewShortcuts grows in steps; mintMNewMed is its upper bound.
    ''' </summary>
    Private mstrConvMed(2) As String, mstrNewMed() As String
    Private mintMNewMed As Integer

    ''' <summary>
    ''' Three-character in-text markers of the file being converted, each a symbol framed by the
    ''' font marker. ConvertVoc sets them before any entry is read, and NewShortcuts matches them.
    ''' </summary>
    Private mstrScBrack1 As String, mstrScInfo As String, mstrScFont As String
    Private mstrScSent As String, mstrScMed As String, mstrScBrack2 As String
    ''' <summary>
    ''' Marker whose first occurrence in a line NewShortcutsEnterText turns into a [srt] tag.
    ''' ConvertVoc sets a default for each file, and an empty value turns that step off.
    ''' </summary>
    Private mstrApostr As String

    ''' <summary>
    ''' True while the constructor selects the tab, so the path TextChanged handlers skip their work
    ''' during that change.
    ''' </summary>
    Private mblnChangingTab As Boolean

    Private mintPicStatusTag As Integer

    ''' <summary>
    ''' Where the frame goes after the form closes. cmdCancel_Click sets it and CallShow acts on it.
    ''' </summary>
    Friend Enum menuResult
        [MenuStep_1]
        [MenuStep_0_2]
    End Enum

    Private meintResult As menuResult

#End Region

#Region " Initialize "
    Public Sub New()
        MyBase.New()

        InitializeComponent()
        clsMonoProblem.InitializeComponent2(Me)

        ' Starts from the framework's early state; it is forced True only at the end, after the
        ' arrays and helpers below exist, because the handlers index them.
        mblnInitializeDone = EarlyInitializeDone()

        optPrivate(0) = optPrivate_0
        optPrivate(1) = optPrivate_1

        chkSepAt(0) = chkSepAt_0
        chkSepAt(1) = chkSepAt_1
        chkSepAt(2) = chkSepAt_2

        chkFolderConvert(0) = chkFolderConvert_0
        chkFolderConvert(1) = chkFolderConvert_1

        optFolderMove(0) = optFolderMove_0
        optFolderMove(1) = optFolderMove_1
        optFolderCopy(0) = optFolderCopy_0
        optFolderCopy(1) = optFolderCopy_1

        txtFolderDest(0) = txtFolderDest_0
        txtFolderDest(1) = txtFolderDest_1

        mFilMain = New clsFileListBox(txtMainPath, cmdMainPath, Nothing, "", False)
        ' The vocabulary path box is wrapped with the last flag True and the main path box with
        ' False; only the main path is given a starting value below.
        mFilVoc = New clsFileListBox(txtVocPath, cmdVocPath, Nothing, "", True)


        mProgress = New clsProgress(picStatus, True, ToolTip1, gColors(clsColors.menuType.SystemControlText), True)

        Ty(Me, ToolTip1, genuForm.ConvertVT1, Ty("Datenimport aus Version 1§00294§"), clsUserInterface.menuResolveMode.FirstTime)

        lblDataInfo.Text = Ty("Hinweis: Diese Daten werden als persönliche Einstellungen und Dateien gespeichert, die nur wirksam bzw. zugänglich werden, wenn Sie sich beim Start des Programms mit Ihrem Kürzel identifizieren.§00295§")
        lblEnterPath.Text = Tx(Ty("Bitte stellen Sie den Ordner '~1' ein, in dem sich die alte Version des+V+trainers (Version 1) befindet:§05981§"), FolderOfPath(clsInstallInfo.StandardInstallPath(genuVersion.V1)))
        chkFolderConvert(0).Text = Tx(Ty("Media-Dateien (= Inhalt des Unterordners '~1')§05982§"), clsInstallInfo.FolderNameMedia(genuVersion.V1))

        gColors.NewColors(Me, genuForm.ConvertVT1, clsColors.menuResolveMode.FirstTime)

        ' The guard is held only around SetTab, so selecting the first tab does not run the path
        ' handlers.
        mblnChangingTab = True
        Call SetTab(tabConvert, 0)
        mblnChangingTab = False

        ' Fills the three choices for where sentence parts go. NewShortcuts reads the selected
        ' index: 0 always splits into separate lines, 1 never splits, and any other index keeps
        ' the split the text itself calls for.
        CboFill(cboLearnHelp, Ty("Immer in Beispielsätze#Immer in Lernhilfen#Teils in Sätze, teils in Lernhilfen§00296§"), 2)

        mFilMain.Path = "c:" & DirSep()

        ' Starts the media buffer with indexes 0 to 5; NewShortcuts grows it when an entry needs
        ' more.
        mintMNewMed = 5
        ReDim mstrNewMed(mintMNewMed)

        mblnInitializeDone = True
    End Sub

    ''' <summary>
    ''' Entry point from outside. It sets the controls from the window options, shows the user
    ''' shortcut and media target, loads the version 1 file list, then shows the form through the
    ''' frame. After ShowWithCmdGen returns, meintResult selects the menu step; it keeps its default
    ''' MenuStep_1 unless cmdCancel_Click has set it.
    ''' </summary>
    Friend Sub CallShow(ByVal vblnFromMenu As Boolean)
        mblnCall_FromMenu = vblnFromMenu

        Call OptionsSet()

        chkUser.Text = Tx(Ty("Anwenderdaten für ~1§00313§"), gUser.Shortcut)

        txtFolderDest(0).Text = Ty("Zielpfad:§00314§") & " " & gUser.mstrPathMedia

        Call mVT1Files.Load(genuVersion.V5, gInstallInfo.File(clsFile.menuType.VT1Files, Nothing))

        gfrmFrame.ShowWithCmdGen(Me, genuForm.ConvertVT1)

        Select Case meintResult
            Case menuResult.MenuStep_1
                Call gfrmFrame.SetMenuStep(True, 1, False)
            Case menuResult.MenuStep_0_2
                Call gfrmFrame.ShowMenu(0, 2)
        End Select
    End Sub
#End Region

#Region " Size "
    ''' <summary>
    ''' Shadows Size so that every assignment first calls SetAutoScaleModeOfSize with the new size
    ''' and mblnInitializeDone, and only then sets the base size.
    ''' </summary>
    Public Shadows Property Size() As Size
        Get
            Size = MyBase.Size
        End Get
        Set(ByVal vsizNew As Size)
            SetAutoScaleModeOfSize(Me, vsizNew, mblnInitializeDone, genuForm.ConvertVT1, False)
            MyBase.Size = vsizNew
        End Set
    End Property

    ''' <summary>
    ''' Same pattern as Size, for the client area.
    ''' </summary>
    Public Shadows Property ClientSize() As Size
        Get
            ClientSize = MyBase.ClientSize
        End Get
        Set(ByVal vsizNew As Size)
            SetAutoScaleModeOfClientSize(Me, vsizNew, mblnInitializeDone, genuForm.ConvertVT1, False)
            MyBase.ClientSize = vsizNew
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Reads the remaining fields of one matching user record from the open old user file and
    ''' applies them. Statistics and edit counters are added only while mblnConvertedV1 is False, so
    ''' a second import does not count them twice; the option values are overwritten every time. The
    ''' reads and their counts must stay identical to ConvertUserSkip, which consumes the same
    ''' record for other users.
    ''' </summary>
    Private Shared Sub ConvertUserInput(ByVal vintNFile As Integer)
        Dim intVSession As Integer, intStat As Integer, intPhr As Integer
        Dim intEditVoc As Integer, intEditPoints As Integer, intDum As Integer
        Dim strDum As String = "", intDirect As Integer
        Dim intChap As Integer, intShowA As Integer, intMixDb As Integer

        Dim i As Short, shoI As Short

        Dim shoShowVT1(72) As Short
        Dim shoCheck As Short, shoDum As Short
        Dim sngBreak(4) As Single
        Dim strPlayPathFile(4) As String

        Dim sngDum As Single

        ' Seven integer counters come first, in this order; intShowA is multiplied by 80 when
        ' passed to AddToStat.
        Input(vintNFile, intVSession)
        Input(vintNFile, intStat)
        Input(vintNFile, intPhr)
        Input(vintNFile, intDirect)
        Input(vintNFile, intShowA)
        Input(vintNFile, intMixDb)
        Input(vintNFile, intChap)

        If gUser.mblnConvertedV1 = False Then
            gUser.mintSession += intVSession
            gUser.AddToStat(intStat, intPhr, intDirect, 80 * intShowA, intMixDb, True, False, False, False, False, genuTT.Train)
        End If

        Input(vintNFile, intEditVoc)
        Input(vintNFile, intEditPoints)
        If gUser.mblnConvertedV1 = False Then
            gUser.mintEditVoc += intEditVoc
            gUser.mintEditPoints += intEditPoints
        End If

        ' Next come eight string pairs, then 73 flag values, five play paths and five break
        ' values. The strings and paths are read only to advance through the file.
        For i = 1 To 8
            Input(vintNFile, strDum)
            Input(vintNFile, strDum)
        Next i

        For shoI = 0 To 72
            Input(vintNFile, shoShowVT1(shoI))
        Next shoI

        For shoI = 0 To 4
            Input(vintNFile, strPlayPathFile(shoI))
        Next shoI
        For shoI = 0 To 4
            Input(vintNFile, sngBreak(shoI))
        Next shoI

        ' Flags are taken by position from shoShowVT1 through BlnOfShoVT1. The statistics display
        ' is on when either position 3 or position 4 is set.
        gOptionsOpt.mblnShowBox = BlnOfShoVT1(shoShowVT1(2))
        gOptionsOpt.mblnShowStat = BlnOfShoVT1(shoShowVT1(3)) Or BlnOfShoVT1(shoShowVT1(4))

        If BlnOfShoVT1(shoShowVT1(6)) Then
            gOptionsOpt.mshoStyleAbfQ = 2
            gOptionsOpt.mshoStyleConQ = 2
        Else
            gOptionsOpt.mshoStyleAbfQ = 1
            gOptionsOpt.mshoStyleConQ = 1
        End If
        If BlnOfShoVT1(shoShowVT1(7)) Then
            gOptionsOpt.mshoStyleAbfA = 2
            gOptionsOpt.mshoStyleConA = 2
        Else
            gOptionsOpt.mshoStyleAbfA = 1
            gOptionsOpt.mshoStyleConA = 1
        End If
        ' Position 19 picks the upper or lower pair and position 8 the value within it. Both set
        ' gives 3, 19 only gives 2, 8 only gives 1, and neither gives 0.
        If BlnOfShoVT1(shoShowVT1(19)) Then
            gOptionsOpt.mshoPosQa = IIfSho(BlnOfShoVT1(shoShowVT1(8)), 3, 2)
        Else
            gOptionsOpt.mshoPosQa = IIfSho(BlnOfShoVT1(shoShowVT1(8)), 1, 0)
        End If

        gOptionsOpt.mblnMixAbf_OLD = BlnOfShoVT1(shoShowVT1(21))
        gOptionsOpt.mblnMisThrowBack = BlnOfShoVT1(shoShowVT1(9))
        gOptionsOpt.mblnSysChange = BlnOfShoVT1(shoShowVT1(10))
        ' The goal is clamped to 10..90, so a stored 5 becomes 10.
        gOptionsOpt.mshoSysChangeGoal = MinMaxSho(shoShowVT1(20), 10, 90)
        gOptionsOpt.mblnSysChangeSave = BlnOfShoVT1(shoShowVT1(11))
        gOptionsOpt.mblnBreakOn = BlnOfShoVT1(shoShowVT1(12))

        ' Only break values 1 and 2 are kept, each clamped to 1..999; a stored 0 becomes 1. Values
        ' 0, 3 and 4 are discarded.
        gOptionsOpt.msngBreakMin = MinMaxSng(sngBreak(1), 1, 999)
        gOptionsOpt.msngBreakSec = MinMaxSng(sngBreak(2), 1, 999)

        gOptionsOpt.mblnBoxAnim = BlnOfShoVT1(shoShowVT1(22))
        gOptionsOpt.msngBoxAnimLen = shoShowVT1(23)
        gOptionsOpt.mblnSysChangeShow = BlnOfShoVT1(shoShowVT1(24))
        ' With position 26 off the display mode is 3. With it on, position 27 chooses 1 when set
        ' and 2 when not.
        If BlnOfShoVT1(shoShowVT1(26)) Then
            gOptionsOpt.mshoDispInfoAbf = IIfSho(BlnOfShoVT1(shoShowVT1(27)), 1, 2)
        Else
            gOptionsOpt.mshoDispInfoAbf = 3
        End If

        gWinOpt.mblnEditInsertFont = BlnOfShoVT1(shoShowVT1(30))
        gWinOpt.mblnEditCorrectSGreek = BlnOfShoVT1(shoShowVT1(31))

        gOptionsOpt.mblnInputOn = BlnOfShoVT1(shoShowVT1(48))
        gOptionsOpt.mblnInputMarkPerm = BlnOfShoVT1(shoShowVT1(49))
        gOptionsOpt.mblnInputMarkShEnter = BlnOfShoVT1(shoShowVT1(50))
        gOptionsOpt.mblnShowSpecialChar = BlnOfShoVT1(shoShowVT1(51))
        gOptionsOpt.mshoRateStyle = MinMaxSho(shoShowVT1(52), 0, 3)
        gOptionsOpt.mblnRateCapitals = BlnOfShoVT1(shoShowVT1(53))
        gOptionsOpt.mblnRateLimitUse = BlnOfShoVT1(shoShowVT1(54))
        gOptionsOpt.mshoRateLimit = MinMaxSho(shoShowVT1(55), 0, 100)
        gOptionsOpt.mblnRatePart = BlnOfShoVT1(shoShowVT1(56))
        gOptionsOpt.mshoMisCountFirst = MinMaxSho(shoShowVT1(57), 0, 2)
        ' The alignment code is a base from position 59 (0 gives 0, 1 gives 6, anything else 3)
        ' plus an offset from position 58 (0 gives 0, 1 gives 2, anything else 1). For example, 59
        ' = 1 and 58 = 2 give 7, and two unknown values such as 5 give 4. The same code is used
        ' for question and answer alignment.
        Select Case shoShowVT1(59)
            Case 0
                shoCheck = 0
            Case 1
                shoCheck = 6
            Case 2
                shoCheck = 3
            Case Else
                shoCheck = 3
        End Select
        Select Case shoShowVT1(58)
            Case 0
                shoCheck = shoCheck + 0
            Case 1
                shoCheck = shoCheck + 2
            Case 2
                shoCheck = shoCheck + 1
            Case Else
                shoCheck = shoCheck + 1
        End Select
        gOptionsOpt.mshoAlignQAbf = shoCheck
        gOptionsOpt.mshoAlignAAbf = shoCheck

        ' Play mode 0 becomes 1 or 0, and modes 2 and 1 become 2 or 1, from positions 60, 61 and
        ' 62 in that order.
        gOptionsOpt.mshoPlayMode(0) = IIfSho(BlnOfShoVT1(shoShowVT1(60)), 1, 0)
        gOptionsOpt.mshoPlayMode(2) = IIfSho(BlnOfShoVT1(shoShowVT1(61)), 2, 1)
        gOptionsOpt.mshoPlayMode(1) = IIfSho(BlnOfShoVT1(shoShowVT1(62)), 2, 1)
        gOptionsOpt.mblnPlayPicStretch = BlnOfShoVT1(shoShowVT1(63))
        gOptionsOpt.mblnSolveOmit = BlnOfShoVT1(shoShowVT1(64))
        gOptionsOpt.mblnControlsBackFwd = BlnOfShoVT1(shoShowVT1(65))
        gOptionsOpt.mblnAlignSent = BlnOfShoVT1(shoShowVT1(67))
        gOptionsOpt.mblnTutRemarkOn = BlnOfShoVT1(shoShowVT1(68))
        gOptionsOpt.mblnShowChapter = BlnOfShoVT1(shoShowVT1(72))

        ' The trailing thirteen strings, five integers and three groups of one string, one single
        ' and three shorts are read and discarded, so reading ends exactly at the next user
        ' record.
        For shoI = 0 To 12
            Input(vintNFile, strDum)
        Next shoI

        For shoI = 0 To 4
            Input(vintNFile, intDum)
        Next shoI

        For shoI = 0 To 2
            Input(vintNFile, strDum)
            Input(vintNFile, sngDum)
            Input(vintNFile, shoDum)
            Input(vintNFile, shoDum)
            Input(vintNFile, shoDum)
        Next shoI
    End Sub

    ''' <summary>
    ''' Consumes one non-matching user record without applying anything. It reads nine integers, 16
    ''' strings, 73 shorts, five strings, five singles, 13 strings, five integers and three
    ''' string-single-three-short groups: the same sequence ConvertUserInput reads. This keeps the
    ''' next record's header aligned; changing one method without the other misaligns every later
    ''' user.
    ''' </summary>
    Private Shared Sub ConvertUserSkip(ByVal vintNFile As Integer)
        Dim intDum As Integer

        Dim i As Short, intLernsystem As Short

        Dim shoShowVT1(72) As Short
        Dim sngBreak(4) As Single
        Dim strDum As String = ""

        Input(vintNFile, intDum)
        Input(vintNFile, intDum)
        Input(vintNFile, intDum)
        Input(vintNFile, intDum)
        Input(vintNFile, intDum)
        Input(vintNFile, intDum)
        Input(vintNFile, intDum)
        Input(vintNFile, intDum)
        Input(vintNFile, intDum)

        For i = 1 To 8
            Input(vintNFile, strDum)
            Input(vintNFile, strDum)
        Next i

        For intLernsystem = 0 To 72
            Input(vintNFile, shoShowVT1(intLernsystem))
        Next intLernsystem

        For intLernsystem = 0 To 4
            Input(vintNFile, strDum)
        Next intLernsystem
        For intLernsystem = 0 To 4
            Input(vintNFile, sngBreak(intLernsystem))
        Next intLernsystem

        For intLernsystem = 0 To 12
            Input(vintNFile, strDum)
        Next intLernsystem

        For intLernsystem = 0 To 4
            Input(vintNFile, intDum)
        Next intLernsystem
        For intLernsystem = 0 To 2
            Input(vintNFile, strDum)
            Input(vintNFile, sngBreak(intLernsystem))
            Input(vintNFile, shoShowVT1(intLernsystem))
            Input(vintNFile, shoShowVT1(intLernsystem))
            Input(vintNFile, shoShowVT1(intLernsystem))
        Next intLernsystem
    End Sub
    ''' <summary>
    ''' Turns one piece of an entry into one or more [lin] lines and appends them to rstrTextSum
    ''' under a [wrd] or [phr] section. vstrIText already carries its media tags. When
    ''' vblnITextIsPhr is False the piece goes to the word section and may be split at the
    ''' separators chosen in chkSepAt. The two ByRef flags record which section headers this entry
    ''' already has, so each header is written once; NewShortcuts owns those flags and writes the
    ''' final closing tag.
    ''' </summary>
    Private Sub NewShortcutsEnterText(ByVal vstrText As String, ByVal vshoMainCS As Short, ByVal vstrIText As String, ByRef rstrTextSum As String, ByVal vblnITextIsPhr As Boolean, ByRef rblnWrdWritten As Boolean, ByRef rblnPhrWritten As Boolean, ByVal vstrAddCS As String)
        Dim strConv As String
        Dim strTagFont As String, strTagMed As String
        Dim intA As Integer, intB As Integer, intC As Integer, intD As Integer, intE As Integer
        Dim shoA As Short, shoAta As Short, shoStart As Short
        Dim blnChange As Boolean, blnSep As Boolean
        Dim strInfoAdd As String, strLimiter As String = "", strSum As String = ""

        ' Handles the additional-info markers. The first one gets '[add]' before it, and the
        ' closing marker plus '[/add]' go at the very end. Each later one gets the closing marker
        ' inserted before it, so every info segment is closed by the next. The index moves past
        ' the inserted text each time, so the same marker is not found again.
        intB = InStr(vstrIText, gstrSfAdd(3))
        If intB > 0 Then
            vstrIText = VB.Left(vstrIText, intB - 1) & "[add]" & Mid(vstrIText, intB) & gstrSfAddE(3) & "[/add]"
            intB = intB + Len("[add]") + Len(gstrSfAdd(3)) - 1
            Do
                intB = InStr(intB + 1, vstrIText, gstrSfAdd(3))
                If intB > 0 Then
                    vstrIText = VB.Left(vstrIText, intB - 1) & gstrSfAddE(3) & Mid(vstrIText, intB)
                    intB = intB + Len(gstrSfAddE(3)) + Len(gstrSfAdd(3)) - 1
                End If
            Loop While intB <> 0
        End If

        ' Only the first apostrophe marker of the piece is replaced.
        If mstrApostr <> "" Then
            intB = InStr(vstrIText, mstrApostr)
            If intB > 0 Then
                vstrIText = VB.Left(vstrIText, intB - 1) & "[srt]" & Mid(vstrIText, intB + Len(mstrApostr))
            End If
        End If

        ' For word pieces, the trailing [add] section and the last [med] group are cut off first
        ' and reattached after the split loop, so separators inside them are never split.
        If vblnITextIsPhr = False Then
            intB = InStr(vstrIText, "[add]")
            If intB = 0 Then
                intB = Len(vstrText) + 1
            End If
            strInfoAdd = Mid(vstrIText, intB)
            vstrIText = VB.Left(vstrIText, intB - 1)

            intB = InStrRev(vstrIText, "[med]")
            If intB = 0 Then
                intB = Len(vstrText) + 1
            End If
            strTagMed = Mid(vstrIText, intB)
            vstrIText = VB.Left(vstrIText, intB - 1)

            If StrEndsWith(vstrIText, vbNewLine, True) Then
                vstrIText = VB.Left(vstrIText, Len(vstrIText) - Len(vbNewLine))
            End If

            ' When the visible text (tags and media content removed) ends in '.', '!', '?' or ';',
            ' only line breaks (index 2) are tried as separators, so a sentence is not broken at
            ' commas or semicolons.
            strSum = NoSfTags(NoMedCont(vstrIText))
            Select Case VB.Right(Trim(strSum), 1)
                Case ".", "!", "?", ";"
                    shoStart = 2
                Case Else
                    shoStart = 0
            End Select

            ' shoAta is the position after which separators are searched. A piece that begins with
            ' a [sep] block starts the search after its closing tag, so that leading separator is
            ' not split again.
            shoAta = 0
            Select Case InStr(vstrIText, "[sep]")
                Case 0
                Case 1
                    shoAta = InStr(vstrIText, "[/sep]")
                    If shoAta > 0 Then
                        shoAta = shoAta + Len("[/sep]") - 1
                    End If
            End Select

            ' Each pass finds the earliest enabled separator after shoAta. A hit is skipped when
            ' it is at the very start, when its end reaches the end of the text, when it is inside
            ' a media group (a [/med] follows before any [med]), or, with chkNoSepInBrack checked,
            ' when it is inside open parentheses. A skipped hit moves shoAta to its position, and
            ' because blnChange is still True the search repeats from there. The loop ends when no
            ' enabled separator remains.
            Do
                blnChange = False
                strConv = ""
                intB = 0

                For shoA = shoStart To 2
                    If BlnOfChk(chkSepAt(shoA)) Then
                        Select Case shoA
                            Case 0
                                strLimiter = ", "
                            Case 1
                                strLimiter = "; "
                            Case 2
                                strLimiter = vbNewLine
                        End Select

                        intA = InStr(shoAta + 1, vstrIText, strLimiter)
                        If intA > 0 And (intB = 0 Or intA < intB) Then
                            intB = intA
                            strConv = strLimiter
                            blnChange = True
                        End If
                    End If
                Next shoA

                If strConv <> "" And (intB <= shoAta + 1 Or intB + Len(strConv) > Len(vstrIText)) Then
                    strConv = ""
                    shoAta = intB
                End If
                If strConv <> "" Then
                    intA = InStr(intB, vstrIText, "[/med]")
                    If intA > 0 Then
                        intC = InStr(intB, vstrIText, "[med]")
                        If intC = 0 Or intC > intA Then
                            strConv = ""
                            shoAta = intB
                        End If
                    End If
                End If
                If strConv <> "" And BlnOfChk(chkNoSepInBrack) Then
                    intA = InStr(intB, vstrIText, ")")
                    If intA > 0 Then
                        intC = InStr(intB, vstrIText, "(")
                        If intC = 0 Or intC > intA Then
                            intA = InStrRev(vstrIText, "(", intB)
                            If intA > 0 Then
                                intC = InStrRev(vstrIText, ")", intB)
                                If intC = 0 Or intC < intA Then
                                    strConv = ""
                                    shoAta = intB
                                End If
                            End If
                        End If
                    End If
                End If
                ' An accepted separator ends the current line and opens a new one that starts with
                ' the separator in a [sep] block, line breaks written as [par]. A media group
                ' right after the separator stays on the old line. The new line continues in the
                ' old line's last [sty ...] tag, or in the set's base style when there is none and
                ' the set is not 0. Example with ', ' enabled and set 0: 'a, b' becomes 'a[/lin]',
                ' a line break, then '  [lin][sep], [/sep]b'.
                If strConv <> "" Then
                    intA = Len(strConv)
                    strSum = VB.Left(vstrIText, intB - 1)
                    strLimiter = Mid(vstrIText, intB + intA)

                    If StrBeginsWith(strLimiter, "[med]", True) Then
                        intC = InStr(strLimiter, "[/med]")
                        If intC > 0 Then
                            intC = intC + Len("[/med]")
                            strSum = strSum & VB.Left(strLimiter, intC - 1)
                            strLimiter = Mid(strLimiter, intC)
                        End If
                    End If

                    strConv = SReplace(strConv, vbNewLine, "[par]")
                    intD = InStrRev(strSum, "[sty ")
                    If intD > 0 Then
                        intE = InStr(intD + 1, strSum, "]")
                        strTagFont = Mid(strSum, intD, intE - intD + 1)
                    Else
                        If vshoMainCS = 0 Then
                            strTagFont = ""
                        Else
                            strTagFont = clsSty.Tag("0" & vstrAddCS)
                        End If
                    End If

                    vstrIText = strSum & "[/lin]" & vbNewLine & "  [lin][sep]" & strConv & "[/sep]" & strTagFont & strLimiter
                    ' The next search starts in the remaining text, after the new separator block.
                    shoAta = Len(vstrIText) - Len(strLimiter)
                End If
            Loop While blnChange
            vstrIText = vstrIText & strTagMed & strInfoAdd
        End If

        ' With a non-zero character set, the base style tag is placed at the start of the content,
        ' after a leading [sep] block when there is one.
        If vshoMainCS <> 0 Then
            If StrBeginsWith(vstrIText, "[sep]", True) Then
                intA = InStr(vstrIText, "[/sep]")
                If intA > 0 Then
                    intA = intA + Len("[/sep]")
                    vstrIText = VB.Left(vstrIText, intA - 1) & clsSty.Tag("0" & vstrAddCS) & Mid(vstrIText, intA)
                End If
            Else
                vstrIText = clsSty.Tag("0" & vstrAddCS) & vstrIText
            End If
        End If

        ' Wraps the result in an outer [lin] ... [/lin] pair, which is why the split loop only
        ' inserted closing and opening pairs between parts. Within each line, up to its [/lin],
        ' remaining line breaks become ' - ' and tabs become ' / ', so each line stays on one
        ' physical line.
        vstrIText = vbNewLine & "  [lin]" & vstrIText & "[/lin]"
        shoA = 0
        Do
            shoA = InStr(shoA + 1, vstrIText, "[lin")

            If shoA > 0 Then
                intA = InStr(shoA + Len("[lin"), vstrIText, "[/lin]")
                If intA = 0 Then
                    intA = Len(vstrIText) + 1
                End If
                strConv = Mid(vstrIText, shoA, intA - shoA)

                strConv = SReplace(strConv, vbNewLine, " - ")
                strConv = SReplace(strConv, vbCr, " - ")
                strConv = SReplace(strConv, vbLf, " - ")
                strConv = SReplace(strConv, vbTab, " / ")

                vstrIText = VB.Left(vstrIText, shoA - 1) & strConv & Mid(vstrIText, intA)

            End If
        Loop While shoA <> 0

        ' A standard-style tag directly after a line start or a separator block is dropped.
        vstrIText = SReplace(vstrIText, "[lin]" & clsSty.TagOfStandardStyle, "[lin]")
        vstrIText = SReplace(vstrIText, "[/sep]" & clsSty.TagOfStandardStyle, "[/sep]")

        ' When two [sty ...] tags are adjacent, the first is taken out with StrWithoutMid.
        ' Stepping shoA back by one lets the search recheck the tag that moved into its place, so
        ' a run of three collapses to the last one.
        shoA = 0
        Do
            blnSep = False
            shoA = InStr(shoA + 1, vstrIText, "[sty ")
            If shoA > 0 Then
                blnSep = True
                intA = InStr(shoA + Len("[sty "), vstrIText, "]")
                If intA > 0 Then
                    If StrContainsAt(vstrIText, intA + 1, "[sty ") Then
                        vstrIText = StrWithoutMid(vstrIText, shoA, intA)
                        shoA = shoA - 1
                    End If
                End If
            End If
        Loop While blnSep

        ' Writes each section header once per entry: the first word piece opens [wrd], and the
        ' first phrase piece closes an open [wrd] and opens [phr].
        If vblnITextIsPhr = False Then
            If rblnWrdWritten = False Then
                rstrTextSum = rstrTextSum & vbNewLine & " [wrd]"
                rblnWrdWritten = True
            End If
            rstrTextSum = rstrTextSum & vstrIText
        Else
            If rblnPhrWritten = False Then
                If rblnWrdWritten Then
                    rstrTextSum = rstrTextSum & vbNewLine & " [/wrd]"
                End If
                rstrTextSum = rstrTextSum & vbNewLine & " [phr]"
                rblnPhrWritten = True
            End If
            rstrTextSum = rstrTextSum & vstrIText
        End If
        vstrIText = ""
    End Sub

#Region " Control Event Handlers "
    ''' <summary>
    ''' Enables the move and copy choices of folder option intI only while its convert box is
    ''' checked. The index comes from IndexOfName applied to the sender's name.
    ''' </summary>
    Private Sub chkFolderConvert_CheckStateChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkFolderConvert_0.CheckStateChanged, chkFolderConvert_1.CheckStateChanged
        Dim intI As Integer

        If mblnInitializeDone = False Then Exit Sub

        intI = IndexOfName(DirectCast(sender, CheckBox).Name)
        optFolderMove(intI).Enabled = BlnOfChk(chkFolderConvert(intI))
        optFolderCopy(intI).Enabled = BlnOfChk(chkFolderConvert(intI))
    End Sub

    ''' <summary>
    ''' The extra options panel shows only when the main options panel is visible, which
    ''' txtVocPath_TextChanged ties to having files listed.
    ''' </summary>
    Private Sub chkShowOptions_CheckStateChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkShowOptions.CheckStateChanged
        If mblnInitializeDone = False Then Exit Sub
        pnlOptions2.Visible = pnlOptions.Visible And BlnOfChk(chkShowOptions)
    End Sub

    ''' <summary>
    ''' Closes the form. It reloads learn systems, gTutSystems, options and printer settings from
    ''' the stored files, so the globals match what the imports saved, then stores the window
    ''' options and hides and closes the form. The result is set afterwards for CallShow: menu 0, 2
    ''' when opened from the menu, otherwise step 1.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click

        Call ValidateControls(Me)

        Call gLearnSystems.Load(gInstallInfo, True, gUser)
        Call gTutSystems.Load(gInstallInfo, True, gUser)
        Call gOptionsOpt.Load(gInstallInfo, gUser, gColors)
        Call gPrinter.Load(gInstallInfo, True, gUser)

        Call OptionsGet()
        Call FormHide(Me, genuForm.ConvertVT1)
        Call FormClose(Me)

        If mblnCall_FromMenu Then
            meintResult = menuResult.MenuStep_0_2
        Else
            meintResult = menuResult.MenuStep_1
        End If
    End Sub

    ''' <summary>
    ''' Only sets the flag; cmdConvertVoc_Click sees it after DoEvents and stops after the current
    ''' file.
    ''' </summary>
    Private Sub cmdCancelConvertVoc_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancelConvertVoc.Click
        mblnCancelConvertVoc = True
        cmdCancelConvertVoc.Text = Ty("wird abgebrochen...§00297§")
    End Sub

    ''' <summary>
    ''' Runs the checked data imports in a fixed order: user record, learn systems, printer
    ''' settings, then the media folder, moved or copied as chosen into the user's media path
    ''' without overwriting existing files. The cancel flag is checked after each step and jumps to
    ''' the shared cleanup. The cleanup re-enables the buttons and reports either finished or
    ''' cancelled, and the close button stays disabled until that message is confirmed. Nothing runs
    ''' when the access check refuses.
    ''' </summary>
    Private Sub cmdConvertData_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdConvertData.Click

        If gAccess.AllowsConvertData(genuVersion.V1, True) = False Then Exit Sub

        mblnCancelConvertData = False
        cmdCancelConvertData.Text = Ty("&Abbrechen§00299§")
        cmdCancelConvertData.Visible = True
        cmdConvertVoc.Enabled = False
        cmdConvertData.Enabled = False
        cmdCancel.Enabled = False

        lblStatusData.Text = ""
        lblStatusData.Visible = True
        ' Repaints the disabled buttons and the status label before the long steps start.
        Refresh()

        If BlnOfChk(chkUser) Then
            lblStatusData.Text = Ty("Anwenderdaten§00300§")
            lblStatusData.Refresh()
            Call ConvertUser(mstrDataPath)
        End If

        If mblnCancelConvertData = True Then GoTo jmpEndError

        If BlnOfChk(chkLearnGiven) Or BlnOfChk(chkLearnOwn) Then
            lblStatusData.Text = Ty("Lernsysteme§00301§")
            lblStatusData.Refresh()
            Call ConvertLearn(mstrDataPath & clsFile.FileName(genuVersion.V1, clsFile.menuType.Systems_Learn))
        End If

        If mblnCancelConvertData = True Then GoTo jmpEndError

        If BlnOfChk(chkPrinter) Then
            lblStatusData.Text = Ty("Druckereinstellungen§00302§")
            lblStatusData.Refresh()
            Call ConvertPrinter(mstrDataPath & clsFile.FileName(genuVersion.V1, clsFile.menuType.Printer))
        End If

        If mblnCancelConvertData = True Then GoTo jmpEndError

        If BlnOfChk(chkFolderConvert(0)) Then
            lblStatusData.Text = Ty("Media-Dateien§00303§")
            lblStatusData.Refresh()
            FolderCopy(mstrMainPath & clsInstallInfo.FolderNameMedia(genuVersion.V1) & DirSep(), gUser.mstrPathMedia, True, BlnOfOpt(optFolderCopy(0)), genuOverwriteMode.NeverOverwrite, lblStatusFile, "", True)
        End If

        If mblnCancelConvertData = True Then GoTo jmpEndError

jmpEndError:

        lblStatusData.Visible = False
        cmdConvertVoc.Enabled = True
        cmdConvertData.Enabled = True
        cmdCancelConvertData.Visible = False

        If mblnCancelConvertData Then
            MsgBoxWithProgramTitle(Ty("Die Übertragung der Daten wurde abgebrochen.§08806§"), MsgBoxStyle.OkOnly)
        Else
            MsgBoxWithProgramTitle(Ty("Übertragung der Daten beendet.§00305§"), MsgBoxStyle.OkOnly)
        End If
        cmdCancel.Enabled = True
    End Sub

    ''' <summary>
    ''' Converts each checked list item in order. An empty list, or nothing checked, gives a message
    ''' and returns before any access check. Each processed item is unchecked whatever the outcome,
    ''' so after a cancel the remaining items are still checked for a later run. The first option
    ''' writes to the common location and the other to the personal one as private. A summary
    ''' appears only when at least one file succeeded, with a cancel note added when the run was
    ''' stopped.
    ''' </summary>
    Private Sub cmdConvertVoc_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdConvertVoc.Click
        Dim intI As Integer, intConverted As Integer, intVocCount As Integer
        Dim strVFile, strMsg As String
        Dim eintErr As genuVFOpenError

        If lstVoc.Items.Count = 0 Then
            strMsg = Ty("In dem von Ihnen eingestellten Verzeichnis konnten keine V+dateien gefunden werden!§00306§")
            MsgBoxWithProgramTitle(strMsg)
            Exit Sub
        End If

        intVocCount = LstCheckedCount(lstVoc)
        If intVocCount <= 0 Then
            MsgBoxWithProgramTitle(Ty("Bitte markieren Sie die V+dateien, die Sie übertragen möchten!§00307§"))
            Exit Sub
        End If

        If gAccess.Convert_Allow(genuVersion.V1, True) = False Then Exit Sub

        mblnCancelConvertVoc = False
        cmdCancelConvertVoc.Text = Ty("&Abbrechen§00309§")
        cmdCancelConvertVoc.Visible = True
        cmdConvertVoc.Enabled = False
        cmdConvertData.Enabled = False
        cmdCancel.Enabled = False

        lblStatusVoc.Text = ""
        lblStatusVoc.Visible = True
        intConverted = 0
        Refresh()

        If lstVoc.Items.Count > 0 Then
            For intI = 0 To lstVoc.Items.Count - 1
                If lstVoc.GetItemChecked(intI) Then
                    ' The file name without its version 1 suffix is used both as the source name
                    ' and as the proposed new name.
                    strVFile = NoSuffix(ObjStr(lstVoc.Items(intI)), gstrSUFFIX_VT(genuVersion.V1))
                    lblStatusVoc.Text = strVFile
                    mProgress.Value = 0
                    picStatus.Visible = True

                    If BlnOfOpt(optPrivate(0)) Then
                        eintErr = ConvertVoc(mstrConvertPath, strVFile, clsFile.menuLocation.Common, gUser, strVFile, False)
                    Else
                        eintErr = ConvertVoc(mstrConvertPath, strVFile, clsFile.menuLocation.Personal, gUser, strVFile, True)
                    End If

                    lstVoc.SetItemChecked(intI, False)
                    If eintErr = genuVFOpenError.None Then
                        intConverted = intConverted + 1
                    End If

                    ' DoEvents lets a click on the cancel button run between files. The same flag
                    ' is also set by ConvertVoc when an overwrite prompt is cancelled.
                    Call DoEvents(genuDoEventsReason.LongLoopGetCancel)
                    If mblnCancelConvertVoc Then Exit For
                End If
            Next intI
        End If
        lblStatusVoc.Visible = False
        picStatus.Visible = False
        cmdCancelConvertVoc.Visible = False
        cmdConvertVoc.Enabled = True
        cmdConvertData.Enabled = True
        cmdCancel.Enabled = True

        If intConverted > 0 Then
            If intConverted = 1 Then
                strMsg = Ty("1 V+datei wurde erfolgreich übertragen.§00310§")
            Else
                strMsg = Tx(Ty("~1 V+dateien wurden erfolgreich übertragen.§00311§"), CultStr(intConverted, True))
            End If
            If mblnCancelConvertVoc Then
                strMsg = strMsg & vbCrLf & vbCrLf & Ty("Die Übertragung der V+dateien wurde abgebrochen.§08807§")
            End If

            MsgBoxNormal(strMsg, , Ty("V+dateien aus Version 1 importieren§00312§"))
        End If
    End Sub

    Private Sub Form_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
        BTFActivated(Me, genuForm.ConvertVT1)
    End Sub

    ''' <summary>
    ''' After showing, the help topic is set with version 1 as the source.
    ''' </summary>
    Private Sub Form_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Shown
        Call BTFShown(Me, genuForm.ConvertVT1)
        MousePointerDefault()
        Call gHelp.SetTopic(Me, gUser, gWinOpt, Nothing, meintVSource, clsSystems.menuType.Learn)
    End Sub

    ''' <summary>
    ''' Escape acts like the close button, but only while that button is enabled, so it does nothing
    ''' during a running conversion.
    ''' </summary>
    Private Sub Form_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Dim KeyAscii As Short = CShort(AscW(eventArgs.KeyChar))
        If KeyAscii = System.Windows.Forms.Keys.Escape Then
            If cmdCancel.Enabled Then
                cmdCancel_Click(Nothing, Nothing)
                eventArgs.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Converts one version 1 vocabulary file into a new file of the current format. It reads the
    ''' whole old file sequentially (header, marker definitions, styles, entries, chapters, chapter
    ''' view strings), rewriting each entry's text through NewShortcuts. It then picks a target
    ''' folder and name, asks about overwriting, and builds the file through clsAct with chapter and
    ''' attribute tables and one row per entry. Stars and marks can be carried over as training
    ''' results and filter flags before the file is saved and the user's counters updated.
    ''' </summary>
    Private Function ConvertVoc(ByVal vstrPath As String, ByVal vstrFile As String, ByVal veintNewLocation As clsFile.menuLocation, ByVal vUser As clsUser, ByVal vstrNewFile As String, ByVal vblnIsPrivate As Boolean) As genuVFOpenError
        Dim intSNVoc As Integer, intSNChap As Integer, intSFile As Integer
        Dim shoSVersion As Short, shoSForDemo As Short, shoMCheck As Short
        Dim shoSTotalVocCount As Short, shoSDum1 As Short, shoSDum2 As Short, shoSAttr As Short
        Dim strSComment As String = "", strSMediaSndPath As String = "", strSMediaOtherPath As String = ""
        Dim strSMediaPicPath As String = "", strSMediaFilmPath As String = ""
        Dim strSLanguage1 As String = "", strSLanguage2 As String = ""
        Dim strSSC As String = "", strSSC2 As String = ""
        Dim strChapLevel As String = "", strChapOpen As String = "", strChapSelect As String = "", strChapVisib As String = ""
        Dim strWord As String = "", strMean As String = "", strWordMed As String = "", strMeanMed As String = ""
        Dim strDum As String, strNewTitle As String = ""
        Dim strNewPath As String, strNewFile As String = ""
        Dim strDefFont As String = ChrW(&H81)

        Dim fontNames(1) As String, defFontNames(1) As String
        Dim shoSSC(2) As Short, intSSC(2) As Integer

        Dim intVoc As Integer, intChap As Integer, intVocCount As Integer
        Dim intA As Integer, intNum As Integer, intHash As Integer
        Dim shoArr As Short, shoJ As Short, i As Integer

        Dim blnWrdWi As Boolean, blnPhrWi As Boolean, blnTRes As Boolean
        Dim eintDirec As frmUnit.menuDirecSel, eintMsg As MsgBoxResult

        Dim dtmCreated As DateTime, dtmNow As DateTime, dtmThisDay As DateTime
        Dim langVoc As clsLanguage, langChap1 As clsLanguage, langChap2 As clsLanguage
        Dim stySVT1 As clsStys
        Dim vConvVT1Voc() As clsConvertVT1Voc, vConvVT1Chap() As clsConvertVT1Chap
        Dim objConvVT1Voc As clsConvertVT1Voc
        Dim dRow As DataRow = Nothing
        Dim strDLang As String
        Dim curMedias As clsMediaSources

        Dim act As clsAct = Nothing
        Dim VF As clsVF = Nothing
        Dim VFUserOpt As clsVFUserOpt = Nothing

        Dim Ts As clsTrainCont

        defFontNames(0) = "Arial"
        defFontNames(1) = "Arial"

        Ts = New clsTrainCont()
        Try
            dtmNow = Now
            dtmCreated = IIfDtm(True, dtmNow.Date, Now)
            AddDirSep(vstrPath)

            Ts.Reset()

            ' The old file is read with Input, so every read below must follow the old file's
            ' field order exactly.
            intSFile = FreeFile()
            FileOpen(intSFile, PathAndFile(vstrPath, WithSuffix(vstrFile, gstrSUFFIX_VT(genuVersion.V1))), OpenMode.Input, OpenAccess.Default, OpenShare.LockWrite)

            Input(intSFile, strSComment)
            Input(intSFile, intSNVoc)
            Input(intSFile, intSNChap)
            Input(intSFile, shoSVersion)

            ' Files whose stored version is below 35 are rejected with a message asking to resave
            ' them in version 1 first.
            If shoSVersion < 35 Then
                FileClose(intSFile)
                strDum = Tx(Ty("Die V+datei ~1 ist mit einer alten Version des Programms erstellt worden.§00316§"), WithSuffix(vstrFile, gstrSUFFIX_VT(genuVersion.V1))) & " "
                strDum = strDum & Ty("Bevor Sie sie in die neue Version importieren können, müssen Sie sie aktualisieren, indem Sie sie mit Version 1 des+V+trainers laden und abspeichern.§00317§")
                MsgBoxWithProgramTitle(strDum)
                Return genuVFOpenError.Other
            End If

            Input(intSFile, shoSForDemo)
            Input(intSFile, strSMediaSndPath)
            Input(intSFile, strSMediaOtherPath)
            Input(intSFile, strSMediaPicPath)
            Input(intSFile, strSMediaFilmPath)
            Input(intSFile, strSLanguage1)
            Input(intSFile, strSLanguage2)
            Input(intSFile, shoMCheck)

            eintDirec = shoMCheck

            Input(intSFile, shoSTotalVocCount)
            Input(intSFile, strSSC)
            Input(intSFile, strSSC2)
            Input(intSFile, shoSDum1)
            Input(intSFile, shoSDum2)
            Input(intSFile, shoSAttr)

            ' Defaults before the marker definitions are read: character sets 0, sentence marker
            ' '#', font marker strDefFont, apostrophe marker '°', and Arial for both fonts.
            For shoArr = 0 To 2
                intSSC(shoArr) = 1
                shoSSC(shoArr) = 0
            Next shoArr

            mstrScSent = "#"
            mstrScFont = strDefFont

            mstrApostr = "°"
            fontNames(0) = defFontNames(0)
            fontNames(1) = defFontNames(1)

            ' A special-character string may end in ChrW(1) followed by one character. That
            ' character's SecureAscO value, clamped to 0..255 with 255 read as 0, becomes the main
            ' character set of side 1 (copied to index 0), and both characters are cut off. The
            ' second string does the same for side 2.
            If Len(strSSC) > 1 Then
                If StrContainsAt(strSSC, Len(strSSC) - 1, ChrW(1)) Then
                    shoSSC(1) = MinMaxSho(CShort(SecureAscO(VB.Right(strSSC, 1))), 0, 255)
                    If shoSSC(1) = 255 Then shoSSC(1) = 0
                    strSSC = VB.Left(strSSC, Len(strSSC) - 2)
                    shoSSC(0) = shoSSC(1)
                End If
            End If
            If Len(strSSC2) > 1 Then
                If StrContainsAt(strSSC2, Len(strSSC2) - 1, ChrW(1)) Then
                    shoSSC(2) = MinMaxSho(CShort(SecureAscO(VB.Right(strSSC2, 1))), 0, 255)
                    If shoSSC(2) = 255 Then shoSSC(2) = 0
                    strSSC2 = VB.Left(strSSC2, Len(strSSC2) - 2)
                End If
            End If

            ' The part after the last ChrW(2) holds the marker definitions: sentence marker, font
            ' marker, then up to two font names each ended by ChrW(3), and the rest is the
            ' apostrophe marker. Example: 'S' & 'F' & 'Times' & ChrW(3) & 'Arial' & ChrW(3) & '°'
            ' gives sentence 'S', font 'F', fonts Times and Arial, apostrophe '°'. Empty parts
            ' fall back to the defaults, except the apostrophe marker.
            If Len(strSSC) > 0 Then
                intA = InStrRev(strSSC, ChrW(2))
                If intA > 0 Then
                    strDum = Mid(strSSC, intA + 1)
                    strSSC = VB.Left(strSSC, intA - 1)

                    mstrScSent = Mid(strDum, 1, 1)
                    mstrScFont = Mid(strDum, 2, 1)
                    strDum = Mid(strDum, 3)

                    intA = InStr(strDum, ChrW(3))
                    If intA > 0 Then
                        fontNames(0) = VB.Left(strDum, intA - 1)
                        strDum = Mid(strDum, intA + 1)

                        intA = InStr(strDum, ChrW(3))
                        If intA > 0 Then
                            fontNames(1) = VB.Left(strDum, intA - 1)
                            strDum = Mid(strDum, intA + 1)
                        End If
                    End If

                    mstrApostr = strDum
                End If

                If mstrScSent = "" Then
                    mstrScSent = "#"
                End If
                If mstrScFont = "" Then
                    mstrScFont = strDefFont
                End If
                If fontNames(0) = "" Then
                    fontNames(0) = defFontNames(0)
                End If
                If fontNames(1) = "" Then
                    fontNames(1) = defFontNames(1)
                End If
            End If

            ' Every in-text marker becomes three characters: the font marker, a symbol, the font
            ' marker again. With font marker F, F+F marks a sentence, F!F info, F*F media, and F(F
            ' and F)F a gap. NewShortcuts reads any other F?F sequence as style ?.
            mstrScSent = mstrScFont & "+" & mstrScFont
            mstrScInfo = mstrScFont & "!" & mstrScFont
            mstrScMed = mstrScFont & "*" & mstrScFont
            mstrScBrack1 = mstrScFont & "(" & mstrScFont
            mstrScBrack2 = mstrScFont & ")" & mstrScFont

            ' Without stored special characters, each side takes the defaults gLangInfos gives for
            ' its language name.
            If strSSC = "" Then
                strSSC = gLangInfos.SpecialChar(strSLanguage1)
            End If
            If strSSC2 = "" Then
                strSSC2 = gLangInfos.SpecialChar(strSLanguage2)
            End If

            stySVT1 = New clsStys()
            ' The style block follows in the same stream, so it is loaded here, before the
            ' entries.
            stySVT1.LoadVT1(intSFile)

            ' For each font name, the index of the first style whose lowercased name equals it is
            ' stored in intSSC; with no match the value stays 1.
            For shoArr = 0 To 1
                If fontNames(shoArr) <> "" Then
                    With stySVT1
                        For i = 0 To .mintStyAdd1
                            If LCase(.mSty(i).mstrName) = fontNames(shoArr) Then
                                intSSC(shoArr + 1) = i
                                Exit For
                            End If
                        Next i
                    End With
                End If
            Next shoArr

            blnWrdWi = False
            blnPhrWi = False

            ' Both arrays are used from index 1, with one slot per stored entry or chapter.
            vConvVT1Voc = New clsConvertVT1Voc(intSNVoc) {}
            vConvVT1Chap = New clsConvertVT1Chap(intSNChap) {}

            mProgress.Value = 0

            For intVoc = 1 To intSNVoc Step 1
                ' Reading fills the first 40 percent of the progress bar and writing rows fills
                ' the remaining 60; for example, entry 50 of 200 shows 10 here.
                mProgress.Value = MinMaxDbl(intVoc / intSNVoc * 40, 0, 40)
                Input(intSFile, strWord)
                Input(intSFile, strMean)

                ' Every character ChrO(128) in the word and meaning texts is replaced by a double
                ' quote.
                intA = 0
                Do
                    intA = InStr(strWord, ChrO(128))
                    If intA > 0 Then
                        Mid(strWord, intA, 1) = Chr(34)
                    End If
                Loop While intA <> 0
                Do
                    intA = InStr(strMean, ChrO(128))
                    If intA > 0 Then
                        Mid(strMean, intA, 1) = Chr(34)
                    End If
                Loop While intA <> 0

                ' clsConvertVT1Voc reads the per-entry record that follows the two texts from the
                ' same stream. Its word and meaning fields first hold the '$'-separated media
                ' lists, and are replaced below by the converted texts.
                objConvVT1Voc = New clsConvertVT1Voc(intSFile)
                strWordMed = objConvVT1Voc.mstrWord
                strMeanMed = objConvVT1Voc.mstrMean

                ' An entry counts as having a first media part when its media string is non-empty
                ' and does not start with '$' (InStr finds '$' after position 1). If no entry on
                ' either side has one, position 5 of the train types is cleared further down.
                If blnWrdWi = False Then
                    If InStr(strWordMed & "$$", "$") > 1 Then blnWrdWi = True
                End If
                If blnPhrWi = False Then
                    If InStr(strMeanMed & "$$", "$") > 1 Then blnPhrWi = True
                End If

                strWord = NewShortcuts(strWord, strWordMed, shoSSC(1))
                strMean = NewShortcuts(strMean, strMeanMed, shoSSC(2))

                objConvVT1Voc.mstrWord = strWord
                objConvVT1Voc.mstrMean = strMean
                vConvVT1Voc(intVoc) = objConvVT1Voc
                Ts.Calc(strWord, strMean)
            Next intVoc
            mProgress.Value = 40

            ' The chapter records and the four chapter view strings come after all entries; only
            ' then is the old file closed.
            For intChap = 1 To intSNChap Step 1
                vConvVT1Chap(intChap) = New clsConvertVT1Chap(intSFile)
            Next intChap
            Input(intSFile, strChapLevel)
            Input(intSFile, strChapOpen)
            Input(intSFile, strChapSelect)
            Input(intSFile, strChapVisib)

            FileClose(intSFile)

            ' The last chapter record's upper bound is set to the entry count.
            vConvVT1Chap(intSNChap).mshoVMax = CShort(intSNVoc)

            ' try to find a language file containing this file's caption
            langVoc = Nothing
            ' mVT1Files may supply a language folder and file name for a known file; otherwise the
            ' folder is chosen from the two stored language names.
            mVT1Files.GetFolderFile(vstrFile, strSLanguage1, strSLanguage2, intSNVoc, intSNChap, langVoc, vstrNewFile, gLangInfos)

            ' strDLang is the German name of the interface language, or 'Deutsch' when none is
            ' known. Side 1 names the folder if it does not contain strDLang or if side 2 contains
            ' it too; otherwise side 2 does. Example: sides 'Deutsch' and 'Englisch' with strDLang
            ' 'Deutsch' choose 'Englisch'.
            If langVoc Is Nothing Then
                strDLang = ""

                If Not gUserInterface.CurISOLang Is Nothing Then
                    strDLang = gLangInfos.FirstName(gUserInterface.CurISOLang, clsLangInfo.menuDisplayLang.German, False)
                End If
                If String.IsNullOrEmpty(strDLang) Then
                    strDLang = "Deutsch"
                End If

                If InStr(LCase(strSLanguage1), LCase(strDLang)) = 0 Or InStr(LCase(strSLanguage2), LCase(strDLang)) > 0 Then
                    langVoc = New clsLanguage(strSLanguage1, gLangInfos)
                Else
                    langVoc = New clsLanguage(strSLanguage2, gLangInfos)
                End If
            End If

            ' The caption is passed through FileNameOfStr with a limit of 32 and then used as the
            ' subfolder name; an empty caption leaves the file in the vocabulary root.
            langVoc = New clsLanguage(FileNameOfStr(langVoc.Caption, False, 32, True), langVoc.ISOLang)

            strNewPath = gInstallInfo.Path(veintNewLocation, clsFile.menuFolder.Voc, vUser)
            If Not String.IsNullOrEmpty(langVoc.Caption) Then
                strNewPath = PathAndPath(strNewPath, langVoc.Caption)
            End If
            AddDirSep(strNewPath)
            CreateDirTree(strNewPath, False)
            strNewFile = PathAndFile(strNewPath, WithSuffixVTCur(vstrNewFile))

            ' When the target exists, Yes deletes it, and a failed delete turns the answer into No
            ' with an explanation in front. No searches for the first free name with suffix _2, _3
            ' and so on and asks to use it. Anything but Yes there, or Cancel in the first prompt,
            ' sets the vocabulary cancel flag and returns Other, which stops the whole run.
            If FileExists(strNewFile) Then
                eintMsg = MsgBoxNormal(Tx(Ty("Die V+datei ~1 existiert bereits. Soll sie überschrieben werden?§00320§"), WithSuffixVTCur(vstrNewFile)), MsgBoxStyle.YesNoCancel Or MsgBoxStyle.DefaultButton2, Ty("V+datei überschreiben?§00321§"))
                strDum = ""
                If eintMsg = MsgBoxResult.Yes AndAlso SecureKill(strNewFile) < 0 Then
                    strDum = Tx(Ty("Die V+datei ~1 kann nicht gelöscht werden.§00322§"), strNewFile) & " "
                    strDum = strDum & Ty("Sie ist bereits von einer anderen Anwendung oder einem anderen Anwender geöffnet, ist schreibgeschützt oder befindet sich in einem Verzeichnis, auf das Sie keinen Schreibzugriff haben.§00323§") & vbCrLf & vbCrLf
                    eintMsg = MsgBoxResult.No
                End If

                If eintMsg = MsgBoxResult.No Then
                    intNum = 1
                    Do
                        intNum = intNum + 1
                        strNewTitle = NoSuffixVTCur(vstrNewFile) & "_" & DataStr(intNum)
                    Loop While FileExists(strNewPath, WithSuffixVTCur(strNewTitle))

                    strDum = strDum & Tx(Ty("Möchten Sie die V+datei unter dem Namen '~1' speichern?§00324§"), strNewTitle)

                    If MsgBoxNormal(strDum, MsgBoxStyle.YesNoCancel, Ty("V+datei umbenennen?§00325§")) <> MsgBoxResult.Yes Then eintMsg = MsgBoxResult.Cancel
                    vstrNewFile = strNewTitle
                End If
                If eintMsg = MsgBoxResult.Cancel Then
                    mblnCancelConvertVoc = True
                    Return genuVFOpenError.Other
                End If
            End If

            ' The path is rebuilt because the file name may have changed above.
            strNewFile = PathAndFile(strNewPath, WithSuffixVTCur(vstrNewFile))

            langChap1 = New clsLanguage(strSLanguage1, gLangInfos)
            langChap2 = New clsLanguage(strSLanguage2, gLangInfos)

            ' clsAct supplies the new file object and its user options. The old file's styles
            ' become the common styles, and the file has no user styles.
            act = New clsAct(gUser, veintNewLocation, strNewFile, langVoc, Nothing, WithSuffixVTCur(vstrNewFile), langChap1, langChap2, False, "", False)
            VF = act.mVF
            VFUserOpt = act.mOpt
            VF.StysCommon.CopyFrom(stySVT1)
            VF.StysUser = Nothing

            ' Without write access the conversion aborts through the exception handler, which
            ' reports both file paths.
            Select Case VF.SetWriteAccess(veintNewLocation, strNewFile, False)
                Case genuVFOpenError.None
                Case genuVFOpenError.NoWrite
                    VF.Clear()
                    Throw New ApplicationException()
                Case Else
                    Throw New ApplicationException()
            End Select

            ' A fixed version note, in its translated form, is removed from the comment.
            strSComment = SReplace(strSComment, vbCrLf & Ty("HINWEIS: Diese V+einträge können nur mit der Version 1.1 des+V+trainers oder einer höheren Version richtig angezeigt werden.§00326§") & " " & Tx(Ty("Ein aktuelles, kostenloses Update steht auf ~1 zum Download bereit.§00327§"), clsURL.UpdatePage(genuVersion.V1)), "")

            With VF
                ' On both sides, all five media types use the side's language collection and
                ' meintHAPILang is set to None.
                For shoArr = 1 To 2
                    For shoJ = 0 To 4
                        .UseMediaColls(CType(shoJ, genuMT), shoArr) = .Lang(shoArr).ISOLang
                    Next shoJ
                    .meintHAPILang(shoArr) = clsHAPI.menuLang.None
                Next shoArr

                .Folder = langVoc
                .mstrComment = strSComment
                .mintNVoc = intSNVoc
                .mintFileVersion = 40050
                .mblnForDemo = BlnOfShoVT1(shoSForDemo)
                .meintAuthorType = gAccess.NewVFAuthorType

                ' Each side gets its own sources object, but both use the three old folders for
                ' sound, pictures and films.
                For shoArr = 1 To 2
                    .mMediaSources(shoArr) = New clsMediaSources()
                    curMedias = .mMediaSources(shoArr)
                    curMedias.Item(genuMT.Aud).AddSource(clsMediaTypeSource.menuType.Folder, False, strSMediaSndPath, True)
                    curMedias.Item(genuMT.Pic).AddSource(clsMediaTypeSource.menuType.Folder, False, strSMediaPicPath, True)
                    curMedias.Item(genuMT.Vid).AddSource(clsMediaTypeSource.menuType.Folder, False, strSMediaFilmPath, True)
                    curMedias = Nothing
                Next shoArr

                .meintDirection = eintDirec
                .mstrSpecialChar(1) = strSSC
                .mstrSpecialChar(2) = strSSC2

                ' Default styles are reset, and the main character sets read from the
                ' special-character strings are stored for indexes 0 to 2.
                For shoArr = 0 To 2
                    .mintDefStyWrd(shoArr) = 0
                    .mintDefStyPhr(shoArr) = 0
                    .mintDefStyAddInf(shoArr) = 0
                    .mshoMainCS(shoArr) = shoSSC(shoArr)
                    .mblnImeSupport(shoArr) = False
                    .mblnAlignMirror(shoArr) = False
                Next shoArr

                .mblnEnterAuthor = False
                .meintFilterSort = clsVF.menuFilterSort.ByVocID

                ' Train types is a 20-character flag string: ten '1' followed by ten '0'.
                strDum = New String("1"c, 10) & New String("0"c, 10)

                If blnWrdWi = False And blnPhrWi = False Then
                    Mid(strDum, 5, 1) = "0"
                End If
                .mstrTrainTypes = strDum

                ' Ts has accumulated values over every entry's converted texts while reading.
                .mstrTrainCont = Ts.ToStringV()

                ' create 'Kapitel' table
                .NewTable(mstrTABLE_KAPITEL, genuFT.SelRef, clsVF.menuCatVis.Show, clsVF.menuCatVis.Show, False, Nothing)

                ' The attribute table is created once, as soon as any entry has a non-empty
                ' attribute.
                For intVocCount = 1 To intSNVoc
                    If Len(vConvVT1Voc(intVocCount).mstrAttr) > 0 Then
                        .NewTable(mstrTABLE_ATTRIBUT, genuFT.SelAttr, clsVF.menuCatVis.MayShow, clsVF.menuCatVis.Show, False, Nothing)
                        Exit For
                    End If
                Next intVocCount

                ' Chapter rows are written for chapters 1 to intSNChap - 1. Each is named by up to
                ' 255 characters of its stored name, or by a single space when the name is empty.
                For intChap = 1 To intSNChap - 1 Step 1
                    dRow = .mdset.Tables(mstrTABLE_KAPITEL).NewRow

                    If vConvVT1Chap(intChap).mstrName <> "" Then
                        dRow(mstrTABLE_KAPITEL) = VB.Left(vConvVT1Chap(intChap).mstrName, 255)
                    Else
                        dRow(mstrTABLE_KAPITEL) = " "
                    End If
                    .IDEnsure(dRow, mstrTABLE_KAPITEL)
                    .mdset.Tables(mstrTABLE_KAPITEL).Rows.Add(dRow)
                Next intChap
                dRow = Nothing

                blnTRes = False

                dtmThisDay = Now()
                ' With chkResults checked, results are carried over only if some entry has a star
                ' or a mark; the file's user options are loaded or created in either case.
                If BlnOfChk(chkResults) Then
                    For intVocCount = 1 To intSNVoc - 1 Step 1
                        If vConvVT1Voc(intVocCount).mshoStar <> 0 Or vConvVT1Voc(intVocCount).mshoMark <> 0 Then
                            blnTRes = True
                            Exit For
                        End If
                    Next intVocCount

                    act.LoadOrCreateVFOpt(gWinOpt)
                End If

                ' Entries 1 to intSNVoc - 1 become rows. Each row gets dtmCreated as creation and
                ' change date, its chapter reference and, when the header's attribute value is
                ' positive, its attribute. The hash is taken after the row has been added.
                For intVocCount = 1 To intSNVoc - 1 Step 1
                    With vConvVT1Voc(intVocCount)
                        mProgress.Value = 40 + Int(MinMaxDbl(intVocCount / intSNVoc * 60, 0, 60))
                        dRow = VF.mdtabVoc.NewRow()
                        VF.VEntrySetBoth(dRow, .mstrWord, .mstrMean)
                        dRow(clsVF.IDRefColumn(mstrTABLE_KAPITEL)) = .mshoChap
                        dRow("DateCreated") = dtmCreated
                        dRow("DateChanged") = dtmCreated
                        If shoSAttr > 0 Then
                            dRow(mstrTABLE_ATTRIBUT) = .mstrAttr
                        End If
                        VF.IDEnsure(dRow, "Voc")
                        VF.mdtabVoc.Rows.Add(dRow)
                        If blnTRes Then
                            intHash = clsVF.Hash(dRow)
                            ' A starred entry with no existing result gets one: value 80, one
                            ' unit, the weight from gWinOpt.mshoEvalWeight(3), and today as first
                            ' and last learned date. An existing result is left alone. Marked
                            ' entries are flagged in the filter.
                            If .mshoStar <> 0 AndAlso gUser.mTrainResults.HasItemOfHash(intHash) = False Then
                                With gUser.mTrainResults.ItemOfHash(intHash, True)
                                    .Value = 80
                                    .Units = 1
                                    .WeightAvg = CByte(gWinOpt.mshoEvalWeight(3))
                                    .LastLearned = IIfDtm(True, dtmThisDay.Date, dtmThisDay)
                                    .FirstLearned = IIfDtm(True, dtmThisDay.Date, dtmThisDay)
                                End With
                            End If
                            act.mFilterSorts.ItemOfVocID(clsVF.VocID(dRow), True).Filter = .mshoMark <> 0
                        End If
                    End With
                Next intVocCount
                dRow = Nothing

                .IndexDateTimeSet()
                ' The entry count is stored as intSNVoc - 1, matching the rows written, before the
                ' counts and the maximum ID are recalculated.
                .mintNVoc = intSNVoc - 1
                .CalcNVoc()
                .CalcVocIDMax()

                ' The chapter view strings are kept only when results were carried over, and the
                ' options are saved before the file itself.
                If blnTRes Then
                    VFUserOpt.mstrChapLevel = strChapLevel
                    VFUserOpt.mstrChapOpen = strChapOpen
                    VFUserOpt.mstrChapSelect = strChapSelect
                    VFUserOpt.mstrChapVisib = strChapVisib
                    Call act.SaveVFOpt(True, True)
                End If

                act.SaveVF(False)

                gfrmFrame.InvalidateFileList()

                .Clear()
            End With

            ' After success, gUser.LoadLastAdd receives the location, folder and new name, and the
            ' user's conversion counters grow by one file and intSNVoc entries.
            gUser.LoadLastAdd(veintNewLocation, langVoc.Caption, vstrNewFile)

            act.Dispose()
            gUser.mintConvertFiles = gUser.mintConvertFiles + 1
            gUser.mintConvertVocs = gUser.mintConvertVocs + intSNVoc
            Return genuVFOpenError.None
        Catch ex As System.Exception
            FileClose(intSFile)
            dRow = Nothing
            If VF IsNot Nothing Then VF.Clear()
            If act IsNot Nothing Then act.Dispose()

            Call ErrorMsg(genuErrorLevel.Medium, ex, Tx(Ty("~1 oder ~2§00328§"), PathAndFile(vstrPath, WithSuffix(vstrFile, gstrSUFFIX_VT(genuVersion.V1))), strNewFile), "")
            Return genuVFOpenError.Other
        End Try
    End Function

    ''' <summary>
    ''' Loads the current learn systems, then merges the version 1 file according to the two check
    ''' boxes. When the merge reports failure, the current systems are reloaded so a partial merge
    ''' is not saved. The result is saved to the personal location.
    ''' </summary>
    Private Sub ConvertLearn(ByVal vstrPathFile As String)
        Call gLearnSystems.Load(gInstallInfo, True, gUser)
        If gLearnSystems.LoadVT1(vstrPathFile, BlnOfChk(chkLearnGiven), BlnOfChk(chkLearnOwn)) = False Then
            Call gLearnSystems.Load(gInstallInfo, True, gUser)
        End If
        Call gLearnSystems.Save(gInstallInfo, clsFile.menuLocation.Personal, gUser)
    End Sub

    ''' <summary>
    ''' Finds the current user's record in the version 1 user file and imports it. The file starts
    ''' with a saved version (below 30 is rejected) and a user count. Each user then has a number,
    ''' shortcut and password, followed by the data ConvertUserInput or ConvertUserSkip consumes.
    ''' Shortcuts are compared case-insensitively; a match is marked converted and saved with its
    ''' options, which are then reloaded. A message follows when no shortcut matched, and errors
    ''' close the file and report its path.
    ''' </summary>
    Private Sub ConvertUser(ByVal vstrOldPath As String)
        Dim intL As Integer, blnUserKnown As Boolean, intS As Integer, intHelp As Integer, intSavedVersion As Integer
        Dim intUsers As Integer, strShortcut As String, strpwd As String
        Dim strDum As String : strShortcut = "" : strpwd = ""

        Try
            intS = FreeFile()
            FileOpen(intS, PathAndFile(vstrOldPath, clsFile.FileName(genuVersion.V1, clsFile.menuType.User)), OpenMode.Input, OpenAccess.Default, OpenShare.LockWrite)
            Input(intS, intSavedVersion)
            Input(intS, intUsers)

            If intSavedVersion < 30 Then
                strDum = Tx(Ty("Die Datei ~1 wurde von einer zu alten Programmversion erstellt und kann nicht geladen werden.§00329§"), vstrOldPath & clsFile.FileName(genuVersion.V1, clsFile.menuType.User))
                MsgBoxWithProgramTitle(strDum)
                FileClose(intS)

                Exit Sub
            End If

            blnUserKnown = False
            If intUsers > 0 Then
                For intL = 1 To intUsers
                    Input(intS, intHelp)
                    Input(intS, strShortcut)
                    Input(intS, strpwd)
                    If LCase(strShortcut) = LCase(gUser.Shortcut) Then
                        blnUserKnown = True
                        Call ConvertUserInput(intS)
                        gUser.mblnConvertedV1 = True
                        Call SaveUser(gUser)
                        Call gOptionsOpt.Save(gInstallInfo, clsFile.menuLocation.Personal, gUser)
                        Call gOptionsOpt.Load(gInstallInfo, gUser, gColors)
                    Else
                        Call ConvertUserSkip(intS)
                    End If
                Next intL
            End If

            FileClose(intS)
            If blnUserKnown = False Then
                strDum = Tx(Ty("Ein Anwender mit dem Kürzel '~1' konnte in Version 1 nicht gefunden werden! Es konnten keine Anwenderdaten übertragen werden.§00330§"), gUser.Shortcut)
                MsgBoxWithProgramTitle(strDum)
            End If
        Catch ex As Exception
            FileClose(intS)
            Call ErrorMsg(genuErrorLevel.High, ex, PathAndFile(vstrOldPath, clsFile.FileName(genuVersion.V1, clsFile.menuType.User)), "")

            intUsers = 0
        End Try
    End Sub

    ''' <summary>
    ''' Converts one side of an entry from version 1 markup to the current format and returns it
    ''' wrapped in [ent] ... [/ent]. The media string vstrMMed is first turned into numbered media
    ''' groups. The text is then scanned for three-character font-marker sequences, each replaced by
    ''' tags; sentence markers can split the text into pieces. Each piece goes to
    ''' NewShortcutsEnterText with the next media group, and the shared flags decide the closing
    ''' section tag.
    ''' </summary>
    Private Function NewShortcuts(ByVal vstrText As String, ByVal vstrMMed As String, ByVal vshoMainCS As Short) As String
        Dim blnI As Boolean, blnSepSplit As Boolean
        Dim blnHelpText As Boolean, blnAdd As Boolean, blnLinSplit As Boolean

        Dim shoA As Short, intB As Integer
        Dim shoMWritten As Short, intMCount As Integer

        Dim strTagWord As String

        Dim strPadd As String, strISum As String = "", strHelpText As String, strMMed As String
        Dim strScFont As String, strCSFrame As String

        ' A non-zero character set adds mstrSfCS plus the set number to every style tag built
        ' here.
        If vshoMainCS = 0 Then
            strCSFrame = ""
        Else
            strCSFrame = mstrSfCS & DataStr(vshoMainCS)
        End If

        ' Splits the media string at '$' into at most three parts: sound, picture and video lists.
        For shoA = 0 To 2
            If vstrMMed <> "" Then
                intB = InStr(vstrMMed, "$")
                If intB = 0 Then intB = Len(vstrMMed) + 1
                mstrConvMed(shoA) = VB.Left(vstrMMed, intB - 1)
                vstrMMed = Mid(vstrMMed, intB + 1)
            Else
                mstrConvMed(shoA) = ""
            End If
        Next shoA

        shoMWritten = 0
        ' Each round takes the next line from every non-empty part and joins them into one group,
        ' adding .wav, .wmf or .avi by part, wrapped in the per-type open and close markers.
        ' Rounds continue while any part still has text, so group n holds the nth line of each
        ' list. Example: parts 'a' & vbNewLine & 'b', '' and 'c' give group 1 = a.wav and c.avi,
        ' group 2 = b.wav. An empty line still uses a group number but adds no file.
        Do

            blnI = False : strMMed = ""
            For shoA = 0 To 2
                strPadd = mstrConvMed(shoA)

                If strPadd <> "" Then
                    blnI = True
                    intB = InStr(strPadd, vbNewLine)
                    If intB = 0 Then
                        intB = Len(strPadd) + 1
                    End If
                    mstrConvMed(shoA) = Mid(strPadd, intB + Len(vbNewLine))

                    If intB > 1 Then
                        strMMed = strMMed & gstrSfMed(shoA)
                        Select Case shoA
                            Case 0 : strMMed = strMMed & VB.Left(strPadd, intB - 1) & ".wav"
                            Case 1 : strMMed = strMMed & VB.Left(strPadd, intB - 1) & ".wmf"
                            Case 2 : strMMed = strMMed & VB.Left(strPadd, intB - 1) & ".avi"
                        End Select
                        strMMed = strMMed & gstrSfMedE(shoA)
                    End If
                End If
            Next shoA
            If blnI = True Then
                shoMWritten = shoMWritten + 1

                ' The buffer grows to five slots beyond the needed index and keeps its contents.
                If shoMWritten > mintMNewMed Then
                    mintMNewMed = shoMWritten + 5
                    ReDim Preserve mstrNewMed(mintMNewMed)
                End If

                mstrNewMed(shoMWritten) = strMMed
            End If
        Loop While blnI

        ' Non-empty groups are wrapped in [med] ... [/med]; empty ones stay empty and so insert
        ' nothing.
        intMCount = shoMWritten
        For intB = 1 To intMCount
            If mstrNewMed(intB) <> "" Then
                mstrNewMed(intB) = "[med]" & mstrNewMed(intB) & "[/med]"
            End If
        Next intB

        vstrText = ReplaceBr(vstrText)
        ' A line break before a sentence marker is moved behind it, where the sentence handling
        ' below collects line breaks; the replace is run twice.
        vstrText = SReplace(vstrText, vbNewLine & mstrScSent, mstrScSent & vbNewLine)
        vstrText = SReplace(vstrText, vbNewLine & mstrScSent, mstrScSent & vbNewLine)

        ' strTagWord remembers the last style letter, which is used to restore the style after an
        ' info or sentence marker; it starts at '0'.
        strTagWord = "0"
        blnSepSplit = False : blnAdd = False
        strHelpText = ""

        blnHelpText = False : shoA = 0
        shoMWritten = 0
        ' Scans for the font marker, with shoA as the position where each search restarts. When no
        ' marker remains, the rest of the text plus the next media group forms the last piece. The
        ' loop also ends when the text becomes empty after a split.
        Do
            shoA = InStr(shoA + 1, vstrText, mstrScFont)
            If shoA = 0 Then
                shoMWritten = shoMWritten + 1
                If shoMWritten > mintMNewMed Then
                    mintMNewMed = shoMWritten + 5
                    ReDim Preserve mstrNewMed(mintMNewMed)
                End If

                strMMed = IIfStr(shoMWritten <= intMCount, mstrNewMed(shoMWritten), "")
                strHelpText = vstrText & strMMed

                NewShortcutsEnterText(vstrText, vshoMainCS, strHelpText, strISum, blnHelpText, blnSepSplit, blnAdd, strCSFrame)
                Exit Do
            Else
                If shoA < Len(vstrText) - 1 Then
                    If StrContainsAt(vstrText, shoA + 2, mstrScFont) Then
                        strPadd = Mid(vstrText, shoA, 3)
                        ' Bracket markers become [gap] and [/gap]. A media marker takes the next
                        ' media group in order, or an empty [med][/med] once the groups are used
                        ' up.
                        If strPadd = mstrScBrack1 Then
                            vstrText = VB.Left(vstrText, shoA - 1) & "[gap]" & Mid(vstrText, shoA + 3)
                        ElseIf strPadd = mstrScBrack2 Then
                            vstrText = VB.Left(vstrText, shoA - 1) & "[/gap]" & Mid(vstrText, shoA + 3)
                        ElseIf strPadd = mstrScMed Then
                            shoMWritten = shoMWritten + 1
                            If shoMWritten <= intMCount Then
                                strMMed = mstrNewMed(shoMWritten)
                            Else
                                strMMed = "[med][/med]"
                            End If

                            vstrText = VB.Left(vstrText, shoA - 1) & strMMed & Mid(vstrText, shoA + 3)
                        ElseIf strPadd = mstrScInfo Then
                            shoMWritten = shoMWritten + 1
                            If shoMWritten <= intMCount Then
                                strMMed = mstrNewMed(shoMWritten)
                            Else
                                strMMed = ""
                            End If

                            vstrText = VB.Left(vstrText, shoA - 1) & strMMed & gstrSfAdd(3) & mstrScFont & strTagWord & mstrScFont & Mid(vstrText, shoA + 3)
                        ElseIf strPadd = mstrScSent Then
                            strScFont = mstrScFont & strTagWord & mstrScFont
                            intB = shoA + 3
                            If Mid(vstrText, intB, 1) = mstrScFont And Mid(vstrText, intB + 2, 1) = mstrScFont Then
                                strScFont = Mid(vstrText, intB, 3)
                                intB = intB + 3
                            End If

                            strPadd = "" : blnLinSplit = False

                            Do While InStr(".,;: " & vbNewLine, Mid(vstrText, intB, 1)) > 0 And intB < Len(vstrText)
                                If InStr(vbNewLine, Mid(vstrText, intB, 1)) > 0 Then
                                    blnLinSplit = True
                                End If
                                strPadd = strPadd & Mid(vstrText, intB, 1)
                                intB = intB + 1
                            Loop
                            strPadd = SReplace(strPadd, vbNewLine, "[par]")
                            If strPadd <> "" Then
                                vstrText = VB.Left(vstrText, shoA + 2) & "[sep]" & strPadd & "[/sep]" & strScFont & Mid(vstrText, intB)
                            End If

                            Select Case Me.cboLearnHelp.SelectedIndex
                                Case 0 : blnLinSplit = True
                                Case 1 : blnLinSplit = False
                                Case Else
                            End Select
                            shoMWritten = shoMWritten + 1
                            If shoMWritten <= intMCount Then
                                strMMed = mstrNewMed(shoMWritten)
                            Else
                                strMMed = ""
                            End If
                            If blnLinSplit Then
                                strHelpText = VB.Left(vstrText, shoA - 1) & strMMed
                                NewShortcutsEnterText(vstrText, vshoMainCS, strHelpText, strISum, blnHelpText, blnSepSplit, blnAdd, strCSFrame)
                                blnHelpText = True
                                vstrText = Mid(vstrText, shoA + 3) : shoA = 0
                            Else
                                vstrText = VB.Left(vstrText, shoA - 1) & strMMed & gstrSfAdd(3) & Mid(vstrText, shoA + 3)
                                shoA = shoA + Len(strMMed & gstrSfAdd(3)) - 1
                            End If
                        Else
                            ' Any other sequence is a style change. The middle character, with a
                            ' space read as '0', becomes a style tag with the set suffix; for
                            ' example, F2F with set 0 becomes clsSty.Tag("2").
                            strTagWord = Mid(vstrText, shoA + 1, 1)
                            If strTagWord = " " Then
                                strTagWord = "0"
                            End If
                            vstrText = VB.Left(vstrText, shoA - 1) & clsSty.Tag(strTagWord & strCSFrame) & Mid(vstrText, shoA + 3)
                            shoA = shoA + Len(clsSty.Tag(strTagWord & strCSFrame)) - 1
                        End If
                    End If
                End If
            End If
        Loop While vstrText <> ""

        ' Closes the section opened last: [/phr] if a phrase piece was written, otherwise [/wrd]
        ' if only word pieces were.
        If blnAdd Then
            strISum = strISum & vbNewLine & " [/phr]"
        ElseIf blnSepSplit Then
            strISum = strISum & vbNewLine & " [/wrd]"
        End If
        Return vbNewLine & "[ent]" & strISum & vbNewLine & "[/ent]"
    End Function

    Private Sub tabConvert_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tabConvert.SelectedIndexChanged
        If mblnInitializeDone = False Then Exit Sub
    End Sub

    ''' <summary>
    ''' OptionsSet copies the stored window options into the controls when the form is shown;
    ''' OptionsGet stores them back when it closes.
    ''' </summary>
    Private Sub OptionsSet()
        gWinOpt.SetToFrm(Me, gUser)
    End Sub

    Private Sub OptionsGet()
        gWinOpt.GetFromFrm(Me)
    End Sub

    ''' <summary>
    ''' Same pattern as ConvertLearn for printer settings: load the current ones, import the version
    ''' 1 file, save to the personal location.
    ''' </summary>
    Private Shared Sub ConvertPrinter(ByVal vstrSrcPathFile As String)
        Call gPrinter.Load(gInstallInfo, True, gUser)
        Call gPrinter.LoadVT1(vstrSrcPathFile)
        Call gPrinter.Save(gInstallInfo, clsFile.menuLocation.Personal, gUser)
    End Sub

    ''' <summary>
    ''' Returns the text with every [...] tag removed, except that [H61] becomes '[' and [H63]
    ''' becomes ']'. After a removal the search restarts at the same position; after these two
    ''' replacements it continues behind the inserted bracket, so it is not read as a new tag. An
    ''' opening bracket with no closing one stays. Example: 'a[b]c[H61]' gives 'ac['.
    ''' </summary>
    Private Function NoSfTags(ByVal vstrText As String) As String
        Dim blnFound As Boolean
        Dim intA As Integer = 0
        Dim intB As Integer
        Dim strTag As String

        Do
            blnFound = False
            intA = InStr(intA + 1, vstrText, "[")
            If intA > 0 Then
                blnFound = True
                intB = InStr(intA + 1, vstrText, "]")
                If intB > 0 Then
                    strTag = Mid(vstrText, intA, intB - intA + 1)
                    If strTag = "[H61]" Then
                        vstrText = VB.Left(vstrText, intA - 1) & "[" & Mid(vstrText, intB + 1)
                    ElseIf strTag = "[H63]" Then
                        vstrText = VB.Left(vstrText, intA - 1) & "]" & Mid(vstrText, intB + 1)
                    Else
                        vstrText = VB.Left(vstrText, intA - 1) & Mid(vstrText, intB + 1)
                        intA = intA - 1
                    End If
                End If
            End If
        Loop While blnFound

        Return vstrText
    End Function

    ''' <summary>
    ''' Reacts to a new main folder. If the version 1 data folder holds the strings file, the tabs
    ''' show, and the vocabulary path is set to the vocabulary subfolder when that holds old files.
    ''' Otherwise, if the folder itself holds old vocabulary files, the second tab page is set
    ''' invisible and the data path is cleared. With neither, the tab control is hidden and both
    ''' paths are cleared. Exceptions are ignored.
    ''' </summary>
    Private Sub txtMainPath_TextChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles txtMainPath.TextChanged

        Try
            If mblnChangingTab Then Exit Sub

            If PathExists(mFilMain.Path) = False Then Exit Sub
            mstrMainPath = mFilMain.Path
            AddDirSep(mstrMainPath)
            mstrDataPath = mstrMainPath & clsInstallInfo.FolderNameData(genuVersion.V1) & DirSep()
            If FileExists(PathAndFile(mstrDataPath, clsFile.FileName(genuVersion.V1, clsFile.menuType.Strings_OLD))) Then
                tabConvert.Visible = True
                tabConvert.TabPages(1).Visible = True
                If FileExists(PathAndPath(mstrMainPath, clsInstallInfo.FolderNameVoc(genuVersion.V1)), "*" & gstrSUFFIX_VT(genuVersion.V1)) Then
                    mFilVoc.Path = PathAndPath(mstrMainPath, clsInstallInfo.FolderNameVoc(genuVersion.V1))
                End If
            Else
                If FileExists(mstrMainPath, "*" & gstrSUFFIX_VT(genuVersion.V1)) Then
                    tabConvert.Visible = True
                    tabConvert.TabPages(1).Visible = False
                    mstrDataPath = ""
                    mFilVoc.Path = mstrMainPath
                Else
                    tabConvert.Visible = False
                    mstrDataPath = ""
                    mstrMainPath = ""
                End If
            End If

        Catch ex As System.Exception
        End Try
    End Sub

    Private Sub cmdAllVFs_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdAllVFs.Click
        Call LstCheck(lstVoc, True)
    End Sub

    Private Sub cmdNoVFs_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdNoVFs.Click
        Call LstCheck(lstVoc, False)
    End Sub

    ''' <summary>
    ''' Lists every old vocabulary file in the chosen folder, all checked, and remembers the folder
    ''' as mstrConvertPath. A missing folder leaves everything unchanged. The list, the options
    ''' panels and the convert button show only when files were found; with none, mstrConvertPath is
    ''' cleared.
    ''' </summary>
    Private Sub txtVocPath_TextChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles txtVocPath.TextChanged
        Dim blnVisib As Boolean, shoArr As Integer
        Dim strFiles() As String
        Dim strPath As String = ""

        Try
            If mblnChangingTab Then Exit Sub

            If PathExists(mFilVoc.Path) = False Then Exit Sub
            strPath = mFilVoc.Path
            AddDirSep(strPath)

            lstVoc.Items.Clear()
            strFiles = SecureGetFiles(strPath, "*" & gstrSUFFIX_VT(genuVersion.V1))

            If strFiles IsNot Nothing Then
                For Each itmStr As String In strFiles
                    lstVoc.Items.Add(FileOf(itmStr), True)
                Next
            End If
        Catch ex As Exception

        End Try

        blnVisib = lstVoc.Items.Count > 0
        If blnVisib Then
            mstrConvertPath = strPath
            For shoArr = 0 To lstVoc.Items.Count - 1
                lstVoc.SetItemChecked(shoArr, True)
            Next shoArr
        Else
            mstrConvertPath = ""
        End If
        lblSelectVoc.Visible = blnVisib
        lstVoc.Visible = blnVisib
        pnlOptions.Visible = blnVisib
        pnlOptions2.Visible = pnlOptions.Visible And BlnOfChk(chkShowOptions)
        cmdConvertVoc.Visible = blnVisib
    End Sub

    ''' <summary>
    ''' Only sets the flag; cmdConvertData_Click checks it between its steps.
    ''' </summary>
    Private Sub cmdCancelConvertData_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdCancelConvertData.Click
        mblnCancelConvertData = True
        cmdCancelConvertData.Text = Ty("wird abgebrochen...§08808§")
    End Sub

#Region " Form Event Handlers "
    ''' <summary>
    ''' A close by the user runs the cancel path, which hides and closes the form itself, and the
    ''' original close request is cancelled.
    ''' </summary>
    Private Sub Form_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles MyBase.FormClosing
        If UserIsClosing(Me, e) Then
            Call cmdCancel_Click(Nothing, Nothing)
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Shows the program's hint window and cancels the standard help-button behavior.
    ''' </summary>
    Private Sub Form_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.HelpButtonClicked
        Call gHelp.ShowHint(False, gWinOpt)
        e.Cancel = True
    End Sub

    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
#End Region
#End Region

End Class
