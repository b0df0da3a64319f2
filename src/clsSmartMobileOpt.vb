' Holds the settings of the smart-mobile output and moves them between the form, defaults, the
' indexed arrays of clsOpt and a settings file. GetFromFrm and SetToFrm copy values between the
' fields and a uctSmartMobile, and SetPrefs fills defaults. ReadFromArrays and WriteToArrays map
' each field to a fixed slot of the inherited mbln, mint, msng and mstr arrays. Save and Load wrap
' the base class's text form in a three-line file. A field must use the same slot number in both
' array methods, or a value read back lands in another field.
Imports Vokabeltrainer.frmUnit
Imports Vokabeltrainer.clsSmartMobile
Imports Vokabeltrainer.clsVocable

Friend Class clsSmartMobileOpt
    Inherits clsOpt
    Private meintSimpleContBlock As frmUnit.menuContBlock
    Private meintSimpleDirec As frmUnit.menuDirecSel
    Private mblnSimpleFourPics As Boolean
    ''' <summary>
    ''' Indexed 1 to 4 like the other four-element arrays here; every loop in this class over them
    ''' starts at 1.
    ''' </summary>
    Private mblnPic(4) As Boolean
    Private mintCont(4) As Integer
    ''' <summary>
    ''' One object per output slot 1 to 4, created in the constructor. ReadFromArrays,
    ''' WriteToArrays, SetPrefs and SetToFrm dereference them without checking for Nothing.
    ''' </summary>
    Friend mOutSimple(4) As clsOutSimpleOpt
    Private mblnPause_OLD As Boolean
    Private mblnUseSort As Boolean
    Private mblnMixAbf As Boolean
    Private mblnRepeatIfNew As Boolean
    Private mblnRepeatIfLowValue As Boolean
    Private mintLearnSys As Integer
    Private meintFormatType As clsSmartMobileFormat.menuType

    Private meintAudioFormatAsStream As clsSmartMobileAudioFormat.menuType
    Private meintAudioFormatAsFile As clsSmartMobileAudioFormat.menuType

    Private mstrFormat As String
    Private mintPicSizeX As Integer
    Private mintPicSizeY As Integer
    Private meintPicLayout As clsSmartMobile.menuPicLayout
    Private msngExpMin As Single
    Private msngExpMax As Single
    Private mintXAlign As Integer
    Private mintYAlign As Integer
    Private msngDuration(4) As Single
    Private msngDurationPause As Single
    ''' <summary>
    ''' Indexed 1 and 2, as are the four mblnAudio arrays below; their loops run 1 To 2.
    ''' </summary>
    Private msngAddDurationPerChar(2) As Single
    Private msngVideoFrameRate As Single
    Private mblnAudioWrd(2) As Boolean
    Private mblnAudioPhr(2) As Boolean
    Private mblnAudioForm(2) As Boolean
    Private mblnAudioComment(2) As Boolean
    Private mblnBackgroundMusic As Boolean
    Private mintBackgroundMusicVolume As Integer
    Private mstrFolderName As String
    Private mblnOneFolder As Boolean
    Private mintFolderSize As Integer
    Private msngVideoDuration_min As Single

    ' Will not be read/written to file but are read from current objects:
    Friend mstrFileDescription As String
    Friend mstrPathPIC As String
    Friend mstrPathVID As String

    ''' <summary>
    ''' Set True by both SetPrefs overload paths and by GetFromFrm; no code in this class sets it
    ''' back to False.
    ''' </summary>
    Friend mblnInitialized As Boolean


    Friend Sub New(frm As uctSmartMobile)

        ' The values 26, 23, 17 and 15 equal the highest mbln, mint, msng and mstr indices that
        ' the two array methods use.
        MyBase.New(0, 26, 0, 0, 23, 0, 0, 17, 0, 0, 0, 0, 15, 0)

        For intCont As Integer = 1 To 4
            mOutSimple(intCont) = New clsOutSimpleOpt
        Next
    End Sub

    ''' <summary>
    ''' Unpacks the base arrays into the typed fields. veintVersion is used only for parsing the
    ''' four output-slot strings.
    ''' </summary>
    Protected Overrides Sub ReadFromArrays(veintVersion As genuVersion)

        Dim intCont As Integer
        Dim strOutSimple(4) As String

        ' In the Boolean array, slots 1 to 4 hold the picture flags and slots 11 to 26 hold single
        ' flags. mint and msng keep their four-slot block at 3 to 6, and mstr keeps it at 1 to 4.
        For intCont = 1 To 4
            mblnPic(intCont) = mbln(0 + intCont)
        Next
        mblnUseSort = mbln(11)
        mblnRepeatIfNew = mbln(12)
        mblnRepeatIfLowValue = mbln(13)
        mblnOneFolder = mbln(14)

        mblnSimpleFourPics = mbln(15)

        mblnPause_OLD = mbln(16)

        mblnAudioWrd(1) = mbln(17)
        mblnAudioWrd(2) = mbln(18)

        mblnAudioPhr(1) = mbln(19)
        mblnAudioPhr(2) = mbln(20)

        mblnAudioForm(1) = mbln(21)
        mblnAudioForm(2) = mbln(22)

        mblnAudioComment(1) = mbln(23)
        mblnAudioComment(2) = mbln(24)

        mblnBackgroundMusic = mbln(25)
        mblnMixAbf = mbln(26)

        ' Each enum conversion is wrapped so that an exception leaves a fixed fallback: None for
        ' the two simple-mode menus, T1 for the layout and Pics for the format type.
        Try
            meintSimpleContBlock = CType(mint(1), menuContBlock)
        Catch ex As Exception
            meintSimpleContBlock = menuContBlock.None
        End Try
        Try
            meintSimpleDirec = CType(mint(2), menuDirecSel)
        Catch ex As Exception
            meintSimpleDirec = menuDirecSel.None
        End Try
        For intCont = 1 To 4
            mintCont(intCont) = mint(2 + intCont)
        Next
        mintLearnSys = mint(13)
        mintPicSizeX = mint(14)
        mintPicSizeY = mint(15)
        mintXAlign = mint(16)
        mintYAlign = mint(17)
        mintFolderSize = mint(18)
        Try
            meintPicLayout = CType(mint(19), clsSmartMobile.menuPicLayout)
        Catch ex As Exception
            meintPicLayout = menuPicLayout.T1
        End Try
        Try
            meintFormatType = CType(mint(20), clsSmartMobileFormat.menuType)
        Catch ex As Exception
            meintFormatType = clsSmartMobileFormat.menuType.Pics
        End Try
        Try
            meintAudioFormatAsStream = CType(mint(21), clsSmartMobileAudioFormat.menuType)
            meintAudioFormatAsFile = CType(mint(22), clsSmartMobileAudioFormat.menuType)
        Catch ex As Exception
            meintAudioFormatAsFile = clsSmartMobileAudioFormat.menuType.PCM_44100_16

            meintAudioFormatAsFile = clsSmartMobileAudioFormat.menuType.PCM_44100_16
        End Try
        mintBackgroundMusicVolume = mint(23)

        msngExpMin = msng(1)
        msngExpMax = msng(2)
        For intCont = 1 To 4
            msngDuration(intCont) = msng(2 + intCont)
        Next
        msngDurationPause = msng(13)
        msngAddDurationPerChar(1) = msng(14)
        msngAddDurationPerChar(2) = msng(15)
        msngVideoFrameRate = msng(16)
        msngVideoDuration_min = msng(17)

        For intCont = 1 To 4
            strOutSimple(intCont) = mstr(0 + intCont)
        Next
        mstrFolderName = mstr(11)
        mstrFileDescription = mstr(12)
        mstrFormat = mstr(13)
        mstrPathPIC = mstr(14)
        mstrPathVID = mstr(15)

        ' An empty stored string gives the slot its smart-mobile defaults instead of being parsed.
        For intCont = 1 To 4
            If String.IsNullOrEmpty(strOutSimple(intCont)) Then
                mOutSimple(intCont).SetPrefs(clsOutSimpleOpt.menuType.SmartMobile)
            Else
                mOutSimple(intCont).FromStringV(veintVersion, strOutSimple(intCont), clsOutSimpleOpt.menuType.SmartMobile)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Inverse of ReadFromArrays: each field goes back to the slot it is read from.
    ''' </summary>
    Protected Overrides Sub WriteToArrays()

        Dim intCont As Integer
        Dim strOutSimple(4) As String

        ' The output strings are built before ClearArrays. After the clear, each assignment below
        ' refills one slot, and any slot not assigned here stays as ClearArrays leaves it.
        For intCont = 1 To 4
            strOutSimple(intCont) = mOutSimple(intCont).ToStringV()
        Next
        MyBase.ClearArrays()

        For intCont = 1 To 4
            mbln(0 + intCont) = mblnPic(intCont)
        Next
        mbln(11) = mblnUseSort
        mbln(12) = mblnRepeatIfNew
        mbln(13) = mblnRepeatIfLowValue
        mbln(14) = mblnOneFolder

        mbln(15) = mblnSimpleFourPics

        mbln(16) = mblnPause_OLD

        mbln(17) = mblnAudioWrd(1)
        mbln(18) = mblnAudioWrd(2)
        mbln(19) = mblnAudioPhr(1)
        mbln(20) = mblnAudioPhr(2)
        mbln(21) = mblnAudioForm(1)
        mbln(22) = mblnAudioForm(2)
        mbln(23) = mblnAudioComment(1)
        mbln(24) = mblnAudioComment(2)
        mbln(25) = mblnBackgroundMusic
        mbln(26) = mblnMixAbf

        ' Enums are stored as their integer values; ReadFromArrays casts them back.
        mint(1) = CInt(meintSimpleContBlock)
        mint(2) = CInt(meintSimpleDirec)
        For intCont = 1 To 4
            mint(2 + intCont) = mintCont(intCont)
        Next
        mint(13) = mintLearnSys
        mint(14) = mintPicSizeX
        mint(15) = mintPicSizeY
        mint(16) = mintXAlign
        mint(17) = mintYAlign
        mint(18) = mintFolderSize
        mint(19) = CInt(meintPicLayout)
        mint(20) = CInt(meintFormatType)
        mint(21) = CInt(meintAudioFormatAsStream)
        mint(22) = CInt(meintAudioFormatAsFile)
        mint(23) = mintBackgroundMusicVolume

        msng(1) = msngExpMin
        msng(2) = msngExpMax
        For intCont = 1 To 4
            msng(2 + intCont) = msngDuration(intCont)
        Next
        msng(13) = msngDurationPause
        msng(14) = msngAddDurationPerChar(1)
        msng(15) = msngAddDurationPerChar(2)
        msng(16) = msngVideoFrameRate
        msng(17) = msngVideoDuration_min

        For intCont = 1 To 4
            mstr(0 + intCont) = strOutSimple(intCont)
        Next
        mstr(11) = mstrFolderName
        mstr(12) = mstrFileDescription
        mstr(13) = mstrFormat
        mstr(14) = mstrPathPIC
        mstr(15) = mstrPathVID
    End Sub

    ''' <summary>
    ''' Chooses the default set by publisher: BrVR and VR pass True and LKG passes False. Any other
    ''' publisher is reported through UnexpectedCase and then gets the LKG choice.
    ''' </summary>
    Friend Sub SetPrefs()
        Select Case gAccess.Publisher
            Case genuPublisher.BrVR, genuPublisher.VR
                SetPrefs(True)
            Case genuPublisher.LKG
                SetPrefs(False)
            Case Else
                UnexpectedCase("")
                SetPrefs(False)
        End Select
    End Sub

    ''' <summary>
    ''' Resets every persisted field to its default and marks the object initialized. Load calls the
    ''' public overload before reading and again on failure.
    ''' </summary>
    Private Sub SetPrefs(vblnForTheo As Boolean)

        Dim intCont As Integer

        meintSimpleContBlock = menuContBlock.Wrd
        meintSimpleDirec = menuDirecSel.Lang1ToLang2
        mblnSimpleFourPics = False
        For intCont = 1 To 4
            ' Worked values for slots 1 to 4: pictures are on, on, off, off, and (intCont + 1) Mod
            ' 2 gives content indices 0, 1, 0, 1.
            mblnPic(intCont) = intCont <= 2
            mintCont(intCont) = (intCont + 1) Mod 2
            mOutSimple(intCont).SetPrefs(clsOutSimpleOpt.menuType.SmartMobile)
            msngDuration(intCont) = 4
        Next
        mblnPause_OLD = True
        mblnUseSort = False
        mblnMixAbf = True
        mblnRepeatIfNew = False
        mblnRepeatIfLowValue = False
        mintLearnSys = 5
        ' Video with audio is the default only when gAccess.SmartMobileAvi allows it; otherwise
        ' the default is pictures.
        If gAccess.SmartMobileAvi Then
            meintFormatType = clsSmartMobileFormat.menuType.VideoAndAudio
        Else
            meintFormatType = clsSmartMobileFormat.menuType.Pics
        End If
        mstrFormat = "PNG"

        meintAudioFormatAsStream = clsSmartMobileAudioFormat.menuType.PCM_44100_16

        meintAudioFormatAsFile = clsSmartMobileAudioFormat.menuType.PCM_44100_16

        mintPicSizeX = 320
        mintPicSizeY = 240
        meintPicLayout = clsSmartMobile.menuPicLayout.T2Vertical

        msngExpMin = 9
        msngExpMax = 24
        mintXAlign = 2
        mintYAlign = 2
        ' Empty paths are skipped by SetToFrm, so after defaults the form's path boxes keep their
        ' current text.
        mstrPathPIC = ""
        mstrPathVID = ""
        msngDurationPause = 1
        msngAddDurationPerChar(1) = 5
        msngAddDurationPerChar(2) = 5
        msngVideoFrameRate = 1
        For intCont = 1 To 2
            mblnAudioWrd(intCont) = True
            mblnAudioPhr(intCont) = True
            mblnAudioForm(intCont) = True
            mblnAudioComment(intCont) = True
        Next
        mblnBackgroundMusic = False
        mintBackgroundMusicVolume = 20
        mstrFolderName = ""
        mblnOneFolder = False
        mintFolderSize = 250
        msngVideoDuration_min = 60

        mstrFileDescription = ""
        mblnInitialized = True
    End Sub

    ''' <summary>
    ''' Reads the current form state into the fields. Numeric boxes are converted with ToSng or
    ''' ToInt, and combos are stored by SelectedIndex.
    ''' </summary>
    Friend Sub GetFromFrm(frm As uctSmartMobile)

        Dim intCont As Integer

        meintSimpleContBlock = frm.CurSimpleCont.meintCont
        meintSimpleDirec = frm.CurSimpleCont.meintDirec
        mblnSimpleFourPics = frm.CurSimpleCont.mblnFourPics
        For intCont = 1 To 4
            mblnPic(intCont) = BlnOfChk(frm.chkPic(intCont))
            mintCont(intCont) = frm.cboCont(intCont).SelectedIndex
            msngDuration(intCont) = frm.mTxtDuration(intCont).ToSng()
        Next
        ' In the complex view sorting comes from the option button. In the simple view it is the
        ' negation of chkSimpleUseSys, the same inversion SetToFrm applies when writing back.
        If gShow.SmartMobileComplex Then
            mblnUseSort = BlnOfOpt(frm.optUseSort)
        Else
            mblnUseSort = Not BlnOfChk(frm.chkSimpleUseSys)
        End If
        mblnMixAbf = BlnOfChk(frm.chkMixAbf)
        mblnRepeatIfNew = BlnOfChk(frm.chkRepeatIfNew)
        mblnRepeatIfLowValue = BlnOfChk(frm.chkRepeatIfLowValue)
        mintLearnSys = frm.cboLearnSys.SelectedIndex
        meintFormatType = frm.CurFormatType
        mstrFormat = frm.CurFormat

        meintAudioFormatAsStream = frm.CurAudioFormatAsStream

        meintAudioFormatAsFile = frm.CurAudioFormatAsFile

        ' Picture size is read from the size boxes of the view currently shown. The simple view
        ' always stores layout T1.
        If gShow.SmartMobileComplex Then
            mintPicSizeX = frm.mTxtPicSizeX.ToInt()
            mintPicSizeY = frm.mTxtPicSizeY.ToInt()
            meintPicLayout = CType(MaxInt(frm.cboPicLayout.SelectedIndex, 0), clsSmartMobile.menuPicLayout)
        Else
            mintPicSizeX = frm.mTxtSimplePicSizeX.ToInt()
            mintPicSizeY = frm.mTxtSimplePicSizeY.ToInt()
            meintPicLayout = menuPicLayout.T1

        End If
        msngExpMin = frm.mDudExpMin.ToSng()
        msngExpMax = frm.mDudExpMax.ToSng()
        mintXAlign = frm.cboXAlign.SelectedIndex
        mintYAlign = frm.cboYAlign.SelectedIndex
        mstrPathPIC = frm.txtPathPIC.Text
        mstrPathVID = frm.txtPathVID.Text
        msngDurationPause = frm.mTxtDurationPause.ToSng()
        msngAddDurationPerChar(1) = frm.mTxtAddDurationPerChar(1).ToSng()
        msngAddDurationPerChar(2) = frm.mTxtAddDurationPerChar(2).ToSng()
        msngVideoFrameRate = frm.mTxtVideoFrameRate.ToSng()
        For intCont = 1 To 2
            mblnAudioWrd(intCont) = BlnOfChk(frm.chkAudioWrd(intCont))
            mblnAudioPhr(intCont) = BlnOfChk(frm.chkAudioPhr(intCont))
            mblnAudioForm(intCont) = BlnOfChk(frm.chkAudioForm(intCont))
            mblnAudioComment(intCont) = BlnOfChk(frm.chkAudioComment(intCont))
        Next
        mblnBackgroundMusic = BlnOfChk(frm.chkBackgroundMusic)
        mintBackgroundMusicVolume = frm.mTxtBackgroundMusicVolume.ToInt()
        mstrFolderName = frm.FolderNameTranslatable
        mblnOneFolder = BlnOfOpt(frm.optOneFolder)
        mintFolderSize = frm.mTxtFolderSize.ToInt()
        msngVideoDuration_min = frm.mTxtVideoDuration_min.ToSng()

        ' The description comes from the output frame's file list, not from the uctSmartMobile
        ' control.
        mstrFileDescription = gfrmOutputFrame.mFileList.Description

        mblnInitialized = True
    End Sub

    ''' <summary>
    ''' Writes the fields into both the simple and the complex controls, so either view shows the
    ''' same values.
    ''' </summary>
    Friend Sub SetToFrm(frm As uctSmartMobile)

        Dim intCont As Integer

        frm.SetCboSimpleContMaster(meintSimpleContBlock, meintSimpleDirec, mblnSimpleFourPics)
        SetChk(frm.chkSimpleUseSys, Not mblnUseSort)
        frm.mTxtSimplePicSizeX.FromInt(mintPicSizeX, True)
        frm.mTxtSimplePicSizeY.FromInt(mintPicSizeY, True)

        For intCont = 1 To 4
            SetChk(frm.chkPic(intCont), mblnPic(intCont))
            SetCbo(frm.cboCont(intCont), mintCont(intCont))
            frm.lblOutSimple(intCont).Text = mOutSimple(intCont).Caption
            frm.mTxtDuration(intCont).FromSng(msngDuration(intCont), True)
        Next

        ' Called only after the four content combos have been set in the loop above.
        frm.SetCboContMaster()
        ' A single use-sort flag drives two complementary option buttons, plus the simple check
        ' box above in inverted form.
        SetOpt(frm.optUseSort, mblnUseSort)
        SetOpt(frm.optUseSys, Not mblnUseSort)

        SetChk(frm.chkMixAbf, mblnMixAbf)
        SetChk(frm.chkRepeatIfNew, mblnRepeatIfNew)
        SetChk(frm.chkRepeatIfLowValue, mblnRepeatIfLowValue)
        SetCbo(frm.cboLearnSys, mintLearnSys)
        frm.SetCurFormat(meintFormatType, mstrFormat)

        frm.CurAudioFormatAsStream = meintAudioFormatAsStream

        frm.CurAudioFormatAsFile = meintAudioFormatAsFile

        frm.mTxtPicSizeX.FromInt(mintPicSizeX, True)
        frm.mTxtPicSizeY.FromInt(mintPicSizeY, True)
        SetCbo(frm.cboPicLayout, CInt(meintPicLayout))

        frm.mDudExpMin.FromSng(msngExpMin, True)
        frm.mDudExpMax.FromSng(msngExpMax, True)
        SetCbo(frm.cboXAlign, mintXAlign)
        SetCbo(frm.cboYAlign, mintYAlign)

        ' An empty stored path does not overwrite the path box, so the form keeps the path it
        ' already shows.
        If Not String.IsNullOrEmpty(mstrPathPIC) Then
            frm.txtPathPIC.Text = mstrPathPIC
        End If
        If Not String.IsNullOrEmpty(mstrPathVID) Then
            frm.txtPathVID.Text = mstrPathVID
        End If

        frm.mTxtDurationPause.FromSng(msngDurationPause, True)
        frm.mTxtAddDurationPerChar(1).FromSng(msngAddDurationPerChar(1), True)
        frm.mTxtAddDurationPerChar(2).FromSng(msngAddDurationPerChar(2), True)
        frm.mTxtVideoFrameRate.FromSng(msngVideoFrameRate, True)
        For intCont = 1 To 2
            SetChk(frm.chkAudioWrd(intCont), mblnAudioWrd(intCont))
            SetChk(frm.chkAudioPhr(intCont), mblnAudioPhr(intCont))
            SetChk(frm.chkAudioForm(intCont), mblnAudioForm(intCont))
            SetChk(frm.chkAudioComment(intCont), mblnAudioComment(intCont))
        Next
        SetChk(frm.chkBackgroundMusic, mblnBackgroundMusic)
        frm.mTxtBackgroundMusicVolume.FromInt(mintBackgroundMusicVolume, True)
        frm.FolderNameTranslatable = mstrFolderName
        ' One flag is shown as two complementary option buttons: one folder or a fixed folder
        ' size.
        SetOpt(frm.optOneFolder, mblnOneFolder)
        SetOpt(frm.optFolderSize, Not mblnOneFolder)
        frm.mTxtFolderSize.FromInt(mintFolderSize, True)
        frm.mTxtVideoDuration_min.FromSng(msngVideoDuration_min, True)

    End Sub

    ''' <summary>
    ''' Returns 0 on success and -1 on any exception. Writes through clsSecureSave as three
    ''' lines: identifier, version and the encoded settings. On failure the in-memory settings
    ''' are kept.
    ''' </summary>
    Friend Shadows Function Save(vstrPathFile As String) As Integer

        Dim fio As IO.FileStream = Nothing
        Dim sec As clsSecureSave
        Dim srText As IO.StreamWriter = Nothing
        Dim strOptLine As String

        ' Starts at -1 so that every exit through the Catch reports failure; it becomes 0 only
        ' after all three lines are written.
        Save = -1

        ' The stream writes to the path that clsSecureSave supplies rather than to vstrPathFile
        ' itself. FinishAndDispose(False) runs only after Finally has closed the writer and
        ' stream.
        sec = New clsSecureSave(vstrPathFile)
        Try
            ' FileMode.Create truncates an existing file, and FileShare.None keeps other opens out
            ' while writing.
            fio = New IO.FileStream(sec.SavePathFile, IO.FileMode.Create, IO.FileAccess.Write, IO.FileShare.None)
            srText = New IO.StreamWriter(fio, gencIO)

            srText.WriteLine(DataStr(30000)) ' Identifier
            srText.WriteLine(DataStr(40050)) ' Version

            ' The settings line is the base class's text form passed through IOText; Load reverses
            ' it with IOTextRestore.
            strOptLine = MyBase.ToStringV()
            srText.WriteLine(IOText(strOptLine))

            Save = 0
        Catch ex As Exception
            ' The exception is handed to sec rather than rethrown, so the caller sees only the -1.
            sec.Exception(ex)
        Finally
            SecureClose(srText, fio)
        End Try
        sec.FinishAndDispose(False)

    End Function

    Friend Overloads Function Load(veintVersion As genuVersion, vstrPathFile As String) As Integer

        Dim intVersion As Integer

        ' V1 and V2 are only reported through UnexpectedCase; no file is opened for them.
        Select Case veintVersion
            Case genuVersion.V1, genuVersion.V2
                UnexpectedCase("")
            Case Else
                Dim fio As IO.FileStream = Nothing
                Dim srText As IO.StreamReader = Nothing
                Dim strOptLine As String
                Dim lngIdentifier As Integer

                Try
                    ' Clear and SetPrefs run first so that every field holds a default before the
                    ' file is read.
                    Clear()
                    SetPrefs()

                    fio = New IO.FileStream(vstrPathFile, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)
                    srText = New IO.StreamReader(fio, gencIO)

                    ' These two reads consume the identifier and version lines that Save writes
                    ' first.
                    lngIdentifier = DataInt(srText.ReadLine(), 0)
                    intVersion = DataInt(srText.ReadLine(), 0)
                    ' A file whose version number exceeds 40050 is reported and not parsed; the
                    ' defaults stay.
                    If 40050 < intVersion Then
                        VersionError(vstrPathFile, intVersion)
                        SetPrefs()
                    Else
                        ' The third line is restored and parsed by the base class using the
                        ' caller's version, not the version number read from the file.
                        strOptLine = IOTextRestore(srText.ReadLine())
                        MyBase.FromStringV(veintVersion, strOptLine, False)

                        Return 0
                    End If
                Catch ex As Exception
                    ' Any failure in opening, reading or parsing ends with the defaults restored
                    ' and -1.
                    SetPrefs()
                    Load = -1
                Finally
                    ' Closes the reader and stream on every path, including the early Return 0.
                    SecureClose(srText, fio)
                End Try
        End Select
    End Function

End Class
