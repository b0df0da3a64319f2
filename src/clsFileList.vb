' Manages a settings-file picker for one kind of dialog: it lists the matching settings files from
' three folders in a ListBox, and it loads, saves, deletes and marks a default file through the
' buttons and text boxes it is given. The constructor only wires events, and Initialize must run
' next: it picks the folders, prefix and suffix for the menuType and builds the list through
' CreateList. Every change on disk (a save, a delete or a new default) ends in CreateList, which
' rebuilds both mElem and the ListBox items. Loading and saving are passed to the form that owns
' that settings type, and the default caption for each type is kept in a clsWinOpt field.
Option Strict On
Option Explicit On

Imports System.ComponentModel
Imports System.IO

Friend Class clsFileList

#Region "     Fields"

    ''' <summary>
    ''' ListBox supplied by the caller. Its items are the display captions of mElem in the same
    ''' order, and its Text is the caption that the load, delete and default handlers work on.
    ''' </summary>
    Private mlstSettings As ListBox

    ''' <summary>
    ''' Enabled only while a list entry is selected, and kept disabled for the Style type; see
    ''' ShowCmdStandard.
    ''' </summary>
    Private mcmdSettingsStandard As Button
    Private mcmdLoadSettings As Button

    ''' <summary>
    ''' Optional editors for the settings name and description. When either is Nothing, the matching
    ''' string field below stands in for it.
    ''' </summary>
    Private mtxtSettingsFile As TextBox
    Private mcmdSaveSettings As Button
    Private mtxtSettingsDescription As TextBox

    ''' <summary>
    ''' Shared ToolTip that lstSettings_SelectedIndexChanged fills with the selected file's location
    ''' and description.
    ''' </summary>
    Private mToolTip As ToolTip

    ''' <summary>
    ''' Cached name and description, used in place of the text boxes when those were not supplied.
    ''' LoadSettings and cmdLoadSettings_Click keep them in step with the text boxes.
    ''' </summary>
    Private mstrSettingsFile As String
    Private mstrSettingsDescription As String

    ''' <summary>
    ''' Settings type fixed by Initialize. It selects the folder, suffix, default-caption field and
    ''' the form that loads or saves.
    ''' </summary>
    Private meintType As menuType

    ''' <summary>
    ''' Holds the per-type default captions read by StandardFileCaption and written by
    ''' cmdSettingsStandard_Click, so it must be set before either runs.
    ''' </summary>
    Private mWinOpt As clsWinOpt

    ''' <summary>
    ''' One folder per clsFile.menuLocation, indexed by the enum's integer value 0 to 2 and filled
    ''' in Initialize.
    ''' </summary>
    Private mstrPath(2) As String
    Private mstrFilePrefix As String
    Private mstrSuffix As String

    ''' <summary>
    ''' Set at the end of Initialize only. Until then lstSettings_SelectedIndexChanged ignores list
    ''' events.
    ''' </summary>
    Private mblnInitialized As Boolean

    ''' <summary>
    ''' Used from index 1 up, and index 0 stays unused. mintNElem counts the entries in use and
    ''' mintMElem is the highest index allocated.
    ''' </summary>
    Private mElem() As clsFileListElem
    Private mintNElem As Integer
    Private mintMElem As Integer

    ''' <summary>
    ''' Equals the number of menuType members from Style to ExportPic, which is 14.
    ''' </summary>
    Friend Const mintN_TYPE As Integer = 14

#End Region

#Region "     Init"

    ''' <summary>
    ''' Unknown is -1 and the others count up from 0, so these values match the order listed here.
    ''' </summary>
    Friend Enum menuType
        Unknown = -1
        Style
        PrintCard
        PrintList
        ImportText
        ExportText
        ExportAudio
        PrintCross
        PrintSearch
        PrintDoc_Results
        ExportVoc
        ExportMedia
        DBTable
        ExportSwap
        ExportPic
    End Enum

    ''' <summary>
    ''' Private so that no instance can be made without the controls that the handlers depend on.
    ''' </summary>
    Private Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Attaches handlers only; no folders are known yet. Initialize must follow before the list is
    ''' filled or any file operation is used.
    ''' </summary>
    Friend Sub New(vToolTip As ToolTip,
                    vlstFileList As ListBox,
                    vcmdSettingsStandard As Button,
                    vcmdLoadSettings As Button,
                    vcmdSaveSettings As Button,
                    Optional vtxtSettingsFile As TextBox = Nothing, Optional vtxtSettingsDescription As TextBox = Nothing)

        MyBase.New()

        ' Keeps SelectedIndexChanged quiet until Initialize has filled the list.
        mblnInitialized = False

        mlstSettings = vlstFileList
        AddHandler mlstSettings.DoubleClick, AddressOf lstSettings_DoubleClick
        AddHandler mlstSettings.KeyDown, AddressOf lstSettings_KeyDown
        AddHandler mlstSettings.SelectedIndexChanged, AddressOf lstSettings_SelectedIndexChanged

        mcmdSettingsStandard = vcmdSettingsStandard
        AddHandler mcmdSettingsStandard.Click, AddressOf cmdSettingsStandard_Click
        ' Disabled from the start, because nothing can be selected yet.
        ShowCmdStandard(False)

        mcmdLoadSettings = vcmdLoadSettings
        AddHandler mcmdLoadSettings.Click, AddressOf cmdLoadSettings_Click

        mcmdSaveSettings = vcmdSaveSettings
        AddHandler mcmdSaveSettings.Click, AddressOf cmdSaveSettings_Click

        mtxtSettingsFile = vtxtSettingsFile
        ' The name box is optional. Without it, cmdSaveSettings_Click asks for the name through
        ' frmSaveSettings instead.
        If Not mtxtSettingsFile Is Nothing Then
            AddHandler mtxtSettingsFile.Enter, AddressOf txtSettingsFile_Enter
            AddHandler mtxtSettingsFile.KeyPress, AddressOf txtSettingsFile_KeyPress
            AddHandler mtxtSettingsFile.Validating, AddressOf txtSettingsFile_Validating
        End If

        mtxtSettingsDescription = vtxtSettingsDescription
        If Not mtxtSettingsDescription Is Nothing Then
            AddHandler mtxtSettingsDescription.KeyPress, AddressOf txtSettingsDescription_KeyPress
        End If

        mToolTip = vToolTip

    End Sub

    ''' <summary>
    ''' Drops the references to controls and options and shrinks mElem to a single slot. Event
    ''' handlers attached in New are not detached here.
    ''' </summary>
    Friend Sub Dispose()

        mWinOpt = Nothing

        mlstSettings = Nothing
        mcmdSettingsStandard = Nothing
        mcmdLoadSettings = Nothing
        mtxtSettingsFile = Nothing
        mcmdSaveSettings = Nothing
        mtxtSettingsDescription = Nothing

        mToolTip = Nothing

        mintNElem = 0
        mintMElem = 0
        ' Keeps mElem non-Nothing, and with mintNElem at 0, HasPathFile returns False at once.
        ReDim mElem(mintMElem)

    End Sub

    ''' <summary>
    ''' Clears both the cached strings and the optional text boxes, so a later save or Description
    ''' read sees empty values from either source.
    ''' </summary>
    Friend Sub ClearFileAndDescription()

        mstrSettingsFile = ""
        If Not mtxtSettingsFile Is Nothing Then mtxtSettingsFile.Text = ""

        mstrSettingsDescription = ""
        If Not mtxtSettingsDescription Is Nothing Then mtxtSettingsDescription.Text = ""

    End Sub

    ''' <summary>
    ''' File-name prefix that clsInstallInfo gives for the current type. It is both the search
    ''' pattern start and the start of every file name built here.
    ''' </summary>
    Friend ReadOnly Property FilePrefix() As String
        Get
            Return mstrFilePrefix
        End Get
    End Property

    Friend ReadOnly Property FileSuffix() As String
        Get
            Return mstrSuffix
        End Get
    End Property

    ''' <summary>
    ''' The text box wins over the cached string whenever a description box was supplied.
    ''' </summary>
    Friend ReadOnly Property Description() As String
        Get
            If Not mtxtSettingsDescription Is Nothing Then
                Return mtxtSettingsDescription.Text
            Else
                Return mstrSettingsDescription
            End If
        End Get
    End Property

    ''' <summary>
    ''' Looks up the folder for a location by the enum's integer value. It returns Nothing before
    ''' Initialize has filled mstrPath.
    ''' </summary>
    Friend Function Path(veintLocation As clsFile.menuLocation) As String

        Return mstrPath(CInt(veintLocation))

    End Function

    Friend ReadOnly Property Type() As menuType
        Get
            Return meintType
        End Get
    End Property

    ''' <summary>
    ''' Turns a list caption back into a file name. The standard marker and the location marker are
    ''' removed, then the type prefix and suffix are added; for a caption "X" with both markers, the
    ''' result is FilePrefix &amp; "X" &amp; FileSuffix.
    ''' </summary>
    Private Function FileOfCaption(vstrCaption As String) As String

        vstrCaption = clsFileListElem.NoStandardSuffix(vstrCaption)
        vstrCaption = clsFileListElem.NoLocationPrefix(vstrCaption)
        Return FilePrefix & vstrCaption & FileSuffix

    End Function

    ''' <summary>
    ''' The folder comes from the location prefix in the caption. With vblnEnforcePrivatePath it is
    ''' always the Personal folder; SettingsStandardPathFile uses that as a fallback.
    ''' </summary>
    Private Function PathFileOfCaption(vstrCaption As String, Optional vblnEnforcePrivatePath As Boolean = False) As String

        Dim eintLocation As clsFile.menuLocation

        If vblnEnforcePrivatePath Then
            eintLocation = clsFile.menuLocation.Personal
        Else
            eintLocation = clsFile.LocationOfPrefix(vstrCaption)
        End If

        Return modCommonFile.PathAndFile(Path(eintLocation), FileOfCaption(vstrCaption))

    End Function

#End Region

#Region "     Credentials"

    ''' <summary>
    ''' Must run before the list is usable. It sets type and options, derives the suffix and three
    ''' folders for vUser, takes the prefix, builds the list, and only then turns on the selection
    ''' handler.
    ''' </summary>
    Friend Sub Initialize(veintType As menuType, vUser As clsUser, vWinOpt As clsWinOpt)

        Dim eintFolder As clsFile.menuFolder
        Dim i As Integer

        meintType = veintType
        mWinOpt = vWinOpt

        ' Style files live in their own folder with their own suffix, and every other type shares
        ' the settings folder and suffix.
        Select Case meintType
            Case menuType.Style
                eintFolder = clsFile.menuFolder.Data_Sty
                mstrSuffix = modMain.gstrSUFFIX_ST(genuVersion.V5)
            Case Else
                eintFolder = clsFile.menuFolder.Data_Set
                mstrSuffix = modMain.gstrSUFFIX_SE(genuVersion.V5)
        End Select

        ' Fills one folder per location, relying on menuLocation having the values 0, 1 and 2.
        For i = 0 To 2
            mstrPath(i) = gInstallInfo.Path(CType(i, clsFile.menuLocation), eintFolder, vUser)
        Next

        mstrFilePrefix = clsInstallInfo.FilePrefix(meintType)

        CreateList()

        ' Set after CreateList, so SelectionIndexChanged events raised while the first list is
        ' built do not try to load descriptions.
        mblnInitialized = True

    End Sub

