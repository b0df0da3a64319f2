''' <summary>
''' Keeps an ordered list of places where files of one media type are looked up. Each place is
''' either a folder or a media collection, and each can be marked dynamic. Entries live in a 1-based
''' array whose used length is mintNSource, and mintDestForNew holds the index of the entry chosen
''' for new files. Every method that removes, compacts or copies entries keeps that index pointing
''' at the same entry, or sets it to 0. Lookups (GetFile, GetPhon, GetSource) walk the entries in
''' order and stop at the first hit, so order sets priority. ToStringV and FromStringV convert the
''' list to and from a null-character-separated string.
''' </summary>
Friend Class clsMediaTypeSources


#Region "Class data"
    ''' <summary>
    ''' Field separator used by ToStringV and FromStringV. The null character cannot appear inside a
    ''' path.
    ''' </summary>
    Private Const mstrSOURCE_SEP As String = vbNullChar

    Private meintMedType As genuMT
    ''' <summary>
    ''' Slot 0 is never used; entries occupy 1 to mintNSource, and the array may be longer than
    ''' that.
    ''' </summary>
    Friend mSource() As clsMediaTypeSource
    ''' <summary>
    ''' Number of used slots in mSource. Slots past this count may still hold old objects after
    ''' Clear.
    ''' </summary>
    Friend mintNSource As Integer
    ''' <summary>
    ''' Index in mSource of the entry for new files; 0 means none is chosen.
    ''' </summary>
    Friend mintDestForNew As Integer

    ''' <summary>
    ''' Placeholder entry of type NewSource with an empty path, shown by FillLst when the list is
    ''' empty.
    ''' </summary>
    Friend mSourceNew As clsMediaTypeSource
    Friend mParentSources As clsMediaSources
#End Region


#Region "Constructor/ Destructor"
    Private Sub New()

    End Sub

    Friend Sub New(ByVal vParentSources As clsMediaSources, ByVal veintMedType As genuMT)
        mParentSources = vParentSources
        meintMedType = veintMedType
        ' Clear only resets the counters, so mSource stays Nothing until AddSource or CopyFrom
        ' allocates it.
        Clear()
        mSourceNew = New clsMediaTypeSource(Me, clsMediaTypeSource.menuType.NewSource, "", False)

    End Sub

    Friend Sub Clear()
        ' The array is not shrunk here; later additions overwrite the old slots.
        mintNSource = 0
        mintDestForNew = 0
    End Sub
#End Region


#Region "Properties"
    Friend ReadOnly Property Count() As Integer
        Get
            Return mintNSource
        End Get
    End Property

    ''' <summary>
    ''' Passed to GetFile to decide whether an MP3 result is replaced by a PCM version.
    ''' </summary>
    Friend Enum menuAudioFormat
        LeaveUnchanged
        UseOptions
        ShouldBePCM
        MustBePCM
    End Enum

    Friend Enum menuAllowSources
        ''' <summary>
        ''' No branch in GetFile handles this value, so it falls to UnexpectedCase.
        ''' </summary>
        _NotKnown = -1
        All
        OnlyFolder
        OnlyMediaColl
    End Enum

    Friend ReadOnly Property MedType() As genuMT
        Get
            Return meintMedType
        End Get
    End Property
#End Region


