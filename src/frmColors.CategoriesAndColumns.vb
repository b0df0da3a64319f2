' Runs the color-scheme dialog's category filter, color list columns, saving under a new name and
' discarding changes. The category checklist, the "all"/"none" buttons and the ignore-black and
' sort-by-hue checkboxes all lead to lstCategory_ItemCheck. That method rebuilds meintColorOfItem
' (list position to color type) and its inverse mintItemOfColor, then resizes the virtual list
' view. Flags such as mblnInitializeDone and the mblnChanging… fields keep handlers from acting
' during setup or while the code itself changes controls. RefreshLvwColumns builds or resizes the
' list columns according to the RGB and HSB checkboxes.
Partial Friend Class frmColors
	Inherits System.Windows.Forms.Form

    Private Enum menuExample As Integer
        None = 0
        Frame
        Controls
        VEntry
        HAPIResult
        Connect
        CrossField4
        CrossField6
        CrossField8
        SearchField4
        SearchField6
        SearchField8
        MemoCards
        EvalDiaMis
        EvalDiaTime
        PrintCardDraft
        PrintListDraft
        PrintListRow
        SysLearn
        SysTut
        Exam
        IPAExamples
    End Enum ' +++++ Muss lückenlos beginnend bei null sein, da als Index verwendet !
    Friend Enum menuResult As Integer
        Cancel = 0
        Changed
        Unchanged
    End Enum

    ''' <summary>
    ''' Saves the current scheme under a new personal name, selects it in the combo boxes, switches
    ''' to the category tab and clears the changed flag before re-enabling controls.
    ''' </summary>
    Private Sub cmdChangesSaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdChangesSaveAs.Click
        Dim strName As String

        ' An empty result means the user entered no name or declined to overwrite, so nothing else
        ' changes.
        strName = SaveAs(gColors)
        If String.IsNullOrEmpty(strName) Then Return
        RefreshCbos(strName, True)
        tabColors.SelectedTab = tpgCategory
        mblnCurFileChanged = False
        EnableControls()
    End Sub
    ''' <summary>
    ''' Asks for a name, builds the personal settings path from it and saves vColors there. It
    ''' returns the prefixed name, or "" on cancel.
    ''' </summary>
    Private Function SaveAs(ByVal vColors As clsColors) As String
        Dim strName As String
        Dim strPathFile As String

        strName = InputBox(Ty("Bitte geben Sie den Namen des neuen Farbschemas ein:§06366§"), Ty("Farbschema kopieren§06367§"))
        If String.IsNullOrEmpty(strName) Then Return ""
        strPathFile = clsFile.SettingsPathFile(genuVersion.V5, clsFile.menuType.Colors_, clsFile.Prefix(clsFile.menuLocation.Personal) & strName, gstrSUFFIX_DT(genuVersion.V5), gUser)
        If FileExists(strPathFile) Then
            ' Only Yes continues; No and Cancel both abort, and the default button is Cancel.
            If MsgBoxNormal(Tx(Ty("Das Farbschema '~1' existiert bereits. Soll es überschrieben werden?§06368§"), strName), MsgBoxStyle.DefaultButton3 + MsgBoxStyle.YesNoCancel, Ty("Farbschema überschreiben?§06369§")) <> MsgBoxResult.Yes Then Return ""
            ' The existing file is deleted before the new save writes the same path.
            SecureKill(strPathFile)
        End If
        vColors.Save(strPathFile)
        ' The lists are refreshed after the file exists, so the caller's later RefreshCbos with
        ' the returned name can find it.
        RefreshCbos("", False)
        Return clsFile.Prefix(clsFile.menuLocation.Personal) & strName
    End Function
    ''' <summary>
    ''' Discarding works by re-running the combo's selection handler for the current entry, as if
    ''' the user had just picked it again.
    ''' </summary>
    Private Sub cmdChangesReject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdChangesReject.Click
        Dim strName As String

        strName = cboFile.Text
        If MsgBoxNormal(Tx(Ty("Sind Sie sicher, dass Sie alle Änderungen verwerfen möchten, die Sie (seit dem letzten Speichern) am Farbschema '~1' gemacht haben?§06370§"), strName), MsgBoxStyle.DefaultButton3 + MsgBoxStyle.YesNoCancel, Ty("Alle Änderungen verwerfen?§06371§")) <> MsgBoxResult.Yes Then Return

        cboFile_SelectedIndexChanged(cboFile, New EventArgs)
    End Sub
    ''' <summary>
    ''' Hover preview: while the mouse is over a sample label its text uses the move color, and on
    ''' leaving it returns to that label's own color (selected for label 1, normal for label 2).
    ''' </summary>
    Private Sub lblFrameTrain_1_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblFrameTrain_1.MouseLeave
        lblFrameTrainText(1).ForeColor = gColors.Item(clsColors.menuType.FrameTextSel)
    End Sub
    Private Sub lblFrameTrain_1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblFrameTrain_1.MouseMove
        lblFrameTrainText(1).ForeColor = gColors.Item(clsColors.menuType.FrameTextMove)
    End Sub
    Private Sub lblFrameTrain_2_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblFrameTrain_2.MouseLeave
        lblFrameTrainText(2).ForeColor = gColors.Item(clsColors.menuType.FrameTextNorm)
    End Sub
    Private Sub lblFrameTrain_2_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblFrameTrain_2.MouseMove
        lblFrameTrainText(2).ForeColor = gColors.Item(clsColors.menuType.FrameTextMove)
    End Sub
    Private Sub cmdCategoryAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCategoryAll.Click
        ' The flag keeps LstCheck from triggering a rebuild per item; the single call afterwards
        ' with Nothing rebuilds once from the final check states.
        mblnChangingLstCategory = True
        LstCheck(lstCategory, True)
        mblnChangingLstCategory = False
        lstCategory_ItemCheck(lstCategory, Nothing)
    End Sub
    Private Sub cmdCategoryNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCategoryNone.Click
        mblnChangingLstCategory = True
        LstCheck(lstCategory, False)
        mblnChangingLstCategory = False
        lstCategory_ItemCheck(lstCategory, Nothing)
    End Sub
    ''' <summary>
    ''' Rebuilds the list of shown color types from the checked categories, the ignore-black option
    ''' and the hue sort. Other handlers call it with e = Nothing to refresh.
    ''' </summary>
    Private Sub lstCategory_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lstCategory.ItemCheck
        Dim iType As Integer
        Dim eintCategory As clsColors.menuCategory
        Dim eintType As clsColors.menuType
        Dim colCurrent As System.Drawing.Color
        Dim blnIgnoreBlack As Boolean
        Dim blnCheck() As Boolean
        Dim i As Integer

        ' Skips work during form setup and while the checklist is being changed in bulk.
        If Not mblnInitializeDone Or mblnChangingLstCategory Then Exit Sub

        ' The array is indexed by category value with slot 0 unused: list item i maps to category
        ' i + 1, e.g. item 0 checked sets blnCheck(1).
        ReDim blnCheck(29)
        For i = 0 To lstCategory.Items.Count - 1
            ' ItemCheck fires before the state changes, so the item being toggled is read from
            ' e.NewValue rather than from the list.
            If Not (e Is Nothing) AndAlso i = e.Index Then
                blnCheck(i + 1) = (e.NewValue = CheckState.Checked)
            Else
                blnCheck(i + 1) = lstCategory.GetItemChecked(i)
            End If
        Next
        blnIgnoreBlack = BlnOfChk(chkIgnoreBlack)
        ' The flag is set while the item maps are rebuilt and cleared only after the view is
        ' resized.
        mblnChangingLvwColors = True
        mintNItem = 0
        ' Each type is kept only if it is used, has a category, and that category is checked.
        For iType = 1 To 299
            mintItemOfColor(iType) = -1
            eintCategory = gColors.Category(iType)
            If Not clsColors.mblnColorUsed(iType) OrElse eintCategory = clsColors.menuCategory.None OrElse Not blnCheck(eintCategory) Then
                '(nothing to do)
            Else
                eintType = CType(iType, clsColors.menuType)
                ' Only pure black (R, G and B all 0) is skipped; alpha is not checked.
                If blnIgnoreBlack Then
                    colCurrent = gColors.Item(eintType)
                    If colCurrent.R = 0 AndAlso colCurrent.G = 0 AndAlso colCurrent.B = 0 Then Continue For
                End If
                meintColorOfItem(mintNItem) = eintType
                mintNItem += 1
            End If
        Next
        ' Sorts only the filled range 0 to mintNItem - 1 with the hue, saturation and brightness
        ' comparer.
        If BlnOfChk(Me.chkSortByHue) Then clsSort(Of clsColors.menuType).Sort(meintColorOfItem, 0, mintNItem, New clsCompareByHSB, Nothing, 0, 100)
        ' The inverse map is rebuilt after sorting because positions may have moved; types not
        ' shown stay -1. Example: if type 57 ends at position 3, mintItemOfColor(57) becomes 3.
        For iType = 1 To 299
            mintItemOfColor(iType) = -1
        Next
        For i = 0 To mintNItem - 1
            mintItemOfColor(CInt(meintColorOfItem(i))) = i
        Next
        ' Setting the size to 0 first makes the view query its items again even when the count is
        ' unchanged.
        lvwColors.VirtualListSize = 0
        lvwColors.VirtualListSize = mintNItem
        lvwColors.Scrollable = False 'this is necessary to stop the flickering!?!
        lvwColors.Scrollable = True
        mblnChangingLvwColors = False
    End Sub
    ''' <summary>
    ''' Orders color types by their current color in gColors: hue ascending, then saturation, then
    ''' brightness. Returns 0 only when all three are equal. Example: red (hue 0) sorts before green
    ''' (hue 120).
    ''' </summary>
    Private Class clsCompareByHSB
        Implements System.Collections.Generic.IComparer(Of clsColors.menuType)
        Public Function Compare(ByVal x As clsColors.menuType, ByVal y As clsColors.menuType) As Integer Implements System.Collections.Generic.IComparer(Of clsColors.menuType).Compare
            Dim col1 As Color
            Dim col2 As Color
            Dim fltValue1 As Single
            Dim fltValue2 As Single

            col1 = gColors.Item(x)
            col2 = gColors.Item(y)
            fltValue1 = col1.GetHue
            fltValue2 = col2.GetHue
            If fltValue1 < fltValue2 Then Return -1
            If fltValue1 > fltValue2 Then Return 1
            fltValue1 = col1.GetSaturation
            fltValue2 = col2.GetSaturation
            If fltValue1 < fltValue2 Then Return -1
            If fltValue1 > fltValue2 Then Return 1
            fltValue1 = col1.GetBrightness
            fltValue2 = col2.GetBrightness
            If fltValue1 < fltValue2 Then Return -1
            If fltValue1 > fltValue2 Then Return 1
            Return 0
        End Function
    End Class
    Private Sub chkIgnoreBlack_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIgnoreBlack.CheckedChanged
        ' Checkbox changes re-run the category filter with no pending item.
        If Not mblnInitializeDone Or mblnChangingChkIgnoreBlack Then Exit Sub

        lstCategory_ItemCheck(lstCategory, Nothing)
    End Sub
    Private Sub chkSortByHue_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSortByHue.CheckedChanged
        If Not mblnInitializeDone Or mblnChangingChkSortByHue Then Exit Sub

        lstCategory_ItemCheck(lstCategory, Nothing)
    End Sub
    Private Sub imgHint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picHint.Click
        gHelp.ShowHint(False, gWinOpt)
    End Sub
    ''' <summary>
    ''' Either rebuilds all columns or, when vblnWidthOnly is set, only resizes them. Column order
    ''' is: sample, color name, optional RGB, optional HSB, then a trailing sample if either option
    ''' is on. The name column gets the remaining width, e.g. with RGB only: list width minus
    ''' sample, scrollbar, RGB and the second sample.
    ''' </summary>
    Private Sub RefreshLvwColumns(ByVal vblnWidthOnly As Boolean)
        ' Static guard against re-entry while columns are being changed.
        Static fIgnoreEvents As Boolean
        Dim intWidth As Integer
        Dim intColumn As Integer

        If fIgnoreEvents Then Exit Sub

        Try
            fIgnoreEvents = True
            lvwColors.SuspendLayout()
            mblnShowingRGB = BlnOfChk(chkShowRGB)
            mblnShowingHSB = BlnOfChk(chkShowHSB)
            intWidth = lvwColors.Width - mintWIDTH_SAMPLE_px - mintWIDTH_VSB_px
            If mblnShowingRGB Then intWidth -= mintWIDTH_RGB_px
            If mblnShowingHSB Then intWidth -= mintWIDTH_HSB_px
            If mblnShowingRGB Or mblnShowingHSB Then intWidth -= mintWIDTH_SAMPLE_px
            ' The resize path assumes the columns were last built with the same RGB/HSB choices,
            ' because it addresses them by position.
            If vblnWidthOnly Then
                lvwColors.Columns(0).Width = Pix(mintWIDTH_SAMPLE_px)
                lvwColors.Columns(1).Width = intWidth
                ' intColumn tracks the index of the last column sized, so optional columns land at
                ' the right position.
                intColumn = 1
                If mblnShowingRGB Then
                    intColumn += 1
                    lvwColors.Columns(intColumn).Width = Pix(mintWIDTH_RGB_px)
                End If
                If mblnShowingHSB Then
                    intColumn += 1
                    lvwColors.Columns(intColumn).Width = Pix(mintWIDTH_HSB_px)
                End If
                If mblnShowingRGB Or mblnShowingHSB Then
                    intColumn += 1
                    lvwColors.Columns(intColumn).Width = Pix(mintWIDTH_SAMPLE_px)
                End If
            Else
                With lvwColors.Columns
                    .Clear()
                    .Add(" ", Pix(mintWIDTH_SAMPLE_px), HorizontalAlignment.Left)
                    .Add(Ty("Farbe§06372§"), intWidth, HorizontalAlignment.Left)
                End With
                If mblnShowingRGB Then lvwColors.Columns.Add(Ty("RGB§06373§"), Pix(mintWIDTH_RGB_px), HorizontalAlignment.Left)
                If mblnShowingHSB Then lvwColors.Columns.Add(Ty("FSH§06374§"), Pix(mintWIDTH_HSB_px), HorizontalAlignment.Left)
                If mblnShowingRGB Or mblnShowingHSB Then lvwColors.Columns.Add("", Pix(mintWIDTH_SAMPLE_px), HorizontalAlignment.Left)
            End If
        Catch ex As Exception
        Finally
            ' Runs even after an error, so the guard is released and layout resumes.
            fIgnoreEvents = False
            lvwColors.ResumeLayout()
        End Try
    End Sub

    ''' <summary>
    ''' One handler serves both checkboxes; a full rebuild is needed because the number of columns
    ''' changes.
    ''' </summary>
    Private Sub chkSHOW_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkShowHSB.CheckedChanged, chkShowRGB.CheckedChanged
        If Not mblnInitializeDone Or mblnChangingChkShow Then Exit Sub

        RefreshLvwColumns(False)
    End Sub
End Class
