' Keeps a per-language table of recorded audio entries and carries each recording through a fixed
' pipeline: the raw PCM copy is cut into one folder, normalized into a second, encoded to MP3 in a
' third, and finally merged into product media collections. The constructor derives all folder and
' collection paths from one base path and the language, then opens those collections. The Step
' methods share these paths and collections and move an entry's mintStepDone from 1 to 4. The
' entry list is a 1-based array with a lazily rebuilt hash index for key lookup. It is persisted
' as a line-based data file, with text and XML exports.
Option Compare Binary
Option Explicit On
Option Strict On

Friend Class clsZAudioTable

    ''' <summary>
    ''' Each entry's relative folder-file name is reused under every one of these folders, so the
    ''' cut WAV, normalized WAV and MP3 of one entry differ only by folder and suffix.
    ''' </summary>
    Friend Const mstrFOLDER_CUT As String = "Audio_PCM_raw"
    Friend Const mstrFOLDER_NORM As String = "Audio_PCM_normalized"
    Friend Const mstrFOLDER_MP3_AS_REF As String = "Audio_MP3" 'entspricht Sources
    Friend Const mstrFOLDER_MP3_COLL As String = "Audio_MediaColl" 'entspricht MP3

    ''' <summary>
    ''' These prefixes are combined with the language code to name the two media collections and the
    ''' data file, for example "AudioTable_" &amp; code &amp; data suffix.
    ''' </summary>
    Private Const mstrMEDIA_COLL_FILE_BASE_PCM As String = "MediaColl-PCM_"
    Private Const mstrMEDIA_COLL_FILE_BASE_MP3 As String = "MediaColl-MP3_"
    Private Const mstrTABLE_FILE_BASE As String = "AudioTable_"

    ''' <summary>
    ''' Inserted into backup file names by CreateBackup, and searched for in AvailableLanguages so
    ''' that backups are not listed as languages.
    ''' </summary>
    Friend Const mstrFILE_NAME_BIT_BACKUP As String = "_backup_"

    Friend Const mstrSUFFIX_WAV As String = ".wav"
    Friend Const mstrSUFFIX_MP3 As String = ".mp3"


    Private mISOLang As clsISOLang
    Private mstrDataPathFile As String

    Private mstrBasePath As String
    Private mstrBasePathCut As String
    Private mstrBasePathNorm As String
    Private mstrBasePathMp3AsRef As String
    Private mstrBasePathMp3Coll As String

    ''' <summary>
    ''' Cut-PCM and MP3 reference collections; Step1, Step3 and AddDuplicate register files in them,
    ''' and Save and Dispose must reach them.
    ''' </summary>
    Private mMediaCollCut As clsMediaColl
    Private mMediaCollMP3AsRef As clsMediaColl
    ''' <summary>
    ''' Stays Nothing when the phonetic MP3 collection file is absent; Step6_AddIPA passes it to
    ''' clsVPhon either way.
    ''' </summary>
    Private mMediaTypeSourcesIPA As clsMediaTypeSources
    Private mstrMergeFile() As String
    ''' <summary>
    ''' 1-based like mFile: slot 0 is never filled, and mintNMerge is both the count and the highest
    ''' used index.
    ''' </summary>
    Private mMediaCollMP3Merge() As clsMediaCollMerge
    Private mintNMerge As Integer

    Private mWavCutOpt As clsWavCutOpt

    ''' <summary>
    ''' Entries occupy indices 1 to mintNFile; index 0 is unused; mintMFile is the current upper
    ''' bound of the array, which can exceed mintNFile after Clear or growth in NewFile.
    ''' </summary>
    Private mFile() As clsZAudioTableFile
    Private mintNFile As Integer
    Private mintMFile As Integer
    ''' <summary>
    ''' Positions into mFile ordered by KeyHash, valid only while mblnHashIndexValid is True; any
    ''' change to the set or order of entries must reset that flag.
    ''' </summary>
    Private mintHashIndex() As Integer
    Private mblnHashIndexValid As Boolean


    ''' <summary>
    ''' Opens or recreates the two per-language media collections, optionally opens the merge
    ''' collections, and links the phonetic source if its file exists. The table entries themselves
    ''' are not loaded here; LoadData must be called for that.
    ''' </summary>
    Friend Sub New(ByVal vstrBasePath As String, _
        ByVal vISOLang As clsISOLang, _
        Optional ByVal vblnCreateNew As Boolean = False, _
        Optional ByVal vblnOpenMediaCollMP3Merge As Boolean = False, _
        Optional ByVal veintMergeVersion As genuVersion = genuVersion.V5)

        Dim strDirMediaColl As String
        Dim strMediaCollBase As String


        mstrBasePath = vstrBasePath
        ' A trailing separator is needed because every later path is built by joining onto this
        ' base.
        AddDirSep(mstrBasePath)

        mISOLang = vISOLang

        ' The data file lives directly in the base folder, named by FileNameData, for example base
        ' & "AudioTable_" & language code & data suffix.
        mstrDataPathFile = PathAndFile(mstrBasePath, FileNameData())

        mstrBasePathCut = PathAndFile(mstrBasePath, mstrFOLDER_CUT)

        strMediaCollBase = mstrMEDIA_COLL_FILE_BASE_PCM & FileNameBitOfISOLang()
        strDirMediaColl = PathAndFile(mstrBasePathCut, strMediaCollBase)
        ' On create-new, any existing collection at this path is deleted after its directory tree
        ' is ensured, and the collection is opened with False instead of the True used for reuse.
        If vblnCreateNew Then
            CreateDirTree(strDirMediaColl, True)
            SecureKill(strDirMediaColl)
            mMediaCollCut = New clsMediaColl(clsVF.menuAuthorType.Publisher, _
                          genuVersion.V5, _
                          strDirMediaColl, _
                          False)
        Else
            mMediaCollCut = New clsMediaColl(clsVF.menuAuthorType.Publisher, _
                           genuVersion.V5, _
                           strDirMediaColl, _
                           True)
        End If
        mstrBasePathNorm = PathAndFile(mstrBasePath, mstrFOLDER_NORM)

        mstrBasePathMp3AsRef = PathAndFile(mstrBasePath, mstrFOLDER_MP3_AS_REF)
        strMediaCollBase = mstrMEDIA_COLL_FILE_BASE_MP3 & FileNameBitOfISOLang()
        strDirMediaColl = PathAndFile(mstrBasePathMp3AsRef, strMediaCollBase)
        If vblnCreateNew Then
            CreateDirTree(strDirMediaColl, True)
            SecureKill(strDirMediaColl)
            mMediaCollMP3AsRef = New clsMediaColl(clsVF.menuAuthorType.Publisher, _
                                genuVersion.V5, _
                                strDirMediaColl, _
                                False)
        Else
            mMediaCollMP3AsRef = New clsMediaColl(clsVF.menuAuthorType.Publisher, _
                       genuVersion.V5, _
                       strDirMediaColl, _
                       True)
        End If
        mstrBasePathMp3Coll = PathAndFile(mstrBasePath, mstrFOLDER_MP3_COLL)


        ' Merge collections are added only for version V3; asking for them with any other version
        ' is reported through UnexpectedCase and leaves mintNMerge at 0.
        mintNMerge = 0
        If vblnOpenMediaCollMP3Merge And (veintMergeVersion = genuVersion.V3) Then
            ' Each language gets a fixed set of collection names; the W ones use InclusiveWrd and
            ' the S ones use ExclusivePhr, each paired with a product value that Step4_Merge later
            ' tests against entries through Matches.
            If vISOLang.IsGerman Then
                Call AddMerge("Audio-De-W-V3mult", clsMediaCollMerge.menuCont.InclusiveWrd, clsMediaCollMerge.menuProduct.Multiple, vblnCreateNew)
                Call AddMerge("Audio-De-W-V3Bu", clsMediaCollMerge.menuCont.InclusiveWrd, clsMediaCollMerge.menuProduct.ExclusiveBu, vblnCreateNew)
                Call AddMerge("Audio-De-W-V3En", clsMediaCollMerge.menuCont.InclusiveWrd, clsMediaCollMerge.menuProduct.ExclusiveEn, vblnCreateNew)
                Call AddMerge("Audio-De-W-V3Fr", clsMediaCollMerge.menuCont.InclusiveWrd, clsMediaCollMerge.menuProduct.ExclusiveFr, vblnCreateNew)
                Call AddMerge("Audio-De-W-V3It", clsMediaCollMerge.menuCont.InclusiveWrd, clsMediaCollMerge.menuProduct.ExclusiveIt, vblnCreateNew)
                Call AddMerge("Audio-De-W-V3Sp", clsMediaCollMerge.menuCont.InclusiveWrd, clsMediaCollMerge.menuProduct.ExclusiveSp, vblnCreateNew)

                Call AddMerge("Audio-De-S-V3Bu", clsMediaCollMerge.menuCont.ExclusivePhr, clsMediaCollMerge.menuProduct.InclusiveBu, vblnCreateNew)
                Call AddMerge("Audio-De-S-V3En", clsMediaCollMerge.menuCont.ExclusivePhr, clsMediaCollMerge.menuProduct.InclusiveEn, vblnCreateNew)
                Call AddMerge("Audio-De-S-V3Fr", clsMediaCollMerge.menuCont.ExclusivePhr, clsMediaCollMerge.menuProduct.InclusiveFr, vblnCreateNew)
                Call AddMerge("Audio-De-S-V3It", clsMediaCollMerge.menuCont.ExclusivePhr, clsMediaCollMerge.menuProduct.InclusiveIt, vblnCreateNew)
                Call AddMerge("Audio-De-S-V3Sp", clsMediaCollMerge.menuCont.ExclusivePhr, clsMediaCollMerge.menuProduct.InclusiveSp, vblnCreateNew)
            ElseIf vISOLang.IsEnglish Then
                Call AddMerge("Audio-En-W-V3Bu", clsMediaCollMerge.menuCont.InclusiveWrd, clsMediaCollMerge.menuProduct.InclusiveBu, vblnCreateNew)
                Call AddMerge("Audio-En-W-V3En", clsMediaCollMerge.menuCont.InclusiveWrd, clsMediaCollMerge.menuProduct.InclusiveEn, vblnCreateNew)
                Call AddMerge("Audio-En-S-V3Bu", clsMediaCollMerge.menuCont.ExclusivePhr, clsMediaCollMerge.menuProduct.InclusiveBu, vblnCreateNew)
                Call AddMerge("Audio-En-S-V3En", clsMediaCollMerge.menuCont.ExclusivePhr, clsMediaCollMerge.menuProduct.InclusiveEn, vblnCreateNew)
            ElseIf vISOLang.IsFrench Then
                Call AddMerge("Audio-Fr-W-V3Fr", clsMediaCollMerge.menuCont.InclusiveWrd, clsMediaCollMerge.menuProduct.InclusiveFr, vblnCreateNew)
                Call AddMerge("Audio-Fr-S-V3Fr", clsMediaCollMerge.menuCont.ExclusivePhr, clsMediaCollMerge.menuProduct.InclusiveFr, vblnCreateNew)
            ElseIf vISOLang.IsItalian Then
                Call AddMerge("Audio-It-W-V3It", clsMediaCollMerge.menuCont.InclusiveWrd, clsMediaCollMerge.menuProduct.InclusiveIt, vblnCreateNew)
                Call AddMerge("Audio-It-S-V3It", clsMediaCollMerge.menuCont.ExclusivePhr, clsMediaCollMerge.menuProduct.InclusiveIt, vblnCreateNew)
            ElseIf vISOLang.IsSpanish Then
                Call AddMerge("Audio-Sp-W-V3Sp", clsMediaCollMerge.menuCont.InclusiveWrd, clsMediaCollMerge.menuProduct.InclusiveSp, vblnCreateNew)
                Call AddMerge("Audio-Sp-S-V3Sp", clsMediaCollMerge.menuCont.ExclusivePhr, clsMediaCollMerge.menuProduct.InclusiveSp, vblnCreateNew)
            End If
        ElseIf vblnOpenMediaCollMP3Merge Then
            ' Reached only when merge collections were requested with a version other than V3.
            Call UnexpectedCase("")
        End If


        Dim strMediaCollMP3Name As String
        ' Stays empty for languages outside the five handled ones, so the file-exists check below
        ' then tests a name built from an empty base.
        strMediaCollMP3Name = ""
        If vISOLang.IsGerman Then
            strMediaCollMP3Name = "Phon-De-WS-V3mult"
        ElseIf vISOLang.IsEnglish Then
            strMediaCollMP3Name = "Phon-En-WS-V3mult"
        ElseIf vISOLang.IsFrench Then
            strMediaCollMP3Name = "Phon-Fr-WS-V3Fr"
        ElseIf vISOLang.IsItalian Then
            strMediaCollMP3Name = "Phon-It-WS-V3It"
        ElseIf vISOLang.IsSpanish Then
            strMediaCollMP3Name = "Phon-Sp-WS-V3Sp"
        End If

        ' The phonetic source is attached only when the collection file with the V5 suffix already
        ' exists; otherwise Step6 works with Nothing as its source.
        If FileExists(PathAndFile(mstrBasePathMp3Coll, strMediaCollMP3Name) & gstrSUFFIX_MI(genuVersion.V5)) Then
            mMediaTypeSourcesIPA = New clsMediaTypeSources(Nothing, genuMT.Pho)
            mMediaTypeSourcesIPA.AddSource(clsMediaTypeSource.menuType.MediaColl, _
                                           False, _
                                           PathAndFile(mstrBasePathMp3Coll, strMediaCollMP3Name) & gstrSUFFIX_MI(genuVersion.V5), _
                                           False)
        Else
            mMediaTypeSourcesIPA = Nothing
        End If

        mWavCutOpt = New clsWavCutOpt
        mWavCutOpt.SetPrefs()

    End Sub

    Private Function FileNameData() As String
        Return FileNameData(mISOLang)
    End Function

    ''' <summary>
    ''' Shared so that callers can build the data file name for any language without creating a
    ''' table.
    ''' </summary>
    Friend Shared Function FileNameData(ByVal vISOLang As clsISOLang) As String
        Return mstrTABLE_FILE_BASE & FileNameBitOfISOLang(vISOLang) & gstrSUFFIX_DT(genuVersion.V5)
    End Function

    ''' <summary>
    ''' Wildcard pattern that matches every language's data file and also its backup copies, which
    ''' AvailableLanguages filters out afterwards.
    ''' </summary>
    Friend Shared Function FileNameDataAsterisk() As String
        Return mstrTABLE_FILE_BASE & "*" & gstrSUFFIX_DT(genuVersion.V5)
    End Function

    ''' <summary>
    ''' Lists the languages that have a data file in vstrPath by taking the text between the table
    ''' prefix and the data suffix of each file name, for example "AudioTable_XX" plus suffix gives
    ''' "XX". Returns Nothing when no usable file is found.
    ''' </summary>
    Friend Shared Function AvailableLanguages(ByVal vstrPath As String, _
                                              ByVal vLangInfos As clsLangInfos, _
                                              ByVal veintDisplayLang As clsLangInfo.menuDisplayLang, _
                                              ByVal vblnEnglishIfEmpty As Boolean) As clsLanguage()
        Dim astrTablePathFile() As String
        Dim strFileDataOnly As String
        Dim strLang As String
        Dim lngTable As Integer
        Dim lngIsoLang As Integer
        Dim audLanguage() As clsLanguage


        astrTablePathFile = SecureGetFiles(vstrPath, FileNameDataAsterisk())
        If astrTablePathFile Is Nothing OrElse astrTablePathFile.Length = 0 Then
            Return Nothing
        End If

        audLanguage = Nothing
        ' The array is sized for every matched file and trimmed later, because backups and empty
        ' names are skipped.
        ReDim audLanguage(0 To astrTablePathFile.Length - 1)
        lngIsoLang = 0

        For lngTable = 0 To astrTablePathFile.Length - 1
            strFileDataOnly = FileOf(astrTablePathFile(lngTable))
            strLang = NoSuffix(NoPrefix(strFileDataOnly, mstrTABLE_FILE_BASE, False), _
                                             gstrSUFFIX_DT(genuVersion.V5), False)
            If Not String.IsNullOrEmpty(strLang) Then
                ' The case-insensitive test drops names such as "XX_backup_" plus a date, which
                ' CreateBackup produces next to the data file.
                If InStr(UCase(strLang), UCase(mstrFILE_NAME_BIT_BACKUP)) > 0 Then
                    'ignore Backup-file
                Else
                    audLanguage(lngIsoLang) = New clsLanguage(strLang, _
                                                          vLangInfos, _
                                                          veintDisplayLang, _
                                                          vblnEnglishIfEmpty)
                    lngIsoLang += 1
                End If
            End If
        Next lngTable

        ' With three files of which one is a backup, lngIsoLang ends at 2, so the array is cut
        ' from 3 slots to 2; with none left, Nothing is returned instead of an empty array.
        If lngIsoLang = 0 Then
            Return Nothing
        ElseIf lngIsoLang < astrTablePathFile.Length Then
            ReDim Preserve audLanguage(0 To lngIsoLang - 1)
            Return audLanguage
        Else
            Return audLanguage
        End If

    End Function

    Private Function FileNameTxt() As String
        Return FileNameTxt(mISOLang)
    End Function

    ''' <summary>
    ''' Name of the tab-separated text export written by SaveTable, beside the data file in the base
    ''' folder.
    ''' </summary>
    Friend Shared Function FileNameTxt(ByVal vISOLang As clsISOLang) As String
        Return mstrTABLE_FILE_BASE & FileNameBitOfISOLang(vISOLang) & ".txt"
    End Function

    Private Function FileNameXml() As String
        Return FileNameXml(mISOLang)
    End Function

    Friend Shared Function FileNameXml(ByVal vISOLang As clsISOLang) As String
        Return mstrTABLE_FILE_BASE & FileNameBitOfISOLang(vISOLang) & ".xml"
    End Function

    ''' <summary>
    ''' Single source of the language part of every file and collection name, so the data file and
    ''' collection names stay consistent.
    ''' </summary>
    Private Shared Function FileNameBitOfISOLang(ByVal vISOLang As clsISOLang) As String
        Return vISOLang.CodeUCase(True)
    End Function

    Private Function FileNameBitOfISOLang() As String
        Return FileNameBitOfISOLang(mISOLang)
    End Function

    Friend ReadOnly Property DataPathFile() As String
        Get
            Return mstrDataPathFile
        End Get
    End Property

    Friend ReadOnly Property BasePathCut() As String
        Get
            Return mstrBasePathCut
        End Get
    End Property

    Friend ReadOnly Property BasePathNormalized() As String
        Get
            Return mstrBasePathNorm
        End Get
    End Property

    Friend ReadOnly Property BasePathMP3AsRef() As String
        Get
            Return mstrBasePathMp3AsRef
        End Get
    End Property

    Friend ReadOnly Property BasePathMP3Coll() As String
        Get
            Return mstrBasePathMp3Coll
        End Get
    End Property

    Friend ReadOnly Property FileCount() As Integer
        Get
            Return mintNFile
        End Get
    End Property

    ''' <summary>
    ''' vintIFile is 1-based and valid from 1 to FileCount; index 0 holds no entry.
    ''' </summary>
    Friend Function File(ByVal vintIFile As Integer) As clsZAudioTableFile
        Return mFile(vintIFile)
    End Function

    ''' <summary>
    ''' Grows the merge array by one on each call and stores the collection at the new top index, so
    ''' the first merge lands at index 1.
    ''' </summary>
    Private Sub AddMerge(ByVal vstrMergeFileBase As String, _
                       ByVal veintCont As clsMediaCollMerge.menuCont, _
                       ByVal veintProduct As clsMediaCollMerge.menuProduct, _
                       ByVal vblnCreateNew As Boolean)

        mintNMerge += 1
        ReDim Preserve mMediaCollMP3Merge(0 To mintNMerge)
        mMediaCollMP3Merge(mintNMerge) = New clsMediaCollMerge(PathAndFile(mstrBasePathMp3Coll, vstrMergeFileBase), _
                                                    veintCont, veintProduct, "", vblnCreateNew)

    End Sub

    ''' <summary>
    ''' Only resets the count and the index flag; the array and its capacity are kept, and later
    ''' NewFile calls overwrite the old slots.
    ''' </summary>
    Friend Sub Clear()

        mintNFile = 0
        mblnHashIndexValid = False

    End Sub

    ''' <summary>
    ''' Only ever grows the array; a smaller request leaves capacity unchanged, and the new upper
    ''' bound equals vintNewDim.
    ''' </summary>
    Friend Sub ReDimFile(ByVal vintNewDim As Integer)

        If vintNewDim > mintMFile Then
            mintMFile = vintNewDim
            ReDim Preserve mFile(0 To mintMFile)
        End If

    End Sub

    ''' <summary>
    ''' Collections are saved before the data file; Dispose does not save, so this must run first
    ''' when changes are to be kept.
    ''' </summary>
    Friend Sub Save()

        SaveMediaCollCut()
        SaveMediaCollMP3AsRef()
        SaveMediaCollMP3Merge()

        SaveData()

    End Sub

    Friend Sub SaveMediaCollCut()

        mMediaCollCut.Save(False)

    End Sub

    Friend Sub SaveMediaCollMP3AsRef()

        mMediaCollMP3AsRef.Save(False)

    End Sub

    ''' <summary>
    ''' Starts at 1 because merge slot 0 is never filled.
    ''' </summary>
    Friend Sub SaveMediaCollMP3Merge()

        Dim lngMerge As Integer

        For lngMerge = 1 To mintNMerge
            Call mMediaCollMP3Merge(lngMerge).mMediaColl.Save(False)
        Next lngMerge

    End Sub

    ''' <summary>
    ''' Closes and disposes every opened collection and clears the phonetic sources; the table
    ''' entries are not saved here.
    ''' </summary>
    Friend Sub Dispose()

        Dim lngMerge As Integer

        With mMediaCollCut
            .Close()
            .Dispose()
        End With
        With mMediaCollMP3AsRef
            .Close()
            .Dispose()
        End With
        For lngMerge = 1 To mintNMerge
            With mMediaCollMP3Merge(lngMerge).mMediaColl
                .Close()
                .Dispose()
            End With
        Next lngMerge
        If mMediaTypeSourcesIPA IsNot Nothing Then
            mMediaTypeSourcesIPA.Clear()
        End If

    End Sub

    Friend Sub SaveData()

        Call SaveData(mstrDataPathFile)

    End Sub

    ''' <summary>
    ''' Writes three header lines and then each entry through its own SaveData. The private LoadData
    ''' reads the header back in the same order: version, data-file format, entry count.
    ''' </summary>
    Private Sub SaveData(ByVal vstrPathFile As String)

        Dim filFile As System.IO.FileStream = Nothing
        Dim sioFile As System.IO.StreamWriter = Nothing
        Dim lngFile As Integer

        Try

            ' Ensures the folder of the target file exists before the file is created or
            ' truncated.
            CreateDirTree(vstrPathFile, True)
            filFile = New System.IO.FileStream(vstrPathFile, IO.FileMode.Create, _
                IO.FileAccess.Write, IO.FileShare.None)
            sioFile = New System.IO.StreamWriter(filFile, gencIO)

            ' LoadData rejects a file whose first header line is above 40050, so the numbers
            ' written here must stay within what the reader accepts.
            sioFile.WriteLine(DataStr(40034))
            sioFile.WriteLine(DataStr(40050))
            sioFile.WriteLine(DataStr(mintNFile))

            For lngFile = 1 To mintNFile
                With mFile(lngFile)
                    Call .SaveData(sioFile)
                End With
            Next lngFile

        Catch excError As Exception
            ' A write error is reported but not rethrown, so the data file may be left partly
            ' written.
            ErrorMsg(genuErrorLevel.High, excError, vstrPathFile, "")
        Finally
            SecureClose(sioFile, filFile)
        End Try

    End Sub

    ''' <summary>
    ''' Versions V1 and V2 are rejected; otherwise entries are read, optionally sorted by
    ''' folder-file and then de-duplicated. RemoveTwins relies on that sort, so it runs only when
    ''' vblnSortAfterLoad is set.
    ''' </summary>
    Friend Sub LoadData(ByVal veintVersion As genuVersion, _
                        ByVal vblnSortAfterLoad As Boolean, _
                        ByVal vblnRemoveTwins As Boolean)

        Select Case veintVersion
            Case genuVersion.V1, genuVersion.V2
                Call UnexpectedCase("")
            Case Else
                Call LoadData(veintVersion, mstrDataPathFile)
                If vblnSortAfterLoad Then
                    Call SortByFolderFile()
                    If vblnRemoveTwins Then
                        Call RemoveTwins()
                    End If
                End If
        End Select

    End Sub

    ''' <summary>
    ''' A missing file yields an empty table rather than an error; a version above 40050 is reported
    ''' and also empties the table.
    ''' </summary>
    Private Sub LoadData(ByVal veintVersion As genuVersion, _
                         ByVal vstrPathFile As String)

        Dim filFile As System.IO.FileStream = Nothing
        Dim sioFile As System.IO.StreamReader = Nothing
        Dim lngFile As Integer
        Dim intVersion As Integer
        Dim intVersDataFileFormat As Integer

        Select Case veintVersion
            Case genuVersion.V1, genuVersion.V2
                Call UnexpectedCase("")
            Case Else
                If Not FileExists(vstrPathFile) Then
                    Clear()
                Else
                    Try

                        filFile = New System.IO.FileStream(vstrPathFile, IO.FileMode.Open, _
                       IO.FileAccess.Read, IO.FileShare.Read)
                        sioFile = New System.IO.StreamReader(filFile, gencIO)

                        ' Unparsable or missing header lines fall back to 0 through DataInt, which
                        ' passes the version check.
                        intVersion = DataInt(sioFile.ReadLine, 0)
                        intVersDataFileFormat = DataInt(sioFile.ReadLine, 0)

                        If intVersion > 40050 Then
                            Call VersionError(vstrPathFile, intVersion)
                            Clear()
                        Else
                            mblnHashIndexValid = False
                            mintNFile = DataInt(sioFile.ReadLine, 0)
                            ' Makes sure the array has slots 1 to the stored count before each
                            ' entry constructor reads its own lines from the shared reader.
                            ReDimFile(mintNFile)

                            For lngFile = 1 To mintNFile
                                ' Each entry receives the format number read from the header, so
                                ' it can interpret its own lines in that format.
                                mFile(lngFile) = New clsZAudioTableFile(Me, veintVersion, intVersDataFileFormat, sioFile)
                            Next lngFile

                        End If


                    Catch excError As Exception
                        ' Any read error, including a truncated file, is reported, the data file is
                        ' backed up and the table is emptied, and entries already read are discarded.
                        ErrorMsg(genuErrorLevel.High, excError, vstrPathFile, "")
                        ' The damaged data file is copied aside before the table is emptied, so a
                        ' later SaveData does not destroy the only copy.
                        Call CreateBackup()
                        Clear()
                    Finally
                        SecureClose(sioFile, filFile)
                    End Try
                End If
        End Select

    End Sub

    Friend Sub SaveTable()

        Dim strPathFile As String

        strPathFile = PathAndFile(mstrBasePath, FileNameTxt())
        Call SaveTable(strPathFile)

    End Sub

    ''' <summary>
    ''' Writes the column header from clsZAudioTableFile followed by one line per entry, in UTF-16
    ''' through Encoding.Unicode, to a file that is always replaced.
    ''' </summary>
    Private Sub SaveTable(ByVal vstrPathFile As String)

        Dim filTable As System.IO.FileStream = Nothing
        Dim sioTable As System.IO.StreamWriter = Nothing
        Dim lngFile As Integer

        Try

            CreateDirTree(vstrPathFile, True)
            filTable = New System.IO.FileStream(vstrPathFile, _
            System.IO.FileMode.Create, IO.FileAccess.Write, IO.FileShare.None)
            sioTable = New System.IO.StreamWriter(filTable, _
            System.Text.Encoding.Unicode)

            Call clsZAudioTableFile.SaveTableHeader(sioTable, mISOLang)

            For lngFile = 1 To mintNFile
                Call mFile(lngFile).SaveTable(sioTable)
            Next lngFile

        Catch excError As Exception
            ErrorMsg(genuErrorLevel.High, excError, vstrPathFile, "")
        Finally
            SecureClose(sioTable, filTable)
        End Try



    End Sub

    Friend Sub SaveXML()

        Dim strPathFile As String

        strPathFile = PathAndFile(mstrBasePath, FileNameXml())
        Call SaveXML(strPathFile)

    End Sub

    ''' <summary>
    ''' Writes an audiotable root carrying the version attribute, with one file element per entry
    ''' whose content comes from the entry's SaveXML, as indented UTF-8.
    ''' </summary>
    Private Sub SaveXML(ByVal vstrPathFile As String)

        Dim filFile As New System.IO.FileStream(vstrPathFile, _
            System.IO.FileMode.Create, System.IO.FileAccess.Write, System.IO.FileShare.None)
        Dim xmlSettings As New System.Xml.XmlWriterSettings
        Dim xmlWriter As System.Xml.XmlWriter
        Dim intFile As Integer

        With xmlSettings
            .Encoding = System.Text.Encoding.UTF8
            .Indent = True
            .IndentChars = "  "
            .NewLineHandling = System.Xml.NewLineHandling.None
            .NewLineOnAttributes = False
            .OmitXmlDeclaration = False
        End With
        xmlWriter = System.Xml.XmlWriter.Create(filFile, xmlSettings)

        ' The root element is started without a preceding WriteStartDocument; the XML declaration
        ' depends on OmitXmlDeclaration being False.
        xmlWriter.WriteStartElement("audiotable")
        xmlWriter.WriteAttributeString("version", _
                                        System.Xml.XmlConvert.ToString(40050))

        For intFile = 1 To mintNFile
            xmlWriter.WriteStartElement("file")
            Call mFile(intFile).SaveXML(xmlWriter)
            xmlWriter.WriteEndElement()
        Next intFile

        xmlWriter.WriteEndElement() 'audiotable

        SecureClose(xmlWriter, filFile)

    End Sub


    ''' <summary>
    ''' Orders entries 1 to mintNFile by folder-file, using binary string comparison, which puts
    ''' equal names next to each other for RemoveTwins.
    ''' </summary>
    Private Sub SortByFolderFile()
        Dim clsComparer As clsCompareByFolderFile
        Dim colTmp As System.Collections.Generic.IComparer(Of clsZAudioTableFile)

        mblnHashIndexValid = False

        clsComparer = New clsCompareByFolderFile
        colTmp = CType(clsComparer, System.Collections.Generic.IComparer(Of clsZAudioTableFile))

        clsSort(Of clsZAudioTableFile).Sort(mFile, 1, mintNFile, _
                                            colTmp, Nothing, 0, 100)

    End Sub

    ''' <summary>
    ''' Collapses runs of equal folder-file names into one entry. Because each element is copied
    ''' into the current write slot, the last entry of a run is kept. For example A(first),
    ''' A(second), B becomes A(second), B with mintNFile = 2.
    ''' </summary>
    Private Sub RemoveTwins()

        Dim lngFile As Integer
        Dim lngFileOK As Integer

        mblnHashIndexValid = False

        lngFileOK = 0
        For lngFile = 1 To mintNFile
            If lngFileOK = 0 OrElse _
                mFile(lngFile).mstrFolderFile <> mFile(lngFileOK).mstrFolderFile Then
                lngFileOK += 1
            Else
            End If
            ' Runs for duplicates too, overwriting the kept slot with the later entry of the run.
            mFile(lngFileOK) = mFile(lngFile)
        Next lngFile

        mintNFile = lngFileOK

    End Sub

    ''' <summary>
    ''' Finds whether an entry with this key already holds the same recording. Candidates are first
    ''' filtered by hash and exact key, then the WAV at vstrRawPCMPathFile is loaded for each
    ''' candidate and compared by sample count and raw RMS within 0.000001.
    ''' </summary>
    Friend Function HasFile(ByVal vstrKey As String, _
                           ByVal vstrRawPCMPathFile As String) As Boolean

        Dim lngFile As Integer
        Dim Audio As clsZAudioTableFile
        Dim wavRaw As clsWavFile
        Dim blnFound As Boolean
        Dim intKeyHash As Integer

        blnFound = False
        ' The hash is only a fast pre-filter; equal hashes are confirmed by comparing the key
        ' strings.
        intKeyHash = vstrKey.GetHashCode()

        For lngFile = 1 To mintNFile
            Audio = mFile(lngFile)
            If Audio.KeyHash = intKeyHash Then
                If Audio.Key = vstrKey Then
                    ' Loaded again for each candidate with a matching key, and disposed before the
                    ' loop continues or exits.
                    wavRaw = New clsWavFile(vstrRawPCMPathFile, False, True)
                    If wavRaw.mintNSample = Audio.mintNSample Then
                        If Math.Abs(wavRaw.RMS - Audio.mdblRawRMS) > 0.000001 Then
                        Else
                            blnFound = True
                        End If
                    End If
                    wavRaw.Dispose(True)
                    wavRaw = Nothing
                    If blnFound Then
                        Exit For
                    End If
                End If
            End If
        Next lngFile

        Return blnFound

    End Function

    ''' <summary>
    ''' Returns the entry with this key whose status matches the condition. Without speaker
    ''' priorities it returns the first match found; with priorities it returns the match whose
    ''' priority value is lowest. Lookup is linear unless an index may be built or is already valid,
    ''' in which case a binary search on the hash index is used.
    ''' </summary>
    Friend Function FileOfKey(ByVal vstrKey As String, _
                            ByVal vblnMayCreateIndex As Boolean, _
                            ByVal veintStatusCondition As clsZAudioTableFile.menuStatusCondition, _
                            Optional ByVal vstrSpeakerPriority As String() = Nothing) As clsZAudioTableFile


        Dim intPriorCurr As Integer
        Dim intPriorMax As Integer
        Dim intIdxL As Integer
        Dim intIdxM As Integer
        Dim intIdxH As Integer
        Dim intKeyHash As Integer
        Dim intKeyHashM As Integer
        Dim HashTabFile As clsZAudioTableFile

        If mintNFile = 0 Then Return Nothing
        FileOfKey = Nothing
        ' Starting at MaxValue lets the first matching entry always win; later entries replace it
        ' only with a strictly lower value, so on ties the earlier one stays.
        intPriorMax = Integer.MaxValue
        intKeyHash = vstrKey.GetHashCode()

        ' Linear scan used when the index is stale and rebuilding it is not allowed, for example
        ' from AddDuplicate, where NewFile has just invalidated it.
        If vblnMayCreateIndex = False And mblnHashIndexValid = False Then
            Dim intIFile As Integer
            Dim TabFile As clsZAudioTableFile

            For intIFile = 1 To mintNFile
                TabFile = mFile(intIFile)
                If TabFile.KeyHash = intKeyHash Then
                    If TabFile.Key <> vstrKey Then
                        'key not equal, even though hash equal: ignore
                    Else
                        If Not TabFile.Matches(veintStatusCondition) Then
                            'Status not suitable
                        Else
                            If vstrSpeakerPriority Is Nothing OrElse _
                                vstrSpeakerPriority.Length = 0 Then
                                Return TabFile
                            End If
                            ' Uses the entry's default property with the priority list. For
                            ' example values 2 and then 0 for two matching entries select the
                            ' second one.
                            intPriorCurr = TabFile(vstrSpeakerPriority)
                            If FileOfKey Is Nothing OrElse _
                                intPriorCurr < intPriorMax Then
                                FileOfKey = TabFile
                                intPriorMax = intPriorCurr
                            End If
                        End If
                    End If
                End If
            Next intIFile
            Return FileOfKey
        Else
            ' Rebuilding sorts all entries, so it happens only once per change of the table; later
            ' lookups reuse the index until it is invalidated.
            If mblnHashIndexValid = False Then
                Call CreateHashIndex()
            End If

            intIdxL = 0
            ' Bounds 0 and mintNFile+1 are exclusive sentinels; while L+1 < H, the midpoint stays
            ' between 1 and mintNFile, so index 0 and the slot past the end are never read in this
            ' loop.
            intIdxH = mintNFile + 1
            Do
                ' Example with 5 entries: L=0, H=6 gives M=3; if the hash there is smaller, L
                ' becomes 3 and the next M is 4.
                intIdxM = ((intIdxL + intIdxH) \ 2)
                intKeyHashM = mFile(mintHashIndex(intIdxM)).KeyHash
                Select Case intKeyHashM
                    Case Is < intKeyHash
                        intIdxL = intIdxM
                    Case Is > intKeyHash
                        intIdxH = intIdxM
                    Case Else
                        Exit Do
                End Select

            Loop While intIdxL + 1 < intIdxH
        End If

' Any of several equal hashes may have been hit, so the search walks back to the slot before the
' first of them. The guard stops at 0, which is never read.
Hash1:
        'bei einem Hash-Treffer, bis Ende gleicher Hashes nach unten
        If intIdxM > 0 Then
            If mFile(mintHashIndex(intIdxM)).KeyHash = intKeyHash Then
                intIdxM -= 1
                GoTo Hash1
            End If
        End If

        ' Walks forward over the run of equal hashes. If no hash matched, the next slot already
        ' holds a different hash and the loop exits at once, returning Nothing.
        Do While intIdxM < mintNFile
            intIdxM += 1
            HashTabFile = mFile(mintHashIndex(intIdxM))
            If HashTabFile.KeyHash <> intKeyHash Then
                Exit Do
            End If

            If HashTabFile.Key <> vstrKey Then
            ElseIf Not HashTabFile.Matches(veintStatusCondition) Then
            Else
                ' Without a priority list, the first entry in index order that matches is
                ' returned.
                If vstrSpeakerPriority Is Nothing OrElse _
                    vstrSpeakerPriority.Length = 0 Then
                    Return HashTabFile
                End If
                intPriorCurr = HashTabFile(vstrSpeakerPriority)
                If FileOfKey Is Nothing OrElse _
                    intPriorCurr < intPriorMax Then
                    FileOfKey = HashTabFile
                    intPriorMax = intPriorCurr
                End If
            End If

        Loop

    End Function

    ''' <summary>
    ''' Linear search by exact folder-file name; it returns the first hit and its 1-based index
    ''' through rintIFile, or Nothing and 0.
    ''' </summary>
    Private Function FileOfName(ByVal vstrFolderFile As String, _
                             ByRef rintIFile As Integer) As clsZAudioTableFile

        Dim lngFile As Integer

        FileOfName = Nothing
        rintIFile = 0
        If mintNFile > 0 Then
            For lngFile = 1 To mintNFile
                If mFile(lngFile).mstrFolderFile = vstrFolderFile Then
                    FileOfName = mFile(lngFile)
                    rintIFile = lngFile
                    Exit For
                End If
            Next lngFile
        End If

    End Function


    ''' <summary>
    ''' Appends a new entry at index mintNFile+1. Capacity grows in jumps of about 1000 slots so
    ''' that repeated appends rarely copy the array. The hash index becomes stale here.
    ''' </summary>
    Friend Function NewFile() As clsZAudioTableFile

        mblnHashIndexValid = False
        mintNFile += 1
        If mintNFile > mintMFile Then
            Call ReDimFile(mintNFile + 1000)
        End If

        mFile(mintNFile) = New clsZAudioTableFile(Me)

        Return mFile(mintNFile)

    End Function

    ''' <summary>
    ''' Runs the cut, normalize and MP3 steps for a copy of an existing entry, using its cut WAV as
    ''' the source. The IPA strings are copied afterwards because Step1_Add does not take them.
    ''' </summary>
    Friend Function Step123(ByVal vSource As clsZAudioTableFile, _
                           ByVal vstrNewFolderFile As String, _
                           ByVal vstrNewKey As String, _
                           ByVal vUser As clsUser) As clsZAudioTableFile

        '1. Cut
        Step123 = Step1_Add(vSource.mISOLang, _
                        vSource.mstrRegion, _
                        vSource.PathFileCut, _
                        vSource.mstrOldFolderFile, _
                        vstrNewFolderFile, _
                        vstrNewKey, _
                        vSource.mstrWavInfoSoftware, _
                        vSource.mstrWavInfoCopyright, _
                        vSource.mstrIndex, _
                        vSource.mintYear, _
                        vSource.mstrSpeaker, _
                        vSource.meintSex, _
                        vSource.mstrAdd1, _
                        vSource.mstrAdd2, _
                        vSource.mstrAdd3, _
                        False, False)

        ' Step1_Add may return Nothing, and then steps 2 and 3 are skipped.
        If Step123 IsNot Nothing Then

            With Step123
                .mstrIPAUnicode = vSource.mstrIPAUnicode
                .mstrIPALSPhonetic = vSource.mstrIPALSPhonetic
            End With

            '2. Normalize
            Call Step2_Normalize(Step123)

            '3. code to MP3
            Call Step3_CodeToMP3(Step123, vUser)
        End If

    End Function

    ''' <summary>
    ''' Same pipeline as the overload above, but driven by explicit field values and with the skip
    ''' and overwrite rules passed through to Step1_Add.
    ''' </summary>
    Friend Function Step123(ByVal vISOLang As clsISOLang, _
                            ByVal vstrRegion As String, _
                            ByVal vstrOldPathFile As String, _
                            ByVal vstrOldFolderFile As String, _
                            ByVal vstrNewFolderFile As String, _
                            ByVal vstrKey As String, _
                            ByVal vstrWavInfoSoftware As String, _
                            ByVal vstrWavInfoCopyright As String, _
                            ByVal vstrIndex As String, _
                            ByVal vintYear As Integer, _
                            ByVal vstrSpeakerName As String, _
                            ByVal veintSpeakerSex As clsZAudioTableFile.menuSex, _
                            ByVal vstrAdd1 As String, _
                            ByVal vstrAdd2 As String, _
                            ByVal vstrAdd3 As String, _
                            ByVal vblnSkipIfExists As Boolean, _
                            ByVal vblnOverwriteIfExists As Boolean, _
                            ByVal vUser As clsUser) As clsZAudioTableFile

        Step123 = Step1_Add(vISOLang, _
                           vstrRegion, _
                           vstrOldPathFile, _
                           vstrOldFolderFile, _
                           vstrNewFolderFile, _
                           vstrKey, _
                           vstrWavInfoSoftware, _
                           vstrWavInfoCopyright, _
                           vstrIndex, _
                           vintYear, _
                           vstrSpeakerName, _
                           veintSpeakerSex, _
                           vstrAdd1, _
                           vstrAdd2, _
                           vstrAdd3, _
                           vblnSkipIfExists, vblnOverwriteIfExists)

        If Step123 IsNot Nothing Then

            '2. Normalize
            Call Step2_Normalize(Step123)

            '3. code to MP3
            Call Step3_CodeToMP3(Step123, vUser)
        End If

    End Function
    ''' <summary>
    ''' Builds the relative folder-file name from an entry number: language folder, thousands
    ''' folder, then language code, thousands part and remainder. For 1234, the parts are 1234 \
    ''' 1000 = 1 and 1234 Mod 1000 = 234, each formatted by DataStrDigits with 3 digits.
    ''' </summary>
    Friend Shared Function FolderFile(ByVal vISOLang As clsISOLang, _
                                      ByVal vintFileNum As Integer) As String

        Return vISOLang.CodeUCase(True) & _
               DirSep() & _
               DataStrDigits((vintFileNum \ 1000), 3, True) & _
               DirSep() & _
               vISOLang.CodeUCase(True) & _
               "_" & _
               DataStrDigits((vintFileNum \ 1000), 3, True) & _
               "-" & _
               DataStrDigits((vintFileNum Mod 1000), 3, True)

    End Function

    ''' <summary>
    ''' Step 1: chooses or creates the entry, sets its main, recording and index data, copies the
    ''' source WAV into the cut folder, records its raw PCM data and registers it in the cut
    ''' collection.
    ''' </summary>
    Friend Function Step1_Add(ByVal vISOLang As clsISOLang, _
                                ByVal vstrRegion As String, _
                                ByVal vstrOldPathFile As String, _
                                ByVal vstrOldFolderFile As String, _
                                ByVal vstrNewFolderFile As String, _
                                ByVal vstrKey As String, _
                                ByVal vstrWavInfoSoftware As String, _
                                ByVal vstrWavInfoCopyright As String, _
                                ByVal vstrIndex As String, _
                                ByVal vintYear As Integer, _
                                ByVal vstrSpeakerName As String, _
                                ByVal veintSpeakerSex As clsZAudioTableFile.menuSex, _
                                ByVal vstrAdd1 As String, _
                                ByVal vstrAdd2 As String, _
                                ByVal vstrAdd3 As String, _
                                ByVal vblnSkipIfExists As Boolean, _
                                ByVal vblnOverwriteIfExists As Boolean) As clsZAudioTableFile

        Dim Audio As clsZAudioTableFile
        Dim wavOld As clsWavFile
        Dim strNewPathFile As String
        Dim intExistingAudioFile As Integer

        ' With no name given, the name is derived from the new entry's own 1-based index, so the
        ' 1234th entry gets FolderFile(language, 1234).
        If String.IsNullOrEmpty(vstrNewFolderFile) Then
            'create new
            Audio = NewFile()
            intExistingAudioFile = mintNFile
            vstrNewFolderFile = FolderFile(vISOLang, intExistingAudioFile)
        ElseIf vblnSkipIfExists Then
            'existing: do nothing if already exists
            Audio = FileOfName(vstrNewFolderFile, intExistingAudioFile)
            ' Skip mode never changes an existing entry; a key mismatch under the same name is
            ' shown to the user, and Nothing is returned in both cases.
            If Audio IsNot Nothing Then
                If Audio.Key <> vstrKey Then
                    MsgBoxWithProgramTitle(Tx(Ty("Fehler: Dateien mit dem Namen '~1' stimmen nicht überein! " & _
                                                          "Altes Stichwort: '~2', neues Stichwort: '~3'§§§§"), _
                                                          New String() {vstrNewFolderFile, _
                                                                        Audio.Key, _
                                                                        vstrKey}), _
                                      MsgBoxStyle.OkOnly)
                End If
                Return Nothing
            Else
                Audio = NewFile()
                intExistingAudioFile = mintNFile
            End If
        ElseIf vblnOverwriteIfExists Then
            'overwrite if exists
            Audio = FileOfName(vstrNewFolderFile, intExistingAudioFile)
            ' Overwrite mode reuses the existing entry object in place, and creates a new one only
            ' when the name is not yet in the table.
            If Audio Is Nothing Then
                Audio = NewFile()
                intExistingAudioFile = mintNFile
            End If
        Else
            ' Neither skip nor overwrite: a new entry is always appended, even if another entry
            ' already uses this name.
            Audio = NewFile()
            intExistingAudioFile = mintNFile
        End If


        ' Target path of the cut copy: the cut base folder, then the relative folder-file name,
        ' then .wav.
        strNewPathFile = PathAndFile(mstrBasePathCut, vstrNewFolderFile & mstrSUFFIX_WAV)

        Audio.SetMainInfo(vISOLang, _
                          vstrRegion, _
                          vstrKey, _
                          vstrOldFolderFile, _
                          vstrNewFolderFile, _
                          vstrWavInfoSoftware, _
                          vstrWavInfoCopyright, _
                          vstrAdd1, vstrAdd2, vstrAdd3)
        Audio.SetRecordingInfo(vintYear, _
                               vstrSpeakerName, _
                               veintSpeakerSex)
        Audio.SetIndex(vstrIndex)
        wavOld = New clsWavFile(vstrOldPathFile, False, True)

        ' An existing cut file at the target is reported, but processing continues and the save
        ' below still runs.
        If FileExists(strNewPathFile) Then
            Call UnexpectedCase("")
        End If
        Audio.SaveWavFileWithInfo(wavOld, strNewPathFile)

        ' Raw PCM data such as sample count and RMS is taken from the source WAV; HasFile later
        ' compares against these stored values.
        Audio.SetRawPCMInfo(strNewPathFile, wavOld, True)
        wavOld.Dispose(True)
        wavOld = Nothing

        Audio.mintStepDone = 1

        'Add to MC:
        If mMediaCollCut.AddMed(strNewPathFile, genuMT.Aud, vstrKey, False, True, False) Is Nothing Then
            ' A failure to add the file to the cut collection is reported, but the entry stays at
            ' step 1 and is still returned.
            Call UnexpectedCase("")
        End If

        Return Audio

    End Function

    ''' <summary>
    ''' Step 2: reads the cut WAV, compresses and normalizes it with the user's conversion
    ''' preferences, writes it with the entry's WAV info to the normalized folder, and stores the
    ''' resulting PCM data in the entry.
    ''' </summary>
    Friend Sub Step2_Normalize(ByVal vFile As clsZAudioTableFile)

        Dim wavConvertOpt As clsWavConvertOpt
        Dim wavNormalized As clsWavFile
        Dim wavInfo As clsWavInfo
        Dim strPathFileCut As String
        Dim strPathFileNormalized As String

        strPathFileCut = PathAndFile(mstrBasePathCut, vFile.mstrFolderFile & mstrSUFFIX_WAV)
        strPathFileNormalized = PathAndFile(mstrBasePathNorm, vFile.mstrFolderFile & mstrSUFFIX_WAV)

        wavConvertOpt = New clsWavConvertOpt
        wavConvertOpt.SetPrefs()
        wavInfo = vFile.WavInfo

        wavNormalized = New clsWavFile(strPathFileCut, False, True)
        ' Compression runs before normalization, so the normalization works on the already
        ' compressed signal.
        Call wavNormalized.Compress(wavConvertOpt)
        Call wavNormalized.Normalize(wavConvertOpt, 0)

        ' An old normalized file is deleted; when there is none, the folder tree is created
        ' instead. The re-check below reports a file that could not be deleted.
        If FileExists(strPathFileNormalized) Then
            SecureKill(strPathFileNormalized)
        Else
            CreateDirTree(strPathFileNormalized, True)
        End If
        If FileExists(strPathFileNormalized) Then
            UnexpectedCase("")
        End If

        Call wavNormalized.Save(strPathFileNormalized, wavInfo, False)
        Call vFile.SetNormalizedPCMInfo(wavNormalized)

        vFile.mintStepDone = 2

        wavNormalized.Close()
        wavNormalized.Dispose(True)
        ' WavInfo is disposed after the save, which assumes the property returns a separate object
        ' for each call.
        wavInfo.Dispose()
        wavConvertOpt.Dispose()

    End Sub

    ''' <summary>
    ''' Step 3: encodes the normalized WAV from step 2 into the MP3 reference folder, registers the
    ''' MP3 under the entry's key, and stores its MP3 data. Step 2 must have run for this entry,
    ''' because the WAV path is derived from the same folder-file name.
    ''' </summary>
    Friend Sub Step3_CodeToMP3(ByVal vFile As clsZAudioTableFile, _
                             ByVal vUser As clsUser)

        Dim strPathFileWav As String
        Dim strPathFileMp3 As String
        Dim wavNormalized As clsWavFile
        Dim wavInfo As clsWavInfo

        strPathFileWav = PathAndFile(mstrBasePathNorm, vFile.mstrFolderFile & mstrSUFFIX_WAV)
        strPathFileMp3 = PathAndFile(mstrBasePathMp3AsRef, vFile.mstrFolderFile & mstrSUFFIX_MP3)
        wavInfo = vFile.WavInfo
        wavNormalized = New clsWavFile(strPathFileWav, False, True)

        ' Same delete-or-create pattern as in Step2_Normalize, so the encoder always writes a new
        ' file.
        If FileExists(strPathFileMp3) Then
            SecureKill(strPathFileMp3)
        Else
            CreateDirTree(strPathFileMp3, True)
        End If
        If FileExists(strPathFileMp3) Then
            UnexpectedCase("")
        End If

        ' The WAV info is handed to the encoder, so the MP3 carries the same descriptive data as
        ' the normalized WAV.
        gMP3.CodeToMP3ForPublishing(strPathFileWav, strPathFileMp3, vUser, wavInfo)

        'Add to MC:
        If mMediaCollMP3AsRef.AddMed(strPathFileMp3, genuMT.Aud, vFile.Key, False, True, False) Is Nothing Then
            Call UnexpectedCase("")
        End If

        Call vFile.SetMP3Info(strPathFileMp3, gMP3)

        vFile.mintStepDone = 3

        wavNormalized.Close()
        wavNormalized.Dispose(True)

    End Sub

    ''' <summary>
    ''' Step 4: adds the entry's reference MP3 to every merge collection whose Matches accepts the
    ''' entry. Returns True if at least one collection received it. An entry already present under
    ''' its key is skipped unless vblnEvenIfDoneBefore is set.
    ''' </summary>
    Friend Function Step4_Merge(ByVal vFile As clsZAudioTableFile, _
                           ByVal vblnEvenIfDoneBefore As Boolean) As Boolean

        Dim strPathFileMp3 As String
        Dim intMerge As Integer
        Dim mMediaColl As clsMediaColl

        strPathFileMp3 = PathAndFile(mstrBasePathMp3AsRef, vFile.mstrFolderFile & mstrSUFFIX_MP3)
        Step4_Merge = False
        ' With no merge collections opened, mintNMerge is 0, the loop does nothing and the result
        ' stays False.
        For intMerge = 1 To mintNMerge
            If mMediaCollMP3Merge(intMerge).Matches(vFile) Then
                mMediaColl = mMediaCollMP3Merge(intMerge).mMediaColl
                If vblnEvenIfDoneBefore OrElse mMediaColl.HasMed(genuMT.Aud, vFile.Key) = False Then
                    If mMediaColl.AddMed(strPathFileMp3, genuMT.Aud, vFile.Key, False, False, True) Is Nothing Then
                        Call UnexpectedCase("")
                    End If
                    Step4_Merge = True
                End If
            End If
        Next intMerge

        ' Set after the loop whether or not any collection was changed.
        vFile.mintStepDone = 4

    End Function

    ''' <summary>
    ''' Step 6: recomputes both IPA strings of every entry from its key, replaces curly braces with
    ''' square brackets, and saves the data file. For UK, the US reading is appended after " // "
    ''' when it differs.
    ''' </summary>
    Friend Sub Step6_AddIPA(ByVal veintHAPILang As clsHAPI.menuLang)

        Dim lngFile As Integer
        Dim Audio As clsZAudioTableFile
        Dim VPhon As clsVPhon
        Dim strTmp As String

        For lngFile = 1 To mintNFile
            Audio = mFile(lngFile)

            'key to IPA
            VPhon = New clsVPhon(Nothing, Audio.Key, False, veintHAPILang, mMediaTypeSourcesIPA)
            ' The two Boolean arguments select the variant: False, False gives the Unicode IPA and
            ' False, True gives the phonetic string.
            strTmp = VPhon(False, False)
            strTmp = SReplace(strTmp, "{", "[", False)
            strTmp = SReplace(strTmp, "}", "]", False)
            Audio.mstrIPAUnicode = strTmp

            strTmp = VPhon(False, True)
            strTmp = SReplace(strTmp, "{", "[", False)
            strTmp = SReplace(strTmp, "}", "]", False)
            Audio.mstrIPALSPhonetic = strTmp

            If veintHAPILang = clsHAPI.menuLang.UK Then
                VPhon = New clsVPhon(Nothing, Audio.Key, False, clsHAPI.menuLang.US, mMediaTypeSourcesIPA)
                strTmp = VPhon(False, False)
                strTmp = SReplace(strTmp, "{", "[", False)
                strTmp = SReplace(strTmp, "}", "]", False)
                ' For example a UK result "[a]" and a differing US result "[b]" are stored as "[a]
                ' // [b]"; an identical US result adds nothing.
                If strTmp <> Audio.mstrIPAUnicode Then
                    Audio.mstrIPAUnicode &= " // " & strTmp
                End If

                strTmp = VPhon(False, True)
                strTmp = SReplace(strTmp, "{", "[", False)
                strTmp = SReplace(strTmp, "}", "]", False)
                If strTmp <> Audio.mstrIPALSPhonetic Then
                    Audio.mstrIPALSPhonetic &= " // " & strTmp
                End If
            End If

        Next lngFile

        ' Writes the data file only; the media collections are not saved here.
        Call SaveData()

    End Sub

    ''' <summary>
    ''' Sorts positions 1 to mintNFile of mFile by KeyHash into mintHashIndex without moving the
    ''' entries, then marks the index valid. The binary search in FileOfKey depends on this
    ''' ascending order.
    ''' </summary>
    Friend Sub CreateHashIndex()

        Dim clsComparer As clsCompareByKeyHash
        Dim colTmp As System.Collections.Generic.IComparer(Of clsZAudioTableFile)

        clsComparer = New clsCompareByKeyHash
        colTmp = CType(clsComparer, Global.System.Collections.Generic.IComparer(Of Global.Vokabeltrainer.clsZAudioTableFile))
        clsSort(Of clsZAudioTableFile).Sort(mintHashIndex, 1, mFile, _
                                            1, mintNFile, _
                                            colTmp, True, Nothing, 0, 100)

        mblnHashIndexValid = True

    End Sub


    ''' <summary>
    ''' Binary StrComp compares character codes, so names that differ only by case count as
    ''' different, both in sorting and in RemoveTwins.
    ''' </summary>
    Private Class clsCompareByFolderFile
        Implements IComparer(Of clsZAudioTableFile)

        Public Function Compare(ByVal x As clsZAudioTableFile, _
                                ByVal y As clsZAudioTableFile) As Integer _
                Implements IComparer(Of clsZAudioTableFile).Compare

            Return StrComp(x.mstrFolderFile, y.mstrFolderFile, CompareMethod.Binary)

        End Function

    End Class

    Private Class clsCompareByKeyHash
        Implements IComparer(Of clsZAudioTableFile)

        Public Function Compare(ByVal x As clsZAudioTableFile, _
                                ByVal y As clsZAudioTableFile) As Integer _
                Implements IComparer(Of clsZAudioTableFile).Compare

            ' Comparing instead of subtracting keeps the sign correct even for hashes of opposite
            ' sign near the Integer limits.
            If x.KeyHash < y.KeyHash Then
                Return -1
            ElseIf x.KeyHash > y.KeyHash Then
                Return 1
            Else
                Return 0
            End If

        End Function

    End Class

    ''' <summary>
    ''' Copies the data file to a name that includes the backup marker and the file's last write
    ''' time. Returns 0 when nothing needs copying, when a backup for that time already exists, when
    ''' the copy succeeds, or when the user answers the prompt with Yes; it returns -1 otherwise.
    ''' </summary>
    Friend Function CreateBackup() As Integer

        Dim strPathFileData As String
        Dim strPathFileBackup As String
        Dim strSuffix As String
        Dim dtmLastChange As DateTime

        strPathFileData = DataPathFile()
        If Not FileExists(strPathFileData) Then Return 0

        strSuffix = SuffixOfFile(strPathFileData, True)
        dtmLastChange = IO.File.GetLastWriteTime(strPathFileData)
        strPathFileBackup = NoSuffix(strPathFileData, strSuffix, False)
        ' For example a data file named "AudioTable_XX" plus suffix becomes
        ' "AudioTable_XX_backup_", then the ReverseDate text, then the same suffix.
        strPathFileBackup = strPathFileBackup & _
                            mstrFILE_NAME_BIT_BACKUP & _
                            ReverseDate(dtmLastChange, True, False, False) & _
                            strSuffix

        ' The name depends only on the last write time, so the same unchanged file is backed up at
        ' most once.
        If FileExists(strPathFileBackup) Then Return 0

        If SecureFileCopy(strPathFileData, strPathFileBackup) = 0 Then
            Return 0
        Else
            If MsgBoxWithProgramTitle(Tx(Ty("Erstellen der Sicherheitskopie der Datei '~1' fehlgeschlagen." & _
                                                "§06971§"), New String() {strPathFileData}) & _
                                      vbCrLf & vbCrLf & _
                                      Ty("Möchten Sie die Aktion ohne Sicherheitskopie durchführen?§06972§"), _
                                      MsgBoxStyle.OkCancel Or MsgBoxStyle.AbortRetryIgnore Or _
                                      MsgBoxStyle.DefaultButton3) = vbYes Then
                Return 0
            Else
                Return -1
            End If
        End If

    End Function

    ''' <summary>
    ''' Creates a new entry with a new key that copies an existing one: its fields, its cut,
    ''' normalized and MP3 files, and its registration in the cut and MP3 reference collections. A
    ''' key that already exists in any OK or deleted status stops the call.
    ''' </summary>
    Friend Sub AddDuplicate(ByVal vFileOld As clsZAudioTableFile, _
                           ByVal vstrKeyNew As String)

        Dim Audio As clsZAudioTableFile

        ' False forbids building the hash index, so this check is a linear scan.
        If FileOfKey(vstrKeyNew, False, clsZAudioTableFile.menuStatusCondition.AnyOKOrDeleted, Nothing) IsNot Nothing Then
            Call UnexpectedCase("")
            Return
        End If

        Dim strFolderFile As String
        Dim strOldFolderFile As String
        Dim strPathFileCut As String
        Dim strPathFileNorm As String
        Dim strPathFileMP3 As String

        Audio = NewFile()
        ' As in Step1_Add, the new name comes from the new entry's index, so the copies never
        ' share files with the original.
        strFolderFile = FolderFile(mISOLang, mintNFile)
        strOldFolderFile = vFileOld.FolderFile
        Audio.CopyFrom(vFileOld, strFolderFile, vstrKeyNew)

        strPathFileCut = PathAndFile(mstrBasePathCut, strFolderFile & mstrSUFFIX_WAV)
        strPathFileNorm = PathAndFile(mstrBasePathNorm, strFolderFile & mstrSUFFIX_WAV)
        strPathFileMP3 = PathAndFile(mstrBasePathMp3AsRef, strFolderFile & mstrSUFFIX_MP3)
        CreateDirTree(strPathFileCut, True)
        CreateDirTree(strPathFileNorm, True)
        CreateDirTree(strPathFileMP3, True)
        ' The copy results are not checked; the collection registrations below run even if a
        ' source file was missing.
        SecureFileCopy(PathAndFile(mstrBasePathCut, strOldFolderFile & mstrSUFFIX_WAV), strPathFileCut)
        SecureFileCopy(PathAndFile(mstrBasePathNorm, strOldFolderFile & mstrSUFFIX_WAV), strPathFileNorm)
        SecureFileCopy(PathAndFile(mstrBasePathMp3AsRef, strOldFolderFile & mstrSUFFIX_MP3), strPathFileMP3)


        ' Only the cut and MP3 copies are registered; no collection exists for the normalized
        ' folder.
        If mMediaCollCut.AddMed(strPathFileCut, genuMT.Aud, vstrKeyNew, False, True, False) Is Nothing Then
            Call UnexpectedCase("")
        End If

        If mMediaCollMP3AsRef.AddMed(strPathFileMP3, genuMT.Aud, vstrKeyNew, False, True, False) Is Nothing Then
            Call UnexpectedCase("")
        End If

    End Sub

End Class 'clsZAudioTable
