''' <summary>
''' Produces background audio, random music and optional talk, and mixes it under generated speech
''' clips. Settings come from GetFromFrm, where a volume of zero or less switches that part off.
''' Start then collects the enabled MP3 and WAV music files and builds the talk sources. After that,
''' CreateSound or AddSoundTo can be called repeatedly, and Finish releases everything. The current
''' music file and its read offset persist between calls, so successive clips continue the same
''' track until it ends and another is chosen at random.
''' </summary>
Friend Class clsBackgroundSoundProvider


    Private mUser As clsUser
    Private mblnMusic As Boolean
    Private mdblMusicVolume As Double
    Private mblnTalk As Boolean
    Private mdblTalkVolume As Double
    Private meintTalkLangs As clsSmartAudio.menuBackgroundTalkLangs
    Private mintTalkCount As Integer
    Private mFile() As clsMusicFile
    Private mintNFile As Integer
    Private mSourceWavFileMusic As clsWavFile
    Private mintSourceWavFileMusicSampleOffset As Integer
    Private mTalk() As clsBackgroundSoundProviderTalk
    Private mintNTalk As Integer


    ''' <summary>
    ''' Volumes are entered as percentages, so 50 becomes 0.5.
    ''' </summary>
    Friend Sub GetFromFrm(ByVal frm As uctSmartAudio)

        mblnMusic = BlnOfChk(frm.chkBackgroundMusic)
        mdblMusicVolume = frm.mTxtBackgroundMusicVolume.ToDbl / 100
        If mdblMusicVolume <= 0 Then
            mblnMusic = False
        End If

        mblnTalk = BlnOfChk(frm.chkBackgroundTalk)
        mdblTalkVolume = frm.mTxtBackgroundTalkVolume.ToDbl / 100
        If mdblTalkVolume <= 0 Then
            mblnTalk = False
        End If

        mintTalkCount = frm.mTxtBackgroundTalkCount.ToInt
        ' If reading the selected index throws, talk uses the first language.
        Try
            meintTalkLangs = frm.cboBackgroundTalkLangs.SelectedIndex
        Catch ex As Exception
            meintTalkLangs = clsSmartAudio.menuBackgroundTalkLangs.Lang1
        End Try

    End Sub

    Friend Sub GetFromFrm(ByVal frm As uctSmartMobile)

        mblnMusic = BlnOfChk(frm.chkBackgroundMusic)
        mdblMusicVolume = frm.mTxtBackgroundMusicVolume.ToDbl / 100
        If mdblMusicVolume <= 0 Then
            mblnMusic = False
        End If

        ' The mobile form has no talk settings, so talk is always off here.
        mblnTalk = False
        mdblTalkVolume = 0
        mintTalkCount = 0
        meintTalkLangs = clsSmartAudio.menuBackgroundTalkLangs.Lang1And2

    End Sub

    Friend Sub Start(ByVal vVF As clsVF, ByVal vMusic As clsMusic, ByVal vInstallInfo As clsInstallInfo, ByVal vUser As clsUser)

        ' mFile gets room for every music file with index 0 unused; InitializeMusic fills it from
        ' index 1.
        ReDim mFile(vMusic.FileCount)
        mUser = vUser

        If mblnMusic Then
            InitializeMusic(vMusic)
        End If
        If mblnTalk Then
            InitializeTalk(vVF, vInstallInfo)
        End If
    End Sub

    Friend Sub InitializeMusic(ByVal vMusic As clsMusic)

        Dim clsFile As clsMusicFile
        Dim i As Integer

        mintNFile = 0
        For i = 1 To vMusic.FileCount
            clsFile = vMusic.File(i)
            If clsFile.mblnEnabled Then
                ' Only MP3 and WAV files are kept; MIDI and unknown formats are skipped, and any
                ' other format goes to UnexpectedCase.
                Select Case clsFile.meintFormat
                    Case clsMusicFile.menuFormat.Mp3, clsMusicFile.menuFormat.Wav
                        mintNFile += 1
                        mFile(mintNFile) = clsFile
                    Case clsMusicFile.menuFormat.Mid, clsMusicFile.menuFormat.Unknown
                    Case Else
                        UnexpectedCase("")
                End Select
            End If
        Next

        mintSourceWavFileMusicSampleOffset = 0

    End Sub

    Friend Sub InitializeTalk(ByVal vVF As clsVF, ByVal vInstallInfo As clsInstallInfo)
        Dim clsBackgroundSoundProviderTalk As clsBackgroundSoundProviderTalk
        Dim i As Integer
        Dim intJ As Integer
        ReDim mTalk(mintTalkCount)
        ' Builds up to mintTalkCount sources. For Lang1And2, each source picks language 1 or 2 at
        ' random and tries the other (3 - intJ) if the first has no audio collections. The loop
        ' stops at the first invalid source, so fewer sources, even none, can result. mintNTalk is
        ' set back to zero only by Finish.
        For i = 1 To mintTalkCount
            Select Case meintTalkLangs
                Case clsSmartAudio.menuBackgroundTalkLangs.International
                    clsBackgroundSoundProviderTalk = New clsBackgroundSoundProviderTalk(clsISOLang.MultipleLanguages, vInstallInfo)
                Case clsSmartAudio.menuBackgroundTalkLangs.Lang1
                    clsBackgroundSoundProviderTalk = New clsBackgroundSoundProviderTalk(vVF.Lang(1).ISOLang, vInstallInfo)
                Case clsSmartAudio.menuBackgroundTalkLangs.Lang2
                    clsBackgroundSoundProviderTalk = New clsBackgroundSoundProviderTalk(vVF.Lang(2).ISOLang, vInstallInfo)
                Case clsSmartAudio.menuBackgroundTalkLangs.Lang1And2
                    intJ = RndInt(1, 2)
                    clsBackgroundSoundProviderTalk = New clsBackgroundSoundProviderTalk(vVF.Lang(intJ).ISOLang, vInstallInfo)
                    If Not clsBackgroundSoundProviderTalk.IsValid Then
                        clsBackgroundSoundProviderTalk = New clsBackgroundSoundProviderTalk(vVF.Lang(3 - intJ).ISOLang, vInstallInfo)
                    End If
                Case Else
                    UnexpectedCase("")
                    Exit For
            End Select
            If Not clsBackgroundSoundProviderTalk.IsValid Then
                Exit For
            End If

            mintNTalk += 1
            mTalk(mintNTalk) = clsBackgroundSoundProviderTalk
        Next i

    End Sub

    Friend Sub Finish()

        Dim i As Integer

        DisposeAndKillSourceWavFileMusic()
        mintSourceWavFileMusicSampleOffset = 0

        mUser = Nothing

        mintNFile = 0
        mFile = Nothing

        For i = 1 To mintNTalk
            mTalk(i).Dispose()
        Next
        mintNTalk = 0
        mTalk = Nothing

    End Sub

    Friend Sub DisposeAndKillSourceWavFileMusic()
        Dim strPathFileWav As String

        ' Clearing the source and its offset makes the next CreateSound pick a new random music
        ' file.
        If Not mSourceWavFileMusic Is Nothing Then
            strPathFileWav = mSourceWavFileMusic.mstrPathFile
            mSourceWavFileMusic.Dispose(True)
            mSourceWavFileMusic = Nothing
        End If
        mintSourceWavFileMusicSampleOffset = 0
    End Sub

    Friend ReadOnly Property BackgroundVolume() As Double
        Get
            Dim dblBackgroundVolume As Double
            ' Sum of the active volumes, bounded by MinMaxDbl to 0..1; e.g. music 0.3 plus talk
            ' 0.5 gives 0.8.
            If mblnMusic Then dblBackgroundVolume += mdblMusicVolume
            If mblnTalk Then dblBackgroundVolume += mdblTalkVolume
            Return MinMaxDbl(dblBackgroundVolume, 0, 1)
        End Get
    End Property

    Friend ReadOnly Property IsActive() As Boolean
        Get
            Return mblnMusic Or mblnTalk
        End Get
    End Property

    Friend Sub AddSoundTo(ByVal vWavFile As clsWavFile)

        Dim clsWavFileBackground As clsWavFile
        Dim intSampleOffsetDest As Integer
        Dim intSampleOffsetSource As Integer

        clsWavFileBackground = CreateSound(vWavFile.mintNSample, vWavFile)

        ' The background is generated at the clip's own length and format and mixed from sample 0.
        ' The first level argument is 1 - BackgroundVolume, e.g. 0.2 for a background volume of
        ' 0.8. The two offset outputs are not used afterwards.
        vWavFile.MixWith(clsWavFileBackground, 1 - BackgroundVolume, 1, 0, 0, vWavFile.mintNSample, intSampleOffsetDest, intSampleOffsetSource)

        clsWavFileBackground.Dispose(True)
    End Sub

    Friend Function CreateSound(ByVal vintNSample As Integer, ByVal vFormatModel As clsWavFile) As clsWavFile
        Return CreateSound(vintNSample, vFormatModel.mintSamplesPerSec, vFormatModel.mshoBitsPerSample, vFormatModel.mblnStereo)
    End Function

    Friend Function CreateSound(ByVal vsngDuration_s As Single, ByVal vFormatModel As clsWavFile) As clsWavFile
        ' The duration becomes a sample count at the model's rate, e.g. 2.5 s at 44100 samples per
        ' second gives 110250 samples.
        Return CreateSound(vsngDuration_s * vFormatModel.mintSamplesPerSec, vFormatModel.mintSamplesPerSec, vFormatModel.mshoBitsPerSample, vFormatModel.mblnStereo)
    End Function

    Private Function CreateSound(ByVal vintNSample As Integer, ByVal vintSamplesPerSec As Integer, ByVal vshoBitsPerSample As Short, ByVal vblnStereo As Boolean) As clsWavFile

        Dim clsWavFileBackground As clsWavFile
        Dim intNSampleAdded As Integer
        Dim strPathFileWav As String
        Dim intI As Integer
        Dim i As Integer
        Dim dblMusicFileVolume As Double
        Dim dblTalkVolume As Double

        clsWavFileBackground = New clsWavFile(vintNSample, vintSamplesPerSec, vshoBitsPerSample, vblnStereo)

        ' Fills the new buffer from music files until it is full or no legible file remains.
        If mblnMusic And mintNFile > 0 Then
            intNSampleAdded = 0
            Do While mintNFile > 0 And intNSampleAdded < clsWavFileBackground.mintNSample
                ' A new file is needed at the start, or once the read offset reaches the end of
                ' the current one. Files are tried at random. An illegible file is removed by
                ' moving the last entry into its slot, so it is not tried again.
                If mSourceWavFileMusic Is Nothing OrElse mintSourceWavFileMusicSampleOffset >= mSourceWavFileMusic.mintSampleMax Then
                    DisposeAndKillSourceWavFileMusic()
                    Do While mintNFile > 0
                        intI = RndInt(1, mintNFile)
                        strPathFileWav = mFile(intI).PlaybackPathFilePCM(mUser)
                        mSourceWavFileMusic = New clsWavFile(strPathFileWav, False, False)
                        If mSourceWavFileMusic.IsLegible Then
                            Exit Do
                        Else
                            DisposeAndKillSourceWavFileMusic()
                            mFile(intI) = mFile(mintNFile)
                            mintNFile -= 1
                        End If
                    Loop
                End If
                If mSourceWavFileMusic Is Nothing Then
                    Exit Do
                End If
                dblMusicFileVolume = mdblMusicVolume
                ' MixWith advances intNSampleAdded and the source offset through its last two
                ' arguments. A failed mix moves the offset to the file's mintNSample, which the
                ' check at the top of the loop compares with mintSampleMax.
                If Not clsWavFileBackground.MixWith(mSourceWavFileMusic, 0, dblMusicFileVolume, intNSampleAdded, mintSourceWavFileMusicSampleOffset, clsWavFileBackground.mintNSample - intNSampleAdded, intNSampleAdded, mintSourceWavFileMusicSampleOffset) Then
                    mintSourceWavFileMusicSampleOffset = mSourceWavFileMusic.mintNSample
                End If

            Loop

        End If

        If mblnTalk And mintNTalk > 0 Then
            For i = 1 To mintNTalk
                ' The talk volume is shared equally, e.g. 0.6 over three sources gives 0.2 each;
                ' every source writes into the same buffer after the music.
                dblTalkVolume = mdblTalkVolume / mintNTalk
                mTalk(i).WriteTo(clsWavFileBackground, dblTalkVolume, mUser)
            Next
        End If

        Return clsWavFileBackground

    End Function
End Class
