' Holds the print-card layout settings: a grid of cards per page, border widths, text alignment,
' cutting-line and content choices for the front and back, a font-size range, two nested output
' option objects and a header set. Values move between these fields and the base class's indexed
' arrays through ReadFromArrays and WriteToArrays. They move to and from the uctPrintCard controls
' through GetFromFrm and SetToFrm, and they are read from older VT2 files through LoadVT2.
' SetPrefs, GetFromFrm, LoadVT2 and Load end by recomputing mintVocsPerPage. PaintDraft draws a
' scaled preview from the fields but draws only the paper until mblnInitialized is set.
Imports VB = Microsoft.VisualBasic

Friend Class clsPrintCardOpt
    Inherits Vokabeltrainer.clsOpt

    ''' <summary>
    ''' Font-size range, defaulting to 8 to 24; PaintDraft maps both ends through
    ''' gFontSizes.IndexOfSize to size its sample text blocks.
    ''' </summary>
    Friend msngExpMin As Single
    Friend msngExpMax As Single
    ''' <summary>
    ''' Alignment codes as PaintDraft reads them: 0 is left or top, 1 is right or bottom, 2 is
    ''' centre.
    ''' </summary>
    Friend mintXAlign As Integer
    Friend mintYAlign As Integer
    ''' <summary>
    ''' Number of card columns and rows per page; PaintDraft clamps each to at least 1 before
    ''' dividing by it.
    ''' </summary>
    Friend mintXDiv As Integer
    Friend mintYDiv As Integer
    ''' <summary>
    ''' Border as a percentage of one card cell, because PaintDraft divides it by 100; LoadVT2
    ''' strips a "%" sign before converting.
    ''' </summary>
    Friend msngXBorder As Single
    Friend msngYBorder As Single
    ''' <summary>
    ''' Line index 0, 1 and 2 select solid, dashed and dotted cutting lines, and 3 or more draws
    ''' none; a content index of 2 draws no text block in the preview.
    ''' </summary>
    Friend mintLineIndexFront As Integer
    Friend mintVocIndexFront As Integer
    Friend mintLineIndexBack As Integer
    Friend mintVocIndexBack As Integer
    Friend mblnOnlyPrintable As Boolean
    Friend mblnLeaveBlank As Boolean
    Friend mblnUpsideDown As Boolean
    ''' <summary>
    ''' Private so that outside code changes it through blnLandscape, which also updates the print
    ''' form's orientation.
    ''' </summary>
    Private mblnLandscape As Boolean

    Friend mOutSimple() As clsOutSimpleOpt
    Friend mHeaders As clsPrintCardHeaders
    Friend mstrFileDescription As String
    ''' <summary>
    ''' Derived value, never stored in the arrays; CalcVocsPerPage recomputes it after the grid or
    ''' blank-line settings change.
    ''' </summary>
    Friend mintVocsPerPage As Integer

    ''' <summary>
    ''' Set by SetPrefs, GetFromFrm and a successful Load; until then PaintDraft paints only the
    ''' paper.
    ''' </summary>
    Friend mblnInitialized As Boolean

    Friend Sub New()
        ' ReadFromArrays and WriteToArrays use indices 1 to 4 of mbln, msng and mstr and 1 to 8 of
        ' mint, so the arrays the base prepares must cover those indices.
        MyBase.New(2, 4, 0, 0, 8, 0, 0, 4, 0, 0, 0, 0, 4, 0)

        ' Both elements must exist before SetPrefs, ReadFromArrays or LoadVT2 call into them.
        ReDim mOutSimple(1)
        mOutSimple(0) = New clsOutSimpleOpt
        mOutSimple(1) = New clsOutSimpleOpt
        mHeaders = New clsPrintCardHeaders
    End Sub

    ''' <summary>
    ''' The slot mapping must mirror WriteToArrays exactly, or saved values come back in the wrong
    ''' fields; string slots 1, 2 and 4 hold serialized sub-objects that are parsed with the file
    ''' version.
    ''' </summary>
    Protected Overrides Sub ReadFromArrays(ByVal veintVersion As modMain.genuVersion)
        Dim vstrOutSimple(1) As String
        Dim vstrHeaders As String

        mblnOnlyPrintable = mbln(1)
        mblnLeaveBlank = mbln(2)
        mblnUpsideDown = mbln(3)
        ' Assigned to the field directly, so this path does not trigger
        ' frmPrintCard.SetOrientation.
        mblnLandscape = mbln(4)
        mintXAlign = mint(1)
        mintYAlign = mint(2)
        mintXDiv = mint(3)
        mintYDiv = mint(4)
        mintLineIndexFront = mint(5)
        mintVocIndexFront = mint(6)
        mintLineIndexBack = mint(7)
        mintVocIndexBack = mint(8)
        msngExpMin = msng(1)
        msngExpMax = msng(2)
        msngXBorder = msng(3)
        msngYBorder = msng(4)
        vstrOutSimple(0) = mstr(1)
        vstrOutSimple(1) = mstr(2)
        mstrFileDescription = mstr(3)
        vstrHeaders = mstr(4)

        mOutSimple(0).FromStringV(veintVersion, vstrOutSimple(0), clsOutSimpleOpt.menuType.PrintCard)
        mOutSimple(1).FromStringV(veintVersion, vstrOutSimple(1), clsOutSimpleOpt.menuType.PrintCard)
        mHeaders.FromStringV(veintVersion, vstrHeaders)
    End Sub

    Protected Overrides Sub WriteToArrays()
        Dim vstrOutSimple(1) As String
        Dim vstrHeaders As String

        ' The sub-objects are serialized to strings first, and the strings are then stored in
        ' slots 1, 2 and 4 after the base arrays are cleared.
        vstrOutSimple(0) = mOutSimple(0).ToStringV
        vstrOutSimple(1) = mOutSimple(1).ToStringV
        vstrHeaders = mHeaders.ToStringV

        MyBase.ClearArrays()

        mbln(1) = mblnOnlyPrintable
        mbln(2) = mblnLeaveBlank
        mbln(3) = mblnUpsideDown
        mbln(4) = mblnLandscape
        mint(1) = mintXAlign
        mint(2) = mintYAlign
        mint(3) = mintXDiv
        mint(4) = mintYDiv
        mint(5) = mintLineIndexFront
        mint(6) = mintVocIndexFront
        mint(7) = mintLineIndexBack
        mint(8) = mintVocIndexBack
        msng(1) = msngExpMin
        msng(2) = msngExpMax
        msng(3) = msngXBorder
        msng(4) = msngYBorder
        mstr(1) = vstrOutSimple(0)
        mstr(2) = vstrOutSimple(1)
        mstr(3) = mstrFileDescription
        mstr(4) = vstrHeaders
    End Sub

    ''' <summary>
    ''' With 2 columns and 4 rows this gives 8, or 2 * (4 - 1) = 6 when blnEmptyLine reserves the
    ''' last row.
    ''' </summary>
    Private Sub CalcVocsPerPage()
        mintVocsPerPage = mintXDiv * (mintYDiv + IIfInt(blnEmptyLine, -1, 0))
    End Sub

    ''' <summary>
    ''' The setter calls frmPrintCard.SetOrientation on every assignment, even when the value is
    ''' unchanged, and SetToFrm relies on that.
    ''' </summary>
    Friend Property blnLandscape() As Boolean
        Get
            Return mblnLandscape
        End Get
        Set(ByVal value As Boolean)
            mblnLandscape = value

            frmPrintCard.SetOrientation()
        End Set
    End Property

    ''' <summary>
    ''' OnlyPrintable overrides LeaveBlank, which matches SetToFrm hiding the LeaveBlank checkbox
    ''' while OnlyPrintable is set.
    ''' </summary>
    Friend ReadOnly Property blnEmptyLine() As Boolean
        Get
            Return mblnLeaveBlank And Not mblnOnlyPrintable
        End Get
    End Property

    ''' <summary>
    ''' The defaults give a centred 2 by 4 grid with 10% borders, no cutting lines on the front
    ''' (index 3) and dashed ones on the back (index 1), so mintVocsPerPage starts at 8.
    ''' </summary>
    Friend Sub SetPrefs()
        msngExpMin = 8
        msngExpMax = 24
        mintXAlign = 2
        mintYAlign = 2
        mintXDiv = 2
        mintYDiv = 4
        msngXBorder = 10
        msngYBorder = 10

        mintLineIndexFront = 3
        mintVocIndexFront = 0
        mintLineIndexBack = 1
        mintVocIndexBack = 1
        mblnOnlyPrintable = True
        mblnLeaveBlank = False
        mblnUpsideDown = False
        ' Goes through the property so the print form's orientation follows the default.
        blnLandscape = False

        mOutSimple(0).SetPrefs(clsOutSimpleOpt.menuType.PrintCard)
        mOutSimple(1).SetPrefs(clsOutSimpleOpt.menuType.PrintCard)
        mHeaders.SetPrefs()
        mstrFileDescription = ""

        CalcVocsPerPage()
        mblnInitialized = True
    End Sub

    ''' <summary>
    ''' Combo selected indices are stored unchanged as the alignment, line and content codes, so the
    ''' combo item order must match the codes PaintDraft interprets; landscape is not read here.
    ''' </summary>
    Friend Sub GetFromFrm(ByVal frm As uctPrintCard)
        msngExpMin = frm.mDudExpMin.ToSng
        msngExpMax = frm.mDudExpMax.ToSng
        mintXAlign = frm.cboXAlign.SelectedIndex
        mintYAlign = frm.cboYAlign.SelectedIndex
        mintXDiv = frm.mNudXDiv.ToInt
        mintYDiv = frm.mNudYDiv.ToInt
        msngXBorder = frm.mNudXBorder.ToSng
        msngYBorder = frm.mNudYBorder.ToSng
        mintLineIndexFront = frm.cboFrontLine.SelectedIndex
        mintVocIndexFront = frm.cboFrontCont.SelectedIndex
        mintLineIndexBack = frm.cboBackLine.SelectedIndex
        mintVocIndexBack = frm.cboBackCont.SelectedIndex
        mblnOnlyPrintable = BlnOfChk(frm.chkOnlyPrintable)
        mblnLeaveBlank = BlnOfChk(frm.chkLeaveBlank)
        mblnUpsideDown = BlnOfChk(frm.chkUpsideDown)

        ' The description comes from the global output frame's file list, not from frm.
        mstrFileDescription = gfrmOutputFrame.mFileList.Description

        ' frm.Headers is refreshed from the controls first, so the copy below picks up the current
        ' entries.
        frm.Headers.GetFromFrm(frm)
        mHeaders.CopyFrom(frm.Headers)

        'Opt.lblOutSimple(0 To 1) ist irrelevant

        CalcVocsPerPage()
        mblnInitialized = True
    End Sub

    Friend Sub SetToFrm(ByVal frm As uctPrintCard)
        ' Kept true while the controls are filled and cleared at the end of this method.
        frm.mblnNoRefresh = True

        frm.mDudExpMin.FromSng(msngExpMin, True)
        frm.mDudExpMax.FromSng(msngExpMax, True)

        SetCbo(frm.cboXAlign, mintXAlign)
        SetCbo(frm.cboYAlign, mintYAlign)
        frm.mNudXDiv.FromInt(mintXDiv, True)
        frm.mNudYDiv.FromInt(mintYDiv, True)
        frm.mNudXBorder.FromSng(msngXBorder, True)
        frm.mNudYBorder.FromSng(msngYBorder, True)
        SetCbo(frm.cboFrontLine, mintLineIndexFront)
        SetCbo(frm.cboFrontCont, mintVocIndexFront)
        SetCbo(frm.cboBackLine, mintLineIndexBack)
        SetCbo(frm.cboBackCont, mintVocIndexBack)
        SetChk(frm.chkOnlyPrintable, mblnOnlyPrintable)
        SetChk(frm.chkLeaveBlank, mblnLeaveBlank)
        ' The checkbox is hidden when OnlyPrintable is set because blnEmptyLine ignores it in that
        ' case.
        frm.chkLeaveBlank.Visible = Not mblnOnlyPrintable
        SetChk(frm.chkUpsideDown, mblnUpsideDown)

        ' Assigns the field to itself only to run the setter's orientation update.
        blnLandscape = mblnLandscape

        frm.lblOutSimple(0).Text = mOutSimple(0).Caption
        frm.lblOutSimple(1).Text = mOutSimple(1).Caption

        frm.Headers.CopyFrom(mHeaders)
        frm.Headers.SetToFrm(frm, frm.mVF)

        frm.picPage.Invalidate()

        frm.mblnNoRefresh = False
    End Sub

    ''' <summary>
    ''' Returns 0 on success; returns -1 if the file is missing, if the save number is below 44, or
    ''' if any read or conversion throws.
    ''' </summary>
    Friend Overloads Function LoadVT2(ByVal vstrPathFile As String) As Integer
        'this function reads a VT2 prefs file

        Dim FileHandle As Integer
        Dim intSave As Integer, intVersion As Integer
        Dim shoLandscape As Short
        Dim strTextMin As String = "", strTextMax As String = ""

        LoadVT2 = -1
        If Not FileExists(vstrPathFile) Then Exit Function

        Try
            FileHandle = FreeFile()
            FileOpen(FileHandle, vstrPathFile, OpenMode.Input, , OpenShare.LockWrite)

            ' The save number comes first and the version number second; the values after them are
            ' read positionally, so their order must match the file exactly.
            Input(FileHandle, intSave)
            Input(FileHandle, intVersion)
            If intSave < 44 Then
                MsgBoxWithProgramTitle(Ty("Diese Einstellungen wurden in einem alten Dateiformat gespeichert und können leider nicht geladen werden!§05423§"), MsgBoxStyle.OkOnly)
                FileClose(FileHandle)
                Exit Function
            End If

            Input(FileHandle, strTextMin)
            mstrFileDescription = (IOTextVT2Restore(strTextMin))
            ' The short variable is reused as a scratch slot for several flags; for landscape only
            ' the value 2 means true.
            Input(FileHandle, shoLandscape) : mblnLandscape = (shoLandscape = 2)
            Input(FileHandle, strTextMin) : mintXDiv = ValIntVT2(IOTextVT2Restore(strTextMin), 1)
            Input(FileHandle, strTextMax) : mintYDiv = ValIntVT2(IOTextVT2Restore(strTextMax), 2)
            ' A trailing "%" in the stored text is removed before the number is converted.
            Input(FileHandle, strTextMin) : msngXBorder = ValSngVT2(SReplace(IOTextVT2Restore(strTextMin), "%", "", False), 10)
            Input(FileHandle, strTextMax) : msngYBorder = ValSngVT2(SReplace(IOTextVT2Restore(strTextMax), "%", "", False), 10)
            Input(FileHandle, shoLandscape) : mblnOnlyPrintable = BlnOfShoVT2(shoLandscape)
            Input(FileHandle, shoLandscape) : mblnLeaveBlank = BlnOfShoVT2(shoLandscape)
            ' CSng throws on non-numeric text, which lands in the Catch block and makes the load
            ' fail.
            Input(FileHandle, strTextMin) : msngExpMin = CSng(IOTextVT2Restore(strTextMin))
            Input(FileHandle, strTextMax) : msngExpMax = CSng(IOTextVT2Restore(strTextMax))
            Input(FileHandle, mintXAlign)
            Input(FileHandle, mintYAlign)
            ' In this format the content index precedes the line index for each side, the reverse
            ' of the array slot order.
            Input(FileHandle, mintVocIndexFront)
            Input(FileHandle, mintLineIndexFront)
            Input(FileHandle, mintVocIndexBack)
            Input(FileHandle, mintLineIndexBack)
            ' The sub-objects continue reading from the same handle, so they must come after the
            ' index fields.
            mOutSimple(0).LoadVT2(FileHandle, clsOutSimpleOpt.menuType.PrintCard)
            mOutSimple(1).LoadVT2(FileHandle, clsOutSimpleOpt.menuType.PrintCard)

            ' Files with a version below 20019 carry no upside-down flag, so it defaults to off.
            If intVersion >= 20019 Then
                Input(FileHandle, shoLandscape) : mblnUpsideDown = BlnOfShoVT2(shoLandscape)
            Else
                mblnUpsideDown = False
            End If

            ' This path neither sets mblnInitialized nor reads headers.
            CalcVocsPerPage()

            FileClose(FileHandle)

            LoadVT2 = 0
        Catch objException As Exception
            FileClose(FileHandle)
            ErrorMsg(genuErrorLevel.High, objException, vstrPathFile, "")
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' Collapses the base result to 0 for success and -1 for anything else.
    ''' </summary>
    Friend Shadows Function Save(ByVal vstrPathFile As String) As Integer
        If MyBase.Save(vstrPathFile) = 0 Then Return 0
        Return -1
    End Function

    Friend Overloads Function Load(ByVal veintVersion As genuVersion, ByVal vstrPathFile As String) As Integer
        Select Case veintVersion
            ' V1 and V2 are reported through UnexpectedCase, and nothing is loaded for them.
            Case modMain.genuVersion.V1, modMain.genuVersion.V2
                UnexpectedCase("")

            Case Else
                ' Defaults are applied before the base load, so values the file does not supply
                ' keep their default.
                Clear()
                SetPrefs() 'für Mindestwerte sorgen

                ' A non-negative base result means success; on failure the defaults are applied
                ' again over whatever the load left in the fields.
                Select Case MyBase.Load(veintVersion, vstrPathFile, False)
                    Case Is >= 0
                        mblnInitialized = True
                        CalcVocsPerPage()

                        Return 0

                    Case Else
                        SetPrefs() 'für Mindestwerte sorgen
                        CalcVocsPerPage()

                        Return -1
                End Select
        End Select
    End Function

    Friend Sub PaintDraft(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs, ByVal vblnFront As Boolean, ByVal vintClientWidth As Integer, ByVal vintClientHeight As Integer, Optional ByVal vblnAllowClear As Boolean = True)
        Dim colPen As New Pen(gColors.Item(clsColors.menuType.PrintCardDraftLines))
        Dim brsCard As New SolidBrush(gColors.Item(clsColors.menuType.PrintCardDraftCard))
        Dim brsText As New SolidBrush(gColors.Item(clsColors.menuType.PrintCardDraftText))

        Try
            Dim intClientWidth As Integer, intClientHeight As Integer, _
                    intXDiv As Integer, intYDiv As Integer, _
                    sngXUnit As Single, sngYUnit As Single, sngXBorder As Single, sngYBorder As Single, _
                    intXPos As Integer, intYPos As Integer, _
                    intVocIndex As Integer, intLineIndex As Integer, _
                    intX As Integer, intY As Integer, intVoc As Integer, intLine As Integer, _
                    sngExpUnit As Single, intXExp As Integer, intYExp As Integer

            ' When clearing is not allowed, only the client rectangle is filled with the paper
            ' colour.
            If vblnAllowClear Then
                e.Graphics.Clear(gColors.Item(clsColors.menuType.PrintCardDraftPaper))
            Else
                e.Graphics.FillRectangle(New SolidBrush(gColors.Item(clsColors.menuType.PrintCardDraftPaper)), 0, 0, vintClientWidth - 1, vintClientHeight - 1)
            End If

            If Not mblnInitialized Then Exit Sub

            intLineIndex = IIfInt(vblnFront, mintLineIndexFront, mintLineIndexBack)
            intVocIndex = IIfInt(vblnFront, mintVocIndexFront, mintVocIndexBack)

            intClientWidth = vintClientWidth : intClientHeight = vintClientHeight
            intXDiv = MaxInt(mintXDiv, 1) : intYDiv = MaxInt(mintYDiv, 1)
            ' Example: width 400 with 2 columns gives a 200-unit cell, and a 10% border gives 20
            ' units.
            sngXUnit = intClientWidth / intXDiv : sngYUnit = intClientHeight / intYDiv
            sngXBorder = sngXUnit * msngXBorder / 100 : sngYBorder = sngYUnit * msngYBorder / 100

            'Cardboards
            For intX = 0 To intXDiv
                ' The loop draws XDiv + 1 strips, one per column boundary; in the example each
                ' strip starts at 200 * x - 20 and is 40 plus Pix(1) wide, so the first one starts
                ' at -20.
                intXPos = CInt(intX * sngXUnit - sngXBorder)
                e.Graphics.FillRectangle(brsCard, intXPos, Pix(0), CInt(2 * sngXBorder + Pix(1)), intClientHeight + Pix(1))
            Next

            For intY = 0 To intYDiv
                intYPos = CInt(intY * sngYUnit - sngYBorder)
                e.Graphics.FillRectangle(brsCard, Pix(0), intYPos, intClientWidth + Pix(1), CInt(2 * sngYBorder + Pix(1)))

                ' Horizontal cutting lines are drawn only on inner row boundaries, never on the
                ' page edges.
                If intLineIndex < 3 And intY > 0 And intY < intYDiv Then
                    Select Case intLineIndex
                        Case 0 : colPen.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
                        Case 1 : colPen.DashStyle = System.Drawing.Drawing2D.DashStyle.Dash
                        Case 2 : colPen.DashStyle = System.Drawing.Drawing2D.DashStyle.Dot
                    End Select
                    intYPos = CInt(intY * sngYUnit)
                    e.Graphics.DrawLine(colPen, Pix(0), intYPos, intClientWidth, intYPos)
                End If
            Next

            If intLineIndex < 3 Then
                Select Case intLineIndex
                    Case 0 : colPen.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
                    Case 1 : colPen.DashStyle = System.Drawing.Drawing2D.DashStyle.Dash
                    Case 2 : colPen.DashStyle = System.Drawing.Drawing2D.DashStyle.Dot
                End Select

                ' Vertical cutting lines likewise cover only the inner column boundaries.
                For intX = 1 To intXDiv - 1
                    intXPos = CInt(intX * sngXUnit)

                    e.Graphics.DrawLine(colPen, intXPos, Pix(0), intXPos, intClientHeight)
                Next
            End If

            'Experiment
            sngExpUnit = CSng((60 + ((gFontSizes.IndexOfSize(msngExpMin) + gFontSizes.IndexOfSize(msngExpMax) / 2) / gFontSizes.Count - 0.5) * 40) / 100)
            ' The block width is the factor times the cell's inner width; the height uses half the
            ' factor.
            intXExp = CInt(sngExpUnit * (sngXUnit - 2 * sngXBorder))
            intYExp = CInt((sngExpUnit / 2) * (sngYUnit - 2 * sngYBorder))

            ' The last row is skipped when blnEmptyLine reserves it, matching CalcVocsPerPage.
            For intY = 1 To intYDiv - IIfInt(blnEmptyLine, 1, 0)
                'y position of voc
                Select Case mintYAlign
                    Case Is = 0 'top
                        ' Top alignment places the block at the cell top plus one border, just
                        ' below the border strip.
                        intYPos = CInt((intY - 1) * sngYUnit - sngYBorder) + CInt(2 * sngYBorder + Pix(1))

                    Case Is = 1 'bottom
                        ' Bottom alignment ends the block just above the strip at the lower cell
                        ' edge.
                        intYPos = CInt(intY * sngYUnit - sngYBorder) - intYExp - Pix(1)

                    Case Is = 2 'center
                        ' Centre alignment puts the middle of the block on the middle of the row.
                        intYPos = CInt((intY - 0.5) * sngYUnit - 0.5 * intYExp)

                End Select

                For intX = 1 To intXDiv
                    'x position of voc
                    Select Case mintXAlign
                        Case Is = 0 'left
                            ' Horizontal placement follows the same three rules, using columns in
                            ' place of rows.
                            intXPos = CInt((intX - 1) * sngXUnit - sngXBorder) + CInt(2 * sngXBorder + Pix(1))

                        Case Is = 1 'right
                            intXPos = CInt(intX * sngXUnit - sngXBorder) - intXExp - Pix(1)

                        Case Is = 2 'center
                            intXPos = CInt((intX - 0.5) * sngXUnit - 0.5 * intXExp)

                    End Select

                    'print voc
                    If intVocIndex <> 2 Then
                        e.Graphics.FillRectangle(brsText, intXPos, intYPos, intXExp + 1, intYExp + 1)
                    End If

                Next intX
            Next intY
        Catch objException As Exception

        Finally
            'clean up
            colPen.Dispose()

            brsCard.Dispose()
            brsText.Dispose()
        End Try
    End Sub
End Class
