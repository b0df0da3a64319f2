' Turns one span of dictionary-entry tags, running from a start tag to a last tag, into a display
' caption and into vocabulary lines on a clsEntryBuilder. EnterToVoc drives the conversion. It
' walks the span into an RTF builder, recording where the lemma, the choice and the grammar
' abbreviation begin. It then splits paired-gender nouns, inserts articles or "to", resolves
' angle-bracketed parts according to clsDictOpt, shortens reflexive verbs and adds the resulting
' lines. The instance fields meintPOS, meintGender, meintNumber and mstrPOS are set by
' EnterToVocInferPOS and by the gender-pair split, and are read by EnterToVocInsertArticleOrTo, so
' inference must happen before any article is inserted. The shared sorted string arrays are filled
' once by the shared constructor and serve as lookup tables for grammar hints, part-of-speech
' abbreviations and French h-words.
Option Compare Binary
Option Explicit On
Option Strict On

''' <summary>
''' One line of a block: a tag span plus the grammar facts inferred from it while it is converted.
''' </summary>
Friend Class clsDictEntryXMLLin


#Region "      Member variables"

  ''' <summary>
  ''' Owning block; supplies LangInDict and Block, which steer almost every branch below, and leads
  ''' up to the dictionary entry for EDict, Dict, the language and the numbering style.
  ''' </summary>
  Friend mParentBlock As clsDictEntryXMLBlock
  ''' <summary>
  ''' First tag of the span; every traversal starts here, and it is also passed to UnicodeText as
  ''' the reference tag.
  ''' </summary>
  Friend mStartTag As clsDictEntryXMLTag
  ''' <summary>
  ''' Inclusive end of the span, compared by identity; traversals process this tag and then stop. If
  ''' it is never met, they run until NextTag returns Nothing.
  ''' </summary>
  Friend mLastTag As clsDictEntryXMLTag
  ''' <summary>
  ''' Index of this line in the caller's CheckedListBox; -1 means no item, so EnterToVoc ignores the
  ''' check state.
  ''' </summary>
  Friend mintLstChoiceItem As Integer
  Friend mintPhrNum As Integer
  ''' <summary>
  ''' Literal abbreviation last recognised, such as "m" or "v/t"; the article insertion searches for
  ''' exactly this text at the POS start to delete it.
  ''' </summary>
  Friend mstrPOS As String

#End Region
#Region "      Constructor"

  ''' <summary>
  ''' A new line spans only its start tag (start and last are the same tag) until LastTag is
  ''' assigned. meintNumber is not set here, so it keeps the field default 0, which is
  ''' menuNumber.Sg.
  ''' </summary>
  Friend Sub New(ByVal vParentBlock As clsDictEntryXMLBlock, _
                 ByVal vStartTag As clsDictEntryXMLTag)

    mParentBlock = vParentBlock
    mStartTag = vStartTag
    mLastTag = vStartTag
    mintLstChoiceItem = -1
    mintPhrNum = vStartTag.mintPhrNum
    mstrPOS = ""
    meintPOS = menuPOS.Unknown
    meintGender = menuGender.Unknown

  End Sub

#End Region
#Region "      Properties"

  ''' <summary>
  ''' Extends the span; callers set it as further tags join this line.
  ''' </summary>
  Friend WriteOnly Property LastTag() As clsDictEntryXMLTag
    Set(ByVal Value As clsDictEntryXMLTag)
      mLastTag = Value
    End Set
  End Property
  ''' <summary>
  ''' True when no tag in the span, other than text tags and the sep, num.i, num.1, num.a and br
  ''' tags, exists. The first other non-text tag returns False at once. A span of only separators
  ''' and breaks, or a Nothing start tag, counts as empty.
  ''' </summary>
  Friend ReadOnly Property IsEmpty() As Boolean
    Get
      Dim vobjTag As clsDictEntryXMLTag

      IsEmpty = True
      vobjTag = mStartTag
      While Not (vobjTag Is Nothing)
        If Not vobjTag.IsTextTag Then
          Select Case vobjTag.mstrName
            Case "sep"
            Case "num.i"
            Case "num.1"
            Case "num.a"
            Case "br"
            Case Else
              IsEmpty = False
              Exit Property
          End Select
        End If
        ' Checked after the tag is examined, so the last tag itself is tested.
        If vobjTag Is mLastTag Then Exit Property
        vobjTag = vobjTag.NextTag
      End While

    End Get
  End Property

  ''' <summary>
  ''' Both properties climb block, entry and dictionary entry; their results are passed to every
  ''' UnicodeText call.
  ''' </summary>
  Private ReadOnly Property EDict() As clsEDict
    Get

      EDict = mParentBlock.mParentEntry.mParentDictEntry.EDict

    End Get
  End Property
  Private ReadOnly Property Dict() As clsDict
    Get

      Dict = mParentBlock.mParentEntry.mParentDictEntry.Dict

    End Get
  End Property

#End Region


  '------------------------------------------------------------------------------------------------
  '-                                                                                              -
  '-                                   Choice management                                          -
  '-                                                                                              -
  '------------------------------------------------------------------------------------------------
#Region "      Shortcut"

  ''' <summary>
  ''' Caption of the span for choice lists. When vblnIncludeAllSeps is False, separator tags are
  ''' dropped only while nothing has been appended yet. Example: sep, lemma, sep gives the lemma
  ''' text followed by the second separator. The result is trimmed, and double spaces become single
  ''' ones.
  ''' </summary>
  Default Friend ReadOnly Property ChoiceCapt(ByVal vblnIncludeAllSeps As Boolean) As String
    Get

      Dim vstbCapt As New System.Text.StringBuilder
      Dim vobjTag As clsDictEntryXMLTag

      vobjTag = mStartTag
      While Not (vobjTag Is Nothing)
        ' Appends when all separators are wanted, when text already exists, or when the tag is not
        ' a sep.
        If vblnIncludeAllSeps Or vstbCapt.Length > 0 Or vobjTag.mstrName <> "sep" Then
          vstbCapt.Append(vobjTag.UnicodeText(True, mStartTag, True, True, EDict, Dict))
        End If
        If vobjTag Is mLastTag Then Exit While
        ' A dropped leading sep is left by its next brother, so its child tags (such as its
        ' numbering text) are skipped as well.
        If Not vblnIncludeAllSeps And vstbCapt.Length = 0 And vobjTag.mstrName = "sep" Then
          vobjTag = vobjTag.NextBrotherTag
        ElseIf vobjTag.mstrName = "hom.num" Then
          ' A homograph number contributes its own text, but its subtree is skipped; if its first
          ' child is the last tag, the span ends here instead of running past it.
          If vobjTag.ChildTagCount > 0 And vobjTag.ChildTag(0) Is mLastTag Then Exit While
          vobjTag = vobjTag.NextBrotherTag
        Else
          vobjTag = vobjTag.NextTag
        End If
      End While

      ChoiceCapt = SReplace(Trim(vstbCapt.ToString), "  ", " ", False)

    End Get
  End Property

#End Region

  '------------------------------------------------------------------------------------------------
  '-                                                                                              -
  '-                                    Txt Conversion                                            -
  '-                                                                                              -
  '------------------------------------------------------------------------------------------------
