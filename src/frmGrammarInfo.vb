' Lets the user browse and edit a list of grammar info entries shown in a virtual ListView, with
' the selected entry's details edited in pnlInfo. CallShow loads a fresh clsGrammarInfos
' collection for gUser, sizes the virtual list to its count and shows the form, and
' RetrieveVirtualItem builds each row on demand from the 1-based collection. Selecting a row first
' writes the previous entry's edits back through GetFromFrmCurInfo, then loads the new entry into
' the controls and remembers it in mCurInfo. Add, Copy and Delete change the collection, resize
' the virtual list and reselect a row. OK writes pending edits and saves the Personal and Common
' locations, while Cancel and closing only hide the form.
Imports System.ComponentModel

Friend Class frmGrammarInfo

    Private Const meintForm As modForms.genuForm = modForms.genuForm.GrammarInfo

    ''' <summary>
    ''' Passed to the Size and ClientSize setters: False while InitializeComponent runs, then the
    ''' result of EarlyInitializeDone, and True once the constructor finishes.
    ''' </summary>
    Private mblnInitializeDone As Boolean

    ''' <summary>
    ''' lvwInfo_Layout does nothing until this many columns exist, so Layout events raised before
    ''' the constructor adds the headers are ignored.
    ''' </summary>
    Friend Const mintN_LVW_COLUMNS_COUNT = 4
    ''' <summary>
    ''' The four column fractions add up to 1.0 of the usable list width.
    ''' </summary>
    Private Const msngLVW_COL_LANG As Single = 0.15
    Private Const msngLVW_COL_ABBREV_TYPE As Single = 0.15
    Private Const msngLVW_COL_SPEAK_TEXT As Single = 0.25
    Private Const msngLVW_COL_ABBREVS As Single = 0.45

    ''' <summary>
    ''' Replaced by a newly loaded collection on every CallShow, so edits that were not saved with
    ''' OK are dropped the next time the form opens; it is Nothing before the first call, which is
    ''' why the handlers check it.
    ''' </summary>
    Private mInfos As clsGrammarInfos
    ''' <summary>
    ''' The entry whose values are currently in the panel controls; GetFromFrmCurInfo writes the
    ''' controls back into it.
    ''' </summary>
    Private mCurInfo As clsGrammarInfo
    Private mblnChangingCbo As Boolean
    ''' <summary>
    ''' Five captions indexed by abbreviation type, also handed to ToListViewItem so list rows and
    ''' cboAbbrevType show the same text.
    ''' </summary>
    Private mstrAbbrevTypeCaption(4) As String

#Region "Initialization etc."
    Public Sub New()
        ' Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        clsMonoProblem.InitializeComponent2(Me)

        mblnInitializeDone = EarlyInitializeDone()
        'Kein gUser, sonst Fehler (s. Arial-Schmunzelmeldung bei Programmstart => Global Init zu spät)
        Ty(Me, ToolTip1, meintForm, Ty("Einstellungen zum Vorsprechen von Grammatik etc.§09899§"), clsUserInterface.menuResolveMode.FirstTime)
        gColors.NewColors(Me, meintForm, clsColors.menuResolveMode.FirstTime)

        ' Kept True only while the combo boxes are being filled.
        mblnChangingCbo = True

        CboFill(cboLocation, Ty("Vorinstalliert#Öffentlich#Persönlich§09900§"), -1) 'clsFile.Rules.intINDEX_LOCATION_xxx
        CboFill(cboSpeakPosition, Ty("An normaler Textposition#Immer vor Hauptbegriff#Immer nach Hauptbegriff§09901§"), -1) 'clsGrammarInfo.Positions.intINDEX_xxx
        mstrAbbrevTypeCaption(0) = Ty("Unbekannt§09902§")
        mstrAbbrevTypeCaption(1) = Ty("Grammatik§09903§")
        mstrAbbrevTypeCaption(2) = Ty("Semantik§09904§")
        mstrAbbrevTypeCaption(3) = Ty("Metatext§09905§")
        mstrAbbrevTypeCaption(4) = Ty("Sonstiges§09906§")
        ' Captions are added in index order, so a combo index equals the caption array index.
        cboAbbrevType.Items.Clear() : For mintI As Integer = 0 To 4 : cboAbbrevType.Items.Add(mstrAbbrevTypeCaption(mintI)) : Next mintI
        SetCbo(cboAbbrevType, -1)

        mblnChangingCbo = False

        With lvwInfo.Columns
            .Add(Ty("Sprache§09907§"))
            .Add(Ty("Texttyp§09908§"))
            .Add(Ty("Text§09909§"))
            .Add(Ty("Abkürzungen§09910§"))
        End With
        ' Called directly once the headers exist, so the columns get their widths before any real
        ' Layout event arrives.
        lvwInfo_Layout(Nothing, Nothing)

        mblnInitializeDone = True
    End Sub

    Friend Sub CallShow()
        ' Cleared before the collection is replaced, so the next selection change writes nothing
        ' into an entry of the old collection.
        mCurInfo = Nothing
        gLangInfos.LangNamesToCbo(cboSpeakLang, clsLangInfo.menuDisplayLang.Current, True, True, True, Nothing, Nothing)
        mInfos = New clsGrammarInfos()
        mInfos.Load(gUser)
        ' The virtual list holds no items of its own; setting its size makes it request exactly
        ' mintNInfo rows.
        lvwInfo.VirtualListSize = mInfos.mintNInfo
        OptionsSet()
        gfrmFrame.ShowWithCmdGen(Me, modForms.genuForm.GrammarInfo)

        'Das fehlt, und ohne diese Zeile werden die Infos nur beim Zugriff auf die Klasse selbst geladen. Das kann aber zu spät sein (z.B. bei Programmstart in ConvertOnStart)!
        gGrammarInfos.Load(gUser) 'Die von mir seit 20.12.06 nicht mehr benötigte ID gilt immernoch
    End Sub

    Public Shadows Property Size() As Size
        Get
            Size = MyBase.Size
        End Get
        Set(ByVal newSize As Size)
            ' The layout mode is adjusted before the base size changes, using the initialization
            ' state.
            SetAutoScaleModeOfSize(Me, newSize, mblnInitializeDone, modForms.genuForm.GrammarInfo, False)
            MyBase.Size = newSize
        End Set
    End Property

    Public Shadows Property ClientSize() As Size
        Get
            ClientSize = MyBase.ClientSize
        End Get
        Set(ByVal newSize As Size)
            SetAutoScaleModeOfClientSize(Me, newSize, mblnInitializeDone, modForms.genuForm.GrammarInfo, False)
            MyBase.ClientSize = newSize
        End Set
    End Property

    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        'Expliziter Aufruf der Activate-Methode in Form-Klassen BTF-spezifisch:
        BTFActivated(Me, modForms.genuForm.GrammarInfo)
    End Sub

    Private Sub Form_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        'Expliziter Aufruf der Shown-Methode in Form-Klassen BTF-spezifisch:
        BTFShown(Me, modForms.genuForm.GrammarInfo)

        MousePointerDefault()

        gHelp.SetTopic(Me, gUser, gWinOpt, Nothing, genuVersion.V1, clsSystems.menuType.Learn)
    End Sub
