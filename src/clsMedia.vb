''' <summary>
''' Plays a lesson's media in response to clicks and lesson steps. Audio goes through one shared
''' audio queue, while pictures, videos and text files are shown in a form's controls. The entry
''' points (PlayMediaOrInfo, PlayFirstMx3, PlayMxPos, PlayCall, PlayFile) work out which media set
''' to play and with what timing. They then go through Play, which hands each media type to
''' TreatType. TreatType locates the file through the vocabulary file's media sources and calls the
''' matching TreatType* renderer. The audio queue and the video player are created once in the
''' shared constructor and stay Nothing if creation fails, so many methods check them and return
''' without playing; replay stacks are bracketed by BeginNewReplayStack before audio is queued and
''' FinishReplayStack afterwards, which also enables the control block's audio buttons.
''' </summary>
Friend Class clsMedia

#Region "Constants"
  Private Const mblnPLAY_FIRST_MX3_ONLY As Boolean = False
  ''' <summary>
  ''' Pause in seconds passed to AddPause between two consecutive word audios queued by
  ''' PlayFirstMx3; at 0 the pause requested has zero length.
  ''' </summary>
  Private Const msngPAUSE_BETWEEN_WRDS_SEC As Single = 0
  ''' <summary>
  ''' Pause in seconds passed to AddPause before each further item once something is queued in
  ''' PlayFirstMx3's sentence pass, including the first sentence that follows queued words.
  ''' </summary>
  Private Const msngPAUSE_BETWEEN_PHRS_SEC As Single = 0.2!
#End Region
#Region "Variables"
  ''' <summary>
  ''' Shared audio queue used by every audio path; it is Nothing when construction failed, so code
  ''' touching it either checks for Nothing first or requires that it exists.
  ''' </summary>
  Private Shared mAudioQueue As clsAudioQueue
  ''' <summary>
  ''' Shared video player used by TreatTypeVid and StopVideo, both of which check it for Nothing
  ''' before use.
  ''' </summary>
  Private Shared mVideo As clsVideo
#End Region
#Region "Contruction / Destruction"
  ''' <summary>
  ''' A Private constructor means no instance can be created from outside the class; the working
  ''' members are Shared.
  ''' </summary>
  Private Sub New() 'Disable usage, but allow inheritance. Use as static class.
  End Sub                     'Constructor

  ''' <summary>
  ''' Runs once, before the first use of any shared member. Each creation is wrapped in its own Try,
  ''' because an exception escaping a shared constructor would make the whole type unusable for the
  ''' rest of the process.
  ''' </summary>
  Shared Sub New()
    Try
      ' The queue is created in Normal playback mode. If creation throws, the field is left
      ' Nothing and audio playback is silently disabled instead of failing every later call.
      mAudioQueue = New clsAudioQueue(clsAudioQueue.menuPlaybackMode.Normal)
    Catch ex As Exception 'Catch possible 'Creating the audio renderer failed' in directx
      mAudioQueue = Nothing
    End Try
    Try
      ' Created in a separate Try, so a failing audio queue does not prevent video from working,
      ' and vice versa.
      mVideo = New clsVideo()
    Catch ex As Exception 'Catch possible error
      mVideo = Nothing
    End Try
  End Sub                    'Shared constructor
#End Region

