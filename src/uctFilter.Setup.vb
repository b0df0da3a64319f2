' Sets up the filter user control, where the user selects entries either through a chapter
' directory view or through a criteria grid, and can then combine, limit and count that selection.
' The constructor picks MDI-child or modal mode, wraps the numeric text boxes, builds the chapter,
' combo and selection helpers, loads texts and colors, and creates the filter table. CallShow
' stores the caller's action and options, resets state through CallShow2, shows the control
' through the main frame and returns the result and caption. mblnShowingCrit decides which view
' FormShown prepares and which button ColorsChanged highlights. mblnInitializeDone and
' mblnChanging keep the combo handlers from acting during construction and during programmatic
' refills.
Partial Friend Class uctFilter
    Inherits System.Windows.Forms.UserControl

    Public WithEvents cmdOptions As System.Windows.Forms.Button
    Public WithEvents cboChapter_3 As System.Windows.Forms.ComboBox
    Public WithEvents txtUnitCountTo As System.Windows.Forms.TextBox
    Public WithEvents txtUnitCountFrom As System.Windows.Forms.TextBox
    Public WithEvents lblUnitCountFrom As System.Windows.Forms.Label
    Public WithEvents lblUnitCountTo As System.Windows.Forms.Label
    Public WithEvents cboUnitCount As System.Windows.Forms.ComboBox
    Public WithEvents chkShowChapter As System.Windows.Forms.CheckBox
    Public WithEvents chkShowFilter As System.Windows.Forms.CheckBox
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents lblLimit As System.Windows.Forms.Label
    Public WithEvents cmdCancel As System.Windows.Forms.Button

    Private meintFilterRowFT(0) As modMain.genuFT 'to exclude endless recursion when changing focus
    Private mstrFilterRowField(0) As String 'to exclude endless recursion when changing focus

