' Keeps a one-based list of music files gathered from the installed, common and personal
' locations, fills in composer, title, performer and length from each location's info file, and
' plays a random enabled entry through a single audio queue. CreateFileList fills the list and
' must run before playback or list editing. Play stores the requested event and train type, so the
' parameterless Play, AudioQueueDone and PlayAgain can repeat that request later. Enabled flags
' come from '*'-delimited disabled strings, which DisabledSum rebuilds, and are edited by round
' trips through a CheckedListBox in LstFill and LstRead.
Option Strict On
Option Explicit On

#Region " Imports "

Imports System.Text

#End Region

Friend Class clsMusic

#Region " Const "

    Friend Const mstrPERFORMER_SELTENIA As String = "Thomas Seltenia"

#End Region

#Region " Enum "


    ''' <summary>
    ''' Selects which options flag and volume Play uses; Logout always stops playback, and any value
    ''' other than Break, Session or Logout is treated as training music.
    ''' </summary>
    Friend Enum menuEvent As Integer
        [Break]
        [Session]
        [Logout]
        [Train]
    End Enum

#End Region

#Region " Attributes "

    ''' <summary>When music is requested (menuEvent), this value allows for music to be played again, if it has been requested from the user's options, but not been started</summary>
    Private meintCurEvent As menuEvent
    ''' <summary>
    ''' Train type of the last Play request, reused by the parameterless Play and by PlayAgain.
    ''' </summary>
    Private meintCurTrainType As genuTT

    ''' <summary>
    ''' Info file path per location, indexed by the location's integer value 0 to 2; set by
    ''' CreateFileList and read by LoadInfo.
    ''' </summary>
    Private mstrInfoFile(2) As String
    ''' <summary>
    ''' One-based file list: slot 0 is never filled, entries 1 to mintNFile are valid, and later
    ''' slots up to mintMFile are spare capacity.
    ''' </summary>
    Private mFile() As clsMusicFile
    Private mintNFile As Integer
    ''' <summary>
    ''' Upper bound of mFile; it is -1 until the constructor allocates the array, so RedimFile(0) is
    ''' not skipped.
    ''' </summary>
    Private mintMFile As Integer = -1

    ''' <summary>
    ''' File currently handed to the audio queue, or Nothing when stopped; CurMusicInfo and
    ''' PlayAgain read it.
    ''' </summary>
    Private mCurFile As clsMusicFile
    ''' <summary>
    ''' Stays Nothing if construction failed, in which case Play does nothing, Volume reads 0 and
    ''' Done reads True.
    ''' </summary>
    Private mAudioQueue As clsAudioQueue

