Option Compare Binary
Option Explicit On
Option Strict On

''' <summary>
''' Holds a text and a style string of equal length: the style char at each position belongs to the
''' text char at that position. Every edit applies the same cut to both strings so they stay
''' aligned. Positions are 1-based, as for Mid$ and Left$.
''' </summary>
Friend Class clsStyString

  'Wird für Style angegeben, um Tag zu markieren
  Friend Const mchrSTY_NO_TEXT As Char = CChar(ChrW(&HFFFF))

  'Eigenschaften:
  ' - der Text
  ' - die Style-Information: jedes Zeichen im Text hat in der Stylestring auf der identischen Position 
  '   das zugehörige Styleelement
  Private mstrText As String
  Private mstrSty As String

  ''' <summary>
  ''' Initialisiert mit leerem Text
  ''' </summary>
  ''' <remarks></remarks>
  Friend Sub New()
    MyBase.New()
    Call Clear()
  End Sub

  ''' <summary>
  ''' Initialisiert mit angegebenem Text
  ''' </summary>
  ''' <remarks></remarks>
  Friend Sub New(ByVal vstrText As String, ByVal vstrSty As String)
    MyBase.New()
    mstrText = vstrText
    mstrSty = vstrSty
  End Sub

  ''' <summary>
  ''' Initialisiert mit angegebenem Text
  ''' </summary>
  ''' <remarks></remarks>
  Friend Sub New(ByVal vstrText As String, ByVal vchrSty As Char)
    MyBase.New()
    mstrText = vstrText
    mstrSty = New String(vchrSty, mstrText.Length)
  End Sub

  ''' <summary>
  ''' Initialisiert mit angegebenem Text
  ''' </summary>
  ''' <remarks></remarks>
  Friend Sub New(ByVal vstrText As String, ByVal vintSty As Integer)
    MyBase.New()
    mstrText = vstrText
    ' Empty or Nothing text gives an empty style string.
    If String.IsNullOrEmpty(mstrText) Then
      mstrSty = ""
    Else
      mstrSty = New String(ChrW(vintSty), mstrText.Length)
    End If
  End Sub

  ''' <summary>
  ''' Initialisiert mit angegebenem StringBuilder
  ''' </summary>
  ''' <remarks></remarks>
  Friend Sub New(ByVal vStringBuilder As clsStyStringBuilder)
    MyBase.New()
    Call Me.FromBuilder(vStringBuilder)
  End Sub

  ''' <summary>
  ''' Initialisiert mit angegebenem kompletten StyString
  ''' </summary>
  ''' <remarks></remarks>
  Friend Sub New(ByVal vString As clsStyString)
    MyBase.New()
    mstrText = vString.mstrText
    mstrSty = vString.mstrSty
  End Sub

  ''' <summary>
  ''' Initialisiert mit angegebenem Ausschnitt aus dem übergebenen StyString
  ''' </summary>
  ''' <remarks></remarks>
  Friend Sub New(ByVal vString As clsStyString, ByVal vintSPos As Integer, ByVal vintSLen As Integer)
    MyBase.New()
    ' Mid$ clips a length running past the end. Both strings are clipped alike and stay aligned.
    mstrText = Mid$(vString.mstrText, vintSPos, vintSLen)
    mstrSty = Mid$(vString.mstrSty, vintSPos, vintSLen)
  End Sub

  ''' <summary>
  ''' setzt den String auf Leer
  ''' </summary>
  ''' <remarks></remarks>
  Friend Sub Clear()
    mstrText = ""
    mstrSty = ""
  End Sub

  ''' <summary>
  ''' Returns True if string is empty
  ''' </summary>
  Friend ReadOnly Property IsEmpty() As Boolean
    Get
      Return String.IsNullOrEmpty(mstrText)
    End Get
  End Property


  Friend ReadOnly Property Length() As Integer
    Get
      ' mstrText can be Nothing after New(text, sty). Length is then 0.
      If String.IsNullOrEmpty(mstrText) Then Return 0
      Length = mstrText.Length
    End Get
  End Property

  Friend ReadOnly Property Text() As String
    Get
      Return mstrText
    End Get
  End Property

  Friend ReadOnly Property Sty() As String
    Get
      Return mstrSty
    End Get
  End Property

  ''' <summary>
  ''' Fügt vor Index-Position Text mit dem angegebenen Style ein
  ''' </summary>
  Friend Sub InsertTagAt(ByVal vintSPos As Integer, ByVal vstrITag As String)
    Call InsertAt(vintSPos, vstrITag, mchrSTY_NO_TEXT)
  End Sub

  ''' <summary>
  ''' Fügt vor Index-Position Text mit dem angegebenen Style ein
  ''' </summary>
  Friend Sub InsertTextAt(ByVal vintSPos As Integer, ByVal vstrIText As String, ByVal vintISty As Integer)
    Call InsertAt(vintSPos, vstrIText, ChrW(vintISty))
  End Sub

  ''' <summary>
  ''' Fügt vor Index-Position Text mit dem angegebenen Style ein
  ''' </summary>
  Friend Sub InsertAt(ByVal vintSPos As Integer, ByVal vstrIText As String, ByVal vchrISty As Char)
    ' On empty text the position is ignored and the text becomes the inserted text.
    If String.IsNullOrEmpty(mstrText) Then
      mstrText = vstrIText
      mstrSty = New String(vchrISty, vstrIText.Length)
    ElseIf String.IsNullOrEmpty(vstrIText) Then
      Exit Sub
    Else
      ' Inserts before vintSPos. Example: "abc", position 2, "X" gives "aXbc". Position Length + 1
      ' appends.
      mstrText = Left$(mstrText, vintSPos - 1) & vstrIText & Mid$(mstrText, vintSPos)
      mstrSty = Left$(mstrSty, vintSPos - 1) & New String(vchrISty, vstrIText.Length) & Mid$(mstrSty, vintSPos)
    End If
  End Sub

  ''' <summary>
  ''' Hängt Text mit dem angegebenen Style hinten an
  ''' </summary>
  Friend Sub AppendTag(ByVal vstrTag As String)
    Call Append(vstrTag, mchrSTY_NO_TEXT)
  End Sub

  ''' <summary>
  ''' Hängt Text mit dem angegebenen Style hinten an
  ''' </summary>
  Friend Sub AppendText(ByVal vstrIText As String, ByVal vintISty As Integer)
    Call Append(vstrIText, ChrW(vintISty))
  End Sub

  ''' <summary>
  ''' Hängt Text mit dem angegebenen Style hinten an
  ''' </summary>
  Friend Sub Append(ByVal vstrIText As String, ByVal vchrISty As Char)
    If String.IsNullOrEmpty(mstrText) Then
      mstrText = vstrIText
      mstrSty = New String(vchrISty, vstrIText.Length)
      Exit Sub
    ElseIf String.IsNullOrEmpty(vstrIText) Then
      Exit Sub
    End If
    mstrText &= vstrIText
    mstrSty &= New String(vchrISty, vstrIText.Length)
  End Sub

  ''' <summary>
  ''' Entfernt Text
  ''' </summary>
  Friend Sub RemoveAt(ByVal vintSPos As Integer, ByVal vintSLen As Integer)
    ' Both positions are inclusive. Example: position 3, length 2 removes positions 3..4.
    mstrText = StrWithoutMid(mstrText, vintSPos, vintSPos + vintSLen - 1)
    mstrSty = StrWithoutMid(mstrSty, vintSPos, vintSPos + vintSLen - 1)
  End Sub

  ''' <summary>
  ''' Ersetzt Text
  ''' </summary>
  Friend Sub ReplaceTextAt(ByVal vintSPos As Integer, ByVal vintSLen As Integer, ByVal vstrIText As String, ByVal vintISty As Integer)
    Call ReplaceAt(vintSPos, vintSLen, vstrIText, ChrW(vintISty))
  End Sub

  ''' <summary>
  ''' Ersetzt Text
  ''' </summary>
  Friend Sub ReplaceTagAt(ByVal vintSPos As Integer, ByVal vintSLen As Integer, ByVal vstrTag As String)
    Call ReplaceAt(vintSPos, vintSLen, vstrTag, mchrSTY_NO_TEXT)
  End Sub

  ''' <summary>
  ''' Ersetzt Text
  ''' </summary>
  Friend Sub ReplaceAt(ByVal vintSPos As Integer, ByVal vintSLen As Integer, ByVal vstrIText As String, ByVal vchrISty As Char)
    If String.IsNullOrEmpty(mstrText) Then
      mstrText = vstrIText
      mstrSty = New String(vchrISty, vstrIText.Length)
    ElseIf String.IsNullOrEmpty(vstrIText) Then
      Call RemoveAt(vintSPos, vintSLen)
    Else
      ' Removes vintSLen chars at vintSPos and inserts the new text in one style. Example:
      ' "abcdef", position 2, length 3, "XY" gives "aXYef".
      mstrText = Left$(mstrText, vintSPos - 1) & vstrIText & Mid$(mstrText, vintSPos + vintSLen)
      mstrSty = Left$(mstrSty, vintSPos - 1) & New String(vchrISty, vstrIText.Length) & Mid$(mstrSty, vintSPos + vintSLen)
    End If
  End Sub

  ''' <summary>
  ''' Ersetzt Text (Zeichen werden dabei überschrieben, die Style bleiben erhalten)
  ''' </summary>
  Friend Sub ReplaceAt(ByVal vintSPos As Integer, ByVal vintSLen As Integer, ByVal vInsertString As clsStyString)
    If IsEmpty Then
      mstrText = vInsertString.mstrText
      mstrSty = vInsertString.mstrSty
    ElseIf vInsertString.IsEmpty Then
      Call RemoveAt(vintSPos, vintSLen)
    Else
      ' The inserted string keeps its own per-char styles.
      mstrText = Left$(mstrText, vintSPos - 1) & vInsertString.mstrText & Mid$(mstrText, vintSPos + vintSLen)
      mstrSty = Left$(mstrSty, vintSPos - 1) & vInsertString.mstrSty & Mid$(mstrSty, vintSPos + vintSLen)
    End If
  End Sub

  ''' <summary>
  ''' Ersetzt Text (Zeichen werden dabei überschrieben, die Style bleiben erhalten)
  ''' </summary>
  Friend Sub ReplaceAt(ByVal vintSPos As Integer, ByVal vintSLen As Integer, ByVal vInsertStringBuilder As clsStyStringBuilder)
    If IsEmpty Then
      mstrText = vInsertStringBuilder.Text
      mstrSty = vInsertStringBuilder.Sty
    ElseIf vInsertStringBuilder.IsEmpty Then
      Call RemoveAt(vintSPos, vintSLen)
    Else
      mstrText = Left$(mstrText, vintSPos - 1) & vInsertStringBuilder.Text & Mid$(mstrText, vintSPos + vintSLen)
      mstrSty = Left$(mstrSty, vintSPos - 1) & vInsertStringBuilder.Sty & Mid$(mstrSty, vintSPos + vintSLen)
    End If
  End Sub

  ''' <summary>
  ''' Gibt Sub-String zurück
  ''' </summary>
  Friend Function SubString(ByVal vintSPos As Integer, ByVal vintSLen As Integer) As clsStyString
    Return New clsStyString(Me, vintSPos, vintSLen)
  End Function

  ''' <summary>
  ''' Gibt Sub-String zurück
  ''' </summary>
  Friend Function SubString(ByVal vintSPos As Integer) As clsStyString
    ' Takes the rest from vintSPos. Example: length 10, position 4 gives 7 chars.
    Return New clsStyString(Me, vintSPos, (Me.Length + 1) - vintSPos)
  End Function

  ''' <summary>
  ''' Entfernt am Anfang eine Prefix
  ''' </summary>
  Friend Sub RemovePrefix(ByVal vstrPrefix As String, Optional ByVal vblnCompareBinary As Boolean = False)
    If String.IsNullOrEmpty(vstrPrefix) Then Exit Sub
    If StrBeginsWith(mstrText, vstrPrefix, vblnCompareBinary) Then
      ' The prefix chars and their styles are removed together.
      Call Me.RemoveAt(1, vstrPrefix.Length)
    End If
  End Sub

  Friend Sub SetStyle(ByVal vintSPos As Integer, ByVal vintSLen As Integer, ByVal vintISty As Integer)
    ' --- Setzt den Style im Bereich vintSPos bis vintSPos+vintSLen-1
    If vintSPos > Length Then Exit Sub
    ' Clips to the end. Example: length 5, position 4, length 10 becomes length 2.
    If vintSPos + vintSLen - 1 > Length Then vintSLen = (Length + 1) - vintSPos
    mstrSty = Left$(mstrSty, vintSPos - 1) & New String(ChrW(vintISty), vintSLen) & Mid$(mstrSty, vintSPos + vintSLen)
  End Sub

  Friend Sub Dispose()
  End Sub

  Friend Sub Append(ByVal vSource As clsStyString, ByVal vintBitStart As Integer, ByVal vintBitLength As Integer, ByVal vblnAddSpaceLeft As Boolean, ByVal vblnAddSpaceRight As Boolean)
    '---------------------------------------------------------------
    'Text aus einem Quell-String anhängen
    '
    'Parameter:
    ' - vSource
    '   Quell-Text
    ' - vintBitStart
    '   Index im Quell-Text
    ' - vintBitLength
    '   Länge
    ' - vblnAddSpaceLeft
    '   vinSpace-Zeichen zu Beginn einfügen?
    ' - vblnAddSpaceRight
    '   vinSpace-Zeichen am Ende einfügen?
    '
    'Bemerkungen:
    ' - das Anhängen erfolgt mit Berücksichtigung des Style, der
    '   diesem Text bzw. in der Quelle zugeordnet ist
    '---------------------------------------------------------------

    If vintBitStart < 1 Or vintBitLength < 1 Or vSource.mstrText.Length < vintBitStart + vintBitLength - 1 Then
      ' On a bad range nothing is appended, not even the spaces.
      Call UnexpectedCase("")
      Exit Sub
    End If

    If vblnAddSpaceLeft Then
      ' The left space takes the style of the first copied char.
      Call Me.Append(" ", vSource.mstrSty.Chars(vintBitStart - 1))
    End If

    ' Mid$ returns a String, so this calls the private Append(String, String) and copies each
    ' char's own style instead of one style for all.
    Call Me.Append(Mid$(vSource.mstrText, vintBitStart, vintBitLength), Mid$(vSource.mstrSty, vintBitStart, vintBitLength))

    If vblnAddSpaceRight Then
      ' The right space takes the style of the last copied char. Example: start 3, length 4 covers
      ' positions 3..6, which is zero-based index 5 = 3 + 4 - 2.
      Call Me.Append(" ", vSource.mstrSty.Chars(vintBitStart + vintBitLength - 2))
    End If

  End Sub

  ''' <summary>
  ''' Nothing is checked here. The caller must pass text and style strings of the same length.
  ''' </summary>
  Private Sub Append(ByVal vstrText As String, ByVal vstrSty As String)
    '-------------------------------------------------------------------------------
    'Unterprogramm "Append": fügt einen Bit-String am Ende hinzu.
    '-------------------------------------------------------------------------------
    mstrText &= vstrText
    mstrSty &= vstrSty
  End Sub

  Friend Function IsTextOnly(ByVal vintStartPos As Integer, ByVal vintLength As Integer) As Boolean
    '-----------------------------------------------------------
    'Function IsTextOnly:
    'Ist der im Bereich vintStartPos bis vintStartPos+vintLength
    'angegebene Text definitiv kein Tag?
    '
    'Hinweis:
    'Es ist keine Fehlerbehandlung eingebaut.
    '
    'Parameter:
    ' - vintStartPos: Index vom Beginn des Strings (beginnend bei 1)
    ' - vintLength:   Länge des Strings
    '-----------------------------------------------------------

    Dim blnTemp As Boolean
    Dim intP As Integer

    blnTemp = True
    ' Converts the 1-based start to a Chars index. A length of 0 returns True.
    vintStartPos -= 1
    For intP = vintStartPos To vintStartPos + vintLength - 1
      If mstrSty.Chars(intP) = mchrSTY_NO_TEXT Then
        IsTextOnly = False
        blnTemp = False
        Exit For
      End If
    Next intP
    If blnTemp Then
      IsTextOnly = True
    End If

  End Function

  Friend Sub RemoveDoubleSpaces()
    '--------------------------------------------------------------------------
    'Löscht Doppel-Leerzeichen raus.
    '
    'Hinweise:
    ' - darf nur für Text benutzt werden! Nicht für verschlüsselten Original-
    '   TExt!
    'Bemerkung:
    ' Wird beim Import benutzt.
    '--------------------------------------------------------------------------

    Dim intStartP As Integer

    If String.IsNullOrEmpty(mstrText) Then Exit Sub

    intStartP = 0
    Do
      ' The search resumes one position after the last hit. After a removal, the step back below
      ' finds the same place again, so a run of three spaces becomes one. A pair is left if either
      ' space is a tag char.
      intStartP = InStr(intStartP + 1, mstrText, "  ")
      If intStartP = 0 Then Exit Do
      If Me.IsTextOnly(intStartP, 2) Then
        Call Me.RemoveAt(intStartP, 1)
        intStartP -= 1
      End If
    Loop

  End Sub

  Friend Sub Trim()
    Dim intStartP As Integer, intEndP As Integer

    If String.IsNullOrEmpty(mstrText) Then Exit Sub

    'Space am Anfang weg (mit Kongruenzprüfung auf Sty) 
    intStartP = 0
    ' Leading spaces are only removed while they are text. A space that belongs to a tag stops the
    ' trimming.
    While intStartP < mstrText.Length AndAlso (mstrText.Chars(intStartP) = " "c And mstrSty.Chars(intStartP) <> mchrSTY_NO_TEXT)
      intStartP += 1
    End While
    ' Text made only of plain spaces becomes empty.
    If intStartP >= mstrText.Length Then
      'Nur Spaces enthalten
      Call Clear()
      Exit Sub
    End If

    'Space am Ende weg (mit Kongruenzprüfung auf Sty) 
    intEndP = mstrText.Length - 1
    While intEndP >= 0 AndAlso (mstrText.Chars(intEndP) = " "c And mstrSty.Chars(intEndP) <> mchrSTY_NO_TEXT)
      intEndP -= 1
    End While
    ' intEndP is now the exclusive end index for Substring.
    intEndP += 1

    mstrText = mstrText.Substring(intStartP, intEndP - intStartP)
    mstrSty = mstrSty.Substring(intStartP, intEndP - intStartP)
  End Sub

  Friend Function Split(ByVal vstrDelimiter As String) As clsStyString()
    '--------------------------------------------------------------------------
    'Function Split:
    '
    'Bemerkungen:
    ' Die Funktion wird bei clsVokabel benutzt, um die task von
    ' Bearbeiten aufzuteilen in mehrere mögliche Antworten.
    '
    '(nie getestet)
    '
    '--------------------------------------------------------------------------
    Dim strString() As clsStyString
    Dim intStartP As Integer, intEndP As Integer, intSplitP As Integer

    ' Empty text or an empty delimiter returns one copy. Tags are not checked for the delimiter.
    If Me.IsEmpty Or String.IsNullOrEmpty(vstrDelimiter) Then
      ReDim strString(0)
      strString(0) = New clsStyString(Me)
      Return strString
    End If

    '-----Anzahl der benötigten Strings ermitteln---------------------
    'Anzahl der Stellen, wo vstrDelimiter auftritt, zählen
    'und um 1 hochzählen
    ReDim strString(InstrCount(mstrText, vstrDelimiter, 0, 0, False))
    '-----Variablen für die Strings festsetzen------------------------
    intSplitP = 0
    intStartP = 1
    Do
      '-----Trennzeichenposition ermitteln----------------------------
      intEndP = InStr(intStartP, mstrText, vstrDelimiter)
      If intEndP = 0 Then
        intEndP = Length + 1
      End If
      '-----Array-Element bilden--------------------------------------
      If intSplitP >= strString.Length Then
        ReDim Preserve strString(intSplitP)
      End If
      strString(intSplitP) = New clsStyString(Me, intStartP, intEndP - intStartP)
      intSplitP += 1
      ' The next piece starts after the delimiter. The loop runs while the start is at most Length
      ' + 1, so a trailing delimiter yields a final empty piece. Example: "a;b;" with ";" gives
      ' "a", "b", "".
      intStartP = intEndP + vstrDelimiter.Length
    Loop While intStartP <= Length + 1

    Return strString
  End Function

  Friend Sub ReplaceSpecialChars()
    '-------------------------------------------------------------
    'Ersetzt Sonderzeichen (ganz eng an FormMain!)
    'Hinweis: wird für Text benutzt, nicht für verschlüsselten Original-Text!
    '-------------------------------------------------------------

    '... dreifachen Punkt ersetzen
    If InStr(mstrText, "…") > 0 Then
      Call Me.Replace("…", "...", False)
    End If

    '... Strich ersetzen
    If InStr(mstrText, "–") > 0 Or InStr(mstrText, "—") > 0 Then
      Call Me.Replace("–", "-", False)
      Call Me.Replace("—", "-", False)
    End If

    '... geschütztes Leerzeichen ersetzen
    If InStr(mstrText, ChrW(160)) > 0 Then
      Call Me.Replace(ChrW(160), " ", False)
    End If

    '... Apostroph und Anführungszeichen
    Call Me.ReplaceQuotMarks("‘", "’", "'")
    Call Me.ReplaceQuotMarks("‚", "‛", "'")
    Call Me.ReplaceQuotMarks(ChrW(&H201C), ChrW(&H201D), """")
    Call Me.ReplaceQuotMarks("„", "‟", """")
    ' The spaced pair runs first, and only when "«" comes before "»", so the inner spaces go with
    ' the marks. The non-breaking spaces were already turned into spaces above, so they match too.
    ' Unspaced marks are handled on the next line.
    Call Me.ReplaceQuotMarks ("« ", " »", """", True)
    Call Me.ReplaceQuotMarks("«", "»", """")

  End Sub

  Private Sub ReplaceQuotMarks(ByVal vstrQUOT_MARK_LEFT As String, ByVal vstrQUOT_MARK_RIGHT As String, ByVal vstrQUOT_MARK_CORRECT As String, Optional ByVal vblnOnlyIfLeftBeforeRight As Boolean = False)
    '---------------------------------------------
    'Ersetzt die Anführungszeichen
    'vstrQUOT_MARK_LEFT, vstrQUOT_MARK_RIGHT durch vstrQUOT_MARK_CORRECT
    '
    'Parameter:
    ' - vblnOnlyIfLeftBeforeRight
    '   Die Umwandlung nur vornehmen, wenn ein rechtes AZ
    '   hinter einem linken steht.
    '---------------------------------------------
    Dim intLeftPos As Integer, intRightPos As Integer

    ' Only the first occurrence of each mark is compared.
    If vblnOnlyIfLeftBeforeRight Then
      intLeftPos = InStr(mstrText, vstrQUOT_MARK_LEFT)
      intRightPos = InStr(mstrText, vstrQUOT_MARK_RIGHT)
      If intLeftPos = 0 Or intRightPos = 0 Or intLeftPos > intRightPos Then Exit Sub
    End If

    If InStr(mstrText, vstrQUOT_MARK_LEFT) > 0 Then
      Call Me.Replace(vstrQUOT_MARK_LEFT, vstrQUOT_MARK_CORRECT, False)
    End If

    If InStr(mstrText, vstrQUOT_MARK_RIGHT) > 0 Then
      Call Me.Replace(vstrQUOT_MARK_RIGHT, vstrQUOT_MARK_CORRECT, False)
    End If
  End Sub

  Friend Function Replace(ByVal vstrSearch() As String, ByVal vstrReplace() As String, ByVal vblnMayContainTags As Boolean) As Boolean
    '-------------------------------------------------------------------------------
    'Ersetzt eine Variable in einem String, unter gleichzeitiger Berücksichtigung
    'von synchrone Ersetzungen (ein Teil der Ersetzung kann in einem weiteren Teil
    'ersetzt werden)
    '
    'Parameter:
    ' - vstrSearch
    ' - vstrReplace
    '   Array mit allen Ersetzungen
    ' - vblnMayContainTags
    '   Soll innerhalb von Tags und innerhalb von Ersetzungstexten ersetzt
    '   werden?
    'Ergebnis:
    ' - Funktion gibt True zurück (und Ersetzung vorgenommen), wenn etwas
    '   ersetzt wurde
    '-------------------------------------------------------------------------------
    Dim blnTemp As Boolean
    Dim intP As Integer

    If vstrSearch Is Nothing OrElse vstrReplace Is Nothing Then
      Call UnexpectedCase("")
      Replace = False
      Exit Function
    ElseIf vstrSearch.Length > vstrReplace.Length Then
      Call UnexpectedCase("")
      Replace = False
      Exit Function
    ElseIf String.IsNullOrEmpty(mstrText) Then
      Replace = False
      Exit Function
    End If

    blnTemp = False
    ' Pairs are applied one after another over the whole text, so a later search can match text
    ' produced by an earlier replacement.
    For intP = 0 To vstrSearch.Length - 1
      If Me.Replace(vstrSearch(intP), vstrReplace(intP), vblnMayContainTags) Then blnTemp = True
    Next intP
    Replace = blnTemp

  End Function

  Friend Function Replace(ByVal vstrISearch As String, ByVal vstrIReplace As String, ByVal vblnMayContainTags As Boolean) As Boolean
    '---------------------------------------------------------------------------
    'Ersetzt eine Variable in einem String
    'Parameter:
    ' - vstrISearch
    '   zu suchender String
    ' - vstrIReplace
    '   zu ersetzender String
    ' - vblnMayContainTags
    '   Soll innerhalb von Tags und ersetzendem Text gesucht und ersetzt werden?
    'Ergebnis:
    ' - Funktion gibt True zurück (und Ersetzung vorgenommen), wenn etwas
    '   ersetzt wurde
    '---------------------------------------------------------------------------
    Dim blnTemp As Boolean
    Dim chrSty As Char
    Dim intSPos As Integer

    ' An empty search string returns False, because Exit Function leaves the default value.
    If String.IsNullOrEmpty(vstrISearch) Then
      Call UnexpectedCase("")
      Exit Function
    End If

    blnTemp = False
    intSPos = 1
    While intSPos <> 0
      intSPos = InStr(intSPos, mstrText, vstrISearch)
      If intSPos = 0 Then
        Exit While

      ElseIf vblnMayContainTags OrElse Me.IsTextOnly(intSPos, vstrISearch.Length) Then
        ' The replacement takes the style of the first matched char.
        chrSty = mstrSty.Chars(intSPos - 1)
        Call Me.ReplaceAt(intSPos, vstrISearch.Length, vstrIReplace, chrSty)
        blnTemp = True
        ' Scanning resumes after the inserted text, so the replacement is never searched again.
        ' Replacing "a" by "aa" still ends.
        intSPos += vstrIReplace.Length
        ' An empty replacement leaves intSPos where it is, so the next InStr searches again from
        ' the same position.
        If intSPos > mstrText.Length Then Exit While

      Else
        intSPos += 1
      End If
    End While

    Replace = blnTemp
  End Function

  Friend Function ReplaceByTag(ByVal vstrISearch As String, ByVal vstrIReplaceTags As String, ByVal vblnSearchMayContainTags As Boolean) As Boolean
    Dim blnTemp As Boolean
    Dim intSPos As Integer

    If String.IsNullOrEmpty(vstrISearch) Then
      Call UnexpectedCase("")
      Exit Function
    End If

    blnTemp = False
    intSPos = 1
    While intSPos <> 0
      intSPos = InStr(intSPos, mstrText, vstrISearch)
      If intSPos = 0 Then
        Exit While

      ElseIf vblnSearchMayContainTags OrElse Me.IsTextOnly(intSPos, vstrISearch.Length) Then
        ' The inserted text is marked as tag, so later text-only searches and escaping skip it.
        Call Me.ReplaceAt(intSPos, vstrISearch.Length, vstrIReplaceTags, mchrSTY_NO_TEXT)
        blnTemp = True
        intSPos += vstrIReplaceTags.Length
        If intSPos > mstrText.Length Then Exit While

      Else
        intSPos += 1
      End If
    End While

    ReplaceByTag = blnTemp
  End Function

  Friend Function TextInstr(ByVal vstrSearch As String) As Integer
    '-------------------------------------------------------------------------------
    'Wrapper um Instr
    '-------------------------------------------------------------------------------
    Return InStr(mstrText, vstrSearch)
  End Function

  Friend Function TextInstr(ByVal vintStart As Integer, ByVal vstrSearch As String) As Integer
    '-------------------------------------------------------------------------------
    'Wrapper um Instr
    '-------------------------------------------------------------------------------
    Return InStr(vintStart, mstrText, vstrSearch)
  End Function

  Friend Sub FromBuilder(ByVal vBuilder As clsStyStringBuilder)
    '---------------------------------------------------------------
    'Liest aus den StringBuilder-Einträgen ein (also liest für Me
    'die von vBuilder aus).
    '---------------------------------------------------------------

    mstrText = vBuilder.Text
    mstrSty = vBuilder.Sty

  End Sub

  Friend Sub ReplaceBr()
    Dim intLeftPos As Integer
    Dim intRightPos As Integer

    'Ersetzen des Zeichens zwischen Klammern
    '-----------------------------------------
    intLeftPos = 1
    Do
      ' Both brackets are searched from the same position, and the one found first is handled, so
      ' they are processed in text order.
      intRightPos = InStr(intLeftPos, mstrText, "]")
      intLeftPos = InStr(intLeftPos, mstrText, "[")
      If intLeftPos > 0 And (intLeftPos < intRightPos Or intRightPos = 0) Then
        If IsTextOnly(intLeftPos, "[".Length) Then
          ' The inserted "[H61]" is marked as tag and skipped over, so its own brackets are not
          ' escaped again.
          Call ReplaceTagAt(intLeftPos, "[".Length, "[H61]")
          intLeftPos = intLeftPos + "[H61]".Length
        Else
          intLeftPos = intLeftPos + "[".Length
        End If
      ElseIf intRightPos > 0 Then
        If IsTextOnly(intRightPos, "]".Length) Then
          Call ReplaceTagAt(intRightPos, "]".Length, "[H63]")
          intLeftPos = intRightPos + "[H63]".Length
        Else
          intLeftPos = intRightPos + "]".Length
        End If
      Else
        Exit Do
      End If
    Loop Until intLeftPos = 0 Or intLeftPos > Me.mstrText.Length

  End Sub

  Friend Function VText(ByVal vStys As clsStys, ByVal vblnSourceWasPlainText As Boolean) As String
    '-------------------------------------------------------------------------------
    'Gibt die Repräsentation als Text zurück
    'Parameter:
    ' - vblnSourceWasPlainText: Enthält die originale Datei nur Text, so ohne
    '              Formatierungscodes (dann wird von außen der komplette Text als
    '              einzige Tastatur-Taste markiert)?
    'Bemerkung:
    ' - Wird beim Export benötigt
    '-------------------------------------------------------------------------------
    Dim chrCurSty As Char, intP As Integer, strBuild As System.Text.StringBuilder
    Dim objSfSty As clsSty

    'Vorarbeiten:
    If vblnSourceWasPlainText Then
      intP = 1
      Do
        ' In plain-text mode, "[sty X]" with at most one char between "[sty " and "]" is marked as
        ' tag so it is output as is and not escaped. Example: at position 1, "]" at 7 = 1 + 6 is
        ' marked with length 7. Longer ones are skipped.
        intP = InStr(intP, mstrText, "[sty ")
        If intP = 0 Then Exit Do
        Dim intP2 As Integer = InStr(intP + "[sty ".Length, mstrText, "]")
        If intP2 = 0 Then Exit Do
        If intP2 > intP + "[sty ".Length + 1 Then
          intP = intP2 + "]".Length
        Else
          intP2 = intP2 + "]".Length
          Call Me.SetStyle(intP, intP2 - intP, AscW(mchrSTY_NO_TEXT))
          intP = intP2
        End If
      Loop Until intP = 0
    End If

    strBuild = New System.Text.StringBuilder
    ' &HFFFE never equals a real style here, so a style tag is written at the first text char and
    ' again after every tag char.
    chrCurSty = ChrW(&HFFFE)
    For intP = 0 To mstrText.Length - 1
      ' Tag chars are copied unchanged and reset the current style, so the text after a tag always
      ' gets its style tag again.
      If mstrSty.Chars(intP) = mchrSTY_NO_TEXT Then
        chrCurSty = ChrW(&HFFFE)
        strBuild.Append(mstrText.Chars(intP))
      Else
        If mstrSty.Chars(intP) <> chrCurSty Then
          chrCurSty = mstrSty.Chars(intP)
          ' A plain-text source gets no style tags, only escaped brackets.
          If Not vblnSourceWasPlainText Then
            objSfSty = vStys.ValidSty(AscW(chrCurSty))
            strBuild.Append(objSfSty.Tag)
          End If
        End If
        ' Brackets in text are escaped so they are not read as tag delimiters. Brackets in tags
        ' pass unchanged.
        Select Case mstrText.Chars(intP)
          Case "["c : strBuild.Append("[H61]")
          Case "]"c : strBuild.Append("[H63]")
          Case Else : strBuild.Append(mstrText.Chars(intP))
        End Select
      End If
    Next intP
    Return strBuild.ToString
  End Function

  Friend Function TagsEmbracePos(ByVal vintCurPos As Integer, ByVal vstrSfTag As String, ByVal vstrSfTagE As String, Optional ByVal vblnStySupportsTags() As Boolean = Nothing) As Boolean
    '--------------------------------------------------------------------------
    'Function TagsEmbracePos:
    ' Prüft ob Sf-Tags die Cursor-Position umgeben
    '--------------------------------------------------------------------------
    Dim blnResult As Boolean
    Dim intStartSfTag As Integer, intEndSfTagE As Integer, intEndSfTag As Integer, intStartSfTagE As Integer

    'Steuerung: alte Code oder neuer Code aufrufen
    If (vblnStySupportsTags Is Nothing) OrElse (vblnStySupportsTags.Length = 0) Then
      Return modCommonVar.TagsEmbracePos(mstrText, vintCurPos, vstrSfTag, vstrSfTagE)
    End If

    'Bereits geöffnet, auf passendes Ende prüfen:
    blnResult = False
    ' An opening tag before the position counts only if no closing tag lies between it and the
    ' position. The result is True only if the next closing tag after the position comes before
    ' the next opening tag.
    intStartSfTag = InstrRevSpecial(vintCurPos, vstrSfTag, vblnStySupportsTags)
    If intStartSfTag > 0 Then
      intEndSfTagE = InstrRevSpecial(vintCurPos, vstrSfTagE, vblnStySupportsTags)
      If intEndSfTagE = 0 Or intEndSfTagE < intStartSfTag Then
        intStartSfTagE = InstrSpecial(vintCurPos, vstrSfTagE, vblnStySupportsTags)
        If intStartSfTagE > 0 Then
          intEndSfTag = InstrSpecial(vintCurPos, vstrSfTag, vblnStySupportsTags)
          If intEndSfTag = 0 Or intEndSfTag > intStartSfTagE Then
            blnResult = True
          End If
        End If
      End If
    End If

    Return blnResult
  End Function

  Private Function InstrSpecial(ByVal vintStart As Integer, ByVal vstrFind As String, ByVal vblnStySupportsTags() As Boolean) As Integer
    'Sucht nach vstrFind ab vintStart, wobei der Suchschlüssel auch auf eventuellem Non-Text stehen kann
    '-------------------------------------------------------------------------------
    Dim intPartPos As Integer, intResult As Integer

    intPartPos = vintStart
    Do
      intPartPos = InStr(intPartPos, mstrText, vstrFind)
      If intPartPos = 0 Then
        intResult = 0
        Exit Do
      ElseIf InstrSpecialStyAllowed(intPartPos, vstrFind.Length, vblnStySupportsTags) Then
        intResult = intPartPos
        Exit Do
      Else
        ' The forward search continues one position after the rejected match.
        intPartPos = intPartPos + 1
      End If
    Loop

    Return intResult
  End Function

  Private Function InstrRevSpecial(ByVal vintStart As Integer, ByVal vstrFind As String, ByVal vblnStySupportsTags() As Boolean) As Integer
    'Sucht nach vstrFind rückwärts ab vintStart, wobei der Suchschlüssel auch auf eventuellem Non-Text stehen kann
    '-------------------------------------------------------------------------------
    Dim intPartPos As Integer, intResult As Integer

    intPartPos = vintStart
    Do
      intPartPos = InStrRev(mstrText, vstrFind, intPartPos)
      If intPartPos = 0 Then
        intResult = 0
        Exit Do
      Else
        If InstrSpecialStyAllowed(intPartPos, vstrFind.Length, vblnStySupportsTags) Then
          intResult = intPartPos
          Exit Do
        Else
          ' The backward search continues one position before the rejected match.
          If intPartPos = 1 Then
            intResult = 0
            Exit Do
          End If
          intPartPos = intPartPos - 1
        End If
      End If
    Loop

    Return intResult
  End Function

  Private Function InstrSpecialStyAllowed(ByVal vintStart As Integer, ByVal vintLength As Integer, ByVal vblnStySupportsTags() As Boolean) As Boolean
    'Prüft, ob der StyString im angegebennen Bereich nur Syltes enthält, die mit ihrem vblnStySupportsTags einverstanden sind
    '-------------------------------------------------------------------------------
    Dim intP As Integer, intSty As Integer, blnResult As Boolean

    vintStart = vintStart - 1
    blnResult = True
    For intP = vintStart To vintStart + vintLength - 1
      ' Positions past the end of the text are ignored, not rejected.
      If intP >= mstrSty.Length Then Exit For
      intSty = AscW(mstrSty.Chars(intP))
      ' Style codes beyond the array count as allowed, so the tag marker (65535) passes unless the
      ' array is that long.
      If intSty < vblnStySupportsTags.Length Then
        If Not vblnStySupportsTags(intSty) Then
          blnResult = False
          Exit For
        End If
      End If
    Next intP

    Return blnResult
  End Function

End Class
