' Models the additions attached to a line or to one of its gaps as a three-level tree. One
' clsVAdds holds five clsVAddType slots, one per addition kind and indexed by genuAT, and each
' slot holds a growable array of clsVAddElem items. Parsing runs top-down: FromString cuts the
' text at each kind's start and end markers, each piece goes to AddElem, and the clsVAddElem
' constructor splits off an optional [sep] separator and a [med] media block. ToStringV runs the
' same path back, while Dispose and DelMedType cascade from clsVAdds through the slots to each
' element's clsVMeds.
Imports System.Text

Friend Class clsVAdds
  Private mParentLin As clsVLin
  Private mParentGap As clsVGap
  ''' <summary>
  ''' Each constructor sets exactly one of these flags; the gap constructor leaves mblnBelongsToLin
  ''' False even though it also fills mParentLin from the gap.
  ''' </summary>
  Private mblnBelongsToLin As Boolean
  Private mblnBelongsToGap As Boolean

  ''' <summary>
  ''' Five slots indexed by genuAT, all created by FromString, so every constructed instance holds
  ''' five non-null slots until Dispose clears them.
  ''' </summary>
  Friend mType(4) As clsVAddType
  ''' <summary>
  ''' Receives one digit per parsed Info element, taken from the vintInfoMx given to the
  ''' constructor; stays Nothing when no Info element is parsed or the value is -1.
  ''' </summary>
  Friend mstrInfoMx As String

  ''' <summary>
  ''' Kind captions in slot order, translated once by the shared constructor and read by
  ''' CaptionOfType through the genuAT value.
  ''' </summary>
  Private Shared mstrAddTypeCaption(4) As String

  Shared Sub New()
    mstrAddTypeCaption(0) = Ty("Vorgeben§05771§")
    mstrAddTypeCaption(1) = Ty("Richtig§05772§")
    mstrAddTypeCaption(2) = Ty("Falsch§05773§")
    mstrAddTypeCaption(3) = Ty("Info{{Lernhilfe}}§05774§")
    mstrAddTypeCaption(4) = Ty("Rätsel§05775§")
  End Sub

  ''' <summary>
  ''' Being Private, it leaves the two parent-taking constructors as the only way to create an
  ''' instance from outside.
  ''' </summary>
  Private Sub New()
  End Sub

  Friend Sub New(ByVal vParentLin As clsVLin, ByVal vstrText As String, ByVal vintInfoMx As Integer, ByVal vblnBlankLines As Boolean, ByVal vblnForPhr As Boolean)
    mParentLin = vParentLin
    mParentGap = Nothing
    mblnBelongsToLin = True
    FromString(vstrText, vintInfoMx, vblnBlankLines, vblnForPhr)
  End Sub

  Friend Sub New(ByVal vParentGap As clsVGap, ByVal vstrText As String, ByVal vintInfoMx As Integer, ByVal vblnBlankLines As Boolean, ByVal vblnForPhr As Boolean)
    ' The line is taken from the gap, so ParentLin and everything reached through it work for both
    ' kinds of owner.
    mParentLin = vParentGap.ParentLin
    mParentGap = vParentGap
    mblnBelongsToGap = True
    FromString(vstrText, vintInfoMx, vblnBlankLines, vblnForPhr)
  End Sub

  ''' <summary>
  ''' Slots must all exist before parsing, and the parent links must already be set, because
  ''' AddEmptyElem reaches the entry through ParentLin.
  ''' </summary>
  Private Sub FromString(ByVal vstrText As String, ByVal vintInfoMx As Integer, ByVal vblnBlankLines As Boolean, ByVal vblnForPhr As Boolean)
    Dim intI As Integer
    Dim intP1 As Integer
    Dim intP2 As Integer

    For intI = 0 To 4
      mType(intI) = New clsVAddType(Me, CType(intI, genuAT))
    Next

    For intI = 0 To 4
      intP1 = 0
      If Not String.IsNullOrEmpty(vstrText) Then
        'Aufzählungstext zerlegen
        Do
          ' InStr is 1-based; since intP1 starts at 0, the first search begins at position 1 and
          ' each later one just past the previous hit.
          intP1 = InStr(intP1 + 1, vstrText, gstrSfAdd(intI))
          If intP1 > 0 Then
            intP1 += gstrSfAdd(intI).Length
            ' intP1 now points at the first character after the start marker; the text between it
            ' and the end marker becomes the element.
            intP2 = InStr(intP1, vstrText, gstrSfAddE(intI))
            If intP2 > 0 Then
              'Element hinzufügen
              mType(intI).AddElem(Mid(vstrText, intP1, intP2 - intP1))
              ' Each Info element appends one digit, so with vintInfoMx = 2 and three Info
              ' elements mstrInfoMx becomes "222".
              If intI = 3 Then
                'Info gibt Info-Maxime (Grad der Deutlichkeit einer Info):
                Select Case vintInfoMx
                  Case -1
                    'Non-Standard-Darstellung, sagt uns aber nichts
                  Case 0
                    mstrInfoMx &= "0"
                  Case 1
                    mstrInfoMx &= "1"
                  Case 2
                    mstrInfoMx &= "2"
                  Case 3
                    mstrInfoMx &= "3"
                  Case Else
                    ' Values outside -1 to 3 are reported through UnexpectedCase and add no digit.
                    UnexpectedCase("")
                End Select
              End If
              ' When a start marker has no matching end marker, no element is added and the search
              ' simply continues past that start marker.
              intP1 = intP2
            End If
          End If
        Loop Until intP1 = 0
      End If
      ' With blank lines on, each kind except Giv gets one trailing empty element;
      ' clsVAddType.IsEmpty and ToStringV treat that last element as a placeholder, not as
      ' content.
      If vblnBlankLines And (intI <> genuAT.Giv) Then
        mType(intI).AddEmptyElem(vblnForPhr)
      End If
    Next intI
  End Sub

  Friend Sub Dispose()
    Dim intI As Integer
    mParentLin = Nothing
    mParentGap = Nothing
    For intI = 0 To 4
      mType(intI).Dispose()
      mType(intI) = Nothing
    Next
  End Sub