#End Region

    ''' <summary>
    ''' Allocates slot 0 so the array exists before the first Add; a failure to create the audio
    ''' queue is caught and does not stop construction.
    ''' </summary>
    Friend Sub New()

        Call RedimFile(0)
        Try
            mAudioQueue = New clsAudioQueue(clsAudioQueue.menuPlaybackMode.Normal)
        Catch eX As Exception
            mAudioQueue = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Empties the info paths and resets the count to zero; the array keeps its size, and old
    ''' references stay in the unused slots until Add overwrites them.
    ''' </summary>
    Friend Sub Clear()

        Dim intI As Integer

        For intI = 0 To 2
            mstrInfoFile(intI) = ""
        Next intI
        mCurFile = Nothing
        mintNFile = 0

    End Sub

    Friend ReadOnly Property FileCount() As Integer
        Get
            Return mintNFile
        End Get
    End Property

    ''' <summary>
    ''' The two strings are disabled lists in the '*name*name*' form produced by DisabledSum: the
    ''' first applies to installed and common files, the second to personal ones. Any exception
    ''' stops the scan, keeps the files added so far, and skips loading info and captions.
    ''' </summary>
    Friend Sub CreateFileList(ByVal vUser As clsUser, ByVal vstrMusicDisableInstalledOrCommon As String, ByVal vstrMusicDisablePrivate As String)

        Dim intI As Integer
        Dim eLocation As clsFile.menuLocation
        Dim strPath As String
        Dim strDsbl As String
        Dim strFile As String
        Dim strResult As String
        Dim strResults() As String
        Dim iofAct As clsFile
        Dim kref As clsMediaCollKeyRef
        Dim coll As clsMediaColl
        Dim strColl As String
        Dim medref As clsMediaCollMedRef
        Dim strSuffix As String

        Try
            strPath = ""
            strDsbl = ""

            ''. Load file collection
            mintNFile = 0
            For intI = 0 To 2
                ' The loop index doubles as the location value, so indices 0 to 2 must match the
                ' menuLocation values handled in the Select below.
                eLocation = CType(intI, clsFile.menuLocation)
                ' The common location is skipped when PathsDiffer reports that its Data_Mid folder
                ' does not differ; its mstrInfoFile slot then keeps its previous value.
                If eLocation = clsFile.menuLocation.Common And Not gInstallInfo.PathsDiffer(clsFile.menuFolder.Data_Mid) Then
                    Continue For
                End If

                iofAct = gInstallInfo.File(eLocation, clsFile.menuType.Music, vUser, False)
                mstrInfoFile(intI) = iofAct.PathFile

                Select Case eLocation
                    Case clsFile.menuLocation.Installed : strDsbl = vstrMusicDisableInstalledOrCommon
                    Case clsFile.menuLocation.Common : strDsbl = vstrMusicDisableInstalledOrCommon
                    Case clsFile.menuLocation.Personal : strDsbl = vstrMusicDisablePrivate
                    Case Else : UnexpectedCase("")
                End Select

                ''. Single file source
                strPath = gInstallInfo.Path(eLocation, clsFile.menuFolder.Data_Mid, vUser)

                ' Every file in the folder becomes a SingleFile entry that starts enabled unless
                ' '*name*' occurs in the disabled list; for example, 'b.mp3' is found in
                ' '*a.mid*b.mp3*' and so starts disabled.
                strResults = modCommonFile.SecureGetFiles(strPath)
                If strResults IsNot Nothing Then
                    For Each strResult In strResults
                        strFile = FileOf(strResult)
                        Call Add(New clsMusicFile(clsMusicFile.menuSourceType.SingleFile, eLocation, strPath, strFile, InStr(strDsbl, "*" & strFile & "*") = 0))
                    Next strResult
                End If

                ''. Media Collection source
                strPath = gInstallInfo.Path(eLocation, clsFile.menuFolder.Media, vUser)

                '. From 5.00 on
                strResults = modCommonFile.SecureGetFiles(strPath, "Music*" & gstrSUFFIX_MI(genuVersion.V5))
                ' With no matching collection files, the rest of this location is skipped; the
                ' single files found above are already added.
                If strResults Is Nothing Then Continue For
                For Each strResult In strResults
                    strColl = modCommonFile.NoSuffix(strResult, gstrSUFFIX_MI(genuVersion.V5), False)
                    coll = New clsMediaColl(clsVF.menuAuthorType.Unknown, genuVersion.V5, strColl, True)

                    kref = coll.KeyRefFirst
                    ' Walks every key of the collection; the lowercased format of its media record
                    ' becomes the suffix, and a key without a media record gets no suffix.
                    Do Until kref Is Nothing
                        strSuffix = ""
                        medref = coll.MedRef(kref.mintMedID)
                        If medref IsNot Nothing Then
                            strSuffix = "." & LCase(coll.Format(medref.mshoFormatID))
                        End If
                        ' Collection entries are checked against the disabled list by key
                        ' together with the suffix added to the name.
                        Call Add(New clsMusicFile(clsMusicFile.menuSourceType.MedColl, eLocation, strColl, kref.mstrKey & strSuffix, InStr(strDsbl, "*" & kref.mstrKey & strSuffix & "*") = 0))
                        kref = coll.KeyRefNext
                    Loop
                    coll.Dispose()
                Next strResult
            Next intI

            ' Info loading and captions start at index 1 because the whole list was rebuilt.
            Call LoadInfo(genuVersion.V5, 1)
            Call CalcFileCaption(1)

        Catch eX As Exception
            ErrorMsg(genuErrorLevel.High, eX, "", "")
        End Try

    End Sub

    ''' <summary>
    ''' Recomputes captions from the given index to the end; callers pass 1 after a full rebuild, or
    ''' the last index after a single Add.
    ''' </summary>
    Private Sub CalcFileCaption(ByVal vintStartFrom As Integer)

        Dim intI As Integer

        For intI = vintStartFrom To mintNFile
            Call mFile(intI).CalcCaption()
        Next intI

    End Sub

    ''' <summary>
    ''' Appends at index mintNFile+1 and grows the array with ten spare slots: the first Add on an
    ''' empty list raises the upper bound from 0 to 11, and the next growth happens at the twelfth
    ''' entry, to 22.
    ''' </summary>
    Private Sub Add(ByVal vFile As clsMusicFile)

        mintNFile += 1
        If mintNFile > mintMFile Then Call RedimFile(mintNFile + 10)
        mFile(mintNFile) = vFile

    End Sub

    ''' <summary>
    ''' Valid indices are 1 to FileCount; anything else reports an unexpected case and returns
    ''' Nothing.
    ''' </summary>
    Friend Function File(ByVal vintIndex As Integer) As clsMusicFile

        If vintIndex <= 0 Or vintIndex > mintNFile Then UnexpectedCase("") : Return Nothing
        Return mFile(vintIndex)

    End Function

    ''' <summary>
    ''' Reads the Input-based info format from the first and third info paths. Each file starts with
    ''' two values that are read and ignored, followed by records of file name, composer, title,
    ''' group, length in seconds and file length. Every entry from vintStartFrom on with the same
    ''' base name receives the record, and errors end reading silently.
    ''' </summary>
    Private Sub LoadVT2Info(ByVal vintStartFrom As Integer)

        Dim strInfo As String
        Dim intI As Integer
        Dim intFile As Integer
        Dim strFile As String
        Dim intNFile As Integer
        Dim strComposer As String
        Dim strGroup As String
        Dim intFileLen As Integer
        Dim intLength_s As Integer
        Dim intmp As Integer
        Dim intmpx As Integer
        Dim strFileSuffix As String
        Dim strFileBase As String
        Dim strTitle As String
        Dim objFile As clsMusicFile

        strInfo = ""
        Try

            ''. Read disable and version and create collection
            For intI = 0 To 1

                Select Case intI
                    Case 0 : strInfo = mstrInfoFile(0)
                    Case 1 : strInfo = mstrInfoFile(2)
                End Select

                If FileExists(strInfo) Then
                    intFile = FreeFile()
                    FileOpen(intFile, strInfo, OpenMode.Input, OpenAccess.Default, OpenShare.LockWrite, -1)
                    Input(intFile, intmpx)              'disabled
                    Input(intFile, intNFile)            'version

                    Do Until EOF(intFile)

                        strFile = ""
                        strComposer = ""
                        strTitle = ""
                        strGroup = ""
                        Input(intFile, strFile)
                        ' Matching uses the name without its suffix, so one record applies to
                        ' every format of the same piece.
                        strFileSuffix = SuffixOfFile(strFile, True)
                        strFileBase = NoSuffix(strFile, strFileSuffix, False)
                        Input(intFile, strComposer)
                        Input(intFile, strTitle)
                        Input(intFile, strGroup)
                        Input(intFile, intLength_s)
                        Input(intFile, intFileLen)

                        For intmp = vintStartFrom To mintNFile
                            If mFile(intmp).mstrFileBase <> strFileBase Then Continue For
                            objFile = mFile(intmp)
                            objFile.mstrComposer = strComposer
                            objFile.mstrTitle = strTitle
                            objFile.mstrPerformer = strGroup
                            objFile.mintLength = intLength_s
                            objFile.mintFileLen = intFileLen
                            objFile = Nothing
                        Next intmp
                    Loop
                    FileClose(intFile)
                End If
            Next intI

        Catch eX As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Applies each location's info file, in location order, to entries from vintStartFrom on, so a
    ''' later file overwrites values an earlier one set for the same base name. Errors are reported
    ''' per file, and the next file is still read.
    ''' </summary>
    Private Sub LoadInfo(ByVal veintVersion As genuVersion, ByVal vintStartFrom As Integer)

        Dim strInfo As String
        Dim intI As Integer
        Dim intmp As Integer
        Dim SR As IO.StreamReader
        Dim FS As IO.FileStream
        Dim intVersion As Integer
        Dim intLoaded As Integer
        Dim strFileSuffix As String
        Dim strFileBase As String
        Dim strPerformer As String
        Dim strComposer As String
        Dim strFile As String
        Dim strTitle As String
        Dim intLength_s As Integer
        Dim intFileLen As Integer
        Dim objFile As clsMusicFile

        Select Case veintVersion
            ' Versions 1 and 2 are rejected before any file is opened.
            Case genuVersion.V1, genuVersion.V2 : UnexpectedCase("") : Exit Sub
        End Select

        FS = Nothing
        SR = Nothing
        strInfo = ""
        For intI = 0 To 2

            ' Mirrors the common-location skip in CreateFileList, but compares the version 5 music
            ' folder.
            If CType(intI, clsFile.menuLocation) = clsFile.menuLocation.Common And Not gInstallInfo.PathsDiffer(clsFile.Folder(genuVersion.V5, clsFile.menuType.Music)) Then
                Continue For
            End If

            strInfo = mstrInfoFile(intI)
            If Not FileExists(strInfo) Then Continue For

            Try
                FS = New IO.FileStream(strInfo, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)
                SR = New IO.StreamReader(FS, gencIO)

                ' The first two lines hold a format number and a count; a file whose number is
                ' above 40050 is skipped, and the Finally block still closes it because Continue
                ' For leaves through it.
                intVersion = DataInt(SR.ReadLine, 0)
                intLoaded = DataInt(SR.ReadLine, 0)
                If intVersion > 40050 Then Continue For

                ' Each record is six lines: file name, composer, title, performer, length in
                ' seconds and file length; text fields pass through IOTextRestore and numbers
                ' through DataInt.
                Do Until SR.EndOfStream
                    strFile = IOTextRestore(SR.ReadLine)
                    strFileSuffix = SuffixOfFile(strFile, True)
                    strFileBase = NoSuffix(strFile, strFileSuffix, False)
                    strComposer = IOTextRestore(SR.ReadLine)
                    strTitle = IOTextRestore(SR.ReadLine)
                    strPerformer = IOTextRestore(SR.ReadLine)
                    intLength_s = DataInt(SR.ReadLine, 0)
                    intFileLen = DataInt(SR.ReadLine, 0)

                    For intmp = vintStartFrom To mintNFile
                        If mFile(intmp).mstrFileBase <> strFileBase Then Continue For
                        objFile = mFile(intmp)
                        With objFile
                            .mstrComposer = strComposer
                            .mstrTitle = strTitle
                            .mstrPerformer = strPerformer
                            .mintLength = intLength_s
                            .mintFileLen = intFileLen
                        End With
                        objFile = Nothing
                    Next intmp
                Loop

            Catch eX As Exception
                ErrorMsg(genuErrorLevel.High, eX, strInfo, "")
            Finally
                SecureClose(SR, FS)
            End Try
        Next intI

    End Sub

#Region " Play "

    ''' <summary>Used in frmPlay to play music by curTrainType</summary>
    Friend Sub Play()

        ' Repeats the remembered event and train type, taking options and user from the globals.
        Play(meintCurEvent, gOptionsOpt, gUser, meintCurTrainType)

    End Sub

    ''' <param name="veintTrainType">not used for break or session music</param>
    Friend Sub Play(ByVal veintEvent As menuEvent, ByVal vOptionsOpt As clsOptionsOpt, ByVal vUser As clsUser, Optional ByVal veintTrainType As genuTT = genuTT.None)

        Dim blnPlay As Boolean
        Dim intVolume As Integer

        ' Stored before deciding whether to play, so even a request that ends up not playing
        ' becomes the event that later calls repeat.
        meintCurEvent = veintEvent
        meintCurTrainType = veintTrainType

        With vOptionsOpt
            Select Case veintEvent
                Case menuEvent.Break : blnPlay = .mblnMusicBreak : intVolume = .mintMusicVolumeBreak
                Case menuEvent.Session : blnPlay = .mblnMusicSession : intVolume = .mintMusicVolumeSession
                Case menuEvent.Logout : blnPlay = False : intVolume = 0      '. This is more or less a STOP command
                ' Training music needs both the general switch and the flag for this train type;
                ' the type's integer value goes through MinMaxInt with bounds 1 and 10 before it
                ' indexes the flags.
                Case Else : blnPlay = .mblnMusicTrain And .mblnMusicTrainType(MinMaxInt(CInt(veintTrainType), 1, 10)) : intVolume = .mintMusicVolumeTrain
            End Select
        End With

        Call Play(blnPlay, intVolume, vUser)

    End Sub

    ''' <summary>
    ''' Reads 0 and ignores writes when no audio queue exists.
    ''' </summary>
    Friend Property Volume() As Integer

        Get
            If mAudioQueue Is Nothing Then Return 0
            Return mAudioQueue.Volume
        End Get
        Set(ByVal value As Integer)
            If mAudioQueue Is Nothing Then Exit Property
            mAudioQueue.Volume = value
        End Set

    End Property

    ''' <summary>
    ''' Stops when the flag is False, only adjusts the volume while a title is still playing, and
    ''' otherwise starts one enabled file chosen at random. A failure while starting clears the
    ''' queue and the current file and restores the cursor.
    ''' </summary>
    Private Sub Play(ByVal vblnPlayTitle As Boolean, ByVal vintVolume As Integer, ByVal vUser As clsUser)

        Dim blnActive As Boolean
        Dim crsvOld As Cursor
        Dim intI As Integer
        Dim intFile As Integer
        Dim intRnd As Integer
        Dim intEnabled As Integer
        Dim strPathFile As String

        If mAudioQueue Is Nothing Then Exit Sub

        Try
            ' The queue counts as active while not Done; a running title is never replaced, so a
            ' new event during playback only changes its volume.
            blnActive = Not mAudioQueue.Done

            If Not vblnPlayTitle Then
                If blnActive Then Call mAudioQueue.Clear(True)
                Call CurMusicClear()
                Exit Sub
            End If

            If blnActive Then
                If mAudioQueue.Volume <> vintVolume Then mAudioQueue.Volume = vintVolume
                Exit Sub
            End If

            ' Counts enabled entries so the random draw can be mapped to the k-th enabled one.
            intEnabled = 0
            If mintNFile > 0 Then
                For intI = 1 To mintNFile
                    If mFile(intI).mblnEnabled Then intEnabled += 1
                Next intI
            End If
            If intEnabled = 0 Then Exit Sub

            intFile = 0
            ' Example: with five entries of which 2, 4 and 5 are enabled, intEnabled is 3; a draw
            ' of 2 passes entry 2 (intRnd becomes 1) and stops at entry 4 (intRnd becomes 0).
            ' intFile stays 0 only if the draw falls outside 1 to intEnabled.
            intRnd = RndInt(1, intEnabled)
            For intI = 1 To mintNFile
                If mFile(intI).mblnEnabled Then
                    intRnd -= 1
                    If intRnd = 0 Then intFile = intI : Exit For
                End If
            Next intI
            If intFile = 0 Then Exit Sub

            ''. If midi: Choose midi version with lowest index
            If mFile(intFile).meintFormat = clsMusicFile.menuFormat.Mid Then
                ' When the drawn entry is MIDI, the first enabled non-MIDI entry with the same
                ' base name replaces it; without one, the MIDI entry is played.
                For intI = 1 To mintNFile
                    If intI = intFile Then Continue For
                    If Not mFile(intI).mblnEnabled Then Continue For
                    If mFile(intI).meintFormat <> clsMusicFile.menuFormat.Mid Then
                        If mFile(intI).mstrFileBase <> mFile(intFile).mstrFileBase Then Continue For
                        intFile = intI
                        Exit For
                    End If
                Next intI
            End If

            ' The cursor is saved before the hourglass is shown and restored afterwards, and also
            ' in the Catch once it was saved.
            crsvOld = MousePointerCurrent
            MousePointerHourglass()

            mCurFile = mFile(intFile)
            gfrmFrame.mmuInfoMusic.Visible = True
            strPathFile = mCurFile.PlaybackPathFile(vUser)
            ' A ClsMusic_AudioQueueDone notification is queued after the file, and the volume is
            ' applied before Start.
            Call mAudioQueue.AddFile(strPathFile, False, 0.0F, True, "", -1, -1)
            Call mAudioQueue.AddNotification(clsAudioQueueTask.menuNotify.ClsMusic_AudioQueueDone)
            mAudioQueue.Volume = vintVolume
            Call mAudioQueue.Start()

            MousePointerCurrent = crsvOld

        Catch eX As Exception
            Call mAudioQueue.Clear(True)
            Call CurMusicClear()
            If crsvOld IsNot Nothing Then MousePointerCurrent = crsvOld
        End Try

    End Sub

#End Region

#Region " Play Info "

    ''' <summary>
    ''' Forgets the current file and hides the music info menu item; the queue itself is left
    ''' untouched.
    ''' </summary>
    Friend Sub CurMusicClear()

        mCurFile = Nothing
        gfrmFrame.mmuInfoMusic.Visible = False

    End Sub

    ''' <summary>
    ''' Returns an empty string when nothing is playing or the current file is empty.
    ''' </summary>
    Friend Function CurMusicInfo(ByVal vUser As clsUser) As String

        If mCurFile Is Nothing OrElse mCurFile.IsEmpty Then Return ""
        Return mCurFile.Info(vUser)

    End Function

