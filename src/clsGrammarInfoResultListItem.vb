''' <summary>
''' Pairs a grammar-info rule with the abbreviation used and an audio file path. Dispose releases
''' all three references.
''' </summary>
Friend Class clsGrammarInfoResultListItem
  Friend mGrammarInfo As clsGrammarInfo
  Friend mstrAbbrevUsed As String
  Friend mstrAudioPF As String

  Friend Sub New(ByVal vGrammarInfo As clsGrammarInfo, ByVal vstrAbbrevUsed As String, ByVal vstrAudioPF As String)
    mGrammarInfo = vGrammarInfo
    mstrAbbrevUsed = vstrAbbrevUsed
    mstrAudioPF = vstrAudioPF
  End Sub

  Friend Sub Dispose()
    mGrammarInfo = Nothing
    mstrAbbrevUsed = Nothing
    mstrAudioPF = Nothing
  End Sub

End Class
