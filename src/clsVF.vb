' Holds one vocabulary file in memory as a DataSet with vocabulary, style and key/value property
' tables, plus the file-wide settings, and tracks whether the file is held for reading or for
' writing. Access moves through Empty, Read and Write. SetWriteAccess works only from Read and
' locks the file by keeping a FileStream open that lets other processes read but not write it.
' SetReadAccess closes that stream, and Dispose releases it before dropping the tables.
' CalcVocFields, CalcVocIDMax and CalcNVoc derive the select list, join text, highest entry ID and
' entry count from the Voc table, and SetProp, GetProp and RemoveProp treat the property table as
' a list of string values looked up by key.
Partial Class clsVF

#Region "Section Declarations"

    '********************************************************************************
    'The following constant declares the version of VF a program requires
    '********************************************************************************

    Private Const mintREQ_VERSION As Integer = 40000

    '********************************************************************************

    '********************************************************************************
    'The following enumeration lists the menuAccessType available to a vocabulary file
    '********************************************************************************
    Private Enum menuAccessType
        ''' <summary>
        ''' Empty means no file is loaded: IsLoaded returns False, both SetReadAccess and
        ''' SetWriteAccess return NoRead, and Dispose puts the object back into this state.
        ''' </summary>
        Empty
        ''' <summary>
        ''' Read is the only state from which SetWriteAccess tries to open the file; a failed or
        ''' refused attempt leaves the object here.
        ''' </summary>
        Read
        ''' <summary>
        ''' Write is set only after the FileStream below has opened successfully, so in this state
        ''' that stream holds the lock on the file.
        ''' </summary>
        Write
    End Enum

    '********************************************************************************
    'A Filestream object (valid on Write Access) is used to prevent other processes
    'from accessing the voc file in writing mode
    '********************************************************************************
    Private meintAccessType As menuAccessType
    ''' <summary>
    ''' Opened with FileShare.Read, so while it stays open other processes may read the file but
    ''' cannot open it for writing; SetReadAccess closes it and sets it back to Nothing.
    ''' </summary>
    Private mfstFileWriteAccess As IO.FileStream
    ''' <summary>
    ''' Set to the locked path only when the stream opens successfully, and cleared to an empty
    ''' string when SetReadAccess releases the lock.
    ''' </summary>
    Private mstrWriteAccessPathFile As String

    '********************************************************************************
    'A dataset holds the actual voc file items. The following declarations are needed
    'for handling the dataset.
    '********************************************************************************
    Friend mdset As DataSet
    ''' <summary>
    ''' CalcVocFields, CalcVocIDMax and CalcNVoc all read this table; each Try block there catches
    ''' the exception raised while it is still Nothing.
    ''' </summary>
    Friend mdtabVoc As DataTable = Nothing
    ''' <summary>
    ''' Starts as Nothing and is disposed and reset to Nothing by Dispose, like the other two
    ''' tables.
    ''' </summary>
    Friend mdtabSty As DataTable = Nothing
    ''' <summary>
    ''' Key/value rows used by SetProp, GetProp and RemoveProp, which read its "Key" and "Value"
    ''' columns; SetProp and GetProp touch it without a Try block, so it must be assigned before
    ''' they are called.
    ''' </summary>
    Friend mdtabProp As DataTable = Nothing

    Private Const mstrDATA_SET_NAME As String = "Vokabeldatei"
    ''' <summary>
    ''' Base table of the join text built in CalcVocFields; the ON clause there also writes "Voc."
    ''' literally, so the two must stay equal.
    ''' </summary>
    Friend Const mstrTABLE_VOC As String = "Voc"
    Private Const mstrTABLE_STY As String = "Style"
    Private Const mstrTABLE_PROP As String = "VProperty"
    Friend Const mstrTABLE_AUTHOR As String = "Bearbeiter"
    Private Const mstrID_SUFFIX As String = "_Nr"
    ''' <summary>
    ''' Column that CalcVocIDMax scans for the highest entry ID.
    ''' </summary>
    Friend Const mstrCOL_INT_ID As String = "Nr"
    Friend Const mstrCOL_INT_HASH As String = "Hash"
    Private mstrCOL_STR_CAPT(2) As String
    ''' <summary>
    ''' Filled by the constructor at indexes 1 and 2 with "L1" and "L2", so callers can pick an
    ''' entry column by a side number; index 0 is never set and stays Nothing.
    ''' </summary>
    Friend mstrCOL_STR_ENT(2) As String
    Friend Const mstrCOL_STR_ENT1 As String = "L1"
    Friend Const mstrCOL_STR_ENT2 As String = "L2"
    Friend Const mstrCOL_DTM_DATE_CREATED As String = "DateCreated"
    Friend Const mstrCOL_DTM_DATE_CHANGED As String = "DateChanged"
    ''' <summary>
    ''' The string and single-precision Min constants (and the Max pair below) hold the same column
    ''' name, so both types refer to one column.
    ''' </summary>
    Friend Const mstrCOL_STR_ADD_MIN As String = "Min"
    Friend Const mstrCOL_STR_ADD_MAX As String = "Max"
    Friend Const mstrCOL_SNG_ADD_MIN As String = "Min"
    Friend Const mstrCOL_SNG_ADD_MAX As String = "Max"
    Friend Const mstrCOL_STR_ADD_ALIAS As String = "Alias"
    Friend Const mstrCOL_BLN_USER_FILTER As String = "User_Filter"
    Friend Const mstrCOL_INT_USER_SORT As String = "User_Sort"
    Friend Const mstrCOL_BYT_USER_VALUE As String = "User_Value"
    Friend Const mstrCOL_DTM_USER_FIRST_LEARNED As String = "User_FirstLearned"
    Friend Const mstrCOL_DTM_USER_LAST_LEARNED As String = "User_LastLearned"
    Friend Const mstrCOL_INT_USER_AGE As String = "User_Age"
    Friend Const mstrCOL_INT_USER_UNITS As String = "User_Units"
    Friend Const mstrCOL_STR_USER_TUT_BOX As String = "User_TutBox"
    Friend Const mstrCOL_BLN_USER_BOOK As String = "User_Book"
    Friend Const mstrCOL_BYT_FILTER_VT2 As String = "Filter"
    Private Const mstrCOL_INT_SORT_VT2 As String = "Sort"
    Friend Const mstrCOL_DTM_EDITED_VT2 As String = "Edited"
    Private Const mstrCOL_STR_PROP_KEY As String = "Key"
    Private Const mstrCOL_STR_PROP_VALUE As String = "Value"

    '********************************************************************************
    'Property keys
    '********************************************************************************
    Friend Const mstrPROP_FIELD_TYPE As String = "FieldType"

    '********************************************************************************
    'The following declarations are needed for handling the VT2 style
    '********************************************************************************
    Friend Const mstrTRAIN_FILE_SUFFIX_DEMO As String = "-Demo"
    Friend Const mstrTRAIN_FILE_SUFFIX_LKG As String = "-LKG"
    Friend Const mstrTRAIN_FILE_SUFFIX_LKG_DEMO As String = "-LKG-Demo"
    Friend Const mstrTRAIN_FILE_SUFFIX_VR As String = "-VR"
    Friend Const mstrTRAIN_FILE_SUFFIX_VR_DEMO As String = "-VR-Demo"
    Friend Const mstrTRAIN_FILE_SUFFIX_WELRONOR As String = "-WELRONOR"

    Friend Const mstrTUT_BOX_NEW_CAPT As String = "*"
    Friend Const mstrTUT_BOX_SUPPLY_CAPT As String = "V"
    Friend Const mstrTUT_BOX_LEARNED_CAPT As String = "G"
    Friend Const mstrTUT_BOX_OUT_CAPT As String = "-"

    '********************************************************************************
    'The following declarations are needed for handling the XML version of the voc file
    '********************************************************************************
    Private Const mstrXML_ELEM_VOCFILE As String = "vocfile"
    Private Const mstrXML_ELEM_VOCFILEINFO As String = "vocfileinfo"
    Private Const mstrXML_ELEM_VOCFILEID As String = "vocfileid"
    Private Const mstrXML_ELEM_VERSION As String = "version"
    Private Const mstrXML_ELEM_REQUIREDVERSION As String = "requiredversion"
    Private Const mstrXML_ELEM_USERACCESS As String = "useraccess"
    Private Const mstrXML_ELEM_FOLDER As String = "folder"
    Private Const mstrXML_ELEM_FOLDER_ISO As String = "folderiso"
    Private Const mstrXML_ELEM_TARGET_GROUP As String = "targetgroup"
    Private Const mstrXML_ELEM_TARGET_GROUP_ISO As String = "targetgroupiso"
    Private Const mstrXML_ELEM_LANGUAGE1 As String = "language1"
    Private Const mstrXML_ELEM_LANGUAGE2 As String = "language2"
    Private Const mstrXML_ELEM_LANGUAGE1_ISO As String = "iso1"
    Private Const mstrXML_ELEM_LANGUAGE2_ISO As String = "iso2"
    Private Const mstrXML_ELEM_FILENAME As String = "filename"
    Private Const mstrXML_ELEM_DATECREATED As String = "datecreated"
    Private Const mstrXML_ELEM_DATECHANGED As String = "datechanged"
    Private Const mstrXML_ELEM_SIGNATURE As String = "signature"
    Private Const mstrXML_ELEM_AUTHOR As String = "author"
    Private Const mstrXML_ELEM_COPYRIGHT As String = "copyright"
    Private Const mstrXML_ELEM_CONTENTS As String = "contents"
    Private Const mstrXML_ELEM_TECHNICALCOMMENT As String = "technicalcomment"
    Private Const mstrXML_ELEM_ALLOW_TRANSLATION As String = "allowtranslation"
    Private Const mstrXML_ELEM_ALLOW_DICTATION As String = "allowdictation"
    Private Const mstrXML_ELEM_ALLOW_RECOGNIZER As String = "allowrecognizer"
    Private Const mstrXML_ELEM_PREFIXES_LANG1 As String = "prefixeslang1"
    Private Const mstrXML_ELEM_PREFIXES_LANG2 As String = "prefixeslang2"
    Private Const mstrXML_ELEM_ENTRYCOUNT As String = "entrycount"
    Private Const mstrXML_ELEM_INFOURL As String = "infourl"
    Private Const mstrXML_ELEM_PURCHASEURL As String = "purchaseurl"
    Private Const mstrXML_ELEM_DOWNLOADURL As String = "downloadurl"
    Private Const mstrXML_ELEM_ALLOWDIRECTION1TO2 As String = "allowdirection1to2"
    Private Const mstrXML_ELEM_ALLOWDIRECTION2TO1 As String = "allowdirection2to1"
    Private Const mstrXML_ELEM_DEFAULTDIRECTION As String = "defaultdirection"
    Private Const mstrXML_ELEM_MEDIACOLL As String = "mediacoll"
    Private Const mstrXML_ELEM_MEDIACOLLID As String = "mediacollid"
    Private Const mstrXML_ELEM_MEDIA_ISO As String = "mediaiso"
    Private Const mstrXML_ELEM_MEDIATYPE As String = "mediatype"
    Private Const mstrXML_ELEM_MEDENTRYCOUNT As String = "medentrycount"
    Private Const mstrXML_ELEM_MEDINDEXLINK As String = "medindexlink"
    Private Const mstrXML_ELEM_MEDDATALINK As String = "meddatalink"
    Private Const mstrXML_ELEM_MEDFILENAME As String = "medfilename"
    Private Const mstrXML_ELEM_MEDFILESIZE As String = "medfilesize"
    Private Const mstrXML_ELEM_MEDDOWNLOADURL As String = "meddownloadurl"
    Private Const mstrXML_ELEM_ABBREVIATIONS As String = "abbreviations"
    Private Const mstrXML_ELEM_ABBREV As String = "abbrev"
    Private Const mstrXML_ELEM_SHORT As String = "short"
    Private Const mstrXML_ELEM_LONG As String = "long"
    Private Const mstrXML_ELEM_TOPICLIST As String = "topiclist"
    Private Const mstrXML_ELEM_UNITLIST As String = "unitlist"
    Private Const mstrXML_ELEM_POSLIST As String = "poslist"
    Private Const mstrXML_ELEM_LEVELLIST As String = "levellist"
    Private Const mstrXML_ELEM_SORTLEVEL As String = "sortlevel"
    Private Const mstrXML_ELEM_CHAPTER As String = "chapter"
    Private Const mstrXML_ELEM_REF As String = "ref"
    Private Const mstrXML_ELEM_CAPTION As String = "caption"
    Private Const mstrXML_ELEM_ENTRY As String = "entry"
    Private Const mstrXML_ELEM_HASH As String = "hash"
    Private Const mstrXML_ELEM_TOPICREF As String = "topicref"
    Private Const mstrXML_ELEM_UNITREF As String = "unitref"
    Private Const mstrXML_ELEM_POSREF As String = "posref"
    Private Const mstrXML_ELEM_LEVELREF As String = "levelref"
    Private Const mstrXML_ELEM_W1 As String = "w1"
    Private Const mstrXML_ELEM_W1_FORM As String = "w1.form"
    Private Const mstrXML_ELEM_W2 As String = "w2"
    Private Const mstrXML_ELEM_W2_FORM As String = "w2.form"
    Private Const mstrXML_ELEM_S1 As String = "s1"
    Private Const mstrXML_ELEM_S2 As String = "s2"
    Private Const mstrXML_ELEM_SEP As String = "sep"
    Private Const mstrXML_ELEM_NORMAL As String = "normal"
    Private Const mstrXML_ELEM_ITALIC As String = "italic"
    Private Const mstrXML_ELEM_BOLD As String = "bold"
    Private Const mstrXML_ELEM_GAP As String = "gap"
    ''' <summary>
    ''' Shared arrays of five slots (indexes 0 to 4), filled once by the shared constructor before
    ''' the class is first used.
    ''' </summary>
    Private Shared mstrXML_ELEM_AT(4) As String
    ''' <summary>
    ''' Holds the same five strings as mstrXML_VALUE_MT; this one names XML elements and that one
    ''' names attribute values, so each can change on its own.
    ''' </summary>
    Private Shared mstrXML_ELEM_MT(4) As String
    Private Const mstrXML_VALUE_USERACCESS_FREEDEMO As String = "freedemo"
    Private Const mstrXML_VALUE_USERACCESS_PURCHASED As String = "purchased"
    Private Const mstrXML_VALUE_USERACCESS_USERGENERATED As String = "usergenerated"
    Private Const mstrXML_VALUE_DEFAULTDIRECTION_1TO2 As String = "1to2"
    Private Const mstrXML_VALUE_DEFAULTDIRECTION_2TO1 As String = "2to1"
    Private Shared mstrXML_VALUE_MT(4) As String
    Private Const mstrXML_ATTR_TYPE As String = "type"
    Private Const mstrXML_VALUE_HEADWORD As String = "headword"

    '********************************************************************************
    'The following declarations are needed for handling the HTML version of the voc file
    '********************************************************************************
    Private Const mstrXML_CAT_ALIAS_QUOT As String = """"

    '********************************************************************************
    'The following declarations are needed for handling the file information
    '********************************************************************************
    Private mStysCommon As New clsStys
    Private mStysUser As clsStys
    Friend mintVocIDMax As Integer
    Friend mblnMediaSourcesChanged As Boolean
    Friend mblnModified As Boolean
    Friend mblnForDemo As Boolean
    ''' <summary>
    ''' Like the other arrays declared with bound 2, only indexes 1 and 2 are used by the
    ''' constructor's loops; index 0 is left at its default.
    ''' </summary>
    Friend mblnImeSupport(2) As Boolean
    Friend mblnAlignMirror(2) As Boolean
    Friend mblnEnterAuthor As Boolean
    ''' <summary>
    ''' Each instance is created in the constructor with a reference to this object and its side
    ''' number 1 or 2.
    ''' </summary>
    Friend mAutoTexts(2) As clsAutoTexts
    Friend mintDefStyWrd(2) As Integer
    Friend mintDefStyPhr(2) As Integer
    Friend mintDefStyAddInf(2) As Integer
    Friend mshoMainCS(2) As Short
    Friend meintDirection As frmUnit.menuDirecSel
    Friend meintCurTrainType As modMain.genuTT
    Friend meintAuthorType As menuAuthorType
    Friend meintFilterSort As menuFilterSort
    Friend mintNVoc As Integer
    Friend mdtmDateTimeCreated As Date
    Friend mdtmDateTimeChanged As Date
    Friend mdtmDateTimeChangedIndex As Date
    Friend mintReqVersion As Integer
    Friend mintFileVersion As Integer
    Private mFolder As clsLanguage
    Private mTargetGroup As clsLanguage
    Private mLang(2) As clsLanguage
    Private mUseMediaColls(4, 2) As clsISOLang
    Friend meintHAPILang(2) As clsHAPI.menuLang
    Friend mstrAuthor As String
    Friend mstrCopyright As String
    Friend mstrContents As String
    Friend mstrComment As String
    Friend mstrAbbrev As String
    Friend mblnShowEditMessage As Boolean
    Friend mstrEditMessage As String
    Friend mstrSpecialChar(2) As String
    Friend meintAddInfSymbol(2) As clsVP.menuAddInfSymbol
    Friend mVocCapt(2) As clsVocCapt
    Friend mstrTrainTypes As String
    Friend mstrTrainCont As String
    Friend mblnTableOrientationVertical As Boolean
    Friend mMediaSources(2) As clsMediaSources
    Friend mstrColsKnown As String
    Friend mstrColsJoin As String
    Friend mstrSetSort As String
    Friend mstrSetSortTut As String
    Friend mstrSetChapDir As String
    Friend mstrSetFilter As String
    Friend mstrSetChange As String
    Friend mstrSetEditVoc As String
    Friend mstrSetEditAdd As String
    Friend mstrSetEditCat As String
    Friend mstrAllowSort As String
    Friend mstrAllowSortTut As String
    Friend mstrAllowChapDir As String
    Friend mstrAllowFilter As String
    Friend mstrAllowChange As String
    Friend mstrAllowEditVoc As String
    Friend mstrAllowEditAdd As String
    Friend mstrAllowEditCat As String
    Friend mUnitOptCommon As clsUnitOptCommon
    ''' <summary>
    ''' The constructor fills rows 1 to 10 and columns 0 and 1; row 0 is never filled and stays
    ''' Nothing.
    ''' </summary>
    Friend mUnitOptSpecific(10, 1) As clsUnitOptSpecific
    Friend mstrTrainFile As String 'Do not confuse with .TrainFileName (train file of current unit!)
    Friend mFieldTypes As New clsVFFieldTypes

    '********************************************************************************
    'The following declarations are needed for automatic updates from the Internet
    '********************************************************************************
    Friend mstrWikiBaseURL As String
    Friend mstrWikiPageName As String
    Friend mstrWikiPageURL As String
    Friend mstrWikiRevisionID As String
    Friend mstrWikiTimeStamp As String
    Friend mdtmWikiLastRefresh As Date

    Private Const mstrSfCSOld As String = "-"

#End Region

#Region "Section Initialization and Termination"

    ''' <summary>
    ''' Runs once per program run, before the first instance or shared member is used, so the shared
    ''' element and value arrays are filled before any XML handling reads them.
    ''' </summary>
    Shared Sub New()
        mstrXML_ELEM_AT(0) = "given"
        mstrXML_ELEM_AT(1) = "right"
        mstrXML_ELEM_AT(2) = "wrong"
        mstrXML_ELEM_AT(3) = "info"
        mstrXML_ELEM_AT(4) = "puzzle"
        mstrXML_VALUE_MT(0) = "audio"
        mstrXML_VALUE_MT(1) = "pic"
        mstrXML_VALUE_MT(2) = "video"
        mstrXML_VALUE_MT(3) = "text"
        mstrXML_VALUE_MT(4) = "phon"
        mstrXML_ELEM_MT(0) = "audio"
        mstrXML_ELEM_MT(1) = "pic"
        mstrXML_ELEM_MT(2) = "video"
        mstrXML_ELEM_MT(3) = "text"
        mstrXML_ELEM_MT(4) = "phon"
    End Sub

    ''' <summary>
    ''' Builds the per-instance helper objects so that a new instance has captions, options, media
    ''' sources and AutoTexts ready before any file is loaded; the access state starts at Empty, the
    ''' default value of the enum.
    ''' </summary>
    Friend Sub New()

        Dim intSequ As Integer

        'Store the columns of the combined entries table
        mstrCOL_STR_ENT(1) = mstrCOL_STR_ENT1
        mstrCOL_STR_ENT(2) = mstrCOL_STR_ENT2

        'Create Voc Caption
        mVocCapt(1) = New clsVocCapt
        mVocCapt(2) = New clsVocCapt

        'Create Options
        mUnitOptCommon = New clsUnitOptCommon
        ' Nested loops create 10 x 2 = 20 option objects, each given its own train type and column
        ' index so it can tell which slot it fills.
        For intTrainType As Integer = 1 To 10
            For intCont As Integer = 0 To 1
                mUnitOptSpecific(intTrainType, intCont) = New clsUnitOptSpecific(intTrainType, intCont)
            Next
        Next


        'Create default media sources
        For intSequ = 1 To 2
            mMediaSources(intSequ) = New clsMediaSources
        Next

        '********************************************************************************
        'Specify default AutoTexts
        '********************************************************************************

        For intSequ = 1 To 2
            ' Passes Me so each AutoTexts object can reach back to this file; creating them inside
            ' the constructor means they exist as soon as the instance does.
            mAutoTexts(intSequ) = New clsAutoTexts(Me, intSequ)
        Next

        '********************************************************************************
        'Specify default Styles
        '********************************************************************************

        'These special Styles will allow to accesses the default common Styles
        mStysCommon = New clsStys
        ' No user style set exists on a new instance.
        mStysUser = Nothing

    End Sub

    ''' <summary>
    ''' Releases the write lock first, because SetReadAccess acts only while the state is still
    ''' Write; setting Empty before that call would leave the FileStream open and the file locked.
    ''' </summary>
    Friend Sub Dispose()
        If meintAccessType = menuAccessType.Write Then SetReadAccess()
        meintAccessType = menuAccessType.Empty
        ' Each table is disposed and set to Nothing so later calls see the same state as a new
        ' instance; the entry count is reset to 0 to match.
        If mdset IsNot Nothing Then mdset.Dispose() : mdset = Nothing
        If mdtabVoc IsNot Nothing Then mdtabVoc.Dispose() : mdtabVoc = Nothing
        If mdtabSty IsNot Nothing Then mdtabSty.Dispose() : mdtabSty = Nothing
        If mdtabProp IsNot Nothing Then mdtabProp.Dispose() : mdtabProp = Nothing
        mintNVoc = 0
    End Sub

#End Region

#Region "Section File Access"

    ''' <summary>
    ''' Moves the object from Write down to Read and returns an open-error code: NoRead when nothing
    ''' is loaded, and None both when the file was already readable and after the write lock has
    ''' been released.
    ''' </summary>
    Friend Function SetReadAccess() As modMain.genuVFOpenError
        Select Case meintAccessType
            Case menuAccessType.Empty
                Return modMain.genuVFOpenError.NoRead
            Case menuAccessType.Read
                Return modMain.genuVFOpenError.None
            Case menuAccessType.Write
                ' The stream is closed through SecureClose and then dropped, so a later
                ' SetWriteAccess starts from no open handle; the state becomes Read even when no
                ' stream was present.
                If mfstFileWriteAccess IsNot Nothing Then
                    modCommonFile.SecureClose(mfstFileWriteAccess)
                    mstrWriteAccessPathFile = ""
                    mfstFileWriteAccess = Nothing
                End If
                meintAccessType = menuAccessType.Read
                Return modMain.genuVFOpenError.None
        End Select
    End Function

    ''' <summary>
    ''' Tries to lock the file for writing and returns None on success or when the lock is already
    ''' held, NoRead when nothing is loaded, and NoWrite after showing a message when writing is
    ''' refused or the file cannot be opened.
    ''' </summary>
    Friend Function SetWriteAccess(ByVal veintLocation As clsFile.menuLocation, ByVal vstrPathFile As String, Optional ByVal vblnOverrideWriteAccessDenial As Boolean = False) As modMain.genuVFOpenError

        Dim strMessage As String

        Select Case meintAccessType
            Case menuAccessType.Empty
                Return modMain.genuVFOpenError.NoRead
            Case menuAccessType.Write
                ' Already in Write: returns at once without opening vstrPathFile, so the stream
                ' keeps locking whichever file it was first opened on.
                Return modMain.genuVFOpenError.None
            Case menuAccessType.Read

                ' Files at the Installed location are refused when the install paths differ for
                ' the Voc folder, unless the caller sets vblnOverrideWriteAccessDenial to True.
                If (veintLocation = clsFile.menuLocation.Installed) AndAlso _
                    ((gInstallInfo.PathsDiffer(clsFile.menuFolder.Voc)) And Not vblnOverrideWriteAccessDenial) Then

                    strMessage = Ty("Die V+datei '~1' befindet sich im Installations-Verzeichnis " & _
                                "und kann daher nicht verändert werden.§05782§")
                    strMessage = Tx(strMessage, FileOf(vstrPathFile))
                    strMessage = strMessage & vbNewLine & vbNewLine

                    strMessage = strMessage & Ty("Wenn Sie die Datei bearbeiten möchten, kopieren Sie sie bitte zu den " & _
                                "öffentlichen oder Ihren persönlichen V+dateien.§05783§")
                    strMessage = strMessage & " " & Ty("Das schützt Sie davor, " & _
                                "dass Ihre Änderungen durch zukünftige Updates oder Programmversionen " & _
                                "überschrieben werden.§05784§")
                    strMessage = strMessage & " " & Ty("Klicken Sie dazu in der Dateileiste mit der rechten " & _
                                "Maustaste auf diese Datei.§05785§")

                    MsgBoxNormal(strMessage, MsgBoxStyle.OkOnly, _
                                 Ty("Schreibzugriff verweigert!§05786§"))
                    ' The refusal keeps the state at Read, so the file stays loaded and readable.
                    meintAccessType = menuAccessType.Read
                    Return modMain.genuVFOpenError.NoWrite
                End If

                Try
                    ' An existing file is opened without truncating it; a missing one gets its
                    ' directory tree created first so that FileMode.Create can make the new file.
                    If FileExists(vstrPathFile) Then
                        mfstFileWriteAccess = New IO.FileStream(vstrPathFile, _
                                                IO.FileMode.Open, IO.FileAccess.ReadWrite, _
                                                IO.FileShare.Read)
                    Else
                        CreateDirTree(vstrPathFile, True)
                        mfstFileWriteAccess = New IO.FileStream(vstrPathFile, _
                                                    IO.FileMode.Create, IO.FileAccess.ReadWrite, _
                                                    IO.FileShare.Read)
                    End If
                    ' The path and the Write state are stored only after the stream has opened, so
                    ' a failure never leaves the state at Write.
                    mstrWriteAccessPathFile = vstrPathFile
                    meintAccessType = menuAccessType.Write
                    Return modMain.genuVFOpenError.None
                Catch excData As Exception

                    ' The first part of the message depends on where the file lives; the file name
                    ' comes from FileOf, and the folder is added after the general explanation.
                    Select Case veintLocation
                        Case clsFile.menuLocation.Installed
                            strMessage = Ty("Der Schreibzugriff auf die mitgelieferte V+datei '~1' wurde verweigert.§08207§")
                            strMessage = Tx(strMessage, FileOf(vstrPathFile))
                        Case clsFile.menuLocation.Common
                            strMessage = Ty("Der Schreibzugriff auf die öffentliche V+datei '~1' wurde verweigert.§08208§")
                            strMessage = Tx(strMessage, FileOf(vstrPathFile))
                        Case clsFile.menuLocation.Personal
                            strMessage = Ty("Der Schreibzugriff auf die persönliche V+datei '~1' wurde verweigert.§08209§")
                            strMessage = Tx(strMessage, FileOf(vstrPathFile))
                        Case Else
                            strMessage = Ty("Der Schreibzugriff auf die V+datei '~1' wurde verweigert.§05787§")
                            strMessage = Tx(strMessage, FileOf(vstrPathFile))
                    End Select

                    strMessage = strMessage & vbNewLine & vbNewLine
                    strMessage = strMessage & Ty("Dieser Fehler{{error}} kann auftreten, wenn die Datei gerade " & _
                                "von einem anderen Anwender bearbeitet wird oder sich in einem Verzeichnis " & _
                                "befindet, auf das Sie keinen Schreibzugriff haben.§05788§")
                    strMessage = strMessage & vbNewLine & _
                                 Tx(Ty("(Dateiordner: ~1)§08210§"), PathOf(vstrPathFile))

                    MsgBoxNormal(strMessage, MsgBoxStyle.OkOnly, _
                                 Ty("Schreibzugriff verweigert!§05789§"))
                    ' Any exception from creating the directory or opening the stream ends here:
                    ' the state is set to Read and NoWrite is returned.
                    meintAccessType = menuAccessType.Read
                    Return modMain.genuVFOpenError.NoWrite
                End Try
        End Select

    End Function

    ''' <summary>
    ''' True only while the state is Write, which SetWriteAccess sets only after the FileStream has
    ''' opened.
    ''' </summary>
    Friend Function HasWriteAccess() As Boolean
        Return (meintAccessType = menuAccessType.Write)
    End Function

    ''' <summary>
    ''' True in both Read and Write, that is whenever a file is loaded.
    ''' </summary>
    Friend Function IsLoaded() As Boolean
        Return (meintAccessType <> clsVF.menuAccessType.Empty)
    End Function

#End Region

#Region "Section Coordinates"

    ''' <summary>
    ''' Builds two strings from the Voc table's columns: mstrColsKnown, the list of fields to
    ''' select, and mstrColsJoin, the Voc table with one LEFT JOIN for each column whose field type
    ''' is SelRef.
    ''' </summary>
    Friend Sub CalcVocFields()

        Dim dcolVoc As DataColumn
        Dim dcolFieldT As modMain.genuFT
        Dim strSelInfo As String
        Dim strJoin As String
        Dim strIDRefColName As String

        Try
            strSelInfo = ""
            strJoin = mstrTABLE_VOC
            ' Every Voc column goes into the select list under its FieldNameAlias name; only
            ' SelRef columns also add their referenced table's field and a join, while the SelNum,
            ' SelText and SelAttr cases add nothing more.
            For Each dcolVoc In mdtabVoc.Columns
                FieldListAdd(strSelInfo, mstrTABLE_VOC, FieldNameAlias(dcolVoc.ColumnName))
                dcolFieldT = GetFieldType(dcolVoc)
                Select Case dcolFieldT
                    Case modMain.genuFT.SelRef
                        ' Add meta table to select info
                        strIDRefColName = TableOfIDRefColumn(dcolVoc.ColumnName)
                        FieldListAdd(strSelInfo, strIDRefColName, strIDRefColName)
                        ' Add meta table to sql data join
                        If strJoin <> mstrTABLE_VOC Then strJoin = "(" & strJoin & ")"
                        strJoin = strJoin & " LEFT JOIN [" & strIDRefColName & "] ON " & "Voc.[" & IDRefColumn(strIDRefColName) & "]" & " = " & strIDRefColName & ".[" & IDColumn(strIDRefColName) & "]"
                    Case modMain.genuFT.SelNum
                    Case modMain.genuFT.SelText
                    Case modMain.genuFT.SelAttr
                End Select
            Next

            ' Both fields are written only after the loop finishes; if any step throws, the empty
            ' Catch leaves their earlier values in place.
            mstrColsKnown = strSelInfo ' Required field names of tables
            mstrColsJoin = strJoin ' VocTable with all required meta tables joined

        Catch excData As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Returns the highest ID in the named table's ID column, or 0 when the table has no rows or a
    ''' lookup throws, because intID keeps its default of 0.
    ''' </summary>
    Friend Function IDMaxOfTable(ByVal vstrTableName As String) As Integer

        Dim drowTab As DataRow
        Dim dtabMeta As DataTable
        Dim intRowID As Integer
        Dim intID As Integer
        Dim strID As String

        Try
            strID = IDColumn(vstrTableName)

            'Take the last row if it exists
            dtabMeta = mdset.Tables(vstrTableName)
            If dtabMeta.Rows.Count > 0 Then
                ' Starts from the last row's ID and then scans every row, so the result does not
                ' depend on the rows being in ID order.
                intID = ObjInt(dtabMeta.Rows(dtabMeta.Rows.Count - 1).Item(strID), 0, 0)

                'Check all rows
                For Each drowTab In dtabMeta.Rows
                    intRowID = ObjInt(drowTab.Item(strID), 0, 0)
                    If intRowID > intID Then intID = intRowID
                Next
            End If

        Catch excData As Exception

        End Try

        Return intID

    End Function

    ''' <summary>
    ''' Sets mintVocIDMax to the highest value in the Voc table's "Nr" column, or to 0 for an empty
    ''' table or on any error.
    ''' </summary>
    Friend Sub CalcVocIDMax()

        Dim drowVoc As DataRow
        Dim intID As Integer

        Try
            If mdtabVoc.Rows.Count = 0 Then
                mintVocIDMax = 0
                Exit Sub
            End If

            'Take last row max. And check all rows...
            mintVocIDMax = ObjInt(mdtabVoc.Rows(mdtabVoc.Rows.Count - 1).Item(mstrCOL_INT_ID), 0, 0)
            For Each drowVoc In mdtabVoc.Rows
                intID = ObjInt(drowVoc.Item(mstrCOL_INT_ID), 0, 0)
                If intID > mintVocIDMax Then mintVocIDMax = intID
            Next

        Catch excData As Exception
            'Should never come here
            mintVocIDMax = 0
        End Try
    End Sub

    ''' <summary>
    ''' Copies the Voc table's row count into mintNVoc; if the table is Nothing the access throws
    ''' and the count is set to 0.
    ''' </summary>
    Friend Sub CalcNVoc()

        'Table should never be null, but when log has errors when loading?
        'Better too much error handling as too less :)
        Try
            mintNVoc = mdtabVoc.Rows.Count
        Catch excData As Exception
            mintNVoc = 0
        End Try

    End Sub

#End Region

#Region "Section Properties"

#Region "Section Get or Set Properties"

    ''' <summary>
    ''' Stores an empty string for a Nothing language and otherwise the value the clsISOLang object
    ''' gives for the argument True.
    ''' </summary>
    Private Sub SetProp(ByVal vstrKey As String, ByVal vISOLang As clsISOLang)
        If vISOLang Is Nothing Then
            SetProp(vstrKey, "")
        Else
            SetProp(vstrKey, vISOLang(True))
        End If
    End Sub

    ''' <summary>
    ''' Writes vstrValue under vstrKey: the value of the first row holding that key is replaced, and
    ''' a new row is added when no row has it, so keys set only through this method stay unique.
    ''' </summary>
    Friend Sub SetProp(ByVal vstrKey As String, ByVal vstrValue As String)

        Dim drowProp As DataRow
        Dim blnIsValueRegistered As Boolean = False
        Dim intCycle As Integer
        Dim intPos As Integer

        'First scan, if key is already registered
        If mdtabProp.Rows.Count > 0 Then
            ' intPos is 0 on entry, so intCycle is 0 and the loop first looks at row 1, wraps to
            ' row 0 and stops there; with 3 rows it checks rows 1, 2, 0, each row once, and on a
            ' match intPos points at the row found.
            If intPos >= mdtabProp.Rows.Count Then intPos = 0
            intCycle = intPos
            Do
                intPos = intPos + 1
                If intPos >= mdtabProp.Rows.Count Then intPos = 0
                If ObjStr(mdtabProp.Rows(intPos).Item(mstrCOL_STR_PROP_KEY), "", "") = vstrKey Then
                    blnIsValueRegistered = True
                    Exit Do
                End If
            Loop Until intPos = intCycle 'Full turnaround
        End If

        'Add new row
        If blnIsValueRegistered Then
            ' The row found by the scan is changed in place, so no second row with the same key is
            ' created.
            mdtabProp.Rows(intPos).Item(mstrCOL_STR_PROP_VALUE) = vstrValue

        Else
            ' No row has the key (this includes an empty table), so a new row is appended with
            ' both columns filled.
            drowProp = mdtabProp.NewRow()
            drowProp.Item(mstrCOL_STR_PROP_KEY) = vstrKey
            drowProp.Item(mstrCOL_STR_PROP_VALUE) = vstrValue
            mdtabProp.Rows.Add(drowProp)
        End If

    End Sub

    ''' <summary>
    ''' Looks up vstrKey with the same wrap-around scan as SetProp and returns the stored value as a
    ''' string, or Nothing when no row holds the key or the table is empty.
    ''' </summary>
    Friend Function GetProp(ByVal vstrKey As String) As String

        Dim blnIsValueRegistered As Boolean = False
        Dim intCycle As Integer
        Dim intPos As Integer

        'Scan for the key
        If mdtabProp.Rows.Count > 0 Then
            If intPos >= mdtabProp.Rows.Count Then intPos = 0
            intCycle = intPos
            Do
                intPos = intPos + 1
                If intPos >= mdtabProp.Rows.Count Then intPos = 0
                If ObjStr(mdtabProp.Rows(intPos).Item(mstrCOL_STR_PROP_KEY), "", "") = vstrKey Then
                    blnIsValueRegistered = True
                    Exit Do
                End If
            Loop Until intPos = intCycle 'Full turnaround
        End If

        'Return the value
        If blnIsValueRegistered Then
            ' The value is read through ObjStr with empty-string fallbacks.
            Return ObjStr(mdtabProp.Rows(intPos).Item(mstrCOL_STR_PROP_VALUE), "", "")
        Else
            ' Returning Nothing rather than a string marks the key as absent.
            Return Nothing
        End If

    End Function

    ''' <summary>
    ''' Deletes the first row whose key equals vstrKey and returns True; when no row matches, or an
    ''' exception is caught, the function ends without a Return and gives False, the Boolean
    ''' default.
    ''' </summary>
    Private Function RemoveProp(ByVal vstrKey As String) As Boolean

        Dim intPos As Integer

        Try
            For intPos = 0 To mdtabProp.Rows.Count - 1
                If ObjStr(mdtabProp.Rows(intPos).Item(mstrCOL_STR_PROP_KEY), "", "") = vstrKey Then
                    ' Returning right after the removal means the loop never reads an index that
                    ' the removal has shifted, and only the first matching row is removed.
                    mdtabProp.Rows.Remove(mdtabProp.Rows(intPos))
                    Return True
                End If
            Next
        Catch excData As Exception
        End Try

    End Function

#End Region

#End Region

End Class
