#Region "Option-Statements"

Option Explicit On
Option Strict On

#End Region

#Region "Imports-Statements"

Imports System.Windows.Forms
Imports System.ComponentModel

#End Region

Friend Class frmAudioConvert
    Inherits Form

#Region "Const-Declarations"

    Private Const meintForm As genuForm = genuForm.AudioConvert

#End Region

#Region "Member-Declarations"

    Private mblnInitializeDone As Boolean
    Private meintCall_Location As clsFile.menuLocation
    Private mCall_Language As clsLanguage
    Private mstrPath As String
    Private mstrDestPathFileBase As String
    Friend mOpt As clsWavConvertOpt
    Private mProgress As clsProgress

#End Region

#Region "Initialize-Declarations"

    Public Sub New()
        'This call is required by the Windows Form Designer.
        MyBase.New()
        InitializeComponent()
        clsMonoProblem.InitializeComponent2(Me) '5.4.0(2)

        ' The Size and ClientSize setters receive this flag during construction. It is set to True
        ' at the end of the constructor.
        mblnInitializeDone = EarlyInitializeDone

        'Init controls...
        mProgress = New clsProgress(Me.picProgress, True, Me.ToolTip1, gColors(clsColors.menuType.SystemControlText), True, False)

        'Init state...
        modMain.Ty(Me, Me.ToolTip1, genuForm.AudioConvert, modMain.Ty("Vertonungen normalisieren und komprimieren§06111§"), clsUserInterface.menuResolveMode.FirstTime)

        gColors.NewColors(Me, genuForm.AudioConvert, clsColors.menuResolveMode.FirstTime)
        ' Conversion options are loaded once per form instance, not on every start.
        mOpt = New clsWavConvertOpt() : mOpt.SetPrefs()

        mblnInitializeDone = True
    End Sub

#End Region

#Region "Size-Declarations"

    'Forms that are nested will not autoscale so overriding Size property is necessary.
    Overloads Property Size() As System.Drawing.Size
        Get
            Size = MyBase.Size

        End Get
        Set(ByVal Value As System.Drawing.Size)
            SetAutoScaleModeOfSize(Me, Value, mblnInitializeDone, genuForm.AudioConvert, False)
            MyBase.Size = Value
        End Set
    End Property
    'Forms that are nested will not autoscale so overriding ClientSize property is necessary.
    Overloads Property ClientSize() As System.Drawing.Size
        Get
            ClientSize = MyBase.ClientSize

        End Get
        Set(ByVal Value As System.Drawing.Size)
            SetAutoScaleModeOfClientSize(Me, Value, mblnInitializeDone, genuForm.AudioConvert, False)
            MyBase.ClientSize = Value
        End Set
    End Property

#End Region

#Region "Activate-Declarations"

    Private Sub Form_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        'Note: After this event hourclock has not yet started. (But within the CARDS Timer_Tick-event it is possible.)

        'BTFAktivated processes actions that are common to all secondary Vokabeltrainer forms.
        BTFActivated(Me, genuForm.AudioConvert)

    End Sub

    Private Sub Form_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        'Process actions that shall be processed each time the Form is shown.
        'NOTE: When the Dialogform 'Me' was shown by using ShowDialog, a VB6 based Dialogform is focused automatically. However a VB.NET based Dialogform is not.
        'BTFShown processes actions that are common to all secondary Vokabeltrainer forms.
        BTFShown(Me, genuForm.AudioConvert)
        MousePointerDefault()
        gHelp.SetTopic(Me, gUser, gWinOpt, Nothing, genuVersion.V1, clsSystems.menuType.Learn)

        SecureSetFocus(cmdStart)

    End Sub

#End Region

#Region "Click-Declarations"

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        'Cancel starts normally the standard handling of Windows Forms. However here the standard handling is overwritten by the programm.
        Me.pnlStatus.Visible = False : Me.pnlStat.Visible = False
        ' Window options are read back before hiding, matching OptionsSet in CallShow.
        OptionsGet()
        HideForm()
    End Sub

#End Region

#Region "KeyPress/Paint-Declarations"

    Private Sub Form_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles MyBase.KeyPress
        'Compare IsHandled... function from BTFAktivated with Form_KeyDown() in frmFrame module.
        If e.KeyChar = Chr(Keys.Escape) Then cmdCancel_Click(cmdCancel, New EventArgs()) : e.Handled = True
    End Sub

#End Region

