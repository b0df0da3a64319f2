' Reads and writes a vocabulary title's general properties: SaveProp writes the current state into
' the property table, and LoadVT2Prop fills that state from an option record read from a VT2 file.
' SaveProp stores each value with SetProp under a fixed text key, converting non-string values
' with DataStr. Keys for the two languages end in "_1" and "_2", while index 0 of the three-slot
' arrays is written only for the main style and main character set. LoadVT2Prop copies fields from
' clsFileInfoOpt, derives values that VT2 does not carry, and sets everything else to defaults, so
' a title loaded from VT2 can later be saved with SaveProp.
Option Strict On
Option Explicit On

Partial Friend Class clsVF

#Region "Deklarationen"

#Region "Elementare Daten"
#End Region

#Region "Allgemeine Optionen"
#End Region

#Region "Optionen und Einstellungen, die ins Titlefile abgespeichert werden"
#End Region

#Region "Folder"
#End Region

#Region "TargetGroup"
#End Region

#Region "Sprachen"
    '
    '
#End Region

#Region "Andere Titel-Eigenschaften"
#End Region

#Region "Vokabel-Captions"
#End Region

#Region "Einstellungen für Training"
#End Region

    '
    '
    '
    '
    'Training-Optionen
    'CHANGE 8.0.13: affects file format, replaces FailPass + TrainOpt

    'CHANGED 9.1.13: new

#End Region