#Region "Eigenschaften"

  ''' <summary>
  ''' A slot holding only its blank-line placeholder counts as empty here, whereas HasAnything
  ''' counts any element, placeholders included.
  ''' </summary>
  Friend ReadOnly Property IsEmpty() As Boolean
    Get
      Dim intI As Integer

      IsEmpty = True
      For intI = 0 To 4
        If Not (mType(intI).IsEmpty) Then
          IsEmpty = False
          Exit For
        End If
      Next intI
    End Get
  End Property

  Friend ReadOnly Property HasGiv() As Boolean
    Get
      Return mType(genuAT.Giv).HasElem
    End Get
  End Property

  Friend ReadOnly Property HasInf() As Boolean
    Get
      Return mType(genuAT.Inf).HasElem
    End Get
  End Property

  Friend ReadOnly Property HasPuz() As Boolean
    Get
      Return mType(genuAT.Puz).HasElem
    End Get
  End Property

  Friend ReadOnly Property HasRig() As Boolean
    Get
      Return mType(genuAT.Rig).HasElem
    End Get
  End Property

  Friend ReadOnly Property HasWro() As Boolean
    Get
      Return mType(genuAT.Wro).HasElem
    End Get
  End Property

  Friend ReadOnly Property HasAnything() As Boolean
    Get
      ' Or, unlike OrElse, evaluates all five properties; the result is True when any slot has at
      ' least one element.
      Return HasGiv Or HasRig Or HasWro Or HasInf Or HasPuz
    End Get
  End Property

  ''' <summary>
  ''' The gap number is shown 1-based, so the gap at IndexInLin 0 appears as 1; needs the owning
  ''' line, and for gap additions the gap, still set.
  ''' </summary>
  Friend ReadOnly Property Caption(ByVal vstrLang As String) As String
    Get
      With Me
        If .BelongsToGap Then
          Return Tx(Ty("Zusatz zu ~1, Lücke ~2§05776§"), _
            .mParentLin.Description(vstrLang), _
            CultStr(.mParentGap.IndexInLin + 1))
        Else
          Return Tx(Ty("Zusatz zu ~1§05777§"), _
            .mParentLin.Description(vstrLang))
        End If
      End With
    End Get
  End Property

  ''' <summary>
  ''' Compares by reference and returns -1 when the given object is not one of the five slots.
  ''' </summary>
  Friend Function IndexOf(vAddType As clsVAddType) As Integer
    Dim intI As Integer

    IndexOf = -1
    For intI = 0 To 4
      If mType(intI) Is vAddType Then
        IndexOf = intI
        Exit For
      End If
    Next intI
  End Function

  Friend Function CaptionOfType(veintType As genuAT) As String
    CaptionOfType = mstrAddTypeCaption(veintType)
  End Function

#End Region

#Region "Konvertierung der Zusätze in einen String"

  ''' <summary>
  ''' When every slot contributes nothing, including the case of placeholders only, the result is ""
  ''' so no empty [add] block is written.
  ''' </summary>
  Friend Function ToStringV() As String
    Dim intI As Integer
    Dim sb As New StringBuilder
    With Me
      For intI = 0 To 4
        sb.Append(.mType(intI).ToStringV)
      Next intI
    End With
    If sb.Length > 0 Then
      Return "[add]" & sb.ToString() & "[/add]"
    Else
      Return ""
    End If
  End Function

#End Region

#Region "Eigenschaften"

  Friend ReadOnly Property BelongsToLin() As Boolean
    Get
      Return mblnBelongsToLin
    End Get
  End Property

  Friend ReadOnly Property BelongsToGap() As Boolean
    Get
      Return mblnBelongsToGap
    End Get
  End Property

  Friend ReadOnly Property ParentLin() As clsVLin
    Get
      Return mParentLin
    End Get
  End Property

  Friend ReadOnly Property ParentGap() As clsVGap
    Get
      Return mParentGap
    End Get
  End Property

#End Region

#Region "Löschen eines Mediums"

  ''' <summary>
  ''' Forwards the removal to all five slots, which pass it on to each element's media.
  ''' </summary>
  Friend Sub DelMedType(ByVal veintMedType As genuMT, _
        Optional ByVal vblnTransformHomographs As Boolean = False)
    Dim intI As Integer

    For intI = 0 To 4
      mType(intI).DelMedType(veintMedType, vblnTransformHomographs)
    Next intI
  End Sub

