' Drives printing of either a list (through clsPrintList) or a table document (through
' clsPrintDoc) with the single PrintDocument pdocList. A caller picks the mode with one of the
' CallShow overloads. CallShowCommon then either runs a silent page-count pass through CalcPages,
' or prepares the page-range fields and shows the form so cmdPrint_Click can start a real print.
' The pdocList BeginPrint, QueryPageSettings, PrintPage and EndPrint handlers each dispatch on
' meintTask to the chosen printer object. mblnCalcPages, mintPageMin, mintPageMax and mintIPage
' are shared between the two start methods and these handlers, and EndPrint restores the buttons
' and panel after a real print finishes, is cancelled or fails.
Option Strict On
Option Explicit On

Imports VB = Microsoft.VisualBasic
Friend Class frmPrintListInfo
    Inherits System.Windows.Forms.Form

    Private Const meintForm As modForms.genuForm = modForms.genuForm.PrintListInfo
    Private mblnInitializeDone As Boolean   'True, if Form_Initialize was successful

    ''' <summary>
    ''' Decides which printer object every handler and property dispatches to. It is set only by the
    ''' CallShow overloads, so one of them must run before printing; until then it holds the first
    ''' member, PrintList.
    ''' </summary>
    Private meintTask As menuTask
    Friend Enum menuTask
        PrintList
        PrintDoc
    End Enum
    Private mAct As clsAct
    Private mVF As clsVF
    Private mSelection As clsSelection

    Private mTxtFromPage As clsTxtNum
    Private mTxtToPage As clsTxtNum
    ''' <summary>
    ''' Upper page bound for the page fields, used when NotifyNPages reports no positive page count.
    ''' </summary>
    Friend Const mintPREF_TO_PAGE_MAX As Integer = 99999

    ''' <summary>
    ''' Created with the form, so it exists in both modes; mPrintDoc is assigned only by the
    ''' PrintDoc overload of CallShow.
    ''' </summary>
    Friend mPrintList As New clsPrintList       'clsPrintList object
    Friend mPrintDoc As clsPrintDoc             'clsPrintDoc object
    Private mProgress As clsProgress      'consists of progress bar on form (picStatus), Label and label on StatusBar and Form Title

    Private mblnCalcPages As Boolean            'current PrintPage call calculates pages only
    Private mintPageMin As Integer              'minimum page number
    Private mintPageMax As Integer              'maximum page number
    Private mintNPage As Integer                'the # printed pages
    Private mintIPage As Integer                'current printed page

    Private mintPicStatusTag As Integer         'Global picture box width

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        Call clsMonoProblem.InitializeComponent2(Me)
        mTxtFromPage = New clsTxtNum(txtFromPage, True, True, True, 1.0F, -1.0F, 1.0F, 10.0F, 1.0F, "", "", False)
        mTxtToPage = New clsTxtNum(txtToPage, True, True, True, 1.0F, -1.0F, 1.0F, 10.0F, -1.0F, "", "", False)
        ' The early result is held while the designer code and colour setup run, because the
        ' shadowed Size and ClientSize setters pass this flag on; afterwards it is forced to True.
        mblnInitializeDone = EarlyInitializeDone() 'have all settings variables been initialized?
        mProgress = New clsProgress(picStatus, True, ToolTip1, gColors(clsColors.menuType.SystemControlText), True, False)
        Call Ty(Me, ToolTip1, modForms.genuForm.PrintListInfo, Ty("V+liste / V+test drucken§07124§"))
        Call gColors.NewColors(Me, modForms.genuForm.PrintListInfo)
        mblnInitializeDone = True       'initialize done
    End Sub

    'Both PrintList and PrintDoc are shown in this one Form.
    Friend Sub CallShow(ByVal vPrintDoc As clsPrintDoc, ByVal vAct As clsAct, ByVal vSelection As clsSelection, Optional ByVal vblnCalcPagesOnly As Boolean = False)
        ' The task must be stored before CallShowCommon, whose Select blocks branch on it.
        meintTask = menuTask.PrintDoc
        mPrintDoc = vPrintDoc
        Call CallShowCommon(vAct, vSelection, vblnCalcPagesOnly)
    End Sub
    ''' <summary>
    ''' List mode: mPrintDoc is left as it is and never used.
    ''' </summary>
    Friend Sub CallShow(ByVal vAct As clsAct, ByVal vSelection As clsSelection, Optional ByVal vblnCalcPagesOnly As Boolean = False)
        Me.meintTask = menuTask.PrintList
        Call CallShowCommon(vAct, vSelection, vblnCalcPagesOnly)
    End Sub
    Private Sub CallShowCommon(ByVal vAct As clsAct, ByVal vSelection As clsSelection, Optional ByVal vblnCalcPagesOnly As Boolean = False)
        mAct = vAct
        mVF = vAct.mVF
        mSelection = vSelection
        Select Case meintTask
            Case menuTask.PrintList
                Call SetFrmTitle(Me, modForms.genuForm.PrintListInfo, Ty("V+liste / V+test drucken§02999§"))
                lblVocs.Text = Ty("V+einträge§02993§")
            Case menuTask.PrintDoc
                Call SetFrmTitle(Me, modForms.genuForm.PrintListInfo, Ty("Tabelle drucken§09233§"))
                lblVocs.Text = Ty("Zeilen§09234§")
            Case Else
                UnexpectedCase("")
        End Select
        ' Count-only pass: it runs CalcPages and returns before options, page fields and button
        ' states are touched, and the form is not shown.
        If vblnCalcPagesOnly Then
            Call CalcPages()
            Exit Sub
        End If
        Call OptionsSet()
        ' Example: if NotifyNPages returns 12, both fields get a maximum of 12 and the to-page
        ' field shows 12. If it returns 0 or less, the bound becomes 99999.
        mTxtToPage.msngMaxValue = IIfInt(NotifyNPages() > 0, NotifyNPages(), mintPREF_TO_PAGE_MAX) 'set initial value to preferences
        mTxtToPage.msngErrorValue = mTxtToPage.msngMaxValue
        mTxtFromPage.msngMaxValue = mTxtToPage.msngMaxValue
        ' Each field is reset to its own error value, so a new dialog starts from the default
        ' range and not from the last one typed.
        mTxtFromPage.FromSng(mTxtFromPage.msngErrorValue, True)
        mTxtToPage.FromSng(mTxtToPage.msngErrorValue, True)
        mProgress.Value = 0
        lblVocsPrinted.Text = CultStr(0)
        lblPagesPrinted.Text = CultStr(0)

        ' Resets the printer object's position so the next print starts at the first entry or page
        ' again.
        Select Case meintTask
            Case menuTask.PrintList
                Call mPrintList.ResetFirstEntry()
                Call frmPrintList.mOpt.GetFromFrm(frmPrintList)
            Case menuTask.PrintDoc
                Call mPrintDoc.ResetPageStart()  'PageRange is already set to Options - 1
            Case Else
                UnexpectedCase("")
        End Select
        ' Idle state: Print enabled, OK shown, Cancel hidden. BeginPrint swaps these and EndPrint
        ' restores them.
        cmdPrint.Enabled = True : cmdCancel.Visible = False : cmdOK.Visible = True
        Call gfrmOutputFrame.ShowWithCmdGen(Me, modForms.genuForm.PrintListInfo)
    End Sub

    ''' <summary>
    ''' Passes the new size and the init flag to SetAutoScaleModeOfSize before the base form applies
    ''' it; ClientSize below works the same way.
    ''' </summary>
    Shadows Property Size() As System.Drawing.Size
        Set(ByVal Value As System.Drawing.Size)
            Call SetAutoScaleModeOfSize(Me, Value, mblnInitializeDone, modForms.genuForm.PrintListInfo)
            MyBase.Size = Value
        End Set
        Get
            Return MyBase.Size
        End Get
    End Property
    Shadows Property ClientSize() As System.Drawing.Size
        Set(ByVal Value As System.Drawing.Size)
            Call SetAutoScaleModeOfClientSize(Me, Value, mblnInitializeDone, modForms.genuForm.PrintListInfo)
            MyBase.ClientSize = Value
        End Set
        Get
            Return MyBase.ClientSize
        End Get
    End Property

    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Call BTFActivated(Me, modForms.genuForm.PrintListInfo)
    End Sub

    Private Sub Form_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Shown
        Call BTFShown(Me, modForms.genuForm.PrintListInfo)
        Call MousePointerDefault()
        If Me.Visible And Me.Enabled Then
            Call SecureSetFocus(txtFromPage)
        End If

        Call gHelp.SetTopic(Me, gUser, gWinOpt, Nothing, modMain.genuVersion.V1, clsSystems.menuType.Learn)

    End Sub

    ''' <summary>
    ''' Has no Handles clause; it is reached only from the Escape key and from a user close.
    ''' </summary>
    Private Sub cmdBack_Click()
        Call CloseForm()
    End Sub
    ''' <summary>
    ''' Only forwards the request. The job stops when the printer object's PrintPage then reports
    ''' cancellation, which PrintPage here turns into e.Cancel.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Select Case meintTask
            Case menuTask.PrintList : Call mPrintList.CancelPrint()
            Case menuTask.PrintDoc : Call mPrintDoc.CancelPrint()
            Case Else : Call UnexpectedCase("")
        End Select
    End Sub
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Call HideForm() 'unload Form
    End Sub
    Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
        'on errors, EndPrint() is called
        Try
            ' Reads the range the user typed into the two fields.
            mintPageMin = mTxtFromPage.ToInt 'get page range from Form
            mintPageMax = mTxtToPage.ToInt
            ' Example: from 5 to 3 makes the maximum 5 and writes 5 back into the to-page field,
            ' so exactly one page is printed.
            If mintPageMax < mintPageMin Then
                mintPageMax = mintPageMin
                mTxtToPage.FromInt(mintPageMax, True)
            End If
            mintIPage = mintPageMin  'start with minimum page number
            mblnCalcPages = False    'called the PrintList
            ' StandardPrintController sends pages to the printer without the framework's own
            ' status dialog, since this form shows progress itself.
            pdocList.PrintController = New System.Drawing.Printing.StandardPrintController
            ' Print runs synchronously and raises BeginPrint, QueryPageSettings and PrintPage for
            ' each page, then EndPrint, all handled below.
            Call pdocList.Print()
        Catch ex As Exception
            Call ErrorMsg(genuErrorLevel.Medium, ex, "")
            ' Restores the idle button and panel state if starting the job threw.
            Call EndPrint()
        End Try
    End Sub
    'Calculate the display of Pages in advance
    Private Sub CalcPages()
        ' The range 1 to Integer.MaxValue means the pass stops only on cancellation or once
        ' NotifyNPages is no longer negative.
        mintPageMin = 1 : mintPageMax = Integer.MaxValue : mintIPage = mintPageMin
        mblnCalcPages = True
        ' PreviewPrintController renders pages into memory, so the counting pass sends nothing to
        ' a printer.
        pdocList.PrintController = New System.Drawing.Printing.PreviewPrintController
        Call pdocList.Print()
    End Sub

    Friend ReadOnly Property Printing() As Boolean
        Get
            Select Case meintTask
                Case menuTask.PrintList
                    Return mPrintList.Printing
                Case menuTask.PrintDoc
                    Return mPrintDoc.Printing
                Case Else
                    UnexpectedCase("")
                    Return False
            End Select
        End Get
    End Property
    ''' <summary>
    ''' Lets other code stop a counting pass the same way cmdCancel stops a print.
    ''' </summary>
    Friend Sub StopCalcPages()
        'Catches "cancel"
        Select Case meintTask
            Case menuTask.PrintList : Call mPrintList.CancelPrint()
            Case menuTask.PrintDoc : Call mPrintDoc.CancelPrint()
            Case Else : Call UnexpectedCase("")
        End Select
    End Sub

    ''' <summary>
    ''' Only the list printer is initialized here; the PrintDoc branch is left empty and needs no
    ''' setup.
    ''' </summary>
    Private Sub OptionsSet()
        Select Case meintTask
            Case menuTask.PrintList
                Call mPrintList.Initialize(mVF, gOptionsOpt, gColors, gUser)
            Case menuTask.PrintDoc
            Case Else
                UnexpectedCase("")
        End Select
    End Sub

    Private Sub Form_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Select Case e.KeyChar
            ' While the printing panel is visible, Escape cancels the job; otherwise it hides the
            ' form.
            Case Chr(System.Windows.Forms.Keys.Escape)
                If pnlPrinting.Visible Then
                    Call Me.cmdCancel_Click(Me.cmdCancel, New EventArgs)
                Else
                    Call Me.cmdBack_Click()
                End If
        End Select
    End Sub

    ''' <summary>
    ''' A user close is turned into cancel or hide, and e.Cancel keeps the instance alive so
    ''' CallShow can show it again.
    ''' </summary>
    Private Sub frmPrintListInfo_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles MyBase.FormClosing
        If UserIsClosing(Me, e) Then
            If pnlPrinting.Visible Then
                Call Me.cmdCancel_Click(Me.cmdCancel, New EventArgs)
            Else
                Call Me.cmdBack_Click()
            End If
            e.Cancel = True
        End If
    End Sub
    Private Sub Form_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.HelpButtonClicked
        Call gHelp.ShowHint(False, gWinOpt)
        e.Cancel = True
    End Sub
    ''' <summary>
    ''' Cancels any running job before hiding, so a print never continues behind a hidden form.
    ''' </summary>
    Private Sub HideForm()
        Call cmdCancel_Click(cmdCancel, New EventArgs)
        Call FormHide(Me, modForms.genuForm.PrintListInfo)
    End Sub
    Private Sub CloseForm()
        Call HideForm() 'unload Form
    End Sub

    Private Sub pdocList_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles pdocList.BeginPrint
        Select Case meintTask
            Case menuTask.PrintList : pdocList.DocumentName = mPrintList.DocumentName(mAct, mSelection)
            Case menuTask.PrintDoc : pdocList.DocumentName = mPrintDoc.DocumentName(mAct, mSelection)
            Case Else : Call UnexpectedCase("")
        End Select
        ' In count mode the panel and buttons are left alone, because the form may not be shown.
        If Not mblnCalcPages Then
            lblPagesPrinted.Text = ""
            lblVocsPrinted.Text = ""
            lblPrinting.Text = Tx(Ty("Berechne bis Seite ~1§03000§"), New String() {CultStr(mintPageMin)})

            pnlPrinting.Visible = True
            cmdPrint.Enabled = False : cmdCancel.Visible = True : cmdOK.Visible = False
            mProgress.Value = 0
        End If
        ' Lets the UI repaint and a Cancel click be processed before the printer object starts.
        Call DoEvents(genuDoEventsReason.LongLoopGetCancel)

        Select Case meintTask
            Case menuTask.PrintList : Call mPrintList.BeginPrint(sender, e, frmPrintList.mOpt)
            Case menuTask.PrintDoc : Call mPrintDoc.BeginPrint(sender, e)
            Case Else : Call UnexpectedCase("")
        End Select
        ' If the printer object refused to begin, the idle state is restored at once.
        If e.Cancel Then Call EndPrint()
    End Sub
    Private Sub pdocList_QueryPageSettings(ByVal sender As Object, ByVal e As System.Drawing.Printing.QueryPageSettingsEventArgs) Handles pdocList.QueryPageSettings
        Call DoEvents(genuDoEventsReason.LongLoopGetCancel)
        Select Case meintTask
            Case menuTask.PrintList : Call mPrintList.QueryPageSettings(sender, e, frmPrintList.mOpt)
            Case menuTask.PrintDoc : Call mPrintDoc.QueryPageSettings(sender, e)
            Case Else : Call UnexpectedCase("")
        End Select
        If e.Cancel Then Call EndPrint()
    End Sub
    Private Sub pdocList_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles pdocList.PrintPage
        Dim blnCancelPrint As Boolean
        Dim lngNVocs As Integer
        Dim intNPage As Integer
        ' Moves the drawing origin to the printable area so page content is placed relative to it.
        gPrinter.OriginAtPrintableArea(e)
        lngNVocs = mSelection.Count
        ' Example: from 3 to 7 gives 5 pages; this is the divisor for the page share of the
        ' progress below.
        intNPage = mTxtToPage.ToInt - mTxtFromPage.ToInt + 1 'compute Current total number of pages in print-out (without swallowed)
        Select Case meintTask
            Case menuTask.PrintList
                If mblnCalcPages Then
                    ' The count pass gives the printer object no status labels, only
                    ' frmPrintList.lblCalcPages; a negative result means the job must stop.
                    blnCancelPrint = (mPrintList.PrintPage(sender, e, frmPrintList.mOpt, mVF, mSelection, gPrinter, mintIPage, clsPrintList.menuTask.Count, Nothing, Nothing, Nothing, frmPrintList.lblCalcPages, gColors) < 0)
                Else
                    blnCancelPrint = (mPrintList.PrintPage(sender, e, frmPrintList.mOpt, mVF, mSelection, gPrinter, mintIPage, clsPrintList.menuTask.Print, lblPrinting, lblPagesPrinted, lblVocsPrinted, Nothing, gColors) < 0)
                End If

            Case menuTask.PrintDoc
                Dim udtResult As clsPrintDoc.menuPrintDocResult
                If mblnCalcPages Then
                    udtResult = mPrintDoc.PrintPage(sender, e, mintIPage, clsPrintDoc.menuTask.Count, Nothing, Nothing, Nothing, frmPrintList.lblCalcPages, mProgress, Nothing)
                Else
                    udtResult = mPrintDoc.PrintPage(sender, e, mintIPage, clsPrintDoc.menuTask.Print, lblPrinting, lblPagesPrinted, lblVocsPrinted, Nothing, mProgress, Nothing)
                End If
                ' Err, CanvasTooSmall and Cancelled abort the job; every other result lets it
                ' continue.
                Select Case udtResult
                    Case clsPrintDoc.menuPrintDocResult.Err, clsPrintDoc.menuPrintDocResult.CanvasTooSmall, clsPrintDoc.menuPrintDocResult.Cancelled
                        blnCancelPrint = True
                    Case Else
                        blnCancelPrint = False
                End Select
            Case Else
                Call UnexpectedCase("")
        End Select
        'Check, if desired page range was printed:
        If blnCancelPrint Then
            e.HasMorePages = False
            e.Cancel = True
        Else

            ' Printing continues only while the next page is within the range and NotifyNPages is
            ' still negative; any value of zero or more ends the job.
            mintIPage = mintIPage + 1

            'compute next print
            e.HasMorePages = (mintIPage <= mintPageMax And NotifyNPages() < 0)
            'Display NPagesPrinted
            Dim dblPercent As Double
            ' Progress is the larger of the entry share and the page share. Example: 200 selected
            ' and the label showing 50 gives 25; from 1 to 10 after page 3 gives (4 − 1) / 10 ×
            ' 100 = 30, so 30 is shown.
            dblPercent = 0
            If lngNVocs > 0 Then
                dblPercent = CultInt(lblVocsPrinted.Text) / lngNVocs * 100
            End If
            If intNPage > 0 Then
                dblPercent = MaxDbl(dblPercent, (mintIPage - mTxtFromPage.ToInt) / intNPage * 100)
            End If
            If Not mblnCalcPages Then mProgress.Value = dblPercent

        End If
        ' Restores the idle state when this page cancelled the job.
        If e.Cancel Then Call EndPrint()

    End Sub

    Private Sub pdocList_EndPrint(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles pdocList.EndPrint
        Select Case meintTask
            Case menuTask.PrintList : Call mPrintList.EndPrint(sender, e, frmPrintList.mOpt)
            Case menuTask.PrintDoc : Call mPrintDoc.EndPrint(sender, e)
            Case Else : Call UnexpectedCase("")
        End Select
        ' In count mode the event is marked cancelled and no warning appears; the skipped-entry
        ' warning follows only a real print.
        If mblnCalcPages Then
            e.Cancel = True
        Else : Call SwallowedShow()
        End If
        ' Always called. After a counting pass it does nothing, because mblnCalcPages is still
        ' True.
        Call EndPrint()
    End Sub

    ''' <summary>
    ''' Warns only when the printer object reports skipped entries, with a singular text for exactly
    ''' 1 and a text with the inserted count otherwise. Table printing always counts 0.
    ''' </summary>
    Private Sub SwallowedShow()
        Dim intNSwallowed As Integer
        Select Case meintTask
            Case menuTask.PrintList : intNSwallowed = mPrintList.mintNSwallowed
            Case menuTask.PrintDoc : intNSwallowed = 0  'Not a list; no code added
            Case Else : Call UnexpectedCase("")
        End Select

        'Display mintNSwallowed:
        If intNSwallowed > 0 Then
            Dim strMsg As String
            If intNSwallowed = 1 Then
                strMsg = Ty("Achtung: 1 V+eintrag konnte nicht oder nur unvollständig gedruckt werden!§03001§")
            Else
                strMsg = Tx(Ty("Achtung: ~1 V+einträge konnten nicht oder nur unvollständig gedruckt werden!§03002§"), New String() {CultStr(intNSwallowed)})
            End If
            Call MsgBoxNormal(strMsg, MsgBoxStyle.Exclamation, Ty("V+liste / V+test drucken§07124§"))
        End If
    End Sub
    ''' <summary>
    ''' Can run twice for one job, once from a cancelling handler and again from pdocList_EndPrint.
    ''' It only sets visibility, enabled state and focus, so a repeat call is harmless.
    ''' </summary>
    Friend Sub EndPrint()
        If Not mblnCalcPages Then
            pnlPrinting.Visible = False
            cmdPrint.Enabled = True : cmdCancel.Visible = False : cmdOK.Visible = True
            If Me.Visible And Me.Enabled Then
                Call SecureSetFocus(txtFromPage)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reads the page count that gNotify holds for the current task. PrintPage treats a negative
    ''' value as "keep going"; an unexpected task returns 0, which ends printing.
    ''' </summary>
    Private Function NotifyNPages() As Integer
        Select Case meintTask
            Case menuTask.PrintList : Return gNotify.PrintList_mintNPages
            Case menuTask.PrintDoc : Return gNotify.PrintDoc_mintNPages
            Case Else
                Call UnexpectedCase("")
                Return 0
        End Select
    End Function

End Class