#End Region

#Region "Form Events"
    Private Sub Form_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Escape acts like Cancel only while that button is visible and enabled.
        If e.KeyChar = Chr(System.Windows.Forms.Keys.Escape) And cmdCancel.Visible And cmdCancel.Enabled Then
            cmdCancel_Click(cmdCancel, New System.EventArgs()) : e.Handled = True
        End If
    End Sub
    Private Sub Form_HelpButtonClicked(sender As Object, e As CancelEventArgs) Handles Me.HelpButtonClicked
        gHelp.ShowHint(False, gWinOpt)
        ' Cancelling the event shows the hint instead of entering the standard context-help mode.
        e.Cancel = True
    End Sub

    Private Sub Form_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If UserIsClosing(Me, e) Then
            ' A close started by the user becomes a hide, and e.Cancel keeps the form instance
            ' alive so it can be shown again.
            If cmdCancel.Visible And cmdCancel.Enabled Then cmdCancel_Click(cmdCancel, New System.EventArgs()) Else HideForm()
            e.Cancel = True
        End If
    End Sub
#End Region

#Region "ListView"
    Private Sub lvwInfo_RetrieveVirtualItem(ByVal sender As Object, ByVal e As System.Windows.Forms.RetrieveVirtualItemEventArgs) Handles lvwInfo.RetrieveVirtualItem
        ' ListView indices start at 0 and the collection at 1, so row 0 maps to mInfo(1).
        Dim item As System.Windows.Forms.ListViewItem = DisplayItem(e.ItemIndex + 1)
        If Not item Is Nothing Then e.Item = item
    End Sub

    Private Sub lvwInfo_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles lvwInfo.ItemSelectionChanged
        Dim intI As Integer

        If mInfos Is Nothing Then SetCtrVisible(pnlInfo, False) : Exit Sub
        ' The old entry must be written back before mCurInfo is cleared, otherwise its pending
        ' edits would be lost.
        GetFromFrmCurInfo()
        mCurInfo = Nothing
        ' With nothing selected intI stays 0, no entry is loaded, and EnableControls hides the
        ' panel.
        If lvwInfo.SelectedIndices.Count > 0 Then intI = lvwInfo.SelectedIndices(0) + 1 Else intI = 0
        If intI >= 1 And intI <= mInfos.mintNInfo Then
            With mInfos.mInfo(intI)
                ' The collection's indexer supplies the entry's deactivate flag, the same flag
                ' GetFromFrmCurInfo writes back.
                .SetToFrm(Me, mInfos(mInfos.mInfo(intI)))
                mCurInfo = mInfos.mInfo(intI)
            End With
        End If
        EnableControls()
    End Sub

    Private Sub GetFromFrmCurInfo()
        Dim blnDeactivate As Boolean

        If mInfos Is Nothing Then Exit Sub
        If mCurInfo Is Nothing Then Exit Sub
        mCurInfo.GetFromFrm(Me, blnDeactivate)
        mInfos(mCurInfo) = blnDeactivate
    End Sub

    Private Sub EnableControls()
        cmdAdd.Enabled = True
        cmdCopy.Enabled = (Not (mCurInfo Is Nothing))
        ' Entries at the Installed location can be copied but never deleted.
        cmdDelete.Enabled = (Not (mCurInfo Is Nothing)) AndAlso (mCurInfo.meintLocation <> clsFile.menuLocation.Installed)
        SetCtrVisible(pnlInfo, Not (mCurInfo Is Nothing))
    End Sub

    Private Function DisplayItem(ByVal vintIInfo As Integer) As System.Windows.Forms.ListViewItem
        If mInfos Is Nothing Then Return Nothing
        If vintIInfo < 1 Or vintIInfo > mInfos.mintNInfo Then Return Nothing
        Return mInfos.mInfo(vintIInfo).ToListViewItem(mstrAbbrevTypeCaption)
    End Function

    Private Sub lvwInfo_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles lvwInfo.Layout
        Dim intWidth As Integer

        If lvwInfo.Columns.Count < mintN_LVW_COLUMNS_COUNT Then Exit Sub
        ' For example, if the client width minus Pix(1) is 400, the columns become 60, 60, 100 and
        ' 180 pixels wide.
        intWidth = lvwInfo.ClientSize.Width - Pix(1)
        lvwInfo.Columns(0).Width = CInt(intWidth * msngLVW_COL_LANG)
        lvwInfo.Columns(1).Width = CInt(intWidth * msngLVW_COL_ABBREV_TYPE)
        lvwInfo.Columns(2).Width = CInt(intWidth * msngLVW_COL_SPEAK_TEXT)
        lvwInfo.Columns(3).Width = CInt(intWidth * msngLVW_COL_ABBREVS)
    End Sub