#End Region

#Region "     Collect elements for mlstSettings"

    ' Aufgabe: alle File mit dem Prefix im Verzeichnis vstrFolderPath finden
    '          und in das Listenfeld einfügen

    Private Sub CreateList()
        ' Resets the count only. Old mElem slots are overwritten as Add refills them, and
        ' HasPathFile never looks past mintNElem.
        mintNElem = 0

        Dim i As Integer
        Dim eintLocation As clsFile.menuLocation
        Dim strFolderPath As String
        Dim strElemPathFile As String
        Dim strElemPathFiles() As String

        Dim fst As IO.FileStream
        Dim srd As IO.StreamReader
        Dim lngElemSearchId As Integer
        Dim intVersion As Integer
        Dim errX As Exception

        Try

            ' Items are cleared here and re-added by Add in mElem order, keeping item k paired
            ' with mElem(k + 1).
            mlstSettings.Items.Clear()

            For i = 0 To 2

                eintLocation = CType(i, clsFile.menuLocation)

                ' When PathsDiffer is False (slots 0 and 1 name the same folder, ignoring case),
                ' the Common location is not scanned.
                If eintLocation = clsFile.menuLocation.Common _
                        And Not Me.PathsDiffer Then

                    Continue For

                End If

                strFolderPath = ""
                strFolderPath = mstrPath(i)

                ' A location with no folder or a missing folder is skipped rather than treated as
                ' an error.
                If String.IsNullOrEmpty(strFolderPath) Then _
                        Continue For

                If Not PathExists(strFolderPath) Then _
                    Continue For

                ' Pattern is prefix, wildcard, suffix; for example, files of another type in the
                ' shared settings folder do not match because their prefix differs.
                strElemPathFiles = SecureGetFiles(strFolderPath,
                                        mstrFilePrefix & "*" & mstrSuffix)

                ' Nothing from SecureGetFiles skips the folder. An empty array simply runs the
                ' inner loop zero times.
                If strElemPathFiles Is Nothing Then Continue For

                For Each strElemPathFile In strElemPathFiles
                    ' bei Versionskompatibilität reichen die getrennten Properties

                    fst = Nothing
                    ' Reset for each file, so that the SecureClose in the Catch block never closes
                    ' the previous file's streams.
                    srd = Nothing

                    Try

                        ' Opened read-only with FileShare.Read, so the header can be read while
                        ' another reader has the file open.
                        fst = New FileStream(strElemPathFile, _
                                                FileMode.Open, FileAccess.Read, FileShare.Read)
                        srd = New StreamReader(fst, gencIO)
                        ' The header is two integer lines: the first goes to lngElemSearchId and
                        ' the second is the version. DataInt gives 0 for a line it cannot read, so
                        ' a file missing either line gets version 0.
                        lngElemSearchId = DataInt(srd.ReadLine(), 0)
                        intVersion = DataInt(srd.ReadLine(), 0)

                        SecureClose(srd, fst)

                        ' A file whose version line is below 40002, which includes any header read
                        ' as 0, is deleted from disk. Blanking the path keeps it out of the list.
                        If intVersion < 40002 Then
                            SecureKill(strElemPathFile)
                            strElemPathFile = ""
                        End If

                    Catch errX

                        ' On a read error the path is left as it was, so the file is still listed
                        ' below, even though its header could not be read.
                        SecureClose(srd, fst)

                    End Try

                    ' Add drops a path already present, so the same file is listed only once even
                    ' if two locations yield it.
                    If Not String.IsNullOrEmpty(strElemPathFile) Then _
                       Add(strElemPathFile, eintLocation)

                Next

            Next

            ' Style has no default file, so its standard button is left alone.
            If meintType = menuType.Style Then Return
            ShowCmdStandard(mlstSettings.SelectedIndex >= 0)

        Catch errX

        End Try

    End Sub

    ''' <summary>
    ''' Compares only slots 0 and 1 of mstrPath, ignoring case. CreateList and ToolTip use it to
    ''' decide whether those two locations count as separate.
    ''' </summary>
    Friend ReadOnly Property PathsDiffer() As Boolean
        Get
            Return UCase(mstrPath(1)) <> UCase(mstrPath(0))
        End Get
    End Property

    ''' <summary>
    ''' Linear, case-insensitive search over mElem(1 to mintNElem). An empty list returns False
    ''' without looping.
    ''' </summary>
    Friend Function HasPathFile(vstrPathFile As String) As Boolean

        Dim i As Integer

        HasPathFile = False

        If mintNElem <= 0 Then Return False

        For i = 1 To mintNElem
            If UCase(mElem(i).PathFile) = UCase(vstrPathFile) Then
                HasPathFile = True
                Exit For
            End If
        Next

    End Function

    ''' <summary>
    ''' Reads the default caption stored in mWinOpt for the current type. PrintCross and PrintSearch
    ''' keep separate defaults even though they share a form. Style returns an empty string, and any
    ''' other value raises UnexpectedCase and also returns an empty string.
    ''' </summary>
    Friend ReadOnly Property StandardFileCaption() As String

        Get

            Select Case meintType
                Case menuType.ExportAudio : Return mWinOpt.mstrSmartAudioStandardFile
                Case menuType.ExportPic : Return mWinOpt.mstrSmartMobileStandardFile
                Case menuType.ExportMedia : Return mWinOpt.mstrCompileMediaStandardFile
                Case menuType.ExportText : Return mWinOpt.mstrTextExportStandardFile
                Case menuType.ExportVoc : Return mWinOpt.mstrExDbStandardFile
                Case menuType.ExportSwap : Return mWinOpt.mstrExSwStandardFile
                Case menuType.ImportText : Return mWinOpt.mstrTextImportStandardFile
                Case menuType.PrintCard : Return mWinOpt.mstrPrCaStandardFile
                Case menuType.PrintCross : Return mWinOpt.mstrPrintCrossStandardFile
                Case menuType.PrintList : Return mWinOpt.mstrPrLiStandardFile
                Case menuType.PrintSearch : Return mWinOpt.mstrPrintSearchStandardFile
                Case menuType.PrintDoc_Results : Return mWinOpt.mstrPrintDocResultsStandardFile
                Case menuType.Style : Return ""
                Case menuType.DBTable : Return mWinOpt.mstrTablStandardFile
                Case Else
                    modMain.UnexpectedCase("")
                    Return ""
            End Select

        End Get

    End Property

    ''' <summary>
    ''' Builds "caption (location)" on the first line and the description on the second. An empty
    ''' description is replaced by a placeholder shown in parentheses; for caption A with location
    ''' text L and no description, the result is "A (L)" followed by "(placeholder)".
    ''' </summary>
    Friend Function ToolTip(vstrCaption As String, vstrDescription As String) As String

        Dim eintLocation As clsFile.menuLocation
        Dim strLocation As String

        eintLocation = clsFileListElem.LocationOfCaption(vstrCaption)

        Select Case eintLocation

            Case clsFile.menuLocation.Personal
                strLocation = modMain.Ty("persönliche Einstellungsdatei§04513§")

            Case clsFile.menuLocation.Common
                strLocation = modMain.Ty("öffentliche Einstellungsdatei§04514§")

            Case clsFile.menuLocation.Installed
                ' When the two paths match, installed files get the same public wording as the
                ' Common location, because that location was not scanned separately.
                If PathsDiffer Then
                    strLocation = modMain.Ty("mitgelieferte Einstellungsdatei§04515§")
                Else
                    strLocation = modMain.Ty("öffentliche Einstellungsdatei§04516§")
                End If

            Case Else
                strLocation = ""

        End Select

        ' Both branches share the first line. Only the placeholder text is wrapped in parentheses,
        ' so it reads apart from a real description.
        If String.IsNullOrEmpty(vstrDescription) Then
            vstrDescription = modMain.Ty(
                "keine genauere Beschreibung vorhanden§04517§")
            Return tx("~1 (~2)", vstrCaption, strLocation) _
                            & vbNewLine & tx("(~1)", vstrDescription)
        Else
            Return tx("~1 (~2)", vstrCaption, strLocation) _
                                            & vbNewLine & vstrDescription
        End If

    End Function

