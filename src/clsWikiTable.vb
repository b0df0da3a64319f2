' Parses one wiki table from a page's text lines into rows, derives its columns and table type,
' validates them, and imports vocabulary rows into the vocabulary DataTable as tagged entry text.
' The constructor builds the rows, and CalcCols must come next because it fills mCol, mColOfType,
' mColRef, meintType and mblnIsValid, which every later step reads. MatchRefCols then binds each
' vocabulary foreign-key column to a category table of the same page, which must already have run
' its own CalcCols. ImportVocCont runs last and writes one DataRow per entry. It pushes each cell
' through ImportTreatBlock, which splits the cell into sense units and runs the text through the
' bracket, style and gap helpers in a fixed order.
Option Strict On
Option Explicit On

Imports System.Text

''' <summary>
''' One table of a wiki page. The same class holds category tables, which other tables' reference
''' columns look up by title, and vocabulary tables, which are imported.
''' </summary>
Friend Class clsWikiTable

    ''' <summary>
    ''' Table kinds. VF_Cat is a generic category kind that a more specific category column can
    ''' refine to VF_CatRef, VF_CatAttr, VF_CatNum or VF_CatText. A table still left at VF_Cat after
    ''' CalcCols is rejected.
    ''' </summary>
    Friend Enum menuType As Integer
        Unknown
        Index1Natives
        Index2Pairs
        Index3Files
        VF_Voc
        VF_Cat
        VF_CatRef
        VF_CatAttr
        VF_CatNum
        VF_CatText
        VF_Info
        VF_Abbrevs
        VF_ComplexData
    End Enum

    ''' <summary>
    ''' Highest title level tracked, so mTitle has slots 0 to 7.
    ''' </summary>
    Private Const mintM_TITLE As Integer = 7
    ''' <summary>
    ''' Control characters that stand for "[" and "]" between ImportTreatBrack1 and
    ''' ImportTreatBrack2, so that ImportTreatGap can find bracket pairs without them being mistaken
    ''' for other text.
    ''' </summary>
    Private Const mchrBR1_TEMP As Char = Chr(1)
    Private Const mchrBR2_TEMP As Char = Chr(2)
    ''' <summary>
    ''' Markers for the protected "{[" and "]}" pairs. ImportTreatGap never searches for these, so
    ''' protected brackets never become gaps.
    ''' </summary>
    Private Const mchrNOGAP_BR1_TEMP As Char = Chr(4)
    Private Const mchrNOGAP_BR2_TEMP As Char = Chr(5)

    Friend mParentPage As clsWikiPage
    Friend mintFirstLine As Integer
    ''' <summary>
    ''' Page title count at construction time. It is the starting point of the backward title scan.
    ''' </summary>
    Friend mintITitle As Integer
    Friend mstrDescription As String
    ''' <summary>
    ''' Indexed by title level. Each slot holds the nearest preceding title of that level that is
    ''' shallower than every title found after it, so the filled slots form the chain of enclosing
    ''' sections.
    ''' </summary>
    Friend mTitle(mintM_TITLE) As clsWikiTitle
    Friend mTopTitle As clsWikiTitle
    ''' <summary>
    ''' Text of the shallowest enclosing title. MatchRefCols compares it, ignoring case, with a
    ''' reference column's table name.
    ''' </summary>
    Friend mstrTitle As String
    ''' <summary>
    ''' Set only when the first valid row is a header row. Otherwise the table has no header and all
    ''' rows sit in mRow.
    ''' </summary>
    Friend mHeader As clsWikiTableRow
    ''' <summary>
    ''' Starts with one slot and grows by about half when full. Only the first mintNRow slots are
    ''' used.
    ''' </summary>
    Friend mRow(0) As clsWikiTableRow
    Friend mintNRow As Integer
    ''' <summary>
    ''' Cell count of the widest row or header. CalcCols creates exactly this many columns.
    ''' </summary>
    Friend mintNCellMax As Integer
    Friend mCol() As clsWikiTableCol
    Friend mintNCol As Integer
    ''' <summary>
    ''' Vocabulary reference columns accepted in the second pass of CalcCols, kept distinct by
    ''' reference table name without regard to case. The array grows by one slot per accepted
    ''' column.
    ''' </summary>
    Private mColRef() As clsWikiTableCol
    Private mintNColRef As Integer
    ''' <summary>
    ''' Indexed by the column type's integer value. It holds the first column seen of each type in
    ''' the current pass, and is how CalcCols detects duplicate column types.
    ''' </summary>
    Private mColOfType(34) As clsWikiTableCol
    Friend meintType As menuType
    ''' <summary>
    ''' Category field type derived from the table type. It is assigned only when CalcCols ends
    ''' valid, and MatchRefCols copies it into matching reference columns.
    ''' </summary>
    Friend meintRefFT As genuFT
    Friend mCatCont As clsCatCont
    ''' <summary>
    ''' Cleared by any structural error. MatchRefCols skips the table when it is false, and it is
    ''' also the rule other tables use to ignore this one.
    ''' </summary>
    Private mblnIsValid As Boolean

    ''' <summary>
    ''' Parses the table lines vintTableStart..vintTableEnd into rows, takes the text between the
    ''' previous text position and the table start as the description, and records which page titles
    ''' enclose the table.
    ''' </summary>
    Friend Sub New(ByVal vParentPage As clsWikiPage, ByVal vstrWTLine() As String, ByVal vintTextStartLine As Integer, ByVal vintTextStartPos As Integer, ByVal vintTableStart As Integer, ByVal vintTableEnd As Integer, ByVal vLog As clsWikiLog)

        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim intIFrom As Integer
        Dim objTitleCur As clsWikiTitle
        Dim sbDescription As StringBuilder
        Dim blnIsHeader As Boolean
        Dim objRow As clsWikiTableRow

        mParentPage = vParentPage
        mintFirstLine = vintTableStart
        meintType = menuType.Unknown
        'Table Titles
        mintITitle = mParentPage.mintNTitle
        intIFrom = -1
        k = mintITitle
        j = mintM_TITLE + 1
        mTopTitle = Nothing
        mstrTitle = ""
        With mParentPage
            Do While k > 0
                objTitleCur = .mTitle(k)
                With objTitleCur
                    If .mintLevel < j Then
                        j = .mintLevel
                        mTitle(j) = objTitleCur
                        mTopTitle = objTitleCur
                        mstrTitle = .mstrText
                    End If
                End With
                k -= 1
            Loop
        End With

        '[Table Description]
        sbDescription = New StringBuilder
        ' The description exists only when text precedes the table. The first line is taken from
        ' the given 1-based column onward and the later lines are passed through ReadText.
        ' Otherwise mstrDescription keeps its default.
        If vintTextStartLine < vintTableStart Then
            sbDescription.AppendLine(Mid(vstrWTLine(vintTextStartLine), vintTextStartPos))
            For i = vintTextStartLine + 1 To vintTableStart - 1
                sbDescription.AppendLine(clsWiki.ReadText(vstrWTLine(i), False, False))
            Next i

            mstrDescription = sbDescription.ToString
        End If

        '[Table Rows]
        intIFrom = -1
        ' intIFrom marks the first line of the pending row. Each "|-" line, and the end line
        ' itself, closes the row spanning intIFrom..i-1. Example: start 10, "|-" on 11, "|a" on
        ' 12, "|-" on 13, "|b" on 14, end 15. At i=11 nothing is pending yet, at i=13 the row
        ' 12..12 is built, and at i=15 the row 14..14 is built.
        For i = vintTableStart + 1 To vintTableEnd
            If (i < vintTableEnd) And (Not StrBeginsWith(vstrWTLine(i), "|-", True)) Then
                Continue For
            ElseIf i <= intIFrom Then
                vLog.AppendLine(clsWikiLog.menuType.Warning, intIFrom, Ty("Leere Tabellenzeile§07299§"))
            ElseIf intIFrom >= 0 Then
                objRow = New clsWikiTableRow(Me, vstrWTLine, intIFrom, i - 1, blnIsHeader, vLog)
                With objRow
                    If Not .IsValid Then
                        vLog.AppendLine(clsWikiLog.menuType.Err, intIFrom, Ty("Leere oder ungültige Tabellenzeile§07300§"))
                    ElseIf (mintNRow = 0) And (blnIsHeader <> False) Then
                        mHeader = objRow
                    Else
                        If blnIsHeader Then
                            vLog.AppendLine(clsWikiLog.menuType.Warning, intIFrom, Ty("Tabellenüberschriften sind nur in der obersten Tabellenzeile erlaubt§07301§"))
                        End If
                        If mintNRow >= mRow.Length Then
                            ' Growth example: mRow starts with length 1. When the second row
                            ' arrives (mintNRow=1), CInt(1.5) rounds to 2 and the array grows to
                            ' length 3. At mintNRow=3 it grows to CInt(4.5)=4, which gives length
                            ' 5.
                            ReDim Preserve mRow(CInt(1.5 * mintNRow))
                        End If
                        mRow(mintNRow) = objRow
                        mintNRow += 1
                    End If
                End With
            End If
            ' Set on every loop pass, including skipped lines, but only a separator line or the
            ' end line reads it. By then it points just past the last separator.
            intIFrom = i + 1
        Next i

        ' The widest row decides the column count, so rows with fewer cells simply have no cell in
        ' the trailing columns.
        With Me
            .mintNCellMax = 0
            If .mHeader IsNot Nothing Then
                .mintNCellMax = MaxInt(.mintNCellMax, .mHeader.mintNCell)
            End If
            For i = 0 To .mintNRow - 1
                .mintNCellMax = MaxInt(.mintNCellMax, .mRow(i).mintNCell)
            Next i
        End With

        ' A table with a header or at least one data row counts as valid until CalcCols finds
        ' more.
        mblnIsValid = Not (mHeader Is Nothing) Or (mintNRow > 0)

    End Sub

    ''' <summary>
    ''' Disposes each stored data row and column and clears its slot. Only the first mintNRow and
    ''' mintNCol entries are touched.
    ''' </summary>
    Friend Sub Dispose()

        Dim i As Integer

        For i = 0 To mintNRow - 1
            mRow(i).Dispose()
            mRow(i) = Nothing
        Next i
        For i = 0 To mintNCol - 1
            mCol(i).Dispose()
            mCol(i) = Nothing
        Next i

    End Sub

    ''' <summary>
    ''' Builds one column per cell position and settles each column's type over two passes. It
    ''' derives the table type from the column types, checks that each type's required columns are
    ''' present, and finally sets meintRefFT. Rows must already exist, so this runs after the
    ''' constructor and before MatchRefCols or ImportVocCont.
    ''' </summary>
    Friend Sub CalcCols(ByVal vLog As clsWikiLog, ByVal veintPageType As clsWikiPage.menuType)

        Dim i As Integer
        Dim j As Integer
        Dim intPass As Integer
        Dim objRowHeader As clsWikiTableRow
        Dim colCur As clsWikiTableCol
        Dim eintTableTypeCur As menuType
        Dim blnMismatch As Boolean
        Dim intI1 As Integer
        Dim blnTestValid As Boolean
        Dim blnRetError As Boolean

        objRowHeader = mHeader
        mintNCol = mintNCellMax

        'Spalten ermitteln und Spaltentyp aus dem Spaltentitel bestimmen (wenn möglich):
        If mintNCol > 0 Then
            ' With zero columns mCol stays unallocated, and the loops below do not run.
            ReDim mCol(mintNCol - 1)
        End If
        ' A column beyond the header's width, or any column when there is no header, gets the
        ' table's first line for its messages and no header cell from which to read a type.
        For i = 0 To mintNCol - 1
            If objRowHeader Is Nothing Then
                mCol(i) = New clsWikiTableCol(Me, i, mintFirstLine, vLog, veintPageType, Nothing)
            ElseIf i >= objRowHeader.mintNCell Then
                mCol(i) = New clsWikiTableCol(Me, i, mintFirstLine, vLog, veintPageType, Nothing)
            Else
                mCol(i) = New clsWikiTableCol(Me, i, objRowHeader.mCell(i).mintFirstLine, vLog, veintPageType, objRowHeader.mCell(i))
            End If
        Next i

        'Tabellentyp auswerten, Falschzuordnungen feststellen:
        meintType = menuType.Unknown    'Wird beim ersten geprüften Spaltentyp an Stelle von 'Unknown' eingetragen (evaluiert).

        'Spaltentitel und Spaltentyp auswerten
        For intPass = 1 To 2

            ' Cleared at the start of each pass, so duplicate-type detection only compares columns
            ' within the same pass.
            For intI1 = 0 To 33
                mColOfType(intI1) = Nothing     'Merker für jeden im Kopf der Tabelle angetroffenen Spaltentyp
            Next intI1

            '...je Spalte
            For i = 0 To mintNCol - 1

                colCur = mCol(i)
                If colCur.meintType = clsWikiTableCol.menuType.Unknown Then
                    If intPass = 2 Then
                        vLog.AppendLine(clsWikiLog.menuType.Err, colCur.mintFirstLine, Ty("Spaltentyp konnte nicht identifiziert werden. Bitte kennzeichnen Sie diese Spalte mit einem Spaltentyp!§07302§"))
                    End If

                Else
                    eintTableTypeCur = colCur.TableType  'Das ist der Spaltentyp; z.B. VF_CatRef...
                    ' The first typed column fixes the table type. Mixing rules: VF_Cat followed
                    ' by VF_CatNum refines the type to VF_CatNum. VF_CatNum followed by VF_Cat
                    ' keeps VF_CatNum. VF_CatRef followed by VF_CatNum is a mismatch, which is
                    ' logged and makes the table invalid.
                    If meintType = menuType.Unknown Then
                        meintType = eintTableTypeCur
                    ElseIf meintType <> eintTableTypeCur Then
                        '...das "Mischen" von verschiedenen Kategorien ist erlaubt.
                        '...ansonsten aber keine gemeinsamen Spaltentypen mischen!
                        blnMismatch = True
                        Select Case eintTableTypeCur
                            Case menuType.VF_Cat
                                Select Case meintType
                                    Case menuType.VF_CatRef, menuType.VF_CatAttr, _
                                        menuType.VF_CatNum, menuType.VF_CatText
                                        blnMismatch = False
                                End Select
                            Case menuType.VF_CatRef, menuType.VF_CatAttr, _
                                menuType.VF_CatNum, menuType.VF_CatText
                                If meintType = menuType.VF_Cat Then
                                    meintType = eintTableTypeCur
                                    blnMismatch = False
                                End If
                        End Select
                        If blnMismatch Then
                            vLog.AppendLine(clsWikiLog.menuType.Err, colCur.mintFirstLine, Tx(Ty("Tabellen vom Typ '~1' können keine Spalten vom Typ '~2' enthalten!§07303§"), _
                                                                NameOfType(meintType), colCur.Key))
                            mblnIsValid = False
                        End If
                    End If

                    'V-Fremdschlüsselspalte?
                    If colCur.meintType = clsWikiTableCol.menuType.Voc_Ref Then
                        If intPass = 2 Then
                            'doppelte Fremdschlüsselspalte melden...
                            blnTestValid = False
                            ' Two reference columns naming the same table, ignoring case, are
                            ' rejected. A column with no table name is never treated as a
                            ' duplicate and is appended anyway, and MatchRefCols later invalidates
                            ' it.
                            If Not String.IsNullOrEmpty(colCur.mstrRefTable) Then
                                For j = 0 To mintNColRef - 1
                                    If UCase(mColRef(j).mstrRefTable) = UCase(colCur.mstrRefTable) Then
                                        blnTestValid = True
                                    End If
                                Next
                            End If
                            If blnTestValid Then
                                vLog.AppendLine(clsWikiLog.menuType.Err, colCur.mintFirstLine, Tx(Ty("Spaltentitel '~1': Diese Spalte ist doppelt!§07304§"), _
                                                                colCur.mstrRefTable))
                                colCur.IsValid = False
                            Else
                                ReDim Preserve mColRef(mintNColRef)
                                mColRef(mintNColRef) = colCur
                                mintNColRef += 1
                            End If
                        End If
                    Else
                        ' The first column of each type is kept, and any further column of that
                        ' type is logged and makes the whole table invalid.
                        If mColOfType(colCur.meintType) Is Nothing Then
                            mColOfType(colCur.meintType) = colCur
                        Else
                            vLog.AppendLine(clsWikiLog.menuType.Err, colCur.mintFirstLine, Tx(Ty("Die Tabelle darf nur eine Spalte des Typs '~1' enthalten!§07305§"), _
                                           colCur.Key))
                            mblnIsValid = False
                        End If
                    End If
                End If

            Next i

            ' Runs between the passes so that pass 2 sees the types guessed from the first row's
            ' captions, and counts them in the table type.
            If intPass = 1 Then
                '...A) ohne Spaltentitel bestimmte Typen der Spalten mithilfe des Captions der 1. Spalte bestimmen, wenn möglich. Z.B. "Verb" wird zu "vb" und "attr" (Attribut).
                For i = 0 To mintNCol - 1
                    mCol(i).RetrieveTypeFromCaption(vLog, meintType, veintPageType) 'Versuch, seinen Spaltentyp sich aus dem Caption der ersten Zeile zu erschließen (für eindeutige Zuordnung nötig, da hier kein Typ verlangt wird).
                Next i

            End If
        Next intPass

        ' After a mismatch or a duplicate column, the required-column messages would be noise, and
        ' meintRefFT is left unassigned.
        If Not mblnIsValid Then
            'keine weiteren Prüfungen
            Exit Sub
        End If

        ' Only generic category columns were found, so none of them tells which kind of category
        ' table this is.
        If meintType = menuType.VF_Cat Then
            'Tabellentyp ist unklar! Mindestens eine Spalte fehlt!
            vLog.AppendLine(clsWikiLog.menuType.Err, mintFirstLine, Ty("Tabellentyp unklar! Mindestens eine Spalte fehlt in dieser Tabelle bzw. ist falsch gekennzeichnet!§07306§"))
            mblnIsValid = False
            Exit Sub

        ElseIf meintType = menuType.Unknown Then
            vLog.AppendLine(clsWikiLog.menuType.Err, mintFirstLine, Ty("Tabellentyp konnte nicht identifiziert werden. Bitte kennzeichnen Sie die Spalten dieser Tabelle mit einem Spaltentyp!§07307§"))
            mblnIsValid = False
            Exit Sub

        End If

        ' Each table type requires specific columns. VB's And does not short-circuit, so every
        ' CheckCol call runs and every missing column is logged, not just the first one.
        With Me
            Select Case meintType
                Case menuType.Index1Natives
                    mblnIsValid = mblnIsValid And _
                        .CheckCol(clsWikiTableCol.menuType.Index1_CpM, vLog) And _
                        .CheckCol(clsWikiTableCol.menuType.Index1_Foreign, vLog) And _
                        .CheckCol(clsWikiTableCol.menuType.Index1_Native, vLog) And _
                        .CheckCol(clsWikiTableCol.menuType.Index1_PageCount, vLog) And _
                        .CheckCol(clsWikiTableCol.menuType.Index1_EntryCount, vLog) And _
                        .CheckCol(clsWikiTableCol.menuType.Index1_LastUpdated, vLog)

                Case menuType.Index2Pairs
                    mblnIsValid = mblnIsValid And _
                        .CheckCol(clsWikiTableCol.menuType.Index2_CpM, vLog) And _
                        .CheckCol(clsWikiTableCol.menuType.Index2_Pair, vLog) And _
                        .CheckCol(clsWikiTableCol.menuType.Index2_PageCount, vLog) And _
                        .CheckCol(clsWikiTableCol.menuType.Index2_EntryCount, vLog) And _
                        .CheckCol(clsWikiTableCol.menuType.Index2_LastUpdated, vLog)

                Case menuType.Index3Files
                    mblnIsValid = mblnIsValid And _
                        .CheckCol(clsWikiTableCol.menuType.Index3_CpM, vLog) And _
                        .CheckCol(clsWikiTableCol.menuType.Index3_Name, vLog) And _
                        .CheckCol(clsWikiTableCol.menuType.Index3_Contents, vLog) And _
                        .CheckCol(clsWikiTableCol.menuType.Index3_Changed, vLog)

                ' blnRetError here holds whether a word column exists, and blnHasS holds whether a
                ' sentence column exists. Either one is enough.
                Case menuType.VF_Voc
                    'Es muss mindestens eine Spalte mit V+n oder Sätzen vorhanden sein.
                    blnRetError = .HasColOfType(clsWikiTableCol.menuType.Voc_W1) Or .HasColOfType(clsWikiTableCol.menuType.Voc_W2)
                    Dim blnHasS As Boolean = .HasColOfType(clsWikiTableCol.menuType.Voc_S1) Or .HasColOfType(clsWikiTableCol.menuType.Voc_S2)
                    If Not (blnRetError Or blnHasS) Then
                        vLog.AppendLine(clsWikiLog.menuType.Err, mintFirstLine, _
                                        Tx(Ty("V+tabellen müssen mindestens eine Spalte mit V+n{{keywords}} oder Sätzen enthalten! Bitte ergänzen Sie eine Spalte bzw. kennzeichnen die Spalten dieser Tabelle mit dem Spaltentyp '~1', '~2' etc.!§07308§"), _
                                           clsWikiTableCol.CommOfType(clsWikiTableCol.menuType.Voc_W1), _
                                           clsWikiTableCol.CommOfType(clsWikiTableCol.menuType.Voc_W2)))
                        mblnIsValid = False
                    End If

                Case menuType.VF_CatRef
                    mblnIsValid = mblnIsValid And _
                        .CheckCol(clsWikiTableCol.menuType.Cat_ID, vLog) And _
                        .CheckCol(clsWikiTableCol.menuType.Cat_Caption, vLog)

                Case menuType.VF_CatAttr
                    mblnIsValid = mblnIsValid And _
                        .CheckCol(clsWikiTableCol.menuType.Cat_Alias, vLog) And _
                        .CheckCol(clsWikiTableCol.menuType.Cat_Caption, vLog)

                Case menuType.VF_CatNum
                    mblnIsValid = mblnIsValid And _
                        .CheckCol(clsWikiTableCol.menuType.Cat_Num_Min, vLog) And _
                        .CheckCol(clsWikiTableCol.menuType.Cat_Num_Max, vLog) And _
                        .CheckCol(clsWikiTableCol.menuType.Cat_Caption, vLog)

                Case menuType.VF_CatText
                    mblnIsValid = mblnIsValid And _
                        .CheckCol(clsWikiTableCol.menuType.Cat_Text_Min, vLog) And _
                        .CheckCol(clsWikiTableCol.menuType.Cat_Text_Max, vLog) And _
                        .CheckCol(clsWikiTableCol.menuType.Cat_Caption, vLog)

                Case menuType.VF_Info
                    mblnIsValid = mblnIsValid And _
                        .CheckCol(clsWikiTableCol.menuType.Info_Key, vLog) And _
                        .CheckCol(clsWikiTableCol.menuType.Info_Value, vLog)

                Case menuType.VF_Abbrevs
                    mblnIsValid = mblnIsValid And _
                        .CheckCol(clsWikiTableCol.menuType.Abbrev_Short, vLog) And _
                        .CheckCol(clsWikiTableCol.menuType.Abbrev_Long, vLog)

                Case menuType.VF_ComplexData
                    mblnIsValid = mblnIsValid And _
                        .CheckCol(clsWikiTableCol.menuType.Complex_Key, vLog) And _
                        .CheckCol(clsWikiTableCol.menuType.Complex_Value, vLog)

                ' VF_Cat and Unknown have already exited above, so this branch is reached only by
                ' a table type that has no rule here.
                Case Else
                    UnexpectedCase("")

            End Select
        End With

        ' The four specific category types map to their field types, and every other valid type
        ' gets Unknown.
        If mblnIsValid Then
            Select Case meintType
                Case menuType.VF_CatRef
                    meintRefFT = genuFT.SelRef
                Case menuType.VF_CatAttr
                    meintRefFT = genuFT.SelAttr
                Case menuType.VF_CatNum
                    meintRefFT = genuFT.SelNum
                Case menuType.VF_CatText
                    meintRefFT = genuFT.SelText
                Case Else
                    meintRefFT = genuFT.Unknown
            End Select
        End If

    End Sub

    ''' <summary>
    ''' For a valid vocabulary table, binds each reference column to the first valid category table
    ''' on the parent page whose title matches the column's table name, ignoring case. It then gives
    ''' the column a category container. The category tables must have finished CalcCols, because
    ''' their mblnIsValid and meintRefFT are read here.
    ''' </summary>
    Friend Sub MatchRefCols(ByVal vLog As clsWikiLog)

        'Refcols und Cats miteinander verknüpfen
        '.mFirstRefTable -Sub und .mCatCont -Kategorie anhängen

        Dim i As Integer
        Dim colRef As clsWikiTableCol
        Dim blnFound As Boolean
        Dim j As Integer
        Dim tabCurCat As clsWikiTable
        Dim strRet As String

        If (meintType <> menuType.VF_Voc) Or (Not mblnIsValid) Then
            Exit Sub
        End If

        For i = 0 To mintNColRef - 1
            colRef = mColRef(i)
            ' A column with no table name, or on a page without category tables, is dropped from
            ' the import.
            If String.IsNullOrEmpty(colRef.mstrRefTable) Or (mParentPage.mintNCatTable = 0) Then
                'nicht relevant
                colRef.IsValid = False
            Else
                'Start: Haupt- bzw. Zusatzkategorientabelle zum V+schlüssel suchen
                blnFound = False
                For j = 0 To mParentPage.mintNCatTable - 1
                    tabCurCat = mParentPage.mCatTable(j)
                    With tabCurCat
                        If Not .mblnIsValid Then
                            'nicht relevant
                        ElseIf UCase(.mstrTitle) <> UCase(colRef.mstrRefTable) Then
                            'andere Kategorie
                        Else
                            colRef.mFirstRefTable = tabCurCat
                            colRef.meintRefFT = .meintRefFT
                            strRet = ""
                            ' A title matched, but that table is not one of the four specific
                            ' category kinds, so the column is dropped without a message.
                            If colRef.meintRefFT = genuFT.Unknown Then
                                colRef.IsValid = False
                            ElseIf clsVF.CatNameAllowed(colRef.mstrRefTable, colRef.meintRefFT, strRet) Then
                                blnFound = True
                            Else
                                vLog.AppendLineVoc(clsWikiLog.menuType.Err, mHeader, colRef, Tx(Ty("Spaltentitel '~1': ~2 Die Spalte konnte nicht eingelesen werden!§07309§"), _
                                                                    colRef.mstrRefTable, _
                                                                    strRet))
                                colRef.IsValid = False
                            End If
                            ' The first table whose title matches ends the search, even when the
                            ' column was then rejected.
                            Exit For 'die erste gefundene Kategorie gilt...
                        End If
                    End With
                Next j

                'Zusatzkategorieninhalt einlesen
                If blnFound Then
                    'vorhandene Tabelle mit Inhalten füllen
                    colRef.mCatCont = mParentPage.CatCont(colRef.meintRefFT, colRef.mstrRefTable, True)
                ElseIf colRef.IsValid Then
                    'hier gibt es keine inhaltliche Zuordnung -> Tabelle mit Inhalten aus der V+tabelle füllen
                    colRef.mCatCont = mParentPage.CatCont(genuFT.SelAttr, colRef.mstrRefTable, True)
                    colRef.mCatCont.AddContentFromWikiVoc(Me, colRef.mintIndex, vLog)
                End If

            End If
        Next i

    End Sub

    ''' <summary>
    ''' Returns whether a column of the given type exists. When none does, it logs which column the
    ''' current table type needs and how to mark it.
    ''' </summary>
    Private Function CheckCol(ByVal veintType As clsWikiTableCol.menuType, ByVal vLog As clsWikiLog) As Boolean

        If HasColOfType(veintType) Then
            Return True
        End If
        vLog.AppendLine(clsWikiLog.menuType.Err, mintFirstLine, _
                        Tx(Ty("Tabellen des Typs '~1' benötigen eine Spalte vom Typ '~2'. Bitte ergänzen Sie diese Spalte bzw. kennzeichnen eine der Spalten dieser Tabelle mit dem Zusatz '~3'!§07310§"), _
                           NameOfType(Me.meintType), _
                           clsWikiTableCol.KeyOfType(veintType), _
                           clsWikiTableCol.CommOfType(veintType)))
        Return False

    End Function

    ''' <summary>
    ''' The default property, so Me(type) works as well. Reference columns are never stored in
    ''' mColOfType, so for Voc_Ref it answers from the mColRef count instead.
    ''' </summary>
    Default Friend ReadOnly Property HasColOfType(ByVal veintType As clsWikiTableCol.menuType) As Boolean
        Get
            If veintType = clsWikiTableCol.menuType.Voc_Ref Then
                Return mintNColRef > 0
            Else
                Return (mColOfType(CInt(veintType)) IsNot Nothing)
            End If

        End Get
    End Property

    ''' <summary>
    ''' Returns the single column of a type, or Nothing when there is none. Voc_Ref may have several
    ''' columns, so asking for it is flagged as unexpected.
    ''' </summary>
    Friend ReadOnly Property ColOfType(ByVal veintType As clsWikiTableCol.menuType) As clsWikiTableCol

        Get
            If veintType = clsWikiTableCol.menuType.Voc_Ref Then
                UnexpectedCase("")
                Return Nothing
            Else
                Return mColOfType(CInt(veintType))
            End If

        End Get
    End Property

    Friend ReadOnly Property IsValid() As Boolean
        Get
            Return mblnIsValid
        End Get
    End Property

    ''' <summary>
    ''' Display name of a table type, used in the mismatch and missing-column messages.
    ''' </summary>
    Friend Shared Function NameOfType(ByVal veintType As menuType) As String

        Select Case veintType
            Case menuType.VF_Voc
                Return Ty("V+tabelle§07311§")
            Case menuType.VF_Cat
                Return Ty("Zusatzkategorie§07312§")
            Case menuType.VF_CatRef
                Return Ty("Zusatzkategorie, eindeutige Zuordnung§07313§")
            Case menuType.VF_CatAttr
                Return Ty("Zusatzkategorie, Stichwortliste§07314§")
            Case menuType.VF_CatNum
                Return Ty("Zusatzkategorie, Zahlenbereich§07315§")
            Case menuType.VF_CatText
                Return Ty("Zusatzkategorie, Textbereich§07316§")
            Case menuType.VF_Info
                Return Ty("{{Zusatz-}}Info§07317§")
            Case menuType.VF_Abbrevs
                Return Ty("Abkürzungen§07682§")
            Case menuType.VF_ComplexData
                Return Tx(Ty("~1-Datentabelle§07683§"), "COMPLEX_DATA")
            Case menuType.Unknown
                Return Ty("(unbekannt)§07318§")
            Case menuType.Index1Natives
                Return Ty("Liste der Muttersprachen§07684§")
            Case menuType.Index2Pairs
                Return Ty("Liste der Sprachpaare§07685§")
            Case menuType.Index3Files
                Return Ty("Wortschatz{{vocabulary}}liste§07686§")
            Case Else
                UnexpectedCase("")
                Return ""
        End Select

    End Function

    ''' <summary>
    ''' Imports every valid row of a vocabulary table into vVF.mdtabVoc. A row either opens a new
    ''' DataRow or continues the previous entry. For new entries, reference cells become foreign-key
    ''' values. For each language j=1,2, the word and sentence cells are converted by
    ''' ImportTreatBlock into [ent] markup. CalcCols and MatchRefCols must have run first, because
    ''' SelRef lookups use the reference columns' mCatCont.
    ''' </summary>
    Friend Sub ImportVocCont(ByVal vVF As clsVF, ByVal vLog As clsWikiLog, ByVal vOpt As clsWikiOpt, ByVal vdtmSetDate As Date)

        'Vokabelsätze inkl. V+Fremdschlüsseleinträge einlesen

        Dim blnOverwrite As Boolean
        Dim blnRowSkip() As Boolean = Nothing
        Dim dbrowEntryCur As DataRow
        Dim intNVoc As Integer
        Dim intI As Integer
        Dim intNW As Integer
        Dim colCur1 As clsWikiTableCol
        Dim colCur2 As clsWikiTableCol
        Dim colCurS1 As clsWikiTableCol
        Dim colCurS2 As clsWikiTableCol
        Dim colInfo As clsWikiTableCol
        Dim strWManual As String
        Dim i As Integer
        Dim j As Integer
        Dim strInfo As String
        Dim strWikiSMain As String
        Dim strWikiSAdd As String
        Dim strWikiW As String
        Dim strWikiWAdd As String
        Dim strWikiS As String
        Dim strEntryTextALL As String
        Dim lngStart As Integer
        Dim sbEntry As StringBuilder

        colCur1 = ColOfType(clsWikiTableCol.menuType.Voc_W1)
        colCur2 = ColOfType(clsWikiTableCol.menuType.Voc_W2)
        colCurS1 = ColOfType(clsWikiTableCol.menuType.Voc_S1)
        colCurS2 = ColOfType(clsWikiTableCol.menuType.Voc_S2)
        colInfo = ColOfType(clsWikiTableCol.menuType.Voc_Info)

        intNVoc = 0
        dbrowEntryCur = Nothing
        ' Numbering continues after the rows already in the table. Example: 40 existing rows, so
        ' the first new entry gets Nr 41.
        intNW = vVF.mdtabVoc.Rows.Count
        For intI = 0 To mintNRow - 1
            With mRow(intI)
                If Not .IsValid Then
                    Continue For
                End If

                ' A row continues the previous entry only when a previous entry exists, word and
                ' sentence columns both exist, at least one sentence cell is non-blank, and both
                ' word cells are exactly "~". Its sentences are then appended to that entry
                ' instead of opening a new one.
                If dbrowEntryCur Is Nothing Then
                    blnOverwrite = False
                ElseIf (colCur1 Is Nothing) And (colCur2 Is Nothing) Then
                    'Keine Wortspalten
                    blnOverwrite = False
                ElseIf (colCurS1 Is Nothing) And (colCurS2 Is Nothing) Then
                    'Keine Satzspalten
                    blnOverwrite = False
                ElseIf String.IsNullOrEmpty(Trim(ObjStr(.WTItem(colCurS1), "", ""))) And _
                    String.IsNullOrEmpty(Trim(ObjStr(.WTItem(colCurS2), "", ""))) Then
                    blnOverwrite = False
                Else
                    strWManual = Trim(ObjStr(.WTItem(colCur1), "", ""))

                    blnOverwrite = (strWManual = "~") And (Trim(ObjStr(.WTItem(colCur2), "", "")) = "~")
                End If
                If blnOverwrite Then
                    'Phrasenschlüsselbereich fortsetzen
                Else
                    'New Line
                    intNW += 1
                    ' Created here, but only added to the table after both language texts are
                    ' written.
                    dbrowEntryCur = vVF.mdtabVoc.NewRow
                    dbrowEntryCur.Item("Nr") = intNW
                End If

                'Fremdschlüssel
                If Not blnOverwrite Then
                    For i = 0 To mintNColRef - 1
                        If Not mColRef(i).IsValid Then
                            Continue For
                        End If

                        '...Eintrag auswerten:
                        Dim intID As Integer
                        ' SelRef example: a cell "3" stores ID 3. A cell "Noun" does not read as
                        ' an integer, so it is looked up as a caption in the column's category
                        ' container. When the caption is not found, or the cell holds a negative
                        ' integer such as "-2", the error is logged and ID 0 is stored.
                        Select Case mColRef(i).meintRefFT
                            Case genuFT.SelRef
                                Dim strID As String = Trim(clsWiki.ReadText(.WTItem(mColRef(i)), False, False))

                                intID = clsWiki.ReadInt(strID, Integer.MinValue, Integer.MinValue)
                                If (intID = Integer.MinValue) Or Not StrIsInt(strID) Then
                                    Dim strText As String = Trim(clsWiki.ReadText(.WTItem(mColRef(i)), False, False))
                                    '...bedeutet: aktuellen Inhalt nachschlagen:
                                    intID = mColRef(i).mCatCont.IndexOfCaption(strText, True)
                                    If intID <= 0 Then
                                        vLog.AppendLineVoc(clsWikiLog.menuType.Err, mRow(intI), mColRef(i), Tx(Ty("Dieser Eintrag fehlt in der Zusatztabelle '~1'! Bitte ergänzen Sie ihn in der Tabelle bzw. korrigieren Sie den Eintrag, wenn er falsch ist.§07319§"), _
                                                                        mColRef(i).mstrRefTable))
                                        intID = 0
                                    End If

                                ElseIf intID < 0 Then
                                    vLog.AppendLineVoc(clsWikiLog.menuType.Err, mRow(intI), mColRef(i), Ty("Positive Ganzzahl oder Null erwartet!§07320§"))
                                    intID = 0
                                End If
                                ' SelRef values go into the ID column derived from the reference
                                ' table name. The other kinds below use a column named after the
                                ' table itself.
                                dbrowEntryCur.Item(clsVF.IDRefColumn(mColRef(i).mstrRefTable)) = intID

                            Case genuFT.SelNum
                                ' Single.MinValue is the value returned for unreadable text. It is
                                ' logged and stored as 0.
                                Dim sngNum As Single = clsWiki.ReadSng(.WTItem(mColRef(i)), Single.MinValue, Single.MinValue)
                                If sngNum = Single.MinValue Then
                                    vLog.AppendLineVoc(clsWikiLog.menuType.Err, mRow(intI), mColRef(i), _
                                                       Ty("Zahlenwert erwartet! Der gegenwärtige Zelleninhalt konnte nicht in eine Zahl umgewandelt werden.§07321§"))
                                    sngNum = 0.0!
                                End If
                                dbrowEntryCur.Item(mColRef(i).mstrRefTable) = sngNum

                            Case genuFT.SelAttr, genuFT.SelText
                                Dim strText As String = Trim(clsWiki.ReadText(.WTItem(mColRef(i)), False, False))
                                dbrowEntryCur.Item(mColRef(i).mstrRefTable) = strText
                        End Select

                    Next i
                End If

                'Text erstellen, Wörter und Sätze:
                For j = 1 To 2
                    strWikiSMain = ""
                    strWikiWAdd = ""
                    strWikiSAdd = ""
                    strInfo = ""
                    If j = 1 Then
                        'Wortblock
                        If colCur1 IsNot Nothing Then strWikiWAdd = Trim(ObjStr(.WTItem(colCur1), "", ""))
                        If colCurS1 IsNot Nothing Then strWikiSAdd = Trim(ObjStr(.WTItem(colCurS1), "", ""))
                    Else
                        'Phrasen-block:
                        If colCur2 IsNot Nothing Then strWikiWAdd = Trim(ObjStr(.WTItem(colCur2), "", ""))
                        If colCurS2 IsNot Nothing Then strWikiSAdd = Trim(ObjStr(.WTItem(colCurS2), "", ""))
                    End If
                    If colInfo IsNot Nothing Then
                        strInfo = Trim(ObjStr(.WTItem(colInfo), "", ""))
                    End If

                    ' The cell text is the main argument, and the info cell is passed as the
                    ' footnote source. Words and sentences are converted separately because
                    ' phrases follow different separator rules.
                    If j = 1 Then
                        strWikiW = ImportTreatBlock(vVF, strWikiWAdd, strInfo, False, mRow(intI), colCur1, colInfo, vLog, vOpt)
                        strWikiS = ImportTreatBlock(vVF, strWikiSAdd, strInfo, True, mRow(intI), colCurS1, colInfo, vLog, vOpt)
                    Else
                        strWikiW = ImportTreatBlock(vVF, strWikiWAdd, strInfo, False, mRow(intI), colCur2, colInfo, vLog, vOpt)
                        strWikiS = ImportTreatBlock(vVF, strWikiSAdd, strInfo, True, mRow(intI), colCurS2, colInfo, vLog, vOpt)
                    End If

                    'String aufsetzen:
                    If String.IsNullOrEmpty(strWikiW) And String.IsNullOrEmpty(strWikiS) Then
                        vLog.AppendLineVoc(clsWikiLog.menuType.Warning, mRow(intI), Tx(Ty("Dieser Eintrag enthält in Sprache ~1 weder Stichwörter noch Sätze!§07322§"), CultStr(j)))
                        strEntryTextALL = clsVEntry.EmptyEntryText(vVF.DefSty(j, clsVF.menuDefStyContext.Wrd, True))

                    ElseIf blnOverwrite Then
                        strEntryTextALL = vVF.VEntry(j, dbrowEntryCur)
                        lngStart = InStr(strEntryTextALL, vbCrLf + " [/phr]")
                        If lngStart = 0 Then
                            lngStart = InStr(strEntryTextALL, vbCrLf + "[/ent]")
                        End If
                        If lngStart = 0 Then
                            UnexpectedCase("")
                        Else
                            strEntryTextALL = Left(strEntryTextALL, lngStart - 1) + strWikiS + Mid(strEntryTextALL, lngStart)
                        End If

                    Else
                        ' A new entry has the structure [ent], an optional [wrd] block, an
                        ' optional [phr] block, then [/ent]. Each tag sits on its own
                        ' CRLF-prefixed line.
                        sbEntry = New StringBuilder
                        sbEntry.Append(vbCrLf + "[ent]")
                        If Not String.IsNullOrEmpty(strWikiW) Then
                            sbEntry.Append(vbCrLf + " [wrd]")
                            sbEntry.Append(strWikiW)
                            sbEntry.Append(vbCrLf + " [/wrd]")
                        End If
                        If Not String.IsNullOrEmpty(strWikiS) Then
                            sbEntry.Append(vbCrLf + " [phr]")
                            sbEntry.Append(strWikiS)
                            sbEntry.Append(vbCrLf + " [/phr]")
                        End If
                        sbEntry.Append(vbCrLf + "[/ent]")

                        strEntryTextALL = sbEntry.ToString
                    End If

                    vVF.VEntry(j, dbrowEntryCur) = strEntryTextALL

                Next j

                ' A continued entry's DataRow was already added earlier, so only new entries are
                ' added, dated and counted.
                If Not blnOverwrite Then
                    With dbrowEntryCur
                        .Item("DateCreated") = vdtmSetDate
                        .Item("DateChanged") = vdtmSetDate
                        vVF.mdtabVoc.Rows.Add(dbrowEntryCur)
                        vVF.mintVocIDMax = MaxInt(vVF.mintVocIDMax, intNW)
                        vVF.mintNVoc += 1
                    End With
                End If
            End With
        Next intI

    End Sub

    ''' <summary>
    ''' Splits one cell into sense units at separators. For each unit it takes the leading separator
    ''' text S and the word text W, moves any trailing tab or line break from W into S, and
    ''' translates S. It then strips &lt;FORM&gt; and trailing "(n)" footnote references from W,
    ''' converts W through the protected-separator, bracket, style and gap helpers, and emits one
    ''' "[lin]...[/lin]" line with [sep], [med] and [add] parts. The argument vstrWTAdd is the
    ''' footnote text.
    ''' </summary>
    Private Function ImportTreatBlock(ByVal vVF As clsVF, _
                                    ByVal vstrWTMain As String, _
                                    ByVal vstrWTAdd As String, _
                                    ByVal vblnIsPhr As Boolean, _
                                    ByVal vRow As clsWikiTableRow, _
                                    ByVal vColMain As clsWikiTableCol, _
                                    ByVal vColAdd As clsWikiTableCol, _
                                    ByVal vLog As clsWikiLog, _
                                    ByVal vOpt As clsWikiOpt) As String

        Dim sbEntry As StringBuilder
        Dim intIPosSep1 As Integer
        Dim intIPosSep2 As Integer
        Dim iCS As Integer  'cur sense
        Dim lngIStart As Integer
        Dim strS As String
        Dim strW As String
        Dim strTemp As String
        Dim intIPosAdd As Integer
        Dim eintLinType As clsVLin.menuType
        Dim aintFNRef() As Integer
        Dim sbW As StringBuilder
        Dim sbM As StringBuilder
        Dim intIPosTab As Integer
        Dim iAd As Integer
        Dim lngIEndAdd As Integer
        Dim lngIStartAdd As Integer
        ' Created once per block, so a bold or italic toggle left open in one sense unit carries
        ' into the following units.
        Dim curStyle As New clsWikiStyle

        'Blockinhalt aufsplitten:
        sbEntry = New StringBuilder
        iCS = 1
        ' iCS is the 1-based start of the current unit, and the loop ends once it moves past the
        ' text.
        Do While iCS <= Len(vstrWTMain)

            'Ende, Anfang und Anfang nach der Sinneinheit feststellen:
            ImportFindNextSepText(iCS, vstrWTMain, vblnIsPhr, vLog, _
                                  intIPosSep1, intIPosSep2)

            ' Trace with "a; b", assuming "; " is in the separator group: the separator starts at
            ' 2, so W="a" and iCS=2 (Case Else). Next, the separator is at iCS, so S="; ". The
            ' search from 4 finds no further separator, so W="b" and iCS moves past the end. The
            ' separator ending one unit thus becomes the S of the next unit.
            Select Case intIPosSep1
                Case 0
                    'cases: This cs is the last or the only cs...
                    strS = ""
                    strW = Mid(vstrWTMain, iCS)
                    iCS = Len(vstrWTMain) + 1
                Case iCS
                    'case: the cs begins with a separator
                    lngIStart = intIPosSep2
                    strS = Mid(vstrWTMain, iCS, lngIStart - iCS)

                    'Have found the end of the separator, find next separator
                    ImportFindNextSepText(intIPosSep2, vstrWTMain, vblnIsPhr, vLog, _
                                          intIPosSep1, intIPosSep2)

                    If intIPosSep1 = 0 Then
                        strW = Mid(vstrWTMain, lngIStart)
                        iCS = Len(vstrWTMain) + 1
                    Else
                        strW = Mid(vstrWTMain, lngIStart, intIPosSep1 - lngIStart)
                        iCS = intIPosSep1
                    End If
                Case Else
                    strS = ""
                    strW = Mid(vstrWTMain, iCS, intIPosSep1 - iCS)
                    iCS = intIPosSep1
            End Select

            'FirstW: Word
            If Not String.IsNullOrEmpty(strW) Then
                ' Text up to and including the last tab marker belongs to the separator, so only
                ' the text after it stays as the word.
                intIPosTab = InStrRev(strW, clsWiki.mstrSEP_TAB)
                If intIPosTab > 0 Then
                    intIPosTab += clsWiki.mstrSEP_TAB.Length
                    strS &= Left(strW, intIPosTab - 1)
                    strW = Mid(strW, intIPosTab)
                End If

                'Zeilenumbruch nach S verschieben:
                intIPosTab = InStrRev(strW, "<br/>")
                If intIPosTab > 0 Then
                    intIPosTab += "<br/>".Length
                    strS &= Left(strW, intIPosTab - 1)
                    strW = Mid(strW, intIPosTab)
                End If
            End If

            strW = Trim(strW)
            ' A separator with no word after it produces no line, only a warning.
            If String.IsNullOrEmpty(strW) Then
                If Not String.IsNullOrEmpty(strS) Then
                    vLog.AppendLineVoc(clsWikiLog.menuType.Warning, vRow, vColMain, Ty("Leere Sinneinheit bzw. überzähliger Trenntext!§07323§"))
                End If
            Else
                'Trennblock übersetzen:
                If vblnIsPhr Then
                    ' Between sentences only " // " (or nothing) is accepted, and it becomes a
                    ' paragraph break. Any other separator is warned about and kept as it is.
                    Select Case strS
                        Case "", " // ", "// "
                            strS = "<br/>"
                        Case Else
                            'Other endsep not accepted; return warning here...
                            vLog.AppendLineVoc(clsWikiLog.menuType.Warning, vRow, vColMain, Tx(Ty("Unerwarteter Trenntext '~1'! Bitte trennen Sie Sätze ausschließlich mit '~2'.§07324§"), _
                                                                                           strS, _
                                                                                           " // "))
                    End Select
                ElseIf vOpt.mblnSeparateWrdByPar Then
                    If strS = "; " Then
                        strS = "<br/>"
                    End If
                End If

                'remove " // " at begin
                If StrBeginsWith(strS, " // ", True) Then
                    strS = Mid(strS, Len(" // ") + 1)
                ElseIf StrBeginsWith(strS, "// ", True) Then
                    strS = Mid(strS, Len("// ") + 1)
                End If
                strS = SReplace(strS, "<br/>", "[par]", False)
                strS = SReplace(strS, clsWiki.mstrSEP_TAB, "[tab]", False)

                eintLinType = clsVLin.menuType.Normal
                ' <FORM> is honoured only at the very start of the unit. Any other occurrence
                ' stays in the text and is logged.
                If StrBeginsWith(strW, "<FORM>", True) Then
                    eintLinType = clsVLin.menuType.Form
                    strW = Mid(strW, Len("<FORM>") + 1)
                End If
                If InStr(strW, "<FORM>") > 0 Then
                    vLog.AppendLineVoc(clsWikiLog.menuType.Err, vRow, vColMain, Tx(Ty("'~1' darf nur am Anfang einer Sinneinheit stehen!§07325§"), "<FORM>"))
                End If

                'Bedeutungsnummern suchen:
                Erase aintFNRef
                iAd = Len(strW) + 1
                Do While Not String.IsNullOrEmpty(strW) And iAd - 1 > 0
                    iAd = InStrRev(strW, "(", MinInt(iAd - 1, Len(strW)))
                    If iAd = 0 Then
                        Exit Do
                    Else
                        lngIEndAdd = InStr(iAd, strW, ")")
                        If lngIEndAdd <> 0 Then
                            lngIStartAdd = iAd + "(".Length
                            strTemp = Mid(strW, lngIStartAdd, lngIEndAdd - lngIStartAdd)
                            intIPosAdd = clsWiki.ReadInt(strTemp, Integer.MinValue, Integer.MinValue)
                            If intIPosAdd > 0 Then
                                If aintFNRef Is Nothing Then
                                    ReDim aintFNRef(0 To 0)
                                Else
                                    ReDim Preserve aintFNRef(0 To aintFNRef.Length)
                                End If
                                aintFNRef(aintFNRef.Length - 1) = intIPosAdd
                                ' A reference not at the end of the unit is still collected, but
                                ' it is logged and removed from the text.
                                If lngIEndAdd + ")".Length = Len(strW) + 1 Then
                                    'end of sense:
                                    strW = Trim(Left(strW, iAd - 1))
                                Else
                                    vLog.AppendLineVoc(clsWikiLog.menuType.Err, vRow, vColMain, _
                                                       Tx(Ty("Der Fußnotenverweis '~1' steht nicht am Ende einer Sinneinheit! Bitte überprüfen Sie, ob hinter dem Verweis ggf. ein Trennzeichen stehen sollte.§07326§"), _
                                                          "(" + strTemp + ")"))
                                    'not end of sense: remove '(+int+)':
                                    strW = Trim(Left(strW, iAd - 1)) + Mid(strW, lngIEndAdd + ")".Length)
                                End If
                            End If
                        End If
                    End If
                Loop

                ' The order matters. Protected separators are restored only now, after splitting,
                ' so they never split a unit. Brackets become markers before style parsing, gaps
                ' are read from the plain-bracket markers, and only then are both marker kinds
                ' turned back into tags.
                strW = ImportTreatProtectedSep(strW)
                strW = ImportTreatBrack1(strW)
                strW = ImportTreatSty(strW, vblnIsPhr, False, vVF, vRow, vColMain, vLog, vOpt, curStyle)
                strW = SReplace(strW, "°", "[srt]", False)
                strW = ImportTreatGap(strW, eintLinType, vRow, vColMain, vLog)
                strW = ImportTreatBrack2(strW)

                'adds, meds
                sbW = New StringBuilder
                sbM = New StringBuilder
                ' References were collected right to left, so walking the array backwards emits
                ' the footnotes in text order. Example: "x (1) (2)" collects {2,1} and emits 1,
                ' then 2.
                If aintFNRef IsNot Nothing Then
                    For iAd = aintFNRef.Length - 1 To 0 Step -1
                        'Code for each reference:
                        ImportTreatAdd(vVF, vstrWTAdd, vblnIsPhr, aintFNRef(iAd), sbW, sbM, vRow, vColAdd, vLog, vOpt)
                    Next iAd
                End If

                'Zeile eintragen...
                sbEntry.Append(vbCrLf + "  ")
                Select Case eintLinType
                    Case clsVLin.menuType.Normal
                        sbEntry.Append("[lin]")
                    Case clsVLin.menuType.Form
                        sbEntry.Append("[lin.f]")
                    Case clsVLin.menuType.Comment, clsVLin.menuType.GeneralComment
                        sbEntry.Append("[lin.c]")
                    Case Else
                        UnexpectedCase("")
                End Select

                If Not String.IsNullOrEmpty(strS) Then
                    sbEntry.Append("[sep]" + clsWiki.ReadText(strS, False, False) + "[/sep]")
                End If

                strW = StyleSimplify(strW)

                sbEntry.Append(strW)

                If sbM.Length > 0 Then
                    sbEntry.Append("[med]" + sbM.ToString + "[/med]")
                End If
                If sbW.Length > 0 Then
                    sbEntry.Append("[add]" + sbW.ToString + "[/add]")
                End If
                sbEntry.Append("[/lin]")
            End If
        Loop

        Return sbEntry.ToString

    End Function


    ''' <summary>
    ''' Finds footnote n in the info text, either at its very start or after "; ". It takes the text
    ''' up to the next "; (m)" with a positive m, splits that text into elements by their leading
    ''' captions, and appends each element to the add or media builder with its level tags.
    ''' </summary>
    Private Sub ImportTreatAdd(ByVal vVF As clsVF, _
                                ByVal vstrWTAdd As String, _
                                ByVal vblnIsPhr As Boolean, _
                                ByVal vintIAdd As Integer, _
                                ByVal vstbAdds As StringBuilder, _
                                ByVal vstbMeds As StringBuilder, _
                                ByVal vRow As clsWikiTableRow, _
                                ByVal vColAdd As clsWikiTableCol, _
                                ByVal vLog As clsWikiLog, _
                                ByVal vOpt As clsWikiOpt)
        'Für eine bestimmte Bedeutungsnummer im Stichwort-Block die Fußnote suchen und bearbeiten

        Dim strIPos As String
        Dim intIStart As Integer
        Dim intIEndC1 As Integer
        Dim intIStartE As Integer
        Dim intIEnd As Integer
        Dim strWikiStc As String
        Dim colCur As clsWikiStyle
        Dim strWikiStcFormatted As String
        Dim intITest1 As Integer
        Dim intITest2 As Integer
        Dim objAdLevel As genuAT
        Dim blnIsAdd As Boolean
        Dim objMedLevel As genuMT
        Dim blnIsMed As Boolean
        Dim intK As Integer
        Dim lngI As Integer
        Dim strTestc As String

        'Eigentliche Suche nach dem Infoblock:
        strIPos = "(" + clsWiki.WikiInt(vintIAdd) + ")"
        intIStart = InStr(vstrWTAdd, strIPos)
        If intIStart = 1 Then
            intIStart += strIPos.Length
        Else
            intIStart = InStr(vstrWTAdd, "; " + strIPos)
            If intIStart = 0 Then
                vLog.AppendLineVoc(clsWikiLog.menuType.Err, vRow, vColAdd, Tx(Ty("Fußnotenverweis '~1' nicht gefunden!§07327§"), strIPos))
                Exit Sub
            End If
            intIStart += "; ".Length + strIPos.Length
        End If
        'Ende des Infoblocks suchen:
        intIEnd = intIStart
        ' Skips "; (" that is not followed by a positive number, such as "; (informal)", so
        ' bracketed remarks do not end the footnote. Without a closing ")" the footnote runs to
        ' the end of the text.
        Do
            intIEnd = InStr(intIEnd + 1, vstrWTAdd, "; (")
            If intIEnd = 0 Then
                'bis zum Zeilenende
                intIEnd = Len(vstrWTAdd) + 1
                Exit Do
            Else
                intITest1 = intIEnd + "; ".Length + "(".Length
                intITest2 = InStr(intITest1, vstrWTAdd, ")")
                If intITest2 = 0 Then
                    intIEnd = Len(vstrWTAdd) + 1
                    Exit Do
                ElseIf clsWiki.ReadInt(Mid(vstrWTAdd, intITest1, intITest2 - intITest1), 0, 0) <= 0 Then
                    GoTo Next_intIEnd     'invalid number; try to find another ending point
                Else
                    Exit Do     'valid ending point found
                End If
            End If
Next_intIEnd:
        Loop

        strWikiStc = Trim(Mid(vstrWTAdd, intIStart, intIEnd - intIStart))
        colCur = New clsWikiStyle
        intK = 1
        ' intK is the 1-based start of the current element. Each element may begin with one of the
        ' five add captions (its index gives the add level) or one of the five media captions.
        Do
            'Prüfen, ob eine Anmerkung kommt:
            blnIsAdd = False
            blnIsMed = False
            For lngI = 0 To 4
                If Not String.IsNullOrEmpty(clsWiki.mstrCAPT_ADD(lngI)) Then
                    strTestc = clsWiki.mstrCAPT_ADD(lngI)
                    If StrContainsAt(strWikiStc, intK, strTestc) Then
                        blnIsAdd = True
                        objAdLevel = CType(lngI, genuAT)
                        intK += strTestc.Length
                        Exit For
                    End If
                End If
            Next lngI

            'Ggf. prüfen, ob eine Mediafußnote kommt:
            If Not blnIsAdd Then
                For lngI = 0 To 4
                    strTestc = clsWiki.mstrCAPT_MED(lngI)
                    If StrContainsAt(strWikiStc, intK, strTestc) Then
                        blnIsMed = True
                        objMedLevel = CType(lngI, genuMT)
                        intK += strTestc.Length
                        Exit For
                    End If
                Next lngI
            End If

            'Nachsehen, ob ein Elementenende erreicht wurde:
            intIEndC1 = Len(strWikiStc) + 1
            For lngI = 0 To 4
                intITest2 = InStr(intK, strWikiStc, "; " + clsWiki.mstrCAPT_ADD(lngI))
                If (intITest2 > 0) And (intITest2 < intIEndC1) Then
                    intIEndC1 = intITest2
                End If
            Next lngI
            For lngI = 0 To 4
                intITest2 = InStr(intK, strWikiStc, "; " + clsWiki.mstrCAPT_MED(lngI))
                If (intITest2 > 0) And (intITest2 < intIEndC1) Then
                    intIEndC1 = intITest2
                End If
            Next lngI

            'Eventuell ein unbekanntes Element:
            If Not blnIsAdd And Not blnIsMed Then
                ' An element without a recognized caption is taken as an Inf add only when caption
                ' slot 3 is blank. Otherwise it is logged and skipped up to the next element
                ' boundary.
                If clsWiki.mstrCAPT_ADD(3) = "" Then
                    'das erste Element ist die Infoangabe...
                    blnIsAdd = True
                    objAdLevel = genuAT.Inf
                Else
                    vLog.AppendLineVoc(clsWikiLog.menuType.Warning, vRow, vColAdd, Tx(Ty("Element unbekannt! Bitte trennen Sie die einzelnen Elemente einer Fußnote mit '; ' und kennzeichnen Sie den Typ des Elements (z.B. '~1...' oder '~2...' oder '~3...')!§07328§"), clsWiki.mstrCAPT_ADD(3), clsWiki.mstrCAPT_ADD(1), clsWiki.mstrCAPT_MED(3)))
                    intK = intIEndC1 + "; ".Length
                    Continue Do
                End If
            End If

            'Info ermitteln:
            intIStartE = intK
            intIEnd = intIEndC1
            'Infotext ermitteln und auswerten.
            strWikiStcFormatted = Trim(Mid(strWikiStc, intIStartE, intIEnd - intIStartE))
            strWikiStcFormatted = ImportTreatProtectedSep(strWikiStcFormatted)
            strWikiStcFormatted = ImportTreatBrack1(strWikiStcFormatted)
            strWikiStcFormatted = ImportTreatSty(strWikiStcFormatted, vblnIsPhr, True, vVF, vRow, vColAdd, vLog, vOpt, colCur)
            strWikiStcFormatted = ImportTreatBrack2(strWikiStcFormatted)

            ' The add builder is shared by every footnote of the line. If this level's closing tag
            ' already appears, an earlier element of the same level was written, and a "; "
            ' separator follows the new opening tag.
            If blnIsAdd Then
                vstbAdds.Append(gstrSfAdd(objAdLevel))
                If InStr(vstbAdds.ToString, gstrSfAddE(objAdLevel)) > 0 Then
                    vstbAdds.Append("[sep]; [/sep]")
                End If
                vstbAdds.Append(strWikiStcFormatted)
                vstbAdds.Append(gstrSfAddE(objAdLevel))
            ElseIf blnIsMed Then
                'Mediafußnote erzeugen:
                vstbMeds.Append(gstrSfMed(objMedLevel))
                vstbMeds.Append(strWikiStcFormatted)
                vstbMeds.Append(gstrSfMedE(objMedLevel))
            End If

            'Next Sense:
            intK = intIEndC1 + "; ".Length
        Loop Until intK > Len(strWikiStc)

    End Sub

    ''' <summary>
    ''' Rewrites wiki style markup as vocabulary style codes. "'''" toggles bold and "''" toggles
    ''' italic on vCurStyle, while "&lt;...&gt;" tags go to TreatStyleTag. Plain text between them
    ''' goes through ReadText. vCurStyle persists across calls, but strAct starts empty on each
    ''' call.
    ''' </summary>
    Private Function ImportTreatSty(ByVal vstrWT As String, _
                         ByVal vblnIsPhr As Boolean, _
                         ByVal vblnIsAdd As Boolean, _
                         ByVal vVF As clsVF, _
                         ByVal vRow As clsWikiTableRow, _
                         ByVal vColCur As clsWikiTableCol, _
                         ByVal vLog As clsWikiLog, _
                         ByVal vOpt As clsWikiOpt, _
                         ByVal vCurStyle As clsWikiStyle) As String

        Dim lngISep As Integer
        Dim lngI As Integer
        Dim lngINext As Integer
        Dim lngEndWith As Integer

        Dim sbW As StringBuilder
        Dim strAct As String = ""
        Dim strNewC As String
        Dim aSep() As String = {"<", "'''", "''"}
        Dim strSepCur As String

        'Get the Style:
        sbW = New StringBuilder
        lngI = 1
        Do
            strSepCur = FirstInstr(lngI, vstrWT, aSep, lngISep)
            If lngISep = 0 Then
                'rest of text
                sbW.Append(clsWiki.ReadText(Mid(vstrWT, lngI), False, False))
                Exit Do
            Else
                sbW.Append(clsWiki.ReadText(Mid(vstrWT, lngI, lngISep - lngI), False, False))
                lngI = lngISep
                lngEndWith = lngI + Len(strSepCur)
                Select Case strSepCur
                    Case "'''"
                        vCurStyle.mblnBold = Not vCurStyle.mblnBold
                        lngINext = lngEndWith
                    Case "''"
                        vCurStyle.mblnItalic = Not vCurStyle.mblnItalic
                        lngINext = lngEndWith
                    Case "<"
                        ' A "<" without a closing ">" ends the scan, and the rest of the text is
                        ' kept literally.
                        lngINext = InStr(lngEndWith, vstrWT, ">")
                        If lngINext = 0 Then
                            'no closing '>'
                            sbW.Append(clsWiki.ReadText(Mid(vstrWT, lngI), False, False))
                            Exit Do
                        End If
                        ' Only True means the tag changed the style. For any other result the tag
                        ' is copied through as text, and no style code is emitted.
                        Select Case vCurStyle.TreatStyleTag(Mid(vstrWT, lngEndWith, lngINext - lngEndWith))
                            Case TriState.True
                                lngINext += ">".Length
                            Case TriState.False
                                lngINext += ">".Length
                                sbW.Append(clsWiki.ReadText(Mid(vstrWT, lngI, lngINext - lngI), False, False))
                                lngI = lngINext
                                Continue Do
                            Case Else
                                lngINext += ">".Length
                                sbW.Append(clsWiki.ReadText(Mid(vstrWT, lngI, lngINext - lngI), False, False))
                                lngI = lngINext
                                Continue Do
                        End Select
                    Case Else
                        UnexpectedCase("")
                End Select

                'write if changed:
                strNewC = vCurStyle.CurVocSty
                If Not strNewC = strAct Then
                    sbW.Append(strNewC)
                    strAct = strNewC
                End If
                lngI = lngINext
            End If
        Loop
        vstrWT = sbW.ToString

        ' A trailing reset code adds nothing at the end of the text, so it is dropped.
        If StrEndsWith(vstrWT, clsWiki.mstrVOC_STY_0, True) Then
            vstrWT = Left(vstrWT, Len(vstrWT) - clsWiki.mstrVOC_STY_0.Length)
        End If

        ' For word blocks only, the option makes the default style the base: it is put in front,
        ' and every reset code becomes a switch back to it.
        If vOpt.mblnUseDefaultStyFInWrd And Not vblnIsPhr And Not vblnIsAdd Then
            vstrWT = clsWiki.mstrVOC_STY_F + SReplace(vstrWT, clsWiki.mstrVOC_STY_0, clsWiki.mstrVOC_STY_F, False)
        End If

        Return vstrWT

    End Function

    ''' <summary>
    ''' Turns each plain-bracket marker pair into [gap]...[/gap] and warns when a separator touches
    ''' the inside of a bracket. Form or comment lines must not contain gaps. Afterwards, a unit
    ''' that is one whole gap, or one whole &lt;!&gt;...&lt;/!&gt; comment, has its line type
    ''' changed through the ByRef argument.
    ''' </summary>
    Private Function ImportTreatGap(ByVal vstrWT As String, ByRef reintCurLinType As clsVLin.menuType, _
                                    ByVal vRow As clsWikiTableRow, ByVal vColMain As clsWikiTableCol, ByVal vLog As clsWikiLog) As String

        'im Wortblock enthaltene Lückenanfänge/-enden einsetzen
        Dim cBr1 As String = IIfStr(True, mchrBR1_TEMP, "[")
        Dim cBr2 As String = IIfStr(True, mchrBR2_TEMP, "]")
        Dim intIPos As Integer
        Dim intIEndS As Integer
        Dim intIEndE As Integer
        Dim iGap As Integer
        Dim strWkSty As String

        iGap = 0
        intIEndS = 1
        Do While True
            intIEndS = InStr(intIEndS, vstrWT, cBr1)
            If intIEndS = 0 Then
                Exit Do
            Else
                ' ImportTreatBlock passes only Normal or Form here. The Comment type is assigned
                ' further down in this function.
                Select Case reintCurLinType
                    Case clsVLin.menuType.Form
                        vLog.AppendLineVoc(clsWikiLog.menuType.Err, vRow, vColMain, Tx(Ty("Sinneinheiten, die mit ~1 als Formen gekennzeichnet sind, können keine Lücken (~2...~3) enthalten!§07334§"), "<FORM>", "[", "]"))
                        Exit Do
                    Case clsVLin.menuType.Comment, clsVLin.menuType.GeneralComment
                        vLog.AppendLineVoc(clsWikiLog.menuType.Err, vRow, vColMain, Tx(Ty("Sinneinheiten, die mit ~1...~2 als Kommentare gekennzeichnet sind, können keine Lücken (~3...~4) enthalten!§07335§"), "<!>", "</!>", "[", "]"))
                        Exit Do
                    Case clsVLin.menuType.Normal
                End Select

                intIEndE = intIEndS + cBr1.Length
                intIPos = InStr(intIEndE, vstrWT, cBr2)
                If intIPos = 0 Then
                    'Lückenanfang ohne Lückenende
                    vLog.AppendLineVoc(clsWikiLog.menuType.Warning, vRow, vColMain, Tx(Ty("Markierung des Lückenendes '~1' fehlt!§07336§"), "]"))
                    Exit Do
                End If

                ' Example: "[ house]" has a space right after the opening marker, which earns a
                ' warning. The gap is still created.
                If InStr(" :,;§$%&/\*…=«».¡!¿?)""" & mchrBR2_TEMP & mchrNOGAP_BR2_TEMP, Mid(vstrWT, intIEndE, 1)) > 0 Then
                    'return warning but no error...
                    vLog.AppendLineVoc(clsWikiLog.menuType.Warning, vRow, vColMain, Tx(Ty("Trennzeichen nach Lückenanfang: '~1...'. Die Markierung des Lückenanfangs sollte unmittelbar vor einem Wort stehen.§07337§"), Mid(vstrWT, intIEndS, 2)))
                End If
                If InStr(" :,;§$%&/\*…=«».¡!¿?(""" & mchrBR1_TEMP & mchrNOGAP_BR1_TEMP, Mid(vstrWT, intIPos - 1, 1)) > 0 Then
                    'return warning but no error...
                    vLog.AppendLineVoc(clsWikiLog.menuType.Warning, vRow, vColMain, Tx(Ty("Trennzeichen vor Lückenende: '...~1'. Die Markierung des Lückenendes sollte unmittelbar hinter einem Wort stehen.§07338§"), Mid(vstrWT, intIPos - 1, 2)))
                End If

                ' Example: marker, "ab", marker at the start, so intIEndS=1, intIEndE=2 and
                ' intIPos=4. The result begins "[gap]ab[/gap]", and the next search starts at
                ' 1+5+2+6=14, just past "[/gap]".
                vstrWT = Left(vstrWT, intIEndS - 1) + "[gap]" + Mid(vstrWT, intIEndE, intIPos - intIEndE) + "[/gap]" + Mid(vstrWT, intIPos + cBr2.Length)
                intIEndS += "[gap]".Length + (intIPos - intIEndE) + "[/gap]".Length
                iGap += 1
            End If
        Loop

        ' A single gap covering the whole unit, ignoring style references, such as "[house]",
        ' means the unit is a form. The line becomes Form, and the gap tags are removed.
        If iGap = 1 And _
            reintCurLinType = clsVLin.menuType.Normal AndAlso _
            StrBeginsWith(vstrWT, "[", True) AndAlso _
            StrEndsWith(vstrWT, "]", True) Then

            strWkSty = NoStyRefs(vstrWT)
            If StrBeginsWith(strWkSty, "[gap]", True) AndAlso _
                StrEndsWith(strWkSty, "[/gap]", True) Then
                'Form und erstes Lückenwort erzwingen:
                reintCurLinType = clsVLin.menuType.Form
                vstrWT = SReplace(vstrWT, "[gap]", "", False)
                vstrWT = SReplace(vstrWT, "[/gap]", "", False)
            End If
        End If

        'Kommentaranfang (<!>) und Kommentarende (</!>) auswerten:
        If InStr(vstrWT, "<!>") > 0 Then
            'Test: <!> am Anfang und </!> am Ende?
            strWkSty = NoStyRefs(vstrWT)
            If StrBeginsWith(strWkSty, "<!>", True) AndAlso _
                StrEndsWith(strWkSty, "</!>", True) Then
                'VLinType erzwingen:
                reintCurLinType = clsVLin.menuType.Comment
                vstrWT = SReplace(vstrWT, "<!>", "", False)
                vstrWT = SReplace(vstrWT, "</!>", "", False)
            End If
        End If

        Return vstrWT

    End Function

    ''' <summary>
    ''' Runs after splitting, so ",_", ";_" and "_/_" let a cell contain ", ", "; " and " / "
    ''' without these acting as separators.
    ''' </summary>
    Private Function ImportTreatProtectedSep(ByVal vstrWT As String) As String
        'Protected Sep {,_ -> ", ", ;_ -> "; ", _/_ -> " / "}

        vstrWT = SReplace(vstrWT, ",_", ", ", False)
        vstrWT = SReplace(vstrWT, ";_", "; ", False)
        vstrWT = SReplace(vstrWT, "_/_", " / ", False)
        Return vstrWT

    End Function

    ''' <summary>
    ''' "{[" and "]}" must be replaced first. Otherwise their brackets would be taken as plain gap
    ''' markers.
    ''' </summary>
    Private Function ImportTreatBrack1(ByVal vstrWT As String) As String
        'Get Brackets: {[ -> Char(4), ]} -> Char(5), [ -> Char(1), ] -> Char(2)

        vstrWT = SReplace(vstrWT, "{[", mchrNOGAP_BR1_TEMP, False)
        vstrWT = SReplace(vstrWT, "]}", mchrNOGAP_BR2_TEMP, False)
        vstrWT = SReplace(vstrWT, "[", mchrBR1_TEMP, False)
        vstrWT = SReplace(vstrWT, "]", mchrBR2_TEMP, False)
        Return vstrWT

    End Function


    ''' <summary>
    ''' Both marker kinds become the same tags, so the protected/plain distinction lasts only
    ''' between ImportTreatBrack1 and this call.
    ''' </summary>
    Private Function ImportTreatBrack2(ByVal vstrWT As String) As String
        vstrWT = SReplace(vstrWT, mchrBR1_TEMP, "[H61]", False)
        vstrWT = SReplace(vstrWT, mchrBR2_TEMP, "[H63]", False)

        'Get {[...]} protected to replace
        vstrWT = SReplace(vstrWT, mchrNOGAP_BR1_TEMP, "[H61]", False)
        vstrWT = SReplace(vstrWT, mchrNOGAP_BR2_TEMP, "[H63]", False)

        Return vstrWT

    End Function

    ''' <summary>
    ''' Finds the next separator at or after vintIPos. rintSepStart is its start, or 0 when there is
    ''' none, and rintSepEnd is the position just after it. A "// " at the very start of the block
    ''' counts as a separator in both block kinds. Otherwise the earliest separator of the phrase or
    ''' word group is taken.
    ''' </summary>
    Private Sub ImportFindNextSepText(ByVal vintIPos As Integer, ByVal vstrWTBlock As String, ByVal vblnIsPhr As Boolean, ByVal vLog As clsWikiLog, _
                                      ByRef rintSepStart As Integer, ByRef rintSepEnd As Integer)

        Dim strSepCur As String
        Dim str1Sep As String

        'First, get start and end of the first Sep
        If (vintIPos = 1) AndAlso StrBeginsWith(vstrWTBlock, "// ", True) Then
            rintSepStart = 1
            strSepCur = "// "
        ElseIf vblnIsPhr Then
            strSepCur = FirstInstr(vintIPos, vstrWTBlock, clsWiki.mstrSEP_GROUP_PHR, rintSepStart)
        Else
            strSepCur = FirstInstr(vintIPos, vstrWTBlock, clsWiki.mstrSEP_GROUP_WRD, rintSepStart)
        End If
        ' With no separator the end stays at vintIPos. The special-separator check below still
        ' runs there.
        If rintSepStart = 0 Then
            rintSepEnd = vintIPos
        Else
            rintSepEnd = rintSepStart + Len(strSepCur)
        End If

        'Special seps directly following:
