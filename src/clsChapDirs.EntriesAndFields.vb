''' <summary>
''' Holds the data behind a chapter directory menu and its statistics. clsFileDirEntry describes one
''' menu entry and builds its caption, tooltip and a sort string: an entry is either a folder (a
''' language folder, the new-folder item or the download item) or a file. clsChapDirField loads the
''' value ranges of one classifying field and maps each vocabulary row to one or more IDs;
''' clsChapDirExtract accumulates counts and item lists per bucket; clsChapDirGroup supplies fixed
''' group sizes and their captions. For a field, ReadValues must run before CalcID, whose ID list
''' callers then walk with ResetIID, NextIID and CurID.
''' </summary>
Friend Class clsFileDirEntry

    ''' <summary>
    ''' Decides the first letter of a file's sort string (Voc "A", Type "B") and which suffix Suffix
    ''' returns.
    ''' </summary>
    Friend Enum menuFileType
        Voc
        Type
    End Enum

    ''' <summary>
    ''' Kinds accepted by the special-folder constructor; Normal folders are built with the language
    ''' constructor instead.
    ''' </summary>
    Friend Enum menuFolderType
        Normal
        NewFolder
        Download
    End Enum
    ''' <summary>
    ''' Markers stored in mstrFolder or mstrFile. New folder and new file share "*" and are told
    ''' apart by whether mstrFile is empty.
    ''' </summary>
    Private Const mstrNEW_FOLDER = "*"
    Private Const mstrNEW_FILE = "*"
    Private Const mstrDOWNLOAD = "**"

    Friend mstrFolder As String 'name of folder containing file, folder language or "*"
    Friend mstrCaption As String 'caption to be displayed in menu
    Friend mstrToolTip As String 'caption to be displayed in mainfrm.mnutlt

    ''' <summary>
    ''' Compared as a whole string, so its leading letters group entries before the name decides,
    ''' e.g. "AEnglisch" for a language folder and "B" for the new-folder item.
    ''' </summary>
    Friend mstrSort As String 'sort string in folder
    Friend mISOLang As clsISOLang
    Friend meintType As menuFileType

    ''' <summary>
    ''' Path and file stay empty for folders; an empty mstrFile is exactly what IsFolder tests.
    ''' </summary>
    Friend mstrPath As String
    Friend mstrFile As String
    Friend meintLocation As clsFile.menuLocation
    Friend mblnBlink As Boolean

    ''' <summary>
    ''' Language folder: vstrFolder is the folder name and gets sort string "A" plus that name.
    ''' </summary>
    Friend Sub New(ByVal vstrFolder As String, ByVal vstrCaption As String, ByVal vISOLang As clsISOLang)
        InitializeFolder(vstrFolder, vstrCaption, vISOLang)
    End Sub

    ''' <summary>
    ''' Normal and unknown kinds go to UnexpectedCase and leave the fields unset.
    ''' </summary>
    Friend Sub New(ByVal veintFolderType As menuFolderType, ByVal vstrCaption As String)
        Select Case veintFolderType
            Case menuFolderType.Normal : UnexpectedCase("")
            Case menuFolderType.NewFolder : InitializeFolder(mstrNEW_FOLDER, vstrCaption, Nothing)
            Case menuFolderType.Download : InitializeFolder(mstrDOWNLOAD, vstrCaption, Nothing)
            Case Else : UnexpectedCase("")
        End Select
    End Sub

    ''' <summary>
    ''' Folders sort in the order language folders ("A" + name), new-folder ("B"), download ("C").
    ''' For example "Latein" gives "ALatein", which lands before "B".
    ''' </summary>
    Private Sub InitializeFolder(ByVal vstrFolder As String, ByVal vstrCaption As String, ByVal vISOLang As clsISOLang)
        mstrFolder = vstrFolder
        mstrCaption = vstrCaption
        mstrToolTip = mstrCaption
        mISOLang = vISOLang

        'set sort string and tooltip
        Select Case mstrFolder
            Case mstrDOWNLOAD
                mstrSort = "C"
                mstrToolTip = Ty("Öffnet das Fenster zum Herunterladen kostenloser V+dateien aus dem Internet§04289§")
            Case mstrNEW_FOLDER
                mstrSort = "B"
            Case Else
                mstrSort = "A" & mstrFolder
        End Select
        ' Runs after the Select, so the access setting also clears the download tooltip.
        If Not gAccess.FileDirToolTip Then mstrToolTip = ""

        'empty values for folder
        mstrPath = ""
        mstrFile = ""
        mblnBlink = False
    End Sub

    '
    '   file constructors
    '

    Friend Sub New(ByVal vstrFolder As String, _
        ByVal veintType As menuFileType, _
        ByVal vstrPath As String, _
        ByVal vstrNewFileCaption As String, _
        ByVal veintLocation As clsFile.menuLocation, _
        ByVal vInstallInfo As clsInstallInfo)

        ' Passes the "*" marker as the file name, so IsFileNew is true and vstrNewFileCaption
        ' becomes the caption.
        InitializeFile(vstrFolder, veintType, vstrPath, mstrNEW_FILE, vstrNewFileCaption, veintLocation, vInstallInfo)
    End Sub

    Friend Sub New(ByVal vstrFolder As String, _
    ByVal veintType As menuFileType, _
    ByVal vstrPath As String, _
    ByVal vstrFile As String, _
    ByVal vstrCaption As String, _
    ByVal veintLocation As clsFile.menuLocation, _
    ByVal vInstallInfo As clsInstallInfo)

        InitializeFile(vstrFolder, veintType, vstrPath, vstrFile, vstrCaption, veintLocation, vInstallInfo)
    End Sub

    ''' <summary>
    ''' Splits an optional language suffix off the caption, then builds the displayed caption, the
    ''' tooltip and the sort string "type letter + order index + caption".
    ''' </summary>
    Private Sub InitializeFile(ByVal vstrFolder As String, _
        ByVal veintType As menuFileType, _
        ByVal vstrPath As String, _
        ByVal vstrFile As String, _
        ByVal vstrCaption As String, _
        ByVal veintLocation As clsFile.menuLocation, _
        ByVal vInstallInfo As clsInstallInfo)

        'list with file order
        Dim strFileOrder() As String
        Dim intSortIndex As Integer
        Dim intIndex As Integer

        mstrFolder = vstrFolder
        meintType = veintType
        mstrPath = vstrPath
        mstrFile = vstrFile
        meintLocation = veintLocation
        mISOLang = Nothing

        'set language
        Dim intISOpos As Integer = InStrRev(vstrCaption, "#")
        ' A caption such as "Name#xx" carries a language code after its last "#". A trailing "#"
        ' (position equal to the length) or no "#" leaves the caption untouched.
        If intISOpos > 0 And intISOpos < Len(vstrCaption) Then
            Dim strISO As String
            Dim ISOLang As clsISOLang
            strISO = Mid(vstrCaption, intISOpos + 1)
            ISOLang = New clsISOLang(strISO)
            ' The code is accepted only if a flag exists for it. Otherwise mISOLang stays Nothing
            ' and the caption keeps its "#" part.
            If clsChapDirs.mFlags.Flag(ISOLang) IsNot Nothing Then
                mISOLang = ISOLang
                vstrCaption = Left(vstrCaption, intISOpos - 1)
            End If
        End If

        ' The tooltips below use vstrCaption without this location prefix, while the sort string
        ' and the order-list match use the prefixed mstrCaption.
        mstrCaption = clsFile.Prefix(meintLocation) & vstrCaption
        If Not gAccess.FileDirToolTip Then
            mstrToolTip = ""

        ElseIf IsFileNew Then
            mstrToolTip = Ty("Neue V+datei anlegen§07488§")

        Else
            Select Case meintLocation
                Case clsFile.menuLocation.Personal
                    mstrToolTip = Tx(Ty("Persönliche V+datei '~1 - ~2' öffnen§07489§"), vstrFolder, vstrCaption)
                Case clsFile.menuLocation.Common
                    mstrToolTip = Tx(Ty("Öffentliche V+datei '~1 - ~2' öffnen§07490§"), vstrFolder, vstrCaption)

                Case clsFile.menuLocation.Installed
                    ' Installed files get the wording of a shipped file only when PathsDiffer
                    ' reports separate paths for the Voc folder; otherwise they read like common
                    ' files.
                    If vInstallInfo.PathsDiffer(clsFile.menuFolder.Voc) Then
                        mstrToolTip = Tx(Ty("Mitgelieferte V+datei '~1 - ~2' öffnen§07491§"), vstrFolder, vstrCaption)
                    Else
                        mstrToolTip = Tx(Ty("Öffentliche V+datei '~1 - ~2' öffnen§07492§"), vstrFolder, vstrCaption)
                    End If
            End Select
        End If

        'set file order
        If IsFileNew Then
            ' Ranks within one type: new file 99, personal 98, common 97, installed 96. An
            ' installed file whose caption appears in its folder language's order list takes that
            ' list position instead, e.g. position 3 gives 3, ahead of all others.
            intSortIndex = 99
        ElseIf meintLocation = clsFile.menuLocation.Personal Then
            intSortIndex = 98
        ElseIf meintLocation = clsFile.menuLocation.Common Then
            intSortIndex = 97
        Else
            intSortIndex = 96
            If Not String.IsNullOrEmpty(mstrFolder) And Not String.IsNullOrEmpty(mstrCaption) Then
                Select Case mstrFolder.ToUpper
                    ' The folder name is matched case-insensitively against fixed language names;
                    ' any other folder has no order list and keeps 96.
                    Case "Deutsch".ToUpper : strFileOrder = clsChapDirs.mstrFILE_ORDER_DEU
                    Case "Englisch".ToUpper : strFileOrder = clsChapDirs.mstrFILE_ORDER_ENG
                    Case "Französisch".ToUpper : strFileOrder = clsChapDirs.mstrFILE_ORDER_FRA
                    Case "Italienisch".ToUpper : strFileOrder = clsChapDirs.mstrFILE_ORDER_ITA
                    Case "Spanisch".ToUpper : strFileOrder = clsChapDirs.mstrFILE_ORDER_SPA
                    Case "Latein".ToUpper : strFileOrder = clsChapDirs.mstrFILE_ORDER_LAT
                    Case Else : strFileOrder = Nothing
                End Select
                If strFileOrder IsNot Nothing Then
                    For intIndex = 0 To strFileOrder.Length - 1
                        ' Compares the prefixed caption, ignoring case; the first match wins and
                        ' ends the search.
                        If mstrCaption.ToUpper = strFileOrder(intIndex).ToUpper Then intSortIndex = intIndex : Exit For
                    Next

                End If
            End If
        End If

        'V-files before T-files
        Select Case meintType
            ' With the index appended next, a personal Voc file "X" gets "A" + DataStrDigits(98,
            ' 2, True) + mstrCaption, so every Voc file comes before every Type file regardless of
            ' index.
            Case menuFileType.Voc : mstrSort = "A"
            Case menuFileType.Type : mstrSort = "B"
            Case Else : mstrSort = "C"
        End Select

        'append file order and caption
        mstrSort = mstrSort & DataStrDigits(intSortIndex, 2, True) & mstrCaption

        mblnBlink = False
    End Sub

    ''' <summary>
    ''' True for every entry built by the folder constructors, because they set mstrFile to "".
    ''' </summary>
    Friend ReadOnly Property IsFolder() As Boolean
        Get
            Return String.IsNullOrEmpty(mstrFile)
        End Get
    End Property

    ''' <summary>
    ''' A folder that is neither the new-folder item nor the download item, i.e. one made by the
    ''' language constructor.
    ''' </summary>
    Friend ReadOnly Property IsFolderLang() As Boolean
        Get
            If Not String.IsNullOrEmpty(mstrFile) Then Return False
            If IsFolderNew Then Return False
            If IsFolderDownload Then Return False
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Needs IsFolder as well, because a new-file entry stores the same "*" marker in mstrFile, not
    ''' mstrFolder.
    ''' </summary>
    Friend ReadOnly Property IsFolderNew() As Boolean
        Get
            Return IsFolder And mstrFolder = mstrNEW_FOLDER
        End Get
    End Property

    Friend ReadOnly Property IsFolderDownload() As Boolean
        Get
            Return IsFolder And mstrFolder = mstrDOWNLOAD
        End Get
    End Property


    ''' <summary>
    ''' Only the V5 suffixes are used; a type outside the enum yields "".
    ''' </summary>
    Friend ReadOnly Property Suffix() As String
        Get
            Select Case meintType
                Case menuFileType.Voc : Return gstrSUFFIX_VT(genuVersion.V5)
                Case menuFileType.Type : Return gstrSUFFIX_TY(genuVersion.V5)
                Case Else : Return ""
            End Select
        End Get
    End Property

    Friend ReadOnly Property FileWithoutSuffix() As String
        Get
            Return NoSuffix(mstrFile, Suffix, False)
        End Get
    End Property

    Friend ReadOnly Property PathFile() As String
        Get
            Return modCommonFile.PathAndFile(mstrPath, mstrFile)
        End Get
    End Property

    ''' <summary>
    ''' True only for entries made by the new-file constructor, which store the "*" marker as the
    ''' file name.
    ''' </summary>
    Friend ReadOnly Property IsFileNew() As Boolean
        Get
            Return mstrFile = mstrNEW_FILE
        End Get
    End Property

    Friend ReadOnly Property IsWikiFile() As Boolean
        Get
            Return InStr(mstrFile, "@") > 0
        End Get
    End Property


