Option Explicit On
Option Infer Off

Imports System.IO.Directory
Imports System.IO.Path
Imports System.IO.File
Imports System.IO

''' <summary>
''' A media collection as an index file (header, formats, key refs, med refs, key strings) and a
''' data file of appended media. Key refs link a media type and key string to a med ref; med refs
''' hold format, begin and length in the data file. Deleting only marks entries; CompactData removes
''' them. The index is either fully loaded or read entry by entry on demand.
''' </summary>
Friend Class clsMediaColl

  Private Class clsCompareByKeyRefKey
    Implements Generic.IComparer(Of clsMediaCollKeyRef)

    Public Function Compare(x As clsMediaCollKeyRef, y As clsMediaCollKeyRef) As Integer _
    Implements System.Collections.Generic.IComparer(Of clsMediaCollKeyRef).Compare

      ' Media type first, then binary comparison of the key string.
      If x.meintMT <> y.meintMT Then Return CInt(x.meintMT) - CInt(y.meintMT)
      Return StrComp(x.mstrKey, y.mstrKey, vbBinaryCompare)

    End Function
  End Class

  ' This class handles data compression and also maximum capacity

  Private Const mlngDATA_LENGTH_MAX As Long = 2146435072

  Private Const mblnOCCASIONALLY_KEEP_KEY_REF As Boolean = True
  Private Const mblnOCCASIONALLY_KEEP_MED_REF As Boolean = True

  ' Information about the file as a whole

  Private Const mdblAUTO_SAVE_INTERVAL_sec As Double = 60
  Private meintVersion As genuVersion
  ''' <summary>
  ''' Shared by all instances.
  ''' </summary>
  Private Shared mlngTempFileNum As Long
  Private Const mstrTEMP_FILE_PREFIX As String = "Med-"
  Private mstrIndexPathFile As String
  Private mstrDataPathFile As String
  Private mblnChanged As Boolean
  Private mdtmLastSaveIndex As Date = Now
  Private mintMedRefCountWhenFirstOpened As Integer
  Private mstrLastAutoSaveInfo As String = ""

  ' header for all file at start seek +0

  Private Const mintHEADER_BYTES As Integer = 60

  ' listing and counting the enabled media types

  Private Const mintMED_TYPE_MAX As Integer = 15
  Private mblnMedTypeUsed(mintMED_TYPE_MAX) As Boolean
  Private mblnHeaderLoaded As Boolean
  Private mblnIndexLoaded As Boolean
  Private mintLoadedFileVersion As Integer

  ' for more efficient reading of dat

  Private mblnIndexReadStreamOpen As Boolean
  Private mblnDataReadStreamOpen As Boolean
  Private mblnDataWriteStreamOpen As Boolean
  Private mfstIndexRead As FileStream
  Private mbrdIndexRead As BinaryReader
  Private mfstDataRead As FileStream
  Private mbrdDataRead As BinaryReader
  Private mfstDataWrite As FileStream = Nothing
  Private mbwrDataWrite As BinaryWriter = Nothing

  ' Encodings of index and data file

  Private Shared mencINDEX_ENCODING As System.Text.Encoding = System.Text.Encoding.Unicode
  Private Shared mencDATA_ENCODING As System.Text.Encoding = System.Text.Encoding.Unicode

  ' List of different file formats stored in the format collection in the index

  Private Const mintFORMAT_ENTRY_CHARS As Integer = 16
  Private Const mintFORMAT_ENTRY_BYTES As Integer = mintFORMAT_ENTRY_CHARS * 2
  Private Const mintFORMAT_ID_STRING As Integer = 1
  Private Const mintFORMAT_ID_FILENAME As Integer = 2
  Private mintFormatOffset As Integer
  Private mintFormatEnd As Integer
  Private mintNFormat As Integer

  ' List of key references (pointer in index to data file containing the actual media)

  Private mintKeyRefOffset As Integer
  Private mintKeyRefEnd As Integer
  Private mintNKeyRef As Integer

  ' List of med references (points to part of data file containing the actual media)

  Private mintMedRefOffset As Integer
  Private mintMedRefEnd As Integer
  Private mintNMedRef As Integer

  ' List of key strings (in the MediaKey format)

  Private mintKeyOffset As Integer
  Private mintKeyEnd As Integer
  Private mintNKey As Integer

  Private meintAuthorType As clsVF.menuAuthorType

  ' table setup

  Private mstrFormat() As String
  Private mKeyRef() As clsMediaCollKeyRef, mMedRef() As clsMediaCollMedRef
  Private mintMMedRef As Integer
  Private mintMKeyRef As Integer


#Region "New, Load, Save"

  ' Main constructor

  Friend Sub New(ByVal veintAuthorTypeIfNew As clsVF.menuAuthorType, _
      ByVal veintVersion As genuVersion, ByVal vstrPathFileWithoutSuffix As String, _
      Optional ByVal vblnLoadIndex As Boolean = False)

    Me.New(veintAuthorTypeIfNew, veintVersion, _
        vstrPathFileWithoutSuffix & gstrSUFFIX_MI(veintVersion), _
        vstrPathFileWithoutSuffix & gstrSUFFIX_MD(veintVersion), vblnLoadIndex)

  End Sub


  Friend Sub New(ByVal veintAuthorTypeIfNew As clsVF.menuAuthorType, _
      ByVal veintVersion As genuVersion, ByVal vstrIndexPathFile As String, _
      ByVal vstrDataPathFile As String, Optional ByVal vblnLoadIndex As Boolean = False)

    ' Initialize references

    meintAuthorType = veintAuthorTypeIfNew
    meintVersion = veintVersion

    ' Specify name parts of data file pair

    mstrIndexPathFile = vstrIndexPathFile

    mstrDataPathFile = vstrDataPathFile

    ' Check existence, load header, set up empty collections or load index

    If FileExists(mstrIndexPathFile) Then
      LoadHeader()
      If vblnLoadIndex Then
        LoadIndex()
      Else
        ' Without loading, the arrays are sized to the counts but left empty; GetKeyRef(Integer)
        ' and GetMedRef(Integer) fill entries from the index on first access.
        ReDim mKeyRef(mintNKeyRef)
        ReDim mMedRef(mintNMedRef)
      End If

    Else
      ' AddFormat sets mblnChanged, so Close writes the index of a new collection even if nothing
      ' else is added.
      Clear()
      ' Formats 1 and 2 must be these two, in this order: AddMed, GetMed and GetKeyRef treat IDs 1
      ' and 2 as string and file reference.
      AddFormat("*String*")
      AddFormat("*Filename*")
      mblnHeaderLoaded = True
      mblnIndexLoaded = True
      ' A new collection counts as file version 40050, the version SaveIndex writes.
      mintLoadedFileVersion = 40050

      ' Make sure directories exist

      CreateDirTree(vstrDataPathFile, True)
      CreateDirTree(vstrIndexPathFile, True)
    End If

    ' Autosave counts from opening, so MayAutoSave waits at least 60 seconds.
    mdtmLastSaveIndex = Now
    mintMedRefCountWhenFirstOpened = mintNMedRef
  End Sub


  ' Initializes the read channel to the index file

  Private Sub OpenIndexReadStream()
    ' Open file stream on physical coll file
    mfstIndexRead = New FileStream(mstrIndexPathFile, FileMode.Open, _
        FileAccess.Read, FileShare.Read)
    mbrdIndexRead = New BinaryReader(mfstIndexRead, mencINDEX_ENCODING)
    mblnIndexReadStreamOpen = True
  End Sub

  ' Initializes the read channel to the data file

  Private Sub OpenDataReadStream()
    ' Open file stream on physical data file
    If mblnDataWriteStreamOpen Then _
        CloseDataWriteStream()
    ' The write stream takes FileShare.None and the read stream allows only other readers, so both
    ' cannot be open on the data file at once; each Open closes the other first.
    mfstDataRead = New FileStream(mstrDataPathFile, FileMode.Open, _
        FileAccess.Read, FileShare.Read)
    mbrdDataRead = New BinaryReader(mfstDataRead, mencDATA_ENCODING)
    mblnDataReadStreamOpen = True
  End Sub

  ' Initializes the write channel to the data file

  Private Sub OpenDataWriteStream()
    ' Open file stream on physical data file
    If mblnDataReadStreamOpen Then _
        CloseDataReadStream()
    ' OpenOrCreate lets a new collection get its data file on the first append; appends seek to
    ' Length themselves.
    mfstDataWrite = New FileStream(mstrDataPathFile, FileMode.OpenOrCreate, _
        FileAccess.Write, FileShare.None)
    mbwrDataWrite = New BinaryWriter(mfstDataWrite, mencDATA_ENCODING)
    mblnDataWriteStreamOpen = True
  End Sub

  Friend ReadOnly Property Changed() As Boolean
    Get
      Return mblnChanged
    End Get
  End Property


  ' Saves changes and closes all streams

  Friend Sub [Close]()

    ' Write changes to index

    If mblnChanged Then
      Save()
    End If

    ' Dispose file references

    If mblnDataWriteStreamOpen Then CloseDataWriteStream()
    If mblnDataReadStreamOpen Then CloseDataReadStream()
    If mblnIndexReadStreamOpen Then CloseIndexReadStream()

  End Sub

  ' Dispose all sub objects

  Friend Sub Dispose()
    ' Releases references only; the streams are not closed here, Close does that.
    Dim intI As Integer
    mfstIndexRead = Nothing
    mbrdIndexRead = Nothing
    mfstDataRead = Nothing
    mbrdDataRead = Nothing
    If Not mKeyRef Is Nothing Then
      For intI = 1 To mintNKeyRef
        If Not mKeyRef(intI) Is Nothing Then
          mKeyRef(intI).Dispose()
          mKeyRef(intI) = Nothing
        End If
      Next
    End If
    If Not mMedRef Is Nothing Then
      For intI = 1 To mintNMedRef
        If Not mMedRef(intI) Is Nothing Then
          mMedRef(intI).Dispose()
          mMedRef(intI) = Nothing
        End If
      Next
    End If
    mKeyRef = Nothing
    mMedRef = Nothing
  End Sub

  ' Closes the file streams and readers

  Private Sub CloseIndexReadStream()
    SecureClose(mbrdIndexRead, mfstIndexRead)
    mblnIndexReadStreamOpen = False
  End Sub

  Private Sub CloseDataReadStream()
    SecureClose(mbrdDataRead, mfstDataRead)
    mblnDataReadStreamOpen = False
  End Sub

  Private Sub CloseDataWriteStream()
    SecureClose(mbwrDataWrite, mfstDataWrite)
    mblnDataWriteStreamOpen = False
  End Sub

  ' Clears the data to have no collection at all

  Private Sub Clear()
    ' Resets counts and flags only; the arrays and format strings keep their content, and
    ' AddFormat then overwrites from index 1.
    Dim intI As Integer
    For intI = 0 To mintMED_TYPE_MAX
      mblnMedTypeUsed(intI) = False
    Next

    ' Clear formats

    mintNFormat = 0

    ' Clear keys

    mintNKeyRef = 0
    mintNMedRef = 0
    mintNKey = 0

    mblnHeaderLoaded = False
    mblnIndexLoaded = False

    ' Clear auto save flags

    mdtmLastSaveIndex = Now
    mstrLastAutoSaveInfo = ""
  End Sub

  ''' <summary>
  ''' Reads only the first two Int32 of the index, the required and the file version; the suffix is
  ''' always that of V5.
  ''' </summary>
  Friend Shared Sub PeekVersion(ByVal vstrPathFileBase As String, _
      ByRef rintReqVersion As Integer, ByRef rintFileVersion As Integer)
    ' Read Version from index file

    Dim fstIndex As FileStream
    Dim rdrIndex As BinaryReader

    ' Create new filestream and reader on index file

    fstIndex = New FileStream(WithSuffix(vstrPathFileBase, _
        gstrSUFFIX_MI(genuVersion.V5)), FileMode.Open, _
        FileAccess.Read, FileShare.Read)
    rdrIndex = New BinaryReader(fstIndex, mencINDEX_ENCODING)

    ' Read version

    rintReqVersion = rdrIndex.ReadInt32()
    rintFileVersion = rdrIndex.ReadInt32()

    ' Close

    SecureClose(rdrIndex, fstIndex)
  End Sub

  ' Reads the header and the formats

  Private Sub LoadHeader()
    ' Vars
    Dim fstIndex As FileStream = Nothing
    Dim rdrIndex As BinaryReader = Nothing
    Dim intReqVersion, intFileVersion As Integer
    Dim intAuthorType, intI As Integer

    ' Create new filestream and reader on index file

    fstIndex = New FileStream(mstrIndexPathFile, FileMode.Open, _
        FileAccess.Read, FileShare.Read)
    rdrIndex = New BinaryReader(fstIndex, mencINDEX_ENCODING)

    ' Verify version

    intReqVersion = rdrIndex.ReadInt32()
    intFileVersion = rdrIndex.ReadInt32()
    mintLoadedFileVersion = intFileVersion
    ' A file that needs a newer reader is reported and treated as empty: Clear leaves
    ' mblnHeaderLoaded False, so LoadIndex does nothing, and all counts are 0.
    If intReqVersion > 40050 Then
      VersionError(mstrIndexPathFile, intReqVersion)
      SecureClose(rdrIndex, fstIndex)
      Clear()
      Exit Sub
    End If

    ' Read the remaining parts of the header

    mintFormatOffset = rdrIndex.ReadInt32()
    mintFormatEnd = rdrIndex.ReadInt32()
    mintNFormat = rdrIndex.ReadInt32()

    mintKeyRefOffset = rdrIndex.ReadInt32()
    mintKeyRefEnd = rdrIndex.ReadInt32()
    mintNKeyRef = rdrIndex.ReadInt32()

    mintMedRefOffset = rdrIndex.ReadInt32()
    mintMedRefEnd = rdrIndex.ReadInt32()
    mintNMedRef = rdrIndex.ReadInt32()

    mintKeyOffset = rdrIndex.ReadInt32()
    mintKeyEnd = rdrIndex.ReadInt32()
    mintNKey = rdrIndex.ReadInt32()

    ' Files older than version 30910 have no author type field; meintAuthorType then keeps the
    ' value given to the constructor.
    If intFileVersion >= 30910 Then
      intAuthorType = rdrIndex.ReadInt32
      Try
        meintAuthorType = CType(intAuthorType, clsVF.menuAuthorType)
      Catch ex As Exception
        meintAuthorType = clsVF.menuAuthorType.Unknown
      End Try
    End If

    ' Read the media types used

    For intI = 0 To mintMED_TYPE_MAX
      ' One byte per media type 0..15; nonzero means used.
      mblnMedTypeUsed(intI) = (rdrIndex.ReadByte <> 0)
    Next

    ' Read the formats

    SetFileStreamPosition(fstIndex, mintFormatOffset)
    ' Each format is 16 UTF-16 chars, padded with blanks on save.
    If mintNFormat > 0 Then
      ReDim mstrFormat(mintNFormat)
      For intI = 1 To mintNFormat
        ' Name of file format; Trim to remove blank padding on right end
        mstrFormat(intI) = Trim(New String( _
            rdrIndex.ReadChars(mintFORMAT_ENTRY_CHARS)))
      Next
    End If

    ' Set flag

    mblnHeaderLoaded = True

    SecureClose(rdrIndex, fstIndex)

  End Sub


  ' Reads all the references from the physical collection to the present collection

  Private Sub LoadIndex()
    ' Vars
    Dim rdrIndex As BinaryReader = Nothing
    ' Reads all key refs, med refs and key strings into memory, replacing any entries read lazily;
    ' does nothing if the header did not load.
    Dim fstIndexRead As FileStream = Nothing
    Dim intIKeyRef As Integer, intIMedRef As Integer

    ' Short cut

    If Not mblnHeaderLoaded Then Exit Sub

    ' Close a possibly still open stream to make way for the new call

    If mblnIndexReadStreamOpen Then
      CloseIndexReadStream()
    End If

    ' Open file stream on physical coll file

    fstIndexRead = New FileStream(mstrIndexPathFile, FileMode.Open, _
        FileAccess.Read, FileShare.Read)
    rdrIndex = New BinaryReader(fstIndexRead, mencINDEX_ENCODING)

    ' Load key references

    ReDim mKeyRef(mintNKeyRef)
    ' mintMKeyRef is the array capacity; it starts equal to the count, so the first insert grows
    ' it.
    mintMKeyRef = mintNKeyRef
    For intIKeyRef = 1 To mintNKeyRef
      mKeyRef(intIKeyRef) = New clsMediaCollKeyRef(meintVersion, rdrIndex, mintLoadedFileVersion, intIKeyRef, mintKeyRefOffset, -1)
    Next

    ' Load med references

    ReDim mMedRef(mintNMedRef)
    mintMMedRef = mintNMedRef
    For intIMedRef = 1 To mintNMedRef
      mMedRef(intIMedRef) = New clsMediaCollMedRef(meintVersion, rdrIndex, mintLoadedFileVersion, intIMedRef, mintMedRefOffset)
    Next

    ' Load keys
    For intIKeyRef = 1 To mintNKeyRef
      ' Key strings are read after all refs, relative to mintKeyOffset.
      mKeyRef(intIKeyRef).LoadKey(rdrIndex, mintKeyOffset)
    Next

    ' Close file channel

    SecureClose(rdrIndex, fstIndexRead)

    ' Set flag to prevent reloading

    mblnIndexLoaded = True

  End Sub


  Friend Sub MayAutoSave(Optional ByVal vfrmShow As Form = Nothing)
    ' Check if it is time to save automatically

    Dim dblSaveInTime As Double

    ' No change => no save

    If Not mblnChanged Then Exit Sub

    ' Is it time to save automatically?

    dblSaveInTime = mdblAUTO_SAVE_INTERVAL_sec - Now.Subtract(mdtmLastSaveIndex).TotalSeconds
    ' Example: a save 45 s ago leaves 15 s and nothing happens; at 60 s or more the index is
    ' saved. Save(True) keeps the data write stream open, so ongoing additions need not reopen it.
    If dblSaveInTime > 0 Then
    Else
      Save(True)
    End If

  End Sub
#End Region


#Region "Save, SaveIndexAs, SaveAs"

  ''' <summary>
  ''' Writes only the index; the data is already on disk, since every append flushes.
  ''' </summary>
  Friend Sub Save(Optional ByVal vblnKeepDataWriteStreamOpen As Boolean = False)

    ' Save to index file

    SaveIndex(mstrIndexPathFile)

    ' Keep, if specified, or close data write channel, regardless of save success

    If mblnDataWriteStreamOpen And Not vblnKeepDataWriteStreamOpen Then
      CloseDataWriteStream()
    End If

  End Sub

  ' Save the index under a different name
  ' Note that this will leave the data file handle open, so the file
  ' cannot be deleted

  Friend Sub SaveIndexAsAndDispose(ByVal vstrPathFile As String)

    ' Save index to specified path/name

    SaveIndex(vstrPathFile)

    ' Dispose object to render it invalid

    Dispose()

  End Sub

  Private Sub RefreshMedTypeUsed()

    ' Refresh information about which media types are used at all

    Dim intIKeyRef As Integer, intIMedType As Integer
    For intIMedType = 0 To mintMED_TYPE_MAX
      mblnMedTypeUsed(intIMedType) = False
    Next
    ' Only not deleted key refs count, so a media type whose keys were all deleted becomes unused.
    ' Needs every mKeyRef entry in memory.
    For intIKeyRef = 1 To mintNKeyRef
      If Not mKeyRef(intIKeyRef).Deleted Then _
          mblnMedTypeUsed(mKeyRef(intIKeyRef).meintMT) = True
    Next

  End Sub

  ''' <summary>
  ''' veintMT must lie in 0..15.
  ''' </summary>
  Friend Function HasMedType(ByVal veintMT As genuMT) As Boolean
    Return mblnMedTypeUsed(veintMT)
  End Function

  ' saves the index to the provided PathFile

  Private Sub SaveIndex(ByVal vstrPathFile As String)

    ' stored in index

    Dim fstIndex As FileStream
    ' Index layout: a 60-byte header of fifteen Int32 (required and file version; offset, end and
    ' count for formats, key refs, med refs and keys; author type), then one byte per media type
    ' 0..15, then the formats, key refs, med refs and the shared key strings. All offsets are
    ' computed first because the header holding them is written before the sections. End values
    ' are inclusive.
    Dim wrtIndex As BinaryWriter
    Dim intI, intJ As Integer
    Dim intIMedRef As Integer
    Dim intHeadPos As Integer

    ' Vars for key sorting and storing

    Dim intIKeyRefSorted() As Integer
    Dim intIKeyRefOfKey() As Integer
    Dim intNKey As Integer
    Dim intILastKeyRef As Integer
    Dim intNKeyCharsStored As Integer
    Dim intIKeyRef As Integer
    Dim intISorted As Integer
    Dim rKeyRef As clsMediaCollKeyRef
    Dim rKeyRefLast As clsMediaCollKeyRef = Nothing
    Dim ssave As clsSecureSave
    Dim strFormat As String

    ' Initialize pointer set before first loop assigns other numbers

    intHeadPos = 0

    ' Header part

    intHeadPos = intHeadPos + mintHEADER_BYTES

    ' Media types used

    intHeadPos = intHeadPos + 16

    ' Set the offsets for the main part

    mintFormatOffset = intHeadPos
    ' Example: with 2 formats the formats start at 60 + 16 = 76 and end at
    ' 76 + 2 * 32 - 1 = 139.
    intHeadPos = intHeadPos + (mintFORMAT_ENTRY_BYTES * mintNFormat)
    mintFormatEnd = intHeadPos - 1

    ' Key Ref

    mintKeyRefOffset = intHeadPos
    ' These offsets assume that each key ref and med ref Save writes exactly EntryBytes(40050)
    ' bytes.
    intHeadPos = intHeadPos + (clsMediaCollKeyRef.EntryBytes(40050) * mintNKeyRef)
    mintKeyRefEnd = intHeadPos - 1

    ' Med Ref

    mintMedRefOffset = intHeadPos
    intHeadPos = intHeadPos + (clsMediaCollMedRef.EntryBytes(40050) * mintNMedRef)
    mintMedRefEnd = intHeadPos - 1

    ' Keys

    mintKeyOffset = intHeadPos

    ' Refresh info about which media types are used at all

    RefreshMedTypeUsed()

    ' Get numbers into order such that double keys are identified easily on reload

    ' Compute byte length of each key

    ReDim intIKeyRefSorted(mintNKeyRef)
    ' mshoLength is the byte count in UTF-16, two bytes per char, which is what ToCharArray writes
    ' through wrtIndex below.
    For intIKeyRef = 1 To mintNKeyRef
      mKeyRef(intIKeyRef).mshoLength = CShort(mencINDEX_ENCODING.GetByteCount(mKeyRef(intIKeyRef).mstrKey))
    Next
    ' Key refs are written to the file in the order of intIKeyRefSorted; the comparer orders by
    ' media type, then key string.
    clsSort(Of clsMediaCollKeyRef).Sort(intIKeyRefSorted, _
        1, mKeyRef, 1, mintNKeyRef, New clsCompareByKeyRefKey, True, Nothing, 0, 100)

    ' note that intIKeyRefOfKey should have exactly the size of NKey, but we leave it
    ' at full key ref size

    ReDim intIKeyRefOfKey(mintNKeyRef)
    intNKey = 0
    intILastKeyRef = 0
    intNKeyCharsStored = 0
    rKeyRefLast = Nothing
    ' Equal keys of one media type are adjacent in sorted order, so each distinct key string is
    ' stored once per media type and every key ref with that key and type gets the same start.
    ' Example: sorted keys "ab", "ab", "cd" get
    ' starts 0, 0 and 4, and 8 bytes of key strings are stored.
    For intISorted = 1 To mintNKeyRef

      ' Get pointer to current element for legibility later on

      intIKeyRef = intIKeyRefSorted(intISorted)
      rKeyRef = mKeyRef(intIKeyRef)

      ' test if have to make new entry

      With rKeyRef

        If rKeyRefLast Is Nothing OrElse .mstrKey <> rKeyRefLast.mstrKey Then

          ' create new one

          intNKey = intNKey + 1

          ' intIKeyRefOfKey(n) is the key ref whose string is written as the n-th distinct key, in
          ' the same order in which the starts are assigned.
          intIKeyRefOfKey(intNKey) = intIKeyRef

          ' change pointers in memory

          rKeyRefLast = rKeyRef

          ' Start of this key's bytes, counted from the beginning of the key area at
          ' mintKeyOffset.
          intILastKeyRef = intNKeyCharsStored

          intNKeyCharsStored = intNKeyCharsStored + .mshoLength

        End If

        ' update pointer

        .mintStart = intILastKeyRef

      End With

    Next

    ' update pointer

    mintNKey = intNKey

    ' Update pointer

    intHeadPos = intHeadPos + intNKeyCharsStored

    ' Set end pointer (inclusive, i.e. pointing to last byte)

    mintKeyEnd = intHeadPos - 1


    ' Save

    fstIndex = Nothing
    wrtIndex = Nothing

    ' Instantiate save object, which accesses index file through temp file

    ssave = New clsSecureSave(vstrPathFile)

    ' The index is written to ssave.SavePathFile, not directly to vstrPathFile; write errors are
    ' handed to ssave.Exception.
    Try

      ' Create new filestream and writer on the save file

      fstIndex = New FileStream(ssave.SavePathFile, FileMode.Create, _
          FileAccess.Write, FileShare.None)
      wrtIndex = New BinaryWriter(fstIndex, mencINDEX_ENCODING)

      ' Write the header part

      wrtIndex.Write(CInt(40000)) ' Required version - legacy coll file format
      ' The required version 40000 is below the 40050 limit that LoadHeader accepts.
      wrtIndex.Write(CInt(40050)) ' File version

      wrtIndex.Write(mintFormatOffset)
      wrtIndex.Write(mintFormatEnd)
      wrtIndex.Write(mintNFormat)

      wrtIndex.Write(mintKeyRefOffset)
      wrtIndex.Write(mintKeyRefEnd)
      wrtIndex.Write(mintNKeyRef)

      wrtIndex.Write(mintMedRefOffset)
      wrtIndex.Write(mintMedRefEnd)
      wrtIndex.Write(mintNMedRef)

      wrtIndex.Write(mintKeyOffset)
      wrtIndex.Write(mintKeyEnd)
      wrtIndex.Write(mintNKey)

      wrtIndex.Write(CInt(meintAuthorType))

      ' Write MedTypeUsed Vector to Index

      For intI = 0 To mintMED_TYPE_MAX
        If mblnMedTypeUsed(intI) Then
          wrtIndex.Write(CByte(1))
        Else
          wrtIndex.Write(CByte(0))
        End If
      Next

      ' Write Formats

      If mintNFormat > 0 Then
        For intJ = 1 To mintNFormat
          strFormat = mstrFormat(intJ)
          FixedLenStrInit(strFormat, mintFORMAT_ENTRY_CHARS)
          wrtIndex.Write(strFormat.ToCharArray)
        Next
      End If

      ' Write Key Refs

      For intIKeyRef = 1 To mintNKeyRef
        mKeyRef(intIKeyRefSorted(intIKeyRef)).Save(wrtIndex)
      Next intIKeyRef

      ' Write Med Refs

      For intIMedRef = 1 To mintNMedRef
        mMedRef(intIMedRef).Save(wrtIndex)
      Next intIMedRef

      ' Write keys

      For intIKeyRef = 1 To mintNKey
        ' Only distinct keys are written, in the order their starts were assigned, so the key area
        ' holds exactly intNKeyCharsStored bytes.
        wrtIndex.Write(mKeyRef(intIKeyRefOfKey(intIKeyRef)).mstrKey.ToCharArray)
      Next intIKeyRef

      ' Remember version and save time

      meintVersion = genuVersion.V5
      mdtmLastSaveIndex = Now

    Catch ex As Exception

      ' error occurred
      ssave.Exception(ex)

    Finally

      ' Close write channel

      SecureClose(wrtIndex, fstIndex)

    End Try

    ' Runs after the Finally, so the index stream is already closed when the save file is
    ' finished.
    ssave.FinishAndDispose(False)

    ' Indicate that file is fresh

    mblnChanged = False

  End Sub
#End Region


#Region "AddFormat"
  ''' <summary>
  ''' Returns the 1-based ID of a format by string match, or -1; with vblnAddIfNotFound a missing
  ''' format is appended.
  ''' </summary>
  Private Function GetFormatID(ByVal vstrFormat As String, _
      Optional ByVal vblnAddIfNotFound As Boolean = False) As Integer
    Dim intIFormat As Integer
    Dim intFormatID As Integer

    ' Vars and shortcuts

    intFormatID = -1

    ' Loop through all formats

    For intIFormat = 1 To mintNFormat

      ' Test for the required condition

      If mstrFormat(intIFormat) = vstrFormat Then

        ' Set flag and return

        intFormatID = intIFormat
        Exit For

      End If
    Next

    ' Not found

    If vblnAddIfNotFound And intFormatID < 0 Then
      ' Not found has to be added
      Return AddFormat(vstrFormat)

    Else

      ' Simply return negative none found ID or positive found format

      Return intFormatID

    End If

  End Function

  ''' <summary>
  ''' Format IDs are positions in mstrFormat and are stored in med refs, so formats are only
  ''' appended, never removed or reordered.
  ''' </summary>
  Private Function AddFormat(ByVal vstrFormat As String) As Integer
    mintNFormat = mintNFormat + 1
    ReDim Preserve mstrFormat(mintNFormat)
    mstrFormat(mintNFormat) = vstrFormat
    mblnChanged = True
    Return mintNFormat

  End Function

#End Region


#Region "ReplaceMed"
  ''' <summary>
  ''' Replaces the media under a key. If identical media is already stored under the key, that key
  ''' ref is returned and nothing changes. Otherwise all key refs of the key are marked deleted,
  ''' their media staying in the data file until CompactData, and the new media is added.
  ''' </summary>
  Friend Function ReplaceMed(ByVal vstrPathFileOrString As String, _
         ByVal veintMT As genuMT, _
         ByVal vstrKey As String, _
         Optional ByVal vblnAvoidTwins As Boolean = True, _
         Optional ByVal vblnAsRef As Boolean = False, _
         Optional ByVal vblnKeepStreamOpen As Boolean = False) _
  As clsMediaCollKeyRef

    ' Replace existing media with same key reference

    Dim rKeyRef() As clsMediaCollKeyRef = Nothing

    ' Ensure that the same med that already exists is not simply deleted AND RE-ADDED

    Dim rKeyRefEqualMedExists As clsMediaCollKeyRef
    rKeyRefEqualMedExists = GetKeyRef(veintMT, vstrKey, vstrPathFileOrString)
    If Not rKeyRefEqualMedExists Is Nothing Then _
          Return rKeyRefEqualMedExists

    ' First delete existing keys
    DelKeys(veintMT, vstrKey)

    ' Then add new record
    rKeyRef = AddMed(vstrPathFileOrString, veintMT, New String() {vstrKey}, vblnAvoidTwins, vblnAsRef, vblnKeepStreamOpen)

    ' And return
    If rKeyRef Is Nothing Then
      Return Nothing

    Else
      Return rKeyRef(0)

    End If


  End Function

  Friend Function AddMed(ByVal vstrPathFileOrString As String, _
      ByVal veintMT As genuMT, _
      ByVal vstrKey As String, Optional ByVal vblnAvoidTwins As Boolean = True, _
      Optional ByVal vblnAsRef As Boolean = False, _
      Optional ByVal vblnKeepStreamOpen As Boolean = False) As clsMediaCollKeyRef

    ' Add single med

    Dim rKeyRef() As clsMediaCollKeyRef

    ' Add med to data and add med reference to MedReference List

    rKeyRef = AddMed(vstrPathFileOrString, veintMT, New String() {vstrKey}, vblnAvoidTwins, vblnAsRef, vblnKeepStreamOpen)

    ' Check return

    If rKeyRef Is Nothing Then
      Return Nothing

    Else
      Return rKeyRef(0)

    End If

  End Function

  ''' <summary>
  ''' Adds one media under several keys and returns one key ref per key. Returns Nothing when
  ''' vstrKey is Nothing or empty, or when the media could not be appended. With vblnAvoidTwins,
  ''' identical media already stored under any of the keys is reused instead of appending a copy;
  ''' for a single key, that key ref is returned as it is.
  ''' </summary>
  Private Function AddMed(ByVal vstrPathFileOrString As String, _
      ByVal veintMT As genuMT, ByVal vstrKey() As String, _
      Optional ByVal vblnAvoidTwins As Boolean = True, _
      Optional ByVal vblnAsRef As Boolean = False, _
      Optional ByVal vblnKeepStreamOpen As Boolean = False) As clsMediaCollKeyRef()

    ' Vars

    Dim intIFormat As Integer
    Dim blnTwinExists As Boolean
    Dim rKeyRef() As clsMediaCollKeyRef
    Dim dtmMedFileChangedDate As Date
    Dim intIMedRef As Integer
    Dim intIKey As Integer
    Dim strKey As String
    Dim rAdd As clsMediaCollKeyRef

    ' Ensure that index is loaded

    If Not mblnIndexLoaded Then
      LoadIndex()
    End If

    ' The result is returned as array of key references, one for each key

    If Not vstrKey Is Nothing AndAlso vstrKey.Length > 0 Then
      ReDim rKeyRef(vstrKey.Length - 1)
    Else
      rKeyRef = Nothing
    End If

    ' Find format of file

    If veintMT = genuMT.Pho Then

      ' Pho media are always stored as format 1; vblnAsRef is cleared so the date and storing
      ' steps below treat the argument as text.
      intIFormat = 1    ' String

      vblnAsRef = False

    Else

      ' in any other case (media or just a file reference)

      If vblnAsRef Then

        intIFormat = 2

      Else

        ' The upper-cased suffix is the format name, so "mp3" and "MP3" share one format ID; a new
        ' suffix is appended to the format list.
        intIFormat = GetFormatID( _
            SuffixOfFile(vstrPathFileOrString, False).ToUpper, True)

      End If

    End If

    ' Check if twin med exists under one of the keys

    blnTwinExists = False
    If vblnAvoidTwins AndAlso Not vstrKey Is Nothing AndAlso vstrKey.Length > 0 Then

      ' Try finding existing twin under each key

      For intIKey = 0 To vstrKey.Length - 1

        strKey = vstrKey(intIKey)

        rKeyRef(intIKey) = GetKeyRef(veintMT, strKey, vstrPathFileOrString)

        ' Check for twin
        If Not rKeyRef(intIKey) Is Nothing Then
          blnTwinExists = True
          ' The first key holding identical media decides the med ref that all keys will point to.
          intIMedRef = rKeyRef(intIKey).mintMedID
          Exit For

        End If
      Next

      ' Return result if twin found for the only key

      If blnTwinExists And vstrKey.Length = 1 Then _
          Return rKeyRef

    End If

    ' Create new MedRef

    If Not blnTwinExists Then

      ' Get date of media

      Select Case intIFormat

        Case 1  ' Just a string

          dtmMedFileChangedDate = Now

        Case Else

          ' For file references (format 2) the date also comes from the referenced file, so that
          ' file must exist.
          dtmMedFileChangedDate = System.IO.File.GetLastWriteTime(vstrPathFileOrString)

      End Select

      ' depending on format

      If vblnAsRef Then

        ' Store file reference relative to the index path, if possible

        intIMedRef = AddMedRef( _
            RelativePathFile(vstrPathFileOrString), _
            veintMT, intIFormat, dtmMedFileChangedDate, vblnKeepStreamOpen)

      Else

        intIMedRef = AddMedRef(vstrPathFileOrString, _
            veintMT, intIFormat, dtmMedFileChangedDate, vblnKeepStreamOpen)

      End If

      ' -1 means the data file refused the append for capacity; no key refs are created then.
      If intIMedRef < 0 Then Return Nothing

    End If

    ' Ensure the KeyRefs point to the media reference

    mblnMedTypeUsed(veintMT) = True

    If Not vstrKey Is Nothing AndAlso vstrKey.Length > 0 Then

      ' Loop through all given keys

      For intIKey = 0 To vstrKey.Length - 1

        strKey = vstrKey(intIKey)

        If vblnAvoidTwins Then

          ' Find existing key ref pointing to media reference or insert a new one

          rAdd = GetKeyRef(veintMT, strKey, intIMedRef)

          ' Reuses a key ref that already links this key to this med ref, so repeated adds create
          ' no duplicate links.
          If rAdd Is Nothing Then rAdd = AddKeyRef(veintMT, strKey, intIMedRef)

        Else

          ' Unconditionally add a new key reference

          rAdd = AddKeyRef(veintMT, strKey, intIMedRef)

        End If

        ' Assign to return

        rKeyRef(intIKey) = rAdd

      Next

    End If

    ' Flag change and return

    mblnChanged = True
    Return rKeyRef

  End Function


  ''' <summary>
  ''' Appends the content to the data file first and creates the med ref only if that succeeded.
  ''' Formats 1 and 2 store the text itself, any other format the file's bytes. Returns the new
  ''' 1-based med ref ID, or -1.
  ''' </summary>
  Private Function AddMedRef(ByVal vstrPathFileOrString As String, _
       ByVal veintMT As genuMT, _
       ByVal vintFormatID As Integer, _
       ByVal vdtmMedFileChangedDate As Date, _
       Optional ByVal vblnKeepStreamOpen As Boolean = False) As Integer
    ' Appends the media to the data file and adds a media reference
    ' Returns index of new media ref when adding is successful
    ' Returns -1 when failing

    ' Ensure that index is loaded

    If Not mblnIndexLoaded Then
      LoadIndex()
    End If

    Dim blnIndexDataAppended As Boolean, intDataBegin, intDataLen As Integer

    ' Append the new record to data

    Select Case vintFormatID

      Case 1, 2

        ' vstrPathFileOrString is a string
        blnIndexDataAppended = AppendStringToData(vstrPathFileOrString, _
            intDataBegin, intDataLen, vblnKeepStreamOpen)

      Case Else

        ' vstrPathFileOrString is a media file
        blnIndexDataAppended = AppendFileToData(vstrPathFileOrString, _
            intDataBegin, intDataLen, vblnKeepStreamOpen)

    End Select

    ' Append it to the list (only if it was successfully appended as media data)

    If blnIndexDataAppended Then

      mintNMedRef = mintNMedRef + 1
      If mintNMedRef > mintMMedRef Then
        ' Grows the capacity to 100 slots beyond the count, so the next adds do not reallocate.
        mintMMedRef = mintNMedRef + 100
        ReDim Preserve mMedRef(mintMMedRef)
      End If

      ' Insert the new media reference

      mMedRef(mintNMedRef) = New clsMediaCollMedRef( _
          veintMT, vintFormatID, intDataBegin, intDataLen, vdtmMedFileChangedDate)

      ' Change flag

      mblnChanged = True

      ' Return ID of newly inserted media reference

      Return mintNMedRef

    Else

      ' data not appended

      Return -1

    End If

  End Function


#End Region


#Region "GetMed"

  ' Read media content from collection file and store as temp file,
  ' return pointer to temp file


  Friend Function GetMed(ByVal veintMT As genuMT, ByVal vstrKey As String, Optional ByVal vstrPathTemp As String = "") As String

    ' If no key of this type is recorded as used, returns "" without searching.
    If mblnMedTypeUsed(veintMT) Then
      Return GetMed(GetMedRef(veintMT, vstrKey), vstrPathTemp)

    Else
      Return ""

    End If

  End Function

  ''' <summary>
  ''' IDs outside 1..mintNMedRef return "".
  ''' </summary>
  Friend Function GetMed(ByVal vintMedID As Integer, Optional ByVal vstrPathTemp As String = "") As String

    ' Just load the index

    If Not mblnIndexLoaded Then _
          LoadIndex()

    If vintMedID >= 1 And vintMedID <= mintNMedRef Then
      Return GetMed(mMedRef(vintMedID), vstrPathTemp)

    Else
      ' Not found

      Return ""

    End If

  End Function

  ''' <summary>
  ''' Returns the string itself for format 1, the resolved path for format 2, and for any other
  ''' format the path of a new temp file holding the media bytes; Nothing gives "".
  ''' </summary>
  Friend Function GetMed(ByVal vMedRef As clsMediaCollMedRef, ByVal vstrPathTemp As String) As String

    ' Check existence

    If vMedRef Is Nothing Then _
        Return ""

    ' Ensure that the reader channel to the data file is open for reading

    If Not mblnDataReadStreamOpen Then OpenDataReadStream()

    With vMedRef

      Dim intIFormat As Integer
      Dim strTempExtension As String
      Dim strTempPathFile As String

      intIFormat = .mshoFormatID

      ' Seek actual data

      SetFileStreamPosition(mfstDataRead, .mlngBegin)

      Select Case intIFormat
        Case 1 ' Strings

          ' mintLength is in bytes and strings are stored in UTF-16, so the char count is half of
          ' it.
          Return New String( _
              mbrdDataRead.ReadChars(.mintLength \ 2))

        ' The stored text is the path made by RelativePathFile; it is joined to the index path on
        ' reading.
        Case 2 ' Filenames

          ' File references are stored relative to the index path

          Return PathAndFile( _
              PathOf(mstrIndexPathFile), New String( _
              mbrdDataRead.ReadChars(.mintLength \ 2)))

        Case Else ' Natively supported media format

          ' Format IDs above 2 are upper-cased file suffixes, so the temp file gets the suffix of
          ' the file originally added.
          strTempExtension = mstrFormat(intIFormat)
          strTempPathFile = NewTempPathFile(vstrPathTemp, strTempExtension)

          ' Ensure directory exists
          CreateDir(vstrPathTemp)

          Dim fsTemp As FileStream
          Dim wrTemp As BinaryWriter

          ' Open temp file

          fsTemp = New FileStream(strTempPathFile, _
              FileMode.Create, FileAccess.Write, FileShare.None)
          wrTemp = New BinaryWriter(fsTemp)

          ' read and write
          wrTemp.Write(mbrdDataRead.ReadBytes(.mintLength))

          ' flush and close
          wrTemp.Flush()
          fsTemp.Flush()
          SecureClose(wrTemp, fsTemp)

          Dim strNativeFilesniff() As String
          Dim lngNativeFileLen As Long
          Dim fstReadTest As FileStream
          ' Probes access to the new temp file; failures are ignored and the path is returned
          ' either way.
          Try
            ' see if the file is accessible
            strNativeFilesniff = SecureGetFiles(PathOf(strTempPathFile), FileOf(strTempPathFile))
            lngNativeFileLen = SecureFileSize(strTempPathFile)
            ' and test read file
            fstReadTest = New FileStream(strTempPathFile, FileMode.Open, _
                  FileAccess.Read, FileShare.Read)
            SecureClose(fstReadTest)
          Catch ex As Exception
          End Try

          vMedRef = Nothing
          Return strTempPathFile

      End Select

    End With

  End Function

