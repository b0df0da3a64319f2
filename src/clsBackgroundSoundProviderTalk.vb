''' <summary>
''' Supplies one stream of background talk: random audio recordings in one language, or in every
''' language, separated by short pauses. The constructor lists the matching audio media collections.
''' The first WriteTo drops collections the global manager cannot open and numbers all their entries
''' in one range. Each WriteTo fills a destination clip by alternating between mixing the current
''' recording and counting off silence. CreateNewSource switches modes whenever SourceFinished
''' reports the current one done, and the recording, its offset and the remaining silence carry over
''' to the next call.
''' </summary>
Friend Class clsBackgroundSoundProviderTalk

    Private Const msngPAUSE_MIN_s As Single = 0.1
    Private Const msngPAUSE_MAX_s As Single = 0.4
    Private Const msngPAUSE_IF_FILE_ERROR_s As Single = 0.5

    Friend mISOLang As clsISOLang
    Friend mMediaCollInfo() As clsMediaCollInfo
    ''' <summary>
    ''' mintFileOffset(i) is the number of entries in the kept collections before collection i.
    ''' </summary>
    Friend mintFileOffset() As Integer
    Friend mintNMedCollInfo As Integer

    ''' <summary>
    ''' mintNFile is -1 until WriteTo has counted the entries; after that it is the total entry
    ''' count.
    ''' </summary>
    Private mintNFile As Integer
    Private meintMode As menuMode
    Private mSourceWavFileTalk As clsWavFile
    Private mintSourceWavFileTalkSampleOffset As Integer
    Private mintSilenceSamplesLeft As Integer

    Private Enum menuMode As Integer
        AddingSilence = 0
        AddingWavFile = 1
    End Enum


    Friend Sub New(ByVal vISOLang As clsISOLang, ByVal vInstallInfo As clsInstallInfo)

        Dim clsMediaCollInfo As clsMediaCollInfo
        Dim i As Integer

        mISOLang = vISOLang

        mintNFile = -1

        For i = 1 To vInstallInfo.mintNMediaColl
            clsMediaCollInfo = vInstallInfo.mMediaColl(i)
            ' Only audio collections are listed; a multiple-languages setting accepts every one,
            ' otherwise the collection's language must match.
            If clsMediaCollInfo.meintMedType = genuMT.Aud Then
                If mISOLang.IsMultipleLanguages Then
                ElseIf clsMediaCollInfo.mISOLang.IsEqual(mISOLang, True) Then
                Else
                    Continue For
                End If
                mintNMedCollInfo += 1

                ' Both arrays grow together to about 1.5 times the count, e.g. to upper bound 2
                ' for the first entry, with index 0 unused.
                If mMediaCollInfo Is Nothing OrElse mintNMedCollInfo > mMediaCollInfo.Length - 1 Then
                    ReDim Preserve mMediaCollInfo(mintNMedCollInfo * 1.5)
                    ReDim Preserve mintFileOffset(mintNMedCollInfo * 1.5)
                End If
                mMediaCollInfo(mintNMedCollInfo) = clsMediaCollInfo
                mintFileOffset(mintNMedCollInfo) = 0

            End If
        Next i

        mintSourceWavFileTalkSampleOffset = 0
        mintSilenceSamplesLeft = 0
        ' Starting in AddingWavFile with no recording makes the first WriteTo call CreateNewSource
        ' at once, which begins with a short pause.
        meintMode = menuMode.AddingWavFile

    End Sub

    Friend Sub Dispose()

        mintNMedCollInfo = 0
        mMediaCollInfo = Nothing

        mintFileOffset = Nothing

        mintNFile = -1

        mintSourceWavFileTalkSampleOffset = 0

        If Not mSourceWavFileTalk Is Nothing Then
            mSourceWavFileTalk.Dispose(True)
            mSourceWavFileTalk = Nothing
        End If

    End Sub

    Friend ReadOnly Property IsValid() As Boolean
        Get
            Return mintNMedCollInfo > 0
        End Get
    End Property

    Friend Sub WriteTo(ByVal vDestWavFile As clsWavFile, ByVal vdblVolume As Double, ByVal vUser As clsUser)

        Dim intSampleOffset As Integer
        Dim intI As Integer
        Dim intJ As Integer
        Dim clsMediaColl As clsMediaColl
        Dim dblVolume As Double
        Dim intNSampleAddFrombreak As Integer

        ' On the first call only, collections the manager returns Nothing for are dropped and the
        ' rest moved down. Each kept collection's offset is the number of entries before it, e.g.
        ' 10 and 5 entries give offsets 0 and 10 and mintNFile 15.
        If mintNFile < 0 Then

            mintNFile = 0
            intJ = 0
            For intI = 1 To mintNMedCollInfo
                clsMediaColl = gMediaCollManager.MediaColl(mMediaCollInfo(intI).mstrPathFile)
                If clsMediaColl IsNot Nothing Then
                    intJ += 1
                    mMediaCollInfo(intJ) = mMediaCollInfo(intI)
                    mintFileOffset(intJ) = mintNFile
                    mintNFile += clsMediaColl.KeyRefCount
                End If
                If intJ < intI Then
                    mMediaCollInfo(intI) = Nothing
                End If
            Next intI
            mintNMedCollInfo = intJ
        End If

        intSampleOffset = 0
        ' intSampleOffset restarts at 0 on each call and advances through MixWith's output
        ' argument or through silence until the clip is full. Each pass draws a gain between 0.7
        ' and 1 that scales vdblVolume.
        Do While mintNFile > 0 And intSampleOffset < vDestWavFile.mintNSample

            If SourceFinished() Then
                CreateNewSource(vDestWavFile, vUser)
            End If

            dblVolume = RndDbl(0.7, 1)
            Select Case meintMode
                Case menuMode.AddingWavFile
                    If vDestWavFile.MixWith(mSourceWavFileTalk, 1, vdblVolume * dblVolume, intSampleOffset, mintSourceWavFileTalkSampleOffset, vDestWavFile.mintNSample - intSampleOffset, intSampleOffset, mintSourceWavFileTalkSampleOffset) Then
                    Else
                        ' A failed mix moves the read offset to the recording's mintNSample, which
                        ' SourceFinished compares with mintSampleMax.
                        mintSourceWavFileTalkSampleOffset = mSourceWavFileTalk.mintNSample
                    End If

                Case menuMode.AddingSilence
                    ' Silence writes nothing; it only skips the smaller of the samples left in the
                    ' clip and the pause left.
                    intNSampleAddFrombreak = MinInt(vDestWavFile.mintNSample - intSampleOffset, mintSilenceSamplesLeft)
                    intSampleOffset += intNSampleAddFrombreak
                    mintSilenceSamplesLeft -= intNSampleAddFrombreak

                Case Else
                    UnexpectedCase("")
                    Exit Do
            End Select
        Loop

    End Sub

    Private Sub CreateNewSource(ByVal vDestWavFile As clsWavFile, ByVal vUser As clsUser)

        Dim intI As Integer
        Dim intJ As Integer
        Dim clsMediaColl As clsMediaColl
        Dim clsMedCollKeyRef As clsMediaCollKeyRef
        Dim strPathFileWav As String
        Dim strPathFileSrc As String
        Dim sngBreak_s As Single
        Dim meintModeOld As menuMode

        meintModeOld = meintMode

        If Not mSourceWavFileTalk Is Nothing Then
            mSourceWavFileTalk.Dispose(True)
            mSourceWavFileTalk = Nothing
        End If
        mintSourceWavFileTalkSampleOffset = 0
        mintSilenceSamplesLeft = 0

        ' After a pause, a random entry number 1..mintNFile is mapped to its collection by
        ' scanning offsets from the last collection down. With offsets 0 and 10, entry 12 is key 2
        ' of collection 2, and entry 10 is key 10 of collection 1. MP3 files go through GetMedPCM;
        ' other files are used as returned.
        If meintModeOld = menuMode.AddingSilence Then
            strPathFileWav = ""
            intJ = RndInt(1, mintNFile)

            For intI = mintNMedCollInfo To 1 Step -1
                If intJ > mintFileOffset(intI) Then
                    strPathFileSrc = mMediaCollInfo(intI).mstrPathFile
                    clsMediaColl = gMediaCollManager.MediaColl(strPathFileSrc)
                    If clsMediaColl Is Nothing Then
                        UnexpectedCase("")
                        Exit For
                    End If
                    clsMedCollKeyRef = clsMediaColl.KeyRef(intJ - mintFileOffset(intI))
                    If clsMedCollKeyRef Is Nothing Then
                        UnexpectedCase("")
                    End If
                    strPathFileWav = gMediaCollManager.GetMed(strPathFileSrc, clsMedCollKeyRef.meintMT, clsMedCollKeyRef.mstrKey, vUser.TempPath)
                    If Not clsMedType.FileHasMP3Suffix(strPathFileWav) Then
                        Exit For
                    End If

                    strPathFileWav = gMediaCollManager.GetMedPCM(strPathFileWav, strPathFileSrc, clsMedCollKeyRef.mstrKey, vUser.TempPath)
                    Exit For
                End If
            Next
            If Not String.IsNullOrEmpty(strPathFileWav) Then
                mSourceWavFileTalk = New clsWavFile(strPathFileWav, False, False)
                If mSourceWavFileTalk.IsLegible Then
                    meintMode = menuMode.AddingWavFile
                    Exit Sub
                Else
                    mSourceWavFileTalk.Dispose(True)
                    mSourceWavFileTalk = Nothing
                End If
            End If
        End If
        ' After a recording comes a random pause of 0.1 to 0.4 s. If no legible recording could be
        ' opened after a pause, a 0.5 s pause follows instead. E.g. 0.2 s at 44100 samples per
        ' second is 8820 samples.
        If meintModeOld = menuMode.AddingWavFile Or mSourceWavFileTalk Is Nothing Then
            If meintModeOld = menuMode.AddingWavFile Then
                sngBreak_s = RndSng(msngPAUSE_MIN_s, msngPAUSE_MAX_s)
            Else
                sngBreak_s = msngPAUSE_IF_FILE_ERROR_s
            End If
            meintMode = menuMode.AddingSilence
            mintSilenceSamplesLeft = sngBreak_s * vDestWavFile.mintSamplesPerSec
        End If
    End Sub

    Private ReadOnly Property SourceFinished() As Boolean
        Get
            ' A pause is done when no samples are left; a recording is done when there is none or
            ' its offset has reached mintSampleMax.
            Select Case meintMode
                Case menuMode.AddingSilence
                    Return mintSilenceSamplesLeft <= 0
                Case menuMode.AddingWavFile
                    If mSourceWavFileTalk IsNot Nothing AndAlso mintSourceWavFileTalkSampleOffset < mSourceWavFileTalk.mintSampleMax Then
                        Return False
                    Else
                        Return True
                    End If
                Case Else
                    UnexpectedCase("")
                    Return True
            End Select
        End Get
    End Property

End Class