End Class

''' <summary>
''' Per-bucket accumulator: running statistics plus the list of vocabulary IDs and hashes added to
''' it.
''' </summary>
Friend Class clsChapDirExtract
    ''' <summary>
    ''' Fixed slots 0 to 4.
    ''' </summary>
    Friend mintFieldID(4) As Integer
    Friend mintVocIDOfItem(2) As Integer
    Friend mintHashOfItem(2) As Integer
    ''' <summary>
    ''' Items are stored from index 1 upward, so slot 0 of both arrays stays unused and mintNItem
    ''' equals the last used index.
    ''' </summary>
    Friend mintNItem As Integer
    Friend mintSumEntry As Integer
    Friend mintSumLearned As Integer
    Friend mintSumSmiley As Integer
    Friend mintSumAge As Integer
    Friend mintSumUnit As Integer

    ''' <summary>
    ''' Resets only the sums; the item list and mintNItem are kept.
    ''' </summary>
    Friend Sub ClearStat()
        mintSumEntry = 0
        mintSumLearned = 0
        mintSumSmiley = 0
        mintSumAge = 0
        mintSumUnit = 0
    End Sub

    ''' <summary>
    ''' Example: AddStat(3, 10, 2) then AddStat(0, 5, 1) gives 2 entries, 1 learned (only values
    ''' above 0 count), smiley sum 3, age sum 15, unit sum 3.
    ''' </summary>
    Friend Sub AddStat(ByVal vintEntryValue As Integer, ByVal vintEntryAge As Integer, ByVal vintEntryUnitCount As Integer)
        mintSumEntry = mintSumEntry + 1
        mintSumLearned = mintSumLearned + IIfInt(vintEntryValue > 0, 1, 0)
        mintSumSmiley = mintSumSmiley + vintEntryValue
        mintSumAge = mintSumAge + vintEntryAge
        mintSumUnit = mintSumUnit + vintEntryUnitCount
    End Sub

    ''' <summary>
    ''' Increments first, then grows both arrays by 17 slots when the new index reaches their
    ''' length. For example, the third item (index 3) in a 3-slot array raises the upper bound to
    ''' 19, so the array has 20 slots.
    ''' </summary>
    Friend Sub AddVocID(ByVal vintVocID As Integer, ByVal vintHash As Integer)
        mintNItem = mintNItem + 1
        If mintNItem >= mintVocIDOfItem.Length Then
            ReDim Preserve mintVocIDOfItem(mintVocIDOfItem.Length + 16)
        End If
        If mintNItem >= mintHashOfItem.Length Then
            ReDim Preserve mintHashOfItem(mintHashOfItem.Length + 16)
        End If
        mintVocIDOfItem(mintNItem) = vintVocID
        mintHashOfItem(mintNItem) = vintHash
    End Sub
End Class


''' <summary>
''' One classifying field of the directory: it knows how many IDs the field has, a caption per ID
''' and, for numeric or text fields, the range belonging to each ID, and it turns a vocabulary row
''' into the list of matching IDs.
''' </summary>
Friend Class clsChapDirField

    ''' <summary>
    ''' Reserved names that ReadValues checks to pick the fixed tutor groupings instead of reading
    ''' tables.
    ''' </summary>
    Friend Const mstrTUT_BOX = "*TutBox*"
    Friend Const mstrTUT_POS = "*TutPos*"
    ''' <summary>
    ''' IDs CalcID assigns for the in-or-out grouping; ReadValues gives that grouping 2 IDs to
    ''' match.
    ''' </summary>
    Friend Const mintID_SELECTED_IN_TUT = 1
    Friend Const mintID_NOT_YET_SELECTED_IN_TUT = 2

    Friend mstrName As String
    Friend mstrVocName As String
    Private meintType As genuFT
    Friend mintGroupSize As Integer
    Friend mintGroupMax As Integer


    ''' <summary>
    ''' Highest valid ID; IDs run from 1 to mintMaxID.
    ''' </summary>
    Private mintMaxID As Integer

    ''' <summary>
    ''' Per-ID inclusive ranges for numeric fields, indexed by ID. mintMNum is the allocated upper
    ''' bound, so the arrays only grow.
    ''' </summary>
    Private msngNumMin() As Single
    Private msngNumMax() As Single
    Private mintMNum As Integer

    ''' <summary>
    ''' For text fields these hold per-ID ranges; for attribute fields only mstrTextMin is used and
    ''' holds the alias searched for.
    ''' </summary>
    Private mstrTextMin() As String
    Private mstrTextMax() As String
    Private mintMText As Integer

    Friend mstrCapt() As String
    Private mintMCapt As Integer

    ''' <summary>
    ''' IDs computed by CalcID for the current row, stored from index 1 to mintNID. mintMID is the
    ''' allocated bound and mintIID the iteration cursor, where 0 means before the first ID.
    ''' </summary>
    Private mintID() As Integer
    Private mintNID As Integer
    Private mintMID As Integer
    Private mintIID As Integer

    ''' <summary>
    ''' Ensures slot 1 exists, since every CalcID branch writes mintID(1).
    ''' </summary>
    Friend Sub New()
        ReDimID(1)
    End Sub

    ''' <summary>
    ''' Only grows the array and preserves its contents; smaller requests are ignored.
    ''' </summary>
    Private Sub ReDimID(ByVal vintNewDim As Integer)
        If vintNewDim > mintMID Then
            mintMID = vintNewDim
            ReDim Preserve mintID(mintMID)
        End If
    End Sub


    ''' <summary>
    ''' Leaves mintGroupSize and the allocated arrays unchanged.
    ''' </summary>
    Friend Sub Clear()
        mstrName = ""
        mstrVocName = ""
        meintType = genuFT.VocID
        mintMaxID = 0
        mintNID = 0
    End Sub

    Friend Sub SetTutSupplyAndBox()
        mstrName = mstrTUT_BOX
        mstrVocName = ""
        meintType = genuFT.TutBox
        mintGroupSize = 0
    End Sub

    Friend Sub SetTutInOrOut()
        mstrName = mstrTUT_POS
        mstrVocName = ""
        meintType = genuFT.TutPos
        mintGroupSize = 0
    End Sub

    Friend ReadOnly Property Type() As genuFT
        Get
            Return meintType
        End Get
    End Property

    Friend ReadOnly Property IsGroup() As Boolean
        Get
            Return meintType = genuFT.Group
        End Get
    End Property

    Friend ReadOnly Property IsGroupByTutSupplyAndBox() As Boolean
        Get
            Return meintType = genuFT.TutBox
        End Get
    End Property

    Friend ReadOnly Property IsGroupByTutInOrOut() As Boolean
        Get
            Return meintType = genuFT.TutPos
        End Get
    End Property

    ''' <summary>
    ''' Sets only the size; meintType becomes Group when ReadValues sees a positive size.
    ''' </summary>
    Friend Sub SetGroup(ByVal vintGroupSize As Integer)
        mstrName = "*Group*"
        mstrVocName = ""
        mintGroupSize = vintGroupSize
    End Sub

    ''' <summary>
    ''' A zero group size makes ReadValues load the category from the tables named here.
    ''' </summary>
    Friend Sub SetCat(ByVal vstrName As String, ByVal vstrVocName As String)
        mstrName = vstrName
        mstrVocName = vstrVocName
        mintGroupSize = 0
    End Sub


    ''' <summary>
    ''' The checks run in order: a positive group size, then the two tutor names, then table data.
    ''' Only the last path reads the captions table named mstrName and scans the vocabulary columns
    ''' for the one whose type and name match this field.
    ''' </summary>
    Friend Sub ReadValues(ByVal vVF As clsVF) 'verh: tabvoc and minmax tables open
        Dim strName As String
        Dim dtac As DataColumn
        Dim drow As DataRow
        Dim eft As genuFT
        Dim i As Integer


        strName = clsVF.IDColumn(mstrName)

        'set name & type
        If mintGroupSize > 0 Then
            ' Number of groups by ceiling division, e.g. 45 vocabularies in groups of 20 give 44 \
            ' 20 + 1 = 3.
            mintMaxID = (vVF.mintNVoc - 1) \ mintGroupSize + 1
            meintType = genuFT.Group
            Exit Sub
        ElseIf mstrName = mstrTUT_BOX Then 'tutor has no values in vocDir
            mintMaxID = 16
            meintType = genuFT.TutBox
            Exit Sub
        ElseIf mstrName = mstrTUT_POS Then 'tutor has no values in vocDir
            mintMaxID = 2
            meintType = genuFT.TutPos
            Exit Sub
        End If

        'get number of entries
        mintMaxID = vVF.IDMaxOfTable(mstrName)
        ' The caption array grows to the highest ID and is never shrunk.
        If mintMaxID > mintMCapt Then
            mintMCapt = mintMaxID
            ReDim Preserve mstrCapt(mintMCapt)
        End If

        With vVF
            For Each drow In .mdset.Tables(mstrName).Rows
                ' Rows without a name get a placeholder caption; the ID column picks the slot, and
                ' a missing ID falls back to 0.
                If IsDBNull(drow(mstrName)) Then
                    mstrCapt(ObjInt(drow.Item(strName), 0, 0)) = Ty("(unbenannt)§04294§")
                Else
                    mstrCapt(ObjInt(drow.Item(strName), 0, 0)) = ObjStr(drow.Item(mstrName), "", "")
                End If
            Next

            'get minmax values
            For Each dtac In .mdtabVoc.Columns
                eft = vVF.GetFieldType(dtac)
                Select Case eft

                    'reference
                    Case genuFT.SelRef
                        ' A reference field is matched through its reference column name, which
                        ' also becomes the row column that CalcID reads.
                        If dtac.ColumnName <> clsVF.IDRefColumn(mstrName) Then Continue For

                        mstrVocName = clsVF.IDRefColumn(mstrName)
                        meintType = eft
                        ' CalcID needs only slot 1 for references.
                        If mintMID = 0 Then ReDimID(1)

                        'number
                    Case genuFT.SelNum
                        ' Numeric and text fields are matched by a column with the field's own
                        ' name, and their min/max rows come from a table of that name.
                        If dtac.ColumnName <> mstrName Then Continue For

                        meintType = eft

                        'ReDim arrays
                        If mintMaxID > mintMNum Then
                            mintMNum = mintMaxID
                            ReDim Preserve msngNumMin(mintMNum)
                            ReDim Preserve msngNumMax(mintMNum)
                        End If
                        ' Makes room for every ID, since overlapping ranges can let one value
                        ' match all of them.
                        If mintMaxID > mintMID Then ReDimID(mintMaxID)
                        For i = 1 To mintMaxID
                            msngNumMin(i) = 0
                            msngNumMax(i) = 0
                        Next

                        'fill arrays
                        For Each drow In .mdset.Tables(dtac.ColumnName).Rows
                            i = ObjInt(drow.Item(clsVF.IDColumn(dtac.ColumnName)), 0, 0)
                            msngNumMin(i) = ObjSng(drow.Item("Min"), 0, 0)
                            msngNumMax(i) = ObjSng(drow.Item("Max"), 0, 0)
                            ' Keeps each range ordered, so the tests in CalcID also work when Min
                            ' and Max were stored reversed.
                            If msngNumMin(i) > msngNumMax(i) Then SwapSng(msngNumMin(i), msngNumMax(i))
                        Next

                        'text
                    Case genuFT.SelText, genuFT.SelAttr
                        If dtac.ColumnName <> mstrName Then Continue For

                        meintType = eft

                        'ReDim arra
                        If mintMaxID > mintMText Then
                            mintMText = mintMaxID
                            ReDim Preserve mstrTextMin(mintMText)
                            ReDim Preserve mstrTextMax(mintMText)
                        End If
                        If mintMaxID > mintMID Then ReDimID(mintMaxID)
                        For i = 1 To mintMaxID
                            mstrTextMin(i) = ""
                            mstrTextMax(i) = ""
                        Next

                        'fill arrays
                        For Each drow In .mdset.Tables(dtac.ColumnName).Rows
                            ' SelText rows give a string range. SelAttr rows set only an alias,
                            ' and a null alias leaves "" so that ID never matches.
                            i = ObjInt(drow.Item(clsVF.IDColumn(dtac.ColumnName)), 0, 0)
                            If eft = genuFT.SelText Then
                                mstrTextMin(i) = ObjStr(drow.Item("Min"), "", "")
                                mstrTextMax(i) = ObjStr(drow.Item("Max"), "", "")
                                If mstrTextMin(i) > mstrTextMax(i) Then SwapStr(mstrTextMin(i), mstrTextMax(i))
                            ElseIf Not IsDBNull(drow.Item("Alias")) Then
                                mstrTextMin(i) = ObjStr(drow.Item("Alias"), "", "")
                            End If
                        Next

                End Select
            Next
        End With

    End Sub

    ''' <summary>
    ''' The result always has at least one ID. Rows matching no range, null values and out-of-range
    ''' references all end in the single bucket Integer.MaxValue; a plain group yields the
    ''' placeholder 0 for the caller to replace through CurID.
    ''' </summary>
    Friend Sub CalcID(ByVal vdrow As DataRow, ByVal vintTutBox As Integer)
        Dim i As Integer
        Dim sng As Single
        Dim str As String


        'special types
        If IsGroup Then
            mintNID = 1
            mintID(1) = 0
            Exit Sub
        ElseIf IsGroupByTutSupplyAndBox Then
            ' For the supply-and-box grouping the tutor box number itself is the ID, matching the
            ' 16 IDs that ReadValues allows.
            mintNID = 1
            mintID(1) = vintTutBox
            Exit Sub
        ElseIf IsGroupByTutInOrOut Then
            mintNID = 1
            Select Case vintTutBox
                ' Boxes for new and out entries count as not yet selected (ID 2); every other box
                ' counts as selected (ID 1).
                Case clsTutResult.TutBoxNew, clsTutResult.TutBoxOut
                    mintID(1) = mintID_NOT_YET_SELECTED_IN_TUT
                Case Else
                    mintID(1) = mintID_SELECTED_IN_TUT
            End Select
            Exit Sub
        End If

        'no group
        If IsDBNull(vdrow.Item(mstrVocName)) Then
            ' A null value short-circuits before any conversion and goes to the Integer.MaxValue
            ' bucket.
            mintNID = 1
            mintID(1) = Integer.MaxValue
            Exit Sub
        End If

        mintNID = 0
        Select Case meintType
            Case genuFT.SelRef : mintNID = 1 : mintID(1) = ObjInt(vdrow.Item(mstrVocName), 0, 0)
                ' References must name an existing ID from 1 to mintMaxID, else they fall into the
                ' unassigned bucket.
                If mintID(1) < 1 Or mintID(1) > mintMaxID Then mintNID = 1 : mintID(1) = Integer.MaxValue
            Case genuFT.SelNum
                sng = ObjSng(vdrow.Item(mstrVocName), 0, 0)
                For i = 1 To mintMaxID
                    ' Every range containing the value adds its ID, so overlapping ranges give one
                    ' row several IDs, e.g. 5 inside ranges 1 and 3 gives IDs 1 and 3.
                    If sng >= msngNumMin(i) And sng <= msngNumMax(i) Then mintNID = mintNID + 1 : mintID(mintNID) = i
                Next
            Case genuFT.SelText
                str = ObjStr(vdrow.Item(mstrVocName), "", "")
                For i = 1 To mintMaxID
                    ' Uses VB string comparison, so the order follows the module's Option Compare
                    ' setting.
                    If str >= mstrTextMin(i) And str <= mstrTextMax(i) Then mintNID = mintNID + 1 : mintID(mintNID) = i
                Next
            Case genuFT.SelAttr
                str = ObjStr(vdrow.Item(mstrVocName), "", "")
                For i = 1 To mintMaxID
                    ' An attribute matches when its alias occurs anywhere in the value; empty
                    ' aliases are skipped.
                    If mstrTextMin(i) <> "" AndAlso InStr(str, mstrTextMin(i)) > 0 Then mintNID = mintNID + 1 : mintID(mintNID) = i
                Next
        End Select

        If mintNID = 0 Then mintNID = 1 : mintID(1) = Integer.MaxValue
    End Sub

    Friend Sub ResetIID()
        mintIID = 0
    End Sub

    ''' <summary>
    ''' Moves the cursor and returns False after the last ID, resetting to 0. With mintNID = 2 the
    ''' calls return True, True, False.
    ''' </summary>
    Friend Function NextIID() As Boolean
        mintIID = mintIID + 1
        If mintIID > mintNID Then mintIID = 0 : Return False
        Return True
    End Function

    ''' <summary>
    ''' Reads or overwrites the ID at the cursor; it is valid only after NextIID has returned True.
    ''' </summary>
    Friend Property CurID() As Integer
        Get
            Return mintID(mintIID)
        End Get
        Set(ByVal vintID As Integer)
            mintID(mintIID) = vintID
        End Set
    End Property
End Class

''' <summary>
''' Fixed table of group sizes and the captions built from them for combo boxes and group names.
''' </summary>
Friend Class clsChapDirGroup

    Friend Const mstrGROUP_X = "*Group-"
    Friend Const mstrGROUP = "*Group*"

    'vokdir.cbogrpvorfrontkopieren, dir
    Private Shared mintGroupSize() As Integer = {0, 10, 15, 20, 25, 30, 40, 50, 75, 100}
    ''' <summary>
    ''' The last valid index (9), because index 0 holds the unused size 0.
    ''' </summary>
    Private Shared mintNGroup As Integer = mintGroupSize.Length - 1
    ''' <summary>
    ''' Index into the size table, i.e. 25 entries per group.
    ''' </summary>
    Private Shared mintDEFAULT_GROUP As Integer = 4

    ''' <summary>
    ''' Shared strings are built once, when the class is first used.
    ''' </summary>
    Private Shared mstrGroupPre1Table As String = Ty("Abschnitt§04295§")
    Private Shared mstrGroupPre2Table As String = Ty("Lektion{{unit}}§04296§") 'z.B. Lektion

    Private Shared mstrGroupSuff As String = "" '(Verben)
    Private Shared mstrGroupPre1 As String = Ty("Abschnitte à§04297§") & " "
    Private Shared mstrGroupPre2 As String = Ty("Lektionen{{units}} à§04298§") & " "

    Friend Shared ReadOnly Property intNGroup() As Integer
        Get
            Return mintNGroup
        End Get
    End Property

    Friend Shared ReadOnly Property DefaultGroup() As Integer
        Get
            Return mintDEFAULT_GROUP
        End Get
    End Property

    ''' <summary>
    ''' The index is passed to MinMaxInt with bounds 1 and intNGroup, so a lookup reaches only the
    ''' sizes 10 to 100.
    ''' </summary>
    Friend Shared ReadOnly Property intGroupSize(ByVal vintIGroup As Integer) As Integer
        Get
            Return mintGroupSize(MinMaxInt(vintIGroup, 1, intNGroup))
        End Get
    End Property

    Friend Shared ReadOnly Property strGroupPre1Table() As String
        Get
            Return mstrGroupPre1Table
        End Get
    End Property

    ''' <summary>
    ''' Adds the nine sizes in table order, so combo index k corresponds to group index k + 1.
    ''' </summary>
    Friend Shared Sub GroupListToCbo(ByVal cbo As ComboBox, ByVal vblnUseCDGroupPre1 As Boolean)
        Dim i As Integer
        For i = 1 To mintNGroup
            cbo.Items.Add(IIfStr(vblnUseCDGroupPre1, mstrGroupPre1, mstrGroupPre2) & CultStr(mintGroupSize(i)) & mstrGroupSuff)
        Next i
    End Sub

    ''' <summary>
    ''' Builds a group caption with the same prefix and suffix as the combo entries, around a
    ''' caller-supplied middle text.
    ''' </summary>
    Friend Shared Function GroupName(ByVal vblnUseCDGroupPre1 As Boolean, ByVal vstrMidText As String) As String
        Return IIfStr(vblnUseCDGroupPre1, mstrGroupPre1, mstrGroupPre2) & vstrMidText & mstrGroupSuff
    End Function

End Class
