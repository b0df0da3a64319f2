''' <summary>
''' Builds a preview of the audio export as a list of output files and a flat list of timed
''' elements, and shows it in a ListView. Both lists are 1-based arrays: slot 0 is never used, and
''' each array grows by 50 slots when full. Each element is constructed with its file, takes that
''' file's current duration as its start offset, and is then passed to Add, which also adds its
''' duration to the last file. Elements therefore line up one after another inside a file, and a
''' file must be added before its elements, because LastFile returns Nothing for an empty list.
''' Clear only resets the counts and keeps the arrays.
''' </summary>
Friend Class clsSmartAudioPreview
  '##################################################################################################
  Friend mFile() As clsSmartAudioPreviewFile
  Friend mintNFile As Integer  ' number of files "used in the array"
  Friend mintMFile As Integer  ' MAX number of files "used in the array"
  Friend mElem() As clsSmartAudioPreviewElem
  Friend mintNElem As Integer  ' number of elements "used in the array"
  Friend mintMElem As Integer  ' MAX number of elements "used in the array"
  '##################################################################################################
  Friend Sub Clear()
    mintNFile = 0
    mintNElem = 0
  End Sub
  Friend ReadOnly Property LastFile() As clsSmartAudioPreviewFile
    Get
      If mintNFile = 0 Then
        LastFile = Nothing
      Else
        LastFile = mFile(mintNFile)
      End If
    End Get
  End Property
  Friend Sub Add(ByVal vFile As clsSmartAudioPreviewFile)
    mintNFile = mintNFile + 1 ' first file has index 1
    ' The growth step starts with an empty array: the first Add gives a count of 1, which is at
    ' least the maximum of 0, so the array is resized to 51 slots.
    If mintNFile >= mintMFile Then
      mintMFile = mintNFile + 50
      ReDim Preserve mFile(mintMFile)
    End If
    mFile(mintNFile) = vFile
  End Sub
  Friend Sub Add(ByVal vElem As clsSmartAudioPreviewElem)
    mintNElem = mintNElem + 1 ' first element has index 1
    If mintNElem >= mintMElem Then
      mintMElem = mintNElem + 50
      ReDim Preserve mElem(mintMElem)
    End If
    mElem(mintNElem) = vElem
    ' Adding the element to the last file grows that file's duration, and the next element's start
    ' offset is read from that duration.
    Call LastFile.Add(vElem)
  End Sub
  Friend Sub ToListView(ByVal lvw As ListView)
    Dim intP As Integer
    lvw.Items.Clear()
    For intP = 1 To mintNElem
      Call mElem(intP).ToListView(lvw)
    Next
  End Sub
End Class

Friend Class clsSmartAudioPreviewElem
  Friend mFile As clsSmartAudioPreviewFile
  Friend mSeqElem As clsSmartAudioSeqElem
  Friend msngStartTimeInFile_sec As Single
  Friend msngDuration_sec As Single
  Friend mstrText As String
  Friend mintVocID As Integer
  Friend mintLang As Integer
  Friend mstrVLinDescription As String
  '###################################################################################################
  Friend Sub New(ByVal vFile As clsSmartAudioPreviewFile, _
                 ByVal vSeqElem As clsSmartAudioSeqElem, _
                 ByVal vsngDuration_sec As Single)

    mFile = vFile
    mSeqElem = vSeqElem
    ' The element is placed at the end of the file as it stands when the element is constructed,
    ' so it must be built before Add extends the file.
    msngStartTimeInFile_sec = vFile.msngDuration_sec
    msngDuration_sec = vsngDuration_sec
    mstrText = ""
    mintVocID = 0
    mintLang = 0
    mstrVLinDescription = ""
  End Sub
  Friend Sub New(ByVal vFile As clsSmartAudioPreviewFile, _
                 ByVal vSeqElem As clsSmartAudioSeqElem, _
                 ByVal vsngDuration_sec As Single, _
                 ByVal vstrText As String, _
                 ByVal vintVocID As Integer, _
                 ByVal vintLang As Integer, _
                 ByVal vstrVLinDescription As String)

    mFile = vFile
    mSeqElem = vSeqElem
    msngStartTimeInFile_sec = vFile.msngDuration_sec
    msngDuration_sec = vsngDuration_sec
    mstrText = vstrText
    mintVocID = vintVocID
    mintLang = vintLang
    mstrVLinDescription = vstrVLinDescription
  End Sub
  Friend Sub ToListView(ByVal lvw As ListView)
    Call lvw.Items.Add(New ListViewItem(New String() {StartTimeTotal, Content, Text, Duration}))
  End Sub
  Private ReadOnly Property StartTimeTotal() As String
    Get
      Dim sngStartTimeTotal_sec As Single
      Dim intMin As Integer
      Dim sngSec As Single
      ' Example: a file starting at 120.0 seconds with an element at 5.46 seconds gives 125.5
      ' seconds, then 2 minutes and 5.5 seconds; because 5.5 is less than 10, a "0" goes before
      ' the seconds.
      sngStartTimeTotal_sec = CSng(Math.Round(mFile.msngStartTimeInTotal_sec + msngStartTimeInFile_sec, 1))
      intMin = CInt(Int(sngStartTimeTotal_sec / 60))
      sngSec = CSng(Math.Round(sngStartTimeTotal_sec - intMin * 60, 1))
      StartTimeTotal = CultStr(intMin, True) & ":" & IIfStr(sngSec < 10, "0", "") & CultStr(sngSec, 1, False)
    End Get
  End Property
  Private ReadOnly Property Content() As String
    Get
      Dim strLang As String
      ' An element without a sequence element is a pause between words.
      If mSeqElem Is Nothing Then
        Content = Ty("Pause zwischen Wörtern§05480§")
      Else
        Select Case mSeqElem.meintType
          Case clsSmartAudioSeqElem.menuType.Lang1, clsSmartAudioSeqElem.menuType.Lang2
            ' A language of 1 selects the first language name; any other value selects the second.
            strLang = IIfStr(mintLang = 1, mSeqElem.mParentSeq.mParentSeqs.mParentSeqSystem.mstrLang1, _
                                           mSeqElem.mParentSeq.mParentSeqs.mParentSeqSystem.mstrLang2)
            Content = Tx(Ty("Nr. ~1: ~2, ~3§05481§"), CultStr(mintVocID, True), strLang, mstrVLinDescription)
          Case Else
            Content = mSeqElem.ToText(False)
        End Select
      End If
    End Get
  End Property
  Private ReadOnly Property Text() As String
    Get
      If mSeqElem Is Nothing Then
        Text = ""
      Else
        Select Case mSeqElem.meintType
          ' The end of a pause shows a dashed line so that blocks are visible in the list.
          Case clsSmartAudioSeqElem.menuType.PauseEnd
            Text = "----------"
          Case clsSmartAudioSeqElem.menuType.Lang1, clsSmartAudioSeqElem.menuType.Lang2
            Text = mstrText
          Case Else
            Text = ""
        End Select
      End If
    End Get
  End Property
  Private ReadOnly Property Duration() As String
    Get
      Duration = CultStr(msngDuration_sec, 1, True)
    End Get
  End Property
End Class

Friend Class clsSmartAudioPreviewFile
  Friend mstrName As String
  Friend msngStartTimeInTotal_sec As Single
  Friend msngDuration_sec As Single

  Friend Sub New(ByVal vstrName As String, _
                 ByVal vsngStartTimeInTotal_sec As Single)
    mstrName = vstrName
    msngStartTimeInTotal_sec = vsngStartTimeInTotal_sec
    msngDuration_sec = 0
  End Sub
  Friend Sub Add(ByVal vElem As clsSmartAudioPreviewElem)
    msngDuration_sec = msngDuration_sec + vElem.msngDuration_sec
  End Sub
End Class
