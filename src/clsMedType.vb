' Describes one view of a media type: a kind of media (audio, picture, video, text, or one of two
' pronunciation views) together with the file suffixes it accepts. The constructor turns a suffix
' list into three forms. The first is a 1-based array. The second is a "*.x;*.y" file-dialog
' pattern. The third is an upper-case, asterisk-delimited string that ContainsSuffix searches.
' Name, MedType, FileType and Message all branch on the stored view and build localized texts
' through Ty and Tx, filling "~1" from SuffixList. Two shared helpers classify a file name as MPEG
' audio/video and choose JPEG or PNG for saving an image.
Option Explicit On

Friend Class clsMedType
#Region "Suffix je MT"
    Friend Const mstrSUFFIX_AUDIO_WAV As String = ".wav"
    Friend Const mstrSUFFIX_AUDIO_MID As String = ".mid"
    Friend Const mstrSUFFIX_AUDIO_MP3 As String = ".mp3"

    Friend Const mstrSUFFIX_PIC_BMP As String = ".bmp"
    Friend Const mstrSUFFIX_PIC_JPG As String = ".jpg"
    Friend Const mstrSUFFIX_PIC_GIF As String = ".gif"
    Friend Const mstrSUFFIX_PIC_PNG As String = ".png"
    Friend Const mstrSUFFIX_PIC_WMF As String = ".wmf"
    Friend Const mstrSUFFIX_PIC_EMF As String = ".emf"
    Friend Const mstrSUFFIX_PIC_ICO As String = ".ico"

    Friend Const mstrSUFFIX_VIDEO_AVI As String = ".avi"
    Friend Const mstrSUFFIX_VIDEO_MPG As String = ".mpg"
    Friend Const mstrSUFFIX_VIDEO_MPEG As String = ".mpeg"

    Friend Const mstrSUFFIX_TEXT_TXT As String = ".txt"
    Friend Const mstrSUFFIX_TEXT_RTF As String = ".rtf"

    ''' <summary>
    ''' Both pronunciation views share the same ".pho" suffix, so a suffix alone cannot tell PhoHAPI
    ''' from PhoIPA.
    ''' </summary>
    Friend Const mstrSUFFIX_PHONHAPI_PHO As String = ".pho"
    Friend Const mstrSUFFIX_PHONIPA_PHO As String = ".pho"