#Region "Play with menu select"
  ''' <summary>
  ''' Plays one user-chosen file on its own. Returns True only when the file existed and AddFile
  ''' completed. The start and stop positions in milliseconds are passed to AddFile unchanged,
  ''' including the default -1.
  ''' </summary>
  Friend Shared Function PlayFile(ByVal vstrPathFile As String, ByVal vblnWait As Boolean, ByVal vOptionsOpt As clsOptionsOpt, Optional ByVal vintStartPos_ms As Integer = -1, Optional ByVal vintStopPos_ms As Integer = -1) As Boolean
    'this is always called via menu-select: -> for user files
    If mAudioQueue Is Nothing Then Return Nothing
    'Returns whether something has been added to queue

    Dim blnAdded As Boolean = False
    Try
      ' A missing file returns False without any message.
      If FileExists(vstrPathFile) Then
        ' Clearing first makes the chosen file replace anything still queued, instead of playing
        ' after it.
        mAudioQueue.Clear(True)
        ' The file is queued with no delay, with the DirectX option taken from the user options,
        ' and with an empty media key.
        mAudioQueue.AddFile(vstrPathFile, _
                            True, _
                            0, _
                            vOptionsOpt.mblnUseDirectXForWav, _
                            "", _
                            vintStartPos_ms, _
                            vintStopPos_ms)
        blnAdded = True
      End If
    Catch ex As Exception
      ' Any exception is reported at Medium level together with the path; blnAdded stays False
      ' because it is set only after AddFile returns.
      ErrorMsg(genuErrorLevel.Medium, ex, vstrPathFile, Ty("Fehler{{error}} beim Abspielen der Datei§04940§"))
    End Try
    Return blnAdded
  End Function                'PlayFile

  ''' <summary>
  ''' Hit test of a mouse point against the visible principal items of vVP, scanned in index order.
  ''' The first item that matches both the point and the requested kind (symbol or text) decides the
  ''' action: media symbols and text play their media, info symbols mark an addition, and phrase
  ''' symbols are only reported. Items skipped with Continue For let a later overlapping item take
  ''' the click.
  ''' </summary>
  Friend Shared Function PlayMediaOrInfo(ByVal vAct As clsAct, _
                              ByVal vVF As clsVF, _
                              ByVal vVP As clsVP, _
                              ByVal vintILang As Integer, _
                              ByVal vintXp As Integer, _
                              ByVal vintYp As Integer, _
                              ByVal Button As MouseButtons, _
                              ByVal veintCheckFor As menuCheckFor, _
                              ByVal vIMediaForm As IMediaForm, _
                              ByVal vUnitOpt As clsUnitOpt, _
                              ByVal vOptionsOpt As clsOptionsOpt, _
                              Optional ByVal veintReplayStack As genuCT = genuCT.Irrelevant, _
                              Optional ByVal vControlBlock As clsControlBlock = Nothing _
                             ) As menuResult
    'Plays either media of symbol or additional informations
    'Check whether Xp and Ypp is from a symbol or text:
    'Return value is valid only if veintCheckFor is set appropriately

    Dim eResult As menuResult = menuResult.None
    Dim intI As Integer
    ' The items are 1-based up to mintNPrin. Every handled case ends with Exit For, so at most one
    ' item acts on a click.
    For intI = 1 To vVP.mintNPrin
      With vVP.mPrin(intI)
        If .mblnVisible Then
          If .Contains(vintXp, vintYp) Then
            ' The item's content kind only counts if it belongs to the checked group. For example,
            ' checking for Symbol on a Text item hits no Case, and the loop moves on to the next
            ' item.
            Select Case veintCheckFor
              Case menuCheckFor.Symbol
                Select Case .meintCont
                  Case clsVP.menuCont.SymbolMed
                    ' Current audio and video are stopped so the new media starts at once instead
                    ' of queuing behind what is playing.
                    StopAudio()
                    StopVideo()

                    ' The item's own media type view limits Play to that one media type. A left
                    ' click passes 1 (always use frmMedShow), and any other button passes 0 (play
                    ' in the current frame), matching Play's vshoUseFrmMedShow values.
                    Play(vAct, vVF, vVP, vintILang, _
                         .meintMedTypeView, _
                         .CorrespondingVMeds, _
                         IIfSho(Button = MouseButtons.Left, 1, 0), _
                         menuPlayTimeAudio.Now, _
                         menuPlayTimeOther.Now, _
                         vIMediaForm, _
                         True, vUnitOpt, vOptionsOpt, veintReplayStack, vControlBlock)

                    ' MediaPlayed is reported whatever Play returns, because Play's result is not
                    ' checked here.
                    eResult = menuResult.MediaPlayed
                    Exit For
                  Case clsVP.menuCont.SymbolInf
                    ' An info symbol without a line cannot be resolved, so the scan continues with
                    ' the next item.
                    If .mVLin Is Nothing Then Continue For
                    Dim vAdds As clsVAdds
                    ' Without a gap, the additions belong to the line. With a gap, they belong to
                    ' the gap, but only while the line still lists that gap.
                    If .mVGap Is Nothing Then
                      vAdds = .mVLin.mVAdds
                    Else
                      ' When the line no longer contains the gap, the whole scan ends and the
                      ' result stays None.
                      If .mVLin.IndexOfGap(.mVGap) < 0 Then
                        'Do not play gap additions since the gap is filled empty
                        Exit For
                      End If
                      vAdds = .mVGap.mVAdds
                    End If
                    ' Mid$ is 1-based, so the marker string must reach position IndexInType+1. For
                    ' example, IndexInType 2 needs a length of at least 3; shorter strings, or no
                    ' addition element, skip to the next item.
                    If .mVAddElem Is Nothing OrElse Len(vAdds.mstrInfoMx) < .mVAddElem.IndexInType + 1 Then Continue For
                    ' The Mid$ statement overwrites the single character for this addition with
                    ' "3" in mstrInfoMx. Nothing is played here; the caller acts on the SymbolInf
                    ' result.
                    Mid$(vAdds.mstrInfoMx, .mVAddElem.IndexInType + 1, 1) = "3"
                    eResult = menuResult.SymbolInf
                    Exit For
                  Case clsVP.menuCont.SymbolPhr
                    ' Phrase symbols are only reported back; no media is started.
                    eResult = menuResult.SymbolPhr
                    Exit For
                End Select
              Case menuCheckFor.Text
                Select Case .meintCont
                  Case clsVP.menuCont.Text, clsVP.menuCont.TextSep
                    'Is it a fill-in place-holder which has not been solved yet?
                    If .mintFillIn > 0 AndAlso vVP.FillIns IsNot Nothing Then
                      Dim FillIn As clsFillIn = vVP.FillIns.FillIn(.mintFillIn)
                      ' And and AndAlso share precedence and are evaluated left to right. If
                      ' FillIn is Nothing, the left part is already False and mblnSolved is never
                      ' read. The item is skipped only for units with mblnHasCont1 whose fill-in
                      ' exists and is unsolved, so an unsolved blank does not reveal its media.
                      If (vUnitOpt IsNot Nothing AndAlso vUnitOpt.mblnHasCont1) _
                      And FillIn IsNot Nothing _
                      AndAlso Not FillIn.mblnSolved _
                      Then
                        Continue For
                      End If
                    End If

                    ' Text with no corresponding media set is passed over, and the scan continues.
                    Dim vVMeds As clsVMeds = .CorrespondingVMeds
                    If vVMeds IsNot Nothing Then
                      ' MediaPlayed is reported only when there is media other than phonetics.
                      ' Playback is still attempted for phonetics-only sets, but the result then
                      ' stays None.
                      If vVMeds.HasAnythingButPho Then eResult = menuResult.MediaPlayed
                      StopAudio()
                      StopVideo()

                      ' Unknown view lets Play handle audio plus one visual medium instead of a
                      ' single type.
                      Play(vAct, vVF, vVP, vintILang, _
                           genuMTView.Unknown, _
                           vVMeds, _
                           IIfSho(Button = MouseButtons.Left, 1, 0), _
                           menuPlayTimeAudio.Now, _
                           menuPlayTimeOther.Now, _
                           vIMediaForm, _
                           True, vUnitOpt, vOptionsOpt, veintReplayStack, vControlBlock)
                      ' The first text item with media ends the scan.
                      Exit For
                    End If
                End Select
            End Select
          End If
        End If
      End With
    Next

    ' None means no visible item matched, or a matching item was skipped or produced no action.
    Return eResult
  End Function                'PlayMediaOrInfo

  'For Learning output:

  Friend Shared Function HasFirstMx3Audio(ByVal vAct As clsAct, _
                                          ByVal vVF As clsVF, _
                                          ByVal vVP As clsVP, _
                                          ByVal vintILang As Integer, _
                                          ByVal veintCT As genuCT, _
                                          ByVal vstrVocMx As String, _
                                          ByVal vstrSentMx As String, _
                                          ByVal veintCont As clsAbf.menuCont, _
                                          ByVal vUnitOpt As clsUnitOpt, _
                                          ByVal vOptionsOpt As clsOptionsOpt _
                                         ) As Boolean
    'Returns true, when audio could be played. This is already the case when audio hasn't already been played because of
    'fill-in-result or not yet being clicked, because it is set to play on click.

    Return PlayFirstMx3(vAct, vVF, vVP, _
                        vintILang, _
                        veintCT, _
                        vstrVocMx, _
                        vstrSentMx, _
                        False, False, False, _
                        veintCont, _
                        False, vUnitOpt, vOptionsOpt, _
                        genuCT.Irrelevant, Nothing, TriState.UseDefault, True, Nothing)
  End Function                'HasFirstMx3Audio

  ''' <summary>
  ''' Queues the audio of all marked positions, in reading order. vstrVocMx marks words and
  ''' vstrSentMx marks sentences, one character per 1-based position, where "2" and "3" are the
  ''' playable marks. Words are queued first, then sentences, with pauses in between. In a
  ''' vertically oriented table, positions follow the table's vertical order. Returns True if any
  ''' PlayMxPos call reported media; vblnTestAudOnly turns every play into an availability check.
  ''' </summary>
  Friend Shared Function PlayFirstMx3(ByVal vAct As clsAct, _
                                      ByVal vVF As clsVF, _
                                      ByVal vVP As clsVP, _
                                      ByVal vintILang As Integer, _
                                      ByVal veintCT As genuCT, _
                                      ByVal vstrVocMx As String, _
                                      ByVal vstrSentMx As String, _
                                      ByVal vblnClickedByUser As Boolean, _
                                      ByVal vblnMedSymbolClicked As Boolean, _
                                      ByVal vblnMaySuppressAudio As Boolean,
                                      ByVal veintCont As clsAbf.menuCont, _
                                      ByVal vblnStopAudioAndVideoFirst As Boolean, _
                                      ByVal vUnitOpt As clsUnitOpt, _
                                      ByVal vOptionsOpt As clsOptionsOpt, _
                                      Optional ByVal veintReplayStack As genuCT = genuCT.Irrelevant, _
                                      Optional ByVal vControlBlock As clsControlBlock = Nothing, _
                                      Optional ByVal vtriOverridePlayMx2 As TriState = TriState.UseDefault, _
                                      Optional ByVal vblnTestAudOnly As Boolean = False, _
                                      Optional ByVal vSpeech As clsSpeech = Nothing _
                                     ) As Boolean

    ' Without a queue, nothing is done, not even beginning a replay stack.
    If mAudioQueue Is Nothing Then Return False
    'If supplied, initiate new replay-stack for both cont1 and cont2:
    If veintReplayStack <> genuCT.Irrelevant Then
      ' Every audio task queued from here until FinishReplayStack is collected on the stack of the
      ' given content type.
      mAudioQueue.BeginNewReplayStack(veintReplayStack)
    End If

    Dim blnPlayMx2 As Boolean
    Dim blnPlayMx3 As Boolean
    Dim blnInterleaveCont1Cont2 As Boolean
    ' Chooses which marks play. Translation content plays "3" marks, plus "2" marks if the options
    ' say so, in both passes. Questions (QU) play only "2" marks, and only in the word pass.
    ' Anything else plays only "3" marks, in both passes.
    If veintCont = clsAbf.menuCont.Translation Then
      blnPlayMx2 = vOptionsOpt.mblnPlayMx2Too
      blnPlayMx3 = True
      blnInterleaveCont1Cont2 = True
    ElseIf veintCT = genuCT.QU Then
      blnPlayMx2 = True
      blnPlayMx3 = False
      blnInterleaveCont1Cont2 = False
    Else
      blnPlayMx2 = False
      blnPlayMx3 = True
      blnInterleaveCont1Cont2 = True
    End If
    'Allow control block to override playing of word audio:
    Select Case vtriOverridePlayMx2
      Case TriState.UseDefault
      Case TriState.True
        blnPlayMx2 = True
      Case TriState.False
        blnPlayMx2 = False
    End Select

    ' In test mode, nothing already playing is interrupted.
    If vblnStopAudioAndVideoFirst And Not vblnTestAudOnly Then
      StopAudio()
      StopVideo()
    End If

    Dim blnPlayed As Boolean = False
    ' blnQueued spans both passes. It decides whether a pause precedes the next item and whether
    ' the fallback after the loop runs.
    Dim blnQueued As Boolean = False    'Whether something has already been queued (pause needed before next one)
    Dim intI As Integer

    'play just the first phrase/word from first column, even horizontally-aligned:

    '========================================
    'NO-Gap cells which are in the same table line but located in other table cells (vertical aligned) will be omitted from list

    Dim vFillInTblPosMx2(Len(vstrVocMx)) As clsFillInTablePos
    ' The arrays are sized Len+1, so indices 1 to Len map directly onto the 1-based string
    ' positions, and index 0 stays Nothing. An empty string gives an array with only the unused
    ' index 0.
    Dim vFillInTblPosMx3(Len(vstrSentMx)) As clsFillInTablePos

    ' Every position starts without a table item; the vertical pass below can replace each
    ' position once.
    For intI = 1 To Len(vstrVocMx)
      vFillInTblPosMx2(intI) = New clsFillInTablePos(intI, Nothing)
    Next
    For intI = 1 To Len(vstrSentMx)
      vFillInTblPosMx3(intI) = New clsFillInTablePos(intI, Nothing)
    Next


    ' Only vertically oriented tables attach table items, so positions can later be ordered by
    ' where they stand in the table.
    If vVF.mblnTableOrientationVertical Then


      Dim intJ As Integer
      For intJ = 1 To vVP.mintNPrePrin
        With vVP.mPrePrin(intJ)
          Dim vVLin As clsVLin = .mVLin
          ' Separators, items outside a table (mintTable 0) and items without a line are ignored.
          If .meintCont <> clsVP.menuCont.TextSep AndAlso .mintTable <> 0 AndAlso vVLin IsNot Nothing Then
            If vVLin.IsWrd Then
              ' The NoTable check keeps the first pre-principal item found for a number. Line
              ' numbers beyond the marker string's length are ignored, which avoids indexing past
              ' the array.
              If vVLin.Num <= Len(vstrVocMx) AndAlso vFillInTblPosMx2(vVLin.Num).NoTable Then
                vFillInTblPosMx2(vVLin.Num) = New clsFillInTablePos(vVLin.Num, vVP.mPrePrin(intJ))
              End If
            Else
              If vVLin.Num <= Len(vstrSentMx) AndAlso vFillInTblPosMx3(vVLin.Num).NoTable Then
                vFillInTblPosMx3(vVLin.Num) = New clsFillInTablePos(vVLin.Num, vVP.mPrePrin(intJ))
              End If
            End If
          End If
        End With
      Next
    End If



    '==========================================

    Dim intIFillIn As Integer
    Dim intMxPos As Integer
    Dim intMx As Integer
    Dim blnPlayWrd As Boolean
    Dim blnPlayPhr As Boolean
    Dim strMx As String
    Dim vFillInTblPositions() As clsFillInTablePos
    ' Pass 1 walks the word marks and pass 2 the sentence marks; pass 2 runs only when
    ' blnInterleaveCont1Cont2 is set.
    For intMx = 1 To 2
      blnPlayWrd = (intMx = 1)
      blnPlayPhr = Not blnPlayWrd
      If blnPlayWrd Then
        strMx = vstrVocMx
        vFillInTblPositions = vFillInTblPosMx2
      Else
        If Not blnInterleaveCont1Cont2 Then Exit For
        strMx = vstrSentMx
        vFillInTblPositions = vFillInTblPosMx3
      End If
      ' Or evaluates both sides, which is harmless because neither side can throw. An empty marker
      ' string skips its pass.
      If String.IsNullOrEmpty(strMx) Or vFillInTblPositions Is Nothing Then Continue For

      '===================================

      Dim vCurTblPos As clsFillInTablePos = Nothing

      ' Picks positions one at a time in vertical order. The first round takes the earliest
      ' position. Each later round takes the earliest position that strictly follows the current
      ' one, so a position whose PrecedesVertically comparison never yields True against the
      ' current one is not visited in this pass.
      Do
        If vCurTblPos Is Nothing Then
          Dim vFirstTblPos As clsFillInTablePos = Nothing
          For intMxPos = 1 To Len(strMx)
            With vFillInTblPositions(intMxPos)
              ' Scans all positions and keeps one only if it strictly precedes the best so far; on
              ' ties, the lower index found first is kept.
              If vFirstTblPos Is Nothing OrElse .PrecedesVertically(vFirstTblPos) = TriState.True Then
                vFirstTblPos = vFillInTblPositions(intMxPos)
              End If
            End With
          Next
          vCurTblPos = vFirstTblPos
        Else
          Dim vNextTblPos As clsFillInTablePos = Nothing
          For intMxPos = 1 To Len(strMx)
            With vFillInTblPositions(intMxPos)
              ' A candidate must come after the current position and before the best candidate
              ' found so far.
              If vCurTblPos.PrecedesVertically(vFillInTblPositions(intMxPos)) = TriState.True Then
                If vNextTblPos Is Nothing _
                OrElse vFillInTblPositions(intMxPos).PrecedesVertically(vNextTblPos) = TriState.True Then
                  vNextTblPos = vFillInTblPositions(intMxPos)
                End If
              End If
            End With
          Next
          vCurTblPos = vNextTblPos
        End If

        ' Nothing follows the current position, so this pass ends.
        If vCurTblPos Is Nothing Then Exit Do 'No clickables at current pos and following tblPos are left

        With vCurTblPos
          ' mintIFillIn is the 1-based index into strMx for this position.
          intIFillIn = .mintIFillIn

          ' Marks other than "2" and "3" match no Case, so nothing is queued for them and the loop
          ' moves on.
          Select Case Mid$(strMx, intIFillIn, 1)
            Case "2"
              ' GoTo jumps into the "3" branch, so an allowed "2" mark uses the same queuing code.
              If blnPlayMx2 Then GoTo PlayIt
              Continue Do 'not solved
            Case "3"
              If Not blnPlayMx3 Then Continue Do 'not solved
PlayIt:
              ' A pause is added only between items, never before the first. For example, sentence
              ' marks at positions 1 and 3 queue audio 1, a 0.2 s pause, then audio 3.
              If blnQueued Then
                mAudioQueue.AddPause(IIfSng(blnPlayWrd, _
                                            msngPAUSE_BETWEEN_WRDS_SEC, _
                                            msngPAUSE_BETWEEN_PHRS_SEC))
              End If
              ' Set before PlayMxPos runs, so pauses and the skipped fallback also apply to
              ' positions whose line had no media.
              blnQueued = True
              ' Or, not OrElse, makes PlayMxPos run for every position even after something
              ' played. Passing the same index as minimum and maximum limits it to this one
              ' position, and False keeps earlier queued audio from being stopped.
              blnPlayed = blnPlayed Or _
                          PlayMxPos(vAct, vVF, vVP, _
                                    vintILang, _
                                    veintCT, _
                                    blnPlayWrd, _
                                    blnPlayPhr, _
                                    intIFillIn, intIFillIn, _
                                    vblnClickedByUser, _
                                    vblnMedSymbolClicked, _
                                    vblnMaySuppressAudio, _
                                    False, vUnitOpt, vOptionsOpt, _
                                    genuCT.Irrelevant, Nothing, _
                                    vblnTestAudOnly, vSpeech)
          End Select

        End With

      Loop

    Next

    ' When no mark matched, PlayMxPos is called with both words and phrases enabled. That
    ' combination ignores the 0..0 range and plays the media of each line of the entry once.
    If Not blnQueued AndAlso blnInterleaveCont1Cont2 Then
      blnPlayed = blnPlayed Or _
                  PlayMxPos(vAct, vVF, vVP, _
                            vintILang, _
                            veintCT, _
                            True, True, _
                            0, 0, _
                            vblnClickedByUser, _
                            vblnMedSymbolClicked, vblnMaySuppressAudio, _
                            False, vUnitOpt, vOptionsOpt, _
                            genuCT.Irrelevant, Nothing, _
                            vblnTestAudOnly, vSpeech)
    End If
    'Finish replay-stack for both cont1 and cont2 by adding all audio tasks to each stack
    'which have played that were supplied since calling this function:
    If veintReplayStack <> genuCT.Irrelevant Then
      ' Closes the stack begun at the start, enabling or disabling the control block's buttons.
      FinishReplayStack(veintReplayStack, vControlBlock, vUnitOpt, vOptionsOpt, vVP)
    End If
    Return blnPlayed
  End Function                'PlayFirstMx3

  ''' <summary>
  ''' Plays the media of the lines whose kind (word and/or phrase) and number fall in the given
  ''' range, walking the pre-principal items in order. Each entry line plays at most once, however
  ''' many items show it. In test mode, it only checks whether the first audio element's source
  ''' exists and may also hand a PCM file to vSpeech.
  ''' </summary>
  Friend Shared Function PlayMxPos(ByVal vAct As clsAct, _
                                    ByVal vVF As clsVF, _
                                    ByVal vVP As clsVP, _
                                    ByVal vintILang As Integer, _
                                    ByVal veintCT As genuCT, _
                                    ByVal vblnPlayWrd As Boolean, _
                                    ByVal vblnPlayPhr As Boolean, _
                                    ByVal vintMxPosMin As Integer, _
                                    ByVal vintMxPosMax As Integer, _
                                    ByVal vblnClickedByUser As Boolean, _
                                    ByVal vblnMedSymbolClicked As Boolean, _
                                    ByVal vblnMaySuppressAudio As Boolean, _
                                    ByVal vblnStopAudioAndVideoFirst As Boolean, _
                                    ByVal vUnitOpt As clsUnitOpt, _
                                    ByVal vOptionsOpt As clsOptionsOpt, _
                                    Optional ByVal veintReplayStack As genuCT = genuCT.Irrelevant, _
                                    Optional ByVal vControlBlock As clsControlBlock = Nothing, _
                                    Optional ByVal vblnTestAudOnly As Boolean = False, _
                                    Optional ByVal vSpeech As clsSpeech = Nothing _
                                   ) As Boolean
    'not used for training!

    If vblnStopAudioAndVideoFirst And Not vblnTestAudOnly Then
      StopAudio()
      StopVideo()
    End If

    'If supplied, initiate new replay-stack for both cont1 and cont2:
    If veintReplayStack <> genuCT.Irrelevant Then
      ' Begins collecting queued audio on the stack of the given content type.
      mAudioQueue.BeginNewReplayStack(veintReplayStack)
    End If

    ' One flag per entry line, indexed from 0 to mintNVLin-1 by IndexInEntry.
    Dim blnIsDone(vVP.VEntry.mintNVLin - 1) As Boolean
    Dim blnPlayed As Boolean = False
    Dim intD As Integer
    For intD = 1 To vVP.mintNPrePrin
      Dim vPrePrin As clsPrePrin = vVP.mPrePrin(intD)
      Dim vVLin As clsVLin = vPrePrin.mVLin
      If vVLin Is Nothing Then Continue For
      ' Keeps the line only if its kind is requested; both flags together accept words and
      ' phrases.
      If Not ((vblnPlayWrd And vVLin.IsWrd) _
              Or _
              (vblnPlayPhr And vVLin.IsPhr) _
             ) _
      Then
        Continue For
      End If

      ' A line already handled through an earlier item is skipped.
      If blnIsDone(vVLin.IndexInEntry) Then Continue For
      Dim intMxPos As Integer = vVLin.Num

      ' With both kinds requested, the empty Then branch skips the range check, which is how the
      ' fallback in PlayFirstMx3 covers every line.
      If vblnPlayWrd And vblnPlayPhr Then
      Else
        ' The range is inclusive; a minimum and maximum of 3 accept only line number 3.
        If intMxPos < vintMxPosMin Or intMxPos > vintMxPosMax Then Continue For
      End If


      Dim vVMeds As clsVMeds = vPrePrin.VMeds
      If vVMeds Is Nothing Then Continue For
      ' Lines whose media set is empty or holds only phonetics are skipped.
      If Not vVMeds.HasAnythingButPho Then Continue For

      If Not vblnTestAudOnly Then
        ' Or always calls PlayCall, so every selected line is queued even after an earlier one
        ' returned True.
        blnPlayed = blnPlayed Or _
                    PlayCall(vAct, vVF, vVP, _
                              vintILang, _
                              veintCT, _
                              genuMTView.Unknown, _
                              vVMeds, _
                              vblnClickedByUser, _
                              vblnMedSymbolClicked, _
                              vblnMaySuppressAudio, vUnitOpt, vOptionsOpt, genuCT.Irrelevant, Nothing, vSpeech)
      ElseIf vVMeds.HasAud Then
        ' In test mode, only the first audio element's key is checked against the media sources of
        ' this language; nothing is queued.
        Dim eMedType As genuMT = genuMT.Aud
        Dim strMedFileOrKey As String = vVMeds.mType(eMedType).mElem(0).mstrText
        blnPlayed = blnPlayed Or _
                    vVF.mMediaSources(vintILang)(eMedType).HasFileOrString(strMedFileOrKey)
        ' When collecting speech, the audio must also be available as a PCM file, and the file is
        ' added to vSpeech.
        If blnPlayed And vSpeech IsNot Nothing Then
          UnexpectedCase("")
          Dim strPathFile As String = vVF.mMediaSources(vintILang)(eMedType).GetFile(strMedFileOrKey, _
                                                                                     gUser.TempPath, _
                                                                                     clsMediaTypeSources.menuAudioFormat.MustBePCM, _
                                                                                     vOptionsOpt, _
                                                                                     clsMediaTypeSources.menuAllowSources.All)
          ' An empty path from GetFile means the file could not be obtained, and vSpeech stays
          ' unchanged.
          If Not String.IsNullOrEmpty(strPathFile) Then vSpeech.Add(strPathFile, strMedFileOrKey, vVMeds, vintILang)
        End If
      End If
      ' The line is marked done even when nothing played, so it is not retried through another
      ' item.
      blnIsDone(vVLin.IndexInEntry) = True
    Next intD

    If veintReplayStack <> genuCT.Irrelevant Then
      FinishReplayStack(veintReplayStack, vControlBlock, vUnitOpt, vOptionsOpt, vVP)
    End If
    Return blnPlayed
  End Function                'PlayMxPos

  ''' <summary>
  ''' Works out when audio should play for the current training type, then calls Play. The unit's
  ''' training type (Train when there is no unit) and the question/answer side select an audio play
  ''' mode; the per-mode option then gives the audio timing, and a language list can suppress audio
  ''' completely. Pictures, text and video get OnMouseClick timing. Returns Play's result.
  ''' </summary>
  Friend Shared Function PlayCall(ByVal vAct As clsAct, _
                                  ByVal vVF As clsVF, _
                                  ByVal vVP As clsVP, _
                                  ByVal vintILang As Integer, _
                                  ByVal veintCT As genuCT, _
                                  ByVal veintMedTypeView As genuMTView, _
                                  ByVal vVMeds As clsVMeds, _
                                  ByVal vblnClickedByUser As Boolean, _
                                  ByVal vblnMedSymbolClicked As Boolean, _
                                  ByVal vblnMaySuppressAudio As Boolean, _
                                  ByVal vUnitOpt As clsUnitOpt, _
                                  ByVal vOptionsOpt As clsOptionsOpt, _
                                  Optional ByVal veintReplayStack As genuCT = genuCT.Irrelevant, _
                                  Optional ByVal vControlBlock As clsControlBlock = Nothing, _
                                  Optional ByVal vSpeech As clsSpeech = Nothing _
                                 ) As Boolean
    'returns whether audio played

    'If supplied, initiate new replay-stack for both cont1 and cont2:
    If veintReplayStack <> genuCT.Irrelevant Then
      mAudioQueue.BeginNewReplayStack(veintReplayStack)
    End If

    Dim blnPlayA1 As Boolean
    Dim eAudioPlayMode As genuAudioPlayMode
    ' Without unit options, the Train mode is used.
    If vUnitOpt Is Nothing Then
      eAudioPlayMode = genuAudioPlayMode.Train
    Else
      With vUnitOpt
        Select Case .meintTrainType
          Case genuTT.View : eAudioPlayMode = genuAudioPlayMode.View
          Case genuTT.Super : eAudioPlayMode = genuAudioPlayMode.Super
          Case genuTT.Train : eAudioPlayMode = genuAudioPlayMode.Train
          Case genuTT.Connect : eAudioPlayMode = genuAudioPlayMode.Connect
          Case genuTT.Dictation : eAudioPlayMode = genuAudioPlayMode.Dictation
          ' Multiple choice, search and cross modes have separate settings for the question side
          ' (QU) and the answer side.
          Case genuTT.MChoice : eAudioPlayMode = IIf(veintCT = genuCT.QU, genuAudioPlayMode.MChoiceQu, genuAudioPlayMode.MChoiceAn)
          Case genuTT.Memo : eAudioPlayMode = genuAudioPlayMode.Memo
          Case genuTT.Search : eAudioPlayMode = IIf(veintCT = genuCT.QU, genuAudioPlayMode.SearchQu, genuAudioPlayMode.SearchAn)
          Case genuTT.Cross : eAudioPlayMode = IIf(veintCT = genuCT.QU, genuAudioPlayMode.CrossQu, genuAudioPlayMode.CrossAn)
          Case genuTT.Speak : eAudioPlayMode = genuAudioPlayMode.Speak
          Case Else : eAudioPlayMode = genuAudioPlayMode.Train
        End Select
      End With
    End If

    ' Per-mode audio setting, read from the options array indexed by the mode.
    Dim eAudioPlayMode_ms As Short = vOptionsOpt.mshoAudioPlayMode(eAudioPlayMode)
    Dim ePlayTimeAudio As menuPlayTimeAudio
    ' A setting of 0 disables automatic audio, but a click on the media symbol still plays it.
    If eAudioPlayMode_ms = 0 And Not vblnMedSymbolClicked Then
      ePlayTimeAudio = menuPlayTimeAudio.None
    Else
      ' In View mode, settings 1 and 3 play now and others are delayed. In the five listed modes,
      ' only 1 plays now. All remaining modes always play now. For example, Train with 3 is
      ' Delayed, while Dictation with 3 is Now; a clicked symbol with setting 0 in View mode is
      ' Delayed.
      Select Case eAudioPlayMode
        Case genuAudioPlayMode.View
          Select Case eAudioPlayMode_ms
            Case 1, 3 : ePlayTimeAudio = menuPlayTimeAudio.Now
            Case Else : ePlayTimeAudio = menuPlayTimeAudio.Delayed
          End Select
        Case genuAudioPlayMode.Super, genuAudioPlayMode.Train, genuAudioPlayMode.MChoiceQu, genuAudioPlayMode.Memo, genuAudioPlayMode.Speak
          Select Case eAudioPlayMode_ms
            Case 1 : ePlayTimeAudio = menuPlayTimeAudio.Now
            Case Else : ePlayTimeAudio = menuPlayTimeAudio.Delayed
          End Select
        Case Else
          ePlayTimeAudio = menuPlayTimeAudio.Now
      End Select
    End If
    ' Builds a NUL-delimited token list for exact matching. Tracing '"en", fr;de': it becomes
    ' NUL"EN", FR;DENUL, loses the quotes, turns commas and semicolons into NULs, and then loses
    ' spaces next to NULs, giving NULENNULFRNULDENUL. The delimiters keep "E" from matching "EN".
    If vblnMaySuppressAudio And Not String.IsNullOrEmpty(vOptionsOpt.mstrSuppressAudioLang) Then
      Dim strLangs As String = vbNullChar & UCase(Trim$(vOptionsOpt.mstrSuppressAudioLang)) & vbNullChar
      strLangs = SReplace(strLangs, ChrW(34), "", False)
      strLangs = SReplace(strLangs, ",", vbNullChar, False)
      strLangs = SReplace(strLangs, ";", vbNullChar, False)
      ' Repeated while matches remain, so runs of several spaces next to a delimiter are all
      ' removed.
      Do While InStr(strLangs, vbNullChar & " ") > 0
        strLangs = SReplace(strLangs, vbNullChar & " ", vbNullChar, False)
      Loop
      Do While InStr(strLangs, " " & vbNullChar) > 0
        strLangs = SReplace(strLangs, " " & vbNullChar, vbNullChar, False)
      Loop
      ' A listed language caption only turns off the audio timing; pictures and other media are
      ' still handled by Play.
      If InStr(strLangs, vbNullChar & UCase(vVF.Lang(vintILang).Caption) & vbNullChar) > 0 Then
        ePlayTimeAudio = menuPlayTimeAudio.None
      End If
    End If

    ' Training-style types use frmTraining with vCT 2 (take the frame choice from the options).
    ' View, Connect and MChoice use frmConnect with vCT 2. The remaining types pass no form and
    ' vCT 1, which in Play means always use frmMedShow.
    Dim frmMedShow As IMediaForm
    Dim vCT As Short
    If vUnitOpt Is Nothing Then
      frmMedShow = Nothing  'fake value
      vCT = 1
    Else
      Select Case vUnitOpt.meintTrainType
        Case genuTT.Super, genuTT.Train, genuTT.Dictation, genuTT.Speak
          frmMedShow = frmTraining
          vCT = 2
        Case genuTT.View, genuTT.Connect, genuTT.MChoice
          frmMedShow = frmConnect
          vCT = 2
        Case genuTT.Search, genuTT.Cross
          frmMedShow = Nothing  'fake value
          vCT = 1
        Case genuTT.Memo
          frmMedShow = Nothing  'fake value
          vCT = 1
        Case Else
          ' An unlisted training type is reported and then treated like the types without a form.
          UnexpectedCase("")
          frmMedShow = Nothing  'fake value
          vCT = 1
      End Select
    End If

    blnPlayA1 = (veintMedTypeView = genuMTView.Unknown _
                 Or veintMedTypeView = genuMTView.Aud) _
                And vVMeds.HasAud

    ' Visual media are given OnMouseClick timing, which TreatType combines with the per-type
    ' play-mode option.
    blnPlayA1 = Play(vAct, vVF, vVP, vintILang, _
                     veintMedTypeView, _
                     vVMeds, vCT, _
                     ePlayTimeAudio, menuPlayTimeOther.OnMouseClick, _
                     frmMedShow, vblnClickedByUser, vUnitOpt, vOptionsOpt, _
                     genuCT.Irrelevant, Nothing, vSpeech)

    'Finish replay-stack for both cont1 and cont2 by adding all audio tasks to each stack
    'which have played that were supplied since calling this function:
    If veintReplayStack <> genuCT.Irrelevant Then
      ' Closes the stack only when this call began one.
      FinishReplayStack(veintReplayStack, vControlBlock, vUnitOpt, vOptionsOpt, vVP)
    End If

    Return blnPlayA1
  End Function                'PlayCall

  ''' <summary>
  ''' Dispatches a media set to TreatType. With Unknown view, it plays audio and at most one visual
  ''' medium: a picture unless pictures are embedded, otherwise text, otherwise video. The return
  ''' value is the audio result if there is audio, and the visual result otherwise. With a specific
  ''' view, only that one media type is treated, and only if it has an element.
  ''' </summary>
  Friend Shared Function Play(ByVal vAct As clsAct, _
                              ByVal vVF As clsVF, _
                              ByVal vVP As clsVP, _
                              ByVal vintILang As Integer, _
                              ByVal veintMedTypeView As genuMTView, _
                              ByVal vVMeds As clsVMeds, _
                              ByVal vshoUseFrmMedShow As Short, _
                              ByVal veintPlayTimeAudio As menuPlayTimeAudio, _
                              ByVal veintPlayTimeOther As menuPlayTimeOther, _
                              ByVal vIMediaForm As IMediaForm, _
                              ByVal vblnClickedByUser As Boolean, _
                              ByVal vUnitOpt As clsUnitOpt, _
                              ByVal vOptionsOpt As clsOptionsOpt, _
                              Optional ByVal veintReplayStack As genuCT = genuCT.Irrelevant, _
                              Optional ByVal vControlBlock As clsControlBlock = Nothing, _
                              Optional ByVal vSpeech As clsSpeech = Nothing _
                            ) As Boolean


    'Input: vshoUseFrmMedShow: 0 = play in current frame, 1 = Always use frmMedShow, 2 = use setting from vOptionsOpt
    '       veintPlayTimeAudio: used only if veintMedTypeView = genuMTView.Unknown, else not relevant

    If vVMeds Is Nothing Then Return False

    Dim blnT1A1 As Boolean
    Dim blnT1P1 As Boolean
    Dim blnT1V1 As Boolean
    If veintMedTypeView = genuMTView.Unknown Then     'For genuMTView.Pic, .Vid and .Txt, PlayAtClickOnMxPos setting is irrelevant
      If vVMeds.HasAud Then
        ' The replay stack is bracketed around the audio part only, so visual media never land on
        ' it.
        If veintReplayStack <> genuCT.Irrelevant Then
          'Initiate new replay-stack for both cont1 and cont2:
          mAudioQueue.BeginNewReplayStack(veintReplayStack)
        End If
        blnT1A1 = TreatType(vAct, vVF, vVP, _
                             vintILang, _
                             genuMTView.Aud, vVMeds, _
                             vshoUseFrmMedShow, veintPlayTimeAudio, veintPlayTimeOther, _
                             vIMediaForm, vblnClickedByUser, vUnitOpt, _
                             vOptionsOpt, vSpeech)
        If veintReplayStack <> genuCT.Irrelevant Then
          'Finish replay-stack for both cont1 and cont2 by adding all audio tasks to each stack
          'which have played that were supplied since calling this function:
          FinishReplayStack(veintReplayStack, vControlBlock, vUnitOpt, _
                            vOptionsOpt, vVP)
        End If

      End If
      ' An embedded picture style makes this test fail, so the ElseIf chain falls through to text,
      ' then video. A set with picture and video but embedded pictures therefore shows the video.
      If vVMeds.HasPic And Not vVP.PicStyleEmbedded Then
        blnT1P1 = TreatType(vAct, vVF, vVP, _
                             vintILang, _
                             genuMTView.Pic, vVMeds, _
                             vshoUseFrmMedShow, veintPlayTimeAudio, veintPlayTimeOther, _
                             vIMediaForm, vblnClickedByUser, vUnitOpt, _
                             vOptionsOpt, vSpeech)
      ElseIf vVMeds.HasTxt Then
        blnT1P1 = TreatType(vAct, vVF, vVP, _
                             vintILang, _
                             genuMTView.Txt, vVMeds, _
                             vshoUseFrmMedShow, veintPlayTimeAudio, veintPlayTimeOther, _
                             vIMediaForm, vblnClickedByUser, vUnitOpt, _
                             vOptionsOpt, vSpeech)
      ElseIf vVMeds.HasVid Then
        blnT1P1 = TreatType(vAct, vVF, vVP, _
                             vintILang, _
                             genuMTView.Vid, vVMeds, _
                             vshoUseFrmMedShow, veintPlayTimeAudio, veintPlayTimeOther, _
                             vIMediaForm, vblnClickedByUser, vUnitOpt, _
                             vOptionsOpt, vSpeech)
      End If
      ' For a set holding both audio and a picture, the picture's result is discarded, and the
      ' caller learns only whether the audio played.
      If vVMeds.HasAud Then
        Return blnT1A1
      Else
        Return blnT1P1
      End If

    Else
      ' The view is mapped to its media type; a set without an element of that type returns False.
      If vVMeds.mType(MedTypeOfMedTypeView(veintMedTypeView)).HasElem Then
        Return TreatType(vAct, vVF, vVP, _
                            vintILang, _
                            veintMedTypeView, vVMeds, _
                            vshoUseFrmMedShow, veintPlayTimeAudio, veintPlayTimeOther, _
                            vIMediaForm, vblnClickedByUser, vUnitOpt, _
                            vOptionsOpt, vSpeech)
      End If
    End If

    Return False
  End Function                'Play

  ''' <summary>
  ''' Prepares and plays one media type. For visual types, it first picks the form and its controls.
  ''' It then takes the first element's file name or key and asks the language's media sources for a
  ''' usable file, with one chance to show a not-found dialog and retry. Finally it hands the file
  ''' to the matching TreatType* method. When the play time is inactive but the file exists, it
  ''' returns True without playing.
  ''' </summary>
  Private Shared Function TreatType(ByVal vAct As clsAct, _
                                    ByVal vVF As clsVF, _
                                    ByVal vVP As clsVP, _
                                    ByVal vintILang As Integer, _
                                    ByVal veintMedTypeView As genuMTView, _
                                    ByVal vVMeds As clsVMeds, _
                                    ByVal vshoUseFrmMedShow As Short, _
                                    ByVal veintPlayTimeAudio As menuPlayTimeAudio, _
                                    ByVal veintPlayTimeOther As menuPlayTimeOther, _
                                    ByVal vIMediaForm As IMediaForm, _
                                    ByVal vblnClickedByUser As Boolean, _
                                    ByVal vUnitOpt As clsUnitOpt, _
                                    ByVal vOptionsOpt As clsOptionsOpt, _
                                    Optional ByVal vSpeech As clsSpeech = Nothing _
                                   ) As Boolean
    'returns whether audio played

    Dim blnPlayed As Boolean
    Dim blnOnFrmMedShow As Boolean
    Dim blnPlayVid As Boolean
    Dim blnShowImg As Boolean
    Dim eAudioFormat As clsMediaTypeSources.menuAudioFormat
    Dim strMedFile As String = ""
    Dim strMedFileOrKey As String = ""
    Dim strPathFile As String = ""
    Dim blnPlayTimeActive As Boolean
    Dim eSource As clsMediaTypeSources.menuAllowSources = clsMediaTypeSources.menuAllowSources._NotKnown
    Dim ctlContainer As ContainerControl
    Dim picPreview As PictureBox = Nothing
    Dim picPicBitmap As PictureBox = Nothing
    Dim picPicAvi As PictureBox = Nothing
    Dim rtfDisplay As System.Windows.Forms.RichTextBox = Nothing
    Select Case veintMedTypeView
      Case genuMTView.Pic, genuMTView.Vid, genuMTView.Txt
        ' 0 plays in the given form, 1 always uses frmMedShow, and 2 uses frmMedShow only when the
        ' per-type play-mode option is 1; any other value leaves the frame choice at False.
        Select Case vshoUseFrmMedShow
          Case 0 : blnOnFrmMedShow = False
          Case 1 : blnOnFrmMedShow = True
          Case 2 : blnOnFrmMedShow = (vOptionsOpt.mshoPlayMode(veintMedTypeView) = 1)
        End Select
        ' Without a form to play in, frmMedShow is the only place left, so it is forced.
        If blnOnFrmMedShow = False AndAlso vIMediaForm Is Nothing Then
          blnOnFrmMedShow = True
        End If
        Dim IMF As IMediaForm
        If blnOnFrmMedShow Or vIMediaForm Is Nothing Then
          'Make sure that frmMedShow is created even if it's not invisible:
          IMF = frmMedShow
          SetFrmTitle(frmMedShow, genuForm.MedShow, Ty("Media-Anzeige§04941§"))
        Else
          IMF = vIMediaForm
        End If
        ' All four target controls and the container come from the chosen form through IMediaForm,
        ' so each renderer works the same on either form.
        picPicBitmap = IMF.IPicBitmap
        picPicAvi = IMF.IPicAvi
        rtfDisplay = IMF.IRtfDisplay
        picPreview = IMF.IPicBox
        ctlContainer = IMF.IContainerControl
    End Select

    Dim intBoxHeight As Integer
    Dim intBoxWidth As Integer
    Select Case veintMedTypeView
      ' Phonetic views use no file, so no key is read from an element.
      Case genuMTView.PhoHAPI, genuMTView.PhoIPA

      Case Else
        ' Only the first element (index 0) of the media type is used.
        strMedFileOrKey = vVMeds.mType(MedTypeOfMedTypeView(veintMedTypeView)).mElem(0).mstrText
    End Select


    ' For one particular training file older than file version 30000, the two audio names are
    ' swapped, so each of the two keys maps to the other.
    Select Case vVF.mstrTrainFile
      Case "Eng-Gru-20020202-020202-LKG"
        If vVF.mintFileVersion < 30000 Then
          Select Case strMedFileOrKey
            Case "08" & DirSep & "En-0807-01.wav"
              strMedFileOrKey = "08" & DirSep & "En-0808-01.wav"
            Case "08" & DirSep & "En-0808-01.wav"
              strMedFileOrKey = "08" & DirSep & "En-0807-01.wav"
          End Select 'File name changed
        End If
    End Select

    ' The play time is active unless the checks below turn it off; an inactive play time still
    ' looks up the file but plays nothing.
    blnPlayTimeActive = True
    Select Case veintMedTypeView
      Case genuMTView.Aud
        ' Audio timing None turns playing off for audio.
        If veintPlayTimeAudio = menuPlayTimeAudio.None Then
          blnPlayTimeActive = False
        End If

      Case genuMTView.Pic, genuMTView.Txt, genuMTView.Vid
        ' Visual media are off for timing None. They are also off for OnMouseClick when the
        ' per-type play-mode option is 2, which is what PlayCall's OnMouseClick timing leads to.
        If veintPlayTimeOther = menuPlayTimeOther.None _
        OrElse (veintPlayTimeOther = menuPlayTimeOther.OnMouseClick _
                AndAlso vOptionsOpt.mshoPlayMode(veintMedTypeView) = 2) _
        Then
          blnPlayTimeActive = False
        End If
    End Select

    Select Case veintMedTypeView
      Case genuMTView.Aud, genuMTView.Pic, genuMTView.Vid, genuMTView.Txt

        'Get best available format for requested medium:
        eAudioFormat = clsMediaTypeSources.menuAudioFormat.UseOptions
        ' When collecting speech, PCM audio is preferred (ShouldBePCM), whereas the test path in
        ' PlayMxPos requires it (MustBePCM).
        If veintMedTypeView = genuMTView.Aud AndAlso vSpeech IsNot Nothing Then
          eAudioFormat = clsMediaTypeSources.menuAudioFormat.ShouldBePCM
        End If

        Dim intTry As Integer
        ' The first failure may show frmMedNotFound and then retries GetFile once; a second
        ' failure returns False. A file found on the first try exits right away.
        Do
          intTry += 1
          strPathFile = vVF.mMediaSources(vintILang)(MedTypeOfMedTypeView(veintMedTypeView)).GetFile(strMedFileOrKey, _
                                                                                                     gUser.TempPath, _
                                                                                                     eAudioFormat, _
                                                                                                     vOptionsOpt, _
                                                                                                     clsMediaTypeSources.menuAllowSources.All)
          If Not String.IsNullOrEmpty(strPathFile) Then
            ' Audio found while collecting speech is also added to vSpeech; in both branches the
            ' loop ends and playback continues below.
            If vSpeech IsNot Nothing AndAlso veintMedTypeView = genuMTView.Aud Then
              vSpeech.Add(strPathFile, strMedFileOrKey, vVMeds, vintILang)
              Exit Do
            End If
            Exit Do
          End If
          If intTry <= 1 Then
            ' Not (disabled AndAlso not Dictation) means the dialog is allowed unless
            ' notifications are disabled, and Dictation always allows it. When it is not allowed,
            ' the method returns False silently; when it is allowed but the play time is inactive,
            ' it returns False without the dialog.
            If Not (gNotify.MedNotFound_mblnDisabled _
            AndAlso Not (vUnitOpt IsNot Nothing _
                         AndAlso vUnitOpt.meintTrainType = genuTT.Dictation) _
                   ) _
            Then
              If Not blnPlayTimeActive Then Return False
              frmMedNotFound.CallShow(vAct, vintILang, MedTypeOfMedTypeView(veintMedTypeView), strMedFile, strMedFileOrKey)
            Else
              Return False
            End If
          Else
            Return False
          End If
        Loop

        ' With the play time inactive, a found file reports True without playing, so callers can
        ' learn that media is available.
        If Not blnPlayTimeActive Then Return True

    End Select


    Select Case veintMedTypeView
      Case genuMTView.Aud
        Dim GrammarInfoResults As clsGrammarInfoResults = Nothing
        ' Grammar audio is compiled only when the grammar-info access flag is set, the media set
        ' has a parent line, and the global grammar object exists.
        If gAccess.GrammarInfos AndAlso vVMeds IsNot Nothing AndAlso vVMeds.ParentLin IsNot Nothing AndAlso Not gGrammarInfos Is Nothing Then
          Dim ISOLangD As clsISOLang = Nothing
          If Not vVF.TargetGroup Is Nothing Then
            ISOLangD = vVF.TargetGroup.ISOLang
          End If
          ' The languages are numbered 1 and 2, so 3 - vintILang selects the other language; the
          ' target group's language is passed only if a target group exists.
          GrammarInfoResults = gGrammarInfos.CompileAudio(vVMeds.ParentLin, _
                                                          vVF.StysCommon, _
                                                          vVF.Lang(vintILang).ISOLang, _
                                                          vVF.Lang(3 - vintILang).ISOLang, _
                                                          ISOLangD, eAudioFormat, vOptionsOpt, gUser, clsGrammarInfos.menuSpellMode.None)
        End If

        ' Audio is queued together with the grammar results, which go around the main file.
        Return TreatTypeAud(vAct, strPathFile, strMedFileOrKey, _
                             vblnClickedByUser, veintPlayTimeAudio, _
                             vUnitOpt, vOptionsOpt, GrammarInfoResults)

      Case genuMTView.Pic
        Return TreatTypePic(vAct, strPathFile, _
                             blnOnFrmMedShow, _
                             picPicBitmap, _
                             picPicAvi, rtfDisplay, _
                             picPreview, vUnitOpt, vOptionsOpt)

      Case genuMTView.Vid
        Return TreatTypeVid(vAct, strPathFile, _
                             blnShowImg, blnPlayVid, _
                             blnOnFrmMedShow, _
                             picPicBitmap, _
                             picPicAvi, rtfDisplay, _
                             picPreview, vUnitOpt, vOptionsOpt)

      Case genuMTView.Txt
        Return TreatTypeTxt(vAct, strPathFile, _
                             blnShowImg, blnPlayVid, _
                             blnOnFrmMedShow, _
                             picPicBitmap, _
                             picPicAvi, rtfDisplay, _
                             picPreview, vUnitOpt)

      Case genuMTView.PhoHAPI
        Return TreatTypePho(vAct, strMedFileOrKey, vIMediaForm, vVP, _
                             vintILang, vVMeds, vUnitOpt, vOptionsOpt)

      Case genuMTView.PhoIPA
        ' IPA phonetics need no playback and count as played.
        Return True
      Case Else
        Return blnPlayed
    End Select

  End Function                'TreatType

  ''' <summary>
  ''' Appends audio to the shared queue in this order: an optional start pause, grammar list 1, the
  ''' media file, then grammar list 2. Returns True when queuing finished, and also for timing None,
  ''' where nothing is queued.
  ''' </summary>
  Private Shared Function TreatTypeAud(ByVal vAct As clsAct, _
                                       ByVal vstrPathFile As String, _
                                       ByVal vstrMedFileOrKey As String, _
                                       ByVal vblnClickedByUser As Boolean, _
                                       ByVal veintPlayTimeAudio As menuPlayTimeAudio, _
                                       ByVal vUnitOpt As clsUnitOpt, _
                                       ByVal vOptionsOpt As clsOptionsOpt, _
                                       ByVal vGrammarInfoResults As clsGrammarInfoResults _
                                      ) As Boolean

    If mAudioQueue Is Nothing Then Return False
    Dim blnPlayed As Boolean = False
    Try

      ' Timing None reports success without queuing, so suppressed audio still counts as playable
      ' for the callers.
      If veintPlayTimeAudio = menuPlayTimeAudio.None Then
        Return True
      End If
      ' The start pause is added only when the queue is idle. A click uses the click delay, and a
      ' Delayed timing uses the normal delay. Audio appended behind playing audio gets no start
      ' pause, since the queue's own between-items delay applies.
      If mAudioQueue.Done Then
        If vblnClickedByUser Then
          mAudioQueue.AddPause(vOptionsOpt.msngPlayAudioDelayClick)
        Else
          If veintPlayTimeAudio = menuPlayTimeAudio.Delayed Then
            mAudioQueue.AddPause(vOptionsOpt.msngPlayAudioDelay)
          End If
        End If
      End If
      If Not vGrammarInfoResults Is Nothing Then
        ' Grammar list 1 is queued before the main file and list 2 after it, each with the
        ' configured delay between items.
        vGrammarInfoResults.mList1.ToAudioQueue(mAudioQueue, True, vOptionsOpt.msngPlayAudioDelayBetween, vOptionsOpt.mblnUseDirectXForWav)
      End If
      mAudioQueue.AddFile(vstrPathFile, True, vOptionsOpt.msngPlayAudioDelayBetween, vOptionsOpt.mblnUseDirectXForWav, vstrMedFileOrKey, -1, -1)
      If Not vGrammarInfoResults Is Nothing Then
        vGrammarInfoResults.mList2.ToAudioQueue(mAudioQueue, True, vOptionsOpt.msngPlayAudioDelayBetween, vOptionsOpt.mblnUseDirectXForWav)
      End If
      blnPlayed = True
    Catch ex As Exception
      ' On failure, the whole queue is cleared, including anything queued before this call, and an
      ' error is shown.
      mAudioQueue.Clear(True)
      ErrorMsg(genuErrorLevel.Medium, ex, vstrPathFile, Ty("Fehler{{error}} beim Abspielen der Audio-Datei§04942§"))
    End Try

    Return blnPlayed
  End Function                'TreatTypeAud

  ''' <summary>
  ''' Shows a picture file. The new image is swapped into the bitmap box and the previous image is
  ''' disposed. On frmMedShow, the form is given the height-to-width ratio and shows the image
  ''' itself. In a frame, the image is scaled to fit the preview box while keeping its aspect ratio
  ''' and is centered over the box, which is hidden. On failure, the bitmap is hidden and the box
  ''' restored.
  ''' </summary>
  Private Shared Function TreatTypePic(ByVal vAct As clsAct, _
                                       ByVal vstrPathFile As String, _
                                       ByVal vblnOnFrmMedShow As Boolean, _
                                       ByVal picIBitmap As PictureBox, _
                                       ByVal picIAvi As PictureBox, _
                                       ByVal rtfIDisplay As System.Windows.Forms.RichTextBox, _
                                       ByVal picIBox As PictureBox, _
                                       ByVal vUnitOpt As clsUnitOpt, _
                                       ByVal vOptionsOpt As clsOptionsOpt _
                                      ) As Boolean

    Dim blnPlayed As Boolean = False
    Dim vImage As System.Drawing.Image
    Dim sngHW_Ratio As Single
    Dim sngBoxWH_Ratio As Single

    Dim sngBoxW As Single
    Dim sngBoxH As Single
    Dim Ex As Exception

    Try
      ' Image.FromFile keeps the file open until the image is disposed, which is one reason the
      ' previous image is disposed below.
      vImage = System.Drawing.Image.FromFile(vstrPathFile)
      If vblnOnFrmMedShow Then frmMedShow.txtPreview.Visible = False
      picIAvi.Visible = False
      rtfIDisplay.Visible = False
      With picIBitmap
        ' Hidden while its image and bounds change, so the old bounds never show the new image.
        .Visible = False
        Dim OldImage As System.Drawing.Image = .Image
        .Image = vImage
        ' Disposes the replaced image so it releases its resources and its file; the same instance
        ' is never disposed.
        If OldImage IsNot Nothing AndAlso OldImage IsNot vImage Then OldImage.Dispose()
        .SizeMode = PictureBoxSizeMode.StretchImage
      End With
      If vblnOnFrmMedShow Then
        If vImage.Width > 0 Then
          ' Height divided by width, with 0 for an image of zero width to avoid dividing by zero.
          frmMedShow.msngRatio = vImage.Height / vImage.Width
        Else
          frmMedShow.msngRatio = 0
        End If
        frmMedShow.CallShow()
        frmMedShow.ShowImage()
      Else
        ' Fits the image into the box. For a 400x300 image (ratio 0.75) in a 200x100 box, the
        ' width 200 gives a height of 150, which is over 100. The size then becomes 133.3x100,
        ' centered with 33.3 on the left. An image of zero width changes nothing, but still counts
        ' as played.
        If vImage.Width > 0 Then
          sngHW_Ratio = vImage.Height / vImage.Width
          sngBoxW = picIBox.Width
          sngBoxH = sngBoxW * sngHW_Ratio
          If sngBoxH > picIBox.Height Then
            sngBoxW = sngBoxW / sngBoxH * picIBox.Height
            sngBoxH = picIBox.Height
          End If
          ' SetBounds takes integers, so the Single coordinates are converted, and VB's conversion
          ' rounds rather than truncates.
          picIBitmap.SetBounds(picIBox.Left + (picIBox.Width - sngBoxW) / 2, picIBox.Top + (picIBox.Height - sngBoxH) / 2, sngBoxW, sngBoxH)

          picIBitmap.Visible = True
          picIBox.Visible = False
        End If

      End If
      blnPlayed = True
    Catch Ex
      ' On frmMedShow, both the bitmap and the form are hidden. In a frame, the bitmap is hidden
      ' and the preview box shows again if the options say so.
      If vblnOnFrmMedShow Then
        frmMedShow.picBitmap.Visible = False
        frmMedShow.Visible = False
      Else
        picIBitmap.Visible = False
        picIBox.Visible = vOptionsOpt.mblnShowBox
        If picIBox.Visible Then
          'The following line has no effect if picIBitmap is no longer visible:
          picIBox.BringToFront()
        End If
      End If
    End Try

    Return blnPlayed
  End Function                'TreatTypePic

  ''' <summary>
  ''' Plays a video file. On frmMedShow, the video box fills the client area within a margin, and
  ''' the form is shown before playback starts. In a frame, the video box takes the preview box's
  ''' bounds, and the preview box is hidden. On failure, playback stops and the frame's visibility
  ''' is restored from the two visibility parameters.
  ''' </summary>
  Private Shared Function TreatTypeVid(ByVal vAct As clsAct, _
                                       ByVal vstrPathFile As String, _
                                       ByVal vblnImgVisible As Boolean, _
                                       ByVal vblnPicVisible As Boolean, _
                                       ByVal vblnOnFrmMedShow As Boolean, _
                                       ByVal picIBitmap As PictureBox, _
                                       ByVal picIAvi As PictureBox, _
                                       ByVal rtfIDisplay As System.Windows.Forms.RichTextBox, _
                                       ByVal picIBox As PictureBox, _
                                       ByVal vUnitOpt As clsUnitOpt, _
                                       ByVal vOptionsOpt As clsOptionsOpt _
                                      ) As Boolean

    ' Without a video player, nothing can be shown and False is returned.
    If mVideo Is Nothing Then Return False
    Dim blnPlayed As Boolean = False

    Try
      If vblnOnFrmMedShow Then frmMedShow.txtPreview.Visible = False
      picIBitmap.Visible = False
      rtfIDisplay.Visible = False
      If vblnOnFrmMedShow Then
        ' A margin of Pix(8) on each side, so Pix(16) is taken off the width and the height.
        frmMedShow.picAvi.SetBounds(Pix(8), Pix(8), frmMedShow.ClientRectangle.Width - Pix(16), frmMedShow.ClientRectangle.Height - Pix(16))
        frmMedShow.picAvi.Visible = True
        ' A ratio of 0 tells frmMedShow there is no picture ratio to keep.
        frmMedShow.msngRatio = 0
        frmMedShow.CallShow()
        mVideo.PlayFile(vstrPathFile, frmMedShow, False, Nothing)
      Else
        picIBox.Visible = False
        picIAvi.SetBounds(picIBox.Left, picIBox.Top, picIBox.Width, picIBox.Height)
        picIAvi.Visible = True
        ' The preview box is passed on only when the options show it.
        If vOptionsOpt.mblnShowBox Then
          mVideo.PlayFile(vstrPathFile, picIAvi, True, picIBox)
        Else
          mVideo.PlayFile(vstrPathFile, picIAvi, True, Nothing)
        End If
      End If
      blnPlayed = True

    Catch ex As Exception
      ' Stopping first makes sure a half-started video does not keep playing after a failure.
      mVideo.StopPlayback()

      If Not vblnOnFrmMedShow Then
        ' TreatType passes its blnShowImg and blnPlayVid, which it leaves at False, so after a
        ' failure the bitmap and the box end up hidden.
        picIBitmap.Visible = vblnImgVisible
        picIBox.Visible = vblnPicVisible
        If picIBox.Visible Then
          'The following line has no effect if picIBitmap is no longer visible:
          picIBox.BringToFront()
        End If
        picIAvi.Visible = False
      End If
    End Try
    Return blnPlayed
  End Function                'TreatTypeVid

  ''' <summary>
  ''' Shows a text file in the rich text box: .txt is loaded as plain text and .rtf as rich text. In
  ''' a frame, the current bitmap and box visibility are saved in the two ByVal parameters, so a
  ''' failure can restore them; the rich text box takes the preview box's bounds.
  ''' </summary>
  Private Shared Function TreatTypeTxt(ByVal vAct As clsAct, _
                                       ByVal vstrPathFile As String, _
                                       ByVal vblnImgVisible As Boolean, _
                                       ByVal vblnPicVisible As Boolean, _
                                       ByVal vblnOnFrmMedShow As Boolean, _
                                       ByVal picIBitmap As PictureBox, _
                                       ByVal picIAvi As PictureBox, _
                                       ByVal rtfIDisplay As System.Windows.Forms.RichTextBox, _
                                       ByVal picIBox As PictureBox, _
                                       ByVal vUnitOpt As clsUnitOpt _
                                      ) As Boolean

    Dim blnPlayed As Boolean = False

    Try
      If vblnOnFrmMedShow Then
        frmMedShow.txtPreview.Visible = False
        frmMedShow.picBitmap.Visible = False
        frmMedShow.picAvi.Visible = False
      Else
        ' The ByVal parameters are reused as local copies of the current visibility, used only by
        ' the Catch block.
        vblnImgVisible = picIBitmap.Visible
        vblnPicVisible = picIBox.Visible
        rtfIDisplay.SetBounds(picIBox.Left, picIBox.Top, picIBox.Width, picIBox.Height)

      End If


      If FileHasSuffix(vstrPathFile, ".txt") Then
        ' Existing content is cleared through clsMonoProblem before the plain-text load.
        clsMonoProblem.RTF_Rtf_set(rtfIDisplay, "")
        rtfIDisplay.LoadFile(vstrPathFile, System.Windows.Forms.RichTextBoxStreamType.PlainText)
      ElseIf FileHasSuffix(vstrPathFile, ".rtf") Then
        rtfIDisplay.LoadFile(vstrPathFile, System.Windows.Forms.RichTextBoxStreamType.RichText)
      Else
        ' Other suffixes are reported and still loaded as rich text; LoadFile throws for content
        ' that is not RTF, which ends in the Catch block.
        UnexpectedCase("")
        rtfIDisplay.LoadFile(vstrPathFile, System.Windows.Forms.RichTextBoxStreamType.RichText)
      End If

      ' Shown only after a successful load.
      rtfIDisplay.Visible = True
      blnPlayed = True
      If vblnOnFrmMedShow Then
        frmMedShow.CallShow()
      Else
        'The following line has no effect if other controls are still visible:
        rtfIDisplay.BringToFront()
        'Make sure that picIBitmap and piPAvi are invisible
        'Display of rtfIDisplay is much slower than displaying picPicBitmap.Image.
        'Same is true for vidVideo.
        'Do not let the user wait for the (slower) media-part of rbyOutput!
        picIBitmap.Visible = False
        ' Hidden after the rich text box, so nothing blank shows in between.
        picIAvi.Visible = False
      End If

    Catch ex As Exception
      ' The rich text box is hidden and the earlier bitmap and box visibility restored; on
      ' frmMedShow, nothing is restored.
      If Not vblnOnFrmMedShow Then
        rtfIDisplay.Visible = False
        picIBitmap.Visible = vblnImgVisible
        picIBox.Visible = vblnPicVisible
        If picIBox.Visible Then
          'The following line has no effect if picIBitmap is no longer visible:
          picIBox.BringToFront()
        End If
      End If

    End Try

    Return blnPlayed
  End Function                'TreatTypeTxt

  ''' <summary>
  ''' Starts a HAPI recording for the first phonetic element, when HAPI is initialized and the unit
  ''' enables it. Queued audio is cleared first if HAPI's wave file exists. Recording needs a media
  ''' form; without one, an unexpected case is reported. Exceptions are swallowed, and the result is
  ''' False unless recording was started.
  ''' </summary>
  Private Shared Function TreatTypePho(ByVal vAct As clsAct, _
                                       ByVal vstrMedFileOrKey As String, _
                                       ByVal vIMediaForm As IMediaForm, _
                                       ByVal vVP As clsVP, _
                                       ByVal vintILang As Integer, _
                                       ByVal vVMeds As clsVMeds, _
                                       ByVal vUnitOpt As clsUnitOpt, _
                                       ByVal vOptionsOpt As clsOptionsOpt _
                                      ) As Boolean

    Dim blnPlayed As Boolean = False

    Try
      ' And evaluates both operands, so mblnHapiUse is always read; any exception, including one
      ' from a missing vUnitOpt, ends in the empty Catch with False.
      If gHAPI.IsInitialized And vUnitOpt.mblnHapiUse Then
        If FileExists(gHAPI.WavPathFile()) Then
          ' Nothing converts to False for a Boolean function, so a missing queue returns False.
          If mAudioQueue Is Nothing Then Return Nothing
          mAudioQueue.Clear(True)
        End If
        If vIMediaForm IsNot Nothing Then
          ' A new HAPI object for this language is created on each call; a set without phonetics
          ' starts recording with an empty one.
          Dim HAPINet As New clsHAPINet(False, vintILang)
          If vVMeds.HasPho Then
            ' The first phonetic element is cast to clsVPhon, and an element of another type
            ' throws into the empty Catch.
            HAPINet.Add(CType(vVMeds.mType(genuMT.Pho).mElem(0), clsVPhon), Nothing)
          End If
          vIMediaForm.StartRecording(HAPINet)
          blnPlayed = True
        Else
          UnexpectedCase("")
        End If
      End If
    Catch ex As Exception
    End Try

    Return blnPlayed
  End Function                'TreatTypePho

  ''' <summary>
  ''' Stops the video only while it is playing; without a player, nothing happens.
  ''' </summary>
  Friend Shared Sub StopVideo()
    If mVideo Is Nothing Then Exit Sub
    If mVideo.Playing Then mVideo.StopPlayback()
  End Sub                      'StopVideo

