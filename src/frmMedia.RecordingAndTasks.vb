' Code-behind for a media-editing form. It suggests cuts for audio and normalizes it, runs the
' recording state and auto-record loop, and handles IPA phonetic input, media-list selection,
' option-driven button visibility, the layout of the phonetic boxes and pasting clipboard images.
' Audio actions take the path from mMedRef(0) and load it through GetWavFile. A cut suggestion
' ends as selection fractions in mdblOscSelMin/mdblOscSelMax and a repaint of picOscillation.
' Normalizing writes a rotating temp WAV that is handed back through SetOptNewOrReplace. Several
' handlers do nothing until mblnInitializeDone is set.
Imports Microsoft.DirectX.AudioVideoPlayback
Imports Vokabeltrainer.clsWavRecording

Partial Friend Class frmMedia
	Inherits System.Windows.Forms.Form

#Region "Declarations"
	
#End Region
	
#Region "Audio"
	''' <summary>
	''' Both audio suffixes go through NoSuffix before WithSuffix adds the one chosen by
	''' vblnCompress, so the result carries exactly one of them: .mp3 when compressing, otherwise
	''' .wav.
	''' </summary>
	Private Function CorrectAudioSuffix(ByVal vstrPathFile As String, ByVal vblnCompress As Boolean) As String
		' Kontrolle und evtl. Korrektur des Dateinamensuffix
		vstrPathFile = NoSuffix(vstrPathFile, ".mp3", False)
		vstrPathFile = NoSuffix(vstrPathFile, ".wav", False)
		CorrectAudioSuffix = WithSuffix(vstrPathFile, IIfStr(vblnCompress, ".mp3", ".wav"))
	End Function
	
	Private Sub RefreshPicView()
		
		' Both views are invalidated so they repaint on the next paint cycle.
		picView_1.Invalidate()
		picView_2.Invalidate()
		
	End Sub
#End Region
	
#Region "IPA"
	''' <summary>
	''' A left click inserts the caption of the IPA symbol under the mouse into the phonetic box
	''' used last (mshoLastRTFPho), replacing its selection. Nothing is inserted while the first box
	''' holds HAPI text.
	''' </summary>
	Private Sub picPhonEx_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picPhonEx.MouseDown
		Dim intSelStart As Integer
        Dim strPhoEx As String
		
		If e.Button <> Windows.Forms.MouseButtons.Left Then Exit Sub
		If StrBeginsWith(txtPho(0).Text, "HAPI:", True) Then Exit Sub
		strPhoEx = clsIPA.CaptionOfIPA(gIPA.PhonExOfMousePos(e.X, e.Y))
		If Not String.IsNullOrEmpty(strPhoEx) Then
			With txtPho(mshoLastRTFPho)
				intSelStart = .SelectionStart
				.SelectedText = strPhoEx
				SecureSetFocus(txtPho(mshoLastRTFPho))
				' The caret goes just past the inserted text, e.g. selection start 5 and a
				' 2-character caption give 7.
				.SelectionStart = intSelStart + strPhoEx.Length
				.SelectionLength = 0
			End With
			' A synthetic key-up with Keys.None runs the box's normal key-up handling as if the
			' text had been typed.
			txtPho_KeyUp(txtPho(mshoLastRTFPho), New System.Windows.Forms.KeyEventArgs(Keys.None))
		End If
	End Sub
#End Region
	
