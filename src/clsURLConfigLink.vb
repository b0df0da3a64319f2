''' <summary>
''' Holds one link entry of a URL configuration: a text type that picks either a fixed localized
''' caption or a custom plain text, up to three placeholder values, a redirect page base, a URL and
''' active and premium-download flags. An entry is created with defaults, set up from a type and
''' shop name through SetPrefs, or read from a stream by the second constructor. SaveInternal and
''' LoadInternal round-trip all nine fields, while SavePublic and LoadPublic handle only the first
''' seven and reset the active flag and URL on load. ToFrm and FromFrm copy fields to and from the
''' editing form and share its mblnChangingURLConfigLink flag, so change events raised while ToFrm
''' fills the controls do not write back half-filled values. ToString and DevInfo build display
''' strings from Text, which fills placeholders ~1 to ~3.
''' </summary>
Friend Class clsURLConfigLink

#Region "Constants"

  ''' <summary>
  ''' Number of placeholder values (~1 to ~3) that Text marks and fills.
  ''' </summary>
  Friend Const mintM_TX_VAR As Integer = 3

  ''' <summary>
  ''' Highest menuTextType value; TypesToCbo adds entries 0 to 3, so each combo index equals the
  ''' enum value, which FromFrm relies on.
  ''' </summary>
  Friend Const mintM_TEXT_TYPE As Integer = 3

#End Region