#End Region

#Region "HasMed"

  Friend Function HasMed(ByVal veintMT As genuMT, ByVal vstrKey As String) As Boolean
    ' Return true if a not deleted KeyRef exists

    Return GetKeyRef(veintMT, vstrKey, False, False) IsNot Nothing

  End Function

  Friend Function HasMed(ByVal veintMT As genuMT, _
      ByVal vstrKey As String, ByVal vstrCompareMed As String) As Boolean

    Return GetKeyRef(veintMT, vstrKey, vstrCompareMed) IsNot Nothing

  End Function


#End Region


#Region "GetKeyRef/MedRef"

  ' Returns the media reference for the media under a given key or nothing

  Private Function GetMedRef(ByVal veintMT As genuMT, _
      ByVal vstrKey As String) As clsMediaCollMedRef

    ' Ensure that IndexReadStream is open

    If Not mblnIndexLoaded And Not mblnIndexReadStreamOpen Then
      ' GetMedRef(Integer) reads through mbrdIndexRead without opening it, so in lazy mode the
      ' stream must be open before.
      OpenIndexReadStream()
    End If

    ' Return result

    Dim rKeyRef As clsMediaCollKeyRef
    rKeyRef = GetKeyRef(veintMT, vstrKey, False, False)
    If rKeyRef Is Nothing Then
      Return Nothing
    Else
      Return GetMedRef(rKeyRef.mintMedID)
    End If

  End Function

  ' Returns the media reference with given ID

  Private Function GetMedRef(ByVal vintIMedRef As Integer) As clsMediaCollMedRef

    ' Get the reference from the list or read it from the index

    If mblnIndexLoaded Then
      ' In lazy mode an entry is read from the index once and then cached in mMedRef.
      Return mMedRef(vintIMedRef)
    Else
      If mMedRef(vintIMedRef) Is Nothing Then
        mMedRef(vintIMedRef) = New clsMediaCollMedRef( _
            meintVersion, mbrdIndexRead, mintLoadedFileVersion, vintIMedRef, mintMedRefOffset)
      End If
      Return mMedRef(vintIMedRef)
    End If
  End Function

  ' Returns the ID of the media of the first key reference or -1

  Private Function GetMedRefID(ByVal veintMT As genuMT, _
      ByVal vstrKey As String) As Integer

    ' Ensure that index is loaded

    If Not mblnIndexLoaded Then
      LoadIndex()
    End If

    ' Get the ID of the media referred to by the first found key ref
    ' with given KeyString and MedType

    Dim rKeyRef As clsMediaCollKeyRef

    rKeyRef = GetKeyRef(veintMT, vstrKey, False, False)

    ' Check if found

    If rKeyRef Is Nothing Then
      ' -1 means not found; DelMedsAndKeys relies on it.
      Return -1
    Else
      Return rKeyRef.mintMedID
    End If

  End Function