#End Region

  ''' <summary>
  ''' Clears the queue only while audio is pending, and does nothing without a queue.
  ''' </summary>
  Friend Shared Sub StopAudio()
    If mAudioQueue Is Nothing Then Exit Sub
    If Not mAudioQueue.Done Then mAudioQueue.Clear(True)
  End Sub                      'StopAudio

  ''' <summary>
  ''' True while the queue still holds unfinished tasks; False without a queue.
  ''' </summary>
  Friend Shared ReadOnly Property AudioPlaying() As Boolean
    Get
      If mAudioQueue Is Nothing Then Return False
      Return Not mAudioQueue.Done
    End Get
  End Property                      'AudioPlaying

  ''' <summary>
  ''' Appends a pause and then a notification, so the notification is queued behind the pause. There
  ''' is no check for a missing queue, so the audio queue must exist.
  ''' </summary>
  Friend Shared Sub AddPauseAndNotification(ByVal vsngDuration_sec As Single, _
                                            ByVal veintNotify As clsAudioQueueTask.menuNotify _
                                           )
    mAudioQueue.AddPause(vsngDuration_sec)
    mAudioQueue.AddNotification(veintNotify)
  End Sub                      'AddPauseAndNotification

  ''' <summary>
  ''' Index of frmMediaCompose.cboConvertAudioFormat.
  ''' </summary>
  Friend Enum menuFileAudioFormat
    ''' <summary>
    ''' Value 0 is the first entry of the combo box named in the summary.
    ''' </summary>
    PCM_Wav = 0
  End Enum

  ''' <summary>
  ''' The numeric values are only compared with each other in PlayMediaOrInfo; nothing in this class
  ''' uses them otherwise.
  ''' </summary>
  Friend Enum menuCheckFor
    Symbol = 34
    Text = 12
  End Enum      'Checked input for media-symbol or lin-text?

  ''' <summary>
  ''' None is 0 and the default; each further value means a hit that also produced the named action.
  ''' </summary>
  Friend Enum menuResult
    None 'Checked whether Xp and Yp is a valid position for symbol or text
    MediaPlayed 'ditto AND a media was being played from SYMBOL
    SymbolInf 'ditto AND a symbol inf is being played
    SymbolPhr 'ditto AND symbol phrase was tested
  End Enum     'menuResult

  ''' <summary>
  ''' None queues no audio and makes TreatType skip playback. Now queues without a start pause,
  ''' unless it is a click. Delayed adds the configured audio delay when the queue is idle.
  ''' </summary>
  Friend Enum menuPlayTimeAudio
    None
    Now
    Delayed    'With options delay between media
  End Enum    'menuPlayTimeAudio

  ''' <summary>
  ''' OnMouseClick combined with a per-type play-mode option of 2 keeps the medium from being shown;
  ''' None always does.
  ''' </summary>
  Friend Enum menuPlayTimeOther
    None
    Now
    OnMouseClick
  End Enum    'menuPlayTimeOther

#Region "External audio/video queue interaction"

  ''' <summary>
  ''' Forwards to the queue without checking it, so the audio queue must exist.
  ''' </summary>
  Friend Shared Sub BeginNewReplayStack(ByVal veintCT As genuCT)
    mAudioQueue.BeginNewReplayStack(veintCT)
  End Sub                      'BeginNewReplayStack

  ''' <summary>
  ''' Closes a replay stack and updates the control block's audio buttons. The first button of the
  ''' side is enabled when the queue has a stack for it. For the training types listed below, the
  ''' second button is enabled only when the stack does not contain vVP. The control block and the
  ''' unit options must both be present for QU and AN.
  ''' </summary>
  Friend Shared Sub FinishReplayStack(ByVal veintCT As genuCT, _
                                      ByVal vControlBlock As clsControlBlock, _
                                      ByVal vUnitOpt As clsUnitOpt, _
                                      ByVal vOptionsOpt As clsOptionsOpt, _
                                      ByVal vVP As clsVP _
                                     )

    'Finish replay-stack for both cont1 and cont2 by adding all audio tasks to each stack
    'which have played that were supplied since BeginStack:
    Dim blnEnable As Boolean = mAudioQueue.HasReplayStack(veintCT)
    ' Only questions (QU) and answers (AN) have buttons; other values are reported as unexpected.
    Select Case veintCT
      Case genuCT.QU
        vControlBlock.EnableAudioQ1(blnEnable, vOptionsOpt)
      Case genuCT.AN
        vControlBlock.EnableAudioA1(blnEnable, vOptionsOpt)
      Case Else
        UnexpectedCase("") 'No control block in EDIT
    End Select

    Dim blnEnableSecond As Boolean
    ' Super, Train, Dictation, Memo and Speak have a second button on both sides. Multiple choice
    ' has one only on the question side. The other types have none.
    Select Case vUnitOpt.meintTrainType
      Case genuTT.Super, genuTT.Train, genuTT.Dictation, genuTT.Memo, genuTT.Speak
        blnEnableSecond = True
      Case genuTT.MChoice
        blnEnableSecond = (veintCT = genuCT.QU)
      Case genuTT.View, genuTT.Connect
        blnEnableSecond = False
      Case genuTT.Search, genuTT.Cross
        blnEnableSecond = False
      Case Else
        blnEnableSecond = False
        UnexpectedCase("")
    End Select
    If blnEnableSecond Then
      ' The queried value replaces the first button's state, which was already applied above.
      blnEnable = Not mAudioQueue.ReplayStackContains(veintCT, vVP)
      Select Case veintCT
        Case genuCT.QU
          vControlBlock.EnableAudioQ2(blnEnable, vOptionsOpt)
        Case genuCT.AN
          vControlBlock.EnableAudioA2(blnEnable, vOptionsOpt)
        Case Else
          UnexpectedCase("") 'No control block in EDIT
      End Select
    End If

    ' Finished last, after both stack queries have been made.
    mAudioQueue.FinishReplayStack()

  End Sub                      'FinishReplayStack

  ''' <summary>
  ''' Forwards to the queue, which must exist.
  ''' </summary>
  Friend Shared Sub ReplayFromStack(ByVal veintCT As genuCT)
    mAudioQueue.ReplayFromStack(veintCT)
  End Sub                      'ReplayFromStack

  ''' <summary>
  ''' Forwards to the queue, which must exist.
  ''' </summary>
  Friend Shared Sub ClearReplayStacks()
    mAudioQueue.ClearReplayStacks()
  End Sub                      'ClearReplayStacks

  ''' <summary>
  ''' Forwards to the shared queue; it is an instance member, unlike the rest of the class.
  ''' </summary>
  Friend Function ReplayStackContains(ByVal veintCT As genuCT, ByVal vVP As clsVP) As Boolean
    Return mAudioQueue.ReplayStackContains(veintCT, vVP)
  End Function                      'ReplayStackContains


#End Region

End Class                     'clsMedia
