' Maintains the form's tutorial-planning view: a calendar grid of days with per-day intensity
' marks, learning-load estimates, and a list of upcoming repetition dates. Changing the end date
' rebuilds the grid through WriteGrid and then calls Estimate. Digit keys or intensity buttons
' write an intensity into mTutorialTemp for each selected day, patch the matching cells, and call
' Estimate again. Estimate copies the form into mTutorialTemp, works out days and entries per day
' for the model in meintCall_Model, shows them through EstimateShowResult, and redraws picBox
' through ShowTutSys. mintGridDate, filled by WriteGrid, maps each grid cell back to a day number
' for SetIntensityToSelection.
Option Explicit On
Option Strict On

Imports VB = Microsoft.VisualBasic
Imports System.Math

Partial Friend Class frmTutStart
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Recomputes the mGraphData layout only when it is out of date, resets the highlight and jump
    ''' state, and queues a repaint; it does nothing while picBox is hidden.
    ''' </summary>
    Private Sub ShowTutSys()
        ' A Static local keeps its value between calls, so a call that arrives while one is still
        ' running returns at once instead of nesting.
        Static blnInProgress As Boolean
        If blnInProgress Then Exit Sub
        blnInProgress = True

        If picBox.Visible Then
            With mGraphState
                ' The state is marked invisible while its layout and highlight change, and is made
                ' visible again only after DisposeJump.
                .mblnVisible = False

                ' Calc runs only when the box count of the current tutorial system, or picBox's
                ' client width or height, differs from the values mGraphData last stored;
                ' otherwise the cached layout is reused.
                If Not mTutorialTemp.TutSys.mintNBox = mGraphData.mintNBox Or Not picBox.ClientRectangle.Width = mGraphData.mintClientRectWidth_px Or Not picBox.ClientRectangle.Height = mGraphData.mintClientRectHeight_px Then mGraphData.Calc(gGraphStyleTut, mTutorialTemp.TutSys.mintNBox, False, True, picBox.ClientRectangle.Width, picBox.ClientRectangle.Height, picBox.BackColor, 4)
                .mintHighlightBox = -1
                .DisposeJump()
                .mblnVisible = True
            End With
            ' Invalidate only queues the redraw; the drawing itself happens in picBox_Paint.
            picBox.Invalidate()
        End If
        blnInProgress = False
    End Sub

    Private Sub picBox_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picBox.Paint
        ' Draws mGraphState with the layout that ShowTutSys last stored in mGraphData, for the
        ' current tutorial system.
        mGraphState.Paint(e.Graphics, mGraphData, gGraphStyleTut, CurTutSys, True, False)
    End Sub

    Private Sub picCurve_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picCurve.MouseDown
        ' The x position picks one of three curve sections by flooring x / width * 3; with width
        ' 300 and x 150 that gives Int(1.5) = 1. The y value is inverted so that the top edge
        ' gives 1 and the bottom edge gives 0.
        mTutorialTemp.SetCurve(CInt(Int(e.X / picCurve.ClientRectangle.Width * 3)), CSng(1 - e.Y / picCurve.ClientRectangle.Height))
        picCurve.Invalidate()
    End Sub

    Private Sub picCurve_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picCurve.MouseMove
        ' Dragging with the left button held keeps reshaping the curve with the same mapping as
        ' MouseDown.
        If e.Button = Windows.Forms.MouseButtons.Left Then
            mTutorialTemp.SetCurve(CInt(Int(e.X / picCurve.ClientRectangle.Width * 3)), CSng(1 - e.Y / picCurve.ClientRectangle.Height))
            picCurve.Invalidate()
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds dgvCalendar so that each row is a week and each column is a weekday from Monday to
    ''' Sunday. The row index is also advanced once per month boundary, which makes every month
    ''' start on a fresh row. mintGridDate receives each cell's 1-based day number relative to the
    ''' start date.
    ''' </summary>
    Private Sub WriteGrid()
        Dim dtmTemp As Date
        ' Gives 7 weekday columns and 656 rows, sized for the capped span below plus one extra row
        ' per month boundary; cells that are never written stay 0.
        ReDim mintGridDate(6, 655)

        Dim intStartDate As Integer 'Int of Date
        Dim intRow As Integer
        Dim intColumn As Integer
        Dim intDay As Integer
        Dim strTemp As String
        Dim strMonth As String
        Dim intIndex As Integer
        Dim intTempRowIndex As Integer
        Dim intTempColumnIndex As Integer
        Dim intTempDay As Integer

        intStartDate = mTutorialTemp.StartDateInt
        ' The grid starts on the first of the start month, so mintGridOffset is the number of days
        ' from the 1st to the start date; a start on the 10th gives 9.
        mintGridOffset = mTutorialTemp.StartDate.Day - 1
        mintGridFirstDate = intStartDate - mintGridOffset

        ' Reaches 45 days past DayCount; subtracting that date's day of month then steps back to
        ' the last day of the preceding month, so the grid ends on a month end at least 14 days
        ' after the plan.
        mintGridLastDate = intStartDate + mTutorialTemp.DayCount + 45

        mintGridLastDate = mintGridLastDate - DtmOfInt(mintGridLastDate).Day

        ' Caps the span at 3654 days after the start date, which also bounds the row count for the
        ' mintGridDate array.
        If mintGridLastDate - intStartDate > 3654 Then
            mintGridLastDate = intStartDate + 3653 + 1
        End If

        mintGridDayMax = mintGridLastDate - mintGridFirstDate

        mintGridFirstMonth = 12 * DtmOfInt(mintGridFirstDate).Year + DtmOfInt(mintGridFirstDate).Month
        ' Weekday with Monday as the first day gives 1 to 7, so (index + firstWeekDay - 1) \ 7 is
        ' the week row and the remainder is a 0-based column with Monday as 0.
        mintGridFirstWeekDay = Weekday(DtmOfInt(mintGridFirstDate), FirstDayOfWeek.Monday)

        'wenn von oben nach unten ausgefüllt wird, kann mintRow+1 nicht größer dgw\Rows.Count
        dgvCalendar.Rows.Clear()

        For intIndex = 0 To mintGridDayMax
            dtmTemp = DtmOfInt(mintGridFirstDate + intIndex)
            intDay = dtmTemp.Day

            intRow = (intIndex + mintGridFirstWeekDay - 1) \ 7

            intColumn = intIndex + mintGridFirstWeekDay - 7 * intRow - 1

            ' Adds the number of months since the first grid month. For example, if the 31st is a
            ' Tuesday, the 1st of the next month (Wednesday) lands one row lower, in column 2,
            ' rather than beside it.
            intRow = intRow + (12 * dtmTemp.Year + dtmTemp.Month - mintGridFirstMonth)

            ' Days before the start date give values of 0 or less and are clamped to 0, and the
            ' upper clamp matches the 3654-day cap.
            mintGridDate(intColumn, intRow) = MinMaxInt(intIndex - mintGridOffset + 1, 0, 3654)

            ' Keeps at least one row beyond the current one; every added row after the first
            ' copies the first row's height.
            While intRow + 1 >= dgvCalendar.Rows.Count
                dgvCalendar.Rows.Add()


                If intRow = 0 Then
                    mintGridRowHeightNormal = dgvCalendar.Rows(0).Height
                Else
                    dgvCalendar.Rows(dgvCalendar.Rows.Count - 1).Height = mintGridRowHeightNormal
                End If
            End While

            ' Only the row that holds a month's first day gets a header, made of the month text
            ' and the last two characters of the year string.
            If intDay = 1 Then
                strMonth = ""
                Select Case dtmTemp.Month
                    Case 1
                        strMonth = Ty("Jan{{uar}}§03766§")
                    Case 2
                        strMonth = Ty("Feb{{ruar}}§03767§")
                    Case 3
                        strMonth = Ty("M{{ä}}rz§03768§")
                    Case 4
                        strMonth = Ty("Apr{{il}}§03769§")
                    Case 5
                        strMonth = Ty("Mai§03770§")
                    Case 6
                        strMonth = Ty("Jun{{i}}§03771§")
                    Case 7
                        strMonth = Ty("Jul{{i}}§03772§")
                    Case 8
                        strMonth = Ty("Aug{{ust}}§03773§")
                    Case 9
                        strMonth = Ty("Sep{{tember}}§03774§")
                    Case 10
                        strMonth = Ty("Okt{{ober}}§03775§")
                    Case 11
                        strMonth = Ty("Nov{{ember}}§03776§")
                    Case 12
                        strMonth = Ty("Dez{{ember}}§03777§")
                End Select
                dgvCalendar.Rows(intRow).HeaderCell.Value = strMonth & " " & VB.Right(DataStr(dtmTemp.Year), 2)
            End If

            intTempDay = intIndex - mintGridOffset + 1
            ' Days inside the plan show the day number, padded with two spaces when it has one
            ' digit. Days at or after mintPlanOffset add one bar per intensity level; day 5 with
            ' intensity 3 gives "  5 |||". Days before it show "x", and days outside the plan show
            ' "--".
            If intTempDay > 0 And intTempDay <= mTutorialTemp.DayCount Then
                strTemp = IIfStr(intDay <= 9, "  ", "") & CultStr(intDay)
                If (intIndex - mintGridOffset >= mintPlanOffset) Then
                    strTemp = strTemp & " " & New String("|"c, mTutorialTemp.DayIntensity(intTempDay))
                Else
                    strTemp = strTemp & " x"
                End If
            Else
                strTemp = "--"
            End If
            dgvCalendar.Rows(intRow).Cells(intColumn).Value = strTemp
        Next    'mintGridDayMax

        intIndex = mintGridOffset
        dtmTemp = DtmOfInt(mintGridFirstDate + intIndex)

        intTempColumnIndex = (intIndex + mintGridFirstWeekDay - 1) \ 7
        intTempRowIndex = intTempColumnIndex + (12 * dtmTemp.Year + dtmTemp.Month - mintGridFirstMonth)

        intIndex = mintGridOffset + mTutorialTemp.DayCount - 1

        dtmTemp = DtmOfInt(mintGridFirstDate + intIndex)
        intRow = (intIndex + mintGridFirstWeekDay - 1) \ 7
        intRow = intRow + (12 * dtmTemp.Year + dtmTemp.Month - mintGridFirstMonth)
        ' Leaves every cell selected, so an intensity chosen right after a rebuild applies to all
        ' editable days.
        dgvCalendar.SelectAll()
    End Sub

    Private Sub txtEndDate_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtEndDate.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
        ' Enter (code 13) runs the same validation that losing focus would, moves focus to the
        ' calendar, and marks the key handled.
        If KeyAscii = 13 Then
            txtEndDate_Validating(txtEndDate, New System.ComponentModel.CancelEventArgs(False))

            SecureSetFocus(dgvCalendar)

            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Applies the end date only when the text parses as a date. The text box is then always
    ''' refilled from mTutorialTemp.EndDate, so unparsable input falls back to the stored end date.
    ''' The grid and the estimate are rebuilt after every attempt.
    ''' </summary>
    Private Sub txtEndDate_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtEndDate.Validating
        Try
            If IsDate(txtEndDate.Text) Then
                mTutorialTemp.PlanSetEndDate(IntOfDtm(CultDtm(txtEndDate.Text)), mintTodayDate, mintPlanOffset, 3)
            End If

            mTxtEndDate.FromDate(mTutorialTemp.EndDate, True)

            WriteGrid()
            Estimate()

        Catch ex As System.Exception
            clsHelp.ShowDateErrorHint()
            cmdCancel_Click(Nothing, Nothing)
        End Try
    End Sub

    Private Sub picCurve_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picCurve.Paint
        mTutorialTemp.PaintCurve(e.Graphics, picCurve)
    End Sub

    Private Sub dgvCalendar_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles dgvCalendar.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
        ' Only the keys '0' to '5' (codes 48 to 53) act, and they set intensity 0 to 5; every
        ' other key is ignored.
        If (KeyAscii >= 48) And (KeyAscii <= 53) Then
            SetIntensityToSelection(CShort(KeyAscii - 48))
        End If
    End Sub

    Private Sub cmdIntensity_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdIntensity_5.Click, cmdIntensity_4.Click, cmdIntensity_3.Click, cmdIntensity_2.Click, cmdIntensity_1.Click, cmdIntensity_0.Click
        ' The intensity level comes from the index that IndexOfName derives from the clicked
        ' button's name, so one handler serves all six buttons.
        Dim shoIntensity As Short = IndexOfName(CType(eventSender, System.Windows.Forms.Button).Name)
        SetIntensityToSelection(shoIntensity)
    End Sub

    ''' <summary>
    ''' Writes one intensity into mTutorialTemp for every selected cell whose day lies after
    ''' mintPlanOffset and within DayCount, and updates those cells. Estimate runs once after the
    ''' whole selection, not once per cell.
    ''' </summary>
    Private Sub SetIntensityToSelection(ByVal vshoIntensity As Short)

        Dim curCell As DataGridViewCell
        Dim dgcCell As DataGridViewCell
        Dim intGridDate As Integer
        curCell = Me.dgvCalendar.CurrentCell

        For Each dgcCell In Me.dgvCalendar.SelectedCells

            ' Cells that lie outside the written days map to 0 through mintGridDate.
            intGridDate = mintGridDate(dgcCell.ColumnIndex, dgcCell.RowIndex)

            ' Matches WriteGrid's test: there, index minus offset is the day number minus one, so
            ' "at least mintPlanOffset" equals "day number greater than mintPlanOffset".
            If intGridDate > mintPlanOffset And intGridDate <= mTutorialTemp.DayCount Then
                mTutorialTemp.DayIntensity(intGridDate) = vshoIntensity
                SetIntensityToCell(intGridDate, vshoIntensity)
            End If
        Next dgcCell

        ' The current cell captured before the loop is put back once all cell texts have been
        ' rewritten.
        dgvCalendar.CurrentCell = curCell
        Estimate()
    End Sub

    ''' <summary>
    ''' Finds a day's cell again by converting the day number back to a grid index and repeating
    ''' WriteGrid's row and column arithmetic. It writes the in-plan text format with bars only.
    ''' </summary>
    Private Sub SetIntensityToCell(ByVal vintGridDate As Integer, ByVal vshoIntensity As Short)
        ' Day 1 maps to index mintGridOffset; with a start on the 10th, that is index 9.
        vintGridDate = vintGridDate + (mintGridOffset - 1)

        Dim intRow As Integer
        Dim intColumn As Integer
        Dim intDay As Integer
        Dim dtmDate As Date

        ' Example: if the month starts on a Wednesday (firstWeekDay 3), index 9 gives row (9 + 3 -
        ' 1) \ 7 = 1 and column 9 + 3 - 7 - 1 = 4, which is Friday the 10th; within the first
        ' month no month rows are added.
        intRow = (vintGridDate + mintGridFirstWeekDay - 1) \ 7
        intColumn = vintGridDate + mintGridFirstWeekDay - 7 * intRow - 1
        intRow = intRow + (12 * DtmOfInt(mintGridFirstDate + vintGridDate).Year + DtmOfInt(mintGridFirstDate + vintGridDate).Month - mintGridFirstMonth)
        dtmDate = DtmOfInt(mintGridFirstDate + vintGridDate)
        intDay = dtmDate.Day

        dgvCalendar.Rows(intRow).Cells(intColumn).Value = IIfStr(intDay <= 9, "  ", "") & CultStr(intDay) & " " & New String("|"c, CInt(vshoIntensity))
    End Sub

    Private Sub Form_HelpButtonClicked(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        gHelp.ShowHint(False, gWinOpt)
        ' Cancel stops the form's default handling of the help button after the hint is shown.
        eventArgs.Cancel = True
    End Sub

    ''' <summary>
    ''' Recomputes the estimate for the selected model from the current form values and refreshes
    ''' the result labels, the end-date label, the picBox tooltip and the picture.
    ''' </summary>
    Private Sub Estimate()

        If Not mblnInitializeDone Then Exit Sub
        ' Returns while controls are being set by code, so that a half-updated form is never read.
        If mblnChangingOpt Or mblnChangingCboTutSys Or mblnChangingCboStrict Or mblnChangingCboTutUnitSize Or mblnChangingCboVocsPerDay Then Exit Sub
        If Not mblnAllowEstimate Then Exit Sub

        mTutorialTemp.GetFromFrm(Me, gUser.mintSessionAtLogin, gTutSystems)
        mTutorialTemp.SetTutSys(CurTutSys)
        Dim intEstimateResult As Integer
        ' CurGraphState supplies a separate state object that is used for counts and is disposed
        ' at the end; mGraphState is the one that is drawn.
        Dim objGraphState As clsGraphState = CurGraphState()

        Dim intAllAskCountNow As Integer

        intAllAskCountNow = objGraphState.mintVocCount(0)

        ' The refuse trait is the midpoint of the two text boxes; 0.2 and 0.4 give 0.3.
        Dim sngRefuseTrait As Single = (mTxtRefuseMin.ToSng() + mTxtRefuseMax.ToSng) / 2

        Dim intEstimatedAskCount As Integer

        Select Case meintCall_Model
            Case clsTutorial.menuModel.EndDate

                Dim intRemainingLearnDays As Integer
                intRemainingLearnDays = mTutorialTemp.RemainingLearnDays(mintTodayDate)

                Dim intAllVocsPerDay As Integer
                Dim intNewVocsPerDay As Integer
                ' When no learning days remain, every result shows as unknown, because -2 is below
                ' zero in EstimateShowResult, and 30 entries per day is still passed to the graph
                ' estimate.
                If intRemainingLearnDays <= 0 Then
                    EstimateShowResult(-2, -2, -2, -2)
                    intAllVocsPerDay = 30
                Else

                    intEstimatedAskCount = mTutorialTemp.EstimatedAskCount(objGraphState, BlnOfChk(Me.chkThrowBack))
                    ' CInt rounds the quotients. For example, 600 estimated asks, 200 current
                    ' entries and 20 days give 30 per day, 10 new and 20 repeated.
                    intAllVocsPerDay = CInt(intEstimatedAskCount / intRemainingLearnDays)
                    intNewVocsPerDay = CInt(intAllAskCountNow / intRemainingLearnDays)
                    EstimateShowResult(intRemainingLearnDays, intAllVocsPerDay, intNewVocsPerDay, intAllVocsPerDay - intNewVocsPerDay)
                End If


                ' The graph and its tooltip are computed from the per-day value even when no days
                ' remain.
                mGraphState.Estimate(mTutorialTemp.TutSys, clsSystems.menuType.Tut, BlnOfChk(Me.chkThrowBack), False, sngRefuseTrait, intAllVocsPerDay, intEstimateResult)

                Me.ToolTip1.SetToolTip(Me.picBox, mGraphState.ToolTipText(clsSystems.menuType.Tut, sngRefuseTrait, intAllVocsPerDay))
                ShowTutSys() 'ShowPic

            Case clsTutorial.menuModel.VocsPerDay
                Dim intAllVocsPerDay As Integer
                Dim intNewVocsPerDay As Integer
                Dim intRemainingLearnDays As Integer

                intAllVocsPerDay = mTxtVocsPerDay.ToInt

                ' A per-day value of 0 or below leaves the end date and the day count unknown and
                ' shows 0 for the other counts.
                If intAllVocsPerDay <= 0 Then
                    lblEndDate.Text = mstrUnknown
                    EstimateShowResult(-2, 0, 0, 0)
                Else

                    intEstimatedAskCount = mTutorialTemp.EstimatedAskCount(objGraphState, BlnOfChk(Me.chkThrowBack))

                    ' For example, 600 estimated asks at 25 per day give 24 days; when the rounded
                    ' count is 0, the new-entries value is set to 0 to avoid dividing by zero.
                    intRemainingLearnDays = CInt(intEstimatedAskCount / intAllVocsPerDay)
                    If intRemainingLearnDays > 0 Then
                        intNewVocsPerDay = CInt(intAllAskCountNow / intRemainingLearnDays)
                    Else
                        intNewVocsPerDay = 0
                    End If

                    ' Today counts as the first learning day, so the end date is today plus days
                    ' minus one.
                    lblEndDate.Text = CultStr(DtmOfInt(mintTodayDate + intRemainingLearnDays - 1), False)

                    EstimateShowResult(intRemainingLearnDays, intAllVocsPerDay, intNewVocsPerDay, intAllVocsPerDay - intNewVocsPerDay)
                End If

                mGraphState.Estimate(mTutorialTemp.TutSys, clsSystems.menuType.Tut, BlnOfChk(Me.chkThrowBack), False, sngRefuseTrait, intAllVocsPerDay, intEstimateResult)
                Me.ToolTip1.SetToolTip(Me.picBox, mGraphState.ToolTipText(clsSystems.menuType.Tut, sngRefuseTrait, intAllVocsPerDay))
                ShowTutSys() 'ShowPic

            Case clsTutorial.menuModel.Leitner
                Dim intNewVocsMinMin As Integer
                Dim intNewVocsMaxMax As Integer
                intNewVocsMinMin = mTxtNewVocsPerDayMin.ToInt
                intNewVocsMaxMax = mTxtNewVocsPerDayMax.ToInt
                ' SwapInt puts the two bounds in order, so typing the minimum and maximum the
                ' wrong way round still gives a valid range.
                If intNewVocsMinMin > intNewVocsMaxMax Then SwapInt(intNewVocsMinMin, intNewVocsMaxMax)
                Dim intEstimatedVocsPerDay As Integer
                Dim intEstimatedNewVocsPerDay As Integer

                mGraphState.EstimateLeitner(mTutorialTemp.TutSys, BlnOfChk(Me.chkThrowBack), sngRefuseTrait, intNewVocsMinMin, intNewVocsMaxMax, intEstimatedVocsPerDay, intEstimatedNewVocsPerDay)

                Dim intRemainingLearnDays As Integer
                Dim intEstimatedDay_NewVocs_Zero As Integer

                ' The day count comes from the separate graph state, and
                ' intEstimatedDay_NewVocs_Zero is returned through its last argument; it is
                ' subtracted from the day count shown.
                intRemainingLearnDays = objGraphState.EstimateLeitnerRemainingDays(mTutorialTemp.TutSys, BlnOfChk(Me.chkThrowBack), sngRefuseTrait, intNewVocsMinMin, intNewVocsMaxMax, intEstimatedDay_NewVocs_Zero)

                If intRemainingLearnDays <= 0 Then
                    lblEndDate.Text = mstrUnknown
                Else
                    lblEndDate.Text = CultStr(DtmOfInt(mintTodayDate + intRemainingLearnDays - 1), False)
                End If

                EstimateShowResult(intRemainingLearnDays - intEstimatedDay_NewVocs_Zero, intEstimatedVocsPerDay, intEstimatedVocsPerDay - intEstimatedNewVocsPerDay, intEstimatedNewVocsPerDay)

                Me.ToolTip1.SetToolTip(Me.picBox, mGraphState.ToolTipTextLeitner(sngRefuseTrait, intNewVocsMinMin, intNewVocsMaxMax))
                ShowTutSys()
        End Select
        ' Disposed after every branch, including when meintCall_Model matches none of the cases.
        objGraphState.Dispose()
    End Sub

    Private Sub EstimateShowResult( _
        ByVal vintRemainingDays As Integer, _
        ByVal vintVocsPerDay As Integer, _
        ByVal vintNewVocsPerDay As Integer, _
        ByVal vintRepeatVocsPerDay As Integer)

        ' Each negative value shows as mstrUnknown. The unit labels are still chosen by SingOrPl
        ' from the raw value, including negative ones.
        If vintRemainingDays < 0 Then
            lblRemainingLearnDays.Text = mstrUnknown
        Else
            lblRemainingLearnDays.Text = CultStr(vintRemainingDays, True)
        End If

        lblRemainingLearnDaysUnit.Text = SingOrPl(Ty("Tag§03778§"), Ty("Tage§03779§"), vintRemainingDays)

        If vintVocsPerDay < 0 Then
            lblEstimatedVocSum.Text = mstrUnknown
        Else
            lblEstimatedVocSum.Text = CultStr(vintVocsPerDay, True)
        End If

        lblEstimatedVocSumUnit.Text = SingOrPl(Ty("Eintrag§03780§"), Ty("Einträge§03781§"), vintVocsPerDay)

        If vintNewVocsPerDay < 0 Then
            lblEstimatedNewVocs.Text = mstrUnknown
        Else
            lblEstimatedNewVocs.Text = CultStr(vintNewVocsPerDay, True)
        End If

        lblEstimatedNewVocsUnit.Text = SingOrPl(Ty("Eintrag§03782§"), Ty("Einträge§03783§"), vintNewVocsPerDay)

        If vintRepeatVocsPerDay < 0 Then
            lblEstimatedRepeatVocs.Text = mstrUnknown
        Else
            lblEstimatedRepeatVocs.Text = CultStr(vintRepeatVocsPerDay, True)
        End If

        lblEstimatedRepeatVocsUnit.Text = SingOrPl(Ty("Eintrag§03784§"), Ty("Einträge§03785§"), vintRepeatVocsPerDay)

    End Sub

    Private Sub cmdRandomTrait_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRandomTrait.Click
        If lstTrait.Items.Count > 0 Then
            Dim intTrait As Integer 'Zufällige Merkmalauswahl treffen
            Dim sngRefuseProb As Single
            ' One probability between 0.15 and 0.4 is drawn once and passed to RndBool for every
            ' item, so all items share the same draw.
            sngRefuseProb = RndSng(0.15F, 0.4F)
            For intTrait = 0 To lstTrait.Items.Count - 1
                lstTrait.SetItemChecked(intTrait, RndBool(sngRefuseProb))
            Next intTrait
        End If
    End Sub

    Private Sub cmdAddToSelection_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAddToSelection.Click
        NewSelection(True)
    End Sub

    Private Sub cmdNewSelection_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNewSelection.Click

        NewSelection(False)

    End Sub

    ''' <summary>
    ''' Lets the user choose a new selection in the filter dialog, either on its own or added to the
    ''' old one, and then refreshes the selection option, its label and the repetition list.
    ''' </summary>
    Private Sub NewSelection(ByVal vblnAddToOldSelection As Boolean)
        Dim presel As clsChapDirs.menuPreSelect

        ' Adding starts the dialog with LastOpenNoneSelected; a new selection starts it with the
        ' current tutorial selection.
        If vblnAddToOldSelection Then

            presel = clsChapDirs.menuPreSelect.LastOpenNoneSelected

        Else
            presel = clsChapDirs.menuPreSelect.CurTutSelection
        End If

        ' Cancelling the dialog leaves the existing selections and the list unchanged.
        If frmFilterModal(True).CallShow( _
                    mAct, uctFilter.menuClient.TutStart, False, presel, "") = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If

        If vblnAddToOldSelection Then
            ' In add mode, the old selection is written into mAct's filter before the new
            ' selection is read from that filter.
            mCall_SelectionOld.SetToFilter(mAct, True)
        End If

        ' Any previous new selection is disposed before it is replaced.
        If Not mSelectionNew Is Nothing Then mSelectionNew.Dispose()
        mSelectionNew = New clsSelection

        mSelectionNew.GetFromFilter(mVF, mAct, False)
        SetOpt(optSelectionNew, True)
        ShowSelectionLabel()

        FillLstRepetition()
    End Sub

    Private Sub cmdChangeModel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdChangeModel.Click

        Dim objResult As clsTutModelResult
        ' A cancelled dialog keeps the current model; otherwise the model display, the controls
        ' and the estimate are refreshed in that order.
        objResult = frmTutModel.CallShow(True, meintCall_Model)

        If objResult.mblnCancel Then Exit Sub

        meintCall_Model = objResult.meintSelectedModel

        ShowModel()
        ShowControls()
        Estimate()
    End Sub

    ''' <summary>
    ''' Lists, day by day, how many entries of the active selection are next due, shifted by
    ''' mintMoveRepetition. It works only for an existing tutorial whose call model and stored model
    ''' are both Leitner.
    ''' </summary>
    Private Sub FillLstRepetition()
        If mblnCall_NewTut Or Not meintCall_Model = clsTutorial.menuModel.Leitner Then Exit Sub
        If mTutorialTemp.Model <> clsTutorial.menuModel.Leitner Then Exit Sub
        lstRepetition.Items.Clear()
        Dim intDiff As Integer 'Days between vocabulary's next repetition date till today
        Dim intIndex As Integer
        Dim intMinDiff As Integer
        Dim intMaxDiff As Integer
        Dim intNowDate As Integer
        Dim clsSelNew As clsSelection
        Dim intDateDiffCount() As Integer
        Dim ctrTutResult As clsTutResult
        Dim ctrTutResultTemp As clsTutResult
        Dim intDateIndex As Integer
        ' The source is the new selection if one exists and is chosen, otherwise the old
        ' selection, otherwise a fresh selection of all entries from mVF; if none of these options
        ' is set, the cleared list stays empty.
        If (Not mblnCall_NewTut) And BlnOfOpt(optSelectionNew) And (Not mSelectionNew Is Nothing) Then
            clsSelNew = mSelectionNew
        ElseIf BlnOfOpt(optSelectionOld) Then
            clsSelNew = mCall_SelectionOld
        ElseIf BlnOfOpt(optSelectionAll) Then
            clsSelNew = New clsSelection
            With clsSelNew
                .GetFromVF(mVF, Nothing, 0)
            End With
        Else
            Exit Sub
        End If
        If clsSelNew.IsEmpty Then
            lstRepetition.Items.Add(Ty("(leer)§03786§"))
            Exit Sub
        End If
        intNowDate = IntOfDtm(Now)   'Actual Date

        intMinDiff = Integer.MaxValue
        intMaxDiff = Integer.MinValue
        ' First pass: finds the earliest and latest shifted due dates. Entries without a tutorial
        ' result, or with a due date of 0 or less, are skipped.
        For intIndex = 1 To clsSelNew.Count
            ctrTutResult = mAct.mTutResults.ItemOfVocID(clsSelNew.mItem(intIndex).mintVocID, False)
            If ctrTutResult Is Nothing Then GoTo CONTINUE_NEXT_1
            ' Int drops the fractional time of day, so only whole days are compared.
            intDiff = CInt(Int(ctrTutResult.TutNextDate))
            If intDiff > 0 Then
                intDiff = intDiff + mintMoveRepetition
                If intDiff < intMinDiff Then intMinDiff = intDiff
                If intDiff > intMaxDiff Then intMaxDiff = intDiff
            End If
CONTINUE_NEXT_1:
        Next intIndex

        ' No dated entry was found, so the list shows the empty-selection placeholder.
        If intMinDiff = Integer.MaxValue Then
            lstRepetition.Items.Add(Ty("(leer)§03787§"))
            Exit Sub
        End If
        ' The range is widened to include today and then capped at 1000 days. For example, today
        ' 45000, earliest 44990 and latest 46500 give 44990 to 45989; dates past the cap are not
        ' counted.
        intMinDiff = MinInt(intMinDiff, intNowDate)
        intMaxDiff = MaxInt(intMaxDiff, intNowDate)
        If intMaxDiff - intMinDiff + 1 > 1000 Then
            intMaxDiff = intMinDiff + 1000 - 1
        End If
        ReDim intDateDiffCount(intMaxDiff - intMinDiff)
        For intIndex = 1 To clsSelNew.Count
            ' Second pass: ItemOfVocIDOrEmptyItem is used, so an entry without a result still
            ' gives an object; the date test then excludes it.
            ctrTutResultTemp = mAct.mTutResults.ItemOfVocIDOrEmptyItem(clsSelNew.mItem(intIndex).mintVocID)
            intDiff = CInt(Int(ctrTutResultTemp.TutNextDate))
            If intDiff > 0 Then
                intDiff = intDiff + mintMoveRepetition
                If intDiff >= intMinDiff And intDiff <= intMaxDiff Then
                    intDateIndex = intDiff - intMinDiff
                    intDateDiffCount(intDateIndex) = intDateDiffCount(intDateIndex) + 1
                End If
            End If
        Next intIndex

        ' Builds the list from the day counts. An earliest day before today gets an overdue
        ' heading with the number of days, today gets a separator line unless it is the first day,
        ' each day shows its count or "---", and a blank line follows every Sunday except the last
        ' day.
        For intDiff = intMinDiff To intMaxDiff
            If intDiff < intNowDate And intDiff = intMinDiff Then
                If intNowDate - intDiff = 1 Then
                    lstRepetition.Items.Add(Ty("1 Tag überfällig:§03788§"))
                Else
                    lstRepetition.Items.Add(Tx(Ty("~1 Tage überfällig:§03789§"), CultStr(intNowDate - intDiff, True)))
                End If
                lstRepetition.Items.Add("  ")
            End If
            If intDiff = intNowDate And intDiff > intMinDiff Then
                lstRepetition.Items.Add("=========================")
            End If
            If intDateDiffCount(intDiff - intMinDiff) > 0 Then
                ' The day numbers are turned into dates with DateTime.FromOADate, so they are
                ' treated as OLE Automation day serials.
                lstRepetition.Items.Add(Tx(Ty("~1: ~2 V+einträge§03790§"), CultStr(DateTime.FromOADate(intDiff), False), CultStr(intDateDiffCount(intDiff - intMinDiff), True)))
            Else
                lstRepetition.Items.Add(Tx("~1: ---", CultStr(DateTime.FromOADate(intDiff), False)))
            End If
            If DateTime.FromOADate(intDiff).DayOfWeek = DayOfWeek.Sunday And intDiff < intMaxDiff Then
                lstRepetition.Items.Add("  ")
            End If
        Next intDiff
    End Sub

    Private Sub cmdMoveDown_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdMoveDown.Click
        ' Adds the text box's days to the shift, capped at mintMOVE_REPETITION_MAX with a message.
        ' The shift changes only the dates shown in the list.
        mintMoveRepetition = mintMoveRepetition + mTxtMoveDown.ToInt
        If mintMoveRepetition > mintMOVE_REPETITION_MAX Then
            MsgBoxWithProgramTitle(Tx(Ty("Eine Verschiebung um mehr als ~1 Tage ist nicht möglich!§03791§"), CultStr(mintMOVE_REPETITION_MAX, True)), MsgBoxStyle.OkOnly)
            mintMoveRepetition = mintMOVE_REPETITION_MAX
        End If
        FillLstRepetition()
    End Sub
    Private Sub cmdMoveUp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdMoveUp.Click
        ' Subtracts the text box's days from the shift, limited to the negative of
        ' mintMOVE_REPETITION_MAX, and then rebuilds the list.
        mintMoveRepetition = mintMoveRepetition - mTxtMoveUp.ToInt
        If mintMoveRepetition < -mintMOVE_REPETITION_MAX Then
            MsgBoxWithProgramTitle(Tx(Ty("Eine Verschiebung um mehr als ~1 Tage ist nicht möglich!§03792§"), CultStr(mintMOVE_REPETITION_MAX, True)), MsgBoxStyle.OkOnly)
            mintMoveRepetition = -mintMOVE_REPETITION_MAX
        End If
        FillLstRepetition()
    End Sub

    Private Sub chkThrowBack_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkThrowBack.CheckedChanged
        ' Ignores changes made while the form is still initialising; Estimate checks the same flag
        ' again.
        If Not mblnInitializeDone Then Exit Sub
        Estimate()
    End Sub

    Friend Enum menuResult As Integer
        frmTutUnit = 0
        MenuStep_1_4 = 1
    End Enum
End Class