#End Region

#Region "cmd-Buttons"
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        HideForm()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        OptionsGet()
        ' Edits of the shown entry are written back before saving; Personal is saved for gUser and
        ' Common with Nothing.
        GetFromFrmCurInfo()
        mInfos.Save(clsFile.menuLocation.Personal, gUser)
        mInfos.Save(clsFile.menuLocation.Common, Nothing)
        HideForm()
    End Sub

    Private Sub HideForm()
        FormHide(Me, modForms.genuForm.GrammarInfo)
    End Sub

    Private Sub OptionsSet()
    End Sub

    Private Sub OptionsGet()
    End Sub

    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        If mInfos Is Nothing Then Exit Sub
        ' New entries always start at the Common location; selecting the new last row fires
        ' ItemSelectionChanged, which loads it into the panel.
        mInfos.Add(New clsGrammarInfo(clsFile.menuLocation.Common))
        lvwInfo.VirtualListSize = mInfos.mintNInfo
        With lvwInfo
            .Items(mInfos.mintNInfo - 1).Selected = True
        End With
        SecureSetFocus(txtSpeakText)
    End Sub

    Private Sub cmdCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCopy.Click
        If mInfos Is Nothing Then Exit Sub
        If mCurInfo Is Nothing Then UnexpectedCase("") : Exit Sub
        ' The copy is built from mCurInfo but is also placed at the Common location, so copying an
        ' Installed entry gives one that can be deleted.
        mInfos.Add(New clsGrammarInfo(clsFile.menuLocation.Common, mCurInfo))
        lvwInfo.VirtualListSize = mInfos.mintNInfo
        With lvwInfo
            .Items(mInfos.mintNInfo - 1).Selected = True
        End With
        SecureSetFocus(txtSpeakText)
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Dim intI As Integer

        If mInfos Is Nothing Then Exit Sub
        If mCurInfo Is Nothing Then UnexpectedCase("") : Exit Sub
        If mCurInfo.meintLocation = clsFile.menuLocation.Installed Then UnexpectedCase("") : Exit Sub 'Darf nicht passieren
        ' The position is taken before removal, since the entry is no longer found afterwards.
        intI = mInfos.IndexOf(mCurInfo)
        mInfos.Remove(mCurInfo)
        lvwInfo.VirtualListSize = mInfos.mintNInfo
        lvwInfo.Scrollable = False
        lvwInfo.Scrollable = True
        lvwInfo.Refresh()
        ' The new selection is kept between the first and last remaining row; with nothing left no
        ' row is selected, and the panel stays as it was.
        If mInfos.mintNInfo > 0 Then lvwInfo.Items(MinMaxInt(intI - 1, 0, mInfos.mintNInfo - 1)).Selected = True
        SecureSetFocus(txtSpeakText)

    End Sub

    Private Sub cmdSort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSort.Click
        If mInfos Is Nothing Then Exit Sub
        MousePointerHourglass()
        ' Only the collection order changes here; Refresh makes the list request its rows again in
        ' the new order.
        mInfos.Sort()
        lvwInfo.Refresh()
        MousePointerDefault()
    End Sub

    Private Sub cmdToClipboard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdToClipboard.Click
    End Sub

    Private Sub cmdFromClipboard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFromClipboard.Click
    End Sub
#End Region

End Class
