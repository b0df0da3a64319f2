''' <summary>
''' Collects grammar-info result items in an array that grows by one on each Add, ignoring Nothing.
''' ToAudioQueue queues the audio files of items that have a non-empty path, in list order. Dispose
''' clears every item and empties the list.
''' </summary>
Friend Class clsGrammarInfoResultList
  Friend mItem() As clsGrammarInfoResultListItem
  Friend mintNItem As Integer

  Friend Sub Add(ByVal vNewItem As clsGrammarInfoResultListItem)
    If vNewItem Is Nothing Then Exit Sub
    ReDim Preserve mItem(mintNItem)
    mItem(mintNItem) = vNewItem
    mintNItem += 1
  End Sub

  Friend Sub Dispose()
    If mintNItem <= 0 Then Exit Sub
    Dim n As Integer
    For n = 0 To mintNItem - 1
      mItem(n).Dispose()
    Next n
    mintNItem = 0
    mItem = Nothing
  End Sub

  Friend Sub ToAudioQueue(ByVal vAudioQueue As clsAudioQueue, ByVal vblnStartImmediately As Boolean, ByVal vsngAddRelativePause_perc As Single, ByVal vblnUseDirectXForWav As Boolean)
    If mintNItem = 0 Then Exit Sub
    Dim n As Integer
    Dim mAudioItem As clsGrammarInfoResultListItem
    For n = 0 To mintNItem - 1
      mAudioItem = mItem(n)
      If Not String.IsNullOrEmpty(mAudioItem.mstrAudioPF) Then
        vAudioQueue.AddFile(mAudioItem.mstrAudioPF, vblnStartImmediately, vsngAddRelativePause_perc, vblnUseDirectXForWav, "", -1, -1)
      End If
    Next n
  End Sub
End Class
