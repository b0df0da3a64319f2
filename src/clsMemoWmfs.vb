' Keeps the picture setup for the cards: the hatch-versus-picture menu flag, a game-started flag,
' and two 1-based lists of picture-collection indexes, one for question cards and one for answer
' cards, each with a parallel mintWmfLI array. Save writes both flags, then a count followed by
' that many index pairs for questions, then the same for answers; Load and LoadVT2 read back in
' that order. MidRatio averages the Ratio of the referenced pictures in gPicColls, and
' PicCollIndexForQ and PicCollIndexForA map a card's picture number to its collection index.
Option Strict Off
Option Explicit On

Friend Class clsMemoWmfs

  'Wmf in choose menuef for pictures
  Friend mblnMmuCardsHatchChecked As Boolean
  Friend mblnGameStarted As Boolean

  Friend mshoNForQ As Short
  Friend mintForQ() As Integer
  Friend mintWmfLIQ() As Integer
  'Array of shortcode from the pictures for the cards

  Friend mshoNForA As Short
  Friend mintForA() As Integer
  Friend mintWmfLIA() As Integer

  ''' <summary>
  ''' Element 0 is unused because all loops start at 1, so each side holds at most 6 pictures, and a
  ''' stored count above 6 fails on load.
  ''' </summary>
  Public Sub New()
    ReDim mintForQ(6)
    ReDim mintWmfLIQ(6)

    ReDim mintForA(6)
    ReDim mintWmfLIA(6)
  End Sub

  Friend Sub GetFromFrm(ByVal frm As uctMemo)

    mblnMmuCardsHatchChecked = frm.mmuCardsHatch.Checked

  End Sub
  Friend Sub SetToFrm(ByVal frm As uctMemo)

    frm.mmuCardsHatch.Checked = mblnMmuCardsHatchChecked
    ' Keeps the two menu items mutually exclusive.
    frm.mmuCardsWmf.Checked = Not frm.mmuCardsHatch.Checked

  End Sub
  Friend Sub Save(ByVal swr As System.IO.StreamWriter)

    Dim X As Integer

    swr.WriteLine(DataStr(mblnMmuCardsHatchChecked))
    swr.WriteLine(DataStr(mblnGameStarted))

    swr.WriteLine(DataStr(mshoNForQ))
    ' A count of 0 writes no pairs, and Load then reads none.
    If mshoNForQ > 0 Then
      For X = 1 To mshoNForQ
        swr.WriteLine(DataStr(mintForQ(X)))
        swr.WriteLine(DataStr(mintWmfLIQ(X)))
      Next X
    End If

    swr.WriteLine(DataStr(mshoNForA))
    If mshoNForA > 0 Then
      For X = 1 To mshoNForA
        swr.WriteLine(DataStr(mintForA(X)))
        swr.WriteLine(DataStr(mintWmfLIA(X)))
      Next X
    End If

  End Sub
  Friend Sub LoadVT2(ByVal vintNFile As Integer)

    Dim X As Integer
    Dim strDummy As String = ""

    Input(vintNFile, strDummy)
    mblnMmuCardsHatchChecked = BlnOfStrVT2(strDummy)

    Input(vintNFile, strDummy)
    mblnGameStarted = BlnOfStrVT2(strDummy)

    Input(vintNFile, mshoNForQ)
    If mshoNForQ > 0 Then
      For X = 1 To mshoNForQ
        Input(vintNFile, mintForQ(X))
        Input(vintNFile, mintWmfLIQ(X))
      Next X
    End If

    Input(vintNFile, mshoNForA)
    If mshoNForA > 0 Then
      For X = 1 To mshoNForA
        Input(vintNFile, mintForA(X))
        Input(vintNFile, mintWmfLIA(X))
      Next X
    End If

  End Sub
  Friend Sub Load(ByVal veintVersion As genuVersion, ByVal srd As System.IO.StreamReader)

    'reads the new values from file

    Dim X As Integer

    Select Case veintVersion
      Case genuVersion.V1, genuVersion.V2
        UnexpectedCase("")
      Case Else
        mblnMmuCardsHatchChecked = DataBln(srd.ReadLine())
        mblnGameStarted = DataBln(srd.ReadLine())

        mshoNForQ = DataSho(srd.ReadLine(), 0)
        If mshoNForQ > 0 Then
          For X = 1 To mshoNForQ
            mintForQ(X) = DataInt(srd.ReadLine(), 0)
            mintWmfLIQ(X) = DataInt(srd.ReadLine(), 0)
          Next X
        End If

        mshoNForA = DataSho(srd.ReadLine(), 0)
        If mshoNForA > 0 Then
          For X = 1 To mshoNForA
            mintForA(X) = DataInt(srd.ReadLine(), 0)
            mintWmfLIA(X) = DataInt(srd.ReadLine(), 0)
          Next X
        End If
    End Select

  End Sub

  Friend ReadOnly Property HasQAndAImage() As Boolean
    Get
      ' True only when each side has at least one picture.
      HasQAndAImage = mshoNForQ > 0 And mshoNForA > 0
    End Get
  End Property

  Friend ReadOnly Property ImageCountForQ() As Short
    Get
      ImageCountForQ = mshoNForQ
    End Get
  End Property

  Friend ReadOnly Property ImageCountForA() As Short
    Get
      ImageCountForA = mshoNForA
    End Get
  End Property

  Friend ReadOnly Property MidRatio() As Single
    Get
      Dim X As Short
      Dim sngRatio As Single = 0
      For X = 1 To mshoNForQ
        ' Indexes beyond FileCount add nothing to the sum but still count in the divisor. For
        ' example, question indexes {1,9} with FileCount 5 and Ratio 1.5, plus answer {2} with
        ' Ratio 0.5, give (1.5+0.5)/3, about 0.67.
        If mintForQ(X) <= gPicColls.mPicCollMem().FileCount Then
          sngRatio += gPicColls.mPicCollMem().mFile(mintForQ(X)).Ratio
        End If
      Next X
      For X = 1 To mshoNForA
        If mintForA(X) <= gPicColls.mPicCollMem().FileCount Then
          sngRatio += gPicColls.mPicCollMem().mFile(mintForA(X)).Ratio
        End If
      Next X
      ' With both counts 0 this is 0/0 in Single, which gives NaN.
      Return sngRatio / (mshoNForQ + mshoNForA)
    End Get
  End Property

  'For questions and answers
  Friend Function PicCollIndexForQ(ByVal vshoWmfNum As Short) As Integer
    ' vshoWmfNum is 1-based, from 1 to mshoNForQ.
    Return mintForQ(vshoWmfNum)
  End Function

  Friend Function PicCollIndexForA(ByVal vshoWmfNum As Short) As Integer
    Return mintForA(vshoWmfNum)
  End Function

End Class