#End Region

#Region "GetKeyRef"
  ' Adds and returns a key reference to given media

  Private Function AddKeyRef(ByVal veintMT As genuMT, _
      ByVal vstrKey As String, ByVal vintMedRefID As Integer) As clsMediaCollKeyRef
    ' Always inserts a new slot in its ordered position, even if the key exists.
    Dim rAdd As clsMediaCollKeyRef

    ' Ensure that index is loaded
    If Not mblnIndexLoaded Then
      LoadIndex()
    End If

    ' Insert a new key reference in place
    rAdd = GetKeyRef(veintMT, vstrKey, True, True)

    With rAdd
      ' Fill in record (entry fields)
      .Deleted = False
      .Bookmark = False
      .Checked = False
      .meintMT = veintMT
      ' mintStart is recomputed by SaveIndex when the keys are written.
      .mintStart = 0
      .mshoLength = CShort(mencINDEX_ENCODING.GetByteCount(vstrKey))
      .mintMedID = vintMedRefID
      .mstrKey = vstrKey
      .mlngKeyChangedDate = Now.ToBinary
    End With

    ' Set flag
    mblnMedTypeUsed(veintMT) = True
    mblnChanged = True

    ' Return new key ref object
    Return rAdd

  End Function

  ' Returns the first not deleted key reference with key and media type given or nothing
  ' and the index range of the matching key references

  Private Function GetFirstKeyRef( _
      ByVal veintMT As genuMT, ByVal vstrKey As String, _
      ByRef rintFirstIndex As Integer, ByRef rintLastIndex As Integer, _
      ByVal vblnCalcLast As Boolean) As clsMediaCollKeyRef


    ' Initial setup
    Dim intCompare As Integer, intI As Integer
    ' Returns the lowest-indexed not deleted key ref in the run of entries with this type and key,
    ' or Nothing. rintFirstIndex gets its index, or -1 when the run holds only deleted entries; it
    ' has no meaning when the key was not found. rintLastIndex gets the last index of the run when
    ' it was scanned forward, the hit itself otherwise, and the insertion slot when nothing
    ' matched.
    Dim intLower As Integer, intUpper As Integer, blnFound As Boolean
    Dim rKeyRef As clsMediaCollKeyRef = Nothing
    Dim rFirstKeyRef As clsMediaCollKeyRef

    ' Ensure that the index read stream is open

    If Not mblnIndexLoaded And Not mblnIndexReadStreamOpen Then
      OpenIndexReadStream()
    End If

    ' Special code to swap "Yes" and "No" media keys in certain collections

    If vstrKey = "No, thank you." Then

      ' vstrKey is ByVal, so swapping these two keys for the listed collections only redirects
      ' this search; the caller still holds the key it passed.
      Select Case NoSuffix(FileOf(mstrIndexPathFile), gstrSUFFIX_MI(genuVersion.V5), False)

        Case "Audio-En-W-V3En", _
        "Test-Audio-En-V3En", _
        "Audio-eng-W-V4En", _
        "Test-Audio-eng-W-V4En", _
        "Audio_ENG_V4En_s"

          vstrKey = "Yes, please."

      End Select

    ElseIf vstrKey = "Yes, please." Then

      Select Case NoSuffix(FileOf(mstrIndexPathFile), gstrSUFFIX_MI(genuVersion.V5), False)

        Case "Audio-En-W-V3En", _
        "Test-Audio-En-V3En", _
        "Audio-eng-W-V4En", _
        "Test-Audio-eng-W-V4En", _
        "Audio_ENG_V4En_s"

          vstrKey = "No, thank you."

      End Select

    End If

    ' Binary search implementation

    rFirstKeyRef = Nothing
    blnFound = False
    ' Binary search with sentinels 0 and mintNKeyRef + 1, just outside the valid range
    ' 1..mintNKeyRef, so the midpoint always lands on a real entry. It requires mKeyRef to be
    ' ordered by media type first, then by key in binary string order. When nothing matches, the
    ' loop ends with intLower + 1 = intUpper, and intUpper is the first entry greater than the
    ' search key, i.e. the slot where a new entry belongs.
    intLower = 0
    intUpper = mintNKeyRef + 1
    If mintNKeyRef > 0 Then
      Do
        intI = (intLower + intUpper) \ 2
        rKeyRef = GetKeyRef(intI)
        intCompare = CInt(rKeyRef.meintMT) - CInt(veintMT)
        If intCompare < 0 Then
          intLower = intI
        ElseIf intCompare > 0 Then
          intUpper = intI
        Else
          ' Key type found, now compare key string
          intCompare = StrComp(rKeyRef.mstrKey, vstrKey, vbBinaryCompare)
          If intCompare < 0 Then
            intLower = intI

          ElseIf intCompare > 0 Then
            intUpper = intI

          Else

            ' Key reference found

            blnFound = True
            Exit Do

          End If
        End If
      Loop While intLower + 1 < intUpper

    End If

    ' Get first position

    If blnFound Then

      ' Key ref found

      rFirstKeyRef = rKeyRef
      ' Both bounds restart at the hit so that the scans below widen them to the whole run of
      ' equal type and key; the search may hit any entry of that run, not necessarily the first.
      intLower = intI
      intUpper = intI
      If rKeyRef.Deleted Then

        ' If found element itself is deleted, it is not the result

        intI = -1
        blnFound = False
        rFirstKeyRef = Nothing

      End If

      ' Scan backward for the first not deleted element of type and key

      Do

        ' Walks down to the start of the run, keeping the lowest not deleted entry found; slot 0
        ' is never a real entry.
        intLower = intLower - 1

        ' Reached bottom

        If intLower = 0 Then Exit Do

        rKeyRef = GetKeyRef(intLower)

        ' Break if not same kind anymore
        If rKeyRef.meintMT <> veintMT OrElse rKeyRef.mstrKey <> vstrKey Then _
          Exit Do

        ' If undeleted, store pointer for result and continue
        If Not rKeyRef.Deleted Then

          intI = intLower
          blnFound = True
          rFirstKeyRef = rKeyRef

        End If

      Loop

      ' intLower now points at the first entry of the run.
      intLower = intLower + 1

      ' Get last, if required or if no undeleted element found yet

      If vblnCalcLast Or intI < 0 Then

        ' Scan forward
        Do

          ' Increment
          intUpper = intUpper + 1

          ' Too high, end
          If intUpper > mintNKeyRef Then Exit Do

          ' Get record
          rKeyRef = GetKeyRef(intUpper)

          ' End if different type or key
          If rKeyRef.meintMT <> veintMT OrElse rKeyRef.mstrKey <> vstrKey Then _
              Exit Do

          ' If not deleted, set result
          If Not rKeyRef.Deleted Then

            ' The forward scan runs when the last index is wanted or when no not deleted entry was
            ' found yet; without vblnCalcLast it stops at the first not deleted entry.
            If intI < 0 Then

              intI = intUpper
              blnFound = True
              rFirstKeyRef = rKeyRef
            End If

            ' If looking only for first index, end here
            If Not vblnCalcLast Then Exit Do

          End If
        Loop
        ' Reduce by one
        intUpper = intUpper - 1

      End If

    End If

    ' Return index positions

    rintFirstIndex = intI
    rintLastIndex = intUpper

    Return rFirstKeyRef

  End Function

  ''' <summary>
  ''' Returns a key ref of this key that is not deleted, whose media is not deleted and has the ID
  ''' vintCompareMedID; scans the run from its first not deleted entry.
  ''' </summary>
  Private Function GetKeyRef(ByVal veintMT As genuMT, _
      ByVal vstrKey As String, ByVal vintCompareMedID As Integer) As clsMediaCollKeyRef

    ' Returns a key reference only if the given key exists and points to a not deleted
    ' media record with the matching CompareMedID

    Dim rKeyRef As clsMediaCollKeyRef
    Dim blnFound As Boolean, intI As Integer, intFirst As Integer, intLast As Integer

    ' Get first key reference
    rKeyRef = GetFirstKeyRef( _
        veintMT, vstrKey, intFirst, intLast, False)

    ' Not found
    If rKeyRef Is Nothing Then Return Nothing

    ' Search for record with this MedID

    For intI = intFirst To mintNKeyRef

      ' Get record; quit if type or string differ
      rKeyRef = GetKeyRef(intI)
      ' The run of equal type and key has ended.
      If rKeyRef.meintMT <> veintMT OrElse rKeyRef.mstrKey <> vstrKey Then
        rKeyRef = Nothing
        Exit For
      End If

      If Not rKeyRef.Deleted Then
        If GetMedRef(rKeyRef.mintMedID).Deleted Then
          ' Continue scanning
        ElseIf rKeyRef.mintMedID = vintCompareMedID Then
          ' Success
          blnFound = True
          Exit For
        End If
      End If
    Next

    ' Return success or failure

    If blnFound Then
      Return rKeyRef
    Else
      Return Nothing
    End If


  End Function

  ''' <summary>
  ''' Returns a key ref of this key whose media equals vstrCompareMed: text for format 1, file
  ''' content for format 2, and the bytes in the data file for other formats. Returns Nothing if
  ''' vstrCompareMed is empty, and on any exception.
  ''' </summary>
  Friend Function GetKeyRef(ByVal veintMT As genuMT, _
       ByVal vstrKey As String, ByVal vstrCompareMed As String) As clsMediaCollKeyRef

    ' Returns a key reference only if the given key exists and points to a media
    ' equal to the given compare file

    Dim blnFound As Boolean, blnStreamOpened As Boolean, rReadStream As FileStream = Nothing, rRead As BinaryReader = Nothing
    Dim rKeyRef As clsMediaCollKeyRef
    Dim intIFormat As Integer, intFirstKeyRef As Integer
    Dim intLastKeyRef As Integer, lngFileLen As Long, intI As Integer
    Dim rMedRef As clsMediaCollMedRef

    ' Shortcut
    If String.IsNullOrEmpty(vstrCompareMed) Then Return Nothing

    ' Get first key reference
    rKeyRef = GetFirstKeyRef( _
        veintMT, vstrKey, intFirstKeyRef, intLastKeyRef, False)

    ' Not found
    If rKeyRef Is Nothing Then Return Nothing

    ' Get file len
    If FileExists(vstrCompareMed) Then lngFileLen = SecureFileSize(vstrCompareMed) Else lngFileLen = -1

    Try

      ' Init loop
      blnFound = False
      blnStreamOpened = False

      For intI = intFirstKeyRef To mintNKeyRef
        rKeyRef = GetKeyRef(intI)
        If rKeyRef.meintMT <> veintMT OrElse rKeyRef.mstrKey <> vstrKey Then
          rKeyRef = Nothing
          Exit For
        End If
        If rKeyRef.Deleted Then
          ' Skip - continue scanning
        Else
          ' Check deleted
          rMedRef = GetMedRef(rKeyRef.mintMedID)
          If rMedRef.Deleted Then
            ' Skip - continue scanning

          Else

            ' Comparison depending on file format

            intIFormat = rMedRef.mshoFormatID

            Select Case intIFormat

              Case 1 ' Strings

                ' Cheap length test first: stored bytes \ 2 must equal the string length.
                If Len(vstrCompareMed) = rMedRef.mintLength \ 2 Then
                  If Not mblnDataReadStreamOpen Then OpenDataReadStream()
                  SetFileStreamPosition(mfstDataRead, rMedRef.mlngBegin)
                  If New String( _
                      mbrdDataRead.ReadChars(rMedRef.mintLength \ 2)) _
                      = vstrCompareMed Then
                    ' Success - string matches the compare argument
                    blnFound = True
                    Exit For
                  End If
                End If

              Case 2 ' Filenames

                ' Compare whole file content

                Dim strName As String
                ' GetMed resolves the stored relative path.
                strName = GetMed(rMedRef, "")
                If lngFileLen >= 0 AndAlso modCommonFile.FilesAreEqual(strName, vstrCompareMed, lngFileLen) Then
                  ' file matches the compare file
                  blnFound = True
                  Exit For
                End If

              Case Else ' Natively supported media format

                ' If the length differs, the media surely does not equal the compare file

                If lngFileLen = rMedRef.mintLength Then

                  ' Open file stream

                  If Not blnStreamOpened Then
                    ' The compare file is opened once and reused for every candidate; Finally
                    ' closes it.
                    rReadStream = New FileStream( _
                                      vstrCompareMed, FileMode.Open, _
                                      FileAccess.Read, FileShare.Read)
                    rRead = New BinaryReader( _
                                      rReadStream, gencBINARY_READER)
                    blnStreamOpened = True
                  End If

                  ' Call file compare
                  If FilesAreEqual(rRead, _
                      rMedRef.mlngBegin, rMedRef.mintLength) Then
                    ' file matches the compare file
                    blnFound = True
                    Exit For
                  End If

                End If

            End Select

          End If
        End If
      Next

      If blnFound Then
        Return rKeyRef
      Else
        Return Nothing
      End If

    Catch Ex As Exception

      ' Error returns nothing

      Return Nothing

    Finally

      ' Ensure closing of compare channel
      If blnStreamOpened Then
        SecureClose(rRead, rReadStream)
        blnStreamOpened = False
      End If

    End Try

  End Function

  ''' <summary>
  ''' Finds or inserts a key ref. With vblnForceInsert a new slot is always inserted, even if the
  ''' key exists. The slot is the last index of the run, or the insertion slot from the binary
  ''' search when the key is absent, so the array stays ordered for GetFirstKeyRef.
  ''' </summary>
  Private Function GetKeyRef(ByVal veintMT As genuMT, _
  ByVal vstrKey As String, _
  ByVal vblnInsertNewKeyRefIfNotFound As Boolean, _
  Optional ByVal vblnForceInsert As Boolean = False) _
  As clsMediaCollKeyRef
    ' Find key reference and return reference or nothing, or insert a new one

    Dim FoundAtI As Integer
    Dim intI As Integer, intJ As Integer

    Dim rKeyRef As clsMediaCollKeyRef

    ' Load index if something may be inserted

    If vblnInsertNewKeyRefIfNotFound Or vblnForceInsert Then
      ' Inserting shifts array entries, while lazy reads fetch entries by their position in the
      ' file, so the whole index must be in memory before anything is inserted.
      If Not mblnIndexLoaded Then LoadIndex()
    End If

    ' Get first and last position
    rKeyRef = GetFirstKeyRef(veintMT, vstrKey, FoundAtI, intI, vblnForceInsert)
    intJ = intI

    ' Advance to next if insertion mode is requested
    If Not rKeyRef Is Nothing And vblnForceInsert Then _
    intJ = intJ + 1

    ' Get/add element
    If Not rKeyRef Is Nothing And Not vblnForceInsert Then
      Return GetKeyRef(FoundAtI)

    Else
      If vblnInsertNewKeyRefIfNotFound Or vblnForceInsert Then
        ' Capacity grows in steps of 100 beyond the count, so consecutive inserts do not
        ' reallocate each time.
        mintNKeyRef = mintNKeyRef + 1
        If mintNKeyRef > mintMKeyRef Then
          mintMKeyRef = mintNKeyRef + 100
          ReDim Preserve mKeyRef(mintMKeyRef)
        End If
        ' Example: mintNKeyRef grew from 3 to 4 and the slot is 2: entries 3 and 2 move to 4 and
        ' 3, and slot 2 gets the new entry. If the slot is the new last index, nothing moves.
        If mintNKeyRef > intI Then
          ' Advance all elements by one starting from the back up to the new empty slot
          For intJ = mintNKeyRef To (intI + 1) Step -1
            mKeyRef(intJ) = mKeyRef(intJ - 1)
          Next
        End If

        ' Set up new space
        mKeyRef(intI) = New clsMediaCollKeyRef()
        Return mKeyRef(intI)


      Else
        Return Nothing
      End If

    End If

  End Function



  ' Returns the n-th key reference

  Private Function GetKeyRef(ByVal vintIKeyRef As Integer) As clsMediaCollKeyRef


    ' Return loaded one or read it from the index

    If mblnIndexLoaded Then

      Return mKeyRef(vintIKeyRef)

    Else

      ' Ensure that IndexReadStream is open

      If mKeyRef(vintIKeyRef) Is Nothing Then
        If Not mblnIndexReadStreamOpen Then _
                  OpenIndexReadStream()

        ' In lazy mode the key string is read together with the entry, unlike in LoadIndex.
        mKeyRef(vintIKeyRef) = New clsMediaCollKeyRef( _
          meintVersion, mbrdIndexRead, mintLoadedFileVersion, vintIKeyRef, _
          mintKeyRefOffset, mintKeyOffset)
      End If
      Return mKeyRef(vintIKeyRef)

    End If
  End Function

