' Drives the Smart Audio user control. It fills the form from the opened vocabulary file and from
' saved settings, keeps control visibility in step with the user's choices, and turns the form
' state into a clsSmartAudio object for export or preview. CallShow must run first, because it
' stores mAct and mVF, which ShowControls, FileNameResolved and the export paths read;
' ShowControls exits until mAct is set. Settings move between the form and mOpt through
' SetToFrm/GetFromFrm, and window options move through gWinOpt. StartExport and PlayPreview both
' read the form into mOpt, build and validate a clsSmartAudio, and dispose it afterwards.
#Region "Imports"

Imports Microsoft.DirectX
Imports Microsoft.DirectX.AudioVideoPlayback

Imports System.IO

#End Region

Partial Friend Class uctSmartAudio
    Inherits System.Windows.Forms.UserControl

#Region "Properties"

    ''' <summary>
    ''' Shadows Size so that modForms.SetAutoScaleModeOfSize runs with the init flag and the new
    ''' value before the base size changes; the assignment to MyBase happens on every set.
    ''' </summary>
    Public Shadows Property Size() As System.Drawing.Size
        Get
            Return MyBase.Size
        End Get
        Set(ByVal value As System.Drawing.Size)
            modForms.SetAutoScaleModeOfSize(Me, value, mblnInitializeDone, genuForm.SmartAudio)
            MyBase.Size = value
        End Set
    End Property
    ''' <summary>
    ''' ClientSize counterpart of Size: SetAutoScaleModeOfClientSize sees the new value before
    ''' MyBase.ClientSize is assigned.
    ''' </summary>
    Public Shadows Property ClientSize() As System.Drawing.Size
        Get
            Return MyBase.ClientSize
        End Get
        Set(ByVal value As System.Drawing.Size)
            modForms.SetAutoScaleModeOfClientSize(Me, value, mblnInitializeDone, genuForm.SmartAudio)
            MyBase.ClientSize = value
        End Set
    End Property

#End Region

#Region "Methods"

#Region "General"

#Region "Call, Show, Set"

    ''' <summary>
    ''' Prepares the control for the vocabulary file of vAct and must run before the other members,
    ''' since mAct and mVF are read by ShowControls, FileNameResolved, StartExport and PlayPreview.
    ''' The order matters: window options first, then Smart Audio preferences, then defaults for
    ''' still-empty fields, and only then ShowControls, so visibility is computed from final values.
    ''' </summary>
    Friend Sub CallShow(ByVal vAct As clsAct)

        ' Save neccessary info of parent form (in variables) 
        ' so that sub functions can access when parent may be gone
        mAct = vAct
        ' The captions of languages 1 and 2 from mVF feed the sequence system, the info label and
        ' the combo texts below, so mVF must provide both Lang entries.
        mVF = vAct.mVF

        ' LANGNAMES
        ' ---------

        ' Set language names of system
        mOpt.mSeqSystem.SetLangNames(mVF.Lang(1).Caption, mVF.Lang(2).Caption)

        ' ComboBox / List
        ' ---------------

        ' Info

        lblSeqInfo.Text = Tx(Ty("Hinweis: Aktivieren Sie Abfolge 1, wenn die V+einträge in der Trainingsrichtung '~1 -> ~2' vorgesprochen werden sollen (oder nur in ~1) - bzw. Abfolge 2 für die Trainingsrichtung '~2 -> ~1' (oder nur ~2). Wenn Sie Abfolge 1 und 2 aktivieren, werden beide Trainingsrichtungen gemischt.§03106§"), _
                                            mVF.Lang(1).Caption, mVF.Lang(2).Caption)

        ' Tab layout

        If gShow.SmartAudioComplex Then
            ' Complex mode shows the five detailed tab pages and simple mode only tpgSimple; Clear
            ' comes first so repeated calls do not add pages twice.
            With tabSmartAudio.TabPages
                .Clear()
                .Add(tpgContent)
                .Add(tpgSettings)
                .Add(tpgSys)
                .Add(tpgFormat)
                .Add(tpgFile)
            End With
        Else
            With tabSmartAudio.TabPages
                .Clear()
                .Add(tpgSimple)
            End With
        End If

        ' Item 0 is the direction language 1 to language 2, item 1 the reverse; index 0 is
        ' preselected.
        With cboSimpleDirec.Items
            .Clear()
            .Add(Tx(Ty("~1 --> ~2§§§§"), mVF.Lang(1).Caption, mVF.Lang(2).Caption))
            .Add(Tx(Ty("~2 --> ~1§§§§"), mVF.Lang(1).Caption, mVF.Lang(2).Caption))
        End With
        SetCbo(cboSimpleDirec, 0)

        ' Four entries: language 1 only, language 2 only, both, and all available languages; index
        ' 2 (both languages) is the default.
        With cboBackgroundTalkLangs.Items
            .Clear()
            .Add(Tx(Ty("Nur ~1§09325§"), mVF.Lang(1).Caption))
            .Add(Tx(Ty("Nur ~1§09326§"), mVF.Lang(2).Caption))
            .Add(Tx(Ty("~1 und ~2§09327§"), mVF.Lang(1).Caption, mVF.Lang(2).Caption))
            .Add(Ty("International (alle verfügbaren Sprachen)§09328§"))
        End With
        SetCbo(cboBackgroundTalkLangs, 2)

        ' Set learn systems in combo box
        gLearnSystems.ToCbo(cboLearnSys, Nothing)

        ' OptionsSet
        ' ----------

        OptionsSet()

        ' Standard preferences
        ' --------------------

        If Not mOpt.mblnInitialized Then
            ' Preferences are seeded only while mOpt is not yet initialized, so later calls keep
            ' what the user changed.
            mOpt.SetPrefs()
        End If
        ' The load-standard notification acts once: it is reset here before StandardLoadOrSet
        ' runs, so the next CallShow just shows mOpt as it stands via SetToFrm.
        If gNotify.SmartAudio_mblnLoadStandard Then
            gNotify.SmartAudio_mblnLoadStandard = False
            StandardLoadOrSet()
        Else
            mOpt.SetToFrm(Me)
        End If

        ' Mix all unset values with defaults
        ' ----------------------------------

        ' General file info
        If txtFileName.Text = "" Then txtFileName.Text = mstrFILE_NAME_TAG_NUM & "_" & mstrFILE_NAME_TAG_VF_SHORT

        ' Set all 'empty' folders to 'my music', if empty, 'my documents'
        Dim strDefault As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.MyMusic)
        ' Falls back from My Music to My Documents when GetFolderPath returns an empty string;
        ' every output path still empty then receives that folder.
        If String.IsNullOrEmpty(strDefault) Then
            strDefault = System.Environment.GetFolderPath(System.Environment.SpecialFolder.Personal)
        End If
        If String.IsNullOrEmpty(txtPathMP3.Text) Then txtPathMP3.Text = strDefault
        If String.IsNullOrEmpty(txtPathWAV.Text) Then txtPathWAV.Text = strDefault
        If String.IsNullOrEmpty(txtPathTXT.Text) Then txtPathTXT.Text = strDefault
        If String.IsNullOrEmpty(txtPathLRC.Text) Then txtPathLRC.Text = strDefault

        ' Visibility and the size label depend on the values just filled in, so this call comes
        ' after the defaults.
        ShowControls()

        ' Select tab
        If gShow.SmartAudioComplex Then
            ' Only complex mode has tpgContent in the tab control, so the tab is selected only in
            ' that mode.
            SetTab(tabSmartAudio, tpgContent)
        End If

        ' Make frequently bothering combo boxes visible or invisible
        ' ----------------------------------------------------------

        clsMonoProblem.CTR_ExtraBringToFront(cboSeqWrd_1)
        ' Applied to the four sequence combo boxes, which ShowControls later shows or hides
        ' together with their checkboxes.
        clsMonoProblem.CTR_ExtraBringToFront(cboSeqWrd_2)
        clsMonoProblem.CTR_ExtraBringToFront(cboSeqPhr_1)
        clsMonoProblem.CTR_ExtraBringToFront(cboSeqPhr_2)

        ' Hands the fully prepared control to the output frame as the Smart Audio form; this is
        ' deliberately the last step.
        gfrmOutputFrame.ShowWithCmdGen(Me, genuForm.SmartAudio)

    End Sub

