Namespace AviFile

    ''' <summary>
    ''' The video stream of a clsAviManager: each frame is a bitmap of the stream's size, stored as a
    ''' JPEG picture (compressed) or as bottom-up 24-bit rows (uncompressed).
    ''' </summary>
    Friend Class clsAviStreamVideo

        ''' <summary>
        ''' Declared Long so that the EncoderParameter constructor taking a 64-bit value is chosen
        ''' when FrameBytes sets the JPEG quality.
        ''' </summary>
        Private Const mintJPEG_QUALITY As Long = 85

        Private mManager As clsAviManager
        Private mblnCompressed As Boolean
        Private mdblFrameRate As Double
        Private mintWidth As Integer
        Private mintHeight As Integer
        ''' <summary>
        ''' Never set in the constructor, so it starts at 0; AddFrame raises it by one for each
        ''' chunk written.
        ''' </summary>
        Private mintFrameCount As Integer

        Friend Sub New(ByVal vManager As clsAviManager, ByVal vblnCompressed As Boolean, ByVal vdblFrameRate As Double, _
                       ByVal vintWidth As Integer, ByVal vintHeight As Integer)
            mManager = vManager
            mblnCompressed = vblnCompressed
            mdblFrameRate = vdblFrameRate
            mintWidth = vintWidth
            mintHeight = vintHeight
        End Sub

        Friend ReadOnly Property Compressed() As Boolean
            Get
                Return mblnCompressed
            End Get
        End Property

        Friend ReadOnly Property FrameRate() As Double
            Get
                Return mdblFrameRate
            End Get
        End Property

        Friend ReadOnly Property Width() As Integer
            Get
                Return mintWidth
            End Get
        End Property

        Friend ReadOnly Property Height() As Integer
            Get
                Return mintHeight
            End Get
        End Property

        Friend ReadOnly Property FrameCount() As Integer
            Get
                Return mintFrameCount
            End Get
        End Property

        ''' <summary>
        ''' Appends vbmpFrame vintNFrame times (a picture shown for vintNFrame / FrameRate seconds).
        ''' A bitmap of another size is scaled to the stream's size.
        ''' </summary>
        Friend Sub AddFrame(ByVal vbmpFrame As Bitmap, Optional ByVal vintNFrame As Integer = 1)
            Dim bytFrame() As Byte

            ' A bitmap of another size is stretched into a temporary copy, which Using disposes;
            ' the caller's bitmap is never changed.
            If vbmpFrame.Width <> mintWidth Or vbmpFrame.Height <> mintHeight Then
                Using bmp As New Bitmap(vbmpFrame, mintWidth, mintHeight)
                    bytFrame = FrameBytes(bmp)
                End Using
            Else
                bytFrame = FrameBytes(vbmpFrame)
            End If
            ' The frame is encoded once and the same bytes are written on every pass; a count of 0
            ' or less writes nothing.
            For intI As Integer = 1 To vintNFrame
                ' Chunk ids follow the AVI convention for stream 00: "dc" for compressed data and
                ' "db" for an uncompressed DIB.
                mManager.WriteChunk(If(mblnCompressed, "00dc", "00db"), bytFrame, True)
                mintFrameCount += 1
            Next intI
        End Sub

        Private Function FrameBytes(ByVal vbmp As Bitmap) As Byte()
            If mblnCompressed Then
                Using ms As New IO.MemoryStream()
                    ' Picks the JPEG encoder from the GDI+ encoder list by its format GUID.
                    Dim codec As Imaging.ImageCodecInfo = Array.Find(Imaging.ImageCodecInfo.GetImageEncoders(), _
                        Function(c) c.FormatID = Imaging.ImageFormat.Jpeg.Guid)
                    Dim prms As New Imaging.EncoderParameters(1)
                    prms.Param(0) = New Imaging.EncoderParameter(Imaging.Encoder.Quality, mintJPEG_QUALITY)
                    vbmp.Save(ms, codec, prms)
                    Return ms.ToArray()
                End Using
            Else
                Return DibBytes(vbmp)
            End If
        End Function

        ''' <summary>
        ''' Rows from bottom to top, pixels as blue, green, red, each row padded to 4 bytes.
        ''' </summary>
        Private Function DibBytes(ByVal vbmp As Bitmap) As Byte()
            ' Rounds each row up to a multiple of 4 bytes; for example, width 5 gives 15 + 3 = 18,
            ' And Not 3 = 16.
            Dim intStride As Integer = (mintWidth * 3 + 3) And Not 3
            Dim bytDib(intStride * mintHeight - 1) As Byte
            ' Only the first mintWidth * 3 bytes of bytRow are ever filled, so its padding bytes
            ' stay zero in every copied row.
            Dim bytRow(intStride - 1) As Byte
            Dim rect As New Rectangle(0, 0, mintWidth, mintHeight)
            ' Locking as Format24bppRgb gives blue, green, red byte order; the rectangle relies on
            ' AddFrame having sized the bitmap to the stream.
            Dim data As Imaging.BitmapData = vbmp.LockBits(rect, Imaging.ImageLockMode.ReadOnly, Imaging.PixelFormat.Format24bppRgb)

            Try
                For intY As Integer = 0 To mintHeight - 1
                    ' Source rows are addressed with the bitmap's own data.Stride, which can
                    ' differ from the padded intStride of the output.
                    Runtime.InteropServices.Marshal.Copy(IntPtr.Add(data.Scan0, intY * data.Stride), bytRow, 0, mintWidth * 3)
                    ' Flips the image vertically; with height 3, source row 0 lands at offset 2 *
                    ' intStride.
                    Array.Copy(bytRow, 0, bytDib, (mintHeight - 1 - intY) * intStride, intStride)
                Next intY
            Finally
                ' Runs even when a copy throws, so the bitmap is never left locked.
                vbmp.UnlockBits(data)
            End Try
            Return bytDib
        End Function

        ''' <summary>
        ''' BITMAPINFOHEADER of the stream format.
        ''' </summary>
        Friend Function BitmapInfoHeader() As Byte()
            Using ms As New IO.MemoryStream()
                Using bw As New IO.BinaryWriter(ms)
                    ' Each Integer write is 4 bytes, so the fields total 4+4+4+2+2+4+4+4*4 = 40,
                    ' matching this size field.
                    bw.Write(40)
                    bw.Write(mintWidth)
                    ' A positive height marks the rows as bottom-up, matching DibBytes.
                    bw.Write(mintHeight)
                    bw.Write(CShort(1))
                    bw.Write(CShort(24))
                    ' The four ASCII bytes are read as a little-endian Int32, so writing it back
                    ' reproduces the characters in order; 0 means uncompressed RGB.
                    bw.Write(If(mblnCompressed, BitConverter.ToInt32(Text.Encoding.ASCII.GetBytes("MJPG"), 0), 0))
                    ' Uncompressed size uses the same padded stride as DibBytes; 5 x 2 gives 16 *
                    ' 2 = 32.
                    bw.Write(If(mblnCompressed, mintWidth * mintHeight * 3, ((mintWidth * 3 + 3) And Not 3) * mintHeight))
                    bw.Write(0) : bw.Write(0) : bw.Write(0) : bw.Write(0)
                    ' Flushes the writer so that ToArray sees every byte before the streams are
                    ' disposed.
                    bw.Flush()
                    Return ms.ToArray()
                End Using
            End Using
        End Function

    End Class

End Namespace
