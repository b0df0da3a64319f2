' Sets up and runs the dialog that configures a new tutorial or adjusts the running one. New
' builds the numeric and date input wrappers, sets captions, tooltips and colours, and builds a
' seven-column weekday calendar grid. CallShow stores its arguments in fields and fills the
' tutor-system combo. It then builds a temporary tutorial, either fresh or from the act's current
' one, and initialises its plan. Next it refreshes the display and shows the form, then acts on
' meintResult. The flags mblnCall_NewTut and mblnInitializeDone, plus several "changing" flags,
' are shared with the event handlers and keep the handlers from acting during setup or on their
' own programmatic changes.
Option Explicit On

Partial Friend Class frmTutStart
    Inherits Form

    'Diese Klasse kann zur Einstellung eines neuen Tutoriums dienen. Wenn "mblnCall_NewTut" True ist,
    'wird ein Tutorium auf Basis der globalen VWtg erstellt, andernfalls wird der Tutor des Act aufgerufen
    '(auch Anzeige modifizieren).

    Private mTxtEndDate As clsTxtDate
    ''' <summary>
    ''' Friend wrappers around the input text boxes, each created in New with its own numbers.
    ''' cboStrict_SelectedIndexChanged rewrites the accept and refuse wrappers whenever a strictness
    ''' level is picked.
    ''' </summary>
    Friend mTxtAccept As clsTxtNum
    Friend mTxtRefuseMin As clsTxtNum
    Friend mTxtRefuseMax As clsTxtNum
    Friend mTxtVocsPerDay As clsTxtNum
    Friend mTxtNewVocsPerDayMin As clsTxtNum
    Friend mTxtNewVocsPerDayMax As clsTxtNum
    Private mTxtMoveUp As clsTxtNum
    Private mTxtMoveDown As clsTxtNum
    '(0: keine aktiviert)
    Private meintSysCommand As menuSysCommand

    Private mGraphState As clsGraphState = New clsGraphState

    Private mcolTutPic As ColDLN
    Private mcolTutPicBackColor As System.Collections.Specialized.StringCollection
    Private mIntTutPic As Integer 'vorläufige Bildnummer (wird angezeigt u. falls OK angegeben
    '                              wird in Tutorial übernommen)
    Private mblnAllowTutPic As Boolean

    ''' <summary>
    ''' Weekday column indexes of dgvCalendar, starting with Monday at 0. New matches each loop
    ''' index from 0 to 6 against these to choose the header text.
    ''' </summary>
    Const mintColMo As Int32 = 0
    Const mintColTu As Int32 = 1
    Const mintColWe As Int32 = 2
    Const mintColTh As Int32 = 3
    Const mintColFr As Int32 = 4
    Const mintColSa As Int32 = 5
    Const mintColSu As Int32 = 6

    Private mblnChangingLBtn As Boolean
    Private mblnChangingLstMod As Boolean
    Private mblnChangingChk As Boolean

    Private mblnVocBoxModified As Boolean

    Enum menuSysCommand
        ChangeSyl
        NewTutor
        NewUnit
    End Enum

    ''' <summary>
    ''' Runs InitializeComponent first, so every control referenced below already exists.
    ''' mblnInitializeDone takes the value of EarlyInitializeDone partway through and is set to True
    ''' only after the calendar columns are added. The SelectedIndexChanged handlers exit while it
    ''' is False.
    ''' </summary>
    Sub New()

        MyBase.New()

        InitializeComponent()

        Call clsMonoProblem.InitializeComponent2(Me)

        ' The three date values here are overwritten in CallShow, which sets the minimum, maximum
        ' and error value from the temporary tutorial before writing the end date.
        mTxtEndDate = New clsTxtDate(txtEndDate, True, True, False, CultDtm("1.1.2000"),
                                     CultDtm("1.1.2000"), 1, 1, CultDtm("1.1.2000"), True,
                                     "", "")
        mTxtAccept = New clsTxtNum(txtAccept, True, True, True, 0, 100, 1, 10, 80, "", "%", False, -1, False)
        mTxtRefuseMin = New clsTxtNum(txtRefuseMin, True, True, True, 0, 40, 1, 10, 15, "", "", False, -1, False)
        mTxtRefuseMax = New clsTxtNum(txtRefuseMax, True, True, True, 0, 100, 1, 10, 30, "", "", False, -1, False)
        mTxtVocsPerDay = New clsTxtNum(txtVocsPerDay, True, False, True, 5, 250, 1, 10, 25, "", "", False, -1, False)
        mTxtNewVocsPerDayMin = New clsTxtNum(txtNewVocsPerDayMin, True, True, True, 0, 250, 1, 10, 5, "", "", False, -1, False)
        mTxtNewVocsPerDayMax = New clsTxtNum(txtNewVocsPerDayMax, True, True, True, 0, 250, 1, 10, 25, "", "", False, -1, False)
        mTxtMoveUp = New clsTxtNum(txtMoveUp, True, True, True, 0, 365, 1, 7, 7, "", "", False, -1, False)
        mTxtMoveDown = New clsTxtNum(txtMoveDown, True, True, True, 0, 365, 1, 7, 7, "", "", False, -1, False)

        ' Captured right after the designer layout is applied and before any code in this class
        ' changes picTutPic.
        mrecPicTutPicBounds = picTutPic.Bounds

        mGraphData = New clsGraphData(gColors(clsColors.menuType.SystemHighlight))

        mstrUnknown = Ty("??§03692§")

        Ty(Me, ToolTip1, genuForm.TutStart, Ty("Einstellungen zum Tutorium§03691§"),
           clsUserInterface.menuResolveMode.FirstTime)

        lblFilterCapt.Text = Ty("Hinweis: Wählen Sie bitte für ein Tutorium eine große Anzahl von V+einträgen aus: Der Lernstoff eines Tutoriums wird automatisch auf mehrere Wochen oder Monate verteilt.§03693§")
        lblVocsPerDayInfo.Text = Ty("In einem Tutorium stellt der Tutor den Lernstoff für Sie automatisch zu Lektionen zusammen. Bitte geben Sie an, wie umfangreiche diese Lektionen jeweils sein sollen:§03694§")
        lblStrictCapt.Text = Ty("Der Tutor wertet jede Lektion automatisch aus und sorgt dafür, dass V+einträge, die schlecht bewertet werden, 'zurückgestuft' und in Kürze wiederholt werden.§03695§")
        lblSysCapt.Text = Ty("Je nachdem, wie gründlich Sie die V+n{{vocabulary}} im Verlauf des Tutoriums lernen möchten, wählen Sie bitte ein Tutorsystem aus:§03696§")
        lblCurveInfo.Text = Ty("Wenn Sie gerade begonnen haben, diese Sprache zu lernen, ist es ratsam, die Menge des Lernstoffs für den Anfang des Tutoriums etwas herabzusetzen.§03697§") & " " & Ty("In der Mitte des Tutoriums werden Sie dann in der Lage sein, mehr Lernstoff aufzunehmen.§03698§")

        ToolTip1.SetToolTip(optTodayPlanKeep, Ty("Mit dieser Option wird der Vorsprung bzw. der Rückstand, den Sie gegenüber dem bisherigen Zeitplan hatten, auch im neuen Zeitplan beibehalten.§03699§"))
        ToolTip1.SetToolTip(optTodayPlanAdapt, Ty("Mit dieser Option werden die 'Sollwerte' so angepasst, dass Sie heute wieder genau im Zeitplan sind.§03700§") & " " & Ty("Der bisherige Vorsprung bzw. Rückstand wird auf den verbleibenden Zeitraum verteilt.§03701§"))
        ToolTip1.SetToolTip(lblTodayPlanAdaptInfo, Ty("Diese Maßnahme ist erforderlich, wenn Sie ein Tutorsystem mit einer anderen Flächenzahl einstellen oder wenn der bisherige Zeitplan überschritten wurde.§03702§"))

        gColors.NewColors(Me, genuForm.TutStart, clsColors.menuResolveMode.FirstTime)

        ' The warning label is recoloured here, after NewColors, so it keeps the warning colours.
        lblSelectionWarning.BackColor = gColors(clsColors.menuType.Warning)
        lblSelectionWarning.ForeColor = gColors(clsColors.menuType.WarningText)

        Call clsTutor.CboUnitSizeFill(cboVocsPerDay)
        Call clsTutor.CboStrictFill(cboStrict)

        mstrTutOwnPic = "- " & Ty("Eigene Bilder§03703§") & " -"
        mblnInitializeDone = EarlyInitializeDone()

        'Kalender-Tabelle einrichten:
        Dim dgvCol As DataGridViewColumn
        Dim i As Integer
        ' One width unit is the grid width divided by 19. The row header gets 4 units and each of
        ' the seven day columns gets 2 units, 18 units in all. For example, a 380-pixel grid gives
        ' a unit of 20, a row header of 80, columns of 40 and a total of 360, before Pix is
        ' applied.
        Dim sngColWidth As Single = CSng(dgvCalendar.Width / 19)
        Dim strHeader As String

        With dgvCalendar
            .ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.None
            ' Without this, DataGridView ignores the header BackColor and ForeColor set below and
            ' paints the system header style instead.
            .EnableHeadersVisualStyles = False
            .RowHeadersBorderStyle = DataGridViewHeaderBorderStyle.None
            .RowHeadersWidth = Pix(CInt(4 * sngColWidth))
        End With

        With dgvCalendar.DefaultCellStyle
            .BackColor = gColors(clsColors.menuType.TutCalendar)
            .ForeColor = gColors(clsColors.menuType.TutCalendarText)
            .SelectionBackColor = gColors(clsColors.menuType.TutCalendarSel)
            .SelectionForeColor = gColors(clsColors.menuType.TutCalendarSelText)
        End With

        With dgvCalendar.RowHeadersDefaultCellStyle
            .Alignment = DataGridViewContentAlignment.BottomLeft
            .BackColor = gColors(clsColors.menuType.TutCalendarHeader)
            .ForeColor = gColors(clsColors.menuType.TutCalendarHeaderText)
            .SelectionBackColor = gColors(clsColors.menuType.TutCalendarHeaderSel)
            .SelectionForeColor = gColors(clsColors.menuType.TutCalendarHeaderSelText)
        End With

        With dgvCalendar.ColumnHeadersDefaultCellStyle
            .Alignment = DataGridViewContentAlignment.BottomLeft
            .BackColor = gColors(clsColors.menuType.TutCalendarHeader)
            .ForeColor = gColors(clsColors.menuType.TutCalendarHeaderText)
            .SelectionBackColor = gColors(clsColors.menuType.TutCalendarHeaderSel)
            .SelectionForeColor = gColors(clsColors.menuType.TutCalendarHeaderSelText)
        End With

        ' Each index from 0 to 6 matches exactly one of the mintCol constants, so every column
        ' gets a weekday header.
        For i = 0 To 6
            Select Case i
                Case mintColMo
                    strHeader = Ty("Mo{{ntag}}§03704§")
                Case mintColTu
                    strHeader = Ty("Di{{enstag}}§03705§")
                Case mintColWe
                    strHeader = Ty("Mi{{ttwoch}}§03706§")
                Case mintColTh
                    strHeader = Ty("Do{{nnerstag}}§03707§")
                Case mintColFr
                    strHeader = Ty("Fr{{eitag}}§03708§")
                Case mintColSa
                    strHeader = Ty("Sa{{mstag}}§03709§")
                Case mintColSu
                    strHeader = Ty("So{{nntag}}§03710§")
                Case Else
                    strHeader = ""
            End Select

            dgvCol = New DataGridViewColumn(New DataGridViewTextBoxCell)
            With dgvCol
                ' Columns are named by letter from ChrW(65 + i): index 0 gives "A" and index 6
                ' gives "G".
                .Name = ChrW(65 + i)
                .HeaderText = strHeader
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopLeft
                ' Programmatic means a header click does not sort the calendar; only code can sort
                ' it.
                .SortMode = DataGridViewColumnSortMode.Programmatic
                .Width = Pix(CInt(2 * sngColWidth))
            End With
            dgvCalendar.Columns.Add(dgvCol)
        Next

        mblnInitializeDone = True

    End Sub

    ''' <summary>
    ''' Entry point for showing the dialog. Every later method here reads the fields set first:
    ''' mAct, mVF, mblnCall_NewTut, mCall_SelectionOld and meintCall_Model. meintResult is evaluated
    ''' only after gfrmFrame.ShowWithCmdGen returns.
    ''' </summary>
    Friend Sub CallShow(ByVal vAct As clsAct, ByVal vblnNewTut As Boolean,
                        ByVal vSelectionOld As clsSelection,
                        ByVal veintModelOld As clsTutorial.menuModel)

        mAct = vAct
        mVF = vAct.mVF

        mblnCall_NewTut = vblnNewTut
        mCall_SelectionOld = vSelectionOld
        meintCall_Model = veintModelOld

        ' Held False while the controls and the temporary tutorial are prepared, and set True just
        ' before the single explicit Estimate call near the end.
        mblnAllowEstimate = False

        mintMoveRepetition = 0

        If mblnCall_NewTut = True Then
            Call SetFrmTitle(Me, genuForm.TutStart, Tx(Ty("Einstellungen zum Tutorium ~1 ~2§03711§"),
                             mAct.mstrFolder, mAct(True)))
        Else
            Call SetFrmTitle(Me, genuForm.TutStart, Tx(Ty("Einstellungen zum laufenden Tutorium ~1 ~2§03712§"),
                             mAct.mstrFolder, mAct(True)))
        End If

        ' With no new selection, ShowSelectionLabel counts 0 new entries and disables
        ' optSelectionNew.
        mSelectionNew = Nothing

        ' Extending or replacing the selection is offered only for a running tutorial. The filter
        ' hint appears only for a new one.
        cmdAddToSelection.Visible = Not mblnCall_NewTut
        cmdNewSelection.Visible = Not mblnCall_NewTut
        lblFilterCapt.Visible = mblnCall_NewTut

        lblSortCapt.Text = clsSortFields.Caption(True, _
                                mAct.mOpt.mstrSetSortTut, mVF)

        ' mblnChangingOpt is raised around SetOpt so this change can be recognised as coming from
        ' code, not from the user.
        mblnChangingOpt = True
        If mblnCall_NewTut = True Then
            Call SetOpt(optSelectionAll, True)
        Else
            Call SetOpt(optSelectionOld, True)
        End If
        mblnChangingOpt = False
        ' Called after the option is set, because the label text and the warning depend on which
        ' option is checked.
        Call ShowSelectionLabel()


        'cboTutSys füllen:
        Dim i As Int32

        cboTutSys.Items.Clear()

        ' Separator rows are inserted between systems, so combo indexes differ from system
        ' numbers. That is why SysOfListIndex and ListIndexOfSys translate between them elsewhere.
        Dim ListIndexSep As String = New String("-"c, 80)

        For i = 1 To gTutSystems.Count
            cboTutSys.Items.Add( _
               gTutSystems.mSys(i).NameTranslated)
            If clsSysList.SysIsFollowedBySep(clsSystems.menuType.Tut, i) = True _
             Then
                cboTutSys.Items.Add(ListIndexSep)
            End If
        Next

        ' For a running tutorial, one extra item for the previous system is appended last.
        ' CurTutSys and cboTutSys_SelectedIndexChanged treat the last index as that item.
        If mblnCall_NewTut = False Then

            'bisheriges System eintragen:
            If mAct.mTutorial.TutSys Is Nothing Then
                cboTutSys.Items.Add(Ty("Bisher verwendetes Tutorsystem§03714§"))
            Else
                cboTutSys.Items.Add(Tx(Ty("Bisher verwendetes Tutorsystem: ~1§03713§"),
                                    mAct.mTutorial.TutSys.NameTranslated))
            End If

        End If

        ' A new tutorial starts with cleared positions, statistics and traits. OptionsSet fills
        ' the form first, and GetFromFrm then reads those values back into it. A running tutorial
        ' is built with mAct.mTutorial as its third argument and pushes its values to the form
        ' with SetToFrm.
        If mblnCall_NewTut = True Then

            'neues Tutorium
            mTutorialTemp = New clsTutorial(mAct, clsTutor.mintNTrait, Nothing)
            mTutorialTemp.ClearTutPosAndStat()
            mTutorialTemp.ClearTrait(Me)

            Call OptionsSet()
            mTutorialTemp.GetFromFrm(Me, gUser.mintSessionAtLogin, gTutSystems)

        Else

            'zur Anpassung (bisheriges Tutorium)
            mTutorialTemp = New clsTutorial(mAct, clsTutor.mintNTrait,
                                            mAct.mTutorial)
            mTutorialTemp.SetToFrm(Me)


        End If

        ' Today's date as an integer. It is used for the plan offset, plan initialisation and
        ' ShowControls.
        mintTodayDate = clsTutorial.IntOfNow
        ' A running tutorial with a fixed end date keeps its plan and only computes the offset.
        ' All other cases rebuild the plan from an estimated ask count.
        If mblnCall_NewTut = False AndAlso _
           mAct.mTutorial.Model = clsTutorial.menuModel.EndDate Then

            'Abstimmung mit bisherigem Plan:
            mintPlanOffset = mTutorialTemp.PlanOffset(mintTodayDate)

        Else

            'die rein rechnerische Abfrage reicht als Initialisierung des Plans aus:

            Dim curTutGraphState As clsGraphState = CurGraphState()
            Dim vocEstimate As Integer = mTutorialTemp.EstimatedAskCount _
                            (curTutGraphState, _
                             BlnOfChk(chkThrowBack))
            If mblnCall_NewTut = False Then

                mintPlanOffset = mTutorialTemp.PlanOffset(mintTodayDate)

            Else
                'neuer Plan:
                mintPlanOffset = 0
            End If

            ' The estimate is integer-divided by 30. For example, 900 gives 30, while any estimate
            ' below 30 gives 0. A new plan starts with offset 0.
            mTutorialTemp.PlanInitialize(mintTodayDate, _
                                         vocEstimate \ 30, _
                                         mintPlanOffset, 3)
            ' CurGraphState returns a new instance on each call, so the caller disposes it once
            ' the estimate is done.
            curTutGraphState.Dispose()

            mTutorialTemp.SetPrefsCurve()

        End If


        ' ShowModel uses the model passed in, not the temporary tutorial's, except for the Leitner
        ' repetition check.
        Call ShowModel()
        Call ShowControls()

        ' The bounds are set before FromInt writes the tutorial's end date into the box.
        With mTxtEndDate
            .mdtmMinValue = mTutorialTemp.EndDateMin
            .mdtmMaxValue = mTutorialTemp.EndDateMax
            .mdtmErrorValue = mTutorialTemp.EndDate
        End With
        mTxtEndDate.FromInt(mTutorialTemp.EndDateInt, False)

        Call WriteGrid()
        picCurve.Invalidate()

        Call TutPicRefresh()

        Call SetTab(tabTutor, 1)

        mblnAllowEstimate = True

        Call Estimate()

        gfrmFrame.ShowWithCmdGen(Me, genuForm.TutStart)

        ' Read after the form has been shown. It opens the unit dialog or a frame menu step when a
        ' button asked for it.
        Select Case meintResult

            Case menuResult.frmTutUnit
                Call modForms.frmTutUnit.CallShow(mAct)

            Case menuResult.MenuStep_1_4
                Call gfrmFrame.ShowMenu(1, 4)

        End Select

    End Sub

    ''' <summary>
    ''' Any size change first passes through SetAutoScaleModeOfSize, which receives
    ''' mblnInitializeDone so it can tell whether construction is finished. The base size is set
    ''' afterwards.
    ''' </summary>
    Shadows Property Size() As Size
        Get
            Size = MyBase.Size
        End Get
        Set(ByVal Value As Size)

            Call SetAutoScaleModeOfSize _
                (Me, Value, mblnInitializeDone, genuForm.TutStart, False)

            MyBase.Size = Value

        End Set

    End Property

    ''' <summary>
    ''' Same handling as Size, applied to the client area.
    ''' </summary>
    Shadows Property ClientSize() As Size
        Get
            ClientSize = MyBase.ClientSize
        End Get
        Set(ByVal Value As Size)

            Call SetAutoScaleModeOfClientSize _
                (Me, Value, mblnInitializeDone, genuForm.TutStart, False)

            MyBase.ClientSize = Value

        End Set

    End Property

    Private Sub Form_Activated(ByVal Sender As Object, ByVal e As System.EventArgs) _
      Handles MyBase.Activated
        'Laut VB-Hilfe nur Activated, nicht GotFocus

        Call BTFActivated(Me, genuForm.TutStart)

    End Sub

    ''' <summary>
    ''' Restores the default mouse pointer and sets the help topic once the form is visible.
    ''' </summary>
    Private Sub Form_Shown(ByVal Sender As Object, ByVal e As System.EventArgs) _
      Handles MyBase.Shown

        Call BTFShown(Me, genuForm.TutStart)
        Call MousePointerDefault()
        Call gHelp.SetTopic(Me, gUser, gWinOpt, Nothing, _
                            genuVersion.V1, clsSystems.menuType.Learn)

    End Sub


    ''' <summary>
    ''' Writes the option captions with a singular or plural text and the total count of the chosen
    ''' selection. For a running tutorial with "new selection" checked, it counts old entries
    ''' missing from the new selection and shows a warning when there is at least one.
    ''' </summary>
    Private Sub ShowSelectionLabel()

        Dim intNAll As Integer = mVF.mintNVoc
        Dim intNNew As Integer
        Dim intNOld As Integer = mCall_SelectionOld.Count
        If mSelectionNew Is Nothing Then
            intNNew = 0
        Else
            intNNew = mSelectionNew.Count
        End If

        If intNAll = 1 Then
            optSelectionAll.Text = Ty("Alle (1 V+eintrag)§03715§")
        Else
            optSelectionAll.Text = Tx(Ty("Alle (~1 V+einträge)§03716§"),
                                    CultStr(intNAll, True))
        End If

        If mblnCall_NewTut = True Then
            If intNOld = 1 Then
                optSelectionOld.Text = Ty("Auswahl (1 V+eintrag)§03717§")
            Else
                optSelectionOld.Text = Tx(Ty("Auswahl (~1 V+einträge)§03718§"),
                                        CultStr(intNOld, True))
            End If
            optSelectionNew.Visible = False

        Else
            If intNOld = 1 Then
                optSelectionOld.Text = Ty("Bisherige Auswahl (1 V+eintrag)§03719§")
            Else
                optSelectionOld.Text = Tx(Ty("Bisherige Auswahl (~1 V+einträge)§03720§"),
                                        CultStr(intNOld, True))
            End If
            If intNNew = 1 Then
                optSelectionNew.Text = Ty("Neue Auswahl (1 V+eintrag)§03721§")
            Else
                optSelectionNew.Text = Tx(Ty("Neue Auswahl (~1 V+einträge)§03722§"),
                                        CultStr(intNNew, True))
            End If
            optSelectionNew.Visible = True
            ' The new-selection option can be chosen only when a new selection with entries
            ' exists.
            optSelectionNew.Enabled = (intNNew > 0)

        End If

        Dim intNSelected As Integer
        If BlnOfOpt(optSelectionAll) Then
            intNSelected = intNAll
        ElseIf BlnOfOpt(optSelectionOld) Then
            intNSelected = intNOld
        ElseIf mblnCall_NewTut = False And _
               BlnOfOpt(optSelectionNew) Then
            intNSelected = intNNew
        Else
            intNSelected = 0
        End If

        If intNSelected = 1 Then
            lblSelected.Text = Ty("V+auswahl: 1 V+eintrag§03723§")
        Else
            lblSelected.Text = Tx(Ty("V+auswahl: ~1 V+einträge§03724§"),
                                  CultStr(intNSelected, True))
        End If

        If mblnCall_NewTut = False And _
           BlnOfOpt(optSelectionNew) Then

            ' A lookup array indexed by vocabulary ID, from 0 to mintVocIDMax, so every ID in
            ' either selection must lie in that range. For example, old IDs 3, 5 and 8 against new
            ' IDs 5, 8 and 9 mark 5, 8 and 9. Only ID 3 is then missing, which gives a count of 1
            ' and shows the warning.
            Dim blnSelectedNew(mVF.mintVocIDMax) As Boolean
            Dim i As Integer
            If mSelectionNew Is Nothing = False Then
                For i = 1 To mSelectionNew.Count
                    blnSelectedNew(mSelectionNew.mItem(i).mintVocID) _
                                    = True
                Next
            End If
            Dim intNNotInNewSelection As Integer = 0
            For i = 1 To mCall_SelectionOld.Count

                If blnSelectedNew(mCall_SelectionOld.mItem(i).mintVocID) _
                   = False Then

                    intNNotInNewSelection += 1

                End If

            Next

            If intNNotInNewSelection > 0 Then

                Dim strText As String = Tx(Ty("Warnung: ~1 V+einträge der bisherigen Auswahl sind in der neuen Auswahl nicht mehr enthalten und werden aus dem Tutorium entfernt, wenn Sie auf OK klicken.§03725§"), CultStr(intNNotInNewSelection, True))
                strText = strText & " " & Ty("Verwenden Sie die Option 'Bisherige Auswahl', wenn Sie stattdessen mit der alten Auswahl weiterarbeiten möchten.§03726§")
                strText = strText & " " & Ty("Mit der Schaltfläche 'Bisherige V+auswahl erweitern' können Sie neue V+einträge ins Tutorium aufnehmen, ohne dass dabei die bisher im Tutorium enthaltenen V+einträge aus dem Tutorsystem entfernt werden.§03727§")
                lblSelectionWarning.Text = strText
                lblSelectionWarning.Visible = True

            Else
                lblSelectionWarning.Visible = False
            End If

        Else
            lblSelectionWarning.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Switches the visible panels and captions for the three planning models. The curve tab is
    ''' appended only for the fixed end date model and removed for the others; Contains keeps it
    ''' from being inserted twice. Any other model value goes to UnexpectedCase.
    ''' </summary>
    Private Sub ShowModel()

        Select Case meintCall_Model

            Case clsTutorial.menuModel.EndDate

                lblModel.Text = Ty("Modell: festes Zieldatum§03728§")
                lblVocsPerDayInfo.Text = Ty("Bei aktivierter Zeitplanung errechnet der Tutor automatisch für Sie, wie viele V+einträge Sie an einem Lerntag (in ein oder mehreren Tutoriumslektionen) trainieren müssen, um im Zeitplan zu bleiben.§03729§")
                pnlVocsPerDay.Visible = False
                pnlNewVocsPerDay.Visible = False
                lblDateInfo.Text = Ty("Angestrebtes &Ende des Tutoriums:§03730§")
                lblDateInfo.Visible = True
                txtEndDate.Visible = True
                lblEndDate.Visible = False
                lblEstimatedVocSumCapt.Text = Ty("Geschätztes mittleres Tagespensum:§03731§")
                lblRemainingLearnDaysCapt.Text = Ty("Verbleibende, im Kalender markierte Lerntage:§03732§")
                pnlCalendar.Visible = True
                If tabTutor.TabPages.Contains(tpgCurve) = False Then
                    Call tabTutor.TabPages.Insert( _
                          tabTutor.TabPages.Count, tpgCurve)
                End If
                pnlRepetition.Visible = False


            Case clsTutorial.menuModel.VocsPerDay

                lblModel.Text = Ty("Modell: festes Tagespensum§03733§")
                lblVocsPerDayInfo.Text = Ty("Bitte stellen Sie ein, wie viele V+einträge Sie durchschnittlich an einem Lerntag trainieren möchten (wenn die Zeitplanung deaktiviert ist, benötigt der Tutor diese Angabe zur Planung von Wiederholungs-Intervallen):§03734§")
                pnlVocsPerDay.Visible = True
                pnlNewVocsPerDay.Visible = False
                lblDateInfo.Text = Ty("Geschätztes &Ende des Tutoriums:§03735§")
                lblDateInfo.Visible = True
                lblEndDate.Visible = True
                txtEndDate.Visible = False
                lblRemainingLearnDaysCapt.Text = Ty("Anzahl der Lerntage bei täglichem Lernen:§03736§")
                lblEstimatedVocSumCapt.Text = Ty("Vorgegebenes Tagespensum:§03737§")
                pnlCalendar.Visible = False
                If tabTutor.TabPages.Contains(tpgCurve) = True Then
                    Call tabTutor.TabPages.Remove(tpgCurve)
                End If
                pnlRepetition.Visible = False


            Case clsTutorial.menuModel.Leitner

                lblModel.Text = Ty("Modell: feste Abfrageintervalle§03738§")
                lblVocsPerDayInfo.Text = Ty("Bitte geben Sie ein, wie viele V+einträge Sie an jedem Lerntag ganz neu ins Tutorsystem aufnehmen möchten (die Wiederholungen werden dann automatisch vom Tutorsystem vorgegeben).§03739§")
                pnlVocsPerDay.Visible = False
                pnlNewVocsPerDay.Visible = True
                lblDateInfo.Text = Ty("Geschätztes &Ende des Tutoriums:§03740§")
                lblDateInfo.Visible = True
                lblEndDate.Visible = True
                txtEndDate.Visible = False
                lblRemainingLearnDaysCapt.Text = Ty("Anzahl der Lerntage bei täglichem Lernen:§03741§")
                lblEstimatedVocSumCapt.Text = Ty("Geschätztes mittleres Tagespensum:§03742§")
                pnlCalendar.Visible = False
                If tabTutor.TabPages.Contains(tpgCurve) = True Then
                    Call tabTutor.TabPages.Remove(tpgCurve)
                End If
                ' Repetition settings appear only when adjusting a running tutorial whose own
                ' model is already Leitner, and FillLstRepetition fills them first.
                If mblnCall_NewTut = True OrElse _
                   mTutorialTemp.Model <> clsTutorial.menuModel.Leitner Then
                    pnlRepetition.Visible = False
                Else
                    pnlRepetition.Visible = True
                    Call FillLstRepetition()
                End If


            Case Else
                Call UnexpectedCase("")

        End Select


    End Sub

    ''' <summary>
    ''' The random-trait button needs more than two trait items. The keep or adapt choice appears
    ''' only for a running fixed-end-date tutorial when the chosen system has the same box count and
    ''' today is before the end date. Otherwise only the info label saying adaptation is required is
    ''' shown. For example, an old system with 5 boxes and a new one with 6 hide both options.
    ''' </summary>
    Private Sub ShowControls()


        cmdRandomTrait.Visible = (lstTrait.Items.Count > 2)

        If mblnCall_NewTut = False AndAlso _
           mAct.mTutorial.Model = clsTutorial.menuModel.EndDate Then

            Dim blnP As Boolean
            With mAct.mTutorial
                blnP = (.TutSys IsNot Nothing AndAlso _
                        .TutSys.mintNBox = CurTutSys.mintNBox)
            End With
            blnP = (blnP And _
                      mintTodayDate < mAct.mTutorial.EndDateInt)
            lblTodayPlanAdaptInfo.Visible = Not blnP
            optTodayPlanKeep.Visible = blnP
            optTodayPlanAdapt.Visible = blnP

        Else

            lblTodayPlanAdaptInfo.Visible = False
            optTodayPlanKeep.Visible = False
            optTodayPlanAdapt.Visible = False

        End If

    End Sub

    ''' <summary>
    ''' In adjust mode the last combo item stands for the previous system, so the tutorial's own
    ''' TutSys is returned. Any other index is translated from its list position to a system number.
    ''' </summary>
    Friend Function CurTutSys() As clsSys

        If mblnCall_NewTut = False And _
           cboTutSys.SelectedIndex = cboTutSys.Items.Count - 1 Then
            CurTutSys = mAct.mTutorial.TutSys
        Else
            CurTutSys = gTutSystems.mSys(clsSysList.SysOfListIndex _
                                         (clsSystems.menuType.Tut, cboTutSys.SelectedIndex))
        End If

    End Function

    ''' <summary>
    ''' Builds a new graph state that the caller must dispose. A new tutorial counts either all
    ''' entries, refreshed by CalcNVoc, or the old selection. A running tutorial builds the state
    ''' from its tutor boxes, using the old selection, a non-empty new selection, or Nothing.
    ''' </summary>
    Private Function CurGraphState() As clsGraphState

        Dim graphState As clsGraphState

        graphState = New clsGraphState

        If mblnCall_NewTut = True Then

            Dim intN As Int32
            If BlnOfOpt(optSelectionAll) Then
                mVF.CalcNVoc()
                intN = mVF.mintNVoc
            Else
                intN = mCall_SelectionOld.Count
            End If
            graphState.FromNewVocs(intN)

        Else

            If BlnOfOpt(optSelectionOld) Then
                graphState.FromTutBox _
                    (mVF, mAct, mTutorialTemp.TutSys, True, mCall_SelectionOld)
            ElseIf BlnOfOpt(optSelectionNew) And _
               mSelectionNew Is Nothing = False Then
                graphState.FromTutBox _
                    (mVF, mAct, mTutorialTemp.TutSys, True, mSelectionNew)
            Else
                graphState.FromTutBox _
                    (mVF, mAct, mTutorialTemp.TutSys, True, Nothing)
            End If
        End If

        Return graphState
    End Function

    'Controls in alph. Reihenfolge _________________________________________

    Private Sub cboStrict_SelectedIndexChanged(ByVal Sender As Object, _
        ByVal e As System.EventArgs) Handles cboStrict.SelectedIndexChanged

        If mblnInitializeDone = False Or _
           mblnChangingCboStrict = True Then Exit Sub

        ' SelectedIndex is -1 when nothing is selected, and then nothing changes.
        If cboStrict.SelectedIndex >= 0 Then

            ' The 0-based combo index plus 1 is clamped into 1 to mintNStrict. For example, index
            ' 0 picks strictness level 1.
            Dim tutStrict As clsTutorStrict = _
                clsTutor.mStrict( _
                MinMaxInt(cboStrict.SelectedIndex + 1, _
                          1, clsTutor.mintNStrict))
            ' The flag marks these text writes as caused by the combo, not by the user. Element 1
            ' of each refuse array supplies the shown minimum and maximum.
            mblnChangingTxtStrict = True
            mTxtAccept.FromSho(tutStrict.mshoAccept, True)
            mTxtRefuseMin.FromInt(tutStrict.mintRefuseMin(1), True)
            mTxtRefuseMax.FromInt(tutStrict.mintRefuseMax(1), True)
            mblnChangingTxtStrict = False

            Call Estimate()

        End If

    End Sub

    Private Sub cboTutSys_SelectedIndexChanged(ByVal eventSender As System.Object, _
                    ByVal eventArgs As System.EventArgs) _
                Handles cboTutSys.SelectedIndexChanged

        If mblnInitializeDone = False Then Exit Sub

        If mblnChangingCboTutSys = True Then Exit Sub
        ' A separator row cannot stay selected: the selection moves one row down. The flag
        ' suppresses the nested event, and this call goes on with the new index.
        If clsSysList.ListIndexIsSep _
                (clsSystems.menuType.Tut, cboTutSys.SelectedIndex) = True Then
            mblnChangingCboTutSys = True
            SetCbo(cboTutSys, cboTutSys.SelectedIndex + 1)
            mblnChangingCboTutSys = False
        End If

        If mblnCall_NewTut = False And _
           cboTutSys.SelectedIndex = cboTutSys.Items.Count - 1 Then

            ' The previous-system item's full text is also put in the tooltip. Other items clear
            ' it.
            ToolTip1.SetToolTip(cboTutSys, cboTutSys.Text)

        Else

            ToolTip1.SetToolTip(cboTutSys, "")

        End If

        'auch bei irrelevanten Änderungen, die keine Tutorsystem-Änderung erfordern:
        Call ShowControls()

        'bei Änderung TutSys
        Call Estimate()
    End Sub

    ''' <summary>
    ''' The Up and Down keys step by system number, not by row, so separators are skipped. Handled
    ''' stops the combo's own arrow movement. On the last system of a new tutorial, Down selects the
    ''' combo's last item and leaves Handled unset.
    ''' </summary>
    Private Sub cboTutSys_KeyDown(ByVal eventSender As System.Object, _
                    ByVal eventArgs As System.Windows.Forms.KeyEventArgs) _
                Handles cboTutSys.KeyDown

        With eventArgs
            If .KeyCode = System.Windows.Forms.Keys.Up Then
                Dim intTutSys As Int32 = clsSysList.SysOfListIndex _
                    (clsSystems.menuType.Tut, cboTutSys.SelectedIndex)
                If intTutSys > 1 Then
                    SetCbo(cboTutSys, clsSysList.ListIndexOfSys _
                             (clsSystems.menuType.Tut, intTutSys - 1))
                    .Handled = True
                End If
            End If
            If .KeyCode = System.Windows.Forms.Keys.Down Then
                Dim intTutSys As Int32 = clsSysList.SysOfListIndex _
                    (clsSystems.menuType.Tut, cboTutSys.SelectedIndex)
                If intTutSys < gTutSystems.Count Then
                    SetCbo(cboTutSys, clsSysList.ListIndexOfSys _
                             (clsSystems.menuType.Tut, intTutSys + 1))
                    .Handled = True
                ElseIf intTutSys = gTutSystems.Count And _
                       mblnCall_NewTut = True Then
                    SetCbo(cboTutSys, cboTutSys.Items.Count - 1)
                End If
            End If
        End With
    End Sub

    Private Sub cboTutPic_SelectedIndexChanged(ByVal eventSender As System.Object, _
                    ByVal eventArgs As System.EventArgs) Handles cboTutPic.SelectedIndexChanged
        Dim strPicColl As String
        Dim strCapt As String
        Dim strCounter As String

        If mblnInitializeDone = False Then Exit Sub

        strCounter = ""
        ' The lowercased combo text plus ": " is the key passed to CommentToLst.
        strPicColl = LCase(cboTutPic.Text) & ": "

        lstTutPic.Items.Clear()

        If strPicColl = "" Then
            'kein Mitglied selektiert (Fehlerfall)
            Exit Sub
        ElseIf cboTutPic.Text = mstrTutOwnPic Then
            'holt alle Bilder-Kommentare aus dem user- und adm-Ordner:

            For i As Integer = 1 To 2
                ' Loop values 1 and 2 are cast to menuLocation, one location for each pass.
                Dim eintLocation As clsFile.menuLocation = CType(i, clsFile.menuLocation)
                Dim File As clsFile = gInstallInfo.File _
                  (eintLocation, clsFile.menuType.Tutor_, gUser, False)
                Dim strFile As String
                Dim strFiles() As String = SecureGetFiles(File.Path, File.File & _
                                   "*.*")
                ' SecureGetFiles can return Nothing, which is checked before looping.
                If strFiles IsNot Nothing Then
                    For Each strFile In strFiles
                        strCapt = FileCaptOfTutOwn(FileOf(strFile), eintLocation)
                        lstTutPic.Items.Add(strCapt)
                    Next
                End If
            Next
        Else
            'Einträge in der ListBox lstTutPic übertragen:
            gPicColls.mPicCollTut().CommentToLst(lstTutPic, strPicColl)

        End If
        ' Clears the list selection and removes the shown picture. The image is detached from
        ' picTutPic before it is disposed, so the box never paints a disposed image.
        SetLst(lstTutPic, -1)
        Dim imgOld As System.Drawing.Image = picTutPic.Image
        picTutPic.Image = Nothing
        If imgOld IsNot Nothing Then imgOld.Dispose()
    End Sub

End Class
