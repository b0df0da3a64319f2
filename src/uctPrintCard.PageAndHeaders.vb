' Lets the user lay out a print-card page: how many cards go across and down, the borders, the
' orientation and the header and footer texts for each side. Nearly every control change ends in
' RefreshArgs. RefreshArgs reads the form into mOpt, enforces the minimum row count, recounts
' pages for the current selection and invalidates picPage, whose Paint handler draws the draft
' through mOpt.PaintDraft. Handlers do nothing until mblnInitializeDone is set, and mblnNoRefresh
' lets multi-control updates finish before a single refresh. Header and footer buttons open an
' editor for one of twelve side/position slots in mHeaders and write the result back to the form.
Partial Friend Class uctPrintCard
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Applies a preset grid, choosing the first pair in portrait and the second in landscape. For
    ''' example, preset 2 in landscape passes (2, 5, 3, 3) and sets X = 3, Y = 3.
    ''' </summary>
    Private Sub SetXYDiv(ByVal intXIfHor As Integer, ByVal intYIfHor As Integer, _
     ByVal intXIfVert As Integer, ByVal intYIfVert As Integer)
        ' Holds off RefreshArgs while both spinners change, so no refresh runs with the new X but
        ' the old Y. The flag must be cleared again before the explicit refresh, or that call
        ' would return early.
        mblnNoRefresh = True
        mNudXDiv.FromInt(IIfInt(mOpt.blnLandscape, intXIfVert, intXIfHor), True)
        mNudYDiv.FromInt(IIfInt(mOpt.blnLandscape, intYIfVert, intYIfHor), True)
        mblnNoRefresh = False
        Call RefreshArgs()
    End Sub

    Private Sub optShowFront_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
     Handles optShowFront_0.CheckedChanged, optShowFront_1.CheckedChanged
        ' Switching between the two option buttons raises CheckedChanged on both of them, once for
        ' the one cleared and once for the one set. Acting only on the checked sender refreshes
        ' once per switch.
        If DirectCast(sender, RadioButton).Checked Then Call RefreshArgs()
    End Sub

    Private Sub HideForm()
        Call FormHide(Me, genuForm.PrintCard)
    End Sub

    Friend Sub CloseForm()
        HideForm()
    End Sub

    ''' <summary>
    ''' Relabels the four preset buttons to match the grids SetXYDiv applies for the current
    ''' orientation, so these texts and the preset arguments must be changed together. It also
    ''' resizes the preview: landscape uses the same width at half the portrait height, placed lower
    ''' under the option buttons.
    ''' </summary>
    Friend Sub SetOrientation()
        If mOpt.blnLandscape Then
            cmdDivPreset1.Text = Ty("2 x 2§02837§")
            cmdDivPreset2.Text = Ty("3 x 3§02838§")
            cmdDivPreset3.Text = Ty("4 x 4§02839§")
            cmdDivPreset4.Text = Ty("6 x 6§02840§")
            picPage.SetBounds(picPage.Left, _
             optShowFront(0).Bottom + Pix(58), _
             Pix(153), Pix(108))
        Else
            cmdDivPreset1.Text = Ty("2 x 4§02841§")
            cmdDivPreset2.Text = Ty("2 x 5§02842§")
            cmdDivPreset3.Text = Ty("3 x 6§02843§")
            cmdDivPreset4.Text = Ty("4 x 8§02844§")
            picPage.SetBounds(picPage.Left, _
             optShowFront(0).Bottom + Pix(7), _
             Pix(153), Pix(216))
        End If
    End Sub

    Private Sub cmdDivPreset1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDivPreset1.Click
        Call SetXYDiv(2, 4, 2, 2)
    End Sub

    Private Sub cmdDivPreset2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDivPreset2.Click
        Call SetXYDiv(2, 5, 3, 3)
    End Sub

    Private Sub cmdDivPreset3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDivPreset3.Click
        Call SetXYDiv(3, 6, 4, 4)
    End Sub

    Private Sub cmdDivPreset4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDivPreset4.Click
        Call SetXYDiv(4, 8, 6, 6)
    End Sub

    ''' <summary>
    ''' These Validating handlers all follow one pattern: do nothing before initialization, let the
    ''' spinner helper check and correct the entry, then refresh the preview.
    ''' </summary>
    Private Sub nudXDiv_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles nudXDiv.Validating
        If Not mblnInitializeDone Then Exit Sub
        mNudXDiv.Validating(sender, e)
        Call RefreshArgs()
    End Sub

    Private Sub nudYDiv_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles nudYDiv.KeyDown
        ' The minimum row count depends on blnEmptyLine, at 2 rows when it is set and 1 otherwise.
        ' It is set again before every key and validation, so the helper always checks against the
        ' current option.
        mNudYDiv.msngMinValue = IIfSng(mOpt.blnEmptyLine, 2, 1)
        mNudYDiv.KeyDown(sender, e)
    End Sub

    Private Sub nudYDiv_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles nudYDiv.Validating
        If Not mblnInitializeDone Then Exit Sub
        mNudYDiv.msngMinValue = IIfSng(mOpt.blnEmptyLine, 2, 1)
        mNudYDiv.Validating(sender, e)
        Call RefreshArgs()
    End Sub

    Private Sub nudXBorder_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles nudXBorder.Validating
        If Not mblnInitializeDone Then Exit Sub
        mNudXBorder.Validating(sender, e)
        Call RefreshArgs()
    End Sub

    Private Sub nudYBorder_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles nudYBorder.Validating
        If Not mblnInitializeDone Then Exit Sub
        mNudYBorder.Validating(sender, e)
        Call RefreshArgs()
    End Sub

    ''' <summary>
    ''' Unlike its siblings, this handler has no initialization guard here, but RefreshArgs applies
    ''' the same check itself.
    ''' </summary>
    Private Sub nudXBorder_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudXBorder.ValueChanged
        Call RefreshArgs()
    End Sub

    Private Sub nudYBorder_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudYBorder.ValueChanged
        If Not mblnInitializeDone Then Exit Sub
        Call RefreshArgs()
    End Sub

    Private Sub nudXDiv_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudXDiv.ValueChanged
        If Not mblnInitializeDone Then Exit Sub
        Call RefreshArgs()
    End Sub

    Private Sub nudYDiv_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudYDiv.ValueChanged
        If Not mblnInitializeDone Then Exit Sub
        Call RefreshArgs()
    End Sub

    ''' <summary>
    ''' Reacts to every text edit, not only to validated values, so the preview follows typing in
    ''' the expansion fields.
    ''' </summary>
    Private Sub dudExpMin_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dudExpMin.TextChanged
        If Not mblnInitializeDone Then Exit Sub
        Call RefreshArgs()
    End Sub

    Private Sub dudExpMax_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dudExpMax.TextChanged
        If Not mblnInitializeDone Then Exit Sub
        Call RefreshArgs()
    End Sub

    ''' <summary>
    ''' Rebuilds the option snapshot, the page-count label and the preview from the current form
    ''' state. It returns early before initialization, while mblnNoRefresh is set, or while the
    ''' control is hidden, so callers cannot assume the label is current after calling it.
    ''' </summary>
    Friend Sub RefreshArgs()
        Dim lngSelCount As Integer
        Dim lngPages As Integer

        If Not mblnInitializeDone Then Exit Sub
        If mblnNoRefresh Then Exit Sub
        If Not Visible Then Exit Sub

        mOpt.GetFromFrm(Me)

        ' One row is not allowed when blnEmptyLine is set. Setting the spinner to 2 raises
        ' nudYDiv_ValueChanged when the value changes, which runs RefreshArgs again with a valid
        ' count, so this pass stops here.
        If mOpt.mintYDiv = 1 And mOpt.blnEmptyLine Then
            nudYDiv.Value = 2
            Exit Sub
        End If

        ' Leave-blank only appears when printing is not restricted to printable entries.
        chkLeaveBlank.Visible = mOpt.mblnOnlyPrintable = False

        lngSelCount = gfrmOutputFrame.SelectionCount
        ' Rounds the page count up by adding 0.999 before truncating. With 10 entries at 8 per
        ' page, 1.25 + 0.999 gives 2 pages; with 16 entries, 2 + 0.999 stays at 2.
        lngPages = CInt(Int(lngSelCount / mOpt.mintVocsPerPage + 0.999))
        ' Picks one of four label texts by singular or plural entries and pages. A count of zero
        ' entries gives zero pages and falls to the plural/plural text.
        If lngSelCount = 1 Then
            If lngPages = 1 Then
                lblCalcPages.Text = Ty("1 Eintrag auf 1 Seite§02845§")
            Else
                lblCalcPages.Text = Tx(Ty("1 Eintrag auf ~1 Seiten§02846§"), CultStr(lngPages, True))
            End If
        Else
            If lngPages = 1 Then
                lblCalcPages.Text = Tx(Ty("~1 Einträge auf 1 Seite§02847§"), _
                 CultStr(lngSelCount, True))
            Else
                lblCalcPages.Text = Tx(Ty("~1 Einträge auf ~2 Seiten§02848§"), _
                 CultStr(lngSelCount, True), CultStr(lngPages, True))
            End If
        End If

        picPage.Invalidate()
    End Sub

    Private Sub picPage_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picPage.Paint
        ' The preview draws the side chosen by the second option button and scales to the picture
        ' box's client size.
        mOpt.PaintDraft(sender, e, BlnOfOpt(optShowFront(1)), _
         picPage.ClientRectangle.Width, picPage.ClientRectangle.Height, True)
    End Sub

    Private Sub cmdFrontHeaderLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFrontHeaderLeft.Click
        ChangeHeader(clsPrintCardHeader.menuSide.Front, clsPrintCardHeader.menuPosition.TopLeft)
    End Sub

    Private Sub cmdFrontHeaderCentre_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFrontHeaderCentre.Click
        ChangeHeader(clsPrintCardHeader.menuSide.Front, clsPrintCardHeader.menuPosition.TopCentre)
    End Sub

    Private Sub cmdFrontHeaderRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFrontHeaderRight.Click
        ChangeHeader(clsPrintCardHeader.menuSide.Front, clsPrintCardHeader.menuPosition.TopRight)
    End Sub

    Private Sub cmdFrontFooterLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFrontFooterLeft.Click
        ChangeHeader(clsPrintCardHeader.menuSide.Front, clsPrintCardHeader.menuPosition.BottomLeft)
    End Sub

    Private Sub cmdFrontFooterCentre_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFrontFooterCentre.Click
        ChangeHeader(clsPrintCardHeader.menuSide.Front, clsPrintCardHeader.menuPosition.BottomCentre)
    End Sub

    Private Sub cmdFrontFooterRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFrontFooterRight.Click
        ChangeHeader(clsPrintCardHeader.menuSide.Front, clsPrintCardHeader.menuPosition.BottomRight)
    End Sub

    Private Sub cmdReverseHeaderLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReverseHeaderLeft.Click
        ChangeHeader(clsPrintCardHeader.menuSide.Reverse, clsPrintCardHeader.menuPosition.TopLeft)
    End Sub

    Private Sub cmdReverseHeaderCentre_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReverseHeaderCentre.Click
        ChangeHeader(clsPrintCardHeader.menuSide.Reverse, clsPrintCardHeader.menuPosition.TopCentre)
    End Sub

    Private Sub cmdReverseHeaderRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReverseHeaderRight.Click
        ChangeHeader(clsPrintCardHeader.menuSide.Reverse, clsPrintCardHeader.menuPosition.TopRight)
    End Sub

    Private Sub cmdReverseFooterLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReverseFooterLeft.Click
        ChangeHeader(clsPrintCardHeader.menuSide.Reverse, clsPrintCardHeader.menuPosition.BottomLeft)
    End Sub

    Private Sub cmdReverseFooterCentre_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReverseFooterCentre.Click
        ChangeHeader(clsPrintCardHeader.menuSide.Reverse, clsPrintCardHeader.menuPosition.BottomCentre)
    End Sub

    Private Sub cmdReverseFooterRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReverseFooterRight.Click
        ChangeHeader(clsPrintCardHeader.menuSide.Reverse, clsPrintCardHeader.menuPosition.BottomRight)
    End Sub

    ''' <summary>
    ''' Shows the editor for one header slot and, after CallShow returns, writes that header back
    ''' onto this form. Without SetToFrm the text boxes would keep showing the old header text.
    ''' </summary>
    Private Sub ChangeHeader(ByVal veintSide As clsPrintCardHeader.menuSide, ByVal veintPosition As clsPrintCardHeader.menuPosition)
        Dim objHeader As clsPrintCardHeader = mHeaders.Header(veintSide, veintPosition)
        frmPrintCardHeader.CallShow(mVF, objHeader)
        objHeader.SetToFrm(Me, mVF)
    End Sub

    Private Sub cmdHeaderFontCommon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHeaderFontCommon.Click
        Dim mrsltShowDialog As DialogResult

        ' Starts the shared font dialog from the front top-left header's font, which stands for
        ' all of them. Any property set here stays on gfrmFrame's dialog for its later users.
        With gfrmFrame.dlgFont
            .Font = mHeaders.Header(clsPrintCardHeader.menuSide.Front, clsPrintCardHeader.menuPosition.TopLeft).mfntFont
            .FontMustExist = False
        End With
        mrsltShowDialog = gfrmFrame.dlgFont.ShowDialog

        ' The chosen font goes to every header at once; any other result leaves all fonts as they
        ' were.
        If mrsltShowDialog = DialogResult.OK Then
            mHeaders.SetAllFonts(gfrmFrame.dlgFont.Font)
        End If
    End Sub

    ''' <summary>
    ''' Maps a side and position to one of the twelve header and footer text boxes. An unknown side
    ''' or position goes to UnexpectedCase, and if that returns, the function gives Nothing, which
    ''' callers must be ready for.
    ''' </summary>
    Friend Function txtHeader(ByVal veintSide As clsPrintCardHeader.menuSide, ByVal veintPosition As clsPrintCardHeader.menuPosition) As TextBox
        Select Case veintSide
            Case clsPrintCardHeader.menuSide.Front
                Select Case veintPosition
                    Case clsPrintCardHeader.menuPosition.TopLeft
                        Return txtFrontHeaderLeft
                    Case clsPrintCardHeader.menuPosition.TopCentre
                        Return txtFrontHeaderCentre
                    Case clsPrintCardHeader.menuPosition.TopRight
                        Return txtFrontHeaderRight
                    Case clsPrintCardHeader.menuPosition.BottomLeft
                        Return txtFrontFooterLeft
                    Case clsPrintCardHeader.menuPosition.BottomCentre
                        Return txtFrontFooterCentre
                    Case clsPrintCardHeader.menuPosition.BottomRight
                        Return txtFrontFooterRight
                    Case Else
                        UnexpectedCase("")
                End Select
            Case clsPrintCardHeader.menuSide.Reverse
                Select Case veintPosition
                    Case clsPrintCardHeader.menuPosition.TopLeft
                        Return txtReverseHeaderLeft
                    Case clsPrintCardHeader.menuPosition.TopCentre
                        Return txtReverseHeaderCentre
                    Case clsPrintCardHeader.menuPosition.TopRight
                        Return txtReverseHeaderRight
                    Case clsPrintCardHeader.menuPosition.BottomLeft
                        Return txtReverseFooterLeft
                    Case clsPrintCardHeader.menuPosition.BottomCentre
                        Return txtReverseFooterCentre
                    Case clsPrintCardHeader.menuPosition.BottomRight
                        Return txtReverseFooterRight
                    Case Else
                        UnexpectedCase("")
                End Select
            Case Else
                UnexpectedCase("")
        End Select
        Return Nothing
    End Function

    Private Sub cmdHeaderReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHeaderReset.Click
        ' Only an explicit Yes continues; No, Cancel or closing the box leaves the headers
        ' unchanged, and Cancel is the default button.
        If MsgBoxWithProgramTitle(Ty("Sind Sie sicher, dass Sie die Einstellungen für die Kopf- und Fußzeile löschen möchten?§09582§"), MsgBoxStyle.YesNoCancel Or MsgBoxStyle.DefaultButton3) _
         <> MsgBoxResult.Yes Then Exit Sub
        ' Resets the headers first, then pushes them to the form, so the text boxes show the reset
        ' values.
        mHeaders.SetPrefs()
        mHeaders.SetToFrm(Me, mVF)
    End Sub

    Friend ReadOnly Property Headers() As clsPrintCardHeaders
        Get
            Headers = mHeaders
        End Get
    End Property

End Class
