' Holds the audio export settings as private fields and moves them between three places: the form
' (GetFromFrm reads the controls and SetToFrm writes them back), the numbered slots of the clsOpt
' base (ReadFromArrays and WriteToArrays), and a settings file (Save and Load). A sequence system
' is created in the constructor and wired to the four sequence combo boxes when a form is given;
' it is saved and loaded right after the base data. Load resets everything to the publisher
' defaults through SetPrefs before it reads, so anything the file does not overwrite keeps its
' default. A slot number must stay the same in both array methods, because one fills the slots the
' other reads.
Imports System.IO

Friend Class clsSmartAudioOpt
  Inherits clsOpt
  '##################################################################################################
  Friend mSeqSystem As clsSmartAudioSeqSystem
  '- "private" member variables
  Private mblnWrd As Boolean
  Private mblnPhr As Boolean
  Private mblnSeqWrd_1 As Boolean
  Private mblnSeqWrd_2 As Boolean
  Private mblnSeqPhr_1 As Boolean
  Private mblnSeqPhr_2 As Boolean
  Private mblnPhrFirst As Boolean
  Private mblnPhrAfterWrd As Boolean
  Private mblnWrdForm As Boolean
  Private mblnComment As Boolean
  Private mblnFormatMP3 As Boolean
  Private mblnFormatWAV As Boolean
  Private mblnFormatTXT As Boolean
  Private mblnFormatLRC As Boolean
  Private mblnUseSort As Boolean
  Private mblnMixAbf As Boolean
  Private mblnRepeatIfNew As Boolean
  Private mblnRepeatIfLowValue As Boolean
  Private mblnOneFile As Boolean
  Private mblnWavStereo As Boolean
  Private mblnAddGenus As Boolean
  Private mblnIncludeIfHalfMissing As Boolean
  Private mblnSpell As Boolean
  Private mintWrdMax As Integer
  Private mintPhrMax As Integer
  Private mintSeqWrd_1 As Integer
  Private mintSeqWrd_2 As Integer
  Private mintSeqPhr_1 As Integer
  Private mintSeqPhr_2 As Integer
  Private mintLearnSys As Integer
  Private mintMP3EncodingType As Integer
  Private mintMP3BitRate As Integer
  Private mintMP3AlgorithmQuality As Integer
  Private mintMP3VBRQuality As Integer
  Private mintSpell As Integer
  Private msngFileDuration As Single
  Private mstrFileName As String
  Private mblnBackgroundMusic As Boolean
  Private mintBackgroundMusicVolume As Integer
  Private mblnBackgroundTalk As Boolean
  Private mintBackgroundTalkVolume As Integer
  Private mintBackgroundTalkCount As Integer
  Private meintBackgroundTalkLangs As clsSmartAudio.menuBackgroundTalkLangs
  '- "internal" member variables (not saved in file)
  Friend mstrFileDescription As String  ' needed for "translate" filename
  Friend mstrPathMP3 As String
  Friend mstrPathWAV As String
  Friend mstrPathTXT As String
  Friend mstrPathLRC As String
  ''' <summary>
  ''' Set to True at the end of both SetPrefs and GetFromFrm, the two ways the fields get a complete
  ''' set of values.
  ''' </summary>
  Friend mblnInitialized As Boolean
  '##################################################################################################
  Friend Sub New(ByVal frm As uctSmartAudio)
    ' pass control array of seq chkbox/cbo
    MyBase.New(0, 25, 0, 0, 16, 0, 0, 1, 0, 0, 0, 0, 6, 0)
    If frm IsNot Nothing Then
      ' Only the odd argument positions receive combo boxes (word sequences 1 and 2, phrase
      ' sequences 1 and 2); the even positions are always Nothing.
      mSeqSystem = New clsSmartAudioSeqSystem(frm.cboSeqWrd_1, Nothing, frm.cboSeqWrd_2, Nothing, _
                                              frm.cboSeqPhr_1, Nothing, frm.cboSeqPhr_2, Nothing)
    Else
      ' With no form, for example when settings are only loaded or saved, the sequence system gets
      ' no controls at all.
      mSeqSystem = New clsSmartAudioSeqSystem(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
    End If
  End Sub
  '##################################################################################################
  Protected Overrides Sub ReadFromArrays(ByVal veintVersion As modMain.genuVersion)
    ' The slot numbers do not follow the field order (for example mblnComment is slot 19 and
    ' mblnFormatLRC is slot 25), so a new setting should take the next free slot rather than shift
    ' the existing ones.
    mblnWrd = mbln(1)
    mblnPhr = mbln(2)
    mblnSeqWrd_1 = mbln(3)
    mblnSeqWrd_2 = mbln(4)
    mblnSeqPhr_1 = mbln(5)
    mblnSeqPhr_2 = mbln(6)
    mblnPhrFirst = mbln(7)
    mblnPhrAfterWrd = mbln(8)
    mblnWrdForm = mbln(9)
    mblnFormatMP3 = mbln(10)
    mblnFormatWAV = mbln(11)
    mblnFormatTXT = mbln(12)
    mblnUseSort = mbln(13)
    mblnRepeatIfNew = mbln(14)
    mblnRepeatIfLowValue = mbln(15)
    mblnOneFile = mbln(16)
    mblnWavStereo = mbln(17)
    mblnAddGenus = mbln(18)
    mblnComment = mbln(19)
    mblnIncludeIfHalfMissing = mbln(20)
    mblnBackgroundMusic = mbln(21)
    mblnBackgroundTalk = mbln(22)
    mblnMixAbf = mbln(23)
    mblnSpell = mbln(24)
    mblnFormatLRC = mbln(25)
    mintWrdMax = mint(1)
    mintPhrMax = mint(2)
    mintSeqWrd_1 = mint(3)
    mintSeqWrd_2 = mint(4)
    mintSeqPhr_1 = mint(5)
    mintSeqPhr_2 = mint(6)
    mintLearnSys = mint(7)
    mintMP3EncodingType = mint(8)
    mintMP3BitRate = mint(9)
    mintMP3AlgorithmQuality = mint(10)
    mintMP3VBRQuality = mint(11)
    mintBackgroundMusicVolume = mint(12)
    mintBackgroundTalkVolume = mint(13)
    Try
      ' If the cast throws, the language choice falls back to Lang1And2, the same value SetPrefs
      ' uses; GetFromFrm falls back to Lang1 instead.
      meintBackgroundTalkLangs = CType(mint(14), clsSmartAudio.menuBackgroundTalkLangs)
    Catch ex As Exception
      meintBackgroundTalkLangs = clsSmartAudio.menuBackgroundTalkLangs.Lang1And2
    End Try
    mintBackgroundTalkCount = mint(15)
    mintSpell = mint(16)
    msngFileDuration = msng(1)
    mstrFileName = mstr(1)
    mstrFileDescription = mstr(2)
    mstrPathMP3 = mstr(3)
    mstrPathWAV = mstr(4)
    mstrPathTXT = mstr(5)
    mstrPathLRC = mstr(6)
  End Sub
  Protected Overrides Sub WriteToArrays()
    ' Exact mirror of ReadFromArrays: every field must go back into the same slot it is read from.
    mbln(1) = mblnWrd
    mbln(2) = mblnPhr
    mbln(3) = mblnSeqWrd_1
    mbln(4) = mblnSeqWrd_2
    mbln(5) = mblnSeqPhr_1
    mbln(6) = mblnSeqPhr_2
    mbln(7) = mblnPhrFirst
    mbln(8) = mblnPhrAfterWrd
    mbln(9) = mblnWrdForm
    mbln(10) = mblnFormatMP3
    mbln(11) = mblnFormatWAV
    mbln(12) = mblnFormatTXT
    mbln(13) = mblnUseSort
    mbln(14) = mblnRepeatIfNew
    mbln(15) = mblnRepeatIfLowValue
    mbln(16) = mblnOneFile
    mbln(17) = mblnWavStereo
    mbln(18) = mblnAddGenus
    mbln(19) = mblnComment
    mbln(20) = mblnIncludeIfHalfMissing
    mbln(21) = mblnBackgroundMusic
    mbln(22) = mblnBackgroundTalk
    mbln(23) = mblnMixAbf
    mbln(24) = mblnSpell
    mbln(25) = mblnFormatLRC
    mint(1) = mintWrdMax
    mint(2) = mintPhrMax
    mint(3) = mintSeqWrd_1
    mint(4) = mintSeqWrd_2
    mint(5) = mintSeqPhr_1
    mint(6) = mintSeqPhr_2
    mint(7) = mintLearnSys
    mint(8) = mintMP3EncodingType
    mint(9) = mintMP3BitRate
    mint(10) = mintMP3AlgorithmQuality
    mint(11) = mintMP3VBRQuality
    mint(12) = mintBackgroundMusicVolume
    mint(13) = mintBackgroundTalkVolume
    ' The enum is stored as its integer value, which ReadFromArrays casts back.
    mint(14) = meintBackgroundTalkLangs
    mint(15) = mintBackgroundTalkCount
    mint(16) = mintSpell
    msng(1) = msngFileDuration
    mstr(1) = mstrFileName
    mstr(2) = mstrFileDescription
    mstr(3) = mstrPathMP3
    mstr(4) = mstrPathWAV
    mstr(5) = mstrPathTXT
    mstr(6) = mstrPathLRC
  End Sub
  Friend Sub SetPrefs()
    ' BrVR and VR get the variant with phrases switched off; LKG gets phrases switched on. Any
    ' other publisher is reported as unexpected and then gets the LKG defaults.
    Select Case gAccess.Publisher
      Case genuPublisher.BrVR, genuPublisher.VR
        SetPrefs(True)
      Case genuPublisher.LKG
        SetPrefs(False)
      Case Else
        Call UnexpectedCase("clsSmartAudioOpt::SetPrefs")
        SetPrefs(False)
    End Select
  End Sub
  Private Sub SetPrefs(ByVal vblnForTheo As Boolean)
    If mSeqSystem IsNot Nothing Then
      ' The sequence system is reset first, so both parts of the saved data start from defaults
      ' together.
      mSeqSystem.SetPrefs()
    End If
    mblnWrd = True
    ' vblnForTheo True gives words only; False gives words and phrases.
    mblnPhr = Not vblnForTheo
    mblnSeqWrd_1 = True
    mblnSeqWrd_2 = False
    mblnSeqPhr_1 = True
    mblnSeqPhr_2 = False
    mblnPhrFirst = True
    mblnPhrAfterWrd = False
    mblnWrdForm = True
    mblnComment = True
    mblnAddGenus = False
    mblnIncludeIfHalfMissing = True
    mintWrdMax = 0
    mintPhrMax = 0
    ' A value of -1 means SetToFrm leaves that sequence combo box as the form already has it,
    ' since it only sets a combo box for values of 0 or more.
    mintSeqWrd_1 = -1
    mintSeqWrd_2 = -1
    mintSeqPhr_1 = -1
    mintSeqPhr_2 = -1
    mblnFormatMP3 = True
    mblnFormatWAV = False
    mblnFormatTXT = False
    mblnFormatLRC = False
    ' Empty paths likewise leave the path text boxes unchanged in SetToFrm.
    mstrPathMP3 = ""
    mstrPathWAV = ""
    mstrPathTXT = ""
    mstrPathLRC = ""
    mblnWavStereo = False
    mblnUseSort = False
    mblnMixAbf = True
    mblnRepeatIfNew = False
    mblnRepeatIfLowValue = False
    mblnOneFile = False
    mintLearnSys = 5
    mintMP3EncodingType = 0
    mintMP3BitRate = 2
    mintMP3AlgorithmQuality = 2
    mintMP3VBRQuality = 2
    msngFileDuration = 5
    mstrFileName = ""
    mstrFileDescription = ""
    mblnSpell = False
    mintSpell = 0
    mblnBackgroundMusic = False
    mintBackgroundMusicVolume = 20
    mblnBackgroundTalk = False
    mintBackgroundTalkVolume = 20
    mintBackgroundTalkCount = 3
    meintBackgroundTalkLangs = clsSmartAudio.menuBackgroundTalkLangs.Lang1And2
    mblnInitialized = True
  End Sub
  Friend Sub GetFromFrm(ByVal frm As uctSmartAudio)
    ' In complex mode each content and sequence flag has its own check box; in simple mode two
    ' combo boxes stand for all six.
    If gShow.SmartAudioComplex Then
      mblnWrd = BlnOfChk(frm.chkWrd)
      mblnPhr = BlnOfChk(frm.chkPhr)
      mblnSeqWrd_1 = BlnOfChk(frm.chkSeqWrd_1)
      mblnSeqWrd_2 = BlnOfChk(frm.chkSeqWrd_2)
      mblnSeqPhr_1 = BlnOfChk(frm.chkSeqPhr_1)
      mblnSeqPhr_2 = BlnOfChk(frm.chkSeqPhr_2)
    Else
      ' cboSimpleContBlock index 0 gives words only (True, False), 1 gives phrases only (False,
      ' True), and 2 gives both (True, True).
      mblnWrd = (frm.cboSimpleContBlock.SelectedIndex <> 1)
      mblnPhr = (frm.cboSimpleContBlock.SelectedIndex <> 0)
      ' One direction choice drives both words and phrases: index 0 selects sequence 1 for each,
      ' and any other index selects sequence 2.
      mblnSeqWrd_1 = (frm.cboSimpleDirec.SelectedIndex = 0)
      mblnSeqWrd_2 = Not mblnSeqWrd_1
      mblnSeqPhr_1 = mblnSeqWrd_1
      mblnSeqPhr_2 = mblnSeqWrd_2
    End If
    mblnPhrFirst = BlnOfChk(frm.chkPhrFirst)
    mblnPhrAfterWrd = BlnOfChk(frm.chkPhrAfterWrd)
    mblnWrdForm = BlnOfChk(frm.chkWrdForm)
    mblnComment = BlnOfChk(frm.chkComment)
    mblnAddGenus = BlnOfChk(frm.chkAddGenus)
    mblnIncludeIfHalfMissing = BlnOfChk(frm.chkIncludeIfHalfMissing)
    mintWrdMax = frm.cboWrdMax.SelectedIndex
    mintPhrMax = frm.cboPhrMax.SelectedIndex
    ' The sequence combo boxes are read in both modes, so their indices are kept even when the
    ' simple direction decides which sequence is active.
    mintSeqWrd_1 = frm.cboSeqWrd_1.SelectedIndex
    mintSeqWrd_2 = frm.cboSeqWrd_2.SelectedIndex
    mintSeqPhr_1 = frm.cboSeqPhr_1.SelectedIndex
    mintSeqPhr_2 = frm.cboSeqPhr_2.SelectedIndex
    If gShow.SmartAudioComplex Then
      mblnFormatMP3 = BlnOfChk(frm.chkFormatMP3)
      mblnFormatWAV = BlnOfChk(frm.chkFormatWAV)
      mblnFormatTXT = BlnOfChk(frm.chkFormatTXT)
      mblnFormatLRC = BlnOfChk(frm.chkFormatLRC)
      mblnUseSort = BlnOfOpt(frm.optUseSort)
    Else
      mblnFormatMP3 = BlnOfChk(frm.chkSimpleFormatMP3)
      mblnFormatWAV = BlnOfChk(frm.chkSimpleFormatWAV)
      mblnFormatTXT = BlnOfChk(frm.chkSimpleFormatTXT)
      mblnFormatLRC = BlnOfChk(frm.chkSimpleFormatLRC)
      ' In simple mode the check box has the inverted meaning: checked means the system order is
      ' used, so sorting is off.
      mblnUseSort = Not BlnOfChk(frm.chkSimpleUseSys)
    End If
    mstrPathMP3 = frm.txtPathMP3.Text
    mstrPathWAV = frm.txtPathWAV.Text
    mstrPathTXT = frm.txtPathTXT.Text
    mstrPathLRC = frm.txtPathLRC.Text
    mblnWavStereo = BlnOfChk(frm.chkWavStereo)
    mblnMixAbf = BlnOfChk(frm.chkMixAbf)
    mblnRepeatIfNew = BlnOfChk(frm.chkRepeatIfNew)
    mblnRepeatIfLowValue = BlnOfChk(frm.chkRepeatIfLowValue)
    mblnOneFile = BlnOfOpt(frm.optOneFile)
    mintLearnSys = frm.cboLearnSys.SelectedIndex
    mintMP3EncodingType = frm.cboMP3EncodingType.SelectedIndex
    mintMP3BitRate = frm.cboMP3BitRate.SelectedIndex
    mintMP3AlgorithmQuality = frm.hsbMP3AlgorithmQuality.Value
    mintMP3VBRQuality = frm.hsbMP3VBRQuality.Value
    ' The duration and the volumes come from the form's typed text-box wrappers rather than from
    ' plain text.
    msngFileDuration = frm.mTxtFileDuration.ToSng
    mstrFileName = frm.FileNameTranslatable
    mstrFileDescription = gfrmOutputFrame.mFileList.Description
    mblnSpell = BlnOfChk(frm.chkSpell)
    mintSpell = frm.cboSpell.SelectedIndex

    mblnBackgroundMusic = BlnOfChk(frm.chkBackgroundMusic)
    mintBackgroundMusicVolume = frm.mTxtBackgroundMusicVolume.ToInt
    mblnBackgroundTalk = BlnOfChk(frm.chkBackgroundTalk)
    mintBackgroundTalkVolume = frm.mTxtBackgroundTalkVolume.ToInt
    mintBackgroundTalkCount = frm.mTxtBackgroundTalkCount.ToInt
    Try
      ' The combo index is cast directly, so the order of the items in cboBackgroundTalkLangs must
      ' match the enum values.
      meintBackgroundTalkLangs = CType(frm.cboBackgroundTalkLangs.SelectedIndex, clsSmartAudio.menuBackgroundTalkLangs)
    Catch ex As Exception
      meintBackgroundTalkLangs = clsSmartAudio.menuBackgroundTalkLangs.Lang1
    End Try
    mblnInitialized = True
  End Sub
  Friend Sub SetToFrm(ByVal frm As uctSmartAudio)
    ' The flag stays True while the controls are rewritten and is cleared just before ShowControls
    ' runs.
    frm.mblnChangingControls = True
    ' This inverts the GetFromFrm mapping. Words only gives index 0 and both gives 2; phrases only
    ' and the case with neither flag set both give index 1.
    If mblnWrd And mblnPhr Then
      SetCbo(frm.cboSimpleContBlock, 2)
    ElseIf mblnWrd Then
      SetCbo(frm.cboSimpleContBlock, 0)
    Else
      SetCbo(frm.cboSimpleContBlock, 1)
    End If
    ' Only mblnSeqWrd_1 decides the simple direction: True gives 0, otherwise 1.
    SetCbo(frm.cboSimpleDirec, IIfInt(mblnSeqWrd_1, 0, 1))

    ' The simple and complex controls are both filled whichever mode is showing, so switching
    ' modes shows the same settings.
    SetChk(frm.chkSimpleFormatMP3, mblnFormatMP3)
    SetChk(frm.chkSimpleFormatWAV, mblnFormatWAV)
    SetChk(frm.chkSimpleFormatTXT, mblnFormatTXT)
    SetChk(frm.chkSimpleFormatLRC, mblnFormatLRC)
    SetChk(frm.chkSimpleUseSys, Not mblnUseSort)

    SetChk(frm.chkWrd, mblnWrd)
    SetChk(frm.chkPhr, mblnPhr)
    SetChk(frm.chkSeqWrd_1, mblnSeqWrd_1)
    SetChk(frm.chkSeqWrd_2, mblnSeqWrd_2)
    SetChk(frm.chkSeqPhr_1, mblnSeqPhr_1)
    SetChk(frm.chkSeqPhr_2, mblnSeqPhr_2)
    SetChk(frm.chkPhrFirst, mblnPhrFirst)
    SetChk(frm.chkPhrAfterWrd, mblnPhrAfterWrd)
    SetChk(frm.chkWrdForm, mblnWrdForm)
    SetChk(frm.chkComment, mblnComment)
    SetChk(frm.chkAddGenus, mblnAddGenus)
    SetChk(frm.chkIncludeIfHalfMissing, mblnIncludeIfHalfMissing)
    SetCbo(frm.cboWrdMax, mintWrdMax)
    SetCbo(frm.cboPhrMax, mintPhrMax)
    ' Negative values, such as the -1 from SetPrefs, leave the combo box's current selection in
    ' place.
    If mintSeqWrd_1 >= 0 Then
      SetCbo(frm.cboSeqWrd_1, mintSeqWrd_1)
    End If
    If mintSeqWrd_2 >= 0 Then
      SetCbo(frm.cboSeqWrd_2, mintSeqWrd_2)
    End If
    If mintSeqPhr_1 >= 0 Then
      SetCbo(frm.cboSeqPhr_1, mintSeqPhr_1)
    End If
    If mintSeqPhr_2 >= 0 Then
      SetCbo(frm.cboSeqPhr_2, mintSeqPhr_2)
    End If
    SetChk(frm.chkFormatMP3, mblnFormatMP3)
    SetChk(frm.chkFormatWAV, mblnFormatWAV)
    SetChk(frm.chkFormatTXT, mblnFormatTXT)
    SetChk(frm.chkFormatLRC, mblnFormatLRC)
    ' An empty stored path never blanks a path the form already shows.
    If Not String.IsNullOrEmpty(mstrPathMP3) Then frm.txtPathMP3.Text = mstrPathMP3
    If Not String.IsNullOrEmpty(mstrPathWAV) Then frm.txtPathWAV.Text = mstrPathWAV
    If Not String.IsNullOrEmpty(mstrPathTXT) Then frm.txtPathTXT.Text = mstrPathTXT
    If Not String.IsNullOrEmpty(mstrPathLRC) Then frm.txtPathLRC.Text = mstrPathLRC
    SetChk(frm.chkWavStereo, mblnWavStereo)
    ' The paired option buttons are set to opposite values so that exactly one of each pair is
    ' selected.
    SetOpt(frm.optUseSort, mblnUseSort)
    SetOpt(frm.optUseSys, Not mblnUseSort)
    SetChk(frm.chkMixAbf, mblnMixAbf)
    SetChk(frm.chkRepeatIfNew, mblnRepeatIfNew)
    SetChk(frm.chkRepeatIfLowValue, mblnRepeatIfLowValue)
    SetOpt(frm.optOneFile, mblnOneFile)
    SetOpt(frm.optFileDuration, Not mblnOneFile)
    SetCbo(frm.cboLearnSys, mintLearnSys)
    SetCbo(frm.cboMP3EncodingType, mintMP3EncodingType)
    SetCbo(frm.cboMP3BitRate, mintMP3BitRate)
    SetHsb(frm.hsbMP3AlgorithmQuality, mintMP3AlgorithmQuality)
    SetHsb(frm.hsbMP3VBRQuality, mintMP3VBRQuality)
    frm.mTxtFileDuration.FromSng(msngFileDuration, True)
    frm.FileNameTranslatable = mstrFileName
    SetChk(frm.chkSpell, mblnSpell)
    SetCbo(frm.cboSpell, mintSpell)

    SetChk(frm.chkBackgroundMusic, mblnBackgroundMusic)
    frm.mTxtBackgroundMusicVolume.FromInt(mintBackgroundMusicVolume, True)
    SetChk(frm.chkBackgroundTalk, mblnBackgroundTalk)
    frm.mTxtBackgroundTalkVolume.FromInt(mintBackgroundTalkVolume, True)
    frm.mTxtBackgroundTalkCount.FromInt(mintBackgroundTalkCount, True)
    ' The enum value is used as the combo index, which matches the cast in GetFromFrm.
    SetCbo(frm.cboBackgroundTalkLangs, meintBackgroundTalkLangs)
    frm.mblnChangingControls = False
    frm.ShowControls()
  End Sub
  Friend Shadows Function Save(ByVal vstrPathFile As String) As Integer
    ' 0 = ok, -1 = error
    Dim filTemp As FileStream = Nothing
    Dim stwTemp As StreamWriter = Nothing
    Dim strData As String
    Dim ex As clsSecureSave
    ' The result stays -1 unless every write succeeds.
    Save = -1
    ' The data is written to the path clsSecureSave provides in ex.SavePathFile, and
    ' FinishAndDispose runs only after the streams are closed in Finally.
    ex = New clsSecureSave(vstrPathFile)
    Try
      filTemp = New FileStream(ex.SavePathFile, FileMode.Create, FileAccess.Write, FileShare.None)
      stwTemp = New StreamWriter(filTemp, gencIO)
      stwTemp.WriteLine(DataStr(30000))
      stwTemp.WriteLine(DataStr(40050))
      strData = MyBase.ToStringV
      stwTemp.WriteLine(IOText(strData))
      Call mSeqSystem.Save(stwTemp)
      Save = 0
    Catch ex1 As Exception
      ' The exception is handed to the clsSecureSave object rather than rethrown, and the method
      ' then returns -1.
      ex.Exception(ex1)
    Finally
      Call SecureClose(stwTemp, filTemp)
    End Try
    Call ex.FinishAndDispose(False)
  End Function
  Friend Overloads Function Load(ByVal veintVersion As genuVersion, _
                                 ByVal vstrPathFile As String) As Integer
    '0 = ok, else error
    Dim filTemp As FileStream = Nothing
    Dim stwTemp As StreamReader = Nothing
    Dim intVersion As Integer
    Dim intFiller As Integer
    Dim strData As String
    Select Case veintVersion
      Case genuVersion.V1, genuVersion.V2
        ' Versions 1 and 2 are only reported; nothing is read, and the function keeps its default
        ' result of 0.
        Call UnexpectedCase("clsSmartAudioShortOpt.Load (version 1 or 2)")
      Case Else
        Try
          ' Clear and SetPrefs run before reading, so each value starts from a known default.
          Call Clear()
          Call SetPrefs()
          filTemp = New FileStream(vstrPathFile, FileMode.Open, FileAccess.Read, FileShare.Read)
          stwTemp = New StreamReader(filTemp, gencIO)
          ' The first line is taken as the file version, and the second line is read but not
          ' checked. A file from Save gives version 30000, which passes the limit of 40050.
          intVersion = DataInt(stwTemp.ReadLine, 0)
          intFiller = DataInt(stwTemp.ReadLine, 0)
          If intVersion > 40050 Then
            Call VersionError(vstrPathFile, intVersion)
            ' A file newer than 40050 is reported and left unread; the defaults are applied again
            ' and the result stays 0.
            Call SetPrefs()
          Else
            strData = IOTextRestore(stwTemp.ReadLine)
            MyBase.FromStringV(veintVersion, strData, False)
            ' The sequence data follows the base data line in the stream, so it must be read after
            ' it.
            If mSeqSystem IsNot Nothing Then Call mSeqSystem.Load(veintVersion, stwTemp)
          End If
        Catch ex As Exception
          ' Any read failure restores the defaults over partly loaded values and returns -1.
          Call SetPrefs()
          Load = -1
        Finally
          Call SecureClose(stwTemp, filTemp)
        End Try
    End Select
  End Function
End Class
