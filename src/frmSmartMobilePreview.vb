''' <summary>
''' Computes a preview of the first twenty entries through a clsSmartMobile object and lets the user
''' step through the resulting items. CallShow stores the context, sizes the form and canvas around
''' the picture size that object reports, creates an empty clsSmartMobilePreview and shows the form.
''' The VisibleChanged handler then runs Start to fill that preview and reveals the controls.
''' Buttons, keys and mouse clicks change mintCurItem and go through ShowEntry, which hands the
''' chosen item to the clsSmartMobile object and repaints the canvas through it. Every navigation
''' and paint path does nothing until mblnPreviewCreated is set.
''' </summary>
Friend Class frmSmartMobilePreview

    Private Const meintForm As genuForm = genuForm.SmartMobilePreview
    Private mblnInitializeDone As Boolean

    ''' <summary>
    ''' Number of entries the preview is computed for; it is passed to the clsSmartMobilePreview
    ''' constructor and inserted into the title text.
    ''' </summary>
    Private Const mintN_ENTRY As Integer = 20

    ''' <summary>
    ''' Margins in pixels around the canvas, added to the picture size when the client size is
    ''' computed; the top margin is also the canvas's Y position.
    ''' </summary>
    Private Const mintBRD_LEFT_px As Integer = 16
    Private Const mintBRD_RIGHT_px As Integer = 16
    Private Const mintBRD_TOP_px As Integer = 56
    Private Const mintBRD_BOTTOM_px As Integer = 76

    ''' <summary>
    ''' Lower bounds for the client area, so a small picture still gives a form of at least 352 by
    ''' 172.
    ''' </summary>
    Private Const mintCLIENT_WIDTH_MIN_px As Integer = 352
    Private Const mintCLIENT_HEIGHT_MIN_px As Integer = 172

    '  Kontext ===============================================================================================================================================================
    Private mAct As clsAct
    Private mVF As clsVF
    Private mSelection As clsSelection

    Private mCall_SmartMobile As clsSmartMobile
    Private mPreview As clsSmartMobilePreview

    ''' <summary>
    ''' One-based index into mPreview.mItem; navigation keeps it between 1 and mintNItem, and it can
    ''' become 0 only when mintNItem is 0.
    ''' </summary>
    Private mintCurItem As Integer

    ''' <summary>
    ''' False from CallShow until Start has returned with the form still visible; it gates
    ''' navigation and painting and tells cmdCancel whether the computation must be cancelled.
    ''' </summary>
    Private mblnPreviewCreated As Boolean
    ''' <summary>
    ''' Records whether CallShow had to clamp the canvas to the screen.
    ''' </summary>
    Private mblnPicSizeReduced As Boolean


    Private mblnChanging As Boolean

    Public Sub New()
        MyBase.New()

        ' Dieser Aufruf ist für Windows Form-Designer erforderlich.
        InitializeComponent()
        clsMonoProblem.InitializeComponent2(Me)

        mblnInitializeDone = EarlyInitializeDone()

        Ty(Me, ToolTip1, genuForm.SmartMobilePreview, Ty("Smart Mobile - Vorschau§08772§"), clsUserInterface.menuResolveMode.FirstTime)

        gColors.NewColors(Me, genuForm.SmartMobilePreview, clsColors.menuResolveMode.FirstTime)

        Icon = gfrmFrame.Icon

        clsHelp.SetHintImg(Me, picHint)

        ' From here on the Size and ClientSize setters pass True to the auto-scale helpers, and
        ' the navigation handlers stop exiting early.
        mblnInitializeDone = True
    End Sub

    ''' <summary>
    ''' Prepares the form for one showing: the context is stored, the form is sized, the controls
    ''' are hidden, and a new empty preview is created; the preview itself is computed only after
    ''' the form becomes visible.
    ''' </summary>
    Friend Sub CallShow(ByVal vAct As clsAct, ByVal vSelection As clsSelection, ByVal vSmartMobile As clsSmartMobile)

        mblnPreviewCreated = False

        mAct = vAct
        mVF = vAct.mVF
        mSelection = vSelection

        mCall_SmartMobile = vSmartMobile

        Dim intPicSizeX As Integer
        Dim intPicSizeY As Integer

        With vSmartMobile

            Dim intClientWidth As Integer
            Dim intClientHeight As Integer

            intPicSizeX = .TotalPicSizeX
            intPicSizeY = .TotalPicSizeY
            ' A FixedSingle border draws a line on each side, so the canvas must be Pix(2) larger
            ' in both directions to show the whole picture.
            If picCanvas.BorderStyle = BorderStyle.FixedSingle Then
                intPicSizeX += Pix(2)
                intPicSizeY += Pix(2)
            End If

            mblnPicSizeReduced = False

            ' The largest canvas that still fits on the screen together with the margins; for
            ' example, with an effective width of 1280 and Pix(12) = 12, it is 1280 - 12 - 16 - 16
            ' = 1236.
            Dim intMaxPicSizeX As Integer = gintEFFECTIVE_SCREEN_WIDTH - Pix(12) - mintBRD_LEFT_px - mintBRD_RIGHT_px
            Dim intMaxPicSizeY As Integer = gintEFFECTIVE_SCREEN_HEIGHT - Pix(40) - mintBRD_TOP_px - mintBRD_BOTTOM_px

            ' Each dimension is clamped separately, so only the one that is too large shrinks.
            If intPicSizeX > intMaxPicSizeX Or intPicSizeY > intMaxPicSizeY Then

                intPicSizeX = MinInt(intPicSizeX, intMaxPicSizeX)
                intPicSizeY = MinInt(intPicSizeY, intMaxPicSizeY)

                mblnPicSizeReduced = True

            End If


            ' Example: for a picture 200 wide, 16 + 200 + 16 = 232 is below 352, so the client is
            ' 352 wide and the canvas is centred at (352 - 200) \ 2 = 76.
            intClientWidth = MaxInt(mintBRD_LEFT_px + intPicSizeX + mintBRD_RIGHT_px, mintCLIENT_WIDTH_MIN_px)
            intClientHeight = MaxInt(mintBRD_TOP_px + intPicSizeY + mintBRD_BOTTOM_px, mintCLIENT_HEIGHT_MIN_px)

            Me.ClientSize = New Size(intClientWidth, intClientHeight)

        End With 'vSmartMobile

        picCanvas.SetBounds((ClientSize.Width - intPicSizeX) \ 2, mintBRD_TOP_px, intPicSizeX, intPicSizeY)

        lblTitle.Text = Tx(Ty("Vorschau für die ersten ~1 Einträge berechnen ...§08773§"), CultStr(mintN_ENTRY, True))

        ShowControls(False)
        ClearInfo()

        ' A new preview object for each call, so items from an earlier showing are never reused.
        mPreview = New clsSmartMobilePreview(mintN_ENTRY)

        OptionsSet()

        Cursor = Cursors.WaitCursor

        ' Showing the form raises VisibleChanged, which starts the computation.
        gfrmOutputFrame.ShowWithCmdGen(Me, genuForm.SmartMobilePreview)

    End Sub

    ''' <summary>
    ''' Every size change first goes through the auto-scale helper, which is told whether
    ''' construction has finished.
    ''' </summary>
    Public Overloads Property Size() As System.Drawing.Size
        Get
            Return MyBase.Size
        End Get
        Set(ByVal Value As System.Drawing.Size)
            SetAutoScaleModeOfSize(Me, Value, mblnInitializeDone, genuForm.SmartMobilePreview, False)
            MyBase.Size = Value
        End Set
    End Property

    Public Overloads Property ClientSize() As System.Drawing.Size
        Get
            Return MyBase.ClientSize
        End Get
        Set(ByVal Value As System.Drawing.Size)
            SetAutoScaleModeOfClientSize(Me, Value, mblnInitializeDone, genuForm.SmartMobilePreview, False)
            MyBase.ClientSize = Value
        End Set
    End Property

    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        BTFActivated(Me, genuForm.SmartMobilePreview)
    End Sub

    ' Shown is not raised again when the hidden form is shown anew (.NET raises it at the first
    ' showing only, Mono not after a close by the close box), so the preview is made whenever the
    ' form becomes visible, as each CallShow makes it.
    Private Sub Form_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        ' VisibleChanged is also raised when the form is hidden; only becoming visible starts a
        ' preview.
        If Not Me.Visible Then Exit Sub

        BTFShown(Me, genuForm.SmartMobilePreview)

        ' Start fills mPreview. If the form is no longer visible once it returns, for example
        ' after FormHide from cmdCancel, the preview is not marked as created and nothing is
        ' shown.
        mCall_SmartMobile.Start(Nothing, mSelection, gUser.mTrainResults, gOptionsOpt, gDirStyles, gWinOpt, gUser, mPreview)

        If Not Me.Visible Then
            Exit Sub
        End If

        mblnPreviewCreated = True

        mintCurItem = 1
        lblTitle.Text = Ty("Bildfolge mit den gegenwärtigen Einstellungen:§08774§")
        ShowEntry()

        ShowControls(True)

        Cursor = Cursors.Arrow

        gHelp.SetTopic(Me, gUser, gWinOpt, Nothing, genuVersion.V1, clsSystems.menuType.Learn)

        SecureSetFocus(cmdNext)
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click

        ' While no preview exists the computation is cancelled. In both cases the preview state in
        ' the clsSmartMobile object is cleared and the form is hidden, not closed.
        If Not mblnPreviewCreated Then
            mCall_SmartMobile.Cancel()
        End If

        mCall_SmartMobile.PreviewClear()

        OptionsGet()

        FormHide(Me, genuForm.SmartMobilePreview)
    End Sub

    Private Sub frmPreview_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Escape acts exactly like the Cancel button.
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Escape) Then
            cmdCancel_Click(cmdCancel, New System.EventArgs())
            e.Handled = True
        End If
    End Sub

    Private Sub frmPreview_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' A close by the user becomes a Cancel, and the close itself is cancelled, so the hidden
        ' form can be shown again by the next CallShow.
        If UserIsClosing(Me, e) Then
            cmdCancel_Click(cmdCancel, New System.EventArgs())
            e.Cancel = True
        End If
    End Sub

    Private Sub ShowControls(ByVal vblnVis As Boolean)

        lblKeys.Visible = vblnVis
        picCanvas.Visible = vblnVis
        spcMove.Visible = vblnVis
        lblFolderFile.Visible = vblnVis

    End Sub

    Private Sub imgHint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picHint.Click
        gHelp.ShowHint(False, gWinOpt)
    End Sub

    Private Sub OptionsSet()

    End Sub

    Private Sub OptionsGet()

    End Sub

    Private Sub frmPreview_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        gfrmFrame.ModalFormCentre(Me)
    End Sub

    Private Sub picCanvas_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picCanvas.MouseDown
        ' The left button steps forward and any other button steps back; both go through the
        ' guarded click handlers.
        If (e.Button And MouseButtons.Left) = MouseButtons.Left Then
            cmdNext_Click(Nothing, Nothing)
        Else
            cmdPrevious_Click(Nothing, Nothing)
        End If
    End Sub

    Private Sub frmSmartMobilePreview_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Select Case e.KeyCode

            Case Windows.Forms.Keys.PageDown
                cmdNext_Click(Nothing, Nothing)
                e.Handled = True
            Case Windows.Forms.Keys.PageUp
                cmdPrevious_Click(Nothing, Nothing)
                e.Handled = True

            Case Windows.Forms.Keys.Home
                cmdFirst_Click(Nothing, Nothing)
                e.Handled = True
            Case Windows.Forms.Keys.End
                cmdLast_Click(Nothing, Nothing)
                e.Handled = True

        End Select
    End Sub

    Private Sub cmdFirst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFirst.Click
        If Not mblnInitializeDone Or Not mblnPreviewCreated Then Exit Sub
        mintCurItem = 1
        ShowEntry()
    End Sub
    Private Sub cmdPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrevious.Click
        If Not mblnInitializeDone Or Not mblnPreviewCreated Then Exit Sub
        ' Stepping back never goes below item 1.
        mintCurItem = MaxInt(mintCurItem - 1, 1)
        ShowEntry()
    End Sub

    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        If Not mblnInitializeDone Or Not mblnPreviewCreated Then Exit Sub
        ' Clamped to mintNItem; with zero items, MinInt(2, 0) gives 0, and ShowEntry then clears
        ' the display.
        mintCurItem = MinInt(mintCurItem + 1, mPreview.mintNItem)
        ShowEntry()
    End Sub

    Private Sub cmdLast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLast.Click
        If Not mblnInitializeDone Or Not mblnPreviewCreated Then Exit Sub
        ' With zero items this sets 0, which ShowEntry treats as out of range.
        mintCurItem = mPreview.mintNItem
        ShowEntry()
    End Sub

    Private Sub ShowEntry()

        If Not mblnInitializeDone Or Not mblnPreviewCreated Then Exit Sub

        Dim blnItemsPresent As Boolean = (mPreview.mintNItem > 0)

        ' With 20 items, at item 1 only Next and Last are enabled, and at item 20 only First and
        ' Previous are enabled.
        cmdFirst.Enabled = blnItemsPresent And mintCurItem > 1
        cmdPrevious.Enabled = blnItemsPresent And mintCurItem > 1
        cmdNext.Enabled = blnItemsPresent And mintCurItem < mPreview.mintNItem
        cmdLast.Enabled = blnItemsPresent And mintCurItem < mPreview.mintNItem

        ' An index outside 1..mintNItem, as happens when there are no items, clears the canvas
        ' state and the label instead of indexing mItem.
        If mintCurItem <= 0 Or mintCurItem > mPreview.mintNItem Then

            mCall_SmartMobile.PreviewClear()
            ClearInfo()

        Else

            ShowInfo(mPreview.mItem(mintCurItem))
            ' The chosen item is passed to the clsSmartMobile object before the canvas is
            ' invalidated, so the Paint handler that follows draws this item.
            mCall_SmartMobile.PreviewSetEntry(mPreview.mItem(mintCurItem))
            picCanvas.Invalidate()

        End If

    End Sub

    Private Sub picCanvas_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picCanvas.Paint
        If Not mblnInitializeDone Or Not mblnPreviewCreated Then Exit Sub
        ' The same range check as in ShowEntry, so painting is delegated only while a valid item
        ' is set.
        If mintCurItem <= 0 Or mintCurItem > mPreview.mintNItem Then Exit Sub
        mCall_SmartMobile.PicCanvas_Paint(sender, e)
    End Sub

    Private Sub ClearInfo()
        lblFolderFile.Text = ""
    End Sub

    Private Sub ShowInfo(ByVal vItem As clsSmartMobilePreviewItem)

        lblFolderFile.Text = vItem.mstrFolderFile

    End Sub

End Class