#End Region

End Class

''' <summary>
''' Holds the elements of one addition kind in a manually grown array and serializes them with that
''' kind's markers.
''' </summary>
Friend Class clsVAddType
  Private mParentAdds As clsVAdds

  ''' <summary>
  ''' mElem has upper bound mintMElem and may have slots past mintNElem - 1; mintMElem = -1 means no
  ''' array has been allocated yet.
  ''' </summary>
  Friend mElem() As clsVAddElem
  Friend mintNElem As Integer
  Private mintMElem As Integer = -1

  Private meintType As genuAT

  Private Sub New()
  End Sub

  Friend Sub New(ByVal vAdds As clsVAdds, ByVal veintType As genuAT)
    mParentAdds = vAdds
    meintType = veintType
  End Sub

#Region "Eigenschaften"

  ''' <summary>
  ''' The result comes from the slot position reported by the parent, not from meintType; the two
  ''' agree while the slot sits where FromString put it.
  ''' </summary>
  Friend ReadOnly Property Type() As genuAT
    Get
      Dim intI As Integer

      intI = mParentAdds.IndexOf(Me)
      Try
        Type = CType(intI, genuAT)
      Catch ex As Exception
        Type = genuAT.Giv
      End Try
    End Get
  End Property

  ''' <summary>
  ''' If the parent does not hold this object, the index -1 makes the caption array lookup throw,
  ''' and an empty string is returned.
  ''' </summary>
  Friend ReadOnly Property Caption() As String
    Get
      Dim intI As Integer

      intI = mParentAdds.IndexOf(Me)
      Try
        Return mParentAdds.CaptionOfType(CType(intI, genuAT))
      Catch ex As Exception
        Return ""
      End Try
    End Get
  End Property

  Friend ReadOnly Property HasElem() As Boolean
    Get
      Return mintNElem > 0
    End Get
  End Property

  ''' <summary>
  ''' With blank lines on for the entry, non-Giv kinds carry one trailing placeholder, so a single
  ''' element still counts as empty; for Giv or without blank lines only zero elements do.
  ''' </summary>
  Friend ReadOnly Property IsEmpty() As Boolean
    Get
      If (meintType = genuAT.Giv) OrElse (Not ParentEntry.mblnBlankLines) Then
        Return mintNElem <= 0
      Else
        Return mintNElem <= 1
      End If
    End Get
  End Property

  Friend ReadOnly Property IndexInAdds() As Integer
    Get
      Return mParentAdds.IndexOf(Me)
    End Get
  End Property

  ''' <summary>
  ''' Finds the element by reference; -1 when it is not among the used elements.
  ''' </summary>
  Friend Function IndexOfElem(vAddElem As clsVAddElem) As Integer
    Dim intI As Integer

    IndexOfElem = -1
    If mintNElem > 0 Then
      For intI = 0 To mintNElem - 1
        If mElem(intI) Is vAddElem Then
          IndexOfElem = intI
          Exit For
        End If
      Next intI
    End If
  End Function

  ''' <summary>
  ''' Exact text comparison on mstrText only; the first match wins and -1 means none.
  ''' </summary>
  Friend Function IndexOfElem(vstrElemText As String) As Integer
    Dim intI As Integer

    IndexOfElem = -1
    If mintNElem > 0 Then
      For intI = 0 To mintNElem - 1
        If mElem(intI).mstrText = vstrElemText Then
          IndexOfElem = intI
          Exit For
        End If
      Next intI
    End If
  End Function
