' Holds the media attached to a line, a gap or an additional element of an entry, split into five
' media-type slots that each hold an ordered list of text elements. clsVMeds parses
' marker-delimited text into its slots, or deep-copies another instance, and writes them back with
' ToStringV. clsVMedType owns the growable element array, and clsVMedElem holds one text; phonetic
' elements in slot 4 are built as clsVPhon. clsVMedsSignature identifies a media set by the
' positions of its owners, so it can be stored as text and matched later. clsVMedsList gathers
' every media set of an entry into a 1-based list for lookup by reference or by signature.
Option Strict On
Option Explicit On
Imports VB = Microsoft.VisualBasic
Friend Class clsVMeds

  ''' <summary>
  ''' Every public constructor sets this, either directly or from the gap or add element, and
  ''' ParentEntry, Caption and Signature read through it without a null check.
  ''' </summary>
  Private mParentLin As clsVLin
  Private mParentGap As clsVGap
  Private mParentAddElem As clsVAddElem
  ''' <summary>
  ''' Each public constructor sets exactly one of these three flags. The private parameterless
  ''' constructor sets none, which is the case AutoTextForMed reports as unexpected.
  ''' </summary>
  Private mblnBelongsToLin As Boolean
  Private mblnBelongsToGap As Boolean
  Private mblnBelongsToAddElem As Boolean
  ''' <summary>
  ''' Five slots, indices 0 to 4. HasAud through HasPho test them in that order, and slot 4 is the
  ''' one FromString fills with phonetic elements.
  ''' </summary>
  Friend mType(4) As clsVMedType

  ''' <summary>
  ''' Index of mType: the media type (genuMT).
  ''' </summary>
  Friend Enum genuType
    Aud = genuMT.Aud
  End Enum

  Private Sub New()
  End Sub

  Friend Sub New(vParentLin As clsVLin, vstrText As String)
    mParentLin = vParentLin
    mParentGap = Nothing
    mParentAddElem = Nothing
    mblnBelongsToLin = True
    FromString(vstrText)
  End Sub

  ''' <summary>
  ''' Builds new type and element objects that point at this instance, instead of sharing the
  ''' source's objects.
  ''' </summary>
  Friend Sub New(vParentLin As clsVLin,
                 vSourceVMeds As clsVMeds)
    mParentLin = vParentLin
    mParentGap = Nothing
    mParentAddElem = Nothing
    mblnBelongsToLin = True
    FromSourceVMeds(vSourceVMeds)
  End Sub

  Friend Sub New(vParentGap As clsVGap, vstrText As String)
    ' A gap's media still records the gap's line, so ParentEntry, Caption and Signature can reach
    ' the entry.
    mParentLin = vParentGap.ParentLin
    mParentGap = vParentGap
    mParentAddElem = Nothing
    mblnBelongsToGap = True
    FromString(vstrText)
  End Sub

  Friend Sub New(vParentGap As clsVGap, vSourceVMeds As clsVMeds)
    mParentLin = vParentGap.ParentLin
    mParentGap = vParentGap
    mParentAddElem = Nothing
    mblnBelongsToGap = True
    FromSourceVMeds(vSourceVMeds)
  End Sub

  Friend Sub New(vParentAddElem As clsVAddElem, vstrText As String)
    ' Both the line and the gap come from the add element; the gap may be Nothing, which Signature
    ' turns into -1.
    mParentLin = vParentAddElem.ParentLin
    mParentGap = vParentAddElem.ParentGap
    mParentAddElem = vParentAddElem
    mblnBelongsToAddElem = True
    FromString(vstrText)
  End Sub

  Friend Sub New(vParentAddElem As clsVAddElem, vSourceVMeds As clsVMeds)
    mParentLin = vParentAddElem.ParentLin
    mParentGap = vParentAddElem.ParentGap
    mParentAddElem = vParentAddElem
    mblnBelongsToAddElem = True
    FromSourceVMeds(vSourceVMeds)
  End Sub

  Private Sub FromString(ByVal vstrText As String)
    Dim lngStart As Integer
    Dim lngEnd As Integer
    Dim inti As Integer
    ' --
    For inti = 0 To 4
      ' All five slots are created before any parsing, so every slot exists even for empty text
      ' and later code can index them directly.
      Me.mType(inti) = New clsVMedType(Me, CType(inti, modMain.genuMT))
    Next
    For inti = 0 To 4
      lngStart = 0 : Do
        ' InStr is 1-based and returns 0 when nothing is found. Example: a start marker of length
        ' 5 found at position 3 moves lngStart to 8. An end marker at 12 then gives Mid(text, 8,
        ' 4), the characters between the markers, and the next search starts at 13.
        lngStart = InStr(lngStart + 1, vstrText, gstrSfMed(inti))
        If lngStart <> 0 Then
          lngStart = lngStart + gstrSfMed(inti).Length
          lngEnd = InStr(lngStart, vstrText, gstrSfMedE(inti))
          ' A start marker with no end marker after it adds nothing, and the loop keeps searching
          ' for later start markers until InStr returns 0.
          If lngEnd <> 0 Then
            If inti <> 4 Then
              Me.mType(inti).AddElem(Mid(vstrText, lngStart, lngEnd - lngStart), False)
            Else
              ' Without an entry or its media sources, the phonetic element gets no sources. The
              ' language falls back to None only when the entry itself is missing.
              If Me.ParentEntry Is Nothing OrElse Me.ParentEntry.mMediaSources Is Nothing Then
                Me.mType(inti).AddElem(Mid(vstrText, lngStart, lngEnd - lngStart), False, If(Me.ParentEntry Is Nothing, clsHAPI.menuLang.None, Me.ParentEntry.meintHAPILang), CType(Nothing, clsMediaTypeSources), False)
              Else
                ' Passes the entry's language and its Pho media sources; the final False keeps the
                ' element even when clsVPhon finds no words.
                Me.mType(inti).AddElem(Mid(vstrText, lngStart, lngEnd - lngStart), False, Me.ParentEntry.meintHAPILang, Me.ParentEntry.mMediaSources(modMain.genuMT.Pho), False)
              End If
            End If
            lngStart = lngEnd
          End If
        End If
      Loop Until lngStart = 0
    Next
  End Sub

  Private Sub FromSourceVMeds(ByVal vSourceVMeds As clsVMeds)
    Dim inti As Integer
    ' --
    For inti = 0 To 4
      ' Deep copy: each slot is rebuilt from the source slot with this instance as its parent.
      Me.mType(inti) = New clsVMedType(Me, vSourceVMeds.mType(inti))
    Next
  End Sub

  Friend Sub DelMedType(veintMedType As modMain.genuMT,
                        Optional ByVal vblnTransformHomographs As Boolean = False)
    Dim vVMedType As clsVMedType
    Dim blnIsOk As Boolean
    Dim inti As Integer
    Dim strAudioFile As String
    ' --
    If vblnTransformHomographs Then

      ' Homograph transformation keeps only elements whose text, compared upper-cased, appears in
      ' the table below, and replaces that text with the short name. Every other element of this
      ' type is deleted.
      vVMedType = Me.mType(CType(veintMedType, Integer))
      inti = 0 : Do While inti < vVMedType.mintNElem
        blnIsOk = True
        strAudioFile = ""
        Select Case vVMedType.mElem(inti).mstrText.ToUpper
          Case "02\EN-0207-01.WAV" : strAudioFile = "wound_s"
          Case "03\EN-0368-01.WAV" : strAudioFile = "wind_v"
          Case "03\EN-0368-03.WAV" : strAudioFile = "wound_p"
          Case "03\EN-0368-04.WAV" : strAudioFile = "wound_p"
          Case "04\EN-0424-01.WAV" : strAudioFile = "read_v"
          Case "04\EN-0424-03.WAV" : strAudioFile = "read_p"
          Case "04\EN-0424-04.WAV" : strAudioFile = "read_p"
          Case "05\EN-0527-01.WAV" : strAudioFile = "lead_v"
          Case "05\EN-0555-01.WAV" : strAudioFile = "insult_v"
          Case "05\EN-0556-01.WAV" : strAudioFile = "insult_s"
          Case "06\EN-0650-01.WAV" : strAudioFile = "protest_v"
          Case "06\EN-0651-01.WAV" : strAudioFile = "protest_s"
          Case "07\EN-0750-01.WAV" : strAudioFile = "permit_v"
          Case "09\EN-0977-01.WAV" : strAudioFile = "present_s"
          Case "09\EN-0993-01.WAV" : strAudioFile = "bow_v"
          Case "10\EN-1002-01.WAV" : strAudioFile = "separate_v"
          Case "12\EN-1232-01.WAV" : strAudioFile = "bow_s"
          Case "13\EN-1303-01.WAV" : strAudioFile = "import_v"
          Case "13\EN-1304-01.WAV" : strAudioFile = "export_v"
          Case "16\EN-1630-01.WAV" : strAudioFile = "record_s"
          Case "16\EN-1673-01.WAV" : strAudioFile = "record_s"
          Case "20\EN-2035-01.WAV" : strAudioFile = "wind_s"
          Case "21\EN-2149-01.WAV" : strAudioFile = "lead_s"
          Case "25\EN-2596-01.WAV" : strAudioFile = "present_s"
          Case "29\EN-2973-01.WAV" : strAudioFile = "separate_a"
          Case "29\EN-2974-01.WAV" : strAudioFile = "separate_v"
          Case "31\EN-3191-01.WAV" : strAudioFile = "present_s"

          Case "03\BU-0320-01.WAV" : strAudioFile = "transfer_s"
          Case "03\BU-0321-01.WAV" : strAudioFile = "transfer_v"
          Case "06\BU-0625-01.WAV" : strAudioFile = "transfer_v"
          Case "14\BU-1453-01.WAV" : strAudioFile = "permit_s"
          Case "14\BU-1498-01.WAV" : strAudioFile = "export_s"
          Case "14\BU-1499-01.WAV" : strAudioFile = "export_v"
          Case "15\BU-1505-01.WAV" : strAudioFile = "import_s"
          Case "15\BU-1506-01.WAV" : strAudioFile = "import_v"
          Case "16\BU-1608-01.WAV" : strAudioFile = "refund_s"
          Case "16\BU-1609-01.WAV" : strAudioFile = "refund_v"
          Case "19\BU-1961-01.WAV" : strAudioFile = "transfer_v"
          Case "24\BU-2444-01.WAV" : strAudioFile = "duplicate_s"
          Case "28\BU-2809-01.WAV" : strAudioFile = "read_v"
          Case "34\BU-3427-01.WAV" : strAudioFile = "duplicate_s"
          Case "34\BU-3429-01.WAV" : strAudioFile = "duplicate_v"
          Case "39\BU-3943-01.WAV" : strAudioFile = "transfer_s"
          Case "39\BU-3944-01.WAV" : strAudioFile = "transfer_v"
          Case "35\BU-3581-01.WAV" : strAudioFile = "transfer_v"

          Case Else : blnIsOk = False
        End Select
        ' inti advances only when an element is kept, because DelElem shifts the rest left into
        ' the same index. Example: with three elements where only the second matches, the first is
        ' deleted, the match moves to index 0 and is kept, and the third is then deleted at index
        ' 1.
        If blnIsOk Then
          vVMedType.mElem(inti).mstrText = strAudioFile
          inti += 1
        Else
          vVMedType.DelElem(inti)
        End If
      Loop

    Else
      ' Without transformation the whole type is disposed and replaced by a fresh empty one of the
      ' same media type, so the slot never stays Nothing.
      mType(CType(veintMedType, Integer)).Dispose()
      mType(CType(veintMedType, Integer)) = New clsVMedType(Me, veintMedType)
    End If
    ' --
  End Sub

  Friend Sub Dispose()
    Dim inti As Integer
    ' --
    mParentLin = Nothing
    mParentGap = Nothing
    mParentAddElem = Nothing

    For inti = 0 To 4
      mType(inti).Dispose() : mType(inti) = Nothing
    Next
    ' After this, only the Has* properties guard against mType being Nothing; IsEmpty, ToStringV
    ' and the other members index it directly, so they must not be called after Dispose.
    mType = Nothing
  End Sub

  Friend ReadOnly Property IsEmpty() As Boolean
    Get
      Dim blnIsEmpty As Boolean
      Dim inti As Integer
      ' --
      blnIsEmpty = True
      ' Stops at the first slot that has elements.
      For inti = 0 To 4
        If Not mType(inti).IsEmpty Then
          blnIsEmpty = False : Exit For
        End If
      Next
      Return blnIsEmpty
    End Get
  End Property

  Friend Function ToStringV() As String
    Dim stb As Text.StringBuilder
    Dim inti As Integer
    ' --
    stb = New Text.StringBuilder()
    For inti = 0 To 4
      stb.Append(mType(inti).ToStringV())
    Next
    ' Slots with nothing to write return "", so a set with nothing to serialise yields "" rather
    ' than an empty wrapper. FromString does not need the wrapper, because it searches for each
    ' type's markers anywhere in the text.
    If stb.Length > 0 Then Return ("[med]" & stb.ToString & "[/med]") Else Return ""
  End Function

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

  Friend ReadOnly Property BelongsToAddElem() As Boolean
    Get
      Return mblnBelongsToAddElem
    End Get
  End Property

  Friend ReadOnly Property HasAud() As Boolean
    Get
      ' The Nothing check covers instances that have already been disposed.
      If mType Is Nothing OrElse Not mType(0).HasElem Then Return False Else Return True
    End Get
  End Property

  Friend ReadOnly Property HasPic() As Boolean
    Get
      If mType Is Nothing OrElse Not mType(1).HasElem Then Return False Else Return True
    End Get
  End Property

  Friend ReadOnly Property HasVid() As Boolean
    Get
      If mType Is Nothing OrElse Not mType(2).HasElem Then Return False Else Return True
    End Get
  End Property

  Friend ReadOnly Property HasTxt() As Boolean
    Get
      If mType Is Nothing OrElse Not mType(3).HasElem Then Return False Else Return True
    End Get
  End Property

  Friend ReadOnly Property HasPho() As Boolean
    Get
      If mType Is Nothing OrElse Not mType(4).HasElem Then Return False Else Return True
    End Get
  End Property

  Friend ReadOnly Property HasAnythingButPho() As Boolean
    Get
      Dim blnHasAnythingButPho As Boolean
      Dim inti As Integer
      ' --
      blnHasAnythingButPho = False
      For inti = 0 To 4
        ' Skips only the phonetic slot; any element in the other four slots counts, auto-text
        ' included.
        If inti <> modMain.genuMT.Pho Then
          If mType(inti).HasElem Then
            blnHasAnythingButPho = True : Exit For
          End If
        End If
      Next
      Return blnHasAnythingButPho
    End Get
  End Property

  Friend ReadOnly Property ParentEntry() As clsVEntry
    Get
      Return mParentLin.ParentEntry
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

  Friend ReadOnly Property ParentAddElem() As clsVAddElem
    Get
      Return mParentAddElem
    End Get
  End Property

  Friend ReadOnly Property ParentAddType() As clsVAddType
    Get
      ' Valid only when BelongsToAddElem is true, because mParentAddElem is Nothing otherwise; the
      ' same holds for ParentAdds.
      Return mParentAddElem.ParentAddType
    End Get
  End Property

  Friend ReadOnly Property ParentAdds() As clsVAdds
    Get
      Return mParentAddElem.ParentAddType.ParentAdds
    End Get
  End Property

  Friend Function Caption(ByVal vstrLang As String) As String
    Dim stb As Text.StringBuilder
    ' --
    Try
      stb = New Text.StringBuilder()
      ' Adds the line's description, then a 1-based gap number for gap media. For add-element
      ' media it adds the gap number of the adds' gap if there is one, then the add type's
      ' caption, then a 1-based element number for every type except Giv. Example: a gap at
      ' IndexInLin 2 is shown as 3.
      stb.Append(modMain.Ty("Media:§05778§") & " ")
      stb.Append(Me.mParentLin.Description(vstrLang))
      If Me.BelongsToGap Then
        stb.Append(", " & modMain.Ty("Lücke§05779§") & " " & modCommonVar.CultStr(Me.ParentGap.IndexInLin + 1))
      End If
      If Me.BelongsToAddElem Then
        If Me.mParentAddElem.ParentAddType.ParentAdds.BelongsToGap Then
          stb.Append(", " & modMain.Ty("Lücke§05780§") & " " & modCommonVar.CultStr(Me.mParentAddElem.ParentAddType.ParentAdds.ParentGap.IndexInLin + 1))
        End If
        stb.Append(": " & Me.mParentAddElem.ParentAddType.Caption)
        If Me.mParentAddElem.ParentAddType.Type <> modMain.genuAT.Giv Then
          stb.Append(" " & modCommonVar.CultStr(Me.mParentAddElem.IndexInType + 1))
        End If
      End If
      Return stb.ToString
    Catch ex As Exception
      ' Any exception while walking the parents gives the generic label instead of propagating.
      Return modMain.Ty("Media§05781§")
    End Try
  End Function


  Friend ReadOnly Property Signature() As clsVMedsSignature
    Get
      Dim intIVLin As Integer
      Dim intIVGap As Integer
      Dim eintIVAddType As modMain.genuAT
      Dim intIVAddElem As Integer
      ' --
      intIVLin = mParentLin.IndexInEntry
      ' Positions are read from the parents each time this is called, so the signature changes
      ' when lines, gaps or elements move. -1 and genuAT.None mark an absent gap or add element.
      If mParentGap IsNot Nothing Then
        intIVGap = mParentGap.IndexInLin
      Else
        intIVGap = -1
      End If
      If mParentAddElem IsNot Nothing Then
        eintIVAddType = mParentAddElem.ParentAddType.Type
        intIVAddElem = mParentAddElem.IndexInType
      Else
        eintIVAddType = modMain.genuAT.None
        intIVAddElem = -1
      End If
      Return New clsVMedsSignature(intIVLin, intIVGap, eintIVAddType, intIVAddElem)
    End Get
  End Property

  Friend Function AutoTextForMed(ByVal vVF As clsVF,
                                 Optional ByVal veintMT As modMain.genuMT = modMain.genuMT.Aud) As String

    If Me.BelongsToLin Then
      ' Since each public constructor sets one flag, exactly one branch applies, and the request
      ' goes to that owner.
      Return mParentLin.AutoTextForMed(vVF, veintMT)
    ElseIf Me.BelongsToAddElem Then
      Return mParentAddElem.AutoTextForMed(vVF, veintMT)
    ElseIf Me.BelongsToGap Then
      Return mParentGap.AutoTextForMed(vVF, veintMT)
    Else
      modMain.UnexpectedCase("")
    End If
    ' Reached only after the unexpected case is reported; the caller gets an empty string.
    Return ""

  End Function

End Class

''' <summary>
''' A value object that names a media set by line, gap, add type and add element indices. It holds
''' no reference to the media, so it can be written as text and resolved again through
''' clsVMedsList.IndexOf.
''' </summary>
Friend Class clsVMedsSignature

  Friend mintIVLin As Integer
  Friend mintIVGap As Integer
  Friend meintIVAddType As modMain.genuAT
  Friend mintIVAddElem As Integer

  Friend Sub New(ByVal vintIVLin As Integer,
                 ByVal vintIVGap As Integer,
                 ByVal veintIVAddType As modMain.genuAT,
                 ByVal vintIVAddElem As Integer)
    mintIVLin = vintIVLin
    mintIVGap = vintIVGap
    meintIVAddType = veintIVAddType
    mintIVAddElem = vintIVAddElem
  End Sub

  Friend Sub New(ByVal vSource As clsVMedsSignature)
    CopyFrom(vSource)
  End Sub

  Friend Sub New(ByVal vstrText As String)
    FromStringV(vstrText)
  End Sub

  Friend ReadOnly Property IsEmpty() As Boolean
    Get
      ' A negative line index marks a signature that points at no media set.
      Return (mintIVLin < 0)
    End Get
  End Property

  Friend Function IsSimilarTo(ByVal vSignature As clsVMedsSignature) As Boolean
    ' All four fields must match exactly, so a line-level set (gap -1, type None, element -1)
    ' never matches a gap-level set on the same line.
    If mintIVLin <> vSignature.mintIVLin Then Return False
    If mintIVGap <> vSignature.mintIVGap Then Return False
    If meintIVAddType <> vSignature.meintIVAddType Then Return False
    If mintIVAddElem <> vSignature.mintIVAddElem Then Return False
    Return True
  End Function

  Friend Sub CopyFrom(ByVal vSource As clsVMedsSignature)
    mintIVLin = vSource.mintIVLin
    mintIVGap = vSource.mintIVGap
    meintIVAddType = vSource.meintIVAddType
    mintIVAddElem = vSource.mintIVAddElem
  End Sub

  Friend Function ToStringV() As String
    ' Writes four fields, each followed by a slash, in the order FromStringV reads them back.
    Return (DataStr(mintIVLin) & "/" & DataStr(mintIVGap) &
            "/" & DataStr(CInt(meintIVAddType)) &
            "/" & DataStr(mintIVAddElem) & "/")
  End Function

  Friend Sub FromStringV(ByVal vstrText As String)
    ' Fields are read in the order ToStringV writes them, so the two methods must change together.
    mintIVLin = DataInt(NextStr(vstrText, "/"), 0)
    mintIVGap = DataInt(NextStr(vstrText, "/"), 0)
    meintIVAddType = CType(DataInt(NextStr(vstrText, "/"), 0), modMain.genuAT)
    mintIVAddElem = DataInt(NextStr(vstrText, "/"), 0)
  End Sub

