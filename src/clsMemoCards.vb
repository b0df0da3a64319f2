Option Strict Off
Option Explicit On

''' <summary>
''' Cards are stored from index 1; slot 0 is never filled, so every loop runs from 1 to mintXYCards.
''' </summary>
Friend Class clsMemoCards

  'array of single cards
  Friend mCard() As clsMemoCard

  'The number of pairs
  Friend mintNPairs As Integer

  'The number of columns for the cards
  Friend mintXCards As Integer
  'The number of rows for the cards
  Friend mintYCards As Integer
  'The number of all cards
  Friend mintXYCards As Integer

  'Upper bound of the card array
  Private mintMCard As Integer = -1

  ''' <summary>
  ''' Frame edges count as inside, so where two frames touch, the lower index wins.
  ''' </summary>
  Friend Function CardOfPos(ByVal vintX As Integer, ByVal vintY As Integer) As Integer
    'for the member screen position returns the cardindex, 0 if not found

    Dim X As Integer

    CardOfPos = 0
    For X = 1 To mintXYCards
      If mCard(X).ContainsPos(vintX, vintY) Then
        CardOfPos = X
        Exit For
      End If
    Next X

  End Function

  ''' <summary>
  ''' The array only grows. A larger size replaces every card with a new one, because ReDim keeps
  ''' nothing. A smaller or equal size keeps the existing cards.
  ''' </summary>
  Friend Sub ReDimCard(ByVal vintNewDim As Integer)

    'The Dim of the array always must be > 0

    Dim I As Integer

    If vintNewDim > mintMCard Then
      ReDim mCard(vintNewDim)
      For I = 1 To vintNewDim
        mCard(I) = New clsMemoCard
      Next I
      mintMCard = vintNewDim
    End If
  End Sub

  ''' <summary>
  ''' Writes pairs, columns, rows and card count, then each card; Load and LoadVT2 read in this
  ''' order.
  ''' </summary>
  Friend Sub Save(ByVal swr As System.IO.StreamWriter)

    Dim X As Integer

    swr.WriteLine(DataStr(mintNPairs))

    swr.WriteLine(DataStr(mintXCards))
    swr.WriteLine(DataStr(mintYCards))
    swr.WriteLine(DataStr(mintXYCards))

    For X = 1 To mintXYCards
      mCard(X).Save(swr)
    Next X

  End Sub
  Friend Sub LoadVT2(ByVal vintNFile As Integer)
    Dim X As Integer

    Input(vintNFile, mintNPairs)

    Input(vintNFile, mintXCards)
    Input(vintNFile, mintYCards)
    Input(vintNFile, mintXYCards)
    If mintXYCards > mintMCard Then ReDimCard(mintXYCards)
    For X = 1 To mintXYCards
      mCard(X).LoadVT2(vintNFile)
    Next X
  End Sub
  Friend Sub Load(ByVal veintVersion As genuVersion, ByVal srd As System.IO.StreamReader)

    'reads the new values from file

    Dim X As Integer

    Select Case veintVersion
      Case genuVersion.V1, genuVersion.V2
        ' Legacy versions are read by LoadVT2 instead.
        UnexpectedCase("")
      Case Else
        mintNPairs = DataInt(srd.ReadLine(), 0)

        mintXCards = DataInt(srd.ReadLine(), 0)
        mintYCards = DataInt(srd.ReadLine(), 0)
        mintXYCards = DataInt(srd.ReadLine(), 0)
        ' When the file holds fewer cards, cards beyond that count stay in the array but fall
        ' outside every loop.
        If mintXYCards > mintMCard Then ReDimCard(mintXYCards)
        For X = 1 To mintXYCards
          mCard(X).Load(veintVersion, srd)
        Next X

    End Select

  End Sub

End Class
