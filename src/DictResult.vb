''' <summary>
''' Collects dictionary search hits into a reusable, one-based array of clsDictResult entries and
''' shows each hit as a two-column row in a ListView. Each Add call fills the next slot and appends
''' one row, so slot n pairs with list row n-1, and SelectFirst depends on that pairing. Clear only
''' resets the count and keeps the allocated entries, which Add wipes with clsDictResult.Clear
''' before refilling them. ReDimResult grows the capacity to ten beyond the needed count, and slot 0
''' is never filled.
''' </summary>
Friend Class clsDictResults
  Friend mDictResult() As clsDictResult
  ''' <summary>
  ''' Number of slots in use; the valid entries are at indices 1 up to this value.
  ''' </summary>
  Private mintNDictResult As Int32
  ''' <summary>
  ''' Highest index that holds a constructed clsDictResult; ReDimResult only ever raises it.
  ''' </summary>
  Private mintMDictResult As Int32

  Friend Sub New()
    ReDimResult(1)
  End Sub

  Friend ReadOnly Property Count() As Integer
    Get
      Count = mintNDictResult
    End Get
  End Property

  ''' <summary>
  ''' Resets only the count, and the ListView is not touched here; the old entries keep their data
  ''' until Add reuses and clears them.
  ''' </summary>
  Friend Sub Clear()

    mintNDictResult = 0

  End Sub

  Friend Function SelectFirst(ByVal lvw As System.Windows.Forms.ListView) As Int32
    Dim lngIndex As Int32
    Dim intI As Int32

    ' Stays -1 when no entry in use has a precise match, and that value is then returned.
    lngIndex = -1
    If mintNDictResult > 0 Then
      For intI = 1 To mintNDictResult
        If mDictResult(intI).mblnMatch Then
          ' Converts the one-based slot to the zero-based row index, e.g. a first match in slot 3
          ' gives row 2.
          lngIndex = intI - 1
          Exit For
        End If
      Next
    End If

    ' SetLvw is called first with -1 and then with the found row, and only when the list has rows.
    If lvw.Items.Count > 0 Then
      SetLvw(lvw, -1)
      If lngIndex >= 0 Then
        SetLvw(lvw, lngIndex)
      End If
    End If

    SelectFirst = lngIndex

  End Function

  Private Sub ReDimResult(ByVal vintNewDim As Int32)
    Dim i As Int32

    ' Never shrinks; slots from the old capacity plus one up to the new bound get fresh objects,
    ' e.g. growing from 1 to 12 constructs slots 2 to 12.
    If vintNewDim > mintMDictResult Then
      ReDim Preserve mDictResult(vintNewDim)
      For i = mintMDictResult + 1 To vintNewDim
        mDictResult(i) = New clsDictResult
      Next
      mintMDictResult = vintNewDim
    End If

  End Sub

  ''' <summary>
  ''' Overload for plain dictionary hits without a vocabulary index: the vocabulary-only fields get
  ''' neutral values and the two languages are stored as passed.
  ''' </summary>
  Friend Sub Add(ByVal lvw As System.Windows.Forms.ListView, ByVal vResult As clsDictSearchResult, ByVal vstrFile As String, ByVal vstrAbbrevFile As String, ByVal vstrPath As String, ByVal veintDataType As clsDicts.menuDataType, ByVal vstrCaption As String, ByVal vEDict As clsEDict, ByVal vLang1 As clsLanguage, ByVal vLang2 As clsLanguage, ByVal vDict As clsDict)
    ' aus clsEDVoc
    Dim intI As Int32

    mintNDictResult = mintNDictResult + 1
    ' A slot past capacity is freshly constructed, so only a reused slot needs Clear; e.g. count 2
    ' with capacity 1 grows the array to 12.
    If mintNDictResult > mintMDictResult Then
      ReDimResult(mintNDictResult + 10)
    Else
      mDictResult(mintNDictResult).Clear()
    End If

    With CType(mDictResult(mintNDictResult), clsDictResult)
      .mblnMatch = vResult.mblnPreciseMatch
      .mstrKEY = vResult.mstrKey
      .mstrSGML = vResult.mstrSGML
      .mEDict = vEDict
      .mstrPath = vstrPath
      .mstrFile = vstrFile
      .mstrAbbrevFile = vstrAbbrevFile
      .meintDataType = veintDataType
      .mstrCaption = vstrCaption
      .mintIndexEntry = vResult.mintIndexEntry
      .mDict = vDict
      .mlngReadPos = vResult.mlngReadPos
      .mintReadLength = vResult.mintReadLength
      ' eintVocAuthorType und mstrVocIndexPathFile werden nur für EDVoc benötigt, weil da Übersetzungen mit mehreren Index-Dateien
      ' verschiedener Verlage und privaten Vokabeln verknüpft werden; bei allen anderen Wörterbuchfunktionen verbleiben diese undeklariert
      .meintVocAuthorType = clsVF.menuAuthorType.Publisher
      .mstrIndexPathFile = ""
      ' die übrigen Variablen werden nicht direkt benötigt (für Wiederverwendung von subEDVocInsert beim Verknüpfen allerdings indirekt), werden hier dennoch belegt
      .mshoVocLang = 0
      .mVocLang1 = vLang1
      .mVocLang2 = vLang2
      .mshoVocCharSet(0) = 0
      .mshoVocCharSet(1) = 0
      .mshoVocCharSet(2) = 0
      .mintVocID = 0
      .mblnVocIsPrivate = False
      .mstrVocFolder = ""
      For intI = 1 To 2
        .mMediaSources(intI).Clear()
      Next
    End With

    ' The second column is the bracketed short caption with its language, e.g. "Fachwörterbuch
    ' Deutsch -> Englisch" becomes "(Fach-WB DEU -> ENG)".
    AddToLvw(lvw, vResult.KeyCaption, DictShort(vstrCaption, True, True))

  End Sub

  ''' <summary>
  ''' Overload for hits from a vocabulary index: author type, index file, languages, character sets,
  ''' privacy flag, folder and copies of both media sources all come from vDictIndex.
  ''' </summary>
  Friend Sub Add(ByVal lvw As System.Windows.Forms.ListView, ByVal vResult As clsDictSearchResult, ByVal vstrFile As String, ByVal vstrAbbrevFile As String, ByVal vstrPath As String, ByVal veintDataType As clsDicts.menuDataType, ByVal vstrCaption As String, ByVal vEDict As clsEDict, ByVal vDictIndex As clsDictIndex, ByVal vDict As clsDict)

    Dim intI As Int32

    mintNDictResult = mintNDictResult + 1
    If mintNDictResult > mintMDictResult Then
      ReDimResult(mintNDictResult + 10)
    Else
      mDictResult(mintNDictResult).Clear()
    End If

    ' ### 26.02.2004: begin changes ###
    ' Begin: Ab hier ist alles drin, was oben in modEDVoc beim Verknüpfen ausgefüllt wird

    With CType(mDictResult(mintNDictResult), clsDictResult)

      .mblnMatch = vResult.mblnPreciseMatch
      .mstrKEY = vResult.mstrKey
      .mstrSGML = vResult.mstrSGML
      .mEDict = vEDict
      .mstrPath = vstrPath
      .mstrFile = vstrFile
      .mstrAbbrevFile = vstrAbbrevFile
      .meintDataType = veintDataType
      .mstrCaption = vstrCaption

      .mDict = vDict
      .mintIndexEntry = vResult.mintIndexEntry
      .mlngReadPos = vResult.mlngReadPos
      .mintReadLength = vResult.mintReadLength
      .meintVocAuthorType = vDictIndex.meintAuthorType
      .mstrIndexPathFile = vDictIndex.mstrIndexPathFile
      .mshoVocLang = CType(vResult.mintLang, Int16)
      .mVocLang1 = vDictIndex.mLang(1)
      .mVocLang2 = vDictIndex.mLang(2)
      .mshoVocCharSet(0) = vDictIndex.mshoCS(0)
      .mshoVocCharSet(1) = vDictIndex.mshoCS(1)
      .mshoVocCharSet(2) = vDictIndex.mshoCS(2)
      .mintVocID = vResult.mintVocID
      .mblnVocIsPrivate = vDictIndex.mblnIsPrivate
      .mstrVocFolder = vDictIndex.mstrFolder
      For intI = 1 To 2
        .mMediaSources(intI).CopyFrom(vDictIndex.mMediaSources(intI), True)
      Next

      ' Ende: Ab hier ist alles drin, was oben in modEDVoc beim Verknüpfen ausgefüllt wird
      ' ### 26.02.2004: end changes ###

    End With

    ' mintLang 1 shows mLang(1) -> mLang(2), and any other value shows the reverse, e.g. "(Euro-WB
    ' ENG -> DEU)" when mLang(1) is Deutsch, mLang(2) is Englisch and mintLang is 2.
    If vResult.mintLang = 1 Then
      AddToLvw(lvw, vResult.KeyCaption, "(" & DictShort(vstrCaption, False, False) & " " & LangShort(vDictIndex.mLang(1).Caption) & " -> " & LangShort(vDictIndex.mLang(2).Caption) & ")")
    Else
      AddToLvw(lvw, vResult.KeyCaption, "(" & DictShort(vstrCaption, False, False) & " " & LangShort(vDictIndex.mLang(2).Caption) & " -> " & LangShort(vDictIndex.mLang(1).Caption) & ")")
    End If

  End Sub

  ''' <summary>
  ''' Replaces three known caption prefixes with short names and keeps the rest of the caption as
  ''' the language part. Any other caption passes through whole with an empty language part, so with
  ''' vblnIncludeLang it ends in a trailing space.
  ''' </summary>
  Private Function DictShort(ByVal vstrCaption As String, ByVal vblnIncludeLang As Boolean, ByVal vblnInBrackets As Boolean) As String
    Dim strDummy As String
    Dim strLangShort As String

    If StrBeginsWith(vstrCaption, "Eurowörterbuch ", True) Then
      strDummy = "Euro-WB"
      strLangShort = Mid(vstrCaption, "Eurowörterbuch ".Length + 1)
    ElseIf StrBeginsWith(vstrCaption, "Fachwörterbuch ", True) Then
      strDummy = "Fach-WB"
      strLangShort = Mid(vstrCaption, "Fachwörterbuch ".Length + 1)
    ElseIf StrBeginsWith(vstrCaption, "Taschenwörterbuch ", True) Then
      strDummy = "Taschen-WB"
      strLangShort = Mid(vstrCaption, "Taschenwörterbuch ".Length + 1)
    Else
      strDummy = vstrCaption
      strLangShort = ""
    End If

    If vblnIncludeLang Then
      strDummy = strDummy & " " & LangShort(strLangShort)
    End If

    If vblnInBrackets Then
      Return "(" & strDummy & ")"
    Else
      Return strDummy
    End If

  End Function

  Private Sub AddToLvw(ByVal lvw As System.Windows.Forms.ListView, ByVal vstrTextCol0 As String, ByVal vstrTextCol1 As String)

    lvw.Items.Add(New System.Windows.Forms.ListViewItem(New String() {vstrTextCol0, vstrTextCol1}))

  End Sub

  ''' <summary>
  ''' Maps German language names and direction pairs to three-letter codes; unknown text is returned
  ''' unchanged.
  ''' </summary>
  Private Shared Function LangShort(ByVal vstrText As String) As String

    ' Kurzform der Sprachnamen für Wörterbücher
    Select Case vstrText
      Case "Deutsch"
        Return "DEU"
      Case "Englisch"
        Return "ENG"
      Case "Französisch"
        Return "FRA"
      Case "Italienisch"
        Return "ITA"
      Case "Spanisch"
        Return "SPA"
      Case "Deutsch -> Englisch"
        Return "DEU -> ENG"
      Case "Deutsch -> Französisch"
        Return "DEU -> FRA"
      Case "Deutsch -> Italienisch"
        Return "DEU -> ITA"
      Case "Deutsch -> Spanisch"
        Return "DEU -> SPA"
      Case "Englisch -> Deutsch"
        Return "ENG -> DEU"
      Case "Französisch -> Deutsch"
        Return "FRA -> DEU"
      Case "Italienisch -> Deutsch"
        Return "ITA -> DEU"
      Case "Spanisch -> Deutsch"
        Return "SPA -> DEU"
      Case "Wirtschaft: Englisch -> Deutsch"
        Return "Wirtschaft: ENG -> DEU"
      Case "Wirtschaft: Deutsch -> Englisch"
        Return "Wirtschaft: DEU -> ENG"
      Case ""
        Return ""
      Case Else
        Return vstrText
    End Select

  End Function

End Class

''' <summary>
''' One search hit: where its entry lies in the dictionary file (read position and length), its key
''' and SGML text, and the vocabulary-index details that clsDictResults.Add fills in.
''' </summary>
Friend Class clsDictResult

  Friend mblnMatch As Boolean
  Friend mstrKEY As String
  Friend mEDict As clsEDict
  Friend mstrPath As String
  Friend mstrFile As String
  Friend mstrAbbrevFile As String
  Friend mstrCaption As String
  Friend meintDataType As clsDicts.menuDataType
  Friend mintIndexEntry As Int32
  Friend mDict As clsDict
  Friend mlngReadPos As Int64
  Friend mintReadLength As Int32
  Friend mstrSGML As String
  ' Additionals for clsEDVoc.DictEntryShowInsert
  Friend meintVocAuthorType As clsVF.menuAuthorType
  Friend mstrIndexPathFile As String
  Friend mshoVocLang As Int16
  Friend mVocLang1 As clsLanguage
  Friend mVocLang2 As clsLanguage
  ''' <summary>
  ''' Indices 0 to 2 are all used, matching the three character-set values copied from the index.
  ''' </summary>
  Friend mshoVocCharSet(2) As Short
  Friend mintVocID As Int32
  Friend mblnVocIsPrivate As Boolean
  Friend mstrVocFolder As String
  ''' <summary>
  ''' Only indices 1 and 2 get objects in the constructor, so index 0 stays Nothing.
  ''' </summary>
  Friend mMediaSources(2) As clsMediaSources

  Friend Sub New()

    Dim intI As Int32

    For intI = 1 To 2
      mMediaSources(intI) = New clsMediaSources()
    Next

  End Sub

  ''' <summary>
  ''' Restores defaults so clsDictResults.Add can reuse the entry; the media source objects are
  ''' cleared rather than replaced.
  ''' </summary>
  Friend Sub Clear()

    Dim intI As Int32

    mblnMatch = False
    mstrKEY = ""
    mEDict = Nothing
    mstrPath = ""
    mstrFile = ""
    mstrAbbrevFile = ""
    mstrCaption = ""
    meintDataType = clsDicts.menuDataType.SGML
    mintIndexEntry = 0
    mlngReadPos = 0
    mintReadLength = 0
    mstrSGML = ""
    meintVocAuthorType = 0
    mstrIndexPathFile = ""
    mshoVocLang = 0
    mVocLang1 = Nothing
    mVocLang2 = Nothing
    For intI = 0 To mshoVocCharSet.Length - 1
      mshoVocCharSet(intI) = 0
    Next intI
    mintVocID = 0
    mblnVocIsPrivate = False
    mstrVocFolder = ""
    For intI = 1 To 2
      mMediaSources(intI).Clear()
    Next

  End Sub

  Friend ReadOnly Property DictPathFile() As String
    Get
      Return PathAndFile(mstrPath, mstrFile)
    End Get
  End Property

  Friend ReadOnly Property DictFileWithoutSuffix() As String
    Get
      Return NoSuffix(mstrFile, SuffixOfFile(mstrFile, True), False)
    End Get
  End Property

  Friend ReadOnly Property EDict() As clsEDict
    Get
      Return mEDict
    End Get
  End Property

  Friend ReadOnly Property KeyCaption() As String
    Get
      Return clsDictSearchResult.KeyCaption(mstrKEY, mblnMatch)
    End Get
  End Property

End Class