#Region "Aufnahme"
	Friend Sub WavTempListClear()
		Dim intI As Integer
		
		' Slots are used from 1 to mintN_WAV_TEMP; index 0 is never cleared here.
		For intI = 1 To mintN_WAV_TEMP
			mstrWavTempPathFile(intI) = ""
		Next intI
	End Sub
	
	''' <summary>
	''' The temp slot counter advances round-robin: with mintN_WAV_TEMP = 3 and the counter at 3,
	''' the next file uses slot 1. An old file with that name is deleted so the caller writes to a
	''' fresh path.
	''' </summary>
	Friend Function NextWavTempPathFile() As String
		mintCurWavTemp = mintCurWavTemp + 1
		If mintCurWavTemp > mintN_WAV_TEMP Then
			mintCurWavTemp = 1
		End If
		NextWavTempPathFile = PathAndFile(gUser.TempPath, mstrFILE_BASE_MEDIATEMP_ & DataStr(mintCurWavTemp) & ".wav")
		If FileExists(NextWavTempPathFile) Then
			SecureKill(NextWavTempPathFile)
		End If
	End Function
	
	Private Sub cmdSuggestCut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSuggestCut.Click
		Dim strPathFile As String
		Dim blnExternalFile As Boolean
		Dim objWavNoiseGate As clsWavNoiseGate
		Dim objWavCutOpt As clsWavCutOpt
		Dim objWavBit As clsWavBit
        Dim lWavFile As clsWavFile
		
		' Works on the file currently displayed for audio; a missing path or an unreadable file
		' ends the handler without changing the selection.
		strPathFile = mMedRef(0).DisplayPathFile
		If String.IsNullOrEmpty(strPathFile) Then Exit Sub
		lWavFile = GetWavFile(strPathFile)
		If lWavFile Is Nothing Then Exit Sub
		blnExternalFile = Not String.IsNullOrEmpty(mMedRef(0).ExternalPathFile)
		objWavCutOpt = New clsWavCutOpt
		objWavNoiseGate = New clsWavNoiseGate
		' Gate threshold and close width depend on whether the audio was imported from an external
		' file or recorded by the program (see GateHeight).
		objWavCutOpt.SetPrefsNoiseGate(GateHeight(blnExternalFile), GateCloseWidth(blnExternalFile))
		objWavNoiseGate.GetFromOpt(objWavCutOpt, lWavFile)
		objWavBit = lWavFile.TrimInfo(objWavNoiseGate, True)
		If lWavFile.mintNSample > 0 Then
			' TrimInfo's sample range becomes fractions of the whole file, e.g. samples 4410 to
			' 39690 of 44100 give 0.1 to 0.9.
			mdblOscSelMin = objWavBit.mintSampleMin / lWavFile.mintNSample
			mdblOscSelMax = objWavBit.mintSampleMax / lWavFile.mintNSample
		Else
			' A file with no samples gets no selection, which also avoids dividing by zero.
			mdblOscSelMin = mdblNO_SELECTION
			mdblOscSelMax = mdblNO_SELECTION
		End If
		lWavFile.Dispose(True)
		picOscillation.Invalidate()
		' The file is released before the repaint and the button update, which read only the
		' stored fractions.
		AudioCmdEnable()
	End Sub
	
	''' <summary>
	''' The file is opened only to read its header and is closed at once. On failure the mouse
	''' pointer is reset, a message is shown and Nothing is returned, so every caller must check for
	''' Nothing.
	''' </summary>
	Private Function GetWavFile(ByVal vstrPathFile As String) As clsWavFile
        Dim objWavFile As New clsWavFile(vstrPathFile, False, True)

        objWavFile.Close()
        If Not objWavFile.mblnHeaderLoaded Then
            MousePointerDefault()
            MsgBoxWithProgramTitle(Ty("Die Audio-Datei konnte nicht geöffnet bzw. das Audioformat nicht entschlüsselt werden.§02302§"), MsgBoxStyle.OkOnly)
            Return Nothing
        End If
        Return objWavFile
	End Function
	
	' -------------
    Private Function GateHeight(ByVal vblnForExternalFile As Boolean) As Single
        ' Abhängig von der programmeigenen Aufnahme oder einer importierten Audiodatei unterschiedliche Grenzwerte
        ' bei importierter Audiodatei ohne Überprüfung
        If vblnForExternalFile Then Return 0.005F
        ' bei programmeigener Aufnahme ohne Überprüfung bei programminterner Schnittfestlegung, aber Überprüfung
        ' bei programmeigener Aufnahme bei manueller Schnittfestlegung
        If BlnOfChk(chkRecordForPublisher) Then
            ' Publisher recordings share the fixed threshold of imported files; only other own
            ' recordings use the clamped noise setting below, e.g. 0.15 doubled to 0.3 is clamped
            ' to 0.2.
            Return 0.005F
        Else
            ' Die Messung zeigt, dass das Aufnahmegerät als Mindestlautstärke einen WavePeak von 1200 liefert,
            ' das Signalrauschen aber bei etwa 100 liegt.
            ' Um eventuelle Artefakte am Anfang zu überlesen unter Hinzuziehung der Einstellung "msngMediNoise":
            Return MinMaxSng(gWinOpt.msngMediNoise * 2, 0.002, 0.2)
        End If
    End Function

    ' -------------
    Private Function GateCloseWidth(ByVal vblnForExternalFile As Boolean) As Integer
        ' Ablauf siehe GateHeight
        If vblnForExternalFile Then Return 200
        If BlnOfChk(chkRecordForPublisher) Then
            Return 200
        Else
            ' The setting is scaled by 1000 and rounded by CInt, e.g. 0.15 becomes 150, on the
            ' same scale as the fixed 200 above.
            Return CInt(gWinOpt.msngMediGateCloseWidth * 1000)
        End If
    End Function
	' -------------
	
	Private Sub cmdNormalize_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNormalize.Click
		Dim strPathFile As String
		Dim strTempWav As String
        Dim lWavFile As clsWavFile
        Dim objWavConvertOpt As clsWavConvertOpt

        strPathFile = mMedRef(0).DisplayPathFile
        If String.IsNullOrEmpty(strPathFile) Then Exit Sub
        ' The temp slot is taken and its old file deleted before the source is loaded, so a failed
        ' load still uses up a slot.
        strTempWav = NextWavTempPathFile()
        lWavFile = GetWavFile(strPathFile)
        If lWavFile Is Nothing Then Exit Sub
        objWavConvertOpt = New clsWavConvertOpt
        objWavConvertOpt.SetPrefsNormalizer()
        lWavFile.Normalize(objWavConvertOpt, 0)
        lWavFile.Save(strTempWav, Nothing, False)
        lWavFile.Dispose(True)
        ' The normalized copy, not the original, becomes the new or replacing audio of mMedRef(0).
        mMedRef(0).SetOptNewOrReplace(strTempWav, True)
	End Sub
	
	''' <summary>
	''' Releases the loaded WAV file and stops and disposes any recorder. It then clears the
	''' selection, the readable flag and the cached frame texts so nothing stale is drawn.
	''' </summary>
	Private Sub ClearWavFile()
        If Not (mWavFile Is Nothing) Then
            mWavFile.Close()
            mWavFile.Dispose(True)
            mWavFile = Nothing
        End If
		If Not (mWavRecording Is Nothing) Then
			mWavRecording.StopRecording()
			mWavRecording.Dispose()
			mWavRecording = Nothing
		End If
		picOscillation.Invalidate()
		mdblOscSelMin = mdblNO_SELECTION
		mdblOscSelMax = mdblNO_SELECTION
		mblnWAVLegible = False
		mstrLastFrame = ""
		mstrLastMiddle = ""
	End Sub
	
	Private Sub timAutoRec_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timAutoRec.Tick
		' The timer fires once per start: it disables itself, then starts the next recording
		' unless the loop has been stopped.
		timAutoRec.Enabled = False
		If mblnStopRecordLoop Then Exit Sub
		StartRecording()
	End Sub
	
	Private Sub cmdStopRecordLoop_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdStopRecordLoop.Click
		' The flag stops the timer from starting another recording; a recording in progress is
		' ended as a user cancel.
		mblnStopRecordLoop = True
		cmdStopRecordLoop.Visible = False
		If RecordingInProgress Then StopRecording(clsWavRecording.menuStopReason.UserCancel, True)
	End Sub
