''' <summary>
''' Settings and run of "Media-Sammlungen zusammenstellen" (frmMediaCompose): media files are copied
''' into a media collection, taken from the media files linked to V+files, from a reference table
''' (text -> file below a folder), from existing media collections, or (Tools) from the audio
''' recording database. ToolsCreateDownload uses the database run for one V+file.
''' </summary>
Friend Class clsMediaComposeOpt

    'Source and media type:
    Friend meintSource As frmMediaCompose.menuSource
    ''' <summary>
    ''' Media type that AddMed and StartMedColl use to test, read and add keys, so only media of
    ''' this one type are taken from source collections and checked for duplicates.
    ''' </summary>
    Friend meintMedType As genuMT
    Friend mISOLang As clsISOLang
    Friend meintFilter As frmMediaCompose.menuFilter
    ''' <summary>
    ''' Zero-based list of the checked V+files; StartVF and the VF filter of StartDatabase walk it
    ''' in this order.
    ''' </summary>
    Friend mSourceVF() As clsVFListItem
    Friend mLinType As New clsAudioListLinType
    Friend mblnUseRigForEndings As Boolean
    Friend mstrMedPath As String
    ''' <summary>
    ''' Read from index 1 to mintNRefItem by StartRefTable, so slot 0 is not used as an item.
    ''' </summary>
    Friend mRefItem() As clsComposeRefItem
    Friend mintNRefItem As Integer
    ''' <summary>
    ''' GetFromFrm sets this to an empty array rather than Nothing, so StartMedColl can loop over it
    ''' without a check.
    ''' </summary>
    Friend mSourceMedColl() As clsMediaCollInfo
    Friend mstrDatabasePath As String
    ''' <summary>
    ''' Trimmed speaker names in priority order, handed to clsZAudioTable.FileOfKey when one
    ''' recording is chosen for a key.
    ''' </summary>
    Friend mstrSpeakerPriority() As String

    'Filter of the keys of source collections:
    Friend mblnFilter As Boolean
    Friend mintFilterText As Integer            '0 any, 1 only words, 2 only sentences
    Friend mstrFilterTextMin As String          'Nothing: no limit
    Friend mstrFilterTextMax As String
    ''' <summary>
    ''' Inclusive lower bound of the key change date; Date.MinValue lets every date pass.
    ''' </summary>
    Friend mdtmFilterDateMin As Date = Date.MinValue
    ''' <summary>
    ''' Exclusive upper bound. GetFromFrm adds one day to the chosen date, and KeyPasses rejects
    ''' dates at or above this value.
    ''' </summary>
    Friend mdtmFilterDateMax As Date = Date.MaxValue
    Friend mintFilterTested As Integer          '0 any, 1 only checked, 2 only unchecked
    Friend mintFilterDeleted As Integer         '0 any, 1 only active, 2 only deleted
    Friend mintFilterBookmark As Integer        '0 any, 1 only with, 2 only without

    'Collections whose media are not copied again:
    Friend mstrIgnorePathFile() As String

    'Destination:
    Friend mblnDestFileNew As Boolean
    Friend meintDestFileNewLocation As clsFile.menuLocation
    Friend mstrDestFileNew As String
    ''' <summary>
    ''' Existing collection to append to. DestPathFile uses it only when mblnDestFileNew is False.
    ''' </summary>
    Friend mDestFileAppend As clsMediaCollInfo
    Friend meintDestLocationTools As clsFile.menuLocation
    ''' <summary>
    ''' Name of the word collection for database sources. When it equals mstrDestFileToolsTSent,
    ''' Start opens a single collection for words and sentences.
    ''' </summary>
    Friend mstrDestFileToolsTWord As String
    Friend mstrDestFileToolsTSent As String
    Friend mblnVFNewSuffix As Boolean
    Friend mstrVFNewSuffix As String
    ''' <summary>
    ''' The four mintDestEntrySet values are combo indexes applied in AddMed to each newly added
    ''' key; 0 always leaves the value as AddMed created it.
    ''' </summary>
    Friend mintDestEntrySetDate As Integer      '0 keep, 1 today
    Friend mintDestEntrySetTested As Integer    '0 keep, 1 unchecked, 2 checked
    Friend mintDestEntrySetDeleted As Integer   '0 keep, 1 active, 2 deleted
    Friend mintDestEntrySetBookmark As Integer  '0 keep, 1 without, 2 with

    'Audio:
    Friend mblnConvertAudio As Boolean
    ''' <summary>
    ''' Only read when mblnConvertAudio is True. MP3AndWav also decodes MP3 sources to WAV before
    ''' treating them.
    ''' </summary>
    Friend meintConvertAudioFormat As frmMediaCompose.menuConvertAudioFormat
    Friend mblnAudioCut As Boolean
    Friend mblnAudioNormalize As Boolean
    Friend mblnAudioCompress As Boolean

    'Run:
    Friend mblnCancel As Boolean
    ''' <summary>
    ''' Open only during Start: created there, written by the Start* routines through AddMed, then
    ''' closed and set to Nothing.
    ''' </summary>
    Private mMedCollDest As clsMediaColl
    ''' <summary>
    ''' Receives the sentence keys of database runs. It is the same object as mMedCollDest unless
    ''' the word and sentence names differ.
    ''' </summary>
    Private mMedCollDestTSent As clsMediaColl
    ''' <summary>
    ''' Set by Start so that ConvertedAudio can create temp files and call the MP3 coder for this
    ''' user.
    ''' </summary>
    Private mUser As clsUser

    ''' <summary>
    ''' The three database sources read finished recordings through clsZAudioTable instead of media
    ''' files. Several settings depend on this: the Tools destination, no conversion, and the
    ''' database path check.
    ''' </summary>
    Friend Shared Function SourceIsDatabase(ByVal veintSource As frmMediaCompose.menuSource) As Boolean
        Select Case veintSource
            Case frmMediaCompose.menuSource.Database_MP3, frmMediaCompose.menuSource.Database_PCM_normalized, _
                 frmMediaCompose.menuSource.Database_PCM_raw
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' Copies every control value into fields so the run no longer reads the form. Call
    ''' CheckIntegrity with the same form afterwards to validate the values.
    ''' </summary>
    Friend Sub GetFromFrm(ByVal frm As frmMediaCompose)
        Dim intI As Integer

        With frm
            meintSource = .CurSource
            meintMedType = .CurMedType
            mISOLang = .CurISOLang
            meintFilter = .CurFilter
            ' With no checked item, Count - 1 is -1 and ReDim gives an empty array, so the loop
            ' below does not run.
            ReDim mSourceVF(.lstSourceVF.CheckedItems.Count - 1)
            For intI = 0 To mSourceVF.Length - 1
                mSourceVF(intI) = CType(.lstSourceVF.CheckedItems(intI), clsVFListItem)
            Next intI
            mLinType.GetFromFrm(frm)
            mblnUseRigForEndings = BlnOfChk(.chkUseRigForEndings)
            mstrMedPath = .txtMedPath.Text
            mRefItem = .mRefItem
            mintNRefItem = .mintNRefItem
            mSourceMedColl = clsMediaCollList.GetSelectedItems(.lstSourceMedColl)
            ' GetSelectedItems gives Nothing when no collection is checked.
            If mSourceMedColl Is Nothing Then mSourceMedColl = New clsMediaCollInfo() {}
            mstrDatabasePath = .txtDatabasePath.Text
            ' For example, "A, B" splits into "A" and " B", and the loop trims that to "A" and
            ' "B", keeping the typed order as the priority.
            mstrSpeakerPriority = Split(.txtSpeakerPriority.Text, ",")
            For intI = 0 To mstrSpeakerPriority.Length - 1
                mstrSpeakerPriority(intI) = Trim(mstrSpeakerPriority(intI))
            Next intI

            mblnFilter = BlnOfChk(.chkSourceMedCollFilter)
            mintFilterText = .cboFilterText.SelectedIndex
            ' Nothing means "no limit" to KeyPasses. An unchecked box therefore yields Nothing,
            ' not the text still in the field.
            mstrFilterTextMin = If(BlnOfChk(.chkFilterTextMin), .txtFilterTextMin.Text, Nothing)
            mstrFilterTextMax = If(BlnOfChk(.chkFilterTextMax), .txtFilterTextMax.Text, Nothing)
            mdtmFilterDateMin = If(BlnOfChk(.chkFilterDateMin), .mTxtFilterDateMin.ToDate(), Date.MinValue)
            ' One day is added so the whole chosen day is included: a key changed at any time on
            ' that day lies below midnight of the next day, which KeyPasses treats as exclusive.
            mdtmFilterDateMax = If(BlnOfChk(.chkFilterDateMax), .mTxtFilterDateMax.ToDate().AddDays(1), Date.MaxValue)
            mintFilterTested = .cboFilterTested.SelectedIndex
            mintFilterDeleted = .cboFilterDeleted.SelectedIndex
            mintFilterBookmark = .cboFilterBookmark.SelectedIndex

            ' Only the paths are kept. AddMed asks gMediaCollManager by path whether an ignored
            ' collection already has a key.
            If BlnOfChk(.chkIgnore) Then
                Dim aIgnore() As clsMediaCollInfo = clsMediaCollList.GetSelectedItems(.lstIgnore)
                If aIgnore Is Nothing Then aIgnore = New clsMediaCollInfo() {}
                ReDim mstrIgnorePathFile(aIgnore.Length - 1)
                For intI = 0 To aIgnore.Length - 1
                    mstrIgnorePathFile(intI) = aIgnore(intI).mstrPathFile
                Next intI
            Else
                mstrIgnorePathFile = New String() {}
            End If

            ' The new-file fields are always read; DestPathFile and CheckIntegrity decide by
            ' mblnDestFileNew which of the two destinations counts.
            mblnDestFileNew = BlnOfOpt(.optDestFileNew)
            meintDestFileNewLocation = .CurDestFileNewLocation()
            mstrDestFileNew = Trim(.txtDestFileNew.Text)
            mDestFileAppend = TryCast(.cboDestFileAppend.SelectedItem, clsMediaCollInfo)
            meintDestLocationTools = .meintCall_DestLocationTools
            mstrDestFileToolsTWord = .mstrDestFileToolsTWord
            mstrDestFileToolsTSent = .mstrDestFileToolsTSent
            mblnVFNewSuffix = BlnOfChk(.chkVFNewSuffix)
            mstrVFNewSuffix = .txtVFNewSuffix.Text
            mintDestEntrySetDate = .cboDestEntrySetDate.SelectedIndex
            mintDestEntrySetTested = .cboDestEntrySetTested.SelectedIndex
            mintDestEntrySetDeleted = .cboDestEntrySetDeleted.SelectedIndex
            mintDestEntrySetBookmark = .cboDestEntrySetBookmark.SelectedIndex

            ' Conversion is forced off for media other than audio and for database sources, so the
            ' audio options below have no effect in those runs.
            mblnConvertAudio = BlnOfChk(.chkConvertAudio) And meintMedType = genuMT.Aud And Not SourceIsDatabase(meintSource)
            meintConvertAudioFormat = .CurConvertAudioFormat
            mblnAudioCut = BlnOfChk(.chkAudioCut)
            mblnAudioNormalize = BlnOfChk(.chkAudioNormalize)
            mblnAudioCompress = BlnOfChk(.chkAudioCompress)
        End With
    End Sub

    ''' <summary>
    ''' Settings of ToolsCreateDownload: the finished MP3 files of the recording database for the
    ''' entries of the open V+file in its language vintDepthMed, into collections of source File
    ''' (separate ones for words and sentences if vblnSeparateWrdAndPhr).
    ''' </summary>
    Friend Sub SetCreateDownload(ByVal vAct As clsAct, ByVal vintDepthMed As Integer, ByVal vstrServerPath As String, _
                                 ByVal vblnSeparateWrdAndPhr As Boolean)
        ' Fills the same fields as GetFromFrm without a form: database MP3s for the one V+file. No
        ' reference table, collection source or key filter is set.
        meintSource = frmMediaCompose.menuSource.Database_MP3
        meintMedType = genuMT.Aud
        ' The ISO language of the V+file at depth vintDepthMed decides which recordings of the
        ' database are loaded.
        mISOLang = vAct.mVF.Lang(vintDepthMed).ISOLang
        meintFilter = frmMediaCompose.menuFilter.VF
        mSourceVF = New clsVFListItem() {New clsVFListItem(vAct)}
        mLinType.SetPrefsForCreateDownload()
        mstrDatabasePath = vstrServerPath
        ' Nothing is passed on to FileOfKey as the speaker priority for every key.
        mstrSpeakerPriority = Nothing
        ' Empty, not Nothing, because AddMed loops over it with For Each.
        mstrIgnorePathFile = New String() {}
        meintDestLocationTools = clsFile.menuLocation.Personal
        ' One suggested name is built from the V+file's folder and base name. When words and
        ' sentences are not separated, that one name serves both.
        mstrDestFileToolsTWord = clsMediaCollInfo.SuggestName(genuMT.Aud, mISOLang, genuVersion.V5, clsInstallInfo.menuProduct.None, _
            clsMediaCollInfo.menuSource.File, vAct.mstrFolder, vAct.FileWithoutSuffix(), True, Not vblnSeparateWrdAndPhr, False)
        If vblnSeparateWrdAndPhr Then
            mstrDestFileToolsTSent = clsMediaCollInfo.SuggestName(genuMT.Aud, mISOLang, genuVersion.V5, clsInstallInfo.menuProduct.None, _
                clsMediaCollInfo.menuSource.File, vAct.mstrFolder, vAct.FileWithoutSuffix(), False, True, False)
        Else
            ' Equal names make Start open one collection and route both key kinds into it.
            mstrDestFileToolsTSent = mstrDestFileToolsTWord
        End If
    End Sub

    ''' <summary>
    ''' Word and sentence collections share the media folder of meintDestLocationTools and differ
    ''' only in file name.
    ''' </summary>
    Friend Function DestPathFileToolsTWord(ByVal vInstallInfo As clsInstallInfo, ByVal vUser As clsUser) As String
        Return PathAndFile(vInstallInfo.Path(meintDestLocationTools, clsFile.menuFolder.Media, vUser), mstrDestFileToolsTWord)
    End Function

    Friend Function DestPathFileToolsTSent(ByVal vInstallInfo As clsInstallInfo, ByVal vUser As clsUser) As String
        Return PathAndFile(vInstallInfo.Path(meintDestLocationTools, clsFile.menuFolder.Media, vUser), mstrDestFileToolsTSent)
    End Function

    ''' <summary>
    ''' Returns the destination without the collection suffix. Start adds gstrSUFFIX_MI itself. An
    ''' empty string, meaning no destination, makes Start return -1.
    ''' </summary>
    Private Function DestPathFile(ByVal vInstallInfo As clsInstallInfo, ByVal vUser As clsUser) As String
        If mblnDestFileNew Then
            Return PathAndFile(vInstallInfo.Path(meintDestFileNewLocation, clsFile.menuFolder.Media, vUser), mstrDestFileNew)
        ElseIf mDestFileAppend IsNot Nothing Then
            ' An appended collection is known by its full path with suffix, so the suffix is cut
            ' off to match the form used for a new file.
            Return NoSuffix(mDestFileAppend.mstrPathFile, gstrSUFFIX_MI(genuVersion.V5), False)
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' True when the run writes into collections that are not the user's own, so that the list of
    ''' installed and common collections must be loaded again.
    ''' </summary>
    Friend ReadOnly Property ChangesCommonMedColls() As Boolean
        Get
            ' Follows the same destination choice as Start: database runs always use the Tools
            ' location, whatever mblnDestFileNew says.
            Dim eintLocation As clsFile.menuLocation
            If SourceIsDatabase(meintSource) Then
                eintLocation = meintDestLocationTools
            ElseIf mblnDestFileNew Then
                eintLocation = meintDestFileNewLocation
            ElseIf mDestFileAppend IsNot Nothing Then
                eintLocation = mDestFileAppend.meintLocation
            Else
                Return False
            End If
            Return eintLocation <> clsFile.menuLocation.Personal
        End Get
    End Property

    ''' <summary>
    ''' Checks the settings taken by GetFromFrm; a wrong one is shown at its control and gives False.
    ''' </summary>
    Friend Function CheckIntegrity(ByVal frm As frmMediaCompose) As Boolean
        Dim strMsg As String = ""
        Dim ctr As Control = Nothing

        ' Checks stop at the first failure, so only one message is shown. Database sources skip
        ' the destination checks because they use the Tools names instead.
        If SourceIsDatabase(meintSource) Then
            If String.IsNullOrEmpty(mstrDatabasePath) OrElse Not PathExists(mstrDatabasePath) Then
                strMsg = Ty("Bitte stellen Sie zunächst einen gültigen Quellordner ein, in dem sich die Quell-Media-Dateien befinden!§07842§")
                ctr = frm.txtDatabasePath
            End If
        ElseIf mblnDestFileNew And String.IsNullOrEmpty(mstrDestFileNew) Then
            strMsg = Ty("Der Dateiname der Zieldatei ist ungültig. Bitte ändern Sie die Einstellungen zum Dateinamen.§07385§")
            ctr = frm.txtDestFileNew
        ElseIf Not mblnDestFileNew And mDestFileAppend Is Nothing Then
            strMsg = Ty("Der Dateiname der Zieldatei ist ungültig. Bitte ändern Sie die Einstellungen zum Dateinamen.§07385§")
            ctr = frm.cboDestFileAppend
        ElseIf meintSource = frmMediaCompose.menuSource.RefTable And (String.IsNullOrEmpty(mstrMedPath) OrElse Not PathExists(mstrMedPath)) Then
            strMsg = Ty("Bitte stellen Sie zunächst einen gültigen Quellordner ein, in dem sich die Quell-Media-Dateien befinden!§07842§")
            ctr = frm.txtMedPath
        End If
        ' A control is set for every failure, so a Nothing ctr means all checks passed.
        If ctr Is Nothing Then Return True
        MsgBoxWithProgramTitle(strMsg, MsgBoxStyle.OkOnly)
        SecureSetFocus(ctr)
        Return False
    End Function

