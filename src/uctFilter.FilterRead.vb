' Builds and reads the filter grid of this user control. FilterPrepare lays out the grid, then
' fills mdtabFilter through FilterPrepareAdd, which records each row's field type and field name
' in the arrays meintFilterRowFT and mstrFilterRowField at the same index as the table row and
' registers range slots in mRange. FilterRead later walks those rows, splits each cell at commas
' and turns each part into a clsFilterCond in mCond. It then writes the normalized text back into
' the cell. Change detection compares against what the previous FilterRead call left in mCond,
' mintLastNCond and the boolean choice, so FilterPrepare has to run first and the arrays must stay
' aligned with the rows.
Option Strict On
Option Explicit On

Imports System.Text

Partial Friend Class uctFilter
	Inherits System.Windows.Forms.UserControl

	''' <summary>
	''' Rebuilds the filter grid from scratch and then calls FilterRangeCalc;
	''' vblnRefreshBeforeRangeCalc makes the control repaint first. Any exception only restores the
	''' mouse pointer, so mblnFilterMade stays unchanged.
	''' </summary>
	Private Sub FilterPrepare(ByVal vblnRefreshBeforeRangeCalc As Boolean)

		Try

			MousePointerHourglass()

			Dim tcol As DataColumn
			Dim eintFieldType As genuFT
			Dim intGridWidthForAll, intWidth_Value, intWidth_Change, intWidth_Range, intWidth_Caption As Integer
			Dim col1, col2, col3, col4 As DataGridViewColumn

			' The change column and its button and panel are shown only when mblnCall_ShowChange
			' is set.
			Dim blnRangeColumnVisible As Boolean = mblnCall_ShowChange

			intWidth_Caption = Pix(112)
			' The space left after the scrollbar and the fixed caption column is shared out. For
			' example, 300 pixels gives 99 per column when three columns are shown (0.33 each) and
			' 150 each when two are shown.
			intGridWidthForAll = CInt(Me.dgvFilter.Width - mintGRID_VSB_WIDTH_PX - intWidth_Caption)
			If blnRangeColumnVisible Then
				'Bereich mit 3 Spalten:
				intWidth_Value = CInt(intGridWidthForAll * 0.33)
				intWidth_Change = CInt(intGridWidthForAll * 0.33)
				intWidth_Range = CInt(intGridWidthForAll * 0.33)
			Else
				'Bereich mit 2 Spalten:
				intWidth_Value = CInt(intGridWidthForAll * 0.5)
				intWidth_Range = CInt(intGridWidthForAll * 0.5)
				intWidth_Change = 0
			End If
			' The buttons under the grid follow the column widths, with a Pix(2) gap between them.
			' MaxInt keeps the change button at least Pix(8) wide even when intWidth_Change is 0.
			cmdResetFilter.Width = intWidth_Value - Pix(2)
			cmdRangeRefresh.Left = cmdResetFilter.Right + Pix(2)
			cmdRangeRefresh.Width = intWidth_Range - Pix(2)
			cmdChangeReset.Left = cmdRangeRefresh.Right + Pix(2)
			cmdChangeReset.Width = MaxInt(intWidth_Change - Pix(2), Pix(8))

			' Binding mdtabFilter creates the four grid columns that are fetched by name below.
			dgvFilter.DataSource = mdtabFilter
			dgvFilter.RowHeadersVisible = False
			dgvFilter.ColumnHeadersDefaultCellStyle.Font = NewSecureFont(dgvFilter.ColumnHeadersDefaultCellStyle.Font, FontStyle.Bold)

			col1 = CType( dgvFilter.Columns.Item(mstrCOL_STR_FIELD_CAPTION), DataGridViewColumn)
			With col1
			.HeaderText = Ty("Feld§01569§")
			.ReadOnly = True
            .Visible = True
			.Width = intWidth_Caption
            .DefaultCellStyle = Me.dgvFilter.RowHeadersDefaultCellStyle
			' All columns are NotSortable, so grid row i always shows table row i. The loop below
			' relies on this when it indexes dgvFilter.Rows with the same intI used for
			' meintFilterRowFT.
			.SortMode = DataGridViewColumnSortMode.NotSortable
			End With

			col2 = CType( dgvFilter.Columns.Item(mstrCOL_STR_VALUE), DataGridViewColumn)
			With col2
			.HeaderText = Ty("Gesuchter Wert§01570§")
			.ReadOnly = False
            .Visible = True
			.Width = intWidth_Value
			.SortMode = DataGridViewColumnSortMode.NotSortable
			End With

			col3 = CType( dgvFilter.Columns.Item(mstrCOL_STR_RANGE), DataGridViewColumn)
			With col3
			.HeaderText = Ty("Wertebereich§01571§")
			.ReadOnly = True
            .Visible = True
			.Width = intWidth_Range
            .DefaultCellStyle = Me.dgvFilter.RowHeadersDefaultCellStyle
			.SortMode = DataGridViewColumnSortMode.NotSortable
			End With

			col4 = CType( dgvFilter.Columns.Item(mstrCOL_STR_CHANGE), DataGridViewColumn)
			With col4
			.HeaderText = Ty("Neuer Wert§01572§")
			.ReadOnly = False
            .Visible = blnRangeColumnVisible
			' A width of 0 (no change column) is below MinimumWidth and makes the grid throw before
			' the rows are built.
			If blnRangeColumnVisible Then .Width = intWidth_Change
			.SortMode = DataGridViewColumnSortMode.NotSortable
			End With
			' mblnChanging stays True while the rows are rebuilt and is set back to False just
			' before FilterRangeCalc.
			mblnChanging = True

			Me.lblFilterHelp.Text = ""
			Me.lblSel.Text = ""
			SetCbo(Me.cboBoole, 0)
			Me.cmdChangeReset.Visible = blnRangeColumnVisible
			Me.pnlChange.Visible = blnRangeColumnVisible

			' Clearing the rows and setting mintNRange to 0 restart both the row indices and the
			' range slots. The field-type arrays are not shrunk; their entries are simply
			' overwritten by index.
			mdtabFilter.Rows.Clear()
			mintNRange = 0
			FilterPrepareAdd(Ty("Bewertung§01573§"), genuFT.Value, "*Value*")
			FilterPrepareAdd(Ty("Erstes Lerndatum§01574§"), genuFT.FirstLearned, "*FirstLearned*")
			FilterPrepareAdd(Ty("Letztes Lerndatum§01575§"), genuFT.LastLearned, "*LastLearned*")
			' The age row uses the same field name as the last-learned row. FilterRead skips one
			' of these two rows depending on the flags that FilterReadTreatNumber returns.
			FilterPrepareAdd(Ty("Alter in Tagen§01576§"), genuFT.Age, "*LastLearned*")
			FilterPrepareAdd(Ty("Lektions-Anzahl§01577§"), genuFT.Units, "*Units*")
            FilterPrepareAdd(Ty("Tutorsystem-Fläche§01578§"), genuFT.TutBox, "*TutBox*")
            FilterPrepareAdd(Ty("Lesezeichen§01579§"), genuFT.Book, "*Book*")
            FilterPrepareAdd(mVF.Lang(1).Caption, genuFT.VocCapt, "L1", "L1")
            FilterPrepareAdd(Tx(Ty("~1-Aufbau§01580§"), mVF.Lang(1).Caption), genuFT.VocEntry, "L1", "L1")
            FilterPrepareAdd(mVF.Lang(2).Caption, genuFT.VocCapt, "L2", "L2")
            FilterPrepareAdd(Tx(Ty("~1-Aufbau§01581§"), mVF.Lang(2).Caption), genuFT.VocEntry, "L2", "L2")
            FilterPrepareAdd(Ty("Erstellt am§01582§"), genuFT.DateCreated, "DateCreated", "DateCreated")
            FilterPrepareAdd(Ty("Geändert am§01583§"), genuFT.DateChanged, "DateChanged", "DateChanged")
            FilterPrepareAdd(Ty("Voc_Nr§01584§"), genuFT.VocID, "Nr", "Nr")
			' Columns of the vocabulary table add rows only for SelRef, SelNum, SelText and
			' SelAttr field types. A SelRef column adds two rows: its number and the name from the
			' referenced table.
			For Each tcol In mVF.mdtabVoc.Columns
                eintFieldType = mVF.GetFieldType(tcol)
                Select Case eintFieldType
                    Case genuFT.SelRef
                        FilterPrepareAdd(Tx(Ty("~1-Nr§01585§"), clsVF.TableOfIDRefColumn(tcol.ColumnName)), eintFieldType, tcol.ColumnName, tcol.ColumnName)
                        FilterPrepareAdd(Tx(Ty("~1-Name§01586§"), clsVF.TableOfIDRefColumn(tcol.ColumnName)), genuFT.RefCont, clsVF.TableOfIDRefColumn(tcol.ColumnName))
                    Case genuFT.SelNum, genuFT.SelText, genuFT.SelAttr
                        FilterPrepareAdd(tcol.ColumnName, eintFieldType, tcol.ColumnName, tcol.ColumnName)
                End Select
            Next tcol

			' Runs after all rows exist, because grid cells can only be styled once the bound rows
			' have been created.
			For intI = 0 To mdtabFilter.Rows.Count - 1
				mdtabFilter.Rows.Item(intI).Item(mstrCOL_STR_CHANGE) = "*"

                ' Change cells are locked for field types where the change column does not apply.
                ' Every other row is explicitly unlocked again.
                Select Case meintFilterRowFT(intI)
                    Case genuFT.TutBox, genuFT.RefCont, genuFT.VocID, genuFT.VocEntry, genuFT.VocCapt
                        dgvFilter.Rows.Item(intI).Cells(mstrCOL_STR_CHANGE).ReadOnly = True
                    Case Else
                        dgvFilter.Rows.Item(intI).Cells(mstrCOL_STR_CHANGE).ReadOnly = False
                End Select

				Select Case meintFilterRowFT(intI)
                    Case genuFT.VocID, genuFT.VocCapt
                        dgvFilter.Rows.Item(intI).Cells(mstrCOL_STR_FIELD_CAPTION).Style.Font = NewSecureFont(dgvFilter.RowHeadersDefaultCellStyle.Font, FontStyle.Bold)
                End Select

            Next intI

            ' Refresh repaints the control at once, so the rebuilt grid is visible before the
            ' range calculation runs.
            If vblnRefreshBeforeRangeCalc Then
                Me.Refresh()
            End If
            MoveFilterCmdAndHelp()

			mblnChanging = False
            FilterRangeCalc(mAct, gUser.mTrainResults)

			MousePointerDefault()
			' Set only after the whole build succeeds; HideForm clears it again.
			mblnFilterMade = True

		Catch excp As Exception

			MousePointerDefault()
		End Try

	End Sub

	''' <summary>
	''' Appends one filter row whose value and change cells start as "*". It stores the type and
	''' field name at the row's index and, for range-capable types, adds a clsFilterRange that
	''' points back to that row index.
	''' </summary>
	Private Sub FilterPrepareAdd(ByVal vstrField As String, ByVal veintFT As genuFT, ByVal vstrFieldName As String, Optional ByVal vstrVocFieldName As String = "")

		Dim blnRange As Boolean
		Dim newrow As DataRow
		Dim intIndexOfInsertion As Integer

		newrow = mdtabFilter.NewRow()
		newrow.Item(mstrCOL_STR_FIELD_CAPTION) = vstrField
		newrow.Item(mstrCOL_STR_VALUE) = "*"

		' VocCapt, SelAttr and RefCont get a fixed alphabetic range text, and VocEntry gets none;
		' none of these four types gets a range slot. Every other type gets a slot.
		Select Case veintFT
            Case genuFT.VocCapt, genuFT.SelAttr, genuFT.RefCont
                newrow.Item(mstrCOL_STR_RANGE) = Ty("A ... Z§01587§")
                blnRange = False
            Case genuFT.VocEntry
                newrow.Item(mstrCOL_STR_RANGE) = ""
                blnRange = False
            Case Else
                newrow.Item(mstrCOL_STR_RANGE) = ""
                blnRange = True
        End Select

        newrow.Item(mstrCOL_STR_CHANGE) = "*"
        mdtabFilter.Rows.Add(newrow)

        ' The index is read back from the table, so the parallel arrays follow the real row
        ' position.
        intIndexOfInsertion = mdtabFilter.Rows.IndexOf(newrow)
        ' The arrays grow one element at a time as rows are appended; existing entries are kept.
        If intIndexOfInsertion > meintFilterRowFT.Length - 1 Then
            ReDim Preserve meintFilterRowFT(intIndexOfInsertion)
            ReDim Preserve mstrFilterRowField(intIndexOfInsertion)
        End If
        meintFilterRowFT(intIndexOfInsertion) = veintFT
        mstrFilterRowField(intIndexOfInsertion) = vstrFieldName

        If blnRange Then
            mintNRange = mintNRange + 1
            ' mRange is used from index 1 upward, because the counter is raised before use. It
            ' grows with five spare slots; for example, the 1st range makes mintMRange 6 when it
            ' was 0.
            If mintNRange > mintMRange Then
				mintMRange = mintNRange + 5
                ReDim Preserve mRange(mintMRange)
			End If
			mRange(mintNRange) = New clsFilterRange(intIndexOfInsertion, vstrVocFieldName, veintFT, VarTypeOfFT(veintFT))
        End If

	End Sub

    ''' <summary>
    ''' Recalculates the highest vocabulary ID, stores the current filter count in the active
    ''' options when both objects exist, and then hides the form and the chapter directory.
    ''' </summary>
    Private Sub HideForm()

		mVF.CalcVocIDMax()

		If mAct IsNot Nothing Then
            If mAct.mOpt IsNot Nothing Then
                mAct.mOpt.mintFiltered = clsFilterSort.FilterCount(mAct.mFilterSorts)
            End If
        End If

        ' Clearing this flag means the next showing has to run FilterPrepare again before
        ' mblnFilterMade is True.
        mblnFilterMade = False

        FormHide(Me, meintForm)

		mChapDirs.blnVisible = False
        picChapDir.Invalidate()
        MousePointerDefault()

    End Sub

    ''' <summary>
    ''' Applies the options and repositions the chapter directory. The chapter directory is redrawn
    ''' only when the control is not being activated and no criteria are being shown.
    ''' </summary>
    Friend Sub SetLevel(ByVal vblnActivating As Boolean)

        OptionsSet()
        MovePicAndVsbChapDir()

        If Not vblnActivating Then
            If Not mblnShowingCrit Then RefreshChapDir(True, True)
        End If

    End Sub

    ''' <summary>
    ''' Joins every non-empty filter value into readable text such as "Bewertung &gt;3 UND L1 =
    ''' 'Haus'". It returns a default caption when no row has a value.
    ''' </summary>
    Private Function FilterCaption() As String

        Dim sb As New StringBuilder
        Dim drow As DataRow
        Dim strValue As String

        For intI = 0 To mdtabFilter.Rows.Count - 1
            drow = mdtabFilter.Rows.Item(intI)
            strValue = Trim(ObjStr(drow.Item(mstrCOL_STR_VALUE), "", ""))
            Select Case strValue
                ' Both an empty cell and the "*" placeholder mean the row does not filter.
                Case "", "*"
                Case Else
                    If sb.Length > 0 Then sb.Append(" " & Ty("UND§01588§") & " ")
                    ' The length check comes after the separator is added, so a caption that grows
                    ' past 255 characters ends with the separator followed by "...".
                    If sb.Length > 255 Then
                        sb.Append("...")
                        Exit For
                    Else
                        sb.Append(ObjStr(drow.Item(mstrCOL_STR_FIELD_CAPTION), "", "") & " ")
                    End If
                    ' A value that starts with <, = or > already carries its comparison. Otherwise
                    ' "= " is added, and quotes are added only when the value holds no apostrophe,
                    ' so text FilterRead has already quoted is not quoted twice.
                    If InStr("<=>", Strings.Left(strValue, 1)) = 0 Then
                        sb.Append("= ")
                        If InStr(strValue, "'") = 0 Then
                            sb.Append("'" & strValue & "'")
                        Else
                            sb.Append(strValue)
                        End If
                    Else
                        sb.Append(strValue)
                    End If
            End Select
        Next intI
        If sb.Length > 0 Then
            Return sb.ToString
        Else
            Return Ty("Datenbankauswahl§01589§")
        End If

    End Function

	'  #################################################################################
	'  ############################### F I L T E R L E S E N ###########################
	'  #################################################################################
	Private Sub FilterRead(ByRef rblnFilterHasChanged As Boolean)

		' intLastBoole is static, so it survives between calls. It starts at 0, which means an
		' unchanged first selection at index 0 does not count as a change.
		Static intLastBoole As Integer
		Dim blnTestingOneStr, blnNumYear, blnNumMin As Boolean
		Dim eintFT As genuFT
		Dim intIFilt, intITestPart, intIperComma As Integer
		Dim strIFilt, strField, strOtherSideValue, strFilterNew As String
		Dim fcondNew As clsFilterCond

        Try

			rblnFilterHasChanged = False
			blnNumMin = False
			blnNumYear = False

			' Conditions are refilled from index 1 on each call. The slots beyond the new count
			' keep their old objects until they are overwritten.
			mintNCond = 0
			For intIFilt = 0 To mdtabFilter.Rows.Count - 1
				eintFT = meintFilterRowFT(intIFilt)

                strIFilt = ObjStr(mdtabFilter.Rows(intIFilt).Item(mstrCOL_STR_VALUE), "", "")

                strField = mstrFilterRowField(intIFilt)

                ' The flags come from FilterReadTreatNumber for an earlier row, so only one of the
                ' two date-based rows produces conditions.
                If eintFT = genuFT.Age And blnNumMin Then
                    'lade, falls bereits *LastLearned* geladen *Age* nichts.
                    GoTo labNextIFilt
                End If

                If eintFT = genuFT.LastLearned And blnNumYear Then
                    'lade, falls bereits *Age* geladen *LastLearned* nichts.
                    GoTo labNextIFilt
				End If

                If Trim(strIFilt) = "" Then
                    GoTo labNextIFilt
				End If

                If Trim(strIFilt) = "*" Then
                    GoTo labNextIFilt
                End If

                Select Case eintFT
                    Case genuFT.Units, genuFT.TutBox, genuFT.Book, genuFT.Value, genuFT.LastLearned, _
                      genuFT.FirstLearned, genuFT.Age, genuFT.VocID, genuFT.Filter, genuFT.Sort, genuFT.DateCreated, genuFT.DateChanged, _
                      genuFT.SelRef, genuFT.SelNum
                        ' Numeric, date and reference types split at every comma. For example,
                        ' "3,5" gives the conditions "3" and "5", and the cell is rewritten as "3,
                        ' 5".
                        strOtherSideValue = strIFilt
                        strFilterNew = ""
                        Do
                            intIperComma = InStr(strOtherSideValue, ",")
                            ' With no comma left, the whole rest is taken and the rest becomes
                            ' empty, which ends the loop.
                            If intIperComma = 0 Then intIperComma = Len(strOtherSideValue) + 1
                            strIFilt = Strings.Left(strOtherSideValue, intIperComma - 1)
                            strOtherSideValue = Mid(strOtherSideValue, intIperComma + 1)
                            If Trim(strIFilt) = "" Then
                                ' nichts tun
                            Else
                                fcondNew = New clsFilterCond(TableOfFT(eintFT, strField), strField, eintFT, VarTypeOfFT(eintFT))
                                ' The blnNumMin and blnNumYear flags are passed here; the Age and
                                ' LastLearned checks above read them.
                                FilterReadTreatNumber(fcondNew, strIFilt, eintFT, blnNumMin, blnNumYear)
                                FilterReadEnterToFiltCond(fcondNew, rblnFilterHasChanged)
                                fcondNew = Nothing
                            End If
                            If strFilterNew <> "" Then strFilterNew = strFilterNew & ", "
                            strFilterNew = strFilterNew & Trim(strIFilt)
                        Loop Until (strOtherSideValue = "")
                        mdtabFilter.Rows.Item(intIFilt).Item(mstrCOL_STR_VALUE) = strFilterNew
                    Case Else
                        ' Text types split only at commas outside apostrophes, so a quoted part
                        ' may itself contain commas.
                        strOtherSideValue = strIFilt
                        strFilterNew = ""
                        Do
                            intIperComma = 0
                            ' Tries each comma in turn until one is preceded by an even number of
                            ' apostrophes. The "*,*" value is never split.
                            Do
                                intIperComma = InStr(intIperComma + 1, strOtherSideValue, ",")
                                If intIperComma > 0 And strOtherSideValue <> "*,*" Then
                                    blnTestingOneStr = False
                                    intITestPart = 0
                                    ' The parity toggles once for each apostrophe up to the first
                                    ' one past the comma, and once more at the end. For "'a,b',c"
                                    ' the comma at 3 fails, because it comes after one apostrophe,
                                    ' and the comma at 6 passes, giving "'a,b'" and "c".
                                    Do
                                        intITestPart = InStr(intITestPart + 1, strOtherSideValue, "'")
                                        blnTestingOneStr = Not blnTestingOneStr
                                    Loop Until (intITestPart = 0 Or intITestPart > intIperComma)
                                Else
                                    intIperComma = Len(strOtherSideValue) + 1
                                    blnTestingOneStr = True
                                End If
                            Loop Until (blnTestingOneStr = True)
                            strIFilt = Strings.Left(strOtherSideValue, intIperComma - 1)
                            strOtherSideValue = Mid(strOtherSideValue, intIperComma + 1)
                            If Trim(strIFilt) = "" Then
                                ' nichts tun
                            Else
                                fcondNew = New clsFilterCond(TableOfFT(eintFT, strField), strField, eintFT, VarTypeOfFT(eintFT))
                                ' The string is passed ByRef, so the cell text becomes the
                                ' normalized form this method produces.
                                FilterReadTreatString(fcondNew, strIFilt)
                                FilterReadEnterToFiltCond(fcondNew, rblnFilterHasChanged)
                                fcondNew = Nothing
                            End If
                            If strFilterNew <> "" Then strFilterNew = strFilterNew & ", "
                            strFilterNew = strFilterNew & Trim(strIFilt)
                        Loop Until (strOtherSideValue = "")
                        mdtabFilter.Rows.Item(intIFilt).Item(mstrCOL_STR_VALUE) = strFilterNew
                End Select

