' Handles the category-field selectors of the edit control, saves values typed into the category
' entry combos, adds new vocabulary rows, and rebuilds the virtual vocabulary and category grids.
' The chosen category fields round-trip through the option string mAct.mOpt.mstrSetEditCat.
' CboCatFieldSet reads that string into the field combos, and CboCatFieldEvaluate packs the
' choices, fills the entry combos and writes the string back. Edits in an entry combo flow through
' SaveCatEntry into the current row of mVF.mdtabVoc, with reference categories resolved to IDs.
' mblnChangingCboCatField and mblnChangingCboCatEntry are raised around programmatic changes so
' the change handlers in this file ignore them.
Imports System.ComponentModel

Partial Friend Class uctDBEdit
    Inherits UserControl

    ''' <summary>
    ''' Brings the field combos into a consistent state and rebuilds what depends on them: chosen
    ''' fields are packed to the front, visibility is set, the option string is rebuilt, and each
    ''' slot's entry list and field type are reloaded.
    ''' </summary>
    Private Sub CboCatFieldEvaluate()

        Dim dc As DataColumn = Nothing, drw As DataRow = Nothing

        Dim intI As Int32, intJ As Int32 = 0
        Dim strWCatField As String
        Dim eintFType As genuFT
        Dim strCatField As String
        Dim strCatTable As String
        Dim intCatEntry As Int32
        Dim intIP1 As Int32 = 1

        ' Packs chosen fields toward slot 1 by copying selection indexes. With slots holding 0, 3,
        ' 5, slot 1 gets 3 and slot 2 gets 5, and the next loop clears slot 3, giving 3, 5, 0. The
        ' copy is by index, so it carries the same field only where both combos list the same
        ' items in the same order.
        For intI = intIP1 To mintMTabControl
            If cboCatField(intI).SelectedIndex > 0 Then
                intJ = intJ + 1
                If intJ < intI Then
                    ' The flag makes CboCatField_SelectedIndexChanged return at once, so packing
                    ' does not re-enter this method.
                    mblnChangingCboCatField = True
                    SetCbo(cboCatField(intJ), cboCatField(intI).SelectedIndex)
                    mblnChangingCboCatField = False
                End If
            End If
        Next

        ' intJ now counts the chosen fields; every later slot is reset to the first, empty item.
        For intI = intJ + 1 To mintMTabControl
            SetCbo(cboCatField(intI), 0)
        Next

        ' Slots beyond mintNTabControl are hidden, and an entry combo is shown only for a slot
        ' that holds a chosen field.
        For intI = intIP1 To mintMTabControl
            cboCatField(intI).Visible = intI <= mintNTabControl
            cboCatEntry(intI).Visible = intI <= intJ And intI <= mintNTabControl
        Next

        ' Builds one "{Table.[Field]}" token per chosen field. A field with an ID reference column
        ' in the vocabulary table uses its own name as the table; any other field uses Voc. Fields
        ' Topic (with a reference column) and Level give "{Topic.[Topic]}{Voc.[Level]}".
        strWCatField = ""
        For intI = intIP1 To mintMTabControl
            If cboCatField(intI).SelectedIndex > 0 Then
                If mVF.VocColumnExists(clsVF.IDRefColumn(cboCatField(intI).Text)) Then
                    strCatField = cboCatField(intI).Text & ".[" & cboCatField(intI).Text & "]"
                Else
                    strCatField = "Voc.[" & cboCatField(intI).Text & "]"
                End If
                strWCatField = strWCatField & "{" & strCatField & "}"
            End If
        Next
        mAct.mOpt.mstrSetEditCat = strWCatField

        ' Each slot starts as Unknown with no reference map, so a field that matches no vocabulary
        ' column stays Unknown, and SaveCatEntry then writes nothing for it.
        For intI = intIP1 To mintMTabControl
            meintCboCatFieldType(intI) = genuFT.Unknown
            mCatEntryRef(intI) = Nothing
            ' The flag keeps CboCatEntry_SelectedIndexChanged from saving while the list is
            ' cleared and refilled.
            mblnChangingCboCatEntry = True : cboCatEntry(intI).Items.Clear() : mblnChangingCboCatEntry = False
            For Each dc In mVF.mdtabVoc.Columns
                eintFType = mVF.GetFieldType(dc)
                Select Case eintFType

                    Case genuFT.SelRef

                        ' A reference field is matched through its ID reference column. Category
                        ' rows with a null name are skipped. mCatEntryRef maps each added name's
                        ' category ID to its combo position, which SaveCatEntry uses to turn a
                        ' chosen item back into an ID.
                        If dc.ColumnName = clsVF.IDRefColumn(cboCatField(intI).Text) Then
                            strCatTable = cboCatField(intI).Text
                            strCatField = clsVF.IDColumn(strCatTable)
                            mblnChangingCboCatEntry = True
                            mCatEntryRef(intI) = New clsCatEntryRef(mVF.mdset.Tables(strCatTable))
                            For Each drw In mVF.mdset.Tables(strCatTable).Rows
                                If Not IsDBNull(drw(cboCatField(intI).Text)) Then
                                    intCatEntry = cboCatEntry(intI).Items.Add(drw(strCatTable))
                                    mCatEntryRef(intI).AddRef(ObjInt(drw(strCatField)), intCatEntry)
                                End If
                            Next
                            drw = Nothing
                            mblnChangingCboCatEntry = False
                            meintCboCatFieldType(intI) = eintFType
                        End If

                    Case genuFT.SelAttr

                        ' An attribute field matches its own column; its entry list holds the
                        ' Alias values, and no ID map is built because the text itself is stored.
                        If dc.ColumnName = cboCatField(intI).Text Then
                            strCatTable = cboCatField(intI).Text
                            strCatField = clsVF.IDColumn(strCatTable)
                            mblnChangingCboCatEntry = True
                            For Each drw In mVF.mdset.Tables(strCatTable).Rows
                                If Not IsDBNull(drw(cboCatField(intI).Text)) Then
                                    cboCatEntry(intI).Items.Add(ObjStr(drw("Alias")))
                                End If
                            Next
                            drw = Nothing
                            mblnChangingCboCatEntry = False
                            meintCboCatFieldType(intI) = eintFType
                        End If

                    ' Numeric and text fields only record their type; their entry combo stays
                    ' empty, so values are typed freely.
                    Case genuFT.SelNum, genuFT.SelText

                        If dc.ColumnName = cboCatField(intI).Text Then
                            meintCboCatFieldType(intI) = eintFType
                        End If

                End Select

            Next
        Next

    End Sub

    ''' <summary>
    ''' Restores the field combo selections from the string CboCatFieldEvaluate writes. Each "{...}"
    ''' token is cut down to the name between "[" and "]", so "Voc.[Level]" yields "Level"; a token
    ''' without brackets is used whole. The name is then looked up in the next unfilled slot.
    ''' </summary>
    Private Sub CboCatFieldSet()

        Dim vintPos1 As Int32
        Dim vintPos2 As Int32
        Dim vintPos3 As Int32
        Dim vintPos4 As Int32
        Dim strCatFieldAvail As String
        Dim vintI As Int32
        Dim strCatField As String
        Dim intJ As Int32

        Dim strSetEditCat As String = mAct.mOpt.mstrSetEditCat

        intJ = 0
        Do
            vintPos1 = InStr(strSetEditCat, "{")
            vintPos2 = InStr(strSetEditCat, "}")
            If vintPos2 > vintPos1 + 1 Then
                strCatField = Mid(strSetEditCat, vintPos1 + 1, vintPos2 - vintPos1 - 1)
                vintPos3 = InStr(strCatField, "[")
                If vintPos3 > 0 Then
                    vintPos3 = vintPos3 + Len("[")
                    vintPos4 = InStr(vintPos3, strCatField, "]")
                    If vintPos4 > 0 Then
                        strCatField = Mid(strCatField, vintPos3, vintPos4 - vintPos3)
                    End If
                End If
                ' Only a name found in the slot's list fills the slot and advances intJ. A name
                ' that is not found is dropped, and the next token tries the same slot.
                For vintI = 0 To cboCatField(intJ + 1).Items.Count - 1
                    strCatFieldAvail = ObjStr(cboCatField(intJ + 1).Items(vintI))
                    If strCatFieldAvail = strCatField Then
                        intJ = intJ + 1
                        mblnChangingCboCatField = True : SetCbo(cboCatField(intJ), vintI) : mblnChangingCboCatField = False
                        Exit For
                    End If
                Next
                ' Removes the handled token so the next pass finds the next pair of braces.
                strSetEditCat = Mid(strSetEditCat, vintPos2 + 1)
            End If
        Loop Until vintPos2 = 0 Or intJ >= mintMTabControl

        ' Slots not filled from the string are reset under the flag, so no evaluation runs for
        ' each change.
        If intJ < mintMTabControl Then
            For vintPos1 = intJ + 1 To mintMTabControl
                mblnChangingCboCatField = True : SetCbo(cboCatField(vintPos1), 0) : mblnChangingCboCatField = False
            Next
        End If

    End Sub

    ''' <summary>
    ''' Ignores changes during initialisation and programmatic changes. A user change re-runs
    ''' CboCatFieldEvaluate before the current entry is redrawn.
    ''' </summary>
    Private Sub CboCatField_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboCatField_1.SelectedIndexChanged

        If Not mblnInitializeDone Or mblnChangingCboCatField Then Exit Sub

        CboCatFieldEvaluate()
        ShowCurVoc(False, False, Nothing, 0)

    End Sub

    ''' <summary>
    ''' Selects all text on entry, so typing replaces the current value.
    ''' </summary>
    Private Sub CboCatEntry_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles cboCatEntry_1.Enter

        Dim thisControl As ComboBox = CType(sender, ComboBox)
        With thisControl
            .SelectionStart = 0 : .SelectionLength = Len(.Text)
        End With

    End Sub

    ''' <summary>
    ''' Return moves on: on the entry tab, focus first leaves the combo, whose Validating handler
    ''' then saves the value. Focus then goes to the next visible, enabled entry combo; otherwise,
    ''' and after the last active slot, the next-entry command runs.
    ''' </summary>
    Private Sub CboCatEntry_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles cboCatEntry_1.KeyPress

        Dim thisControl As ComboBox = CType(sender, ComboBox)
        Dim intICbo As Int32 = IndexOfName(thisControl.Name)
        Dim CboNext As ComboBox

        If e.KeyChar = ChrW(Keys.Return) And Me.Visible Then
            e.Handled = True
            FocusSetAway()
            If intICbo < mintNTabControl Then
                CboNext = cboCatEntry(intICbo + 1)
                If CboNext.Visible And CboNext.Enabled Then
                    SecureSetFocus(CboNext)
                Else
                    cmdNext_Click(cmdNext, New EventArgs())
                End If
            Else
                cmdNext_Click(cmdNext, New EventArgs())
            End If
        End If

    End Sub

    ''' <summary>
    ''' Skipped while CboCatFieldEvaluate rebuilds the list and the selection changes come from
    ''' code.
    ''' </summary>
    Private Sub CboCatEntry_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboCatEntry_1.SelectedIndexChanged

        If Not mblnInitializeDone Or mblnChangingCboCatEntry Then Exit Sub

        SaveCatEntry(IndexOfName(CType(sender, ComboBox).Name))

    End Sub

    ''' <summary>
    ''' Saves whenever the combo is left, even without a selection change, which is the path that
    ''' stores freely typed text; the event is never cancelled.
    ''' </summary>
    Private Sub CboCatEntry_Validating(ByVal sender As Object, ByVal e As CancelEventArgs) Handles cboCatEntry_1.Validating

        Dim thisControl As ComboBox = CType(sender, ComboBox)
        SaveCatEntry(IndexOfName(thisControl.Name))

    End Sub

    ''' <summary>
    ''' Appends a vocabulary row and returns its ID, or -1 when new entries are not allowed or the
    ''' insert fails. The new row can take the entry text, the category values, or both, from the
    ''' row with ID mintCurVocID.
    ''' </summary>
    Friend Function AddEntry(ByVal vblnCopyCurEntry As Boolean, ByVal vblnCopyCurCat As Boolean) As Int32

        Dim dc As DataColumn, drwInsert As DataRow = Nothing, drwOrig As DataRow
        Dim intIDNew As Int32
        Dim intNewEntry As Int32 = -1
        Dim blnCounted As Boolean = False

        Try

            If Not gAccess.AllowsNewEntry(mVF.mdtabVoc, True) Then Return intNewEntry

            ' The new ID is one above the freshly computed maximum: a maximum of 41 gives 42.
            mVF.CalcVocIDMax()
            intIDNew = mVF.mintVocIDMax + 1
            drwInsert = mVF.mdtabVoc.NewRow()
            drwInsert.Item("Nr") = intIDNew
            mVF.mdtabVoc.Rows.Add(drwInsert)
            SaveShared(drwInsert, True)
            ' The maximum and the count are kept by hand. blnCounted records that the count was
            ' raised, so the error path undoes only what was done.
            mVF.mintVocIDMax = MaxInt(mVF.mintVocIDMax, intIDNew)
            mVF.mintNVoc += 1
            blnCounted = True
            ' Both sides start as empty entry text in the default word style of language 1 and
            ' language 2 respectively.
            mVF.VEntrySetBoth(drwInsert, _
                              clsVEntry.EmptyEntryText(mVF.DefSty(1, clsVF.menuDefStyContext.Wrd, True)), _
                              clsVEntry.EmptyEntryText(mVF.DefSty(2, clsVF.menuDefStyContext.Wrd, True)))

            ' Copying needs a current entry. Rows.Find searches by the table's primary key, and a
            ' missing original leaves the new row as initialised.
            If (vblnCopyCurEntry Or vblnCopyCurCat) And mintCurVocID > 0 Then
                drwOrig = mVF.mdtabVoc.Rows.Find(mintCurVocID)
                If drwOrig IsNot Nothing Then
                    If vblnCopyCurEntry Then mVF.VEntrySetBoth(drwInsert, mVF(drwOrig), mVF.VEntry2(drwOrig))
                    If vblnCopyCurCat Then
                        For Each dc In mVF.mdtabVoc.Columns
                            Select Case mVF.GetFieldType(dc)
                                ' Only category columns of the four selection types are copied.
                                Case genuFT.SelRef, genuFT.SelNum, genuFT.SelText, genuFT.SelAttr
                                    drwInsert.Item(dc) = drwOrig.Item(dc)
                                Case Else
                                    ' NOP
                            End Select
                        Next
                    End If
                End If
            End If

            gStatus.Show(mAct, gUser)
            mblnGivePoints = True : mblnGiveVoc = True

            intNewEntry = intIDNew


        Catch ex As Exception

            ' A row that reached the table is removed again and the maximum is recomputed. If the
            ' ID was in mSelection, it is dropped and the grid row count is reset to the selection
            ' count plus one, as in RefreshDgvVoc.
            If drwInsert IsNot Nothing AndAlso drwInsert.RowState <> DataRowState.Detached Then
                mVF.mdtabVoc.Rows.Remove(drwInsert)
                mVF.CalcVocIDMax()
                If mSelection.Remove(intIDNew) Then clsMonoProblem.DGV_RowCount_set(dgvVoc, mSelection.Count + 1)
            End If
            If blnCounted Then mVF.mintNVoc -= 1
            ErrorMsg(genuErrorLevel.Medium, ex)
            drwInsert = Nothing : intNewEntry = -1

        End Try

        Return intNewEntry

    End Function

    ''' <summary>
    ''' Counterpart of DictPost: stores the user and the options, stops media, clears the current
    ''' entry and drops the virtual grids, which stay empty until they are rebuilt.
    ''' </summary>
    Friend Sub DictPre()

        ' Routing focus through FocusSetAway lets a focused entry combo validate and save before
        ' the data is touched.
        If Me.tabEdit.SelectedTab Is Me.tpgEntry Then FocusSetAway() : SecureSetFocus(Me.cmdDict)
        mintCurVocID = -1
        SaveUser(gUser)
        clsMedia.StopAudio()
        clsMedia.StopVideo()
        OptionsGet()
        mAct.SaveVFOpt(False, True)
        ResetVirtualDgvs()

    End Sub

    Friend Sub DictPost()

        gfrmFrame.ShowWithCmdGen(Me, genuForm.DBEdit)

        ActivateForm(True)

    End Sub

    ''' <summary>
    ''' True means layout work should be skipped: before initialisation, while hidden, or when
    ''' either client dimension is below Pix(70).
    ''' </summary>
    Private Function ExitLayout() As Boolean

        If Not mblnInitializeDone OrElse Not Me.Visible Then Return True

        If Me.ClientRectangle.Width < Pix(70) Or Me.ClientRectangle.Height < Pix(70) Then Return True

        Return False

    End Function

    ''' <summary>
    ''' Focusing chkWrd1 makes the previously focused control lose focus and raise Validating; this
    ''' happens only on the entry tab.
    ''' </summary>
    Friend Sub FocusSetAway()

        If Me.tabEdit.SelectedTab Is Me.tpgEntry Then SecureSetFocus(chkWrd1)

    End Sub

    ''' <summary>
    ''' Going through chkWrd1 first gives the target focus anew even if it already had it, so its
    ''' Enter handler runs again.
    ''' </summary>
    Private Sub SetFocusAnew(ByVal vctrControl As Control)

        SecureSetFocus(chkWrd1)
        SecureSetFocus(vctrControl)

    End Sub

    ''' <summary>
    ''' Opens the media form at the current entry position (CurVocPos + 1) and the given entry part.
    ''' The signature and media type come from the focused media element if there is one; otherwise
    ''' the signature is Nothing and the type is audio.
    ''' </summary>
    Friend Sub MediaImport(ByVal vintIPart As Int32)

        Dim eintMT As genuMT
        Dim intIVocPart As Int32, intIEntryPart As Int32, clsCurEntryPart As clsCurEntry, vSignature As clsVMedsSignature

        Dim clsVMeds As clsVMeds = Nothing

        If mSelection.IsEmpty Then Exit Sub

        FocusSetAway()
        intIVocPart = CurVocPos + 1
        intIEntryPart = vintIPart
        clsCurEntryPart = mCurEntry(vintIPart)
        If clsCurEntryPart.Focus IsNot Nothing AndAlso clsCurEntryPart.Focus.CurMeds IsNot Nothing Then
            vSignature = clsCurEntryPart.Focus.CurMeds.Signature
            ' With blank lines on, a phrase line's line index is lowered by one before it is
            ' passed on.
            If clsCurEntryPart.VEntry.mblnBlankLines Then
                If clsCurEntryPart.Focus.CurLin.IsPhr Then
                    vSignature.mintIVLin -= 1
                End If
            End If
        Else
            vSignature = Nothing
        End If
        If clsCurEntryPart.Focus IsNot Nothing AndAlso clsCurEntryPart.Focus.CurMedElem IsNot Nothing Then
            eintMT = clsCurEntryPart.Focus.CurMedElem.ParentMedType.Type
        Else
            eintMT = genuMT.Aud
        End If

        ' The current entry is cleared while the form is open, and afterwards the last edited
        ' entry stored in the options becomes current again.
        clsMedia.StopAudio() : clsMedia.StopVideo() : OptionsGet() : mintCurVocID = -1
        frmMedia.CallShow(mAct, mSelection, intIVocPart, intIEntryPart, vSignature, eintMT)

        CurVocID = mAct.mOpt.mintEditLastVocId
        ActivateForm(True)

    End Sub

    ''' <summary>
    ''' Applies the stored options to the form. The full path also recalculates the layout scale and
    ''' runs the show command, and InitializeVP runs last in both paths. mintChanging stays raised
    ''' throughout, the counter this class raises around programmatic control changes.
    ''' </summary>
    Private Sub OptionsSet(ByVal vblnOnlyChkForLoad As Boolean)

        mVPLayoutArgs.SetInsetEdit()
        mVPLayoutArgs.SetAlignmentEdit(mVF.Stys(clsStys.menuParaFactType.Edit))
        mintChanging += 1
        mAct.mOpt.SetToFrm(Me, vblnOnlyChkForLoad)
        If Not vblnOnlyChkForLoad Then
            mVPLayoutScale.CalcExpEdit(mVF, gWinOpt)
            cmdShow_Click(cmdShow, New EventArgs())
        End If
        InitializeVP()
        mintChanging -= 1

    End Sub

    ''' <summary>
    ''' Writes the form state into mAct.mOpt and copies it to gWinOpt; the default entry ID falls
    ''' back to 1 when CurVocID is negative or throws.
    ''' </summary>
    Friend Sub OptionsGet()

        Dim intIVocIDDef As Int32

        Try
            intIVocIDDef = CurVocID
            If intIVocIDDef < 0 Then intIVocIDDef = 1
        Catch ex As Exception
            intIVocIDDef = 1
        End Try
        mAct.mOpt.GetFromFrm(Me, intIVocIDDef)
        gWinOpt.CopyFrom(mAct.mOpt)

    End Sub

    ''' <summary>
    ''' Clears the vocabulary grid and the category grids for tables 1 to 3.
    ''' </summary>
    Friend Sub ResetVirtualDgvs()

        Dim intITable As Int32

        ResetVirtualDgvVoc()
        For intITable = 1 To 3
            ResetVirtualDgvCat(intITable)
        Next
        mintCurVocID = -1

    End Sub

    Private Sub ResetVirtualDgvVoc()

        With dgvVoc

            .CurrentCell = Nothing
            .DataSource = Nothing
            .Rows.Clear()
            .Columns.Clear()

        End With

        ' Nothing marks the grid as unbuilt; RefreshDgvVoc assigns a new descriptor only on
        ' success.
        mVirtualDgvVoc = Nothing

    End Sub

    Private Sub ResetVirtualDgvCat(ByVal vintITable As Int32)

        With dgvEdit(vintITable)

            .CurrentCell = Nothing
            .DataSource = Nothing
            .Rows.Clear()
            .Columns.Clear()

        End With

        mVirtualDgvCat(vintITable) = Nothing

    End Sub

    ''' <summary>
    ''' Stores entry combo vintICbo's text in the current vocabulary row. This happens only for
    ''' slots 1 to mintNTabControl whose field is chosen and whose entry combo is shown, and only
    ''' when CurVocID is found.
    ''' </summary>
    Private Sub SaveCatEntry(ByVal vintICbo As Int32)

        Dim strField As String, strValue As String, eintType As genuFT
        Dim blnChanged As Boolean
        Dim drwThisVoc As DataRow = Nothing

        If vintICbo < 1 Or vintICbo > mintNTabControl Then Exit Sub

        If cboCatField(vintICbo).SelectedIndex > 0 And cboCatEntry(vintICbo).Visible Then

            drwThisVoc = mVF.mdtabVoc.Rows.Find(CurVocID)

            If drwThisVoc IsNot Nothing Then

                blnChanged = False
                Dim vintI As Int32, intSel As Int32, res As Int32
                strField = cboCatField(vintICbo).Text
                strValue = cboCatEntry(vintICbo).Text
                eintType = meintCboCatFieldType(vintICbo)
                Select Case eintType

                    ' The text is matched to an item exactly first, then ignoring case; a
                    ' case-insensitive match takes on the item's spelling. With no match, intSel
                    ' stays -1 and that is passed to CatIDOfCboItem.
                    Case genuFT.SelRef

                        With cboCatEntry(vintICbo)
                            intSel = -1
                            For vintI = 0 To .Items.Count - 1
                                If ObjStr(.Items(vintI)) = strValue Then
                                    intSel = vintI
                                    Exit For
                                End If
                            Next
                            If intSel < 0 And Not String.IsNullOrEmpty(strValue) Then
                                strValue = LCase(strValue)
                                For vintI = 0 To .Items.Count - 1
                                    If LCase(ObjStr(.Items(vintI))) = strValue Then
                                        strValue = ObjStr(.Items(vintI))
                                        intSel = vintI
                                        Exit For
                                    End If
                                Next
                            End If
                            res = mCatEntryRef(vintICbo).CatIDOfCboItem(intSel)
                        End With
                        ' The stored ID is compared with res clamped at 0, so a negative res
                        ' counts as unchanged when 0 is stored; otherwise res itself is written.
                        ' For example, stored 7 and an item with ID 9 differ, so 9 is written.
                        If ObjInt(drwThisVoc(clsVF.IDRefColumn(strField))) <> MaxInt(res, 0) Then
                            drwThisVoc(clsVF.IDRefColumn(strField)) = res
                            blnChanged = True
                        End If

                    ' Other types store the text itself, compared as strings.
                    Case genuFT.SelNum, genuFT.SelText, genuFT.SelAttr

                        If ObjStr(drwThisVoc.Item(strField)) <> strValue Then
                            drwThisVoc.Item(strField) = strValue
                            blnChanged = True
                        End If

                End Select
                ' SaveShared is called even for an unchanged row, with blnChanged telling it which
                ' case applies.
                SaveShared(drwThisVoc, blnChanged)

            End If

        End If

    End Sub

    ''' <summary>
    ''' Rebuilds one category grid's columns and registers each in vVirtualDgvCat: ID and name
    ''' always, Min and Max for numeric or text ranges, Alias for attributes, and nothing more for
    ''' references.
    ''' </summary>
    Private Sub RefreshDgvCat(ByVal dgvCat As DataGridView, ByVal vVirtualDgvCat As clsVirtualDgvCat)

        Dim strTable As String

        Try

            strTable = vVirtualDgvCat.mdtabCat.TableName

            dgvCat.SuspendLayout()
            dgvCat.Columns.Clear()

            RefreshDgvCatAddTxtColumn(dgvCat, vVirtualDgvCat, clsVirtualDgvCatColumn.menuType.ID, _
                                      clsVF.IDColumn(strTable), clsVF.IDColumn(strTable), True)
            RefreshDgvCatAddTxtColumn(dgvCat, vVirtualDgvCat, clsVirtualDgvCatColumn.menuType.Name, _
                                      strTable, strTable, False)

            Select Case vVirtualDgvCat.meintType
                Case genuFT.SelRef
                    ' NOP
                Case genuFT.SelNum
                    RefreshDgvCatAddTxtColumn(dgvCat, vVirtualDgvCat, clsVirtualDgvCatColumn.menuType.MinNum, _
                                              "Min", "Min", True)
                    RefreshDgvCatAddTxtColumn(dgvCat, vVirtualDgvCat, clsVirtualDgvCatColumn.menuType.MaxNum, _
                                              "Max", "Max", True)
                Case genuFT.SelText
                    RefreshDgvCatAddTxtColumn(dgvCat, vVirtualDgvCat, clsVirtualDgvCatColumn.menuType.MinText, _
                                              "Min", "Min", False)
                    RefreshDgvCatAddTxtColumn(dgvCat, vVirtualDgvCat, clsVirtualDgvCatColumn.menuType.MaxText, _
                                              "Max", "Max", False)
                Case genuFT.SelAttr
                    RefreshDgvCatAddTxtColumn(dgvCat, vVirtualDgvCat, clsVirtualDgvCatColumn.menuType.AliasText, _
                                              "Alias", "Alias", False)
                Case Else
                    ' NOP
            End Select

        Catch ex As Exception

            ErrorMsg(genuErrorLevel.Medium, ex)

        End Try

        ' After the Try, the row count is set to the table's rows plus one and layout resumes,
        ' even if adding the columns failed.
        clsMonoProblem.DGV_RowCount_set(dgvCat, vVirtualDgvCat.mdtabCat.Rows.Count + 1)

        dgvCat.ResumeLayout()

    End Sub

    ''' <summary>
    ''' Fills one row by looking up each value by column name, which works because grid columns
    ''' carry the descriptor's names.
    ''' </summary>
    Friend Sub RefreshDgvCatWriteRow(ByVal vdgvCat As DataGridView, ByVal vintRowIndex As Int32, ByVal vVirtualDgvCat As clsVirtualDgvCat)

        Dim vintJ As Int32

        For vintJ = 0 To vdgvCat.ColumnCount - 1
            vdgvCat.Rows(vintRowIndex).Cells(vintJ).Value = vVirtualDgvCat.ColumnValue(vdgvCat.Columns(vintJ).Name, vintRowIndex)
        Next

    End Sub

    ''' <summary>
    ''' Adds a grid column and a descriptor entry with the same name and type, in the same order;
    ''' right-aligned cells align top right.
    ''' </summary>
    Private Sub RefreshDgvCatAddTxtColumn(ByVal vdgvCat As DataGridView, ByVal vVirtualDgvCat As clsVirtualDgvCat, _
                                          ByVal veintType As clsVirtualDgvCatColumn.menuType, _
                                          ByVal vstrColumnName As String, ByVal vstrHeaderText As String, _
                                          ByVal vblnRightAlign As Boolean)

        Dim clmAdd As DataGridViewTextBoxColumn = New DataGridViewTextBoxColumn()

        With clmAdd

            .Name = vstrColumnName : .HeaderText = vstrHeaderText
            If vblnRightAlign Then .DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopRight

        End With
        vdgvCat.Columns.Add(clmAdd)

        vVirtualDgvCat.Add(New clsVirtualDgvCatColumn(vstrColumnName, veintType))

    End Sub

    ''' <summary>
    ''' Rebuilds the vocabulary grid. Category selectors are restored and evaluated first. Then the
    ''' column spec is parsed and optional result columns are appended, and the filter state is
    ''' settled. Last, the selection is loaded, sorted and sized into the grid.
    ''' </summary>
    Private Sub RefreshDgvVoc()

        ResetVirtualDgvVoc()
        mVF.CalcVocFields()
        RefreshCbos()
        CboCatTableSet()
        CboCatTableEvaluate()
        ' CboCatFieldSet must precede CboCatFieldEvaluate, which packs the restored choices and
        ' writes the option string back.
        CboCatFieldSet()
        CboCatFieldEvaluate()

        Dim intPB As Integer, intPB1 As Integer
        Dim strSetDgv As String, strField As String, strTable As String, eType As genuFT, blnRightAlign As Boolean
        Dim vVirtualDgvVoc As clsVirtualDgvVoc
        Dim ex As Exception

        Try

            modCommonControl.MousePointerHourglass()

            ' The spec comes from the options, else mVF.mstrSetEditVoc, else mVF.mstrAllowEditVoc.
            strSetDgv = mAct.mOpt.mstrSetEditVoc
            If strSetDgv = "" Then
                strSetDgv = mVF.mstrSetEditVoc
                If strSetDgv = "" Then
                    strSetDgv = mVF.mstrAllowEditVoc
                End If
            End If

            vVirtualDgvVoc = New clsVirtualDgvVoc()

            dgvVoc.SuspendLayout()
            dgvVoc.Columns.Clear()

            strField = ""
            ' Each "{...}" token names a column, and "Table.[Field]" is split at ".[" with the
            ' closing "]" dropped. For "Topic.[Topic]", ".[" is at position 6, so the table is
            ' "Topic", and Mid from 8 for 13 - 1 - 8 + 1 = 5 characters gives "Topic". A token
            ' without ".[" is a Voc field.
            While InStr(strSetDgv, "}") > 0
                intPB = InStr(strSetDgv, "{")
                intPB1 = InStr(strSetDgv, "}")
                strField = Mid(strSetDgv, intPB + 1, intPB1 - intPB - 1)
                strSetDgv = Mid(strSetDgv, intPB1 + 1)

                intPB = InStr(strField, ".[")
                If intPB = 0 Then
                    strTable = "Voc"
                Else
                    strTable = Strings.Left(strField, intPB - 1)
                    intPB = intPB + ".[".Length
                    strField = Mid(strField, intPB, strField.Length - "]".Length - intPB + 1)
                End If

                strField = mVF.FieldNameReal(strField)

                ' A Voc field's type picks its text column and alignment. A caption follows the
                ' mirror flag of language 1 when it is that language's caption, else the flag of
                ' language 2. Types with no case get no column.
                If strTable = "Voc" Then
                    eType = mVF.GetFieldType(strField)
                    Select Case eType
                        Case genuFT.VocID : RefreshDgvVocAddTxtColumn(vVirtualDgvVoc, eType, strField, strField, True)
                        Case genuFT.VocCapt : blnRightAlign = IIfBln(strField = mVF.Lang(1).Caption, mVF.mblnAlignMirror(1), mVF.mblnAlignMirror(2)) : RefreshDgvVocAddTxtColumn(vVirtualDgvVoc, eType, strField, strField, blnRightAlign)
                        Case genuFT.DateCreated : RefreshDgvVocAddTxtColumn(vVirtualDgvVoc, eType, strField, Ty("Erstellt am {{31.1.2009}}§00758§"), True)
                        Case genuFT.DateChanged : RefreshDgvVocAddTxtColumn(vVirtualDgvVoc, eType, strField, Ty("Geändert am {{31.1.2009}}§00759§"), True)
                        Case genuFT.SelText, genuFT.SelAttr : RefreshDgvVocAddTxtColumn(vVirtualDgvVoc, eType, strField, strField, False)
                        Case genuFT.SelRef, genuFT.SelNum : RefreshDgvVocAddTxtColumn(vVirtualDgvVoc, eType, strField, strField, True)
                        Case Else
                    End Select
                Else
                    ' A field of another table becomes a RefCont combo column, and only when that
                    ' table and column exist.
                    If (Not mVF.mdset.Tables(strTable) Is Nothing) AndAlso mVF.mdset.Tables(strTable).Columns(strField) IsNot Nothing Then
                        RefreshDgvVocAddCboColumn(vVirtualDgvVoc, genuFT.RefCont, strTable, strField)
                    End If
                End If

            End While

            ' Result columns follow the spec's columns, each only when its gWinOpt view flag is
            ' on; the bookmark is a check box column.
            If gWinOpt.mblnViewResultsValue Then RefreshDgvVocAddTxtColumn(vVirtualDgvVoc, _
                           genuFT.Value, "User_Value", Ty("Wertung§00760§"), True)
            If gWinOpt.mblnViewResultsFirstLearned Then RefreshDgvVocAddTxtColumn(vVirtualDgvVoc, _
                           genuFT.FirstLearned, "User_FirstLearned", Ty("Erstes Lerndatum§00761§"), True)
            If gWinOpt.mblnViewResultsLastLearned Then RefreshDgvVocAddTxtColumn(vVirtualDgvVoc, _
                           genuFT.LastLearned, "User_LastLearned", Ty("Letztes Lerndatum§00762§"), True)
            If gWinOpt.mblnViewResultsAge Then RefreshDgvVocAddTxtColumn(vVirtualDgvVoc, _
                           genuFT.Age, "User_Age", Ty("Alter§00763§"), True)
            If gWinOpt.mblnViewResultsUnits Then RefreshDgvVocAddTxtColumn(vVirtualDgvVoc, _
                           genuFT.Units, "User_Units", Ty("Lektionen{{lessons}}§00764§"), True)
            If gWinOpt.mblnViewResultsTutBox Then RefreshDgvVocAddTxtColumn(vVirtualDgvVoc, _
                           genuFT.TutBox, "User_TutBox", Ty("Tutor§00765§"), True)
            If gWinOpt.mblnViewResultsBook Then RefreshDgvVocAddChkColumn(vVirtualDgvVoc, _
                           genuFT.Book, "User_Book", Ty("Lesezeichen§00766§"))

            ' If the filter option is not shown, the filter is forced off. If setting the check
            ' box fails while filtering is on, filtering is switched off and the error reported.
            Try
                If Not gShow.Edit_Filter Then mAct.mOpt.mblnApplyFilter = False
                mintChanging += 1
                Try
                    SetChk(chkApplyFilter, mAct.mOpt.mblnApplyFilter)
                Finally
                    mintChanging -= 1
                End Try
            Catch ex1 As Exception
                If mAct.mOpt.mblnApplyFilter Then
                    mAct.mOpt.mblnApplyFilter = False
                    mintChanging += 1 : SetChk(chkApplyFilter, False) : mintChanging -= 1
                    ErrorMsg(genuErrorLevel.Medium, ex1, , Ty("Fehler{{error}} beim Filtern{{-}}§00767§"))
                End If
            End Try

            ' The check box state, not the option, decides whether the selection is filtered.
            If BlnOfChk(chkApplyFilter) Then
                mSelection.GetFromFilter(mVF, mAct)
            Else
                mSelection.GetFromVF(mVF)
            End If

            If mAct.mOpt.mblnEditSortByUserOrder Then
                mSelection.SortByUserOrder(mAct, False)
            Else
                mSelection.Sort(mVF, mAct, gUser.mTrainResults, mAct.mOpt.mstrSetSort, True)
            End If

            clsMonoProblem.DGV_RowCount_set(dgvVoc, mSelection.Count + 1)

            ' The descriptor is published only here, so after an exception mVirtualDgvVoc stays
            ' Nothing.
            mVirtualDgvVoc = vVirtualDgvVoc

            dgvVoc.ResumeLayout()


        Catch ex

            dgvVoc.ResumeLayout()
            ErrorMsg(genuErrorLevel.Medium, ex)

        End Try

        ' Restores the cursor after either path.
        MousePointerDefault()

    End Sub

End Class