#Region "Eigenschaften speichern"

    ''' <summary>
    ''' Writes every title property into the property table, creating the table on first use. The
    ''' path, folder, file, location and user arguments are used only when the media paths are
    ''' turned into text. vblnRemoveWikiRefs writes blank wiki keys instead of the stored wiki data.
    ''' </summary>
    Private Sub SaveProp(ByVal vstrVFPath As String, ByVal vstrVFFolder As String, ByVal vstrVFFile As String, ByVal veintVFLocation As clsFile.menuLocation, ByVal vUser As clsUser, ByVal vintREQ_VERSION As Integer, Optional ByVal vblnRemoveWikiRefs As Boolean = False)

        ' CreateTableProp runs only when mdset lacks the table, so the SetProp calls below always
        ' have a table to write to.
        If Not mdset.Tables.Contains(mstrTABLE_PROP) Then
            CreateTableProp()
        End If

        ' Version und andere allgemeine Informationen
        'CHANGED 8.0.13: See header
        SetProp("ReqVersion", DataStr(vintREQ_VERSION))
        ' The required version comes from the caller, while the file version and vocabulary count
        ' come from the object's current state.
        SetProp("FileVersion", DataStr(mintFileVersion))
        SetProp("VocCount", DataStr(mintNVoc))

        ' Sprachen
        SetProp("Lang_1", mLang(1).Caption)
        ' Each language is written twice: as a display caption and as an ISO code.
        ' ISOLangCodeOrEmpty writes an empty string rather than failing when no code is known.
        SetProp("Lang_2", mLang(2).Caption)
        'CHANGED: 9.1.8: long ISO language codes (ISO 639-2 and ISO 3166)
        SetProp("LangISO_1", mLang(1).ISOLangCodeOrEmpty)
        SetProp("LangISO_2", mLang(2).ISOLangCodeOrEmpty)

        'Styles
        '
        SetProp("MainSty", DataStr(mintDefStyWrd(0)))
        ' The MainSty keys hold the word default styles for indexes 0 to 2. The _1 and _2 values
        ' are written again under the DefStyWrd keys, so both key names carry identical numbers.
        SetProp("MainSty_1", DataStr(mintDefStyWrd(1)))
        SetProp("MainSty_2", DataStr(mintDefStyWrd(2)))
        '
        SetProp("DefStyWrd_1", DataStr(mintDefStyWrd(1)))
        SetProp("DefStyWrd_2", DataStr(mintDefStyWrd(2)))
        '
        SetProp("DefStyPhr_1", DataStr(mintDefStyPhr(1)))
        SetProp("DefStyPhr_2", DataStr(mintDefStyPhr(2)))
        '
        SetProp("DefStyAddInf_1", DataStr(mintDefStyAddInf(1)))
        SetProp("DefStyAddInf_2", DataStr(mintDefStyAddInf(2)))
        '
        SetProp("MainCS", DataStr(mshoMainCS(0)))
        ' Unlike most per-language values, the main character set is also written for index 0,
        ' under the key without a suffix.
        SetProp("MainCS_1", DataStr(mshoMainCS(1)))
        SetProp("MainCS_2", DataStr(mshoMainCS(2)))
        '
        'Sonstige Titel-Eigenschaften
        '
        SetProp("SpecialChar_1", mstrSpecialChar(1))
        SetProp("SpecialChar_2", mstrSpecialChar(2))
        '
        SetProp("IMESupport_1", DataStr(mblnImeSupport(1)))
        SetProp("IMESupport_2", DataStr(mblnImeSupport(2)))
        '
        SetProp("AlignMirror_1", DataStr(mblnAlignMirror(1)))
        SetProp("AlignMirror_2", DataStr(mblnAlignMirror(2)))
        '
        SetProp("AddInfSymbol_1", DataStr(meintAddInfSymbol(1)))
        SetProp("AddInfSymbol_2", DataStr(meintAddInfSymbol(2)))

        ' Vokabel-Captions

        Dim intLang As Integer
        '
        For intLang = 1 To 2
            ' Keys are built from the language index, for example "VocCaptForm_1" and
            ' "VocCaptForm_2", giving four caption keys per language.
            SetProp("VocCaptForm_" & DataStr(intLang), DataStr(mVocCapt(intLang).meintForm))
            SetProp("VocCaptComment_" & DataStr(intLang), DataStr(mVocCapt(intLang).meintComment))
            SetProp("VocCaptAddInf_" & DataStr(intLang), DataStr(mVocCapt(intLang).meintAddInf))
            SetProp("VocCaptPhr_" & DataStr(intLang), DataStr(mVocCapt(intLang).meintPhr))
        Next intLang

        'Media Kollektionen
        For intLang = 1 To 2
            ' Media-collection slots 0 to 4 map to the Aud, Pic, Vid, Txt and Pho suffixes.
            ' LoadVT2Prop fills the same five slots for each language with that language's ISO
            ' code.
            SetProp("UseMediaCollsAud_" & DataStr(intLang), mUseMediaColls(0, intLang))
            SetProp("UseMediaCollsPic_" & DataStr(intLang), mUseMediaColls(1, intLang))
            SetProp("UseMediaCollsVid_" & DataStr(intLang), mUseMediaColls(2, intLang))
            SetProp("UseMediaCollsTxt_" & DataStr(intLang), mUseMediaColls(3, intLang))
            SetProp("UseMediaCollsPho_" & DataStr(intLang), mUseMediaColls(4, intLang))
        Next intLang

        'HAPI
        'CHANGED 8.0.13: See file format description
        SetProp("HAPILang_1", DataStr(meintHAPILang(1)))
        SetProp("HAPILang_2", DataStr(meintHAPILang(2)))

        ' Datum/Zeit
        SetProp("DateTimeChanged", DataStr(mdtmDateTimeChanged))
        SetProp("DateTimeChangedIndex", DataStr(mdtmDateTimeChangedIndex))
        SetProp("DateTimeCreated", DataStr(mdtmDateTimeCreated))
        '
        SetProp("Author", mstrAuthor)
        SetProp("AuthorType", DataStr(meintAuthorType))
        SetProp("Copyright", mstrCopyright)
        SetProp("EnterAuthor", DataStr(mblnEnterAuthor))
        SetProp("Content", mstrContents)
        SetProp("Comment", mstrComment)
        SetProp("Abbreviations", mstrAbbrev)
        'BUGFIX 2.1.10: mblnShowEditMessage and mstrEditMessage vertauscht
        SetProp("ShowEditMessage", DataStr(mblnShowEditMessage))
        SetProp("EditMessage", mstrEditMessage)
        ' The key "FileType" holds the demo flag, not a type code.
        SetProp("FileType", DataStr(mblnForDemo))

        'Media-Pfade
        For intLang = 1 To 2
            '
            SetProp("MedPathAud_" & DataStr(intLang), mMediaSources(intLang).Item(genuMT.Aud).ToStringV(vstrVFPath, vstrVFFolder, vstrVFFile, veintVFLocation, vUser, False))
            ' Each media type's source list is turned into text by ToStringV, with the title
            ' file's path, folder, file name, location and user as context, once for each
            ' language.
            SetProp("MedPathPic_" & DataStr(intLang), mMediaSources(intLang).Item(genuMT.Pic).ToStringV(vstrVFPath, vstrVFFolder, vstrVFFile, veintVFLocation, vUser, False))
            SetProp("MedPathVid_" & DataStr(intLang), mMediaSources(intLang).Item(genuMT.Vid).ToStringV(vstrVFPath, vstrVFFolder, vstrVFFile, veintVFLocation, vUser, False))
            SetProp("MedPathTxt_" & DataStr(intLang), mMediaSources(intLang).Item(genuMT.Txt).ToStringV(vstrVFPath, vstrVFFolder, vstrVFFile, veintVFLocation, vUser, False))
            SetProp("MedPathPho_" & DataStr(intLang), mMediaSources(intLang).Item(genuMT.Pho).ToStringV(vstrVFPath, vstrVFFolder, vstrVFFile, veintVFLocation, vUser, False))
        Next intLang

        'CHANGED: 9.1.8: long ISO language codes (ISO 639-2 and ISO 3166)
        SetProp("Folder", mFolder.Caption)
        ' Folder and target group are stored like the languages, as a caption plus an ISO code
        ' that may be empty.
        SetProp("FolderISO", mFolder.ISOLangCodeOrEmpty)

        'CHANGED: 9.3.8: new
        SetProp("TargetGroup", mTargetGroup.Caption)
        SetProp("TargetGroupISO", mTargetGroup.ISOLangCodeOrEmpty)

        'Eigenschaften für TrainingsDatei
        SetProp("TrainFile", mstrTrainFile)
        SetProp("TrainTypes", mstrTrainTypes)
        SetProp("TrainCont", mstrTrainCont)
        '
        'Eigenschaften für Box-Oben
        SetProp("CurTrain", DataStr(meintCurTrainType))
        SetProp("Direction", DataStr(meintDirection))
        '
        SetProp("UnitOptCommon", mUnitOptCommon.ToStringV)
        '
        Dim intTU, intPU As Integer
        '
        For intTU = 1 To 10
            For intPU = 0 To 1
                ' Writes 10 units times 2 parts, or 20 keys. For example, unit 3, part 1 gives
                ' "UnitOptSpecific_3_1".
                SetProp("UnitOptSpecific_" & DataStr(intTU) & "_" & DataStr(intPU), mUnitOptSpecific(intTU, intPU).ToStringV)
            Next intPU
        Next intTU
        '
        SetProp("TableOrientationVertical", DataStr(mblnTableOrientationVertical))
        '
        SetProp("ColsKnown", mstrColsKnown)
        '
        SetProp("SetSort", mstrSetSort)
        SetProp("SetSortTut", mstrSetSortTut)
        SetProp("SetChapDir", mstrSetChapDir)
        SetProp("SetFilter", mstrSetFilter)
        SetProp("SetChange", mstrSetChange)
        SetProp("SetEditVoc", mstrSetEditVoc)
        SetProp("SetEditAdd", mstrSetEditAdd)
        SetProp("SetEditCat", mstrSetEditCat)
        '
        SetProp("AllowSort", mstrAllowSort)
        SetProp("AllowSortTut", mstrAllowSortTut)
        SetProp("AllowChapDir", mstrAllowChapDir)
        SetProp("AllowFilter", mstrAllowFilter)
        SetProp("AllowChange", mstrAllowChange)
        SetProp("AllowEditVoc", mstrAllowEditVoc)
        SetProp("AllowEditAdd", mstrAllowEditAdd)
        SetProp("AllowEditCat", mstrAllowEditCat)
        '
        SetProp("FilterSort", DataStr(meintFilterSort))

        'CHANGED: 9.1.13: new
        If vblnRemoveWikiRefs Then
            ' The wiki keys are still written, with empty values, so the same set of keys exists
            ' whether or not the references are removed.
            SetProp("WikiBaseURL", "")
            SetProp("WikiPageName", "")
            SetProp("WikiPageURL", "")
            SetProp("WikiRevisionID", "")
            SetProp("WikiTimeStamp", "")
            SetProp("WikiLastRefresh", "")
        Else
            SetProp("WikiBaseURL", mstrWikiBaseURL)
            SetProp("WikiPageName", mstrWikiPageName)
            SetProp("WikiPageURL", mstrWikiPageURL)
            SetProp("WikiRevisionID", mstrWikiRevisionID)
            SetProp("WikiTimeStamp", mstrWikiTimeStamp)
            SetProp("WikiLastRefresh", DataStr(mdtmWikiLastRefresh))
        End If

        Dim colVoc As DataColumn
        Dim eintFT As modMain.genuFT
        '
        ' memorize explicitly set field types
        For Each colVoc In mdtabVoc.Columns
            ' The field type of each column of the vocabulary table is looked up by column name.
            ' Only types other than Unknown get a "FieldType_<column>" key, so a missing key
            ' stands for Unknown.
            eintFT = mFieldTypes.Item(colVoc.ColumnName)
            If eintFT <> modMain.genuFT.Unknown Then
                SetProp("FieldType_" & colVoc.ColumnName, DataStr(eintFT))
            End If
        Next

        'Automatisch gestarteter Text
        '
        For intLang = 1 To 2
            ' Each language's automatic text writes its own entries, given this object and its
            ' language index.
            mAutoTexts(intLang).Save(Me, intLang)
        Next intLang

    End Sub

#End Region

#Region "Eigenschaften aus VT2-Datei laden"

    ''' <summary>
    ''' Fills the title's properties from a VT2 option record. Values present in vOpt are copied or
    ''' converted. Values that VT2 does not carry (edit message, AddInf symbols, vocabulary
    ''' captions, automatic texts, wiki data, table orientation) are reset to fixed defaults. Older
    ''' file versions get some flags turned off.
    ''' </summary>
    Private Function LoadVT2Prop(ByVal vOpt As clsFileInfoOpt, ByVal vstrVFPathFile As String, ByVal veintVFLocation As clsFile.menuLocation, ByVal vUser As clsUser, ByVal vLangInfos As clsLangInfos) As Integer
        ' geladen werden:
        ' mstrCOL_STR_CAPT(), mblnForDemo, mblnImeSupport, mblnAlignMirror,
        ' mblnEnterAuthor, mAutoTexts, mintDefStyWrd, mintDefStyPhr, mintDefStyAddInf, mshoMainCS,
        ' meintDirection, meintCurTrainType, meintAuthorType, meintFilterSort, mintNVoc,
        ' mdtmDateTimeCreated, mdtmDateTimeChanged, mintReqVersion, mintFileVersion, mLang,
        ' mFolder, mstrAuthor, mstrCopyright, mstrContents, mstrComment,
        ' mstrAbbrev, mblnShowEditMessage, mstrEditMessage, mstrSpecialChar, meintAddInfSymbol,
        ' mVocCapt, mstrTrainTypes, mstrTrainCont, mblnTableOrientationVertical, mMediaSources,
        ' mstrColsKnown, mstrColsJoin, mstrSetSort, mstrSetSortTut, mstrSetChapDir,
        ' mstrSetFilter, mstrSetChange, mstrSetEditVoc, mstrSetEditAdd, mstrSetEditCat,
        ' mstrAllowSort, mstrAllowSortTut, mstrAllowChapDir, mstrAllowFilter, mstrAllowChange,
        ' mstrAllowEditVoc, mstrAllowEditAdd, mstrAllowEditCat, mstrTrainFile

        Dim intHelp As Integer
        Dim intI As Integer

        ' Datei-Eigenschaften

        mblnForDemo = vOpt.mblnForDemo

        ' These arrays are copied for index 0 as well as for both languages.
        For intI = 0 To 2
            mblnImeSupport(intI) = vOpt.mblnImeSupport(intI)
            mblnAlignMirror(intI) = vOpt.mblnAlignMirror(intI)
        Next intI

        mblnEnterAuthor = vOpt.mblnEnterAuthor

        ' Voreinstellungen für Styleeigenschaften
        '
        For intI = 0 To 2
            ' The VT2 style number is shifted down by one; for example, a stored 3 becomes 2. The
            ' phrase and AddInf defaults copy the word style, because only one style per index is
            ' read.
            mintDefStyWrd(intI) = vOpt.mintDefSty(intI) - 1
            mintDefStyPhr(intI) = mintDefStyWrd(intI)
            mintDefStyAddInf(intI) = mintDefStyWrd(intI)
            mshoMainCS(intI) = vOpt.mshoMainCS(intI)
        Next intI

        meintDirection = vOpt.meintDirection
        meintCurTrainType = vOpt.meintCurTrainType
        meintAuthorType = vOpt.meintAuthorType

        'CHANGED 8.0.5: VT2
        meintFilterSort = vOpt.meintFilterSort

        mintNVoc = vOpt.mintNVoc

        ' The time part is in hundredths of a second, so it is divided by 8,640,000 to get a
        ' fraction of a day. For example, date 40000 with time 4,320,000 gives 40000.5, which is
        ' noon of that day.
        mdtmDateTimeCreated = DtmOfDbl(vOpt.mintDateCreated + vOpt.mintTimeCreated / (24 * 60 * 60 * 100))
        mdtmDateTimeChangedIndex = DtmOfDbl(vOpt.mintIndexDate + vOpt.mintIndexTime / (24 * 60 * 60 * 100))
        ' Only the index date is read, so the change date is set equal to it.
        mdtmDateTimeChanged = mdtmDateTimeChangedIndex

        mintReqVersion = vOpt.mintReqVersion
        mintFileVersion = vOpt.mintFileVersion

        'Folder in mehrsprachiges Objekt wandeln
        Folder = New clsLanguage(vOpt.mstrFolder, vLangInfos)

        'Language
        ' CHANGED 5.2.3
        For intHelp = 0 To 2
            ' Index 0 is built too, using the global language infos, while Folder uses the
            ' vLangInfos argument. The column caption for each index comes from the language
            ' caption.
            mLang(intHelp) = New clsLanguage(vOpt.mstrLang(intHelp), modMain.gLangInfos)
            mstrCOL_STR_CAPT(intHelp) = mLang(intHelp).Caption
            If intHelp > 0 Then
                For intI = 0 To 4
                    mUseMediaColls(intI, intHelp) = mLang(intHelp).ISOLang
                Next

            End If
            'CHANGED 8.0.2: update for VT2
            If vOpt.mstrHAPILang_VT2(intHelp) = "" Then
                ' With no HAPI name stored, the HAPI language is derived from the language string.
                ' MaxInt makes index 0 use language 1.
                meintHAPILang(intHelp) = modMain.gLangInfos.HAPILang(vOpt.mstrLang(MaxInt(intHelp, 1)))
            Else
                meintHAPILang(intHelp) = clsHAPI.HAPILangOfName(vOpt.mstrHAPILang_VT2(intHelp))
            End If
        Next

        ' Titeleigenschaften
        InferTargetGroup()
        mstrAuthor = vOpt.mstrAuthor
        mstrCopyright = vOpt.mstrCopyright
        mstrContents = vOpt.mstrContent
        mstrComment = vOpt.mstrComment
        mstrAbbrev = vOpt.mstrAbbrev
        ' The edit message is not read from vOpt, so it is always turned off and emptied.
        mblnShowEditMessage = False
        mstrEditMessage = ""
        For intHelp = 0 To 2
            ' The special characters are converted by UnicodeText using the main character set of
            ' the same index.
            mstrSpecialChar(intHelp) = UnicodeText(vOpt.mshoMainCS(intHelp), vOpt.mstrSpecialChar(intHelp))
        Next

        ' Training
        mstrTrainTypes = vOpt.mstrTrainTypes
        ' Later in this method, mstrTrainTypes is padded with "0" or cut to exactly 20 characters.
        ' For example, "11010" becomes "11010" followed by fifteen zeros. Then character 10 is
        ' overwritten with character 5.
        mstrTrainCont = vOpt.mstrTrainCont
        'CHANGED 5.2.3 (ex-05.04.01): Änderung der Tabellenansichts-Orientierung wird nicht abgespeichert
        ' Nachteil wäre, daß z. B. zwei "schmale" Spalten nebeneinander stünden, obwohl
        ' die Fensterbreite nicht reicht
        mblnTableOrientationVertical = False

        ' Voreinstellungen für Media-Pfade
        Dim v_strVFPath As String
        Dim v_strVFFolder As String
        Dim v_strVFFile As String
        ' Splits the VT2 file path into directory, containing folder and file name, which
        ' AbsolutePathVT2 needs to resolve stored media paths.
        v_strVFPath = modCommonFile.PathOf(vstrVFPathFile)
        v_strVFFolder = modCommonFile.FolderOfPath(v_strVFPath)
        v_strVFFile = modCommonFile.FileOf(vstrVFPathFile)
        'CHANGED 2.3.0: neue Media-Pfad-Eigenschaften
        For intHelp = 1 To 2
            ' A new source set replaces any earlier one for each language. Folder sources for Aud,
            ' Pic, Vid, Txt and Pho come from mstrMedPath indexes 0 to 4, and dynamic sources are
            ' added after those fixed folders.
            mMediaSources(intHelp) = New clsMediaSources()
            With mMediaSources(intHelp)
                .Item(genuMT.Aud).AddSource(clsMediaTypeSource.menuType.Folder, False, gInstallInfo.AbsolutePathVT2(vOpt.mstrMedPath(0), False, v_strVFPath, v_strVFFolder, v_strVFFile, veintVFLocation, vUser), True)
                .Item(genuMT.Pic).AddSource(clsMediaTypeSource.menuType.Folder, False, gInstallInfo.AbsolutePathVT2(vOpt.mstrMedPath(1), False, v_strVFPath, v_strVFFolder, v_strVFFile, veintVFLocation, vUser), True)
                .Item(genuMT.Vid).AddSource(clsMediaTypeSource.menuType.Folder, False, gInstallInfo.AbsolutePathVT2(vOpt.mstrMedPath(2), False, v_strVFPath, v_strVFFolder, v_strVFFile, veintVFLocation, vUser), True)
                .Item(genuMT.Txt).AddSource(clsMediaTypeSource.menuType.Folder, False, gInstallInfo.AbsolutePathVT2(vOpt.mstrMedPath(3), False, v_strVFPath, v_strVFFolder, v_strVFFile, veintVFLocation, vUser), True)
                .Item(genuMT.Pho).AddSource(clsMediaTypeSource.menuType.Folder, False, gInstallInfo.AbsolutePathVT2(vOpt.mstrMedPath(4), False, v_strVFPath, v_strVFFolder, v_strVFFile, veintVFLocation, vUser), True)
                .AddDynamicSources(Me, intHelp, gInstallInfo)
            End With
        Next

        'Column-Properties
        mstrColsKnown = vOpt.mstrColsKnown
        '
        mstrColsJoin = vOpt.mstrColsJoin

        ' Weitere Einstellungen

        mstrSetSort = vOpt.mstrSetSort
        mstrSetSortTut = vOpt.mstrSetSortTut
        mstrSetChapDir = vOpt.mstrSetChapDir
        mstrSetFilter = vOpt.mstrSetFilter
        mstrSetChange = vOpt.mstrSetChange
        mstrSetEditVoc = vOpt.mstrSetEditVoc
        mstrSetEditAdd = vOpt.mstrSetEditAdd
        mstrSetEditCat = vOpt.mstrSetEditCat
        '
        mstrAllowSort = vOpt.mstrAllowSort
        mstrAllowSortTut = vOpt.mstrAllowSortTut
        mstrAllowChapDir = vOpt.mstrAllowChapDir
        mstrAllowFilter = vOpt.mstrAllowFilter
        mstrAllowChange = vOpt.mstrAllowChange
        mstrAllowEditVoc = vOpt.mstrAllowEditVoc
        mstrAllowEditAdd = vOpt.mstrAllowEditAdd
        mstrAllowEditCat = vOpt.mstrAllowEditCat

        'CHANGE 8.0.13: new
        mUnitOptCommon.FromStringVT2(vOpt.mstrTrain(0))
        ' disable TV2Unit, which does not exist in VT2
        For intI = 1 To 10
            ' Every specific unit option is marked inactive first, before the loop below loads
            ' each one from its VT2 text.
            For intHelp = 0 To 1
                mUnitOptSpecific(intI, intHelp).IsActive = False
            Next
        Next
        ' MinInt(20, 10) always yields 10, so this loop covers units 1 to 10. Source index 2 *
        ' intI - 1 + intHelp runs from 1 (unit 1, part 0) to 20 (unit 10, part 1), so
        ' vOpt.mstrTrain needs indices 0 to 20, with 0 taken by the common options above.
        For intI = 1 To MinInt(20, 10)
            For intHelp = 0 To 1
                mUnitOptSpecific(intI, intHelp).FromStringVT2(vOpt.mstrTrain(2 * intI - 1 + intHelp))
            Next
        Next
        '
        mstrTrainFile = vOpt.mstrTrainFile

        ' For these specific training files, a default special-character set is given to language
        ' 1, but only when none was loaded.
        Select Case mstrTrainFile
            Case "Fra-Der-20020202-020202-LKG", "Fra-Gru-20020202-020202-LKG"
                If mstrSpecialChar(1) = "" Then
                    mstrSpecialChar(1) = "çÇëËïÏœŒ"
                End If
            Case "Spa-Der-20020202-020202-LKG", "Spa-Gru-20020202-020202-LKG"
                If mstrSpecialChar(1) = "" Then
                    mstrSpecialChar(1) = "ñÑ¡¿"
                End If
        End Select

        ' Files below version 20022 get IME support and mirrored alignment turned off for both
        ' languages. Index 0 keeps the value copied from vOpt.
        If mintFileVersion < 20022 Then
            ' IME Support voreinstellungen für ältere Dateien implizit als ausgeschaltet
            ' Satz-/Spiegelverkehrte Darstellung voreinstellungen für ältere Dateien
            For intHelp = 1 To 2
                mblnImeSupport(intHelp) = False
                mblnAlignMirror(intHelp) = False
            Next intHelp
        End If

        If mintFileVersion < 20024 Then
            mblnEnterAuthor = False
        End If

        ' Voreinstellungen für automatisch gestarteten Text
        For intI = 1 To 2
            ' The automatic texts and vocabulary captions are not read from VT2. They always start
            ' from their preset values.
            mAutoTexts(intI).SetPrefs()
        Next intI

        ' Voreinstellung für alle AddInfsSymbols: Normal (wegen Abwärtskompatibilität)
        meintAddInfSymbol(1) = clsVP.menuAddInfSymbol.Normal
        ' Both AddInf symbols are always set to Normal, since VT2 holds no value for them.
        meintAddInfSymbol(2) = clsVP.menuAddInfSymbol.Normal

        ' Voreinstellung für VocCapt
        mVocCapt(1).SetPrefs()
        mVocCapt(2).SetPrefs()

        ' Für alte Fassungen, die die langen Voc-Richtungen (Type>10 nicht kennen)
        ' diese auf Viereck anpassen
        mstrTrainTypes = Left(mstrTrainTypes & StrDup(20, "0"c), 20)
        '
        Mid(mstrTrainTypes, 10, 1) = Mid(mstrTrainTypes, 5, 1)
        ' da kein Vieleck mehr

        'CHANGED 9.1.3: new
        mstrWikiBaseURL = ""
        ' VT2 titles carry no wiki link, so all wiki fields are cleared and the last refresh
        ' becomes the minimum date.
        mstrWikiPageName = ""
        mstrWikiPageURL = ""
        mstrWikiRevisionID = ""
        mstrWikiTimeStamp = ""
        mdtmWikiLastRefresh = DtmMinValue()

    End Function

#End Region

End Class