#End Region

    ''' <summary>
    ''' Selects the branch taken by Name, MedType, FileType and Message; it is set only in the
    ''' constructor.
    ''' </summary>
    Private meintMTView As genuMTView
    Friend mstrSf As String
    ''' <summary>
    ''' 1-based array: valid entries are 1 to mintNSuffix, and element 0 is left unused.
    ''' </summary>
    Friend mstrSuffix() As String
    Friend mintNSuffix As Integer
    ''' <summary>
    ''' Upper-case suffixes without dots, each followed by "*" after a leading "*"; for ".wav" and
    ''' "mp3" it becomes "*WAV*MP3*". The delimiters let ContainsSuffix match whole suffixes only.
    ''' </summary>
    Private mstrSuffixSumUCase As String
    Friend mstrPattern As String  ' für Dateidialoge
    Friend mshoByte As Short

    ''' <summary>
    ''' Hidden so that every instance goes through the full constructor and has its view and suffix
    ''' fields set.
    ''' </summary>
    Private Sub New()

    End Sub

    Friend Sub New(ByVal veintMTView As genuMTView, ByVal vstrSf As String, ByVal vshoByte As Short, ByVal vstrSuffixList() As String)

        Dim lstrSuffix As System.Text.StringBuilder

        meintMTView = veintMTView
        mstrSf = vstrSf
        mintNSuffix = 0
        mstrSuffixSumUCase = "*"
        lstrSuffix = New System.Text.StringBuilder

        ' A Nothing or empty list leaves mintNSuffix at 0, mstrPattern as "" and the sum string as
        ' "*", so ContainsSuffix finds nothing and SuffixList returns "".
        If Not vstrSuffixList Is Nothing AndAlso vstrSuffixList.Length > 0 Then
            ' mstrSuffix starts with 1:
            ReDim mstrSuffix(UBound(vstrSuffixList) + 1)

            For Each str As String In vstrSuffixList
                mintNSuffix += 1
                mstrSuffix(mintNSuffix) = WithPrefix(str, ".")
                ' Uses the same NoPrefix/UCase normalisation as ContainsSuffix, so a lookup of
                ' ".Wav" or "WAV" both match.
                mstrSuffixSumUCase = mstrSuffixSumUCase & UCase(NoPrefix(str, ".", False)) & "*"

                ' The separator goes before every entry except the first; ".bmp" and ".jpg" give
                ' "*.bmp;*.jpg".
                If mintNSuffix > 1 Then lstrSuffix.Append(";")
                lstrSuffix.Append("*" & WithPrefix(str, "."))
            Next
        End If

        mstrPattern = lstrSuffix.ToString
        mshoByte = vshoByte
    End Sub

    Friend ReadOnly Property Name() As String
        Get
            Select Case meintMTView
                Case genuMTView.Aud
                    Name = Ty("Audio§05883§")
                Case genuMTView.Pic
                    Name = Ty("Bild§05886§")
                Case genuMTView.Vid
                    Name = Ty("Video§05889§")
                Case genuMTView.Txt
                    Name = Ty("Text§05892§")
                Case genuMTView.PhoHAPI
                    Name = Ty("Aussprache§05895§")
                Case genuMTView.PhoIPA
                    Name = Ty("Lautschrift§05898§")
                ' An unknown view is reported through UnexpectedCase, and the caller still gets an
                ' empty string instead of an exception.
                Case Else
                    UnexpectedCase("")
                    Name = ""
            End Select
        End Get
    End Property

    Friend ReadOnly Property MedTypeView() As genuMTView
        Get
            MedTypeView = meintMTView
        End Get
    End Property

    Friend ReadOnly Property MedType() As genuMT
        Get
            Select Case meintMTView
                Case genuMTView.Aud
                    MedType = genuMT.Aud
                Case genuMTView.Pic
                    MedType = genuMT.Pic
                Case genuMTView.Vid
                    MedType = genuMT.Vid
                Case genuMTView.Txt
                    MedType = genuMT.Txt
                ' Both pronunciation views collapse into the single media type Pho, so MedType
                ' cannot be used to tell them apart.
                Case genuMTView.PhoHAPI, _
                     genuMTView.PhoIPA
                    MedType = genuMT.Pho
                Case Else
                    UnexpectedCase("")
                    MedType = genuMT.Unknown
            End Select
        End Get
    End Property

    Public Overrides Function ToString() As String
        ' Returns the localized name, so list and combo boxes holding these objects show it
        ' directly.
        ToString = Name
    End Function

    Friend ReadOnly Property FileType() As String
        Get
            Select Case meintMTView
                Case genuMTView.Aud
                    FileType = Tx(Ty("Sprachausgabe-Dateien (Endung ~1)§07901§"), SuffixList(, " / "))
                Case genuMTView.Pic
                    FileType = Tx(Ty("Bild-Dateien (Endung ~1)§07902§"), SuffixList(, " / "))
                Case genuMTView.Vid
                    FileType = Tx(Ty("Videosequenzen (Endung ~1)§07903§"), SuffixList(, " / "))
                Case genuMTView.Txt
                    FileType = Tx(Ty("Text-Dateien (Endung ~1)§07904§"), SuffixList(, " / "))
                Case genuMTView.PhoHAPI
                    FileType = Tx(Ty("Transkriptionen für die Spracherkennung (in Anführungszeichen, Endung ~1)§07905§"), SuffixList(, " / "))
                Case genuMTView.PhoIPA
                    ' The IPA view is expected to have no suffixes; if it has some, this is
                    ' reported, and the fixed text is still returned without a suffix list.
                    If mintNSuffix > 0 Then UnexpectedCase("")
                    FileType = Ty("Lautschrift zur Anzeige auf dem Bildschirm§05899§")

                Case Else
                    UnexpectedCase("")
                    FileType = ""
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Joins suffixes 1 to mintNSuffix with the separator placed only between items; ".mid" and
    ''' ".mp3" give ".mid / .mp3" by default. With vblnWithDot False each entry goes through
    ''' NoPrefix instead of WithPrefix, and an empty or Nothing separator concatenates the entries
    ''' directly.
    ''' </summary>
    Friend Function SuffixList(Optional ByVal vblnWithDot As Boolean = True, Optional ByVal vstrSeparator As String = " / ") As String
        Dim lstrBuilder As System.Text.StringBuilder
        Dim i As Integer

        If mintNSuffix = 0 Then Return ""

        lstrBuilder = New System.Text.StringBuilder
        For i = 1 To mintNSuffix
            If vblnWithDot Then
                lstrBuilder.Append(WithPrefix(mstrSuffix(i), "."))
            Else
                lstrBuilder.Append(NoPrefix(mstrSuffix(i), ".", False))
            End If

            If i < mintNSuffix And Not String.IsNullOrEmpty(vstrSeparator) Then
                lstrBuilder.Append(vstrSeparator)
            End If
        Next
        Return lstrBuilder.ToString
    End Function

    Friend ReadOnly Property Message() As String
        Get
            Select Case meintMTView
                Case genuMTView.Aud
                    Message = Tx(Ty("Audio-Dateien müssen die Endung ~1 haben!§07906§"), SuffixList(, " / "))
                Case genuMTView.Pic
                    Message = Tx(Ty("Bild-Dateien müssen die Endung ~1 haben!§07907§"), SuffixList(, " / "))
                Case genuMTView.Vid
                    Message = Tx(Ty("Video-Dateien müssen die Endung ~1 haben!§07908§"), SuffixList(, " / "))
                Case genuMTView.Txt
                    Message = Tx(Ty("Text-Dateien müssen die Endung ~1 haben!§07909§"), SuffixList(, " / "))
                Case genuMTView.PhoHAPI
                    Message = Tx(Ty("Transkriptionen müssen in Anführungszeichen stehen und die Endung ~1 haben!§07910§"), SuffixList(, " / "))
                Case genuMTView.PhoIPA
                    If mintNSuffix > 0 Then UnexpectedCase("")
                    ' Returns the localized form of a marker-only text rather than "", because no
                    ' suffix check exists for the IPA view.
                    Message = Ty("§")  ' dzt. keine Abfrage für IPA-Schrift
                Case Else
                    UnexpectedCase("")
                    Message = ""
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Wraps the normalised suffix in the same "*" delimiters used for mstrSuffixSumUCase; "mp"
    ''' becomes "*MP*", which is not found in "*MP3*". The parameter is ByVal, so the caller's
    ''' string is unchanged.
    ''' </summary>
    Friend Function ContainsSuffix(ByVal vstrSuffix As String) As Boolean
        vstrSuffix = "*" & UCase(NoPrefix(vstrSuffix, ".", False)) & "*"
        ContainsSuffix = (InStr(mstrSuffixSumUCase, vstrSuffix) > 0)
    End Function

    ''' <summary>
    ''' Shared and independent of any instance: it is true for the MP3, MPG and MPEG suffixes in any
    ''' letter case, and false for everything else.
    ''' </summary>
    Friend Shared Function FileHasMP3Suffix(ByVal vstrFile As String) As Boolean
        Select Case SuffixOfFile(vstrFile, False).ToUpper
            Case "MP3", "MPG", "MPEG"
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' Starts from JPEG with ".jpg" and switches to PNG with ".png" only when BitmapColorQuota
    ''' reports a used-colour share below 10%. The image is cast to Bitmap, so an Image that is not
    ''' a Bitmap throws inside the Try; that exception, and any other, is swallowed and the JPEG
    ''' default is returned.
    ''' </summary>
    Friend Shared Function RecommendedImageFormat(ByVal vimgImage As System.Drawing.Image, Optional ByRef rstrSuffix As String = "") As System.Drawing.Imaging.ImageFormat
        ' Funktion zur Abfrage, ob für den vorliegenden Dateiinhalt
        ' ein PNG-Format sinnvoll ist, da nur ein geringer Anteil
        ' der möglichen Farben im Bild verwendet wird.
        Const lngMAX_COLORS As Int64 = 10000
        ' 10 / 100 = 0.1, compared against the quota returned by BitmapColorQuota.
        Const dblMAX_PERCENT As Double = 10 / 100

        Dim lngpChange As Double         ' Farbenanteil im Bild, der tatsächlich verwendet wird
        Dim bmpImage As System.Drawing.Bitmap

        RecommendedImageFormat = System.Drawing.Imaging.ImageFormat.Jpeg
        rstrSuffix = mstrSUFFIX_PIC_JPG

        Try
            bmpImage = CType(vimgImage, System.Drawing.Bitmap)

            lngpChange = BitmapColorQuota(bmpImage, lngMAX_COLORS)

            If lngpChange < dblMAX_PERCENT Then
                RecommendedImageFormat = System.Drawing.Imaging.ImageFormat.Png
                rstrSuffix = mstrSUFFIX_PIC_PNG
            End If
        Catch ex As Exception

        End Try
    End Function
End Class
