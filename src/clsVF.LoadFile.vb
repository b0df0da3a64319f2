' Loads a V+ vocabulary file, stored as an XML DataSet, into the fields of clsVF. It can also read
' only the file's properties, and it writes the style header back. The public LoadFile overloads
' work out the storage location and split the path. The private LoadFile reads the whole XML with
' its schema into mdset, and LoadFileEnd1 then binds the vocabulary, style and property tables,
' runs LoadProp in full mode, and then LoadSty and LoadFileEnd. PeekProp streams only the property
' rows into mdtabProp and runs LoadProp in peek mode, which skips dialogs, media sources and field
' types. LoadProp reads every value through GetProp from mdtabProp, so that table must be filled
' before it is called; it then applies defaults and conversions chosen by the stored file version.
Option Strict On
Option Explicit On

Imports System.Xml

Partial Friend Class clsVF

#Region "Methods for Properties"

    ''' <summary>
    ''' Copies each property from mdtabProp into the matching field and returns the stored file
    ''' version, or -1 when the file needs a newer program. With vblnPeekOnly = True it shows no
    ''' version dialog and skips media sources and field types, which need the path, location and
    ''' user arguments and the vocabulary table. Callers must fill mdtabProp first; a full load also
    ''' needs mdtabVoc.
    ''' </summary>
    Private Function LoadProp(ByVal veintVersion As modMain.genuVersion, ByVal vblnPeekOnly As Boolean, Optional ByVal vstrVFPath As String = "", Optional ByVal vstrVFFolder As String = "", Optional ByVal vstrVFFile As String = "", Optional ByVal veintVFLocation As clsFile.menuLocation = clsFile.menuLocation.NotFound, Optional ByVal vUser As clsUser = Nothing) As Integer
        ' Returns version of V+

        'Characters to Propertyfile:
        '   &    &A     Ampersand
        '   /    &S     Slash
        '   =    &Q     equals sign
        '   |    &I     vertical bar/ or pipe
        '   newline &L     Linefeed
        '   &R     Decimal point

        Select Case veintVersion
            ' V1 and V2 formats go to UnexpectedCase; only later formats are parsed by the Case
            ' Else branch.
            Case modMain.genuVersion.V1, modMain.genuVersion.V2
                UnexpectedCase("")
            Case Else

                ' Required Version
                mintReqVersion = DataInt(GetProp("ReqVersion"), 0)
                ' The file version drives every conversion branch below. A missing FileVersion
                ' property gives 0 through the DataInt default, so such a file takes every "older
                ' than" branch.
                mintFileVersion = DataInt(GetProp("FileVersion"), 0)

                ' The ReqVersion limit is inclusive. ReqVersion 40050 loads, but 40051 returns -1
                ' before any other field is touched.
                If mintReqVersion > 40050 Then
                    ' Peek callers get -1 with no message; only a full load reports the version
                    ' conflict to the user.
                    If vblnPeekOnly = False Then
                        VersionError(PathAndFile(vstrVFPath, vstrVFFile), mintReqVersion)
                    End If
                    Return -1
                End If

                ' load the property values
                mintNVoc = DataInt(GetProp("VocCount"), 0)
                ' Files before 30907 store only the language name, which is resolved through
                ' gLangInfos. Later files also carry an ISO code for each column.
                If mintFileVersion < 30907 Then
                    mLang(1) = New clsLanguage(GetProp("Lang_1"), gLangInfos)
                    mLang(2) = New clsLanguage(GetProp("Lang_2"), gLangInfos)
                Else
                    mLang(1) = New clsLanguage(GetProp("Lang_1"), GetProp("LangISO_1"))
                    mLang(2) = New clsLanguage(GetProp("Lang_2"), GetProp("LangISO_2"))
                End If

                ' The column captions are cached only after both clsLanguage objects exist, so the
                ' mLang assignments must stay above this.
                mstrCOL_STR_CAPT(1) = mLang(1).Caption
                mstrCOL_STR_CAPT(2) = mLang(2).Caption

                mintDefStyWrd(0) = DataInt(GetProp("MainSty"), 0)
                ' Before 40012 there is one default style per column, and it seeds the word,
                ' phrase and additional-info defaults alike. For example, MainSty_1 = 3 sets all
                ' three column-1 defaults to 3.
                If mintFileVersion < 40012 Then
                    mintDefStyWrd(1) = DataInt(GetProp("MainSty_1"), 0)
                    mintDefStyWrd(2) = DataInt(GetProp("MainSty_2"), 0)
                    mintDefStyPhr(1) = mintDefStyWrd(1)
                    mintDefStyPhr(2) = mintDefStyWrd(2)
                    mintDefStyAddInf(1) = mintDefStyWrd(1)
                    mintDefStyAddInf(2) = mintDefStyWrd(2)
                Else
                    mintDefStyWrd(1) = DataInt(GetProp("DefStyWrd_1"), 0)
                    mintDefStyWrd(2) = DataInt(GetProp("DefStyWrd_2"), 0)
                    mintDefStyPhr(1) = DataInt(GetProp("DefStyPhr_1"), 0)
                    mintDefStyPhr(2) = DataInt(GetProp("DefStyPhr_2"), 0)
                    mintDefStyAddInf(1) = DataInt(GetProp("DefStyAddInf_1"), 0)
                    mintDefStyAddInf(2) = DataInt(GetProp("DefStyAddInf_2"), 0)
                End If

                mshoMainCS(0) = DataSho(GetProp("MainCS"), 0)
                mshoMainCS(1) = DataSho(GetProp("MainCS_1"), 0)
                mshoMainCS(2) = DataSho(GetProp("MainCS_2"), 0)
                mstrSpecialChar(1) = GetProp("SpecialChar_1")
                mstrSpecialChar(2) = GetProp("SpecialChar_2")
                mblnImeSupport(1) = DataBln(GetProp("IMESupport_1"))
                mblnImeSupport(2) = DataBln(GetProp("IMESupport_2"))
                mblnAlignMirror(1) = DataBln(GetProp("AlignMirror_1"))
                mblnAlignMirror(2) = DataBln(GetProp("AlignMirror_2"))

                ' Fills the media collection languages for both columns, using type indexes 0 to 4
                ' in the order audio, picture, video, text, photo. Property names end in the
                ' column number, for example UseMediaCollsPic_2.
                For intCol As Integer = 1 To 2
                    Try
                        ' From 30911 on, each media type has its own stored language.
                        If mintFileVersion >= 30911 Then
                            mUseMediaColls(0, intCol) = New clsISOLang(GetProp("UseMediaCollsAud_" & DataStr(intCol)))
                            mUseMediaColls(1, intCol) = New clsISOLang(GetProp("UseMediaCollsPic_" & DataStr(intCol)))
                            mUseMediaColls(2, intCol) = New clsISOLang(GetProp("UseMediaCollsVid_" & DataStr(intCol)))
                            mUseMediaColls(3, intCol) = New clsISOLang(GetProp("UseMediaCollsTxt_" & DataStr(intCol)))
                            mUseMediaColls(4, intCol) = New clsISOLang(GetProp("UseMediaCollsPho_" & DataStr(intCol)))
                        Else
                            ' Before 30906 the audio and photo entries were stored as an old enum
                            ' value and are converted with FromMediaCollLang_OLD. Versions 30906
                            ' to 30910 store them as ISO strings.
                            If mintFileVersion < 30906 Then
                                mUseMediaColls(0, intCol) = clsISOLang.FromMediaCollLang_OLD(CType(DataInt(GetProp("UseInstalledAud_" & DataStr(intCol)), 0), clsISOLang.menuMediaCollLang_OLD))
                                mUseMediaColls(4, intCol) = clsISOLang.FromMediaCollLang_OLD(CType(DataInt(GetProp("UseInstalledPho_" & DataStr(intCol)), 0), clsISOLang.menuMediaCollLang_OLD))
                            Else
                                mUseMediaColls(0, intCol) = New clsISOLang(GetProp("UseInstalledAud_" & DataStr(intCol)))
                                mUseMediaColls(4, intCol) = New clsISOLang(GetProp("UseInstalledPho_" & DataStr(intCol)))
                            End If
                            ' A missing audio language falls back to the column's own language.
                            ' Picture, video and text then take the audio entry, because older
                            ' files had no separate setting for them.
                            If mUseMediaColls(0, intCol) Is Nothing Then _
                            mUseMediaColls(0, intCol) = mLang(intCol).ISOLang()

                            mUseMediaColls(1, intCol) = mUseMediaColls(0, intCol)
                            mUseMediaColls(2, intCol) = mUseMediaColls(0, intCol)
                            mUseMediaColls(3, intCol) = mUseMediaColls(0, intCol)

                            ' Photo keeps its own fallback, so it can differ from audio.
                            If mUseMediaColls(4, intCol) Is Nothing Then _
                            mUseMediaColls(4, intCol) = mLang(intCol).ISOLang()

                            ' The old keys are deleted, so a later save keeps only the new
                            ' UseMediaColls keys.
                            RemoveProp("UseInstalledAud_" & DataStr(intCol))
                            RemoveProp("UseInstalledPho_" & DataStr(intCol))
                        End If
                    Catch ex As Exception
                        ' Any failure while reading a column sets all five media entries of that
                        ' column to Nothing. The other column keeps what it has already read.
                        For intType As Integer = 0 To CInt(modMain.genuMT.Pho)
                            mUseMediaColls(intType, intCol) = Nothing
                        Next intType
                    End Try
                Next intCol

                Try
                    ' If reading or converting fails, both columns fall back to
                    ' clsHAPI.menuLang.None rather than keeping one half-read value.
                    meintHAPILang(1) = CType(DataInt(GetProp("HAPILang_1"), 0), clsHAPI.menuLang)
                    meintHAPILang(2) = CType(DataInt(GetProp("HAPILang_2"), 0), clsHAPI.menuLang)
                Catch ex As Exception
                    meintHAPILang(1) = clsHAPI.menuLang.None
                    meintHAPILang(2) = clsHAPI.menuLang.None
                End Try

                ' Date Changed
                mdtmDateTimeChanged = DataDtm(GetProp("DateTimeChanged"))
                ' Date of Index Changed
                mdtmDateTimeChangedIndex = DataDtm(GetProp("DateTimeChangedIndex"))
                ' Date Created
                mdtmDateTimeCreated = DataDtm(GetProp("DateTimeCreated"))
                ' Author
                mstrAuthor = GetProp("Author")
                ' Author Type
                meintAuthorType = CType(DataInt(GetProp("AuthorType"), 0), clsVF.menuAuthorType)
                ' Copyright
                mstrCopyright = GetProp("Copyright")
                ' Enter Author
                mblnEnterAuthor = DataBln(GetProp("EnterAuthor"))
                ' Contents
                mstrContents = GetProp("Content")
                ' Comment
                mstrComment = GetProp("Comment")
                ' Abbreviations
                mstrAbbrev = GetProp("Abbreviations")
                ' Files before 40015 have no edit message, so it is switched off and emptied
                ' whatever properties may be present.
                If mintFileVersion < 40015 Then
                    mblnShowEditMessage = False
                    mstrEditMessage = ""
                Else
                    ' Show Edit Message
                    mblnShowEditMessage = DataBln(ObjStr(GetProp("ShowEditMessage"), "", ""))
                    ' Edit Message
                    mstrEditMessage = ObjStr(GetProp("EditMessage"), "", "")
                End If
                ' Filetype (demo / non demo)
                mblnForDemo = DataBln(GetProp("FileType"))

                ' Media sources are built only in a full load. FromStringV receives the file's
                ' path, folder, name, location and user, which PeekProp never supplies. Dynamic
                ' sources are appended only after all five types are parsed.
                If vblnPeekOnly = False Then
                    ' Media Sources
                    For intCol As Integer = 1 To 2
                        With mMediaSources(intCol)
                            .Item(modMain.genuMT.Aud).FromStringV(veintVersion, GetProp("MedPathAud_" & DataStr(intCol)), vstrVFPath, vstrVFFolder, vstrVFFile, veintVFLocation, vUser)
                            .Item(modMain.genuMT.Pic).FromStringV(veintVersion, GetProp("MedPathPic_" & DataStr(intCol)), vstrVFPath, vstrVFFolder, vstrVFFile, veintVFLocation, vUser)
                            .Item(modMain.genuMT.Vid).FromStringV(veintVersion, GetProp("MedPathVid_" & DataStr(intCol)), vstrVFPath, vstrVFFolder, vstrVFFile, veintVFLocation, vUser)
                            .Item(modMain.genuMT.Txt).FromStringV(veintVersion, GetProp("MedPathTxt_" & DataStr(intCol)), vstrVFPath, vstrVFFolder, vstrVFFile, veintVFLocation, vUser)
                            .Item(modMain.genuMT.Pho).FromStringV(veintVersion, GetProp("MedPathPho_" & DataStr(intCol)), vstrVFPath, vstrVFFolder, vstrVFFile, veintVFLocation, vUser)
                            .AddDynamicSources(Me, intCol, gInstallInfo)
                        End With
                    Next intCol
                End If

                ' Files before 30907 store the folder language only by name and have no target
                ' group, so the target group is produced by InferTargetGroup instead of being
                ' read.
                If mintFileVersion < 30907 Then
                    ' Folder Language
                    mFolder = New clsLanguage(GetProp("Folder"), gLangInfos)
                    InferTargetGroup()
                Else
                    ' Folder Language
                    mFolder = New clsLanguage(GetProp("Folder"), GetProp("FolderISO"))
                    ' Target Group
                    mTargetGroup = New clsLanguage(GetProp("TargetGroup"), GetProp("TargetGroupISO"))
                End If

                ' Trainfile
                mstrTrainFile = GetProp("TrainFile")
                ' Trainings
                mstrTrainTypes = GetProp("TrainTypes")
                ' Train Context
                mstrTrainCont = GetProp("TrainCont")

                ' LastTraining
                meintCurTrainType = modMain.ValidTrainType(DataInt(GetProp("CurTrain"), 0), True)
                ' Direction
                meintDirection = CType(DataInt(GetProp("Direction"), 0), frmUnit.menuDirecSel)

                ' Common Specific Unit Options
                mUnitOptCommon.FromStringV(veintVersion, GetProp("UnitOptCommon"))

                ' Specific Unit Options
                For intChap As Integer = 1 To 10
                    ' Reads 10 chapters times 2 directions, which is 20 properties named
                    ' UnitOptSpecific_<chapter>_<direction>, for example UnitOptSpecific_3_1.
                    For intDirec As Integer = 0 To 1
                        mUnitOptSpecific(intChap, intDirec).FromStringV(veintVersion, GetProp("UnitOptSpecific_" & DataStr(intChap) & "_" & DataStr(intDirec)))
                    Next intDirec
                Next intChap

                ' Treat Table Sources as Column Sources or not
                If mintFileVersion < 30911 Then
                    ' Before 30911 the table orientation was not stored, so it is derived: only
                    ' the VerbTables special setting gives vertical orientation.
                    Select Case SpecialSettings()
                        Case menuSpecialSettings.VerbTables
                            mblnTableOrientationVertical = True
                        Case Else
                            mblnTableOrientationVertical = False
                    End Select
                Else
                    ' Table Orientation
                    mblnTableOrientationVertical = DataBln(GetProp("TableOrientationVertical"))
                End If

                ' Columns known
                mstrColsKnown = GetProp("ColsKnown")
                ' Sortation
                mstrSetSort = GetProp("SetSort")
                ' The tutor sort and chapter-direction settings are kept as the raw property
                ' strings, like the other Set... values.
                mstrSetSortTut = GetProp("SetSortTut")
                mstrSetChapDir = GetProp("SetChapDir")
                ' Filterings
                mstrSetFilter = GetProp("SetFilter")
                ' Changes
                mstrSetChange = GetProp("SetChange")
                ' Editable
                mstrSetEditVoc = GetProp("SetEditVoc")
                ' The additional-info and category edit settings are also stored unparsed as
                ' strings.
                mstrSetEditAdd = GetProp("SetEditAdd")
                mstrSetEditCat = GetProp("SetEditCat")

                ' Sortation allowed
                mstrAllowSort = GetProp("AllowSort")
                ' The Allow... strings mirror the Set... strings read above, one property for each
                ' setting.
                mstrAllowSortTut = GetProp("AllowSortTut")
                mstrAllowChapDir = GetProp("AllowChapDir")
                ' Filterings allowed
                mstrAllowFilter = GetProp("AllowFilter")
                ' Changes allowed
                mstrAllowChange = GetProp("AllowChange")
                ' Editable allowed
                mstrAllowEditVoc = GetProp("AllowEditVoc")
                mstrAllowEditAdd = GetProp("AllowEditAdd")
                mstrAllowEditCat = GetProp("AllowEditCat")

                ' FilterSort
                meintFilterSort = CType(DataInt(GetProp("FilterSort"), 0), clsVF.menuFilterSort)

                ' Wiki information
                mstrWikiBaseURL = GetProp("WikiBaseURL")
                ' Of the wiki fields, only WikiLastRefresh is converted to a date; the others stay
                ' raw strings.
                mstrWikiPageName = GetProp("WikiPageName")
                mstrWikiPageURL = GetProp("WikiPageURL")
                mstrWikiRevisionID = GetProp("WikiRevisionID")
                mstrWikiTimeStamp = GetProp("WikiTimeStamp")
                mdtmWikiLastRefresh = DataDtm(GetProp("WikiLastRefresh"))

                ' Voc-Datatable columns
                If vblnPeekOnly = False Then
                    ' The field types are rebuilt from scratch on every full load, one property
                    ' per vocabulary column, named FieldType_ followed by the column name.
                    mFieldTypes = New clsVFFieldTypes
                    For Each objColumn As DataColumn In mdtabVoc.Columns
                        Dim strFieldType As String
                        strFieldType = GetProp("FieldType_" & objColumn.ColumnName)
                        ' Columns with no stored type, or an empty one, get no entry in
                        ' mFieldTypes.
                        If Not String.IsNullOrEmpty(strFieldType) Then
                            mFieldTypes.Add(objColumn.ColumnName, strFieldType)
                        End If
                        ' For V3 files, the field type kept as an extended property on the column
                        ' is removed, leaving mFieldTypes as the only holder. Errors during
                        ' removal are ignored so that loading continues.
                        If veintVersion = modMain.genuVersion.V3 Then
                            Try
                                If objColumn.ExtendedProperties.Contains(mstrPROP_FIELD_TYPE) Then
                                    objColumn.ExtendedProperties.Remove(mstrPROP_FIELD_TYPE)
                                End If
                            Catch ex As Exception
                            End Try
                        End If
                    Next
                End If

                ' AutoTexts
                For intCol As Integer = 1 To 2
                    ' Auto texts load in both peek and full mode. Each receives this object and
                    ' its column number.
                    mAutoTexts(intCol).Load(veintVersion, Me, intCol)
                Next intCol

                ' Files before 30003 overwrite the HAPI languages read earlier with values looked
                ' up from the column language caption.
                If mintFileVersion < 30003 Then
                    For intCol As Integer = 1 To 2
                        meintHAPILang(intCol) = gLangInfos.HAPILang(mLang(intCol).Caption)
                    Next intCol
                End If

                ' Files before 30005 stored folder sources as a shared base media folder. Matching
                ' non-dynamic folder sources are given a per-file subfolder: base & vstrVFFolder &
                ' separator & file name without suffix & separator.
                If mintFileVersion < 30005 Then
                    ' Change Relative to Absolute Source
                    Dim objSources As clsMediaTypeSources

                    For intCol As Integer = 1 To 2
                        For intType As Integer = 0 To CInt(modMain.genuMT.Pho)
                            objSources = mMediaSources(intCol).Item(CType(intType, modMain.genuMT))
                            ' Sources are 1-based, from 1 to mintNSource. A type with no sources
                            ' is skipped.
                            If objSources.mintNSource > 0 Then
                                Dim objMediaSource As clsMediaTypeSource
                                For intSource As Integer = 1 To objSources.mintNSource
                                    objMediaSource = objSources.mSource(intSource)
                                    With objMediaSource
                                        If .meintSourceType = clsMediaTypeSource.menuType.Folder And Not (.mblnIsDynamic) Then
                                            ' Source is a folder
                                            Dim strFolder As String = .mstrSource
                                            ' The folder is first made to end in a directory
                                            ' separator; the comparisons below then ignore case by
                                            ' upper-casing both sides.
                                            modCommonFile.AddDirSep(strFolder)
                                            ' A source on the installed media path is moved to the
                                            ' common media path rather than extended in place.
                                            If strFolder.ToUpper = gInstallInfo.PathInstalled(clsFile.menuFolder.Media).ToUpper Then
                                                ' folder points to the installed media path
                                                .mstrSource = gInstallInfo.PathCommon(clsFile.menuFolder.Media) & vstrVFFolder & modCommonFile.DirSep() & modMain.NoSuffixVTCur(vstrVFFile) & modCommonFile.DirSep()
                                            ElseIf strFolder.ToUpper = gInstallInfo.PathCommon(clsFile.menuFolder.Media).ToUpper Then
                                                ' folder points to the common media path
                                                .mstrSource = strFolder & vstrVFFolder & modCommonFile.DirSep() & modMain.NoSuffixVTCur(vstrVFFile) & modCommonFile.DirSep()
                                            ElseIf Not vUser Is Nothing AndAlso strFolder.ToUpper = vUser.mstrPathMedia.ToUpper Then
                                                ' folder points to the personal media path
                                                .mstrSource = strFolder & vstrVFFolder & modCommonFile.DirSep() & modMain.NoSuffixVTCur(vstrVFFile) & modCommonFile.DirSep()
                                            End If
                                        End If
                                    End With
                                Next intSource
                            End If
                        Next intType
                    Next intCol

                End If

                ' Before 40012 both columns use the Normal additional-info symbol. Newer files
                ' also fall back to Normal if reading fails.
                If mintFileVersion < 40012 Then
                    meintAddInfSymbol(1) = clsVP.menuAddInfSymbol.Normal
                    meintAddInfSymbol(2) = clsVP.menuAddInfSymbol.Normal
                Else
                    Try
                        meintAddInfSymbol(1) = CType(DataInt(GetProp("AddInfSymbol_1"), 0), clsVP.menuAddInfSymbol)
                        meintAddInfSymbol(2) = CType(DataInt(GetProp("AddInfSymbol_2"), 0), clsVP.menuAddInfSymbol)
                    Catch ex As Exception
                        meintAddInfSymbol(1) = clsVP.menuAddInfSymbol.Normal
                        meintAddInfSymbol(2) = clsVP.menuAddInfSymbol.Normal
                    End Try
                End If

                ' Before 40015 the caption settings come from SetPrefs. Otherwise three settings
                ' per column are read, and any failure resets both columns to SetPrefs, even if
                ' column 1 had already been read.
                If mintFileVersion < 40015 Then
                    mVocCapt(1).SetPrefs()
                    mVocCapt(2).SetPrefs()
                Else
                    Try
                        For intCol As Integer = 1 To 2
                            mVocCapt(intCol).meintForm = CType(DataInt(GetProp("VocCaptForm_" & DataStr(intCol)), 0), clsVocCapt.menuForm)
                            mVocCapt(intCol).meintComment = CType(DataInt(GetProp("VocCaptComment_" & DataStr(intCol)), 0), clsVocCapt.menuComment)
                            mVocCapt(intCol).meintAddInf = CType(DataInt(GetProp("VocCaptAddInf_" & DataStr(intCol)), 0), clsVocCapt.menuAddInf)
                        Next intCol
                    Catch ex As Exception
                        mVocCapt(1).SetPrefs()
                        mVocCapt(2).SetPrefs()
                    End Try
                End If

                ' Files before 40017 hide phrases in captions. Newer files read a value per column
                ' and fall back to Hide for both columns on any error.
                If mintFileVersion < 40017 Then
                    mVocCapt(1).meintPhr = clsVocCapt.menuPhr.Hide
                    mVocCapt(2).meintPhr = clsVocCapt.menuPhr.Hide
                Else
                    Try
                        For intCol As Integer = 1 To 2
                            mVocCapt(intCol).meintPhr = CType(DataInt(GetProp("VocCaptPhr_" & DataStr(intCol)), 0), clsVocCapt.menuPhr)
                        Next intCol
                    Catch ex As Exception
                        mVocCapt(1).meintPhr = clsVocCapt.menuPhr.Hide
                        mVocCapt(2).meintPhr = clsVocCapt.menuPhr.Hide
                    End Try
                End If

                ' The Mid statement overwrites the 10th character of the train types string in
                ' place with its 5th character, keeping the length. If position 5 holds "1",
                ' position 10 becomes "1".
                If mintFileVersion < 40018 Then
                    Mid(mstrTrainTypes, 10, 1) = Mid(mstrTrainTypes, 5, 1)    ' change existing 'Cons' to 'Selected' (typ='r')
                End If

                ' The returned file version is only tested for being negative by PeekProp and
                ' LoadFileEnd1.
                Return mintFileVersion
        End Select
    End Function

    ''' <summary>
    ''' Reads only the property rows with a forward-only XmlTextReader instead of loading the whole
    ''' DataSet, then evaluates them with LoadProp in peek mode. It returns 0 on success, not the
    ''' file version, and -1 on any read error or a file that is too new.
    ''' </summary>
    Friend Function PeekProp(ByVal veintVersion As modMain.genuVersion, ByVal vstrPathFile As String) As Integer
        ' Returns version of V+

        'Characters to Propertyfile:
        '   &    &A     Ampersand
        '   /    &S     Slash
        '   =    &Q     equals sign
        '   |    &I     vertical bar/ or pipe
        '   newline &L     Linefeed
        '   &R     Decimal point

        Select Case veintVersion
            Case modMain.genuVersion.V1, modMain.genuVersion.V2
                UnexpectedCase("")
            Case Else

                ' Data row in the table
                Dim drwProp As DataRow     ' new row in the table
                ' The stream and reader are declared outside the Try so that the Catch block can
                ' close whichever was opened.
                Dim fsInput As System.IO.FileStream = Nothing
                Dim xtrInput As System.Xml.XmlReader = Nothing

                Try
                    ' FileShare.Read lets other readers keep the file open while it is peeked at.
                    fsInput = New System.IO.FileStream(vstrPathFile, System.IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.Read)
                    xtrInput = New System.Xml.XmlTextReader(fsInput)

                    ' An existing DataSet is reused; the property table is created if needed and
                    ' emptied, so rows from an earlier file don't mix into this one.
                    If mdset Is Nothing Then mdset = New DataSet(mstrDATA_SET_NAME)

                    CreateTableProp()

                    'clear data
                    mdtabProp.Rows.Clear()

                    'make sure no whitespace is stripped out
                    CType(xtrInput, XmlTextReader).WhitespaceHandling = WhitespaceHandling.Significant

                    'skip to information
                    xtrInput.Read()    'xml-declaration
                    ' The first three Reads pass the XML declaration, the following node and the
                    ' root. After that, whole non-property elements are skipped with Skip until
                    ' the first property element is reached.
                    xtrInput.Read()    'no information yet
                    xtrInput.Read()    'table
                    While (Not xtrInput.EOF) AndAlso Not (xtrInput.NodeType = System.Xml.XmlNodeType.Element AndAlso xtrInput.Name = mstrTABLE_PROP)
                        If xtrInput.NodeType = System.Xml.XmlNodeType.Element Then
                            xtrInput.Skip()
                        Else
                            xtrInput.Read()
                        End If
                    End While

                    ' Each property element becomes one new row. Its key and value children are
                    ' read with ReadString, other children are ignored, and the row is added only
                    ' when the property end tag is reached.
                    While (Not xtrInput.EOF) AndAlso xtrInput.Name = mstrTABLE_PROP
                        drwProp = mdtabProp.NewRow
                        'go to information
                        While xtrInput.Read()
                            Select Case xtrInput.NodeType
                                Case XmlNodeType.Element
                                    'read selected fields
                                    Select Case xtrInput.Name
                                        Case mstrCOL_STR_PROP_KEY
                                            drwProp.Item(mstrCOL_STR_PROP_KEY) = xtrInput.ReadString()   'column Prop
                                        Case mstrCOL_STR_PROP_VALUE
                                            drwProp.Item(mstrCOL_STR_PROP_VALUE) = xtrInput.ReadString()   'column Token
                                    End Select
                                Case XmlNodeType.EndElement
                                    If xtrInput.Name = mstrTABLE_PROP Then
                                        'finish row
                                        mdtabProp.Rows.Add(drwProp)
                                        'exit while
                                        Exit While
                                    End If
                            End Select
                        End While
                        'goto next element
                        While (Not xtrInput.EOF) And xtrInput.NodeType <> System.Xml.XmlNodeType.Element
                            ' Moves to the next element. The outer loop continues only while that
                            ' element is another property element, so property rows must be
                            ' contiguous in the file.
                            xtrInput.Read()
                        End While
                    End While

                    ' The file is closed before LoadProp runs, because LoadProp works only on
                    ' mdtabProp.
                    modCommonFile.SecureClose(xtrInput, fsInput)

                    ' Peek mode passes no path, folder, file, location or user, so LoadProp skips
                    ' every step that needs them.
                    If LoadProp(veintVersion, True) < 0 Then Return -1
                    Return 0

                Catch ex As Exception
                    ' Either object may still be Nothing if the failure happened while opening, so
                    ' each is closed only if it exists.
                    If xtrInput IsNot Nothing Then xtrInput.Close()
                    If fsInput IsNot Nothing Then fsInput.Close()
                    Return -1
                End Try
        End Select
    End Function

