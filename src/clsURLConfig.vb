Option Strict On
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports System.Text

Friend Class clsURLConfigs
  '
  'Essentially an array of URL downloadshops
  '
  Friend mConfig() As clsURLConfig '1-based
  ''' <summary>
  ''' This is the number of valid entries. The array is never shrunk, so after a delete the slots
  ''' above this count can still hold references. Every loop must stop at the count, not at the
  ''' array bound.
  ''' </summary>
  Friend mintNConfig As Integer

  Friend Sub New()
  End Sub

  ''' <summary>
  ''' This compares by reference and returns a 1-based index, or -1 if the object is not in the
  ''' list. An equal but distinct object is not found.
  ''' </summary>
  Friend Function IndexOf(ByVal vConfig As clsURLConfig) As Integer
    Dim intC As Integer
    IndexOf = -1
    For intC = 1 To mintNConfig
      If mConfig(intC) Is vConfig Then
        IndexOf = intC
        Exit For
      End If
    Next intC
  End Function

  Friend Function AddConfig(ByVal frm As frmZURLConfig) As clsURLConfig
    ' While this flag is set, FromFrm returns at once, so selecting the new item cannot copy form
    ' fields into a config.
    frm.mblnChangingURLConfig = True

    AddConfig = New clsURLConfig

    mintNConfig = mintNConfig + 1
    ReDim Preserve mConfig(mintNConfig)
    mConfig(mintNConfig) = AddConfig

    frm.lstURLConfigs.Items.Add(AddConfig)
    Call AddConfig.SetAsSelectedItem(frm.lstURLConfigs)

    frm.mblnChangingURLConfig = False
  End Function

  Friend Sub DeleteConfig(ByVal vConfig As clsURLConfig, _
        ByVal frm As frmZURLConfig)
    Dim intC As Integer
    Dim intPos As Integer

    intPos = IndexOf(vConfig)
    If intPos < 0 Then
      Call modMain.UnexpectedCase("")
      Exit Sub
    End If

    frm.mblnChangingURLConfig = True

    frm.lstURLConfigs.Items.Remove(vConfig)

    For intC = intPos To mintNConfig - 1
      mConfig(intC) = mConfig(intC + 1)
    Next intC
    mintNConfig = mintNConfig - 1

    If mintNConfig > 0 Then
      ' This selects the item that moved into the deleted slot, or the new last item if the last
      ' one was deleted. Example: with 3 configs, deleting the 2nd selects the former 3rd (now at
      ' 2), and deleting the 3rd selects the 2nd.
      Call mConfig(modCommonVar.MinInt(intPos, mintNConfig)).SetAsSelectedItem( _
        frm.lstURLConfigs)
    End If

    frm.mblnChangingURLConfig = False
  End Sub



  Friend Sub Save(ByVal vFile As clsFile) 'Internal
    'Note that strings in the configuration files must be terminated by a line break

    Dim fs As FileStream = Nothing
    Dim wr As StreamWriter = Nothing
    Dim gintC As Integer

    Try
      vFile.CreateDirectory()

      ' FileMode.Create truncates an existing file. If writing fails, the error is reported and a
      ' partly written file remains.
      fs = New FileStream(vFile.PathFile, FileMode.Create, FileAccess.Write, FileShare.None)
      wr = New StreamWriter(fs, gencIO)

      ' The line order here must match Load: two header values, the count, then each config's
      ' block as written by SaveInternal.
      Call wr.WriteLine(modCommonVar.DataStr(40027))

      'Internal name of configuration
      Call wr.WriteLine(modCommonVar.DataStr(40050))

      Call wr.WriteLine(DataStr(mintNConfig))
      For gintC = 1 To mintNConfig
        Call mConfig(gintC).SaveInternal(wr)
      Next gintC

    Catch ex As Exception
      Call modMain.ErrorMsg(genuErrorLevel.High, ex, vFile.PathFile, "")
    Finally
      Call SecureClose(wr, fs)

    End Try
  End Sub

  Friend Sub Load(ByVal veintVersion As genuVersion, ByVal vFile As clsFile)
    '
    'Obsolete now
    '
    Select Case vFile.meintVersion
    ' This checks the file's own version, not veintVersion. Old versions are reported and leave
    ' the current count unchanged. Other versions reset the count to 0 first, so a missing file
    ' yields an empty list.
    Case genuVersion.V1, genuVersion.V2, genuVersion.V3
      Call modMain.UnexpectedCase("")

    Case Else
      mintNConfig = 0
      If Not vFile.Found Then Exit Sub
      Call Load(veintVersion, vFile.PathFile)

    End Select
  End Sub

  Friend Sub Load(ByVal veintVersion As genuVersion, ByVal vstrPathFile As String) 'Internal
    Dim fs As FileStream = Nothing
    Dim rd As StreamReader = Nothing
    Dim gintVersion As Integer
    Dim gintC As Integer
    Dim gintDateiinhalt As Integer

    ' The reset comes before the existence check, so a missing file means no configs rather than
    ' the previous ones.
    mintNConfig = 0
    If Not FileExists(vstrPathFile) Then Exit Sub

    Try
      fs = New FileStream(vstrPathFile, FileMode.Open, FileAccess.Read, FileShare.Read)
      rd = New StreamReader(fs, gencIO)

      gintDateiinhalt = DataInt(rd.ReadLine(), 0)
      gintVersion = DataInt(rd.ReadLine(), 0)
      ' Only the first header value is compared. A value above 40050 goes to VersionError and
      ' returns with mintNConfig still 0, so the caller sees an empty list.
      If 40050 < gintDateiinhalt Then
        Call VersionError(vstrPathFile, gintDateiinhalt)
        Exit Sub
      End If

      mintNConfig = DataInt(rd.ReadLine(), 0)
      ' Slot 0 is never used, and a count of 0 gives a one-element array.
      ReDim Preserve mConfig(mintNConfig)

      For gintC = 1 To mintNConfig
        'Need to call this Internal, because Public Load() of a single clsURLConfigLink
        'Can't be read without the parent clsURLConfig
        mConfig(gintC) = New clsURLConfig(veintVersion, rd)
      Next gintC

    Catch ex As Exception
      ' Any read or parse failure is reported and leaves the collection empty. Entries already
      ' built stay in the array, but they lie beyond the count.
      mintNConfig = 0
      Call modMain.ErrorMsg(genuErrorLevel.High, ex, vstrPathFile, "")

    Finally
      Call SecureClose(rd, fs)

    End Try
  End Sub

  Friend Sub ToLst(ByVal lst As ListBox)
    Dim intC As Integer
    Dim objConfig As clsURLConfig

    '
    'Temporarily store old selected item
    '
    objConfig = Nothing
    ' DirectCast throws unless the list holds only clsURLConfig items.
    If lst.SelectedItem IsNot Nothing Then objConfig = DirectCast(lst.SelectedItem, clsURLConfig)

    '
    'Fill the listbox
    '
    lst.Items.Clear()
    For intC = 1 To mintNConfig
      lst.Items.Add(mConfig(intC))
    Next intC

    '
    'Re-select old selected item
    '
    If objConfig IsNot Nothing Then Call objConfig.SetAsSelectedItem(lst)
  End Sub

  '
  'Backup
  '
  Friend ReadOnly Property DevInfo() As String
    Get
      Dim intC As Integer
      Dim sbInfo As StringBuilder

      sbInfo = New StringBuilder()
      sbInfo.AppendLine(New String("="c, 64))
      sbInfo.AppendLine(VB.UCase(Tx(Ty("Download-Shop-Links vom ~1§§§§"), _
        CultStr(VB.Now, True))))
      sbInfo.AppendLine(Tx(Ty("~1 Download-Shops:§§§§"), _
        CultStr(mintNConfig, True)))

      For intC = 1 To mintNConfig
        sbInfo.Append(mConfig(intC).DevInfo)
      Next intC

      sbInfo.AppendLine()
      sbInfo.AppendLine(New String("="c, 64))
      Return sbInfo.ToString()
    End Get
  End Property

End Class


Friend Class clsURLConfig
  '
  'clsURLConfig are separate shops in which dictionaries can be downloaded or purchased
  'Each clsURLConfig has one or more Links
  'These links can then be placed on the menu bar
  '
  Friend mstrInternalName As String
  Friend mstrShopName As String 'Name of the shop as displayed on the home page, for instance 'Oxford'
  Friend mdtmDateCreated As Date
  Friend mdtmDateChanged As Date
  Friend mstrInternalRemarks As String 'Internal remarks that do not appear elsewhere
  Friend mstrLastSavePath As String
  Friend mintNOnlineLink As Integer
  Friend mOnlineLink() As clsURLConfigLink 'List of links with details
  '1-based

  Friend Sub New()
    mstrInternalName = ""
    mstrShopName = ""
    mdtmDateCreated = VB.Now
    mdtmDateChanged = VB.Now
    mstrInternalRemarks = ""
    mstrLastSavePath = ""
    mintNOnlineLink = 0
    ReDim mOnlineLink(mintNOnlineLink)
  End Sub

  Friend Sub New(ByVal veintVersion As genuVersion, ByVal srd As StreamReader)
    LoadInternal(veintVersion, srd)
  End Sub

  Friend Sub SetPrefs()
    ' A publisher other than LKG is reported, but the defaults are still applied.
    If gAccess.Publisher <> genuPublisher.LKG Then
      Call modMain.UnexpectedCase("")
    End If

    mstrInternalName = ""
    mstrShopName = "Wellerel"
    ' The dates are set to DtmMinValue, not to the current time as in New.
    mdtmDateCreated = DtmMinValue()
    mdtmDateChanged = DtmMinValue()
    mstrInternalRemarks = ""
    mstrLastSavePath = ""

    '
    'OnlineLink for user-controlled download of Content
    '
    mintNOnlineLink = 2
    ReDim mOnlineLink(mintNOnlineLink)
    mOnlineLink(1) = New clsURLConfigLink(Me)
    Call mOnlineLink(1).SetPrefs(clsURLConfigLink.menuTextType.Download_Content, _
          mstrShopName)

    mOnlineLink(2) = New clsURLConfigLink(Me)
    Call mOnlineLink(2).SetPrefs(clsURLConfigLink.menuTextType.Download_Dicts, _
          mstrShopName)
  End Sub

  ''' <summary>
  ''' Same rule as the collection's IndexOf: reference match, 1-based index, -1 if absent.
  ''' </summary>
  Friend Function IndexOf(ByVal vOnlineLink As clsURLConfigLink) As Integer
    Dim intC As Integer
    IndexOf = -1
    For intC = 1 To mintNOnlineLink
      If mOnlineLink(intC) Is vOnlineLink Then
        IndexOf = intC
        Exit For
      End If
    Next intC
  End Function

  Friend Function AddLink(ByVal frm As frmZURLConfig) As clsURLConfigLink
    Dim eintType As clsURLConfigLink.menuTextType
    Dim vintTypeC As Integer
    Dim eintTypeC As clsURLConfigLink.menuTextType
    Dim objLink As clsURLConfigLink

    frm.mblnChangingURLConfigLink = True

    '
    'Find first link type that does not yet exist
    '
    eintType = clsURLConfigLink.menuTextType.Plain
    ' The candidates are the enum values 0 to 3, with Plain skipped. If every candidate already
    ' exists, the new link stays Plain, so several Plain links are possible.
    For vintTypeC = 0 To 3
      eintTypeC = CType(vintTypeC, clsURLConfigLink.menuTextType)
      If eintTypeC <> clsURLConfigLink.menuTextType.Plain Then
        If Not HasLinkOfType(eintTypeC) Then
          eintType = eintTypeC
          Exit For
        End If
      End If
    Next vintTypeC

    objLink = New clsURLConfigLink(Me)
    With objLink
      .meintTextType = eintType
      ' The shop name is copied into the link now. Later edits of the shop name through FromFrm do
      ' not update existing links.
      .mstrTxVar1 = mstrShopName
      .mstrURL = "http://"
      .mstrRedirectPageBase = objLink.SuggestedRedirectPageBase()
      .mblnUseForPremiumDownload = objLink.SuggestedForPremiumDownload()
    End With

    mintNOnlineLink = mintNOnlineLink + 1
    ReDim Preserve mOnlineLink(mintNOnlineLink)
    mOnlineLink(mintNOnlineLink) = objLink

    mdtmDateChanged = VB.Now

    frm.lstLinks.Items.Add(objLink)
    Call objLink.SetAsSelectedItem(frm.lstLinks)

    frm.mblnChangingURLConfigLink = False

    AddLink = objLink
  End Function

  Friend Sub DeleteLink(ByVal vLink As clsURLConfigLink, _
        ByVal frm As frmZURLConfig)
    Dim intC As Integer
    Dim intPos As Integer

    intPos = IndexOf(vLink)
    If intPos < 0 Then
      Call modMain.UnexpectedCase("")
      Exit Sub
    End If

    ' While this flag is set, form data is not written back during the list change.
    frm.mblnChangingURLConfigLink = True

    frm.lstLinks.Items.Remove(vLink)
    For intC = intPos To mintNOnlineLink - 1
      mOnlineLink(intC) = mOnlineLink(intC + 1)
    Next intC
    mintNOnlineLink = mintNOnlineLink - 1

    mdtmDateChanged = VB.Now

    If mintNOnlineLink > 0 Then
      ' Same rule as for configs. With 4 links, deleting the 4th selects the 3rd, and deleting the
      ' 1st selects the former 2nd.
      Call mOnlineLink(modCommonVar.MinInt(intPos, mintNOnlineLink)).SetAsSelectedItem(frm.lstLinks)
    End If

    frm.mblnChangingURLConfigLink = False
  End Sub


  '
  'Functions for the single link
  '
  Friend Function HasPremiumDownloadLink() As Boolean
    Return (PremiumDownloadLink IsNot Nothing)
  End Function

  Friend ReadOnly Property PremiumDownloadLink() As clsURLConfigLink
    Get
      Dim intC As Integer

      PremiumDownloadLink = Nothing
      For intC = 1 To mintNOnlineLink
        ' If several links are flagged, only the first one counts.
        If mOnlineLink(intC).mblnUseForPremiumDownload Then
          PremiumDownloadLink = mOnlineLink(intC)
          Exit For
        End If
      Next intC
    End Get
  End Property

  Friend Function HasLinkOfType(ByVal veintType As clsURLConfigLink.menuTextType) As Boolean
    Return (FirstLinkOfType(veintType) IsNot Nothing)
  End Function

  ''' <summary>
  ''' This returns the first matching link in list order, or Nothing if no link has this type.
  ''' </summary>
  Friend Function FirstLinkOfType(ByVal veintType As clsURLConfigLink.menuTextType) As clsURLConfigLink
    Dim intC As Integer

    FirstLinkOfType = Nothing
    For intC = 1 To mintNOnlineLink
      If mOnlineLink(intC).meintTextType = veintType Then
        FirstLinkOfType = mOnlineLink(intC)
        Exit For
      End If
    Next intC
  End Function


  '
  'Configurations will always be saved this way. There will never be anything like
  'Save(ByVal vFile as clsFile)
  '
  Friend Sub SaveInternal(ByVal swr As StreamWriter)
    Dim intLinkC As Integer

    ' The field order must stay identical to LoadInternal, because the reader is positional and
    ' has no field names.
    swr.WriteLine(IOText(mstrInternalName))
    swr.WriteLine(IOText(mstrShopName))
    swr.WriteLine(DataStr(mdtmDateCreated))
    swr.WriteLine(DataStr(mdtmDateChanged))
    swr.WriteLine(IOText(mstrInternalRemarks))
    swr.WriteLine(IOText(mstrLastSavePath))

    swr.WriteLine(DataStr(mintNOnlineLink))
    For intLinkC = 1 To mintNOnlineLink
      mOnlineLink(intLinkC).SaveInternal(swr)
    Next intLinkC
  End Sub

  Private Sub LoadInternal(ByVal veintVersion As genuVersion, ByVal srd As StreamReader)
    '
    'Since V4.0, configuration files (i.e. online information) is stored
    'inside the KBF now
    '
    Select Case veintVersion
    Case genuVersion.V1, genuVersion.V2, genuVersion.V3
      Call modMain.UnexpectedCase("")

    Case Else

      mstrInternalName = IOTextRestore(srd.ReadLine())
      mstrShopName = IOTextRestore(srd.ReadLine())
      mdtmDateCreated = DataDtm(srd.ReadLine())
      mdtmDateChanged = DataDtm(srd.ReadLine())
      mstrInternalRemarks = IOTextRestore(srd.ReadLine())
      mstrLastSavePath = IOTextRestore(srd.ReadLine())

      Dim intLinkC As Integer
      mintNOnlineLink = DataInt(srd.ReadLine(), 0)
      ReDim mOnlineLink(mintNOnlineLink)
      For intLinkC = 1 To mintNOnlineLink
        mOnlineLink(intLinkC) = New clsURLConfigLink(Me, veintVersion, srd, True)
      Next intLinkC
    End Select
  End Sub

  '
  'We use include all links in a "public" version of the file. Transferring the file to
  'the web inevitably creates an original configuration ("public configuration") from the
  'local configuration ("internal configuration")
  '
  Friend Sub SavePublic(ByVal vstrPathFile As String)
    '
    'Save to a text file for delivery to users, without user-defined links
    '
    Dim fs As FileStream = Nothing
    Dim wr As StreamWriter = Nothing
    Dim gintLinkC As Integer
    Dim gintNLink As Integer

    Try
      Call modCommonFile.CreateDirTree(vstrPathFile, True)

      fs = New FileStream(vstrPathFile, FileMode.Create, FileAccess.Write, FileShare.None)
      wr = New StreamWriter(fs, gencIO)

      Call wr.WriteLine(DataStr(40027))
      Call wr.WriteLine(DataStr(40050))

      ' The count is written before the links, so the active links are counted in a first pass. It
      ' must equal the number of links written below, or LoadPublic reads a wrong number of link
      ' blocks.
      gintNLink = 0 'Count active
      For gintLinkC = 1 To mintNOnlineLink
        If mOnlineLink(gintLinkC).mblnActive Then
          gintNLink = gintNLink + 1
        End If
      Next gintLinkC

      Call wr.WriteLine(IOText(mstrShopName))
      Call wr.WriteLine(DataStr(gintNLink))
      For gintLinkC = 1 To mintNOnlineLink
        If mOnlineLink(gintLinkC).mblnActive Then
          Call mOnlineLink(gintLinkC).SavePublic(wr)
        End If
      Next gintLinkC

    Catch ex As Exception
      Call modMain.ErrorMsg(genuErrorLevel.High, ex, vstrPathFile, "")
    Finally
      Call modCommonFile.SecureClose(wr, fs)

    End Try
  End Sub

  Friend Sub LoadPublic(ByVal veintVersion As genuVersion, ByVal vstrPathFile As String)
    '
    'Since V4.0, configuration files (i.e. online information) is stored
    'inside the KBF now
    '
    Dim fs As FileStream = Nothing
    Dim rd As StreamReader = Nothing
    Dim gintC As Integer
    Dim gintVersion As Integer
    Dim gintDateiinhalt As Integer

    Select Case veintVersion
    Case genuVersion.V1, genuVersion.V2, genuVersion.V3
      Call modMain.UnexpectedCase("")

    Case Else
      ' A missing file leaves this object unchanged, unlike the collection's Load, which empties
      ' it.
      If Not modCommonFile.FileExists(vstrPathFile) Then Exit Sub

      Try
        fs = New FileStream(vstrPathFile, FileMode.Open, FileAccess.Read, FileShare.Read)
        rd = New StreamReader(fs, modMain.gencIO)

        gintDateiinhalt = DataInt(rd.ReadLine(), 0)
        gintVersion = DataInt(rd.ReadLine(), 0)
        If 40050 < gintDateiinhalt Then
          Call modMain.VersionError(vstrPathFile, gintDateiinhalt)
          Exit Sub
        End If

        '
        'Fill the clsURLConfig
        '
        mstrInternalName = "" 'This was not saved to the public KBF file
        mstrShopName = modCommonFile.IOTextRestore(rd.ReadLine())
        mdtmDateCreated = modCommonVar.DtmMinValue() 'This was not saved to the public KBF file
        mdtmDateChanged = modCommonVar.DtmMinValue() 'This was not saved to the public KBF file
        mstrInternalRemarks = "" 'This was not saved to the public KBF file
        mstrLastSavePath = "" 'This was not saved to the public KBF file

        mintNOnlineLink = DataInt(rd.ReadLine(), 0)
        ' ReDim without Preserve drops the existing links.
        ReDim mOnlineLink(mintNOnlineLink)

        For gintC = 1 To mintNOnlineLink
          'Need to call these Friend, because Public Load() of a single clsURLConfigLink
          'Can't be read without the parent clsURLConfig
          mOnlineLink(gintC) = New clsURLConfigLink(Me, veintVersion, rd, False)
        Next gintC
      Catch ex As Exception
        ' Only the link count is reset. The shop name and the defaulted fields may already have
        ' been overwritten.
        mintNOnlineLink = 0

      Finally
        Call modCommonFile.SecureClose(rd, fs)

      End Try
    End Select
  End Sub

  '
  'Interface
  '
  Friend Sub ToFrm(ByVal frm As frmZURLConfig)
    Dim blnLinkMissing As Boolean
    Dim intC As Integer
    Dim objSelectedLink As clsURLConfigLink

    ' This blocks FromFrm while the controls are filled, so partly filled fields are not copied
    ' back and mdtmDateChanged is not touched.
    frm.mblnChangingURLConfig = True

    'General
    frm.txtInternalName.Text = mstrInternalName
    frm.txtShopName.Text = mstrShopName
    frm.lblDateCreated.Text = CultStr(mdtmDateCreated, True)
    frm.txtRemarks.Text = mstrInternalRemarks

    '
    'OnlineLink
    '
    objSelectedLink = Nothing
    If frm.lstLinks.SelectedItem IsNot Nothing Then
      objSelectedLink = DirectCast(frm.lstLinks.SelectedItem, clsURLConfigLink)
    End If

    frm.lstLinks.Items.Clear()
    If mintNOnlineLink = 0 Then
      frm.pnlLink.Visible = False
    Else
      'Show all OnlineLinks in listbox
      For intC = 1 To mintNOnlineLink
        frm.lstLinks.Items.Add(mOnlineLink(intC))
      Next intC
    End If

    blnLinkMissing = False
    ' Selection is matched by reference, so the old link is re-selected only if the same object
    ' belongs to this config. Otherwise the first link is selected.
    If objSelectedLink IsNot Nothing AndAlso objSelectedLink.SetAsSelectedItem(frm.lstLinks) Then
      'Old link still exists
    ElseIf frm.lstLinks.Items.Count > 0 Then
      'No old link selected or it no longer exists
      modCommonControl.SetLst(frm.lstLinks, 0)
    End If


    frm.mblnChangingURLConfig = False


  End Sub

  Friend Sub FromFrm(ByVal frm As frmZURLConfig)
    If frm.mblnChangingURLConfig Then Exit Sub

    'General
    mstrInternalName = frm.txtInternalName.Text
    mstrShopName = frm.txtShopName.Text
    ' Every call outside the guard marks the config as changed, even if no field differs.
    mdtmDateChanged = VB.Now
    mstrInternalRemarks = frm.txtRemarks.Text
  End Sub


  Friend Function SetAsSelectedItem(ByVal lst As ListBox) As Boolean
    Dim intC As Integer

    SetAsSelectedItem = False
    For intC = 0 To lst.Items.Count - 1
      If lst.Items(intC) Is Me Then
        lst.SelectedItem = lst.Items(intC)
        SetAsSelectedItem = True
        Exit For
      End If
    Next intC
  End Function

  Public Overrides Function ToString() As String
    If String.IsNullOrEmpty(mstrInternalName) Then
      Return Tx(Ty("(unbenannt) (~1 Links)§09142§"), CultStr(mintNOnlineLink, True))
    End If

    Return Tx(Ty("~1 (~2 Links)§09143§"), mstrInternalName, CultStr(mintNOnlineLink, True))
  End Function

  '
  '*** Will return "oxford" for "Oxford Downloadshop Pro 2007 *)"
  '
  Friend ReadOnly Property ShopNameForRedirectPage() As String
    Get
      'Remove prohibited characters
      ShopNameForRedirectPage = LCase(FileNameOfStr(mstrShopName, False, 32, True))
      'Replace spaces
      ShopNameForRedirectPage = SReplace(ShopNameForRedirectPage, " ", "_", False)
    End Get
  End Property

  '
  'Backup
  '
  Friend ReadOnly Property DevInfo() As String
    Get
      Dim intC As Integer
      Dim sbInfo As StringBuilder

      sbInfo = New StringBuilder()
      sbInfo.AppendLine()
      sbInfo.AppendLine(New String("-"c, 64))
      sbInfo.AppendLine(Tx(Ty("Download-Shop '~1' vom ~2§§§§"), _
        mstrInternalName, CultStr(mdtmDateCreated, True)))
      sbInfo.AppendLine(Tx(Ty("Letzte Änderung: ~1§§§§"), _
        CultStr(mdtmDateChanged, True)))
      sbInfo.AppendLine(Tx(Ty("Angezeigter Shop-Name: ~1§§§§"), _
        mstrShopName))

      For intC = 1 To mintNOnlineLink
        sbInfo.Append(mOnlineLink(intC).DevInfo)
      Next intC

      Return sbInfo.ToString()
    End Get
  End Property

End Class
