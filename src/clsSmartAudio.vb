' Turns a selection of vocabulary entries into spoken-audio lessons as WAV or MP3 files, with
' optional TXT and LRC transcripts and an optional preview list. GetFromFrm copies the form
' settings into fields, and IsValid checks them. Start then builds one query item
' (clsSmartAudioAbf) per entry, start language and word block or phrase line, and orders or
' shuffles them. A box scheduler (clsToAsk driven by mSys) then repeats these items. Each rendered
' item flows through StartTreatAbf, StartTreatAbfLang, StartTreatVLin and StartTreatFile, which
' append audio, silence and captions to the currently open output files. StartCloseOutputFiles
' finishes each file, and output rolls over to a new numbered file once the configured duration
' would be exceeded.
Imports System.IO
Imports System.ComponentModel
Imports System.Text

Friend Class clsSmartAudio

#Region "Red"
  ''' <summary>
  ''' Placeholder inside the file name that StartTreatAbf replaces with the running file number,
  ''' formatted by DataStrDigits to mintFILE_NAME_TAG_NUM_LEN digits; without it, multi-file output
  ''' would reuse one name.
  ''' </summary>
  Friend Const mstrFILE_NAME_TAG_NUM_CODE As String = "<1>"
  Friend Const mintFILE_NAME_TAG_NUM_LEN As Integer = 4
  Private Const mstrSUFFIX_WAV As String = ".wav"
  Private Const mstrSUFFIX_MP3 As String = ".mp3"
  Private Const mstrSUFFIX_TXT As String = ".txt"
  Private Const mstrSUFFIX_LRC As String = ".lrc"

  ''' <summary>
  ''' One query item: a vocabulary entry seen from one start language, either as its word block
  ''' (mblnPhr False) or as one phrase line. The per-language arrays are declared with upper bound 2
  ''' and are used only at indices 1 and 2.
  ''' </summary>
  Private Class clsSmartAudioAbf
    ''' <summary>
    ''' Negative sentinel kept apart from 0, because StartTreatAbf reads a measured duration of 0 as
    ''' "this language has no audio" and may skip the item on it.
    ''' </summary>
    Friend Const msngDURATION_UNKNOWN As Single = -1

    Friend mintVocID As Integer
    Friend mintStartLang As Integer
    Friend mblnPhr As Boolean
    ''' <summary>
    ''' Line index of the phrase in each language's entry; for the other language it is -1 when no
    ''' line with the same Num was found, which makes StartTreatAbfLang return 0 for that language.
    ''' </summary>
    Friend mintIVLinOfPhr(2) As Integer
    ''' <summary>
    ''' True when a word item for the same entry and start language was added just before this
    ''' phrase; with mblnPhrAfterWrd such phrases are left out of the main order and rendered right
    ''' after their word item.
    ''' </summary>
    Friend mblnWrdExists As Boolean
    ''' <summary>
    ''' Scheduler box: Start sets -1 when the item enters the queue, then stores the next box from
    ''' mSys after each rendering; mSys.mintNBox + 1 marks an item dropped because it produced no
    ''' audio.
    ''' </summary>
    Friend mintBox As Integer
    Friend msngDuration_sec(2) As Single
    ''' <summary>
    ''' Remaining extra passes; each pass is scheduled with the WBox/WDelay rule instead of
    ''' RBox/RDelay and decrements this count.
    ''' </summary>
    Friend mintExtraRepetition As Integer

    Friend Sub New(ByVal vintVocID As Integer, _
                   ByVal vintStartLang As Integer, _
                   ByVal vblnPhr As Boolean, _
                   Optional ByVal vintIVLinOfPhr1 As Integer = 0, _
                   Optional ByVal vintIVLinOfPhr2 As Integer = 0, _
                   Optional ByVal vblnWrdExists As Boolean = False)

      mintVocID = vintVocID
      mintStartLang = vintStartLang
      mblnPhr = vblnPhr
      mintIVLinOfPhr(1) = vintIVLinOfPhr1
      mintIVLinOfPhr(2) = vintIVLinOfPhr2
      mblnWrdExists = vblnWrdExists
      mintBox = 0
      msngDuration_sec(1) = msngDURATION_UNKNOWN
      msngDuration_sec(2) = msngDURATION_UNKNOWN
      mintExtraRepetition = 0

    End Sub

    ''' <summary>
    ''' True while at least one language has not been measured yet.
    ''' </summary>
    Friend ReadOnly Property DurationUnknown() As Boolean
      Get
        Return (msngDuration_sec(1) = msngDURATION_UNKNOWN) Or _
               (msngDuration_sec(2) = msngDURATION_UNKNOWN)
      End Get
    End Property

    ''' <summary>
    ''' Start language and mblnWrdExists are not compared, so the word items of one entry seen from
    ''' both start languages match. The per-language durations measured for one of them are copied
    ''' to the others by StartTreatAbf. Phrase items match only when both line indices agree.
    ''' </summary>
    Friend Function IsSimilarTo(ByVal vAbf As clsSmartAudioAbf) As Boolean

      If mintVocID <> vAbf.mintVocID OrElse _
         mblnPhr <> vAbf.mblnPhr OrElse _
         mintIVLinOfPhr(1) <> vAbf.mintIVLinOfPhr(1) OrElse _
         mintIVLinOfPhr(2) <> vAbf.mintIVLinOfPhr(2) Then

        Return False
      End If
      Return True
    End Function

  End Class
#End Region

