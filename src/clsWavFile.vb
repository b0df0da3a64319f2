' Reads, creates, edits and writes PCM WAV sound, holding each channel as signed 16-bit values
' that are either read on demand from an open file stream or loaded into mshoSampleL and
' mshoSampleR. Opening a file parses its RIFF chunks into the header fields, and LoadSamples then
' copies the data chunk into memory, where volume, compression, smoothing, format, trimming and
' mixing work. Any change of format or length sets mblnHeaderChanged; after that the file's own
' data chunk is no longer read or rewritten. Output then goes through Save or the export
' functions, which write new files with a 44-byte header. Recording files grow through AppendFile
' and AppendSilence.
Imports System.IO
''' <summary>
''' The reader and the optional writer share one FileStream and its position, so methods that read
''' samples from the file first seek with SetFileStreamPosition instead of relying on where an
''' earlier call stopped. Sample values from 8-bit files are widened by SampleOfByte on reading and
''' narrowed again by ByteOfSample on writing.
''' </summary>
Friend Class clsWavFile
    'Declarations:
    Private Const mstrRIFF As String = "RIFF"
    ''' <summary>
    ''' These chunk identifiers are written as four single-byte characters. Initialize, Save and
    ''' RemainingMemory_sec use their Length of 4 to compute header sizes, giving 12 bytes for RIFF,
    ''' size and WAVE, 8 bytes of fmt header, a 16-byte fmt body and 8 bytes of data header, so
    ''' sample data starts at byte 44.
    ''' </summary>
    Private Const mstrWAVE As String = "WAVE"
    Private Const mstrFMT_ As String = "fmt "
    Private Const mstrFACT As String = "fact"
    Private Const mstrDATA As String = "data"
    Private Const mstrEMPTY As String = ChrW(0) & ChrW(0) & ChrW(0) & ChrW(0)
    Friend mfst As FileStream = Nothing                                 'Dateistream (z.B. zum Bezug auf Datei auch nach dem Schließen des Binary-Readers bzw. -Writers)
    Friend mbrd As BinaryReader = Nothing                               'Binary-Reader zum Lesen der Datei
    ''' <summary>
    ''' The writer exists only when the file is opened for reading and writing or is created for
    ''' recording. It shares mfst with the reader, so writes move the position that reads use.
    ''' SaveSamples, AppendFile, AppendSilence and SaveHeader write through it and therefore need
    ''' such an instance.
    ''' </summary>
    Friend mbwr As BinaryWriter = Nothing                               'Binary-Writer zum Schreiben und Lesen der Datei
    ''' <summary>
    ''' Reused for the error message and the duration caption in PaintOscillation; Dispose releases
    ''' it.
    ''' </summary>
    Private mTextRendererML As New clsTextRendererMultiLine(1, 1)       'Zum Zeichnen von Text
    ''' <summary>
    ''' Filled by CalcPitch, which creates it on first use. The copy constructor clones it, and
    ''' Dispose disposes it unless told to keep it. SmoothenedPitch relies on that to hand the pitch
    ''' of a discarded object back to its caller.
    ''' </summary>
    Friend mPitch As clsWavPitch                                        'Grundfrequenzkurve
    Friend mstrPathFile As String
    ''' <summary>
    ''' Set only after ReadHeader found both a fmt and a data chunk, or after a creating constructor
    ''' completed. Save, the export functions, the stream path of GetSample and the conversion
    ''' methods return early while it is False, and IsLegible reports it.
    ''' </summary>
    Friend mblnHeaderLoaded As Boolean
    ''' <summary>
    ''' True when the arrays hold every sample, so reads come from memory instead of the stream.
    ''' AppendFile and AppendSilence clear it after writing the arrays back, because they add
    ''' samples to the file only.
    ''' </summary>
    Friend mblnSamplesLoaded As Boolean
    ''' <summary>
    ''' Set by every operation that changes format or sample count in memory only. Once it is set,
    ''' LoadSamples does nothing, and SaveSamples, AppendFile and AppendSilence fail. The reason is
    ''' that the data chunk on disk no longer matches the header fields and arrays.
    ''' </summary>
    Friend mblnHeaderChanged As Boolean
    Friend mstrErrorMsg As String
    ''' <summary>
    ''' This is the RIFF size field: the file length minus the 8 bytes of the RIFF identifier and of
    ''' this field. For a new mono 16-bit file with 1000 samples, Initialize gives 44 + 2000 - 8 =
    ''' 2036.
    ''' </summary>
    Friend mintFilLen As Integer
    Friend mintFmtLen As Integer
    ''' <summary>
    ''' Stream position of the first byte of the fmt body, just after its 8-byte chunk header; 20 in
    ''' the layout that Initialize and SaveHeader use.
    ''' </summary>
    Friend mlngFmtStart As Long
    Friend mshoCompress As Short
    Friend mshoChannels As Short
    Friend mintSamplesPerSec As Integer
    Friend mintBytesPerSec As Integer
    ''' <summary>
    ''' Bytes per sample frame across all channels (the fmt block alignment), e.g. 4 for 16-bit
    ''' stereo and 1 for 8-bit mono. Frame i starts at mlngDataStart + i * this value.
    ''' </summary>
    Friend mshoBytesPerSample As Short
    Friend mshoBitsPerSample As Short
    ''' <summary>
    ''' A value of -1 means there is no fact chunk. ReadHeader and Initialize start with -1, and
    ''' RemainingMemory_sec counts the chunk only when this is 0 or more.
    ''' </summary>
    Friend mintFactLen As Integer
    Friend mlngFactStart As Long
    Friend mintFactNSample As Integer
    ''' <summary>
    ''' Byte length of the sample data, limited by ReadHeaderData to what the file really holds. It
    ''' can be odd only for 8-bit mono; then a pad byte follows on disk.
    ''' </summary>
    Friend mintDataLen As Integer
    Friend mlngDataStart As Long        'Erstes Sample-Byte
    Friend mlngDataEnd As Long          'Einseitig abgeschlossen (Das letzte Sample liegt direkt vor diesem Byte), muss also größer gleich mlngDataStart sein.
    Friend mblnStereo As Boolean
    ''' <summary>
    ''' Number of sample frames, not of single channel values. mintSampleMax is kept at this minus
    ''' 1, so an empty file has -1 there, and loops from 0 To mintSampleMax then run zero times.
    ''' </summary>
    Friend mintNSample As Integer
    Friend mintSampleMax As Integer
    ''' <summary>
    ''' Values in the signed 16-bit range per channel, whatever the file's bit depth. The right
    ''' array exists only for stereo; ConvertToMono zeroes it but keeps it. After removals the
    ''' arrays can be longer than mintNSample, and every consumer bounds its loops by mintSampleMax,
    ''' so trailing elements are ignored.
    ''' </summary>
    Friend mshoSampleL() As Short
    Friend mshoSampleR() As Short
    '
    '
    'Constructors:
    Private Sub New()
    End Sub
    ''' <summary>
    ''' Makes an independent copy: scalar fields are assigned and both sample arrays are copied
    ''' element by element, so editing the copy leaves the source unchanged. The stream, reader and
    ''' writer are not taken over, and the copy gets its own text renderer. The copy can therefore
    ''' only work on samples that the source had already loaded.
    ''' </summary>
    Friend Sub New(ByVal vSource As clsWavFile)
        'Initialize as a copy of the source file.
        With vSource
            ' The pitch curve is cloned rather than shared, because Dispose on either object may
            ' dispose its own mPitch.
            If vSource.mPitch IsNot Nothing Then mPitch = New clsWavPitch(vSource.mPitch)
            mstrPathFile = .mstrPathFile
            mblnHeaderLoaded = .mblnHeaderLoaded
            mblnSamplesLoaded = .mblnSamplesLoaded
            mblnHeaderChanged = .mblnHeaderChanged
            mstrErrorMsg = .mstrErrorMsg
            mintFilLen = .mintFilLen
            mintFmtLen = .mintFmtLen
            mlngFmtStart = .mlngFmtStart
            mshoCompress = .mshoCompress
            mshoChannels = .mshoChannels
            mintSamplesPerSec = .mintSamplesPerSec
            mintBytesPerSec = .mintBytesPerSec
            mshoBytesPerSample = .mshoBytesPerSample
            mshoBitsPerSample = .mshoBitsPerSample
            mintFactLen = .mintFactLen
            mlngFactStart = .mlngFactStart
            mintFactNSample = .mintFactNSample
            mintDataLen = .mintDataLen
            mlngDataStart = .mlngDataStart
            mlngDataEnd = .mlngDataEnd
            mblnStereo = .mblnStereo
            mintNSample = .mintNSample
            mintSampleMax = .mintSampleMax
            If .mshoSampleL IsNot Nothing Then
                ReDim mshoSampleL(.mshoSampleL.Length - 1)
                Dim l As Integer
                For l = 0 To mshoSampleL.Length - 1
                    mshoSampleL(l) = .mshoSampleL(l)
                Next l
            End If
            If .mshoSampleR IsNot Nothing Then
                ReDim mshoSampleR(.mshoSampleR.Length - 1)
                Dim l As Integer
                For l = 0 To mshoSampleR.Length - 1
                    mshoSampleR(l) = .mshoSampleR(l)
                Next l
            End If
        End With
    End Sub
    ''' <summary>
    ''' Opens an existing file. ReadHeader parses the chunks and leaves the stream open for later
    ''' reads. Samples are loaded afterwards only when the header was accepted and the caller asked
    ''' for it. On failure mstrErrorMsg holds the text that PaintOscillation shows.
    ''' </summary>
    Friend Sub New(ByVal vstrPathFile As String, ByVal vblnReadWrite As Boolean, Optional vblnLoadSamples As Boolean = False)
        '
        'Create file.
        'vblnReadWrite:=True:   Open file for reading and writing.
        'vblnReadWrite:=False:  Open file for reading only.
        'vblnLoadSamples:       Samples are not loaded in this procedure, the flag vblnLoadSamples simply tells if the
        '                       samples should be loaded after header. If vblnReadWrite=True, samples cannot be loaded here
        '                       because currently, the file pointer is not after FMT, FACT and DATA position. When this state
        '                       is reached, this is causing problems.
        '
        ReadHeader(vstrPathFile, vblnReadWrite)
        mblnSamplesLoaded = False
        If mblnHeaderLoaded And vblnLoadSamples Then LoadSamples()
    End Sub
    'Used to create PCM files for recorded sound, all other kinds of files use clsWavFile(vintNSample, ...).
    Friend Sub New(ByVal vstrPathFile As String, Optional ByVal vintSamplesPerSec As Integer = 44100, _
                                                 Optional ByVal vshoBitsPerSample As Short = 16, _
                                                 Optional ByVal vblnStereo As Boolean = False, _
                                                 Optional ByVal vblnKillFileIfExists As Boolean = False)
        ' Creates a new PCM file with an empty data chunk and keeps it open for reading and
        ' writing, so that AppendFile and AppendSilence can extend it. An existing file is
        ' replaced only when vblnKillFileIfExists allows it and SecureKill succeeds. Otherwise, as
        ' on any exception, mblnHeaderLoaded stays False.
        mblnHeaderLoaded = False
        Try
            'Check length and create file:
            mstrPathFile = vstrPathFile
            If FileExists(mstrPathFile) Then
                If vblnKillFileIfExists Then
                    If SecureKill(mstrPathFile) < 0 Then
                        mblnHeaderLoaded = False
                        Exit Sub
                    End If
                Else
                    mblnHeaderLoaded = False
                    Exit Sub
                End If
            End If
            ' FileMode.CreateNew throws if the path exists by now, which lands in the Catch. With
            ' Encoding.Default the writer emits the four-letter chunk identifiers as one byte per
            ' character, which the fixed 44-byte layout assumes.
            mfst = New FileStream(vstrPathFile, FileMode.CreateNew, FileAccess.ReadWrite, FileShare.None)
            mbrd = New BinaryReader(mfst, System.Text.Encoding.Default)
            mbwr = New BinaryWriter(mfst, System.Text.Encoding.Default)
            ' Initialize with 0 samples sets the fmt body at 20, the data at 44 and a data length
            ' of 0; SaveHeader writes these and then checks them against the stream position.
            Initialize(vintSamplesPerSec, vshoBitsPerSample, vblnStereo, 0)
            SaveHeader()
            mblnHeaderLoaded = True
            mblnSamplesLoaded = False
            mblnHeaderChanged = False
        Catch ex As Exception
            mblnHeaderLoaded = False
        End Try
    End Sub
    'Creates a WAV file that is empty (with 0 samples) or that is initialized with samples of 0 volume.
    Friend Sub New(ByVal vintNSample As Integer, _
                   Optional ByVal vintSamplesPerSec As Integer = 44100, _
                   Optional ByVal vshoBitsPerSample As Short = 16, _
                   Optional ByVal vblnStereo As Boolean = False)
        'Exception:     If vintNSample>0.
        mblnHeaderLoaded = False
        ' Builds a sound that exists only in memory: the path stays empty, no stream is opened,
        ' and Initialize allocates zero-filled arrays, that is, silence. Marking the samples as
        ' loaded keeps every method on the array path, since nothing can be read from disk. Save
        ' or the export functions write it out.
        Try
            'Initialize the WAV-file
            mstrPathFile = ""
            Initialize(vintSamplesPerSec, vshoBitsPerSample, vblnStereo, vintNSample)
            mblnHeaderLoaded = True
            mblnSamplesLoaded = True
            mblnHeaderChanged = False
        Catch ex As Exception
            mblnHeaderLoaded = False
        End Try
    End Sub
    ''' <summary>
    ''' Sets up a PCM header for the given format and frame count and allocates the arrays: left
    ''' whenever the count is positive, right only for stereo. The fmt body sits at 4+4+4+4+4 = 20
    ''' and is 16 bytes long; data starts at 20+16+4+4 = 44. For 1000 stereo 16-bit frames this
    ''' gives 4 bytes per frame, a data length of 4000 and mintFilLen 44 + 4000 - 8 = 4036.
    ''' </summary>
    Private Sub Initialize(ByVal vintSamplesPerSec As Integer, _
                           ByVal vshoBitsPerSample As Short, _
                           ByVal vblnStereo As Boolean, _
                           ByVal vintNSample As Integer)
        'Initialize a WAV-file.
        '
        'Exception:     If vintNSample > 0.
        '
        Dim blnOdd As Boolean
        mshoCompress = 1 'PCM
        mintSamplesPerSec = vintSamplesPerSec
        mshoBitsPerSample = vshoBitsPerSample
        mblnStereo = vblnStereo
        mshoChannels = IIfSho(vblnStereo, 2, 1)
        mshoBytesPerSample = mshoBitsPerSample * mshoChannels / 8
        mintBytesPerSec = mintSamplesPerSec * mshoBytesPerSample
        mintNSample = vintNSample
        mintSampleMax = mintNSample - 1
        mshoSampleL = Nothing
        mshoSampleR = Nothing
        If mintNSample > 0 Then
            ReDim mshoSampleL(mintSampleMax)
            If mblnStereo Then ReDim mshoSampleR(mintSampleMax)
        End If
        ' Created files get no fact chunk, so its length is marked as absent with -1.
        mintFactLen = -1
        mlngFactStart = 0
        mintFactNSample = 0
        mlngFmtStart = mstrRIFF.Length + 4 + mstrWAVE.Length + mstrFMT_.Length + 4
        mintFmtLen = 16
        mlngDataStart = mlngFmtStart + mintFmtLen + mstrDATA.Length + 4
        mintDataLen = mintNSample * mshoBytesPerSample
        ' An odd data length needs a pad byte on disk that counts in the RIFF size but not in the
        ' data length. For example, 1001 bytes give mintFilLen 44 + 1001 + 1 - 8 = 1038.
        blnOdd = (mintDataLen Mod 2 = 1)
        mlngDataEnd = mlngDataStart + mintDataLen
        mintFilLen = CInt(mlngDataStart) + mintDataLen + IIfInt(blnOdd, 1, 0) - (mstrRIFF.Length + 4)
        '
    End Sub
    ''' <summary>
    ''' Closes reader, writer and stream together and ignores any error. This lets failure paths
    ''' such as ReadHeader's Finally block and SaveHeader's mismatch branch call it unconditionally.
    ''' </summary>
    Friend Sub Close()
        Try
            SecureClose(mbrd, mbwr, mfst)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Closes the file and drops the stream references, the renderer and the sample arrays. Passing
    ''' False keeps mPitch alive; SmoothenedPitch does this to return the pitch of a temporary
    ''' object.
    ''' </summary>
    Friend Sub Dispose(Optional ByVal vblnDisposePitch As Boolean = True)
        Close()
        mfst = Nothing
        mbrd = Nothing
        mbwr = Nothing
        If mTextRendererML IsNot Nothing Then
            mTextRendererML.Dispose()
            mTextRendererML = Nothing
        End If
        mshoSampleL = Nothing
        mshoSampleR = Nothing
        If vblnDisposePitch And (mPitch IsNot Nothing) Then mPitch.Dispose()
    End Sub
    ''' <summary>
    ''' Parses the RIFF header and then walks the chunk list, sending fmt, fact and data to their
    ''' readers. Each reader records where its chunk starts, and the loop itself seeks to the next
    ''' chunk, so a reader may consume fewer bytes than the chunk holds. The file stays open only if
    ''' both fmt and data were found; any failure leaves mblnHeaderLoaded False, and the Finally
    ''' block closes the streams.
    ''' </summary>
    Private Sub ReadHeader(ByVal vstrPathFile As String, ByVal vblnReadWrite As Boolean)
        'Purpose: Open the file for reading and writing, read the file header,
        '         do not read the samples themselves,
        '         do not close the file.
        'Important: If file could not be read, close the file before exiting the sub.
        Dim strRIFF As String
        Dim strWAVE As String
        Dim blnFmt As Boolean
        Dim blnFact As Boolean
        Dim blnData As Boolean
        Dim strChunkID As String
        Dim lngChunkLen As Integer
        Dim lngChunkStart As Long
        mstrErrorMsg = ""
        Try
            mstrPathFile = vstrPathFile
            ' Read-write opens the file exclusively (FileShare.None) and adds a writer. Read-only
            ' lets other readers share the file and creates no writer.
            If vblnReadWrite Then
                mfst = New FileStream(mstrPathFile, FileMode.Open, FileAccess.ReadWrite, FileShare.None)
                mbrd = New BinaryReader(mfst)
                mbwr = New BinaryWriter(mfst)
            Else
                mfst = New FileStream(mstrPathFile, FileMode.Open, FileAccess.Read, FileShare.Read)
                mbrd = New BinaryReader(mfst)
            End If
            'Reading file header:
            strRIFF = New String(mbrd.ReadChars(4))
            If strRIFF <> mstrRIFF Then
                mstrErrorMsg = Ty("Unbekanntes Dateiformat! Die Datei konnte nicht geöffnet werden.§05818§")
                Exit Sub
            End If
            mintFilLen = mbrd.ReadInt32()
            strWAVE = New String(mbrd.ReadChars(4))
            If strWAVE <> mstrWAVE Then
                mstrErrorMsg = Ty("Unbekanntes Dateiformat! Die Datei konnte nicht geöffnet werden.§05819§")
                Exit Sub
            End If
            ' A value of -1 marks the fact fields as not found; a fact chunk later in the list
            ' overwrites them.
            mintFactLen = -1
            mlngFactStart = -1
            mintFactNSample = -1
            blnFmt = False
            blnFact = False
            blnData = False
            ' PeekChar returns -1 at the end of the stream, which ends the walk once the last
            ' chunk has been skipped.
            Do While mbrd.PeekChar >= 0
                strChunkID = New String(mbrd.ReadChars(4))
                lngChunkLen = mbrd.ReadInt32()
                ' This is the position just after the 8-byte chunk header. The chunk readers store
                ' it as their start, and the skip below counts the chunk length from here.
                lngChunkStart = mfst.Position
                Select Case strChunkID
                    Case mstrFMT_
                        blnFmt = True
                        If Not ReadHeaderFormat(lngChunkStart, lngChunkLen) Then
                            mstrErrorMsg = Ty("Dieses WAV-Format wird gegenwärtig noch nicht unterstützt. Bitte verwenden Sie das PCM-Format, 8.000 - 48.000 Hz, 8 Bit oder 16 Bit, Mono oder Stereo!§05821§")
                            Exit Do
                        End If
                    Case mstrFACT
                        blnFact = True
                        If Not ReadHeaderFact(lngChunkStart, lngChunkLen) Then
                            mstrErrorMsg = Ty("Unbekanntes Dateiformat! Die Datei konnte nicht geöffnet werden.§05822§")
                            Exit Do
                        End If
                    Case mstrDATA
                        blnData = True
                        If Not ReadHeaderData(lngChunkStart, lngChunkLen) Then
                            mstrErrorMsg = Ty("Unbekanntes Dateiformat! Die Datei konnte nicht geöffnet werden.§05823§")
                            Exit Do
                        End If
                    Case Else
                        ' Unknown chunks are skipped. A length of 0 or less, or one reaching past
                        ' the end of the stream, stops the walk, since seeking by it would not
                        ' land on another chunk header.
                        If lngChunkLen <= 0 Or lngChunkStart + lngChunkLen > mfst.Length Then Exit Do
                End Select
                ' RIFF chunks are padded to an even length, so a 5-byte chunk whose body starts at
                ' 100 is followed by the next header at 106, not 105.
                If lngChunkLen Mod 2 = 1 Then lngChunkLen += 1
                SetFileStreamPosition(mfst, lngChunkStart + lngChunkLen)
            Loop
            ' Both fmt and data are required; a fact chunk is optional.
            If Not (blnFmt And blnData) Then
                mstrErrorMsg = Ty("Unbekanntes Dateiformat! Die Datei konnte nicht geöffnet werden.§08804§")
                Exit Sub
            End If
            mblnHeaderLoaded = True
            mblnHeaderChanged = False
        Catch ex As Exception
            mstrErrorMsg = Ty("Fehler{{error}} beim Dateizugriff! Die Datei konnte nicht geöffnet werden.§05824§")
            mblnHeaderLoaded = False
        Finally
            ' Closing here covers every early exit above as well as exceptions, because
            ' mblnHeaderLoaded is set only at the very end of the successful path.
            If Not mblnHeaderLoaded Then Close()
        End Try
    End Sub
    ''' <summary>
    ''' Reads the first 16 bytes of the fmt body into the format fields. It accepts only PCM with
    ''' one or two channels, 8 or 16 bits and a frame size of 1, 2 or 4 bytes. Any extra fmt bytes
    ''' stay unread, and ReadHeader's seek skips them. The sample rate is not part of the verdict:
    ''' an unlisted rate only triggers UnexpectedCase.
    ''' </summary>
    Private Function ReadHeaderFormat(ByVal vlngChunkStart As Long, ByVal vintChunkLen As Integer) As Boolean
        'Return True if format is valid, false otherwise.
        Dim blnFormatOK As Boolean
        mintFmtLen = vintChunkLen
        mlngFmtStart = vlngChunkStart
        mshoCompress = mbrd.ReadInt16()
        mshoChannels = mbrd.ReadInt16()
        ' Every channel count other than 2 is treated as mono here; counts outside 1 and 2 are
        ' rejected further down.
        mblnStereo = (mshoChannels = 2)
        mintSamplesPerSec = mbrd.ReadInt32()
        mintBytesPerSec = mbrd.ReadInt32()
        mshoBytesPerSample = mbrd.ReadInt16()
        mshoBitsPerSample = mbrd.ReadInt16()
        '
        'Check if file format is valid:
        '
        blnFormatOK = True
        Select Case mshoCompress
            Case 1: 'PCM
            Case Else
                blnFormatOK = False
        End Select
        Select Case mshoChannels
            Case 1, 2:
            Case Else
                blnFormatOK = False
        End Select
        Select Case mshoBytesPerSample
            Case 1, 2, 4:
            Case 3:
                'When recording a sound between 8 and 16 bits (e.g. 13 Bits),
                'Windows will use 3 Bytes per Channel and Sample.
                blnFormatOK = False
            Case Else
                blnFormatOK = False
        End Select
        Select Case mshoBitsPerSample
            Case 8, 16:
            Case Else
                blnFormatOK = False
        End Select
        Select Case mintSamplesPerSec
            Case 8000, 11025, 12000, 16000, 22050, 24000, 32000, 44100, 48000:
            Case Else
                'This case is not expected to occur if the file exists physically and the format is okay.
                UnexpectedCase("")
        End Select
        Return blnFormatOK
    End Function
    ''' <summary>
    ''' The fact chunk must be exactly 4 bytes, holding one 32-bit count. Any other length returns
    ''' False, which makes ReadHeader stop walking the chunks.
    ''' </summary>
    Private Function ReadHeaderFact(ByVal vlngChunkStart As Long, ByVal vintChunkLen As Integer) As Boolean
        'Return True if chunk "fact" is valid.
        mintFactLen = vintChunkLen
        mlngFactStart = vlngChunkStart
        If mintFactLen <> 4 Then Return False
        mintFactNSample = mbrd.ReadInt32()
        Return True
    End Function
    Private Function ReadHeaderData(ByVal vlngChunkStart As Long, ByVal vintChunkLen As Integer) As Boolean
        'Return True if chunk "data" is valid.
        'The data length is limited to the bytes that are actually present in the file.
        If vintChunkLen < 0 Then Return False
        ' Suppose a header claims 10000 bytes but only 6001 bytes follow the chunk start. The data
        ' length becomes 6001, and with 2-byte frames that is 3000 whole frames; the odd trailing
        ' byte is not counted. The stream position is not moved here, because the caller's seek
        ' skips the chunk.
        mintDataLen = CInt(Math.Min(CLng(vintChunkLen), Math.Max(mfst.Length - vlngChunkStart, 0L)))
        mlngDataStart = vlngChunkStart
        mlngDataEnd = mlngDataStart + mintDataLen
        mintNSample = mintDataLen \ mshoBytesPerSample
        mintSampleMax = mintNSample - 1
        Return True
    End Function
    ''' <summary>
    ''' Maps a relative position from 0 to 1 onto a frame index by scaling with mintSampleMax. CInt
    ''' rounds ties to even, so 0.5 on a file with mintSampleMax 999 gives 499.5 and thus frame 500.
    ''' </summary>
    Friend Function GetSample(ByVal vdblPosition As Double) As Short
        Return GetSample(CInt(vdblPosition * mintSampleMax))
    End Function
    ''' <summary>
    ''' Clamps the index into the file. It then takes the value from the arrays when they are
    ''' loaded; otherwise it seeks and reads one frame from the stream. A file that failed to load
    ''' yields 0, and stereo frames return whichever channel has the larger magnitude.
    ''' </summary>
    Friend Function GetSample(ByVal vintISample As Integer) As Short
        'Returns: the dominant sample of L and R, if it is stereo, L otherwise.
        vintISample = MinMaxInt(vintISample, 0, mintSampleMax)
        If mblnSamplesLoaded Then
            If mblnStereo Then
                Return DominantSample(mshoSampleL(vintISample), mshoSampleR(vintISample))
            Else
                Return mshoSampleL(vintISample)
            End If
        End If
        If Not mblnHeaderLoaded Then Return 0
        ' Frame i starts at mlngDataStart + i * frame size. The product is formed in Long, so
        ' large indices cannot overflow Integer.
        SetFileStreamPosition(mfst, mlngDataStart + CLng(vintISample) * mshoBytesPerSample)
        Dim shoL As Short
        Dim shoR As Short
        ' Bit depths other than 8 and 16 fall through to the final Return 0.
        Select Case mshoBitsPerSample
            Case 8
                If mblnStereo Then
                    shoL = SampleOfByte(mbrd.ReadByte())
                    shoR = SampleOfByte(mbrd.ReadByte())
                    Return DominantSample(shoL, shoR)
                Else
                    Return SampleOfByte(mbrd.ReadByte())
                End If
            Case 16
                If mblnStereo Then
                    shoL = mbrd.ReadInt16()
                    shoR = mbrd.ReadInt16()
                    Return DominantSample(shoL, shoR)
                Else
                    Return mbrd.ReadInt16()
                End If
        End Select
        Return 0
    End Function
    ''' <summary>
    ''' 8-bit WAV data is unsigned, with silence at 128. Subtracting 128 and scaling by 256 maps 0,
    ''' 128 and 255 to -32768, 0 and 32512.
    ''' </summary>
    Friend Shared Function SampleOfByte(ByVal vbytSample As Byte) As Short
        'Conversion for 8 Bit (unsigned) -> 16 Bit (signed)
        Return 256 * (vbytSample - 128)
    End Function
    ''' <summary>
    ''' Inverse of SampleOfByte. Adding 32768 gives a value from 0 to 65535, and integer division by
    ''' 256 keeps the high byte, so -32768, 0 and 32767 become 0, 128 and 255. The low 8 bits are
    ''' discarded.
    ''' </summary>
    Friend Shared Function ByteOfSample(ByVal vshoSample As Short) As Byte
        '16 Bit (signed) -> 8 Bit (unsigned)
        Return (vshoSample + 32768) \ 256
    End Function
    ''' <summary>
    ''' Picks the channel with the larger magnitude and keeps its sign; on a tie the left value
    ''' wins. For example, (-500, 300) gives -500 and (200, -200) gives 200. Widening to Integer
    ''' before Math.Abs is needed because the magnitude of -32768 does not fit in a Short.
    ''' </summary>
    Friend Shared Function DominantSample(ByVal vshoSampleL As Short, ByVal vshoSampleR As Short) As Short
        'Up to now, only the dominant Sample is returned.
        If Math.Abs(CInt(vshoSampleL)) >= Math.Abs(CInt(vshoSampleR)) Then
            Return vshoSampleL
        End If
        Return vshoSampleR
    End Function
    ''' <summary>
    ''' Adds in Integer so that 32767 + 32767 cannot overflow, then halves with integer division,
    ''' which truncates toward zero. For example, (3, -4) gives 0 and (32767, 32767) gives 32767.
    ''' </summary>
    Friend Shared Function AverageSample(ByVal vshoSampleL As Short, ByVal vshoSampleR As Short) As Short
        Return (CInt(vshoSampleL) + vshoSampleR) \ 2
    End Function
    ''' <summary>
    ''' Length in seconds from frame count and rate; 22050 frames at 44100 Hz give 0.5. A rate of 0
    ''' or less returns 0 instead of dividing.
    ''' </summary>
    Friend ReadOnly Property Duration() As Single
        Get
            If mintSamplesPerSec <= 0 Then Return 0
            Return mintNSample / mintSamplesPerSec
        End Get
    End Property
    ''' <summary>
    ''' Writes the whole sound to a new file: the 44-byte header, then the samples, then an optional
    ''' info list, regardless of how this object's own file is laid out. Samples are loaded first if
    ''' needed, so in-memory edits are saved. Returns 0 on success. Returns -1 when the header is
    ''' not loaded or an existing target may not or cannot be deleted.
    ''' </summary>
    Friend Function Save(ByVal vstrPathFile As String, _
                         Optional ByVal vWavInfo As clsWavInfo = Nothing, _
                         Optional ByVal vblnKillFileIfExists As Boolean = False) As Integer
        'Return: Result, if not 0, then an error occured.
        Dim blnOddLenData As Boolean
        Dim blnOddLenInfoList As Boolean
        Dim bwr As BinaryWriter
        Dim fstr As FileStream
        Dim i As Integer
        Dim lngFmtLen As Integer = 16
        Dim lngDataLen As Integer
        Dim lngInfoListLen As Integer
        Dim lngFilLen As Integer
        Dim strInfoList As String
        '
        'Do not save if file already exists, unless it may be erased.
        '
        If Not mblnHeaderLoaded Then Return -1
        If FileExists(vstrPathFile) Then
            If Not vblnKillFileIfExists Then Return -1
            If SecureKill(vstrPathFile) < 0 Then Return -1
        End If
        '
        'Save WAV file.
        '
        If Not mblnSamplesLoaded Then LoadSamples()
        ' The byte length comes from the current frame count and frame size, so removals and
        ' format conversions done in memory are reflected.
        lngDataLen = mintNSample * mshoBytesPerSample
        blnOddLenData = (lngDataLen Mod 2 = 1) 'Odd count of bytes -> Even on disk by adding ASCII-Zero.
        If vWavInfo Is Nothing Then
            strInfoList = ""
        Else
            strInfoList = vWavInfo.ListSuffix("")
        End If
        ' The list text is written as one byte per character. An odd length gets a zero pad byte
        ' after it, which is counted in the RIFF size.
        blnOddLenInfoList = (strInfoList.Length Mod 2 = 1)
        ' RIFF size = 4 (WAVE) + 8 + 16 (fmt) + 8 + data + pad + list + pad. For 1000 mono 16-bit
        ' frames and no list this is 4 + 24 + 8 + 2000 = 2036, matching Initialize.
        lngFilLen = mstrWAVE.Length _
                  + mstrFMT_.Length + 4 + lngFmtLen _
                  + mstrDATA.Length + 4 + lngDataLen + IIfInt(blnOddLenData, 1, 0) _
                  + Len(strInfoList) + IIfInt(blnOddLenInfoList, 1, 0)
        fstr = New FileStream(vstrPathFile, FileMode.Create, FileAccess.Write, FileShare.None)
        bwr = New BinaryWriter(fstr, System.Text.Encoding.Default)
        bwr.Write(mstrRIFF.ToCharArray())
        bwr.Write(lngFilLen)
        bwr.Write(mstrWAVE.ToCharArray())
        bwr.Write(mstrFMT_.ToCharArray())
        bwr.Write(lngFmtLen)
        bwr.Write(mshoCompress)
        bwr.Write(mshoChannels)
        bwr.Write(mintSamplesPerSec)
        bwr.Write(mintBytesPerSec)
        bwr.Write(mshoBytesPerSample)
        bwr.Write(mshoBitsPerSample)
        bwr.Write(mstrDATA.ToCharArray())
        bwr.Write(lngDataLen)
        ' The loops run to mintSampleMax, so arrays longer than the current count, as left by
        ' RemoveEnd, are written only up to the real length.
        Select Case mshoBitsPerSample
            Case 8
                For i = 0 To mintSampleMax
                    bwr.Write(ByteOfSample(mshoSampleL(i)))
                    If mblnStereo Then bwr.Write(ByteOfSample(mshoSampleR(i)))
                Next i
            Case 16
                For i = 0 To mintSampleMax
                    bwr.Write(mshoSampleL(i))
                    If mblnStereo Then bwr.Write(mshoSampleR(i))
                Next i
        End Select
        ' The pad byte uses the file's silence value: 128 for unsigned 8-bit data, 0 for 16-bit
        ' data.
        If blnOddLenData Then
            Select Case mshoBitsPerSample
                Case 8: bwr.Write(CByte(128))
                Case 16: bwr.Write(CByte(0))
            End Select
        End If
        bwr.Write(strInfoList.ToCharArray())
        If blnOddLenInfoList Then
            bwr.Write(CByte(0))
        End If
        SecureClose(bwr, fstr)
        Save = 0
    End Function
    ''' <summary>
    ''' Writes one range of the source, chosen by BitRange from vWavBits, to a new file, with linear
    ''' gate fades at both ends. Samples are read from this object's open stream in blocks of up to
    ''' 2048 frames, not from the arrays. The optional outputs receive the peak profile and the gate
    ''' positions. Returns the path, or an empty string when the header is not loaded, vWavBits is
    ''' empty or the target exists.
    ''' </summary>
    Friend Function ExtractBitToNewFile(ByVal vstrPathFile As String, _
                                        ByVal vWavBits As clsWavBits, _
                                        ByVal vintWavBitMin As Integer, ByVal vintWavBitMax As Integer, _
                                        ByVal vstrWavTextCapt As String, _
                                        Optional ByVal vWavInfo As clsWavInfo = Nothing, _
                                        Optional ByVal vWavPeak As clsWavPeak = Nothing, _
                                        Optional ByVal vStoreToItem As clsAudioListItem = Nothing) As String
        'Return value: Empty string in case of an error, the path to the newly created file otherwise.
        Dim blnOddLenData As Boolean
        Dim blnOddLenInfoList As Boolean
        Dim blnFadeInCurve As Boolean
        Dim blnFadeOutCurve As Boolean
        Dim bwr As BinaryWriter
        Dim dblFac As Double
        Dim fstr As FileStream
        Dim i As Integer
        Dim j As Integer
        Dim lngFmtLen As Integer = 16
        Dim lngDataLen As Integer
        Dim lngInfoListLen As Integer
        Dim lngFilLen As Integer
        Dim lngISampleMin As Integer
        Dim lngISampleMax As Integer
        Dim lngNSampleToCopy As Integer
        Dim shoL() As Short = New Short(2047) {} 'Puffer zum Lesen und Schreiben (Kopie von (einem Kanal) der Datei)
        Dim shoR() As Short = New Short(2047) {} 'Puffer zum Lesen und Schreiben (Kopie von (einem Kanal) der Datei)
        Dim strInfoList As String
        Dim WavBit As clsWavBit
        '
        'Do not save if the file already exists or if values are 0.
        '
        If Not mblnHeaderLoaded Or vWavBits.Count <= 0 Or FileExists(vstrPathFile) Then Return ""
        WavBit = vWavBits.BitRange(vintWavBitMin, vintWavBitMax)
        '
        'Create the WAV-file:
        '
        lngFmtLen = 16
        ' The range is inclusive: mintSampleMin 100 to mintSampleMax 199 is 100 frames, which is
        ' 400 bytes for 16-bit stereo.
        lngDataLen = (WavBit.mintSampleMax - WavBit.mintSampleMin + 1) * mshoBytesPerSample
        blnOddLenData = (lngDataLen Mod 2 = 1) 'Odd count of bytes -> Even on disk by adding ASCII-Zero.
        If vWavInfo Is Nothing Then
            strInfoList = ""
        Else
            strInfoList = vWavInfo.ListSuffix(vstrWavTextCapt)
        End If
        blnOddLenInfoList = (strInfoList.Length Mod 2 = 1)
        lngFilLen = mstrWAVE.Length _
                  + mstrFMT_.Length + 4 + lngFmtLen _
                  + mstrDATA.Length + 4 + lngDataLen + IIfInt(blnOddLenData, 1, 0) _
                  + Len(strInfoList) + IIfInt(blnOddLenInfoList, 1, 0)
        fstr = New FileStream(vstrPathFile, FileMode.Create, FileAccess.Write, FileShare.None)
        bwr = New BinaryWriter(fstr, System.Text.Encoding.Default)
        bwr.Write(mstrRIFF.ToCharArray())
        bwr.Write(lngFilLen)
        bwr.Write(mstrWAVE.ToCharArray())
        bwr.Write(mstrFMT_.ToCharArray())
        bwr.Write(lngFmtLen)
        bwr.Write(mshoCompress)
        bwr.Write(mshoChannels)
        bwr.Write(mintSamplesPerSec)
        bwr.Write(mintBytesPerSec)
        bwr.Write(mshoBytesPerSample)
        bwr.Write(mshoBitsPerSample)
        bwr.Write(mstrDATA.ToCharArray())
        bwr.Write(lngDataLen)
        'Schreiben der Nutzdaten vom Quell-Buffer, (evtl. bis zu) BUFFERSIZE Samples pro Schleife (und pro Kanal)
        lngISampleMin = WavBit.mintSampleMin
        ' Each pass copies up to 2048 frames starting at lngISampleMin, with j as the last buffer
        ' index used. The loop ends once lngISampleMin moves past the last frame of the range.
        Do
            lngNSampleToCopy = WavBit.mintSampleMax + 1 - lngISampleMin
            If lngNSampleToCopy <= 0 Then Exit Do
            'Lesen der Samples
            SetFileStreamPosition(mfst, mlngDataStart + CLng(lngISampleMin) * mshoBytesPerSample)
            j = MinInt(lngNSampleToCopy, 2048) - 1
            Select Case mshoBitsPerSample
                Case 8
                    For i = 0 To j
                        shoL(i) = SampleOfByte(mbrd.ReadByte())
                        If mblnStereo Then shoR(i) = SampleOfByte(mbrd.ReadByte())
                    Next i
                Case 16
                    j = MinInt(lngNSampleToCopy, 2048) - 1
                    For i = 0 To j
                        shoL(i) = mbrd.ReadInt16()
                        If mblnStereo Then shoR(i) = mbrd.ReadInt16()
                    Next i
            End Select
            'One-sided fade-in while the gate opens:
            If WavBit.mintGateOpenEnd_smp >= lngISampleMin Then
                ' The fade factor rises linearly from 0 at the gate's open begin to 1 at its open
                ' end; with begin 100 and end 200, frame 150 is scaled by 0.5. Only buffer
                ' positions up to the open end are touched. An open ramp of zero length leaves the
                ' samples unchanged.
                For i = 0 To MinInt(j, WavBit.mintGateOpenEnd_smp - lngISampleMin)
                    If WavBit.mintGateOpenEnd_smp - WavBit.mintGateOpenBegin_smp <> 0 Then
                        dblFac = (lngISampleMin + i - WavBit.mintGateOpenBegin_smp) / (WavBit.mintGateOpenEnd_smp - WavBit.mintGateOpenBegin_smp)
                    Else
                        dblFac = 1
                    End If
                    shoL(i) = dblFac * shoL(i)
                    If mblnStereo Then shoR(i) = dblFac * shoR(i)
                Next i
            End If
            'One-sided fade-out while the gate closes:
            If WavBit.mintGateCloseBegin_smp <= lngISampleMin + j Then
                ' Starts at the first buffer index at or after the close begin, so blocks ending
                ' before the ramp are skipped. With begin 1000 and end 1100, frame 1025 keeps 75
                ' percent of its value.
                For i = MaxInt(0, WavBit.mintGateCloseBegin_smp - lngISampleMin) To j
                    ' The factor falls from 1 at mintGateCloseBegin_smp to 0 at
                    ' mintGateCloseEnd_smp. A zero-length ramp uses 1.
                    If WavBit.mintGateCloseEnd_smp - WavBit.mintGateCloseBegin_smp <> 0 Then
                        dblFac = 1 - (lngISampleMin + i - WavBit.mintGateCloseBegin_smp) / (WavBit.mintGateCloseEnd_smp - WavBit.mintGateCloseBegin_smp)
                    Else
                        dblFac = 1
                    End If
                    shoL(i) = dblFac * shoL(i)
                    If mblnStereo Then shoR(i) = dblFac * shoR(i)
                Next i
            End If
            'Collect peak information:
            dblFac = 0.5 / MaxPossibleAmp
            If vWavPeak IsNot Nothing Then
                For i = 0 To j
                    If mblnStereo Then
                        vWavPeak.AddValue(0.5 + dblFac * DominantSample(shoL(i), shoR(i)))
                    Else
                        vWavPeak.AddValue(0.5 + dblFac * shoL(i))
                    End If
                Next i
            End If
            'Writing the samples:
            Select Case mshoBitsPerSample
                Case 8
                    For i = 0 To j
                        bwr.Write(ByteOfSample(shoL(i)))
                        If mblnStereo Then bwr.Write(ByteOfSample(shoR(i)))
                    Next i
                Case 16
                    For i = 0 To j
                        bwr.Write(shoL(i))
                        If mblnStereo Then bwr.Write(shoR(i))
                    Next i
            End Select
            ' Advances by the number of frames actually handled in this block.
            lngISampleMin += j + 1
        Loop
        If blnOddLenData Then
            Select Case mshoBitsPerSample
                Case 8: bwr.Write(CByte(128))
                Case 16: bwr.Write(CByte(0))
            End Select
        End If
        bwr.Write(strInfoList.ToCharArray())
        If blnOddLenInfoList Then
            bwr.Write(CByte(0))
        End If
        SecureClose(bwr, fstr)
        ' The caller's item receives the gate ramp positions as source frame indices, the same
        ' values that drove the fades above.
        If vStoreToItem IsNot Nothing Then
            With vStoreToItem
                .mintGateOpenBegin_smp = WavBit.mintGateOpenBegin_smp
                .mintGateOpenEnd_smp = WavBit.mintGateOpenEnd_smp
                .mintGateCloseBegin_smp = WavBit.mintGateCloseBegin_smp
                .mintGateCloseEnd_smp = WavBit.mintGateCloseEnd_smp
            End With
        End If
        Return vstrPathFile
    End Function
    ''' <summary>
    ''' Concatenates the export sections of vWavExportSects into a new file. Each section copies one
    ''' source range; it may cross-fade into a second range and may subtract the same range of a
    ''' sharpened copy. Fade-in and fade-out then apply to the output as a whole, tracked by
    ''' lngDestSampleOffset across sections. Returns the path, or an empty string when nothing may
    ''' be written.
    ''' </summary>
    Friend Function ExportToNewFile(ByVal vstrPathFile As String, _
                                    ByVal vWavExportSects As clsWavExportSects, _
                                    ByVal vstrWavTextCapt As String, _
                                    Optional ByVal vWavInfo As clsWavInfo = Nothing, _
                                    Optional ByVal vdblFadeIn_s As Double = 0, _
                                    Optional ByVal vdblFadeOut_s As Double = 0, _
                                    Optional ByVal vWavFileSharpened As clsWavFile = Nothing) As String
        'Return value: Empty string in case of an error, the path to the newly created file otherwise.
        Dim blnOddLenData As Boolean
        Dim blnOddLenInfoList As Boolean
        Dim blnFadeInCurve As Boolean
        Dim blnFadeOutCurve As Boolean
        Dim bwr As BinaryWriter
        Dim dblFreq1 As Double
        Dim dblFreq2 As Double
        Dim dblFac As Double
        Dim fstr As FileStream
        Dim i As Integer
        Dim j As Integer
        Dim lngFmtLen As Integer = 16
        Dim lngDataLen As Integer
        Dim lngFilLen As Integer
        Dim lngDestSampleOffset As Integer
        Dim lngDestSampleFadeInBegin As Integer
        Dim lngDestSampleFadeInEnd As Integer
        Dim lngDestSampleFadeOutBegin As Integer
        Dim lngDestSampleFadeOutEnd As Integer
        Dim lngMergeSpan As Integer
        Dim shoMixL() As Short = New Short(2047) {}
        Dim shoMixR() As Short = New Short(2047) {}
        Dim shoSample1L() As Short = New Short(2047) {}
        Dim shoSample1R() As Short = New Short(2047) {}
        Dim shoSample2L() As Short = New Short(2047) {}
        Dim shoSample2R() As Short = New Short(2047) {}
        Dim strInfoList As String
        '
        'Do not save if the file already exists or if values are 0.
        '
        If Not mblnHeaderLoaded Or vWavExportSects.NewSampleCount <= 0 Or FileExists(vstrPathFile) Then Return ""
        '
        'Create the WAV-file:
        '
        lngFmtLen = 16
        lngDataLen = vWavExportSects.NewSampleCount * mshoBytesPerSample
        blnOddLenData = (lngDataLen Mod 2 = 1) 'Odd count of bytes -> Even on disk by adding ASCII-Zero.
        If vWavInfo Is Nothing Then
            strInfoList = ""
        Else
            strInfoList = vWavInfo.ListSuffix(vstrWavTextCapt)
        End If
        blnOddLenInfoList = (strInfoList.Length Mod 2 = 1)
        lngFilLen = mstrWAVE.Length _
                  + mstrFMT_.Length + 4 + lngFmtLen _
                  + mstrDATA.Length + 4 + lngDataLen + IIfInt(blnOddLenData, 1, 0) _
                  + Len(strInfoList) + IIfInt(blnOddLenInfoList, 1, 0)
        ' The fade-in covers destination frames 0 to vdblFadeIn_s * rate, e.g. 0 to 4410 for 0.1 s
        ' at 44100 Hz.
        If vdblFadeIn_s > 0 Then
            blnFadeInCurve = True
            lngDestSampleFadeInBegin = 0
            lngDestSampleFadeInEnd = vdblFadeIn_s * mintSamplesPerSec
        End If
        ' The fade-out ends at the last destination frame and starts that many frames earlier:
        ' 100000 frames with 0.1 s at 44100 Hz give 95589 to 99999.
        If vdblFadeOut_s > 0 Then
            blnFadeOutCurve = True
            lngDestSampleFadeOutEnd = vWavExportSects.NewSampleCount - 1
            lngDestSampleFadeOutBegin = lngDestSampleFadeOutEnd - CInt(vdblFadeOut_s * mintSamplesPerSec)
        End If
        fstr = New FileStream(vstrPathFile, FileMode.Create, FileAccess.Write, FileShare.None)
        bwr = New BinaryWriter(fstr, System.Text.Encoding.Default)
        bwr.Write(mstrRIFF.ToCharArray())
        bwr.Write(lngFilLen)
        bwr.Write(mstrWAVE.ToCharArray())
        bwr.Write(mstrFMT_.ToCharArray())
        bwr.Write(lngFmtLen)
        bwr.Write(mshoCompress)
        bwr.Write(mshoChannels)
        bwr.Write(mintSamplesPerSec)
        bwr.Write(mintBytesPerSec)
        bwr.Write(mshoBytesPerSample)
        bwr.Write(mshoBitsPerSample)
        bwr.Write(mstrDATA.ToCharArray())
        bwr.Write(lngDataLen)
        Dim l As Integer
        Dim lngFac2 As Integer
        Dim lngISampleMin1 As Integer
        Dim lngISampleMin2 As Integer
        Dim lngNSampleToCopy As Integer
        Dim WavExportSect As clsWavExportSect
        ' Sections are numbered from 1 in mExportSect.
        For l = 1 To vWavExportSects.mintNExportSect
            WavExportSect = vWavExportSects.mExportSect(l)
            ' lngMergeSpan is the length of the first range and serves as the cross-fade
            ' denominator below.
            If WavExportSect.MergesTwoSects Then
                lngFac2 = WavExportSect.mintSampleMin2 - WavExportSect.mintSampleMin1
                lngMergeSpan = WavExportSect.mintSampleMax1 - WavExportSect.mintSampleMin1
            End If
            lngISampleMin1 = WavExportSect.mintSampleMin1
            If WavExportSect.MergesTwoSects Then lngISampleMin2 = WavExportSect.mintSampleMin2
            ' Copies the first range from mintSampleMin1 to mintSampleMax1 in blocks of up to 2048
            ' frames. Here j is a count, not a last index, so inner loops run to j - 1. A merging
            ' section reads its second range in step with the first.
            Do While WavExportSect.mintSampleMax1 - lngISampleMin1 + 1 > 0
                j = MinInt(WavExportSect.mintSampleMax1 + 1 - lngISampleMin1, 2048)
                ExportToNewFileReadChunkAndSubtract(lngISampleMin1, j, shoMixL, shoMixR, WavExportSect.mblnSubtractSharpenedCurve1, vWavFileSharpened, shoSample2L, shoSample2R)
                If WavExportSect.MergesTwoSects Then
                    ExportToNewFileReadChunkAndSubtract(lngISampleMin2, j, shoSample1L, shoSample1R, WavExportSect.mblnSubtractSharpenedCurve2, vWavFileSharpened, shoSample2L, shoSample2R)
                    'Here, the buffers shoMixL and shoMixR as well as shoSample1L, shoSample1R have been filled and the mix can be calculated.
                    For i = 0 To j - 1
                        ' The weight of the second range grows linearly across the first range.
                        ' With mintSampleMin1 0 and mintSampleMax1 100, position 25 mixes 0.75 of
                        ' the first and 0.25 of the second source value.
                        dblFreq2 = (lngISampleMin1 + i - WavExportSect.mintSampleMin1) / lngMergeSpan
                        dblFreq1 = 1 - dblFreq2
                        shoMixL(i) = dblFreq1 * shoMixL(i) + dblFreq2 * shoSample1L(i)
                        If mblnStereo Then shoMixR(i) = dblFreq1 * shoMixR(i) + dblFreq2 * shoSample1R(i)
                    Next i
                End If
                ' Runs only for blocks that overlap the fade-in window. Per frame, the factor
                ' (position - begin) / (end - begin) is applied only when it lies between 0 and 1,
                ' so frames outside the window are untouched. Halfway through a 4410-frame fade-in
                ' a value is halved.
                If blnFadeInCurve And lngDestSampleOffset <= lngDestSampleFadeInEnd And lngDestSampleOffset + j - 1 >= lngDestSampleFadeInBegin Then
                    'A fade-in curve is used for save:
                    For i = 0 To j - 1
                        dblFreq1 = (lngDestSampleOffset + i - lngDestSampleFadeInBegin) / (lngDestSampleFadeInEnd - lngDestSampleFadeInBegin)
                        If dblFreq1 < 0 Or dblFreq1 > 1 Then Continue For
                        shoMixL(i) = dblFreq1 * shoMixL(i)
                        If mblnStereo Then
                            shoMixR(i) = dblFreq1 * shoMixR(i)
                        End If
                    Next i
                End If
                ' The same test for the fade-out window, with the factor inverted so that it falls
                ' from 1 at the fade begin to 0 at the last frame. With 95589 to 99999, frame
                ' 97794 is scaled by 0.5.
                If blnFadeOutCurve And lngDestSampleOffset <= lngDestSampleFadeOutEnd And lngDestSampleOffset + j - 1 >= lngDestSampleFadeOutBegin Then
                    'A fade-out curve is used for save:
                    For i = 0 To j - 1
                        dblFreq1 = (lngDestSampleOffset + i - lngDestSampleFadeOutBegin) / (lngDestSampleFadeOutEnd - lngDestSampleFadeOutBegin)
                        If dblFreq1 < 0 Or dblFreq1 > 1 Then Continue For
                        dblFreq1 = 1 - dblFreq1
                        shoMixL(i) = dblFreq1 * shoMixL(i)
                        If mblnStereo Then
                            shoMixR(i) = dblFreq1 * shoMixR(i)
                        End If
                    Next i
                End If
                'Writing the samples:
                For i = 0 To j - 1
                    Select Case mshoBitsPerSample
                        Case 8
                            bwr.Write(ByteOfSample(shoMixL(i)))
                            If mblnStereo Then bwr.Write(ByteOfSample(shoMixR(i)))
                        Case 16
                            bwr.Write(shoMixL(i))
                            If mblnStereo Then bwr.Write(shoMixR(i))
                    End Select
                Next i
                ' The source position, the second source position and the destination offset all
                ' advance by the block size, which keeps the fades aligned with the output.
                lngISampleMin1 += j
                If WavExportSect.MergesTwoSects Then lngISampleMin2 += j
                lngDestSampleOffset += j
            Loop
        Next l
        If blnOddLenData Then
            Select Case mshoBitsPerSample
                Case 8: bwr.Write(CByte(128))
                Case 16: bwr.Write(CByte(0))
            End Select
        End If
        bwr.Write(strInfoList.ToCharArray())
        If blnOddLenInfoList Then
            bwr.Write(CByte(0))
        End If
        SecureClose(bwr, fstr)
        Return vstrPathFile
    End Function
    ''' <summary>
    ''' Fills the buffers with vintChunkSize frames from vintSampleOffset. If asked, it then reads
    ''' the same range from vWavFileSharpened into the scratch buffers and subtracts it. The
    ''' difference is formed in Integer and clamped to the Short range, so 30000 minus -10000 gives
    ''' 32767. vWavFileSharpened must be given whenever the flag is set.
    ''' </summary>
    Private Sub ExportToNewFileReadChunkAndSubtract(ByVal vintSampleOffset As Integer, ByVal vintChunkSize As Integer, _
                                                    ByVal vshoSampleL() As Short, ByVal vshoSampleR() As Short, _
                                                    ByVal vblnSubtractSharpenedCurve As Boolean, _
                                                    ByVal vWavFileSharpened As clsWavFile, _
                                                    ByVal vshoSampleLSub() As Short, ByVal vshoSampleRSub() As Short)
        ExportToNewFileReadChunk(vintSampleOffset, vintChunkSize, vshoSampleL, vshoSampleR)
        If vblnSubtractSharpenedCurve Then
            vWavFileSharpened.ExportToNewFileReadChunk(vintSampleOffset, vintChunkSize, vshoSampleLSub, vshoSampleRSub)
            Dim j As Integer
            For j = 0 To vintChunkSize - 1
                vshoSampleL(j) = MinMaxInt(CInt(vshoSampleL(j)) - vshoSampleLSub(j), -32768, 32767)
                If mblnStereo Then
                    vshoSampleR(j) = MinMaxInt(CInt(vshoSampleR(j)) - vshoSampleRSub(j), -32768, 32767)
                End If
            Next j
        End If
    End Sub
    ''' <summary>
    ''' Copies frames from the arrays when they are loaded; otherwise it seeks to the frame and
    ''' reads from the stream, widening 8-bit bytes. Right-channel buffers are filled only for
    ''' stereo.
    ''' </summary>
    Private Sub ExportToNewFileReadChunk(ByVal vintSampleOffset As Integer, ByVal vintChunkSize As Integer, _
                                         ByVal vshoSampleL() As Short, ByVal vshoSampleR() As Short)
        Dim j As Integer
        If mblnSamplesLoaded Then
            For j = 0 To vintChunkSize - 1
                vshoSampleL(j) = mshoSampleL(vintSampleOffset + j)
                If mblnStereo Then vshoSampleR(j) = mshoSampleR(vintSampleOffset + j)
            Next j
        Else
            SetFileStreamPosition(mfst, mlngDataStart + CLng(vintSampleOffset) * mshoBytesPerSample)
            Select Case mshoBitsPerSample
                Case 8
                    For j = 0 To vintChunkSize - 1
                        vshoSampleL(j) = SampleOfByte(mbrd.ReadByte())
                        If mblnStereo Then vshoSampleR(j) = SampleOfByte(mbrd.ReadByte())
                    Next j
                Case 16
                    For j = 0 To vintChunkSize - 1
                        vshoSampleL(j) = mbrd.ReadInt16()
                        If mblnStereo Then vshoSampleR(j) = mbrd.ReadInt16()
                    Next j
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Reads every frame of the data chunk into arrays of mintSampleMax + 1 elements, widening
    ''' 8-bit values with SampleOfByte. It does nothing once mblnHeaderChanged is set, since the
    ''' fields then describe the in-memory state rather than the bytes on disk. Reloading at that
    ''' point would replace edits with data of another layout. Requires the stream to be open.
    ''' </summary>
    Friend Sub LoadSamples()
        Dim i As Integer
        If mblnHeaderChanged Then Exit Sub
        ReDim mshoSampleL(mintSampleMax)
        If mblnStereo Then ReDim mshoSampleR(mintSampleMax)
        SetFileStreamPosition(mfst, mlngDataStart)
        Select Case mshoBitsPerSample
            Case 8
                For i = 0 To mintSampleMax
                    mshoSampleL(i) = SampleOfByte(mbrd.ReadByte())
                    If mblnStereo Then mshoSampleR(i) = SampleOfByte(mbrd.ReadByte())
                Next i
            Case 16
                For i = 0 To mintSampleMax
                    mshoSampleL(i) = mbrd.ReadInt16()
                    If mblnStereo Then mshoSampleR(i) = mbrd.ReadInt16()
                Next i
        End Select
        mblnSamplesLoaded = True
    End Sub
    ''' <summary>
    ''' Writes the arrays back over the file's own data chunk, which fits only while format and
    ''' frame count still match the file; hence the -1 after a header change.
    ''' </summary>
    Friend Function SaveSamples() As Integer
        If mblnHeaderChanged Then Return -1
        SetFileStreamPosition(mfst, mlngDataStart)
        Return SaveSamples(mbwr)
    End Function
    ''' <summary>
    ''' Writes all loaded frames at the writer's current position, narrowing to bytes when the
    ''' format is 8-bit; the caller positions the writer. Returns 0 on success, or -1 when no
    ''' samples are loaded or a write throws. AppendFile uses it to write another object's samples
    ''' into this file.
    ''' </summary>
    Friend Function SaveSamples(ByVal vbwr As BinaryWriter) As Integer
        Dim i As Integer
        Try
            If Not mblnSamplesLoaded Then Return -1
            Select Case mshoBitsPerSample
                Case 8
                    For i = 0 To mintSampleMax
                        vbwr.Write(ByteOfSample(mshoSampleL(i)))
                        If mblnStereo Then
                            vbwr.Write(ByteOfSample(mshoSampleR(i)))
                        End If
                    Next i
                Case 16
                    For i = 0 To mintSampleMax
                        vbwr.Write(mshoSampleL(i))
                        If mblnStereo Then
                            vbwr.Write(mshoSampleR(i))
                        End If
                    Next i
            End Select
            Return 0
        Catch ex As Exception
            Return -1
        End Try
    End Function
    ''' <summary>
    ''' Full-scale magnitude of the internal 16-bit representation, the same for 8-bit and 16-bit
    ''' files because 8-bit data is widened on load; -1 for other depths. Amplitudes are divided by
    ''' it to get values from 0 to 1.
    ''' </summary>
    Friend ReadOnly Property MaxPossibleAmp() As Integer
        Get
            Select Case mshoBitsPerSample
                Case 8: Return 32768
                Case 16: Return 32768
                Case Else: Return -1
            End Select
        End Get
    End Property
    ''' <summary>
    ''' Largest positive sample value. Normalized amplitudes are multiplied by it so that +1.0 maps
    ''' to 32767 without overflowing a Short.
    ''' </summary>
    Friend ReadOnly Property MaxPossibleAmpMinus1() As Integer
        Get
            'from 1 .... to -1 amp, not touching -1
            Select Case mshoBitsPerSample
                Case 8: Return 32767
                Case 16: Return 32767
                Case Else: Return -1
            End Select
        End Get
    End Property
    ''' <summary>
    ''' Scales both channels by a factor clamped to the range 0 to 1, so volume can only drop; 0.5
    ''' turns 20000 into 10000. Samples are loaded first, and the conversion back to Short rounds.
    ''' </summary>
    Friend Sub ReduceVolume(ByVal vsngFac As Single)
        'Exceptions:        Kein Fehler.
        Dim i As Integer
        vsngFac = MinMaxSng(vsngFac, 0, 1)
        If Not mblnSamplesLoaded Then LoadSamples()
        For i = 0 To mintSampleMax
            mshoSampleL(i) = vsngFac * mshoSampleL(i)
            If mblnStereo Then
                mshoSampleR(i) = vsngFac * mshoSampleR(i)
            End If
        Next i
    End Sub
    ''' <summary>
    ''' Compresses dynamic range, driven by a sliding mean of absolute dominant values. The window
    ''' is relative to the current frame: -15 to 15 ms at 44100 Hz spans i - 662 to i + 662 (1325
    ''' frames). Unmodified copies feed the window, so compressed output never affects the mean.
    ''' Window parts outside the file count as zero while the divisor stays at the full size.
    ''' </summary>
    Friend Sub Compress(ByVal vOpt As clsWavConvertOpt)
        Dim dblAvg As Double
        Dim dblFac As Double
        Dim dblPeak As Double
        Dim dblPeakLow As Double
        Dim dblRange As Double
        Dim dblRatio As Double
        Dim dblThreshold As Double
        Dim dblIntervalMin_ms As Double
        Dim dblIntervalMax_ms As Double
        Dim i As Integer
        Dim lngISample As Integer
        Dim lngISampleOfIntervalMin As Integer
        Dim lngISampleOfIntervalMax As Integer
        Dim lngNSample As Integer
        Dim shoSample As Short
        Dim shoSampleL() As Short = Nothing
        Dim shoSampleR() As Short = Nothing
        'Retrieve values and store them in the variables as used by the algorithm:
        dblRatio = vOpt.msngCompRatio
        dblThreshold = vOpt.msngCompThreshold
        dblIntervalMin_ms = vOpt.mintCompIntervalMin_ms
        dblIntervalMax_ms = vOpt.mintCompIntervalMax_ms
        'Distribute the Threshold on the Peak and the PeakLow variables:
        dblPeak = MaxPossibleAmpMinus1 * dblThreshold
        dblPeakLow = MaxPossibleAmpMinus1 * (0.6367 - dblThreshold)
        dblAvg = 0
        lngISampleOfIntervalMin = dblIntervalMin_ms / 1000 * mintSamplesPerSec
        lngISampleOfIntervalMax = dblIntervalMax_ms / 1000 * mintSamplesPerSec
        lngNSample = lngISampleOfIntervalMax - lngISampleOfIntervalMin + 1
        If dblPeakLow <= 0 Or lngNSample <= 0 Then Exit Sub
        If Not mblnSamplesLoaded Then LoadSamples()
        ReDim shoSampleL(mintSampleMax)
        If mblnStereo Then ReDim shoSampleR(mintSampleMax)
        'Create Buffer to store uncompressed data
        For i = 0 To mintSampleMax
            shoSampleL(i) = mshoSampleL(i)
            If mblnStereo Then shoSampleR(i) = mshoSampleR(i)
        Next i
        'Initialize Compressor's Average Time Sample Value
        If lngISampleOfIntervalMin <= mintSampleMax And lngISampleOfIntervalMax >= 0 Then
            For lngISample = MaxInt(lngISampleOfIntervalMin, 0) To MinInt(lngISampleOfIntervalMax, mintSampleMax)
                If mblnStereo Then
                    shoSample = DominantSample(shoSampleL(lngISample), shoSampleR(lngISample))
                Else
                    shoSample = shoSampleL(lngISample)
                End If
                dblAvg += Math.Abs(CDbl(shoSample))
            Next lngISample
        End If
        'Perform Compression
        For i = 0 To mintSampleMax
            ' Compression starts when the mean exceeds the threshold, and the divisor grows
            ' linearly with the excess. A mean of 5000 with the values above gives (5000 - 1638) /
            ' 19224, about 0.175. With ratio 4 the divisor is 1 + 0.175 * 3, about 1.52.
            dblRange = dblAvg / lngNSample - dblPeak
            If dblRange > 0 Then
                dblFac = 1 + (dblRange / dblPeakLow) * (dblRatio - 1)
                mshoSampleL(i) = shoSampleL(i) / dblFac
                If mblnStereo Then
                    mshoSampleR(i) = shoSampleR(i) / dblFac
                End If
            Else
                mshoSampleL(i) = shoSampleL(i)
                If mblnStereo Then
                    mshoSampleR(i) = shoSampleR(i)
                End If
            End If
            'Update Average by adding new sample and dropping last sample
            If lngISampleOfIntervalMin >= 0 And lngISampleOfIntervalMin <= mintSampleMax Then
                If mblnStereo Then
                    shoSample = DominantSample(shoSampleL(lngISampleOfIntervalMin), shoSampleR(lngISampleOfIntervalMin))
                Else
                    shoSample = shoSampleL(lngISampleOfIntervalMin)
                End If
                dblAvg -= Math.Abs(CDbl(shoSample))
            End If
            lngISampleOfIntervalMin += 1
            lngISampleOfIntervalMax += 1
            If lngISampleOfIntervalMax >= 0 And lngISampleOfIntervalMax <= mintSampleMax Then
                If mblnStereo Then
                    shoSample = DominantSample(shoSampleL(lngISampleOfIntervalMax), shoSampleR(lngISampleOfIntervalMax))
                Else
                    shoSample = shoSampleL(lngISampleOfIntervalMax)
                End If
                dblAvg += Math.Abs(CDbl(shoSample))
            End If
        Next i
    End Sub
    ''' <summary>
    ''' Root mean square of the dominant value over the whole file, normalized by 32768; a constant
    ''' 16384 gives 0.5. Samples are loaded if needed.
    ''' </summary>
    Friend ReadOnly Property RMS() As Double
        Get
            Dim dblAmp As Double
            Dim dblRMS As Double
            Dim dblMaxAmp As Double
            Dim i As Integer
            Dim shoSample As Short
            If Not mblnSamplesLoaded Then LoadSamples()
            dblRMS = 0
            dblMaxAmp = MaxPossibleAmp
            For i = 0 To mintSampleMax
                If mblnStereo Then
                    shoSample = DominantSample(mshoSampleL(i), mshoSampleR(i))
                Else
                    shoSample = mshoSampleL(i)
                End If
                dblAmp = Math.Abs(CDbl(shoSample)) / dblMaxAmp
                dblAmp *= dblAmp
                dblRMS += dblAmp
            Next i
            RMS = Math.Sqrt(dblRMS / mintNSample)
        End Get
    End Property
    Private Sub NormalizeTest()
        Dim Wav1 As clsWavFile
        Dim Wav2 As clsWavFile
        Dim Conv1 As clsWavConvertOpt
        Dim dbl1 As Double
        DoNothingWith(Nothing)
    End Sub
    ''' <summary>
    ''' Scales the sound so that its RMS reaches msngNormNewRMS. It first checks whether any frame's
    ''' scaled amplitude would exceed msngNormLimitTolerance; only then does ChangeVolume apply its
    ''' soft limiter from msngNormLimitMin upward. Example: RMS 0.1 and target 0.25 give factor 2.5,
    ''' so a frame at 0.5 of full scale would reach 1.25. That is above a tolerance of 1, so the
    ''' limiter is used.
    ''' </summary>
    Friend Sub Normalize(ByVal vOpt As clsWavConvertOpt, _
                         Optional ByRef rdblLimited_1 As Double = 0)
        Dim blnLimited As Boolean
        Dim dblAmp As Double
        Dim dblAua As Double
        Dim dblFac As Double
        Dim dblFac1 As Double
        Dim dblRMSNew As Double
        Dim dblMaxAmp As Double
        Dim dblMaxAmpMinus1 As Double
        Dim dblLimiterTolerance As Double
        Dim dblLimiterMin As Double
        Dim i As Integer
        Dim shoSample As Short
        Dim dblLabTest As Double
        If Not mblnSamplesLoaded Then LoadSamples()
        'Retrieve values and store them in the variables as used by the algorithm:
        dblRMSNew = vOpt.msngNormNewRMS
        dblLimiterTolerance = vOpt.msngNormLimitTolerance
        dblLimiterMin = vOpt.msngNormLimitMin
        '
        'Pre-calculations:
        '
        dblFac = RMS
        ' Silence has RMS 0 and cannot be scaled to a target, so the samples stay as they are.
        If dblFac = 0 Then Exit Sub
        dblFac1 = dblRMSNew / dblFac
        dblMaxAmp = MaxPossibleAmp
        dblMaxAmpMinus1 = MaxPossibleAmpMinus1
        blnLimited = False
        For i = 0 To mintSampleMax
            If mblnStereo Then
                shoSample = DominantSample(mshoSampleL(i), mshoSampleR(i))
            Else
                shoSample = mshoSampleL(i)
            End If
            dblAmp = Math.Abs(CDbl(shoSample)) / dblMaxAmp
            dblAmp *= dblFac1
            If dblAmp > dblLimiterTolerance Then
                blnLimited = True
                Exit For
            End If
        Next i
        If dblFac1 = 1 And Not blnLimited Then Exit Sub
        ChangeVolume(dblFac1, blnLimited, dblLimiterMin, rdblLimited_1)
    End Sub
    ''' <summary>
    ''' Multiplies each channel value by vdblNormalizeFac on the 0-to-1 scale. With the limiter on,
    ''' magnitudes above vdblLimiterMin are bent by an arctangent curve so they approach 1 without
    ''' reaching it. With minimum 0.8, a scaled 1.0 becomes 0.8 + atan(π/2) / (π/2) * 0.2, about
    ''' 0.928. rdblLimited_1 returns the share of frames in which a channel was limited.
    ''' </summary>
    Friend Sub ChangeVolume(ByVal vdblNormalizeFac As Double, _
                            Optional ByVal vblnUseLimiter As Boolean = True, _
                            Optional ByVal vdblLimiterMin As Double = 0.5, _
                            Optional ByRef rdblLimited_1 As Double = 0)
        Dim blnLimited As Boolean
        Dim blnNeg As Boolean
        Dim dblAmp As Double
        Dim dblFac As Double
        Dim dblMaxAmp As Double
        Dim dblMaxAmpMinus1 As Double
        Dim lngNLimited As Integer
        Dim i As Integer
        If Not mblnSamplesLoaded Then LoadSamples()
        dblMaxAmp = MaxPossibleAmp
        dblMaxAmpMinus1 = MaxPossibleAmpMinus1
        ' Headroom above the knee. When it is 0 or negative (a minimum of 1 or more), every
        ' magnitude above the minimum is clamped to the minimum.
        dblFac = 1 - vdblLimiterMin
        For i = 0 To mintSampleMax
            'Left channel:
            blnNeg = (mshoSampleL(i) < 0)
            dblAmp = Math.Abs(CDbl(mshoSampleL(i))) / dblMaxAmp
            dblAmp *= vdblNormalizeFac
            ' The flag is reset once per frame and not again for the right channel, so a frame
            ' counts once whether one or both channels were limited.
            blnLimited = False
            If vblnUseLimiter Then
                If dblAmp > vdblLimiterMin Then
                    blnLimited = True
                    If dblFac > 0.0# Then
                        dblAmp = vdblLimiterMin + Math.Atan((dblAmp - vdblLimiterMin) / dblFac * 1.570796326794895) / 1.570796326794895 * dblFac
                    Else
                        dblAmp = vdblLimiterMin
                    End If
                End If
            End If
            If blnNeg Then
                dblAmp = -dblAmp
            End If
            ' Int(x + 0.5) rounds half up: 0.5 of full scale becomes 16384 (16383.5 + 0.5), and
            ' -0.5 becomes -16383.
            mshoSampleL(i) = Int(dblAmp * dblMaxAmpMinus1 + 0.5)
            'Right channel:
            If mblnStereo Then
                blnNeg = (mshoSampleR(i) < 0)
                dblAmp = Math.Abs(CDbl(mshoSampleR(i))) / dblMaxAmp
                dblAmp *= vdblNormalizeFac
                If vblnUseLimiter Then
                    If dblAmp > vdblLimiterMin Then
                        blnLimited = True
                        If dblFac > 0.0# Then
                            dblAmp = vdblLimiterMin + Math.Atan((dblAmp - vdblLimiterMin) / dblFac * 1.570796326794895) / 1.570796326794895 * dblFac
                        Else
                            dblAmp = vdblLimiterMin
                        End If
                    End If
                End If
                If blnNeg Then
                    dblAmp = -dblAmp
                End If
                mshoSampleR(i) = Int(dblAmp * dblMaxAmpMinus1 + 0.5)
            End If
            If blnLimited Then
                lngNLimited += 1
            End If
        Next i
        ' The share is written only for a non-empty file; otherwise the caller's value is left as
        ' it was.
        If mintNSample > 0 Then
            rdblLimited_1 = lngNLimited / mintNSample
        End If
    End Sub
    ''' <summary>
    ''' Converts a frequency into a symmetric window of ±500/f milliseconds, one period wide. 1000
    ''' Hz gives ±0.5 ms, which at 44100 Hz is ±22 frames, 45 in all.
    ''' </summary>
    Friend Sub Smoothen(ByVal vdblSmoothFreq As Double, _
                        Optional ByVal vblnSharpen As Boolean = False)
        Smoothen(-500 / vdblSmoothFreq, 500 / vdblSmoothFreq, vblnSharpen)
    End Sub
    ''' <summary>
    ''' Uses the same window as Smoothen, but subtracts the moving average, leaving the parts that
    ''' change faster than the window.
    ''' </summary>
    Friend Sub Sharpen(ByVal vdblSharpenFreq As Double)
        Smoothen(-500 / vdblSharpenFreq, 500 / vdblSharpenFreq, True)
    End Sub
    ''' <summary>
    ''' Computes a per-channel moving average over the window, converted to frames, with a running
    ''' sum over copies of the original values. With vblnSharpen the average is subtracted from each
    ''' value and clamped to the Short range; otherwise it replaces the value. Indices outside the
    ''' file add zero while the divisor stays at the full window size.
    ''' </summary>
    Friend Sub Smoothen(ByVal vdblIntervalMin_ms As Double, _
                        ByVal vdblIntervalMax_ms As Double, _
                        Optional ByVal vblnSharpen As Boolean = False)
        'Sharpen:   The original curve is sharpened by subtracting the smoothened values.
        Dim dblSum As Double
        Dim dblSumL As Double
        Dim dblSumR As Double
        Dim dblSharpenedSum As Double
        Dim dblSharpenedSumL As Double
        Dim dblSharpenedSumR As Double
        Dim dblAvg As Double
        Dim dblAvgL As Double
        Dim dblAvgR As Double
        Dim i As Integer
        Dim lngISampleOfIntervalMin As Integer
        Dim lngISampleOfIntervalMax As Integer
        Dim shoSampleL() As Short = Nothing
        Dim shoSampleR() As Short = Nothing
        If Not mblnSamplesLoaded Then LoadSamples()
        If Not mblnSamplesLoaded Then LoadSamples()
        ReDim shoSampleL(mintSampleMax)
        If mblnStereo Then ReDim shoSampleR(mintSampleMax)
        For i = 0 To mintSampleMax
            shoSampleL(i) = mshoSampleL(i)
            If mblnStereo Then shoSampleR(i) = mshoSampleR(i)
        Next i
        lngISampleOfIntervalMin = vdblIntervalMin_ms / 1000 * mintSamplesPerSec
        lngISampleOfIntervalMax = vdblIntervalMax_ms / 1000 * mintSamplesPerSec
        ' dblAvg holds the window size in frames and serves as the divisor of the running sums.
        dblAvg = lngISampleOfIntervalMax - lngISampleOfIntervalMin + 1
        dblSumL = 0
        dblSumR = 0
        'Initialize smooth time sample values:
        If lngISampleOfIntervalMin <= mintSampleMax And lngISampleOfIntervalMax >= 0 Then
            For i = MaxInt(lngISampleOfIntervalMin, 0) To MinInt(lngISampleOfIntervalMax, mintSampleMax)
                dblSumL += shoSampleL(i)
                If mblnStereo Then
                    dblSumR += shoSampleR(i)
                End If
            Next i
        End If
        'Smoothen curve by calculating the average of all samples within the interval around the current sample.
        '>> Add new data and drop old data by refreshing sum in each loop:
        For i = 0 To mintSampleMax
            If vblnSharpen Then
                ' The array value at index i is still the original here, because the running sums
                ' read only the copies.
                mshoSampleL(i) = MinMaxInt(mshoSampleL(i) - CInt(dblSumL / dblAvg), -32768, 32767)
                If mblnStereo Then
                    mshoSampleR(i) = MinMaxInt(mshoSampleR(i) - CInt(dblSumR / dblAvg), -32768, 32767)
                End If
            Else
                mshoSampleL(i) = dblSumL / dblAvg
                If mblnStereo Then
                    mshoSampleR(i) = dblSumR / dblAvg
                End If
            End If
            'Update Average by adding new and dropping old sample:
            If lngISampleOfIntervalMin >= 0 And lngISampleOfIntervalMin <= mintSampleMax Then
                dblSumL -= shoSampleL(lngISampleOfIntervalMin)
                If mblnStereo Then
                    dblSumR -= shoSampleR(lngISampleOfIntervalMin)
                End If
            End If
            lngISampleOfIntervalMin += 1
            lngISampleOfIntervalMax += 1
            If lngISampleOfIntervalMax >= 0 And lngISampleOfIntervalMax <= mintSampleMax Then
                dblSumL += shoSampleL(lngISampleOfIntervalMax)
                If mblnStereo Then
                    dblSumR += shoSampleR(lngISampleOfIntervalMax)
                End If
            End If
        Next i
    End Sub
    ''' <summary>
    ''' Draws the waveform across the paint area of vArgs, one frame per pixel column as chosen by
    ''' SampleOfPaintX. It can add click highlights, the pitch curve, the click filter status and a
    ''' duration caption. A file that failed to load shows mstrErrorMsg centered instead. Pens not
    ''' supplied are created here and disposed in the Finally block; exceptions inside the Try are
    ''' swallowed.
    ''' </summary>
    Friend Sub PaintOscillation(ByVal g As Graphics, ByVal vArgs As clsWavPaintArgs, _
                                ByVal vshoStyle As Short, _
                                ByVal vblnShowXAxis As Boolean, _
                                Optional ByVal vblnPaintPitch As Boolean = False, _
                                Optional ByVal vblnShowSoundLength As Boolean = False, _
                                Optional ByVal vblnMaximize As Boolean = False, _
                                Optional ByVal vblnPerformClear As Boolean = True, _
                                Optional ByVal vintInvertXMin_px As Integer = -1, Optional ByVal vintInvertXMax_px As Integer = -1, _
                                Optional ByVal vpenGraph As Pen = Nothing, _
                                Optional ByVal vpenGraphInvert As Pen = Nothing, _
                                Optional ByVal vSpeechMatch As clsSpeechMatch = Nothing, _
                                Optional ByVal vdblEnlargeY As Double = 1, _
                                Optional ByVal vWavClickGraph As clsWavClickGraph = Nothing, _
                                Optional ByVal vHighlightClicks As clsWavClicks = Nothing, _
                                Optional ByVal vblnCDevAllowFourier As Boolean = True)
        Dim dblAmpFac As Double
        Dim dblAmpHeight As Double
        Dim fontCapt As Font
        Dim intXAxisY As Integer
        Dim intXoff As Integer
        Dim intYoff As Integer
        Dim shoSample As Short
        Dim blnInvertX As Boolean
        Dim intX As Integer
        Dim intY As Integer
        Dim intXOld_px As Integer
        Dim intYOld_px As Integer
        Dim penGraph As Pen
        Dim lngISample As Integer
        Dim strCapt As String
        '
        'Check if anything has to be painted:
        '
        If vArgs.FileSampleMax - vArgs.FileSampleMin <= 0 Then Exit Sub
        If vArgs.CanvasTooSmall Then
            Exit Sub
        End If
        If vblnPerformClear Then
            g.Clear(gColors(clsColors.menuType.WavDesk))
        End If
        '
        'Highlight clicks:
        '
        If vWavClickGraph IsNot Nothing Then
            vWavClickGraph.PaintHighlight(g, Me, vArgs, vHighlightClicks)
        End If
        '
        'Pens:
        '
        Dim blnDisposePenGraph As Boolean = (vpenGraph Is Nothing)
        Dim blnDisposePenGraphInvert As Boolean = (vpenGraphInvert Is Nothing)
        If vpenGraph Is Nothing Then vpenGraph = New Pen(gColors(clsColors.menuType.WavCurve))
        If vpenGraphInvert Is Nothing Then vpenGraphInvert = New Pen(gColors(clsColors.menuType.WavCurveInvert))
        Try
            intXAxisY = vArgs.PaintYMin_px + vArgs.PaintHeight_px \ 2
            '
            'File could not be read: show the error message.
            '
            If Not mblnHeaderLoaded Then
                fontCapt = NewSecureFont("Arial", 10, FontStyle.Regular, GraphicsUnit.Point, 0)
                With mTextRendererML
                    .FirstLineOffset = 0
                    .WidthMax = vArgs.CanvasWidth_px
                    .Font = fontCapt
                    .Text = mstrErrorMsg
                End With
                intXoff = vArgs.PaintXMin_px + (vArgs.CanvasWidth_px - mTextRendererML.RealXMaxExtent(Integer.MinValue, Integer.MinValue)) \ 2
                intYoff = vArgs.PaintYMin_px + (vArgs.CanvasHeight_px - mTextRendererML.RealYMaxExtent(Integer.MinValue, Integer.MinValue)) \ 2
                mTextRendererML.DrawText(g, intXoff, intYoff, gColors(clsColors.menuType.WavText), clsTextRendererMultiLine.menuAlignX.Left, False)
                fontCapt.Dispose()
                Exit Sub
            End If
            If Not mblnSamplesLoaded Then LoadSamples()
            '
            'Get max amplitude:
            '
            Dim intAmpMax As Integer
            ' Sets the vertical scale. Maximizing stretches the loudest frame to full height,
            ' using at least 1 to avoid dividing by zero. Otherwise full scale is 32768 or the
            ' lower device value from vArgs.
            If vblnMaximize Then
                intAmpMax = MaxInt(MaxAmp(modCommonVar.DeviceAllowsMaximization(vArgs.CalledForDevice)), 1)
            Else
                If vblnCDevAllowFourier Then
                    intAmpMax = MinInt(MaxPossibleAmp, vArgs.MinFilteredMaxForCutDevice)
                Else
                    intAmpMax = MinInt(MaxPossibleAmp, vArgs.MinUnfilteredMaxForCutDevice)
                End If
            End If
            dblAmpFac = 1 / intAmpMax
            ' Using 0.48 of the height on each side of the axis leaves a margin. In a 200-pixel
            ' area, a frame at half of intAmpMax is drawn 48 pixels from the axis.
            dblAmpHeight = vArgs.PaintHeight_px * 0.48 * vdblEnlargeY
            '
            'X-Axis:
            '
            If vblnShowXAxis Then
                g.DrawLine(vpenGraph, vArgs.PaintXMin_px, intXAxisY, vArgs.PaintXMax_px, intXAxisY)
            End If
            '
            'Waves:
            '
            blnInvertX = (vintInvertXMin_px >= 0) And (vintInvertXMax_px >= 0)
            penGraph = vpenGraph
            intXOld_px = vArgs.PaintXMin_px - 1
            intYOld_px = intXAxisY
            For intX = vArgs.PaintXMin_px To vArgs.PaintXMax_px
                '
                'Get sample:
                '
                lngISample = vArgs.SampleOfPaintX(intX, vSpeechMatch, mintSamplesPerSec)
                If lngISample >= 0 And lngISample <= mintSampleMax Then 'Falls man ein Stück der Datei über die Dateigrenzen hinaus anschaut, herrscht Stille.
                    shoSample = GetSample(lngISample) 'Liefert bei Stereo das dominante Sample von rechter und linker Welle.
                    intY = (dblAmpHeight * shoSample) * dblAmpFac
                Else
                    shoSample = 0
                    intY = 0
                End If
                '
                'Select draw color:
                '
                If blnInvertX Then
                    If intX >= vintInvertXMin_px And intX <= vintInvertXMax_px Then
                        penGraph = vpenGraphInvert
                    Else
                        penGraph = vpenGraph
                    End If
                End If
                '
                'Draw point:
                '
                If vshoStyle = 1 Then
                    g.DrawLine(penGraph, intXOld_px, intYOld_px, intX, intXAxisY - intY)
                    intXOld_px = intX
                    intYOld_px = intXAxisY - intY
                Else
                    g.DrawLine(penGraph, intX, intXAxisY - intY, intX, intXAxisY + intY)
                End If
            Next intX
            '
            'Pitch:
            '
            If vblnPaintPitch And (mPitch IsNot Nothing) Then
                mPitch.Paint(g, vArgs, False, False, vSpeechMatch, 0.7, 0.3)
            End If
            '
            'Click Graphs (these graphs are used to lightify accidental clicks within speech):
            '
            If vWavClickGraph IsNot Nothing Then
                vWavClickGraph.PaintFilterStatus(g, Me, vArgs, vHighlightClicks)
            End If
            '
            'Sound length:
            '
            If vblnShowSoundLength Then
                If vArgs.PaintingPart Then
                    strCapt = Tx(Ty("~1 / ~2 Sek.§05825§"), _
                                 CultStr(vArgs.FileTime_sec, 3, False), _
                                 CultStr(mintNSample / mintSamplesPerSec, 3, False))
                Else
                    strCapt = Tx(Ty("~1 Sek.§05826§"), CultStr(mintNSample / mintSamplesPerSec, 3, False))
                End If
                If vdblEnlargeY > 1 Then strCapt = Tx("~1x, ", CultStr(vdblEnlargeY, 0, True)) & strCapt
                fontCapt = NewSecureFont("Arial", 8, FontStyle.Regular, GraphicsUnit.Point, 0)
                With mTextRendererML
                    .FirstLineOffset = 0
                    .WidthMax = vArgs.PaintWidth_px
                    .Font = fontCapt
                    .Text = strCapt
                End With
                ' Right-aligned with a 2-pixel margin at the top of the paint area.
                intXoff = vArgs.PaintXMin_px + (vArgs.PaintWidth_px - Pix(2) - mTextRendererML.RealWidthSingleLine(Integer.MinValue, Integer.MinValue))
                intYoff = vArgs.PaintYMin_px + Pix(2)                              'Just print the text at the top of the Paint area, not in the middle of the pass.
                mTextRendererML.DrawText(g, intXoff, intYoff, gColors(clsColors.menuType.WavText), clsTextRendererMultiLine.menuAlignX.Left, False)
                fontCapt.Dispose()
            End If
        Catch ex As Exception
        Finally
            If blnDisposePenGraph Then vpenGraph.Dispose()
            If blnDisposePenGraphInvert Then vpenGraphInvert.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds mPitch from the loaded samples, creating it if missing and initializing it with 55
    ''' and 880. Values quieter than vdblAcceptThreshold of full scale are ignored; 0.025 gives 819.
    ''' When a loud positive value starts a new wave, the peak of the ended negative wave is paired
    ''' with the previously recorded peak. rate / distance is added as the frequency: peaks 100
    ''' frames apart at 44100 Hz give 441 Hz.
    ''' </summary>
    Friend Sub CalcPitch(Optional ByVal vdblAcceptThreshold As Double = 0.025)
        'Finds the peaks of the waves within a waveform and adds the intervals between
        'consecutive positive waves to the pitch curve.
        '
        'Abstract:
        'A wave consists of consecutive samples of the same sign that exceed the minimum amplitude.
        'The loudest sample of a wave is remembered as its peak. A new wave starts when a sample of the opposite sign
        'is loud enough compared to the last wave (the required loudness decreases with the distance to the last peak).
        '
        Dim blnSignOfWave_01 As Boolean                 'WaveSign, False means the wave is positive, True means the wave is negative
        Dim dblMinAmpToAccept As Double                 'All samples which do not exceed this min amplitude are ignored.
        Dim dblGradientFac As Double                    'Factor within 0 ... 0.5 that a wave of the opposite sign must reach compared to the last wave.
        Dim i As Integer
        Dim lngISample As Integer
        Dim lngISampleOfPeak As Integer
        Dim lngISampleOfPeakLast As Integer
        Dim shoAmpOfPeak As Integer
        Dim shoAmpOfPeakLast As Integer
        Dim shoSampleL() As Short = Nothing             'Copied only for very performance improvements
        Dim shoSampleR() As Short = Nothing             'Copied only for very performance improvements
        Dim shoSample As Short
        Dim shoSampleOld As Short                       'Nur Kopie von mshoSample for very performance improvements
        Dim strError As String
        Try
            '
            'Initialize / check values:
            '
            If mPitch Is Nothing Then
                mPitch = New clsWavPitch()
            End If
            If Not mblnSamplesLoaded Then LoadSamples()
            dblMinAmpToAccept = CInt(vdblAcceptThreshold * MaxPossibleAmp)
            mPitch.Initialize(mintNSample, mintSamplesPerSec, 55, 880)
            '
            'Initialize gradients:
            '
            Dim dblGradientOfLastWave As Double
            Dim dblGradientOfLastWaveLast As Double
            Dim dblGradient As Double
            Dim dblIntervalDistance_smp As Double       'Distance between the current and the last peak
            Dim dblGradientOfPeak As Double
            Dim shoAmpOfLastWave As Integer
            Dim shoAmpOfLastWaveLast As Integer
            Dim lngISampleOfLastWave As Integer
            Dim lngISampleOfLastWaveLast As Integer
            '
            'Find all waves in a loop:
            '
            shoAmpOfLastWaveLast = 0
            lngISampleOfLastWaveLast = -1
            shoAmpOfLastWave = 0
            lngISampleOfLastWave = -1
            For lngISample = 0 To mintSampleMax
                '
                'Get dominant sample of the current point of time lngISample:
                '
                If mblnStereo Then
                    shoSample = DominantSample(mshoSampleL(lngISample), mshoSampleR(lngISample))
                Else
                    shoSample = mshoSampleL(lngISample)
                End If
                shoAmpOfPeak = Math.Abs(CInt(shoSample))
                If shoAmpOfPeak >= dblMinAmpToAccept Then
                    If blnSignOfWave_01 = (shoSample < 0) Then
                        '
                        'The current sample has the same sign as the current wave: remember it as the peak of the wave
                        'if it exceeds the last saved amplitude of the wave.
                        '
                        If shoAmpOfPeak > shoAmpOfLastWave Then
                            shoAmpOfLastWave = shoAmpOfPeak
                            lngISampleOfLastWave = lngISample
                        End If
                    Else
                        '
                        'The current sample is of the opposite sign than the current wave.
                        '
                        dblGradientFac = (lngISample - lngISampleOfLastWave) / mintSamplesPerSec * 500 / 5 'gradient in Abhängigkeit von 500 Hz
                        dblGradientFac = 1 / MaxDbl(dblGradientFac, 1) * 0.5
                        If shoAmpOfPeak > shoAmpOfLastWave * dblGradientFac Then
                            '
                            'Store the found wave in the list:
                            '
                            If shoSample > 0 Then
                                mPitch.Add(lngISampleOfLastWaveLast, lngISampleOfLastWave, mintSamplesPerSec / (lngISampleOfLastWave - lngISampleOfLastWaveLast))
                                shoAmpOfLastWaveLast = shoAmpOfLastWave
                                lngISampleOfLastWaveLast = lngISampleOfLastWave
                            End If
                            '
                            'Start the new wave:
                            '
                            shoAmpOfLastWave = shoAmpOfPeak
                            lngISampleOfLastWave = lngISample
                            blnSignOfWave_01 = (shoSample < 0)
                        End If
                    End If
                End If
            Next lngISample
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Estimates a noise floor as the smallest nonzero peak among consecutive blocks of
    ''' vdblTimeSpan_sec, relative to 32768 and clamped to the range 0 to 1. At 44100 Hz, 0.3 s
    ''' gives blocks of 13230 frames. Only whole blocks are examined, and silent blocks are skipped.
    ''' With no usable block the result stays at 32767/32768.
    ''' </summary>
    Friend ReadOnly Property Noise(Optional ByVal vdblTimeSpan_sec As Double = 0.3) As Double
        Get
            Dim shoAmpBeginToTest As Short
            Dim shoAmpEndToTest As Short
            Dim intAmp As Integer
            Dim intAmpMin As Integer = MaxPossibleAmpMinus1
            Dim lngIStep As Integer
            Dim lngISample As Integer
            Dim lngISampleMin As Integer
            Dim lngISampleMax As Integer
            Dim lngStepWidth As Integer
            lngStepWidth = vdblTimeSpan_sec * mintSamplesPerSec
            lngISampleMin = 0
            lngISampleMax = mintSampleMax - lngStepWidth
            For lngIStep = lngISampleMin To lngISampleMax Step lngStepWidth
                intAmp = MaxAmp(lngIStep, lngIStep + lngStepWidth - 1)
                If intAmp > 0 Then intAmpMin = MinInt(intAmpMin, intAmp)
            Next lngIStep
            Noise = MinMaxDbl(intAmpMin / MaxPossibleAmp, 0, 1)
        End Get
    End Property
    ''' <summary>
    ''' Searches the first two seconds for the longest stretch whose values keep one sign, with zero
    ''' counting as non-negative. If that stretch lasts at least 70 ms and starts within 20 percent
    ''' of its own length from the beginning, the index right after it is returned; otherwise the
    ''' result is 0. Example at 44100 Hz: a stretch from 500 to 9320 (0.2 s) starts before 1764, so
    ''' 9320 is returned.
    ''' </summary>
    Friend ReadOnly Property FirstSampleAfterSettlingTime() As Integer
        Get
            Dim blnBelowZero As Boolean
            Dim lngISample As Integer
            Dim lngISampleOfStart As Integer
            Dim lngISampleOfEnd As Integer
            Dim lngSampleMaxToCheck As Integer
            Dim lngSpan As Integer
            Dim lngSpanMax As Integer
            Dim shoAmp As Short
            FirstSampleAfterSettlingTime = 0
            If mintSamplesPerSec <= 0 Or mintSampleMax <= 0 Then Exit Property
            lngSampleMaxToCheck = MinInt(2 * mintSamplesPerSec, mintSampleMax)
            lngISampleOfStart = 0
            lngSpanMax = 0
            lngISampleOfEnd = 0
            blnBelowZero = (GetSample(lngISampleOfEnd) < 0)
            For lngISample = 0 To lngSampleMaxToCheck
                shoAmp = GetSample(lngISample)
                ' Zero counts as non-negative.
                If blnBelowZero = (shoAmp < 0) Then
                    Continue For
                End If
                ' A run ends at the first value of the other sign, and its length is measured from
                ' where the previous run ended. A run still going at the end of the checked range
                ' is never compared.
                If lngISample - lngISampleOfEnd > lngSpanMax Then
                    lngISampleOfStart = lngISampleOfEnd
                    lngSpanMax = lngISample - lngISampleOfEnd
                End If
                lngISampleOfEnd = lngISample
                blnBelowZero = (shoAmp < 0)
            Next lngISample
            If lngSpanMax / mintSamplesPerSec < 0.07 Then Exit Property
            If lngISampleOfStart > CInt(lngSpanMax * 0.2) Then
                Exit Property
            End If
            Return MinMaxInt(lngISampleOfStart + lngSpanMax, 0, mintSampleMax)
        End Get
    End Property
    ''' <summary>
    ''' Peak over the whole file, optionally starting after the stretch found by
    ''' FirstSampleAfterSettlingTime.
    ''' </summary>
    Friend ReadOnly Property MaxAmp(ByVal vblnSkipSettlingTime As Boolean) As Integer
        Get
            If vblnSkipSettlingTime Then
                Return MaxAmp(FirstSampleAfterSettlingTime, mintSampleMax)
            Else
                Return MaxAmp(0, mintSampleMax)
            End If
        End Get
    End Property
    ''' <summary>
    ''' Time bounds are converted to frame indices with CInt rounding; 0.5 s at 44100 Hz is frame
    ''' 22050.
    ''' </summary>
    Friend ReadOnly Property MaxAmp(ByVal vdblTimeMin_sec As Double, ByVal vdblTimeMax_sec As Double) As Integer
        Get
            Return MaxAmp(CInt(vdblTimeMin_sec * mintSamplesPerSec), CInt(vdblTimeMax_sec * mintSamplesPerSec))
        End Get
    End Property
    ''' <summary>
    ''' Largest magnitude of any channel value in the inclusive range, after clamping the range to
    ''' the file; an empty range gives 0. Maximum and minimum are tracked separately, and magnitudes
    ''' are taken in Integer, so -32768 reports as 32768.
    ''' </summary>
    Friend ReadOnly Property MaxAmp(ByVal vintSampleMin As Integer, ByVal vintSampleMax As Integer) As Integer
        Get
            Dim sht As Short
            Dim shtMax As Short
            Dim shtMin As Short
            Dim lngI As Integer
            If Not mblnSamplesLoaded Then LoadSamples()
            vintSampleMin = MinMaxInt(vintSampleMin, 0, mintNSample)
            vintSampleMax = MinInt(vintSampleMax, mintSampleMax)
            shtMax = 0
            shtMin = 0
            For lngI = vintSampleMin To vintSampleMax
                If mshoSampleL(lngI) > shtMax Then shtMax = mshoSampleL(lngI)
                If mshoSampleL(lngI) < shtMin Then shtMin = mshoSampleL(lngI)
                If mblnStereo Then
                    If mshoSampleR(lngI) > shtMax Then shtMax = mshoSampleR(lngI)
                    If mshoSampleR(lngI) < shtMin Then shtMin = mshoSampleR(lngI)
                End If
            Next lngI
            Return MaxInt(Math.Abs(CInt(shtMin)), Math.Abs(CInt(shtMax)))
        End Get
    End Property
    ''' <summary>
    ''' For stereo, the largest magnitude of L + R, summed in Integer so that it can reach 65536.
    ''' ConvertToMono uses it to pick a mixing factor. Mono falls back to MaxAmp.
    ''' </summary>
    Friend ReadOnly Property MaxChannelSumAmp() As Integer
        Get
            Dim lngI As Integer
            Dim lngMax As Integer
            Dim lngMin As Integer
            Dim lngSum As Integer
            If Not mblnSamplesLoaded Then LoadSamples()
            If Not mblnStereo Then
                Return MaxAmp(False)
            End If
            lngMax = 0
            lngMin = 0
            For lngI = 0 To mintSampleMax
                lngSum = CInt(mshoSampleL(lngI)) + mshoSampleR(lngI)
                If lngSum > lngMax Then lngMax = lngSum
                If lngSum < lngMin Then lngMin = lngSum
            Next lngI
            Return MaxInt(Math.Abs(lngMin), Math.Abs(lngMax))
        End Get
    End Property
    ''' <summary>
    ''' Duplicates the left channel into a new right channel and doubles the frame size and byte
    ''' rate. Samples must be in memory before the header fields change, because LoadSamples refuses
    ''' once mblnHeaderChanged is set. The other conversions keep the same order.
    ''' </summary>
    Friend Sub ConvertToStereo()
        'Exceptions:            None.
        Dim lngI As Integer
        If Not mblnHeaderLoaded Then Exit Sub
        If mblnStereo Then Exit Sub
        If Not mblnSamplesLoaded Then LoadSamples()
        ReDim mshoSampleR(mintSampleMax)
        For lngI = 0 To mintSampleMax
            mshoSampleR(lngI) = mshoSampleL(lngI)
        Next lngI
        mshoBytesPerSample = mshoBytesPerSample * 2
        mintBytesPerSec = mintBytesPerSec * 2
        mshoChannels = 2
        mblnStereo = True
        mblnHeaderChanged = True
    End Sub
    ''' <summary>
    ''' Mixes L + R into the left channel with the factor min(0.5, vdblMaxAmp * 32767 / peak of L +
    ''' R). With the default 1 and a sum peak of at most 65534, the factor is 0.5, a plain average.
    ''' With vdblMaxAmp 0.5 and a sum peak of 60000, it is 16383.5 / 60000, about 0.273. The right
    ''' array is then zeroed, and the frame size and byte rate are halved.
    ''' </summary>
    Friend Sub ConvertToMono(Optional ByVal vdblMaxAmp As Double = 1)
        'Exceptions:            None.
        Dim dblFac As Double
        Dim lngAmpMax As Integer
        Dim lngI As Integer
        If Not mblnHeaderLoaded Then Exit Sub
        If Not mblnStereo Then Exit Sub  'If mono already, do not convert!
        If Not mblnSamplesLoaded Then LoadSamples()
        lngAmpMax = MaxChannelSumAmp
        If lngAmpMax > 0 Then
            dblFac = MinDbl(0.5, (vdblMaxAmp * MaxPossibleAmpMinus1) / lngAmpMax)
        Else
            dblFac = 0.5
        End If
        For lngI = 0 To mintSampleMax
            mshoSampleL(lngI) = (CDbl(mshoSampleL(lngI)) + mshoSampleR(lngI)) * dblFac
            mshoSampleR(lngI) = 0
        Next lngI
        mshoBytesPerSample = mshoBytesPerSample / 2
        mintBytesPerSec = mintBytesPerSec \ 2
        mshoChannels = 1
        mblnStereo = False
        mblnHeaderChanged = True
    End Sub
    ''' <summary>
    ''' Changes only the header fields, halving the frame size and byte rate. The arrays keep the
    ''' 16-bit range, and ByteOfSample reduces them whenever Save or an export writes them. Other
    ''' source depths raise UnexpectedCase.
    ''' </summary>
    Friend Sub ConvertTo8Bit()
        'Exceptions:            Unexpected.
        If Not mblnHeaderLoaded Then Exit Sub
        Select Case mshoBitsPerSample
            Case 8 'Bereits 8 Bit
                Exit Sub
            Case 16
            Case Else
                UnexpectedCase("")
                Exit Sub
        End Select
        If Not mblnSamplesLoaded Then LoadSamples()
        mshoBitsPerSample = 8
        mshoBytesPerSample = mshoBytesPerSample \ 2
        mintBytesPerSec = mintBytesPerSec \ 2
        mblnHeaderChanged = True
    End Sub
    ''' <summary>
    ''' Header-only counterpart of ConvertTo8Bit. Loaded samples are already in the 16-bit range, so
    ''' doubling the frame size and byte rate is enough.
    ''' </summary>
    Friend Sub ConvertTo16Bit()
        'Exceptions:            Unexpected.
        If Not mblnHeaderLoaded Then Exit Sub
        Select Case mshoBitsPerSample
            Case 8
            Case 16 'Bereits 16 Bit
                Exit Sub
            Case Else
                UnexpectedCase("")
                Exit Sub
        End Select
        If Not mblnSamplesLoaded Then LoadSamples()
        mshoBitsPerSample = 16
        mshoBytesPerSample = mshoBytesPerSample * 2
        mintBytesPerSec = mintBytesPerSec * 2
        mblnHeaderChanged = True
    End Sub
    ''' <summary>
    ''' Resamples the loaded arrays by linear interpolation. dblAt is the old rate over the new
    ''' rate; new frame i reads old position i * dblAt, copying whole positions and interpolating
    ''' between neighbours otherwise. Going from 44100 to 22050 Hz gives dblAt 2, so 1000 frames
    ''' become 1 + Int(999 / 2) = 500. If vblnChangeSamplesPerSec is False, the rate stays, so
    ''' playback runs faster or slower.
    ''' </summary>
    Friend Sub Resample(ByVal vintNewSamplesPerSec As Integer, _
                        Optional ByVal vblnChangeSamplesPerSec As Boolean = True)
        'Assume,    that the currently available data will be lost.
        'Algorithm: If the position in the old file is a whole number, copy the sample, otherwise interpolate.
        Dim dblISampleOfOldFile As Double
        Dim dblISampleOffsetOld As Double
        Dim dblISampleOffsetNew As Double
        Dim dblAt As Double
        Dim shoSampleOldL As Short
        Dim shoSampleOldR As Short
        Dim shoSampleNewL As Short
        Dim shoSampleNewR As Short
        Dim lngISampleOldCeil As Integer
        Dim lngISampleOldFloor As Integer
        Dim lngNSampleNew As Integer
        Dim lngNSampleNewDev As Integer
        Dim lngISampleNew As Integer
        Dim shoSamplesL() As Short = Nothing
        Dim shoSamplesR() As Short = Nothing
        If Not mblnHeaderLoaded Then Exit Sub
        If vintNewSamplesPerSec = mintSamplesPerSec Then
            Exit Sub
        End If
        If Not mblnSamplesLoaded Then LoadSamples()
        dblAt = mintSamplesPerSec / vintNewSamplesPerSec
        lngNSampleNew = 1 + Int(mintSampleMax / dblAt)
        lngNSampleNewDev = lngNSampleNew - 1
        ReDim shoSamplesL(lngNSampleNew)
        If mblnStereo Then
            ReDim shoSamplesR(lngNSampleNew)
        End If
        For lngISampleNew = 0 To lngNSampleNewDev
            dblISampleOfOldFile = lngISampleNew * dblAt
            If dblISampleOfOldFile = Int(dblISampleOfOldFile) Then
                lngISampleOldFloor = MinMaxInt(Int(dblISampleOfOldFile), 0, mintSampleMax)
                shoSamplesL(lngISampleNew) = mshoSampleL(lngISampleOldFloor)
                If mblnStereo Then
                    shoSamplesR(lngISampleNew) = mshoSampleR(lngISampleOldFloor)
                End If
            Else
                lngISampleOldFloor = MinMaxInt(Int(dblISampleOfOldFile), 0, mintSampleMax)
                lngISampleOldCeil = lngISampleOldFloor + 1
                dblISampleOffsetOld = dblISampleOfOldFile - Int(dblISampleOfOldFile)
                shoSampleOldL = mshoSampleL(lngISampleOldFloor)
                shoSampleNewL = mshoSampleL(lngISampleOldCeil)
                shoSamplesL(lngISampleNew) = MinMaxInt(shoSampleOldL + (CDbl(shoSampleNewL) - shoSampleOldL) * dblISampleOffsetOld, -32768, 32767)
                If mblnStereo Then
                    shoSampleOldR = mshoSampleR(lngISampleOldFloor)
                    shoSampleNewR = mshoSampleR(lngISampleOldCeil)
                    shoSamplesR(lngISampleNew) = MinMaxInt(shoSampleOldR + (CDbl(shoSampleNewR) - shoSampleOldR) * dblISampleOffsetOld, -32768, 32767)
                End If
            End If
        Next lngISampleNew
        mintNSample = lngNSampleNew
        mintSampleMax = lngNSampleNewDev
        If vblnChangeSamplesPerSec Then
            mintSamplesPerSec = vintNewSamplesPerSec
            mintBytesPerSec = mintSamplesPerSec * mshoBytesPerSample
        End If
        'Copy array elements from shoSamples() to mshoSample():
        ReDim mshoSampleL(lngNSampleNewDev)
        If mblnStereo Then
            ReDim mshoSampleR(lngNSampleNewDev)
        End If
        For lngISampleNew = 0 To mintSampleMax
            mshoSampleL(lngISampleNew) = shoSamplesL(lngISampleNew)
            If mblnStereo Then
                mshoSampleR(lngISampleNew) = shoSamplesR(lngISampleNew)
            End If
        Next lngISampleNew
        mblnHeaderChanged = True
    End Sub
    ''' <summary>
    ''' Adds the same uniform random offset, within ±vsngVolume * 32767, to both channels of each
    ''' frame and clamps the result to ±32767. Rnd(-1) reseeds Visual Basic's generator to a fixed
    ''' state before the loop. The arrays must already be loaded, since this method does not load
    ''' them.
    ''' </summary>
    Friend Sub AddNoise(ByVal vsngVolume As Single)
        Dim lngIRnd As Integer
        Dim shoAmpMax As Integer
        Dim shoAmp As Integer
        Dim sngRnd As Single
        Dim i As Integer
        shoAmpMax = MaxPossibleAmpMinus1
        shoAmp = (shoAmpMax * MinMaxSng(vsngVolume, 0, 1))
        sngRnd = Rnd(-1)
        'Loop through all samples in the file:
        For i = 0 To mintSampleMax
            lngIRnd = RndInt(-shoAmp, shoAmp)
            mshoSampleL(i) = MinMaxInt(mshoSampleL(i) + lngIRnd, -shoAmpMax, shoAmpMax)
            If mblnStereo Then
                mshoSampleR(i) = MinMaxInt(mshoSampleR(i) + lngIRnd, -shoAmpMax, shoAmpMax)
            End If
        Next i
    End Sub
    ''' <summary>
    ''' Converts to mono before resampling and to stereo after it, so resampling never processes a
    ''' right channel that is about to be dropped or was just duplicated. Bit depth changes last,
    ''' since that only changes header fields.
    ''' </summary>
    Friend Sub ConvertFormat(ByVal vintNewSamplesPerSec As Integer, _
                             ByVal vshoNewBitsPerSample As Short, _
                             ByVal vblnNewStereo As Boolean)
        'Exceptions:            If an error occures.
        '                       Unexpected Case, e.g. if the file contains no DATA-chunk in the release version.
        If mblnStereo And Not vblnNewStereo Then
            ConvertToMono()
        End If
        If vintNewSamplesPerSec <> mintSamplesPerSec Then
            Resample(vintNewSamplesPerSec)
        End If
        If vblnNewStereo And Not mblnStereo Then
            ConvertToStereo()
        End If
        If vshoNewBitsPerSample <> mshoBitsPerSample Then
            Select Case vshoNewBitsPerSample
                Case 8: ConvertTo8Bit()
                Case 16: ConvertTo16Bit()
                Case Else: UnexpectedCase("")
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Compares rate, bit depth and channel mode, which together decide how frames are laid out and
    ''' written.
    ''' </summary>
    Friend Function HasSameFormatAs(ByVal vFile As clsWavFile) As Boolean
        HasSameFormatAs = (vFile.mintSamplesPerSec = mintSamplesPerSec And _
                           vFile.mshoBitsPerSample = mshoBitsPerSample And _
                           vFile.mblnStereo = mblnStereo)
    End Function
    ''' <summary>
    ''' Appends another sound to this open file. Loaded samples are first written back and released,
    ''' so the file holds the complete data. vFile is converted in place to this file's format,
    ''' which changes the caller's object. Returns SaveHeader's result, or -1 when the header
    ''' changed in memory, the formats still differ or writing fails.
    ''' </summary>
    Friend Function AppendFile(ByVal vFile As clsWavFile) As Integer
        'Exceptions:        Die Datei konnte nicht angehängt werden.
        '                   Die Datei konnte jedoch geöffnet werden.
        Dim lngDataLen_byte As Integer
        If mblnSamplesLoaded Then
            If mblnHeaderChanged Then Return -1
            SaveSamples()
            mblnSamplesLoaded = False
            mshoSampleL = Nothing
            mshoSampleR = Nothing
        End If
        If Not vFile.mblnSamplesLoaded Then vFile.LoadSamples()
        vFile.ConvertFormat(mintSamplesPerSec, mshoBitsPerSample, mblnStereo)
        If Not vFile.HasSameFormatAs(Me) Then
            Return -1
        End If
        ' The append position is the end of the current data: mlngDataStart + frames * frame size,
        ' e.g. 44 + 1000 * 2 = 2044.
        SetFileStreamPosition(mbwr.BaseStream, mlngDataStart + CLng(mintNSample) * mshoBytesPerSample)
        If vFile.SaveSamples(mbwr) >= 0 Then
            lngDataLen_byte = vFile.mintNSample * vFile.mshoBytesPerSample
            mintNSample += vFile.mintNSample
            mintSampleMax = mintNSample - 1
            mintFactNSample += vFile.mintNSample
            mintDataLen += lngDataLen_byte
            mlngDataEnd += lngDataLen_byte
            mintFilLen += lngDataLen_byte
            Return SaveHeader() 'Return 0, if okay.
        End If
        Return -1
    End Function
    ''' <summary>
    ''' Appends vsngTime_sec of silence to the open file, rounding seconds times rate to whole
    ''' frames (0.1 s at 44100 Hz gives 4410). Loaded samples are written back first, as in
    ''' AppendFile. Silence is byte 128 for 8-bit and 0 for 16-bit, written once per channel.
    ''' Returns 0 for a zero length, -1 after a header change, otherwise SaveHeader's result.
    ''' </summary>
    Friend Function AppendSilence(ByVal vsngTime_sec As Single) As Integer
        'Exceptions:        If file header could not be saved.
        Dim shoSampleL As Short
        Dim shoSampleR As Short
        Dim bytSampleL As Byte
        Dim bytSampleR As Byte
        Dim lngNSilenceSample As Integer
        Dim lngISilenceSample As Integer
        Dim lngDataLen_byte As Integer
        lngNSilenceSample = vsngTime_sec * mintSamplesPerSec
        If lngNSilenceSample <= 0 Then Return 0
        If mblnSamplesLoaded Then
            If mblnHeaderChanged Then Return -1
            SaveSamples()
            mblnSamplesLoaded = False
            mshoSampleL = Nothing
            mshoSampleR = Nothing
        End If
        SetFileStreamPosition(mbwr.BaseStream, mlngDataStart + CLng(mintNSample) * mshoBytesPerSample)
        Select Case mshoBitsPerSample
            Case 8
                bytSampleL = ByteOfSample(0)
                For lngISilenceSample = 1 To lngNSilenceSample
                    mbwr.Write(bytSampleL)
                    If mblnStereo Then
                        mbwr.Write(bytSampleL)
                    End If
                Next lngISilenceSample
            Case 16
                shoSampleL = 0
                For lngISilenceSample = 1 To lngNSilenceSample
                    mbwr.Write(shoSampleL)
                    If mblnStereo Then
                        mbwr.Write(shoSampleL)
                    End If
                Next lngISilenceSample
        End Select
        lngDataLen_byte = lngNSilenceSample * mshoBytesPerSample
        mintNSample += lngNSilenceSample
        mintSampleMax = mintNSample - 1
        mintFactNSample += lngNSilenceSample
        mintDataLen += lngDataLen_byte
        mlngDataEnd += lngDataLen_byte
        mintFilLen += lngDataLen_byte
        Return SaveHeader()
    End Function
    ''' <summary>
    ''' Rewrites the 44-byte header at the start of the stream from the current fields. Afterwards
    ''' the position must equal mlngDataStart. A file whose data starts elsewhere, for example
    ''' because of a fact chunk or a longer fmt body, fails this check; the file is then closed and
    ''' -1 is returned. 0 means success.
    ''' </summary>
    Private Function SaveHeader() As Integer
        Dim lngTextBitLen As Integer
        Dim lngListBitLen As Integer
        Try
            SetFileStreamPosition(mbwr.BaseStream, 0)
            mbwr.Write(mstrRIFF.ToCharArray())
            mbwr.Write(mintFilLen)
            mbwr.Write(mstrWAVE.ToCharArray())
            mbwr.Write(mstrFMT_.ToCharArray())
            mbwr.Write(mintFmtLen)
            mbwr.Write(mshoCompress)
            mbwr.Write(mshoChannels)
            mbwr.Write(mintSamplesPerSec)
            mbwr.Write(mintBytesPerSec)
            mbwr.Write(mshoBytesPerSample)
            mbwr.Write(mshoBitsPerSample)
            mbwr.Write(mstrDATA.ToCharArray())
            mbwr.Write(mintDataLen)
            If mbwr.BaseStream.Position <> mlngDataStart Then
                UnexpectedCase("")
                Close()
                Return -1
            End If
            Return 0
        Catch ex As Exception
            Return -1
        End Try
    End Function
    ''' <summary>
    ''' Cuts the sound to the region found by TrimInfo and applies its linear gate ramps, rising
    ''' from 0 to 1 across the open ramp and falling from 1 to 0 across the close ramp. With an open
    ''' ramp from 100 to 300, frame 150 keeps 25 percent. A new zero-filled array receives the kept
    ''' frames, so parts of the region before 0 or after the end stay silent.
    ''' </summary>
    Friend Sub Trim(ByVal vGate As clsWavNoiseGate, Optional ByVal vblnMustLeaveSomeSound As Boolean = True)
        Dim dblOpen As Double
        Dim lngNSample As Integer
        Dim lngNOpenSample As Integer
        Dim lngNClosedSample As Integer
        Dim lngISample As Integer
        Dim lngISampleRel As Integer
        Dim lngISampleMin As Integer
        Dim lngISampleMax As Integer
        Dim WavBit As clsWavBit
        Dim shoSampleL() As Short = Nothing
        Dim shoSampleR() As Short = Nothing
        '
        'Values used for the actual trimming algorythm:
        '
        WavBit = TrimInfo(vGate, vblnMustLeaveSomeSound)
        '
        'Do the actual trimming:
        '
        ReDim shoSampleL(WavBit.mintNSample - 1)
        If mblnStereo Then ReDim shoSampleR(WavBit.mintNSample - 1)
        For lngISample = 0 To WavBit.mintNSample - 1
            shoSampleL(lngISample) = 0
            If mblnStereo Then shoSampleR(lngISample) = 0
        Next lngISample
        lngNOpenSample = WavBit.mintGateOpenEnd_smp - WavBit.mintGateOpenBegin_smp
        lngNClosedSample = WavBit.mintGateCloseEnd_smp - WavBit.mintGateCloseBegin_smp
        lngISampleMin = MaxInt(WavBit.mintSampleMin, 0)
        lngISampleMax = MinInt(WavBit.mintSampleMax, mintSampleMax)
        For lngISample = lngISampleMin To lngISampleMax
            ' Places each frame relative to the region start. A region starting at -100 puts
            ' source frame 0 at index 100, after 100 zeros.
            lngISampleRel = lngISample - WavBit.mintSampleMin
            If lngNOpenSample > 0 AndAlso lngISample >= WavBit.mintGateOpenBegin_smp AndAlso _
                                          lngISample <= WavBit.mintGateOpenEnd_smp Then
                dblOpen = (lngISample - WavBit.mintGateOpenBegin_smp) / lngNOpenSample
            ElseIf lngNClosedSample > 0 AndAlso lngISample >= WavBit.mintGateCloseBegin_smp AndAlso _
                                                lngISample <= WavBit.mintGateCloseEnd_smp Then
                dblOpen = 1 - (lngISample - WavBit.mintGateCloseBegin_smp) / lngNClosedSample
            Else
                dblOpen = 1
            End If
            If dblOpen = 1 Then
                shoSampleL(lngISampleRel) = mshoSampleL(lngISample)
                If mblnStereo Then shoSampleR(lngISampleRel) = mshoSampleR(lngISample)
            Else
                shoSampleL(lngISampleRel) = dblOpen * mshoSampleL(lngISample)
                If mblnStereo Then shoSampleR(lngISampleRel) = dblOpen * mshoSampleR(lngISample)
            End If
        Next lngISample
        mintNSample = WavBit.mintNSample
        mintSampleMax = mintNSample - 1
        mshoSampleL = shoSampleL
        If mblnStereo Then mshoSampleR = shoSampleR
        mblnHeaderChanged = True
    End Sub
    ''' <summary>
    ''' Runs a gate state machine over the frames. The gate stays closed until a magnitude reaches
    ''' mshoOpenHeight, stays open until one drops below mshoCloseHeight, then closes after
    ''' mintCloseWidth_smp quiet frames; a loud frame during closing returns it to open. Openings of
    ''' at least the required width define the kept region, from the first opening to the last close
    ''' point. The returned clsWavBit holds this region widened by the gate offsets, plus the ramp
    ''' positions.
    ''' </summary>
    Friend Function TrimInfo(ByVal vGate As clsWavNoiseGate, ByVal vblnMustLeaveSomeSound As Boolean) As clsWavBit
        Dim lngISample As Integer
        Dim lngISampleOfOpen(1) As Integer
        Dim lngSampleMinOverall As Integer
        Dim lngOpenBeginMin As Integer
        Dim lngSampleOfCloseLast As Integer
        Dim lngOpenWidthMin As Integer
        Dim lngOpenWidthMaxFound As Integer
        Dim lngOpenWidth As Integer
        Dim lngNSampleOfCalulation As Integer
        Dim lngISampleOfCalulationMin As Integer
        Dim lngISampleOfCalulationMax As Integer
        Dim lngISampleBegin As Integer
        Dim lngISampleEnd As Integer
        Dim lngSampleOfCloseNewMax As Integer
        Dim lngSampleOfCloseNew As Integer
        Dim lngISampleCut As Integer
        Dim lngListLen As Integer
        Dim lngNBytesAsStringFound As Integer
        Dim lngNBytesAsStringRead As Integer
        Dim shoLastLoudestWave As Short
        Dim shoAmp As Short
        Dim strText As String
        Dim strError As String
        Dim blnAboveZero As Boolean
        Dim blnGateOpen As Boolean
        Dim blnLabTest As Boolean
        Dim blnLabTest2 As Boolean
        Dim WavBit As New clsWavBit
        If Not mblnSamplesLoaded Then LoadSamples()
        lngOpenWidth = vGate.mintOpenWidth_smp
        lngOpenWidthMaxFound = 0
        ' Scanning starts after the settling stretch, so that stretch cannot open the gate.
        lngOpenBeginMin = FirstSampleAfterSettlingTime
        Do
            lngISampleOfOpen(0) = -1
            lngISampleOfOpen(1) = -1
            lngISampleBegin = -1
            lngISampleEnd = -1
            For lngISample = lngOpenBeginMin To mintSampleMax
                '
                'Get the dominant sample:
                '
                If mblnStereo Then
                    shoAmp = DominantSample(mshoSampleL(lngISample), mshoSampleR(lngISample))
                Else
                    shoAmp = mshoSampleL(lngISample)
                End If
                '
                'Gate Phase 0: Gate is closed, expecting a wave to open the gate.
                '
                If lngISampleOfOpen(0) = -1 Then
                    '
                    'Gate Open: Expecting a sample with an amplitude of at least mshoOpenHeight.
                    '
                    If Math.Abs(CInt(shoAmp)) >= vGate.mshoOpenHeight Then
                        lngISampleOfOpen(0) = lngISample
                    End If
                ElseIf lngISampleOfOpen(1) = -1 Then
                    '
                    'Gate Close: Expecting a sample with an amplitude below mshoCloseHeight.
                    '
                    If Math.Abs(CInt(shoAmp)) < vGate.mshoCloseHeight Then
                        lngISampleOfOpen(1) = lngISample
                    End If
                Else
                    '
                    'Gate Phase 2: Gate is closing, waiting for the close width to pass.
                    '
                    If Math.Abs(CInt(shoAmp)) >= vGate.mshoCloseHeight Then
                        '
                        'shoAmp exceeds mshoCloseHeight although it was already determined as closed: Reset the closing sample in
                        'order to expect a new Closing-Sample lateron.
                        '
                        lngISampleOfOpen(1) = -1
                    ElseIf lngISample >= lngISampleOfOpen(1) + vGate.mintCloseWidth_smp Then
                        '
                        'Save Gate's max width value found (might be reached or bailed, either way)
                        '
                        lngOpenWidthMaxFound = MaxInt(lngOpenWidthMaxFound, lngISampleOfOpen(1) - lngISampleOfOpen(0))
                        '
                        'Save CloseWave Sample, if the wave exeeds MinWidth:
                        '
                        If lngISampleOfOpen(1) - lngISampleOfOpen(0) >= lngOpenWidth Then
                            ' The begin is taken from the first qualifying opening only, while the
                            ' end moves with each later one, so quiet gaps between qualifying
                            ' openings stay inside the region.
                            If lngISampleBegin < 0 Then
                                lngISampleBegin = lngISampleOfOpen(0)
                            End If
                            lngISampleEnd = lngISampleOfOpen(1)
                        End If
                        '
                        'Prepare for find a new wave (pattern begins with opening of gate as expected above):
                        '
                        lngISampleOfOpen(0) = -1
                        lngISampleOfOpen(1) = -1
                    End If
                End If
            Next lngISample
            '
            'Special case: Do not close the gate if it is already open towards the end of the file:
            '
            If lngISampleOfOpen(0) <> -1 Then
                If lngISampleOfOpen(1) = -1 Then lngISampleOfOpen(1) = mintNSample
                If lngISampleOfOpen(1) - lngISampleOfOpen(0) >= lngOpenWidth Or lngISampleBegin < 0 Then
                    If lngISampleBegin < 0 Then
                        lngISampleBegin = lngISampleOfOpen(0)
                    End If
                    lngISampleEnd = lngISampleOfOpen(1)
                End If
            End If
            '
            'Rerun the algorythm with the Open-width reset to the actual value or abort if nothing was found anyway:
            '
            If Not (vblnMustLeaveSomeSound And lngISampleBegin = -1) OrElse lngOpenWidth <= lngOpenWidthMaxFound Then Exit Do
            lngOpenWidth = lngOpenWidthMaxFound
        Loop
        ' If no opening was found, the begin and end stay -1, and the gate offsets are added to
        ' -1.
        With WavBit
            .mintSampleMin = lngISampleBegin + vGate.mintOpenBegin_smp
            .mintSampleMax = lngISampleEnd + vGate.mintCloseEnd_smp
            .mintNSample = .mintSampleMax - .mintSampleMin + 1
            .mintNMainSample = lngISampleEnd - lngISampleBegin
            .mintGateOpenBegin_smp = lngISampleBegin + vGate.mintOpenBegin_smp
            .mintGateOpenEnd_smp = lngISampleBegin + vGate.mintOpenEnd_smp
            .mintGateCloseBegin_smp = lngISampleEnd + vGate.mintCloseBegin_smp
            .mintGateCloseEnd_smp = lngISampleEnd + vGate.mintCloseEnd_smp
        End With
        Return WavBit
    End Function
    ''' <summary>
    ''' Seconds are converted to frames through the share of the duration, which equals seconds
    ''' times rate; 0.5 s at 44100 Hz is 22050.
    ''' </summary>
    Friend Sub RemoveMid(ByVal vsngStart_sec As Single, ByVal vsngLength_sec As Single)
        'Exceptions:            None.
        RemoveMid(CInt(vsngStart_sec / Duration * mintNSample), _
                  CInt(vsngLength_sec / Duration * mintNSample))
    End Sub
    ''' <summary>
    ''' Removes vintSampleCount frames from vintSampleStart by shifting later frames left in place.
    ''' A range touching the start goes to RemoveBeginning with only its part from index 0 on (start
    ''' -5, count 10 removes 5). A range reaching the end goes to RemoveEnd (100 frames, start 90,
    ''' count 20 removes 10). Requires loaded samples.
    ''' </summary>
    Friend Sub RemoveMid(ByVal vintSampleStart As Integer, ByVal vintSampleCount As Integer)
        'Exceptions:            None.
        Dim i As Integer
        ' Nothing to do for a count of 0 or less, or for a range that ends before index 0.
        If vintSampleCount <= 0 Then Exit Sub
        If vintSampleStart + vintSampleCount - 1 < 0 Then Exit Sub
        If vintSampleStart <= 0 Then
            RemoveBeginning(vintSampleStart + vintSampleCount)
            Exit Sub
        End If
        If mintNSample - vintSampleStart <= vintSampleCount Then
            RemoveEnd(mintNSample - vintSampleStart)
            Exit Sub
        End If
        For i = vintSampleStart To mintSampleMax - vintSampleCount
            mshoSampleL(i) = mshoSampleL(i + vintSampleCount)
            If mblnStereo Then
                mshoSampleR(i) = mshoSampleR(i + vintSampleCount)
            End If
        Next i
        mintNSample -= vintSampleCount
        mintSampleMax = mintNSample - 1
        mblnHeaderChanged = True
    End Sub
    Friend Sub RemoveBeginning(ByVal vsngLength_sec As Single)
        'Exceptions:            None.
        '
        RemoveBeginning(CInt(vsngLength_sec / Duration * mintNSample))
    End Sub
    ''' <summary>
    ''' Shifts the remaining frames down to index 0. Removing all frames or more only sets the count
    ''' to 0. Array lengths stay unchanged.
    ''' </summary>
    Friend Sub RemoveBeginning(ByVal vintSampleCount As Integer)
        'Exceptions:            None.
        Dim i As Integer
        If vintSampleCount <= 0 Then Exit Sub
        If vintSampleCount >= mintNSample Then
            mintNSample = 0
            mintSampleMax = -1
            mblnHeaderChanged = True
            Exit Sub
        End If
        For i = 0 To mintNSample - 1 - vintSampleCount
            mshoSampleL(i) = mshoSampleL(i + vintSampleCount)
            If mblnStereo Then
                mshoSampleR(i) = mshoSampleR(i + vintSampleCount)
            End If
        Next i
        mintNSample -= vintSampleCount
        mintSampleMax = mintNSample - 1
        mblnHeaderChanged = True
    End Sub
    Friend Sub RemoveFrame(ByVal vsngLengthBeginning_sec As Single, ByVal vsngLengthEnd_sec As Single)
        'Exceptions:            None.
        '
        RemoveFrame(CInt(vsngLengthBeginning_sec / Duration * mintNSample), CInt(vsngLengthEnd_sec / Duration * mintNSample))
    End Sub
    ''' <summary>
    ''' Cuts the end before the beginning, so that RemoveBeginning shifts only the frames that
    ''' remain.
    ''' </summary>
    Friend Sub RemoveFrame(ByVal vintSampleCountBeginning As Integer, ByVal vintSampleCountEnd As Integer)
        'Exceptions:            None.
        RemoveEnd(vintSampleCountEnd)
        RemoveBeginning(vintSampleCountBeginning)
    End Sub
    Friend Sub RemoveEnd(ByVal vsngLength_sec As Single)
        'Exceptions:            None.
        RemoveEnd(CInt(vsngLength_sec / Duration * mintNSample))
    End Sub
    ''' <summary>
    ''' Only lowers the count; the arrays keep their old length, and everything that writes or scans
    ''' stops at mintSampleMax.
    ''' </summary>
    Friend Sub RemoveEnd(ByVal vintSampleCount As Integer)
        'Exceptions:            None.
        If vintSampleCount <= 0 Then Exit Sub
        If vintSampleCount >= mintNSample Then
            mintNSample = 0
            mintSampleMax = -1
            mblnHeaderChanged = True
            Exit Sub
        End If
        mintNSample -= vintSampleCount
        mintSampleMax = mintNSample - 1
        mblnHeaderChanged = True
    End Sub
    Friend Function FormatShort() As String
        If mblnStereo Then
            FormatShort = Tx(Ty("PCM ~1 Hz ~2 Bit Stereo§05827§"), CultStr(mintSamplesPerSec, True), CultStr(mshoBitsPerSample))
        Else
            FormatShort = Tx(Ty("PCM ~1 Hz ~2 Bit Mono§05828§"), CultStr(mintSamplesPerSec, True), CultStr(mshoBitsPerSample))
        End If
    End Function
    ''' <summary>
    ''' Runs the whole smoothing and pitch pipeline and returns FreqMid of the smoothed pitch curve.
    ''' With vblnDisposeWavFile True, this object itself is processed and disposed.
    ''' </summary>
    Friend Function BasicFreq(ByVal vblnDisposeWavFile As Boolean) As Double
        'Exceptions:    No exceptions.
        BasicFreq = SmoothenedPitch(vblnDisposeWavFile, True, True, Nothing).FreqMid(0.333F, 0, 0)
    End Function
    ''' <summary>
    ''' Runs SmoothenSamplesAndCalcPitch on a copy, so that this object keeps its samples and
    ''' format. With vblnDisposeWavFile it runs on this object itself, which is then disposed.
    ''' Dispose(False) keeps the pitch curve alive for the caller.
    ''' </summary>
    Friend Function SmoothenedPitch(Optional ByVal vblnDisposeWavFile As Boolean = False, _
                                    Optional ByVal vblnSmoothenPeaks As Boolean = True, _
                                    Optional ByVal vblnSmoothenCurve As Boolean = True, _
                                    Optional ByRef rdblSmoothenFreqsUsed As Double() = Nothing) As clsWavPitch
        'Purpose:       Get the smoothened Pitch-values by the given original WAV file data.
        'Parameters:    vblnDisposeWavFile eliminates the need for copy-constructing a WAV file if this is not required by the caller.
        '               ByRef rdblSmoothenFreqsUsed is used to pass the smothen-values used for smoothening to the calling procedure,
        '               so that they can be used there to perform a Sharpening of the original WAV file data.
        'Exceptions:    No exceptions.
        Dim dblFaCapt As Double
        Dim dblDestFreq_Hz As Double
        Dim WavFile As clsWavFile
        If vblnDisposeWavFile Then
            WavFile = Me
        Else
            WavFile = New clsWavFile(Me)
        End If
        WavFile.SmoothenSamplesAndCalcPitch(vblnSmoothenPeaks, vblnSmoothenCurve, rdblSmoothenFreqsUsed)
        SmoothenedPitch = WavFile.mPitch
        WavFile.Dispose(False)
    End Function
    ''' <summary>
    ''' Converts to mono, smooths at 1000 Hz, normalizes to RMS 0.25 with a limiter from 0.8, and
    ''' computes a first pitch. If a frequency F results, the samples are smoothed again at 4F and
    ''' 3F (800 and 600 Hz for F = 200), then normalized and measured again. The pitch curve may
    ''' then be smoothed. rdblSmoothenFreqsUsed receives the three smoothing frequencies; the last
    ''' two stay 0 without F. The samples change in place.
    ''' </summary>
    Private Function SmoothenSamplesAndCalcPitch(Optional ByVal vblnSmoothenPeaks As Boolean = True, _
                                                 Optional ByVal vblnSmoothenCurve As Boolean = True, _
                                                 Optional ByRef rdblSmoothenFreqsUsed As Double() = Nothing) As clsWavPitch
        Dim dblFaCapt As Double
        Dim dblDestFreq_Hz As Double
        Dim Conv1 As clsWavConvertOpt
        Conv1 = New clsWavConvertOpt
        If mblnStereo Then
            ConvertToMono()
        End If
        With Conv1
            .mintCompIntervalMin_ms = -15
            .mintCompIntervalMax_ms = 15
            .msngCompRatio = 4
            .msngCompThreshold = 0.05
            .msngNormNewRMS = 0.25
            .msngNormLimitTolerance = 1#
            .msngNormLimitMin = 0.8
        End With
        '
        'Smoothen the samples and calculate the pitch in order to perform a more fine-grained smoothen afterwards:
        '
        ReDim rdblSmoothenFreqsUsed(2)
        '
        'First, try a strong smoothen:
        '
        dblDestFreq_Hz = 1000
        Smoothen(dblDestFreq_Hz)
        rdblSmoothenFreqsUsed(0) = dblDestFreq_Hz
        Normalize(Conv1)
        CalcPitch(0.025)
        dblFaCapt = mPitch.FreqMid(0.333F, 0, 0)
        If dblFaCapt > 0 Then
            dblDestFreq_Hz = dblFaCapt * 4
            Smoothen(dblDestFreq_Hz)
            rdblSmoothenFreqsUsed(1) = dblDestFreq_Hz
            dblDestFreq_Hz = dblFaCapt * 3
            Smoothen(dblDestFreq_Hz)
            rdblSmoothenFreqsUsed(2) = dblDestFreq_Hz
        End If
        '
        'Calculate the pitch of the more fine-grained smoothened samples:
        '
        Normalize(Conv1)
        CalcPitch(0.025)
        If vblnSmoothenPeaks Then
            mPitch.SmoothenPeaks(0.85, 8, 0.85, 8)
        End If
        If vblnSmoothenCurve Then
            mPitch.SmoothenCurve(0.7, 7, True)
        End If
        Conv1.Dispose()
        Return mPitch
    End Function
    Friend Function InfoTextFormat() As String
        InfoTextFormat = Tx(Ty("~1 Hz, ~2 Bit, ~3§08020§"), CultStr(mintSamplesPerSec, True), CultStr(mshoBitsPerSample, True), IIfStr(mblnStereo, "Stereo", "Mono"))
    End Function
    ''' <summary>
    ''' Each value is computed on the spot, which loads the samples if needed; amplitudes are given
    ''' relative to 32768.
    ''' </summary>
    Friend Function InfoText() As String
        Return Tx(Ty("~1; Dauer ~2 Sek.; Samplezahl ~3; max. Amplitude (inkl. Einschwingzeit) ~4; erstes Sample nach Einschwingzeit ~5; max. Amplitude (ohne Einschwingzeit) ~6; RMS ~7§09271§"), _
                               InfoTextFormat(), _
                               CultStr(Duration, 3, True), _
                               CultStr(mintNSample, True), _
                               CultStr(MaxAmp(False) / MaxPossibleAmp, 6, True), _
                               CultStr(FirstSampleAfterSettlingTime, True), _
                               CultStr(MaxAmp(True) / MaxPossibleAmp, 6, True), _
                               CultStr(RMS, 6, True))
    End Function
    Friend Sub CalcFouriers()
        UnexpectedCase("")
    End Sub
    ''' <summary>
    ''' Sums the bytes of the RIFF header and of the fmt, optional fact and data chunks with their
    ''' pad bytes, and subtracts that from Integer.MaxValue. The rest is divided by the byte rate,
    ''' and one second is taken off. For 16-bit stereo at 44100 Hz (176400 bytes per second), an
    ''' almost empty file leaves about 12173 seconds.
    ''' </summary>
    Friend ReadOnly Property RemainingMemory_sec() As Single
        'Gibt die Anzahl der Sekunden an, die nach den Chunks der Datei noch bis zur maximalen Dateigröße angehängt werden können.
        '
        'Basic chunks determine the total file length of a WAV file.
        'Additional chunks can increment file length, e.g. the list chunk.
        '
        Get
            Dim lngMemoryUsedByHeader As Integer
            '
            'Reserve memory for the header of the file:
            '
            lngMemoryUsedByHeader += mstrRIFF.Length + 4 + mstrWAVE.Length
            lngMemoryUsedByHeader += mstrFMT_.Length + 4 + mintFmtLen + IIfInt(mintFmtLen Mod 2 = 1, 1, 0)
            If mintFactLen >= 0 Then lngMemoryUsedByHeader += mstrFACT.Length + 4 + mintFactLen + IIfInt(mintFactLen Mod 2 = 1, 1, 0)
            lngMemoryUsedByHeader += mstrDATA.Length + 4 + mintDataLen + IIfInt(mintDataLen Mod 2 = 1, 1, 0)
            Return CSng(Integer.MaxValue - lngMemoryUsedByHeader) / mintBytesPerSec - 1
        End Get
    End Property
    '
    'Merge two curves in a synthesizer (one destination file, one source file):
    'Example:       The source file can e.g. be an envelop curve for vibrato to pass the destination file's wave.
    '
    Friend Function MixWith(ByVal vSourceWavFile As clsWavFile, _
                            ByVal vdblDestFileVolume As Double, _
                            ByVal vdblSourceFileVolume As Double, _
                            ByVal vintDestFileSampleOffset As Integer, _
                            ByVal vintSourceFileSampleOffset As Integer, _
                            ByVal vintDestSampleCount As Integer, _
                            Optional ByRef rintNewDestFileSampleOffset As Integer = 0, _
                            Optional ByRef rintNewSourceFileSampleOffset As Integer = 0) As Boolean
        ' Mixes vSourceWavFile into this sound from vintDestFileSampleOffset, weighting each side
        ' by its volume. The rates must be integer multiples of each other. A faster source is
        ' decimated (44100 into 22050 takes every second frame), and a slower one is repeated
        ' (11025 into 44100 writes each frame 4 times). Other ratios fail. The ByRef offsets
        ' return where the next call continues.
        Dim lngFac01 As Integer      'fac between the spreads of the dest-/sourcefile (may be 1 for one of the both)
        Dim lngFac02 As Integer      'dto. (may be 1 for one of the both)
        Dim i As Integer
        Dim j As Integer
        Dim lngDestISample As Integer
        Dim lngDestISampleMax As Integer
        Dim lngSrcISample As Integer
        Dim lngSrcISampleDev As Integer
        Dim lngRedundantSamples As Integer
        Dim shoSampleNewL As Short
        Dim shoSampleNewR As Short
        Dim bytSampleSkipped As Byte
        Dim shoSampleSkipped As Short
        ' After the checks below, at most one factor is above 1; equal rates give 1 and 1.
        lngFac02 = vSourceWavFile.mintSamplesPerSec \ mintSamplesPerSec
        lngFac01 = mintSamplesPerSec \ vSourceWavFile.mintSamplesPerSec
        If lngFac02 * mintSamplesPerSec = vSourceWavFile.mintSamplesPerSec Then
            lngFac01 = 1
        ElseIf lngFac01 * vSourceWavFile.mintSamplesPerSec = mintSamplesPerSec Then
            lngFac02 = 1
        Else
            UnexpectedCase("")
            Return False
        End If
        ' Number of channel values skipped in the source stream after each used frame; decimating
        ' stereo by 2 skips 2 values, one frame.
        lngRedundantSamples = (lngFac02 - 1) * IIfInt(vSourceWavFile.mblnStereo, 2, 1)
        If Not mblnSamplesLoaded Then LoadSamples()
        ' Limits the count to the frames left in this file and to those the source can supply,
        ' scaled by the rate ratio.
        vintDestSampleCount = MinInt(vintDestSampleCount, mintNSample - vintDestFileSampleOffset)
        vintDestSampleCount = MinInt(vintDestSampleCount, ((vSourceWavFile.mintNSample - vintSourceFileSampleOffset) * lngFac01) \ lngFac02)
        If vintDestSampleCount <= 0 Then
            rintNewDestFileSampleOffset = vintDestFileSampleOffset
            rintNewSourceFileSampleOffset = vintSourceFileSampleOffset
            Return False
        End If
        ' The stream is positioned once per call; after that the loop reads frames one after
        ' another.
        If Not vSourceWavFile.mblnSamplesLoaded Then
            SetFileStreamPosition(vSourceWavFile.mfst, vSourceWavFile.mlngDataStart + CLng(vintSourceFileSampleOffset) * vSourceWavFile.mshoBytesPerSample)
        End If
        j = vintDestFileSampleOffset
        Dim N As Integer = vintDestFileSampleOffset + vintDestSampleCount
        lngSrcISample = vintSourceFileSampleOffset
        Do While j < N
            '
            'Get samples out of the source file:
            '
            If vSourceWavFile.mblnSamplesLoaded Then
                shoSampleNewL = vSourceWavFile.mshoSampleL(lngSrcISample)
                If vSourceWavFile.mblnStereo Then shoSampleNewR = vSourceWavFile.mshoSampleR(lngSrcISample)
            Else
                Select Case vSourceWavFile.mshoBitsPerSample
                    Case 8
                        shoSampleNewL = SampleOfByte(vSourceWavFile.mbrd.ReadByte())
                        If vSourceWavFile.mblnStereo Then shoSampleNewR = SampleOfByte(vSourceWavFile.mbrd.ReadByte())
                        If lngRedundantSamples > 0 Then
                            For i = 1 To lngRedundantSamples
                                bytSampleSkipped = vSourceWavFile.mbrd.ReadByte()
                            Next i
                        End If
                    Case 16
                        shoSampleNewL = vSourceWavFile.mbrd.ReadInt16()
                        If vSourceWavFile.mblnStereo Then shoSampleNewR = vSourceWavFile.mbrd.ReadInt16()
                        If lngRedundantSamples > 0 Then
                            For i = 1 To lngRedundantSamples
                                shoSampleSkipped = vSourceWavFile.mbrd.ReadInt16()
                            Next i
                        End If
                    Case Else
                        UnexpectedCase("")
                End Select
            End If
            lngSrcISample += lngFac02
            '
            'Convert stereo/mono if necessary (compare code with clsWavDeskFiles.MixWith()):
            '
            If mblnStereo And Not vSourceWavFile.mblnStereo Then
                shoSampleNewR = shoSampleNewL
            ElseIf vSourceWavFile.mblnStereo And Not Me.mblnStereo Then
                shoSampleNewL = AverageSample(shoSampleNewL, shoSampleNewR)
            End If
            '
            'Resample and merge to destination file:
            '
            For i = 1 To lngFac01
                mshoSampleL(j) = MixSample(mshoSampleL(j), shoSampleNewL, vdblDestFileVolume, vdblSourceFileVolume)
                If mblnStereo Then mshoSampleR(j) = MixSample(mshoSampleR(j), shoSampleNewR, vdblDestFileVolume, vdblSourceFileVolume)
                j += 1
                If j >= N Then
                    Exit For
                End If
            Next i
        Loop
        ' Reports the continuation points, so that consecutive calls carry on through the source
        ' without gaps.
        rintNewDestFileSampleOffset = j
        rintNewSourceFileSampleOffset = lngSrcISample
        Return True
    End Function
    ''' <summary>
    ''' Weighted sum of two values, clamped to the Short range: 30000 at volume 1 plus 10000 at 0.5
    ''' gives 35000, stored as 32767.
    ''' </summary>
    Private Function MixSample(ByVal vshoSample1 As Short, ByVal vshoSample2 As Short, _
                               ByVal vdblVolume1 As Double, ByVal vdblVolume2 As Double) As Short
        'Exceptions:    None, the result is limited by MinMaxDbl().
        '
        Return MinMaxDbl(vshoSample1 * vdblVolume1 + vshoSample2 * vdblVolume2, -32768, 32767)
    End Function
    '
    'IsLegible:
    '
    Friend ReadOnly Property IsLegible() As Boolean
        Get
            ' Reports whether the header was read or created successfully.
            Return mblnHeaderLoaded
        End Get
    End Property
    '
End Class
