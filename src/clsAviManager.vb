Namespace AviFile

    ''' <summary>
    ''' Writes an AVI file (RIFF 'AVI ' with an idx1 index): one video stream (stream 00) whose frames
    ''' come from bitmaps, and at most one PCM audio stream (stream 01) taken from a .wav file. The
    ''' headers are written at Close, when the counts are known; the chunks of the movi list follow a
    ''' header area of fixed size.
    ''' </summary>
    Friend Class clsAviManager

        ''' <summary>
        ''' The file begins with this many bytes kept for the RIFF, hdrl and JUNK headers, so the
        ''' 'movi' list always starts at offset 4096 and chunk offsets are known before the headers
        ''' are; the headers written at Close must fit in this area together with the 8-byte JUNK
        ''' chunk header.
        ''' </summary>
        Private Const mintHEADER_AREA As Integer = 4096     'bytes before the 'movi' list
        Private Const mintAVIIF_KEYFRAME As Integer = &H10

        ''' <summary>
        ''' One idx1 record, written at Close as a fourcc and three 32-bit values, 16 bytes in all.
        ''' </summary>
        Private Structure udtIndexEntry
            Friend mstrChunkID As String
            Friend mintFlags As Integer
            Friend mintOffset As Integer
            Friend mintSize As Integer
        End Structure

        Private mstrPathFile As String
        Private mfst As IO.FileStream
        Private mbw As IO.BinaryWriter
        Private mIndex As New List(Of udtIndexEntry)
        Private mVideo As clsAviStreamVideo
        Private mbytAudioFormat() As Byte       'WAVEFORMATEX of the audio stream, Nothing without audio
        ''' <summary>
        ''' Total PCM bytes written, turned into a block count for the audio stream length.
        ''' </summary>
        Private mintAudioBytes As Integer
        Private mintAudioStart As Integer
        ''' <summary>
        ''' Largest chunk payload so far; it becomes the suggested buffer size and, times the frame
        ''' rate, the maximum data rate.
        ''' </summary>
        Private mintMaxChunk As Integer

        ''' <summary>
        ''' Creates the file vstrPathFile (vblnOpen = True, to open an existing AVI, is not offered).
        ''' </summary>
        Friend Sub New(ByVal vstrPathFile As String, ByVal vblnOpen As Boolean)
            If vblnOpen Then Throw New NotSupportedException("Existing AVI files cannot be opened.")
            mstrPathFile = vstrPathFile
            ' FileMode.Create replaces an existing file; other processes may read it but not write
            ' while it is open.
            mfst = New IO.FileStream(vstrPathFile, IO.FileMode.Create, IO.FileAccess.ReadWrite, IO.FileShare.Read)
            mbw = New IO.BinaryWriter(mfst)
            ' Zero placeholder for the header area, overwritten by WriteHeaders at Close.
            mbw.Write(New Byte(mintHEADER_AREA - 1) {})
            ' The 'movi' list header sits at 4096 with size 0 until Close patches it, so the first
            ' chunk begins at 4108.
            WriteFourCC("LIST") : mbw.Write(0) : WriteFourCC("movi")
        End Sub

        ''' <summary>
        ''' The video stream with vbmpFirstFrame as its first vintNFrame frames; compressed streams
        ''' hold JPEG frames (MJPG), the others uncompressed 24-bit frames.
        ''' </summary>
        Friend Function AddVideoStream(ByVal vblnCompressed As Boolean, ByVal vdblFrameRate As Double, _
                                       ByVal vbmpFirstFrame As Bitmap, ByVal vintNFrame As Integer) As clsAviStreamVideo
            If mVideo IsNot Nothing Then Throw New InvalidOperationException("The AVI file has a video stream already.")
            ' Width and height are taken from the first frame.
            mVideo = New clsAviStreamVideo(Me, vblnCompressed, vdblFrameRate, vbmpFirstFrame.Width, vbmpFirstFrame.Height)
            mVideo.AddFrame(vbmpFirstFrame, vintNFrame)
            Return mVideo
        End Function

        ''' <summary>
        ''' The PCM data of the .wav file vstrWavPathFile as the audio stream, starting with video
        ''' frame vintStartAtFrameIndex.
        ''' </summary>
        Friend Sub AddAudioStream(ByVal vstrWavPathFile As String, ByVal vintStartAtFrameIndex As Integer)
            Dim bytChunk() As Byte
            Dim intBlockAlign As Integer
            Dim intBytesPerSec As Integer

            If mbytAudioFormat IsNot Nothing Then Throw New InvalidOperationException("The AVI file has an audio stream already.")
            Using br As New IO.BinaryReader(IO.File.OpenRead(vstrWavPathFile))
                ' The RIFF size is read and ignored; chunks are then walked until fewer than 8
                ' bytes remain for a chunk header.
                If ReadFourCC(br) <> "RIFF" Then Throw New IO.InvalidDataException(vstrWavPathFile)
                br.ReadInt32()
                If ReadFourCC(br) <> "WAVE" Then Throw New IO.InvalidDataException(vstrWavPathFile)
                Do While br.BaseStream.Position + 8 <= br.BaseStream.Length
                    Dim strID As String = ReadFourCC(br)
                    Dim intLength As Integer = br.ReadInt32()
                    If strID = "fmt " Then
                        ' The WAVEFORMATEX is kept whole for the strf chunk; average bytes per
                        ' second sits at byte 8 and block alignment at byte 12.
                        mbytAudioFormat = br.ReadBytes(intLength)
                        If (intLength And 1) = 1 Then br.ReadByte()
                        intBytesPerSec = BitConverter.ToInt32(mbytAudioFormat, 8)
                        intBlockAlign = BitConverter.ToInt16(mbytAudioFormat, 12)
                    ElseIf strID = "data" And mbytAudioFormat IsNot Nothing Then
                        ' A data chunk is used only after fmt; one met earlier falls to the Else
                        ' branch and is skipped. Its length is clamped to what the file still
                        ' holds.
                        intLength = CInt(Math.Min(intLength, br.BaseStream.Length - br.BaseStream.Position))
                        ' One chunk for each second of sound.
                        Do While intLength > 0
                            ' For example 400000 bytes at 176400 bytes per second give chunks of
                            ' 176400, 176400 and 47200. An empty read (end of file, or a byte rate
                            ' of 0) ends the loop.
                            bytChunk = br.ReadBytes(Math.Min(intLength, intBytesPerSec))
                            If bytChunk.Length = 0 Then Exit Do
                            WriteChunk("01wb", bytChunk, True)
                            mintAudioBytes += bytChunk.Length
                            intLength -= bytChunk.Length
                        Loop
                        ' Chunks after the first usable data chunk are not read.
                        Exit Do
                    Else
                        ' RIFF chunks are padded to an even length, so an odd length skips one
                        ' byte more.
                        br.BaseStream.Seek(intLength + (intLength And 1), IO.SeekOrigin.Current)
                    End If
                Loop
            End Using
            ' Without a fmt chunk no audio chunk has been written, and the file is refused.
            If mbytAudioFormat Is Nothing Then Throw New IO.InvalidDataException(vstrWavPathFile)
            If mVideo IsNot Nothing AndAlso intBlockAlign > 0 Then
                ' Converts the start frame into audio blocks: frame 50 at 25 fps is 2 s, which at
                ' 176400 bytes per second and block alignment 4 is 88200 blocks. This needs the
                ' video stream to exist already; otherwise the start stays 0.
                mintAudioStart = CInt(vintStartAtFrameIndex / mVideo.FrameRate * intBytesPerSec / intBlockAlign)
            End If
        End Sub

        ''' <summary>
        ''' Appends one chunk at the current end of the 'movi' list and records it for idx1; chunks
        ''' lie in the file in the order of the calls.
        ''' </summary>
        Friend Sub WriteChunk(ByVal vstrChunkID As String, ByVal vbytData() As Byte, ByVal vblnKeyFrame As Boolean)
            Dim entry As udtIndexEntry

            entry.mstrChunkID = vstrChunkID
            entry.mintFlags = If(vblnKeyFrame, mintAVIIF_KEYFRAME, 0)
            ' Offsets count from the 'movi' fourcc.
            entry.mintOffset = CInt(mfst.Position - (mintHEADER_AREA + 8))
            entry.mintSize = vbytData.Length
            mIndex.Add(entry)
            mintMaxChunk = Math.Max(mintMaxChunk, vbytData.Length)
            WriteFourCC(vstrChunkID)
            mbw.Write(vbytData.Length)
            mbw.Write(vbytData)
            ' The pad byte keeps the next chunk on an even offset; the size in the header and in
            ' the index excludes it.
            If (vbytData.Length And 1) = 1 Then mbw.Write(CByte(0))
        End Sub

        ''' <summary>
        ''' Writes index and headers and closes the file. A second call does nothing.
        ''' </summary>
        Friend Sub Close()
            Dim lngMoviEnd As Long

            If mfst Is Nothing Then Exit Sub
            ' The end of the last chunk, before idx1, is the end of the 'movi' list.
            lngMoviEnd = mfst.Position
            WriteFourCC("idx1")
            mbw.Write(mIndex.Count * 16)
            For Each entry As udtIndexEntry In mIndex
                WriteFourCC(entry.mstrChunkID)
                mbw.Write(entry.mintFlags)
                mbw.Write(entry.mintOffset)
                mbw.Write(entry.mintSize)
            Next
            ' RIFF size and movi list size
            mfst.Seek(4, IO.SeekOrigin.Begin)
            ' The RIFF size counts everything after the 8-byte RIFF header, idx1 included.
            mbw.Write(CInt(mfst.Length - 8))
            mfst.Seek(mintHEADER_AREA + 4, IO.SeekOrigin.Begin)
            ' The 'movi' list size counts from the 'movi' fourcc to the end of the last chunk.
            mbw.Write(CInt(lngMoviEnd - (mintHEADER_AREA + 8)))
            mfst.Seek(0, IO.SeekOrigin.Begin)
            WriteHeaders()
            mbw.Close()
            ' With the fields cleared, a second Close returns at once.
            mfst = Nothing
            mbw = Nothing
        End Sub

        Private Sub WriteHeaders()
            Dim hdrl As New IO.MemoryStream()
            Dim bw As New IO.BinaryWriter(hdrl)
            Dim body As IO.BinaryWriter
            Dim intWidth As Integer = If(mVideo Is Nothing, 0, mVideo.Width)
            Dim intHeight As Integer = If(mVideo Is Nothing, 0, mVideo.Height)
            Dim intFrames As Integer = If(mVideo Is Nothing, 0, mVideo.FrameCount)
            ' Without video a rate of 25 keeps the divisions below from dividing by zero.
            Dim dblRate As Double = If(mVideo Is Nothing, 25, mVideo.FrameRate)

            body = NewBody()
            ' Microseconds per frame, for example 40000 at 25 fps.
            body.Write(CInt(1000000 / dblRate))
            body.Write(CInt(mintMaxChunk * dblRate))
            body.Write(0)
            body.Write(&H10)                 'AVIF_HASINDEX
            body.Write(intFrames)
            body.Write(0)
            body.Write(If(mVideo Is Nothing, 0, 1) + If(mbytAudioFormat Is Nothing, 0, 1))
            body.Write(mintMaxChunk)
            body.Write(intWidth)
            body.Write(intHeight)
            ' Four reserved 32-bit values complete the 56-byte main header.
            body.Write(New Byte(15) {})
            Chunk(bw, "avih", body)
            If mVideo IsNot Nothing Then
                ' Rate over scale gives the frame rate; scaling by 1000 keeps three decimals, so
                ' 29.97 fps becomes 29970 over 1000.
                StreamList(bw, "vids", If(mVideo.Compressed, "MJPG", "DIB "), 1000, CInt(dblRate * 1000), 0, intFrames, 0, _
                           CShort(intWidth), CShort(intHeight), mVideo.BitmapInfoHeader())
            End If
            If mbytAudioFormat IsNot Nothing Then
                Dim shoBlockAlign As Short = BitConverter.ToInt16(mbytAudioFormat, 12)
                ' For audio, scale is the block alignment and rate the bytes per second, so start
                ' and length count blocks: 400000 bytes at alignment 4 give a length of 100000.
                ' Math.Max keeps an alignment of 0 from dividing by zero; the handler is four zero
                ' characters.
                StreamList(bw, "auds", New String(ChrW(0), 4), shoBlockAlign, BitConverter.ToInt32(mbytAudioFormat, 8), _
                           mintAudioStart, mintAudioBytes \ Math.Max(1, CInt(shoBlockAlign)), shoBlockAlign, 0, 0, mbytAudioFormat)
            End If
            bw.Flush()

            ' The RIFF size was already written by Close and is skipped.
            WriteFourCC("RIFF") : mbw.Seek(4, IO.SeekOrigin.Current) : WriteFourCC("AVI ")
            ' The list size includes the 'hdrl' fourcc.
            WriteFourCC("LIST") : mbw.Write(CInt(hdrl.Length + 4)) : WriteFourCC("hdrl")
            mbw.Write(hdrl.ToArray())
            ' The rest of the header area is a JUNK chunk.
            WriteFourCC("JUNK")
            ' The JUNK size is what remains after its own size field up to offset 4096, so the
            ' header area ends exactly where the 'movi' list begins; its bytes stay the zeros
            ' written by the constructor.
            mbw.Write(CInt(mintHEADER_AREA - mfst.Position - 4))
        End Sub

        Private Sub StreamList(ByVal bw As IO.BinaryWriter, ByVal vstrType As String, ByVal vstrHandler As String, _
                               ByVal vintScale As Integer, ByVal vintRate As Integer, ByVal vintStart As Integer, _
                               ByVal vintLength As Integer, ByVal vintSampleSize As Integer, _
                               ByVal vshoWidth As Short, ByVal vshoHeight As Short, ByVal vbytFormat() As Byte)
            Dim bwList As IO.BinaryWriter = NewBody()
            Dim body As IO.BinaryWriter = NewBody()

            ' The strl list holds strh then strf.
            bwList.Write("strl".ToCharArray())
            body.Write(vstrType.ToCharArray())
            body.Write(vstrHandler.ToCharArray())
            body.Write(0)                   'flags
            ' Priority and language, two 16-bit fields, written as one zero Integer.
            body.Write(0)                   'priority, language
            body.Write(0)                   'initial frames
            body.Write(vintScale)
            body.Write(vintRate)
            body.Write(vintStart)
            body.Write(vintLength)
            body.Write(mintMaxChunk)
            body.Write(-1)                  'quality
            body.Write(vintSampleSize)
            ' The frame rectangle as four 16-bit values, left, top, right, bottom; all zero for
            ' audio.
            body.Write(CShort(0)) : body.Write(CShort(0)) : body.Write(vshoWidth) : body.Write(vshoHeight)
            Chunk(bwList, "strh", body)
            body = NewBody()
            body.Write(vbytFormat)
            Chunk(bwList, "strf", body)
            Chunk(bw, "LIST", bwList)
        End Sub

        Private Shared Function NewBody() As IO.BinaryWriter
            Return New IO.BinaryWriter(New IO.MemoryStream())
        End Function

        ''' <summary>
        ''' Writes a body as a chunk; the size field excludes the pad byte added for an odd length.
        ''' </summary>
        Private Shared Sub Chunk(ByVal bw As IO.BinaryWriter, ByVal vstrID As String, ByVal vBody As IO.BinaryWriter)
            Dim bytBody() As Byte
            vBody.Flush()
            bytBody = DirectCast(vBody.BaseStream, IO.MemoryStream).ToArray()
            bw.Write(vstrID.ToCharArray())
            bw.Write(bytBody.Length)
            bw.Write(bytBody)
            If (bytBody.Length And 1) = 1 Then bw.Write(CByte(0))
        End Sub

        Private Sub WriteFourCC(ByVal vstrID As String)
            ' Each id must have exactly four characters, or every later offset shifts.
            mbw.Write(Text.Encoding.ASCII.GetBytes(vstrID))
        End Sub

        Private Shared Function ReadFourCC(ByVal br As IO.BinaryReader) As String
            Return Text.Encoding.ASCII.GetString(br.ReadBytes(4))
        End Function

    End Class

End Namespace