#End Region

#Region "Hinzufügen/Löschen von Zusätzen"

  ''' <summary>
  ''' Capacity grows by one: with mintNElem = 2 and mintMElem = 1 the array is resized to upper
  ''' bound 2 before the element is stored at index 2. The optional default separator is prefixed as
  ''' [sep] text so the element constructor parses it back out.
  ''' </summary>
  Friend Function AddElem(ByVal vstrText As String, Optional ByVal vblnAddDefaultSepText As Boolean = False) As clsVAddElem
    If mintNElem > mintMElem Then ReDimElem(mintNElem)
    If vblnAddDefaultSepText Then
      mElem(mintNElem) = New clsVAddElem(Me, SepTextForVAddElem(mintNElem) & vstrText)
    Else
      mElem(mintNElem) = New clsVAddElem(Me, vstrText)
    End If
    mintNElem += 1
    Return mElem(mintNElem - 1)
  End Function

  Friend Function AddEmptyElem(ByVal vblnForPhr As Boolean) As clsVAddElem
    If mintNElem > mintMElem Then ReDimElem(mintNElem)
    ' The blank element is the default separator plus the entry's default style text, with word,
    ' phrase or Info context taken from the private DefStyContext overload.
    mElem(mintNElem) = New clsVAddElem(Me, SepTextForVAddElem() & mParentAdds.ParentLin.ParentEntry.DefSty(DefStyContext(vblnForPhr), False))
    mintNElem += 1
    Return mElem(mintNElem - 1)
  End Function

  ''' <summary>
  ''' Out-of-range indices are ignored; the removed element is disposed, later ones move down one
  ''' place and the freed last slot is set to Nothing, while capacity stays.
  ''' </summary>
  Friend Sub DelElem(ByVal vintIElem As Integer)
    Dim intI As Integer
    If (vintIElem < 0) Or (vintIElem >= mintNElem) Then Exit Sub
    mElem(vintIElem).Dispose()
    If vintIElem < mintNElem - 1 Then
      For intI = vintIElem To mintNElem - 2
        mElem(intI) = mElem(intI + 1)
      Next intI
    End If
    mElem(mintNElem - 1) = Nothing
    mintNElem -= 1
  End Sub

  Friend Sub DelMedType(ByVal veintMedType As genuMT, _
          Optional ByVal vblnTransformHomographs As Boolean = False)
    Dim intI As Integer
    For intI = 0 To mintNElem - 1
      mElem(intI).DelMedType(veintMedType, vblnTransformHomographs)
    Next intI
  End Sub

  ''' <summary>
  ''' Makes sure index mintNElem exists, then shifts from the end downwards so no element is
  ''' overwritten before it has moved; inserting at mintNElem simply appends. The style context
  ''' comes from the owning line.
  ''' </summary>
  Friend Sub InsertEmptyElem(ByVal vintInsertAt As Integer)
    Dim intI As Integer
    If mintNElem > mintMElem Then ReDimElem(mintNElem)
    If vintInsertAt < mintNElem Then
      For intI = mintNElem - 1 To vintInsertAt Step -1
        mElem(intI + 1) = mElem(intI)
      Next intI
    End If
    mElem(vintInsertAt) = New clsVAddElem(Me, SepTextForVAddElem(vintInsertAt) & mParentAdds.ParentLin.ParentEntry.DefSty(DefStyContext, False))
    mintNElem += 1
  End Sub

  ''' <summary>
  ''' Unlike DelElem, the removed element is not disposed and the index is not range-checked, so
  ''' callers must pass an index below mintNElem.
  ''' </summary>
  Friend Sub DeleteVElem(ByVal vintDeleteAt As Integer)
    Dim intI As Integer

    If vintDeleteAt < mintNElem Then
    End If
    If vintDeleteAt < mintNElem - 1 Then
      For intI = vintDeleteAt To mintNElem - 2
        mElem(intI) = mElem(intI + 1)
      Next intI
    End If
    mintNElem -= 1
    mElem(mintNElem) = Nothing
  End Sub

  ''' <summary>
  ''' Position 0 never gets a separator; position 1 gets ", " for Rig, Wro and Puz, "; " for Inf and
  ''' none for Giv; later positions copy the separator of the element before them. Omitted or
  ''' negative indices mean the append position, and larger ones are clamped to mintNElem. Example:
  ''' appending a third Info element uses index 2 and, if element 1 holds "; ", returns "[sep];
  ''' [/sep]".
  ''' </summary>
  Private Function SepTextForVAddElem(Optional ByVal vintIElem As Integer = -1) As String
    Dim blnValid As Boolean
    Dim strStandardSepText As String = ""

    SepTextForVAddElem = ""

    If vintIElem < 0 Then vintIElem = mintNElem
    vintIElem = MinInt(vintIElem, mintNElem)
    blnValid = True
    Select Case vintIElem
      Case 0
        Select Case meintType
          Case genuAT.Giv
            strStandardSepText = ""
          Case genuAT.Rig
            strStandardSepText = ""
          Case genuAT.Wro
            strStandardSepText = ""
          Case genuAT.Inf
            strStandardSepText = ""
          Case genuAT.Puz
            strStandardSepText = ""
          Case Else
            blnValid = False
        End Select
      Case 1
        Select Case meintType
          Case genuAT.Giv
            strStandardSepText = ""
          Case genuAT.Rig
            strStandardSepText = ", "
          Case genuAT.Wro
            strStandardSepText = ", "
          Case genuAT.Inf
            strStandardSepText = "; "
          Case genuAT.Puz
            strStandardSepText = ", "
          Case Else
            blnValid = False
        End Select
      Case Else
        ' Taking the previous element's own separator makes a changed separator carry over to the
        ' defaults of later elements.
        strStandardSepText = mElem(vintIElem - 1).mstrSepText
    End Select

    ' An empty separator yields "" instead of an empty [sep][/sep] pair.
    If blnValid And Not String.IsNullOrEmpty(strStandardSepText) Then
      Return "[sep]" & strStandardSepText & "[/sep]"
    Else
      Return ""
    End If

  End Function

#End Region

#Region "Dispose und Dim-Operationen"
  Friend Sub Dispose()
    Dim intI As Integer
    mParentAdds = Nothing
    If mintNElem > 0 Then
      For intI = 0 To mintNElem - 1
        mElem(intI).Dispose()
        mElem(intI) = Nothing
      Next intI
    End If
  End Sub

  ''' <summary>
  ''' Only ever grows; Preserve keeps the existing element references.
  ''' </summary>
  Private Sub ReDimElem(ByVal vintNewDim As Integer)
    If vintNewDim > mintMElem Then
      mintMElem = vintNewDim
      ReDim Preserve mElem(mintMElem)
    End If
  End Sub
