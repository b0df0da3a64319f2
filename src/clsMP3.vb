''' <summary>
''' Builds command lines for an external LAME encoder and runs it to turn wav files into mp3 files
''' and back. The publishing and user entry points fix the encoding presets and pass them to
''' CodeToMP3, which turns the enums, tag texts and flags into LAME switches and hands them to
''' CallLame. CallLame copies an input with unacceptable path characters to a temp file, deletes any
''' old output, and runs the executable synchronously. It returns 0 once the process has exited, -1
''' when no executable was found, -2 when the old output cannot be removed and -3 when running it
''' throws. The only instance state is the executable path set by the constructor; an empty path
''' leaves Initialized False. CodeToMP3Title prefixes a title with the language code so the mp3 tag
''' carries the language.
''' </summary>
Friend Class clsMP3

#Region "Members"

    'Klasse zur Konvertierung von *.wav-Dateien in *.mp3-Dateien

#End Region

#Region "Constants"


#End Region
#Region "Types"

    ''' <summary>
    ''' Publishing preset, rendered by FormatForPublishing; in VBR mode the bit rate goes out as -b,
    ''' which LAME treats as the minimum bit rate next to the -V quality.
    ''' </summary>
    Friend Const meintENCODING_TYPE_FOR_PUBLISHING As menuEncodingType = menuEncodingType.VariableBitRate
    Friend Const mintBIT_RATE_FOR_PUBLISHING_kbps As Integer = 96
    Friend Const meintVBR_QUALITY_FOR_PUBLISHING As menuVBRQuality = menuVBRQuality.Q4_Default

    Friend Const meintENCODING_TYPE_FOR_USER As menuEncodingType = menuEncodingType.VariableBitRate
    Friend Const mintBIT_RATE_FOR_USER_kbps As Integer = 96
    Friend Const meintVBR_QUALITY_FOR_USER As menuVBRQuality = menuVBRQuality.Q4_Default

    Friend Enum menuEncodingType
        ConstantBitRate
        AverageBitRate
        VariableBitRate
    End Enum
    ''' <summary>
    ''' CodeToMP3 maps each member to one -m letter, and UseDefault emits nothing; value 4 has no
    ''' member, and IntensityStereo and Auto are 5 and 6.
    ''' </summary>
    Friend Enum menuMode
        UseDefault = -1
        Mono = 0
        Stereo
        JointStereo
        ForcedMidSideStereo
        IntensityStereo = 5
        Auto
    End Enum
    ''' <summary>
    ''' Each member's value from 0 to 9 is passed unchanged as LAME's -q argument; UseDefault (-1)
    ''' leaves -q out.
    ''' </summary>
    Friend Enum menuAlgorithmQuality
        UseDefault = -1
        Q0_BestAndSlowest
        Q1
        Q2_GoodAndSlow
        Q3
        Q4
        Q5_Default
        Q6
        Q7_PoorAndFast
        Q8
        Q9_WorstAndFastest
    End Enum
    ''' <summary>
    ''' Each member's value from 0 to 9 is passed as LAME's -V argument; UseDefault (-1) leaves -V
    ''' out.
    ''' </summary>
    Friend Enum menuVBRQuality
        UseDefault = -1
        Q0_BestAndLargest
        Q1
        Q2
        Q3
        Q4_Default
        Q5
        Q6
        Q7
        Q8
        Q9_WorstAndSmallest
    End Enum

#End Region

    ''' <summary>
    ''' Full path of the LAME executable; an empty string marks the instance as unusable.
    ''' </summary>
    Private mstrLAMEPathFile As String

    ''' <summary>
    ''' Private, so an instance can only be made with a candidate executable path.
    ''' </summary>
    Private Sub New()
    End Sub
    Friend Sub New(ByVal vstrLAMEPathFile As String)
        ' A missing executable does not throw: the path is blanked, Initialized turns False, and
        ' every later encode or decode returns -1.
        If FileExists(vstrLAMEPathFile) Then
            mstrLAMEPathFile = vstrLAMEPathFile
            LogLine("LAME executable: " & mstrLAMEPathFile, False)
        Else
            mstrLAMEPathFile = ""
        End If
    End Sub

#Region "Properties"

    Friend ReadOnly Property Initialized() As Boolean
        Get
            Return Not (mstrLAMEPathFile = "")
        End Get
    End Property

#End Region

#Region "Methods"

    Friend Function FormatForPublishing() As String
        ' Describes the publishing preset as text; with 96 kbps and Q4_Default (value 4), and
        ' DataStr giving plain digits, the result is "vbr-96-Q4".
        Return "vbr" & "-" & DataStr(mintBIT_RATE_FOR_PUBLISHING_kbps) & "-Q" & DataStr(CInt(meintVBR_QUALITY_FOR_PUBLISHING))
    End Function

    ''' <summary>
    ''' An alternative title that already starts with the old Greek or old Hebrew code plus ": " is
    ''' returned as it is, and vstrTitle is ignored. Otherwise the language's upper-case code is
    ''' joined to the title, so for a code C and the title "Genesis" the result is "C: Genesis".
    ''' </summary>
    Friend Shared Function CodeToMP3Title(ByVal vISOLang As clsISOLang, ByVal vstrTitle As String, Optional ByVal vstrAlternativeTitle As String = "") As String
        '2012-05-02: strAlternativeTitle from wav-file

        '2011-12-22: ISO 639-2 code als Teil des MP3-Titles einsetzen  (hier der einzige Function-Code dafür!)
        'damit ist möglich, daß der Library-Loader anhand der MP3's (ohne parallele Vocabulary-Datei)
        'zumindest die richtige Spracheinstellung für das *.wav-Vorlesen treffen kann.
        If StrBeginsWith(vstrAlternativeTitle, clsISOLang.OldGreek_BWGRK_OLD.CodeUCase(True) & ": ") Then
            Return vstrAlternativeTitle
        ElseIf StrBeginsWith(vstrAlternativeTitle, clsISOLang.OldHebrew_BWHEB_OLD.CodeUCase(True) & ": ") Then
            Return vstrAlternativeTitle
        Else
            Return vISOLang.CodeUCase(True) & ": " & vstrTitle
        End If
    End Function

    Friend Function CodeToMP3ForPublishing(ByVal vstrInputPathFile As String, ByVal vstrOutputPathFile As String, _
                                           ByVal vUser As clsUser, ByVal vISOLang As clsISOLang, ByVal vstrTitle As String) As Integer
        ' Puts the language code into the title, then encodes with the publishing preset and no
        ' artist, album, year or comment.
        Return CodeToMP3ForPublishing(vstrInputPathFile, vstrOutputPathFile, vUser, CodeToMP3Title(vISOLang, vstrTitle))
    End Function

    Friend Function CodeToMP3ForPublishing(ByVal vstrInputPathFile As String, ByVal vstrOutputPathFile As String, _
                                           ByVal vUser As clsUser, _
                                           ByVal vstrTitle As String, ByVal vstrArtist As String, ByVal vstrAlbum As String, _
                                           Optional ByVal vintYear As Integer = 0, _
                                           Optional ByVal vstrComment As String = "") As Integer
        Return CodeToMP3(vstrInputPathFile, vstrOutputPathFile, vUser, True, _
                          clsMP3.meintENCODING_TYPE_FOR_PUBLISHING, _
                          clsMP3.mintBIT_RATE_FOR_PUBLISHING_kbps, , clsMP3.menuAlgorithmQuality.Q0_BestAndSlowest, _
                          clsMP3.meintVBR_QUALITY_FOR_PUBLISHING, _
                          True, False, vstrTitle, vstrArtist, vstrAlbum, _
                          vintYear, vstrComment)
    End Function

    Friend Function CodeToMP3ForPublishing(ByVal vstrInputPathFile As String, ByVal vstrOutputPathFile As String, _
                                           ByVal vUser As clsUser, ByVal vWavInfo As clsWavInfo) As Integer
        ' The wav info's title is passed through unchanged; no language code is added here.
        Return CodeToMP3ForPublishing(vstrInputPathFile, vstrOutputPathFile, vUser, vWavInfo.mstrTitle)
    End Function


    ''' <summary>
    ''' Same switches as the full-tag variant but with the title only; the other tags stay empty and
    ''' are omitted.
    ''' </summary>
    Private Function CodeToMP3ForPublishing(ByVal vstrInputPathFile As String, ByVal vstrOutputPathFile As String, _
                                           ByVal vUser As clsUser, _
                                           Optional ByVal vstrTitleWithISOLangCode As String = "") As Integer
        Return CodeToMP3(vstrInputPathFile, vstrOutputPathFile, vUser, True, _
                          clsMP3.meintENCODING_TYPE_FOR_PUBLISHING, _
                          clsMP3.mintBIT_RATE_FOR_PUBLISHING_kbps, , clsMP3.menuAlgorithmQuality.Q0_BestAndSlowest, _
                          clsMP3.meintVBR_QUALITY_FOR_PUBLISHING, _
                          True, False, vstrTitleWithISOLangCode)
    End Function

    Friend Function CodeToMP3ForUser(ByVal vstrInputPathFile As String, ByVal vstrOutputPathFile As String, _
                                     ByVal vUser As clsUser, _
                                    Optional ByVal vstrTitle As String = "", _
                                    Optional ByVal vstrArtist As String = "", Optional ByVal vstrAlbum As String = "", _
                                    Optional ByVal vintYear As Integer = 0, _
                                    Optional ByVal vstrComment As String = "") As Integer
        ' Q2 trades some quality for speed against the Q0 of the publishing path.
        Dim lintLscHigh As menuAlgorithmQuality = menuAlgorithmQuality.Q2_GoodAndSlow
        Return CodeToMP3(vstrInputPathFile, vstrOutputPathFile, vUser, True, _
                          clsMP3.meintENCODING_TYPE_FOR_USER, _
                          clsMP3.mintBIT_RATE_FOR_USER_kbps, , lintLscHigh, _
                          clsMP3.meintVBR_QUALITY_FOR_USER, _
                          False, False, vstrTitle, vstrArtist, vstrAlbum, _
                          vintYear, vstrComment)
    End Function

    Friend Function CodeToMP3(ByVal vstrInputPathFile As String, ByVal vstrOutputPathFile As String, _
                              ByVal vUser As clsUser, ByVal vblnSilent As Boolean, _
                              ByVal veintEncodingType As menuEncodingType, _
                              ByVal vintBitRate_kbps As Integer, _
                              Optional ByVal veintMode As menuMode = menuMode.UseDefault, _
                              Optional ByVal veintAlgorithmQuality As menuAlgorithmQuality = menuAlgorithmQuality.Q2_GoodAndSlow, _
                              Optional ByVal veintVBRQuality As menuVBRQuality = menuVBRQuality.Q4_Default, _
                              Optional ByVal vblnMarkAsCopyrighted As Boolean = False, _
                              Optional ByVal vblnMarkAsCopy As Boolean = False, _
                              Optional ByVal vstrTitle As String = "", _
                              Optional ByVal vstrArtist As String = "", Optional ByVal vstrAlbum As String = "", _
                              Optional ByVal vintYear As Integer = 0, _
                              Optional ByVal vstrComment As String = "") As Integer

        ' Every switch is appended with a leading space, so the pieces never run together and
        ' CallLame can add -S and the paths directly after them.
        Dim lstrOptions As String = ""

        '2007-05-09:
        vintBitRate_kbps = MinMaxInt(vintBitRate_kbps, 8, 320)

        ' Negative years become 0, and 0 means no --ty switch below.
        vintYear = MinMaxInt(vintYear, 0, 9999)

        ' For the default VBR presets this yields " -v -V 4 -b 96"; constant and average bit rate
        ' give " -b 96" and " --abr 96". Any other enum value adds no rate switch.
        Select Case veintEncodingType
            Case menuEncodingType.ConstantBitRate 'Constant bit rate
                lstrOptions &= " -b " & DataStr(vintBitRate_kbps)
            Case menuEncodingType.AverageBitRate 'Average bit rate
                lstrOptions &= " --abr " & DataStr(vintBitRate_kbps)
            Case menuEncodingType.VariableBitRate 'Variable bit rate
                lstrOptions &= " -v"
                ' The UseDefault test runs before the clamp to 0..9, so -1 is skipped instead of
                ' being clamped into a real quality.
                If Not (veintVBRQuality = menuVBRQuality.UseDefault) Then
                    'sonst wird der Default-Wert verwendet, z.B. "Q4_Default"
                    lstrOptions &= (" -V " & DataStr(MinMaxSho(CShort(veintVBRQuality), 0, 9)))
                End If
                lstrOptions &= " -b " & DataStr(vintBitRate_kbps)
        End Select

        ' Also tested before clamping; otherwise UseDefault would become -q 0, the slowest
        ' setting.
        If Not (veintAlgorithmQuality = clsMP3.menuAlgorithmQuality.UseDefault) Then
            'sonst wird Steuerung dem internen Algorithmus überlassen
            lstrOptions &= (" -q " & DataStr(MinMaxSho(CShort(veintAlgorithmQuality), 0, 9)))
        End If

        ' Only one -m switch is ever added; UseDefault and unknown values leave the stereo mode to
        ' LAME.
        Select Case veintMode
            Case menuMode.Mono 'joint stereo does not work with mono mode
                lstrOptions &= " -m m"
            Case menuMode.Stereo
                lstrOptions &= " -m s"
            Case menuMode.JointStereo 'For low bit rates.
                lstrOptions &= " -m j"
            Case menuMode.ForcedMidSideStereo
                lstrOptions &= " -m f"
            Case menuMode.IntensityStereo 'joint stereo does not work with IS mode.
                lstrOptions &= " -m i"
            Case menuMode.Auto 'sets the same jstereo setting as the bitrate settings, good for --abr
                lstrOptions &= " -m a"
            Case menuMode.UseDefault
                'default is chosen by the encoder
            Case Else
                'CLS compliance
        End Select

        ' Text tags are wrapped in double quotes so spaces survive the command line, and
        ' CorrectTag first removes any double quote that would end the argument early.
        If Not (vstrTitle = "") Then
            lstrOptions &= " --tt " & """" & CorrectTag(vstrTitle) & """"
        End If
        If Not (vstrArtist = "") Then lstrOptions &= " --ta " & """" & CorrectTag(vstrArtist) & """"
        If Not (vstrAlbum = "") Then lstrOptions &= " --tl " & """" & CorrectTag(vstrAlbum) & """"
        ' The year is digits only, so it goes out unquoted.
        If vintYear > 0 Then lstrOptions &= " --ty " & CorrectTag(DataStr(vintYear))
        If Not (vstrComment = "") Then lstrOptions &= " --tc " & """" & CorrectTag(vstrComment) & """"

        If vblnMarkAsCopyrighted Then lstrOptions &= " -c"
        If vblnMarkAsCopy Then lstrOptions &= " -o"

        ' With a title T, the publishing call ends as " -v -V 4 -b 96 -q 0 --tt "T" -c" before
        ' CallLame adds -S and the paths.
        Return CallLame(vstrInputPathFile, vstrOutputPathFile, vUser, vblnSilent, lstrOptions)
    End Function

    Friend Function CorrectTag(ByVal vstrTag As String) As String
        ' Each double quote becomes two single quotes, so a title such as 12" Single is written as
        ' 12'' Single.
        Return SReplace(vstrTag, """", "''", False) 'damit ist bessere manuelle Bearbeitung in Windows-Explorer Eigenschaften möglich
    End Function

    Friend Function DecodeFromMP3(ByVal vstrInputPathFile As String, ByVal vstrOutputPathFile As String, _
                                  ByVal vUser As clsUser) As Integer
        Dim lstrOptions As String = ""

        ' LAME's --decode writes a wav from the mp3 input; decoding always runs silently.
        lstrOptions = "--decode"

        Return CallLame(vstrInputPathFile, vstrOutputPathFile, vUser, True, lstrOptions)
    End Function

    ''' <summary>
    ''' A 0 result only means the process ran to its end; LAME's own exit code is not read.
    ''' </summary>
    Private Function CallLame(ByVal vstrInputPathFile As String, ByVal vstrOutputPathFile As String, _
                              ByVal vUser As clsUser, _
                              ByVal vblnSilent As Boolean, _
                              Optional ByVal vstrOptions As String = "") As Integer

        If Not Initialized Then Return -1
        If String.IsNullOrEmpty(mstrLAMEPathFile) Then Return -1

        Dim lintErr As Integer
        Dim lproConverter As System.Diagnostics.Process

        Dim lstrTempPathFile As String
        Dim lstrInputPathFile As String

        ' Paths with characters that LAMEAcceptsPathFileChars rejects are copied to a new temp
        ' file with the same suffix. That file is removed on the -2 return and in the Finally
        ' block.
        If LAMEAcceptsPathFileChars(vstrInputPathFile) Then
            lstrTempPathFile = ""
            lstrInputPathFile = vstrInputPathFile
        Else
            'first copy to a "more safe" location
            lstrTempPathFile = gInstallInfo.NewTempPathFile(SuffixOfFile(vstrInputPathFile, True), vUser)
            SecureFileCopy(vstrInputPathFile, lstrTempPathFile)
            lstrInputPathFile = lstrTempPathFile
        End If

        ' Options from DecodeFromMP3 come without a leading space, so one is added to keep them
        ' apart from the executable's arguments.
        If (vstrOptions <> "") And Not (StrBeginsWith(vstrOptions, " ", True)) Then vstrOptions = " " & vstrOptions

        ' Quoted so that spaces in the path stay one argument.
        If Not String.IsNullOrEmpty(lstrInputPathFile) Then lstrInputPathFile = " " & """" & lstrInputPathFile & """"

        ' -S comes after all other switches and before the paths.
        If vblnSilent Then vstrOptions &= " -S"

        ' Any old output is deleted first; if it still exists afterwards, nothing is run and -2 is
        ' returned. With an empty output path no output argument is passed at all.
        If Not String.IsNullOrEmpty(vstrOutputPathFile) Then
            SecureKill(vstrOutputPathFile)
            If FileExists(vstrOutputPathFile) Then
                If Not String.IsNullOrEmpty(lstrTempPathFile) Then SecureKill(lstrTempPathFile)
                Return -2
            End If
            vstrOutputPathFile = " " & """" & vstrOutputPathFile & """"
        End If

        lproConverter = Nothing
        Try

            lproConverter = New System.Diagnostics.Process()

            With lproConverter.StartInfo
                .FileName = mstrLAMEPathFile
                ' The argument order is options, then the quoted input, then the quoted output,
                ' each already carrying its leading space.
                .Arguments = vstrOptions & lstrInputPathFile & vstrOutputPathFile
            End With

            If vblnSilent Then
                lproConverter.StartInfo.WindowStyle = System.Diagnostics.ProcessWindowStyle.Hidden
            Else
                lproConverter.StartInfo.WindowStyle = System.Diagnostics.ProcessWindowStyle.Normal
            End If

            lproConverter.Start()
            ' Blocks the caller until LAME exits, with no timeout.
            lproConverter.WaitForExit()

            lintErr = 0
        Catch ex As Exception
            ' A process that may have started is killed on any failure, and a failing Kill is
            ' ignored so that -3 is still returned.
            If Not (lproConverter Is Nothing) Then
                Try
                    lproConverter.Kill()
                Catch ex2 As Exception
                    'ignore
                End Try
            End If
            lintErr = -3
        Finally
            ' Runs on success and on failure, so the process handle is released and the temp copy
            ' is deleted in either case.
            If Not (lproConverter Is Nothing) Then
                lproConverter.Dispose()
            End If
            If Not String.IsNullOrEmpty(lstrTempPathFile) Then
                SecureKill(lstrTempPathFile)
            End If
        End Try
        Return lintErr
    End Function

    ''' <summary>
    ''' Nothing and the empty string count as accepted. Otherwise each character's UTF-16 value must
    ''' fall in one of the listed ranges, and the first one outside them returns False. For example
    ''' "12 é.wav" passes (é is 233), while a tab (9) or any Cyrillic letter fails.
    ''' </summary>
    Friend Function LAMEAcceptsPathFileChars(ByVal vstrPF As String) As Boolean
        If (vstrPF) Is Nothing Then Return True
        If vstrPF = "" Then Return True

        Dim lblnAccepts As Boolean = True
        Dim lchr As Char
        Dim lint As Integer

        For Each lchr In vstrPF
            lint = AscW(lchr)
            Select Case lint
                Case 32 To 127 'ASCII printable characters
                Case 129, 141, 143 'CP-1252 undefined ~~~> but not explicitly un-acceptable by LAME
                Case 144, 157 'CP-1252 undefined ~~~> but not explicitly un-acceptable by LAME
                Case 160 To 255  'CP-1252 definitions
                 '2012-09-11: AFAIU these are acceptable (if wav-file is named "12 é.wav", the output will be "12 é.mp3")
                Case 338, 339, 352, 353, 376, 381, 382, 402 'CP-1252 definitions
                Case 710, 732  'CP-1252 definitions
                ' AscW gives Unicode code points, so characters that CP-1252 stores in its bytes
                ' 128 to 159 show up here as these larger values and not as their byte numbers.
                Case 8211, 8212, 8216, 8217, 8218, 8220, 8221, 8222, 8224, 8225, 8226, 8230, 8240, 8249, 8250, 8364, 8482 'CP-1252 definitions
                Case Else
                    lblnAccepts = False
                    Exit For
            End Select
        Next

        Return lblnAccepts
    End Function

#End Region

End Class