#Region "True -> bei Konvertierungsfehler (MP3?): True: Throw"
  Friend Const mblnTHROW_BACK As Boolean = False

  ''' <summary>
  ''' Format of every output WAV created in StartTreatAbf; channel count comes from mblnWavStereo.
  ''' </summary>
  Friend Const mintOUTPUT_WAV_SAMPLES_PER_SEC As Integer = 44100
  Friend Const mshoOUTPUT_WAV_BITS_PER_SAMPLE As Short = 16


  ''' <summary>
  ''' Encoding for the LRC writer only; the TXT writer is always created with Encoding.Unicode.
  ''' </summary>
  Friend mencLRC As Encoding = Encoding.Default


  Private Const mstrGRAMMAR_FRA_M As String = "masculin"
  Private Const mstrGRAMMAR_FRA_F As String = "féminin"
  ''' <summary>
  ''' Shared arrays handed out by GrammarKeywords; every caller receives the same array instance.
  ''' </summary>
  Private Shared mstrGRAMMAR_FRA() As String = New String() {mstrGRAMMAR_FRA_M, mstrGRAMMAR_FRA_F}

  Private Const mstrGRAMMAR_ITA_M As String = "maschile"
  Private Const mstrGRAMMAR_ITA_F As String = "femminile"
  Private Shared mstrGRAMMAR_ITA() As String = New String() {mstrGRAMMAR_ITA_M, mstrGRAMMAR_ITA_F}

  Private Const mstrGRAMMAR_SPA_M As String = "masculino"
  Private Const mstrGRAMMAR_SPA_F As String = "femenino"
  Private Shared mstrGRAMMAR_SPA() As String = New String() {mstrGRAMMAR_SPA_M, mstrGRAMMAR_SPA_F}


  ''' <summary>
  ''' Selected playback sequence per start language (index 1 or 2); left Nothing when that direction
  ''' is off, which makes StartTreatAbf return False for items of that direction.
  ''' </summary>
  Friend mSelSeqWrd(2) As clsSmartAudioSeq
  Friend mSelSeqPhr(2) As clsSmartAudioSeq
  Private mblnUseSeqWrd(2) As Boolean
  Private mblnUseSeqPhr(2) As Boolean
  ''' <summary>
  ''' Taken directly from the combo SelectedIndex; 0 means no limit. mintWrdMax caps audible word
  ''' lines per word item, mintPhrMax caps phrase items created per entry and start language.
  ''' </summary>
  Friend mintWrdMax As Integer
  Friend mintPhrMax As Integer
  Friend mblnPhrFirst As Boolean
  ''' <summary>
  ''' When set, phrases of an entry that also has a word item are played directly after that word
  ''' item instead of taking their own place in the order.
  ''' </summary>
  Friend mblnPhrAfterWrd As Boolean
  Friend mblnWrdForm As Boolean
  Friend mblnComment As Boolean
  Friend mblnAddGenus As Boolean
  Friend mblnIncludeIfHalfMissing As Boolean
  ''' <summary>
  ''' Pause inserted between consecutive audio lines inside one language part, and counted into the
  ''' measured duration as well.
  ''' </summary>
  Friend msngSILENCE_BETWEEN_WRDS_sec As Single = 0.1
  ''' <summary>
  ''' Spelling mode per language; stays None unless spelling is checked and the language is old
  ''' Greek or old Hebrew.
  ''' </summary>
  Friend meintSpellMode(2) As clsGrammarInfos.menuSpellMode
  Friend mblnFormatMP3 As Boolean
  Friend mblnFormatWAV As Boolean
  Friend mblnFormatTXT As Boolean
  Friend mblnFormatLRC As Boolean
  Friend mblnWavStereo As Boolean
  Friend mstrPathMP3 As String
  Friend mstrPathWAV As String
  Friend mstrPathTXT As String
  Friend mstrPathLRC As String
  Friend mblnUseSort As Boolean
  Friend mblnMixAbf As Boolean
  Friend mblnRepeatIfNew As Boolean
  Friend mblnRepeatIfLowValue As Boolean

  ''' <summary>
  ''' Supplies box transitions (RBox, WBox) and delays (RDelay, WDelay) plus the box count mintNBox
  ''' for the scheduler in Start.
  ''' </summary>
  Friend mSys As clsSys
  Friend mstrFileName As String
  ''' <summary>
  ''' Next running number to put into the file name; raised after each opened file and while
  ''' generated names collide with existing files.
  ''' </summary>
  Friend mintNewFileNum As Integer
  Friend mblnOneFile As Boolean
  ''' <summary>
  ''' With multiple files, a new file starts when adding the next item would push the current file
  ''' past this many minutes.
  ''' </summary>
  Friend msngFileDuration_min As Single
  Friend meintMP3EncodingType As clsMP3.menuEncodingType
  Friend mintMP3BitRate As Integer
  Friend meintMP3AlgorithmQuality As clsMP3.menuAlgorithmQuality
  Friend meintMP3VBRQuality As clsMP3.menuVBRQuality

  Private mblnCancel As Boolean
  Private mStatus As clsSmartAudioStatus

  ''' <summary>
  ''' Parsed entries of the current vocabulary entry for languages 1 and 2, replaced by each
  ''' GetEntry call; StartTreatAbfLang reads them, so GetEntry must run for the same entry first.
  ''' </summary>
  Private mVEntry(2) As clsVEntry
  ''' <summary>
  ''' 1-based growing list of all collected items: mintNAbf is the used count and mintMAbf the
  ''' capacity, managed by AddAbf.
  ''' </summary>
  Private mAbf() As clsSmartAudioAbf
  Private mintNAbf As Integer
  Private mintMAbf As Integer

  ''' <summary>
  ''' An empty path means no output of that kind is open; StartTreatAbf opens new files when a
  ''' needed path is empty, and StartCloseOutputFiles resets them to empty.
  ''' </summary>
  Private mstrOutputWavPathFile As String
  Private mOutputWavFile As clsWavFile

  Private mstrOutputTxtPathFile As String
  Private mfstOutputTxtFile As FileStream
  Private mswrOutputTxtFile As StreamWriter

  Private mstrOutputLrcPathFile As String
  Private mfstOutputLrcFile As FileStream
  Private mswrOutputLrcFile As StreamWriter

  ''' <summary>
  ''' Name of the current preview file; empty while no preview file has been started.
  ''' </summary>
  Private mstrPreviewFileBase As String
  Friend Enum menuBackgroundTalkLangs
    None = -1
    Lang1 = 0
    Lang2 = 1
    Lang1And2 = 2
    International = 3
  End Enum

  ''' <summary>
  ''' Background sound mixed under spoken audio and used in place of plain silence while active.
  ''' </summary>
  Private mBackgroundSoundProvider As New clsBackgroundSoundProvider

#End Region

  ''' <summary>
  ''' Releases the file streams, the temporary output WAV, the parsed entries and the status object;
  ''' every member is checked for Nothing, so it can be called at any stage.
  ''' </summary>
  Friend Sub Dispose()

    If mfstOutputTxtFile IsNot Nothing Then mfstOutputTxtFile.Dispose()
    If mfstOutputLrcFile IsNot Nothing Then mfstOutputLrcFile.Dispose()
    If mOutputWavFile IsNot Nothing Then mOutputWavFile.Dispose(True)

    If mVEntry(1) IsNot Nothing Then mVEntry(1).Dispose()
    If mVEntry(2) IsNot Nothing Then mVEntry(2).Dispose()
    If mStatus IsNot Nothing Then mStatus.Dispose()

  End Sub


  ''' <summary>
  ''' Copies all form settings into fields. In simple mode, cboSimpleContBlock index 0 selects words
  ''' only and index 1 phrases only; any other index selects both. cboSimpleDirec index 0 enables
  ''' only start language 1, otherwise only start language 2. Example: content index 2 with
  ''' direction index 1 gives mblnUseSeqWrd(2) and mblnUseSeqPhr(2) True and both index-1 flags
  ''' False.
  ''' </summary>
  Friend Sub GetFromFrm(ByVal frm As uctSmartAudio, ByVal vLearnSystems As clsSystems, ByVal vVF As clsVF)

    Dim lang As Integer
    Dim blnWrd As Boolean
    Dim blnPhr As Boolean
    Dim intSys As Integer

    ' Clears the sequences from an earlier call so a direction switched off now does not keep its
    ' old sequence.
    For lang = 1 To 2
      mSelSeqWrd(lang) = Nothing
      mSelSeqPhr(lang) = Nothing
    Next lang

    If gShow.SmartAudioComplex Then
      blnWrd = BlnOfChk(frm.chkWrd)
      blnPhr = BlnOfChk(frm.chkPhr)
      mblnUseSeqWrd(1) = blnWrd And BlnOfChk(frm.chkSeqWrd_1)
      mblnUseSeqWrd(2) = blnWrd And BlnOfChk(frm.chkSeqWrd_2)
      mblnUseSeqPhr(1) = blnPhr And BlnOfChk(frm.chkSeqPhr_1)
      mblnUseSeqPhr(2) = blnPhr And BlnOfChk(frm.chkSeqPhr_2)
    Else
      blnWrd = (frm.cboSimpleContBlock.SelectedIndex <> 1)
      blnPhr = (frm.cboSimpleContBlock.SelectedIndex <> 0)
      Dim blnFirst As Boolean
      blnFirst = (frm.cboSimpleDirec.SelectedIndex = 0)
      mblnUseSeqWrd(1) = blnWrd And blnFirst
      mblnUseSeqWrd(2) = blnWrd And (Not blnFirst)
      mblnUseSeqPhr(1) = blnPhr And blnFirst
      mblnUseSeqPhr(2) = blnPhr And (Not blnFirst)
    End If

    ' Sequences are fetched only for enabled directions; the others stay Nothing.
    If mblnUseSeqWrd(1) Then mSelSeqWrd(1) = frm.mOpt.mSeqSystem.mSeqsWrd1.SelectedSeq(True)
    If mblnUseSeqWrd(2) Then mSelSeqWrd(2) = frm.mOpt.mSeqSystem.mSeqsWrd2.SelectedSeq(True)
    If mblnUseSeqPhr(1) Then mSelSeqPhr(1) = frm.mOpt.mSeqSystem.mSeqsPhr1.SelectedSeq(True)
    If mblnUseSeqPhr(2) Then mSelSeqPhr(2) = frm.mOpt.mSeqSystem.mSeqsPhr2.SelectedSeq(True)

    mintWrdMax = frm.cboWrdMax.SelectedIndex
    mintPhrMax = frm.cboPhrMax.SelectedIndex
    mblnPhrFirst = BlnOfChk(frm.chkPhrFirst)
    If gShow.SmartAudioComplex Then
      mblnPhrAfterWrd = BlnOfChk(frm.chkPhrAfterWrd)
    Else
      ' Simple mode always plays phrases right after their word item.
      mblnPhrAfterWrd = True
    End If

    mblnWrdForm = BlnOfChk(frm.chkWrdForm)
    mblnComment = BlnOfChk(frm.chkComment)
    mblnAddGenus = BlnOfChk(frm.chkAddGenus)
    mblnIncludeIfHalfMissing = BlnOfChk(frm.chkIncludeIfHalfMissing)
    ' Spelling is considered per language; only an entry language that is old Greek or old Hebrew
    ' gets a mode from cboSpell (0 OnlyConfusable, 1 AllLetters, 2 AllLettersAndAccents), all
    ' others keep None.
    For lang = 1 To 2
      meintSpellMode(lang) = clsGrammarInfos.menuSpellMode.None
      If BlnOfChk(frm.chkSpell) Then
        If vVF IsNot Nothing Then
          If vVF.Lang(lang) IsNot Nothing Then
            If vVF.Lang(lang).ISOLang IsNot Nothing Then
              If vVF.Lang(lang).ISOLang.IsOldGreek Or _
                 vVF.Lang(lang).ISOLang.IsOldHebrew Then

                Select Case frm.cboSpell.SelectedIndex
                  Case 0 : meintSpellMode(lang) = clsGrammarInfos.menuSpellMode.OnlyConfusable
                  Case 1 : meintSpellMode(lang) = clsGrammarInfos.menuSpellMode.AllLetters
                  Case 2 : meintSpellMode(lang) = clsGrammarInfos.menuSpellMode.AllLettersAndAccents
                  Case Else : UnexpectedCase("")
                End Select
              End If
            End If
          End If
        End If
      End If
    Next lang

    If gShow.SmartAudioComplex Then
      mblnFormatMP3 = BlnOfChk(frm.chkFormatMP3)
      mblnFormatWAV = BlnOfChk(frm.chkFormatWAV)
      mblnFormatTXT = BlnOfChk(frm.chkFormatTXT)
      mblnFormatLRC = BlnOfChk(frm.chkFormatLRC)
    Else
      mblnFormatMP3 = BlnOfChk(frm.chkSimpleFormatMP3)
      mblnFormatWAV = BlnOfChk(frm.chkSimpleFormatWAV)
      mblnFormatTXT = BlnOfChk(frm.chkSimpleFormatTXT)
      mblnFormatLRC = BlnOfChk(frm.chkSimpleFormatLRC)
    End If
    mblnWavStereo = BlnOfChk(frm.chkWavStereo)

    mstrPathMP3 = frm.txtPathMP3.Text
    mstrPathWAV = frm.txtPathWAV.Text
    mstrPathTXT = frm.txtPathTXT.Text
    mstrPathLRC = frm.txtPathLRC.Text
    ' In simple mode, unchecking the system box means sorting; sorting builds a fresh clsSys with
    ' no-repetition preferences, otherwise the learning system chosen in cboLearnSys is used.
    If gShow.SmartAudioComplex Then
      mblnUseSort = BlnOfOpt(frm.optUseSort)
    Else
      mblnUseSort = Not BlnOfChk(frm.chkSimpleUseSys)
    End If
    mblnMixAbf = BlnOfChk(frm.chkMixAbf)
    mblnRepeatIfNew = BlnOfChk(frm.chkRepeatIfNew)
    mblnRepeatIfLowValue = BlnOfChk(frm.chkRepeatIfLowValue)

    intSys = clsSysList.SysOfListIndex(clsSystems.menuType.Learn, frm.cboLearnSys.SelectedIndex)
    If mblnUseSort Then
      mSys = New clsSys()
      mSys.SetPrefsNoRepetition()
    Else
      mSys = vLearnSystems.ValidSys(intSys)
    End If
    mstrFileName = frm.FileNameResolved
    ' Starting running number for the first output file.
    mintNewFileNum = frm.mTxtFileNum.ToInt()
    mblnOneFile = BlnOfOpt(frm.optOneFile)
    msngFileDuration_min = frm.mTxtFileDuration.ToSng()
    meintMP3EncodingType = frm.MP3EncodingType()
    mintMP3BitRate = frm.MP3BitRate()
    meintMP3AlgorithmQuality = CType(frm.hsbMP3AlgorithmQuality.Value, clsMP3.menuAlgorithmQuality)
    meintMP3VBRQuality = CType(frm.hsbMP3VBRQuality.Value, clsMP3.menuVBRQuality)

    ' The background sound provider reads its own settings from the same form.
    mBackgroundSoundProvider.GetFromFrm(frm)
  End Sub


  ''' <summary>
  ''' Depends on the fields filled by GetFromFrm. Each failed check switches the form to the tab
  ''' concerned, shows a message and returns False. Preview runs skip the format and folder checks.
  ''' It may change mstrFileName by putting the running-number placeholder in front.
  ''' </summary>
  Friend Function IsValid(ByVal frm As uctSmartAudio, _
                          ByVal vblnForPreview As Boolean) As Boolean

    Dim msg As String

    Try
      ' Only complex mode has separate checkboxes here; in simple mode the combo always selects
      ' words, phrases or both.
      If gShow.SmartAudioComplex AndAlso Not (BlnOfChk(frm.chkWrd) Or BlnOfChk(frm.chkPhr)) Then
        frm.tabSmartAudio.SelectedTab = frm.tpgContent
        MsgBoxWithProgramTitle(Ty("Bitte aktivieren Sie mindestens eine der Optionen 'V+n{{keywords}}' und 'Sätze'!§05466§"))
        Return False
      End If

      ' Even with words or phrases on, every direction checkbox may be off, which would leave
      ' Start without anything to render.
      If Not (mblnUseSeqWrd(1) Or _
              mblnUseSeqWrd(2) Or _
              mblnUseSeqPhr(1) Or _
              mblnUseSeqPhr(2)) Then

        frm.tabSmartAudio.SelectedTab = frm.tpgContent
        MsgBoxWithProgramTitle(Ty("Bitte aktivieren Sie mindestens eine Abfolge!§05467§"))
        Return False
      End If

      If Not vblnForPreview Then
        If Not (mblnFormatMP3 Or _
                mblnFormatWAV Or _
                mblnFormatTXT Or _
                mblnFormatLRC) Then

          frm.tabSmartAudio.SelectedTab = frm.tpgFormat
          MsgBoxWithProgramTitle(Ty("Bitte aktivieren Sie mindestens eines der Ausgabeformate!§05468§"))
          Return False
        End If

        ' Folders are read from the form text boxes, and only formats that are switched on need
        ' one.
        If (mblnFormatMP3 And (String.IsNullOrEmpty(frm.txtPathMP3.Text))) Or _
           (mblnFormatWAV And (String.IsNullOrEmpty(frm.txtPathWAV.Text))) Or _
           (mblnFormatTXT And (String.IsNullOrEmpty(frm.txtPathTXT.Text))) Or _
           (mblnFormatLRC And (String.IsNullOrEmpty(frm.txtPathLRC.Text))) Then

          frm.tabSmartAudio.SelectedTab = frm.tpgFormat
          MsgBoxWithProgramTitle(Ty("Bitte geben Sie die Ausgabeordner für die gewählten Formate an!§05469§"))
          Return False
        End If
      End If

      If String.IsNullOrEmpty(mstrFileName) Then
        frm.tabSmartAudio.SelectedTab = frm.tpgFile
        MsgBoxWithProgramTitle(Ty("Bitte geben Sie einen Dateinamen für die Ausgabedatei(en) ein!§05470§"))
        Return False
      End If

      ' Split output needs the placeholder, or every file would get the same name. Answering Yes
      ' turns a name such as "Lesson" into "<1> Lesson"; No or Cancel returns False.
      If Not mblnOneFile Then
        If InStr(mstrFileName, mstrFILE_NAME_TAG_NUM_CODE) = 0 Then
          frm.tabSmartAudio.SelectedTab = frm.tpgFile
          msg = Ty("Der Dateiname muss den Platzhalter 'laufende Nummer' enthalten, damit die Ausgabe in mehrere Dateien aufgeteilt werden kann.§05471§") & vbNewLine & vbNewLine & _
                Ty("Soll der Platzhalter 'laufende Nummer' am Beginn des Dateinamens ergänzt werden?§05472§")
          If (MsgBoxWithProgramTitle(msg, MsgBoxStyle.YesNoCancel) <> MsgBoxResult.Yes) Then
            Return False
          End If

          mstrFileName = mstrFILE_NAME_TAG_NUM_CODE & " " & mstrFileName
        End If
      End If

    Catch excpt As Exception
    End Try

    Return True
  End Function


  ''' <summary>
  ''' Only sets the flag; Start, StartTreatAbf and StartCloseOutputFiles poll it between steps, so
  ''' the current file step finishes first.
  ''' </summary>
  Friend Sub Cancel()

    mblnCancel = True

  End Sub

  Friend ReadOnly Property WasCancelled() As Boolean
    Get
      Return mblnCancel
    End Get
  End Property

  ''' <summary>
  ''' Runs the whole production in phases: collect items for every selected entry, order and
  ''' optionally shuffle them, assign extra repetitions, run the box scheduler that renders items
  ''' into the output files, then close the last files and stop the background sound.
  ''' </summary>
  Friend Sub Start(ByVal vbgwSmartAudio As BackgroundWorker, _
                   ByVal vVF As clsVF, _
                   ByVal vSelection As clsSelection, _
                   ByVal vTrainResults As clsHashItems(Of clsTrainResult), _
                   ByVal vDirStyles As clsDirStyles, _
                   ByVal vWinOpt As clsWinOpt, _
                   ByVal vPreview As clsSmartAudioPreview, _
                   ByVal vchkShowMP3Compression As CheckBox, _
                   ByVal vstrPathDataTmp As String, _
                   ByVal vUser As clsUser)

    Dim intVoc As Integer
    Dim intLang As Integer
    Dim intOtherLang As Integer
    Dim intVocID As Integer
    Dim VEntry1 As clsVEntry
    Dim VEntry2 As clsVEntry
    Dim intFilePhr(2) As Integer
    Dim intIVLinOfPhr(2) As Integer
    Dim intVLin As Integer
    Dim intVLin2 As Integer
    Dim blnAnyLangOk As Boolean
    Dim AbfElem1 As clsSmartAudioAbf
    Dim AbfElemH As clsSmartAudioAbf
    Dim intAbfSelSeq As Integer
    Dim intMixAbf As Integer
    Dim intLast As Integer
    Dim Abf As clsSmartAudioAbf()
    Dim AbfElem As clsSmartAudioAbf
    Dim AbfElemH2 As clsSmartAudioAbf
    Dim drow As DataRow
    Dim intRepetitionCount As Integer
    Dim Tres As clsTrainResult
    Dim blnDurationSum_sec As Boolean
    Dim Ttodo As clsToAsk
    Dim blnBoxAnswerOK As Boolean
    Dim intAbfBox As Integer
    Dim intNextAbfBox As Integer
    Dim intExtraDelay As Integer
    Dim blnMovedUp As Boolean
    Dim intAbf As Integer
    Dim intAbf_1 As Integer
    Dim intAbf2 As Integer

    mblnCancel = False
    ' A new status object per run; AddAbf updates its counters, so it must exist before items are
    ' collected.
    mStatus = New clsSmartAudioStatus(vbgwSmartAudio)

    mStatus.mstrTask = Ty("Vorbereitung ...§05473§")
    mStatus.mdblProgress = 0
    mintNAbf = 0
    mStatus.mintNAbfWrd = 0
    mStatus.mintNAbfPhr = 0

    For intVoc = 1 To vSelection.Count
      If mblnCancel Then Exit For
      ' During collection, progress is the share of selected entries processed so far.
      mStatus.mdblProgress = (intVoc / vSelection.Count) * 100

      intVocID = vSelection.mItem(intVoc).mintVocID

      ' Entries whose ID is no longer in the vocabulary table are skipped.
      If Not GetEntry(vVF, intVocID) Then Continue For

      For intLang = 1 To 2
        intOtherLang = If(intLang = 1, 2, 1)

        VEntry1 = mVEntry(intLang)
        VEntry2 = mVEntry(intOtherLang)

        blnAnyLangOk = False

        '   Words
        If mblnUseSeqWrd(intLang) And VEntry1.mintNWrd > 0 Then
          AddAbf(New clsSmartAudioAbf(intVocID, intLang, False))
          blnAnyLangOk = True
        End If

        '   Phrases
        If mblnUseSeqPhr(intLang) Then
          ' Phrase lines are the lines from index mintNWrd up to mintNVLin - 1; intFilePhr counts
          ' the phrase items made for this start language so mintPhrMax can stop early.
          intFilePhr(intLang) = 0
          For intVLin = VEntry1.mintNWrd To VEntry1.mintNVLin - 1
            Select Case VEntry1.mVLin(intVLin).Type
              Case clsVLin.menuType.Normal, clsVLin.menuType.Form
                intFilePhr(intLang) = intFilePhr(intLang) + 1
                intIVLinOfPhr(intLang) = intVLin
                intIVLinOfPhr(intOtherLang) = -1
                ' The matching line in the other language is the first one with the same Num; if
                ' none is found, that index stays -1 and the other language contributes no audio
                ' to this phrase.
                For intVLin2 = VEntry2.mintNWrd To VEntry2.mintNVLin - 1
                  If VEntry2.mVLin(intVLin2).Num = VEntry1.mVLin(intVLin).Num Then
                    intIVLinOfPhr(intOtherLang) = intVLin2
                    Exit For
                  End If
                Next intVLin2
                ' blnAnyLangOk is passed as mblnWrdExists, so it is True only when a word item for
                ' this entry and start language was added just before.
                AddAbf(New clsSmartAudioAbf(intVocID, intLang, True, intIVLinOfPhr(1), intIVLinOfPhr(2), blnAnyLangOk))
                ' Example: mintPhrMax 2 and five phrase lines yield items for the first two Normal
                ' or Form lines only.
                If mintPhrMax > 0 Then
                  If intFilePhr(intLang) >= mintPhrMax Then
                    Exit For
                  End If
                End If
              Case Else
            End Select
          Next intVLin
        End If
      Next intLang

    Next intVoc

    ' A cancelled collection writes no output files.
    If mblnCancel Then Exit Sub

    ' Started before rendering so background sound can be mixed into every appended file.
    mBackgroundSoundProvider.Start(vVF, gMusic, gInstallInfo, vUser)

    mStatus.mstrTask = Ty("WAV-Dateien zusammenstellen ...§05474§")
    mStatus.mdblProgress = 0

    mstrOutputWavPathFile = ""
    mstrOutputTxtPathFile = ""
    mstrOutputLrcPathFile = ""
    mstrPreviewFileBase = ""

    With mStatus
      .msngOutputWavFileDuration_sec = 0
      .mlngOutputWavFileLength = 0
      .mlngOutputMP3FileLength = 0
      .mlngTotalWavFileLength = 0
      .mlngTotalMP3FileLength = 0
      .msngTotalDuration_sec = 0
      .mintNAbfWrdSkip = 0
      .mintNAbfPhrSkip = 0
    End With ' mStatus
    mStatus.Refresh()

    Ttodo = New clsToAsk()

    ' Abf receives the playing order: all start-language-1 items in collection order, then all
    ' start-language-2 items.
    ReDim Abf(mintNAbf)

    intLast = 0
    For intLang = 1 To 2
      For intAbf = 1 To mintNAbf
        AbfElem = mAbf(intAbf)
        If AbfElem.mintStartLang = intLang Then
          ' With mblnPhrAfterWrd these phrases are played by the word item's pass through mAbf, so
          ' keeping them here would play them twice.
          If (mblnPhrAfterWrd) And (AbfElem.mblnPhr) And (AbfElem.mblnWrdExists) Then
            Continue For ' dto. wird sonst doppelt aufgenommen
          End If
          intLast = intLast + 1
          Abf(intLast) = mAbf(intAbf)
        End If
      Next intAbf
    Next intLang

    ' Shuffles by swapping each position with a position drawn by RndInt over 1 to intLast.
    If mblnMixAbf Then
      For intAbf = 1 To intLast
        intMixAbf = RndInt(1, intLast)

        AbfElem1 = Abf(intAbf)
        Abf(intAbf) = Abf(intMixAbf)
        Abf(intMixAbf) = AbfElem1
      Next intAbf
    End If


    ' Extra repetitions are only assigned when a learning system is used and at least one of the
    ' repeat options is on.
    If mblnUseSort Then
      ' no preferences here (intern order guides), contained in the system only time prefs are important
    ElseIf mblnRepeatIfNew Or mblnRepeatIfLowValue Then
      For intAbf = 1 To intLast
        AbfElem1 = Abf(intAbf)
        ' The repetition count is the stored training result Value, or 0 when the entry row or its
        ' result is missing.
        drow = vVF.mdtabVoc.Rows.Find(AbfElem1.mintVocID)
        intRepetitionCount = 0
        If drow IsNot Nothing Then
          Tres = vTrainResults.ItemOfHash(clsVF.Hash(drow), False)
        Else
          Tres = Nothing
        End If
        If Tres IsNot Nothing Then intRepetitionCount = Tres.Value


        ' Count 0 (new) gives one extra pass when mblnRepeatIfNew is on. Otherwise the count is
        ' mapped to a colour category: 3 gives one extra pass, 4 or 5 give two, and 1 or 2 give
        ' none.
        Select Case intRepetitionCount
          Case 0
            If mblnRepeatIfNew Then
              AbfElem1.mintExtraRepetition = 1
            End If
          Case Else
            If mblnRepeatIfLowValue Then
              Select Case vDirStyles.CategoryOfVal(intRepetitionCount, vWinOpt.mshoFiltColorScale)
                Case 1, 2
                Case 3 : AbfElem1.mintExtraRepetition = 1
                Case 4, 5 : AbfElem1.mintExtraRepetition = 2
                Case Else
              End Select
            End If
        End Select
      Next intAbf
    End If

    ' Graph state counts items per box; index 0 holds items not yet fed into the scheduler.
    With mStatus.mGraphState
      .Clear()
      .mintVocCount(0) = intLast
      .mblnVisible = True
    End With ' mStatus.mGraphState
    intAbf_1 = 0
    intAbfSelSeq = 0
    Ttodo.Clear()
    ' Scheduler loop: when no entry is due, the next item from Abf is fed in as a new entry; once
    ' all are fed, gaps are removed to move the next delayed entry forward. The loop exits when
    ' every item is fed and the queue is empty.
    Do
      If Not Ttodo.HasLeadingEntry Then
        If intAbf_1 < intLast Then
          intAbf_1 = intAbf_1 + 1
          Ttodo.LeadingEntry = intAbf_1
          ' A negative box marks a new entry; Abs later turns it into box 1, matching the count
          ' moved from index 0 to index 1.
          Abf(intAbf_1).mintBox = -1 ' Neueinstieg

          With mStatus.mGraphState
            .mintVocCount(0) = .mintVocCount(0) - 1
            .mintVocCount(1) = .mintVocCount(1) + 1
          End With ' mStatus.mGraphState
        Else
          If Ttodo.IsEmpty Then Exit Do
          Ttodo.RemoveLeadingGaps()
        End If
      End If
      ' Gets the last rendered index so the queue can adjust before the leading entry is taken.
      Ttodo.PreventTwin(intAbfSelSeq)
      intAbf = Ttodo.LeadingEntry
      AbfElemH = Abf(intAbf)

      ' True when the item was rendered, False when it was skipped (no sequence, entry missing,
      ' missing audio or translation); this acts as the scheduler's answer.
      blnDurationSum_sec = StartTreatAbf(vVF, _
                                         AbfElemH, _
                                         vPreview, _
                                         vchkShowMP3Compression, _
                                         vstrPathDataTmp, _
                                         vUser)
      If mblnCancel Then Exit Do

      intAbfSelSeq = intAbf

      ' Phrases of the same entry and start language are played right after the word item,
      ' scanning the full mAbf list so the phrases left out of Abf still play. If any phrase
      ' plays, the word item counts as rendered even when the word part was skipped.
      If mblnPhrAfterWrd And Not AbfElemH.mblnPhr Then
        For intAbf2 = 1 To mintNAbf
          If Not mAbf(intAbf2).mblnPhr Then Continue For
          AbfElemH2 = mAbf(intAbf2)
          If AbfElemH2.mintVocID = AbfElemH.mintVocID And _
             AbfElemH2.mintStartLang = AbfElemH.mintStartLang Then

            blnMovedUp = StartTreatAbf(vVF, _
                                       AbfElemH2, _
                                       vPreview, _
                                       vchkShowMP3Compression, _
                                       vstrPathDataTmp, _
                                       vUser)
            If mblnCancel Then Exit Do
            If blnMovedUp Then
              If Not blnDurationSum_sec Then
                blnDurationSum_sec = True
              End If
            End If
          End If
        Next intAbf2
      End If
      blnBoxAnswerOK = (AbfElemH.mintBox < 0)
      ' Example: a new item has mintBox -1, so intAbfBox is 1.
      intAbfBox = System.Math.Abs(AbfElemH.mintBox)

      ' Rendered items with extra passes left use the wrong-answer rule WBox/WDelay and use up one
      ' pass; other rendered items use RBox/RDelay. Skipped items move past the last box with
      ' delay -1, so they are never queued again.
      If blnDurationSum_sec Then
        If AbfElemH.mintExtraRepetition > 0 Then
          AbfElemH.mintExtraRepetition = AbfElemH.mintExtraRepetition - 1
          intNextAbfBox = mSys.WBox(intAbfBox, False)
          intExtraDelay = CInt(mSys.WDelay(intAbfBox, False))
        Else
          intNextAbfBox = mSys.RBox(intAbfBox)
          intExtraDelay = CInt(mSys.RDelay(intAbfBox))
        End If
      Else
        intNextAbfBox = mSys.mintNBox + 1 ' outside box number -> unlearning
        intExtraDelay = -1
      End If

      With mStatus.mGraphState
        .mintVocCount(intAbfBox) = .mintVocCount(intAbfBox) - 1
        .mintVocCount(intNextAbfBox) = .mintVocCount(intNextAbfBox) + 1
      End With ' mStatus.mGraphState

      With AbfElemH
        .mintBox = intNextAbfBox
      End With ' AbfElemH
      ' A non-negative delay puts the item back into the queue that many steps ahead; with -1 it
      ' leaves the schedule.
      If intExtraDelay >= 0 Then
        Ttodo.DelayEntry(1, intExtraDelay, intAbf, genuTT.Super, 0)
      End If
      Ttodo.RemoveLeadingEntry()

      ' Progress follows how far the items have moved through the boxes.
      mStatus.mdblProgress = 100 * mStatus.mGraphState.Progress(mSys.mintNBox)
    Loop Until mblnCancel Or (Ttodo.IsEmpty And intAbf_1 >= intLast)
    mStatus.Refresh()

    ' Finishes whatever output file is still open, including encoding it to MP3.
    StartCloseOutputFiles(vPreview, _
                          vchkShowMP3Compression, _
                          vUser)

    mBackgroundSoundProvider.Finish()
  End Sub

  ''' <summary>
  ''' Appends an item and counts it as a word or phrase item in the status. Capacity grows by 1.5
  ''' with CInt rounding: 0 to 2 on the first add, then 4 on the third and 8 on the fifth.
  ''' </summary>
  Private Sub AddAbf(ByVal vNewAbf As clsSmartAudioAbf)

    mintNAbf = mintNAbf + 1
    With mStatus
      If vNewAbf.mblnPhr Then
        .mintNAbfPhr = .mintNAbfPhr + 1
      Else
        .mintNAbfWrd = .mintNAbfWrd + 1
      End If
    End With ' mStatus
    If mintNAbf > mintMAbf Then
      mintMAbf = CInt(mintNAbf * 1.5)
      ReDim Preserve mAbf(mintMAbf)
    End If

    mAbf(mintNAbf) = vNewAbf
  End Sub


  ''' <summary>
  ''' Loads both language entries of one vocabulary ID into mVEntry, disposing the previous ones
  ''' first. A missing row returns False and leaves the previous entries in place.
  ''' </summary>
  Private Function GetEntry(ByVal vVF As clsVF, _
                            ByVal vintVocID As Integer) As Boolean

    Dim drow As DataRow
    Dim intLang As Integer
    Dim strEntry As String

    drow = vVF.mdtabVoc.Rows.Find(vintVocID)
    If drow Is Nothing Then Return False

    For intLang = 1 To 2
      strEntry = vVF.VEntry(intLang, drow)
      If mVEntry(intLang) IsNot Nothing Then mVEntry(intLang).Dispose()
      mVEntry(intLang) = New clsVEntry(intLang, strEntry, True, True, True, True, vVF, -1, False, "")
    Next intLang

    Return True
  End Function


  ''' <summary>
  ''' Renders one item. It chooses the sequence for its kind and start language and measures missing
  ''' durations with a dry run. It then estimates the item's length and decides whether to skip it.
  ''' Before playing the sequence elements into the output, it opens new output files when needed.
  ''' Returns True only when the item was written.
  ''' </summary>
  Private Function StartTreatAbf(ByVal vVF As clsVF, _
                                 ByVal vAbf As clsSmartAudioAbf, _
                                 ByVal vPreview As clsSmartAudioPreview, _
                                 ByVal vchkShowMP3Compression As CheckBox, _
                                 ByVal vstrPathDataTmp As String, _
                                 ByVal vUser As clsUser) As Boolean

    Dim blnTexts As Boolean
    Dim blnTranslationNotIncludedCancel As Boolean
    Dim blnNewContent As Boolean
    Dim intSeqElem As Integer
    Dim SelSeq As clsSmartAudioSeq
    Dim SelSeqElem As clsSmartAudioSeqElem
    Dim fltSilenceDuration_sec As Single
    Dim intLang As Integer
    Dim intAbfI As Integer
    Dim strFile As String
    Dim strFileNew As String
    Dim strPathNew As String

    If vAbf.mblnPhr Then
      SelSeq = mSelSeqPhr(vAbf.mintStartLang)
    Else
      SelSeq = mSelSeqWrd(vAbf.mintStartLang)
    End If
    If SelSeq Is Nothing Then Return False

    If Not GetEntry(vVF, vAbf.mintVocID) Then Return False

    ' Measuring calls StartTreatAbfLang with vblnAddToFile False, so durations are summed without
    ' writing anything; only languages used by the sequence are measured.
    If vAbf.DurationUnknown Then
      For intLang = 1 To 2
        If Not SelSeq.LangUsed(intLang) Then Continue For
        vAbf.msngDuration_sec(intLang) = StartTreatAbfLang(vVF, _
                                                           vAbf, _
                                                           intLang, _
                                                           False, _
                                                           Nothing, _
                                                           vPreview, _
                                                           vstrPathDataTmp, _
                                                           vUser)
        ' Update in FullList
        For intAbfI = 1 To mintNAbf
          ' Similar items share the measured duration, so they do not have to be measured again.
          If mAbf(intAbfI).IsSimilarTo(vAbf) Then
            mAbf(intAbfI).msngDuration_sec(intLang) = vAbf.msngDuration_sec(intLang)
          End If
        Next intAbfI
      Next intLang
    End If

    blnNewContent = False
    blnTranslationNotIncludedCancel = False
    fltSilenceDuration_sec = 0


    ' Estimate pass. Example: sequence Lang1, PauseMid 2, Lang2, SilencePost 0.5 on language 2,
    ' with durations 1.2 and 1.6, gives 1.2 + 2 + 1.6 + 0.5 × 1.6 = 5.6 seconds.
    For intSeqElem = 1 To SelSeq.mintNElem
      SelSeqElem = SelSeq.mElem(intSeqElem)
      If Not SelSeqElem.mblnUsed Then Continue For

      Select Case SelSeqElem.meintType
        Case clsSmartAudioSeqElem.menuType.Lang1, clsSmartAudioSeqElem.menuType.Lang2
          fltSilenceDuration_sec = fltSilenceDuration_sec + vAbf.msngDuration_sec(SelSeqElem.mintLang)
          ' Duration 0 means no audio for that language. If translation is allowed and
          ' half-missing items are not wanted, the item is skipped. Otherwise it is skipped only
          ' when both languages lack audio.
          If vAbf.msngDuration_sec(SelSeqElem.mintLang) = 0 Then
            If (vVF.AllowTranslation) And (Not mblnIncludeIfHalfMissing) Then
              blnTranslationNotIncludedCancel = True
              Exit For
            Else
              If (vAbf.msngDuration_sec(1) = 0) And _
                 (vAbf.msngDuration_sec(2) = 0) Then

                ' This entry will be skipped -> no translation and none of the languages provides an audio version
                blnTranslationNotIncludedCancel = True
                Exit For
              Else
                Continue For
              End If
            End If
          End If
        Case clsSmartAudioSeqElem.menuType.SilencePre, clsSmartAudioSeqElem.menuType.SilencePost
          fltSilenceDuration_sec = fltSilenceDuration_sec + (SelSeqElem.msngValue * vAbf.msngDuration_sec(SelSeqElem.mintLang))

        Case clsSmartAudioSeqElem.menuType.PauseMid, clsSmartAudioSeqElem.menuType.PauseEnd
          fltSilenceDuration_sec = fltSilenceDuration_sec + SelSeqElem.msngValue

        Case Else
      End Select
    Next intSeqElem

    ' Skipped items are counted per kind for the status display.
    If blnTranslationNotIncludedCancel Then
      If vAbf.mblnPhr Then
        mStatus.mintNAbfPhrSkip = mStatus.mintNAbfPhrSkip + 1
      Else
        mStatus.mintNAbfWrdSkip = mStatus.mintNAbfWrdSkip + 1
      End If
      Return False
    End If

    ' Rollover only applies when the current file already has content, so an item is never split.
    ' Example: 570 s recorded plus a 45 s item gives 10.25 minutes, so with a 10-minute limit a
    ' new file starts.
    If Not mblnOneFile Then
      If mStatus.msngOutputWavFileDuration_sec > 0 Then
        blnNewContent = ((mStatus.msngOutputWavFileDuration_sec + fltSilenceDuration_sec) / 60 > msngFileDuration_min)
      End If
    End If

    ' New files are needed when any enabled output is not open yet, when a preview has no file
    ' yet, or on rollover; the previous files are closed first.
    If ((mblnFormatMP3 Or mblnFormatWAV) And (String.IsNullOrEmpty(mstrOutputWavPathFile))) Or _
       (mblnFormatTXT And (String.IsNullOrEmpty(mstrOutputTxtPathFile))) Or _
       (mblnFormatLRC And (String.IsNullOrEmpty(mstrOutputLrcPathFile))) Or _
       (Not vPreview Is Nothing) And (mstrPreviewFileBase = "") Or _
       blnNewContent Then

      StartCloseOutputFiles(vPreview, _
                            vchkShowMP3Compression, _
                            vUser)
      mStatus.msngOutputWavFileDuration_sec = 0
      mStatus.mlngOutputWavFileLength = 0
      mStatus.Refresh()
      ' Tries running numbers until no enabled target folder (checked WAV, MP3, TXT, LRC) holds a
      ' file of that name. Without the placeholder the name cannot change, so the run is cancelled
      ' with a message.
      Do ' loop while file exist
        strFile = DataStrDigits(mintNewFileNum, mintFILE_NAME_TAG_NUM_LEN, True)
        strFileNew = SReplace(mstrFileName, mstrFILE_NAME_TAG_NUM_CODE, strFile, False)

        If mblnFormatWAV AndAlso FileExists(mstrPathWAV, strFileNew & mstrSUFFIX_WAV) Then
          strPathNew = mstrPathWAV
          strFileNew = strFileNew & mstrSUFFIX_WAV
        ElseIf mblnFormatMP3 AndAlso FileExists(mstrPathMP3, strFileNew & mstrSUFFIX_MP3) Then
          strPathNew = mstrPathMP3
          strFileNew = strFileNew & mstrSUFFIX_MP3
        ElseIf mblnFormatTXT AndAlso FileExists(mstrPathTXT, strFileNew & mstrSUFFIX_TXT) Then
          strPathNew = mstrPathTXT
          strFileNew = strFileNew & mstrSUFFIX_TXT
        ElseIf mblnFormatLRC AndAlso FileExists(mstrPathLRC, strFileNew & mstrSUFFIX_LRC) Then
          strPathNew = mstrPathLRC
          strFileNew = strFileNew & mstrSUFFIX_LRC
        Else
          Exit Do
        End If

        If InStr(mstrFileName, mstrFILE_NAME_TAG_NUM_CODE) = 0 Then
          Dim strMsg As String = Ty("Die Zieldatei '~1' existiert bereits im Ordner '~2'. Bitte ändern Sie die Einstellungen in der Registerkarte 'Dateiname(n)', indem Sie z.B. den Platzhalter <fortlaufende Nummer> in den Dateinamen einfügen.§07737§")
          MsgBoxWithProgramTitle(Tx(strMsg, strFileNew, strPathNew))
          mblnCancel = True
          Return False
        End If
        mintNewFileNum = mintNewFileNum + 1
      Loop
      ' The status shows the folder of the first enabled format in the order MP3, WAV, TXT, LRC.
      mStatus.mstrFile = strFileNew
      If mblnFormatMP3 Then
        mStatus.mstrPath = mstrPathMP3
      ElseIf mblnFormatWAV Then
        mStatus.mstrPath = mstrPathWAV
      ElseIf mblnFormatTXT Then
        mStatus.mstrPath = mstrPathTXT
      ElseIf mblnFormatLRC Then
        mStatus.mstrPath = mstrPathLRC
      End If
      If mblnFormatWAV Or mblnFormatMP3 Then
        ' The WAV is built in the temporary data folder; StartCloseOutputFiles later encodes it to
        ' MP3 and moves or deletes it.
        mstrOutputWavPathFile = PathAndFile(vstrPathDataTmp, strFileNew & mstrSUFFIX_WAV)
        If FileExists(mstrOutputWavPathFile) Then
          SecureKill(mstrOutputWavPathFile)
        End If
        mOutputWavFile = New clsWavFile(mstrOutputWavPathFile, mintOUTPUT_WAV_SAMPLES_PER_SEC, mshoOUTPUT_WAV_BITS_PER_SAMPLE, mblnWavStereo, False)
      End If
      If mblnFormatTXT Then
        mstrOutputTxtPathFile = PathAndFile(mstrPathTXT, strFileNew & mstrSUFFIX_TXT)
        CreateDirTree(mstrOutputTxtPathFile, True)
        ' FileMode.Create overwrites an existing file of that name, and FileShare.None keeps it
        ' locked while written.
        mfstOutputTxtFile = New FileStream(mstrOutputTxtPathFile, FileMode.Create, FileAccess.Write, FileShare.None)
        mswrOutputTxtFile = New StreamWriter(mfstOutputTxtFile, Encoding.Unicode)
      End If
      If mblnFormatLRC Then
        mstrOutputLrcPathFile = PathAndFile(mstrPathLRC, strFileNew & mstrSUFFIX_LRC)
        CreateDirTree(mstrOutputLrcPathFile, True)
        mfstOutputLrcFile = New FileStream(mstrOutputLrcPathFile, FileMode.Create, FileAccess.Write, FileShare.None)
        mswrOutputLrcFile = New StreamWriter(mfstOutputLrcFile, mencLRC)
      End If
      If Not vPreview Is Nothing Then
        mstrPreviewFileBase = strFileNew
        ' The preview file records the total duration so far as its starting offset.
        vPreview.Add(New clsSmartAudioPreviewFile(strFileNew, mStatus.msngTotalDuration_sec))
      End If
      ' Raised after opening, so the next rollover starts with the following number.
      mintNewFileNum = mintNewFileNum + 1
    End If


    ' Render pass in sequence order; blnTexts puts a "=" line into the TXT output between two
    ' language parts of the item.
    blnTexts = False
    For intSeqElem = 1 To SelSeq.mintNElem
      SelSeqElem = SelSeq.mElem(intSeqElem)
      If Not SelSeqElem.mblnUsed Then Continue For

      Select Case SelSeqElem.meintType
        Case clsSmartAudioSeqElem.menuType.Lang1, clsSmartAudioSeqElem.menuType.Lang2
          If (blnTexts) And (mblnFormatTXT) Then mswrOutputTxtFile.WriteLine("=")
          ' The element's msngValue is passed as the volume factor for the language audio.
          StartTreatAbfLang(vVF, _
                            vAbf, _
                            SelSeqElem.mintLang, _
                            True, _
                            SelSeqElem, _
                            vPreview, _
                            vstrPathDataTmp, _
                            vUser, _
                            SelSeqElem.msngValue)

          blnTexts = True

        Case clsSmartAudioSeqElem.menuType.SilencePre, clsSmartAudioSeqElem.menuType.SilencePost
          ' Silence scaled by the measured duration of the element's language, matching the
          ' estimate pass.
          StartAddSilence(SelSeqElem.msngValue * vAbf.msngDuration_sec(SelSeqElem.mintLang), _
                          SelSeqElem, _
                          vPreview)

        Case clsSmartAudioSeqElem.menuType.PauseMid, clsSmartAudioSeqElem.menuType.PauseEnd
          StartAddSilence(SelSeqElem.msngValue, _
                          SelSeqElem, _
                          vPreview)

        Case Else
      End Select
    Next intSeqElem

    ' Ends the item's block in the TXT output.
    If mblnFormatTXT Then mswrOutputTxtFile.WriteLine("----------")

    Return True
  End Function

  Private Function StartTreatAbfLang(ByVal vVF As clsVF, _
                                     ByVal vAbf As clsSmartAudioAbf, _
                                     ByVal vintLang As Integer, _
                                     ByVal vblnAddToFile As Boolean, _
                                     ByVal vElem As clsSmartAudioSeqElem, _
                                     ByVal vPreview As clsSmartAudioPreview, _
                                     ByVal vstrPathDataTmp As String, _
                                     ByVal vUser As clsUser, _
                                     Optional ByVal vsngVolumeFac As Single = 1) As Single

    Dim blnAdd As Boolean
    Dim VEntry As clsVEntry
    Dim intVLinFrom As Integer
    Dim intVLinTo As Integer
    Dim intVLin As Integer
    Dim VLin As clsVLin
    Dim blnNew As Boolean
    Dim fltDurationSum_sec As Single

    Dim intCountWrds As Integer
    Dim intMaxWrds As Integer

    VEntry = mVEntry(vintLang)
    With VEntry
      If vAbf.mblnPhr Then
        intVLinFrom = vAbf.mintIVLinOfPhr(vintLang)
        intVLinTo = intVLinFrom
        intMaxWrds = 0
      Else
        intVLinFrom = 0
        intVLinTo = .mintNWrd - 1
        intMaxWrds = mintWrdMax
      End If
      ' Returns 0 before any audio is touched, which the caller reads as "no audio in this
      ' language".
      If intVLinTo < 0 Then Return 0

      ' Loop positions are mapped to actual line indices through clsFillInTablePosSeq before a
      ' line is read.
      Dim cVLinFillPosGap As New clsFillInTablePosSeq(VEntry, vVF)
      Dim intVLinI As Integer
      fltDurationSum_sec = 0
      intCountWrds = 0
      For intVLinI = intVLinFrom To intVLinTo
        intVLin = cVLinFillPosGap.mintVLinOfIndex(intVLinI)
        VLin = .mVLin(intVLin)
        If vAbf.mblnPhr Then
          blnAdd = True
        Else
          ' For word items, forms and comments are included only when their options are on; phrase
          ' lines are always included.
          Select Case VLin.Type
            Case clsVLin.menuType.Normal : blnAdd = True
            Case clsVLin.menuType.Form : blnAdd = mblnWrdForm
            Case clsVLin.menuType.Comment : blnAdd = mblnComment
            Case clsVLin.menuType.GeneralComment : blnAdd = mblnComment
            Case Else
              UnexpectedCase("")
              blnAdd = False
          End Select
        End If
        If Not blnAdd Then Continue For
        ' Lines without audio media are skipped, and they do not count toward mintWrdMax.
        If Not VLin.mVMeds.HasAud Then Continue For

        blnNew = StartTreatVLin(VLin, vVF, vAbf, vintLang, vblnAddToFile, vElem, vPreview, vsngVolumeFac, fltDurationSum_sec, vstrPathDataTmp, vUser)
        ' Only word lines whose main audio was processed count. Example: mintWrdMax 2 stops after
        ' the second audible word line even if more follow.
        If (blnNew) And (Not vAbf.mblnPhr) Then
          intCountWrds = intCountWrds + 1
          If intMaxWrds > 0 And intCountWrds >= intMaxWrds Then
            Exit For
          End If
        End If

        ' In verb tables, a comment line gets an extra 1.5 s pause when forms and comments are on.
        ' It is also counted during measuring so estimates match the written length.
        If vVF.IsLKGVerbTables And (VLin.Type = clsVLin.menuType.Comment) And mblnWrdForm And mblnComment Then
          If (vblnAddToFile) Then StartAddSilence(1.5F, Nothing, Nothing)
          fltDurationSum_sec += 1.5F
        End If
      Next intVLinI

    End With ' VEntry

    Return fltDurationSum_sec

  End Function

  ''' <summary>
  ''' Handles one line. It fetches its PCM audio and inserts the inter-line pause if the line is not
  ''' the first. It then adds grammar audio before the main file, the main file with its caption,
  ''' and grammar audio after it. Without grammar infos, it may append gender keyword audio. Returns
  ''' whether the main file was processed.
  ''' </summary>
  Private Function StartTreatVLin(ByVal vVLin As clsVLin, _
                                  ByVal vVF As clsVF, _
                                  ByVal vAbf As clsSmartAudioAbf, _
                                  ByVal vintLang As Integer, _
                                  ByVal vblnAddToFile As Boolean, _
                                  ByVal vElem As clsSmartAudioSeqElem, _
                                  ByVal vPreview As clsSmartAudioPreview, _
                                  ByVal vsngVolumeFac As Single, _
                                  ByRef rsngDurationSum_sec As Single, _
                                  ByVal vstrPathDataTmp As String, _
                                  ByVal vUser As clsUser) As Boolean

    Dim blnWrdSingular As Boolean
    Dim blnWrdPlural As Boolean
    Dim blnStartTreatFileOk As Boolean = False
    Dim ISOLang As clsISOLang
    Dim GrammarResList As clsGrammarInfoResults
    Dim GIResListItem As clsGrammarInfoResultListItem
    Dim GrammarResList2 As clsGrammarInfoResultList
    Dim RTF As clsRTF
    Dim ponZeichen As Integer
    Dim intCh As Integer
    Dim intSty As Integer
    Dim i As Integer

    ' The audio file is looked up by the text of the first element of the line's first media type,
    ' converted to PCM in the temporary folder.
    Dim strPF As String = vVF.mMediaSources(vintLang)(genuMT.Aud).GetFile(vVLin.mVMeds.mType(0).mElem(0).mstrText, _
                                                                          vstrPathDataTmp, _
                                                                          clsMediaTypeSources.menuAudioFormat.MustBePCM, _
                                                                          Nothing, _
                                                                          clsMediaTypeSources.menuAllowSources.All)
    If String.IsNullOrEmpty(strPF) Then Return blnStartTreatFileOk

    mStatus.mstrEntry = vVF.StysCommon.VocCapt(vVLin.mstrText, _
                                               vVF.Lang(vintLang).ISOLang, _
                                               TriState.UseDefault, _
                                               True)

    ' The main file is opened here so a bad header ends the line before any pause or grammar audio
    ' is added.
    Dim WavFile As New clsWavFile(strPF, False, False)
    If Not WavFile.mblnHeaderLoaded Then
      WavFile.Close()
      WavFile.Dispose(True)
      Return blnStartTreatFileOk
    End If

    ' The sum is still 0 for the first line of a part, so pauses fall only between lines. Example:
    ' three 1.0 s lines give 1.0 + 0.1 + 1.0 + 0.1 + 1.0 = 3.3 s.
    If rsngDurationSum_sec > 0 Then
      If vblnAddToFile Then StartAddSilence(msngSILENCE_BETWEEN_WRDS_sec, Nothing, vPreview)
      rsngDurationSum_sec = rsngDurationSum_sec + msngSILENCE_BETWEEN_WRDS_sec
    End If

    GrammarResList = Nothing
    If gAccess.GrammarInfos Then
      If gGrammarInfos IsNot Nothing Then
        Dim TargetISOLang As clsISOLang
        TargetISOLang = Nothing
        If vVF.TargetGroup IsNot Nothing Then
          TargetISOLang = vVF.TargetGroup.ISOLang
        End If
        ' 3 - vintLang selects the other language: 1 gives 2 and 2 gives 1.
        GrammarResList = gGrammarInfos.CompileAudio(vVLin, _
                                                    vVF.StysCommon, _
                                                    vVF.Lang(vintLang).ISOLang, _
                                                    vVF.Lang(3 - vintLang).ISOLang, _
                                                    TargetISOLang, _
                                                    clsMediaTypeSources.menuAudioFormat.MustBePCM, _
                                                    Nothing, _
                                                    vUser, _
                                                    meintSpellMode(vintLang))
      End If
    End If
    ' List1 items play before the main audio and List2 items after it, captioned with the
    ' abbreviation used. Their results are ignored, and they are kept out of the TXT output.
    If GrammarResList IsNot Nothing Then
      If GrammarResList.HasList1Items Then
        GrammarResList2 = GrammarResList.mList1
        For i = 0 To GrammarResList2.mintNItem - 1
          GIResListItem = GrammarResList2.mItem(i)
          If Not String.IsNullOrEmpty(GIResListItem.mstrAudioPF) Then
            StartTreatFile(GIResListItem.mstrAudioPF, _
                         Nothing, _
                         GIResListItem.mstrAbbrevUsed, _
                         vVLin, _
                         vVF, _
                         vAbf, _
                         vintLang, _
                         vblnAddToFile, _
                         vElem, _
                         vPreview, _
                         vsngVolumeFac, _
                         rsngDurationSum_sec, _
                         True)
          End If
        Next i
      End If
    End If

    ' The caption stays Nothing unless a text output or preview needs it, so measuring runs skip
    ' the AutoText work.
    Dim strSSs(0) As String

    If vblnAddToFile And (mblnFormatTXT Or mblnFormatLRC Or (Not vPreview Is Nothing)) Then
      strSSs = vVF.mAutoTexts(vintLang).AutoText(vVLin.IsPhr, clsAutoText.menuAutoType.Aud).Result(vVLin.mstrText, vVF.Stys)
    End If


    blnStartTreatFileOk = StartTreatFile(strPF, _
                         WavFile, _
                         strSSs(0), _
                         vVLin, _
                         vVF, _
                         vAbf, _
                         vintLang, _
                         vblnAddToFile, _
                         vElem, _
                         vPreview, _
                         vsngVolumeFac, _
                         rsngDurationSum_sec, _
                         False)

    If GrammarResList IsNot Nothing Then
      If GrammarResList.HasList2Items Then
        GrammarResList2 = GrammarResList.mList2
        For i = 0 To GrammarResList2.mintNItem - 1
          GIResListItem = GrammarResList2.mItem(i)
          If Not String.IsNullOrEmpty(GIResListItem.mstrAudioPF) Then
            StartTreatFile(GIResListItem.mstrAudioPF, _
                         Nothing, _
                         GIResListItem.mstrAbbrevUsed, _
                         vVLin, _
                         vVF, _
                         vAbf, _
                         vintLang, _
                         vblnAddToFile, _
                         vElem, _
                         vPreview, _
                         vsngVolumeFac, _
                         rsngDurationSum_sec, _
                         True)
          End If
        Next i
      End If
    End If


    ' Gender keywords are only added when grammar infos are unavailable, the genus option is on
    ' and the audio language is Romance.
    If gAccess.GrammarInfos Then
      Return blnStartTreatFileOk
    Else
      If Not mblnAddGenus Then Return blnStartTreatFileOk

      ISOLang = vVF.UseMediaColls(genuMT.Aud, vintLang)
      If Not ISOLang.IsRomanceLanguage Then Return blnStartTreatFileOk

      RTF = New clsRTF()
      With RTF
        .Clear()
        .FromVocFormat(vVLin.mstrText, "", False, True, vVF.Stys)
        .Trim()
        ' Walks back from the end while characters have a style with mblnAutoAudDel; ponZeichen
        ' ends at the first such trailing character, or at Len + 1 when the last character lacks
        ' that style.
        ponZeichen = Len(.mstrText) + 1
        For intCh = Len(.mstrText) To 1 Step -1
          intSty = vVF.Stys.ValidStyInd(AscW(Mid(.mstrSty, intCh, 1)))
          With vVF.Stys.mSty(intSty)
            If Not .mblnAutoAudDel Then Exit For
          End With
          ponZeichen = intCh
        Next intCh
      End With ' RTF
      If ponZeichen > Len(RTF.mstrText) Then Return blnStartTreatFileOk

      blnWrdSingular = False
      blnWrdPlural = False
      ' The trimmed, lower-cased tail is matched against fixed tags. "m"-type tags set
      ' blnWrdSingular, "f"-type tags set blnWrdPlural, and mixed tags set both. Any other tail
      ' ends here.
      Select Case LCase(Trim(Mid(RTF.mstrText, ponZeichen)))
        Case "m" : blnWrdSingular = True
        Case "(m)" : blnWrdSingular = True
        Case "mpl" : blnWrdSingular = True
        Case "(mpl)" : blnWrdSingular = True
        Case "m, sg" : blnWrdSingular = True
        Case "(m, sg)" : blnWrdSingular = True
        Case "m, pl" : blnWrdSingular = True
        Case "(m, pl)" : blnWrdSingular = True
        Case "m, pl." : blnWrdSingular = True
        Case "(m, pl.)" : blnWrdSingular = True
        Case "m, sing" : blnWrdSingular = True
        Case "(m, sing)" : blnWrdSingular = True
        Case "n-m" : blnWrdSingular = True
        Case "f" : blnWrdPlural = True
        Case "(f)" : blnWrdPlural = True
        Case "fpl" : blnWrdPlural = True
        Case "(fpl)" : blnWrdPlural = True
        Case "f, sg" : blnWrdPlural = True
        Case "(f, sg)" : blnWrdPlural = True
        Case "f, pl" : blnWrdPlural = True
        Case "(f, pl)" : blnWrdPlural = True
        Case "f, pl." : blnWrdPlural = True
        Case "(f, pl.)" : blnWrdPlural = True
        Case "f, sing" : blnWrdPlural = True
        Case "(f, sing)" : blnWrdPlural = True
        Case "n-f" : blnWrdPlural = True
        Case "m/f" : blnWrdSingular = True : blnWrdPlural = True
        Case "(m/f)" : blnWrdSingular = True : blnWrdPlural = True
        Case "m, f" : blnWrdSingular = True : blnWrdPlural = True
        Case "(m, f)" : blnWrdSingular = True : blnWrdPlural = True
        Case "(m/f) (ugs.)" : blnWrdSingular = True : blnWrdPlural = True
        Case "n-m/f" : blnWrdSingular = True : blnWrdPlural = True
        Case Else : Return blnStartTreatFileOk
      End Select

      Dim strGrammarKeywords() As String
      strGrammarKeywords = Nothing
      ' Both flags give the masculine keyword first, then the feminine one.
      If ISOLang.IsFrench Then
        If blnWrdSingular And blnWrdPlural Then
          strGrammarKeywords = {mstrGRAMMAR_FRA_M, mstrGRAMMAR_FRA_F}
        ElseIf blnWrdSingular Then
          strGrammarKeywords = {mstrGRAMMAR_FRA_M}
        ElseIf blnWrdPlural Then
          strGrammarKeywords = {mstrGRAMMAR_FRA_F}
        End If
      ElseIf ISOLang.IsItalian Then
        If blnWrdSingular And blnWrdPlural Then
          strGrammarKeywords = {mstrGRAMMAR_ITA_M, mstrGRAMMAR_ITA_F}
        ElseIf blnWrdSingular Then
          strGrammarKeywords = {mstrGRAMMAR_ITA_M}
        ElseIf blnWrdPlural Then
          strGrammarKeywords = {mstrGRAMMAR_ITA_F}
        End If
      ElseIf ISOLang.IsSpanish Then
        If blnWrdSingular And blnWrdPlural Then
          strGrammarKeywords = {mstrGRAMMAR_SPA_M, mstrGRAMMAR_SPA_F}
        ElseIf blnWrdSingular Then
          strGrammarKeywords = {mstrGRAMMAR_SPA_M}
        ElseIf blnWrdPlural Then
          strGrammarKeywords = {mstrGRAMMAR_SPA_F}
        End If
      Else
        UnexpectedCase("")
      End If
      ' Each keyword is played as its own audio file from the same media source; the loop stops at
      ' the first keyword without a file or one that fails to open.
      If strGrammarKeywords IsNot Nothing Then
        If strGrammarKeywords.Length > 0 Then
          For Each strKeyword As String In strGrammarKeywords
            strPF = vVF.mMediaSources(vintLang)(genuMT.Aud).GetFile(strKeyword, _
                                                                    vstrPathDataTmp, _
                                                                    clsMediaTypeSources.menuAudioFormat.MustBePCM, _
                                                                    Nothing, _
                                                                    clsMediaTypeSources.menuAllowSources.All)
            If String.IsNullOrEmpty(strPF) Then Exit For

            If Not StartTreatFile(strPF, _
                                 Nothing, _
                                 strKeyword, _
                                 vVLin, _
                                 vVF, _
                                 vAbf, _
                                 vintLang, _
                                 vblnAddToFile, _
                                 vElem, _
                                 vPreview, _
                                 vsngVolumeFac, _
                                 rsngDurationSum_sec, _
                                 True) Then

              Exit For
            End If
          Next strKeyword
        End If
      End If
    End If

    Return blnStartTreatFileOk
  End Function

  ''' <summary>
  ''' Plays or measures one audio file. When vblnAddToFile is set it appends the audio with volume
  ''' and background sound to the output WAV. It also writes the TXT caption (not for grammar
  ''' items), an LRC line and a preview element. The duration is always added to the running sum and
  ''' the file is closed.
  ''' </summary>
  Private Function StartTreatFile(ByVal vstrPathFile As String, _
                                  ByVal vWavFile As clsWavFile, _
                                  ByVal vstrCaption As String, _
                                  ByVal vVLin As clsVLin, _
                                  ByVal vVF As clsVF, _
                                  ByVal vAbf As clsSmartAudioAbf, _
                                  ByVal vintLang As Integer, _
                                  ByVal vblnAddToFile As Boolean, _
                                  ByVal vElem As clsSmartAudioSeqElem, _
                                  ByVal vPreview As clsSmartAudioPreview, _
                                  ByVal vsngVolumeFac As Single, _
                                  ByRef rsngDurationSum_sec As Single, _
                                  ByVal vblnIsGrammarInfo As Boolean) As Boolean

    If vWavFile Is Nothing Then
      vWavFile = New clsWavFile(vstrPathFile, False, False)
      If Not vWavFile.mblnHeaderLoaded Then
        vWavFile.Close()
        vWavFile.Dispose(True)
        Return False
      End If
    End If

    If vblnAddToFile Then
      ' Captured before appending so the LRC timestamp marks where this caption starts.
      Dim sngOutputWavFileDuration_sec_Start As Single = mStatus.msngOutputWavFileDuration_sec
      If mblnFormatWAV Or mblnFormatMP3 Then
        ' The volume is only lowered, never raised; measuring calls use the default factor 1.
        If vsngVolumeFac < 1 Then vWavFile.ReduceVolume(vsngVolumeFac)
        mBackgroundSoundProvider.AddSoundTo(vWavFile)
        mOutputWavFile.AppendFile(vWavFile)
        mStatus.msngOutputWavFileDuration_sec = mStatus.msngOutputWavFileDuration_sec + vWavFile.Duration
        mStatus.msngTotalDuration_sec = mStatus.msngTotalDuration_sec + vWavFile.Duration
        mStatus.mlngOutputWavFileLength = mOutputWavFile.mlngDataEnd
        mStatus.Refresh()
      ElseIf Not vPreview Is Nothing Then
        mStatus.msngOutputWavFileDuration_sec = mStatus.msngOutputWavFileDuration_sec + vWavFile.Duration
        mStatus.msngTotalDuration_sec = mStatus.msngTotalDuration_sec + vWavFile.Duration
      End If

      If mblnFormatTXT Or mblnFormatLRC Or Not vPreview Is Nothing Then

        If (mblnFormatTXT) And (Not vblnIsGrammarInfo) Then
          mswrOutputTxtFile.WriteLine(vstrCaption)
        End If
        If mblnFormatLRC Then
          mswrOutputLrcFile.WriteLine(LrcTime(sngOutputWavFileDuration_sec_Start) & vstrCaption)

        End If

        If Not vPreview Is Nothing Then
          vPreview.Add(New clsSmartAudioPreviewElem(vPreview.LastFile, _
                                                    vElem, _
                                                    vWavFile.Duration, _
                                                    vstrCaption, _
                                                    vAbf.mintVocID, _
                                                    vintLang, _
                                                    vVLin.Description("")))
        End If
      End If

    End If

    ' Counted even when nothing is written, which makes the same path serve measuring.
    rsngDurationSum_sec = rsngDurationSum_sec + vWavFile.Duration


    vWavFile.Close()
    vWavFile.Dispose(True)

    Return True
  End Function

  ''' <summary>
  ''' Formats seconds as an LRC timestamp, truncating to hundredths. Example: 75.456 s gives 7545
  ''' hundredths, so minutes (7545 \ 60) \ 100 = 1, seconds (7545 \ 100) Mod 60 = 15 and hundredths
  ''' 45.
  ''' </summary>
  Private Function LrcTime(ByVal vsngTime_sec As Single) As String

    Dim intCentiSecs As Integer
    Dim strMin As String
    Dim strSec As String
    Dim strCentiSec As String

    intCentiSecs = CInt(Int(vsngTime_sec * 100))
    strMin = DataStrDigits(intCentiSecs \ 60 \ 100, 2, True)
    strSec = DataStrDigits((intCentiSecs \ 100) Mod (60), 2, True)
    strCentiSec = DataStrDigits(intCentiSecs Mod 100, 2, True)
    LrcTime = Tx("[~1:~2.~3]", strMin, strSec, strCentiSec)
  End Function

  ''' <summary>
  ''' Adds a pause to the open output, or background sound while the provider is active. The pause
  ''' time counts only for audio formats or a preview. A preview element is added only when a
  ''' sequence element is given, so pauses between lines are not listed.
  ''' </summary>
  Friend Sub StartAddSilence(ByVal vsngDuration_sec As Single, _
                             ByVal vElem As clsSmartAudioSeqElem, _
                             ByVal vPreview As clsSmartAudioPreview)

    Dim WavFile As clsWavFile

    If mblnFormatMP3 Or mblnFormatWAV Or Not vPreview Is Nothing Then
      mStatus.msngOutputWavFileDuration_sec = mStatus.msngOutputWavFileDuration_sec + vsngDuration_sec
      mStatus.msngTotalDuration_sec = mStatus.msngTotalDuration_sec + vsngDuration_sec
    End If

    If mblnFormatMP3 Or mblnFormatWAV Then
      If mBackgroundSoundProvider.IsActive Then
        WavFile = mBackgroundSoundProvider.CreateSound(vsngDuration_sec, mOutputWavFile)
        mOutputWavFile.AppendFile(WavFile)
        WavFile.Dispose(True)
      Else
        mOutputWavFile.AppendSilence(vsngDuration_sec)
      End If
      mStatus.mlngOutputWavFileLength = mOutputWavFile.mlngDataEnd
      mStatus.Refresh()
    End If

    If vPreview IsNot Nothing AndAlso vElem IsNot Nothing Then

      vPreview.Add(New clsSmartAudioPreviewElem(vPreview.LastFile, _
                                                vElem, _
                                                vsngDuration_sec))
    End If
  End Sub

  ''' <summary>
  ''' Finishes the current output. The temporary WAV is closed, encoded to MP3 unless cancelled,
  ''' then moved to the WAV folder or deleted. Text writers are closed and every path field is reset
  ''' to empty, so the next StartTreatAbf opens new files. Each branch checks its path, so calling
  ''' it with nothing open is harmless.
  ''' </summary>
  Friend Sub StartCloseOutputFiles(ByVal vPreview As clsSmartAudioPreview, _
                                   ByVal vchkShowMP3Compression As CheckBox, _
                                   ByVal vUser As clsUser)

    Dim lngSize As Long
    Dim blnShowCompression As Boolean
    Dim strAuthorsList As String
    Dim strProducer As String
    Dim strCopyright As String
    Dim intYearCopyright As Integer
    Dim strCopyrightUrlList As String
    Dim strPathNew As String
    Dim e As Exception

    strAuthorsList = ""
    strProducer = ""
    strCopyright = ""
    intYearCopyright = 0
    strCopyrightUrlList = ""
    ' Metadata for the MP3 tags; if any lookup fails the year is set to 0 and the remaining
    ' strings keep what they had.
    Try
      strProducer = gInstallInfo.Publisher(False)
      strCopyright = _
        gInstallInfo.ProgramTitle(False, False, gAccess) & " " & _
        clsInstallInfo.VersionString(40050, _
                                     clsInstallInfo.menuVersionFormat.VersionSub, _
                                     1)
      intYearCopyright = CultDtm("10.11.2011").Year
    Catch e
      intYearCopyright = 0
    End Try


    If (mblnFormatMP3 Or mblnFormatWAV) And (Not String.IsNullOrEmpty(mstrOutputWavPathFile)) Then
      ' Size is read before closing, for the WAV total.
      lngSize = mOutputWavFile.mlngDataEnd
      mOutputWavFile.Close()
      mOutputWavFile.Dispose(True)
      mOutputWavFile = Nothing
      mStatus.Refresh()
      If mblnFormatMP3 And Not mblnCancel Then
        If Not vchkShowMP3Compression Is Nothing Then
          blnShowCompression = BlnOfChk(vchkShowMP3Compression)
        Else
          blnShowCompression = False
        End If
        mStatus.mstrTask = Ty("Ins MP3-Format konvertieren ...§05475§")
        MousePointerHourglass()
        ' The MP3 gets the temporary WAV's file name with its suffix swapped, placed in the MP3
        ' folder.
        strPathNew = PathAndFile(mstrPathMP3, ChangeSuffix(FileOf(mstrOutputWavPathFile), mstrSUFFIX_WAV, mstrSUFFIX_MP3))
        CreateDirTree(strPathNew, True)
        gMP3.CodeToMP3(mstrOutputWavPathFile, _
                       strPathNew, _
                       vUser, _
                       Not blnShowCompression, _
                       meintMP3EncodingType, _
                       mintMP3BitRate, _
                       clsMP3.menuMode.UseDefault, _
                       meintMP3AlgorithmQuality, _
                       meintMP3VBRQuality, _
                       False, True, _
                       strAuthorsList, _
                       strProducer, _
                       strCopyright, _
                       intYearCopyright, _
                       strCopyrightUrlList)

        MousePointerDefault()
        mStatus.mlngOutputMP3FileLength = SecureFileSize(strPathNew)
        mStatus.mlngTotalMP3FileLength = mStatus.mlngTotalMP3FileLength + mStatus.mlngOutputMP3FileLength
        mStatus.Refresh()

        mStatus.mstrTask = Ty("WAV-Dateien zusammenstellen ...§05476§")
      End If

      ' A cancelled run or MP3-only output deletes the temporary WAV instead of moving it.
      If mblnFormatWAV And Not mblnCancel Then
        mStatus.mlngTotalWavFileLength = mStatus.mlngTotalWavFileLength + lngSize
        strPathNew = PathAndFile(mstrPathWAV, FileOf(mstrOutputWavPathFile))
        CreateDirTree(strPathNew, True)
        File.Move(mstrOutputWavPathFile, strPathNew)
      Else
        SecureKill(mstrOutputWavPathFile)
      End If

      mStatus.mlngOutputWavFileLength = 0
      mstrOutputWavPathFile = ""
    End If

    If mblnFormatTXT And mstrOutputTxtPathFile <> "" Then
      SecureClose(mswrOutputTxtFile, mfstOutputTxtFile)
      mstrOutputTxtPathFile = ""
    End If

    If mblnFormatLRC And mstrOutputLrcPathFile <> "" Then
      SecureClose(mswrOutputLrcFile, mfstOutputLrcFile)
      mstrOutputLrcPathFile = ""
    End If

    If (Not vPreview Is Nothing) And mstrPreviewFileBase <> "" Then
      mstrPreviewFileBase = ""
    End If
  End Sub

  ''' <summary>
  ''' Opens each folder of an enabled format once. Later duplicates are blanked, so MP3 and WAV in
  ''' one folder open a single window.
  ''' </summary>
  Friend Sub OpenFolders()

    Dim strPath(4) As String
    Dim intI As Integer
    Dim intJ As Integer

    If mblnFormatMP3 Then strPath(1) = mstrPathMP3 Else strPath(1) = ""
    If mblnFormatWAV Then strPath(2) = mstrPathWAV Else strPath(2) = ""
    If mblnFormatTXT Then strPath(3) = mstrPathTXT Else strPath(3) = ""
    If mblnFormatLRC Then strPath(4) = mstrPathLRC Else strPath(4) = ""

    For intI = 1 To 3
      For intJ = intI + 1 To 4
        If strPath(intI) = strPath(intJ) Then strPath(intJ) = ""
      Next intJ
    Next intI

    For intI = 1 To 4
      If Not String.IsNullOrEmpty(strPath(intI)) Then clsURL.Show(strPath(intI))
    Next intI

  End Sub

  ''' <summary>
  ''' Returns the shared masculine/feminine keyword pair for French, Italian or Spanish and Nothing
  ''' for any other language.
  ''' </summary>
  Friend Shared Function GrammarKeywords(ByVal vISOLang As clsISOLang) As String()

    If vISOLang.IsFrench Then
      Return mstrGRAMMAR_FRA
    ElseIf vISOLang.IsItalian Then
      Return mstrGRAMMAR_ITA
    ElseIf vISOLang.IsSpanish Then
      Return mstrGRAMMAR_SPA
    Else
      Return Nothing
    End If


  End Function

End Class