labNextIFilt:
            Next intIFilt

            ' A shorter list also counts as a change, because FilterReadEnterToFiltCond only
            ' detects conditions that were added or differ.
            If mintNCond <> mintLastNCond Then
                mintLastNCond = mintNCond
                rblnFilterHasChanged = True
            End If
            ' Switching the boolean link between conditions counts as a change even when the
            ' conditions themselves are the same.
            If cboBoole.SelectedIndex <> intLastBoole Then
                intLastBoole = cboBoole.SelectedIndex
                rblnFilterHasChanged = True
            End If

        Catch excp As Exception

            ErrorMsg(genuErrorLevel.Medium, excp, "", Ty("Fehler{{error}} beim Lesen des Filters§01590§"))

        End Try

    End Sub

    ''' <summary>
    ''' Reduces any run of &lt;, &gt; and = to a single operator. For example, "=&lt;" becomes
    ''' "&lt;=", "=&gt;" becomes "&gt;=", any mix of &lt; and &gt; becomes "&lt;&gt;", and no symbol
    ''' becomes "=".
    ''' </summary>
    Private Sub FilterReadCorrectCompStr(ByRef rstrCompStr As String)

        Dim strEquals As String = ""

        If InStr(rstrCompStr, "=") > 0 Then strEquals = "="
        If InStr(rstrCompStr, ">") > 0 Then
            If InStr(rstrCompStr, "<") > 0 Then
                rstrCompStr = "<>"
            Else
                rstrCompStr = ">" & strEquals
            End If
        Else
            If InStr(rstrCompStr, "<") > 0 Then
                rstrCompStr = "<" & strEquals
            Else
                rstrCompStr = strEquals
            End If
        End If
        If rstrCompStr = "" Then rstrCompStr = "="

    End Sub

    ''' <summary>
    ''' Appends a condition to mCond, which grows with ten spare slots. The flag is raised when the
    ''' position did not exist in the previous read or the condition stored there differs.
    ''' </summary>
    Private Sub FilterReadEnterToFiltCond(ByVal vNewCond As clsFilterCond, ByRef rblnFilterHasChanged As Boolean)

        mintNCond = mintNCond + 1
        If mintNCond > mintMCond Then
            mintMCond = mintNCond + 10
            ReDim Preserve mCond(mintMCond)
        End If

        If rblnFilterHasChanged Then
        ElseIf mintLastNCond < mintNCond Then
            rblnFilterHasChanged = True
		ElseIf mCond(mintNCond).IsEqualTo(vNewCond) = False Then
			rblnFilterHasChanged = True
		End If
		mCond(mintNCond) = vNewCond
    End Sub

    ''' <summary>
    ''' Parses one text part into vNewCond and rewrites rstrIFilt in canonical quoted form.
    ''' </summary>
    Private Sub FilterReadTreatString(ByVal vNewCond As clsFilterCond, ByRef rstrIFilt As String)

        Dim intIPeakToList, intIPeakFirst, intIApostrophe, intIApostrophe1, intIApostrophe2 As Integer
        Dim strStringFirst, strStringSecond, strComp As String

        strStringSecond = ""
        intIApostrophe = InStr(rstrIFilt, "'")
        If intIApostrophe > 0 Then
            intIApostrophe1 = InStr(intIApostrophe + 1, rstrIFilt, "'")
            ' A missing closing apostrophe is added. For example, "'abc" becomes "'abc'" and gives
            ' the first string "abc".
            If intIApostrophe1 = 0 Then
                rstrIFilt = rstrIFilt & "'"
                intIApostrophe1 = Len(rstrIFilt)
            End If
            strStringFirst = Mid(rstrIFilt, intIApostrophe + 1, intIApostrophe1 - intIApostrophe - 1)
            intIApostrophe2 = InStr(intIApostrophe1 + 1, rstrIFilt, "'")
            ' A third apostrophe starts a second string, and the two strings form an inclusive
            ' range such as "'a' - 'm'".
            If intIApostrophe2 > 0 Then
                intIPeakToList = InStr(intIApostrophe2 + 1, rstrIFilt, "'")
                If intIPeakToList = 0 Then
                    rstrIFilt = rstrIFilt & "'"
                    intIPeakToList = Len(rstrIFilt)
                End If
                strStringSecond = Mid(rstrIFilt, intIApostrophe2 + 1, intIPeakToList - intIApostrophe2 - 1)
                With vNewCond
                    .mstrStrMin = strStringFirst
                    .mstrStrMax = strStringSecond
                    .meintCompTypeMin = menuCompTypeMin.GreaterOrEqual
                    .meintCompTypeMax = menuCompTypeMax.LessOrEqual
                End With
                rstrIFilt = "'" & strStringFirst & "' - '" & strStringSecond & "'"
            Else
                ' A leading apostrophe with only one string means an exact match.
                If intIApostrophe = 1 Then
                    vNewCond.mstrStrMin = strStringFirst
                    vNewCond.meintCompTypeMin = menuCompTypeMin.Equal
                    rstrIFilt = "'" & strStringFirst & "'"
                Else
                    ' Collects the comparison characters in front of the first apostrophe. For
                    ' example, ">= 'M'" yields ">=" and stays ">= 'M'", while "= 'M'" becomes
                    ' "'M'".
                    strComp = ""
                    For intIPeakFirst = 1 To intIApostrophe - 1
                        If InStr("><=", Mid(rstrIFilt, intIPeakFirst, 1)) > 0 Then strComp = strComp & Mid(rstrIFilt, intIPeakFirst, 1)
                    Next intIPeakFirst
                    FilterReadCorrectCompStr(strComp)
                    If strComp = "=" Then
                        rstrIFilt = "'" & strStringFirst & "'"
                    Else
                        rstrIFilt = strComp & " '" & strStringFirst & "'"
                    End If
                    FilterReadSetCompType(vNewCond, strComp, strStringFirst, strStringSecond)
                    vNewCond.mstrStrMin = strStringFirst
                    vNewCond.mstrStrMax = strStringSecond
                End If
            End If
        Else
            ' Unquoted text is trimmed and matched exactly.
            vNewCond.mstrStrMin = Trim(rstrIFilt)
            vNewCond.meintCompTypeMin = menuCompTypeMin.Equal
        End If

    End Sub
End Class