#End Region

    ''' <summary>
    ''' Runs after the control is displayed. It warns when neither language column has any audio
    ''' media, because Smart Audio output needs recorded sound, and then sets the help topic.
    ''' </summary>
    Friend Sub FormShown()
        BTFShown(Me, genuForm.SmartAudio)
        MousePointerDefault()

        Dim boHasSound As Boolean = False
        ' Checks the audio list of media sources 1 and 2; a single entry in either one is enough
        ' to skip the warning.
        For intMedSou As Integer = 1 To 2
            If mVF.mMediaSources(intMedSou)(genuMT.Aud).Count > 0 Then boHasSound = True
        Next
        If Not boHasSound Then
            MsgBoxWithProgramTitle(Ty("Die 'Smart Audio'-Funktion kann für diese V+datei gegenwärtig nicht verwendet werden, da für diese Sprachen keine Vertonungen vorhanden sind!§08536§"), MsgBoxStyle.OkOnly)
        End If

        gHelp.SetTopic(Me, gUser, gWinOpt, Nothing, genuVersion.V1, clsSystems.menuType.Learn)
    End Sub

    ''' <summary>
    ''' Every key press is forwarded to the output frame's GenKeyPress, so the frame handles keys
    ''' while this control has focus.
    ''' </summary>
    Friend Sub Form_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress

        gfrmOutputFrame.GenKeyPress(e, False)

    End Sub
    Friend Sub Form_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

    End Sub
    Friend Sub Form_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp

    End Sub
    Private Sub Form_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles Me.Layout

    End Sub

    ''' <summary>
    ''' ValidateControls runs first, while the controls are still on screen; closing then only hides
    ''' the control through HideForm.
    ''' </summary>
    Friend Sub FormClosing()
        ValidateControls(Me)
        CloseForm()
    End Sub
    Private Sub HideForm()
        FormHide(Me, genuForm.SmartAudio)
    End Sub
    Friend Sub CloseForm()

        HideForm()

    End Sub

    ''' <summary>
    ''' Tries the output frame's file list first: when it exists and LoadStandard returns 0, nothing
    ''' more is done. When there is no file list, or any other result comes back, the built-in
    ''' preferences are reset in mOpt and pushed to the form.
    ''' </summary>
    Private Sub StandardLoadOrSet()

        If gfrmOutputFrame.mFileList IsNot Nothing Then
            If gfrmOutputFrame.mFileList.LoadStandard() = 0 Then
                Exit Sub
            End If
        End If

        mOpt.SetPrefs()
        mOpt.SetToFrm(Me)

    End Sub

    ''' <summary>
    ''' Loads settings from vstrPathFile into mOpt and shows them. Versions V1 and V2 are rejected
    ''' through UnexpectedCase and leave mOpt and the description untouched. For any other version
    ''' the file's description is passed back through the ByRef parameter, and SetToFrm then
    ''' overwrites the form controls.
    ''' </summary>
    Friend Function LoadSettings(ByVal veintVersion As genuVersion, ByVal vstrPathFile As String, ByRef rstrSettingsDescription As String) As Integer
        ' value can be "by reference" and "by value". 
        ' If "by value" (that is, signature is 'ByVal vstrBlahBlah As String')
        ' then we can't modify the value within the subroutine and have
        ' the caller's value changed.  If "by reference" (that is, signature
        ' is 'ByRef rstrBlahBlah As String') then changes will be passed back.

        Select Case veintVersion
            Case genuVersion.V1, genuVersion.V2
                UnexpectedCase("")
            Case Else
                mOpt.Load(veintVersion, vstrPathFile)
                rstrSettingsDescription = mOpt.mstrFileDescription

                ' optionsSet
                mOpt.SetToFrm(Me)
        End Select

    End Function
    ''' <summary>
    ''' Reads the form into mOpt first, so the saved file reflects what is on screen rather than the
    ''' last loaded state; the result of mOpt.Save is passed straight back.
    ''' </summary>
    Friend Function SaveSettings(ByVal vstrPathFile As String) As Integer

        mOpt.GetFromFrm(Me)
        Return mOpt.Save(vstrPathFile)

    End Function
    ''' <summary>
    ''' Shared handler for the content, sequence, stereo, background and mixing checkboxes;
    ''' chkMixAbf is hooked through CheckStateChanged and the others through CheckedChanged.
    ''' </summary>
    Private Sub chk_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkWrd.CheckedChanged, chkPhr.CheckedChanged, chkSeqWrd_1.CheckedChanged, chkSeqWrd_2.CheckedChanged, chkSeqPhr_2.CheckedChanged, chkSeqPhr_1.CheckedChanged, chkWavStereo.CheckedChanged, chkBackgroundTalk.CheckedChanged, chkBackgroundMusic.CheckedChanged, chkMixAbf.CheckStateChanged
        ShowControls()
    End Sub
    ''' <summary>
    ''' Recomputes visibility, enabled state and label texts on every tab from the current control
    ''' values. It then tells the output frame whether any output format is checked and refreshes
    ''' the file-name example. It only writes Visible, Enabled and label texts, so it does not
    ''' re-trigger the change handlers that call it.
    ''' </summary>
    Friend Sub ShowControls()

        ' Exits before initialization finishes or before CallShow has set mAct, since the checks
        ' below read mVF and mAct; it also does nothing while mblnChangingControls is set.
        If Not mblnInitializeDone Or mAct Is Nothing Then Exit Sub
        If mblnChangingControls Then Exit Sub

        ' Content
        ' -------

        pnlWrd.Visible = BlnOfChk(chkWrd)
        pnlPhr.Visible = BlnOfChk(chkPhr)

        cboWrdMax.Visible = BlnOfChk(chkWrd)
        cboPhrMax.Visible = BlnOfChk(chkPhr)
        ' Shown only for a phrase maximum index above 0; index 0 or no selection (-1) hides it.
        chkPhrFirst.Visible = cboPhrMax.SelectedIndex > 0

        '-----

        ' Seqence 1

        cboSeqWrd_1.Visible = BlnOfChk(chkSeqWrd_1)
        cmdEditSeqWrd_1.Visible = BlnOfChk(chkSeqWrd_1)

        ' Sequence 2

        cboSeqWrd_2.Visible = BlnOfChk(chkSeqWrd_2)
        cmdEditSeqWrd_2.Visible = BlnOfChk(chkSeqWrd_2)

        cboSeqPhr_1.Visible = BlnOfChk(chkSeqPhr_1)
        cmdEditSeqPhr_1.Visible = BlnOfChk(chkSeqPhr_1)

        cboSeqPhr_2.Visible = BlnOfChk(chkSeqPhr_2)
        cmdEditSeqPhr_2.Visible = BlnOfChk(chkSeqPhr_2)

        ' Only for combination

        chkPhrAfterWrd.Visible = BlnOfChk(chkWrd) And BlnOfChk(chkPhr)

        ' Additional talk (gender, spelling)

        chkWrdForm.Visible = BlnOfChk(chkWrd)

        ' The gender option appears when at least one of the two languages reports
        ' IsRomanceLanguage; a missing ISOLang counts as not Romance.
        Dim blnHasRomanceLanguage As Boolean = False
        For intColNum As Integer = 1 To 2
            Dim liso As clsISOLang = mVF.Lang(intColNum).ISOLang
            If liso IsNot Nothing AndAlso liso.IsRomanceLanguage Then blnHasRomanceLanguage = True
        Next
        chkAddGenus.Visible = blnHasRomanceLanguage

        Dim blnSpellVisible As Boolean = gShow.SmartAudio_Spell
        ' Even when gShow allows spelling, it stays hidden if LangInd returns 0 for both Old Greek
        ' and Old Hebrew; it needs a non-zero result for at least one of them.
        If mVF.LangInd(clsISOLang.OldGreek(), -1) = 0 And mVF.LangInd(clsISOLang.OldHebrew(), -1) = 0 Then blnSpellVisible = False
        chkSpell.Visible = blnSpellVisible
        cboSpell.Visible = blnSpellVisible

        ' Settings
        ' --------

        pnlBackgroundSound.Visible = gShow.SmartAudio_Background
        chkBackgroundMusic.Visible = gShow.SmartAudio_BackgroundMusic
        chkBackgroundTalk.Visible = gShow.SmartAudio_BackgroundTalk
        Dim blnVisible As Boolean
        ' Each background volume group is shown only when gShow permits that feature and its
        ' checkbox is ticked; the talk group also covers the count, language and info controls.
        blnVisible = gShow.SmartAudio_BackgroundMusic And BlnOfChk(chkBackgroundMusic)
        txtBackgroundMusicVolume.Visible = blnVisible
        lblBackgroundMusicVolumeUnit.Visible = blnVisible
        blnVisible = gShow.SmartAudio_BackgroundTalk And BlnOfChk(chkBackgroundTalk)
        txtBackgroundTalkVolume.Visible = blnVisible
        lblBackgroundTalkVolumeUnit.Visible = blnVisible
        lblBackgroundTalkCount.Visible = blnVisible
        txtBackgroundTalkCount.Visible = blnVisible
        lblBackgroundTalkLangs.Visible = blnVisible
        cboBackgroundTalkLangs.Visible = blnVisible
        lblBackgroundInfo.Visible = blnVisible

        ' The sort panel is hidden while chkMixAbf is checked, even when sorting is selected.
        pnlSort.Visible = BlnOfOpt(optUseSort) And Not BlnOfChk(chkMixAbf)
        pnlSys.Visible = BlnOfOpt(optUseSys)

        ' Format
        ' ------

        pnlMP3.Visible = BlnOfChk(chkFormatMP3)

        ' The path box and browse button of each format are enabled only while that format is
        ' checked, so an unchecked format keeps its path without allowing edits.
        txtPathMP3.Enabled = BlnOfChk(chkFormatMP3)
        cmdPathMP3.Enabled = BlnOfChk(chkFormatMP3)

        txtPathWAV.Enabled = BlnOfChk(chkFormatWAV)
        cmdPathWAV.Enabled = BlnOfChk(chkFormatWAV)

        chkWavStereo.Enabled = BlnOfChk(chkFormatWAV)

        txtPathTXT.Enabled = BlnOfChk(chkFormatTXT)
        cmdPathTXT.Enabled = BlnOfChk(chkFormatTXT)

        txtPathLRC.Enabled = BlnOfChk(chkFormatLRC)
        cmdPathLRC.Enabled = BlnOfChk(chkFormatLRC)

        '-----

        txtFileDuration.Enabled = BlnOfOpt(optFileDuration)

        ' Size info
        Dim lngDuration As Single
        Dim lngSizeMB As Single

        ' bytes per minute = 1,058,400 if mono
        Dim intFactorStereo As Integer = IIfInt(BlnOfChk(chkWavStereo), 2, 1)

        ' The estimate uses the typed duration when a fixed file duration is chosen, and otherwise
        ' 1, giving a per-minute figure; stereo doubles the result. One minute mono gives
        ' 60*1*44100*2*1*2/1000^2 = 10.584, formatted with 0 decimals because it is not below 10.
        ' Stereo gives 21.168, and a duration of 0.5 in mono gives 5.292, formatted with 1
        ' decimal.
        lngDuration = IIfSng(BlnOfOpt(optFileDuration), mTxtFileDuration.ToSng(), 1)
        lngSizeMB = 60 * lngDuration * 44100 * 2 * intFactorStereo * 2 / 1000 ^ 2
        If BlnOfOpt(optFileDuration) Then
            lblTempBufferSize.Text = Tx(Ty("Temporär erforderlicher Festplattenspeicher: ca. ~1 MB§03107§"), CultStr(lngSizeMB, IIfInt(lngSizeMB < 10, 1, 0), True))
        Else
            lngDuration = 1
            lblTempBufferSize.Text = Tx(Ty("Temporär erforderlicher Festplattenspeicher: ca. ~1 MB pro Minute§03108§"), CultStr(lngSizeMB, IIfInt(lngSizeMB < 10, 1, 0), True))
        End If

        ' Variable bit rate is encoding index 0. Only then are the quality slider and its labels
        ' shown, and the bit-rate label reads minimum bitrate instead of bitrate.
        blnVisible = (cboMP3EncodingType.SelectedIndex = 0)
        lblMP3VBRQuality.Visible = blnVisible
        hsbMP3VBRQuality.Visible = blnVisible
        lblMP3VBRQualityLow.Visible = blnVisible
        lblMP3VBRQualityHigh.Visible = blnVisible
        lblMP3BitRate.Text = IIfStr(blnVisible, Ty("Minimale Bitrate:§03109§"), Ty("Bitrate:§03110§"))

        ' The output frame is told, per mode, whether the complex or the simple MP3, WAV or TXT
        ' checkbox is ticked; LRC alone does not count.
        If gShow.SmartAudioComplex Then
            gfrmOutputFrame.ShowCmdGenSmartAudio(BlnOfChk(chkFormatMP3) Or BlnOfChk(chkFormatWAV) Or BlnOfChk(chkFormatTXT))
        Else
            gfrmOutputFrame.ShowCmdGenSmartAudio(BlnOfChk(chkSimpleFormatMP3) Or BlnOfChk(chkSimpleFormatWAV) Or BlnOfChk(chkSimpleFormatTXT))
        End If

        ShowFileNameExample()

    End Sub
    ''' <summary>
    ''' Maps the encoding combo index to clsMP3's type; no selection or an unknown index falls back
    ''' to VariableBitRate, the same as index 0.
    ''' </summary>
    Friend Function MP3EncodingType() As clsMP3.menuEncodingType
        Select Case cboMP3EncodingType.SelectedIndex
            Case 0 : Return clsMP3.menuEncodingType.VariableBitRate
            Case 1 : Return clsMP3.menuEncodingType.AverageBitRate
            Case 2 : Return clsMP3.menuEncodingType.ConstantBitRate
            Case Else : Return clsMP3.menuEncodingType.VariableBitRate
        End Select
    End Function
    ''' <summary>
    ''' Maps the bit-rate list index to its rate, e.g. index 4 gives 128 and index 10 gives 320; no
    ''' selection (-1) or an index past 10 returns 112, the same as index 3.
    ''' </summary>
    Friend Function MP3BitRate() As Integer
        Select Case cboMP3BitRate.SelectedIndex
            Case 0 : Return 32
            Case 1 : Return 64
            Case 2 : Return 96
            Case 3 : Return 112
            Case 4 : Return 128
            Case 5 : Return 144
            Case 6 : Return 160
            Case 7 : Return 192
            Case 8 : Return 224
            Case 9 : Return 256
            Case 10 : Return 320
            Case Else : Return 112
        End Select
    End Function

#End Region

#Region "Sequences"

    ''' <summary>
    ''' Each sequence combo forwards its selection change to the matching sequence list in
    ''' mOpt.mSeqSystem; changes before initialization completes are not forwarded.
    ''' </summary>
    Private Sub cboSeqWrd_1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSeqWrd_1.SelectedIndexChanged
        If Not mblnInitializeDone Then Exit Sub
        mOpt.mSeqSystem.mSeqsWrd1.Cbo_SelectedIndexChanged()
    End Sub
    Private Sub cboSeqWrd_2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSeqWrd_2.SelectedIndexChanged
        If Not mblnInitializeDone Then Exit Sub
        mOpt.mSeqSystem.mSeqsWrd2.Cbo_SelectedIndexChanged()
    End Sub
    Private Sub cboSeqPhr_1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSeqPhr_1.SelectedIndexChanged
        If Not mblnInitializeDone Then Exit Sub
        mOpt.mSeqSystem.mSeqsPhr1.Cbo_SelectedIndexChanged()
    End Sub
    Private Sub cboSeqPhr_2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSeqPhr_2.SelectedIndexChanged
        If Not mblnInitializeDone Then Exit Sub
        mOpt.mSeqSystem.mSeqsPhr2.Cbo_SelectedIndexChanged()
    End Sub

#End Region

#Region "Sort Method"

    Private Sub optUseSort_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optUseSort.CheckedChanged
        ShowControls()
    End Sub
    Private Sub optUseSys_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optUseSys.CheckedChanged
        ShowControls()
    End Sub
    Private Sub optOneFile_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optOneFile.CheckedChanged
        ShowControls()
    End Sub
    Private Sub optFileDuration_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optFileDuration.CheckedChanged
        ShowControls()
    End Sub

#End Region

#Region "File formats"

    Private Sub chkFormat_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFormatTXT.CheckedChanged, chkFormatWAV.CheckedChanged, chkFormatMP3.CheckedChanged, chkFormatLRC.CheckedChanged
        ShowControls()
    End Sub
    Private Sub chkSimpleFormat_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSimpleFormatTXT.CheckedChanged, chkSimpleFormatWAV.CheckedChanged, chkSimpleFormatMP3.CheckedChanged
        ShowControls()
    End Sub
    Private Sub cboMP3EncodingType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboMP3EncodingType.SelectedIndexChanged
        ShowControls()
    End Sub

#End Region

#Region "Learn-systems"

    ''' <summary>
    ''' Reuses the learn-system handler with empty arguments so the graph's supply follows a new
    ''' selection count; the handler never reads sender or e.
    ''' </summary>
    Friend Sub SelectionCountChanged()
        cboLearnSys_SelectedIndexChanged(Nothing, Nothing)
    End Sub
    ''' <summary>
    ''' Redraws the learn-system preview. The graph is hidden while its state is re-estimated, and
    ''' its geometry is recalculated only when the box count differs from the cached mGraphData. The
    ''' supply is then set from the output frame's selection count before Invalidate schedules the
    ''' Paint handler.
    ''' </summary>
    Private Sub cboLearnSys_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboLearnSys.SelectedIndexChanged
        If Not mblnInitializeDone Then Exit Sub

        ' Initialisierung:

        Dim intEstimatedSteps As Integer

        ' Returns when no system is selected, leaving the previous graph state and tooltip as they
        ' were.
        Dim vSys As clsSys = gLearnSystems.CboSelectedSys(cboLearnSys, False, True)
        If vSys Is Nothing Then Exit Sub

        mGraphState.mblnVisible = False
        ' Recalculation is skipped when the box counts match, e.g. switching between two systems
        ' with the same number of boxes reuses mGraphData already sized to picLearnSys.
        If vSys.mintNBox <> mGraphData.mintNBox Then mGraphData.Calc(gGraphStyleLearn, vSys.mintNBox, False, False, picLearnSys.ClientRectangle.Width, picLearnSys.ClientRectangle.Height, picLearnSys.BackColor, 3)
        mGraphState.Estimate(vSys, clsSystems.menuType.Learn, False, False, 25, 24, intEstimatedSteps)
        With mGraphState
            ' -1 clears any highlighted box, and DisposeJump drops the previous jump state before
            ' the graph is marked visible again.
            .mintHighlightBox = -1
            .DisposeJump()
            .mblnVisible = True
        End With
        mGraphState.SetSupplyAndLearned(gfrmOutputFrame.SelectionCount(), mGraphData, 0.4)

        ' Invalidate only queues a repaint; drawing happens in picLearnSys_Paint, which looks up
        ' the selected system itself.
        picLearnSys.Invalidate()
        ToolTip1.SetToolTip(picLearnSys, mGraphState.ToolTipText(clsSystems.menuType.Learn, 25, 24))

    End Sub
    Private Sub cboLearnSys_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboLearnSys.KeyDown

        gLearnSystems.CboKeyDown(cboLearnSys, e)

    End Sub

#End Region

#Region "Start"

    ''' <summary>
    ''' Paints from the mGraphState and mGraphData prepared in the selection handler, looking the
    ''' system up again with different flags than the handler uses.
    ''' </summary>
    Private Sub picLearnSys_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picLearnSys.Paint

        Dim vSys As clsSys = gLearnSystems.CboSelectedSys(cboLearnSys, True, False)
        mGraphState.Paint(e.Graphics, mGraphData, gGraphStyleLearn, vSys, True, False)

    End Sub

#End Region

#Region "Output"

    '----------------------------------
    Friend Property FileNameTranslatable() As String
        '----------------------------------
        Get

            ' sets actual value 
            ' - in above translated form
            ' - directly in above translatable form as function strings

            Dim strFN As String

            ' The getter turns the display tags in txtFileName into the numbered markers <1> to
            ' <7>, and the setter reverses that. With the default name built in CallShow (number
            ' tag, "_", short-name tag), the getter returns "<1>_<6>".
            strFN = txtFileName.Text
            strFN = SReplace(strFN, mstrFILE_NAME_TAG_NUM, "<1>", False)
            strFN = SReplace(strFN, mstrFILE_NAME_TAG_DATE, "<2>", False)
            strFN = SReplace(strFN, mstrFILE_NAME_TAG_TIME, "<3>", False)
            strFN = SReplace(strFN, mstrFILE_NAME_TAG_VF_FOLDER, "<4>", False)
            strFN = SReplace(strFN, mstrFILE_NAME_TAG_VF_NAME, "<5>", False)
            strFN = SReplace(strFN, mstrFILE_NAME_TAG_VF_SHORT, "<6>", False)
            strFN = SReplace(strFN, mstrFILE_NAME_TAG_TUT_UNIT, "<7>", False)

            Return strFN

        End Get
        Set(ByVal value As String)

            ' Set a translatable string with values to insert -
            ' Set the form controls the untranslated version

            value = SReplace(value, "<1>", mstrFILE_NAME_TAG_NUM, False)
            ' Each marker is replaced by its tag constant before the result is written to
            ' txtFileName; that write also fires TextChanged and refreshes the example.
            value = SReplace(value, "<2>", mstrFILE_NAME_TAG_DATE, False)
            value = SReplace(value, "<3>", mstrFILE_NAME_TAG_TIME, False)
            value = SReplace(value, "<4>", mstrFILE_NAME_TAG_VF_FOLDER, False)
            value = SReplace(value, "<5>", mstrFILE_NAME_TAG_VF_NAME, False)
            value = SReplace(value, "<6>", mstrFILE_NAME_TAG_VF_SHORT, False)
            value = SReplace(value, "<7>", mstrFILE_NAME_TAG_TUT_UNIT, False)

            txtFileName.Text = value

        End Set
    End Property
    '---------------------------------
    Friend ReadOnly Property FileNameResolved() As String
        '---------------------------------

        Get

            ' Before CallShow there is no act to take the folder and name from, so the result is
            ' "".
            If mAct Is Nothing Then Return ""


            Dim datNow As DateTime = Now
            Dim strFN As String, intPos As Integer

            ' Set form default placeholders 

            strFN = txtFileName.Text
            ' Replaces every tag except the number with current values, and takes date and time
            ' from one Now so they match. The short tag joins the first three characters of folder
            ' and name, e.g. folder "Spanish" and name "Verbs" give "Spa-Ver". Without a tutorial,
            ' the unit tag is replaced by nothing.
            strFN = SReplace(strFN, mstrFILE_NAME_TAG_DATE, CultStr(datNow, False), False)
            strFN = SReplace(strFN, mstrFILE_NAME_TAG_TIME, CultStrOfTime(datNow), False)

            strFN = SReplace(strFN, mstrFILE_NAME_TAG_VF_FOLDER, mAct.mstrFolder, False)
            strFN = SReplace(strFN, mstrFILE_NAME_TAG_VF_NAME, mAct.Name(False), False)
            strFN = SReplace(strFN, mstrFILE_NAME_TAG_VF_SHORT, Trim(Strings.Left(mAct.mstrFolder, 3)) & "-" & Trim(Strings.Left(mAct.Name(False), 3)), False)
            If mAct.mTutorial IsNot Nothing Then
                strFN = SReplace(strFN, mstrFILE_NAME_TAG_TUT_UNIT, CultStr(mAct.mTutorial.TutUnit), False)
            Else
                strFN = SReplace(strFN, mstrFILE_NAME_TAG_TUT_UNIT, "", False)
            End If

            ' Set file name for each element
            '-------------------------------

            intPos = InStr(strFN, mstrFILE_NAME_TAG_NUM)
            ' The number tag stays in the result as the "<1>" marker for callers to fill. The text
            ' before and after it goes through FileNameOfStr separately, so the marker itself is
            ' never passed to it. Without a number tag, the whole name is passed once, with True
            ' as the last argument.
            If intPos = 0 Then
                strFN = FileNameOfStr(strFN, False, -1, True)
            Else
                ' Set file name for each element :
                strFN = Trim(FileNameOfStr(Strings.Left(strFN, intPos - 1), False, -1, False) & "<1>" & FileNameOfStr(Mid(strFN, intPos + mstrFILE_NAME_TAG_NUM.Length), False, -1, False))
            End If

            Return strFN

        End Get

    End Property

    ''' <summary>
    ''' Inserts the chosen element at the caret of txtFileName, replacing any selected text, and
    ''' puts the caret after it. With "abcdef", selection start 2, length 2 and item "XY", Left
    ''' gives "ab" and Mid from position 5 gives "ef", so the text becomes "abXYef" and the caret
    ''' moves to 4. Separator and header entries insert nothing; afterwards the combo returns to
    ''' index 0 for those entries too.
    ''' </summary>
    Private Sub cboFileElement_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFileElement.SelectedIndexChanged
        Dim strItem As String, intPos As Integer

        If cboFileElement.SelectedIndex < 0 Then Exit Sub
        strItem = ObjStr(cboFileElement.SelectedItem, "", "")
        If strItem <> mstrFILE_NAME_TAG_SEP And strItem <> mstrFILE_NAME_TAG_HEADER Then

            ' Insert the speaking name in the pos. of the cursor in the file name
            intPos = txtFileName.SelectionStart + strItem.Length
            txtFileName.Text = Strings.Left(txtFileName.Text, txtFileName.SelectionStart) & strItem & Mid(txtFileName.Text, txtFileName.SelectionStart + txtFileName.SelectionLength + 1)
            txtFileName.SelectionStart = intPos
            txtFileName.SelectionLength = 0

            SecureSetFocus(txtFileName)

        End If
        cboFileElement.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Opens the shared folder dialog of gfrmFrame at the current path, and the text box changes
    ''' only when the user confirms with OK; the WAV, TXT and LRC buttons below follow the same
    ''' pattern.
    ''' </summary>
    Private Sub cmdPathMP3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPathMP3.Click
        With gfrmFrame.dlgFolder
            .SelectedPath = txtPathMP3.Text
            .ShowNewFolderButton = True
        End With
        If gfrmFrame.dlgFolder.ShowDialog() = DialogResult.OK Then
            txtPathMP3.Text = gfrmFrame.dlgFolder.SelectedPath
        End If

    End Sub
    Private Sub cmdPathWAV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPathWAV.Click
        With gfrmFrame.dlgFolder
            .SelectedPath = txtPathWAV.Text
            .ShowNewFolderButton = True
        End With
        If gfrmFrame.dlgFolder.ShowDialog() = DialogResult.OK Then
            txtPathWAV.Text = gfrmFrame.dlgFolder.SelectedPath
        End If

    End Sub
    Private Sub cmdPathTXT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPathTXT.Click
        With gfrmFrame.dlgFolder
            .SelectedPath = txtPathTXT.Text
            .ShowNewFolderButton = True
        End With
        If gfrmFrame.dlgFolder.ShowDialog() = DialogResult.OK Then
            txtPathTXT.Text = gfrmFrame.dlgFolder.SelectedPath
        End If

    End Sub
    Private Sub cmdPathLRC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPathLRC.Click
        With gfrmFrame.dlgFolder
            .SelectedPath = txtPathLRC.Text
            .ShowNewFolderButton = True
        End With
        If gfrmFrame.dlgFolder.ShowDialog() = DialogResult.OK Then
            txtPathLRC.Text = gfrmFrame.dlgFolder.SelectedPath
        End If

    End Sub

#End Region

#Region "MP3"

    Private Sub hsbMP3VBRQuality_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles hsbMP3VBRQuality.ValueChanged
        If Not mblnInitializeDone Then Exit Sub
    End Sub

#End Region

#Region "Sample files"

    ''' <summary>
    ''' Editing the name pattern or the start number refreshes the example label.
    ''' </summary>
    Private Sub txtFileName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFileName.TextChanged
        ShowFileNameExample()
    End Sub
    Private Sub txtFileNum_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFileNum.TextChanged
        ShowFileNameExample()
    End Sub
    ''' <summary>
    ''' Shows what the next file name would look like. The "&lt;1&gt;" marker in the resolved name
    ''' is replaced by the start number, formatted by DataStrDigits to 4 digits. The extension
    ''' follows checkbox priority MP3, then WAV, then TXT; LRC is never picked, and ".mp3" is used
    ''' when no format is checked.
    ''' </summary>
    Private Sub ShowFileNameExample()
        Dim strAnsFN As String
        Dim strActFN As String, strExtension As String

        strAnsFN = FileNameResolved
        ' FileNameResolved returns "" before CallShow has set mAct, among other cases.
        If strAnsFN = "" Then
            lblFileNameExample.Text = Ty("Beispielergebnis: (bitte fügen Sie oben Text oder Platzhalter ein)§03111§")
        Else
            strActFN = Replace(strAnsFN, "<1>", DataStrDigits(mTxtFileNum.ToInt(), 4, True))

            If BlnOfChk(chkFormatMP3) Then
                strExtension = ".mp3"
            ElseIf (BlnOfChk(chkFormatWAV)) Then
                strExtension = ".wav"
            ElseIf (BlnOfChk(chkFormatTXT)) Then
                strExtension = ".txt"
            Else
                strExtension = ".mp3" ' no format selected: default to MP3
            End If

            lblFileNameExample.Text = _
                Ty("Beispielergebnis:§03112§") & " " & _
                Chr(34) & strActFN & strExtension & Chr(34)
        End If

    End Sub