#End Region

#Region "Konvertierung in einen String"
  ''' <summary>
  ''' Elements are wrapped in the same start and end markers that clsVAdds.FromString searches for.
  ''' With blank lines on, the trailing placeholder is skipped, so three Rig elements give two
  ''' marked pieces; Giv has no placeholder, so all of its elements are written.
  ''' </summary>
  Friend Function ToStringV() As String
    Dim intI As Integer
    Dim intNStandardElem As Integer
    Dim sb As New StringBuilder

    If meintType = genuAT.Giv Then
      intNStandardElem = 0
    Else
      intNStandardElem = IIfInt(ParentEntry.mblnBlankLines, 1, 0)
    End If

    If mintNElem > intNStandardElem Then
      For intI = 0 To mintNElem - 1 - intNStandardElem
        sb.Append(gstrSfAdd(meintType) & mElem(intI).ToStringV & gstrSfAddE((Me.meintType)))
      Next intI
    End If
    Return sb.ToString
  End Function
#End Region

#Region "Eigenschaften"
  Friend ReadOnly Property ParentAdds() As clsVAdds
    Get
      Return mParentAdds
    End Get
  End Property

  Friend ReadOnly Property ParentLin() As clsVLin
    Get
      Return mParentAdds.ParentLin
    End Get
  End Property

  Friend ReadOnly Property ParentEntry() As clsVEntry
    Get
      Return mParentAdds.ParentLin.ParentEntry
    End Get
  End Property

  ''' <summary>
  ''' Info always uses the AddInf context; other kinds pick phrase or word from the caller's flag
  ''' instead of from the owning line.
  ''' </summary>
  Private ReadOnly Property DefStyContext(ByVal vblnForPhr As Boolean) As clsVF.menuDefStyContext
    Get
      If meintType = genuAT.Inf Then
        Return clsVF.menuDefStyContext.AddInf
      ElseIf vblnForPhr Then
        Return clsVF.menuDefStyContext.Phr
      Else
        Return clsVF.menuDefStyContext.Wrd
      End If
    End Get
  End Property

  ''' <summary>
  ''' Takes phrase-or-word from the owning line and falls back to word when there is no line.
  ''' </summary>
  Friend ReadOnly Property DefStyContext() As clsVF.menuDefStyContext
    Get
      If meintType = genuAT.Inf Then
        Return clsVF.menuDefStyContext.AddInf
      ElseIf ParentLin Is Nothing Then
        Return clsVF.menuDefStyContext.Wrd
      Else
        Return ParentLin.DefStyContext
      End If
    End Get
  End Property

