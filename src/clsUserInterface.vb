' Translates the program's interface texts into one language, using a 1-based table of texts
' indexed by numeric id and a sorted set of keyword replacements. The table and keywords are built
' from a row table and keyword table, or loaded from and saved to a per-language file. Resolve
' takes a text ending in a "§id§" marker and returns the table entry, or the inline text as a
' fallback. RemoveCurlyBracks then expands "+" keywords and strips "{{...}}" notes. The form and
' menu overloads walk menus, tool strips and nested controls and rewrite their texts and tooltips.
' With FirstTimeStoreIDs they store the ids in each Tag, so a later RefreshFromTag can translate
' again after the language changes.
Imports System.IO

Friend Class clsUserInterface

#Region "Constants"
  ''' <summary>
  ''' Closes a trailing text id, as in "Mittel§05926§". A text ending in mstrCODE2 or mstrCODE4
  ''' carries no id and only loses that suffix. mstrCODE4 must be tested before mstrCODE2, because
  ''' "§§§§" also ends in "§§".
  ''' </summary>
  Private Const mstrCODE1 As String = "§"
  Private Const mstrCODE2 As String = "§§"
  Private Const mstrCODE4 As String = "§§§§"
  Private Const mstrSTORE_ID_SEP As String = "/"

#Region "Keywords"

  ''' <summary>
  ''' Opens a note that RemoveCurlyBracks deletes together with one adjoining space.
  ''' </summary>
  Friend Const mstrCURLY_BRACK1 As String = "{{"
  Friend Const mstrCURLY_BRACK2 As String = "}}"
  ''' <summary>
  ''' Marks a keyword such as "V+n". The keyword is only recognised when a letter stands directly
  ''' before the "+".
  ''' </summary>
  Private Const mstrKEYWORD_MARKER As String = "+"
  ''' <summary>
  ''' Removed from a keyword before lookup, then placed again inside the inserted value.
  ''' </summary>
  Private Const mchrMNEMONIC As Char = "&"c
#End Region

#End Region

#Region "Attributes"
  Private mISOLang As clsISOLang
  ''' <summary>
  ''' The array is 1-based, with mintNText + 1 slots. Slot 0 is never read.
  ''' </summary>
  Private mstrText() As String
  ''' <summary>
  ''' Zero means no table is loaded. Resolve then keeps the inline text, and RemoveCurlyBracks uses
  ''' msoaDefaultKeywords.
  ''' </summary>
  Private mintNText As Integer
  Private mdtmDateTimeCreated As Date
  ''' <summary>
  ''' Keyed by keyword with a binary, case-sensitive comparer. It is set to Nothing whenever it
  ''' would be empty.
  ''' </summary>
  Private msoaKeywords As clsSortedArray(Of String, clsUserInterfaceKeyword)
  ''' <summary>
  ''' Used for keyword expansion only while mintNText is 0.
  ''' </summary>
  Friend Shared msoaDefaultKeywords As New _
      clsSortedArray(Of String, clsUserInterfaceKeyword)(clsSortedArrayComparer.StrBinary)
#End Region

  Private Shared Sub AddDefKey(ByVal vstrKey As String, ByVal vstrValue As String)
    msoaDefaultKeywords.Add(New clsUserInterfaceKeyword(vstrKey, vstrValue), False)
  End Sub

  ''' <summary>
  ''' Fills the shared fallback keywords once per process. Keys with an article, such as
  ''' "dem+V+trainer", map to the full phrase, so expansion works even before any language file is
  ''' loaded.
  ''' </summary>
  Shared Sub New()
    AddDefKey("S+ordner", "Sprachordner")
    AddDefKey("S+ordners", "Sprachordners")

    AddDefKey("V+", "Vokabel")
    AddDefKey("V+n", "Vokabeln")
    AddDefKey("V+auswahl", "Vokabelauswahl")
    AddDefKey("V+datei", "Vokabeldatei")
    AddDefKey("V+dateien", "Vokabeldateien")
    AddDefKey("V+eingabe", "Vokabeleingabe")
    AddDefKey("V+eintrag", "Vokabeleintrag")
    AddDefKey("V+einträge", "Vokabeleinträge")
    AddDefKey("V+einträgen", "Vokabeleinträgen")
    AddDefKey("V+eintrags", "Vokabeleintrags")
    AddDefKey("V+kärtchen", "Vokabelkärtchen")
    AddDefKey("V+kärtchens", "Vokabelkärtchens")
    AddDefKey("V+liste", "Vokabelliste")
    AddDefKey("V+listen", "Vokabellisten")
    AddDefKey("V+tabelle", "Vokabeltabelle")
    AddDefKey("V+tabellen", "Vokabeltabellen")
    AddDefKey("V+test", "Vokabeltest")
    AddDefKey("V+tests", "Vokabeltests")

    AddDefKey("V+trainer", "Vokabeltrainer")
    AddDefKey("der+V+trainer", "der Vokabeltrainer")
    AddDefKey("Der+V+trainer", "Der Vokabeltrainer")
    AddDefKey("des+V+trainers", "des Vokabeltrainers")
    AddDefKey("dem+V+trainer", "dem Vokabeltrainer")
    AddDefKey("den+V+trainer", "den Vokabeltrainer")
    AddDefKey("am+V+trainer", "am Vokabeltrainer")
    AddDefKey("im+V+trainer", "im Vokabeltrainer")
    AddDefKey("Im+V+trainer", "Im Vokabeltrainer")
    AddDefKey("vom+V+trainer", "vom Vokabeltrainer")
    AddDefKey("Vom+V+trainer", "Vom Vokabeltrainer")
    AddDefKey("zum+V+trainer", "zum Vokabeltrainer")

    AddDefKey("V+training", "Vokabeltraining")
    AddDefKey("V+trainings", "Vokabeltrainings")
  End Sub

  Friend Sub New()
  End Sub

  ''' <summary>
  ''' Loads the language file found by PathFile. If the file is missing, the instance is left empty
  ''' but keeps vISOLang.
  ''' </summary>
  Friend Sub New(ByVal veintVersion As genuVersion, ByVal vISOLang As clsISOLang)
    Load(veintVersion, vISOLang)
  End Sub

  ''' <summary>
  ''' Builds the text table for vISOLang from vTable. Keywords are taken only from keyword rows
  ''' whose language matches.
  ''' </summary>
  Friend Sub New(ByVal vTable As clsUITable, _
                 ByVal vISOLang As clsISOLang, _
                 ByVal vKeywordTable As clsUIKeywordTable)

    Dim intText As Integer
    Dim intCol As Integer
    Dim row As clsUIRow
    Dim rowKw As clsUIKeywordRow
    Dim kw As clsUserInterfaceKeyword
    Dim strMeaning() As String
    Dim blnKey2 As Boolean
    Dim pgrp As menuProductGroup

    mISOLang = vISOLang

    ' IDMax sets the table size. Ids without a row become "", which makes Resolve fall back to the
    ' inline text.
    mintNText = vTable.IDMax
    ReDim mstrText(mintNText)

    For intText = 1 To mintNText
      row = vTable.mRow(intText)
      If (row Is Nothing) Then
        mstrText(intText) = ""
      Else
        mstrText(intText) = row.Text(vISOLang, True)
      End If
    Next intText


    msoaKeywords = New clsSortedArray(Of String, clsUserInterfaceKeyword)(clsSortedArrayComparer.StrBinary)
    ' Runs two passes. Pass 1 adds every row's first key. Pass 2 adds a row's second key only if
    ' no entry with that key exists yet. For example, if row 3 has first key "V+" and row 9 has
    ' second key "V+", row 9's second key is dropped.
    For intCol = 1 To 2
      blnKey2 = (intCol = 2)
      For intText = 1 To vKeywordTable.RowCount
        rowKw = vKeywordTable.mRow(intText)
        If (rowKw Is Nothing) Then
        ElseIf (rowKw.mISOLang Is Nothing) Then
        ElseIf Not rowKw.mISOLang.IsEqual(mISOLang, False) Then
        Else

          ' Stores one meaning per product group. Index pgrp runs 0 to mintN_PRODUCT_GROUP - 1,
          ' which matches the menuProductGroup values apart from Unknown.
          ReDim strMeaning(mintN_PRODUCT_GROUP - 1)
          For pgrp = 0 To mintN_PRODUCT_GROUP - 1
            strMeaning(pgrp) = rowKw.Value(pgrp, blnKey2)
          Next pgrp
          kw = New clsUserInterfaceKeyword(rowKw.Keyword(blnKey2), strMeaning)
          If (intCol = 1) Then
            'keep all
            msoaKeywords.Add(kw, False)
          ElseIf (msoaKeywords.ItemOfSortValue(rowKw.Keyword(blnKey2), False) Is Nothing) Then
            'keep key-1 entries but not duplicates of key-1 if key-2 is used
            msoaKeywords.Add(kw, False)
          Else
            'skip duplicate of already existing key-1 entry by key-2
          End If

        End If
      Next intText
      mdtmDateTimeCreated = Now
    Next intCol
    ' An empty set is replaced by Nothing, so HasKeywords, Save and RemoveCurlyBracks all see "no
    ' keywords" the same way.
    If (msoaKeywords.ItemCount = 0) Then
      msoaKeywords = Nothing
    End If
  End Sub

  Friend Overloads Sub Dispose()
    If (Not msoaKeywords Is Nothing) Then msoaKeywords.Dispose()
    Clear()
  End Sub

  ''' <summary>
  ''' Keeps mISOLang. Afterwards mintNText is 0, so later Resolve calls return the inline texts.
  ''' </summary>
  Friend Overloads Sub Clear()
    mintNText = 0
    ReDim mstrText(0)
    msoaKeywords = Nothing
  End Sub

  Friend ReadOnly Property HasKeywords() As Boolean
    Get
      Return Not ((msoaKeywords Is Nothing) OrElse (msoaKeywords.ItemCount <= 0))
    End Get
  End Property


  Friend Sub SetPrefs()
    Clear()
  End Sub

  ''' <summary>
  ''' Uses Path1 only when it is set and already holds the file. Otherwise it returns the Path2
  ''' location, even if no file exists there, and Load then leaves the table empty.
  ''' </summary>
  Friend Shared Function PathFile(ByVal vInstallInfo As clsInstallInfo, _
                                  ByVal vISOLang As clsISOLang) As String

    Dim strName As String
    Dim strPath As String

    strName = FileName(vISOLang)
    strPath = Path1(vInstallInfo)
    If Not String.IsNullOrEmpty(strPath) AndAlso _
        FileExists(strPath, strName) Then
      Return PathAndFile(strPath, strName)
    Else
      Return PathAndFile(Path2(vInstallInfo), strName)
    End If

  End Function

  ''' <summary>
  ''' An empty result makes PathFile go straight to the Path2 folder.
  ''' </summary>
  Friend Shared Function Path1(ByVal vInstallInfo As clsInstallInfo) As String

    If vInstallInfo.mblnPathsRedirected Then
      Return vInstallInfo.AppPathLocal()
    Else
      Return "" 'don't create empty folder
    End If

  End Function

  Friend Shared Function Path2(ByVal vInstallInfo As clsInstallInfo) As String
    Return vInstallInfo.PathInstalled(clsFile.Folder(genuVersion.V5, clsFile.menuType.UserInterface_))
  End Function

  ''' <summary>
  ''' Returns the language codes of the interface files in the first folder that has any. Each code
  ''' is what remains of a file name after its folder, the base name and the suffix are stripped.
  ''' The result is Nothing or empty when no file is found.
  ''' </summary>
  Friend Shared Function GetISOLangs(ByVal vInstallInfo As clsInstallInfo) As String()
    Dim intF As Integer 'Loop
    Dim strBase As String 'Base file name
    Dim strSuffix As String 'Suffix
    Dim strPath As String 'Path
    Dim strFile() As String 'Files, then language names
    Dim strLCID As String 'Language name

    GetISOLangs = Nothing

    'Get all User Interface files
    strBase = clsFile.FileName(genuVersion.V5, clsFile.menuType.UserInterface_)
    strSuffix = gstrSUFFIX_DT(genuVersion.V5)

    strPath = Path1(vInstallInfo)
    strFile = SecureGetFiles(strPath, strBase & "*" & strSuffix, SearchOption.TopDirectoryOnly)
    ' Falls back to Path2 when Path1 yields nothing. strPath must name the folder that was
    ' actually searched, because its length is used for stripping below.
    If (strFile Is Nothing OrElse strFile.Length = 0) Then
      strPath = Path2(vInstallInfo)
      strFile = SecureGetFiles(strPath, strBase & "*" & strSuffix, SearchOption.TopDirectoryOnly)
    End If

    If (strFile Is Nothing OrElse strFile.Length = 0) Then
      Return strFile
    End If

    ' The stripping below assumes each returned name begins with strPath and its separator,
    ' followed by strBase.
    AddDirSep(strPath)

    'Strip prefix Path + Base and the suffix

    For intF = 0 To strFile.Length - 1
      strLCID = strFile(intF)
      ' Mid skips the folder and base name. Left then drops Len(strSuffix) characters. FileName
      ' builds names in this same base + code + suffix form.
      strLCID = Mid$(strLCID, Len(strPath) + Len(strBase) + 1)
      strLCID = Left$(strLCID, Len(strLCID) - Len(strSuffix))
      strFile(intF) = strLCID
    Next intF

    Return strFile
  End Function

  ''' <summary>
  ''' Builds the base name, then the uppercased code from vISOLang(True), then the suffix.
  ''' GetISOLangs reverses this by cutting off the base and the suffix.
  ''' </summary>
  Friend Shared Function FileName(ByVal vISOLang As clsISOLang) As String
    Dim strFile As String

    strFile = UCase(vISOLang(True))

    Return _
        clsFile.FileName(genuVersion.V5, _
                        clsFile.menuType.UserInterface_) _
        & strFile _
        & gstrSUFFIX_DT(genuVersion.V5)

  End Function


  Friend ReadOnly Property CurISOLang() As clsISOLang
    Get
      Return mISOLang
    End Get
  End Property

  Friend ReadOnly Property LangNameNative() As String
    Get
      Return gLangInfos.FirstName(mISOLang, clsLangInfo.menuDisplayLang.Native, True)
    End Get
  End Property

  ''' <summary>
  ''' Writes to the path PathFile picks, so an existing file in Path1 is overwritten there.
  ''' </summary>
  Friend Sub Save(ByVal vISOLAng As clsISOLang)
    Save(PathFile(gInstallInfo, vISOLAng))
  End Sub

  ''' <summary>
  ''' Writes the file in the order Load reads it: two header numbers, the creation time, the text
  ''' count, one line per text, then the keyword count and the keywords.
  ''' </summary>
  Private Sub Save(ByVal vstrPathFile As String)

    Dim fil As FileStream
    Dim sw As StreamWriter
    Dim intI As Integer
    Dim intTexts As Integer


    ' FileMode.Create truncates any existing file; the program folder has no Data\Cfg of its own.
    CreateDirTree(vstrPathFile, True)
    fil = New FileStream(vstrPathFile, FileMode.Create, FileAccess.Write, FileShare.None)

    sw = New StreamWriter(fil, gencIO)

    ' Load reads the first line as the file version and rejects it above 40050. It reads the
    ' second line as the format version, and needs at least 40012 there to read the keyword
    ' section.
    sw.WriteLine(DataStr(40012))
    sw.WriteLine(DataStr(40050))

    sw.WriteLine(DataStr(mdtmDateTimeCreated))
    sw.WriteLine(DataStr(mintNText))

    For intTexts = 1 To mintNText
      ' IOText encodes each text onto one line. Load restores it with IOTextRestore.
      sw.WriteLine(IOText(mstrText(intTexts)))
    Next intTexts


    ' Writes a count of 0 when there are no keywords, so Load reads no keyword entries.
    If (msoaKeywords Is Nothing) Then
      sw.WriteLine(DataStr(CInt(0)))
    Else
      sw.WriteLine(DataStr(msoaKeywords.ItemCount))
      For intI = 1 To msoaKeywords.ItemCount
        ' Each keyword writes its own lines. Load reads them back through the keyword constructor
        ' that takes the reader and the format version.
        msoaKeywords.ItemAtPosUnsorted(intI).Save(sw)
      Next intI
    End If

    SecureClose(sw, fil)

  End Sub


  Friend Sub Load(ByVal veintVersion As genuVersion, ByVal vISOLang As clsISOLang)
    Load(veintVersion, vISOLang, PathFile(gInstallInfo, vISOLang))
  End Sub

  ''' <summary>
  ''' Versions V1 and V2 are rejected before anything is cleared. For later versions the old content
  ''' is cleared first and the language is set, so a missing file leaves an empty table for
  ''' vISOLang.
  ''' </summary>
  Private Sub Load(ByVal veintVersion As genuVersion, _
                   ByVal vISOLang As clsISOLang, _
                   ByVal vstrPathFile As String)

    Dim fil As FileStream = Nothing
    Dim sr As StreamReader = Nothing
    Dim intVersion As Integer
    Dim intFormatDataVersion As Integer
    Dim intText As Integer
    Dim intKw As Integer
    Dim intKeywords As Integer

    Select Case veintVersion
      Case genuVersion.V1, genuVersion.V2
        UnexpectedCase("")
        Exit Sub
      Case Else
        'go on
    End Select


    Clear()
    mISOLang = vISOLang
    If Not FileExists(vstrPathFile) Then Exit Sub


    Try

      fil = New FileStream(vstrPathFile, FileMode.Open, FileAccess.Read, FileShare.Read)
      sr = New StreamReader(fil, gencIO)

      intVersion = DataInt(sr.ReadLine, 0)
      intFormatDataVersion = DataInt(sr.ReadLine, 0)
      ' Files newer than the supported version are reported and cleared. Exit Try still runs
      ' Finally, so the streams get closed.
      If (intVersion > 40050) Then
        VersionError(vstrPathFile, intVersion)
        SetPrefs()
        Exit Try
      End If

      mdtmDateTimeCreated = DataDtm(sr.ReadLine)

      mintNText = DataInt(sr.ReadLine, 0)
      ReDim mstrText(mintNText)

      For intText = 1 To mintNText
        mstrText(intText) = IOTextRestore(sr.ReadLine)
      Next intText

      ' Files in an older format have no keyword section after the texts.
      If intFormatDataVersion < 40012 Then
        Me.msoaKeywords = Nothing
      Else
        msoaKeywords = New clsSortedArray(Of String, clsUserInterfaceKeyword)(clsSortedArrayComparer.StrBinary)
        intKeywords = DataInt(sr.ReadLine, 0)
        For intKw = 1 To intKeywords
          msoaKeywords.Add(New clsUserInterfaceKeyword(sr, intFormatDataVersion), False)
        Next intKw
        If msoaKeywords.ItemCount = 0 Then msoaKeywords = Nothing
      End If

    Catch ex As Exception
      Me.Clear()
    Finally
      SecureClose(sr, fil)
    End Try

  End Sub

  ''' <summary>
  ''' Looks up an id directly. It returns "" when the id is out of range or the entry is empty.
  ''' Callers in RefreshFromTag keep the current text when the result is "".
  ''' </summary>
  Private Overloads Function Resolve(ByVal vintCode As Integer) As String
    If (vintCode < 1) Or (vintCode > mintNText) Then
      Return ""
    ElseIf String.IsNullOrEmpty(mstrText(vintCode)) Then
      Return ""
    Else
      Return RemoveCurlyBracks(mstrText(vintCode))
    End If
  End Function

  Friend Overloads Function Resolve(ByVal vstrText As String) As String
    Dim intCode As Integer
    Return Resolve(vstrText, intCode)
  End Function

  ''' <summary>
  ''' Splits off a trailing "§id§" and returns the table text, or the inline text as a fallback,
  ''' with keywords expanded. rintCode returns the id that was used, or 0. For "Mittel§05926§" (13
  ''' characters), InStrRev starts at position 12 and finds "§" at 7. Mid(8, 5) gives "05926", so
  ''' rintCode is 5926. The table entry 5926 is returned if it exists and is not empty; otherwise
  ''' "Mittel" is returned.
  ''' </summary>
  Private Overloads Function Resolve(ByVal vstrTextWithCode As String, _
                                     ByRef rintCode As Integer) As String
    Dim intPos As Integer
    Dim strText As String

    rintCode = 0

    If String.IsNullOrEmpty(vstrTextWithCode) Then
      Return ""
    ElseIf StrEndsWith(vstrTextWithCode, mstrCODE4, True) Then
      Return RemoveCurlyBracks(Left(vstrTextWithCode, vstrTextWithCode.Length - mstrCODE4.Length))
    ElseIf StrEndsWith(vstrTextWithCode, mstrCODE2, True) Then
      Return RemoveCurlyBracks(Left(vstrTextWithCode, vstrTextWithCode.Length - mstrCODE2.Length))
    ElseIf (vstrTextWithCode.Length < 3) Then
      Return vstrTextWithCode
    ElseIf Not StrEndsWith(vstrTextWithCode, mstrCODE1, True) Then
      Return vstrTextWithCode
    End If

    ' The search starts one character before the end, so it skips the closing "§" and finds the
    ' opening one.
    intPos = InStrRev(vstrTextWithCode, mstrCODE1, vstrTextWithCode.Length - 1)
    If (intPos = 0) Or (vstrTextWithCode.Length - intPos < 2) Then
      Return vstrTextWithCode
    End If

    rintCode = DataInt(Mid$(vstrTextWithCode, intPos + 1, vstrTextWithCode.Length - intPos - 1), 0)

    ' An id that is missing, non-numeric or zero makes DataInt return 0. The code is reset and the
    ' text before the marker is used.
    If rintCode <= 0 Then
      rintCode = 0
      Return RemoveCurlyBracks(Left$(vstrTextWithCode, intPos - 1))
    End If

    ' Without a loaded table the inline text is used and the id is kept for the tag, so a later
    ' language change can resolve it.
    If mintNText = 0 Then
      Return RemoveCurlyBracks(Left$(vstrTextWithCode, intPos - 1))
    End If

    ' An id beyond the table is reset to 0, so no tag is stored for it.
    If rintCode > mintNText Then
      rintCode = 0
      Return RemoveCurlyBracks(Left$(vstrTextWithCode, intPos - 1))
    End If

    strText = mstrText(rintCode)
    ' An empty entry falls back to the inline text but keeps rintCode, so the id can still be
    ' stored.
    If String.IsNullOrEmpty(strText) Then
      Return RemoveCurlyBracks(Left$(vstrTextWithCode, intPos - 1))
    End If

    Return RemoveCurlyBracks(strText)

  End Function

  ''' <summary>
  ''' First expands keywords, then removes "{{...}}" notes. The optional arguments are used only by
  ''' TestKeywords, for logging unknown keywords and marking used ones.
  ''' </summary>
  Private Overloads Function RemoveCurlyBracks(ByVal vstrText As String, _
        Optional ByVal vTestLog As clsToolsLog = Nothing, _
        Optional ByVal vintTextID As Integer = -1, _
        Optional ByVal vblnCalcKeywordsUsed As Boolean = False) As String

    Dim intIni As Integer
    Dim intEnd As Integer
    Dim intPlus As Integer = 0
    Dim intKeywordStart As Integer
    Dim intKeywordEnd As Integer
    Dim intMnemonic As Integer
    Dim strKeywordKey As String
    Dim strKeywordKeyMnein As String
    Dim strValInsert As String
    Dim strMnem As String
    Dim kw As clsUserInterfaceKeyword
    Dim blnSpaceIni As Boolean
    Dim blnSpaceEnd As Boolean

    If String.IsNullOrEmpty(vstrText) Then Return ""

    'Keywords
    Do

      ' Each search begins after the last "+" checked, or after the last inserted value, so a
      ' replacement is never scanned again.
      intPlus = InStr(intPlus + 1, vstrText, mstrKEYWORD_MARKER)
      If (intPlus = 0) Then Exit Do
      If (intPlus = 1) Then Continue Do
      If Not Char.IsLetter(vstrText.Chars(intPlus - 2)) Then Continue Do

      ' Widens the keyword from the "+" in both directions while AllowsChar accepts the
      ' neighbouring character. intKeywordEnd ends one past the last character, for use with Mid.
      intKeywordStart = intPlus
      Do While (intKeywordStart > 1) AndAlso _
             clsUserInterfaceKeyword.AllowsChar(vstrText.Chars(intKeywordStart - 2))
        intKeywordStart -= 1
      Loop
      intKeywordEnd = intPlus
      Do While (intKeywordEnd < vstrText.Length) AndAlso _
             clsUserInterfaceKeyword.AllowsChar(vstrText.Chars(intKeywordEnd))
        intKeywordEnd += 1
      Loop
      intKeywordEnd += 1

      kw = Nothing
      strValInsert = ""

      strKeywordKeyMnein = Mid$(vstrText, intKeywordStart, intKeywordEnd - intKeywordStart)
      ' The lookup key has every "&" removed. strKeywordKeyMnein keeps them, so the mnemonic can
      ' be placed again later.
      strKeywordKey = SReplace(strKeywordKeyMnein, mchrMNEMONIC, "", False)
      If (mintNText = 0) Then
        'return default for Verb-Main from here to avoid recursive
        'entries in default packet of msoaDefaultKeywords:
        kw = msoaDefaultKeywords.ItemOfSortValue(strKeywordKey, False)
        If (Not kw Is Nothing) Then
          strValInsert = kw.DefaultValue
        End If
      ElseIf (Not Me.msoaKeywords Is Nothing) Then
        kw = Me.msoaKeywords.ItemOfSortValue(strKeywordKey, False)
        If (Not kw Is Nothing) Then
          ' Picks the keyword's meaning for the current product group.
          strValInsert = kw.Value(gAccess.ProductGroup)
        End If
      End If
      ' In tool mode, unknown keywords are logged, except in one grade-list text where "+" is part
      ' of grades like "B+". Known keywords are marked as used for TestKeywords only while a table
      ' is loaded.
      If (gAccess.Tools) Then
        If (vTestLog Is Nothing) Then
        ElseIf (kw Is Nothing) Then
          Select Case vstrText
            Case "A/A-/A-B/B+/B/B-/B-C/C+/C/C-/C-D/D+/D/D-/D-E/E+/E/E-/F/"
            Case Else
              vTestLog.AppendLineUI(clsToolsLog.menuType.Err, vintTextID, UIColName(True), _
                  Tx(Ty("Schlüsselwort '~1' unbekannt! Bitte ergänzen Sie einen Eintrag im Tabellenblatt '~2', Sprache '~3' bzw. korrigieren Sie das Schlüsselwort!§08358§"), _
                  strKeywordKeyMnein, "Keywords", UIColName(False)), False)
          End Select
        ElseIf (vblnCalcKeywordsUsed) And (mintNText > 0) Then
          kw.mblnUsed = True
        End If
      End If

      ' An unknown keyword, or one with an empty value, is left unchanged in the text, and the
      ' scan moves on after its "+".
      If Not String.IsNullOrEmpty(strValInsert) Then

        'process &
        intMnemonic = InStr(strKeywordKeyMnein, mchrMNEMONIC)
        If (intMnemonic <> 0) Then
          If (intMnemonic = 1) Then
            strValInsert = mchrMNEMONIC & strValInsert
          ElseIf (intMnemonic = Len(strKeywordKeyMnein)) Then
            strValInsert &= mchrMNEMONIC
          ElseIf (StrEndsWith(strValInsert, Mid$(strKeywordKeyMnein, intMnemonic + 1), False)) Then
            intMnemonic = _
                Len(strValInsert) - (Len(strKeywordKeyMnein) - intMnemonic) + 1
            strValInsert = StrInsert(strValInsert, mchrMNEMONIC, intMnemonic)
          Else
            strMnem = Mid$(strKeywordKeyMnein, intMnemonic + 1, 1)
            intMnemonic = InStr(UCase$(strValInsert), UCase$(strMnem))
            If (intMnemonic > 0) Then
              strValInsert = StrInsert(strValInsert, mchrMNEMONIC, intMnemonic)
            End If
          End If
        End If

        vstrText = Left$(vstrText, intKeywordStart - 1) & _
                   strValInsert & _
                   Mid$(vstrText, intKeywordEnd)

        ' Points at the last character of the inserted value. The next InStr therefore starts just
        ' after it.
        intPlus = intKeywordStart + strValInsert.Length - 1

      End If

    Loop

    'Curly Brackets
    Do

      ' Each pass removes the first "{{" through the next "}}". An unclosed "{{" ends the loop and
      ' leaves the rest of the text unchanged.
      intIni = InStr(vstrText, mstrCURLY_BRACK1)
      If (intIni = 0) Then Exit Do
      intEnd = InStr(intIni + mstrCURLY_BRACK1.Length, vstrText, mstrCURLY_BRACK2)
      If (intEnd = 0) Then
        If (gAccess.Tools) Then
          If (vTestLog Is Nothing) Then
            UnexpectedCase("")
          Else
            vTestLog.AppendLineUI(clsToolsLog.menuType.Err, vintTextID, UIColName(True), _
                Ty("Doppelte{{-}} geschweifte Klammer wird nicht geschlossen!§08359§"), False)
          End If
        End If
        Exit Do
      End If

      intEnd += mstrCURLY_BRACK2.Length

      ' Drops one adjoining space so no double space remains. "x {{y}} z" becomes "x z", and "x
      ' {{y}}" at the end becomes "x". With no space before the note, as in "a{{-}} b", the
      ' following space is kept, giving "a b".
      blnSpaceIni = (intIni > 1) AndAlso _
                    (vstrText.Chars(intIni - 2) = " "c)
      blnSpaceEnd = (intEnd < vstrText.Length) AndAlso _
                    (vstrText.Chars(intEnd - 1) = " "c)

      If blnSpaceIni And intEnd > vstrText.Length Then
        intIni -= 1
      ElseIf blnSpaceIni And blnSpaceEnd Then
        intEnd += 1
      ElseIf intIni = 1 And blnSpaceEnd Then
        intEnd += 1
      End If

      'exclude intEnd position (ie +1 is inclusive for Mid or String-insert)
      vstrText = Left(vstrText, intIni - 1) & _
                 Mid(vstrText, intEnd)

    Loop

    Return vstrText
  End Function

  ''' <summary>
  ''' Returns the uppercased English name of the language, for tool log messages. For the "-FORMAL"
  ''' and "-INFORMAL" add-ons it uses the bare language's name and appends the add-on when
  ''' vblnIncludeAddOn is set.
  ''' </summary>
  Friend Function UIColName(ByVal vblnIncludeAddOn As Boolean) As String
    'combination, use explicit addon:
    If (mISOLang.AddOn = "-FORMAL") Or (mISOLang.AddOn = "-INFORMAL") Then
      Dim lc As New clsISOLang(mISOLang(False), "") 'change from add-on to bare ISO
      Return UCase(gLangInfos.FirstName(lc, clsLangInfo.menuDisplayLang.English, True)) & IIfStr(vblnIncludeAddOn, mISOLang.AddOn, "")
    Else
      'standard:
      Return UCase(gLangInfos.FirstName(mISOLang, clsLangInfo.menuDisplayLang.English, True))
    End If
  End Function

  Friend Enum menuTranslationType
    clsSty_mstrStyleName
    clsSys_mstrName
    clsSys_mstrInfo
    clsTutorStrict_mstrCaption
    [Language]
    clsWikiRef
  End Enum

  ''' <summary>
  ''' Maps fixed German field values from other classes to coded texts and passes them through Ty.
  ''' Any value not listed is returned unchanged. The "{{...}}" notes in some coded texts are
  ''' removed when they are resolved.
  ''' </summary>
  Friend Function Translate(ByVal vstrText As String, ByVal veintTranslationType As menuTranslationType) As String

    Select Case veintTranslationType
      Case menuTranslationType.clsTutorStrict_mstrCaption
        Select Case vstrText
          Case "Völlig harmlos" : Return Ty("Völlig harmlos§05924§")
          Case "Eher nett" : Return Ty("Eher nett§05925§")
          Case "Mittel" : Return Ty("Mittel§05926§")
          Case "Anspruchsvoll" : Return Ty("Anspruchsvoll§05927§")
          Case "Sehr streng" : Return Ty("Sehr streng§05928§")
          Case Else : Return vstrText
        End Select

      Case menuTranslationType.clsSys_mstrName
        Select Case vstrText
          Case "Schnelldurchgang für sicher gelernte Vokabeln" : Return Ty("Schnelldurchgang für sicher gelernte{{-}} V+n{{vocabulary}}§05929§")
          Case "Schnelldurchgang für mäßig bekannte Vokabeln" : Return Ty("Schnelldurchgang für mäßig bekannte V+n{{vocabulary}}§05930§")
          Case "Schnelldurchgang für neue/schwierige Vokabeln" : Return Ty("Schnelldurchgang für neue/schwierige V+n{{vocabulary}}§05931§")
          Case "Normaldurchgang für einprägsame Vokabeln" : Return Ty("Normaldurchgang für einprägsame V+n{{vocabulary}}§05932§")
          Case "Normaldurchgang für gewöhnliche Vokabeln" : Return Ty("Normaldurchgang für gewöhnliche V+n{{vocabulary}}§05933§")
          Case "Normaldurchgang für schwierige Vokabeln" : Return Ty("Normaldurchgang für schwierige V+n{{vocabulary}}§05934§")
          Case "Gründlicher Durchgang für leichtere Vokabeln" : Return Ty("Gründlicher Durchgang für leichtere V+n{{vocabulary}}§05935§")
          Case "Gründlicher Durchgang für normale Vokabeln" : Return Ty("Gründlicher Durchgang für normale V+n{{vocabulary}}§05936§")
          Case "Gründlicher Durchgang für schwierigere Vokabeln" : Return Ty("Gründlicher Durchgang für schwierigere V+n{{vocabulary}}§05937§")
          Case "Durchgang ohne Wiederholungen" : Return Ty("{{Lektions-}}Durchgang ohne Wiederholungen§05938§")

          Case "Sehr kurzes Tutorium für leichte Vokabeln" : Return Ty("Sehr kurzes Tutorium für leichte V+n{{vocabulary}}§05939§")
          Case "Sehr kurzes Tutorium für mittlere Vokabeln" : Return Ty("Sehr kurzes Tutorium für mittlere V+n{{vocabulary}}§05940§")
          Case "Sehr kurzes Tutorium für schwierige Vokabeln" : Return Ty("Sehr kurzes Tutorium für schwierige V+n{{vocabulary}}§05941§")
          Case "Kurzes Tutorium für leichte Vokabeln" : Return Ty("Kurzes Tutorium für leichte V+n{{vocabulary}}§05942§")
          Case "Kurzes Tutorium für mittlere Vokabeln" : Return Ty("Kurzes Tutorium für mittlere V+n{{vocabulary}}§05943§")
          Case "Kurzes Tutorium für schwierige Vokabeln" : Return Ty("Kurzes Tutorium für schwierige V+n{{vocabulary}}§05944§")
          Case "Normales Tutorium für leichte Vokabeln" : Return Ty("Normales Tutorium für leichte V+n{{vocabulary}}§05945§")
          Case "Normales Tutorium für mittlere Vokabeln" : Return Ty("Normales Tutorium für mittlere V+n{{vocabulary}}§05946§")
          Case "Normales Tutorium für schwierige Vokabeln" : Return Ty("Normales Tutorium für schwierige V+n{{vocabulary}}§05947§")
          Case "Gründliches Tutorium für leichte Vokabeln" : Return Ty("Gründliches Tutorium für leichte V+n{{vocabulary}}§05948§")
          Case "Gründliches Tutorium für mittlere Vokabeln" : Return Ty("Gründliches Tutorium für mittlere V+n{{vocabulary}}§05949§")
          Case "Gründliches Tutorium für schwierige Vokabeln" : Return Ty("Gründliches Tutorium für schwierige V+n{{vocabulary}}§05950§")
          Case "Durchgang ohne Wiederholungen" : Return Ty("{{Tutoriums-}}Durchgang ohne Wiederholungen§05951§")
          Case Else : Return vstrText
        End Select

      Case menuTranslationType.clsSys_mstrInfo
        Select Case vstrText
          Case "" : Return ""
          Case Else : Return vstrText
        End Select

      Case menuTranslationType.clsSty_mstrStyleName
        Select Case vstrText
          Case "Standard" : Return Ty("Standard{{-Schriftstil}}§05952§")
          Case "Arial fett" : Return Ty("Arial fett§05953§")
          Case "Arial kursiv" : Return Ty("Arial kursiv§05954§")
          Case "Arial unterstrichen" : Return Ty("Arial unterstrichen§05955§")
          Case "Arial rot" : Return Ty("Arial rot§05956§")
          Case "Arial blau" : Return Ty("Arial blau§05957§")
          Case "Arial blau fett" : Return Ty("Arial blau fett§05958§")
          Case "Arial blau unterstrichen" : Return Ty("Arial blau unterstrichen§05959§")
          ' The "* " prefix stays outside the coded text, so it is kept in every language.
          Case "* Vokabeln" : Return "* " & Ty("V+n{{keywords}}§05960§")
          Case "* Sätze" : Return "* " & Ty("Sätze§05961§")
          Case "* Lücken" : Return "* " & Ty("Lücken§05962§")
          Case "* Vorgegeben" : Return "* " & Ty("Vorgegeben§05963§")
          Case "* Richtig" : Return "* " & Ty("Richtig§05964§")
          Case "* Falsch" : Return "* " & Ty("Falsch§05965§")
          Case "* Info" : Return "* " & Ty("Lernhilfen§05966§")
          Case "* Rätsel" : Return "* " & Ty("Rätsel§05967§")
          Case "* Zwischentexte" : Return "* " & Ty("Trenntexte§05968§")
          Case "* Media-Pfade" : Return "* " & Ty("Media-Verweise§05969§")
          Case "* Lautschrift" : Return "* " & Ty("Lautschrift§05970§")

          Case "Standard-Einstellung: Schriftstile für Arial fett, kursiv, unterstrichen, rot und blau. Sätze sind blau und etwas kleiner als Vokabeln." : Return Ty("Standard-Einstellung: Schriftstile für Arial fett, kursiv, unterstrichen, rot und blau. Sätze sind blau und etwas kleiner als V+n{{keywords}}.§05984§")
          Case "Arial" : Return Ty("Arial§05985§")
          Case "Text normal" : Return Ty("Text normal§05986§")
          Case "Text fett" : Return Ty("Text fett§05987§")
          Case "Text kursiv" : Return Ty("Text kursiv§05988§")
          Case "Text unterstrichen" : Return Ty("Text unterstrichen§05989§")
          Case "Grammatik normal" : Return Ty("Grammatik normal§05990§")
          Case "Grammatik fett" : Return Ty("Grammatik fett§05991§")
          Case "Grammatik unterstrichen" : Return Ty("Grammatik unterstrichen§05992§")
          Case "Text rot" : Return Ty("Text rot§05993§")
          Case "Text blau" : Return Ty("Text blau§05994§")
          Case "Text blau fett" : Return Ty("Text blau fett§05995§")
          Case "Text blau unterstrichen" : Return Ty("Text blau unterstrichen§05996§")

          Case Else : Return vstrText
        End Select
      Case menuTranslationType.Language
        Select Case vstrText
          Case "Deutsch" : Return Ty("Deutsch§05971§")
          Case "Englisch" : Return Ty("Englisch§05972§")
          Case "Französisch" : Return Ty("Französisch§05973§")
          Case "Italienisch" : Return Ty("Italienisch§05974§")
          Case "Spanisch" : Return Ty("Spanisch§05975§")
          Case "Business English" : Return Ty("Business English§05976§")
          Case "Türkisch" : Return Ty("Türkisch§05977§")
          Case "Hebräisch" : Return Ty("Hebräisch§05978§")
          Case "Griechisch" : Return Ty("Griechisch§05979§")
          Case "Latein" : Return Ty("Latein§05980§")
          Case Else : Return vstrText
        End Select

      Case menuTranslationType.clsWikiRef
        Select Case vstrText
          Case "Das Kopieren urheberrechtlich geschützter Werke ist verboten!" : Return Ty("Das Kopieren urheberrechtlich geschützter Werke ist verboten!§08976§")
          Case "http://de.wikipedia.org/wiki/Wikipedia:Urheberrechte_beachten" : Return Ty("http://de.wikipedia.org/wiki/Wikipedia:Urheberrechte_beachten§08977§")
          Case "Mit dem Hochladen dieser Seite versichere ich, dass ich den Beitrag selbst verfasst habe bzw. dass er keine fremden Rechte verletzt, und willige ein, ihn unter der Creative Commons Attribution/Share-Alike Lizenz 3.0 <http://creativecommons.org/licenses/by-sa/3.0/deed.de> und der GNU-Lizenz für freie Dokumentation <http://www.gnu.org/copyleft/fdl.html> zu veröffentlichen. Ich stimme einer Autoren-Nennung mindestens durch URL oder Verweis auf den Artikel zu. Siehe Nutzungsbedingungen <http://wikimediafoundation.org/wiki/Terms_of_Use> für Einzelheiten." : Return Ty("Mit dem Hochladen dieser Seite versichere ich, dass ich den Beitrag selbst verfasst habe bzw. dass er keine fremden Rechte verletzt, und willige ein, ihn unter der Creative Commons Attribution/Share-Alike Lizenz{{-}} 3.0 <http://creativecommons.org/licenses/by-sa/3.0/deed.de> und der GNU-Lizenz{{-}} für freie Dokumentation <http://www.gnu.org/copyleft/fdl.html> zu veröffentlichen. Ich stimme einer Autoren-Nennung mindestens durch URL oder Verweis auf den Artikel zu. Siehe Nutzungsbedingungen <http://wikimediafoundation.org/wiki/Terms_of_Use> für Einzelheiten.§08978§")
          Case "Wenn Sie nicht möchten, dass Ihr Beitrag weiterbearbeitet und weiterverbreitet wird, dann laden Sie ihn nicht hoch. Falls Sie den Beitrag oder Teile davon nicht selbst verfasst haben, müssen diese unter Bedingungen verfügbar sein, die den Nutzungsbedingungen entsprechen, bevor Sie den Beitrag hochladen. Sie stimmen zu, notwendigen Lizenzanforderungen zu folgen." : Return Ty("Wenn Sie nicht möchten, dass Ihr Beitrag weiterbearbeitet und weiterverbreitet wird, dann laden Sie ihn nicht hoch. Falls Sie den Beitrag oder Teile davon nicht selbst verfasst haben, müssen diese unter Bedingungen verfügbar sein, die den Nutzungsbedingungen entsprechen, bevor Sie den Beitrag hochladen. Sie stimmen zu, notwendigen Lizenzanforderungen zu folgen.§08979§")
          Case Else : Return vstrText
        End Select

      Case Else
        UnexpectedCase("")
        Return vstrText
    End Select
  End Function

#Region "Menus"

  ''' <summary>
  ''' FirstTime resolves the inline texts. FirstTimeStoreIDs does the same and also stores the ids
  ''' in each Tag. RefreshFromTag reads only the stored ids, because the texts have already been
  ''' replaced.
  ''' </summary>
  Friend Enum menuResolveMode
    FirstTime
    FirstTimeStoreIDs
    RefreshFromTag
  End Enum

  ''' <summary>
  ''' Resolves a context menu down to three levels. Each item has its own Try, so one failing item
  ''' does not stop the others.
  ''' </summary>
  Friend Overloads Sub Resolve(ByVal cms As ContextMenuStrip, _
                     ByVal ttp As ToolTip, _
                     Optional ByVal veintMode As menuResolveMode = menuResolveMode.FirstTime)

    Dim mmuRoot As ToolStripMenuItem
    Dim mmu2 As ToolStripMenuItem
    Dim mmu3 As ToolStripMenuItem
    Dim ctrl As Object
    Dim ctrlSub As Object
    Dim ctrlSubSub As Object

    For Each ctrl In cms.Items
      Try
        If TypeOf ctrl Is ToolStripMenuItem Then
          mmuRoot = ctrl
          ResolveToolStripMenuItem(mmuRoot, veintMode)

          For Each ctrlSub In mmuRoot.DropDownItems
            Try
              If TypeOf ctrlSub Is ToolStripMenuItem Then
                mmu2 = ctrlSub
                ResolveToolStripMenuItem(mmu2, veintMode)

                For Each ctrlSubSub In mmu2.DropDownItems
                  Try
                    If TypeOf ctrlSubSub Is ToolStripMenuItem Then
                      mmu3 = ctrlSubSub
                      ResolveToolStripMenuItem(mmu3, veintMode)
                    End If
                  Catch ex As Exception
                  End Try
                Next
              End If
            Catch ex As Exception
            End Try
          Next
        End If
      Catch ex As Exception
      End Try
    Next
  End Sub

  ''' <summary>
  ''' A UserControl has no classic Menu, so only its main menu strip and child controls are
  ''' resolved.
  ''' </summary>
  Friend Overloads Sub Resolve(ByVal uct As UserControl, _
                     ByVal ttp As ToolTip, _
                     ByVal veintForm As genuForm, _
                     Optional ByVal veintMode As menuResolveMode = menuResolveMode.FirstTime)
    Resolve(uct, Nothing, FormMainMenuStrip(uct), ttp, veintForm, veintMode)
  End Sub

  Friend Overloads Sub Resolve(ByVal frm As Form, _
                     ByVal ttp As ToolTip, _
                     ByVal veintForm As genuForm, _
                     Optional ByVal veintMode As menuResolveMode = menuResolveMode.FirstTime)
    Resolve(frm, frm.Menu, frm.MainMenuStrip, ttp, veintForm, veintMode)
  End Sub

  ''' <summary>
  ''' Resolves classic menu items at every depth, menu strip items down to three levels, and every
  ''' nested control. All of this runs in one Try, so an exception silently skips whatever has not
  ''' yet been resolved.
  ''' </summary>
  Private Overloads Sub Resolve(ByVal frm As Control, _
                                ByVal mnuMain As Menu, _
                                ByVal mmsMain As MenuStrip, _
                                ByVal ttp As ToolTip, _
                                ByVal veintForm As genuForm, _
                                Optional ByVal veintMode As menuResolveMode = menuResolveMode.FirstTime)


    Dim intLoop As Integer
    Dim mmuMain As MenuItem
    Dim mmuMainTemp() As MenuItem = Nothing
    Dim mmuMainTempIx As Integer = 0
    Dim cmi1 As ToolStripMenuItem
    Dim cmi2 As ToolStripMenuItem
    Dim cmi3 As ToolStripMenuItem
    Dim objSub As Object
    Dim objSubSub As Object
    Dim intLoop1 As Integer

    Dim ctrlLoop As Control
    Dim ctrlCount As Integer
    Dim ctrlIndex As Integer
    Dim ctrlTemp() As Control

    Dim strCtrlName As String
    Dim blnText As Boolean
    Dim blnToolTip As Boolean
    Dim blnAmp As Boolean

    ' Records that this form has been through Ty resolution.
    FormTyDone(veintForm) = True

    Try


#Region "Menu Items"
      If Not IsNothing(mnuMain) Then
        If (mnuMain.MenuItems.Count > 0) Then

          ' Flattens the menu tree breadth-first into a 1-based array. Items are appended while
          ' the array is walked, and the array grows 20 slots at a time.
          intLoop1 = mnuMain.MenuItems.Count

          ReDim mmuMainTemp(intLoop1)

          mmuMainTempIx = 0

          For Each mmuMain In mnuMain.MenuItems
            mmuMainTempIx += 1
            mmuMainTemp(mmuMainTempIx) = mmuMain
          Next

          intLoop = 0
          Do While (intLoop < mmuMainTempIx)
            intLoop += 1

            If mmuMainTemp(intLoop).MenuItems.Count > 0 Then
              For Each mmuMain In mmuMainTemp(intLoop).MenuItems
                mmuMainTempIx += 1
                If (mmuMainTempIx > intLoop1) Then
                  intLoop1 = mmuMainTempIx + 20
                  ReDim Preserve mmuMainTemp(intLoop1)
                End If
                mmuMainTemp(mmuMainTempIx) = mmuMain
              Next
            End If
          Loop
        End If
      End If

      For intLoop = 1 To mmuMainTempIx
        mmuMain = mmuMainTemp(intLoop)
        ResolveMenuItem(mmuMain, veintMode)
      Next
#End Region


#Region "ToolStrip"
      If Not IsNothing(mmsMain) Then
        For Each cmi1 In mmsMain.Items
          ResolveToolStripMenuItem(cmi1, veintMode)

          For Each objSub In cmi1.DropDownItems
            If TypeOf objSub Is System.Windows.Forms.ToolStripMenuItem Then
              cmi2 = objSub
              ResolveToolStripMenuItem(cmi2, veintMode)

              For Each objSubSub In cmi2.DropDownItems
                If TypeOf objSubSub Is System.Windows.Forms.ToolStripMenuItem Then
                  cmi3 = objSubSub
                  ResolveToolStripMenuItem(cmi3, veintMode)

                End If
              Next
            End If
          Next
        Next
      End If
#End Region

#Region "Controls"
      ' Collects the control tree breadth-first, with frm itself at index 1. The list grows 20
      ' slots at a time.
      ctrlCount = 1
      ReDim ctrlTemp(ctrlCount)

      ctrlIndex = 1
      ctrlTemp(ctrlIndex) = frm

      intLoop = 0
      Do While (intLoop < ctrlIndex)
        intLoop += 1

        If ctrlTemp(intLoop).Controls.Count > 0 Then

          For Each ctrlLoop In ctrlTemp(intLoop).Controls

            ' A nested Form is not added, so its own children are never visited either.
            If TypeOf ctrlLoop Is Form Then
              'child forms are skipped
            Else
              ctrlIndex += 1
              If (ctrlIndex > ctrlCount) Then
                ctrlCount = ctrlIndex + 20
                ReDim Preserve ctrlTemp(ctrlCount)
              End If
              ctrlTemp(ctrlIndex) = ctrlLoop
            End If

          Next ctrlLoop
        End If
      Loop

      For intLoop = 1 To ctrlIndex

        ctrlLoop = ctrlTemp(intLoop)

        strCtrlName = ctrlLoop.Name
        ' A leading "_" is ignored. For example, "_lblName" is treated by its "lbl" prefix.
        If (StrBeginsWith(strCtrlName, "_", True)) Then strCtrlName = Mid$(strCtrlName, 2)

        blnText = False
        blnToolTip = False
        blnAmp = False

        ' The three-letter name prefix decides whether the text, the tooltip or both are
        ' translated. An unknown prefix is reported but still passed on, with both flags off.
        Select Case LCase(Left$(strCtrlName, 3))
          Case "frm", "mdi"
            blnText = True
            blnToolTip = False
          Case "cmu", "lab", "lbl", "cmd", "chk", "opt", "dbg", "dat", _
               "pan", "pnl", "txt", "nud", "dud", "grp"
            blnText = True
            blnToolTip = True
          Case "cbo", "pic", "lst", "lvw", "drv", "dir", "fil", _
               "rtf", "img", "upd", "grd"
            blnText = False
            blnToolTip = True
          ' Tab pages have "&" removed from their translated text.
          Case "tpg"

            blnText = True
            blnToolTip = True
            blnAmp = True

          Case "tab"
          Case "lin"
          Case "shp"
          Case "hsb", "vsb", "tmr", "dlg", "dat", "net", _
                "mns", "dgv", "ppr", "pdo", "spc", "wbr", _
                "uct", ""
          Case Else
            UnexpectedCase(ctrlLoop.Name)
        End Select

        ResolveControl(ctrlLoop, ttp, _
            blnText, blnToolTip, blnAmp, veintMode)
      Next intLoop
#End Region


    Catch ex As Exception

    End Try
  End Sub

  ''' <summary>
  ''' In refresh mode, only controls with stored ids are changed, and a text that resolves empty is
  ''' left alone. In the other modes the current text is resolved in place. The tooltip is resolved
  ''' only if it is not empty.
  ''' </summary>
  Private Sub ResolveControl(ByVal vctrControl As Control, _
                             ByVal ttp As ToolTip, _
                               ByVal vblnTreatText As Boolean, _
                               ByVal vblnTreatToolTip As Boolean, _
                               ByVal vblnRemoveAmp As Boolean, _
                               ByVal veintMode As menuResolveMode)

    Dim intCodeText As Integer = 0
    Dim intCodeToolTip As Integer = 0

    Dim strText As String
    Dim strToolTipText As String

    Select Case veintMode
      Case menuResolveMode.RefreshFromTag
        ResolveReadTag(vctrControl.Tag, _
                intCodeText, intCodeToolTip)
        If vblnTreatText And intCodeText > 0 Then
          strText = Resolve(intCodeText)
          If Not String.IsNullOrEmpty(strText) Then
            If vblnRemoveAmp Then
              vctrControl.Text = SReplace(strText, mchrMNEMONIC, "", False)
            Else
              vctrControl.Text = strText
            End If
          End If
        End If

        If vblnTreatToolTip And intCodeToolTip > 0 Then
          strToolTipText = Resolve(intCodeToolTip)
          If Not String.IsNullOrEmpty(strToolTipText) Then
            ttp.SetToolTip(vctrControl, strToolTipText)
          End If
        End If

      Case Else
        If vblnTreatText Then
          strText = Resolve(vctrControl.Text, intCodeText)
          If vblnRemoveAmp Then
            vctrControl.Text = SReplace(strText, mchrMNEMONIC, "", False)
          Else
            vctrControl.Text = strText
          End If
        End If

        If vblnTreatToolTip Then
          strToolTipText = ttp.GetToolTip(vctrControl)
          If Not String.IsNullOrEmpty(strToolTipText) Then
            strToolTipText = Resolve(strToolTipText, intCodeToolTip)
            ttp.SetToolTip(vctrControl, strToolTipText)
          End If
        End If

        If (veintMode = menuResolveMode.FirstTimeStoreIDs) Then
          SetTag(vctrControl, intCodeText, intCodeToolTip)
        End If
    End Select

  End Sub

  ''' <summary>
  ''' Creates a tag when none exists. An existing Tag must be a clsControlTag. Only positive ids are
  ''' written, so an earlier stored id is never replaced by 0.
  ''' </summary>
  Private Sub SetTag(ByVal vctrControl As Control, ByVal vintCodeText As Integer, ByVal vintCodeToolTip As Integer)
    Dim objTag As clsControlTag
    If (vctrControl.Tag Is Nothing) Then
      objTag = New clsControlTag
      vctrControl.Tag = objTag
    Else
      objTag = vctrControl.Tag
    End If
    If vintCodeText > 0 Then objTag(clsControlTag.menuKeyInt.Text) = vintCodeText
    If vintCodeToolTip > 0 Then objTag(clsControlTag.menuKeyInt.ToolTipText) = vintCodeToolTip
  End Sub

  ''' <summary>
  ''' Same as the control overload, for a classic MenuItem.
  ''' </summary>
  Private Sub SetTag(ByVal vmmuMenuItem As MenuItem, ByVal vintCodeText As Integer, ByVal vintCodeToolTip As Integer)
    Dim objTag As clsControlTag
    If (vmmuMenuItem.Tag Is Nothing) Then
      objTag = New clsControlTag
      vmmuMenuItem.Tag = objTag
    Else
      objTag = vmmuMenuItem.Tag
    End If
    If vintCodeText > 0 Then objTag(clsControlTag.menuKeyInt.Text) = vintCodeText
    If vintCodeToolTip > 0 Then objTag(clsControlTag.menuKeyInt.ToolTipText) = vintCodeToolTip
  End Sub

  ''' <summary>
  ''' Same as the control overload, for a ToolStripMenuItem.
  ''' </summary>
  Private Sub SetTag(ByVal vmmuMenuItem As ToolStripMenuItem, ByVal vintCodeText As Integer, ByVal vintCodeToolTip As Integer)
    Dim objTag As clsControlTag
    If (vmmuMenuItem.Tag Is Nothing) Then
      objTag = New clsControlTag
      vmmuMenuItem.Tag = objTag
    Else
      objTag = vmmuMenuItem.Tag
    End If

    If vintCodeText > 0 Then objTag(clsControlTag.menuKeyInt.Text) = vintCodeText
    If vintCodeToolTip > 0 Then objTag(clsControlTag.menuKeyInt.ToolTipText) = vintCodeToolTip
  End Sub

  ''' <summary>
  ''' A classic MenuItem has no tooltip, so its stored tooltip id is always 0.
  ''' </summary>
  Private Sub ResolveMenuItem(ByVal vmmuItem As MenuItem, _
                               ByVal veintMode As menuResolveMode)

    Dim intCodeText As Integer = 0
    Dim intCodeToolTip As Integer = 0

    Dim strText As String

    Select Case veintMode
      Case menuResolveMode.RefreshFromTag
        ResolveReadTag(vmmuItem.Tag, intCodeText, intCodeToolTip)
        If (intCodeText > 0) Then
          strText = Resolve(intCodeText)
          If Not String.IsNullOrEmpty(strText) Then
            vmmuItem.Text = strText
          End If
        End If
      Case Else
        ' Resolve returns the code it found, and only that code is stored in the Tag.
        vmmuItem.Text = Resolve(vmmuItem.Text, intCodeText)
        If (veintMode = menuResolveMode.FirstTimeStoreIDs) Then
          SetTag(vmmuItem, intCodeText, intCodeToolTip)
        End If
    End Select


  End Sub

  ''' <summary>
  ''' Works like ResolveControl. The text is always resolved; the tooltip only when it is not empty.
  ''' </summary>
  Private Sub ResolveToolStripMenuItem(ByVal vmmuItem As ToolStripMenuItem, _
                               ByVal veintMode As menuResolveMode)

    Dim intCodeText As Integer = 0
    Dim intCodeToolTip As Integer = 0

    Dim strText As String
    Dim strToolTipText As String

    Select Case veintMode
      Case menuResolveMode.RefreshFromTag
        ResolveReadTag(vmmuItem.Tag, intCodeText, intCodeToolTip)
        If (intCodeText > 0) Then
          strText = Resolve(intCodeText)
          If Not String.IsNullOrEmpty(strText) Then
            vmmuItem.Text = strText
          End If
        End If
        If (intCodeToolTip > 0) Then
          strToolTipText = Resolve(intCodeToolTip)
          If Not String.IsNullOrEmpty(strToolTipText) Then
            vmmuItem.ToolTipText = strToolTipText
          End If
        End If
      Case Else
        vmmuItem.Text = Resolve(vmmuItem.Text, intCodeText)
        If Not String.IsNullOrEmpty(vmmuItem.ToolTipText) Then
          vmmuItem.ToolTipText = Resolve(vmmuItem.ToolTipText, intCodeToolTip)
        End If
        If (veintMode = menuResolveMode.FirstTimeStoreIDs) Then
          SetTag(vmmuItem, intCodeText, intCodeToolTip)
        End If
    End Select
  End Sub

  ''' <summary>
  ''' A missing tag gives 0 for both ids, so refresh mode leaves untagged items unchanged.
  ''' </summary>
  Private Sub ResolveReadTag(ByVal vobjTag As Object, _
                             ByRef rintCodeText As Integer, _
                             ByRef rintCodeToolTip As Integer)

    Dim objTag As clsControlTag
    rintCodeText = 0
    rintCodeToolTip = 0
    If (vobjTag Is Nothing) Then Exit Sub

    objTag = vobjTag
    rintCodeText = objTag(clsControlTag.menuKeyInt.Text)
    rintCodeToolTip = objTag(clsControlTag.menuKeyInt.ToolTipText)

  End Sub

#End Region

#Region "Tools"

  ''' <summary>
  ''' Resets the used flags, then expands every text with logging enabled, which marks each keyword
  ''' it finds. It then warns about unused keywords. A keyword whose first letter in lower case
  ''' gives another existing key is not reported, so "Der+V+trainer" counts as covered by
  ''' "der+V+trainer". Because a key that already starts in lower case finds itself, only keys whose
  ''' first character changes under LCase can be warned about.
  ''' </summary>
  Friend Sub TestKeywords(ByVal vTestLog As clsToolsLog)
    Dim intI As Integer
    Dim intText As Integer
    Dim kw As clsUserInterfaceKeyword
    Dim strKeyGood As String

    If Not msoaKeywords Is Nothing Then
      For intI = 1 To msoaKeywords.ItemCount
        msoaKeywords.ItemAtPosUnsorted(intI).mblnUsed = False
      Next intI
    End If

    For intText = 1 To mintNText
      ' Marking only happens when gAccess.Tools is set and a table is loaded, as RemoveCurlyBracks
      ' requires.
      RemoveCurlyBracks(mstrText(intText), vTestLog, intText, True)
    Next intText

    If Not msoaKeywords Is Nothing Then
      For intI = 1 To msoaKeywords.ItemCount
        kw = msoaKeywords.ItemAtPosSorted(intI)
        strKeyGood = kw.mstrKey
        If Not kw.mblnUsed Then
          If Not msoaKeywords.ItemOfSortValue(LCase(Left$(strKeyGood, 1)) & Mid$(strKeyGood, 2), False) Is Nothing Then
            'identical value by other key exists
          Else
            vTestLog.AppendLineUIKeywords(clsToolsLog.menuType.Warning, "KEYWORD", _
                Tx(Ty("Sprache '~1': Schlüsselwort '~2' wird gegenwärtig nicht (mehr) verwendet.§08360§"), _
                                    UIColName(False), kw.ToString), False)
          End If
        End If
      Next intI
    End If

  End Sub

  ''' <summary>
  ''' The members other than Unknown are 0 to 3, and they index a keyword's meanings per product
  ''' group.
  ''' </summary>
  Friend Enum menuProductGroup
    Unknown = -1
    Vokabeltrainer
    Wortschatztrainer
    Konjugationstrainer
    InMind
  End Enum
  ''' <summary>
  ''' Must equal the number of menuProductGroup members other than Unknown. It sizes the meaning
  ''' arrays built in the table constructor.
  ''' </summary>
  Friend Const mintN_PRODUCT_GROUP As Integer = 4

  ''' <summary>
  ''' Returns a short label for each product group. Unknown, or any other value, is reported and
  ''' gives "".
  ''' </summary>
  Friend Shared Function ProductGroupTitle(ByVal veintProductGroup As menuProductGroup) As String
    Select Case veintProductGroup
      Case menuProductGroup.Vokabeltrainer : Return "VOC"
      Case menuProductGroup.Wortschatztrainer : Return "WORD"
      Case menuProductGroup.Konjugationstrainer : Return "CONJ"
      Case menuProductGroup.InMind : Return "INMIND"
      Case Else : UnexpectedCase("") : Return ""
    End Select
  End Function

#End Region

End Class
