' Shows and activates network licences per language. CallShow loads the language licence table
' into gLicence, fills the list view through RefreshTable and shows the form; Escape and user
' closing only hide it through cmdOK_Click. cmdNewLicence_Click checks the typed customer ID
' against the decrypted password and, for some publishers, runs the online check in Deny. It then
' writes the per-language counts carried in the decrypted text into gLicence, saves, reloads and
' refreshes the list. The Size and ClientSize setters read mblnInitializeDone, which holds
' EarlyInitializeDone's result during construction and True afterwards.
#If TARGET_OS <> "MACOS" Then
Option Explicit On
Option Strict On
#End If

Friend Class frmNetLicence
	Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' Form identifier passed to the shared activation and shown handlers.
  ''' </summary>
  Private Const meintForm As genuForm = genuForm.NetLicence

  ''' <summary>
  ''' Passed to the auto-scale helpers in the Size and ClientSize setters, so they can tell sizing
  ''' during construction from later sizing.
  ''' </summary>
  Private mblnInitializeDone As Boolean
  '
  Private Const mintLVW_COL_COUNT As Integer = 2

  ''' <summary>
  ''' The two width fractions add up to 1.0, so together the columns fill the list's client width.
  ''' </summary>
  Private Const msngLVW_COL_LANG_WIDTH As Single = 0.7F
  Private Const msngLVW_COL_COUNT_WIDTH As Single = 0.3F

#Region "Multimonitor-Problem"
  ''' <summary>
  ''' Order matters here: the designer controls must exist before texts, colours and columns are
  ''' set, and the columns must exist before the explicit layout call can size them.
  ''' </summary>
  Public Sub New()
    '
    ' This call is required by the Windows Form Designer.
    '
    InitializeComponent()

    ' Runs right after InitializeComponent, so it sees the freshly created controls.
    clsMonoProblem.InitializeComponent2(Me)

    ' Global variables (not language-dependent)
    mblnInitializeDone = EarlyInitializeDone()

    ' Applies the translated caption and control texts on this first pass; Ty takes a text whose
    ' trailing §number§ part is used by the lookup.
    Ty(Me, ToolTip1, genuForm.NetLicence, Ty("Netzwerk-Lizenz§02383§"), clsUserInterface.menuResolveMode.FirstTime)
    gColors.NewColors(Me, genuForm.NetLicence, clsColors.menuResolveMode.FirstTime)

    ' Spaltenüberschriften setzen
    With lvwLicence.Columns
      ' Clearing first keeps the list at exactly the two columns that lvwLicence_Layout expects.
      .Clear()
      .Add(Ty("Sprache§07115§"))
      .Add(Ty("Anzahl§07116§"))
    End With

    ' VBW 6.0.11
    ' Initial setzen der extern geänderten Größen
    lvwLicence_Layout(Nothing, Nothing)

    ' VBW 6.0.12 - Update wegen Neueinführung des Namens
    lblURL.Text = clsURL.PublisherMain

    ' Set last, so the sizing done in this constructor still sees the earlier flag value.
    mblnInitializeDone = True

  End Sub

#End Region

  ''' <summary>
  ''' Empties the credential boxes and reloads the licence table before showing, so each opening
  ''' displays the current file contents and no input from an earlier opening.
  ''' </summary>
  Friend Sub CallShow()
    txtCustomerID.Text = ""
    txtPassword.Text = ""
    ' daten herauslesen einfüllen
    gLicence.LoadLangTable(genuVersion.V5)
    ' Liste initialisieren
    RefreshTable()
    ' Shown through the shared frame helper rather than Show, with the same form identifier that
    ' the other helpers receive.
    gfrmFrame.ShowWithCmdGen(Me, genuForm.NetLicence)
  End Sub