#Region "      EnterToVoc"

  ''' <summary>
  ''' Returns False only when the list box holds this line's item unchecked; otherwise it adds lines
  ''' and returns True. Phase one walks the tags into vRTFBuilder and records positions. Phase two,
  ''' from Now_enter_forms, edits that RTF and hands lines to vEntryBuilder. strRTFEngInfF collects
  ''' the separator text that becomes the prefix of the new line.
  ''' </summary>
  Friend Function EnterToVoc(ByVal vEntryBuilder As clsEntryBuilder, _
                 ByVal lstChoice As CheckedListBox, _
                 ByVal vDictOpt As clsDictOpt, _
                 ByVal vblnAppendToLastLin As Boolean) _
                 As Boolean

    Dim vintArraySize As Integer = 0

    If Not (lstChoice Is Nothing) AndAlso mintLstChoiceItem >= 0 AndAlso Not lstChoice.GetItemChecked(mintLstChoiceItem) Then
      Return False
    End If

    Dim venuType() As clsVLin.menuType
    Dim venuType1 As clsVLin.menuType
    Dim vintStartChar As Integer
    Dim vintEndChar As Integer
    Dim vintInfinitive As Integer
    Dim vintChoiceStart As Integer
    Dim vintPOSStart As Integer
    Dim vintForm As Integer
    Dim vintTextNormal As Integer
    Dim vintTextF As Integer
    Dim vintTextGrammar As Integer
    Dim vobjTag As clsDictEntryXMLTag
    Dim vobjSepEndTag As clsDictEntryXMLTag
    Dim vobjNextBrotherTag As clsDictEntryXMLTag
    Dim vISOLang As clsISOLang
    Dim vLastVLin As clsVLin
    Dim vRTF As clsRTF
    Dim vRTFBuilder As clsRTFBuilder
    ' Style indices: standard, the "f" shortcut and the "k" shortcut. A missing shortcut yields a
    ' negative index, which is why vintTextF is tested with >= 0 before any style swap.
    Dim vStys As clsStys = vEntryBuilder.mAct.mVF.StysCommon

    vintTextNormal = clsStys.StyIndOfStandardSty
    vintTextF = vStys.StyIndOfShortcut("f", -1)
    vintTextGrammar = vStys.StyIndOfShortcut("k", -1)

    vobjSepEndTag = Nothing

    Dim strRTFEngInfF As New System.Text.StringBuilder
    Dim str1 As String

    vRTFBuilder = New clsRTFBuilder
    ' -1 means "not found yet". Found values are 1-based character positions in the built RTF
    ' text.
    vintInfinitive = -1
    vintChoiceStart = -1
    vintPOSStart = -1

    ' Append mode reloads the previous line into the builder and clears it; the combined text is
    ' written back later through AppendToLastLinN. LastLinN must return a line here, because its
    ' text is read without a check. The first character not styled as grammar becomes both
    ' infinitive and choice start. For example, two leading grammar characters give 3.
    If vblnAppendToLastLin Then
      vRTF = New clsRTF
      vLastVLin = vEntryBuilder.LastLinN(mParentBlock.LangInDict, mParentBlock.Block)
      vRTF.FromVocFormat(vLastVLin.mstrText, "", True, False, vStys)
      vRTFBuilder.Append(vRTF)
      vLastVLin.mstrText = ""
      For vintStartChar = 1 To vRTF.mstrText.Length
        If Mid(vRTF.mstrSty, vintStartChar, 1) <> ChrW(vintTextGrammar) Then
          vintInfinitive = vintStartChar
          vintChoiceStart = vintStartChar
          Exit For
        End If
      Next vintStartChar
      vRTF.Dispose()
    Else
      vLastVLin = Nothing
    End If

    vISOLang = mParentBlock.mParentEntry.mParentDictEntry.mLangInDict(mParentBlock.LangInDict).ISOLang
    venuType1 = clsVLin.menuType.Normal
    vobjTag = mStartTag
    ' Stays True until the first captioned text is appended. It controls leading-punctuation
    ' stripping and whether a separator tag opens a separator region.
    Dim vblnFirst As Boolean = True
    While Not (vobjTag Is Nothing)

      ' A separator or numbering tag met before any text sets vobjSepEndTag to its next brother.
      ' Every tag up to that brother takes the separator branch below, and reaching the brother
      ' clears the region.
      Select Case vobjTag.mstrName
        Case "sep", "num.i", "num.1", "num.a"
          If vblnFirst Then vobjSepEndTag = vobjTag.NextBrotherTag
        Case Else
          If Not (vobjSepEndTag Is Nothing) Then
            If vobjTag Is vobjSepEndTag Then vobjSepEndTag = Nothing
          End If
      End Select

      ' The whole homograph-number subtree is skipped. If the last tag or the end of the chain
      ' lies inside it, conversion jumps straight to phase two.
      If vobjTag.mstrName = "hom.num" Then
        vobjNextBrotherTag = vobjTag.NextBrotherTag
        Do While Not (vobjTag Is vobjNextBrotherTag)
          If vobjTag Is mLastTag Then
            GoTo Now_enter_forms
          End If
          If vobjTag Is Nothing Then
            GoTo Now_enter_forms
          End If
          vobjTag = vobjTag.NextTag
        Loop
      Else

        str1 = vobjTag.UnicodeText(True, mStartTag, True, True, EDict, Dict)

        ' Tags that produce no text only advance; the last-tag test must come before the advance,
        ' or the walk would leave the span.
        If Len(str1) = 0 Then
          If vobjTag Is mLastTag Then Exit While
          vobjTag = vobjTag.NextTag
        Else
          If vobjSepEndTag Is Nothing Then
            Dim strPOS As String = ""
            Dim vintStyTextCaptn As Integer = -1
            Dim vStyle As clsDictEntryXMLStyle = vobjTag.Style
            If Not (vStyle Is Nothing) Then
              ' The style shortcut depends on whether this is language 2. An unknown or missing
              ' style falls back to the standard style.
              strPOS = vStyle.StyleShortcut(mParentBlock.LangInDict = 2)
              vintStyTextCaptn = vStys.StyIndOfShortcut(strPOS, -1)
            End If
            If vintStyTextCaptn < 0 Then
              vintStyTextCaptn = vintTextNormal
            End If
            Dim vintCaptStart As Integer = 1
            Dim vintCaptEnd As Integer = Len(str1) + 1
            ' Only for the first text: leading spaces, commas, semicolons and colons are moved out
            ' of the caption. With ", Haus", vintCaptStart becomes 3 and ", " goes to the builder
            ' in append mode or to the separator prefix otherwise. Mid past the end returns "",
            ' which ends the loop.
            If vblnFirst Then
              Do
                Select Case Mid(str1, vintCaptStart, 1)
                  Case " ", ",", ";", ":"
                  Case Else : Exit Do
                End Select
                vintCaptStart += 1
              Loop
            End If
            ' In a word block, a trailing colon is dropped when the next tag belongs to the phrase
            ' block. So "gehen:" followed by a phrase keeps only "gehen".
            If vobjTag.NextTag IsNot Nothing AndAlso (mParentBlock.Block = clsAbf.menuBlock.Wrd And vobjTag.NextTag.meintBlock = clsAbf.menuBlock.Phr) AndAlso StrEndsWith(str1, ":", True) Then
              vintCaptEnd -= 1
            End If

            If vintCaptStart > 1 Then
              If vblnAppendToLastLin Then
                vRTFBuilder.Append(Left(str1, vintCaptStart - 1), vintStyTextCaptn, 0, clsRTF.menuMeta.None)
              Else
                strRTFEngInfF.Append(Left(str1, vintCaptStart - 1))
              End If
            End If

            ' Math.Max keeps the length at zero when stripping consumed the whole string.
            Dim vstrCapt As String = Mid(str1, vintCaptStart, Math.Max(vintCaptEnd - vintCaptStart, 0))
            Dim vintLemmaStart As Integer = 0
            Dim vblnIsLetterOrDigit As Boolean = False
            Dim vintChar As Integer
            ' Positions are recorded only for text that holds a letter or digit. The lemma starts
            ' at the first character that is neither a space nor ChrW(160). Example: with the
            ' builder at length 4 and vstrCapt " Haus", vintLemmaStart is 2, so the recorded
            ' position is 6.
            For vintChar = 0 To vstrCapt.Length - 1
              If Char.IsLetterOrDigit(vstrCapt.Chars(vintChar)) Then
                vblnIsLetterOrDigit = True
                Exit For
              End If
            Next vintChar
            If vblnIsLetterOrDigit Then
              For vintChar = 0 To vstrCapt.Length - 1
                Select Case vstrCapt.Chars(vintChar)
                  Case " "c, ChrW(160)
                  Case Else
                    vintLemmaStart = vintChar + 1
                    Exit For
                End Select
              Next vintChar
              If vintLemmaStart > 0 Then
                If vintInfinitive < 0 Then
                  ' Only a tag named "lemma" can set the infinitive position, and only the first
                  ' one does.
                  If vobjTag.mstrName = "lemma" Then
                    vintInfinitive = vRTFBuilder.Length + vintLemmaStart
                  End If
                End If
                ' The choice starts at the first upright, normal-size text, except a child of
                ' lem.formnorm in language 2.
                If vintChoiceStart < 0 Then
                  If Not (vobjTag.HasParent AndAlso vobjTag.ParentTag.mstrName = "lem.formnorm" And mParentBlock.LangInDict = 2) Then
                    If vStyle IsNot Nothing AndAlso Not vStyle.mblnItalic AndAlso vStyle.meintSize = clsDictEntryXMLStyle.menuSize.Normal Then
                      vintChoiceStart = vRTFBuilder.Length + vintLemmaStart
                    End If
                  End If
                End If
              End If
            End If

            ' Italic word-block text is read as grammar while POS is still unknown. After the
            ' choice start it feeds EnterToVocInferPOS, with the builder length (before this text
            ' is appended) as the offset for the POS start. Before any choice start, listed tense
            ' or plural labels turn this line into a Form line whose prefix is "[par][tab]".
            If vobjTag.meintBlock = clsAbf.menuBlock.Wrd AndAlso vStyle IsNot Nothing AndAlso vStyle.mblnItalic AndAlso meintPOS = menuPOS.Unknown Then
              If vintChoiceStart > 0 Then
                EnterToVocInferPOS(vstrCapt, vEntryBuilder, vintPOSStart, vRTFBuilder.Length)
              ElseIf Not vblnAppendToLastLin And vEntryBuilder.LastLinN(mParentBlock.LangInDict, mParentBlock.Block) IsNot Nothing Then
                Select Case Trim(str1)
                  Case "Pl", "Vb: Prät, Part Perf", "Prät, Part Perf", "Prät", "Pret, Part Perf", "Pret", "Part Perf", "Prät und Part Perf"
                    venuType1 = clsVLin.menuType.Form
                    strRTFEngInfF = New System.Text.StringBuilder
                    strRTFEngInfF.Append("[par][tab]")
                End Select
              End If
            End If

            vRTFBuilder.Append(vstrCapt, vintStyTextCaptn, 0, clsRTF.menuMeta.None)

            vblnFirst = False
          Else
            Dim vstrPrefix As String = mParentBlock.mParentEntry.mParentDictEntry.mstrPOSSeparatingNum
            Dim vstrSep As String = str1
            Select Case Trim(vstrSep)
              Case "I", "II", "III", "IV", "V", "VI", "VII", "VIII", "IX", "X"
                Select Case vstrPrefix
                  Case "num.i"
                    If StrBeginsWith(vstrSep, " ", True) Or StrEndsWith(vstrSep, " ", True) Then
                      vstrSep = " "
                    Else
                      vstrSep = ""
                    End If
                  Case Else
                    vstrSep = "; "
                End Select
              Case "a)", "b)", "c)", "d)", "e)", "f)", "g)", "h)", "i)", "j)", "k)", "l)", "m)", "n)", "o)", "p)", "q)", "r)", "s)", "t)", "u)", "v)", "w)", "x)", "y)", "z)"
                vstrSep = "; "
              Case Else
                Dim vintNumber As Integer = DataInt(Trim(SReplace(vstrSep, ".", "", False)), 0)
                If vintNumber > 0 Then
                  If vstrPrefix = "num.1" Then
                    vstrSep = " "
                  Else
                    vstrSep = SReplace(vstrSep, DataStr(vintNumber) & ".", ";", False)
                    vstrSep = SReplace(vstrSep, DataStr(vintNumber), ";", False)
                    vstrSep = SReplace(vstrSep, " ;", ";", False)
                  End If
                End If

            End Select
            ' Append mode keeps separators inline in standard style; otherwise they become the
            ' prefix of the new line.
            If vblnAppendToLastLin Then
              vRTFBuilder.Append(vstrSep, vintTextNormal, 0, clsRTF.menuMeta.None)
            Else
              strRTFEngInfF.Append(vstrSep)
            End If
          End If
          If vobjTag Is mLastTag Then Exit While
          vobjTag = vobjTag.NextTag


        End If
      End If

    End While

