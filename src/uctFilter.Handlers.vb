' Event handlers for a user control that selects entries either through a chapter tree drawn in
' picChapDir or through a criteria table (mdtabFilter), with mblnShowingCrit telling which mode is
' active. Button, key, mouse, layout and validation events feed into shared helpers:
' FilterPrepare, FilterApply and FilterShowCount for criteria, and RefreshChapDir,
' ChapDirCallCreate and mChapDirs for chapters. mblnInitializeDone holds back events that fire
' before setup is finished, and mblnChanging suppresses reactions to changes the code makes
' itself. MakeSelection and PreOutputFrame read the on-screen options through OptionsGet and build
' the selection, and OptionsSet and ExecOptions push stored options back onto the controls. A
' cheat button overwrites the user's training results with random but plausible values.
#Region "Imports"
Imports System.ComponentModel
#End Region
Partial Friend Class uctFilter
    Inherits System.Windows.Forms.UserControl

    'Konstanten

#Region "Event handlers"
    '	************************************************************
    '	*                                                          *
    '	*              Command  Buttons  Click                     *
    '	*                                                          *
    '	************************************************************

    Private Sub cmdCheat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCheat.Click
        '	*********************************************************************
        '	*                                                                   *
        '	* Kapitelauswahl:   aktuelles Kapitelmuster wird übernommen         *
        '	* Kriterienauwahl:  zufällige, doch vernüftige Ergebnisse           *
        '	*********************************************************************

        Dim intVocID As Integer
        Dim intN As Integer
        Dim drData As DataRow
        Dim intHash As Integer
        Dim trnd As clsTrainResult
        Dim trUnit As clsTrainResult
        Dim intDays As Integer 'Tage seit letzter Abfrage
        ' Works in three passes over gUser.mTrainResults: it zeroes every existing result, assigns
        ' random values to groups of IDs counting down from intN, then gives learned entries ages
        ' that grow group by group and clears the rest. Any exception is swallowed and only resets
        ' the mouse pointer. On success the pointer is reset by RefreshChapDir at the end.
        Try
            'ERSTMAL ALLE SETZEN
            MousePointerHourglass()
            ' mintVocIDMax is refreshed first because it caps how many IDs the later passes walk.
            mVF.CalcVocIDMax()
            ' Only results that already exist are reset (False is passed to ItemOfHash and Nothing
            ' is skipped), so this pass creates no new results.
            For Each drData In mVF.mdtabVoc.Rows
                intHash = clsVF.Hash(drData)
                trnd = gUser.mTrainResults.ItemOfHash(intHash, False)
                If Not trnd Is Nothing Then
                    With trnd
                        .Value = 0
                        .LastLearned = DtmMinValue()
                        .FirstLearned = DtmMinValue()
                    End With
                End If
            Next drData
            'Anzahl gelernter V+einträge
            intN = mVF.mintVocIDMax
            ' Number of IDs to fill, with MinMaxInt bounding it by 1 and intN. The `/` is floating
            ' division. Example: mintVocIDMax = 400 and RndSng giving 0.5 yield 100 + 200 = 300.
            intN = MinMaxInt(intN / 4 + RndSng(0, 0.7) * intN, 1, intN)
            Dim sngValueX As Single 'Spannweite der Anfangswerte
            ' Scales the learn probability of every group below. At 0.75 a group's share can fall
            ' to 0.45, and at 1 it can reach 1.
            sngValueX = RndSng(0.75, 1)
            Dim sngZeros As Single 'Prozentualer Anteil der zu vergessenden V+einträge
            ' Upper bound for the extra random day step between forget groups in the second pass.
            sngZeros = RndSng(0, 15)
            'ZUFÄLLIGE GRUNDWERTE
            intVocID = intN
            ' Walks IDs downward in groups of 10 to 50 consecutive IDs. All entries in a group
            ' share one base value and one deviation.
            Do While intVocID > 0
                Dim intV As Integer 'wieviel V+einträge mit gleichem Wert
                intV = RndInt(10, 50)
                Dim sngValue As Single 'der Wert
                sngValue = RndInt(30, 100)
                Dim sngWert As Single 'maximale Abweichung des Wertes vom Gruppenmittelwert
                ' The deviation is drawn between 5 and 20.
                sngWert = RndInt(5, 20)
                Dim sngLernen As Single 'Anteil der zu lernenden
                ' Probability that an ID in this group is marked learned, held between 0 and 1.
                sngLernen = MinMaxSng(RndSng(0.6, 1) * sngValueX, 0, 1)
                ' intV drops for every ID visited, including IDs that have no row or were not
                ' picked, so a group spans a fixed number of IDs.
                Do While intVocID >= 1 And intV >= 1
                    intV -= 1
                    'Gelernt?
                    If RndBool(sngLernen) Then
                        ' DataRowCollection.Find looks up by primary key and returns Nothing when
                        ' no row has this ID, so gaps in the ID range are skipped.
                        drData = mVF.mdtabVoc.Rows.Find(intVocID)
                        If Not drData Is Nothing Then
                            intHash = clsVF.Hash(drData)
                            ' With True the result is used without a Nothing check, unlike the
                            ' False lookups elsewhere in this method.
                            trnd = gUser.mTrainResults.ItemOfHash(intHash, True)
                            ' Rnd() is in [0,1), so the value lies in [sngValue - sngWert,
                            ' sngValue + sngWert) and is then bounded to 0..100. Example: base 90,
                            ' deviation 15 and Rnd 0.9 give 90 + 27 - 15 = 102, which becomes 100.
                            trnd.Value = MinMaxInt(sngValue + (2 * sngWert * Rnd()) - sngWert, 0, 100)
                        End If
                    End If
                    intVocID -= 1
                Loop
            Loop
            'ZUFÄLLIG VERGESSEN
            intVocID = intN
            ' intDays is the age in days given to the current group. It only grows, so lower IDs
            ' end up with older LastLearned dates.
            intDays = 1
            Do While intVocID > 0
                Dim intV As Integer 'wieviel intVocID müssen mi bestimmter Häufigkeit vergessen?
                intV = RndInt(10, 50)
                ' Unlike the first pass, intV is decremented only for IDs that have a training
                ' result, so a group counts 10 to 50 existing results however sparse the IDs are.
                Do While intVocID >= 1 And intV >= 1
                    drData = mVF.mdtabVoc.Rows.Find(intVocID)
                    If Not drData Is Nothing Then
                        intHash = clsVF.Hash(drData)
                        trUnit = gUser.mTrainResults.ItemOfHash(intHash, False)
                        If Not trUnit Is Nothing Then
                            intV -= 1
                            If trUnit.Value > 0 Then
                                ' LastLearned is set intDays before today. Units is intDays
                                ' divided by a random 7..20, bounded to 1..12. Example: intDays 30
                                ' with divisor 10 gives 3 units.
                                With trUnit
                                    'Datum letzter Abfrage
                                    .LastLearned = Now.Date.Subtract(New TimeSpan(intDays, 0, 0, 0))
                                    'Unit setzen
                                    .Units = MinMaxSho(intDays / RndInt(7, 20), 1, 12)
                                    ' FirstLearned equals LastLearned, so each entry looks as if
                                    ' it had been learned only once.
                                    .FirstLearned = .LastLearned
                                End With
                            Else 'Das soll er Vergessen!
                                ' Entries whose value is still 0 lose their dates and units. These
                                ' are entries the first pass zeroed but did not pick, or picked
                                ' entries whose random value came out at 0.
                                With trUnit
                                    .LastLearned = DtmMinValue()
                                    .FirstLearned = DtmMinValue
                                    .Units = 0
                                End With
                            End If
                        End If
                    End If
                    intVocID -= 1
                Loop 'intVocID>=1 And intV>=1
                ' The next group is at least one day older. CInt rounds the random extra to a
                ' whole number between 0 and sngZeros.
                intDays += 1 + CInt(RndSng(0, sngZeros))
            Loop
            'NEUES KAPITELMUSTER
            mChapDirs.Clear()
            ' The chapter display is cleared and rebuilt so its counts reflect the new training
            ' data. RefreshChapDir also restores the mouse pointer.
            RefreshChapDir(True)
        Catch exc As Exception
            ' Only an exception reaches here. The pointer is reset so it does not stay an
            ' hourglass.
            MousePointerDefault()
        End Try
    End Sub

    ''' <summary>
    ''' Ignored while mblnChanging is set, so a programmatic preselection of this button does not
    ''' recalculate.
    ''' </summary>
    Private Sub cmdCrit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCrit.Click
        'Knopf wurde betätigt oder ist vorgewählt
        If mblnChanging Then Exit Sub

        'Wenn Suchtext noch nicht ausgerechnet: anwenden, vorher erst formulieren
        If Not mblnFilterMade Then
            ' When criteria have not yet been turned into a filter, they are prepared and applied
            ' once. The return value of FilterApply is shown as text in lblSel.
            FilterPrepare(False)
            ' The criteria are applied to mSelection with the current training results, so the
            ' count depends on gUser's data.
            lblSel.Text = CultStr(FilterApply(mSelection, mAct, gUser.mTrainResults, True))
        End If

        'Werte ausrechnen
        FilterShowCount(menuFilterCountTask.ForceCalc)

        'Knopf anzeigen
        ShowControls(True)
    End Sub

    ''' <summary>
    ''' Forces a recount even if the criteria have not changed.
    ''' </summary>
    Private Sub cmdFilterCount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFilterCount.Click
        '	***********************************************************************************
        '	*                                                                                 *
        '	* Anzahl der V+Einträge in verbleibender Auswahl anzeigen und diese berechnen!    *
        '	*                                                                                 *
        '	***********************************************************************************
        FilterShowCount(menuFilterCountTask.ForceCalc)
    End Sub


    Private Sub cmdRangeRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRangeRefresh.Click
        '	***********************************************************************************************
        '	*                                                                                             *
        '	* Die Zahl der mög.lichen V+einträge in jeder Listenbox der Kriterieneingabe wird ermittelt   *
        '	*                                                                                             *
        '	***********************************************************************************************

        MousePointerHourglass()
        ' Every range cell is blanked before recalculating, and Refresh repaints the control so
        ' old ranges are not shown while the calculation runs.
        Dim dr As DataRow
        For Each dr In mdtabFilter.Rows
            dr.Item(mstrCOL_STR_RANGE) = ""
        Next
        Refresh()
        ' Ranges are calculated only when mintNRange is positive. Otherwise the filter is only
        ' prepared.
        If mintNRange > 0 Then
            FilterRangeCalc(mAct, gUser.mTrainResults)
        Else
            FilterPrepare(False)
        End If
        MousePointerDefault()
    End Sub

    Private Sub cmdReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReset.Click
        '*****************************************************
        '*                                                   *
        '*   Kriterien löschen und als Maske neu definieren  *
        '*                                                   *
        '*****************************************************

        mTxtValFrom.FromInt(0, True)
        ' The criteria boxes get their widest defaults: value 0 to 100, age 0 to 9999 and unit
        ' count 0 to 999. RefreshChapDir(False) then redraws the chapters without setting the
        ' hourglass, though it still resets the pointer.
        mTxtValTo.FromInt(100, True)
        mTxtAgeFrom.FromInt(0, True)
        mTxtAgeTo.FromInt(9999, True)
        mTxtUnitCountFrom.FromInt(0, True)
        mTxtUnitCountTo.FromInt(999, True)

        'Allgemeine Aktualisation für Kapiteleinteilung und der Anzahl noch zu wiederholenden V+einträge
        '(der Kapiteleinteilung)
        RefreshChapDir(False)
    End Sub

    Private Sub cmdResetFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdResetFilter.Click
        '	********************************************************************************
        '	*                                                                              *
        '	*            Filter wird auf * gesetzt, d.h. Filter wird geleert.              *
        '	*                                                                              *
        '	********************************************************************************

        Dim dr As DataRow
        ' "*" in the value column means no restriction for that criterion.
        For Each dr In mdtabFilter.Rows
            dr.Item(mstrCOL_STR_VALUE) = "*"
        Next
        ' The chkFilterCount check box decides whether the count is recalculated (only when
        ' something changed) or just cleared.
        If BlnOfChk(chkFilterCount) Then
            FilterShowCount(menuFilterCountTask.CalcIfChanged)
        Else
            FilterShowCount(menuFilterCountTask.Clear)
        End If
    End Sub

    ''' <summary>
    ''' Acts only while the unit menu is visible. If the tutor-unit item is enabled, the current
    ''' selection mode is stored and the frame moves to step 3. Otherwise, if the new-tutor item is
    ''' enabled, that menu handler is called directly.
    ''' </summary>
    Private Sub cmdTutor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTutor.Click
        'ist Unit sichtbar?
        If gfrmFrame.mmuUnit.Visible And gfrmFrame.mmuTutUnit.Enabled Then
            '/  Kapitel- oder Kriterienauswahl
            SetChapState()
            'Lernen
            mAct.mOpt.SelectionForm = clsVFUserOpt.menuSelectionForm.Tut
            gfrmFrame.SetMenuStep(False, 3, False)
        ElseIf gfrmFrame.mmuUnit.Visible And gfrmFrame.mmuTutNew.Enabled Then
            ' Calls the frame's menu handler as if the item had been clicked, passing the menu
            ' item as sender.
            gfrmFrame.mmuTutNew_Click(gfrmFrame.mmuTutNew, New System.EventArgs())
        End If
    End Sub

    ''' <summary>
    ''' Inside the frame, key presses are passed to the frame's common handler. In the popup, Enter
    ''' and Escape act as the OK and Cancel buttons.
    ''' </summary>
    Friend Sub frmFilter_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If meintCall_Client = menuClient.Frame Then
            'Wurde an GenKeyPress weitergeleitet
            gfrmFrame.GenKeyPress(e, False)
        Else
            'im Popup:
            'wie gehabt
            Select Case e.KeyChar
                Case ControlChars.Cr
                    ' Nothing is passed for sender and args. Neither cmdOK_Click nor
                    ' cmdCancel_Click reads them.
                    cmdOK_Click(Nothing, Nothing)
                    e.Handled = True
                ' Chr(27) is the Escape character.
                Case Chr(27)
                    cmdCancel_Click(Nothing, Nothing)
                    e.Handled = True
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Empty handlers are kept so the KeyDown, KeyUp and Load events stay wired to this control.
    ''' </summary>
    Friend Sub frmFilter_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
    End Sub
    Friend Sub frmFilter_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
    End Sub

    Private Sub frmFilter_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub

    Private Sub cmdSelNothing_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelNothing.Click
        ' In chapter mode every chapter is deselected and the tree is redrawn. In criteria mode
        ' each row is reset instead.
        If Not mblnShowingCrit Then
            mChapDirs.SelectAll(False)
            mChapDirs.blnVisible = True
            picChapDir.Invalidate()
        Else
            Dim intI As Integer
            For intI = 0 To mdtabFilter.Rows.Count - 1
                ' mstrFilterRowField is indexed in step with the rows of mdtabFilter. The row
                ' whose field is "Nr" gets "0" while all others get the wildcard "*".
                mdtabFilter.Rows(intI).Item(mstrCOL_STR_VALUE) = IIfStr(mstrFilterRowField(intI) = "Nr", "0", "*")
            Next intI
            ' The count is recalculated only if the criteria actually changed.
            FilterShowCount(menuFilterCountTask.CalcIfChanged)
        End If
    End Sub

    Private Sub cmdSelAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelAll.Click
        Dim dr As DataRow
        ' Unlike cmdSelNothing_Click, criteria mode sets every row, including "Nr", to the
        ' wildcard.
        If mblnShowingCrit Then
            '	*****************************************************************************
            '	*                                                                           *
            '	*                 Alles löschen = auf * setzen                              *
            '	*                                                                           *
            '	*****************************************************************************
            For Each dr In mdtabFilter.Rows
                dr.Item(mstrCOL_STR_VALUE) = "*"
            Next
            ' The count is recalculated only if the criteria changed.
            FilterShowCount(menuFilterCountTask.CalcIfChanged)
        Else 'sonst auf Kapiteleinteilung umstellen
            mChapDirs.SelectAll(True)
            mChapDirs.blnVisible = True
            picChapDir.Invalidate()
        End If
    End Sub
#End Region

#Region "Complex handlers"
    '-------------------------------------------------------------------------------------------------------------------------------------
    Friend Function MakeSelection(ByVal vblnErrorIfEmpty As Boolean) As Boolean
        '-------------------------------------------------------------------------------------------------------------------------------------
        '  TRUE, wenn es etwas auszugeben gibt, sonst keine Meldung
        Dim Crit As DataRow = Nothing  'alte Werte

        ' Returns True only when the resulting filter count is positive. With vblnErrorIfEmpty an
        ' empty result also shows a message explaining which input is missing. Exceptions while
        ' building the selection are swallowed, and the count check below still runs on whatever
        ' state they left.
        Try
            '-----------------------------------------------------------------------------------------------------------------------
            '  TXT in DR übernehmen
            '-----------------------------------------------------------------------------------------------------------------------
            ValidateControls(Me)

            ' OptionsGet reads the form into the window and user options and records the active
            ' mode (criteria or chapters).
            MousePointerHourglass()
            OptionsGet()

            ' The criteria and chapter branches write the same outputs: mSelection,
            ' mstrResultCaption and the status topic.
            If mblnShowingCrit Then
                'Filterkriterien gelten:
                'für das Ausgabeergebnis
                Dim blnDone As Boolean
                ' FilterRead takes the criteria from the table, and FilterApply then fills
                ' mSelection using the user's training results.
                FilterRead(blnDone)
                mstrResultCaption = FilterCaption()
                gStatus.mstrTopic = mstrResultCaption
                FilterApply(mSelection, mAct, gUser.mTrainResults, True)
            Else
                MousePointerHourglass()

                '-----------------------------------------------------------------------------------------------------------------------
                '   Auswahl V+einträge
                '-----------------------------------------------------------------------------------------------------------------------
                mChapDirs.Apply(mVF, mSelection)
                mstrResultCaption = mChapDirs.SelectionCaption
                gStatus.mstrTopic = mstrResultCaption
                '  falls Unterkapitel nicht angezeigt, aber Filter=0, eine Sub 'onderregelung vornehmen
                SetChapState()
                ' The optional limit narrows the chapter selection by the criterion chosen in
                ' cboLimitCrit and the number in txtLimit.
                If pnlLimit.Visible Then mSelection.Limit(mVF, cboLimitCrit.SelectedIndex, mTxtLimit.ToInt(), mAct, gUser.mTrainResults)
                '-----------------------------------------------------------------------------------------------------------------------
                '   zuweisen an FRAME
                '-----------------------------------------------------------------------------------------------------------------------
                mSelection.SetToFilter(mAct, False)
                ' Only the chapter branch hands the selection to the filter of mAct and saves its
                ' options here.
                mAct.SaveVFOpt(False, True)
            End If
        Catch exc As Exception

        End Try

        ' Placed after the Try so the pointer is reset whether or not an exception occurred.
        MousePointerDefault()

        '-----------------------------------------------------------------------------------------------------------------------
        '  Abschlußprüfungen
        '-----------------------------------------------------------------------------------------------------------------------
        mAct.mOpt.mintFiltered = clsFilterSort.FilterCount(mAct.mFilterSorts)
        ' The empty-result message is chosen from the mode. Criteria mode asks for criteria. In
        ' chapter mode, limit criteria 12 or 13 with chapters selected get a bookmark-specific
        ' text, and every other case asks the user to mark chapters.
        If mAct.mOpt.mintFiltered <= 0 And vblnErrorIfEmpty Then
            Dim strMsg As String
            Dim blnOK As Boolean
            If mblnShowingCrit Then
                strMsg = Ty("Bitte wählen Sie zuerst V+einträge aus, indem Sie passende Filterkriterien eingeben!§01562§")
            Else
                blnOK = False
                ' blnOK means chapters are selected but the bookmark limit (12 = with, 13 =
                ' without) removed every entry.
                If pnlLimit.Visible AndAlso (cboLimitCrit.SelectedIndex = 12 Or _
                    cboLimitCrit.SelectedIndex = 13) Then 'Limit
                    blnOK = mChapDirs.blnSomethingSelected
                End If
                If blnOK Then
                    If cboLimitCrit.SelectedIndex = 12 Then 'mit Spickzettel
                        strMsg = Ty("Diese Auswahl enthält keine V+einträge mit Lesezeichen.§01563§") & vbNewLine & vbNewLine
                        strMsg = strMsg & Ty("Ändern Sie ggf. die Einstellung 'Alle mit Lesezeichen', um V+einträge auszuwählen.§01564§")
                    Else 'ohne Spickzettel
                        strMsg = Ty("Diese Auswahl enthält keine V+einträge ohne Lesezeichen.§01565§") & vbNewLine & vbNewLine
                        strMsg = strMsg & Ty("Ändern Sie ggf. die Einstellung 'Alle ohne Lesezeichen', um V+einträge auszuwählen.§01566§")
                    End If
                Else
                    strMsg = Ty("Bitte wählen Sie zuerst V+einträge aus, indem Sie mit der Maus in der Registerkarte 'Kapitelauswahl' ein oder mehrere Kapitel markieren!§07429§") & vbNewLine & vbNewLine
                    strMsg = strMsg & Ty("Wenn die Kapitel Unterkapitel haben, können Sie diese anzeigen lassen, indem Sie auf die Buchsymbole klicken.§01568§")
                End If
            End If
            MsgBoxWithProgramTitle(strMsg, MsgBoxStyle.OkOnly)
            MousePointerDefault()
            ' Returns early, so the status display is not updated and the form stays open.
            MakeSelection = False
            Exit Function
        End If
        ' Reached also when the count is 0 but no message was requested. The status is then shown
        ' and the function returns False.
        gStatus.mintSelected = mAct.mOpt.mintFiltered
        gStatus.Show(mAct, gUser)
        ' Only the popup is hidden. Inside the frame the control stays visible.
        If meintCall_Client <> menuClient.Frame Then HideForm()

        MakeSelection = mAct.mOpt.mintFiltered > 0
    End Function

    '-------------------------------------------------------------------------------------------------------------------------------------
    Friend Sub PreOutputFrame(ByVal vSelection As clsSelection)
        '-------------------------------------------------------------------------------------------------------------------------------------
        '  das aktuelle Userformular anzeigen
        '  Auswertung und Speicherung in mSelection

        '-----------------------------------------------------------------------------------------------------------------------
        '  TXT in DR übernehmen
        '-----------------------------------------------------------------------------------------------------------------------
        ValidateControls(Me)

        ' Does the same evaluation as MakeSelection but writes into the passed vSelection. It
        ' leaves mSelection, the status and the filter of mAct unchanged, shows no message, and
        ' has no exception handling, so errors reach the caller.
        MousePointerHourglass()
        OptionsGet()

        'tatsächliche Auswahl durchführen
        If mblnShowingCrit Then
            '-----------------------------------------------------------------------------------------------------------------------
            'Filterkriterien gelten:
            '   für das Ausgabeergebnis
            '-----------------------------------------------------------------------------------------------------------------------
            Dim blnDone As Boolean
            FilterRead(blnDone)
            ' False as last argument, where MakeSelection passes True.
            FilterApply(vSelection, mAct, gUser.mTrainResults, False)
            vSelection.mstrCaption = FilterCaption()
        Else
            '-----------------------------------------------------------------------------------------------------------------------
            '   Auswahl V+einträge
            '-----------------------------------------------------------------------------------------------------------------------
            mChapDirs.Apply(mVF, vSelection)
            vSelection.mstrCaption = mChapDirs.SelectionCaption
            '  falls Unterkapitel nicht angezeigt, aber Filter=0, eine Sub'onderregelung vornehmen
            SetChapState()
            ' Same optional limit as in MakeSelection, applied to vSelection.
            If pnlLimit.Visible Then vSelection.Limit(mVF, cboLimitCrit.SelectedIndex, mTxtLimit.ToInt(), mAct, gUser.mTrainResults)
            '-----------------------------------------------------------------------------------------------------------------------
            '   zuweisen an FRAME
            '-----------------------------------------------------------------------------------------------------------------------
            mAct.SaveVFOpt(False, True)
        End If

        ' The pointer is reset only when no exception occurred.
        MousePointerDefault()

    End Sub
#End Region

#Region "Complex doItFor/doItForD/E Handlers Partly Call Filter click mostly by Frame"
    '===============================================================================================================
    '
    '   alphabetisch zusammengestellte externe Aufrufe:
    '       aus Frame
    '       aus Dialog (Filter Dialog)
    '       aus Dialog (Kapitel Dialog)
    '
    '===============================================================================================================

#Region "Output"
    ''' <summary>
    ''' Records OK as the dialog result. When mblnCall_ShowChange is set only the options are read
    ''' and no selection is made. Otherwise an empty selection gives no message because False is
    ''' passed.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        '    ********************************************************
        '    *                                                      *
        '    *                VOCABELN AUSGEBEN                     *
        '    *                (Filterung durch User)                *
        '    *                                                      *
        '    ********************************************************

        meintCall_Result = Windows.Forms.DialogResult.OK
        If mblnCall_ShowChange Then
            OptionsGet()
        Else
            MakeSelection(False)
        End If
        ' The form is hidden in both cases.
        HideForm()
    End Sub
#End Region

#Region "Abbrechen"
    ''' <summary>
    ''' Records Cancel and clears the result caption. The popup is hidden, while inside the frame
    ''' mAct is released, the frame saves and disposes its options and returns to menu step 2.
    ''' </summary>
    Friend Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        '   Dialog abbrechen

        ValidateControls(Me)

        'Verhalten nach Maskendialog:
        meintCall_Result = Windows.Forms.DialogResult.Cancel
        mstrResultCaption = ""
        CloseForm()
        If meintCall_Client <> menuClient.Frame Then
            HideForm()
        Else
            ' mAct is set to Nothing before the frame saves, so later code here must not use mAct
            ' until it is assigned again.
            mAct = Nothing
            gfrmFrame.SaveVFOptAndDispose()
            gfrmFrame.SetMenuStep(True, 2, False)
        End If
    End Sub
#End Region
#End Region

#Region "Prepare Do"
    '===============================================================================================================
    '
    '   alphabetisch zusammengestellte Prepare - Aufrufe
    '
    '===============================================================================================================

#Region "Filter Prepare"

    '======================================================================================================================
    '
    '   alphabetisch eingeordnet: Prepare Aufrufe
    '
    '======================================================================================================================

    '-------------------------------------------------------------------------------------------------------------------------------------
    'zeigt die Kapitel an oder eine ausfüllbare Maske, wo Auswahlkriterien als Filter eingegeben werden können.
    '1. Maske aufbauen
    '------------------------------------------------
    Private Sub cboChapter_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboChapter_0.SelectedIndexChanged, cboChapter_1.SelectedIndexChanged, cboChapter_2.SelectedIndexChanged, cboChapter_3.SelectedIndexChanged
        'Kapitelkombo wurde geändert
        If Not mblnInitializeDone Then Exit Sub
        ' Before initialization, or while the code itself fills the combos (mblnChanging, as in
        ' ChapDirPrepare), changes are ignored. Otherwise the combo contents become the stored
        ' chapter setting and the tree is rebuilt.
        If Not mblnChanging Then
            mAct.mOpt.mstrSetChapDir = mChapDirCbos.GetContent(mVF)
            RefreshChapDir(True)
        End If
    End Sub
    '-------------------------------------------------------------------------------------------------------------------------------------
    Friend Sub RefreshChapDir(ByVal vblnMousePointerHourglass As Boolean, Optional ByVal vblnWidthMayHaveChanged As Boolean = False)
        '-------------------------------------------------------------------------------------------------------------------------------------
        If vblnMousePointerHourglass Then MousePointerHourglass()
        ' Builds the chapter data, updates the scrollbar and marks the display made and visible.
        ' The mouse pointer is reset at the end even when this call did not set the hourglass.
        ChapDirCallCreate()
        mChapDirs.RefreshVsbChapDir(False, False, mblnChanging, gDirStyles, -1, -1)
        If vblnWidthMayHaveChanged Then mChapDirs.WidthChanged()
        mChapDirs.blnMade = True
        mChapDirs.blnVisible = True
        picChapDir.Invalidate()
        ' Callers rely on this to end an hourglass they set earlier.
        MousePointerDefault()
    End Sub
    '---------------------------------------------------------------------------------------------------------------------
    Private Sub frmFilter_Layout(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles Me.Layout
        '---------------------------------------------------------------------------------------------------------------------
        'Als Event: Layout
        If mblnInitializeDone Then
            ' Skipped before initialization and for layout events that do not concern this
            ' control.
            If Not LayoutAffectsControl(e, Me) Then Exit Sub

            ' pnlSel sits 1 pixel above the bottom edge, and the chapter and criteria panels
            ' stretch down to its top.
            pnlSel.Top = ClientRectangle.Height - pnlSel.Height - Pix(1)
            pnlChapDir.Height = pnlSel.Top - pnlChapDir.Top
            pnlCrit.Height = pnlSel.Top - pnlCrit.Top

            ' Each panel width is the space left of the right edge, bounded between the scaled
            ' minimum and preferred widths. Example: client width 800 and Left 10 leave 790, so
            ' with a 300 minimum and 500 preferred width the panel gets 500.
            Dim intTargetWidth As Integer

            'pnlChapDir.Width(-- -- kleinste Breite -- - )
            intTargetWidth = MinMaxInt(ClientRectangle.Width - pnlChapDir.Left, NewWidth(mintPNL_CHAP_DIR_WIDTH_MIN_PX, gfrmFrame, True), NewWidth(mintPNL_CHAP_DIR_WIDTH_PX, gfrmFrame, True))
            If pnlChapDir.Width <> intTargetWidth Then
                pnlChapDir.Width = intTargetWidth
            End If

            'pnlFurtherFilter2.Width(-- -- kleinste Breite -- - )
            intTargetWidth = MinMaxInt(ClientRectangle.Width - pnlFurtherFilter2.Left, NewWidth(mintPNL_FURTHER_FILTER2_WIDTH_MIN_PX, gfrmFrame, True), NewWidth(mintPNL_FURTHER_FILTER2_WIDTH_PX, gfrmFrame, True))
            If pnlFurtherFilter2.Width <> intTargetWidth Then
                pnlFurtherFilter2.Width = intTargetWidth
            End If

            '- - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - -
            MovePicAndVsbChapDir()
            MoveFilterCmdAndHelp()
        End If

    End Sub
    '-------------------------------------------------------------------------------------------------------------------------------------
    Private Sub picChapDir_Layout(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles picChapDir.Layout
        '-------------------------------------------------------------------------------------------------------------------------------------
        'Als Event: Layout
        If mblnInitializeDone Then
            If Not LayoutAffectsControl(e, picChapDir) Then Exit Sub

            ' Redraws only in chapter mode, when the form is visible and the chapter data has been
            ' built.
            If Me.Visible AndAlso Not mblnShowingCrit AndAlso mChapDirs IsNot Nothing AndAlso mChapDirs.blnMade Then
                mChapDirs.blnVisible = True
                picChapDir.Invalidate()
                mChapDirs.RefreshVsbChapDir(False, False, mblnChanging, gDirStyles, -1, -1)
            End If
        End If

    End Sub
    '-------------------------------------------------------------------------------------------------------------------------------------
    Private Sub picChapDir_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picChapDir.MouseMove
        '-------------------------------------------------------------------------------------------------------------------------------------
        If mChapDirs.blnMade Then
            ' Hover handling gets the underline and statistics-position options from gWinOpt and
            ' the shared tooltip.
            mChapDirs.pic_MouseMove(sender, e, gDirStyles, gWinOpt.mblnFiltChapUnderline, gWinOpt.mblnFiltStatsLeft, mblnChanging, ToolTip1)
        End If
    End Sub
    '-------------------------------------------------------------------------------------------------------------------------------------
    Private Sub picChapDir_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picChapDir.MouseDown
        '-------------------------------------------------------------------------------------------------------------------------------------
        If Not mChapDirs.HasChaps() Then
            ' With no chapters, a click rebuilds the display and shows count mode 2, but only when
            ' mblnCalcAnew is set.
            If mblnCalcAnew Then
                RefreshChapDir(True)
                ChapDirShowCount(2)
            End If
        Else
            If mChapDirs.blnMade Then
                mChapDirs.pic_MouseDown(sender, e, gDirStyles, mblnChanging, True)
            End If
            ' The scrollbar gets the focus after a click so keyboard scrolling acts on the chapter
            ' list.
            If vsbChapDir.Visible Then SecureSetFocus(vsbChapDir)
        End If
    End Sub
    '-------------------------------------------------------------------------------------------------------------------------------------
    Private Sub picChapDir_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picChapDir.MouseUp
        '-------------------------------------------------------------------------------------------------------------------------------------
        mChapDirs.pic_MouseUp()
    End Sub
    '-------------------------------------------------------------------------------------------------------------------------------------
    Private Sub txtAgeFrom_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtAgeFrom.Validating
        '-------------------------------------------------------------------------------------------------------------------------------------
        mTxtAgeFrom.Validating(sender, e)
        ' Each range box first validates its own text, and then the chapter display is refreshed
        ' because the bounds affect the chapter counts.
        RefreshChapDir(False)
    End Sub
    '-------------------------------------------------------------------------------------------------------------------------------------
    Private Sub txtAgeTo_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtAgeTo.Validating
        '-------------------------------------------------------------------------------------------------------------------------------------
        mTxtAgeTo.Validating(sender, e)
        ' Same pattern as the age lower bound.
        RefreshChapDir(False)
    End Sub
    '-------------------------------------------------------------------------------------------------------------------------------------
    Private Sub txtUnitCountFrom_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtUnitCountFrom.Validating
        '-------------------------------------------------------------------------------------------------------------------------------------
        mTxtUnitCountFrom.Validating(sender, e)
        ' Same pattern for the unit-count lower bound.
        RefreshChapDir(False)
    End Sub
    '-------------------------------------------------------------------------------------------------------------------------------------
    Private Sub txtUnitCountTo_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtUnitCountTo.Validating
        '-------------------------------------------------------------------------------------------------------------------------------------
        mTxtUnitCountTo.Validating(sender, e)
        ' Same pattern for the unit-count upper bound.
        RefreshChapDir(False)
    End Sub
    '-------------------------------------------------------------------------------------------------------------------------------------
    Private Sub txtLimit_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLimit.TextChanged
        '-------------------------------------------------------------------------------------------------------------------------------------
        If Not mblnInitializeDone Then Exit Sub
        Try
            ' The limit number is copied only while a limit criterion is chosen. If ToInt throws,
            ' the exception is swallowed and mintLimitCopy keeps its previous value.
            If cboLimitCrit.SelectedIndex <> 0 Then
                mintLimitCopy = mTxtLimit.ToInt()
            End If
        Catch exc As Exception

        End Try
    End Sub
    '-------------------------------------------------------------------------------------------------------------------------------------
    Private Sub txtLimit_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLimit.KeyDown
        '-------------------------------------------------------------------------------------------------------------------------------------
        If mTxtLimit.KeyDownChange(sender, e) Then
            ' When KeyDownChange reports a change, a KeyPress with character 0 is raised so the
            ' same criterion switch as for typed keys happens.
            txtLimit_KeyPress(txtLimit, New System.Windows.Forms.KeyPressEventArgs(ChrW(0)))
        End If
    End Sub
    '-------------------------------------------------------------------------------------------------------------------------------------
    Private Sub txtLimit_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtLimit.KeyPress
        '-------------------------------------------------------------------------------------------------------------------------------------
        If cboLimitCrit.SelectedIndex <= 0 And cboLimitCrit.Items.Count >= 3 Then
            ' Typing while no limit criterion is chosen (index 0 or none) stores the number and
            ' selects criterion 2, provided the combo has at least 3 items.
            mintLimitCopy = mTxtLimit.ToInt()
            SetCbo(cboLimitCrit, 2)
        End If
    End Sub
    '-------------------------------------------------------------------------------------------------------------------------------------
    Private Sub txtLimit_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtLimit.Validating
        '-------------------------------------------------------------------------------------------------------------------------------------
        mTxtLimit.Validating(sender, e)
    End Sub
    '-------------------------------------------------------------------------------------------------------------------------------------
    Private Sub txtValFrom_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtValFrom.Validating
        '-------------------------------------------------------------------------------------------------------------------------------------
        mTxtValFrom.Validating(sender, e)
        ' Same pattern as the other range boxes: validate, then refresh the chapters.
        RefreshChapDir(False)
    End Sub
    '-------------------------------------------------------------------------------------------------------------------------------------
    Private Sub txtValTo_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtValTo.Validating
        '-------------------------------------------------------------------------------------------------------------------------------------
        mTxtValTo.Validating(sender, e)
        ' Same pattern for the value upper bound.
        RefreshChapDir(False)
    End Sub
#End Region

#End Region

#Region "Execute Option Changes"
    '===============================================================================================================
    '
    '   Veränderung von Optionen ausführen und auf die Oberfläche bringen
    '      Steuerelemente ein- und ausblenden
    '      Eingabefelder initialisieren.
    '   normaler Aufruf:           ohne Call
    '   Aufruf in Gegenrichtung:   mit Call
    '
    '===============================================================================================================

    '-------------------------------------------------------------------------------------------------------------------------------------
    Friend Sub OptionsSet()
        '-------------------------------------------------------------------------------------------------------------------------------------

        gWinOpt.SetToFrm(Me)

        'Kriterienauswahl?
        Dim blnCrit As Boolean
        ' The stored tab for this client decides the mode. The criteria controls appear only if
        ' gShow also allows them.
        blnCrit = mAct.mOpt.Item(meintCall_Client) = clsVFUserOpt.menuSelectionTab.Crit

        '- - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - -
        ShowControls(gShow.Filter_Crit And blnCrit)

        '- - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - -
        mAct.mOpt.SetToFrm(Me)

        '- - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - -
        ExecOptions()

    End Sub

    '-------------------------------------------------------------------------------------------------------------------------------------
    Private Sub OptionsGet()
        '-------------------------------------------------------------------------------------------------------------------------------------

        gWinOpt.GetFromFrm(Me)
        ' Overrides whatever GetFromFrm placed in mintFiltLimit with the value held in the user
        ' options.
        gWinOpt.mintFiltLimit = mAct.mOpt.mintFiltLimit

        '- - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - -
        mAct.mOpt.GetFromFrm(Me)

        '- - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - -
        SetFilterMode()

    End Sub
    '-------------------------------------------------------------------------------------------------------------------------------------
    Private Sub SetFilterMode()
        '-------------------------------------------------------------------------------------------------------------------------------------

        If meintCall_Client = menuClient.Frame Then
            ' Inside the frame the selection form is always marked as Filter.
            mAct.mOpt.SelectionForm = clsVFUserOpt.menuSelectionForm.Filter
        End If
        ' When mblnCall_ShowChange is set the stored tab is left untouched. Otherwise it records
        ' the mode now on screen for this client.
        If mblnCall_ShowChange Then
        Else
            If mblnShowingCrit Then
                mAct.mOpt.Item(meintCall_Client) = clsVFUserOpt.menuSelectionTab.Crit
            Else
                mAct.mOpt.Item(meintCall_Client) = clsVFUserOpt.menuSelectionTab.ChapDir
            End If
        End If

    End Sub
#Region "Execute Option Changes"
    '===============================================================================================================
    '
    '   Veränderung von Optionen ausführen und auf die Oberfläche bringen
    '      Steuerelemente ein- und ausblenden
    '      Eingabefelder initialisieren.
    '   normaler Aufruf:           ohne Call
    '   Aufruf in Gegenrichtung:   mit Call
    '
    '===============================================================================================================

    '-------------------------------------------------------------------------------------------------------------------------------------
    Friend Sub ExecOptions()
        '-------------------------------------------------------------------------------------------------------------------------------------
        'nicht untersuchen nach Show:                mblnInitializeDone,  mblnChanging ()

        Dim intI As Integer
        Dim DirStyle As clsDirStyle

        'Mit dieser Option kann User die Schriftgröße vergrößern, zur Erleichterung der Anwahl!
        DirStyle = gDirStyles.mDirStyleEntry
        ' The display size is found by stepping two font-size indexes per add step from the base
        ' size. Example: base size at index 5 and add value 1 give the size at index 7.
        DirStyle.msngSizeUse = gFontSizes.Size(gFontSizes.IndexOfSize(DirStyle.msngSize) + 2 * gWinOpt.mshoFiltDirStyleSizeAdd)
        ' The upper bound is inclusive, so the styles from 0 through mintNDirStyle are all
        ' updated. Fonts and heights are then recalculated once for all of them.
        For intI = 0 To gDirStyles.mintNDirStyle
            DirStyle = gDirStyles.mDirStyle(intI)
            DirStyle.msngSizeUse = gFontSizes.Size(gFontSizes.IndexOfSize(DirStyle.msngSize) + 2 * gWinOpt.mshoFiltDirStyleSizeAdd)
        Next intI
        gDirStyles.RefreshFontsAndHeights(True)

        ' mintFiltFurtherFilter picks which panel shows: 0 for pnlFurtherFilter2 and 1 for
        ' pnlFurtherFilter1. Both also need gShow and the check box, and any other value hides
        ' both.
        pnlFurtherFilter2.Visible = gShow.Filter_Filter And BlnOfChk(chkShowFilter) And gWinOpt.mintFiltFurtherFilter = 0
        pnlFurtherFilter1.Visible = gShow.Filter_Filter And BlnOfChk(chkShowFilter) And gWinOpt.mintFiltFurtherFilter = 1

        ' The chapter display is cleared after the style change and is built again by the next
        ' RefreshChapDir or ChapDirPrepare.
        mChapDirs.Clear()
    End Sub

#End Region

#Region "Kapitel Maske"
    '-------------------------------------------------------------------------------------------------------------------------------------
    Private Sub ChapDirPrepare()
        '-------------------------------------------------------------------------------------------------------------------------------------
        MousePointerHourglass()
        ' mblnChanging stays True while options and combos are filled, so
        ' cboChapter_SelectedIndexChanged ignores these programmatic changes.
        mblnChanging = True

        'Form wurde geladen -> Wert wird aktuell nie geändert außer außerhalb Laderoutine
        OptionsSet()

        '/  Combos und KapitelAnzeigeParameter Refresh()
        mChapDirCbos.Refresh(mVF)
        ' The combos are filled first and then set to the stored chapter choice.
        mChapDirCbos.SetContent(mAct.mOpt.mstrSetChapDir, mVF, gWinOpt)

        'KapitelAnzeigeParameter initialisieren
        Refresh()
        ' Rebuilds the chapter data that OptionsSet cleared through ExecOptions.
        ChapDirCallCreate()
        'Sichtbaren Ablauf, untere Position ganz oben
        vsbChapDir.Value = vsbChapDir.Minimum
        ' Reset before RefreshVsbChapDir, which receives mblnChanging as an argument.
        mblnChanging = False
        ' Scrolling to the minimum first makes the list start at the top.
        mChapDirs.RefreshVsbChapDir(False, False, mblnChanging, gDirStyles, -1, -1)
        'NochZuWiederholende (V+einträge der Kapiteleinteilungen)
        ChapDirShowCount(0)
        'In 2. Versuch Kapitelauswahl erfolgt die Abfrage, ob dort User etwas ausgewählt hat
        mChapDirs.blnMade = True
        ' Marking the display made and visible lets the layout and mouse handlers act on it.
        mChapDirs.blnVisible = True
        MousePointerDefault()
        ' The repaint is requested last, after all chapter state is set.
        picChapDir.Invalidate()
    End Sub
#End Region

#End Region


End Class