#End Region

  ' The three Streams ReadIndex ReadData and WriteData
  ' are opened on demand

#Region "Read File"
  ' A file is compared byte by byte with a part of the data file

  Private Function FilesAreEqual(ByVal vbrdCompare As BinaryReader, _
     ByVal vlngBegin As Long, ByVal vintLength As Integer) As Boolean

    ' Vars
    Dim blnEqual As Boolean

    ' Ensure read stream to data file is open

    If Not mblnDataReadStreamOpen Then OpenDataReadStream()

    ' Compares vintLength bytes of the compare file from its start with the data file from
    ' vlngBegin, in chunks of 1024. Example: 2500 bytes are read as 1024, 1024 and 452. The
    ' remaining count comes from the compare stream's position, so the caller must ensure the
    ' compare file has at least vintLength bytes; at end of file the position stops advancing and
    ' the loop would not end.
    blnEqual = True

    ' Set pointers to beginning of file

    SetFileStreamPosition(vbrdCompare.BaseStream, 0)
    SetFileStreamPosition(mbrdDataRead.BaseStream, vlngBegin)

    ' Loop checking for matching bytes
    Do
      Dim intRemaining As Integer
      Dim intCompare As Integer
      Dim bytCompare() As Byte
      Dim bytExist() As Byte
      Const intREAD_STEP_BYTES As Integer = 1024
      ' The position is counted from the compare file's start, which was set to 0 above.
      intRemaining = vintLength - CInt((vbrdCompare.BaseStream.Position))
      If intRemaining >= intREAD_STEP_BYTES Then
        ' Read next chunk with maximum length
        bytCompare = vbrdCompare.ReadBytes(intREAD_STEP_BYTES)
        bytExist = mbrdDataRead.ReadBytes(intREAD_STEP_BYTES)
      ElseIf intRemaining <= 0 Then
        Exit Do
      Else
        ' Read next chunk with shorter length
        bytCompare = vbrdCompare.ReadBytes(intRemaining)
        bytExist = mbrdDataRead.ReadBytes(intRemaining)
      End If

      ' Loop through the read bytes

      For intCompare = 0 To bytCompare.Length - 1

        ' Check for byte inequality

        If bytCompare(intCompare) <> bytExist(intCompare) Then
          blnEqual = False
          Exit For
        End If
      Next

    Loop While blnEqual

    ' Return result

    Return blnEqual

  End Function