#Region "Help-Declarations"

    Private Sub Form_HelpButtonClicked(ByVal sender As Object, ByVal e As CancelEventArgs) Handles Me.HelpButtonClicked
        gHelp.ShowHint(False, gWinOpt)
        ' Cancelling stops the standard help cursor mode after the hint is shown.
        e.Cancel = True
    End Sub

#End Region

#Region "Close-Declarations"

    Private Sub HideForm()
        'Here only the VB.NET Form.Close() or Form.Hide() methods should be used. There is no difference between user initiated ending and program initiated ending.
        FormHide(Me, genuForm.AudioConvert)
    End Sub

#End Region

#Region "OptionsSet/-Get-Declarations"

    'Only OptionsSet and OptionsGet should have direct access to WinOpt.
    Private Sub OptionsSet()
        gWinOpt.SetToFrm(Me)
    End Sub
    Private Sub OptionsGet()
        gWinOpt.GetFromFrm(Me)
    End Sub

#End Region

#Region "Call-Declarations"

    Friend Sub CallShow(ByVal veintLocation As clsFile.menuLocation, ByVal vLanguage As clsLanguage)
        meintCall_Location = veintLocation : mCall_Language = vLanguage
        ' Paths are computed on each call, so a start uses the location and language of the last
        ' CallShow.
        mstrPath = frmAudioMain.PathOfLang(meintCall_Location, mCall_Language)
        mstrDestPathFileBase = PathAndFile(mstrPath, frmAudioMain.AudioMP3FileBase(mCall_Language))

        Me.lblLang.Text = vLanguage.Caption
        Me.txtDestPathFile.Text = mstrDestPathFileBase
        ' Places the caret at the end so the file name of a long path stays visible.
        Me.txtDestPathFile.SelectionStart = Len(mstrDestPathFileBase)

        OptionsSet()
        gfrmFrame.ShowWithCmdGen(Me, genuForm.AudioConvert)
    End Sub