#End Region

    ''' <summary>
    ''' Only ever grows; a request at or below the current upper bound does nothing, and Preserve
    ''' keeps existing entries.
    ''' </summary>
    Private Sub RedimFile(ByVal vintNewDim As Integer)

        If vintNewDim <= mintMFile Then Exit Sub
        mintMFile = vintNewDim
        ReDim Preserve mFile(mintMFile)

    End Sub

    '. Mod and change

    Friend Sub AddPrivateFile(ByVal vstrPath As String, ByVal vstrFile As String, ByVal vblnEnabled As Boolean, Optional ByVal lst As CheckedListBox = Nothing)

        ' Appends a personal entry and loads info and caption only for that new last index; when a
        ' list is given, its caption is added there checked.
        Call Add(New clsMusicFile(clsMusicFile.menuSourceType.SingleFile, clsFile.menuLocation.Personal, vstrPath, vstrFile, vblnEnabled))
        Call LoadInfo(genuVersion.V5, mintNFile)

        Call CalcFileCaption(mintNFile)

        If lst IsNot Nothing Then lst.Items.Add(mFile(mintNFile).Caption, True)

    End Sub

    ''' <summary>
    ''' Removes only the first personal entry whose caption matches, deleting its file under
    ''' vstrPath and shifting later entries down one place. For example, removing index 2 of 4 moves
    ''' entries 3 and 4 to 2 and 3 and clears slot 4. Returns 0 on removal and -1 when nothing
    ''' matched.
    ''' </summary>
    Friend Function DeletePrivateFile(ByVal vstrPath As String, ByVal vstrCaption As String) As Integer

        ''. 0 = OK, i.e. container changed / -1 = Error or transient file

        Dim intI As Integer
        Dim intErrNo As Integer
        Dim intI2 As Integer
        Dim objtmp As clsMusicFile
        Dim strFile As String

        intErrNo = -1
        For intI = 1 To mintNFile
            objtmp = mFile(intI)
            If objtmp.meintLocation <> clsFile.menuLocation.Personal Then Continue For
            If objtmp.Caption <> vstrCaption Then Continue For

            ''. ObjFile exists: Kill, Restructure List
            strFile = PathAndFile(vstrPath, objtmp.File)
            Call SecureKill(strFile)

            If intI < mintNFile Then
                For intI2 = intI To mintNFile - 1
                    mFile(intI2) = mFile(intI2 + 1)
                Next intI2
            End If

            mFile(mintNFile) = Nothing
            mintNFile -= 1                          'Note: MintMFile not necessary

            intErrNo = 0
            Exit For
        Next intI

        Return intErrNo

    End Function

    ''' <summary>
    ''' Builds the disabled-list string that CreateFileList searches, for either the private files
    ''' or the others: a leading '*' followed by each disabled file and a '*', e.g. '*a.mid*b.mp3*'.
    ''' With nothing disabled the result is just '*'.
    ''' </summary>
    Friend Function DisabledSum(ByVal vblnPrivate As Boolean) As String

        ''. * FileName  *  FileName  *....* (* at start and end)

        Dim intI As Integer
        Dim sb As New StringBuilder
        Dim FileTmp As clsMusicFile

        sb.Append("*")
        For intI = 1 To mintNFile
            FileTmp = mFile(intI)
            If FileTmp.IsPrivate <> vblnPrivate Then Continue For
            If FileTmp.mblnEnabled Then Continue For
            sb.Append(FileTmp.File & "*")
        Next intI

        Return sb.ToString

    End Function

    '. Mod only (explicit change is never called with play again) 

    Friend Sub PlayAgain(ByVal vOptionsOpt As clsOptionsOpt, ByVal vUser As clsUser)

        Dim eventLocal As menuEvent
        Dim eTrnTyp As genuTT

        ' The current event and train type are copied first because the stop call below overwrites
        ' them with Logout and None.
        eventLocal = meintCurEvent
        eTrnTyp = meintCurTrainType

        ''. Do not change:
        ''.  . The current music file / music file being played at the current time
        ''.  . The current music info

        If mCurFile IsNot Nothing AndAlso Not mCurFile.IsEmpty AndAlso Not mCurFile.mblnEnabled Then
            ' A current title that has since been disabled is stopped first; otherwise the
            ' following Play would only adjust the volume of the running title.
            Call Play(menuEvent.Logout, vOptionsOpt, vUser, genuTT.None)
        End If

        Call Play(eventLocal, vOptionsOpt, vUser, eTrnTyp)

    End Sub

    Friend ReadOnly Property Done() As Boolean

        Get
            ' With no audio queue, playback counts as finished.
            If mAudioQueue Is Nothing Then Return True
            Return mAudioQueue.Done
        End Get

    End Property

    Friend Sub AudioQueueDone()

        ' Sets the global flag, clears the current file and requests the next title for the
        ' remembered event.
        gNotify.Break_mblnMusicDone = True

        Call CurMusicClear()
        Call Play()

    End Sub

    ''' <summary>
    ''' Adds one caption per distinct file of the requested kind, skipping any entry for which an
    ''' earlier entry matches through CaptionAndPrivateMatch; the check state comes from the first
    ''' instance.
    ''' </summary>
    Friend Sub LstFill(ByVal lst As CheckedListBox, ByVal vblnPrivate As Boolean)

        ''. Use count for index, not convert to array: Use indexes, not contained files, because sequence is meaningful for multiple instances of the same file

        Dim intI As Integer
        Dim File As clsMusicFile
        Dim blnAdd As Boolean
        Dim intI2 As Integer

        If mintNFile = 0 Then Exit Sub

        For intI = 1 To mintNFile
            File = mFile(intI)
            If File.IsPrivate <> vblnPrivate Then Continue For

            blnAdd = True
            For intI2 = 1 To intI - 1
                If File.CaptionAndPrivateMatch(mFile(intI2)) Then blnAdd = False : Exit For
            Next intI2

            If Not blnAdd Then Continue For
            lst.Items.Add(File.Caption, File.mblnEnabled)
        Next intI

    End Sub

    ''' <summary>
    ''' Copies each item's check state back to every entry of the requested kind with the same
    ''' caption, so duplicates collapsed by LstFill all receive the same state. The stored caption
    ''' hash is compared first, and the full caption only on a hash match.
    ''' </summary>
    Friend Sub LstRead(ByVal lst As CheckedListBox, ByVal vblnPrivate As Boolean)

        Dim intI As Integer
        Dim intI2 As Integer
        Dim intHash As Integer
        Dim strCaption As String
        Dim File As clsMusicFile

        If lst.Items.Count <= 0 Then Exit Sub

        For intI = 0 To lst.Items.Count - 1
            strCaption = ObjStr(lst.Items(intI), "", "")
            intHash = strCaption.GetHashCode
            For intI2 = 1 To mintNFile
                File = mFile(intI2)
                If File.IsPrivate <> vblnPrivate Then Continue For
                If File.mintCaptionHash <> intHash Then Continue For
                If File.Caption <> strCaption Then Continue For
                File.mblnEnabled = lst.GetItemChecked(intI)
            Next intI2
        Next intI

    End Sub

End Class
