''' <summary>
''' Draws one of four pictures (normal, hover, pressed, inactive) for the current state index on its
''' control. It also mirrors text, visibility and enablement to an optional menu item.
''' </summary>
Friend Class clsImageButton

    Private Const mstrSUFFIX_NORMAL As String = "_N"
    Private Const mstrSUFFIX_HOVER As String = "_H"
    Private Const mstrSUFFIX_DOWN As String = "_D"
    Private Const mstrSUFFIX_INACTIVE As String = "_I"

    Private mParentSymbols As clsFrameSymbols
    Private mimlImages As ImageList
    Private mctrControl As Control
    Private mmmuMenuItem As ToolStripMenuItem
    Private mToolTip As ToolTip
    Private meintType As menuType
    Private mimgNormalOfState() As Image
    Private mimgHoverOfState() As Image
    Private mimgDownOfState() As Image
    Private mimgInactiveOfState() As Image
    Private mintNState As Integer

    Private Enum menuMouse
        Out
        Hover
        Down
    End Enum
    Private meintMouse As menuMouse

    Private mintCurState As Integer

    Private mblnVisible As Boolean

    ''' <summary>
    ''' One renderer is shared by all buttons. Font and Text are reset on every paint just before
    ''' drawing, so no caption carries over from another button.
    ''' </summary>
    Private Shared mTextRenderer As New clsTextRenderer(1.0F, 1.0F)


    ''' <summary>
    ''' If you set vblnHasInactiveState to True, you must specify '_I' at the end of the base file name (not the full file name of the inactive state, that must come after '_X'), e.g. MyFile_I.gif. 
    ''' </summary>
    ''' <param name="vimlImages"></param>
    ''' <param name="vctrControl"></param>
    ''' <param name="vmmuMenuItem"></param>
    ''' <param name="vToolTip"></param>
    ''' <param name="vstrImageNameBase">Don't specify _N, _H, _D file names. They will be taken from vstrImageNameBase.</param>
    ''' <param name="vblnHasInactiveState"></param>
    ''' <remarks></remarks>
    Friend Sub New(ByVal vimlImages As ImageList, ByVal vctrControl As Control, ByVal vmmuMenuItem As ToolStripMenuItem, ByVal vToolTip As ToolTip, ByVal vstrImageNameBase As String, ByVal vblnHasInactiveState As Boolean)
        Initialize(vimlImages, menuType.ControlBlock, vctrControl, vmmuMenuItem, vToolTip)
        AddState(vstrImageNameBase, vblnHasInactiveState)
    End Sub

    ''' <summary>
    ''' If you set vblnHasInactiveState to True, you must specify '_I' at the end of the base file name (not the full file name of the inactive state, that must come after '_X'), e.g. MyFile_I.gif. 
    ''' </summary>
    ''' <param name="vParentSymbols"></param>
    ''' <param name="vctrControl"></param>
    ''' <param name="vmmuMenuItem"></param>
    ''' <param name="vToolTip"></param>
    ''' <param name="vstrImageNameBase">Don't specify _N, _H, _D file names. They will be taken from vstrImageNameBase</param>
    ''' <param name="vblnHasInactiveState"></param>
    ''' <remarks></remarks>
    Friend Sub New(ByVal vParentSymbols As clsFrameSymbols, ByVal veintType As menuType, ByVal vctrControl As Control, ByVal vmmuMenuItem As ToolStripMenuItem, ByVal vToolTip As ToolTip, ByVal vstrImageNameBase As String, ByVal vblnHasInactiveState As Boolean)
        mParentSymbols = vParentSymbols
        Initialize(vParentSymbols.ImageList, veintType, vctrControl, vmmuMenuItem, vToolTip)
        AddState(vstrImageNameBase, vblnHasInactiveState)
    End Sub
    ''' <summary>
    ''' Use this method if you want to specify all 4 file names of the normal button states yourself, i.e. for EFiles that are quite different for the 4 states.
    ''' If you set vblnHasInactiveState to True, you must specify '_I' at the end of the base file name (not the full file name of the inactive state, that must come after '_X'), e.g. MyFile_I.gif. 
    ''' </summary>
    ''' <param name="vimlImages"></param>
    ''' <param name="vctrControl"></param>
    ''' <param name="vmmuMenuItem"></param>
    ''' <param name="vToolTip"></param>
    ''' <param name="vstrImageNameNormal">Normal state file name</param>
    ''' <param name="vstrImageNameHover">Mouse hover state file name</param>
    ''' <param name="vstrImageNameDown">Mouse down state file name</param>
    ''' <param name="vstrImageNameInactive">Inactive state file name. Specify "" (empty string) if there is no inactive state!</param>
    ''' <remarks></remarks>
    Friend Sub New(ByVal vParentSymbols As clsFrameSymbols, ByVal veintType As menuType, ByVal vctrControl As Control, ByVal vmmuMenuItem As ToolStripMenuItem, ByVal vToolTip As ToolTip, ByVal vstrImageNameNormal As String, ByVal vstrImageNameHover As String, ByVal vstrImageNameDown As String, ByVal vstrImageNameInactive As String)
        mParentSymbols = vParentSymbols
        Initialize(vParentSymbols.ImageList, veintType, vctrControl, vmmuMenuItem, vToolTip)
        AddState(vstrImageNameNormal, vstrImageNameHover, vstrImageNameDown, vstrImageNameInactive)
    End Sub

    Private Sub Initialize(ByVal vimlImages As ImageList, ByVal veintType As menuType, ByVal vctrControl As Control, ByVal vmmuMenuItem As ToolStripMenuItem, ByVal vToolTip As ToolTip)
        mimlImages = vimlImages
        meintType = veintType
        mctrControl = vctrControl
        mmmuMenuItem = vmmuMenuItem
        mToolTip = vToolTip
        meintMouse = menuMouse.Out
        mintCurState = 0
        mblnVisible = False
        AddHandler mctrControl.MouseDown, AddressOf Control_MouseDown
        AddHandler mctrControl.MouseEnter, AddressOf Control_MouseEnter
        AddHandler mctrControl.MouseLeave, AddressOf Control_MouseLeave
        AddHandler mctrControl.MouseUp, AddressOf Control_MouseUp
        AddHandler mctrControl.GotFocus, AddressOf Control_GotFocus
        AddHandler mctrControl.LostFocus, AddressOf Control_LostFocus
        AddHandler mctrControl.Paint, AddressOf Control_Paint
        ' A repaint on Enabled change is hooked only when this flag is set. Otherwise the inactive
        ' image appears only when the control repaints for another reason.
        If clsMonoProblem.ControlEnabledChangedProblem Then AddHandler mctrControl.EnabledChanged, AddressOf Control_EnabledChanged
        ' The menu item takes the control's caption, or the tooltip if the caption is empty.
        If Not mmmuMenuItem Is Nothing Then
            If Not String.IsNullOrEmpty(mctrControl.Text) Then
                MenuText = Text
            Else
                MenuText = ToolTip
            End If
        End If
    End Sub

    Friend Sub AddState(ByVal vstrImageNameBase As String, ByVal vblnHasInactiveState As Boolean)
        Dim strSuffix, strNoSuffix, strInactive As String
        strSuffix = modCommonFile.SuffixOfFile(vstrImageNameBase, True)
        strNoSuffix = modCommonFile.NoSuffix(vstrImageNameBase, strSuffix, False)
        ' Names are built as base without suffix + _N/_H/_D/_I + suffix. If "Play.gif" splits into
        ' "Play" and ".gif", the images are "Play_N.gif", "Play_H.gif", "Play_D.gif" and, only
        ' with an inactive state, "Play_I.gif".
        strInactive = IIfStr(vblnHasInactiveState, strNoSuffix & mstrSUFFIX_INACTIVE & strSuffix, "")
        AddState(strNoSuffix & mstrSUFFIX_NORMAL & strSuffix, strNoSuffix & mstrSUFFIX_HOVER & strSuffix, strNoSuffix & mstrSUFFIX_DOWN & strSuffix, strInactive)
    End Sub
    ''' <summary>
    ''' Use this method if you want to specify all 4 file names of this state yourself, i.e. for EFiles that are quite different for the 4 states.
    ''' Specify "" (empty string) as vstrImageNameInactive if there is no inactive state!
    ''' </summary>
    ''' <param name="vstrImageNameNormal">Normal state file name</param>
    ''' <param name="vstrImageNameHover">Mouse hover state file name</param>
    ''' <param name="vstrImageNameDown">Mouse down state file name</param>
    ''' <param name="vstrImageNameInactive">Inactive state file name. Specify "" (empty string) if there is no inactive state!</param>
    ''' <remarks></remarks>
    Friend Sub AddState(ByVal vstrImageNameNormal As String, ByVal vstrImageNameHover As String, ByVal vstrImageNameDown As String, ByVal vstrImageNameInactive As String)
        Dim i As Integer

        ' Each call adds one state. After ReDim Preserve to upper bound mintNState, the new slot
        ' sits at index mintNState. The first call creates state 0, the second state 1.
        ReDim Preserve mimgNormalOfState(mintNState)
        ReDim Preserve mimgHoverOfState(mintNState)
        ReDim Preserve mimgDownOfState(mintNState)
        ReDim Preserve mimgInactiveOfState(mintNState)

        i = mintNState
        ' ImageList returns Nothing for an unknown key. A misspelt name then leaves that slot
        ' empty, and Paint draws only the caption for it.
        mimgNormalOfState(i) = mimlImages.Images(vstrImageNameNormal)
        mimgHoverOfState(i) = mimlImages.Images(vstrImageNameHover)
        mimgDownOfState(i) = mimlImages.Images(vstrImageNameDown)
        ' With no inactive name the slot stays Nothing, which Paint reads as "no inactive look".
        If Not String.IsNullOrEmpty(vstrImageNameInactive) Then
            mimgInactiveOfState(i) = mimlImages.Images(vstrImageNameInactive)
        End If

        mintNState += 1

    End Sub

    Private Sub Control_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        meintMouse = menuMouse.Down
        mctrControl.Invalidate()
    End Sub
    Private Sub Control_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs)
        meintMouse = menuMouse.Hover
        mctrControl.Invalidate()
    End Sub
    Private Sub Control_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        meintMouse = menuMouse.Out
        mctrControl.Invalidate()
    End Sub
    Private Sub Control_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' Only a release after a press inside the control returns to Hover. Any other release
        ' resets to Out.
        If meintMouse = menuMouse.Down Then
            meintMouse = menuMouse.Hover
        Else
            meintMouse = menuMouse.Out
        End If
        mctrControl.Invalidate()
    End Sub
    Private Sub Control_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub
    Private Sub Control_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub
    Private Sub Control_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        mctrControl.Invalidate()
    End Sub
    Private Sub Control_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim blnDrawInactive As Boolean
        Dim imgState As Image = Nothing
        Dim colText As System.Drawing.Color

        ' With no states added yet (mintNState = 0) nothing is painted, not even the caption.
        If mintCurState < 0 Or mintCurState >= mintNState Then Exit Sub

        blnDrawInactive = False
        ' The inactive picture is used only if this state has one. It applies when the control is
        ' disabled, or, for FrameCorrect and FrameEdit, when the frame's active item has location
        ' Installed. A state without an inactive image never looks inactive, even when disabled.
        If Not mimgInactiveOfState(mintCurState) Is Nothing Then


            If Not mctrControl.Enabled Then
                blnDrawInactive = True
            Else
                If meintType = menuType.FrameCorrect Or meintType = menuType.FrameEdit Then
                    If Not modForms.gfrmFrame.mAct Is Nothing Then
                        If Not modForms.gfrmFrame.mAct.mVF Is Nothing Then
                            blnDrawInactive = (modForms.gfrmFrame.mAct.meintLocation = clsFile.menuLocation.Installed)
                        End If
                    End If
                End If
            End If
        End If


        If blnDrawInactive Then
            imgState = mimgInactiveOfState(mintCurState)
        Else
            Select Case meintMouse
                Case menuMouse.Out
                    imgState = mimgNormalOfState(mintCurState)
                Case menuMouse.Hover
                    imgState = mimgHoverOfState(mintCurState)
                Case menuMouse.Down
                    imgState = mimgDownOfState(mintCurState)
                Case Else : UnexpectedCase("")
            End Select
        End If

        If Not imgState Is Nothing Then
            With imgState
                'Wenn Image größer ist als die Frameskala (ganz oben)
                '(Sonst kann es sein, dass ein Control-Block aus dem Parent reinragt.
                '(z.B. der FrameScrollBar-Block von FrameTranslation)
                If .Width = mctrControl.Width And .Height = mctrControl.Height Then
                    e.Graphics.DrawImage(imgState, 0, 0)
                Else
                    e.Graphics.DrawImage(imgState, 0, 0, mctrControl.Width, mctrControl.Height)
                End If
            End With
        End If


        If Not String.IsNullOrEmpty(mctrControl.Text) Then
            If mctrControl.Enabled Then
                colText = mctrControl.ForeColor
            Else
                colText = SystemColors.GrayText
            End If
            mTextRenderer.Font = mctrControl.Font
            ' A captioned control must be a Button, because this cast throws for any other control
            ' type that has non-empty text.
            If CType(mctrControl, Button).UseMnemonic Then
                ' The caption is drawn by hand, so with mnemonics on the ampersands are taken out
                ' instead of turning into underlines.
                mTextRenderer.Text = SReplace(mctrControl.Text, "&", "", False)
            Else
                mTextRenderer.Text = mctrControl.Text
            End If
            ' Centred with integer division, so odd leftovers round toward the top left.
            mTextRenderer.DrawText(e.Graphics, (mctrControl.Width - Pix(4) - mTextRenderer.Width) \ 2, (mctrControl.Height - Pix(2) - mTextRenderer.Height) \ 2, colText)
        End If

    End Sub
    Friend Property Visible() As Boolean
        Get
            Return mblnVisible
        End Get
        Set(ByVal value As Boolean)
            mblnVisible = value
            ' Only ControlBlock buttons show or hide their control. Other types change just the
            ' stored flag and the menu item. The getter returns that flag, which starts as False,
            ' not the control's real visibility.
            If meintType = menuType.ControlBlock Then
                If Not mctrControl Is Nothing Then
                    mctrControl.Visible = value
                End If
            End If
            If Not mmmuMenuItem Is Nothing Then
                mmmuMenuItem.Visible = value
            End If
        End Set
    End Property

    Friend Property Enabled() As Boolean
        Get
            If Not mctrControl Is Nothing Then
                Return mctrControl.Enabled
            Else
                ' Without a control the getter falls through and returns False.
                UnexpectedCase("")
            End If
        End Get
        Set(ByVal value As Boolean)
            If Not mctrControl Is Nothing Then
                mctrControl.Enabled = value
            End If
            If Not mmmuMenuItem Is Nothing Then
                mmmuMenuItem.Enabled = value
            End If
        End Set
    End Property
    Friend ReadOnly Property Type() As menuType
        Get
            Return meintType
        End Get
    End Property
    Friend ReadOnly Property Control() As Control
        Get
            Return mctrControl
        End Get
    End Property
    ''' <summary>
    ''' Does not repaint, so the caller must invalidate the control to show the normal image.
    ''' </summary>
    Friend Sub SetMouseOut()
        meintMouse = menuMouse.Out
    End Sub
    Friend Property State() As Integer
        Get
            Return mintCurState
        End Get
        Set(ByVal value As Integer)
            ' Out-of-range values are rejected. Setting the current state again skips the repaint.
            If value < 0 Or value >= mintNState Then
                UnexpectedCase("")
            ElseIf value <> mintCurState Then
                mintCurState = value
                mctrControl.Invalidate()
            End If
        End Set
    End Property
    Friend Property Text() As String
        Get
            If Not mctrControl Is Nothing Then
                Return mctrControl.Text
            Else
                Return ""
            End If
        End Get
        Set(ByVal value As String)
            If Not mctrControl Is Nothing Then
                mctrControl.Text = value
            End If
            ' An empty text leaves the menu text as it was.
            MenuText = value
        End Set
    End Property
    Friend Property ToolTip() As String
        Get
            If Not mToolTip Is Nothing Then
                Return mToolTip.GetToolTip(mctrControl)
            Else
                Return ""
            End If
        End Get
        Set(ByVal value As String)
            If Not mToolTip Is Nothing Then
                mToolTip.SetToolTip(mctrControl, value)
            End If
            ' The tooltip becomes the menu text only while the button has no caption.
            If String.IsNullOrEmpty(Text) Then MenuText = value
        End Set
    End Property
    ''' <summary>
    ''' Write-only. The menu item shows only the first line of the text and always has an access-key
    ''' marker. For example, "Print" becomes "&amp;Print", and "Save" + newline + "file" becomes
    ''' "&amp;Save".
    ''' </summary>
    Friend WriteOnly Property MenuText() As String
        Set(ByVal value As String)
            Dim i As Integer
            Dim strMenuText As String

            ' No menu item, or an empty value, leaves the menu text unchanged.
            If mmmuMenuItem Is Nothing Then Exit Property
            If String.IsNullOrEmpty(value) Then Exit Property

            ' FrameUserLevel always shows this fixed text, whatever value is passed.
            If meintType = menuType.FrameUserLevel Then
                strMenuText = Ty("&Anwendermodus§09743§")
            ElseIf InStr(value, "&") > 0 Then
                strMenuText = value
            Else
                strMenuText = "&" & value
            End If

            i = InStr(strMenuText, vbNewLine)
            If i > 0 Then
                mmmuMenuItem.Text = Left(strMenuText, i - 1)
            Else
                mmmuMenuItem.Text = strMenuText
            End If
        End Set
    End Property

    Friend Enum menuType
        ''' <summary>
        ''' ControlBlock is 0, and the Frame and Output values count up from 1 in order.
        ''' </summary>
        None = -1
        ControlBlock

        'Vokabeltrainer Settings and Symbols
        FrameInfo
        FrameDict
        FrameFullScreen
        FrameBookmark
        FrameCorrect
        FrameEdit
        FrameCont
        FrameOK
        FrameStat
        FrameTipp
        FrameTipps
        FrameTrazFullScreen
        FramePrint
        FrameSolve
        FrameTranslation
        FrameInput
        FramePause
        FrameBack
        FrameIPAQU
        FrameIPAAN
        FrameTextQU
        FrameTextAN
        FrameUpload
        FrameRefresh
        FrameUserLevel

        'Output Settings and Symbols
        OutputBack
        OutputPreview
        OutputPrint
        OutputSave
        OutputRichClipExport
        OutputClipExport
        OutputRichTextExport
        OutputTextExport
        OutputRichClipImport
        OutputClipImport
        OutputRichTextImport
        OutputTextImport

    End Enum

End Class