#End Region

#Region "Public Methods"

    ''' <summary>
    ''' Entry point for a full path. The location is found by prefix: personal first if a user is
    ''' given, then common, and otherwise installed. A path under the user's vocabulary folder is
    ''' Personal even if it is also under the common path. The version is always V5.
    ''' </summary>
    Friend Overloads Function LoadFile(ByVal vstrVFPathFile As String, ByVal vblnShowErrorMsg As Boolean, ByVal vblnShowFontMissingMsg As Boolean, ByVal vUser As clsUser) As modMain.genuVFOpenError
        ' opens the file corresponding to the given VFilepath(PathofVFile)

        Dim eLocation As clsFile.menuLocation
        ' Upper-casing both sides makes the prefix test case-insensitive.
        If Not (vUser Is Nothing) AndAlso StrBeginsWith(vstrVFPathFile.ToUpper, vUser.mstrPathVoc.ToUpper, True) Then
            eLocation = clsFile.menuLocation.Personal
        ElseIf StrBeginsWith(vstrVFPathFile.ToUpper, gInstallInfo.PathCommon(clsFile.menuFolder.Voc).ToUpper, True) Then
            eLocation = clsFile.menuLocation.Common
        Else
            eLocation = clsFile.menuLocation.Installed
        End If
        ' The path is split into directory, folder name and file name with PathOf, FolderOfPath
        ' and FileOf before the private overload is called.
        Return LoadFile(modMain.genuVersion.V5, PathOf(vstrVFPathFile), FolderOfPath(PathOf(vstrVFPathFile)), FileOf(vstrVFPathFile), eLocation, vUser, vblnShowErrorMsg, vblnShowFontMissingMsg)
    End Function

    Friend Overloads Function LoadFile(ByVal veintVersion As modMain.genuVersion, ByVal veintSourceLocation As clsFile.menuLocation, ByVal vstrVFPathFile As String, ByVal vblnShowErrorMsg As Boolean, ByVal vblnShowFontMissingMsg As Boolean, ByVal vDestUser As clsUser) As modMain.genuVFOpenError
        ' The caller chooses the version and source location here, instead of having the location
        ' derived from the path.
        Return LoadFile(veintVersion, PathOf(vstrVFPathFile), FolderOfPath(PathOf(vstrVFPathFile)), FileOf(vstrVFPathFile), veintSourceLocation, vDestUser, vblnShowErrorMsg, vblnShowFontMissingMsg)
    End Function

    ''' <summary>
    ''' Replaces mdset with a new DataSet read from the file with its embedded schema, then hands
    ''' over to LoadFileEnd1. Any exception, including one from LoadFileEnd1, shows a message box
    ''' and returns Other.
    ''' </summary>
    Private Overloads Function LoadFile(ByVal veintVersion As modMain.genuVersion, ByVal vstrVFPath As String, ByVal vstrVFFolder As String, ByVal vstrVFFile As String, ByVal veintVFLocation As clsFile.menuLocation, ByVal vUser As clsUser, ByVal vblnShowErrorMsg As Boolean, ByVal vblnShowFontMissingMsg As Boolean) As modMain.genuVFOpenError
        ' opens the file corresponding to the given VFilepath
        Select Case veintVersion
            Case modMain.genuVersion.V1, modMain.genuVersion.V2
                UnexpectedCase("")
            Case Else
                Try
                    'load the XMl
                    Dim strPathFile As String = PathAndFile(vstrVFPath, vstrVFFile)
                    ' A new DataSet on each load ensures that no tables or rows from the previous
                    ' file survive.
                    mdset = New DataSet(mstrDATA_SET_NAME)
                    mdset.ReadXml(strPathFile, XmlReadMode.ReadSchema)

                    ' Because this call is inside the Try, failures during property and style
                    ' loading also reach the message below.
                    Return LoadFileEnd1(veintVersion, vstrVFPath, vstrVFFolder, vstrVFFile, veintVFLocation, vUser, vblnShowErrorMsg, vblnShowFontMissingMsg)

                Catch ex As Exception
                    Dim strError As String
                    ' The message is built from localized text containing the file path, followed
                    ' by the exception message and a localized hint about the file being edited by
                    ' another user.
                    strError = Tx(Ty("Fehler{{error}} beim Öffnen der V+datei '~1'!§05790§"), PathAndFile(vstrVFPath, vstrVFFile))
                    strError &= vbNewLine & vbNewLine & ex.Message
                    strError &= vbNewLine & vbNewLine & Ty("Die Datei wird evtl. gerade von einem anderen Anwender bearbeitet.§05791§")
                    MsgBoxWithProgramTitle(strError, MsgBoxStyle.OkOnly)
                    Return modMain.genuVFOpenError.Other
                End Try
        End Select
    End Function

    ''' <summary>
    ''' Binds the three tables by name and then loads in a fixed order: properties, then styles,
    ''' then LoadFileEnd. If LoadProp rejects the file, the object is cleared, styles are never
    ''' loaded, and Other is returned.
    ''' </summary>
    Private Function LoadFileEnd1(ByVal veintVersion As modMain.genuVersion, ByVal vstrVFPath As String, ByVal vstrVFFolder As String, ByVal vstrVFFile As String, ByVal veintVFLocation As clsFile.menuLocation, ByVal vUser As clsUser, ByVal vblnShowErrorMsg As Boolean, ByVal vblnShowFontMissingMsg As Boolean) As modMain.genuVFOpenError

        mdtabVoc = mdset.Tables(mstrTABLE_VOC)
        mdtabSty = mdset.Tables(mstrTABLE_STY)
        mdtabProp = mdset.Tables(mstrTABLE_PROP)
        ' Reset here so that a freshly loaded file starts with its media sources marked as
        ' unchanged.
        mblnMediaSourcesChanged = False

        ' Full mode: the path parts, location and user are passed so that media sources can be
        ' resolved against them.
        Dim intVerProp As Integer = LoadProp(veintVersion, False, vstrVFPath, vstrVFFolder, vstrVFFile, veintVFLocation, vUser)
        If intVerProp < 0 Then
            Clear()
            Return modMain.genuVFOpenError.Other
        End If
        LoadSty(veintVersion, vblnShowFontMissingMsg)
        LoadFileEnd()
        Return modMain.genuVFOpenError.None
    End Function

    Friend Sub RefreshDynamicSources()
        For intCol As Integer = 1 To 2
            ' Runs the same AddDynamicSources call used during loading again for both columns, for
            ' example after the available sources have changed.
            mMediaSources(intCol).AddDynamicSources(Me, intCol, gInstallInfo)
        Next intCol
    End Sub

    ''' <summary>
    ''' Writes the style header values into properties, then writes the styles into mdtabSty. It
    ''' returns the result of SaveToDataTable, or Other if anything throws.
    ''' </summary>
    Friend Function SaveSty() As modMain.genuVFOpenError

        Try

            'header
            SetProp("StyCount", DataStr(mStysCommon.mintNSty))
            SetProp("StyAdd1", DataStr(mStysCommon.mintStyAdd1))
            ' ParaFactSum is stored as it is; the counts are converted with DataStr.
            SetProp("ParaFact", mStysCommon.ParaFactSum)
            SetProp("PicStyles", mStysCommon.mPicStyles.ToStringV())
            ' The compose-format enums are stored as their integer values in string form.
            SetProp("StyComposeFormatWrdInf", DataStr(CInt(mStysCommon.meintComposeFormatWrdInf)))
            SetProp("StyComposeFormatPhrInf", DataStr(CInt(mStysCommon.meintComposeFormatPhrInf)))
            SetProp("StyComposeFormatWrdIpa", DataStr(CInt(mStysCommon.meintComposeFormatWrdIpa)))
            SetProp("StyComposeFormatPhrIpa", DataStr(CInt(mStysCommon.meintComposeFormatPhrIpa)))

            'styles
            'delete previous styles from table
            Return mStysCommon.SaveToDataTable(mdtabSty)

        Catch ex As Exception
            Return modMain.genuVFOpenError.Other
        End Try

    End Function


#End Region

End Class
