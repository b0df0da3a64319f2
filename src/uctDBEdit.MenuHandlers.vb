' Handles the editor control's menu items, buttons and check boxes: pasting into rich or plain
' text fields, storing a clipboard picture as a media file and linking it to the focused line,
' opening the filter, sort, style, table and view dialogs, and changing the height factor of the
' rich text boxes. The paste handlers choose a branch by the active control's name and finish with
' CutOrPastePerformed, which passes the edited box to its owning panel. The dialog handlers share
' one order: FocusSetAway, usually CalcVocIDMax, OptionsGet, sometimes ResetVirtualDgvs and
' SaveVF, then the dialog, then ActivateForm. The check box handlers return early until
' mblnInitializeDone is set and, mostly, while mintChanging is set, and they share mAct.mOpt,
' msngRTFHeightFac and clsCurEntry.mFocEntry.
Partial Friend Class uctDBEdit
	
    Inherits System.Windows.Forms.UserControl

	
	''' <summary>
	''' For rich text fields the clipboard is tried in the order RTF, Unicode text, ANSI text,
	''' image, so formatted content keeps its formatting. An image goes to PasteImage and returns at
	''' once, skipping CutOrPastePerformed. If the active control's name is in neither list, nothing
	''' happens.
	''' </summary>
	Friend Sub mmuEditPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mmuEditPaste.Click
		
		Dim rtf As RichTextBox
		Dim txt As TextBox
		
		' The casts below rely on every name in the first list belonging to a RichTextBox and
		' every name in the second to a TextBox.
		Select Case modCommonControl.NameWithoutIndex(Me.ActiveControl.Name)
			Case "rtfWrd_1", "rtfWrd_2", "rtfPhr_1", "rtfPhr_2", "rtfAdd_1", "rtfAdd_2"
				
				rtf = CType(Me.ActiveControl, RichTextBox)
				If Clipboard.ContainsText(TextDataFormat.Rtf) Then 
					clsMonoProblem.RTF_SelectedRtf_set(rtf, Clipboard.GetText(TextDataFormat.Rtf))
				ElseIf Clipboard.ContainsText(TextDataFormat.UnicodeText) Then 
					clsMonoProblem.RTF_SelectedText_set(rtf, Clipboard.GetText(TextDataFormat.UnicodeText))
				ElseIf Clipboard.ContainsText(TextDataFormat.Text) Then 
					clsMonoProblem.RTF_SelectedText_set(rtf, Clipboard.GetText(TextDataFormat.Text))
				ElseIf Clipboard.ContainsImage Then 
					PasteImage()
					Exit Sub
				End If
				' This runs even when the clipboard held none of the checked formats.
				CutOrPastePerformed(rtf)
				
			Case "txtWrdSep_1", "txtWrdSep_2", "txtPhrSep_1", "txtPhrSep_2", "txtAddSep_1", "txtAddSep_2", "txtMed_1", "txtMed_2", "txtSearch", "txtReplace"
				
				' Plain text boxes prefer plain text and only fall back to RTF.
				txt = CType(Me.ActiveControl, TextBox)
				If Clipboard.ContainsText(TextDataFormat.UnicodeText) Then 
					txt.SelectedText = Clipboard.GetText(TextDataFormat.UnicodeText)
				ElseIf Clipboard.ContainsText(TextDataFormat.Text) Then 
					txt.SelectedText = Clipboard.GetText(TextDataFormat.Text)
				ElseIf Clipboard.ContainsText(TextDataFormat.Rtf) Then 
					' The hidden rtfPaste box converts RTF into plain text: the RTF is loaded into
					' it, then its Text is read.
					clsMonoProblem.RTF_Rtf_set(rtfPaste, Clipboard.GetText(TextDataFormat.Rtf))
					txt.SelectedText = rtfPaste.Text
				End If
				CutOrPastePerformed(txt)
				
		End Select
		
	End Sub

    ''' <summary>
    ''' Works like mmuEditPaste_Click, but in rich text fields the plain text formats come first and
    ''' RTF content is flattened through rtfPaste, so pasted formatting is dropped. The TextBox
    ''' branch is the same as in mmuEditPaste_Click.
    ''' </summary>
    Friend Sub mmuEditPasteNoFormat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mmuEditPasteNoFormat.Click
		
		Dim rtf As RichTextBox
		Dim txt As TextBox
		
		Select Case modCommonControl.NameWithoutIndex(Me.ActiveControl.Name)
			Case "rtfWrd_1", "rtfWrd_2", "rtfPhr_1", "rtfPhr_2", "rtfAdd_1", "rtfAdd_2"
				
				rtf = CType(Me.ActiveControl, RichTextBox)
				If Clipboard.ContainsText(TextDataFormat.UnicodeText) Then 
					clsMonoProblem.RTF_SelectedText_set(rtf, Clipboard.GetText(TextDataFormat.UnicodeText))
				ElseIf Clipboard.ContainsText(TextDataFormat.Text) Then 
					clsMonoProblem.RTF_SelectedText_set(rtf, Clipboard.GetText(TextDataFormat.Text))
				ElseIf Clipboard.ContainsText(TextDataFormat.Rtf) Then 
					clsMonoProblem.RTF_Rtf_set(rtfPaste, Clipboard.GetText(TextDataFormat.Rtf))
					clsMonoProblem.RTF_SelectedText_set(rtf, rtfPaste.Text)
				ElseIf Clipboard.ContainsImage Then 
					PasteImage()
					Exit Sub
				End If
				CutOrPastePerformed(rtf)
				
			Case "txtWrdSep_1", "txtWrdSep_2", "txtPhrSep_1", "txtPhrSep_2", "txtAddSep_1", "txtAddSep_2", "txtMed_1", "txtMed_2", "txtSearch", "txtReplace"
				
				txt = CType(Me.ActiveControl, TextBox)
				If Clipboard.ContainsText(TextDataFormat.UnicodeText) Then 
					txt.SelectedText = Clipboard.GetText(TextDataFormat.UnicodeText)
				ElseIf Clipboard.ContainsText(TextDataFormat.Text) Then 
					txt.SelectedText = Clipboard.GetText(TextDataFormat.Text)
				ElseIf Clipboard.ContainsText(TextDataFormat.Rtf) Then 
					clsMonoProblem.RTF_Rtf_set(rtfPaste, Clipboard.GetText(TextDataFormat.Rtf))
					txt.SelectedText = rtfPaste.Text
				End If
				CutOrPastePerformed(txt)
				
		End Select
		
	End Sub
	
	''' <summary>
	''' Chooses the word, phrase or additions panel by the box name and the panel instance by
	''' PartOfControl, then calls that panel's RtfVokKeyPressOrUp for the box. The panel then
	''' handles the changed text.
	''' </summary>
	Private Sub CutOrPastePerformed(ByVal rtf As RichTextBox)
		Select Case NameWithoutIndex(rtf.Name)
			Case "rtfWrd_1", "rtfWrd_2"
				mPanelWrd(Me.PartOfControl(rtf)).RtfVokKeyPressOrUp(rtf)
			Case "rtfPhr_1", "rtfPhr_2"
				mPanelPhr(Me.PartOfControl(rtf)).RtfVokKeyPressOrUp(rtf)
			Case "rtfAdd_1", "rtfAdd_2"
				mPanelAdd(Me.PartOfControl(rtf)).RtfVokKeyPressOrUp(rtf)
		End Select
	End Sub
	
	Private Sub CutOrPastePerformed(ByVal txt As TextBox)
		Select Case NameWithoutIndex(txt.Name)
			Case "txtWrdSep_1", "txtWrdSep_2"
			Case "txtPhrSep_1", "txtPhrSep_2"
			Case "txtAddSep_1", "txtAddSep_2"
			Case "txtMed_1", "txtMed_2"
			Case "txtSearch"
			Case "txtReplace"
		End Select
	End Sub
	
	''' <summary>
	''' Saves the clipboard picture to a temp file in the format chosen by RecommendedImageFormat.
	''' It derives a name from the line's auto text or from the current time, and may ask the user
	''' for a name. It then stores the file in the default picture media collection or folder of the
	''' focused part, writes the resulting name into the line's picture list and saves the entry.
	''' </summary>
	Private Sub PasteImage()

        Dim blnChanged, blnSaveCollManager As Boolean
        Dim Format As Imaging.ImageFormat
        Dim Image As Image
		Dim intPart As Integer
        Dim FocEntry As clsCurEntry = clsCurEntry.mFocEntry
		Dim CurLin As clsVLin
		Dim CurMeds As clsVMeds
		Dim MediaSource As clsMediaTypeSource
        Dim strCurTitle, strNewTitle As String
		Dim astrCurTitle() As String
        Dim strExt, strSourceTempPathFile, strDestName As String

		' intPart selects the media sources, auto texts, view cache and saved entry used below.
		intPart = clsCurEntry.mintFocPart

		'aktuellen Eintrag prüfen:
		Select Case FocEntry.Focus.Type
			Case clsCurFocus.menuType.Wrd, clsCurFocus.menuType.Phr
				'.CurLin ist != Nothing
			Case clsCurFocus.menuType.PhrSep
				' Every focus type except Wrd and Phr, including PhrSep, leaves without a message,
				' because later steps read Focus.CurLin and Focus.CurMeds.
				Exit Sub
			Case Else
				Exit Sub
		End Select

        'Standard-Media-Sammlung:
        MediaSource = mVF.mMediaSources(intPart)(genuMT.Pic).DestForNewFiles
        ' Without a default destination no temp file is written.
        If MediaSource Is Nothing Then
            MsgBox(Ty("Standard-Media-Sammlung nicht festgelegt! Bitte stellen Sie im Menü 'Bearbeiten / Einstellungen', Registerkarte 'Media-Pfade' eine Media-Sammlung als Standard für neue Media-Dateien ein!§09747§"))
            Exit Sub
        End If

		'Bildformat feststellen und Temp-Grafikdatei speichern:
		Image = Nothing
		strExt = ""
		strSourceTempPathFile = ""
		Try 
			Image = Clipboard.GetImage
			If Image Is Nothing Then
				' On a missing image UnexpectedCase is called. The Finally block still runs, but
				' there is nothing to dispose.
				UnexpectedCase("")
				Exit Sub
			End If
            ' strExt is empty before this call. Afterwards it is used as the extension of the temp
            ' file here and of the destination file in the folder branch.
            Format = clsMedType.RecommendedImageFormat(Image, strExt)
			strSourceTempPathFile = gUser.NewTempPathFile(strExt)
			Image.Save(strSourceTempPathFile, Format)
		Catch ex As Exception
			MsgBox(Tx(Ty("Fehler{{error}} beim Speichern der Grafik: ~1§09748§"), ex.Message))
            Exit Sub
		Finally
			' The image is disposed whether saving succeeded or not. A temp file that was already
			' written stays on disk.
			If Image IsNot Nothing Then Image.Dispose()
        End Try

		'Text für <KV> suchen:
		strCurTitle = ""
		CurLin = FocEntry.Focus.CurLin
		' The auto text for pictures is computed from the line text and styles. Only its first
		' result is used as the title.
		astrCurTitle = mVF.mAutoTexts(intPart).AutoText(CurLin.IsPhr, genuMT.Pic).Result(CurLin.mstrText, mVF.Stys)
		If astrCurTitle IsNot Nothing AndAlso 0 < astrCurTitle.Length Then strCurTitle = astrCurTitle(0)
		
		'Default-Dateinamen merken oder ermitteln:
        If String.IsNullOrEmpty(strCurTitle) Then
            ' Without an auto title, the current time formatted by ReverseDate becomes the default
            ' name.
            strDestName = ReverseDate(Now, True, False, True)
        Else
            strDestName = strCurTitle
        End If

		'Dateinamen bestimmen und speichern:
		Select Case gWinOpt.mintEditPasteImageName
			' Here blnChanged means "ask the user for a name". Value 0 never asks, 1 asks only
			' when no auto title exists, 2 always asks. Unknown values report UnexpectedCase and
			' ask. The variable is given another meaning further down.
			Case 0
				blnChanged = False
			Case 1
				blnChanged = String.IsNullOrEmpty(strCurTitle)
			Case 2
				blnChanged = True
			Case Else
				UnexpectedCase("")
				blnChanged = True
		End Select
		
		'Datei und ggf. Mediensammlung bestimmen:
		If blnChanged Then
			Dim pntTarget As Point
			Dim frm As Control
			If Me.ActiveControl IsNot Nothing Then
				frm = Me.ActiveControl
				' The input box is placed 4 scaled pixels below the active control. If a box about
				' 370 by 160 would pass the primary working area's width or height, (-1, -1) is
				' used, which is InputBox's default centred position. For example, a control at
				' screen X 1700 on a working area 1920 wide falls back once Pix(370) exceeds 220.
				pntTarget = frm.PointToScreen(New Point(0, frm.Height + Pix(4)))
				If pntTarget.X + Pix(370) > Screen.PrimaryScreen.WorkingArea.Width Or pntTarget.Y + Pix(160) > Screen.PrimaryScreen.WorkingArea.Height Then pntTarget = New Point(-1, -1)
			Else
				pntTarget = New Point(-1, -1)
			End If
			
			strDestName = InputBox(Ty("Unter welchem Namen soll das Bild gespeichert werden?§09749§"), Ty("Bild einfügen§09750§"), strDestName, pntTarget.X, pntTarget.Y)
			
			' InputBox returns an empty string on Cancel, so cancelling stops here. The temp file
			' is not copied anywhere.
			If String.IsNullOrEmpty(strDestName) Then Exit Sub
			
		End If
		' For a media collection the picture is stored under strDestName without an extension. In
		' the folder branch the extension is appended, so strNewTitle differs between the two
		' branches.
		If MediaSource.meintSourceType = clsMediaTypeSource.menuType.MediaColl Then 
			'kopieren in Sammlung
			Dim strSourceName As String
            Dim MediaColl As clsMediaColl

            strSourceName = strDestName
            MediaColl = gMediaCollManager.MediaColl(MediaSource.mstrSource)
			If MediaColl Is Nothing Then
				'Sammlung neu anlegen:
				MediaColl = New clsMediaColl(gAccess.NewVFAuthorType, genuVersion.V5, NoSuffix(MediaSource.mstrSource, gstrSUFFIX_MI(genuVersion.V5), False), False)
				blnSaveCollManager = True
			End If
			'Sammlung und Bild hinzufügen:
			If MediaColl.AuthorType = clsVF.menuAuthorType.Publisher Then
                ' Collections whose author type is Publisher are not changed: the method leaves
                ' before AddMed and Save.
                MsgBoxWithProgramTitle(Tx(Ty("Die Media-Sammlung ~1 kann nicht verändert werden!§09751§"), NoSuffix(FileOf(MediaColl.IndexPathFile), gstrSUFFIX_MI(genuVersion.V5), False)), MsgBoxStyle.OkOnly)
                blnSaveCollManager = False
                Exit Sub
            Else
                MediaColl.AddMed(strSourceTempPathFile, genuMT.Pic, strSourceName, True, False, False)
                ' Any cache entry for this source, picture type and name is removed after the file
                ' is added.
                gMediaCollManager.RemoveFromCache(MediaSource.mstrSource, genuMT.Pic, strSourceName)
                blnSaveCollManager = True
            End If
            If blnSaveCollManager Then
                MediaColl.Save(False)
            End If
            strNewTitle = strSourceName
        Else
            Dim strFileNameSuffix As String
            Dim strFolder As String

            strFolder = MediaSource.mstrSource
            ' The file name is built by FileNameOfStr from strDestName, then strExt is appended.
            ' The directory tree is created before copying.
            strFileNameSuffix = String.Concat(FileNameOfStr(strDestName, False, -1, True), strExt)
            CreateDirTree(PathAndFile(strFolder, strFileNameSuffix), True)
            If SecureFileCopy(strSourceTempPathFile, PathAndFile(strFolder, strFileNameSuffix)) < 0 Then
                ' A failed copy only shows a message. strNewTitle is still set and written into
                ' the entry below.
                MsgBoxWithProgramTitle(Tx(Ty("Die Datei ~1 konnte nicht kopiert werden!§09752§"), strSourceTempPathFile), MsgBoxStyle.OkOnly)
            End If
            strNewTitle = strFileNameSuffix
        End If

        'Eintragen:
        blnChanged = False
        CurMeds = FocEntry.Focus.CurMeds
        With CurMeds.mType(genuMT.Pic)
            ' An auto-text picture element is removed first, so a stored name replaces it.
            If .HasElem AndAlso .mElem(0).mblnIsAutoText Then .Clear()
            ' If the new name equals the auto title, only the view cache text is cleared and
            ' nothing is saved. For example, an auto title "Haus" saved into a collection under
            ' "Haus" gives equal names. In the folder branch it becomes "Haus" plus strExt
            ' (assuming FileNameOfStr keeps "Haus"), so it differs and is added.
            If strNewTitle = strCurTitle Then
                mViewCache(intPart).ClearText() 'führt nicht zum Eintrag
            ElseIf String.IsNullOrEmpty(strNewTitle) Then
                If Not .IsEmpty Then
                    .Clear()
                    blnChanged = True
                End If
            ElseIf .IsEmpty Then 
                .AddElem(strNewTitle, False)
                blnChanged = True
            ' If the first element already holds the new name, the list stays unchanged.
            ElseIf .mElem(0).mstrText = strNewTitle Then
                mViewCache(intPart).ClearText() 'führt nicht zum Eintrag

            Else
                ' Otherwise only the first element is overwritten and marked as not auto text, and
                ' any further elements are kept.
                .mElem(0).mstrText = strNewTitle
                .mElem(0).mblnIsAutoText = False
                blnChanged = True
            End If
        End With
        
        If blnChanged Then
            FocEntry.CreateMedsList(True)
            ' The panel is reprocessed only when the current line is the last one in its word or
            ' phrase.
            If CurLin.IsLastVLinInWrdOrPhr Then
                Select Case FocEntry.Focus.Type
                    Case clsCurFocus.menuType.Wrd
                        mPanelWrd(FocEntry.Part).RtfVokKeyPressOrUp(FocEntry.FocusedRtf())
                    Case clsCurFocus.menuType.Phr
                        mPanelPhr(FocEntry.Part).RtfVokKeyPressOrUp(FocEntry.FocusedRtf())
                    Case Else
                        UnexpectedCase("")
                End Select
            End If
            SaveEntry(intPart)
        End If
		
		' The view is refreshed even when nothing changed or the name matched.
		RefreshView()
		
	End Sub
	
	''' <summary>
	''' Runs FocusSetAway and OptionsGet before the modal filter dialog. On Cancel the options are
	''' left as they are. On OK, filtering is switched on and user-order sorting off, then the form
	''' is reactivated with ActivateForm(False).
	''' </summary>
	Friend Sub mmuFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mmuFilter.Click
		
		Dim strFilterName As String = ""
		
		FocusSetAway()
		OptionsGet()
		
		If frmFilterModal(True).CallShow(mAct, uctFilter.menuClient.DBEdit, False, clsChapDirs.menuPreSelect.AllOpenNoneSelected, strFilterName) = System.Windows.Forms.DialogResult.Cancel Then Exit Sub
		
		mAct.mOpt.mblnApplyFilter = True
		mAct.mOpt.mblnEditSortByUserOrder = False
		
		ActivateForm(False)
		
	End Sub

    Friend Sub mmuOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mmuOK.Click

        CloseForm(True, True)

    End Sub
	
	''' <summary>
	''' The sort string returned by frmSort replaces the option, and user-order sorting is switched
	''' off. The tooltip is updated before ActivateForm(True) and the default mouse pointer is
	''' restored.
	''' </summary>
	Friend Sub mmuSort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mmuSort.Click
		
		FocusSetAway()
		mVF.CalcVocIDMax()
		OptionsGet()
		
		mAct.mOpt.mstrSetSort = frmSort.CallShow(mAct, mAct.mOpt.mstrSetSort, mVF.mstrSetSort, mVF.mstrAllowSort, Nothing, False)
        mAct.mOpt.mblnEditSortByUserOrder = False
        SetCmdSortToolTip()

        ActivateForm(True)
		
		Call MousePointerDefault()
		
	End Sub
	
	Friend Sub SetCmdSortToolTip()
		' The tooltip shows the caption clsSortFields builds from the current sort string.
		ToolTip1.SetToolTip(cmdSort, Tx(Ty("Aktuelle Sortierung: ~1§00708§"), clsSortFields.Caption(False, mAct.mOpt.mstrSetSort, mVF)))
	End Sub
	
	Friend Sub mmuStyle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mmuStyle_0.Click
		
		' The style index comes from the menu item's name through IndexOfName and is clamped to
		' the combo range. If IndexOfName yields 5 and the combo holds 3 items, item 2 is
		' selected.
		Dim intIndex As Short = IndexOfName(CType(sender, ToolStripMenuItem).Name)
		SetCbo(cboStyle, MinMaxInt(intIndex, 0, cboStyle.Items.Count - 1))
		
	End Sub
	
	Friend Sub mmuStyleEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mmuStyleEdit.Click
		
		' The data are saved with SaveVF before the style dialog opens. The dialog gets the common
		' and user styles, and the last argument is true only when user styles exist.
		FocusSetAway()
		mVF.CalcVocIDMax()
		OptionsGet()
		ResetVirtualDgvs()
		mAct.SaveVF(False)
        Call frmStyle.CallShow(mAct, mVF.StysCommon, mVF.StysUser, mVF.StysUser IsNot Nothing)
        ActivateForm(True)

	End Sub
	
	Friend Sub mmuTables_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mmuCatCreate.Click
		
		' Same preparation as mmuStyleEdit_Click, including SaveVF, before the table dialog.
		FocusSetAway()
		mVF.CalcVocIDMax()
		OptionsGet()
        ResetVirtualDgvs()
        mAct.SaveVF(False)
        Call frmDBTables.CallShow(mAct)
		ActivateForm(True)
		
	End Sub
	
	Friend Sub mmuView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mmuView.Click
		
		' Unlike the style and table handlers, the view dialog opens without ResetVirtualDgvs or
		' SaveVF.
		FocusSetAway()
		mVF.CalcVocIDMax()
		OptionsGet()
		
		frmDBView.CallShow(mAct)
		
		ActivateForm(True)
		
		Call MousePointerDefault()
		
	End Sub

    Friend Sub mmuZInsertEntry_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mmuZInsertEntry.Click

    End Sub

    Friend Sub mmuZReplace_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mmuZReplace.Click

    End Sub

    Friend Sub mmuZWav_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mmuZWav.Click

    End Sub

    Friend Sub mmuZFreq_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mmuZFreq.Click

    End Sub

    Friend Sub mmuZKeyInfoRead_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mmuZKeyInfoRead.Click

    End Sub

    Friend Sub mmuZKeyInfoWrite_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mmuZKeyInfoWrite.Click

    End Sub

    Friend Sub mmuZWordsRead_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mmuZWordsRead.Click

    End Sub

    Friend Sub mmuZWordsWrite_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mmuZWordsWrite.Click

    End Sub

    Friend Sub mmuConvertFontBwGrklFromGreek_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mmuConvertFontBwGrklFromGreek.Click

    End Sub

    Friend Sub mmuConvertFontBwGrklFromSGreek_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mmuConvertFontBwGrklFromSGreek.Click

    End Sub

    Friend Sub mmuConvertFontBwHebbFromSHebrew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mmuConvertFontBwHebbFromSHebrew.Click

    End Sub

    Friend Sub mmuConvertFontUnicodeFromBwGrkl_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mmuConvertFontUnicodeFromBwGrkl.Click

    End Sub

    Friend Sub mmuConvertFontUnicodeFromBwHebb_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mmuConvertFontUnicodeFromBwHebb.Click

    End Sub

    Friend Sub mmuConvertFontUnicodeFromGreek_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mmuConvertFontUnicodeFromGreek.Click

    End Sub

    Friend Sub mmuConvertFontUnicodeFromSGreek_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mmuConvertFontUnicodeFromSGreek.Click

    End Sub

    Friend Sub mmuConvertFontUnicodeFromSHebrew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mmuConvertFontUnicodeFromSHebrew.Click

    End Sub

    Friend Sub mmuConvertFontUnicodeFromShalomOldStyle_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mmuConvertFontUnicodeFromShalomOldStyle.Click

    End Sub

    Private Sub chkApplyFilter_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkApplyFilter.CheckStateChanged

        If Not mblnInitializeDone Then Exit Sub
        If mintChanging Then Exit Sub

        OptionsGet()
        ResetVirtualDgvs()

        'Anwenden:
        mAct.mOpt.mblnApplyFilter = BlnOfChk(chkApplyFilter) And gShow.Edit_Filter
        If Not mAct.mOpt.mblnApplyFilter Then
            mAct.mOpt.mblnEditSortByUserOrder = False
        End If

        ActivateForm(False)

    End Sub
	
	
	Private Sub chkEmpty_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEmpty.CheckStateChanged
		
		' The check box and the menu item mmuInputEmpty both end in SetChkEmpty and a redisplay
		' through cmdShow_Click. Each handler also has its own mblnChanging flag, which makes it
		' return early.
		If Not mblnInitializeDone Then Exit Sub
		If mblnChangingChkEmpty Then Exit Sub
		If mintChanging Then Exit Sub
		
		SetChkEmpty(BlnOfChk(chkEmpty))
		cmdShow_Click(cmdShow, New System.EventArgs())
		
	End Sub
	
	Private Sub mmuInputEmpty_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles mmuInputEmpty.CheckedChanged
		
		If Not mblnInitializeDone Then Exit Sub
		If mblnChangingMmuInputEmpty Then Exit Sub
		If mintChanging Then Exit Sub

        SetChkEmpty(mmuInputEmpty.Checked)
        cmdShow_Click(cmdShow, New System.EventArgs())

    End Sub

    Private Sub mmuInputAutoComma_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles mmuInputAutoComma.CheckedChanged

        ' The auto-comma menu item and check box both go through SetChkAutoComma. Unlike the
        ' empty-input pair, they ignore mintChanging and do not redisplay.
        If Not mblnInitializeDone Then Exit Sub
        If mblnChangingMmuInputAutoComma Then Exit Sub

        SetChkAutoComma(mmuInputAutoComma.Checked)

    End Sub

    Private Sub chkAutoComma_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAutoComma.CheckedChanged

        If Not mblnInitializeDone Then Exit Sub
        If mblnChangingChkAutoComma Then Exit Sub

        SetChkAutoComma(BlnOfChk(chkAutoComma))

    End Sub

    Private Sub ChkShow_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSearch.CheckStateChanged, chkPnlCat.CheckStateChanged, chkWrd1.CheckStateChanged, chkPhr1.CheckStateChanged, chkAdd1.CheckStateChanged, chkView1.CheckStateChanged, chkMed1.CheckStateChanged

        If Not mblnInitializeDone Then Exit Sub
        If mintChanging Then Exit Sub

        'Anzeigen, wenn gewünscht:
        If gWinOpt.mblnEditShowImmediately Then cmdShow_Click(cmdShow, New System.EventArgs())

    End Sub

    Private Sub cmdHeightLarger_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHeightLarger.Click, mmuInputHeightLarger.Click

        ' At the maximum an error sound plays and nothing changes. Otherwise the factor is
        ' multiplied by the step and clamped. With a step of 1.2 and a maximum of 2, for instance,
        ' 1.728 becomes 2.0736 and is clamped to 2.
        If msngRTFHeightFac >= msngRTF_HEIGHT_FAC_MAX Then
            clsAudio.PlayErrorSound()
            Exit Sub
        End If
        FocusSetAway()
        msngRTFHeightFac = MinMaxSng(msngRTFHeightFac * msngRTF_HEIGHT_FAC_STEP, msngRTF_HEIGHT_FAC_MIN, msngRTF_HEIGHT_FAC_MAX)
        cmdShow_Click(cmdShow, New System.EventArgs())

    End Sub
	
	Private Sub cmdHeightNormal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHeightNormal.Click, mmuInputHeightStandard.Click
		
		' The factor is reset to 1, with a redisplay, only when it differs from 1.
		If msngRTFHeightFac <> 1 Then
			FocusSetAway()
			msngRTFHeightFac = 1
			cmdShow_Click(cmdShow, New System.EventArgs())
		End If
		
	End Sub
	
	Private Sub cmdHeightSmaller_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHeightSmaller.Click, mmuInputHeightSmaller.Click
		
		' Mirrors cmdHeightLarger_Click: the factor is divided by the step and clamped at the
		' minimum.
		If msngRTFHeightFac <= msngRTF_HEIGHT_FAC_MIN Then
			clsAudio.PlayErrorSound()
			Exit Sub
		End If
		FocusSetAway()
		msngRTFHeightFac = MinMaxSng(msngRTFHeightFac / msngRTF_HEIGHT_FAC_STEP, msngRTF_HEIGHT_FAC_MIN, msngRTF_HEIGHT_FAC_MAX)
		cmdShow_Click(cmdShow, New System.EventArgs())
		
	End Sub
	
	Private Sub cmdAddEntry_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddEntry.Click
	
		Dim lngNewVocID As Integer
		
		FocusSetAway()
		
        lngNewVocID = AddEntry(False, gWinOpt.mblnEditTransferCatEntries)
		' A non-negative ID from AddEntry becomes the current entry. Otherwise the grid moves to
		' its last row. The scroll range is then updated before the entry is shown.
		If 0 <= lngNewVocID Then
			CurVocID = lngNewVocID
		Else
			DgvMoveLast(dgvVoc)
		End If
		SetVsbNumMinMaxLarge()
		ShowCurVoc(True, True, Nothing, 0)
		
	End Sub
	
	Private Sub mmuEditAddCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mmuEditAddCopy.Click
		
		Dim lngNewVocID As Integer
		
		'derzeit nur im Eingabetabelle möglich,
		'da in anderen Tabellen keine Vorlage zur Verfügung steht:
        If tabEdit.SelectedTab IsNot tpgEntry Then Exit Sub

        FocusSetAway()

        lngNewVocID = AddEntry(True, True)
		If 0 <= lngNewVocID Then
			CurVocID = lngNewVocID
		Else
			DgvMoveLast(dgvVoc)
		End If
		SetVsbNumMinMaxLarge()
		ShowCurVoc(True, True, Nothing, 0)
		
	End Sub
	
	Private Sub cmdAddLine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddLine.Click
		
		Dim blnNoProcess As Boolean
		Dim CurVokLin As clsVLin
		Dim intNewInd As Integer
		Dim CurVocEntry As clsCurEntry
		Dim curEntry As clsVEntry
		Dim CurAddElem As clsVAddElem
		Dim CurAddType As clsVAddType
		
		FocusSetAway()
		
		blnNoProcess = False
		CurVocEntry = clsCurEntry.mFocEntry
		If CurVocEntry Is Nothing Then clsAudio.PlayErrorSound() : Exit Sub
		curEntry = CurVocEntry.VEntry
		
		' A new word or phrase line, or a new addition element, is inserted at the focused item's
		' index. Focus then moves to the item now at that index, and the addition and media lists
		' are rebuilt. Missing focus, a missing current item or another focus type plays the error
		' sound.
		With CurVocEntry
			Select Case .Focus.Type
				Case clsCurFocus.menuType.WrdSep, clsCurFocus.menuType.Wrd, clsCurFocus.menuType.PhrSep, clsCurFocus.menuType.Phr
					CurVokLin = .Focus.CurLin
					If CurVokLin Is Nothing Then 
						blnNoProcess = True
					Else
						intNewInd = CurVokLin.IndexInEntry
						.InsertVokLine(CurVokLin.IsPhr, intNewInd)
						.SetFocus(curEntry.mVLin(intNewInd), False, True)
						.CreateAddsList(True)
						.CreateMedsList(True)
					End If
				Case clsCurFocus.menuType.AddSep, clsCurFocus.menuType.Add
					CurAddElem = .Focus.CurAddElem
					If CurAddElem Is Nothing Then
						blnNoProcess = True
					Else
						CurAddType = CurAddElem.ParentAddType
						' Additions of type Giv accept a single text, so no element is inserted
						' and focus returns to the current element.
						If CurAddType.Type = genuAT.Giv Then
							MsgBoxWithProgramTitle(Ty("Es ist nicht möglich, mehrere Texte vorzugeben!§00709§"), MsgBoxStyle.OkOnly)
							.SetFocus(CurAddElem, False, True)
						Else
							intNewInd = CurAddElem.IndexInType
							.InsertAddLine(CurAddType, intNewInd)
							.SetFocus(CurAddType.mElem(intNewInd), False, True)
							.CreateAddsList(True)
							.CreateMedsList(True)
						End If
					End If
				Case Else
					blnNoProcess = True
			End Select
		End With
		
		If blnNoProcess Then clsAudio.PlayErrorSound()
		
	End Sub
	
	Private Sub cmdAddSort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddSort.Click
		
		Dim lngStyInd As Integer
		Dim CurVocEntry As clsCurEntry = clsCurEntry.mFocEntry
		
		' Texte gemäß markierter Sortier-Einstellungen in Voks zum Einfügen markieren und einfügen:
		If CurVocEntry Is Nothing Then GoTo NoProcess
		If CurVocEntry.Focus.CurLin Is Nothing Then GoTo NoProcess
		If Not CurVocEntry.Focus.IsOnWrdOrPhr Then GoTo NoProcess
		
		lngStyInd = cboStyle.SelectedIndex
		' With no style selected in the combo, the entry's FocusDefStyInd is used. The call is
		' rejected unless a focused entry has a current line and focus is on a word or phrase.
		If lngStyInd < 0 Then lngStyInd = CurVocEntry.FocusDefStyInd
		CurVocEntry.ReplaceSelectedTextBySort(lngStyInd)
		' After the replacement the entry is reprocessed through RtfVokKeyPressOrUp.
		RtfVokKeyPressOrUp(CurVocEntry)
		Exit Sub
		
NoProcess: 
		clsAudio.PlayErrorSound()
		
	End Sub
	
End Class