#Region "Forms Designer"

  'UPGRADE_NOTE: frmNetLicence wurde aktualisiert. Klicken Sie hier, um weitere Informationen zu erhalten: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
  Public Overloads Property Size() As System.Drawing.Size
    Get
      Size = MyBase.Size
    End Get
    Set(ByVal Value As System.Drawing.Size)
      ' The auto-scale helper gets the new size before the base property changes.
      SetAutoScaleModeOfSize(Me, Value, mblnInitializeDone, genuForm.NetLicence, False)
      MyBase.Size = Value
    End Set
  End Property

  'UPGRADE_NOTE: frmNetLicence wurde aktualisiert. Klicken Sie hier, um weitere Informationen zu erhalten: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="B4BFF9E2-73FC-44BC-AD14-4876AF9A5079"'
  Public Overloads Property ClientSize() As System.Drawing.Size
    Get
      ClientSize = MyBase.ClientSize
    End Get
    Set(ByVal Value As System.Drawing.Size)
      ' Same pattern as the Size setter, applied to the client area.
      SetAutoScaleModeOfClientSize(Me, Value, mblnInitializeDone, genuForm.NetLicence, False)
      MyBase.ClientSize = Value
    End Set
  End Property

  Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
    BTFActivated(Me, meintForm)
  End Sub

  Private Sub Form_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
    BTFShown(Me, meintForm)
    MousePointerDefault()
    ' Kontext setzen für F1-Hilfe
    gHelp.SetTopic(Me, gUser, gWinOpt, Nothing, genuVersion.V1, clsSystems.menuType.Learn)
    SecureSetFocus(txtCustomerID)
  End Sub

  Private Sub Form_KeyPress(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
    ' Escape does the same as the OK button, which only hides the form.
    If eventArgs.KeyChar = Chr(Keys.Escape) Then
      cmdOK_Click(cmdOK, New System.EventArgs())
      eventArgs.Handled = True
    End If
  End Sub

  Private Sub Form_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
    ' A close started by the user is cancelled and turned into a hide, so this form instance and
    ' its field values survive for the next CallShow.
    If UserIsClosing(Me, eventArgs) Then
      cmdOK_Click(cmdOK, New System.EventArgs())
      eventArgs.Cancel = True
    End If
  End Sub

#End Region

  Private Sub Form_HelpButtonClicked(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.HelpButtonClicked
    gHelp.ShowHint(False, gWinOpt)
    ' Cancelling stops the default help handling after the program's own hint has been shown.
    e.Cancel = True
  End Sub

  Private Sub cmdNewLicence_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNewLicence.Click
    Dim intI As Integer
    Dim intIndex As Integer
    Dim objLicence As clsLicenceLang
    Dim strDecrypted As String
    Dim strCustomerID As String
    Dim strLine As String
    Dim strPassword As String
    Dim strText As String
    Dim intResult As Integer

    ' Without a licence requirement there is nothing to activate, so the click does nothing.
    If Not gAccess.RequiresLicence(gInstallInfo, True) Then
      Exit Sub
    End If

    ' Spaces are stripped from both inputs and the password is lower-cased, so the same cleaned
    ' password is decrypted, sent to Deny and stored.
    strCustomerID = SReplace(txtCustomerID.Text, " ", "", False)
    strPassword = LCase(SReplace(txtPassword.Text, " ", "", False))

    ' Check customer ID not empty
    If strCustomerID = "" Then
      MsgBoxWithProgramTitle(Ty("Bitte geben Sie eine Kundennummer ein!§02386§"), MsgBoxStyle.OkOnly)
      SecureSetFocus(txtCustomerID)
      Exit Sub
    End If

    ' Check password not empty
    If strPassword = "" Then
      MsgBoxWithProgramTitle(Ty("Bitte geben Sie ein Passwort ein!§02387§"), MsgBoxStyle.OkOnly)
      SecureSetFocus(txtPassword)
      Exit Sub
    End If

    ' Write access is checked up front because the loop below ends in SaveLangTable on this file.
    If Not HasWriteAccess(gLicence.LangTablePathFile) Then
      MsgBoxWithProgramTitle(Tx(Ty("Schreibzugriff verweigert! Zur Freischaltung von Netzwerk-Lizenzen benötigen Sie Schreibzugriff auf den Ordner ~1.§02388§"), PathOf(gLicence.LangTablePathFile)), MsgBoxStyle.OkOnly)
      Exit Sub
    End If

    ' Decrypt the input
    strDecrypted = clsCrypt.DeCrypt(clsCrypt.menuType.Licence_VT4OrHigher, strPassword)

    ' Valid input has an ID of at least five characters, and the decrypted text must start with
    ' that ID plus a null character, ignoring case. For ID "12345", the first six decrypted
    ' characters must be "12345" and a null.
    If Len(strCustomerID) < 5 Or LCase(Strings.Left(strDecrypted, Len(strCustomerID) + 1)) <> LCase(strCustomerID & vbNullChar) Then
      ' Block crossing trials
      SecureSetFocus(txtCustomerID)
      ' Both buttons stay disabled for the three-second wait, so no new attempt can start until it
      ' ends.
      cmdNewLicence.Enabled = False
      cmdOK.Enabled = False

      MousePointerHourglass()
      WaitFor(3)
      MousePointerDefault()

      cmdNewLicence.Enabled = True
      cmdOK.Enabled = True

      MsgBoxWithProgramTitle(Ty("Ungültige Eingabe! Bitte überprüfen Sie Kundennummer und Passwort.§02389§"), MsgBoxStyle.OkOnly)
      Exit Sub
    End If

    ' LKG activates offline. BrVR and VR need the online Deny check unless the customer ID starts
    ' with "#". Any other publisher goes to UnexpectedCase and then falls through to activation.
    Select Case gAccess.Publisher
      Case genuPublisher.LKG
        ' No Internet connection needed
      Case genuPublisher.BrVR, genuPublisher.VR
        If Not StrBeginsWith(strCustomerID, "#", True) Then
          strText = Ty("Die Netzwerk-Lizenzen können erst freigeschaltet werden, nachdem folgende Informationen verschlüsselt über das Internet an den Hersteller übertragen wurden:§02390§")
          strText = strText & vbCrLf & vbCrLf & "* " & Ty("Kundennummer, Freischaltungs-Passwort und Programmversion§02391§")
          strText = strText & vbCrLf & "* " & Ty("Nummer und Datum der V+trainer-Installation und -Anmeldung§02392§")
          strText = strText & vbCrLf & vbCrLf & Ty("Möchten Sie die Übertragung jetzt starten?§02393§")

          ' Nothing is sent unless the user answers Yes; No and Cancel both abort.
          If MsgBoxNormal(strText, MsgBoxStyle.YesNoCancel, Ty("Daten an den Hersteller übertragen§02394§")) <> MsgBoxResult.Yes Then
            MsgBoxWithProgramTitle(Ty("Freischaltungsvorgang abgebrochen.§02395§"), MsgBoxStyle.OkOnly)
            Exit Sub
          End If

          MousePointerHourglass()
          intResult = Deny(strCustomerID, strPassword)
          MousePointerDefault()

          ' Deny returns 0 to allow, -1 when the transfer or its response failed, and any other
          ' value (-2 from Deny) when the list refuses the ID.
          Select Case intResult
            Case 0 ' Permit
              ' Nothing to do
            Case -1 ' Deny
              MsgBoxWithProgramTitle(Ty("Freischaltung fehlgeschlagen: Daten konnten nicht oder nicht vollständig übertragen werden.§02396§"), MsgBoxStyle.OkOnly)
              Exit Sub
            Case Else
              MsgBoxWithProgramTitle(Ty("Freischaltung fehlgeschlagen. Bitte setzen Sie sich mit dem Hersteller in Verbindung.§02397§"), MsgBoxStyle.OkOnly)
              Exit Sub
          End Select
        End If
      Case Else
        UnexpectedCase("")
    End Select

    strText = ""

    'Daten lesen
    gLicence.LoadLangTable(genuVersion.V5)
    ' Drops the ID and its null terminator, leaving three-character records: a language index,
    ' then the high and low parts of the licence count.
    strDecrypted = Mid(strDecrypted, Len(strCustomerID) + 2)
    Do Until strDecrypted = ""
      intI = SecureAscW(Strings.Left(strDecrypted, 1), 0)
      If intI <= 15 Then
        objLicence = gLicence.mLang(intI)
        ' Count = 256 × high + low. A high char code of 1 and a low code of 4 give 260.
        intIndex = 256 * SecureAscW(Mid$(strDecrypted, 2, 1), 0) + SecureAscW(Mid$(strDecrypted, 3, 1), 0)
        ' A new count is stored only if it is at least the current count, so a password can never
        ' lower a language's licences; smaller counts only add an explanatory line.
        If intIndex >= objLicence.mintNLicence Then
          If intIndex = 1 Then
            strLine = Tx(Ty("~1: 1 Lizenz freigeschaltet.§02398§"), objLicence.LangCaption)
          Else
            strLine = Tx(Ty("~1: ~2 Lizenzen freigeschaltet.§02399§"), objLicence.LangCaption, CultStr(intIndex, True))
          End If
          objLicence.SetPassword(strCustomerID, strPassword, intIndex)
        Else
          If intIndex = 1 Then
            strLine = Tx(Ty("~1: Es ist bereits mehr als 1 Lizenz freigeschaltet.§02400§"), objLicence.LangCaption)
          Else
            strLine = Tx(Ty("~1: Es sind bereits mehr als ~2 Lizenzen freigeschaltet.§02401§"), objLicence.LangCaption, CultStr(intIndex, True))
          End If
        End If
        ' The lines are joined with CRLF separators, with no leading break before the first line.
        strText = strText & IIfStr(strText <> "", vbCrLf, "") & strLine
      End If
      strDecrypted = Mid$(strDecrypted, 4)
    Loop
    ' Saves once after all records, then reloads so that the list and the message below reflect
    ' what was actually written.
    gLicence.SaveLangTable()

    ' Resync + display new contents
    gLicence.LoadLangTable(genuVersion.V5)
    MsgBoxWithProgramTitle(strText, MsgBoxStyle.OkOnly)
    RefreshTable() ' set the data again

    ' Re-initialize
    txtCustomerID.Text = ""
    txtPassword.Text = ""
    SecureSetFocus(txtCustomerID)
  End Sub

  Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
    ' Hides rather than closes, so CallShow can show the same instance again.
    FormHide(Me, genuForm.NetLicence)
  End Sub

  Private Sub RefreshTable()
    Dim objLangLicence As clsLicenceLang
    Dim intI As Integer
    Dim intCount As Integer

    lvwLicence.Items.Clear()
    ' Runs to 16 so that language 0 comes after 1–15, after a blank spacer row. The spacer is
    ' added even when language 0 itself is then left out.
    For intI = 1 To 16
      If intI <= 15 Then
        objLangLicence = gLicence.mLang(intI)
      Else ' Leerzeile für Unterstützung der anderen Sprache
        objLangLicence = gLicence.mLang(0)
        lvwLicence.Items.Add(New ListViewItem(New String() {"", ""}))
      End If
      ' Only refill list if language currently has licences or ever had licences
      If objLangLicence.mblnVisible Or objLangLicence.mintNLicence > 0 Then
        ' When no licence is required, the count shows as 0 whatever the table holds.
        If gAccess.RequiresLicence(gInstallInfo, False) Then
          intCount = objLangLicence.mintNLicence
        Else
          intCount = 0
        End If
        lvwLicence.Items.Add(New ListViewItem(New String() {objLangLicence.LangCaption, CultStr(intCount, True)}))
      End If
    Next intI
  End Sub

  Private Sub txtCustomerID_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCustomerID.Enter
    TxtEnter(eventSender, eventArgs)
  End Sub

  Private Sub txtCustomerID_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtCustomerID.KeyPress
    ' Enter in the ID box moves on to an empty password box; if a password is already there, it
    ' submits instead.
    If eventArgs.KeyChar = Chr(Keys.Return) Then
      If SReplace(txtPassword.Text, " ", "", False) = "" Then
        ' Den Rest ausfüllen
        SecureSetFocus(txtPassword)
      Else
        cmdNewLicence_Click(cmdNewLicence, New System.EventArgs())
      End If
      eventArgs.Handled = True
    End If
  End Sub

  Private Sub txtPassword_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPassword.Enter
    TxtEnter(eventSender, eventArgs)
  End Sub

  Private Sub txtPassword_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtPassword.KeyPress
    ' Chr(13) is the same Return key that the ID box checks, so it submits directly.
    If eventArgs.KeyChar = Chr(13) Then
      cmdNewLicence_Click(cmdNewLicence, New System.EventArgs())
      eventArgs.Handled = True
    End If
  End Sub

  ''' <summary>
  ''' Returns 0 (allow), -1 (failure of any kind, including any exception) or -2 (ID found on the
  ''' downloaded list). It starts at -1, so any early exit counts as a failure.
  ''' </summary>
  Private Function Deny(ByVal vstrCustomerID As String, ByVal vstrPassword As String) As Integer
    Dim strQuery As String
    Dim TimeStamp As Double
    Dim lngLastDownload As Long
    Dim intInstDate As Integer
    Dim intInstTime As Integer
    Dim intLoginDate As Integer
    Dim intLoginTime As Integer
    Dim intUserCount As Integer
    Dim intNewVersion As Integer
    Dim strResult As String
    Dim strTempPathFile As String
    Dim objFile As System.IO.FileStream
    Dim objFileReader As System.IO.StreamReader
    Dim blnCIDFound As Boolean

    Try
      Deny = -1

      Dim intPublisher As Integer
      Select Case gAccess.Publisher
        Case genuPublisher.LKG
          intPublisher = 1
        Case genuPublisher.BrVR, genuPublisher.VR
          intPublisher = 2
        Case Else
          UnexpectedCase("")
      End Select

      TimeStamp = DblOfDtm(gInstallInfo.mdtmInstDateTime)
      intInstDate = CInt(Int(TimeStamp))
      ' The day fraction is scaled by 8640000 (86400 seconds × 100), giving hundredths of a
      ' second. A time of 0.5 days becomes 4320000.
      intInstTime = CInt((TimeStamp - intInstDate) * 8640000.0)

      TimeStamp = DblOfDtm(gUser.mdtmFirstLogin)
      intLoginDate = CInt(Int(TimeStamp))
      intLoginTime = CInt((TimeStamp - intLoginDate) * 8640000.0)
      ' Counts the subdirectories of the user path and sends that number as the user count.
      intUserCount = SubDirCount(gInstallInfo.mstrPathUser)

      ' The fields go in a fixed order, with ID and password each ended by a null character. The
      ' whole text is encrypted into a single data query parameter, so any change to the order
      ' changes the payload.
      With New System.Text.StringBuilder()
        .Append(NumToRevString(40050)) ' VBW 6.0.14.16662
        .Append(NumToRevString(40050)) ' VBW 6.0.14.16662
        .Append(NumToRevString(intPublisher))
        .Append(NumToRevString(intInstDate))
        .Append(NumToRevString(intInstTime))
        .Append(NumToRevString(gInstallInfo.mintInstID(1)))
        .Append(NumToRevString(gInstallInfo.mintInstID(2)))
        .Append(NumToRevString(gInstallInfo.mintPrgID(1)))
        .Append(NumToRevString(gInstallInfo.mintPrgID(2)))
        .Append(NumToRevString(gUser.mintID))
        .Append(NumToRevString(intLoginDate))
        .Append(NumToRevString(intLoginTime))
        .Append(NumToRevString(gUser.mintSession))
        .Append(NumToRevString(intUserCount))
        .Append(vstrCustomerID & vbNullChar)
        .Append(vstrPassword & vbNullChar)
        strQuery = "?data=" & clsCrypt.Crypt(clsCrypt.menuType.LicenceToWeb, .ToString)

      End With

      With New clsDownload()
        ' Start download - invisible
        strTempPathFile = PathAndFile(gUser.TempPath, "Network.tmp")
        ' A negative return from DownloadFile means the download failed, and is reported as -1.
        lngLastDownload = .DownloadFile(clsURL.DenyList(genuVersion.V5) & strQuery, strTempPathFile, Nothing, Nothing)

        If lngLastDownload < 0 Then
          ' Download failed
          My.Forms.frmImportWeb.cmdStop.Visible = False
          Refresh()
          SecureKill(strTempPathFile)
          Deny = -1
          Exit Function
        End If

        ' Read the loaded files here
        strResult = ""
        blnCIDFound = False
        ' VBW 6.0.2
        objFile = New System.IO.FileStream(strTempPathFile, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)
        objFileReader = New IO.StreamReader(objFile, System.Text.Encoding.Unicode)

        'Read the Versionnumber of the Programm Update
        intNewVersion = DataInt(objFileReader.ReadLine, 0)
        'Read the Versionnumber of the Content Update
        lngLastDownload = DataInt(objFileReader.ReadLine, 0)

        ' If the first number is above the constant sent twice in the query, the result is -1 and
        ' the list is never read.
        If intNewVersion > 40050 Then
          SecureClose(objFileReader, objFile)
          SecureKill(strTempPathFile)
          Deny = -1
          Exit Function ' VBW 6.0.10
        End If

        Do Until objFileReader.EndOfStream
          strResult = IOTextRestore(objFileReader.ReadLine)

          ' VBW 6.0.4 - Get data
          strResult = clsCrypt.DeCrypt(clsCrypt.menuType.LicenceToWeb, strResult)

          ' Matching ignores case, and any matching line marks the ID. strResult keeps only the
          ' last line for the check below.
          If LCase(strResult) = LCase(vstrCustomerID) Then
            blnCIDFound = True
          End If
        Loop

        SecureClose(objFileReader, objFile)
        SecureKill(strTempPathFile)

        ' Check for end of list
        If LCase(strResult) <> LCase(vbNullChar & "end of list" & vbNullChar) Then
          Deny = -1
          Exit Function
        End If

        If blnCIDFound Then
          ' Deny
          Deny = -2
          Exit Function
        Else
          '
          ' Permit
          Deny = 0
          Exit Function
        End If

      End With

    Catch objException As Exception
      Deny = -1
      Exit Function
    End Try
  End Function

  Private Sub lblURL_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblURL.Click
    ' Opens the publisher address shown in the label, which the constructor set.
    clsURL.Show(lblURL.Text)
  End Sub

  'UPGRADE_WARNING: Das Ereignis ListView.Layout hat eine neue Verhaltensweise. Klicken Sie hier, um weitere Informationen zu erhalten: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
  Private Sub lvwLicence_Layout(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.LayoutEventArgs) Handles lvwLicence.Layout
    Dim intWidth As Integer

    ' Layout can fire before the constructor adds both columns, so sizing waits until they exist.
    If lvwLicence.Columns.Count < mintLVW_COL_COUNT Then
      Exit Sub
    End If

    ' With a usable width of 300, the columns become 210 and 90 wide.
    intWidth = lvwLicence.ClientSize.Width - Pix(1)

    lvwLicence.Columns(0).Width = CInt(intWidth * msngLVW_COL_LANG_WIDTH)
    ' Language names are left-aligned and counts right-aligned, so the digits line up.
    lvwLicence.Columns(0).TextAlign = HorizontalAlignment.Left

    lvwLicence.Columns(1).Width = CInt(intWidth * msngLVW_COL_COUNT_WIDTH)
    lvwLicence.Columns(1).TextAlign = HorizontalAlignment.Right
  End Sub

End Class