End Class

Friend Class clsVMedType

  ' ++++ MEDIA TYPE ++++

  Private mParentMeds As clsVMeds
  ''' <summary>
  ''' Only indices below mintNElem hold elements, and slots up to mintMElem are spare capacity.
  ''' mintMElem starts at -1 with mElem Nothing until the first AddElem.
  ''' </summary>
  Friend mElem() As clsVMedElem
  Friend mintNElem As Integer
  Private mintMElem As Integer = -1
  Private meintType As modMain.genuMT

  Private Sub New()
  End Sub

  Friend Sub New(vParentMeds As clsVMeds,
                 veintType As modMain.genuMT)
    mParentMeds = vParentMeds
    meintType = veintType
  End Sub

  Friend Sub New(vParentMeds As clsVMeds,
                 vSourceVMedType As clsVMedType)
    Dim inti As Integer

    mParentMeds = vParentMeds

    meintType = vSourceVMedType.meintType
    mintNElem = vSourceVMedType.mintNElem
    ' The copy gets an upper bound equal to the count, which leaves one spare slot; with no source
    ' elements it allocates mElem(0).
    mintMElem = mintNElem
    ReDim Me.mElem(mintMElem)
    For inti = 0 To mintNElem - 1
      mElem(inti) = New clsVMedElem(Me, vSourceVMedType.mElem(inti))
    Next

  End Sub

  Friend Sub Clear()
    Dim inti As Integer
    ' --
    For inti = 0 To mintNElem - 1
      ' Disposes and clears the elements but keeps the array and its capacity.
      Me.mElem(inti).Dispose() : Me.mElem(inti) = Nothing
    Next
    mintNElem = 0
  End Sub

  Friend ReadOnly Property Type() As modMain.genuMT
    Get
      Return meintType
    End Get
  End Property

  Friend Sub AddElem(ByVal vstrText As String,
                     ByVal vblnIsAutoText As Boolean)
    ' When the array is full, it grows to an upper bound of mintNElem, which is exactly one more
    ' slot. Example: on the first call mintNElem 0 > mintMElem -1, so mElem(0) is allocated and
    ' the element is stored there.
    If mintNElem > mintMElem Then ReDimElem(mintNElem)
    mElem(mintNElem) = New clsVMedElem(Me, vstrText, vblnIsAutoText)
    mintNElem = mintNElem + 1
  End Sub

  Friend Sub AddElem(ByVal vstrText As String,
                     ByVal vblnIsAutoText As Boolean,
                     ByVal veintHAPILang As clsHAPI.menuLang,
                     ByVal vPhonSources As clsMediaTypeSources,
                     Optional ByVal vblnOnlyIfExisting As Boolean = False)

    If mintNElem > mintMElem Then ReDimElem(mintNElem)
    ' The element is stored as clsVPhon, with the text passed both as its text and as a further
    ' argument.
    mElem(mintNElem) = New clsVPhon(Me, vstrText, vblnIsAutoText, veintHAPILang, vstrText, vPhonSources)
    ' With vblnOnlyIfExisting, a phonetic element with zero words is disposed and its slot cleared
    ' without raising the count, so the next AddElem reuses that slot.
    If vblnOnlyIfExisting AndAlso CType(mElem(mintNElem), clsVPhon).mintNWord = 0 Then
      mElem(mintNElem).Dispose() : mElem(mintNElem) = Nothing
    Else
      mintNElem = mintNElem + 1
    End If
  End Sub

  ''' <summary>
  ''' Out-of-range indices are ignored. Example: with four elements, deleting index 1 moves elements
  ''' 2 and 3 down to 1 and 2, clears slot 3 and leaves a count of 3, with capacity unchanged.
  ''' </summary>
  Friend Sub DelElem(ByVal vintIElem As Integer)
    Dim inti As Integer
    ' --
    If vintIElem >= 0 And vintIElem < mintNElem Then
      mElem(vintIElem).Dispose()
      If vintIElem < mintNElem - 1 Then
        For inti = vintIElem To mintNElem - 2
          mElem(inti) = mElem(inti + 1)
        Next
      End If
      mElem(mintNElem - 1) = Nothing
      mintNElem = mintNElem - 1
    End If
  End Sub

  Friend Sub Dispose()
    Dim inti As Integer
    ' --
    mParentMeds = Nothing
    If mintNElem >= 0 Then
      For inti = 0 To mintNElem - 1
        mElem(inti).Dispose() : mElem(inti) = Nothing
      Next
    End If
  End Sub

  Private Sub ReDimElem(ByVal vintNewDim As Integer)
    If vintNewDim > mintMElem Then
      mintMElem = vintNewDim
      ReDim Preserve mElem(vintNewDim)
    End If
  End Sub

  Friend ReadOnly Property HasElem() As Boolean
    Get
      Return (mintNElem > 0)
    End Get
  End Property

  Friend ReadOnly Property IsEmpty() As Boolean
    Get
      Return (mintNElem = 0)
    End Get
  End Property

  Friend Function ToStringV() As String
    Dim stb As Text.StringBuilder
    Dim inti As Integer
    Dim strMedElem As String
    ' --
    If mintNElem > 0 Then
      stb = New Text.StringBuilder()
      For inti = 0 To mintNElem - 1
        ' Auto-text elements and elements with empty text are left out. Each kept element is
        ' wrapped in its type's start and end markers, the ones FromString searches for.
        If Not mElem(inti).mblnIsAutoText Then
          strMedElem = mElem(inti).ToStringV
          If Not String.IsNullOrEmpty(strMedElem) Then
            stb.Append(gstrSfMed(CInt(meintType))) : stb.Append(strMedElem) : stb.Append(gstrSfMedE(CInt(meintType)))
          End If
        End If
      Next
      Return stb.ToString
    Else
      Return ""
    End If
  End Function

  Friend Function IndexOfElem(ByVal vstrElemText As String) As Integer
    Dim intIElem As Integer
    Dim inti As Integer
    ' --
    intIElem = -1 'error
    If mintNElem > 0 Then
      For inti = 0 To mintNElem - 1
        ' Exact, case-sensitive comparison; returns the first matching index, or -1 if none
        ' matches.
        If mElem(inti).mstrText = vstrElemText Then
          intIElem = inti
          Exit For
        End If
      Next
    End If
    Return intIElem
  End Function

  Friend Function IndexOfElem(ByVal vMedElem As clsVMedElem) As Integer
    Dim intIElem As Integer
    Dim inti As Integer
    ' --
    intIElem = -1 'error
    If mintNElem > 0 Then
      For inti = 0 To mintNElem - 1
        ' Matches by reference, so a copy with equal text is not found; IndexInType relies on
        ' this.
        If mElem(inti) Is vMedElem Then
          intIElem = inti
          Exit For
        End If
      Next
    End If
    Return intIElem
  End Function

  Friend ReadOnly Property ParentMeds() As clsVMeds
    Get
      Return mParentMeds
    End Get
  End Property

