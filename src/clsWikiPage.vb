''' <summary>
''' Parses the text of one wiki page into title lines and tables, and for a VF page it sorts those
''' tables into category, complex-data and vocabulary roles and imports them into a clsVF database.
''' The constructor does all parsing and checking. It splits and trims the lines, collects titles
''' and cuts out each table from a '{|' line to the next line starting with '|}'. Errors go to the
''' clsWikiLog it is given, and IsValid reports the result. Category contents are held once per
''' reference type and title in mCatCont and shared by every table that refers to them: CatCont
''' creates them in the constructor, ImportCatCont fills them and WriteCatCont hands them to the
''' database. ImportInfo builds the database header, options, abbreviations and sort orders from
''' info and abbreviation tables, while ImportVocCont and ImportComplexData pass vocabulary and
''' complex-data tables on to the table and database code.
''' </summary>
Friend Class clsWikiPage
    Friend Enum menuType
        Unknown = -1

        Index1Natives
        Index2Pairs
        Index3Files
        VF
    End Enum
    ''' <summary>
    ''' Page kind given to the constructor; only the value VF makes the constructor sort tables into
    ''' category and complex-data roles, link category contents and require at least one vocabulary
    ''' table.
    ''' </summary>
    Friend meintType As menuType


    '*******************************************************************************
    'Properties:
    'Tabellen auf der WIKI-Seite
    Friend mTable(0) As clsWikiTable
    ''' <summary>
    ''' Count of parsed tables, stored in mTable slots 0 to mintNTable-1; the array starts with one
    ''' empty slot and is resized to exactly mintNTable+1 slots before each valid table is stored,
    ''' so its upper bound equals mintNTable-1 once any table exists.
    ''' </summary>
    Friend mintNTable As Integer


    '*******************************************************************************
    'Properties:
    'Kategorie-Tabellen
    Friend mCatTable() As clsWikiTable
    ''' <summary>
    ''' Count of category tables in mCatTable, slots 0 to count-1; mCatTable stays Nothing until the
    ''' first one is found, and its entries are the same objects that are also held in mTable.
    ''' </summary>
    Friend mintNCatTable As Integer


    '*******************************************************************************
    'Properties:
    'Tabelle V+Daten
    Friend mComplexDataTable As clsWikiTable


    '*******************************************************************************
    'Properties:
    'Titel(zeilen) auf der WIKI-Seite
    Friend mTitle(0) As clsWikiTitle
    ''' <summary>
    ''' Number of title lines; the code here stores them from slot 1 upward and leaves slot 0 empty,
    ''' so the filled entries are mTitle(1) to mTitle(mintNTitle).
    ''' </summary>
    Friend mintNTitle As Integer
    ''' <summary>
    ''' Current upper bound of mTitle. When a new title would pass it, it grows to CInt(count *
    ''' 1.5), and CInt rounds halves to even: the first title gives 1.5 rounded to 2, the third
    ''' gives 4.5 rounded to 4, and the fifth gives 7.5 rounded to 8.
    ''' </summary>
    Friend mintMTitle As Integer


    '*******************************************************************************
    'Properties:
    'Inhalt der Kategorien
    Friend mCatCont() As clsCatCont
    ''' <summary>
    ''' Number of category contents in mCatContent slots 0 to count-1; entries are added only
    ''' through CatCont, one per distinct reference type and table title.
    ''' </summary>
    Friend mintNCatCont As Integer


    '*******************************************************************************
    'Properties:
    'Titel der Spalten mit Vokabelwörtern
    Friend mstrLang1 As String 'Name von Sprache 1
    Friend mstrLang2 As String 'Name von Sprache 2


    '*******************************************************************************
    'Description:
    'Gültigkeit dieser Seite
    Private mblnIsValid As Boolean


    '*******************************************************************************
    'Description:
    'Initialisierung
    Friend Sub New(ByVal veintType As clsWikiPage.menuType, _
                   ByVal vstrText As String, ByVal vLog As clsWikiLog)
        Dim iStartLine As Integer
        Dim intLenOthers As Integer
        Dim strLines() As String
        Dim i As Integer
        Dim iTable As Integer
        Dim strLine As String
        Dim udtTitle As clsWikiTitle
        Dim udtTable As clsWikiTable
        Dim blnFound As Boolean
        Dim blnTableIncomplete As Boolean


        'Art der Wiki-Seite:
        meintType = veintType

        'Zeilen einlesen:
        '#######################################################
        If clsMonoProblem.WikiPageMayBeSeparatedByLfOnly() AndAlso _
            InStr(vstrText, vbCr) = 0 Then
            ' Splits on LF alone only when the platform check allows it and the text holds no CR
            ' at all; a single CR anywhere makes the page split on CRLF, so LF-only breaks inside
            ' CRLF text stay inside one line.
            strLines = Split(vstrText, vbLf)
        Else
            strLines = Split(vstrText, vbCrLf)
        End If
        ' On an empty split result the constructor returns early, and the page stays invalid
        ' because mblnIsValid keeps its default False.
        If strLines Is Nothing Then
            Exit Sub
        ElseIf strLines.Length = 0 Then
            Exit Sub
        End If
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        For i = 0 To strLines.Length - 1
            ' Every line is trimmed first, so title and table markers are found even when
            ' indented, and all later checks see trimmed text.
            strLines(i) = Trim(strLines(i))
        Next


        'Zeilen auswerten, Tabellen ermitteln:
        '#######################################################
        iStartLine = 0
        intLenOthers = 1


        '-----------------------------------------------------
        'Zeilen auswerten, Tabellen und Titelzeilen ermitteln:
        i = 0
        ' Walks the lines once; each branch advances i itself instead of the loop end, because the
        ' table branch leaves i on the closing '|}' line and must step past it.
        While i < strLines.Length


            '........................
            'Aktuelle Zeile ermitteln:
            strLine = strLines(i)


            '...............................
            'Falls dies eine Titelzeile ist:
            If StrBeginsWith(strLine, "=", True) AndAlso StrEndsWith(strLine, "=", True) Then
                ' A line that starts and ends with '=' counts as a title; lines inside a table are
                ' never checked for this, because the inner loop below steps over them.
                udtTitle = New clsWikiTitle(strLine)
                mintNTitle = mintNTitle + 1
                If mintNTitle > mintMTitle Then
                    mintMTitle = CInt(mintNTitle * 1.5)
                    ' ReDim Preserve keeps the earlier titles while the array grows to the new
                    ' upper bound.
                    ReDim Preserve mTitle(mintMTitle)
                End If
                mTitle(mintNTitle) = udtTitle
            End If


            ' Lines that do not open a table are done here; the GoTo jumps to the end of the outer
            ' loop so that the table handling below runs only for '{|' lines.
            If StrBeginsWith(strLine, "{|", True) = False Then
                'Weiter zur nächsten Zeile:
                i = i + 1
                GoTo NextLoop
            End If


            '..............................
            'Indices dieser neuen Tabellen:
            iTable = i


            '......................................
            'Tabellenzellen ab dieser Zeile suchen:
            While i < strLines.Length
                ' The search begins on the '{|' line itself and stops at the first line starting
                ' with '|}', leaving i on that closing line.
                strLine = strLines(i)


                '...............................
                'Linienzeile:
                If StrBeginsWith(strLine, "|}", True) = True Then Exit While


                '...................
                'Weiter zur Zeile i:
                i = i + 1
            End While


            '......................................
            'Tabelle ist unvollständig:
            If i >= strLines.Length Then
                ' Reaching the end without '|}' logs an error at the table's opening line, marks
                ' the page incomplete and stops parsing altogether, so any text after an unclosed
                ' table is not read.
                vLog.AppendLine(clsWikiLog.menuType.Err, iTable, _
                                Tx(Ty("Tabellenende ~1 fehlt!§07287§"), New String() {"|}"}))
                blnTableIncomplete = True
                Exit While
            End If


            '........................
            'Tabelle hinzufügen:
            udtTable = New clsWikiTable(Me, strLines, iStartLine, intLenOthers, iTable, i, vLog)
            If udtTable.IsValid Then
                ReDim Preserve mTable(mintNTable)
                mTable(mintNTable) = udtTable
                mintNTable = mintNTable + 1
            End If


            '............................................
            'Anfang der nächsten Tabelle wiederherrichten:
            If Len(strLine) > "|}".Length Then
                ' If the closing line has more text after '|}', the next text region starts on
                ' this same line with value 3 ("|}".Length + 1); a bare '|}' line moves the start
                ' to the next line with value 1. Example: '|} more text' keeps iStartLine = i.
                iStartLine = i
                intLenOthers = "|}".Length + 1
            Else
                iStartLine = i + 1
                intLenOthers = 1
            End If


            '..........................
            'Weiter zur nächsten Zeile:
            i = i + 1
' Both paths arrive here with i already past the line just handled.
NextLoop:
        End While


        'Aus den Tabellen der Wiki-Seite
        'die Tabellen für Kategorien oder Vokabeln aussortieren:
        '###################################################################################
        mblnIsValid = Not blnTableIncomplete
        ' The page starts valid unless a table was left open. Any table failing its column check
        ' then makes it invalid, but the loop still checks the remaining tables so that all their
        ' errors reach the log.
        mintNCatTable = 0
        For iTable = 0 To mintNTable - 1
            ' CalcCols runs for every table with the page kind passed in, and the table's IsValid
            ' and meintType are read only after this call.
            mTable(iTable).CalcCols(vLog, meintType)
            If Not mTable(iTable).IsValid Then
                mblnIsValid = False
            ElseIf meintType = clsWikiPage.menuType.VF Then


                '........................
                'Weitere Tabellentypen:
                Select Case mTable(iTable).meintType
                Case clsWikiTable.menuType.VF_CatRef, _
                     clsWikiTable.menuType.VF_CatAttr, _
                     clsWikiTable.menuType.VF_CatNum, _
                     clsWikiTable.menuType.VF_CatText
                    'Kategorie-Tabellen hinzufügen:
                    ReDim Preserve mCatTable(mintNCatTable)
                    ' The category table is kept in mCatTable as well as in mTable; ImportCatCont
                    ' works only from mCatTable.
                    mCatTable(mintNCatTable) = mTable(iTable)
                    mintNCatTable = mintNCatTable + 1


                Case clsWikiTable.menuType.VF_ComplexData
                    'Nur ein Datensatz:
                    If mComplexDataTable IsNot Nothing Then
                        ' Only one complex-data table is allowed. A second one logs an error at
                        ' its first line and clears mComplexDataTable, which ImportComplexData
                        ' then treats as unexpected; this step alone does not change the page's
                        ' validity.
                        vLog.AppendLine(clsWikiLog.menuType.Err, mTable(iTable).mintFirstLine, _
                                        Tx(Ty("Es darf nur eine Tabelle vom Typ '~1' geben!§07680§"), _
                                           New String() {clsWikiTable.NameOfType(clsWikiTable.menuType.VF_ComplexData)}))
                        mComplexDataTable = Nothing
                    Else
                        mComplexDataTable = mTable(iTable)
                    End If
                End Select
            End If
        Next


        ' The steps below run only for VF pages, and they run even when the page is already
        ' invalid, except for the final check for vocabulary tables.
        If meintType = clsWikiPage.menuType.VF Then
            '###########################################################################
            'Die Quellen für die importierte Kategorie-Inhalte den Tabellen zuordnen und
            'den Inhalt der Kategorie anlegen:
            For iTable = 0 To mintNTable - 1
                udtTable = mTable(iTable)
                ' Every table whose reference type is not Unknown, valid or not, gets its category
                ' content through CatCont, which creates the content on first use; two tables with
                ' matching type and title share one clsCatCont object.
                If udtTable.meintRefFT <> genuFT.Unknown Then
                    udtTable.mCatCont = CatCont(udtTable.meintRefFT, udtTable.mstrTitle, True)
                End If
            Next


            'In den "Voc"-Tabellen die Spalten der Vokabeln zuordnen:
            '######################################################################
            For iTable = 0 To mintNTable - 1
                ' Column matching for vocabulary tables runs only after the loop above has linked
                ' category contents to all tables.
                udtTable = mTable(iTable)
                If udtTable.meintType = clsWikiTable.menuType.VF_Voc Then
                    udtTable.MatchRefCols(vLog)
                End If
            Next


            'Nach Tabellen vom Typ "V+" suchen, die wahrscheinlich der Grund für
            'den Import sind:
            '############################################################################
            If mblnIsValid Then
                blnFound = False
                For iTable = 0 To mintNTable - 1
                    If mTable(iTable).meintType = clsWikiTable.menuType.VF_Voc Then
                        blnFound = True
                        Exit For
                    End If
                Next
                If blnFound = False Then
                    vLog.AppendLine(clsWikiLog.menuType.Err, 0, _
                                    Ty("Keine V+einträge gefunden. Bitte ergänzen Sie mindestens eine V+tabelle auf dieser Seite.§07288§"))
                    mblnIsValid = False
                End If
            End If
        End If
    End Sub


    '*******************************************************************************
    'Description:
    'Den Inhalt zu der Kategorie für die Wiki-Seite zeigen
    Friend Function CatCont(ByVal veintTableType As genuFT, ByVal vstrTableName As String, _
                            ByVal vblnAddIfNotFound As Boolean) As clsCatCont
        ' Looks up the shared category content for a reference type and table title with a linear
        ' search through mCat.Matches; on a miss it appends a new content only when
        ' vblnAddIfNotFound is True, and otherwise it returns Nothing.
        Dim blnFound As Boolean
        Dim i As Integer


        '...........................
        'Kategorie-Inhalt ermitteln:
        '#######################################################################
        blnFound = False
        ' After Exit For, i still holds the index of the match, and the Return below depends on
        ' that.
        For i = 0 To mintNCatCont - 1
            If mCatCont(i).mCat.Matches(veintTableType, vstrTableName) Then
                'Die Kategorie ist in der Liste enthalten:
                blnFound = True
                Exit For
            End If
        Next
        If blnFound Then
            Return mCatCont(i)
        End If


        '................................................
        'Die Liste enthält die Kategorie nicht:
        '#####################################################
        If vblnAddIfNotFound Then
            ' Example: with two entries and no match, mCatCont grows to slots 0..2, the new
            ' content goes into slot 2, the count becomes 3 and slot 2 is returned. ReDim Preserve
            ' also works while mCatCont is still Nothing.
            ReDim Preserve mCatCont(mintNCatCont)
            mCatCont(mintNCatCont) = New clsCatCont(New clsCat(veintTableType, vstrTableName))
            mintNCatCont = mintNCatCont + 1


            'Kategorie-Inhalt zurückgeben:
            Return mCatCont(mintNCatCont - 1)
        Else
            Return Nothing
        End If
    End Function


    '*******************************************************************************
    'Description:
    'Objekt freigeben:
    Friend Sub Dispose()
        ' Disposes and clears the tables in slots 0..mintNTable-1 and the titles in slots
        ' 1..mintNTitle, since title slot 0 is unused. The counts are not reset, so later loops
        ' over these arrays would meet Nothing entries.
        Dim i As Integer


        'Tabellen freigeben:
        '""""""""""""""""""""""""""""""""""""""""""""""""""
        For i = 0 To mintNTable - 1
            mTable(i).Dispose()
            mTable(i) = Nothing
        Next


        'Titelzeilen freigeben:
        '""""""""""""""""""""""""""""""""""""""""""""""""""""
        For i = 1 To mintNTitle
            mTitle(i).Dispose()
            mTitle(i) = Nothing
        Next
    End Sub


    '*******************************************************************************
    'Description:
    'Tabelle finden, deren Titel vstrTitle ist:
    Friend Function TableOfTitle(ByVal vstrTitle As String) As clsWikiTable
        ' Returns the first table whose title equals vstrTitle under CompareMethod.Text, which
        ' ignores case; it returns Nothing when no title matches or when there are no tables.
        Dim udtReturn As clsWikiTable
        Dim i As Integer


        '........................
        'Tabelle heraussuchen:
        udtReturn = Nothing
        For i = 0 To mintNTable - 1
            If StrComp(mTable(i).mstrTitle, vstrTitle, CompareMethod.Text) = 0 Then
                'Gefunden:
                udtReturn = mTable(i)
                Exit For
            End If
        Next


        Return udtReturn
    End Function


    '*******************************************************************************
    'Description:
    'Gültigkeit dieser Seite
    Friend ReadOnly Property IsValid() As Boolean
        Get
            ' False until the constructor finishes without errors; ImportComplexData can also set
            ' it to False later.
            Return mblnIsValid
        End Get
    End Property


    '**********************************************************************************
    'Description:
    'Veränderungen an VF-Datenbank vervollständigen, die nicht aus V+Tabellen stammen:
    Friend Sub ImportInfo(ByVal vVF As clsVF, ByVal vLog As clsWikiLog, ByVal vOpt As clsWikiOpt, _
                          ByRef rstrNewFile As String, ByVal vLangInfos As clsLangInfos, _
                          ByVal vstrWikiPageURL As String)
        ' Works in four passes. It reads key/value rows from all valid info tables, parses the
        ' attributes of the Software row and collects abbreviation rows. Only if file, folder and
        ' both languages were given does it then create the database and write the header,
        ' options, language settings, abbreviations and sort orders into vVF.
        Dim blnSuccess As Boolean
        Dim blnStdDir1To2 As Boolean
        Dim blnAllow1To2 As Boolean
        Dim blnAllow2To1 As Boolean
        Dim intLang As Integer
        Dim iSortType As Integer
        Dim iTable As Integer
        Dim intVersion As Integer
        Dim intRequiredVersion As Integer
        Dim udtCol As clsWikiTableCol
        Dim udtCatFolder As clsLanguage
        Dim udtWiTaRw As clsWikiTableRow
        Dim udtLang1 As clsLanguage
        Dim udtLang2 As clsLanguage
        Dim udtTarget As clsLanguage
        Dim sbXMLAbbrev As System.Text.StringBuilder
        Dim sbChapDir As System.Text.StringBuilder
        Dim strSort() As String
        Dim strComment As String
        Dim strContents As String
        Dim strFile As String
        Dim strColName As String
        Dim strSigInfo As String
        Dim strCopyright As String
        Dim strSoftware As String
        Dim strSoftwareAttrs As String
        Dim strSig_Signature As String
        Dim strSort_Index As String
        Dim strSort_Tutorial As String
        Dim iRow As Integer
        Dim udtCol1 As clsWikiTableCol
        Dim udtCol2 As clsWikiTableCol
        Dim udtTable As clsWikiTable
        Dim udtRow As clsWikiTableRow
        Dim strWiInfoCaption As String
        Dim strKey As String
        Dim strWiInfoValue As String
        Dim strValueComment As String
        Dim strInfoValue As String
        Dim strFolder As String
        Dim strLangName1 As String
        Dim strLangName2 As String
        Dim iPos As Integer
        Dim iSep As Integer
        Dim intEq As Integer
        Dim strAttr As String
        Dim strAttrName As String
        Dim strAttrValue As String
        Dim strAbbrevShort As String
        Dim strAbbrevLong As String
        Dim iMT As Integer
        Dim udtLangInfo As clsLangInfo
        Dim udtRTB As RichTextBox


        '##############################################################
        'Startwerte:
        strFile = ""
        ' These defaults hold for any key or attribute the page leaves out: empty texts, no target
        ' language, both learning directions allowed and 1-to-2 not made the default.
        udtCatFolder = Nothing
        udtTarget = Nothing
        strContents = ""
        strComment = ""
        udtLang1 = Nothing
        udtLang2 = Nothing
        strCopyright = ""
        strSoftware = ""
        strSoftwareAttrs = ""
        intVersion = 0
        intRequiredVersion = 0
        strSig_Signature = ""
        strSort_Index = ""
        strSort_Tutorial = ""
        blnAllow1To2 = True
        blnAllow2To1 = True
        blnStdDir1To2 = False
        udtWiTaRw = Nothing
        udtCol = Nothing


        'Alle Zeilen suchen, die Spalten-Inhalte zum Import enthalten, und verarbeiten:
        strSigInfo = clsWiki.KeySumInfo()
        ' Rows are read from every valid info table in table order. When a key appears more than
        ' once the last row wins, and keys not handled below are ignored.
        For iTable = 0 To mintNTable - 1
            udtTable = mTable(iTable)
            If udtTable.IsValid Then
                If udtTable.meintType = clsWikiTable.menuType.VF_Info Then
                    udtCol1 = udtTable.ColOfType(clsWikiTableCol.menuType.Info_Key)
                    ' udtCol2, the value column, is passed to the log so that messages point at
                    ' the value cell of the row.
                    udtCol2 = udtTable.ColOfType(clsWikiTableCol.menuType.Info_Value)


                    '###########################################################
                    'Die Zeilen der Tabelle mit der bei der Tabelle definierten
                    'Funktion behandeln:
                    For iRow = 0 To udtTable.mintNRow - 1
                        udtRow = udtTable.mRow(iRow)
                        If udtRow.IsValid Then


                            '......................................
                            'Inhalt aus der Zeile
                            'auslesen und bearbeiten:
                            Call ImportInfoSplit(ObjStr(udtRow.WTItem(clsWikiTableCol.menuType.Info_Key), "", ""), _
                                                 strWiInfoCaption, strKey)
                            ' A cell may carry extra data in an HTML comment. The key cell 'Name
                            ' of file <!--File-->' gives caption 'Name of file' and key 'File'.
                            ' The value cell 'Deutsch <!--de-->' gives value 'Deutsch' and comment
                            ' 'de', which the folder and language keys use as language code.
                            Call ImportInfoSplit(ObjStr(udtRow.WTItem(clsWikiTableCol.menuType.Info_Value), "", ""), _
                                                 strWiInfoValue, strValueComment)
                            ' ' // ' in a value stands for a line break and is replaced by CRLF
                            ' before ReadText handles the wiki markup, so a value with several
                            ' lines fits in one cell.
                            strWiInfoValue = SReplace(strWiInfoValue, " // ", vbCrLf, False)
                            strInfoValue = clsWiki.ReadText(strWiInfoValue, False, False)
                            ' Without a comment in the key cell, the key is the caption text
                            ' itself after ReadText.
                            If String.IsNullOrEmpty(strKey) Then
                                strKey = clsWiki.ReadText(strWiInfoCaption, False, False)
                            End If


                            '..............................
                            'Einträge verarbeiten:
                            Select Case strKey
                            Case "File"
                                ' FileNameOfStr may change the given name; the changed name is
                                ' kept, and an info entry records the change.
                                strFile = FileNameOfStr(strInfoValue, False, -1, True)


                                '... und eventuell warnen:
                                If strFile <> strInfoValue Then
                                    vLog.AppendLineInfo(clsWikiLog.menuType.Info, udtRow, udtCol2, _
                                                        Tx(Ty("Der Dateiname wurde von '~1' zu '~2' abgewandelt.§07289§"), _
                                                           New String() {strInfoValue, strFile}))
                                End If
                            Case "Folder"
                                strFolder = FileNameOfStr(strInfoValue, False, -1, True)


                                '... und eventuell warnen:
                                If strFolder <> strInfoValue Then
                                    vLog.AppendLineInfo(clsWikiLog.menuType.Info, udtRow, udtCol2, _
                                                        Tx(Ty("Der Name des S+ordners wurde von '~1' zu '~2' abgewandelt.§07290§"), _
                                                           New String() {strInfoValue, strFolder}))
                                End If


                                '..............................
                                'Eventuell kann die abgekürzte
                                'Sprachbezeichnung von den Daten
                                'der Wiki-Seite übernommen werden:
                                If String.IsNullOrEmpty(strValueComment) Then
                                    ' The folder's language code comes from the value comment when
                                    ' one is present; otherwise vLangInfos looks it up from the
                                    ' raw value strInfoValue rather than the corrected folder
                                    ' name.
                                    udtCatFolder = New clsLanguage(strFolder, vLangInfos.ISOLang(strInfoValue))
                                Else
                                    udtCatFolder = New clsLanguage(strFolder, New clsISOLang(strValueComment))
                                End If
                            Case "TargetGroupLanguage"
                                ' The target group language is optional; when the key is missing,
                                ' udtTarget stays Nothing and is passed on that way.
                                If String.IsNullOrEmpty(strValueComment) Then
                                    udtTarget = New clsLanguage(strInfoValue, vLangInfos.ISOLang(strInfoValue))
                                Else
                                    udtTarget = New clsLanguage(strInfoValue, New clsISOLang(strValueComment))
                                End If
                            Case "Contents"
                                strContents = strInfoValue
                            Case "Comment"
                                strComment = strInfoValue
                            Case "Language1"
                                'Sprachnamen falls nötig korrigieren:
                                strLangName1 = clsVF.NewDatabaseCorrectLangName(strInfoValue, 1)


                                '... und eventuell warnen:
                                If strLangName1 <> strInfoValue Then
                                    vLog.AppendLineInfo(clsWikiLog.menuType.Info, udtRow, udtCol2, _
                                                        Tx(Ty("Der Name von Sprache 1 wurde von '~1' zu '~2' abgewandelt.§07291§"), _
                                                           New String() {strInfoValue, strLangName1}))
                                End If
                                ' As with the folder, the code lookup without a comment uses the
                                ' uncorrected value strInfoValue, while the clsLanguage gets the
                                ' corrected name strLangName1.
                                If String.IsNullOrEmpty(strValueComment) Then
                                    udtLang1 = New clsLanguage(strLangName1, vLangInfos.ISOLang(strInfoValue))
                                Else
                                    udtLang1 = New clsLanguage(strLangName1, New clsISOLang(strValueComment))
                                End If
                            Case "Language2"
                                'Sprachnamen falls nötig korrigieren:
                                strLangName2 = clsVF.NewDatabaseCorrectLangName(strInfoValue, 2)


                                '... und eventuell warnen:
                                If strLangName2 <> strInfoValue Then
                                    vLog.AppendLineInfo(clsWikiLog.menuType.Info, udtRow, udtCol2, _
                                                        Tx(Ty("Der Name von Sprache 2 wurde von '~1' zu '~2' abgewandelt.§07292§"), _
                                                           New String() {strInfoValue, strLangName2}))
                                End If
                                If String.IsNullOrEmpty(strValueComment) Then
                                    udtLang2 = New clsLanguage(strLangName2, vLangInfos.ISOLang(strInfoValue))
                                Else
                                    udtLang2 = New clsLanguage(strLangName2, New clsISOLang(strValueComment))
                                End If
                            Case "References"
                                strCopyright = strInfoValue
                            Case "Software"
                                ' The Software row's value comment holds the ';'-separated
                                ' attributes parsed below; the row and its value column are kept
                                ' so that option errors can be logged at that cell.
                                strSoftware = strInfoValue
                                strSoftwareAttrs = strValueComment
                                udtWiTaRw = udtRow
                                udtCol = udtCol2
                            End Select
                        End If
                    Next
                End If
            End If
        Next


        '#################################################################
        'Signatur:
        If String.IsNullOrEmpty(strSoftwareAttrs) = False Then


            '..............................................
            'Attribute verarbeiten, sofern vorhanden:
            iPos = 1
            ' Splits the attributes at ';' but counts a ';' as a separator only when an even
            ' number of quotes stands before it. Example:
            ' 'Version=5;Signature="a;b";Sort_Index=Nr' gives three attributes: the ';' at
            ' position 10 has no quote before it, the next one has one and is skipped, and the one
            ' after the closing quote has two.
            Do
                iSep = iPos
                Do
                    iSep = InStr(iSep, strSoftwareAttrs, ";")
                    If iSep = 0 Then
                        ' With no further separator the attribute runs to the end of the text, and
                        ' iPos then passes the length so that the outer loop stops.
                        iSep = Len(strSoftwareAttrs) + 1
                        Exit Do
                    End If

                    'Die Stelle ist nur ein gültiger Trenner, falls die Anzahl der Anführungsstriche
                    'davor gerade ist:
                    If InstrCount(strSoftwareAttrs, """", 1, iSep, False) Mod 2 = 0 Then
                        'Gültiger Trenner:
                        Exit Do
                    End If


                    'Nächster potenzieller Trenner:
                    iSep = iSep + ";".Length
                Loop
                strAttr = Mid(strSoftwareAttrs, iPos, iSep - iPos)
                ' iPos moves just past the separator, so a trailing ';' ends the loop without
                ' producing an empty attribute.
                iPos = iSep + ";".Length
                strAttrValue = ""


                '....................
                'Key und Value:
                intEq = InStr(strAttr, "=")
                ' Attributes without '=' are skipped. The name is the trimmed text before the
                ' first '=' and the value is everything after it, so a value may itself contain
                ' '='.
                If intEq <> 0 Then
                    strAttrName = Trim(Left(strAttr, intEq - 1))
                    strAttrValue = Trim(Mid(strAttr, intEq + "=".Length))
                    '"  ignorieren:
                    If Len(strAttrValue) >= 2 AndAlso StrBeginsWith(strAttrValue, """", True) And StrEndsWith(strAttrValue, """", True) Then
                        ' Only one pair of surrounding quotes is removed, so '"a;b"' becomes 'a;b'
                        ' and any inner quotes stay.
                        strAttrValue = Mid(strAttrValue, 2, Len(strAttrValue) - 2)
                    End If


                    'Inhalt auswerten:
                    '################################################
                    Select Case strAttrName
                    Case "Version"
                        intVersion = CultInt(strAttrValue, 0)
                    Case "RequiredVersion"
                        intRequiredVersion = CultInt(strAttrValue, 0)
                    Case "Signature"
                        strSig_Signature = strAttrValue
                    Case "Sort_Index"
                        strSort_Index = strAttrValue
                    Case "Sort_Tutorial"
                        strSort_Tutorial = strAttrValue


                        'Optionen:
                        '##################################################################################################################
                    Case "StyleBoldForWords"
                        'Fettschrift für Wörter:
                        '###############################################################################
                        vOpt.mblnUseDefaultStyFInWrd = clsWikiOpt.BlnOfValue(strAttrValue, udtWiTaRw, udtCol, vLog)
                    ' Boolean options are read through clsWikiOpt.BlnOfValue with the kept
                    ' Software row and value column, so a value it cannot read can be logged at
                    ' that cell.
                    Case "SeparateWordsByParagraph"
                        'Wörter durch Absätze trennen:
                        '###############################################################################
                        vOpt.mblnSeparateWrdByPar = clsWikiOpt.BlnOfValue(strAttrValue, udtWiTaRw, udtCol, vLog)
                    ' The direction settings stay in locals and reach vOpt and vVF only after the
                    ' required header fields have been checked.
                    Case "AllowDirection1To2"
                        'Ob die Lernrichtung SPRACHE1->SPRACHE2 zugelassen ist
                        '###############################################################################
                        blnAllow1To2 = clsWikiOpt.BlnOfValue(strAttrValue, udtWiTaRw, udtCol, vLog)
                    Case "AllowDirection2To1"
                        'Ob die Lernrichtung SPRACHE2->SPRACHE1 zugelassen ist
                        '###############################################################################
                        blnAllow2To1 = clsWikiOpt.BlnOfValue(strAttrValue, udtWiTaRw, udtCol, vLog)
                    Case "DefaultDirection1To2"
                        'Standardlernrichtung SPRACHE1->SPRACHE2:
                        '###############################################################################
                        blnStdDir1To2 = clsWikiOpt.BlnOfValue(strAttrValue, udtWiTaRw, udtCol, vLog)
                    End Select
                End If


                '.......................................
                'Zum nächsten Attribut:
            Loop While iPos <= Len(strSoftwareAttrs)
        End If


        '#################################################################
        'Abkürzungen verarbeiten:
        'Alle Zeilen suchen, die Spalten-Inhalte zum Import enthalten, und verarbeiten:
        sbXMLAbbrev = New System.Text.StringBuilder
        ' Rows from all valid abbreviation tables are gathered as lines of the form short form,
        ' tab, long form; the text is turned into RTF further below.
        For iTable = 0 To mintNTable - 1
            udtTable = mTable(iTable)
            If udtTable.IsValid Then
                If udtTable.meintType = clsWikiTable.menuType.VF_Abbrevs Then
                    udtCol1 = udtTable.ColOfType(clsWikiTableCol.menuType.Abbrev_Short)
                    udtCol2 = udtTable.ColOfType(clsWikiTableCol.menuType.Abbrev_Long)


                    '###########################################################
                    'Die Zeilen der Tabelle mit der bei der Tabelle definierten
                    'Funktion behandeln:
                    For iRow = 0 To udtTable.mintNRow - 1
                        udtRow = udtTable.mRow(iRow)
                        If udtRow.IsValid Then


                            '..............................
                            'Abkürzungszeilen verarbeiten:
                            strAbbrevShort = Trim(clsWiki.ReadText(udtRow.WTItem(clsWikiTableCol.menuType.Abbrev_Short), False, False))
                            strAbbrevLong = Trim(clsWiki.ReadText(udtRow.WTItem(clsWikiTableCol.menuType.Abbrev_Long), False, False))
                            ' Unlike info values, here ' // ' is replaced after ReadText and
                            ' trimming, and only in the long form.
                            strAbbrevLong = SReplace(strAbbrevLong, " // ", vbCrLf, False)


                            'Fehlt eine der beiden Spalten:
                            If String.IsNullOrEmpty(strAbbrevShort) Or _
                               String.IsNullOrEmpty(strAbbrevLong) Then
                                ' An incomplete row is logged as an error at the short-form cell
                                ' and left out, but it does not stop the import.
                                vLog.AppendLineInfo(clsWikiLog.menuType.Err, udtRow, udtCol1, Tx(Ty("Abkürzung unvollständig!§07681§"), New String() {}))


                                'Abkürzungszeile vollständig:
                            Else
                                sbXMLAbbrev.AppendLine(strAbbrevShort & vbTab & strAbbrevLong)
                            End If
                        End If
                    Next
                End If
            End If
        Next

        'Datenbank-Kopf anlegen:
        blnSuccess = True
        ' All four required header fields are checked before the method gives up, so every missing
        ' one is logged at once; these entries carry no row (Nothing).
        If String.IsNullOrEmpty(strFile) Then
            vLog.AppendLineInfo(clsWikiLog.menuType.Err, Nothing, Tx(Ty("Bitte geben Sie einen Dateinamen (Spalte '~1' = '~2') an!§07295§"), _
                                                                     New String() {"KEY", "File"}))
            blnSuccess = False
        End If
        ' The folder counts as given only if its caption, the name after FileNameOfStr, is not
        ' empty.
        If udtCatFolder Is Nothing OrElse String.IsNullOrEmpty(udtCatFolder.Caption) Then
            vLog.AppendLineInfo(clsWikiLog.menuType.Err, Nothing, Tx(Ty("Bitte geben Sie einen Standard-S+ordner (Spalte '~1' = '~2') an!§07296§"), _
                                                                     New String() {"KEY", "Folder"}))
            blnSuccess = False
        End If
        If udtLang1 Is Nothing OrElse String.IsNullOrEmpty(udtLang1.Caption) Then
            vLog.AppendLineInfo(clsWikiLog.menuType.Err, Nothing, Tx(Ty("Bitte geben Sie den Namen von Sprache 1 (Spalte '~1' = '~2') an!§07297§"), _
                                                                     New String() {"KEY", "Language1"}))
            blnSuccess = False
        End If
        If udtLang2 Is Nothing OrElse String.IsNullOrEmpty(udtLang2.Caption) Then
            vLog.AppendLineInfo(clsWikiLog.menuType.Err, Nothing, Tx(Ty("Bitte geben Sie den Namen von Sprache 2 (Spalte '~1' = '~2') an!§07298§"), _
                                                                     New String() {"KEY", "Language2"}))
            blnSuccess = False
        End If


        If blnSuccess Then
            ' vVF is changed only when all four required fields exist; a page missing any of them
            ' leaves the database and rstrNewFile as they were.
            vVF.NewDatabase(clsFile.menuLocation.Common, "", _
                            udtCatFolder, _
                            udtTarget, _
                            strFile, _
                            udtLang1, udtLang2, _
                            False, strSig_Signature)

            ' The learning directions of the Software row: the default one is set here, the
            ' allowed ones take effect when the training content is calculated after the entries.
            If blnStdDir1To2 Then vVF.ResetUnitOpt(True)
            vOpt.mblnAllowDirection1To2 = blnAllow1To2
            vOpt.mblnAllowDirection2To1 = blnAllow2To1


            'Allgemeine Eigenschaften setzen:
            '#############################################################################
            With vVF.StysCommon
                .SetPrefs()
            End With


            'Nutzer-Standards löschen:
            vVF.StysUser = Nothing


            'Autotexte setzen:
            With vVF
                .mAutoTexts(1).SetPrefs()
                .mAutoTexts(2).SetPrefs()
            End With


            'Dateinamen zurückgeben:
            rstrNewFile = strFile


            '############################################################################
            'Eigenschaften der Sprache setzen:
            For intLang = 1 To 2


                '..................
                'Eigenschaften:
                'Wir übernehmen die Eigenschaften der Sprache, falls mindestens ein Sprach-Code
                'hinterlegt ist:
                If intLang = 1 Then
                    ' Language properties come from gLangInfos, matched by each language's ISO
                    ' code; udtLang1 and udtLang2 are known to be set here because blnSuccess
                    ' required them.
                    udtLangInfo = gLangInfos.LangInfo(udtLang1.ISOLang, True)
                Else
                    udtLangInfo = gLangInfos.LangInfo(udtLang2.ISOLang, True)
                End If


                '..............................
                'Eigenschaften übernehmen oder zurücksetzen:
                If udtLangInfo Is Nothing Then
                    ' Without language info every per-language setting is reset: no mirrored
                    ' alignment, no IME support, HAPI language None, character set 0 and no
                    ' special characters.
                    With vVF
                        .mblnAlignMirror(intLang) = False
                        .mblnImeSupport(intLang) = False
                        .meintHAPILang(intLang) = clsHAPI.menuLang.None
                        .mshoMainCS(intLang) = 0


                        .mstrSpecialChar(intLang) = ""
                    End With
                Else
                    With vVF
                        .mblnAlignMirror(intLang) = udtLangInfo.mblnAlignMirror
                        .mblnImeSupport(intLang) = udtLangInfo.mblnIMESupport
                        .meintHAPILang(intLang) = udtLangInfo.meintHAPILang
                        .mshoMainCS(intLang) = udtLangInfo.mshoCharSet


                        .mstrSpecialChar(intLang) = udtLangInfo.SpecialChar(udtTarget)
                    End With
                End If


                '.....................
                'Medien-Standards:
                '####################################################################
                For iMT = 0 To 4
                    ' Each of the five media slots 0 to 4 for this language gets the language
                    ' info's ISO code, or Nothing when no language info was found.
                    If udtLangInfo Is Nothing Then
                        vVF.UseMediaColls(iMT, intLang) = Nothing
                    Else
                        vVF.UseMediaColls(iMT, intLang) = udtLangInfo.mISOLang
                    End If
                Next
            Next intLang


            'Zeichensatz setzen:
            '########################################################
            vVF.mshoMainCS(0) = IIfSho(vVF.mshoMainCS(2) = 0, vVF.mshoMainCS(1), vVF.mshoMainCS(2))


            '.......................................
            'Info setzen:
            With vVF
                .mstrAuthor = vstrWikiPageURL
                .mstrCopyright = strCopyright
                .mstrContents = strContents
                .mstrComment = strComment
            End With


            '.......................................................
            'Abkürzungen setzen, sofern Abkürzungen hinterlegt sind:
            If sbXMLAbbrev.Length = 0 Then
                ' Without any complete abbreviation row the abbreviation text is cleared.
                vVF.mstrAbbrev = ""
            Else
                ' A temporary RichTextBox turns the tab-separated plain text into RTF with all of
                ' it set in Arial 10, and it is disposed once its Rtf has been read.
                udtRTB = New RichTextBox
                udtRTB.Text = sbXMLAbbrev.ToString
                udtRTB.SelectAll()
                udtRTB.Font = NewSecureFont("Arial", 10!)
                vVF.mstrAbbrev = udtRTB.Rtf
                udtRTB.Dispose()
            End If


            '###########################################################################
            'Sortierungen setzen:
            '###########################################################################
            strSort = Nothing
            ' Runs twice: Sort_Index fills mstrSetChapDir and Sort_Tutorial fills mstrSetSortTut,
            ' each from a comma-separated list of column names.
            For iSortType = 1 To 2
                'Spaltenliste einlesen:
                ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                Select Case iSortType
                Case 1
                    strSort = Split(strSort_Index, ",")
                Case 2
                    strSort = Split(strSort_Tutorial, ",")
                Case Else
                    UnexpectedCase("")
                End Select
                sbChapDir = New System.Text.StringBuilder
                If strSort IsNot Nothing Then
                    If strSort.Length > 0 Then
                        For Each strColName In strSort
                            strColName = Trim(strColName)
                            ' Names are trimmed and empty ones are skipped, so 'Nr,,English '
                            ' yields the two names 'Nr' and 'English'.
                            If String.IsNullOrEmpty(strColName) Then Continue For


                            'Spalten der Vokabeltabelle:
                            Select Case strColName
                            ' 'Nr', the two language captions and ID-reference columns go into the
                            ' vocabulary table form. Example with language 1 'English' and 'Topic'
                            ' not an ID-reference column: 'Nr, English, Topic' becomes
                            ' '{Voc.[Nr]}{Voc.[English]}{Topic.[Topic]}'.
                            Case "Nr", udtLang1.Caption, udtLang2.Caption
                                sbChapDir.Append("{Voc.[" & strColName & "]}")


                                'Weitere Spalten:
                            Case Else
                                If clsVF.IsIDRefColumn(strColName) Then
                                    'Spalte mit ID-Verweis:
                                    sbChapDir.Append("{Voc.[" & strColName & "]}")
                                ElseIf StrBeginsWith(strColName, "*Group-", True) Then
                                    ' Names that begin with '*Group-' are written as plain
                                    ' '[name]', and every other name becomes '{name.[name]}'.
                                    sbChapDir.Append("[" & strColName & "]")
                                Else
                                    sbChapDir.Append("{" & strColName & ".[" & strColName & "]}")
                                End If
                            End Select
                        Next
                    End If
                End If


                Select Case iSortType
                Case 1
                    vVF.mstrSetChapDir = sbChapDir.ToString
                Case 2
                    vVF.mstrSetSortTut = sbChapDir.ToString
                Case Else
                    UnexpectedCase("")
                End Select
            Next iSortType
        End If
    End Sub


    ''' <summary>
    ''' Splits a cell into the trimmed text before an HTML comment and the trimmed text inside it.
    ''' This happens only when the cell ends with '--&gt;' and a '&lt;!--' stands before the last
    ''' '--&gt;'; otherwise the whole trimmed cell is the caption and the comment is empty. Bold or
    ''' italic markup is then removed from the caption.
    ''' </summary>
    Private Sub ImportInfoSplit(ByVal vstrWT As String, _
                                ByRef rstrWTCaption As String, ByRef rstrComment As String)
        Dim iCaption As Integer
        Dim i As Integer
        Dim j As Integer


        '#####################################################################
        'Überschrift:
        rstrWTCaption = Trim(vstrWT)
        rstrComment = ""


        '.......................................................
        'Kommentaranfang und -ende finden und Kommentar holen:
        If StrEndsWith(vstrWT, "-->", True) Then
            ' The comment runs from the first '<!--' to the last '-->', and iCaption is the first
            ' character after '<!--'. Example: 'Key <!-- File -->' gives comment 'File' and
            ' caption 'Key'.
            i = InStr(vstrWT, "<!--")
            j = InStrRev(vstrWT, "-->")
            If i > 0 And j > i Then
                iCaption = i + "<!--".Length
                rstrComment = Trim(Mid$(vstrWT, iCaption, j - iCaption))
                rstrWTCaption = Trim(Left(vstrWT, i - 1))
            End If
        End If


        '.....................................................
        'Eventuelle überflüssige Formatierungen entfernen.
        rstrWTCaption = clsWiki.RemoveBoldOrItalic(rstrWTCaption)
    End Sub


    ''' <summary>
    ''' For each valid category table, fills its shared category content from the table rows and
    ''' asks vVF for a table named and typed after that category, with visibility MayShow and Show;
    ''' invalid tables are skipped. This relies on each category table's mCatCont having been set by
    ''' the constructor.
    ''' </summary>
    Friend Sub ImportCatCont(ByVal vVF As clsVF, ByVal vLog As clsWikiLog)
        Dim udtTable As clsWikiTable
        Dim iCatTable As Integer


        'Tabelle anlegen:
        '###################################################################################
        For iCatTable = 0 To mintNCatTable - 1
            udtTable = mCatTable(iCatTable)


            If udtTable.IsValid Then
                udtTable.mCatCont.AddContentFromWikiCat(udtTable, vLog)


                vVF.NewTable(udtTable.mCatCont.mCat.mstrTableName, _
                             udtTable.mCatCont.mCat.meintTableType, _
                             clsVF.menuCatVis.MayShow, clsVF.menuCatVis.Show, _
                             True, Nothing)
            End If
        Next
    End Sub


    ''' <summary>
    ''' Hands each valid vocabulary table to its own ImportVocCont together with the database, log,
    ''' options and set date; other table types are ignored.
    ''' </summary>
    Friend Sub ImportVocCont(ByVal vVF As clsVF, ByVal vLog As clsWikiLog, ByVal vOpt As clsWikiOpt, _
                             ByVal vdtmSetDate As Date)
        Dim udtTable As clsWikiTable
        Dim iTable As Integer


        '..............................
        'Tabelleninhalte hinzufügen:
        '######################################################################
        For iTable = 0 To mintNTable - 1
            udtTable = mTable(iTable)
            If udtTable.IsValid Then
                If udtTable.meintType = clsWikiTable.menuType.VF_Voc Then
                    udtTable.ImportVocCont(vVF, vLog, vOpt, vdtmSetDate)
                End If
            End If
        Next iTable
    End Sub


    '*******************************************************************************
    'Description:
    'Inhalt der Kategorien an die VF-Datenbank übergeben:
    Friend Sub WriteCatCont(ByVal vVF As clsVF, ByVal vLog As clsWikiLog)
        ' Writes every collected category content to vVF in creation order. This includes contents
        ' linked only to invalid tables, since the constructor called CatCont for every table with
        ' a reference type.
        Dim udtContents As clsCatCont
        Dim iCat As Integer


        '###################################################################################
        For iCat = 0 To mintNCatCont - 1
            udtContents = mCatCont(iCat)
            udtContents.ToVF(vVF)
        Next
    End Sub


    ''' <summary>
    ''' Reads the Version, RequiredVersion, Length and Data rows of the single complex-data table
    ''' and loads the Base64 data into vVF through FromBase64 with the given path, folder, file,
    ''' location and user. A missing table, empty data or a negative FromBase64 result each raise
    ''' UnexpectedCase and make the page invalid.
    ''' </summary>
    Friend Sub ImportComplexData(ByVal vVF As clsVF, ByVal vLog As clsWikiLog, _
                                 ByVal vstrVFPath As String, ByVal vstrVFFolder As String, ByVal vstrVFFile As String, _
                                 ByVal veintVFLocation As clsFile.menuLocation, ByVal vUser As clsUser)
        Dim udtWTRow As clsWikiTableRow
        Dim strKey As String
        Dim intVersion As Integer
        Dim intRequiredVersion As Integer
        Dim strValue As String
        Dim lngLength As Integer
        Dim i As Integer
        Dim strBase64 As String


        '############################################################################
        'Prüfungen:
        If mComplexDataTable Is Nothing Then
            UnexpectedCase("")
            mblnIsValid = False
            Exit Sub
        End If


        '##########################################################################################
        'Relevante Informationen der Datensatz-Tabelle ermitteln:
        strBase64 = ""
        ' Keys are trimmed after ReadText, while values stay raw except Data, which goes through
        ' ReadText. Unknown keys are ignored, and a repeated key overwrites the earlier value.
        For i = 0 To mComplexDataTable.mintNRow - 1
            udtWTRow = mComplexDataTable.mRow(i)
            strKey = Trim(clsWiki.ReadText(udtWTRow.WTItem(clsWikiTableCol.menuType.Complex_Key), False, False))
            strValue = udtWTRow.WTItem(clsWikiTableCol.menuType.Complex_Value)


            Select Case strKey
            Case "Version"
                intVersion = clsWiki.ReadInt(strValue, 0, 0)
            Case "RequiredVersion"
                intRequiredVersion = clsWiki.ReadInt(strValue, 0, 0)
            Case "Length"
                lngLength = clsWiki.ReadInt(strValue, 0, 0)
            Case "Data"
                strBase64 = clsWiki.ReadText(strValue, False, False)
            End Select
        Next


        'Umsetzungsweg ermitteln:
        '########################################################
        If intRequiredVersion > 40050 Then
            ' A required version above 40050 is reported through VersionError, and the method
            ' returns without changing mblnIsValid; this check comes first, so no data is loaded
            ' in that case.
            VersionError("", intRequiredVersion)
            Exit Sub


            'Fehler:
        ElseIf String.IsNullOrEmpty(strBase64) Then
            UnexpectedCase("")
            mblnIsValid = False


            '....................................
            'In eine gemeinsame Datenbank übertragen:
        ElseIf vVF.FromBase64(strBase64, genuVersion.V5, _
                              vstrVFPath, vstrVFFolder, vstrVFFile, veintVFLocation, _
                              vUser, True, False) < 0 Then
            UnexpectedCase("")
            mblnIsValid = False
        End If
    End Sub


End Class