#Region "Properties"

  Friend mParentURLConfig As clsURLConfig
  Friend meintTextType As menuTextType 'Zum erkennen des Inhalt in einer ausgelagerten Datei. Kann und darf nie geändert werden, da sonst alte Versionen die Datei nicht mehr verarbeiten können!
  Friend mstrTextIfPlain As String
  Friend mstrTxVar1 As String
  Friend mstrTxVar2 As String
  Friend mstrTxVar3 As String
  Friend mstrRedirectPageBase As String
  Friend mblnUseForPremiumDownload As Boolean
  Friend mblnActive As Boolean
  Friend mstrURL As String

  ''' <summary>
  ''' Defaults for a new link: Plain type, empty texts, active and not used for premium downloads.
  ''' </summary>
  Friend Sub New(vParentURLConfig As clsURLConfig)
    mParentURLConfig = vParentURLConfig

    meintTextType = menuTextType.Plain
    mstrTextIfPlain = ""
    mstrTxVar1 = ""
    mstrTxVar2 = ""
    mstrTxVar3 = ""
    mstrRedirectPageBase = ""
    mblnUseForPremiumDownload = False
    mblnActive = True
    mstrURL = ""

  End Sub

  ''' <summary>
  ''' The reader must stand on this link's first line, and vblnLoadInternal must match the Save
  ''' method that wrote it: the internal layout has nine lines, the public one seven.
  ''' </summary>
  Friend Sub New(vParentURLConfig As clsURLConfig, veintVersion As genuVersion, srd As System.IO.StreamReader, vblnLoadInternal As Boolean)
    mParentURLConfig = vParentURLConfig

    If vblnLoadInternal Then
      LoadInternal(veintVersion, srd)
    Else
      LoadPublic(veintVersion, srd)
    End If
  End Sub

#End Region

#Region "Methods"

  ''' <summary>
  ''' Only Download_Content and Download_Dicts fill the shop name, page base and premium flag; any
  ''' other type is reported and keeps those fields, but the type, the active flag and the empty URL
  ''' are still set.
  ''' </summary>
  Friend Sub SetPrefs(veintTextType As menuTextType, vstrShopName As String)
    meintTextType = veintTextType

    Select Case meintTextType
      Case menuTextType.Download_Content
        mstrTxVar1 = vstrShopName
        mstrRedirectPageBase = clsURL.RedirectPageBase_PremiumDownloadDefault(genuVersion.V5)
        mblnUseForPremiumDownload = True
      Case menuTextType.Download_Dicts
        mstrTxVar1 = vstrShopName
        mstrRedirectPageBase = clsURL.RedirectPageBase_DictDownloadDefault(genuVersion.V5)
        mblnUseForPremiumDownload = False
      Case Else
        UnexpectedCase("")
    End Select

    mblnActive = True
    mstrURL = ""
  End Sub

  ''' <summary>
  ''' Nine lines in a fixed order that LoadInternal reads back in the same order, so a new field
  ''' must go in at the same position in both.
  ''' </summary>
  Friend Sub SaveInternal(swr As System.IO.StreamWriter)
    swr.WriteLine(DataStr(meintTextType))
    swr.WriteLine(IOText(mstrTextIfPlain))
    swr.WriteLine(IOText(mstrTxVar1))
    swr.WriteLine(IOText(mstrTxVar2))
    swr.WriteLine(IOText(mstrTxVar3))
    swr.WriteLine(IOText(mstrRedirectPageBase))
    swr.WriteLine(DataStr(mblnUseForPremiumDownload))
    swr.WriteLine(DataStr(mblnActive))
    swr.WriteLine(IOText(mstrURL))
  End Sub

  Private Sub LoadInternal(veintVersion As genuVersion, srd As System.IO.StreamReader)
    ' Versions V1 to V3 consume no lines here, so the fields keep the defaults they have before
    ' loading.
    Select Case veintVersion
      Case genuVersion.V1, genuVersion.V2, genuVersion.V3
        UnexpectedCase("")

      Case Else
        Const conSettingNumber As Integer = 0

        Dim intTextType As Integer = DataInt(srd.ReadLine, conSettingNumber)
        Try
          ' A stored number outside the enum, for example 7, becomes Plain rather than an
          ' undefined type that Text and SuggestedRedirectPageBase would report as unexpected.
          If [Enum].IsDefined(GetType(menuTextType), intTextType) Then meintTextType = intTextType Else meintTextType = menuTextType.Plain
        Catch ex As Exception
          meintTextType = menuTextType.Plain
        End Try

        mstrTextIfPlain = IOTextRestore(srd.ReadLine)
        mstrTxVar1 = IOTextRestore(srd.ReadLine)
        mstrTxVar2 = IOTextRestore(srd.ReadLine)
        mstrTxVar3 = IOTextRestore(srd.ReadLine)
        mstrRedirectPageBase = IOTextRestore(srd.ReadLine)
        mblnUseForPremiumDownload = DataBln(srd.ReadLine)
        mblnActive = DataBln(srd.ReadLine)
        mstrURL = IOTextRestore(srd.ReadLine)
    End Select
  End Sub

  ''' <summary>
  ''' Same first seven lines as SaveInternal; the active flag and URL are not written, so LoadPublic
  ''' must stop after the premium flag.
  ''' </summary>
  Friend Sub SavePublic(swr As System.IO.StreamWriter)
    swr.WriteLine(DataStr(meintTextType))
    swr.WriteLine(IOText(mstrTextIfPlain))
    swr.WriteLine(IOText(mstrTxVar1))
    swr.WriteLine(IOText(mstrTxVar2))
    swr.WriteLine(IOText(mstrTxVar3))
    swr.WriteLine(IOText(mstrRedirectPageBase))
    swr.WriteLine(DataStr(mblnUseForPremiumDownload))
  End Sub

  Private Sub LoadPublic(veintVersion As genuVersion, srd As System.IO.StreamReader)
    Select Case veintVersion
      Case genuVersion.V1, genuVersion.V2, genuVersion.V3
        UnexpectedCase("")

      Case Else
        Const conSettingNumber As Integer = 0

        Dim intTextType As Integer = DataInt(srd.ReadLine, conSettingNumber)
        Try
          If [Enum].IsDefined(GetType(menuTextType), intTextType) Then meintTextType = intTextType Else meintTextType = menuTextType.Plain
        Catch ex As Exception
          meintTextType = menuTextType.Plain
        End Try

        mstrTextIfPlain = IOTextRestore(srd.ReadLine)
        mstrTxVar1 = IOTextRestore(srd.ReadLine)
        mstrTxVar2 = IOTextRestore(srd.ReadLine)
        mstrTxVar3 = IOTextRestore(srd.ReadLine)
        mstrRedirectPageBase = IOTextRestore(srd.ReadLine)
        mblnUseForPremiumDownload = DataBln(srd.ReadLine)

        ' Public files carry no active flag or URL, so every publicly loaded link starts active
        ' with an empty URL.
        mblnActive = True
        mstrURL = ""
    End Select
  End Sub

  Friend Function Text(Optional vblnForDevInfo As Boolean = False) As String
    ' Raw caption for the type, still holding its ~n markers.
    Dim strTextIfPlain As String = Text(meintTextType, mstrTextIfPlain)

    If vblnForDevInfo Then
      For intNum As Integer = 1 To mintM_TX_VAR
        ' For developer output each marker is put in quotes first, e.g. "at ~1" becomes "at '~1'",
        ' so each placeholder and whatever Tx puts in its place stays visible as quoted.
        strTextIfPlain = SReplace(strTextIfPlain, "~" & DataStr(intNum), "'~" & DataStr(intNum) & "'", False)
      Next intNum

      Return Tx(strTextIfPlain, mstrTxVar1, mstrTxVar2, mstrTxVar3)
    Else
      Return Tx(strTextIfPlain, mstrTxVar1, mstrTxVar2, mstrTxVar3)

    End If
  End Function

  ''' <summary>
  ''' Caption before the placeholder values are filled in; ShowPlaceholder searches this text.
  ''' </summary>
  Friend Function TextWithPlaceholders() As String
    Return Text(meintTextType, mstrTextIfPlain)
  End Function

  ''' <summary>
  ''' Plain returns the given text unchanged; every other type returns a fixed caption passed
  ''' through Ty, and for Download_Content the wording depends on the current access type. Unknown
  ''' types are reported and fall back to the given text.
  ''' </summary>
  Friend Shared Function Text(veintTextType As menuTextType, Optional vstrTextIfPlain As String = "") As String
    Select Case veintTextType
      Case menuTextType.Plain
        Return vstrTextIfPlain
      Case menuTextType.Download_Upgrade
        Return Ty("Upgrade auf in mind pro herunterladen bei ~1§09144§")
      Case menuTextType.Download_Content
        Select Case gAccess.Type
          Case clsAccess.menuType.InMind, clsAccess.menuType.InMindPro, clsAccess.menuType.InMindDemo, clsAccess.menuType.InMindProDemo
            Return Ty("Premium-Inhalte für in mind herunterladen bei ~1§09145§")
          Case Else
            Return Ty("Premium-Inhalte herunterladen bei ~1§09249§")
        End Select
      Case menuTextType.Download_Dicts
        Return Ty("Wellerel e-Wörterbücher herunterladen bei ~1§09146§")
      Case Else
        UnexpectedCase("")
        Return vstrTextIfPlain
    End Select
  End Function

  ''' <summary>
  ''' Fills the combo with one entry per type in enum order, the Plain entry showing a generic label
  ''' instead of a custom text.
  ''' </summary>
  Friend Shared Sub TypesToCbo(cbo As ComboBox)
    Dim strTextIfPlain As String = Ty("(spezieller Text:)§09147§")

    cbo.Items.Clear()

    For intNum As Integer = 0 To mintM_TEXT_TYPE
      ' The loop counter is passed as the menuTextType value, so entry n describes type n.
      cbo.Items.Add(Text(intNum, strTextIfPlain))
    Next intNum
  End Sub

  ''' <summary>
  ''' Combines the parent's shop name with a page name, e.g. shop name "abc" and Download_Content
  ''' give "abc_content"; unlike RedirectPageBaseSuggestion it uses "special" for Plain and does not
  ''' lowercase.
  ''' </summary>
  Friend Function SuggestedRedirectPageBase() As String
    Dim strPageName As String

    Select Case meintTextType
      Case menuTextType.Plain
        strPageName = "special"
      Case menuTextType.Download_Upgrade
        strPageName = "upgrade"
      Case menuTextType.Download_Content
        strPageName = "content"
      Case menuTextType.Download_Dicts
        strPageName = "dictionaries"
      Case Else
        UnexpectedCase("")
        strPageName = "error"
    End Select

    Return mParentURLConfig.ShopNameForRedirectPage & "_" & strPageName
  End Function

  Friend Function SuggestedForPremiumDownload() As Boolean
    Return (meintTextType = menuTextType.Download_Content)
  End Function

  ''' <summary>
  ''' True when marker ~vintNum occurs in the unfilled caption; for a Plain link with text "Buy at
  ''' ~2" only ShowPlaceholder(2) is true.
  ''' </summary>
  Friend Function ShowPlaceholder(vintNum As Integer) As Boolean
    Return InStr(TextWithPlaceholders, "~" & DataStr(vintNum)) > 0
  End Function

  ''' <summary>
  ''' Lowercases the whole result, e.g. ("MyShop", Download_Dicts) gives "myshop_dictionaries";
  ''' Plain maps to "main".
  ''' </summary>
  Friend Shared Function RedirectPageBaseSuggestion(vstrShopName As String, veintTextType As menuTextType) As String
    Dim strTextType As String

    Select Case veintTextType
      Case menuTextType.Plain
        strTextType = "main"
      Case menuTextType.Download_Upgrade
        strTextType = "upgrade"
      Case menuTextType.Download_Content
        strTextType = "content"
      Case menuTextType.Download_Dicts
        strTextType = "dictionaries"
      Case Else
        strTextType = "xyz"
        UnexpectedCase("")
    End Select

    Return LCase(vstrShopName & "_" & strTextType)
  End Function

#Region "Public Config Integration"

  Friend Sub ToFrm(frm As frmZURLConfig)
    ' While this flag is set, FromFrm returns at once, so control events fired by the assignments
    ' below cannot overwrite fields not yet shown.
    frm.mblnChangingURLConfigLink = True

    SetCbo(frm.cboLinkType, meintTextType)
    frm.txtLinkTextIfPlain.Text = mstrTextIfPlain
    frm.txtLinkVar1.Text = mstrTxVar1
    frm.txtLinkVar2.Text = mstrTxVar2
    frm.txtLinkVar3.Text = mstrTxVar3
    frm.txtLinkRedirectPageBase.Text = mstrRedirectPageBase
    SetChk(frm.chkLinkActive, mblnActive)
    frm.txtLinkURL.Text = mstrURL
    SetChk(frm.chkUseForPremiumDownload, mblnUseForPremiumDownload)

    ' Called while the flag is still set, so any control events it triggers are ignored as well.
    frm.ShowLinkControls()

    frm.mblnChangingURLConfigLink = False
  End Sub

  Friend Sub FromFrm(frm As frmZURLConfig)
    If frm.mblnChangingURLConfigLink Then Return

    ' With no selection (index -1) the type stays unchanged; otherwise the index is taken as the
    ' enum value, matching the order from TypesToCbo.
    If frm.cboLinkType.SelectedIndex >= 0 Then meintTextType = frm.cboLinkType.SelectedIndex

    mstrTextIfPlain = frm.txtLinkTextIfPlain.Text
    mstrTxVar1 = frm.txtLinkVar1.Text
    mstrTxVar2 = frm.txtLinkVar2.Text
    mstrTxVar3 = frm.txtLinkVar3.Text
    mstrRedirectPageBase = frm.txtLinkRedirectPageBase.Text

    mblnActive = BlnOfChk(frm.chkLinkActive)

    mstrURL = frm.txtLinkURL.Text

    mblnUseForPremiumDownload = BlnOfChk(frm.chkUseForPremiumDownload)

    If mblnUseForPremiumDownload Then
      'This link shall be used for Premium-Download
      'Remove flag from any other link!
      For intNum As Integer = 1 To mParentURLConfig.mintNOnlineLink
        ' Online links are indexed from 1 to mintNOnlineLink; comparing by reference leaves at
        ' most this link flagged for premium downloads.
        If Not mParentURLConfig.mOnlineLink(intNum) Is Me Then
          mParentURLConfig.mOnlineLink(intNum).mblnUseForPremiumDownload = False
        End If
      Next intNum
    End If
  End Sub

  ''' <summary>
  ''' Matches by reference, not by text; if this object is not in the list, the selection stays
  ''' unchanged and False is returned.
  ''' </summary>
  Friend Function SetAsSelectedItem(lst As ListBox) As Boolean
    Dim blnFound As Boolean = False

    For intNum As Integer = 0 To lst.Items.Count - 1
      If lst.Items(intNum) Is Me Then
        lst.SelectedItem = Me
        blnFound = True
        Exit For
      End If
    Next intNum

    Return blnFound
  End Function

#End Region

#End Region

#Region "Custom Functions"

  Public Overrides Function ToString() As String
    'Function is automatically called whenever a listbox shows the element
    'MSDN: "Controls like the ComboBox and the ListBox call ToString when they are asked to display an object. This is the default method of the Object type, which is inherited by all classes in the .NET Framework. You may consider overriding this method in a class you create, to specify its appropriate display in a ComboBox or ListBox representation."
    Dim strBase As String = ""

    'Don't save this in currentculture as strParam1, otherwise language-change will not work!
    Dim strDisplayed As String = Me.Text

    ' Stands in for an empty caption so the list entry is never blank.
    If strDisplayed = "" Then strDisplayed = Ty("(unbenannt)§09148§")

    If mstrRedirectPageBase <> "" Then
      strDisplayed = strDisplayed & " -> " & mstrRedirectPageBase
    End If

    ' Inactive links are shown in brackets and take precedence, so an inactive premium link gets
    ' no "++" prefix.
    If Not mblnActive Then
      strDisplayed = "[" & strDisplayed & "]"
    ElseIf mblnUseForPremiumDownload Then
      strDisplayed = "++ " & strDisplayed
    End If

    Return strBase & strDisplayed
  End Function

  ''' <summary>
  ''' In demo editions only Download_Content links show a warning, and the page still opens
  ''' afterwards; a Download_Upgrade link in a demo is reported as unexpected.
  ''' </summary>
  Friend Sub ShowInBrowser(vblnShowWarningIfDemo As Boolean)
    If vblnShowWarningIfDemo Then
      Select Case gAccess.Type
        Case clsAccess.menuType.Demo, clsAccess.menuType.InMindDemo, clsAccess.menuType.InMindProDemo
          Select Case meintTextType
            Case menuTextType.Download_Content
              MsgBoxWithProgramTitle(Ty("Bitte beachten Sie, dass die Premium-Downloads nur mit einer Vollversion genutzt werden können!§09250§"), MsgBoxStyle.OkOnly)
            Case menuTextType.Download_Dicts
            Case menuTextType.Download_Upgrade
              UnexpectedCase("")
          End Select
      End Select
    End If

    ' Opens the redirect page built from the stored page base; mstrURL is not used here.
    clsURL.Show(clsURL.RedirectPage(mstrRedirectPageBase, genuVersion.V5))
  End Sub

  ''' <summary>
  ''' Only upgrade links can be disabled: never enabled for the pro editions, otherwise enabled as
  ''' UserLevelsRestricted decides; every other type is always enabled.
  ''' </summary>
  Friend ReadOnly Property EnableMenu As Boolean
    Get
      Select Case meintTextType
        Case menuTextType.Download_Upgrade
          If gAccess.Type = clsAccess.menuType.InMindPro Or gAccess.Type = clsAccess.menuType.InMindProDemo Then Return False
          Return gAccess.UserLevelsRestricted()
        Case Else
          Return True
      End Select
    End Get
  End Property

  ''' <summary>
  ''' Three lines: the flagged caption with quoted placeholders and the type number, then page base
  ''' and URL.
  ''' </summary>
  Friend ReadOnly Property DevInfo() As String
    Get
      Dim strBuffer As New System.Text.StringBuilder

      strBuffer.AppendLine()
      If Not mblnActive Then strBuffer.Append("[")
      If mblnUseForPremiumDownload Then strBuffer.Append("++ ")
      strBuffer.Append(Me.Text(True))
      If Not mblnActive Then strBuffer.Append("]")
      strBuffer.Append(Tx(" (#~1)", DataStr(meintTextType)))

      strBuffer.AppendLine()
      strBuffer.Append(mstrRedirectPageBase)
      strBuffer.Append(" -> ")
      strBuffer.Append(mstrURL)

      strBuffer.AppendLine()

      Return strBuffer.ToString
    End Get
  End Property

  ''' <summary>
  ''' The numeric values 0 to 3 are written to files and used as combo indices, so members must keep
  ''' their order.
  ''' </summary>
  Friend Enum menuTextType
    Plain 'Plain text
    Download_Upgrade
    Download_Content
    Download_Dicts
  End Enum

#End Region

End Class
