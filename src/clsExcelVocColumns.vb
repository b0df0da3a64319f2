' Converts the worksheets of an Excel import into a vocabulary file. The caller assigns the
' DataTable and column fields, and registers extra category columns through AddCat. ImportInfo
' reads the key/value rows of the info sheet into clsExcelOpt and file metadata, and creates a new
' database when none is open. ImportCont then walks every vocabulary row: it checks the ID, fills
' the category columns, applies templates and builds the tagged entry text for both languages.
' Cell text passes through ImportTreatBlock, which splits it into sense units, pulls out footnote
' references and resolves them through ImportTreatAdd. Each unit then runs through the same
' ImportTreat* chain. Problems go to the clsToolsLog instead of being thrown, and the options that
' ImportInfo writes (templates, bracket and style flags) change how ImportCont parses text.
Option Strict On
Option Explicit On

Imports System.Text

''' <summary>
''' The constructor is empty, and nothing inside the class assigns the tables or the word columns,
''' so code outside must set these Friend fields before the import methods run.
''' </summary>
Friend Class clsExcelVocColumns

  ''' <summary>
  ''' Placeholder for a literal "[" typed by the user. ImportTreatBrack1 swaps it in before later
  ''' steps insert their own bracketed tags, and ImportTreatBrack2 turns it into an escape
  ''' afterwards.
  ''' </summary>
  Private Const mchrBR1_TEMP As Char = Chr(1)
  ''' <summary>
  ''' Placeholder for a literal "]", with the same role as the one above. ImportTreatGap also treats
  ''' both placeholders as separators next to gap marks.
  ''' </summary>
  Private Const mchrBR2_TEMP As Char = Chr(2)


  'Spalten der Info-Tabelle

  Friend mdtabInfo As DataTable
  ''' <summary>
  ''' Key column of the info sheet. ImportInfo compares its untrimmed text against fixed key names
  ''' and the "Abbrev " and "Template " prefixes.
  ''' </summary>
  Friend mdcolInfoKey As DataColumn
  ''' <summary>
  ''' Value column of the info sheet. Each value is trimmed, and " | " inside it becomes a line
  ''' break before it is used.
  ''' </summary>
  Friend mdcolInfoValue As DataColumn


  'Spalten der V+-Tabelle

  Friend mdtabVoc As DataTable

  ''' <summary>
  ''' Optional ID column. When it is Nothing, ImportCont numbers the rows 1, 2, 3…; when it is set,
  ''' each value must be a positive integer that appears only once.
  ''' </summary>
  Friend mdcolID As DataColumn
  ''' <summary>
  ''' Template-name column for language 1. A non-empty value must be a key of vOpt.mdicTemplate, and
  ''' it rewrites the word cell before that cell is parsed.
  ''' </summary>
  Friend mdcolL1Template As DataColumn
  ''' <summary>
  ''' Word column for language 1. A single leading underscore is stripped, and the text is parsed
  ''' with word separators (", ", "; ", " / ", " | ").
  ''' </summary>
  Friend mdcolL1Wrd As DataColumn
  ''' <summary>
  ''' Footnote column belonging to the word column. Numbered references such as "(1)" in the word
  ''' text are looked up here.
  ''' </summary>
  Friend mdcolL1WrdAdd As DataColumn
  Friend mdcolL2Template As DataColumn
  Friend mdcolL2Wrd As DataColumn
  Friend mdcolL2WrdAdd As DataColumn
  ''' <summary>
  ''' Phrase column for language 1. Phrases are split only at " | ", and each phrase is put on its
  ''' own paragraph.
  ''' </summary>
  Friend mdcolL1Phr As DataColumn
  ''' <summary>
  ''' Footnote column belonging to the phrase column.
  ''' </summary>
  Friend mdcolL1PhrAdd As DataColumn
  Friend mdcolL2Phr As DataColumn
  Friend mdcolL2PhrAdd As DataColumn

  'Spalten der Zusatztabellen

  Friend mCatColumns() As clsExcelCatColumns
  ''' <summary>
  ''' Number of registered category columns. It is also the upper bound of mCatColumns, which is
  ''' 1-based: AddCat grows the array with ReDim Preserve, and element 0 is never used.
  ''' </summary>
  Friend mintNCatColumns As Integer


  ''' <summary>
  ''' Nothing is set up here; all state comes from the Friend fields assigned by the caller.
  ''' </summary>
  Friend Sub New()

  End Sub

  ''' <summary>
  ''' Drops the column references and disposes every registered category entry from 1 to
  ''' mintNCatColumns.
  ''' </summary>
  Friend Sub Dispose()
    Dim lngRow As Integer

    mdcolID = Nothing

    mdcolL1Template = Nothing
    mdcolL1Wrd = Nothing
    mdcolL1WrdAdd = Nothing
    mdcolL2Template = Nothing
    mdcolL2Wrd = Nothing
    mdcolL2WrdAdd = Nothing
    mdcolL1Phr = Nothing
    mdcolL1PhrAdd = Nothing
    mdcolL2Phr = Nothing
    mdcolL2PhrAdd = Nothing

    ' The guard skips the loop when no category was ever added, because mCatColumns has not been
    ' allocated yet in that case.
    If mintNCatColumns > 0 Then
      For lngRow = 1 To mintNCatColumns
        mCatColumns(lngRow).Dispose()
        mCatColumns(lngRow) = Nothing
      Next
    End If
  End Sub

  ''' <summary>
  ''' Registers a category column from a header containing one of five markers followed by a table
  ''' name and ")", e.g. "(LIST Topics)". LIST_ID and LIST headers for the same table merge into one
  ''' entry. Any other repeat of a table name is logged as a duplicate, and invalid headers are
  ''' logged and skipped.
  ''' </summary>
  Friend Sub AddCat(ByVal vdcol As DataColumn, ByVal vstrHeader As String, ByVal vLog As clsToolsLog)

    Dim blnRefTableType As Boolean
    Dim eintTType As genuFT
    Dim lngLetter As Integer
    Dim lngStartPos As Integer
    Dim lngClosePos As Integer
    Dim strShortcut As String
    Dim lngColumn As Integer
    Dim blnOK As Boolean
    Dim udcolCur As clsExcelCatColumns

    Dim strReason As String
    Dim strTableName As String


    ' The five markers are tried in a fixed order and the first one found wins. Each marker fixes
    ' the category type, and only LIST_ID marks the column as carrying numeric IDs.
    For lngLetter = 1 To 5

      'Shortcut ermitteln ...
      strShortcut = ""
      ' Reset on every pass, so the flag is True only when the LIST_ID marker is the one that
      ' matched.
      blnRefTableType = False
      Select Case lngLetter
        Case 1
          strShortcut = "(LIST_ID "
          eintTType = genuFT.SelRef
          blnRefTableType = True
        Case 2
          strShortcut = "(LIST "
          eintTType = genuFT.SelRef
        Case 3
          strShortcut = "(ALIAS "
          eintTType = genuFT.SelAttr
        Case 4
          strShortcut = "(NUM "
          eintTType = genuFT.SelNum
        Case 5
          strShortcut = "(TEXT "
          eintTType = genuFT.SelText
      End Select
      ' The start position of the marker is turned into the position just after it, which is where
      ' the table name begins.
      lngStartPos = InStr(vstrHeader, strShortcut)

      If lngStartPos > 0 Then
        'Die Stelle hinter dem Shortcut ...
        lngStartPos = lngStartPos + strShortcut.Length
        Exit For
      End If
    Next

    'Abschließende Klammer suchen ...
    lngClosePos = InStr(lngStartPos, vstrHeader, ")")
    ' The search for ")" starts right after the marker, so the first ")" after the name closes it.
    ' Without a ")" the column is logged and ignored.
    If lngClosePos = 0 Then
      Call vLog.AppendLineVoc(clsToolsLog.menuType.Err, 0, Tx(Ty("Spaltentitel '~1': abschließendes Zeichen '~2' fehlt! Die Spalte konnte nicht eingelesen werden!§04442§"), vstrHeader, ")"))
      Exit Sub
    End If

    'Name der Zusatztabelle ermitteln ...
    strReason = ""
    ' Example: for "Level (NUM Level)", "(NUM " is found at 7, so the name starts at 7+5=12. The
    ' ")" is at 17, and Mid(…, 12, 17−12) gives "Level".
    strTableName = Mid(vstrHeader, lngStartPos, lngClosePos - lngStartPos)
    ' clsVF.CatNameAllowed judges the name for this category type. On failure it fills strReason,
    ' which is quoted in the log.
    If Not clsVF.CatNameAllowed(strTableName, eintTType, strReason) Then
      Call vLog.AppendLineVoc(clsToolsLog.menuType.Err, 0, Tx(Ty("Spaltentitel '~1': ~2 Die Spalte konnte nicht eingelesen werden!§04443§"), vstrHeader, strReason))
      Exit Sub
    End If

    'Eintrag suchen
    udcolCur = Nothing
    ' The lookup ignores case, so "Topics" and "TOPICS" refer to the same category entry.
    If mintNCatColumns > 0 Then
      For lngColumn = 1 To mintNCatColumns
        If UCase(mCatColumns(lngColumn).mCat.mstrTableName) = UCase(strTableName) Then
          udcolCur = mCatColumns(lngColumn)
          Exit For
        End If
      Next
    End If

    'Plausib. prüfen
    If Not udcolCur Is Nothing Then
      'Es gibt diese Zusatztabelle bereits in der Excel-Datei; der aktuelle Spaltentitel ist doppelt!

      blnOK = True

      'Dieselbe Spalte kann nicht den Typ wechseln!
      If eintTType <> genuFT.SelRef Then
        ' Only the reference type may appear twice for one table, and then only as one ID column
        ' plus one caption column. Numeric, text and attribute columns never combine.
        blnOK = False

      ElseIf blnRefTableType Then
        ' A LIST_ID column fills the ID slot of an existing LIST entry. A second LIST_ID column
        ' for the same table is a duplicate.
        If udcolCur.mdcolVocRefID Is Nothing Then
          udcolCur.mdcolVocRefID = vdcol
        Else
          blnOK = False
        End If
      Else
        ' A LIST column fills the caption slot of an entry first created by LIST_ID. A second LIST
        ' column is a duplicate.
        If udcolCur.mdcolVoc Is Nothing Then
          udcolCur.mdcolVoc = vdcol
        Else
          blnOK = False
        End If
      End If

      If Not blnOK Then

        Call vLog.AppendLineVoc(clsToolsLog.menuType.Err, 0, Tx(Ty("Spaltentitel '~1': Diese Spalte ist doppelt!§04444§"), vstrHeader, strReason))
      End If

    Else
      'Es gibt diese Zusatztabelle noch nicht in der Excel-Datei; der aktuelle Spaltentitel wurde noch nicht hinzugefügt.

      mintNCatColumns = mintNCatColumns + 1
      ' The upper bound is raised to the new count, so the new entry lands at index
      ' mintNCatColumns and index 0 stays empty.
      ReDim Preserve mCatColumns(mintNCatColumns)

      ' LIST_ID columns are passed as the last constructor argument and all other columns as the
      ' fourth. These match the mdcolVocRefID and mdcolVoc slots that the merge branch above
      ' fills.
      If blnRefTableType Then
        mCatColumns(mintNCatColumns) = New clsExcelCatColumns(strTableName, eintTType, mdtabVoc, Nothing, vdcol)
      Else
        mCatColumns(mintNCatColumns) = New clsExcelCatColumns(strTableName, eintTType, mdtabVoc, vdcol, Nothing)
      End If

    End If

  End Sub

  ''' <summary>
  ''' Builds one row of vVF.mdtabVoc for each accepted sheet row. It sets the ID, the category
  ''' values and the entry text for both languages, then updates the file's ID maximum and entry
  ''' count. Rejected rows are logged and skipped without adding anything.
  ''' </summary>
  Friend Sub ImportCont(ByVal vVF As clsVF, ByVal vLog As clsToolsLog, ByVal vOpt As clsExcelOpt)
    'Importiert die V+einträge mit allen zugehörigen Daten aus der Excel-Tabelle in die V+datei

    Dim vrowCur As DataRow
    Dim lngMaxRow As Integer
    Dim lngIRow As Integer
    Dim rowNewV As DataRow
    Dim lngID As Integer
    ' One flag per ID value, indexed by the ID itself. The first row with a given ID sets its
    ' flag, so later rows with that ID are rejected.
    Dim blnIDRef() As Boolean
    Dim udcol As clsExcelCatColumns
    Dim lngCat As Integer
    Dim lngID2 As Integer
    Dim strID As String
    Dim sngNum As Single

    Dim strWrd() As String
    Dim strWrdAdd() As String
    Dim strPhr() As String
    Dim strPhrAdd() As String
    Dim strTemplate() As String
    Dim strEntry As String
    Dim lngLang As Integer
    Dim intLang As Integer
    Dim intOpLa As Integer

    ' Element 0 of these arrays is unused. Elements 1 and 2 map each language to its columns, so
    ' the language loops can index them by language number.
    Dim udcolsLang(2) As DataColumn
    Dim udcolsOpLa(2) As DataColumn
    Dim udcolsLangPhr(2) As DataColumn
    Dim udcolsOpLaPhr(2) As DataColumn
    Dim udcolsTemplate(2) As DataColumn

    Dim strWrdSub As String
    Dim strPhrSub As String

    Dim strInstance As String

    udcolsLang(1) = mdcolL1Wrd
    udcolsLang(2) = mdcolL2Wrd
    udcolsOpLa(1) = mdcolL1WrdAdd
    udcolsOpLa(2) = mdcolL2WrdAdd
    udcolsLangPhr(1) = mdcolL1Phr
    udcolsLangPhr(2) = mdcolL2Phr
    udcolsOpLaPhr(1) = mdcolL1PhrAdd
    udcolsOpLaPhr(2) = mdcolL2PhrAdd
    udcolsTemplate(1) = mdcolL1Template
    udcolsTemplate(2) = mdcolL2Template

    'udcolID-Feld füllen
    If Not mdcolID Is Nothing Then
      ' A first pass finds the largest ID so the flag array can be sized. Cells that are not
      ' numbers count as 0 here, e.g. IDs 3, 7 and 5 give flags 0..7.
      lngMaxRow = 0
      For Each vrowCur In mdtabVoc.Rows
        lngMaxRow = MaxInt(lngMaxRow, ObjInt(vrowCur(mdcolID), 0, 0))
      Next
      ReDim blnIDRef(lngMaxRow)
    End If

    ' lngIRow counts every sheet row from 1, including skipped ones, so log messages point at the
    ' real row. lngID is only used as a counter when there is no ID column.
    lngIRow = 0
    lngID = 0

    For Each vrowCur In mdtabVoc.Rows

      lngIRow = lngIRow + 1

      'ID ermitteln und auf Plausibilität prüfen
      If mdcolID Is Nothing Then

        ' Without an ID column the ID is the row position, e.g. the third row gets 3, and no row
        ' is rejected for its ID.
        lngID = lngID + 1

      Else

        ' Text that cannot be read as a number gives 0 and falls into the rejection branch. The
        ' raw cell text then decides which message is logged.
        lngID = ObjInt(vrowCur(mdcolID), 0, 0)

        If lngID <= 0 Then

          ' A cell with no text is reported as an empty row or missing number. Any other value of
          ' 0 or less is reported as an invalid number.
          If String.IsNullOrEmpty(ObjStr(vrowCur(mdcolID), "", "")) Then
            'Leere Zeile ignorieren

            Call vLog.AppendLineVoc(clsToolsLog.menuType.Err, lngIRow, mdcolID, Ty("Leere Zeile oder fehlende V+eintrags-Nummer! Die Zeile konnte nicht eingelesen werden. Bitte löschen Sie diese Zeile bzw. ergänzen Sie eine V+eintrags-Nummer.§07242§"))
            Continue For

          Else
            Call vLog.AppendLineVoc(clsToolsLog.menuType.Err, lngIRow, mdcolID, Tx(Ty("Ungültige V+eintrags-Nummer '~1'! Null oder negative Werte sind in dieser Spalte nicht zulässig. Diese Zeile konnte nicht eingelesen werden.§07243§"), CultStr(lngID)))
            Continue For

          End If
        ElseIf blnIDRef(lngID) Then
          ' Only the first row carrying an ID is imported; later rows with the same ID are logged
          ' and skipped.
          Call vLog.AppendLineVoc(clsToolsLog.menuType.Err, lngIRow, mdcolID, Tx(Ty("Der Wert ~1 kommt in dieser Spalte mehrfach vor! Nur die erste Zeile mit diesem Wert konnte eingelesen werden.§04445§"), CultStr(lngID)))
          Continue For
        Else
          blnIDRef(lngID) = True
        End If

      End If

      ' The row is created from the target table but only added at the end, after both language
      ' entries are set.
      rowNewV = vVF.mdtabVoc.NewRow

      rowNewV("Nr") = lngID

      'Zusatzinfos
      For lngCat = 1 To mintNCatColumns

        ' Each category writes into the target column named after its table. Reference categories
        ' write into the column given by clsVF.IDRefColumn instead.
        udcol = mCatColumns(lngCat)

        Select Case udcol.mCat.meintTableType

          Case genuFT.SelRef

            ' When a table has both an ID column and a caption column, the ID column wins and the
            ' caption column is not read.
            If Not udcol.mdcolVocRefID Is Nothing Then

              ' Integer.MinValue marks a failed conversion. Both unreadable and negative values
              ' are logged and stored as 0, so the row is still imported.
              lngID2 = CultInt(Trim(ObjStr(vrowCur(udcol.mdcolVocRefID), "", "")), Integer.MinValue)
              If lngID2 = Integer.MinValue Then
                Call vLog.AppendLineVoc(clsToolsLog.menuType.Err, lngIRow, udcol.mdcolVocRefID, Ty("Zahlenwert erwartet! Der gegenwärtige Zelleninhalt konnte nicht in eine Zahl umgewandelt werden.§04446§"))
                lngID2 = 0
              ElseIf lngID2 < 0 Then
                Call vLog.AppendLineVoc(clsToolsLog.menuType.Err, lngIRow, udcol.mdcolVocRefID, Ty("Positive Ganzzahl oder Null erwartet!§04447§"))
                lngID2 = 0
              End If
              ' clsVF.IDRefColumn maps the category table name to the name of the reference column
              ' in the vocabulary table.
              rowNewV(clsVF.IDRefColumn(udcol.mCat.mstrTableName)) = lngID2

            ElseIf Not udcol.mdcolVoc Is Nothing Then

              strID = Trim(ObjStr(vrowCur(udcol.mdcolVoc), "", ""))

              ' The trimmed caption is looked up in the category's contents; a result of 0 or less
              ' means it was not found.
              lngID2 = udcol.mCatCont.IndexOfCaption(strID, False)
              ' An unknown caption only causes a warning, and the reference column is left as
              ' NewRow initialised it.
              If lngID2 <= 0 Then
                Call vLog.AppendLineVoc(clsToolsLog.menuType.Warning, lngIRow, udcol.mdcolVoc, Tx(Ty("Dieser Eintrag fehlt in der Zusatztabelle '~1'! Bitte ergänzen Sie ihn im Tabellenblatt '~1' bzw. korrigieren Sie den Eintrag, wenn er falsch ist.§04448§"), udcol.mCat.mstrTableName))
              Else
                rowNewV(clsVF.IDRefColumn(udcol.mCat.mstrTableName)) = lngID2
              End If

            End If

          ' Numeric categories store a Single in the column named after the table.
          Case genuFT.SelNum

            If Not udcol.mdcolVoc Is Nothing Then
              'Eintrag importieren

              strWrdSub = Trim(ObjStr(vrowCur(udcol.mdcolVoc), "", ""))

              ' Single.MinValue marks a failed conversion, and such values are logged and stored
              ' as 0.
              sngNum = CultSng(strWrdSub, Single.MinValue)
              If sngNum = Single.MinValue Then
                Call vLog.AppendLineVoc(clsToolsLog.menuType.Err, lngIRow, udcol.mdcolVoc, Ty("Zahlenwert erwartet! Der gegenwärtige Zelleninhalt konnte nicht in eine Zahl umgewandelt werden.§04449§"))
                sngNum = 0
              End If

              rowNewV(udcol.mCat.mstrTableName) = sngNum

            End If

          ' Text and attribute categories store the trimmed cell text unchanged. The
          ' special-character and style handling used for words and phrases is not applied to
          ' them.
          Case genuFT.SelText, genuFT.SelAttr

            If Not udcol.mdcolVoc Is Nothing Then
              'Eintrag importieren

              strWrdSub = Trim(ObjStr(vrowCur(udcol.mdcolVoc), "", ""))

              rowNewV(udcol.mCat.mstrTableName) = strWrdSub

            End If

        End Select

      Next

      'Worte, Trennmarken und Zusatzinfos einlesen
      'Arrays dimensionieren
      ReDim strWrd(2)
      ReDim strWrdAdd(2)
      ReDim strPhr(2)
      ReDim strPhrAdd(2)
      ReDim strTemplate(2)

      'strx()-Elemente initialisieren
      For lngLang = 1 To 2
        strWrd(lngLang) = ""
        strWrdAdd(lngLang) = ""
        strPhr(lngLang) = ""
        strPhrAdd(lngLang) = ""
        strTemplate(lngLang) = ""
      Next

      'Für beide Sprachen Informationen aus Strings auslesen
      For lngLang = 1 To 2

        ' The empty Then branches leave the slot at "" when that column is absent from the sheet.
        If udcolsLang(lngLang) Is Nothing Then
        Else
          strWrd(lngLang) = Trim(ObjStr(vrowCur(udcolsLang(lngLang)), "", ""))
          'strWrd(lngLang) muss ggf. normalisiert werden ...
          If StrBeginsWith(strWrd(lngLang), "_", True) Then
            ' Only one leading underscore is removed, e.g. "_to go" becomes "to go" and "__x"
            ' becomes "_x".
            strWrd(lngLang) = Mid(strWrd(lngLang), 2)
          End If
        End If

        If udcolsOpLa(lngLang) Is Nothing Then
        Else
          strWrdAdd(lngLang) = Trim(ObjStr(vrowCur(udcolsOpLa(lngLang)), "", ""))
        End If

        If udcolsLangPhr(lngLang) Is Nothing Then
        Else
          strPhr(lngLang) = Trim(ObjStr(vrowCur(udcolsLangPhr(lngLang)), "", ""))
        End If

        If udcolsOpLaPhr(lngLang) Is Nothing Then
        Else
          strPhrAdd(lngLang) = Trim(ObjStr(vrowCur(udcolsOpLaPhr(lngLang)), "", ""))
        End If

        If udcolsTemplate(lngLang) Is Nothing Then
        Else
          strTemplate(lngLang) = Trim(ObjStr(vrowCur(udcolsTemplate(lngLang)), "", ""))
        End If

      Next


      ' Language 1 is finished completely before language 2. So when a language-2 template refers
      ' to language-1 elements, it sees the language-1 word after its own template was already
      ' applied.
      For intLang = 1 To 2

        ' intOpLa is the other language: 1 maps to 2 and 2 maps to 1. Negative template
        ' placeholders read their elements from it.
        intOpLa = IIfInt(intLang = 1, 2, 1)

        'Alle gefundenen Einsetzungen vornehmen ...
        If Not String.IsNullOrEmpty(strTemplate(intLang)) Then
          ' The template runs before ImportTreatBlock, so its output is parsed like typed text:
          ' separators, styles, gaps and footnote references in it all take effect. An unknown
          ' template name is logged and the word stays as typed.
          If vOpt.mdicTemplate.ContainsKey(strTemplate(intLang)) Then
            strInstance = vOpt.mdicTemplate(strTemplate(intLang))
            ' A template key stored with a Nothing value leaves the word unchanged without any
            ' message.
            If Not strInstance Is Nothing Then
              strWrd(intLang) = ImportContResolveTemplate(strInstance, strWrd(intLang), strWrd(intOpLa), vLog, lngIRow, udcolsLang(intLang), udcolsLang(intOpLa))
            End If
          Else
            'Vorlage kommt nicht vor
            Call vLog.AppendLineVoc(clsToolsLog.menuType.Err, lngIRow, udcolsTemplate(intLang), Tx(Ty("Vorlage '~1' unbekannt. Bitte tragen Sie einen gültigen Namen ein bzw. ergänzen Sie im Tabellenblatt 'Info' die Vorlage '~2'!§06846§"), strTemplate(intLang), "Template " & strTemplate(intLang)))
          End If
        End If

        ' Words are parsed with all four separators; the column pair is passed so messages name
        ' the right cell.
        strWrdSub = ImportTreatBlock(vVF, strWrd(intLang), strWrdAdd(intLang), False, lngIRow, udcolsLang(intLang), udcolsOpLa(intLang), vLog, vOpt)
        ' Phrases use the same routine with vblnIsPhr True, which limits splitting to " | ". The
        ' phrase footnote column supplies their footnotes.
        strPhrSub = ImportTreatBlock(vVF, strPhr(intLang), strPhrAdd(intLang), True, lngIRow, udcolsLangPhr(intLang), udcolsOpLaPhr(intLang), vLog, vOpt)

        ' An entry with neither words nor phrases in one language still gets a placeholder text.
        ' That text is built from the language's default word style.
        If String.IsNullOrEmpty(strWrdSub) And String.IsNullOrEmpty(strPhrSub) Then

          'Kommt bei manchen Daten vor

          Call vLog.AppendLineVoc(clsToolsLog.menuType.Warning, lngIRow, Tx(Ty("Dieser Eintrag enthält in Sprache ~1 weder Stichwörter noch Sätze!§04450§"), CultStr(intLang)))

          ' EmptyEntryText supplies the stored text for a language that has no content.
          strEntry = clsVEntry.EmptyEntryText(vVF.DefSty(intLang, clsVF.menuDefStyContext.Wrd, True))

        Else

          ' Example with the default options: the word "house" and no phrase give line break,
          ' "[ent]", line break, " [wrd]", line break, "  [lin]house[/lin]", line break, "
          ' [/wrd]", line break, "[/ent]". The inner lines come from ImportTreatBlock.
          With New System.Text.StringBuilder
            .Append(vbNewLine & "[ent]")
            If Not String.IsNullOrEmpty(strWrdSub) Then
              .Append(vbNewLine & " [wrd]")
              .Append(strWrdSub)
              .Append(vbNewLine & " [/wrd]")
            End If
            If Not String.IsNullOrEmpty(strPhrSub) Then
              .Append(vbNewLine & " [phr]")
              .Append(strPhrSub)
              .Append(vbNewLine & " [/phr]")
            End If
            .Append(vbNewLine & "[/ent]")
            strEntry = .ToString
          End With

        End If

        ' The VEntry property stores the built entry text on the new row for that language.
        vVF.VEntry(intLang, rowNewV) = strEntry

      Next

      'Zeile an die Voc2-Tabelle übergeben
      rowNewV("DateCreated") = Now
      rowNewV("DateChanged") = Now
      ' The row is added only here, after both languages and all categories are set.
      vVF.mdtabVoc.Rows.Add(rowNewV)
      ' mintVocIDMax keeps the highest ID seen across imported rows, whether numbered by the sheet
      ' or by counting.
      vVF.mintVocIDMax = MaxInt(vVF.mintVocIDMax, lngID)
      vVF.mintNVoc += 1

    Next


  End Sub

  ''' <summary>
  ''' Fills a template such as "[1], [2], [3]" from the word split at "|". For "go | went | gone"
  ''' each [n] becomes the trimmed nth element, giving "go, went, gone". Placeholders like [-2] take
  ''' elements of the other language. Out-of-range numbers are logged and left in place, and unused
  ''' elements of this language cause warnings.
  ''' </summary>
  Private Function ImportContResolveTemplate(ByVal vstrTemplate As String, ByVal vstrWrd As String, ByVal vstrWrdOtherLang As String,
                                  ByVal vLog As clsToolsLog, ByVal vintIRow As Integer, ByVal vdcol As DataColumn, ByVal vdcolOtherLang As DataColumn) As String
    'setzt die Vorlage durch Einsetzungen in die Muttersprache um

    Dim intMaxIPhrase As Integer
    Dim intMaxIPhraseOtherLang As Integer
    Dim IPhraseElem() As String
    Dim IPhraseElemOtherLang() As String

    Dim u As Integer
    Dim intMaxUsedIPhraseElem As Integer
    Dim intMaxUsedIPhraseElemOtherLang As Integer
    Dim usedIPhraseElem() As Boolean
    Dim usedIPhraseElemOtherLang() As Boolean

    Dim strTElems() As String
    Dim strTElem2 As String
    Dim tElem2 As String
    Dim intTElem2 As Integer
    Dim intTElem2AbsOtherLang As Integer

    Dim strResult As String

    ' The flag array for the other language stays Nothing if that word produces no elements.
    usedIPhraseElemOtherLang = Nothing

    'Sprachelemente ermitteln und zählen
    IPhraseElem = Split(vstrWrd, Trim(" | "))

    ' An empty element list is logged and the word is returned unchanged, without applying the
    ' template.
    If IPhraseElem Is Nothing OrElse IPhraseElem.Length = 0 Then
      Call vLog.AppendLineVoc(clsToolsLog.menuType.Err, vintIRow, vdcol, Ty("Eintrag leer! Die Vorlage konnte nicht eingesetzt werden.§06847§"))
      Return vstrWrd
    Else
      ' One flag per element (zero-based), used at the end to warn about elements the template
      ' never referenced.
      intMaxIPhrase = IPhraseElem.Length
      ReDim usedIPhraseElem(intMaxIPhrase - 1)
    End If

    'Sprachelemente der Fremdsprache ermitteln und zählen
    IPhraseElemOtherLang = Split(vstrWrdOtherLang, Trim(" | "))
    ' The other language may be empty. Its array is only sized when it has elements, and negative
    ' placeholders are range-checked against it.
    If Not IPhraseElemOtherLang Is Nothing AndAlso IPhraseElemOtherLang.Length > 0 Then
      intMaxIPhraseOtherLang = IPhraseElemOtherLang.Length
      ReDim usedIPhraseElemOtherLang(intMaxIPhraseOtherLang - 1)
    End If

    intMaxUsedIPhraseElem = 0
    intMaxUsedIPhraseElemOtherLang = 0
    ' Every replacement works on the template text; the word itself only supplies the elements.
    strResult = vstrTemplate

    'Benötigte Sprachelemente einsetzen
    strTElem2 = TagCont(1, vstrTemplate, "[", "]", False, "/")
    ' TagCont returns the bracket contents joined by "/". Splitting them gives the placeholder
    ' numbers, e.g. "1/2/-1", including repeats.
    strTElems = Split(strTElem2, "/")

    For Each tElem2 In strTElems

      If String.IsNullOrEmpty(tElem2) Then
      Else
        ' Contents that are not numbers, and 0, give 0 and are skipped, so other bracketed text in
        ' the template is left alone.
        intTElem2 = DataInt(tElem2, 0)
        If intTElem2 <> 0 Then
          If intTElem2 > 0 Then
            'Sprache 1 wird ausgewertet

            If intTElem2 > IPhraseElem.Length Then
              ' Only the largest missing number is kept, so one error message covers all of them
              ' and reports how many elements the template needs.
              intMaxUsedIPhraseElem = MaxInt(intMaxUsedIPhraseElem, intTElem2)
              Continue For
            End If

            'Einsetzung vornehmen
            strTElem2 = Trim(IPhraseElem(intTElem2 - 1))
            'Steht das Element in Kursivschrift, die Kursivschrift vor jedem Komma beenden und danach fortsetzen
            If InStr(vstrTemplate, "<i>[" & DataStr(intTElem2) & "]<0>") > 0 _
            AndAlso InStr(strTElem2, ", ") > 0 Then
              ' The element's commas later split it into separate sense units, and each unit
              ' should end with the default style. Inside an italic placeholder, "a, b" therefore
              ' becomes "a<0>, <i>b", so the result "<i>a<0>, <i>b<0>" closes italic in every
              ' unit.
              strTElem2 = SReplace(strTElem2, ", ", "<0>, <i>", False)
            End If
            ' Every occurrence of this placeholder in the result is replaced at once.
            strResult = SReplace(strResult, "[" & DataStr(intTElem2) & "]", strTElem2, False)

            ' Marks the element as used so the warning loop below does not report it.
            usedIPhraseElem(intTElem2 - 1) = True

          Else
            'Sprache 2 wird ausgewertet

            intTElem2AbsOtherLang = 0 - intTElem2    'absolute Elementnummer

            ' Out-of-range references to the other language are also collected and reported once,
            ' under the other language's column.
            If IPhraseElemOtherLang Is Nothing OrElse intTElem2AbsOtherLang > IPhraseElemOtherLang.Length Then

              'Alles in intMaxUsedIPhraseElemOtherLang speichern ...
              intMaxUsedIPhraseElemOtherLang = MaxInt(intMaxUsedIPhraseElemOtherLang, intTElem2AbsOtherLang)
              Continue For
            End If

            'Einsetzung vornehmen ...
            strTElem2 = Trim(IPhraseElemOtherLang(intTElem2AbsOtherLang - 1))
            'Trennzeichen schützen, damit sie hier nicht als Trennstellen gelten
            strTElem2 = SReplace(strTElem2, ", ", ",_", False)
            ' Elements taken from the other language keep their separators in protected form
            ' (",_", ";_", "_/_"). ImportTreatBlock then does not split them, and
            ' ImportTreatProtectedSep later restores them. For example "a, b" is inserted as
            ' "a,_b".
            strTElem2 = SReplace(strTElem2, "; ", ";_", False)
            strTElem2 = SReplace(strTElem2, " / ", "_/_", False)

            ' Negating the absolute number rebuilds the "-n" text, so "[-2]" is the placeholder
            ' replaced.
            strResult = SReplace(strResult, "[" & DataStr(0 - intTElem2AbsOtherLang) & "]", strTElem2, False)

            usedIPhraseElemOtherLang(intTElem2AbsOtherLang - 1) = True

          End If

          'Alle Kopien dieses Elements löschen ...
          For u = 0 To strTElems.Length - 1
            ' All later copies of the same signed number are blanked, because the replacement
            ' above already covered every occurrence of it.
            If DataInt(strTElems(u), 0) = intTElem2 Then
              strTElems(u) = ""
            End If
          Next
        End If
      End If
    Next

    ' Example: a template using [3] with the word "a | b" logs that 3 elements are needed but only
    ' 2 are present.
    If intMaxUsedIPhraseElem > 0 Then
      Call vLog.AppendLineVoc(clsToolsLog.menuType.Err, vintIRow, vdcol, Tx(Ty("Laut Vorlage muss dieser Eintrag aus ~1 Elementen bestehen (die durch '~2' voneinander getrennt werden müssen); er enthält aber nur ~3!§06848§"), CultStr(intMaxUsedIPhraseElem, True), " | ", CultStr(IPhraseElem.Length, True)))
    End If
    If intMaxUsedIPhraseElemOtherLang > 0 Then
      Call vLog.AppendLineVoc(clsToolsLog.menuType.Err, vintIRow, vdcolOtherLang, Tx(Ty("Laut Vorlage muss dieser Eintrag aus ~1 Elementen bestehen (die durch '~2' voneinander getrennt werden müssen); er enthält aber nur ~3!§07494§"), CultStr(intMaxUsedIPhraseElemOtherLang, True), " | ", CultStr(IPhraseElemOtherLang.Length, True)))
    End If

    'Vor überflüssigen Sprachelementen warnen ...
    For u = 0 To IPhraseElem.Length - 1
      ' Only elements of this language are checked, and blank elements are not reported.
      If Not usedIPhraseElem(u) AndAlso Not String.IsNullOrEmpty(IPhraseElem(u)) Then
        Call vLog.AppendLineVoc(clsToolsLog.menuType.Warning, vintIRow, vdcol, Tx(Ty("Element Nr. ~1 wird von der Vorlage nicht genutzt.§06849§"), CultStr(u + 1, True)))
      End If
    Next

    Return strResult

  End Function

  ''' <summary>
  ''' Replaces typographic characters with plain ones that are easy to type during training:
  ''' omission marks, two dash variants, no-break spaces and several quotation-mark pairs. Each kind
  ''' found is logged once, but only when a log is passed, so the method can also run without
  ''' logging.
  ''' </summary>
  Friend Shared Function ImportTreatBlockReplaceSpecialChars(ByVal vstrText As String,
                                                     Optional ByVal vintIRow As Integer = 0,
                                                     Optional ByVal vdcolText As DataColumn = Nothing,
                                                     Optional ByVal vLog As clsToolsLog = Nothing) As String
    'Ersetzt Leerzeichen, Anführungszeichen, Striche ... gegen die normierten Alternativen ...

    If InStr(vstrText, clsExcel.mstrOMISSION_MARK_WRONG) > 0 Then
      ' Every occurrence is replaced, but only one message is logged for the cell.
      vstrText = SReplace(vstrText, clsExcel.mstrOMISSION_MARK_WRONG, clsExcel.mstrOMISSION_MARK_CORRECT, False)
      If Not vLog Is Nothing Then
        Call vLog.AppendLineVoc(clsToolsLog.menuType.Info, vintIRow, vdcolText, Tx(Ty("Auslassungszeichen sollten nicht mit dem Sonderzeichen '~1', sondern mit drei Punkten '~2' geschrieben werden, damit sie beim V+training mit Tastatureingabe leichter einzugeben sind. Das Sonderzeichen wurde ersetzt.§09393§"), clsExcel.mstrOMISSION_MARK_WRONG, clsExcel.mstrOMISSION_MARK_CORRECT))
      End If
    End If

    ' Both dash variants are replaced together under a single message.
    If InStr(vstrText, clsExcel.mstrDASH_WRONG_1) > 0 Or InStr(vstrText, clsExcel.mstrDASH_WRONG_2) > 0 Then
      vstrText = SReplace(vstrText, clsExcel.mstrDASH_WRONG_1, clsExcel.mstrDASH_CORRECT, False)
      vstrText = SReplace(vstrText, clsExcel.mstrDASH_WRONG_2, clsExcel.mstrDASH_CORRECT, False)
      If Not vLog Is Nothing Then
        Call vLog.AppendLineVoc(clsToolsLog.menuType.Info, vintIRow, vdcolText, Tx(Ty("Gedankenstriche sollten nicht mit dem Sonderzeichen '~1' (Halbgeviertstrich) oder '~2' (Geviertstrich), sondern mit einem Minuszeichen '~3' geschrieben werden, damit sie beim V+training mit Tastatureingabe leichter einzugeben sind. Das Sonderzeichen wurde ersetzt.§09505§"), clsExcel.mstrDASH_WRONG_1, clsExcel.mstrDASH_WRONG_2, clsExcel.mstrDASH_CORRECT))
      End If
    End If

    ' No-break spaces become normal spaces, so they act as separators again during later
    ' splitting.
    If InStr(vstrText, clsExcel.mstrSPACE_WRONG) > 0 Then
      vstrText = SReplace(vstrText, clsExcel.mstrSPACE_WRONG, clsExcel.mstrSPACE_CORRECT, False)
      If Not vLog Is Nothing Then
        Call vLog.AppendLineVoc(clsToolsLog.menuType.Info, vintIRow, vdcolText, Ty("Leerzeichen sollten nicht als geschützte Leerzeichen geschrieben werden, damit sie beim V+training mit Tastatureingabe leichter einzugeben sind. Das Sonderzeichen wurde ersetzt.§09506§"))
      End If
    End If

    ' Quote pairs are handled one after another, and each step works on the result of the previous
    ' one.
    vstrText = ImportTreatBlockReplaceQuotMarks(vstrText, clsExcel.mstrQUOT_MARK_SINGLE_LEFT, clsExcel.mstrQUOT_MARK_SINGLE_RIGHT, clsExcel.mstrQUOT_MARK_SINGLE_CORRECT, vintIRow, vdcolText, vLog)
    vstrText = ImportTreatBlockReplaceQuotMarks(vstrText, clsExcel.mstrQUOT_MARK_SINGLE_LEFT_LOW9, clsExcel.mstrQUOT_MARK_SINGLE_RIGHT_HIGHREV9, clsExcel.mstrQUOT_MARK_SINGLE_CORRECT, vintIRow, vdcolText, vLog)
    vstrText = ImportTreatBlockReplaceQuotMarks(vstrText, ChrW(&H201C), ChrW(&H201D), """", vintIRow, vdcolText, vLog)
    vstrText = ImportTreatBlockReplaceQuotMarks(vstrText, clsExcel.mstrQUOT_MARK_DOUBLE_LEFT_LOW9, clsExcel.mstrQUOT_MARK_DOUBLE_RIGHT_HIGHREV9, clsExcel.mstrQUOT_MARK_DOUBLE_CORRECT, vintIRow, vdcolText, vLog)
    ' The spaced angle pair is replaced only when its left mark comes before its right mark. The
    ' plain angle pair after it has no such condition.
    vstrText = ImportTreatBlockReplaceQuotMarks(vstrText, clsExcel.mstrQUOT_MARK_DOUBLE_POINTING_ANGLE_LEFT_SPACED, clsExcel.mstrQUOT_MARK_DOUBLE_POINTING_ANGLE_RIGHT_SPACED, clsExcel.mstrQUOT_MARK_DOUBLE_CORRECT, vintIRow, vdcolText, vLog, True)
    vstrText = ImportTreatBlockReplaceQuotMarks(vstrText, clsExcel.mstrQUOT_MARK_DOUBLE_POINTING_ANGLE_LEFT, clsExcel.mstrQUOT_MARK_DOUBLE_POINTING_ANGLE_RIGHT, clsExcel.mstrQUOT_MARK_DOUBLE_CORRECT, vintIRow, vdcolText, vLog)
    Return vstrText
  End Function

  ''' <summary>
  ''' Replaces the left and right marks of one quote pair with vstrQUOT_MARK_CORRECT, each side on
  ''' its own. A lone left or right mark is therefore still replaced, unless
  ''' vblnOnlyIfLeftBeforeRight asks for both in order.
  ''' </summary>
  Private Shared Function ImportTreatBlockReplaceQuotMarks(ByVal vstrText As String, ByVal vstrQUOT_MARK_LEFT As String, ByVal vstrQUOT_MARK_RIGHT As String, ByVal vstrQUOT_MARK_CORRECT As String, ByVal vintIRow As Integer, ByVal vdcolText As DataColumn, ByVal vLog As clsToolsLog, Optional ByVal vblnOnlyIfLeftBeforeRight As Boolean = False) As String

    ' With the flag set, text with a missing mark, or with the right mark before the left one, is
    ' returned unchanged.
    If vblnOnlyIfLeftBeforeRight Then
      'Dieses Anführungszeichenpaar nur ersetzen, wenn das linke Zeichen vor dem rechten steht

      If InStr(vstrText, vstrQUOT_MARK_LEFT) = 0 Or InStr(vstrText, vstrQUOT_MARK_RIGHT) = 0 Or _
      InStr(vstrText, vstrQUOT_MARK_LEFT) > InStr(vstrText, vstrQUOT_MARK_RIGHT) Then
        'Hier keine Ersetzung vornehmen!
        Return vstrText
      End If

    End If

    ' Left and right marks are replaced and logged separately, so a cell with both produces two
    ' warnings.
    If InStr(vstrText, vstrQUOT_MARK_LEFT) > 0 Then
      vstrText = SReplace(vstrText, vstrQUOT_MARK_LEFT, vstrQUOT_MARK_CORRECT, False)
      If Not vLog Is Nothing Then
        Call vLog.AppendLineVoc(clsToolsLog.menuType.Warning, vintIRow, vdcolText, Tx(Ty("Anführungszeichen sollten nicht mit dem Sonderzeichen ~1 sondern als gerade Anführungszeichen geschrieben werden, damit sie beim V+training mit Tastatureingabe leichter einzugeben sind. Das Sonderzeichen wurde ersetzt.§09394§"), vstrQUOT_MARK_LEFT))
      End If
    End If

    If InStr(vstrText, vstrQUOT_MARK_RIGHT) > 0 Then
      vstrText = SReplace(vstrText, vstrQUOT_MARK_RIGHT, vstrQUOT_MARK_CORRECT, False)
      If Not vLog Is Nothing Then
        Call vLog.AppendLineVoc(clsToolsLog.menuType.Warning, vintIRow, vdcolText, Tx(Ty("Anführungszeichen sollten nicht mit dem Sonderzeichen ~1 sondern als gerade Anführungszeichen geschrieben werden, damit sie beim V+training mit Tastatureingabe leichter einzugeben sind. Das Sonderzeichen wurde ersetzt.§09395§"), vstrQUOT_MARK_RIGHT))
      End If

    End If

    Return vstrText
  End Function

  ''' <summary>
  ''' Turns one word or phrase cell into a sequence of "[lin]" lines. It normalises special
  ''' characters, protects separators inside brackets, splits the text into sense units with their
  ''' separator text, and reads each unit's type marker and footnote references. Each unit then runs
  ''' through the ImportTreat* chain, and its footnotes are appended from vstrAdd. An empty cell
  ''' returns "".
  ''' </summary>
  Private Function ImportTreatBlock(ByVal vVF As clsVF, ByVal vstrMain As String, ByVal vstrAdd As String, ByVal vblnIsPhr As Boolean, ByVal vintIRow As Integer, ByVal vdcolMain As DataColumn, ByVal vdcolAdd As DataColumn, ByVal vLog As clsToolsLog, ByVal vOpt As clsExcelOpt) As String
    'Prüft die Eingabe eines Wort- bzw. Satzfeldes
    'und konstruiert den Ergebnisstring (mit Formatierung und Fußnoten)


    vstrMain = ImportTreatBlockReplaceSpecialChars(vstrMain, vintIRow, vdcolMain, vLog)
    vstrAdd = ImportTreatBlockReplaceSpecialChars(vstrAdd, vintIRow, vdcolAdd, vLog)


    Dim lngIPos As Integer
    Dim sbStr As StringBuilder
    Dim strRoundBrackOpen As String
    Dim strCurlyBrackOpen As String
    Dim strRoundBrackClos As String
    Dim strCurlyBrackClos As String
    Dim intSepType As Integer
    Dim strSepKind As String
    Dim strSepKindProt As String


    'Trennstellen innerhalb von Klammern schützen ...
    strRoundBrackOpen = "("
    ' Separators inside round or curly brackets must not split a sense unit, e.g. "(a, b)" has to
    ' stay one unit.
    strRoundBrackClos = ")"
    strCurlyBrackOpen = "{"
    strCurlyBrackClos = "}"


    ' The protection scan only runs if the text contains an opening bracket.
    If InStr(vstrMain, strRoundBrackOpen) > 0 Or InStr(vstrMain, strCurlyBrackOpen) > 0 Then

      ' Each of the three separator kinds is scanned separately. The pipe is not protected, so " |
      ' " always splits.
      For intSepType = 1 To 3

        strSepKind = ""
        strSepKindProt = ""

        Select Case intSepType
          Case 1
            strSepKind = ", "
            strSepKindProt = ",_"
          Case 2
            strSepKind = "; "
            strSepKindProt = ";_"
          Case 3
            strSepKind = " / "
            strSepKindProt = "_/_"
          Case Else
            Call UnexpectedCase("")
        End Select

        'Alle Trennstellen dieses Typs prüfen ...
        lngIPos = 0
        Do
          ' The search restarts just after the previous hit, so every occurrence of this separator
          ' is checked.
          lngIPos = InStr(lngIPos + 1, vstrMain, strSepKind)

          If lngIPos = 0 Then
            'Keine weiteren Vorkommen dieses Trennstellen-Typs gefunden ...
            Exit Do
          End If

          'Prüfen, ob die aktuelle Trennstelle in einer Klammer liegt
          If TagsEmbracePos(vstrMain, lngIPos, strRoundBrackOpen, strRoundBrackClos) _
          OrElse TagsEmbracePos(vstrMain, lngIPos, strCurlyBrackOpen, strCurlyBrackClos) Then

            ' Example: in "(a, b)" the ", " at 3 becomes ",_", giving "(a,_b)". Each protected
            ' form has the same length as the original, so positions after it do not move.
            vstrMain = Left(vstrMain, lngIPos - 1) & strSepKindProt & Mid(vstrMain, lngIPos + strSepKind.Length)
            'Suchposition anpassen (strSepKindProt ersetzt strSepKind)
            lngIPos = lngIPos + (strSepKindProt.Length - 1)

          End If

        Loop

      Next

    End If

    sbStr = New StringBuilder

    ' Main splitting loop. Each pass takes one sense unit plus the separator text in front of it
    ' and moves lngIPos to the start of the next separator.
    lngIPos = 1

    'Alle Sinneinheiten ("blocks") behandeln, die durch Trennzeichen getrennt werden
    Do While lngIPos <= Len(vstrMain)

      'Eine SINNEINHEIT und das vorhergehende Trennzeichen getrennt (in strSepText und strText) extrahieren
      Dim enuLinType As clsVLin.menuType
      Dim strText As String
      Dim strSepText As String
      Dim lngSepStartPos As Integer
      Dim lngSepPos2 As Integer
      Dim lngSepEndPos As Integer
      Dim lngX As Integer

      ' ImportFindNextSepText returns where the next separator starts and the first position after
      ' it and any markers or spaces that follow it.
      ImportFindNextSepText(lngIPos, vstrMain, vblnIsPhr, vLog, lngSepStartPos, lngSepEndPos)

      ' Example "house, home | building": pass 1 finds ", " at 6 and takes "house" with no
      ' separator. Pass 2 takes ", " as separator and "home" up to " | " at 12. Pass 3 takes " | "
      ' and the rest, "building".
      If lngSepStartPos = 0 Then

        'keinen Trennmarker gefunden
        'Alles in strText speichern ...
        strSepText = ""
        strText = Mid(vstrMain, lngIPos)
        lngIPos = Len(vstrMain) + 1

      ElseIf lngSepStartPos = lngIPos Then

        'Wir haben den Trennmarker zu Beginn der Sinneinheit gefunden;
        'Merke: lngSepEndPos > 0

        lngSepPos2 = lngSepEndPos
        ' The separator text covers the separator and its trailing markers. The unit text starts
        ' where that separator text ends.
        strSepText = Mid(vstrMain, lngIPos, lngSepPos2 - lngIPos)

        'Nächsten Trennmarker ermitteln ...
        ImportFindNextSepText(lngSepEndPos, vstrMain, vblnIsPhr, vLog, lngSepStartPos, lngSepEndPos)

        ' When no further separator follows, the rest of the block is the last unit.
        If lngSepStartPos = 0 Then
          'Nach einem Trennmarker befindet sich kein weiterer.
          strText = Mid(vstrMain, lngSepPos2)
          lngIPos = Len(vstrMain) + 1
        Else
          'Nach dem ersten Trennmarker befindet sich ein Weiterer.
          strText = Mid(vstrMain, lngSepPos2, lngSepStartPos - lngSepPos2)
          ' lngIPos stops on the next separator, so the next pass starts in the branch where the
          ' separator is at the current position.
          lngIPos = lngSepStartPos

        End If

      Else

        'Vor dem ersten Trennmarker steht Text.
        strSepText = ""

        'Bis zum, aber ohne den Trennmarker alles in strText speichern ...
        strText = Mid(vstrMain, lngIPos, lngSepStartPos - lngIPos)

        ' Only the first unit can start before any separator, so its separator text is empty.
        lngIPos = lngSepStartPos

      End If

      ' Everything up to and including the last <TAB>, then the last <ENTER>, then the last
      ' <SPACE> moves into the separator text. For example "<TAB>word" gives the separator "<TAB>"
      ' and the unit "word".
      If Not String.IsNullOrEmpty(strText) Then
        'Führende Trennmarken (<TAB>, <ENTER>, <SPACE>) dem Trenntext zuschlagen ...

        lngX = InStrRev(strText, "<TAB>", -1)
        ' InStrRev with -1 searches from the end, so this handles the last occurrence, along with
        ' any text before it.
        If lngX > 0 Then
          lngX = lngX + "<TAB>".Length
          strSepText = strSepText & Left(strText, lngX - 1)
          'Der Rest von strText wird als Sinneinheit genutzt
          strText = Mid(strText, lngX)
        End If

        lngX = InStrRev(strText, "<ENTER>", -1)
        If lngX > 0 Then
          lngX = lngX + "<ENTER>".Length
          strSepText = strSepText & Left(strText, lngX - 1)
          strText = Mid(strText, lngX)
        End If

        lngX = InStrRev(strText, "<SPACE>", -1)
        If lngX > 0 Then
          lngX = lngX + "<SPACE>".Length
          strSepText = strSepText & Left(strText, lngX - 1)
          strText = Mid(strText, lngX)
        End If
      End If


      ' A unit made only of spaces is dropped. Example "a, , b": the second pass gets the
      ' separator ", " and an empty unit, so it warns and continues with "b".
      strText = Trim(strText)
      If String.IsNullOrEmpty(strText) Then
        'Wegen überflüssiger Leerzeichen kann strText leer werden
        'Warnung, wenn vor dem leeren strText schon ein Trennzeichen stand.
        If Not String.IsNullOrEmpty(strSepText) Then
          Call vLog.AppendLineVoc(clsToolsLog.menuType.Warning, vintIRow, vdcolMain, Ty("Leere Sinneinheit bzw. überzähliger Trenntext!§04451§"))
        End If
        ' lngIPos was already moved forward, so skipping the unit cannot repeat the same position.
        Continue Do
      End If


      'Trenntext normieren
      If vblnIsPhr Then

        ' Every phrase starts a new paragraph, including the first one, whose separator text is
        ' "". Any other separator text is logged and kept as typed.
        Select Case strSepText
          Case "", " | "
            'Die Sätze sind jeweils in eine neue Zeile zu schreiben ...
            strSepText = "<ENTER>"
          Case Else
            Call vLog.AppendLineVoc(clsToolsLog.menuType.Warning, vintIRow, vdcolMain, Tx(Ty("Unerwarteter Trenntext '~1'! Bitte trennen Sie Sätze ausschließlich mit '~2'.§04452§"), strSepText, " | "))
        End Select

      ElseIf vOpt.mblnSeparateWrdByPar Then
        'Mehrwortübersetzungen sind jeweils in eine neue Zeile zu schreiben

        Select Case strSepText
          ' With mblnSeparateWrdByPar, only an exact "; " becomes a paragraph break. A "; "
          ' followed by markers such as "<TAB>" stays as it is.
          Case "; "
            strSepText = "<ENTER>"
          Case Else
            'strSepText ist " | " oder ", " ...

        End Select

      End If

      ' A pipe between word units leaves no visible separator; only the markers after it remain.
      If StrBeginsWith(strSepText, " | ", True) Then
        strSepText = Mid(strSepText, (" | ").Length + 1)
      End If

      ' Markers are turned into the file's tags. <SPACE> becomes a normal space inside the
      ' separator text.
      strSepText = SReplace(strSepText, "<ENTER>", "[par]", False)
      strSepText = SReplace(strSepText, "<TAB>", "[tab]", False)
      strSepText = SReplace(strSepText, "<SPACE>", " ", False)


      'Typ der Sinneinheit aus der führenden Kennung ("<FORM>", "<COMMENT>") ermitteln
      enuLinType = clsVLin.menuType.Normal
      ' A marker at the very start sets the unit type and is removed from the text.
      If StrBeginsWith(strText, "<FORM>", True) Then
        enuLinType = clsVLin.menuType.Form
        strText = Mid(strText, "<FORM>".Length + 1)
      ElseIf StrBeginsWith(strText, "<COMMENT>", True) Then
        enuLinType = clsVLin.menuType.Comment
        strText = Mid(strText, "<COMMENT>".Length + 1)
      End If

      ' A marker anywhere else is logged as an error but left in the text.
      If InStr(strText, "<FORM>") > 0 Then
        Call vLog.AppendLineVoc(clsToolsLog.menuType.Err, vintIRow, vdcolMain, Tx(Ty("'~1' darf nur am Anfang einer Sinneinheit stehen!§04453§"), "<FORM>"))
      End If
      If InStr(strText, "<COMMENT>") > 0 Then
        Call vLog.AppendLineVoc(clsToolsLog.menuType.Err, vintIRow, vdcolMain, Tx(Ty("'~1' darf nur am Anfang einer Sinneinheit stehen!§04454§"), "<COMMENT>"))
      End If


      '----------------- Fußnoten extrahieren -------------

      Dim lngNote() As Integer
      Dim lngCite As Integer
      Dim lngIPar As Integer
      Dim lngIPar2 As Integer
      Dim lngIGt As Integer
      Dim strCite As String

      'Fußnotenverweise von hinten nach vorne suchen ...
      lngNote = Nothing
      ' Footnote references are searched from the end of the unit backwards. A "(…)" counts only
      ' when its content is a positive integer, so "(informal)" stays as text.
      lngIPar = Len(strText) + 1

      ' The loop ends when no "(" is left before the current position or when the text has been
      ' used up.
      Do While Not String.IsNullOrEmpty(strText) And lngIPar - 1 > 0
        ' MinInt keeps the search start inside the text, which may have become shorter after an
        ' earlier reference was cut off.
        lngIPar = InStrRev(strText, "(", MinInt(lngIPar - 1, Len(strText)))

        If lngIPar = 0 Then
          Exit Do
        End If

        ' Each "(" is paired with the first ")" after it. A "(" without a ")" is skipped and the
        ' search goes on to the left.
        lngIPar2 = InStr(lngIPar, strText, ")")

        If lngIPar2 <> 0 Then

          lngIGt = lngIPar + "(".Length
          strCite = Mid(strText, lngIGt, lngIPar2 - lngIGt)
          ' CultIntFast rejects content containing letters, so "(informal)" yields
          ' Integer.MinValue and is not treated as a reference.
          lngCite = CultIntFast(strCite, Integer.MinValue)

          ' Numbers are stored in the order they are found, which is right to left, and are
          ' reversed when the footnotes are written.
          If lngCite > 0 Then

            If lngNote Is Nothing Then
              ReDim lngNote(0)
              lngNote(0) = lngCite
            Else
              ReDim Preserve lngNote(UBound(lngNote) + 1)
              lngNote(UBound(lngNote)) = lngCite
            End If

            ' Example "house (1)": the "(" is at 7, the ")" at 9, and 9+1 equals the length 9 plus
            ' 1. The reference therefore ends the unit and the text becomes "house".
            If lngIPar2 + ")".Length = Len(strText) + 1 Then
              'Die Fußnote steht richtig, nämlich am Ende der Sinneinheit.
              'Jetzt nur die Fußnote extrahieren
              strText = Trim(Left(strText, lngIPar - 1))

            Else

              Call vLog.AppendLineVoc(clsToolsLog.menuType.Err, vintIRow, vdcolMain, Tx(Ty("Der Fußnotenverweis '~1' steht nicht am Ende einer Sinneinheit! Bitte überprüfen Sie, ob hinter dem Verweis ggf. ein Trennzeichen stehen sollte.§04455§"), "(" & strCite & ")"))

              ' A reference in the middle is logged and still removed, e.g. "a (1) b" becomes "a
              ' b", and its footnote is still attached.
              strText = Trim(Left(strText, lngIPar - 1)) & Mid(strText, lngIPar2 + ")".Length)

            End If

          End If

        End If

      Loop


      ' Protected separators are restored first, so they appear as normal text in the output.
      strText = ImportTreatProtectedSep(strText, vintIRow, vdcolMain, vLog)

      ' The user's square brackets are swapped for placeholder characters before the next steps
      ' insert bracketed tags. Only user brackets are escaped later.
      strText = ImportTreatBrack1(strText)

      ' Style handling depends on the unit type and on whether the text is a phrase. Here
      ' vblnIsAdd is False.
      strText = ImportTreatSty(strText, vblnIsPhr, False, enuLinType, vVF, vintIRow, vdcolMain, vLog, vOpt)

      ' "°°" becomes the sort tag; it is allowed in main text only, as ImportTreatAdd only warns
      ' about it.
      strText = SReplace(strText, "°°", "[srt]", False)

      ' Gap marks are converted after styles, and only here, so footnotes keep their "#".
      strText = ImportTreatGap(strText, enuLinType, vintIRow, vdcolMain, vLog)

      ' The placeholders become escapes only after every bracketed tag has been inserted.
      strText = ImportTreatBrack2(strText)

      'Die Fußnoten einlesen, syntaktisch prüfen und vervollständigen

      Dim sbAdd As StringBuilder
      Dim sbMedien As StringBuilder

      sbAdd = New StringBuilder
      sbMedien = New StringBuilder


      Dim u As Integer
      If Not lngNote Is Nothing Then
        ' The reversed loop writes the footnotes left to right, since their numbers were collected
        ' right to left.
        For u = UBound(lngNote) To 0 Step -1

          ImportTreatAdd(vVF, vstrAdd, vblnIsPhr, lngNote(u), sbAdd, sbMedien, vintIRow, vdcolAdd, vLog, vOpt)

        Next

      End If

      'sbAdd (die Zusatzinfos) und sbMedien (die Medien) sind vollständig befüllt.

      sbStr.Append(vbNewLine & "  ")
      ' Each unit becomes one line: "[lin]", "[lin.f]" or "[lin.c]", an optional "[sep]…[/sep]",
      ' the text, optional media and additions, then "[/lin]".
      Select Case enuLinType
        Case clsVLin.menuType.Normal : sbStr.Append("[lin]")
        Case clsVLin.menuType.Form : sbStr.Append("[lin.f]")
        Case clsVLin.menuType.Comment, clsVLin.menuType.GeneralComment : sbStr.Append("[lin.c]")
        Case Else : Call UnexpectedCase("")
      End Select
      ' The separator is written only when it is not empty, so the first word unit gets no
      ' separator tag.
      If Not String.IsNullOrEmpty(strSepText) Then
        sbStr.Append("[sep]" & strSepText & "[/sep]")
      End If
      ' StyleSimplify is applied only to the unit text, not to the separator or the footnotes.
      sbStr.Append(StyleSimplify(strText))
      If sbMedien.Length > 0 Then
        sbStr.Append("[med]" & sbMedien.ToString & "[/med]")
      End If
      If sbAdd.Length > 0 Then
        sbStr.Append("[add]" & sbAdd.ToString & "[/add]")
      End If
      sbStr.Append("[/lin]")

    Loop

    ' The result holds only "[lin]" lines; ImportCont wraps them in the word or phrase section.
    Return sbStr.ToString

  End Function

  ''' <summary>
  ''' Finds footnote number vintIAdd in the footnote cell, either at the very start or after "; ".
  ''' Its text runs to the next "; (n)" or to the end. The text is split into elements, each
  ''' starting with one of five info captions or five media captions. Info elements are appended to
  ''' vstbAdds and media elements to vstbMeds, each wrapped in its type's tags.
  ''' </summary>
  Private Sub ImportTreatAdd(ByVal vVF As clsVF, ByVal vstrAdd As String, ByVal vblnIsPhr As Boolean, ByVal vintIAdd As Integer, ByVal vstbAdds As System.Text.StringBuilder,
                        ByVal vstbMeds As System.Text.StringBuilder, ByVal vintIRow As Integer, ByVal vdcolAdd As DataColumn, ByVal vLog As clsToolsLog, ByVal vOpt As clsExcelOpt)
    'Liest die Fußnote Nr. vintIAdd aus vstrAdd, prüft sie
    'und hängt ihre Zusatzinfos an vstbAdds und ihre Medien an vstbMeds an

    Dim strCite As String
    Dim lngIPos As Integer       'Laufindex zum Durchsuchen von vstrAdd
    Dim lngNextSepPos As Integer
    Dim lngNPos As Integer
    Dim lngSPos As Integer
    Dim strCurAdd As String 'Die aktuelle Fußnote (ggf. mit Medien)
    Dim lngIAdd As Integer
    Dim blnFoundAdd As Boolean
    Dim blnFoundMed As Boolean

    Dim enuTypeAdd As genuAT
    Dim enuTypeMed As genuMT
    Dim intIAdd As Integer
    Dim intIMed As Integer
    Dim strTypeAdd As String
    Dim strTypeMed As String

    Dim strText As String
    Dim lngX As Integer

    'Referenzfußnote suchen ...
    strCite = "(" & DataStr(vintIAdd) & ")"
    ' Example "(1) X; (2) Y" with vintIAdd 2: "(2)" is not at position 1, so the next step looks
    ' for "; (2)".
    lngIPos = InStr(vstrAdd, strCite)

    ' A reference at position 1 is the first footnote of the cell. Its text starts right after the
    ' reference.
    If lngIPos = 1 Then
      'Verweis am Anfang des Strings
      lngIPos = lngIPos + strCite.Length
    Else
      ' Any later footnote must follow "; ", which keeps a number in parentheses inside a
      ' footnote's text from being taken as a reference.
      lngIPos = InStr(vstrAdd, "; " & strCite)

      If lngIPos = 0 Then
        'Fehler: Eingabe einer Fußnote vergessen
        Call vLog.AppendLineVoc(clsToolsLog.menuType.Err, vintIRow, vdcolAdd, Tx(Ty("Fußnotenverweis '~1' nicht gefunden!§04456§"), strCite))
        Exit Sub
      End If
      ' In the example "; (2)" is at 6, so the text starts at 6+2+3=11.
      lngIPos = lngIPos + ("; ".Length + strCite.Length)
    End If

    'Ende der Fußnote suchen ...
    lngNextSepPos = lngIPos
    ' Only "; (" followed by a positive integer and ")" ends the footnote. Other text in
    ' parentheses after "; " remains part of it.
    Do
      lngNextSepPos = InStr(lngNextSepPos + 1, vstrAdd, "; (")
      If lngNextSepPos = 0 Then
        ' A trailing "; " or ";" is cut off with a warning. Without either, the footnote runs to
        ' the end, e.g. position 13 in the example, giving "Y".
        If StrEndsWith(vstrAdd, "; ", True) Then
          lngNextSepPos = Len(vstrAdd) + 1 - ("; ").Length
          Call vLog.AppendLineVoc(clsToolsLog.menuType.Warning, vintIRow, vdcolAdd, Tx(Ty("Trennzeichen '~1' am Ende der Fußnote wurde ignoriert.§09247§"), "; "))
        ElseIf StrEndsWith(vstrAdd, Trim("; "), True) Then
          lngNextSepPos = Len(vstrAdd) + 1 - Trim("; ").Length
          Call vLog.AppendLineVoc(clsToolsLog.menuType.Warning, vintIRow, vdcolAdd, Tx(Ty("Trennzeichen '~1' am Ende der Fußnote wurde ignoriert.§09248§"), Trim("; ")))
        Else
          lngNextSepPos = Len(vstrAdd) + 1
        End If
        Exit Do
      Else
        '"; (" gefunden ...
        lngNPos = lngNextSepPos + ("; ").Length + ("(").Length
        ' Without a closing ")" the footnote runs to the end of the cell.
        lngSPos = InStr(lngNPos, vstrAdd, ")")

        If lngSPos = 0 Then
          lngNextSepPos = Len(vstrAdd) + 1
          Exit Do
        Else
          ' Content that is not a number, or 0, means this "; (" is ordinary text, and the search
          ' continues.
          If CultIntFast(Mid(vstrAdd, lngNPos, lngSPos - lngNPos), 0) > 0 Then
            Exit Do
          Else
            'Kein Fußnotenverweis; weitersuchen ...
          End If
        End If
      End If
    Loop


    'Fußnote extrahieren ...
    strCurAdd = Trim(Mid(vstrAdd, lngIPos, lngNextSepPos - lngIPos))

    'Die Elemente der Fußnote einzeln behandeln ...
    lngIAdd = 1

    ' Element loop over the footnote text. lngIAdd starts at 1 and each pass moves it past the ";
    ' " that ends the current element.
    Do

      'Ende des aktuellen Elements suchen
      lngNextSepPos = Len(strCurAdd) + 1

      ' An element ends at the earliest "; " directly followed by any of the ten captions. Other
      ' "; " stay inside the element.
      For intIAdd = 0 To 4
        lngX = InStr(lngIAdd, strCurAdd, "; " & clsExcel.mstrCAPT_ADD(intIAdd))
        If lngX > 0 And lngX < lngNextSepPos Then
          lngNextSepPos = lngX
        End If
      Next

      For intIMed = 0 To 4
        lngX = InStr(lngIAdd, strCurAdd, "; " & clsExcel.mstrCAPT_MED(intIMed))
        If lngX > 0 And lngX < lngNextSepPos Then
          lngNextSepPos = lngX
        End If
      Next

      blnFoundAdd = False
      blnFoundMed = False
      ' Info captions are tested before media captions, and within each group the first caption
      ' present at the current position wins.
      For intIAdd = 0 To 4
        strTypeAdd = clsExcel.mstrCAPT_ADD(intIAdd)
        If StrContainsAt(strCurAdd, lngIAdd, strTypeAdd, True, 0) Then

          'Infotyp gefunden ...
          blnFoundAdd = True
          enuTypeAdd = CType(intIAdd, genuAT)
          lngIAdd = lngIAdd + strTypeAdd.Length
          Exit For

        End If
      Next

      ' Media captions are checked only when no info caption matched at this position.
      If Not blnFoundAdd Then

        For intIMed = 0 To 4
          strTypeMed = clsExcel.mstrCAPT_MED(intIMed)
          If StrContainsAt(strCurAdd, lngIAdd, strTypeMed, True, 0) Then

            'Mediumtyp gefunden ...
            blnFoundMed = True
            enuTypeMed = CType(intIMed, genuMT)
            lngIAdd = lngIAdd + strTypeMed.Length
            Exit For

          End If

        Next
      End If

      ' An element without a known caption is logged and skipped up to the next caption separator.
      If Not blnFoundAdd And Not blnFoundMed Then
        Call vLog.AppendLineVoc(clsToolsLog.menuType.Warning, vintIRow, vdcolAdd, Tx(Ty("Element unbekannt! Bitte trennen Sie die einzelnen Elemente einer Fußnote mit '~1' und kennzeichnen Sie den Typ des Elements (z.B. '~2...' oder '~3...' oder '~4...')!§04457§"), "; ", clsExcel.mstrCAPT_ADD(3), clsExcel.mstrCAPT_ADD(1), clsExcel.mstrCAPT_MED(3)))
        ' If there is no further caption, this moves past the end of the footnote and the loop
        ' stops.
        lngIAdd = lngNextSepPos + ("; ").Length

      Else

        ' The element text is what lies between the caption and the next caption separator,
        ' trimmed.
        strText = Trim(Mid(strCurAdd, lngIAdd, lngNextSepPos - lngIAdd))

        strText = ImportTreatProtectedSep(strText, vintIRow, vdcolAdd, vLog)

        strText = ImportTreatBrack1(strText)

        ' vblnIsAdd is True, so the default word style is never applied here, whatever the options
        ' say.
        strText = ImportTreatSty(strText, vblnIsPhr, True, clsVLin.menuType.Normal, vVF, vintIRow, vdcolAdd, vLog, vOpt)

        ' Sort marks and gap marks are not converted in footnotes; they only produce warnings and
        ' stay in the text.
        If InStr(strText, "°°") > 0 Then
          Call vLog.AppendLineVoc(clsToolsLog.menuType.Warning, vintIRow, vdcolAdd, Tx(Ty("In Zusatzinformationen sind keine Sortiermarken möglich!§04458§"), "°°"))
        End If

        If InStr(strText, "#") > 0 Or InStr(strText, "#") > 0 Then
          Call vLog.AppendLineVoc(clsToolsLog.menuType.Warning, vintIRow, vdcolAdd, Tx(Ty("In Zusatzinformationen sind keine Lückenmarkierungen (~1...~2) möglich!§04459§"), "#", "#"))
        End If

        strText = ImportTreatBrack2(strText)

        ' Each element is wrapped in the start and end tags of its type.
        If blnFoundAdd Then
          'Infotyp gefunden ...
          vstbAdds.Append(gstrSfAdd(enuTypeAdd))
          ' If an end tag of this type is already in the builder, an earlier element of the same
          ' type was written for this sense unit. The new one then starts with a "; " separator.
          If InStr(vstbAdds.ToString, gstrSfAddE(enuTypeAdd)) > 0 Then
            'Trennzeichen ist '; '
            vstbAdds.Append("[sep]; [/sep]")
          End If

          ' Only the info type gets its "Kapitel"/"Seite" spaces protected.
          If enuTypeAdd = genuAT.Inf Then
            strText = ImportTreatAddProtectSpaces(strText)
          End If

          vstbAdds.Append(strText)
          vstbAdds.Append(gstrSfAddE(enuTypeAdd))

        ElseIf blnFoundMed Then
          'Mediumtyp gefunden ...

          vstbMeds.Append(gstrSfMed(enuTypeMed))
          vstbMeds.Append(strText)
          vstbMeds.Append(gstrSfMedE(enuTypeMed))

        End If

        ' Skips the "; " so the next pass starts at the next caption.
        lngIAdd = lngNextSepPos + "; ".Length

      End If

    Loop While lngIAdd <= Len(strCurAdd)

  End Sub

  ''' <summary>
  ''' Replaces the space in "Kapitel n" or "Seite n" with a no-break space, but only when a digit
  ''' follows it. This keeps the label together with its number.
  ''' </summary>
  Private Function ImportTreatAddProtectSpaces(ByVal vstrElem As String) As String
    'Leerzeichen vor Kapitelangabe und vor Seitenangabe schützen

    Dim strE As String

    Dim lngI As Integer
    Dim strPref() As String = {"Kapitel", "Seite"}
    For Each strE In strPref
      lngI = 1
      Do
        ' Each search starts at the current position, so every occurrence is checked and the loop
        ' cannot repeat a match.
        lngI = InStr(lngI, vstrElem, strE & " ")
        If lngI = 0 Then Exit Do
        ' lngI becomes the 1-based position of the space. Used as a zero-based index on the
        ' string, it points at the character after the space.
        lngI = lngI + strE.Length
        ' A space at the very end has nothing after it, so the search stops.
        If lngI >= Len(vstrElem) Then Exit Do
        ' Example "Seite 12": the match is at 1, lngI = 1+5 = 6, and character 6 (zero-based) is
        ' "1". So Left(5) & no-break space & Mid(7) gives "Seite", no-break space, "12".
        If Char.IsDigit(vstrElem(lngI)) Then
          'Auf das Leerzeichen folgt eine Zahl:
          'Das Leerzeichen wird durch ein geschütztes Leerzeichen ersetzt
          vstrElem = Left(vstrElem, lngI - 1) & ChrW(&HA0) & Mid(vstrElem, lngI + 1)
        End If
      Loop
    Next

    Return vstrElem
  End Function

  ''' <summary>
  ''' Converts "&lt;x&gt;" style codes into the tags returned by clsSty.Tag, optionally after first
  ''' turning curly brackets into "&lt;k&gt;…&lt;0&gt;". Unknown codes and a code repeated right
  ''' after itself are logged and left in the text. A trailing default-style tag is removed, and for
  ''' words the option mblnUseDefaultStyFInWrd replaces the default style.
  ''' </summary>
  Private Function ImportTreatSty(ByVal vstrText As String, ByVal vblnIsPhr As Boolean, ByVal vblnIsAdd As Boolean, ByVal veintLinType As clsVLin.menuType, ByVal vVF As clsVF, ByVal vintIRow As Integer, ByVal vdcolCur As DataColumn, ByVal vLog As clsToolsLog, ByVal vOpt As clsExcelOpt) As String

    Dim vstrSelStyle As String = ""

    Dim u As Integer
    Dim l As Integer
    Dim r As Integer
    Dim sty As String

    Dim lastBracket As String
    Dim lastBracketPos As Integer

    ' The bracket check only logs errors. The replacement after it happens even when the brackets
    ' are unbalanced.
    If vOpt.mblnCurlyBracketsForStyK Then
      'Geschweifte Klammern prüfen ...
      lastBracket = ""
      lastBracketPos = 0
      Do
        ' Both searches start just after the last bracket handled, so the nearer of the two
        ' decides whether an opening or closing step follows.
        l = InStr(lastBracketPos + 1, vstrText, "{") 'Suche öffnende Klammer
        r = InStr(lastBracketPos + 1, vstrText, "}")
        If l = 0 And r = 0 Then
          'Kein Vorkommen mehr vorhanden
          If lastBracket = "{" Then
            Call vLog.AppendLineVoc(clsToolsLog.menuType.Err, vintIRow, vdcolCur, Tx(Ty("Abschließende Klammer '~1' fehlt!§04460§"), "}"))
          End If
          Exit Do
        End If
        ' Example "a {b} c": first the "{" at 3 opens, then the "}" at 5 closes, then nothing is
        ' left and no error is logged. With "a {b {c}" the second "{" logs a nesting error.
        If l > 0 And (r = 0 Or r > l) Then
          'Eine öffnende Klammer wurde gefunden
          If lastBracket = "{" Then
            Call vLog.AppendLineVoc(clsToolsLog.menuType.Err, vintIRow, vdcolCur, Tx(Ty("Klammer '~1' ist bereits geöffnet; das Verschachteln dieser Klammern ist nicht erlaubt!§04461§"), "{"))
          End If
          lastBracketPos = l
          lastBracket = "{"
        ElseIf r > 0 And (l = 0 Or l > r) Then
          'Eine schließende Klammer wurde gefunden
          If lastBracket = "}" Then
            Call vLog.AppendLineVoc(clsToolsLog.menuType.Err, vintIRow, vdcolCur, Tx(Ty("Klammer '~1' ist bereits geschlossen; das Verschachteln dieser Klammern ist nicht erlaubt!§04462§"), "}"))
          ElseIf lastBracket = "" Then
            Call vLog.AppendLineVoc(clsToolsLog.menuType.Err, vintIRow, vdcolCur, Tx(Ty("Klammer '~1' fehlt! Die Klammer wird geschlossen, bevor sie geöffnet wurde.§04463§"), "{"))
          End If
          lastBracketPos = r
          lastBracket = "}"
        End If
      Loop
      ' "{" becomes italic-like "<k>" and "}" becomes "<0>", so the loop below handles them like
      ' typed style codes.
      vstrText = SReplace(vstrText, "{", "<k>", False)
      vstrText = SReplace(vstrText, "}", "<0>", False)
    End If

    'Alle Schriftstil-Codes untersuchen und umsetzen
    u = 0
    Do
      ' Each code runs from a "<" to the first ">" after it. A "<" without a ">" ends the scan.
      u = InStr(u + 1, vstrText, "<")
      If u = 0 Then
        Exit Do
      End If
      l = u + "<".Length
      r = InStr(u, vstrText, ">")
      If r = 0 Then
        Exit Do
      End If
      sty = Mid(vstrText, l, r - l)
      ' Codes are checked against the shortcuts in vVF.StysCommon. An empty "<>" also counts as
      ' unknown.
      If String.IsNullOrEmpty(sty) _
      OrElse Not vVF.StysCommon.HasShortcut(sty) Then
        Call vLog.AppendLineVoc(clsToolsLog.menuType.Err, vintIRow, vdcolCur, Tx(Ty("Unbekannter Schriftstil '~1'!§04464§"), "<" & sty & ">"))
      ElseIf sty = vstrSelStyle Then
        ' The repeated code is logged but not replaced, so it stays in the text.
        Call vLog.AppendLineVoc(clsToolsLog.menuType.Err, vintIRow, vdcolCur, Tx(Ty("Der Schriftstil '~1' wird zweimal hintereinander verwendet!§04465§"), "<" & sty & ">"))
      Else
        r = r + ">".Length
        ' The code is replaced in place, and the search goes on from the position after this "<".
        vstrText = Left(vstrText, u - 1) & clsSty.Tag(sty) & Mid(vstrText, r)
        vstrSelStyle = sty
      End If
    Loop

    'Der zuletzt verwendete Schriftstil muss <0> sein
    Select Case vstrSelStyle
      ' Text with no style codes, or whose last code is "<0>", passes. Any other last style
      ' triggers the warning.
      Case ""
      Case "0"
      Case Else
        Call vLog.AppendLineVoc(clsToolsLog.menuType.Warning, vintIRow, vdcolCur, Tx(Ty("Jede Sinneinheit muss mit dem Schriftstil ~1 abschließen.§04466§"), "<0>"))
    End Select

    ' A trailing default-style tag is removed because the unit already ends in the default style.
    If StrEndsWith(vstrText, clsExcel.mstrSTY_0, True) Then
      vstrText = Left(vstrText, Len(vstrText) - clsExcel.mstrSTY_0.Length)
    End If


    ' When the option is set, for normal and form word units only: the text starts with the style
    ' in mstrSTY_F, and every remaining default-style tag switches back to it. Comment units and
    ' all phrases and footnotes keep the default style.
    If vOpt.mblnUseDefaultStyFInWrd And Not vblnIsPhr And Not vblnIsAdd Then
      'Nur in Wörtern, nicht in Sätzen und Fußnoten
      Select Case veintLinType
        Case clsVLin.menuType.Normal, clsVLin.menuType.Form
          'Default-Style <0> in Wörtern durch <f> ersetzen ...
          vstrText = clsExcel.mstrSTY_F & SReplace(vstrText, clsExcel.mstrSTY_0, clsExcel.mstrSTY_F, False)

        Case clsVLin.menuType.Comment, clsVLin.menuType.GeneralComment

        Case Else
          Call UnexpectedCase("")

      End Select
    End If

    Return vstrText
  End Function

  ''' <summary>
  ''' Turns each pair of "#" into "[gap]…[/gap]", e.g. "I #go# home" becomes "I [gap]go[/gap] home".
  ''' Form and comment units may not contain gaps: the first "#" logs an error and all marks are
  ''' left unchanged. An unpaired "#" also stops the conversion.
  ''' </summary>
  Private Function ImportTreatGap(ByVal vstrText As String, ByVal veintCurLinType As clsVLin.menuType, ByVal vintIRow As Integer, ByVal vdcolMain As DataColumn, ByVal vLog As clsToolsLog) As String
    'Lückenzeichen untersuchen und umsetzen

    Dim lngLastEnd As Integer
    Dim lngLastStart As Integer
    Dim lngCurStart As Integer

    lngCurStart = 0

    Do

      ' The inserted tags contain no "#", so searching again from the old start position finds the
      ' next gap correctly.
      lngCurStart = InStr(lngCurStart + 1, vstrText, "#")
      If lngCurStart = 0 Then Exit Do

      'Lücken nicht in Formen und Kommentare setzen ...
      Select Case veintCurLinType
        ' The unit type comes from the marker read in ImportTreatBlock; gaps are only allowed in
        ' normal units.
        Case clsVLin.menuType.Form
          Call vLog.AppendLineVoc(clsToolsLog.menuType.Err, vintIRow, vdcolMain, Tx(Ty("Sinneinheiten, die mit ~1 als Formen gekennzeichnet sind, können keine Lücken (~2...~3) enthalten!§04467§"), "<FORM>", "#", "#"))
          Exit Do
        Case clsVLin.menuType.Comment, clsVLin.menuType.GeneralComment
          Call vLog.AppendLineVoc(clsToolsLog.menuType.Err, vintIRow, vdcolMain, Tx(Ty("Sinneinheiten, die mit ~1 als Kommentare gekennzeichnet sind, können keine Lücken (~2...~3) enthalten!§04468§"), "<COMMENT>", "#", "#"))
          Exit Do
      End Select

      'Das Lückenende suchen ...
      lngLastStart = lngCurStart + "#".Length
      ' The closing "#" is the first one after the opening one, so gaps cannot be nested.
      lngLastEnd = InStr(lngLastStart, vstrText, "#")

      ' With no closing "#" the conversion stops with a warning. The remaining "#" stay in the
      ' text and earlier gaps are kept.
      If lngLastEnd = 0 Then
        Call vLog.AppendLineVoc(clsToolsLog.menuType.Warning, vintIRow, vdcolMain, Tx(Ty("Markierung des Lückenendes '~1' fehlt!§04469§"), "#"))
        Exit Do
      End If

      ' The gap should start right before a word. A space, punctuation, or an escaped "]"
      ' (placeholder) right after the opening "#" produces a warning.
      If InStr(" :,;§$%&/\*…=«».¡!¿?)""" & mchrBR2_TEMP, Mid(vstrText, lngLastStart, 1)) > 0 Then
        Call vLog.AppendLineVoc(clsToolsLog.menuType.Warning, vintIRow, vdcolMain, Tx(Ty("Trennzeichen nach Lückenanfang: '~1...'. Die Markierung des Lückenanfangs sollte unmittelbar vor einem Wort stehen.§04470§"), Mid(vstrText, lngCurStart, 2)))
      End If

      ' The gap should end right after a word. The mirrored set, with "(" and an escaped "["
      ' (placeholder), is checked on the character before the closing "#".
      If InStr(" :,;§$%&/\*…=«».¡!¿?(""" & mchrBR1_TEMP, Mid(vstrText, lngLastEnd - 1, 1)) > 0 Then
        Call vLog.AppendLineVoc(clsToolsLog.menuType.Warning, vintIRow, vdcolMain, Tx(Ty("Trennzeichen vor Lückenende: '...~1'. Die Markierung des Lückenendes sollte unmittelbar hinter einem Wort stehen.§04471§"), Mid(vstrText, lngLastEnd - 1, 2)))
      End If

      ' Both marks are replaced at once. The text between them is kept unchanged, including any
      ' style tags.
      vstrText = _
        Left(vstrText, lngCurStart - 1) & _
        "[gap]" & Mid(vstrText, lngLastStart, lngLastEnd - lngLastStart) & "[/gap]" & Mid(vstrText, lngLastEnd + "#".Length)

    Loop

    Return vstrText
  End Function

  ''' <summary>
  ''' Restores protected separators (",_", ";_", "_/_") to normal ones. These come from bracket
  ''' protection, from template elements of the other language, or from typing. A protected
  ''' separator already followed by a space drops that space, e.g. "a,_ b" becomes "a, b", with one
  ''' warning per text.
  ''' </summary>
  Private Function ImportTreatProtectedSep(ByVal vstrText As String, ByVal vintIRow As Integer, ByVal vdcol As DataColumn, ByVal vLog As clsToolsLog) As String

    ' The double-space cases must be handled before the plain replacement below. Otherwise ",_ "
    ' would become ",  " with two spaces.
    If InStr(vstrText, ",_ ") > 0 Or InStr(vstrText, ";_ ") > 0 Or InStr(vstrText, "_/_ ") > 0 Then
      'Geschützte Trennzeichen, auf die ein Leerzeichen folgt
      Call vLog.AppendLineVoc(clsToolsLog.menuType.Warning, vintIRow, vdcol, Tx(Ty("Doppeltes Leerzeichen! Auf das geschützte Leerzeichen ('~1' oder '~2 oder '~3') sollte kein weiteres Leerzeichen folgen. Das überschüssige Leerzeichen wurde entfernt.§09396§"), ",_", ";_", "_/_"))
      vstrText = SReplace(vstrText, ",_ ", ", ", False)
      vstrText = SReplace(vstrText, ";_ ", "; ", False)
      vstrText = SReplace(vstrText, "_/_ ", " / ", False)
    End If

    ' These run only after the text has been split into sense units, so the restored separators no
    ' longer split anything.
    vstrText = SReplace(vstrText, ",_", ", ", False)
    vstrText = SReplace(vstrText, ";_", "; ", False)
    vstrText = SReplace(vstrText, "_/_", " / ", False)

    Return vstrText

  End Function


  ''' <summary>
  ''' Protects the user's literal square brackets from being read as tags. Every "[" and "]" in the
  ''' text becomes a placeholder character.
  ''' </summary>
  Private Function ImportTreatBrack1(ByVal vstrText As String) As String

    vstrText = SReplace(vstrText, "[", mchrBR1_TEMP, False)
    vstrText = SReplace(vstrText, "]", mchrBR2_TEMP, False)

    Return vstrText
  End Function


  ''' <summary>
  ''' Turns the placeholders into the fixed sequences "[H61]" and "[H63]". Tags inserted in between
  ''' are not touched.
  ''' </summary>
  Private Function ImportTreatBrack2(ByVal vstrText As String) As String

    vstrText = SReplace(vstrText, mchrBR1_TEMP, "[H61]", False)
    vstrText = SReplace(vstrText, mchrBR2_TEMP, "[H63]", False)

    Return vstrText
  End Function


  ''' <summary>
  ''' Finds the earliest separator at or after vintIPos: ", ", "; ", " / " or " | " for words, and
  ''' only " | " for phrases. It also extends the end over the &lt;ENTER&gt;, &lt;TAB&gt;,
  ''' &lt;SPACE&gt; markers and spaces that follow. When none is found, rintSepStart is 0 and the
  ''' caller does not use the end.
  ''' </summary>
  Private Sub ImportFindNextSepText(ByVal vintIPos As Integer, ByVal vstrBlock As String, ByVal vblnIsPhr As Boolean, ByVal vLog As clsToolsLog,
                                    ByRef rintSepStart As Integer, ByRef rintSepEnd As Integer)
    'Sucht ab vintIPos das nächste Trennzeichen
    ' rintSepStart > 0: bei rintSepStart startet ein Trennzeichen
    ' rintSepEnd: erste Stelle hinter dem Trennzeichen und den folgenden Trennmarken

    Dim lngCommaPos As Integer
    Dim lngSemicolonPos As Integer
    Dim lngSlashPos As Integer
    Dim lngPipePos As Integer


    lngCommaPos = 0
    lngSemicolonPos = 0
    lngSlashPos = 0

    ' Phrases may contain commas, semicolons and slashes as plain text, so only the pipe splits
    ' them.
    If Not vblnIsPhr Then
      lngCommaPos = InStr(vintIPos, vstrBlock, ", ")
      lngSemicolonPos = InStr(vintIPos, vstrBlock, "; ")
      lngSlashPos = InStr(vintIPos, vstrBlock, " / ")
    End If
    ' The pipe separates units in both words and phrases.
    lngPipePos = InStr(vintIPos, vstrBlock, " | ")

    rintSepStart = 0
    ' With no separator found, the end stays at vintIPos and the marker loop below simply runs
    ' from there.
    rintSepEnd = vintIPos

    If Not vblnIsPhr Then

      ' Each candidate replaces the current choice only if it starts earlier, so the nearest
      ' separator wins.
      If lngCommaPos > 0 And (rintSepStart = 0 Or lngCommaPos < rintSepStart) Then
        rintSepStart = lngCommaPos
        rintSepEnd = lngCommaPos + (", ").Length
      End If

      If lngSemicolonPos > 0 And (rintSepStart = 0 Or lngSemicolonPos < rintSepStart) Then
        rintSepStart = lngSemicolonPos
        rintSepEnd = lngSemicolonPos + ("; ").Length
      End If

      If lngSlashPos > 0 And (rintSepStart = 0 Or lngSlashPos < rintSepStart) Then
        rintSepStart = lngSlashPos
        rintSepEnd = lngSlashPos + (" / ").Length
      End If

    End If

    ' The pipe is compared last but by the same rule, so it does not win over a nearer comma.
    If lngPipePos > 0 And (rintSepStart = 0 Or lngPipePos < rintSepStart) Then
      rintSepStart = lngPipePos
      rintSepEnd = lngPipePos + " | ".Length
    End If


    'Folgende Trennmarken (<ENTER>, <TAB>, <SPACE>, Leerzeichen) dem Trennzeichen zuschlagen ...
    Do
      ' Example "a,  <TAB>b": the ", " at 2 gives the end 4. The space moves it to 5, and "<TAB>"
      ' moves it to 10, where "b" starts.
      If StrContainsAt(vstrBlock, rintSepEnd, "<ENTER>", True, 0) Then
        rintSepEnd = rintSepEnd + "<ENTER>".Length
      ElseIf StrContainsAt(vstrBlock, rintSepEnd, "<TAB>", True, 0) Then
        rintSepEnd = rintSepEnd + "<TAB>".Length
      ElseIf StrContainsAt(vstrBlock, rintSepEnd, "<SPACE>", True, 0) Then
        rintSepEnd = rintSepEnd + "<SPACE>".Length
      ElseIf StrContainsAt(vstrBlock, rintSepEnd, " ", True, 0) Then
        rintSepEnd = rintSepEnd + 1
      Else
        Exit Do
      End If
    Loop

  End Sub


  ''' <summary>
  ''' Applies the info sheet. It reads every key/value row into local values and vOpt, including
  ''' templates and abbreviations. With no open file, it checks the required keys and creates a new
  ''' database with language settings. It then stores metadata, abbreviations as RTF and the two
  ''' sort strings. Unknown keys are logged; missing required keys end the method before anything is
  ''' created.
  ''' </summary>
  Friend Sub ImportInfo(ByVal vVF As clsVF, ByVal vstrDestPathFile As String, ByVal vLog As clsToolsLog, ByVal vOpt As clsExcelOpt,
                        ByRef rstrNewFile As String, ByVal vLangInfos As clsLangInfos)

    Dim rowCur As DataRow
    Dim lngIRow As Integer
    Dim objLang1 As clsLanguage
    Dim objLang2 As clsLanguage
    Dim aobjLangInfos(2) As clsLangInfo
    Dim aobjLangs(2) As clsLanguage
    Dim sbAbbrev As StringBuilder
    Dim strCapt As String
    Dim strKey As String
    Dim strValue As String
    Dim strFile_Key As String
    Dim strFolder_Key As String
    Dim strLanguage1_Key As String
    Dim strLanguage2_Key As String
    Dim strLanguage1_In_English_Key As String
    Dim strLanguage2_In_English_Key As String
    Dim strAuthor_Key As String
    Dim strCopyright_Key As String
    Dim strContents_Key As String
    Dim strComment_Key As String
    Dim strSignature_Key As String
    Dim strSort_Index_Key As String
    Dim strSort_Tutorial_Key As String
    Dim strStyleWordsStdToBold_Key As String
    Dim strStyleTagsForCurlyBrackets_Key As String
    Dim strSeparateWordsByParagraph_Key As String
    Dim strAllowTranslation_Key As String
    Dim strAllowDictation_Key As String
    Dim strAllowRecognizer_Key As String
    Dim strSpecialSettings_Key As String
    Dim strPrefixesLanguage1_Key As String
    Dim strPrefixesLanguage2_Key As String
    Dim strAbbrev_Key As String
    Dim strTemplate_Key As String
    Dim strTarget As String

    Dim strFile_Value As String
    Dim strLanguage1_In_English_Value As String
    Dim strLanguage2_In_English_Value As String
    Dim strAuthor_Value As String
    Dim strCopyright_Value As String
    Dim strContents_Value As String
    Dim strComment_Value As String
    Dim strSignature_Value As String
    Dim strSort_Info As String
    Dim strSort_Tutorial As String
    Dim astrPrefixes(2) As String

    Dim astrSort() As String
    Dim strLanguage1_Key_Value As String
    Dim strLanguage2_Key_Value As String
    Dim strSort As String
    Dim strSetChapFolder As StringBuilder
    Dim vblnOK As Boolean
    Dim intLang As Integer
    Dim lngHelp As Integer
    Dim intAudio As Integer
    Dim strSpecialSettings_Value As String

    ' Without an info sheet nothing is set, so the options keep their existing values and no file
    ' is created.
    If mdtabInfo Is Nothing Then Exit Sub

    'Konstanten

    strFile_Value = ""
    objLang1 = Nothing
    objLang2 = Nothing

    strLanguage1_Key_Value = ""
    strLanguage2_Key_Value = ""
    strLanguage1_In_English_Value = ""
    strLanguage2_In_English_Value = ""

    strAuthor_Value = ""
    strCopyright_Value = ""
    strContents_Value = ""
    strComment_Value = ""
    strSignature_Value = ""
    sbAbbrev = New StringBuilder
    strSort_Info = ""
    strSort_Tutorial = ""


    strLanguage1_In_English_Key = "Language1_In_English"
    strLanguage2_In_English_Key = "Language2_In_English"
    strFile_Key = "File"
    strFolder_Key = "Folder"
    strTarget = "TargetGroup"
    strLanguage1_Key = "Language1"
    strLanguage2_Key = "Language2"
    strAuthor_Key = "Author"
    strCopyright_Key = "Copyright"
    strContents_Key = "Contents"
    strComment_Key = "Comment"
    strSignature_Key = "Signature"
    strSort_Index_Key = "Sort_Index"
    strSort_Tutorial_Key = "Sort_Tutorial"
    strStyleWordsStdToBold_Key = "StyleBoldForWords"
    strStyleTagsForCurlyBrackets_Key = "StyleItalicForCurlyBrackets"
    strSeparateWordsByParagraph_Key = "SeparateWordsByParagraph"
    strAllowTranslation_Key = "AllowTranslation"
    strAllowDictation_Key = "AllowDictation"
    strAllowRecognizer_Key = "AllowRecognizer"
    strSpecialSettings_Key = "SpecialSettings"
    strPrefixesLanguage1_Key = "PrefixesLanguage1"
    strPrefixesLanguage2_Key = "PrefixesLanguage2"
    strAbbrev_Key = "Abbrev"
    strTemplate_Key = "Template"

    ' The list of accepted keys, inserted into the error messages for unknown or incomplete keys.
    strCapt = strFile_Key & ", " & strFolder_Key & ", " & strTarget & ", " & strLanguage1_Key & ", " & strLanguage2_Key
    strCapt = strCapt & ", " & strAuthor_Key & ", " & strCopyright_Key & ", " & strContents_Key & ", " & strComment_Key & ", " & strSignature_Key
    strCapt = strCapt & ", " & strSort_Index_Key & ", " & strSort_Tutorial_Key & ", " & strStyleWordsStdToBold_Key _
        & ", " & strStyleTagsForCurlyBrackets_Key & ", " & strSeparateWordsByParagraph_Key _
        & ", " & strAllowTranslation_Key & ", " & strAllowDictation_Key & ", " & strAllowRecognizer_Key _
        & ", " & strSpecialSettings_Key _
        & ", " & strPrefixesLanguage1_Key & ", " & strPrefixesLanguage2_Key & ", " & strAbbrev_Key & " ..., " & strTemplate_Key & " ..."

    lngIRow = 0

    For Each rowCur In mdtabInfo.Rows
      lngIRow = lngIRow + 1

      ' The key is not trimmed, so a key with spaces around it is unknown; the value is trimmed.
      strKey = ObjStr(rowCur(mdcolInfoKey), "", "")
      strValue = Trim(ObjStr(rowCur(mdcolInfoValue), "", ""))
      ' " | " means a line break in info values. Template values are converted back before being
      ' stored.
      strValue = SReplace(strValue, " | ", vbNewLine, False)

      Select Case strKey
        Case strFile_Key
          ' FileNameOfStr cleans the name. If the result differs, the cleaned name is used and a
          ' warning is logged.
          strFile_Value = FileNameOfStr(strValue, False, -1, True)
          If strFile_Value <> strValue Then
            'Dateiname nicht akzeptiert
            Call vLog.AppendLineInfo(clsToolsLog.menuType.Warning, lngIRow, mdcolInfoValue, Tx(Ty("Der Dateiname wurde von '~1' zu '~2' abgewandelt.§04472§"), strValue, strFile_Value))
          End If

        Case strFolder_Key
          ' The folder value gives objLang1. Its ISO language comes from looking up the raw value,
          ' while its caption is the cleaned name.
          objLang1 = New clsLanguage(FileNameOfStr(strValue, False, -1, True), vLangInfos.ISOLang(strValue))
          If objLang1.Caption <> strValue Then
            Call vLog.AppendLineInfo(clsToolsLog.menuType.Warning, lngIRow, mdcolInfoValue, Tx(Ty("Der Name des S+ordners wurde von '~1' zu '~2' abgewandelt.§04473§"), strValue, objLang1.Caption))
          End If

        Case strTarget
          ' The target-group value gives objLang2 in the same way.
          objLang2 = New clsLanguage(FileNameOfStr(strValue, False, -1, True), vLangInfos.ISOLang(strValue))
          If objLang2.Caption <> strValue Then
            Call vLog.AppendLineInfo(clsToolsLog.menuType.Warning, lngIRow, mdcolInfoValue, Tx(Ty("Der Name des Zielgruppen-Sprache wurde von '~1' zu '~2' abgewandelt.§07495§"), strValue, objLang2.Caption))
          End If

        Case strLanguage1_Key
          ' clsVF.NewDatabaseCorrectLangName may change the name. A change is logged, and the
          ' corrected name is used to create the database and to build the sort strings.
          strLanguage1_Key_Value = clsVF.NewDatabaseCorrectLangName(strValue, 1)
          If strLanguage1_Key_Value <> strValue Then
            Call vLog.AppendLineInfo(clsToolsLog.menuType.Warning, lngIRow, mdcolInfoValue, Tx(Ty("Der Name von Sprache 1 wurde von '~1' zu '~2' abgewandelt.§04474§"), strValue, strLanguage1_Key_Value))
          End If

        Case strLanguage2_Key
          strLanguage2_Key_Value = clsVF.NewDatabaseCorrectLangName(strValue, 1)
          If strLanguage2_Key_Value <> strValue Then
            Call vLog.AppendLineInfo(clsToolsLog.menuType.Warning, lngIRow, mdcolInfoValue, Tx(Ty("Der Name von Sprache 2 wurde von '~1' zu '~2' abgewandelt.§04475§"), strValue, strLanguage2_Key_Value))
          End If

        Case strLanguage1_In_English_Key 'Variable ist im Grunde genommen überflüssig
          strLanguage1_In_English_Value = strValue

        Case strLanguage2_In_English_Key 'Variable ist im Grunde genommen überflüssig
          strLanguage2_In_English_Value = strValue

        Case strAuthor_Key
          strAuthor_Value = strValue

        Case strCopyright_Key
          strCopyright_Value = strValue


        Case strContents_Key
          strContents_Value = strValue

        Case strComment_Key
          strComment_Value = strValue

        Case strSignature_Key
          strSignature_Value = strValue

        Case strSort_Index_Key
          strSort_Info = strValue

        Case strSort_Tutorial_Key
          strSort_Tutorial = strValue

        Case strStyleWordsStdToBold_Key
          ' Each flag is parsed by clsExcelOpt.BlnOfValue, which receives the row and column for
          ' its own messages. A later row with the same key overwrites an earlier one.
          vOpt.mblnUseDefaultStyFInWrd = clsExcelOpt.BlnOfValue(strValue, lngIRow, mdcolInfoValue, vLog)

        Case strStyleTagsForCurlyBrackets_Key
          vOpt.mblnCurlyBracketsForStyK = clsExcelOpt.BlnOfValue(strValue, lngIRow, mdcolInfoValue, vLog)

        Case strSeparateWordsByParagraph_Key
          vOpt.mblnSeparateWrdByPar = clsExcelOpt.BlnOfValue(strValue, lngIRow, mdcolInfoValue, vLog)

        Case strAllowTranslation_Key
          vOpt.mblnAllowTranslation = clsExcelOpt.BlnOfValue(strValue, lngIRow, mdcolInfoValue, vLog)

        Case strAllowDictation_Key
          vOpt.mblnAllowDictation = clsExcelOpt.BlnOfValue(strValue, lngIRow, mdcolInfoValue, vLog)

        Case strAllowRecognizer_Key
          vOpt.mblnAllowRecognizer = clsExcelOpt.BlnOfValue(strValue, lngIRow, mdcolInfoValue, vLog)

        Case strSpecialSettings_Key
          ' A SpecialSettings row first resets the option to None. The value is then compared to
          ' the enum names ignoring case, and an unmatched value goes to UnexpectedCase.
          vOpt.meintSpecialSettings = clsVF.menuSpecialSettings.None
          If Not String.IsNullOrEmpty(strValue) Then
            strSpecialSettings_Value = strValue.ToUpper
            If strSpecialSettings_Value = clsVF.menuSpecialSettings.VerbTables.ToString.ToUpper Then
              vOpt.meintSpecialSettings = clsVF.menuSpecialSettings.VerbTables
            ElseIf strSpecialSettings_Value = clsVF.menuSpecialSettings.None.ToString.ToUpper Then
              'Do nothing
            Else
              Call UnexpectedCase("")
            End If
          End If

        Case strPrefixesLanguage1_Key
          astrPrefixes(1) = strValue

        Case strPrefixesLanguage2_Key
          astrPrefixes(2) = strValue

        Case Else
          ' "Abbrev name" rows are collected as "name<TAB>value" lines, and the abbreviation name
          ' is trimmed.
          If StrBeginsWith(strKey, strAbbrev_Key & " ", True) Then
            strKey = Trim(Mid(strKey, (strAbbrev_Key & " ").Length + 1))
            If String.IsNullOrEmpty(strKey) Then
              Call vLog.AppendLineInfo(clsToolsLog.menuType.Err, lngIRow, mdcolInfoKey, Tx(Ty("Abkürzung fehlt!§04476§"), strCapt))
            Else
              ' The lines are turned into RTF after the loop.
              sbAbbrev.AppendLine(strKey & vbTab & strValue)
            End If

          ElseIf StrBeginsWith(strKey, strTemplate_Key & " ", True) Then
            strKey = Trim(Mid(strKey, (strTemplate_Key & " ").Length + 1))
            If String.IsNullOrEmpty(strKey) Then
              Call vLog.AppendLineInfo(clsToolsLog.menuType.Err, lngIRow, mdcolInfoKey, Tx(Ty("Vorlage fehlt!§06850§"), strCapt))
            Else
              'Vorlage einlesen
              strValue = SReplace(strValue, vbNewLine, " | ", False)
              ' Line breaks in the value are turned back into " | ", so ImportContResolveTemplate
              ' can split the template's elements at "|".
              vOpt.AddTemplate(strKey, strValue, vLog, lngIRow, mdcolInfoKey, mdcolInfoValue)

            End If


          Else
            Call vLog.AppendLineInfo(clsToolsLog.menuType.Err, lngIRow, mdcolInfoKey, Tx(Ty("Unbekannter Eintrag. In dieser Spalte können folgende Einträge stehen: ~1.§04477§"), strCapt))
          End If
      End Select
    Next

    ' When a file is already open, its file name, folder and languages are kept. Author, options,
    ' abbreviations and sort strings below are still applied.
    If Not vVF.mdtabVoc Is Nothing Then

      Call vLog.AppendLineInfo(clsToolsLog.menuType.Info, 0, mdcolInfoValue, Tx(Ty("Da die Importfunktion mit einer geöffneten V+datei aufgerufen wurde, wurden die in der Excel-Tabelle gespeicherten Informationen zu Dateiname, Standard-S+ordner und Sprachnamen ignoriert und die daraus folgenden Spracheinstellungen unverändert beibehalten.§04478§"), "(KEY)", strLanguage2_Key))

    Else
      'Eine neue V+datei wird erzeugt ...

      vblnOK = True

      ' All five required values are checked before returning, so every missing one is logged in
      ' one run.
      If String.IsNullOrEmpty(strFile_Value) Then
        Call vLog.AppendLineInfo(clsToolsLog.menuType.Err, 0, mdcolInfoValue, Tx(Ty("Bitte geben Sie einen Dateinamen (Spalte '~1' = '~2') an!§04479§"), "(KEY)", strFile_Key))
        vblnOK = False
      End If
      If objLang1 Is Nothing OrElse String.IsNullOrEmpty(objLang1.Caption) Then
        Call vLog.AppendLineInfo(clsToolsLog.menuType.Err, 0, mdcolInfoValue, Tx(Ty("Bitte geben Sie einen Standard-S+ordner (Spalte '~1' = '~2') an!§04480§"), "(KEY)", strFolder_Key))
        vblnOK = False
      End If
      If objLang2 Is Nothing OrElse String.IsNullOrEmpty(objLang2.Caption) Then
        Call vLog.AppendLineInfo(clsToolsLog.menuType.Err, 0, mdcolInfoValue, Tx(Ty("Bitte geben Sie die (Mutter-)Sprache der Zielgruppe (Spalte '~1' = '~2') an!§07496§"), "(KEY)", strTarget))
        vblnOK = False
      End If
      If String.IsNullOrEmpty(strLanguage1_Key_Value) Then
        Call vLog.AppendLineInfo(clsToolsLog.menuType.Err, 0, mdcolInfoValue, Tx(Ty("Bitte geben Sie den Namen von Sprache 1 (Spalte '~1' = '~2') an!§04481§"), "(KEY)", strLanguage1_Key))
        vblnOK = False
      End If
      If String.IsNullOrEmpty(strLanguage2_Key_Value) Then
        Call vLog.AppendLineInfo(clsToolsLog.menuType.Err, 0, mdcolInfoValue, Tx(Ty("Bitte geben Sie den Namen von Sprache 2 (Spalte '~1' = '~2') an!§04482§"), "(KEY)", strLanguage2_Key))
        vblnOK = False
      End If

      ' Nothing is created, and the metadata, abbreviation and sort steps after this point are
      ' skipped as well.
      If Not vblnOK Then
        Exit Sub
      End If

      ' Looks up language info for each language, first by the English name and then by the
      ' language name itself. A failed lookup is logged, the language is created from its caption
      ' and vLangInfos, and its language-specific defaults are not set.
      For lngHelp = 1 To 2
        strCapt = IIfStr(lngHelp = 1, strLanguage1_Key_Value, strLanguage2_Key_Value)

        'Voreinstellungen über den englischen Sprachnamen ermitteln ...
        aobjLangInfos(lngHelp) = gLangInfos.LangInfo(IIfStr(lngHelp = 1, strLanguage1_In_English_Value, strLanguage2_In_English_Value))

        If aobjLangInfos(lngHelp) Is Nothing Then
          'Misslungen: es mit dem deutschen Sprachnamen versuchen ...
          aobjLangInfos(lngHelp) = gLangInfos.LangInfo(strCapt)
        End If

        If aobjLangInfos(lngHelp) Is Nothing Then
          Call vLog.AppendLineInfo(clsToolsLog.menuType.Err, 0, mdcolInfoValue, Tx(Ty("Sprachnamen '~1' und '~2' unbekannt! Die sprachspezifischen Voreinstellungen konnten nicht gesetzt werden. Falls die Sprachnamen richtig geschrieben sind, informieren Sie bitte den Entwickler der Software.§04483§"), "(KEY)", strLanguage2_Key))
          aobjLangs(lngHelp) = New clsLanguage(strCapt, vLangInfos)
        Else
          aobjLangs(lngHelp) = New clsLanguage(strCapt, aobjLangInfos(lngHelp).mISOLang)
        End If
      Next

      ' The file is cleared before NewDatabase creates the new one at vstrDestPathFile.
      clsExcel.ClearVF(vVF)

      Call vVF.NewDatabase(clsFile.menuLocation.Personal, vstrDestPathFile, objLang1, objLang2, strFile_Value, aobjLangs(1), aobjLangs(2),
                        vOpt.mblnAllowDictation, strSignature_Value)

      'Dieser Aufruf darf erst hier stattfinden, nachdem die Datei angelegt ist.
      Call vVF.StysCommon.SetPrefs()
      ' The user styles are dropped, so the new file starts with the common styles just reset.
      vVF.StysUser = Nothing
      vVF.mAutoTexts(1).SetPrefs()
      vVF.mAutoTexts(2).SetPrefs()

      rstrNewFile = strFile_Value
      ' rstrNewFile returns the file name to the caller. Each language then gets its preferences;
      ' the media collections are set only when language info was found, and prefixes only when
      ' given.
      For lngHelp = 1 To 2
        vVF.SetLangInfoPrefs(lngHelp, aobjLangInfos(lngHelp), vVF.TargetGroup)

        If Not aobjLangInfos(lngHelp) Is Nothing Then
          ' All five media types of the language are set to its ISO language.
          For intAudio = 0 To 4
            vVF.UseMediaColls(CType(intAudio, genuMT), lngHelp) = aobjLangInfos(lngHelp).mISOLang
          Next
        End If

        If Not String.IsNullOrEmpty(astrPrefixes(lngHelp)) Then
          If lngHelp = 1 Then
            vVF.PrefixesLang1 = astrPrefixes(lngHelp)
          Else
            vVF.PrefixesLang2 = astrPrefixes(lngHelp)
          End If
        End If
      Next

      ' Element 0 takes element 2 when element 2 is not zero, and element 1 otherwise.
      vVF.mshoMainCS(0) = IIfSho(vVF.mshoMainCS(2) = 0, vVF.mshoMainCS(1), vVF.mshoMainCS(2))

    End If


    ' Metadata is written in both branches. Empty keys clear earlier values, because the locals
    ' start as "".
    With vVF
      .mstrAuthor = strAuthor_Value
      .mstrCopyright = strCopyright_Value
      .mstrContents = strContents_Value
      .mstrComment = strComment_Value
    End With

    ' The text checks ignore case. The author type is only ever set here, never reset.
    If InStr(UCase(strAuthor_Value), UCase("Langenscheidt")) > 0 Or InStr(UCase(strCopyright_Value), UCase("Langenscheidt")) > 0 Then
      vVF.meintAuthorType = clsVF.menuAuthorType.Publisher
    End If

    ' With no abbreviation rows, the stored abbreviations are cleared.
    If sbAbbrev.Length = 0 Then
      vVF.mstrAbbrev = ""
    Else
      ' A temporary RichTextBox turns the tab-separated lines into RTF in Arial 10, and its Rtf
      ' text is stored.
      With New System.Windows.Forms.RichTextBox
        .Text = sbAbbrev.ToString
        .SelectAll()
        .Font = NewSecureFont("Arial", 10)
        vVF.mstrAbbrev = .Rtf
        .Dispose()
      End With
    End If

    ' Sort_Index feeds mstrSetChapDir and Sort_Tutorial feeds mstrSetSortTut. Each comma-separated
    ' name becomes "{Voc.[name]}", so "Nr, Topic" gives "{Voc.[Nr]}{Voc.[Topic]}".
    astrSort = Nothing
    For intLang = 1 To 2

      Select Case intLang
        Case 1 : astrSort = Split(strSort_Info, ",")
        Case 2 : astrSort = Split(strSort_Tutorial, ",")
        Case Else : Call UnexpectedCase("")
      End Select

      strSetChapFolder = New StringBuilder
      ' Names are trimmed before being wrapped, and their order is kept.
      If Not astrSort Is Nothing AndAlso astrSort.Length > 0 Then
        For Each strSort In astrSort

          strSort = Trim(strSort)
          Select Case strSort

            ' Every case produces the same bracketed form, so any trimmed name is passed through
            ' in order.
            Case "Nr", strLanguage1_Key_Value, strLanguage2_Key_Value
              strSetChapFolder.Append("{Voc.[" & strSort & "]}")

            Case Else
              If clsVF.IsIDRefColumn(strSort) Then
                strSetChapFolder.Append("{Voc.[" & strSort & "]}")

              Else
                strSetChapFolder.Append("{Voc.[" & strSort & "]}")

              End If

          End Select
        Next
      End If

      ' The builder is new for each language, so the two sort strings never share names.
      Select Case intLang
        Case 1 : vVF.mstrSetChapDir = strSetChapFolder.ToString
        Case 2 : vVF.mstrSetSortTut = strSetChapFolder.ToString
        Case Else : Call UnexpectedCase("")
      End Select
    Next

  End Sub


  ''' <summary>
  ''' Converts text to an integer only when it contains nothing but spaces, digits, "+", "-", ","
  ''' and "."; otherwise it returns vintErrorVal without calling CultInt. For example, "12" goes to
  ''' CultInt, while "a1" and "" return the error value.
  ''' </summary>
  Friend Function CultIntFast(ByVal vstrText As String, ByVal vintErrorVal As Integer) As Integer
    'Konvertiert einen String in eine Zahl ...
    'Der String darf nur aus Ziffern, Vorzeichen, Trennzeichen oder Leerzeichen bestehen.
    'Wenn er leer ist, wird der Fehlerwert geliefert.

    Dim blnOK As Boolean
    Dim chrX As Char


    If String.IsNullOrEmpty(vstrText) Then
      Return vintErrorVal
    Else

      blnOK = True

      ' The first character not in the allowed set ends the check.
      For Each chrX In vstrText
        If InStr(" 0123456789+-,.", CStr(chrX)) = 0 Then
          'Nicht zulässiges Zeichen
          blnOK = False
          Exit For
        End If
      Next

      If Not blnOK Then
        Return vintErrorVal
      Else
        ' Text that passes the character filter can still be rejected by CultInt, which then
        ' returns the same error value.
        Return CultInt(vstrText, vintErrorVal)
      End If
    End If
  End Function


End Class