#End Region
	
#Region "Sonstiges"
	Private Sub cmdSaveVF_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSaveVF.Click
		' The vocabulary file is saved first, then all pending media collection changes.
		mAct.SaveVF(False)
		gMediaCollManager.SaveAllChanges(True)
	End Sub
	
	Private Sub RtfInputChanged()
		' Any edit of the phonetic text clears the stored pronunciation file of mMedRef(3).
		mMedRef(3).SetOptNewOrReplace("", False)
	End Sub
	
	Private Function RecordingInProgress() As Boolean
        ' No recorder object counts as not recording; RecordingOverflow and RecordingFreqMidTooLow
        ' likewise return False then.
        If mWavRecording Is Nothing Then Return False
        Return (mWavRecording.Status = clsWavRecording.menuStatus.Recording)
	End Function
	
	Private Function RecordingOverflow() As Boolean
        If mWavRecording Is Nothing Then Return False
        Return mWavRecording.Overflow
	End Function
	
	Private Function RecordingFreqMidTooLow() As Boolean
        If mWavRecording Is Nothing Then Return False
        Return mWavRecording.FreqMidTooLow
    End Function
#End Region
	
#Region "Pho speichern"
	''' <summary>
	''' Both boxes are converted from captions to IPA. The second is appended after "//" only if its
	''' box is visible and both its text and its converted form are non-empty, e.g. "a" and "b" give
	''' "a//b".
	''' </summary>
	Private Function PhoMerge() As String
		Dim strPho1, strPho2 As String
		
		strPho1 = clsIPA.IPAOfCaption(txtPho(0).Text)
		If txtPho(1).Visible And (Not String.IsNullOrEmpty(txtPho(1).Text)) Then
			strPho2 = clsIPA.IPAOfCaption(txtPho(1).Text)
			If Not String.IsNullOrEmpty(strPho2) Then strPho1 = strPho1 & "//" & strPho2
		End If
		PhoMerge = strPho1
	End Function
	
    ''' <summary>
    ''' Empty gives empty. HAPI text gets the .pho suffix through WithSuffix, IPA-prefixed text is
    ''' returned unchanged, and anything else gets the IPA prefix, e.g. "abc" becomes "IPA:abc".
    ''' </summary>
    Friend Function PhoAddPrefix(ByVal vstrPho As String) As String
        If String.IsNullOrEmpty(vstrPho) Then Return ""
        If StrBeginsWith(vstrPho, "HAPI:", True) Then Return WithSuffix(vstrPho, ".pho")
        If StrBeginsWith(vstrPho, "IPA:", True) Then Return vstrPho
        Return "IPA:" & vstrPho
    End Function
#End Region
	
#Region "Task: In Mediengalerie suchen"
	Private Sub cmdCount_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCount.Click
		' Counting is done by MoveMark with this fixed set of flags.
		MoveMark(True, False, True)
	End Sub
#End Region

#Region "Task: Aktualisieren Liste"
    Private Sub txtMedPath_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMedPath.TextChanged
        If Not mblnInitializeDone Then Exit Sub
        If Not PathExists(mFilMed.Path) Then Exit Sub
        ' Rerunning the pattern handler refreshes the file list for the new folder. The folder is
        ' then remembered per media type, except for phonetic entries.
        cboPattern_SelectedIndexChanged(cboPattern, New System.EventArgs())
        If meintCurMT = modMain.genuMT.Pho Then Exit Sub
        mstrImportPath(meintCurMT) = mFilMed.Path
    End Sub
#End Region

#Region "Anzeigen und Anhören externer Datei"
    Private Sub lstMed_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstMed.SelectedIndexChanged
        Dim strPathFile As String
        Dim strSuffix As String
		
		If Not mblnInitializeDone Then Exit Sub
        ' The suffix of the selected file must belong to the current media type, otherwise its
        ' message is shown and nothing changes.
        If meintCurMT = modMain.genuMT.Pho Then Exit Sub 'Dieser Fall wird anderswo behandelt!
        strPathFile = mFilMed.PathFile
        strSuffix = SuffixOfFile(strPathFile, False)
        If Not gMedType(meintCurMT).ContainsSuffix(strSuffix) Then
            MsgBoxWithProgramTitle(gMedType(meintCurMT).Message, MsgBoxStyle.OkOnly)
            Exit Sub
        End If
        ' Audio also drops the loaded WAV and any recording; audio and video stop playback before
        ' the new external file is assigned.
        Select Case meintCurMT
            Case modMain.genuMT.Aud
                ClearWavFile()
                StopPlayback()
            Case modMain.genuMT.Vid
                StopPlayback()
        End Select
        mMedRef(meintCurMT).SetExternalPathFile(strPathFile, Me, gUser, False)
    End Sub
#End Region

#Region "Nichtklassifizierung interner WAV-Dateien"
    Private Function ChkMarkGapValue() As Boolean
        ' Each mark checkbox counts only while gShow.Media_MarkGapAndAdd is on, so hidden
        ' checkboxes never report True.
        Return (gShow.Media_MarkGapAndAdd And BlnOfChk(chkMarkGap))
    End Function

    Private Function ChkMarkRigValue() As Boolean
        Return (gShow.Media_MarkGapAndAdd And BlnOfChk(chkMarkRig))
    End Function

    Private Function ChkMarkWroValue() As Boolean
        Return (gShow.Media_MarkGapAndAdd And BlnOfChk(chkMarkWro))
    End Function

    Private Function ChkMarkInfValue() As Boolean
        Return (gShow.Media_MarkGapAndAdd And BlnOfChk(chkMarkInf))
    End Function
#End Region

#Region "Optionen-Button"
	Private Sub cmdOptions_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOptions.Click
		' Playback is stopped before the options call, and options are reapplied after it returns.
		StopPlayback()
		frmMediaOpt.CallShow()
		SetMediaOpt()
	End Sub

    Private Sub SetMediaOpt()
        Dim blnVisible As Boolean

        ' Manual editing buttons show only when not recording for a publisher and either manual
        ' display is on or mintMediRecordCut is 1.
        blnVisible = (Not BlnOfChk(chkRecordForPublisher) And (gWinOpt.mblnMediShowManual Or gWinOpt.mintMediRecordCut = 1))
        cmdPlayNotSel.Visible = blnVisible
        cmdCutSel.Visible = blnVisible
        cmdPlaySel.Visible = blnVisible
        cmdCutNotSel.Visible = blnVisible
        cmdNormalize.Visible = blnVisible
        cmdSuggestCut.Visible = blnVisible
        ' With mintMediRecordEnd = 1 the tooltip tells the user to hold the left mouse button for
        ' the whole recording.
        If gWinOpt.mintMediRecordEnd = 1 Then
            ToolTip1.SetToolTip(cmdRecord, Ty("Aufnahme starten. Bitte halten Sie die linke Maustaste während der gesamten Aufnahme gedrückt!§02313§"))
        Else
            ToolTip1.SetToolTip(cmdRecord, Ty("Aufnahme starten§02314§"))
        End If
        picOscillation.Invalidate()
    End Sub
#End Region

#Region "Anpassung txtPho_0 und txtPho_1 bei Größenänderung von picPhonEx"
    Private Sub tpgMedia_4_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles tpgMedia_4.Layout
        MoveTxtPho()
    End Sub

    ''' <summary>
    ''' The space from the first box's left edge to picPhonEx's right edge is shared between the
    ''' boxes. With a second IPA language it is split around an 8 px gap, e.g. 208 gives 100 and 100
    ''' with the second box starting 108 to the right; each box keeps at least Pix(8).
    ''' </summary>
    Private Sub MoveTxtPho()
        Dim intWidth As Integer
        Dim intWidth1 As Integer
		
		If Not mblnInitializeDone Then Exit Sub
        intWidth = picPhonEx.Right - txtPho(0).Left
        If meintRtfPhoIPALang(1) <> clsIPA.menuLang.None Then
            intWidth1 = MaxInt((intWidth - 8) \ 2, Pix(8))
            txtPho(0).Width = intWidth1
            SetBoundsXAndWidth(txtPho(1), txtPho(0).Right + 8, intWidth - 8 - intWidth1)
        Else
            txtPho(0).Width = MaxInt(intWidth, Pix(8))
        End If
    End Sub