#End Region

#Region "     Maintain List"

#Region "     Add Element"

    ''' <summary>
    ''' Appends one file to mElem and to the ListBox. Every error is swallowed, so one bad file does
    ''' not stop CreateList.
    ''' </summary>
    Private Sub Add(vstrElemPathFile As String,
                    veintLocation As clsFile.menuLocation)

        Dim strCaption As String = ""

        Try

            ' Funktion unterbricht bei Fehler

            If HasPathFile(vstrElemPathFile) Then Return

            ' The count rises before the capacity check, so the check asks whether the new index
            ' fits.
            mintNElem += 1

            ' Capacity grows to the count plus 10. The first add makes the upper bound 11, and the
            ' twelfth add makes it 22; the contents are kept through ReDim Preserve.
            If mintNElem > mintMElem Then
                mintMElem = mintNElem + 10
                ReDim Preserve mElem(mintMElem)
            End If

            ' Each element receives the current default caption, so it can mark itself as the
            ' default in CaptionWithStandard.
            mElem(mintNElem) = New clsFileListElem(
                                    Me,
                                    vstrElemPathFile, veintLocation,
                                    StandardFileCaption)

            ' The displayed text is the element's caption with any default marker. The other
            ' methods read that text back through mlstSettings.Text.
            mlstSettings.Items.Add(mElem(mintNElem).CaptionWithStandard)

        Catch errX As Exception

        End Try

    End Sub

