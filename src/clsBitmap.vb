' Holds a bitmap as a flat array of Color values, with row 0 at the top, together with the BMP
' header fields, and converts between that array and the uncompressed BMP byte layout. Pixels come
' either from the blank-canvas constructor or from FromBinaryReader; the Image constructor feeds
' FromBinaryReader by first saving the image as BMP into a memory stream. A successful load leaves
' the header describing a 24-bit layout with a 54-byte pixel offset. Every export path (file,
' ImageList, Image, Bitmap) goes through Save(BinaryWriter), which writes rows in the same
' bottom-up order that FromBinaryReader reads them. Transform recolors pixels in HSB space through
' RGB2HSB and HSB2RGB.
Imports System.Drawing.Imaging
Imports System.IO

Friend Class clsBitmap
    'class to load, save and navigate bitmap images
    'most attributes correspond to BitmapInfoHeader, not all are considered. all data are stored as is, except colors which are passed as
    'Color and internally saved and retrieved as BGRA
    Friend Shared mcolDEFAULT_TRANSPARENT As Color = Color.FromArgb(1, 2, 3)
    ''' <summary>
    ''' Pixel depth that the header is forced to after any successful load; at 24 bits Save writes
    ''' three bytes per pixel and no alpha.
    ''' </summary>
    Const mshoBITS_PER_PIXEL_SAVE As Integer = 24
    Dim mshoType As Short 'beginning of bitmap file
    Dim mintFileSize As Integer, mshoReserved1 As Short, mshoReserved2 As Short, mintDataOffset As Integer
    Dim mintInfoHeaderSize As Integer, mintImageWidth_px As Integer, mintImageHeight_px As Integer, mshoPlanes As Short
    Dim mshoBitsPerPixel As Short, mintCompression As Integer, mintImageDataSize_by As Integer
    Dim mintPixelsPerMeterX As Integer, mintPixelsPerMeterY As Integer, mintColorsUsed As Integer, mintColorsImportant As Integer
    ''' <summary>
    ''' mcolPixel is row-major with index x + width * y and y = 0 as the top row; mbytEnd keeps any
    ''' bytes found after the pixel data so Save can append them again.
    ''' </summary>
    Dim mcolPixel() As Color, mintNPixel As Integer, mbytEnd() As Byte
    Dim mblnLoadSuccess As Boolean
    ''' <summary>
    ''' These are set only by the blank-canvas constructor; after a load through FromBinaryReader
    ''' they keep their defaults, so ToBitmap makes nothing transparent.
    ''' </summary>
    Dim mcolTransparent As Color, mblnUseTransparentColor As Boolean
    'create new bitmap
    Friend Sub New(ByVal vintWidth_px As Integer, ByVal vintHeight_px As Integer, ByVal vcolBackColor As Color,
            ByVal vblnUseAsTransparentColor As Boolean)
        ' For a 0 x 0 canvas the pixel count is 0 and ReDim with an upper bound of -1 gives an
        ' empty array.
        mintNPixel = vintWidth_px * vintHeight_px
        ReDim mcolPixel(mintNPixel - 1)
        'set bitmap header
        mshoType = 19778
        mshoReserved1 = 0
        mshoReserved2 = 0
        ' The offset is the 14-byte file header plus the 40-byte info header, which is exactly
        ' what Save writes before the first pixel.
        mintDataOffset = 54
        mintInfoHeaderSize = 40
        mintImageWidth_px = vintWidth_px
        mintImageHeight_px = vintHeight_px
        mshoPlanes = 1
        mshoBitsPerPixel = mshoBITS_PER_PIXEL_SAVE
        mintCompression = 0
        mintPixelsPerMeterX = 0
        mintPixelsPerMeterY = 0
        mintColorsUsed = 0
        mintColorsImportant = 0
        'calculated values
        mintImageDataSize_by = ImageDataSize(mshoBitsPerPixel, vintWidth_px, vintHeight_px)
        mintFileSize = mintDataOffset + mintImageDataSize_by
        mbytEnd = Nothing
        'set pixel colors
        For intIndex As Integer = 0 To mintNPixel - 1
            mcolPixel(intIndex) = vcolBackColor
        Next

        ' The background color is also remembered as the color ToBitmap makes transparent when the
        ' flag is set.
        mcolTransparent = vcolBackColor
        mblnUseTransparentColor = vblnUseAsTransparentColor
        mblnLoadSuccess = True
    End Sub
    'load file from an image
    Friend Sub New(ByVal vimg As Image, ByVal vcolTransparentRead As Color, ByVal vcolTransparentWrite As Color)
        Dim mstream As MemoryStream = Nothing
        Dim mbrd As BinaryReader = Nothing

        Try
            'memory stream to hold the image
            mstream = New MemoryStream()

            'save image to stream, then load it back
            vimg.Save(mstream, ImageFormat.Bmp)

            'load file image into class
            mbrd = New BinaryReader(mstream, gencBINARY_READER)

            'read pixels from reader
            Me.FromBinaryReader(mbrd, vcolTransparentRead, vcolTransparentWrite)
        Catch ex As Exception
            ' Any exception while saving or reading the image leaves LoadSuccess False;
            ' FromBinaryReader rewinds the stream itself, so no Position reset is needed after
            ' vimg.Save.
            mblnLoadSuccess = False
        Finally
            SecureClose(mbrd, mstream)
        End Try
    End Sub
    'load file from binaryreader
    Friend Sub New(ByVal vbrd As BinaryReader, ByVal vcolTransparentRead As Color, ByVal vcolTransparentWrite As Color)
        ' The reader is not closed here, so the caller keeps ownership of it and of its stream.
        Me.FromBinaryReader(vbrd, vcolTransparentRead, vcolTransparentWrite)
    End Sub
    Friend Sub Dispose()
        ' Replaces the pixel array with a one-element array to release its memory; width, height
        ' and the pixel count are left unchanged.
        ReDim mcolPixel(0)
    End Sub
    Friend Sub FromBinaryReader(ByVal vbrd As BinaryReader, ByVal vcolTransparentRead As Color, ByVal vcolTransparentWrite As Color)
        'load file using a BinaryReader. file can be saved into BinaryReader using an instantiated default clsBitmap (see ToImage() function)
        Dim intOffset As Integer, intX As Integer, intY As Integer, intIndex As Integer, intExtraBytes As Integer
        Dim shoTemp As Short
        Dim bytA As Byte, bytR As Byte, bytG As Byte, bytB As Byte,
            ex As Exception, bytDummy() As Byte

        ' Cleared first so that each early Exit Sub below (wrong signature, nonzero reserved
        ' fields, unsupported depth, compression) leaves LoadSuccess False.
        mblnLoadSuccess = False
        Try
            ' Reading always starts from byte 0 of the stream, whatever position the caller left
            ' it at.
            vbrd.BaseStream.Position = 0
            mshoType = vbrd.ReadInt16()

            'read bitmap file, or exit with error if not in BMP format
            If mshoType <> 19778 Then Exit Sub          '19778=BM
            mintFileSize = vbrd.ReadInt32()
            mshoReserved1 = vbrd.ReadInt16()
            mshoReserved2 = vbrd.ReadInt16()
            ' The data offset is used to find the pixels. Save writes a 40-byte info header with the
            ' pixels straight after it, so both values are reset once the header has been read.
            mintDataOffset = vbrd.ReadInt32()
            ' The reserved fields are checked only after the data offset is read, keeping the
            ' reads in file order.
            If (mshoReserved1 <> 0) Or (mshoReserved2 <> 0) Then Exit Sub
            mintInfoHeaderSize = vbrd.ReadInt32()
            mintImageWidth_px = vbrd.ReadInt32()
            mintImageHeight_px = vbrd.ReadInt32()
            mshoPlanes = vbrd.ReadInt16()
            mshoBitsPerPixel = vbrd.ReadInt16()
            Select Case mshoBitsPerPixel
                Case 16, 24, 32
                    'ok
                Case Else
                    'exit with error
                    Exit Sub
            End Select
            mintCompression = vbrd.ReadInt32()
            'program can only read uncompressed files
            If mintCompression <> 0 Then Exit Sub
            mintImageDataSize_by = vbrd.ReadInt32()
            mintPixelsPerMeterX = vbrd.ReadInt32()
            mintPixelsPerMeterY = vbrd.ReadInt32()
            mintColorsUsed = vbrd.ReadInt32()
            mintColorsImportant = vbrd.ReadInt32()
            ' Seeks to the stored offset before it is overwritten, so any gap between the header
            ' and the pixels is skipped.
            vbrd.BaseStream.Position = mintDataOffset
            mintInfoHeaderSize = 40
            mintDataOffset = 54

            'load pixels
            mintNPixel = mintImageWidth_px * mintImageHeight_px
            ReDim mcolPixel(mintNPixel - 1)
            'check if there are any redundant bytes at the beginning or end of each line
            intExtraBytes = ExtraBytesAtEndOfRow(mshoBitsPerPixel, mintImageWidth_px)
            'for every row
            For intY = mintImageHeight_px - 1 To 0 Step -1
                'for every column
                intOffset = mintImageWidth_px * intY
                For intX = 0 To mintImageWidth_px - 1
                    Select Case mshoBitsPerPixel
                        Case 16
                            '16 bit: R 5, G 5, B 5, A -
                            shoTemp = vbrd.ReadInt16()
                            ' Each channel has 5 bits, with blue in the lowest bits; each channel
                            ' is moved into bits 3 to 7 of a byte. Example: 32767 gives B = 31 * 8
                            ' = 248, G = (8191 And 248) = 248, R = (255 And 248) = 248.
                            bytB = (shoTemp And 31) * 8
                            bytG = (shoTemp \ 4 And 248) 'the highest 5 bits (>=248)
                            bytR = (shoTemp \ 128 And 248) 'the highest 5 bits (>=248)
                            bytA = 255
                        Case 24
                            '24 bit: R 8, G 8, B 8, A -
                            bytB = vbrd.ReadByte()
                            bytG = vbrd.ReadByte()
                            bytR = vbrd.ReadByte()
                            bytA = 255
                        Case 32
                            '32 bit: R 8, G 8, B 8, A 8
                            bytB = vbrd.ReadByte()
                            bytG = vbrd.ReadByte()
                            bytR = vbrd.ReadByte()
                            bytA = vbrd.ReadByte()
                        Case Else
                            UnexpectedCase("")
                    End Select
                    ' Only R, G and B are compared, so a pixel matching the read color is replaced
                    ' by the write color whatever its alpha.
                    If (bytR = vcolTransparentRead.R) And (bytG = vcolTransparentRead.G) And (bytB = vcolTransparentRead.B) Then
                        mcolPixel(intOffset) = vcolTransparentWrite
                    Else
                        mcolPixel(intOffset) = Color.FromArgb(bytA, bytR, bytG, bytB)
                    End If
                    intOffset += 1
                Next intX
                'read extra bytes at end of row
                If intExtraBytes > 0 Then bytDummy = vbrd.ReadBytes(intExtraBytes)
            Next intY
            'load any extra bytes at the end of file
            If vbrd.BaseStream.Length > vbrd.BaseStream.Position Then
                ' Trailing bytes after the last row are kept so Save can write them back after the
                ' pixels.
                mbytEnd = vbrd.ReadBytes(CInt(vbrd.BaseStream.Length - vbrd.BaseStream.Position))
            Else
                mbytEnd = Nothing
            End If
            ' The size is rebuilt from the fixed 54-byte offset rather than taken from the file
            ' header, so it matches what Save will write.
            mintFileSize = mintDataOffset + ImageDataSize(mshoBitsPerPixel, mintImageWidth_px, mintImageHeight_px)
            If Not (mbytEnd Is Nothing) Then mintFileSize += mbytEnd.Length
            'everything worked
            mblnLoadSuccess = True

            'update object headers, in case they have changed
            If mshoBitsPerPixel <> mshoBITS_PER_PIXEL_SAVE Then
                mshoBitsPerPixel = mshoBITS_PER_PIXEL_SAVE
                mintImageDataSize_by = ImageDataSize(mshoBitsPerPixel, mintImageWidth_px, mintImageHeight_px)
                mintFileSize = mintDataOffset + mintImageDataSize_by
                mbytEnd = Nothing
            End If
        Catch ex
            mblnLoadSuccess = False
        End Try
    End Sub
    Private Shared Function ExtraBytesAtEndOfRow(ByVal vshoBitsPerPixel As Short, ByVal vintImageWidth_px As Integer) As Integer
        Dim intRowSize_by As Integer

        'return number of extra bytes added at end of each image row
        'calculated in order to reach a group of 4 bytes
        intRowSize_by = (vshoBitsPerPixel \ 8) * vintImageWidth_px
        ' Rounds the row length up to a multiple of 4. Example: 24 bits and width 5 give a 15-byte
        ' row, 15 Mod 4 = 3, so (4 - 3) Mod 4 = 1 extra byte; width 4 gives 12 bytes and (4 - 0)
        ' Mod 4 = 0.
        Return (4 - intRowSize_by Mod 4) Mod 4
    End Function
    Private Shared Function ImageDataSize(ByVal vshoBitsPerPixel As Short, ByVal vintImageWidth_px As Integer, ByVal vintImageHeight_px As Integer) As Integer
        ' Total pixel bytes plus one row's padding per row. Example: 24 bits at 5 x 3 gives 3 * 15
        ' + 3 * 1 = 48.
        Return (vshoBitsPerPixel \ 8) * (vintImageWidth_px * vintImageHeight_px) + vintImageHeight_px * ExtraBytesAtEndOfRow(vshoBitsPerPixel, vintImageWidth_px)
    End Function
    Friend Function Save(ByVal vstrPathFile As String) As Integer
        'returns -1 if an error occurs, 0 otherwise
        Dim mbwr As BinaryWriter = Nothing
        Dim mfst As FileStream = Nothing

        Try
            'make sure path exists
            CreateDirTree(vstrPathFile, True)

            'open file
            mfst = New FileStream(vstrPathFile, FileMode.Create, FileAccess.Write, FileShare.None)
            mbwr = New BinaryWriter(mfst)

            'save
            Save = Save(mbwr)
        Catch ex As Exception
            ' Any exception while creating the directory, opening the file or writing gives -1;
            ' the Finally block passes both writer and stream to SecureClose on either path.
            Save = -1
        Finally
            SecureClose(mbwr, mfst)
        End Try
    End Function
    Friend Function Save(ByVal bwr As BinaryWriter) As Integer
        ' Starts at -1 and becomes 0 only after all rows are written; an exception while writing
        ' the trailing bytes still resets it to -1.
        Save = -1
        Dim bytExtra() As Byte, intExtraBytes As Integer
        Dim intX As Integer, intY As Integer, k As Integer, intOffset As Integer
        Dim colPixel As Color, ex As Exception

        Try
            'save bitmap header
            bwr.Write(mshoType)

            'save image header
            bwr.Write(mintFileSize)
            bwr.Write(mshoReserved1)
            bwr.Write(mshoReserved2)
            bwr.Write(mintDataOffset)
            bwr.Write(mintInfoHeaderSize)
            bwr.Write(mintImageWidth_px)
            bwr.Write(mintImageHeight_px)
            bwr.Write(mshoPlanes)
            bwr.Write(mshoBitsPerPixel)
            bwr.Write(mintCompression)
            bwr.Write(mintImageDataSize_by)
            bwr.Write(mintPixelsPerMeterX)
            bwr.Write(mintPixelsPerMeterY)
            bwr.Write(mintColorsUsed)
            bwr.Write(mintColorsImportant)

            'save pixel colors
            'check if there are any redundant bytes at the beginning or end of each line
            bytExtra = Nothing
            intExtraBytes = ExtraBytesAtEndOfRow(mshoBitsPerPixel, mintImageWidth_px)
            ' A new byte array is zero-filled, so the padding written at each row end is all
            ' zeros.
            If intExtraBytes > 0 Then ReDim bytExtra(intExtraBytes - 1)

            'for every row
            For intY = mintImageHeight_px - 1 To 0 Step -1
                'for every column
                intOffset = mintImageWidth_px * intY
                For intX = 0 To mintImageWidth_px - 1
                    colPixel = mcolPixel(intOffset)
                    bwr.Write(colPixel.B)
                    bwr.Write(colPixel.G)
                    bwr.Write(colPixel.R)
                    ' Alpha is written only for 32-bit depth; at 24 bits each pixel is B, G, R.
                    If mshoBitsPerPixel = 32 Then
                        bwr.Write(colPixel.A)
                    End If
                    intOffset += 1
                Next
                'save extra bytes at end of row
                If intExtraBytes > 0 Then bwr.Write(bytExtra)
            Next
            Save = 0

            'save bitmap extra bytes at end of file
            If Not (mbytEnd Is Nothing) Then bwr.Write(mbytEnd)
        Catch ex
            Save = -1
        End Try
    End Function
    Friend Sub Transform(ByVal vColors As clsColors)
        ' Two-element arrays: index 0 maps the blue frame color and index 1 maps the yellow one.
        Dim colNoChange As Color, colSource(1) As Color, colDest(1) As Color

        'change frame symbol colors in symbols icons, to new user selected colors
        colNoChange = clsColors.mcolIML_GEN_TRANSPARENT
        colSource(0) = clsColors.mcolFRAME_SYMBOL_BLUE
        colDest(0) = vColors(clsColors.menuType.FrameSymbolBlue)
        colSource(1) = clsColors.mcolFRAME_SYMBOL_YELLOW
        colDest(1) = vColors(clsColors.menuType.FrameSymbolYellow)

        Call Transform(colNoChange, colSource, colDest)
    End Sub
    Friend Sub Transform(ByVal vcolNoChange As Color, ByVal vcolSource() As Color, ByVal vcolDest() As Color)
        Dim intIndex As Integer, intX As Integer, intMinIndex As Integer, colSource As Color, colDest As Color
        Dim sngHueSource(), sngSatSource(), sngBriSource(), sngHueDest(), sngSatDest(), sngBriDest() As Single
        Dim sngBri As Single, sngHue As Single, sngSat As Single, sngMin As Single
        Dim intR As Integer, intG As Integer, intB As Integer, colPixel As Color, sngHue0 As Single, sngSat0 As Single, sngBri0 As Single, sngDist As Single

        'change frame symbol colors in symbols icons, to new user selected colors
        If (vcolSource Is Nothing) Or (vcolDest Is Nothing) Then Exit Sub
        If vcolSource.Length <> vcolDest.Length Then
            UnexpectedCase("")
            Exit Sub
        End If
        If vcolSource.Length = 0 Then Exit Sub
        ReDim sngHueSource(vcolSource.Length - 1), sngSatSource(vcolSource.Length - 1), sngBriSource(vcolSource.Length - 1)
        ReDim sngHueDest(vcolDest.Length - 1), sngSatDest(vcolDest.Length - 1), sngBriDest(vcolDest.Length - 1)
        ' The HSB values of each source and destination color are computed once here rather than
        ' again for every pixel.
        For intIndex = 0 To vcolSource.Length - 1
            colSource = vcolSource(intIndex)
            colDest = vcolDest(intIndex)
            RGB2HSB(colSource.R, colSource.G, colSource.B, sngHueSource(intIndex), sngSatSource(intIndex), sngBriSource(intIndex))
            RGB2HSB(colDest.R, colDest.G, colDest.B, sngHueDest(intIndex), sngSatDest(intIndex), sngBriDest(intIndex))
        Next
        For intX = 0 To mintNPixel - 1
            colPixel = mcolPixel(intX)
            ' Pixels equal in RGB to the no-change color are skipped; alpha is not compared.
            If (colPixel.R <> vcolNoChange.R) OrElse (colPixel.G <> vcolNoChange.G) OrElse (colPixel.B <> vcolNoChange.B) Then
                RGB2HSB(colPixel.R, colPixel.G, colPixel.B, sngHue, sngSat, sngBri)
                'find closest in original list
                intMinIndex = 0
                sngMin = Single.MaxValue
                For intIndex = 0 To vcolSource.Length - 1
                    sngDist = sngBri - sngBriSource(intIndex)
                    sngDist *= sngDist
                    sngHue0 = sngHue - sngHueSource(intIndex)
                    sngSat0 = sngSat - sngSatSource(intIndex)
                    sngDist += sngHue0 * sngHue0 + sngSat0 * sngSat0
                    If sngDist < sngMin Then
                        intMinIndex = intIndex
                        sngMin = sngDist
                    End If
                Next
                'compute new color (hue wraps around)
                sngHue0 = sngHue + sngHueDest(intMinIndex) - sngHueSource(intMinIndex)
                sngHue0 -= Int(sngHue0)
                sngSat0 = MinMaxSng(sngSat + sngSatDest(intMinIndex) - sngSatSource(intMinIndex), 0, 1)
                sngBri0 = MinMaxSng(sngBri + sngBriDest(intMinIndex) - sngBriSource(intMinIndex), 0, 1)
                HSB2RGB(sngHue0, sngSat0, sngBri0, intR, intG, intB)
                ' Color.FromArgb with three arguments gives an opaque color, so any alpha the
                ' pixel had is replaced.
                mcolPixel(intX) = Color.FromArgb(intR, intG, intB)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Returns hue in [0, 1) and saturation and brightness in [0, 1]. Example: (255, 128, 0) gives
    ''' brightness 1 and saturation 1; red is the maximum, so hue = (1 - 127 / 255) / 6 = 0.0837.
    ''' For (255, 0, 128) the raw value is negative, and adding 1 gives 0.9163.
    ''' </summary>
    Friend Shared Sub RGB2HSB(ByVal vintRed As Integer, ByVal vintGreen As Integer, ByVal vintBlue As Integer,
            ByRef rsngHue As Single, ByRef rsngSaturation As Single, ByRef rsngBrightness As Single)
        Dim sngR As Single, sngG As Single, sngB As Single, intMax As Integer, intMin As Integer
        'h from 0 to 1, s and b from 0 to 1

        '(check: http://www.easyrgb.com/math.php?MATH=M20#text20)
        intMax = MaxInt(MaxInt(vintRed, vintGreen), vintBlue)
        intMin = MinInt(MinInt(vintRed, vintGreen), vintBlue)
        rsngBrightness = intMax / 255
        ' Black: saturation and hue are set to 0, which also avoids dividing by intMax.
        If intMax = 0 Then
            'nero
            rsngSaturation = 0
            rsngHue = 0
        Else
            'v=intmax
            'this is only for v > 0
            rsngSaturation = (intMax - intMin) / intMax
            ' Gray: max equals min, so the hue formulas below would divide by zero.
            If rsngSaturation = 0 Then
                'grigio
                rsngHue = 0
            Else
                sngR = (intMax - vintRed) / (intMax - intMin)
                sngG = (intMax - vintGreen) / (intMax - intMin)
                sngB = (intMax - vintBlue) / (intMax - intMin)
                ' Cases are tested in order, so when red ties with green or blue as the maximum,
                ' red's formula is used.
                Select Case intMax
                    Case vintRed
                        rsngHue = sngB - sngG
                    Case vintGreen
                        rsngHue = 2 + sngR - sngB
                    Case Else 'blue
                        rsngHue = 4 + sngG - sngR
                End Select
                rsngHue = rsngHue / 6
                If rsngHue < 0 Then rsngHue += 1
            End If
        End If
    End Sub
    ''' <summary>
    ''' Expects hue in [0, 1); Int(hue * 6) selects one of six sectors, and a hue of exactly 1 falls
    ''' to Case Else. Example: hue 0.0837, saturation 1, brightness 1 is sector 0, giving R = 1, B =
    ''' 0, G = 0.502, which CInt turns into (255, 128, 0).
    ''' </summary>
    Friend Shared Sub HSB2RGB(ByVal vsngHue As Single, ByVal vsngSaturation As Single, ByVal vsngBrightness As Single,
            ByRef rintRed As Integer, ByRef rintGreen As Integer, ByRef rintBlue As Integer)
        Dim sngR As Single, sngG As Single, sngB As Single

        'http://it.wikipedia.org/wiki/HSV_(spazio_colore)
        If vsngBrightness = 0 Then
            sngR = 0
            sngG = 0
            sngB = 0
        Else
            If vsngSaturation = 0 Then
                sngR = vsngBrightness
                sngG = vsngBrightness
                sngB = vsngBrightness
            Else
                Select Case CInt(Int(vsngHue * 6))
                    Case 0
                        sngR = vsngBrightness
                        sngB = vsngBrightness * (1 - vsngSaturation)
                        sngG = sngB + (vsngBrightness - sngB) * (vsngHue * 6)
                    Case 1
                        sngG = vsngBrightness
                        sngB = vsngBrightness * (1 - vsngSaturation)
                        sngR = sngG - (vsngBrightness - sngB) * (vsngHue * 6 - 1)
                    Case 2
                        sngG = vsngBrightness
                        sngR = vsngBrightness * (1 - vsngSaturation)
                        sngB = sngR + (vsngBrightness - sngR) * (vsngHue * 6 - 2)
                    Case 3
                        sngB = vsngBrightness
                        sngR = vsngBrightness * (1 - vsngSaturation)
                        sngG = sngB - (vsngBrightness - sngR) * (vsngHue * 6 - 3)
                    Case 4
                        sngB = vsngBrightness
                        sngG = vsngBrightness * (1 - vsngSaturation)
                        sngR = sngG + (vsngBrightness - sngG) * (vsngHue * 6 - 4)
                    Case 5
                        sngR = vsngBrightness
                        sngG = vsngBrightness * (1 - vsngSaturation)
                        sngB = sngR - (vsngBrightness - sngG) * (vsngHue * 6 - 5)
                    Case Else
                        UnexpectedCase("")
                End Select
            End If
        End If

        'return value
        rintRed = CInt(sngR * 255)
        rintGreen = CInt(sngG * 255)
        rintBlue = CInt(sngB * 255)
    End Sub
    ''' <summary>
    ''' Serializes to a memory stream through Save(BinaryWriter), rewinds it, and replaces the
    ''' ImageList entry at vintIndex; any exception is caught with no result returned to the caller.
    ''' </summary>
    Friend Sub Save(ByVal viml As ImageList, ByVal vintIndex As Integer)
        'save bitmap to imagelist
        Dim mbwr As BinaryWriter = Nothing
        Dim mstream As MemoryStream = Nothing

        Try
            'create memorystream
            mstream = New MemoryStream
            mbwr = New BinaryWriter(mstream)

            'save file image
            Me.Save(mbwr)

            'assign image
            mstream.Position = 0
            viml.Images(vintIndex) = Image.FromStream(mstream)
        Catch ex As Exception
        Finally
            SecureClose(mbwr, mstream)
        End Try
    End Sub
    Friend Function ToImage() As Image
        'return current image
        Dim mstream As MemoryStream = Nothing
        Dim mbwr As BinaryWriter = Nothing
        Dim imgCur As Image

        Try
            'create memorystream
            mstream = New MemoryStream
            mbwr = New BinaryWriter(mstream)

            'save image
            Me.Save(mbwr)

            'assign image
            mstream.Position = 0
            ' Position must be reset to 0 because Save leaves the stream at its end.
            imgCur = Image.FromStream(mstream)
            Return imgCur
        Catch ex As Exception
            Return Nothing
        Finally
            SecureClose(mbwr, mstream)
        End Try
    End Function
    Friend Function ToBitmap() As Bitmap
        'return current image as bitmap
        Dim mstream As MemoryStream = Nothing
        Dim mbwr As BinaryWriter = Nothing
        Dim imgCur As Image, bmpCur As Bitmap

        Try
            'create memorystream
            mstream = New MemoryStream
            mbwr = New BinaryWriter(mstream)

            'save image
            Me.Save(mbwr)

            'assign image
            mstream.Position = 0
            imgCur = Image.FromStream(mstream)
            ' The decoded image is copied into a new Bitmap and the intermediate image is
            ' disposed, so the caller owns only the copy.
            bmpCur = New Bitmap(imgCur)
            imgCur.Dispose()
            ' Every pixel equal to the stored transparent color becomes transparent in the
            ' returned bitmap.
            If mblnUseTransparentColor Then
                bmpCur.MakeTransparent(mcolTransparent)
            End If
            Return bmpCur
        Catch ex As Exception
            Return Nothing
        Finally
            SecureClose(mbwr, mstream)
        End Try
    End Function
    Friend Sub SetPixel(ByVal vintX As Integer, ByVal vintY As Integer, ByVal vcolColor As Color)
        'out of range, skip
        If (vintX < 0) Or (vintX >= mintImageWidth_px) Or (vintY < 0) Or (vintY >= mintImageHeight_px) Then Exit Sub
        mcolPixel(vintX + mintImageWidth_px * vintY) = vcolColor
    End Sub
    Friend Function GetPixel(ByVal vintX As Integer, ByVal vintY As Integer) As Color
        'out of range, skip
        If (vintX < 0) Or (vintX >= mintImageWidth_px) Or (vintY < 0) Or (vintY >= mintImageHeight_px) Then Return Color.Black
        Return mcolPixel(vintX + mintImageWidth_px * vintY)
    End Function
    Friend ReadOnly Property Width As Integer
        Get
            Return mintImageWidth_px
        End Get
    End Property
    Friend ReadOnly Property Height As Integer
        Get
            Return mintImageHeight_px
        End Get
    End Property
    Friend ReadOnly Property LoadSuccess As Boolean
        Get
            Return mblnLoadSuccess
        End Get
    End Property
End Class
