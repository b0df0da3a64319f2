' Edits a set of text styles and previews them. The constructor binds the designer checkboxes,
' labels and buttons into indexed arrays and creates the numeric text helpers. CallShow then
' copies the common and user style sets passed in, and chooses which one becomes mCurStys. The
' event handlers write user changes into the selected style mCurSty and repaint picPreview. The
' flags mblnInitializeDone, mblnChanging, mblnChangingLst, mblnChangingTxt and their "2" variants
' are raised while code sets control values itself, so handlers that test them ignore those
' programmatic changes. The style list mixes style rows with header rows at offsets 0, 4 and 10
' from mintStyAdd1, which the list handlers skip and map back to style indices.
Option Strict Off
Option Explicit On

Partial Friend Class frmStyle
    Inherits System.Windows.Forms.Form

    'TXT
    'txt-controls must be registered here => frmFrameMDI
    Private mTextRenderer As clsTextRenderer = New clsTextRenderer(1, 1)

    ''' <summary>
    ''' Only slots 1 to 8 are filled in the constructor, so slot 0 of this array and of
    ''' cmdChangePicStyle stays Nothing.
    ''' </summary>
    Private lblPicStyle(8) As Label
    Private cmdChangePicStyle(8) As Button

    ''' <summary>
    ''' Slot n is bound to chkStyle_n; chkStyle_CheckStateChanged maps slots 0 to 7 onto Bold,
    ''' Italic, Underline, StrikeOut, SuperScript, SubScript, Hidden and Reverse, in that order.
    ''' </summary>
    Private ReadOnly chkStyle(7) As CheckBox


    ''' <summary>
    ''' Each slot index is also cast to clsSty.menuFixStyleType in chkFixStyle_CheckStateChanged, so
    ''' the slot order must match that enum.
    ''' </summary>
    Private ReadOnly chkFixStyle(10) As CheckBox

    Public Sub New()

        'Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()
        'Initialisiert Tooltip-Texte

        clsMonoProblem.InitializeComponent2(Me)

        chkStyle(0) = chkStyle_0
        chkStyle(1) = chkStyle_1
        chkStyle(2) = chkStyle_2
        chkStyle(3) = chkStyle_3
        chkStyle(4) = chkStyle_4
        chkStyle(5) = chkStyle_5
        chkStyle(6) = chkStyle_6
        chkStyle(7) = chkStyle_7

        chkFixStyle(0) = chkFixStyle_0
        chkFixStyle(1) = chkFixStyle_1
        chkFixStyle(2) = chkFixStyle_2
        chkFixStyle(3) = chkFixStyle_3
        chkFixStyle(4) = chkFixStyle_4
        chkFixStyle(5) = chkFixStyle_5
        chkFixStyle(6) = chkFixStyle_6
        chkFixStyle(7) = chkFixStyle_7
        chkFixStyle(8) = chkFixStyle_8
        chkFixStyle(9) = chkFixStyle_9
        chkFixStyle(10) = chkFixStyle_10


        lblPicStyle(1) = lblPicStyleEdit
        lblPicStyle(2) = lblPicStyleTraining
        lblPicStyle(3) = lblPicStyleConnect
        lblPicStyle(4) = lblPicStyleMemoCross
        lblPicStyle(5) = lblPicStylePrintCard
        lblPicStyle(6) = lblPicStylePrintList
        lblPicStyle(7) = lblPicStylePrintCross
        lblPicStyle(8) = lblPicStyleSmartMobile

        cmdChangePicStyle(1) = cmdChangePicStyleEdit
        cmdChangePicStyle(2) = cmdChangePicStyleTraining
        cmdChangePicStyle(3) = cmdChangePicStyleConnect
        cmdChangePicStyle(4) = cmdChangePicStyleMemoCross
        cmdChangePicStyle(5) = cmdChangePicStylePrintCard
        cmdChangePicStyle(6) = cmdChangePicStylePrintList
        cmdChangePicStyle(7) = cmdChangePicStylePrintCross
        cmdChangePicStyle(8) = cmdChangePicStyleSmartMobile

        'TXT: maximaler Wert muss höher sein als -1, sonst Fehler
        mTxtParaFactEdit = New clsTxtNum(txtParaFactEdit, True, True, False, 0, 10, 0.1, 1, 1, "", "", False, -1, False)
        mTxtParaFactAbf = New clsTxtNum(txtParaFactAbf, True, True, False, 0, 10, 0.1, 1, 1, "", "", False, -1, False)
        mTxtParaFactConn = New clsTxtNum(txtParaFactConn, True, True, False, 0, 10, 0.1, 1, 1, "", "", False, -1, False)
        mTxtParaFactMemo = New clsTxtNum(txtParaFactMemo, True, True, False, 0, 10, 0.1, 1, 1, "", "", False, -1, False)
        mTxtParaFactPCard = New clsTxtNum(txtParaFactPCard, True, True, False, 0, 10, 0.1, 1, 1, "", "", False, -1, False)
        mTxtParaFactPList = New clsTxtNum(txtParaFactPList, True, True, False, 0, 10, 0.1, 1, 1, "", "", False, -1, False)
        mTxtParaFactPCross = New clsTxtNum(txtParaFactPCross, True, True, False, 0, 10, 0.1, 1, 1, "", "", False, -1, False)
        mTxtParaFactSmartMobile = New clsTxtNum(txtParaFactSmartMobile, True, True, False, 0, 10, 0.1, 1, 1, "", "", False, -1, False)

        mTxtSize = New clsTxtFontSize(txtSize, True, True, True, gFontSizes.SizeMin, gFontSizes.SizeMax, 1, 3, 12, "", "", False, -1, False)

        mFileList = New clsFileList(ToolTip1, lstSettings, cmdSettingsStandard, cmdLoadSettings, cmdSaveSettings, txtSettingsFile, txtSettingsDescription)

        ' Handlers that test mblnInitializeDone exit while the setup below fills combos, lists and
        ' tabs; it is set to True only at the end of the constructor.
        mblnInitializeDone = EarlyInitializeDone()

        mstrSizeRelPrefix = Ty("Standard{{größe}}§03230§")

        Ty(Me, ToolTip1, genuForm.Style, Ty("Schriftstile bearbeiten§03229§"), clsUserInterface.menuResolveMode.FirstTime)
        ToolTip1.SetToolTip(txtShortcut, Ty("Geben Sie hier ein Zeichen (a-z, A-Z, 1-9) ein, mit dem Sie diesen Schriftstil bei der V+eingabe aus dem Menü 'Schriftstil' auswählen können.§03231§"))

        lblParInfo.Text = Ty("Bitte geben Sie hier ein, wie groß Absätze innerhalb eines V+eintrags (z.B. zwischen Wort und Beispielsatz) dargestellt werden sollen.§03232§")

        CboFill(cboComposeFormatWrd, Ty("In Klammern#In Klammern, nächste Zeile#Ohne Klammern#Ohne Klammern, nächste Zeile§08311§"), -1)
        CboFill(cboComposeFormatPhr, Ty("In Klammern#In Klammern, nächste Zeile#Ohne Klammern#Ohne Klammern, nächste Zeile§08312§"), -1)

        clsSty.ToCbo(cboColorType)

        gColors.NewColors(Me, genuForm.Style, clsColors.menuResolveMode.FirstTime)

        ' mblnChanging is held True around SetTab, so handlers that test it, like the checkbox
        ' handlers here, ignore the tab change.
        mblnChanging = True
        SetTab(tabStyle, 0)
        mblnChanging = False

        gFontSizes.FillLst(lstSize)
        lstSizeRel.Items.Clear()
        ' The loop variable is a Single stepping by 1, giving 21 relative size entries for -10
        ' through 10; SizeRelSet and SizeRelVal later convert between these captions and msngSize.
        For lngIndex As Single = -10 To 10
            lstSizeRel.Items.Add(SizeRelCapt(lngIndex))
        Next

        mblnInitializeDone = True

    End Sub

    ''' <summary>
    ''' Must be called after construction and before the form is used, because every handler below
    ''' reads mCurStys, mCurSty, mStysCommon or mStysUser.
    ''' </summary>
    Friend Sub CallShow(ByVal vAct As clsAct, ByVal vStysCommon As clsStys, ByVal vStysUser As clsStys, ByVal vblnShowPrivate As Boolean)

        mAct = vAct
        mVF = vAct.mVF
        ' Edits go into new clsStys objects filled by CopyFrom, not into the objects the caller
        ' passed.
        mStysCommon = New clsStys
        mStysCommon.CopyFrom(vStysCommon)
        mStysUser = New clsStys
        If vStysUser IsNot Nothing Then
            mStysUser.CopyFrom(vStysUser)
        Else
            ' A missing user set stays Nothing here; it is built from the common set only if the
            ' private branch below needs it.
            mStysUser = Nothing
        End If

        mblnCall_ShowPrivate = vblnShowPrivate

        SetFrmTitle(Me, genuForm.Style, Tx(Ty("Schriftstile bearbeiten für ~1§01886§"), vAct(True)))

        picPreview.BackColor = gColors(clsColors.menuType.SystemWindow)
        picPreview.ForeColor = gColors(clsColors.menuType.SystemWindowText)

        mFileList.Initialize(clsFileList.menuType.Style, gUser, gWinOpt)

        MousePointerHourglass()

        ' mblnChangingPrivate keeps optPrivate_CheckedChanged from rebuilding mStysUser while
        ' SetOpt selects the initial radio button.
        mblnChangingPrivate = True
        ' Example: an installed file with differing Voc paths gives True, so the private branch is
        ' taken even when vblnShowPrivate is False, and optEditCommon is disabled.
        Dim blnCommonEditingPossibleForCurrentFile As Boolean = mAct.meintLocation = clsFile.menuLocation.Installed And gInstallInfo.PathsDiffer(clsFile.menuFolder.Voc)
        If Not mblnCall_ShowPrivate And Not blnCommonEditingPossibleForCurrentFile Then
            mCurStys = mStysCommon
            SetOpt(optEditCommon, True)
        Else
            If mStysUser Is Nothing Then
                mStysUser = New clsStys
                mStysUser.CopyFrom(mStysCommon)
            End If
            mCurStys = mStysUser
            SetOpt(optEditPrivate, True)
        End If
        optEditCommon.Enabled = Not blnCommonEditingPossibleForCurrentFile
        mblnChangingPrivate = False

        ' lstFonts is emptied before RefreshForm(0) and refilled after it, so ShowStyle skips its
        ' font search during this refresh because of its Count > 0 check.
        lstFonts.Items.Clear()
        RefreshForm(0)


        For Each ffTemp As FontFamily In FontFamily.Families
            lstFonts.Items.Add(ffTemp.Name)
        Next ffTemp

        ShowElements()

        gfrmFrame.ShowWithCmdGen(Me, genuForm.Style)

    End Sub

    Public Shadows Property Size() As System.Drawing.Size
        Get
            Return MyBase.Size
        End Get
        Set(ByVal Value As System.Drawing.Size)
            ' Forwards mblnInitializeDone so SetAutoScaleModeOfSize can tell a resize made during
            ' construction from a later one.
            SetAutoScaleModeOfSize(Me, Value, mblnInitializeDone, genuForm.Style, False)
            MyBase.Size = Value
        End Set
    End Property

    Public Shadows Property ClientSize() As System.Drawing.Size
        Get
            Return MyBase.ClientSize
        End Get
        Set(ByVal Value As System.Drawing.Size)
            SetAutoScaleModeOfClientSize(Me, Value, mblnInitializeDone, genuForm.Style, False)
            MyBase.ClientSize = Value
        End Set
    End Property

    Private Sub Form_Activated(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Activated
        Call BTFActivated(Me, genuForm.Style)
    End Sub

    Private Sub Form_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown

        Call BTFShown(Me, genuForm.Style)

        ' Resets the hourglass cursor that CallShow turns on before it loads the styles.
        MousePointerDefault()
        gHelp.SetTopic(Me, gUser, gWinOpt, Nothing, genuVersion.V1, clsSystems.menuType.Learn)

        SecureSetFocus(lstStyle)

    End Sub

    Private Sub chkFixStyle_CheckStateChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkFixStyle_0.CheckStateChanged, chkFixStyle_1.CheckStateChanged, chkFixStyle_2.CheckStateChanged, chkFixStyle_3.CheckStateChanged, chkFixStyle_4.CheckStateChanged, chkFixStyle_5.CheckStateChanged, chkFixStyle_6.CheckStateChanged, chkFixStyle_7.CheckStateChanged, chkFixStyle_8.CheckStateChanged, chkFixStyle_9.CheckStateChanged, chkFixStyle_10.CheckStateChanged
        If Not mblnInitializeDone Then Exit Sub
        If mblnChanging Then Exit Sub
        ' IndexOfName turns the sender's name into an index that serves as both the chkFixStyle
        ' slot and the menuFixStyleType value.
        Dim intInd As Int32 = IndexOfName(CType(sender, System.Windows.Forms.CheckBox).Name)
        SetUnsaved()
        ' FixEnable runs after the new value is stored, so it sees the updated FixStyle flags.
        mCurSty.FixStyle(CType(intInd, clsSty.menuFixStyleType)) = BlnOfChk(chkFixStyle(intInd))
        FixEnable()
    End Sub

    Private Sub chkStyle_CheckStateChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkStyle_0.CheckStateChanged, chkStyle_1.CheckStateChanged, chkStyle_2.CheckStateChanged, chkStyle_3.CheckStateChanged, chkStyle_4.CheckStateChanged, chkStyle_5.CheckStateChanged, chkStyle_6.CheckStateChanged, chkStyle_7.CheckStateChanged
        If Not mblnInitializeDone Then Exit Sub
        If mblnChanging Then Exit Sub
        Dim blnTemp As Boolean
        Dim intInd As Int32 = IndexOfName(CType(sender, System.Windows.Forms.CheckBox).Name)
        SetUnsaved()
        blnTemp = BlnOfChk(chkStyle(intInd))
        Select Case intInd
            Case 0 : mCurSty.mblnBold = blnTemp
            Case 1 : mCurSty.mblnItalic = blnTemp
            Case 2 : mCurSty.mblnUnderline = blnTemp
            Case 3 : mCurSty.mblnStrikeOut = blnTemp
            Case 4 : mCurSty.mblnSuperScript = blnTemp
            Case 5 : mCurSty.mblnSubScript = blnTemp
            Case 6 : mCurSty.mblnHidden = blnTemp
            Case 7 : mCurSty.mblnReverse = blnTemp
        End Select
        picPreview.Invalidate()
    End Sub

    Private Sub cmdAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdAdd.Click
        Dim objNewSty As clsSty
        ' The access check can stop the add before anything is marked unsaved.
        If Not gAccess.AllowsNewStyle(mCurStys, True) Then Exit Sub
        SetUnsaved()
        ' A selected ordinary style other than the base style 0 is copied; otherwise the base
        ' style is copied. Its msngSize is then reset to 0, because style 0 keeps an absolute size
        ' while the other styles keep a relative one.
        If mintCurSty > 0 And mintCurSty < mCurStys.mintStyAdd1 Then
            objNewSty = mCurStys.NewSty(mCurSty, Ty("Neu§03233§"), "", True)
        Else
            objNewSty = mCurStys.NewSty(mCurStys.mSty(0), Ty("Neu§03234§"), "", True)
            objNewSty.msngSize = 0
        End If
        ' The list row is inserted at mintStyAdd1 - 1, using mintStyAdd1 as read after NewSty,
        ' which puts the new row just before the first header row.
        lstStyle.Items.Insert(mCurStys.mintStyAdd1 - 1, objNewSty.mstrStyleName)
        SetLst(lstStyle, mCurStys.mintStyAdd1 - 1)

        SecureSetFocus(txtStyle)
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdDelete.Click
        Dim strText, strMsg As String
        ' Only ordinary styles 1 to mintStyAdd1 - 1 can be deleted; style 0 and the additional
        ' styles at or beyond mintStyAdd1 exit at once.
        If mintCurSty <= 0 Or mintCurSty >= mCurStys.mintStyAdd1 Then Exit Sub
        strMsg = Ty("Sind Sie sicher, dass Sie den Schriftstil ~1 löschen wollen?§03235§")
        strText = Tx(strMsg, gUserInterface.Translate(mCurSty.mstrStyleName, clsUserInterface.menuTranslationType.clsSty_mstrStyleName))
        If MsgBoxNormal(strText, MsgBoxStyle.YesNoCancel Or MsgBoxStyle.DefaultButton3, Ty("Warnung§03236§")) = MsgBoxResult.Yes Then
            mCurStys.DeleteSty(mintCurSty)
            ' ValidStyInd turns the old index into one that is valid after the deletion, and
            ' mCurSty is reloaded from it before the list changes.
            mintCurSty = mCurStys.ValidStyInd(mintCurSty)
            mCurSty = mCurStys.mSty(mintCurSty)
            SetUnsaved()
            ' mblnChangingLst makes lstStyle_SelectedIndexChanged ignore the selection changes
            ' that RemoveAt causes.
            mblnChangingLst = True
            lstStyle.Items.RemoveAt(mintCurSty)
            mblnChangingLst = False
            SetLst(lstStyle, mintCurSty)
            lstStyle.Refresh()

            SecureSetFocus(lstStyle)
        End If
    End Sub

    Private Sub cmdColor_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdColor.Click
        Dim colTemp As System.Drawing.Color
        Try
            ' Any exception from the dialog or from the assignments is caught and ends the handler
            ' without a message.
            gfrmFrame.dlgColor.Color = mCurSty.StyleColor(gColors)
            If gfrmFrame.dlgColor.ShowDialog() = Windows.Forms.DialogResult.OK Then
                colTemp = gfrmFrame.dlgColor.Color
                lblColorSample.BackColor = colTemp
                mCurSty.mcolColor = colTemp

                ' A colour picked by hand always makes the color type Absolute.
                ' mblnChangingCboColorType tells the combo's handler to ignore the matching
                ' SetCbo(…, 0).
                mCurSty.meintColorType = clsSty.menuColorType.Absolute
                mblnChangingCboColorType = True
                SetCbo(cboColorType, 0)
                mblnChangingCboColorType = False
                SetUnsaved()
                picPreview.Invalidate()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmdLoadPrefs_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdLoadPrefs.Click
        Dim intInd As Int32
        Dim strMsg As String
        ' The reset depends on the edited set. The common set is reloaded from the installed
        ' defaults and the user set is dropped. The user set is overwritten with a copy of the
        ' common set and keeps the current list row.
        If mCurStys Is mStysCommon Then
            strMsg = Ty("Diese Funktion setzt alle Schriftstile der V+datei auf die Voreinstellungen des+V+trainers zurück.§03237§") & " "
            strMsg = strMsg & Ty("Alle bisherigen Änderungen an den Schriftstilen gehen dabei verloren.§03238§") & " "
            strMsg = strMsg & Ty("Möchten Sie die Funktion wirklich ausführen?§03239§")
            If MsgBoxNormal(strMsg, MsgBoxStyle.YesNoCancel Or MsgBoxStyle.DefaultButton3, Ty("Warnung§03240§")) = MsgBoxResult.Yes Then
                SetUnsaved()
                mStysCommon.Load(gInstallInfo, True, Nothing)
                ' With mStysUser set to Nothing, the next switch to private editing rebuilds the
                ' user set from the reloaded common set.
                mStysUser = Nothing
                RefreshForm(0)
            End If
        Else
            strMsg = Ty("Diese Funktion setzt Ihre persönlichen Schriftstil-Einstellungen auf die Grundeinstellungen für diese V+datei zurück.§03241§") & " "
            strMsg = strMsg & Ty("Möchten Sie die Funktion wirklich ausführen?§03242§")
            If MsgBoxNormal(strMsg, MsgBoxStyle.YesNoCancel Or MsgBoxStyle.DefaultButton3, Ty("Warnung§03243§")) = MsgBoxResult.Yes Then
                SetUnsaved()
                mStysUser.CopyFrom(mStysCommon)
                intInd = lstStyle.SelectedIndex
                RefreshForm(intInd)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Versions V1 and V2 are reported through UnexpectedCase; every other version loads the file
    ''' in V5 format. No return value is assigned, so the result is always 0.
    ''' </summary>
    Friend Function LoadSettings(ByVal veintVersion As genuVersion, ByVal vstrPathFile As String, ByRef rstrSettingsDescription As String) As Int32

        Select Case veintVersion
            Case genuVersion.V1, genuVersion.V2
                UnexpectedCase("")
            Case Else
                ' Loading into the common set overwrites it from the file, and an existing user
                ' set is then refreshed from it.
                If mCurStys Is mStysCommon Then
                    mStysCommon.Load(genuVersion.V5, False, vstrPathFile, False)
                    If mStysUser IsNot Nothing Then
                        mStysUser.CopyFrom(mStysCommon) 'kopieren, weil sonst vom vorher übergeordneten auch abweicht
                    End If
                Else
                    ' A user load first resets the user set to the common one, then applies the
                    ' file on top of it with the last argument True.
                    mStysUser.CopyFrom(mStysCommon) 'kopieren, weil sonst vom vorher übergeordneten auch abweicht
                    mStysUser.Load(genuVersion.V5, False, vstrPathFile, True)
                End If
                SetUnsaved()
                rstrSettingsDescription = mCurStys.mstrDescription
                ' lstStyle is cleared so RefreshForm(0) fills it again from the newly loaded set
                ' and selects its first row.
                lstStyle.Items.Clear()
                RefreshForm(0)
        End Select

    End Function
    Friend Function SaveSettings(ByVal vstrPathFile As String) As Int32
        ' The description box is copied into the set before Save, so the saved file holds the
        ' current description.
        mCurStys.mstrDescription = txtSettingsDescription.Text
        SaveSettings = mCurStys.Save(vstrPathFile)
    End Function

    Private Sub cmdSettingsStandard_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdSettingsStandard.Click

        Dim strMsg As String
        strMsg = Ty("Möchten Sie die aktuelle Einstellung als Voreinstellung für neue V+dateien verwenden?§03245§")
        If MsgBoxNormal(strMsg, MsgBoxStyle.YesNoCancel Or MsgBoxStyle.DefaultButton3, Ty("Schriftstile bearbeiten§03246§")) = MsgBoxResult.Yes Then
            ' Saves whichever set is being edited, common or private, to the personal location for
            ' gUser, not to a file chosen in the file list.
            mCurStys.Save(gInstallInfo, clsFile.menuLocation.Personal, gUser)
        End If

    End Sub

    Private Sub frmStyle_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles Me.KeyPress
        Select Case e.KeyChar
            ' Return and Escape act as OK and Cancel. Those handlers are called with Nothing as
            ' sender and e, and e.Handled stops further handling of the key.
            Case Chr(System.Windows.Forms.Keys.Return)
                cmdOK_Click(Nothing, Nothing)
                e.Handled = True
            Case Chr(System.Windows.Forms.Keys.Escape)
                cmdCancel_Click(Nothing, Nothing)
                e.Handled = True
        End Select
    End Sub

    Private Sub frmStyle_Layout(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles Me.Layout
        If Not LayoutAffectsControl(e, Me) Then Exit Sub
    End Sub

    Private Sub frmStyle_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
    End Sub

    Private Sub lblColorSample_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblColorSample.Click
        cmdColor_Click(cmdColor, New System.EventArgs)
    End Sub

    Private Sub lstFonts_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lstFonts.SelectedIndexChanged
        Dim objTempFont As FontFamily
        If Not mblnInitializeDone Then Exit Sub
        If mblnChanging Or mblnChangingTxt Or mblnChangingLst Then Exit Sub
        ' A blank selection does not change the style. The font list is rebuilt and the form is
        ' refreshed at style 0.
        If Trim(ObjStr(lstFonts.SelectedItem, "", "")) = "" Then
            lstFonts.Items.Clear()
            RefreshForm(0)
            For Each objTempFont In FontFamily.Families
                lstFonts.Items.Add(objTempFont.Name)
            Next
            Exit Sub
        End If
        SetUnsaved()
        ' mblnChangingLst makes txtName_TextChanged exit early, so writing the font name into
        ' txtName does not start its own font search.
        mblnChangingLst = True
        txtName.Text = ObjStr(lstFonts.SelectedItem, "", "")
        mCurSty.mstrName = txtName.Text
        picPreview.Invalidate()

        mblnChangingLst = False

    End Sub

    Private Sub lstFonts_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles lstFonts.KeyPress
        SetUnsaved()
    End Sub

    Private Sub lstSize_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lstSize.SelectedIndexChanged
        If Not mblnInitializeDone Then Exit Sub
        ' mblnChangingTxt2 is the matching guard from the size text box, and mblnChangingLst2 is
        ' raised while this handler writes into it, so the two do not trigger each other.
        If mblnChanging Or mblnChangingTxt2 Then Exit Sub
        SetUnsaved()
        mblnChangingLst2 = True
        mTxtSize.FromSng(CultSng(ObjStr(lstSize.SelectedItem, "", ""), 0), True)

        ' Only the base style 0 stores the absolute size; for other styles this list is hidden by
        ' ShowStyle.
        If mintCurSty = 0 Then mCurSty.msngSize = mTxtSize.ToSng()
        mblnChangingLst2 = False

        picPreview.Invalidate()
    End Sub

    Private Sub lstSizeRel_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lstSizeRel.SelectedIndexChanged
        If Not mblnInitializeDone Then Exit Sub
        If mblnChanging Or mblnChangingTxt2 Then Exit Sub
        SetUnsaved()
        mblnChangingLst2 = True
        txtSizeRel.Text = ObjStr(lstSizeRel.SelectedItem, "", "")
        ' Relative sizes are stored only for styles above 0; SizeRelVal converts the chosen
        ' caption back into the stored number.
        If mintCurSty > 0 Then mCurSty.msngSize = SizeRelVal(txtSizeRel.Text)
        mblnChangingLst2 = False

        picPreview.Invalidate()
    End Sub

    Private Sub lstStyle_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles lstStyle.KeyDown
        If e.KeyCode = Keys.Up Then
            ' Example: with mintStyAdd1 = 5 the header rows are 5, 9 and 15, so Up from row 6, 10
            ' or 16 jumps two rows, skipping the header. e.Handled stops the normal one-row move.
            Select Case lstStyle.SelectedIndex - mCurStys.mintStyAdd1 - 1
                Case 0, 4, 10
                    SetLst(lstStyle, lstStyle.SelectedIndex - 2)
                    e.Handled = True
            End Select
        End If
    End Sub

    Private Sub lstStyle_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lstStyle.SelectedIndexChanged
        If Not mblnInitializeDone Then Exit Sub
        If mblnChangingLst Then Exit Sub
        mintCurSty = lstStyle.SelectedIndex
        ' mintCurSty first holds the list row. A header row moves the selection to the next row
        ' instead of loading a style.
        Select Case mintCurSty - mCurStys.mintStyAdd1
            Case 0, 4, 10
                'Kennung -> keine Eigenschaften
                SetLst(lstStyle, mintCurSty + 1)
            Case Else
                ' Each header row above the selection is subtracted. Example with mintStyAdd1 = 5:
                ' row 6 gives style 5, row 10 gives style 8 and row 16 gives style 13.
                If mintCurSty >= mCurStys.mintStyAdd1 Then mintCurSty -= 1
                If mintCurSty >= mCurStys.mintStyAdd1 + 3 Then mintCurSty -= 1
                If mintCurSty >= mCurStys.mintStyAdd1 + 8 Then mintCurSty -= 1
                mCurSty = mCurStys.mSty(mintCurSty)
                ShowStyle()
                picPreview.Invalidate()
        End Select
    End Sub


    Private Sub ShowStyle()

        Dim intInd As Int16
        Dim blnTemp, blnChangingLstTemp, blnChangingTxtTemp As Boolean

        ' mblnChanging stays True until the end, so the SetChk and SetCbo calls below do not reach
        ' the change handlers as user edits.
        mblnChanging = True

        txtStyle.Text = gUserInterface.Translate(mCurSty.mstrStyleName, clsUserInterface.menuTranslationType.clsSty_mstrStyleName)
        txtShortcut.Text = mCurSty.mstrShortcut

        ' The outer values of mblnChangingLst and mblnChangingTxt are saved and restored rather
        ' than cleared, so a caller that already holds them keeps its guard.
        blnChangingLstTemp = mblnChangingLst
        blnChangingTxtTemp = mblnChangingTxt
        mblnChangingLst = True
        mblnChangingTxt = True

        txtName.Text = mCurSty.mstrName
        'lstFonts-Liste durchsuchen und Eintrag anzeigen
        Dim strText As String
        ' The font lookup ignores case. A font name that is not in the list clears the selection
        ' with index -1, while txtName still shows the stored name.
        strText = LCase(mCurSty.mstrName)
        If lstFonts.Items.Count > 0 Then
            Dim blnFound As Boolean = False
            Dim intSelInd As Int32
            For intSelInd = 0 To lstFonts.Items.Count - 1
                If LCase(ObjStr(lstFonts.Items.Item(intSelInd), "", "")) = strText Then
                    SetLst(lstFonts, intSelInd)
                    blnFound = True
                    Exit For
                End If
            Next intSelInd
            If Not blnFound Then
                SetLst(lstFonts, -1)
            End If
        End If

        mblnChangingLst = blnChangingLstTemp
        mblnChangingTxt = blnChangingTxtTemp

        ' Fix-style checkboxes appear only for additional styles at or beyond mintStyAdd1. The
        ' used caption, the auto-delete boxes and right-to-left appear only for the ordinary
        ' styles.
        For intInd = 0 To 10
            chkFixStyle(intInd).Visible = mintCurSty >= mCurStys.mintStyAdd1
        Next
        lblUsedCapt.Visible = mintCurSty < mCurStys.mintStyAdd1
        chkAutoAudAndPhoDelStyle.Visible = mintCurSty < mCurStys.mintStyAdd1
        chkAutoRigAndPuzDelStyle.Visible = mintCurSty < mCurStys.mintStyAdd1
        chkRightToLeft.Visible = mintCurSty < mCurStys.mintStyAdd1
        ' The compose-format panel replaces the auto-text panel only for the AddInf and IPA
        ' additional styles, each of which has its own word and phrase formats in the set.
        Select Case mintCurSty
            Case mCurStys.StyAddIndex(clsVP.menuStyAdd.AddInf)
                SetCbo(cboComposeFormatWrd, mCurStys.meintComposeFormatWrdInf)
                SetCbo(cboComposeFormatPhr, mCurStys.meintComposeFormatPhrInf)
                SetCtrVisible(pnlComposeFormat, True)
                SetCtrVisible(pnlAutoText, False)
            Case mCurStys.StyAddIndex(clsVP.menuStyAdd.IPA)
                SetCbo(cboComposeFormatWrd, mCurStys.meintComposeFormatWrdIpa)
                SetCbo(cboComposeFormatPhr, mCurStys.meintComposeFormatPhrIpa)
                SetCtrVisible(pnlComposeFormat, True)
                SetCtrVisible(pnlAutoText, False)
            Case Else
                SetCtrVisible(pnlComposeFormat, False)
                SetCtrVisible(pnlAutoText, True)
        End Select
        ' Style 0 shows the absolute size box and list; every other style shows the relative size
        ' controls instead, matching how msngSize is stored.
        blnTemp = mintCurSty = 0
        txtSize.Visible = blnTemp
        lstSize.Visible = blnTemp
        txtSizeRel.Visible = Not blnTemp
        lstSizeRel.Visible = Not blnTemp
        If mintCurSty = 0 Then
            mTxtSize.FromSng(mCurSty.msngSize, True)
        Else
            SizeRelSet(mCurSty.msngSize)
        End If
        SetChk(chkStyle(0), mCurSty.mblnBold)
        SetChk(chkStyle(1), mCurSty.mblnItalic)
        SetChk(chkStyle(2), mCurSty.mblnUnderline)
        SetChk(chkStyle(3), mCurSty.mblnStrikeOut)
        SetChk(chkStyle(4), mCurSty.mblnSuperScript)
        SetChk(chkStyle(5), mCurSty.mblnSubScript)
        SetChk(chkStyle(6), mCurSty.mblnHidden)
        SetChk(chkStyle(7), mCurSty.mblnReverse)

        SetChk(chkAutoAudAndPhoDelStyle, mCurSty.mblnAutoAudDel)
        SetChk(chkAutoRigAndPuzDelStyle, mCurSty.mblnAutoRigDel)
        SetChk(chkRightToLeft, mCurSty.mblnRightToLeft)

        mblnChangingCboColorType = True
        SetCbo(cboColorType, mCurSty.meintColorType)
        mblnChangingCboColorType = False

        FixEnable()

        ShowElements()

        mblnChanging = False

    End Sub

    Private Sub optPrivate_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optEditPrivate.CheckedChanged, optEditCommon.CheckedChanged

        Dim intInd As Int32
        If Not mblnInitializeDone Then Exit Sub
        ' Both radio buttons raise this event when the choice changes; only the button that became
        ' checked does anything, so the set is not switched twice.
        If CType(sender, System.Windows.Forms.RadioButton).Checked Then
            If mblnChangingPrivate Then Exit Sub
            intInd = lstStyle.SelectedIndex
            If sender Is optEditCommon Then
                mCurStys = mStysCommon
            Else
                ' The private set is rebuilt as a fresh copy of the common set with the earlier
                ' user overrides laid over it by OverlayProps.
                Dim stysUserOld As clsStys
                stysUserOld = mStysUser
                mStysUser = New clsStys
                mStysUser.CopyFrom(mStysCommon)
                If stysUserOld IsNot Nothing Then
                    mStysUser.OverlayProps(stysUserOld)
                End If
                mCurStys = mStysUser
            End If
            ' The list row from before the switch is passed to RefreshForm, so the same row stays
            ' selected in the other set.
            RefreshForm(intInd)
            ShowElements()
        End If
    End Sub

    Private Sub txtName_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtName.TextChanged
        Dim i As Int32
        Dim strText As String
        If Not mblnInitializeDone Then Exit Sub
        If mblnChangingLst Then Exit Sub

        mblnChangingTxt = True

        'lstName-Liste durchsuchen und Eintrag anzeigen
        i = 1
        strText = LCase(txtName.Text)
        Do While LCase(ObjStr(lstFonts.Items.Item(i - 1), "", "")) < strText And i < lstFonts.Items.Count
            i = i + 1
        Loop
        SetLst(lstFonts, i - 1)

        ' The style receives the name of the selected list entry, not the raw typed text.
        mCurSty.mstrName = ObjStr(lstFonts.SelectedItem, "", "")
        picPreview.Invalidate()

        mblnChangingTxt = False

    End Sub

    Private Sub txtName_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.Enter
        TxtEnter(sender, e)
    End Sub

    Private Sub txtName_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtName.KeyPress
        SetUnsaved()
    End Sub


    ''' <summary>
    ''' Any key in these paragraph-factor boxes marks the settings unsaved; the value itself is
    ''' stored by the Validating handlers.
    ''' </summary>
    Private Sub txtParaFact_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtParaFactEdit.KeyPress, txtParaFactPList.KeyPress, txtParaFactPCard.KeyPress, txtParaFactPCross.KeyPress, txtParaFactAbf.KeyPress, txtParaFactConn.KeyPress, txtParaFactMemo.KeyPress

        SetUnsaved()
    End Sub

    Private Sub txtParaFactEdit_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtParaFactEdit.Validating
        ' The helper validates the text first, then ToSng stores the result as the Edit paragraph
        ' factor of whichever set is being edited.
        mTxtParaFactEdit.Validating(sender, e)
        mCurStys(clsStys.menuParaFactType.Edit) = mTxtParaFactEdit.ToSng
    End Sub
    Private Sub txtParaFactAbf_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtParaFactAbf.Validating
        ' The Abf box feeds the Training paragraph factor of the current set.
        mTxtParaFactAbf.Validating(sender, e)
        mCurStys(clsStys.menuParaFactType.Training) = mTxtParaFactAbf.ToSng
    End Sub

End Class
