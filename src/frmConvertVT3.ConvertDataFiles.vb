' Converts the files in an old data directory whose names match a source prefix and suffix into a
' new directory, giving each file a new name and a converted content. ConvertDataFiles lists the
' matching files and walks through them, updating mStatus and checking mblnCancelConvertData on
' each pass. For each file it applies the optional file-list filter and works out the target name:
' media index and data names go through a fixed lookup table, and all other names just swap their
' suffix. It then replaces the prefix, skips targets that already exist, and hands the old and new
' paths to a converter chosen by suffix and, for shared suffixes, by prefix. The training
' converters at the end all work the same way: they load the old file with the V3 layout and save
' to the new path only when Load returns 0.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Partial Friend Class frmConvertVT3
    Inherits System.Windows.Forms.Form

	''' <summary>
	''' The prefix and suffix arguments both select the source files and build the target name, so
	''' they must match the ones the old files really use. veintFileListMode and vstrFileList are
	''' passed unchanged to PerformActionOnFile for every file. vblnCopyIt only reaches
	''' ConvertMediaData. If the old directory is missing, no files match, or the listing returns
	''' Nothing, the sub returns without converting anything.
	''' </summary>
	Private Sub ConvertDataFiles(ByVal vstrOldPath As String, ByVal vstrNewPath As String, ByVal vstrSuffixVSource As String, ByVal vstrSuffixVDest As String, ByVal vstrFilePrefixVSource As String, ByVal vstrFilePrefixVDest As String, Optional ByVal veintFileListMode As modCommonFile.genuFileListMode = modCommonFile.genuFileListMode.None, Optional ByVal vstrFileList() As String = Nothing, Optional ByVal vblnCopyIt As Boolean = True)

        Dim intI As Integer
        ' There are two pairs of names. strFileVOldPathFile and strFileNewPathFile hold full paths
        ' and are what the converters receive. strFileOld and strFileNew hold the bare file names,
        ' which are used for filtering, renaming and the status display.
        Dim strFileVOldPathFile As String
        Dim strFileOld As String
        Dim strFileNew As String
        Dim strFileNewPathFile As String

        ' Both directory arguments go through AddDirSep before they are used. The old path is then
        ' listed, and the new path is later joined with each target name by PathAndFile.
        modCommonFile.AddDirSep(vstrOldPath)
        modCommonFile.AddDirSep(vstrNewPath)

        ' If the source directory does not exist, the whole conversion is skipped and the progress
        ' bar is left untouched.
        If modCommonFile.PathExists(vstrOldPath) Then

            ' The search pattern is the source prefix, a wildcard and the source suffix. For
            ' example, prefix "A" and suffix ".b" give "A*.b", so only files that both start and
            ' end as expected are returned.
            Dim strFilesVOldPathFile() As String = modCommonFile.SecureGetFiles( _
                    vstrOldPath, _
                    vstrFilePrefixVSource & "*" & vstrSuffixVSource)

            ' A Nothing result ends the sub silently, just like a missing directory. Neither case
            ' sets the progress to 100.
            If Not strFilesVOldPathFile Is Nothing Then

                ' An empty listing also leaves early and does not reach the final progress update
                ' at the end of the loop.
                If strFilesVOldPathFile.Length = 0 Then

                    Exit Sub
                End If

                For intI = 0 To strFilesVOldPathFile.Length - 1

                    ' The "/" operator always divides in floating point, and Option Strict Off
                    ' lets the result be narrowed to the progress value without a cast. With 4
                    ' files the bar shows 0, 25, 50 and 75 before the files are handled, and 100
                    ' only after the loop. The value is set before the cancel check and the
                    ' filter, so skipped files still move the bar.
                    mStatus.mProgress.Value = intI / strFilesVOldPathFile.Length * 100
                    strFileVOldPathFile = strFilesVOldPathFile(intI)

                    ' The cancel flag is read at the top of every pass, before any work. A cancel
                    ' that arrives during the DoEvents call below therefore takes effect only on
                    ' the next file, after the current file has been converted.
                    If mblnCancelConvertData Then

                        Exit For
                    End If

                    ' Only the bare name is kept here. All the renaming rules below work on names,
                    ' not paths, and the new directory is added back later by PathAndFile.
                    strFileOld = modCommonFile.FileOf(strFileVOldPathFile)

                    ' Files that the list mode and list reject are skipped before the status text
                    ' changes, so mStatus only ever names files that are actually processed.
                    If Not modCommonFile.PerformActionOnFile(strFileOld, _
                        veintFileListMode, vstrFileList) Then

                        Continue For
                    End If

                    mStatus.SetFile(strFileOld)
                    ' DoEvents lets the form handle input in the middle of this long loop. This is
                    ' how a cancel request can set mblnCancelConvertData while the loop is
                    ' running.
                    modCommonControl.DoEvents(modCommonControl.genuDoEventsReason.LongLoopGetCancel)

                    ' Only media index and media data files get new names from the table below.
                    ' Every other suffix keeps its base name and only has its suffix swapped.
                    Select Case vstrSuffixVSource

                        Case gstrSUFFIX_MI(genuVersion.V3), _
                             gstrSUFFIX_MD(genuVersion.V3)

                            ' The base name without the suffix is the key for the lookup table
                            ' that follows. Each case replaces it with the name that
                            ' clsMediaCollInfo.SuggestName builds from media type, language,
                            ' version, product and source.
                            strFileNew = modCommonFile.NoSuffix(strFileOld, vstrSuffixVSource, False)

                            Select Case strFileNew

                                ' The "-W-" names for Aud media with the Full source all pass
                                ' True, False, False as the last three arguments. The matching
                                ' "-S-" names further down pass False, True, False. This pair of
                                ' flags is the only thing that tells the two families apart in the
                                ' call.
                                Case "Audio-De-W-V3mult"
                                    ' Deutsch, Audio, Mehrfachauswahl, Score-Version
                                    strFileNew = clsMediaCollInfo.SuggestName( _
                                            genuMT.Aud, clsISOLang.German(), genuVersion.V3, _
                                            clsInstallInfo.menuProduct.VocMultiple, _
                                            clsMediaCollInfo.menuSource.Full, True, False, False)

                                Case "Audio-De-W-V3Bu"
                                    ' Deutsch, Audio, Mehrfachauswahl Buchstabenrätsel, Score-Version
                                    strFileNew = clsMediaCollInfo.SuggestName( _
                                            genuMT.Aud, clsISOLang.German(), genuVersion.V3, _
                                            clsInstallInfo.menuProduct.VocBu, _
                                            clsMediaCollInfo.menuSource.Full, True, False, False)

                                Case "Audio-De-W-V3En"
                                    ' Deutsch, Audio, weit: Englisch, Score-Version
                                    strFileNew = clsMediaCollInfo.SuggestName( _
                                            genuMT.Aud, clsISOLang.German(), genuVersion.V3, _
                                            clsInstallInfo.menuProduct.VocEn, _
                                            clsMediaCollInfo.menuSource.Full, True, False, False)

                                Case "Audio-De-W-V3Fr"
                                    ' Deutsch, Audio, weit: Französisch
                                    strFileNew = clsMediaCollInfo.SuggestName( _
                                            genuMT.Aud, clsISOLang.German(), genuVersion.V3, _
                                            clsInstallInfo.menuProduct.VocFr, _
                                            clsMediaCollInfo.menuSource.Full, True, False, False)

                                Case "Audio-De-W-V3It"
                                    ' Deutsch, Audio, weit: Italienisch, Score-Version
                                    strFileNew = clsMediaCollInfo.SuggestName( _
                                            genuMT.Aud, clsISOLang.German(), genuVersion.V3, _
                                            clsInstallInfo.menuProduct.VocIt, _
                                            clsMediaCollInfo.menuSource.Full, True, False, False)

                                Case "Audio-De-W-V3Sp"
                                    ' Deutsch, Audio, weit: Spanisch, Score-Version
                                    strFileNew = clsMediaCollInfo.SuggestName( _
                                            genuMT.Aud, clsISOLang.German(), genuVersion.V3, _
                                            clsInstallInfo.menuProduct.VocSp, _
                                            clsMediaCollInfo.menuSource.Full, True, False, False)

                                ' From here on, the "-S-" names reuse the same product values as
                                ' the "-W-" cases above. Only the first two Boolean flags are
                                ' swapped.
                                Case "Audio-De-S-V3Bu"
                                    ' Deutsch, Audio, Standard: Buchstabenrätsel
                                    strFileNew = clsMediaCollInfo.SuggestName( _
                                            genuMT.Aud, clsISOLang.German(), genuVersion.V3, _
                                            clsInstallInfo.menuProduct.VocBu, _
                                            clsMediaCollInfo.menuSource.Full, False, True, False)

                                Case "Audio-De-S-V3En"
                                    ' Deutsch, Audio, Standard: Englisch
                                    strFileNew = clsMediaCollInfo.SuggestName( _
                                            genuMT.Aud, clsISOLang.German(), genuVersion.V3, _
                                            clsInstallInfo.menuProduct.VocEn, _
                                            clsMediaCollInfo.menuSource.Full, False, True, False)

                                Case "Audio-De-S-V3Fr"
                                    ' Deutsch, Audio, Standard: Französisch
                                    strFileNew = clsMediaCollInfo.SuggestName( _
                                            genuMT.Aud, clsISOLang.German(), genuVersion.V3, _
                                            clsInstallInfo.menuProduct.VocFr, _
                                            clsMediaCollInfo.menuSource.Full, False, True, False)

                                Case "Audio-De-S-V3It"
                                    ' Deutsch, Audio, Standard: Italienisch
                                    strFileNew = clsMediaCollInfo.SuggestName( _
                                            genuMT.Aud, clsISOLang.German(), genuVersion.V3, _
                                            clsInstallInfo.menuProduct.VocIt, _
                                            clsMediaCollInfo.menuSource.Full, False, True, False)

                                Case "Audio-De-S-V3Sp"
                                    ' Deutsch, Audio, Standard: Spanisch
                                    strFileNew = clsMediaCollInfo.SuggestName( _
                                            genuMT.Aud, clsISOLang.German(), genuVersion.V3, _
                                            clsInstallInfo.menuProduct.VocSp, _
                                            clsMediaCollInfo.menuSource.Full, False, True, False)

                                ' The Phon and Text names use the Common source instead of Full
                                ' and pass True, True, False. This sets them apart from the Aud
                                ' names, which use one flag or the other.
                                Case "Phon-De-WS-V3mult"
                                    ' Deutsch, Fonetik, Mehrfachauswahl
                                    strFileNew = clsMediaCollInfo.SuggestName( _
                                            genuMT.Pho, clsISOLang.German(), genuVersion.V3, _
                                            clsInstallInfo.menuProduct.VocMultiple, _
                                            clsMediaCollInfo.menuSource.Common, True, True, False)

                                Case "Audio-En-W-V3Bu"
                                    ' Englisch, Audio, weit: Buchstabenrätsel, Score-Version
                                    strFileNew = clsMediaCollInfo.SuggestName( _
                                            genuMT.Aud, clsISOLang.English(), genuVersion.V3, _
                                            clsInstallInfo.menuProduct.VocBu, _
                                            clsMediaCollInfo.menuSource.Full, True, False, False)

                                Case "Audio-En-W-V3En"
                                    ' Englisch, Audio, weit: Englisch, Score-Version
                                    strFileNew = clsMediaCollInfo.SuggestName( _
                                            genuMT.Aud, clsISOLang.English(), genuVersion.V3, _
                                            clsInstallInfo.menuProduct.VocEn, _
                                            clsMediaCollInfo.menuSource.Full, True, False, False)

                                Case "Audio-En-S-V3Bu"
                                    ' Englisch, Audio, Standard: Buchstabenrätsel
                                    strFileNew = clsMediaCollInfo.SuggestName( _
                                            genuMT.Aud, clsISOLang.English(), genuVersion.V3, _
                                            clsInstallInfo.menuProduct.VocBu, _
                                            clsMediaCollInfo.menuSource.Full, False, True, False)

                                Case "Audio-En-S-V3En"
                                    ' Englisch, Audio, Standard: Englisch
                                    strFileNew = clsMediaCollInfo.SuggestName( _
                                            genuMT.Aud, clsISOLang.English(), genuVersion.V3, _
                                            clsInstallInfo.menuProduct.VocEn, _
                                            clsMediaCollInfo.menuSource.Full, False, True, False)

                                Case "Phon-En-WS-V3mult"
                                    ' Englisch, Fonetik, Mehrfachauswahl
                                    strFileNew = clsMediaCollInfo.SuggestName( _
                                            genuMT.Pho, clsISOLang.English(), genuVersion.V3, _
                                            clsInstallInfo.menuProduct.VocMultiple, _
                                            clsMediaCollInfo.menuSource.Common, True, True, False)

                                ' Text names carry no "-W-" or "-S-" part. Their flags match those
                                ' of the Phon entries: True, True, False with the Common source.
                                Case "Text-En-V3En"
                                    ' Englisch, Text, Englisch
                                    strFileNew = clsMediaCollInfo.SuggestName( _
                                            genuMT.Txt, clsISOLang.English(), genuVersion.V3, _
                                            clsInstallInfo.menuProduct.VocEn, _
                                            clsMediaCollInfo.menuSource.Common, True, True, False)

                                Case "Audio-Fr-W-V3Fr"
                                    ' Französisch, Audio, weit: Französisch, Score-Version
                                    strFileNew = clsMediaCollInfo.SuggestName( _
                                            genuMT.Aud, clsISOLang.French(), genuVersion.V3, _
                                            clsInstallInfo.menuProduct.VocFr, _
                                            clsMediaCollInfo.menuSource.Full, True, False, False)

                                Case "Audio-Fr-S-V3Fr"
                                    ' Französisch, Audio, Standard: Französisch
                                    strFileNew = clsMediaCollInfo.SuggestName( _
                                            genuMT.Aud, clsISOLang.French(), genuVersion.V3, _
                                            clsInstallInfo.menuProduct.VocFr, _
                                            clsMediaCollInfo.menuSource.Full, False, True, False)

                                Case "Phon-Fr-WS-V3Fr"
                                    ' Französisch, Fonetik, keine Mehrfachauswahl
                                    strFileNew = clsMediaCollInfo.SuggestName( _
                                            genuMT.Pho, clsISOLang.French(), genuVersion.V3, _
                                            clsInstallInfo.menuProduct.VocFr, _
                                            clsMediaCollInfo.menuSource.Common, True, True, False)

                                Case "Text-Fr-V3Fr"
                                    ' Französisch, Text, Französisch
                                    strFileNew = clsMediaCollInfo.SuggestName( _
                                            genuMT.Txt, clsISOLang.French(), genuVersion.V3, _
                                            clsInstallInfo.menuProduct.VocFr, _
                                            clsMediaCollInfo.menuSource.Common, True, True, False)

                                Case "Audio-It-W-V3It"
                                    ' Italienisch, Audio, weit: Italienisch, Score-Version
                                    strFileNew = clsMediaCollInfo.SuggestName( _
                                            genuMT.Aud, clsISOLang.Italian(), genuVersion.V3, _
                                            clsInstallInfo.menuProduct.VocIt, _
                                            clsMediaCollInfo.menuSource.Full, True, False, False)

                                Case "Audio-It-S-V3It"
                                    ' Italienisch, Audio, Standard: Italienisch
                                    strFileNew = clsMediaCollInfo.SuggestName( _
                                            genuMT.Aud, clsISOLang.Italian(), genuVersion.V3, _
                                            clsInstallInfo.menuProduct.VocIt, _
                                            clsMediaCollInfo.menuSource.Full, False, True, False)

                                Case "Phon-It-WS-V3It"
                                    ' Italienisch, Fonetik, keine Mehrfachauswahl
                                    strFileNew = clsMediaCollInfo.SuggestName( _
                                            genuMT.Pho, clsISOLang.Italian(), genuVersion.V3, _
                                            clsInstallInfo.menuProduct.VocIt, _
                                            clsMediaCollInfo.menuSource.Common, True, True, False)

                                Case "Text-It-V3It"
                                    ' Italienisch, Text, Italienisch
                                    strFileNew = clsMediaCollInfo.SuggestName( _
                                            genuMT.Txt, clsISOLang.Italian(), genuVersion.V3, _
                                            clsInstallInfo.menuProduct.VocIt, _
                                            clsMediaCollInfo.menuSource.Common, True, True, False)

                                Case "Audio-Sp-W-V3Sp"
                                    ' Spanisch, Audio, weit: Spanisch, Score-Version
                                    strFileNew = clsMediaCollInfo.SuggestName( _
                                            genuMT.Aud, clsISOLang.Spanish(), genuVersion.V3, _
                                            clsInstallInfo.menuProduct.VocSp, _
                                            clsMediaCollInfo.menuSource.Full, True, False, False)

                                Case "Audio-Sp-S-V3Sp"
                                    ' Spanisch, Audio, Standard: Spanisch
                                    strFileNew = clsMediaCollInfo.SuggestName( _
                                            genuMT.Aud, clsISOLang.Spanish(), genuVersion.V3, _
                                            clsInstallInfo.menuProduct.VocSp, _
                                            clsMediaCollInfo.menuSource.Full, False, True, False)

                                Case "Phon-Sp-WS-V3Sp"
                                    ' Spanisch, Fonetik, keine Mehrfachauswahl
                                    strFileNew = clsMediaCollInfo.SuggestName( _
                                            genuMT.Pho, clsISOLang.Spanish(), genuVersion.V3, _
                                            clsInstallInfo.menuProduct.VocSp, _
                                            clsMediaCollInfo.menuSource.Common, True, True, False)

                                Case "Text-Sp-V3Sp"
                                    ' Spanisch, Text, Spanisch
                                    strFileNew = clsMediaCollInfo.SuggestName( _
                                            genuMT.Txt, clsISOLang.Spanish(), genuVersion.V3, _
                                            clsInstallInfo.menuProduct.VocSp, _
                                            clsMediaCollInfo.menuSource.Common, True, True, False)

                                ' Both capitalisations are listed, so either spelling of the old
                                ' name maps to the same new name. Whichever of the two is met
                                ' second is skipped by the FileExists check below once the first
                                ' has been written.
                                Case "Audio-He-BwHeb-W-V3Th", _
                                     "Audio-He-Bwheb-W-V3Th"
                                    ' alt hebräisch, Audio, weit: Thematischer Wortschatz
                                    strFileNew = clsMediaCollInfo.SuggestName( _
                                            genuMT.Aud, clsISOLang.OldHebrew(), genuVersion.V3, _
                                            clsInstallInfo.menuProduct.VocTh, _
                                            clsMediaCollInfo.menuSource.Full, True, False, False)

                                ' Here, too, two spellings lead to one SuggestName call, with the
                                ' same duplicate-target behaviour as in the case above.
                                Case "Audio-Gr-BwGrk-W-V3Th", _
                                     "Audio-Gr-Bwgrk-W-V3Th"
                                    ' alt griechisch, Audio, weit: Thematischer Wortschatz
                                    strFileNew = clsMediaCollInfo.SuggestName( _
                                            genuMT.Aud, clsISOLang.OldGreek(), genuVersion.V3, _
                                            clsInstallInfo.menuProduct.VocTh, _
                                            clsMediaCollInfo.menuSource.Full, True, False, False)

                                Case "Audio-La-W-V3Th"
                                    ' latein, Audio, weit: Thematischer Wortschatz
                                    strFileNew = clsMediaCollInfo.SuggestName( _
                                            genuMT.Aud, clsISOLang.Latin(), genuVersion.V3, _
                                            clsInstallInfo.menuProduct.VocTh, _
                                            clsMediaCollInfo.menuSource.Full, True, False, False)

                                Case "Audio-De-W-V3Th"
                                    ' Deutsch, Audio, weit: Thematischer Wortschatz
                                    strFileNew = clsMediaCollInfo.SuggestName( _
                                            genuMT.Aud, clsISOLang.German(), genuVersion.V3, _
                                            clsInstallInfo.menuProduct.VocTh, _
                                            clsMediaCollInfo.menuSource.Full, True, False, False)

                                ' The Demo names use the Demo source. Most of them pass True,
                                ' True, False, while the VocTh demos further down pass True,
                                ' False, False.
                                Case "Demo-Audio-De-V3En"
                                    ' DEMO, Audio, Deutsch-Englisch
                                    strFileNew = clsMediaCollInfo.SuggestName( _
                                            genuMT.Aud, clsISOLang.German(), genuVersion.V3, _
                                            clsInstallInfo.menuProduct.VocEn, _
                                            clsMediaCollInfo.menuSource.Demo, True, True, False)

                                Case "Demo-Audio-De-V3Fr"
                                    ' DEMO, Audio, Deutsch-Französisch
                                    strFileNew = clsMediaCollInfo.SuggestName( _
                                            genuMT.Aud, clsISOLang.German(), genuVersion.V3, _
                                            clsInstallInfo.menuProduct.VocFr, _
                                            clsMediaCollInfo.menuSource.Demo, True, True, False)

                                Case "Demo-Audio-De-V3It"
                                    ' DEMO, Audio, weiter, Deutsch-Italienisch
                                    strFileNew = clsMediaCollInfo.SuggestName( _
                                            genuMT.Aud, clsISOLang.German(), genuVersion.V3, _
                                            clsInstallInfo.menuProduct.VocIt, _
                                            clsMediaCollInfo.menuSource.Demo, True, True, False)

                                Case "Demo-Audio-De-V3Sp"
                                    ' DEMO, Audio, weiter, Deutsch-Spanisch
                                    strFileNew = clsMediaCollInfo.SuggestName( _
                                            genuMT.Aud, clsISOLang.German(), genuVersion.V3, _
                                            clsInstallInfo.menuProduct.VocSp, _
                                            clsMediaCollInfo.menuSource.Demo, True, True, False)

                                Case "Demo-Audio-De-V3Bu"
                                    ' DEMO, Audio, Standard, Deutsch-Englisch, Buchstabenrätsel
                                    strFileNew = clsMediaCollInfo.SuggestName( _
                                            genuMT.Aud, clsISOLang.German(), genuVersion.V3, _
                                            clsInstallInfo.menuProduct.VocBu, _
                                            clsMediaCollInfo.menuSource.Demo, True, True, False)

                                Case "Demo-Audio-En-V3En"
                                    ' DEMO, weiter, Englisch-Englisch
                                    strFileNew = clsMediaCollInfo.SuggestName( _
                                            genuMT.Aud, clsISOLang.English(), genuVersion.V3, _
                                            clsInstallInfo.menuProduct.VocEn, _
                                            clsMediaCollInfo.menuSource.Demo, True, True, False)

                                Case "Demo-Audio-Fr-V3Fr"
                                    ' DEMO, Standard, Französisch-Französisch
                                    strFileNew = clsMediaCollInfo.SuggestName( _
                                            genuMT.Aud, clsISOLang.French(), genuVersion.V3, _
                                            clsInstallInfo.menuProduct.VocFr, _
                                            clsMediaCollInfo.menuSource.Demo, True, True, False)

                                Case "Demo-Audio-It-V3It"
                                    ' DEMO, Standard, Italienisch-Italienisch
                                    strFileNew = clsMediaCollInfo.SuggestName( _
                                            genuMT.Aud, clsISOLang.Italian(), genuVersion.V3, _
                                            clsInstallInfo.menuProduct.VocIt, _
                                            clsMediaCollInfo.menuSource.Demo, True, True, False)

                                Case "Demo-Audio-Sp-V3Sp"
                                    ' DEMO, Standard, Spanisch-Spanisch
                                    strFileNew = clsMediaCollInfo.SuggestName( _
                                            genuMT.Aud, clsISOLang.Spanish(), genuVersion.V3, _
                                            clsInstallInfo.menuProduct.VocSp, _
                                            clsMediaCollInfo.menuSource.Demo, True, True, False)

                                Case "Demo-Audio-En-V3Bu"
                                    ' DEMO, Standard, Englisch, Buchstabenrätsel
                                    strFileNew = clsMediaCollInfo.SuggestName( _
                                            genuMT.Aud, clsISOLang.English(), genuVersion.V3, _
                                            clsInstallInfo.menuProduct.VocBu, _
                                            clsMediaCollInfo.menuSource.Demo, True, True, False)

                                ' These thematic demos differ from the other demos only in the
                                ' second flag, which is False here, as in their Full-source "-W-"
                                ' counterparts above.
                                Case "Demo-Audio-He-V3Th"
                                    ' DEMO, thematischer Wortschatz, alt-hebräisch
                                    strFileNew = clsMediaCollInfo.SuggestName( _
                                            genuMT.Aud, clsISOLang.OldHebrew(), genuVersion.V3, _
                                            clsInstallInfo.menuProduct.VocTh, _
                                            clsMediaCollInfo.menuSource.Demo, True, False, False)

                                Case "Demo-Audio-Gr-V3Th"
                                    ' DEMO, thematischer Wortschatz, alt-griechisch
                                    strFileNew = clsMediaCollInfo.SuggestName( _
                                            genuMT.Aud, clsISOLang.OldGreek(), genuVersion.V3, _
                                            clsInstallInfo.menuProduct.VocTh, _
                                            clsMediaCollInfo.menuSource.Demo, True, False, False)

                                Case "Demo-Audio-La-V3Th"
                                    ' DEMO, thematischer Wortschatz, latein
                                    strFileNew = clsMediaCollInfo.SuggestName( _
                                            genuMT.Aud, clsISOLang.Latin(), genuVersion.V3, _
                                            clsInstallInfo.menuProduct.VocTh, _
                                            clsMediaCollInfo.menuSource.Demo, True, False, False)

                                Case "Demo-Audio-De-V3Th"
                                    ' DEMO, thematischer Wortschatz, Deutsch
                                    strFileNew = clsMediaCollInfo.SuggestName( _
                                            genuMT.Aud, clsISOLang.German(), genuVersion.V3, _
                                            clsInstallInfo.menuProduct.VocTh, _
                                            clsMediaCollInfo.menuSource.Demo, True, False, False)

                                Case "Demo-Text-Fr-V3Fr"
                                    ' DEMO, Deutsch-Französisch
                                    strFileNew = clsMediaCollInfo.SuggestName( _
                                            genuMT.Txt, clsISOLang.French(), genuVersion.V3, _
                                            clsInstallInfo.menuProduct.VocFr, _
                                            clsMediaCollInfo.menuSource.Demo, True, True, False)

                                Case "Demo-Text-It-V3It"
                                    ' DEMO, Deutsch-Italienisch
                                    strFileNew = clsMediaCollInfo.SuggestName( _
                                            genuMT.Txt, clsISOLang.Italian(), genuVersion.V3, _
                                            clsInstallInfo.menuProduct.VocIt, _
                                            clsMediaCollInfo.menuSource.Demo, True, True, False)

                                ' The Test names are the only cases that use the Test source.
                                ' Their flags are the same as for the Demo audio names.
                                Case "Test-Audio-De-V3En"
                                    ' TEST, Deutsch-Englisch
                                    strFileNew = clsMediaCollInfo.SuggestName( _
                                            genuMT.Aud, clsISOLang.German(), genuVersion.V3, _
                                            clsInstallInfo.menuProduct.VocEn, _
                                            clsMediaCollInfo.menuSource.Test, True, True, False)

                                Case "Test-Audio-En-V3En"
                                    ' TEST, Standard, Englisch-Englisch
                                    strFileNew = clsMediaCollInfo.SuggestName( _
                                            genuMT.Aud, clsISOLang.English(), genuVersion.V3, _
                                            clsInstallInfo.menuProduct.VocEn, _
                                            clsMediaCollInfo.menuSource.Test, True, True, False)

                                ' The Kurs names are mapped with the Demo source and the flags
                                ' True, False, False. They therefore share a source value with the
                                ' Demo entries and differ from them only in the flags.
                                Case "Kurs-Audio-De-V3En"
                                    ' Kurs
                                    strFileNew = clsMediaCollInfo.SuggestName( _
                                            genuMT.Aud, clsISOLang.German(), genuVersion.V3, _
                                            clsInstallInfo.menuProduct.VocEn, _
                                            clsMediaCollInfo.menuSource.Demo, True, False, False)

                                Case "Kurs-Audio-En-V3En"
                                    ' Kurs
                                    strFileNew = clsMediaCollInfo.SuggestName( _
                                            genuMT.Aud, clsISOLang.English(), genuVersion.V3, _
                                            clsInstallInfo.menuProduct.VocEn, _
                                            clsMediaCollInfo.menuSource.Demo, True, False, False)

                                ' For a name that is not in the table, UnexpectedCase is called.
                                ' If it returns, strFileNew still holds the old base name, and
                                ' that name gets the destination suffix below.
                                Case Else
                                    Call UnexpectedCase("")

                            End Select

                            ' The table and SuggestName produce base names only, so the
                            ' destination suffix is added here. The ChangeSuffix branch below does
                            ' the same swap in a single call.
                            strFileNew = modCommonFile.WithSuffix(strFileNew, vstrSuffixVDest)

                        Case Else

                            ' Outside the media table, the name keeps its stem. For example,
                            ' "Pstem.s1" with source suffix ".s1" and destination suffix ".s2"
                            ' becomes "Pstem.s2".
                            strFileNew = modCommonFile.ChangeSuffix( _
                                    strFileOld, vstrSuffixVSource, vstrSuffixVDest)

                    End Select

                    ' The source prefix is removed and the destination prefix put in its place.
                    ' For example, with prefixes "Old" and "New", "Oldstem.s2" becomes "stem.s2"
                    ' and then "Newstem.s2". An empty destination prefix just drops the old one.
                    strFileNew = vstrFilePrefixVDest & modCommonFile.NoPrefix( _
                            strFileNew, vstrFilePrefixVSource, False)
                    ' The full target path is built only after the name is final, so the existence
                    ' check and the converter both see exactly the same path.
                    strFileNewPathFile = modCommonFile.PathAndFile(vstrNewPath, strFileNew)

                    ' Existing targets are never overwritten. A second run leaves files converted
                    ' earlier alone, and two old files that map to the same new name produce only
                    ' one output.
                    If modCommonFile.FileExists(strFileNewPathFile) Then

                        Continue For
                    End If

                    ' The converter is chosen by the source suffix. Every case passes the full old
                    ' and new paths, and each converter reads the old file and writes the new one
                    ' itself.
                    Select Case vstrSuffixVSource

                        Case gstrSUFFIX_TO(genuVersion.V3)
                            Call ConvertTrainingFileUserOpt(strFileVOldPathFile, strFileNewPathFile)

                        Case gstrSUFFIX_TT(genuVersion.V3)
                            Call ConvertTrainingTutorial(strFileVOldPathFile, strFileNewPathFile)

                        Case gstrSUFFIX_TR(genuVersion.V3)
                            Call ConvertTrainingResults(strFileVOldPathFile, strFileNewPathFile)

                        ' The TU and TV suffixes share one converter. Both are read through
                        ' clsUnitOpt with the V3 layout.
                        Case gstrSUFFIX_TU(genuVersion.V3), _
                             gstrSUFFIX_TV(genuVersion.V3)
                            Call ConvertTrainingUnitOpt(strFileVOldPathFile, strFileNewPathFile)

                        ' Media index and media data files reach these converters under the names
                        ' derived from the lookup table above, not under their old names.
                        Case gstrSUFFIX_MI(genuVersion.V3)
                            Call ConvertMediaIndex(strFileVOldPathFile, strFileNewPathFile)

                        Case gstrSUFFIX_MD(genuVersion.V3)
                            ' Only media data conversion receives vblnCopyIt, which is the sub's
                            ' last optional argument and defaults to True.
                            Call ConvertMediaData(strFileVOldPathFile, strFileNewPathFile, vblnCopyIt)

                        ' The SE, ST and DT suffixes are each shared by several kinds of settings
                        ' file. That is why the file prefix, and not the suffix, picks the
                        ' converter here.
                        Case gstrSUFFIX_SE(genuVersion.V3), _
                             gstrSUFFIX_ST(genuVersion.V3), _
                             gstrSUFFIX_DT(genuVersion.V3)
                            ' Each case compares the source prefix with the prefix that
                            ' clsInstallInfo.FilePrefix gives for a file-list type. The caller
                            ' therefore has to pass exactly that prefix for the right converter to
                            ' run.
                            Select Case vstrFilePrefixVSource

                                Case clsInstallInfo.FilePrefix(clsFileList.menuType.ExportAudio)
                                    Call ConvertSetExportAudio(strFileVOldPathFile, strFileNewPathFile)

                                Case clsInstallInfo.FilePrefix(clsFileList.menuType.ExportMedia)
                                    Call ConvertSetExportMedia(strFileVOldPathFile, strFileNewPathFile)

                                Case clsInstallInfo.FilePrefix(clsFileList.menuType.ExportText)
                                    Call ConvertSetExportText(strFileVOldPathFile, strFileNewPathFile)

                                Case clsInstallInfo.FilePrefix(clsFileList.menuType.ExportVoc)
                                    Call ConvertSetExportVoc(strFileVOldPathFile, strFileNewPathFile)

                                Case clsInstallInfo.FilePrefix(clsFileList.menuType.ImportText)
                                    Call ConvertSetImportText(strFileVOldPathFile, strFileNewPathFile)

                                Case clsInstallInfo.FilePrefix(clsFileList.menuType.PrintCard)
                                    Call ConvertSetPrintCard(strFileVOldPathFile, strFileNewPathFile)

                                Case clsInstallInfo.FilePrefix(clsFileList.menuType.PrintCross)
                                    Call ConvertSetPrintCross(strFileVOldPathFile, strFileNewPathFile)

                                Case clsInstallInfo.FilePrefix(clsFileList.menuType.PrintList)
                                    Call ConvertSetPrintList(strFileVOldPathFile, strFileNewPathFile)

                                Case clsInstallInfo.FilePrefix(clsFileList.menuType.PrintSearch)
                                    Call ConvertSetPrintCross(strFileVOldPathFile, strFileNewPathFile)

                                Case clsInstallInfo.FilePrefix(clsFileList.menuType.Style)
                                    Call ConvertStysFile(strFileVOldPathFile, strFileNewPathFile)

                                ' This case compares the prefix with a whole file name from
                                ' clsFile.FileName. It matches only when the caller passes that
                                ' file name as vstrFilePrefixVSource.
                                Case clsFile.FileName(genuVersion.V3, clsFile.menuType.Colors_)
                                    Call ConvertCfgColors(strFileVOldPathFile, strFileNewPathFile)

                                Case Else
                                    Call UnexpectedCase("")

                            End Select

                        ' A suffix not covered here reaches UnexpectedCase only after the target
                        ' name has been built and checked. Note that for such files no output is
                        ' written by this Select.
                        Case Else

                            Call UnexpectedCase("")

                    End Select

                Next intI

                ' This line runs after a normal finish and also after Exit For on cancel. Either
                ' way the bar shows 100 when the loop is left.
                mStatus.mProgress.Value = 100
            End If

        End If

    End Sub

	''' <summary>
	''' Load takes the V3 layout and its result is compared with 0. Only on 0 is the file saved to
	''' the new path. Any other result writes nothing and raises nothing here, so the target stays
	''' missing and a later run will try this file again.
	''' </summary>
	Private Sub ConvertTrainingFileUserOpt(ByVal vstrOldPathFile As String, ByVal vstrNewPathFile As String)

        Dim objUserOpt As clsVFUserOpt

        objUserOpt = New clsVFUserOpt

        If objUserOpt.Load(genuVersion.V3, vstrOldPathFile) = 0 Then

            Call objUserOpt.Save(vstrNewPathFile)
        End If

	End Sub

	''' <summary>
	''' The tutorial object is created with clsTutor.mintNTrait and two Nothing arguments. It is
	''' then loaded in the V3 layout and saved only when Load returns 0, as the other training
	''' converters do.
	''' </summary>
	Private Sub ConvertTrainingTutorial(ByVal vstrOldPathFile As String, ByVal vstrNewPathFile As String)

        Dim objTut As clsTutorial

        objTut = New clsTutorial(Nothing, clsTutor.mintNTrait, Nothing)

        If objTut.Load(genuVersion.V3, vstrOldPathFile) = 0 Then

            Call objTut.Save(vstrNewPathFile)
        End If

	End Sub

	''' <summary>
	''' Load gets 0 as an extra argument, and Save gets Nothing as its second argument. As before, a
	''' nonzero Load result leaves no output file.
	''' </summary>
	Private Sub ConvertTrainingResults(ByVal vstrOldPathFile As String, ByVal vstrNewPathFile As String)

        Dim objResults As clsResults_OLD

        objResults = New clsResults_OLD

        If objResults.Load(genuVersion.V3, vstrOldPathFile, 0) = 0 Then

            Call objResults.Save(vstrNewPathFile, Nothing)
        End If

	End Sub

	''' <summary>
	''' The unit options are stored together with a tutorial object. A fresh clsTutorial is created
	''' for this file alone.
	''' </summary>
	Private Sub ConvertTrainingUnitOpt(ByVal vstrOldPathFile As String, ByVal vstrNewPathFile As String)

        Dim objUnitOpt As clsUnitOpt
        Dim objTut As clsTutorial

        objUnitOpt = New clsUnitOpt
        objTut = New clsTutorial(Nothing, clsTutor.mintNTrait, Nothing)

        ' The same objTut instance is passed to Load and then to Save, so whatever Load puts into
        ' it is available when the new file is written. Save gets False as its third argument.
        If objUnitOpt.Load(genuVersion.V3, vstrOldPathFile, objTut) = 0 Then

            Call objUnitOpt.Save(vstrNewPathFile, objTut, False)
        End If

	End Sub
End Class