#Region " " 'Windows Form Designer generated code 

    Public Sub New()
        MyBase.New()


        ' The mode must be known before InitializeComponent and before the wrappers below, because
        ' it decides the buttons, the size limits and the parent type passed to clsUctInfo.
        If gNotify.Filter_mblnMdiChild Then
            meintForm = genuForm.Filter_MdiChild
        Else
            meintForm = genuForm.Filter_Modal
        End If


        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        clsMonoProblem.InitializeComponent2(Me)  'Mono2VB

        'Bring button to front
        Me.cmdFilterCount.BringToFront()

        'Create text controls
        mTxtAgeFrom = New clsTxtNum(txtAgeFrom, False, True, False, 0, 9999, 1, 10, 0, "", "", False, -1, False)
        ' Each From box gets its lower bound (0) as its ninth argument and each To box its upper
        ' bound (9999, 999 or 100), so a fresh pair spans the whole range. Only the limit box
        ' passes True as its second argument, and only the value pair passes False as its third.
        mTxtAgeTo = New clsTxtNum(txtAgeTo, False, True, False, 0, 9999, 1, 10, 9999, "", "", False, -1, False)
        mTxtUnitCountFrom = New clsTxtNum(txtUnitCountFrom, False, True, False, 0, 999, 1, 10, 0, "", "", False, -1, False)
        mTxtUnitCountTo = New clsTxtNum(txtUnitCountTo, False, True, False, 0, 999, 1, 10, 999, "", "", False, -1, False)
        mTxtValFrom = New clsTxtNum(txtValFrom, False, False, False, 0, 100, 1, 10, 0, "", "", False, -1, False)
        mTxtValTo = New clsTxtNum(txtValTo, False, False, False, 0, 100, 1, 10, 100, "", "", False, -1, False)
        mTxtLimit = New clsTxtNum(txtLimit, True, False, False, 0, 999999, 1, 10, 0, "", "", False, -1, False)

        'UctInfo creation: A usercontrol gets its cmdBack and cmdNext and lblLoc from the treeview.
        If meintForm = genuForm.Filter_MdiChild Then
            ' As an MDI child the control sits inside the frame, so the OK and Cancel buttons are
            ' hidden here and shown only in modal mode.
            Me.cmdOK.Visible = False
            Me.cmdCancel.Visible = False
            mUctInfo = New clsUctInfo(Me, Me.meintForm, clsUctInfo.menuParentForm.Frame, "", Nothing)
        Else
            ' In modal mode the width is pinned to its current value, and only the height may
            ' change, between Pix(420) and Pix(2000).
            Me.MinimumSize = New Size(Me.Width, Pix(420))
            Me.MaximumSize = New Size(Me.Width, Pix(2000))
            Me.cmdOK.Visible = True
            Me.cmdCancel.Visible = True
            mUctInfo = New clsUctInfo(Me, Me.meintForm, clsUctInfo.menuParentForm.FilterForm, "", Nothing)
        End If

        'Chapdirs
        mChapDirs = New clsChapDirs(clsChapDirs.menuDirType.ChapDir, Me.picChapDir, Me.vsbChapDir)

        'cboChapDirs
        mChapDirCbos = New clsChapDirCbos(Me.cboChapter_0, Me.cboChapter_1, Me.cboChapter_2, Me.cboChapter_3)

        'Selections
        mSelection = New clsSelection

        ' Both run only after all combos and helpers exist, because UIChanged refills the combos
        ' and refreshes the title, and ColorsChanged colors buttons and picChapDir.
        UIChanged(clsUserInterface.menuResolveMode.FirstTimeStoreIDs)
        ColorsChanged(clsColors.menuResolveMode.FirstTimeStoreColors)

        mChapDirs.Clear() 'Dadurch werden die Vokabeln, die ev. aus dem Press + dem ChapDir gezeigt worden sind, wieder eingetragen

        mblnFilterMade = False

        ' EarlyInitializeDone decides whether handlers may act while the remaining setup runs, and
        ' the flag is then forced to True at the end of the constructor.
        mblnInitializeDone = EarlyInitializeDone()

        '2003-05-06
        mdtabFilter = New DataTable
        ' The filter table has four string columns (caption, value, range, change). FormShown puts
        ' the current cell on the value column of row 0.
        With mdtabFilter.Columns
            .Add(New DataColumn(mstrCOL_STR_FIELD_CAPTION, Type.GetType("System.String")))
            .Add(New DataColumn(mstrCOL_STR_VALUE, Type.GetType("System.String")))
            .Add(New DataColumn(mstrCOL_STR_RANGE, Type.GetType("System.String")))
            .Add(New DataColumn(mstrCOL_STR_CHANGE, Type.GetType("System.String")))
        End With

        ' This sets which limit control is visible for the combo index that UIChanged chose.
        ShowControlsLimit()
        mblnInitializeDone = True
    End Sub


    ''' <summary>
    ''' The result starts as None and is read back only after ShowWithCmdGen returns, so the caller
    ''' gets whatever was stored in meintCall_Result while the control was shown. The caption is
    ''' handed back through the ByRef parameter in the same way.
    ''' </summary>
    Friend Function CallShow _
            (ByVal vAct As clsAct, ByVal veintClient As uctFilter.menuClient, _
            ByVal vblnShowChange As Boolean, ByVal veintPreSelect As clsChapDirs.menuPreSelect, _
            Optional ByRef rstrSelectionCaption As String = "") _
            As DialogResult

        mAct = vAct
        mVF = vAct.mVF

        meintCall_Result = DialogResult.None

        mstrResultCaption = ""
        meintCall_Client = veintClient
        mblnCall_ShowChange = vblnShowChange
        meintCall_PreSelect = veintPreSelect

        ' State must be reset before the control is shown, so the first FormShown sees cleared
        ' chapter data.
        CallShow2()
        gfrmFrame.ShowWithCmdGen(Me, meintForm)

        rstrSelectionCaption = mstrResultCaption
        Return meintCall_Result
    End Function

    ''' <summary>
    ''' Resets the chapter view flags on each call. Only callers other than the Frame client discard
    ''' the chapter directory and the built filter, which forces FormShown to rebuild them, while
    ''' the Frame client keeps its previous selection view. The status display is reset to zero
    ''' selected entries.
    ''' </summary>
    Private Sub CallShow2()
        mChapDirs.blnShowChapDirRunning = False
        mChapDirs.LastLineClear()
        mChapDirs.blnAllowMouseButton = False
        If Not meintCall_Client = menuClient.Frame Then
            mChapDirs.Clear()
            mblnFilterMade = False
        End If
        Me.SetLevel(True)
        If meintCall_Client = menuClient.Frame Then gfrmFrame.TutPicShow(Nothing)

        'Status-Anzeige
        gStatus.mintSelected = 0
        gStatus.Show(mAct, gUser)
    End Sub

    Public Shadows Property Size() As Size
        Get
            Size = MyBase.Size
        End Get

        Set(ByVal NewSize As Size)
            ' The auto-scale mode is adjusted before the base size changes, and it is told whether
            ' initialization is done, so sizes set during designer setup are handled differently
            ' from later ones.
            SetAutoScaleModeOfSize(Me, NewSize, mblnInitializeDone, meintForm)
            MyBase.Size = NewSize
        End Set
    End Property

    Public Shadows Property ClientSize() As Size
        Get
            ClientSize = MyBase.ClientSize
        End Get

        Set(ByVal NewClientSize As Size)
            ' The same adjustment as for Size, applied to the client size.
            SetAutoScaleModeOfClientSize(Me, NewClientSize, mblnInitializeDone, meintForm)
            MyBase.ClientSize = NewClientSize
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Reloads every translated text. mblnChanging is True while the combos are cleared and
    ''' refilled, which makes cboFILTER_MISC_SelectedIndexChanged ignore the index changes this
    ''' causes.
    ''' </summary>
    Friend Sub UIChanged(ByVal veintMode As clsUserInterface.menuResolveMode)

        Me.RefreshUctInfoTitle(mblnShowingCrit)
        Ty(Me, ToolTip1, meintForm, veintMode)

        mblnChanging = True

        'Wertung
        With Me.cboVal
            .Items.Clear()
            ' Index 0 means no restriction by value. The same holds for the age and unit count
            ' combos below, which SetCbo and CboFill also reset to 0.
            .Items.Add(Ty("(Wertung: alle)§01490§"))
            .Items.Add(Ty("Wertung:   0 %          (neue V+einträge)§01491§"))
            .Items.Add(Ty("Wertung:   0 -   60 % (neu oder schlecht)§01492§"))
            .Items.Add(Ty("Wertung:   1 -   60 % (schlecht)§01493§"))
            .Items.Add(Ty("Wertung:   1 -   80 % (schlecht oder mittel)§01494§"))
            .Items.Add(Ty("Wertung: 60 -   80 % (mittel)§01495§"))
            .Items.Add(Ty("Wertung: 60 - 100 % (mittel oder gut)§01496§"))
            .Items.Add(Ty("Wertung: 80 - 100 % (gut)§01497§"))
        End With
        SetCbo(Me.cboVal, 0)

        'Alter
        CboFill(Me.cboAge, _
                    Ty( _
                    "(Alter: alle)#" & _
                    "Alter: 1 Tag#" & _
                    "Alter: 3 Tage#" & _
                    "Alter: 1 Woche#" & _
                    "Alter: 2 Wochen#" & _
                    "Alter: 4 Wochen#" & _
                    "Alter: 3 Monate#" & _
                    "Alter: 6 Monate#" & _
                    "Alter: 1 Jahr#" & _
                    "Alter: 2 Jahre#" & _
                    "Alter: 3 Jahre§01498§"), 0)

        'Lektionen
        CboFill(Me.cboUnitCount, _
                  Ty("(Lektionen: alle)#" & _
                        "Lektionen: 0#" & _
                        "Lektionen: 0-1#" & _
                        "Lektionen: 0-2#" & _
                        "Lektionen: 0-3#" & _
                        "Lektionen: 0-5#" & _
                        "Lektionen: 0-10#" & _
                        "Lektionen: 0-15#" & _
                        "Lektionen: 0-20#" & _
                        "Lektionen: 0-30#" & _
                        "Lektionen: 0-50#" & _
                        "Lektionen: 0-100§01499§"), 0)

        'Boole'sche Funktionen
        CboFill(cboBoole, Ty("y (= Normalfall: ganz neu auswählen)§01500§"), 0)
        ' The combo filled by CboFill just above is cleared and refilled with 16 Boolean
        ' combinations of the previous selection x and the new one y. Index 0 (y) starts a new
        ' selection.
        With Me.cboBoole
            .Items.Clear()
            .Items.Add(Ty("y (= Normalfall: ganz neu auswählen)§01501§"))
            .Items.Add(Ty("x (letzte Auswahl unverändert beibehalten)§01502§"))
            .Items.Add(Ty("NOT y (diese Auswahl umdrehen)§01503§"))
            .Items.Add(Ty("NOT x (letzte Auswahl umdrehen)§01504§"))
            .Items.Add(Ty("x OR y (beide Auswahlen zusammenlegen)§01505§"))
            .Items.Add(Ty("x AND y (nur beiden Gemeinsames auswählen)§01506§"))
            .Items.Add(Ty("x EOR y (nur genau einmal ausgewählte Einträge)§01507§"))
            .Items.Add(Ty("NOT x OR NOT y (mind. einmal nicht ausgewählte)§01508§"))
            .Items.Add(Ty("NOT x AND NOT y (beide Male nicht ausgewählte)§01509§"))
            .Items.Add(Ty("NOT x EOR NOT y (nur genau einmal ausgewählte)§01510§"))
            .Items.Add(Ty("x OR NOT y§01511§"))
            .Items.Add(Ty("x AND NOT y§01512§"))
            .Items.Add(Ty("x EOR NOT y§01513§"))
            .Items.Add(Ty("NOT x OR y§01514§"))
            .Items.Add(Ty("NOT x AND y§01515§"))
            .Items.Add(Ty("NOT x EOR y§01516§"))
        End With
        SetCbo(Me.cboBoole, 0)

        'Auswahl limitieren
        Dim strSeparator As String = "--------------------"
        ' The ~1 entries are separator rows. Counted from 0, the list gives separators at 1, 5, 8
        ' and 11, and the bookmark entries at 12 and 13, which are the indices
        ' cboLimitCrit_SelectedIndexChanged and ShowControlsLimit rely on.
        CboFill(Me.cboLimitCrit, _
                    Tx(Ty("Alle#~1#" & _
                                "Die ersten ...#" & _
                                "Die letzten ...#" & _
                                "Per Zufall ...#~1#" & _
                                "Die schlechtesten ...#" & _
                                "Die besten ...#~1#" & _
                                "Die ältesten ...#" & _
                                "Die frischesten ...#~1#" & _
                                "Alle mit Lesezeichen#" & _
                                "Alle ohne Lesezeichen§01517§"), strSeparator), 0)

        'ToolTips
        ToolTip1.SetToolTip(Me.chkFilterCount, _
            Ty("Wenn diese Option aktiviert ist, wird die Anzahl der ausgewählten V+einträge aktualisiert, " & _
                  "sobald Sie den Cursor in eine andere Zeile der Tabelle setzen " & _
                  "(z.B. mit den Tasten 'Pfeil nach oben' oder 'Pfeil nach unten')§07702§"))

        mblnChanging = False
    End Sub

    ''' <summary>
    ''' Applies the general color scheme first, then overrides the two view buttons so that the
    ''' button of the view currently shown is highlighted, and sets the chapter picture background.
    ''' </summary>
    Friend Sub ColorsChanged(ByVal veintMode As clsColors.menuResolveMode)
        gColors.NewColors(Me, Me.meintForm, veintMode)

        Me.cmdTutor.BackColor = gColors(clsColors.menuType.SystemControl)
        Me.cmdTutor.ForeColor = gColors(clsColors.menuType.SystemControlText)
        If Me.mblnShowingCrit Then  'only the inactive button gets default colors
            Me.cmdChapDir.BackColor = gColors(clsColors.menuType.SystemControl)
            Me.cmdChapDir.ForeColor = gColors(clsColors.menuType.SystemControlText)
            Me.cmdCrit.BackColor = gColors(clsColors.menuType.SystemHighlight)
            Me.cmdCrit.ForeColor = gColors(clsColors.menuType.SystemHighlightText)
        Else
            Me.cmdChapDir.BackColor = gColors(clsColors.menuType.SystemHighlight)
            Me.cmdChapDir.ForeColor = gColors(clsColors.menuType.SystemHighlightText)
            Me.cmdCrit.BackColor = gColors(clsColors.menuType.SystemControl)
            Me.cmdCrit.ForeColor = gColors(clsColors.menuType.SystemControlText)
        End If

        Me.picChapDir.BackColor = gColors(clsColors.menuType.ChapDir)
    End Sub

    ''' <summary>
    ''' Reruns the show sequence so the level change takes effect, then repaints the chapter
    ''' directory if that view is active.
    ''' </summary>
    Friend Sub ProgramLevelChanged()
        CallShow2()
        FormShown()

        If Not mblnShowingCrit Then

            Me.picChapDir.Invalidate()  'redraws the chapdir for higher/lower level
        End If
    End Sub


    ''' <summary>
    ''' When the chapter view is active, the chapter directory is built on first use, and later only
    ''' its scrollbar is refreshed and it is redrawn. Otherwise the criteria grid is built if
    ''' needed, focus goes to the value cell of the first row, and the count is updated.
    ''' </summary>
    Friend Sub FormShown()
        BTFShown(Me, Me.meintForm)

        If Not Me.mblnShowingCrit Then
            'Kapiteleinteilung anzeigen
            SecureSetFocus(Me.picChapDir)
            If Not mChapDirs.blnMade Then
                ChapDirPrepare()
            Else
                mChapDirs.RefreshVsbChapDir(False, False, mblnChanging, gDirStyles, -1, -1)
                mChapDirs.blnVisible = True
                Me.picChapDir.Invalidate()
            End If
        Else
            If Not mblnFilterMade Then _
                FilterPrepare(True)
            ' Setting the cell fails if the grid has no rows, and that failure is ignored so the
            ' count below still runs.
            Try
                Me.dgvFilter.CurrentCell = dgvFilter.Rows(0).Cells(mstrCOL_STR_VALUE)
                SecureSetFocus(Me.dgvFilter)
            Catch ex As Exception
            End Try
            ' mintLastNCond is reset to -1 right before the CalcIfChanged count request.
            mintLastNCond = -1
            FilterShowCount(menuFilterCountTask.CalcIfChanged)
        End If

        'Standard-Mauszeiger einsetzen
        MousePointerDefault()
    End Sub

    ''' <summary>
    ''' Appends a change to mChange and grows the array 10 slots beyond the need when it is full.
    ''' Example: with mintNChange = 5 and mintMChange = 5, the count becomes 6, which is greater
    ''' than 5, so the array is resized to upper bound 16 and the change goes into slot 6.
    ''' </summary>
    Private Sub ChangeApplyAppendFiltChange1(ByVal vNewChange As clsFilterChange)

        'Hier wird die Änderung eingetragen, um gleich darauf gemacht zu werden.

        mintNChange += 1
        If mintNChange > mintMChange Then
            mintMChange = mintNChange + 10
            ReDim Preserve mChange(mintMChange)
        End If
        mChange(mintNChange) = vNewChange
    End Sub

