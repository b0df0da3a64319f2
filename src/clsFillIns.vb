' Holds a question's fill-ins together with two pools they index into: choice texts and
' right-answer texts. Each sits in a growable 1-based array with its own count and capacity, and a
' translation flag with two translation texts sits beside them. Fill-ins point into the pools
' through index ranges (mintChoiceMin..mintChoiceMax, mintRightMin..mintRightMax), so entries must
' stay where those ranges expect them. Save and Load write and read the three arrays and the
' translation triple in one fixed order; the VT2 path loads bare fill-ins and then rebuilds
' choices, rights and the triple from strings kept on each fill-in. SetFillInTypes assigns answer
' modes before presentation, the Next/Previous functions walk fill-ins either by index or by table
' position through clsFillInTablePos, and the pack functions turn fill-ins and rights into
' separator-delimited strings and back.
Option Strict Off
Option Explicit On
Friend Class clsFillIns
  
  ''' <summary>
  ''' Field separator for every packed string built or parsed here; it is the null character, so
  ''' text that contains that character would split a field.
  ''' </summary>
  Private Const mstrFIP_SEP As String = vbNullChar
  
  ''' <summary>
  ''' Parent handed to clsFillInTablePos whenever navigation needs a fill-in's table position.
  ''' </summary>
  Private mParentVP As clsVP
  
  ''' <summary>
  ''' Fill-ins live at indices 1..mintNFillIn and slot 0 is never filled, so index 0 can mean "none"
  ''' in IndexOf and navigation.
  ''' </summary>
  Friend mFillIn() As clsFillIn
  ''' <summary>
  ''' Used count; entries beyond it, up to the capacity, may still hold older objects after
  ''' ClearShallow or after copying a smaller list.
  ''' </summary>
  Friend mintNFillIn As Integer
  ''' <summary>
  ''' Capacity, equal to the array's upper bound; the ReDim helpers only ever raise it.
  ''' </summary>
  Private mintMFillIn As Integer
  
  ''' <summary>
  ''' Choice texts, addressed by the fill-ins' choice ranges; same count and capacity scheme as
  ''' mFillIn.
  ''' </summary>
  Friend mFillChoice() As clsFillChoice
  Friend mintNFillChoice As Integer
  Private mintMFillChoice As Integer
  
  ''' <summary>
  ''' Right answers, addressed by the fill-ins' right ranges; same scheme.
  ''' </summary>
  Friend mFillRight() As clsFillRight
  Friend mintNFillRight As Integer
  Private mintMFillRight As Integer
    
  'Translation:
  Private mblnTransTask As Boolean
  ''' <summary>
  ''' Question and answer texts that go with mblnTransTask; stored, saved and handed out as one
  ''' triple through PreserveHalfMx and RestoreHalfMx.
  ''' </summary>
  Private mstrQuTransMx As String
  Private mstrAnTransMx As String
    
  Friend Sub New(ByVal vParentVP As clsVP)
    
    mParentVP = vParentVP
    
  End Sub
    
  ''' <summary>
  ''' Makes this list mirror vSource. Fill-ins are assigned as references, so afterwards both lists
  ''' share the same clsFillIn objects, while each choice and right is passed together with the
  ''' source item to its class's constructor. Capacity only grows, so entries past the new count
  ''' remain in the arrays.
  ''' </summary>
  Friend Sub CopyFrom(ByVal vSource As clsFillIns)
    
    Dim lngIFillIn As Integer
    Dim lngIFillChoice As Integer
    Dim lngIFillRight As Integer
    
    ' Growing first guarantees that slots 1..count exist before the loop writes them; a source
    ' count of zero grows and copies nothing.
    ReDimFillIn(vSource.mintNFillIn)
    mintNFillIn = vSource.mintNFillIn
    For lngIFillIn = 1 To mintNFillIn
      mFillIn(lngIFillIn) = vSource.mFillIn(lngIFillIn)
    Next
    
    ReDimFillChoice(vSource.mintNFillChoice)
    mintNFillChoice = vSource.mintNFillChoice
    For lngIFillChoice = 1 To mintNFillChoice
      mFillChoice(lngIFillChoice) = New clsFillChoice(vSource.mFillChoice(lngIFillChoice))
    Next
    
    ReDimFillRight(vSource.mintNFillRight)
    mintNFillRight = vSource.mintNFillRight
    For lngIFillRight = 1 To mintNFillRight
      mFillRight(lngIFillRight) = New clsFillRight(vSource.mFillRight(lngIFillRight))
    Next
    
    mblnTransTask = vSource.mblnTransTask
    mstrQuTransMx = vSource.mstrQuTransMx
    mstrAnTransMx = vSource.mstrAnTransMx
    
  End Sub
  
  'Unlike a "New" object, a ClearShallow object does not immediately need values for fields:
  Friend Sub ClearShallow()
    
    ' Only the counts drop to zero while arrays and capacities are kept, so the following Add
    ' calls reuse existing slots and overwrite old entries one by one.
    mintNFillIn = 0
    mintNFillChoice = 0
    mintNFillRight = 0
    mblnTransTask = False
    mstrQuTransMx = ""
    mstrAnTransMx = ""
    
  End Sub
  
  ''' <summary>
  ''' Runs up to the capacity rather than the count so that entries past the count are released too;
  ''' the arrays themselves stay allocated.
  ''' </summary>
  Friend Sub Dispose()
  
    Dim lngI As Integer
    
    If mFillIn IsNot Nothing Then
      For lngI = 0 To mintMFillIn
        mFillIn(lngI) = Nothing
      Next
    End If
    If mFillChoice IsNot Nothing Then
      For lngI = 0 To mintMFillChoice
        mFillChoice(lngI) = Nothing
      Next
    End If
    If mFillRight IsNot Nothing Then
      For lngI = 0 To mintMFillRight
        mFillRight(lngI) = Nothing
      Next
    End If
    
  End Sub
  
  ''' <summary>
  ''' Linear search with Equals over the used range; returns the 1-based position, or 0 when vFillIn
  ''' is Nothing or absent, which the navigation functions treat as having no current fill-in.
  ''' </summary>
  Friend Function IndexOf(ByVal vFillIn As clsFillIn) As Integer
  
    Dim lngIFillIn As Integer
    Dim blnFound As Boolean
    
    If IsNothing(vFillIn) Then
      IndexOf = 0
      Exit Function
    End If
    
    blnFound = False
    For lngIFillIn = 1 To mintNFillIn
      If Equals(mFillIn(lngIFillIn), vFillIn) Then
        blnFound = True
        IndexOf = lngIFillIn
        Exit For
      End If
    Next
  
    If Not blnFound Then
      IndexOf = 0
    End If
    
  End Function
  
  Friend ReadOnly Property Count() As Integer
    Get
      
      Count = mintNFillIn
      
    End Get
  End Property
  
  ''' <summary>
  ''' Returns Nothing rather than raising for any index outside 1..Count.
  ''' </summary>
  Friend Function FillIn(ByVal vintIFillIn As Integer) As clsFillIn
    
    If (vintIFillIn <= 0) Or vintIFillIn > mintNFillIn Then
      FillIn = Nothing
    Else
      FillIn = mFillIn(vintIFillIn)
    End If
    
  End Function
  
  ''' <summary>
  ''' Grows with ten slots of headroom: with capacity 0, the first add makes the count 1 and the
  ''' capacity 11, so the next ten adds need no reallocation.
  ''' </summary>
  Friend Sub AddFillIn(ByVal vintLang As Integer, Optional ByVal veintType As clsFillIn.menuType = clsFillIn.menuType.Undefined)
    
    mintNFillIn = mintNFillIn + 1
    If mintNFillIn > mintMFillIn Then ReDimFillIn(mintNFillIn + 10)
    
    mFillIn(mintNFillIn) = New clsFillIn(vintLang, veintType)
    
  End Sub
  
  ''' <summary>
  ''' Stores the caller's object itself, so later changes through either reference show in the list;
  ''' FromFillRightPack relies on this by setting the right range after adding the fill-in.
  ''' </summary>
  Friend Sub AddFillIn(ByVal vFillIn As clsFillIn)
    
    mintNFillIn = mintNFillIn + 1
    If mintNFillIn > mintMFillIn Then ReDimFillIn(mintNFillIn + 10)
    
    mFillIn(mintNFillIn) = vFillIn
    
  End Sub
  
  Friend Sub AddFillChoice(ByVal vNewFillChoice As clsFillChoice)
    
    mintNFillChoice = mintNFillChoice + 1
    If mintNFillChoice > mintMFillChoice Then ReDimFillChoice(mintNFillChoice + 10)
    
    mFillChoice(mintNFillChoice) = vNewFillChoice
    
  End Sub
  
  ''' <summary>
  ''' When vblnAvoidTwins is set and rights exist, a right whose text equals that of any right from
  ''' vintRightMin up to the current count is silently dropped; a negative vintRightMin turns the
  ''' check off. The count therefore rises only when the right is really appended.
  ''' </summary>
  Friend Sub AddFillRight(ByVal vNewFillRight As clsFillRight, ByVal vblnAvoidTwins As Boolean, Optional ByVal vintRightMin As Integer = 1)
    
    Dim lngI As Integer
    Dim blnSame As Boolean
    
    'Mögliche Folge von "vblnAvoidTwins":
    'Doppelte Antworten vermeiden
    
    If (vblnAvoidTwins) _
        And (mintNFillRight > 0) _
        And (vintRightMin >= 0) Then
      
      blnSame = False
      For lngI = vintRightMin To mintNFillRight
        If mFillRight(lngI).mstrText = vNewFillRight.mstrText Then
          blnSame = True
          Exit For
        End If
      Next
      If blnSame Then Exit Sub
        
    End If
    
    mintNFillRight = mintNFillRight + 1
    If mintNFillRight > mintMFillRight Then ReDimFillRight(mintNFillRight + 10)
    
    mFillRight(mintNFillRight) = vNewFillRight
    
  End Sub
  
  ''' <summary>
  ''' Only grows; a request at or below the capacity is ignored. ReDim Preserve keeps existing
  ''' entries and leaves the new slots Nothing.
  ''' </summary>
  Private Sub ReDimFillIn(ByVal vintNewDim As Integer)
    
    If vintNewDim > mintMFillIn Then
      mintMFillIn = vintNewDim
      ReDim Preserve mFillIn(mintMFillIn)
    End If
    
  End Sub
  
  Private Sub ReDimFillChoice(ByVal vintNewDim As Integer)
    
    If vintNewDim > mintMFillChoice Then
      mintMFillChoice = vintNewDim
      ReDim Preserve mFillChoice(mintMFillChoice)
    End If
    
  End Sub
  
  Private Sub ReDimFillRight(ByVal vintNewDim As Integer)
    
    If vintNewDim > mintMFillRight Then
      mintMFillRight = vintNewDim
      ReDim Preserve mFillRight(mintMFillRight)
    End If
    
  End Sub
  
  ''' <summary>
  ''' Reads the older VT2 layout from a legacy VB file number: one ignored leading value, the
  ''' fill-in count, then each fill-in reads itself. Choices, rights and the translation triple are
  ''' not read here; RestoreRightAndChoiceVT2 rebuilds them afterwards from strings kept on the
  ''' fill-ins.
  ''' </summary>
  Friend Sub LoadVT2(ByVal vintNFile As Integer)
    
    Dim intNowUnused As Integer
    Dim intIFillIn As Integer
    
    Input(vintNFile, intNowUnused)
    Input(vintNFile, mintNFillIn)
    
    If mintNFillIn > 0 Then
      If mintNFillIn > mintMFillIn Then ReDimFillIn(mintNFillIn)
      For intIFillIn = 1 To mintNFillIn
        mFillIn(intIFillIn) = New clsFillIn(vintNFile)
      Next
    End If
    
  End Sub

  ''' <summary>
  ''' Writes one line per count and per flag or text, with each item writing its own lines in
  ''' between; Load reads exactly this sequence, so both must change together. IOText here pairs
  ''' with IOTextRestore there for the two translation texts.
  ''' </summary>
  Friend Sub Save(ByVal swr As System.IO.StreamWriter)
    
    Dim lngIFillIn As Integer
    Dim lngIFillChoice As Integer
    Dim lngIFillRight As Integer
    
    swr.WriteLine(DataStr(mintNFillIn))
    If mintNFillIn > 0 Then
      For lngIFillIn = 1 To mintNFillIn
        mFillIn(lngIFillIn).Save(swr)
      Next
    End If
  
    swr.WriteLine(DataStr(mintNFillChoice))
    If mintNFillChoice > 0 Then
      For lngIFillChoice = 1 To mintNFillChoice
        mFillChoice(lngIFillChoice).Save(swr)
      Next
    End If
  
    swr.WriteLine(DataStr(mintNFillRight))
    If mintNFillRight > 0 Then
      For lngIFillRight = 1 To mintNFillRight
        mFillRight(lngIFillRight).Save(swr)
      Next
    End If
  
    swr.WriteLine(DataStr(mblnTransTask))
    swr.WriteLine(IOText(mstrQuTransMx))
    swr.WriteLine(IOText(mstrAnTransMx))
    
  End Sub
  
  ''' <summary>
  ''' The V1 and V2 layouts go to UnexpectedCase; every later version reads the sequence Save
  ''' writes. vintFileVersion reaches only the right-answer constructor.
  ''' </summary>
  Friend Sub Load(ByVal veintVersion As modMain.genuVersion, ByVal srd As System.IO.StreamReader, ByVal vintFileVersion As Integer)
  
    Dim lngIFillIn As Integer
    Dim lngIFillChoice As Integer
    Dim lngIFillRight As Integer
  
    Select Case veintVersion
      Case modMain.genuVersion.V1, modMain.genuVersion.V2
        UnexpectedCase("")
      Case Else
        mintNFillIn = DataInt(srd.ReadLine, 0)
        ' Plain ReDim discards previous contents and sizes the array exactly to the count, so
        ' capacity equals the count and the next add grows it.
        ReDim mFillIn(mintNFillIn)
        mintMFillIn = mintNFillIn
        If mintNFillIn > 0 Then
          For lngIFillIn = 1 To mintNFillIn
            mFillIn(lngIFillIn) = New clsFillIn(veintVersion, srd)
          Next lngIFillIn
        End If
        
        mintNFillChoice = DataInt(srd.ReadLine, 0)
        ReDim mFillChoice(mintNFillChoice)
        mintMFillChoice = mintNFillChoice
        If mintNFillChoice > 0 Then
          For lngIFillChoice = 1 To mintNFillChoice
            mFillChoice(lngIFillChoice) = New clsFillChoice(veintVersion, srd)
          Next lngIFillChoice
        End If
        
        mintNFillRight = DataInt(srd.ReadLine, 0)
        ReDim mFillRight(mintNFillRight)
        mintMFillRight = mintNFillRight
        If mintNFillRight > 0 Then
          For lngIFillRight = 1 To mintNFillRight
            mFillRight(lngIFillRight) = New clsFillRight(veintVersion, srd, vintFileVersion)
          Next lngIFillRight
        End If
      
        mblnTransTask = DataBln(srd.ReadLine)
        mstrQuTransMx = IOTextRestore(srd.ReadLine)
        mstrAnTransMx = IOTextRestore(srd.ReadLine)
    End Select

  End Sub
  
  ''' <summary>
  ''' Bubble sort of the choices between the two indices, comparing texts case-insensitively with
  ''' vbTextCompare and exchanging adjacent pairs through Swap. A pass compares each index with its
  ''' successor up to vintChoiceMax-1; on reaching vintChoiceMax it restarts from vintChoiceMin if
  ''' anything moved, otherwise it stops. Example: "b", "A", "c" becomes "A", "b", "c" in the first
  ''' pass, and the second pass finds nothing and ends.
  ''' </summary>
  Friend Sub SortChoice(ByVal vintChoiceMin As Integer, ByVal vintChoiceMax As Integer)
    
    Dim lngIStart As Integer
    Dim blnSwapped As Boolean
  
    ' A non-positive start or a range of fewer than two choices leaves the order untouched.
    If (vintChoiceMin <= 0) Or (vintChoiceMax <= vintChoiceMin) Then Exit Sub
  
    blnSwapped = False
    lngIStart = vintChoiceMin
    Do
      If StrComp(mFillChoice(lngIStart).mstrText, mFillChoice(lngIStart + 1).mstrText, vbTextCompare) = 1 Then
        Call mFillChoice(lngIStart).Swap(mFillChoice(lngIStart + 1))
        blnSwapped = True
      End If
      lngIStart = lngIStart + 1
      If lngIStart = vintChoiceMax Then
        If blnSwapped Then
          lngIStart = vintChoiceMin
          blnSwapped = False
        Else
          Exit Do
        End If
      End If
    Loop
    
  End Sub
  
  ''' <summary>
  ''' Shuffles the range by swapping each position with one drawn by RndInt between the same bounds;
  ''' a draw of the same position leaves that choice in place. Guarded like SortChoice.
  ''' </summary>
  Friend Sub MixChoice(ByVal vintChoiceMin As Integer, ByVal vintChoiceMax As Integer)
    
    Dim lngI As Integer
    Dim lngK As Integer
  
    If (vintChoiceMin <= 0) Or (vintChoiceMax <= vintChoiceMin) Then Exit Sub
  
    For lngI = vintChoiceMin To vintChoiceMax
      lngK = RndInt(vintChoiceMin, vintChoiceMax)
      If lngI <> lngK Then
        Call mFillChoice(lngI).Swap(mFillChoice(lngK))
      End If
    Next lngI
    
  End Sub
  
  ''' <summary>
  ''' Decides each fill-in's answer mode for veintCT in two stages. Stage one moves fill-ins into or
  ''' out of MultipleChoice to approach mshoUnGapPercSc percent of all fill-ins. Stage two splits
  ''' the remaining free fill-ins between LargeChoice and Input according to mshoUnGapPercKeyb and
  ''' mshoUnGapPercLc. The fields mintParOfCT and mintColOfCT of fill-ins 1..n serve as scratch
  ''' lists of indices, so their values for veintCT are overwritten.
  ''' </summary>
  Friend Sub SetFillInTypes(ByVal vComposeOpts As clsVPComposeOptions, ByVal veintCT As modMain.genuCT)
    
    Dim lngI As Integer
    Dim lngJ As Integer
    Dim lngK As Integer
    Dim lngRest2 As Integer
    Dim intUnGapPercSum As Short
    Dim lngQPlusKDesired As Integer
    Dim lngQDesiredmKReal As Integer
    Dim objFillIn As clsFillIn
    
    If mintNFillIn <= 0 Then Exit Sub
    
    'Fillins allgemein setzen
    If vComposeOpts.mshoUnGapPercSc = 0 Then
    
      ' With a percentage of 0, every non-view fill-in goes back to Undefined, existing
      ' MultipleChoice ones included, leaving stage two to type them all.
      For lngI = 1 To mintNFillIn
        If Not mFillIn(lngI).IsTypeView Then mFillIn(lngI).meintType = clsFillIn.menuType.Undefined
      Next
    
    Else
    
      lngK = 0
      lngJ = 0
      ' Builds two lists in one pass: slots 1..lngK hold in mintParOfCT the indices of the current
      ' MultipleChoice fill-ins, and slots 1..lngJ hold in mintColOfCT the indices of the other
      ' candidates, Undefined or non-view.
      For lngI = 1 To mintNFillIn
        If mFillIn(lngI).meintType = clsFillIn.menuType.MultipleChoice Then
          'Parking of multiple choices in order
          'to save them for later reactivation:
          lngK = lngK + 1
          mFillIn(lngK).mintParOfCT(veintCT) = lngI
        ElseIf mFillIn(lngI).meintType = clsFillIn.menuType.Undefined Or Not mFillIn(lngI).IsTypeView Then
          'Parking of remaining fill-ins in order to save them
          'in case that more multiple choices are required:
          lngJ = lngJ + 1
          mFillIn(lngJ).mintColOfCT(veintCT) = lngI
        End If
      Next
      
      'Gap percentage < 100:
      'Lueckenzahlschwankungen finden statt:
      
      'Wie viele sollten ungeluegt werden?:
      lngQPlusKDesired = Int(vComposeOpts.mshoUnGapPercSc / 100 * mintNFillIn + 0.5)
      
      ' The target rounds half up: 50 percent of 5 fill-ins gives Int(2.5 + 0.5) = 3. On a
      ' surplus, each round draws a random list slot, demotes the fill-in parked there to
      ' Undefined, moves the last list entry into that slot and shortens the list, so no fill-in
      ' is demoted twice; 5 MultipleChoice fill-ins with target 3 lose 2.
      If lngK > lngQPlusKDesired Then
        '(Algorithms for 'If' and for 'ElseIf' are a little bit different):
        
        'More multiple choices than required are there - add some gaps:
        lngQDesiredmKReal = lngK - lngQPlusKDesired
        For lngJ = 1 To lngQDesiredmKReal
          objFillIn = mFillIn(modCommonVar.RndInt(1, lngK))
          mFillIn(objFillIn.mintParOfCT(veintCT)).meintType = clsFillIn.menuType.Undefined
          objFillIn.mintParOfCT(veintCT) = mFillIn(lngK).mintParOfCT(veintCT)
          lngK = lngK - 1
        Next lngJ
        
      ElseIf lngK < lngQPlusKDesired And vComposeOpts.mblnUnAltMisGen Then
        '(Algorithms for 'If' and for 'ElseIf' are a little bit different):
            
        'Too few multiple choices - add some.
        'We only do that when the option
        'of alternating imperfection gen
        'is ON because it is directly associated
        'to a possible gap-number and gap-number percentage change.
        'In those case we must take into account that
        'the gap number could also DUE TO THOSE VARIATIONS
        'be smaller when written gaps are altered because their annotation
        '- be it or be it not allowed in that case - is wrong.
        'In that case, this gap changing algorithm is not important,
        'because it will be performed later after having annotated
        'gaps with check-marks.
        
        lngQDesiredmKReal = MinMaxInt(lngQPlusKDesired - lngK, 0, lngJ)
        ' Mirror case, only when mblnUnAltMisGen is set: random entries of the other list become
        ' MultipleChoice through the same swap-with-last removal. The number to add is passed
        ' through MinMaxInt with 0 and lngJ as bounds, and lngK is reused here as the loop
        ' counter.
        For lngK = 1 To lngQDesiredmKReal
          objFillIn = mFillIn(modCommonVar.RndInt(1, lngJ))
          mFillIn(objFillIn.mintColOfCT(veintCT)).meintType = clsFillIn.menuType.MultipleChoice
          objFillIn.mintColOfCT(veintCT) = mFillIn(lngJ).mintColOfCT(veintCT)
          lngJ = lngJ - 1
        Next
      End If
    
    End If
    
    'Fillin-Modalitäten setzen
    If vComposeOpts.mshoUnGapPercKeyb = 0 Or vComposeOpts.mshoUnGapPercLc = 0 Then
      
      'If keyb or lc are deactivated the free parts are assigned
      If vComposeOpts.mshoUnGapPercKeyb = 0 Then
        ' Applies when mshoUnGapPercKeyb or mshoUnGapPercLc is zero. With the former zero, free
        ' fill-ins become LargeChoice; with the latter zero, they become Input. When both are
        ' zero, the first loop makes them LargeChoice and the second turns those into Input, so
        ' all free fill-ins end as Input. MultipleChoice and view fill-ins are never touched.
        For lngI = 1 To mintNFillIn
          Select Case mFillIn(lngI).meintType
            Case clsFillIn.menuType.Undefined, clsFillIn.menuType.Input, clsFillIn.menuType.Translation 'Grauzone!
              mFillIn(lngI).meintType = clsFillIn.menuType.LargeChoice
          End Select
        Next
      End If
      ' Runs after the loop above, so it also catches fill-ins that loop has just made
      ' LargeChoice.
      If vComposeOpts.mshoUnGapPercLc = 0 Then
        For lngI = 1 To mintNFillIn
          Select Case mFillIn(lngI).meintType
            Case clsFillIn.menuType.Undefined, clsFillIn.menuType.LargeChoice, clsFillIn.menuType.Translation 'Grauzone!
              mFillIn(lngI).meintType = clsFillIn.menuType.Input
          End Select
        Next
      End If
      
    Else
      
      'If keyb and lc is activated the algorithm is complicated:
      intUnGapPercSum = vComposeOpts.mshoUnGapPercKeyb + vComposeOpts.mshoUnGapPercLc
      
      'Parking all 'free' fill-ins in order to reactivate them
      'in the right proportion:
      lngJ = 0
      ' Parks every free fill-in (Undefined, Input, LargeChoice, Translation) in mintParOfCT of
      ' slots 1..lngJ, overwriting the lists of stage one.
      For lngI = 1 To mintNFillIn
        Select Case mFillIn(lngI).meintType
          Case clsFillIn.menuType.Undefined, clsFillIn.menuType.Input, clsFillIn.menuType.LargeChoice, clsFillIn.menuType.Translation 'Grauzone!
            lngJ = lngJ + 1
            mFillIn(lngJ).mintParOfCT(veintCT) = lngI
        End Select
      Next
      
      If lngJ > 0 Then
        'Compute how much fill-in rests should be activated:
        lngRest2 = Int(vComposeOpts.mshoUnGapPercLc / intUnGapPercSum * lngJ + 0.5)
        ' The LargeChoice share rounds half up: mshoUnGapPercLc 70 and mshoUnGapPercKeyb 30 with
        ' 10 parked fill-ins gives Int(0.7 * 10 + 0.5) = 7. A result below 2 selects none at all.
        ' Drawn entries leave the list by swap-with-last, so none is drawn twice.
        If lngRest2 >= 2 Then
          For lngK = 1 To lngRest2
            'Activate one randomly selected from lngJ:
            lngI = RndInt(1, lngJ)
            ' The drawn slot holds a parked index, so the type is set on the fill-in at that
            ' index, not on slot lngI itself.
            mFillIn(mFillIn(lngI).mintParOfCT(veintCT)).meintType = clsFillIn.menuType.LargeChoice
            'Unpark that one:
            mFillIn(lngI).mintParOfCT(veintCT) = mFillIn(lngJ).mintParOfCT(veintCT)
            'No more available for active since unparked:
            lngJ = lngJ - 1
          Next
        End If
        ' Only Undefined fill-ins become Input; parked Input, LargeChoice and Translation fill-ins
        ' that were not drawn keep their type.
        For lngI = 1 To mintNFillIn
          'Assign remaining undefined fill-ins to input:
          If mFillIn(lngI).meintType = clsFillIn.menuType.Undefined Then mFillIn(lngI).meintType = clsFillIn.menuType.Input
        Next
      End If
      
    End If
    
  End Sub
  
  ''' <summary>
  ''' Rebuilds choices, rights and the translation triple after LoadVT2 from each fill-in's
  ''' mstrChoiceRightPreserve_VT2, a string of fields each ended by the separator. Only the first
  ''' fill-in's string starts with the translation flag, followed by the question and answer texts
  ''' when the flag is true. Then come one field per choice in the fill-in's choice range and two
  ''' fields, text and group, per right in its right range. Example: choice range 3..4 and right
  ''' range 2..2 read c3, c4, r2, g2 in that order.
  ''' </summary>
  Friend Sub RestoreRightAndChoiceVT2()
    
    Dim lngI As Integer
    Dim lngJ As Integer
    Dim lngK As Integer
    Dim lngIChoice As Integer
    Dim lngIRight As Integer
    Dim objFillIn As clsFillIn
    Dim blnTransTask As Boolean
    Dim strQuTransMx As String
    Dim strAnTransMx As String
    Dim strFllPack As String
  
    strFllPack = "" 'V7-- by ReDim-elimination
  
    blnTransTask = False 'V7-- by ReDim-elimination
    strQuTransMx = "" 'V7-- by ReDim-elimination
    strAnTransMx = "" 'V7-- by ReDim-elimination
    For lngI = 1 To Count
      objFillIn = mFillIn(lngI)
      
      'Is a task version 2 strange
      'transliteration or translation
      'task?
      strFllPack = objFillIn.mstrChoiceRightPreserve_VT2
      
      ' lngJ restarts at 1 for every fill-in because each carries its own string.
      lngJ = 1
      If lngI = 1 Then
        
        ' When a separator is missing, that field is skipped and lngJ stays put, so the next field
        ' is read from the same position.
        lngK = InStr(lngJ, strFllPack, mstrFIP_SEP)
        If lngK > 0 Then
          blnTransTask = DataBln(Mid(strFllPack, lngJ, lngK - lngJ))
          lngJ = lngK + 1
          If blnTransTask Then
            lngK = InStr(lngJ, strFllPack, mstrFIP_SEP)
            If lngK > 0 Then
              strQuTransMx = Mid(strFllPack, lngJ, lngK - lngJ)
              lngJ = lngK + 1
              lngK = InStr(lngJ, strFllPack, mstrFIP_SEP)
              If lngK > 0 Then
                strAnTransMx = Mid(strFllPack, lngJ, lngK - lngJ)
                lngJ = lngK + 1
              End If
            End If
          End If
        End If
        
      End If
      
      'Are there unambigious choices?:
      If (objFillIn.mintChoiceMin > 0) And (objFillIn.mintChoiceMin <= objFillIn.mintChoiceMax) Then
        
        'Restore fill-in-choices:
        If objFillIn.mintChoiceMax > mintMFillChoice Then ReDimFillChoice(objFillIn.mintChoiceMax)
        ' Existing slots in the range are overwritten and their signatures cleared; the count is
        ' then raised to the range end but never lowered.
        For lngIChoice = objFillIn.mintChoiceMin To objFillIn.mintChoiceMax
          lngK = InStr(lngJ, strFllPack, mstrFIP_SEP)
          If lngK > 0 Then
            With mFillChoice(lngIChoice)
              .mstrText = Mid(strFllPack, lngJ, lngK - lngJ)
              .mVMedsSignature = Nothing
            End With
            lngJ = lngK + 1
          End If
        Next lngIChoice
        If objFillIn.mintChoiceMax > mintNFillChoice Then mintNFillChoice = objFillIn.mintChoiceMax
        
      End If
        
      'Restore fill-in-rights:
      If (objFillIn.mintRightMin > 0) And (objFillIn.mintRightMin <= objFillIn.mintRightMax) Then
        
        'Restore fill-in-cells:
        If objFillIn.mintRightMax > mintMFillRight Then ReDimFillRight(objFillIn.mintRightMax)
        ' Each right consumes two fields, its text and a group number parsed with DataInt.
        For lngIRight = objFillIn.mintRightMin To objFillIn.mintRightMax
          lngK = InStr(lngJ, strFllPack, mstrFIP_SEP)
          If lngK > 0 Then
            mFillRight(lngIRight).mstrText = Mid(strFllPack, lngJ, lngK - lngJ)
            lngJ = lngK + 1
          End If
          lngK = InStr(lngJ, strFllPack, mstrFIP_SEP)
          If lngK > 0 Then
            mFillRight(lngIRight).mintGroup = DataInt(Mid(strFllPack, lngJ, lngK - lngJ), 0)
            lngJ = lngK + 1
          End If
          If objFillIn.mintRightMax > mintNFillRight Then mintNFillRight = objFillIn.mintRightMax
        Next lngIRight
        
      End If
      
    Next lngI
    ' The triple found in the first fill-in's string, or False with two empty strings, replaces
    ' the stored one.
    PreserveHalfMx(blnTransTask, strQuTransMx, strAnTransMx)
  
  End Sub
  
  ''' <summary>
  ''' Overwrites the stored translation triple; Load and CopyFrom set the same fields directly.
  ''' </summary>
  Friend Sub PreserveHalfMx(ByVal vblnTransTask As Boolean, ByVal vstrQuTransMx As String, ByVal vstrAnTransMx As String)
  
    mblnTransTask = vblnTransTask
    mstrQuTransMx = vstrQuTransMx
    mstrAnTransMx = vstrAnTransMx
  
  End Sub
  
  ''' <summary>
  ''' Hands the stored triple back through the ByRef parameters, the counterpart of PreserveHalfMx.
  ''' </summary>
  Friend Sub RestoreHalfMx(ByRef rblnTransTask As Boolean, ByRef rstrQuTransMx As String, ByRef rstrAnTransMx As String)
  
     rblnTransTask = mblnTransTask
     rstrQuTransMx = mstrQuTransMx
     rstrAnTransMx = mstrAnTransMx
  
  End Sub
  
  ''' <summary>
  ''' View fill-ins keep their mblnSolved unchanged.
  ''' </summary>
  Friend Sub SetSolved(ByVal vblnSolved As Boolean)
    
    'Sets all fill-ins equally
    
    Dim lngIFillIn As Integer
  
    For lngIFillIn = 1 To mintNFillIn
      If Not mFillIn(lngIFillIn).IsTypeView Then mFillIn(lngIFillIn).mblnSolved = vblnSolved
    Next
  
  End Sub
  
  ''' <summary>
  ''' Returns the current fill-in itself while it is non-view and unsolved, so answering stays on
  ''' it; otherwise it searches for another non-view unsolved fill-in and returns Nothing when none
  ''' is left or the list is empty.
  ''' </summary>
  Friend Function NextUnsolvedFillIn(ByVal vCurFillIn As clsFillIn, ByVal vVF As clsVF) As clsFillIn
    
    'Suchalgorithmen längst nicht optimal,
    'arbeiten aber sicher und einfach
  
    Dim blnFound As Boolean
    Dim lngINext As Integer
    Dim lngIStart As Integer
    
    If mintNFillIn = 0 Then
      NextUnsolvedFillIn = Nothing
      Exit Function
    End If
    
    If vCurFillIn IsNot Nothing Then
      With vCurFillIn
        If Not .IsTypeView And Not .mblnSolved Then
          'aktuelles Element unerledigt, keine Bewegung:
          NextUnsolvedFillIn = vCurFillIn
          Exit Function
        End If
      End With
    End If
  
    blnFound = False
    
    ' For vertical tables, one pass over the non-view unsolved fill-ins tracks objComplete, the
    ' vertically earliest of all, and objPartial, the earliest one after the current position.
    ' objPartial wins when defined; otherwise the search wraps to objComplete. If objBegin is not
    ' defined, every candidate counts as following.
    If (vVF IsNot Nothing) AndAlso vVF.mblnTableOrientationVertical Then
        
      'Table oriented vertically
  
      'Suche das folgende Element vertikal 
      'Nothing impliziert Anfangsposition
      Dim objBegin As clsFillInTablePos
      Dim objComplete As clsFillInTablePos
      Dim objPartial As clsFillInTablePos
      Dim objCurTablePos As clsFillInTablePos
      
      'Minimum aller:
      objComplete = New clsFillInTablePos
      'Minimum aller folgenden:
      objPartial = New clsFillInTablePos
      If vCurFillIn Is Nothing Then
        objBegin = New clsFillInTablePos
        lngINext = 0
      Else
        lngINext = IndexOf(vCurFillIn)
        objBegin = New clsFillInTablePos(lngINext, vCurFillIn, mParentVP)
      End If
    
      For lngINext = 1 To mintNFillIn
        objCurTablePos = New clsFillInTablePos(lngINext, mFillIn(lngINext), mParentVP)
        If (Not mFillIn(lngINext).IsTypeView) And (Not mFillIn(lngINext).mblnSolved) Then
          If Not objComplete.IsDefined OrElse objCurTablePos.PrecedesVertically(objComplete) = TriState.True Then
            objComplete = objCurTablePos
          End If
          If Not objBegin.IsDefined OrElse objBegin.PrecedesVertically(objCurTablePos) = TriState.True Then
            If Not objPartial.IsDefined OrElse objCurTablePos.PrecedesVertically(objPartial) = TriState.True Then
              objPartial = objCurTablePos
            End If
          End If
        End If
      Next lngINext
      ' A resulting index of 0 counts as not found.
      lngINext = IIfInt(objPartial.IsDefined, objPartial.mintIFillIn, objComplete.mintIFillIn)
      blnFound = lngINext <> 0
      
    Else
      
      'Table is not oriented vertically or there is no quiz table
      
      lngINext = IndexOf(vCurFillIn)
      ' Sequentially, the scan starts at the current index, or at 1 when there is none or it is
      ' absent, and steps forward cyclically until it is back at the start. The start is tested
      ' first, so a view or solved current fill-in is examined again but not returned.
      If lngINext = 0 Then lngINext = 1
      
      lngIStart = lngINext
      Do
        If (Not mFillIn(lngINext).IsTypeView) And (Not mFillIn(lngINext).mblnSolved) Then
          blnFound = True
          Exit Do
        End If
        lngINext = lngINext + 1
        If lngINext > mintNFillIn Then lngINext = 1
      Loop While lngINext <> lngIStart
        
    End If
        
    If blnFound Then
      NextUnsolvedFillIn = mFillIn(lngINext)
    Else
      NextUnsolvedFillIn = Nothing
    End If
  
  End Function
    
  ''' <summary>
  ''' Like NextUnsolvedFillIn, but ignores mblnSolved and, in the sequential branch, always steps
  ''' away from the current fill-in first.
  ''' </summary>
  Friend Function NextFillIn(ByVal vCurFillIn As clsFillIn, ByVal vVF As clsVF) As clsFillIn
  
    'Suchalgorithmen längst nicht optimal,
    'arbeiten aber sicher und einfach
  
    Dim blnFound As Boolean
    Dim lngINext As Integer
    Dim lngIStart As Integer
    
    blnFound = False
    If mintNFillIn <= 0 Then
      NextFillIn = Nothing
      Exit Function
    End If
    
    ' Uses the same earliest-overall and earliest-following positions, but without the view-type
    ' filter, so this branch can return a view fill-in.
    If (vVF IsNot Nothing) AndAlso vVF.mblnTableOrientationVertical Then
    
      'Table oriented vertically
  
      'Suche das folgende Element vertikal
      'Nothing impliziert Anfangsposition
      Dim objBegin As clsFillInTablePos
      Dim objComplete As clsFillInTablePos
      Dim objPartial As clsFillInTablePos
      Dim objCur As clsFillInTablePos
      
      'Minimum aller:
      objComplete = New clsFillInTablePos
      'Minimum aller folgenden:
      objPartial = New clsFillInTablePos
      If vCurFillIn Is Nothing Then
        objBegin = New clsFillInTablePos
        lngINext = 0
      Else
        lngINext = IndexOf(vCurFillIn)
        objBegin = New clsFillInTablePos(lngINext, vCurFillIn, mParentVP)
      End If
  
      For lngINext = 1 To mintNFillIn
        objCur = New clsFillInTablePos(lngINext, mFillIn(lngINext), mParentVP)
        If Not objComplete.IsDefined OrElse objCur.PrecedesVertically(objComplete) = TriState.True Then
          objComplete = objCur
        End If
        If Not objBegin.IsDefined OrElse objBegin.PrecedesVertically(objCur) = TriState.True Then
          If Not objPartial.IsDefined OrElse objCur.PrecedesVertically(objPartial) = TriState.True Then
            objPartial = objCur
          End If
        End If
      Next lngINext
      lngINext = IIfInt(objPartial.IsDefined, objPartial.mintIFillIn, objComplete.mintIFillIn)
      blnFound = lngINext <> 0
    
    Else
    
      'Table is not oriented vertically or there is no quiz table
    
      'Suche das folgende Element (normal)
      If IsNothing(vCurFillIn) Then
        ' With no current fill-in the start is the last index, so the first step wraps to 1.
        ' Example with 3 fill-ins and current 2: indices 3, 1, 2 are tested, so the current one
        ' comes back only when it is the sole non-view fill-in.
        lngINext = mintNFillIn
      Else
        lngINext = IndexOf(vCurFillIn)
      End If
      lngIStart = lngINext
      Do
        lngINext = lngINext + 1
        If lngINext > mintNFillIn Then lngINext = 1
        If Not mFillIn(lngINext).IsTypeView Then
          blnFound = True
          Exit Do
        End If
      Loop While lngINext <> lngIStart
      
    End If
      
    If blnFound Then
      NextFillIn = mFillIn(lngINext)
    Else
      NextFillIn = Nothing
    End If
    
  End Function

  ''' <summary>
  ''' Mirror of NextFillIn: the vertical branch tracks the latest position overall and the latest
  ''' one before the current, and the sequential branch steps backward with wrap-around.
  ''' </summary>
  Friend Function PreviousFillIn(ByVal vCurFillIn As clsFillIn, ByVal vVF As clsVF) As clsFillIn
  
    'Suchalgorithmen längst nicht optimal,
    'arbeiten aber sicher und einfach
  
    Dim blnFound As Boolean
    Dim lngIPrevious As Integer
    Dim lngIStart As Integer
    
    blnFound = False
    If mintNFillIn > 0 Then
      If (vVF IsNot Nothing) AndAlso vVF.mblnTableOrientationVertical Then
      
        'Table oriented vertically
      
        'Suche das vorangehende Element vertikal
        'Nothing impliziert Anfangsposition
        Dim objBegin As clsFillInTablePos
        Dim objCur As clsFillInTablePos
        Dim objPartial As clsFillInTablePos
        Dim objComplete As clsFillInTablePos
        
        'Maximum aller früheren:
        objPartial = New clsFillInTablePos
        'Maximum aller:
        objComplete = New clsFillInTablePos
        If vCurFillIn Is Nothing Then
          objBegin = New clsFillInTablePos
          lngIPrevious = 0
        Else
          lngIPrevious = IndexOf(vCurFillIn)
          objBegin = New clsFillInTablePos(lngIPrevious, vCurFillIn, mParentVP)
        End If
    
        For lngIPrevious = 1 To mintNFillIn
          objCur = New clsFillInTablePos(lngIPrevious, mFillIn(lngIPrevious), mParentVP)
          If Not objComplete.IsDefined OrElse objComplete.PrecedesVertically(objCur) = TriState.True Then
            objComplete = objCur
          End If
          If Not objBegin.IsDefined OrElse objCur.PrecedesVertically(objBegin) = TriState.True Then
            If Not objPartial.IsDefined OrElse objPartial.PrecedesVertically(objCur) = TriState.True Then
              objPartial = objCur
            End If
          End If
        Next lngIPrevious
        lngIPrevious = IIfInt(objPartial.IsDefined, objPartial.mintIFillIn, objComplete.mintIFillIn)
        blnFound = lngIPrevious <> 0
      
      Else
      
        'Not oriented vertically or there is no quiz table
      
        'Suche das vorangehende Element (normal)
        'Nothing impliziert Anfangsposition
        If IsNothing(vCurFillIn) Then
          ' With no current fill-in the start is 1, so the first step wraps to the last index.
          lngIPrevious = 1
        Else
          lngIPrevious = IndexOf(vCurFillIn)
        End If
        lngIStart = lngIPrevious
        Do
          lngIPrevious = lngIPrevious - 1
          If lngIPrevious <= 0 Then lngIPrevious = mintNFillIn
          If Not mFillIn(lngIPrevious).IsTypeView Then
            blnFound = True
            Exit Do
          End If
        Loop While lngIPrevious <> lngIStart
      
      End If
    
    End If
        
    If blnFound Then
      PreviousFillIn = mFillIn(lngIPrevious)
    Else
      PreviousFillIn = Nothing
        
    End If
  
  End Function
  
  ''' <summary>
  ''' Counts non-view fill-ins not yet solved; 0 for an empty list.
  ''' </summary>
  Friend ReadOnly Property CountNotSolved() As Integer
    
    Get
      
      Dim lngRestCount As Integer
      Dim lngIFillIn As Integer
      
      lngRestCount = 0
      If mintNFillIn > 0 Then
        For lngIFillIn = 1 To mintNFillIn
          If Not mFillIn(lngIFillIn).IsTypeView Then
            If Not mFillIn(lngIFillIn).mblnSolved Then
              lngRestCount = lngRestCount + 1
            End If
          End If
        Next lngIFillIn
      End If
      
      CountNotSolved = lngRestCount
      
    End Get
    
  End Property
  
  ''' <summary>
  ''' Counts non-view fill-ins whose mshoFate is still 0.
  ''' </summary>
  Friend ReadOnly Property CountNotFated() As Integer
    
    Get
      
      Dim lngRestCount As Integer
      Dim lngIFillIn As Integer
      
      lngRestCount = 0
      If mintNFillIn > 0 Then
        For lngIFillIn = 1 To mintNFillIn
          If Not mFillIn(lngIFillIn).IsTypeView Then
            If mFillIn(lngIFillIn).mshoFate = 0 Then
              lngRestCount = lngRestCount + 1
            End If
          End If
        Next lngIFillIn
      End If
      
      CountNotFated = lngRestCount
      
    End Get
    
  End Property
  
  ''' <summary>
  ''' Packs all fill-ins as their count followed by one record per fill-in; FromFillRightPack reads
  ''' this layout back.
  ''' </summary>
  Friend Function FillRightPack() As String
    
    Dim lngIFillRight As Integer
  
    With New System.Text.StringBuilder
      Call .Append(DataStr(mintNFillIn) & mstrFIP_SEP)
      If mintNFillIn > 0 Then
        For lngIFillRight = 1 To mintNFillIn
          Call .Append(FillRightPack(lngIFillRight))
        Next lngIFillRight
      End If
      FillRightPack = .ToString
    End With
    
  End Function
  
  ''' <summary>
  ''' Record layout: mstrSolve, the number of rights, then per right its text and its signature's
  ''' ToStringV, or an empty field without signature. An empty or inverted right range writes a
  ''' count of 0 and no right fields. Example: rights 4..5 write the count 2 followed by four
  ''' fields.
  ''' </summary>
  Friend Function FillRightPack(ByVal vintIFillIn As Integer) As String
    
    Dim lngIFillRight As Integer
    Dim objFillIn As clsFillIn
    
    With New System.Text.StringBuilder
      objFillIn = mFillIn(vintIFillIn)
      Call .Append(objFillIn.mstrSolve & mstrFIP_SEP)
      If (objFillIn.mintRightMax = 0) Or (objFillIn.mintRightMax < objFillIn.mintRightMin) Then
        Call .Append(DataStr(0) & mstrFIP_SEP)
      Else
        Call .Append(DataStr(objFillIn.mintRightMax - objFillIn.mintRightMin + 1) & mstrFIP_SEP)
        For lngIFillRight = objFillIn.mintRightMin To objFillIn.mintRightMax
          Call .Append(mFillRight(lngIFillRight).mstrText & mstrFIP_SEP)
          If mFillRight(lngIFillRight).mVMedsSignature IsNot Nothing Then
            Call .Append(mFillRight(lngIFillRight).mVMedsSignature.ToStringV & mstrFIP_SEP)
          Else
            Call .Append(mstrFIP_SEP)
          End If
        Next lngIFillRight
      End If
      FillRightPack = .ToString
    End With
    
  End Function
 
  ''' <summary>
  ''' Builds one record in the same layout for a single choice, using its text both as the solve
  ''' text and as the only right, so it reads back as a fill-in with one right; unlike the full
  ''' pack, it has no leading fill-in count.
  ''' </summary>
  Friend Shared Function FillWrongPack(ByVal vFillChoice As clsFillChoice) As String
  
    With New System.Text.StringBuilder
      Call .Append(vFillChoice.mstrText & mstrFIP_SEP)
      Call .Append(DataStr(1) & mstrFIP_SEP)
      Call .Append(vFillChoice.mstrText & mstrFIP_SEP)
      If vFillChoice.mVMedsSignature IsNot Nothing Then
        Call .Append(vFillChoice.mVMedsSignature.ToStringV & mstrFIP_SEP)
      Else
        Call .Append(mstrFIP_SEP)
      End If
      FillWrongPack = .ToString
    End With
    
  End Function
  
  ''' <summary>
  ''' Replaces fill-ins and rights with the contents of a full pack, leaving the choice pool as it
  ''' is. Each fill-in becomes MultipleChoice in language vintLang, and its rights are appended one
  ''' after another, so its range mintRightMin..mintRightMax covers exactly the rights just added.
  ''' </summary>
  Friend Sub FromFillRightPack(ByVal vintLang As Integer, ByVal vstrPack As String)
    
    Dim intN_1 As Integer
    Dim intN_2 As Integer
    Dim lngI_1 As Integer
    Dim lngI_2 As Integer
    Dim strText As String
    Dim objFillIn As clsFillIn
    Dim strFillRightSignature As String
    
    intN_1 = DataInt(NextStr(vstrPack, mstrFIP_SEP), 0)
    ' Counts are reset but arrays are kept, so old entries are overwritten as the pack is read.
    mintNFillIn = 0
    mintNFillRight = 0
    For lngI_1 = 1 To intN_1
      objFillIn = New clsFillIn(vintLang, clsFillIn.menuType.MultipleChoice)
      objFillIn.mstrSolve = NextStr(vstrPack, mstrFIP_SEP)
      Call AddFillIn(objFillIn)
      intN_2 = DataInt(NextStr(vstrPack, mstrFIP_SEP), 0)
      If intN_2 = 0 Then
        objFillIn.mintRightMin = 0
        objFillIn.mintRightMax = 0
      Else
        objFillIn.mintRightMin = mintNFillRight + 1
        For lngI_2 = 1 To intN_2
          strText = NextStr(vstrPack, mstrFIP_SEP)
          strFillRightSignature = NextStr(vstrPack, mstrFIP_SEP)
          ' An empty signature field, as written for a right without signature, becomes Nothing.
          ' Twin avoidance is off, so every right is appended and the range is exactly intN_2
          ' long.
          If strFillRightSignature = "" Then
            Call AddFillRight(New clsFillRight(strText, Nothing, 0, False), False)
          Else
            Call AddFillRight(New clsFillRight(strText, New clsVMedsSignature(strFillRightSignature), 0, False), False)
          End If
        Next lngI_2
        objFillIn.mintRightMax = mintNFillRight
      End If
    Next lngI_1
    
  End Sub

  'Adding of fill-ins (middleware of task generation process):
  Friend Sub AddFillIn(ByVal veintVisibility As clsVP.menuComposeVisibility, ByVal vblnHasAddWro As Boolean, ByVal vintILang As Integer)
    
    ' Maps visibility to a first type: Invisible and Blank give ViewEmpty, Visible gives ViewFull,
    ' and AskedFor gives MultipleChoice when vblnHasAddWro is set, otherwise Undefined, a type
    ' that SetFillInTypes fills in. Any other value goes to UnexpectedCase and adds nothing.
    Select Case veintVisibility
      
      Case clsVP.menuComposeVisibility.Invisible, clsVP.menuComposeVisibility.Blank
        
        Call Me.AddFillIn(vintILang, clsFillIn.menuType.ViewEmpty)
        
      Case clsVP.menuComposeVisibility.Visible
        
        Call Me.AddFillIn(vintILang, clsFillIn.menuType.ViewFull)
        
      Case clsVP.menuComposeVisibility.AskedFor
        
        If vblnHasAddWro Then
          
          Call Me.AddFillIn(vintILang, clsFillIn.menuType.MultipleChoice)
        
        Else
          
          Call Me.AddFillIn(vintILang, clsFillIn.menuType.Undefined)
        
        End If
        
      Case Else: modMain.UnexpectedCase("")
    
    End Select
  
  End Sub

End Class
