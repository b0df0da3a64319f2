''' <summary>
''' Three classes work with wiki data here. clsWikiTitle splits a heading line into its level and
''' trimmed text. clsWikiPageNames turns a target group code, a folder and a file base into the page
''' names and captions of three index levels and a VF page, plus breadcrumb link lines between them.
''' clsWikiRef holds the settings of one wiki: it is built empty as an add-new placeholder, from a
''' URL, from a form, or by Load from a path or a stream, and Save and Load(stream) write and read
''' the same fields, one per line, in one fixed order. When an entry has a parent list, its general
''' settings are copied from the parent's user ref, both in the URL constructor and after loading
''' from a path. CreateApi and CreateIndex1 attach runtime objects that DisposeIndex1 releases
''' together.
''' </summary>
Friend Class clsWikiTitle
  ''' <summary>
  ''' The heading level is how many of these characters match in pairs at both ends, not how many
  ''' appear on one side.
  ''' </summary>
  Friend Const mstrTITLE_CHAR As String = "="
  Friend mstrText As String
  ''' <summary>
  ''' After the constructor the level is 0 when the text does not start and end with the title
  ''' character. For "Foo" the first check fails, and the level drops from 1 to 0, so Mid(…, 1, 3)
  ''' keeps the whole text.
  ''' </summary>
  Friend mintLevel As Integer
  '
  Friend Sub New(
              ByVal vstrText As String)
    '
    mintLevel = 1
    '
    Do While Len(vstrText) >= 2 * mintLevel
      ' Counts matching title characters from both ends at once. For "== Foo ==" (length 9),
      ' levels 1 and 2 match at positions 1/9 and 2/8, level 3 fails at position 3, so the level
      ' ends as 2 and the text is Mid(…, 3, 5) trimmed to "Foo".
      If Not StrContainsAt(vstrText, mintLevel, mstrTITLE_CHAR, True, 0) Then
        ' A mismatch on the left stops the count, even when the right side would still match.
        Exit Do
      End If
      ' The right-hand position mirrors the left one. Level 1 checks the last character and level
      ' 2 the one before it. The loop condition Len >= 2 * level keeps the two positions from
      ' crossing. For "=X=" the check stops at level 2 because 3 < 4, so the level becomes 1 and
      ' the text is "X". For "==" the level becomes 1 and the text is empty.
      If Not StrContainsAt(vstrText, Len(vstrText) - mintLevel + 1, mstrTITLE_CHAR, True, 0) Then
        Exit Do
      End If
      '
      mintLevel = mintLevel + 1
    Loop
    '
    mintLevel = mintLevel - 1
    '
    mstrText = clsWiki.ReadText(Trim(Mid(vstrText, mintLevel + 1, Len(vstrText) - 2 * mintLevel)), False, False)
    '
  End Sub
  ''' <summary>
  ''' Only the text is cleared. mintLevel keeps its value.
  ''' </summary>
  Friend Sub Dispose()
    mstrText = Nothing
  End Sub
End Class
'
Friend Class clsWikiPageNames
  '
  Private Const mstrPAGE_NAME_SEP As String = ":"
  '
  Private Const mstrPAGE_NAME_BIT_INDEX1 As String = "Index"
  Private Const mstrPAGE_NAME_BIT_INDEX2 As String = "Index"
  Private Const mstrPAGE_NAME_BIT_INDEX3 As String = "Index"
  '
  Friend mstrPageNameVF As String
  ''' <summary>
  ''' Caption of the VF page's own link. Initialize sets it to the file base.
  ''' </summary>
  Friend mstrRefCaptionVF As String
  '
  Friend mstrPageNameIndex(3) As String

  ''' <summary>
  ''' Both arrays are used from index 1 to 3, one slot per index level. Initialize never fills slot
  ''' 0, so it stays Nothing.
  ''' </summary>
  Friend mstrRefCaptionIndex(3) As String

  ''' <summary>
  ''' Folder and file base are kept unchanged, not upper-cased. VFFileBaseWithWikiRef reads the file
  ''' base.
  ''' </summary>
  Friend mstrVFFolder As String
  Friend mstrVFFileBase As String
  '
  Private mblnValid As Boolean
  '
  Friend Sub New(
              ByVal vISOLangTargetGroup As clsISOLang,
              ByVal vstrFolder As String,
              ByVal vstrFileBase As String)
    '
    Initialize(vISOLangTargetGroup(False), vstrFolder, vstrFileBase)
  End Sub
  '
  Friend Sub New(
              ByVal vstrTargetGroupCode As String,
              ByVal vstrFolder As String,
              ByVal vstrFileBase As String)
    '
    Initialize(vstrTargetGroupCode, vstrFolder, vstrFileBase)
  End Sub
  '
  Friend Sub New(
              ByVal vstrVFWikiPageName As String)
    Dim strBit() As String
    '
    strBit = Split(vstrVFWikiPageName, mstrPAGE_NAME_SEP)
    ' At least three colon-separated parts are needed (target group, folder, file base). Parts
    ' beyond the third are ignored. On failure Initialize is not called, the name fields stay
    ' Nothing, and callers must check IsValid.
    If UBound(strBit) < 2 Then
      Call UnexpectedCase("")
      mblnValid = False
    Else
      ' For "en:Verbs:Irregular" this passes "en", "Verbs" and "Irregular", and the page name
      ' becomes "EN:Verbs:Irregular".
      Call Initialize(strBit(0), strBit(1), strBit(2))
    End If
  End Sub
  '
  Private Sub Initialize(
              ByVal vstrTargetGroupCode As String,
              ByVal vstrFolder As String,
              ByVal vstrFileBase As String)
    '
    mstrVFFolder = vstrFolder
    mstrVFFileBase = vstrFileBase
    '
    mstrPageNameVF = UCase(vstrTargetGroupCode) & mstrPAGE_NAME_SEP & vstrFolder & mstrPAGE_NAME_SEP & vstrFileBase
    '
    mstrPageNameIndex(1) = "Index"
    ' Only the target group code is upper-cased. For group "en" and folder "Verbs", level 2 is
    ' "EN:Index" and level 3 is "EN:Verbs:Index".
    mstrPageNameIndex(2) = UCase(vstrTargetGroupCode) & mstrPAGE_NAME_SEP & "Index"
    mstrPageNameIndex(3) = UCase(vstrTargetGroupCode) & mstrPAGE_NAME_SEP & vstrFolder & mstrPAGE_NAME_SEP & "Index"
    '
    mstrRefCaptionVF = vstrFileBase
    '
    mstrRefCaptionIndex(1) = "Index"
    ' The captions name the level itself: the upper-cased group code for level 2 and the folder
    ' for level 3.
    mstrRefCaptionIndex(2) = UCase(vstrTargetGroupCode)
    mstrRefCaptionIndex(3) = vstrFolder
    '
    mblnValid = True
  End Sub
  '
  Friend ReadOnly Property RefLineForIndex1() As String
    Get
      ' The top index has no level above it, so its breadcrumb is empty.
      RefLineForIndex1 = ""
    End Get
  End Property
  '
  Friend ReadOnly Property RefLineForIndex2() As String
    Get
      ' Builds a wiki link breadcrumb from the index page down to the current level. For group
      ' "en" this is the Index link followed by ":EN".
      RefLineForIndex2 = Tx("[[~1|~2]]:~3", mstrPageNameIndex(1), mstrRefCaptionIndex(1), mstrRefCaptionIndex(2)) & vbNewLine
    End Get
  End Property
  '
  Friend ReadOnly Property RefLineForIndex3() As String
    Get
      ' Links the level 1 and level 2 index pages by page name and caption, then ends with the
      ' folder caption as plain text, without a link.
      RefLineForIndex3 = Tx("[[~1|~2]]:[[~3|~4]]:~5", mstrPageNameIndex(1), mstrRefCaptionIndex(1), mstrPageNameIndex(2), mstrRefCaptionIndex(2), mstrRefCaptionIndex(3)) & vbNewLine
    End Get
  End Property
  '
  Friend ReadOnly Property RefLineVF() As String
    Get
      ' The VF line links all three index levels and ends with the file base caption. Each line
      ' ends with vbNewLine so the lines can be joined directly.
      RefLineVF = Tx("[[~1|~2]]:[[~3|~4]]:[[~5|~6]]:~7", mstrPageNameIndex(1), mstrRefCaptionIndex(1), mstrPageNameIndex(2), mstrRefCaptionIndex(2), mstrPageNameIndex(3), mstrRefCaptionIndex(3), mstrRefCaptionVF) & vbNewLine
    End Get
  End Property
  '
  Friend ReadOnly Property IsValid() As Boolean
    Get
      ' False only when the single-string constructor received fewer than three parts.
      IsValid = mblnValid
    End Get
  End Property
  '
  Friend Shared Function TargetGroup(
              ByVal vIndex1Item As clsWikiIndex1Item) As clsLanguage
    '
    Dim strBit() As String

    ' The first colon-separated part of the index link is taken as the target group code.
    strBit = Split(vIndex1Item.mstrIndex2Link, mstrPAGE_NAME_SEP)
    ' A link with no colon gives the whole link as the code, because Split then returns it as the
    ' only part.
    Return New clsLanguage(vIndex1Item.mstrNativeCaption, strBit(0))
  End Function
  '
  Friend Shared Function TargetGroup(
              ByVal vIndex2Item As clsWikiIndex2Item) As clsLanguage
    '
    Dim strBit() As String

    ' Same rule as the index 1 overload, but the code is taken from the index 3 link of an index 2
    ' item.
    strBit = Split(vIndex2Item.mstrIndex3Link, mstrPAGE_NAME_SEP)
    Return New clsLanguage(vIndex2Item.mstrNativeCaption, strBit(0))
  End Function
  '
  Friend Shared Function PageNameIndex1() As String
    ' The constant holds the same "Index" text that Initialize writes into mstrPageNameIndex(1).
    PageNameIndex1 = mstrPAGE_NAME_BIT_INDEX1
  End Function
  '
  Friend Function VFFileBaseWithWikiRef(
              ByVal vWikiRef As clsWikiRef) As String
    '
    VFFileBaseWithWikiRef = clsWiki.VFFileBaseWithWikiRef(mstrVFFileBase, vWikiRef)
  End Function
