Imports System.ComponentModel
Imports System.IO
Imports System.Windows.Forms
Imports Xunit
Imports Vokabeltrainer

''' <summary>
''' Media of the entries, media collections, Smart Audio, Smart Mobile and the background
''' music, through the classes that the media forms call. The V+file MediaData/Tiere.vt4 (English -
''' German, "house" and "tree") was made with the program.
''' </summary>
Public Class MediaTests
    Implements IDisposable

    ''' <summary>The folders the test filled (temp, media, the demo files, the music) are deleted again.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        gMediaCollManager.CloseAll()
        For Each strPath As String In {gUser.TempPath, gUser.mstrPathMedia, gUser.PathVoc(gstrDemoFolder), gUser.Path(clsFile.menuFolder.Data_Mid)}
            If Directory.Exists(strPath) Then Directory.Delete(strPath, True)
        Next
    End Sub

    ''' <summary>A mono 16 bit PCM .wav of 22050 Hz: vsngSilence_s of silence, a tone, silence.</summary>
    Friend Shared Function NewWav(ByVal vstrPathFile As String, ByVal vsngSilence_s As Single, ByVal vsngTone_s As Single) As String
        Dim intSilence As Integer = CInt(22050 * vsngSilence_s), intTone As Integer = CInt(22050 * vsngTone_s)
        Dim intN As Integer = 2 * intSilence + intTone
        Using wr As New BinaryWriter(File.Create(vstrPathFile))
            wr.Write("RIFF".ToCharArray) : wr.Write(36 + 2 * intN) : wr.Write("WAVEfmt ".ToCharArray)
            wr.Write(16) : wr.Write(CShort(1)) : wr.Write(CShort(1)) : wr.Write(22050) : wr.Write(44100)
            wr.Write(CShort(2)) : wr.Write(CShort(16)) : wr.Write("data".ToCharArray) : wr.Write(2 * intN)
            For i As Integer = 0 To intN - 1
                Dim blnTone As Boolean = i >= intSilence And i < intSilence + intTone
                wr.Write(CShort(If(blnTone, 8000 * Math.Sin(2 * Math.PI * 440 * i / 22050), 0)))
            Next
        End Using
        Return vstrPathFile
    End Function

    ''' <summary>An empty folder of this name in the user's temp folder.</summary>
    Private Shared Function NewFolder(ByVal vstrName As String) As String
        Dim strPath As String = Path.Combine(gUser.TempPath, vstrName)
        If Directory.Exists(strPath) Then Directory.Delete(strPath, True)
        Directory.CreateDirectory(strPath)
        Return strPath
    End Function

    ''' <summary>
    ''' Logs a new user in and opens the personal copy of Tiere.vt4 as frmFrame.VFileLoad2 does.
    ''' </summary>
    Private Shared Function OpenTiere(ByVal vstrShortcut As String) As clsAct
        ProgramFixture.LoginNewUser(vstrShortcut)
        ' as frmNewUser after the login; it also builds the output frame
        gfrmFrame.SetProgramLevel(clsShow.menuLevel.L3)
        gMediaCollManager.CloseAll()
        Dim strMedia As String = gInstallInfo.Path(clsFile.menuLocation.Personal, clsFile.menuFolder.Media, gUser)
        If Directory.Exists(strMedia) Then Directory.Delete(strMedia, True)
        ' The demo edition opens the files of the folder Demo only.
        Dim strPath As String = gUser.PathVoc(gstrDemoFolder)
        If Directory.Exists(strPath) Then Directory.Delete(strPath, True)
        Directory.CreateDirectory(strPath)
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "MediaData", "Tiere.vt4"), PathAndFile(strPath, "Tiere.vt4"), True)
        Return ReopenTiere(strPath)
    End Function

    Private Shared Function ReopenTiere(ByVal vstrPath As String) As clsAct
        Return ProgramFixture.ClosingMessages(Function() New clsAct(gUser, clsFile.menuLocation.Personal, vstrPath, "Demo", "Tiere.vt4", False, gWinOpt))
    End Function

    ''' <summary>
    ''' What frmOutputFrame.CallShow stores before it shows the frame modally, where its children
    ''' (Smart Audio, Smart Mobile, media collection) are opened.
    ''' </summary>
    Private Shared Function OutputFrameFor(ByVal vAct As clsAct, ByVal veintTask As clsTaskOutput.menuType) As clsSelection
        Dim sel As New clsSelection
        sel.GetFromVF(vAct.mVF)
        For Each kv As KeyValuePair(Of String, Object) In New Dictionary(Of String, Object) From {{"mAct", vAct}, {"meintCall_Task", veintTask}, {"mCall_SelectionFree", sel}, {"mCall_SelectionUnit", New clsSelection}}
            GetType(frmOutputFrame).GetField(kv.Key, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(gfrmOutputFrame, kv.Value)
        Next
        Return sel
    End Function

    ''' <summary>
    ''' As frmMedia does for an entry: its media sources get the collection Audio_ENG_User_Main of
    ''' the file's location as destination, and a new file goes there under the entry's text; the
    ''' file is then saved with that source, as frmFrame does after the media window.
    ''' </summary>
    Private Shared Sub AttachMedia(ByVal vAct As clsAct, ByVal veintMT As genuMT, ByVal vstrPathFile As String, ByVal vstrKey As String)
        Dim strPath As String = gInstallInfo.Path(vAct.meintLocation, clsFile.menuFolder.Media, gUser)
        vAct.mVF.mMediaSources(1).BasePath = strPath
        Dim mtss As clsMediaTypeSources = vAct.mVF.mMediaSources(1)(veintMT)
        Dim strName As String = clsMediaCollInfo.SuggestNameUser(veintMT, vAct.mVF.Lang(1).ISOLang) & "Main"
        mtss.AddSource(clsMediaTypeSource.menuType.MediaColl, False, PathAndFile(strPath, WithSuffix(strName, gstrSUFFIX_MI(genuVersion.V5))), True)
        Dim MC As clsMediaColl = gMediaCollManager.MediaColl(mtss.DestForNewFiles.mstrSource)
        If MC Is Nothing Then MC = New clsMediaColl(gAccess.NewVFAuthorType, genuVersion.V5, NoSuffix(mtss.DestForNewFiles.mstrSource, gstrSUFFIX_MI(genuVersion.V5), False), False)
        MC.AddMed(vstrPathFile, veintMT, vstrKey, True, False, False)
        MC.Save(False)
        MC.Close()
        ' as frmFrame after the media window: the file is saved with its media sources
        vAct.mVF.SetWriteAccess(vAct.meintLocation, vAct.PathFile, False)
        vAct.SaveVF(False)
        vAct.mVF.SetReadAccess()
        gMediaCollManager.CloseAll()
    End Sub

    ' A .wav and a picture attached to the entry "house" are found again, with their
    ' formats, when the file is opened anew (the media link by the entry's text).
    <Fact>
    Public Sub MediaForEntries_AttachedWavAndPictureAreFoundAfterReopening()
        Dim act As clsAct = OpenTiere("fa")
        Dim strWav As String = NewWav(Path.Combine(gUser.TempPath, "haus.wav"), 0.1F, 0.3F)
        Dim strPic As String = Path.Combine(gUser.TempPath, "haus.png")
        Using bmp As New Drawing.Bitmap(8, 8) : bmp.Save(strPic, Drawing.Imaging.ImageFormat.Png) : End Using
        AttachMedia(act, genuMT.Aud, strWav, "house")
        AttachMedia(act, genuMT.Pic, strPic, "house")
        act.SaveVFOptAndDispose(True)

        act = ReopenTiere(gUser.PathVoc(gstrDemoFolder))
        Dim strAud As String = act.mVF.mMediaSources(1)(genuMT.Aud).GetFile("house", gUser.TempPath, clsMediaTypeSources.menuAudioFormat.LeaveUnchanged)
        Dim strPicGot As String = act.mVF.mMediaSources(1)(genuMT.Pic).GetFile("house", gUser.TempPath, clsMediaTypeSources.menuAudioFormat.LeaveUnchanged)
        Assert.Equal(".WAV", Path.GetExtension(strAud))
        Assert.Equal(File.ReadAllBytes(strWav), File.ReadAllBytes(strAud))
        Assert.Equal(".PNG", Path.GetExtension(strPicGot))
        Assert.True(act.mVF.mMediaSources(1)(genuMT.Aud).HasFileOrString("house"))
        Assert.False(act.mVF.mMediaSources(1)(genuMT.Aud).HasFileOrString("tree"))
        act.SaveVFOptAndDispose(True)
    End Sub

    ''' <summary>The options of frmMediaCompose for a new personal collection from a table.</summary>
    Private Shared Function ComposeOptOfTable(ByVal vstrMedPath As String, ByVal vstrDest As String, ByVal ParamArray vstrKeyFile() As String) As clsMediaComposeOpt
        Dim opt As New clsMediaComposeOpt
        opt.GetFromFrm(New frmMediaCompose)
        opt.meintSource = frmMediaCompose.menuSource.RefTable
        opt.meintMedType = genuMT.Aud
        opt.mISOLang = New clsISOLang("eng")
        opt.mstrMedPath = vstrMedPath
        opt.mintNRefItem = vstrKeyFile.Length \ 2
        opt.mRefItem = New clsComposeRefItem(opt.mintNRefItem) {}
        For i As Integer = 1 To opt.mintNRefItem
            opt.mRefItem(i) = New clsComposeRefItem(vstrKeyFile(2 * i - 2), vstrKeyFile(2 * i - 1))
        Next
        opt.mblnDestFileNew = True
        opt.meintDestFileNewLocation = clsFile.menuLocation.Personal
        opt.mstrDestFileNew = vstrDest
        Return opt
    End Function

    ' A collection is composed from a reference table (text -> file) of a folder; with
    ' "Audio-Dateien nachbearbeiten" the silence around the recording is cut off. That collection,
    ' as source "Bestehende Media-Sammlung(en)", gives a second one with both entries.
    <Fact>
    Public Sub CreateMediaCollection_FromTableCutsTheSilenceThenFromThatCollection()
        ProgramFixture.LoginNewUser("fb")
        If Directory.Exists(gUser.mstrPathMedia) Then Directory.Delete(gUser.mstrPathMedia, True)
        Dim strSrc As String = NewFolder("src")
        NewWav(Path.Combine(strSrc, "haus.wav"), 0.5F, 0.5F)
        NewWav(Path.Combine(strSrc, "baum.wav"), 0.5F, 0.5F)
        Dim opt As clsMediaComposeOpt = ComposeOptOfTable(strSrc, "Audio_ENG_User_Tiere", "house", "haus.wav", "tree", "baum.wav", "dog", "hund.wav")
        opt.mblnConvertAudio = True
        opt.mblnAudioCut = True
        opt.mblnAudioNormalize = False
        opt.mblnAudioCompress = False
        Dim log As New clsToolsLog
        Dim stat As New clsCompileMediaStat

        Assert.Equal(0, opt.Start(gInstallInfo, gUser, stat, gAccess.NewVFAuthorType, log, False))

        Assert.True(stat.mintMedFileCount = 2, log.ToText)
        Assert.Equal(1, log.LineCount)
        Dim MC As New clsMediaColl(gAccess.NewVFAuthorType, genuVersion.V5, PathAndFile(gUser.mstrPathMedia, "Audio_ENG_User_Tiere"), True)
        Assert.True(MC.HasMed(genuMT.Aud, "house") And MC.HasMed(genuMT.Aud, "tree"))
        Dim lngCut As Long = New FileInfo(MC.GetMed(genuMT.Aud, "house", gUser.TempPath)).Length
        Assert.InRange(lngCut, 1000, New FileInfo(Path.Combine(strSrc, "haus.wav")).Length * 3 \ 4)
        MC.Close()

        opt.meintSource = frmMediaCompose.menuSource.MedColl
        opt.mSourceMedColl = {New clsMediaCollInfo(genuVersion.V5, gUser.mstrPathMedia, "Audio_ENG_User_Tiere", clsFile.menuLocation.Personal)}
        opt.mstrDestFileNew = "Audio_ENG_User_Kopie"
        stat = New clsCompileMediaStat
        Assert.Equal(0, opt.Start(gInstallInfo, gUser, stat, gAccess.NewVFAuthorType, log, False))
        Assert.Equal(2, stat.mintMedFileCount)
    End Sub

    ' An entry marked as deleted in frmMediaEdit is gone after the collection is compacted,
    ' and the other one keeps its recording.
    <Fact>
    Public Sub EditMediaCollection_DeletedEntryIsRemovedByCompacting()
        ProgramFixture.LoginNewUser("fc")
        If Directory.Exists(gUser.mstrPathMedia) Then Directory.Delete(gUser.mstrPathMedia, True)
        Dim strPF As String = PathAndFile(gUser.mstrPathMedia, "Audio_ENG_User_Edit")
        CreateDirTree(strPF, True)
        Dim MC As New clsMediaColl(gAccess.NewVFAuthorType, genuVersion.V5, strPF, False)
        MC.AddMed(NewWav(Path.Combine(gUser.TempPath, "a.wav"), 0, 0.4F), genuMT.Aud, "house", True, False, False)
        MC.AddMed(NewWav(Path.Combine(gUser.TempPath, "b.wav"), 0, 0.2F), genuMT.Aud, "tree", True, False, False)
        MC.Save(False)
        Dim lngBefore As Long = New FileInfo(MC.DataPathFile).Length
        Dim KeyRef As clsMediaCollKeyRef = MC.KeyRefFirst()
        Do Until KeyRef.mstrKey = "house" : KeyRef = MC.KeyRefNext() : Loop
        KeyRef.Deleted = Not KeyRef.Deleted
        MC.Save(False)
        MC.CompactData()
        MC.Close()

        MC = New clsMediaColl(gAccess.NewVFAuthorType, genuVersion.V5, strPF, True)
        Assert.False(MC.HasMed(genuMT.Aud, "house"))
        Assert.Equal(File.ReadAllBytes(Path.Combine(gUser.TempPath, "b.wav")), File.ReadAllBytes(MC.GetMed(genuMT.Aud, "tree", gUser.TempPath)))
        Assert.True(New FileInfo(MC.DataPathFile).Length < lngBefore)
        MC.Close()
    End Sub

    ' Two small records that lie side by side in the data file are each read back whole: the read
    ' of the first leaves the stream where the second begins.
    <Fact>
    Public Sub MediaCollection_AdjacentSmallRecordsReadBackWhole()
        ProgramFixture.LoginNewUser("fh")
        Dim strPF As String = PathAndFile(gUser.mstrPathMedia, "Audio_ENG_User_Small")
        CreateDirTree(strPF, True)
        Dim MC As New clsMediaColl(gAccess.NewVFAuthorType, genuVersion.V5, strPF, False)
        MC.AddMed(NewWav(Path.Combine(gUser.TempPath, "a.wav"), 0, 0.03F), genuMT.Aud, "house", True, False, False)
        MC.AddMed(NewWav(Path.Combine(gUser.TempPath, "b.wav"), 0, 0.02F), genuMT.Aud, "tree", True, False, False)
        MC.Save(False)
        MC.Close()

        MC = New clsMediaColl(gAccess.NewVFAuthorType, genuVersion.V5, strPF, True)
        Assert.Equal(File.ReadAllBytes(Path.Combine(gUser.TempPath, "a.wav")), File.ReadAllBytes(MC.GetMed(genuMT.Aud, "house", gUser.TempPath)))
        Assert.Equal(File.ReadAllBytes(Path.Combine(gUser.TempPath, "b.wav")), File.ReadAllBytes(MC.GetMed(genuMT.Aud, "tree", gUser.TempPath)))
        MC.Close()
    End Sub

    ' A collection that holds a recording and a picture keeps both findable after it is saved and
    ' opened again (the key refs are stored by media type, then key).
    <Fact>
    Public Sub MediaCollection_AudioAndPictureAreFoundAfterReopening()
        ProgramFixture.LoginNewUser("fi")
        Dim strPF As String = PathAndFile(gUser.mstrPathMedia, "Media_ENG_User_Mixed")
        CreateDirTree(strPF, True)
        Dim strPic As String = Path.Combine(gUser.TempPath, "apple.png")
        Using bmp As New Drawing.Bitmap(8, 8) : bmp.Save(strPic, Drawing.Imaging.ImageFormat.Png) : End Using
        Dim MC As New clsMediaColl(gAccess.NewVFAuthorType, genuVersion.V5, strPF, False)
        MC.AddMed(NewWav(Path.Combine(gUser.TempPath, "zebra.wav"), 0, 0.02F), genuMT.Aud, "zebra", True, False, False)
        MC.AddMed(strPic, genuMT.Pic, "apple", True, False, False)
        MC.Save(False)
        MC.Close()

        MC = New clsMediaColl(gAccess.NewVFAuthorType, genuVersion.V5, strPF, True)
        Assert.True(MC.HasMed(genuMT.Aud, "zebra"))
        Assert.True(MC.HasMed(genuMT.Pic, "apple"))
        MC.Close()
    End Sub

    ' Smart Audio writes the audio lesson of the entries with audio (WAV and the text to
    ' read along) into the chosen folder.
    <Fact>
    Public Sub SmartAudio_WritesTheLessonIntoTheFolder()
        Dim act As clsAct = OpenTiere("fd")
        AttachMedia(act, genuMT.Aud, NewWav(Path.Combine(gUser.TempPath, "haus.wav"), 0.1F, 0.5F), "house")
        Dim strOut As String = NewFolder("SmartAudio")
        Dim sel As clsSelection = OutputFrameFor(act, clsTaskOutput.menuType.SmartAudio)
        Dim uct As uctSmartAudio = modForms.frmSmartAudio
        uct.CallShow(act)
        For Each chk As CheckBox In {uct.chkFormatMP3, uct.chkSimpleFormatMP3, uct.chkFormatLRC, uct.chkSimpleFormatLRC}
            chk.Checked = False
        Next
        For Each chk As CheckBox In {uct.chkFormatWAV, uct.chkSimpleFormatWAV, uct.chkFormatTXT, uct.chkSimpleFormatTXT}
            chk.Checked = True
        Next
        uct.txtPathWAV.Text = strOut
        uct.txtPathTXT.Text = strOut
        ' as uctSmartAudio.StartExport, and frmSmartAudioInfo's worker then
        uct.mOpt.GetFromFrm(uct)
        Dim SmAud As New clsSmartAudio
        SmAud.GetFromFrm(uct, gLearnSystems, act.mVF)
        Assert.True(ProgramFixture.ClosingMessages(Function() SmAud.IsValid(uct, False)))
        SmAud.Start(New BackgroundWorker With {.WorkerReportsProgress = True, .WorkerSupportsCancellation = True}, act.mVF, sel, gUser.mTrainResults, gDirStyles, gWinOpt, Nothing, New CheckBox, gUser.TempPath, gUser)

        Dim strTxt As String = Directory.GetFiles(strOut, "*.txt").Single
        Assert.Contains("house", File.ReadAllText(strTxt))
        Assert.DoesNotContain("tree", File.ReadAllText(strTxt))
        Assert.True(New FileInfo(Directory.GetFiles(strOut, "*.wav").Single).Length > 22050)
        act.SaveVFOptAndDispose(True)
    End Sub

    ' A save of Smart Audio's settings that fails (here the name is taken by a folder) keeps
    ' the sequences the user made.
    <Fact>
    Public Sub SmartAudio_FailedSaveKeepsTheSequences()
        ProgramFixture.LoginNewUser("g1sa")
        Dim opt As New clsSmartAudioOpt(Nothing)
        opt.SetPrefs()
        Dim seqs As clsSmartAudioSeqs = opt.mSeqSystem.mSeqsWrd1
        Dim seq As New clsSmartAudioSeq(seqs, "1212")
        seqs.mSeq(1) = seq
        Dim strTaken As String = NewFolder("SmartAudio.se4")
        Assert.Equal(-1, ProgramFixture.ClosingMessages(Function() opt.Save(strTaken)))
        Assert.Same(seq, opt.mSeqSystem.mSeqsWrd1.mSeq(1))
    End Sub

    ' The Smart Audio preview, closed by its close box and called again for other entries (here
    ' none), lists what the new call yields and not the first call's list.
    <Fact>
    Public Sub SmartAudioPreview_SecondCallListsItsOwnEntries()
        Dim act As clsAct = OpenTiere("fp")
        AttachMedia(act, genuMT.Aud, NewWav(Path.Combine(gUser.TempPath, "haus.wav"), 0.1F, 0.5F), "house")
        Dim sel As clsSelection = OutputFrameFor(act, clsTaskOutput.menuType.SmartAudio)
        Dim uct As uctSmartAudio = modForms.frmSmartAudio
        uct.CallShow(act)
        uct.mOpt.GetFromFrm(uct)
        Dim SmAud As New clsSmartAudio
        SmAud.GetFromFrm(uct, gLearnSystems, act.mVF)
        Assert.True(ProgramFixture.ClosingMessages(Function() SmAud.IsValid(uct, False)))
        Dim frm As frmSmartAudioPreview = Global.Vokabeltrainer.My.MyProject.Forms.frmSmartAudioPreview
        Dim intCounts As New List(Of Integer)
        FrameTests.Answering(Sub() frm.CallShow(act, sel, SmAud), New Dictionary(Of String, Action(Of Form)) From {{"frmSmartAudioPreview", Sub(f)
                                                                                                                                        intCounts.Add(frm.lvwSmartAudio.Items.Count)
                                                                                                                                        f.Close()
                                                                                                                                    End Sub}})
        FrameTests.Answering(Sub() frm.CallShow(act, New clsSelection, SmAud), New Dictionary(Of String, Action(Of Form)) From {{"frmSmartAudioPreview", Sub(f)
                                                                                                                                                     intCounts.Add(frm.lvwSmartAudio.Items.Count)
                                                                                                                                                     frm.cmdCancel.PerformClick()
                                                                                                                                                 End Sub}})
        Assert.True(intCounts(0) > 0)
        Assert.Equal(0, intCounts(1))
        act.SaveVFOptAndDispose(True)
    End Sub

    ' Smart Audio's background music leaves out a tune that cannot be read; with no tune
    ' left the background is made without music.
    <Fact>
    Public Sub SmartAudio_UnreadableBackgroundTuneIsLeftOut()
        ProgramFixture.LoginNewUser("fm")
        Dim strMid As String = gUser.Path(clsFile.menuFolder.Data_Mid)
        CreateDirTree(strMid, False)
        File.WriteAllText(PathAndFile(strMid, "kaputt.wav"), "no tune")
        gMusic.CreateFileList(gUser, "", "")
        Dim uct As New uctSmartAudio
        uct.chkBackgroundMusic.Checked = True
        uct.mTxtBackgroundMusicVolume.FromInt(20, True)
        Dim Provider As New clsBackgroundSoundProvider
        Provider.GetFromFrm(uct)
        Provider.Start(Nothing, gMusic, gInstallInfo, gUser)
        Dim Model As New clsWavFile(NewWav(Path.Combine(gUser.TempPath, "model.wav"), 0, 0.1F), False, True)
        Assert.Equal(Model.mintNSample, Provider.CreateSound(Model.mintNSample, Model).mintNSample)
        File.Delete(PathAndFile(strMid, "kaputt.wav"))
        gMusic.CreateFileList(gUser, "", "")
    End Sub

    ' Smart Mobile renders the entries to picture files in the chosen folder.
    <Fact>
    Public Sub SmartMobile_RendersTheEntriesToPictures()
        Dim act As clsAct = OpenTiere("fe")
        Dim strOut As String = NewFolder("SmartMobile")
        Dim sel As clsSelection = OutputFrameFor(act, clsTaskOutput.menuType.SmartMobile)
        Dim uct As uctSmartMobile = modForms.frmSmartMobile
        uct.CallShow(act)
        uct.txtPathPIC.Text = strOut
        ' as uctSmartMobile.StartExport, and frmSmartMobileInfo's worker then
        uct.mOpt.GetFromFrm(uct)
        Dim SmMob As New clsSmartMobile
        SmMob.Initialize(act, gOptionsOpt, gColors, gUser)
        SmMob.GetFromFrm(uct, gLearnSystems, act.mVF)
        Assert.True(ProgramFixture.ClosingMessages(Function() SmMob.IsValid(uct, False)))
        SmMob.Start(New BackgroundWorker With {.WorkerReportsProgress = True, .WorkerSupportsCancellation = True}, sel, gUser.mTrainResults, gOptionsOpt, gDirStyles, gWinOpt, gUser)

        Dim strPics() As String = Directory.GetFiles(strOut, "*.png", SearchOption.AllDirectories)
        Assert.True(strPics.Length >= 2, strPics.Length.ToString)
        Using img As Drawing.Image = Drawing.Image.FromFile(strPics(0))
            Assert.Equal(320, img.Width)
        End Using
        act.SaveVFOptAndDispose(True)
    End Sub

    ' The Smart Mobile preview, closed by its close box and called again, makes its pictures
    ' anew and does not stay at its waiting title.
    <Fact>
    Public Sub SmartMobilePreview_SecondCallMakesItsPictures()
        Dim act As clsAct = OpenTiere("fq")
        Dim sel As clsSelection = OutputFrameFor(act, clsTaskOutput.menuType.SmartMobile)
        Dim uct As uctSmartMobile = modForms.frmSmartMobile
        uct.CallShow(act)
        Dim frm As frmSmartMobilePreview = Global.Vokabeltrainer.My.MyProject.Forms.frmSmartMobilePreview
        Dim strTitles As New List(Of String)
        For i As Integer = 1 To 2
            Dim intTicks As Integer = 0
            Using tmr As New Timer With {.Interval = 100}
                ' The preview pumps messages while it makes its pictures, so it is waited for (five
                ' seconds at most).
                AddHandler tmr.Tick, Sub()
                                         intTicks += 1
                                         If Not frm.Visible OrElse (Not frm.lblTitle.Text.StartsWith("Bildfolge") AndAlso intTicks < 50) Then Return
                                         tmr.Stop()
                                         strTitles.Add(frm.lblTitle.Text)
                                         frm.Close()
                                     End Sub
                tmr.Start()
                ProgramFixture.ClosingMessages(Function()
                                                   uct.ShowPreview(sel)
                                                   Return True
                                               End Function)
            End Using
        Next
        Assert.StartsWith("Bildfolge", strTitles(0))
        Assert.Equal(strTitles(0), strTitles(1))
        act.SaveVFOptAndDispose(True)
    End Sub

    ' The media collection for the file collects the media of its entries into a new
    ' collection and writes the file again under the new suffix.
    <Fact>
    Public Sub MediaCollectionForTheFile_CollectsTheEntriesMedia()
        Dim act As clsAct = OpenTiere("ff")
        AttachMedia(act, genuMT.Aud, NewWav(Path.Combine(gUser.TempPath, "haus.wav"), 0, 0.3F), "house")
        Dim sel As clsSelection = OutputFrameFor(act, clsTaskOutput.menuType.CompileMedia)
        Dim uct As uctCompileMedia = modForms.frmCompileMedia
        uct.CallShow(act)
        uct.MedType = genuMT.Aud
        uct.txtMedCollNewFileBase.Text = "Audio_ENG_User_Tiere"
        ' as uctCompileMedia.Start, and frmCompileMediaInfo then
        uct.mOpt.GetFromFrm(uct)
        uct.mOpt.mblnAudioCompress = False
        Assert.True(ProgramFixture.ClosingMessages(Function() uct.mOpt.CheckIntegrity(uct)))
        Dim stat As New clsCompileMediaStat
        ProgramFixture.ClosingMessages(Function() uct.mOpt.Start(act, sel, gUser, stat, gAccess.NewVFAuthorType, New clsToolsLog))

        Assert.Equal(1, stat.mintMedFileCount)
        Dim MC As New clsMediaColl(gAccess.NewVFAuthorType, genuVersion.V5, NoSuffix(stat.mstrDestPathFile, gstrSUFFIX_MI(genuVersion.V5), False), True)
        Assert.True(MC.HasMed(genuMT.Aud, "house"))
        MC.Close()
        act.SaveVFOptAndDispose(True)
    End Sub

    ' A tune added on the options' music page plays with the session, and the ? menu then
    ' names it.
    <Fact>
    Public Sub BackgroundMusic_AddedTunePlaysAndIsNamed()
        ProgramFixture.LoginNewUser("fg")
        Dim strMid As String = gUser.Path(clsFile.menuFolder.Data_Mid)
        CreateDirTree(strMid, False)
        NewWav(PathAndFile(strMid, "melodie.wav"), 0, 0.5F)
        gMusic.CreateFileList(gUser, "", "")
        gOptionsOpt.mblnMusicSession = True
        gMusic.Play(clsMusic.menuEvent.Session, gOptionsOpt, gUser)

        Assert.Contains("melodie.wav", gMusic.CurMusicInfo(gUser))
        gMusic.Play(clsMusic.menuEvent.Logout, gOptionsOpt, gUser)
        Assert.True(String.IsNullOrEmpty(gMusic.CurMusicInfo(gUser)))
    End Sub

End Class
