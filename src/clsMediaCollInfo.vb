''' <summary>
''' Description of one media collection (.mi4/.md4) as its file name tells it. A V5 name is made of
''' bits joined by the separator "_": media type, language, source (with version and product), then
''' optional bits (the folder and file of a V+file, the content W / S / WS / Corr, an update level
''' "Upd1".."Upd9"). Example: "Audio_DEU_Full-V3-En_WS", "Pic_FRA_User_Main". SuggestName builds
''' such names and the constructor reads them back; names in another form give Unknown bits.
''' </summary>
Friend Class clsMediaCollInfo

    ''' <summary>
    ''' Each name doubles as a file-name bit through FileNameBitOfSource, with the separator
    ''' stripped, so Web_OLD is written and read as "WebOLD". SourceOfBit compares
    ''' case-insensitively, so "full" reads back as Full.
    ''' </summary>
    Friend Enum menuSource
        Unknown = 0
        Full
        Demo
        Test
        File
        User
        Common
        Tools
        Web_OLD
    End Enum

    ''' <summary>
    ''' The values index mstrCONTENT_BIT (0 "WS", 1 "W", 2 "S", 3 "Corr"), both when a name is built
    ''' and when it is read back, so this order and the array's must stay in step.
    ''' </summary>
    Friend Enum menuContent
        WrdAndPhr = 0
        Wrd
        Phr
        Corrections
    End Enum

    ''' <summary>
    ''' The constructor matches update bits with "Upd#", which takes a single digit, so a level
    ''' above 9 would not be read back from a name.
    ''' </summary>
    Friend Const mintMaxUpdateLevel As Integer = 9
    Private Const mstrSEP As String = "_"
    Private Const mstrUPDATE As String = "Upd"
    ''' <summary>
    ''' The index into this array is the genuMT value: MedTypeOfBit returns CType(index, genuMT),
    ''' and FileNameBitOfMedType indexes by the enum value.
    ''' </summary>
    Private Shared ReadOnly mstrMT_BIT() As String = {"Audio", "Pic", "Video", "Text", "Phon"}
    Private Shared ReadOnly mstrCONTENT_BIT() As String = {"WS", "W", "S", "Corr"}

    Friend meintVersion As genuVersion
    Friend mstrPath As String
    Friend mstrFileBase As String
    Friend mstrPathFile As String          'path and file of the index (.mi4)
    Friend meintLocation As clsFile.menuLocation
    Friend meintMedType As genuMT
    Friend mISOLang As clsISOLang
    Friend mstrISOLang As String
    Friend meintContent As menuContent
    Friend meintProduct As clsInstallInfo.menuProduct
    Friend meintSource As menuSource
    Friend mintUpdateLevel As Integer
    Friend mblnExists As Boolean
    Friend mblnIgnoreInVFFull As Boolean

    ''' <summary>
    ''' A collection known only by its file: media type, language, source, product, content and
    ''' update level are read from the file base.
    ''' </summary>
    Friend Sub New(ByVal veintVersion As genuVersion, ByVal vstrPath As String, ByVal vstrFileBase As String, _
                   ByVal veintLocation As clsFile.menuLocation)
        Dim strBit() As String
        Dim strSourceBit() As String
        Dim intI As Integer

        ' The file fields come first; the defaults below stand for every bit the name lacks or
        ' that is not recognised.
        SetFile(veintVersion, vstrPath, vstrFileBase, veintLocation)
        meintMedType = genuMT.Unknown
        mISOLang = clsISOLang.Undetermined()
        meintSource = menuSource.Unknown
        meintProduct = clsInstallInfo.menuProduct.None
        meintContent = menuContent.WrdAndPhr

        ' Trace for "Audio_DEU_Full-V3-En_WS": the bits are Audio, DEU, Full-V3-En and WS. Only
        ' the part of bit 0 before "-" gives the media type; "DEU" is long enough to become the
        ' language; Full is the source, "V3" is skipped as a version, "En" gives the product; "WS"
        ' gives WrdAndPhr.
        strBit = Split(vstrFileBase, mstrSEP)
        meintMedType = MedTypeOfBit(Split(strBit(0), "-")(0))
        ' A language bit shorter than three characters leaves the language Undetermined.
        If strBit.Length > 1 AndAlso Len(strBit(1)) >= 3 Then mISOLang = New clsISOLang(strBit(1))
        If strBit.Length > 2 Then
            strSourceBit = Split(strBit(2), "-")
            meintSource = SourceOfBit(strSourceBit(0))
            For intI = 1 To strSourceBit.Length - 1
                ' Every sub-bit that is not "V" plus one digit overwrites meintProduct, so the
                ' last one decides, and one that names no product sets it back to None.
                If Not (strSourceBit(intI) Like "V#") Then meintProduct = ProductOfBit(strSourceBit(intI))
            Next intI
        End If
        ' Bits from the fourth on are optional and have no fixed place; any that is neither an
        ' update nor a content bit (a folder-file bit, or "Main" in "Pic_FRA_User_Main") is passed
        ' over.
        For intI = 3 To strBit.Length - 1
            ' Mid takes the text after "Upd", so "Upd3" gives level 3.
            If strBit(intI) Like mstrUPDATE & "#" Then
                mintUpdateLevel = CInt(Mid(strBit(intI), Len(mstrUPDATE) + 1))
            ElseIf Array.IndexOf(mstrCONTENT_BIT, strBit(intI)) >= 0 Then
                meintContent = CType(Array.IndexOf(mstrCONTENT_BIT, strBit(intI)), menuContent)
            End If
        Next intI
        ' Set only after parsing, so it follows the final language, Undetermined when no language
        ' bit was read.
        mstrISOLang = mISOLang.Code(True)
    End Sub

    ''' <summary>
    ''' A collection whose description is known beforehand (the installed V3 collections).
    ''' </summary>
    Friend Sub New(ByVal veintVersion As genuVersion, ByVal vstrPath As String, ByVal vstrFileBase As String, _
                   ByVal veintMedType As genuMT, ByVal vISOLang As clsISOLang, ByVal veintContent As menuContent, _
                   ByVal veintProduct As clsInstallInfo.menuProduct, ByVal veintSource As menuSource, _
                   ByVal vintUpdateLevel As Integer)
        ' Collections described this way are always recorded as installed, whatever their path.
        SetFile(veintVersion, vstrPath, vstrFileBase, clsFile.menuLocation.Installed)
        meintMedType = veintMedType
        mISOLang = vISOLang
        mstrISOLang = vISOLang.Code(True)
        meintContent = veintContent
        meintProduct = veintProduct
        meintSource = veintSource
        mintUpdateLevel = vintUpdateLevel
    End Sub

    Private Sub SetFile(ByVal veintVersion As genuVersion, ByVal vstrPath As String, ByVal vstrFileBase As String, _
                        ByVal veintLocation As clsFile.menuLocation)
        meintVersion = veintVersion
        mstrPath = vstrPath
        mstrFileBase = vstrFileBase
        ' The index suffix depends on the version, so the same file base gives a different index
        ' file for another version.
        mstrPathFile = PathAndFile(vstrPath, vstrFileBase & gstrSUFFIX_MI(veintVersion))
        meintLocation = veintLocation
    End Sub

    Friend Function HasLang(ByVal vISOLang As clsISOLang) As Boolean
        Return mISOLang.IsEqual(vISOLang, True)
    End Function

    Public Overrides Function ToString() As String
        ' The same caption form as the file list: location prefix followed by the file base.
        Return clsFile.Prefix(meintLocation) & mstrFileBase
    End Function

#Region "Names"

    Friend Shared Function FileNameBitOfSource(ByVal veintSource As menuSource) As String
        Return NoMediaCollSep([Enum].GetName(GetType(menuSource), veintSource))
    End Function

    Private Shared Function SourceOfBit(ByVal vstrBit As String) As menuSource
        For Each eintSource As menuSource In [Enum].GetValues(GetType(menuSource))
            ' Unknown is among the values tried, so a bit "Unknown" and a bit that matches nothing
            ' both give Unknown.
            If String.Equals(FileNameBitOfSource(eintSource), vstrBit, StringComparison.OrdinalIgnoreCase) Then Return eintSource
        Next
        Return menuSource.Unknown
    End Function

    Private Shared Function FileNameBitOfMedType(ByVal veintMT As genuMT) As String
        ' An out-of-range type is written as "Media", which MedTypeOfBit does not know, so it
        ' reads back as Unknown.
        If veintMT < 0 Or veintMT > mstrMT_BIT.Length - 1 Then Return "Media"
        Return mstrMT_BIT(veintMT)
    End Function

    Private Shared Function MedTypeOfBit(ByVal vstrBit As String) As genuMT
        For intMT As Integer = 0 To mstrMT_BIT.Length - 1
            If String.Equals(mstrMT_BIT(intMT), vstrBit, StringComparison.OrdinalIgnoreCase) Then Return CType(intMT, genuMT)
        Next
        Return genuMT.Unknown
    End Function

    ''' <summary>
    ''' "En" for VocEn, "Multiple" for VocMultiple, "" for None.
    ''' </summary>
    Private Shared Function FileNameBitOfProduct(ByVal veintProduct As clsInstallInfo.menuProduct) As String
        Dim strName As String
        If veintProduct = clsInstallInfo.menuProduct.None Then Return ""
        strName = NoMediaCollSep([Enum].GetName(GetType(clsInstallInfo.menuProduct), veintProduct))
        ' Products are written without a leading "Voc", so VocEn becomes "En".
        If strName.StartsWith("Voc") Then strName = strName.Substring(3)
        Return strName
    End Function

    Private Shared Function ProductOfBit(ByVal vstrBit As String) As clsInstallInfo.menuProduct
        For Each eintProduct As clsInstallInfo.menuProduct In [Enum].GetValues(GetType(clsInstallInfo.menuProduct))
            ' None is skipped because its bit is empty: otherwise an empty sub-bit, as in "Full-",
            ' would match None.
            If eintProduct <> clsInstallInfo.menuProduct.None AndAlso _
               String.Equals(FileNameBitOfProduct(eintProduct), vstrBit, StringComparison.OrdinalIgnoreCase) Then Return eintProduct
        Next
        Return clsInstallInfo.menuProduct.None
    End Function

    Private Shared Function FileNameBitOfLang(ByVal vISOLang As clsISOLang) As String
        ' A missing language is written as the code of the undetermined language.
        If vISOLang Is Nothing Then vISOLang = clsISOLang.Undetermined()
        Return NoMediaCollSep(vISOLang.CodeUCase(True))
    End Function

    ''' <summary>
    ''' The text without the separator, so that it can stand as one bit of a name.
    ''' </summary>
    Friend Shared Function NoMediaCollSep(ByVal vstrText As String) As String
        If vstrText Is Nothing Then Return ""
        ' Every "_" is removed; "-" is kept, so a bit may still hold sub-bits.
        Return vstrText.Replace(mstrSEP, "")
    End Function

    ''' <summary>
    ''' Base of the name of a user's own collection, ending with the separator; the caller appends
    ''' a name of its own (e.g. "Main").
    ''' </summary>
    Friend Shared Function SuggestNameUser(ByVal veintMT As genuMT, ByVal vISOLang As clsISOLang) As String
        ' The result ends with the separator, so an appended "Main" becomes a fourth bit that the
        ' constructor reads past.
        Return FileNameBitOfMedType(veintMT) & mstrSEP & FileNameBitOfLang(vISOLang) & mstrSEP & FileNameBitOfSource(menuSource.User) & mstrSEP
    End Function

    ''' <summary>
    ''' A user's collection for the V+file vstrFile in vstrFolder (both may be empty).
    ''' </summary>
    Friend Shared Function SuggestName(ByVal veintMT As genuMT, ByVal vISOLang As clsISOLang, _
                                       ByVal vstrFolder As String, ByVal vstrFile As String, _
                                       Optional ByVal vblnWrd As Boolean = True, Optional ByVal vblnPhr As Boolean = True, _
                                       Optional ByVal vblnCorrections As Boolean = False) As String
        ' Version 0 adds no "-V" sub-bit, and the empty product text adds no product.
        Return SuggestName(veintMT, vISOLang, CType(0, genuVersion), "", menuSource.User, vstrFolder, vstrFile, vblnWrd, vblnPhr, vblnCorrections)
    End Function

    Friend Shared Function SuggestName(ByVal veintMT As genuMT, ByVal vISOLang As clsISOLang, ByVal veintVersion As genuVersion, _
                                       ByVal veintProduct As clsInstallInfo.menuProduct, ByVal veintSource As menuSource, _
                                       ByVal vblnWrd As Boolean, ByVal vblnPhr As Boolean, ByVal vblnCorrections As Boolean) As String
        ' Empty folder and file mean that no folder-file bit is written.
        Return SuggestName(veintMT, vISOLang, veintVersion, veintProduct, veintSource, "", "", vblnWrd, vblnPhr, vblnCorrections)
    End Function

    Friend Shared Function SuggestName(ByVal veintMT As genuMT, ByVal vISOLang As clsISOLang, ByVal veintVersion As genuVersion, _
                                       ByVal veintProduct As clsInstallInfo.menuProduct, ByVal veintSource As menuSource, _
                                       ByVal vstrFolder As String, ByVal vstrFile As String, _
                                       Optional ByVal vblnWrd As Boolean = True, Optional ByVal vblnPhr As Boolean = True, _
                                       Optional ByVal vblnCorrections As Boolean = False) As String
        Dim strAdd As String = FileNameBitOfProduct(veintProduct)
        ' The leading "-" makes the product a sub-bit of the source bit; for VocEn it adds "-En".
        If strAdd.Length > 0 Then strAdd = "-" & strAdd
        Return SuggestName(veintMT, vISOLang, veintVersion, strAdd, veintSource, vstrFolder, vstrFile, vblnWrd, vblnPhr, vblnCorrections)
    End Function

    ''' <summary>
    ''' vstrAdd is a product bit that starts with "-" (or is empty).
    ''' </summary>
    Friend Shared Function SuggestName(ByVal veintMT As genuMT, ByVal vISOLang As clsISOLang, ByVal veintVersion As genuVersion, _
                                       ByVal vstrAdd As String, ByVal veintSource As menuSource, _
                                       ByVal vstrFolder As String, ByVal vstrFile As String, _
                                       Optional ByVal vblnWrd As Boolean = True, Optional ByVal vblnPhr As Boolean = True, _
                                       Optional ByVal vblnCorrections As Boolean = False) As String
        ' Trace: Audio, a language written "DEU", a version with value 3, VocEn, Full, words and
        ' phrases gives "Audio_DEU_Full-V3-En_WS".
        Dim stb As New System.Text.StringBuilder()

        stb.Append(FileNameBitOfMedType(veintMT)).Append(mstrSEP)
        stb.Append(FileNameBitOfLang(vISOLang)).Append(mstrSEP)
        stb.Append(FileNameBitOfSource(veintSource))
        If veintVersion > 0 Then stb.Append("-V").Append(CInt(veintVersion))
        stb.Append(NoMediaCollSep(vstrAdd))
        ' If only one of folder and file is given, the "-" still appears: an empty folder and file
        ' "Lesson" add "_-Lesson".
        If Not String.IsNullOrEmpty(vstrFolder) Or Not String.IsNullOrEmpty(vstrFile) Then
            stb.Append(mstrSEP).Append(NoMediaCollSep(vstrFolder)).Append("-").Append(NoMediaCollSep(vstrFile))
        End If
        ' Corrections take precedence over words and phrases. With neither words nor phrases no
        ' content bit is written, and the constructor then reads WrdAndPhr by default.
        If vblnCorrections Then
            stb.Append(mstrSEP).Append(mstrCONTENT_BIT(menuContent.Corrections))
        ElseIf vblnWrd And vblnPhr Then
            stb.Append(mstrSEP).Append(mstrCONTENT_BIT(menuContent.WrdAndPhr))
        ElseIf vblnWrd Then
            stb.Append(mstrSEP).Append(mstrCONTENT_BIT(menuContent.Wrd))
        ElseIf vblnPhr Then
            stb.Append(mstrSEP).Append(mstrCONTENT_BIT(menuContent.Phr))
        End If
        Return stb.ToString()
    End Function

#End Region

End Class