#End Region

#Region "Export"

    ''' <summary>
    ''' Reads the form into mOpt, saves the window options and builds a clsSmartAudio from the form;
    ''' only if IsValid accepts it does it go to the info form. The object's mintNewFileNum is then
    ''' written back into the file number box, and window options are saved again so the new number
    ''' is kept. Dispose runs whether or not validation passed.
    ''' </summary>
    Friend Sub StartExport(ByVal vSelection As clsSelection)

        ' Start only the process to show changes
        ' --------------------------------------

        ' No LrnActStart, so that all declarations & initializations are searched
        ' Don't start any (own vocabulary, selection, path/file) boxes. Thus,
        '    vocabulary format or selection must have been set already,
        '    path/filename are necessarily pre-set in the form. 
        ' --------------------------------------

        mOpt.GetFromFrm(Me)
        OptionsGet()

        Dim vSmAud As New clsSmartAudio()

        vSmAud.GetFromFrm(Me, gLearnSystems, mVF)

        If vSmAud.IsValid(Me, False) Then
            ' info form contains Export
            frmSmartAudioInfo.CallShow(mAct, vSelection, vSmAud)

            mTxtFileNum.FromInt(vSmAud.mintNewFileNum, True)
            OptionsGet()
        End If
        vSmAud.Dispose()

    End Sub

