''' <summary>
''' Stores one recognized word: its text and score, indices, and millisecond and phoneme ranges, all
''' in public fields that the result class reads directly. The short constructor is for words
''' without timing. It sets the indices to 0 and every bound to -1, which makes
''' ImproveSpatiumResults skip the word.
''' </summary>
Friend Class clsHAPIResultWord

    Friend mstrText As String
    Friend mintIVPhon As Integer
    Friend mintIWord As Integer
    Friend mintIVar As Integer
    Friend mshoQual As Short
    Friend mintMSecMin As Integer
    Friend mintMSecMax As Integer
    Friend mintPhonMin As Integer
    Friend mintPhonMax As Integer

    Friend Sub New(ByVal vstrText As String, ByVal vshoQual As Short)

        mstrText = vstrText
        mintIVPhon = 0
        mintIWord = 0
        mintIVar = 0
        mshoQual = vshoQual
        mintMSecMin = -1
        mintMSecMax = -1
        mintPhonMin = -1
        mintPhonMax = -1

    End Sub

    Friend Sub New(ByVal vstrText As String, ByVal vintIVPhon As Integer, ByVal vintIWord As Integer, ByVal vintIVar As Integer, ByVal vshoQual As Short, ByVal vintMSecMin As Integer, ByVal vintMSecMax As Integer, ByVal vintPhonMin As Integer, ByVal vintPhonMax As Integer)

        mstrText = vstrText
        mintIVPhon = vintIVPhon
        mintIWord = vintIWord
        mintIVar = vintIVar
        mshoQual = vshoQual
        mintMSecMin = vintMSecMin
        mintMSecMax = vintMSecMax
        ' Positions in the result's phoneme list. ImproveSpatiumResults reads from mintPhonMin up
        ' to mintPhonMax, so for a word with three or more phonemes both must lie in 1..PhonCount.
        mintPhonMin = vintPhonMin
        mintPhonMax = vintPhonMax

    End Sub

End Class