End Class

Friend Class clsVMedElem

  Private mParentMedType As clsVMedType
  Friend mstrText As String = ""
  ''' <summary>
  ''' Auto-text elements are skipped by ToStringV, so they exist only in memory.
  ''' </summary>
  Friend mblnIsAutoText As Boolean

  Private Sub New()
  End Sub

  Friend Sub New(ByVal vParentMedType As clsVMedType,
                 ByVal vstrText As String,
                 ByVal vblnIsAutoText As Boolean)
    mParentMedType = vParentMedType
    mstrText = vstrText
    mblnIsAutoText = vblnIsAutoText
  End Sub

  Friend Sub New(ByVal vParentMedType As clsVMedType,
                 ByVal vSourceVMedElem As clsVMedElem)
    mParentMedType = vParentMedType
    mstrText = vSourceVMedElem.mstrText
    mblnIsAutoText = vSourceVMedElem.mblnIsAutoText
  End Sub

  ''' <summary>
  ''' Overridable, so a Dispose call made through mElem reaches the override of a derived element
  ''' type such as clsVPhon.
  ''' </summary>
  Friend Overridable Sub Dispose()
    mParentMedType = Nothing
  End Sub

  Friend Function ToStringV() As String
    Return mstrText
  End Function

  Friend ReadOnly Property ParentMedType() As clsVMedType
    Get
      Return mParentMedType
    End Get
  End Property

  Friend ReadOnly Property ParentMeds() As clsVMeds
    Get
      Return mParentMedType.ParentMeds
    End Get
  End Property

  Friend ReadOnly Property IndexInType() As Integer
    Get
      Return mParentMedType.IndexOfElem(Me)
    End Get
  End Property

End Class

Friend Class clsVMedsList
  ''' <summary>
  ''' The list is 1-based: slot 0 stays unused, and Count equals the highest used index.
  ''' </summary>
  Private mVMeds() As clsVMeds = New clsVMeds(0) {}
  Private mintNVMeds As Integer = 0

  Friend Sub New(vVEntry As clsVEntry)
    Dim vVLin As clsVLin
    Dim inti As Integer
    Dim intk As Integer

    ' A null entry gives an empty list.
    If vVEntry Is Nothing Then Exit Sub
    ' Order is each line's own media, then its adds' media, then for each gap the gap's media
    ' followed by that gap's adds' media; Item indices follow this order.
    For inti = 0 To vVEntry.mintNVLin - 1
      vVLin = vVEntry.mVLin(inti)
      Add(vVLin.mVMeds)
      TreatAdds(vVLin.mVAdds)
      If vVLin.mintNVGap > 0 Then
        For intk = 0 To vVLin.mintNVGap - 1
          Add(vVLin.mVGap(intk).mVMeds)
          TreatAdds(vVLin.mVGap(intk).mVAdds)
        Next
      End If
    Next
  End Sub

  Friend Sub Dispose()
    mintNVMeds = 0
    ' Only the array is released; the clsVMeds objects are not disposed and remain with their
    ' lines, gaps and add elements.
    mVMeds = Nothing
  End Sub

  Private Sub TreatAdds(vVAdds As clsVAdds)
    Dim vVAddType As clsVAddType
    Dim inti As Integer
    Dim intk As Integer

    ' Walks add types 0 to 4 and adds the media of every element in each type.
    If vVAdds.IsEmpty Then Exit Sub
    For inti = 0 To 4
      vVAddType = vVAdds.mType(inti)
      If vVAddType.mintNElem > 0 Then
        For intk = 0 To vVAddType.mintNElem - 1
          Add(vVAddType.mElem(intk).mVMeds)
        Next
      End If
    Next
  End Sub

  Private Sub Add(vVMeds As clsVMeds)

    ' The count is raised before storing, which keeps data at 1..Count. Example: the initial upper
    ' bound of 0 makes the first Add grow the array to 11 and store at 1, and the next growth
    ' comes at count 12, to 22.
    mintNVMeds += 1
    If mintNVMeds > UBound(mVMeds) Then
      ReDim Preserve mVMeds(mintNVMeds + 10)
    End If
    mVMeds(mintNVMeds) = vVMeds

  End Sub

  Friend ReadOnly Property Count() As Integer
    Get
      Return mintNVMeds
    End Get
  End Property

  Friend Function Item(vintItem As Integer) As clsVMeds
    ' Out-of-range values, including 0, report an unexpected case and return Nothing.
    If vintItem < 1 Or vintItem > mintNVMeds Then Call UnexpectedCase("") : Return Nothing
    Return mVMeds(vintItem)
  End Function

  Friend Function IndexOf(vVMeds As clsVMeds,
                          Optional vintNotFoundValue As Integer = -1) As Integer

    Dim inti As Integer
    Dim intIVMeds As Integer
    ' --
    intIVMeds = vintNotFoundValue
    For inti = 1 To mintNVMeds
      If mVMeds(inti) Is vVMeds Then intIVMeds = inti : Exit For
    Next
    Return intIVMeds
  End Function

  Friend Function IndexOf(vVMedSignature As clsVMedsSignature,
                          Optional vintNotFoundValue As Integer = -1) As Integer

    Dim inti As Integer
    Dim intIVMeds As Integer
    ' --
    intIVMeds = vintNotFoundValue
    For inti = 1 To mintNVMeds
      ' Each candidate's signature is rebuilt from current positions, so this finds the set now at
      ' the recorded place; the first match wins.
      If mVMeds(inti).Signature.IsSimilarTo(vVMedSignature) Then intIVMeds = inti : Exit For
    Next
    Return intIVMeds
  End Function

End Class
