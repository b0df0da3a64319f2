' Represents one line of an entry. The constructor parses a stored line string into separator
' text, body text with numbered gap references, and trailing med and add blocks, and ToStringV
' writes it back in the same tagged form. The constructor removes the [add] block first, then the
' [med] block, then a leading [sep] block, and finally numbers each [gap] while filling mVGap.
' ToStringV reverses this and puts each gap's own output back in place. Every [gapN] in mstrText
' indexes mVGap, so SetNewText and GuessGaps renumber or append gaps whenever they change the
' text.
Option Compare Binary
Option Explicit On
Option Strict On

''' <summary>
''' One line owned by a clsVEntry. Navigation, word/phrase status and the language index all come
''' from that parent, so a line only works while mParentEntry is set.
''' </summary>
Friend Class clsVLin

  Private mParentEntry As clsVEntry
  ''' <summary>
  ''' Separator text parsed from a leading [sep]...[/sep]; empty when absent. SepTextAndText and
  ''' ToStringV put the tags back around it.
  ''' </summary>
  Friend mstrSepText As String = ""
  ''' <summary>
  ''' Body text. Gap tags inside it carry their index into mVGap as [gapN], so the text and mVGap
  ''' must always be changed together.
  ''' </summary>
  Friend mstrText As String = ""
  Friend meintType As menuType
  Friend mintNum As Int32
  ''' <summary>
  ''' Gap objects in text order. Only indexes 0 to mintNVGap - 1 are valid; the array may be longer
  ''' than that.
  ''' </summary>
  Friend mVGap() As clsVGap
  Friend mintNVGap As Int32

  ''' <summary>
  ''' Highest index currently allocated in mVGap; -1 means no array yet. ReDimVGap only ever raises
  ''' it, so ClearGaps keeps the allocated capacity.
  ''' </summary>
  Private mintMVGap As Int32 = -1
  Friend mVMeds As clsVMeds
  Friend mVAdds As clsVAdds

  ''' <summary>
  ''' The parameterless constructor is private, so every line is built by parsing a string with a
  ''' parent entry.
  ''' </summary>
  Private Sub New()
  End Sub
  ''' <summary>
  ''' Parses vstrText from the end backwards. The add block must be the last part, the med block
  ''' must come directly before it, and the optional sep block must be at the very start. Whatever
  ''' remains, with its gaps numbered, becomes mstrText.
  ''' </summary>
  Friend Sub New(ByVal vParentEntry As clsVEntry, ByVal veintType As menuType, ByVal vstrText As String, ByVal vintInfoMx As Int32, ByVal vblnBlankLines As Boolean, ByVal vblnForPhr As Boolean, ByVal vMediaSources As clsMediaSources, ByVal veintHAPILang As clsHAPI.menuLang)

    Dim lngPosContent As Int32
    Dim lngPosAu As Int32
    Dim lngPosEndTag1 As Int32
    Dim lngPosGap As Int32
    Dim lngPosStartTag As Int32
    Dim strGap As String
    Dim vGap As clsVGap

    mParentEntry = vParentEntry
    meintType = veintType

    mVAdds = Nothing
    ' The closing tag must end the string. The opening tag is the last [add] before it, so
    ' repeated blocks are not told apart.
    If StrEndsWith(vstrText, "[/add]", True) Then
      ' '[add]' has five characters and '[/add]' six, so length minus five is the 1-based start of
      ' the closing tag. Example: 'ab[add]xy[/add]' has length 15. [add] starts at 3, the content
      ' at 8 and the closing tag at 10, so Mid takes the 2 characters 'xy'.
      lngPosEndTag1 = vstrText.Length - "[add]".Length
      lngPosStartTag = InStrRev(vstrText, "[add]")
      If lngPosStartTag > 0 Then
        lngPosContent = lngPosStartTag + "[add]".Length
        mVAdds = New clsVAdds(Me, Mid(vstrText, lngPosContent, lngPosEndTag1 - lngPosContent), vintInfoMx, vblnBlankLines, vblnForPhr)
        ' Cuts off the block including its opening tag, so the med parse below sees only what came
        ' before it.
        vstrText = Left(vstrText, lngPosStartTag - 1)
      End If
    End If
    ' After construction a line always owns a clsVAdds, possibly empty, so later code calls mVAdds
    ' without null checks.
    If mVAdds Is Nothing Then mVAdds = New clsVAdds(Me, "", vintInfoMx, vblnBlankLines, vblnForPhr)

    mVMeds = Nothing
    ' Uses the same end-anchored parse as for adds. It runs after the adds were removed, so the
    ' med block is expected right before the add block.
    If StrEndsWith(vstrText, "[/med]", True) Then
      lngPosEndTag1 = vstrText.Length - "[med]".Length
      lngPosStartTag = InStrRev(vstrText, "[med]")
      If lngPosStartTag > 0 Then
        lngPosContent = lngPosStartTag + "[med]".Length
        mVMeds = New clsVMeds(Me, Mid(vstrText, lngPosContent, lngPosEndTag1 - lngPosContent))
        vstrText = Left(vstrText, lngPosStartTag - 1)
      End If
    End If
    ' Like mVAdds, mVMeds is never left Nothing by the constructor.
    If mVMeds Is Nothing Then mVMeds = New clsVMeds(Me, "")

    ' A separator is recognized only at the very start. If [/sep] is missing, the separator stays
    ' empty and the unclosed '[sep]' remains part of the body text.
    If StrBeginsWith(vstrText, "[sep]", True) Then
      lngPosStartTag = "[sep]".Length + 1
      lngPosEndTag1 = InStr(lngPosStartTag, vstrText, "[/sep]")
      If lngPosEndTag1 >= lngPosStartTag Then
        mstrSepText = Mid(vstrText, lngPosStartTag, lngPosEndTag1 - lngPosStartTag)
        vstrText = Mid(vstrText, lngPosEndTag1 + "[/sep]".Length)
      Else
        mstrSepText = ""
      End If
    Else
      mstrSepText = ""
    End If

    mintNVGap = 0
    lngPosGap = 0
    ' Each unnumbered '[gap]' gets its index inserted after '[gap', plus a clsVGap built from the
    ' text up to the next '[/gap]'. Example: 'a [gap]x[/gap]' becomes 'a [gap0]x[/gap]', with gap
    ' 0 made from 'x'. Tags that already carry a number do not match '[gap]' and get no gap object
    ' here.
    Do
      'Schleife für alle Gaps
      lngPosGap = InStr(lngPosGap + 1, vstrText, "[gap]")
      If lngPosGap = 0 Then Exit Do
      ' Now points at the ']' of the found tag, where the number is inserted.
      lngPosGap = lngPosGap + "[gap".Length
      strGap = DataStr(mintNVGap)
      vstrText = Left(vstrText, lngPosGap - 1) & strGap & Mid(vstrText, lngPosGap)
      ' Moves past the inserted number and the ']' to the first character of the gap's content.
      lngPosGap = lngPosGap + strGap.Length + 1
      lngPosAu = InStr(lngPosGap, vstrText, "[/gap]")
      ' Without a closing tag the gap is still created, empty, so the number just written still
      ' has a matching array slot.
      If lngPosAu > 0 Then
        strGap = Mid(vstrText, lngPosGap, lngPosAu - lngPosGap)
        vGap = New clsVGap(Me, strGap, vintInfoMx, vblnBlankLines, vblnForPhr)
        vstrText = Left(vstrText, lngPosGap - 1) & strGap & Mid(vstrText, lngPosAu)
      Else
        vGap = New clsVGap(Me, "", vintInfoMx, vblnBlankLines, vblnForPhr)
      End If
      AddVGap(vGap)
    Loop

    mstrText = vstrText


  End Sub
  ''' <summary>
  ''' Disposes and releases every gap and resets the count. It keeps mVGap's allocated length and
  ''' leaves any [gapN] references in mstrText as they are, so those must be updated along with it.
  ''' </summary>
  Friend Sub ClearGaps()

    If Me.mintNVGap > 0 Then
      For lngAu As Int32 = 0 To Me.mintNVGap - 1
        Me.mVGap(lngAu).Dispose()
        Me.mVGap(lngAu) = Nothing
      Next lngAu
    End If
    Me.mintNVGap = 0

  End Sub
  ''' <summary>
  ''' Releases the parent link, every gap, mVMeds and mVAdds. Afterwards, members that use them,
  ''' such as IsEmpty or ToStringV, cannot be called on this instance.
  ''' </summary>
  Friend Sub Dispose()

    mParentEntry = Nothing

    If mintNVGap > 0 Then
      For lngAu As Int32 = 0 To mintNVGap - 1
        mVGap(lngAu).Dispose()
        mVGap(lngAu) = Nothing
      Next lngAu
    End If

    mVMeds.Dispose()
    mVMeds = Nothing
    mVAdds.Dispose()
    mVAdds = Nothing

  End Sub
  ''' <summary>
  ''' Appends a gap and returns its index, which callers write into the text as [gapN]. When the
  ''' array is full it grows by exactly one slot. Example: on a fresh line mintMVGap is -1, the
  ''' count 0 exceeds it, the array is sized to index 0, and 0 is returned.
  ''' </summary>
  Friend Function AddVGap(ByVal vVGap As clsVGap) As Int32

    If mintNVGap > mintMVGap Then ReDimVGap(mintNVGap)
    mVGap(mintNVGap) = vVGap
    mintNVGap = mintNVGap + 1

    Return mintNVGap - 1

  End Function
  ''' <summary>
  ''' Grows only; a bound smaller than or equal to the current one is ignored. ReDim Preserve keeps
  ''' the existing gaps.
  ''' </summary>
  Private Sub ReDimVGap(ByVal vintNewDim As Int32)

    'ReDim der Datenelemente auf vintNewDim.
    If vintNewDim <= mintMVGap Then Exit Sub

    mintMVGap = vintNewDim
    ReDim Preserve mVGap(mintMVGap)

  End Sub
  ''' <summary>
  ''' Compares by reference, so a different clsVGap with equal content is not found. Returns -1 when
  ''' the gap is absent or there are no gaps.
  ''' </summary>
  Friend Function IndexOfGap(ByVal vVGap As clsVGap) As Int32

    Dim lngAu As Int32
    Dim lngResultIdx As Int32 = -1

    If mintNVGap > 0 Then
      For lngAu = 0 To mintNVGap - 1
        If mVGap(lngAu) Is vVGap Then
          lngResultIdx = lngAu
          Exit For
        End If
      Next lngAu
    End If

    Return lngResultIdx

  End Function

  ''' <summary>
  ''' Position of this line in its parent's line list, as given by the parent's IndexOf.
  ''' </summary>
  Friend ReadOnly Property IndexInEntry() As Int32
    Get
      Return mParentEntry.IndexOf(Me)
    End Get
  End Property
  Friend ReadOnly Property Type() As menuType
    Get
      Return meintType
    End Get
  End Property
  ''' <summary>
  ''' Comment and GeneralComment count as comments. Any value outside the four enum members is
  ''' reported through UnexpectedCase and treated as False.
  ''' </summary>
  Friend ReadOnly Property IsCommentOrGeneralComment() As Boolean
    Get

      Select Case meintType
        Case menuType.Comment, menuType.GeneralComment
          Return True
        Case menuType.Form, menuType.Normal
          Return False
        Case Else
          UnexpectedCase("")
          Return False
      End Select

    End Get
  End Property
  Friend ReadOnly Property Num() As Int32
    Get
      Return mintNum
    End Get
  End Property
  ''' <summary>
  ''' Word or phrase status is decided by the parent entry, not stored on the line.
  ''' </summary>
  Friend ReadOnly Property IsWrd() As Boolean
    Get
      Return mParentEntry.LinIsWrd(Me)
    End Get
  End Property
  Friend ReadOnly Property IsPhr() As Boolean
    Get
      Return mParentEntry.LinIsPhr(Me)
    End Get
  End Property
  ''' <summary>
  ''' True if this line is, by reference, the parent's last line of the word part or of the phrase
  ''' part.
  ''' </summary>
  Friend ReadOnly Property IsLastVLinInWrdOrPhr() As Boolean
    Get
      Return (Me Is mParentEntry.LastVLinOfWrd) Or (Me Is mParentEntry.LastVLinOfPhr)
    End Get
  End Property
  ''' <summary>
  ''' Empty means no body text and empty add and med blocks; the separator text is not checked.
  ''' </summary>
  Friend ReadOnly Property IsEmpty() As Boolean
    Get
      Return (mstrText = "" AndAlso mVAdds.IsEmpty() AndAlso mVMeds.IsEmpty())
    End Get
  End Property
  ''' <summary>
  ''' Looser than IsEmpty. Style references are stripped and whitespace trimmed before the text is
  ''' tested, so a line holding only style tags and spaces counts as empty.
  ''' </summary>
  Friend ReadOnly Property IsEmptyOrSpaceOnly() As Boolean
    Get
      Return (mVAdds.IsEmpty() AndAlso mVMeds.IsEmpty() AndAlso String.IsNullOrEmpty(Trim(NoStyRefs(mstrText))))
    End Get
  End Property
  ''' <summary>
  ''' Rebuilds the leading part of the stored form in the [sep] syntax the constructor parses. An
  ''' empty separator gives the body text alone.
  ''' </summary>
  Friend Function SepTextAndText() As String

    If String.IsNullOrEmpty(mstrSepText) Then
      Return mstrText
    Else
      Return "[sep]" & mstrSepText & "[/sep]" & mstrText
    End If

  End Function
  ''' <summary>
  ''' Serializes the line. With vblnAllowSplit, a normal word line whose text does not end in
  ''' sentence punctuation is written as several lines through ToStringVSplit. vblnOmitSfLin drops
  ''' the [lin] wrapper.
  ''' </summary>
  Friend Function ToStringV(ByVal vblnAllowSplit As Boolean, Optional ByVal vblnOmitSfLin As Boolean = False) As String

    Dim vblnSplit As Boolean = False

    If vblnAllowSplit AndAlso meintType = menuType.Normal AndAlso Me.IsWrd Then
      'Linien mit Wörtern werden aufgesplittet, wenn sie durch Komma, Semikolon oder Schrägstrich
      'getrennte Gruppen enthalten.
      Select Case Me.LastCharInText()
        ' Text ending in '.', '!' or '?', or with no visible last character, stays one line. Any
        ' other ending, a trailing comma included, allows splitting.
        Case "", ".", "!", "?"
          'kein Splitten nötig
        Case Else
          vblnSplit = True
      End Select
    End If

    If vblnSplit Then
      Return Me.ToStringVSplit(vblnOmitSfLin)
    Else
      Return Me.ToStringV(mstrSepText, mstrText, mVMeds, mVAdds, vblnOmitSfLin)
    End If

  End Function
  ''' <summary>
  ''' Cuts mstrText at ', ', '; ' and ' / ' and writes each piece as its own line. Each splitter
  ''' becomes the separator text of the next piece; the meds go only with the first piece and the
  ''' adds only with the last. Example: 'a, b' gives a line 'a' with the meds, then a line with
  ''' separator ', ' and text 'b' with the adds.
  ''' </summary>
  Private Function ToStringVSplit(ByVal vblnOmitSfLin As Boolean) As String

    Dim lngPos As Int32
    Dim vVAdds As clsVAdds
    Dim vVMeds As clsVMeds
    ' These candidates are tried at each search position; the nearest hit wins, whatever its place
    ' in the list.
    Dim strSplitters() As String = {", ", "; ", " / "}
    Dim strbResult As New System.Text.StringBuilder
    ' The first piece keeps the line's own separator; later pieces get the splitter that came
    ' before them.
    Dim strNextSepText As String = mstrSepText
    ' Style tag in force at the previous split point. It is put in front of the next piece so that
    ' piece starts in the same style.
    Dim strStyPrev As String = ""
    Dim strSplitter As String
    Dim strSplitterHere As String
    Dim strStyHere As String
    Dim lngPosSplitter As Int32
    Dim lngPosSearch As Int32
    Dim lngPosFound As Int32
    Dim lngPosGap As Int32
    Dim lngPosGapEnd As Int32
    Dim lngPosSty As Int32
    Dim lngPosStyEnd As Int32
    Dim lngPosTagEndSty As Int32
    Dim lngPosTagStartSty As Int32
    Dim strBracketOpen As String
    Dim strBracketClose As String
    Dim vVAddsHere As clsVAdds

    vVMeds = mVMeds
    vVAdds = mVAdds

    lngPos = 0
    ' lngPos counts the characters already used, so the next piece starts at 1-based position
    ' lngPos + 1.
    Do

      lngPosSearch = lngPos
      strStyHere = ""
      ' Searches for the next usable splitter, skipping any inside a gap, inside an open bracket
      ' or in style 'k'. Each skip moves lngPosSearch to the splitter's last character.
      Do

        lngPosSplitter = 0
        strSplitterHere = ""
        For Each strSplitter In strSplitters
          lngPosFound = InStr(lngPosSearch + 1, mstrText, strSplitter)
          ' Keeps the smallest positive position found so far; 0 means none yet.
          If lngPosFound > 0 And (lngPosSplitter = 0 Or lngPosFound < lngPosSplitter) Then
            'Nächsten Splitter gefunden
            strSplitterHere = strSplitter
            lngPosSplitter = lngPosFound
          End If
        Next strSplitter

        ' No more splitters, so the piece runs to the end. lngPosSplitter is set one past the last
        ' character so the Mid below takes the rest.
        If lngPosSplitter = 0 Then
          'kein Splitter gefunden
          lngPosSplitter = mstrText.Length + 1
          Exit Do
        End If

        '1. Es wird nicht gesplittet, wenn inmitten eines Gaps getrennt wird
        lngPosGap = InStr(lngPosSplitter, mstrText, "[gap")
        lngPosGapEnd = InStr(lngPosSplitter, mstrText, "[/gap]")

        ' The splitter lies inside a gap when a '[/gap]' follows it before any further '[gap'
        ' opening.
        If lngPosGapEnd > 0 And (lngPosGap = 0 Or lngPosGap > lngPosGapEnd) Then
          'mitten im Gap das Splitting übergehen
          lngPosSearch = lngPosSplitter + strSplitterHere.Length - 1
        Else

          '2. Es wird auch nicht gesplittet, wenn innerhalb einer Klammer getrennt wird
          For lngAu As Int32 = 1 To 2
            Select Case lngAu
              Case 1
                strBracketOpen = "("
                strBracketClose = ")"
              Case 2
                strBracketOpen = "<"
                strBracketClose = ">"
              Case Else
                UnexpectedCase("")
                Exit For
            End Select
            ' If the last opening bracket before the splitter comes after the last closing one,
            ' and a closing bracket follows before the next opening one, the splitter is inside
            ' brackets and is skipped.
            lngPosTagStartSty = InStrRev(mstrText, strBracketOpen, lngPosSplitter)
            lngPosTagEndSty = InStrRev(mstrText, strBracketClose, lngPosSplitter)
            If lngPosTagStartSty > 0 And lngPosTagEndSty < lngPosTagStartSty Then
              'Klammer vor dem Splitter geöffnet
              lngPosTagStartSty = InStr(lngPosSplitter, mstrText, strBracketClose)
              lngPosTagEndSty = InStr(lngPosSplitter, mstrText, strBracketOpen)
              If lngPosTagStartSty > 0 And (lngPosTagEndSty = 0 Or lngPosTagEndSty > lngPosTagStartSty) Then
                'übergehen des Splitterzeichens
                lngPosSearch = lngPosSplitter + strSplitterHere.Length - 1
                ' Continue Do targets the inner search loop, which tests again from just past this
                ' splitter.
                Continue Do
              End If
            End If
          Next lngAu

          '3. Stil an der Splitterposition ermitteln; im Stil "k" wird nicht gesplittet
          lngPosSty = InStrRev(mstrText, "[sty ", lngPosSplitter)

          ' The style in force is the last '[sty ...]' tag before the splitter. It is taken whole,
          ' brackets included, so it can be put in front of the next piece.
          If lngPosSty = 0 Then
            strStyHere = ""
          Else
            lngPosStyEnd = InStr(lngPosSty + "[sty ".Length, mstrText, "]")
            strStyHere = Mid(mstrText, lngPosSty, lngPosStyEnd - lngPosSty + "]".Length)
          End If

          ' Any style other than 'k', including no style, accepts the split.
          If strStyHere <> clsSty.Tag("k") Then Exit Do

          'übergehen des Splitterzeichens
          lngPosSearch = lngPosSplitter + strSplitterHere.Length - 1

        End If

      Loop While lngPosSearch < mstrText.Length

      'Ab hier gültig : lngPosSplitter; strSplitterHere

      If lngPosSplitter + strSplitterHere.Length - 1 >= mstrText.Length Then
        ' A piece whose splitter reaches the end of the text is the last one and receives the
        ' adds.
        vVAddsHere = vVAdds     'Adds nur in letztem Eintrag ausgeben
      Else
        vVAddsHere = Nothing    'Adds in vorherigen Einträgen nicht ausgeben
      End If

      ' The piece text runs from position lngPos + 1 up to the splitter, not including it, with
      ' the style carried over from the previous split in front.
      strbResult.Append(ToStringV(strNextSepText, strStyPrev & Mid(mstrText, lngPos + 1, lngPosSplitter - lngPos - 1), vVMeds, vVAddsHere, vblnOmitSfLin))
      strNextSepText = strSplitterHere
      strStyPrev = strStyHere
      ' Skips the splitter itself; its characters appear only as the next piece's separator.
      ' Example 'a, b': the splitter is at 2, so lngPos = 2 + 2 - 1 = 3 and the next piece starts
      ' at position 4, 'b'.
      lngPos = lngPosSplitter + strSplitterHere.Length - 1

      vVMeds = Nothing

    Loop While lngPos < mstrText.Length

    Return strbResult.ToString

  End Function
  ''' <summary>
  ''' Writes one line block. It starts with CRLF, two spaces and a [lin], [lin.c] or [lin.f] tag
  ''' chosen by type. Then come the separator, the text with gap data, the meds and the adds, and
  ''' finally '[/lin]'. Passing Nothing for meds or adds leaves them out, which ToStringVSplit uses
  ''' for inner pieces.
  ''' </summary>
  Private Function ToStringV(ByVal vstrSepText As String, ByVal vstrText As String, ByVal vVMeds As clsVMeds, ByVal vVAdds As clsVAdds, ByVal vblnOmitSfLin As Boolean) As String

    Dim strbReturn As New System.Text.StringBuilder

    If Not vblnOmitSfLin Then
      strbReturn.Append(vbCrLf & "  ")
      Select Case meintType
        Case menuType.Comment, menuType.GeneralComment
          strbReturn.Append("[lin.c]")
        Case menuType.Form
          strbReturn.Append("[lin.f]")
        Case menuType.Normal
          strbReturn.Append("[lin]")
      End Select
    End If

    If Not String.IsNullOrEmpty(vstrSepText) Then strbReturn.Append("[sep]" & vstrSepText & "[/sep]")

    'Im Text stehen Gap-Nummern, diese werden durch die Gap-Daten ersetzt
    strbReturn.Append(ToStringVTextWithGaps(vstrText))

    If Not vVMeds Is Nothing Then
      strbReturn.Append(vVMeds.ToStringV)
    End If

    If Not vVAdds Is Nothing Then
      strbReturn.Append(vVAdds.ToStringV)
    End If

    If Not vblnOmitSfLin Then strbReturn.Append("[/lin]")

    Return strbReturn.ToString

  End Function
  ''' <summary>
  ''' Turns each [gapN] into '[gap]' and inserts the output of gap N right before its '[/gap]',
  ''' after any text already between the tags. Example: 'a [gap0]x[/gap]' becomes 'a [gap]x', then
  ''' gap 0's ToStringV, then '[/gap]'. A missing ']' or '[/gap]' ends the pass through SyntaxError.
  ''' An index not below mintNVGap is reported and gets no data.
  ''' </summary>
  Private Function ToStringVTextWithGaps(ByVal vstrText As String) As String

    Dim lngGapNumber As Int32
    Dim lngPosEnd As Int32
    Dim lngPosStart As Int32

    lngPosStart = 0
    Do
      lngPosStart = InStr(lngPosStart + 1, vstrText, "[gap")
      If lngPosStart = 0 Then Exit Do
      lngPosStart = lngPosStart + "[gap".Length
      lngPosEnd = InStr(lngPosStart, vstrText, "]")
      If lngPosEnd = 0 Then
        SyntaxError()
        Exit Do
      End If
      lngGapNumber = DataInt(Mid(vstrText, lngPosStart, lngPosEnd - lngPosStart), 0)
      'Gap-Nummer entfernen
      vstrText = Left(vstrText, lngPosStart - 1) & Mid(vstrText, lngPosEnd)
      lngPosStart = InStr(lngPosStart + 1, vstrText, "[/gap]")
      If lngPosStart = 0 Then
        SyntaxError()
        Exit Do
      End If
      If lngGapNumber >= mintNVGap Then
        SyntaxError()
      Else
        'Gap-Daten einsetzen
        vstrText = Left(vstrText, lngPosStart - 1) & mVGap(lngGapNumber).ToStringV & Mid(vstrText, lngPosStart)
      End If
    Loop

    Return vstrText

  End Function
  ''' <summary>
  ''' Walks backwards from the end, skipping spaces and whole [...] tags, and returns the first
  ''' other character. The tokens [H61] and [H63] count as '[' and ']'. Returns ' ' if only spaces
  ''' and tags remain and at least one space was seen. Returns '' for empty text, text made only of
  ''' tags, or a ']' with no '[' before it.
  ''' </summary>
  Private Function LastCharInText() As String

    'Findet das letzte Zeichen im Text vor Leerzeichen und Tags

    Dim lngInToken As Int32
    Dim lngI1 As Int32
    Dim strReturn As String = ""
    Dim strToken As String

    If Not String.IsNullOrEmpty(mstrText) Then
      lngI1 = mstrText.Length
      Do While lngI1 > 0
        lngI1 = lngI1 - 1
        Select Case mstrText.Chars(lngI1)
          Case " "c
            'Leerzeichen:
            strReturn = " "
          Case "]"c
            'Tags erkennen:
            lngInToken = InStrRev(mstrText, "[", lngI1)
            If lngInToken = 0 Then Exit Do                          'Fehler!
            strToken = Mid(mstrText, lngInToken, lngI1 - lngInToken + 2)
            Select Case strToken
              Case "[H61]"
                strReturn = "["
                Exit Do
              Case "[H63]"
                strReturn = "]"
                Exit Do
              Case Else
                ' Set to the 0-based index of '[' so the decrement at the top of the loop
                ' continues with the character before the tag.
                lngI1 = lngInToken - 1    'Am Schleifenanfang 1 von lngI1 abz.
            End Select
          Case Else
            'Einzelzeichen:
            strReturn = mstrText.Chars(lngI1)
            Exit Do
        End Select
      Loop
    End If

    Return strReturn

  End Function

  Friend ReadOnly Property ParentEntry() As clsVEntry
    Get
      Return mParentEntry
    End Get
  End Property
  ''' <summary>
  ''' Computes autotext results from mstrText and adds them to the matching add or med list, never
  ''' duplicating an existing element. Comment lines skip Rig and Puz but still receive med results.
  ''' With vblnOnlyIfExisting, Aud, Pic, Vid and Txt results are added only if vMediaSources has a
  ''' file or string for them, so vMediaSources must be supplied in that case.
  ''' </summary>
  Friend Sub AddAutoText(ByVal vAutoTexts As clsAutoTexts, ByVal veintAutoTextType As clsAutoText.menuAutoType, ByVal vStys As clsStys, Optional ByVal vblnOnlyIfExisting As Boolean = False, Optional ByVal vMediaSources As clsMediaSources = Nothing, Optional ByVal veintHAPILang As clsHAPI.menuLang = clsHAPI.menuLang.GE)

    'Aus mstrText wird der Autotext ermittelt. Gab es einen Treffer, so wird das Ergebnis hinzugefügt.

    Dim strMed As String
    Dim strErg() As String
    Dim eintMTByKat As modMain.genuMT

    Select Case meintType
      Case menuType.Normal, menuType.Form
        'Default-Behandlung -> ausführen
      Case menuType.Comment, menuType.GeneralComment
        'Kein Rig/Puz -> nicht ausführen
        Select Case veintAutoTextType
          Case clsAutoText.menuAutoType.Rig, clsAutoText.menuAutoType.Puz
            Exit Sub
        End Select
    End Select

    ' IsPhr is passed as the first argument of AutoText, so word lines and phrase lines can get
    ' different rules.
    strErg = vAutoTexts.AutoText(IsPhr, veintAutoTextType).Result(mstrText, vStys)
    If strErg IsNot Nothing AndAlso strErg.Length > 0 Then

      For Each strMed In strErg
        Select Case veintAutoTextType
          ' Rig results go to mVAdds.mType(1), the same list DelAutoText uses for Rig.
          Case clsAutoText.menuAutoType.Rig
            If mVAdds.mType(1).IndexOfElem(strMed) = -1 Then
              'Neues Add einfügen
              mVAdds.mType(1).AddElem(strMed, True)
            End If
          Case clsAutoText.menuAutoType.Puz
            ' Puz is filled only while the line has none, so an existing Puz is never extended.
            If Not mVAdds.HasPuz Then
              If mVAdds.mType(4).IndexOfElem(strMed) = -1 Then
                'Neues Add einfügen
                mVAdds.mType(4).AddElem(strMed, True)
              End If
            End If
          Case clsAutoText.menuAutoType.Aud, clsAutoText.menuAutoType.Pic, clsAutoText.menuAutoType.Vid, clsAutoText.menuAutoType.Txt

            eintMTByKat = clsAutoText.MedTypeOfAutoType(veintAutoTextType)

            ' Autotext only fills an empty med type. Any existing element of that type blocks
            ' further additions.
            If mVMeds.mType(CInt(eintMTByKat)).HasElem Then Continue For

            If mVMeds.mType(CInt(eintMTByKat)).IndexOfElem(strMed) = -1 Then
              If Not vblnOnlyIfExisting OrElse vMediaSources(eintMTByKat).HasFileOrString(strMed) Then mVMeds.mType(CInt(eintMTByKat)).AddElem(strMed, True)
            End If

          Case clsAutoText.menuAutoType.Pho
            'veintHAPILang und vMediaSources werden hier zur Erzeugung der Pho-Datei benötigt

            If mVMeds.HasPho Then Continue For

            ' Unlike the other med types, vMediaSources is indexed here regardless of
            ' vblnOnlyIfExisting, so it must not be Nothing when Pho results occur.
            If mVMeds.mType(4).IndexOfElem(strMed) = -1 Then mVMeds.mType(4).AddElem(strMed, True, veintHAPILang, vMediaSources(genuMT.Pho), vblnOnlyIfExisting)

          Case Else
            UnexpectedCase("")
        End Select
      Next strMed

    End If

    ' After Rig results, the Inf entries in mVAdds.mType(3) also feed Rig. meintRigUseInf All
    ' copies every Inf entry and First copies only entry 0. Every other entry is rendered to plain
    ' text, and if it starts with 'syn:' its comma-separated items are added. Example: Inf 'syn:
    ' quick, fast' adds 'quick' and 'fast'.
    If veintAutoTextType = clsAutoText.menuAutoType.Rig And mVAdds.HasInf Then
      'Inf-Formen als Rig eintragen bzw. Synonyme ("syn:") aus Inf übernehmen

      Dim vVAddsRig As clsVAddType
      Dim vVAddsInf As clsVAddType
      Dim lngAu As Int32
      Dim strValueInf As String
      Dim vRTF As clsRTF
      Dim strText As String
      Dim lngAu2 As Int32
      Dim strValue As String
      Dim strSyn() As String

      vVAddsRig = mVAdds.mType(1)
      vVAddsInf = mVAdds.mType(3)
      For lngAu = 0 To vVAddsInf.mintNElem - 1
        strValueInf = vVAddsInf.mElem(lngAu).mstrText
        If vAutoTexts.meintRigUseInf = clsAutoTexts.menuRigUseInf.All Or (vAutoTexts.meintRigUseInf = clsAutoTexts.menuRigUseInf.First And lngAu = 0) Then
          If vVAddsRig.IndexOfElem(strValueInf) < 0 Then vVAddsRig.AddElem(strValueInf, True)
        Else

          'Inf in Text umwandeln und prüfen, ob er mit "syn:" beginnt.
          vRTF = New clsRTF
          vRTF.Clear()
          vRTF.FromVocFormat(strValueInf, "", False, True, vStys)
          vRTF.Trim()
          strText = vRTF.mstrText
          vRTF.Dispose()

          If Not StrBeginsWith(strText, "syn:", True) Then Continue For

          'Synonyme gesondert eintragen
          strSyn = Split(Mid(strText, "syn:".Length + 1), ",")

          If strSyn IsNot Nothing AndAlso strSyn.Length <> 0 Then
            For lngAu2 = 0 To strSyn.Length - 1
              strValue = strSyn(lngAu2)
              strValue = Trim(strValue)
              If Not String.IsNullOrEmpty(strValue) Then
                If vVAddsRig.IndexOfElem(strValue) < 0 Then vVAddsRig.AddElem(strValue, True)
              End If
            Next lngAu2
          End If
        End If
      Next lngAu
    End If

  End Sub
  ''' <summary>
  ''' Reverse of AddAutoText: recomputes the autotext results for the current text and removes the
  ''' elements that match them. Only Normal and Form lines are handled, and nothing is computed when
  ''' the target list is already empty. For Rig and Puz only the text is compared, so a manually
  ''' added element equal to a result is removed too.
  ''' </summary>
  Friend Sub DelAutoText(ByVal vAutoTexts As clsAutoTexts, ByVal veintAutoTextType As clsAutoText.menuAutoType, ByVal vStys As clsStys)

    'Aus dem Text der Linie wird der Autotext ermittelt.
    'Gab es einen Treffer, so wird das Ergebnis gelöscht.

    Dim lngIEU As Int32
    Dim strErg() As String
    Dim strEU As String
    Dim vADT As clsVAddType = Nothing
    Dim vMDT As clsVMedType = Nothing
    Select Case meintType
      Case menuType.Normal, menuType.Form
        'Default-Behandlung -> ausführen
      Case menuType.Comment, menuType.GeneralComment
        'Kein Aud/Pic/Vid/Txt/Rig -> nicht ausführen
        Exit Sub
      Case Else
        Exit Sub
    End Select

    Select Case veintAutoTextType
      Case clsAutoText.menuAutoType.Rig
        If Not mVAdds.HasRig Then Exit Sub
      Case clsAutoText.menuAutoType.Puz
        If Not mVAdds.HasPuz Then Exit Sub
      Case clsAutoText.menuAutoType.Aud
        If Not mVMeds.HasAud Then Exit Sub
      Case clsAutoText.menuAutoType.Pho
        If Not mVMeds.HasPho Then Exit Sub
      Case clsAutoText.menuAutoType.Pic
        If Not mVMeds.HasPic Then Exit Sub
      Case clsAutoText.menuAutoType.Vid
        If Not mVMeds.HasVid Then Exit Sub
      Case clsAutoText.menuAutoType.Txt
        If Not mVMeds.HasTxt Then Exit Sub
      Case Else
        UnexpectedCase("")
    End Select

    strErg = vAutoTexts.AutoText(IsPhr, veintAutoTextType).Result(mstrText, vStys)
    If strErg Is Nothing OrElse strErg.Length = 0 Then Exit Sub

    ' These list indexes match AddAutoText: adds 1 = Rig and 4 = Puz; meds 0 = Aud, 1 = Pic, 2 =
    ' Vid, 3 = Txt and 4 = Pho.
    Select Case veintAutoTextType
      Case clsAutoText.menuAutoType.Rig
        vADT = mVAdds.mType(1)
      Case clsAutoText.menuAutoType.Puz
        vADT = mVAdds.mType(4)
      Case clsAutoText.menuAutoType.Aud
        vMDT = mVMeds.mType(0)
      Case clsAutoText.menuAutoType.Pho
        vMDT = mVMeds.mType(4)
      Case clsAutoText.menuAutoType.Pic
        vMDT = mVMeds.mType(1)
      Case clsAutoText.menuAutoType.Vid
        vMDT = mVMeds.mType(2)
      Case clsAutoText.menuAutoType.Txt
        vMDT = mVMeds.mType(3)
      Case Else
        UnexpectedCase("")
    End Select

    Select Case veintAutoTextType
      Case clsAutoText.menuAutoType.Rig, clsAutoText.menuAutoType.Puz

        'Bei Rig/Puz kann ein Element mehrfach vorkommen
        Dim blnFound As Boolean
        ' Style references are stripped from the results once, up front. Each element is then
        ' compared exactly first and, failing that, ignoring style differences.
        Dim strEUNoRef(strErg.Length - 1) As String
        Dim strEUNoRefIEU As String
        Dim lngIVE As Int32
        Dim strVENoRef As String

        For lngIEU = 0 To strErg.Length - 1
          'Stylerefs aus Autotexts entfernen
          strEUNoRef(lngIEU) = NoStyRefs(strErg(lngIEU))
        Next lngIEU

        lngIVE = 0
        ' The loop bound is read again on each pass because the list shrinks as matches are
        ' deleted.
        Do While lngIVE < vADT.mintNElem

          blnFound = False

          For Each strEU In strErg
            If vADT.mElem(lngIVE).mstrText = strEU Then
              'exakt gefunden
              blnFound = True
              Exit For
            End If
          Next strEU

          If Not blnFound Then
            'Vergleich ohne StyleRefs
            strVENoRef = NoStyRefs(vADT.mElem(lngIVE).mstrText)

            For Each strEUNoRefIEU In strEUNoRef
              If strVENoRef = strEUNoRefIEU Then
                blnFound = True
                Exit For
              End If
            Next strEUNoRefIEU

          End If
          If blnFound Then
            vADT.DelElem(lngIVE)
          Else
            lngIVE = lngIVE + 1     'Wenn was gelöscht wurde wird gleiches Arrayfeld erneut geprüft
          End If
        Loop

      Case clsAutoText.menuAutoType.Aud, clsAutoText.menuAutoType.Pho, clsAutoText.menuAutoType.Pic, clsAutoText.menuAutoType.Vid, clsAutoText.menuAutoType.Txt

        'Bei Med-Autotexts kommen Elem eines Types nicht mehrfach vor

        For Each strEU In strErg
          lngIEU = vMDT.IndexOfElem(strEU)
          If lngIEU >= 0 Then vMDT.DelElem(lngIEU)
        Next strEU
      Case Else
        UnexpectedCase("")
    End Select

  End Sub
  ''' <summary>
  ''' Applies the same deletion to meds, adds and every gap, so the line's gaps are handled along
  ''' with its own blocks.
  ''' </summary>
  Friend Sub DelMedType(ByVal veintMedType As genuMT, Optional ByVal vblnTransformHomographs As Boolean = False)
    mVMeds.DelMedType(veintMedType, vblnTransformHomographs)
    mVAdds.DelMedType(veintMedType, vblnTransformHomographs)
    For lngAu As Int32 = 0 To mintNVGap - 1
      mVGap(lngAu).DelMedType(veintMedType, vblnTransformHomographs)
    Next lngAu
  End Sub
  ''' <summary>
  ''' Builds a display label: the optional language plus ', ', a type word from Ty, and mintNum
  ''' formatted by CultStr. General comments get no number, and a type outside the enum returns only
  ''' the language part. Word lines and sentence lines use different label sets.
  ''' </summary>
  Friend Function Description(Optional ByVal vstrLang As String = "") As String

    If Not String.IsNullOrEmpty(vstrLang) Then vstrLang = vstrLang & ", "

    If Me.IsWrd Then
      'Wörter
      Select Case meintType
        Case menuType.Normal : Return vstrLang & Ty("Wort§05763§") & " " & CultStr(mintNum)
        Case menuType.Comment : Return vstrLang & Ty("W{{ort}}-Anm{{erkung}}§05764§") & " " & CultStr(mintNum)
        Case menuType.GeneralComment : Return vstrLang & Ty("W{{ort}}-Anm{{erkung}}§05765§")
        Case menuType.Form : Return vstrLang & Ty("Form§05766§") & " " & CultStr(mintNum)
        Case Else : Return vstrLang
      End Select
    Else
      'Sätze
      Select Case meintType
        Case menuType.Normal : Return vstrLang & Ty("Satz{{max. 3-4 Buchstaben}}§05767§") & " " & CultStr(mintNum)
        Case menuType.Comment : Return vstrLang & Ty("S{{atz}}-Anm{{erkung}}§05768§") & " " & CultStr(mintNum)
        Case menuType.GeneralComment : Return vstrLang & Ty("S{{atz}}-Anm{{erkung}}§05769§")
        Case menuType.Form : Return vstrLang & Ty("Übung§05770§") & " " & CultStr(mintNum)
        Case Else : Return vstrLang
      End Select
    End If

  End Function
  ''' <summary>
  ''' Nothing for the first line. Relies on the parent's IndexOf and its mVLin array.
  ''' </summary>
  Friend ReadOnly Property PreviousVLin() As clsVLin
    Get
      Dim lngListIndex As Int32
      lngListIndex = mParentEntry.IndexOf(Me)
      If lngListIndex - 1 >= 0 Then
        Return mParentEntry.mVLin(lngListIndex - 1)
      Else
        Return Nothing
      End If

    End Get
  End Property
  ''' <summary>
  ''' Nothing for the last line, checked against the parent's mintNVLin count.
  ''' </summary>
  Friend ReadOnly Property NextVLin() As clsVLin
    Get

      Dim lngListIndex As Int32

      lngListIndex = mParentEntry.IndexOf(Me)
      If lngListIndex + 1 < mParentEntry.mintNVLin Then
        Return mParentEntry.mVLin(lngListIndex + 1)
      Else
        Return Nothing
      End If

    End Get
  End Property
  ''' <summary>
  ''' Replaces the body text and reconciles its gap references with mVGap. The first use of an
  ''' existing number keeps that gap; a repeated number gets a copy under a new number; a number not
  ''' yet in mVGap gets a new empty gap. rblnNewGapsCreated is only ever set to True, so the caller
  ''' must initialize it. Gaps the new text no longer references stay in mVGap.
  ''' </summary>
  Friend Sub SetNewText(ByVal vstrNewText As String, ByRef rblnNewGapsCreated As Boolean)

    'rblnNewGapsCreated wird true, wenn neue Gaps entstehen

    Dim blnNewGapsInThisDBNum As Boolean
    Dim lngGapNumber As Int32
    Dim lngOldNVGap As Int32
    Dim lngPosEnd As Int32
    Dim lngPosStart As Int32
    Dim lngReplace As Int32
    Dim blnReplace() As Boolean

    'Hinzugekommene Gaps erkennen, bereits vorhandene übernehmen
    If InStr(vstrNewText, "[gap") > 0 Then

      lngOldNVGap = mintNVGap

      ' Marks which existing gap numbers the new text has already claimed. With no gaps this is an
      ' empty array and every reference counts as new.
      ReDim blnReplace(mintNVGap - 1)

      lngPosStart = 0
      Do

        lngPosStart = InStr(lngPosStart + 1, vstrNewText, "[gap")
        If lngPosStart = 0 Then Exit Do

        lngPosStart = lngPosStart + "[gap".Length

        lngPosEnd = InStr(lngPosStart, vstrNewText, "]")
        If lngPosEnd = 0 Then
          SyntaxError()
          Exit Do
        End If

        lngGapNumber = DataInt(Mid(vstrNewText, lngPosStart, lngPosEnd - lngPosStart), 0)

        blnNewGapsInThisDBNum = False
        lngReplace = -1

        ' Example: with two old gaps, '[gap0]a[/gap] [gap0]b[/gap] [gap5]c[/gap]' keeps gap 0. The
        ' second reference becomes [gap2] holding a copy of gap 0, and [gap5] becomes [gap3] with
        ' a new empty gap.
        If lngGapNumber >= lngOldNVGap Then
          'neues Gap
          blnNewGapsInThisDBNum = True
        ElseIf blnReplace(lngGapNumber) Then
          'Gap wird bereits verwendet -> Kopie anlegen
          blnNewGapsInThisDBNum = True
          lngReplace = lngGapNumber
        Else
          blnReplace(lngGapNumber) = True
        End If

        If blnNewGapsInThisDBNum Then

          rblnNewGapsCreated = True

          ' blnReplace grows with the new gap so its slot exists and is already marked as used.
          ReDim Preserve blnReplace(mintNVGap)
          blnReplace(mintNVGap) = True
          'Gap-Nummer im Text ersetzen
          vstrNewText = Left(vstrNewText, lngPosStart - 1) & DataStr(mintNVGap) & Mid(vstrNewText, lngPosEnd)

          ReDimVGap(mintNVGap)
          ' mVGap was grown to hold the new index just above. The copy is built by parsing again
          ' the serialized form of gap lngReplace.
          If lngReplace >= 0 Then
            'Kopie des bestehenden Gaps
            Me.mVGap(mintNVGap) = New clsVGap(Me, Me.mVGap(lngReplace).ToStringV(), 0, Me.ParentEntry.mblnBlankLines, Me.IsPhr)
          Else
            'Neues Gap
            Me.mVGap(mintNVGap) = New clsVGap(Me, "", 0, Me.ParentEntry.mblnBlankLines, Me.IsPhr)
          End If
          mintNVGap = mintNVGap + 1

        End If

      Loop

    End If

    mstrText = vstrNewText

  End Sub
  ''' <summary>
  ''' Stores the value as given; SepTextAndText and ToStringV add the [sep] tags around it.
  ''' </summary>
  Friend Sub SetNewSepText(ByVal vstrNewSepText As String)

    mstrSepText = vstrNewSepText

  End Sub
  ''' <summary>
  ''' Key text for comparing lines: the separator plus the body text passed through NoStyRefs,
  ''' NoGapRefs and NoSort. The key is built differently only when that text is empty and the meds
  ''' hold something other than Pho. It then joins, with single spaces, the texts of the
  ''' non-autotext med elements, Pho excluded.
  ''' </summary>
  Friend ReadOnly Property HashText() As String
    Get

      Dim lngAu As Int32
      Dim lngI2 As Int32
      Dim eintMT As genuMT
      Dim strNoGapRefsNoStyRefs As String
      Dim strbResult As System.Text.StringBuilder
      Dim vMT As clsVMedType
      Dim vME As clsVMedElem

      'Zuerst Gap- und StyleRefs beseitigen
      strNoGapRefsNoStyRefs = NoSort(NoGapRefs(NoStyRefs(mstrText)))
      If Not String.IsNullOrEmpty(strNoGapRefsNoStyRefs) OrElse Not mVMeds.HasAnythingButPho Then
        Return mstrSepText & strNoGapRefsNoStyRefs
      End If

      'Ohne Text: Texte der Meds (außer Pho, ohne Autotexte) verwenden
      strbResult = New System.Text.StringBuilder
      ' Walks med types 0 to 4, using the index both for mVMeds.mType and as a genuMT value to
      ' exclude Pho.
      For lngAu = 0 To 4
        eintMT = CType(lngAu, genuMT)
        If eintMT <> genuMT.Pho Then
          vMT = mVMeds.mType(lngAu)
          If vMT.HasElem Then
            For lngI2 = 0 To vMT.mintNElem - 1
              vME = vMT.mElem(lngI2)
              If vME.mblnIsAutoText Then Continue For
              If strbResult.Length > 0 Then strbResult.Append(" ")
              strbResult.Append(vME.mstrText)
            Next lngI2
          End If
        End If
      Next lngAu

      Return mstrSepText & strbResult.ToString

    End Get
  End Property
  ''' <summary>
  ''' Word lines use the Wrd context; every other line uses Phr.
  ''' </summary>
  Friend ReadOnly Property DefStyContext() As clsVF.menuDefStyContext
    Get
      If IsWrd() Then
        Return clsVF.menuDefStyContext.Wrd
      Else
        Return clsVF.menuDefStyContext.Phr
      End If
    End Get
  End Property
  Friend ReadOnly Property HasAdds() As Boolean
    Get
      Return mVAdds.HasAnything
    End Get
  End Property
  ''' <summary>
  ''' Restyles mstrText so that a leading keyword prefix from vstrAutoTextRigPrefix stays in normal
  ''' text style, an optional sort mark follows it, and every remaining normal-styled character
  ''' becomes bold. Returns True, and rewrites mstrText, only when a style or the sort mark changed.
  ''' The ByRef style indexes are filled from vStys when negative, so callers can pass the same
  ''' variables again to skip the lookup.
  ''' </summary>
  Friend Function StyBoldForKeyword(ByVal vStys As clsStys, ByVal vstrAutoTextRigPrefix() As String, Optional ByRef rintStyIndTextNormal As Int32 = -1, Optional ByRef rintStyIndTextBold As Int32 = -1, Optional ByRef rintStyIndGrammarNormal As Int32 = -1, Optional ByVal vblnMayInsertSort As Boolean = True) As Boolean

    'Prüft anhand der Rig-Präfixe, ob die Stylesequenz des Textes geändert werden muß:
    'Präfix normal, Rest fett, ggf. Sortiermarke einfügen.
    'Rückgabewert = True, wenn der Text geändert wurde
    Dim blnChanged As Boolean
    Dim blnHasInitSort As Boolean
    Dim blnHomophons As Boolean
    Dim lngI1 As Int32
    Dim strKeyword As String
    Dim vRTF As clsRTF
    Dim vAutoTextBit As clsAutoTextBit

    If rintStyIndTextNormal < 0 Then rintStyIndTextNormal = vStys.StyIndTextNormal
    If rintStyIndTextBold < 0 Then rintStyIndTextBold = vStys.StyIndTextBold
    If rintStyIndGrammarNormal < 0 Then rintStyIndGrammarNormal = vStys.StyIndGrammarNormal

    vRTF = New clsRTF
    ' vRTF.mstrSty holds one character per text character, whose code is the style index. That is
    ' why styles are compared below through ChrW and SecureAscW.
    vRTF.FromVocFormat(mstrText, "", True, False, vStys)

    blnChanged = False

    ' An existing '[srt]' in the text prevents a second sort mark.
    blnHasInitSort = InStr(mstrText, "[srt]") > 0

    If vRTF.IsEmpty Then vRTF.Dispose() : Return False

    'Einleitende Zeichen überspringen
    For lngI1 = 1 To mstrText.Length
      ' Leading characters whose style has mblnAutoRigDel set are skipped. lngI1 ends at the first
      ' 1-based position that is not, or past the end when all are.
      If Not vStys.ValidSty(SecureAscW(Mid(vRTF.mstrSty, lngI1, 1), 0)).mblnAutoRigDel Then Exit For
    Next
    If lngI1 > mstrText.Length Then vRTF.Dispose() : Return False

    blnHomophons = False
    ' These exact phrases skip the prefix step, so normal-styled characters from the first
    ' non-skipped position on are simply bolded. 'to take away' and 'to go' match but set nothing,
    ' so for them the prefix step still runs.
    Select Case vRTF.mstrText

      'Pronomina
      Case "der hier", "die hier", "das hier", "der da", "die da", "das da", "der dort", "die dort", "das dort"
        blnHomophons = True

      Case "to take away", "to go"

      Case "le mieux adv", "le matin adv", "le soir adv", "le plus souvent adv"
        blnHomophons = True

      Case "el mismo adj", "el otro día adv"
        blnHomophons = True
    End Select

    strKeyword = ""
    If Not blnHomophons And Not (vstrAutoTextRigPrefix Is Nothing) AndAlso vstrAutoTextRigPrefix.Length > 0 Then
      For Each strKeyword In vstrAutoTextRigPrefix

        ' The prefix must start exactly at the first non-skipped character and form a whole word.
        If Not StrContainsAt(vRTF.mstrText, lngI1, strKeyword, True, 0) Then Continue For

        vAutoTextBit = New clsAutoTextBit(vRTF, lngI1, strKeyword.Length)

        If Not vAutoTextBit.IsWholeWord(False) Then Continue For

        'Präfix als ganzes Wort gefunden
        Dim lngI1It0Sty As Int32
        Dim lngUbe As Int32
        lngI1It0Sty = lngI1
        ' lngI1 moves to the start of what follows the prefix. lngUbe is the span from the prefix
        ' start to that point.
        lngI1 = vAutoTextBit.StartOfNextBit
        lngUbe = lngI1 - lngI1It0Sty

        ' When the prefix runs to the end, or everything after it is in grammar style, lngI1 goes
        ' back to the prefix start, so the bolding below begins at the prefix itself.
        If lngI1 > vRTF.Length Then
          'Präfix reicht bis zum Ende
          lngI1 = lngI1It0Sty
          Exit For
        End If

        If vRTF.GetStyle(lngI1, vRTF.Length + 1 - lngI1) = rintStyIndGrammarNormal Then
          lngI1 = lngI1It0Sty
          Exit For
        End If

        ' The prefix span is set to the normal text style unless it already has it.
        If Mid(vRTF.mstrSty, lngI1It0Sty, lngUbe) <> New String(ChrW(rintStyIndTextNormal), lngUbe) Then
          vRTF.SetStyle(lngI1It0Sty, lngUbe, rintStyIndTextNormal)
          blnChanged = True
        End If

        ' No sort mark when the caller forbids it or the text already has '[srt]'. lngI1 then
        ' stays after the prefix, so bolding starts there.
        If Not (vblnMayInsertSort And (Not blnHasInitSort)) Then Exit For

        'Sortiermarke einsetzen
        vRTF.InsertSort(lngI1, rintStyIndTextNormal)
        ' lngI1 moves past the one-character mark, so the mark itself stays normal.
        lngI1 = lngI1 + "°".Length
        blnChanged = True

        'Nur der erste Treffer zählt
        Exit For
      Next
    End If
    ' Example with prefix 'to' and text 'to run': 'to' stays normal, the sort mark follows, and
    ' every normal character of 'run' after the mark becomes bold. Characters in other styles keep
    ' their style.
    If InStr(lngI1, vRTF.mstrSty, ChrW(rintStyIndTextNormal)) > 0 Then
      'Rest des Textes fett setzen
      vRTF.mstrSty = Left(vRTF.mstrSty, lngI1 - 1) & SReplace(Mid(vRTF.mstrSty, lngI1), ChrW(rintStyIndTextNormal), ChrW(rintStyIndTextBold), False)
      blnChanged = True
    End If

    ' Converted back only when something changed, so an unchanged line keeps its exact stored
    ' text.
    If blnChanged Then Me.mstrText = vRTF.ToVocFormat(vStys, True, False, False)

    vRTF.Dispose()

    Return blnChanged

  End Function
  ''' <summary>
  ''' Takes the text after the first '[srt]', with the style in force at that marker put in front so
  ''' the text keeps its styling. It then applies the Puz autotext of the entry's language with
  ''' False as the phrase flag, keeping the first result or, if there is none, that text. Finally
  ''' ExtractLemmaCoreRemoveWords strips the language's function words.
  ''' </summary>
  Friend Function ExtractLemmaCore(ByVal vVF As clsVF) As String

    'Nach erstem "srt"-Tag in der Linie suchen
    Dim lngIStartPos As Int32
    Dim strIKey() As String
    Dim strResult As String
    Dim strText As String

    strText = mstrText

    lngIStartPos = InStr(strText, "[srt]")
    If lngIStartPos > 0 Then
      Dim strSrtStyle As String
      strSrtStyle = StyleAt(strText, lngIStartPos, "")
      strText = Mid(strText, lngIStartPos + "[srt]".Length)
      If Not String.IsNullOrEmpty(strSrtStyle) Then strText = clsSty.Tag(strSrtStyle) & strText
    End If

    ' Only the first Puz result is used when the rule yields several.
    strIKey = vVF.mAutoTexts(mParentEntry.mintILang).AutoText(False, clsAutoText.menuAutoType.Puz).Result(strText, vVF.StysCommon)
    If strIKey Is Nothing OrElse strIKey.Length = 0 Then
      strResult = strText
    Else
      strResult = strIKey(0)
    End If

    Return ExtractLemmaCoreRemoveWords(strResult, vVF.Lang(mParentEntry.mintILang).ISOLang)

  End Function
  ''' <summary>
  ''' Normalizes a key for its language. Style and gap references are removed and non-breaking
  ''' spaces (U+00A0) become plain spaces. Language-specific leading words and placeholder words are
  ''' then removed in the listed order, and the result is trimmed. Order matters: 'to be ' is tried
  ''' before 'to ', since removing 'to ' first would leave 'be '.
  ''' </summary>
  Friend Shared Function ExtractLemmaCoreRemoveWords(ByVal vstrIKey As String, ByVal vISOLang As clsISOLang) As String

    vstrIKey = NoGapRefs(NoStyRefs(vstrIKey))
    vstrIKey = SReplace(vstrIKey, ChrW(&HA0), " ", False) 'geschütztes Leerzeichen durch normales Leerzeichen ersetzen

    If vISOLang.IsGerman Then

      vstrIKey = NoSuffix(vstrIKey, " sein", False)
      vstrIKey = NoSuffix(vstrIKey, " werden", False)
      vstrIKey = NoPrefix(vstrIKey, "sich ", False)
      vstrIKey = NoPrefix(vstrIKey, "der ", False)
      vstrIKey = NoPrefix(vstrIKey, "die ", False)
      vstrIKey = NoPrefix(vstrIKey, "das ", False)
      vstrIKey = ExtractLemmaCoreRemoveWord(vstrIKey, "jd")
      vstrIKey = ExtractLemmaCoreRemoveWord(vstrIKey, "j-m")
      vstrIKey = ExtractLemmaCoreRemoveWord(vstrIKey, "j-n")
      vstrIKey = ExtractLemmaCoreRemoveWord(vstrIKey, "j-s")
      vstrIKey = ExtractLemmaCoreRemoveWord(vstrIKey, "etw.")
      vstrIKey = ExtractLemmaCoreRemoveWord(vstrIKey, "etw")

    ElseIf vISOLang.IsEnglish Then

      ' Example: 'to give sb sth' loses 'to '. Then ' sb ' in the middle becomes a single space,
      ' and ' sth' at the end is removed, leaving 'give'.
      vstrIKey = NoPrefix(vstrIKey, "to be ", False)
      vstrIKey = NoPrefix(vstrIKey, "to ", False)
      vstrIKey = ExtractLemmaCoreRemoveWord(vstrIKey, "sb.")
      vstrIKey = ExtractLemmaCoreRemoveWord(vstrIKey, "sb")
      vstrIKey = ExtractLemmaCoreRemoveWord(vstrIKey, "sth.")
      vstrIKey = ExtractLemmaCoreRemoveWord(vstrIKey, "sth")
      vstrIKey = ExtractLemmaCoreRemoveWord(vstrIKey, "s.th")

    ElseIf vISOLang.IsFrench Then

      vstrIKey = NoPrefix(vstrIKey, "être ", False)
      vstrIKey = NoPrefix(vstrIKey, "le ", False)
      vstrIKey = NoPrefix(vstrIKey, "la ", False)
      vstrIKey = NoPrefix(vstrIKey, "le/la ", False)
      vstrIKey = NoPrefix(vstrIKey, "l'", False)
      vstrIKey = NoPrefix(vstrIKey, "les ", False)
      vstrIKey = NoPrefix(vstrIKey, "las ", False)
      vstrIKey = ExtractLemmaCoreRemoveWord(vstrIKey, "qn.")
      vstrIKey = ExtractLemmaCoreRemoveWord(vstrIKey, "qn")
      vstrIKey = ExtractLemmaCoreRemoveWord(vstrIKey, "qc.")
      vstrIKey = ExtractLemmaCoreRemoveWord(vstrIKey, "qc")

    ElseIf vISOLang.IsItalian Then

      vstrIKey = NoPrefix(vstrIKey, "essere ", False)
      vstrIKey = NoPrefix(vstrIKey, "il ", False)
      vstrIKey = NoPrefix(vstrIKey, "la ", False)
      vstrIKey = NoPrefix(vstrIKey, "l'", False)
      vstrIKey = NoPrefix(vstrIKey, "lo ", False)
      vstrIKey = NoPrefix(vstrIKey, "le ", False)
      vstrIKey = NoPrefix(vstrIKey, "gli ", False)
      vstrIKey = ExtractLemmaCoreRemoveWord(vstrIKey, "qu.")
      vstrIKey = ExtractLemmaCoreRemoveWord(vstrIKey, "qu")
      vstrIKey = ExtractLemmaCoreRemoveWord(vstrIKey, "qc.")
      vstrIKey = ExtractLemmaCoreRemoveWord(vstrIKey, "qc")

    ElseIf vISOLang.IsSpanish Then

      vstrIKey = NoPrefix(vstrIKey, "estar ", False)
      vstrIKey = NoPrefix(vstrIKey, "el ", False)
      vstrIKey = NoPrefix(vstrIKey, "la ", False)
      vstrIKey = NoPrefix(vstrIKey, "el/la ", False)
      vstrIKey = NoPrefix(vstrIKey, "los ", False)
      vstrIKey = NoPrefix(vstrIKey, "las ", False)
      vstrIKey = ExtractLemmaCoreRemoveWord(vstrIKey, "alg.")
      vstrIKey = ExtractLemmaCoreRemoveWord(vstrIKey, "alg")
      vstrIKey = ExtractLemmaCoreRemoveWord(vstrIKey, "ac.")
      vstrIKey = ExtractLemmaCoreRemoveWord(vstrIKey, "ac")

    End If
    Return Trim(vstrIKey)

  End Function
  ''' <summary>
  ''' Removes vstrWord as a separate word at the start, in the middle (leaving a single space) or at
  ''' the end. Occurrences attached to other characters, such as 'sbx', are left alone.
  ''' </summary>
  Private Shared Function ExtractLemmaCoreRemoveWord(ByVal vstrIKey As String, ByVal vstrWord As String) As String

    vstrIKey = NoPrefix(vstrIKey, vstrWord & " ", False)
    vstrIKey = SReplace(vstrIKey, " " & vstrWord & " ", " ", False)
    vstrIKey = NoSuffix(vstrIKey, " " & vstrWord, False)

    Return vstrIKey

  End Function
  ''' <summary>
  ''' Inserts gaps into a normal line that has none yet, by finding the words of strKey in the text.
  ''' Pass 1 accepts only whole-word matches. Pass 2 runs only if pass 1 found nothing and also
  ''' accepts near matches; if both fail, spell checking is tried. When vResultLine is given, the
  ''' lowest match score and the gap-marked sentence are stored in vResultLine(Num); that is the
  ''' only case that returns True.
  ''' </summary>
  Friend Function GuessGaps(ByVal vVF As clsVF, ByVal vISOLang As clsISOLang, ByVal vSpelling As clsSpelling, ByVal vdblRequiredSpellCheckResult As Double, ByVal strKey() As String, ByVal vStats As clsZGapGuessingStats, Optional ByVal vResultLine() As clsZGapGuessingLine = Nothing) As Boolean

    'Wörter suchen und ggf. per Spellcheck prüfen
    Dim blnFound As Boolean
    Dim blnInsideWord As Boolean
    Dim intPass As Int32
    Dim intPos As Int32
    Dim intIKey As Int32
    Dim intI3 As Int32
    Dim sngMinScore As Single = Single.MaxValue
    Dim strText As String
    Dim intWordStart As Int32
    Dim intEndPos As Int32
    Dim intFoundPos As Int32
    Dim blnWordFound As Boolean
    Dim intMatchLen As Int32
    Dim sngScore As Single
    Dim strNoStyRefs As String
    Dim intNVGap As Int32
    Dim vGap As clsVGap
    Dim strGapText As String
    Dim strGap As String

    Select Case meintType
      Case menuType.Comment, menuType.GeneralComment, menuType.Form
        'Bei diesen Linientypen ist kein Gap einzufügen
        Return False
    End Select

    ' The sentence counter rises for every normal line looked at, even one then rejected as empty
    ' or already gapped.
    If vStats IsNot Nothing Then vStats.mintSentCount += 1

    strText = mstrText

    ' Empty lines are rejected before any text is changed.
    If String.IsNullOrEmpty(strText) Then Return False

    If InStr(strText, "[gap") > 0 Then
      'Es sind bereits Lücken vorhanden. Keine neuen mehr anlegen!
      Return False
    End If

    ' Each pass rescans the whole current text from the start.
    For intPass = 1 To 2         '1. Durchgang: ganze Wörter, 2. Durchgang: auch Teilübereinstimmungen

      blnFound = False
      intPos = 0
      blnInsideWord = False

      ' intPos is a 0-based index into strText. Mid and StrContainsAt get the 1-based intWordStart
      ' = intPos + 1.
      Do While intPos < strText.Length

        ' A tag is skipped whole, so no word inside it is matched. The 1-based position of ']'
        ' equals the 0-based index of the next character, so scanning resumes right after the tag.
        If strText.Chars(intPos) = "["c Then
          'Kein Wort innerhalb eines Tags
          intFoundPos = InStr(intPos + 1, strText, "]")
          If intFoundPos = 0 Then
            'Syntaxfehler
            UnexpectedCase("")
            Exit Do
          End If
          intPos = intFoundPos
          blnInsideWord = False

        ElseIf Not Char.IsLetterOrDigit(strText.Chars(intPos)) Then
          'kein Wortanfang
          blnInsideWord = False
          intPos = intPos + 1

        ElseIf blnInsideWord Then
          intPos = intPos + 1

        Else
          'Wortanfang an Pos. intPos
          blnInsideWord = True

          ' A word start is a letter or digit that follows a non-word character, a tag or the
          ' start of the text.
          intWordStart = intPos + 1

          For intIKey = 0 To strKey.Length - 1

            strNoStyRefs = strKey(intIKey)
            blnWordFound = False

            ' Keys are tried at each word start in strKey order; the first accepted key ends the
            ' search at this position.
            If StrContainsAt(strText, intWordStart, strNoStyRefs, False, intMatchLen) Then

              ' intEndPos is the 1-based position after the match, so Chars(intEndPos - 1) is the
              ' character that follows it.
              intEndPos = intWordStart + strNoStyRefs.Length

              If intEndPos > strText.Length Then
                blnWordFound = True
                sngScore = 100

              ElseIf Not Char.IsLetterOrDigit(strText.Chars(intEndPos - 1)) Then
                blnWordFound = True
                sngScore = 100

              ElseIf intPass = 2 Then

                'Treffer nur, wenn der Suchtext min. 66% des Wortes ausmacht
                Do While intEndPos <= strText.Length AndAlso Char.IsLetterOrDigit(strText.Chars(intEndPos - 1))
                  intEndPos = intEndPos + 1
                Loop

                ' Prefix match in pass 2: the key must cover at least CInt(66% of the word).
                ' Example: key 'walk' in 'walked' (6 letters) needs 4 ≥ CInt(3.96) = 4. It is
                ' accepted with score 4 / 6 * 100 ≈ 66.7.
                If strNoStyRefs.Length >= CInt((intEndPos - intWordStart) * 0.66) Then
                  blnWordFound = True
                  sngScore = CSng(strNoStyRefs.Length / (intEndPos - intWordStart) * 100)
                End If

              End If

            ElseIf intPass <> 1 AndAlso intMatchLen > CInt(strNoStyRefs.Length * 0.66) Then
              'Teilübereinstimmung
              blnWordFound = True
              ' Partial match: StrContainsAt must report more than CInt(66% of the key) matching
              ' characters, so a 7-letter key needs at least 6 (CInt(4.62) = 5). The gap then
              ' extends to the end of the word in the text.
              sngScore = CSng(intMatchLen / strNoStyRefs.Length * 100)
              intEndPos = intWordStart + intMatchLen
              Do While intEndPos <= strText.Length AndAlso Char.IsLetterOrDigit(strText.Chars(intEndPos - 1))
                intEndPos = intEndPos + 1
              Loop
            End If

            If blnWordFound Then

              'Lücke einfügen
              strGapText = Mid(strText, intWordStart, intEndPos - intWordStart)
              ' The gap is built from the matched text itself, and the text gets the matching
              ' '[gapN]...[/gap]' wrapper, so indexes stay in step with AddVGap.
              vGap = New clsVGap(Me, strGapText, -1, False, True)
              intNVGap = AddVGap(vGap)
              strGap = "[gap" & DataStr(intNVGap) & "]" & strGapText & "[/gap]"

              strText = Left(strText, intWordStart - 1) & strGap & Mid(strText, intEndPos)

              ' Scanning continues just after the inserted gap, so its own content is not matched
              ' again.
              intPos = intWordStart + strGap.Length - 1

              sngMinScore = MinSng(sngMinScore, sngScore)

              If Not blnFound Then
                blnFound = True
                If vStats IsNot Nothing Then vStats.mintFoundCount += 1
              End If
              Continue Do
            End If

          Next intIKey

          intPos = intPos + 1

        End If

      Loop

      If blnFound Then Exit For

    Next intPass


    If Not blnFound Then
      'Kein Wort gefunden. Spellcheck durchführen
      strText = GuessGaps_UseSpellCheck(strText, strKey, vVF, vISOLang, sngMinScore, vSpelling, vStats, vdblRequiredSpellCheckResult)
    End If

    ' mstrText is written even when nothing was found; in that case it is unchanged.
    mstrText = strText

    ' A score never set means no match was recorded; it is reported as 0.
    If sngMinScore = Single.MaxValue Then sngMinScore = 0

    If vResultLine Is Nothing Then
      'Kein Ergebnis zu übergeben
    Else

      'Lücken mit [ und ] markieren
      strText = RemoveBr(strText)
      ' For the result display, gap tags become plain brackets, so '[gap0]run[/gap]' shows as
      ' '[run]'.
      For intI3 = 0 To mintNVGap - 1
        strText = SReplace(strText, "[gap" & DataStr(intI3) & "]", "[", False)
      Next intI3
      strText = SReplace(strText, "[/gap]", "]", False)

      ' Result rows are indexed by line number and columns by the entry's language index, so lines
      ' with the same Num in different languages share a row.
      If vResultLine(Me.Num) Is Nothing Then vResultLine(Me.Num) = New clsZGapGuessingLine
      With vResultLine(Me.Num)
        .mstrSent(mParentEntry.mintILang) = strText
        .msngScore(mParentEntry.mintILang) = sngMinScore
      End With

      Return True

    End If

    Return False

  End Function
  ''' <summary>
  ''' Fallback for GuessGaps. Splits the sentence into words and scores every word of every key
  ''' against every sentence word with vSpelling.Check. The key with the best average is chosen, and
  ''' each run of consecutive sentence words scoring above 45 becomes one gap. Returns the sentence
  ''' unchanged when the best average does not exceed vdblRequiredSpellCheckResult. rsngMinScore
  ''' drops to the worst word score of the chosen key.
  ''' </summary>
  Private Function GuessGaps_UseSpellCheck(ByVal vstrSent As String, ByVal vstrKey() As String, ByVal vVF As clsVF, ByVal vISOLang As clsISOLang, ByRef rsngMinScore As Single, ByVal vSpelling As clsSpelling, ByVal vStats As clsZGapGuessingStats, ByVal vdblRequiredSpellCheckResult As Double) As String

    ' Per-word score a sentence word must exceed to be taken into a gap.
    Const sngToleratedFailureFactor As Single = 45

    Dim blnIn As Boolean
    Dim blnFoundValid() As Boolean
    Dim dblBestResult As Double
    Dim lngISent As Int32
    Dim lngIStart As Int32
    Dim lngInp As Int32
    Dim lngIChar As Int32
    Dim lngIOut As Int32
    Dim lngIWord As Int32
    Dim lngISentWord As Int32
    Dim lngNWord As Int32
    Dim intPosWordStarts() As Int32 = Nothing
    Dim intPosWordEnds() As Int32 = Nothing
    Dim vBestKey As clsZGapGuessingKey
    Dim vKey() As clsZGapGuessingKey
    Dim strOrgVal As String
    Dim vInput As clsFillIn
    Dim vKeyHere As clsZGapGuessingKey
    Dim vRightToken As clsFillIns
    Dim sngResult As Single
    Dim strTokenValue As String
    Dim intFoundWordPosGap As Int32
    Dim lngWordInVLinIdxStart As Int32
    Dim lngWordInVLinIdxEnd As Int32
    Dim vGap As clsVGap
    Dim strFoundWordRel As String
    Dim strNewGap As String

    'Alle Wörter ermitteln (Positionen 1-basiert, Ende exklusiv)
    lngNWord = 0
    blnIn = False
    ' Words are maximal runs of letters and digits, tag text included. The arrays are 1-based with
    ' index 0 unused; starts are 1-based and ends exclusive. Example: 'I go' gives word 1 at 1..2
    ' and word 2 at 3..5.
    For lngIChar = 0 To vstrSent.Length - 1
      If Not Char.IsLetterOrDigit(vstrSent.Chars(lngIChar)) Then
        blnIn = False
      ElseIf blnIn Then
        'Wortende erhöhen
        intPosWordEnds(lngNWord) = lngIChar + 2
      Else
        'Neues Wort beginnt
        blnIn = True
        lngNWord = lngNWord + 1
        ReDim Preserve intPosWordStarts(lngNWord), intPosWordEnds(lngNWord)
        intPosWordStarts(lngNWord) = lngIChar + 1
        intPosWordEnds(lngNWord) = lngIChar + 2
      End If
    Next lngIChar

    'Alle Bedeutungsteile testen
    ReDim vKey(vstrKey.Length - 1)
    ' Each key string is wrapped in a clsZGapGuessingKey, whose mstrWord, mintNWord and
    ' best-result arrays are used below.
    For lngIOut = 0 To vstrKey.Length - 1
      vKey(lngIOut) = New clsZGapGuessingKey(vstrKey(lngIOut))
    Next lngIOut

    dblBestResult = Double.MinValue
    vBestKey = Nothing
    For lngIOut = 0 To vstrKey.Length - 1

      vInput = New clsFillIn(Me.mParentEntry.mintILang, clsFillIn.menuType.Input)
      strOrgVal = vstrKey(lngIOut)
      vKeyHere = vKey(lngIOut)
      If vKeyHere.mintNWord <> 0 Then
        vKeyHere.ResetBestResult()

        For lngIWord = 0 To vKeyHere.mintNWord - 1
          'Für jedes Wort des Bedeutungsteils
          vRightToken = New clsFillIns(Nothing)
          ' Each key word becomes the single expected answer (minimum and maximum of one right
          ' answer) that each sentence word is checked against.
          vRightToken.AddFillRight(New clsFillRight(vKeyHere.mstrWord(lngIWord), Nothing, lngIWord + 1, False), False, 1)

          vInput.mintRightMin = 1
          vInput.mintRightMax = 1

          'Über alle Wörter des Satzes
          For lngISentWord = 1 To lngNWord

            strTokenValue = Mid(vstrSent, intPosWordStarts(lngISentWord), intPosWordEnds(lngISentWord) - intPosWordStarts(lngISentWord))
            sngResult = vSpelling.Check(strTokenValue, vRightToken, vInput, vISOLang, 0, vVF.StysCommon, True, False, False, "")

            ' Only the best-scoring sentence word is kept per key word. Because the comparison is
            ' strict, the earlier word wins a tie.
            If sngResult > vKeyHere.msngBestResult(lngIWord) Then
              vKeyHere.msngBestResult(lngIWord) = sngResult
              vKeyHere.mintBestSentWord(lngIWord) = lngISentWord
            End If
          Next lngISentWord
        Next lngIWord

        ' Keys are compared by average word score, and the first key keeps a tie.
        If vKeyHere.AverageResult > dblBestResult Then
          dblBestResult = vKeyHere.AverageResult
          vBestKey = vKeyHere
        End If
      End If

    Next lngIOut

    ' Keys with no words are skipped. If every key is skipped, dblBestResult stays at
    ' Double.MinValue and the sentence is returned unchanged.
    If dblBestResult <= vdblRequiredSpellCheckResult Then Return vstrSent

    'Auswerten
    ReDim blnFoundValid(lngNWord)

    ' Several key words may point to the same sentence word, which is then marked only once.
    For lngIWord = 0 To vBestKey.mintNWord - 1
      rsngMinScore = MinSng(rsngMinScore, vBestKey.msngBestResult(lngIWord))

      If vBestKey.msngBestResult(lngIWord) > sngToleratedFailureFactor Then
        blnFoundValid(vBestKey.mintBestSentWord(lngIWord)) = True
      End If

    Next lngIWord

    'Gaps einsetzen
    lngISent = 0
    lngIStart = 0
    ' lngISent adds up how much earlier gap insertions lengthened vstrSent, so the original word
    ' positions stay usable. Example: with valid words 2 and 3 in 'I like red apples', one gap
    ' wraps 'like red', space included, and later positions shift by the length of the added tags.
    Do While lngIStart < lngNWord

      lngIStart = lngIStart + 1

      If blnFoundValid(lngIStart) Then

        'Alle am Stück gefundenen Wörter erkennen
        lngInp = lngIStart + 1

        Do While lngInp <= lngNWord AndAlso blnFoundValid(lngInp)
          lngInp = lngInp + 1
        Loop
        lngInp = lngInp - 1

        lngWordInVLinIdxStart = intPosWordStarts(lngIStart) + lngISent
        lngWordInVLinIdxEnd = intPosWordEnds(lngInp) + lngISent
        strFoundWordRel = Mid(vstrSent, lngWordInVLinIdxStart, lngWordInVLinIdxEnd - lngWordInVLinIdxStart)
        vGap = New clsVGap(Me, strFoundWordRel, -1, False, True)
        intFoundWordPosGap = AddVGap(vGap)
        strNewGap = "[gap" & DataStr(intFoundWordPosGap) & "]" & strFoundWordRel & "[/gap]"
        'Längenänderung durch Gapeinfügen berücksichtigen
        lngISent = lngISent + (strNewGap.Length - strFoundWordRel.Length)
        vstrSent = Left(vstrSent, lngWordInVLinIdxStart - 1) & strNewGap & Mid(vstrSent, lngWordInVLinIdxEnd)
        ' Resume after the last word of the run.
        lngIStart = lngInp

      End If
    Loop

    ' Counted whenever the best average passed the threshold, even if no word scored above 45.
    If vStats IsNot Nothing Then vStats.mintFoundCountSpellCheck += 1


    Return vstrSent

  End Function
  ''' <summary>
  ''' Returns the single-string autotext result for the given med type, using IsPhr as the phrase
  ''' flag. Any exception gives an empty string.
  ''' </summary>
  Friend Function AutoTextForMed(ByVal vVF As clsVF, Optional ByVal veintMT As genuMT = genuMT.Aud) As String

    Try
      Return vVF.mAutoTexts(mParentEntry.mintILang).AutoText(IsPhr, veintMT).ResultSingleString(mstrText, vVF.Stys)
    Catch eException As System.Exception
      Return ""
    End Try

  End Function

  ''' <summary>
  ''' Line kinds. Comment and GeneralComment share handling in IsCommentOrGeneralComment, ToStringV
  ''' and the autotext methods; Description gives only GeneralComment no number.
  ''' </summary>
  Friend Enum menuType
    Normal = 0
    Comment = 1
    GeneralComment = 2
    Form = 3
  End Enum

End Class
