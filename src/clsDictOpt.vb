''' <summary>
''' Holds a snapshot of dictionary search and entry options, filled by GetFromFrm from a clsWinOpt
''' and the two chosen languages. The arrays hold one value at index 0 and one at index 1, copied in
''' a loop or pair by pair. The other settings are copied field by field, so later changes to
''' vWinOpt reach an existing snapshot only when GetFromFrm runs again.
''' </summary>
Friend Class clsDictOpt
  Friend mblnMeanSent(1) As Boolean ' whether to resolve meanings of type 'sentence'
  Friend mblnFirstGroupOnly(1) As Boolean ' whether to search first group only
  Friend mintMaxPerGroup(1) As Int32 ' maximum per group
  Friend mintMaxTotal(1) As Int32 ' maximum in total
  Friend mblnPhraseSingle As Boolean
  Friend mblnNoTwins As Boolean
  Friend mblnEnterAdd As Boolean
  Friend mblnEnterMedRef As Boolean
  Friend mblnEnterMedFile As Boolean
  ''' <summary>
  ''' Only indices 1 and 2 are set by GetFromFrm.
  ''' </summary>
  Friend mChoiceLang(2) As clsLanguage
  Friend mblnEnterEnglishTo As Boolean
  Friend mblnEnterRomanceArticles As Boolean
  Friend mblnEnterGermanArticles As Boolean
  Friend mblnGuessGapsLang1 As Boolean
  Friend mblnGuessGapsLang2 As Boolean
  Friend mblnEnterPOS As Boolean
  Friend mblnSepParForSemicolon As Boolean
  Friend mblnSepParForComma As Boolean
  Friend mintEnterConjPatterns As Integer
  Friend mintEnterGrammarHints As Integer
  Friend mintEnterForms As Integer

  Friend Sub GetFromFrm(ByVal frm As frmDict, ByVal vChoiceLang1 As clsLanguage, ByVal vChoiceLang2 As clsLanguage, ByVal vWinOpt As clsWinOpt)
    Dim intI As Int32

    For intI = 0 To 1
      mblnMeanSent(intI) = vWinOpt.mblnDictMeanSent(intI)
      ' First-group-only is true exactly when the stored group setting is 0.
      mblnFirstGroupOnly(intI) = vWinOpt.mshoDictGroup(intI) = 0
      mintMaxPerGroup(intI) = vWinOpt.mshoDictMaxGroup(intI)
    Next intI

    ' The maximum totals sit outside the loop but follow the same index 0 and 1 layout.
    mintMaxTotal(0) = vWinOpt.mshoDictMaxSum(0)
    mintMaxTotal(1) = vWinOpt.mshoDictMaxSum(1)
    mblnPhraseSingle = vWinOpt.mblnDictPhraseSingle
    mblnNoTwins = vWinOpt.mblnDictNoTwins
    mblnEnterAdd = vWinOpt.mblnDictEnterAdd
    mblnEnterMedRef = vWinOpt.mblnDictEnterMedRef
    mblnEnterMedFile = vWinOpt.mblnDictEnterMedFile
    mChoiceLang(1) = vChoiceLang1
    mChoiceLang(2) = vChoiceLang2
    mblnEnterEnglishTo = vWinOpt.mblnDictEnterEnglishTo
    mblnEnterRomanceArticles = vWinOpt.mblnDictEnterRomanceArticles
    mblnEnterGermanArticles = vWinOpt.mblnDictEnterGermanArticles
    mblnGuessGapsLang1 = vWinOpt.mblnDictGuessGapsLang1
    mblnGuessGapsLang2 = vWinOpt.mblnDictGuessGapsLang2
    mblnEnterPOS = vWinOpt.mblnDictEnterPOS
    mblnSepParForSemicolon = vWinOpt.mblnDictSepParForSemicolon
    mblnSepParForComma = vWinOpt.mblnDictSepParForComma
    mintEnterConjPatterns = vWinOpt.mintDictEnterConjPatterns
    mintEnterGrammarHints = vWinOpt.mintDictEnterGrammarHints
    mintEnterForms = vWinOpt.mintDictEnterForms

  End Sub

End Class