End Class
'
Friend Class clsWikiRef
  '
  Private mParentWikiRefs As clsWikiRefs
  '
  Friend Enum menuType
    ''' <summary>
    ''' The stored values are written to file as numbers by Save, so reordering the members changes
    ''' the meaning of saved files.
    ''' </summary>
    Official
    UserGeneratedTemplate
    UserGenerated
    ''' <summary>
    ''' CreateNew marks the placeholder entry. Only the one-argument constructor sets it, and
    ''' ToString shows a fixed text for it.
    ''' </summary>
    CreateNew
    '
    Temporary
  End Enum
  ''' <summary>
  ''' Save writes this as a number and Load(stream) reads it back.
  ''' </summary>
  Friend meintType As menuType

  ''' <summary>
  ''' Used for the caption prefix in ToString and, in the form constructor, to pick the folder for
  ''' mstrPF.
  ''' </summary>
  Friend meintLocation As clsFile.menuLocation
  ''' <summary>
  ''' Save without an argument writes to this path. It is empty for entries built from a URL or from
  ''' a stream.
  ''' </summary>
  Friend mstrPF As String
  '
  Friend mstrBaseURL As String
  ''' <summary>
  ''' Earlier base URLs that still count as this wiki in HasBaseURL and BaseURLMatches. It is
  ''' Nothing when there are none.
  ''' </summary>
  Friend mstrOldBaseURL() As String
  Friend mstrCaption As String
  Friend mstrFileSuffix As String
  Friend mstrDescription As String
  Friend mstrCopyrightText As String
  Friend mstrCopyrightLink As String
  Friend mstrLicenceText As String
  Friend mstrInfoText As String
  Friend mintReqVersionDownload As Integer
  Friend mintReqVersionUpload As Integer
  Friend mstrWTPrologueIndex1 As String
  Friend mstrWTPrologueIndex2 As String
  Friend mstrWTPrologueIndex3 As String
  Friend mstrWTPrologueVF As String
  Friend mblnLoginRequiredForRead As Boolean
  Friend mblnLoginRequiredForWrite As Boolean
  Friend mblnAllowLocalSaveContent As Boolean
  Friend msngVFExpiry_d As Single
  Friend mblnIsDown As Boolean
  Friend mstrIsDownMessage As String
  Friend mblnAllowExternalLink As Boolean
  Friend mintStatMinDays As Integer
  '
  Friend mblnEncryptIndices As Boolean
  Friend mblnEncryptVFInfo As Boolean
  Friend mblnEncryptVFContent As Boolean
  '
  Private mblnIsValid As Boolean
  '
  Friend mblnAddedToDownloadManager As Boolean
  Friend mApi As clsWikiApi
  Friend mIndex1 As clsWikiIndex1
  '
  Friend Sub New(
              ByVal vParentWikiRefs As clsWikiRefs)
    '
    meintType = menuType.CreateNew
  End Sub
  '
  Friend Sub New(
              ByVal vParentWikiRefs As clsWikiRefs,
              ByVal vstrBaseURL As String,
              ByVal vstrCaption As String)
    '
    mParentWikiRefs = vParentWikiRefs

    ' The URL-only entry copies its general settings from the parent's user ref. vParentWikiRefs
    ' must not be Nothing here.
    meintType = menuType.Temporary
    ' A URL-only entry has no file of its own, so its location is NotFound and its path is empty.
    meintLocation = clsFile.menuLocation.NotFound
    mstrPF = ""

    mstrBaseURL = vstrBaseURL
    mstrOldBaseURL = Nothing
    mstrCaption = vstrCaption
    ' The file suffix is derived from the caption, so it changes only when the caption is set
    ' again through one of these constructors.
    mstrFileSuffix = FileNameOfStr(vstrCaption, False, -1, True)
    mstrDescription = ""

    Call TransferGeneralUserRefSettings(vParentWikiRefs.mUserRef)
    '
    mblnIsValid = True
  End Sub
  '
  Friend Sub New(
              ByVal vParentWikiRefs As clsWikiRefs,
              ByVal veintType As menuType,
              ByVal vstrPathFile As String,
              ByVal veintLocation As clsFile.menuLocation)
    '
    mParentWikiRefs = vParentWikiRefs
    meintType = veintType
    meintLocation = veintLocation
    mstrPF = vstrPathFile
    ' mParentWikiRefs is assigned before Load because Load(path) uses it to copy the parent's user
    ' ref settings over the general ones read from the file.
    Call Load(vstrPathFile)
  End Sub
  '
  Friend Sub New(
              ByVal vParentWikiRefs As clsWikiRefs,
              ByVal veintType As menuType,
              ByVal vsrdNN As System.IO.StreamReader)
    '
    mParentWikiRefs = vParentWikiRefs
    meintType = veintType
    ' Stream-loaded entries count as installed. Load(stream) never copies parent settings, so the
    ' values read from the stream stay.
    meintLocation = clsFile.menuLocation.Installed
    mstrPF = ""
    '
    Call Load(vsrdNN)
  End Sub
  '
  Friend Sub New(
              ByVal frm As frmWikiRef,
              ByVal vUser As clsUser,
              ByVal vModel As clsWikiRef)
    '
    If Not vModel Is Nothing Then
      ' The model's general settings are copied first. Every field set below is an identity field
      ' that TransferGeneralUserRefSettings does not touch.
      Call TransferGeneralUserRefSettings(vModel)
    End If
    ' With no parent, Load never re-copies settings from a user ref, so the copied model values
    ' stay.
    mParentWikiRefs = Nothing

    meintType = menuType.UserGenerated
    meintLocation = frm.CurLocation
    mstrBaseURL = frm.CurBaseURL
    mstrOldBaseURL = Nothing
    mstrCaption = frm.CurCaption
    ' As in the URL constructor, the suffix follows the caption just taken from the form.
    mstrFileSuffix = FileNameOfStr(mstrCaption, False, -1, True)
    mstrDescription = frm.txtDescription.Text

    Dim strFileName As String

    ' mstrPF is built from the base URL and location that were just set, so those assignments must
    ' come first.
    strFileName = clsFile.FileName(genuVersion.V5, clsFile.menuType.Wiki_) & FileNameBit & clsFile.Suffix(genuVersion.V5, clsFile.menuType.Wiki_)
    ' The folder depends on the form's location and on vUser, so the same URL can give different
    ' paths for different users or locations.
    mstrPF = PathAndFile(gInstallInfo.Path(meintLocation, clsFile.Folder(genuVersion.V5, clsFile.menuType.Wiki_), vUser), strFileName)
  End Sub
  '
  Friend ReadOnly Property FileNameBit() As String
    Get
      ' The file name comes from the hash of the upper-cased base URL. Two URLs that differ only
      ' in case share one file. Changing mstrBaseURL later does not move mstrPF.
      Return DataStr(UCase(mstrBaseURL).GetHashCode)
    End Get
  End Property
  '
  Friend Function HasBaseURL(
              ByVal vstrBaseURL As String,
              Optional ByVal vblnIncludeOldBaseURLs As Boolean = True) As Boolean
    ' The comparison ignores case. An empty or Nothing argument never matches. mstrBaseURL must be
    ' set, because ToUpper is called on it.
    Dim lngI As Integer
    '
    If String.IsNullOrEmpty(vstrBaseURL) Then
      ' An empty query is rejected before any stored URL is compared, so an empty argument never
      ' matches an empty mstrBaseURL here.
      Return False
    End If
    '
    If vblnIncludeOldBaseURLs AndAlso Not mstrOldBaseURL Is Nothing AndAlso mstrOldBaseURL.Length > 0 Then
      For lngI = 0 To mstrOldBaseURL.Length - 1
        If mstrOldBaseURL(lngI).ToUpper = vstrBaseURL.ToUpper Then
          Return True
        End If
      Next lngI
    End If
    '
    Return (mstrBaseURL.ToUpper = vstrBaseURL.ToUpper)
  End Function
  '
  Friend Overloads Function Save(
              Optional ByVal vstrSaveToDifferentPF As String = "") As Integer
    Dim fs As System.IO.FileStream = Nothing
    Dim swr As System.IO.StreamWriter = Nothing
    Dim lngError As Integer
    Dim secs As clsSecureSave
    Dim strPF As String

    ' Returns -1 on any failure and 0 on success.
    lngError = -1
    '
    If String.IsNullOrEmpty(vstrSaveToDifferentPF) Then
      ' An empty argument means the entry's own path. A different path does not change mstrPF.
      strPF = mstrPF
    Else
      strPF = vstrSaveToDifferentPF
    End If
    ' The streams are opened on secs.SavePathFile, not on strPF directly. secs is finished only
    ' after the streams are closed.
    secs = New clsSecureSave(strPF)
    '
    Try
      fs = New System.IO.FileStream(secs.SavePathFile, IO.FileMode.Create, IO.FileAccess.Write, IO.FileShare.None)
      swr = New System.IO.StreamWriter(fs, gencIO)
      '
      swr.WriteLine(DataStr(40021))
      swr.WriteLine(DataStr(40050))
      '
      Call Save(swr)
      '
      lngError = 0
    Catch exc As System.Exception
      ' The exception goes to secs, and lngError stays -1.
      secs.Exception(exc)
    Finally
      Call SecureClose(swr, fs)
    End Try

    ' Runs only after SecureClose has closed the streams, and on both the success and failure
    ' paths.
    secs.FinishAndDispose(False)

    Return lngError
  End Function
  '
  Friend Overloads Sub Save(
              ByVal vswrNN As System.IO.StreamWriter)
    '
    vswrNN.WriteLine(DataStr(meintType))
    ' The field order here must match Load(stream) line for line. A new field has to be written
    ' and read at the same place in both, or every later field is read shifted.
    vswrNN.WriteLine(IOText(mstrBaseURL))
    ' Writes a count of 0 for both Nothing and an empty array. Load turns 0 back into Nothing, so
    ' an empty array comes back as Nothing.
    If mstrOldBaseURL Is Nothing OrElse mstrOldBaseURL.Length = 0 Then
      vswrNN.WriteLine(DataStr(0))
    Else
      ' The count comes first, then one line per URL. For two old URLs the lines are "2" and then
      ' the two URLs.
      vswrNN.WriteLine(DataStr(mstrOldBaseURL.Length))
      '
      For lngI As Integer = 0 To mstrOldBaseURL.Length - 1
        vswrNN.WriteLine(IOText(mstrOldBaseURL(lngI)))
      Next lngI
    End If
    vswrNN.WriteLine(IOText(mstrCaption))
    vswrNN.WriteLine(IOText(mstrFileSuffix))
    vswrNN.WriteLine(IOText(mstrDescription))

    vswrNN.WriteLine(IOText(mstrCopyrightText))
    vswrNN.WriteLine(IOText(mstrCopyrightLink))
    vswrNN.WriteLine(IOText(mstrLicenceText))

    vswrNN.WriteLine(IOText(mstrInfoText))
    vswrNN.WriteLine(DataStr(mintReqVersionDownload))
    vswrNN.WriteLine(DataStr(mintReqVersionUpload))
    vswrNN.WriteLine(IOText(mstrWTPrologueIndex1))
    vswrNN.WriteLine(IOText(mstrWTPrologueIndex2))
    vswrNN.WriteLine(IOText(mstrWTPrologueIndex3))
    vswrNN.WriteLine(IOText(mstrWTPrologueVF))
    '
    vswrNN.WriteLine(DataStr(mblnLoginRequiredForRead))
    vswrNN.WriteLine(DataStr(mblnLoginRequiredForWrite))
    vswrNN.WriteLine(DataStr(mblnAllowLocalSaveContent))
    vswrNN.WriteLine(DataStr(msngVFExpiry_d))
    vswrNN.WriteLine(DataStr(mblnIsDown))
    vswrNN.WriteLine(IOText(mstrIsDownMessage))
    vswrNN.WriteLine(DataStr(mblnAllowExternalLink))
    vswrNN.WriteLine(DataStr(mintStatMinDays))
    '
    vswrNN.WriteLine(DataStr(mblnEncryptIndices))
    vswrNN.WriteLine(DataStr(mblnEncryptVFInfo))
    vswrNN.WriteLine(DataStr(mblnEncryptVFContent))
    '
  End Sub
  '
  Friend Sub Load(
              ByVal vstrPathFile As String)
    Dim fs As System.IO.FileStream = Nothing
    Dim srd As System.IO.StreamReader = Nothing
    Dim lngIOVersion As Integer
    Dim lngIOSubversion As Integer

    ' Reset first, so a missing file or a failed open leaves the entry marked invalid.
    mblnIsValid = False
    '
    If Not FileExists(vstrPathFile) Then Exit Sub
    '
    Try
      fs = New System.IO.FileStream(vstrPathFile, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)
      srd = New System.IO.StreamReader(fs, gencIO)
      '
      lngIOVersion = DataInt(srd.ReadLine, 0)
      lngIOSubversion = DataInt(srd.ReadLine, 0)
      '
      If 40050 < lngIOVersion Then
        ' A file from a newer format is not read at all, so the fields keep their earlier values.
        mblnIsValid = False
        Call VersionError(vstrPathFile, lngIOVersion)
      Else
        ' The two header lines are already consumed, so the reader starts at the type line that
        ' Save(stream) wrote first.
        Call Load(srd)
        '
        ' Temporary code
        '
        If Not mParentWikiRefs Is Nothing Then
          ' The parent's settings replace the general ones just read. Only type, URLs, caption,
          ' suffix and description from the file remain.
          Call TransferGeneralUserRefSettings(mParentWikiRefs.mUserRef)
        End If
      End If

    Catch exc As System.Exception
      ' Load(stream) catches its own errors, so this path mainly covers opening the file and
      ' reading the header.
      mblnIsValid = False
    Finally
      ' Runs on every path, including after a version error.
      Call SecureClose(srd, fs)
    End Try
  End Sub
  '
  Friend Sub Load(
              ByVal vsrdNN As System.IO.StreamReader)
    Dim intNrOldURLs As Integer
    Dim intI As Integer
    Dim lngTypeAsNr As Integer

    ' An exception part way through leaves the fields read so far overwritten and IsValid False.
    ' Callers must check IsValid rather than trust the fields.
    mblnIsValid = False

    Try
      '
      lngTypeAsNr = DataInt(vsrdNN.ReadLine(), 0)
      Try
        ' The inner Try keeps a failed conversion from ending the read. A number that names no
        ' member is still stored as it is.
        meintType = lngTypeAsNr
      Catch exc As Exception
      End Try
      mstrBaseURL = IOTextRestore(vsrdNN.ReadLine)
      intNrOldURLs = DataInt(vsrdNN.ReadLine, 0)
      ' A count of 0, or an unreadable count, which DataInt turns into 0, leaves no old URLs.
      If intNrOldURLs = 0 Then
        mstrOldBaseURL = Nothing
      Else
        ' For a count of 2 the array gets indices 0 and 1, and exactly two lines are read.
        ReDim mstrOldBaseURL(intNrOldURLs - 1)
        For intI = 0 To intNrOldURLs - 1
          mstrOldBaseURL(intI) = IOTextRestore(vsrdNN.ReadLine)
        Next intI
      End If
      mstrCaption = IOTextRestore(vsrdNN.ReadLine)
      mstrFileSuffix = IOTextRestore(vsrdNN.ReadLine)
      mstrDescription = IOTextRestore(vsrdNN.ReadLine)
      '
      mstrCopyrightText = IOTextRestore(vsrdNN.ReadLine)
      mstrCopyrightLink = IOTextRestore(vsrdNN.ReadLine)
      mstrLicenceText = IOTextRestore(vsrdNN.ReadLine)
      '
      mstrInfoText = IOTextRestore(vsrdNN.ReadLine)
      mintReqVersionDownload = DataInt(vsrdNN.ReadLine, 0)
      mintReqVersionUpload = DataInt(vsrdNN.ReadLine, 0)
      mstrWTPrologueIndex1 = IOTextRestore(vsrdNN.ReadLine)
      mstrWTPrologueIndex2 = IOTextRestore(vsrdNN.ReadLine)
      mstrWTPrologueIndex3 = IOTextRestore(vsrdNN.ReadLine)
      mstrWTPrologueVF = IOTextRestore(vsrdNN.ReadLine)
      '
      mblnLoginRequiredForRead = DataBln(vsrdNN.ReadLine)
      mblnLoginRequiredForWrite = DataBln(vsrdNN.ReadLine)
      mblnAllowLocalSaveContent = DataBln(vsrdNN.ReadLine)
      msngVFExpiry_d = DataSng(vsrdNN.ReadLine, 0.0F)
      mblnIsDown = DataBln(vsrdNN.ReadLine)
      mstrIsDownMessage = IOTextRestore(vsrdNN.ReadLine)
      mblnAllowExternalLink = DataBln(vsrdNN.ReadLine)
      mintStatMinDays = DataInt(vsrdNN.ReadLine, 0)
      '
      mblnEncryptIndices = DataBln(vsrdNN.ReadLine)
      mblnEncryptVFInfo = DataBln(vsrdNN.ReadLine)
      mblnEncryptVFContent = DataBln(vsrdNN.ReadLine)

      ' Reached only when every line above was read without an exception.
      mblnIsValid = True

    Catch exc As Exception
      mblnIsValid = False
    End Try
  End Sub
  '
  Friend ReadOnly Property IsValid() As Boolean
    Get
      IsValid = mblnIsValid
    End Get
  End Property
  '
  Friend Sub TransferGeneralUserRefSettings(
              ByVal vSource As clsWikiRef)
    '
    mstrCopyrightText = vSource.mstrCopyrightText
    ' The copied fields are exactly the block that Save writes after mstrDescription. A field
    ' added to that block must be added here too, or entries with a parent keep the file's value.
    ' vSource must not be Nothing.
    mstrCopyrightLink = vSource.mstrCopyrightLink
    mstrLicenceText = vSource.mstrLicenceText
    '
    mstrInfoText = vSource.mstrInfoText
    mintReqVersionDownload = vSource.mintReqVersionDownload
    mintReqVersionUpload = vSource.mintReqVersionUpload
    mstrWTPrologueIndex1 = vSource.mstrWTPrologueIndex1
    mstrWTPrologueIndex2 = vSource.mstrWTPrologueIndex2
    mstrWTPrologueIndex3 = vSource.mstrWTPrologueIndex3
    mstrWTPrologueVF = vSource.mstrWTPrologueVF
    '
    mblnLoginRequiredForRead = vSource.mblnLoginRequiredForRead
    mblnLoginRequiredForWrite = vSource.mblnLoginRequiredForWrite
    mblnAllowLocalSaveContent = vSource.mblnAllowLocalSaveContent
    msngVFExpiry_d = vSource.msngVFExpiry_d
    mblnIsDown = vSource.mblnIsDown
    mstrIsDownMessage = vSource.mstrIsDownMessage

    mblnAllowExternalLink = vSource.mblnAllowExternalLink
    mintStatMinDays = vSource.mintStatMinDays
    '
    mblnEncryptIndices = vSource.mblnEncryptIndices
    mblnEncryptVFInfo = vSource.mblnEncryptVFInfo
    mblnEncryptVFContent = vSource.mblnEncryptVFContent

  End Sub
  ''' <summary>
  ''' Display text of the entry, used wherever it is shown as an item.
  ''' </summary>
  Public Overrides Function ToString() As String
    If meintType = menuType.CreateNew Then
      Return Ty("Neuen Eintrag ergänzen ...§09009§")
    Else
      ' The caption is prefixed according to the location, and the URL is shown without its http
      ' part.
      Return Tx("~1 (~2)", clsFile.Prefix(meintLocation) & mstrCaption, clsURL.NoHttp(mstrBaseURL))
    End If
  End Function
  '
  Friend Shared Function CorrectURL(
              ByVal vstrURL As String) As String
    Dim strURL As String
    '
    If String.IsNullOrEmpty(vstrURL) Then
      Return ""
    Else
      strURL = vstrURL

      ' The trailing backslash is removed before the '/' suffix is applied, so no '\' is left in
      ' front of the slash. Empty or Nothing input gives "".
      strURL = WithPrefix(strURL, "http://")

      strURL = RemoveStrEnd(strURL, "\", False)
      strURL = WithSuffix(strURL, "/")
    End If

    Return strURL
  End Function
  '
  Default Friend ReadOnly Property PageURL(
              ByVal vstrPageName As String) As String
    Get
      ' "index.php" is appended directly, so mstrBaseURL must end in "/", as CorrectURL ensures.
      Return mstrBaseURL & "index.php?title=" & vstrPageName
    End Get
  End Property
  '
  Friend ReadOnly Property UserLoginURL() As String
    Get
      ' Built from the current base URL on each call, so it follows later changes to mstrBaseURL.
      UserLoginURL = UserLoginURLOfBaseURL(mstrBaseURL)
    End Get
  End Property
  '
  Friend Shared Function UserLoginURLOfBaseURL(
              ByVal vstrBaseURL As String) As String
    ' vstrBaseURL must end in "/" for the same reason as PageURL.
    UserLoginURLOfBaseURL = vstrBaseURL & "index.php?title=Special:UserLogin&type=signup"
  End Function
  '
  Friend Function BaseURLMatches(
              ByVal vstrBaseURL As String,
              Optional ByVal vblnAlsoCheckOldBaseURLs As Boolean = True) As Boolean
    Dim blnFound As Boolean
    Dim strOldBaseURL As String
    '
    If BaseURLsMatch(vstrBaseURL, mstrBaseURL) Then
      ' Unlike HasBaseURL, an empty argument is not rejected here, so it matches when mstrBaseURL
      ' is empty too.
      Return True
    Else
      ' Old URLs are searched only when asked for, and the comparison ignores case, as in
      ' BaseURLsMatch.
      If mstrOldBaseURL Is Nothing Or vblnAlsoCheckOldBaseURLs = False Then
        Return False
      Else
        blnFound = False
        For Each strOldBaseURL In mstrOldBaseURL
          If BaseURLsMatch(vstrBaseURL, strOldBaseURL) Then
            blnFound = True
            Exit For
          End If
        Next strOldBaseURL
        Return blnFound
      End If
    End If
  End Function
  '
  Friend Shared Function BaseURLsMatch(
              ByVal vstrBaseURL1 As String,
              ByVal vstrBaseURL2 As String) As Boolean
    '
    Return (UCase(vstrBaseURL1) = UCase(vstrBaseURL2))
  End Function
  '
  Friend Function CaptionMatches(
              ByVal vstrCaption As String) As Boolean
    ' Case is ignored, as with the URL comparisons.
    Return CaptionMatch(vstrCaption, mstrCaption)
  End Function
  '
  Friend Shared Function CaptionMatch(
              ByVal vstrCaption1 As String,
              ByVal vstrCaption2 As String) As Boolean
    '
    Return (UCase(vstrCaption1) = UCase(vstrCaption2))
  End Function
  '
  Friend Sub CreateApi()
    '
    If mApi Is Nothing Then
      ' Created only once. A later change to mstrBaseURL does not reach an existing mApi until
      ' DisposeIndex1 clears it.
      mApi = New clsWikiApi(mstrBaseURL)
    End If
  End Sub
  '
  Friend Sub CreateIndex1()
    ' Unlike CreateApi, this always makes a new index object and replaces any existing one.
    mIndex1 = New clsWikiIndex1()
  End Sub
  '
  Friend Sub DisposeIndex1()
    '
    mblnAddedToDownloadManager = False
    ' mApi and mIndex1 are released together, so after this call CreateApi builds a new api for
    ' the current base URL.
    If Not mApi Is Nothing Then
      mApi.Dispose()
    End If
    mApi = Nothing
    '
    If Not mIndex1 Is Nothing Then
      mIndex1.Dispose()
    End If
    mIndex1 = Nothing
  End Sub
  '
  Friend ReadOnly Property MsgUpdateRequiredForDownload() As String
    Get
      Dim strMsg As String
      Dim strRepl(2) As String

      strMsg = Ty("Zum Herunterladen von V+dateien aus dem Wiki '~1' ist mindestens Software-Version ~2 erforderlich (gegenwärtig installiert: Version ~3).§09010§")
      '
      strRepl(0) = mstrCaption
      ' Shows the required download version stored with the wiki settings.
      strRepl(1) = clsInstallInfo.VersionString(mintReqVersionDownload, clsInstallInfo.menuVersionFormat.VersionSubBuild, 1)
      ' The installed version is shown from the same 40050 that Load compares file versions
      ' against.
      strRepl(2) = clsInstallInfo.VersionString(40050, clsInstallInfo.menuVersionFormat.VersionSubBuild, 1)
      strMsg = Tx(strMsg, strRepl)
      '
      strMsg = strMsg & vbNewLine & vbNewLine & Ty("Bitte rufen Sie das Menü 'Online / Update suchen und installieren' auf, um die Software zu aktualisieren.§09011§")
      '
      Return strMsg
    End Get
  End Property
  '
  Friend ReadOnly Property MsgUpdateRequiredForUpload() As String
    Get
      Dim strMsg As String
      Dim strRepl(2) As String

      strMsg = Ty("Zum Hochladen von V+dateien in das Wiki '~1' ist mindestens Software-Version ~2 erforderlich (gegenwärtig installiert: Version ~3).§09012§")
      '
      strRepl(0) = mstrCaption
      strRepl(1) = clsInstallInfo.VersionString(mintReqVersionUpload, clsInstallInfo.menuVersionFormat.VersionSubBuild, 1)
      ' The installed version shown uses the same 40050 as the download message and the file
      ' version check in Load.
      strRepl(2) = clsInstallInfo.VersionString(40050, clsInstallInfo.menuVersionFormat.VersionSubBuild, 1)
      strMsg = Tx(strMsg, strRepl)
      '
      strMsg = strMsg & vbNewLine & vbNewLine & Ty("Bitte rufen Sie das Menü 'Online / Update suchen und installieren' auf, um die Software zu aktualisieren.§09013§")
      '
      Return strMsg
    End Get
  End Property
  '
  Friend ReadOnly Property MsgDownloadNotAllowed() As String
    Get
      ' A one-element array is enough, because only the caption is inserted.
      Dim strRepl(0) As String

      ' Only official wikis are named in the message. All other types get the generic
      ' user-generated text.
      If meintType = menuType.Official Then
        strRepl(0) = mstrCaption
        '
        Return Tx(Ty("Das Herunterladen von V+dateien aus dem Wiki '~1' ist mit dieser Software-Version nicht erlaubt!§09014§"), strRepl)
      Else
        Return Ty("Das Herunterladen von V+dateien aus anwendergenerierten Wikis ist mit dieser Software-Version nicht erlaubt!§09015§")
      End If
    End Get
  End Property
  '
  Friend ReadOnly Property MsgUploadNotAllowed() As String
    Get
      Dim strRepl(0) As String

      ' Same rule as MsgDownloadNotAllowed: only official wikis are named.
      If meintType = menuType.Official Then
        strRepl(0) = mstrCaption
        '
        Return Tx(Ty("Das Hochladen von V+dateien in das Wiki '~1' ist mit dieser Software-Version nicht erlaubt!§09016§"), strRepl)
      Else
        Return Ty("Das Hochladen von V+dateien in anwendergenerierte Wikis ist mit dieser Software-Version nicht erlaubt!§09017§")
      End If
    End Get
  End Property
  '
  Friend ReadOnly Property MsgIsDown() As String
    Get
      ' Returned as stored. It can be empty when the settings carry no message.
      Return mstrIsDownMessage
    End Get
  End Property
End Class