Now_enter_forms:
    ' From here on, vRTF holds the text and a parallel style string (mstrSty) with one style
    ' character per text character.
    vRTF = New clsRTF(vRTFBuilder)

    ' A word block without any "f"-styled character gets its standard characters restyled to "f".
    ' A phrase block without standard characters gets "f" turned back to standard.
    If mParentBlock.Block = clsAbf.menuBlock.Wrd Then
      If vintTextF >= 0 AndAlso InStr(vRTF.mstrSty, ChrW(vintTextF)) = 0 Then
        vRTF.mstrSty = SReplace(vRTF.mstrSty, ChrW(vintTextNormal), ChrW(vintTextF), False)
      End If
    ElseIf mParentBlock.Block = clsAbf.menuBlock.Phr Then
      If vintTextF >= 0 AndAlso InStr(vRTF.mstrSty, ChrW(vintTextNormal)) = 0 Then
        vRTF.mstrSty = SReplace(vRTF.mstrSty, ChrW(vintTextF), ChrW(vintTextNormal), False)
      End If
    End If

    Dim vint As Integer
    Dim vintGenus As clsDictEntryXMLLin.menuGender
    Dim vintNewGenus As clsDictEntryXMLLin.menuGender
    ' Tries the six ordered gender pairs in turn, each against the current vRTF, which a
    ' successful split replaces.
    For vint = 1 To 6
      Select Case vint
        Case 1 : vintGenus = clsDictEntryXMLLin.menuGender.Masc : vintNewGenus = clsDictEntryXMLLin.menuGender.Fem
        Case 2 : vintGenus = clsDictEntryXMLLin.menuGender.Fem : vintNewGenus = clsDictEntryXMLLin.menuGender.Masc
        Case 3 : vintGenus = clsDictEntryXMLLin.menuGender.Masc : vintNewGenus = clsDictEntryXMLLin.menuGender.Neut
        Case 4 : vintGenus = clsDictEntryXMLLin.menuGender.Neut : vintNewGenus = clsDictEntryXMLLin.menuGender.Masc
        Case 5 : vintGenus = clsDictEntryXMLLin.menuGender.Fem : vintNewGenus = clsDictEntryXMLLin.menuGender.Neut
        Case 6 : vintGenus = clsDictEntryXMLLin.menuGender.Neut : vintNewGenus = clsDictEntryXMLLin.menuGender.Fem
        Case Else : UnexpectedCase("") : Continue For
      End Select

      ' A pair is skipped when either caption is empty; EnterToVocGenusCaption returns empty only
      ' for genders other than masculine, feminine or neuter.
      Dim vstrCaption1 As String = EnterToVocGenusCaption(vintGenus)
      Dim vstrCaption2 As String = EnterToVocGenusCaption(vintNewGenus)
      If Len(vstrCaption1) = 0 Or Len(vstrCaption2) = 0 Then Continue For

      ' The line must end with the search text that Tx builds from ") ~1(~2)" and the two
      ' captions.
      Dim vstrSearch As String = Tx(") ~1(~2)", vstrCaption1, vstrCaption2)
      If Not StrEndsWith(vRTF.mstrText, vstrSearch, True) Then Continue For
      Dim vintNewGenusPos As Integer = 1
      ' vintNewGenusPos skips leading grammar-styled characters and spaces to reach the first
      ' word.
      Do While vintNewGenusPos <= Len(vRTF.mstrText)
        If Mid(vRTF.mstrSty, vintNewGenusPos, 1) = ChrW(vintTextGrammar) Then
          vintNewGenusPos += 1
        ElseIf Mid(vRTF.mstrText, vintNewGenusPos, 1) <> " " Then
          Exit Do
        Else
          vintNewGenusPos += 1
        End If
      Loop

      ' " (" is preferred. When only "(" is found, vblnFound is False and the stem before the
      ' bracket is joined to the bracket contents.
      Dim vblnFound As Boolean = True
      Dim vstrSearch1 As String = " ("
      Dim vintPos1 As Integer = InStr(vintNewGenusPos, vRTF.mstrText, vstrSearch1)
      If vintPos1 = 0 Then vblnFound = False : vstrSearch1 = "(" : vintPos1 = InStr(vintNewGenusPos, vRTF.mstrText, vstrSearch1)
      Dim vintStartFirstArgPos As Integer = vintPos1 + vstrSearch1.Length
      Dim vintPos2 As Integer = InStr(vintNewGenusPos, vRTF.mstrText, vstrSearch)
      ' The split is abandoned if either search fails, if a space precedes the bracket, if the
      ' bracket contents hold a space before the closing search text, if they begin with "-", or,
      ' in the "(" form, if the character before the contents is uppercase.
      If vintPos1 = 0 Then Continue For
      If vintPos2 = 0 Then Continue For
      If InStr(vintNewGenusPos, vRTF.mstrText, " ") < vintPos1 Then Continue For
      If InStr(vintStartFirstArgPos, vRTF.mstrText, " ") < vintPos2 Then Continue For
      If StrContainsAt(vRTF.mstrText, vintStartFirstArgPos, "-", True, 0) Then Continue For
      If Not vblnFound Then
        If Char.IsUpper(vRTF.mstrText, vintStartFirstArgPos - 1) Then Continue For
      End If
      If mParentBlock.Block = clsAbf.menuBlock.Wrd Then
        ' Splits only while the entry has no word lines yet. The text before the bracket plus
        ' caption1 becomes a finished line with its article, and the bracket contents plus
        ' caption2 (joined to the stem in the "(" form) become the line that continues through the
        ' rest of this method. For text shaped like A(B), the two lines hold A and AB.
        If vEntryBuilder.mVEntry(mParentBlock.LangInDict).mintNWrd <= 0 Then
          Dim vRTFPOSNew As New clsRTF(vRTF, 1, vintPos1 - 1)
          vRTFPOSNew.Append(" " & vstrCaption1, vintTextGrammar, 0, clsRTF.menuMeta.None)
          vintInfinitive = vintNewGenusPos
          vintPOSStart = vRTFPOSNew.Length - vstrCaption1.Length + 1
          meintPOS = menuPOS.Noun
          meintGender = vintGenus
          meintNumber = menuNumber.Sg
          mstrPOS = vstrCaption1
          EnterToVocInsertArticleOrTo(vRTFPOSNew, vintInfinitive, vintPOSStart, vDictOpt, vISOLang)
          vEntryBuilder.AddLin(mParentBlock.LangInDict, mParentBlock.Block, clsVLin.menuType.Normal, "", vRTFPOSNew.ToVocFormat(vStys, True, False, False))
          ' The second line is introduced by ", " instead of the earlier separator prefix.
          strRTFEngInfF = New System.Text.StringBuilder(", ")
          Dim vRTFPOSNew1 As clsRTF
          If vblnFound Then
            vRTFPOSNew1 = New clsRTF(vRTF, vintStartFirstArgPos, vintPos2 - vintStartFirstArgPos)
          Else
            vRTFPOSNew1 = New clsRTF(vRTF, vintNewGenusPos, vintPos1 - vintNewGenusPos)
            vRTFPOSNew1.Append(vRTF, vintStartFirstArgPos, vintPos2 - vintStartFirstArgPos, False, False)
          End If
          vRTFPOSNew1.Append(" " & vstrCaption2, vintTextGrammar, 0, clsRTF.menuMeta.None)
          vintInfinitive = 1
          vintPOSStart = vRTFPOSNew1.Length - vstrCaption2.Length + 1
          meintPOS = menuPOS.Noun
          meintGender = vintNewGenus
          meintNumber = menuNumber.Sg
          mstrPOS = vstrCaption2
          vRTF = vRTFPOSNew1
        End If
      End If
    Next

    ' Without a lemma tag, the article goes before the start of the choice.
    If vintInfinitive < 0 Then
      vintInfinitive = vintChoiceStart
    End If

    ' For an English verb in a Form line, with "to" enabled, the text from the POS start to the
    ' end moves onto the previous line. The article handling runs on that combined line, which is
    ' rewritten, and the moved text is then deleted here. Otherwise the article is inserted in
    ' place.
    If vISOLang.IsEnglish And vDictOpt.mblnEnterEnglishTo _
    And meintPOS = menuPOS.Verb And venuType1 = clsVLin.menuType.Form Then
      Dim intCountChars As Integer = vRTF.mstrText.Length + 1 - vintPOSStart
      Dim vLin As clsVLin = vEntryBuilder.LastLinN(mParentBlock.LangInDict, mParentBlock.Block)
      If Not vLin Is Nothing Then
        Dim vRTFCommon As New clsRTF
        vRTFCommon.FromVocFormat(vLin.mstrText, "", True, False, vStys)
        Dim vintStartNewChar As Integer = vRTFCommon.mstrText.Length + 2
        vRTFCommon.Append(vRTF, vintPOSStart, intCountChars, True, False)
        EnterToVocInsertArticleOrTo(vRTFCommon, 1, vintStartNewChar, vDictOpt, vISOLang)
        vLin.mstrText = ""
        vEntryBuilder.AppendToLastLinN(mParentBlock.LangInDict, mParentBlock.Block, clsVLin.menuType.Normal, "", vRTFCommon.ToVocFormat(vStys, True, False, False))
        vRTF.DeleteFromRTF(vintPOSStart, intCountChars)
      End If
    Else
      EnterToVocInsertArticleOrTo(vRTF, vintInfinitive, vintPOSStart, vDictOpt, vISOLang)
    End If

    Dim vRTFEngInfF As New clsRTFBuilder

    venuType = Nothing
    Dim vvstrPrefix() As String = Nothing
    Dim vvRTF() As clsRTF = Nothing

    ' Scans every "<...>" part. vintForm is the position of "<", and each search resumes after it.
    ' A part without a closing ">" ends the scan.
    vintForm = 0
    Do
      vintForm = InStr(vintForm + 1, vRTF.mstrText, "<")
      If vintForm = 0 Then Exit Do
      vintStartChar = vintForm + "<".Length
      vintEndChar = InStr(vintStartChar, vRTF.mstrText, ">")
      If vintEndChar = 0 Then Exit Do
      Dim vintNextChar As Integer = vintEndChar + ">".Length
      Dim vRTFNew As clsRTF = vRTF.SubString(vintStartChar, vintEndChar - vintStartChar)
      Dim vstrNew As String = SReplace(vRTFNew.mstrText, ChrW(160), " ", False)
      vstrNew = Trim(vstrNew)
      Dim vEnterToVocPointedType As menuPointedType
      ' The contents are classified after ChrW(160) becomes a space and the text is trimmed. Empty
      ' text is Empty, a leading digit means a conjugation pattern, and a leading arrow means a
      ' pattern only for the TW_FRA_DEU_5 dictionary type. A leading "-" means a grammar hint.
      ' Otherwise the contents are a hint only if every comma- or semicolon-separated piece is in
      ' mssaGrammarHint: "Akk, Dat" is a hint, while any unlisted piece makes a Form.
      If Len(vstrNew) = 0 Then
        vEnterToVocPointedType = menuPointedType.Empty
      ElseIf Char.IsDigit(vstrNew.Chars(0)) Then
        vEnterToVocPointedType = menuPointedType.ConjPattern
      ElseIf StrBeginsWith(vstrNew, "→", True) Then
        If mParentBlock.mParentEntry.mParentDictEntry.IsDictType(clsDict.menuType.TW_FRA_DEU_5) Then
          vEnterToVocPointedType = menuPointedType.ConjPattern
        Else
          vEnterToVocPointedType = menuPointedType.GrammarHint
        End If
      ElseIf StrBeginsWith(vstrNew, "-", True) And StrEndsWith(vstrNew, "-", True) Then
        vEnterToVocPointedType = menuPointedType.GrammarHint
      ElseIf StrBeginsWith(vstrNew, "-", True) Then
        vEnterToVocPointedType = menuPointedType.GrammarHint
      Else
        vEnterToVocPointedType = menuPointedType.GrammarHint
        For Each str1 In Split(SReplace(vstrNew, ";", ",", False), ",")
          str1 = Trim(str1)
          If Len(str1) > 0 Then
            If Not mssaGrammarHint.Contains(str1) Then
              vEnterToVocPointedType = menuPointedType.Form
              Exit For
            End If
          End If
        Next str1
      End If

      ' Options map each type to an action: 0 removes, 1 moves the part to additional info, and 2
      ' keeps it inline in grammar style. Forms instead use 2 for separate Form lines and 3 for a
      ' Normal line.
      Dim vEnterToVocPointedAction As menuPointedAction = menuPointedAction.None
      Select Case vEnterToVocPointedType
        Case menuPointedType.Empty : vEnterToVocPointedAction = menuPointedAction.Remove
        Case menuPointedType.ConjPattern
          Select Case vDictOpt.mintEnterConjPatterns
            Case 0 : vEnterToVocPointedAction = menuPointedAction.Remove
            Case 1 : vEnterToVocPointedAction = menuPointedAction.MoveToAddInf
            Case 2 : vEnterToVocPointedAction = menuPointedAction.UseStyK
            Case Else : UnexpectedCase("")
          End Select
        Case menuPointedType.GrammarHint
          Select Case vDictOpt.mintEnterGrammarHints
            Case 0 : vEnterToVocPointedAction = menuPointedAction.Remove
            Case 1 : vEnterToVocPointedAction = menuPointedAction.MoveToAddInf
            Case 2 : vEnterToVocPointedAction = menuPointedAction.UseStyK
            Case Else : UnexpectedCase("")
          End Select
        Case menuPointedType.Form
          Select Case vDictOpt.mintEnterForms
            Case 0 : vEnterToVocPointedAction = menuPointedAction.Remove
            Case 1 : vEnterToVocPointedAction = menuPointedAction.MoveToAddInf
            Case 2 : vEnterToVocPointedAction = menuPointedAction.MoveToLinF
            Case 3 : vEnterToVocPointedAction = menuPointedAction.MoveToLinN
            Case Else : UnexpectedCase("")
          End Select
        Case Else : UnexpectedCase("")
      End Select
      ' Only the two move-to-line actions are downgraded, to MoveToAddInf; the others pass through
      ' unchanged.
      If vblnAppendToLastLin Or mParentBlock.Block = clsAbf.menuBlock.Phr Or mParentBlock.LangInDict = 2 Then
        'Sicherstellen, dass keine Grammatik verloren geht oder andere Lins loescht, die sonst schon drin sind
        Select Case vEnterToVocPointedAction
          Case menuPointedAction.Remove, menuPointedAction.MoveToAddInf, menuPointedAction.UseStyK
          Case menuPointedAction.MoveToLinF, menuPointedAction.MoveToLinN
            vEnterToVocPointedAction = menuPointedAction.MoveToAddInf
        End Select
      End If

      vRTFNew.RemovePrefix(", ", False)
      ' Inline keeping restyles both brackets and replaces the contents with the text stripped of
      ' its ", " prefix. vintForm then moves so that the next search starts past this part.
      ' Example: "<" at 5 with a new length of 4 gives 8, so the search starts at 9.
      If vEnterToVocPointedAction = menuPointedAction.UseStyK Then
        vRTF.SetStyle(vintForm, "<".Length, vintTextGrammar)
        vRTF.SetStyle(vintEndChar, ">".Length, vintTextGrammar)
        vRTF.ReplaceInRTF(vintStartChar, vintEndChar - vintStartChar, vRTFNew.mstrText, vintTextGrammar, 0, clsRTF.menuMeta.None)
        vintForm += vRTFNew.Length - 1
      Else
        ' Otherwise the whole bracketed part, plus one preceding space, is deleted. vintForm is
        ' decremented so that the next search resumes at the same spot.
        If StrContainsAt(vRTF.mstrText, vintForm - 1, " ", True, 0) Then vintForm -= 1
        vRTF.DeleteFromRTF(vintForm, (vintEndChar + ">".Length) - vintForm)
        vintForm -= 1

        Select Case vEnterToVocPointedAction
          Case menuPointedAction.Remove
          Case menuPointedAction.UseStyK
          Case menuPointedAction.MoveToAddInf
            ' Additional-info parts are joined with "; " and attached to the main line after it is
            ' added.
            If Not vRTFEngInfF.IsEmpty Then vRTFEngInfF.Append("; ", vintTextNormal, 0, clsRTF.menuMeta.None)
            vRTFEngInfF.Append(vRTFNew)
          Case menuPointedAction.MoveToLinF
            ' Each piece, split at ";" if any is present and otherwise at ",", becomes its own
            ' pending Form line with the prefix "[par][tab]".
            Dim avRTF() As clsRTF
            If InStr(vRTFNew.mstrText, ";") > 0 Then
              avRTF = vRTFNew.Split(";")
            Else
              avRTF = vRTFNew.Split(",")
            End If
            For Each vRTFNew1 As clsRTF In avRTF
              ' venuType, vvstrPrefix and vvRTF are parallel arrays grown by one entry at a time;
              ' vintArraySize is their count.
              ReDim Preserve venuType(vintArraySize)
              ReDim Preserve vvstrPrefix(vintArraySize)
              ReDim Preserve vvRTF(vintArraySize)
              venuType(vintArraySize) = clsVLin.menuType.Form
              vvstrPrefix(vintArraySize) = "[par][tab]"
              vvRTF(vintArraySize) = vRTFNew1
              vintArraySize += 1
            Next vRTFNew1
          ' The whole part becomes one pending Normal line, wrapped in standard-style parentheses
          ' and prefixed by a space.
          Case menuPointedAction.MoveToLinN
            ReDim Preserve venuType(vintArraySize)
            ReDim Preserve vvstrPrefix(vintArraySize)
            ReDim Preserve vvRTF(vintArraySize)
            venuType(vintArraySize) = clsVLin.menuType.Normal
            vvstrPrefix(vintArraySize) = " "
            Dim vRTFBuilder2 As New clsRTFBuilder
            vRTFBuilder2.Append("(", vintTextNormal, 0, clsRTF.menuMeta.None)
            vRTFBuilder2.Append(vRTFNew)
            vRTFBuilder2.Append(")", vintTextNormal, 0, clsRTF.menuMeta.None)
            vvRTF(vintArraySize) = New clsRTF(vRTFBuilder2)
            vintArraySize += 1
          Case Else : UnexpectedCase("")
        End Select
      End If
    Loop

    ' Only French and German have reflexive markers and pronouns to simplify.
    If vISOLang.IsFrench Then
      Me.EnterToVocSimplifyReflexive("v/pr ", New String() {"s'", "s’", "se "}, vRTF, strRTFEngInfF, vblnAppendToLastLin, vEntryBuilder, vintTextNormal, vintTextGrammar)
    ElseIf vISOLang.IsGerman Then
      Me.EnterToVocSimplifyReflexive("v/r ", New String() {"sich "}, vRTF, strRTFEngInfF, vblnAppendToLastLin, vEntryBuilder, vintTextNormal, vintTextGrammar)
    End If
    vRTF.Standardize(vintTextGrammar)

    Dim str As String = vRTF.ToVocFormat(vStys, True, False, False)
    Dim str2 As String = strRTFEngInfF.ToString
    ' In append mode, the result extends the last line with the separator prefix; a phrase block
    ' starts a new paragraph. For words after a Form line, the prefix is forced to a paragraph
    ' (tabbed if this line is a Form too). Otherwise the options may turn "; " and ", " into
    ' paragraph breaks, unless the prefix already holds one.
    If vblnAppendToLastLin Then
      vEntryBuilder.AppendToLastLinN(mParentBlock.LangInDict, mParentBlock.Block, clsVLin.menuType.Normal, str2, str)
    ElseIf mParentBlock.Block = clsAbf.menuBlock.Phr Then
      vEntryBuilder.AddLin(mParentBlock.LangInDict, mParentBlock.Block, venuType1, "[par]", str)
    Else
      Dim vLastVLinOfWrd As clsVLin = vEntryBuilder.mVEntry(mParentBlock.LangInDict).LastVLinOfWrd
      If Not (vLastVLinOfWrd Is Nothing) AndAlso vLastVLinOfWrd.meintType = clsVLin.menuType.Form Then
        If venuType1 = clsVLin.menuType.Form Then
          str2 = "[par][tab]"
        Else
          str2 = "[par]"
        End If
      ElseIf InStr(str2, "[par]") = 0 Then
        If vDictOpt.mblnSepParForSemicolon Then str2 = SReplace(str2, "; ", "[par]", False)
        If vDictOpt.mblnSepParForComma Then str2 = SReplace(str2, ", ", "[par]", False)
      End If
      vEntryBuilder.AddLin(mParentBlock.LangInDict, mParentBlock.Block, venuType1, str2, str)
    End If

    ' Added after the main line so that it attaches to that line.
    If Not vRTFEngInfF.IsEmpty Then
      Dim frmRTF As New clsRTF(vRTFEngInfF)
      Dim str0 As String = frmRTF.ToVocFormat(vStys, False, False, False)
      vEntryBuilder.AddInfToLastLin(mParentBlock.LangInDict, mParentBlock.Block, str0)
    End If

    ' Pending Form and parenthesised lines follow the main line in the order the brackets were
    ' found; empty ones are skipped.
    If vintArraySize > 0 Then
      For vint = 0 To vintArraySize - 1
        Dim vRTF1 As clsRTF = vvRTF(vint)
        If Not (vRTF1 Is Nothing) Then
          If vRTF1.IsEmpty Then Continue For
          vRTF1.Standardize(vintTextGrammar)
          vEntryBuilder.AddLin(mParentBlock.LangInDict, mParentBlock.Block, venuType(vint), vvstrPrefix(vint), vRTF1.ToVocFormat(vStys, True, False, False))
        End If
      Next vint
    End If

    Return True

  End Function
  ''' <summary>
  ''' Applies only in append mode. The text must contain the marker, directly followed by a listed
  ''' pronoun, and the rest must equal the trimmed text before the marker. Example: "waschen v/r
  ''' sich waschen" has the marker at 9 and the pronoun at 13. The rest, "waschen", equals the
  ''' prefix, so the text becomes "sich waschen v/r" and the separator prefix is emptied.
  ''' </summary>
  Private Sub EnterToVocSimplifyReflexive(ByVal vstrReflPOS As String, ByVal vstrReflPronoun() As String, ByRef rRTF As clsRTF, ByRef rstbSep As System.Text.StringBuilder, ByVal vblnAppendToLastLin As Boolean, ByVal vEntryBuilder As clsEntryBuilder, ByVal vintStyTextNormal As Integer, ByVal vintStyGrammar As Integer)


    Dim vintFirstCharAfterReflPronoun As Integer
    Dim vintReflPOSPos As Integer = InStr(rRTF.mstrText, vstrReflPOS)
    If vintReflPOSPos = 0 Then Exit Sub
    If Not vblnAppendToLastLin Then Exit Sub

    Dim vstrReflPronounActual As String = ""
    Dim vintStartCharReflPronoun As Integer = vintReflPOSPos + vstrReflPOS.Length
    For Each str1 As String In vstrReflPronoun
      ' The typographic apostrophe is stored as a straight one; both are one character long, so
      ' the lengths below stay valid.
      If StrContainsAt(rRTF.mstrText, vintStartCharReflPronoun, str1, True, 0) Then
        vstrReflPronounActual = SReplace(str1, "’", "'", False)
        Exit For
      End If
    Next str1
    If Len(vstrReflPronounActual) = 0 Then Exit Sub

    Dim vstrVerb As String = ""
    vintFirstCharAfterReflPronoun = vintStartCharReflPronoun + vstrReflPronounActual.Length
    vstrVerb = Mid(rRTF.mstrText, vintFirstCharAfterReflPronoun)

    If Len(vstrVerb) = 0 Then Exit Sub
    If vstrVerb <> Trim(Left(rRTF.mstrText, vintReflPOSPos - 1)) Then Exit Sub

    Dim vRTFFormNew As New clsRTF(rRTF, vintStartCharReflPronoun, vstrReflPronounActual.Length + vstrVerb.Length)
    ' The sort insertion goes right after the pronoun.
    vRTFFormNew.InsertSort(1 + vstrReflPronounActual.Length, vintStyTextNormal)
    vRTFFormNew.Append(" " & Trim(vstrReflPOS), vintStyGrammar, 0, clsRTF.menuMeta.None)
    rRTF = vRTFFormNew
    rstbSep = New System.Text.StringBuilder

  End Sub
  ''' <summary>
  ''' Returns the single-letter caption for the three plain genders; combined genders return ""
  ''' after UnexpectedCase.
  ''' </summary>
  Private Function EnterToVocGenusCaption(ByVal veintGenus As clsDictEntryXMLLin.menuGender) As String

    Select Case veintGenus
      Case clsDictEntryXMLLin.menuGender.Masc : Return "m"
      Case clsDictEntryXMLLin.menuGender.Fem : Return "f"
      Case clsDictEntryXMLLin.menuGender.Neut : Return "n"
      Case Else : UnexpectedCase("") : Return ""
    End Select

  End Function
  ''' <summary>
  ''' Looks for a known abbreviation at the start of the text. If none is found, the first word is
  ''' dropped and the search retries; it stops when no space is left. Only the first match is used.
  ''' It sets mstrPOS and the POS, gender and number. For example, "m Pl" gives a masculine plural
  ''' noun, while "Pl" leaves the gender unchanged. It sets the POS start only once, as the offset
  ''' plus the length reported through vintMaxLenDummy.
  ''' </summary>
  Private Sub EnterToVocInferPOS(ByVal vstrGrammar As String, ByVal vEntryBuilder As clsEntryBuilder, _
                   ByRef rintPOSStart As Integer, ByVal vintPOSStartOffset As Integer)

    Dim vintMaxLenDummy As Integer
    Dim vblnQuickImportAndExport As Boolean
    vblnQuickImportAndExport = False

    vstrGrammar = SReplace(vstrGrammar, ChrW(160), " ", False)
    While Len(vstrGrammar) <> 0
      Dim vstbTxt As System.Text.StringBuilder
      vstbTxt = New System.Text.StringBuilder
      Dim vintPrefixLen As Integer = mssaPOS.MaxMatchPrefixLen(vstrGrammar, True, True, False, False, vstbTxt, vintMaxLenDummy)
      If vstbTxt.Length = 0 Then
        Dim vintSpace As Integer = InStr(vstrGrammar, " ")
        If vintSpace = 0 Then Exit While
        vstrGrammar = Mid(vstrGrammar, vintSpace + 1)
      Else
        If rintPOSStart < 0 Then rintPOSStart = vintPOSStartOffset + vintMaxLenDummy
        mstrPOS = vstbTxt.ToString
        Select Case mstrPOS
          Case "m", "m."
            meintPOS = menuPOS.Noun
            meintGender = clsDictEntryXMLLin.menuGender.Masc
            meintNumber = menuNumber.Sg
          Case "m/pl", "mpl", "m Pl", "m, Pl"
            meintPOS = menuPOS.Noun
            meintGender = clsDictEntryXMLLin.menuGender.Masc
            meintNumber = menuNumber.Pl
          Case "f", "f."
            meintPOS = menuPOS.Noun
            meintGender = clsDictEntryXMLLin.menuGender.Fem
            meintNumber = menuNumber.Sg
          Case "f/pl", "fpl", "f Pl", "f, Pl"
            meintPOS = menuPOS.Noun
            meintGender = clsDictEntryXMLLin.menuGender.Fem
            meintNumber = menuNumber.Pl
          Case "n", "n."
            meintPOS = menuPOS.Noun
            meintGender = clsDictEntryXMLLin.menuGender.Neut
            meintNumber = menuNumber.Sg
          Case "n/pl", "npl", "n Pl", "n, Pl"
            meintPOS = menuPOS.Noun
            meintGender = clsDictEntryXMLLin.menuGender.Neut
            meintNumber = menuNumber.Pl
          Case "m,f", "m/f", "m, f", "mf", "m oder f"
            meintPOS = menuPOS.Noun
            meintGender = clsDictEntryXMLLin.menuGender.Masc_Fem
            meintNumber = menuNumber.Sg
          Case "m(f)"
            meintPOS = menuPOS.Noun
            meintGender = clsDictEntryXMLLin.menuGender.Masc_Brack_Fem
            meintNumber = menuNumber.Sg
          Case "m/f(m)"
            meintPOS = menuPOS.Noun
            meintGender = clsDictEntryXMLLin.menuGender.Masc_Fem
            meintNumber = menuNumber.Sg
          Case "f,m", "f/m", "f, m", "f oder m"
            meintPOS = menuPOS.Noun
            meintGender = clsDictEntryXMLLin.menuGender.Fem_Masc
            meintNumber = menuNumber.Sg
          Case "f(m)"
            meintPOS = menuPOS.Noun
            meintGender = clsDictEntryXMLLin.menuGender.Fem_Brack_Masc
            meintNumber = menuNumber.Sg

          Case "m,n", "m, n", "m/n", "m oder n"
            meintPOS = menuPOS.Noun
            meintGender = clsDictEntryXMLLin.menuGender.Masc_Neut
            meintNumber = menuNumber.Sg
          Case "n,m", "n, m", "n/m", "n oder m"
            meintPOS = menuPOS.Noun
            meintGender = clsDictEntryXMLLin.menuGender.Neut_Masc
            meintNumber = menuNumber.Sg
          Case "f, n", "f oder n"
            meintPOS = menuPOS.Noun
            meintGender = clsDictEntryXMLLin.menuGender.Fem_Neut
            meintNumber = menuNumber.Sg

          Case "m, f, n"
            meintPOS = menuPOS.Noun
            meintGender = clsDictEntryXMLLin.menuGender.Masc_Fem_Neut
            meintNumber = menuNumber.Sg
          Case "Pl", "pl", "Pl."
            meintPOS = menuPOS.Noun
            meintNumber = menuNumber.Pl
          Case "s", "s Sg"
            meintPOS = menuPOS.Noun
            meintNumber = menuNumber.Sg
          Case "s Pl", "s, Pl"
            meintPOS = menuPOS.Noun
            meintNumber = menuNumber.Pl
          Case "v/aux", "v/hilf", "v/i", "v/imp", "v/pr", "v/r", "v/t" _
             , "v/i, v/t", "v/i & v/t", "v/i et v/t", "v/i und v/t", "v/modal", "v/refl" _
             , "v/t, v/i", "v/t & v/i", "v/t et v/i", "v/t und v/i", "v/t/indir", "vi", "vr", "vt", "vti" _
             , "vtr", "v/unpers", "v/t und v/refl", "v/i und v/refl", "v/i und v/unpers", "v/t, v/i und v/unpers", "v/t, v/i und v/refl"
            meintPOS = menuPOS.Verb
          Case "Adj", "adj", "Adj, Adv", "adjt", "Adv", "adv", "Adj und Adv", "Adv und Adj", "Adj präd und Adv", "Adv und Konj", "adj/dém", "adj/ind", "adj/int", "adj/poss" _
             , "advt", "adv/adj"
            meintPOS = menuPOS.AdjOrAdv
          Case "Abk", "abr", "abbr"
            meintPOS = menuPOS.Other
            vblnQuickImportAndExport = True
          Case "conj", "Konj", "konj"
            meintPOS = menuPOS.Other
          Case "Int", "int", "Interj"
            meintPOS = menuPOS.Other
          Case "Num", "num/c", "num/o"
            meintPOS = menuPOS.Other
          Case "pr rel"
            meintPOS = menuPOS.Other
          Case "Präp", "präp", "prép", "pr/dém", "pr/ind", "pr/int", "pr/pers", "pr/poss", "pr/rel" _
             , "pr dem", "pr indef", "pr int", "pr pers", "pr pos", "pr rel" _
             , "Pron", "pron", "Pron und Adj", "Pron und Inf", "Pron und s" _
             , "Possessivpron", "Relativpron", "Interrogativpron", "Reflexivpron", "Personalpron", "Indefinitpron"
            meintPOS = menuPOS.Other
          Case Else : UnexpectedCase("")
        End Select
        vstrGrammar = Mid(vstrGrammar, vintPrefixLen + 1)
        Exit While
      End If
    End While

    ' The entry-wide POS is taken from language 1, or from an abbreviation tag in any language,
    ' and only while it is still unknown.
    If mParentBlock.LangInDict = 1 OrElse vblnQuickImportAndExport Then
      If vEntryBuilder.meintPOS = menuPOS.Unknown Then
        vEntryBuilder.meintPOS = Me.meintPOS
        vEntryBuilder.mstrPOS = Me.mstrPOS
      End If
    End If

  End Sub
  Private Sub EnterToVocInferSubjArea(ByVal vstrText As String, ByVal vEntryBuilder As clsEntryBuilder)

  End Sub
  ''' <summary>
  ''' Puts an article (or "to") before the lemma according to language, options and the inferred
  ''' POS, gender and number. It acts only for word blocks, a positive lemma start within the text,
  ''' and a positive language index. After insertion, the POS start is shifted and a simple gender
  ''' abbreviation found there is deleted.
  ''' </summary>
  Private Sub EnterToVocInsertArticleOrTo(ByVal vRTF As clsRTF, ByVal vintLemmaStart As Integer, _
                 ByVal vintPOSStart As Integer, _
                 ByVal vDictOpt As clsDictOpt, _
                 ByVal vISOLang As clsISOLang)

    Dim vstrArticle As String
    Dim vblnOneSpaceSupply As Boolean
    Dim vstrChar As Char

    If mParentBlock.Block <> clsAbf.menuBlock.Wrd Then Exit Sub
    If vintLemmaStart <= 0 Then Exit Sub
    If vintLemmaStart > vRTF.Length Then UnexpectedCase("") : Exit Sub
    If mParentBlock.LangInDict <= 0 Then Exit Sub

    vstrArticle = ""
    ' Lowercased first letter of the lemma; the article choices below test it.
    vstrChar = Char.ToLower(vRTF.mstrText.Chars(vintLemmaStart - 1))
    vblnOneSpaceSupply = False
    If vISOLang Is Nothing Then
    ElseIf vISOLang.IsGerman And vDictOpt.mblnEnterGermanArticles And meintPOS = menuPOS.Noun Then
      If meintNumber = menuNumber.Sg Then
        Select Case meintGender
          Case clsDictEntryXMLLin.menuGender.Masc : vstrArticle = "der "
          Case clsDictEntryXMLLin.menuGender.Masc_Fem : vstrArticle = "der/die "
          Case clsDictEntryXMLLin.menuGender.Masc_Brack_Fem : vstrArticle = "der (die) "
          Case clsDictEntryXMLLin.menuGender.Masc_Fem_Neut : vstrArticle = "der/die/das "
          Case clsDictEntryXMLLin.menuGender.Masc_Neut : vstrArticle = "der/das "
          Case clsDictEntryXMLLin.menuGender.Fem : vstrArticle = "die "
          Case clsDictEntryXMLLin.menuGender.Fem_Brack_Masc : vstrArticle = "die (der) "
          Case clsDictEntryXMLLin.menuGender.Fem_Masc : vstrArticle = "die/der "
          Case clsDictEntryXMLLin.menuGender.Fem_Neut : vstrArticle = "die/das "
          Case clsDictEntryXMLLin.menuGender.Neut : vstrArticle = "das "
          Case clsDictEntryXMLLin.menuGender.Neut_Masc : vstrArticle = "das/der "
        End Select
        If vstrArticle.Length <> 0 Then vblnOneSpaceSupply = True
      ElseIf meintNumber = menuNumber.Pl Then
        Select Case meintGender
          Case clsDictEntryXMLLin.menuGender.Masc, clsDictEntryXMLLin.menuGender.Fem, clsDictEntryXMLLin.menuGender.Neut
            vstrArticle = "die "
        End Select
      End If
      ' German articles are dropped when the lemma starts lowercase.
      If Char.IsLower(vRTF.mstrText.Chars(vintLemmaStart - 1)) Then vstrArticle = ""
    ElseIf vISOLang.IsEnglish And vDictOpt.mblnEnterEnglishTo Then
      If meintPOS = menuPOS.Verb Then
        vstrArticle = "to "
      ElseIf meintPOS = menuPOS.Unknown Then
        ' With unknown POS, "to" is only used when the text already has "to " at the lemma, so
        ' that existing text gets restyled.
        If StrContainsAt(vRTF.mstrText, vintLemmaStart, "to ", True, 0) Then
          vstrArticle = "to "
        End If
      End If
    ElseIf vISOLang.IsFrench And vDictOpt.mblnEnterRomanceArticles And meintPOS = menuPOS.Noun Then
      If meintNumber = menuNumber.Sg Then

        Select Case meintGender
          Case clsDictEntryXMLLin.menuGender.Masc : vstrArticle = "le "
          Case clsDictEntryXMLLin.menuGender.Masc_Fem : vstrArticle = "le/la "
          Case clsDictEntryXMLLin.menuGender.Masc_Brack_Fem : vstrArticle = "le (la) "
          Case clsDictEntryXMLLin.menuGender.Fem : vstrArticle = "la "
          Case clsDictEntryXMLLin.menuGender.Fem_Masc : vstrArticle = "la/le "
          Case clsDictEntryXMLLin.menuGender.Fem_Brack_Masc : vstrArticle = "la (le) "
          Case clsDictEntryXMLLin.menuGender.Unknown

          Case Else : UnexpectedCase("")
        End Select

        ' Vowel-initial lemmas get the two-character elision article built from ChrW(108) and
        ' ChrW(39). A ChrW(8216) followed by "h" is deleted from the text.
        Select Case Char.ToLower(vstrChar)
          Case "a"c, "â"c, "e"c, "é"c, "i"c, "î"c, "o"c, "œ"c, "u"c
            vstrArticle = ChrW(108) & ChrW(39)
          Case ChrW(8216)
            If Mid(vRTF.mstrText, vintLemmaStart + 1, 1) = "h" Then vRTF.DeleteFromRTF(vintLemmaStart, 1)
          Case "h"c
            Dim vstr As String = LCase(Mid(vRTF.mstrText, vintLemmaStart))
            ' h-words are checked in order against the quiet list (elision), the audible prefixes
            ' and the audible words (both keep the gender article). Any other h-word gets elision.
            If mssaFrenchQuietHWord.MaxMatchPrefixLen(vstr, True, False, False, False, Nothing, 0) > 0 Then
              vstrArticle = ChrW(108) & ChrW(39)
            ElseIf mssaFrenchAudibleHPrefix.MaxMatchPrefixLen(vstr, False, False, False, False, Nothing, 0) > 0 Then
            ElseIf mssaFrenchAudibleHWord.MaxMatchPrefixLen(vstr, True, False, False, False, Nothing, 0) > 0 Then
            Else
              vstrArticle = ChrW(108) & ChrW(39)
            End If
        End Select

        ' An elision already in the text, with either apostrophe form, suppresses the article.
        If StrContainsAt(vRTF.mstrText, vintLemmaStart, ChrW(108) & ChrW(39), True, 0) _
        Or StrContainsAt(vRTF.mstrText, vintLemmaStart, ChrW(108) & ChrW(8217), True, 0) Then vstrArticle = ""

        ' The elision article is attached without a space, so it never triggers abbreviation
        ' removal.
        If vstrArticle.Length <> 0 _
        And Not (vstrArticle = (ChrW(108) & ChrW(39))) Then
          vblnOneSpaceSupply = True
        End If
      ElseIf meintNumber = menuNumber.Pl Then
        Select Case meintGender
          Case clsDictEntryXMLLin.menuGender.Masc, clsDictEntryXMLLin.menuGender.Masc_Fem, clsDictEntryXMLLin.menuGender.Fem, clsDictEntryXMLLin.menuGender.Fem_Masc : vstrArticle = "les "
          Case clsDictEntryXMLLin.menuGender.Unknown
          Case Else : UnexpectedCase("")
        End Select
      End If

    ElseIf vISOLang.IsItalian And vDictOpt.mblnEnterRomanceArticles And meintPOS = menuPOS.Noun Then
      Dim vblnLo As Boolean = False, vblnL As Boolean = False
      ' Vowels set vblnL and "z" sets vblnLo. "s" sets vblnLo when the next character (Chars uses
      ' a 0-based index, so vintLemmaStart is the following character) is not a vowel. So
      ' "studente" takes "lo", "amico" takes elision, and "libro" takes "il".
      Select Case vstrChar
        Case "a"c, "e"c, "i"c, "o"c, "u"c, "á"c, "é"c, "í"c, "ó"c, "ú"c, "à"c, "è"c, "ì"c, "ò"c, "ù"c, "â"c, "ê"c, "î"c, "ô"c, "û"c, "y"c
          vblnL = True
        Case "z"c
          vblnLo = True
        Case "s"c
          If vintLemmaStart + 1 <= vRTF.Length Then
            Select Case LCase(vRTF.mstrText.Chars(vintLemmaStart))
              Case "a"c, "e"c, "i"c, "o"c, "u"c, "á"c, "é"c, "í"c, "ó"c, "ú"c, "à"c, "è"c, "ì"c, "ò"c, "ù"c, "â"c, "ê"c, "î"c, "ô"c, "û"c, "y"c
              Case Else : vblnLo = True
            End Select
          End If
      End Select

      If meintNumber = menuNumber.Sg Then
        Select Case meintGender
          Case clsDictEntryXMLLin.menuGender.Masc
            If vblnL Then vstrArticle = ChrW(108) & ChrW(39) : GoTo Now_Spaces
            If vblnLo Then vstrArticle = "lo " : GoTo Now_Spaces
            vstrArticle = "il "
          Case clsDictEntryXMLLin.menuGender.Masc_Fem
            If vblnL Then vstrArticle = ChrW(108) & ChrW(39) : GoTo Now_Spaces
            If vblnLo Then vstrArticle = "lo/la " : GoTo Now_Spaces
            vstrArticle = "il/la "
          Case clsDictEntryXMLLin.menuGender.Masc_Brack_Fem
            If vblnL Then vstrArticle = ChrW(108) & ChrW(39) : GoTo Now_Spaces
            If vblnLo Then vstrArticle = "lo (la) " : GoTo Now_Spaces
            vstrArticle = "il (la) "
          Case clsDictEntryXMLLin.menuGender.Fem
            If vblnL Then vstrArticle = ChrW(108) & ChrW(39) : GoTo Now_Spaces
            vstrArticle = "la "
          Case clsDictEntryXMLLin.menuGender.Fem_Masc
            If vblnL Then vstrArticle = ChrW(108) & ChrW(39) : GoTo Now_Spaces
            If vblnLo Then vstrArticle = "la/lo " : GoTo Now_Spaces
            vstrArticle = "la/il "
          Case clsDictEntryXMLLin.menuGender.Fem_Brack_Masc
            If vblnL Then vstrArticle = ChrW(108) & ChrW(39) : GoTo Now_Spaces
            If vblnLo Then vstrArticle = "la (lo) " : GoTo Now_Spaces
            vstrArticle = "la (il) "
          Case clsDictEntryXMLLin.menuGender.Unknown
          Case Else : UnexpectedCase("")
        End Select
Now_Spaces:
        If vstrArticle.Length <> 0 _
        And Not (vstrArticle = (ChrW(108) & ChrW(39))) Then
          vblnOneSpaceSupply = True
        End If

      ElseIf meintNumber = menuNumber.Pl Then
        Select Case meintGender
          Case clsDictEntryXMLLin.menuGender.Masc
            ' Masculine plurals use "gli" for vowel or lo-type lemmas and "i" otherwise.
            If vblnL Or vblnLo Then vstrArticle = "gli " Else vstrArticle = "i "
          Case clsDictEntryXMLLin.menuGender.Masc_Fem
            If vblnL Or vblnLo Then vstrArticle = "gli/le " Else vstrArticle = "i/le "
          Case clsDictEntryXMLLin.menuGender.Masc_Brack_Fem
            If vblnL Or vblnLo Then vstrArticle = "gli (le) " Else vstrArticle = "i (le) "
          Case clsDictEntryXMLLin.menuGender.Fem
            vstrArticle = "le "
          Case clsDictEntryXMLLin.menuGender.Fem_Masc
            If vblnL Or vblnLo Then vstrArticle = "le/gli " Else vstrArticle = "le/i "
          Case clsDictEntryXMLLin.menuGender.Fem_Brack_Masc
            If vblnL Or vblnLo Then vstrArticle = "le (gli) " Else vstrArticle = "le (i) "
          Case clsDictEntryXMLLin.menuGender.Unknown
          Case Else : UnexpectedCase("")
        End Select
        If vstrArticle.Length <> 0 Then vblnOneSpaceSupply = True
      End If

    ElseIf vISOLang.IsSpanish And vDictOpt.mblnEnterRomanceArticles And meintPOS = menuPOS.Noun Then
      If meintNumber = menuNumber.Sg Then
        Select Case meintGender
          Case clsDictEntryXMLLin.menuGender.Masc : vstrArticle = "el "
          Case clsDictEntryXMLLin.menuGender.Masc_Fem : vstrArticle = "el/la "
          Case clsDictEntryXMLLin.menuGender.Masc_Brack_Fem : vstrArticle = "el (la) "
          Case clsDictEntryXMLLin.menuGender.Fem : vstrArticle = "la "
          Case clsDictEntryXMLLin.menuGender.Fem_Masc : vstrArticle = "la/el "
          Case clsDictEntryXMLLin.menuGender.Fem_Brack_Masc : vstrArticle = "la (el) "
          Case clsDictEntryXMLLin.menuGender.Unknown
          Case Else : UnexpectedCase("")
        End Select
        If vstrArticle.Length <> 0 Then vblnOneSpaceSupply = True
      ElseIf meintNumber = menuNumber.Pl Then
        Select Case meintGender
          Case clsDictEntryXMLLin.menuGender.Masc : vstrArticle = "los "
          Case clsDictEntryXMLLin.menuGender.Masc_Fem : vstrArticle = "los/las "
          Case clsDictEntryXMLLin.menuGender.Masc_Brack_Fem : vstrArticle = "los (las) "
          Case clsDictEntryXMLLin.menuGender.Fem : vstrArticle = "las "
          Case clsDictEntryXMLLin.menuGender.Fem_Masc : vstrArticle = "las/los "
          Case clsDictEntryXMLLin.menuGender.Fem_Brack_Masc : vstrArticle = "las (los) "
          Case clsDictEntryXMLLin.menuGender.Unknown
          Case Else : UnexpectedCase("")
        End Select
        If vstrArticle.Length <> 0 Then vblnOneSpaceSupply = True
      End If
    End If
    ' Without an article, only a sort mark is inserted, and not at position 1.
    If vstrArticle.Length = 0 Then
      If vintLemmaStart > 1 Then vRTF.InsertSort(vintLemmaStart, clsStys.StyIndOfStandardSty)
    ElseIf StrContainsAt(vRTF.mstrText, vintLemmaStart, vstrArticle, True, 0) Then
      vRTF.mstrSty = Left(vRTF.mstrSty, vintLemmaStart - 1) & New String(ChrW(clsStys.StyIndOfStandardSty), vstrArticle.Length) & Mid(vRTF.mstrSty, vintLemmaStart + vstrArticle.Length)
      vRTF.InsertSort(vintLemmaStart + Len(vstrArticle), clsStys.StyIndOfStandardSty)
    Else
      Dim vintStyTextNormal As Integer = clsStys.StyIndOfStandardSty
      vRTF.InsertSort(vintLemmaStart, vintStyTextNormal)
      vRTF.InsertIntoRTF(vintLemmaStart, vstrArticle, vintStyTextNormal, 0, clsRTF.menuMeta.None)
      If vblnOneSpaceSupply Then

        ' The POS start moves by one character for the sort mark plus the article length when it
        ' lies after the lemma. Example: "Haus n" with the POS at 6 and "das " inserted gives 11,
        ' where "n" and its preceding space are deleted.
        If vintPOSStart > vintLemmaStart Then vintPOSStart += "°".Length + vstrArticle.Length

        If StrContainsAt(vRTF.mstrText, vintPOSStart, mstrPOS, True, 0) Then
          Select Case mstrPOS
            Case "m", "m.", "f", "f.", "n", "n.", "f,m", "f, m", "f/m", "f oder m" _
               , "m,f", "m, f", "m/f", "m oder f", "f,n", "f, n", "f/n", "f oder n" _
               , "n,f", "n, f", "n/f", "n oder f" _
               , "m,n", "m, n", "m/n", "m oder n" _
               , "n,m", "n, m", "n/m", "n oder m"
              If vintPOSStart > 1 AndAlso Mid(vRTF.mstrText, vintPOSStart - 1, 1) = " " Then
                vRTF.DeleteFromRTF(vintPOSStart - 1, mstrPOS.Length + 1)
              Else
                vRTF.DeleteFromRTF(vintPOSStart, mstrPOS.Length)
              End If
          End Select
        End If
      End If
    End If

  End Sub


#End Region

#Region "      Enums"

  ''' <summary>
  ''' Single genders plus ordered combinations; the bracketed ones mark the second gender as
  ''' optional.
  ''' </summary>
  Friend Enum menuGender
    Unknown = -1
    Masc = 0
    Masc_Fem = 1
    Masc_Brack_Fem = 2
    Masc_Neut = 3
    Fem = 4
    Fem_Masc = 5
    Fem_Brack_Masc = 6
    Fem_Neut = 7
    Neut = 8
    Neut_Masc = 9
    Masc_Fem_Neut = 10
  End Enum
  Friend Enum menuNumber
    Unknown = -1
    Sg = 0
    Pl = 1
  End Enum

  Friend Enum menuPOS
    Unknown = -1
    Noun = 0
    Verb = 1
    AdjOrAdv = 2
    Other = 3
    Phrase = 4
  End Enum

  ''' <summary>
  ''' What happens to a bracketed part; None is only the starting value.
  ''' </summary>
  Private Enum menuPointedAction
    None = -1
    Remove = 0
    MoveToAddInf = 1
    UseStyK = 2
    MoveToLinF = 3
    MoveToLinN = 4
  End Enum
  ''' <summary>
  ''' Kind of bracketed part, which selects the option that decides its action.
  ''' </summary>
  Private Enum menuPointedType
    Empty = 0
    ConjPattern = 1
    GrammarHint = 2
    Form = 3
  End Enum

#End Region

#Region "      Fields"

  ''' <summary>
  ''' Reset to Unknown by the constructor (except number) and filled during conversion; the article
  ''' insertion reads all three.
  ''' </summary>
  Friend meintPOS As menuPOS
  Friend meintGender As clsDictEntryXMLLin.menuGender
  Friend meintNumber As menuNumber

  ''' <summary>
  ''' Shared lookup tables, filled once by the shared constructor and only read afterwards.
  ''' </summary>
  Friend Shared mssaGrammarHint As New clsSortedStringArray(CompareMethod.Binary)
  Friend Shared mssaPOS As New clsSortedStringArray(CompareMethod.Binary)
  Friend Shared mssaFrenchQuietHWord As New clsSortedStringArray(CompareMethod.Binary)
  Friend Shared mssaFrenchAudibleHPrefix As New clsSortedStringArray(CompareMethod.Binary)
  Friend Shared mssaFrenchAudibleHWord As New clsSortedStringArray(CompareMethod.Binary)