#End Region

End Class

''' <summary>
''' One addition element: an optional separator, its text and its media, parsed from and written
''' back to a bracket-tagged string.
''' </summary>
Friend Class clsVAddElem
  Private mParentAddType As clsVAddType
  Friend mstrSepText As String = ""
  Friend mstrText As String = ""
  ''' <summary>
  ''' Never Nothing between construction and Dispose, so callers use it without checks.
  ''' </summary>
  Friend mVMeds As clsVMeds

  Private Sub New()
  End Sub

  ''' <summary>
  ''' Expects "[sep]separator[/sep]text[med]media[/med]" with both bracketed parts optional; the
  ''' media part is located first so its start bounds the text, then the separator is split off the
  ''' front.
  ''' </summary>
  Friend Sub New(ByVal vParentAddType As clsVAddType, ByVal vstrText As String)
    Dim intPMedBeg As Integer
    Dim intPSty1 As Integer
    Dim intPMedEnd As Integer
    Dim intPSty2 As Integer

    mParentAddType = vParentAddType
    mVMeds = Nothing

    'Medien suchen:
    intPMedBeg = InStr(vstrText, "[med]")
    If intPMedBeg > 0 Then
      'Anfang des Text-für-Mediensuche finden:
      intPSty1 = intPMedBeg + "[med]".Length
      'Ende der Medien finden:
      intPMedEnd = InStrRev(vstrText, "[/med]")
      ' Without a [/med] after the opening tag no media are parsed, but intPMedBeg still marks the
      ' cut, so everything from [med] on is dropped from the text.
      If intPMedEnd > intPSty1 Then
        'Enthält Medien:
        mVMeds = New clsVMeds(Me, Mid$(vstrText, intPSty1, intPMedEnd - intPSty1))
      Else
        'Enthält keine Medien, Keyword unkompatibel:
        '(Keyword nur am Anfang)
      End If
    Else
      ' Without a media block the text runs to the end, since intPMedBeg lies one past the last
      ' character.
      intPMedBeg = vstrText.Length + 1
    End If

    If mVMeds Is Nothing Then
      'Wenn im Bereich der Timespec kein Medium oder ungültiges Medium
      mVMeds = New clsVMeds(Me, "")
    End If

    ' Example: for "[sep], [/sep]abc" the separator starts at position 6 and [/sep] is found at 8,
    ' so the separator is ", "; the text starts at 14 and, with intPMedBeg = 17, is "abc".
    If StrBeginsWith(vstrText, "[sep]", True) Then
      'Nun muss ein Trennungstext gegeben sein:
      intPSty2 = "[sep]".Length
      intPSty2 += 1
      intPSty1 = InStr(intPSty2, vstrText, "[/sep]")
      If intPSty1 >= intPSty2 Then
        mstrSepText = Mid$(vstrText, intPSty2, intPSty1 - intPSty2)
        intPSty1 += "[/sep]".Length
      Else
        ' Without a closing [/sep] no separator is taken, and the whole string, [sep] tag
        ' included, becomes text up to the media.
        mstrSepText = ""
        intPSty1 = 1
      End If
      mstrText = Mid$(vstrText, intPSty1, intPMedBeg - intPSty1)
    Else
      'Wenn kein Trennungstext verfügbar:
      mstrSepText = ""
      mstrText = Left$(vstrText, intPMedBeg - 1)
    End If
  End Sub

  Friend Sub Dispose()
    mParentAddType = Nothing
    mVMeds.Dispose()
    mVMeds = Nothing
  End Sub

  Friend ReadOnly Property IsLastInType() As Boolean
    Get
      ' The position is found by reference in the parent slot and compared with the last used
      ' index.
      Return mParentAddType.IndexOfElem(Me) = mParentAddType.mintNElem - 1
    End Get
  End Property

  ''' <summary>
  ''' Returns Nothing for the last element of its slot.
  ''' </summary>
  Friend Function NextElemInType() As clsVAddElem
    Dim intIndex As Integer

    intIndex = mParentAddType.IndexOfElem(Me) + 1
    If intIndex >= mParentAddType.mintNElem Then
      Return Nothing
    Else
      Return mParentAddType.mElem(intIndex)
    End If
  End Function

  Friend ReadOnly Property IndexInType() As Integer
    Get
      Return mParentAddType.IndexOfElem(Me)
    End Get
  End Property

  ''' <summary>
  ''' Rebuilds the form the constructor parses; an empty separator writes no [sep] pair.
  ''' </summary>
  Friend Function ToStringV() As String
    If Not String.IsNullOrEmpty(mstrSepText) Then
      Return "[sep]" & mstrSepText & "[/sep]" & mstrText & mVMeds.ToStringV()
    Else
      Return mstrText & mVMeds.ToStringV()
    End If
  End Function

  Friend Function SepTextAndText() As String
    If Not String.IsNullOrEmpty(mstrSepText) Then
      Return "[sep]" & mstrSepText & "[/sep]" & mstrText
    Else
      Return mstrText
    End If
  End Function

