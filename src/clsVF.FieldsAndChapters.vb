' Lists vocabulary fields in combo boxes, converts field names between the aliases "1"/"2" and the
' language captions, finds the chapter or lesson text of a vocabulary row for the status bar,
' deletes selection tables, and swaps manually set audio and phonetic media for generated auto
' text. It also resets query options, exposes the style sets and decodes the training-content
' flags kept in mstrTrainCont. Most members work on the shared vocabulary table mdtabVoc and the
' dataset mdset. ShowChapter hands each candidate table to ShowChapterAdd until one yields text.
' RemoveOldAudPho passes each row to RemoveOldAudPhoTreatRow, which passes each media type to
' RemoveOldAudPhoTreatVMedType.
Option Compare Binary
Option Strict On
Option Explicit On

Partial Friend Class clsVF

    'Styles

    '********************************************
    'Feldnamen in ein Kombinationsfeld eintragen
    Friend Sub FieldsToCbo(ByVal cbo As ComboBox, Optional ByVal vTextFileFields As clsTextFileFields = Nothing)

        ' Fills the combo in two passes over the columns of mdtabVoc: reference and selection
        ' fields first, then ID-related fields, with a dashed spacer between them. When
        ' vTextFileFields is given, each item goes through its Add with type and table details
        ' instead of straight into cbo.Items. Any exception ends the filling silently, and items
        ' already added stay in the combo.
        Try
            Dim blnAddTextRef As Boolean = False 'Indikator, ob eine Trennlinie nötig ist

            Dim dspacer As New String("-"c, 30) 'Trennlinie

            'Verweis- und Textfelder
            '***********
            Dim dcol As DataColumn, dftFT As genuFT
            For Each dcol In mdtabVoc.Columns 'Vokabeln und Texte

                dftFT = GetFieldType(dcol)

                Select Case dftFT

                    Case genuFT.SelRef
                        ' A SelRef column is listed under the name of the table it points to and
                        ' registered as RefCont, with that table name used for three arguments and
                        ' the column name last.
                        Dim strTableOfIDRef As String = TableOfIDRefColumn(dcol.ColumnName)
                        If Not vTextFileFields Is Nothing Then
                            vTextFileFields.Add(cbo, genuFT.RefCont, strTableOfIDRef, strTableOfIDRef, strTableOfIDRef, dcol.ColumnName)
                        Else
                            cbo.Items.Add(strTableOfIDRef)
                        End If
                        blnAddTextRef = True

                    Case genuFT.SelNum, genuFT.SelText, genuFT.SelAttr
                        If Not vTextFileFields Is Nothing Then
                            vTextFileFields.Add(cbo, dftFT, dcol.ColumnName, mstrTABLE_VOC, dcol.ColumnName)
                        Else
                            cbo.Items.Add(dcol.ColumnName)
                        End If
                        blnAddTextRef = True

                End Select

            Next

            ' The spacer is added only when the first pass found at least one field, so a file
            ' without such fields gets no leading divider.
            If blnAddTextRef Then
                cbo.Items.Add(dspacer)
            End If

            'IDBezugsfelder
            '***********
            For Each dcol In mdtabVoc.Columns 'Vokabeln und Texte

                dftFT = GetFieldType(dcol)

                Select Case dftFT

                    ' SelRef columns show up twice: once in the first pass under the referenced
                    ' table's name, and here under their own column name.
                    Case genuFT.VocID, genuFT.SelRef
                        If Not vTextFileFields Is Nothing Then
                            vTextFileFields.Add(cbo, dftFT, dcol.ColumnName, mstrTABLE_VOC, dcol.ColumnName)
                        Else
                            cbo.Items.Add(dcol.ColumnName)
                        End If

                End Select

            Next


        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' An exact "1" or "2" becomes the caption of that language. Otherwise every "[1]" or "[2]"
    ''' inside the name is expanded; for example, "Voc.[1]" becomes "Voc.[English]" when language 1
    ''' is captioned English. FieldNameAlias performs the reverse mapping.
    ''' </summary>
    Friend Function FieldNameReal(ByVal vstrFieldName As String) As String

        Select Case vstrFieldName
            Case "1"
                vstrFieldName = mLang(1).Caption
            Case "2"
                vstrFieldName = mLang(2).Caption
            Case Else
                vstrFieldName = SReplace(vstrFieldName, "[1]", "[" & mLang(1).Caption & "]", False)
                vstrFieldName = SReplace(vstrFieldName, "[2]", "[" & mLang(2).Caption & "]", False)
        End Select

        Return vstrFieldName

    End Function

    ''' <summary>
    ''' Bracketed captions turn back into "[1]" and "[2]", and a bare name equal to a caption
    ''' becomes "1" or "2". If both languages share a caption, language 1 wins, because it is
    ''' replaced first and Select Case takes the first match. A name that contains "[" is never
    ''' reduced to a bare alias.
    ''' </summary>
    Friend Function FieldNameAlias(ByVal vstrFieldName As String) As String

        If InStr(vstrFieldName, "[") > 0 Then
            vstrFieldName = SReplace(vstrFieldName, "[" & mLang(1).Caption & "]", "[1]", False)
            vstrFieldName = SReplace(vstrFieldName, "[" & mLang(2).Caption & "]", "[2]", False)
        Else
            Select Case vstrFieldName
                Case mLang(1).Caption
                    vstrFieldName = "1"
                Case mLang(2).Caption
                    vstrFieldName = "2"
            End Select
        End If

        Return vstrFieldName

    End Function

    'vstrTableName: z.B. Vokabelbezüge, Kapitel
    'vintElemID: IDUnit, IDChapter
    'vstrElemField: Unit, Chapter
    Friend Function GetTableCont(ByVal vstrTableName As String, _
        ByVal vintElemID As Int32, ByVal vstrElemField As String) As String

        'Inhalt eines Eintrags in einer Tabelle suchen

        Dim drow As DataRow = Nothing
        ' Looks up the row by primary key in the named table and returns the given field as text.
        ' A missing row returns "", and any exception also returns "", for example when the table
        ' or the column does not exist.
        Try
            drow = mdset.Tables(vstrTableName).Rows.Find(vintElemID)
            If Not drow Is Nothing Then
                Return ObjStr(drow.Item(vstrElemField), "", "")
            Else
                Return ""
            End If
        Catch ex As Exception
            Return ""
        Finally
            drow = Nothing
        End Try

    End Function

    'Stellt die aktuelle Zeit in mdtmDateTimeChanged ein.
    Friend Sub IndexDateTimeSet()

        ' Both timestamps receive the same Now value, so right after this call the index time
        ' equals the change time.
        mdtmDateTimeChanged = Now
        mdtmDateTimeChangedIndex = mdtmDateTimeChanged

    End Sub

    Friend Sub ShowChapter(ByVal vAct As clsAct, ByVal vintVocID As Int32, _
        ByVal vUnitOpt As clsUnitOpt, ByVal vOptionsOpt As clsOptionsOpt, ByVal vUser As clsUser)

        ' When chapter display is off or the vocabulary ID is zero or negative, the chapter text
        ' is cleared and the status is still refreshed.
        If Not vOptionsOpt.mblnShowChapter Or vintVocID <= 0 Then
            gStatus.mstrCurChapter = "" 'no chapter
            gStatus.Show(vAct, vUser)
            Return
        End If

        Dim stbStatus As New Text.StringBuilder
        Dim dtab As DataTable = Nothing
        Dim drow As DataRow = Nothing, drowVoc As DataRow = Nothing
        Dim fdrow As Boolean = False
        Dim strTables() As String
        Dim strTmp As String, strTable As String

        ' The search runs in two stages and stops at the first table that yields text. Stage one
        ' tries every table named like a chapter or lesson. Stage two tries the tables listed in
        ' the options. Exit Try jumps straight to the status update, so only that first hit is
        ' shown.
        Try
            'Kapitel- und Lektionstabellen
            For Each dtab In mdset.Tables
                If ShowChapterIsChapName(dtab) Then
                    If ShowChapterAdd(dtab, vintVocID, stbStatus) Then Exit Try
                End If
            Next

            'Weitere Tabellen aus den Einstellungen
            If vAct.mOpt Is Nothing Then Exit Try
            ' The chapter setting is reduced by TagCont and split into one table name per line.
            strTmp = TagCont(1, vAct.mOpt.mstrSetChapDir, "[", "]", False, vbCrLf)
            strTables = Split(strTmp, vbCrLf)
            If strTables Is Nothing OrElse strTables.Length = 0 Then Exit Try
            For Each strTable In strTables
                ' Entries beginning with "*Group-" are skipped. So are ID reference column names,
                ' names with no table in mdset, and chapter-named tables, which stage one already
                ' tried.
                If StrBeginsWith(strTable, "*Group-", True) Then Continue For
                If IsIDRefColumn(strTable) Then Continue For
                dtab = mdset.Tables(strTable)
                If dtab Is Nothing Then Continue For
                If ShowChapterIsChapName(dtab) Then Continue For
                If ShowChapterAdd(dtab, vintVocID, stbStatus) Then Exit Try
            Next

        Catch ex As Exception

        End Try

        ' If no table gave a result, this stays empty and the status shows no chapter.
        gStatus.mstrCurChapter = stbStatus.ToString
        gStatus.Show(vAct, vUser)

    End Sub
    ''' <summary>
    ''' Compares the lowercased table name with fixed chapter and lesson words in several languages,
    ''' with mstrXML_ELEM_CHAPTER, and with two lowercased Ty results.
    ''' </summary>
    Private Function ShowChapterIsChapName(ByVal vdtab As DataTable) As Boolean
        Select Case LCase(vdtab.TableName)
            Case "kapitel", mstrXML_ELEM_CHAPTER, "chapitre", "capitolo", "capitulo"
                Return True
            Case "lektion", "lesson", "leçon", "lezione", "lección", "unit"
                Return True
            Case LCase(Ty("Kapitel§05803§")), LCase(Ty("Lektion{{unit}}§05804§"))
                Return True
        End Select
        Return False
    End Function
    ''' <summary>
    ''' Resolves the text for one vocabulary row from one table according to the table's field type,
    ''' appends it to vstbStatus, and returns True when text was found. An unknown type, a missing
    ''' link column, a missing row or a DBNull link value all return False.
    ''' </summary>
    Private Function ShowChapterAdd(ByVal vdtab As DataTable, ByVal vintVocID As Int32, _
        ByVal vstbStatus As Text.StringBuilder) As Boolean

        Dim stbTmp As New Text.StringBuilder

        Try
            Dim drow As DataRow = Nothing, drowVoc As DataRow = Nothing
            Dim ft As genuFT = TableType(vdtab.TableName)
            If ft = genuFT.Unknown Then Exit Try

            Dim strIDRefColumn As String
            ' SelRef tables are linked through a separate ID column. The other selection types
            ' store their value in a vocabulary column named like the table.
            If ft = genuFT.SelRef Then
                strIDRefColumn = IDRefColumn(vdtab.TableName)
            Else
                strIDRefColumn = vdtab.TableName
            End If
            If Not mdtabVoc.Columns.Contains(strIDRefColumn) Then Exit Try

            drowVoc = Nothing
            drowVoc = mdtabVoc.Rows.Find(vintVocID)
            If drowVoc Is Nothing Then Exit Try 'VocID doesn't exist

            If IsDBNull(drowVoc.Item(strIDRefColumn)) Then Exit Try 'None referenced

            drow = Nothing
            Select Case ft

                ' The vocabulary row holds a key. The table row found by that key supplies the
                ' text from its column named like the table.
                Case genuFT.SelRef
                    drow = vdtab.Rows.Find(ObjInt(drowVoc.Item(strIDRefColumn), 0, 0))
                    If Not drow Is Nothing Then
                        stbTmp.Append(ObjStr(drow.Item(vdtab.TableName), "", ""))
                        Exit Try
                    End If

                ' A table row matches when its non-empty alias occurs anywhere in the vocabulary
                ' value, and all matches are joined with "; ". For example, the value "ab" with
                ' aliases "a" and "b" yields both names. Because this is a substring test, the
                ' alias "a" also matches "ba".
                Case genuFT.SelAttr
                    Dim strID As String = ObjStr(drowVoc.Item(strIDRefColumn), "", "")
                    If strID = "" Then Exit Try
                    For Each drow In vdtab.Rows
                        Dim strAddAlias As String = ObjStr(drow.Item(mstrCOL_STR_ADD_ALIAS), "", "")
                        If strAddAlias = "" Then Continue For
                        If InStr(strID, strAddAlias) <> 0 Then
                            If stbTmp.Length > 0 Then stbTmp.Append("; ")
                            stbTmp.Append(ObjStr(drow.Item(vdtab.TableName), "", ""))
                        End If
                    Next
                    Exit Try

                ' Each table row defines an inclusive range from min to max. A value of 5 matches
                ' both a 1–10 row and a 5–5 row. A DBNull min or max counts as 0.
                Case genuFT.SelNum
                    Dim intID As Single = ObjSng(drowVoc.Item(strIDRefColumn), 0.0F, 0.0F)
                    For Each drow In vdtab.Rows
                        Dim intMin As Single = ObjSng(drow.Item(mstrCOL_SNG_ADD_MIN), 0.0F, 0.0F)
                        Dim intMax As Single = ObjSng(drow.Item(mstrCOL_SNG_ADD_MAX), 0.0F, 0.0F)
                        If intID < intMin Or intID > intMax Then Continue For
                        If stbTmp.Length > 0 Then stbTmp.Append("; ")
                        stbTmp.Append(ObjStr(drow.Item(vdtab.TableName), "", ""))
                    Next
                    Exit Try

                ' Inclusive string range under Option Compare Binary, so the comparison is
                ' ordinal. "Apple" lies between "A" and "B", but "apple" does not, because "a"
                ' sorts after "B".
                Case genuFT.SelText
                    Dim strID As String = ObjStr(drowVoc.Item(strIDRefColumn), "", "")
                    If strID = "" Then Exit Try
                    For Each drow In vdtab.Rows
                        Dim strMin As String = ObjStr(drow.Item(mstrCOL_STR_ADD_MIN), "", "")
                        Dim strMax As String = ObjStr(drow.Item(mstrCOL_STR_ADD_MAX), "", "")
                        If strID < strMin Or strID > strMax Then Continue For
                        If stbTmp.Length > 0 Then stbTmp.Append("; ")
                        stbTmp.Append(ObjStr(drow.Item(vdtab.TableName), "", ""))
                    Next
                    Exit Try

                Case Else
                    UnexpectedCase("")

            End Select

        Catch ex As Exception

        End Try

        ' Backslashes become ": ", so "Unit 3\Travel" shows as "Unit 3: Travel". Text collected
        ' before an exception is still appended here.
        If stbTmp.Length > 0 Then
            vstbStatus.Append(SReplace(stbTmp.ToString, "\", ": ", False))
            Return True 'Kapitel gefunden
        Else
            Return False 'Kapitel noch nicht gefunden
        End If

    End Function

    ''' <summary>
    ''' The field type comes from the first vocabulary column named like the table or like its ID
    ''' reference column. If no column matches, or the type is not a selection type, nothing is
    ''' removed.
    ''' </summary>
    Friend Sub DeleteTable(ByVal vstrTableName As String, Optional ByVal vVFUserOpt As clsVFUserOpt = Nothing)

        'Determine the field type
        Dim dcol As DataColumn, ftFieldType As genuFT = genuFT.Unknown
        For Each dcol In mdtabVoc.Columns
            If dcol.ColumnName = vstrTableName Or dcol.ColumnName = IDRefColumn(vstrTableName) Then
                ftFieldType = GetFieldType(dcol)
                Exit For
            End If
        Next

        Select Case ftFieldType

            Case genuFT.SelRef, genuFT.SelNum, genuFT.SelText, genuFT.SelAttr

                'Remove table
                mdset.Tables.Remove(vstrTableName)

                'Remove column
                If ftFieldType = genuFT.SelRef Then
                    mdtabVoc.Columns.Remove(IDRefColumn(vstrTableName))
                Else
                    mdtabVoc.Columns.Remove(vstrTableName)
                End If

                'Update Fields(x)
                If ftFieldType = genuFT.SelRef Then
                    ' A SelRef table leaves two field-list entries to drop: its ID column in Voc
                    ' and the table's own text column.
                    FieldListsDelete("Voc.[" & IDRefColumn(vstrTableName) & "]")
                    FieldListsDelete(vstrTableName & ".[" & vstrTableName & "]")
                Else
                    FieldListsDelete("Voc.[" & vstrTableName & "]")
                End If

                ' The user option column sets are refreshed only when the caller passes them. The
                ' vocabulary fields are then recalculated in every case.
                If Not vVFUserOpt Is Nothing Then
                    vVFUserOpt.RefreshColsSet(Me)
                End If

                CalcVocFields()

            Case Else
                'No function

        End Select

    End Sub

    '********************************************
    'Stellt die Hauptschreibschrift für eine bestimmte Sprache 1 oder 2 bereit.
    Friend Function MainCS(ByVal vintLang As Int32) As Byte

        ' The stored value must lie between 0 and 255, otherwise CByte throws an
        ' OverflowException.
        Return CByte(mshoMainCS(vintLang))

    End Function

    ''' <summary>
    ''' Walks either all vocabulary rows (index from 0) or the selection items (from 1, looked up by
    ''' VocID, with missing rows skipped). After each step it reports a percentage, so the 3rd of 4
    ''' gives 75.
    ''' </summary>
    Friend Sub RemoveOldAudPho(ByVal vblnLang1 As Boolean, ByVal vblnLang2 As Boolean, _
        Optional ByVal vSelection As clsSelection = Nothing, _
        Optional ByVal vProgress As clsProgress = Nothing, Optional ByVal vStat As clsRemoveAudStat = Nothing)

        Dim int As Int32, drow As DataRow

        If vSelection Is Nothing Then
            For int = 0 To mdtabVoc.Rows.Count - 1
                drow = mdtabVoc.Rows(int)
                If Not drow Is Nothing Then
                    RemoveOldAudPhoTreatRow(drow, vblnLang1, vblnLang2, vStat)
                End If
                If Not vProgress Is Nothing Then
                    ' Using int + 1 makes the last row report exactly 100.
                    vProgress.Value = CDbl((int + 1)) / CDbl((mdtabVoc.Rows.Count)) * 100
                End If
            Next
        Else
            For int = 1 To vSelection.Count
                drow = mdtabVoc.Rows.Find(vSelection.mItem(int).mintVocID)
                If Not drow Is Nothing Then
                    RemoveOldAudPhoTreatRow(drow, vblnLang1, vblnLang2, vStat)
                End If
                If Not vProgress Is Nothing Then
                    vProgress.Value = CDbl((int)) / CDbl((vSelection.Count)) * 100
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' For each requested language, builds a parsed entry from the row text, checks the audio and
    ''' phonetic media of every line, and writes the entry back only if something changed. The GoTo
    ''' skips a language that was not requested.
    ''' </summary>
    Private Sub RemoveOldAudPhoTreatRow(ByVal vdrow As DataRow, ByVal vblnLang1 As Boolean, ByVal vblnLang2 As Boolean, _
        ByVal vStat As clsRemoveAudStat)

        Dim vEntry As clsVEntry
        Dim vblnEntryChanged As Boolean, intLangLoop As Int32
        For intLangLoop = 1 To 2
            vblnEntryChanged = False

            'Exclude current VocLine?
            If intLangLoop = 1 Then
                If Not vblnLang1 Then GoTo ExitForVMedTypeTreatLang
            Else
                If Not vblnLang2 Then GoTo ExitForVMedTypeTreatLang
            End If

            ' Element changes made on vEntry reach the row only through the ToStringV write-back
            ' below.
            vEntry = New clsVEntry(intLangLoop, Me.VEntry(intLangLoop, vdrow), False, False, False, False, Nothing, -1, False, "")

            Dim intLine As Int32
            For intLine = 0 To vEntry.mintNVLin - 1
                Dim vline As clsVLin = vEntry.mVLin(intLine)

                If Not vline.mVMeds Is Nothing Then
                    ' Both media types share one changed flag, so a change in either one causes
                    ' the write-back.
                    RemoveOldAudPhoTreatVMedType(intLangLoop, vline.IsPhr, vline.mstrText, vline.mVMeds.mType(genuMT.Aud), vblnEntryChanged, vStat)
                    RemoveOldAudPhoTreatVMedType(intLangLoop, vline.IsPhr, vline.mstrText, vline.mVMeds.mType(genuMT.Pho), vblnEntryChanged, vStat)
                End If

            Next intLine

            If vblnEntryChanged Then
                Me.VEntry(intLangLoop, vdrow) = vEntry.ToStringV(False)
            End If

ExitForVMedTypeTreatLang:
        Next intLangLoop

    End Sub

    ''' <summary>
    ''' Elements that are already auto text are skipped and not counted. Each manual element is
    ''' counted as found, and auto text is computed for the line. If the media source covers that
    ''' text, the element takes the first auto result, is marked auto, sets the changed flag and is
    ''' counted as removed.
    ''' </summary>
    Friend Sub RemoveOldAudPhoTreatVMedType(ByVal vintLang As Int32, ByVal vblnIsPhr As Boolean, _
        ByVal vstrText As String, ByVal vVMedType As clsVMedType, ByRef rblnEntryChanged As Boolean, _
        ByVal vStat As clsRemoveAudStat)

        If Not vVMedType.HasElem Then Exit Sub

        Dim intElem As Int32
        Dim velem As clsVMedElem, strAutoMedia() As String
        For intElem = 0 To vVMedType.mintNElem - 1
            velem = vVMedType.mElem(intElem)
            If Not velem.mblnIsAutoText Then

                If Not vStat Is Nothing Then
                    With vStat
                        .mintRefsFound += 1
                    End With
                End If

                strAutoMedia = Nothing
                Select Case vVMedType.Type
                    Case genuMT.Pho
                        ' Only Pho uses the phonetic auto type. Every other media type, Aud
                        ' included, uses the audio auto type.
                        strAutoMedia = mAutoTexts(vintLang).AutoText(vblnIsPhr, clsAutoText.menuAutoType.Pho).Result(vstrText, mStysCommon)
                    Case Else
                        strAutoMedia = mAutoTexts(vintLang).AutoText(vblnIsPhr, clsAutoText.menuAutoType.Aud).Result(vstrText, mStysCommon)
                End Select

                If Not strAutoMedia Is Nothing AndAlso strAutoMedia.Length > 0 Then
                    Dim vPhon As clsVPhon
                    Dim blnAllWordsKnown As Boolean
                    Select Case vVMedType.Type
                        Case genuMT.Pho
                            ' For phonetics, coverage means all words are known to the phonetic
                            ' source. For other media types, the source must hold a file or string
                            ' for the text. vPhon is disposed right after the check.
                            vPhon = New clsVPhon(velem.ParentMedType, strAutoMedia(0), True, meintHAPILang(vintLang), mMediaSources(vintLang).Item(genuMT.Pho))
                            blnAllWordsKnown = vPhon.AllWordsKnown
                            vPhon.Dispose()
                        Case Else
                            blnAllWordsKnown = mMediaSources(vintLang)(vVMedType.Type).HasFileOrString(strAutoMedia(0))
                    End Select

                    If blnAllWordsKnown Then
                        velem.mstrText = strAutoMedia(0)
                        velem.mblnIsAutoText = True
                        rblnEntryChanged = True

                        If Not vStat Is Nothing Then
                            With vStat
                                .mintRefsRemoved += 1
                            End With
                        End If
                    End If
                End If
            End If
        Next intElem

    End Sub

    'Bereitet Abfragen vor.
    Friend Sub ResetUnitOpt(ByVal vblnForAncientLanguage As Boolean, _
        Optional ByVal veintSpecialUnitOptSpecific As clsUnitOptSpecific.menuSpecialVF = clsUnitOptSpecific.menuSpecialVF.None)

        ' Turns off the common options. Then, for each of the ten train types and both content
        ' sides, it sets the specific options or turns them off, and finally restores the default
        ' training type.
        Dim intTT As Int32, intLang As Int32, veintTT As genuTT
        mUnitOptCommon.IsActive = False
        For intTT = 1 To 10 'genuTT
            veintTT = CType(intTT, genuTT)
            For intLang = 0 To 1 'Übersetzung, Ziel
                ' And does not short-circuit. The condition holds only for an ancient-language
                ' request on the translation side of Super or Train, and that case takes
                ' precedence over any special preset.
                If vblnForAncientLanguage And _
                    CType(intLang, clsAbf.menuCont) = clsAbf.menuCont.Translation And (veintTT = genuTT.Super Or veintTT = genuTT.Train) Then
                    mUnitOptSpecific(intTT, intLang).SetPrefs(vblnForAncientLanguage, clsUnitOptSpecific.menuSpecialVF.None)
                ElseIf veintSpecialUnitOptSpecific <> clsUnitOptSpecific.menuSpecialVF.None Then
                    mUnitOptSpecific(intTT, intLang).SetPrefs(False, veintSpecialUnitOptSpecific)
                Else
                    mUnitOptSpecific(intTT, intLang).IsActive = False
                End If
            Next intLang
        Next intTT
        meintCurTrainType = clsTrainDef.DefaultTrainType()

    End Sub

    'Bereitet Abfragen eines continuous Unit-durchsuchenden Trainer vor.
    Friend Sub ResetUnitOptCont(ByVal vblnForForms As Boolean, _
        Optional ByVal veintSpecialUnitOptCommon As clsUnitOptCommon.menuSpecialVF = clsUnitOptCommon.menuSpecialVF.None)

        ' Activates the common options. The specific per-type options reset by ResetUnitOpt are
        ' left as they are.
        mUnitOptCommon.IsActive = True
        mUnitOptCommon.SetPrefs(vblnForForms, veintSpecialUnitOptCommon)

    End Sub

    Friend ReadOnly Property Stys() As clsStys
        Get
            ' User styles override the common set whenever they are assigned. Setting StysUser to
            ' Nothing falls back to mStysCommon.
            If Not mStysUser Is Nothing Then
                Return mStysUser
            End If
            Return mStysCommon
        End Get
    End Property
    Friend Property StysUser() As clsStys
        Get
            Return mStysUser
        End Get
        Set(ByVal Value As clsStys)
            mStysUser = Value
        End Set
    End Property
    Friend ReadOnly Property StysCommon() As clsStys
        Get
            Return mStysCommon
        End Get
    End Property

    Friend Sub ChangeStyleShortcut(ByVal vstrOldSc As String, ByVal vstrNewSc As String)

        Dim drowVoc As DataRow = Nothing
        Try
            ' Identical shortcuts change nothing. Otherwise both are turned into tags and replaced
            ' in both entries of every vocabulary row. An error is reported at High level, and
            ' rows changed before it stay changed.
            If vstrOldSc = vstrNewSc Then Exit Try

            vstrOldSc = clsSty.Tag(vstrOldSc)
            vstrNewSc = clsSty.Tag(vstrNewSc)

            Dim int As Int32, strEntry As String, blnChanged As Boolean
            For Each drowVoc In mdtabVoc.Rows
                For int = 1 To 2
                    blnChanged = False
                    strEntry = VEntry(int, drowVoc)
                    ' Entries that do not contain the old tag are not written back.
                    If InStr(strEntry, vstrOldSc) > 0 Then
                        strEntry = SReplace(strEntry, vstrOldSc, vstrNewSc, False)
                        VEntry(int, drowVoc) = strEntry
                    End If
                Next
            Next

        Catch ex As Exception
            ErrorMsg(genuErrorLevel.High, ex, "", "")
        Finally
            drowVoc = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' An existing non-zero ID is kept, while 0 or DBNull gets the current maximum plus one. For
    ''' Voc, the maximum is recalculated first, so a maximum of 41 gives 42. Other tables use
    ''' IDMaxOfTable and their own ID column.
    ''' </summary>
    Friend Function IDEnsure(ByVal vdrow As DataRow, Optional ByVal vstrTableName As String = mstrTABLE_VOC) As Int32

        Dim intID As Int32
        If vstrTableName = mstrTABLE_VOC Then
            intID = ObjInt(vdrow.Item(mstrCOL_INT_ID), 0, 0)
            If intID = 0 Then
                CalcVocIDMax()
                intID = mintVocIDMax + 1
                vdrow.Item(mstrCOL_INT_ID) = intID
            End If
        Else
            intID = ObjInt(vdrow.Item(IDColumn(vstrTableName)), 0, 0)
            If intID = 0 Then
                intID = IDMaxOfTable(vstrTableName) + 1
                vdrow.Item(IDColumn(vstrTableName)) = intID
            End If
        End If

        Return intID

    End Function

    '****
    'Localized Settings
    'when new file is introduced for localization, localized settings must be changed!
    Friend ReadOnly Property SeparateWrdByPar() As Boolean
        Get
            ' Returns True only for this one training file name, and False for any other file.
            Select Case mstrTrainFile
                Case "Eng-Red-20060401-000000-LKG"
                    Return True
            End Select
            Return False
        End Get
    End Property
    Friend ReadOnly Property AllowDirection1To2() As Boolean
        Get
            ' The first character of mstrTrainCont encodes word translation: "1" means 1 to 2, "2"
            ' means 2 to 1, and "3" means both directions.
            Return Mid(mstrTrainCont, 1, 1) = "1" Or Mid(mstrTrainCont, 1, 1) = "3"
        End Get
    End Property
    Friend ReadOnly Property AllowDirection2To1() As Boolean
        Get
            Return Mid(mstrTrainCont, 1, 1) = "2" Or Mid(mstrTrainCont, 1, 1) = "3"
        End Get
    End Property
    Friend Property AllowTranslation() As Boolean
        Get
            ' Returns True when any of characters 1, 3, 5 and 7 is not "0". "10000000" gives
            ' "1000" and therefore True. Mid returns "" past the end, so a shorter string never
            ' equals "0000".
            Return Mid(mstrTrainCont, 1, 1) & _
                Mid(mstrTrainCont, 3, 1) & _
                Mid(mstrTrainCont, 5, 1) & _
                Mid(mstrTrainCont, 7, 1) <> "0000"
        End Get
        Set(ByVal Value As Boolean)
            ' False zeroes the odd positions and keeps the even ones, so "31203000" becomes
            ' "01000000". Setting True changes nothing.
            If Not Value Then
                mstrTrainCont = "0" & Mid(mstrTrainCont, 2, 1) & _
                    "0" & Mid(mstrTrainCont, 4, 1) & _
                    "0" & Mid(mstrTrainCont, 6, 1) & _
                    "0" & Mid(mstrTrainCont, 8, 1)
            End If
        End Set
    End Property
    Friend ReadOnly Property AllowsWrdTranslation(ByVal vintSourceLang As Int32) As Boolean
        Get
            ' Uses the same position-1 code as the direction properties. Any source other than 1
            ' is treated as language 2.
            Dim strCont As String = Mid(mstrTrainCont, 1, 1)
            Select Case vintSourceLang
                Case 1 : Return strCont = "1" Or strCont = "3"
                Case Else : Return strCont = "2" Or strCont = "3"
            End Select
        End Get
    End Property
    Friend ReadOnly Property AllowsPhrTranslation(ByVal vintSourceLang As Int32) As Boolean
        Get
            ' Phrase translation uses position 3 with the same 1, 2 and 3 code.
            Dim strCont As String = Mid(mstrTrainCont, 3, 1)
            Select Case vintSourceLang
                Case 1 : Return strCont = "1" Or strCont = "3"
                Case Else : Return strCont = "2" Or strCont = "3"
            End Select
        End Get
    End Property
    Friend ReadOnly Property AllowsWrdForms(ByVal vintLang As Int32) As Boolean
        Get
            ' Word forms use position 2: "1" means language 1, "2" means language 2, and "3" means
            ' both. Any vintLang other than 1 counts as language 2.
            Select Case vintLang
                Case 1 : Return Mid(mstrTrainCont, 2, 1) = "1" Or Mid(mstrTrainCont, 2, 1) = "3"
                Case Else : Return Mid(mstrTrainCont, 2, 1) = "2" Or Mid(mstrTrainCont, 2, 1) = "3"
            End Select
        End Get
    End Property
    Friend ReadOnly Property AllowsPhrGaps(ByVal vintLang As Int32) As Boolean
        Get
            ' Phrase gaps use position 4 with the same per-language code.
            Select Case vintLang
                Case 1 : Return Mid(mstrTrainCont, 4, 1) = "1" Or Mid(mstrTrainCont, 4, 1) = "3"
                Case Else : Return Mid(mstrTrainCont, 4, 1) = "2" Or Mid(mstrTrainCont, 4, 1) = "3"
            End Select
        End Get
    End Property

End Class
