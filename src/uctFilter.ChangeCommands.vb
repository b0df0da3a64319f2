' Applies bulk edits to the entries matched by the filter grid: changing field values, deleting,
' duplicating, resetting the entered changes and opening the chapter view. Apply, delete and
' duplicate follow the same order. FilterRead reads the grid, then FilterApply sets the Filter
' flag in mAct.mFilterSorts, then IDs 1 to mVF.mintVocIDMax are walked and each flagged entry
' whose row exists in mVF.mdtabVoc is handled. The change column mstrCOL_STR_CHANGE of mdtabFilter
' is shared state: apply parses it into clsFilterChange objects in mChange, counted by
' mintNChange, and writes back a normalised text, while reset fills it with "*". After each bulk
' operation the filter count is recalculated or cleared, depending on chkFilterCount.
Option Explicit On
Option Strict On

Partial Friend Class uctFilter
    Inherits System.Windows.Forms.UserControl

    '############################################################################



    'Änderungen

    '############################################################################

    Private Sub cmdChangeApply_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdChangeApply.Click
        Dim blnResult As Boolean
        Dim blnAge As Boolean
        Dim blnLastLearned As Boolean
        Dim dblVal As Double
        Dim row As DataRow
        Dim eintFT As genuFT
        Dim intNFiltered As Integer
        Dim intChange As Integer
        Dim intVal As Integer
        Dim intQuote1 As Integer
        Dim intVocID As Integer
        Dim intQuote2 As Integer
        Dim intNChanged As Integer
        Dim sngVal As Single
        Dim sngNew As Single
        Dim sngToday As Single
        Dim strField As String
        Dim strChange As String
        Dim strVal As String
        Dim strPrefix As String
        Dim blnTrainResult As Boolean
        Dim blnTutResult As Boolean
        Dim intRow As Integer
        Dim objFiltChange As clsFilterChange
        Dim objFilterSort As clsFilterSort
        Dim objTrainResult As clsTrainResult
        Dim objTutResult As clsTutResult
        Dim intHash As Integer
        Dim objChange As clsFilterChange

        Try
            ' Today's date as a Single day number. It is the reference for Age, which is computed
            ' below as sngToday minus the LastLearned day and turned back into a LastLearned date.
            sngToday = SngOfDtm(IIfDtm(True, Now.Date, Now))
            ' Reset before the grid is parsed. The check below and both per-entry loops read only
            ' mChange(1) to mChange(mintNChange).
            mintNChange = 0

            For intRow = 0 To mdtabFilter.Rows.Count - 1
                row = mdtabFilter.Rows(intRow)
                strChange = ObjStr(row(mstrCOL_STR_CHANGE), "", "")
                ' meintFilterRowFT and mstrFilterRowField are indexed by grid row position, so
                ' they must stay in step with mdtabFilter.Rows.
                eintFT = meintFilterRowFT(intRow)
                strField = mstrFilterRowField(intRow)
                ' A blank cell or "*" means the row requests no change. cmdChangeReset_Click
                ' writes "*" into every row.
                If Trim(strChange) = "" Or Trim(strChange) = "*" Then Continue For

                ' Records whether Age or LastLearned carries a change, so the conflict check after
                ' the loop can refuse edits to both.
                Select Case eintFT
                    Case genuFT.Age
                        blnAge = True
                    Case genuFT.LastLearned
                        blnLastLearned = True
                End Select

                ' VarTypeOfFT maps the field type to a storage type. That type later chooses Int
                ' or Single storage here and the typed Apply call in the generic branch.
                objFiltChange = New clsFilterChange(strField, eintFT, VarTypeOfFT(eintFT))

                Select Case eintFT
                    ' VocID, TutBox, RefCont, VocEntry and VocCapt rows create no change object,
                    ' even when text was entered.
                    Case genuFT.VocID

                    Case genuFT.TutBox, genuFT.RefCont, genuFT.VocEntry, genuFT.VocCapt

                    ' Numeric, date and yes/no fields accept an optional leading "=", an optional
                    ' operator, and then a number, a date or a yes/no word.
                    Case genuFT.Units, genuFT.Book, genuFT.Value, genuFT.LastLearned, genuFT.FirstLearned, genuFT.Age, genuFT.Filter, genuFT.Sort, genuFT.DateCreated, genuFT.DateChanged, genuFT.SelRef, genuFT.SelNum
                        strChange = ObjStr(mdtabFilter.Rows(intRow)(mstrCOL_STR_CHANGE), "", "")
                        objFiltChange.meintAction = menuChangeAction.SetNew
                        strPrefix = ""
                        strChange = Trim(strChange)
                        If StrBeginsWith(strChange, "=", True) Then
                            strChange = Trim(Mid(strChange, 2))
                        End If

                        ' A leading "+", "*" or "/" selects Add, Multiply or Divide and is kept in
                        ' strPrefix for the rewritten text. Example: "+ 5" becomes Add with value
                        ' 5 and is written back as "+ " followed by the formatted 5.
                        Select Case Strings.Left(strChange, 1)
                            Case "+", "*", "/"
                                Select Case Strings.Left(strChange, 1)
                                    Case "+"
                                        objFiltChange.meintAction = menuChangeAction.Add
                                    Case "*"
                                        objFiltChange.meintAction = menuChangeAction.Multiply
                                    Case "/"
                                        objFiltChange.meintAction = menuChangeAction.Divide
                                End Select
                                strPrefix = Strings.Left(strChange, 1) & " "
                                strChange = Trim(Mid(strChange, 2))
                        End Select

                        ' Subtract needs a space after the minus sign. "- 3" becomes Subtract 3,
                        ' while "-3" stays SetNew with the value -3.
                        If StrBeginsWith(strChange, "- ", True) Then
                            objFiltChange.meintAction = menuChangeAction.Subtract
                            strPrefix = "- "
                            strChange = Mid(strChange, Len("- ") + 1)
                        End If

                        ' Yes/no words become 1 or 0, so booleans pass through the same numeric
                        ' path. The text is lower-cased before the comparison.
                        Select Case LCase(Trim(strChange))
                            Case "true", Ty("wahr§01528§"), "yes", "y", Ty("ja§01529§"), Ty("j{{a}}§01530§"), "set", Ty("gesetzt§01531§"), "with", Ty("mit§01532§")
                                sngNew = 1
                                strChange = strPrefix & "TRUE"
                            Case "false", Ty("falsch§01533§"), "no", Ty("nein§01534§"), Ty("n{{ein}}§01535§"), "not set", Ty("nicht gesetzt§01536§"), "without", Ty("ohne§01537§")
                                sngNew = 0
                                strChange = strPrefix & "FALSE"
                            Case Else
                                Select Case objFiltChange.meintFieldType
                                    ' For date fields, SetNew parses a date and stores its day
                                    ' number. With an operator the text is a plain number of days,
                                    ' so "+ 7" on LastLearned moves the date a week later.
                                    Case genuFT.LastLearned, genuFT.FirstLearned, genuFT.DateCreated, genuFT.DateChanged
                                        If objFiltChange.meintAction = menuChangeAction.SetNew Then
                                            sngNew = SngOfDtm(CultDtm(strChange))
                                            strChange = strPrefix & CultStr(CultDtm(strChange), False)
                                        Else
                                            sngNew = CultSng(strChange, 0)
                                            strChange = strPrefix & CultStr(CultDbl(strChange, 0))
                                        End If
                                    Case Else
                                        sngNew = CultSng(strChange, 0)
                                        strChange = strPrefix & CultStr(CultDbl(strChange, 0))
                                End Select
                        End Select

                        ' Int fields get CInt of the value, which rounds to even on .5, so 2.5
                        ' gives 2. Sng and Dtm fields keep the Single.
                        Select Case objFiltChange.meintVarType
                            Case menuVarType.Int
                                objFiltChange.mintValInteger = CInt(sngNew)
                            Case menuVarType.Sng, menuVarType.Dtm
                                objFiltChange.msngValSingle = sngNew
                        End Select
                        ChangeApplyAppendFiltChange1(objFiltChange)
                        ' Writing the normalised text back shows the user how the entry was
                        ' interpreted. A later click parses this rewritten form again.
                        mdtabFilter.Rows(intRow)(mstrCOL_STR_CHANGE) = strChange

                    Case Else
                        ' Text fields support only replacing, or appending when the text starts
                        ' with "+", with one optional space after the plus sign.
                        strChange = ObjStr(mdtabFilter.Rows(intRow)(mstrCOL_STR_CHANGE), "", "")
                        If Not StrBeginsWith(strChange, "+", True) Then
                            objFiltChange.meintAction = menuChangeAction.SetNew
                            strPrefix = ""
                        Else
                            objFiltChange.meintAction = menuChangeAction.Add
                            strChange = Mid(strChange, 2)
                            If StrBeginsWith(strChange, " ", True) Then
                                strChange = Mid(strChange, 2)
                            End If
                            strPrefix = "+ "
                        End If
                        ' Only the text between the first and the last apostrophe is used.
                        ' Example: "+ 'abc'" gives Add "abc" and is written back as "+ 'abc'".
                        ' With one apostrophe or none the two positions are equal, so the text is
                        ' taken unchanged.
                        intQuote1 = InStr(strChange, "'")
                        intQuote2 = InStrRev(strChange, "'")
                        If intQuote2 > intQuote1 Then
                            strChange = Mid(strChange, intQuote1 + 1, intQuote2 - intQuote1 - 1)
                        End If
                        objFiltChange.mstrValStr = strChange
                        strChange = strPrefix & "'" & strChange & "'"
                        ChangeApplyAppendFiltChange1(objFiltChange)
                        mdtabFilter.Rows(intRow)(mstrCOL_STR_CHANGE) = strChange
                End Select
            Next

            ' Stops before any filtering when no row produced a change.
            If mintNChange = 0 Then
                MsgBoxWithProgramTitle(Ty("Bitte geben Sie an, wie die ausgewählten V+einträge geändert werden sollen!§01538§"), MsgBoxStyle.OkOnly)
                Exit Sub
            End If

            ' Age and LastLearned both write LastLearned, so a change to both is refused. The
            ' caret moves to the first of those grid rows, and both the normal and the failing
            ' focus path leave the handler.
            If blnAge And blnLastLearned Then
                MsgBoxWithProgramTitle(Ty("Bitte beachten Sie, dass 'Alter' und 'Letztes Lerndatum' eines V+eintrags immer direkt zusammenhängen (z.B. 'Letztes Lerndatum' vorgestern = 'Alter' 2 Tage).§01539§") & " " & Ty("Sie können daher nur in einer Zeile eine Änderung angeben.§01540§"), MsgBoxStyle.OkOnly)
                For intRow = 0 To mdtabFilter.Rows.Count - 1
                    Select Case meintFilterRowFT(intRow)
                        Case genuFT.LastLearned, genuFT.Age
                            Try
                                dgvFilter.CurrentCell = dgvFilter.Rows(intRow).Cells(mstrCOL_STR_CHANGE)
                                SecureSetFocus(dgvFilter)
                                Exit Sub
                            Catch exFocus As Exception
                                Exit Sub
                            End Try
                    End Select
                Next
                Exit Sub
            End If

            ' The entry selection is refreshed from the grid and applied now, so changes hit
            ' exactly the entries the current criteria match.
            FilterRead(blnResult)
            intNFiltered = FilterApply(mSelection, mAct, gUser.mTrainResults, True)
            If intNFiltered = 0 Then
                MsgBoxWithProgramTitle(Ty("Die aktuellen Auswahlkriterien treffen auf keinen V+eintrag in dieser V+datei zu!§01541§"), MsgBoxStyle.OkOnly)
                Exit Sub
            End If

            ' The pointer is restored in the Finally block, including on the early exits below.
            MousePointerHourglass()

            ' Decides once which per-entry result objects must be looked up, so entries are not
            ' queried when no change needs them.
            blnTrainResult = False
            blnTutResult = False
            For intChange = 1 To mintNChange
                Select Case mChange(intChange).meintFieldType
                    Case genuFT.Units, genuFT.Value, genuFT.LastLearned, genuFT.FirstLearned, genuFT.Age
                        blnTrainResult = True
                    Case genuFT.TutNextDate
                        blnTutResult = True
                    Case genuFT.TutPos
                        blnTutResult = True
                    Case genuFT.TutBox
                        blnTutResult = True
                End Select
            Next

            intNChanged = 0
            For intVocID = 1 To mVF.mintVocIDMax
                objFilterSort = mAct.mFilterSorts.ItemOfVocID(intVocID, False)
                If Not objFilterSort Is Nothing Then
                    If objFilterSort.Filter Then
                        row = mVF.mdtabVoc.Rows.Find(intVocID)
                        If Not row Is Nothing Then
                            objTrainResult = Nothing
                            objTutResult = Nothing
                            If blnTrainResult Or blnTutResult Then
                                ' Training results are keyed by a hash of the entry row, tutorial
                                ' results by VocID.
                                intHash = clsVF.Hash(row)
                                If blnTrainResult Then
                                    objTrainResult = gUser.mTrainResults.ItemOfHash(intHash, True)
                                End If
                                If blnTutResult Then
                                    objTutResult = mAct.mTutResults.ItemOfVocID(intVocID, True)
                                End If
                            End If

                            ' Counted once per matched entry, however many changes are applied to
                            ' it.
                            intNChanged = intNChanged + 1

                            For intChange = 1 To mintNChange
                                objChange = mChange(intChange)
                                Select Case objChange.meintFieldType
                                    Case genuFT.Value
                                        intVal = objTrainResult.Value
                                        objChange.ApplyToInteger(intVal)
                                        ' Value is clamped to 0..100 before narrowing to Byte.
                                        ' Example: 90 with "+ 20" gives 110, which is stored as
                                        ' 100.
                                        objTrainResult.Value = CByte(MinMaxInt(intVal, 0, 100))
                                    Case genuFT.Age
                                        ' Age is worked on as days since LastLearned. Example:
                                        ' last learned 3 days ago with "* 2" gives 6, so
                                        ' LastLearned becomes today minus 6 days. MaxSng keeps
                                        ' negative ages from giving future dates, so "- 10" gives
                                        ' today.
                                        sngVal = sngToday - SngOfDtm(objTrainResult.LastLearned.Date)
                                        objChange.ApplyToSingle(sngVal)
                                        ' Int(x + 0.5) rounds to the nearest whole day, with
                                        ' halves going up, so dates land on day boundaries.
                                        sngVal = CSng(Int(sngVal + 0.5))
                                        objTrainResult.LastLearned = DtmOfDbl(sngToday - MaxSng(0, sngVal))
                                    Case genuFT.FirstLearned
                                        sngVal = SngOfDtm(objTrainResult.FirstLearned.Date)
                                        objChange.ApplyToSingle(sngVal)
                                        sngVal = CSng(Int(sngVal + 0.5))
                                        objTrainResult.FirstLearned = DtmOfDbl(sngVal)
                                    Case genuFT.LastLearned
                                        sngVal = SngOfDtm(objTrainResult.LastLearned.Date)
                                        objChange.ApplyToSingle(sngVal)
                                        sngVal = CSng(Int(sngVal + 0.5))
                                        objTrainResult.LastLearned = DtmOfDbl(sngVal)
                                    Case genuFT.Units
                                        intVal = objTrainResult.Units
                                        objChange.ApplyToInteger(intVal)
                                        ' Units is clamped to 0..32767 so CShort cannot overflow.
                                        ' A subtraction below zero stores 0.
                                        objTrainResult.Units = CShort(MinMaxInt(intVal, 0, 32767))
                                    Case genuFT.TutBox

                                    Case genuFT.Book
                                        ' The bookmark flag is handled as 0 or 1 and clamped back.
                                        ' Example: "+ 1" on a set bookmark gives 2, which stays
                                        ' set; "- 1" on an unset one gives -1, which stays unset.
                                        intVal = IIfInt(objFilterSort.Bookmark, 1, 0)
                                        objChange.ApplyToInteger(intVal)
                                        objFilterSort.Bookmark = (MinMaxInt(intVal, 0, 1) = 1)
                                    Case Else
                                        ' Every other field is read from the entry row column
                                        ' named by mstrField and changed by the Apply method
                                        ' matching its storage type. Dates go through Double day
                                        ' values.
                                        Select Case objChange.meintVarType
                                            Case menuVarType.Int
                                                intVal = ObjInt(row(objChange.mstrField), 0, 0)
                                                objChange.ApplyToInteger(intVal)
                                                row(objChange.mstrField) = intVal
                                            Case menuVarType.Sng
                                                sngVal = ObjSng(row(objChange.mstrField), 0, 0)
                                                objChange.ApplyToSingle(sngVal)
                                                row(objChange.mstrField) = sngVal
                                            Case menuVarType.Dtm
                                                dblVal = DblOfDtm(ObjDtm(row(objChange.mstrField)))
                                                objChange.ApplyToDouble(dblVal)
                                                row(objChange.mstrField) = DtmOfDbl(dblVal)
                                            Case menuVarType.Str
                                                strVal = ObjStr(row(objChange.mstrField), "", "")
                                                objChange.ApplyToString(strVal)
                                                row(objChange.mstrField) = strVal
                                        End Select
                                End Select
                            Next
                        End If
                    End If
                End If
            Next
            row = Nothing

            If intNChanged > 0 Then
                ' The chapter data is cleared whenever an entry changed. cmdChapDir_Click prepares
                ' it again when mChapDirs.blnMade is not set.
                mChapDirs.Clear()
            End If

            If intNChanged = 1 Then
                MsgBoxWithProgramTitle(Ty("Die Änderungen wurden an 1 V+eintrag durchgeführt.§01542§"), MsgBoxStyle.OkOnly)
            Else
                MsgBoxWithProgramTitle(Tx(Ty("Die Änderungen wurden an ~1 V+einträgen durchgeführt.§01543§"), CultStr(intNChanged)), MsgBoxStyle.OkOnly)
            End If

            ' Refreshes or clears the shown match count, because the changes may alter which
            ' entries match.
            If BlnOfChk(chkFilterCount) Then
                FilterShowCount(menuFilterCountTask.ForceCalc)
            Else
                FilterShowCount(menuFilterCountTask.Clear)
            End If

        Catch ex As Exception
            ' Any failure in parsing or applying is reported at high level. Changes already made
            ' to earlier entries stay in place.
            ErrorMsg(genuErrorLevel.High, ex, "", "")
        Finally
            MousePointerDefault()
        End Try
    End Sub

    Private Sub cmdChangeDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdChangeDelete.Click
        Dim blnResult As Boolean
        Dim row As DataRow
        Dim intNDeleted, intNFiltered, intVocID As Integer
        Dim strMsg As String
        Dim objFilterSort As clsFilterSort

        Try
            ' The entry count is refreshed first, so the comparison below can tell when every
            ' entry is selected and show the "all entries" wording.
            mVF.CalcNVoc()
            FilterRead(blnResult)
            intNFiltered = FilterApply(mSelection, mAct, gUser.mTrainResults, True)
            If intNFiltered > 0 Then
                If intNFiltered >= mVF.mintNVoc Then
                    strMsg = Ty("Sind Sie sicher, dass Sie alle V+einträge dieser V+datei unwiderruflich löschen möchten?§01544§")
                ElseIf intNFiltered = 1 Then
                    strMsg = Ty("Sind Sie sicher, dass Sie den ausgewählten V+eintrag unwiderruflich löschen möchten?§01545§")
                Else
                    strMsg = Tx(Ty("Sind Sie sicher, dass Sie die ausgewählten ~1 V+einträge unwiderruflich löschen möchten?§01546§"), CultStr(intNFiltered))
                End If
                ' Any answer other than Yes, including Cancel or closing the box, deletes nothing.
                If MsgBoxNormal(strMsg, MsgBoxStyle.YesNoCancel, Ty("V+einträge löschen§01547§")) <> MsgBoxResult.Yes Then
                    Exit Sub
                End If
            Else
                ' Separates an empty file from criteria that match nothing, so each gets its own
                ' message.
                If mVF.mintNVoc = 0 Then
                    MsgBoxWithProgramTitle(Ty("Diese V+datei enthält noch keine V+einträge!§01548§"), MsgBoxStyle.OkOnly)
                Else
                    MsgBoxWithProgramTitle(Ty("Die aktuellen Auswahlkriterien treffen auf keinen V+eintrag in dieser V+datei zu!§01549§"), MsgBoxStyle.OkOnly)
                End If
                Exit Sub
            End If

            intNDeleted = 0
            For intVocID = 1 To mVF.mintVocIDMax
                objFilterSort = mAct.mFilterSorts.ItemOfVocID(intVocID, False)
                If Not objFilterSort Is Nothing Then
                    If objFilterSort.Filter Then
                        row = mVF.mdtabVoc.Rows.Find(intVocID)
                        If Not IsNothing(row) Then
                            ' Deletion goes through DataRow.Delete, so the row follows the
                            ' DataTable row-state rules.
                            row.Delete()
                            intNDeleted = intNDeleted + 1
                        End If
                    End If
                End If
            Next
            row = Nothing

            If intNDeleted > 0 Then
                ' The date/time index is renewed only when at least one row was removed.
                mVF.IndexDateTimeSet()
            End If
            ' Recounts before the status display and the result message, so both show the new
            ' size.
            mVF.CalcNVoc()
            gStatus.Show(mAct, gUser)

            If intNDeleted = 1 Then
                MsgBoxWithProgramTitle(Ty("1 V+eintrag wurde gelöscht.§01550§"), MsgBoxStyle.OkOnly)
            Else
                MsgBoxWithProgramTitle(Tx(Ty("~1 V+einträge wurden gelöscht.§01551§"), CultStr(intNDeleted)), MsgBoxStyle.OkOnly)
            End If

            If BlnOfChk(chkFilterCount) Then
                FilterShowCount(menuFilterCountTask.ForceCalc)
            Else
                FilterShowCount(menuFilterCountTask.Clear)
            End If

        Catch ex As Exception
            ErrorMsg(genuErrorLevel.High, ex, "", Ty("Fehler{{error}} beim Löschen der V+einträge!§01552§"))
        End Try
    End Sub

    Private Sub cmdChangeDouble_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdChangeDouble.Click
        Dim blnResult As Boolean
        Dim col As DataColumn = Nothing
        Dim rowSource As DataRow = Nothing
        Dim rowNew As DataRow = Nothing
        Dim intNDoubled, intNFiltered, intVocID As Integer
        Dim strMsg As String
        Dim intNewID As Integer
        Dim objFilterSort As clsFilterSort

        Try
            mVF.CalcNVoc()
            FilterRead(blnResult)
            intNFiltered = FilterApply(mSelection, mAct, gUser.mTrainResults, True)
            If intNFiltered > 0 Then
                ' Same confirmation flow as deleting. Anything but Yes leaves the entries
                ' unchanged.
                If intNFiltered >= mVF.mintNVoc Then
                    strMsg = Ty("Sind Sie sicher, dass Sie Kopien aller V+einträge dieser V+datei am Ende der V+liste anfügen möchten?§01553§")
                ElseIf intNFiltered = 1 Then
                    strMsg = Ty("Sind Sie sicher, dass Sie eine Kopie des ausgewählten V+eintrags am Ende der V+liste anfügen möchten?§01554§")
                Else
                    strMsg = Tx(Ty("Sind Sie sicher, dass Sie Kopien der ausgewählten ~1 V+einträge am Ende der V+liste anfügen möchten?§01555§"), CultStr(intNFiltered))
                End If
                If MsgBoxNormal(strMsg, MsgBoxStyle.YesNoCancel, Ty("V+einträge verdoppeln§01556§")) <> MsgBoxResult.Yes Then
                    Exit Sub
                End If
            Else
                If mVF.mintNVoc = 0 Then
                    MsgBoxWithProgramTitle(Ty("Diese V+datei enthält noch keine V+einträge!§01557§"), MsgBoxStyle.OkOnly)
                Else
                    MsgBoxWithProgramTitle(Ty("Die aktuellen Auswahlkriterien treffen auf keinen V+eintrag in dieser V+datei zu!§01558§"), MsgBoxStyle.OkOnly)
                End If
                Exit Sub
            End If

            intNDoubled = 0
            ' The For end value is evaluated once in Visual Basic, so copies appended during the
            ' loop get higher IDs and are not copied again.
            For intVocID = 1 To mVF.mintVocIDMax
                objFilterSort = mAct.mFilterSorts.ItemOfVocID(intVocID, False)
                If Not objFilterSort Is Nothing Then
                    If objFilterSort.Filter Then
                        rowSource = mVF.mdtabVoc.Rows.Find(intVocID)
                        If Not rowSource Is Nothing Then
                            ' Access is checked before each copy. When it is refused the loop
                            ' stops, and copies made so far remain.
                            If Not gAccess.AllowsNewEntry(mVF.mdtabVoc, True) Then Exit For

                            ' The maximum ID is recomputed before each copy so it covers copies
                            ' already added. The new entry gets the next ID.
                            mVF.CalcVocIDMax()
                            intNewID = mVF.mintVocIDMax + 1
                            rowNew = mVF.mdtabVoc.NewRow()
                            rowNew("Nr") = intNewID
                            ' Every column except the ID column "Nr" is copied from the source
                            ' entry.
                            For Each col In rowSource.Table.Columns
                                If col.ColumnName <> "Nr" Then
                                    rowNew(col) = rowSource(col)
                                End If
                            Next
                            ' The copy counts as newly created and changed, so both date columns
                            ' get the current value instead of the source's dates.
                            rowNew("DateCreated") = IIfDtm(True, Now.Date, Now)
                            rowNew("DateChanged") = IIfDtm(True, Now.Date, Now)
                            mVF.IndexDateTimeSet()
                            ' The copy's filter/sort record is marked as matching and sorted by
                            ' its new ID, which places it at the end of the list.
                            With mAct.mFilterSorts.ItemOfVocID(intNewID, True)
                                .Filter = True
                                .Sort = intNewID
                            End With
                            mVF.mdtabVoc.Rows.Add(rowNew)
                            intNDoubled = intNDoubled + 1
                        End If
                    End If
                End If
            Next

            mVF.CalcNVoc()
            gStatus.Show(mAct, gUser)

            If intNDoubled = 1 Then
                MsgBoxWithProgramTitle(Ty("1 V+eintrag wurde verdoppelt.§01559§"), MsgBoxStyle.OkOnly)
            Else
                MsgBoxWithProgramTitle(Tx(Ty("~1 V+einträge wurden verdoppelt.§01560§"), CultStr(intNDoubled)), MsgBoxStyle.OkOnly)
            End If
            ' Brings the stored maximum ID up to date after the copies have been added.
            mVF.CalcVocIDMax()

            If BlnOfChk(chkFilterCount) Then
                FilterShowCount(menuFilterCountTask.ForceCalc)
            Else
                FilterShowCount(menuFilterCountTask.Clear)
            End If

        Catch ex As Exception
            ErrorMsg(genuErrorLevel.High, ex, "", Ty("Fehler{{error}} beim Verdoppeln der V+einträge!§01561§"))
        End Try
    End Sub

    Private Sub cmdChangeReset_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdChangeReset.Click
        Dim row As DataRow
        ' "*" is the marker that cmdChangeApply_Click skips as "no change".
        For Each row In mdtabFilter.Rows
            row(mstrCOL_STR_CHANGE) = "*"
        Next
    End Sub

    Private Sub cmdChapDir_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdChapDir.Click
        ' Ignored while mblnChanging is set.
        If mblnChanging Then Exit Sub
        ' The chapter data is built only when mChapDirs reports it is not yet made. Applying
        ' changes clears it.
        If Not mChapDirs.blnMade Then
            ChapDirPrepare()
        End If
        ChapDirShowCount(2)
        ShowControls(False)
    End Sub
End Class
