Imports System.Drawing
Imports System.Drawing.Printing
Imports System.IO
Imports System.Windows.Forms
Imports Xunit
Imports Vokabeltrainer

''' <summary>
''' The Tools menu, shown only in an edition with a tools level: each tool through
''' its menu item, in the full edition with the expert tools level, on input the test makes.
''' </summary>
Public Class ToolsTests
    Implements IDisposable

    Private mDemo As clsAccess

    Public Sub New()
        ProgramFixture.LoginNewUser("ti")
        mDemo = gAccess
        gAccess = ProgramFixture.FullEdition(clsAccessConstructor.menuToolsLevel.Expert)
        ' The folder step, where the login leaves the frame.
        gfrmFrame.SetMenuStep(True, 1, False)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        gAccess = mDemo
    End Sub

    ' An XML vocabulary file of two entries, chosen in the file dialog, becomes a .vt4
    ' in the public folder its folder caption names, and is opened.
    <Fact>
    Public Sub XmlFileBecomesAVocabularyFile()
        Dim strXml As String = Path.Combine(Path.GetTempPath, "PiZwei.xml")
        Dim strPath As String = gInstallInfo.PathCommonVoc("PiXml")
        File.WriteAllText(strXml, <vocfile><vocfileinfo>
                                               <folder>PiXml</folder><filename>PiZwei</filename><vocfileid>0</vocfileid>
                                               <language1>Englisch</language1><iso1>eng</iso1><language2>Deutsch</language2><iso2>deu</iso2>
                                               <datecreated>2024-01-01T00:00:00Z</datecreated><datechanged>2024-01-01T00:00:00Z</datechanged>
                                               <allowtranslation>true</allowtranslation><allowdictation>true</allowdictation><allowrecognizer>true</allowrecognizer>
                                               <allowdirection1to2>true</allowdirection1to2><allowdirection2to1>true</allowdirection2to1>
                                           </vocfileinfo>
                                      <entry><w1><normal>dog</normal></w1><w2><normal>Hund</normal></w2></entry>
                                      <entry><w1><normal>cat</normal></w1><w2><normal>Katze</normal></w2></entry>
                                  </vocfile>.ToString)
        Try
            FrameTests.Answering(Sub() gfrmFrame.mmuToolsImportFromXML.PerformClick(),
                                      New Dictionary(Of String, Action(Of Form)) From {{"DialogForm", Sub(f) FrameTests.FileDialogOK(f, strXml)}})
            Assert.Equal(PathAndFile(strPath, "PiZwei.vt4"), gfrmFrame.mAct.PathFile)
            Assert.Equal(2, gfrmFrame.mAct.mVF.mintNVoc)
            Assert.Contains("Katze", gfrmFrame.mAct.mVF.VEntry2(gfrmFrame.mAct.mVF.mdtabVoc.Rows(1)))
        Finally
            If gfrmFrame.mAct IsNot Nothing Then gfrmFrame.mmuClose_Click(gfrmFrame.mmuClose, EventArgs.Empty)
            File.Delete(strXml)
            If Directory.Exists(strPath) Then Directory.Delete(strPath, True)
        End Try
    End Sub

    ' The sheets 'UserInterface' and 'Keywords', copied one after the other as the
    ' program's boxes ask, become the table of their language that the language switch reads.
    <Fact>
    Public Sub InterfaceTranslationsBecomeTheLanguageTable()
        Dim sheets As New Queue(Of String)({"LANGUAGE" & vbTab & "KEYWORD" & vbTab & "PRODUCT_VOC" & vbNewLine & "English" & vbTab & "V+datei" & vbTab & "vocabulary file" & vbNewLine & "German" & vbTab & "V+datei" & vbTab & "Vokabeldatei"})
        Clipboard.SetText("ID" & vbTab & "CAPITALS" & vbTab & "GERMAN_FORMAL" & vbTab & "ENGLISH" & vbNewLine &
                          "ID_00001" & vbTab & "0" & vbTab & "_Eine V+datei" & vbTab & "_One V+datei" & vbNewLine & "ID_00002" & vbTab & "0" & vbTab & "_Zwei" & vbTab & "_Two")
        Try
            Using tmr As New Timer With {.Interval = 100}
                AddHandler tmr.Tick, Sub()
                                         For Each frm As Form In Application.OpenForms.Cast(Of Form).ToArray
                                             If frm.Visible AndAlso frm.GetType.Name = "MessageBoxForm" Then
                                                 If Not Clipboard.ContainsText AndAlso sheets.Count > 0 Then Clipboard.SetText(sheets.Dequeue)
                                                 frm.DialogResult = DialogResult.OK
                                             End If
                                         Next
                                     End Sub
                tmr.Start()
                gfrmFrame.mmuToolsImportUI.PerformClick()
            End Using
            Dim ui As New clsUserInterface(genuVersion.V5, New clsISOLang("eng"))
            Assert.Equal("One vocabulary file", ui.Resolve("Eine V+datei§00001§"))
            Assert.Equal("Two", ui.Resolve("Zwei§00002§"))
        Finally
            File.Delete(clsUserInterface.PathFile(gInstallInfo, New clsISOLang("eng")))
            File.Delete(clsUserInterface.PathFile(gInstallInfo, clsISOLang.German_Formal))
            gInstallInfo.LoadUserInterfaceInstalled(genuVersion.V5)
            gfrmFrame.SetUserInterfaceLang(clsISOLang.German_Formal, True)
        End Try
    End Sub

    ' The download package of the open file (two entries), made in Documents as
    ' <folder>_<file>.lvx, installs through frmExtract into the same entries.
    <Fact>
    Public Sub DownloadPackageOfTheOpenFileInstallsItsEntries()
        Using units As New UnitMenuTests
            Dim act As clsAct = units.OpenNewFile(UnitMenuTests.mstrENTRIES)
            Dim strVoc As String = act.PathFile
            Dim strPack As String = PathAndFile(Environment.GetFolderPath(Environment.SpecialFolder.Personal), act.mstrFolder & "_" & act(False) & gstrSUFFIX_LVX(genuVersion.V5))
            Try
                FrameTests.Answering(Sub() gfrmFrame.mmuToolsCreateDownload.PerformClick(), FrameTests.InputBoxAnswers(Path.GetTempPath))
                Assert.True(File.Exists(strPack))
                gfrmFrame.mmuClose_Click(gfrmFrame.mmuClose, EventArgs.Empty)
                File.Delete(strVoc)
                FrameTests.Answering(Sub() Global.Vokabeltrainer.My.MyProject.Forms.frmExtract.CallShow(New clsExtract({PathOf(strPack)}), clsFile.menuLocation.Common, gUser), FrameTests.ExtractDone)
                Assert.True(File.Exists(strVoc))
                Dim vf As New clsVF
                Assert.Equal(genuVFOpenError.None, vf.LoadFile(strVoc, False, False, gUser))
                Assert.Equal(2, vf.mintNVoc)
                Assert.Contains("Katze", vf.VEntry2(vf.mdtabVoc.Rows(1)))
            Finally
                File.Delete(strPack)
                File.Delete(strPack & ".backup")
                ' The (empty) audio collections that the package was to take along.
                For Each strFile As String In Directory.GetFiles(gInstallInfo.Path(clsFile.menuLocation.Personal, clsFile.menuFolder.Media, gUser), "*Unit Menu*")
                    File.Delete(strFile)
                Next
            End Try
        End Using
    End Sub

    ' In the audio production window, a speaker list of a file's two entries is made
    ' (frmAudioList) and listed as not yet recorded; its print preview (frmAudioPrint) has the
    ' list's title and rule, a row an entry, the closing rule and the note for the recording.
    <Fact>
    Public Sub SpeakerListOfAFileIsShownAndPreviewed()
        Using units As New UnitMenuTests
            units.OpenNewFile(UnitMenuTests.mstrENTRIES)
            Dim main As frmAudioMain = Global.Vokabeltrainer.My.MyProject.Forms.frmAudioMain
            Dim strRows() As String = Nothing
            Dim page As Bitmap = Nothing
            Try
                FrameTests.Answering(Sub() gfrmFrame.mmuToolsAudioMain.PerformClick(), New Dictionary(Of String, Action(Of Form)) From {
                    {"frmAudioMain", Sub(f)
                                         main.cmdAudioList.PerformClick()
                                         ' The new list's language, which the language box now offers.
                                         main.cboLang.SelectedIndex = 0
                                         strRows = main.lvwList.Items.Cast(Of ListViewItem).Select(Function(i) String.Join("|", i.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text))).ToArray
                                         If strRows.Length > 0 Then main.lvwList.Items(0).Selected = True
                                         main.cmdAudioListPrint.PerformClick()
                                         main.mmuCancel.PerformClick()
                                     End Sub},
                    {"frmAudioList", Sub(f)
                                         Dim lst As frmAudioList = DirectCast(f, frmAudioList)
                                         Do While lst.mVFList Is Nothing : Application.DoEvents() : Loop
                                         lst.cboLang.SelectedItem = lst.cboLang.Items.Cast(Of clsLanguage).First(Function(l) l.Caption = "Englisch")
                                         lst.lstVFile.SetItemChecked(lst.lstVFile.Items.Cast(Of Object).ToList.FindIndex(Function(o) o.ToString.Contains("Unit Menu")), True)
                                         lst.cmdStart.PerformClick()
                                         lst.cmdCancel.PerformClick()
                                     End Sub},
                    {"frmAudioPrint", Sub(f)
                                          DirectCast(f, frmAudioPrint).cmdPreview.PerformClick()
                                          DirectCast(f, frmAudioPrint).cmdCancel.PerformClick()
                                      End Sub},
                    {"frmPreview", Sub(f)
                                       ' The preview's own document, rendered as its preview control renders it.
                                       Dim prv As frmPreview = DirectCast(f, frmPreview)
                                       Dim ppc As New PreviewPrintController
                                       prv.pdocPreview.PrintController = ppc
                                       If PrinterSettings.InstalledPrinters.Count > 0 Then prv.pdocPreview.Print() : page = DirectCast(ppc.GetPreviewPageInfo()(0).Image, Bitmap)
                                       prv.cmdCancel.PerformClick()
                                   End Sub}}, 300)
                Assert.Equal({"Audio-Rec_ENG_words_0001|2|---|---"}, strRows)
                If page IsNot Nothing Then Assert.Equal(4 + 2, PrintTests.Rows(page, page.Width * 8 \ 100, page.Width * 12 \ 100))
            Finally
                For Each strFile As String In Directory.GetFiles(frmAudioMain.PathMain(clsFile.menuLocation.Common), "Audio-Rec_*")
                    File.Delete(strFile)
                Next
            End Try
        End Using
    End Sub

    ' The cutting window of the audio production (frmAudioCut) finds the spoken part of a
    ' recording and extracts it to its own file; with close begin and close end set alike in the
    ' cut options the close ramp has no length, and the part is still extracted.
    <Fact>
    Public Sub AudioCut_PartWithoutCloseRampIsExtracted()
        Dim Wav As New clsWavFile(MediaTests.NewWav(Path.Combine(gUser.TempPath, "cut.wav"), 0.3F, 0.3F), False, False)
        Dim Opt As New clsWavCutOpt
        Opt.SetPrefsNoiseGate(0.1F, 200)
        Opt.mintGateCloseBegin_ms = Opt.mintGateCloseEnd_ms
        Dim Gate As New clsWavNoiseGate
        Assert.Equal(0, Gate.GetFromOpt(Opt, Wav))
        Dim Bits As New clsWavBits
        Bits.GetFromWavFile(Wav, Gate)
        Dim strBit As String = Path.Combine(gUser.TempPath, "Bit_0001.wav")
        Try
            Assert.Equal(1, Bits.Count)
            Assert.Equal(strBit, Wav.ExtractBitToNewFile(strBit, Bits, 1, 1, "house"))
        Finally
            Wav.Dispose()
            File.Delete(strBit)
            File.Delete(Path.Combine(gUser.TempPath, "cut.wav"))
        End Try
    End Sub

    ''' <summary>
    ''' Opens the cutting window on a recording and an empty speaker list, as the audio
    ''' production's Cut opens it, and runs vact (which ends the window) once the recording is read.
    ''' </summary>
    Private Shared Sub WithCutWindow(ByVal vact As Action(Of frmAudioCut))
        Dim strPath As String = Path.Combine(gUser.TempPath, "Cut")
        Directory.CreateDirectory(strPath)
        Dim strWav As String = MediaTests.NewWav(Path.Combine(strPath, "cut.wav"), 0.3F, 0.3F)
        Dim strList As String = Path.Combine(strPath, "cut" & gstrSUFFIX_DT(genuVersion.V5))
        Dim lang As New clsLanguage("Englisch", gLangInfos)
        Call New clsAudioList(lang, strList).Save()
        Dim frm As frmAudioCut = Global.Vokabeltrainer.My.MyProject.Forms.frmAudioCut
        Dim intTicks As Integer = 0
        Try
            Using tmr As New Timer With {.Interval = 100}
                ' The window pumps messages while it reads, so it is waited for (five seconds at most).
                AddHandler tmr.Tick, Sub()
                                         intTicks += 1
                                         If Not frm.Visible OrElse (Not frm.mmuViewPeak.Enabled AndAlso intTicks < 50) Then Return
                                         tmr.Stop()
                                         vact(frm)
                                     End Sub
                tmr.Start()
                frm.CallShow(strWav, strList, clsFile.menuLocation.Common, lang, False)
            End Using
        Finally
            Directory.Delete(strPath, True)
        End Try
    End Sub

    ' The cutting window, closed by its close box and opened again, reads its recording anew.
    <Fact>
    Public Sub AudioCut_OpenedAgainAfterCloseBoxReadsTheRecording()
        Dim wavs As New List(Of Object)
        For i As Integer = 1 To 2
            WithCutWindow(Sub(frm)
                              wavs.Add(GetType(frmAudioCut).GetField("mWavFileMain", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(frm))
                              frm.Close()
                          End Sub)
        Next
        Assert.NotNull(wavs(0))
        Assert.NotSame(wavs(0), wavs(1))
    End Sub

    ' Closing the cutting window with unsaved links asks once whether to end it; the box,
    ' closed unanswered, keeps the window and its links.
    <Fact>
    Public Sub AudioCut_CloseWithUnsavedLinksAsksOnce()
        Dim strTexts As New List(Of String)
        Dim blnVisible As Boolean
        WithCutWindow(Sub(frm)
                          frm.AudioListChanged()
                          ProgramFixture.ClosingMessages(Function()
                                                             frm.Close()
                                                             Return True
                                                         End Function, strTexts)
                          blnVisible = frm.Visible
                          frm.AudioListIsUnchanged(True)
                          frm.Close()
                      End Sub)
        Assert.Equal(1, strTexts.Count)
        Assert.True(blnVisible)
    End Sub

End Class
