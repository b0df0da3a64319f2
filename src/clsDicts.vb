''' <summary>
''' Holds the program's catalogue of dictionary descriptions in a 1-based array, and offers lookups
''' and a migration copy. SetPrefs rebuilds the catalogue by calling Clear and then Add for each
''' known dictionary, full versions first and demo versions after. The lookups (IndexOfName,
''' IndexOfFileName and both Dict overloads) scan entries 1 to mintNDict in insertion order and
''' return the first match, so the order of the Add calls decides which entry wins when several
''' match. DataTypeOfFile classifies a file by its extension. CopyFromV2OrV3 copies dictionary files
''' found in a folder into a destination folder, renaming them to the naming scheme used by
''' SetPrefs, and reports progress on a label.
''' </summary>
Friend Class clsDicts
    ''' <summary>
    ''' Entries live at indices 1 to mintNDict. Slot 0 is never filled, which lets the index lookups
    ''' use 0 as their "not found" result.
    ''' </summary>
    Friend mDict() As clsDict
    ''' <summary>
    ''' Number of valid entries. Every loop stops here, so array slots above it are ignored even if
    ''' they still hold objects.
    ''' </summary>
    Friend mintNDict As Integer
    ''' <summary>
    ''' Highest index the array currently has room for. It only grows and is never reset by Clear.
    ''' </summary>
    Private mintMDict As Integer

    ''' <summary>
    ''' Both start as the platform default encoding. They are shared, so a change made anywhere
    ''' applies to every instance.
    ''' </summary>
    Friend Shared mencSGML_OR_LFG_ENCODING As System.Text.Encoding = System.Text.Encoding.Default
    Friend Shared mencDICT_ENCODING As System.Text.Encoding = System.Text.Encoding.Default

    ''' <summary>
    ''' With None pinned to -1, the rest number on from there: SGML = 0, LFG = 1, VF = 2, XML = 3,
    ''' EDict = 4. DataTypeOfFile returns only SGML, LFG or XML.
    ''' </summary>
    Friend Enum menuDataType
        None = -1
        SGML
        LFG
        VF
        XML
        EDict
    End Enum


    ''' <summary>
    ''' Only the count is reset. The array and its capacity stay, and later Add calls overwrite the
    ''' old slots from index 1 upward.
    ''' </summary>
    Friend Sub Clear()
        mintNDict = 0
    End Sub

    ''' <summary>
    ''' Rebuilds the catalogue of 41 entries. Each language object is created once and passed to
    ''' every entry that uses it, so those entries share the same instances.
    ''' </summary>
    Friend Sub SetPrefs()
        Dim lngDe As New clsLanguage("Deutsch", clsISOLang.German)
        Dim lngEn As New clsLanguage("Englisch", clsISOLang.English)
        Dim lngFr As New clsLanguage("Französisch", clsISOLang.French)
        Dim lngIt As New clsLanguage("Italienisch", clsISOLang.Italian)
        Dim lngEs As New clsLanguage("Spanisch", clsISOLang.Spanish)
        Dim lngLa As New clsLanguage("Lateinisch", clsISOLang.Latin)

        With Me
            ' Clearing first means a repeated call replaces the catalogue instead of appending 41
            ' more entries. The order of the calls that follow matters, because Dict(lang, lang,
            ' demo) returns the first match. For German -> English non-demo, that is the version 4
            ' pocket-dictionary entry, not the Euro or version 5 one.
            Call .Clear()
            'Taschenwörterbucher:
            Call .Add(clsDict.menuType.TW_DEU_ENG_4, "TW_DEU_ENG.xml", "TW_DEU_ENG.rtf", "Taschenwörterbuch Deutsch -> Englisch 4.0", lngDe, lngEn, menuDataType.XML, False, clsLicence.menuLicLang.Eng, clsDict.menuEncoding.ANSI)
            ' Each call passes the type, data file, abbreviation file, display name, source and
            ' target language, data format, demo flag, licence language and encoding, in that
            ' order.
            Call .Add(clsDict.menuType.TW_ENG_DEU_4, "TW_ENG_DEU.xml", "TW_ENG_DEU.rtf", "Taschenwörterbuch Englisch -> Deutsch 4.0", lngEn, lngDe, menuDataType.XML, False, clsLicence.menuLicLang.Eng, clsDict.menuEncoding.ANSI)
            'Eurowörterbücher:
            Call .Add(clsDict.menuType.Euro_DEU_ENG, "Euro_DEU_ENG.sgml", "Euro_DEU_ENG.rtf", "Eurowörterbuch Deutsch -> Englisch", lngDe, lngEn, menuDataType.SGML, False, clsLicence.menuLicLang.Eng, clsDict.menuEncoding.ANSI)
            Call .Add(clsDict.menuType.Euro_DEU_FRA, "Euro_DEU_FRA.sgml", "Euro_DEU_FRA.rtf", "Eurowörterbuch Deutsch -> Französisch", lngDe, lngFr, menuDataType.SGML, False, clsLicence.menuLicLang.Fra, clsDict.menuEncoding.ANSI)
            Call .Add(clsDict.menuType.Euro_DEU_ITA, "Euro_DEU_ITA.sgml", "Euro_DEU_ITA.rtf", "Eurowörterbuch Deutsch -> Italienisch", lngDe, lngIt, menuDataType.SGML, False, clsLicence.menuLicLang.Ita, clsDict.menuEncoding.ANSI)
            Call .Add(clsDict.menuType.Euro_DEU_SPA, "Euro_DEU_SPA.sgml", "Euro_DEU_SPA.rtf", "Eurowörterbuch Deutsch -> Spanisch", lngDe, lngEs, menuDataType.SGML, False, clsLicence.menuLicLang.Spa, clsDict.menuEncoding.ANSI)
            Call .Add(clsDict.menuType.Euro_ENG_DEU, "Euro_ENG_DEU.sgml", "Euro_ENG_DEU.rtf", "Eurowörterbuch Englisch -> Deutsch", lngEn, lngDe, menuDataType.SGML, False, clsLicence.menuLicLang.Eng, clsDict.menuEncoding.ANSI)
            Call .Add(clsDict.menuType.Euro_FRA_DEU, "Euro_FRA_DEU.sgml", "Euro_FRA_DEU.rtf", "Eurowörterbuch Französisch -> Deutsch", lngFr, lngDe, menuDataType.SGML, False, clsLicence.menuLicLang.Fra, clsDict.menuEncoding.ANSI)
            Call .Add(clsDict.menuType.Euro_ITA_DEU, "Euro_ITA_DEU.sgml", "Euro_ITA_DEU.rtf", "Eurowörterbuch Italienisch -> Deutsch", lngIt, lngDe, menuDataType.SGML, False, clsLicence.menuLicLang.Ita, clsDict.menuEncoding.ANSI)
            Call .Add(clsDict.menuType.Euro_SPA_DEU, "Euro_SPA_DEU.sgml", "Euro_SPA_DEU.rtf", "Eurowörterbuch Spanisch -> Deutsch", lngEs, lngDe, menuDataType.SGML, False, clsLicence.menuLicLang.Spa, clsDict.menuEncoding.ANSI)
            ' The two business dictionaries are the only LFG-format entries and are the only ones
            ' given the Bus licence value.
            Call .Add(clsDict.menuType.FachKWi_DEU_ENG, "FachK-Wi_DEU_ENG.lfg", "FachK-Wi_DEU_ENG.rtf", "Fachwörterbuch Wirtschaft: Deutsch -> Englisch", lngDe, lngEn, menuDataType.LFG, False, clsLicence.menuLicLang.Bus, clsDict.menuEncoding.ANSI)
            Call .Add(clsDict.menuType.FachKWi_ENG_DEU, "FachK-Wi_ENG_DEU.lfg", "FachK-Wi_ENG_DEU.rtf", "Fachwörterbuch Wirtschaft: Englisch -> Deutsch", lngEn, lngDe, menuDataType.LFG, False, clsLicence.menuLicLang.Bus, clsDict.menuEncoding.ANSI)
            'Taschenwörterbucher (Version 5):
            Call .Add(clsDict.menuType.TW_DEU_ENG_5, "TW_DEU_ENG_5.xml", "TW_DEU_ENG_5.rtf", "Taschenwörterbuch Deutsch -> Englisch 5.0", lngDe, lngEn, menuDataType.XML, False, clsLicence.menuLicLang.Eng, clsDict.menuEncoding.UTF8)
            ' The version 5 entries use UTF8 and their own file names, but they have the same
            ' language pairs as earlier entries. A language-based Dict lookup therefore never
            ' reaches them when an earlier entry has the same pair and demo flag.
            Call .Add(clsDict.menuType.TW_DEU_FRA_5, "TW_DEU_FRA_5.xml", "TW_DEU_FRA_5.rtf", "Taschenwörterbuch Deutsch -> Französisch 5.0", lngDe, lngFr, menuDataType.XML, False, clsLicence.menuLicLang.Fra, clsDict.menuEncoding.UTF8)
            Call .Add(clsDict.menuType.TW_DEU_ITA_5, "TW_DEU_ITA_5.xml", "TW_DEU_ITA_5.rtf", "Taschenwörterbuch Deutsch -> Italienisch 5.0", lngDe, lngIt, menuDataType.XML, False, clsLicence.menuLicLang.Ita, clsDict.menuEncoding.UTF8)
            Call .Add(clsDict.menuType.TW_DEU_SPA_5, "TW_DEU_SPA_5.xml", "TW_DEU_SPA_5.rtf", "Taschenwörterbuch Deutsch -> Spanisch 5.0", lngDe, lngEs, menuDataType.XML, False, clsLicence.menuLicLang.Spa, clsDict.menuEncoding.UTF8)
            Call .Add(clsDict.menuType.TW_ENG_DEU_5, "TW_ENG_DEU_5.xml", "TW_ENG_DEU_5.rtf", "Taschenwörterbuch Englisch -> Deutsch 5.0", lngEn, lngDe, menuDataType.XML, False, clsLicence.menuLicLang.Eng, clsDict.menuEncoding.UTF8)
            Call .Add(clsDict.menuType.TW_FRA_DEU_5, "TW_FRA_DEU_5.xml", "TW_FRA_DEU_5.rtf", "Taschenwörterbuch Französisch -> Deutsch 5.0", lngFr, lngDe, menuDataType.XML, False, clsLicence.menuLicLang.Fra, clsDict.menuEncoding.UTF8)
            Call .Add(clsDict.menuType.TW_ITA_DEU_5, "TW_ITA_DEU_5.xml", "TW_ITA_DEU_5.rtf", "Taschenwörterbuch Italienisch -> Deutsch 5.0", lngIt, lngDe, menuDataType.XML, False, clsLicence.menuLicLang.Ita, clsDict.menuEncoding.UTF8)
            Call .Add(clsDict.menuType.TW_SPA_DEU_5, "TW_SPA_DEU_5.xml", "TW_SPA_DEU_5.rtf", "Taschenwörterbuch Spanisch -> Deutsch 5.0", lngEs, lngDe, menuDataType.XML, False, clsLicence.menuLicLang.Spa, clsDict.menuEncoding.UTF8)
            'Großes Schulwörterbuch (Versionsnummer immer 5.0):
            Call .Add(clsDict.menuType.GSW_LAT_DEU, "GSW_LAT_DEU.xml", "GSW_LAT_DEU.rtf", "Großes Schulwörterbuch Lateinisch -> Deutsch", lngLa, lngDe, menuDataType.XML, False, clsLicence.menuLicLang.None, clsDict.menuEncoding.UTF8)
            'Taschenwörterbucher (Version 4) (Demo):
            Call .Add(clsDict.menuType.TW_DEU_ENG_4, "TW_DEU_ENG_Demo.xml", "TW_DEU_ENG.rtf", "Taschenwörterbuch Deutsch -> Englisch 4.0 (Demo)", lngDe, lngEn, menuDataType.XML, True, clsLicence.menuLicLang.None, clsDict.menuEncoding.ANSI)
            ' Demo entries reuse the full version's type and abbreviation file but point to a
            ' separate data file and set the demo flag. The version 4, Euro and business demos use
            ' licence None.
            Call .Add(clsDict.menuType.TW_ENG_DEU_4, "TW_ENG_DEU_Demo.xml", "TW_ENG_DEU.rtf", "Taschenwörterbuch Englisch -> Deutsch 4.0 (Demo)", lngEn, lngDe, menuDataType.XML, True, clsLicence.menuLicLang.None, clsDict.menuEncoding.ANSI)
            'Eurowörterbücher (Demo):
            Call .Add(clsDict.menuType.Euro_DEU_ENG, "Euro_DEU_ENG_Demo.sgml", "Euro_DEU_ENG.rtf", "Eurowörterbuch Deutsch -> Englisch (Demo)", lngDe, lngEn, menuDataType.SGML, True, clsLicence.menuLicLang.None, clsDict.menuEncoding.ANSI)
            Call .Add(clsDict.menuType.Euro_DEU_FRA, "Euro_DEU_FRA_Demo.sgml", "Euro_DEU_FRA.rtf", "Eurowörterbuch Deutsch -> Französisch (Demo)", lngDe, lngFr, menuDataType.SGML, True, clsLicence.menuLicLang.None, clsDict.menuEncoding.ANSI)
            Call .Add(clsDict.menuType.Euro_DEU_ITA, "Euro_DEU_ITA_Demo.sgml", "Euro_DEU_ITA.rtf", "Eurowörterbuch Deutsch -> Italienisch (Demo)", lngDe, lngIt, menuDataType.SGML, True, clsLicence.menuLicLang.None, clsDict.menuEncoding.ANSI)
            Call .Add(clsDict.menuType.Euro_DEU_SPA, "Euro_DEU_SPA_Demo.sgml", "Euro_DEU_SPA.rtf", "Eurowörterbuch Deutsch -> Spanisch (Demo)", lngDe, lngEs, menuDataType.SGML, True, clsLicence.menuLicLang.None, clsDict.menuEncoding.ANSI)
            Call .Add(clsDict.menuType.Euro_ENG_DEU, "Euro_ENG_DEU_Demo.sgml", "Euro_ENG_DEU.rtf", "Eurowörterbuch Englisch -> Deutsch (Demo)", lngEn, lngDe, menuDataType.SGML, True, clsLicence.menuLicLang.None, clsDict.menuEncoding.ANSI)
            Call .Add(clsDict.menuType.Euro_FRA_DEU, "Euro_FRA_DEU_Demo.sgml", "Euro_FRA_DEU.rtf", "Eurowörterbuch Französisch -> Deutsch (Demo)", lngFr, lngDe, menuDataType.SGML, True, clsLicence.menuLicLang.None, clsDict.menuEncoding.ANSI)
            Call .Add(clsDict.menuType.Euro_ITA_DEU, "Euro_ITA_DEU_Demo.sgml", "Euro_ITA_DEU.rtf", "Eurowörterbuch Italienisch -> Deutsch (Demo)", lngIt, lngDe, menuDataType.SGML, True, clsLicence.menuLicLang.None, clsDict.menuEncoding.ANSI)
            Call .Add(clsDict.menuType.Euro_SPA_DEU, "Euro_SPA_DEU_Demo.sgml", "Euro_SPA_DEU.rtf", "Eurowörterbuch Spanisch -> Deutsch (Demo)", lngEs, lngDe, menuDataType.SGML, True, clsLicence.menuLicLang.None, clsDict.menuEncoding.ANSI)
            Call .Add(clsDict.menuType.FachKWi_DEU_ENG, "FachK-Wi_DEU_ENG_Demo.lfg", "FachK-Wi_DEU_ENG.rtf", "Fachwörterbuch Wirtschaft: Deutsch -> Englisch (Demo)", lngDe, lngEn, menuDataType.LFG, True, clsLicence.menuLicLang.None, clsDict.menuEncoding.ANSI)
            Call .Add(clsDict.menuType.FachKWi_ENG_DEU, "FachK-Wi_ENG_DEU_Demo.lfg", "FachK-Wi_ENG_DEU.rtf", "Fachwörterbuch Wirtschaft: Englisch -> Deutsch (Demo)", lngEn, lngDe, menuDataType.LFG, True, clsLicence.menuLicLang.None, clsDict.menuEncoding.ANSI)
            'Taschenwörterbucher (Version 5) (Demo):
            Call .Add(clsDict.menuType.TW_DEU_ENG_5, "TW_DEU_ENG_5_Demo.xml", "TW_DEU_ENG_5.rtf", "Taschenwörterbuch Deutsch -> Englisch 5.0 (Demo)", lngDe, lngEn, menuDataType.XML, True, clsLicence.menuLicLang.Eng, clsDict.menuEncoding.UTF8)
            ' Unlike the other demos, the version 5 demos keep the same licence language value as
            ' their full versions.
            Call .Add(clsDict.menuType.TW_DEU_FRA_5, "TW_DEU_FRA_5_Demo.xml", "TW_DEU_FRA_5.rtf", "Taschenwörterbuch Deutsch -> Französisch 5.0 (Demo)", lngDe, lngFr, menuDataType.XML, True, clsLicence.menuLicLang.Fra, clsDict.menuEncoding.UTF8)
            Call .Add(clsDict.menuType.TW_DEU_ITA_5, "TW_DEU_ITA_5_Demo.xml", "TW_DEU_ITA_5.rtf", "Taschenwörterbuch Deutsch -> Italienisch 5.0 (Demo)", lngDe, lngIt, menuDataType.XML, True, clsLicence.menuLicLang.Ita, clsDict.menuEncoding.UTF8)
            Call .Add(clsDict.menuType.TW_DEU_SPA_5, "TW_DEU_SPA_5_Demo.xml", "TW_DEU_SPA_5.rtf", "Taschenwörterbuch Deutsch -> Spanisch 5.0 (Demo)", lngDe, lngEs, menuDataType.XML, True, clsLicence.menuLicLang.Spa, clsDict.menuEncoding.UTF8)
            Call .Add(clsDict.menuType.TW_ENG_DEU_5, "TW_ENG_DEU_5_Demo.xml", "TW_ENG_DEU_5.rtf", "Taschenwörterbuch Englisch -> Deutsch 5.0 (Demo)", lngEn, lngDe, menuDataType.XML, True, clsLicence.menuLicLang.Eng, clsDict.menuEncoding.UTF8)
            Call .Add(clsDict.menuType.TW_FRA_DEU_5, "TW_FRA_DEU_5_Demo.xml", "TW_FRA_DEU_5.rtf", "Taschenwörterbuch Französisch -> Deutsch 5.0 (Demo)", lngFr, lngDe, menuDataType.XML, True, clsLicence.menuLicLang.Fra, clsDict.menuEncoding.UTF8)
            Call .Add(clsDict.menuType.TW_ITA_DEU_5, "TW_ITA_DEU_5_Demo.xml", "TW_ITA_DEU_5.rtf", "Taschenwörterbuch Italienisch -> Deutsch 5.0 (Demo)", lngIt, lngDe, menuDataType.XML, True, clsLicence.menuLicLang.Ita, clsDict.menuEncoding.UTF8)
            Call .Add(clsDict.menuType.TW_SPA_DEU_5, "TW_SPA_DEU_5_Demo.xml", "TW_SPA_DEU_5.rtf", "Taschenwörterbuch Spanisch -> Deutsch 5.0 (Demo)", lngEs, lngDe, menuDataType.XML, True, clsLicence.menuLicLang.Spa, clsDict.menuEncoding.UTF8)
        End With
    End Sub

    ''' <summary>
    ''' Appends one entry at index mintNDict + 1 and grows the array in steps when it runs out of
    ''' room.
    ''' </summary>
    Private Sub Add(ByVal veintType As clsDict.menuType, ByVal vstrFile As String, ByVal vstrAbbrevFile As String, ByVal vstrName As String, ByVal vLang1 As clsLanguage, ByVal vLang2 As clsLanguage, ByVal veintDataType As menuDataType, ByVal vblnIsDemo As Boolean, ByVal veintLicLang As clsLicence.menuLicLang, ByVal veintEncoding As clsDict.menuEncoding)
        ' The count is raised before the capacity check, so the check is made against the index
        ' about to be written.
        mintNDict = mintNDict + 1
        If mintNDict > mintMDict Then
            ' Growth adds headroom of ten. For example, the first Add sees count 1 > capacity 0,
            ' so capacity becomes 11 (slots 0..11). The 12th Add raises it to 22. A full SetPrefs
            ' run of 41 entries ends with capacity 44.
            mintMDict = mintNDict + 10
            ' Preserve keeps the entries already stored while the array grows.
            ReDim Preserve mDict(mintMDict)
        End If
        ' Each Add creates a new clsDict, even if an entry with the same type already exists.
        ' Duplicates by type are therefore normal; the demo entries are an example.
        mDict(mintNDict) = New clsDict(veintType, vstrFile, vstrAbbrevFile, vstrName, vLang1, vLang2, veintDataType, vblnIsDemo, veintLicLang, veintEncoding)
    End Sub

    ''' <summary>
    ''' Determines the format from the file name alone, case-insensitively.
    ''' </summary>
    Friend Shared Function DataTypeOfFile(ByVal vstrFile As String) As menuDataType
        ' InStr finds the extension anywhere in the name, not just at the end. ".SGM" also matches
        ' ".sgml", so "Euro_DEU_ENG.sgml" gives SGML. The checks run in the order SGML, LFG, XML,
        ' so a name containing both ".sgm" and ".xml" counts as SGML.
        If InStr(UCase(vstrFile), ".SGM") > 0 Then
            Return menuDataType.SGML
        ElseIf InStr(UCase(vstrFile), ".LFG") > 0 Then
            Return menuDataType.LFG
        ElseIf InStr(UCase(vstrFile), ".XML") > 0 Then
            Return menuDataType.XML
        Else
            ' For a name matching none of the three extensions, modMain.UnexpectedCase is called
            ' and XML is returned anyway, so callers always get a usable value.
            Call modMain.UnexpectedCase("")
            Return menuDataType.XML
        End If
    End Function

    ''' <summary>
    ''' Returns the 1-based index of the first entry whose display name matches, ignoring case, or 0
    ''' if none does.
    ''' </summary>
    Friend Function IndexOfName(ByVal vstrName As String) As Integer
        Dim i As Integer
        Dim intIndex As Integer

        ' The argument is upper-cased once, and each entry's name is upper-cased as it is
        ' compared.
        vstrName = vstrName.ToUpper
        intIndex = 0
        ' When mintNDict is 0, the loop does not run and 0 is returned.
        For i = 1 To mintNDict
            If vstrName = mDict(i).mstrName.ToUpper Then
                intIndex = i
                Exit For
            End If
        Next
        ' 0 is safe as the "not found" value because no entry is ever stored at index 0.
        Return intIndex
    End Function

    ''' <summary>
    ''' Same search as IndexOfName, but on the data file name.
    ''' </summary>
    Friend Function IndexOfFileName(ByVal vstrFileName As String) As Integer
        Dim i As Integer
        Dim intIndex As Integer

        ' The whole file name, extension included, must match. "TW_DEU_ENG.XML" finds the entry
        ' registered as "TW_DEU_ENG.xml", but "TW_DEU_ENG" does not.
        vstrFileName = vstrFileName.ToUpper
        intIndex = 0
        For i = 1 To mintNDict
            If vstrFileName = mDict(i).mstrFile.ToUpper Then
                intIndex = i
                Exit For
            End If
        Next
        Return intIndex
    End Function

    ''' <summary>
    ''' Returns the first entry with the given source language, target language and demo flag, or
    ''' Nothing.
    ''' </summary>
    Friend Function Dict(ByVal vISOLang1 As clsISOLang, ByVal vISOLang2 As clsISOLang, ByVal vblnIsDemo As Boolean) As clsDict
        Dim i As Integer
        Dim lng As clsDict = Nothing
        Dim curDict As clsDict

        Dict = Nothing
        For i = 1 To mintNDict
            curDict = mDict(i)
            ' And evaluates all three tests for every entry, so each entry must have both language
            ' objects set, which every SetPrefs call provides.
            If curDict.mLang1.ISOLang.IsEqual(vISOLang1, True) And curDict.mLang2.ISOLang.IsEqual(vISOLang2, True) And curDict.mblnIsDemo = vblnIsDemo Then
                lng = curDict
                Exit For
            End If
        Next
        ' lng stays Nothing unless the loop found a match, so that is the result when nothing
        ' matches.
        Dict = lng
    End Function

    ''' <summary>
    ''' Looks up an entry by its data file name, ignoring case, and returns the first match or
    ''' Nothing.
    ''' </summary>
    Friend Function Dict(ByVal vstrFile As String) As clsDict
        Dim i As Integer
        Dim lng As clsDict = Nothing

        Dict = Nothing
        For i = 1 To mintNDict
            ' The comparison uses the full file name, including the extension.
            If UCase(mDict(i).mstrFile) = UCase(vstrFile) Then
                lng = mDict(i)
                Exit For
            End If
        Next
        Dict = lng
    End Function

    ''' <summary>
    ''' Copies dictionary files from an earlier program's folder into vstrDestPath under the current
    ''' file names, showing each file on lblStatus. If the source folder does not exist, it returns
    ''' without touching the label or destination.
    ''' </summary>
    Friend Shared Sub CopyFromV2OrV3(ByVal vstrSrcPath As String, ByVal vstrDestPath As String, ByVal lblStatus As System.Windows.Forms.Label, Optional ByVal vstrStatusPrefix As String = "")
        Dim lngSrcFile() As String
        Dim strSrcFile As String
        Dim strDestFile As String
        Dim strSrcFileName As String
        Dim strSrcFileSuffix As String
        Dim strSrcFileWoSuffix As String
        Dim strDictionaryName As String
        Dim strDictionaryName2 As String
        Dim e As Exception

        'Falls Ordner oder Wörterbücher nicht vorhanden sind
        If Not modCommonFile.PathExists(vstrSrcPath) Then Exit Sub

        ' Everything from here on is inside the Try, so a failure during setup or in any single
        ' copy ends the whole run and leads to one error message.
        Try
            ' The label shows only the prefix until the first copy begins.
            lblStatus.Text = vstrStatusPrefix
            lblStatus.Visible = True
            'Ordner anlegen, falls noch nicht vorhanden
            If Not modCommonFile.PathExists(vstrDestPath) Then
                ' The destination folder is created before the write-access test, so the test has
                ' a folder to write into.
                Call modCommonFile.CreateDirTree(vstrDestPath, False)
            End If
            'Wörterbücher suchen
            lngSrcFile = modCommonFile.SecureGetFiles(vstrSrcPath)
            ' When the source folder has no files, the method returns here, leaving the label
            ' visible with just the prefix.
            If lngSrcFile Is Nothing OrElse lngSrcFile.Length = 0 Then Exit Sub
            'Probetesten, ob schreibberechtigt
            If Not modCommonFile.HasWriteAccess(modCommonFile.PathAndFile(vstrDestPath, "~TESTWRITEACCESS.tmp")) Then
                ' Without write access, a message naming the destination is shown and nothing is
                ' copied.
                Call modMain.MsgBoxWithProgramTitle(modCommonVar.Tx(modMain.Ty("Schreibzugriff auf den Ordner '~1' verweigert. Die Wörterbücher können nicht kopiert werden. Bitte führen Sie das Programm als Administrator aus, um die Wörterbücher zu kopieren.§07897§"), vstrDestPath), MsgBoxStyle.OkOnly)
                Exit Sub
            End If
            'Wörterbücher kopieren
            For Each strSrcFile In lngSrcFile
                strSrcFileName = modCommonFile.FileOf(strSrcFile)
                ' The source suffix is kept and reused for the destination name. A V3 file
                ' "Euro-De-En.sgm" therefore becomes "Euro_DEU_ENG" plus the same suffix, which
                ' DataTypeOfFile still classifies as SGML.
                strSrcFileSuffix = modCommonFile.SuffixOfFile(strSrcFileName, True)
                strSrcFileWoSuffix = modCommonFile.NoSuffix(strSrcFileName, strSrcFileSuffix, False)
                ' Both names are reset on each pass, so a second target set for one V2 file cannot
                ' carry over to the next file.
                strDictionaryName = ""
                strDictionaryName2 = ""
                'In V3 hießen die Dateien noch "Euro-De-En.sgm"
                'In V4 hießen sie "Euro_DEU_ENG.sgml"
                Select Case UCase(strSrcFileWoSuffix)
                    ' Old names are compared case-insensitively against the base name without its
                    ' suffix. Each V3 name maps to exactly one current name, and demo files map to
                    ' the current demo names.
                    Case UCase("Euro-De-En")
                        strDictionaryName = "Euro_DEU_ENG"
                    Case UCase("Euro-De-Fr")
                        strDictionaryName = "Euro_DEU_FRA"
                    Case UCase("Euro-De-It")
                        strDictionaryName = "Euro_DEU_ITA"
                    Case UCase("Euro-De-Es")
                        strDictionaryName = "Euro_DEU_SPA"
                    Case UCase("Euro-En-De")
                        strDictionaryName = "Euro_ENG_DEU"
                    Case UCase("Euro-Fr-De")
                        strDictionaryName = "Euro_FRA_DEU"
                    Case UCase("Euro-It-De")
                        strDictionaryName = "Euro_ITA_DEU"
                    Case UCase("Euro-Es-De")
                        strDictionaryName = "Euro_SPA_DEU"
                    Case UCase("FachK-Wi-De-En")
                        strDictionaryName = "FachK-Wi_DEU_ENG"
                    Case UCase("FachK-Wi-En-De")
                        strDictionaryName = "FachK-Wi_ENG_DEU"
                    Case UCase("Euro-De-En-Demo")
                        strDictionaryName = "Euro_DEU_ENG_Demo"
                    Case UCase("Euro-De-Fr-Demo")
                        strDictionaryName = "Euro_DEU_FRA_Demo"
                    Case UCase("Euro-De-It-Demo")
                        strDictionaryName = "Euro_DEU_ITA_Demo"
                    Case UCase("Euro-De-Es-Demo")
                        strDictionaryName = "Euro_DEU_SPA_Demo"
                    Case UCase("Euro-En-De-Demo")
                        strDictionaryName = "Euro_ENG_DEU_Demo"
                    Case UCase("Euro-Fr-De-Demo")
                        strDictionaryName = "Euro_FRA_DEU_Demo"
                    Case UCase("Euro-It-De-Demo")
                        strDictionaryName = "Euro_ITA_DEU_Demo"
                    Case UCase("Euro-Es-De-Demo")
                        strDictionaryName = "Euro_SPA_DEU_Demo"
                    Case UCase("FachK-Wi-De-En-Demo")
                        strDictionaryName = "FachK-Wi_DEU_ENG_Demo"
                    Case UCase("FachK-Wi-En-De-Demo")
                        strDictionaryName = "FachK-Wi_ENG_DEU_Demo"
                    'In V2 hießen die Dateien noch "Euro-En.sgm"; im Gegensatz zu heute
                    'waren in diesen Dateien Deutsch <-> Englisch gemischt.
                    Case UCase("Euro-En")
                        ' A V2 file held both directions in one file, so it is copied twice. For
                        ' example, "Euro-En" plus its suffix is copied to "Euro_ENG_DEU" and to
                        ' "Euro_DEU_ENG", each with that same suffix.
                        strDictionaryName = "Euro_ENG_DEU"
                        strDictionaryName2 = "Euro_DEU_ENG"
                    Case UCase("Euro-Fr")
                        strDictionaryName = "Euro_FRA_DEU"
                        strDictionaryName2 = "Euro_DEU_FRA"
                    Case UCase("Euro-It")
                        strDictionaryName = "Euro_ITA_DEU"
                        strDictionaryName2 = "Euro_DEU_ITA"
                    Case UCase("Euro-Es")
                        strDictionaryName = "Euro_SPA_DEU"
                        strDictionaryName2 = "Euro_DEU_SPA"
                    Case UCase("FachK-Wi-En")
                        strDictionaryName = "FachK-Wi_ENG_DEU"
                        strDictionaryName2 = "FachK-Wi_DEU_ENG"
                    ' An unrecognised file is still copied, unchanged in name, after
                    ' modMain.UnexpectedCase is called.
                    Case Else
                        Call modMain.UnexpectedCase("")
                        strDictionaryName = strSrcFileWoSuffix
                        strDictionaryName2 = ""
                End Select
                ' The destination is the current base name plus the original suffix, placed in
                ' vstrDestPath.
                strDestFile = modCommonFile.PathAndFile(vstrDestPath, strDictionaryName & strSrcFileSuffix)
                ' An existing destination file is never overwritten, so running the method again
                ' copies only what is still missing.
                If Not modCommonFile.FileExists(strDestFile) Then
                    lblStatus.Text = vstrStatusPrefix & Tx(Ty("Kopiere ~1 {{Statusanzeige}}§07898§"), strSrcFileName)
                    ' Refresh repaints the label at once, so the file name shows while the copy
                    ' runs inside this loop.
                    lblStatus.Refresh()
                    Call modCommonFile.SecureFileCopy(strSrcFile, strDestFile)
                End If
                ' Only the V2 cases set a second name, so only they get a second copy.
                If Not String.IsNullOrEmpty(strDictionaryName2) Then
                    strDestFile = modCommonFile.PathAndFile(vstrDestPath, strDictionaryName2 & strSrcFileSuffix)
                    If Not modCommonFile.FileExists(strDestFile) Then
                        lblStatus.Text = vstrStatusPrefix & Tx(Ty("Kopiere ~1 {{Statusanzeige}}§07899§"), strSrcFileName)
                        lblStatus.Refresh()
                        Call modCommonFile.SecureFileCopy(strSrcFile, strDestFile)
                    End If
                End If
            Next
        Catch e
            ' Any exception from the steps above ends here. The error message names both folders,
            ' and files copied before the failure stay in place.
            Call modMain.ErrorMsg(1, e, "", Tx(Ty("Fehler{{error}} beim Kopieren der Wörterbücher von '~1' nach '~2'§07900§"), vstrSrcPath, vstrDestPath))
        End Try
    End Sub

End Class