#End Region


#Region "Write File"

  ' Appends a file to the data and returns true on success

  Private Function AppendFileToData(ByVal vstrPathFile As String, _
      ByRef rintBegin As Integer, ByRef rintLength As Integer, _
      Optional ByVal vblnKeepStreamOpen As Boolean = False) As Boolean

    ' Data begins and lengths are Integer. mlngDATA_LENGTH_MAX is 2^31 - 2^20, below
    ' Integer.MaxValue, so a begin plus length that passes the Long sum below fits an Integer.
    ' CInt here throws OverflowException for a file of 2 GiB or more.
    rintLength = CInt(FileLen(vstrPathFile))

    Dim blnResult As Boolean

    ' Open stream

    Dim fsMedSrc As FileStream
    Dim rdrMedSrc As BinaryReader

    fsMedSrc = New System.IO.FileStream(vstrPathFile, FileMode.Open, _
        FileAccess.Read, FileShare.Read)
    rdrMedSrc = New BinaryReader(fsMedSrc, gencBINARY_READER)

    ' Ensure that our data stream is open
    If Not mblnDataWriteStreamOpen Then OpenDataWriteStream()

    ' Append at current end
    rintBegin = CInt(mfstDataWrite.Length)

    ' Check that new content does not exceed maximum allowed file size

    If CLng(rintBegin) + CLng(rintLength) > mlngDATA_LENGTH_MAX Then

      ' Show message

      MsgBoxWithProgramTitle(Tx(Ty("Fehler{{error}} beim Hinzufügen der Media-Datei '~1' " & _
          "zur Media-Sammlung '~2'; durch das Hinzufügen dieser Media-Datei würde die " & _
          "Speicherkapazität dieser Media-Sammlung überschritten " & _
          "werden.§07913§"), New String() {vstrPathFile, mstrIndexPathFile}), MsgBoxStyle.OkOnly)

      ' Indicate non-success

      rintBegin = -1

      blnResult = False

      SecureClose(rdrMedSrc, fsMedSrc)

    Else

      ' use binary layer to copy

      SetFileStreamPosition(mfstDataWrite, rintBegin)

      ' Appends at the old end of file; rintBegin is the offset the med ref will store.
      mbwrDataWrite.Write(rdrMedSrc.ReadBytes(rintLength))

      ' Flush and close source, flush data
      fsMedSrc.Flush()
      mbwrDataWrite.Flush()

      SecureClose(rdrMedSrc, fsMedSrc)

      ' Indicate successful return
      blnResult = True

    End If

    ' Force closing of stream, unless use of stream is demanded
    If Not vblnKeepStreamOpen Then CloseDataWriteStream()

    Return blnResult

  End Function

  ' Appends a string to the data and returns true on success

  Private Function AppendStringToData(ByVal vstrString As String, _
      ByRef rintBegin As Integer, ByRef rintLength As Integer, _
      Optional ByVal vblnKeepStreamOpen As Boolean = False) As Boolean

    Dim blnResult As Boolean

    rintLength = mencDATA_ENCODING.GetByteCount(vstrString)

    ' Ensure that our data stream is open
    If Not mblnDataWriteStreamOpen Then OpenDataWriteStream()

    ' Append at current end
    rintBegin = CInt(mfstDataWrite.Length)

    ' Check that new content does not exceed maximum allowed file size

    If CLng(rintBegin) + CLng(rintLength) > mlngDATA_LENGTH_MAX Then

      ' Show message

      MsgBoxWithProgramTitle(Tx(Ty("Fehler{{error}} beim Hinzufügen der " & _
          "Zeichenfolge zur Media-Sammlung '~1'; durch das Hinzufügen dieser Zeichenfolge " & _
          "würde die Speicherkapazität dieser Media-Sammlung überschritten " & _
          "werden.§07914§"), New String() {mstrIndexPathFile}), MsgBoxStyle.OkOnly)

      ' Indicate non-success

      rintBegin = -1

      blnResult = False

    Else

      ' Use binary layer to copy

      SetFileStreamPosition(mfstDataWrite, rintBegin)
      ' Chars go through the UTF-16 writer, two bytes each, matching GetByteCount below and the \
      ' 2 used when reading.
      mbwrDataWrite.Write(vstrString.ToCharArray)
      mbwrDataWrite.Flush()

      ' Example: "abc" is stored as 6 bytes, and GetMed reads 6 \ 2 = 3 chars back.
      rintLength = mencDATA_ENCODING.GetByteCount(vstrString)

      ' Indicate success
      blnResult = True

    End If

    ' Force closing of stream, unless use of stream is demanded
    If Not vblnKeepStreamOpen Then CloseDataWriteStream()

    Return blnResult

  End Function
