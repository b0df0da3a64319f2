' Lets the user pick a page range and print card fronts and backs in separate passes through the
' PrintDocument pdocCard, with the card layout itself done by clsPrintCard. CallShow must run
' first: it binds the act and selection, initializes mPrintCard, derives the page count and
' presets the page fields before showing the form. Each print button sets the side flag and the
' page range, then calls pdocCard.Print, which raises BeginPrint, then QueryPageSettings and
' PrintPage for each page, then EndPrint; every handler forwards to mPrintCard. The shared
' EndPrint path shows the warning for cards that did not fit and hands over to the side-specific
' end step. In one-by-one mode that end step moves the range to the next single page, so fronts
' and backs alternate sheet by sheet.
Option Strict On
Option Explicit On

Friend Class frmPrintCardInfo
    Inherits Form

    Private Const meintForm As genuForm = genuForm.PrintCardInfo

    ''' <summary>
    ''' Event handlers check this flag and exit early, so control changes made while the constructor
    ''' runs do not trigger their logic.
    ''' </summary>
    Private mblnInitializeDone As Boolean 'True when Initialization has been completed

    Private mAct As clsAct
    Private mVF As clsVF
    Private mSelection As clsSelection

    ''' <summary>
    ''' Passed to the From field's clsTxtNum and used again by CallShow to preset that field.
    ''' </summary>
    Friend Const mintPREF_FROM_PAGE As Integer = 1
    Friend Const mintPREF_TO_PAGE As Integer = 99999

    ''' <summary>
    ''' The form reads and writes page numbers only through ToInt and FromInt on these wrappers;
    ''' CallShow sets their maximum to the page count.
    ''' </summary>
    Private mTxtFromPage As clsTxtNum
    Private mTxtToPage As clsTxtNum

    ''' <summary>
    ''' The pdocCard handlers forward every print event to this object, and SwallowedShow reads its
    ''' count of cards that could not be printed.
    ''' </summary>
    Private mPrintCard As New clsPrintCard

    Private mProgress As clsProgress

    Private mblnChangingCbo As Boolean 'True als wir eine ComboBox gerade programmgesteuert auffüllen
    ''' <summary>
    ''' The print buttons set this block before pdocCard.Print, and the print handlers read it;
    ''' mintIPage starts at mintPageMin and rises by one after each printed page.
    ''' </summary>
    Private mintIPage As Integer 'Die zur Zeit gedruckte Seite
    Private mintPageMin As Integer 'Die erste Seite, die gedruckt wird
    Private mintPageMax As Integer 'Die letzte Seite, die gedruckt wird
    Private mblnFront As Boolean 'True beim Druck der Frontseite (False = Backseite)
    ''' <summary>
    ''' Computed in CallShow; it is also the upper bound of both page fields and the stop point for
    ''' one-by-one stepping in EndPrintBack.
    ''' </summary>
    Private mintNPage As Integer 'Anzahl der zu druckenden Seiten
    Private mintPicStatusTag As Integer
    Public Sub New()
        MyBase.New()

        'Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()
        Call clsMonoProblem.InitializeComponent2(Me)

        'SourceTextbox for mTxt-Collections
        mTxtFromPage = New clsTxtNum(txtFromPage, True, True, False, mintPREF_FROM_PAGE, -1, 1, 10, mintPREF_FROM_PAGE, "", "", False, -1, False)
        ' No fixed maximum is given here; CallShow sets msngMaxValue and msngErrorValue to the
        ' page count once the selection is known.
        mTxtToPage = New clsTxtNum(txtToPage, True, True, False, 1, -1, 1, 10, -1, "", "", False, -1, False)

        'Initialize variables
        mblnInitializeDone = EarlyInitializeDone()

        mProgress = New clsProgress(picStatus, True, ToolTip1, gColors(clsColors.menuType.SystemControlText), True, False)

        'Translate due to gphUseNLS
        Ty(Me, ToolTip1, genuForm.PrintCardInfo, Ty("V+kärtchen drucken§02860§"), clsUserInterface.menuResolveMode.FirstTime)

        'Initialize gColors
        gColors.NewColors(Me, genuForm.PrintCardInfo, clsColors.menuResolveMode.FirstTime)

        'Colors for lblSwallowed
        lblSwallowed.BackColor = gColors(clsColors.menuType.Warning)
        lblSwallowed.ForeColor = gColors(clsColors.menuType.WarningText)

        'Füllen der Combo und Option Felder
        mblnChangingCbo = True
        Call CboFill(cboDuplex, Ty("Einseitig drucken#Beidseitig, horizontaler Seitenwechsel#Beidseitig, vertikaler Seitenwechsel§02861§"), 0)
        mblnChangingCbo = False

        'prevent prompting for Printer-specifics
        pdocCard.PrintController = New Drawing.Printing.StandardPrintController

        'Initialization is complete
        mblnInitializeDone = True
    End Sub
    ''' <summary>
    ''' On an exception during preparation an error is shown, the form is not shown, and
    ''' rintHeaderNumAdd is left unchanged. Otherwise rintHeaderNumAdd receives
    ''' mPrintCard.HeaderNumAdd after ShowWithCmdGen returns.
    ''' </summary>
    Friend Sub CallShow(ByVal vAct As clsAct, ByVal vSelection As clsSelection, ByRef rintHeaderNumAdd As Integer)
        Dim vintCount As Integer

        mAct = vAct
        mVF = vAct.mVF
        mSelection = vSelection
        Try
            ' Must run before anything uses mPrintCard, because it calls mPrintCard.Initialize
            ' with the mVF assigned just above.
            OptionsSet()

            ' Refreshes frmPrintCard.mOpt from frmPrintCard, so mintVocsPerPage and the print
            ' options used later match that form's current settings.
            Call frmPrintCard.mOpt.GetFromFrm(frmPrintCard)

            '** Preset Text fields
            mintNPage = CInt(Int(mSelection.Count / frmPrintCard.mOpt.mintVocsPerPage + 0.999))
            mTxtFromPage.msngMaxValue = mintNPage
            mTxtToPage.msngMaxValue = mintNPage
            mTxtToPage.msngErrorValue = mintNPage

            '** Preset other invisible fields
            cmdCancel.Visible = False
            picStatus.Visible = False
            lblSwallowed.Visible = False
            ToolTip1.SetToolTip(lblSwallowed, "")

            mTxtFromPage.FromInt(mintPREF_FROM_PAGE, True)
            ' In one-by-one mode the range starts as page 1 to 1; otherwise it covers page 1 to
            ' mintNPage.
            mTxtToPage.FromInt(IIfInt(BlnOfChk(chkOneByOne), 1, mintNPage), True)
            lblStatus1.Text = ""
            lblStatus2.Text = ""

            Call SingularPlural()

            vintCount = mSelection.Count
            ' The label text follows singular and plural for entries and pages; for example, 25
            ' entries on 3 pages take the last variant with 25 and 3.
            If vintCount = 1 Then
                If mintNPage = 1 Then
                    lblVocsOnPages.Text = Ty("(1 V+eintrag auf 1 Seite)§02862§")
                Else
                    lblVocsOnPages.Text = Tx(Ty("(1 V+eintrag auf ~1 Seiten)§02863§"), CultStr(mintNPage, True))
                End If
            Else
                If mintNPage = 1 Then
                    lblVocsOnPages.Text = Tx(Ty("(~1 V+einträge auf 1 Seite)§02864§"), CultStr(mSelection.Count, True))
                Else
                    lblVocsOnPages.Text = Tx(Ty("(~1 V+einträge auf ~2 Seiten)§02865§"), CultStr(mSelection.Count, True), CultStr(mintNPage, True))
                End If
            End If
        Catch ex As Exception
            ErrorMsg(genuErrorLevel.Medium, ex, "", Ty("Fehler{{error}} beim Vorbereiten des Druckens§02866§"))
            Exit Sub
        End Try
        Call gfrmOutputFrame.ShowWithCmdGen(Me, genuForm.PrintCardInfo)

        rintHeaderNumAdd = mPrintCard.HeaderNumAdd
    End Sub
    ''' <summary>
    ''' Size is shadowed so that each assignment first passes through SetAutoScaleModeOfSize, which
    ''' is given mblnInitializeDone, before the base size is set.
    ''' </summary>
    Public Overloads Property Size() As System.Drawing.Size
        Get
            Return MyBase.Size
        End Get
        Set(ByVal Value As System.Drawing.Size)
            Call SetAutoScaleModeOfSize(Me, Value, mblnInitializeDone, genuForm.PrintCardInfo, False)
            MyBase.Size = Value
        End Set
    End Property
    ''' <summary>
    ''' Same treatment as Size, for the client area.
    ''' </summary>
    Public Overloads Property ClientSize() As System.Drawing.Size
        Get
            Return MyBase.ClientSize
        End Get
        Set(ByVal Value As System.Drawing.Size)
            SetAutoScaleModeOfClientSize(Me, Value, mblnInitializeDone, genuForm.PrintCardInfo, False)
            MyBase.ClientSize = Value
        End Set
    End Property
    Private Sub Form_Activated(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Activated
        Call BTFActivated(Me, genuForm.PrintCardInfo)
    End Sub
    ''' <summary>
    ''' Focus goes to the From field only if the form is actually visible.
    ''' </summary>
    Private Sub Form_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Shown
        BTFShown(Me, genuForm.PrintCardInfo)

        MousePointerDefault()

        If Visible Then
            SecureSetFocus(txtFromPage)
        End If

        gHelp.SetTopic(Me, gUser, gWinOpt, Nothing, genuVersion.V1, clsSystems.menuType.Learn)
    End Sub
    Private Sub cboDuplex_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboDuplex.SelectedIndexChanged
        If Not mblnInitializeDone Then Exit Sub

        Try

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Switching the mode resets the range: on gives 1 to 1, off gives 1 to mintNPage; the button
    ''' captions are then updated to match.
    ''' </summary>
    Private Sub chkOneByOne_CheckStateChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkOneByOne.CheckStateChanged
        If Not mblnInitializeDone Then Exit Sub

        If BlnOfChk(chkOneByOne) Then
            mTxtFromPage.FromInt(1, True)
            mTxtToPage.FromInt(1, True)
        Else
            mTxtFromPage.FromInt(1, True)
            mTxtToPage.FromInt(mintNPage, True)
        End If

        SingularPlural()
    End Sub
    Private Sub cmdBack_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdBack.Click
        CloseForm()
    End Sub
    ''' <summary>
    ''' Also reached from Escape, from a user close and from HideForm, so it runs whether or not a
    ''' print job is active.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click
        mPrintCard.CancelPrint()
    End Sub
    ''' <summary>
    ''' The feed-edge sentence depends on two options: not upside down gives the top edge in
    ''' portrait and the right edge in landscape; upside down gives the bottom edge and the left
    ''' edge.
    ''' </summary>
    Private Sub cmdInfo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdInfo.Click
        Dim strMsg As String

        strMsg = Ty("Für präzises Drucken muss der 'nicht bedruckbare Bereich' in den Drucker-Einstellungen angegeben sein!§02867§") & vbCrLf & vbCrLf
        strMsg = strMsg & Ty("Um Blätter beidseitig zu bedrucken, legen Sie die einseitig bedruckten Blätter so in den Drucker ein, dass die erste Seite zuerst eingezogen und ihre Rückseite bedruckt wird.§02868§") & vbCrLf & vbCrLf

        If Not frmPrintCard.mOpt.mblnUpsideDown Then
            If frmPrintCard.mOpt.blnLandscape Then
                strMsg = strMsg & Ty("Bitte achten Sie darauf, dass die Blätter mit der rechten Kante (der schon bedruckten Seiten) voran eingezogen werden.§02869§")
            Else
                strMsg = strMsg & Ty("Bitte achten Sie darauf, dass die Blätter mit der oberen Kante (der schon bedruckten Seiten) voran eingezogen werden.§02870§")
            End If
        Else
            If frmPrintCard.mOpt.blnLandscape Then
                strMsg = strMsg & Ty("Bitte achten Sie darauf, dass die Blätter mit der linken Kante (der schon bedruckten Seiten) voran eingezogen werden.§02871§")
            Else
                strMsg = strMsg & Ty("Bitte achten Sie darauf, dass die Blätter mit der unteren Kante (der schon bedruckten Seiten) voran eingezogen werden.§02872§")
            End If
        End If

        Call MsgBoxNormal(strMsg, MsgBoxStyle.OkOnly, Ty("Hinweis zum Drucken§02873§"))
    End Sub
    ''' <summary>
    ''' Stores the window options before hiding; HideForm also cancels any running print.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOK.Click
        OptionsGet()
        HideForm()
    End Sub
    ''' <summary>
    ''' Same setup as the front pass but with mblnFront False; lblStatus1 is not cleared, so the
    ''' last front page stays shown while lblStatus2 counts back pages.
    ''' </summary>
    Private Sub cmdPrintBack_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdPrintBack.Click
        Try
            'Initialize
            cmdCancel.Visible = True
            mProgress.Value = 0
            picStatus.Visible = True
            mblnFront = False
            mintPageMin = mTxtFromPage.ToInt
            mintPageMax = mTxtToPage.ToInt
            ' A To page below From is raised to From and the field is updated: From 5 and To 3
            ' print page 5 only.
            If mintPageMax < mintPageMin Then
                mintPageMax = mintPageMin
                txtToPage.Text = CultStr(mintPageMax)
            End If
            mintIPage = mintPageMin

            ' Cleanup normally happens in the EndPrint handler; the Catch below calls EndPrintBack
            ' itself so that the cancel button and the status box are hidden after a failure.
            pdocCard.Print()

        Catch ex As Exception
            ErrorMsg(genuErrorLevel.Medium, ex, "", Ty("Fehler{{error}} beim Drucken der Rückseite(n)§02874§"))
            Call EndPrintBack()
        End Try
    End Sub
    Private Sub cmdPrintFront_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdPrintFront.Click
        Try
            'Initialize
            cmdCancel.Visible = True
            mProgress.Value = 0
            picStatus.Visible = True
            lblStatus2.Text = ""
            mblnFront = True
            mintPageMin = mTxtFromPage.ToInt
            mintPageMax = mTxtToPage.ToInt
            ' Same clamping as in the back pass.
            If mintPageMax < mintPageMin Then
                mintPageMax = mintPageMin
                txtToPage.Text = CultStr(mintPageMax)
            End If
            mintIPage = mintPageMin

            pdocCard.Print()

        Catch ex As Exception
            ErrorMsg(genuErrorLevel.Medium, ex, Ty("Fehler{{error}} beim Drucken der Vorderseite(n)§02875§"), "")
            Call EndPrintFront()
        End Try
    End Sub
    ''' <summary>
    ''' Focus moves to the back-side button, since printing the backs of the same sheets is the next
    ''' step.
    ''' </summary>
    Private Sub EndPrintFront()
        cmdCancel.Visible = False
        picStatus.Visible = False
        If Visible And Enabled Then
            SecureSetFocus(cmdPrintBack)
        End If
    End Sub
    ''' <summary>
    ''' Both status labels are cleared here, ending the front and back cycle. In one-by-one mode
    ''' with 7 pages, finishing To = 3 sets From and To to 4 and focuses the front button; once To
    ''' reaches mintNPage, focus returns to the From field.
    ''' </summary>
    Private Sub EndPrintBack()
        cmdCancel.Visible = False
        picStatus.Visible = False
        lblStatus1.Text = ""
        lblStatus2.Text = ""
        If BlnOfChk(chkOneByOne) Then
            If mTxtToPage.ToInt >= mintNPage Then
                'OK
                If Visible Then
                    SecureSetFocus(txtFromPage)
                End If
            Else
                mTxtFromPage.FromInt(mTxtToPage.ToInt + 1, True)
                mTxtToPage.FromInt(mTxtFromPage.ToInt, True)
                If Visible Then
                    SecureSetFocus(cmdPrintFront)
                End If
            End If
        Else
            If Visible Then
                SecureSetFocus(txtFromPage)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Escape cancels a running print while the cancel button is shown; otherwise it acts like
    ''' Back.
    ''' </summary>
    Private Sub Form_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        If AscW(eventArgs.KeyChar) = System.Windows.Forms.Keys.Escape Then
            If cmdCancel.Visible Then
                cmdCancel_Click(cmdCancel, New System.EventArgs())
            Else
                cmdBack_Click(cmdBack, New System.EventArgs())
            End If
        End If
    End Sub
    ''' <summary>
    ''' A close started by the user becomes cancel or back and the close itself is cancelled, so the
    ''' form is hidden through FormHide instead of being closed.
    ''' </summary>
    Private Sub frmPrintCardInfo_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If UserIsClosing(Me, e) Then
            If cmdCancel.Visible Then
                cmdCancel_Click(cmdCancel, New System.EventArgs())
            Else
                cmdBack_Click(cmdBack, New System.EventArgs())
            End If
            e.Cancel = True
        End If
    End Sub
    Private Sub Form_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.HelpButtonClicked
        gHelp.ShowHint(False, gWinOpt)
        e.Cancel = True
    End Sub
    Private Sub lblSwallowed_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblSwallowed.Click
        lblSwallowed.Visible = False
    End Sub
    ''' <summary>
    ''' Captions are refreshed after each validation, because the range may now be one page or
    ''' several.
    ''' </summary>
    Private Sub txtFromPage_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtFromPage.Validating
        mTxtFromPage.Validating(sender, e)
        Call SingularPlural()
    End Sub
    ''' <summary>
    ''' Singular captions are used when From equals To: 4 to 4 gives the single-page captions, 1 to
    ''' 3 the plural ones.
    ''' </summary>
    Private Sub SingularPlural()
        If mTxtFromPage.ToInt = mTxtToPage.ToInt Then
            cmdPrintFront.Text = Ty("&Vorderseite drucken§02876§")
            cmdPrintBack.Text = Ty("&Rückseite drucken§02877§")
        Else
            cmdPrintFront.Text = Ty("&Vorderseiten drucken§02878§")
            cmdPrintBack.Text = Ty("&Rückseiten drucken§02879§")
        End If
    End Sub
    Private Sub txtToPage_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtToPage.Validating
        mTxtToPage.Validating(sender, e)
        Call SingularPlural()
    End Sub
    Private Sub OptionsSet()
        gWinOpt.SetToFrm(Me)

        Call mPrintCard.Initialize(mVF, gOptionsOpt, gColors, gUser)
    End Sub
    Private Sub OptionsGet()
        gWinOpt.GetFromFrm(Me)
    End Sub
    Private Sub HideForm()
        Call cmdCancel_Click(cmdCancel, New System.EventArgs())
        Call FormHide(Me, genuForm.PrintCardInfo)
    End Sub
    Private Sub CloseForm()
        Call HideForm()
    End Sub
    ''' <summary>
    ''' With no swallowed cards nothing changes, and the label stays hidden as BeginPrint left it.
    ''' </summary>
    Private Sub SwallowedShow()
        Dim vintNSwallowed As Integer
        Dim vstrToolTip As String
        Dim vstrSwallowPage As String

        vstrToolTip = ""

        vintNSwallowed = mPrintCard.intNSwallowed

        vstrSwallowPage = mPrintCard.strSwallowPage
        If vintNSwallowed > 0 Then
            If vintNSwallowed = 1 Then
                lblSwallowed.Text = Ty("Achtung: 1 Kärtchen konnte nicht oder nur unvollständig gedruckt werden. Bitte verringern Sie die Mindest-Schriftgröße!§02880§")
            Else
                lblSwallowed.Text = Tx(Ty("Achtung: ~1 Kärtchen konnten nicht oder nur unvollständig gedruckt werden. Bitte verringern Sie die Mindest-Schriftgröße!§02881§"), CultStr(vintNSwallowed, True))
            End If
            lblSwallowed.Visible = True
            If vstrSwallowPage <> "*" Then
                ' Drops the first and last character and turns each inner "*" into ", ": a value
                ' such as "*2*5*" becomes "2, 5" and "*3*" becomes "3"; MaxInt keeps the length at
                ' zero or more for very short strings.
                vstrToolTip = SReplace(Mid(vstrSwallowPage, 2, MaxInt(Len(vstrSwallowPage) - 2, 0)), "*", ", ", False)
            Else
                'vstrToolTip is ""
            End If
            If vstrToolTip <> "" Then
                ' A single page number has no comma, so it takes the singular prefix.
                If InStr(vstrToolTip, ",") = 0 Then
                    vstrToolTip = Tx(Ty("Seite: ~1§02882§"), vstrToolTip)
                Else
                    vstrToolTip = Tx(Ty("Seiten: ~1§02883§"), vstrToolTip)
                End If
            End If
            ToolTip1.SetToolTip(lblSwallowed, vstrToolTip)
        End If

    End Sub
    ''' <summary>
    ''' The warning and its tooltip from the previous run are cleared before the new job starts.
    ''' </summary>
    Private Sub pdocCard_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles pdocCard.BeginPrint
        pdocCard.DocumentName = mPrintCard.DocumentName(mAct, mSelection)
        lblSwallowed.Visible = False
        ToolTip1.SetToolTip(lblSwallowed, "")

        mPrintCard.BeginPrint(sender, e, frmPrintCard.mOpt)

        ' If mPrintCard cancels the job here, the shared cleanup runs at once.
        If e.Cancel Then Call EndPrint()
    End Sub
    ''' <summary>
    ''' The current page number goes to the label for the side being printed.
    ''' </summary>
    Private Sub pdocCard_QueryPageSettings(ByVal sender As Object, ByVal e As System.Drawing.Printing.QueryPageSettingsEventArgs) Handles pdocCard.QueryPageSettings
        If mblnFront Then
            lblStatus1.Text = CultStr(mintIPage, True)
            lblStatus1.Refresh()
        Else
            lblStatus2.Text = CultStr(mintIPage, True)
            lblStatus2.Refresh()
        End If
        ' Lets pending UI events, such as a click on the cancel button, be handled between pages.
        DoEvents(genuDoEventsReason.LongLoopGetCancel)
        mPrintCard.QueryPageSettings(sender, e, frmPrintCard.mOpt)

        If e.Cancel Then Call EndPrint()
    End Sub
    ''' <summary>
    ''' The origin is moved to the printable area before the page is drawn. A negative result from
    ''' mPrintCard stops the job. Otherwise the page counter advances: for range 2 to 4, after page
    ''' 4 mintIPage is 5 and HasMorePages becomes False.
    ''' </summary>
    Private Sub pdocCard_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles pdocCard.PrintPage
        gPrinter.OriginAtPrintableArea(e)
        If mPrintCard.PrintPage(sender, e, frmPrintCard.mOpt, mVF, mSelection, gPrinter, mintIPage, mblnFront, False, gColors, gUser, mAct, mProgress) < 0 Then
            e.HasMorePages = False
            e.Cancel = True
        Else
            mintIPage += 1
            e.HasMorePages = (mintIPage <= mintPageMax)
        End If

        ' Cleanup runs in the EndPrint event, which also follows when the page itself cancels the job.
    End Sub
    ''' <summary>
    ''' mPrintCard finishes its own end-of-job work before the form's shared cleanup runs.
    ''' </summary>
    Private Sub pdocCard_EndPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles pdocCard.EndPrint
        mPrintCard.EndPrint(sender, e, frmPrintCard.mOpt)
        Call EndPrint()
    End Sub
    ''' <summary>
    ''' Called from EndPrint and from a cancelled BeginPrint or QueryPageSettings; mblnFront picks
    ''' which end step runs.
    ''' </summary>
    Private Sub EndPrint()
        SwallowedShow()
        If mblnFront Then
            EndPrintFront()
        Else
            EndPrintBack()
        End If
    End Sub

End Class