#Region "Methods"
    ''' <summary>
    ''' Appends to the list without clearing it first. When there are no sources, it adds the
    ''' placeholder mSourceNew so the list is never left empty.
    ''' </summary>
    Friend Sub FillLst(ByVal lst As ListBox)
        Dim intIndex As Integer

        If mintNSource = 0 Then
            lst.Items.Add(mSourceNew)
        Else
            For intIndex = 1 To mintNSource
                lst.Items.Add(mSource(intIndex))
            Next intIndex
        End If
    End Sub

    ''' <summary>
    ''' Only the slots are exchanged; mintDestForNew is not changed. If it pointed at one of the two
    ''' indices, it then refers to the other source.
    ''' </summary>
    Friend Sub SwapSource(ByVal vintIndex1 As Integer, ByVal vintIndex2 As Integer)
        Dim objTemp As clsMediaTypeSource

        objTemp = mSource(vintIndex1)
        mSource(vintIndex1) = mSource(vintIndex2)
        mSource(vintIndex2) = objTemp
    End Sub

    ''' <summary>
    ''' Compacts the array in place, dropping every entry whose location equals veintLocation.
    ''' Example: [A(removed), B, C] becomes [B, C], and a destination index of 3 becomes 2. A
    ''' destination on A becomes 0.
    ''' </summary>
    Friend Sub RemoveSourcesOfLocation(ByVal veintLocation As clsFile.menuLocation, ByVal vInstallInfo As clsInstallInfo)
        Dim intNewI As Integer
        Dim intSourceI As Integer

        If mintNSource = 0 Then Exit Sub

        intNewI = 0
        For intSourceI = 1 To mintNSource
            ' Location is evaluated per entry with the install info passed in, so the same list
            ' can give different results for different installs.
            If mSource(intSourceI).Location(vInstallInfo) <> veintLocation Then
                intNewI = intNewI + 1
                mSource(intNewI) = mSource(intSourceI)
                If mintDestForNew = intSourceI Then mintDestForNew = intNewI
            ElseIf mintDestForNew = intSourceI Then
                mintDestForNew = 0
            End If
            ' intNewI never exceeds intSourceI, so once an entry has moved down or been dropped,
            ' its old slot is cleared.
            If intNewI < intSourceI Then mSource(intSourceI) = Nothing
        Next intSourceI
        mintNSource = intNewI
    End Sub

    ''' <summary>
    ''' Expects 1 to mintNSource. Entries above the index move down one slot, and a destination
    ''' above it moves with them. Example: N=3, remove 1, destination 3 ends at 2.
    ''' </summary>
    Friend Sub RemoveSource(ByVal vintIndex As Integer)
        Dim intI As Integer

        If mintDestForNew = vintIndex Then mintDestForNew = 0
        If vintIndex < mintNSource Then
            For intI = vintIndex To mintNSource - 1
                mSource(intI) = mSource(intI + 1)
                If mintDestForNew = intI + 1 Then
                    mintDestForNew = intI
                End If
            Next
        End If
        ' Clears the now-duplicate last slot before shrinking the count.
        mSource(mintNSource) = Nothing
        mintNSource = mintNSource - 1
    End Sub

    ''' <summary>
    ''' Returns True when an entry of the given type exists. An empty or missing path matches any
    ''' entry of that type; otherwise the path is compared case-insensitively through UCase.
    ''' </summary>
    Friend Function HasSource(ByVal veintSourceType As clsMediaTypeSource.menuType, Optional ByVal vstrFullPathOrFullPathFile As String = "") As Boolean
        Dim intSourceI As Integer
        Dim objSource As clsMediaTypeSource
        Dim blnHas As Boolean

        If mintNSource = 0 Then
            HasSource = False
        Else
            blnHas = False
            For intSourceI = 1 To mintNSource
                objSource = mSource(intSourceI)
                If objSource.meintSourceType = veintSourceType Then
                    If String.IsNullOrEmpty(vstrFullPathOrFullPathFile) OrElse UCase(objSource.mstrSource) = UCase(vstrFullPathOrFullPathFile) Then
                        blnHas = True
                        Exit For
                    End If
                End If
            Next intSourceI
            HasSource = blnHas
        End If
    End Function

    ''' <summary>
    ''' First removes every dynamic entry, then re-adds matching media collections as dynamic
    ''' entries. Non-dynamic entries keep their order in front.
    ''' </summary>
    Friend Sub AddDynamicSources(ByVal vVF As clsVF, ByVal vISOLang As clsISOLang, ByVal vOtherISOLang As clsISOLang, ByVal vInstallInfo As clsInstallInfo)
        Dim blnForOtherFirst As Boolean
        Dim intI As Integer
        Dim intNewI As Integer
        Dim intSourceI As Integer
        Dim intUpdateLevel As Integer
        Dim intMediaCollI As Integer
        Dim objMediaColl As clsMediaCollInfo
        Dim blnForOtherISOLang As Boolean

        intNewI = 0
        ' Same in-place compaction as RemoveSourcesOfLocation, but slots past the new count are
        ' left as they are.
        For intSourceI = 1 To mintNSource
            If Not mSource(intSourceI).mblnIsDynamic Then
                intNewI = intNewI + 1
                mSource(intNewI) = mSource(intSourceI)
                If mintDestForNew = intSourceI Then mintDestForNew = intNewI
            ElseIf mintDestForNew = intSourceI Then
                mintDestForNew = 0
            End If
        Next
        mintNSource = intNewI
        ' Collections are added from the highest update level down, so higher levels come earlier
        ' in the list and win lookups.
        For intUpdateLevel = clsMediaCollInfo.mintMaxUpdateLevel To 0 Step -1
            For intI = 0 To 1
                ' Within each level, pass 0 adds only collections tied to the other language, and
                ' pass 1 adds the rest. Those tied collections therefore come first at their
                ' level.
                blnForOtherFirst = (intI = 0)
                For intMediaCollI = 1 To vInstallInfo.mintNMediaColl
                    objMediaColl = vInstallInfo.mMediaColl(intMediaCollI)
                    If objMediaColl.mblnExists And objMediaColl.meintMedType = meintMedType And objMediaColl.mintUpdateLevel = intUpdateLevel Then
                        ' A collection flagged mblnIgnoreInVFFull is skipped only when a non-demo
                        ' vVF is given.
                        If vVF Is Nothing OrElse vVF.mblnForDemo OrElse Not objMediaColl.mblnIgnoreInVFFull Then
                            If objMediaColl.mISOLang.IsEqual(vISOLang, True) Then
                                blnForOtherISOLang = False
                                ' A collection counts as the other language only when vISOLang is
                                ' German. VocMultiple always qualifies; otherwise the product must
                                ' match vOtherISOLang. Example: German with French as the other
                                ' language puts VocFr before a same-level non-Voc collection.
                                If vISOLang IsNot Nothing AndAlso vISOLang.IsGerman Then
                                    If objMediaColl.meintProduct = clsInstallInfo.menuProduct.VocMultiple Then
                                        blnForOtherISOLang = True
                                    ElseIf vOtherISOLang IsNot Nothing Then
                                        If vOtherISOLang.IsEnglish Then
                                            blnForOtherISOLang = (objMediaColl.meintProduct = clsInstallInfo.menuProduct.VocBu Or _
                                                        objMediaColl.meintProduct = clsInstallInfo.menuProduct.VocEn)
                                        ElseIf vOtherISOLang.IsFrench Then
                                            blnForOtherISOLang = (objMediaColl.meintProduct = clsInstallInfo.menuProduct.VocFr)
                                        ElseIf vOtherISOLang.IsItalian Then
                                            blnForOtherISOLang = (objMediaColl.meintProduct = clsInstallInfo.menuProduct.VocIt)
                                        ElseIf vOtherISOLang.IsSpanish Then
                                            blnForOtherISOLang = (objMediaColl.meintProduct = clsInstallInfo.menuProduct.VocSp)
                                        ElseIf vOtherISOLang.IsLatin Then
                                            blnForOtherISOLang = (objMediaColl.meintProduct = clsInstallInfo.menuProduct.VocLa_WELRONOR)
                                        End If
                                    End If
                                End If
                                If blnForOtherFirst = blnForOtherISOLang Then
                                    ' AddSource returns an existing entry with the same type and
                                    ' path unchanged, so a collection already present as a
                                    ' non-dynamic folder of the same path is not duplicated.
                                    Call AddSource(clsMediaTypeSource.menuType.MediaColl, True, objMediaColl.mstrPathFile, False)
                                End If
                            End If
                        End If
                    End If
                Next intMediaCollI
            Next intI
        Next intUpdateLevel
    End Sub


    ''' <summary>
    ''' Looks the text up in media collection sources only, in list order, with no temp path. With
    ''' vblnTryLowerAndUpperCase it tries the text as given, then with its first letter lowercased,
    ''' then uppercased, stopping at the first non-empty result.
    ''' </summary>
    Friend Function GetPhon(ByVal vstrText As String, ByVal vblnTryLowerAndUpperCase As Boolean) As String
        Dim blnHas As Boolean
        Dim intI As Integer
        Dim intSourceI As Integer
        Dim strSource As String
        Dim strResult As String

        blnHas = False
        strResult = ""
        For intI = 1 To 3 Step 1
            Select Case intI
                Case 1
                    '   Do nothing
                Case 2
                    ' vstrText itself is changed, so the Select below tests the variant last
                    ' tried. Example: "Une" found on the second try is tested as "une".
                    vstrText = Left(vstrText, 1).ToLower & Mid(vstrText, 2)
                Case 3
                    vstrText = Left(vstrText, 1).ToUpper & Mid(vstrText, 2)
            End Select
            For intSourceI = 1 To mintNSource
                If mSource(intSourceI).meintSourceType = clsMediaTypeSource.menuType.MediaColl Then
                    strSource = mSource(intSourceI).mstrSource
                    If strSource <> "" Then
                        strResult = gMediaCollManager.GetMed(strSource, meintMedType, vstrText, "")
                        If strResult <> "" Then
                            blnHas = True
                            Exit For
                        End If
                    End If
                End If
            Next intSourceI
            If blnHas Then Exit For
            If Not vblnTryLowerAndUpperCase Then Exit For
        Next intI
        ' For these three words, one specific comma-separated result is narrowed to a single
        ' reading.
        Select Case vstrText
            Case "une"
                If strResult = "yn, katʀəvɛ̃yn" Then
                    ' Ugly fix
                    strResult = "yn"
                End If
            Case "il"
                If strResult = "il, œj" Then
                    ' Ugly fix
                    strResult = "il"
                End If
            Case "sur"
                If strResult = "sœʀ, syʀ" Then
                    ' Ugly fix
                    strResult = "syʀ"
                End If
        End Select
        ' blnHas is False whenever strResult is empty, so this returns the same as returning
        ' strResult.
        If blnHas Then
            Return strResult
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Resolves a file name or key to a file path. A complete path to an existing file is returned
    ''' as is. Otherwise allowed sources are searched in order, and the first folder holding the
    ''' file or the first collection returning a result wins. For audio, an MP3 result may then be
    ''' swapped for a PCM version.
    ''' </summary>
    Friend Function GetFile(ByVal vstrFileOrKey As String, ByVal vstrPathTemp As String, ByVal veintAudioFormat As menuAudioFormat, Optional ByVal vOptionsOpt As clsOptionsOpt = Nothing, Optional ByVal veintAllowSources As menuAllowSources = menuAllowSources.All) As String
        Dim blnFolder As Boolean
        Dim blnMediaColl As Boolean
        Dim blnHas As Boolean
        Dim objSource As clsMediaTypeSource
        Dim strSource As String
        Dim strResult As String
        Dim intSourceI As Integer
        Dim strTheSource As String
        Dim strTheResult As String
        Dim strPCM As String

        blnHas = False
        strTheSource = ""
        strTheResult = ""
        If PathIsComplete(vstrFileOrKey) AndAlso FileExists(vstrFileOrKey) Then
            blnHas = True
            strTheSource = ""
            strTheResult = vstrFileOrKey
        End If
        ' strTheSource stays empty when the input was used as a direct path, and GetMedPCM
        ' receives that empty source.
        objSource = Nothing
        If Not blnHas And mintNSource > 0 Then
            Select Case veintAllowSources
                Case menuAllowSources.All
                    blnFolder = True
                    blnMediaColl = True
                Case menuAllowSources.OnlyFolder
                    blnFolder = True
                    blnMediaColl = False
                Case menuAllowSources.OnlyMediaColl
                    blnFolder = False
                    blnMediaColl = True
                Case Else
                    ' Both flags keep their default False, so if UnexpectedCase returns, no source
                    ' is searched.
                    Call UnexpectedCase("")
            End Select
            For intSourceI = 1 To mintNSource
                Select Case mSource(intSourceI).meintSourceType
                    Case clsMediaTypeSource.menuType.Folder
                        If blnFolder Then
                            strSource = mSource(intSourceI).mstrSource
                            If Not String.IsNullOrEmpty(strSource) Then
                                ' Folder entries succeed only if the file actually exists on disk
                                ' under that folder.
                                strResult = PathAndFile(strSource, vstrFileOrKey)
                                If FileExists(strResult) Then
                                    blnHas = True
                                    strTheSource = strSource
                                    strTheResult = strResult
                                    Exit For
                                End If
                            End If
                        End If
                    Case clsMediaTypeSource.menuType.MediaColl
                        If blnMediaColl Then
                            strSource = mSource(intSourceI).mstrSource
                            If Not String.IsNullOrEmpty(strSource) Then
                                ' Collection lookups pass vstrPathTemp, where GetMed may place the
                                ' extracted file.
                                strResult = gMediaCollManager.GetMed(strSource, meintMedType, vstrFileOrKey, vstrPathTemp)
                                If Not String.IsNullOrEmpty(strResult) Then
                                    blnHas = True
                                    strTheSource = strSource
                                    strTheResult = strResult
                                    Exit For
                                End If
                            End If
                        End If
                End Select
            Next intSourceI
        End If
        If blnHas And meintMedType = genuMT.Aud Then
            ' UseOptions is resolved first: a recorded DirectX failure forces ShouldBePCM; no
            ' options means LeaveUnchanged; otherwise mblnAlwaysDecodeMP3 decides.
            If veintAudioFormat = menuAudioFormat.UseOptions Then
                If gNotify.MediaTypeSources_mblnDirectXFailed Then
                    veintAudioFormat = menuAudioFormat.ShouldBePCM
                ElseIf vOptionsOpt Is Nothing Then
                    veintAudioFormat = menuAudioFormat.LeaveUnchanged
                Else
                    If vOptionsOpt.mblnAlwaysDecodeMP3 Then
                        veintAudioFormat = menuAudioFormat.ShouldBePCM
                    Else
                        veintAudioFormat = menuAudioFormat.LeaveUnchanged
                    End If
                End If
            End If
            If veintAudioFormat <> menuAudioFormat.LeaveUnchanged Then
                ' Only results with an MP3 suffix are converted. If conversion yields nothing,
                ' ShouldBePCM keeps the MP3, while MustBePCM returns an empty string.
                If clsMedType.FileHasMP3Suffix(strTheResult) Then
                    strPCM = gMediaCollManager.GetMedPCM(strTheResult, strTheSource, vstrFileOrKey, vstrPathTemp)
                    If Not String.IsNullOrEmpty(strPCM) Then
                        strTheResult = strPCM
                    ElseIf veintAudioFormat = menuAudioFormat.MustBePCM Then
                        strTheResult = ""
                    End If
                End If
            End If
        End If
        Return strTheResult
    End Function


    ''' <summary>
    ''' For Pho, a key starting with "HAPI:" or "IPA:" (any case) counts as present. For other
    ''' types, an existing complete path counts. Everything else depends on GetSource finding a
    ''' source that holds it.
    ''' </summary>
    Friend Function HasFileOrString(ByVal vstrFileOrKey As String) As Boolean
        Select Case meintMedType
            Case genuMT.Pho
                If StrBeginsWith(vstrFileOrKey.ToUpper, "HAPI:".ToUpper, True) Then
                    Return True
                ElseIf StrBeginsWith(vstrFileOrKey.ToUpper, "IPA:".ToUpper, True) Then
                    Return True
                End If
            Case Else
                If PathIsComplete(vstrFileOrKey) AndAlso FileExists(vstrFileOrKey) Then
                    Return True
                End If
        End Select
        Return (GetSource(vstrFileOrKey) IsNot Nothing)
    End Function

    ''' <summary>
    ''' Finds the first entry whose type matches and whose path matches case-insensitively.
    ''' AddSource uses this to avoid duplicates.
    ''' </summary>
    Friend Function GetSource(ByVal veintSourceType As clsMediaTypeSource.menuType, ByVal vstrFullPathOrFullPathFile As String) As clsMediaTypeSource
        Dim intSourceI As Integer
        Dim objResult As clsMediaTypeSource
        Dim objSource As clsMediaTypeSource

        If mintNSource = 0 Then
            Return Nothing
        End If
        objResult = Nothing
        For intSourceI = 1 To mintNSource
            objSource = mSource(intSourceI)
            If objSource.meintSourceType = veintSourceType AndAlso UCase(objSource.mstrSource) = UCase(vstrFullPathOrFullPathFile) Then
                objResult = objSource
                Exit For
            End If
        Next intSourceI
        Return objResult
    End Function

    ''' <summary>
    ''' Returns the first entry that can supply the key: a folder holding that file or a collection
    ''' reporting it through HasMed. Order of entries sets which one is returned.
    ''' </summary>
    Friend Function GetSource(ByVal vstrFileOrKey As String) As clsMediaTypeSource
        '   Not allowed: Called with vstrFileOrKey = "<pfad>\f1\f2.wav"
        If (InStr(vstrFileOrKey, ":", CompareMethod.Binary) > 0 And InStr(vstrFileOrKey, DirSep(), CompareMethod.Binary) > 0 Or _
            InStr(vstrFileOrKey, DirSep() & DirSep(), CompareMethod.Binary) > 0) AndAlso _
            FileExists(vstrFileOrKey) Then
            ' Because And binds tighter than Or, the test is (colon and separator) or double
            ' separator, and the file must also exist. Example: an existing "C:\x\y.wav" returns
            ' Nothing here.
            Return Nothing
        End If
        '-----------------------------------------------------------------------------
        Dim clsSource As clsMediaTypeSource
        ' Not read anywhere below.
        Dim strSource As String
        Dim strResult As String
        Dim intSourceI As Integer
        Dim objThisSource As clsMediaTypeSource

        clsSource = Nothing
        If mintNSource > 0 Then
            For intSourceI = 1 To mintNSource
                Select Case mSource(intSourceI).meintSourceType
                    Case clsMediaTypeSource.menuType.Folder
                        strSource = mSource(intSourceI).mstrSource
                        If strSource <> "" Then
                            If FileExists(strSource, vstrFileOrKey) Then
                                objThisSource = mSource(intSourceI)
                                clsSource = objThisSource
                                Exit For
                            End If
                        End If
                    Case clsMediaTypeSource.menuType.MediaColl
                        strResult = mSource(intSourceI).mstrSource
                        If strResult <> "" Then
                            If gMediaCollManager.HasMed(strResult, meintMedType, vstrFileOrKey) Then
                                objThisSource = mSource(intSourceI)
                                clsSource = objThisSource
                                Exit For
                            End If
                        End If
                End Select
            Next intSourceI
        End If
        Return clsSource
    End Function

    ''' <summary>
    ''' Returns Nothing when the stored index is 0 or out of range. The setter accepts only an
    ''' object already in the list, compared by identity; anything else leaves the destination
    ''' unchanged.
    ''' </summary>
    Friend Property DestForNewFiles() As clsMediaTypeSource
        Get
            If mintNSource = 0 Or _
            mintDestForNew < 1 Or _
           mintDestForNew > mintNSource Then
                Return Nothing
            Else
                Return mSource(mintDestForNew)
            End If
        End Get
        Set(ByVal value As clsMediaTypeSource)
            Dim intI As Integer
            intI = IndexOf(value)
            If intI > 0 Then mintDestForNew = intI
        End Set
    End Property

    ''' <summary>
    ''' Replaces this list with fresh entries parented to this object, each filled by the entry's
    ''' own CopyFrom. Dynamic entries are copied only when requested. The destination index is
    ''' remapped to the new position, or stays 0 if its entry was skipped.
    ''' </summary>
    Friend Sub CopyFrom(ByVal vSource As clsMediaTypeSources, ByVal vblnAlsoDynamicSources As Boolean)
        Dim intI As Integer
        Dim objTheSource As clsMediaTypeSource

        meintMedType = vSource.meintMedType
        ' Sized for all incoming entries even when dynamic ones are skipped, so trailing slots may
        ' stay empty.
        ReDim mSource(vSource.mintNSource)
        mintNSource = 0
        mintDestForNew = 0
        For intI = 1 To vSource.mintNSource
            objTheSource = vSource.mSource(intI)
            If vblnAlsoDynamicSources Or Not objTheSource.mblnIsDynamic Then
                mintNSource = mintNSource + 1
                mSource(mintNSource) = New clsMediaTypeSource(Me, objTheSource.meintSourceType, objTheSource.mstrSource, objTheSource.mblnIsDynamic)
                mSource(mintNSource).CopyFrom(objTheSource)
                If intI = vSource.mintDestForNew Then mintDestForNew = mintNSource
            End If
        Next intI
    End Sub

    ''' <summary>
    ''' Counts and destination indices are compared as raw values first. The loops then pair the
    ''' i-th counted entry here with the next counted entry in vComp, skipping dynamic ones there
    ''' when they are excluded.
    ''' </summary>
    Friend Function IsEqualTo(ByVal vComp As clsMediaTypeSources, _
                       ByVal vblnAlsoDynamicSources As Boolean) As Boolean
        Dim blnEqual As Boolean
        Dim intI As Integer
        Dim intJ As Integer

        blnEqual = True
        If meintMedType <> vComp.meintMedType Or _
          mintNSource <> vComp.mintNSource Or _
          mintDestForNew <> vComp.mintDestForNew Then

            blnEqual = False
        Else
            intJ = 0
            For intI = 1 To mintNSource
                If vblnAlsoDynamicSources Or Not mSource(intI).mblnIsDynamic Then
                    Do
                        intJ = intJ + 1
                        If intJ > vComp.mintNSource Then
                            blnEqual = False
                            Exit For
                        End If
                    Loop Until vblnAlsoDynamicSources Or Not vComp.mSource(intJ).mblnIsDynamic
                    If Not mSource(intI).IsEqualTo(vComp.mSource(intJ), True) Then
                        blnEqual = False
                        Exit For
                    End If
                End If
            Next intI
            If blnEqual Then
                ' Any further counted entry left in vComp after pairing means vComp has more and
                ' makes the lists unequal.
                For intI = intJ + 1 To vComp.mintNSource
                    If vblnAlsoDynamicSources Or Not vComp.mSource(intI).mblnIsDynamic Then
                        blnEqual = False
                        Exit For
                    End If
                Next intI
            End If
        End If
        Return blnEqual
    End Function

    ''' <summary>
    ''' Returns Nothing for an empty path. An entry with the same type and path (case-insensitive)
    ''' is returned as is, keeping its dynamic flag, and may be made the destination. Otherwise a
    ''' new entry is appended at the end.
    ''' </summary>
    Friend Function AddSource(ByVal veintSourceType As clsMediaTypeSource.menuType, _
                                           ByVal vblnIsDynamic As Boolean, _
                                           ByVal vstrFullPathOrFullPathFile As String, _
                                           Optional ByVal vblnSetDestForNew As Boolean = False) As clsMediaTypeSource
        Dim objSource As clsMediaTypeSource

        If String.IsNullOrEmpty(vstrFullPathOrFullPathFile) Then
            AddSource = Nothing
        Else
            objSource = GetSource(veintSourceType, vstrFullPathOrFullPathFile)
            If objSource IsNot Nothing Then
                If vblnSetDestForNew Then
                    ' The index comes from the entry's IndexInParentSources rather than from the
                    ' search position.
                    mintDestForNew = objSource.IndexInParentSources
                End If
                Return objSource
            Else
                mintNSource = mintNSource + 1
                ReDim Preserve mSource(mintNSource)
                mSource(mintNSource) = New clsMediaTypeSource(Me, veintSourceType, vstrFullPathOrFullPathFile, vblnIsDynamic)
                If vblnSetDestForNew Then
                    mintDestForNew = mintNSource
                End If
            End If
            Return mSource(mintNSource)
        End If
    End Function

    ''' <summary>
    ''' Appends entries from vSources that have no equal here, compared with IsEqualTo(..., False),
    ''' and keeps their order. Returns True only if something was added and this list was not empty
    ''' beforehand.
    ''' </summary>
    Friend Function AddSources(ByVal vSources As clsMediaTypeSources, vblnAlsoDynamicSource As Boolean) As Boolean
        Dim blnIsOfficialSource As Boolean
        Dim blnHas As Boolean
        Dim blnWasEmpty As Boolean
        Dim intSourceI As Integer
        Dim intI As Integer
        Dim objSource As clsMediaTypeSource

        blnWasEmpty = (mintNSource = 0)
        If mintNSource = 0 Then mintDestForNew = 0
        AddSources = False
        For intSourceI = 1 To vSources.mintNSource
            objSource = vSources.mSource(intSourceI)
            If vblnAlsoDynamicSource Or Not objSource.mblnIsDynamic Then
                blnHas = False
                For intI = 1 To mintNSource
                    If mSource(intI).IsEqualTo(objSource, False) Then
                        blnHas = True
                        Exit For
                    End If
                Next intI
                If Not blnHas Then
                    ' The incoming destination is taken over only while this list has none. Once
                    ' one is set, later entries no longer qualify.
                    blnIsOfficialSource = (mintDestForNew = 0 And intSourceI = vSources.mintDestForNew)
                    AddSource(objSource.meintSourceType, objSource.mblnIsDynamic, objSource.mstrSource, blnIsOfficialSource)
                    AddSources = True
                End If
            End If
        Next intSourceI
        Return AddSources And Not blnWasEmpty
    End Function

    ''' <summary>
    ''' Writes the destination number first, counted among written entries only, then type, dynamic
    ''' flag and relative path for each written entry. Every field is followed by the separator.
    ''' Example: two non-dynamic entries with the second as destination start with the DataStr form
    ''' of 2. An empty list gives an empty string.
    ''' </summary>
    Friend Function ToStringV(ByVal vstrVFPath As String, ByVal vstrVFFolder As String, ByVal vstrVFFile As String, ByVal veintVFLocation As clsFile.menuLocation, ByVal vUser As clsUser, ByVal vblnAlsoDynamicSources As Boolean) As String
        Dim intSourceI As Integer
        Dim objSource As clsMediaTypeSource
        Dim intN As Integer
        Dim intNDestForNew As Integer
        Dim strBuilder As System.Text.StringBuilder

        If mintNSource <= 0 Then
            ToStringV = ""
        Else
            intN = 0
            intNDestForNew = 0
            strBuilder = New System.Text.StringBuilder
            For intSourceI = 1 To mintNSource
                objSource = mSource(intSourceI)
                If vblnAlsoDynamicSources Or Not objSource.mblnIsDynamic Then
                    strBuilder.Append(DataStr(CShort(objSource.meintSourceType)) & mstrSOURCE_SEP)
                    strBuilder.Append(DataStr(objSource.mblnIsDynamic) & mstrSOURCE_SEP)
                    strBuilder.Append(gInstallInfo.RelativePath(genuVersion.V5, objSource.mstrSource, vstrVFPath, vstrVFFolder, vstrVFFile, veintVFLocation, vUser) & mstrSOURCE_SEP)
                    intN = intN + 1
                    If intSourceI = mintDestForNew Then intNDestForNew = intN
                End If
            Next intSourceI
            ToStringV = DataStr(intNDestForNew) & mstrSOURCE_SEP & strBuilder.ToString
        End If
    End Function

    ''' <summary>
    ''' Rebuilds the list from ToStringV output. V1 and V2 are rejected; Nothing or empty leaves the
    ''' list cleared.
    ''' </summary>
    Friend Sub FromStringV(ByVal veintVersion As genuVersion, ByVal vstrSourceSum As String, ByVal vstrVFPath As String, ByVal vstrVFFolder As String, ByVal vstrVFFile As String, ByVal veintVFLocation As clsFile.menuLocation, ByVal vUser As clsUser)
        Dim blnDynamic As Boolean
        Dim eintType As clsMediaTypeSource.menuType
        Dim shoType As Short
        Dim strSource As String
        Dim intN As Integer
        Dim intNDestForNew As Integer

        Select Case veintVersion
            Case genuVersion.V1, genuVersion.V2
                Call UnexpectedCase("")
            Case Else
                Clear()
                If vstrSourceSum IsNot Nothing Then
                    If vstrSourceSum = "" Then Exit Sub
                    Try
                        intN = 0
                        ' The loop depends on NextStr removing each field from vstrSourceSum,
                        ' which ends the loop.
                        intNDestForNew = DataInt(NextStr(vstrSourceSum, mstrSOURCE_SEP), 0)
                        mintDestForNew = 0
                        Do While vstrSourceSum <> ""
                            shoType = DataSho(NextStr(vstrSourceSum, mstrSOURCE_SEP), 0)
                            eintType = shoType
                            blnDynamic = DataBln(NextStr(vstrSourceSum, mstrSOURCE_SEP))
                            strSource = NextStr(vstrSourceSum, mstrSOURCE_SEP)
                            ' Entries with an empty path are still counted, so the destination
                            ' number written by ToStringV stays aligned with the entries.
                            intN = intN + 1
                            If Not String.IsNullOrEmpty(strSource) Then
                                ' Paths starting with "0:" are first resolved through
                                ' MedPathInstalled, then made absolute for the given file context.
                                strSource = gInstallInfo.AbsolutePath(veintVersion, MedPathInstalled(strSource), False, vstrVFPath, vstrVFFolder, vstrVFFile, veintVFLocation, vUser)
                                AddSource(eintType, blnDynamic, strSource, (intN = intNDestForNew))
                            End If
                        Loop
                    Catch exc As Exception
                    End Try
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Returns the path of the first folder entry in list order, or an empty string if there is
    ''' none.
    ''' </summary>
    Friend Function FirstFolder() As String
        Dim intSource As Integer

        FirstFolder = ""
        For intSource = 1 To mintNSource
            If mSource(intSource).meintSourceType = clsMediaTypeSource.menuType.Folder Then
                FirstFolder = mSource(intSource).mstrSource
                Exit For
            End If
        Next
    End Function

    ''' <summary>
    ''' Replaces a leading "0:" with a root chosen from the install info. Example: "0:a\b.mp3"
    ''' becomes PathAndFile of mstrInstSourcePath and "a\b.mp3" when media is not installed to disk
    ''' and that path is set. Other paths pass through unchanged.
    ''' </summary>
    Friend Shared Function MedPathInstalled(ByVal vstrIPath As String) As String
        If StrBeginsWith(vstrIPath, "0:", True) Then
            If gInstallInfo.mblnMedInstalledToHD Then
                Return PathAndFile("$", Mid(vstrIPath, Len("0:") + 1))
            ElseIf gInstallInfo.mstrInstSourcePath <> "" Then
                Return PathAndFile(gInstallInfo.mstrInstSourcePath, Mid(vstrIPath, Len("0:") + 1))
            Else
                Return PathAndFile("d:" & DirSep, Mid(vstrIPath, Len("0:") + 1))
            End If
        Else
            Return vstrIPath
        End If
    End Function


    ''' <summary>
    ''' Compares by object identity. When no entry matches, Nothing converts to 0, which callers
    ''' such as the DestForNewFiles setter treat as not found.
    ''' </summary>
    Friend Function IndexOf(ByVal vSource As clsMediaTypeSource) As Integer
        Dim intI As Integer

        For intI = 1 To Me.mintNSource
            If Me.mSource(intI) Is vSource Then
                Return intI
            End If
        Next
        Return Nothing
    End Function

    Friend ReadOnly Property ParentSources() As clsMediaSources
        Get
            Return mParentSources
        End Get
    End Property
#End Region

End Class
