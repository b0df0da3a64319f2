' Turns the text a user typed into a filter row into comparison settings on a filter condition,
' then runs all conditions over every vocabulary row to count or select the matches.
' FilterReadTreatNumber parses boolean words, ranges and comparison prefixes, uses
' FilterReadSetCompType to pick the comparison kinds, and rewrites the row text into a normalized
' form. A last-learned date and an age in days describe the same fact in opposite directions, so
' parsing either one writes the mirrored expression, built by OtherFilterDate, into the other row
' of mdtabFilter. FilterApply reads the parsed conditions from mCond, ANDs groups of conditions on
' different fields while ORing consecutive conditions on the same field, optionally combines the
' result with each entry's current filter flag, and fills a selection.
Partial Friend Class uctFilter
    Inherits System.Windows.Forms.UserControl

#Region "Fields"

#End Region
#Region "Filter Apply / Select"
    '======
    ' Filter
    '======
    Private Sub FilterReadTreatNumber(ByVal vNewCond As clsFilterCond, ByRef rstrIFilt As String, ByVal veintFT As genuFT, ByRef rblnHasLastLearn As Boolean, ByRef rblnHasAge As Boolean)
        ' Parses the filter text of one numeric, date or boolean row into vNewCond, rewrites
        ' rstrIFilt into its display form and raises the flags for last-learned and age rows; the
        ' clamping at the end runs on every path, including the boolean words.
        Dim intPos As Integer
        Dim strCompStr As String
        Dim strMaxStr As String
        Dim strMinStr As String
        Dim i As Integer, j As Integer
        Dim strRefMinStr As String
        Dim strRefMaxStr As String
        Dim eintCompTypeMinRef As menuCompTypeMin
        Dim eintCompTypeMaxRef As menuCompTypeMax
        Dim lngRef As Integer
        ' For tutor box rows the text is upper-cased and passed through
        ' clsTutResult.SReplaceTutBoxCaption before parsing.
        If veintFT = genuFT.TutBox Then
            rstrIFilt = clsTutResult.SReplaceTutBoxCaption(UCase(rstrIFilt))
        End If
        Select Case LCase(Trim(rstrIFilt))
            ' The true words mean "field is non-zero": min is set to 0 with NotEqual, so any value
            ' other than 0 matches. Only the min field that matches the variable type is reset.
            Case "true", LCase(Ty("wahr§01591§")), "yes", "y", LCase(Ty("ja§01592§")), LCase(Ty("j{{a}}§01593§")), "set", LCase(Ty("gesetzt§01594§")), "with", LCase(Ty("mit§01595§"))
                rstrIFilt = "TRUE"
                Select Case vNewCond.meintVarType
                    Case menuVarType.Int
                        vNewCond.mintIntegerMin = 0
                    Case menuVarType.Sng, menuVarType.Dtm
                        vNewCond.msngSingleMin = 0
                End Select
                vNewCond.meintCompTypeMin = menuCompTypeMin.NotEqual
            ' The false words match only 0, through Equal against a min of 0.
            Case "false", LCase(Ty("falsch§01596§")), "no", LCase(Ty("nein§01597§")), LCase(Ty("n{{ein}}§01598§")), "not set", LCase(Ty("nicht gesetzt§01599§")), "without", LCase(Ty("ohne§01600§"))
                rstrIFilt = "FALSE"
                Select Case vNewCond.meintVarType
                    Case menuVarType.Int
                        vNewCond.mintIntegerMin = 0
                    Case menuVarType.Sng, menuVarType.Dtm
                        vNewCond.msngSingleMin = 0
                End Select
                vNewCond.meintCompTypeMin = menuCompTypeMin.Equal
            Case Else 'Weil true auch negative Zahlen enthalten kann, zweimal abfragen:
                ' A minus counts as a range only when no comparison sign is present; with a sign,
                ' the minus stays part of the number, so "> -5" remains a greater-than test. For
                ' example "3 - 7" gives min "3" and max "7", both inclusive, and the text becomes
                ' "3 - 7". The split uses the first minus in the text.
                If InStr(rstrIFilt, "-") > 0 And InStr(rstrIFilt, "=") = 0 And InStr(rstrIFilt, ">") = 0 And InStr(rstrIFilt, "<") = 0 Then
                    strCompStr = "-"
                    intPos = InStr(rstrIFilt, "-")
                    vNewCond.meintCompTypeMin = menuCompTypeMin.GreaterOrEqual
                    vNewCond.meintCompTypeMax = menuCompTypeMax.LessOrEqual
                    strMinStr = Trim(Microsoft.VisualBasic.Left(rstrIFilt, intPos - 1))
                    strMaxStr = Trim(Mid(rstrIFilt, intPos + 1))
                    rstrIFilt = strMinStr & " - " & strMaxStr
                Else
                    strCompStr = ""
                    strMinStr = ""
                    strMaxStr = ""
                    ' Comparison signs are collected up to the first character that can start a
                    ' number, and everything from there on is the value. Example: ">= 12" gives
                    ' strCompStr ">=" and strMinStr "12". A space between signs is skipped because
                    ' it is neither a sign nor a digit, so "> = 12" also yields ">=".
                    For j = 1 To Len(rstrIFilt)
                        If InStr("<>=", Mid(rstrIFilt, j, 1)) > 0 Then
                            strCompStr = strCompStr & Mid(rstrIFilt, j, 1)
                        End If
                        If InStr("0123456789-.,", Mid(rstrIFilt, j, 1)) > 0 Then
                            strMinStr = Mid(rstrIFilt, j)
                            Exit For
                        End If
                    Next j
                    FilterReadCorrectCompStr(strCompStr)
                    ' A plain equality is shown as the bare value, or "*" when no value was typed;
                    ' other comparisons keep their sign in front of the value.
                    If strCompStr = "=" Then
                        rstrIFilt = IIfStr(strMinStr = "", "*", strMinStr)
                    Else
                        rstrIFilt = strCompStr & " " & strMinStr
                    End If
                    ' After this call a "<" or "<=" condition has its value moved into strMaxStr
                    ' and strMinStr set to zero, which the date cases below rely on.
                    FilterReadSetCompType(vNewCond, strCompStr, strMinStr, strMaxStr)
                End If
                ' Up to here strMinStr and strMaxStr are still text; this block turns them into
                ' the condition's numbers according to the field type.
                Select Case veintFT
                    Case genuFT.LastLearned, genuFT.FirstLearned
                        If strMinStr <> "" Then
                            ' The date is stored as a number for comparison, while the string
                            ' becomes the whole number of days before today, clamped to 0..100000,
                            ' so it can be written into the age row. A date in the future
                            ' therefore gives 0 days.
                            vNewCond.msngSingleMin = IntOfDtm(CultDtm(strMinStr))
                            strMinStr = CultStr(MinMaxInt(CInt(Now.Date.Subtract(CultDtm(strMinStr).Date).TotalDays), 0, 100000))
                        End If
                        If strMaxStr <> "" Then
                            vNewCond.msngSingleMax = IntOfDtm(CultDtm(strMaxStr))
                            strMaxStr = CultStr(MinMaxInt(CInt(Now.Date.Subtract(CultDtm(strMaxStr).Date).TotalDays), 0, 100000))
                        End If
                        ' Only LastLearned has an age counterpart; FirstLearned just stores its
                        ' dates.
                        If veintFT = genuFT.LastLearned Then
                            rblnHasLastLearn = True
                            For i = 0 To mdtabFilter.Rows.Count - 1
                                If meintFilterRowFT(i) = genuFT.Age Then
                                    ' The first age row found receives the mirrored expression, so
                                    ' a last-learned "<=" date becomes an age ">=" in days.
                                    mdtabFilter.Rows(i).Item(mstrCOL_STR_VALUE) = OtherFilterDate(strCompStr, strMinStr, strMaxStr)
                                    Exit For
                                End If
                            Next i
                        End If
                    ' Age is typed in days but matched against the last-learned date, so every
                    ' comparison is flipped: an age above N days means a date before today minus N
                    ' days.
                    Case genuFT.Age
                        eintCompTypeMinRef = menuCompTypeMin.Unused
                        eintCompTypeMaxRef = menuCompTypeMax.Unused
                        strRefMinStr = ""
                        strRefMaxStr = ""
                        ' Example: "> 30" sets only a max of today minus 30 days with Less, and
                        ' "<= 7" (value already in strMaxStr) sets only a min of today minus 7
                        ' days with GreaterOrEqual. For a range the ends swap, because the larger
                        ' age is the earlier date.
                        Select Case strCompStr
                            Case "="
                                eintCompTypeMinRef = menuCompTypeMin.Equal
                                strRefMinStr = strMinStr
                            Case "-"
                                eintCompTypeMinRef = menuCompTypeMin.GreaterOrEqual
                                eintCompTypeMaxRef = menuCompTypeMax.LessOrEqual
                                strRefMinStr = strMaxStr
                                strRefMaxStr = strMinStr
                            Case ">"
                                eintCompTypeMaxRef = menuCompTypeMax.Less
                                strRefMaxStr = strMinStr
                            Case ">="
                                eintCompTypeMaxRef = menuCompTypeMax.LessOrEqual
                                strRefMaxStr = strMinStr
                            Case "<"
                                eintCompTypeMinRef = menuCompTypeMin.Greater
                                strRefMinStr = strMaxStr
                            Case "<="
                                eintCompTypeMinRef = menuCompTypeMin.GreaterOrEqual
                                strRefMinStr = strMaxStr
                            Case "<>"
                                eintCompTypeMinRef = menuCompTypeMin.NotEqual
                                strRefMinStr = strMinStr
                        End Select
                        vNewCond.meintCompTypeMin = eintCompTypeMinRef
                        vNewCond.meintCompTypeMax = eintCompTypeMaxRef
                        ' The reference strings still hold day counts; subtracting them from today
                        ' gives the date bounds.
                        If strRefMinStr <> "" Then
                            vNewCond.msngSingleMin = SngOfDtm(Now.Date.AddDays(-CultInt(strRefMinStr, 0)))
                        End If
                        If strRefMaxStr <> "" Then
                            vNewCond.msngSingleMax = SngOfDtm(Now.Date.AddDays(-CultInt(strRefMaxStr, 0)))
                        End If
                        ' The day counts are then turned into date strings for the last-learned
                        ' row; for "<" and "<=" the zero in strMinStr becomes today's date.
                        If strMinStr <> "" Then strMinStr = CultStr(Now.Date.AddDays(-CultInt(strMinStr, 0)), False)
                        If strMaxStr <> "" Then strMaxStr = CultStr(Now.Date.AddDays(-CultInt(strMaxStr, 0)), False)
                        ' An age condition also sets rblnHasLastLearn, since it is evaluated on
                        ' the last-learned date.
                        rblnHasAge = True
                        rblnHasLastLearn = True
                        For lngRef = 0 To mdtabFilter.Rows.Count - 1
                            If meintFilterRowFT(lngRef) = genuFT.LastLearned Then
                                mdtabFilter.Rows(lngRef).Item(mstrCOL_STR_VALUE) = OtherFilterDate(strCompStr, strMinStr, strMaxStr)
                                Exit For
                            End If
                        Next lngRef
                    ' Created and changed dates are stored as numbers and have no mirrored row.
                    Case genuFT.DateCreated
                        If strMinStr <> "" Then vNewCond.msngSingleMin = IntOfDtm(CultDtm(strMinStr))
                        If strMaxStr <> "" Then vNewCond.msngSingleMax = IntOfDtm(CultDtm(strMaxStr))
                    Case genuFT.DateChanged
                        If strMinStr <> "" Then vNewCond.msngSingleMin = IntOfDtm(CultDtm(strMinStr))
                        If strMaxStr <> "" Then vNewCond.msngSingleMax = IntOfDtm(CultDtm(strMaxStr))
                    ' SelNum is parsed as Single here; every remaining field type falls through to
                    ' integer parsing.
                    Case genuFT.SelNum
                        If strMinStr <> "" Then vNewCond.msngSingleMin = CultSng(strMinStr, 0)
                        If strMaxStr <> "" Then vNewCond.msngSingleMax = CultSng(strMaxStr, 0)
                    Case Else
                        If strMinStr <> "" Then vNewCond.mintIntegerMin = CultInt(strMinStr, 0)
                        If strMaxStr <> "" Then vNewCond.mintIntegerMax = CultInt(strMaxStr, 0)
                End Select
        End Select
        ' Bounds are clamped only where the comparison kind is above zero, so unused ends keep
        ' whatever value they had.
        Select Case veintFT
            Case genuFT.Value, genuFT.Book
                ' Values and bookmarks are clamped to 0..100.
                If vNewCond.meintCompTypeMin > 0 Then vNewCond.mintIntegerMin = MinMaxInt(vNewCond.mintIntegerMin, 0, 100)
                If vNewCond.meintCompTypeMax > 0 Then vNewCond.mintIntegerMax = MinMaxInt(vNewCond.mintIntegerMax, 0, 100)
            ' Date-based fields are clamped to plus or minus 200000 and forced to Single, the type
            ' under which FilterApply reads them from the train results.
            Case genuFT.LastLearned, genuFT.FirstLearned, genuFT.Age
                If vNewCond.meintCompTypeMin > 0 Then vNewCond.msngSingleMin = MinMaxSng(vNewCond.msngSingleMin, -200000, 200000)
                If vNewCond.meintCompTypeMax > 0 Then vNewCond.msngSingleMax = MinMaxSng(vNewCond.msngSingleMax, -200000, 200000)
                vNewCond.meintVarType = menuVarType.Sng
            Case genuFT.Units
                ' Units are clamped to 0..32767.
                If vNewCond.meintCompTypeMin > 0 Then vNewCond.mintIntegerMin = MinMaxInt(vNewCond.mintIntegerMin, 0, 32767)
                If vNewCond.meintCompTypeMax > 0 Then vNewCond.mintIntegerMax = MinMaxInt(vNewCond.mintIntegerMax, 0, 32767)
        End Select
    End Sub
    ''' <summary>
    ''' Chooses the comparison kinds from the normalized sign string. "&gt;" is tested first so that
    ''' "&lt;&gt;" becomes NotEqual rather than a less-than test. A greater-than condition uses only
    ''' the min end and drops any max text. A less-than condition uses only the max end, so the
    ''' typed value moves into rstrMaxStr and rstrMinStr becomes "0". Anything without "&lt;" or
    ''' "&gt;" is equality on the min end.
    ''' </summary>
    Private Sub FilterReadSetCompType(ByVal vNewCond As clsFilterCond, ByVal vstrCompStr As String, ByRef rstrMinStr As String, ByRef rstrMaxStr As String)
        If InStr(vstrCompStr, ">") > 0 Then
            vNewCond.meintCompTypeMax = menuCompTypeMax.Unused
            rstrMaxStr = ""
            If InStr(vstrCompStr, "=") > 0 Then
                vNewCond.meintCompTypeMin = menuCompTypeMin.GreaterOrEqual
            ElseIf InStr(vstrCompStr, "<") > 0 Then
                vNewCond.meintCompTypeMin = menuCompTypeMin.NotEqual
            Else
                vNewCond.meintCompTypeMin = menuCompTypeMin.Greater
            End If
        ElseIf InStr(vstrCompStr, "<") > 0 Then
            rstrMaxStr = rstrMinStr
            rstrMinStr = CultStr(0)
            vNewCond.meintCompTypeMin = menuCompTypeMin.Unused
            If InStr(vstrCompStr, "=") > 0 Then
                vNewCond.meintCompTypeMax = menuCompTypeMax.LessOrEqual
            Else
                vNewCond.meintCompTypeMax = menuCompTypeMax.Less
            End If
        Else
            vNewCond.meintCompTypeMax = menuCompTypeMax.Unused
            vNewCond.meintCompTypeMin = menuCompTypeMin.Equal
        End If
    End Sub
    ''' <summary>
    ''' Builds the text for the mirrored row from the same sign and from bounds already converted
    ''' into the other unit. Each sign is reversed, and two-character signs are accepted in either
    ''' order. A range "a - b" comes back as "b - a". For example "&lt;=" becomes "&gt;= " followed
    ''' by the max string, because less-than input stored its value there. Equality yields the bare
    ''' min value, and an unrecognized sign is kept unchanged in front of the min.
    ''' </summary>
    Private Shared Function OtherFilterDate(ByVal vstrCompStr As String, ByVal vstrMinStr As String, ByVal vstrMaxStr As String) As String
        If vstrCompStr = "-" Then Return vstrMaxStr & " - " & vstrMinStr
        Select Case Microsoft.VisualBasic.Left(vstrCompStr, 2)
            Case "<>", "><"
                vstrCompStr = "<> "
            Case "<=", "=<"
                vstrCompStr = ">= "
            Case ">=", "=>"
                vstrCompStr = "<= "
            Case ">>", ">"
                vstrCompStr = "< "
            Case "<<", "<"
                vstrCompStr = "> "
            Case "==", "="
                vstrCompStr = ""
        End Select
        Select Case vstrCompStr
            Case "> ", ">= " : Return vstrCompStr & vstrMaxStr
            Case Else : Return vstrCompStr & vstrMinStr
        End Select
    End Function

    ''' <summary>Returns the number of voc with the filter</summary>
    ''' <param name="vSelection">Die Instanz vonmclsSelection, in der die markierten Einträge gespeichert werden sollen, oder Nothing</param>
    ''' <param name="vAct">Wird mit intBoolType verknüpft. Wenn es 1 ist, wird nur dort berücksichtigt, wo Act.Filter = True ist.</param>
    ''' <param name="vTrainResults">wird benötigt, wenn nach Lernergebnissen gefiltert wird.</param>
    ''' <returns>Die Anzahl der betroffenen Einträge</returns>
    Private Function FilterApply(ByVal vSelection As clsSelection, ByVal vAct As clsAct, ByVal vTrainResults As clsHashItems(Of clsTrainResult), ByVal vblnSetToFilter As Boolean) As Integer
        ' Evaluates every vocabulary row against mCond(1..mintNCond) and returns the number
        ' accepted. When vSelection is given, it is cleared, filled with the accepted IDs and
        ' hashes, then optionally limited and written back as the act's filter. Bookmark and
        ' filter conditions read vAct, while value, unit and date conditions read vTrainResults;
        ' each source is only touched when a condition of that kind exists.
        Dim lngCount As Integer
        Dim i As Integer
        Dim lngVocID As Integer
        Dim intValue As Integer
        Dim sngValue As Single
        Dim strValue As String
        Dim intLimitCount As Integer
        Dim intBoolType As Integer

        ' Writing the selection back to the filter needs a selection, so that combination is
        ' reported as unexpected; execution still continues.
        If vSelection Is Nothing And vblnSetToFilter Then UnexpectedCase("")
        Try
            lngCount = 0
            mVF.CalcVocIDMax()
            ' With no vocabulary IDs the function exits at once and returns 0.
            If mVF.mintVocIDMax = 0 Then Exit Function

            Dim blnAccepted As Boolean
            Dim blnCur As Boolean
            Dim blnNext As Boolean

            intBoolType = cboBoole.SelectedIndex
            intLimitCount = mTxtLimit.ToInt()
            If Not vSelection Is Nothing Then
                vSelection.Clear()
                ' The size comes from the highest ID, so CalcVocIDMax must run before this.
                vSelection.ReDimItem(mVF.mintVocIDMax + 1)
            End If
            Dim blnUseFilterSort As Boolean = False
            Dim blnUseResults As Boolean = False
            Dim blnUseTutResults As Boolean = False
            ' A pre-pass over the conditions decides which per-row lookups are needed, so
            ' bookmarks, train results and tutor results are fetched only when some condition
            ' reads them. Tutor results count only if the act has them; otherwise tutor box rows
            ' fall back to clsTutResult.TutBoxDefault.
            For i = 1 To mintNCond
                Select Case mCond(i).meintFieldType
                    Case genuFT.Book, genuFT.Filter, genuFT.Sort
                        blnUseFilterSort = True
                    Case genuFT.Units, genuFT.Value, genuFT.LastLearned, genuFT.FirstLearned, genuFT.Age
                        blnUseResults = True
                    Case genuFT.TutNextDate, genuFT.TutPos, genuFT.TutBox
                        If Not vAct Is Nothing Then
                            If Not vAct.mTutResults Is Nothing Then blnUseTutResults = True
                        End If
                End Select
            Next i

            For Each mdrwVoc As DataRow In mVF.mdtabVoc.Rows
                lngVocID = ObjInt(mdrwVoc.Item("Nr"), 0, 0)
                blnAccepted = True
                ' With no conditions every row is accepted before the boolean combination.
                If mintNCond <> 0 Then
                    Dim objTrainResult As clsTrainResult = Nothing
                    Dim objFilterSort As clsFilterSort = Nothing
                    Dim objTutResult As clsTutResult = Nothing
                    If blnUseFilterSort Then
                        objFilterSort = vAct.mFilterSorts.ItemOfVocIDOrEmptyItem(lngVocID)
                    End If
                    If blnUseResults Then
                        objTrainResult = vTrainResults.ItemOfHashOrEmptyItem(clsVF.Hash(mdrwVoc))
                    End If
                    If blnUseTutResults AndAlso Not vAct.mTutResults Is Nothing Then
                        objTutResult = vAct.mTutResults.ItemOfVocID(lngVocID, False)
                    End If

                    ' Consecutive conditions on the same field form an OR group, and the groups
                    ' are ANDed in order.
                    For i = 1 To mintNCond
                        With mCond(i)
                            Select Case .meintVarType
                                Case menuVarType.Int
                                    Select Case .meintFieldType
                                        Case genuFT.Book
                                            intValue = IIfInt(objFilterSort.Bookmark, 1, 0)
                                        Case genuFT.Value
                                            intValue = objTrainResult.Value
                                        Case genuFT.Units
                                            intValue = objTrainResult.Units
                                        Case genuFT.TutBox
                                            If objTutResult Is Nothing Then
                                                intValue = clsTutResult.TutBoxDefault
                                            Else
                                                intValue = objTutResult.TutBox
                                            End If
                                        Case Else
                                            intValue = ObjInt(mdrwVoc.Item(.mstrField), 0, 0)
                                    End Select
                                    blnAccepted = .Matches(intValue)
                                Case menuVarType.Sng
                                    Select Case .meintFieldType
                                        Case genuFT.FirstLearned
                                            sngValue = SngOfDtm(objTrainResult.FirstLearned.Date)
                                        Case genuFT.LastLearned, genuFT.Age
                                            sngValue = SngOfDtm(objTrainResult.LastLearned.Date)
                                        Case Else
                                            sngValue = ObjSng(mdrwVoc.Item(.mstrField), 0, 0)
                                    End Select
                                    blnAccepted = .Matches(sngValue)
                                Case menuVarType.Dtm
                                    ' Date columns are compared in the same Single form used for
                                    ' the parsed bounds.
                                    sngValue = SngOfDtm(ObjDtm(mdrwVoc.Item(.mstrField)))
                                    blnAccepted = .Matches(sngValue)
                                Case menuVarType.Str
                                    If .mstrTable = "Voc" Then
                                        strValue = ObjStr(mdrwVoc.Item(.mstrField), "", "")
                                        Select Case .meintFieldType
                                            Case genuFT.VocCapt
                                                ' In captions, [H61] and [H63] are swapped for
                                                ' control characters before RemoveTags strips the
                                                ' bracketed tags, then restored as literal "[" and
                                                ' "]", so those two escapes survive as brackets in
                                                ' the matched text.
                                                strValue = TagCont(1, strValue, "[lin", "[/lin]", False, "")
                                                strValue = SReplace(strValue, "[H61]", ChrW(1), False)
                                                strValue = SReplace(strValue, "[H63]", ChrW(2), False)
                                                strValue = RemoveTags(strValue, "[", "]")
                                                strValue = SReplace(strValue, ChrW(1), "[", False)
                                                strValue = SReplace(strValue, ChrW(2), "]", False)

                                            Case genuFT.VocEntry
                                                ' Entries drop [H61], [H63] and [par] before
                                                ' TagsOnly handles the remaining bracketed tags.
                                                strValue = SReplace(strValue, "[H61]", "", False)
                                                strValue = SReplace(strValue, "[H63]", "", False)
                                                strValue = SReplace(strValue, "[par]", "", False)
                                                strValue = TagsOnly(strValue, "[", "]", True, False)
                                        End Select
                                    Else
                                        ' Fields from other tables are fetched through the ID
                                        ' stored in the row's reference column for that field.
                                        strValue = mVF.GetTableCont(.mstrTable, ObjInt(mdrwVoc.Item(clsVF.IDRefColumn(.mstrField)), 0, 0), .mstrField)
                                    End If
                                    blnAccepted = .Matches(strValue)
                            End Select 'typ
                            ' Example with conditions A1 and A2 on one field and B on another: if
                            ' A1 fails, A2 is tried because it shares the field. If A1 or A2
                            ' passes, the loop skips the rest of that group and goes on to B. A
                            ' failure whose next condition is on another field ends the row as
                            ' rejected, and so does a failure on the last condition.
                            If blnAccepted Then
                                Do While i < mintNCond
                                    If Not .UsesSameFieldAs(mCond(i + 1)) Then Exit Do
                                    i += 1
                                Loop
                            ElseIf i < mintNCond AndAlso Not .UsesSameFieldAs(mCond(i + 1)) Then
                                Exit For
                            End If
                        End With
                    Next i
                End If

                ' A nonzero cboBoole index combines the new result with the entry's current filter
                ' flag, so vAct is needed here; an entry without a filter-sort item counts as not
                ' filtered. Index 1 keeps the old filter, 2 inverts the new result, and 4 to 15
                ' are OR, AND and XOR of the two with various negations.
                If intBoolType Then
                    Dim filsor As clsFilterSort = vAct.mFilterSorts.ItemOfVocID(lngVocID, False)
                    blnCur = If(filsor Is Nothing, False, filsor.Filter)
                    blnNext = blnAccepted
                    Select Case intBoolType
                        Case 0 : blnAccepted = blnNext '0
                        Case 1 : blnAccepted = blnCur '1
                        Case 2 : blnAccepted = Not blnNext '2
                        Case 3 : blnAccepted = Not blnCur '3 eigentlich wenig sinnvoll

                        Case 4 : blnAccepted = blnCur Or blnNext '1 or 2
                        Case 5 : blnAccepted = blnCur And blnNext '1 and 2
                        Case 6 : blnAccepted = blnCur Xor blnNext '1 xor 2

                        Case 7 : blnAccepted = Not blnCur Or Not blnNext
                        Case 8 : blnAccepted = Not blnCur And Not blnNext
                        Case 9 : blnAccepted = Not blnCur Xor Not blnNext

                        Case 10 : blnAccepted = blnCur Or Not blnNext
                        Case 11 : blnAccepted = blnCur And Not blnNext
                        Case 12 : blnAccepted = blnCur Xor Not blnNext

                        Case 13 : blnAccepted = Not blnCur Or blnNext
                        Case 14 : blnAccepted = Not blnCur And blnNext
                        Case 15 : blnAccepted = Not blnCur Xor blnNext
                    End Select
                End If

                If blnAccepted Then
                    ' The returned count is taken before the limit below is applied.
                    lngCount += 1
                    If Not vSelection Is Nothing Then vSelection.Add(lngVocID, clsVF.Hash(mdrwVoc))
                End If
            Next
            If Not vSelection Is Nothing Then
                ' The limit runs only while the limit panel is shown, using the criterion from
                ' cboLimitCrit and the number in mTxtLimit.
                If pnlLimit.Visible Then vSelection.Limit(mVF, cboLimitCrit.SelectedIndex, mTxtLimit.ToInt(), vAct, vTrainResults)
                If Not vAct Is Nothing Then
                    If Not vAct.mFilterSorts Is Nothing Then
                        ' The selection is written back as the act's filter only when the act has
                        ' filter sorts.
                        If vblnSetToFilter Then vSelection.SetToFilter(vAct, False)
                    End If
                End If
            End If
            Return lngCount

        Catch ex As Exception
            ' Any exception is reported at medium level and the function returns 0, dropping the
            ' partial count, even though the selection may already be cleared and partly filled.
            ErrorMsg(genuErrorLevel.Medium, ex)
            Return 0
        End Try
    End Function
#End Region
End Class