#Region "Run"

    ''' <summary>
    ''' Composes the collection(s). vblnAskToAppend: ask before a new collection is added to an
    ''' existing one of the same name (ToolsCreateDownload has decided that already).
    ''' </summary>
    Friend Function Start(ByVal vInstallInfo As clsInstallInfo, ByVal vUser As clsUser, ByVal vStat As clsCompileMediaStat, _
                          ByVal veintAuthorType As clsVF.menuAuthorType, ByVal vLog As clsToolsLog, _
                          ByVal vblnAskToAppend As Boolean) As Integer
        Dim strDestPathFile As String

        ' Cleared here because AddMed, the Start* routines and the callers share this flag for one
        ' run.
        mblnCancel = False
        mUser = vUser
        vStat.Clear()

        If SourceIsDatabase(meintSource) Then
            strDestPathFile = DestPathFileToolsTWord(vInstallInfo, vUser)
        Else
            strDestPathFile = DestPathFile(vInstallInfo, vUser)
        End If
        ' Returns -1 without a message. CheckIntegrity is what reports a missing destination.
        If String.IsNullOrEmpty(strDestPathFile) Then Return -1
        ' Only a new, non-database destination whose V5 collection file already exists raises the
        ' question. No and Cancel, and Cancel is the default, both end the run with mblnCancel
        ' set.
        If vblnAskToAppend And mblnDestFileNew And Not SourceIsDatabase(meintSource) _
           AndAlso FileExists(WithSuffix(strDestPathFile, gstrSUFFIX_MI(genuVersion.V5))) Then
            If MsgBoxNormal(Tx(Ty("Die Media-Sammlung ~1 existiert bereits. Möchten Sie die bestehende Sammlung erweitern?§04323§"), strDestPathFile), _
                            MsgBoxStyle.YesNoCancel Or MsgBoxStyle.DefaultButton3, Ty("Neue Media-Sammlung erstellen§04324§")) <> MsgBoxResult.Yes Then
                mblnCancel = True
                Return -1
            End If
        End If

        ' Builds the folder tree of the destination so that a new collection can be created there.
        CreateDirTree(strDestPathFile, True)
        mMedCollDest = New clsMediaColl(veintAuthorType, genuVersion.V5, strDestPathFile, True)
        mMedCollDestTSent = mMedCollDest
        If SourceIsDatabase(meintSource) AndAlso mstrDestFileToolsTSent <> mstrDestFileToolsTWord Then
            mMedCollDestTSent = New clsMediaColl(veintAuthorType, genuVersion.V5, DestPathFileToolsTSent(vInstallInfo, vUser), True)
        End If
        vStat.mstrDestPathFile = WithSuffix(strDestPathFile, gstrSUFFIX_MI(genuVersion.V5))
        vStat.mlngTotalSize = SecureFileSize(mMedCollDest.DataPathFile)
        vStat.Refresh(frmCompileMediaInfo)

        ' Case Else takes all three database sources; StartDatabase then picks the file variant
        ' per source.
        Select Case meintSource
            Case frmMediaCompose.menuSource.VF
                StartVF(vUser, vStat)
            Case frmMediaCompose.menuSource.RefTable
                StartRefTable(vStat, vLog)
            Case frmMediaCompose.menuSource.MedColl
                StartMedColl(vUser, vStat)
            Case Else
                StartDatabase(vUser, vStat, vLog)
        End Select

        ' The collections are closed even after a cancel, so the keys added up to that point are
        ' saved.
        CloseDest(mMedCollDestTSent)
        If mMedCollDestTSent IsNot mMedCollDest Then CloseDest(mMedCollDest)
        mMedCollDest = Nothing
        mMedCollDestTSent = Nothing
        vStat.Refresh(frmCompileMediaInfo)
        ' Returns 0 also when the run was cancelled during copying; callers read mblnCancel to
        ' tell.
        Return 0
    End Function

    ''' <summary>
    ''' Takes the collection out of the manager's open collections by its index path first, then
    ''' saves, closes and disposes it. It must not be used afterwards.
    ''' </summary>
    Private Shared Sub CloseDest(ByVal vMedColl As clsMediaColl)
        gMediaCollManager.Close(vMedColl.IndexPathFile)
        vMedColl.Save(False)
        vMedColl.Close()
        vMedColl.Dispose()
    End Sub

    ''' <summary>
    ''' The media linked to the entries of the V+files; the V+files keep their text keys (saved
    ''' under the new suffix), as uctCompileMedia does it for one file.
    ''' </summary>
    Private Sub StartVF(ByVal vUser As clsUser, ByVal vStat As clsCompileMediaStat)
        ' clsCompileMediaOpt does the copying for V+files. Its audio options repeat the conversion
        ' settings so V+file media are treated as ConvertedAudio treats the other sources.
        Dim opt As New clsCompileMediaOpt
        Dim intLang As Integer

        With opt
            .meintMedType = meintMedType
            .mblnMedOfWrd = mLinType.mblnAnyWrd
            .mblnMedOfPhr = mLinType.mblnAnyPhr
            .mblnMedOfAdds = mLinType.mblnWrdAddInfo Or mLinType.mblnPhrAddInfo
            .mblnUseRigForEndings = mblnUseRigForEndings
            ' WAV is kept only when no conversion runs or the format is not MP3AndWav, for example
            ' with conversion on and MP3AndWav chosen the flag becomes False.
            .mblnAudioOnlyWav = Not mblnConvertAudio OrElse meintConvertAudioFormat <> frmMediaCompose.menuConvertAudioFormat.MP3AndWav
            .mblnAudioCut = mblnConvertAudio And mblnAudioCut
            .mblnAudioNormalize = mblnConvertAudio And mblnAudioNormalize
            .mblnAudioCompress = mblnConvertAudio And mblnAudioCompress
            .mblnVFNewSuffix = mblnVFNewSuffix
            .mstrVFNewSuffix = mstrVFNewSuffix
            ' clsCompileMediaOpt counts its ignore files from 1.
            .mintNIgnorePathFile = mstrIgnorePathFile.Length
            ' ReDim with the count gives count + 1 slots; two ignore files give slots 0 to 2, and
            ' Array.Copy fills 1 and 2, leaving 0 empty.
            ReDim .mstrIgnorePathFile(mstrIgnorePathFile.Length)
            Array.Copy(mstrIgnorePathFile, 0, .mstrIgnorePathFile, 1, mstrIgnorePathFile.Length)
            .mMedCollDest = mMedCollDest
        End With
        vStat.mintSourceFileCount = mSourceVF.Length
        For intI As Integer = 0 To mSourceVF.Length - 1
            ' A language index of 1 or 2 selects that side's media. Any other value turns both
            ' flags off for this file.
            intLang = mSourceVF(intI).LangIndex(mISOLang)
            opt.mblnMedOfLang1 = (intLang = 1)
            opt.mblnMedOfLang2 = (intLang = 2)
            vStat.mintSourceFilePos = intI + 1
            opt.StartTreatVF(mSourceVF(intI).meintLocation, mSourceVF(intI).mstrPathFile, Nothing, vUser, vStat)
            ' Both flags are checked: the option object stops on its own cancel, and AddMed
            ' elsewhere could set this class's flag.
            If opt.mblnCancel Or mblnCancel Then Exit For
        Next intI
        ' Passes a cancel raised inside clsCompileMediaOpt on to Start's callers.
        mblnCancel = mblnCancel Or opt.mblnCancel
    End Sub

    ''' <summary>
    ''' Each line of the reference table: the file (below the media folder) under the text as key.
    ''' </summary>
    Private Sub StartRefTable(ByVal vStat As clsCompileMediaStat, ByVal vLog As clsToolsLog)
        Dim strPathFile As String

        vStat.mintSelectionCount = mintNRefItem
        For intI As Integer = 1 To mintNRefItem
            vStat.mintSelectionPos = intI
            With mRefItem(intI)
                vStat.mstrEntryText = .mstrKey
                strPathFile = PathAndFile(mstrMedPath, .mstrFolderFile)
                ' A missing file is logged as an error and the loop goes on with the next line of
                ' the table.
                If Not FileExists(strPathFile) Then
                    vLog.AppendLine(clsToolsLog.menuType.Err, Tx(Ty("Datei '~1' nicht gefunden.§07846§"), strPathFile))
                Else
                    AddMed(mMedCollDest, strPathFile, .mstrKey, vStat)
                End If
            End With
            ' mblnCancel is set by AddMed when the collection refuses a key, which ends the whole
            ' table.
            If mblnCancel Then Exit For
            vStat.MayRefresh(frmCompileMediaInfo)
        Next intI
    End Sub

    ''' <summary>
    ''' The media of the chosen type of existing collections, through the key filter.
    ''' </summary>
    Private Sub StartMedColl(ByVal vUser As clsUser, ByVal vStat As clsCompileMediaStat)
        Dim MedColl As clsMediaColl
        Dim KeyRef As clsMediaCollKeyRef
        Dim strMed As String

        vStat.mintSourceFileCount = mSourceMedColl.Length
        For intI As Integer = 0 To mSourceMedColl.Length - 1
            vStat.mintSourceFilePos = intI + 1
            vStat.mstrSourceFileBase = mSourceMedColl(intI).mstrFileBase
            ' A source that is the destination itself is skipped, so a collection is never read
            ' while it is being written.
            If String.Equals(mSourceMedColl(intI).mstrPathFile, mMedCollDest.IndexPathFile, StringComparison.OrdinalIgnoreCase) Then Continue For
            MedColl = gMediaCollManager.MediaColl(mSourceMedColl(intI).mstrPathFile)
            ' A collection the manager cannot open is skipped without a log entry.
            If MedColl Is Nothing Then Continue For
            vStat.mintSelectionCount = MedColl.KeyRefCount
            vStat.mintSelectionPos = 0
            ' KeyRefFirst and KeyRefNext step a cursor kept inside MedColl, so nothing else may
            ' walk the same collection inside this loop.
            KeyRef = MedColl.KeyRefFirst()
            Do While KeyRef IsNot Nothing
                ' The position counts every key, filtered or not, so it reaches KeyRefCount at the
                ' end of the collection.
                vStat.mintSelectionPos += 1
                If KeyRef.meintMT = meintMedType AndAlso KeyPasses(KeyRef) Then
                    vStat.mstrEntryText = KeyRef.mstrKey
                    ' GetMed may write the media to the user's temp path. Only such a copy is
                    ' deleted after adding, so files elsewhere are left in place.
                    strMed = MedColl.GetMed(KeyRef.mintMedID, vUser.TempPath)
                    If Not String.IsNullOrEmpty(strMed) Then
                        AddMed(mMedCollDest, strMed, KeyRef.mstrKey, vStat)
                        If strMed.StartsWith(vUser.TempPath) Then SecureKill(strMed)
                    End If
                End If
                If mblnCancel Then Exit Do
                vStat.MayRefresh(frmCompileMediaInfo)
                KeyRef = MedColl.KeyRefNext()
            Loop
            If mblnCancel Then Exit For
        Next intI
    End Sub

    ''' <summary>
    ''' All tests must pass; a 0 setting or a Nothing bound drops that test. With mblnFilter off
    ''' every key passes.
    ''' </summary>
    Friend Function KeyPasses(ByVal vKeyRef As clsMediaCollKeyRef) As Boolean
        If Not mblnFilter Then Return True
        With vKeyRef
            Select Case mintFilterText
                Case 1 : If .TextIsTSent() Then Return False
                Case 2 : If Not .TextIsTSent() Then Return False
            End Select
            ' Text bounds are inclusive and compared without regard to case. With min "b" and max
            ' "d", "apple" fails, "d" passes and "delta" fails because it sorts after "d".
            If mstrFilterTextMin IsNot Nothing AndAlso String.Compare(.mstrKey, mstrFilterTextMin, StringComparison.CurrentCultureIgnoreCase) < 0 Then Return False
            If mstrFilterTextMax IsNot Nothing AndAlso String.Compare(.mstrKey, mstrFilterTextMax, StringComparison.CurrentCultureIgnoreCase) > 0 Then Return False
            ' The change date must lie in the range from the minimum up to, but not including, the
            ' maximum. The default bounds let all dates pass.
            If Date.FromBinary(.mlngKeyChangedDate) < mdtmFilterDateMin Or Date.FromBinary(.mlngKeyChangedDate) >= mdtmFilterDateMax Then Return False
            ' The same pattern holds for the next two lines: 1 requires the flag, 2 requires its
            ' absence.
            If (mintFilterTested = 1 And Not .Checked) Or (mintFilterTested = 2 And .Checked) Then Return False
            If (mintFilterDeleted = 1 And .Deleted) Or (mintFilterDeleted = 2 And Not .Deleted) Then Return False
            If (mintFilterBookmark = 1 And Not .Bookmark) Or (mintFilterBookmark = 2 And .Bookmark) Then Return False
        End With
        Return True
    End Function

    ''' <summary>
    ''' Recordings of the database: for the entries of the chosen V+files, or all recordings of the
    ''' language (words, sentences or corrections only, as the filter says).
    ''' </summary>
    Private Sub StartDatabase(ByVal vUser As clsUser, ByVal vStat As clsCompileMediaStat, ByVal vLog As clsToolsLog)
        Dim Table As clsZAudioTable
        Dim AudioList As clsAudioList
        Dim TableFile As clsZAudioTableFile
        Dim strPathFile As String
        Dim strKey As String

        ' The table is loaded from the database folder for the chosen language. Each key is looked
        ' up in it below to find its recording.
        Table = New clsZAudioTable(mstrDatabasePath, mISOLang)
        Table.LoadData(genuVersion.V5, False, False)
        AudioList = New clsAudioList(New clsLanguage(mISOLang.CodeUCase(True), mISOLang))
        Select Case meintFilter
            Case frmMediaCompose.menuFilter.VF
                vStat.mintSourceFileCount = mSourceVF.Length
                For intI As Integer = 0 To mSourceVF.Length - 1
                    Dim VF As New clsVF
                    Dim intLang As Integer = mSourceVF(intI).LangIndex(mISOLang)
                    vStat.mintSourceFilePos = intI + 1
                    ' A V+file without the language, or one that fails to load, adds no items. Its
                    ' clsVF is disposed in both cases.
                    If intLang > 0 AndAlso VF.LoadFile(mSourceVF(intI).mstrPathFile, False, False, vUser) = genuVFOpenError.None Then
                        Dim Instance As New clsAudioListInstance()
                        ' The instance records which source file and which language side the
                        ' entries came from.
                        Instance.mintFile = AudioList.AddSourceVF(mSourceVF(intI))
                        Instance.mintLang = intLang
                        AudioList.AddVF(False, VF, mSourceVF(intI).ToString, mSourceVF(intI).ShortCaption, intLang, Instance, mLinType, _
                                        VF.mMediaSources(intLang)(genuMT.Aud), Nothing, Nothing, vStat)
                    End If
                    VF.Dispose()
                Next intI
            Case frmMediaCompose.menuFilter.AllTWords
                AudioList.AddAudioTable(Table, clsZAudioTableFile.menuStatusCondition.MustBeOK, clsMediaCollInfo.menuContent.Wrd)
            Case frmMediaCompose.menuFilter.AllTSents
                AudioList.AddAudioTable(Table, clsZAudioTableFile.menuStatusCondition.MustBeOK, clsMediaCollInfo.menuContent.Phr)
            Case frmMediaCompose.menuFilter.AllCorrections
                AudioList.AddAudioTable(Table, clsZAudioTableFile.menuStatusCondition.MustBeOK, clsMediaCollInfo.menuContent.Corrections)
            ' The remaining filter values take words and sentences together.
            Case Else
                AudioList.AddAudioTable(Table, clsZAudioTableFile.menuStatusCondition.MustBeOK, clsMediaCollInfo.menuContent.WrdAndPhr)
        End Select

        vStat.mintSelectionCount = AudioList.mintNItem
        For intItem As Integer = 1 To AudioList.mintNItem
            vStat.mintSelectionPos = intItem
            strKey = AudioList.mItem(intItem).mstrText
            vStat.mstrEntryText = strKey
            ' Picks one recording with OK status for the key, honouring the speaker priority.
            ' Without one, only the key is logged, as a warning.
            TableFile = Table.FileOfKey(strKey, True, clsZAudioTableFile.menuStatusCondition.MustBeOK, mstrSpeakerPriority)
            If TableFile Is Nothing Then
                vLog.AppendLine(clsToolsLog.menuType.Warning, strKey)
            Else
                ' Raw and normalized PCM use the cut and normalized files; Database_MP3 falls to
                ' the MP3 file.
                Select Case meintSource
                    Case frmMediaCompose.menuSource.Database_PCM_raw : strPathFile = TableFile.PathFileCut
                    Case frmMediaCompose.menuSource.Database_PCM_normalized : strPathFile = TableFile.PathFileNormalized
                    Case Else : strPathFile = TableFile.PathFileMP3AsRef
                End Select
                If FileExists(strPathFile) Then
                    ' Sentence keys go to the sentence collection. It is the word collection
                    ' itself unless Start opened a separate one.
                    AddMed(IIf(clsMediaCollKeyRef.TextIsTSent(strKey), mMedCollDestTSent, mMedCollDest), strPathFile, strKey, vStat)
                Else
                    vLog.AppendLine(clsToolsLog.menuType.Err, Tx(Ty("Datei '~1' nicht gefunden.§07846§"), strPathFile))
                End If
            End If
            If mblnCancel Then Exit For
            vStat.MayRefresh(frmCompileMediaInfo)
        Next intItem
        AudioList.Dispose()
        Table.Dispose()
    End Sub

    ''' <summary>
    ''' Adds one file (or text) under vstrKey unless the destination or an ignored collection has it;
    ''' the entry settings are applied to the new key.
    ''' </summary>
    Private Sub AddMed(ByVal vMedColl As clsMediaColl, ByVal vstrPathFileOrString As String, ByVal vstrKey As String, _
                       ByVal vStat As clsCompileMediaStat)
        Dim KeyRef As clsMediaCollKeyRef

        ' Keys already in the destination or in any ignored collection are skipped silently,
        ' without counting or logging.
        If vMedColl.HasMed(meintMedType, vstrKey) Then Exit Sub
        For Each strIgnore As String In mstrIgnorePathFile
            If gMediaCollManager.HasMed(strIgnore, meintMedType, vstrKey) Then Exit Sub
        Next
        Dim lstTemp As New List(Of String)
        ' Conversion happens after the duplicate tests, so no temp files are made for keys that
        ' would be dropped.
        If mblnConvertAudio Then
            vstrPathFileOrString = ConvertedAudio(vstrPathFileOrString, vstrKey, lstTemp)
            If String.IsNullOrEmpty(vstrPathFileOrString) Then Exit Sub
        End If
        ' The temp files are deleted as soon as this call returns, so nothing after this point
        ' reads them.
        KeyRef = vMedColl.AddMed(vstrPathFileOrString, meintMedType, vstrKey, True, False, True)
        For Each strTemp As String In lstTemp
            SecureKill(strTemp)
        Next
        If KeyRef Is Nothing Then
            ' The collection has probably reached its limit.
            mblnCancel = True
            Exit Sub
        End If
        ' Only keys added in this run get the entry settings; keys skipped as duplicates keep
        ' theirs. For example, Tested 2 sets Checked to True and 1 sets it to False.
        If mintDestEntrySetDate = 1 Then KeyRef.mlngKeyChangedDate = Now.ToBinary
        If mintDestEntrySetTested > 0 Then KeyRef.Checked = (mintDestEntrySetTested = 2)
        If mintDestEntrySetDeleted > 0 Then KeyRef.Deleted = (mintDestEntrySetDeleted = 2)
        If mintDestEntrySetBookmark > 0 Then KeyRef.Bookmark = (mintDestEntrySetBookmark = 2)
        vStat.mintMedFileCount += 1
        ' The total size is read back from the data file, not summed, so it always matches the
        ' collection on disk.
        vStat.mlngTotalSize = SecureFileSize(vMedColl.DataPathFile)
    End Sub

    ''' <summary>
    ''' The form's audio settings for one file: a WAV (with MP3AndWav also an MP3, decoded first) is
    ''' cut, normalized and coded to MP3 in temp files, as clsCompileMediaOpt treats the media of
    ''' V+files. Returns the file to add, "" when MP3 coding failed (then nothing is added);
    ''' rlstTemp gets the temp files.
    ''' </summary>
    Private Function ConvertedAudio(ByVal vstrPathFile As String, ByVal vstrKey As String, ByVal rlstTemp As List(Of String)) As String
        Dim strPathFile As String = vstrPathFile

        ' A failed decode leaves the MP3 path in place; the WAV test below then returns it
        ' unchanged.
        If meintConvertAudioFormat = frmMediaCompose.menuConvertAudioFormat.MP3AndWav AndAlso clsMedType.FileHasMP3Suffix(strPathFile) Then
            Dim strWav As String = mUser.NewTempPathFile(".wav")
            If gMP3.DecodeFromMP3(strPathFile, strWav, mUser) = 0 Then
                strPathFile = strWav
                rlstTemp.Add(strWav)
            End If
        End If
        ' Only WAV files are treated; any other file is added as it is.
        If Not FileHasSuffix(strPathFile, ".wav") Then Return strPathFile

        If mblnAudioCut Or mblnAudioNormalize Then
            Dim Wav As New clsWavFile(strPathFile, True, True)
            ' A WAV whose header cannot be loaded is passed on untreated, and only the MP3 step
            ' may still apply to it.
            If Wav.mblnHeaderLoaded Then
                If mblnAudioCut Then
                    Dim optCut As New clsWavCutOpt
                    Dim NoiseGate As New clsWavNoiseGate
                    ' Fixed noise-gate settings are used; Trim then cuts the parts the gate marks
                    ' off.
                    optCut.SetPrefsNoiseGate(0.005F, 200)
                    NoiseGate.GetFromOpt(optCut, Wav)
                    Wav.Trim(NoiseGate, True)
                    optCut.Dispose()
                End If
                If mblnAudioNormalize Then
                    Dim optConv As New clsWavConvertOpt
                    optConv.SetPrefsNormalizer()
                    Wav.Normalize(optConv, 0)
                    optConv.Dispose()
                End If
                ' The treated audio goes to a new temp file, so the source file is never
                ' overwritten.
                strPathFile = mUser.NewTempPathFile(".wav")
                Wav.Save(strPathFile, Nothing, False)
                rlstTemp.Add(strPathFile)
            End If
            Wav.Dispose(True)
        End If

        If mblnAudioCompress Then
            Dim strMP3 As String = mUser.NewTempPathFile(".mp3")
            ' A negative result makes the function return "". AddMed then adds nothing but still
            ' deletes the temp files already listed.
            If gMP3.CodeToMP3ForPublishing(strPathFile, strMP3, mUser, mISOLang, vstrKey) < 0 Then Return ""
            strPathFile = strMP3
            rlstTemp.Add(strMP3)
        End If
        ' For example, a WAV with cut and compress on yields a trimmed temp WAV, then a temp MP3.
        ' This MP3 path is returned, and both files are in rlstTemp.
        Return strPathFile
    End Function

#End Region

End Class