#End Region

#Region "     KillElement"

    ''' <summary>
    ''' Deletes the settings file behind a list caption after confirmation, and only for captions in
    ''' the Personal location; any other location only shows a message.
    ''' </summary>
    Friend Sub KillElement(vstrCaption As String)

        Dim strPathFile As String = ""

        Try

            If clsFileListElem.LocationOfCaption(vstrCaption) <>
                    clsFile.menuLocation.Personal Then

                modMain.MsgBoxWithProgramTitle(
                    modMain.Ty("Sie können nur Ihre persönlichen Einstellungen löschen!§04509§"),
                    MsgBoxStyle.OkOnly)

                Return

            End If

            ' Datei bestimmen ------------------------------------------------
            strPathFile = PathFileOfCaption(vstrCaption, False)


            ' A path containing a wildcard is never passed on to SecureKill.
            If InStr(strPathFile, "*") > 0 Then Return

            '-----------------------------------------------------------------

            If Not FileExists(strPathFile) Then
                modMain.MsgBoxWithProgramTitle(modMain.Ty("Datei nicht gefunden!§04510§"),
                                     MsgBoxStyle.OkOnly)

                ' The list is rebuilt so that an entry whose file has vanished drops out.
                CreateList()
                Return
            End If

            ' Nachfragen ----------------------------------------------------

            If modMain.MsgBoxNormal(tx(
                    modMain.Ty("Möchten Sie die persönlichen Einstellungen mit " &
                         "dem Namen '~1' wirklich löschen?§04511§"), vstrCaption),
                    MsgBoxStyle.OkCancel Or MsgBoxStyle.AbortRetryIgnore Or
                    MsgBoxStyle.DefaultButton3,
                    modMain.Ty("Warnung§04512§")) = MsgBoxResult.Yes Then

                ' Datei löschen --------------------------------------------------

                SecureKill(strPathFile)

                ' Rebuilds the list only after a confirmed delete, so the removed entry disappears
                ' and the rest stay in order.
                CreateList()

            End If

        Catch errX As Exception

            ' Any failure in the lookup, the dialogs or the delete is reported at High level with
            ' the path, which may still be empty.
            ErrorMsg(genuErrorLevel.High, errX, strPathFile, "")

        End Try

    End Sub

#End Region

#End Region

#Region "     Standard File"