#End Region

#Region "Delete / Compact"

  ' Rewrites the collection to remove deleted refs and media

  Friend Sub CompactData()
    ' blnDeleted(i) is set True for every med ref that a not deleted key ref points to; all others
    ' are then marked deleted. Nothing is rewritten unless at least one med ref is deleted.
    Dim blnDeleted() As Boolean = Nothing

    ' Flag which media are referred to by keys

    If Not mblnIndexLoaded Then LoadIndex()
    ReDim blnDeleted(mintNMedRef)
    Dim intIMedRef As Integer, intIKeyRef As Integer

    For intIMedRef = 1 To mintNMedRef
      blnDeleted(intIMedRef) = False
    Next

    ' Parse whole collection and mark all media that are in use

    Dim rKeyRef As clsMediaCollKeyRef
    For intIKeyRef = 1 To mintNKeyRef
      rKeyRef = mKeyRef(intIKeyRef)
      If Not rKeyRef.Deleted Then
        intIMedRef = rKeyRef.mintMedID
        If intIMedRef >= 1 And intIMedRef <= mintNMedRef Then
          blnDeleted(intIMedRef) = True
        End If
      End If
    Next

    ' Mark all media as deleted that are not in use

    For intIMedRef = 1 To mintNMedRef
      If Not blnDeleted(intIMedRef) Then mMedRef(intIMedRef).Deleted = True
    Next

    ' Ensure that there is something to compact

    Dim blnCompactNeeded As Boolean
    blnCompactNeeded = False
    For intIMedRef = 1 To mintNMedRef
      If mMedRef(intIMedRef).Deleted Then
        blnCompactNeeded = True
        Exit For
      End If
    Next

    If Not blnCompactNeeded Then Exit Sub

    ' Ensure that the index is loaded into memory

    If Not mblnIndexLoaded Then LoadIndex()

    ' Ensure that the dataread stream is open

    If Not mblnDataReadStreamOpen Then OpenDataReadStream()

    ' Open temp write stream and writer (temp file replaces the data file afterwards)

    Dim strTempFile As String
    Dim fstTemp As FileStream
    Dim wrtTemp As BinaryWriter
    strTempFile = mstrDataPathFile & ".tmp"

    ' Kill any older .tmp files

    If FileExists(strTempFile) Then
      SecureKill(strTempFile)
    End If

    ' CreateNew fails if the file exists, hence the removal of an older file of this name above.
    fstTemp = New FileStream(strTempFile, _
    FileMode.CreateNew, FileAccess.Write, FileShare.None)
    wrtTemp = New BinaryWriter(fstTemp)

    ' collect insertion positions for write

    Dim lngInsert() As Long
    ReDim lngInsert(mintNMedRef)

    ' Rewrite all media records that are not deleted

    Dim intInsert() As Integer
    Dim rMedRef As clsMediaCollMedRef

    ReDim intInsert(mintNMedRef)
    For intIMedRef = 1 To mintNMedRef

      rMedRef = mMedRef(intIMedRef)
      If Not rMedRef.Deleted Then

        ' Copy data to temp stream

        lngInsert(intIMedRef) = fstTemp.Position
        ' Reads from the old begin; the new begin recorded in lngInsert is applied only after the
        ' move, because the old positions are needed until all media are copied.
        SetFileStreamPosition(mfstDataRead, rMedRef.mlngBegin)
        wrtTemp.Write(mbrdDataRead.ReadBytes(rMedRef.mintLength))
        wrtTemp.Flush()

      End If

    Next intIMedRef

    ' Close temp file channel and move to target file

    SecureClose(wrtTemp, fstTemp)
    ' The read stream must be closed before the old data file can be deleted and replaced.
    CloseDataReadStream()
    ' From here on, the data file holds only live media, and the begins in memory no longer match
    ' it until the loop below and Save at the end.
    SecureKill(mstrDataPathFile)
    SecureMoveFile(strTempFile, mstrDataPathFile, False)

    ' Parse through all media records and assign new insert positions

    Dim intLIMedRef As Integer, intLIMedRefC As Integer

    ' intInsert maps an old med ref ID to its new ID, or to -1 for a dropped one, while live med
    ' refs slide down to close the gaps. Example: med refs 1 live, 2 deleted, 3 live give
    ' intInsert 1, -1, 2, and med ref 3 moves to slot 2. intLIMedRef keeps the old count for the
    ' bounds check on key refs below.
    intLIMedRef = mintNMedRef
    intLIMedRefC = 0
    For intIMedRef = 1 To mintNMedRef
      rMedRef = mMedRef(intIMedRef)
      If Not rMedRef.Deleted Then
        rMedRef.mlngBegin = lngInsert(intIMedRef)
        intLIMedRefC = intLIMedRefC + 1
        If intIMedRef > intLIMedRefC Then
          mMedRef(intLIMedRefC) = rMedRef
          mMedRef(intIMedRef) = Nothing
        End If
        intInsert(intIMedRef) = intLIMedRefC
      Else
        intInsert(intIMedRef) = -1
      End If
    Next
    ' assign new number
    mintNMedRef = intLIMedRefC

    ' Parse through all key references and adapt pointer to media references

    Dim intLIKeyRefC As Integer

    intLIKeyRefC = 0
    For intIKeyRef = 1 To mintNKeyRef
      rKeyRef = mKeyRef(intIKeyRef)
      intIMedRef = rKeyRef.mintMedID
      ' Key refs whose media was dropped are removed, and the rest are renumbered and packed; a
      ' key ref marked deleted stays when its media is still in use.
      If intIMedRef >= 1 AndAlso intIMedRef <= intLIMedRef AndAlso intInsert(intIMedRef) > 0 Then
        rKeyRef.mintMedID = intInsert(intIMedRef)
        intLIKeyRefC = intLIKeyRefC + 1
        If intIKeyRef > intLIKeyRefC Then
          mKeyRef(intLIKeyRefC) = mKeyRef(intIKeyRef)
          mKeyRef(intIKeyRef) = Nothing
        End If
      End If
    Next


    ' Set new key ref count

    mintNKeyRef = intLIKeyRefC


    ' Refresh info about which media types are used at all
    RefreshMedTypeUsed()

    ' Raise change flag and save

    mblnChanged = True
    ' Saves the index at once, so the new begins and IDs match the replaced data file.
    Save()

  End Sub

  ' Only marks as deleted

  Friend Sub DelMedsAndKeys(ByVal veintMT As genuMT, ByVal vstrKey As String)

    ' Delete key - mark keyref and media as deleted

    Dim intMedRef As Integer, intIKeyRef As Integer

    ' Ensure that index is loaded

    If Not mblnIndexLoaded Then
      LoadIndex()
    End If

    ' Find media reference

    intMedRef = GetMedRefID(veintMT, vstrKey)

    ' Check if matching media exists

    If intMedRef < 0 Then Exit Sub

    ' Mark Medref and all keyrefs that point to this medref as deleted

    mMedRef(intMedRef).Deleted = True
    ' Marks the media of the first not deleted key ref with this key, and every key ref pointing
    ' to that media, whatever its key. Key refs of the same key with other media stay.
    For intIKeyRef = 1 To mintNKeyRef
      If mKeyRef(intIKeyRef).mintMedID = intMedRef Then
        mKeyRef(intIKeyRef).Deleted = True
      End If
    Next

    ' Refresh info about which media types are used at all
    RefreshMedTypeUsed()

    ' Flag change

    mblnChanged = True

  End Sub

  ' Marks all key references with this key as deleted

  Friend Sub DelKeys(ByVal veintMT As genuMT, ByVal vstrKey As String)

    Dim rKeyRef As clsMediaCollKeyRef

    ' Ensure that index is loaded

    If Not mblnIndexLoaded Then
      LoadIndex()
    End If

    ' loop until no more not deleted key reference is found
    Do

      ' Find key reference

      rKeyRef = GetKeyRef(veintMT, vstrKey, False, False)

      ' Delete

      If Not rKeyRef Is Nothing Then
        ' Each pass marks one more key ref deleted, so the next search returns the next one or
        ' Nothing, which ends the loop. The data stays in the file until CompactData.
        rKeyRef.Deleted = True

      End If

    Loop Until rKeyRef Is Nothing

    ' Refresh info about which media types are used at all
    RefreshMedTypeUsed()

    ' Flag change

    mblnChanged = True

  End Sub

  ' Returns a new temp file name using a counter of this class

  Friend Shared Function NewTempPathFile(ByVal vstrPath As String, ByVal vstrSuffix As String) As String
    ' mlngTempFileNum is Shared, so names stay apart across collections in this process; names
    ' already on disk are skipped.
    Dim strTempPathFile As String
    Do
      mlngTempFileNum = mlngTempFileNum + 1
      strTempPathFile = PathAndFile(vstrPath, _
          mstrTEMP_FILE_PREFIX & DataStrDigits(mlngTempFileNum, 12, True) & "." & vstrSuffix)
    Loop While FileExists(strTempPathFile)
    Return strTempPathFile

  End Function

