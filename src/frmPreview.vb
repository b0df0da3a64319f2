' Shows a print preview for one of several document kinds: cards, a list, a crossword field,
' crossword questions, an audio list or a results document. CallShow stores the caller's context
' and task, sets the page limit, restores the saved page and zoom, and shows the form. The first
' render happens in Form_Shown. After that, ShowPage invalidates the preview control, and the
' pdocPreview print events hand each render pass to the renderer chosen by meintCall_Task. On
' cancel, the page and zoom are written back to mAct.mOpt and the task becomes Clear, so the last
' render paints a blank page. mblnChanging and mblnInitializeDone stop renders while controls are
' being set up.
Option Strict On
Option Explicit On

#Region "Imports"

Imports System.Math
Imports Vokabeltrainer.modMain
Imports Vokabeltrainer.modAudio
Imports Vokabeltrainer.modListBox
Imports Vokabeltrainer.modTxtBox
Imports Vokabeltrainer.modCommonControl
Imports Vokabeltrainer.modCommonVar
Imports Vokabeltrainer.modForms

#End Region

Friend Class frmPreview

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Chooses which renderer the print-event handlers use. Clear (-1) is not a document: it makes
    ''' every handler paint or set up an empty page.
    ''' </summary>
    Friend Enum menuTask

        Clear = -1

        Card = 0
        List = 1

        CrossField = 2
        CrossQuestions = 3
        AudioList = 4

        PrintDoc_Results = 5

    End Enum

    Private Const meintForm As modForms.genuForm = genuForm.Preview

    ''' <summary>
    ''' Stays False for most of the constructor. The zoom, page and option handlers check it, so
    ''' setting up controls does not start a render.
    ''' </summary>
    Private mblnInitializeDone As Boolean

    Private mAct As clsAct
    Private mVF As clsVF
    Private mUnitOpt As clsUnitOpt
    Private mAbfs As clsAbfs

    ''' <summary>
    ''' Set only by CallShow and cmdCancel_Click, and read by OptionsSet, OptionsGet and all four
    ''' print-event handlers.
    ''' </summary>
    Private meintCall_Task As menuTask
    Private mCall_Selection As clsSelection
    Private mPrintDoc As clsPrintDoc

    ''' <summary>
    ''' Wrap the page spinner and the zoom combo. The page maximum given in the constructor is later
    ''' replaced by SetPageMaximum.
    ''' </summary>
    Private mNudPage As clsTxtNum
    Private mCboZoom As clsTxtNum

    ''' <summary>
    ''' Fallback page limit for use while the real page count is still unknown, that is, while the
    ''' gNotify count is 0 or less.
    ''' </summary>
    Private mintPAGE_MAX_VALUE As Integer = 99999

    ''' <summary>
    ''' While True, ShowPage returns at once. It is raised around the combo fill and the forced
    ''' layout pass, so neither one renders.
    ''' </summary>
    Private mblnChanging As Boolean
    ''' <summary>
    ''' The renderers are created once per form instance and reused on every CallShow, so any state
    ''' they keep carries over between previews unless it is reset.
    ''' </summary>
    Private mPrintCard As New clsPrintCard
    Private mPrintList As New clsPrintList
    Private mPrintCrossField As New clsPrintCrossField
    Private mPrintCrossQuestions As New clsPrintCrossQuestions
    Private mPrintAudioList As New clsPrintAudioList

    Private mintPicStatusTagDummy As Integer

    ''' <summary>
    ''' Steps must run in this order. SetPageMaximum must come before OptionsSet, because OptionsSet
    ''' clamps the saved page against nudPage.Maximum. For PrintDoc_Results, vPrintDoc must be
    ''' supplied, since its ResetPageStart is called straight away.
    ''' </summary>
    Friend Sub CallShow(ByVal vAct As clsAct, ByVal vSelection As clsSelection, _
                        ByVal veintTask As menuTask, _
                        ByVal vUnitOpt As clsUnitOpt, _
                        Optional ByVal vPrintDoc As clsPrintDoc = Nothing)

        mAct = vAct
        If vAct Is Nothing Then
            mVF = Nothing
        Else
            mVF = vAct.mVF
        End If

        meintCall_Task = veintTask

        mCall_Selection = vSelection

        mUnitOpt = vUnitOpt
        If mUnitOpt Is Nothing Then
            mAbfs = Nothing
        Else
            mAbfs = vUnitOpt.mAbfs
        End If

        ''
        '' Set task print specific info
        ''

        Select Case veintTask
            Case menuTask.PrintDoc_Results

                mPrintDoc = vPrintDoc
                mPrintDoc.ResetPageStart()
        End Select

        ' Makes each list preview start again from the first entry rather than where the previous
        ' render stopped.
        If meintCall_Task = menuTask.List Then mPrintList.ResetFirstEntry()

        ' Example: if gNotify.PrintCard_mintNPages is 0, the maximum becomes 99999. If it is 7,
        ' the maximum is 7, and OptionsSet then clamps a saved page of 12 down to 7.
        SetPageMaximum()

        '' Set predefined/managed options
        OptionsSet()

        ' The front/reverse choice applies only to cards. PrintPage passes it only in the Card
        ' branch.
        optShowFront.Visible = (meintCall_Task = menuTask.Card)
        optShowReverse.Visible = (optShowFront.Visible)

        ' Copies each options form's current control values into its mOpt. BeginPrint,
        ' QueryPageSettings and PrintPage later read those objects. The audio options are copied
        ' only when gAccess.Tools is set, which is the same condition the audio print branches
        ' use.
        Select Case meintCall_Task
            Case menuTask.Card
                frmPrintCard.mOpt.GetFromFrm(frmPrintCard)

            Case menuTask.List
                frmPrintList.mOpt.GetFromFrm(frmPrintList)

            Case menuTask.CrossField, menuTask.CrossQuestions
                frmPrintCross.mOpt.GetFromFrm(frmPrintCross)

            Case menuTask.AudioList
                If gAccess.Tools Then frmAudioPrint.mOpt.GetFromFrm(frmAudioPrint, frmAudioMain)
        End Select

        ' Forces a layout pass while mblnChanging blocks rendering. The first real render is left
        ' to Form_Shown.
        mblnChanging = True
        Me.frmPreview_Layout(Me, New LayoutEventArgs(Me, "Bounds"))
        mblnChanging = False

        gfrmOutputFrame.ShowWithCmdGen(Me, genuForm.Preview)

    End Sub

#Region "Form - Special"

    Public Sub New()

        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        Call clsMonoProblem.InitializeComponent2(Me)

        ' Page and zoom wrappers. The zoom wrapper shows values with a "%" suffix and its range is
        ' 1 to 1000, matching the clamps in OptionsSet.
        mNudPage = New clsTxtNum(nudPage, True, False, False, 1, 9999, 1, 10, 1, "", "", False, -1, False)
        mCboZoom = New clsTxtNum(cboZoom, True, True, True, 1, 1000, 10, 100, 100, "", "%", False, -1, False)

        ' Holds the early-initialization state only until the end of the constructor. The Size and
        ' ClientSize setters pass it on while the designer code runs.
        mblnInitializeDone = modMain.EarlyInitializeDone()

        modMain.Ty(Me, ToolTip1, genuForm.Preview, modMain.Ty("Vorschau§02727§"), clsUserInterface.menuResolveMode.FirstTime)
        gColors.NewColors(Me, genuForm.Preview, clsColors.menuResolveMode.FirstTime)

        pprePreview.BackColor = gColors.Item(clsColors.menuType.SystemHighlight)

        Me.Icon = gfrmFrame.Icon


        ''
        '' Init combos
        ''

        clsHelp.SetHintImg(Me, picHint)

        mblnChanging = True
        ' The preset zoom values are filled in with mblnChanging set, so the resulting
        ' SelectedIndexChanged does not trigger a render.
        CboFill(cboZoom, "500%#200%#150%#100%#75%#50%#25%#10%#", 3)
        mblnChanging = False

        ' A PreviewPrintController renders pages to images for on-screen display instead of
        ' sending them to a printer.
        pdocPreview.PrintController = New System.Drawing.Printing.PreviewPrintController

        mblnInitializeDone = True

    End Sub

    ''' <summary>
    ''' Shadows Size so the auto-scale mode is applied before every size change made through this
    ''' form type. ClientSize below does the same.
    ''' </summary>
    Public Overloads Property Size() As System.Drawing.Size
        Get
            Return MyBase.Size
        End Get
        Set(ByVal Value As Size)
            SetAutoScaleModeOfSize(Me, Value, mblnInitializeDone, genuForm.Preview, False)
            MyBase.Size = Value
        End Set
    End Property

    Public Overloads Property ClientSize() As System.Drawing.Size
        Get
            Return MyBase.ClientSize
        End Get
        Set(ByVal Value As System.Drawing.Size)
            SetAutoScaleModeOfClientSize(Me, Value, mblnInitializeDone, genuForm.Preview, False)
            MyBase.ClientSize = Value
        End Set
    End Property

    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated

        BTFActivated(Me, genuForm.Preview)

    End Sub

    ''' <summary>
    ''' The first render happens here, once the form is visible. Focus then goes to the close
    ''' button, even though ShowPage may have focused the page spinner.
    ''' </summary>
    Private Sub Form_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown

        BTFShown((Me), genuForm.Preview)

        MousePointerDefault()

        '' Show page

        ShowPage()

        '' Help

        gHelp.SetTopic(Me, gUser, gWinOpt, Nothing, genuVersion.V1, clsSystems.menuType.Learn)

        '' Set focus to Close

        SecureSetFocus(cmdCancel)

    End Sub

#End Region

    ''' <summary>
    ''' Sets the page limit for the current task. The three single-sheet tasks are fixed at 1. Card,
    ''' List and PrintDoc_Results use their gNotify page count when it is positive, and 99999
    ''' otherwise. The limit is recomputed on key-down and on validation, because those counts may
    ''' change after a render.
    ''' </summary>
    Private Sub SetPageMaximum()

        Select Case meintCall_Task
            Case menuTask.Card : nudPage.Maximum = IIfInt((gNotify.PrintCard_mintNPages > 0), gNotify.PrintCard_mintNPages, mintPAGE_MAX_VALUE)
            Case menuTask.List : nudPage.Maximum = IIfInt((gNotify.PrintList_mintNPages > 0), gNotify.PrintList_mintNPages, mintPAGE_MAX_VALUE)
            Case menuTask.CrossField : nudPage.Maximum = 1
            Case menuTask.CrossQuestions : nudPage.Maximum = 1
            Case menuTask.AudioList : nudPage.Maximum = 1
            Case menuTask.PrintDoc_Results : nudPage.Maximum = IIfInt((gNotify.PrintDoc_mintNPages > 0), gNotify.PrintDoc_mintNPages, mintPAGE_MAX_VALUE)

            Case Else : nudPage.Maximum = mintPAGE_MAX_VALUE
        End Select

        ' Keeps the wrapper's own limit equal to the spinner's, so both validate against the same
        ' page range.
        mNudPage.msngMaxValue = CSng(nudPage.Maximum)

    End Sub

    ''' <summary>
    ''' Picking a preset renders at once. Typing a zoom value only reveals cmdShowPage (see KeyPress
    ''' below), so the user applies it explicitly.
    ''' </summary>
    Private Sub cboZoom_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboZoom.SelectedIndexChanged

        If Not mblnInitializeDone Then Exit Sub
        If mblnChanging = True Then Exit Sub

        ShowPage()

    End Sub

    Private Sub cboZoom_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboZoom.KeyPress

        cmdShowPage.Visible = True

    End Sub

    ''' <summary>
    ''' OptionsGet must run before the task is set to Clear. Otherwise no branch would match and
    ''' nothing would be saved. The invalidation then renders through the Clear branches, leaving a
    ''' blank page for the next time the form is shown.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click

        Call OptionsGet()

        meintCall_Task = menuTask.Clear

        pprePreview.InvalidatePreview()

        FormHide(Me, genuForm.Preview)

    End Sub

    Private Sub cmdShowPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdShowPage.Click

        ShowPage()

    End Sub

    ''' <summary>
    ''' Escape acts exactly like the close button.
    ''' </summary>
    Private Sub frmPreview_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Select Case e.KeyChar
            Case Chr(Keys.Escape)
                cmdCancel_Click(cmdCancel, New System.EventArgs)
                e.Handled = True
        End Select
    End Sub

    ''' <summary>
    ''' A user close becomes a hide and is cancelled, so the form instance stays alive for the next
    ''' CallShow.
    ''' </summary>
    Private Sub frmPreview_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        If UserIsClosing(Me, e) Then
            cmdCancel_Click(cmdCancel, New System.EventArgs)
            e.Cancel = True
        End If

    End Sub

    ''' <summary>
    ''' Contains only early-exit checks, for when the form is minimized or its client area is too
    ''' small. No controls are repositioned here.
    ''' </summary>
    Private Sub frmPreview_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles Me.Layout

        If mblnInitializeDone Then

            If Not LayoutAffectsControl(e, Me) Then Exit Sub

            If Me.WindowState = FormWindowState.Minimized Or _
                Me.ClientRectangle.Width < Pix(35) + Pix(16) Or _
                Me.ClientRectangle.Height < Pix(76) + Pix(16) Then
                Exit Sub
            End If

        End If

    End Sub

    Private Sub imgHint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picHint.Click

        gHelp.ShowHint(False, gWinOpt)

    End Sub

    ''' <summary>
    ''' Both radio buttons share this handler, and it fires for the one being unchecked as well.
    ''' Rendering only for the checked button gives one render per switch.
    ''' </summary>
    Private Sub optShowMISC_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optShowReverse.CheckedChanged, optShowFront.CheckedChanged

        If Not mblnInitializeDone Then Exit Sub

        If DirectCast(sender, RadioButton).Checked Then
            ShowPage()
        End If

    End Sub

    ''' <summary>
    ''' The static flag guards against re-entry. Focusing the spinner and calling its Enter handler
    ''' can raise events that would call ShowPage again. The Finally block clears the flag even if
    ''' rendering throws.
    ''' </summary>
    Private Sub ShowPage()
        Static isShowPage As Boolean

        If mblnChanging Then Exit Sub
        If isShowPage Then Exit Sub

        isShowPage = True

        Try
            Dim lint_Page As Integer
            Dim lstrZoom As String
            Dim blnFrontIsClicked As Boolean

            ' Page, zoom text and the front flag are captured before rendering, so that changes
            ' made during the focus step can be detected below.
            lint_Page = mNudPage.ToInt
            lstrZoom = cboZoom.Text
            blnFrontIsClicked = BlnOfOpt(optShowFront)

            ' The combo holds a percentage, and the preview zoom is a factor. For example, 150
            ' becomes 1.5.
            pprePreview.Zoom = mCboZoom.ToSng / 100

            pprePreview.InvalidatePreview()

            ''
            '' Do not consider subsequent page error
            ''

            If nudPage.Visible Then
                SecureSetFocus(nudPage)
                mNudPage.Enter(nudPage, New System.EventArgs)
            End If

            ' If the page, zoom text or front/back choice changed while this method ran, the
            ' button stays visible so the user can render the new values.
            cmdShowPage.Visible = (lint_Page <> mNudPage.ToInt) Or _
                                            lstrZoom <> cboZoom.Text Or _
                                            blnFrontIsClicked <> BlnOfOpt(optShowFront)
        Finally
            isShowPage = False
        End Try

    End Sub


    ''' <summary>
    ''' Restores the saved preview state for the task. Array index 0 holds the card values and index
    ''' 1 the list values. Pages are clamped to the spinner range and zoom to 1 to 1000. Crossword
    ''' questions are the only renderer initialized here, not in BeginPrint.
    ''' </summary>
    Private Sub OptionsSet()

        Select Case meintCall_Task
            Case menuTask.Card
                mNudPage.FromInt(MinMaxInt(mAct.mOpt.mshoPrevPage(0), CInt(nudPage.Minimum), CInt(nudPage.Maximum)), True)
                mCboZoom.FromSho(MinMaxSho(mAct.mOpt.mshoPrevZoom(0), 1, 1000), True)
                If mAct.mOpt.mshoPrevFrontBack = 0 Then
                    SetOpt(optShowFront, True)
                Else
                    SetOpt(optShowReverse, True)
                End If

            Case menuTask.List
                mNudPage.FromInt(MinMaxInt(mAct.mOpt.mshoPrevPage(1), CInt(nudPage.Minimum), CInt(nudPage.Maximum)), True)
                mCboZoom.FromSho(MinMaxSho(mAct.mOpt.mshoPrevZoom(1), 1, 1000), True)

            Case menuTask.CrossField
                mNudPage.FromInt(1, True)
                mCboZoom.FromSho(MinMaxSho(mAct.mOpt.mshoPrevZoomCrossField, 1, 1000), True)

            Case menuTask.CrossQuestions
                mPrintCrossQuestions.Initialize(mVF, gOptionsOpt, gColors, gUser)
                mNudPage.FromInt(1, True)
                mCboZoom.FromSho(MinMaxSho(mAct.mOpt.mshoPrevZoomCrossQuestions, 1, 1000), True)

            Case menuTask.AudioList
                mNudPage.FromInt(1, True)

            Case menuTask.PrintDoc_Results
                mNudPage.FromInt(1, True)

                Dim shoZoom As Short

                ' A stored zoom of 0 or less means no value has been saved yet, so 100 is used.
                ' Other values are clamped; for example, 2000 becomes 1000.
                shoZoom = mAct.mOpt.mshoPrevZoomDocResults
                If shoZoom <= 0 Then
                    shoZoom = 100
                Else
                    shoZoom = MinMaxSho(shoZoom, 1, 1000)
                End If

                mCboZoom.FromSho(shoZoom, True)

        End Select

    End Sub

    ''' <summary>
    ''' Mirrors OptionsSet, using the same array indices. Front/back is stored as 0 for front and 1
    ''' for reverse. The audio list keeps no preview state.
    ''' </summary>
    Private Sub OptionsGet()

        Select Case meintCall_Task
            Case menuTask.Card
                mAct.mOpt.mshoPrevPage(0) = mNudPage.ToSho
                mAct.mOpt.mshoPrevZoom(0) = mCboZoom.ToSho
                If BlnOfOpt(optShowFront) Then mAct.mOpt.mshoPrevFrontBack = 0
                If BlnOfOpt(optShowReverse) Then mAct.mOpt.mshoPrevFrontBack = 1

            Case menuTask.List
                mAct.mOpt.mshoPrevPage(1) = mNudPage.ToSho
                mAct.mOpt.mshoPrevZoom(1) = mCboZoom.ToSho

            Case menuTask.CrossField
                mAct.mOpt.mshoPrevZoomCrossField = mCboZoom.ToSho

            Case menuTask.CrossQuestions
                mAct.mOpt.mshoPrevZoomCrossQuestions = mCboZoom.ToSho

            Case menuTask.AudioList
                ' Nothing

            Case menuTask.PrintDoc_Results
                mAct.mOpt.mshoPrevZoomDocResults = mCboZoom.ToSho

        End Select

    End Sub

    ''' <summary>
    ''' Refreshes the limit before the wrapper handles the key, so that stepping uses the current
    ''' page count.
    ''' </summary>
    Private Sub nudPage_KeyDown(sender As Object, e As KeyEventArgs) Handles nudPage.KeyDown

        SetPageMaximum()

        mNudPage.KeyDown(sender, e)

    End Sub

    Private Sub nudPage_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudPage.ValueChanged

        If Not mblnInitializeDone Then Exit Sub

        ShowPage()

    End Sub

    Private Sub nudPage_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles nudPage.KeyPress

        ' Enter renders immediately and is marked handled, so the key is not processed further.
        If e.KeyChar = Chr(CInt(Keys.Enter)) Then
            ShowPage()
            e.Handled = True
        End If

    End Sub

    Private Sub nudPage_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles nudPage.Validating

        SetPageMaximum()

        mNudPage.Validating(sender, e)

    End Sub

    ''' <summary>
    ''' Runs once per render pass. It sets the document name and lets the task's renderer prepare
    ''' itself. The card and list renderers are re-initialized on every pass with the current global
    ''' options, colors and user. For the crossword tasks, the name comes from the renderer's
    ''' default member.
    ''' </summary>
    Private Sub pdocPreview_BeginPrint(ByVal sender As Object, _
                    ByVal e As System.Drawing.Printing.PrintEventArgs) _
                    Handles pdocPreview.BeginPrint


        Select Case meintCall_Task
            Case menuTask.Clear
                pdocPreview.DocumentName = ""

            Case menuTask.Card
                mPrintCard.Initialize(mVF, gOptionsOpt, gColors, gUser)

                pdocPreview.DocumentName = mPrintCard.DocumentName(mAct, mCall_Selection)
                mPrintCard.BeginPrint(sender, e, frmPrintCard.mOpt)

            Case menuTask.List
                mPrintList.Initialize(mVF, gOptionsOpt, gColors, gUser)

                pdocPreview.DocumentName = mPrintList.DocumentName(mAct, mCall_Selection)
                mPrintList.BeginPrint(sender, e, frmPrintList.mOpt)

            Case menuTask.CrossField
                pdocPreview.DocumentName = mPrintCrossField(mAct, mUnitOpt.meintTrainType, frmCrossword.mCAbfs, mAbfs)
                mPrintCrossField.BeginPrint(sender, e, frmPrintCross.mOpt)

            Case menuTask.CrossQuestions
                pdocPreview.DocumentName = mPrintCrossQuestions(mAct, mUnitOpt.meintTrainType, frmCrossword.mCAbfs, mAbfs)
                mPrintCrossQuestions.BeginPrint(sender, e, frmPrintCross.mOpt, _
                                                  mUnitOpt, frmCrossword.mField, frmCrossword.mCAbfs, mAbfs)

            Case menuTask.AudioList
                If gAccess.Tools Then
                    pdocPreview.DocumentName = mPrintAudioList.DocumentName(frmAudioPrint.mOpt)
                    mPrintAudioList.BeginPrint(sender, e, frmAudioPrint.mOpt)
                End If

            Case menuTask.PrintDoc_Results
                pdocPreview.DocumentName = mPrintDoc.DocumentName(mAct, mCall_Selection)
                mPrintDoc.BeginPrint(sender, e)

        End Select

    End Sub

    ''' <summary>
    ''' Runs before each page. It lets the renderer set that page's settings; the Clear case forces
    ''' portrait.
    ''' </summary>
    Private Sub pdocPreview_QueryPageSettings(ByVal sender As Object, _
                        ByVal e As System.Drawing.Printing.QueryPageSettingsEventArgs) _
                        Handles pdocPreview.QueryPageSettings


        Select Case meintCall_Task
            Case menuTask.Clear
                e.PageSettings.Landscape = False

            Case menuTask.Card
                mPrintCard.QueryPageSettings(sender, e, frmPrintCard.mOpt)

            Case menuTask.List
                mPrintList.QueryPageSettings(sender, e, frmPrintList.mOpt)

            Case menuTask.CrossField
                mPrintCrossField.QueryPageSettings(sender, e, frmPrintCross.mOpt)

            Case menuTask.CrossQuestions
                mPrintCrossQuestions.QueryPageSettings(sender, e, frmPrintCross.mOpt)

            Case menuTask.AudioList
                If gAccess.Tools Then mPrintAudioList.QueryPageSettings(sender, e, frmAudioPrint.mOpt)

            Case menuTask.PrintDoc_Results
                mPrintDoc.QueryPageSettings(sender, e)

        End Select

    End Sub

    ''' <summary>
    ''' Renders one page. Card, List and PrintDoc_Results receive the spinner's page number, so the
    ''' preview shows one chosen page rather than the whole document.
    ''' </summary>
    Private Sub pdocPreview_PrintPage(ByVal sender As Object, _
                        ByVal e As System.Drawing.Printing.PrintPageEventArgs) _
                        Handles pdocPreview.PrintPage

        Select Case meintCall_Task
            ' Paints the whole page in the preview background color and stops after a single page,
            ' which gives the blank preview left behind on close.
            Case menuTask.Clear
                e.Graphics.Clear(gColors.Item(clsColors.menuType.PreviewBg))
                e.HasMorePages = False

            Case menuTask.Card
                mPrintCard.PrintPage(sender, e, frmPrintCard.mOpt, mVF, _
                                     mCall_Selection, gPrinter, _
                                     mNudPage.ToInt, BlnOfOpt(optShowFront), True, gColors, gUser, mAct, Nothing)

            Case menuTask.List
                mPrintList.PrintPage(sender, e, frmPrintList.mOpt, mVF, _
                                     mCall_Selection, gPrinter, _
                                     mNudPage.ToInt, _
                                     clsPrintList.menuTask.Preview, _
                                     Nothing, Nothing, Nothing, Nothing, gColors)
                ' Once the list renderer has a page count, the spinner is re-validated so its
                ' value is checked again. The same is done for results documents below.
                If gNotify.PrintList_mintNPages > 0 Then _
                    mNudPage.Validating(nudPage, New System.ComponentModel.CancelEventArgs(False))

            Case menuTask.CrossField
                mPrintCrossField.PrintPage(sender, e, frmPrintCross.mOpt, _
                                                 mUnitOpt, mVF, frmCrossword.mField, frmCrossword.mCAbfs, mAbfs, gPrinter, _
                                                 True, Nothing)

            Case menuTask.CrossQuestions
                mPrintCrossQuestions.PrintPage(sender, e, frmPrintCross.mOpt, _
                                                mUnitOpt, gOptionsOpt, mVF, frmCrossword.mField, frmCrossword.mCAbfs, mAbfs, gPrinter, _
                                                True, Nothing, Nothing, gColors)

            Case menuTask.AudioList
                If gAccess.Tools Then mPrintAudioList.PrintPage(sender, e, frmAudioPrint.mOpt, gPrinter, True, Nothing)

            Case menuTask.PrintDoc_Results
                mPrintDoc.PrintPage(sender, e, mNudPage.ToInt, clsPrintDoc.menuTask.Preview, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                If gNotify.PrintDoc_mintNPages > 0 Then _
                    mNudPage.Validating(nudPage, New System.ComponentModel.CancelEventArgs(False))

        End Select

    End Sub

    ''' <summary>
    ''' Runs once after each render pass. The task's renderer finishes up; the Clear and
    ''' audio-without-Tools cases do nothing.
    ''' </summary>
    Private Sub pdocPreview_EndPrint(ByVal sender As Object, _
                        ByVal e As System.Drawing.Printing.PrintEventArgs) _
                        Handles pdocPreview.EndPrint

        Select Case meintCall_Task
            Case menuTask.Clear
                ' Nothing

            Case menuTask.Card
                mPrintCard.EndPrint(sender, e, frmPrintCard.mOpt)

            Case menuTask.List
                mPrintList.EndPrint(sender, e, frmPrintList.mOpt)

            Case menuTask.CrossField
                mPrintCrossField.EndPrint(sender, e, frmPrintCross.mOpt)

            Case menuTask.CrossQuestions
                mPrintCrossQuestions.EndPrint(sender, e, frmPrintCross.mOpt)

            Case menuTask.AudioList
                If gAccess.Tools Then mPrintAudioList.EndPrint(sender, e, frmAudioPrint.mOpt)

            Case menuTask.PrintDoc_Results
                mPrintDoc.EndPrint(sender, e)

        End Select

    End Sub

    ''' <summary>
    ''' Centres the form through the main frame whenever it loads.
    ''' </summary>
    Private Sub frmPreview_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        gfrmFrame.ModalFormCentre(Me)
    End Sub
End Class