#Region "     Set Options"

    ''' <summary>
    ''' Resolves the stored default caption to an existing file, or returns an empty string. It asks
    ''' for the caller's type to match the current type, needs a default caption, and first tries
    ''' the folder named by the caption's location prefix.
    ''' </summary>
    Friend Function SettingsStandardPathFile(veintType As menuType) As String

        If Type <> veintType Then Return ""

        Dim strCaption As String
        Dim strPathFile As String

        strCaption = StandardFileCaption

        If String.IsNullOrEmpty(strCaption) Then Return ""

        strPathFile = PathFileOfCaption(strCaption)

        If FileExists(strPathFile) Then Return strPathFile

        ' A Personal caption has no other folder to try, so a missing file ends the search.
        If _
            clsFileListElem.LocationOfCaption(strCaption) = _
                clsFile.menuLocation.Personal Then

            Return ""

        End If

        ' Otherwise the same file name is tried in the Personal folder. For example, a default
        ' pointing at a removed common file still loads if a personal copy with that name exists.
        strPathFile = PathFileOfCaption(strCaption, True)

        If FileExists(strPathFile) Then Return strPathFile

        ' Keine alte vorhanden ------------------------------------------------

        Return ""


    End Function

#End Region

#Region "     Load Standard File"

    ''' <summary>
    ''' Returns 0 when the default file was found and loaded, and -1 otherwise, including when no
    ''' default is set.
    ''' </summary>
    ''' <summary>
    ''' Results of LoadStandard.
    ''' </summary>
    Friend Enum menuWarning
        ''' <summary>
        ''' Values match the integers that LoadStandard returns.
        ''' </summary>
        Failed = -1
        OK = 0
    End Enum

    ''' <summary>
    ''' Returns -1 when there is no resolvable default file or when loading it fails, and 0 only
    ''' when the form's LoadSettings returns 0.
    ''' </summary>
    Friend Function LoadStandard() As Integer

        Dim strPathFile As String
        Dim intProcessed As Integer

        strPathFile = ""

        ' -1 not successful
        ' 0 successful

        intProcessed = -1

        strPathFile = SettingsStandardPathFile(meintType)
        If String.IsNullOrEmpty(strPathFile) Then Return -1

        If LoadSettings(strPathFile) = 0 Then intProcessed = 0

        Return intProcessed

    End Function

    ''' <summary>
    ''' Passes the file to the LoadSettings of the form that owns this type, together with the
    ''' current description, and returns that form's result. An unhandled type gives -1.
    ''' </summary>
    Private Function LoadSettings(vstrPathFile As String) As Integer

        Dim strDescription As String

        If Not mtxtSettingsDescription Is Nothing Then
            strDescription = mtxtSettingsDescription.Text
        Else
            strDescription = mstrSettingsDescription
        End If

        ' ImportText and ExportText share frmTextFile, PrintCross and PrintSearch frmPrintCross.
        Select Case meintType

            ' Every branch passes genuVersion.V5, the same version used for the suffix in
            ' Initialize.
            Case menuType.PrintCard _
                : LoadSettings = _
                    modForms.frmPrintCard.LoadSettings(genuVersion.V5, vstrPathFile,
                                              strDescription)

            Case menuType.PrintList _
                : LoadSettings = _
                    modForms.frmPrintList.LoadSettings(genuVersion.V5, vstrPathFile,
                                              strDescription)

            Case menuType.PrintCross, menuType.PrintSearch _
                : LoadSettings = _
                    modForms.frmPrintCross.LoadSettings(genuVersion.V5, vstrPathFile,
                                               strDescription)

            Case menuType.PrintDoc_Results _
                : LoadSettings = _
                    modForms.frmPrintDoc.LoadSettings(genuVersion.V5, vstrPathFile,
                                             strDescription)

            Case menuType.ExportVoc _
                : LoadSettings = _
                    modForms.frmExportDB.LoadSettings(genuVersion.V5, vstrPathFile,
                                             strDescription)

            Case menuType.ExportAudio _
                : LoadSettings = _
                    modForms.frmSmartAudio.LoadSettings(genuVersion.V5, vstrPathFile,
                                               strDescription)

            Case menuType.ExportPic _
                : LoadSettings = _
                    modForms.frmSmartMobile.LoadSettings(genuVersion.V5, vstrPathFile,
                                                strDescription)

            Case menuType.ImportText, menuType.ExportText _
                : LoadSettings = _
                    modForms.frmTextFile.LoadSettings(genuVersion.V5, vstrPathFile,
                                             strDescription)

            Case menuType.ExportMedia _
                : LoadSettings = _
                    modForms.frmCompileMedia.LoadSettings(genuVersion.V5, vstrPathFile,
                                                 strDescription)

            Case menuType.ExportSwap _
                : LoadSettings = _
                    modForms.frmExportSwap.LoadSettings(genuVersion.V5, vstrPathFile,
                                               strDescription)

            Case menuType.Style _
                : LoadSettings = _
                    frmStyle.LoadSettings(genuVersion.V5, vstrPathFile,
                                          strDescription)

            Case menuType.DBTable _
                : LoadSettings = _
                    frmDBTable.LoadSettings(genuVersion.V5, vstrPathFile,
                                           strDescription)

            Case Else

                modMain.UnexpectedCase("")
                LoadSettings = -1

        End Select

        ' Whatever strDescription holds after the call is written to both the cached field and the
        ' text box, keeping them in step.
        mstrSettingsDescription = strDescription
        If Not mtxtSettingsDescription Is Nothing Then mtxtSettingsDescription.Text = strDescription

    End Function

#End Region

#Region "     Save StandardFile"

    ''' <summary>
    ''' Saves the current form settings as a personal file named by the user. It builds the file
    ''' name, asks before overwriting, makes sure the folder exists, passes the write to the form
    ''' for this type, and rebuilds the list on success.
    ''' </summary>
    Private Sub cmdSaveSettings_Click(sender As Object, e As EventArgs)

        Dim intResult As Integer
        Dim strResultPathFile As String           ' Resultatdatei-Name

        ' Ziel bestimmen ------------------------------------------------

        Dim eintResult As frmSaveSettings.menuResult
        Dim strPath As String                       ' Pfad für die Resultate
        Dim strCaption As String                       ' Bezeichnung für die Ergebnisse

        Dim strFile As String
        Dim strCaptionWithStandardSuffix As String

        Dim msgClose As String

        ' Titel bestimmen -----------------------------------------------

        strResultPathFile = ""

        ' Without a name box, a dialog collects the name, and Cancel aborts. The name is then read
        ' back from mstrSettingsFile.
        If mtxtSettingsFile Is Nothing Then

            eintResult = frmSaveSettings.CallShow(meintType,
                                                  mstrSettingsFile, mstrSettingsDescription)
            If eintResult = frmSaveSettings.menuResult.Cancel Then Return
            strCaption = mstrSettingsFile

        Else
            strCaption = mtxtSettingsFile.Text

        End If

        ' Saves always go to the Personal folder, whatever location the loaded file came from.
        strPath = Path(clsFile.menuLocation.Personal)

        ' Strips a typed suffix and prefix, so entering a full file name does not double them;
        ' FilePrefix & "Abc" & FileSuffix becomes "Abc", and the same file name is rebuilt below.
        strCaption = NoSuffix(strCaption, FileSuffix, False)
        strCaption = NoPrefix(strCaption, FilePrefix, False)

        ' Same normalization as SharedTxtSettingsFile_Validating, so the saved name matches what
        ' the text box shows after validation.
        strCaption = modCommonFile.FileNameOfStr(strCaption, False, 40, True)

        ' A name that normalizes to empty stops the save and puts focus back in the name box, when
        ' one exists.
        If String.IsNullOrEmpty(strCaption) Then

            modMain.MsgBoxWithProgramTitle(
                modMain.Ty("Bitte geben Sie einen Namen für die Einstellungen ein!§02713§"),
                MsgBoxStyle.OkOnly)

            If Not mtxtSettingsFile Is Nothing Then _
                        SecureSetFocus(mtxtSettingsFile)

            Return

        End If


        strFile = FileOfCaption(strCaption)

        strResultPathFile = modCommonFile.PathAndFile(strPath, strFile)

        If FileExists(strResultPathFile) Then

            msgClose = modMain.Ty("Möchten Sie die Datei ~1 wirklich überschreiben?§02714§")

            strCaptionWithStandardSuffix =
                tx(msgClose, strCaption)

            ' The default button is the second one, so pressing Enter at this prompt does not
            ' overwrite.
            If modMain.MsgBoxNormal(
                               strCaptionWithStandardSuffix,
                               MsgBoxStyle.YesNo Or
                               MsgBoxStyle.DefaultButton2,
                               modMain.Ty("Einstellungen speichern§02715§")) _
                    <> MsgBoxResult.Yes Then Return

        End If

        ' Creates the personal folder tree first, because the form's SaveSettings writes straight
        ' to the path.
        modCommonFile.CreateDirTree(strPath, False)

        Try

            Select Case meintType

                Case menuType.PrintCard _
                    : intResult = modForms.frmPrintCard.SaveSettings(strResultPathFile)

                Case menuType.PrintList _
                    : intResult = modForms.frmPrintList.SaveSettings(strResultPathFile)

                Case menuType.PrintCross, menuType.PrintSearch _
                    : intResult = modForms.frmPrintCross.SaveSettings(strResultPathFile)

                Case menuType.PrintDoc_Results _
                    : intResult = modForms.frmPrintDoc.SaveSettings(strResultPathFile)

                Case menuType.ExportVoc _
                    : intResult = modForms.frmExportDB.SaveSettings(strResultPathFile)

                Case menuType.ExportAudio _
                    : intResult = modForms.frmSmartAudio.SaveSettings(strResultPathFile)

                Case menuType.ExportPic _
                    : intResult = modForms.frmSmartMobile.SaveSettings(strResultPathFile)

                Case menuType.ImportText, menuType.ExportText _
                    : intResult = modForms.frmTextFile.SaveSettings(strResultPathFile)

                Case menuType.ExportMedia _
                    : intResult = modForms.frmCompileMedia.SaveSettings(strResultPathFile)

                Case menuType.ExportSwap _
                    : intResult = modForms.frmExportSwap.SaveSettings(strResultPathFile)

                Case menuType.Style _
                    : intResult = frmStyle.SaveSettings(strResultPathFile)

                Case menuType.DBTable _
                    : intResult = frmDBTable.SaveSettings(strResultPathFile)

                Case Else
                    intResult = -1
                    modMain.UnexpectedCase("")

            End Select

            ' A result of 0 counts as success, and the list is rebuilt so the new or replaced file
            ' appears.
            If intResult = 0 Then CreateList()

        Catch errX As Exception

            ErrorMsg(genuErrorLevel.High, errX, strResultPathFile, "")

        End Try

    End Sub