#End Region

    Private Sub cmdSettings_Click(sender As Object, e As EventArgs) Handles cmdSettings.Click
        frmAudioConvertOpt.CallShow()
    End Sub

    Private Sub cmdStart_Click(sender As Object, e As EventArgs) Handles cmdStart.Click
        Dim lngProgressAll, lngProgressAllMax As Integer
        Dim lngProgressAsg As Integer
        Dim AudioColl1 As clsMediaColl = Nothing, AudioColl2 As clsMediaColl = Nothing
        Dim mcSourceColl As clsMediaColl, astrSourcePathFiles() As String
        Dim szSourcePathFile As String
        Dim status As clsAudioConvertStatus
        Dim strTemp, strDestPathFileTemp, strWavPathFileTemp As String
        Dim lngKeyIndex As Integer
        Dim objKeyRef, objOldKeyRef As clsMediaCollKeyRef
        Dim objMedRef, objOldMedRef As clsMediaCollMedRef

        'During runtime the corresponding paths are busy with MP3's. So conversions cannot alter files in these paths.
        'But conversions have to use the Temp folder after using DAO for Temp as sourcepath.
        'Temp has to be used as sourcepath as well because opening files from mounted computers has been proved to be unstable.
        astrSourcePathFiles = SecureGetFiles(mstrPath, frmAudioMain.AudioPCMFileBase(mCall_Language) & "*" & gstrSUFFIX_MI(genuVersion.V5))
        ' With no source files, the method stops before any file is moved or the panels are shown.
        If astrSourcePathFiles Is Nothing OrElse astrSourcePathFiles.Length = 0 Then
            MsgBoxWithProgramTitle(Tx(Ty("Im Ordner '~1' wurden keine Quelldateien vom Typ ~2 gefunden.§06112§"), mstrPath, frmAudioMain.AudioPCMFileBase(mCall_Language) & "*" & gstrSUFFIX_MI(genuVersion.V5)), MsgBoxStyle.OkOnly)
            Exit Sub
        End If

        ' Settings, start and close stay disabled while converting, so options and paths cannot
        ' change mid-run.
        cmdSettings.Enabled = False
        cmdStart.Enabled = False
        cmdCancel.Enabled = False
        Me.mProgress.Value = 0
        Me.mProgress.AllowPaint = True
        status = New clsAudioConvertStatus
        status.Refresh(Me)
        pnlStatus.Visible = True
        pnlStat.Visible = True : Me.Refresh()

        'Prepare destination collection...
        strTemp = PathAndFile(mstrPath, frmAudioMain.AudioMP3FileBase(mCall_Language) & "-tmp") '5.4.0(2)
        ' Removes "-tmp" files left by an earlier run before the current collection is moved onto
        ' that name.
        If FileExists(strTemp & gstrSUFFIX_MI(genuVersion.V5)) Then SecureKill(strTemp & gstrSUFFIX_MI(genuVersion.V5))
        If FileExists(strTemp & gstrSUFFIX_MD(genuVersion.V5)) Then SecureKill(strTemp & gstrSUFFIX_MD(genuVersion.V5))
        ' The previous MP3 collection is moved to the "-tmp" name so a new one can be built under
        ' the base name. Only if its index file existed is it opened as AudioColl2 for reuse.
        If FileExists(mstrDestPathFileBase & gstrSUFFIX_MD(genuVersion.V5)) Then SecureMoveFile(mstrDestPathFileBase & gstrSUFFIX_MD(genuVersion.V5), strTemp & gstrSUFFIX_MD(genuVersion.V5), False)
        If FileExists(mstrDestPathFileBase & gstrSUFFIX_MI(genuVersion.V5)) Then
            SecureMoveFile(mstrDestPathFileBase & gstrSUFFIX_MI(genuVersion.V5), strTemp & gstrSUFFIX_MI(genuVersion.V5), False)
            AudioColl2 = New clsMediaColl(clsVF.menuAuthorType.Unknown, genuVersion.V5, strTemp, True)
        End If
        AudioColl1 = New clsMediaColl(clsVF.menuAuthorType.Publisher, genuVersion.V5, mstrDestPathFileBase, False)

        lngProgressAll = 0 : lngProgressAllMax = 0
        ' The first pass only counts keys, giving the progress maximum. Deleted keys are counted
        ' too, because the second pass advances progress before skipping them.
        For Each szSourcePathFile In astrSourcePathFiles
            'Note: Only types of one fixed version can be processed.
            mcSourceColl = New clsMediaColl(clsVF.menuAuthorType.Unknown, genuVersion.V5, NoSuffix(szSourcePathFile, gstrSUFFIX_MI(genuVersion.V5), False), False)
            lngProgressAllMax += mcSourceColl.KeyRefCount
            mcSourceColl.Close() : mcSourceColl.Dispose()
        Next
        lngProgressAsg = 0
        For Each szSourcePathFile In astrSourcePathFiles
            'Note: Only types of one fixed version can be processed.
            status.mstrSourcePathFile = FileOf(szSourcePathFile)
            mcSourceColl = New clsMediaColl(clsVF.menuAuthorType.Unknown, genuVersion.V5, NoSuffix(szSourcePathFile, gstrSUFFIX_MI(genuVersion.V5), False), True)
            ' KeyRef indices are 1-based.
            For lngKeyIndex = 1 To mcSourceColl.KeyRefCount 'Every track has to be a new Key.
                lngProgressAll += 1
                ' Integer divided by Integer gives a Double here, so 3 of 12 keys gives 25. When
                ' no keys exist, this loop never runs, so a zero maximum is never divided by.
                Me.mProgress.Value = lngProgressAll / lngProgressAllMax * 100
                status.Invalidate(Me)
                objKeyRef = mcSourceColl.KeyRef(lngKeyIndex)
                If objKeyRef.Deleted Then Continue For
                ' A key already present in the new collection, such as the same key in a second
                ' source file, is not converted twice.
                If AudioColl1.HasMed(genuMT.Aud, objKeyRef.mstrKey) Then
                    'Already converted...
                    lngProgressAsg += 1
                Else
                    objMedRef = mcSourceColl.MedRef(objKeyRef.mintMedID)
                    status.mstrEntry = Tx(Ty("Nr. ~1 / ~2: ~3§06113§"), CultStr(lngProgressAll, True), CultStr(lngProgressAllMax, True), objKeyRef.mstrKey)
                    If Not AudioColl2 Is Nothing Then
                        objOldKeyRef = AudioColl2.KeyRef(genuMT.Aud, objKeyRef.mstrKey)
                        If objOldKeyRef IsNot Nothing AndAlso Not objOldKeyRef.Deleted Then
                            objOldMedRef = AudioColl2.MedRef(objOldKeyRef.mintMedID)
                            ' An old MP3 is reused only when both the key date and the recording's
                            ' file date are unchanged. Otherwise the WAV is converted again.
                            If objKeyRef.mlngKeyChangedDate = objOldKeyRef.mlngKeyChangedDate And objMedRef.mlngMedFileChangedDate = objOldMedRef.mlngMedFileChangedDate Then
                                strDestPathFileTemp = AudioColl2.GetMed(objOldMedRef, gUser.Path(clsFile.menuFolder.Data_Temp))
                                ' Exit For leaves only this source file's key loop. Processing
                                ' goes on with the next source file.
                                If AudioColl1.AddMed(strDestPathFileTemp, genuMT.Aud, objKeyRef.mstrKey, False, False, True) Is Nothing Then SecureKill(strDestPathFileTemp) : Exit For
                                ' Stores the source dates with the new entry so the next run's
                                ' comparison can match again.
                                AudioColl1.SetKeyAndMedDate(genuMT.Aud, objKeyRef.mstrKey, objKeyRef.mlngKeyChangedDate, objMedRef.mlngMedFileChangedDate)
                                SecureKill(strDestPathFileTemp)
                                Continue For
                            End If
                        End If
                    End If
                    strWavPathFileTemp = mcSourceColl.GetMed(objMedRef, gUser.Path(clsFile.menuFolder.Data_Temp))
                    If String.IsNullOrEmpty(strWavPathFileTemp) Then Continue For
                    ' Statistics cover only newly converted recordings. Reused MP3s and unreadable
                    ' media add nothing.
                    status.mlngTotalSizeWAV_By += SecureFileSize(strWavPathFileTemp)
                    Dim objWavSource As New clsWavFile(strWavPathFileTemp, True, True)
                    status.mintWavCount += 1
                    status.msngTotalDuration_sec += objWavSource.Duration
                    ' The compressor runs before the normalizer, so normalizing works on the
                    ' compressed samples. SaveSamples writes them back to the temporary WAV the
                    ' encoder reads.
                    If mOpt.mblnUseCompressor Then objWavSource.Compress(mOpt)
                    If mOpt.mblnUseNormalizer Then objWavSource.Normalize(mOpt, 0)
                    objWavSource.SaveSamples()
                    objWavSource.Close()
                    'Convert WAV to MP3...
                    strDestPathFileTemp = WithSuffix(strWavPathFileTemp, ".mp3")
                    ' A nonzero result leaves the key out of the new collection. The temporary
                    ' files are still deleted below.
                    If gMP3.CodeToMP3ForPublishing(strWavPathFileTemp, strDestPathFileTemp, gUser, mCall_Language.ISOLang, objKeyRef.mstrKey) = 0 Then '5.4.0(2) ISOLang
                        status.mlngTotalSizeMP3_By += SecureFileSize(strDestPathFileTemp)
                        If AudioColl1.AddMed(strDestPathFileTemp, genuMT.Aud, objKeyRef.mstrKey, False, False, True) Is Nothing Then SecureKill(strWavPathFileTemp) : SecureKill(strDestPathFileTemp) : Exit For
                        AudioColl1.SetKeyAndMedDate(genuMT.Aud, objKeyRef.mstrKey, objKeyRef.mlngKeyChangedDate, objMedRef.mlngMedFileChangedDate)
                    End If
                    ' Both temporary files are removed whether or not encoding succeeded.
                    SecureKill(strWavPathFileTemp)
                    SecureKill(strDestPathFileTemp)
                End If
            Next
            mcSourceColl.Close() : mcSourceColl.Dispose()
        Next
        If Not AudioColl2 Is Nothing Then
            ' The old collection must be closed before its "-tmp" files can be deleted.
            AudioColl2.Close() : AudioColl2.Dispose()
            If FileExists(strTemp & gstrSUFFIX_MI(genuVersion.V5)) Then SecureKill(strTemp & gstrSUFFIX_MI(genuVersion.V5))
            If FileExists(strTemp & gstrSUFFIX_MD(genuVersion.V5)) Then SecureKill(strTemp & gstrSUFFIX_MD(genuVersion.V5))
        End If
        ' The new collection is saved once, after all additions.
        AudioColl1.Save(False) : AudioColl1.Close() : AudioColl1.Dispose()
        ' Set to 100 even when a key loop was left early.
        Me.mProgress.Value = 100 : Me.picProgress.Invalidate()

        status.mstrSourcePathFile = "" : status.mstrEntry = ""
        status.Refresh(Me)
        ' Only the status panel is hidden; the statistics panel stays visible with the results.
        pnlStatus.Visible = False
        cmdSettings.Enabled = True
        cmdStart.Enabled = True
        cmdCancel.Enabled = True
        SecureSetFocus(cmdCancel)
    End Sub

End Class