#End Region

#Region "AddVF"

  Friend Sub AddVF(ByVal vVF As clsVF, _
      ByVal vstrMedPathAud As String, ByVal vintILang As Integer, _
      Optional ByVal vblnAddWrd As Boolean = True, _
      Optional ByVal vblnAddPhr As Boolean = True, _
      Optional ByVal vblnAsRef As Boolean = False, _
      Optional ByVal vSelection As clsSelection = Nothing)

    ' Appends media of a vocabulary file to the media collection

    Dim rDataRow As DataRow
    Dim intVocID As Integer
    ' DoEvents runs every 32 entries.
    Dim intLastChecked As Integer = 32
    Dim intIEntry As Integer
    Dim rVEntry As clsVEntry

    If Not vSelection Is Nothing Then

      ' Method 1: Only the entries in the selection

      For intIEntry = 1 To vSelection.Count
        ' Selection items whose voc ID has no row are skipped.
        intVocID = vSelection.mItem(intIEntry).mintVocID
        rDataRow = vVF.mdtabVoc.Rows.Find(intVocID)
        If Not rDataRow Is Nothing Then
          rVEntry = New clsVEntry(vintILang, _
              vVF.VEntry(vintILang, rDataRow), False, _
              False, False, False, _
              Nothing, -1, _
              False, "")
          AddVEntry(rVEntry, vVF, vstrMedPathAud, vintILang, vblnAddWrd, vblnAddPhr, vblnAsRef)
          rVEntry.Dispose()
        End If

        ' Let the UI respond now and then
        If (intIEntry Mod intLastChecked) = 0 Then DoEvents(genuDoEventsReason.LongLoopInCDev)

      Next

    Else

      ' Method 2: All records

      intIEntry = 0
      For Each rDataRow In vVF.mdtabVoc.Rows

        rVEntry = New clsVEntry(vintILang, _
            vVF.VEntry(vintILang, rDataRow), False, _
            False, False, False, _
            Nothing, -1, _
            False, "")
        AddVEntry(rVEntry, vVF, vstrMedPathAud, vintILang, vblnAddWrd, vblnAddPhr, vblnAsRef)
        rVEntry.Dispose()
        intIEntry = intIEntry + 1
        If ((intIEntry) Mod intLastChecked) = 0 Then DoEvents(genuDoEventsReason.LongLoopInCDev)

      Next


    End If

  End Sub

  Private Sub AddVEntry(ByVal vVEntry As clsVEntry, _
          ByVal vVF As clsVF, _
          ByVal vstrMedPathAud As String, _
          ByVal vintILang As Integer, _
          Optional ByVal vblnAddWrd As Boolean = True, _
          Optional ByVal vblnAddPhr As Boolean = True, _
          Optional ByVal vblnAsRef As Boolean = False)

    Dim intILin As Integer

    For intILin = 0 To vVEntry.mintNVLin - 1
      If (vblnAddWrd And vVEntry.LinIsWrd(intILin)) _
          Or (vblnAddPhr And vVEntry.LinIsPhr(intILin)) Then
        AddVLin(vVEntry.mVLin(intILin), vVF, vstrMedPathAud, vintILang, vblnAsRef)
      End If
    Next intILin

  End Sub

  ''' <summary>
  ''' Uses only the first element of media type slot 0 and the first generated key; nothing is added
  ''' if the audio file is missing under vstrMedPathAud or no key is generated.
  ''' </summary>
  Private Sub AddVLin(ByVal vVLin As clsVLin, _
      ByVal vVF As clsVF, _
      ByVal vstrMedPathAud As String, _
      ByVal vintILang As Integer, _
      Optional ByVal vblnAsRef As Boolean = False)

    ' Adds the audio file of the given line to the media collection
    ' under the first audio key generated from the line's text

    Dim rMedElem As clsVMedElem
    Dim rVMedType As clsVMedType, strNativeAudioFile As String
    Dim strMedRefFile As String
    Dim strKey As String
    Dim astrNativeAudKey() As String

    ' Check if there is a media type Audio
    rVMedType = vVLin.mVMeds.mType(0)
    If Not rVMedType.HasElem Then Exit Sub

    ' Get the file name of the audio medium
    rMedElem = rVMedType.mElem(0)
    strNativeAudioFile = rMedElem.mstrText

    ' Check if the med exists at the native path
    strMedRefFile = PathAndFile(vstrMedPathAud, strNativeAudioFile)
    If Not FileExists(strMedRefFile) Then Exit Sub

    ' Get AutoMedKeys according to the AutoText generation rules

    astrNativeAudKey = vVF.mAutoTexts(vintILang).AutoText( _
          vVLin.IsPhr, clsAutoText.menuAutoType.Aud).Result(vVLin.mstrText, vVF.Stys)
    If Not astrNativeAudKey Is Nothing Then
      If astrNativeAudKey.Length <= 0 Then Exit Sub
      strKey = astrNativeAudKey(0)
      ' Twin check on, so importing the same file under the same key again adds nothing.
      AddMed(strMedRefFile, genuMT.Aud, strKey, True, vblnAsRef, False)
    End If

  End Sub

  ' Returns the path and file relative to the index path, if it lies below it

  Friend Function RelativePathFile(ByVal vstrPathFile As String) As String
    ' Take out actual index path from whole absolute path
    Dim strIndexPath As String
    ' Prefix test is case-insensitive by upper-casing both; paths outside the index folder are
    ' returned unchanged, and the remainder keeps its original case.
    strIndexPath = PathOf(mstrIndexPathFile).ToUpper
    AddDirSep(strIndexPath)
    If StrBeginsWith(vstrPathFile.ToUpper, strIndexPath, True) Then
      ' Mid is 1-based, so the result starts right after the prefix.
      vstrPathFile = Mid(vstrPathFile, strIndexPath.Length + 1)
    End If
    Return vstrPathFile
  End Function

