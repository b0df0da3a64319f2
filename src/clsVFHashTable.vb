''' <summary>
''' A hash table to search quickly for a specified vocabulary.
''' </summary>
Friend Class clsVFHashTable

    'NameFile
    Private mstrSignature As String
    ''' <summary>
    ''' Cached GetHashCode of mstrSignature, recomputed by the Signature setter. HasSignature
    ''' compares it before doing the string comparison.
    ''' </summary>
    Private mintSignatureHash As Integer
    'Identifying data
    Friend mFolder As clsLanguage 'Do not dispose
    Friend mTargetGroup As clsLanguage 'Do not dispose
    ''' <summary>
    ''' Only indices 1 and 2 are filled, in the constructors and in Load; index 0 is never used.
    ''' </summary>
    Friend mLang(2) As clsLanguage 'Do not dispose
    Friend mstrFileBase As String
    'What public data
    Friend mstrAuthor As String
    Friend mstrCopyright As String
    Friend meintAuthorType As clsVF.menuAuthorType
    'When
    Friend mdtmDateTimeCreated As DateTime
    Friend mdtmDateTimeChanged As DateTime
    Friend mdtmDateTimeChangedIndex As DateTime
    'Data
    Friend mVFHashTableItems As New clsHashItems(Of clsVFHashTableItem)
    'Private
    Private mblnIsValid As Boolean

    ''' <summary>
    ''' Creates a new hash table and adds data from the vocabulary file.
    ''' </summary>
    ''' <param name="vAct">Activity</param>
    ''' <param name="vVF">Vocabulary file</param>
    Friend Sub New(ByVal vAct As clsAct, ByVal vVF As clsVF)

        ' Going through the Signature property caches the hash as well. The training-file name
        ' becomes the key that CommonPathFile, PrivatePathFile and clsVFHashTables.VFHashTable use
        ' to find this table.
        Signature = vVF.mstrTrainFile
        mFolder = vVF.Folder
        mTargetGroup = vVF.TargetGroup
        mLang(1) = vVF.Lang(1)
        mLang(2) = vVF.Lang(2)
        mstrFileBase = vAct.FileWithoutSuffix
        mstrAuthor = vVF.mstrAuthor
        mstrCopyright = vVF.mstrCopyright
        meintAuthorType = vVF.meintAuthorType
        mdtmDateTimeCreated = vVF.mdtmDateTimeCreated
        mdtmDateTimeChanged = vVF.mdtmDateTimeChanged
        mdtmDateTimeChangedIndex = vVF.mdtmDateTimeChangedIndex

        ' IsValid becomes True only after Add has gone through every vocabulary row.
        Add(vVF)
        mblnIsValid = True
    End Sub

    ''' <summary>
    ''' Creates a new hash table and loads the data from disk.
    ''' </summary>
    Friend Sub New(ByVal veintVersion As genuVersion, ByVal vstrPathFile As String)
        ' IsValid stays False when Load fails, so a caller must check IsValid before using the
        ' table, as clsVFHashTables.Read does.
        Load(veintVersion, vstrPathFile)
    End Sub

    Private Sub Add(ByVal vVF As clsVF)

        ' Only rows 1 and 2 of each vocabulary entry are examined for block markers.
        Const conMAX_ROW As Integer = 2
        Dim drwVoc As DataRow
        Dim blnHasWrd As Boolean
        Dim blnHasForms As Boolean
        Dim blnHasPhr As Boolean
        Dim intWrd As Integer
        Dim intRow As Integer
        Dim intHash As Integer
        Dim intVocID As Integer
        Dim strEntry As String

        'Add entries: One for each word, one for each form case
        For Each drwVoc In vVF.mdtabVoc.Rows

            intVocID = clsVF.VocID(drwVoc)
            intHash = clsVF.Hash(drwVoc)

            blnHasWrd = False
            blnHasForms = False
            blnHasPhr = False

            ' The flags are combined over both rows: a marker found in either row sets its flag
            ' for the whole entry.
            For intRow = 1 To conMAX_ROW

                strEntry = vVF.VEntry(intRow, drwVoc)

                If InStr(strEntry, "[wrd]") > 0 Then
                    blnHasWrd = True
                End If

                If InStr(strEntry, "[lin.f]") > 0 Then
                    ' Forms count only with at least mintFORMS_MIN (4) "[lin.f]" markers in a
                    ' single row. A row with three does not set the flag, one with four does, and
                    ' counts from the two rows are not added together.
                    If InstrCount(strEntry, "[lin.f]") >= clsVFHashTableItem.mintFORMS_MIN Then
                        blnHasForms = True
                    End If
                End If

                If InStr(strEntry, "[phr]") > 0 Then
                    blnHasPhr = True
                End If
            Next intRow

            ' One call per vocabulary row, keyed by the row's hash.
            AddItem(intHash, intVocID, blnHasWrd, blnHasForms, blnHasPhr)
        Next drwVoc

    End Sub

    Private Sub AddItem(ByVal vintHash As Integer, ByVal vintVocID As Integer, ByVal vblnHasWrd As Boolean, ByVal vblnHasForms As Boolean, ByVal vblnHasPhr As Boolean)

        Dim objHashTableItem As clsVFHashTableItem

        ' VocID and blocks are assigned, not merged, so they replace any values the returned item
        ' already had.
        objHashTableItem = mVFHashTableItems.ItemOfHash(vintHash, True)
        objHashTableItem.mintVocID = vintVocID

        objHashTableItem.SetBlocks(vblnHasWrd, vblnHasForms, vblnHasPhr)

    End Sub

    ''' <summary>
    ''' After Dispose, IsValid reports False.
    ''' </summary>
    Friend Sub Dispose()

        mVFHashTableItems.Dispose()

        mblnIsValid = False
    End Sub

    ''' <summary>
    ''' Writes go to the SavePathFile supplied by clsSecureSave. FinishAndDispose runs only after
    ''' the streams are closed in Finally. An empty or Nothing path writes nothing.
    ''' </summary>
    Friend Sub Save(ByVal vstrPathFile As String)

        Const conFILE_VERSION As Integer = 40050
        Dim objStream As System.IO.FileStream = Nothing
        Dim objBWStream As System.IO.BinaryWriter = Nothing

        If String.IsNullOrEmpty(vstrPathFile) Then Exit Sub

        With New clsSecureSave(vstrPathFile)
            Try

                objStream = New System.IO.FileStream(.SavePathFile, System.IO.FileMode.Create, System.IO.FileAccess.Write, System.IO.FileShare.None)
                objBWStream = New System.IO.BinaryWriter(objStream, System.Text.Encoding.UTF8)

                ' A fixed fingerprint integer comes first, then the format version. The fields
                ' that follow must keep exactly the order in which Load reads them, or old and new
                ' files stop matching.
                objBWStream.Write(40025)
                objBWStream.Write(conFILE_VERSION)

                mFolder.Save(objBWStream)
                mTargetGroup.Save(objBWStream)
                mLang(1).Save(objBWStream)
                mLang(2).Save(objBWStream)
                objBWStream.Write(mstrFileBase)

                objBWStream.Write(mstrAuthor)
                objBWStream.Write(mstrCopyright)
                ' The enum is stored as an Int32 and the dates as ToBinary values, which Load
                ' turns back with ReadInt32 and DateTime.FromBinary.
                objBWStream.Write(CInt(meintAuthorType))
                objBWStream.Write(mdtmDateTimeCreated.ToBinary)
                objBWStream.Write(mdtmDateTimeChanged.ToBinary)
                objBWStream.Write(mdtmDateTimeChangedIndex.ToBinary)

                mVFHashTableItems.Save(objBWStream)

            Catch ex As Exception
                ' Exceptions are handed to clsSecureSave instead of propagating to the caller.
                .Exception(ex)
            Finally
                SecureClose(objBWStream, objStream)
            End Try
            .FinishAndDispose(False)
        End With

    End Sub

    ''' <summary>
    ''' Returns 0 on success and -1 on any failure. IsValid is reset first, so a failed load leaves
    ''' the table invalid, although fields read before the failure keep their new values.
    ''' </summary>
    Friend Function Load(ByVal veintVersion As genuVersion, ByVal vstrPathFile As String) As Integer

        Const conLOAD_ERROR As Integer = -1
        Dim objStream As IO.FileStream
        Dim objBRStream As System.IO.BinaryReader
        Dim intFingerPrint As Integer
        Dim intFileVersion As Integer
        Dim intAuthorType As Integer

        mblnIsValid = False
        Load = conLOAD_ERROR

        Select Case veintVersion
            ' Versions V1 to V3 have no index file format here and are refused.
            Case genuVersion.V1, genuVersion.V2, genuVersion.V3
                UnexpectedCase("")
                Return conLOAD_ERROR

            Case Else 'V5 .VH.
                ' The signature is the file name with the index suffix removed, so it matches the
                ' training-file name that the clsVF constructor uses as signature.
                Signature = NoSuffix(FileOf(vstrPathFile), gstrSUFFIX_IH(veintVersion), False)

                objStream = Nothing
                objBRStream = Nothing
                Try

                    objStream = New System.IO.FileStream(vstrPathFile, System.IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.Read)
                    objBRStream = New System.IO.BinaryReader(objStream, System.Text.Encoding.UTF8)

                    'BinaryReader
                    intFingerPrint = objBRStream.ReadInt32
                    intFileVersion = objBRStream.ReadInt32
                    ' Files whose file version is above 40050 are refused before any further
                    ' field is read.
                    If 40050 < intFileVersion Then
                        VersionError(vstrPathFile, intFileVersion)
                        Return conLOAD_ERROR
                    End If
                    ' The file version is passed to every nested reader, so each one reads the
                    ' layout written for that version.
                    mFolder = New clsLanguage(objBRStream, intFileVersion)
                    mTargetGroup = New clsLanguage(objBRStream, intFileVersion)
                    mLang(1) = New clsLanguage(objBRStream, intFileVersion)
                    mLang(2) = New clsLanguage(objBRStream, intFileVersion)
                    mstrFileBase = objBRStream.ReadString

                    mstrAuthor = objBRStream.ReadString
                    mstrCopyright = objBRStream.ReadString
                    intAuthorType = objBRStream.ReadInt32
                    ' If converting the stored number to the enum throws, the author type falls
                    ' back to Unknown instead of failing the load.
                    Try
                        meintAuthorType = CType(intAuthorType, clsVF.menuAuthorType)
                    Catch ex As Exception
                        meintAuthorType = clsVF.menuAuthorType.Unknown
                    End Try
                    mdtmDateTimeCreated = DateTime.FromBinary(objBRStream.ReadInt64)
                    mdtmDateTimeChanged = DateTime.FromBinary(objBRStream.ReadInt64)
                    mdtmDateTimeChangedIndex = DateTime.FromBinary(objBRStream.ReadInt64)

                    mVFHashTableItems.Load(objBRStream, intFileVersion)

                    ' Reached only when every field has been read without an exception.
                    mblnIsValid = True
                    Load = 0

                Catch ex As Exception
                    ' Read errors are reported with the file path, and the return value stays -1.
                    ErrorMsg(genuErrorLevel.High, ex, vstrPathFile, "")
                Finally
                    ' Runs on every exit, including the early Return after a version error, so the
                    ' file is always closed.
                    SecureClose(objBRStream, objStream)
                End Try

        End Select 'version
    End Function

    ''' <summary>
    ''' True if valid
    ''' </summary>
    Friend ReadOnly Property IsValid() As Boolean
        Get
            Return mblnIsValid
        End Get
    End Property

    Friend Property Signature() As String
        Get
            Return mstrSignature
        End Get
        Set(ByVal Value As String)
            mstrSignature = Value
            ' Value must not be Nothing, because GetHashCode is called on it.
            mintSignatureHash = mstrSignature.GetHashCode
        End Set
    End Property

    Friend Function HasSignature(ByVal vintSignatureHash As Integer, ByVal vstrSignature As String) As Boolean

        ' The integer test rejects most non-matching tables cheaply. Equal hashes still need the
        ' string comparison, because different strings can share a hash code.
        If mintSignatureHash <> vintSignatureHash Then Return False
        Return (mstrSignature = vstrSignature)
    End Function

    Friend Shared Function HashTableFileExists(ByVal vVF As clsVF, ByVal vInstallInfo As clsInstallInfo, _
                                               ByVal vUser As clsUser) As Boolean

        ' The common install location is checked before the user's private one; either one is
        ' enough.
        If FileExists(CommonPathFile(vVF.mstrTrainFile, vInstallInfo)) Then Return True
        If FileExists(PrivatePathFile(vVF.mstrTrainFile, vUser)) Then Return True

        Return False
    End Function

    Friend Function CommonPathFile(ByVal vInstallInfo As clsInstallInfo) As String
        Return CommonPathFile(mstrSignature, vInstallInfo)
    End Function

    Friend Shared Function CommonPathFile(ByVal vstrSignature As String, ByVal vInstallInfo As clsInstallInfo) As String
        Return PathAndFile(vInstallInfo.PathCommon(clsFile.menuFolder.Data_Idx), WithSuffix(vstrSignature, gstrSUFFIX_IH(genuVersion.V5)))
    End Function

    Friend Function PrivatePathFile(ByVal vUser As clsUser) As String
        Return PrivatePathFile(mstrSignature, vUser)
    End Function

    Friend Shared Function PrivatePathFile(ByVal vstrSignature As String, ByVal vUser As clsUser) As String
        ' Without a user there is no private location, so an empty path is returned.
        If vUser Is Nothing Then Return ""
        Return PathAndFile(vUser.Path(clsFile.menuFolder.Data_Idx), WithSuffix(vstrSignature, gstrSUFFIX_IH(genuVersion.V5)))
    End Function

    ''' <summary>
    ''' FirstItem treats a Nothing result as "hash not in this table".
    ''' </summary>
    Friend Function Item(ByVal vintHash As Integer) As clsVFHashTableItem
        Return mVFHashTableItems.ItemOfHash(vintHash, False)
    End Function
End Class


''' <summary>
''' An item of the hash table
''' </summary>
Friend Class clsVFHashTableItem
    Inherits clsHashItem

    ''' <summary>
    ''' The minimum number of "[lin.f]" markers in one row for Add to set the forms flag.
    ''' </summary>
    Friend Const mintFORMS_MIN As Integer = 4

    Friend mintVocID As Integer
    Friend meintBlocks As menuBlocks

    ''' <summary>
    ''' The values are bit sums: Wrd 1, Forms 2, Phr 4, so for example WrdAndPhr = 1 + 4 = 5.
    ''' </summary>
    Friend Enum menuBlocks As Byte
        None
        Wrd
        Forms
        WrdAndForms
        Phr
        WrdAndPhr
        FormsAndPhr
        WrdAndFormsAndPhr
    End Enum

    ''' <summary>
    ''' Reads the same layout that Save writes: an Int32 VocID followed by one byte for the blocks.
    ''' </summary>
    Friend Overrides Sub Load(ByVal vbrdNN As System.IO.BinaryReader, ByVal vintFileVersion As Integer)
        mintVocID = vbrdNN.ReadInt32
        Dim intBlocks As Byte = vbrdNN.ReadByte
        Try
            meintBlocks = CType(intBlocks, clsVFHashTableItem.menuBlocks)
        Catch ex As Exception
            meintBlocks = menuBlocks.None
        End Try
    End Sub

    Friend Overrides Sub Save(ByVal vbwrNN As System.IO.BinaryWriter)
        vbwrNN.Write(mintVocID)
        vbwrNN.Write(CByte(meintBlocks))
    End Sub

    Friend Sub SetBlocks(ByVal vblnHasWrd As Boolean, ByVal vblnHasForms As Boolean, ByVal vblnHasPhr As Boolean)

        Dim intBlocks As Integer

        intBlocks = intBlocks + IIfInt(vblnHasWrd, 1, 0)
        intBlocks = intBlocks + IIfInt(vblnHasForms, 2, 0)
        intBlocks = intBlocks + IIfInt(vblnHasPhr, 4, 0)

        ' Example: word and phrase present without forms gives 1 + 0 + 4 = 5, which is WrdAndPhr.
        meintBlocks = CByte(intBlocks)
    End Sub

    ''' <summary>
    ''' An item is protected as soon as the forms or phrase bit is set; only None and Wrd are
    ''' unprotected.
    ''' </summary>
    Friend ReadOnly Property IsProtected() As Boolean
        Get
            Select Case meintBlocks
                Case menuBlocks.None, menuBlocks.Wrd
                    Return False

                Case menuBlocks.Phr, menuBlocks.WrdAndPhr, menuBlocks.FormsAndPhr, menuBlocks.WrdAndFormsAndPhr, _
                     menuBlocks.Forms, menuBlocks.WrdAndForms
                    Return True

                ' Any value outside 0 to 7 counts as protected.
                Case Else
                    UnexpectedCase("")
                    Return True 'Safer
            End Select 'Blocks
        End Get
    End Property

    ''' <summary>
    ''' Items are only stored in binary form; the text-stream overloads just report an unexpected
    ''' case.
    ''' </summary>
    Friend Overrides Sub Load(ByVal vsrdNN As System.IO.StreamReader, ByVal vintFileVersion As Integer)
        UnexpectedCase("")
    End Sub

    Friend Overrides Sub Save(ByVal vswrNN As System.IO.StreamWriter)
        UnexpectedCase("")
    End Sub
End Class


''' <summary>
''' The list of hash tables
''' </summary>
Friend Class clsVFHashTables

    ''' <summary>
    ''' The data folder that Read searches for index files in each location.
    ''' </summary>
    Friend Const meintFOLDER As clsFile.menuFolder = clsFile.menuFolder.Data_Idx

    ''' <summary>
    ''' A 1-based array holding mintNTable tables; slot 0 stays empty, and the array may be longer
    ''' than the count.
    ''' </summary>
    Friend mTable() As clsVFHashTable
    'Private members
    Friend mintNTable As Integer

    Friend Sub Read(ByVal vInstallInfo As clsInstallInfo, ByVal vUser As clsUser)

        Dim intLocation As Integer
        Dim eintLocation As clsFile.menuLocation
        Dim strPathFile As String
        Dim astrFile() As String
        Dim strSignature As String
        Dim objVFHashTable As clsVFHashTable

        ' The common location is read before the personal one. Location 2 is skipped when there is
        ' no user.
        For intLocation = 1 To 2

            Select Case intLocation

                Case 1
                    eintLocation = clsFile.menuLocation.Common
                Case 2
                    If vUser Is Nothing Then Continue For
                    eintLocation = clsFile.menuLocation.Personal
                Case Else
                    UnexpectedCase("")
                    Continue For

            End Select

            astrFile = SecureGetFiles(vInstallInfo.Path(eintLocation, meintFOLDER, vUser), "*" & gstrSUFFIX_IH(genuVersion.V5), IO.SearchOption.TopDirectoryOnly)
            If Not IsNothing(astrFile) Then
                If astrFile.Length <> 0 Then
                    For Each strPathFile In astrFile

                        strSignature = NoSuffix(FileOf(strPathFile), gstrSUFFIX_IH(genuVersion.V5), False)

                        ' A signature that is already loaded is skipped, so a common file takes
                        ' precedence over a personal file of the same name.
                        If HasSignature(strSignature) Then Continue For

                        objVFHashTable = New clsVFHashTable(genuVersion.V5, strPathFile)
                        ' Tables that fail to load are dropped, not added.
                        If objVFHashTable.IsValid Then Add(objVFHashTable)
                    Next strPathFile
                End If
            End If

        Next intLocation
    End Sub

    ''' <summary>
    ''' Adds a hash table to the previously existing ones
    ''' </summary>
    Friend Sub Add(ByVal vNewVFHashTable As clsVFHashTable)
        mintNTable = mintNTable + 1
        ' The array grows to about 1.5 times the new count, using CInt rounding. The first Add
        ' gives an upper bound of 2 (CInt(1.5)). The third Add gives 4 (CInt(4.5) rounds to even),
        ' so the second and fourth Add need no resize.
        If mTable Is Nothing OrElse mintNTable > mTable.Length - 1 Then ReDim Preserve mTable(CInt(mintNTable * 1.5))
        mTable(mintNTable) = vNewVFHashTable
    End Sub

    Friend Function HasSignature(ByVal vstrSignature As String) As Boolean
        Return Not (VFHashTable(vstrSignature) Is Nothing)
    End Function

    Friend Function VFHashTable(ByVal vstrSignature As String) As clsVFHashTable

        Dim objVFHashTable As clsVFHashTable = Nothing
        Dim intSignatureHash As Integer
        Dim intVFHashTable As Integer

        ' The hash is computed once for the whole scan; vstrSignature must not be Nothing.
        intSignatureHash = vstrSignature.GetHashCode

        For intVFHashTable = 1 To mintNTable
            ' A linear scan that returns the first matching table, or Nothing if no table matches.
            If mTable(intVFHashTable).HasSignature(intSignatureHash, vstrSignature) Then
                objVFHashTable = mTable(intVFHashTable)
                Exit For
            End If
        Next intVFHashTable
        Return objVFHashTable
    End Function

    Friend Function FirstItem(ByVal vintHash As Integer) As clsVFHashTableItem

        Dim objVFHashTableItem As clsVFHashTableItem = Nothing
        Dim intVFHashTable As Integer

        If mintNTable = 0 Then Return Nothing

        ' Tables are searched in load order, so an item from a common table is found before one
        ' from a personal table.
        For intVFHashTable = 1 To mintNTable
            objVFHashTableItem = mTable(intVFHashTable).Item(vintHash)
            If Not objVFHashTableItem Is Nothing Then Exit For
        Next intVFHashTable

        Return objVFHashTableItem
    End Function
End Class