#Region " " 'Events con or put out

    ''' <summary>
    ''' Shared by the value, age and unit count combos. A user change updates the chapter state and
    ''' redraws the chapter directory, while changes during construction or refill are ignored.
    ''' </summary>
    Private Sub cboFILTER_MISC_SelectedIndexChanged _
            (ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles cboVal.SelectedIndexChanged, cboAge.SelectedIndexChanged, cboUnitCount.SelectedIndexChanged

        If Not mblnInitializeDone Then Exit Sub

        'Wenn gerade programmiert umgestellt wird, ist mblnChanging = True
        'Dieser Ereignistyp ist so wie auch der nächste (cboBoole) nur zwei - oder dreimal hintereinander möglich,
        'wenn man auf Position 0 steht oder wenn man einen Eintrag doppelt klickt.

        If Not mblnChanging Then
            Me.SetChapState()
            Me.RefreshChapDir(False, False)
        End If
    End Sub

    ''' <summary>
    ''' Unlike the other combos, this one does not look at mblnChanging. It only recounts, and only
    ''' when automatic counting is switched on.
    ''' </summary>
    Private Sub cboBoole_SelectedIndexChanged _
            (ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles cboBoole.SelectedIndexChanged
        'Wenn gerade programmiert umgestellt wird, ist mblnChanging = True
        'Dieser Ereignistyp ist der zweite Von vier, die hintereinander ausgelöst werden können (neben cboLimitCrit):
        'Fulltrigger: 1: cboChapter_i 2: cboVal, 3: cboAge, 4: cboBoole
        'ist aber sehr selten, daher: nur wenn chkFilterCount.Checked = True

        If Not mblnInitializeDone Then Exit Sub
        If BlnOfChk(Me.chkFilterCount) Then
            FilterShowCount(menuFilterCountTask.CalcIfChanged)
        End If
    End Sub

    Private Sub cboLimitCrit_SelectedIndexChanged _
            (ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles cboLimitCrit.SelectedIndexChanged

        'Bei diesem Triggervorgang ist chkFilterCount = Check (dann ist dieser Triggervorgang möglich) und man kann diesen auch einfach
        'so wie alle anderen Triggervorgänge in einer Zeile ablaufen lassen, beim ersten Anklicken ist dieser Triggervorgang sehr selten.

        If Not mblnInitializeDone Then Exit Sub

        ' At 0 (no limit) the limit becomes the current selection count from lblSel. Otherwise
        ' the count kept from the last collection is restored.
        Dim intSelIndex As Integer = Me.cboLimitCrit.SelectedIndex
        ' This runs before the Select Case, so even a separator index restores mintLimitCopy
        ' before moving on. CultSng falls back to 0 when lblSel.Text cannot be read.
        If intSelIndex = 0 Then
            mTxtLimit.FromSng(CultSng(Me.lblSel.Text, 0), True)      'Der eine maximal mögliche Wert
        Else
            mTxtLimit.FromInt(Me.mintLimitCopy, True)             'Der Wert aus der letzten Kollektion
        End If

        Select Case Me.cboLimitCrit.SelectedIndex

            Case 0  'Label: keine Limitierung der Auswahl
                lblLimit.Text = Me.lblSel.Text

            ' A separator cannot stay selected, so the next entry is selected instead. Exit Sub
            ' skips ShowControlsLimit for the separator index.
            Case 1, 5, 8, 11    '----- Trennlinie: nächsten Eintrag wählen -----
                SetCbo(Me.cboLimitCrit, Me.cboLimitCrit.SelectedIndex + 1)
                Exit Sub        'Die Prozedur wird hierdurch vermieden

            ' The bookmark choices need no number, so the count is recalculated at once, in the
            ' way that matches the active view.
            Case 12, 13         'Lesezeichen
                If mblnShowingCrit Then
                    FilterShowCount(menuFilterCountTask.ForceCalc)
                Else
                    ChapDirShowCount(2)
                End If

        End Select
        ShowControlsLimit()
    End Sub

    ''' <summary>
    ''' The text box is shown for indices 1 to 11, where a number is needed. Index 0 and the
    ''' bookmark entries 12 and 13 show the label instead. Both controls stay hidden when
    ''' gShow.Filter_Limit is False.
    ''' </summary>
    Private Sub ShowControlsLimit()
        Dim blnTxt As Boolean = (Me.cboLimitCrit.SelectedIndex <> 0) And (cboLimitCrit.SelectedIndex < 12)
        Me.txtLimit.Visible = gShow.Filter_Limit And blnTxt
        Me.lblLimit.Visible = gShow.Filter_Limit And Not blnTxt
    End Sub

    Private Sub chkFilterCount_CheckStateChanged _
            (ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles chkFilterCount.CheckStateChanged

        If Not mblnInitializeDone Then Exit Sub

        ' The manual count button appears only while automatic counting is off. Turning automatic
        ' counting on recounts right away.
        Me.cmdFilterCount.Visible = Not BlnOfChk(chkFilterCount)
        If BlnOfChk(chkFilterCount) Then
            'unqueue
            FilterShowCount(menuFilterCountTask.CalcIfChanged)
        End If
    End Sub

    ''' <summary>
    ''' Reads the grid into the filter, applies it to mSelection with the user's training results,
    ''' and shows the returned count in lblSel.
    ''' </summary>
    Private Sub cmdApply_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles cmdApply.Click
        Dim blnAddOne As Boolean
        Me.FilterRead(blnAddOne)
        Me.lblSel.Text = CultStr(Me.FilterApply( _
                        mSelection, mAct, gUser.mTrainResults, True))
    End Sub

#End Region

End Class