#Region "     Standard Settings"

    ''' <summary>
    ''' Toggles the selected entry as the default file for this type. Choosing the entry that is
    ''' already the default clears it; otherwise the entry's caption is stored in mWinOpt.
    ''' </summary>
    Private Sub cmdSettingsStandard_Click(sender As Object, e As EventArgs)

        Dim strPathFileName As String           ' Pfad + Dateiname

        ' Style never has a default.
        If meintType = menuType.Style Then Return

        If mlstSettings.SelectedIndex = -1 Then

            modMain.MsgBoxWithProgramTitle(
                modMain.Ty("Bitte klicken Sie zuerst einen Eintrag in der Liste der " &
                     "verfügbaren Einstellungen an!§02716§"),
                MsgBoxStyle.OkOnly)

            SecureSetFocus(mlstSettings)
            Return

        End If

        ' An entry already shown with the standard marker is the current default. Storing an empty
        ' string removes it, so a second click turns the default off.
        If clsFileListElem.CaptionHasStandardSuffix(mlstSettings.Text) Then

            strPathFileName = ""

        Else

            ' Only the standard marker is removed. The location prefix stays in the stored
            ' caption, and PathFileOfCaption later uses it to pick the folder.
            strPathFileName = clsFileListElem.NoStandardSuffix(mlstSettings.Text)

        End If

        Select Case Type

            Case menuType.ExportAudio : mWinOpt.mstrSmartAudioStandardFile = strPathFileName
            Case menuType.ExportPic : mWinOpt.mstrSmartMobileStandardFile = strPathFileName
            Case menuType.ExportMedia : mWinOpt.mstrCompileMediaStandardFile = strPathFileName
            Case menuType.ExportText : mWinOpt.mstrTextExportStandardFile = strPathFileName
            Case menuType.ExportVoc : mWinOpt.mstrExDbStandardFile = strPathFileName
            Case menuType.ExportSwap : mWinOpt.mstrExSwStandardFile = strPathFileName
            Case menuType.ImportText : mWinOpt.mstrTextImportStandardFile = strPathFileName
            Case menuType.PrintCard : mWinOpt.mstrPrCaStandardFile = strPathFileName
            Case menuType.PrintCross : mWinOpt.mstrPrintCrossStandardFile = strPathFileName
            Case menuType.PrintList : mWinOpt.mstrPrLiStandardFile = strPathFileName
            Case menuType.PrintSearch : mWinOpt.mstrPrintSearchStandardFile = strPathFileName
            Case menuType.PrintDoc_Results : mWinOpt.mstrPrintDocResultsStandardFile = strPathFileName
            Case menuType.DBTable : mWinOpt.mstrTablStandardFile = strPathFileName
            Case Else
                modMain.UnexpectedCase("")
        End Select

        ' Rebuilds the list so the standard marker moves to the new default, or disappears.
        CreateList()

    End Sub

