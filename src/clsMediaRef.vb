''' <summary>
''' Drives the group of dialog controls that lets the user choose no media, keeping or overwriting
''' the existing media, storing new media in a chosen source, or referencing an external file where
''' it lies. The constructor only stores the controls and wires handlers. Initialize must run next:
''' it resolves the old key to a real path and a display path, fills the source combo and proposes a
''' new key. Afterwards SetExternalPathFile, SetOptNewOrReplace, SetOptNone and cmdRestore_Click
''' switch between these choices; each routes the shown file through DisplayPathFile, whose setter
''' toggles the restore button, and most then ask frmMedia to redisplay.
''' </summary>
Friend Class clsMediaRef

    Private meintMedType As modMain.genuMT
    Private mISOLang As clsISOLang
    Private mstrVFPathFile As String
    Friend mSources As clsMediaTypeSources
    ''' <summary>
    ''' Maps each cboNewSource item index to its source and is grown by RefreshCboNewSource, never
    ''' shrunk. For phonetic media, item 0 is the entry naming the file at mstrVFPathFile and slot 0
    ''' is never assigned, so it stays Nothing.
    ''' </summary>
    Private mSourceOfCboIndex(0) As clsMediaTypeSource
    Private mstrOldKey As String
    Private mOldSource As clsMediaTypeSource
    ''' <summary>
    ''' The real path is where the old media lives (empty for collection sources), while the display
    ''' path may instead be a decoded temporary WAV or a copy extracted from a collection;
    ''' DisplayPathFile is compared against the display path.
    ''' </summary>
    Private mstrOldPathFileReal As String
    Private mstrOldPathFileForDisplay As String
    Private mstrExternalPathFile As String
    Private mstrDisplayPathFile As String
    ''' <summary>
    ''' True when optOld means overwrite the old media (set by ShowOptReplace) rather than keep it
    ''' (cleared by ShowOptOld).
    ''' </summary>
    Private mblnReplaceOldFile As Boolean
    ''' <summary>
    ''' File pattern proposed for a folder target, e.g. name basis "abcdef" gives "abcd" &amp;
    ''' DirSep() &amp; "abcdef*", with the old file's suffix appended for non-audio folder media.
    ''' </summary>
    Private mstrSuggestFile As String
    Private mstrSuggestedKeyText As String
    Friend optNone, optOld, optNew, optRef As System.Windows.Forms.RadioButton
    Friend txtOldKey As System.Windows.Forms.TextBox
    Friend lblOldSource As System.Windows.Forms.Label
    Friend txtOldSource As System.Windows.Forms.TextBox
    Friend txtNewKey As System.Windows.Forms.TextBox
    Friend lblNewSource As System.Windows.Forms.Label
    Friend cboNewSource As System.Windows.Forms.ComboBox
    Friend txtRefKey As System.Windows.Forms.TextBox
    Friend lblRefSource As System.Windows.Forms.Label
    Friend txtRefSource As System.Windows.Forms.TextBox
    Friend cmdRestore, cmdAddSource As System.Windows.Forms.Button
    ''' <summary>
    ''' Set while RefreshCboNewSource rebuilds the combo, so the SelectedIndexChanged handler then
    ''' only updates the tooltip and neither selects optNew nor overwrites the new key.
    ''' </summary>
    Private mblnChangingCboNewSource As Boolean

    ''' <summary>
    ''' Stores the caller's controls and attaches four handlers; nothing is filled or shown until
    ''' Initialize runs.
    ''' </summary>
    Friend Sub New(ByVal veintMedType As modMain.genuMT, _
                   ByVal voptNone As System.Windows.Forms.RadioButton, _
                   ByVal voptOld As System.Windows.Forms.RadioButton, _
                   ByVal voptNew As System.Windows.Forms.RadioButton, _
                   ByVal voptRef As System.Windows.Forms.RadioButton, _
                   ByVal vtxtOldKey As System.Windows.Forms.TextBox, _
                   ByVal vlblOldSource As System.Windows.Forms.Label, _
                   ByVal vtxtOldSource As System.Windows.Forms.TextBox, _
                   ByVal vtxtNewKey As System.Windows.Forms.TextBox, _
                   ByVal vlblNewSource As System.Windows.Forms.Label, _
                   ByVal vcboNewSource As System.Windows.Forms.ComboBox, _
                   ByVal vtxtRefKey As System.Windows.Forms.TextBox, _
                   ByVal vlblRefSource As System.Windows.Forms.Label, _
                   ByVal vtxtRefSource As System.Windows.Forms.TextBox, _
                   ByVal vcmdRestore As System.Windows.Forms.Button, _
                   ByVal vcmdAddSource As System.Windows.Forms.Button)
        MyBase.New()

        meintMedType = veintMedType

        optNone = voptNone
        optOld = voptOld
        optNew = voptNew
        optRef = voptRef
        txtOldKey = vtxtOldKey
        lblOldSource = vlblOldSource
        txtOldSource = vtxtOldSource
        txtNewKey = vtxtNewKey
        lblNewSource = vlblNewSource
        cboNewSource = vcboNewSource
        txtRefKey = vtxtRefKey
        lblRefSource = vlblRefSource
        txtRefSource = vtxtRefSource
        cmdRestore = vcmdRestore
        cmdAddSource = vcmdAddSource

        AddHandler txtNewKey.Enter, AddressOf txtNewKey_Enter
        AddHandler cboNewSource.SelectedIndexChanged, AddressOf cboNewSource_SelectedIndexChanged
        AddHandler cmdRestore.Click, AddressOf cmdRestore_Click
        AddHandler cmdAddSource.Click, AddressOf cmdAddSource_Click

    End Sub

    Friend Sub Initialize(ByVal vAct As clsAct, ByVal vISOLang As clsISOLang, ByVal vSources As clsMediaTypeSources, ByVal vstrOldKey As String, ByVal vstrMedNameBasis As String, ByVal vstrAutoText As String, ByVal vMedElem As clsVMedElem, ByVal vUser As clsUser)

        mISOLang = vISOLang
        mSources = vSources
        mstrVFPathFile = vAct.PathFile

        ' With no old media every old field is empty, so HasOld is False and the none option is
        ' selected further down.
        If String.IsNullOrEmpty(vstrOldKey) Then
            mstrOldKey = ""
            mOldSource = Nothing
            mstrOldPathFileReal = ""
            mstrOldPathFileForDisplay = ""

        ElseIf meintMedType = genuMT.Pho Then
            mstrOldKey = vstrOldKey
            mOldSource = Nothing

            If String.IsNullOrEmpty(vstrOldKey) Then
                mstrOldPathFileReal = ""
            ElseIf StrBeginsWith(vstrOldKey, "HAPI:", True) Then
                mstrOldPathFileReal = NoSuffix(vstrOldKey, ".pho", False)
            ElseIf StrBeginsWith(vstrOldKey, "IPA:", True) Then
                mstrOldPathFileReal = Trim(Mid(vstrOldKey, Len("IPA:") + 1))
            Else
                mOldSource = vSources.GetSource(vstrOldKey)

                ' A supplied element provides the phon sequence directly; otherwise it is looked
                ' up by key through the sources.
                If vMedElem IsNot Nothing Then
                    mstrOldPathFileReal = DirectCast(vMedElem, clsVPhon).IPAPhonSequence(True, False)
                Else
                    mstrOldPathFileReal = vSources.GetPhon(vstrOldKey, True)
                End If
            End If

            mstrOldPathFileForDisplay = mstrOldPathFileReal

        Else
            mstrOldKey = vstrOldKey

            ' A key with no known source counts as a full path only if it contains ":" or a
            ' doubled separator; any other unknown key resolves to no file.
            mOldSource = vSources.GetSource(vstrOldKey)
            If mOldSource Is Nothing Then
                If InStr(vstrOldKey, ":") > 0 Or InStr(vstrOldKey, DirSep() & DirSep()) > 0 Then
                    mstrOldPathFileReal = vstrOldKey
                Else
                    mstrOldPathFileReal = ""
                End If
                mstrOldPathFileForDisplay = mstrOldPathFileReal
            Else
                Select Case mOldSource.meintSourceType

                Case clsMediaTypeSource.menuType.Folder
                    mstrOldPathFileReal = PathAndFile(mOldSource.mstrSource, vstrOldKey)
                    mstrOldPathFileForDisplay = mstrOldPathFileReal

                    ' MP3 audio is decoded into a fixed temp WAV for display only, removed first
                    ' so an earlier decode is not reused; if decoding returns nonzero, the MP3
                    ' path stays the display path.
                    If meintMedType = genuMT.Aud AndAlso FileHasSuffix(vstrOldKey, ".mp3") Then
                        Dim lstrTempWav As String = PathAndFile(gUser.TempPath, "_MediaTemp_DecodeOld.wav")
                        SecureKill(lstrTempWav)
                        If gMP3.DecodeFromMP3(mstrOldPathFileReal, lstrTempWav, vUser) = 0 Then
                            mstrOldPathFileForDisplay = lstrTempWav
                        End If
                    End If

                ' Collection media have no file of their own, so a PCM copy is fetched into the
                ' temp folder purely for display.
                Case clsMediaTypeSource.menuType.MediaColl
                    mstrOldPathFileReal = ""
                    mstrOldPathFileForDisplay = _
                            vSources.GetFile(vstrOldKey, gUser.TempPath, _
                                             clsMediaTypeSources.menuAudioFormat.MustBePCM, Nothing, _
                                             clsMediaTypeSources.menuAllowSources.All)

                Case Else
                    mstrOldPathFileReal = ""
                    mstrOldPathFileForDisplay = ""
                End Select
            End If
        End If

        ' Setting the display path to the old one keeps cmdRestore hidden.
        DisplayPathFile = mstrOldPathFileForDisplay

        txtOldKey.Text = mstrOldKey
        If mOldSource Is Nothing Then
            ' A phonetic old key without a source is kept in the file at vAct.PathFile, so that
            ' file is named as the old source.
            If meintMedType = genuMT.Pho And Not String.IsNullOrEmpty(mstrOldKey) Then
                txtOldSource.Text = Tx(Ty("V+datei   ~1§04953§"), New String() {vAct.PathFile})
            Else
                txtOldSource.Text = ""
            End If
        Else
            txtOldSource.Text = mOldSource.Caption(False, True, True, True)
            frmMedia.ToolTip1.SetToolTip(txtOldSource, mOldSource.Caption(False, True, True, False))
        End If

        mblnReplaceOldFile = False
        ' The combo must be filled before the new key is chosen, because the choice below reads
        ' its selected index.
        RefreshCboNewSource()
        mstrSuggestFile = Left(vstrMedNameBasis, 4) & DirSep() & vstrMedNameBasis & "*"
        mstrSuggestedKeyText = vstrAutoText

        ' Only non-audio folder media keep the old file's suffix; for audio the suggestion stays
        ' the bare "*" pattern.
        If mOldSource IsNot Nothing Then
            If mOldSource.meintSourceType = clsMediaTypeSource.menuType.Folder AndAlso _
                    Len(mstrOldKey) > 0 AndAlso meintMedType <> genuMT.Aud Then
                mstrSuggestFile = mstrSuggestFile & SuffixOfFile(mstrOldKey, True)
            End If
        End If

        ' Phonetic: item 0 (the file entry) keeps the old key; otherwise an old key that varies
        ' the auto text is kept, and anything else gets the auto text.
        If meintMedType = genuMT.Pho Then
            If cboNewSource.SelectedIndex = 0 Then
                txtNewKey.Text = txtOldKey.Text
            ElseIf OldKeyMayBeVariantOfAutoText(mstrOldKey, vstrAutoText) Then
                txtNewKey.Text = mstrOldKey
            Else
                txtNewKey.Text = mstrSuggestedKeyText
            End If
        Else
            ' For a collection target the old key is reused if it varies the auto text, or if it
            ' is non-empty, differs from the auto text and came from no source or from a
            ' collection; a folder target or no selection gets the file pattern.
            If cboNewSource.SelectedIndex >= 0 AndAlso mSourceOfCboIndex(cboNewSource.SelectedIndex).meintSourceType = clsMediaTypeSource.menuType.MediaColl Then 'falls NewSourceSelected = MediaColl?
                If OldKeyMayBeVariantOfAutoText(mstrOldKey, vstrAutoText) Then
                    txtNewKey.Text = mstrOldKey
                ElseIf _
                        (Not String.IsNullOrEmpty(mstrOldKey) AndAlso mstrOldKey <> vstrAutoText) _
                        And ((mOldSource Is Nothing) OrElse (mOldSource.meintSourceType = clsMediaTypeSource.menuType.MediaColl)) Then
                    txtNewKey.Text = mstrOldKey
                Else
                    txtNewKey.Text = mstrSuggestedKeyText
                End If
            Else
                txtNewKey.Text = mstrSuggestFile
            End If
        End If

        mstrExternalPathFile = ""
        ' Reference controls start hidden and appear only once SetExternalPathFile supplies a
        ' non-temporary external file.
        ShowControlsRef(False)
        If mstrOldKey = "" Then
            SetOptNone()
        Else
            ShowOptOld(True)
        End If
        txtRefKey.Text = ""
        txtRefSource.Text = ""

        frmMedia.DisplayMed(meintMedType, (meintMedType = genuMT.Aud))

    End Sub

    ''' <summary>
    ''' True when the old key is the auto text followed by a separating character: with auto text
    ''' "tree", "tree 2" and "tree-1" give True, "treetop" gives False (letter follows) and "tree"
    ''' gives False (not longer). A key ending in a suffix known for this media type counts as a
    ''' file name and gives False. StartsWith here is case- and culture-sensitive.
    ''' </summary>
    Private Function OldKeyMayBeVariantOfAutoText(ByVal vstrOldKey As String, ByVal vstrAutoText As String) As Boolean
        Dim lchar As Char

        If Len(vstrOldKey) <= Len(vstrAutoText) Then Return False
        If Not vstrOldKey.StartsWith(vstrAutoText) Then Return False

        If InStrRev(vstrOldKey, ".") > 0 AndAlso gMedType(meintMedType).ContainsSuffix(SuffixOfFile(vstrOldKey, False)) Then
            Return False
        End If

        lchar = vstrOldKey.Chars(Len(vstrAutoText))
        If Char.IsSeparator(lchar) Or Char.IsDigit(lchar) Or Char.IsPunctuation(lchar) Or Char.IsWhiteSpace(lchar) Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Rebuilds the list of destinations for new media: folder sources always, collection sources
    ''' only when user-generated, and any other type is reported as unexpected. The last source
    ''' flagged IsDestForNew is preselected; with none, item 0 is chosen if it is the only item or
    ''' for phonetic media, otherwise -1 goes to SetCbo.
    ''' </summary>
    Private Sub RefreshCboNewSource()

        Dim lintILatestSource, lintI As Integer
        Dim lblnIsCandidateForNewSource As Boolean
        Dim lSource As clsMediaTypeSource
        Dim lintIFromCbo As Integer

        mblnChangingCboNewSource = True
        cboNewSource.Items.Clear()

        If meintMedType = genuMT.Pho Then
            cboNewSource.Items.Add(Tx(Ty("V+datei   ~1§04954§"), New String() {mstrVFPathFile}))
        End If

        lintILatestSource = -1
        ' Sources are numbered from 1.
        For lintI = 1 To mSources.mintNSource

            lSource = mSources.mSource(lintI)
            Select Case lSource.meintSourceType
            Case clsMediaTypeSource.menuType.Folder
                lblnIsCandidateForNewSource = True

            Case clsMediaTypeSource.menuType.MediaColl
                lblnIsCandidateForNewSource = lSource.IsUserGenerated

            Case Else
                lblnIsCandidateForNewSource = False
                UnexpectedCase("")

            End Select

            If lblnIsCandidateForNewSource Then
                lintIFromCbo = cboNewSource.Items.Add(lSource.Caption(False, True, True, True))
                ' Keeps the combo index a valid slot; slots beyond the current item count may
                ' still hold sources from an earlier fill.
                If lintIFromCbo >= mSourceOfCboIndex.Length Then
                    ReDim Preserve mSourceOfCboIndex(lintIFromCbo)
                End If
                mSourceOfCboIndex(lintIFromCbo) = lSource
                If lSource.IsDestForNew Then
                    lintILatestSource = lintIFromCbo
                End If
            End If
        Next
        If lintILatestSource < 0 And (cboNewSource.Items.Count = 1 Or meintMedType = genuMT.Pho) Then
            lintILatestSource = 0
        End If

        SetCbo(cboNewSource, lintILatestSource)

        cmdAddSource.Enabled = True
        mblnChangingCboNewSource = False

    End Sub

    ''' <summary>
    ''' Entering the new key box implies the user wants new media, so the new option is selected.
    ''' </summary>
    Private Sub txtNewKey_Enter(ByVal sender As Object, ByVal e As System.EventArgs)
        TxtEnter(sender, e)
        SetOpt(optNew, True)
    End Sub

    Private Sub cboNewSource_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim lSource As clsMediaTypeSource = Nothing
        ' For phonetic item 0 the key is rebuilt from the displayed text, and the return comes
        ' before the refresh flag is checked, so this also happens during RefreshCboNewSource.
        If meintMedType = genuMT.Pho And cboNewSource.SelectedIndex = 0 Then
            frmMedia.ToolTip1.SetToolTip(cboNewSource, cboNewSource.Text)
            txtNewKey.Text = frmMedia.PhoAddPrefix(mstrDisplayPathFile)
            Return
        End If

        ' Guards against -1 and indices without a map slot; lSource stays Nothing then.
        If cboNewSource.SelectedIndex >= 0 And cboNewSource.SelectedIndex < mSourceOfCboIndex.Length Then
            lSource = mSourceOfCboIndex(cboNewSource.SelectedIndex)
            frmMedia.ToolTip1.SetToolTip(cboNewSource, lSource.Caption(False, True, True, False))
        End If

        ' Only user-driven changes select the new option and reset the key to the suggestion
        ' matching the target's type.
        If Not mblnChangingCboNewSource Then
            SetOpt(optNew, True)
            If lSource IsNot Nothing Then
                Select Case lSource.meintSourceType
                Case clsMediaTypeSource.menuType.Folder
                    txtNewKey.Text = mstrSuggestFile

                Case clsMediaTypeSource.menuType.MediaColl
                    txtNewKey.Text = mstrSuggestedKeyText

                End Select
            End If
        End If

    End Sub

    ''' <summary>
    ''' Despite the parameter name, this enables or disables the old-option controls; they stay
    ''' visible.
    ''' </summary>
    Private Sub ShowControlsOld(ByVal vblnVisible As Boolean)
        optOld.Enabled = vblnVisible
        txtOldKey.Enabled = vblnVisible
        lblOldSource.Enabled = vblnVisible
        txtOldSource.Enabled = vblnVisible
    End Sub

    ''' <summary>
    ''' Unlike ShowControlsOld, this really hides or shows the reference controls.
    ''' </summary>
    Private Sub ShowControlsRef(ByVal vblnVisible As Boolean)
        optRef.Visible = vblnVisible
        txtRefKey.Visible = vblnVisible
        lblRefSource.Visible = vblnVisible
        txtRefSource.Visible = vblnVisible
    End Sub

    ''' <summary>
    ''' Captions optOld as keeping the existing media and clears the replace flag; vblnSetOpt also
    ''' selects it. Phonetic media use their own caption text.
    ''' </summary>
    Friend Sub ShowOptOld(ByVal vblnSetOpt As Boolean)

        Dim lstrOl As String

        Select Case meintMedType
        Case genuMT.Pho
            lstrOl = Ty("Bisherige Datei§04955§")
        Case Else
            lstrOl = Ty("Bisherige Datei§04956§")
        End Select
        optOld.Text = lstrOl & ":"
        ShowControlsOld(True)
        If vblnSetOpt Then SetOpt(optOld, True)
        mblnReplaceOldFile = False

    End Sub

    ''' <summary>
    ''' Reuses optOld with an overwrite caption; ReplaceOldFile then reports True, so callers
    ''' overwrite the old media instead of keeping it.
    ''' </summary>
    Friend Sub ShowOptReplace(ByVal vblnSetOpt As Boolean)
        Dim lstrOldText As String
        lstrOldText = Ty("Überschreiben§04957§")
        optOld.Text = lstrOldText & ":"
        ShowControlsOld(True)
        If vblnSetOpt Then SetOpt(optOld, True)
        mblnReplaceOldFile = True
    End Sub

    ''' <summary>
    ''' Clearing the display path leaves cmdRestore visible only when the old display path is
    ''' non-empty; the old controls are disabled, not hidden.
    ''' </summary>
    Friend Sub SetOptNone()
        DisplayPathFile = ""
        SetOpt(optNone, True)
        SetOpt(optOld, False)
        SetOpt(optNew, False)
        SetOpt(optRef, False)
        ShowControlsOld(False)
    End Sub

    ''' <summary>
    ''' Used when fresh content is produced: if optOld is currently selected and the old source is
    ''' user-generated, the option turns into overwrite; otherwise the new option is selected. Any
    ''' external reference is dropped, and for phonetic item 0 the key is first rebuilt from the
    ''' given text.
    ''' </summary>
    Friend Sub SetOptNewOrReplace(ByVal vstrDisplayPathFile As String, ByVal vblnCallDisplay As Boolean)

        Dim lblnWasUserGenerated As Boolean

        If meintMedType = genuMT.Pho And cboNewSource.SelectedIndex = 0 Then
            lblnWasUserGenerated = False
            txtNewKey.Text = frmMedia.PhoAddPrefix(vstrDisplayPathFile)
        ElseIf mOldSource Is Nothing Then
            lblnWasUserGenerated = False
        Else
            lblnWasUserGenerated = mOldSource.IsUserGenerated
        End If

        If BlnOfOpt(optOld) And lblnWasUserGenerated Then
            ShowOptReplace(True)
        Else
            SetOptNew()
        End If
        ShowControlsRef(False)

        mstrExternalPathFile = ""
        DisplayPathFile = vstrDisplayPathFile
        If vblnCallDisplay Then frmMedia.DisplayMed(meintMedType, False)
    End Sub

    Friend Sub SetOptNew()
        SetOpt(optNew, True)
    End Sub

    ''' <summary>
    ''' Nothing when the combo is empty, nothing is selected or the index has no map slot; for
    ''' phonetic item 0 the slot also holds Nothing.
    ''' </summary>
    Friend ReadOnly Property NewSourceSelected() As clsMediaTypeSource
        Get
            If cboNewSource.Items.Count = 0 Then
                Return Nothing
            ElseIf cboNewSource.SelectedIndex >= 0 And cboNewSource.SelectedIndex < mSourceOfCboIndex.Length Then
                Return mSourceOfCboIndex(cboNewSource.SelectedIndex)
            Else
                Return Nothing
            End If
        End Get
    End Property

    Friend ReadOnly Property HasOld() As Boolean
        Get
            Return (mstrOldKey <> "")
        End Get
    End Property

    ''' <summary>
    ''' The media currently shown. cmdRestore is visible exactly when it differs from the old
    ''' display path, so path changes should go through this setter to keep the button in step.
    ''' </summary>
    Friend Property DisplayPathFile() As String
        Get
            Return mstrDisplayPathFile
        End Get
        Set(ByVal value As String)
            mstrDisplayPathFile = value
            cmdRestore.Visible = (mstrDisplayPathFile <> mstrOldPathFileForDisplay)
        End Set
    End Property

    Friend ReadOnly Property ExternalPathFile() As String
        Get
            Return mstrExternalPathFile
        End Get
    End Property

    ''' <summary>
    ''' Takes an outside file as the new content; vblnIsTempPF marks a temporary one. Audio MP3 is
    ''' decoded to a temp WAV and the display copy passes through frm.TrimAndNormalize, while
    ''' ExternalPathFile keeps the original path. If the file lies in a folder source, the reference
    ''' option is preselected with the key relative to that folder; temporary files never show the
    ''' reference controls.
    ''' </summary>
    Friend Sub SetExternalPathFile(ByVal vstrExternalPF As String, ByVal frm As frmMedia, ByVal vUser As clsUser, Optional ByVal vblnIsTempPF As Boolean = False)

        Dim lblnOptRef, lblnOptReplace As Boolean
        Dim lNewSource, lRefSource As clsMediaTypeSource
        Dim lstrRefFolderFile, lstrDisplayPathFile As String

        mstrExternalPathFile = vstrExternalPF

        lstrDisplayPathFile = vstrExternalPF
        If meintMedType = genuMT.Aud Then
            If FileHasSuffix(vstrExternalPF, ".mp3") Then
                Dim lstrTempWav As String = PathAndFile(gUser.TempPath, "_MediaTemp_DecodeExt.wav")
                SecureKill(lstrTempWav)
                If gMP3.DecodeFromMP3(vstrExternalPF, lstrTempWav, vUser) = 0 Then
                    lstrDisplayPathFile = lstrTempWav
                End If
            End If
            lstrDisplayPathFile = frm.TrimAndNormalize(lstrDisplayPathFile, True)
        End If
        DisplayPathFile = lstrDisplayPathFile

        ' Forced visible even if the display path equals the old one, since an external file is
        ' now chosen.
        cmdRestore.Visible = True

        ShowControlsRef(Not vblnIsTempPF)
        lstrRefFolderFile = ""

        lblnOptRef = False

        lRefSource = SourceOfPathFile(mstrExternalPathFile, lstrRefFolderFile)
        ' With no enclosing folder source, or for a temporary file, plain file name and folder are
        ' shown and the reference option is not preselected.
        If lRefSource Is Nothing Or vblnIsTempPF Then
            txtRefKey.Text = FileOf(mstrExternalPathFile)
            txtRefSource.Text = PathOf(mstrExternalPathFile)
        Else
            txtRefKey.Text = lstrRefFolderFile
            txtRefSource.Text = lRefSource.Caption(False, True, True, True)
            lblnOptRef = True
        End If
        ' Puts the caret at the end so the tail of a long folder caption is what the box shows.
        txtRefSource.SelectionStart = Len(txtRefSource.Text)

        lblnOptReplace = False
        If HasOld Then
            ' Overwrite applies only when the old source is both the destination for new files and
            ' user-generated: a folder needs the old key to end with the external file's suffix
            ' (old "a.jpg" with external "b.jpg", not "b.png"); a collection needs the old key to
            ' equal the suggested key text.
            If mOldSource IsNot Nothing AndAlso (mOldSource.IsDestForNew And mOldSource.IsUserGenerated) Then
                Select Case mOldSource.meintSourceType
                Case clsMediaTypeSource.menuType.Folder
                    lblnOptReplace = FileHasSuffix(mstrOldKey, SuffixOfFile(vstrExternalPF, True))

                Case clsMediaTypeSource.menuType.MediaColl
                    lblnOptReplace = (mstrOldKey = mstrSuggestedKeyText)

                End Select
            End If
            ' Caption and replace flag switch only when replace applies; otherwise the keep
            ' caption is shown. Only the selection depends on the reference flag.
            If lblnOptReplace Then
                ShowOptReplace(Not lblnOptRef)
            Else
                ShowOptOld(False)
            End If
        End If

        ' A preselected reference wins; otherwise new is chosen unless overwrite was just selected
        ' or the user had already picked reference.
        If lblnOptRef Then
            SetOpt(optRef, True)
        ElseIf Not lblnOptReplace And Not BlnOfOpt(optRef) Then
            SetOptNew()
        End If

        lNewSource = NewSourceSelected
        ' For a folder target the new key's suffix is swapped: everything from the last "." is
        ' replaced by the external file's suffix, so "abcd\abcdef*.jpg" with a PNG file ends in
        ' the PNG suffix; with no ".", the suffix is appended to the whole text.
        If lNewSource IsNot Nothing Then
            Dim lintPos As Integer
            Select Case lNewSource.meintSourceType
            Case clsMediaTypeSource.menuType.Folder
                lintPos = InStrRev(txtNewKey.Text, ".")
                If lintPos = 0 Then lintPos = Len(txtNewKey.Text) + 1
                txtNewKey.Text = Left(txtNewKey.Text, lintPos - 1) & SuffixOfFile(vstrExternalPF, True)

            End Select
        End If

        frmMedia.DisplayMed(meintMedType, True)
    End Sub

    ''' <summary>
    ''' We assume that every folder in the folder tree SourceString.Folder
    '''     has an affiliated MediaSource with Source = folder
    ''' Compares each to vstrPathFile and returns the LATEST longest found matching source,
    '''     or Nothing if no match
    ''' </summary>
    Friend Function SourceOfPathFile(ByVal vstrPathFile As String, ByRef rstrRefFolderFile As String) As clsMediaTypeSource
        ' Each folder source, after AddDirSep, is tested as a case-insensitive prefix of the path.
        ' Every later match overwrites the earlier one, so the last matching folder in list order
        ' is returned, and rstrRefFolderFile becomes the path relative to it. Without a match,
        ' rstrRefFolderFile keeps the full input path.
        Dim lintI As Integer
        Dim lSource As String
        Dim lSourceSelected As clsMediaTypeSource
        Dim lSourceInList As clsMediaTypeSource

        rstrRefFolderFile = vstrPathFile

        If String.IsNullOrEmpty(vstrPathFile) Then
            Return Nothing
        ElseIf mSources Is Nothing OrElse mSources.Count = 0 Then
            Return Nothing
        End If

        lSourceSelected = Nothing
        For lintI = 1 To mSources.Count
            lSourceInList = mSources.mSource(lintI)
            If lSourceInList.meintSourceType = clsMediaTypeSource.menuType.Folder Then
                lSource = lSourceInList.mstrSource
                AddDirSep(lSource)
                If StrBeginsWith(vstrPathFile.ToUpper, lSource.ToUpper, True) Then
                    rstrRefFolderFile = Mid(vstrPathFile, lSource.Length + 1)
                    lSourceSelected = lSourceInList
                End If
            End If

        Next

        Return lSourceSelected
    End Function

    Friend ReadOnly Property OldPathFileForDisplay() As String
        Get
            Return mstrOldPathFileForDisplay
        End Get
    End Property

    ''' <summary>
    ''' Empty for a collection source, which has no file to overwrite; otherwise the resolved old
    ''' path, which may itself be empty.
    ''' </summary>
    Friend ReadOnly Property OldPathFileForOverwrite() As String
        Get
            If OldSourceIsMediaColl Then
                Return ""
            Else
                Return mstrOldPathFileReal
            End If
        End Get
    End Property

    ''' <summary>
    ''' Undoes new or external content: shows the old media again, which hides cmdRestore through
    ''' the setter, reselects keep or none, hides the reference controls, and for phonetic media
    ''' resets the new key to the restored text or the auto text.
    ''' </summary>
    Private Sub cmdRestore_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        DisplayPathFile = mstrOldPathFileForDisplay
        If HasOld Then
            ShowOptOld(True)
        Else
            SetOptNone()
        End If
        ShowControlsRef(False)
        If meintMedType = genuMT.Pho Then
            If cboNewSource.SelectedIndex = 0 Then
                txtNewKey.Text = frmMedia.PhoAddPrefix(mstrDisplayPathFile)
            Else
                txtNewKey.Text = mstrSuggestedKeyText
            End If
        End If
        frmMedia.DisplayMed(meintMedType, False)
    End Sub

    Friend ReadOnly Property OldKey() As String
        Get
            Return mstrOldKey
        End Get
    End Property

    Friend ReadOnly Property OldSource() As clsMediaTypeSource
        Get
            Return mOldSource
        End Get
    End Property

    Friend ReadOnly Property OldSourceIsMediaColl() As Boolean
        Get
            If mOldSource Is Nothing Then
                Return False
            Else
                Return (mOldSource.meintSourceType = clsMediaTypeSource.menuType.MediaColl)
            End If
        End Get
    End Property

    Friend ReadOnly Property ReplaceOldFile() As Boolean
        Get
            Return mblnReplaceOldFile
        End Get
    End Property

    Friend ReadOnly Property SuggestedKeyText() As String
        Get
            Return mstrSuggestedKeyText
        End Get
    End Property

    ''' <summary>
    ''' Lets the user pick a media collection, allowing creation only when a destination for new
    ''' files exists, adds it as a collection source, rebuilds the combo and selects the added
    ''' source by caption. When the dialog returns Nothing, nothing changes.
    ''' </summary>
    Private Sub cmdAddSource_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim lblnCreateIfNew As Boolean
        Dim lCollInfo As clsMediaCollInfo
        Dim lblnNewlyCreated As Boolean

        lblnCreateIfNew = False
        If mSources IsNot Nothing Then lblnCreateIfNew = (mSources.DestForNewFiles IsNot Nothing)
        lCollInfo = frmMediaSelect.CallShow(meintMedType, mISOLang, False, True, lblnCreateIfNew, lblnNewlyCreated)
        If lCollInfo IsNot Nothing Then
            Dim lSource As clsMediaTypeSource
            lSource = mSources.AddSource(clsMediaTypeSource.menuType.MediaColl, False, lCollInfo.mstrPathFile, lblnNewlyCreated)
            RefreshCboNewSource()
            SetCbo(cboNewSource, lSource.Caption(False, True, True, True), True)

        End If
    End Sub

End Class