#End Region

#Region "      Init Cache"

  ''' <summary>
  ''' Runs once before the class is first used. Each table takes its entries unsorted, and
  ''' BuildFinish must follow before any lookup.
  ''' </summary>
  Shared Sub New()

    ' Bracketed pieces all found here count as grammar hints; any other piece makes the part a
    ' form.
    With mssaGrammarHint
      .BuildAddUnsorted("a dat")
      .BuildAddUnsorted("acc")
      .BuildAddUnsorted("acc das")
      .BuildAddUnsorted("acc de du")
      .BuildAddUnsorted("acc den")
      .BuildAddUnsorted("acc die")
      .BuildAddUnsorted("acc sans article")
      .BuildAddUnsorted("dat")
      .BuildAddUnsorted("dat")
      .BuildAddUnsorted("dat de du")
      .BuildAddUnsorted("dat dem")
      .BuildAddUnsorted("dat den")
      .BuildAddUnsorted("dat der")
      .BuildAddUnsorted("dat et acc de ihr")
      .BuildAddUnsorted("gén")
      .BuildAddUnsorted("gén de du")
      .BuildAddUnsorted("gén de ich")
      .BuildAddUnsorted("gén der")
      .BuildAddUnsorted("gén ou dat")
      .BuildAddUnsorted("h")
      .BuildAddUnsorted("h ou sn")
      .BuildAddUnsorted("h" & ChrW(160) & "ou südd sn")
      .BuildAddUnsorted("h" & ChrW(160) & "ou südd, österr, schweiz sn")
      .BuildAddUnsorted("inv")
      .BuildAddUnsorted("irr ou régulier")
      .BuildAddUnsorted("rarement dat")
      .BuildAddUnsorted("pas de ge-")
      .BuildAddUnsorted("sans article")
      .BuildAddUnsorted("sans article ni pl")
      .BuildAddUnsorted("sans g")
      .BuildAddUnsorted("sans ge")
      .BuildAddUnsorted("séparable ou inséparable")
      .BuildAddUnsorted("sn")
      .BuildAddUnsorted("sn ou h")
      .BuildAddUnsorted("souvent sans article")
      .BuildAddUnsorted("(h)")
      .BuildAddUnsorted("(h, sn)")
      .BuildAddUnsorted("(sn)")
      .BuildAddUnsorted("+Richtungsangabe s.")
      .BuildAddUnsorted("→ A")
      .BuildAddUnsorted("Akk")
      .BuildAddUnsorted("Akk das")
      .BuildAddUnsorted("Akk den")
      .BuildAddUnsorted("Akk die")
      .BuildAddUnsorted("Dat")
      .BuildAddUnsorted("Dat")
      .BuildAddUnsorted("Dat dem")
      .BuildAddUnsorted("Dat der")
      .BuildAddUnsorted("Gen")
      .BuildAddUnsorted("Gen")
      .BuildAddUnsorted("Gen")
      .BuildAddUnsorted("Gen des")
      .BuildAddUnsorted("Gen oder Dat")
      .BuildAddUnsorted("h.")
      .BuildAddUnsorted("h. oder s.")
      .BuildAddUnsorted("h. oder Südd s.")
      .BuildAddUnsorted("insep")
      .BuildAddUnsorted("insep o sep")
      .BuildAddUnsorted("inv")
      .BuildAddUnsorted("irr")
      .BuildAddUnsorted("irr oder regelm")
      .BuildAddUnsorted("n")
      .BuildAddUnsorted("Nom")
      .BuildAddUnsorted("ohne Art")
      .BuildAddUnsorted("ohne Art und Pl")
      .BuildAddUnsorted("ohne artículo ni plural")
      .BuildAddUnsorted("ohne ge")
      .BuildAddUnsorted("regelm")
      .BuildAddUnsorted("s.")
      .BuildAddUnsorted("s. oder h.")
      .BuildAddUnsorted("sep")
      .BuildAddUnsorted("Südd, Österr, Schweiz s.")
      .BuildAddUnsorted("untrennbar")
      .BuildAddUnsorted("-ay- oder -ai-")
      .BuildAddUnsorted("f inv")
      .BuildAddUnsorted("inv")
      .BuildAddUnsorted("mit adj f/pl")
      .BuildAddUnsorted("mit ne" & ChrW(160) & "beim Verb")
      .BuildAddUnsorted("nur inf")
      .BuildAddUnsorted("nur f")
      .BuildAddUnsorted("nur m")
      .BuildAddUnsorted("nur pl")
      .BuildAddUnsorted("nur sg")
      .BuildAddUnsorted("ohne Artikel")
      .BuildAddUnsorted("ohne Artikel m sg")
      .BuildAddUnsorted("pl inv")
      .BuildAddUnsorted("pl inv")
      .BuildAddUnsorted("sin art")
      .BuildFinish(True, True)
    End With
    ' Abbreviations EnterToVocInferPOS can recognise; its Select maps each matched text to a POS,
    ' gender and number.
    With mssaPOS
      .BuildAddUnsorted("Abk")
      .BuildAddUnsorted("abbr")
      .BuildAddUnsorted("abr")
      .BuildAddUnsorted("Adj")
      .BuildAddUnsorted("adj")
      .BuildAddUnsorted("adj/dém")
      .BuildAddUnsorted("adj/ind")
      .BuildAddUnsorted("adj/int")
      .BuildAddUnsorted("adj/poss")
      .BuildAddUnsorted("Adj, Adv")
      .BuildAddUnsorted("Adj und Adv")
      .BuildAddUnsorted("Adv und Adj")
      .BuildAddUnsorted("Adj präd und Adv")
      .BuildAddUnsorted("Adv und Konj")
      .BuildAddUnsorted("adjt")
      .BuildAddUnsorted("Adv")
      .BuildAddUnsorted("adv")
      .BuildAddUnsorted("adv/adj")
      .BuildAddUnsorted("advt")
      .BuildAddUnsorted("conj")
      .BuildAddUnsorted("f")
      .BuildAddUnsorted("f.")
      .BuildAddUnsorted("f,m")
      .BuildAddUnsorted("f/m")
      .BuildAddUnsorted("f, m")
      .BuildAddUnsorted("f oder m")
      .BuildAddUnsorted("f(m)")
      .BuildAddUnsorted("f, n")
      .BuildAddUnsorted("f oder n")
      .BuildAddUnsorted("f/pl")
      .BuildAddUnsorted("fpl")
      .BuildAddUnsorted("f Pl")
      .BuildAddUnsorted("f, Pl")
      .BuildAddUnsorted("Int")
      .BuildAddUnsorted("int")
      .BuildAddUnsorted("Interj")
      .BuildAddUnsorted("Konj")
      .BuildAddUnsorted("konj")
      .BuildAddUnsorted("m")
      .BuildAddUnsorted("m.")
      .BuildAddUnsorted("mf")
      .BuildAddUnsorted("m,f")
      .BuildAddUnsorted("m/f")
      .BuildAddUnsorted("m, f")
      .BuildAddUnsorted("m oder f")
      .BuildAddUnsorted("m(f)")
      .BuildAddUnsorted("m/f(m)")
      .BuildAddUnsorted("m, f, n")
      .BuildAddUnsorted("m,n")
      .BuildAddUnsorted("m/n")
      .BuildAddUnsorted("m, n")
      .BuildAddUnsorted("m oder n")
      .BuildAddUnsorted("m/pl")
      .BuildAddUnsorted("mpl")
      .BuildAddUnsorted("m Pl")
      .BuildAddUnsorted("m, Pl")
      .BuildAddUnsorted("n")
      .BuildAddUnsorted("n.")
      .BuildAddUnsorted("n,m")
      .BuildAddUnsorted("n/m")
      .BuildAddUnsorted("n, m")
      .BuildAddUnsorted("n oder m")
      .BuildAddUnsorted("n/pl")
      .BuildAddUnsorted("npl")
      .BuildAddUnsorted("n Pl")
      .BuildAddUnsorted("n, Pl")
      .BuildAddUnsorted("Num")
      .BuildAddUnsorted("num/c")
      .BuildAddUnsorted("num/o")
      .BuildAddUnsorted("Pl")
      .BuildAddUnsorted("Pl.")
      .BuildAddUnsorted("pl")
      .BuildAddUnsorted("pr rel")
      .BuildAddUnsorted("Präp")
      .BuildAddUnsorted("präp")
      .BuildAddUnsorted("prép")
      .BuildAddUnsorted("pr/dém")
      .BuildAddUnsorted("pr/ind")
      .BuildAddUnsorted("pr/int")
      .BuildAddUnsorted("pr/pers")
      .BuildAddUnsorted("pr/poss")
      .BuildAddUnsorted("pr/rel")
      .BuildAddUnsorted("pr dem")
      .BuildAddUnsorted("pr indef")
      .BuildAddUnsorted("pr int")
      .BuildAddUnsorted("pr pers")
      .BuildAddUnsorted("pr pos")
      .BuildAddUnsorted("pr rel")
      .BuildAddUnsorted("Pron")
      .BuildAddUnsorted("pron")
      .BuildAddUnsorted("Pron und Adj")
      .BuildAddUnsorted("Pron und Inf")
      .BuildAddUnsorted("Pron und s")
      .BuildAddUnsorted("Possessivpron")
      .BuildAddUnsorted("Relativpron")
      .BuildAddUnsorted("Interrogativpron")
      .BuildAddUnsorted("Reflexivpron")
      .BuildAddUnsorted("Personalpron")
      .BuildAddUnsorted("Indefinitpron")
      .BuildAddUnsorted("s")
      .BuildAddUnsorted("s Sg")
      .BuildAddUnsorted("s Pl")
      .BuildAddUnsorted("s, Pl")
      .BuildAddUnsorted("v/aux")
      .BuildAddUnsorted("v/hilf")
      .BuildAddUnsorted("v/i")
      .BuildAddUnsorted("v/i, v/t")
      .BuildAddUnsorted("v/i & v/t")
      .BuildAddUnsorted("v/i et v/t")
      .BuildAddUnsorted("v/i und v/t")
      .BuildAddUnsorted("v/i und v/refl")
      .BuildAddUnsorted("v/i und v/unpers")
      .BuildAddUnsorted("v/imp")
      .BuildAddUnsorted("v/modal")
      .BuildAddUnsorted("v/pr")
      .BuildAddUnsorted("v/r")
      .BuildAddUnsorted("v/refl")
      .BuildAddUnsorted("v/t")
      .BuildAddUnsorted("v/t, v/i")
      .BuildAddUnsorted("v/t, v/i und v/unpers")
      .BuildAddUnsorted("v/t, v/i und v/refl")
      .BuildAddUnsorted("v/t & v/i")
      .BuildAddUnsorted("v/t et v/i")
      .BuildAddUnsorted("v/t und v/i")
      .BuildAddUnsorted("v/t und v/refl")
      .BuildAddUnsorted("v/t/indir")
      .BuildAddUnsorted("v/unpers")
      .BuildAddUnsorted("vi")
      .BuildAddUnsorted("vr")
      .BuildAddUnsorted("vt")
      .BuildAddUnsorted("vti")
      .BuildAddUnsorted("vtr")
      .BuildFinish(True, True)
    End With
    ' Checked before the audible lists, so these override audible prefixes they share, such as
    ' "harpagon" over "harp" or "hiéroglyphe" over "hié". Lookups use lowercased text.
    With mssaFrenchQuietHWord
      .BuildAddUnsorted("haïti")
      .BuildAddUnsorted("harpagon")
      .BuildAddUnsorted("hard rock")
      .BuildAddUnsorted("hiéroglyphe")
      .BuildAddUnsorted("hurluberlu")
      .BuildFinish(True, True)
    End With
    ' A lemma starting with one of these prefixes keeps the full gender article.
    With mssaFrenchAudibleHPrefix
      .BuildAddUnsorted("hâb")
      .BuildAddUnsorted("hac")
      .BuildAddUnsorted("had")
      .BuildAddUnsorted("hag")
      .BuildAddUnsorted("hai")
      .BuildAddUnsorted("haï")
      .BuildAddUnsorted("hâl")
      .BuildAddUnsorted("hala")
      .BuildAddUnsorted("halèt")
      .BuildAddUnsorted("halte")
      .BuildAddUnsorted("hamb")
      .BuildAddUnsorted("hamm")
      .BuildAddUnsorted("hamp")
      .BuildAddUnsorted("hams")
      .BuildAddUnsorted("han")
      .BuildAddUnsorted("hap")
      .BuildAddUnsorted("hara")
      .BuildAddUnsorted("harc")
      .BuildAddUnsorted("hard")
      .BuildAddUnsorted("hare")
      .BuildAddUnsorted("harg")
      .BuildAddUnsorted("hari")
      .BuildAddUnsorted("hark")
      .BuildAddUnsorted("harn")
      .BuildAddUnsorted("haro")
      .BuildAddUnsorted("harp")
      .BuildAddUnsorted("has")
      .BuildAddUnsorted("hât")
      .BuildAddUnsorted("hau")
      .BuildAddUnsorted("hav")
      .BuildAddUnsorted("hâv")
      .BuildAddUnsorted("hay")
      .BuildAddUnsorted("henn")
      .BuildAddUnsorted("héris")
      .BuildAddUnsorted("hern")
      .BuildAddUnsorted("hers")
      .BuildAddUnsorted("hess")
      .BuildAddUnsorted("hêtr")
      .BuildAddUnsorted("heurt")
      .BuildAddUnsorted("hid")
      .BuildAddUnsorted("hié")
      .BuildAddUnsorted("hi-")
      .BuildAddUnsorted("hip-")
      .BuildAddUnsorted("hiss")
      .BuildAddUnsorted("hit-")
      .BuildAddUnsorted("hob")
      .BuildAddUnsorted("hoc")
      .BuildAddUnsorted("holà")
      .BuildAddUnsorted("hold")
      .BuildAddUnsorted("holl")
      .BuildAddUnsorted("homa")
      .BuildAddUnsorted("home")
      .BuildAddUnsorted("hond")
      .BuildAddUnsorted("hong")
      .BuildAddUnsorted("hont")
      .BuildAddUnsorted("hoqu")
      .BuildAddUnsorted("hord")
      .BuildAddUnsorted("hors")
      .BuildAddUnsorted("hot-")
      .BuildAddUnsorted("hott")
      .BuildAddUnsorted("hou")
      .BuildAddUnsorted("hov")
      .BuildAddUnsorted("hub")
      .BuildAddUnsorted("huc")
      .BuildAddUnsorted("hue")
      .BuildAddUnsorted("hué")
      .BuildAddUnsorted("hugu")
      .BuildAddUnsorted("huit")
      .BuildAddUnsorted("hul")
      .BuildAddUnsorted("hup")
      .BuildAddUnsorted("hur")
      .BuildAddUnsorted("hus")
      .BuildAddUnsorted("hut")
      .BuildFinish(True, True)
    End With
    ' Matched last; a hit also keeps the full gender article.
    With mssaFrenchAudibleHWord
      .BuildAddUnsorted("h.e.c.")
      .BuildAddUnsorted("ha")
      .BuildAddUnsorted("haler")
      .BuildAddUnsorted("haletant")
      .BuildAddUnsorted("haleter")
      .BuildAddUnsorted("hall")
      .BuildAddUnsorted("halle")
      .BuildAddUnsorted("halo")
      .BuildAddUnsorted("hamac")
      .BuildAddUnsorted("hameau")
      .BuildAddUnsorted("hé")
      .BuildAddUnsorted("hec")
      .BuildAddUnsorted("hein")
      .BuildAddUnsorted("hélas")
      .BuildAddUnsorted("héler")
      .BuildAddUnsorted("hep")
      .BuildAddUnsorted("héraut")
      .BuildAddUnsorted("hère")
      .BuildAddUnsorted("héron")
      .BuildAddUnsorted("héros")
      .BuildAddUnsorted("heu")
      .BuildAddUnsorted("hezbollah")
      .BuildAddUnsorted("hibou")
      .BuildAddUnsorted("hic")
      .BuildAddUnsorted("hindi")
      .BuildAddUnsorted("hippie")
      .BuildAddUnsorted("hiroshima")
      .BuildAddUnsorted("hiv")
      .BuildAddUnsorted("hô")
      .BuildAddUnsorted("honnir")
      .BuildAddUnsorted("hop")
      .BuildAddUnsorted("horions")
      .BuildAddUnsorted("hormis")
      .BuildAddUnsorted("horn")
      .BuildAddUnsorted("hs")
      .BuildAddUnsorted("huis")
      .BuildAddUnsorted("hum")
      .BuildAddUnsorted("humer")
      .BuildAddUnsorted("huns")
      .BuildFinish(True, True)
    End With

  End Sub

#End Region


End Class