CheckSep:
        ' Special separators directly after the found one are absorbed into it. The GoTo restarts
        ' the scan, so several of them may follow in any order.
        For Each str1Sep In clsWiki.mstrSEP_SPECIAL
            If StrContainsAt(vstrWTBlock, rintSepEnd, str1Sep) Then
                'Not the End! Set SepEnd to the end of this 1Sep and check again
                rintSepEnd += str1Sep.Length
                GoTo CheckSep
            End If
        Next str1Sep

    End Sub

    ''' <summary>
    ''' Checks characters before calling CultInt. Empty text, or text with any character other than
    ''' digits, space, "+", "-", "," or ".", returns vintErrorVal at once. Example: "12a" returns
    ''' the error value, while "1.200" is passed to CultInt.
    ''' </summary>
    Friend Function CultIntFast(ByVal vstrText As String, ByVal vintErrorVal As Integer) As Integer

        Dim blnIsNum As Boolean
        Dim chrCur As Char

        If String.IsNullOrEmpty(vstrText) Then
            Return vintErrorVal
        End If

        blnIsNum = True
        For Each chrCur In vstrText
            If InStr(" 0123456789+-,.", CStr(chrCur)) = 0 Then
                blnIsNum = False
                Exit For
            End If
        Next chrCur

        If Not blnIsNum Then
            Return vintErrorVal
        End If
        Return CultInt(vstrText, vintErrorVal)

    End Function

End Class
