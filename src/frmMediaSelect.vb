' A dialog that lets the user either pick an existing media collection from a filtered list or
' name a new one in a chosen location, and returns the choice as a clsMediaCollInfo. CallShow
' stores the caller's filters, builds mMediaCollList, fills the list box and sets control states.
' It then shows the form through gfrmFrame.ShowWithCmdGen and reads mRetVal once that call
' returns. cmdOK_Click and cmdCancel_Click set mRetVal and hide the form. EnableControls reruns on
' option or selection changes, FillLst on filter changes, and every text box event goes through
' SetDestFileBase to keep the suggested name prefix in place.
Option Explicit On
Option Strict On

Friend Class frmMediaSelect
    'Purpose : Let the user select or create a media collection

    'CAUTION: differing identically named FORM code for V6 and V7


    Private Const meintForm As genuForm = genuForm.MediaSelect

    ''' <summary>
    ''' Holds EarlyInitializeDone's result during construction and True afterwards; the
    ''' CheckedChanged handlers do nothing while it is False, and the Size setters receive it.
    ''' </summary>
    Private mblnInitializeDone As Boolean
    ''' <summary>
    ''' Media type requested by the caller; genuMT.Unknown lets OK accept a selected collection of
    ''' any type.
    ''' </summary>
    Private meintMT As genuMT
    Private mISOLang As clsISOLang
    Private mblnAllowInstalled As Boolean
    Private mblnOnlyUserGenerated As Boolean
    ''' <summary>
    ''' When False, OK on a user collection asks whether to make it the default destination for new
    ''' media files.
    ''' </summary>
    Private mblnHasDestForNew As Boolean

    ''' <summary>
    ''' Result handed back by CallShow; Nothing after Cancel or a user close.
    ''' </summary>
    Private mRetVal As clsMediaCollInfo

    ''' <summary>
    ''' Name prefix from SuggestNameUser that SetDestFileBase keeps at the start of the new
    ''' collection name.
    ''' </summary>
    Private mstrMedCollNewFileBase As String

    ''' <summary>
    ''' Built in CallShow before FillLst, which refreshes the list through it.
    ''' </summary>
    Private mMediaCollList As clsMediaCollList


    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        clsMonoProblem.InitializeComponent2(Me)

        mblnInitializeDone = EarlyInitializeDone()

        ' The order of these entries must match the index mapping in cmdOK_Click (0 Personal, 1
        ' Common).
        CboFill(Me.cboLocation, Ty("Im persönlichen Media-Ordner#Im öffentlichen Media-Ordner§07892§"), 0)

        Ty(Me, Me.ToolTip1, genuForm.MediaSelect, Ty("Media-Sammlung auswählen§07891§"), clsUserInterface.menuResolveMode.FirstTime)
        gColors.NewColors(Me, genuForm.MediaSelect, clsColors.menuResolveMode.FirstTime)

        mblnInitializeDone = True
    End Sub

    ''' <summary>
    ''' Returns the chosen or newly described collection, or Nothing if cancelled; rblnSetDestForNew
    ''' comes back True only for a user-source result whose chkSetDestForNew is checked.
    ''' </summary>
    Friend Function CallShow( _
    ByVal veintMT As genuMT, _
    ByVal vISOLang As clsISOLang, _
    ByVal vblnAllowInstalled As Boolean, _
    ByVal vblnOnlyUserGenerated As Boolean, _
    ByVal vblnHasDestForNew As Boolean, _
    ByRef rblnSetDestForNew As Boolean _
    ) As clsMediaCollInfo


        meintMT = veintMT
        mISOLang = vISOLang
        mblnAllowInstalled = vblnAllowInstalled
        mblnOnlyUserGenerated = vblnOnlyUserGenerated
        mblnHasDestForNew = vblnHasDestForNew

        Me.lblStandardInfo.Text = _
            Ty("Wenn Sie diese Option aktivieren, dient die Media-Sammlung als Standard-Speicherort für neue Media-Dateien, die Sie mit der Funktion 'Bearbeiten / Media-Dateien' für die aktuelle V+datei erstellen oder auswählen.§07893§")

        'initialize choices for new collection
        mstrMedCollNewFileBase = clsMediaCollInfo.SuggestNameUser(meintMT, mISOLang)
        ' For example, a suggested base of "XY_" starts the box as "XY_Main".
        Me.txtMedCollNew.Text = mstrMedCollNewFileBase & "Main"

        'must be up-to-date before FillLst
        mMediaCollList = New clsMediaCollList( _
            gInstallInfo, gLangInfos, gUser, _
            genuVersion.V5, _
            Nothing, _
            True _
            )

        FillLst()

        ' With nothing matching the filters, the new-collection option is selected so the dialog
        ' opens on a usable choice.
        If Me.lstMedColls.Items.Count = 0 Then
            SetOpt(Me.optMedCollNew, True)
        End If

        OptionsSet()
        EnableControls()


        gfrmFrame.ShowWithCmdGen(Me, genuForm.MediaSelect)


        ' Collections from other sources never set the destination flag, even if the check box is
        ' checked.
        If Not mRetVal Is Nothing Then
            If mRetVal.meintSource = clsMediaCollInfo.menuSource.User Then
                rblnSetDestForNew = BlnOfChk(chkSetDestForNew)
            Else
                rblnSetDestForNew = False
            End If
        Else
            rblnSetDestForNew = False
        End If


        CallShow = mRetVal
    End Function

    ''' <summary>
    ''' Passes the new size and the initialization flag to SetAutoScaleModeOfSize before applying it
    ''' to the base form; ClientSize below does the same.
    ''' </summary>
    Public Shadows Property Size() As System.Drawing.Size
        Get
            Size = MyBase.Size
        End Get
        Set(ByVal Value As System.Drawing.Size)
            SetAutoScaleModeOfSize( _
                Me, Value, mblnInitializeDone, genuForm.MediaSelect, False _
               )
            MyBase.Size = Value
        End Set
    End Property

    Public Shadows Property ClientSize() As System.Drawing.Size
        Get
            ClientSize = MyBase.ClientSize
        End Get
        Set(ByVal Value As System.Drawing.Size)
            SetAutoScaleModeOfClientSize( _
                Me, Value, mblnInitializeDone, genuForm.MediaSelect, False _
               )
            MyBase.ClientSize = Value
        End Set
    End Property

    Private Sub Form_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated
        BTFActivated(Me, meintForm)
    End Sub

    Private Sub Form_Shown(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Shown
        BTFShown(Me, meintForm)

        MousePointerDefault()

        gHelp.SetTopic(Me, gUser, gWinOpt, Nothing, genuVersion.V1, clsSystems.menuType.Learn)
    End Sub

    ''' <summary>
    ''' Checking "all media types" passes genuMT.Unknown and "all languages" passes Nothing as
    ''' filters; the selected item's text is remembered and passed to SetLst after the refresh.
    ''' </summary>
    Private Sub FillLst()
        Dim eintMTX As genuMT
        Dim mISOLangX As clsISOLang


        If BlnOfChk(chkAllMedTypes) Then
            eintMTX = genuMT.Unknown
        Else
            eintMTX = meintMT
        End If

        If BlnOfChk(chkAllISOLangs) Then
            mISOLangX = Nothing
        Else
            mISOLangX = mISOLang
        End If


        Dim strMedCollSelected As String = ""
        If Not Me.lstMedColls.SelectedItem Is Nothing Then
            strMedCollSelected = Me.lstMedColls.SelectedItem.ToString
        End If

        mMediaCollList.RefreshLstMediaColl( _
            Me.lstMedColls, eintMTX, mISOLangX, _
            mblnAllowInstalled, mblnOnlyUserGenerated _
            )

        SetLst(Me.lstMedColls, strMedCollSelected)
    End Sub

    ''' <summary>
    ''' New mode enables the name and location controls, existing mode the list and its filters; OK
    ''' and the default-destination controls follow the branch taken below.
    ''' </summary>
    Private Sub EnableControls()
        Me.cboLocation.Enabled = BlnOfOpt(Me.optMedCollNew)
        Me.txtMedCollNew.Enabled = BlnOfOpt(Me.optMedCollNew)

        Me.lstMedColls.Enabled = BlnOfOpt(Me.optMedCollExisting)
        Me.chkAllISOLangs.Enabled = BlnOfOpt(Me.optMedCollExisting)
        Me.chkAllMedTypes.Enabled = BlnOfOpt(Me.optMedCollExisting)

        Dim blnEnable2 As Boolean
        If BlnOfOpt(Me.optMedCollNew) Then
            'OK if new name
            Me.cmdOK.Enabled = _
                Not String.IsNullOrEmpty(Me.txtMedCollNew.Text) And _
                Me.cboLocation.SelectedIndex >= 0
            ' The default-destination controls are shown whenever a new collection is being named.
            blnEnable2 = True
        ElseIf Not Me.lstMedColls.SelectedItem Is Nothing Then
            'OK if item selected with correct media type
            Dim rec As clsMediaCollInfo = _
                CType(Me.lstMedColls.SelectedItem, clsMediaCollInfo)
            Dim blnEnable As Boolean
            ' A requested type of Unknown accepts any selected collection.
            blnEnable = (rec.meintMedType = meintMT) Or (meintMT = genuMT.Unknown)
            Me.cmdOK.Enabled = blnEnable
            ' Shows the default-destination controls only when OK is allowed and the collection
            ' comes from the user source.
            blnEnable2 = blnEnable And rec.meintSource = clsMediaCollInfo.menuSource.User
        Else
            'OK only if new name
            Me.cmdOK.Enabled = False
            blnEnable2 = False
        End If

        Me.lblSettings.Visible = blnEnable2
        Me.chkSetDestForNew.Visible = blnEnable2
        Me.lblStandardInfo.Visible = blnEnable2
    End Sub

    ''' <summary>
    ''' Selects the editable part after the prefix; with text "XY_Main" and a three-character base,
    ''' the selection starts at 3 and covers "Main".
    ''' </summary>
    Private Sub txtMedCollNew_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMedCollNew.Enter
        SetDestFileBase()

        If Not String.IsNullOrEmpty(mstrMedCollNewFileBase) Then
            Me.txtMedCollNew.SelectionStart = mstrMedCollNewFileBase.Length
            Me.txtMedCollNew.SelectionLength = Len(txtMedCollNew.Text) - mstrMedCollNewFileBase.Length
        End If
    End Sub

    Private Sub txtMedCollNew_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtMedCollNew.KeyUp
        SetDestFileBase()
    End Sub

    Private Sub txtMedCollNew_MouseClick(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles txtMedCollNew.MouseClick
        SetDestFileBase()
    End Sub

    ''' <summary>
    ''' Resetting Text inside SetDestFileBase raises TextChanged again, but the prefix test then
    ''' passes, so the chain stops after one extra call.
    ''' </summary>
    Private Sub txtMedCollNew_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMedCollNew.TextChanged
        SetDestFileBase()
    End Sub

    Private Sub txtMedCollNew_Validated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMedCollNew.Validated
        SetDestFileBase()
    End Sub

    ''' <summary>
    ''' The prefix test ignores case; text that no longer begins with the base gets the base put
    ''' back in front of the part from position base length + 1 onward.
    ''' </summary>
    Private Sub SetDestFileBase()
        'prevent changes to start of file name (deleted users may reuse short names of past users!)
        '>> prevent deletion or modification of the user's file base (but ignore case!)

        If Not StrBeginsWith(Me.txtMedCollNew.Text, mstrMedCollNewFileBase, True) Then
            ' Example: base "XY_" and the user deletes "Y", leaving "X_Main"; Mid from position 4
            ' gives "ain", so the text becomes "XY_ain".
            Me.txtMedCollNew.Text = mstrMedCollNewFileBase & Mid(Me.txtMedCollNew.Text, mstrMedCollNewFileBase.Length + 1)
        End If

        'prevent setting the cursor or selection start within file base
        'and selecting the file base
        If Me.txtMedCollNew.SelectionStart < mstrMedCollNewFileBase.Length Then
            Dim intSelectionLength As Integer
            intSelectionLength = _
                MaxInt( _
                (Me.txtMedCollNew.SelectionStart + Me.txtMedCollNew.SelectionLength) - mstrMedCollNewFileBase.Length, _
                0 _
                )
            Me.txtMedCollNew.SelectionStart = mstrMedCollNewFileBase.Length
            Me.txtMedCollNew.SelectionLength = intSelectionLength
        End If
    End Sub

    ''' <summary>
    ''' Esc acts as Cancel and Enter as OK, each only when that button is visible and enabled.
    ''' </summary>
    Private Sub Form_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        If eventArgs.KeyChar = Chr(System.Windows.Forms.Keys.Escape) And Me.cmdCancel.Visible And Me.cmdCancel.Enabled = True Then
            cmdCancel_Click(Me.cmdCancel, New System.EventArgs())
            eventArgs.Handled = True
        ElseIf eventArgs.KeyChar = ControlChars.Cr And Me.cmdOK.Visible And Me.cmdOK.Enabled = True Then
            cmdOK_Click(Me.cmdOK, New System.EventArgs())
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub Form_HelpButtonClicked(ByVal eventSender As Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        gHelp.ShowHint(False, gWinOpt)
        eventArgs.Cancel = True
    End Sub

    ''' <summary>
    ''' A user close is routed through Cancel and the close itself is cancelled, so the form is
    ''' hidden rather than closed.
    ''' </summary>
    Private Sub Form_FormClosing(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        'UPGRADE_NOTE: Form_QueryUnload-Methode durch Ereignis überladen. "FormClosing" Anklicken, um weitere Informationen zu erhalten. Aktualisiert am: 3/25/2003
        If UserIsClosing(Me, eventArgs) Then
            cmdCancel_Click(Me.cmdCancel, New System.EventArgs())
            eventArgs.Cancel = True
        End If
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        mRetVal = Nothing
        HideForm()
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        Dim strPath As String
        Dim eintLocation As clsFile.menuLocation


        OptionsGet()


        If BlnOfOpt(Me.optMedCollNew) Then
            'create new collection
            Select Case Me.cboLocation.SelectedIndex
                Case 0
                    eintLocation = clsFile.menuLocation.Personal
                Case 1
                    eintLocation = clsFile.menuLocation.Common
                Case 2
                    eintLocation = clsFile.menuLocation.Installed
                Case Else
                    eintLocation = clsFile.menuLocation.Personal
                    UnexpectedCase("")
            End Select

            ' The new collection is described by the media folder path of the chosen location plus
            ' the typed name.
            strPath = gInstallInfo.Path(eintLocation, clsFile.menuFolder.Media, gUser)
            mRetVal = New clsMediaCollInfo( _
                genuVersion.V5, strPath, Me.txtMedCollNew.Text, eintLocation)
        ElseIf Not Me.lstMedColls.SelectedItem Is Nothing Then
            'use existing collection
            mRetVal = CType(Me.lstMedColls.SelectedItem, clsMediaCollInfo)
        Else
            'shouldn't have been able to click OK in this case
            mRetVal = Nothing
        End If

        ' Asks only when the caller has no default destination, the check box is enabled but
        ' unchecked, and the result comes from the user source.
        If Not mblnHasDestForNew And _
        Me.chkSetDestForNew.Enabled And _
        Not BlnOfChk(Me.chkSetDestForNew) And _
        mRetVal.meintSource = clsMediaCollInfo.menuSource.User Then
            Dim strMsg As String
            strMsg = _
                Tx( _
                Ty("Bislang wurde für den Media-Typ '~1' nicht festgelegt, wohin neue Media-Dateien gespeichert werden sollen.§09485§"), _
                New String() {gMedType(meintMT).Name} _
                ) & vbNewLine & vbNewLine & _
                Tx( _
                Ty("Möchten Sie die Media-Sammlung '~1' als Standard-Zielsammlung für neue Dateien festlegen?§09486§"), _
                New String() {mRetVal.mstrFileBase} _
                )
            Select Case _
                MsgBoxNormal( _
                    strMsg, _
                    MsgBoxStyle.YesNoCancel, _
                    Ty("Media-Sammlung als Standard für neue Dateien verwenden?§09487§") _
                    )
                ' Yes checks the box, so CallShow returns rblnSetDestForNew as True.
                Case MsgBoxResult.Yes
                    SetChk(Me.chkSetDestForNew, True)
                Case MsgBoxResult.No
                    'OK, continue
                Case MsgBoxResult.Cancel
                    'quit, no changes made
                    Exit Sub
            End Select
        End If


        HideForm()
    End Sub

    Private Sub HideForm()
        FormHide(Me, genuForm.MediaSelect)
    End Sub

    Private Sub OptionsSet()

    End Sub

    Private Sub OptionsGet()

    End Sub

    ''' <summary>
    ''' Refilling the list applies the changed media type or language filter.
    ''' </summary>
    Private Sub chkMISC_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkAllMedTypes.CheckedChanged, chkAllISOLangs.CheckedChanged
        '****** chkMISC_CheckedChanged ******
        'Purpose:   called when any simple check box is changed

        If Not mblnInitializeDone Then
            'ignore changes being setup
            '  (especially false changes while resizing)
            Exit Sub
        End If

        FillLst()
    End Sub

    Private Sub optMISC_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optMedCollNew.CheckedChanged, optMedCollExisting.CheckedChanged
        '****** optMISC_CheckedChanged ******
        'Purpose:   called when any simple option  is changed

        If Not Me.mblnInitializeDone Then
            'ignore changes being setup
            '  (especially false changes while resizing)
            Exit Sub
        End If

        EnableControls()
    End Sub

    ''' <summary>
    ''' A double-click confirms like OK, but only when OK is currently allowed.
    ''' </summary>
    Private Sub lstMedColls_DoubleClick(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles lstMedColls.DoubleClick
        If Me.cmdOK.Visible And Me.cmdOK.Enabled Then
            cmdOK_Click(Me.cmdOK, New System.EventArgs)
        End If
    End Sub

    ''' <summary>
    ''' A new selection can change whether OK is allowed and whether the default-destination
    ''' controls are shown.
    ''' </summary>
    Private Sub lstMedColls_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstMedColls.SelectedIndexChanged
        EnableControls()
    End Sub

End Class