#Region "Eigenschaften"
  Friend ReadOnly Property ParentAddType() As clsVAddType
    Get
      Return mParentAddType
    End Get
  End Property

  Friend ReadOnly Property ParentAdds() As clsVAdds
    Get
      Return mParentAddType.ParentAdds
    End Get
  End Property

  Friend ReadOnly Property ParentLin() As clsVLin
    Get
      Return mParentAddType.ParentAdds.ParentLin
    End Get
  End Property

  Friend ReadOnly Property ParentGap() As clsVGap
    Get
      Return mParentAddType.ParentAdds.ParentGap
    End Get
  End Property

  ''' <summary>
  ''' Giv is named without a number; other kinds add the 1-based position, so the element at index 1
  ''' gets the kind's name followed by " 2".
  ''' </summary>
  Friend Function Description() As String
    If mParentAddType.Type = genuAT.Giv Then
      Return gAddType(mParentAddType.Type).Name()
    Else
      Return gAddType(mParentAddType.Type).Name() & " " & CultStr(IndexInType() + 1)
    End If
  End Function

#End Region

#Region "Löschen eines Mediums"
  Friend Sub DelMedType(ByVal veintMedType As genuMT, _
          Optional ByVal vblnTransformHomographs As Boolean = False)
    mVMeds.DelMedType(veintMedType, vblnTransformHomographs)
  End Sub