#End Region

#End Region

#End Region

#Region "     Load, Select and KillElement"

#Region "     Load Element"

    ''' <summary>
    ''' Loads the selected entry into the owning form. It also stores the bare name, without
    ''' markers, in mstrSettingsFile and the name box, so a later save offers the same name.
    ''' </summary>
    Private Sub cmdLoadSettings_Click(sender As Object, e As EventArgs)
        Dim strCaption As String      ' Dateibezeichnung in der Liste
        Dim strPathFile As String      ' Dateiname

        strCaption = mlstSettings.Text

        If String.IsNullOrEmpty(strCaption) Then

            modMain.MsgBoxWithProgramTitle(
                modMain.Ty("Bitte markieren Sie die Einstellungs-Datei, " &
                           "die Sie laden möchten!§03244§"),
                MsgBoxStyle.OkOnly)

            SecureSetFocus(mlstSettings)
            Return

        End If

        strPathFile = PathFileOfCaption(strCaption)
        mstrSettingsFile = clsFileListElem.NoLocationPrefix(clsFileListElem.NoStandardSuffix(strCaption))

        If Not mtxtSettingsFile Is Nothing Then
            mtxtSettingsFile.Text = mstrSettingsFile
        End If

        ' The result of LoadSettings is not checked here; the name fields are already updated.
        LoadSettings(strPathFile)
    End Sub

    ''' <summary>
    ''' Double-click behaves like the Load button.
    ''' </summary>
    Private Sub lstSettings_DoubleClick(sender As Object, e As EventArgs)
        cmdLoadSettings_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Delete with no modifier keys copies the caption into the name fields and then asks
    ''' KillElement to delete that entry.
    ''' </summary>
    Private Sub lstSettings_KeyDown(sender As Object, e As KeyEventArgs)

        If _
            e.KeyCode = Keys.Delete And
            Not e.Shift And Not e.Control And
            Not e.Alt Then

            ' Only the standard marker is stripped here, so the location prefix, if any, stays in
            ' the name.
            mstrSettingsFile = clsFileListElem.NoStandardSuffix(mlstSettings.Text)

            If Not mtxtSettingsFile Is Nothing Then _
                mtxtSettingsFile.Text = mstrSettingsFile

            KillElement(mlstSettings.Text)

        End If
    End Sub

#End Region

    ''' <summary>
    ''' Shows the selected file's location and description as the list's tooltip, and updates the
    ''' standard button.
    ''' </summary>
    Private Sub lstSettings_SelectedIndexChanged(sender As Object, e As EventArgs)

        ' List changes made before Initialize finishes are ignored.
        If Not mblnInitialized Then Return


        Dim optSmartAudio As clsSmartAudioOpt
        Dim optSmartMobile As clsSmartMobileOpt
        Dim optCompileMedia As clsCompileMediaOpt
        Dim optTabSep As clsTextExportOpt
        Dim optExportDB As clsExportDBOpt
        Dim optExportSwap As clsExportSwapOpt
        Dim optTextFile As clsTextImportOpt
        Dim optPrintCard As clsPrintCardOpt
        Dim optPrintCross As clsPrintCrossOpt
        Dim optPrintList As clsPrintListOpt
        Dim optPrintDoc As clsPrintDocOpt
        Dim optTable As clsDBTableOpt
        Dim strDescription As String
        Dim strPathFile As String
        Dim err As Exception

        Try

            If Type <> menuType.Style Then _
                    ShowCmdStandard(mlstSettings.SelectedIndex >= 0)
            ' An empty selection gives an empty caption. Any error while building the path or
            ' reading the file is caught below and leaves the tooltip as it was.
            strPathFile = PathFileOfCaption(mlstSettings.Text)

            ' Each branch loads a fresh options object for its type only to read
            ' mstrFileDescription, so the open form's settings are not changed.
            Select Case Type

                Case menuType.ExportAudio : optSmartAudio = New clsSmartAudioOpt(Nothing) _
                                        : optSmartAudio.Load(modMain.genuVersion.V5, strPathFile) _
                                        : strDescription = optSmartAudio.mstrFileDescription
                Case menuType.ExportPic : optSmartMobile = New clsSmartMobileOpt(Nothing) _
                                    : optSmartMobile.Load(modMain.genuVersion.V5, strPathFile) _
                                    : strDescription = optSmartMobile.mstrFileDescription
                Case menuType.ExportMedia : optCompileMedia = New clsCompileMediaOpt _
                                        : optCompileMedia.Load(modMain.genuVersion.V5, strPathFile) _
                                        : strDescription = optCompileMedia.mstrFileDescription


                Case menuType.ExportText : optTabSep = New clsTextExportOpt _
                                            : optTabSep.Load(modMain.genuVersion.V5, strPathFile) _
                                            : strDescription = optTabSep.mstrFileDescription
                Case menuType.ExportVoc : optExportDB = New clsExportDBOpt _
                                            : optExportDB.Load(modMain.genuVersion.V5, strPathFile) _
                                            : strDescription = optExportDB.mstrFileDescription
                Case menuType.ExportSwap : optExportSwap = New clsExportSwapOpt _
                                              : optExportSwap.Load(modMain.genuVersion.V5, strPathFile) _
                                              : strDescription = optExportSwap.mstrFileDescription

                Case menuType.ImportText : optTextFile = New clsTextImportOpt _
                                            : optTextFile.Load(modMain.genuVersion.V5, strPathFile) _
                                            : strDescription = optTextFile.mstrFileDescription
                Case menuType.PrintCard : optPrintCard = New clsPrintCardOpt _
                                            : optPrintCard.Load(modMain.genuVersion.V5, strPathFile) _
                                            : strDescription = optPrintCard.mstrFileDescription
                Case menuType.PrintCross, menuType.PrintSearch : optPrintCross = New clsPrintCrossOpt _
                                           : optPrintCross.Load(modMain.genuVersion.V5, strPathFile) _
                                           : strDescription = optPrintCross.mstrFileDescription
                Case menuType.PrintList : optPrintList = New clsPrintListOpt _
                                          : optPrintList.Load(modMain.genuVersion.V5, strPathFile) _
                                          : strDescription = optPrintList.mstrFileDescription
                Case menuType.PrintDoc_Results : optPrintDoc = New clsPrintDocOpt _
                                        : optPrintDoc.Load(modMain.genuVersion.V5, strPathFile) _
                                        : strDescription = optPrintDoc.mstrFileDescription
                ' Style reads only the description through clsStys instead of a full options
                ' object.
                Case menuType.Style : strDescription = clsStys.LoadDescription(modMain.genuVersion.V5, strPathFile)
                Case menuType.DBTable : optTable = New clsDBTableOpt _
                                      : optTable.Load(modMain.genuVersion.V5, strPathFile) _
                                      : strDescription = optTable.mstrFileDescription

                Case Else : strDescription = ""

            End Select

            ' The tooltip is attached to the whole ListBox, so it follows the last selection
            ' rather than the entry under the mouse.
            mToolTip.SetToolTip(mlstSettings, ToolTip(mlstSettings.Text, strDescription))

        Catch err

        End Try

    End Sub

#Region "     Settings Description"

    Private Sub txtSettingsFile_Enter(sender As Object, e As EventArgs)
        TxtEnter(sender, e)
    End Sub

    ''' <summary>
    ''' Pressing Enter in the name box saves at once, except for Style. Key filtering is shared with
    ''' other callers through SharedTxtSettingsFile_KeyPress.
    ''' </summary>
    Private Sub txtSettingsFile_KeyPress(sender As Object, e As KeyPressEventArgs)

        If SharedTxtSettingsFile_KeyPress(meintType, sender, e) Then _
            cmdSaveSettings_Click(Nothing, Nothing)

    End Sub

    ''' <summary>
    ''' Shared so that other dialogs can apply the same key rules. It returns True when Enter should
    ''' trigger a save, which is for every type except Style.
    ''' </summary>
    Friend Shared Function SharedTxtSettingsFile_KeyPress( _
            veintType As menuType, sender As Object, e As KeyPressEventArgs) As Boolean

        Dim blnEnter As Boolean = False

        If e.KeyChar = ControlChars.Cr Then

            Select Case veintType

                Case menuType.Style

                Case Else
                    blnEnter = True

            End Select

            ' Enter is always marked handled, so the text box never receives the key, even for
            ' Style where no save follows.
            e.Handled = True

        ElseIf IsInvalidFileNameChar(e.KeyChar, True, True) Then

            ' Characters that IsInvalidFileNameChar rejects are dropped while typing, so the name
            ' can become a file name.
            e.Handled = True

        End If

        Return blnEnter

    End Function

    Private Sub txtSettingsFile_Validating(sender As Object, e As CancelEventArgs)
        SharedTxtSettingsFile_Validating(mtxtSettingsFile)
    End Sub

    ''' <summary>
    ''' Replaces the text with its normalized file name when the box loses focus, using the same
    ''' arguments as the save.
    ''' </summary>
    Friend Shared Sub SharedTxtSettingsFile_Validating(vtxtSettingsFile As TextBox)
        vtxtSettingsFile.Text = modCommonFile.FileNameOfStr(vtxtSettingsFile.Text, False, 40, True)
    End Sub

    Private Sub txtSettingsDescription_KeyPress(sender As Object, e As KeyPressEventArgs)
        SharedTxtSettingsDescription_KeyPress(sender, e)
    End Sub

    ''' <summary>
    ''' Each typed double quote becomes a single quote before it reaches the description box.
    ''' </summary>
    Friend Shared Sub SharedTxtSettingsDescription_KeyPress(sender As Object, e As KeyPressEventArgs)
        If e.KeyChar = ControlChars.Quote Then e.KeyChar = "'"c
    End Sub

#End Region

#Region "     Display Properties"

    ''' <summary>
    ''' Sets enabled to the given state and always makes the button visible. The Nothing check
    ''' covers the state after Dispose.
    ''' </summary>
    Private Sub ShowCmdStandard(vblnActive As Boolean)

        If Not mcmdSettingsStandard Is Nothing Then

            mcmdSettingsStandard.Enabled = vblnActive

            modCommonControl.SetCtrVisible(mcmdSettingsStandard, True)
        End If

    End Sub

#End Region

#End Region

End Class
