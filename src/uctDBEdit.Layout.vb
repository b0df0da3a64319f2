' Arranges and maintains the layout of the vocabulary edit control: it positions the tab control
' and the row of command buttons, stacks the entry panels (word, phrase, additional, media or
' studio, view, category tab, search) into the available area, and handles deleting grid rows and
' stepping to the next or previous entry. cmdShow_Click is the central layout pass: it walks the
' panels top to bottom, consuming height, and routes each placement through MovePnl, which
' dispatches by panel identity to the panel helpers or to MovePnlStudio, MovePnlTab, MovePnlView
' and MovePnlSearch. Sections that no longer fit are unchecked automatically, and visibility is
' applied only after all positions are set. MovePnlTab grows or shrinks the category combo rows to
' fit its height, creating new combo pairs on demand.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Partial Friend Class uctDBEdit
    Inherits System.Windows.Forms.UserControl

    Private Sub dgvVoc_UserDeletingRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowCancelEventArgs) Handles dgvVoc.UserDeletingRow
        ' Without the virtual grid wrapper the row is never deleted.
        If mVirtualDgvVoc Is Nothing Then
            e.Cancel = True
            Return
        End If
        ' Only rows backed by the selection are processed; mSelection is indexed from 1, so grid
        ' row 0 maps to mItem(1). Rows at or beyond the selection count skip straight to the
        ' edit-row check below.
        If e.Row.Index < mSelection.Count Then
            Dim lngVocID As Integer = mSelection.mItem(e.Row.Index + 1).mintVocID
            Try
                mVF.CalcNVoc()
                gStatus.Show(mAct, gUser)
                ' A count below 2 means this row is the last entry left, so the deletion is
                ' refused to keep the file non-empty.
                If mVF.mintNVoc < 2 Then
                    MsgBoxWithProgramTitle(Ty("V+dateien müssen mindestens einen V+eintrag enthalten!§00737§"), MsgBoxStyle.OkOnly)
                    e.Cancel = True : Return
                ElseIf lngVocID <= 0 Then
                    e.Cancel = True : Return
                End If
                ' The data row is looked up by its primary key value; a missing row cancels the
                ' grid deletion so grid and table stay in step.
                Dim rowData As DataRow = mVF.mdtabVoc.Rows.Find(lngVocID)
                If rowData Is Nothing Then
                    e.Cancel = True : Return
                ElseIf MsgBoxNormal( _
                    Ty("Möchten Sie diesen V+eintrag unwiderruflich löschen?§00738§"), _
                    MsgBoxStyle.OkCancel Or MsgBoxStyle.AbortRetryIgnore Or MsgBoxStyle.DefaultButton2, _
                    Ty("V+eintrag löschen§00739§")) <> MsgBoxResult.Yes Then
                    e.Cancel = True : Return
                End If
                ' After removing the table row, the count, highest ID and date index are
                ' recomputed before the selection entry is dropped, and the status and scrollbar
                ' range are refreshed last so they reflect the new count.
                mVF.mdtabVoc.Rows.Remove(rowData)
                mVF.CalcNVoc()
                mVF.CalcVocIDMax()
                mVF.IndexDateTimeSet()

                mSelection.Remove(lngVocID)

                gStatus.Show(mAct, gUser)
                SetVsbNumMinMaxLarge()
            Catch ex As Exception
            End Try
        End If

        ' If the deleted row is the one currently being edited in the virtual grid, its edit state
        ' is closed via RowValidated.
        If e.Row.Index = mVirtualDgvVoc.mintRowInEdit Then
            mVirtualDgvVoc.RowValidated()
        End If


    End Sub

    Friend Sub FormShown()
        BTFShown(Me, genuForm.DBEdit)
        ActivateForm(True)
    End Sub

    Friend Sub frmDBEdit_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
    End Sub

    Friend Sub frmDBEdit_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
    End Sub

    Friend Sub frmDBEdit_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
    End Sub

    Private Sub frmDBEdit_Layout(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles Me.Layout
        Dim intTop As Integer
        Dim intHSpace As Integer
        Dim intCmdLeft As Integer

        ' Layout work runs only when not suppressed by ExitLayout and when the layout event
        ' concerns this control itself.
        If Not ExitLayout() AndAlso LayoutAffectsControl(e, Me) Then
            intHSpace = Pix(0)
            FocusSetAway()
            ' With tabs on top, the settings button sits in the tab header strip at the right;
            ' otherwise the tab control is shortened and the button is placed at the bottom right.
            If tabEdit.Alignment = TabAlignment.Top Then
                tabEdit.SetBounds(Pix(0), Pix(1), Me.ClientRectangle.Width, Me.ClientRectangle.Height - Pix(1))
                SetBoundsLocation(cmdSettings, tabEdit.Right - cmdSettings.Width, tabEdit.Top - Pix(1))
            Else
                tabEdit.SetBounds(Pix(0), Pix(0), Me.ClientRectangle.Width, Me.ClientRectangle.Height - intHSpace - Pix(2))
                SetBoundsLocation(cmdSettings, tabEdit.Right - cmdSettings.Width, Me.ClientRectangle.Height - intHSpace - cmdChange.Height)
            End If

            intTop = cmdSettings.Top
            ' Buttons are chained right to left: each is placed left of the anchor, overlapping by
            ' Pix(1), and the anchor moves only when that button is shown, so hidden buttons leave
            ' no gap. If the settings button is hidden the anchor starts at its right edge; e.g.
            ' with cmdSettings.Left 500 and cmdChange 80 wide, cmdChange lands at 420 + Pix(1).
            intCmdLeft = IIfInt(gShow.Edit_Settings, cmdSettings.Left, cmdSettings.Right)
            SetBoundsLocation(cmdChange, intCmdLeft - cmdChange.Width + Pix(1), intTop)
            If gShow.Edit_Change Then intCmdLeft = cmdChange.Left
            SetBoundsLocation(cmdFilter, intCmdLeft - cmdFilter.Width + Pix(1), intTop)
            If gShow.Edit_Filter Then intCmdLeft = cmdFilter.Left
            SetBoundsLocation(cmdSort, intCmdLeft - cmdSort.Width + Pix(1), intTop)
            If gShow.Edit_Sort Then intCmdLeft = cmdSort.Left
            SetBoundsLocation(cmdView, intCmdLeft - cmdView.Width + Pix(1), intTop)
            If gShow.Edit_View Then intCmdLeft = cmdView.Left
            SetBoundsLocation(chkApplyFilter, intCmdLeft - chkApplyFilter.Width, intTop + Pix(2))
            If gShow.Edit_Filter Then intCmdLeft = chkApplyFilter.Left
            MousePointerDefault()
        End If

    End Sub

    Private Sub frmDBEdit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        OptionsSet(True)
    End Sub

    Private Sub SetDisplaySizeFac(ByVal vsngNewFac As Single)
        ' The factor is clamped to the allowed range before being copied to both entry parts, then
        ' the current entry is redrawn with it.
        msngDisplaySizeFac = MinMaxSng(vsngNewFac, msngDISPLAY_SIZE_FAC_MIN, msngDISPLAY_SIZE_FAC_MAX)
        mCurEntry(1).DisplaySizeFac = msngDisplaySizeFac
        mCurEntry(2).DisplaySizeFac = msngDisplaySizeFac
        ShowCurVoc(False, False, Nothing, 0)
    End Sub

    Private Sub ClearFields()
        Dim ipart As Integer
        Dim i As Integer

        ' Parts 1 and 2 are the two sides of an entry; all four panel kinds are cleared for each,
        ' but the view is only cleared and repainted when it is shown.
        For ipart = 1 To 2
            mPanelWrd(ipart).ClearFields()
            mPanelPhr(ipart).ClearFields()
            mPanelAdd(ipart).ClearFields()
            mPanelMed(ipart).ClearFields()
            If mblnVisView Then
                mVPView(ipart).ClearPrin()
                mViewCache(ipart).ClearText()
                picView(ipart).Invalidate()
            End If
        Next ipart

        If mblnVisTab Then
            ' Only the category rows currently counted as in use (up to mintNTabControl) and
            ' visible are emptied.
            For i = 1 To mintNTabControl
                If cboCatEntry(i).Visible Then cboCatEntry(i).Text = ""
            Next i
        End If

    End Sub

    Private Sub cmdShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdShow.Click
        Dim blnVisMed As Boolean
        Dim intTop As Integer
        Dim intLeft As Integer
        Dim intW As Integer
        Dim intTmp As Integer
        Dim intSearchTop As Integer
        Dim intTabTop As Integer
        Dim intI As Integer
        Dim intWCmd As Integer = Pix(6)
        Dim intVSpace As Integer = Pix(2)
        Dim intWrdLines As Integer
        Dim intPhrLines As Integer
        Dim intAddLines As Integer
        Dim intTabLines As Integer

        FocusSetAway()
        ' Both current entries are detached before the panels move; ShowCurVoc at the end
        ' redisplays the current entry in the new arrangement.
        mCurEntry(1).VEntry = Nothing
        mCurEntry(2).VEntry = Nothing

        ' Layout of the entry tab page is suspended for the whole pass and resumed at the end, so
        ' intermediate bounds are not laid out one by one.
        tpgEntry.SuspendLayout()

        With mrecEntryControls
            intWrdLines = mTxtWrdLines.ToInt
            intPhrLines = mTxtPhrLines.ToInt
            intAddLines = mTxtAddLines.ToInt
            intTabLines = mTxtTabLines.ToInt
            ' Heights reserved for the search and category panels are computed first, because the
            ' view panel later receives only the height left after subtracting both.
            intSearchTop = Pix(0)
            If BlnOfChkSearch Then intSearchTop = intSearchTop + pnlSearch.Height
            intTabTop = 0
            If BlnOfChkTab Then _
                intTabTop = cboCatEntry(1).Top + intTabLines * (cboCatEntry(1).Height + mintRTF_GAP_px + Pix(2)) + Pix(4)
        End With

        Dim rightPnlDB_Px As Integer = vsbNum.Left
        Dim rightPnlDBFrame_Px As Integer = mrecEntryControls.Bottom
        Dim leftPnlControls_Px As Integer = mrecEntryControls.Left
        Dim topPnlControls_Px As Integer = mrecEntryControls.Top
        Dim wPnlControls_Px As Integer = mrecEntryControls.Width - Pix(1)
        Dim hPnlControls_Px As Integer = mrecEntryControls.Height

        ' pnlEdit occupies the top of the entry area; the stacking start and remaining height are
        ' adjusted by its height plus Pix(2).
        topPnlControls_Px += (pnlEdit.Height + Pix(2))
        hPnlControls_Px -= (pnlEdit.Height + Pix(2))
        pnlEdit.SetBounds(pnlEdit.Left, mrecEntryControls.Top, rightPnlDB_Px - leftPnlControls_Px + Pix(1), pnlEdit.Height)

        Dim i0ControlArea As Integer = 0
        Dim hPnlMax As Integer

        ' Indexing the panel object by the configured line count yields the desired height, which
        ' is then limited to the remaining height minus Pix(6).
        hPnlMax = mPanelWrd(1)(intWrdLines)
        hPnlMax = MinInt(hPnlMax, hPnlControls_Px - Pix(6))
        If Not BlnOfChk(chkWrd1) Then
            hPnlMax = Pix(0)
        Else
            ' Vertical layout stacks both parts at full width, each at most half the remaining
            ' height; the second overlaps the first by Pix(2), so consumed height is the sum minus
            ' Pix(4).
            If PnlWrdLayoutVertical() Then
                intW = wPnlControls_Px
                If 2 * hPnlMax > hPnlControls_Px - Pix(6) Then
                    hPnlMax = (hPnlControls_Px - Pix(6)) \ 2
                End If
                ' hPnlMax is passed ByRef, so MovePnl may shrink it to fit above the area bottom,
                ' and the second panel then receives the already clamped value.
                MovePnl(pnlWrd1, leftPnlControls_Px, topPnlControls_Px, intW, hPnlMax)
                MovePnl(pnlWrd2, leftPnlControls_Px, topPnlControls_Px + pnlWrd1.Height - Pix(2), intW, hPnlMax)
                hPnlMax = pnlWrd1.Height + pnlWrd2.Height - Pix(4)
            Else
                ' Horizontal layout puts the parts side by side; with width 600 and a spacing of
                ' 2, intW is 301 and the second starts 299 in, so the two borders overlap by the
                ' spacing.
                intW = wPnlControls_Px / 2 + intVSpace / 2
                MovePnl(pnlWrd1, leftPnlControls_Px, topPnlControls_Px, intW, hPnlMax)
                MovePnl(pnlWrd2, leftPnlControls_Px + intW - intVSpace, topPnlControls_Px, intW, hPnlMax)
                hPnlMax = pnlWrd2.Height - Pix(2)
            End If

            mPanelWrd(1).SetTabIndex(i0ControlArea)
            mPanelWrd(2).SetTabIndex(i0ControlArea)
        End If

        ' The consumed height advances the stacking position; with the section unchecked hPnlMax
        ' is Pix(0) and nothing is consumed.
        topPnlControls_Px += hPnlMax
        hPnlControls_Px -= hPnlMax

        hPnlMax = mPanelPhr(1)(intPhrLines)
        hPnlMax = MinInt(hPnlMax, hPnlControls_Px - Pix(6))
        If Not BlnOfChk(chkPhr1) Then
            hPnlMax = Pix(0)
        Else
            If PnlPhrLayoutVertical() Then
                intW = wPnlControls_Px
                If 2 * hPnlMax > hPnlControls_Px - Pix(6) Then
                    hPnlMax = (hPnlControls_Px - Pix(6)) \ 2
                End If
                MovePnl(pnlPhr1, leftPnlControls_Px, topPnlControls_Px, intW, hPnlMax)
                MovePnl(pnlPhr2, leftPnlControls_Px, topPnlControls_Px + pnlPhr1.Height - Pix(2), intW, hPnlMax)
                hPnlMax = pnlPhr1.Height + pnlPhr2.Height - Pix(4)
            Else
                intW = wPnlControls_Px / 2 + intVSpace / 2
                MovePnl(pnlPhr1, leftPnlControls_Px, topPnlControls_Px, intW, hPnlMax)
                MovePnl(pnlPhr2, leftPnlControls_Px + intW - intVSpace, topPnlControls_Px, intW, hPnlMax)
                hPnlMax = pnlPhr2.Height - Pix(2)
            End If

            mPanelPhr(1).SetTabIndex(i0ControlArea)
            mPanelPhr(2).SetTabIndex(i0ControlArea)
        End If

        topPnlControls_Px += hPnlMax
        hPnlControls_Px -= hPnlMax

        ' Additional, media, view and category panels below always use the side-by-side width,
        ' whatever layout the word and phrase panels chose.
        intW = wPnlControls_Px / 2 + intVSpace / 2 ' to one side, each part has the same width
        hPnlMax = mPanelAdd(1)(intAddLines)
        If hPnlMax > hPnlControls_Px - Pix(8) Then _
            hPnlMax = hPnlControls_Px - Pix(8)
        intTop = Pix(2)
        If BlnOfChk(chkAdd1) Then
            MovePnl(pnlAdd1, leftPnlControls_Px, topPnlControls_Px, intW, hPnlMax)
            MovePnl(pnlAdd2, leftPnlControls_Px + intW - intVSpace, topPnlControls_Px, intW, hPnlMax)
            For intI = 1 To 2
                mPanelAdd(1).SetTabIndex(i0ControlArea)
                mPanelAdd(2).SetTabIndex(i0ControlArea)
            Next intI
            ' From here the next top is derived from the placed panel's bottom minus Pix(2), and
            ' the remaining height is recomputed from the entry area rather than subtracted.
            topPnlControls_Px = pnlAdd1.Bottom - intTop
            hPnlControls_Px = (mrecEntryControls.Height - (topPnlControls_Px - mrecEntryControls.Top))
        End If

        intTop = Pix(2)
        ' Media (or studio, when UseStudio) is switched off when its fixed height no longer fits;
        ' the check runs before BlnOfChkMed so the new state is honoured immediately.
        If hPnlControls_Px < IIfInt(UseStudio, pnlStudio1.Height, pnlMed1.Height) Then
            mintChanging += 1 : SetChk(chkMed1, False) : mintChanging -= 1
        End If
        If BlnOfChkMed() Then

            If UseStudio() Then
                MovePnl(pnlStudio1, leftPnlControls_Px, topPnlControls_Px, intW, pnlStudio1.Height)
                MovePnl(pnlStudio2, leftPnlControls_Px + intW - intVSpace, topPnlControls_Px, intW, pnlStudio2.Height)
                topPnlControls_Px = (pnlStudio1.Bottom - intTop)
                hPnlControls_Px = (mrecEntryControls.Height - (topPnlControls_Px - mrecEntryControls.Top))
            Else
                MovePnl(pnlMed1, leftPnlControls_Px, topPnlControls_Px, intW, pnlMed1.Height)
                MovePnl(pnlMed2, leftPnlControls_Px + intW - intVSpace, topPnlControls_Px, intW, pnlMed2.Height)
                topPnlControls_Px = (pnlMed1.Bottom - intTop)
                hPnlControls_Px = (mrecEntryControls.Height - (topPnlControls_Px - mrecEntryControls.Top))
            End If

        End If

        ' The view gets whatever height is left after reserving room for the search and category
        ' panels; below Pix(16) plus the vertical insets it is unchecked.
        intTmp = hPnlControls_Px - intSearchTop - intTabTop
        If intTmp < Pix(16) + 2 * mVPLayoutArgs.mintInsetY_Px Then ' View gets invisible
            mintChanging += 1 : SetChk(chkView1, False) : mintChanging -= 1
        End If
        intTop = Pix(2)
        If BlnOfChk(chkView1) Then
            MovePnl(pnlView1, leftPnlControls_Px, topPnlControls_Px, intW, intTmp)
            MovePnl(pnlView2, leftPnlControls_Px + intW - intVSpace, topPnlControls_Px, intW, intTmp)
            topPnlControls_Px = (pnlView1.Bottom - intTop)
            hPnlControls_Px = (mrecEntryControls.Height - (topPnlControls_Px - mrecEntryControls.Top))
        End If

        ' The category panel needs room for at least one combo row; otherwise it is unchecked.
        If hPnlControls_Px < cboCatEntry(1).Top + 1 * (cboCatEntry(1).Height + mintRTF_GAP_px + Pix(2)) + Pix(4) Then ' Tab gets invisible, at least 1 Line
            mintChanging += 1 : SetChk(chkPnlCat, False) : mintChanging -= 1
        End If
        If BlnOfChkTab() Then
            ' MovePnlTab receives intTabTop as height and may add or hide combo rows to fit it.
            MovePnl(pnlTab, leftPnlControls_Px, topPnlControls_Px, wPnlControls_Px, intTabTop)
        End If
        If BlnOfChkTab() Then
            topPnlControls_Px = (pnlTab.Bottom - intTop)
            hPnlControls_Px = (mrecEntryControls.Height - (topPnlControls_Px - mrecEntryControls.Top))
        End If
        If hPnlControls_Px < pnlSearch.Height Then
            mintChanging += 1 : SetChk(chkSearch, False) : mintChanging -= 1
        End If
        If BlnOfChkSearch() Then
            ' The search panel is anchored to the bottom of the entry frame rather than stacked,
            ' spanning the width up to the scrollbar.
            pnlSearch.SetBounds(leftPnlControls_Px, rightPnlDBFrame_Px - pnlSearch.Height - Pix(1), rightPnlDB_Px - leftPnlControls_Px, pnlSearch.Height)
            pnlSearchOpt.Left = (pnlSearch.Width - pnlSearchOpt.Width)
            ' The free width between the search text and the options panel is split: the font
            ' combos get 40% capped at Pix(120), the text fields the rest; e.g. 200 gives font
            ' combos 80 and text 120. Below Pix(48) the widths are left unchanged.
            intTmp = pnlSearchOpt.Left - txtSearch.Left - 2 * Pix(7)
            If intTmp > Pix(48) Then
                intLeft = MinInt(intTmp * 0.4, Pix(120))
                txtSearch.Width = (intTmp - intLeft)
                cboSearchFont.SetBounds(txtSearch.Right + Pix(7), cboSearchFont.Top, intLeft, cboSearchFont.Height)
                txtReplace.Width = txtSearch.Width
                cboReplaceFont.SetBounds(cboSearchFont.Left, cboReplaceFont.Top, cboSearchFont.Width, cboReplaceFont.Height)
                cboSpecialChar.Width = txtSearch.Width
                cboSearchDirec.SetBounds(cboSearchFont.Left, cboSearchDirec.Top, cboSearchFont.Width, cboSearchDirec.Height)
            End If

            topPnlControls_Px = (topPnlControls_Px + pnlSearch.Height - intWCmd)

        End If

        ' ******************************************************************

        blnVisMed = BlnOfChkMed()

        ' Visibility is applied only after all positions are set; media panels and studio panels
        ' are mutually exclusive, chosen by UseStudio.
        mblnVisView = BlnOfChk(chkView1)
        pnlEdit.Visible = True
        For intI = 1 To 2
            mPanelWrd(intI).PnlVisible = BlnOfChk(chkWrd1)
            mPanelPhr(intI).PnlVisible = BlnOfChk(chkPhr1)
            mPanelAdd(intI).PnlVisible = BlnOfChk(chkAdd1)

            mPanelMed(intI).PnlVisible = blnVisMed And Not UseStudio
            pnlStudio(intI).Visible = blnVisMed And UseStudio

            pnlView(intI).Visible = mblnVisView
        Next intI

        pnlTab.Visible = BlnOfChkTab()
        pnlSearch.Visible = BlnOfChkSearch()
        For intI = 1 To 2
            ' Each entry part is told the display factor, which sections are visible and how many
            ' controls each panel holds, so the displayed entry can match the new arrangement.
            mCurEntry(intI).SetDisplay(msngDisplaySizeFac, mPanelWrd(intI).PnlVisible, mPanelPhr(intI).PnlVisible, mPanelAdd(intI).PnlVisible, blnVisMed, mPanelWrd(intI).ControlCount, mPanelPhr(intI).ControlCount, mPanelAdd(intI).ControlCount, mPanelMed(intI).ControlCount)
        Next intI
        ShowCurVoc(False, False, Nothing, 0)

        tpgEntry.ResumeLayout()

    End Sub

    Friend Function PnlWrdLayoutVertical() As Boolean
        ' With the settings button hidden the word panels are always side by side.
        If Not gShow.Edit_Settings Then Return False
        Select Case gWinOpt.mshoEditLayoutWrd
            Case 2 : Return True
            ' Setting 2 forces vertical; setting 1 is vertical unless both additional and media
            ' sections are shown; anything else is horizontal.
            Case 1 : Return Not (BlnOfChk(chkAdd1) And BlnOfChkMed)
            Case Else : Return False
        End Select
    End Function

    Friend Function PnlPhrLayoutVertical() As Boolean
        ' Same rule as PnlWrdLayoutVertical, driven by the phrase layout setting.
        If Not gShow.Edit_Settings Then Return False
        Select Case gWinOpt.mshoEditLayoutPhr
            Case 2 : Return True
            Case 1 : Return Not (BlnOfChk(chkAdd1) And BlnOfChkMed)
            Case Else : Return False
        End Select
    End Function

    Private Sub MovePnl(ByVal vpnl As System.Windows.Forms.Panel, _
        ByVal vintFL_Px As Integer, ByVal vintFT_Px As Integer, _
        ByVal vintFW_Px As Integer, ByRef rintFH_Px As Integer)

        Try

            ' The height is limited so the panel ends at the entry area bottom and is written back
            ' to the caller; e.g. bottom 500, top 420, requested 120 gives 80.
            rintFH_Px = MinInt(rintFH_Px, mrecEntryControls.Bottom - vintFT_Px)
            Dim blnShowSep As Boolean = BlnOfChk(chkShowSep) And gShow.Edit_SepControls

            ' Dispatch is by reference identity; a panel not listed here is left unmoved.
            If vpnl Is pnlWrd1 Then
                mPanelWrd(1).Move(vintFL_Px, vintFT_Px, vintFW_Px, rintFH_Px, blnShowSep)
            ElseIf vpnl Is pnlWrd2 Then
                mPanelWrd(2).Move(vintFL_Px, vintFT_Px, vintFW_Px, rintFH_Px, blnShowSep)
            ElseIf vpnl Is pnlPhr1 Then
                mPanelPhr(1).Move(vintFL_Px, vintFT_Px, vintFW_Px, rintFH_Px, blnShowSep)
            ElseIf vpnl Is pnlPhr2 Then
                mPanelPhr(2).Move(vintFL_Px, vintFT_Px, vintFW_Px, rintFH_Px, blnShowSep)
            ElseIf vpnl Is pnlAdd1 Then
                mPanelAdd(1).Move(vintFL_Px, vintFT_Px, vintFW_Px, rintFH_Px, blnShowSep)
            ElseIf vpnl Is pnlAdd2 Then
                mPanelAdd(2).Move(vintFL_Px, vintFT_Px, vintFW_Px, rintFH_Px, blnShowSep)

            ElseIf vpnl Is pnlMed1 Then
                mPanelMed(1).Move(vintFL_Px, vintFT_Px, vintFW_Px, rintFH_Px)
            ElseIf vpnl Is pnlMed2 Then
                mPanelMed(2).Move(vintFL_Px, vintFT_Px, vintFW_Px, rintFH_Px)
            ElseIf vpnl Is pnlStudio1 Then
                MovePnlStudio(1, vintFL_Px, vintFT_Px, vintFW_Px, rintFH_Px)
            ElseIf vpnl Is pnlStudio2 Then
                MovePnlStudio(2, vintFL_Px, vintFT_Px, vintFW_Px, rintFH_Px)

            ElseIf vpnl Is pnlTab Then
                MovePnlTab(vintFL_Px, vintFT_Px, vintFW_Px, rintFH_Px)

            ElseIf vpnl Is pnlSearch Then
                MovePnlSearch(vintFL_Px, vintFT_Px, vintFW_Px, rintFH_Px)

            ElseIf vpnl Is pnlView1 Then
                MovePnlView(1, vintFL_Px, vintFT_Px, vintFW_Px, rintFH_Px)
            ElseIf vpnl Is pnlView2 Then
                MovePnlView(2, vintFL_Px, vintFT_Px, vintFW_Px, rintFH_Px)
            End If

        Catch ex As Exception
        End Try
    End Sub

    Private Sub MovePnlStudio(ByVal vintIPart As Integer, _
        ByVal vintFL_Px As Integer, ByVal vintFT_Px As Integer, ByVal vintFW_Px As Integer, ByVal vintFH_Px As Integer)

        ' Studio panels keep their own height; the passed height is not used.
        pnlStudio(vintIPart).SetBounds(vintFL_Px, vintFT_Px, vintFW_Px, pnlStudio(vintIPart).Height)
    End Sub

    Private Sub MovePnlTab(ByVal vintFL_Px As Integer, ByVal vintFT_Px As Integer, ByVal vintFW_Px As Integer, ByVal vintFH_Px As Integer)
        Dim intH As Integer
        Dim intI As Integer
        Dim cboNew As ComboBox
        Dim blnNewCtl As Boolean

        pnlTab.SetBounds(vintFL_Px, vintFT_Px, vintFW_Px, vintFH_Px)
        ' Field combos take a third of the width less Pix(32), at most Pix(100); the entry combo
        ' starts Pix(1) right of it and takes the rest of that width.
        lblTabCapt.Width = (pnlTab.Width - lblTabCapt.Left - Pix(2))
        For intI = 1 To mintMTabControl
            cboCatField(intI).Width = MinInt((vintFW_Px - Pix(32)) / 3, Pix(100))
            cboCatEntry(intI).Left = cboCatField(intI).Right + Pix(1)
            cboCatEntry(intI).Width = vintFW_Px - Pix(32) - cboCatField(intI).Width
        Next intI

        ' intH is the vertical step between category rows; the loop starts from the highest row
        ' created so far.
        intH = cboCatEntry(1).Height + mintRTF_GAP_px + Pix(2)
        intI = mintMTabControl
        mintNTabControl = mintMTabControl

        Dim fItemAdded As Boolean
        Do

            fItemAdded = False

            ' A row is added while the next one would still end above the panel height and fewer
            ' than 8 exist; each new pair is cloned from row 1 and placed one step below the
            ' previous row, with handlers attached like the originals.
            If cboCatEntry(intI).Bottom + intH + Pix(4) < vintFH_Px And intI < 8 Then
                intI = intI + 1
                fItemAdded = True

                ' comboBox ControlField
                cboNew = NewCbo("cboCatField_" & DataStr(intI), cboCatField(1), pnlTab, cboCatField(intI - 1), 0, intH, True)
                AddHandler cboNew.SelectedIndexChanged, AddressOf CboCatField_SelectedIndexChanged
                ' The arrays are extended with Preserve so existing combos stay; the field-type
                ' and reference arrays are resized to the same count.
                ReDim Preserve cboCatField(intI)
                cboCatField(intI) = cboNew

                ' comboBox Control Entry
                cboNew = NewCbo("cboCatEntry_" & DataStr(intI), cboCatEntry(1), pnlTab, cboCatEntry(intI - 1), 0, intH, True)
                AddHandler cboNew.Enter, AddressOf CboCatEntry_Enter
                AddHandler cboNew.KeyPress, AddressOf CboCatEntry_KeyPress
                AddHandler cboNew.SelectedIndexChanged, AddressOf CboCatEntry_SelectedIndexChanged
                AddHandler cboNew.Validating, AddressOf CboCatEntry_Validating
                ReDim Preserve cboCatEntry(intI)
                cboCatEntry(intI) = cboNew
                mintMTabControl = intI
                mintNTabControl = intI
                blnNewCtl = True

                ' comboBox Field Types
                ReDim Preserve meintCboCatFieldType(mintMTabControl)
                ReDim Preserve mCatEntryRef(mintMTabControl)
            End If

            ' If the current last row overruns the height, the in-use count is reduced, but never
            ' below one row; created combos stay and are only hidden.
            If cboCatEntry(intI).Bottom + Pix(4) > vintFH_Px And intI > 1 Then
                intI = intI - 1
                fItemAdded = True
                mintNTabControl = intI
            End If
        Loop Until Not fItemAdded


        ' set visibility
        For intI = 1 To mintMTabControl
            ' Rows beyond the in-use count are hidden; an entry combo is shown only when its field
            ' combo has a selection index above 0.
            cboCatField(intI).Visible = (intI <= mintNTabControl)
            cboCatEntry(intI).Visible = (intI <= mintNTabControl And cboCatField(intI).SelectedIndex > 0)
        Next intI


        ' Contents are refreshed only when new combos were created in this call.
        If blnNewCtl Then RefreshCbos()
    End Sub

    Private Sub MovePnlView(ByVal vintIPart As Integer, ByVal vintFL_Px As Integer, ByVal vintFT_Px As Integer, ByVal vintFW_Px As Integer, ByVal vintFH_Px As Integer)

        pnlView(vintIPart).SetBounds(vintFL_Px, vintFT_Px, vintFW_Px, vintFH_Px)
        lblViewCapt(vintIPart).Width = pnlView(vintIPart).Width - lblViewCapt(vintIPart).Left - Pix(2)
        ' The picture is inset by Pix(16) in width and Pix(28) in height, and the scrollbar
        ' overlays its right edge at full picture height, brought to front so it is drawn above
        ' the picture.
        picView(vintIPart).Width = vintFW_Px - Pix(16)
        picView(vintIPart).Height = vintFH_Px - Pix(28)
        vsbView(vintIPart).SetBounds(picView(vintIPart).Right - vsbView(vintIPart).Width, picView(vintIPart).Top, vsbView(vintIPart).Width, picView(vintIPart).Height)
        vsbView(vintIPart).BringToFront()

    End Sub

    Private Sub MovePnlSearch(ByVal vintFL_Px As Integer, ByVal vintFT_Px As Integer, ByVal vintFW_Px As Integer, ByVal vintFH_Px As Integer)
        ' The search panel keeps its own height; the passed height is not used.
        pnlSearch.SetBounds(vintFL_Px, vintFT_Px, vintFW_Px, pnlSearch.Height)
    End Sub

    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        FocusSetAway()
        ' A non-negative result means the grid moved to a following row, which is then shown.
        If DgvMoveNext(dgvVoc, True, False) >= 0 Then
            ShowCurVoc(False, True, Nothing, 0)
        ElseIf Not BlnOfChkEmpty() Then
            Dim strMeldung As String = Ty("Sie haben das Ende der Liste erreicht.§00740§") & " " & vbNewLine & vbNewLine & _
            Ty("Möchten Sie in den Eingabemodus wechseln, um neue V+einträge eingeben zu können?§00741§")

            If MsgBoxNormal(strMeldung, MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, Ty("V+n{{vocabulary}} eingeben§00742§")) <> MsgBoxResult.Yes Then
                DgvMoveLast(dgvVoc)
                ShowCurVoc(False, True, Nothing, 0)
            Else
                SetChkEmpty(True)
                cmdAddEntry_Click(Nothing, Nothing)
            End If
        Else
            ' Already in empty-entry mode, reaching the end directly starts a new entry.
            cmdAddEntry_Click(Nothing, Nothing)
        End If
    End Sub

    Private Sub cmdPrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrev.Click
        FocusSetAway()
        DgvMovePrev(dgvVoc, True, True)
        ShowCurVoc(False, True, Nothing, 0)
    End Sub
End Class
