' Implements the dictionary options dialog. The constructor maps designer controls into
' two-element arrays, sets up the two numeric text boxes and fills every combo box with localized
' item lists and the installed font families. CallShow must run before the form is displayed. It
' stores the RTF search object, lays out and shows or hides controls depending on whether a
' dictionary is installed, and loads the stored options into the controls through gWinOpt. OK
' writes the control values back through gWinOpt with the same search object; Cancel and Escape
' only hide the form.
Option Strict On
Option Explicit On

Friend Class frmDictOpt
    Inherits System.Windows.Forms.Form
    Const meintForm As genuForm = genuForm.DictOpt

    Private mblnInitializeDone As Boolean

    Friend mTxtMaxWrd As clsTxtNum
    Friend mTxtMaxPhr As clsTxtNum

    Friend mCall_RtfSearch As clsDictRtfSearch
    ''' <summary>
    ''' Index 0 of each array belongs with the txtMaxWrd box and index 1 with the txtMaxPhr box, so
    ''' one handler can update a matching set of controls from a single index.
    ''' </summary>
    Friend cboGroup() As System.Windows.Forms.ComboBox = New System.Windows.Forms.ComboBox(1) {} : Friend cboMax() As System.Windows.Forms.ComboBox = New System.Windows.Forms.ComboBox(1) {}
    Friend chkMeanSent() As System.Windows.Forms.CheckBox = New System.Windows.Forms.CheckBox(1) {}
    Private lblTogether() As System.Windows.Forms.Label = New System.Windows.Forms.Label(1) {}
    Private txtMax() As System.Windows.Forms.TextBox = New System.Windows.Forms.TextBox(1) {}

    Public Sub New()
        MyBase.New()

        InitializeComponent()
        clsMonoProblem.InitializeComponent2(Me)

        ' The designer controls exist only after InitializeComponent, so the arrays can be filled
        ' only at this point; the handlers and CallShow index these arrays.
        cboGroup(0) = cboGroup_0 : cboGroup(1) = cboGroup_1 : cboMax(0) = cboMax_0 : cboMax(1) = cboMax_1 : chkMeanSent(0) = chkMeanSent_0 : chkMeanSent(1) = chkMeanSent_1 : lblTogether(0) = lblTogether_0 : lblTogether(1) = lblTogether_1 : txtMax(0) = txtMaxWrd : txtMax(1) = txtMaxPhr
        mTxtMaxWrd = New clsTxtNum(txtMaxWrd, True, True, False, 1, 100, 1, 10, 10, "", "", False, -1, False)
        mTxtMaxPhr = New clsTxtNum(txtMaxPhr, True, True, False, 1, 100, 1, 10, 10, "", "", False, -1, False)

        ' The flag is set to True unconditionally at the end of the constructor. Whatever
        ' EarlyInitializeDone returns only decides whether guarded handlers react during the fill
        ' steps in between.
        mblnInitializeDone = EarlyInitializeDone()


        gCharSets.CboFill(cboCharset)

        For Each lfntFamily As FontFamily In Drawing.FontFamily.Families
            cboFontName.Items.Add(lfntFamily.Name)
        Next
        ' Preselects the entry named "arial" from the font family list just built.
        SetCbo(cboFontName, "arial", False)
        Ty(Me, ToolTip1, genuForm.DictOpt, Ty("Einstellungen zum Wörterbuch§07082§"), clsUserInterface.menuResolveMode.FirstTime)
        gColors.NewColors(Me, genuForm.DictOpt, clsColors.menuResolveMode.FirstTime)
        Dim lintIndexMean, i As Integer
        For lintIndexMean = 0 To 1
            ' Both index groups get identical lists. cboMax ends up with eleven items: item 0 is
            ' the "all" entry and items 1 to 10 read "Maximal 1" to "Maximal 10", so an item's
            ' index equals its limit.
            CboFill(cboGroup(lintIndexMean), Ty("Aus der ersten Gruppe#Aus jeder Gruppe§00953§"), -2)
            CboFill(cboMax(lintIndexMean), Ty("Alle {{Stichwörter / Phrasen}}§00954§"), -2)
            For i = 1 To 10
                cboMax(lintIndexMean).Items.Add(Tx(Ty("Maximal ~1§00955§"), CultStr(i)))
            Next
        Next lintIndexMean

        CboFill(cboRTFFontSize, frmDict.mstrRTF_FONT_SIZE, 4)

        CboFill(cboMedPlay, Ty("Sofort inkl. Blättern#Sofort beim Suchen#Nur auf Mausklick#Nie§00956§"), 0)
        CboFill(cboFocusAfterSearch, Ty("Liste der Suchergebnisse#Wörterbucheintrag#Auswahl zum Speichern#Blättern-Liste#Textfeld für neuen Suchbegriff§09298§"), 0)

        CboFill(Me.cboEnterConjPatterns, Ty("Nicht eintragen#Als Lernhilfen eintragen#Als kursiven Text eintragen§09657§"), 1)
        CboFill(Me.cboEnterGrammarHints, Ty("Nicht eintragen#Als Lernhilfen eintragen#Als kursiven Text eintragen§09658§"), 1)
        CboFill(Me.cboEnterForms, Ty("Nicht eintragen#Als Lernhilfen eintragen#Als Formen eintragen#Als Stichwörter eintragen§09659§"), 2)

        mblnInitializeDone = True
    End Sub
    ''' <summary>
    ''' Must be called before showing. vRtfSearch is stored for OptionsSet and OptionsGet, and
    ''' HasFolder decides whether the RTF search panel is visible.
    ''' </summary>
    Friend Sub CallShow(ByVal vblnDictInstalled As Boolean, ByVal vRtfSearch As clsDictRtfSearch)
        Dim indexMean As Short

        mCall_RtfSearch = vRtfSearch
        pnlRtfSearch.Visible = mCall_RtfSearch.HasFolder
        If mCall_RtfSearch.HasFolder Then lblRtfSearch.Text = Tx(Ty("Suchfeld für S+ordner '~1'§08097§"), mCall_RtfSearch.mstrFolder)

        ShowControls()

        For indexMean = 0 To 1
            cboGroup(indexMean).Visible = vblnDictInstalled
            cboMax(indexMean).Visible = vblnDictInstalled
            ' With a dictionary installed, the text box sits Pix(24) below the visible cboMax.
            ' Otherwise it takes the hidden combo's position, and its label follows 2 scaled
            ' pixels lower.
            txtMax(indexMean).Top = cboMax(indexMean).Top + IIfInt(vblnDictInstalled, Pix(24), Pix(0))
            lblTogether(indexMean).Top = txtMax(indexMean).Top + Pix(2)
        Next indexMean
        chkPhraseSingle.Visible = vblnDictInstalled

        ' Loads the options after the layout step; if this changes chkRtfSearch, its handler calls
        ' ShowControls again.
        OptionsSet()
        gfrmFrame.ShowWithCmdGen(Me, genuForm.DictOpt)
    End Sub
    Public Overloads Property Size() As System.Drawing.Size
        Get
            Size = MyBase.Size
        End Get
        Set(ByVal Value As System.Drawing.Size)
            ' The scaling helper is called before the base size changes and is told whether
            ' construction has finished.
            SetAutoScaleModeOfSize(Me, Value, mblnInitializeDone, meintForm, False)
            MyBase.Size = Value
        End Set
    End Property
    Public Overloads Property ClientSize() As System.Drawing.Size
        Get
            ClientSize = MyBase.ClientSize
        End Get
        Set(ByVal Value As System.Drawing.Size)
            SetAutoScaleModeOfClientSize(Me, Value, mblnInitializeDone, meintForm, False)
            MyBase.ClientSize = Value
        End Set
    End Property
    Private Sub Form_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        BTFActivated(Me, genuForm.DictOpt)
    End Sub
    Private Sub Form_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        BTFShown(Me, genuForm.DictOpt)
        MousePointerDefault()
        gHelp.SetTopic(Me, gUser, gWinOpt, Nothing, genuVersion.V1, clsSystems.menuType.Learn)
    End Sub
    Private Sub OptionsSet()
        gWinOpt.SetToFrm(Me, mCall_RtfSearch)
    End Sub

    Private Sub OptionsGet()
        gWinOpt.GetFromFrm(Me, mCall_RtfSearch)
    End Sub
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' Control values are read back only on OK; Cancel skips OptionsGet, so the stored options
        ' stay as they were.
        OptionsGet()
        FormHide(Me, genuForm.DictOpt)
    End Sub
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        FormHide(Me, genuForm.DictOpt)
    End Sub
    Private Sub Form_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.HelpButtonClicked
        gHelp.ShowHint(False, gWinOpt)
        ' Cancelling the event stops the standard WinForms help-button behaviour after the hint is
        ' shown.
        e.Cancel = True
    End Sub
    Private Sub chkEnterMedRef_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkEnterMedRef.CheckStateChanged
        ' Ignores state changes until initialization is flagged as done.
        If Not mblnInitializeDone Then Exit Sub

        chkEnterMedFile.Visible = BlnOfChk(chkEnterMedRef)
    End Sub
    Private Sub chkMeanSent_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkMeanSent_1.CheckStateChanged, chkMeanSent_0.CheckStateChanged

        Dim i As Short
        If Not mblnInitializeDone Then Exit Sub

        ' IndexOfName turns the sender's name into the index shared by all the control arrays.
        ' Unchecking a box disables its max combo, its text box and its group combo.
        i = IndexOfName(DirectCast(sender, CheckBox).Name)
        cboMax(i).Enabled = BlnOfChk(chkMeanSent(i))
        txtMax(i).Enabled = BlnOfChk(chkMeanSent(i))
        cboGroup(i).Enabled = BlnOfChk(chkMeanSent(i))
    End Sub
    Private Sub Form_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Select Case e.KeyChar
            ' Escape runs the same path as the Cancel button and marks the key as handled.
            Case ChrW(Keys.Escape)
                cmdCancel_Click(Nothing, Nothing)
                e.Handled = True
        End Select
    End Sub
    ''' <summary>
    ''' This handler has no initialization guard, so it also runs during construction; that is
    ''' harmless because ShowControls only sets visibility.
    ''' </summary>
    Private Sub chkRtfSearch_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkRtfSearch.CheckStateChanged
        ShowControls()
    End Sub
    ''' <summary>
    ''' The font name and charset controls and their labels are visible only while chkRtfSearch is
    ''' checked.
    ''' </summary>
    Private Sub ShowControls()
        Dim lblnVisible As Boolean
        lblnVisible = BlnOfChk(chkRtfSearch)
        cboFontName.Visible = lblnVisible
        lblFontName.Visible = lblnVisible
        cboCharset.Visible = lblnVisible
        lblCharSet.Visible = lblnVisible
    End Sub

End Class