#End Region

#Region "Sequences (2)"

    ''' <summary>
    ''' Each edit button opens the sequence editor on its own sequence list in mOpt.mSeqSystem, the
    ''' same objects the sequence combos forward to.
    ''' </summary>
    Private Sub cmdEditSeqWrd_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEditSeqWrd_1.Click
        frmSmartAudioSeq.CallShow(mAct, mOpt.mSeqSystem.mSeqsWrd1)
    End Sub
    Private Sub cmdEditSeqWrd_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEditSeqWrd_2.Click
        frmSmartAudioSeq.CallShow(mAct, mOpt.mSeqSystem.mSeqsWrd2)
    End Sub
    Private Sub cmdEditSeqPhr_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEditSeqPhr_1.Click
        frmSmartAudioSeq.CallShow(mAct, mOpt.mSeqSystem.mSeqsPhr1)
    End Sub
    Private Sub cmdEditSeqPhr_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEditSeqPhr_2.Click
        frmSmartAudioSeq.CallShow(mAct, mOpt.mSeqSystem.mSeqsPhr2)
    End Sub
    ''' <summary>
    ''' Duration changes feed the disk-size estimate computed in ShowControls.
    ''' </summary>
    Private Sub txtFileDuration_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFileDuration.TextChanged
        ShowControls()
    End Sub

#End Region

#Region "OptionsSet/Get (user settings)"

    '----------------------------------
    Friend Sub OptionsSet()
        '----------------------------------
        gWinOpt.SetToFrm(Me)
    End Sub
    '----------------------------------
    Friend Sub OptionsGet()
        '----------------------------------
        gWinOpt.GetFromFrm(Me)
    End Sub

#End Region

#Region "To comment"

    Private Sub chkPhrAfterWrd_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPhrAfterWrd.CheckedChanged

    End Sub

#End Region

#Region "Play business"

    ''' <summary>
    ''' Prepares the object the same way as StartExport, but calls IsValid with True. It clears the
    ''' MP3, WAV and TXT flags before the object goes to the preview form, so the preview gets the
    ''' settings with no file output format. The object is disposed after the preview call returns,
    ''' valid or not.
    ''' </summary>
    Friend Sub PlayPreview(ByVal vSelection As clsSelection)
        ' --------------------------------------

        mOpt.GetFromFrm(Me)
        OptionsGet()

        Dim vSmAud As New clsSmartAudio()

        vSmAud.GetFromFrm(Me, gLearnSystems, mVF)
        If vSmAud.IsValid(Me, True) Then

            With vSmAud
                .mblnFormatMP3 = False
                .mblnFormatWAV = False
                .mblnFormatTXT = False
            End With

            frmSmartAudioPreview.CallShow(mAct, vSelection, vSmAud)
        End If
        vSmAud.Dispose()

    End Sub

#End Region

#End Region

End Class
