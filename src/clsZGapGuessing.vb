''' <summary>
''' Splits a key string into words of letters, digits and parentheses and keeps a best score per
''' word, beside a certainty enum, a three-slot sentence line and sentence counters. ResetBestResult
''' fills every per-word best with Single.MinValue, and AverageResult returns their mean.
''' </summary>
Friend Class clsZGapGuessing

#Region "Enumerationen"

  Friend Enum menuCertainty

    Low = 0

    Medium = 1

    High = 2

  End Enum

#End Region

End Class

Friend Class clsZGapGuessingKey

#Region "Member"

  Friend mstrWord() As String
  Friend mintNWord As Integer

  Friend mintBestSentWord() As Integer
  Friend msngBestResult() As Single

#End Region

#Region "Konstruktor"

  Friend Sub New(ByVal strIKey As String)

    Dim i As Integer

    Dim intStart As Integer

    Dim blnInWord As Boolean

    Dim strWord As String = Nothing

    mintNWord = 0

    blnInWord = False
    ' The loop runs one step past the end, where that position counts as a non-word character, so
    ' a word that ends the string is still stored.
    For i = 0 To strIKey.Length

      Dim blnInNow As Boolean

      If i = strIKey.Length Then

        blnInNow = False

      Else

        Select Case strIKey.Chars(i)
          Case "("c, ")"c

            blnInNow = True

          Case Else

            blnInNow = Char.IsLetterOrDigit(strIKey.Chars(i))

        End Select

      End If

      If blnInNow = False Then

        If blnInWord Then

          ' intStart is 1-based for Mid, so for "ab c" the word starts at 1 and the space at i=2
          ' gives Mid(s,1,2) = "ab".
          strWord = Mid(strIKey, intStart, i + 1 - intStart)

          ReDim Preserve mstrWord(mintNWord)

          mstrWord(mintNWord) = strWord

          mintNWord = mintNWord + 1

        End If

        blnInWord = False

      Else

        If Not blnInWord Then

          blnInWord = True

          intStart = i + 1

        End If

      End If

    Next i

    ' With no words the upper bound is -1, which gives empty arrays.
    ReDim mintBestSentWord(mintNWord - 1)
    ReDim msngBestResult(mintNWord - 1)

  End Sub

#End Region

#Region "Initialisieren"

  Friend Sub ResetBestResult()

    Dim i As Integer

    For i = 0 To mintNWord - 1

      msngBestResult(i) = Single.MinValue

    Next i

  End Sub

  Friend ReadOnly Property AverageResult() As Double
    Get
      Dim i As Integer
      Dim sngResult As Double

      For i = 0 To mintNWord - 1

        sngResult = sngResult + msngBestResult(i)

      Next i

      ' The sum is kept in a Double, and a key with no words gives 0/0, which is NaN.
      Return sngResult / mintNWord

    End Get
  End Property

#End Region

End Class

Friend Class clsZGapGuessingLine

#Region "Member"

  Friend mstrSent(2) As String
  Friend msngScore(2) As Single

#End Region

End Class

Friend Class clsZGapGuessingStats

#Region "Member"

  Friend mintSentCount As Integer
  Friend mintFoundCount As Integer
  Friend mintFoundCountSpellCheck As Integer

#End Region

End Class