#End Region

#Region "FillLst"

  ''' <summary>
  ''' With vblnOnlyTwins, only entries whose key equals a neighbour's are listed, ignoring the media
  ''' type; this finds equal keys only where they are adjacent, as they are within one media type.
  ''' </summary>
  Friend Sub FillLst(ByVal lst As ListBox, _
      Optional ByVal vblnOnlyTwins As Boolean = False)
    ' Fill list with key references

    ' Ensure that index is loaded

    If Not mblnIndexLoaded Then
      LoadIndex()
    End If

    ' Use Keyrefs as list base

    lst.Items.Clear()
    Dim blnTwin As Boolean
    Dim intIKeyRef As Integer

    For intIKeyRef = 1 To mintNKeyRef
      If vblnOnlyTwins Then
        blnTwin = False
        If intIKeyRef < mintNKeyRef Then
          If mKeyRef(intIKeyRef).mstrKey = mKeyRef(intIKeyRef + 1).mstrKey Then _
              blnTwin = True
        End If
        If intIKeyRef > 1 Then
          If mKeyRef(intIKeyRef).mstrKey = mKeyRef(intIKeyRef - 1).mstrKey Then _
              blnTwin = True
        End If
        If blnTwin Then
          lst.Items.Add(mKeyRef(intIKeyRef))
        End If
      Else
        lst.Items.Add(mKeyRef(intIKeyRef))
      End If
    Next
  End Sub

#End Region

#Region "Read-only public function of data"
  ' Quasi read-only data interface provided through properties

  Friend ReadOnly Property AuthorType() As clsVF.menuAuthorType
    Get
      Return meintAuthorType
    End Get
  End Property

  Friend ReadOnly Property KeyRefCount() As Integer
    Get
      Return mintNKeyRef
    End Get
  End Property

  Private mintKeyRefLoop As Integer
  ''' <summary>
  ''' KeyRefFirst and KeyRefNext share one cursor per instance, so two iterations cannot run
  ''' interleaved.
  ''' </summary>
  Friend Function KeyRefFirst() As clsMediaCollKeyRef
    mintKeyRefLoop = 1
    If mintKeyRefLoop <= mintNKeyRef Then
      Return GetKeyRef(mintKeyRefLoop)
    Else
      Return Nothing
    End If
  End Function

  Friend Function KeyRefNext() As clsMediaCollKeyRef
    If mintKeyRefLoop < mintNKeyRef Then
      mintKeyRefLoop = mintKeyRefLoop + 1
      Return GetKeyRef(mintKeyRefLoop)
    Else
      Return Nothing
    End If
  End Function


  Friend ReadOnly Property MedRefCount() As Integer
    Get
      Return mintNMedRef
    End Get
  End Property
  Friend Function KeyRef(ByVal veintMT As genuMT, ByVal vstrKey As String) As clsMediaCollKeyRef
    Return GetKeyRef(veintMT, vstrKey, False, False)
  End Function

  Friend Function KeyRef(ByVal vintKeyRefID As Integer) As clsMediaCollKeyRef
    If vintKeyRefID > 0 And vintKeyRefID <= mintNKeyRef Then
      Return GetKeyRef(vintKeyRefID)
    Else
      Return Nothing
    End If
  End Function

  Friend Function MedRef(ByVal vintMedRefID As Integer) As clsMediaCollMedRef
    If vintMedRefID > 0 And vintMedRefID <= mintNMedRef Then
      Return mMedRef(vintMedRefID)
    Else
      Return Nothing
    End If
  End Function

  Private mintMedRefLoop As Integer
  Friend Function MedRefFirst() As clsMediaCollMedRef
    mintMedRefLoop = 1
    If mintMedRefLoop <= mintNMedRef Then
      Return mMedRef(mintMedRefLoop)
    Else
      Return Nothing
    End If
  End Function

  Friend Function MedRefNext() As clsMediaCollMedRef
    If mintMedRefLoop < mintNMedRef Then
      mintMedRefLoop = mintMedRefLoop + 1
      Return mMedRef(mintMedRefLoop)
    Else
      Return Nothing
    End If
  End Function

  ''' <summary>
  ''' Matches by object identity against mMedRef and returns the key of the first key ref with that
  ''' media, or "".
  ''' </summary>
  Friend Function KeyOfMedRef(ByVal vMedRef As clsMediaCollMedRef) As String
    Dim intIKeyRef As Integer, rKeyRef As clsMediaCollKeyRef
    KeyOfMedRef = ""
    For intIKeyRef = 1 To mintNKeyRef
      rKeyRef = GetKeyRef(intIKeyRef)
      If mMedRef(rKeyRef.mintMedID) Is vMedRef Then
        If Not mblnIndexLoaded And rKeyRef.mstrKey = "" Then
          If Not mblnIndexReadStreamOpen Then OpenIndexReadStream()
          rKeyRef.LoadKey(mbrdIndexRead, mintKeyOffset)
        End If
        KeyOfMedRef = rKeyRef.mstrKey
        Exit For
      End If
    Next
  End Function

  ''' <summary>
  ''' IDs 1 and 2 get localized names, other IDs the upper-cased suffix, and invalid IDs "".
  ''' </summary>
  Friend Function Format(ByVal vshoFormatID As Short) As String

    If vshoFormatID < 1 Or vshoFormatID > mintNFormat Then
      Format = ""
    ElseIf vshoFormatID = mintFORMAT_ID_STRING Then
      Format = Ty("Zeichenfolge§07915§")
    ElseIf vshoFormatID = mintFORMAT_ID_FILENAME Then
      Format = Ty("Dateiverweis§07916§")
    Else
      Format = UCase(mstrFormat(vshoFormatID))
    End If

  End Function

#End Region

#Region "Additional methods / properties (less clean)"


  Friend Sub KillFiles()
    ' Delete the index and data file pair

    If FileExists(mstrIndexPathFile) Then
      SecureKill(mstrIndexPathFile)
    End If

    If FileExists(mstrDataPathFile) Then
      SecureKill(mstrDataPathFile)
    End If

  End Sub

  Friend Sub SetKeyAndMedDate(ByVal veintMT As genuMT, _
      ByVal vstrKey As String, _
      ByVal vlngKeyChangedDate As Long, _
      ByVal vlngMedFileChangedDate As Long)

    ' Sets the date of the key reference and of the media reference it refers to

    Dim rKeyRef As clsMediaCollKeyRef
    If Not mblnIndexLoaded Then LoadIndex()
    rKeyRef = GetKeyRef(veintMT, vstrKey, False, False)
    If Not rKeyRef Is Nothing Then
      rKeyRef.mlngKeyChangedDate = vlngKeyChangedDate
      mMedRef(rKeyRef.mintMedID).mlngMedFileChangedDate = vlngMedFileChangedDate
      mblnChanged = True
    End If

  End Sub

  Friend ReadOnly Property DataPathFile() As String
    Get
      Return mstrDataPathFile
    End Get
  End Property

  Friend ReadOnly Property IndexPathFile() As String
    Get
      Return mstrIndexPathFile
    End Get
  End Property

  Friend ReadOnly Property IndexLoaded() As Boolean
    Get
      Return mblnIndexLoaded
    End Get
  End Property

  ' Makes this coll a new unicode coll

  Friend Sub ConvertToUnicode(ByVal vISOLangOld As clsISOLang)
    ' Converts every key; for a language that is neither old Hebrew nor old Greek, an unexpected
    ' case is reported and keys stay unchanged.
    Dim intIKeyRef As Integer
    For intIKeyRef = 1 To mintNKeyRef
      With mKeyRef(intIKeyRef)
        Dim strKey As String
        strKey = .mstrKey
        If (vISOLangOld.IsOldHebrew_BWHEB_OLD) Then
          strKey = SReplace(strKey, "[H61]", "[", False)
          strKey = SReplace(strKey, "[H63]", "]", False)
          strKey = CorrectOldHebrewBWHEB(strKey)
          strKey = clsTheoFonts.UnicodeOfBwHeb(strKey, False)
        ElseIf (vISOLangOld.IsOldGreek_BWGRK_OLD) Then
          strKey = SReplace(strKey, "[H61]", "[", False)
          strKey = SReplace(strKey, "[H63]", "]", False)
          strKey = clsTheoFonts.UnicodeOfBwGrk(strKey, False)
        Else
          UnexpectedCase("")
        End If
        .mstrKey = strKey
      End With
    Next intIKeyRef
  End Sub

  ''' <summary>
  ''' Maps a fixed set of stored keys to other keys; any other key is returned unchanged.
  ''' </summary>
  Friend Shared Function CorrectOldHebrewBWHEB(ByVal vstrKey As String) As String
    Select Case vstrKey


      Case "(bint>) iBiTy" : vstrKey = "iBiTy"
      Case "(mit oder .B) bxr" : vstrKey = "bxr .B"
      Case "(selten /alA;H)" : vstrKey = "/alA;H"
      Case ",B! (iB!)" : vstrKey = ",B!"
      Case "erstarrterqra 2  = qrh treffen, widerfahren, begegnen" : vstrKey = "qra"
      Case " iayv +A! -: Männchen" : vstrKey = "iayv-A!"

      Case "zu ;B;[d" : vstrKey = ";B;[d"
      Case "zu pla" : vstrKey = "pla"
      Case "zu r[h" : vstrKey = "r[h"
      Case "zu rw~ hoch sein, erhaben sein" : vstrKey = "rw~"
      Case "zu yra" : vstrKey = "yra"


    End Select
    Return vstrKey
  End Function

  Friend ReadOnly Property LoadedFileVersion() As Integer
    Get
      Return mintLoadedFileVersion
    End Get
  End Property

#End Region
End Class