#End Region
	
#Region "Task: Bild einfügen"
    Private Sub cmdPasteImage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPasteImage.Click
        Dim imgFromClipboard As System.Drawing.Image = Nothing
        Dim strPathFile As String = ""
        Dim strSuffix As String = ""
        Dim objImageFormat As System.Drawing.Imaging.ImageFormat
		
		If Not mblnInitializeDone Then Exit Sub
        ' Pasting works only on the picture media type and needs an image on the clipboard.
        If meintCurMT <> modMain.genuMT.Pic Then Exit Sub
        If Not System.Windows.Forms.Clipboard.ContainsImage() Then
            MsgBox(Ty("Kein Bild in der Zwischenablage gefunden!§09761§"))
            Exit Sub
        End If
		
		Try
            imgFromClipboard = Clipboard.GetImage()
			If imgFromClipboard Is Nothing Then
				UnexpectedCase("")
                Exit Sub
            End If
			' The format suggested for the image also sets strSuffix, which names the new temp
			' file.
			objImageFormat = clsMedType.RecommendedImageFormat(imgFromClipboard, strSuffix)
			strPathFile = gUser.NewTempPathFile(strSuffix)
			imgFromClipboard.Save(strPathFile, objImageFormat)
        Catch exc As Exception
            MsgBox(Tx(Ty("Fehler{{error}} beim Speichern der Grafik: ~1§09762§"), exc.Message))
            Exit Sub
        Finally
            ' Finally disposes the clipboard image on every path, including the Exit Sub inside
            ' Try and Catch.
            If Not (imgFromClipboard Is Nothing) Then imgFromClipboard.Dispose()
		End Try
		' Reached only after a successful save; the temp file then becomes the picture's external
		' file.
		mMedRef(meintCurMT).SetExternalPathFile(strPathFile, Me, gUser, True)
   	End Sub
#End Region
	
End Class