#End Region

  ''' <summary>
  ''' Stores the string as is; unlike the constructor, it does not split off a separator or media.
  ''' </summary>
  Friend Sub SetNewText(ByVal vstrNewText As String)
    mstrText = vstrNewText
  End Sub

  Friend Sub SetNewSepText(ByVal vstrNewSepText As String)
    mstrSepText = vstrNewSepText
  End Sub

  Friend ReadOnly Property DefStyContext() As clsVF.menuDefStyContext
    Get
      If ParentAddType Is Nothing Then
        Return clsVF.menuDefStyContext.Wrd
      Else
        Return ParentAddType.DefStyContext
      End If
    End Get
  End Property

  ''' <summary>
  ''' Info additions always count as phrase text, others follow the owning line's IsPhr; the
  ''' auto-text set is chosen by the entry's language index and applied to the element text only.
  ''' Any exception, such as a missing parent, gives "".
  ''' </summary>
  Friend Function AutoTextForMed(ByVal vVF As clsVF, _
      Optional ByVal veintMT As genuMT = genuMT.Aud) As String
    Dim blnForPhr As Boolean
    Dim vlin As clsVLin

    Try
      vlin = ParentLin()
      If mParentAddType.Type = genuAT.Inf Then blnForPhr = True _
          Else blnForPhr = vlin.IsPhr
      Return vVF.mAutoTexts(vlin.ParentEntry.mintILang).AutoText(blnForPhr, veintMT).ResultSingleString(mstrText, vVF.Stys)
    Catch ex As Exception
      Return ""
    End Try
  End Function

End Class
